/*
 * Declares integer enumerations for user-interface calibration data. They cover audible indicator
 * tones with their priority and type, voice announcements, backlight modes, emergency audio
 * sources, LED annunciator records, ids and modes, display modes, two separate tables of
 * programmable action types, and measurement units. No logic lives here. Each member pins a
 * numeric value, so the numbers, not the names, are what other code and stored data rely on.
 * Several enums end with a count or highest-value member that follows or shares the last real
 * value. A few sequences have gaps, which leave some numbers with no name.
 */
namespace Garteno.DataSchema.Calibration
{
    /// <summary>
    /// uicmau - source/uical/uicaud.h
    /// </summary>
    public enum uicmau_audibleIndicatorIdList_t
    {
        /// <summary>
        /// Every value is an explicit literal, and the values run contiguously from 0 to 91. A new
        /// tone must therefore take the next free number rather than be slotted in by position. 0
        /// is the no-tone member, and it is what a default-initialised field of this type holds.
        /// </summary>
        UICMAU_NO_TONE                              = 0,
        UICMAU_ACKNOWLEDGEMENT_TONE                 = 1,
        UICMAU_COMPUTER_CONTROL_TONE                = 2,
        UICMAU_CALL_FAILED_TONE                     = 3,
        UICMAU_DTMF_CALL_RECEIVED_TONE              = 4,
        UICMAU_EMERGENCY_ACTIVATED_TONE             = 5,
        UICMAU_EMERGENCY_CLEARED_DOWN_TONE          = 6,
        UICMAU_EMERGENCY_FAILURE_TONE               = 7,
        UICMAU_END_OF_LIST_TONE                     = 8,
        UICMAU_FUNCTION_ACTIVATED_TONE              = 9,
        UICMAU_FUNCTION_DEACTIVATED_TONE            = 10,
        UICMAU_HIGH_TEMPERATURE_WARNING_TONE        = 11,
        UICMAU_VERY_HIGH_TEMPERATURE_WARNING_TONE   = 12,
        UICMAU_IMPENDING_TRANSMIT_TIMEOUT_TONE      = 13,
        UICMAU_INVALID_KEYPRESS_TONE                = 14,
        UICMAU_OUT_OF_LOCK_TONE                     = 15,
        UICMAU_POWER_DOWN_TONE                      = 16,
        UICMAU_POWER_UP_TONE                        = 17,
        UICMAU_PROGRAMMING_MODE_TONE                = 18,
        UICMAU_RADIO_REVIVED_TONE                   = 19,
        UICMAU_RADIO_STUNNED_TONE                   = 20,
        UICMAU_SDM_RECEIVED_TONE                    = 21,
        UICMAU_INDV1_CALL_RECEIVED_RINGING_TONE     = 22,
        UICMAU_INDV2_CALL_RECEIVED_RINGING_TONE     = 23,
        UICMAU_EMERGENCY_CALL_RECEIVED_RINGING_TONE = 24,
        UICMAU_GROUP_CALL_RECEIVED_RINGING_TONE     = 25,
        UICMAU_PRIORITY_CALL_RECEIVED_RINGING_TONE  = 26,
        UICMAU_SELCALL_RMR_RECEIVED_TONE            = 27,
        UICMAU_SLEEP_MODE_ACTIVATED_TONE            = 28,
        UICMAU_SYSTEM_ERROR_TONE                    = 29,
        UICMAU_CALL_RECEIVED_BEEP_TONE              = 30,
        UICMAU_T99_GROUP_CALL_RECEIVED_TONE         = 31,
        UICMAU_SUPERGROUP_CALL_RECEIVED_RINGING_TONE= 32,
        UICMAU_TEST_MODE_TONE                       = 33,
        UICMAU_TRANSMIT_INHIBIT_TONE                = 34,
        UICMAU_CHANNEL_FREED_TONE                   = 35,
        UICMAU_VALID_KEYPRESS_TONE                  = 36,
        UICMAU_RADIO_LOCKED_TONE                    = 37,
        UICMAU_RADIO_UNLOCKED_TONE                  = 38,
        UICMAU_DIGITAL_OUTPUT_ACTIVATED_TONE        = 39,
        UICMAU_INDV1_CALL_RECEIVED_BEEP_TONE        = 40,
        UICMAU_INDV2_CALL_RECEIVED_BEEP_TONE        = 41,
        UICMAU_EMERGENCY_CALL_RECEIVED_BEEP_TONE    = 42,
        UICMAU_GROUP_CALL_RECEIVED_BEEP_TONE        = 43,
        UICMAU_PRIORITY_CALL_RECEIVED_BEEP_TONE     = 44,
        UICMAU_SUPERGROUP_CALL_RECEIVED_BEEP_TONE   = 45,
        UICMAU_MPT_GTC_TONE                         = 46, // RX
        UICMAU_MPT_TCA_AFTER_READY_TONE             = 47, // RX
        UICMAU_MPT_QUEUE_IS_FULL_WARNING_TONE       = 48, // Warning
        UICMAU_MPT_QUEUE_NOT_EMPTY_WARNING_TONE     = 49, // Warning
        UICMAU_MPT_CALL_QUEUED_TONE                 = 50, // Confirmation
        UICMAU_MPT_CALL_UNQUEUED_TONE               = 51, // Confirmation
        UICMAU_MPT_END_OF_QUEUE_TONE                = 52, // RX
        UICMAU_MPT_CALL_QUEUED_BY_TSC_TONE          = 53, // RX
        UICMAU_MPT_ALERT_TONE                       = 54, // RX
        UICMAU_MPT_CSUIP_CALLING_TONE               = 55, // RX
        UICMAU_MPT_CSUIP_CALLED_TONE                = 56, // Confirmation
        UICMAU_MPT_CALL_UNAVAILABLE_TONE            = 57, // RX
        UICMAU_MPT_SYSTEM_BUSY_TONE                 = 58, // RX
        UICMAU_MPT_NUMBER_UNOBTAINABLE_TONE         = 59, // RX
        UICMAU_MPT_FUNCTION_NOT_AVAILABLE_TONE      = 60, // RX
        UICMAU_MPT_CALL_DIVERSION_TONE              = 61, // RX
        UICMAU_MPT_CALLED_PARTY_BUSY_TONE           = 62, // RX
        UICMAU_MPT_CALL_CLEAR_TONE                  = 63, // RX
        UICMAU_MPT_CALLED_PARTY_RINGING_TONE        = 64, // RX
        UICMAU_MPT_ITEM_TIMEOUT_WARNING_TONE        = 65, // Warning
        UICMAU_MPT_CALL_TIMEOUT_WARNING_TONE        = 66, // Warning
        UICMAU_MPT_TRANSACTION_CONFIRMED_TONE       = 67, // Confirmation
        UICMAU_MPT_ACKNOWLEDGEMENT_TONE             = 68, // Confirmation
        UICMAU_MPT_TEST_FAILED_TONE                 = 69, // RX
        UICMAU_MPT_REGROUPED_TONE                   = 70, // Confirmation
        UICMAU_MPT_LOSS_OF_SERVICE_TONE             = 71, // RX
        UICMAU_MPT_REGAIN_SERVICE_TONE              = 72, // RX
        UICMAU_MPT_OUT_OF_SERVICE_TONE              = 73, // RX
        UICMAU_LONEWORKER_AWAITING_TONE             = 74, // Warning
        UICMAU_LONEWORKER_SITUATION_TONE            = 75, // RX
        UICMAU_POWER_DOWN_TIMER_EXPIRED_WARNING_TONE= 76, // Warning
        UICMAU_BATTERY_IS_LOW_TONE                  = 77,
        UICMAU_BATTERY_IS_FLAT_TONE                 = 78,
        UICMAU_REKEY_SUCCESS_TONE                   = 79,
        UICMAU_REKEY_FAILURE_TONE                   = 80,
        UICMAU_PROCEED_TO_TALK_TONE                 = 81,
        UICMAU_APCO_TRUNKING_CANNOT_TX_TONE         = 82,
        UICMAU_APCO_TRUNKING_LOSS_OF_SERVICE_TONE   = 83,
        UICMAU_APCO_TRUNKING_OUT_OF_SERVICE_TONE    = 84,
        UICMAU_PRIORITY_CHANNEL_CAPTURED_TONE       = 85,
        UICMAU_MANUAL_RESPONSE_RECIEVED_TONE        = 86,
        UICMAU_MANUAL_RESPONSE_SENT_TONE            = 87,
        UICMAU_MANUAL_RESPONSE_CLEARED_TONE         = 88,
        UICMAU_MANUAL_RESPONSE_FAILURE_TONE         = 89,
        UICMAU_MPT_END_OF_VOICE_OVER_TONE           = 90, // RX
        UICMAU_REVERSE_POWER_TOO_HIGH_TONE          = 91,
        /// <summary>
        /// This is not a tone. 92 is one past the last tone id (91), which is the number of ids
        /// from 0 through 91. Used as an exclusive bound, it covers every tone.
        /// </summary>
        MAX_NUMBER_OF_AUDIBLE_INDICATORS            = 92
    }

    /// <summary>
    /// uicmau - source/uiutils/uicmauAudio.h
    /// </summary>
    public enum uicmau_indicatorPriority_t
    {
        /// <summary>
        /// Numbering starts at 1, so 0 has no name here, and a default-initialised field of this
        /// type matches none of the four levels. Higher numbers name higher levels, from 1 for low
        /// to 4 for very high, so comparing the raw integers orders them.
        /// </summary>
        UICMAU_LOW_PRIORITY       = 1,
        UICMAU_MEDIUM_PRIORITY    = 2,
        UICMAU_HIGH_PRIORITY      = 3,
        UICMAU_VERY_HIGH_PRIORITY = 4
    }

    /// <summary>
    /// uicmau - source/uiutils/uicmauAudio.h
    /// </summary>
    public enum uicmau_indicatorType_t
    {
        /// <summary>
        /// 0 is the member for no indicator, so a default value of this type reads as no indicator.
        /// The other four kinds take 1 to 4.
        /// </summary>
        UICMAU_NO_INDICATOR   = 0,
        UICMAU_INCOMING       = 1,
        UICMAU_WARNING        = 2,
        UICMAU_CONFIRMATION   = 3,
        UICMAU_CONFIDENCE     = 4
    }

    /// <summary>
    /// uicmau - source/uiutils/uicmauAudio.h
    /// </summary>
    public enum uicmau_voiceAnnunciationIndicatorId_t
    {
        /// <summary>
        /// Only the first member has a literal. The rest count up implicitly: channel is 1, battery
        /// level 2 and last-over repeat 3.
        /// </summary>
        UICMAU_VA_NO_TONE=0,
        UICMAU_VA_CHANNEL,
        UICMAU_VA_BATTERY_LEVEL,
        UICMAU_VA_LAST_OVER_REPEAT,
        /// <summary>
        /// Takes the next implicit value, 4. That equals the number of members before it, including
        /// the no-tone entry, so it acts as a count rather than a real announcement. Adding a
        /// member above it raises it by one.
        /// </summary>
        MAX_NUMBER_OF_VOICE_ANNUNCIATION_INDICATORS
    }
    
    /// <summary>
    /// uicmbl - source/uical/uicbul.h
    /// </summary>
    public enum uicmbl_backlightMode_t : int
    {
        /// <summary>
        /// The underlying type is stated as int, which is the default anyway. The three modes are
        /// written in hexadecimal but are simply 0, 1 and 2, with off as the default value.
        /// </summary>
        UICMBL_BACKLIGHT_OFF           = 0x00,
        UICMBL_BACKLIGHT_WITH_ACTIVITY = 0x01,
        UICMBL_BACKLIGHT_ON            = 0x02
    }
    
    /// <summary>
    /// uicmem - source\uical\uiceme.h
    /// </summary>
    public enum uicmem_emergencyAudioSrc_t
    {
        /// <summary>
        /// Values 0 to 4 are explicit and contiguous. 0, the FIST_MIC member, is what a
        /// default-initialised field of this type holds.
        /// </summary>
        UICMEM_FIST_MIC = 0,
        UICMEM_AUX_MIC = 1,
        UICMEM_COVERT_MIC = 2,
        UICMEM_TAP_IN = 3,
        UICMEM_INTERNAL_OPTIONS_MIC = 4
    }

    /// <summary>
    /// uicmin - source\uical\uicini.h
    /// </summary>
    public enum uicmin_annunciatorDBRecId_t
    {
        // Annuninciator Records
        UICMIN_ANNUN_TEST_OVERRIDE          = 0,
        /// <summary>
        /// Records 0 to 5 are the test entries. The operational annunciator records follow from 6
        /// with no gap.
        /// </summary>
        UICMIN_ANNUN_TEST_MOMENTARY         = 1,
        UICMIN_ANNUN_TEST_FAST              = 2,
        UICMIN_ANNUN_TEST_MEDIUM            = 3,
        UICMIN_ANNUN_TEST_SLOW              = 4,
        UICMIN_ANNUN_TEST_CONTINUOUS        = 5,

        UICMIN_ANNUN_CALL_RECEIVED                      = 6,
        UICMIN_ANNUN_HIGH_TEMPERATURE_WARNING           = 7,
        UICMIN_ANNUN_VERY_HIGH_TEMPERATURE_WARNING      = 8,
        UICMIN_ANNUN_IMPENDING_TRANSMIT_TIMEOUT         = 9,
        UICMIN_ANNUN_MONITOR                            = 10,
        UICMIN_ANNUN_POWER_UP_1                         = 11,
        UICMIN_ANNUN_POWER_UP_2                         = 12,
        UICMIN_ANNUN_POWER_UP_3                         = 13,
        UICMIN_ANNUN_RECEIVE                            = 14,
        UICMIN_ANNUN_SCANNING                           = 15,
        UICMIN_ANNUN_SCANNING_CHANNEL_CAPTURED          = 16,
        UICMIN_ANNUN_TRANSMIT                           = 17,
        UICMIN_ANNUN_TX_LOW_POWER                       = 18,
        UICMIN_ANNUN_TX_TIMING_OUT                      = 19,
        UICMIN_ANNUN_AUX_1                              = 20,
        UICMIN_ANNUN_AUX_2                              = 21,
        UICMIN_ANNUN_AUX_3                              = 22,
        UICMIN_ANNUN_AUX_4                              = 23,
        UICMIN_ANNUN_PRESET_1                           = 24,
        UICMIN_ANNUN_PRESET_2                           = 25,
        UICMIN_ANNUN_PRESET_3                           = 26,
        UICMIN_ANNUN_PRESET_4                           = 27,
        /// <summary>
        /// Values 28 and 29 are skipped, so record numbers jump from 27 to 30 here. Casting 28 or
        /// 29 to this type yields a value with no named member.
        /// </summary>
        UICMIN_ANNUN_SILENT_MODE_ON                     = 30,
        UICMIN_ANNUN_QUIET_MODE_ON                      = 31,
        UICMIN_ANNUN_AUDIBLE_INDICATORS_HIGH            = 32,
        UICMIN_ANNUN_AUDIBLE_INDICATORS_LOW             = 33,
        UICMIN_ANNUN_CONTINUOUS_BACKLIGHT_ON            = 34,
        UICMIN_ANNUN_BACKLIGHT_ACTIVATED                = 35,
        UICMIN_ANNUN_ENCRYPTION_ON                      = 36,
        UICMIN_ANNUN_CONFIDENCE_TONES_ON                = 37,
        UICMIN_ANNUN_CONFIDENCE_TONE_LEVEL              = 38,
        UICMIN_ANNUN_LOW_POWER_TRANSMIT                 = 39,
        UICMIN_ANNUN_MONITOR_KEY                        = 40,
        UICMIN_ANNUN_PUBLIC_ADDRESS_ON                  = 41,
        UICMIN_ANNUN_REPEATER_TALK_AROUND_ON            = 42,
        UICMIN_ANNUN_SQUELCH_OVERRIDE_ON                = 43,
        UICMIN_ANNUN_NUISANCE_DELETE_CONFIRMATION       = 44,
        UICMIN_ANNUN_SELCALL_INITIATED_CONFIRMATION     = 45,
        UICMIN_ANNUN_REPEATER_ACCESS_TX_CONFIRMATION    = 46,
        UICMIN_ANNUN_EMERGENCY_FUNCTION_CONFIRMATION    = 47,
        UICMIN_ANNUN_STUNNED                            = 48,
        UICMIN_ANNUN_REVIVED                            = 49,
        UICMIN_ANNUN_INDV1_NON_RINGING_CALL_RX_ALERT    = 50,
        UICMIN_ANNUN_INDV2_NON_RINGING_CALL_RX_ALERT    = 51,
        UICMIN_ANNUN_FUNCTION_KEY_1                     = 52,
        UICMIN_ANNUN_FUNCTION_KEY_2                     = 53,
        UICMIN_ANNUN_FUNCTION_KEY_3                     = 54,
        UICMIN_ANNUN_FUNCTION_KEY_4                     = 55,
        UICMIN_ANNUN_GPIO_FN_KEY_1                      = 56,
        UICMIN_ANNUN_GPIO_FN_KEY_2                      = 57,
        UICMIN_ANNUN_GPIO_FN_KEY_3                      = 58,
        UICMIN_ANNUN_GPIO_FN_KEY_4                      = 59,
        UICMIN_ANNUN_SCANNING_FUNC_KEY                  = 60,
        UICMIN_ANNUN_T99_TOGGLE_DECODE_ON               = 61,
        UICMIN_ANNUN_VOX_KEY                            = 62,
        UICMIN_ANNUN_EXTERNAL_ALERT_KEY                 = 63,
        UICMIN_ANNUN_PERSISTENT_FUNCTION_KEY_1          = 64,
        UICMIN_ANNUN_PERSISTENT_FUNCTION_KEY_2          = 65,
        UICMIN_ANNUN_PERSISTENT_FUNCTION_KEY_3          = 66,
        UICMIN_ANNUN_PERSISTENT_FUNCTION_KEY_4          = 67,
        UICMIN_ANNUN_MPT_CALL_RECEIVED                  = 68,
        UICMIN_ANNUN_MPT_UNANSWERED_CALL                = 69,
        UICMIN_ANNUN_TRUNKED_PORTABLE_IN_SERVICE        = 70,
        UICMIN_ANNUN_MPT_ON_CHANNEL                     = 71,
        UICMIN_ANNUN_TRUNKED_PORTABLE_NO_SERVICE        = 72,
        UICMIN_ANNUN_MPT_TRANSMIT                       = 73,
        UICMIN_ANNUN_MPT_TRANSMIT_TIMEOUT               = 74,
        UICMIN_ANNUN_BATTERY_LOW                        = 75,
        UICMIN_ANNUN_TRUNKED_MOBILE_IN_SERVICE          = 76,
        UICMIN_ANNUN_TRUNKED_MOBILE_NO_SERVICE          = 77,
        /// <summary>
        /// Shares the value 77 with the trunked mobile no-service record, so it marks the highest
        /// record number rather than adding a record. Both names compare equal, and converting 77
        /// back to a name cannot tell them apart. Because it is a literal, it does not follow the
        /// list; if a record above 77 is added, this member must be raised by hand.
        /// </summary>
        UICMIN_HIGHEST_ANNUNCIATOR_INDICATOR_NUMBER     = 77
    }

    /// <summary>
    /// uicmin - source\uiutils\uimmna.h
    /// </summary>
    public enum uicmin_annunciatorId_t
    {
        /// <summary>
        /// Implicit numbering gives red 0, green 1, yellow 2, F1 to F4 3 to 6, and no LED 7.
        /// </summary>
        UICMIN_RED_LED = 0,
        UICMIN_GREEN_LED,
        UICMIN_YELLOW_LED,
        UICMIN_F1_LED,
        UICMIN_F2_LED,
        UICMIN_F3_LED,
        UICMIN_F4_LED,
        UICMIN_NO_LED,
        /// <summary>
        /// Aliases the no-LED value, 7, which equals the count of real LEDs 0 through 6. If an LED
        /// is inserted before the no-LED member, the sentinel and this count move up together.
        /// </summary>
        UICMIN_NUMBER_OF_ANNUNCIATORS = UICMIN_NO_LED
    }

    /// <summary>
    /// uicmin - source\uiutils\uimmna.h
    /// </summary>
    public enum uicmin_annunciatorModeId_t
    {
        /// <summary>
        /// The values are implicit: continuous 0, slow 1, medium 2, fast 3 and none 4.
        /// </summary>
        UICMIN_ANNUNCIATE_CONTINUOUS = 0,
        UICMIN_ANNUNCIATE_SLOW_FLASH,
        UICMIN_ANNUNCIATE_MEDIUM_FLASH,
        UICMIN_ANNUNCIATE_FAST_FLASH,
        UICMIN_ANNUNCIATE_NONE,
        /// <summary>
        /// Equals the none mode, 4, which is the count of real modes 0 to 3. It follows the same
        /// pattern as the LED count above.
        /// </summary>
        UICMIN_NUMBER_OF_ANNUNCIATOR_MODES = UICMIN_ANNUNCIATE_NONE
    }

    /// <summary>
    /// uicmin - source\uiutils\uimmna.h
    /// </summary>
    public enum uicmin_audibleIndicatorLevel_t
    {
        /// <summary>
        /// Low is 0 and high is 1, so a default value of this type is the low level.
        /// </summary>
        UICMIN_AUDIBLE_INDICATORS_LOW = 0,
        UICMIN_AUDIBLE_INDICATORS_HIGH
    }

    /// <summary>
    /// uicmin - source\uical\uicini.h
    /// </summary>
    public enum uicmin_confidenceToneLevel_t
    {
        /// <summary>
        /// Low (0) and high (1) share the numbers of the two audible indicator levels. The third
        /// option, 2, has no counterpart there.
        /// </summary>
        UICMIN_CONFIDENCE_TONES_LOW = 0,
        UICMIN_CONFIDENCE_TONES_HIGH,
        UICMIN_CONFIDENCE_TONES_SAME_AS_INDICATOR_LEVEL
    }

    /// <summary>
    /// uicmin - source/uiutils/uimmna.h
    /// </summary>
    public enum uicmin_displayModeId_t
    {
        /// <summary>
        /// Unlike the annunciator modes, this set has no medium flash and no none member. The
        /// values are continuous 0, slow 1 and fast 2.
        /// </summary>
        UICMIN_DISPLAY_CONTINUOUS = 0,
        UICMIN_DISPLAY_SLOW_FLASH,
        UICMIN_DISPLAY_FAST_FLASH,
        /// <summary>
        /// Takes the implicit value 3, which is the number of display modes above it.
        /// </summary>
        UICMIN_NUMBER_OF_DISPLAY_MODES
    }

    /// <summary>
    /// uicmin - source\uiutils\uimmna.c
    /// </summary>
    public enum uicmin_portableProtectivePowerDown_t
    {
        /// <summary>
        /// Values are assigned implicitly: 0 for none, then 1 and 2 for the two side keys.
        /// </summary>
        DSDBM_SELECT_KEY_NONE  = 0,
        DSDBM_SELECT_KEY_SIDE_KEY1,
        DSDBM_SELECT_KEY_SIDE_KEY2
    }

    /// <summary>
    /// uicmlm - source\uical\uicalm.h
    /// </summary>
    public enum uicmlm_alphaLabelListDBRecId_t
    {
        /// <summary>
        /// Only two values are named. 0 marks the absence of an entry and 1 the first element, so a
        /// record id of 0 never names a real label. Ids above 1 have no member names here.
        /// </summary>
        NO_ENTRY_IN_ALPHA_LABEL_TABLE = 0,
        FIRST_ELEMENT_IN_ALPHA_LABEL_TABLE = 1
    }
    
    /// <summary>
    /// uicmpa - source\uical\uicpar.h
    /// </summary>
    public enum uicmpa_radioProgrammableActionType_t
    {
        /// <summary>
        /// Explicit values start at 0 for the null action and run contiguously to 17.
        /// </summary>
        UICMPA_NULL_TORSO_ACTION                  = 0,
        UICMPA_TOGGLE_SCRAMBLER_STATUS            = 1,
        UICMPA_TOGGLE_LOW_POWER_TRANSMIT_MODE     = 2,
        UICMPA_TOGGLE_MONITOR                     = 3,
        UICMPA_PRESET_CHANNEL                     = 4,
        UICMPA_TOGGLE_PUBLIC_ADDRESS              = 5,
        UICMPA_TOGGLE_REPEATER_TALK_AROUND        = 6,
        UICMPA_TOGGLE_GROUP_ACTIVITY              = 7,
        UICMPA_NUISANCE_DELETE                    = 8,
        UICMPA_NETWORK_FREE_FORM_PRESET_CALL      = 9,
        UICMPA_CHANNEL_PRESET_CALL                = 10,
        UICMPA_TOGGLE_SQUELCH_OVERRIDE            = 11,
        UICMPA_ACTIVATE_EMERGENCY_MODE            = 12,
        UICMPA_RESET_MONITOR                      = 13,
        UICMPA_ACTION_DIGITAL_OUTPUT_LINE         = 14,
        UICMPA_TOGGLE_EXTERNAL_ALERT              = 15,
        UICMPA_TX_REPEATER_ACCESS_TONE            = 16,
        UICMPA_CLEARDOWN_CALL                     = 17,
        // Value skipped as there is no cal entry for 18
        UICMPA_TOGGLE_T99_DECODEING               = 19,
        /// <summary>
        /// From 19, the values again run without gaps up to 47.
        /// </summary>
        UICMPA_INITATE_DTMF_PATCH_CALL_REQUEST    = 20,
        UICMPA_INITATE_DTMF_PATCH_CALL_RELEASE    = 21,
        UICMPA_SINGLE_INBAND_TONE                 = 22,
        UICMPA_TOGGLE_VOX_ACTIVATION              = 23,
        UICMPA_GLOBAL_PRESET_ACTIVATION           = 24,
        UICMPA_TOGGLE_CALL_QUEUING                = 25,
        UICMPA_TOGGLE_DO_NOT_DISTURB              = 26,
        UICMPA_MPT_PRESET_CALL                    = 27,
        UICMPA_SEND_UNSOLICITED_GPS_POSITION      = 28,
        UICMPA_TOGGLE_CONVENTIONAL_MPT_MODE       = 29,
        UICMPA_TOGGLE_GPS_DATA_DISPLAY            = 30,
        UICMPA_APCO_ZONES_DECREMENT               = 31,
        UICMPA_APCO_ZONES_INCREMENT               = 32,
        UICMPA_APCO_PRIORITY_CALL                 = 33,
        UICMPA_TOGGLE_ENCRYPTION                  = 34,
        UICMPA_MPT_TALK_GROUP                     = 35,
        UICMPA_TOGGLE_PA_SPEAKER                  = 36,
        UICMPA_PA_SPEAKER_STATUS                  = 37,
        UICMPA_TOGGLE_TERMINAL_REPEATER           = 38,
        UICMPA_BLUETOOTH_CONNECT                  = 39,
        UICMPA_BLUETOOTH_DISCONNECT               = 40,
        UICMPA_EXTERNAL_PTT_1_UP                  = 41,
        UICMPA_EXTERNAL_PTT_1_DOWN                = 42,
        UICMPA_EMERGENCY_DURESS_KEY_DOWN          = 43,
        UICMPA_EMERGENCY_DURESS_KEY_UP            = 44,
        UICMPA_PROGRAMMABLE_PTT_UP                = 45,
        UICMPA_PROGRAMMABLE_PTT_DOWN              = 46,
        UICMPA_AUTO_MANUAL_MODE_TOGGLE            = 47, // Torso version
        /// <summary>
        /// 48 is one past the highest action, 47. Because 18 is unused, only 47 named actions
        /// precede it, so this is an exclusive upper bound on values rather than an exact count of
        /// actions.
        /// </summary>
        UICMPA_NUMBER_OF_TORSO_PROG_ACTION_TYPES  = 48
    }

    /// <summary>
    /// uicmpa - source\uical\uicpar.h
    /// </summary>
    public enum uicmpa_uiProgrammableActionType_t
    {
        /// <summary>
        /// This table is numbered independently of the radio action enum above, so one number names
        /// different actions in each. For example, 8 is nuisance delete in the radio set and lock
        /// UI here. A stored action number is only meaningful when it is known which table it
        /// belongs to.
        /// </summary>
        UICMPA_NULL_ACTION                        = 0,
        UICMPA_TOGGLE_SILENT_MODE                 = 1,
        UICMPA_TOGGLE_QUIET_MODE                  = 2,
        UICMPA_TOGGLE_AUDIBLE_INDICATOR_LEVEL     = 3,
        UICMPA_TOGGLE_CONTINUOUS_BACKLIGHTING     = 4,
        UICMPA_TOGGLE_CONFIDENCE_TONES            = 5,
        UICMPA_TOGGLE_CONFIDENCE_TONE_LEVEL       = 6,
        UICMPA_ACTIVATE_BACKLIGHTING              = 7,
        UICMPA_LOCK_UI                            = 8,
        // Value skip as it has been left out in the 5.17C calibrationulations
        UICMPA_TOGGLE_ACTIVE_RADIO                = 10,
        // Values skipped as they have been left out in the 5.17C calibration calculations    
        UICMPA_TOGGLE_DUAL_BODY_MODE              = 13,
        /// <summary>
        /// Past the unused 9, 11 and 12, the numbers stay contiguous from 13 through 49.
        /// </summary>
        UICMPA_DEACTIVATE_DUAL_BODY_MODE          = 14,
        UICMPA_TOGGLE_REPEATER                    = 15,
        UICMPA_APCO_KEYPAD_LOCK_TOGGLE            = 16,
        UICMPA_PORTABLE_LONEWORKER_TOGGLE         = 17,
        UICMPA_APCO_CALL_QUEUE                    = 18,
        UICMPA_APCO_INDIVIDUAL_CALL               = 19,
        UICMPA_APCO_MESSAGE_TX                    = 20,
        UICMPA_APCO_STATUS_UPDATE_TX              = 21,
        UICMPA_DIAL_PATCH_CALL                    = 22,
        UICMPA_DIAL_RADIO_CALL                    = 23,
        UICMPA_APCO_PHONE_CALL                    = 24,
        UICMPA_ADJUST_BACKLIGHTING_LEVEL          = 25,
        UICMPA_CROSSBAND_HUNT_FORCE               = 26,
        UICMPA_CROSSBAND_HUNT_TOGGLE              = 27,
        UICMPA_TOGGLE_VOICE_ANNUNCIATION          = 28,
        UICMPA_VOICE_ANNUNCIATE_CURRENT_CHANNEL   = 29,
        UICMPA_VOICE_ANNUNCIATE_BATTERY_LEVEL     = 30,
        UICMPA_LAST_OVER_REPEAT_TOGGLE            = 31,
        UICMPA_LAST_OVER_REPEAT_PLAY_STOP         = 32,
        UICMPA_VIEW_TIME_AND_DATE                 = 33,
        UICMPA_NETWORK_REPEATER_MODE_TOGGLE       = 34,
        UICMPA_MPT_DMR_ZONES_DECREMENT            = 35,
        UICMPA_MPT_DMR_ZONES_INCREMENT            = 36,
        UICMPA_MPT_HOMEGROUP_TOGGLE               = 37,
        UICMPA_MPT_SET_HOMEGROUP                  = 38,
        UICMPA_MPT_SCANNING_TOGGLE                = 39,
        // New added Features
        UICMPA_SEND_GPS_LOGS                      = 40,
        UICMPA_SITE_DISPLAY                       = 41,
        UICMPA_HUSH_BUTTON_ON                     = 42,
        UICMPA_HUSH_BUTTON_OFF                    = 43,
        UICMPA_COVERT_MODE_ILLUMINATE             = 44,
        UICMPA_COVERT_MODE_TOGGLE                 = 45,
        UICMPA_ADDRESS_BOOK                       = 46,
        UICMPA_CALL_QUEUE                         = 47,
        UICMPA_MPT_GO_TO_HOMEGROUP                = 48,
        /// <summary>
        /// 49 is the highest value. This list has no count member, so the named values are 0 to 49
        /// minus the three unused numbers, which makes 47 actions.
        /// </summary>
        UICMPA_VIEW_GPS_LOGS                      = 49
    }
    
    /// <summary>
    /// uicmum - source\uical\uicmeu.h
    /// </summary>
    public enum uicmum_measurementUnits_t
    {
        /// <summary>
        /// Metric is 0, so a default-initialised value selects metric; imperial is 1.
        /// </summary>
        UICMUM_METRIC_UNIT = 0,
        UICMUM_IMPERIAL_UNIT
    }
}
