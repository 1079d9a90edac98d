''' <summary>
''' A field as a schema defines it: where it is, its type, bounds and default.
''' </summary>
<Serializable()>
Public Class FieldDefinition

    ''' <summary>
    ''' Copies one field of a schema item into a plain object. DataType is the text form of the
    ''' field's type, and DefaultValue passes through Convert.ToString, so a Nothing default becomes
    ''' an empty string rather than Nothing.
    ''' </summary>
    Friend Sub New(partitionName As String, item As IdbItem, field As IdbField)
        Me.PartitionName = partitionName
        ItemId = item.ItemID
        ItemName = item.Description
        FieldName = field.FieldName
        Uiid = field.UIID
        DataType = field.DataType.ToString()
        Min = field.Min
        Max = field.Max
        [Step] = field.Step
        DefaultValue = Convert.ToString(field.DefaultValue)
        Units = field.Units
        MappingId = field.MappingID
        Derived = field.Derived
    End Sub

    Public ReadOnly Property PartitionName As String
    Public ReadOnly Property ItemId As Integer
    Public ReadOnly Property ItemName As String
    Public ReadOnly Property FieldName As String
    Public ReadOnly Property Uiid As String
    Public ReadOnly Property DataType As String
    Public ReadOnly Property Min As Double
    Public ReadOnly Property Max As Double
    Public ReadOnly Property [Step] As Double
    Public ReadOnly Property DefaultValue As String
    Public ReadOnly Property Units As String
    Public ReadOnly Property MappingId As Integer
    Public ReadOnly Property Derived As Boolean
End Class

''' <summary>
''' An item as a schema defines it: its number, name and record limits.
''' </summary>
<Serializable()>
Public Class ItemDefinition

    Friend Sub New(partitionName As String, item As IdbItem)
        Me.PartitionName = partitionName
        ItemId = item.ItemID
        Name = item.Description
        MinRecords = item.MinRecords
        MaxRecords = item.MaxRecords
        ' Fields holds only the field names, in the order the item's Fields collection gives them.
        ' Cast throws if any element of that collection is not an IdbField.
        Fields = item.Fields.Cast(Of IdbField)().Select(Function(f) f.FieldName).ToArray()
    End Sub

    Public ReadOnly Property PartitionName As String
    Public ReadOnly Property ItemId As Integer
    Public ReadOnly Property Name As String
    Public ReadOnly Property MinRecords As Integer
    Public ReadOnly Property MaxRecords As Integer
    Public ReadOnly Property Fields As String()
End Class
