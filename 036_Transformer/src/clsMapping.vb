''' <summary>
''' A field of the configuration that a fleet spreadsheet column sets: the UIID records, and the
''' navigator positions (guide, storage, value) that lead to them.
''' </summary>
<Serializable()>
Public Class clsMapping
    Implements IFleetMapping

    Private ReadOnly _uiids As New List(Of FleetMappingUiid)
    Private ReadOnly _navigators As New List(Of FleetMappingNavigator)

    Public Sub New()
    End Sub

    ''' <summary>
    ''' The mapping a screen describes as [uiid, record, (guide, storage, position)*].
    ''' </summary>
    Public Sub New(fieldMappingInfo As String())
        AddUiidInfo(fieldMappingInfo(0), CInt(fieldMappingInfo(1)))
        For index = 2 To fieldMappingInfo.Length - 3 Step 3
            AddNavigatorInfo(fieldMappingInfo(index), fieldMappingInfo(index + 1), CInt(fieldMappingInfo(index + 2)))
        Next
    End Sub

    Public Sub AddUiidInfo(uiid As String, recordNumber As Integer)
        _uiids.Add(New FleetMappingUiid(uiid, recordNumber))
    End Sub

    Public Sub AddNavigatorInfo(guideUiid As String, storageUiid As String, value As Integer)
        _navigators.Add(New FleetMappingNavigator(guideUiid, storageUiid, value))
    End Sub

    Public ReadOnly Property Uiids As IEnumerable(Of FleetMappingUiid) Implements IFleetMapping.Uiids
        Get
            Return _uiids
        End Get
    End Property

    Public ReadOnly Property Navigators As IEnumerable(Of FleetMappingNavigator) Implements IFleetMapping.Navigators
        Get
            Return _navigators
        End Get
    End Property

    ''' <summary>
    ''' The [uiid, record, (guide, storage, position)*] form.
    ''' </summary>
    Friend Function ToInfo() As String()
        Return _uiids.Take(1).SelectMany(Function(u) {u.Uiid, CStr(u.RecordNumber)}).
            Concat(_navigators.SelectMany(Function(n) {n.GuideUiid, n.StorageUiid, CStr(n.Value)})).ToArray()
    End Function

End Class
