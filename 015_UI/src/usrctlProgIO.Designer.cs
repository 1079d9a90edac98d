using Microsoft.VisualBasic;
using System;
using System.Data;
using System.Text;
using System.Windows.Forms;


namespace UI
{
	[Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	internal class usrctlProgIO : XPAUserControlBase
	{
		[System.Diagnostics.DebuggerNonUserCode()]
		public usrctlProgIO()
		{
			InitializeComponent();
		}
		//usrctlProgIO overrides dispose to clean up the component list.
		[System.Diagnostics.DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try {
				if (disposing && components != null) {
					components.Dispose();
				}
			} finally {
				base.Dispose(disposing);
			}
		}

		//Required by the Windows Form Designer
		private System.ComponentModel.IContainer components;
		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.  
		//Do not modify it using the code editor.
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
		[System.Diagnostics.DebuggerStepThrough()]
		private void InitializeComponent()
		{
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlProgIO));
            this.fraActionParameters = new fldFrame();
            this.DSDBM_PRESET_ZONE_ID = new fldIdTrackerFieldLegacy();
            this.DSDBM_HOME_ZONE_ID = new fldIdTrackerFieldLegacy();
            this.cboDSDBM_CHANNEL_PRESET_CALL_NR = new fldComboField();
            this.cboDSDBM_NETWORK_PRESET_CALL_NR = new fldComboField();
            this.DSDBM_HOME_CHANNEL_NR = new fldIdTrackerFieldLegacy();
            this.cboActionParamToggleMuteExternalAudio = new fldComboField();
            this.cboActionParamMuteAudioOutput = new fldComboField();
            this.cboActionParamUnMuteAudioOutput = new fldComboField();
            this.cboActionParamEmergencyMode = new fldComboField();
            this.DSDBM_PRESET_CHANNEL_NR = new fldIdTrackerFieldLegacy();
            this.fldDigitalIO = new fldGridField();
            this.grdAudioIO = new fldGridField();
            this.fldComboAudioIOMode = new fldComboField();
            this.fldBCD = new fldFrame();
            this.fldGridField1 = new fldGridField();
            this.fldFrontPanelChannelSelectionLockout = new fldCheckboxField();
            this.TabControl1 = new System.Windows.Forms.TabControl();
            this.TabPage1 = new System.Windows.Forms.TabPage();
            this.TabPage2 = new System.Windows.Forms.TabPage();
            this.TabPage3 = new System.Windows.Forms.TabPage();
            this.fraActionParameters.SuspendLayout();
            this.fldBCD.SuspendLayout();
            this.TabControl1.SuspendLayout();
            this.TabPage1.SuspendLayout();
            this.TabPage2.SuspendLayout();
            this.TabPage3.SuspendLayout();
            this.SuspendLayout();
            // 
            // fraActionParameters
            // 
            resources.ApplyResources(this.fraActionParameters, "fraActionParameters");
            this.fraActionParameters.Controls.Add(this.DSDBM_PRESET_ZONE_ID);
            this.fraActionParameters.Controls.Add(this.DSDBM_HOME_ZONE_ID);
            this.fraActionParameters.Controls.Add(this.cboDSDBM_CHANNEL_PRESET_CALL_NR);
            this.fraActionParameters.Controls.Add(this.cboDSDBM_NETWORK_PRESET_CALL_NR);
            this.fraActionParameters.Controls.Add(this.DSDBM_HOME_CHANNEL_NR);
            this.fraActionParameters.Controls.Add(this.cboActionParamToggleMuteExternalAudio);
            this.fraActionParameters.Controls.Add(this.cboActionParamMuteAudioOutput);
            this.fraActionParameters.Controls.Add(this.cboActionParamUnMuteAudioOutput);
            this.fraActionParameters.Controls.Add(this.cboActionParamEmergencyMode);
            this.fraActionParameters.Controls.Add(this.DSDBM_PRESET_CHANNEL_NR);
            this.fraActionParameters.Name = "fraActionParameters";
            this.fraActionParameters.TabStop = false;
            // 
            // DSDBM_PRESET_ZONE_ID
            // 
            this.DSDBM_PRESET_ZONE_ID.AllowDrop = true;
            this.DSDBM_PRESET_ZONE_ID.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_PRESET_ZONE_ID.Caption = "DSDBM_PRESET_ZONE_ID";
            resources.ApplyResources(this.DSDBM_PRESET_ZONE_ID, "DSDBM_PRESET_ZONE_ID");
            this.DSDBM_PRESET_ZONE_ID.ID = "DSDBM_PRESET_ZONE_ID";
            this.DSDBM_PRESET_ZONE_ID.LabelWidthFactor = 0.7;
            this.DSDBM_PRESET_ZONE_ID.Name = "DSDBM_PRESET_ZONE_ID";
            this.DSDBM_PRESET_ZONE_ID.NavigatorStream = 0;
            // 
            // DSDBM_HOME_ZONE_ID
            // 
            this.DSDBM_HOME_ZONE_ID.AllowDrop = true;
            this.DSDBM_HOME_ZONE_ID.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_HOME_ZONE_ID.Caption = "DSDBM_HOME_ZONE_ID";
            resources.ApplyResources(this.DSDBM_HOME_ZONE_ID, "DSDBM_HOME_ZONE_ID");
            this.DSDBM_HOME_ZONE_ID.ID = "DSDBM_HOME_ZONE_ID";
            this.DSDBM_HOME_ZONE_ID.LabelWidthFactor = 0.7;
            this.DSDBM_HOME_ZONE_ID.Name = "DSDBM_HOME_ZONE_ID";
            this.DSDBM_HOME_ZONE_ID.NavigatorStream = 0;
            // 
            // cboDSDBM_CHANNEL_PRESET_CALL_NR
            // 
            this.cboDSDBM_CHANNEL_PRESET_CALL_NR.AllowDrop = true;
            this.cboDSDBM_CHANNEL_PRESET_CALL_NR.BackColor = System.Drawing.SystemColors.Control;
            this.cboDSDBM_CHANNEL_PRESET_CALL_NR.Caption = "DSDBM_CHANNEL_PRESET_CALL_NR";
            resources.ApplyResources(this.cboDSDBM_CHANNEL_PRESET_CALL_NR, "cboDSDBM_CHANNEL_PRESET_CALL_NR");
            this.cboDSDBM_CHANNEL_PRESET_CALL_NR.ID = "DSDBM_CHANNEL_PRESET_CALL_NR";
            this.cboDSDBM_CHANNEL_PRESET_CALL_NR.LabelWidthFactor = 0.7;
            this.cboDSDBM_CHANNEL_PRESET_CALL_NR.Name = "cboDSDBM_CHANNEL_PRESET_CALL_NR";
            this.cboDSDBM_CHANNEL_PRESET_CALL_NR.NavigatorStream = 0;
            // 
            // cboDSDBM_NETWORK_PRESET_CALL_NR
            // 
            this.cboDSDBM_NETWORK_PRESET_CALL_NR.AllowDrop = true;
            this.cboDSDBM_NETWORK_PRESET_CALL_NR.BackColor = System.Drawing.SystemColors.Control;
            this.cboDSDBM_NETWORK_PRESET_CALL_NR.Caption = "DSDBM_NETWORK_PRESET_CALL_NR";
            resources.ApplyResources(this.cboDSDBM_NETWORK_PRESET_CALL_NR, "cboDSDBM_NETWORK_PRESET_CALL_NR");
            this.cboDSDBM_NETWORK_PRESET_CALL_NR.ID = "DSDBM_NETWORK_PRESET_CALL_NR";
            this.cboDSDBM_NETWORK_PRESET_CALL_NR.LabelWidthFactor = 0.7;
            this.cboDSDBM_NETWORK_PRESET_CALL_NR.Name = "cboDSDBM_NETWORK_PRESET_CALL_NR";
            this.cboDSDBM_NETWORK_PRESET_CALL_NR.NavigatorStream = 0;
            // 
            // DSDBM_HOME_CHANNEL_NR
            // 
            this.DSDBM_HOME_CHANNEL_NR.AllowDrop = true;
            this.DSDBM_HOME_CHANNEL_NR.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_HOME_CHANNEL_NR.Caption = "DSDBM_HOME_CHANNEL_NR";
            resources.ApplyResources(this.DSDBM_HOME_CHANNEL_NR, "DSDBM_HOME_CHANNEL_NR");
            this.DSDBM_HOME_CHANNEL_NR.ID = "DSDBM_HOME_CHANNEL_NR";
            this.DSDBM_HOME_CHANNEL_NR.LabelWidthFactor = 0.7;
            this.DSDBM_HOME_CHANNEL_NR.Name = "DSDBM_HOME_CHANNEL_NR";
            this.DSDBM_HOME_CHANNEL_NR.NavigatorStream = 0;
            // 
            // cboActionParamToggleMuteExternalAudio
            // 
            this.cboActionParamToggleMuteExternalAudio.AllowDrop = true;
            this.cboActionParamToggleMuteExternalAudio.BackColor = System.Drawing.SystemColors.Control;
            this.cboActionParamToggleMuteExternalAudio.Caption = "ActionParamToggleMuteExternalAudio";
            resources.ApplyResources(this.cboActionParamToggleMuteExternalAudio, "cboActionParamToggleMuteExternalAudio");
            this.cboActionParamToggleMuteExternalAudio.ID = "ActionParamToggleMuteExternalAudio";
            this.cboActionParamToggleMuteExternalAudio.LabelWidthFactor = 0.55;
            this.cboActionParamToggleMuteExternalAudio.Name = "cboActionParamToggleMuteExternalAudio";
            this.cboActionParamToggleMuteExternalAudio.NavigatorStream = 0;
            // 
            // cboActionParamMuteAudioOutput
            // 
            this.cboActionParamMuteAudioOutput.AllowDrop = true;
            this.cboActionParamMuteAudioOutput.BackColor = System.Drawing.SystemColors.Control;
            this.cboActionParamMuteAudioOutput.Caption = "ActionParamMuteAudioOutput";
            resources.ApplyResources(this.cboActionParamMuteAudioOutput, "cboActionParamMuteAudioOutput");
            this.cboActionParamMuteAudioOutput.ID = "ActionParamMuteAudioOutput";
            this.cboActionParamMuteAudioOutput.LabelWidthFactor = 0.55;
            this.cboActionParamMuteAudioOutput.Name = "cboActionParamMuteAudioOutput";
            this.cboActionParamMuteAudioOutput.NavigatorStream = 0;
            // 
            // cboActionParamUnMuteAudioOutput
            // 
            this.cboActionParamUnMuteAudioOutput.AllowDrop = true;
            this.cboActionParamUnMuteAudioOutput.BackColor = System.Drawing.SystemColors.Control;
            this.cboActionParamUnMuteAudioOutput.Caption = "ActionParamUnMuteAudioOutput";
            resources.ApplyResources(this.cboActionParamUnMuteAudioOutput, "cboActionParamUnMuteAudioOutput");
            this.cboActionParamUnMuteAudioOutput.ID = "ActionParamUnMuteAudioOutput";
            this.cboActionParamUnMuteAudioOutput.LabelWidthFactor = 0.55;
            this.cboActionParamUnMuteAudioOutput.Name = "cboActionParamUnMuteAudioOutput";
            this.cboActionParamUnMuteAudioOutput.NavigatorStream = 0;
            // 
            // cboActionParamEmergencyMode
            // 
            this.cboActionParamEmergencyMode.AllowDrop = true;
            this.cboActionParamEmergencyMode.BackColor = System.Drawing.SystemColors.Control;
            this.cboActionParamEmergencyMode.Caption = "ActionParamEmergencyMode";
            resources.ApplyResources(this.cboActionParamEmergencyMode, "cboActionParamEmergencyMode");
            this.cboActionParamEmergencyMode.ID = "ActionParamEmergencyMode";
            this.cboActionParamEmergencyMode.LabelWidthFactor = 0.55;
            this.cboActionParamEmergencyMode.Name = "cboActionParamEmergencyMode";
            this.cboActionParamEmergencyMode.NavigatorStream = 0;
            // 
            // DSDBM_PRESET_CHANNEL_NR
            // 
            this.DSDBM_PRESET_CHANNEL_NR.AllowDrop = true;
            this.DSDBM_PRESET_CHANNEL_NR.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_PRESET_CHANNEL_NR.Caption = "DSDBM_PRESET_CHANNEL_NR";
            resources.ApplyResources(this.DSDBM_PRESET_CHANNEL_NR, "DSDBM_PRESET_CHANNEL_NR");
            this.DSDBM_PRESET_CHANNEL_NR.ID = "DSDBM_PRESET_CHANNEL_NR";
            this.DSDBM_PRESET_CHANNEL_NR.LabelWidthFactor = 0.7;
            this.DSDBM_PRESET_CHANNEL_NR.Name = "DSDBM_PRESET_CHANNEL_NR";
            this.DSDBM_PRESET_CHANNEL_NR.NavigatorStream = 0;
            // 
            // fldDigitalIO
            // 
            this.fldDigitalIO.AllowUserToDeleteRows = false;
            resources.ApplyResources(this.fldDigitalIO, "fldDigitalIO");
            this.fldDigitalIO.BackColor = System.Drawing.SystemColors.Control;
            this.fldDigitalIO.ButtonAdd = false;
            this.fldDigitalIO.ButtonDelete = false;
            this.fldDigitalIO.ButtonRepeat = false;
            this.fldDigitalIO.Fields = resources.GetString("fldDigitalIO.Fields");
            this.fldDigitalIO.ID = "grdDigitalIO";
            this.fldDigitalIO.Name = "fldDigitalIO";
            this.fldDigitalIO.Sortable = false;
            // 
            // grdAudioIO
            // 
            this.grdAudioIO.AllowUserToDeleteRows = false;
            resources.ApplyResources(this.grdAudioIO, "grdAudioIO");
            this.grdAudioIO.BackColor = System.Drawing.SystemColors.Control;
            this.grdAudioIO.ButtonAdd = false;
            this.grdAudioIO.ButtonDelete = false;
            this.grdAudioIO.ButtonRepeat = false;
            this.grdAudioIO.Fields = resources.GetString("grdAudioIO.Fields");
            this.grdAudioIO.ID = "AudioIO";
            this.grdAudioIO.Name = "grdAudioIO";
            this.grdAudioIO.Sortable = false;
            // 
            // fldComboAudioIOMode
            // 
            this.fldComboAudioIOMode.AllowDrop = true;
            this.fldComboAudioIOMode.BackColor = System.Drawing.SystemColors.Control;
            this.fldComboAudioIOMode.Caption = "DSDBM_AUDIO_TAP_MODE";
            resources.ApplyResources(this.fldComboAudioIOMode, "fldComboAudioIOMode");
            this.fldComboAudioIOMode.ID = "DSDBM_AUDIO_TAP_MODE";
            this.fldComboAudioIOMode.LabelWidthFactor = 0.5;
            this.fldComboAudioIOMode.Name = "fldComboAudioIOMode";
            this.fldComboAudioIOMode.NavigatorStream = 0;
            // 
            // fldBCD
            // 
            resources.ApplyResources(this.fldBCD, "fldBCD");
            this.fldBCD.Controls.Add(this.fldGridField1);
            this.fldBCD.Controls.Add(this.fldFrontPanelChannelSelectionLockout);
            this.fldBCD.Name = "fldBCD";
            this.fldBCD.TabStop = false;
            // 
            // fldGridField1
            // 
            this.fldGridField1.AllowUserToDeleteRows = false;
            resources.ApplyResources(this.fldGridField1, "fldGridField1");
            this.fldGridField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldGridField1.ButtonAdd = false;
            this.fldGridField1.ButtonDelete = false;
            this.fldGridField1.ButtonRepeat = false;
            this.fldGridField1.Fields = "|DSDBM_BCD_INDEX|1000  |Text|-1||DSDBM_BCD_INDEX_TYPE|1400  |Combo|0||DSDBM_BCD_ZONE|1200  |ID Tracker|0||DSDBM_BCD_CHANNEL|1200  |ID Tracker|0||DSDBM_BCD_STATUS|1200  |ID Tracker|0|";
            this.fldGridField1.ID = "BcdEvents";
            this.fldGridField1.Name = "fldGridField1";
            this.fldGridField1.Sortable = false;
            // 
            // fldFrontPanelChannelSelectionLockout
            // 
            this.fldFrontPanelChannelSelectionLockout.AllowDrop = true;
            this.fldFrontPanelChannelSelectionLockout.BackColor = System.Drawing.SystemColors.Control;
            this.fldFrontPanelChannelSelectionLockout.Caption = "FrontPanelChannelSelectionLockout";
            resources.ApplyResources(this.fldFrontPanelChannelSelectionLockout, "fldFrontPanelChannelSelectionLockout");
            this.fldFrontPanelChannelSelectionLockout.ID = "FrontPanelChannelSelectionLockout";
            this.fldFrontPanelChannelSelectionLockout.LabelWidthFactor = 0.7;
            this.fldFrontPanelChannelSelectionLockout.Name = "fldFrontPanelChannelSelectionLockout";
            this.fldFrontPanelChannelSelectionLockout.NavigatorStream = 0;
            this.fldFrontPanelChannelSelectionLockout.Value = Convert.ToInt16(0);
            // 
            // TabControl1
            // 
            resources.ApplyResources(this.TabControl1, "TabControl1");
            this.TabControl1.Controls.Add(this.TabPage1);
            this.TabControl1.Controls.Add(this.TabPage2);
            this.TabControl1.Controls.Add(this.TabPage3);
            this.TabControl1.Name = "TabControl1";
            this.TabControl1.SelectedIndex = 0;
            // 
            // TabPage1
            // 
            this.TabPage1.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage1.Controls.Add(this.fraActionParameters);
            this.TabPage1.Controls.Add(this.fldDigitalIO);
            resources.ApplyResources(this.TabPage1, "TabPage1");
            this.TabPage1.Name = "TabPage1";
            // 
            // TabPage2
            // 
            this.TabPage2.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage2.Controls.Add(this.grdAudioIO);
            this.TabPage2.Controls.Add(this.fldComboAudioIOMode);
            resources.ApplyResources(this.TabPage2, "TabPage2");
            this.TabPage2.Name = "TabPage2";
            // 
            // TabPage3
            // 
            this.TabPage3.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage3.Controls.Add(this.fldBCD);
            resources.ApplyResources(this.TabPage3, "TabPage3");
            this.TabPage3.Name = "TabPage3";
            // 
            // usrctlProgIO
            // 
            this.Controls.Add(this.TabControl1);
            this.Name = "usrctlProgIO";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.TabControl1, 0);
            this.fraActionParameters.ResumeLayout(false);
            this.fldBCD.ResumeLayout(false);
            this.TabControl1.ResumeLayout(false);
            this.TabPage1.ResumeLayout(false);
            this.TabPage2.ResumeLayout(false);
            this.TabPage3.ResumeLayout(false);
            this.ResumeLayout(false);

		}
		private fldFrame fraActionParameters;
		private fldIdTrackerFieldLegacy DSDBM_PRESET_ZONE_ID;
		private fldIdTrackerFieldLegacy DSDBM_HOME_ZONE_ID;
		private fldComboField cboDSDBM_CHANNEL_PRESET_CALL_NR;
		private fldComboField cboDSDBM_NETWORK_PRESET_CALL_NR;
		private fldIdTrackerFieldLegacy DSDBM_HOME_CHANNEL_NR;
		private fldComboField cboActionParamToggleMuteExternalAudio;
		private fldComboField cboActionParamMuteAudioOutput;
		private fldComboField cboActionParamUnMuteAudioOutput;
		private fldComboField cboActionParamEmergencyMode;
		private fldIdTrackerFieldLegacy DSDBM_PRESET_CHANNEL_NR;
		private fldGridField fldDigitalIO;
		private fldGridField grdAudioIO;
		private fldComboField fldComboAudioIOMode;
		private fldFrame fldBCD;
		private fldGridField fldGridField1;
		private fldCheckboxField fldFrontPanelChannelSelectionLockout;
        internal System.Windows.Forms.TabControl TabControl1;
        internal System.Windows.Forms.TabPage TabPage1;
        internal System.Windows.Forms.TabPage TabPage2;
        internal System.Windows.Forms.TabPage TabPage3;
	}
}
