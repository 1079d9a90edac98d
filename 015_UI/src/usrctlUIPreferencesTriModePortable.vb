Namespace UI
Partial Class usrctlUIPreferencesTriModePortable

    ''' <summary>
    ''' Builds every tab and field; these members stay Nothing until it runs.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
End Namespace
