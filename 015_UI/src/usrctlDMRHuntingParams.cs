using System.Diagnostics;
using System.Windows.Forms;

namespace UI
{
    /// <summary>
    /// The DMR hunting parameters page; the DMR tier validates it as the MPT hunting parameters.
    /// </summary>
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlDMRHuntingParams : XPAUserControlBase
    {
        [DebuggerNonUserCode()]
        public usrctlDMRHuntingParams()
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
        private fldCheckboxField DSDBM_MPT_REREGISTER_ON_POWERON;
        private fldComboField DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR;
        private fldTextField DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES;
        private fldComboField DSDBM_MPT_VOTE_NOW;
        private fldTextField DSDBM_MPT_VOTE_NOW_MARGIN;
        private fldCheckboxField DSDBM_MPT_NOKIA_TIMESHARED_SUPPORT;
        private fldCheckboxField DSDBM_MPT_BACKGROUND_HUNT;
        private fldCheckboxField DSDBM_MPT_SITE_SELECT;
        private fldCheckboxField DSDBM_MPT_COMPREHENSIVE_HUNT_SUPPRESSED;
        private fldFrame fraHuntingParameters;
        private fldPageNavigator fldPageNavigator1;

        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.DSDBM_MPT_REREGISTER_ON_POWERON = new fldCheckboxField();
            this.DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR = new fldComboField();
            this.DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES = new fldTextField();
            this.DSDBM_MPT_VOTE_NOW = new fldComboField();
            this.DSDBM_MPT_VOTE_NOW_MARGIN = new fldTextField();
            this.DSDBM_MPT_NOKIA_TIMESHARED_SUPPORT = new fldCheckboxField();
            this.DSDBM_MPT_BACKGROUND_HUNT = new fldCheckboxField();
            this.DSDBM_MPT_SITE_SELECT = new fldCheckboxField();
            this.DSDBM_MPT_COMPREHENSIVE_HUNT_SUPPRESSED = new fldCheckboxField();
            this.fraHuntingParameters = new fldFrame();
            this.fldPageNavigator1 = new fldPageNavigator();
            this.fraHuntingParameters.SuspendLayout();
            this.SuspendLayout();
            // 
            // DSDBM_MPT_REREGISTER_ON_POWERON
            // 
            this.DSDBM_MPT_REREGISTER_ON_POWERON.Caption = "MPT reregister on poweron";
            this.DSDBM_MPT_REREGISTER_ON_POWERON.ID = "DSDBM_MPT_REREGISTER_ON_POWERON";
            this.DSDBM_MPT_REREGISTER_ON_POWERON.LabelWidthFactor = 0.6;
            this.DSDBM_MPT_REREGISTER_ON_POWERON.Location = new System.Drawing.Point(8, 18);
            this.DSDBM_MPT_REREGISTER_ON_POWERON.Name = "DSDBM_MPT_REREGISTER_ON_POWERON";
            this.DSDBM_MPT_REREGISTER_ON_POWERON.NavigatorStream = 1;
            this.DSDBM_MPT_REREGISTER_ON_POWERON.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR
            // 
            this.DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR.Caption = "MPT hunt on expiry NE NR";
            this.DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR.ID = "DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR";
            this.DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR.LabelWidthFactor = 0.6;
            this.DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR.Location = new System.Drawing.Point(8, 44);
            this.DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR.Name = "DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR";
            this.DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR.NavigatorStream = 1;
            this.DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES
            // 
            this.DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES.Caption = "MPT VOTE NOW number of samples";
            this.DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES.ID = "DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES";
            this.DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES.LabelWidthFactor = 0.6;
            this.DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES.Location = new System.Drawing.Point(8, 70);
            this.DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES.Name = "DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES";
            this.DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES.NavigatorStream = 1;
            this.DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES.ReadOnly = false;
            this.DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_MPT_VOTE_NOW
            // 
            this.DSDBM_MPT_VOTE_NOW.Caption = "MPT VOTE NOW";
            this.DSDBM_MPT_VOTE_NOW.ID = "DSDBM_MPT_VOTE_NOW";
            this.DSDBM_MPT_VOTE_NOW.LabelWidthFactor = 0.6;
            this.DSDBM_MPT_VOTE_NOW.Location = new System.Drawing.Point(8, 96);
            this.DSDBM_MPT_VOTE_NOW.Name = "DSDBM_MPT_VOTE_NOW";
            this.DSDBM_MPT_VOTE_NOW.NavigatorStream = 1;
            this.DSDBM_MPT_VOTE_NOW.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_MPT_VOTE_NOW_MARGIN
            // 
            this.DSDBM_MPT_VOTE_NOW_MARGIN.Caption = "MPT VOTE NOW margin";
            this.DSDBM_MPT_VOTE_NOW_MARGIN.ID = "DSDBM_MPT_VOTE_NOW_MARGIN";
            this.DSDBM_MPT_VOTE_NOW_MARGIN.LabelWidthFactor = 0.6;
            this.DSDBM_MPT_VOTE_NOW_MARGIN.Location = new System.Drawing.Point(8, 122);
            this.DSDBM_MPT_VOTE_NOW_MARGIN.Name = "DSDBM_MPT_VOTE_NOW_MARGIN";
            this.DSDBM_MPT_VOTE_NOW_MARGIN.NavigatorStream = 1;
            this.DSDBM_MPT_VOTE_NOW_MARGIN.ReadOnly = false;
            this.DSDBM_MPT_VOTE_NOW_MARGIN.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_MPT_NOKIA_TIMESHARED_SUPPORT
            // 
            this.DSDBM_MPT_NOKIA_TIMESHARED_SUPPORT.Caption = "MPT nokia timeshared support";
            this.DSDBM_MPT_NOKIA_TIMESHARED_SUPPORT.ID = "DSDBM_MPT_NOKIA_TIMESHARED_SUPPORT";
            this.DSDBM_MPT_NOKIA_TIMESHARED_SUPPORT.LabelWidthFactor = 0.6;
            this.DSDBM_MPT_NOKIA_TIMESHARED_SUPPORT.Location = new System.Drawing.Point(8, 148);
            this.DSDBM_MPT_NOKIA_TIMESHARED_SUPPORT.Name = "DSDBM_MPT_NOKIA_TIMESHARED_SUPPORT";
            this.DSDBM_MPT_NOKIA_TIMESHARED_SUPPORT.NavigatorStream = 1;
            this.DSDBM_MPT_NOKIA_TIMESHARED_SUPPORT.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_MPT_BACKGROUND_HUNT
            // 
            this.DSDBM_MPT_BACKGROUND_HUNT.Caption = "MPT background hunt";
            this.DSDBM_MPT_BACKGROUND_HUNT.ID = "DSDBM_MPT_BACKGROUND_HUNT";
            this.DSDBM_MPT_BACKGROUND_HUNT.LabelWidthFactor = 0.6;
            this.DSDBM_MPT_BACKGROUND_HUNT.Location = new System.Drawing.Point(8, 174);
            this.DSDBM_MPT_BACKGROUND_HUNT.Name = "DSDBM_MPT_BACKGROUND_HUNT";
            this.DSDBM_MPT_BACKGROUND_HUNT.NavigatorStream = 1;
            this.DSDBM_MPT_BACKGROUND_HUNT.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_MPT_SITE_SELECT
            // 
            this.DSDBM_MPT_SITE_SELECT.Caption = "MPT site select";
            this.DSDBM_MPT_SITE_SELECT.ID = "DSDBM_MPT_SITE_SELECT";
            this.DSDBM_MPT_SITE_SELECT.LabelWidthFactor = 0.6;
            this.DSDBM_MPT_SITE_SELECT.Location = new System.Drawing.Point(8, 200);
            this.DSDBM_MPT_SITE_SELECT.Name = "DSDBM_MPT_SITE_SELECT";
            this.DSDBM_MPT_SITE_SELECT.NavigatorStream = 1;
            this.DSDBM_MPT_SITE_SELECT.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_MPT_COMPREHENSIVE_HUNT_SUPPRESSED
            // 
            this.DSDBM_MPT_COMPREHENSIVE_HUNT_SUPPRESSED.Caption = "MPT comprehensive hunt suppressed";
            this.DSDBM_MPT_COMPREHENSIVE_HUNT_SUPPRESSED.ID = "DSDBM_MPT_COMPREHENSIVE_HUNT_SUPPRESSED";
            this.DSDBM_MPT_COMPREHENSIVE_HUNT_SUPPRESSED.LabelWidthFactor = 0.6;
            this.DSDBM_MPT_COMPREHENSIVE_HUNT_SUPPRESSED.Location = new System.Drawing.Point(8, 226);
            this.DSDBM_MPT_COMPREHENSIVE_HUNT_SUPPRESSED.Name = "DSDBM_MPT_COMPREHENSIVE_HUNT_SUPPRESSED";
            this.DSDBM_MPT_COMPREHENSIVE_HUNT_SUPPRESSED.NavigatorStream = 1;
            this.DSDBM_MPT_COMPREHENSIVE_HUNT_SUPPRESSED.Size = new System.Drawing.Size(390, 24);
            // 
            // fraHuntingParameters
            // 
            this.fraHuntingParameters.Controls.Add(this.DSDBM_MPT_REREGISTER_ON_POWERON);
            this.fraHuntingParameters.Controls.Add(this.DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR);
            this.fraHuntingParameters.Controls.Add(this.DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES);
            this.fraHuntingParameters.Controls.Add(this.DSDBM_MPT_VOTE_NOW);
            this.fraHuntingParameters.Controls.Add(this.DSDBM_MPT_VOTE_NOW_MARGIN);
            this.fraHuntingParameters.Controls.Add(this.DSDBM_MPT_NOKIA_TIMESHARED_SUPPORT);
            this.fraHuntingParameters.Controls.Add(this.DSDBM_MPT_BACKGROUND_HUNT);
            this.fraHuntingParameters.Controls.Add(this.DSDBM_MPT_SITE_SELECT);
            this.fraHuntingParameters.Controls.Add(this.DSDBM_MPT_COMPREHENSIVE_HUNT_SUPPRESSED);
            this.fraHuntingParameters.Location = new System.Drawing.Point(8, 76);
            this.fraHuntingParameters.Name = "fraHuntingParameters";
            this.fraHuntingParameters.Size = new System.Drawing.Size(406, 256);
            this.fraHuntingParameters.TabStop = false;
            this.fraHuntingParameters.Text = "Hunting parameters";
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
            // usrctlDMRHuntingParams
            // 
            this.Controls.Add(this.fraHuntingParameters);
            this.Controls.Add(this.fldPageNavigator1);
            this.AutoScroll = true;
            this.Name = "usrctlDMRHuntingParams";
            this.Size = new System.Drawing.Size(848, 340);
            this.Controls.SetChildIndex(this.fraHuntingParameters, 0);
            this.Controls.SetChildIndex(this.fldPageNavigator1, 0);
            this.fraHuntingParameters.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
