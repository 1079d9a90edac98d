''' <summary>
''' Links one data field to a property of a bound object and tracks whether that property has
''' changed.
''' </summary>
<VB6Object("MSBind.Binding")> _
Public Class VB6Binding
    Friend BindingCollection As VB6BindingCollection

    Public Property DataChanged As Boolean
    Public Property DataField As String
    Private m_DataFormat As Object
    Public Property DataFormat As Object
        Get
            Return m_DataFormat
        End Get
        Set(value As Object)
            m_DataFormat = value
        End Set
    End Property

    Public Property Key As String

    Private m_Object As Object
    Public Property [Object] As Object
        Get
            Return m_Object
        End Get
        Set(value As Object)
            m_Object = value

            ' Only objects implementing IVB6SimpleBoundClass raise change notifications. For
            ' any other object, BoundObject is Nothing, and DataChanged is set only by
            ' callers. Since the field is WithEvents, a new Object detaches the old handler.
            BoundObject = TryCast(value, IVB6SimpleBoundClass)
        End Set
    End Property

    Private WithEvents BoundObject As IVB6SimpleBoundClass
    Public Property PropertyName As String

    Private Sub BoundObject_BoundPropertyChanged(sender As Object, e As BoundPropertyChangedEventArgs) Handles BoundObject.BoundPropertyChanged
        ' DataChanged is only ever set to True here; it is never cleared here.
        If e.PropertyName = PropertyName Then DataChanged = True
    End Sub

#Region "IsInternalOnly members"

    Public Shared Widening Operator CType(ByVal var As VB6Variant) As VB6Binding
        Return VB6Variant.ConvertToType(Of VB6Binding)(var)
    End Operator

    Public Shared Widening Operator CType(ByVal obj As VB6Binding) As VB6Variant
        Return VB6Variant.ConvertFromType(Of VB6Binding)(obj)
    End Operator

#End Region

End Class

''' <summary>
''' Adds nothing to VB6Binding; it exists so MSBind.DBinding has a matching type.
''' </summary>
<VB6Translate("VB6Binding", VB6WarningID.None)> _
<VB6Object("MSBind.DBinding")> _
Public Class VB6DBinding
    Inherits VB6Binding
End Class
