Option Strict On
Option Explicit On

Namespace Events

    Public Class VB6HitTestEventDispatcher : Inherits VB6EventDispatcherBase

        '
        ' class VB6HitTestEventDispatcher
        '
        Public Delegate Sub ArrayEventHandler(ByRef index As Short, ByRef x As Single, ByRef y As Single, ByRef hitResult As Short)

        ''' <summary>
        ''' args holds x, y and hitResult in that order. A negative index means a single control;
        ''' otherwise a control-array handler receives the index first. Only hitResult is written
        ''' back to args.
        ''' </summary>
        Public Overrides Sub Dispatch(ByVal handler As [Delegate], ByVal index As Short, ByVal ParamArray args() As Object)
            ' de-reference variant parameters
            Dim x As Single = CSng(args(0))
            Dim y As Single = CSng(args(1))
            Dim hitResult As Short = CShort(args(2))

            If index < 0 Then
                CType(handler, VB6HitTestEventHandler).Invoke(x, y, hitResult)
            Else
                CType(handler, VB6HitTestEventDispatcher.ArrayEventHandler).Invoke(index, x, y, hitResult)
            End If

            ' return changed prms
            args(2) = hitResult
        End Sub

        '
        ' interceptor
        '
        Public Sub EventHandler(ByRef x As Single, ByRef y As Single, ByRef hitResult As Short)
            ' Boxing into args and reading back after dispatch lets handlers change x, y and
            ' hitResult through the ByRef parameters.
            Dim args() As Object = New Object() {x, y, hitResult}
            Interceptor.DispatchEvent(args)
            x = CSng(args(0))
            y = CSng(args(1))
            hitResult = CShort(args(2))
        End Sub

        '
        ' dispatcher
        '
        Public Shared Sub Raise(ByVal sender As IVB6Component, ByVal eventName As String, ByRef x As Single, ByRef y As Single, ByRef hitResult As Short)
            ' Same round trip as EventHandler, so the caller sees hitResult as set by the
            ' handlers.
            Dim args() As Object = New Object() {x, y, hitResult}
            VB6Utils.DispatchEvent(sender, eventName, args)
            x = CSng(args(0))
            y = CSng(args(1))
            hitResult = CShort(args(2))
        End Sub

    End Class

End Namespace
