/*
 * Builds a radio user-interface preferences panel as a multiline tab control with eight pages:
 * general audio and selection, display and indicators, GPS, custom strings, zone and repeater
 * label renaming, voice annunciation, and persistent state. The constructor runs
 * InitializeComponent, which creates every field, nests the fields in frames and tab pages,
 * applies localized layout from the resource manager, and subscribes the Load handler. Each field
 * carries an ID string that does not always match its control name. On load, the persistent-state
 * page is dropped unless the build is flagged as alpha.
 */
namespace UI {
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlUIPreferencesTriModePortable : UI.XPAUserControlBase {
        /// <summary>
        /// InitializeComponent here never assigns this container, so it stays null and Dispose
        /// skips it.
        /// </summary>
        private System.ComponentModel.IContainer components;
        
        /// <summary>
        /// Subscribed at the end of InitializeComponent, so the page set is settled before the
        /// control is first shown.
        /// </summary>
        private void usrctlUIPreferencesTriModePortable_Load(object sender, System.EventArgs e) {
            if (!Transformer.Branding.IsAlphaBuild) {
                // The page is only detached from the tab strip. The field still holds it and its
                // two frames of checkboxes, but they are no longer displayed.
                TabControl.TabPages.Remove(_tabPagePersistantState);
            }
        }
        [System.Diagnostics.DebuggerNonUserCode()]
        public usrctlUIPreferencesTriModePortable()  {
            // Must run before Load, because the Load handler relies on _tabPagePersistantState
            // already existing.
            this.InitializeComponent();
        }
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing) {
            try {
                // When disposing is false, the call comes from finalization, where other managed
                // objects must not be touched.
                if ((disposing && (this.components != null))) {
                    this.components.Dispose();
                }
            }
            finally {
                // The finally block makes base disposal run even if disposing the container
                // throws.
                base.Dispose(disposing);
            }
        }
        /// <summary>
        /// Only the constructor calls this. It suspends layout on every container, sets each
        /// control's properties and resources, and adds the pages in tab order with index 0
        /// selected. It then resumes layout with false, so no intermediate layout pass runs.
        /// </summary>
        [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent() {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlUIPreferencesTriModePortable));
            this._tabPageRenameZoneLabels = new System.Windows.Forms.TabPage();
            this.fraRenameZone = new fldFrame();
            this.DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL = new fldTextField();
            this.DSDBM_CUSTOM_ZONES_LSK_LABEL = new fldTextField();
            this.DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL = new fldTextField();
            this.DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL = new fldTextField();
            this.DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL = new fldTextField();
            this.DSDBM_CUSTOM_ZONES_MENU_LABEL = new fldTextField();
            this._tabPageDisplay = new System.Windows.Forms.TabPage();
            this._groupTimeDate = new System.Windows.Forms.GroupBox();
            this._timeZoneDisplayGrid = new fldGridField();
            this.DSDBM_DATE_FORMAT = new fldComboField();
            this.fldDsdbmTimeFormat = new fldComboField();
            this._lastDialledCallFrame = new fldFrame();
            this.DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME = new fldTextField();
            this.DSDBM_DISPLAY_LAST_DIALLED_CALL = new fldComboField();
            this.DSDBM_LAST_DIALLED_CALL_DISPLAY_TIME = new fldTextField();
            this.GroupBox1 = new System.Windows.Forms.GroupBox();
            this.fldDsdbmClockEnabled = new fldCheckboxField();
            this.fraDefaultDisplay = new fldFrame();
            this.fldDSDBM_BACKLIGHT_FOR_RX_VOICE = new fldCheckboxField();
            this.fldBacklightMode = new fldComboField();
            this.fldBacklightDuration = new fldTextField();
            this.fldTextField1 = new fldTextField();
            this.fldFrameIndicators = new fldFrame();
            this.DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE = new fldCheckboxField();
            this.FldCheckboxField3 = new fldCheckboxField();
            this.fldCheckboxField1 = new fldCheckboxField();
            this.chkDSDBM_CHANNEL_FREED_INDIC = new fldCheckboxField();
            this.chkConvRSSIDisplayInIdle = new fldCheckboxField();
            this.chkConvZoneDisplayInIdle = new fldCheckboxField();
            this.chkConvZoneLabelDisplayInIdle = new fldCheckboxField();
            this.DSDBM_VOTING_INDICATION_VISIBLE = new fldCheckboxField();
            this._tabPageGeneral = new System.Windows.Forms.TabPage();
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
            this.DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF = new fldTextField();
            this.DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL = new fldTextField();
            this.DSDBM_HUSHED_VOLUME_DIFFERENCE = new fldTextField();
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
            this._tabPageGps = new System.Windows.Forms.TabPage();
            this.GroupBox2 = new System.Windows.Forms.GroupBox();
            this.DSDBM_GPS_MAX_TERMINALS_OF_INTEREST = new fldTextField();
            this.GpsUIOptions1 = new UI.GpsUIOptions();
            this._tabPageCustomStrings = new System.Windows.Forms.TabPage();
            this.UsrctlCustomStrings1 = new usrctlCustomStrings();
            this._tabPageRenameRepeaterLabels = new System.Windows.Forms.TabPage();
            this.PortableRepeaterRenaming1 = new PortableRepeaterRenaming();
            this._tabPageVoiceAnnunciation = new System.Windows.Forms.TabPage();
            this.VoiceAnnunciationUIPreferences1 = new UI.VoiceAnnunciationUIPreferences();
            this._tabPagePersistantState = new System.Windows.Forms.TabPage();
            this.MissedCallIndicationFrame = new fldFrame();
            this.DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE = new fldCheckboxField();
            this.DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE = new fldCheckboxField();
            this.FldFrame5 = new fldFrame();
            this.DSDBM_LAST_OVER_REPEAT_PERSIST_STATE = new fldCheckboxField();
            this.DSDBM_LAST_OVER_REPEAT_INITIAL_STATE = new fldCheckboxField();
            this._tabPageRenameZoneLabels.SuspendLayout();
            this.fraRenameZone.SuspendLayout();
            this._tabPageDisplay.SuspendLayout();
            this._groupTimeDate.SuspendLayout();
            this._lastDialledCallFrame.SuspendLayout();
            this.GroupBox1.SuspendLayout();
            this.fraDefaultDisplay.SuspendLayout();
            this.fldFrameIndicators.SuspendLayout();
            this._tabPageGeneral.SuspendLayout();
            this._audioLevelDefinitions.SuspendLayout();
            this.fldFrameSelection.SuspendLayout();
            this.fldFrame2.SuspendLayout();
            this.fldFrameAudio.SuspendLayout();
            this.fldFrame1.SuspendLayout();
            this.TabControl.SuspendLayout();
            this._tabPageGps.SuspendLayout();
            this.GroupBox2.SuspendLayout();
            this._tabPageCustomStrings.SuspendLayout();
            this._tabPageRenameRepeaterLabels.SuspendLayout();
            this._tabPageVoiceAnnunciation.SuspendLayout();
            this._tabPagePersistantState.SuspendLayout();
            this.MissedCallIndicationFrame.SuspendLayout();
            this.FldFrame5.SuspendLayout();
            this.SuspendLayout();
            // 
            // _tabPageRenameZoneLabels
            // 
            this._tabPageRenameZoneLabels.BackColor = System.Drawing.SystemColors.Control;
            this._tabPageRenameZoneLabels.Controls.Add(this.fraRenameZone);
            resources.ApplyResources(this._tabPageRenameZoneLabels, "_tabPageRenameZoneLabels");
            this._tabPageRenameZoneLabels.Name = "_tabPageRenameZoneLabels";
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
            // _tabPageDisplay
            // 
            this._tabPageDisplay.BackColor = System.Drawing.SystemColors.Control;
            this._tabPageDisplay.Controls.Add(this._groupTimeDate);
            this._tabPageDisplay.Controls.Add(this._lastDialledCallFrame);
            this._tabPageDisplay.Controls.Add(this.GroupBox1);
            this._tabPageDisplay.Controls.Add(this.fraDefaultDisplay);
            this._tabPageDisplay.Controls.Add(this.fldFrameIndicators);
            resources.ApplyResources(this._tabPageDisplay, "_tabPageDisplay");
            this._tabPageDisplay.Name = "_tabPageDisplay";
            // 
            // _groupTimeDate
            // 
            resources.ApplyResources(this._groupTimeDate, "_groupTimeDate");
            this._groupTimeDate.Controls.Add(this._timeZoneDisplayGrid);
            this._groupTimeDate.Controls.Add(this.DSDBM_DATE_FORMAT);
            this._groupTimeDate.Controls.Add(this.fldDsdbmTimeFormat);
            this._groupTimeDate.Name = "_groupTimeDate";
            this._groupTimeDate.TabStop = false;
            // 
            // _timeZoneDisplayGrid
            // 
            this._timeZoneDisplayGrid.AllowUserToDeleteRows = true;
            resources.ApplyResources(this._timeZoneDisplayGrid, "_timeZoneDisplayGrid");
            this._timeZoneDisplayGrid.BackColor = System.Drawing.SystemColors.Control;
            this._timeZoneDisplayGrid.ButtonAdd = true;
            this._timeZoneDisplayGrid.ButtonDelete = true;
            this._timeZoneDisplayGrid.ButtonRepeat = false;
            this._timeZoneDisplayGrid.CanReorderRows = true;
            this._timeZoneDisplayGrid.Fields = ("|DSDBM_TIME_ZONE_LABEL|0|Text|0|1" + (char)(13)
                        + ((char)(10) + "|DSDBM_TIME_ZONE_UTC_OFFSET_VIRTUAL|0|Text|0|1"));
            this._timeZoneDisplayGrid.ID = "TimeZoneDisplay";
            this._timeZoneDisplayGrid.Name = "_timeZoneDisplayGrid";
            this._timeZoneDisplayGrid.Sortable = false;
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
            // _lastDialledCallFrame
            // 
            this._lastDialledCallFrame.Controls.Add(this.DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME);
            this._lastDialledCallFrame.Controls.Add(this.DSDBM_DISPLAY_LAST_DIALLED_CALL);
            this._lastDialledCallFrame.Controls.Add(this.DSDBM_LAST_DIALLED_CALL_DISPLAY_TIME);
            resources.ApplyResources(this._lastDialledCallFrame, "_lastDialledCallFrame");
            this._lastDialledCallFrame.Name = "_lastDialledCallFrame";
            this._lastDialledCallFrame.TabStop = false;
            // 
            // DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME
            // 
            this.DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME.Caption = "DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME";
            resources.ApplyResources(this.DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME, "DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME");
            this.DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME.ID = "DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME";
            this.DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME.LabelWidthFactor = 0.55;
            this.DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME.Name = "DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME";
            this.DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME.NavigatorStream = 0;
            this.DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME.ReadOnly = false;
            // 
            // DSDBM_DISPLAY_LAST_DIALLED_CALL
            // 
            this.DSDBM_DISPLAY_LAST_DIALLED_CALL.AllowDrop = true;
            this.DSDBM_DISPLAY_LAST_DIALLED_CALL.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_DISPLAY_LAST_DIALLED_CALL.Caption = "DSDBM_DISPLAY_LAST_DIALLED_CALL";
            resources.ApplyResources(this.DSDBM_DISPLAY_LAST_DIALLED_CALL, "DSDBM_DISPLAY_LAST_DIALLED_CALL");
            this.DSDBM_DISPLAY_LAST_DIALLED_CALL.ID = "DSDBM_DISPLAY_LAST_DIALLED_CALL";
            this.DSDBM_DISPLAY_LAST_DIALLED_CALL.LabelWidthFactor = 0.55;
            this.DSDBM_DISPLAY_LAST_DIALLED_CALL.Name = "DSDBM_DISPLAY_LAST_DIALLED_CALL";
            this.DSDBM_DISPLAY_LAST_DIALLED_CALL.NavigatorStream = 0;
            // 
            // DSDBM_LAST_DIALLED_CALL_DISPLAY_TIME
            // 
            this.DSDBM_LAST_DIALLED_CALL_DISPLAY_TIME.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_LAST_DIALLED_CALL_DISPLAY_TIME.Caption = "DSDBM_LAST_DIALLED_CALL_DISPLAY_TIME";
            resources.ApplyResources(this.DSDBM_LAST_DIALLED_CALL_DISPLAY_TIME, "DSDBM_LAST_DIALLED_CALL_DISPLAY_TIME");
            this.DSDBM_LAST_DIALLED_CALL_DISPLAY_TIME.ID = "DSDBM_LAST_DIALLED_CALL_DISPLAY_TIME";
            this.DSDBM_LAST_DIALLED_CALL_DISPLAY_TIME.LabelWidthFactor = 0.55;
            this.DSDBM_LAST_DIALLED_CALL_DISPLAY_TIME.Name = "DSDBM_LAST_DIALLED_CALL_DISPLAY_TIME";
            this.DSDBM_LAST_DIALLED_CALL_DISPLAY_TIME.NavigatorStream = 0;
            this.DSDBM_LAST_DIALLED_CALL_DISPLAY_TIME.ReadOnly = false;
            // 
            // GroupBox1
            // 
            this.GroupBox1.Controls.Add(this.fldDsdbmClockEnabled);
            resources.ApplyResources(this.GroupBox1, "GroupBox1");
            this.GroupBox1.Name = "GroupBox1";
            this.GroupBox1.TabStop = false;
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
            this.fldDsdbmClockEnabled.Value = System.Convert.ToInt16(0);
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
            this.fldDSDBM_BACKLIGHT_FOR_RX_VOICE.Value = System.Convert.ToInt16(0);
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
            this.fldFrameIndicators.Controls.Add(this.FldCheckboxField3);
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
            this.DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE.Value = System.Convert.ToInt16(0);
            // 
            // FldCheckboxField3
            // 
            this.FldCheckboxField3.AllowDrop = true;
            this.FldCheckboxField3.BackColor = System.Drawing.SystemColors.Control;
            this.FldCheckboxField3.Caption = "DSDBM_SHOW_HARDWARE_WARNINGS_ONLY_ONCE";
            resources.ApplyResources(this.FldCheckboxField3, "FldCheckboxField3");
            this.FldCheckboxField3.ID = "DSDBM_SHOW_HARDWARE_WARNINGS_ONLY_ONCE";
            this.FldCheckboxField3.LabelWidthFactor = 0.85;
            this.FldCheckboxField3.Name = "FldCheckboxField3";
            this.FldCheckboxField3.NavigatorStream = 0;
            this.FldCheckboxField3.Value = System.Convert.ToInt16(0);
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
            this.fldCheckboxField1.Value = System.Convert.ToInt16(0);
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
            this.chkDSDBM_CHANNEL_FREED_INDIC.Value = System.Convert.ToInt16(0);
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
            this.chkConvRSSIDisplayInIdle.Value = System.Convert.ToInt16(0);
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
            this.chkConvZoneDisplayInIdle.Value = System.Convert.ToInt16(0);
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
            this.chkConvZoneLabelDisplayInIdle.Value = System.Convert.ToInt16(0);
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
            this.DSDBM_VOTING_INDICATION_VISIBLE.Value = System.Convert.ToInt16(0);
            // 
            // _tabPageGeneral
            // 
            this._tabPageGeneral.BackColor = System.Drawing.SystemColors.Control;
            this._tabPageGeneral.Controls.Add(this._audioLevelDefinitions);
            this._tabPageGeneral.Controls.Add(this.fldFrameSelection);
            this._tabPageGeneral.Controls.Add(this.fldFrame2);
            this._tabPageGeneral.Controls.Add(this.fldFrameAudio);
            this._tabPageGeneral.Controls.Add(this.fldFrame1);
            resources.ApplyResources(this._tabPageGeneral, "_tabPageGeneral");
            this._tabPageGeneral.Name = "_tabPageGeneral";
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
            this.DSDBM_CALL_QUEUING.LabelWidthFactor = 0.55;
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
            this.fldDSDBM_CONFIRMED_CHANNEL_SELECTION.LabelWidthFactor = 0.55;
            this.fldDSDBM_CONFIRMED_CHANNEL_SELECTION.Name = "fldDSDBM_CONFIRMED_CHANNEL_SELECTION";
            this.fldDSDBM_CONFIRMED_CHANNEL_SELECTION.NavigatorStream = 0;
            this.fldDSDBM_CONFIRMED_CHANNEL_SELECTION.Value = System.Convert.ToInt16(0);
            // 
            // ListOperationWrapAround
            // 
            this.ListOperationWrapAround.AllowDrop = true;
            this.ListOperationWrapAround.BackColor = System.Drawing.SystemColors.Control;
            this.ListOperationWrapAround.Caption = "ListOperationWrapAround";
            resources.ApplyResources(this.ListOperationWrapAround, "ListOperationWrapAround");
            this.ListOperationWrapAround.ID = "ListOperationWrapAround";
            this.ListOperationWrapAround.LabelWidthFactor = 0.55;
            this.ListOperationWrapAround.Name = "ListOperationWrapAround";
            this.ListOperationWrapAround.NavigatorStream = 0;
            this.ListOperationWrapAround.Value = System.Convert.ToInt16(0);
            // 
            // DSDBM_BACK_TO_IDLE_TIMEOUT
            // 
            this.DSDBM_BACK_TO_IDLE_TIMEOUT.AllowDrop = true;
            this.DSDBM_BACK_TO_IDLE_TIMEOUT.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_BACK_TO_IDLE_TIMEOUT.Caption = "DSDBM_BACK_TO_IDLE_TIMEOUT";
            resources.ApplyResources(this.DSDBM_BACK_TO_IDLE_TIMEOUT, "DSDBM_BACK_TO_IDLE_TIMEOUT");
            this.DSDBM_BACK_TO_IDLE_TIMEOUT.ID = "DSDBM_BACK_TO_IDLE_TIMEOUT";
            this.DSDBM_BACK_TO_IDLE_TIMEOUT.LabelWidthFactor = 0.55;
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
            this.fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING.LabelWidthFactor = 0.55;
            this.fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING.Name = "fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING";
            this.fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING.NavigatorStream = 0;
            this.fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING.Value = System.Convert.ToInt16(0);
            // 
            // cboDSDBM_CONV_DEFAULT_DIALLING
            // 
            this.cboDSDBM_CONV_DEFAULT_DIALLING.AllowDrop = true;
            this.cboDSDBM_CONV_DEFAULT_DIALLING.BackColor = System.Drawing.SystemColors.Control;
            this.cboDSDBM_CONV_DEFAULT_DIALLING.Caption = "DSDBM_CONV_DEFAULT_DIALLING";
            resources.ApplyResources(this.cboDSDBM_CONV_DEFAULT_DIALLING, "cboDSDBM_CONV_DEFAULT_DIALLING");
            this.cboDSDBM_CONV_DEFAULT_DIALLING.ID = "DSDBM_CONV_DEFAULT_DIALLING";
            this.cboDSDBM_CONV_DEFAULT_DIALLING.LabelWidthFactor = 0.55;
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
            this.cboDSDBM_GROUP_SELECTION_TIMEOUT.LabelWidthFactor = 0.55;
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
            this.DSDBM_LISTEN_IN_ENABLED.LabelWidthFactor = 0.65;
            this.DSDBM_LISTEN_IN_ENABLED.Name = "DSDBM_LISTEN_IN_ENABLED";
            this.DSDBM_LISTEN_IN_ENABLED.NavigatorStream = 0;
            this.DSDBM_LISTEN_IN_ENABLED.Value = System.Convert.ToInt16(0);
            // 
            // DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED
            // 
            this.DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED.AllowDrop = true;
            this.DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED.Caption = "DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED";
            resources.ApplyResources(this.DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED, "DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED");
            this.DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED.ID = "DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED";
            this.DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED.LabelWidthFactor = 0.65;
            this.DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED.Name = "DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED";
            this.DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED.NavigatorStream = 0;
            this.DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED.Value = System.Convert.ToInt16(0);
            // 
            // fldFrameAudio
            // 
            this.fldFrameAudio.Controls.Add(this.DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF);
            this.fldFrameAudio.Controls.Add(this.DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL);
            this.fldFrameAudio.Controls.Add(this.DSDBM_HUSHED_VOLUME_DIFFERENCE);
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
            // DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF
            // 
            this.DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF.Caption = "DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF";
            resources.ApplyResources(this.DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF, "DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF");
            this.DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF.ID = "DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF";
            this.DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF.LabelWidthFactor = 0.6;
            this.DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF.Name = "DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF";
            this.DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF.NavigatorStream = 0;
            this.DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF.ReadOnly = false;
            // 
            // DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL
            // 
            this.DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL.Caption = "DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL";
            resources.ApplyResources(this.DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL, "DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL");
            this.DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL.ID = "DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL";
            this.DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL.LabelWidthFactor = 0.6;
            this.DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL.Name = "DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL";
            this.DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL.NavigatorStream = 0;
            this.DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL.ReadOnly = false;
            // 
            // DSDBM_HUSHED_VOLUME_DIFFERENCE
            // 
            this.DSDBM_HUSHED_VOLUME_DIFFERENCE.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_HUSHED_VOLUME_DIFFERENCE.Caption = "DSDBM_HUSHED_VOLUME_DIFFERENCE";
            resources.ApplyResources(this.DSDBM_HUSHED_VOLUME_DIFFERENCE, "DSDBM_HUSHED_VOLUME_DIFFERENCE");
            this.DSDBM_HUSHED_VOLUME_DIFFERENCE.ID = "DSDBM_HUSHED_VOLUME_DIFFERENCE";
            this.DSDBM_HUSHED_VOLUME_DIFFERENCE.LabelWidthFactor = 0.6;
            this.DSDBM_HUSHED_VOLUME_DIFFERENCE.Name = "DSDBM_HUSHED_VOLUME_DIFFERENCE";
            this.DSDBM_HUSHED_VOLUME_DIFFERENCE.NavigatorStream = 0;
            this.DSDBM_HUSHED_VOLUME_DIFFERENCE.ReadOnly = false;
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
            this.chkT2000MicAttached_t9k.Value = System.Convert.ToInt16(0);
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
            this.fldConfidenceTones.Value = System.Convert.ToInt16(0);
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
            this.DSDBM_MANUAL_RESPONSE_ALERT_TIMER.LabelWidthFactor = 0.55;
            this.DSDBM_MANUAL_RESPONSE_ALERT_TIMER.Name = "DSDBM_MANUAL_RESPONSE_ALERT_TIMER";
            this.DSDBM_MANUAL_RESPONSE_ALERT_TIMER.NavigatorStream = 0;
            this.DSDBM_MANUAL_RESPONSE_ALERT_TIMER.ReadOnly = false;
            // 
            // TabControl
            // 
            resources.ApplyResources(this.TabControl, "TabControl");
            this.TabControl.Controls.Add(this._tabPageGeneral);
            this.TabControl.Controls.Add(this._tabPageDisplay);
            this.TabControl.Controls.Add(this._tabPageGps);
            this.TabControl.Controls.Add(this._tabPageCustomStrings);
            this.TabControl.Controls.Add(this._tabPageRenameZoneLabels);
            this.TabControl.Controls.Add(this._tabPageRenameRepeaterLabels);
            this.TabControl.Controls.Add(this._tabPageVoiceAnnunciation);
            this.TabControl.Controls.Add(this._tabPagePersistantState);
            this.TabControl.Multiline = true;
            this.TabControl.Name = "TabControl";
            this.TabControl.SelectedIndex = 0;
            this.TabControl.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight;
            // 
            // _tabPageGps
            // 
            this._tabPageGps.BackColor = System.Drawing.SystemColors.Control;
            this._tabPageGps.Controls.Add(this.GroupBox2);
            this._tabPageGps.Controls.Add(this.GpsUIOptions1);
            resources.ApplyResources(this._tabPageGps, "_tabPageGps");
            this._tabPageGps.Name = "_tabPageGps";
            // 
            // GroupBox2
            // 
            resources.ApplyResources(this.GroupBox2, "GroupBox2");
            this.GroupBox2.Controls.Add(this.DSDBM_GPS_MAX_TERMINALS_OF_INTEREST);
            this.GroupBox2.Name = "GroupBox2";
            this.GroupBox2.TabStop = false;
            // 
            // DSDBM_GPS_MAX_TERMINALS_OF_INTEREST
            // 
            this.DSDBM_GPS_MAX_TERMINALS_OF_INTEREST.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_GPS_MAX_TERMINALS_OF_INTEREST.Caption = "DSDBM_GPS_MAX_TERMINALS_OF_INTEREST";
            resources.ApplyResources(this.DSDBM_GPS_MAX_TERMINALS_OF_INTEREST, "DSDBM_GPS_MAX_TERMINALS_OF_INTEREST");
            this.DSDBM_GPS_MAX_TERMINALS_OF_INTEREST.ID = "DSDBM_GPS_MAX_TERMINALS_OF_INTEREST";
            this.DSDBM_GPS_MAX_TERMINALS_OF_INTEREST.LabelWidthFactor = 0.6;
            this.DSDBM_GPS_MAX_TERMINALS_OF_INTEREST.Name = "DSDBM_GPS_MAX_TERMINALS_OF_INTEREST";
            this.DSDBM_GPS_MAX_TERMINALS_OF_INTEREST.NavigatorStream = 0;
            this.DSDBM_GPS_MAX_TERMINALS_OF_INTEREST.ReadOnly = false;
            // 
            // GpsUIOptions1
            // 
            resources.ApplyResources(this.GpsUIOptions1, "GpsUIOptions1");
            this.GpsUIOptions1.Name = "GpsUIOptions1";
            // 
            // _tabPageCustomStrings
            // 
            this._tabPageCustomStrings.BackColor = System.Drawing.SystemColors.Control;
            this._tabPageCustomStrings.Controls.Add(this.UsrctlCustomStrings1);
            resources.ApplyResources(this._tabPageCustomStrings, "_tabPageCustomStrings");
            this._tabPageCustomStrings.Name = "_tabPageCustomStrings";
            // 
            // UsrctlCustomStrings1
            // 
            resources.ApplyResources(this.UsrctlCustomStrings1, "UsrctlCustomStrings1");
            this.UsrctlCustomStrings1.Name = "UsrctlCustomStrings1";
            // 
            // _tabPageRenameRepeaterLabels
            // 
            this._tabPageRenameRepeaterLabels.BackColor = System.Drawing.SystemColors.Control;
            this._tabPageRenameRepeaterLabels.Controls.Add(this.PortableRepeaterRenaming1);
            resources.ApplyResources(this._tabPageRenameRepeaterLabels, "_tabPageRenameRepeaterLabels");
            this._tabPageRenameRepeaterLabels.Name = "_tabPageRenameRepeaterLabels";
            // 
            // PortableRepeaterRenaming1
            // 
            resources.ApplyResources(this.PortableRepeaterRenaming1, "PortableRepeaterRenaming1");
            this.PortableRepeaterRenaming1.Name = "PortableRepeaterRenaming1";
            // 
            // _tabPageVoiceAnnunciation
            // 
            this._tabPageVoiceAnnunciation.BackColor = System.Drawing.SystemColors.Control;
            this._tabPageVoiceAnnunciation.Controls.Add(this.VoiceAnnunciationUIPreferences1);
            resources.ApplyResources(this._tabPageVoiceAnnunciation, "_tabPageVoiceAnnunciation");
            this._tabPageVoiceAnnunciation.Name = "_tabPageVoiceAnnunciation";
            // 
            // VoiceAnnunciationUIPreferences1
            // 
            resources.ApplyResources(this.VoiceAnnunciationUIPreferences1, "VoiceAnnunciationUIPreferences1");
            this.VoiceAnnunciationUIPreferences1.Name = "VoiceAnnunciationUIPreferences1";
            // 
            // _tabPagePersistantState
            // 
            this._tabPagePersistantState.BackColor = System.Drawing.SystemColors.Control;
            this._tabPagePersistantState.Controls.Add(this.MissedCallIndicationFrame);
            this._tabPagePersistantState.Controls.Add(this.FldFrame5);
            resources.ApplyResources(this._tabPagePersistantState, "_tabPagePersistantState");
            this._tabPagePersistantState.Name = "_tabPagePersistantState";
            // 
            // MissedCallIndicationFrame
            // 
            this.MissedCallIndicationFrame.Controls.Add(this.DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE);
            this.MissedCallIndicationFrame.Controls.Add(this.DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE);
            resources.ApplyResources(this.MissedCallIndicationFrame, "MissedCallIndicationFrame");
            this.MissedCallIndicationFrame.Name = "MissedCallIndicationFrame";
            this.MissedCallIndicationFrame.TabStop = false;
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
            this.DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE.Value = System.Convert.ToInt16(0);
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
            this.DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE.Value = System.Convert.ToInt16(0);
            // 
            // FldFrame5
            // 
            this.FldFrame5.Controls.Add(this.DSDBM_LAST_OVER_REPEAT_PERSIST_STATE);
            this.FldFrame5.Controls.Add(this.DSDBM_LAST_OVER_REPEAT_INITIAL_STATE);
            resources.ApplyResources(this.FldFrame5, "FldFrame5");
            this.FldFrame5.Name = "FldFrame5";
            this.FldFrame5.TabStop = false;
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
            this.DSDBM_LAST_OVER_REPEAT_PERSIST_STATE.Value = System.Convert.ToInt16(0);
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
            this.DSDBM_LAST_OVER_REPEAT_INITIAL_STATE.Value = System.Convert.ToInt16(0);
            // 
            // usrctlUIPreferencesTriModePortable
            // 
            this.Controls.Add(this.TabControl);
            this.Name = "usrctlUIPreferencesTriModePortable";
            resources.ApplyResources(this, "$this");
            this.Load += new System.EventHandler(this.usrctlUIPreferencesTriModePortable_Load);
            this.Controls.SetChildIndex(this.TabControl, 0);
            this._tabPageRenameZoneLabels.ResumeLayout(false);
            this.fraRenameZone.ResumeLayout(false);
            this._tabPageDisplay.ResumeLayout(false);
            this._groupTimeDate.ResumeLayout(false);
            this._lastDialledCallFrame.ResumeLayout(false);
            this.GroupBox1.ResumeLayout(false);
            this.fraDefaultDisplay.ResumeLayout(false);
            this.fldFrameIndicators.ResumeLayout(false);
            this._tabPageGeneral.ResumeLayout(false);
            this._audioLevelDefinitions.ResumeLayout(false);
            this.fldFrameSelection.ResumeLayout(false);
            this.fldFrame2.ResumeLayout(false);
            this.fldFrameAudio.ResumeLayout(false);
            this.fldFrame1.ResumeLayout(false);
            this.TabControl.ResumeLayout(false);
            this._tabPageGps.ResumeLayout(false);
            this.GroupBox2.ResumeLayout(false);
            this._tabPageCustomStrings.ResumeLayout(false);
            this._tabPageRenameRepeaterLabels.ResumeLayout(false);
            this._tabPageVoiceAnnunciation.ResumeLayout(false);
            this._tabPagePersistantState.ResumeLayout(false);
            this.MissedCallIndicationFrame.ResumeLayout(false);
            this.FldFrame5.ResumeLayout(false);
            this.ResumeLayout(false);

        }
        private System.Windows.Forms.TabPage _tabPageRenameZoneLabels;
        private System.Windows.Forms.TabPage _tabPageDisplay;
        internal System.Windows.Forms.GroupBox GroupBox1;
        internal fldCheckboxField fldDsdbmClockEnabled;
        private System.Windows.Forms.TabPage _tabPageGeneral;
        private fldFrame fraRenameZone;
        internal System.Windows.Forms.GroupBox _groupTimeDate;
        internal fldComboField DSDBM_DATE_FORMAT;
        internal fldComboField fldDsdbmTimeFormat;
        private fldFrame _audioLevelDefinitions;
        private fldComboField DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH;
        private fldComboField DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW;
        private fldFrame _lastDialledCallFrame;
        private fldComboField DSDBM_DISPLAY_LAST_DIALLED_CALL;
        private fldTextField DSDBM_LAST_DIALLED_CALL_DISPLAY_TIME;
        private fldFrame fldFrameSelection;
        internal fldComboField DSDBM_CALL_QUEUING;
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
        /// <summary>
        /// The field name hides the WinForms type name inside this class, so the Load handler's
        /// TabControl refers to this instance.
        /// </summary>
        private System.Windows.Forms.TabControl TabControl;
        internal System.Windows.Forms.TabPage _tabPageVoiceAnnunciation;
        /// <summary>
        /// Stays constructed on non-alpha builds even though it is removed from the tab strip.
        /// </summary>
        internal System.Windows.Forms.TabPage _tabPagePersistantState;
        private fldFrame FldFrame5;
        private fldCheckboxField DSDBM_LAST_OVER_REPEAT_PERSIST_STATE;
        private fldCheckboxField DSDBM_LAST_OVER_REPEAT_INITIAL_STATE;
        internal System.Windows.Forms.TabPage _tabPageRenameRepeaterLabels;
        internal PortableRepeaterRenaming PortableRepeaterRenaming1;
        private fldFrame MissedCallIndicationFrame;
        private fldCheckboxField DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE;
        private fldCheckboxField DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE;
        private fldCheckboxField FldCheckboxField3;
        private fldTextField DSDBM_HUSHED_VOLUME_DIFFERENCE;
        private fldTextField DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL;
        internal System.Windows.Forms.TabPage _tabPageCustomStrings;
        internal usrctlCustomStrings UsrctlCustomStrings1;
        private fldCheckboxField DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE;
        /// <summary>
        /// Its ID is DSDBM_CONTRAST_LEVEL and its caption is Contrast Level, unlike its generic
        /// name.
        /// </summary>
        private fldTextField fldTextField1;
        private fldTextField DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME;
        private fldTextField DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF;
        private fldTextField DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL;
        private fldTextField DSDBM_CUSTOM_ZONES_LSK_LABEL;
        private fldTextField DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL;
        private fldTextField DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL;
        private fldTextField DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL;
        private fldTextField DSDBM_CUSTOM_ZONES_MENU_LABEL;
        internal System.Windows.Forms.GroupBox GroupBox2;
        internal System.Windows.Forms.TabPage _tabPageGps;
        internal UI.GpsUIOptions GpsUIOptions1;
        private fldTextField DSDBM_GPS_MAX_TERMINALS_OF_INTEREST;
        internal UI.VoiceAnnunciationUIPreferences VoiceAnnunciationUIPreferences1;
        private fldFrame fldFrameIndicators;
        private fldCheckboxField fldCheckboxField1;
        private fldCheckboxField chkDSDBM_CHANNEL_FREED_INDIC;
        private fldCheckboxField chkConvRSSIDisplayInIdle;
        private fldCheckboxField chkConvZoneDisplayInIdle;
        private fldCheckboxField chkConvZoneLabelDisplayInIdle;
        private fldCheckboxField DSDBM_VOTING_INDICATION_VISIBLE;
        /// <summary>
        /// Users can add, delete and reorder rows but not sort them. Its Fields string lists two
        /// columns, one per CR LF separated line.
        /// </summary>
        private fldGridField _timeZoneDisplayGrid;
        private fldTextField fldBacklightDuration;
        private fldFrame fraDefaultDisplay;
        private fldComboField fldBacklightMode;
        private fldCheckboxField fldDSDBM_BACKLIGHT_FOR_RX_VOICE;
    }
}
