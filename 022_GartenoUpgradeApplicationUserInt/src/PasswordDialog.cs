/*
 * Builds a password prompt entirely in code, with a label, a masked text box and OK and Cancel
 * buttons. The buttons carry DialogResult values, so when the form is shown with ShowDialog,
 * either button closes it and returns its result. The caller then reads Password.
 */
using System.Windows.Forms;
using Resources = UpgradeApplicationResources.Properties.Resources;

namespace Garteno.UpgradeApplication.UserInterface
{
    /// <summary>
    /// Asks for a password, which it hides as it is typed.
    /// </summary>
    public class PasswordDialog : Form
    {
        private readonly TextBox _textBoxPassword;

        public PasswordDialog(string title, string prompt)
        {
            Text = title;
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterParent;
            MinimizeBox = false;
            MaximizeBox = false;
            ClientSize = new System.Drawing.Size(360, 110);

            var label = new Label { Text = prompt, Left = 12, Top = 12, Width = 336 };
            _textBoxPassword = new TextBox { UseSystemPasswordChar = true, Left = 12, Top = 38, Width = 336 };
            var ok = new Button { Text = Resources.Ok, DialogResult = DialogResult.OK, Left = 192, Top = 72 };
            var cancel = new Button { Text = Resources.Cancel, DialogResult = DialogResult.Cancel, Left = 273, Top = 72 };
            Controls.AddRange(new Control[] { label, _textBoxPassword, ok, cancel });
            // Enter presses OK, and Escape presses Cancel.
            AcceptButton = ok;
            CancelButton = cancel;
        }

        /// <summary>
        /// The typed text is returned whichever button closed the dialog, so check for
        /// DialogResult.OK first. It is empty if nothing was typed.
        /// </summary>
        public string Password
        {
            get { return _textBoxPassword.Text; }
        }
    }
}
