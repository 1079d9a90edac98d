Option Strict On
Option Explicit On

Namespace Events

    Public Class VB6AsyncPropertyEventDispatcher : Inherits VB6EventDispatcherBase

        '
        ' class VB6AsyncPropertyEventDispatcher
        '
        Public Delegate Sub ArrayEventHandler(ByRef index As Short, ByRef prop As VB6AsyncProperty)

        ''' <summary>
        ''' args(0) must be a VB6AsyncProperty or Nothing, or the cast fails. A negative index
        ''' selects the single-control handler signature.
        ''' </summary>
        Public Overrides Sub Dispatch(ByVal handler As [Delegate], ByVal index As Short, ByVal ParamArray args() As Object)
            ' de-reference variant parameters
            Dim prop As VB6AsyncProperty = CType(args(0), VB6AsyncProperty)

            If index < 0 Then
                CType(handler, VB6AsyncPropertyEventHandler).Invoke(prop)
            Else
                CType(handler, VB6AsyncPropertyEventDispatcher.ArrayEventHandler).Invoke(index, prop)
            End If

            ' return changed prms
            args(0) = prop
        End Sub

        '
        ' interceptor
        '
        Public Sub EventHandler(ByRef prop As VB6AsyncProperty)
            ' The round trip through args lets a handler replace the property object seen by the
            ' caller.
            Dim args() As Object = New Object() {prop}
            Interceptor.DispatchEvent(args)
            prop = CType(args(0), VB6AsyncProperty)
        End Sub

        '
        ' dispatcher
        '
        Public Shared Sub Raise(ByVal sender As IVB6Component, ByVal eventName As String, ByRef prop As VB6AsyncProperty)
            ' The caller's prop variable receives whatever object the handlers left in args(0).
            Dim args() As Object = New Object() {prop}
            VB6Utils.DispatchEvent(sender, eventName, args)
            prop = CType(args(0), VB6AsyncProperty)
        End Sub

    End Class

End Namespace
