
namespace UI
{
    internal class usrctlMPTMenu : XPAUserControlBase
    {
        /// <summary> 
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        [System.Diagnostics.DebuggerNonUserCode]
        public usrctlMPTMenu()
        {
            InitializeComponent();
        }

        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        [System.Diagnostics.DebuggerNonUserCode]
        protected override void Dispose(bool disposing)
        {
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

        #region Component Designer generated code
        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        [System.Diagnostics.DebuggerStepThrough]
        [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlMPTMenu));
            this.fldTreeField1 = new UI.fldTreeField();
            this.SuspendLayout();
            // 
            // fldTreeField1
            // 
            resources.ApplyResources(this.fldTreeField1, "fldTreeField1");
            this.fldTreeField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldTreeField1.CheckBoxUiid = "DSDBM_TRUNKED_MENU_ENABLED";
            this.fldTreeField1.ChildUiid = "DSDBM_TRUNKED_MENU_CHILD";
            this.fldTreeField1.DeselectAllButton = true;
            this.fldTreeField1.LabelUiid = "DSDBM_TRUNKED_MENU_STRING";
            this.fldTreeField1.Name = "fldTreeField1";
            this.fldTreeField1.NextUiid = "DSDBM_TRUNKED_MENU_NEXT";
            this.fldTreeField1.ParentUiid = "DSDBM_TRUNKED_MENU_PARENT";
            this.fldTreeField1.PreviousUiid = "DSDBM_TRUNKED_MENU_PREVIOUS";
            this.fldTreeField1.SelectAllButton = true;
            // 
            // usrctlMPTMenu
            // 
            this.Controls.Add(this.fldTreeField1);
            this.Name = "usrctlMPTMenu";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.fldTreeField1, 0);
            this.ResumeLayout(false);

        }

        #endregion

        private fldTreeField fldTreeField1;
    }
}
