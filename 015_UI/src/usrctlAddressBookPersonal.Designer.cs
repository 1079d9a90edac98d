using System;
using Transformer;

namespace UI
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public class usrctlAddressBookPersonal : global::UI.XPAUserControlBase
    {
        private System.ComponentModel.IContainer components;
        internal System.Windows.Forms.Label Label1;
        internal System.Windows.Forms.TextBox txtItemCount;
        private global::UI.fldFrame fraStatus;
        internal System.Windows.Forms.Button cmdProgram;

        private void usrctlAddressBookPersonal_Load(object sender, System.EventArgs e)
        {
            int numRecords = modProjectGlobals.TransformerInterface.GetRecordCountByItem(Garteno.DataSchema.dsdbm_items_main.DSDBM_ADDRESS_BOOK_PERSONAL);
            int totalConfigured = 0;
            for (int currRecord = 1; currRecord <= numRecords; currRecord++)
            {
                string entryName = Convert.ToString(modProjectGlobals.TransformerInterface.GetValueByUIID("DSDBM_ADDRESS_BOOK_PERSONAL_ENTRY_NAME", currRecord)).Replace((char)0, ' ');
                if (!string.IsNullOrWhiteSpace(entryName))
                {
                    totalConfigured++;
                }
            }
            txtItemCount.Text = totalConfigured.ToString();
        }

        private void cmdProgram_Click(object sender, System.EventArgs e)
        {
            Microsoft.VisualBasic.MsgBoxResult answer = 0;
            modProjectGlobals.TransformerInterface.OnMsgBox(global::TerminalSupportSoftwareResources.Properties.Resources.PersonalAddressBookProgramConfirm, Microsoft.VisualBasic.MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Information, ref answer);
            if (answer == Microsoft.VisualBasic.MsgBoxResult.Yes)
            {
                modProjectGlobals.frmMain.StartProgressDialog(eInterrogationType.eProgramPersonalAddressBook);
            }
        }

        #region "Windows Form Designer generated code "

        public usrctlAddressBookPersonal() : base()
        {
            Load += usrctlAddressBookPersonal_Load;
            //This call is required by the Windows Form Designer.
            InitializeComponent();
        }

        //UserControl overrides dispose to clean up the component list.
        [global::System.Diagnostics.DebuggerNonUserCode()]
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
        [global::System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlAddressBookPersonal));
            this.Label1 = new System.Windows.Forms.Label();
            this.txtItemCount = new System.Windows.Forms.TextBox();
            this.fraStatus = new UI.fldFrame();
            this.cmdProgram = new System.Windows.Forms.Button();
            this.fraStatus.SuspendLayout();
            this.SuspendLayout();
            // 
            // Label1
            // 
            resources.ApplyResources(this.Label1, "Label1");
            this.Label1.Name = "Label1";
            // 
            // txtItemCount
            // 
            resources.ApplyResources(this.txtItemCount, "txtItemCount");
            this.txtItemCount.Name = "txtItemCount";
            this.txtItemCount.ReadOnly = true;
            // 
            // fraStatus
            // 
            this.fraStatus.Controls.Add(this.cmdProgram);
            this.fraStatus.Controls.Add(this.Label1);
            this.fraStatus.Controls.Add(this.txtItemCount);
            resources.ApplyResources(this.fraStatus, "fraStatus");
            this.fraStatus.Name = "fraStatus";
            this.fraStatus.TabStop = false;
            // 
            // cmdProgram
            // 
            this.cmdProgram.Image = global::UI.Properties.Resources.program;
            resources.ApplyResources(this.cmdProgram, "cmdProgram");
            this.cmdProgram.Name = "cmdProgram";
            this.cmdProgram.UseVisualStyleBackColor = true;
            this.cmdProgram.Click += new System.EventHandler(this.cmdProgram_Click);
            // 
            // usrctlAddressBookPersonal
            // 
            resources.ApplyResources(this, "$this");
            this.Controls.Add(this.fraStatus);
            this.Name = "usrctlAddressBookPersonal";
            this.Controls.SetChildIndex(this.fraStatus, 0);
            this.fraStatus.ResumeLayout(false);
            this.fraStatus.PerformLayout();
            this.ResumeLayout(false);

        }
        #endregion
    }
}
