/*
 * Asks the user for one text value in a modal dialog and writes the outcome back into the
 * InputRequiredEventArgs it was given. The prompt becomes the form title. OK stores the typed text
 * in Response, and Cancel sets the Cancel flag.
 */
using System;
using System.Windows.Forms;
using System.Security;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using XpaCore;
using Transformer;
using Garteno.DataSchema;


namespace UI
{
    public partial class InputForm
    {

        private InputRequiredEventArgs _inputRequiredEventArgs;

        public static void GetInput(InputRequiredEventArgs args)
        {
            var inputForm = new InputForm(args);
            // Closing the window any other way than OK also counts as cancelled, not only the
            // Cancel button.
            if (inputForm.ShowDialog() != DialogResult.OK)
                args.Cancel = true;
            return;
        }

        public InputForm(InputRequiredEventArgs args)
        {
            InitializeComponent();
            _inputRequiredEventArgs = args;
            // This replaces the designer's fixed masking, so each request decides whether typed
            // characters are hidden.
            _inputBox.UseSystemPasswordChar = args.Masked;
            Text = args.Prompt;
            _inputBox.Focus();
        }

        private void OK_Button_Click(object sender, EventArgs e)
        {
            _inputRequiredEventArgs.Response = _inputBox.Text;
            DialogResult = DialogResult.OK;
            Close();
        }

        private void Cancel_Button_Click(object sender, EventArgs e)
        {
            _inputRequiredEventArgs.Cancel = true;
            DialogResult = DialogResult.Cancel;
            Close();
        }

        private void inputBox_TextChanged(object sender, EventArgs e)
        {
            // OK is enabled only while the box holds at least one character, and this is
            // re-checked on every text change.
            OK_Button.Enabled = _inputBox.TextLength != 0;
        }
    }
}
