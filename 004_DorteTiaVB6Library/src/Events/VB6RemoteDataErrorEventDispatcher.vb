Imports DorteTia.VB6Library.Events

Namespace Events
''' <summary>
''' Implements a dispatcher for the VB6 RemoteDataError  events that support multiple event handlers.
''' </summary>
Public Class VB6RemoteDataErrorEventDispatcher
    Inherits VB6EventDispatcherBase

    ''' <summary>
    ''' Handler signature for a control array. The array index comes first, and it and the
    ''' changeable values are ByRef so a handler can modify them.
    ''' </summary>
    Public Delegate Sub ArrayEventHandler( _
        ByRef index As Short, _
        ByVal Number As Integer, _
        ByRef Description As String, _
        ByVal Scode As Integer, _
        ByVal Source As String, _
        ByVal HelpFile As String, _
        ByVal HelpContext As Integer, _
        ByRef CancelDisplay As Boolean)

    ''' <summary>
    ''' The args layout is fixed: 0 Number, 1 Description, 2 Scode, 3 Source, 4 HelpFile, 5
    ''' HelpContext, 6 CancelDisplay. A negative index selects the plain handler type, any other the
    ''' array type.
    ''' </summary>
    Public Overrides Sub Dispatch(ByVal handler As [Delegate], ByVal index As Short, ByVal ParamArray args() As Object)
        Dim Number As Integer = CType(args(0), Integer)
        Dim Description As String = CType(args(1), String)
        Dim Scode As Integer = CType(args(2), Integer)
        Dim Source As String = CType(args(3), String)
        Dim HelpFile As String = CType(args(4), String)
        Dim HelpContext As Integer = CType(args(5), Integer)
        Dim CancelDisplay As Boolean = CType(args(6), Boolean)
        If index < 0 Then
            CType(handler, VB6RemoteDataErrorEventHandler).Invoke(Number, Description, Scode, Source, HelpFile, HelpContext, CancelDisplay)
        Else
            CType(handler, ArrayEventHandler).Invoke(index, Number, Description, Scode, Source, HelpFile, HelpContext, CancelDisplay)
        End If
        ' Write the ByRef values back so the next handler and the raiser see the changes.
        args(1) = Description
        args(6) = CancelDisplay
    End Sub

    Public Sub EventHandler( _
        ByVal Number As Integer, _
        ByRef Description As String, _
        ByVal Scode As Integer, _
        ByVal Source As String, _
        ByVal HelpFile As String, _
        ByVal HelpContext As Integer, _
        ByRef CancelDisplay As Boolean)

        ' Boxed in the same order Dispatch reads them.
        Dim args As Object() = New Object() {Number, Description, Scode, Source, HelpFile, HelpContext, CancelDisplay}
        Interceptor.DispatchEvent(args)
        ' Only Description and CancelDisplay can come back changed.
        Description = CType(args(1), String)
        CancelDisplay = CType(args(6), Boolean)
    End Sub

    Public Shared Sub Raise(ByVal sender As IVB6Component, ByVal eventName As String, _
        ByVal Number As Integer, _
        ByRef Description As String, _
        ByVal Scode As Integer, _
        ByVal Source As String, _
        ByVal HelpFile As String, _
        ByVal HelpContext As Integer, _
        ByRef CancelDisplay As Boolean)

        Dim args As Object() = New Object() {Number, Description, Scode, Source, HelpFile, HelpContext, CancelDisplay}
        VB6Utils.DispatchEvent(sender, eventName, args)
        ' Return to the raiser the values the handlers may have changed.
        Description = CType(args(1), String)
        CancelDisplay = CType(args(6), Boolean)
    End Sub

End Class
End Namespace
