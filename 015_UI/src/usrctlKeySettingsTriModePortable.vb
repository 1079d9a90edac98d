Namespace UI
Friend Class usrctlKeySettingsTriModePortable

    ''' <summary>
    ''' Every field is Nothing until InitializeComponent runs, so keep it first.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

End Class


End Namespace
