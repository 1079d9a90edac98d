using System;
using Microsoft.VisualBasic;

namespace UI
{
    internal class usrctlMPTHuntingParams : XPAUserControlBase
    {
        /// <summary> 
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        [System.Diagnostics.DebuggerNonUserCode]
        public usrctlMPTHuntingParams()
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlMPTHuntingParams));
            this.fldPageNavigator1 = new UI.fldPageNavigator();
            this.fraParameters = new UI.fldFrame();
            this.DSDBM_MPT_REREGISTER_ON_POWERON = new UI.fldCheckboxField();
            this.DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR = new UI.fldComboField();
            this.DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES = new UI.fldTextField();
            this.DSDBM_MPT_VOTE_NOW = new UI.fldComboField();
            this.txtVoteNowAdviceMargin = new UI.fldTextField();
            this.chkNokiaTSChannelSupport = new UI.fldCheckboxField();
            this.chkBackgroundHunt = new UI.fldCheckboxField();
            this.chkSiteSelectAndResumingHunt = new UI.fldCheckboxField();
            this.chkComprehensiveHunt = new UI.fldCheckboxField();
            this.fraNonApplicableChannels = new UI.fldFrame();
            this.grdApplicableChannels = new UI.fldGridField();
            this.fraNormalHuntChannels = new UI.fldFrame();
            this.fldGridField1 = new UI.fldGridField();
            this.TableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.fraParameters.SuspendLayout();
            this.fraNonApplicableChannels.SuspendLayout();
            this.fraNormalHuntChannels.SuspendLayout();
            this.TableLayoutPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // fldPageNavigator1
            // 
            resources.ApplyResources(this.fldPageNavigator1, "fldPageNavigator1");
            this.fldPageNavigator1.BackColor = System.Drawing.SystemColors.Control;
            this.fldPageNavigator1.ButtonAdd = false;
            this.fldPageNavigator1.ButtonDelete = false;
            this.fldPageNavigator1.ButtonRepeat = false;
            this.fldPageNavigator1.Cursor = System.Windows.Forms.Cursors.Default;
            this.fldPageNavigator1.GridControl = null;
            this.fldPageNavigator1.GridID = null;
            this.fldPageNavigator1.GuideUIID = "DSDBM_MPT_NETWORK_LABEL";
            this.fldPageNavigator1.NumberRecords = 0;
            this.fldPageNavigator1.Name = "fldPageNavigator1";
            this.fldPageNavigator1.NavigatorStream = 1;
            this.fldPageNavigator1.Position = 0;
            this.fldPageNavigator1.PositionStorageUIID = "DSDBM_CURRENT_MPT_NETWORK_ID";
            this.fldPageNavigator1.SubNavigator = "";
            // 
            // fraParameters
            // 
            resources.ApplyResources(this.fraParameters, "fraParameters");
            this.fraParameters.Controls.Add(this.DSDBM_MPT_REREGISTER_ON_POWERON);
            this.fraParameters.Controls.Add(this.DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR);
            this.fraParameters.Controls.Add(this.DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES);
            this.fraParameters.Controls.Add(this.DSDBM_MPT_VOTE_NOW);
            this.fraParameters.Controls.Add(this.txtVoteNowAdviceMargin);
            this.fraParameters.Controls.Add(this.chkNokiaTSChannelSupport);
            this.fraParameters.Controls.Add(this.chkBackgroundHunt);
            this.fraParameters.Controls.Add(this.chkSiteSelectAndResumingHunt);
            this.fraParameters.Controls.Add(this.chkComprehensiveHunt);
            this.fraParameters.Name = "fraParameters";
            this.fraParameters.TabStop = false;
            // 
            // DSDBM_MPT_REREGISTER_ON_POWERON
            // 
            this.DSDBM_MPT_REREGISTER_ON_POWERON.AllowDrop = true;
            this.DSDBM_MPT_REREGISTER_ON_POWERON.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_REREGISTER_ON_POWERON.Caption = "DSDBM_MPT_REREGISTER_ON_POWERON";
            resources.ApplyResources(this.DSDBM_MPT_REREGISTER_ON_POWERON, "DSDBM_MPT_REREGISTER_ON_POWERON");
            this.DSDBM_MPT_REREGISTER_ON_POWERON.ID = "DSDBM_MPT_REREGISTER_ON_POWERON";
            this.DSDBM_MPT_REREGISTER_ON_POWERON.LabelWidthFactor = 0.65;
            this.DSDBM_MPT_REREGISTER_ON_POWERON.Name = "DSDBM_MPT_REREGISTER_ON_POWERON";
            this.DSDBM_MPT_REREGISTER_ON_POWERON.NavigatorStream = 1;
            this.DSDBM_MPT_REREGISTER_ON_POWERON.Value = Convert.ToInt16(0);
            // 
            // DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR
            // 
            this.DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR.AllowDrop = true;
            this.DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR.Caption = "DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR";
            resources.ApplyResources(this.DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR, "DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR");
            this.DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR.ID = "DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR";
            this.DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR.LabelWidthFactor = 0.65;
            this.DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR.Name = "DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR";
            this.DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR.NavigatorStream = 1;
            // 
            // DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES
            // 
            this.DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES.Caption = "DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES";
            resources.ApplyResources(this.DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES, "DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES");
            this.DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES.ID = "DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES";
            this.DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES.LabelWidthFactor = 0.65;
            this.DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES.Name = "DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES";
            this.DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES.NavigatorStream = 1;
            this.DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES.ReadOnly = false;
            // 
            // DSDBM_MPT_VOTE_NOW
            // 
            this.DSDBM_MPT_VOTE_NOW.AllowDrop = true;
            this.DSDBM_MPT_VOTE_NOW.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_VOTE_NOW.Caption = "DSDBM_MPT_VOTE_NOW";
            resources.ApplyResources(this.DSDBM_MPT_VOTE_NOW, "DSDBM_MPT_VOTE_NOW");
            this.DSDBM_MPT_VOTE_NOW.ID = "DSDBM_MPT_VOTE_NOW";
            this.DSDBM_MPT_VOTE_NOW.LabelWidthFactor = 0.65;
            this.DSDBM_MPT_VOTE_NOW.Name = "DSDBM_MPT_VOTE_NOW";
            this.DSDBM_MPT_VOTE_NOW.NavigatorStream = 1;
            // 
            // txtVoteNowAdviceMargin
            // 
            this.txtVoteNowAdviceMargin.BackColor = System.Drawing.SystemColors.Control;
            this.txtVoteNowAdviceMargin.Caption = "VoteNowAdviceMargin";
            resources.ApplyResources(this.txtVoteNowAdviceMargin, "txtVoteNowAdviceMargin");
            this.txtVoteNowAdviceMargin.ID = "DSDBM_MPT_VOTE_NOW_MARGIN";
            this.txtVoteNowAdviceMargin.LabelWidthFactor = 0.65;
            this.txtVoteNowAdviceMargin.Name = "txtVoteNowAdviceMargin";
            this.txtVoteNowAdviceMargin.NavigatorStream = 1;
            this.txtVoteNowAdviceMargin.ReadOnly = false;
            // 
            // chkNokiaTSChannelSupport
            // 
            this.chkNokiaTSChannelSupport.AllowDrop = true;
            this.chkNokiaTSChannelSupport.BackColor = System.Drawing.SystemColors.Control;
            this.chkNokiaTSChannelSupport.Caption = "NokiaTSChannelSupport";
            resources.ApplyResources(this.chkNokiaTSChannelSupport, "chkNokiaTSChannelSupport");
            this.chkNokiaTSChannelSupport.ID = "DSDBM_MPT_NOKIA_TIMESHARED_SUPPORT";
            this.chkNokiaTSChannelSupport.LabelWidthFactor = 0.65;
            this.chkNokiaTSChannelSupport.Name = "chkNokiaTSChannelSupport";
            this.chkNokiaTSChannelSupport.NavigatorStream = 1;
            this.chkNokiaTSChannelSupport.Value = Convert.ToInt16(0);
            // 
            // chkBackgroundHunt
            // 
            this.chkBackgroundHunt.AllowDrop = true;
            this.chkBackgroundHunt.BackColor = System.Drawing.SystemColors.Control;
            this.chkBackgroundHunt.Caption = "BackgroundHunt";
            resources.ApplyResources(this.chkBackgroundHunt, "chkBackgroundHunt");
            this.chkBackgroundHunt.ID = "DSDBM_MPT_BACKGROUND_HUNT";
            this.chkBackgroundHunt.LabelWidthFactor = 0.65;
            this.chkBackgroundHunt.Name = "chkBackgroundHunt";
            this.chkBackgroundHunt.NavigatorStream = 1;
            this.chkBackgroundHunt.Value = Convert.ToInt16(0);
            // 
            // chkSiteSelectAndResumingHunt
            // 
            this.chkSiteSelectAndResumingHunt.AllowDrop = true;
            this.chkSiteSelectAndResumingHunt.BackColor = System.Drawing.SystemColors.Control;
            this.chkSiteSelectAndResumingHunt.Caption = "SiteSelectAndResumingHunt";
            resources.ApplyResources(this.chkSiteSelectAndResumingHunt, "chkSiteSelectAndResumingHunt");
            this.chkSiteSelectAndResumingHunt.ID = "DSDBM_MPT_SITE_SELECT";
            this.chkSiteSelectAndResumingHunt.LabelWidthFactor = 0.65;
            this.chkSiteSelectAndResumingHunt.Name = "chkSiteSelectAndResumingHunt";
            this.chkSiteSelectAndResumingHunt.NavigatorStream = 1;
            this.chkSiteSelectAndResumingHunt.Value = Convert.ToInt16(0);
            // 
            // chkComprehensiveHunt
            // 
            this.chkComprehensiveHunt.AllowDrop = true;
            this.chkComprehensiveHunt.BackColor = System.Drawing.SystemColors.Control;
            this.chkComprehensiveHunt.Caption = "ComprehensiveHunt";
            resources.ApplyResources(this.chkComprehensiveHunt, "chkComprehensiveHunt");
            this.chkComprehensiveHunt.ID = "DSDBM_MPT_COMPREHENSIVE_HUNT_SUPPRESSED";
            this.chkComprehensiveHunt.LabelWidthFactor = 0.65;
            this.chkComprehensiveHunt.Name = "chkComprehensiveHunt";
            this.chkComprehensiveHunt.NavigatorStream = 1;
            this.chkComprehensiveHunt.Value = Convert.ToInt16(0);
            // 
            // fraNonApplicableChannels
            // 
            resources.ApplyResources(this.fraNonApplicableChannels, "fraNonApplicableChannels");
            this.fraNonApplicableChannels.Controls.Add(this.grdApplicableChannels);
            this.fraNonApplicableChannels.Name = "fraNonApplicableChannels";
            this.fraNonApplicableChannels.TabStop = false;
            // 
            // grdApplicableChannels
            // 
            this.grdApplicableChannels.AllowUserToDeleteRows = true;
            this.grdApplicableChannels.BackColor = System.Drawing.SystemColors.Control;
            this.grdApplicableChannels.ButtonAdd = true;
            this.grdApplicableChannels.ButtonDelete = true;
            this.grdApplicableChannels.ButtonRepeat = false;
            resources.ApplyResources(this.grdApplicableChannels, "grdApplicableChannels");
            this.grdApplicableChannels.Fields = "|DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM_IDT|800   |ID Tracker|0|00000" + Strings.ChrW(13) + Strings.ChrW(10) + "|DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO_IDT|800   |ID Tracker" +
        "|0|-1";
            this.grdApplicableChannels.ID = "NonApplicableChannels";
            this.grdApplicableChannels.Name = "grdApplicableChannels";
            // 
            // fraNormalHuntChannels
            // 
            resources.ApplyResources(this.fraNormalHuntChannels, "fraNormalHuntChannels");
            this.fraNormalHuntChannels.Controls.Add(this.fldGridField1);
            this.fraNormalHuntChannels.Name = "fraNormalHuntChannels";
            this.fraNormalHuntChannels.TabStop = false;
            // 
            // fldGridField1
            // 
            this.fldGridField1.AllowUserToDeleteRows = true;
            this.fldGridField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldGridField1.ButtonAdd = true;
            this.fldGridField1.ButtonDelete = true;
            this.fldGridField1.ButtonRepeat = false;
            resources.ApplyResources(this.fldGridField1, "fldGridField1");
            this.fldGridField1.Fields = "|DSDBM_MPT_HUNT_CHANNEL_IDT|800   |ID Tracker|0||DSDBM_MPT_NORMAL_HUNT_CHANNEL_TYPE|" +
"1500  |Combo|0|";
            this.fldGridField1.ID = "NormalHuntChannels";
            this.fldGridField1.Name = "fldGridField1";
            // 
            // TableLayoutPanel1
            // 
            resources.ApplyResources(this.TableLayoutPanel1, "TableLayoutPanel1");
            this.TableLayoutPanel1.Controls.Add(this.fraNormalHuntChannels, 0, 0);
            this.TableLayoutPanel1.Controls.Add(this.fraNonApplicableChannels, 1, 0);
            this.TableLayoutPanel1.Name = "TableLayoutPanel1";
            // 
            // usrctlMPTHuntingParams
            // 
            this.Controls.Add(this.TableLayoutPanel1);
            this.Controls.Add(this.fldPageNavigator1);
            this.Controls.Add(this.fraParameters);
            this.Name = "usrctlMPTHuntingParams";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.fraParameters, 0);
            this.Controls.SetChildIndex(this.fldPageNavigator1, 0);
            this.Controls.SetChildIndex(this.TableLayoutPanel1, 0);
            this.fraParameters.ResumeLayout(false);
            this.fraNonApplicableChannels.ResumeLayout(false);
            this.fraNormalHuntChannels.ResumeLayout(false);
            this.TableLayoutPanel1.ResumeLayout(false);
            this.ResumeLayout(false);

        }
        #endregion

        #region "Private declarations"
        private UI.fldPageNavigator fldPageNavigator1;
        private UI.fldFrame fraParameters;
        private UI.fldCheckboxField DSDBM_MPT_REREGISTER_ON_POWERON;
        private UI.fldComboField DSDBM_MPT_HUNT_ON_EXPIRY_NE_NR;
        private UI.fldTextField DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES;
        private UI.fldComboField DSDBM_MPT_VOTE_NOW;
        private UI.fldTextField txtVoteNowAdviceMargin;
        private UI.fldCheckboxField chkNokiaTSChannelSupport;
        private UI.fldCheckboxField chkBackgroundHunt;
        private UI.fldCheckboxField chkSiteSelectAndResumingHunt;
        private UI.fldCheckboxField chkComprehensiveHunt;
        private UI.fldFrame fraNonApplicableChannels;
        private UI.fldGridField grdApplicableChannels;
        private UI.fldFrame fraNormalHuntChannels;
        private UI.fldGridField fldGridField1;
        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel1;
        #endregion

    }

}
