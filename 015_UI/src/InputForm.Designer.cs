using System.Diagnostics;
using Microsoft.VisualBasic.CompilerServices;

namespace UI
{
    [DesignerGenerated()]
    public partial class InputForm : System.Windows.Forms.Form
    {
        //Form overrides dispose to clean up the component list.
        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components is not null)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        //Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(InputForm));
            OK_Button = new System.Windows.Forms.Button();
            Cancel_Button = new System.Windows.Forms.Button();
            _inputBox = new System.Windows.Forms.TextBox();
            SuspendLayout();
            // 
            // OK_Button
            // 
            resources.ApplyResources(OK_Button, "OK_Button");
            OK_Button.Name = "OK_Button";
            OK_Button.Click += new System.EventHandler(OK_Button_Click);
            // 
            // Cancel_Button
            // 
            resources.ApplyResources(Cancel_Button, "Cancel_Button");
            Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            Cancel_Button.Name = "Cancel_Button";
            Cancel_Button.Click += new System.EventHandler(Cancel_Button_Click);
            // 
            // _inputBox
            // 
            resources.ApplyResources(_inputBox, "_inputBox");
            _inputBox.Name = "_inputBox";
            _inputBox.UseSystemPasswordChar = true;
            _inputBox.TextChanged += new System.EventHandler(inputBox_TextChanged);
            // 
            // InputForm
            // 
            AcceptButton = OK_Button;
            resources.ApplyResources(this, "$this");
            CancelButton = Cancel_Button;
            Controls.Add(Cancel_Button);
            Controls.Add(OK_Button);
            Controls.Add(_inputBox);
            FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "InputForm";
            ShowInTaskbar = false;
            ResumeLayout(false);
            PerformLayout();

        }

        internal System.Windows.Forms.Button OK_Button;
        internal System.Windows.Forms.Button Cancel_Button;
        internal System.Windows.Forms.TextBox _inputBox;
    }
}
