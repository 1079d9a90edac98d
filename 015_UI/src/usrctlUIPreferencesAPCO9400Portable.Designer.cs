namespace UI
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	internal class usrctlUIPreferencesAPCO9400Portable : XPAUserControlBase
	{

		#region Windows Form Designer generated code 

		private System.ComponentModel.IContainer components = null;
		private System.Windows.Forms.TabPage _tabRenameZoneLabels;
		private fldFrame fraRenameZone;
		private fldTextField DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL;
		private fldTextField DSDBM_CUSTOM_ZONES_LSK_LABEL;
		private fldTextField DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL;
		private fldTextField DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL;
		private fldTextField DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL;
		private fldTextField DSDBM_CUSTOM_ZONES_MENU_LABEL;
        private System.Windows.Forms.TabPage _tabDisplay;
        internal System.Windows.Forms.GroupBox _groupClock;
        internal fldCheckboxField fldDsdbmClockEnabled;
        private fldFrame fraDefaultDisplay;
        private fldCheckboxField fldDSDBM_BACKLIGHT_FOR_RX_VOICE;
        private fldComboField fldBacklightMode;
        private fldTextField fldBacklightDuration;
        private fldTextField fldTextField1;
        private fldFrame fldFrameIndicators;
        private fldCheckboxField fldCheckboxField1;
        private fldCheckboxField chkDSDBM_CHANNEL_FREED_INDIC;
        private fldCheckboxField chkConvRSSIDisplayInIdle;
        private fldCheckboxField chkConvZoneDisplayInIdle;
        private fldCheckboxField chkConvZoneLabelDisplayInIdle;
        private fldCheckboxField DSDBM_VOTING_INDICATION_VISIBLE;
        private System.Windows.Forms.TabPage _tabGeneral;
		private fldFrame fldFrameSelection;
        private fldCheckboxField fldDSDBM_CONFIRMED_CHANNEL_SELECTION;
        private fldCheckboxField ListOperationWrapAround;
        private fldComboField DSDBM_BACK_TO_IDLE_TIMEOUT;
        private fldCheckboxField fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING;
        private fldComboField cboDSDBM_CONV_DEFAULT_DIALLING;
        private fldComboField cboDSDBM_GROUP_SELECTION_TIMEOUT;
        private fldFrame fldFrame2;
        private fldCheckboxField DSDBM_LISTEN_IN_ENABLED;
        private fldCheckboxField DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED;
        private fldFrame fldFrameAudio;
        private fldComboField DSDBM_MIC_SENSITIVITY_LEVEL;
        private fldComboField fldAudibleIndicatorsLevel;
        private fldTextField MinimumTone;
        private fldCheckboxField chkT2000MicAttached_t9k;
        private fldTextField fldMinimumVolumeLevel;
        private fldComboField fldConfidenceTonesLevel;
        private fldCheckboxField fldConfidenceTones;
        private fldComboField fldAudibleMode;
        private fldFrame fldFrame1;
        private fldTextField DSDBM_MANUAL_RESPONSE_ALERT_TIMER;
        private System.Windows.Forms.TabControl TabControl;
        internal System.Windows.Forms.TabPage _tabVoiceAnnunciation;
        internal System.Windows.Forms.TabPage _tabPersistentState;
        private fldFrame _lastOverRepeatFrame;
        private fldFrame _missedCallIndicationFrame;
        private fldCheckboxField DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE;
        private fldCheckboxField DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE;
        private fldCheckboxField DSDBM_LAST_OVER_REPEAT_PERSIST_STATE;
        private fldCheckboxField DSDBM_LAST_OVER_REPEAT_INITIAL_STATE;
		internal fldComboField DSDBM_CALL_QUEUING;
        internal System.Windows.Forms.TabPage _tabRenameRepeaterLabels;
		internal PortableRepeaterRenaming PortableRepeaterRenaming1;
		private fldCheckboxField DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE;
		private fldFrame _audioLevelDefinitions;
		private fldComboField DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH;
		private fldComboField DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW;
		internal System.Windows.Forms.TabPage _tabGps;
		internal GpsUIOptions GpsUIOptions1;
		internal VoiceAnnunciationUIPreferences VoiceAnnunciationUIPreferences1;
		internal System.Windows.Forms.GroupBox _grouptimeDate;
		internal fldComboField DSDBM_DATE_FORMAT;
		internal fldComboField fldDsdbmTimeFormat;

		private void usrctlUIPreferencesAPCO9400Portable_Load(System.Object sender, System.EventArgs e)
		{
			if (!Transformer.Branding.IsAlphaBuild) {
				TabControl.TabPages.Remove(_tabPersistentState);
			}
		}

		[System.Diagnostics.DebuggerNonUserCode()]
		public usrctlUIPreferencesAPCO9400Portable()
		{
			//This call is required by the Windows Form Designer.
			InitializeComponent();
		}

		//component overrides dispose to clean up the component list.
		[System.Diagnostics.DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try {
				if (disposing) {
					if ((components != null)) {
						components.Dispose();
					}
				}
			} finally {
				base.Dispose(disposing);
			}
		}

		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.  
		//Do not modify it using the code editor.
		[System.Diagnostics.DebuggerStepThrough()]
		[global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
		private void InitializeComponent()
		{
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlUIPreferencesAPCO9400Portable));
            this._tabRenameZoneLabels = new System.Windows.Forms.TabPage();
            this.fraRenameZone = new fldFrame();
            this.DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL = new fldTextField();
            this.DSDBM_CUSTOM_ZONES_LSK_LABEL = new fldTextField();
            this.DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL = new fldTextField();
            this.DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL = new fldTextField();
            this.DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL = new fldTextField();
            this.DSDBM_CUSTOM_ZONES_MENU_LABEL = new fldTextField();
            this._tabDisplay = new System.Windows.Forms.TabPage();
            this._grouptimeDate = new System.Windows.Forms.GroupBox();
            this.DSDBM_DATE_FORMAT = new fldComboField();
            this.fldDsdbmTimeFormat = new fldComboField();
            this._groupClock = new System.Windows.Forms.GroupBox();
            this.fldDsdbmClockEnabled = new fldCheckboxField();
            this.fraDefaultDisplay = new fldFrame();
            this.fldDSDBM_BACKLIGHT_FOR_RX_VOICE = new fldCheckboxField();
            this.fldBacklightMode = new fldComboField();
            this.fldBacklightDuration = new fldTextField();
            this.fldTextField1 = new fldTextField();
            this.fldFrameIndicators = new fldFrame();
            this.DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE = new fldCheckboxField();
            this.fldCheckboxField1 = new fldCheckboxField();
            this.chkDSDBM_CHANNEL_FREED_INDIC = new fldCheckboxField();
            this.chkConvRSSIDisplayInIdle = new fldCheckboxField();
            this.chkConvZoneDisplayInIdle = new fldCheckboxField();
            this.chkConvZoneLabelDisplayInIdle = new fldCheckboxField();
            this.DSDBM_VOTING_INDICATION_VISIBLE = new fldCheckboxField();
            this._tabGeneral = new System.Windows.Forms.TabPage();
            this._audioLevelDefinitions = new fldFrame();
            this.DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH = new fldComboField();
            this.DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW = new fldComboField();
            this.fldFrameSelection = new fldFrame();
            this.DSDBM_CALL_QUEUING = new fldComboField();
            this.fldDSDBM_CONFIRMED_CHANNEL_SELECTION = new fldCheckboxField();
            this.ListOperationWrapAround = new fldCheckboxField();
            this.DSDBM_BACK_TO_IDLE_TIMEOUT = new fldComboField();
            this.fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING = new fldCheckboxField();
            this.cboDSDBM_CONV_DEFAULT_DIALLING = new fldComboField();
            this.cboDSDBM_GROUP_SELECTION_TIMEOUT = new fldComboField();
            this.fldFrame2 = new fldFrame();
            this.DSDBM_LISTEN_IN_ENABLED = new fldCheckboxField();
            this.DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED = new fldCheckboxField();
            this.fldFrameAudio = new fldFrame();
            this.DSDBM_MIC_SENSITIVITY_LEVEL = new fldComboField();
            this.fldAudibleIndicatorsLevel = new fldComboField();
            this.MinimumTone = new fldTextField();
            this.chkT2000MicAttached_t9k = new fldCheckboxField();
            this.fldMinimumVolumeLevel = new fldTextField();
            this.fldConfidenceTonesLevel = new fldComboField();
            this.fldConfidenceTones = new fldCheckboxField();
            this.fldAudibleMode = new fldComboField();
            this.fldFrame1 = new fldFrame();
            this.DSDBM_MANUAL_RESPONSE_ALERT_TIMER = new fldTextField();
            this.TabControl = new System.Windows.Forms.TabControl();
            this._tabGps = new System.Windows.Forms.TabPage();
            this.GpsUIOptions1 = new GpsUIOptions();
            this._tabRenameRepeaterLabels = new System.Windows.Forms.TabPage();
            this.PortableRepeaterRenaming1 = new PortableRepeaterRenaming();
            this._tabVoiceAnnunciation = new System.Windows.Forms.TabPage();
            this.VoiceAnnunciationUIPreferences1 = new VoiceAnnunciationUIPreferences();
            this._tabPersistentState = new System.Windows.Forms.TabPage();
            this._missedCallIndicationFrame = new fldFrame();
            this.DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE = new fldCheckboxField();
            this.DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE = new fldCheckboxField();
            this._lastOverRepeatFrame = new fldFrame();
            this.DSDBM_LAST_OVER_REPEAT_PERSIST_STATE = new fldCheckboxField();
            this.DSDBM_LAST_OVER_REPEAT_INITIAL_STATE = new fldCheckboxField();
            this._tabRenameZoneLabels.SuspendLayout();
            this.fraRenameZone.SuspendLayout();
            this._tabDisplay.SuspendLayout();
            this._grouptimeDate.SuspendLayout();
            this._groupClock.SuspendLayout();
            this.fraDefaultDisplay.SuspendLayout();
            this.fldFrameIndicators.SuspendLayout();
            this._tabGeneral.SuspendLayout();
            this._audioLevelDefinitions.SuspendLayout();
            this.fldFrameSelection.SuspendLayout();
            this.fldFrame2.SuspendLayout();
            this.fldFrameAudio.SuspendLayout();
            this.fldFrame1.SuspendLayout();
            this.TabControl.SuspendLayout();
            this._tabGps.SuspendLayout();
            this._tabRenameRepeaterLabels.SuspendLayout();
            this._tabVoiceAnnunciation.SuspendLayout();
            this._tabPersistentState.SuspendLayout();
            this._missedCallIndicationFrame.SuspendLayout();
            this._lastOverRepeatFrame.SuspendLayout();
            this.SuspendLayout();
            // 
            // _tabRenameZoneLabels
            // 
            this._tabRenameZoneLabels.BackColor = System.Drawing.SystemColors.Control;
            this._tabRenameZoneLabels.Controls.Add(this.fraRenameZone);
            resources.ApplyResources(this._tabRenameZoneLabels, "_tabRenameZoneLabels");
            this._tabRenameZoneLabels.Name = "_tabRenameZoneLabels";
            // 
            // fraRenameZone
            // 
            this.fraRenameZone.Controls.Add(this.DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL);
            this.fraRenameZone.Controls.Add(this.DSDBM_CUSTOM_ZONES_LSK_LABEL);
            this.fraRenameZone.Controls.Add(this.DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL);
            this.fraRenameZone.Controls.Add(this.DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL);
            this.fraRenameZone.Controls.Add(this.DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL);
            this.fraRenameZone.Controls.Add(this.DSDBM_CUSTOM_ZONES_MENU_LABEL);
            resources.ApplyResources(this.fraRenameZone, "fraRenameZone");
            this.fraRenameZone.Name = "fraRenameZone";
            this.fraRenameZone.TabStop = false;
            // 
            // DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL
            // 
            this.DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL.Caption = "DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL";
            resources.ApplyResources(this.DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL, "DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL");
            this.DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL.ID = "DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL";
            this.DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL.LabelWidthFactor = 0.5;
            this.DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL.Name = "DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL";
            this.DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL.NavigatorStream = 0;
            this.DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL.ReadOnly = false;
            // 
            // DSDBM_CUSTOM_ZONES_LSK_LABEL
            // 
            this.DSDBM_CUSTOM_ZONES_LSK_LABEL.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_CUSTOM_ZONES_LSK_LABEL.Caption = "DSDBM_CUSTOM_ZONES_LSK_LABEL";
            resources.ApplyResources(this.DSDBM_CUSTOM_ZONES_LSK_LABEL, "DSDBM_CUSTOM_ZONES_LSK_LABEL");
            this.DSDBM_CUSTOM_ZONES_LSK_LABEL.ID = "DSDBM_CUSTOM_ZONES_LSK_LABEL";
            this.DSDBM_CUSTOM_ZONES_LSK_LABEL.LabelWidthFactor = 0.5;
            this.DSDBM_CUSTOM_ZONES_LSK_LABEL.Name = "DSDBM_CUSTOM_ZONES_LSK_LABEL";
            this.DSDBM_CUSTOM_ZONES_LSK_LABEL.NavigatorStream = 0;
            this.DSDBM_CUSTOM_ZONES_LSK_LABEL.ReadOnly = false;
            // 
            // DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL
            // 
            this.DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL.Caption = "DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL";
            resources.ApplyResources(this.DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL, "DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL");
            this.DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL.ID = "DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL";
            this.DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL.LabelWidthFactor = 0.5;
            this.DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL.Name = "DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL";
            this.DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL.NavigatorStream = 0;
            this.DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL.ReadOnly = false;
            // 
            // DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL
            // 
            this.DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL.Caption = "DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL";
            resources.ApplyResources(this.DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL, "DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL");
            this.DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL.ID = "DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL";
            this.DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL.LabelWidthFactor = 0.5;
            this.DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL.Name = "DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL";
            this.DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL.NavigatorStream = 0;
            this.DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL.ReadOnly = false;
            // 
            // DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL
            // 
            this.DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL.Caption = "DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL";
            resources.ApplyResources(this.DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL, "DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL");
            this.DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL.ID = "DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL";
            this.DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL.LabelWidthFactor = 0.5;
            this.DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL.Name = "DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL";
            this.DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL.NavigatorStream = 0;
            this.DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL.ReadOnly = false;
            // 
            // DSDBM_CUSTOM_ZONES_MENU_LABEL
            // 
            this.DSDBM_CUSTOM_ZONES_MENU_LABEL.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_CUSTOM_ZONES_MENU_LABEL.Caption = "DSDBM_CUSTOM_ZONES_MENU_LABEL";
            resources.ApplyResources(this.DSDBM_CUSTOM_ZONES_MENU_LABEL, "DSDBM_CUSTOM_ZONES_MENU_LABEL");
            this.DSDBM_CUSTOM_ZONES_MENU_LABEL.ID = "DSDBM_CUSTOM_ZONES_MENU_LABEL";
            this.DSDBM_CUSTOM_ZONES_MENU_LABEL.LabelWidthFactor = 0.5;
            this.DSDBM_CUSTOM_ZONES_MENU_LABEL.Name = "DSDBM_CUSTOM_ZONES_MENU_LABEL";
            this.DSDBM_CUSTOM_ZONES_MENU_LABEL.NavigatorStream = 0;
            this.DSDBM_CUSTOM_ZONES_MENU_LABEL.ReadOnly = false;
            // 
            // _tabDisplay
            // 
            this._tabDisplay.BackColor = System.Drawing.SystemColors.Control;
            this._tabDisplay.Controls.Add(this._grouptimeDate);
            this._tabDisplay.Controls.Add(this._groupClock);
            this._tabDisplay.Controls.Add(this.fraDefaultDisplay);
            this._tabDisplay.Controls.Add(this.fldFrameIndicators);
            resources.ApplyResources(this._tabDisplay, "_tabDisplay");
            this._tabDisplay.Name = "_tabDisplay";
            // 
            // _grouptimeDate
            // 
            this._grouptimeDate.Controls.Add(this.DSDBM_DATE_FORMAT);
            this._grouptimeDate.Controls.Add(this.fldDsdbmTimeFormat);
            resources.ApplyResources(this._grouptimeDate, "_grouptimeDate");
            this._grouptimeDate.Name = "_grouptimeDate";
            this._grouptimeDate.TabStop = false;
            // 
            // DSDBM_DATE_FORMAT
            // 
            this.DSDBM_DATE_FORMAT.AllowDrop = true;
            this.DSDBM_DATE_FORMAT.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_DATE_FORMAT.Caption = "DSDBM_DATE_FORMAT";
            this.DSDBM_DATE_FORMAT.ID = "DSDBM_DATE_FORMAT";
            this.DSDBM_DATE_FORMAT.LabelWidthFactor = 0.55;
            resources.ApplyResources(this.DSDBM_DATE_FORMAT, "DSDBM_DATE_FORMAT");
            this.DSDBM_DATE_FORMAT.Name = "DSDBM_DATE_FORMAT";
            this.DSDBM_DATE_FORMAT.NavigatorStream = 0;
            // 
            // fldDsdbmTimeFormat
            // 
            this.fldDsdbmTimeFormat.AllowDrop = true;
            this.fldDsdbmTimeFormat.BackColor = System.Drawing.SystemColors.Control;
            this.fldDsdbmTimeFormat.Caption = "DSDBM_TIME_FORMAT";
            this.fldDsdbmTimeFormat.ID = "DSDBM_TIME_FORMAT";
            this.fldDsdbmTimeFormat.LabelWidthFactor = 0.55;
            resources.ApplyResources(this.fldDsdbmTimeFormat, "fldDsdbmTimeFormat");
            this.fldDsdbmTimeFormat.Name = "fldDsdbmTimeFormat";
            this.fldDsdbmTimeFormat.NavigatorStream = 0;
            // 
            // _groupClock
            // 
            this._groupClock.Controls.Add(this.fldDsdbmClockEnabled);
            resources.ApplyResources(this._groupClock, "_groupClock");
            this._groupClock.Name = "_groupClock";
            this._groupClock.TabStop = false;
            // 
            // fldDsdbmClockEnabled
            // 
            this.fldDsdbmClockEnabled.AllowDrop = true;
            this.fldDsdbmClockEnabled.BackColor = System.Drawing.SystemColors.Control;
            this.fldDsdbmClockEnabled.Caption = "DSDBM_CLOCK_ENABLED";
            this.fldDsdbmClockEnabled.ID = "DSDBM_CLOCK_ENABLED";
            this.fldDsdbmClockEnabled.LabelWidthFactor = 0.55;
            resources.ApplyResources(this.fldDsdbmClockEnabled, "fldDsdbmClockEnabled");
            this.fldDsdbmClockEnabled.Name = "fldDsdbmClockEnabled";
            this.fldDsdbmClockEnabled.NavigatorStream = 0;
            this.fldDsdbmClockEnabled.Value = ((short)(0));
            // 
            // fraDefaultDisplay
            // 
            this.fraDefaultDisplay.Controls.Add(this.fldDSDBM_BACKLIGHT_FOR_RX_VOICE);
            this.fraDefaultDisplay.Controls.Add(this.fldBacklightMode);
            this.fraDefaultDisplay.Controls.Add(this.fldBacklightDuration);
            this.fraDefaultDisplay.Controls.Add(this.fldTextField1);
            resources.ApplyResources(this.fraDefaultDisplay, "fraDefaultDisplay");
            this.fraDefaultDisplay.Name = "fraDefaultDisplay";
            this.fraDefaultDisplay.TabStop = false;
            // 
            // fldDSDBM_BACKLIGHT_FOR_RX_VOICE
            // 
            this.fldDSDBM_BACKLIGHT_FOR_RX_VOICE.AllowDrop = true;
            this.fldDSDBM_BACKLIGHT_FOR_RX_VOICE.BackColor = System.Drawing.SystemColors.Control;
            this.fldDSDBM_BACKLIGHT_FOR_RX_VOICE.Caption = "DSDBM_BACKLIGHT_FOR_RX_VOICE";
            resources.ApplyResources(this.fldDSDBM_BACKLIGHT_FOR_RX_VOICE, "fldDSDBM_BACKLIGHT_FOR_RX_VOICE");
            this.fldDSDBM_BACKLIGHT_FOR_RX_VOICE.ID = "DSDBM_BACKLIGHT_FOR_RX_VOICE";
            this.fldDSDBM_BACKLIGHT_FOR_RX_VOICE.LabelWidthFactor = 0.55;
            this.fldDSDBM_BACKLIGHT_FOR_RX_VOICE.Name = "fldDSDBM_BACKLIGHT_FOR_RX_VOICE";
            this.fldDSDBM_BACKLIGHT_FOR_RX_VOICE.NavigatorStream = 0;
            this.fldDSDBM_BACKLIGHT_FOR_RX_VOICE.Value = ((short)(0));
            // 
            // fldBacklightMode
            // 
            this.fldBacklightMode.AllowDrop = true;
            this.fldBacklightMode.BackColor = System.Drawing.SystemColors.Control;
            this.fldBacklightMode.Caption = "BacklightMode";
            resources.ApplyResources(this.fldBacklightMode, "fldBacklightMode");
            this.fldBacklightMode.ID = "BacklightMode";
            this.fldBacklightMode.LabelWidthFactor = 0.55;
            this.fldBacklightMode.Name = "fldBacklightMode";
            this.fldBacklightMode.NavigatorStream = 0;
            // 
            // fldBacklightDuration
            // 
            this.fldBacklightDuration.BackColor = System.Drawing.SystemColors.Control;
            this.fldBacklightDuration.Caption = "BacklightDuration";
            resources.ApplyResources(this.fldBacklightDuration, "fldBacklightDuration");
            this.fldBacklightDuration.ID = "BacklightDuration";
            this.fldBacklightDuration.LabelWidthFactor = 0.55;
            this.fldBacklightDuration.Name = "fldBacklightDuration";
            this.fldBacklightDuration.NavigatorStream = 0;
            this.fldBacklightDuration.ReadOnly = false;
            // 
            // fldTextField1
            // 
            this.fldTextField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldTextField1.Caption = "Contrast Level";
            resources.ApplyResources(this.fldTextField1, "fldTextField1");
            this.fldTextField1.ID = "DSDBM_CONTRAST_LEVEL";
            this.fldTextField1.LabelWidthFactor = 0.55;
            this.fldTextField1.Name = "fldTextField1";
            this.fldTextField1.NavigatorStream = 0;
            this.fldTextField1.ReadOnly = false;
            // 
            // fldFrameIndicators
            // 
            this.fldFrameIndicators.Controls.Add(this.DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE);
            this.fldFrameIndicators.Controls.Add(this.fldCheckboxField1);
            this.fldFrameIndicators.Controls.Add(this.chkDSDBM_CHANNEL_FREED_INDIC);
            this.fldFrameIndicators.Controls.Add(this.chkConvRSSIDisplayInIdle);
            this.fldFrameIndicators.Controls.Add(this.chkConvZoneDisplayInIdle);
            this.fldFrameIndicators.Controls.Add(this.chkConvZoneLabelDisplayInIdle);
            this.fldFrameIndicators.Controls.Add(this.DSDBM_VOTING_INDICATION_VISIBLE);
            resources.ApplyResources(this.fldFrameIndicators, "fldFrameIndicators");
            this.fldFrameIndicators.Name = "fldFrameIndicators";
            this.fldFrameIndicators.TabStop = false;
            // 
            // DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE
            // 
            this.DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE.AllowDrop = true;
            this.DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE.Caption = "DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE";
            resources.ApplyResources(this.DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE, "DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE");
            this.DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE.ID = "DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE";
            this.DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE.LabelWidthFactor = 0.85;
            this.DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE.Name = "DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE";
            this.DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE.NavigatorStream = 0;
            this.DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE.Value = ((short)(0));
            // 
            // fldCheckboxField1
            // 
            this.fldCheckboxField1.AllowDrop = true;
            this.fldCheckboxField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldCheckboxField1.Caption = "DSDBM_UI_LED";
            resources.ApplyResources(this.fldCheckboxField1, "fldCheckboxField1");
            this.fldCheckboxField1.ID = "DSDBM_UI_LED";
            this.fldCheckboxField1.LabelWidthFactor = 0.85;
            this.fldCheckboxField1.Name = "fldCheckboxField1";
            this.fldCheckboxField1.NavigatorStream = 0;
            this.fldCheckboxField1.Value = ((short)(0));
            // 
            // chkDSDBM_CHANNEL_FREED_INDIC
            // 
            this.chkDSDBM_CHANNEL_FREED_INDIC.AllowDrop = true;
            this.chkDSDBM_CHANNEL_FREED_INDIC.BackColor = System.Drawing.SystemColors.Control;
            this.chkDSDBM_CHANNEL_FREED_INDIC.Caption = "DSDBM_CHANNEL_FREED_INDIC";
            resources.ApplyResources(this.chkDSDBM_CHANNEL_FREED_INDIC, "chkDSDBM_CHANNEL_FREED_INDIC");
            this.chkDSDBM_CHANNEL_FREED_INDIC.ID = "DSDBM_CHANNEL_FREED_INDIC";
            this.chkDSDBM_CHANNEL_FREED_INDIC.LabelWidthFactor = 0.85;
            this.chkDSDBM_CHANNEL_FREED_INDIC.Name = "chkDSDBM_CHANNEL_FREED_INDIC";
            this.chkDSDBM_CHANNEL_FREED_INDIC.NavigatorStream = 0;
            this.chkDSDBM_CHANNEL_FREED_INDIC.Value = ((short)(0));
            // 
            // chkConvRSSIDisplayInIdle
            // 
            this.chkConvRSSIDisplayInIdle.AllowDrop = true;
            this.chkConvRSSIDisplayInIdle.BackColor = System.Drawing.SystemColors.Control;
            this.chkConvRSSIDisplayInIdle.Caption = "DSDBM_CONV_RSSI_DISPLAY_IN_IDLE";
            resources.ApplyResources(this.chkConvRSSIDisplayInIdle, "chkConvRSSIDisplayInIdle");
            this.chkConvRSSIDisplayInIdle.ID = "DSDBM_CONV_RSSI_DISPLAY_IN_IDLE";
            this.chkConvRSSIDisplayInIdle.LabelWidthFactor = 0.85;
            this.chkConvRSSIDisplayInIdle.Name = "chkConvRSSIDisplayInIdle";
            this.chkConvRSSIDisplayInIdle.NavigatorStream = 0;
            this.chkConvRSSIDisplayInIdle.Value = ((short)(0));
            // 
            // chkConvZoneDisplayInIdle
            // 
            this.chkConvZoneDisplayInIdle.AllowDrop = true;
            this.chkConvZoneDisplayInIdle.BackColor = System.Drawing.SystemColors.Control;
            this.chkConvZoneDisplayInIdle.Caption = "DSDBM_CONV_ZONE_ICON_DISPLAY_IN_IDLE";
            resources.ApplyResources(this.chkConvZoneDisplayInIdle, "chkConvZoneDisplayInIdle");
            this.chkConvZoneDisplayInIdle.ID = "DSDBM_CONV_ZONE_ICON_DISPLAY_IN_IDLE";
            this.chkConvZoneDisplayInIdle.LabelWidthFactor = 0.85;
            this.chkConvZoneDisplayInIdle.Name = "chkConvZoneDisplayInIdle";
            this.chkConvZoneDisplayInIdle.NavigatorStream = 0;
            this.chkConvZoneDisplayInIdle.Value = ((short)(0));
            // 
            // chkConvZoneLabelDisplayInIdle
            // 
            this.chkConvZoneLabelDisplayInIdle.AllowDrop = true;
            this.chkConvZoneLabelDisplayInIdle.BackColor = System.Drawing.SystemColors.Control;
            this.chkConvZoneLabelDisplayInIdle.Caption = "DSDBM_CONV_ZONE_LABEL_DISPLAY_IN_IDLE";
            resources.ApplyResources(this.chkConvZoneLabelDisplayInIdle, "chkConvZoneLabelDisplayInIdle");
            this.chkConvZoneLabelDisplayInIdle.ID = "DSDBM_CONV_ZONE_LABEL_DISPLAY_IN_IDLE";
            this.chkConvZoneLabelDisplayInIdle.LabelWidthFactor = 0.85;
            this.chkConvZoneLabelDisplayInIdle.Name = "chkConvZoneLabelDisplayInIdle";
            this.chkConvZoneLabelDisplayInIdle.NavigatorStream = 0;
            this.chkConvZoneLabelDisplayInIdle.Value = ((short)(0));
            // 
            // DSDBM_VOTING_INDICATION_VISIBLE
            // 
            this.DSDBM_VOTING_INDICATION_VISIBLE.AllowDrop = true;
            this.DSDBM_VOTING_INDICATION_VISIBLE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_VOTING_INDICATION_VISIBLE.Caption = "DSDBM_VOTING_INDICATION_VISIBLE";
            resources.ApplyResources(this.DSDBM_VOTING_INDICATION_VISIBLE, "DSDBM_VOTING_INDICATION_VISIBLE");
            this.DSDBM_VOTING_INDICATION_VISIBLE.ID = "DSDBM_VOTING_INDICATION_VISIBLE";
            this.DSDBM_VOTING_INDICATION_VISIBLE.LabelWidthFactor = 0.85;
            this.DSDBM_VOTING_INDICATION_VISIBLE.Name = "DSDBM_VOTING_INDICATION_VISIBLE";
            this.DSDBM_VOTING_INDICATION_VISIBLE.NavigatorStream = 0;
            this.DSDBM_VOTING_INDICATION_VISIBLE.Value = ((short)(0));
            // 
            // _tabGeneral
            // 
            this._tabGeneral.BackColor = System.Drawing.SystemColors.Control;
            this._tabGeneral.Controls.Add(this._audioLevelDefinitions);
            this._tabGeneral.Controls.Add(this.fldFrameSelection);
            this._tabGeneral.Controls.Add(this.fldFrame2);
            this._tabGeneral.Controls.Add(this.fldFrameAudio);
            this._tabGeneral.Controls.Add(this.fldFrame1);
            resources.ApplyResources(this._tabGeneral, "_tabGeneral");
            this._tabGeneral.Name = "_tabGeneral";
            // 
            // _audioLevelDefinitions
            // 
            this._audioLevelDefinitions.Controls.Add(this.DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH);
            this._audioLevelDefinitions.Controls.Add(this.DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW);
            resources.ApplyResources(this._audioLevelDefinitions, "_audioLevelDefinitions");
            this._audioLevelDefinitions.Name = "_audioLevelDefinitions";
            this._audioLevelDefinitions.TabStop = false;
            // 
            // DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH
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
            // DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW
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
            // fldFrameSelection
            // 
            this.fldFrameSelection.Controls.Add(this.DSDBM_CALL_QUEUING);
            this.fldFrameSelection.Controls.Add(this.fldDSDBM_CONFIRMED_CHANNEL_SELECTION);
            this.fldFrameSelection.Controls.Add(this.ListOperationWrapAround);
            this.fldFrameSelection.Controls.Add(this.DSDBM_BACK_TO_IDLE_TIMEOUT);
            this.fldFrameSelection.Controls.Add(this.fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING);
            this.fldFrameSelection.Controls.Add(this.cboDSDBM_CONV_DEFAULT_DIALLING);
            this.fldFrameSelection.Controls.Add(this.cboDSDBM_GROUP_SELECTION_TIMEOUT);
            resources.ApplyResources(this.fldFrameSelection, "fldFrameSelection");
            this.fldFrameSelection.Name = "fldFrameSelection";
            this.fldFrameSelection.TabStop = false;
            // 
            // DSDBM_CALL_QUEUING
            // 
            this.DSDBM_CALL_QUEUING.AllowDrop = true;
            this.DSDBM_CALL_QUEUING.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_CALL_QUEUING.Caption = "DSDBM_CALL_QUEUING";
            this.DSDBM_CALL_QUEUING.ID = "DSDBM_CALL_QUEUING";
            this.DSDBM_CALL_QUEUING.LabelWidthFactor = 0.6;
            resources.ApplyResources(this.DSDBM_CALL_QUEUING, "DSDBM_CALL_QUEUING");
            this.DSDBM_CALL_QUEUING.Name = "DSDBM_CALL_QUEUING";
            this.DSDBM_CALL_QUEUING.NavigatorStream = 0;
            // 
            // fldDSDBM_CONFIRMED_CHANNEL_SELECTION
            // 
            this.fldDSDBM_CONFIRMED_CHANNEL_SELECTION.AllowDrop = true;
            this.fldDSDBM_CONFIRMED_CHANNEL_SELECTION.BackColor = System.Drawing.SystemColors.Control;
            this.fldDSDBM_CONFIRMED_CHANNEL_SELECTION.Caption = "DSDBM_CONFIRMED_CHANNEL_SELECTION";
            resources.ApplyResources(this.fldDSDBM_CONFIRMED_CHANNEL_SELECTION, "fldDSDBM_CONFIRMED_CHANNEL_SELECTION");
            this.fldDSDBM_CONFIRMED_CHANNEL_SELECTION.ID = "DSDBM_CONFIRMED_CHANNEL_SELECTION";
            this.fldDSDBM_CONFIRMED_CHANNEL_SELECTION.LabelWidthFactor = 0.6;
            this.fldDSDBM_CONFIRMED_CHANNEL_SELECTION.Name = "fldDSDBM_CONFIRMED_CHANNEL_SELECTION";
            this.fldDSDBM_CONFIRMED_CHANNEL_SELECTION.NavigatorStream = 0;
            this.fldDSDBM_CONFIRMED_CHANNEL_SELECTION.Value = ((short)(0));
            // 
            // ListOperationWrapAround
            // 
            this.ListOperationWrapAround.AllowDrop = true;
            this.ListOperationWrapAround.BackColor = System.Drawing.SystemColors.Control;
            this.ListOperationWrapAround.Caption = "ListOperationWrapAround";
            resources.ApplyResources(this.ListOperationWrapAround, "ListOperationWrapAround");
            this.ListOperationWrapAround.ID = "ListOperationWrapAround";
            this.ListOperationWrapAround.LabelWidthFactor = 0.6;
            this.ListOperationWrapAround.Name = "ListOperationWrapAround";
            this.ListOperationWrapAround.NavigatorStream = 0;
            this.ListOperationWrapAround.Value = ((short)(0));
            // 
            // DSDBM_BACK_TO_IDLE_TIMEOUT
            // 
            this.DSDBM_BACK_TO_IDLE_TIMEOUT.AllowDrop = true;
            this.DSDBM_BACK_TO_IDLE_TIMEOUT.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_BACK_TO_IDLE_TIMEOUT.Caption = "DSDBM_BACK_TO_IDLE_TIMEOUT";
            resources.ApplyResources(this.DSDBM_BACK_TO_IDLE_TIMEOUT, "DSDBM_BACK_TO_IDLE_TIMEOUT");
            this.DSDBM_BACK_TO_IDLE_TIMEOUT.ID = "DSDBM_BACK_TO_IDLE_TIMEOUT";
            this.DSDBM_BACK_TO_IDLE_TIMEOUT.LabelWidthFactor = 0.6;
            this.DSDBM_BACK_TO_IDLE_TIMEOUT.Name = "DSDBM_BACK_TO_IDLE_TIMEOUT";
            this.DSDBM_BACK_TO_IDLE_TIMEOUT.NavigatorStream = 0;
            // 
            // fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING
            // 
            this.fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING.AllowDrop = true;
            this.fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING.BackColor = System.Drawing.SystemColors.Control;
            this.fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING.Caption = "DSDBM_ACROSS_ZONE_CHANNEL_DIALLING";
            resources.ApplyResources(this.fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING, "fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING");
            this.fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING.ID = "DSDBM_ACROSS_ZONE_CHANNEL_DIALLING";
            this.fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING.LabelWidthFactor = 0.6;
            this.fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING.Name = "fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING";
            this.fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING.NavigatorStream = 0;
            this.fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING.Value = ((short)(0));
            // 
            // cboDSDBM_CONV_DEFAULT_DIALLING
            // 
            this.cboDSDBM_CONV_DEFAULT_DIALLING.AllowDrop = true;
            this.cboDSDBM_CONV_DEFAULT_DIALLING.BackColor = System.Drawing.SystemColors.Control;
            this.cboDSDBM_CONV_DEFAULT_DIALLING.Caption = "DSDBM_CONV_DEFAULT_DIALLING";
            resources.ApplyResources(this.cboDSDBM_CONV_DEFAULT_DIALLING, "cboDSDBM_CONV_DEFAULT_DIALLING");
            this.cboDSDBM_CONV_DEFAULT_DIALLING.ID = "DSDBM_CONV_DEFAULT_DIALLING";
            this.cboDSDBM_CONV_DEFAULT_DIALLING.LabelWidthFactor = 0.6;
            this.cboDSDBM_CONV_DEFAULT_DIALLING.Name = "cboDSDBM_CONV_DEFAULT_DIALLING";
            this.cboDSDBM_CONV_DEFAULT_DIALLING.NavigatorStream = 0;
            // 
            // cboDSDBM_GROUP_SELECTION_TIMEOUT
            // 
            this.cboDSDBM_GROUP_SELECTION_TIMEOUT.AllowDrop = true;
            this.cboDSDBM_GROUP_SELECTION_TIMEOUT.BackColor = System.Drawing.SystemColors.Control;
            this.cboDSDBM_GROUP_SELECTION_TIMEOUT.Caption = "DSDBM_GROUP_SELECTION_TIMEOUT";
            resources.ApplyResources(this.cboDSDBM_GROUP_SELECTION_TIMEOUT, "cboDSDBM_GROUP_SELECTION_TIMEOUT");
            this.cboDSDBM_GROUP_SELECTION_TIMEOUT.ID = "DSDBM_GROUP_SELECTION_TIMEOUT";
            this.cboDSDBM_GROUP_SELECTION_TIMEOUT.LabelWidthFactor = 0.6;
            this.cboDSDBM_GROUP_SELECTION_TIMEOUT.Name = "cboDSDBM_GROUP_SELECTION_TIMEOUT";
            this.cboDSDBM_GROUP_SELECTION_TIMEOUT.NavigatorStream = 0;
            // 
            // fldFrame2
            // 
            this.fldFrame2.Controls.Add(this.DSDBM_LISTEN_IN_ENABLED);
            this.fldFrame2.Controls.Add(this.DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED);
            resources.ApplyResources(this.fldFrame2, "fldFrame2");
            this.fldFrame2.Name = "fldFrame2";
            this.fldFrame2.TabStop = false;
            // 
            // DSDBM_LISTEN_IN_ENABLED
            // 
            this.DSDBM_LISTEN_IN_ENABLED.AllowDrop = true;
            this.DSDBM_LISTEN_IN_ENABLED.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_LISTEN_IN_ENABLED.Caption = "DSDBM_LISTEN_IN_ENABLED";
            resources.ApplyResources(this.DSDBM_LISTEN_IN_ENABLED, "DSDBM_LISTEN_IN_ENABLED");
            this.DSDBM_LISTEN_IN_ENABLED.ID = "DSDBM_LISTEN_IN_ENABLED";
            this.DSDBM_LISTEN_IN_ENABLED.LabelWidthFactor = 0.6;
            this.DSDBM_LISTEN_IN_ENABLED.Name = "DSDBM_LISTEN_IN_ENABLED";
            this.DSDBM_LISTEN_IN_ENABLED.NavigatorStream = 0;
            this.DSDBM_LISTEN_IN_ENABLED.Value = ((short)(0));
            // 
            // DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED
            // 
            this.DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED.AllowDrop = true;
            this.DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED.Caption = "DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED";
            resources.ApplyResources(this.DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED, "DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED");
            this.DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED.ID = "DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED";
            this.DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED.LabelWidthFactor = 0.6;
            this.DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED.Name = "DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED";
            this.DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED.NavigatorStream = 0;
            this.DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED.Value = ((short)(0));
            // 
            // fldFrameAudio
            // 
            this.fldFrameAudio.Controls.Add(this.DSDBM_MIC_SENSITIVITY_LEVEL);
            this.fldFrameAudio.Controls.Add(this.fldAudibleIndicatorsLevel);
            this.fldFrameAudio.Controls.Add(this.MinimumTone);
            this.fldFrameAudio.Controls.Add(this.chkT2000MicAttached_t9k);
            this.fldFrameAudio.Controls.Add(this.fldMinimumVolumeLevel);
            this.fldFrameAudio.Controls.Add(this.fldConfidenceTonesLevel);
            this.fldFrameAudio.Controls.Add(this.fldConfidenceTones);
            this.fldFrameAudio.Controls.Add(this.fldAudibleMode);
            resources.ApplyResources(this.fldFrameAudio, "fldFrameAudio");
            this.fldFrameAudio.Name = "fldFrameAudio";
            this.fldFrameAudio.TabStop = false;
            // 
            // DSDBM_MIC_SENSITIVITY_LEVEL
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
            // fldAudibleIndicatorsLevel
            // 
            this.fldAudibleIndicatorsLevel.AllowDrop = true;
            this.fldAudibleIndicatorsLevel.BackColor = System.Drawing.SystemColors.Control;
            this.fldAudibleIndicatorsLevel.Caption = "AudibleIndicatorsLevel";
            resources.ApplyResources(this.fldAudibleIndicatorsLevel, "fldAudibleIndicatorsLevel");
            this.fldAudibleIndicatorsLevel.ID = "AudibleIndicatorsLevel";
            this.fldAudibleIndicatorsLevel.LabelWidthFactor = 0.6;
            this.fldAudibleIndicatorsLevel.Name = "fldAudibleIndicatorsLevel";
            this.fldAudibleIndicatorsLevel.NavigatorStream = 0;
            // 
            // MinimumTone
            // 
            this.MinimumTone.BackColor = System.Drawing.SystemColors.Control;
            this.MinimumTone.Caption = "MinimumTone";
            resources.ApplyResources(this.MinimumTone, "MinimumTone");
            this.MinimumTone.ID = "MinimumTone";
            this.MinimumTone.LabelWidthFactor = 0.6;
            this.MinimumTone.Name = "MinimumTone";
            this.MinimumTone.NavigatorStream = 0;
            this.MinimumTone.ReadOnly = false;
            // 
            // chkT2000MicAttached_t9k
            // 
            this.chkT2000MicAttached_t9k.AllowDrop = true;
            this.chkT2000MicAttached_t9k.BackColor = System.Drawing.SystemColors.Control;
            this.chkT2000MicAttached_t9k.Caption = "T2000MicAttached_t9k";
            resources.ApplyResources(this.chkT2000MicAttached_t9k, "chkT2000MicAttached_t9k");
            this.chkT2000MicAttached_t9k.ID = "T2000MicAttached_t9k";
            this.chkT2000MicAttached_t9k.LabelWidthFactor = 0.6;
            this.chkT2000MicAttached_t9k.Name = "chkT2000MicAttached_t9k";
            this.chkT2000MicAttached_t9k.NavigatorStream = 0;
            this.chkT2000MicAttached_t9k.Value = ((short)(0));
            // 
            // fldMinimumVolumeLevel
            // 
            this.fldMinimumVolumeLevel.BackColor = System.Drawing.SystemColors.Control;
            this.fldMinimumVolumeLevel.Caption = "MinimumVolumeLevel";
            resources.ApplyResources(this.fldMinimumVolumeLevel, "fldMinimumVolumeLevel");
            this.fldMinimumVolumeLevel.ID = "MinimumVolumeLevel";
            this.fldMinimumVolumeLevel.LabelWidthFactor = 0.6;
            this.fldMinimumVolumeLevel.Name = "fldMinimumVolumeLevel";
            this.fldMinimumVolumeLevel.NavigatorStream = 0;
            this.fldMinimumVolumeLevel.ReadOnly = false;
            // 
            // fldConfidenceTonesLevel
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
            // fldConfidenceTones
            // 
            this.fldConfidenceTones.AllowDrop = true;
            this.fldConfidenceTones.BackColor = System.Drawing.SystemColors.Control;
            this.fldConfidenceTones.Caption = "ConfidenceTones";
            resources.ApplyResources(this.fldConfidenceTones, "fldConfidenceTones");
            this.fldConfidenceTones.ID = "ConfidenceTones";
            this.fldConfidenceTones.LabelWidthFactor = 0.6;
            this.fldConfidenceTones.Name = "fldConfidenceTones";
            this.fldConfidenceTones.NavigatorStream = 0;
            this.fldConfidenceTones.Value = ((short)(0));
            // 
            // fldAudibleMode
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
            // fldFrame1
            // 
            this.fldFrame1.Controls.Add(this.DSDBM_MANUAL_RESPONSE_ALERT_TIMER);
            resources.ApplyResources(this.fldFrame1, "fldFrame1");
            this.fldFrame1.Name = "fldFrame1";
            this.fldFrame1.TabStop = false;
            // 
            // DSDBM_MANUAL_RESPONSE_ALERT_TIMER
            // 
            this.DSDBM_MANUAL_RESPONSE_ALERT_TIMER.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MANUAL_RESPONSE_ALERT_TIMER.Caption = "DSDBM_MANUAL_RESPONSE_ALERT_TIMER";
            resources.ApplyResources(this.DSDBM_MANUAL_RESPONSE_ALERT_TIMER, "DSDBM_MANUAL_RESPONSE_ALERT_TIMER");
            this.DSDBM_MANUAL_RESPONSE_ALERT_TIMER.ID = "DSDBM_MANUAL_RESPONSE_ALERT_TIMER";
            this.DSDBM_MANUAL_RESPONSE_ALERT_TIMER.LabelWidthFactor = 0.6;
            this.DSDBM_MANUAL_RESPONSE_ALERT_TIMER.Name = "DSDBM_MANUAL_RESPONSE_ALERT_TIMER";
            this.DSDBM_MANUAL_RESPONSE_ALERT_TIMER.NavigatorStream = 0;
            this.DSDBM_MANUAL_RESPONSE_ALERT_TIMER.ReadOnly = false;
            // 
            // TabControl
            // 
            resources.ApplyResources(this.TabControl, "TabControl");
            this.TabControl.Controls.Add(this._tabGeneral);
            this.TabControl.Controls.Add(this._tabDisplay);
            this.TabControl.Controls.Add(this._tabGps);
            this.TabControl.Controls.Add(this._tabRenameZoneLabels);
            this.TabControl.Controls.Add(this._tabRenameRepeaterLabels);
            this.TabControl.Controls.Add(this._tabVoiceAnnunciation);
            this.TabControl.Controls.Add(this._tabPersistentState);
            this.TabControl.Multiline = true;
            this.TabControl.Name = "TabControl";
            this.TabControl.SelectedIndex = 0;
            this.TabControl.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight;
            // 
            // _tabGps
            // 
            this._tabGps.BackColor = System.Drawing.SystemColors.Control;
            this._tabGps.Controls.Add(this.GpsUIOptions1);
            resources.ApplyResources(this._tabGps, "_tabGps");
            this._tabGps.Name = "_tabGps";
            // 
            // GpsUIOptions1
            // 
            resources.ApplyResources(this.GpsUIOptions1, "GpsUIOptions1");
            this.GpsUIOptions1.Name = "GpsUIOptions1";
            // 
            // _tabRenameRepeaterLabels
            // 
            this._tabRenameRepeaterLabels.BackColor = System.Drawing.SystemColors.Control;
            this._tabRenameRepeaterLabels.Controls.Add(this.PortableRepeaterRenaming1);
            resources.ApplyResources(this._tabRenameRepeaterLabels, "_tabRenameRepeaterLabels");
            this._tabRenameRepeaterLabels.Name = "_tabRenameRepeaterLabels";
            // 
            // PortableRepeaterRenaming1
            // 
            resources.ApplyResources(this.PortableRepeaterRenaming1, "PortableRepeaterRenaming1");
            this.PortableRepeaterRenaming1.Name = "PortableRepeaterRenaming1";
            // 
            // _tabVoiceAnnunciation
            // 
            this._tabVoiceAnnunciation.BackColor = System.Drawing.SystemColors.Control;
            this._tabVoiceAnnunciation.Controls.Add(this.VoiceAnnunciationUIPreferences1);
            resources.ApplyResources(this._tabVoiceAnnunciation, "_tabVoiceAnnunciation");
            this._tabVoiceAnnunciation.Name = "_tabVoiceAnnunciation";
            // 
            // VoiceAnnunciationUIPreferences1
            // 
            resources.ApplyResources(this.VoiceAnnunciationUIPreferences1, "VoiceAnnunciationUIPreferences1");
            this.VoiceAnnunciationUIPreferences1.Name = "VoiceAnnunciationUIPreferences1";
            // 
            // _tabPersistentState
            // 
            this._tabPersistentState.BackColor = System.Drawing.SystemColors.Control;
            this._tabPersistentState.Controls.Add(this._missedCallIndicationFrame);
            this._tabPersistentState.Controls.Add(this._lastOverRepeatFrame);
            resources.ApplyResources(this._tabPersistentState, "_tabPersistentState");
            this._tabPersistentState.Name = "_tabPersistentState";
            // 
            // _missedCallIndicationFrame
            // 
            this._missedCallIndicationFrame.Controls.Add(this.DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE);
            this._missedCallIndicationFrame.Controls.Add(this.DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE);
            resources.ApplyResources(this._missedCallIndicationFrame, "_missedCallIndicationFrame");
            this._missedCallIndicationFrame.Name = "_missedCallIndicationFrame";
            this._missedCallIndicationFrame.TabStop = false;
            // 
            // DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE
            // 
            this.DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE.AllowDrop = true;
            this.DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE.Caption = "DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE";
            resources.ApplyResources(this.DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE, "DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE");
            this.DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE.ID = "DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE";
            this.DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE.LabelWidthFactor = 0.85;
            this.DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE.Name = "DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE";
            this.DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE.NavigatorStream = 0;
            this.DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE.Value = ((short)(0));
            // 
            // DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE
            // 
            this.DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE.AllowDrop = true;
            this.DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE.Caption = "DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE";
            resources.ApplyResources(this.DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE, "DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE");
            this.DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE.ID = "DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE";
            this.DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE.LabelWidthFactor = 0.85;
            this.DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE.Name = "DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE";
            this.DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE.NavigatorStream = 0;
            this.DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE.Value = ((short)(0));
            // 
            // _lastOverRepeatFrame
            // 
            this._lastOverRepeatFrame.Controls.Add(this.DSDBM_LAST_OVER_REPEAT_PERSIST_STATE);
            this._lastOverRepeatFrame.Controls.Add(this.DSDBM_LAST_OVER_REPEAT_INITIAL_STATE);
            resources.ApplyResources(this._lastOverRepeatFrame, "_lastOverRepeatFrame");
            this._lastOverRepeatFrame.Name = "_lastOverRepeatFrame";
            this._lastOverRepeatFrame.TabStop = false;
            // 
            // DSDBM_LAST_OVER_REPEAT_PERSIST_STATE
            // 
            this.DSDBM_LAST_OVER_REPEAT_PERSIST_STATE.AllowDrop = true;
            this.DSDBM_LAST_OVER_REPEAT_PERSIST_STATE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_LAST_OVER_REPEAT_PERSIST_STATE.Caption = "DSDBM_LAST_OVER_REPEAT_PERSIST_STATE";
            resources.ApplyResources(this.DSDBM_LAST_OVER_REPEAT_PERSIST_STATE, "DSDBM_LAST_OVER_REPEAT_PERSIST_STATE");
            this.DSDBM_LAST_OVER_REPEAT_PERSIST_STATE.ID = "DSDBM_LAST_OVER_REPEAT_PERSIST_STATE";
            this.DSDBM_LAST_OVER_REPEAT_PERSIST_STATE.LabelWidthFactor = 0.85;
            this.DSDBM_LAST_OVER_REPEAT_PERSIST_STATE.Name = "DSDBM_LAST_OVER_REPEAT_PERSIST_STATE";
            this.DSDBM_LAST_OVER_REPEAT_PERSIST_STATE.NavigatorStream = 0;
            this.DSDBM_LAST_OVER_REPEAT_PERSIST_STATE.Value = ((short)(0));
            // 
            // DSDBM_LAST_OVER_REPEAT_INITIAL_STATE
            // 
            this.DSDBM_LAST_OVER_REPEAT_INITIAL_STATE.AllowDrop = true;
            this.DSDBM_LAST_OVER_REPEAT_INITIAL_STATE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_LAST_OVER_REPEAT_INITIAL_STATE.Caption = "DSDBM_LAST_OVER_REPEAT_INITIAL_STATE";
            resources.ApplyResources(this.DSDBM_LAST_OVER_REPEAT_INITIAL_STATE, "DSDBM_LAST_OVER_REPEAT_INITIAL_STATE");
            this.DSDBM_LAST_OVER_REPEAT_INITIAL_STATE.ID = "DSDBM_LAST_OVER_REPEAT_INITIAL_STATE";
            this.DSDBM_LAST_OVER_REPEAT_INITIAL_STATE.LabelWidthFactor = 0.85;
            this.DSDBM_LAST_OVER_REPEAT_INITIAL_STATE.Name = "DSDBM_LAST_OVER_REPEAT_INITIAL_STATE";
            this.DSDBM_LAST_OVER_REPEAT_INITIAL_STATE.NavigatorStream = 0;
            this.DSDBM_LAST_OVER_REPEAT_INITIAL_STATE.Value = ((short)(0));
            // 
            // usrctlUIPreferencesAPCO9400Portable
            // 
            this.Controls.Add(this.TabControl);
            this.Name = "usrctlUIPreferencesAPCO9400Portable";
            resources.ApplyResources(this, "$this");
            this.Load += new System.EventHandler(this.usrctlUIPreferencesAPCO9400Portable_Load);
            this.Controls.SetChildIndex(this.TabControl, 0);
            this._tabRenameZoneLabels.ResumeLayout(false);
            this.fraRenameZone.ResumeLayout(false);
            this._tabDisplay.ResumeLayout(false);
            this._grouptimeDate.ResumeLayout(false);
            this._groupClock.ResumeLayout(false);
            this.fraDefaultDisplay.ResumeLayout(false);
            this.fldFrameIndicators.ResumeLayout(false);
            this._tabGeneral.ResumeLayout(false);
            this._audioLevelDefinitions.ResumeLayout(false);
            this.fldFrameSelection.ResumeLayout(false);
            this.fldFrame2.ResumeLayout(false);
            this.fldFrameAudio.ResumeLayout(false);
            this.fldFrame1.ResumeLayout(false);
            this.TabControl.ResumeLayout(false);
            this._tabGps.ResumeLayout(false);
            this._tabRenameRepeaterLabels.ResumeLayout(false);
            this._tabVoiceAnnunciation.ResumeLayout(false);
            this._tabPersistentState.ResumeLayout(false);
            this._missedCallIndicationFrame.ResumeLayout(false);
            this._lastOverRepeatFrame.ResumeLayout(false);
            this.ResumeLayout(false);

		}
		#endregion
	}
}
