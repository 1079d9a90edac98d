// Enums that the schema wrappers and their callers name. Their members are the names the callers
// use, numbered in the order they first appear, or valued as the calibration tier's enums of the same name.
namespace XpaCore
{
    /// <summary>
    /// Each value is written out and runs without gaps from 0 to 18, so moving lines changes no
    /// stored number, and a new member needs 19. The default value, 0, is RDCLCM_UI_MODE_TRUNKED.
    /// Trunked-sounding names such as RDCLCM_UI_MODE_TRUNKED (0), rdclcm_uiTrunked (2), MptTrunked
    /// (16) and OM_TRUNKED (18) all have different values, so a comparison against one never
    /// matches another.
    /// </summary>
    public enum rdclcm_uiOpMode_t
    {
        RDCLCM_UI_MODE_TRUNKED = 0,
        RDCLCM_UI_MODE_CONV_PRIMARY = 1,
        rdclcm_uiTrunked = 2,
        rdclcm_uiAll = 3,
        rdclcm_uiConventional = 4,
        opm_conv = 5,
        opm_mpt = 6,
        DSDBM_UIOM_MPT = 7,
        TRUNCAPS = 8,
        AVAILABLE_IN_ALL_MODES = 9,
        CONMCAPS = 10,
        DSDBM_OP_MODE_GPIO = 11,
        UICHWM_OP_MODE_ANALOG_PATCH = 12,
        rdclcm_read = 13,
        rdclcm_uiOpMode_trunkedMode = 14,
        rdclcm_uiOpMode_rampOpMode = 15,
        MptTrunked = 16,
        Conventional = 17,
        OM_TRUNKED = 18,
    }

    /// <summary>
    /// Values run 0..17 with no gaps, and the default, 0, is
    /// UICHWM_MPT_QUICKACCESS_MENU_SCROLL_WORKGROUPS_MENU. Any new member should take 18.
    /// </summary>
    public enum uichwm_mptQuickAccessMenu_t
    {
        UICHWM_MPT_QUICKACCESS_MENU_SCROLL_WORKGROUPS_MENU = 0,
        UICHWM_MPT_QUICKACCESS_MENU_SCROLL_ZONES_MENU = 1,
        UICHWM_MPT_QUICKACCESS_MENU_SCROLL_WORKGROUPS = 2,
        UICHWM_MPT_QUICKACCESS_MENU_SCROLL_ZONES = 3,
        UICHWM_MPTQUICKACCESSMENU_HOME_OR_SELECTED = 4,
        PM_QUICK_ACCESS_MPT_ZONE = 5,
        PM_QUICK_ACCESS_MPT_WORKGROUP = 6,
        PM_QUICK_ACCESS_MPT_NEXT_ZONE = 7,
        PM_QUICK_ACCESS_MPT_PREVIOUS_ZONE = 8,
        PM_QUICK_ACCESS_MPT_FAVOURITE_ZONE = 9,
        PCAPPS_MPT_QUICK_ACCESS_MENU_MENU = 10,
        PCAPPS_MPT_QUICK_ACCESS_MENU_NETWORK_TYPE = 11,
        PCAPPS_MPT_QUICK_ACCESS_MENU_SCAN_EXIT = 12,
        PCAPPS_MPT_QUICK_ACCESS_MENU_TALKGROUP_PAK = 13,
        TrunkedZoneGoToPrev = 14,
        TrunkedZoneGoToNext = 15,
        TrunkedScanSetToggle = 16,
        TrunkedScanningToggle = 17,
    }

    /// <summary>
    /// Values run 0..50 with no gaps. The default, 0, is the emergency call trigger rather than a
    /// no-action member, so a field that is never set reads as that trigger. Two members mean no
    /// action and have different values: IT_NO_ACTION is 6 and uiprio_inputTrigNoAction is 50.
    /// </summary>
    public enum uiprio_inputTriggeredActions_t
    {
        UIPRIO_INPUT_TRIGGERED_ACTION_EMERGENCY_CALL_TRIGGER = 0,
        UIPRIO_INPUT_TRIGGERED_ACTION_GOTO_USER_CH_INDEXDIGITAL = 1,
        UIPRIO_INPUT_TRIGGERED_ACTION_TOGGLE_AUDIO_MUTE = 2,
        UIPRIO_INPUT_TRIGGERED_ACTION_MUTE_SPEAKER_SELECT = 3,
        UIPRIO_INPUT_TRIGGERED_ACTION_MUTE_SPEAKER_DESELECT = 4,
        uiprio_inputTriggeredActions_activateRepeater = 5,
        IT_NO_ACTION = 6,
        IT_TOGGLE_SLEEP_MODE = 7,
        IT_IGNITION_STATE = 8,
        IT_SEND_EMERGENCY_CALL = 9,
        IT_ACTIVATE_EXT_PTT_1 = 10,
        IT_ACTIVATE_EXT_PTT_2 = 11,
        IT_TOGGLE_PTT_INHIBIT = 12,
        IT_TOGGLE_TX_INHIBIT = 13,
        IT_NEXT_CHANNEL = 14,
        IT_PREVIOUS_CHANNEL = 15,
        IT_GOTO_HOME_CHANNEL = 16,
        /// <summary>
        /// The five BCD pins are consecutive, so pin n is 17 plus n: IT_BCD_PIN_3 is 20.
        /// </summary>
        IT_BCD_PIN_0 = 17,
        IT_BCD_PIN_1 = 18,
        IT_BCD_PIN_2 = 19,
        IT_BCD_PIN_3 = 20,
        IT_BCD_PIN_4 = 21,
        IT_PRESET_CHANNEL = 22,
        IT_TOGGLE_MUTE_EXTERNAL_AUDIO_INPUT = 23,
        IT_MUTE_AUDIO_OUTPUT_PATH = 24,
        IT_UNMUTE_AUDIO_OUTPUT_PATH = 25,
        IT_ROUTE_MIC_AUDIO_TO_SPEAKER = 26,
        IT_SWITCH_ON_AUDIO_POWER_AMP = 27,
        IT_SWITCH_OFF_AUDIO_POWER_AMP = 28,
        IT_FN1_KEY = 29,
        IT_FN2_KEY = 30,
        IT_FN3_KEY = 31,
        IT_FN4_KEY = 32,
        IT_TOGGLE_FN1_KEY_LED = 33,
        IT_TOGGLE_FN4_KEY_LED = 34,
        IT_RTS_CONTROL = 35,
        IT_CROSSBAND_REPEATER = 36,
        IT_110WATT_TEMP_ALARM = 37,
        IT_FN5_KEY = 38,
        IT_FN6_KEY = 39,
        IT_110WATT_ALARM = 40,
        IT_ACTIVATE_REPEATER = 41,
        IT_SEND_INDEXED_TX_CALL = 42,
        IT_SEND_FREE_FORMAT_PRESET = 43,
        IT_DATA_ACQUISITION_0 = 44,
        uiprio_inputTrigActStatus1 = 45,
        uiprio_inputTrigActStatus2 = 46,
        uiprio_inputTrigActStatus3 = 47,
        uiprio_inputTrigActStatus4 = 48,
        uiprio_inputTrigActTakeThisSpace = 49,
        uiprio_inputTrigNoAction = 50,
    }

    /// <summary>
    /// Optional access pages that the TM9400 tier names, numbered from 30401 with that tier's other
    /// members.
    /// </summary>
    public enum rdclcm_optionalAccessPages_t
    {
        /// <summary>
        /// This is the only member. The default, 0, matches no name here, so Enum.IsDefined returns
        /// false for an unset value.
        /// </summary>
        OA_REPEATER_COUPLING = 30424,
    }
}
