Option Strict On
Option Explicit On

Namespace Events

    Public Class VB6GetDataMemberEventDispatcher : Inherits VB6EventDispatcherBase

        '
        ' class VB6GetDataMemberEventDispatcher
        '
        Public Delegate Sub ArrayEventHandler(ByRef index As Short, ByRef dataMember As String, ByRef data As Object)

        ''' <summary>
        ''' args holds dataMember, then data. Both are written back after the handler so its ByRef
        ''' changes reach the caller. A negative index selects the single-control signature.
        ''' </summary>
        Public Overrides Sub Dispatch(ByVal handler As [Delegate], ByVal index As Short, ByVal ParamArray args() As Object)
            ' de-reference variant parameters
            Dim dataMember As String = CStr(args(0))
            Dim data As Object = CType(args(1), Object)

            If index < 0 Then
                CType(handler, VB6GetDataMemberEventHandler).Invoke(dataMember, data)
            Else
                CType(handler, VB6GetDataMemberEventDispatcher.ArrayEventHandler).Invoke(index, dataMember, data)
            End If

            ' return changed prms
            args(0) = dataMember
            args(1) = CType(data, Object)
        End Sub

        '
        ' interceptor
        '
        Public Sub EventHandler(ByRef dataMember As String, ByRef data As Object)
            ' Both values are boxed before dispatch and read back afterwards, so handler changes
            ' to either one flow back out.
            Dim args() As Object = New Object() {dataMember, CType(data, Object)}
            Interceptor.DispatchEvent(args)
            dataMember = CStr(args(0))
            data = CType(args(1), Object)
        End Sub

        '
        ' dispatcher
        '
        Public Shared Sub Raise(ByVal sender As IVB6Component, ByVal eventName As String, ByRef dataMember As String, ByRef data As Object)
            ' Same round trip as EventHandler. The caller's dataMember and data are overwritten
            ' from args after dispatch.
            Dim args() As Object = New Object() {dataMember, CType(data, Object)}
            VB6Utils.DispatchEvent(sender, eventName, args)
            dataMember = CStr(args(0))
            data = CType(args(1), Object)
        End Sub

    End Class

End Namespace
