#Region " Option Statements "

Option Explicit On
Option Infer Off
Option Strict On

#End Region

Imports Types

Namespace UI
''' <summary>
''' Branded modal dialog whose three buttons get their text, result, Enter and Escape roles from the
''' message type.
''' </summary>
Public Class GartenoMessageBox
    Inherits Form

    Public Sub New()
        InitializeComponent()
    End Sub

#Region " Methods "

    Public Shared Function ShowError(ByVal message As String) As DialogResult
        Return ShowMessage(message, GartenoMessageBoxType.FatalError)
    End Function

    Public Shared Function ShowInfo(ByVal message As String) As DialogResult
        Return ShowMessage(message, GartenoMessageBoxType.Informational)
    End Function

#End Region

#Region " Methods "

    ''' <param name="message">the message to display</param>
    Public Shared Function ShowMessage(ByVal message As String, _
        ByVal type As GartenoMessageBoxType) As DialogResult

        ' ShowDialog does not dispose the form, so Using releases it once the answer is known.
        Using messageBox As New GartenoMessageBox()
            messageBox.Text = Transformer.modBranding.GetApplicationName()
            messageBox.SetMessage(message)

            Select Case type
                Case GartenoMessageBoxType.FatalError
                    messageBox.SetupFatalError()

                Case GartenoMessageBoxType.Informational
                    messageBox.SetupInformation()

                Case GartenoMessageBoxType.Question
                    messageBox.SetupQuestion()

                Case GartenoMessageBoxType.SaveDontSaveCancel
                    messageBox.SetupSaveDontSaveCancel()

                Case GartenoMessageBoxType.ValidationError
                    messageBox.SetupValidationError()

                Case GartenoMessageBoxType.YesNoRevert
                    messageBox.SetupYesNoRevert()

                ' An unknown type throws before anything is shown or logged.
                Case Else
                    Throw New ArgumentOutOfRangeException()
            End Select

            ' With no parent and at least one open form, the owner is the last form in OpenForms,
            ' so CenterParent centres the dialog over it.
            If messageBox.Parent Is Nothing AndAlso Application.OpenForms.Count > 0 Then
                Dim result As DialogResult = messageBox.ShowDialog(Application.OpenForms(Application.OpenForms.Count - 1))
                ' Every answer is logged together with the message text.
                XpaCore.UserLog.LogPrompt(message, result)
                Return result
            Else
                Dim result As DialogResult = messageBox.ShowDialog()
                XpaCore.UserLog.LogPrompt(message, result)
                Return result
            End If
        End Using
    End Function

    ''' <summary>
    ''' The message box can only grow, never shrink, to fit the text.
    ''' </summary>
    Private Sub SetMessage(ByVal message As String)
        ' Set the font of the message label and text
        _message.Font = SystemFonts.MessageBoxFont
        _message.Text = message

        ' Measure the height of the message to determine if the text box control needs to grow, this will
        ' cause the message box window to grow also.
        ' Note: This does not cause the dialog to shrink if the message is only short.
        Dim messageHeight As Integer
        Dim lineHeight As Integer
        ' Measured with word wrap inside the current width, so the height counts wrapped lines.
        Dim size As Size = TextRenderer.MeasureText(_message.Text, _message.Font, _message.ClientRectangle.Size, TextFormatFlags.TextBoxControl Or TextFormatFlags.WordBreak)
        lineHeight = _message.Height
        ' For example, an 18 px box and text measuring 54 px give 36, so the box grows to 54 px
        ' and moves up level with the icon.
        messageHeight = size.Height - lineHeight
        If (messageHeight > 0) Then
            _message.Top = _icon.Top
            _message.Height = size.Height
        End If

        ' Select nothing.
        _message.Select(0, 0)
    End Sub

    Private Sub SetupQuestion()
        _icon.Image = SystemIcons.Question.ToBitmap
        _button1.Text = TerminalSupportSoftwareResources.Properties.Resources.YesButton
        _button1.Visible = True
        AcceptButton = _button1
        _button1.DialogResult = DialogResult.Yes
        _button2.Text = TerminalSupportSoftwareResources.Properties.Resources.NoButton
        _button2.Visible = True
        _button2.DialogResult = DialogResult.No
        CancelButton = _button2
        ' A focused button takes Enter, so pressing Enter straight away answers No.
        _button2.Select()
        ' Hiding the third button collapses its column, so the visible buttons stay at the right
        ' edge.
        _button3.Visible = False
    End Sub

    Private Sub SetupYesNoRevert()
        _icon.Image = SystemIcons.Question.ToBitmap
        _button1.Text = TerminalSupportSoftwareResources.Properties.Resources.YesButton
        _button1.Visible = True
        AcceptButton = _button1
        _button1.DialogResult = DialogResult.Yes
        _button2.Text = TerminalSupportSoftwareResources.Properties.Resources.NoButton
        _button2.Visible = True
        _button2.DialogResult = DialogResult.No
        _button3.Text = TerminalSupportSoftwareResources.Properties.Resources.Revert
        _button3.Visible = True
        _button3.Select()
        CancelButton = _button3
    End Sub

    Private Sub SetupSaveDontSaveCancel()
        _icon.Image = SystemIcons.Exclamation.ToBitmap
        _button1.Text = TerminalSupportSoftwareResources.Properties.Resources.Save
        _button1.Visible = True
        AcceptButton = _button1
        ' Save returns Yes and Don't Save returns No, so callers compare against Yes and No.
        _button1.DialogResult = DialogResult.Yes
        _button2.Text = TerminalSupportSoftwareResources.Properties.Resources.DontSave
        _button2.Visible = True
        _button2.DialogResult = DialogResult.No
        _button3.Text = TerminalSupportSoftwareResources.Properties.Resources.Cancel
        _button3.Visible = True
        _button3.Select()
        CancelButton = _button3
    End Sub

    ''' <summary>
    ''' Validation, information and fatal error dialogs differ only in their icon: each shows a
    ''' single OK button.
    ''' </summary>
    Private Sub SetupValidationError()
        _icon.Image = SystemIcons.Exclamation.ToBitmap
        _button1.Text = TerminalSupportSoftwareResources.Properties.Resources.OK
        _button1.Visible = True
        _button1.Select()
        AcceptButton = _button1
        _button1.DialogResult = DialogResult.OK
        _button2.Visible = False
        _button3.Visible = False
    End Sub

    Private Sub SetupInformation()
        _icon.Image = SystemIcons.Information.ToBitmap
        _button1.Text = TerminalSupportSoftwareResources.Properties.Resources.OK
        _button1.Visible = True
        _button1.Select()
        AcceptButton = _button1
        _button1.DialogResult = DialogResult.OK
        _button2.Visible = False
        _button3.Visible = False
    End Sub

    Private Sub SetupFatalError()
        _icon.Image = SystemIcons.Error.ToBitmap
        _button1.Text = TerminalSupportSoftwareResources.Properties.Resources.OK
        _button1.Visible = True
        _button1.Select()
        AcceptButton = _button1
        _button1.DialogResult = DialogResult.OK
        _button2.Visible = False
        _button3.Visible = False
    End Sub

#End Region

End Class
End Namespace
