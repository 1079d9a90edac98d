#pragma warning disable 1591

namespace UI
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlDMRKeypadLock
        : UI.XPAUserControlBase
    {
        public usrctlDMRKeypadLock()
        {
            InitializeComponent();
        }

        //Form overrides dispose to clean up the component list.
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing & (components != null))
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        // Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlDMRKeypadLock));
            this.fldFrame3 = new UI.fldFrame();
            this.fldFrame6 = new UI.fldFrame();
            this.DSDBM_3WAY_KEYTYPE = new UI.fldCheckboxField();
            this.DSDBM_16WAY_KEYTYPE = new UI.fldCheckboxField();
            this.fldFrame5 = new UI.fldFrame();
            this.DSDBM_FUNCTIONKEY1_KEYTYPE = new UI.fldCheckboxField();
            this.DSDBM_FUNCTIONKEY2_KEYTYPE = new UI.fldCheckboxField();
            this.DSDBM_FUNCTIONKEY3_KEYTYPE = new UI.fldCheckboxField();
            this.DSDBM_FUNCTIONKEY4_KEYTYPE = new UI.fldCheckboxField();
            this.DSDBM_FUNCTIONKEY5_KEYTYPE = new UI.fldCheckboxField();
            this.DSDBM_FUNCTIONKEY6_KEYTYPE = new UI.fldCheckboxField();
            this.DSDBM_NUMERIC_KEYTYPE = new UI.fldCheckboxField();
            this.DSDBM_EXT_PTT_KEYTYPE = new UI.fldCheckboxField();
            this.DSDBM_PTT_KEYTYPE = new UI.fldCheckboxField();
            this.DSDBM_MENU_KEYTYPE = new UI.fldCheckboxField();
            this.fldFrame3.SuspendLayout();
            this.fldFrame6.SuspendLayout();
            this.fldFrame5.SuspendLayout();
            this.SuspendLayout();
            // 
            // fldFrame3
            // 
            this.fldFrame3.Controls.Add(this.fldFrame6);
            this.fldFrame3.Controls.Add(this.fldFrame5);
            this.fldFrame3.Controls.Add(this.DSDBM_NUMERIC_KEYTYPE);
            this.fldFrame3.Controls.Add(this.DSDBM_EXT_PTT_KEYTYPE);
            this.fldFrame3.Controls.Add(this.DSDBM_PTT_KEYTYPE);
            this.fldFrame3.Controls.Add(this.DSDBM_MENU_KEYTYPE);
            resources.ApplyResources(this.fldFrame3, "fldFrame3");
            this.fldFrame3.Name = "fldFrame3";
            this.fldFrame3.TabStop = false;
            // 
            // fldFrame6
            // 
            this.fldFrame6.Controls.Add(this.DSDBM_3WAY_KEYTYPE);
            this.fldFrame6.Controls.Add(this.DSDBM_16WAY_KEYTYPE);
            resources.ApplyResources(this.fldFrame6, "fldFrame6");
            this.fldFrame6.Name = "fldFrame6";
            this.fldFrame6.TabStop = false;
            // 
            // DSDBM_3WAY_KEYTYPE
            // 
            this.DSDBM_3WAY_KEYTYPE.AllowDrop = true;
            this.DSDBM_3WAY_KEYTYPE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_3WAY_KEYTYPE.Caption = "DSDBM_3WAY_KEYTYPE";
            resources.ApplyResources(this.DSDBM_3WAY_KEYTYPE, "DSDBM_3WAY_KEYTYPE");
            this.DSDBM_3WAY_KEYTYPE.ID = "DSDBM_3WAY_KEYTYPE";
            this.DSDBM_3WAY_KEYTYPE.LabelWidthFactor = 0.7;
            this.DSDBM_3WAY_KEYTYPE.Name = "DSDBM_3WAY_KEYTYPE";
            this.DSDBM_3WAY_KEYTYPE.NavigatorStream = 0;
            this.DSDBM_3WAY_KEYTYPE.Value = global::System.Convert.ToInt16(0);
            // 
            // DSDBM_16WAY_KEYTYPE
            // 
            this.DSDBM_16WAY_KEYTYPE.AllowDrop = true;
            this.DSDBM_16WAY_KEYTYPE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_16WAY_KEYTYPE.Caption = "DSDBM_16WAY_KEYTYPE";
            resources.ApplyResources(this.DSDBM_16WAY_KEYTYPE, "DSDBM_16WAY_KEYTYPE");
            this.DSDBM_16WAY_KEYTYPE.ID = "DSDBM_16WAY_KEYTYPE";
            this.DSDBM_16WAY_KEYTYPE.LabelWidthFactor = 0.7;
            this.DSDBM_16WAY_KEYTYPE.Name = "DSDBM_16WAY_KEYTYPE";
            this.DSDBM_16WAY_KEYTYPE.NavigatorStream = 0;
            this.DSDBM_16WAY_KEYTYPE.Value = global::System.Convert.ToInt16(0);
            // 
            // fldFrame5
            // 
            this.fldFrame5.Controls.Add(this.DSDBM_FUNCTIONKEY1_KEYTYPE);
            this.fldFrame5.Controls.Add(this.DSDBM_FUNCTIONKEY2_KEYTYPE);
            this.fldFrame5.Controls.Add(this.DSDBM_FUNCTIONKEY3_KEYTYPE);
            this.fldFrame5.Controls.Add(this.DSDBM_FUNCTIONKEY4_KEYTYPE);
            this.fldFrame5.Controls.Add(this.DSDBM_FUNCTIONKEY5_KEYTYPE);
            this.fldFrame5.Controls.Add(this.DSDBM_FUNCTIONKEY6_KEYTYPE);
            resources.ApplyResources(this.fldFrame5, "fldFrame5");
            this.fldFrame5.Name = "fldFrame5";
            this.fldFrame5.TabStop = false;
            // 
            // DSDBM_FUNCTIONKEY1_KEYTYPE
            // 
            this.DSDBM_FUNCTIONKEY1_KEYTYPE.AllowDrop = true;
            this.DSDBM_FUNCTIONKEY1_KEYTYPE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_FUNCTIONKEY1_KEYTYPE.Caption = "DSDBM_FUNCTIONKEY1_KEYTYPE";
            resources.ApplyResources(this.DSDBM_FUNCTIONKEY1_KEYTYPE, "DSDBM_FUNCTIONKEY1_KEYTYPE");
            this.DSDBM_FUNCTIONKEY1_KEYTYPE.ID = "DSDBM_FUNCTIONKEY1_KEYTYPE";
            this.DSDBM_FUNCTIONKEY1_KEYTYPE.LabelWidthFactor = 0.7;
            this.DSDBM_FUNCTIONKEY1_KEYTYPE.Name = "DSDBM_FUNCTIONKEY1_KEYTYPE";
            this.DSDBM_FUNCTIONKEY1_KEYTYPE.NavigatorStream = 0;
            this.DSDBM_FUNCTIONKEY1_KEYTYPE.Value = global::System.Convert.ToInt16(0);
            // 
            // DSDBM_FUNCTIONKEY2_KEYTYPE
            // 
            this.DSDBM_FUNCTIONKEY2_KEYTYPE.AllowDrop = true;
            this.DSDBM_FUNCTIONKEY2_KEYTYPE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_FUNCTIONKEY2_KEYTYPE.Caption = "DSDBM_FUNCTIONKEY2_KEYTYPE";
            resources.ApplyResources(this.DSDBM_FUNCTIONKEY2_KEYTYPE, "DSDBM_FUNCTIONKEY2_KEYTYPE");
            this.DSDBM_FUNCTIONKEY2_KEYTYPE.ID = "DSDBM_FUNCTIONKEY2_KEYTYPE";
            this.DSDBM_FUNCTIONKEY2_KEYTYPE.LabelWidthFactor = 0.7;
            this.DSDBM_FUNCTIONKEY2_KEYTYPE.Name = "DSDBM_FUNCTIONKEY2_KEYTYPE";
            this.DSDBM_FUNCTIONKEY2_KEYTYPE.NavigatorStream = 0;
            this.DSDBM_FUNCTIONKEY2_KEYTYPE.Value = global::System.Convert.ToInt16(0);
            // 
            // DSDBM_FUNCTIONKEY3_KEYTYPE
            // 
            this.DSDBM_FUNCTIONKEY3_KEYTYPE.AllowDrop = true;
            this.DSDBM_FUNCTIONKEY3_KEYTYPE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_FUNCTIONKEY3_KEYTYPE.Caption = "DSDBM_FUNCTIONKEY3_KEYTYPE";
            resources.ApplyResources(this.DSDBM_FUNCTIONKEY3_KEYTYPE, "DSDBM_FUNCTIONKEY3_KEYTYPE");
            this.DSDBM_FUNCTIONKEY3_KEYTYPE.ID = "DSDBM_FUNCTIONKEY3_KEYTYPE";
            this.DSDBM_FUNCTIONKEY3_KEYTYPE.LabelWidthFactor = 0.7;
            this.DSDBM_FUNCTIONKEY3_KEYTYPE.Name = "DSDBM_FUNCTIONKEY3_KEYTYPE";
            this.DSDBM_FUNCTIONKEY3_KEYTYPE.NavigatorStream = 0;
            this.DSDBM_FUNCTIONKEY3_KEYTYPE.Value = global::System.Convert.ToInt16(0);
            // 
            // DSDBM_FUNCTIONKEY4_KEYTYPE
            // 
            this.DSDBM_FUNCTIONKEY4_KEYTYPE.AllowDrop = true;
            this.DSDBM_FUNCTIONKEY4_KEYTYPE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_FUNCTIONKEY4_KEYTYPE.Caption = "DSDBM_FUNCTIONKEY4_KEYTYPE";
            resources.ApplyResources(this.DSDBM_FUNCTIONKEY4_KEYTYPE, "DSDBM_FUNCTIONKEY4_KEYTYPE");
            this.DSDBM_FUNCTIONKEY4_KEYTYPE.ID = "DSDBM_FUNCTIONKEY4_KEYTYPE";
            this.DSDBM_FUNCTIONKEY4_KEYTYPE.LabelWidthFactor = 0.7;
            this.DSDBM_FUNCTIONKEY4_KEYTYPE.Name = "DSDBM_FUNCTIONKEY4_KEYTYPE";
            this.DSDBM_FUNCTIONKEY4_KEYTYPE.NavigatorStream = 0;
            this.DSDBM_FUNCTIONKEY4_KEYTYPE.Value = global::System.Convert.ToInt16(0);
            // 
            // DSDBM_FUNCTIONKEY5_KEYTYPE
            // 
            this.DSDBM_FUNCTIONKEY5_KEYTYPE.AllowDrop = true;
            this.DSDBM_FUNCTIONKEY5_KEYTYPE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_FUNCTIONKEY5_KEYTYPE.Caption = "DSDBM_FUNCTIONKEY5_KEYTYPE";
            resources.ApplyResources(this.DSDBM_FUNCTIONKEY5_KEYTYPE, "DSDBM_FUNCTIONKEY5_KEYTYPE");
            this.DSDBM_FUNCTIONKEY5_KEYTYPE.ID = "DSDBM_FUNCTIONKEY5_KEYTYPE";
            this.DSDBM_FUNCTIONKEY5_KEYTYPE.LabelWidthFactor = 0.7;
            this.DSDBM_FUNCTIONKEY5_KEYTYPE.Name = "DSDBM_FUNCTIONKEY5_KEYTYPE";
            this.DSDBM_FUNCTIONKEY5_KEYTYPE.NavigatorStream = 0;
            this.DSDBM_FUNCTIONKEY5_KEYTYPE.Value = global::System.Convert.ToInt16(0);
            // 
            // DSDBM_FUNCTIONKEY6_KEYTYPE
            // 
            this.DSDBM_FUNCTIONKEY6_KEYTYPE.AllowDrop = true;
            this.DSDBM_FUNCTIONKEY6_KEYTYPE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_FUNCTIONKEY6_KEYTYPE.Caption = "DSDBM_FUNCTIONKEY6_KEYTYPE";
            resources.ApplyResources(this.DSDBM_FUNCTIONKEY6_KEYTYPE, "DSDBM_FUNCTIONKEY6_KEYTYPE");
            this.DSDBM_FUNCTIONKEY6_KEYTYPE.ID = "DSDBM_FUNCTIONKEY6_KEYTYPE";
            this.DSDBM_FUNCTIONKEY6_KEYTYPE.LabelWidthFactor = 0.7;
            this.DSDBM_FUNCTIONKEY6_KEYTYPE.Name = "DSDBM_FUNCTIONKEY6_KEYTYPE";
            this.DSDBM_FUNCTIONKEY6_KEYTYPE.NavigatorStream = 0;
            this.DSDBM_FUNCTIONKEY6_KEYTYPE.Value = global::System.Convert.ToInt16(0);
            // 
            // DSDBM_NUMERIC_KEYTYPE
            // 
            this.DSDBM_NUMERIC_KEYTYPE.AllowDrop = true;
            this.DSDBM_NUMERIC_KEYTYPE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_NUMERIC_KEYTYPE.Caption = "DSDBM_NUMERIC_KEYTYPE";
            resources.ApplyResources(this.DSDBM_NUMERIC_KEYTYPE, "DSDBM_NUMERIC_KEYTYPE");
            this.DSDBM_NUMERIC_KEYTYPE.ID = "DSDBM_NUMERIC_KEYTYPE";
            this.DSDBM_NUMERIC_KEYTYPE.LabelWidthFactor = 0.7;
            this.DSDBM_NUMERIC_KEYTYPE.Name = "DSDBM_NUMERIC_KEYTYPE";
            this.DSDBM_NUMERIC_KEYTYPE.NavigatorStream = 0;
            this.DSDBM_NUMERIC_KEYTYPE.Value = global::System.Convert.ToInt16(0);
            // 
            // DSDBM_EXT_PTT_KEYTYPE
            // 
            this.DSDBM_EXT_PTT_KEYTYPE.AllowDrop = true;
            this.DSDBM_EXT_PTT_KEYTYPE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_EXT_PTT_KEYTYPE.Caption = "DSDBM_EXT_PTT_KEYTYPE";
            resources.ApplyResources(this.DSDBM_EXT_PTT_KEYTYPE, "DSDBM_EXT_PTT_KEYTYPE");
            this.DSDBM_EXT_PTT_KEYTYPE.ID = "DSDBM_EXT_PTT_KEYTYPE";
            this.DSDBM_EXT_PTT_KEYTYPE.LabelWidthFactor = 0.7;
            this.DSDBM_EXT_PTT_KEYTYPE.Name = "DSDBM_EXT_PTT_KEYTYPE";
            this.DSDBM_EXT_PTT_KEYTYPE.NavigatorStream = 0;
            this.DSDBM_EXT_PTT_KEYTYPE.Value = global::System.Convert.ToInt16(0);
            // 
            // DSDBM_PTT_KEYTYPE
            // 
            this.DSDBM_PTT_KEYTYPE.AllowDrop = true;
            this.DSDBM_PTT_KEYTYPE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_PTT_KEYTYPE.Caption = "DSDBM_PTT_KEYTYPE";
            resources.ApplyResources(this.DSDBM_PTT_KEYTYPE, "DSDBM_PTT_KEYTYPE");
            this.DSDBM_PTT_KEYTYPE.ID = "DSDBM_PTT_KEYTYPE";
            this.DSDBM_PTT_KEYTYPE.LabelWidthFactor = 0.7;
            this.DSDBM_PTT_KEYTYPE.Name = "DSDBM_PTT_KEYTYPE";
            this.DSDBM_PTT_KEYTYPE.NavigatorStream = 0;
            this.DSDBM_PTT_KEYTYPE.Value = global::System.Convert.ToInt16(0);
            // 
            // DSDBM_MENU_KEYTYPE
            // 
            this.DSDBM_MENU_KEYTYPE.AllowDrop = true;
            this.DSDBM_MENU_KEYTYPE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MENU_KEYTYPE.Caption = "DSDBM_MENU_KEYTYPE";
            resources.ApplyResources(this.DSDBM_MENU_KEYTYPE, "DSDBM_MENU_KEYTYPE");
            this.DSDBM_MENU_KEYTYPE.ID = "DSDBM_MENU_KEYTYPE";
            this.DSDBM_MENU_KEYTYPE.LabelWidthFactor = 0.7;
            this.DSDBM_MENU_KEYTYPE.Name = "DSDBM_MENU_KEYTYPE";
            this.DSDBM_MENU_KEYTYPE.NavigatorStream = 0;
            this.DSDBM_MENU_KEYTYPE.Value = global::System.Convert.ToInt16(0);
            // 
            // usrctlDMRKeypadLock
            // 
            resources.ApplyResources(this, "$this");
            this.Controls.Add(this.fldFrame3);
            this.Name = "usrctlDMRKeypadLock";
            this.Controls.SetChildIndex(this.fldFrame3, 0);
            this.fldFrame3.ResumeLayout(false);
            this.fldFrame6.ResumeLayout(false);
            this.fldFrame5.ResumeLayout(false);
            this.ResumeLayout(false);

        }
        private UI.fldFrame fldFrame3;
        private UI.fldFrame fldFrame6;
        private UI.fldCheckboxField DSDBM_3WAY_KEYTYPE;
        private UI.fldCheckboxField DSDBM_16WAY_KEYTYPE;
        private UI.fldFrame fldFrame5;
        private UI.fldCheckboxField DSDBM_FUNCTIONKEY1_KEYTYPE;
        private UI.fldCheckboxField DSDBM_FUNCTIONKEY2_KEYTYPE;
        private UI.fldCheckboxField DSDBM_FUNCTIONKEY3_KEYTYPE;
        private UI.fldCheckboxField DSDBM_FUNCTIONKEY4_KEYTYPE;
        private UI.fldCheckboxField DSDBM_FUNCTIONKEY5_KEYTYPE;
        private UI.fldCheckboxField DSDBM_FUNCTIONKEY6_KEYTYPE;
        private UI.fldCheckboxField DSDBM_NUMERIC_KEYTYPE;
        private UI.fldCheckboxField DSDBM_EXT_PTT_KEYTYPE;
        private UI.fldCheckboxField DSDBM_PTT_KEYTYPE;
        private UI.fldCheckboxField DSDBM_MENU_KEYTYPE;
    }
}
#pragma warning restore 1591
