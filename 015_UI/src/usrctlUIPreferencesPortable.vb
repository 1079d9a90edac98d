Namespace UI
Partial Friend Class usrctlUIPreferencesPortable

    ''' <summary>
    ''' Builds both tabs' fields; sizes and positions come from the resources.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

End Class
End Namespace
