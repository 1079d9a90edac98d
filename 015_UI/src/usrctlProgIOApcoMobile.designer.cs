namespace UI
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	internal class usrctlProgIOApcoMobile:  XPAUserControlBase
    {

		[System.Diagnostics.DebuggerNonUserCode()]
		public usrctlProgIOApcoMobile()
		{
			InitializeComponent();
		}

		#region Windows Form Designer generated code
		//UserControl overrides dispose to clean up the component list.
		[System.Diagnostics.DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try 
			{
				if (disposing)
				{
					if ( components!= null)
					{
						components.Dispose();
					}
				}
			}
			finally
			{
				base.Dispose(disposing);
			}
		}
		
		//Required by the Windows Form Designer
		private System.ComponentModel.IContainer components;
		private System.Windows.Forms.TabControl TabControl;
		private System.Windows.Forms.TabPage TabPage0;
		private fldFrame fraActionParameters;
		private fldComboField cboActionParamEmergencyMode;
		private fldComboField cboActionParamMuteAudioOutput;
		private fldComboField cboActionParamToggleMuteExternalAudio;
		private fldIdTrackerField DSDBM_PRESET_ZONE_ID;
		private fldIdTrackerField DSDBM_HOME_ZONE_ID;
		private fldIdTrackerField DSDBM_HOME_CHANNEL_NR;
		private fldComboField cboActionParamUnMuteAudioOutput;
		private fldIdTrackerField DSDBM_PRESET_CHANNEL_NR;
		private fldGridField fldDigitalIO;
		private System.Windows.Forms.TabPage TabPage1;
		private fldGridField grdAudioIO;
		private System.Windows.Forms.TabPage TabPage2;
		private fldGridField fldGridField1;
		private fldCheckboxField fldFrontPanelChannelSelectionLockout;
		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.  
		//Do not modify it using the code editor.
		[System.Diagnostics.DebuggerStepThrough(), System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlProgIOApcoMobile));
            this.TabControl = new System.Windows.Forms.TabControl();
            this.TabPage0 = new System.Windows.Forms.TabPage();
            this.fraActionParameters = new UI.fldFrame();
            this.cboActionParamEmergencyMode = new UI.fldComboField();
            this.cboActionParamMuteAudioOutput = new UI.fldComboField();
            this.cboActionParamToggleMuteExternalAudio = new UI.fldComboField();
            this.DSDBM_PRESET_ZONE_ID = new UI.fldIdTrackerField();
            this.DSDBM_HOME_ZONE_ID = new UI.fldIdTrackerField();
            this.DSDBM_HOME_CHANNEL_NR = new UI.fldIdTrackerField();
            this.cboActionParamUnMuteAudioOutput = new UI.fldComboField();
            this.DSDBM_PRESET_CHANNEL_NR = new UI.fldIdTrackerField();
            this.fldDigitalIO = new UI.fldGridField();
            this.TabPage1 = new System.Windows.Forms.TabPage();
            this.grdAudioIO = new UI.fldGridField();
            this.TabPage2 = new System.Windows.Forms.TabPage();
            this.fldGridField1 = new UI.fldGridField();
            this.fldFrontPanelChannelSelectionLockout = new UI.fldCheckboxField();
            this.TabControl.SuspendLayout();
            this.TabPage0.SuspendLayout();
            this.fraActionParameters.SuspendLayout();
            this.TabPage1.SuspendLayout();
            this.TabPage2.SuspendLayout();
            this.SuspendLayout();
            // 
            // TabControl
            // 
            resources.ApplyResources(this.TabControl, "TabControl");
            this.TabControl.Controls.Add(this.TabPage0);
            this.TabControl.Controls.Add(this.TabPage1);
            this.TabControl.Controls.Add(this.TabPage2);
            this.TabControl.Multiline = true;
            this.TabControl.Name = "TabControl";
            this.TabControl.SelectedIndex = 0;
            this.TabControl.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight;
            // 
            // TabPage0
            // 
            this.TabPage0.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage0.Controls.Add(this.fraActionParameters);
            this.TabPage0.Controls.Add(this.fldDigitalIO);
            resources.ApplyResources(this.TabPage0, "TabPage0");
            this.TabPage0.Name = "TabPage0";
            // 
            // fraActionParameters
            // 
            resources.ApplyResources(this.fraActionParameters, "fraActionParameters");
            this.fraActionParameters.Controls.Add(this.cboActionParamEmergencyMode);
            this.fraActionParameters.Controls.Add(this.cboActionParamMuteAudioOutput);
            this.fraActionParameters.Controls.Add(this.cboActionParamToggleMuteExternalAudio);
            this.fraActionParameters.Controls.Add(this.DSDBM_PRESET_ZONE_ID);
            this.fraActionParameters.Controls.Add(this.DSDBM_HOME_ZONE_ID);
            this.fraActionParameters.Controls.Add(this.DSDBM_HOME_CHANNEL_NR);
            this.fraActionParameters.Controls.Add(this.cboActionParamUnMuteAudioOutput);
            this.fraActionParameters.Controls.Add(this.DSDBM_PRESET_CHANNEL_NR);
            this.fraActionParameters.Name = "fraActionParameters";
            this.fraActionParameters.TabStop = false;
            // 
            // cboActionParamEmergencyMode
            // 
            this.cboActionParamEmergencyMode.AllowDrop = true;
            this.cboActionParamEmergencyMode.BackColor = System.Drawing.SystemColors.Control;
            this.cboActionParamEmergencyMode.Caption = "ActionParamEmergencyMode";
            resources.ApplyResources(this.cboActionParamEmergencyMode, "cboActionParamEmergencyMode");
            this.cboActionParamEmergencyMode.ID = "ActionParamEmergencyMode";
            this.cboActionParamEmergencyMode.LabelWidthFactor = 0.37;
            this.cboActionParamEmergencyMode.Name = "cboActionParamEmergencyMode";
            this.cboActionParamEmergencyMode.NavigatorStream = 0;
            // 
            // cboActionParamMuteAudioOutput
            // 
            this.cboActionParamMuteAudioOutput.AllowDrop = true;
            this.cboActionParamMuteAudioOutput.BackColor = System.Drawing.SystemColors.Control;
            this.cboActionParamMuteAudioOutput.Caption = "ActionParamMuteAudioOutput";
            resources.ApplyResources(this.cboActionParamMuteAudioOutput, "cboActionParamMuteAudioOutput");
            this.cboActionParamMuteAudioOutput.ID = "ActionParamMuteAudioOutput";
            this.cboActionParamMuteAudioOutput.LabelWidthFactor = 0.37;
            this.cboActionParamMuteAudioOutput.Name = "cboActionParamMuteAudioOutput";
            this.cboActionParamMuteAudioOutput.NavigatorStream = 0;
            // 
            // cboActionParamToggleMuteExternalAudio
            // 
            this.cboActionParamToggleMuteExternalAudio.AllowDrop = true;
            this.cboActionParamToggleMuteExternalAudio.BackColor = System.Drawing.SystemColors.Control;
            this.cboActionParamToggleMuteExternalAudio.Caption = "ActionParamToggleMuteExternalAudio";
            resources.ApplyResources(this.cboActionParamToggleMuteExternalAudio, "cboActionParamToggleMuteExternalAudio");
            this.cboActionParamToggleMuteExternalAudio.ID = "ActionParamToggleMuteExternalAudio";
            this.cboActionParamToggleMuteExternalAudio.LabelWidthFactor = 0.37;
            this.cboActionParamToggleMuteExternalAudio.Name = "cboActionParamToggleMuteExternalAudio";
            this.cboActionParamToggleMuteExternalAudio.NavigatorStream = 0;
            // 
            // DSDBM_PRESET_ZONE_ID
            // 
            this.DSDBM_PRESET_ZONE_ID.AllowDrop = true;
            this.DSDBM_PRESET_ZONE_ID.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_PRESET_ZONE_ID.Caption = "DSDBM_PRESET_ZONE_ID";
            resources.ApplyResources(this.DSDBM_PRESET_ZONE_ID, "DSDBM_PRESET_ZONE_ID");
            this.DSDBM_PRESET_ZONE_ID.ID = "DSDBM_PRESET_ZONE_ID";
            this.DSDBM_PRESET_ZONE_ID.LabelWidthFactor = 0.37;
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
            this.DSDBM_HOME_ZONE_ID.LabelWidthFactor = 0.37;
            this.DSDBM_HOME_ZONE_ID.Name = "DSDBM_HOME_ZONE_ID";
            this.DSDBM_HOME_ZONE_ID.NavigatorStream = 0;
            // 
            // DSDBM_HOME_CHANNEL_NR
            // 
            this.DSDBM_HOME_CHANNEL_NR.AllowDrop = true;
            this.DSDBM_HOME_CHANNEL_NR.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_HOME_CHANNEL_NR.Caption = "DSDBM_HOME_CHANNEL_NR";
            resources.ApplyResources(this.DSDBM_HOME_CHANNEL_NR, "DSDBM_HOME_CHANNEL_NR");
            this.DSDBM_HOME_CHANNEL_NR.ID = "DSDBM_HOME_CHANNEL_NR";
            this.DSDBM_HOME_CHANNEL_NR.LabelWidthFactor = 0.37;
            this.DSDBM_HOME_CHANNEL_NR.Name = "DSDBM_HOME_CHANNEL_NR";
            this.DSDBM_HOME_CHANNEL_NR.NavigatorStream = 0;
            // 
            // cboActionParamUnMuteAudioOutput
            // 
            this.cboActionParamUnMuteAudioOutput.AllowDrop = true;
            this.cboActionParamUnMuteAudioOutput.BackColor = System.Drawing.SystemColors.Control;
            this.cboActionParamUnMuteAudioOutput.Caption = "ActionParamUnMuteAudioOutput";
            resources.ApplyResources(this.cboActionParamUnMuteAudioOutput, "cboActionParamUnMuteAudioOutput");
            this.cboActionParamUnMuteAudioOutput.ID = "ActionParamUnMuteAudioOutput";
            this.cboActionParamUnMuteAudioOutput.LabelWidthFactor = 0.37;
            this.cboActionParamUnMuteAudioOutput.Name = "cboActionParamUnMuteAudioOutput";
            this.cboActionParamUnMuteAudioOutput.NavigatorStream = 0;
            // 
            // DSDBM_PRESET_CHANNEL_NR
            // 
            this.DSDBM_PRESET_CHANNEL_NR.AllowDrop = true;
            this.DSDBM_PRESET_CHANNEL_NR.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_PRESET_CHANNEL_NR.Caption = "DSDBM_PRESET_CHANNEL_NR";
            resources.ApplyResources(this.DSDBM_PRESET_CHANNEL_NR, "DSDBM_PRESET_CHANNEL_NR");
            this.DSDBM_PRESET_CHANNEL_NR.ID = "DSDBM_PRESET_CHANNEL_NR";
            this.DSDBM_PRESET_CHANNEL_NR.LabelWidthFactor = 0.37;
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
            // TabPage1
            // 
            this.TabPage1.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage1.Controls.Add(this.grdAudioIO);
            resources.ApplyResources(this.TabPage1, "TabPage1");
            this.TabPage1.Name = "TabPage1";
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
            // TabPage2
            // 
            this.TabPage2.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage2.Controls.Add(this.fldGridField1);
            this.TabPage2.Controls.Add(this.fldFrontPanelChannelSelectionLockout);
            resources.ApplyResources(this.TabPage2, "TabPage2");
            this.TabPage2.Name = "TabPage2";
            // 
            // fldGridField1
            // 
            this.fldGridField1.AllowUserToDeleteRows = false;
            resources.ApplyResources(this.fldGridField1, "fldGridField1");
            this.fldGridField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldGridField1.ButtonAdd = false;
            this.fldGridField1.ButtonDelete = false;
            this.fldGridField1.ButtonRepeat = false;
            this.fldGridField1.Fields = "|DSDBM_BCD_INDEX|1200  |Text|-1||DSDBM_BCD_INDEX_TYPE|1400  |Combo|0||DSDBM_BCD_ZON" +
    "E|1200  |ID Tracker|0||DSDBM_BCD_CHANNEL|1200  |ID Tracker|0||DSDBM_BCD_STATUS|1400  |" +
    "ID Tracker|0|";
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
            this.fldFrontPanelChannelSelectionLockout.Value = System.Convert.ToInt16(0);
            // 
            // usrctlProgIOApcoMobile
            // 
            this.Controls.Add(this.TabControl);
            this.Name = "usrctlProgIOApcoMobile";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.TabControl, 0);
            this.TabControl.ResumeLayout(false);
            this.TabPage0.ResumeLayout(false);
            this.fraActionParameters.ResumeLayout(false);
            this.TabPage1.ResumeLayout(false);
            this.TabPage2.ResumeLayout(false);
            this.ResumeLayout(false);

        }
		#endregion
	}
}
