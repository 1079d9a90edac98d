namespace UI
{
    using Microsoft.VisualBasic.CompilerServices;
    using System.ComponentModel;
    using System.Diagnostics;
    using System.Diagnostics.CodeAnalysis;
    using System.Drawing;
    using System.Resources;
    using System.Windows.Forms;

    [DesignerGenerated]
    internal class usrctlConvMenu : XPAUserControlBase
    {
        private IContainer components;
        private fldTreeField fldTreeField1;

        [DebuggerNonUserCode]
        public usrctlConvMenu()
        {
            this.InitializeComponent();
        }

        [DebuggerNonUserCode]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && (this.components != null))
                {
                    this.components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        [SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode"), DebuggerStepThrough]
        private void InitializeComponent()
        {
            ComponentResourceManager resources = new ComponentResourceManager(typeof(usrctlConvMenu));
            this.fldTreeField1 = new fldTreeField();
            base.SuspendLayout();
            resources.ApplyResources(this.fldTreeField1, "fldTreeField1");
            this.fldTreeField1.BackColor = SystemColors.Control;
            this.fldTreeField1.CheckBoxUiid = "DSDBM_CONV_MENU_ENABLED";
            this.fldTreeField1.ChildUiid = "DSDBM_CONV_MENU_CHILD";
            this.fldTreeField1.DeselectAllButton = true;
            this.fldTreeField1.LabelUiid = "DSDBM_CONV_MENU_STRING";
            this.fldTreeField1.Name = "fldTreeField1";
            this.fldTreeField1.NextUiid = "DSDBM_CONV_MENU_NEXT";
            this.fldTreeField1.ParentUiid = "DSDBM_CONV_MENU_PARENT";
            this.fldTreeField1.PreviousUiid = "DSDBM_CONV_MENU_PREVIOUS";
            this.fldTreeField1.SelectAllButton = true;

            base.Controls.Add(this.fldTreeField1);
            this.Name = "usrctlConvMenu";
            resources.ApplyResources(this, "$this");
            base.Controls.SetChildIndex(this.fldTreeField1, 0);
            base.ResumeLayout(false);
        }
    }
}
