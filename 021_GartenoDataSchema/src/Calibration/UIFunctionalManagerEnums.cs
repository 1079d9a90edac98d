/*
 * Declares two implicitly numbered enumerations: the options for what a group display shows, and
 * the ids of the strings a display can present. No member has a literal, so each value is its
 * position. Reordering or inserting a member renumbers every member after it.
 */
namespace Garteno.DataSchema.Calibration
{
    /// <summary>
    /// uifmch - source/uicgui/uifmchw.h
    /// </summary>
    public enum uifmch_groupDisplayOptions_t
    {
        /// <summary>
        /// Positions give these options the values 0 to 4, so the first option is the default
        /// value.
        /// </summary>
        UIFMCH_GROUP_DISPLAY_SC,
        UIFMCH_GROUP_DISPLAY_GROUP_ALIAS,
        UIFMCH_GROUP_DISPLAY_TX_CHANNEL,
        UIFMCH_GROUP_DISPLAY_FIXED_GROUP_LABEL,
        UIFMCH_GROUP_DISPLAY_SELECTED_TX_CAPTURED_CHANNEL
    }

    /// <summary>
    /// uifmwm - source/uicgui/uifmwmw.c
    /// </summary>
    public enum uifmwm_stringId_t
    {
        /// <summary>
        /// Positions give the ids 0 to 44. The test strings take 0 to 4; unlike the annunciator
        /// test records, there is no medium entry, so slow is 3 here but 4 there.
        /// </summary>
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
        /// The last id, 44, has a different prefix from the rest but is numbered by position like
        /// them.
        /// </summary>
        UICMIN_DISPLAY_KEYLOAD_MODE
    }
}
