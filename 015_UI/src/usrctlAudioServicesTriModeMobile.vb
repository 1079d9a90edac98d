Namespace UI
Partial Friend Class usrctlAudioServicesTriModeMobile
    Inherits UI.XPAUserControlBase

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' Base setup runs first, before InitializeComponent adds the three frames.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

End Class
End Namespace
