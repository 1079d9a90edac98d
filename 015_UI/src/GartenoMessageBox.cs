/*
 * Shows a modal message dialog and returns the button the user chose. ShowMessage creates the
 * form, sets its title and message, and lets one Setup method per style pick the icon and reveal
 * up to four buttons, all hidden by the designer code. Each revealed button gets the DialogResult
 * that closes the dialog, and may become the Enter or Esc button. The dialog is owned by the last
 * open form if there is one. The prompt and result are logged, and the form is disposed on return
 * or on an exception.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using TerminalSupportSoftwareResources.Properties;
using Transformer;
using Types;
using XpaCore;

namespace UI
{
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated]
    public class GartenoMessageBox : Form
    {
        private IContainer components;
        private PictureBox _icon;
        private TextBox _message;
        private Button _button2;
        private Button _button1;
        private Button _button3;
        /// <summary>
        /// Holds the buttons in columns 1 to 4 after a stretching column 0, so the visible buttons
        /// sit to the right in order 1 to 4.
        /// </summary>
        private TableLayoutPanel _buttonsPanel;
        private Button _button4;

        /// <summary>
        /// Creates the designer controls before the shared form initialisation runs.
        /// </summary>
        public GartenoMessageBox()
        {
            InitializeComponent();
            FormExtensions.CommonInitialiseForm(this);
        }

        /// <summary>
        /// Uses the Critical style, which shows the error icon and a single OK button.
        /// </summary>
        public static DialogResult ShowError(string message)
        {
            return ShowMessage(message, GartenoMessageBoxStyle.Critical);
        }

        public static DialogResult ShowInfo(string message)
        {
            return ShowMessage(message, GartenoMessageBoxStyle.Information);
        }

        /// <summary>
        /// Any style not handled below throws ArgumentOutOfRangeException before the dialog is
        /// shown; the using block still disposes the form.
        /// </summary>
        public static DialogResult ShowMessage(string message, GartenoMessageBoxStyle style)
        {
            using (var messageBox = new GartenoMessageBox())
            {
                messageBox.Text = Branding.GetApplicationName();
                messageBox.SetMessage(message);
                switch (style)
                {
                    case GartenoMessageBoxStyle.Exclamation:
                        messageBox.SetupExclamation();
                        break;
                    case GartenoMessageBoxStyle.Critical:
                        messageBox.SetupCritical();
                        break;
                    case GartenoMessageBoxStyle.ImportValidation:
                        messageBox.SetupImportValidation();
                        break;
                    case GartenoMessageBoxStyle.Information:
                        messageBox.SetupInformation();
                        break;
                    // Both question styles share one Yes/No setup and differ only in the icon
                    // passed in.
                    case GartenoMessageBoxStyle.Question:
                        messageBox.SetupQuestion(SystemIcons.Information);
                        break;
                    case GartenoMessageBoxStyle.QuestionExclamation:
                        messageBox.SetupQuestion(SystemIcons.Exclamation);
                        break;
                    case GartenoMessageBoxStyle.QuestionRevert:
                        messageBox.SetupQuestionRevert();
                        break;
                    case GartenoMessageBoxStyle.RetryCancel:
                        messageBox.SetupRetryCancel();
                        break;
                    case GartenoMessageBoxStyle.SaveDontSaveCancel:
                        messageBox.SetupSaveDontSaveCancel();
                        break;
                    default:
                        throw new ArgumentOutOfRangeException("style");
                }

                var result = DialogResult.None;

                // A newly created form has no parent, so the owner is chosen by whether any form
                // is open. The owner is the last entry in OpenForms, and with CenterParent the
                // dialog centres over it.
                if ((messageBox.Parent == null) && (Application.OpenForms.Count > 0))
                {
                    result = messageBox.ShowDialog(Application.OpenForms[Application.OpenForms.Count - 1]);
                }
                else
                {
                    result = messageBox.ShowDialog();
                }

                // Every shown prompt is logged with the chosen result.
                UserLog.LogPrompt(message, result);
                return result;
            }
        }

        // Sets the message to the instance of the message box
        private void SetMessage(string message)
        {
            // The font is set before measuring so the measured height matches the font actually
            // drawn.
            _message.Font = SystemFonts.MessageBoxFont;
            _message.Text = message;
            var messageSizeSuggestion = TextRenderer.MeasureText(_message.Text, _message.Font, _message.ClientRectangle.Size,
                                                                 TextFormatFlags.TextBoxControl | TextFormatFlags.WordBreak);
            // Example: a measured height of 50 gives a difference of 32. The box moves from top 32
            // up to the icon's top of 24, which is 8 pixels, and grows to height 50. The form
            // therefore grows by 32 - 8 = 24, matching the new bottom of 74 against the old bottom
            // of 50. Shorter text leaves the layout unchanged.
            var messageHeightDifference = messageSizeSuggestion.Height - _message.Height;
            if (messageHeightDifference > 0) // a message is higher than the standard one
            {
                var originalTop = _message.Top;
                _message.Top = _icon.Top;
                _message.Height = messageSizeSuggestion.Height;
                Height += messageHeightDifference - (originalTop - _message.Top); // expand the container and shift the text on the top
            }
            // Collapses the selection so the read-only text does not open highlighted.
            _message.Select(0, 0);
        }

        // Setups one button of the dialog box
        private void SetupButton(Button button, string text, DialogResult result, bool isAcceptButton = false, bool isCancelButton = false, bool isSelected = false)
        {
            button.Text = text;
            button.Visible = true;
            button.DialogResult = result;
            if (isSelected)
            {
                button.Select();
            }
            if (isAcceptButton)
            {
                AcceptButton = button;
            }
            if (isCancelButton)
            {
                CancelButton = button;
            }
        }

        // Setups the message box to show the question in the default 'yes/no' configuration.
        private void SetupQuestion(Icon icon)
        {
            _icon.Image = icon.ToBitmap();

            SetupButton(_button1, Resources.YesButton, DialogResult.Yes, isAcceptButton: true);
            // Initial focus goes to No, not to the accept button.
            SetupButton(_button2, Resources.NoButton, DialogResult.No, isSelected: true);
        }

        // Setups the message box to show a question for revert to default actions
        private void SetupQuestionRevert()
        {
            _icon.Image = SystemIcons.Information.ToBitmap();

            SetupButton(_button1, Resources.YesButton, DialogResult.Yes, isAcceptButton: true);
            SetupButton(_button2, Resources.NoButton, DialogResult.No);
            // Revert reports DialogResult.Cancel, so callers detect a revert through Cancel.
            SetupButton(_button3, Resources.Revert, DialogResult.Cancel, isSelected: true);
        }

        // Setups the message box to retry-cancel configuration.
        private void SetupRetryCancel()
        {
            _icon.Image = SystemIcons.Exclamation.ToBitmap();

            SetupButton(_button1, Resources.RetryButton, DialogResult.Retry, isAcceptButton: true, isSelected: true);
            SetupButton(_button2, Resources.Cancel, DialogResult.Cancel, isCancelButton: true);
        }

        // Setups the message box to save-don't save-cancel configuration.
        private void SetupSaveDontSaveCancel()
        {
            _icon.Image = SystemIcons.Exclamation.ToBitmap();

            // Save maps to Yes, Don't Save to No and Cancel to Cancel; focus starts on Cancel,
            // which is also the Esc button.
            SetupButton(_button1, Resources.Save, DialogResult.Yes, isAcceptButton: true);
            SetupButton(_button2, Resources.DontSave, DialogResult.No);
            SetupButton(_button3, Resources.Cancel, DialogResult.Cancel, isCancelButton: true, isSelected: true);
        }

        // Setups the message box to show the exclamation in the default 'ok' configuration.
        private void SetupExclamation()
        {
            _icon.Image = SystemIcons.Exclamation.ToBitmap();

            // OK is both the accept and the cancel button, so Enter and Esc both return OK.
            SetupButton(_button1, Resources.OK, DialogResult.OK, isAcceptButton: true, isCancelButton: true, isSelected: true);
        }

        // Setups the message box to show the information in the default 'ok' configuration.
        private void SetupInformation()
        {
            _icon.Image = SystemIcons.Information.ToBitmap();

            SetupButton(_button1, Resources.OK, DialogResult.OK, isAcceptButton: true, isCancelButton: true, isSelected: true);
        }

        // Setups the message box to show the critical erros in the default 'ok' configuration.
        private void SetupCritical()
        {
            _icon.Image = SystemIcons.Error.ToBitmap();

            SetupButton(_button1, Resources.OK, DialogResult.OK, isAcceptButton: true, isCancelButton: true, isSelected: true);
        }

        // Setups the message box to show four buttons: 'Ignore', 'Ignore all with this text', 'Ignore all' and 'Cancel'.
        private void SetupImportValidation()
        {
            _icon.Image = SystemIcons.Exclamation.ToBitmap();

            // Results map as Ignore → Yes, Ignore all with this text → Ignore, Ignore all → No and
            // Cancel → Cancel; none of these is set as the Esc button.
            SetupButton(_button1, Resources.Ignore, DialogResult.Yes, isAcceptButton: true);
            SetupButton(_button2, Resources.IgnoreAllWithThisText, DialogResult.Ignore);
            SetupButton(_button3, Resources.IgnoreAll, DialogResult.No);
            SetupButton(_button4, Resources.Cancel, DialogResult.Cancel);
        }

        [System.Diagnostics.DebuggerNonUserCode]
        protected override void Dispose(bool disposing)
        {
            // The finally block makes sure the base form is disposed even if disposing the
            // components throws.
            try
            {
                if (disposing && (components != null))
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        /// <summary>
        /// Builds the controls with layout suspended. The message box's designer height of 18 is
        /// the baseline SetMessage compares against. The button panel is docked to the bottom, so
        /// when SetMessage increases Height the buttons stay below the text.
        /// </summary>
        [System.Diagnostics.DebuggerStepThrough]
        private void InitializeComponent()
        {
            _message = new TextBox();
            _buttonsPanel = new TableLayoutPanel();
            _button4 = new Button();
            _button3 = new Button();
            _button2 = new Button();
            _button1 = new Button();
            _icon = new PictureBox();
            _buttonsPanel.SuspendLayout();
            ((ISupportInitialize)_icon).BeginInit();
            SuspendLayout();
            //
            // _message
            //
            _message.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
            _message.BackColor = SystemColors.Window;
            _message.BorderStyle = BorderStyle.None;
            _message.Cursor = Cursors.Default;
            _message.Location = new Point(66, 32);
            _message.Multiline = true;
            _message.Name = "_message";
            _message.ReadOnly = true;
            _message.Size = new Size(381, 18);
            _message.TabIndex = 10;
            _message.TabStop = false;
            _message.Text = "message";
            //
            // _buttonsPanel
            //
            _buttonsPanel.BackColor = SystemColors.Control;
            _buttonsPanel.ColumnCount = 5;
            _buttonsPanel.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100F));
            _buttonsPanel.ColumnStyles.Add(new ColumnStyle());
            _buttonsPanel.ColumnStyles.Add(new ColumnStyle());
            _buttonsPanel.ColumnStyles.Add(new ColumnStyle());
            _buttonsPanel.ColumnStyles.Add(new ColumnStyle());
            _buttonsPanel.Controls.Add(_button4, 4, 0);
            _buttonsPanel.Controls.Add(_button3, 3, 0);
            _buttonsPanel.Controls.Add(_button2, 2, 0);
            _buttonsPanel.Controls.Add(_button1, 1, 0);
            _buttonsPanel.Dock = DockStyle.Bottom;
            _buttonsPanel.Location = new Point(0, 81);
            _buttonsPanel.Name = "_buttonsPanel";
            _buttonsPanel.RowCount = 1;
            _buttonsPanel.RowStyles.Add(new RowStyle(SizeType.Percent, 100F));
            _buttonsPanel.Size = new Size(472, 50);
            _buttonsPanel.TabIndex = 0;
            //
            // _button4
            //
            _button4.AutoSize = true;
            _button4.Dock = DockStyle.Right;
            _button4.Location = new Point(376, 12);
            _button4.Margin = new Padding(0, 12, 8, 12);
            _button4.Name = "_button4";
            _button4.Size = new Size(88, 26);
            _button4.TabIndex = 3;
            _button4.Text = "Button4";
            _button4.UseVisualStyleBackColor = true;
            _button4.Visible = false;
            //
            // _button3
            //
            _button3.AutoSize = true;
            _button3.Dock = DockStyle.Right;
            _button3.Location = new Point(280, 12);
            _button3.Margin = new Padding(0, 12, 8, 12);
            _button3.Name = "_button3";
            _button3.Size = new Size(88, 26);
            _button3.TabIndex = 2;
            _button3.Text = "Button3";
            _button3.UseVisualStyleBackColor = true;
            _button3.Visible = false;
            //
            // _button2
            //
            _button2.AutoSize = true;
            _button2.Dock = DockStyle.Right;
            _button2.Location = new Point(184, 12);
            _button2.Margin = new Padding(0, 12, 8, 12);
            _button2.Name = "_button2";
            _button2.Size = new Size(88, 26);
            _button2.TabIndex = 1;
            _button2.Text = "Button2";
            _button2.UseVisualStyleBackColor = true;
            _button2.Visible = false;
            //
            // _button1
            //
            _button1.AutoSize = true;
            _button1.Dock = DockStyle.Right;
            _button1.Location = new Point(88, 12);
            _button1.Margin = new Padding(0, 12, 8, 12);
            _button1.Name = "_button1";
            _button1.Size = new Size(88, 26);
            _button1.TabIndex = 0;
            _button1.Text = "Button1";
            _button1.UseVisualStyleBackColor = true;
            _button1.Visible = false;
            //
            // _icon
            //
            _icon.BackColor = SystemColors.Window;
            _icon.ImeMode = ImeMode.NoControl;
            _icon.Location = new Point(26, 24);
            _icon.Name = "_icon";
            _icon.Size = new Size(32, 32);
            _icon.TabIndex = 11;
            _icon.TabStop = false;
            //
            // GartenoMessageBox
            //
            BackColor = SystemColors.Window;
            ClientSize = new Size(472, 131);
            Controls.Add(_icon);
            Controls.Add(_buttonsPanel);
            Controls.Add(_message);
            FormBorderStyle = FormBorderStyle.FixedSingle;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "GartenoMessageBox";
            ShowIcon = false;
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterParent;
            Text = "GartenoMessageBox";
            _buttonsPanel.ResumeLayout(false);
            _buttonsPanel.PerformLayout();
            ((ISupportInitialize)_icon).EndInit();
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
