namespace UI
{
    using System.ComponentModel;
    using System.Diagnostics;
    using System.Windows.Forms;

    public partial class UnexpectedErrorDialog
    {
        private IContainer components;
        private CheckBox _toggleDetails;
        private Button _buttonOk;
        private TextBox _infoBox;
        private Label _message;
        private PictureBox _errorIcon;

        [DebuggerNonUserCode]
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

        [DebuggerStepThrough]
        private void InitializeComponent()
        {
            ComponentResourceManager resources = new ComponentResourceManager(typeof(UnexpectedErrorDialog));
            _infoBox = new TextBox();
            _errorIcon = new PictureBox();
            _buttonOk = new Button();
            _toggleDetails = new CheckBox();
            _message = new Label();
            ((ISupportInitialize)_errorIcon).BeginInit();
            this.SuspendLayout();
            //
            // _infoBox
            //
            resources.ApplyResources(_infoBox, "_infoBox");
            _infoBox.Name = "_infoBox";
            _infoBox.ReadOnly = true;
            _infoBox.KeyDown += new KeyEventHandler(InfoBoxKeyDown);
            //
            // _errorIcon
            //
            resources.ApplyResources(_errorIcon, "_errorIcon");
            _errorIcon.Name = "_errorIcon";
            _errorIcon.TabStop = false;
            //
            // _buttonOk
            //
            resources.ApplyResources(_buttonOk, "_buttonOk");
            _buttonOk.DialogResult = DialogResult.OK;
            _buttonOk.Name = "_buttonOk";
            _buttonOk.UseVisualStyleBackColor = true;
            //
            // _toggleDetails
            //
            resources.ApplyResources(_toggleDetails, "_toggleDetails");
            _toggleDetails.Name = "_toggleDetails";
            _toggleDetails.UseVisualStyleBackColor = true;
            //
            // _message
            //
            resources.ApplyResources(_message, "_message");
            _message.Name = "_message";
            //
            // UnexpectedErrorDialog
            //
            resources.ApplyResources(this, "$this");
            this.Controls.Add(_message);
            this.Controls.Add(_toggleDetails);
            this.Controls.Add(_buttonOk);
            this.Controls.Add(_errorIcon);
            this.Controls.Add(_infoBox);
            this.FormBorderStyle = FormBorderStyle.FixedSingle;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "UnexpectedErrorDialog";
            ((ISupportInitialize)_errorIcon).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
