Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlUIPreferencesTriModeMobile
    Inherits UI.XPAUserControlBase

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
<System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrctlUIPreferencesTriModeMobile))
        Me._tabPageRenameZoneLabels = New System.Windows.Forms.TabPage()
        Me.fraRenameZone = New UI.fldFrame()
        Me.DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL = New UI.fldTextField()
        Me.DSDBM_CUSTOM_ZONES_LSK_LABEL = New UI.fldTextField()
        Me.DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL = New UI.fldTextField()
        Me.DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL = New UI.fldTextField()
        Me.DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL = New UI.fldTextField()
        Me.DSDBM_CUSTOM_ZONES_MENU_LABEL = New UI.fldTextField()
        Me._tabPageDisplay = New System.Windows.Forms.TabPage()
        Me._lastDialledCallFrame = New UI.fldFrame()
        Me.FldTextField2 = New UI.fldTextField()
        Me.DSDBM_DISPLAY_LAST_DIALLED_CALL = New UI.fldComboField()
        Me.DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME = New UI.fldTextField()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.DSDBM_DATE_FORMAT = New UI.fldComboField()
        Me.fldDsdbmClockFormat = New UI.fldComboField()
        Me.fldDsdbmClockEnabled = New UI.fldCheckboxField()
        Me.fraDefaultDisplay = New UI.fldFrame()
        Me.DSDBM_MINIMUM_BACKLIGHT_INTENSITY = New UI.fldComboField()
        Me.fldDSDBM_BACKLIGHT_FOR_RX_VOICE = New UI.fldCheckboxField()
        Me.fldBacklightMode = New UI.fldComboField()
        Me.fldBacklightDuration = New UI.fldTextField()
        Me.fldTextField1 = New UI.fldTextField()
        Me.fldFrameIndicators = New UI.fldFrame()
        Me.DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE = New UI.fldCheckboxField()
        Me.FldCheckboxField3 = New UI.fldCheckboxField()
        Me.fldCheckboxField1 = New UI.fldCheckboxField()
        Me.chkDSDBM_CHANNEL_FREED_INDIC = New UI.fldCheckboxField()
        Me.chkConvRSSIDisplayInIdle = New UI.fldCheckboxField()
        Me.chkConvZoneDisplayInIdle = New UI.fldCheckboxField()
        Me.chkConvZoneLabelDisplayInIdle = New UI.fldCheckboxField()
        Me.DSDBM_VOTING_INDICATION_VISIBLE = New UI.fldCheckboxField()
        Me._tabPageGeneral = New System.Windows.Forms.TabPage()
        Me.FldFrame4 = New UI.fldFrame()
        Me.DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION = New UI.fldCheckboxField()
        Me._audioLevelDefinitions = New UI.fldFrame()
        Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH = New UI.fldComboField()
        Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW = New UI.fldComboField()
        Me.fldFrameSelection = New UI.fldFrame()
        Me.DSDBM_CALL_QUEUING = New UI.fldComboField()
        Me.fldDSDBM_CONFIRMED_CHANNEL_SELECTION = New UI.fldCheckboxField()
        Me.ListOperationWrapAround = New UI.fldCheckboxField()
        Me.DSDBM_BACK_TO_IDLE_TIMEOUT = New UI.fldComboField()
        Me.fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING = New UI.fldCheckboxField()
        Me.cboDSDBM_CONV_DEFAULT_DIALLING = New UI.fldComboField()
        Me.cboDSDBM_GROUP_SELECTION_TIMEOUT = New UI.fldComboField()
        Me.fldFrame2 = New UI.fldFrame()
        Me.DSDBM_LISTEN_IN_ENABLED = New UI.fldCheckboxField()
        Me.DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED = New UI.fldCheckboxField()
        Me.fldFrameAudio = New UI.fldFrame()
        Me.DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF = New UI.fldTextField()
        Me.DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL = New UI.fldTextField()
        Me.DSDBM_HUSHED_VOLUME_DIFFERENCE = New UI.fldTextField()
        Me.DSDBM_MIC_SENSITIVITY_LEVEL = New UI.fldComboField()
        Me.fldAudibleIndicatorsLevel = New UI.fldComboField()
        Me.MinimumTone = New UI.fldTextField()
        Me.chkT2000MicAttached_t9k = New UI.fldCheckboxField()
        Me.fldMinimumVolumeLevel = New UI.fldTextField()
        Me.fldConfidenceTonesLevel = New UI.fldComboField()
        Me.fldConfidenceTones = New UI.fldCheckboxField()
        Me.fldAudibleMode = New UI.fldComboField()
        Me.fldFrame1 = New UI.fldFrame()
        Me.DSDBM_MANUAL_RESPONSE_ALERT_TIMER = New UI.fldTextField()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me._tabPageGps = New System.Windows.Forms.TabPage()
        Me.GpsUIOptions1 = New UI.GpsUIOptions()
        Me._tabPageCustomStrings = New System.Windows.Forms.TabPage()
        Me.UsrctlCustomStrings1 = New UI.usrctlCustomStrings()
        Me._tabPageRenameRepeaterLabels = New System.Windows.Forms.TabPage()
        Me.RepeaterRenaming1 = New UI.MobileRepeaterRenaming()
        Me._tabPageVoiceAnnunciation = New System.Windows.Forms.TabPage()
        Me.FldFrame3 = New UI.fldFrame()
        Me.FldCheckboxField2 = New UI.fldCheckboxField()
        Me.FldVoiceAnnunciationEnabled = New UI.fldCheckboxField()
        Me._tabPagePersistentState = New System.Windows.Forms.TabPage()
        Me.MissedCallIndicationFrame = New UI.fldFrame()
        Me.DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE = New UI.fldCheckboxField()
        Me.DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE = New UI.fldCheckboxField()
        Me.FldFrame5 = New UI.fldFrame()
        Me.DSDBM_LAST_OVER_REPEAT_PERSIST_STATE = New UI.fldCheckboxField()
        Me.DSDBM_LAST_OVER_REPEAT_INITIAL_STATE = New UI.fldCheckboxField()
        Me.VoiceAnnunciationFrame = New UI.fldFrame()
        Me.DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE = New UI.fldCheckboxField()
        Me.FldCheckboxField5 = New UI.fldCheckboxField()
        Me._tabPageRenameZoneLabels.SuspendLayout()
        Me.fraRenameZone.SuspendLayout()
        Me._tabPageDisplay.SuspendLayout()
        Me._lastDialledCallFrame.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.fraDefaultDisplay.SuspendLayout()
        Me.fldFrameIndicators.SuspendLayout()
        Me._tabPageGeneral.SuspendLayout()
        Me.FldFrame4.SuspendLayout()
        Me._audioLevelDefinitions.SuspendLayout()
        Me.fldFrameSelection.SuspendLayout()
        Me.fldFrame2.SuspendLayout()
        Me.fldFrameAudio.SuspendLayout()
        Me.fldFrame1.SuspendLayout()
        Me.TabControl.SuspendLayout()
        Me._tabPageGps.SuspendLayout()
        Me._tabPageCustomStrings.SuspendLayout()
        Me._tabPageRenameRepeaterLabels.SuspendLayout()
        Me._tabPageVoiceAnnunciation.SuspendLayout()
        Me.FldFrame3.SuspendLayout()
        Me._tabPagePersistentState.SuspendLayout()
        Me.MissedCallIndicationFrame.SuspendLayout()
        Me.FldFrame5.SuspendLayout()
        Me.VoiceAnnunciationFrame.SuspendLayout()
        Me.SuspendLayout()
        '
        '_tabPageRenameZoneLabels
        '
        Me._tabPageRenameZoneLabels.BackColor = System.Drawing.SystemColors.Control
        Me._tabPageRenameZoneLabels.Controls.Add(Me.fraRenameZone)
        resources.ApplyResources(Me._tabPageRenameZoneLabels, "_tabPageRenameZoneLabels")
        Me._tabPageRenameZoneLabels.Name = "_tabPageRenameZoneLabels"
        '
        'fraRenameZone
        '
        Me.fraRenameZone.Controls.Add(Me.DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL)
        Me.fraRenameZone.Controls.Add(Me.DSDBM_CUSTOM_ZONES_LSK_LABEL)
        Me.fraRenameZone.Controls.Add(Me.DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL)
        Me.fraRenameZone.Controls.Add(Me.DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL)
        Me.fraRenameZone.Controls.Add(Me.DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL)
        Me.fraRenameZone.Controls.Add(Me.DSDBM_CUSTOM_ZONES_MENU_LABEL)
        resources.ApplyResources(Me.fraRenameZone, "fraRenameZone")
        Me.fraRenameZone.Name = "fraRenameZone"
        Me.fraRenameZone.TabStop = False
        '
        'DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL
        '
        Me.DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL.Caption = "DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL"
        resources.ApplyResources(Me.DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL, "DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL")
        Me.DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL.ID = "DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL"
        Me.DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL.LabelWidthFactor = 0.5R
        Me.DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL.Name = "DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL"
        Me.DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL.ReadOnly = False
        '
        'DSDBM_CUSTOM_ZONES_LSK_LABEL
        '
        Me.DSDBM_CUSTOM_ZONES_LSK_LABEL.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_CUSTOM_ZONES_LSK_LABEL.Caption = "DSDBM_CUSTOM_ZONES_LSK_LABEL"
        resources.ApplyResources(Me.DSDBM_CUSTOM_ZONES_LSK_LABEL, "DSDBM_CUSTOM_ZONES_LSK_LABEL")
        Me.DSDBM_CUSTOM_ZONES_LSK_LABEL.ID = "DSDBM_CUSTOM_ZONES_LSK_LABEL"
        Me.DSDBM_CUSTOM_ZONES_LSK_LABEL.LabelWidthFactor = 0.5R
        Me.DSDBM_CUSTOM_ZONES_LSK_LABEL.Name = "DSDBM_CUSTOM_ZONES_LSK_LABEL"
        Me.DSDBM_CUSTOM_ZONES_LSK_LABEL.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.DSDBM_CUSTOM_ZONES_LSK_LABEL.ReadOnly = False
        '
        'DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL
        '
        Me.DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL.Caption = "DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL"
        resources.ApplyResources(Me.DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL, "DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL")
        Me.DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL.ID = "DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL"
        Me.DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL.LabelWidthFactor = 0.5R
        Me.DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL.Name = "DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL"
        Me.DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL.ReadOnly = False
        '
        'DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL
        '
        Me.DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL.Caption = "DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL"
        resources.ApplyResources(Me.DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL, "DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL")
        Me.DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL.ID = "DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL"
        Me.DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL.LabelWidthFactor = 0.5R
        Me.DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL.Name = "DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL"
        Me.DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL.ReadOnly = False
        '
        'DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL
        '
        Me.DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL.Caption = "DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL"
        resources.ApplyResources(Me.DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL, "DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL")
        Me.DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL.ID = "DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL"
        Me.DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL.LabelWidthFactor = 0.5R
        Me.DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL.Name = "DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL"
        Me.DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL.ReadOnly = False
        '
        'DSDBM_CUSTOM_ZONES_MENU_LABEL
        '
        Me.DSDBM_CUSTOM_ZONES_MENU_LABEL.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_CUSTOM_ZONES_MENU_LABEL.Caption = "DSDBM_CUSTOM_ZONES_MENU_LABEL"
        resources.ApplyResources(Me.DSDBM_CUSTOM_ZONES_MENU_LABEL, "DSDBM_CUSTOM_ZONES_MENU_LABEL")
        Me.DSDBM_CUSTOM_ZONES_MENU_LABEL.ID = "DSDBM_CUSTOM_ZONES_MENU_LABEL"
        Me.DSDBM_CUSTOM_ZONES_MENU_LABEL.LabelWidthFactor = 0.5R
        Me.DSDBM_CUSTOM_ZONES_MENU_LABEL.Name = "DSDBM_CUSTOM_ZONES_MENU_LABEL"
        Me.DSDBM_CUSTOM_ZONES_MENU_LABEL.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.DSDBM_CUSTOM_ZONES_MENU_LABEL.ReadOnly = False
        '
        '_tabPageDisplay
        '
        Me._tabPageDisplay.BackColor = System.Drawing.SystemColors.Control
        Me._tabPageDisplay.Controls.Add(Me._lastDialledCallFrame)
        Me._tabPageDisplay.Controls.Add(Me.GroupBox1)
        Me._tabPageDisplay.Controls.Add(Me.fraDefaultDisplay)
        Me._tabPageDisplay.Controls.Add(Me.fldFrameIndicators)
        resources.ApplyResources(Me._tabPageDisplay, "_tabPageDisplay")
        Me._tabPageDisplay.Name = "_tabPageDisplay"
        '
        '_lastDialledCallFrame
        '
        Me._lastDialledCallFrame.Controls.Add(Me.FldTextField2)
        Me._lastDialledCallFrame.Controls.Add(Me.DSDBM_DISPLAY_LAST_DIALLED_CALL)
        Me._lastDialledCallFrame.Controls.Add(Me.DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME)
        resources.ApplyResources(Me._lastDialledCallFrame, "_lastDialledCallFrame")
        Me._lastDialledCallFrame.Name = "_lastDialledCallFrame"
        Me._lastDialledCallFrame.TabStop = False
        '
        'FldTextField2
        '
        Me.FldTextField2.BackColor = System.Drawing.SystemColors.Control
        Me.FldTextField2.Caption = "DSDBM_LAST_DIALLED_CALL_DISPLAY_TIME"
        resources.ApplyResources(Me.FldTextField2, "FldTextField2")
        Me.FldTextField2.ID = "DSDBM_LAST_DIALLED_CALL_DISPLAY_TIME"
        Me.FldTextField2.LabelWidthFactor = 0.55R
        Me.FldTextField2.Name = "FldTextField2"
        Me.FldTextField2.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.FldTextField2.ReadOnly = False
        '
        'DSDBM_DISPLAY_LAST_DIALLED_CALL
        '
        Me.DSDBM_DISPLAY_LAST_DIALLED_CALL.AllowDrop = True
        Me.DSDBM_DISPLAY_LAST_DIALLED_CALL.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_DISPLAY_LAST_DIALLED_CALL.Caption = "DSDBM_DISPLAY_LAST_DIALLED_CALL"
        resources.ApplyResources(Me.DSDBM_DISPLAY_LAST_DIALLED_CALL, "DSDBM_DISPLAY_LAST_DIALLED_CALL")
        Me.DSDBM_DISPLAY_LAST_DIALLED_CALL.ID = "DSDBM_DISPLAY_LAST_DIALLED_CALL"
        Me.DSDBM_DISPLAY_LAST_DIALLED_CALL.LabelWidthFactor = 0.55R
        Me.DSDBM_DISPLAY_LAST_DIALLED_CALL.Name = "DSDBM_DISPLAY_LAST_DIALLED_CALL"
        Me.DSDBM_DISPLAY_LAST_DIALLED_CALL.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        '
        'DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME
        '
        Me.DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME.Caption = "DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME"
        resources.ApplyResources(Me.DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME, "DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME")
        Me.DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME.ID = "DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME"
        Me.DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME.LabelWidthFactor = 0.55R
        Me.DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME.Name = "DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME"
        Me.DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME.ReadOnly = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.DSDBM_DATE_FORMAT)
        Me.GroupBox1.Controls.Add(Me.fldDsdbmClockFormat)
        Me.GroupBox1.Controls.Add(Me.fldDsdbmClockEnabled)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'DSDBM_DATE_FORMAT
        '
        Me.DSDBM_DATE_FORMAT.AllowDrop = True
        Me.DSDBM_DATE_FORMAT.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_DATE_FORMAT.Caption = "DSDBM_DATE_FORMAT"
        Me.DSDBM_DATE_FORMAT.ID = "DSDBM_DATE_FORMAT"
        Me.DSDBM_DATE_FORMAT.LabelWidthFactor = 0.55R
        resources.ApplyResources(Me.DSDBM_DATE_FORMAT, "DSDBM_DATE_FORMAT")
        Me.DSDBM_DATE_FORMAT.Name = "DSDBM_DATE_FORMAT"
        Me.DSDBM_DATE_FORMAT.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        '
        'fldDsdbmClockFormat
        '
        Me.fldDsdbmClockFormat.AllowDrop = True
        Me.fldDsdbmClockFormat.BackColor = System.Drawing.SystemColors.Control
        Me.fldDsdbmClockFormat.Caption = "DSDBM_CLOCK_FORMAT"
        Me.fldDsdbmClockFormat.ID = "DSDBM_CLOCK_FORMAT"
        Me.fldDsdbmClockFormat.LabelWidthFactor = 0.55R
        resources.ApplyResources(Me.fldDsdbmClockFormat, "fldDsdbmClockFormat")
        Me.fldDsdbmClockFormat.Name = "fldDsdbmClockFormat"
        Me.fldDsdbmClockFormat.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        '
        'fldDsdbmClockEnabled
        '
        Me.fldDsdbmClockEnabled.AllowDrop = True
        Me.fldDsdbmClockEnabled.BackColor = System.Drawing.SystemColors.Control
        Me.fldDsdbmClockEnabled.Caption = "DSDBM_CLOCK_ENABLED"
        Me.fldDsdbmClockEnabled.ID = "DSDBM_CLOCK_ENABLED"
        Me.fldDsdbmClockEnabled.LabelWidthFactor = 0.55R
        resources.ApplyResources(Me.fldDsdbmClockEnabled, "fldDsdbmClockEnabled")
        Me.fldDsdbmClockEnabled.Name = "fldDsdbmClockEnabled"
        Me.fldDsdbmClockEnabled.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.fldDsdbmClockEnabled.Value = 0
        '
        'fraDefaultDisplay
        '
        Me.fraDefaultDisplay.Controls.Add(Me.DSDBM_MINIMUM_BACKLIGHT_INTENSITY)
        Me.fraDefaultDisplay.Controls.Add(Me.fldDSDBM_BACKLIGHT_FOR_RX_VOICE)
        Me.fraDefaultDisplay.Controls.Add(Me.fldBacklightMode)
        Me.fraDefaultDisplay.Controls.Add(Me.fldBacklightDuration)
        Me.fraDefaultDisplay.Controls.Add(Me.fldTextField1)
        resources.ApplyResources(Me.fraDefaultDisplay, "fraDefaultDisplay")
        Me.fraDefaultDisplay.Name = "fraDefaultDisplay"
        Me.fraDefaultDisplay.TabStop = False
        '
        'DSDBM_MINIMUM_BACKLIGHT_INTENSITY
        '
        Me.DSDBM_MINIMUM_BACKLIGHT_INTENSITY.AllowDrop = True
        Me.DSDBM_MINIMUM_BACKLIGHT_INTENSITY.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_MINIMUM_BACKLIGHT_INTENSITY.Caption = "DSDBM_MINIMUM_BACKLIGHT_INTENSITY"
        resources.ApplyResources(Me.DSDBM_MINIMUM_BACKLIGHT_INTENSITY, "DSDBM_MINIMUM_BACKLIGHT_INTENSITY")
        Me.DSDBM_MINIMUM_BACKLIGHT_INTENSITY.ID = "DSDBM_MINIMUM_BACKLIGHT_INTENSITY"
        Me.DSDBM_MINIMUM_BACKLIGHT_INTENSITY.LabelWidthFactor = 0.55R
        Me.DSDBM_MINIMUM_BACKLIGHT_INTENSITY.Name = "DSDBM_MINIMUM_BACKLIGHT_INTENSITY"
        Me.DSDBM_MINIMUM_BACKLIGHT_INTENSITY.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        '
        'fldDSDBM_BACKLIGHT_FOR_RX_VOICE
        '
        Me.fldDSDBM_BACKLIGHT_FOR_RX_VOICE.AllowDrop = True
        Me.fldDSDBM_BACKLIGHT_FOR_RX_VOICE.BackColor = System.Drawing.SystemColors.Control
        Me.fldDSDBM_BACKLIGHT_FOR_RX_VOICE.Caption = "DSDBM_BACKLIGHT_FOR_RX_VOICE"
        resources.ApplyResources(Me.fldDSDBM_BACKLIGHT_FOR_RX_VOICE, "fldDSDBM_BACKLIGHT_FOR_RX_VOICE")
        Me.fldDSDBM_BACKLIGHT_FOR_RX_VOICE.ID = "DSDBM_BACKLIGHT_FOR_RX_VOICE"
        Me.fldDSDBM_BACKLIGHT_FOR_RX_VOICE.LabelWidthFactor = 0.55R
        Me.fldDSDBM_BACKLIGHT_FOR_RX_VOICE.Name = "fldDSDBM_BACKLIGHT_FOR_RX_VOICE"
        Me.fldDSDBM_BACKLIGHT_FOR_RX_VOICE.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.fldDSDBM_BACKLIGHT_FOR_RX_VOICE.Value = 0
        '
        'fldBacklightMode
        '
        Me.fldBacklightMode.AllowDrop = True
        Me.fldBacklightMode.BackColor = System.Drawing.SystemColors.Control
        Me.fldBacklightMode.Caption = "BacklightMode"
        resources.ApplyResources(Me.fldBacklightMode, "fldBacklightMode")
        Me.fldBacklightMode.ID = "BacklightMode"
        Me.fldBacklightMode.LabelWidthFactor = 0.55R
        Me.fldBacklightMode.Name = "fldBacklightMode"
        Me.fldBacklightMode.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        '
        'fldBacklightDuration
        '
        Me.fldBacklightDuration.BackColor = System.Drawing.SystemColors.Control
        Me.fldBacklightDuration.Caption = "BacklightDuration"
        resources.ApplyResources(Me.fldBacklightDuration, "fldBacklightDuration")
        Me.fldBacklightDuration.ID = "BacklightDuration"
        Me.fldBacklightDuration.LabelWidthFactor = 0.55R
        Me.fldBacklightDuration.Name = "fldBacklightDuration"
        Me.fldBacklightDuration.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.fldBacklightDuration.ReadOnly = False
        '
        'fldTextField1
        '
        Me.fldTextField1.BackColor = System.Drawing.SystemColors.Control
        Me.fldTextField1.Caption = "Contrast Level"
        resources.ApplyResources(Me.fldTextField1, "fldTextField1")
        Me.fldTextField1.ID = "DSDBM_CONTRAST_LEVEL"
        Me.fldTextField1.LabelWidthFactor = 0.55R
        Me.fldTextField1.Name = "fldTextField1"
        Me.fldTextField1.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.fldTextField1.ReadOnly = False
        '
        'fldFrameIndicators
        '
        Me.fldFrameIndicators.Controls.Add(Me.DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE)
        Me.fldFrameIndicators.Controls.Add(Me.FldCheckboxField3)
        Me.fldFrameIndicators.Controls.Add(Me.fldCheckboxField1)
        Me.fldFrameIndicators.Controls.Add(Me.chkDSDBM_CHANNEL_FREED_INDIC)
        Me.fldFrameIndicators.Controls.Add(Me.chkConvRSSIDisplayInIdle)
        Me.fldFrameIndicators.Controls.Add(Me.chkConvZoneDisplayInIdle)
        Me.fldFrameIndicators.Controls.Add(Me.chkConvZoneLabelDisplayInIdle)
        Me.fldFrameIndicators.Controls.Add(Me.DSDBM_VOTING_INDICATION_VISIBLE)
        resources.ApplyResources(Me.fldFrameIndicators, "fldFrameIndicators")
        Me.fldFrameIndicators.Name = "fldFrameIndicators"
        Me.fldFrameIndicators.TabStop = False
        '
        'DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE
        '
        Me.DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE.AllowDrop = True
        Me.DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE.Caption = "DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE"
        resources.ApplyResources(Me.DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE, "DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE")
        Me.DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE.ID = "DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE"
        Me.DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE.LabelWidthFactor = 0.85R
        Me.DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE.Name = "DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE"
        Me.DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE.Value = 0
        '
        'FldCheckboxField3
        '
        Me.FldCheckboxField3.AllowDrop = True
        Me.FldCheckboxField3.BackColor = System.Drawing.SystemColors.Control
        Me.FldCheckboxField3.Caption = "DSDBM_SHOW_HARDWARE_WARNINGS_ONLY_ONCE"
        resources.ApplyResources(Me.FldCheckboxField3, "FldCheckboxField3")
        Me.FldCheckboxField3.ID = "DSDBM_SHOW_HARDWARE_WARNINGS_ONLY_ONCE"
        Me.FldCheckboxField3.LabelWidthFactor = 0.85R
        Me.FldCheckboxField3.Name = "FldCheckboxField3"
        Me.FldCheckboxField3.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.FldCheckboxField3.Value = 0
        '
        'fldCheckboxField1
        '
        Me.fldCheckboxField1.AllowDrop = True
        Me.fldCheckboxField1.BackColor = System.Drawing.SystemColors.Control
        Me.fldCheckboxField1.Caption = "DSDBM_UI_LED"
        resources.ApplyResources(Me.fldCheckboxField1, "fldCheckboxField1")
        Me.fldCheckboxField1.ID = "DSDBM_UI_LED"
        Me.fldCheckboxField1.LabelWidthFactor = 0.85R
        Me.fldCheckboxField1.Name = "fldCheckboxField1"
        Me.fldCheckboxField1.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.fldCheckboxField1.Value = 0
        '
        'chkDSDBM_CHANNEL_FREED_INDIC
        '
        Me.chkDSDBM_CHANNEL_FREED_INDIC.AllowDrop = True
        Me.chkDSDBM_CHANNEL_FREED_INDIC.BackColor = System.Drawing.SystemColors.Control
        Me.chkDSDBM_CHANNEL_FREED_INDIC.Caption = "DSDBM_CHANNEL_FREED_INDIC"
        resources.ApplyResources(Me.chkDSDBM_CHANNEL_FREED_INDIC, "chkDSDBM_CHANNEL_FREED_INDIC")
        Me.chkDSDBM_CHANNEL_FREED_INDIC.ID = "DSDBM_CHANNEL_FREED_INDIC"
        Me.chkDSDBM_CHANNEL_FREED_INDIC.LabelWidthFactor = 0.85R
        Me.chkDSDBM_CHANNEL_FREED_INDIC.Name = "chkDSDBM_CHANNEL_FREED_INDIC"
        Me.chkDSDBM_CHANNEL_FREED_INDIC.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.chkDSDBM_CHANNEL_FREED_INDIC.Value = 0
        '
        'chkConvRSSIDisplayInIdle
        '
        Me.chkConvRSSIDisplayInIdle.AllowDrop = True
        Me.chkConvRSSIDisplayInIdle.BackColor = System.Drawing.SystemColors.Control
        Me.chkConvRSSIDisplayInIdle.Caption = "DSDBM_CONV_RSSI_DISPLAY_IN_IDLE"
        resources.ApplyResources(Me.chkConvRSSIDisplayInIdle, "chkConvRSSIDisplayInIdle")
        Me.chkConvRSSIDisplayInIdle.ID = "DSDBM_CONV_RSSI_DISPLAY_IN_IDLE"
        Me.chkConvRSSIDisplayInIdle.LabelWidthFactor = 0.85R
        Me.chkConvRSSIDisplayInIdle.Name = "chkConvRSSIDisplayInIdle"
        Me.chkConvRSSIDisplayInIdle.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.chkConvRSSIDisplayInIdle.Value = 0
        '
        'chkConvZoneDisplayInIdle
        '
        Me.chkConvZoneDisplayInIdle.AllowDrop = True
        Me.chkConvZoneDisplayInIdle.BackColor = System.Drawing.SystemColors.Control
        Me.chkConvZoneDisplayInIdle.Caption = "DSDBM_CONV_ZONE_ICON_DISPLAY_IN_IDLE"
        resources.ApplyResources(Me.chkConvZoneDisplayInIdle, "chkConvZoneDisplayInIdle")
        Me.chkConvZoneDisplayInIdle.ID = "DSDBM_CONV_ZONE_ICON_DISPLAY_IN_IDLE"
        Me.chkConvZoneDisplayInIdle.LabelWidthFactor = 0.85R
        Me.chkConvZoneDisplayInIdle.Name = "chkConvZoneDisplayInIdle"
        Me.chkConvZoneDisplayInIdle.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.chkConvZoneDisplayInIdle.Value = 0
        '
        'chkConvZoneLabelDisplayInIdle
        '
        Me.chkConvZoneLabelDisplayInIdle.AllowDrop = True
        Me.chkConvZoneLabelDisplayInIdle.BackColor = System.Drawing.SystemColors.Control
        Me.chkConvZoneLabelDisplayInIdle.Caption = "DSDBM_CONV_ZONE_LABEL_DISPLAY_IN_IDLE"
        resources.ApplyResources(Me.chkConvZoneLabelDisplayInIdle, "chkConvZoneLabelDisplayInIdle")
        Me.chkConvZoneLabelDisplayInIdle.ID = "DSDBM_CONV_ZONE_LABEL_DISPLAY_IN_IDLE"
        Me.chkConvZoneLabelDisplayInIdle.LabelWidthFactor = 0.85R
        Me.chkConvZoneLabelDisplayInIdle.Name = "chkConvZoneLabelDisplayInIdle"
        Me.chkConvZoneLabelDisplayInIdle.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.chkConvZoneLabelDisplayInIdle.Value = 0
        '
        'DSDBM_VOTING_INDICATION_VISIBLE
        '
        Me.DSDBM_VOTING_INDICATION_VISIBLE.AllowDrop = True
        Me.DSDBM_VOTING_INDICATION_VISIBLE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_VOTING_INDICATION_VISIBLE.Caption = "DSDBM_VOTING_INDICATION_VISIBLE"
        resources.ApplyResources(Me.DSDBM_VOTING_INDICATION_VISIBLE, "DSDBM_VOTING_INDICATION_VISIBLE")
        Me.DSDBM_VOTING_INDICATION_VISIBLE.ID = "DSDBM_VOTING_INDICATION_VISIBLE"
        Me.DSDBM_VOTING_INDICATION_VISIBLE.LabelWidthFactor = 0.85R
        Me.DSDBM_VOTING_INDICATION_VISIBLE.Name = "DSDBM_VOTING_INDICATION_VISIBLE"
        Me.DSDBM_VOTING_INDICATION_VISIBLE.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.DSDBM_VOTING_INDICATION_VISIBLE.Value = 0
        '
        '_tabPageGeneral
        '
        Me._tabPageGeneral.BackColor = System.Drawing.SystemColors.Control
        Me._tabPageGeneral.Controls.Add(Me.FldFrame4)
        Me._tabPageGeneral.Controls.Add(Me._audioLevelDefinitions)
        Me._tabPageGeneral.Controls.Add(Me.fldFrameSelection)
        Me._tabPageGeneral.Controls.Add(Me.fldFrame2)
        Me._tabPageGeneral.Controls.Add(Me.fldFrameAudio)
        Me._tabPageGeneral.Controls.Add(Me.fldFrame1)
        resources.ApplyResources(Me._tabPageGeneral, "_tabPageGeneral")
        Me._tabPageGeneral.Name = "_tabPageGeneral"
        '
        'FldFrame4
        '
        Me.FldFrame4.Controls.Add(Me.DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION)
        resources.ApplyResources(Me.FldFrame4, "FldFrame4")
        Me.FldFrame4.Name = "FldFrame4"
        Me.FldFrame4.TabStop = False
        '
        'DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION
        '
        Me.DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION.AllowDrop = True
        Me.DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION.Caption = "DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION"
        resources.ApplyResources(Me.DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION, "DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION")
        Me.DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION.ID = "DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION"
        Me.DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION.LabelWidthFactor = 0.75R
        Me.DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION.Name = "DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION"
        Me.DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION.Value = 0
        '
        '_audioLevelDefinitions
        '
        Me._audioLevelDefinitions.Controls.Add(Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH)
        Me._audioLevelDefinitions.Controls.Add(Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW)
        resources.ApplyResources(Me._audioLevelDefinitions, "_audioLevelDefinitions")
        Me._audioLevelDefinitions.Name = "_audioLevelDefinitions"
        Me._audioLevelDefinitions.TabStop = False
        '
        'DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH
        '
        Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH.AllowDrop = True
        Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH.Caption = "DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH"
        resources.ApplyResources(Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH, "DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH")
        Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH.ID = "DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH"
        Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH.LabelWidthFactor = 0.6R
        Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH.Name = "DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH"
        Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        '
        'DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW
        '
        Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW.AllowDrop = True
        Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW.Caption = "DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW"
        resources.ApplyResources(Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW, "DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW")
        Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW.ID = "DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW"
        Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW.LabelWidthFactor = 0.6R
        Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW.Name = "DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW"
        Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        '
        'fldFrameSelection
        '
        Me.fldFrameSelection.Controls.Add(Me.DSDBM_CALL_QUEUING)
        Me.fldFrameSelection.Controls.Add(Me.fldDSDBM_CONFIRMED_CHANNEL_SELECTION)
        Me.fldFrameSelection.Controls.Add(Me.ListOperationWrapAround)
        Me.fldFrameSelection.Controls.Add(Me.DSDBM_BACK_TO_IDLE_TIMEOUT)
        Me.fldFrameSelection.Controls.Add(Me.fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING)
        Me.fldFrameSelection.Controls.Add(Me.cboDSDBM_CONV_DEFAULT_DIALLING)
        Me.fldFrameSelection.Controls.Add(Me.cboDSDBM_GROUP_SELECTION_TIMEOUT)
        resources.ApplyResources(Me.fldFrameSelection, "fldFrameSelection")
        Me.fldFrameSelection.Name = "fldFrameSelection"
        Me.fldFrameSelection.TabStop = False
        '
        'DSDBM_CALL_QUEUING
        '
        Me.DSDBM_CALL_QUEUING.AllowDrop = True
        Me.DSDBM_CALL_QUEUING.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_CALL_QUEUING.Caption = "DSDBM_CALL_QUEUING"
        Me.DSDBM_CALL_QUEUING.ID = "DSDBM_CALL_QUEUING"
        Me.DSDBM_CALL_QUEUING.LabelWidthFactor = 0.55R
        resources.ApplyResources(Me.DSDBM_CALL_QUEUING, "DSDBM_CALL_QUEUING")
        Me.DSDBM_CALL_QUEUING.Name = "DSDBM_CALL_QUEUING"
        Me.DSDBM_CALL_QUEUING.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        '
        'fldDSDBM_CONFIRMED_CHANNEL_SELECTION
        '
        Me.fldDSDBM_CONFIRMED_CHANNEL_SELECTION.AllowDrop = True
        Me.fldDSDBM_CONFIRMED_CHANNEL_SELECTION.BackColor = System.Drawing.SystemColors.Control
        Me.fldDSDBM_CONFIRMED_CHANNEL_SELECTION.Caption = "DSDBM_CONFIRMED_CHANNEL_SELECTION"
        resources.ApplyResources(Me.fldDSDBM_CONFIRMED_CHANNEL_SELECTION, "fldDSDBM_CONFIRMED_CHANNEL_SELECTION")
        Me.fldDSDBM_CONFIRMED_CHANNEL_SELECTION.ID = "DSDBM_CONFIRMED_CHANNEL_SELECTION"
        Me.fldDSDBM_CONFIRMED_CHANNEL_SELECTION.LabelWidthFactor = 0.55R
        Me.fldDSDBM_CONFIRMED_CHANNEL_SELECTION.Name = "fldDSDBM_CONFIRMED_CHANNEL_SELECTION"
        Me.fldDSDBM_CONFIRMED_CHANNEL_SELECTION.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.fldDSDBM_CONFIRMED_CHANNEL_SELECTION.Value = 0
        '
        'ListOperationWrapAround
        '
        Me.ListOperationWrapAround.AllowDrop = True
        Me.ListOperationWrapAround.BackColor = System.Drawing.SystemColors.Control
        Me.ListOperationWrapAround.Caption = "ListOperationWrapAround"
        resources.ApplyResources(Me.ListOperationWrapAround, "ListOperationWrapAround")
        Me.ListOperationWrapAround.ID = "ListOperationWrapAround"
        Me.ListOperationWrapAround.LabelWidthFactor = 0.55R
        Me.ListOperationWrapAround.Name = "ListOperationWrapAround"
        Me.ListOperationWrapAround.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.ListOperationWrapAround.Value = 0
        '
        'DSDBM_BACK_TO_IDLE_TIMEOUT
        '
        Me.DSDBM_BACK_TO_IDLE_TIMEOUT.AllowDrop = True
        Me.DSDBM_BACK_TO_IDLE_TIMEOUT.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_BACK_TO_IDLE_TIMEOUT.Caption = "DSDBM_BACK_TO_IDLE_TIMEOUT"
        resources.ApplyResources(Me.DSDBM_BACK_TO_IDLE_TIMEOUT, "DSDBM_BACK_TO_IDLE_TIMEOUT")
        Me.DSDBM_BACK_TO_IDLE_TIMEOUT.ID = "DSDBM_BACK_TO_IDLE_TIMEOUT"
        Me.DSDBM_BACK_TO_IDLE_TIMEOUT.LabelWidthFactor = 0.55R
        Me.DSDBM_BACK_TO_IDLE_TIMEOUT.Name = "DSDBM_BACK_TO_IDLE_TIMEOUT"
        Me.DSDBM_BACK_TO_IDLE_TIMEOUT.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        '
        'fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING
        '
        Me.fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING.AllowDrop = True
        Me.fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING.BackColor = System.Drawing.SystemColors.Control
        Me.fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING.Caption = "DSDBM_ACROSS_ZONE_CHANNEL_DIALLING"
        resources.ApplyResources(Me.fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING, "fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING")
        Me.fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING.ID = "DSDBM_ACROSS_ZONE_CHANNEL_DIALLING"
        Me.fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING.LabelWidthFactor = 0.55R
        Me.fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING.Name = "fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING"
        Me.fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING.Value = 0
        '
        'cboDSDBM_CONV_DEFAULT_DIALLING
        '
        Me.cboDSDBM_CONV_DEFAULT_DIALLING.AllowDrop = True
        Me.cboDSDBM_CONV_DEFAULT_DIALLING.BackColor = System.Drawing.SystemColors.Control
        Me.cboDSDBM_CONV_DEFAULT_DIALLING.Caption = "DSDBM_CONV_DEFAULT_DIALLING"
        resources.ApplyResources(Me.cboDSDBM_CONV_DEFAULT_DIALLING, "cboDSDBM_CONV_DEFAULT_DIALLING")
        Me.cboDSDBM_CONV_DEFAULT_DIALLING.ID = "DSDBM_CONV_DEFAULT_DIALLING"
        Me.cboDSDBM_CONV_DEFAULT_DIALLING.LabelWidthFactor = 0.55R
        Me.cboDSDBM_CONV_DEFAULT_DIALLING.Name = "cboDSDBM_CONV_DEFAULT_DIALLING"
        Me.cboDSDBM_CONV_DEFAULT_DIALLING.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        '
        'cboDSDBM_GROUP_SELECTION_TIMEOUT
        '
        Me.cboDSDBM_GROUP_SELECTION_TIMEOUT.AllowDrop = True
        Me.cboDSDBM_GROUP_SELECTION_TIMEOUT.BackColor = System.Drawing.SystemColors.Control
        Me.cboDSDBM_GROUP_SELECTION_TIMEOUT.Caption = "DSDBM_GROUP_SELECTION_TIMEOUT"
        resources.ApplyResources(Me.cboDSDBM_GROUP_SELECTION_TIMEOUT, "cboDSDBM_GROUP_SELECTION_TIMEOUT")
        Me.cboDSDBM_GROUP_SELECTION_TIMEOUT.ID = "DSDBM_GROUP_SELECTION_TIMEOUT"
        Me.cboDSDBM_GROUP_SELECTION_TIMEOUT.LabelWidthFactor = 0.55R
        Me.cboDSDBM_GROUP_SELECTION_TIMEOUT.Name = "cboDSDBM_GROUP_SELECTION_TIMEOUT"
        Me.cboDSDBM_GROUP_SELECTION_TIMEOUT.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        '
        'fldFrame2
        '
        Me.fldFrame2.Controls.Add(Me.DSDBM_LISTEN_IN_ENABLED)
        Me.fldFrame2.Controls.Add(Me.DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED)
        resources.ApplyResources(Me.fldFrame2, "fldFrame2")
        Me.fldFrame2.Name = "fldFrame2"
        Me.fldFrame2.TabStop = False
        '
        'DSDBM_LISTEN_IN_ENABLED
        '
        Me.DSDBM_LISTEN_IN_ENABLED.AllowDrop = True
        Me.DSDBM_LISTEN_IN_ENABLED.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_LISTEN_IN_ENABLED.Caption = "DSDBM_LISTEN_IN_ENABLED"
        resources.ApplyResources(Me.DSDBM_LISTEN_IN_ENABLED, "DSDBM_LISTEN_IN_ENABLED")
        Me.DSDBM_LISTEN_IN_ENABLED.ID = "DSDBM_LISTEN_IN_ENABLED"
        Me.DSDBM_LISTEN_IN_ENABLED.LabelWidthFactor = 0.75R
        Me.DSDBM_LISTEN_IN_ENABLED.Name = "DSDBM_LISTEN_IN_ENABLED"
        Me.DSDBM_LISTEN_IN_ENABLED.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.DSDBM_LISTEN_IN_ENABLED.Value = 0
        '
        'DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED
        '
        Me.DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED.AllowDrop = True
        Me.DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED.Caption = "DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED"
        resources.ApplyResources(Me.DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED, "DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED")
        Me.DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED.ID = "DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED"
        Me.DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED.LabelWidthFactor = 0.75R
        Me.DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED.Name = "DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED"
        Me.DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED.Value = 0
        '
        'fldFrameAudio
        '
        Me.fldFrameAudio.Controls.Add(Me.DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF)
        Me.fldFrameAudio.Controls.Add(Me.DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL)
        Me.fldFrameAudio.Controls.Add(Me.DSDBM_HUSHED_VOLUME_DIFFERENCE)
        Me.fldFrameAudio.Controls.Add(Me.DSDBM_MIC_SENSITIVITY_LEVEL)
        Me.fldFrameAudio.Controls.Add(Me.fldAudibleIndicatorsLevel)
        Me.fldFrameAudio.Controls.Add(Me.MinimumTone)
        Me.fldFrameAudio.Controls.Add(Me.chkT2000MicAttached_t9k)
        Me.fldFrameAudio.Controls.Add(Me.fldMinimumVolumeLevel)
        Me.fldFrameAudio.Controls.Add(Me.fldConfidenceTonesLevel)
        Me.fldFrameAudio.Controls.Add(Me.fldConfidenceTones)
        Me.fldFrameAudio.Controls.Add(Me.fldAudibleMode)
        resources.ApplyResources(Me.fldFrameAudio, "fldFrameAudio")
        Me.fldFrameAudio.Name = "fldFrameAudio"
        Me.fldFrameAudio.TabStop = False
        '
        'DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF
        '
        Me.DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF.Caption = "DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF"
        resources.ApplyResources(Me.DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF, "DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF")
        Me.DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF.ID = "DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF"
        Me.DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF.LabelWidthFactor = 0.6R
        Me.DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF.Name = "DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF"
        Me.DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF.ReadOnly = False
        '
        'DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL
        '
        Me.DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL.Caption = "DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL"
        resources.ApplyResources(Me.DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL, "DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL")
        Me.DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL.ID = "DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL"
        Me.DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL.LabelWidthFactor = 0.6R
        Me.DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL.Name = "DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL"
        Me.DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL.ReadOnly = False
        '
        'DSDBM_HUSHED_VOLUME_DIFFERENCE
        '
        Me.DSDBM_HUSHED_VOLUME_DIFFERENCE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_HUSHED_VOLUME_DIFFERENCE.Caption = "DSDBM_HUSHED_VOLUME_DIFFERENCE"
        resources.ApplyResources(Me.DSDBM_HUSHED_VOLUME_DIFFERENCE, "DSDBM_HUSHED_VOLUME_DIFFERENCE")
        Me.DSDBM_HUSHED_VOLUME_DIFFERENCE.ID = "DSDBM_HUSHED_VOLUME_DIFFERENCE"
        Me.DSDBM_HUSHED_VOLUME_DIFFERENCE.LabelWidthFactor = 0.6R
        Me.DSDBM_HUSHED_VOLUME_DIFFERENCE.Name = "DSDBM_HUSHED_VOLUME_DIFFERENCE"
        Me.DSDBM_HUSHED_VOLUME_DIFFERENCE.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.DSDBM_HUSHED_VOLUME_DIFFERENCE.ReadOnly = False
        '
        'DSDBM_MIC_SENSITIVITY_LEVEL
        '
        Me.DSDBM_MIC_SENSITIVITY_LEVEL.AllowDrop = True
        Me.DSDBM_MIC_SENSITIVITY_LEVEL.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_MIC_SENSITIVITY_LEVEL.Caption = "DSDBM_MIC_SENSITIVITY_LEVEL"
        resources.ApplyResources(Me.DSDBM_MIC_SENSITIVITY_LEVEL, "DSDBM_MIC_SENSITIVITY_LEVEL")
        Me.DSDBM_MIC_SENSITIVITY_LEVEL.ID = "DSDBM_MIC_SENSITIVITY_LEVEL"
        Me.DSDBM_MIC_SENSITIVITY_LEVEL.LabelWidthFactor = 0.6R
        Me.DSDBM_MIC_SENSITIVITY_LEVEL.Name = "DSDBM_MIC_SENSITIVITY_LEVEL"
        Me.DSDBM_MIC_SENSITIVITY_LEVEL.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        '
        'fldAudibleIndicatorsLevel
        '
        Me.fldAudibleIndicatorsLevel.AllowDrop = True
        Me.fldAudibleIndicatorsLevel.BackColor = System.Drawing.SystemColors.Control
        Me.fldAudibleIndicatorsLevel.Caption = "AudibleIndicatorsLevel"
        resources.ApplyResources(Me.fldAudibleIndicatorsLevel, "fldAudibleIndicatorsLevel")
        Me.fldAudibleIndicatorsLevel.ID = "AudibleIndicatorsLevel"
        Me.fldAudibleIndicatorsLevel.LabelWidthFactor = 0.6R
        Me.fldAudibleIndicatorsLevel.Name = "fldAudibleIndicatorsLevel"
        Me.fldAudibleIndicatorsLevel.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        '
        'MinimumTone
        '
        Me.MinimumTone.BackColor = System.Drawing.SystemColors.Control
        Me.MinimumTone.Caption = "MinimumTone"
        resources.ApplyResources(Me.MinimumTone, "MinimumTone")
        Me.MinimumTone.ID = "MinimumTone"
        Me.MinimumTone.LabelWidthFactor = 0.6R
        Me.MinimumTone.Name = "MinimumTone"
        Me.MinimumTone.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.MinimumTone.ReadOnly = False
        '
        'chkT2000MicAttached_t9k
        '
        Me.chkT2000MicAttached_t9k.AllowDrop = True
        Me.chkT2000MicAttached_t9k.BackColor = System.Drawing.SystemColors.Control
        Me.chkT2000MicAttached_t9k.Caption = "T2000MicAttached_t9k"
        resources.ApplyResources(Me.chkT2000MicAttached_t9k, "chkT2000MicAttached_t9k")
        Me.chkT2000MicAttached_t9k.ID = "T2000MicAttached_t9k"
        Me.chkT2000MicAttached_t9k.LabelWidthFactor = 0.6R
        Me.chkT2000MicAttached_t9k.Name = "chkT2000MicAttached_t9k"
        Me.chkT2000MicAttached_t9k.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.chkT2000MicAttached_t9k.Value = 0
        '
        'fldMinimumVolumeLevel
        '
        Me.fldMinimumVolumeLevel.BackColor = System.Drawing.SystemColors.Control
        Me.fldMinimumVolumeLevel.Caption = "MinimumVolumeLevel"
        resources.ApplyResources(Me.fldMinimumVolumeLevel, "fldMinimumVolumeLevel")
        Me.fldMinimumVolumeLevel.ID = "MinimumVolumeLevel"
        Me.fldMinimumVolumeLevel.LabelWidthFactor = 0.6R
        Me.fldMinimumVolumeLevel.Name = "fldMinimumVolumeLevel"
        Me.fldMinimumVolumeLevel.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.fldMinimumVolumeLevel.ReadOnly = False
        '
        'fldConfidenceTonesLevel
        '
        Me.fldConfidenceTonesLevel.AllowDrop = True
        Me.fldConfidenceTonesLevel.BackColor = System.Drawing.SystemColors.Control
        Me.fldConfidenceTonesLevel.Caption = "ConfidenceTonesLevel"
        resources.ApplyResources(Me.fldConfidenceTonesLevel, "fldConfidenceTonesLevel")
        Me.fldConfidenceTonesLevel.ID = "ConfidenceTonesLevel"
        Me.fldConfidenceTonesLevel.LabelWidthFactor = 0.6R
        Me.fldConfidenceTonesLevel.Name = "fldConfidenceTonesLevel"
        Me.fldConfidenceTonesLevel.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        '
        'fldConfidenceTones
        '
        Me.fldConfidenceTones.AllowDrop = True
        Me.fldConfidenceTones.BackColor = System.Drawing.SystemColors.Control
        Me.fldConfidenceTones.Caption = "ConfidenceTones"
        resources.ApplyResources(Me.fldConfidenceTones, "fldConfidenceTones")
        Me.fldConfidenceTones.ID = "ConfidenceTones"
        Me.fldConfidenceTones.LabelWidthFactor = 0.6R
        Me.fldConfidenceTones.Name = "fldConfidenceTones"
        Me.fldConfidenceTones.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.fldConfidenceTones.Value = 0
        '
        'fldAudibleMode
        '
        Me.fldAudibleMode.AllowDrop = True
        Me.fldAudibleMode.BackColor = System.Drawing.SystemColors.Control
        Me.fldAudibleMode.Caption = "Audible Operation Mode"
        resources.ApplyResources(Me.fldAudibleMode, "fldAudibleMode")
        Me.fldAudibleMode.ID = "DSDBM_AUDIBLE_OPERATION_MODE"
        Me.fldAudibleMode.LabelWidthFactor = 0.6R
        Me.fldAudibleMode.Name = "fldAudibleMode"
        Me.fldAudibleMode.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        '
        'fldFrame1
        '
        Me.fldFrame1.Controls.Add(Me.DSDBM_MANUAL_RESPONSE_ALERT_TIMER)
        resources.ApplyResources(Me.fldFrame1, "fldFrame1")
        Me.fldFrame1.Name = "fldFrame1"
        Me.fldFrame1.TabStop = False
        '
        'DSDBM_MANUAL_RESPONSE_ALERT_TIMER
        '
        Me.DSDBM_MANUAL_RESPONSE_ALERT_TIMER.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_MANUAL_RESPONSE_ALERT_TIMER.Caption = "DSDBM_MANUAL_RESPONSE_ALERT_TIMER"
        resources.ApplyResources(Me.DSDBM_MANUAL_RESPONSE_ALERT_TIMER, "DSDBM_MANUAL_RESPONSE_ALERT_TIMER")
        Me.DSDBM_MANUAL_RESPONSE_ALERT_TIMER.ID = "DSDBM_MANUAL_RESPONSE_ALERT_TIMER"
        Me.DSDBM_MANUAL_RESPONSE_ALERT_TIMER.LabelWidthFactor = 0.55R
        Me.DSDBM_MANUAL_RESPONSE_ALERT_TIMER.Name = "DSDBM_MANUAL_RESPONSE_ALERT_TIMER"
        Me.DSDBM_MANUAL_RESPONSE_ALERT_TIMER.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.DSDBM_MANUAL_RESPONSE_ALERT_TIMER.ReadOnly = False
        '
        'TabControl
        '
        resources.ApplyResources(Me.TabControl, "TabControl")
        Me.TabControl.Controls.Add(Me._tabPageGeneral)
        Me.TabControl.Controls.Add(Me._tabPageDisplay)
        Me.TabControl.Controls.Add(Me._tabPageGps)
        Me.TabControl.Controls.Add(Me._tabPageCustomStrings)
        Me.TabControl.Controls.Add(Me._tabPageRenameZoneLabels)
        Me.TabControl.Controls.Add(Me._tabPageRenameRepeaterLabels)
        Me.TabControl.Controls.Add(Me._tabPageVoiceAnnunciation)
        Me.TabControl.Controls.Add(Me._tabPagePersistentState)
        Me.TabControl.Multiline = True
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        '
        '_tabPageGps
        '
        Me._tabPageGps.BackColor = System.Drawing.SystemColors.Control
        Me._tabPageGps.Controls.Add(Me.GpsUIOptions1)
        resources.ApplyResources(Me._tabPageGps, "_tabPageGps")
        Me._tabPageGps.Name = "_tabPageGps"
        '
        'GpsUIOptions1
        '
        resources.ApplyResources(Me.GpsUIOptions1, "GpsUIOptions1")
        Me.GpsUIOptions1.Name = "GpsUIOptions1"
        '
        '_tabPageCustomStrings
        '
        Me._tabPageCustomStrings.BackColor = System.Drawing.SystemColors.Control
        Me._tabPageCustomStrings.Controls.Add(Me.UsrctlCustomStrings1)
        resources.ApplyResources(Me._tabPageCustomStrings, "_tabPageCustomStrings")
        Me._tabPageCustomStrings.Name = "_tabPageCustomStrings"
        '
        'UsrctlCustomStrings1
        '
        resources.ApplyResources(Me.UsrctlCustomStrings1, "UsrctlCustomStrings1")
        Me.UsrctlCustomStrings1.Name = "UsrctlCustomStrings1"
        '
        '_tabPageRenameRepeaterLabels
        '
        Me._tabPageRenameRepeaterLabels.BackColor = System.Drawing.SystemColors.Control
        Me._tabPageRenameRepeaterLabels.Controls.Add(Me.RepeaterRenaming1)
        resources.ApplyResources(Me._tabPageRenameRepeaterLabels, "_tabPageRenameRepeaterLabels")
        Me._tabPageRenameRepeaterLabels.Name = "_tabPageRenameRepeaterLabels"
        '
        'RepeaterRenaming1
        '
        resources.ApplyResources(Me.RepeaterRenaming1, "RepeaterRenaming1")
        Me.RepeaterRenaming1.Name = "RepeaterRenaming1"
        '
        '_tabPageVoiceAnnunciation
        '
        Me._tabPageVoiceAnnunciation.BackColor = System.Drawing.SystemColors.Control
        Me._tabPageVoiceAnnunciation.Controls.Add(Me.FldFrame3)
        resources.ApplyResources(Me._tabPageVoiceAnnunciation, "_tabPageVoiceAnnunciation")
        Me._tabPageVoiceAnnunciation.Name = "_tabPageVoiceAnnunciation"
        '
        'FldFrame3
        '
        Me.FldFrame3.Controls.Add(Me.FldCheckboxField2)
        Me.FldFrame3.Controls.Add(Me.FldVoiceAnnunciationEnabled)
        resources.ApplyResources(Me.FldFrame3, "FldFrame3")
        Me.FldFrame3.Name = "FldFrame3"
        Me.FldFrame3.TabStop = False
        '
        'FldCheckboxField2
        '
        Me.FldCheckboxField2.AllowDrop = True
        Me.FldCheckboxField2.BackColor = System.Drawing.SystemColors.Control
        Me.FldCheckboxField2.Caption = "DSDBM_ANNUNCIATE_CHANNEL_ON_STARTUP"
        resources.ApplyResources(Me.FldCheckboxField2, "FldCheckboxField2")
        Me.FldCheckboxField2.ID = "DSDBM_ANNUNCIATE_CHANNEL_ON_STARTUP"
        Me.FldCheckboxField2.LabelWidthFactor = 0.85R
        Me.FldCheckboxField2.Name = "FldCheckboxField2"
        Me.FldCheckboxField2.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.FldCheckboxField2.Value = 0
        '
        'FldVoiceAnnunciationEnabled
        '
        Me.FldVoiceAnnunciationEnabled.AllowDrop = True
        Me.FldVoiceAnnunciationEnabled.BackColor = System.Drawing.SystemColors.Control
        Me.FldVoiceAnnunciationEnabled.Caption = "DSDBM_VOICE_ANNUNCIATION"
        resources.ApplyResources(Me.FldVoiceAnnunciationEnabled, "FldVoiceAnnunciationEnabled")
        Me.FldVoiceAnnunciationEnabled.ID = "DSDBM_VOICE_ANNUNCIATION"
        Me.FldVoiceAnnunciationEnabled.LabelWidthFactor = 0.85R
        Me.FldVoiceAnnunciationEnabled.Name = "FldVoiceAnnunciationEnabled"
        Me.FldVoiceAnnunciationEnabled.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.FldVoiceAnnunciationEnabled.Value = 0
        '
        '_tabPagePersistentState
        '
        Me._tabPagePersistentState.BackColor = System.Drawing.SystemColors.Control
        Me._tabPagePersistentState.Controls.Add(Me.MissedCallIndicationFrame)
        Me._tabPagePersistentState.Controls.Add(Me.FldFrame5)
        Me._tabPagePersistentState.Controls.Add(Me.VoiceAnnunciationFrame)
        resources.ApplyResources(Me._tabPagePersistentState, "_tabPagePersistentState")
        Me._tabPagePersistentState.Name = "_tabPagePersistentState"
        '
        'MissedCallIndicationFrame
        '
        Me.MissedCallIndicationFrame.Controls.Add(Me.DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE)
        Me.MissedCallIndicationFrame.Controls.Add(Me.DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE)
        resources.ApplyResources(Me.MissedCallIndicationFrame, "MissedCallIndicationFrame")
        Me.MissedCallIndicationFrame.Name = "MissedCallIndicationFrame"
        Me.MissedCallIndicationFrame.TabStop = False
        '
        'DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE
        '
        Me.DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE.AllowDrop = True
        Me.DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE.Caption = "DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE"
        resources.ApplyResources(Me.DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE, "DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE")
        Me.DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE.ID = "DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE"
        Me.DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE.LabelWidthFactor = 0.85R
        Me.DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE.Name = "DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE"
        Me.DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE.Value = 0
        '
        'DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE
        '
        Me.DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE.AllowDrop = True
        Me.DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE.Caption = "DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE"
        resources.ApplyResources(Me.DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE, "DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE")
        Me.DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE.ID = "DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE"
        Me.DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE.LabelWidthFactor = 0.85R
        Me.DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE.Name = "DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE"
        Me.DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE.Value = 0
        '
        'FldFrame5
        '
        Me.FldFrame5.Controls.Add(Me.DSDBM_LAST_OVER_REPEAT_PERSIST_STATE)
        Me.FldFrame5.Controls.Add(Me.DSDBM_LAST_OVER_REPEAT_INITIAL_STATE)
        resources.ApplyResources(Me.FldFrame5, "FldFrame5")
        Me.FldFrame5.Name = "FldFrame5"
        Me.FldFrame5.TabStop = False
        '
        'DSDBM_LAST_OVER_REPEAT_PERSIST_STATE
        '
        Me.DSDBM_LAST_OVER_REPEAT_PERSIST_STATE.AllowDrop = True
        Me.DSDBM_LAST_OVER_REPEAT_PERSIST_STATE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_LAST_OVER_REPEAT_PERSIST_STATE.Caption = "DSDBM_LAST_OVER_REPEAT_PERSIST_STATE"
        resources.ApplyResources(Me.DSDBM_LAST_OVER_REPEAT_PERSIST_STATE, "DSDBM_LAST_OVER_REPEAT_PERSIST_STATE")
        Me.DSDBM_LAST_OVER_REPEAT_PERSIST_STATE.ID = "DSDBM_LAST_OVER_REPEAT_PERSIST_STATE"
        Me.DSDBM_LAST_OVER_REPEAT_PERSIST_STATE.LabelWidthFactor = 0.85R
        Me.DSDBM_LAST_OVER_REPEAT_PERSIST_STATE.Name = "DSDBM_LAST_OVER_REPEAT_PERSIST_STATE"
        Me.DSDBM_LAST_OVER_REPEAT_PERSIST_STATE.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.DSDBM_LAST_OVER_REPEAT_PERSIST_STATE.Value = 0
        '
        'DSDBM_LAST_OVER_REPEAT_INITIAL_STATE
        '
        Me.DSDBM_LAST_OVER_REPEAT_INITIAL_STATE.AllowDrop = True
        Me.DSDBM_LAST_OVER_REPEAT_INITIAL_STATE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_LAST_OVER_REPEAT_INITIAL_STATE.Caption = "DSDBM_LAST_OVER_REPEAT_INITIAL_STATE"
        resources.ApplyResources(Me.DSDBM_LAST_OVER_REPEAT_INITIAL_STATE, "DSDBM_LAST_OVER_REPEAT_INITIAL_STATE")
        Me.DSDBM_LAST_OVER_REPEAT_INITIAL_STATE.ID = "DSDBM_LAST_OVER_REPEAT_INITIAL_STATE"
        Me.DSDBM_LAST_OVER_REPEAT_INITIAL_STATE.LabelWidthFactor = 0.85R
        Me.DSDBM_LAST_OVER_REPEAT_INITIAL_STATE.Name = "DSDBM_LAST_OVER_REPEAT_INITIAL_STATE"
        Me.DSDBM_LAST_OVER_REPEAT_INITIAL_STATE.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.DSDBM_LAST_OVER_REPEAT_INITIAL_STATE.Value = 0
        '
        'VoiceAnnunciationFrame
        '
        Me.VoiceAnnunciationFrame.Controls.Add(Me.DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE)
        Me.VoiceAnnunciationFrame.Controls.Add(Me.FldCheckboxField5)
        resources.ApplyResources(Me.VoiceAnnunciationFrame, "VoiceAnnunciationFrame")
        Me.VoiceAnnunciationFrame.Name = "VoiceAnnunciationFrame"
        Me.VoiceAnnunciationFrame.TabStop = False
        '
        'DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE
        '
        Me.DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE.AllowDrop = True
        Me.DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE.Caption = "DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE"
        resources.ApplyResources(Me.DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE, "DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE")
        Me.DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE.ID = "DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE"
        Me.DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE.LabelWidthFactor = 0.85R
        Me.DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE.Name = "DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE"
        Me.DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE.Value = 0
        '
        'FldCheckboxField5
        '
        Me.FldCheckboxField5.AllowDrop = True
        Me.FldCheckboxField5.BackColor = System.Drawing.SystemColors.Control
        Me.FldCheckboxField5.Caption = "DSDBM_VOICE_ANNUNCIATION_INITIAL_STATE"
        resources.ApplyResources(Me.FldCheckboxField5, "FldCheckboxField5")
        Me.FldCheckboxField5.ID = "DSDBM_VOICE_ANNUNCIATION_INITIAL_STATE"
        Me.FldCheckboxField5.LabelWidthFactor = 0.85R
        Me.FldCheckboxField5.Name = "FldCheckboxField5"
        Me.FldCheckboxField5.NavigatorStream = UI.tpAT_NAVIGATOR_STREAMS.NAVIGATOR_STREAM_ONE
        Me.FldCheckboxField5.Value = 0
        '
        'usrctlUIPreferencesTriModeMobile
        '
        Me.Controls.Add(Me.TabControl)
        Me.Name = "usrctlUIPreferencesTriModeMobile"
        resources.ApplyResources(Me, "$this")
        Me.Controls.SetChildIndex(Me.TabControl, 0)
        Me._tabPageRenameZoneLabels.ResumeLayout(False)
        Me.fraRenameZone.ResumeLayout(False)
        Me._tabPageDisplay.ResumeLayout(False)
        Me._lastDialledCallFrame.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.fraDefaultDisplay.ResumeLayout(False)
        Me.fldFrameIndicators.ResumeLayout(False)
        Me._tabPageGeneral.ResumeLayout(False)
        Me.FldFrame4.ResumeLayout(False)
        Me._audioLevelDefinitions.ResumeLayout(False)
        Me.fldFrameSelection.ResumeLayout(False)
        Me.fldFrame2.ResumeLayout(False)
        Me.fldFrameAudio.ResumeLayout(False)
        Me.fldFrame1.ResumeLayout(False)
        Me.TabControl.ResumeLayout(False)
        Me._tabPageGps.ResumeLayout(False)
        Me._tabPageCustomStrings.ResumeLayout(False)
        Me._tabPageRenameRepeaterLabels.ResumeLayout(False)
        Me._tabPageVoiceAnnunciation.ResumeLayout(False)
        Me.FldFrame3.ResumeLayout(False)
        Me._tabPagePersistentState.ResumeLayout(False)
        Me.MissedCallIndicationFrame.ResumeLayout(False)
        Me.FldFrame5.ResumeLayout(False)
        Me.VoiceAnnunciationFrame.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents _tabPageRenameZoneLabels As System.Windows.Forms.TabPage
    Private WithEvents fraRenameZone As UI.fldFrame
    Private WithEvents DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL As UI.fldTextField
    Private WithEvents DSDBM_CUSTOM_ZONES_LSK_LABEL As UI.fldTextField
    Private WithEvents DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL As UI.fldTextField
    Private WithEvents DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL As UI.fldTextField
    Private WithEvents DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL As UI.fldTextField
    Private WithEvents DSDBM_CUSTOM_ZONES_MENU_LABEL As UI.fldTextField
    Private WithEvents _tabPageDisplay As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents fldDsdbmClockFormat As UI.fldComboField
    Friend WithEvents fldDsdbmClockEnabled As UI.fldCheckboxField
    Private WithEvents fraDefaultDisplay As UI.fldFrame
    Private WithEvents fldDSDBM_BACKLIGHT_FOR_RX_VOICE As UI.fldCheckboxField
    Private WithEvents fldBacklightMode As UI.fldComboField
    Private WithEvents fldBacklightDuration As UI.fldTextField
    Private WithEvents fldTextField1 As UI.fldTextField
    Private WithEvents fldFrameIndicators As UI.fldFrame
    Private WithEvents fldCheckboxField1 As UI.fldCheckboxField
    Private WithEvents chkDSDBM_CHANNEL_FREED_INDIC As UI.fldCheckboxField
    Private WithEvents chkConvRSSIDisplayInIdle As UI.fldCheckboxField
    Private WithEvents chkConvZoneDisplayInIdle As UI.fldCheckboxField
    Private WithEvents chkConvZoneLabelDisplayInIdle As UI.fldCheckboxField
    Private WithEvents DSDBM_VOTING_INDICATION_VISIBLE As UI.fldCheckboxField
    Private WithEvents _tabPageGeneral As System.Windows.Forms.TabPage
    Private WithEvents fldFrameSelection As UI.fldFrame
    Private WithEvents fldDSDBM_CONFIRMED_CHANNEL_SELECTION As UI.fldCheckboxField
    Private WithEvents ListOperationWrapAround As UI.fldCheckboxField
    Private WithEvents DSDBM_BACK_TO_IDLE_TIMEOUT As UI.fldComboField
    Private WithEvents fldDSDBM_ACROSS_ZONE_CHANNEL_DIALLING As UI.fldCheckboxField
    Private WithEvents cboDSDBM_CONV_DEFAULT_DIALLING As UI.fldComboField
    Private WithEvents cboDSDBM_GROUP_SELECTION_TIMEOUT As UI.fldComboField
    Private WithEvents fldFrame2 As UI.fldFrame
    Private WithEvents DSDBM_LISTEN_IN_ENABLED As UI.fldCheckboxField
    Private WithEvents DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED As UI.fldCheckboxField
    Private WithEvents fldFrameAudio As UI.fldFrame
    Private WithEvents DSDBM_MIC_SENSITIVITY_LEVEL As UI.fldComboField
    Private WithEvents fldAudibleIndicatorsLevel As UI.fldComboField
    Private WithEvents MinimumTone As UI.fldTextField
    Private WithEvents chkT2000MicAttached_t9k As UI.fldCheckboxField
    Private WithEvents fldMinimumVolumeLevel As UI.fldTextField
    Private WithEvents fldConfidenceTonesLevel As UI.fldComboField
    Private WithEvents fldConfidenceTones As UI.fldCheckboxField
    Private WithEvents fldAudibleMode As UI.fldComboField
    Private WithEvents fldFrame1 As UI.fldFrame
    Private WithEvents DSDBM_MANUAL_RESPONSE_ALERT_TIMER As UI.fldTextField
    Private WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents _tabPageVoiceAnnunciation As System.Windows.Forms.TabPage
    Private WithEvents FldFrame3 As UI.fldFrame
    Private WithEvents FldVoiceAnnunciationEnabled As UI.fldCheckboxField
    Private WithEvents FldCheckboxField2 As UI.fldCheckboxField
    Friend WithEvents DSDBM_DATE_FORMAT As UI.fldComboField
    Friend WithEvents _tabPagePersistentState As System.Windows.Forms.TabPage
    Private WithEvents FldFrame5 As UI.fldFrame
    Private WithEvents MissedCallIndicationFrame As UI.fldFrame
    Private WithEvents DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE As UI.fldCheckboxField
    Private WithEvents DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE As UI.fldCheckboxField
    Private WithEvents DSDBM_LAST_OVER_REPEAT_PERSIST_STATE As UI.fldCheckboxField
    Private WithEvents DSDBM_LAST_OVER_REPEAT_INITIAL_STATE As UI.fldCheckboxField
    Private WithEvents VoiceAnnunciationFrame As UI.fldFrame
    Private WithEvents DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE As UI.fldCheckboxField
    Private WithEvents FldCheckboxField5 As UI.fldCheckboxField
    Friend WithEvents DSDBM_CALL_QUEUING As UI.fldComboField
    Friend WithEvents _tabPageRenameRepeaterLabels As System.Windows.Forms.TabPage
    Friend WithEvents RepeaterRenaming1 As UI.MobileRepeaterRenaming
    Private WithEvents FldCheckboxField3 As UI.fldCheckboxField
    Private WithEvents DSDBM_HUSHED_VOLUME_DIFFERENCE As UI.fldTextField
    Private WithEvents DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL As UI.fldTextField
    Friend WithEvents _tabPageCustomStrings As System.Windows.Forms.TabPage
    Friend WithEvents UsrctlCustomStrings1 As UI.usrctlCustomStrings
    Private WithEvents DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE As UI.fldCheckboxField
    Private WithEvents DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF As UI.fldTextField
    Private WithEvents _audioLevelDefinitions As UI.fldFrame
    Private WithEvents DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH As UI.fldComboField
    Private WithEvents DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW As UI.fldComboField
    Friend WithEvents _tabPageGps As System.Windows.Forms.TabPage
    Friend WithEvents GpsUIOptions1 As UI.GpsUIOptions
    Private WithEvents _lastDialledCallFrame As UI.fldFrame
    Private WithEvents DSDBM_DISPLAY_LAST_DIALLED_CALL As UI.fldComboField
    Private WithEvents DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME As UI.fldTextField
    Private WithEvents DSDBM_MINIMUM_BACKLIGHT_INTENSITY As UI.fldComboField
    Private WithEvents FldTextField2 As UI.fldTextField
    Private WithEvents FldFrame4 As UI.fldFrame
    Private WithEvents DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION As UI.fldCheckboxField
End Class
End Namespace
