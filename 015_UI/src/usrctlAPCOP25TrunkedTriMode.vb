Namespace UI
Friend Class usrctlAPCOP25TrunkedTriMode
    Inherits UI.XPAUserControlBase

    ''' <summary>
    ''' Must run first, since InitializeComponent creates every field control.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
End Namespace
