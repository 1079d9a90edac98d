namespace UI
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	partial class usrctlDMRUIPreferences : XPAUserControlBase
	{
		
		//UserControl overrides dispose to clean up the component list.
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
		[System.Diagnostics.DebuggerStepThrough()]
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlDMRUIPreferences));
			this._autoManualTab = new System.Windows.Forms.TabPage();
			this.DSDBM_GLOBAL_MANUAL_MODE_TIMEOUT = new fldTextField();
			this.DSDBM_GLOBAL_ALLOW_AUTO_MODE = new fldCheckboxField();
			this._multiHeadTab = new System.Windows.Forms.TabPage();
			this.fldFrame4 = new fldFrame();
			this.fldCheckboxField3 = new fldCheckboxField();
			this.fldCheckboxField2 = new fldCheckboxField();
			this._audibaleIndicatorsTab = new System.Windows.Forms.TabPage();
			this.DSDBM_UI_DYNAMIC_VOLUME_LEVEL = new fldCheckboxField();
			this.grdAudibleIndicators = new fldGridField();
			this.fldAudibleIndicatorsLevel = new fldComboField();
			this.MinimumTone = new fldTextField();
			this._audioTab = new System.Windows.Forms.TabPage();
			this._controlHeadFrame = new fldFrame();
			this.DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL = new fldCheckboxField();
			this._internalOptionsBoardFrame = new fldFrame();
			this.DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE = new fldTextField();
			this._audioLevelDefinitions = new fldFrame();
			this.DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH = new fldComboField();
			this.DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW = new fldComboField();
			this.fldFrame3 = new fldFrame();
			this.DSDBM_MIC_SENSITIVITY_LEVEL = new fldComboField();
			this.fldAudibleMode = new fldComboField();
			this.fldConfidenceTonesLevel = new fldComboField();
			this.fldConfidenceTones = new fldCheckboxField();
			this.fldTextField4 = new fldTextField();
			this.fldCheckboxField1 = new fldCheckboxField();
			this.fldComboField1 = new fldComboField();
			this.fldTextField1 = new fldTextField();
			this._displayAndMenuTab = new System.Windows.Forms.TabPage();
			this._groupTimeDate = new System.Windows.Forms.GroupBox();
			this.DSDBM_DATE_FORMAT = new fldComboField();
			this.fldDsdbmTimeFormat = new fldComboField();
			this.GroupBox1 = new System.Windows.Forms.GroupBox();
			this.fldDsdbmClockEnabled = new fldCheckboxField();
			this.fldFrame5 = new fldFrame();
			this.DSDBM_UI_MEASUREMENT_UNITS = new fldComboField();
			this.fldFrame1 = new fldFrame();
			this.DSDBM_CONTRAST_LEVEL = new fldTextField();
			this.cboDSDBM_BACK_TO_IDLE_TIMEOUT = new fldComboField();
			this.fldBacklightDuration = new fldTextField();
			this.fldBacklightMode = new fldComboField();
			this.fldListOperationWrapAround = new fldCheckboxField();
			this._tabControl = new System.Windows.Forms.TabControl();
			this._autoManualTab.SuspendLayout();
			this._multiHeadTab.SuspendLayout();
			this.fldFrame4.SuspendLayout();
			this._audibaleIndicatorsTab.SuspendLayout();
			this._audioTab.SuspendLayout();
			this._controlHeadFrame.SuspendLayout();
			this._internalOptionsBoardFrame.SuspendLayout();
			this._audioLevelDefinitions.SuspendLayout();
			this.fldFrame3.SuspendLayout();
			this._displayAndMenuTab.SuspendLayout();
			this._groupTimeDate.SuspendLayout();
			this.GroupBox1.SuspendLayout();
			this.fldFrame5.SuspendLayout();
			this.fldFrame1.SuspendLayout();
			this._tabControl.SuspendLayout();
			this.SuspendLayout();
			//
			//_autoManualTab
			//
			this._autoManualTab.BackColor = System.Drawing.SystemColors.Control;
			this._autoManualTab.Controls.Add(this.DSDBM_GLOBAL_MANUAL_MODE_TIMEOUT);
			this._autoManualTab.Controls.Add(this.DSDBM_GLOBAL_ALLOW_AUTO_MODE);
			resources.ApplyResources(this._autoManualTab, "_autoManualTab");
			this._autoManualTab.Name = "_autoManualTab";
			//
			//DSDBM_GLOBAL_MANUAL_MODE_TIMEOUT
			//
			this.DSDBM_GLOBAL_MANUAL_MODE_TIMEOUT.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_GLOBAL_MANUAL_MODE_TIMEOUT.Caption = "DSDBM_GLOBAL_MANUAL_MODE_TIMEOUT";
			resources.ApplyResources(this.DSDBM_GLOBAL_MANUAL_MODE_TIMEOUT, "DSDBM_GLOBAL_MANUAL_MODE_TIMEOUT");
			this.DSDBM_GLOBAL_MANUAL_MODE_TIMEOUT.ID = "DSDBM_GLOBAL_MANUAL_MODE_TIMEOUT";
			this.DSDBM_GLOBAL_MANUAL_MODE_TIMEOUT.LabelWidthFactor = 0.7;
			this.DSDBM_GLOBAL_MANUAL_MODE_TIMEOUT.Name = "DSDBM_GLOBAL_MANUAL_MODE_TIMEOUT";
			this.DSDBM_GLOBAL_MANUAL_MODE_TIMEOUT.NavigatorStream = 0;
			this.DSDBM_GLOBAL_MANUAL_MODE_TIMEOUT.ReadOnly = false;
			//
			//DSDBM_GLOBAL_ALLOW_AUTO_MODE
			//
			this.DSDBM_GLOBAL_ALLOW_AUTO_MODE.AllowDrop = true;
			this.DSDBM_GLOBAL_ALLOW_AUTO_MODE.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_GLOBAL_ALLOW_AUTO_MODE.Caption = "DSDBM_GLOBAL_ALLOW_AUTO_MODE";
			resources.ApplyResources(this.DSDBM_GLOBAL_ALLOW_AUTO_MODE, "DSDBM_GLOBAL_ALLOW_AUTO_MODE");
			this.DSDBM_GLOBAL_ALLOW_AUTO_MODE.ID = "DSDBM_GLOBAL_ALLOW_AUTO_MODE";
			this.DSDBM_GLOBAL_ALLOW_AUTO_MODE.LabelWidthFactor = 0.7;
			this.DSDBM_GLOBAL_ALLOW_AUTO_MODE.Name = "DSDBM_GLOBAL_ALLOW_AUTO_MODE";
			this.DSDBM_GLOBAL_ALLOW_AUTO_MODE.NavigatorStream = 0;
			this.DSDBM_GLOBAL_ALLOW_AUTO_MODE.Value = 0;
			//
			//_multiHeadTab
			//
			this._multiHeadTab.BackColor = System.Drawing.SystemColors.Control;
			this._multiHeadTab.Controls.Add(this.fldFrame4);
			resources.ApplyResources(this._multiHeadTab, "_multiHeadTab");
			this._multiHeadTab.Name = "_multiHeadTab";
			//
			//fldFrame4
			//
			this.fldFrame4.Controls.Add(this.fldCheckboxField3);
			this.fldFrame4.Controls.Add(this.fldCheckboxField2);
			resources.ApplyResources(this.fldFrame4, "fldFrame4");
			this.fldFrame4.Name = "fldFrame4";
			this.fldFrame4.TabStop = false;
			//
			//fldCheckboxField3
			//
			this.fldCheckboxField3.AllowDrop = true;
			this.fldCheckboxField3.BackColor = System.Drawing.SystemColors.Control;
			this.fldCheckboxField3.Caption = "DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED";
			resources.ApplyResources(this.fldCheckboxField3, "fldCheckboxField3");
			this.fldCheckboxField3.ID = "DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED";
			this.fldCheckboxField3.LabelWidthFactor = 0.75;
			this.fldCheckboxField3.Name = "fldCheckboxField3";
			this.fldCheckboxField3.NavigatorStream = 0;
			this.fldCheckboxField3.Value = 0;
			//
			//fldCheckboxField2
			//
			this.fldCheckboxField2.AllowDrop = true;
			this.fldCheckboxField2.BackColor = System.Drawing.SystemColors.Control;
			this.fldCheckboxField2.Caption = "DSDBM_LISTEN_IN_ENABLED";
			resources.ApplyResources(this.fldCheckboxField2, "fldCheckboxField2");
			this.fldCheckboxField2.ID = "DSDBM_LISTEN_IN_ENABLED";
			this.fldCheckboxField2.LabelWidthFactor = 0.75;
			this.fldCheckboxField2.Name = "fldCheckboxField2";
			this.fldCheckboxField2.NavigatorStream = 0;
			this.fldCheckboxField2.Value = 0;
			//
			//_audibaleIndicatorsTab
			//
			this._audibaleIndicatorsTab.BackColor = System.Drawing.SystemColors.Control;
			this._audibaleIndicatorsTab.Controls.Add(this.DSDBM_UI_DYNAMIC_VOLUME_LEVEL);
			this._audibaleIndicatorsTab.Controls.Add(this.grdAudibleIndicators);
			this._audibaleIndicatorsTab.Controls.Add(this.fldAudibleIndicatorsLevel);
			this._audibaleIndicatorsTab.Controls.Add(this.MinimumTone);
			resources.ApplyResources(this._audibaleIndicatorsTab, "_audibaleIndicatorsTab");
			this._audibaleIndicatorsTab.Name = "_audibaleIndicatorsTab";
			//
			//DSDBM_UI_DYNAMIC_VOLUME_LEVEL
			//
			this.DSDBM_UI_DYNAMIC_VOLUME_LEVEL.AllowDrop = true;
			this.DSDBM_UI_DYNAMIC_VOLUME_LEVEL.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_UI_DYNAMIC_VOLUME_LEVEL.Caption = "DSDBM_UI_DYNAMIC_VOLUME_LEVEL";
			resources.ApplyResources(this.DSDBM_UI_DYNAMIC_VOLUME_LEVEL, "DSDBM_UI_DYNAMIC_VOLUME_LEVEL");
			this.DSDBM_UI_DYNAMIC_VOLUME_LEVEL.ID = "DSDBM_UI_DYNAMIC_VOLUME_LEVEL";
			this.DSDBM_UI_DYNAMIC_VOLUME_LEVEL.LabelWidthFactor = 0.55;
			this.DSDBM_UI_DYNAMIC_VOLUME_LEVEL.Name = "DSDBM_UI_DYNAMIC_VOLUME_LEVEL";
			this.DSDBM_UI_DYNAMIC_VOLUME_LEVEL.NavigatorStream = 0;
			this.DSDBM_UI_DYNAMIC_VOLUME_LEVEL.Value = 0;
			//
			//grdAudibleIndicators
			//
			this.grdAudibleIndicators.AllowUserToDeleteRows = false;
			resources.ApplyResources(this.grdAudibleIndicators, "grdAudibleIndicators");
			this.grdAudibleIndicators.BackColor = System.Drawing.SystemColors.Control;
			this.grdAudibleIndicators.ButtonAdd = false;
			this.grdAudibleIndicators.ButtonDelete = false;
			this.grdAudibleIndicators.ButtonRepeat = false;
			this.grdAudibleIndicators.Fields = "|AudibleIndicators_t9k|4000  |Text|-1|-1\r\n|EnabledFlag|950   |Combo|0|-1\r\n|DSDBM_AUD" + "IBLE_INDICATORS_OPTION|2000  |ID Tracker|0|-1";
			this.grdAudibleIndicators.ID = "grdAudibleIndicators";
			this.grdAudibleIndicators.Name = "grdAudibleIndicators";
			this.grdAudibleIndicators.Sortable = false;
			//
			//fldAudibleIndicatorsLevel
			//
			this.fldAudibleIndicatorsLevel.AllowDrop = true;
			this.fldAudibleIndicatorsLevel.BackColor = System.Drawing.SystemColors.Control;
			this.fldAudibleIndicatorsLevel.Caption = "AudibleIndicatorsLevel";
			resources.ApplyResources(this.fldAudibleIndicatorsLevel, "fldAudibleIndicatorsLevel");
			this.fldAudibleIndicatorsLevel.ID = "AudibleIndicatorsLevel";
			this.fldAudibleIndicatorsLevel.LabelWidthFactor = 0.55;
			this.fldAudibleIndicatorsLevel.Name = "fldAudibleIndicatorsLevel";
			this.fldAudibleIndicatorsLevel.NavigatorStream = 0;
			//
			//MinimumTone
			//
			this.MinimumTone.BackColor = System.Drawing.SystemColors.Control;
			this.MinimumTone.Caption = "MinimumTone";
			resources.ApplyResources(this.MinimumTone, "MinimumTone");
			this.MinimumTone.ID = "MinimumTone";
			this.MinimumTone.LabelWidthFactor = 0.55;
			this.MinimumTone.Name = "MinimumTone";
			this.MinimumTone.NavigatorStream = 0;
			this.MinimumTone.ReadOnly = false;
			//
			//_audioTab
			//
			this._audioTab.BackColor = System.Drawing.SystemColors.Control;
			this._audioTab.Controls.Add(this._controlHeadFrame);
			this._audioTab.Controls.Add(this._internalOptionsBoardFrame);
			this._audioTab.Controls.Add(this._audioLevelDefinitions);
			this._audioTab.Controls.Add(this.fldFrame3);
			resources.ApplyResources(this._audioTab, "_audioTab");
			this._audioTab.Name = "_audioTab";
			//
			//_controlHeadFrame
			//
			this._controlHeadFrame.Controls.Add(this.DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL);
			resources.ApplyResources(this._controlHeadFrame, "_controlHeadFrame");
			this._controlHeadFrame.Name = "_controlHeadFrame";
			this._controlHeadFrame.TabStop = false;
			//
			//DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL
			//
			this.DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL.Caption = "DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL";
			this.DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL.ID = "DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL";
			this.DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL.LabelWidthFactor = 0.8;
			resources.ApplyResources(this.DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL, "DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL");
			this.DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL.Name = "DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL";
			this.DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL.NavigatorStream = 0;
			this.DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL.Value = 0;
			//
			//_internalOptionsBoardFrame
			//
			this._internalOptionsBoardFrame.Controls.Add(this.DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE);
			resources.ApplyResources(this._internalOptionsBoardFrame, "_internalOptionsBoardFrame");
			this._internalOptionsBoardFrame.Name = "_internalOptionsBoardFrame";
			this._internalOptionsBoardFrame.TabStop = false;
			//
			//DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE
			//
			this.DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE.Caption = "DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE";
			resources.ApplyResources(this.DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE, "DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE");
			this.DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE.ID = "DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE";
			this.DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE.LabelWidthFactor = 0.8;
			this.DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE.Name = "DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE";
			this.DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE.NavigatorStream = 0;
			this.DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE.ReadOnly = false;
			//
			//_audioLevelDefinitions
			//
			this._audioLevelDefinitions.Controls.Add(this.DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH);
			this._audioLevelDefinitions.Controls.Add(this.DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW);
			resources.ApplyResources(this._audioLevelDefinitions, "_audioLevelDefinitions");
			this._audioLevelDefinitions.Name = "_audioLevelDefinitions";
			this._audioLevelDefinitions.TabStop = false;
			//
			//DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH
			//
			this.DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH.AllowDrop = true;
			this.DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH.Caption = "DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH";
			resources.ApplyResources(this.DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH, "DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH");
			this.DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH.ID = "DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH";
			this.DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH.LabelWidthFactor = 0.6;
			this.DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH.Name = "DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH";
			this.DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH.NavigatorStream = 0;
			//
			//DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW
			//
			this.DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW.AllowDrop = true;
			this.DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW.Caption = "DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW";
			resources.ApplyResources(this.DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW, "DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW");
			this.DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW.ID = "DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW";
			this.DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW.LabelWidthFactor = 0.6;
			this.DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW.Name = "DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW";
			this.DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW.NavigatorStream = 0;
			//
			//fldFrame3
			//
			this.fldFrame3.Controls.Add(this.DSDBM_MIC_SENSITIVITY_LEVEL);
			this.fldFrame3.Controls.Add(this.fldAudibleMode);
			this.fldFrame3.Controls.Add(this.fldConfidenceTonesLevel);
			this.fldFrame3.Controls.Add(this.fldConfidenceTones);
			this.fldFrame3.Controls.Add(this.fldTextField4);
			this.fldFrame3.Controls.Add(this.fldCheckboxField1);
			this.fldFrame3.Controls.Add(this.fldComboField1);
			this.fldFrame3.Controls.Add(this.fldTextField1);
			resources.ApplyResources(this.fldFrame3, "fldFrame3");
			this.fldFrame3.Name = "fldFrame3";
			this.fldFrame3.TabStop = false;
			//
			//DSDBM_MIC_SENSITIVITY_LEVEL
			//
			this.DSDBM_MIC_SENSITIVITY_LEVEL.AllowDrop = true;
			this.DSDBM_MIC_SENSITIVITY_LEVEL.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_MIC_SENSITIVITY_LEVEL.Caption = "DSDBM_MIC_SENSITIVITY_LEVEL";
			resources.ApplyResources(this.DSDBM_MIC_SENSITIVITY_LEVEL, "DSDBM_MIC_SENSITIVITY_LEVEL");
			this.DSDBM_MIC_SENSITIVITY_LEVEL.ID = "DSDBM_MIC_SENSITIVITY_LEVEL";
			this.DSDBM_MIC_SENSITIVITY_LEVEL.LabelWidthFactor = 0.6;
			this.DSDBM_MIC_SENSITIVITY_LEVEL.Name = "DSDBM_MIC_SENSITIVITY_LEVEL";
			this.DSDBM_MIC_SENSITIVITY_LEVEL.NavigatorStream = 0;
			//
			//fldAudibleMode
			//
			this.fldAudibleMode.AllowDrop = true;
			this.fldAudibleMode.BackColor = System.Drawing.SystemColors.Control;
			this.fldAudibleMode.Caption = "Audible Operation Mode";
			resources.ApplyResources(this.fldAudibleMode, "fldAudibleMode");
			this.fldAudibleMode.ID = "DSDBM_AUDIBLE_OPERATION_MODE";
			this.fldAudibleMode.LabelWidthFactor = 0.6;
			this.fldAudibleMode.Name = "fldAudibleMode";
			this.fldAudibleMode.NavigatorStream = 0;
			//
			//fldConfidenceTonesLevel
			//
			this.fldConfidenceTonesLevel.AllowDrop = true;
			this.fldConfidenceTonesLevel.BackColor = System.Drawing.SystemColors.Control;
			this.fldConfidenceTonesLevel.Caption = "ConfidenceTonesLevel";
			resources.ApplyResources(this.fldConfidenceTonesLevel, "fldConfidenceTonesLevel");
			this.fldConfidenceTonesLevel.ID = "ConfidenceTonesLevel";
			this.fldConfidenceTonesLevel.LabelWidthFactor = 0.6;
			this.fldConfidenceTonesLevel.Name = "fldConfidenceTonesLevel";
			this.fldConfidenceTonesLevel.NavigatorStream = 0;
			//
			//fldConfidenceTones
			//
			this.fldConfidenceTones.AllowDrop = true;
			this.fldConfidenceTones.BackColor = System.Drawing.SystemColors.Control;
			this.fldConfidenceTones.Caption = "ConfidenceTones";
			resources.ApplyResources(this.fldConfidenceTones, "fldConfidenceTones");
			this.fldConfidenceTones.ID = "ConfidenceTones";
			this.fldConfidenceTones.LabelWidthFactor = 0.6;
			this.fldConfidenceTones.Name = "fldConfidenceTones";
			this.fldConfidenceTones.NavigatorStream = 0;
			this.fldConfidenceTones.Value = 0;
			//
			//fldTextField4
			//
			this.fldTextField4.BackColor = System.Drawing.SystemColors.Control;
			this.fldTextField4.Caption = "MinimumVolumeLevel";
			resources.ApplyResources(this.fldTextField4, "fldTextField4");
			this.fldTextField4.ID = "MinimumVolumeLevel";
			this.fldTextField4.LabelWidthFactor = 0.6;
			this.fldTextField4.Name = "fldTextField4";
			this.fldTextField4.NavigatorStream = 0;
			this.fldTextField4.ReadOnly = false;
			//
			//fldCheckboxField1
			//
			this.fldCheckboxField1.AllowDrop = true;
			this.fldCheckboxField1.BackColor = System.Drawing.SystemColors.Control;
			this.fldCheckboxField1.Caption = "T2000MicAttached_t9k";
			resources.ApplyResources(this.fldCheckboxField1, "fldCheckboxField1");
			this.fldCheckboxField1.ID = "T2000MicAttached_t9k";
			this.fldCheckboxField1.LabelWidthFactor = 0.6;
			this.fldCheckboxField1.Name = "fldCheckboxField1";
			this.fldCheckboxField1.NavigatorStream = 0;
			this.fldCheckboxField1.Value = 0;
			//
			//fldComboField1
			//
			this.fldComboField1.AllowDrop = true;
			this.fldComboField1.BackColor = System.Drawing.SystemColors.Control;
			this.fldComboField1.Caption = "CovertMicFitted_t9k";
			resources.ApplyResources(this.fldComboField1, "fldComboField1");
			this.fldComboField1.ID = "CovertMicFitted_t9k";
			this.fldComboField1.LabelWidthFactor = 0.6;
			this.fldComboField1.Name = "fldComboField1";
			this.fldComboField1.NavigatorStream = 0;
			//
			//fldTextField1
			//
			this.fldTextField1.BackColor = System.Drawing.SystemColors.Control;
			this.fldTextField1.Caption = "ScramblerFrequency";
			resources.ApplyResources(this.fldTextField1, "fldTextField1");
			this.fldTextField1.ID = "ScramblerFrequency";
			this.fldTextField1.LabelWidthFactor = 0.6;
			this.fldTextField1.Name = "fldTextField1";
			this.fldTextField1.NavigatorStream = 0;
			this.fldTextField1.ReadOnly = false;
			//
			//_displayAndMenuTab
			//
			this._displayAndMenuTab.BackColor = System.Drawing.SystemColors.Control;
			this._displayAndMenuTab.Controls.Add(this._groupTimeDate);
			this._displayAndMenuTab.Controls.Add(this.GroupBox1);
			this._displayAndMenuTab.Controls.Add(this.fldFrame5);
			this._displayAndMenuTab.Controls.Add(this.fldFrame1);
			resources.ApplyResources(this._displayAndMenuTab, "_displayAndMenuTab");
			this._displayAndMenuTab.Name = "_displayAndMenuTab";
			//
			//_groupTimeDate
			//
			this._groupTimeDate.Controls.Add(this.DSDBM_DATE_FORMAT);
			this._groupTimeDate.Controls.Add(this.fldDsdbmTimeFormat);
			resources.ApplyResources(this._groupTimeDate, "_groupTimeDate");
			this._groupTimeDate.Name = "_groupTimeDate";
			this._groupTimeDate.TabStop = false;
			//
			//DSDBM_DATE_FORMAT
			//
			this.DSDBM_DATE_FORMAT.AllowDrop = true;
			this.DSDBM_DATE_FORMAT.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_DATE_FORMAT.Caption = "DSDBM_DATE_FORMAT";
			this.DSDBM_DATE_FORMAT.ID = "DSDBM_DATE_FORMAT";
			this.DSDBM_DATE_FORMAT.LabelWidthFactor = 0.5;
			resources.ApplyResources(this.DSDBM_DATE_FORMAT, "DSDBM_DATE_FORMAT");
			this.DSDBM_DATE_FORMAT.Name = "DSDBM_DATE_FORMAT";
			this.DSDBM_DATE_FORMAT.NavigatorStream = 0;
			//
			//fldDsdbmTimeFormat
			//
			this.fldDsdbmTimeFormat.AllowDrop = true;
			this.fldDsdbmTimeFormat.BackColor = System.Drawing.SystemColors.Control;
			this.fldDsdbmTimeFormat.Caption = "DSDBM_TIME_FORMAT";
			this.fldDsdbmTimeFormat.ID = "DSDBM_TIME_FORMAT";
			this.fldDsdbmTimeFormat.LabelWidthFactor = 0.5;
			resources.ApplyResources(this.fldDsdbmTimeFormat, "fldDsdbmTimeFormat");
			this.fldDsdbmTimeFormat.Name = "fldDsdbmTimeFormat";
			this.fldDsdbmTimeFormat.NavigatorStream = 0;
			//
			//GroupBox1
			//
			this.GroupBox1.Controls.Add(this.fldDsdbmClockEnabled);
			resources.ApplyResources(this.GroupBox1, "GroupBox1");
			this.GroupBox1.Name = "GroupBox1";
			this.GroupBox1.TabStop = false;
			//
			//fldDsdbmClockEnabled
			//
			this.fldDsdbmClockEnabled.AllowDrop = true;
			this.fldDsdbmClockEnabled.BackColor = System.Drawing.SystemColors.Control;
			this.fldDsdbmClockEnabled.Caption = "DSDBM_CLOCK_ENABLED";
			this.fldDsdbmClockEnabled.ID = "DSDBM_CLOCK_ENABLED";
			this.fldDsdbmClockEnabled.LabelWidthFactor = 0.5;
			resources.ApplyResources(this.fldDsdbmClockEnabled, "fldDsdbmClockEnabled");
			this.fldDsdbmClockEnabled.Name = "fldDsdbmClockEnabled";
			this.fldDsdbmClockEnabled.NavigatorStream = 0;
			this.fldDsdbmClockEnabled.Value = 0;
			//
			//fldFrame5
			//
			this.fldFrame5.Controls.Add(this.DSDBM_UI_MEASUREMENT_UNITS);
			resources.ApplyResources(this.fldFrame5, "fldFrame5");
			this.fldFrame5.Name = "fldFrame5";
			this.fldFrame5.TabStop = false;
			//
			//DSDBM_UI_MEASUREMENT_UNITS
			//
			this.DSDBM_UI_MEASUREMENT_UNITS.AllowDrop = true;
			this.DSDBM_UI_MEASUREMENT_UNITS.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_UI_MEASUREMENT_UNITS.Caption = "DSDBM_UI_MEASUREMENT_UNITS";
			resources.ApplyResources(this.DSDBM_UI_MEASUREMENT_UNITS, "DSDBM_UI_MEASUREMENT_UNITS");
			this.DSDBM_UI_MEASUREMENT_UNITS.ID = "DSDBM_UI_MEASUREMENT_UNITS";
			this.DSDBM_UI_MEASUREMENT_UNITS.LabelWidthFactor = 0.5;
			this.DSDBM_UI_MEASUREMENT_UNITS.Name = "DSDBM_UI_MEASUREMENT_UNITS";
			this.DSDBM_UI_MEASUREMENT_UNITS.NavigatorStream = 0;
			//
			//fldFrame1
			//
			this.fldFrame1.Controls.Add(this.DSDBM_CONTRAST_LEVEL);
			this.fldFrame1.Controls.Add(this.cboDSDBM_BACK_TO_IDLE_TIMEOUT);
			this.fldFrame1.Controls.Add(this.fldBacklightDuration);
			this.fldFrame1.Controls.Add(this.fldBacklightMode);
			this.fldFrame1.Controls.Add(this.fldListOperationWrapAround);
			resources.ApplyResources(this.fldFrame1, "fldFrame1");
			this.fldFrame1.Name = "fldFrame1";
			this.fldFrame1.TabStop = false;
			//
			//DSDBM_CONTRAST_LEVEL
			//
			this.DSDBM_CONTRAST_LEVEL.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_CONTRAST_LEVEL.Caption = "DSDBM_CONTRAST_LEVEL";
			resources.ApplyResources(this.DSDBM_CONTRAST_LEVEL, "DSDBM_CONTRAST_LEVEL");
			this.DSDBM_CONTRAST_LEVEL.ID = "DSDBM_CONTRAST_LEVEL";
			this.DSDBM_CONTRAST_LEVEL.LabelWidthFactor = 0.5;
			this.DSDBM_CONTRAST_LEVEL.Name = "DSDBM_CONTRAST_LEVEL";
			this.DSDBM_CONTRAST_LEVEL.NavigatorStream = 0;
			this.DSDBM_CONTRAST_LEVEL.ReadOnly = false;
			//
			//cboDSDBM_BACK_TO_IDLE_TIMEOUT
			//
			this.cboDSDBM_BACK_TO_IDLE_TIMEOUT.AllowDrop = true;
			this.cboDSDBM_BACK_TO_IDLE_TIMEOUT.BackColor = System.Drawing.SystemColors.Control;
			this.cboDSDBM_BACK_TO_IDLE_TIMEOUT.Caption = "DSDBM_BACK_TO_IDLE_TIMEOUT";
			resources.ApplyResources(this.cboDSDBM_BACK_TO_IDLE_TIMEOUT, "cboDSDBM_BACK_TO_IDLE_TIMEOUT");
			this.cboDSDBM_BACK_TO_IDLE_TIMEOUT.ID = "DSDBM_BACK_TO_IDLE_TIMEOUT";
			this.cboDSDBM_BACK_TO_IDLE_TIMEOUT.LabelWidthFactor = 0.5;
			this.cboDSDBM_BACK_TO_IDLE_TIMEOUT.Name = "cboDSDBM_BACK_TO_IDLE_TIMEOUT";
			this.cboDSDBM_BACK_TO_IDLE_TIMEOUT.NavigatorStream = 0;
			//
			//fldBacklightDuration
			//
			this.fldBacklightDuration.BackColor = System.Drawing.SystemColors.Control;
			this.fldBacklightDuration.Caption = "BacklightDuration";
			resources.ApplyResources(this.fldBacklightDuration, "fldBacklightDuration");
			this.fldBacklightDuration.ID = "BacklightDuration";
			this.fldBacklightDuration.LabelWidthFactor = 0.5;
			this.fldBacklightDuration.Name = "fldBacklightDuration";
			this.fldBacklightDuration.NavigatorStream = 0;
			this.fldBacklightDuration.ReadOnly = false;
			//
			//fldBacklightMode
			//
			this.fldBacklightMode.AllowDrop = true;
			this.fldBacklightMode.BackColor = System.Drawing.SystemColors.Control;
			this.fldBacklightMode.Caption = "BacklightMode";
			resources.ApplyResources(this.fldBacklightMode, "fldBacklightMode");
			this.fldBacklightMode.ID = "BacklightMode";
			this.fldBacklightMode.LabelWidthFactor = 0.5;
			this.fldBacklightMode.Name = "fldBacklightMode";
			this.fldBacklightMode.NavigatorStream = 0;
			//
			//fldListOperationWrapAround
			//
			this.fldListOperationWrapAround.AllowDrop = true;
			this.fldListOperationWrapAround.BackColor = System.Drawing.SystemColors.Control;
			this.fldListOperationWrapAround.Caption = "ListOperationWrapAround";
			resources.ApplyResources(this.fldListOperationWrapAround, "fldListOperationWrapAround");
			this.fldListOperationWrapAround.ID = "ListOperationWrapAround";
			this.fldListOperationWrapAround.LabelWidthFactor = 0.5;
			this.fldListOperationWrapAround.Name = "fldListOperationWrapAround";
			this.fldListOperationWrapAround.NavigatorStream = 0;
			this.fldListOperationWrapAround.Value = 0;
			//
			//_tabControl
			//
			resources.ApplyResources(this._tabControl, "_tabControl");
			this._tabControl.Controls.Add(this._displayAndMenuTab);
			this._tabControl.Controls.Add(this._audioTab);
			this._tabControl.Controls.Add(this._audibaleIndicatorsTab);
			this._tabControl.Controls.Add(this._multiHeadTab);
			this._tabControl.Controls.Add(this._autoManualTab);
			this._tabControl.Multiline = true;
			this._tabControl.Name = "_tabControl";
			this._tabControl.SelectedIndex = 0;
			this._tabControl.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight;
			//
			//usrctlDMRUIPreferences
			//
			this.Controls.Add(this._tabControl);
			this.Name = "usrctlDMRUIPreferences";
			resources.ApplyResources(this, "$this");
			this.Controls.SetChildIndex(this._tabControl, 0);
			this._autoManualTab.ResumeLayout(false);
			this._multiHeadTab.ResumeLayout(false);
			this.fldFrame4.ResumeLayout(false);
			this._audibaleIndicatorsTab.ResumeLayout(false);
			this._audioTab.ResumeLayout(false);
			this._controlHeadFrame.ResumeLayout(false);
			this._internalOptionsBoardFrame.ResumeLayout(false);
			this._audioLevelDefinitions.ResumeLayout(false);
			this.fldFrame3.ResumeLayout(false);
			this._displayAndMenuTab.ResumeLayout(false);
			this._groupTimeDate.ResumeLayout(false);
			this.GroupBox1.ResumeLayout(false);
			this.fldFrame5.ResumeLayout(false);
			this.fldFrame1.ResumeLayout(false);
			this._tabControl.ResumeLayout(false);
			this.ResumeLayout(false);
		}
		private System.Windows.Forms.TabPage _autoManualTab;
		private fldTextField DSDBM_GLOBAL_MANUAL_MODE_TIMEOUT;
		private fldCheckboxField DSDBM_GLOBAL_ALLOW_AUTO_MODE;
		private System.Windows.Forms.TabPage _multiHeadTab;
		private fldFrame fldFrame4;
		private fldCheckboxField fldCheckboxField3;
		private fldCheckboxField fldCheckboxField2;
		internal System.Windows.Forms.TabPage _audibaleIndicatorsTab;
		private fldCheckboxField DSDBM_UI_DYNAMIC_VOLUME_LEVEL;
		private fldGridField grdAudibleIndicators;
		private fldComboField fldAudibleIndicatorsLevel;
		private fldTextField MinimumTone;
		private System.Windows.Forms.TabPage _audioTab;
		private fldFrame _internalOptionsBoardFrame;
		private fldTextField DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE;
		private fldFrame _audioLevelDefinitions;
		private fldComboField DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH;
		private fldComboField DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW;
		private fldFrame fldFrame3;
		private fldComboField DSDBM_MIC_SENSITIVITY_LEVEL;
		private fldComboField fldAudibleMode;
		private fldComboField fldConfidenceTonesLevel;
		private fldCheckboxField fldConfidenceTones;
		private fldTextField fldTextField4;
		private fldCheckboxField fldCheckboxField1;
		private fldComboField fldComboField1;
		private fldTextField fldTextField1;
		private System.Windows.Forms.TabPage _displayAndMenuTab;
		internal System.Windows.Forms.GroupBox _groupTimeDate;
		internal fldComboField DSDBM_DATE_FORMAT;
		internal fldComboField fldDsdbmTimeFormat;
		internal System.Windows.Forms.GroupBox GroupBox1;
		internal fldCheckboxField fldDsdbmClockEnabled;
		private fldFrame fldFrame5;
		private fldComboField DSDBM_UI_MEASUREMENT_UNITS;
		private fldFrame fldFrame1;
		private fldTextField DSDBM_CONTRAST_LEVEL;
		private fldComboField cboDSDBM_BACK_TO_IDLE_TIMEOUT;
		private fldTextField fldBacklightDuration;
		private fldComboField fldBacklightMode;
		private fldCheckboxField fldListOperationWrapAround;
		private System.Windows.Forms.TabControl _tabControl;
		private fldFrame _controlHeadFrame;
		private fldCheckboxField DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL;
	}
}
