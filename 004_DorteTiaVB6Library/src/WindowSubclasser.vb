Public Class WindowSubclasser
    Inherits NativeWindow
    Implements IDisposable

    Public Event CallBackProc(ByRef m As Message)
    Private disposedValue As Boolean = False

    Public Sub New(ByVal handle As IntPtr)
        MyBase.New()
        ' Attaches to an existing window without creating one.
        AssignHandle(handle)
    End Sub
    Protected Overrides Sub WndProc(ByRef m As Message)
        ' Handlers run before default processing and get the message ByRef, so they can alter
        ' it first.
        RaiseEvent CallBackProc(m)
        MyBase.WndProc(m)
    End Sub
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            ' Detaching happens only once, however often Dispose is called.
            ReleaseHandle()
        End If
        Me.disposedValue = True
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
End Class
