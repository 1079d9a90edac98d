Namespace UI
Friend Class usrctlDataAcquisition

    ''' <summary>
    ''' InitializeComponent must run first; the profile navigator and grids do not exist before it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
End Namespace
