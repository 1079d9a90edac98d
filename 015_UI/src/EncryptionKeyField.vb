Option Explicit On
Option Strict On

Namespace UI
Partial Friend Class EncryptionKeyField

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Text1.Multiline = True
        Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        With Label1.Margin
            Label1.Margin = New System.Windows.Forms.Padding(.Left, 5, .Right, .Bottom)
        End With
        Text1.Font = New System.Drawing.Font("Lucida Console", 8.5F)
    End Sub

    ''' <summary>
    ''' Text1 is multiline, so a plain Enter would insert a line break; only the unmodified key is
    ''' suppressed.
    ''' </summary>
    Protected Overrides Sub OnTextKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyData = Keys.Enter Then
            e.SuppressKeyPress = True
        End If
    End Sub

    ''' <summary>
    ''' Only Escape with no modifier keys reaches OnEscape.
    ''' </summary>
    Protected Overrides Sub OnTextKeyPress(ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyData = Keys.Escape Then
            OnEscape()
        End If
    End Sub
End Class
End Namespace
