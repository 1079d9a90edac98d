Namespace UI
Partial Class usrctlLocationReportTriggersDmr

    <Global.System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' Base control is constructed before InitializeComponent adds the field controls.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

End Class
End Namespace
