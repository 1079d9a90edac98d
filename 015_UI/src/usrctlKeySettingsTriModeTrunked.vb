Namespace UI
Partial Class usrctlKeySettingsTriModeTrunked

    ''' <summary>
    ''' Builds the fields; FunctionKey1-6 bind to IDs FunctionKey7-12.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
End Namespace
