Namespace UI
Public Class UnexpectedErrorDialog

    Public Sub New()
        InitializeComponent()
        _errorIcon.Image = System.Drawing.SystemIcons.Error.ToBitmap()
        ' The details box is shown only while the checkbox is checked, and it follows each toggle
        ' without any handler code.
        _infoBox.DataBindings.Add(New System.Windows.Forms.Binding("Visible", _toggleDetails, "Checked"))
    End Sub

    Private Sub Form_Load() Handles Me.Load
        Icon = My.Resources.GartenoIcon
    End Sub

    Public Property ErrorMessage() As String
        Get
            Return _message.Text
        End Get
        Set(ByVal value As String)
            _message.Text = value
        End Set
    End Property

    Public Property DetailedInformation() As String
        Get
            Return _infoBox.Text
        End Get
        Set(ByVal value As String)
            _infoBox.Text = value
        End Set
    End Property

    Private Sub InfoBoxKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _infoBox.KeyDown
        ' Ctrl+A selects all of the read-only details text so it can be copied.
        If e.Control And e.KeyCode = System.Windows.Forms.Keys.A Then
            _infoBox.SelectAll()
        End If
    End Sub

End Class
End Namespace
