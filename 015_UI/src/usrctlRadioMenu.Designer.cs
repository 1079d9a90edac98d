#pragma warning disable 1591

namespace UI
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlRadioMenu : XPAUserControlBase
    {

        [System.Diagnostics.DebuggerNonUserCode()]
        public usrctlRadioMenu()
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
        private fldTreeField fldTreeField1;
        [System.Diagnostics.DebuggerStepThrough(), System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        private void InitializeComponent()
        {
          System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlRadioMenu));
            this.fldTreeField1 = new fldTreeField();
            this.SuspendLayout();
            //
            //fldTreeField1
            //
            resources.ApplyResources(this.fldTreeField1, "fldTreeField1");
            this.fldTreeField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldTreeField1.CheckBoxUiid = "DSDBM_APCO_MENU_ENABLED";
            this.fldTreeField1.ChildUiid = "DSDBM_APCO_MENU_CHILD";
            this.fldTreeField1.DeselectAllButton = true;
            this.fldTreeField1.LabelUiid = "DSDBM_APCO_MENU_STRING";
            this.fldTreeField1.Name = "fldTreeField1";
            this.fldTreeField1.NextUiid = "DSDBM_APCO_MENU_NEXT";
            this.fldTreeField1.ParentUiid = "DSDBM_APCO_MENU_PARENT";
            this.fldTreeField1.PreviousUiid = "DSDBM_APCO_MENU_PREVIOUS";
            this.fldTreeField1.SelectAllButton = true;
            //
            //usrctlRadioMenu
            //
            this.Controls.Add(this.fldTreeField1);
            this.Name = "usrctlRadioMenu";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.fldTreeField1, 0);
            this.ResumeLayout(false);
        }
    }
}
#pragma warning restore 1591
