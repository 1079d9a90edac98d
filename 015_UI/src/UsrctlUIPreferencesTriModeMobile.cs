/*
 * Builds a designer-made user control that shows radio UI preference settings as a tab control
 * with eight pages: General, Display, GPS, Custom Strings, zone label renaming, repeater label
 * renaming, voice annunciation and persistent state. Each fld* field gets an ID string naming a
 * DSDBM or similar setting key. The constructor runs InitializeComponent, which creates, nests and
 * localizes every control and hooks Load. Load then removes the persistent-state page unless the
 * build is an alpha build. Dispose releases the components container and then always calls the
 * base class.
 */
#pragma warning disable 1591

namespace UI
{
    /// <summary>
    /// The attribute marks the class as designer-made, so its layout belongs in InitializeComponent
    /// and the resources for this type.
    /// </summary>
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated]
    internal class usrctlUIPreferencesTriModeMobile : XPAUserControlBase
    {
        /// <summary>
        /// Nothing in InitializeComponent assigns this container, so it stays null here and Dispose
        /// skips it.
        /// </summary>
        private System.ComponentModel.IContainer components;

        /// <summary>
        /// Every text field on the zone-label tab uses a LabelWidthFactor of 0.5, narrower than the
        /// 0.55 to 0.85 used on the other tabs.
        /// </summary>
        private System.Windows.Forms.TabPage _tabPageRenameZoneLabels;
        private fldFrame fraRenameZone;
        private fldTextField DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL;
        private fldTextField DSDBM_CUSTOM_ZONES_LSK_LABEL;
        private fldTextField DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL;
        private fldTextField DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL;
        private fldTextField DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL;
        private fldTextField DSDBM_CUSTOM_ZONES_MENU_LABEL;
        private System.Windows.Forms.TabPage _tabPageDisplay;
        internal System.Windows.Forms.GroupBox GroupBox1;
        internal fldCheckboxField fldDsdbmClockEnabled;
        private fldFrame fraDefaultDisplay;
        private fldCheckboxField fldDSDBM_BACKLIGHT_FOR_RX_VOICE;
        private fldComboField fldBacklightMode;
        private fldTextField fldBacklightDuration;
        /// <summary>
        /// The name says nothing of the setting: this field's ID is DSDBM_CONTRAST_LEVEL and its
        /// caption is "Contrast Level".
        /// </summary>
        private fldTextField fldTextField1;
        private fldFrame fldFrameIndicators;
        private fldCheckboxField fldCheckboxField1;
        private fldCheckboxField chkDSDBM_CHANNEL_FREED_INDIC;
        private fldCheckboxField chkConvRSSIDisplayInIdle;
        private fldCheckboxField chkConvZoneDisplayInIdle;
        private fldCheckboxField chkConvZoneLabelDisplayInIdle;
        private fldCheckboxField DSDBM_VOTING_INDICATION_VISIBLE;
        private System.Windows.Forms.TabPage _tabPageGeneral;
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
        /// <summary>
        /// Pages are added in the order General, Display, GPS, Custom Strings, zone labels,
        /// repeater labels, voice annunciation, persistent state; tabs wrap onto several rows and
        /// fill to the right.
        /// </summary>
        private System.Windows.Forms.TabControl TabControl;
        internal System.Windows.Forms.TabPage _tabPageVoiceAnnunciation;
        /// <summary>
        /// This page is detached from TabControl on Load in non-alpha builds, so code that reads
        /// TabPages must not expect it there.
        /// </summary>
        internal System.Windows.Forms.TabPage _tabPagePersistentState;
        private fldFrame FldFrame5;
        private fldFrame MissedCallIndicationFrame;
        private fldCheckboxField DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE;
        private fldCheckboxField DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE;
        private fldCheckboxField DSDBM_LAST_OVER_REPEAT_PERSIST_STATE;
        private fldCheckboxField DSDBM_LAST_OVER_REPEAT_INITIAL_STATE;
        internal fldComboField DSDBM_CALL_QUEUING;
        internal System.Windows.Forms.TabPage _tabPageRenameRepeaterLabels;
        /// <summary>
        /// The embedded controls on the GPS, custom strings, repeater and voice tabs are given only
        /// a name and resources here.
        /// </summary>
        internal MobileRepeaterRenaming RepeaterRenaming1;
        private fldCheckboxField FldCheckboxField3;
        private fldTextField DSDBM_HUSHED_VOLUME_DIFFERENCE;
        private fldTextField DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL;

        internal System.Windows.Forms.TabPage _tabPageCustomStrings;
        internal usrctlCustomStrings UsrctlCustomStrings1;
        private fldCheckboxField DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE;
        private fldTextField DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF;
        private fldFrame _audioLevelDefinitions;
        private fldComboField DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH;
        private fldComboField DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW;
        internal System.Windows.Forms.TabPage _tabPageGps;
        /// <summary>
        /// Remove only detaches the page from TabControl; the page and its checkboxes stay
        /// referenced by their fields.
        /// </summary>
        private void usrctlUIPreferencesTriModeMobile_Load(object sender, System.EventArgs e)
        {
            if (!Transformer.Branding.IsAlphaBuild)
            {
                TabControl.TabPages.Remove(_tabPagePersistentState);
            }
        }

        private fldComboField DSDBM_MINIMUM_BACKLIGHT_INTENSITY;
        private fldFrame FldFrame4;
        private fldCheckboxField DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION;
        internal System.Windows.Forms.GroupBox GroupBox2;
        private fldTextField DSDBM_GPS_MAX_TERMINALS_OF_INTEREST;
        internal GpsUIOptions GpsUIOptions1;
        internal VoiceAnnunciationUIPreferences VoiceAnnunciationUIPreferences1;


        internal System.Windows.Forms.GroupBox _groupTimeDate;
        /// <summary>
        /// Its Fields string defines two text columns, DSDBM_TIME_ZONE_LABEL and
        /// DSDBM_TIME_ZONE_UTC_OFFSET_VIRTUAL, separated by CR LF. Rows can be added, deleted and
        /// reordered but not sorted.
        /// </summary>
        private fldGridField _timeZoneDisplayGrid;
        internal fldComboField DSDBM_DATE_FORMAT;
        internal fldComboField fldDsdbmTimeFormat;

        private fldFrame _lastDialledCallFrame;
        /// <summary>
        /// This field's ID is DSDBM_LAST_DIALLED_CALL_DISPLAY_TIME, which its name does not show.
        /// </summary>
        private fldTextField FldTextField2;
        private fldComboField DSDBM_DISPLAY_LAST_DIALLED_CALL;
        private fldTextField DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME;

        //NOTE: The following procedure is required by the Component Designer
        //It can be modified using the Component Designer.  
        //Do not modify it using the code editor.

        [System.Diagnostics.DebuggerNonUserCode()]
        public usrctlUIPreferencesTriModeMobile() : base()
        {
            //This call is required by the Component Designer.
            InitializeComponent();
        }

        /// <summary>
        /// The components container is released only on explicit disposal (disposing true), not
        /// from a finalizer.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components != null)
                    components.Dispose();
            }
            finally
            {
                // The finally block makes base.Dispose run even if disposing the container throws,
                // so child controls are still released.
                base.Dispose(disposing);
            }
        }

        /// <summary>
        /// Every container suspends layout before any child is added and resumes only at the end,
        /// so one layout pass follows instead of one per change. Each ApplyResources key matches
        /// the control's Name, so renaming a control means renaming its resource entries too.
        /// SetChildIndex puts TabControl at the front of the z-order.
        /// </summary>
        [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlUIPreferencesTriModeMobile));
            _tabPageRenameZoneLabels = new System.Windows.Forms.TabPage();
            fraRenameZone = new fldFrame();
            DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL = new fldTextField();
            DSDBM_CUSTOM_ZONES_LSK_LABEL = new fldTextField();
            DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL = new fldTextField();
            DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL = new fldTextField();
            DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL = new fldTextField();
            DSDBM_CUSTOM_ZONES_MENU_LABEL = new fldTextField();
            _tabPageDisplay = new System.Windows.Forms.TabPage();
            _lastDialledCallFrame = new fldFrame();
            FldTextField2 = new fldTextField();
            DSDBM_DISPLAY_LAST_DIALLED_CALL = new fldComboField();
            DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME = new fldTextField();
            _groupTimeDate = new System.Windows.Forms.GroupBox();
            _timeZoneDisplayGrid = new fldGridField();
            DSDBM_DATE_FORMAT = new fldComboField();
            fldDsdbmTimeFormat = new fldComboField();
            GroupBox1 = new System.Windows.Forms.GroupBox();
            fldDsdbmClockEnabled = new fldCheckboxField();
            fraDefaultDisplay = new fldFrame();
            DSDBM_MINIMUM_BACKLIGHT_INTENSITY = new fldComboField();
            fldDSDBM_BACKLIGHT_FOR_RX_VOICE = new fldCheckboxField();
            fldBacklightMode = new fldComboField();
            fldBacklightDuration = new fldTextField();
            fldTextField1 = new fldTextField();
            fldFrameIndicators = new fldFrame();
            DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE = new fldCheckboxField();
            FldCheckboxField3 = new fldCheckboxField();
            fldCheckboxField1 = new fldCheckboxField();
            chkDSDBM_CHANNEL_FREED_INDIC = new fldCheckboxField();
            chkConvRSSIDisplayInIdle = new fldCheckboxField();
            chkConvZoneDisplayInIdle = new fldCheckboxField();
            chkConvZoneLabelDisplayInIdle = new fldCheckboxField();
            DSDBM_VOTING_INDICATION_VISIBLE = new fldCheckboxField();
            _tabPageGeneral = new System.Windows.Forms.TabPage();
            FldFrame4 = new fldFrame();
            DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION = new fldCheckboxField();
            _audioLevelDefinitions = new fldFrame();
            DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH = new fldComboField();
            DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW = new fldComboField();
            fldFrameSelection = new fldFrame();
            DSDBM_CALL_QUEUING = new fldComboField();
            fldDSDBM_CONFIRMED_CHANNEL_SELECTION = new fldCheckboxField();
            ListOperationWrapAround = new fldCheckboxField();
            DSDBM_BACK_TO_IDLE_TIMEOUT = new fldComboField();
            fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING = new fldCheckboxField();
            cboDSDBM_CONV_DEFAULT_DIALLING = new fldComboField();
            cboDSDBM_GROUP_SELECTION_TIMEOUT = new fldComboField();
            fldFrame2 = new fldFrame();
            DSDBM_LISTEN_IN_ENABLED = new fldCheckboxField();
            DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED = new fldCheckboxField();
            fldFrameAudio = new fldFrame();
            DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF = new fldTextField();
            DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL = new fldTextField();
            DSDBM_HUSHED_VOLUME_DIFFERENCE = new fldTextField();
            DSDBM_MIC_SENSITIVITY_LEVEL = new fldComboField();
            fldAudibleIndicatorsLevel = new fldComboField();
            MinimumTone = new fldTextField();
            chkT2000MicAttached_t9k = new fldCheckboxField();
            fldMinimumVolumeLevel = new fldTextField();
            fldConfidenceTonesLevel = new fldComboField();
            fldConfidenceTones = new fldCheckboxField();
            fldAudibleMode = new fldComboField();
            fldFrame1 = new fldFrame();
            DSDBM_MANUAL_RESPONSE_ALERT_TIMER = new fldTextField();
            TabControl = new System.Windows.Forms.TabControl();
            _tabPageGps = new System.Windows.Forms.TabPage();
            GroupBox2 = new System.Windows.Forms.GroupBox();
            DSDBM_GPS_MAX_TERMINALS_OF_INTEREST = new fldTextField();
            GpsUIOptions1 = new GpsUIOptions();
            _tabPageCustomStrings = new System.Windows.Forms.TabPage();
            UsrctlCustomStrings1 = new usrctlCustomStrings();
            _tabPageRenameRepeaterLabels = new System.Windows.Forms.TabPage();
            RepeaterRenaming1 = new MobileRepeaterRenaming();
            _tabPageVoiceAnnunciation = new System.Windows.Forms.TabPage();
            VoiceAnnunciationUIPreferences1 = new VoiceAnnunciationUIPreferences();
            _tabPagePersistentState = new System.Windows.Forms.TabPage();
            MissedCallIndicationFrame = new fldFrame();
            DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE = new fldCheckboxField();
            DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE = new fldCheckboxField();
            FldFrame5 = new fldFrame();
            DSDBM_LAST_OVER_REPEAT_PERSIST_STATE = new fldCheckboxField();
            DSDBM_LAST_OVER_REPEAT_INITIAL_STATE = new fldCheckboxField();
            _tabPageRenameZoneLabels.SuspendLayout();
            fraRenameZone.SuspendLayout();
            _tabPageDisplay.SuspendLayout();
            _lastDialledCallFrame.SuspendLayout();
            _groupTimeDate.SuspendLayout();
            GroupBox1.SuspendLayout();
            fraDefaultDisplay.SuspendLayout();
            fldFrameIndicators.SuspendLayout();
            _tabPageGeneral.SuspendLayout();
            FldFrame4.SuspendLayout();
            _audioLevelDefinitions.SuspendLayout();
            fldFrameSelection.SuspendLayout();
            fldFrame2.SuspendLayout();
            fldFrameAudio.SuspendLayout();
            fldFrame1.SuspendLayout();
            TabControl.SuspendLayout();
            _tabPageGps.SuspendLayout();
            GroupBox2.SuspendLayout();
            _tabPageCustomStrings.SuspendLayout();
            _tabPageRenameRepeaterLabels.SuspendLayout();
            _tabPageVoiceAnnunciation.SuspendLayout();
            _tabPagePersistentState.SuspendLayout();
            MissedCallIndicationFrame.SuspendLayout();
            FldFrame5.SuspendLayout();
            this.SuspendLayout();
            // 
            // _tabPageRenameZoneLabels
            // 
            _tabPageRenameZoneLabels.BackColor = System.Drawing.SystemColors.Control;
            _tabPageRenameZoneLabels.Controls.Add(fraRenameZone);
            resources.ApplyResources(_tabPageRenameZoneLabels, "_tabPageRenameZoneLabels");
            _tabPageRenameZoneLabels.Name = "_tabPageRenameZoneLabels";
            // 
            // fraRenameZone
            // 
            fraRenameZone.Controls.Add(DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL);
            fraRenameZone.Controls.Add(DSDBM_CUSTOM_ZONES_LSK_LABEL);
            fraRenameZone.Controls.Add(DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL);
            fraRenameZone.Controls.Add(DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL);
            fraRenameZone.Controls.Add(DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL);
            fraRenameZone.Controls.Add(DSDBM_CUSTOM_ZONES_MENU_LABEL);
            resources.ApplyResources(fraRenameZone, "fraRenameZone");
            fraRenameZone.Name = "fraRenameZone";
            fraRenameZone.TabStop = false;
            // 
            // DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL
            // 
            DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL.Caption = "DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL";
            resources.ApplyResources(DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL, "DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL");
            DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL.ID = "DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL";
            DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL.LabelWidthFactor = 0.5d;
            DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL.Name = "DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL";
            DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL.NavigatorStream = 0;
            DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL.ReadOnly = false;
            // 
            // DSDBM_CUSTOM_ZONES_LSK_LABEL
            // 
            DSDBM_CUSTOM_ZONES_LSK_LABEL.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_CUSTOM_ZONES_LSK_LABEL.Caption = "DSDBM_CUSTOM_ZONES_LSK_LABEL";
            resources.ApplyResources(DSDBM_CUSTOM_ZONES_LSK_LABEL, "DSDBM_CUSTOM_ZONES_LSK_LABEL");
            DSDBM_CUSTOM_ZONES_LSK_LABEL.ID = "DSDBM_CUSTOM_ZONES_LSK_LABEL";
            DSDBM_CUSTOM_ZONES_LSK_LABEL.LabelWidthFactor = 0.5d;
            DSDBM_CUSTOM_ZONES_LSK_LABEL.Name = "DSDBM_CUSTOM_ZONES_LSK_LABEL";
            DSDBM_CUSTOM_ZONES_LSK_LABEL.NavigatorStream = 0;
            DSDBM_CUSTOM_ZONES_LSK_LABEL.ReadOnly = false;
            // 
            // DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL
            // 
            DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL.Caption = "DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL";
            resources.ApplyResources(DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL, "DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL");
            DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL.ID = "DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL";
            DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL.LabelWidthFactor = 0.5d;
            DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL.Name = "DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL";
            DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL.NavigatorStream = 0;
            DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL.ReadOnly = false;
            // 
            // DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL
            // 
            DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL.Caption = "DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL";
            resources.ApplyResources(DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL, "DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL");
            DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL.ID = "DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL";
            DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL.LabelWidthFactor = 0.5d;
            DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL.Name = "DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL";
            DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL.NavigatorStream = 0;
            DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL.ReadOnly = false;
            // 
            // DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL
            // 
            DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL.Caption = "DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL";
            resources.ApplyResources(DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL, "DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL");
            DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL.ID = "DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL";
            DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL.LabelWidthFactor = 0.5d;
            DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL.Name = "DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL";
            DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL.NavigatorStream = 0;
            DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL.ReadOnly = false;
            // 
            // DSDBM_CUSTOM_ZONES_MENU_LABEL
            // 
            DSDBM_CUSTOM_ZONES_MENU_LABEL.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_CUSTOM_ZONES_MENU_LABEL.Caption = "DSDBM_CUSTOM_ZONES_MENU_LABEL";
            resources.ApplyResources(DSDBM_CUSTOM_ZONES_MENU_LABEL, "DSDBM_CUSTOM_ZONES_MENU_LABEL");
            DSDBM_CUSTOM_ZONES_MENU_LABEL.ID = "DSDBM_CUSTOM_ZONES_MENU_LABEL";
            DSDBM_CUSTOM_ZONES_MENU_LABEL.LabelWidthFactor = 0.5d;
            DSDBM_CUSTOM_ZONES_MENU_LABEL.Name = "DSDBM_CUSTOM_ZONES_MENU_LABEL";
            DSDBM_CUSTOM_ZONES_MENU_LABEL.NavigatorStream = 0;
            DSDBM_CUSTOM_ZONES_MENU_LABEL.ReadOnly = false;
            // 
            // _tabPageDisplay
            // 
            _tabPageDisplay.BackColor = System.Drawing.SystemColors.Control;
            _tabPageDisplay.Controls.Add(_lastDialledCallFrame);
            _tabPageDisplay.Controls.Add(_groupTimeDate);
            _tabPageDisplay.Controls.Add(GroupBox1);
            _tabPageDisplay.Controls.Add(fraDefaultDisplay);
            _tabPageDisplay.Controls.Add(fldFrameIndicators);
            resources.ApplyResources(_tabPageDisplay, "_tabPageDisplay");
            _tabPageDisplay.Name = "_tabPageDisplay";
            // 
            // _lastDialledCallFrame
            // 
            _lastDialledCallFrame.Controls.Add(FldTextField2);
            _lastDialledCallFrame.Controls.Add(DSDBM_DISPLAY_LAST_DIALLED_CALL);
            _lastDialledCallFrame.Controls.Add(DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME);
            resources.ApplyResources(_lastDialledCallFrame, "_lastDialledCallFrame");
            _lastDialledCallFrame.Name = "_lastDialledCallFrame";
            _lastDialledCallFrame.TabStop = false;
            // 
            // FldTextField2
            // 
            FldTextField2.BackColor = System.Drawing.SystemColors.Control;
            FldTextField2.Caption = "DSDBM_LAST_DIALLED_CALL_DISPLAY_TIME";
            resources.ApplyResources(FldTextField2, "FldTextField2");
            FldTextField2.ID = "DSDBM_LAST_DIALLED_CALL_DISPLAY_TIME";
            FldTextField2.LabelWidthFactor = 0.55d;
            FldTextField2.Name = "FldTextField2";
            FldTextField2.NavigatorStream = 0;
            FldTextField2.ReadOnly = false;
            // 
            // DSDBM_DISPLAY_LAST_DIALLED_CALL
            // 
            DSDBM_DISPLAY_LAST_DIALLED_CALL.AllowDrop = true;
            DSDBM_DISPLAY_LAST_DIALLED_CALL.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_DISPLAY_LAST_DIALLED_CALL.Caption = "DSDBM_DISPLAY_LAST_DIALLED_CALL";
            resources.ApplyResources(DSDBM_DISPLAY_LAST_DIALLED_CALL, "DSDBM_DISPLAY_LAST_DIALLED_CALL");
            DSDBM_DISPLAY_LAST_DIALLED_CALL.ID = "DSDBM_DISPLAY_LAST_DIALLED_CALL";
            DSDBM_DISPLAY_LAST_DIALLED_CALL.LabelWidthFactor = 0.55d;
            DSDBM_DISPLAY_LAST_DIALLED_CALL.Name = "DSDBM_DISPLAY_LAST_DIALLED_CALL";
            DSDBM_DISPLAY_LAST_DIALLED_CALL.NavigatorStream = 0;
            // 
            // DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME
            // 
            DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME.Caption = "DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME";
            resources.ApplyResources(DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME, "DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME");
            DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME.ID = "DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME";
            DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME.LabelWidthFactor = 0.55d;
            DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME.Name = "DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME";
            DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME.NavigatorStream = 0;
            DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME.ReadOnly = false;
            // 
            // _groupTimeDate
            // 
            resources.ApplyResources(_groupTimeDate, "_groupTimeDate");
            _groupTimeDate.Controls.Add(_timeZoneDisplayGrid);
            _groupTimeDate.Controls.Add(DSDBM_DATE_FORMAT);
            _groupTimeDate.Controls.Add(fldDsdbmTimeFormat);
            _groupTimeDate.Name = "_groupTimeDate";
            _groupTimeDate.TabStop = false;
            // 
            // _timeZoneDisplayGrid
            // 
            _timeZoneDisplayGrid.AllowUserToDeleteRows = true;
            resources.ApplyResources(_timeZoneDisplayGrid, "_timeZoneDisplayGrid");
            _timeZoneDisplayGrid.BackColor = System.Drawing.SystemColors.Control;
            _timeZoneDisplayGrid.ButtonAdd = true;
            _timeZoneDisplayGrid.ButtonDelete = true;
            _timeZoneDisplayGrid.ButtonRepeat = false;
            _timeZoneDisplayGrid.CanReorderRows = true;
            _timeZoneDisplayGrid.Fields = "|DSDBM_TIME_ZONE_LABEL|0|Text|0|1" + Microsoft.VisualBasic.Strings.ChrW(13) + Microsoft.VisualBasic.Strings.ChrW(10) + "|DSDBM_TIME_ZONE_UTC_OFFSET_VIRTUAL|0|Text|0|1";
            _timeZoneDisplayGrid.ID = "TimeZoneDisplay";
            _timeZoneDisplayGrid.Name = "_timeZoneDisplayGrid";
            _timeZoneDisplayGrid.Sortable = false;
            // 
            // DSDBM_DATE_FORMAT
            // 
            DSDBM_DATE_FORMAT.AllowDrop = true;
            DSDBM_DATE_FORMAT.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_DATE_FORMAT.Caption = "DSDBM_DATE_FORMAT";
            DSDBM_DATE_FORMAT.ID = "DSDBM_DATE_FORMAT";
            DSDBM_DATE_FORMAT.LabelWidthFactor = 0.55d;
            resources.ApplyResources(DSDBM_DATE_FORMAT, "DSDBM_DATE_FORMAT");
            DSDBM_DATE_FORMAT.Name = "DSDBM_DATE_FORMAT";
            DSDBM_DATE_FORMAT.NavigatorStream = 0;
            // 
            // fldDsdbmTimeFormat
            // 
            fldDsdbmTimeFormat.AllowDrop = true;
            fldDsdbmTimeFormat.BackColor = System.Drawing.SystemColors.Control;
            fldDsdbmTimeFormat.Caption = "DSDBM_TIME_FORMAT";
            fldDsdbmTimeFormat.ID = "DSDBM_TIME_FORMAT";
            fldDsdbmTimeFormat.LabelWidthFactor = 0.55d;
            resources.ApplyResources(fldDsdbmTimeFormat, "fldDsdbmTimeFormat");
            fldDsdbmTimeFormat.Name = "fldDsdbmTimeFormat";
            fldDsdbmTimeFormat.NavigatorStream = 0;
            // 
            // GroupBox1
            // 
            GroupBox1.Controls.Add(fldDsdbmClockEnabled);
            resources.ApplyResources(GroupBox1, "GroupBox1");
            GroupBox1.Name = "GroupBox1";
            GroupBox1.TabStop = false;
            // 
            // fldDsdbmClockEnabled
            // 
            fldDsdbmClockEnabled.AllowDrop = true;
            fldDsdbmClockEnabled.BackColor = System.Drawing.SystemColors.Control;
            fldDsdbmClockEnabled.Caption = "DSDBM_CLOCK_ENABLED";
            fldDsdbmClockEnabled.ID = "DSDBM_CLOCK_ENABLED";
            fldDsdbmClockEnabled.LabelWidthFactor = 0.55d;
            resources.ApplyResources(fldDsdbmClockEnabled, "fldDsdbmClockEnabled");
            fldDsdbmClockEnabled.Name = "fldDsdbmClockEnabled";
            fldDsdbmClockEnabled.NavigatorStream = 0;
            fldDsdbmClockEnabled.Value = System.Convert.ToInt16(0);
            // 
            // fraDefaultDisplay
            // 
            fraDefaultDisplay.Controls.Add(DSDBM_MINIMUM_BACKLIGHT_INTENSITY);
            fraDefaultDisplay.Controls.Add(fldDSDBM_BACKLIGHT_FOR_RX_VOICE);
            fraDefaultDisplay.Controls.Add(fldBacklightMode);
            fraDefaultDisplay.Controls.Add(fldBacklightDuration);
            fraDefaultDisplay.Controls.Add(fldTextField1);
            resources.ApplyResources(fraDefaultDisplay, "fraDefaultDisplay");
            fraDefaultDisplay.Name = "fraDefaultDisplay";
            fraDefaultDisplay.TabStop = false;
            // 
            // DSDBM_MINIMUM_BACKLIGHT_INTENSITY
            // 
            DSDBM_MINIMUM_BACKLIGHT_INTENSITY.AllowDrop = true;
            DSDBM_MINIMUM_BACKLIGHT_INTENSITY.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_MINIMUM_BACKLIGHT_INTENSITY.Caption = "DSDBM_MINIMUM_BACKLIGHT_INTENSITY";
            resources.ApplyResources(DSDBM_MINIMUM_BACKLIGHT_INTENSITY, "DSDBM_MINIMUM_BACKLIGHT_INTENSITY");
            DSDBM_MINIMUM_BACKLIGHT_INTENSITY.ID = "DSDBM_MINIMUM_BACKLIGHT_INTENSITY";
            DSDBM_MINIMUM_BACKLIGHT_INTENSITY.LabelWidthFactor = 0.55d;
            DSDBM_MINIMUM_BACKLIGHT_INTENSITY.Name = "DSDBM_MINIMUM_BACKLIGHT_INTENSITY";
            DSDBM_MINIMUM_BACKLIGHT_INTENSITY.NavigatorStream = 0;
            // 
            // fldDSDBM_BACKLIGHT_FOR_RX_VOICE
            // 
            fldDSDBM_BACKLIGHT_FOR_RX_VOICE.AllowDrop = true;
            fldDSDBM_BACKLIGHT_FOR_RX_VOICE.BackColor = System.Drawing.SystemColors.Control;
            fldDSDBM_BACKLIGHT_FOR_RX_VOICE.Caption = "DSDBM_BACKLIGHT_FOR_RX_VOICE";
            resources.ApplyResources(fldDSDBM_BACKLIGHT_FOR_RX_VOICE, "fldDSDBM_BACKLIGHT_FOR_RX_VOICE");
            fldDSDBM_BACKLIGHT_FOR_RX_VOICE.ID = "DSDBM_BACKLIGHT_FOR_RX_VOICE";
            fldDSDBM_BACKLIGHT_FOR_RX_VOICE.LabelWidthFactor = 0.55d;
            fldDSDBM_BACKLIGHT_FOR_RX_VOICE.Name = "fldDSDBM_BACKLIGHT_FOR_RX_VOICE";
            fldDSDBM_BACKLIGHT_FOR_RX_VOICE.NavigatorStream = 0;
            fldDSDBM_BACKLIGHT_FOR_RX_VOICE.Value = System.Convert.ToInt16(0);
            // 
            // fldBacklightMode
            // 
            fldBacklightMode.AllowDrop = true;
            fldBacklightMode.BackColor = System.Drawing.SystemColors.Control;
            fldBacklightMode.Caption = "BacklightMode";
            resources.ApplyResources(fldBacklightMode, "fldBacklightMode");
            fldBacklightMode.ID = "BacklightMode";
            fldBacklightMode.LabelWidthFactor = 0.55d;
            fldBacklightMode.Name = "fldBacklightMode";
            fldBacklightMode.NavigatorStream = 0;
            // 
            // fldBacklightDuration
            // 
            fldBacklightDuration.BackColor = System.Drawing.SystemColors.Control;
            fldBacklightDuration.Caption = "BacklightDuration";
            resources.ApplyResources(fldBacklightDuration, "fldBacklightDuration");
            fldBacklightDuration.ID = "BacklightDuration";
            fldBacklightDuration.LabelWidthFactor = 0.55d;
            fldBacklightDuration.Name = "fldBacklightDuration";
            fldBacklightDuration.NavigatorStream = 0;
            fldBacklightDuration.ReadOnly = false;
            // 
            // fldTextField1
            // 
            fldTextField1.BackColor = System.Drawing.SystemColors.Control;
            fldTextField1.Caption = "Contrast Level";
            resources.ApplyResources(fldTextField1, "fldTextField1");
            fldTextField1.ID = "DSDBM_CONTRAST_LEVEL";
            fldTextField1.LabelWidthFactor = 0.55d;
            fldTextField1.Name = "fldTextField1";
            fldTextField1.NavigatorStream = 0;
            fldTextField1.ReadOnly = false;
            // 
            // fldFrameIndicators
            // 
            fldFrameIndicators.Controls.Add(DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE);
            fldFrameIndicators.Controls.Add(FldCheckboxField3);
            fldFrameIndicators.Controls.Add(fldCheckboxField1);
            fldFrameIndicators.Controls.Add(chkDSDBM_CHANNEL_FREED_INDIC);
            fldFrameIndicators.Controls.Add(chkConvRSSIDisplayInIdle);
            fldFrameIndicators.Controls.Add(chkConvZoneDisplayInIdle);
            fldFrameIndicators.Controls.Add(chkConvZoneLabelDisplayInIdle);
            fldFrameIndicators.Controls.Add(DSDBM_VOTING_INDICATION_VISIBLE);
            resources.ApplyResources(fldFrameIndicators, "fldFrameIndicators");
            fldFrameIndicators.Name = "fldFrameIndicators";
            fldFrameIndicators.TabStop = false;
            // 
            // DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE
            // 
            DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE.AllowDrop = true;
            DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE.Caption = "DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE";
            resources.ApplyResources(DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE, "DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE");
            DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE.ID = "DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE";
            DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE.LabelWidthFactor = 0.85d;
            DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE.Name = "DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE";
            DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE.NavigatorStream = 0;
            DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE.Value = System.Convert.ToInt16(0);
            // 
            // FldCheckboxField3
            // 
            FldCheckboxField3.AllowDrop = true;
            FldCheckboxField3.BackColor = System.Drawing.SystemColors.Control;
            FldCheckboxField3.Caption = "DSDBM_SHOW_HARDWARE_WARNINGS_ONLY_ONCE";
            resources.ApplyResources(FldCheckboxField3, "FldCheckboxField3");
            FldCheckboxField3.ID = "DSDBM_SHOW_HARDWARE_WARNINGS_ONLY_ONCE";
            FldCheckboxField3.LabelWidthFactor = 0.85d;
            FldCheckboxField3.Name = "FldCheckboxField3";
            FldCheckboxField3.NavigatorStream = 0;
            FldCheckboxField3.Value = System.Convert.ToInt16(0);
            // 
            // fldCheckboxField1
            // 
            fldCheckboxField1.AllowDrop = true;
            fldCheckboxField1.BackColor = System.Drawing.SystemColors.Control;
            fldCheckboxField1.Caption = "DSDBM_UI_LED";
            resources.ApplyResources(fldCheckboxField1, "fldCheckboxField1");
            fldCheckboxField1.ID = "DSDBM_UI_LED";
            fldCheckboxField1.LabelWidthFactor = 0.85d;
            fldCheckboxField1.Name = "fldCheckboxField1";
            fldCheckboxField1.NavigatorStream = 0;
            fldCheckboxField1.Value = System.Convert.ToInt16(0);
            // 
            // chkDSDBM_CHANNEL_FREED_INDIC
            // 
            chkDSDBM_CHANNEL_FREED_INDIC.AllowDrop = true;
            chkDSDBM_CHANNEL_FREED_INDIC.BackColor = System.Drawing.SystemColors.Control;
            chkDSDBM_CHANNEL_FREED_INDIC.Caption = "DSDBM_CHANNEL_FREED_INDIC";
            resources.ApplyResources(chkDSDBM_CHANNEL_FREED_INDIC, "chkDSDBM_CHANNEL_FREED_INDIC");
            chkDSDBM_CHANNEL_FREED_INDIC.ID = "DSDBM_CHANNEL_FREED_INDIC";
            chkDSDBM_CHANNEL_FREED_INDIC.LabelWidthFactor = 0.85d;
            chkDSDBM_CHANNEL_FREED_INDIC.Name = "chkDSDBM_CHANNEL_FREED_INDIC";
            chkDSDBM_CHANNEL_FREED_INDIC.NavigatorStream = 0;
            chkDSDBM_CHANNEL_FREED_INDIC.Value = System.Convert.ToInt16(0);
            // 
            // chkConvRSSIDisplayInIdle
            // 
            chkConvRSSIDisplayInIdle.AllowDrop = true;
            chkConvRSSIDisplayInIdle.BackColor = System.Drawing.SystemColors.Control;
            chkConvRSSIDisplayInIdle.Caption = "DSDBM_CONV_RSSI_DISPLAY_IN_IDLE";
            resources.ApplyResources(chkConvRSSIDisplayInIdle, "chkConvRSSIDisplayInIdle");
            chkConvRSSIDisplayInIdle.ID = "DSDBM_CONV_RSSI_DISPLAY_IN_IDLE";
            chkConvRSSIDisplayInIdle.LabelWidthFactor = 0.85d;
            chkConvRSSIDisplayInIdle.Name = "chkConvRSSIDisplayInIdle";
            chkConvRSSIDisplayInIdle.NavigatorStream = 0;
            chkConvRSSIDisplayInIdle.Value = System.Convert.ToInt16(0);
            // 
            // chkConvZoneDisplayInIdle
            // 
            chkConvZoneDisplayInIdle.AllowDrop = true;
            chkConvZoneDisplayInIdle.BackColor = System.Drawing.SystemColors.Control;
            chkConvZoneDisplayInIdle.Caption = "DSDBM_CONV_ZONE_ICON_DISPLAY_IN_IDLE";
            resources.ApplyResources(chkConvZoneDisplayInIdle, "chkConvZoneDisplayInIdle");
            chkConvZoneDisplayInIdle.ID = "DSDBM_CONV_ZONE_ICON_DISPLAY_IN_IDLE";
            chkConvZoneDisplayInIdle.LabelWidthFactor = 0.85d;
            chkConvZoneDisplayInIdle.Name = "chkConvZoneDisplayInIdle";
            chkConvZoneDisplayInIdle.NavigatorStream = 0;
            chkConvZoneDisplayInIdle.Value = System.Convert.ToInt16(0);
            // 
            // chkConvZoneLabelDisplayInIdle
            // 
            chkConvZoneLabelDisplayInIdle.AllowDrop = true;
            chkConvZoneLabelDisplayInIdle.BackColor = System.Drawing.SystemColors.Control;
            chkConvZoneLabelDisplayInIdle.Caption = "DSDBM_CONV_ZONE_LABEL_DISPLAY_IN_IDLE";
            resources.ApplyResources(chkConvZoneLabelDisplayInIdle, "chkConvZoneLabelDisplayInIdle");
            chkConvZoneLabelDisplayInIdle.ID = "DSDBM_CONV_ZONE_LABEL_DISPLAY_IN_IDLE";
            chkConvZoneLabelDisplayInIdle.LabelWidthFactor = 0.85d;
            chkConvZoneLabelDisplayInIdle.Name = "chkConvZoneLabelDisplayInIdle";
            chkConvZoneLabelDisplayInIdle.NavigatorStream = 0;
            chkConvZoneLabelDisplayInIdle.Value = System.Convert.ToInt16(0);
            // 
            // DSDBM_VOTING_INDICATION_VISIBLE
            // 
            DSDBM_VOTING_INDICATION_VISIBLE.AllowDrop = true;
            DSDBM_VOTING_INDICATION_VISIBLE.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_VOTING_INDICATION_VISIBLE.Caption = "DSDBM_VOTING_INDICATION_VISIBLE";
            resources.ApplyResources(DSDBM_VOTING_INDICATION_VISIBLE, "DSDBM_VOTING_INDICATION_VISIBLE");
            DSDBM_VOTING_INDICATION_VISIBLE.ID = "DSDBM_VOTING_INDICATION_VISIBLE";
            DSDBM_VOTING_INDICATION_VISIBLE.LabelWidthFactor = 0.85d;
            DSDBM_VOTING_INDICATION_VISIBLE.Name = "DSDBM_VOTING_INDICATION_VISIBLE";
            DSDBM_VOTING_INDICATION_VISIBLE.NavigatorStream = 0;
            DSDBM_VOTING_INDICATION_VISIBLE.Value = System.Convert.ToInt16(0);
            // 
            // _tabPageGeneral
            // 
            _tabPageGeneral.BackColor = System.Drawing.SystemColors.Control;
            _tabPageGeneral.Controls.Add(FldFrame4);
            _tabPageGeneral.Controls.Add(_audioLevelDefinitions);
            _tabPageGeneral.Controls.Add(fldFrameSelection);
            _tabPageGeneral.Controls.Add(fldFrame2);
            _tabPageGeneral.Controls.Add(fldFrameAudio);
            _tabPageGeneral.Controls.Add(fldFrame1);
            resources.ApplyResources(_tabPageGeneral, "_tabPageGeneral");
            _tabPageGeneral.Name = "_tabPageGeneral";
            // 
            // FldFrame4
            // 
            FldFrame4.Controls.Add(DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION);
            resources.ApplyResources(FldFrame4, "FldFrame4");
            FldFrame4.Name = "FldFrame4";
            FldFrame4.TabStop = false;
            // 
            // DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION
            // 
            DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION.AllowDrop = true;
            DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION.Caption = "DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION";
            resources.ApplyResources(DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION, "DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION");
            DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION.ID = "DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION";
            DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION.LabelWidthFactor = 0.75d;
            DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION.Name = "DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION";
            DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION.NavigatorStream = 0;
            DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION.Value = System.Convert.ToInt16(0);
            // 
            // _audioLevelDefinitions
            // 
            _audioLevelDefinitions.Controls.Add(DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH);
            _audioLevelDefinitions.Controls.Add(DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW);
            resources.ApplyResources(_audioLevelDefinitions, "_audioLevelDefinitions");
            _audioLevelDefinitions.Name = "_audioLevelDefinitions";
            _audioLevelDefinitions.TabStop = false;
            // 
            // DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH
            // 
            DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH.AllowDrop = true;
            DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH.Caption = "DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH";
            resources.ApplyResources(DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH, "DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH");
            DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH.ID = "DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH";
            DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH.LabelWidthFactor = 0.6d;
            DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH.Name = "DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH";
            DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH.NavigatorStream = 0;
            // 
            // DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW
            // 
            DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW.AllowDrop = true;
            DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW.Caption = "DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW";
            resources.ApplyResources(DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW, "DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW");
            DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW.ID = "DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW";
            DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW.LabelWidthFactor = 0.6d;
            DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW.Name = "DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW";
            DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW.NavigatorStream = 0;
            // 
            // fldFrameSelection
            // 
            fldFrameSelection.Controls.Add(DSDBM_CALL_QUEUING);
            fldFrameSelection.Controls.Add(fldDSDBM_CONFIRMED_CHANNEL_SELECTION);
            fldFrameSelection.Controls.Add(ListOperationWrapAround);
            fldFrameSelection.Controls.Add(DSDBM_BACK_TO_IDLE_TIMEOUT);
            fldFrameSelection.Controls.Add(fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING);
            fldFrameSelection.Controls.Add(cboDSDBM_CONV_DEFAULT_DIALLING);
            fldFrameSelection.Controls.Add(cboDSDBM_GROUP_SELECTION_TIMEOUT);
            resources.ApplyResources(fldFrameSelection, "fldFrameSelection");
            fldFrameSelection.Name = "fldFrameSelection";
            fldFrameSelection.TabStop = false;
            // 
            // DSDBM_CALL_QUEUING
            // 
            DSDBM_CALL_QUEUING.AllowDrop = true;
            DSDBM_CALL_QUEUING.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_CALL_QUEUING.Caption = "DSDBM_CALL_QUEUING";
            DSDBM_CALL_QUEUING.ID = "DSDBM_CALL_QUEUING";
            DSDBM_CALL_QUEUING.LabelWidthFactor = 0.55d;
            resources.ApplyResources(DSDBM_CALL_QUEUING, "DSDBM_CALL_QUEUING");
            DSDBM_CALL_QUEUING.Name = "DSDBM_CALL_QUEUING";
            DSDBM_CALL_QUEUING.NavigatorStream = 0;
            // 
            // fldDSDBM_CONFIRMED_CHANNEL_SELECTION
            // 
            fldDSDBM_CONFIRMED_CHANNEL_SELECTION.AllowDrop = true;
            fldDSDBM_CONFIRMED_CHANNEL_SELECTION.BackColor = System.Drawing.SystemColors.Control;
            fldDSDBM_CONFIRMED_CHANNEL_SELECTION.Caption = "DSDBM_CONFIRMED_CHANNEL_SELECTION";
            resources.ApplyResources(fldDSDBM_CONFIRMED_CHANNEL_SELECTION, "fldDSDBM_CONFIRMED_CHANNEL_SELECTION");
            fldDSDBM_CONFIRMED_CHANNEL_SELECTION.ID = "DSDBM_CONFIRMED_CHANNEL_SELECTION";
            fldDSDBM_CONFIRMED_CHANNEL_SELECTION.LabelWidthFactor = 0.55d;
            fldDSDBM_CONFIRMED_CHANNEL_SELECTION.Name = "fldDSDBM_CONFIRMED_CHANNEL_SELECTION";
            fldDSDBM_CONFIRMED_CHANNEL_SELECTION.NavigatorStream = 0;
            fldDSDBM_CONFIRMED_CHANNEL_SELECTION.Value = System.Convert.ToInt16(0);
            // 
            // ListOperationWrapAround
            // 
            ListOperationWrapAround.AllowDrop = true;
            ListOperationWrapAround.BackColor = System.Drawing.SystemColors.Control;
            ListOperationWrapAround.Caption = "ListOperationWrapAround";
            resources.ApplyResources(ListOperationWrapAround, "ListOperationWrapAround");
            ListOperationWrapAround.ID = "ListOperationWrapAround";
            ListOperationWrapAround.LabelWidthFactor = 0.55d;
            ListOperationWrapAround.Name = "ListOperationWrapAround";
            ListOperationWrapAround.NavigatorStream = 0;
            ListOperationWrapAround.Value = System.Convert.ToInt16(0);
            // 
            // DSDBM_BACK_TO_IDLE_TIMEOUT
            // 
            DSDBM_BACK_TO_IDLE_TIMEOUT.AllowDrop = true;
            DSDBM_BACK_TO_IDLE_TIMEOUT.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_BACK_TO_IDLE_TIMEOUT.Caption = "DSDBM_BACK_TO_IDLE_TIMEOUT";
            resources.ApplyResources(DSDBM_BACK_TO_IDLE_TIMEOUT, "DSDBM_BACK_TO_IDLE_TIMEOUT");
            DSDBM_BACK_TO_IDLE_TIMEOUT.ID = "DSDBM_BACK_TO_IDLE_TIMEOUT";
            DSDBM_BACK_TO_IDLE_TIMEOUT.LabelWidthFactor = 0.55d;
            DSDBM_BACK_TO_IDLE_TIMEOUT.Name = "DSDBM_BACK_TO_IDLE_TIMEOUT";
            DSDBM_BACK_TO_IDLE_TIMEOUT.NavigatorStream = 0;
            // 
            // fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING
            // 
            fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING.AllowDrop = true;
            fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING.BackColor = System.Drawing.SystemColors.Control;
            fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING.Caption = "DSDBM_ACROSS_ZONE_CHANNEL_DIALLING";
            resources.ApplyResources(fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING, "fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING");
            fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING.ID = "DSDBM_ACROSS_ZONE_CHANNEL_DIALLING";
            fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING.LabelWidthFactor = 0.55d;
            fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING.Name = "fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING";
            fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING.NavigatorStream = 0;
            fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING.Value = System.Convert.ToInt16(0);
            // 
            // cboDSDBM_CONV_DEFAULT_DIALLING
            // 
            cboDSDBM_CONV_DEFAULT_DIALLING.AllowDrop = true;
            cboDSDBM_CONV_DEFAULT_DIALLING.BackColor = System.Drawing.SystemColors.Control;
            cboDSDBM_CONV_DEFAULT_DIALLING.Caption = "DSDBM_CONV_DEFAULT_DIALLING";
            resources.ApplyResources(cboDSDBM_CONV_DEFAULT_DIALLING, "cboDSDBM_CONV_DEFAULT_DIALLING");
            cboDSDBM_CONV_DEFAULT_DIALLING.ID = "DSDBM_CONV_DEFAULT_DIALLING";
            cboDSDBM_CONV_DEFAULT_DIALLING.LabelWidthFactor = 0.55d;
            cboDSDBM_CONV_DEFAULT_DIALLING.Name = "cboDSDBM_CONV_DEFAULT_DIALLING";
            cboDSDBM_CONV_DEFAULT_DIALLING.NavigatorStream = 0;
            // 
            // cboDSDBM_GROUP_SELECTION_TIMEOUT
            // 
            cboDSDBM_GROUP_SELECTION_TIMEOUT.AllowDrop = true;
            cboDSDBM_GROUP_SELECTION_TIMEOUT.BackColor = System.Drawing.SystemColors.Control;
            cboDSDBM_GROUP_SELECTION_TIMEOUT.Caption = "DSDBM_GROUP_SELECTION_TIMEOUT";
            resources.ApplyResources(cboDSDBM_GROUP_SELECTION_TIMEOUT, "cboDSDBM_GROUP_SELECTION_TIMEOUT");
            cboDSDBM_GROUP_SELECTION_TIMEOUT.ID = "DSDBM_GROUP_SELECTION_TIMEOUT";
            cboDSDBM_GROUP_SELECTION_TIMEOUT.LabelWidthFactor = 0.55d;
            cboDSDBM_GROUP_SELECTION_TIMEOUT.Name = "cboDSDBM_GROUP_SELECTION_TIMEOUT";
            cboDSDBM_GROUP_SELECTION_TIMEOUT.NavigatorStream = 0;
            // 
            // fldFrame2
            // 
            fldFrame2.Controls.Add(DSDBM_LISTEN_IN_ENABLED);
            fldFrame2.Controls.Add(DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED);
            resources.ApplyResources(fldFrame2, "fldFrame2");
            fldFrame2.Name = "fldFrame2";
            fldFrame2.TabStop = false;
            // 
            // DSDBM_LISTEN_IN_ENABLED
            // 
            DSDBM_LISTEN_IN_ENABLED.AllowDrop = true;
            DSDBM_LISTEN_IN_ENABLED.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_LISTEN_IN_ENABLED.Caption = "DSDBM_LISTEN_IN_ENABLED";
            resources.ApplyResources(DSDBM_LISTEN_IN_ENABLED, "DSDBM_LISTEN_IN_ENABLED");
            DSDBM_LISTEN_IN_ENABLED.ID = "DSDBM_LISTEN_IN_ENABLED";
            DSDBM_LISTEN_IN_ENABLED.LabelWidthFactor = 0.75d;
            DSDBM_LISTEN_IN_ENABLED.Name = "DSDBM_LISTEN_IN_ENABLED";
            DSDBM_LISTEN_IN_ENABLED.NavigatorStream = 0;
            DSDBM_LISTEN_IN_ENABLED.Value = System.Convert.ToInt16(0);
            // 
            // DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED
            // 
            DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED.AllowDrop = true;
            DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED.Caption = "DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED";
            resources.ApplyResources(DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED, "DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED");
            DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED.ID = "DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED";
            DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED.LabelWidthFactor = 0.75d;
            DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED.Name = "DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED";
            DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED.NavigatorStream = 0;
            DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED.Value = System.Convert.ToInt16(0);
            // 
            // fldFrameAudio
            // 
            fldFrameAudio.Controls.Add(DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF);
            fldFrameAudio.Controls.Add(DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL);
            fldFrameAudio.Controls.Add(DSDBM_HUSHED_VOLUME_DIFFERENCE);
            fldFrameAudio.Controls.Add(DSDBM_MIC_SENSITIVITY_LEVEL);
            fldFrameAudio.Controls.Add(fldAudibleIndicatorsLevel);
            fldFrameAudio.Controls.Add(MinimumTone);
            fldFrameAudio.Controls.Add(chkT2000MicAttached_t9k);
            fldFrameAudio.Controls.Add(fldMinimumVolumeLevel);
            fldFrameAudio.Controls.Add(fldConfidenceTonesLevel);
            fldFrameAudio.Controls.Add(fldConfidenceTones);
            fldFrameAudio.Controls.Add(fldAudibleMode);
            resources.ApplyResources(fldFrameAudio, "fldFrameAudio");
            fldFrameAudio.Name = "fldFrameAudio";
            fldFrameAudio.TabStop = false;
            // 
            // DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF
            // 
            DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF.Caption = "DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF";
            resources.ApplyResources(DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF, "DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF");
            DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF.ID = "DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF";
            DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF.LabelWidthFactor = 0.6d;
            DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF.Name = "DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF";
            DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF.NavigatorStream = 0;
            DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF.ReadOnly = false;
            // 
            // DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL
            // 
            DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL.Caption = "DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL";
            resources.ApplyResources(DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL, "DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL");
            DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL.ID = "DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL";
            DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL.LabelWidthFactor = 0.6d;
            DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL.Name = "DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL";
            DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL.NavigatorStream = 0;
            DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL.ReadOnly = false;
            // 
            // DSDBM_HUSHED_VOLUME_DIFFERENCE
            // 
            DSDBM_HUSHED_VOLUME_DIFFERENCE.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_HUSHED_VOLUME_DIFFERENCE.Caption = "DSDBM_HUSHED_VOLUME_DIFFERENCE";
            resources.ApplyResources(DSDBM_HUSHED_VOLUME_DIFFERENCE, "DSDBM_HUSHED_VOLUME_DIFFERENCE");
            DSDBM_HUSHED_VOLUME_DIFFERENCE.ID = "DSDBM_HUSHED_VOLUME_DIFFERENCE";
            DSDBM_HUSHED_VOLUME_DIFFERENCE.LabelWidthFactor = 0.6d;
            DSDBM_HUSHED_VOLUME_DIFFERENCE.Name = "DSDBM_HUSHED_VOLUME_DIFFERENCE";
            DSDBM_HUSHED_VOLUME_DIFFERENCE.NavigatorStream = 0;
            DSDBM_HUSHED_VOLUME_DIFFERENCE.ReadOnly = false;
            // 
            // DSDBM_MIC_SENSITIVITY_LEVEL
            // 
            DSDBM_MIC_SENSITIVITY_LEVEL.AllowDrop = true;
            DSDBM_MIC_SENSITIVITY_LEVEL.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_MIC_SENSITIVITY_LEVEL.Caption = "DSDBM_MIC_SENSITIVITY_LEVEL";
            resources.ApplyResources(DSDBM_MIC_SENSITIVITY_LEVEL, "DSDBM_MIC_SENSITIVITY_LEVEL");
            DSDBM_MIC_SENSITIVITY_LEVEL.ID = "DSDBM_MIC_SENSITIVITY_LEVEL";
            DSDBM_MIC_SENSITIVITY_LEVEL.LabelWidthFactor = 0.6d;
            DSDBM_MIC_SENSITIVITY_LEVEL.Name = "DSDBM_MIC_SENSITIVITY_LEVEL";
            DSDBM_MIC_SENSITIVITY_LEVEL.NavigatorStream = 0;
            // 
            // fldAudibleIndicatorsLevel
            // 
            fldAudibleIndicatorsLevel.AllowDrop = true;
            fldAudibleIndicatorsLevel.BackColor = System.Drawing.SystemColors.Control;
            fldAudibleIndicatorsLevel.Caption = "AudibleIndicatorsLevel";
            resources.ApplyResources(fldAudibleIndicatorsLevel, "fldAudibleIndicatorsLevel");
            fldAudibleIndicatorsLevel.ID = "AudibleIndicatorsLevel";
            fldAudibleIndicatorsLevel.LabelWidthFactor = 0.6d;
            fldAudibleIndicatorsLevel.Name = "fldAudibleIndicatorsLevel";
            fldAudibleIndicatorsLevel.NavigatorStream = 0;
            // 
            // MinimumTone
            // 
            MinimumTone.BackColor = System.Drawing.SystemColors.Control;
            MinimumTone.Caption = "MinimumTone";
            resources.ApplyResources(MinimumTone, "MinimumTone");
            MinimumTone.ID = "MinimumTone";
            MinimumTone.LabelWidthFactor = 0.6d;
            MinimumTone.Name = "MinimumTone";
            MinimumTone.NavigatorStream = 0;
            MinimumTone.ReadOnly = false;
            // 
            // chkT2000MicAttached_t9k
            // 
            chkT2000MicAttached_t9k.AllowDrop = true;
            chkT2000MicAttached_t9k.BackColor = System.Drawing.SystemColors.Control;
            chkT2000MicAttached_t9k.Caption = "T2000MicAttached_t9k";
            resources.ApplyResources(chkT2000MicAttached_t9k, "chkT2000MicAttached_t9k");
            chkT2000MicAttached_t9k.ID = "T2000MicAttached_t9k";
            chkT2000MicAttached_t9k.LabelWidthFactor = 0.6d;
            chkT2000MicAttached_t9k.Name = "chkT2000MicAttached_t9k";
            chkT2000MicAttached_t9k.NavigatorStream = 0;
            chkT2000MicAttached_t9k.Value = System.Convert.ToInt16(0);
            // 
            // fldMinimumVolumeLevel
            // 
            fldMinimumVolumeLevel.BackColor = System.Drawing.SystemColors.Control;
            fldMinimumVolumeLevel.Caption = "MinimumVolumeLevel";
            resources.ApplyResources(fldMinimumVolumeLevel, "fldMinimumVolumeLevel");
            fldMinimumVolumeLevel.ID = "MinimumVolumeLevel";
            fldMinimumVolumeLevel.LabelWidthFactor = 0.6d;
            fldMinimumVolumeLevel.Name = "fldMinimumVolumeLevel";
            fldMinimumVolumeLevel.NavigatorStream = 0;
            fldMinimumVolumeLevel.ReadOnly = false;
            // 
            // fldConfidenceTonesLevel
            // 
            fldConfidenceTonesLevel.AllowDrop = true;
            fldConfidenceTonesLevel.BackColor = System.Drawing.SystemColors.Control;
            fldConfidenceTonesLevel.Caption = "ConfidenceTonesLevel";
            resources.ApplyResources(fldConfidenceTonesLevel, "fldConfidenceTonesLevel");
            fldConfidenceTonesLevel.ID = "ConfidenceTonesLevel";
            fldConfidenceTonesLevel.LabelWidthFactor = 0.6d;
            fldConfidenceTonesLevel.Name = "fldConfidenceTonesLevel";
            fldConfidenceTonesLevel.NavigatorStream = 0;
            // 
            // fldConfidenceTones
            // 
            fldConfidenceTones.AllowDrop = true;
            fldConfidenceTones.BackColor = System.Drawing.SystemColors.Control;
            fldConfidenceTones.Caption = "ConfidenceTones";
            resources.ApplyResources(fldConfidenceTones, "fldConfidenceTones");
            fldConfidenceTones.ID = "ConfidenceTones";
            fldConfidenceTones.LabelWidthFactor = 0.6d;
            fldConfidenceTones.Name = "fldConfidenceTones";
            fldConfidenceTones.NavigatorStream = 0;
            fldConfidenceTones.Value = System.Convert.ToInt16(0);
            // 
            // fldAudibleMode
            // 
            fldAudibleMode.AllowDrop = true;
            fldAudibleMode.BackColor = System.Drawing.SystemColors.Control;
            fldAudibleMode.Caption = "Audible Operation Mode";
            resources.ApplyResources(fldAudibleMode, "fldAudibleMode");
            fldAudibleMode.ID = "DSDBM_AUDIBLE_OPERATION_MODE";
            fldAudibleMode.LabelWidthFactor = 0.6d;
            fldAudibleMode.Name = "fldAudibleMode";
            fldAudibleMode.NavigatorStream = 0;
            // 
            // fldFrame1
            // 
            fldFrame1.Controls.Add(DSDBM_MANUAL_RESPONSE_ALERT_TIMER);
            resources.ApplyResources(fldFrame1, "fldFrame1");
            fldFrame1.Name = "fldFrame1";
            fldFrame1.TabStop = false;
            // 
            // DSDBM_MANUAL_RESPONSE_ALERT_TIMER
            // 
            DSDBM_MANUAL_RESPONSE_ALERT_TIMER.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_MANUAL_RESPONSE_ALERT_TIMER.Caption = "DSDBM_MANUAL_RESPONSE_ALERT_TIMER";
            resources.ApplyResources(DSDBM_MANUAL_RESPONSE_ALERT_TIMER, "DSDBM_MANUAL_RESPONSE_ALERT_TIMER");
            DSDBM_MANUAL_RESPONSE_ALERT_TIMER.ID = "DSDBM_MANUAL_RESPONSE_ALERT_TIMER";
            DSDBM_MANUAL_RESPONSE_ALERT_TIMER.LabelWidthFactor = 0.55d;
            DSDBM_MANUAL_RESPONSE_ALERT_TIMER.Name = "DSDBM_MANUAL_RESPONSE_ALERT_TIMER";
            DSDBM_MANUAL_RESPONSE_ALERT_TIMER.NavigatorStream = 0;
            DSDBM_MANUAL_RESPONSE_ALERT_TIMER.ReadOnly = false;
            // 
            // TabControl
            // 
            resources.ApplyResources(TabControl, "TabControl");
            TabControl.Controls.Add(_tabPageGeneral);
            TabControl.Controls.Add(_tabPageDisplay);
            TabControl.Controls.Add(_tabPageGps);
            TabControl.Controls.Add(_tabPageCustomStrings);
            TabControl.Controls.Add(_tabPageRenameZoneLabels);
            TabControl.Controls.Add(_tabPageRenameRepeaterLabels);
            TabControl.Controls.Add(_tabPageVoiceAnnunciation);
            TabControl.Controls.Add(_tabPagePersistentState);
            TabControl.Multiline = true;
            TabControl.Name = "TabControl";
            TabControl.SelectedIndex = 0;
            TabControl.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight;
            // 
            // _tabPageGps
            // 
            _tabPageGps.BackColor = System.Drawing.SystemColors.Control;
            _tabPageGps.Controls.Add(GroupBox2);
            _tabPageGps.Controls.Add(GpsUIOptions1);
            resources.ApplyResources(_tabPageGps, "_tabPageGps");
            _tabPageGps.Name = "_tabPageGps";
            // 
            // GroupBox2
            // 
            resources.ApplyResources(GroupBox2, "GroupBox2");
            GroupBox2.Controls.Add(DSDBM_GPS_MAX_TERMINALS_OF_INTEREST);
            GroupBox2.Name = "GroupBox2";
            GroupBox2.TabStop = false;
            // 
            // DSDBM_GPS_MAX_TERMINALS_OF_INTEREST
            // 
            DSDBM_GPS_MAX_TERMINALS_OF_INTEREST.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_GPS_MAX_TERMINALS_OF_INTEREST.Caption = "DSDBM_GPS_MAX_TERMINALS_OF_INTEREST";
            resources.ApplyResources(DSDBM_GPS_MAX_TERMINALS_OF_INTEREST, "DSDBM_GPS_MAX_TERMINALS_OF_INTEREST");
            DSDBM_GPS_MAX_TERMINALS_OF_INTEREST.ID = "DSDBM_GPS_MAX_TERMINALS_OF_INTEREST";
            DSDBM_GPS_MAX_TERMINALS_OF_INTEREST.LabelWidthFactor = 0.6d;
            DSDBM_GPS_MAX_TERMINALS_OF_INTEREST.Name = "DSDBM_GPS_MAX_TERMINALS_OF_INTEREST";
            DSDBM_GPS_MAX_TERMINALS_OF_INTEREST.NavigatorStream = 0;
            DSDBM_GPS_MAX_TERMINALS_OF_INTEREST.ReadOnly = false;
            // 
            // GpsUIOptions1
            // 
            resources.ApplyResources(GpsUIOptions1, "GpsUIOptions1");
            GpsUIOptions1.Name = "GpsUIOptions1";
            // 
            // _tabPageCustomStrings
            // 
            _tabPageCustomStrings.BackColor = System.Drawing.SystemColors.Control;
            _tabPageCustomStrings.Controls.Add(UsrctlCustomStrings1);
            resources.ApplyResources(_tabPageCustomStrings, "_tabPageCustomStrings");
            _tabPageCustomStrings.Name = "_tabPageCustomStrings";
            // 
            // UsrctlCustomStrings1
            // 
            resources.ApplyResources(UsrctlCustomStrings1, "UsrctlCustomStrings1");
            UsrctlCustomStrings1.Name = "UsrctlCustomStrings1";
            // 
            // _tabPageRenameRepeaterLabels
            // 
            _tabPageRenameRepeaterLabels.BackColor = System.Drawing.SystemColors.Control;
            _tabPageRenameRepeaterLabels.Controls.Add(RepeaterRenaming1);
            resources.ApplyResources(_tabPageRenameRepeaterLabels, "_tabPageRenameRepeaterLabels");
            _tabPageRenameRepeaterLabels.Name = "_tabPageRenameRepeaterLabels";
            // 
            // RepeaterRenaming1
            // 
            resources.ApplyResources(RepeaterRenaming1, "RepeaterRenaming1");
            RepeaterRenaming1.Name = "RepeaterRenaming1";
            // 
            // _tabPageVoiceAnnunciation
            // 
            _tabPageVoiceAnnunciation.BackColor = System.Drawing.SystemColors.Control;
            _tabPageVoiceAnnunciation.Controls.Add(VoiceAnnunciationUIPreferences1);
            resources.ApplyResources(_tabPageVoiceAnnunciation, "_tabPageVoiceAnnunciation");
            _tabPageVoiceAnnunciation.Name = "_tabPageVoiceAnnunciation";
            // 
            // VoiceAnnunciationUIPreferences1
            // 
            resources.ApplyResources(VoiceAnnunciationUIPreferences1, "VoiceAnnunciationUIPreferences1");
            VoiceAnnunciationUIPreferences1.Name = "VoiceAnnunciationUIPreferences1";
            // 
            // _tabPagePersistentState
            // 
            _tabPagePersistentState.BackColor = System.Drawing.SystemColors.Control;
            _tabPagePersistentState.Controls.Add(MissedCallIndicationFrame);
            _tabPagePersistentState.Controls.Add(FldFrame5);
            resources.ApplyResources(_tabPagePersistentState, "_tabPagePersistentState");
            _tabPagePersistentState.Name = "_tabPagePersistentState";
            // 
            // MissedCallIndicationFrame
            // 
            MissedCallIndicationFrame.Controls.Add(DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE);
            MissedCallIndicationFrame.Controls.Add(DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE);
            resources.ApplyResources(MissedCallIndicationFrame, "MissedCallIndicationFrame");
            MissedCallIndicationFrame.Name = "MissedCallIndicationFrame";
            MissedCallIndicationFrame.TabStop = false;
            // 
            // DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE
            // 
            DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE.AllowDrop = true;
            DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE.Caption = "DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE";
            resources.ApplyResources(DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE, "DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE");
            DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE.ID = "DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE";
            DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE.LabelWidthFactor = 0.85d;
            DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE.Name = "DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE";
            DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE.NavigatorStream = 0;
            DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE.Value = System.Convert.ToInt16(0);
            // 
            // DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE
            // 
            DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE.AllowDrop = true;
            DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE.Caption = "DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE";
            resources.ApplyResources(DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE, "DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE");
            DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE.ID = "DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE";
            DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE.LabelWidthFactor = 0.85d;
            DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE.Name = "DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE";
            DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE.NavigatorStream = 0;
            DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE.Value = System.Convert.ToInt16(0);
            // 
            // FldFrame5
            // 
            FldFrame5.Controls.Add(DSDBM_LAST_OVER_REPEAT_PERSIST_STATE);
            FldFrame5.Controls.Add(DSDBM_LAST_OVER_REPEAT_INITIAL_STATE);
            resources.ApplyResources(FldFrame5, "FldFrame5");
            FldFrame5.Name = "FldFrame5";
            FldFrame5.TabStop = false;
            // 
            // DSDBM_LAST_OVER_REPEAT_PERSIST_STATE
            // 
            DSDBM_LAST_OVER_REPEAT_PERSIST_STATE.AllowDrop = true;
            DSDBM_LAST_OVER_REPEAT_PERSIST_STATE.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_LAST_OVER_REPEAT_PERSIST_STATE.Caption = "DSDBM_LAST_OVER_REPEAT_PERSIST_STATE";
            resources.ApplyResources(DSDBM_LAST_OVER_REPEAT_PERSIST_STATE, "DSDBM_LAST_OVER_REPEAT_PERSIST_STATE");
            DSDBM_LAST_OVER_REPEAT_PERSIST_STATE.ID = "DSDBM_LAST_OVER_REPEAT_PERSIST_STATE";
            DSDBM_LAST_OVER_REPEAT_PERSIST_STATE.LabelWidthFactor = 0.85d;
            DSDBM_LAST_OVER_REPEAT_PERSIST_STATE.Name = "DSDBM_LAST_OVER_REPEAT_PERSIST_STATE";
            DSDBM_LAST_OVER_REPEAT_PERSIST_STATE.NavigatorStream = 0;
            DSDBM_LAST_OVER_REPEAT_PERSIST_STATE.Value = System.Convert.ToInt16(0);
            // 
            // DSDBM_LAST_OVER_REPEAT_INITIAL_STATE
            // 
            DSDBM_LAST_OVER_REPEAT_INITIAL_STATE.AllowDrop = true;
            DSDBM_LAST_OVER_REPEAT_INITIAL_STATE.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_LAST_OVER_REPEAT_INITIAL_STATE.Caption = "DSDBM_LAST_OVER_REPEAT_INITIAL_STATE";
            resources.ApplyResources(DSDBM_LAST_OVER_REPEAT_INITIAL_STATE, "DSDBM_LAST_OVER_REPEAT_INITIAL_STATE");
            DSDBM_LAST_OVER_REPEAT_INITIAL_STATE.ID = "DSDBM_LAST_OVER_REPEAT_INITIAL_STATE";
            DSDBM_LAST_OVER_REPEAT_INITIAL_STATE.LabelWidthFactor = 0.85d;
            DSDBM_LAST_OVER_REPEAT_INITIAL_STATE.Name = "DSDBM_LAST_OVER_REPEAT_INITIAL_STATE";
            DSDBM_LAST_OVER_REPEAT_INITIAL_STATE.NavigatorStream = 0;
            DSDBM_LAST_OVER_REPEAT_INITIAL_STATE.Value = System.Convert.ToInt16(0);
            // 
            // usrctlUIPreferencesTriModeMobile
            // 
            this.Controls.Add(TabControl);
            this.Name = "usrctlUIPreferencesTriModeMobile";
            resources.ApplyResources(this, "$this");
            Load += usrctlUIPreferencesTriModeMobile_Load;
            this.Controls.SetChildIndex(TabControl, 0);
            _tabPageRenameZoneLabels.ResumeLayout(false);
            fraRenameZone.ResumeLayout(false);
            _tabPageDisplay.ResumeLayout(false);
            _lastDialledCallFrame.ResumeLayout(false);
            _groupTimeDate.ResumeLayout(false);
            GroupBox1.ResumeLayout(false);
            fraDefaultDisplay.ResumeLayout(false);
            fldFrameIndicators.ResumeLayout(false);
            _tabPageGeneral.ResumeLayout(false);
            FldFrame4.ResumeLayout(false);
            _audioLevelDefinitions.ResumeLayout(false);
            fldFrameSelection.ResumeLayout(false);
            fldFrame2.ResumeLayout(false);
            fldFrameAudio.ResumeLayout(false);
            fldFrame1.ResumeLayout(false);
            TabControl.ResumeLayout(false);
            _tabPageGps.ResumeLayout(false);
            GroupBox2.ResumeLayout(false);
            _tabPageCustomStrings.ResumeLayout(false);
            _tabPageRenameRepeaterLabels.ResumeLayout(false);
            _tabPageVoiceAnnunciation.ResumeLayout(false);
            _tabPagePersistentState.ResumeLayout(false);
            MissedCallIndicationFrame.ResumeLayout(false);
            FldFrame5.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
