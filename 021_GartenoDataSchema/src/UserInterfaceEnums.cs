/*
 * Named integer codes for a radio's user interface: audible tones, indicator priorities and types,
 * LED annunciators and their flash modes, backlight and emergency audio settings, programmable key
 * actions, display strings, units, date formats and matrix element kinds. The enums hold no
 * behaviour and share no state; what matters is each member's integer value. A member without an
 * explicit value takes the previous value plus one, so inserting or reordering members renumbers
 * all that follow. Some enums end with a count or highest-number member that can serve as a bound,
 * and some jump to explicit values, which leaves gaps or gives two names the same number.
 */
namespace Garteno.DataSchema {
    /// <summary>
    /// Values run from 0 for UICMAU_NO_TONE up to 91 for UICMAU_REVERSE_POWER_TOO_HIGH_TONE, with
    /// no explicit assignments. MAX_NUMBER_OF_AUDIBLE_INDICATORS therefore equals 92, the number of
    /// tone members before it, and works as an exclusive upper bound. Adding a tone just before it
    /// keeps earlier values and raises the count by one; adding one higher up shifts every later
    /// tone's number.
    /// </summary>
    public enum uicmau_audibleIndicatorIdList_t {
        UICMAU_NO_TONE,
        UICMAU_ACKNOWLEDGEMENT_TONE,
        UICMAU_COMPUTER_CONTROL_TONE,
        UICMAU_CALL_FAILED_TONE,
        UICMAU_DTMF_CALL_RECEIVED_TONE,
        UICMAU_EMERGENCY_ACTIVATED_TONE,
        UICMAU_EMERGENCY_CLEARED_DOWN_TONE,
        UICMAU_EMERGENCY_FAILURE_TONE,
        UICMAU_END_OF_LIST_TONE,
        UICMAU_FUNCTION_ACTIVATED_TONE,
        UICMAU_FUNCTION_DEACTIVATED_TONE,
        UICMAU_HIGH_TEMPERATURE_WARNING_TONE,
        UICMAU_VERY_HIGH_TEMPERATURE_WARNING_TONE,
        UICMAU_IMPENDING_TRANSMIT_TIMEOUT_TONE,
        UICMAU_INVALID_KEYPRESS_TONE,
        UICMAU_OUT_OF_LOCK_TONE,
        UICMAU_POWER_DOWN_TONE,
        UICMAU_POWER_UP_TONE,
        UICMAU_PROGRAMMING_MODE_TONE,
        UICMAU_RADIO_REVIVED_TONE,
        UICMAU_RADIO_STUNNED_TONE,
        UICMAU_SDM_RECEIVED_TONE,
        UICMAU_INDV1_CALL_RECEIVED_RINGING_TONE,
        UICMAU_INDV2_CALL_RECEIVED_RINGING_TONE,
        UICMAU_EMERGENCY_CALL_RECEIVED_RINGING_TONE,
        UICMAU_GROUP_CALL_RECEIVED_RINGING_TONE,
        UICMAU_PRIORITY_CALL_RECEIVED_RINGING_TONE,
        UICMAU_SELCALL_RMR_RECEIVED_TONE,
        UICMAU_SLEEP_MODE_ACTIVATED_TONE,
        UICMAU_SYSTEM_ERROR_TONE,
        UICMAU_CALL_RECEIVED_BEEP_TONE,
        UICMAU_T99_GROUP_CALL_RECEIVED_TONE,
        UICMAU_SUPERGROUP_CALL_RECEIVED_RINGING_TONE,
        UICMAU_TEST_MODE_TONE,
        UICMAU_TRANSMIT_INHIBIT_TONE,
        UICMAU_CHANNEL_FREED_TONE,
        UICMAU_VALID_KEYPRESS_TONE,
        UICMAU_RADIO_LOCKED_TONE,
        UICMAU_RADIO_UNLOCKED_TONE,
        UICMAU_DIGITAL_OUTPUT_ACTIVATED_TONE,
        UICMAU_INDV1_CALL_RECEIVED_BEEP_TONE,
        UICMAU_INDV2_CALL_RECEIVED_BEEP_TONE,
        UICMAU_EMERGENCY_CALL_RECEIVED_BEEP_TONE,
        UICMAU_GROUP_CALL_RECEIVED_BEEP_TONE,
        UICMAU_PRIORITY_CALL_RECEIVED_BEEP_TONE,
        UICMAU_SUPERGROUP_CALL_RECEIVED_BEEP_TONE,
        UICMAU_MPT_GTC_TONE,
        UICMAU_MPT_TCA_AFTER_READY_TONE,
        UICMAU_MPT_QUEUE_IS_FULL_WARNING_TONE,
        UICMAU_MPT_QUEUE_NOT_EMPTY_WARNING_TONE,
        UICMAU_MPT_CALL_QUEUED_TONE,
        UICMAU_MPT_CALL_UNQUEUED_TONE,
        UICMAU_MPT_END_OF_QUEUE_TONE,
        UICMAU_MPT_CALL_QUEUED_BY_TSC_TONE,
        UICMAU_MPT_ALERT_TONE,
        UICMAU_MPT_CSUIP_CALLING_TONE,
        UICMAU_MPT_CSUIP_CALLED_TONE,
        UICMAU_MPT_CALL_UNAVAILABLE_TONE,
        UICMAU_MPT_SYSTEM_BUSY_TONE,
        UICMAU_MPT_NUMBER_UNOBTAINABLE_TONE,
        UICMAU_MPT_FUNCTION_NOT_AVAILABLE_TONE,
        UICMAU_MPT_CALL_DIVERSION_TONE,
        UICMAU_MPT_CALLED_PARTY_BUSY_TONE,
        UICMAU_MPT_CALL_CLEAR_TONE,
        UICMAU_MPT_CALLED_PARTY_RINGING_TONE,
        UICMAU_MPT_ITEM_TIMEOUT_WARNING_TONE,
        UICMAU_MPT_CALL_TIMEOUT_WARNING_TONE,
        UICMAU_MPT_TRANSACTION_CONFIRMED_TONE,
        UICMAU_MPT_ACKNOWLEDGEMENT_TONE,
        UICMAU_MPT_TEST_FAILED_TONE,
        UICMAU_MPT_REGROUPED_TONE,
        UICMAU_MPT_LOSS_OF_SERVICE_TONE,
        UICMAU_MPT_REGAIN_SERVICE_TONE,
        UICMAU_MPT_OUT_OF_SERVICE_TONE,
        UICMAU_LONEWORKER_AWAITING_TONE,
        UICMAU_LONEWORKER_SITUATION_TONE,
        UICMAU_POWER_DOWN_TIMER_EXPIRED_WARNING_TONE,
        UICMAU_BATTERY_IS_LOW_TONE,
        UICMAU_BATTERY_IS_FLAT_TONE,
        UICMAU_REKEY_SUCCESS_TONE,
        UICMAU_REKEY_FAILURE_TONE,
        UICMAU_PROCEED_TO_TALK_TONE,
        UICMAU_APCO_TRUNKING_CANNOT_TX_TONE,
        UICMAU_APCO_TRUNKING_LOSS_OF_SERVICE_TONE,
        UICMAU_APCO_TRUNKING_OUT_OF_SERVICE_TONE,
        UICMAU_PRIORITY_CHANNEL_CAPTURED_TONE,
        UICMAU_MANUAL_RESPONSE_RECIEVED_TONE,
        UICMAU_MANUAL_RESPONSE_SENT_TONE,
        UICMAU_MANUAL_RESPONSE_CLEARED_TONE,
        UICMAU_MANUAL_RESPONSE_FAILURE_TONE,
        UICMAU_MPT_END_OF_VOICE_OVER_TONE,
        UICMAU_REVERSE_POWER_TOO_HIGH_TONE,
        /// <summary>
        /// Not a tone: its value is the count of tone members, including UICMAU_NO_TONE.
        /// </summary>
        MAX_NUMBER_OF_AUDIBLE_INDICATORS,
    }
    /// <summary>
    /// Numbering starts at 1, so LOW is 1 and VERY_HIGH is 4, and a larger number means a higher
    /// priority. No member has the value 0, so default(uicmau_indicatorPriority_t) is a value with
    /// no name here.
    /// </summary>
    public enum uicmau_indicatorPriority_t {
        UICMAU_LOW_PRIORITY = 1,
        UICMAU_MEDIUM_PRIORITY,
        UICMAU_HIGH_PRIORITY,
        UICMAU_VERY_HIGH_PRIORITY,
    }
    /// <summary>
    /// UICMAU_NO_INDICATOR is 0, so a default or zeroed value reads as no indicator; the other
    /// kinds run from 1 to 4.
    /// </summary>
    public enum uicmau_indicatorType_t {
        UICMAU_NO_INDICATOR,
        UICMAU_INCOMING,
        UICMAU_WARNING,
        UICMAU_CONFIRMATION,
        UICMAU_CONFIDENCE,
    }
    /// <summary>
    /// Same layout as the audible tone list: UICMAU_VA_NO_TONE is 0, the three announcements are 1
    /// to 3, and the MAX member equals 4, which counts the no-tone entry too.
    /// </summary>
    public enum uicmau_voiceAnnunciationIndicatorId_t {
        UICMAU_VA_NO_TONE,
        UICMAU_VA_CHANNEL,
        UICMAU_VA_BATTERY_LEVEL,
        UICMAU_VA_LAST_OVER_REPEAT,
        MAX_NUMBER_OF_VOICE_ANNUNCIATION_INDICATORS,
    }
    public enum uicmbl_backlightMode_t {
        UICMBL_BACKLIGHT_OFF,
        UICMBL_BACKLIGHT_WITH_ACTIVITY,
        UICMBL_BACKLIGHT_ON,
    }
    public enum uicmem_emergencyAudioSrc_t {
        UICMEM_FIST_MIC,
        UICMEM_AUX_MIC,
        UICMEM_COVERT_MIC,
        UICMEM_TAP_IN,
        UICMEM_INTERNAL_OPTIONS_MIC,
    }
    /// <summary>
    /// The first 28 members are implicitly 0 to 27. UICMIN_ANNUN_SILENT_MODE_ON is then fixed at
    /// 30, so 28 and 29 have no name, and Enum.IsDefined returns false for them.
    /// </summary>
    public enum uicmin_annunciatorDBRecId_t {
        UICMIN_ANNUN_TEST_OVERRIDE,
        UICMIN_ANNUN_TEST_MOMENTARY,
        UICMIN_ANNUN_TEST_FAST,
        UICMIN_ANNUN_TEST_MEDIUM,
        UICMIN_ANNUN_TEST_SLOW,
        UICMIN_ANNUN_TEST_CONTINUOUS,
        UICMIN_ANNUN_CALL_RECEIVED,
        UICMIN_ANNUN_HIGH_TEMPERATURE_WARNING,
        UICMIN_ANNUN_VERY_HIGH_TEMPERATURE_WARNING,
        UICMIN_ANNUN_IMPENDING_TRANSMIT_TIMEOUT,
        UICMIN_ANNUN_MONITOR,
        UICMIN_ANNUN_POWER_UP_1,
        UICMIN_ANNUN_POWER_UP_2,
        UICMIN_ANNUN_POWER_UP_3,
        UICMIN_ANNUN_RECEIVE,
        UICMIN_ANNUN_SCANNING,
        UICMIN_ANNUN_SCANNING_CHANNEL_CAPTURED,
        UICMIN_ANNUN_TRANSMIT,
        UICMIN_ANNUN_TX_LOW_POWER,
        UICMIN_ANNUN_TX_TIMING_OUT,
        UICMIN_ANNUN_AUX_1,
        UICMIN_ANNUN_AUX_2,
        UICMIN_ANNUN_AUX_3,
        UICMIN_ANNUN_AUX_4,
        UICMIN_ANNUN_PRESET_1,
        UICMIN_ANNUN_PRESET_2,
        UICMIN_ANNUN_PRESET_3,
        UICMIN_ANNUN_PRESET_4,
        /// <summary>
        /// This explicit value anchors everything after it: each following member is one more,
        /// ending with UICMIN_ANNUN_TRUNKED_MOBILE_NO_SERVICE at 77.
        /// </summary>
        UICMIN_ANNUN_SILENT_MODE_ON = 30,
        UICMIN_ANNUN_QUIET_MODE_ON,
        UICMIN_ANNUN_AUDIBLE_INDICATORS_HIGH,
        UICMIN_ANNUN_AUDIBLE_INDICATORS_LOW,
        UICMIN_ANNUN_CONTINUOUS_BACKLIGHT_ON,
        UICMIN_ANNUN_BACKLIGHT_ACTIVATED,
        UICMIN_ANNUN_ENCRYPTION_ON,
        UICMIN_ANNUN_CONFIDENCE_TONES_ON,
        UICMIN_ANNUN_CONFIDENCE_TONE_LEVEL,
        UICMIN_ANNUN_LOW_POWER_TRANSMIT,
        UICMIN_ANNUN_MONITOR_KEY,
        UICMIN_ANNUN_PUBLIC_ADDRESS_ON,
        UICMIN_ANNUN_REPEATER_TALK_AROUND_ON,
        UICMIN_ANNUN_SQUELCH_OVERRIDE_ON,
        UICMIN_ANNUN_NUISANCE_DELETE_CONFIRMATION,
        UICMIN_ANNUN_SELCALL_INITIATED_CONFIRMATION,
        UICMIN_ANNUN_REPEATER_ACCESS_TX_CONFIRMATION,
        UICMIN_ANNUN_EMERGENCY_FUNCTION_CONFIRMATION,
        UICMIN_ANNUN_STUNNED,
        UICMIN_ANNUN_REVIVED,
        UICMIN_ANNUN_INDV1_NON_RINGING_CALL_RX_ALERT,
        UICMIN_ANNUN_INDV2_NON_RINGING_CALL_RX_ALERT,
        UICMIN_ANNUN_FUNCTION_KEY_1,
        UICMIN_ANNUN_FUNCTION_KEY_2,
        UICMIN_ANNUN_FUNCTION_KEY_3,
        UICMIN_ANNUN_FUNCTION_KEY_4,
        UICMIN_ANNUN_GPIO_FN_KEY_1,
        UICMIN_ANNUN_GPIO_FN_KEY_2,
        UICMIN_ANNUN_GPIO_FN_KEY_3,
        UICMIN_ANNUN_GPIO_FN_KEY_4,
        UICMIN_ANNUN_SCANNING_FUNC_KEY,
        UICMIN_ANNUN_T99_TOGGLE_DECODE_ON,
        UICMIN_ANNUN_VOX_KEY,
        UICMIN_ANNUN_EXTERNAL_ALERT_KEY,
        UICMIN_ANNUN_PERSISTENT_FUNCTION_KEY_1,
        UICMIN_ANNUN_PERSISTENT_FUNCTION_KEY_2,
        UICMIN_ANNUN_PERSISTENT_FUNCTION_KEY_3,
        UICMIN_ANNUN_PERSISTENT_FUNCTION_KEY_4,
        UICMIN_ANNUN_MPT_CALL_RECEIVED,
        UICMIN_ANNUN_MPT_UNANSWERED_CALL,
        UICMIN_ANNUN_TRUNKED_PORTABLE_IN_SERVICE,
        UICMIN_ANNUN_MPT_ON_CHANNEL,
        UICMIN_ANNUN_TRUNKED_PORTABLE_NO_SERVICE,
        UICMIN_ANNUN_MPT_TRANSMIT,
        UICMIN_ANNUN_MPT_TRANSMIT_TIMEOUT,
        UICMIN_ANNUN_BATTERY_LOW,
        UICMIN_ANNUN_TRUNKED_MOBILE_IN_SERVICE,
        UICMIN_ANNUN_TRUNKED_MOBILE_NO_SERVICE,
        /// <summary>
        /// Set to 77, the same number as UICMIN_ANNUN_TRUNKED_MOBILE_NO_SERVICE, so it is an
        /// inclusive upper bound rather than a count. Because two names share 77, ToString or
        /// Enum.GetName on that value may return either name. Adding a member before this line
        /// without updating the 77 leaves the bound below the new highest record.
        /// </summary>
        UICMIN_HIGHEST_ANNUNCIATOR_INDICATOR_NUMBER = 77,
    }
    /// <summary>
    /// The seven real LEDs are 0 to 6. UICMIN_NO_LED is 7, and UICMIN_NUMBER_OF_ANNUNCIATORS is
    /// also 7, so the count excludes UICMIN_NO_LED, and UICMIN_NO_LED sits one past the last valid
    /// index in an array sized by the count.
    /// </summary>
    public enum uicmin_annunciatorId_t {
        UICMIN_RED_LED,
        UICMIN_GREEN_LED,
        UICMIN_YELLOW_LED,
        UICMIN_F1_LED,
        UICMIN_F2_LED,
        UICMIN_F3_LED,
        UICMIN_F4_LED,
        UICMIN_NO_LED,
        /// <summary>
        /// Shares the value 7 with UICMIN_NO_LED; converting 7 back to a name may give either.
        /// </summary>
        UICMIN_NUMBER_OF_ANNUNCIATORS = 7,
    }
    /// <summary>
    /// The four flash modes are 0 to 3. UICMIN_ANNUNCIATE_NONE and
    /// UICMIN_NUMBER_OF_ANNUNCIATOR_MODES are both 4, so "none" lies just outside a table sized by
    /// the count, and the two names can't be told apart by value.
    /// </summary>
    public enum uicmin_annunciatorModeId_t {
        UICMIN_ANNUNCIATE_CONTINUOUS,
        UICMIN_ANNUNCIATE_SLOW_FLASH,
        UICMIN_ANNUNCIATE_MEDIUM_FLASH,
        UICMIN_ANNUNCIATE_FAST_FLASH,
        UICMIN_ANNUNCIATE_NONE,
        UICMIN_NUMBER_OF_ANNUNCIATOR_MODES = 4,
    }
    /// <summary>
    /// Two levels, with LOW at 0, so a zeroed setting reads as low.
    /// </summary>
    public enum uicmin_audibleIndicatorLevel_t {
        UICMIN_AUDIBLE_INDICATORS_LOW,
        UICMIN_AUDIBLE_INDICATORS_HIGH,
    }
    /// <summary>
    /// The third member, value 2, does not name a volume of its own; it points to the
    /// uicmin_audibleIndicatorLevel_t setting for the level.
    /// </summary>
    public enum uicmin_confidenceToneLevel_t {
        UICMIN_CONFIDENCE_TONES_LOW,
        UICMIN_CONFIDENCE_TONES_HIGH,
        UICMIN_CONFIDENCE_TONES_SAME_AS_INDICATOR_LEVEL,
    }
    /// <summary>
    /// Has no medium flash, so the numbers differ from uicmin_annunciatorModeId_t. Value 2 is
    /// FAST_FLASH here but MEDIUM_FLASH there, and a direct cast between the two enums changes the
    /// mode. UICMIN_NUMBER_OF_DISPLAY_MODES is 3, a true count of the three modes.
    /// </summary>
    public enum uicmin_displayModeId_t {
        UICMIN_DISPLAY_CONTINUOUS,
        UICMIN_DISPLAY_SLOW_FLASH,
        UICMIN_DISPLAY_FAST_FLASH,
        UICMIN_NUMBER_OF_DISPLAY_MODES,
    }
    /// <summary>
    /// Members use the DSDBM prefix even though the enum uses the uicmin prefix.
    /// DSDBM_SELECT_KEY_NONE is 0, so a zeroed setting selects no key; the two side keys are 1 and
    /// 2.
    /// </summary>
    public enum uicmin_portableProtectivePowerDown_t {
        DSDBM_SELECT_KEY_NONE,
        DSDBM_SELECT_KEY_SIDE_KEY1,
        DSDBM_SELECT_KEY_SIDE_KEY2,
    }
    /// <summary>
    /// Value 0 means the record refers to no alpha label, and 1 marks the first element of the
    /// label table.
    /// </summary>
    public enum uicmlm_alphaLabelListDBRecId_t {
        NO_ENTRY_IN_ALPHA_LABEL_TABLE,
        FIRST_ELEMENT_IN_ALPHA_LABEL_TABLE,
    }
    /// <summary>
    /// The actions from UICMPA_NULL_TORSO_ACTION (0) to UICMPA_CLEARDOWN_CALL (17) are numbered
    /// implicitly. UICMPA_TOGGLE_T99_DECODEING is fixed at 19, leaving 18 unnamed, and the rest
    /// follow on up to UICMPA_AUTO_MANUAL_MODE_TOGGLE at 47.
    /// </summary>
    public enum uicmpa_radioProgrammableActionType_t {
        UICMPA_NULL_TORSO_ACTION,
        UICMPA_TOGGLE_SCRAMBLER_STATUS,
        UICMPA_TOGGLE_LOW_POWER_TRANSMIT_MODE,
        UICMPA_TOGGLE_MONITOR,
        UICMPA_PRESET_CHANNEL,
        UICMPA_TOGGLE_PUBLIC_ADDRESS,
        UICMPA_TOGGLE_REPEATER_TALK_AROUND,
        UICMPA_TOGGLE_GROUP_ACTIVITY,
        UICMPA_NUISANCE_DELETE,
        UICMPA_NETWORK_FREE_FORM_PRESET_CALL,
        UICMPA_CHANNEL_PRESET_CALL,
        UICMPA_TOGGLE_SQUELCH_OVERRIDE,
        UICMPA_ACTIVATE_EMERGENCY_MODE,
        UICMPA_RESET_MONITOR,
        UICMPA_ACTION_DIGITAL_OUTPUT_LINE,
        UICMPA_TOGGLE_EXTERNAL_ALERT,
        UICMPA_TX_REPEATER_ACCESS_TONE,
        UICMPA_CLEARDOWN_CALL,
        /// <summary>
        /// This explicit value creates the gap at 18; every later member in this enum up to the
        /// count depends on it.
        /// </summary>
        UICMPA_TOGGLE_T99_DECODEING = 19,
        UICMPA_INITATE_DTMF_PATCH_CALL_REQUEST,
        UICMPA_INITATE_DTMF_PATCH_CALL_RELEASE,
        UICMPA_SINGLE_INBAND_TONE,
        UICMPA_TOGGLE_VOX_ACTIVATION,
        UICMPA_GLOBAL_PRESET_ACTIVATION,
        UICMPA_TOGGLE_CALL_QUEUING,
        UICMPA_TOGGLE_DO_NOT_DISTURB,
        UICMPA_MPT_PRESET_CALL,
        UICMPA_SEND_UNSOLICITED_GPS_POSITION,
        UICMPA_TOGGLE_CONVENTIONAL_MPT_MODE,
        UICMPA_TOGGLE_GPS_DATA_DISPLAY,
        UICMPA_APCO_ZONES_DECREMENT,
        UICMPA_APCO_ZONES_INCREMENT,
        UICMPA_APCO_PRIORITY_CALL,
        UICMPA_TOGGLE_ENCRYPTION,
        UICMPA_MPT_TALK_GROUP,
        UICMPA_TOGGLE_PA_SPEAKER,
        UICMPA_PA_SPEAKER_STATUS,
        UICMPA_TOGGLE_TERMINAL_REPEATER,
        UICMPA_BLUETOOTH_CONNECT,
        UICMPA_BLUETOOTH_DISCONNECT,
        UICMPA_EXTERNAL_PTT_1_UP,
        UICMPA_EXTERNAL_PTT_1_DOWN,
        UICMPA_EMERGENCY_DURESS_KEY_DOWN,
        UICMPA_EMERGENCY_DURESS_KEY_UP,
        UICMPA_PROGRAMMABLE_PTT_UP,
        UICMPA_PROGRAMMABLE_PTT_DOWN,
        UICMPA_AUTO_MANUAL_MODE_TOGGLE,
        /// <summary>
        /// Equals 48, one more than the highest action value. Because 18 is skipped, that is one
        /// more than the 47 named actions counting the null action, so use it as an exclusive
        /// bound, not as the number of actions.
        /// </summary>
        UICMPA_NUMBER_OF_TORSO_PROG_ACTION_TYPES,
        // Members the TM9400 tier names, numbered from 30401.
        uicmpa_torsoUnitIdDisplayChange = 30411,
        uicmpa_torsoRecentCalls = 30412,
        uicmpa_torsoNewCallAlertPresetDefined = 30413,
    }
    /// <summary>
    /// Values 0 to 8 run up to UICMPA_LOCK_UI. UICMPA_TOGGLE_ACTIVE_RADIO is fixed at 10 and
    /// UICMPA_TOGGLE_DUAL_BODY_MODE at 13, so 9, 11 and 12 have no name. From 13 the values rise by
    /// one to UICMPA_VIEW_GPS_LOGS at 49, and this enum has no count member.
    /// </summary>
    public enum uicmpa_uiProgrammableActionType_t {
        UICMPA_NULL_ACTION,
        UICMPA_TOGGLE_SILENT_MODE,
        UICMPA_TOGGLE_QUIET_MODE,
        UICMPA_TOGGLE_AUDIBLE_INDICATOR_LEVEL,
        UICMPA_TOGGLE_CONTINUOUS_BACKLIGHTING,
        UICMPA_TOGGLE_CONFIDENCE_TONES,
        UICMPA_TOGGLE_CONFIDENCE_TONE_LEVEL,
        UICMPA_ACTIVATE_BACKLIGHTING,
        UICMPA_LOCK_UI,
        /// <summary>
        /// Pins this member to 10, so inserting a member just above it does not move it, but it can
        /// clash with a value already in use.
        /// </summary>
        UICMPA_TOGGLE_ACTIVE_RADIO = 10,
        /// <summary>
        /// From this member down to UICMPA_VIEW_GPS_LOGS, the values are 13 plus each member's
        /// distance from this line, so inserting one here renumbers all of them.
        /// </summary>
        UICMPA_TOGGLE_DUAL_BODY_MODE = 13,
        UICMPA_DEACTIVATE_DUAL_BODY_MODE,
        UICMPA_TOGGLE_REPEATER,
        UICMPA_APCO_KEYPAD_LOCK_TOGGLE,
        UICMPA_PORTABLE_LONEWORKER_TOGGLE,
        UICMPA_APCO_CALL_QUEUE,
        UICMPA_APCO_INDIVIDUAL_CALL,
        UICMPA_APCO_MESSAGE_TX,
        UICMPA_APCO_STATUS_UPDATE_TX,
        UICMPA_DIAL_PATCH_CALL,
        UICMPA_DIAL_RADIO_CALL,
        UICMPA_APCO_PHONE_CALL,
        UICMPA_ADJUST_BACKLIGHTING_LEVEL,
        UICMPA_CROSSBAND_HUNT_FORCE,
        UICMPA_CROSSBAND_HUNT_TOGGLE,
        UICMPA_TOGGLE_VOICE_ANNUNCIATION,
        UICMPA_VOICE_ANNUNCIATE_CURRENT_CHANNEL,
        UICMPA_VOICE_ANNUNCIATE_BATTERY_LEVEL,
        UICMPA_LAST_OVER_REPEAT_TOGGLE,
        UICMPA_LAST_OVER_REPEAT_PLAY_STOP,
        UICMPA_VIEW_TIME_AND_DATE,
        UICMPA_NETWORK_REPEATER_MODE_TOGGLE,
        UICMPA_MPT_DMR_ZONES_DECREMENT,
        UICMPA_MPT_DMR_ZONES_INCREMENT,
        UICMPA_MPT_HOMEGROUP_TOGGLE,
        UICMPA_MPT_SET_HOMEGROUP,
        UICMPA_MPT_SCANNING_TOGGLE,
        UICMPA_SEND_GPS_LOGS,
        UICMPA_SITE_DISPLAY,
        UICMPA_HUSH_BUTTON_ON,
        UICMPA_HUSH_BUTTON_OFF,
        UICMPA_COVERT_MODE_ILLUMINATE,
        UICMPA_COVERT_MODE_TOGGLE,
        UICMPA_ADDRESS_BOOK,
        UICMPA_CALL_QUEUE,
        UICMPA_MPT_GO_TO_HOMEGROUP,
        UICMPA_VIEW_GPS_LOGS,
        // Members the TM9400 tier names, numbered from 30401.
        uicmpa_controlHomeChannel = 30407,
        uicmpa_controlRescanChannel = 30408,
        uicmpa_indicatorControlChannelCurrent = 30409,
        uicmpa_indicatorControlChannelHome = 30410,
        // Members the tri-mode tier names, numbered from 30601.
        uiCMPA_PAT_CONTROL_CHANNEL_SCAN_ON = 30611,
        uiCMPA_PAT_CONTROL_CHANNEL_SCAN_OFF = 30612,
    }
    public enum uicmum_measurementUnits_t {
        UICMUM_METRIC_UNIT,
        UICMUM_IMPERIAL_UNIT,
    }
    public enum uiexdb_externalAlertId_t {
        UIEXAL_EXTERNAL_ALERT_ID_1,
        UIEXAL_EXTERNAL_ALERT_ID_2,
    }
    /// <summary>
    /// UIEXDB_EXT_ALERT_NONE is 0 and the five priorities are 1 to 5.
    /// </summary>
    public enum uiexdb_externalAlertPriority_t {
        UIEXDB_EXT_ALERT_NONE,
        UIEXDB_EXT_ALERT_PRIORITY_1,
        UIEXDB_EXT_ALERT_PRIORITY_2,
        UIEXDB_EXT_ALERT_PRIORITY_3,
        UIEXDB_EXT_ALERT_PRIORITY_4,
        UIEXDB_EXT_ALERT_PRIORITY_5,
        /// <summary>
        /// Equals 5, the same as UIEXDB_EXT_ALERT_PRIORITY_5: it counts the priorities without NONE
        /// and is also the highest priority value, so it works as an inclusive bound. Converting 5
        /// to a name may return either member.
        /// </summary>
        UIEXDB_NUM_EXT_ALERT_PRIORITYS = 5,
    }
    /// <summary>
    /// Five display choices numbered 0 to 4, with no count member; value 0 selects
    /// UIFMCH_GROUP_DISPLAY_SC.
    /// </summary>
    public enum uifmch_groupDisplayOptions_t {
        UIFMCH_GROUP_DISPLAY_SC,
        UIFMCH_GROUP_DISPLAY_GROUP_ALIAS,
        UIFMCH_GROUP_DISPLAY_TX_CHANNEL,
        UIFMCH_GROUP_DISPLAY_FIXED_GROUP_LABEL,
        UIFMCH_GROUP_DISPLAY_SELECTED_TX_CAPTURED_CHANNEL,
    }
    /// <summary>
    /// Numbered implicitly from 0 for UIFMWM_DISPLAY_TEST_OVERRIDE to 44 for the last member. An
    /// entry's position is its identifier, so a new string belongs at the end unless every stored
    /// value is renumbered.
    /// </summary>
    public enum uifmwm_stringId_t {
        UIFMWM_DISPLAY_TEST_OVERRIDE,
        UIFMWM_DISPLAY_TEST_MOMENTARY,
        UIFMWM_DISPLAY_TEST_FAST,
        UIFMWM_DISPLAY_TEST_SLOW,
        UIFMWM_DISPLAY_TEST_CONTINUOUS,
        UIFMWM_DISPLAY_COMPUTER_CONTROL_MODE,
        UIFMWM_DISPLAY_TEST_MODE,
        UIFMWM_DISPLAY_TEMPORARY_CHANNEL,
        UIFMWM_DISPLAY_EMERGENCY_CALLOUT,
        UIFMWM_DISPLAY_EMERGENCY_CYCLING,
        UIFMWM_DISPLAY_EMERGENCY_INTERRUPT,
        UIFMWM_DISPLAY_PIN_ENTRY,
        UIFMWM_DISPLAY_PROGRAMMING_MODE,
        UIFMWM_DISPLAY_STUNNED,
        UIFMWM_DISPLAY_OUT_OF_LOCK,
        UIFMWM_DISPLAY_CAPTURED_CHANNEL,
        UIFMWM_DISPLAY_SCANNING_STRING,
        UIFMWM_UNDISPLAYABLE_CALL_STR,
        UIFMWM_PABX_CALL_STR,
        UIFMWM_PSTN_CALL_STR,
        UIFMWM_OUT_OF_FLEET_STR,
        UIFMWM_MPT_DIVERT_TO_STR,
        UIFMWM_MPT_DIVERT_VOICE_TO_STR,
        UIFMWM_MPT_DIVERT_DATA_TO_STR,
        UIFMWM_DO_NOT_DISTURB_STR,
        UIFMWM_CALL_QUEUED_BY_SYSTEM_STR,
        UIFMWM_CALL_CANCELLED_STR,
        UIFMWM_NUMBER_UNOBTAINABLE_STR,
        UIFMWM_CALLED_PARTY_UNAVAILABLE_STR,
        UIFMWM_REQUEST_DENIED_STR,
        UIFMWM_CALL_DIVERTED_STR,
        UIFMWM_CALL_QUEUED_BY_PARTY_STR,
        UIFMWM_CALLED_PARTY_BUSY_STR,
        UIFMWM_NETWORK_ID_1_STR,
        UIFMWM_NETWORK_ID_2_STR,
        UIFMWM_NETWORK_ID_3_STR,
        UIFMWM_NETWORK_ID_4_STR,
        UIFMWM_MPT_DATA_CALL_STR,
        UIFMWM_MPT_ALL_USERS_CALL_STR,
        UIFMWM_MPT_DATA_CALL_TO_STR,
        UIFMWM_MPT_SITE_SELECT_ACTIVE_STR,
        UIFMWM_MPT_DIAGNOSTICS_OPERATIONAL_STR,
        UIFMWM_MPT_CHECK_ANTENNA_STR,
        UIFMWM_MPT_GPS_STR,
        /// <summary>
        /// Uses the UICMIN prefix unlike the rest of this enum, but as a member of
        /// uifmwm_stringId_t it takes the next value, 44.
        /// </summary>
        UICMIN_DISPLAY_KEYLOAD_MODE,
    }
    /// <summary>
    /// Day-first is 0 and month-first is 1, so a zeroed setting gives the DDMMYYYY format.
    /// </summary>
    public enum uimdts_dateFormat_t {
        UIMDTS_DATE_FORMAT_DDMMYYYY,
        UIMDTS_DATE_FORMAT_MMDDYYYY,
    }
    /// <summary>
    /// Every member except the first has an explicit value, and they are declared out of numeric
    /// order: 0 not assigned, 1 individual, 2 dial string, 3 network, 4 conventional channel, 5
    /// group, 6 conventional group. Enum.GetValues returns them sorted by value, not in the order
    /// written here, so code that walks the members sees the numeric order. The values 0 to 6 cover
    /// every member once, with no gaps.
    /// </summary>
    public enum uimpdm_matrixElementType_t {
        UIMPDM_MATRIX_ELEMENT_NOT_ASSIGNED,
        UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_CHANNEL = 4,
        UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_GROUP = 6,
        UIMPDM_MATRIX_ELEMENT_DIAL_STRING = 2,
        UIMPDM_MATRIX_ELEMENT_GROUP = 5,
        UIMPDM_MATRIX_ELEMENT_INDIVIDUAL = 1,
        UIMPDM_MATRIX_ELEMENT_NETWORK = 3,
    }
}
