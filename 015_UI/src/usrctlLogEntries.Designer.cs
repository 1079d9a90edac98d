#pragma warning disable 1591

namespace UI
{
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlLogEntries : XPAUserControlBase
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        public usrctlLogEntries()
        {
            InitializeComponent();
        }
        
        //UserControl overrides dispose to clean up the component list.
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
        [System.Diagnostics.DebuggerStepThrough()]
        [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlLogEntries));
            this.fldGridField1 = new UI.fldGridField();
            this.SuspendLayout();
            // 
            // fldGridField1
            // 
            this.fldGridField1.AllowUserToDeleteRows = false;
            resources.ApplyResources(this.fldGridField1, "fldGridField1");
            this.fldGridField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldGridField1.ButtonAdd = false;
            this.fldGridField1.ButtonDelete = false;
            this.fldGridField1.ButtonRepeat = false;
            this.fldGridField1.Fields = "|DSDBM_LOG_TIMESTAMP|2000  |Text|-1|0" + global::Microsoft.VisualBasic.Strings.ChrW(13) +
                global::Microsoft.VisualBasic.Strings.ChrW(10) + "|DSDBM_LOG_TYPE|2000  |Combo|-1|0" + global::Microsoft.VisualBasic.Strings.ChrW(13) + global::Microsoft.VisualBasic.Strings.ChrW(10) +
                "|DSDBM_LOG_ENTITY|2000  |Text|-1|0" + global::Microsoft.VisualBasic.Strings.ChrW(13) + global::Microsoft.VisualBasic.Strings.ChrW(10) +
                "|DSDBM_LOG_DATA|0|Text|-1|0";
            this.fldGridField1.ID = "grdLogEntries";
            this.fldGridField1.Name = "fldGridField1";
            this.fldGridField1.Sortable = false;
            // 
            // usrctlLogEntries
            // 
            this.Controls.Add(this.fldGridField1);
            this.Name = "usrctlLogEntries";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.fldGridField1, 0);
            this.ResumeLayout(false);

        }

        private fldGridField fldGridField1;
    }
}
