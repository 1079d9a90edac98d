Namespace UI
Partial Class usrctlBluetooth

    ''' <summary>
    ''' The constructor only builds the designer layout of the headset settings fields.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
End Namespace
