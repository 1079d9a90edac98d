/*
 * Declares setting enums and EnumExtensions, which converts between dsdbm_enable_t and bool.
 * Members without an explicit number take their position from 0, so each enum's first member is
 * its default, and inserting or reordering members changes the stored number of every later one.
 */
namespace Garteno.DataSchema
{
    using Types;
    
    public enum dsdbm_actionOnResetCall_t
    {
        /// <summary>
        /// EXIT_MODE is 0 and so the default action.
        /// </summary>
        DSDBM_ACTION_EXIT_MODE,
        DSDBM_ACTION_TOGGLE_MODE,
    }

   /// <summary>
   /// ToBool treats only DSDBM_ENABLED as true, so passing a value through these conversions
   /// normalises it as well as translating it.
   /// </summary>
   public static class EnumExtensions
   {
      /// <summary>
      /// Any other value, including a number with no member, yields false.
      /// </summary>
      public static bool ToBool(this dsdbm_enable_t value) { return value == dsdbm_enable_t.DSDBM_ENABLED; }
      /// <summary>
      /// Only true maps to DSDBM_ENABLED; together with ToBool this round-trips every bool.
      /// </summary>
      public static dsdbm_enable_t ToEnable(this bool value) { return value ? dsdbm_enable_t.DSDBM_ENABLED : dsdbm_enable_t.DSDBM_DISABLED; }
      /// <summary>
      /// Because it goes through ToBool, DSDBM_ENABLED becomes DSDBM_DISABLED and every other value
      /// becomes DSDBM_ENABLED.
      /// </summary>
      public static dsdbm_enable_t Invert(this dsdbm_enable_t value) { return (!value.ToBool()).ToEnable(); }
   }

   public enum dsdbm_alphaLabelType_t
    {
        /// <summary>
        /// INVALID is 0, so an unset label type reads as invalid; the list runs on by position to
        /// LOCAL_TIME_DISPLAY at 57.
        /// </summary>
        DSDBM_ALT_INVALID,
        DSDBM_ALT_ZONE,
        DSDBM_ALT_CHANNEL,
        DSDBM_ALT_SELCALL_CHANNEL_PRESET,
        DSDBM_ALT_SELCALL_NETWORK_PRESET,
        DSDBM_ALT_DTMF_CHANNEL_PRESET,
        DSDBM_ALT_DTMF_NETWORK_PRESET,
        DSDBM_ALT_GLOBAL_PRESET,
        DSDBM_ALT_USER_DEFINED_PRESET,
        DSDBM_ALT_SCAN_GROUP,
        DSDBM_ALT_STATUS_VALUE,
        DSDBM_ALT_MPT_GROUP,
        DSDBM_ALT_MPT_IDENT,
        DSDBM_ALT_CONST_STATUS,
        DSDBM_ALT_DTMF_PATCH_PRESET,
        DSDBM_ALT_MPT_CALLGROUPS,
        DSDBM_ALT_MPT_SELECTGROUPS,
        DSDBM_ALT_FLEXI_SCAN_GROUP,
        DSDBM_ALT_MPT_PRESET,
        DSDBM_ALT_MPT_STATUS,
        DSDBM_ALT_MPT_SDM,
        DSDBM_ALT_MPT_NETWORK_LABEL,
        DSDBM_ALT_ANI_DECODE_LABEL,
        DSDBM_ALT_PROG_SUBAUD_LABEL,
        DSDBM_ALT_MPT_GROUP_SCAN,
        DSDBM_ALT_TX_TAG_PROFILES,
        DSDBM_ALT_DATA_ACQUISITION_PROFILES,
        DSDBM_ALT_NAT_LIST,
        DSDBM_ALT_APCO_TRUNKED_CONTROL_CHANNEL_LIST,
        DSDBM_ALT_APCO_TRUNKED_CONTROL_CHANNEL,
        DSDBM_ALT_TALKGROUP_SET,
        DSDBM_ALT_TALKGROUP,
        DSDBM_ALT_CALLLIST_SET,
        DSDBM_ALT_CALLID,
        DSDBM_ALT_APCO_MESSAGELIST_SET,
        DSDBM_ALT_APCO_MESSAGEID,
        DSDBM_ALT_STATUSLIST_SET,
        DSDBM_ALT_STATUSID,
        DSDBM_ALT_APCO_KEY_LIST,
        DSDBM_ALT_APCO_KEYID,
        DSDBM_ALT_APCO_SITELIST_SET,
        DSDBM_ALT_APCO_SITEID,
        DSDBM_ALT_APCO_TRUNKED_ANNOUNCEMENT,
        DSDBM_ALT_INZONE_SCAN_GROUP,
        DSDBM_ALT_MDC_ANI_LIST_SET,
        DSDBM_ALT_MDC_ANI_LABEL,
        DSDBM_ALT_TALKGROUP_SCAN_GROUP,
        DSDBM_ALT_APCO_PHONE_CALLLIST_SET,
        DSDBM_ALT_APCO_PHONE_CALLID,
        DSDBM_ALT_APCO_PHONE_CALLSTRING,
        DSDBM_ALT_MPT_DMR_ZONES,
        DSDBM_ALT_WORKGROUPS,
        DSDBM_ALT_MATRIX_ELEMENT,
        DSDBM_ALT_SUID,
        DSDBM_ALT_ADDRESS_BOOK_ENTRY,
        DSDBM_ALT_ADDRESS_BOOK_ROLE,
        DSDBM_ALT_REPORT_TRIGGER_PROFILES,
        DSDBM_ALT_LOCAL_TIME_DISPLAY,
    }
    
    public enum dsdbm_annFourDigitDialling_t
    {
        DSDBM_ANN_4_DIGIT_DIALLING_PSTN_PABX,
        DSDBM_ANN_4_DIGIT_DIALLING_INTER_FLEET,
        DSDBM_ANN_4_DIGIT_DIALLING_INTER_PREFIX_LOOKUP,
    }
    
    public enum dsdbm_annNumberingModel_t
    {
        DSDBM_ANN_NUMBERING_MODEL_SMALL,
        DSDBM_ANN_NUMBERING_MODEL_MEDIUM,
        DSDBM_ANN_NUMBERING_MODEL_LARGE,
        DSDBM_ANN_NUMBERING_MODEL_EXT_LARGE,
    }
    
    public enum dsdbm_apcoModulationType_t
    {
        DSDBM_C4FM,
        DSDBM_CQPSK,
        DSDBM_WIDE,
        DSDBM_TSM,
    }
    
    public enum dsdbm_apcoPhoneCallEnabler_t
    {
        DSDBM_PHONE_DISABLE,
        DSDBM_PHONE_ANSWER,
        DSDBM_PHONE_LIST,
        DSDBM_PHONE_DIAL,
        /// <summary>
        /// LIST_AND_DIAL is 4, a separate member rather than a combination of LIST and DIAL, which
        /// are 2 and 3.
        /// </summary>
        DSDBM_PHONE_LIST_AND_DIAL,
    }
    
    public enum dsdbm_apcoTalkback_t
    {
        DSDBM_ANALOG_TALKBACK,
        DSDBM_APCO_P25_TALKBACK,
    }
    
    public enum dsdbm_backToIdleTimeout_t
    {
        /// <summary>
        /// Each member's number equals its suffix, 0 to 60 in steps of 10; casting any other
        /// number, such as 15, gives a value with no member.
        /// </summary>
        DSDBM_BACK_TO_IDLE_TIMEOUT_0 = 0,
        DSDBM_BACK_TO_IDLE_TIMEOUT_10 = 10,
        DSDBM_BACK_TO_IDLE_TIMEOUT_20 = 20,
        DSDBM_BACK_TO_IDLE_TIMEOUT_30 = 30,
        DSDBM_BACK_TO_IDLE_TIMEOUT_40 = 40,
        DSDBM_BACK_TO_IDLE_TIMEOUT_50 = 50,
        DSDBM_BACK_TO_IDLE_TIMEOUT_60 = 60,
    }
    
    public enum dsdbm_barAccess_t
    {
        DSDBM_BAR_ACCESS_NONE,
        DSDBM_BAR_ACCESS_LOWER,
        DSDBM_BAR_ACCESS_HIGHER,
    }
    
    public enum dsdbm_batteryLevel_t
    {
        /// <summary>
        /// Levels rise from FLAT at 0 to FULL at 3, so numeric comparison follows the level order.
        /// </summary>
        DSDBM_BATTERY_LEVEL_FLAT,
        DSDBM_BATTERY_LEVEL_LOW,
        DSDBM_BATTERY_LEVEL_GOOD,
        DSDBM_BATTERY_LEVEL_FULL,
    }
    
    public enum dsdbm_bcdOrBin_t
    {
        DSDBM_BINARY,
        DSDBM_BCD,
    }
    
    public enum dsdbm_bluetoothPowerOnAction_t
    {
        /// <summary>
        /// NO_ACTION at 0 is the default.
        /// </summary>
        DSDBM_NO_ACTION,
        DSDBM_CONNECT_TO_MY_HEADSETS,
        DSDBM_RECONNECT_TO_LAST_HEADSET,
    }
    
    public enum dsdbm_callAttribute_t
    {
        /// <summary>
        /// NORMAL is 0, so calls default to the normal attribute.
        /// </summary>
        DSDBM_ATTRIBUTE_NORMAL,
        DSDBM_ATTRIBUTE_PRIORITY,
        DSDBM_ATTRIBUTE_EMERGENCY,
    }
    
    public enum dsdbm_callQueue_t
    {
        /// <summary>
        /// DISABLED is 4, not 0, so a default-initialised queue setting is SINGLE_UNANSWERED rather
        /// than disabled.
        /// </summary>
        DSDBM_CALL_QUEUE_SINGLE_UNANSWERED,
        DSDBM_CALL_QUEUE_UNANSWERED,
        DSDBM_CALL_QUEUE_FULL,
        DSDBM_CALL_QUEUE_DESPATCHER,
        DSDBM_CALL_QUEUE_DISABLED,
    }
    
    public enum dsdbm_channelType_t
    {
        DSDBM_CHANNEL_TYPE_CONTINUOUS,
        DSDBM_CHANNEL_TYPE_TIMESHARED,
    }
    
    public enum dsdbm_controlCategory_t
    {
        DSDBM_CONTROL_CATEGORY_A,
        DSDBM_CONTROL_CATEGORY_B,
        DSDBM_CONTROL_CATEGORY_C,
        DSDBM_CONTROL_CATEGORY_D,
    }
    
    public enum dsdbm_customerData_t
    {
        DSDBM_CUSTOMER_DATA_CUSTOM,
        DSDBM_CUSTOMER_DATA_UNIT_ID,
        DSDBM_CUSTOMER_DATA_ADDRESS_BOOK_VERSION,
        DSDBM_CUSTOMER_DATA_CHANNEL_TABLE_VERSION,
        DSDBM_CUSTOMER_DATA_PLATFORM_PROFILE_VERSION,
    }
}
