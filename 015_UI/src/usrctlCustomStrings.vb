Namespace UI
Friend Class usrctlCustomStrings

    ''' <summary>
    ''' InitializeComponent builds the strings grid, which allows no row add or delete.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
End Namespace
