using System;
using System.Diagnostics;
using XpaCore;

using System.Diagnostics.CodeAnalysis;
namespace UI
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    class usrctlEconomy : UI.XPAUserControlBase
    {

        //UserControl overrides dispose to clean up the component list.
    [DebuggerNonUserCode()]
        public usrctlEconomy() : base()
        {

            //This call is required by the Windows Form Designer.
            this.InitializeComponent();
        }
    [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && this.components != null)
                {
                    this.components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        //Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;
        private fldFrame fldFrame1;
        private fldTextField DSDBM_SPECS_ECONOMY_MODE_LEVEL;
        private fldCheckboxField DSDBM_ECONOMY_MODE_ENABLED;
        [SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
    [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlEconomy));
            this.fldFrame1 = new fldFrame();
            this.DSDBM_SPECS_ECONOMY_MODE_LEVEL = new fldTextField();
            this.DSDBM_ECONOMY_MODE_ENABLED = new fldCheckboxField();
            this.fldFrame1.SuspendLayout();
            this.SuspendLayout();
            //
            //fldFrame1
            //
            this.fldFrame1.Controls.Add(this.DSDBM_SPECS_ECONOMY_MODE_LEVEL);
            this.fldFrame1.Controls.Add(this.DSDBM_ECONOMY_MODE_ENABLED);
            resources.ApplyResources(this.fldFrame1, "fldFrame1");
            this.fldFrame1.Name = "fldFrame1";
            this.fldFrame1.TabStop = false;
            //
            //DSDBM_SPECS_ECONOMY_MODE_LEVEL
            //
            this.DSDBM_SPECS_ECONOMY_MODE_LEVEL.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_SPECS_ECONOMY_MODE_LEVEL.Caption = "DSDBM_SPECS_ECONOMY_MODE_LEVEL";
            resources.ApplyResources(this.DSDBM_SPECS_ECONOMY_MODE_LEVEL, "DSDBM_SPECS_ECONOMY_MODE_LEVEL");
            this.DSDBM_SPECS_ECONOMY_MODE_LEVEL.ID = "DSDBM_SPECS_ECONOMY_MODE_LEVEL";
            this.DSDBM_SPECS_ECONOMY_MODE_LEVEL.LabelWidthFactor = 0.5d;
            this.DSDBM_SPECS_ECONOMY_MODE_LEVEL.Name = "DSDBM_SPECS_ECONOMY_MODE_LEVEL";
            this.DSDBM_SPECS_ECONOMY_MODE_LEVEL.NavigatorStream = 0;
            this.DSDBM_SPECS_ECONOMY_MODE_LEVEL.ReadOnly = false;
            //
            //DSDBM_ECONOMY_MODE_ENABLED
            //
            this.DSDBM_ECONOMY_MODE_ENABLED.AllowDrop = true;
            this.DSDBM_ECONOMY_MODE_ENABLED.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_ECONOMY_MODE_ENABLED.Caption = "DSDBM_ECONOMY_MODE_ENABLED";
            resources.ApplyResources(this.DSDBM_ECONOMY_MODE_ENABLED, "DSDBM_ECONOMY_MODE_ENABLED");
            this.DSDBM_ECONOMY_MODE_ENABLED.ID = "DSDBM_ECONOMY_MODE_ENABLED";
            this.DSDBM_ECONOMY_MODE_ENABLED.LabelWidthFactor = 0.5d;
            this.DSDBM_ECONOMY_MODE_ENABLED.Name = "DSDBM_ECONOMY_MODE_ENABLED";
            this.DSDBM_ECONOMY_MODE_ENABLED.NavigatorStream = 0;
            this.DSDBM_ECONOMY_MODE_ENABLED.Value = System.Convert.ToInt16(0);
            //
            //usrctlEconomy
            //
            this.Controls.Add(this.fldFrame1);
            this.Name = "usrctlEconomy";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.fldFrame1, 0);
            this.fldFrame1.ResumeLayout(false);
            this.ResumeLayout(false);

        }
    }
}
