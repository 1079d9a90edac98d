using TerminalSupportSoftwareResources;
namespace UI
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    partial class frmValidationLog : System.Windows.Forms.Form
    {

        //Form overrides dispose to clean up the component list.
        [System.Diagnostics.DebuggerNonUserCode()]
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

        //Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;
        //NOTE: The following procedure is required by the Windows Form Designer
        //It can be modified using the Windows Form Designer.  
        //Do not modify it using the code editor.
        public System.Windows.Forms.TextBox txtErrorLog;
        public System.Windows.Forms.CheckBox chkSuppressWarnings;
        public System.Windows.Forms.Button cmdCancel;
        public System.Windows.Forms.Button cmdSavetoFile;
        public System.Windows.Forms.Button cmdOK;
        public System.Windows.Forms.PictureBox CDPrint;
        public System.Windows.Forms.Label lblError;
        internal System.Windows.Forms.HelpProvider _helpProvider;
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmValidationLog));
            txtErrorLog = new System.Windows.Forms.TextBox();
            chkSuppressWarnings = new System.Windows.Forms.CheckBox();
            cmdCancel = new System.Windows.Forms.Button();
            cmdSavetoFile = new System.Windows.Forms.Button();
            cmdOK = new System.Windows.Forms.Button();
            CDPrint = new System.Windows.Forms.PictureBox();
            lblError = new System.Windows.Forms.Label();
            _helpProvider = new System.Windows.Forms.HelpProvider();
            ((System.ComponentModel.ISupportInitialize)CDPrint).BeginInit();
            this.SuspendLayout();
            resources.ApplyResources(txtErrorLog, "txtErrorLog");
            txtErrorLog.Name = "txtErrorLog";
            resources.ApplyResources(chkSuppressWarnings, "chkSuppressWarnings");
            chkSuppressWarnings.BackColor = System.Drawing.SystemColors.Control;
            chkSuppressWarnings.Name = "chkSuppressWarnings";
            chkSuppressWarnings.UseVisualStyleBackColor = true;
            chkSuppressWarnings.Click += chkSuppressWarnings_Click;
            resources.ApplyResources(cmdCancel, "cmdCancel");
            cmdCancel.BackColor = System.Drawing.SystemColors.Control;
            cmdCancel.Name = "cmdCancel";
            cmdCancel.UseVisualStyleBackColor = true;
            cmdCancel.Click += cmdCancel_Click;
            resources.ApplyResources(cmdSavetoFile, "cmdSavetoFile");
            cmdSavetoFile.BackColor = System.Drawing.SystemColors.Control;
            cmdSavetoFile.Name = "cmdSavetoFile";
            cmdSavetoFile.UseVisualStyleBackColor = true;
            cmdSavetoFile.Click += cmdSavetoFile_Click;
            resources.ApplyResources(cmdOK, "cmdOK");
            cmdOK.BackColor = System.Drawing.SystemColors.Control;
            cmdOK.Name = "cmdOK";
            cmdOK.UseVisualStyleBackColor = true;
            cmdOK.Click += cmdOK_Click;
            resources.ApplyResources(CDPrint, "CDPrint");
            CDPrint.BackColor = System.Drawing.SystemColors.Control;
            CDPrint.ForeColor = System.Drawing.SystemColors.ControlText;
            CDPrint.Name = "CDPrint";
            CDPrint.TabStop = false;
            resources.ApplyResources(lblError, "lblError");
            lblError.BackColor = System.Drawing.SystemColors.Control;
            lblError.ForeColor = System.Drawing.Color.Red;
            lblError.Name = "lblError";
            resources.ApplyResources(this, "$this");
            this.Controls.Add(txtErrorLog);
            this.Controls.Add(chkSuppressWarnings);
            this.Controls.Add(cmdCancel);
            this.Controls.Add(cmdSavetoFile);
            this.Controls.Add(cmdOK);
            this.Controls.Add(CDPrint);
            this.Controls.Add(lblError);
            _helpProvider.SetHelpKeyword(this, resources.GetString("$this.HelpKeyword"));
            _helpProvider.SetHelpNavigator(this, (System.Windows.Forms.HelpNavigator)resources.GetObject("$this.HelpNavigator"));
            this.Name = "frmValidationLog";
            _helpProvider.SetShowHelp(this, (bool)resources.GetObject("$this.ShowHelp"));
            Load += Form_Activate;
            ((System.ComponentModel.ISupportInitialize)CDPrint).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
