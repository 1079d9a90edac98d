using Microsoft.VisualBasic.CompilerServices;
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;

namespace UI
{
    /// <summary>
    /// Multi-line text field that shows its contents in a fixed-width font.
    /// </summary>
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class EncryptionKeyField : fldTextField
    {
        private IContainer components;

        /// <summary>
        /// Initializes a new instance of the <see cref="EncryptionKeyField"/> class.
        /// </summary>
        public EncryptionKeyField()
        {
            this.InitializeComponent();
            Text1.Multiline = true;
            Text1.Dock = DockStyle.Fill;
            Label1.TextAlign = ContentAlignment.TopRight;
            var labelMargin = Label1.Margin;
            Label1.Margin = new Padding(labelMargin.Left, 5, labelMargin.Right, labelMargin.Bottom);
            // A fixed-width font keeps characters in aligned columns across lines.
            Text1.Font = new Font("Lucida Console", 8.5f); // Fixed-width font
        }

        #region Override for KeyDown/Up Handlers

        /// <summary>
        /// The Enter key is swallowed so it does not add a newline to this multi-line text box when
        /// it answers a validation prompt.
        /// </summary>
        protected override void OnTextKeyDown(KeyEventArgs e)
        {
            // Prevent the Enter key being duplicated in the text box when entered as a response to
            // a validate window.
            if ((e.KeyData == Keys.Return))
            {
                e.SuppressKeyPress = true;
            }
        }

        /// <summary>
        /// Overrides the base handler without calling it, so Enter never triggers validation here;
        /// only Escape is handled. Validation still happens on leave.
        /// </summary>
        protected override void OnTextKeyPress(KeyEventArgs e)
        {
            if ((e.KeyData == Keys.Escape))
            {
                OnEscape();
            }
        }

        #endregion

        #region Designer
        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components != null)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.SuspendLayout();
            this.Name = "EncryptionKeyField";
            this.Size = new Size(309, 28);
            this.ResumeLayout(false);
        }
        #endregion Designer
    }
}
