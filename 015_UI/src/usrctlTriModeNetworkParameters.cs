using System.Diagnostics;
using System.Windows.Forms;

namespace UI
{
    /// <summary>
    /// The tri-mode network parameters page; the tri-mode tier validates it as the MPT network
    /// parameters.
    /// </summary>
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlTriModeNetworkParameters : XPAUserControlBase
    {
        [DebuggerNonUserCode()]
        public usrctlTriModeNetworkParameters()
        {
            InitializeComponent();
        }

        //UserControl overrides dispose to clean up the component list.
        [DebuggerNonUserCode()]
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

        private System.ComponentModel.IContainer components;
        private fldCheckboxField DSDBM_MPT_BACKGROUND_HUNT;
        private fldTextField DSDBM_MPT_TL_MINS;
        private fldTextField DSDBM_MPT_TL_SECS;
        private fldFrame fraNetworkParameters;
        private fldPageNavigator fldPageNavigator1;

        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.DSDBM_MPT_BACKGROUND_HUNT = new fldCheckboxField();
            this.DSDBM_MPT_TL_MINS = new fldTextField();
            this.DSDBM_MPT_TL_SECS = new fldTextField();
            this.fraNetworkParameters = new fldFrame();
            this.fldPageNavigator1 = new fldPageNavigator();
            this.fraNetworkParameters.SuspendLayout();
            this.SuspendLayout();
            // 
            // DSDBM_MPT_BACKGROUND_HUNT
            // 
            this.DSDBM_MPT_BACKGROUND_HUNT.Caption = "MPT background hunt";
            this.DSDBM_MPT_BACKGROUND_HUNT.ID = "DSDBM_MPT_BACKGROUND_HUNT";
            this.DSDBM_MPT_BACKGROUND_HUNT.LabelWidthFactor = 0.6;
            this.DSDBM_MPT_BACKGROUND_HUNT.Location = new System.Drawing.Point(8, 18);
            this.DSDBM_MPT_BACKGROUND_HUNT.Name = "DSDBM_MPT_BACKGROUND_HUNT";
            this.DSDBM_MPT_BACKGROUND_HUNT.NavigatorStream = 1;
            this.DSDBM_MPT_BACKGROUND_HUNT.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_MPT_TL_MINS
            // 
            this.DSDBM_MPT_TL_MINS.Caption = "MPT TL mins";
            this.DSDBM_MPT_TL_MINS.ID = "DSDBM_MPT_TL_MINS";
            this.DSDBM_MPT_TL_MINS.LabelWidthFactor = 0.6;
            this.DSDBM_MPT_TL_MINS.Location = new System.Drawing.Point(8, 44);
            this.DSDBM_MPT_TL_MINS.Name = "DSDBM_MPT_TL_MINS";
            this.DSDBM_MPT_TL_MINS.NavigatorStream = 1;
            this.DSDBM_MPT_TL_MINS.ReadOnly = false;
            this.DSDBM_MPT_TL_MINS.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_MPT_TL_SECS
            // 
            this.DSDBM_MPT_TL_SECS.Caption = "MPT TL secs";
            this.DSDBM_MPT_TL_SECS.ID = "DSDBM_MPT_TL_SECS";
            this.DSDBM_MPT_TL_SECS.LabelWidthFactor = 0.6;
            this.DSDBM_MPT_TL_SECS.Location = new System.Drawing.Point(8, 70);
            this.DSDBM_MPT_TL_SECS.Name = "DSDBM_MPT_TL_SECS";
            this.DSDBM_MPT_TL_SECS.NavigatorStream = 1;
            this.DSDBM_MPT_TL_SECS.ReadOnly = false;
            this.DSDBM_MPT_TL_SECS.Size = new System.Drawing.Size(390, 24);
            // 
            // fraNetworkParameters
            // 
            this.fraNetworkParameters.Controls.Add(this.DSDBM_MPT_BACKGROUND_HUNT);
            this.fraNetworkParameters.Controls.Add(this.DSDBM_MPT_TL_MINS);
            this.fraNetworkParameters.Controls.Add(this.DSDBM_MPT_TL_SECS);
            this.fraNetworkParameters.Location = new System.Drawing.Point(8, 76);
            this.fraNetworkParameters.Name = "fraNetworkParameters";
            this.fraNetworkParameters.Size = new System.Drawing.Size(406, 100);
            this.fraNetworkParameters.TabStop = false;
            this.fraNetworkParameters.Text = "Network parameters";
            // 
            // fldPageNavigator1
            // 
            this.fldPageNavigator1.ButtonAdd = false;
            this.fldPageNavigator1.ButtonDelete = false;
            this.fldPageNavigator1.ButtonRepeat = false;
            this.fldPageNavigator1.GridControl = null;
            this.fldPageNavigator1.GridID = null;
            this.fldPageNavigator1.GuideUIID = "DSDBM_MPT_NETWORK_LABEL";
            this.fldPageNavigator1.Location = new System.Drawing.Point(8, 6);
            this.fldPageNavigator1.Name = "fldPageNavigator1";
            this.fldPageNavigator1.NavigatorStream = 1;
            this.fldPageNavigator1.NumberRecords = 0;
            this.fldPageNavigator1.Position = 0;
            this.fldPageNavigator1.PositionStorageUIID = "DSDBM_CURRENT_MPT_NETWORK_ID";
            this.fldPageNavigator1.Size = new System.Drawing.Size(840, 64);
            this.fldPageNavigator1.SubNavigator = "";
            // 
            // usrctlTriModeNetworkParameters
            // 
            this.Controls.Add(this.fraNetworkParameters);
            this.Controls.Add(this.fldPageNavigator1);
            this.AutoScroll = true;
            this.Name = "usrctlTriModeNetworkParameters";
            this.Size = new System.Drawing.Size(848, 184);
            this.Controls.SetChildIndex(this.fraNetworkParameters, 0);
            this.Controls.SetChildIndex(this.fldPageNavigator1, 0);
            this.fraNetworkParameters.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
