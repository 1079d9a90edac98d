/*
 * Maps one schema item's named settings to public readonly IdbField handles, so other code can use
 * a typed member instead of a key string. The class derives from DataSchemaItem with
 * DSDBM_NETWORKSRow as its row type. Its constructor passes the constant 21 and the caller's
 * partition to the base constructor, then calls GetField once for each handle. Every handle is
 * assigned exactly once, in the constructor body, in the same order as the declarations. The key
 * string passed to GetField decides what a handle is bound to; the member name does not.
 */
namespace Garteno.DataSchema.Torso {
  using Types;

  /// <summary>
  /// This class adds only field handles to the base. Row shape, storage and lookup come from
  /// DataSchemaItem and DSDBM_NETWORKSRow.
  /// </summary>
  public class DSDBM_NETWORKS :
      DataSchemaItem<DSDBM_NETWORKSRow> {

    /// <summary>
    /// Each handle is public readonly, so any holder of an instance can read it but only the
    /// constructor can set it. A new setting needs a declaration here and a matching GetField call
    /// in the constructor; without the call the handle keeps its default value.
    /// </summary>
    public readonly IdbField DSDBM_NETWORK_CALL_MUTE;

    /// <summary>
    /// This handle and the next two follow a PTT, EPTT1, EPTT2 pattern. The same three-way split
    /// appears again for PTT signalling inclusion and for GPS position sending, and each member has
    /// its own key.
    /// </summary>
    public readonly IdbField DSDBM_NETWORK_INHIBIT_PTTTX_WHEN_CALL_INACTIVE;

    public readonly IdbField DSDBM_NETWORK_INHIBIT_EPTT1_TX_WHEN_CALL_INACTIVE;

    public readonly IdbField DSDBM_NETWORK_INHIBIT_EPTT2_TX_WHEN_CALL_INACTIVE;

    public readonly IdbField DSDBM_NETWORK_BUSY_DETECT_TYPE;

    public readonly IdbField DSDBM_NETWORK_PRE_DE_EMPHASISE_SIGNALLING;

    public readonly IdbField DSDBM_NETWORK_TX_DURATION_TIMING_ENABLED;

    public readonly IdbField DSDBM_NETWORK_AUDIBLE_SIDETONES;

    /// <summary>
    /// The constructor binds this handle to the key "ToneBlankingTimer". The handle declared later
    /// for the tones that activate tone blanking uses "ToneBlanking", so the two keys differ by one
    /// word.
    /// </summary>
    public readonly IdbField DSDBM_NETWORK_TONE_BLANKING_ENABLED;

    public readonly IdbField DSDBM_NETWORK_EMERGENCY_ENABLE;

    public readonly IdbField DSDBM_NETWORK_HOOKSWITCH_MONITOR;

    /// <summary>
    /// This hookswitch override handle and the plain monitor override handle below use separate
    /// keys. Changing one binding leaves the other as it was.
    /// </summary>
    public readonly IdbField DSDBM_NETWORK_HOOKSWITCH_MON_OVERRIDES_ALL_MUTES;

    public readonly IdbField DSDBM_NETWORK_MON_ON_CALL_ACK;

    public readonly IdbField DSDBM_NETWORK_MON_ON_CALL_RECEIVED;

    public readonly IdbField DSDBM_NETWORK_MON_OVERRIDES_ALL_MUTES;

    public readonly IdbField DSDBM_NETWORK_AUTO_QUIET_COUNTDOWN;

    public readonly IdbField DSDBM_NETWORK_RX_SEQ_ONE_MONITOR_ON;

    public readonly IdbField DSDBM_NETWORK_RX_SEQ_TWO_MONITOR_ON;

    public readonly IdbField DSDBM_NETWORK_EXPECT_ACK;

    public readonly IdbField DSDBM_NETWORK_IND_ONE_AUTO_ACK;

    public readonly IdbField DSDBM_NETWORK_IND_TWO_AUTO_ACK;

    public readonly IdbField DSDBM_NETWORK_PRIORITY_AUTO_ACK;

    /// <summary>
    /// The three RMR handles use keys with a "Selcall" prefix, as do the two individual auto
    /// acknowledge handles above.
    /// </summary>
    public readonly IdbField DSDBM_NETWORK_RMRACKNOWLEDGE;

    public readonly IdbField DSDBM_NETWORK_RMRALERT;

    public readonly IdbField DSDBM_NETWORK_RMRCALL_CLEAR;

    public readonly IdbField DSDBM_NETWORK_REPEATER_ACCESS_TONE_ON_PTT_PRESS;

    public readonly IdbField DSDBM_NETWORK_AUTO_OVER_BEEP_ON_PTT_RELEASE;

    public readonly IdbField DSDBM_NETWORK_TRAILING_ANI;

    public readonly IdbField DSDBM_NETWORK_INCLUDE_PTTSIGNALLING_WITH_PTT;

    public readonly IdbField DSDBM_NETWORK_INCLUDE_PTTSIGNALLING_WITH_EPTT1;

    public readonly IdbField DSDBM_NETWORK_INCLUDE_PTTSIGNALLING_WITH_EPTT2;

    public readonly IdbField DSDBM_NETWORK_SUPPRESS_PTTPRESS_SIGNALLING_WHEN_CHANNEL_BUSY;

    public readonly IdbField DSDBM_NETWORK_DEFERRED_CALLING_ENABLED;

    public readonly IdbField DSDBM_NETWORK_AUTO_ACK_TYPE;

    /// <summary>
    /// Handles named as pointers are bound like all the others: each gets whatever GetField returns
    /// for its key. This class never resolves or follows them.
    /// </summary>
    public readonly IdbField DSDBM_NETWORK_SIG_SYSTEM_POINTER;

    public readonly IdbField DSDBM_NETWORK_EMERGENCY_POINTER;

    public readonly IdbField DSDBM_NETWORK_LEADING_ANI;

    /// <summary>
    /// The constructor binds DSDBM_NETWORK_ID to "NetworkPointer" and DSDBM_NETWORK_TYPE to
    /// "SignallingType". A search for a key built from these member names will not find them.
    /// </summary>
    public readonly IdbField DSDBM_NETWORK_ID;

    public readonly IdbField DSDBM_NETWORK_TYPE;

    public readonly IdbField DSDBM_NETWORK_TONES_TO_ACTIVATE_TONE_BLANKING;

    public readonly IdbField DSDBM_NETWORK_TX_DURATION_TIMER;

    public readonly IdbField DSDBM_NETWORK_TX_LOCKOUT_TIMER;

    public readonly IdbField DSDBM_NETWORK_ANISUPPRESSION_TIME;

    public readonly IdbField DSDBM_NETWORK_INDV_ONE_CALL_ALERT_POINTER;

    public readonly IdbField DSDBM_NETWORK_INDV_TWO_CALL_ALERT_POINTER;

    public readonly IdbField DSDBM_NETWORK_GROUP_CALL_ALERT_POINTER;

    /// <summary>
    /// The constructor binds this super group handle to "AllCallAlertPtr", not to a key containing
    /// "SuperGroup".
    /// </summary>
    public readonly IdbField DSDBM_NETWORK_SUPER_GROUP_CALL_ALERT_POINTER;

    public readonly IdbField DSDBM_NETWORK_PRIORITY_CALL_ALERT_POINTER;

    public readonly IdbField DSDBM_NETWORK_EMERGENCY_CALL_ALERT_POINTER;

    public readonly IdbField DSDBM_NETWORK_AUTO_QUIET_TIMER;

    public readonly IdbField DSDBM_NETWORK_AUTO_ACK_DELAY;

    public readonly IdbField DSDBM_NETWORK_WAIT_FOR_ACK_TIME;

    public readonly IdbField DSDBM_NETWORK_NO_ACK_RETRY_NUMBER;

    public readonly IdbField DSDBM_NETWORK_TONE_BLANKING_DEACTIVATION_TIME;

    /// <summary>
    /// This handle and DSDBM_NETWORK_NAME_FOR_SERVICE_KIT_NAVIGATOR_VALUE, declared last, are
    /// separate handles with separate keys.
    /// </summary>
    public readonly IdbField DSDBM_NETWORK_NAME_FOR_SERVICE_KIT;

    public readonly IdbField DSDBM_NETWORK_SIBTPOINTER;

    /// <summary>
    /// The handle DSDBM_AUTO_OVER_BEEP_FREQUENCY_UI near the end is a separate handle. Its key is
    /// "AutoOverBeepFrequencyUI", while this one uses "AutoOverBeepFrequency".
    /// </summary>
    public readonly IdbField DSDBM_NETWORK_AUTO_OVER_BEEP_FREQUENCY;

    public readonly IdbField DSDBM_NETWORK_PATCH_PRESET_POINTER;

    public readonly IdbField DSDBM_NETWORK_DISPLAY_INCOMING_ANI;

    public readonly IdbField DSDBM_NETWORK_DISPLAY_CALLER_ID;

    public readonly IdbField DSDBM_NETWORK_PROG_SIGNALLING_TEMPORARY_ENABLED;

    public readonly IdbField DSDBM_NETWORK_GUI_PROFILE_TYPE;

    /// <summary>
    /// Several settings come as an _ID and a _POINTER handle, such as the MDC ANI list, status ID
    /// set, talkgroup set and call ID set. Each half is looked up on its own key, so renaming one
    /// key does not change its partner.
    /// </summary>
    public readonly IdbField DSDBM_NETWORK_MDC_ANI_LIST_ID;

    public readonly IdbField DSDBM_NETWORK_MDC_ANI_LIST_POINTER;

    public readonly IdbField DSDBM_NETWORK_MDC_DECODE_ENABLED;

    public readonly IdbField DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT;

    public readonly IdbField DSDBM_NETWORK_SUSPEND_SCANNING;

    public readonly IdbField DSDBM_NETWORK_EMERGENCY_MANUAL_RESPONSE_ENABLED;

    /// <summary>
    /// This member lacks the NETWORK_ part of its neighbours' names but is bound in the same
    /// constructor. Its key repeats its member name.
    /// </summary>
    public readonly IdbField DSDBM_MDC_TONE_BLANKING_ENABLED;

    public readonly IdbField DSDBM_NETWORK_TX_TIMER_POST_TIMEOUT_WARNING_INTERVAL;

    public readonly IdbField DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE;

    public readonly IdbField DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE;

    public readonly IdbField DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION;

    public readonly IdbField DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST;

    public readonly IdbField DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE;

    public readonly IdbField DSDBM_NETWORK_TALKGROUP_SELECTABLE;

    public readonly IdbField DSDBM_NETWORK_STATUSID_SET_ID;

    public readonly IdbField DSDBM_NETWORK_STATUSID_SET_POINTER;

    public readonly IdbField DSDBM_NETWORK_TALKGROUP_SET_ID;

    public readonly IdbField DSDBM_NETWORK_TALKGROUP_SET_POINTER;

    public readonly IdbField DSDBM_NETWORK_CALLID_SET_ID;

    public readonly IdbField DSDBM_NETWORK_CALLID_SET_POINTER;

    public readonly IdbField DSDBM_NETWORK_INDIVIDUAL_CALL_CONFIRMED;

    public readonly IdbField DSDBM_NETWORK_STATUS_UPDATE_CONFIRMED;

    public readonly IdbField DSDBM_NETWORK_MESSAGE_UPDATE_CONFIRMED;

    /// <summary>
    /// The report trigger profile is split into an _ID handle and a _RECORD handle. The TRU profile
    /// below is split the same way.
    /// </summary>
    public readonly IdbField DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_ID;

    public readonly IdbField DSDBM_NETWORK_GPS_REPORTING_FORMAT;

    public readonly IdbField DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_RECORD;

    public readonly IdbField DSDBM_NETWORK_CALL_ALERT_RX_ENABLE;

    public readonly IdbField DSDBM_NETWORK_CALL_ALERT_TX_ENABLE;

    public readonly IdbField DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE;

    public readonly IdbField DSDBM_NETWORK_RADIO_CHECK_TX_ENABLE;

    public readonly IdbField DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE;

    public readonly IdbField DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME;

    public readonly IdbField DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_ENABLE;

    public readonly IdbField DSDBM_NETWORK_INHIBIT_RX_ENABLE;

    public readonly IdbField DSDBM_NETWORK_UNINHIBIT_RX_ENABLE;

    public readonly IdbField DSDBM_NETWORK_INHIBIT_UNINHIBIT_TX_ENABLE;

    public readonly IdbField DSDBM_NETWORK_LATE_ENTRY_FAST_UNMUTE;

    public readonly IdbField DSDBM_NETWORK_TRU_PROFILE_ID;

    public readonly IdbField DSDBM_NETWORK_TRU_PROFILE_RECORD;

    public readonly IdbField DSDBM_NETWORK_SIGNALLING_ID;

    /// <summary>
    /// These three handles are bound to the CamelCase keys "NetworkSignallingID", "NetworkItem" and
    /// "NetworkIDTracker", inside a run of members whose keys repeat their own names.
    /// </summary>
    public readonly IdbField DSDBM_NETWORK_ITEM;

    public readonly IdbField DSDBM_NETWORK_IDTRACKER;

    public readonly IdbField DSDBM_NETWORK_MAX_CYCLING_TIME;

    /// <summary>
    /// From here the member names drop the NETWORK_ part. The handles keep the same readonly,
    /// constructor-assigned rule as those above.
    /// </summary>
    public readonly IdbField DSDBM_SIGNALLING_ON_PTTPRESS;

    public readonly IdbField DSDBM_SIGNALLING_ON_PTTRELEASE;

    /// <summary>
    /// The alert settings come in blocks of four for each call category: decode 1, decode 2, group,
    /// all, priority and emergency. Each block has a duration, an alert type and two external alert
    /// priorities. The group block has one extra duration, for super group calls.
    /// </summary>
    public readonly IdbField DSDBM_SELCALL_INDIV_CALL_ALERT_DURATION_1;

    public readonly IdbField DSDBM_SEQUENCE_1ALERT_TYPE;

    public readonly IdbField DSDBM_EXTERNAL_ALERT_1_PRIORITY_DECODE_1;

    public readonly IdbField DSDBM_EXTERNAL_ALERT_2_PRIORITY_DECODE_1;

    public readonly IdbField DSDBM_SELCALL_INDIV_CALL_ALERT_DURATION_2;

    public readonly IdbField DSDBM_SEQUENCE_2ALERT_TYPE;

    public readonly IdbField DSDBM_EXTERNAL_ALERT_1_PRIORITY_DECODE_2;

    public readonly IdbField DSDBM_EXTERNAL_ALERT_2_PRIORITY_DECODE_2;

    public readonly IdbField DSDBM_SELCALL_GROUP_CALL_ALERT_DURATION;

    public readonly IdbField DSDBM_SELCALL_SUPER_GROUP_CALL_ALERT_DURATION;

    public readonly IdbField DSDBM_GROUP_CALL_ALERT_TYPE;

    public readonly IdbField DSDBM_EXTERNAL_ALERT_1_PRIORITY_GROUP;

    public readonly IdbField DSDBM_EXTERNAL_ALERT_2_PRIORITY_GROUP;

    /// <summary>
    /// The key for this member is "T99AllCallAlertDuration", which keeps the T99 part of the member
    /// name as written.
    /// </summary>
    public readonly IdbField DSDBM_T99ALL_CALL_ALERT_DURATION;

    public readonly IdbField DSDBM_ALL_CALL_ALERT_TYPE;

    public readonly IdbField DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL;

    public readonly IdbField DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL;

    public readonly IdbField DSDBM_SELCALL_PRIORITY_CALL_ALERT_DURATION;

    public readonly IdbField DSDBM_PRIORITY_CALL_ALERT_TYPE;

    public readonly IdbField DSDBM_EXTERNAL_ALERT_1_PRIORITY_PRIORITY;

    public readonly IdbField DSDBM_EXTERNAL_ALERT_2_PRIORITY_PRIORITY;

    public readonly IdbField DSDBM_SELCALL_EMERGENCY_CALL_ALERT_DURATION;

    public readonly IdbField DSDBM_EMERGENCY_CALL_ALERT_TYPE;

    public readonly IdbField DSDBM_EXTERNAL_ALERT_1_PRIORITY_EMERGENCY;

    public readonly IdbField DSDBM_EXTERNAL_ALERT_2_PRIORITY_EMERGENCY;

    /// <summary>
    /// These three GPS handles follow the PTT, EPTT1, EPTT2 pattern. Their keys begin with a
    /// lowercase "cbo".
    /// </summary>
    public readonly IdbField DSDBM_CBO_GPSNETWORK_SEND_POS_ON_PTT;

    public readonly IdbField DSDBM_CBO_GPSNETWORK_SEND_POS_ON_EPTT1;

    public readonly IdbField DSDBM_CBO_GPSNETWORK_SEND_POS_ON_EPTT2;

    /// <summary>
    /// This GPS suppression time is looked up under "PttGPSSuppressionTime". That key's casing
    /// differs from the "PTT" keys used elsewhere, and it is passed to GetField exactly as written.
    /// </summary>
    public readonly IdbField DSDBM_PTT_GPS_SUPPRESSION_TIME;

    public readonly IdbField DSDBM_AUTO_OVER_BEEP_FREQUENCY_UI;

    public readonly IdbField DSDBM_NETWORK_ANILIST_LABEL;

    public readonly IdbField DSDBM_NETWORK_NAME_FOR_SERVICE_KIT_NAVIGATOR_VALUE;

    /// <summary>
    /// C# runs base(21, partition) to completion before this body starts, so each GetField call can
    /// rely on what the base constructor set up from the partition. The value 21 is fixed in this
    /// class and is not taken from the caller. Each returned handle is stored as it is.
    /// </summary>
    public DSDBM_NETWORKS (IdbPartition partition) :
      base(21, partition) {
      
      // Assignments follow the declaration order one for one, so the nth call fills the nth
      // declared handle. Keeping that order makes a skipped assignment easy to see.
      DSDBM_NETWORK_CALL_MUTE = GetField("CallMute");

      DSDBM_NETWORK_INHIBIT_PTTTX_WHEN_CALL_INACTIVE = GetField("InhibitPTTTxWhenCallInactive");

      // The key "InhibitEPTT1WhenCallInactive" has no "Tx", unlike the member name and the PTT key
      // above it. The EPTT2 key has the same form.
      DSDBM_NETWORK_INHIBIT_EPTT1_TX_WHEN_CALL_INACTIVE = GetField("InhibitEPTT1WhenCallInactive");

      DSDBM_NETWORK_INHIBIT_EPTT2_TX_WHEN_CALL_INACTIVE = GetField("InhibitEPTT2WhenCallInactive");

      DSDBM_NETWORK_BUSY_DETECT_TYPE = GetField("RxBusyDetectType");

      DSDBM_NETWORK_PRE_DE_EMPHASISE_SIGNALLING = GetField("NetworkPreemphasiseSignalling");

      DSDBM_NETWORK_TX_DURATION_TIMING_ENABLED = GetField("TxDurationTimingEnabled");

      // This is the first key that repeats its own member name instead of using a CamelCase name.
      DSDBM_NETWORK_AUDIBLE_SIDETONES = GetField("DSDBM_NETWORK_AUDIBLE_SIDETONES");

      DSDBM_NETWORK_TONE_BLANKING_ENABLED = GetField("ToneBlankingTimer");

      DSDBM_NETWORK_EMERGENCY_ENABLE = GetField("EmergencyEnabled");

      DSDBM_NETWORK_HOOKSWITCH_MONITOR = GetField("HookswitchMonitor");

      // The key is passed to GetField exactly as spelled. Editing its spelling requests a
      // different name, so keep it as written.
      DSDBM_NETWORK_HOOKSWITCH_MON_OVERRIDES_ALL_MUTES = GetField("HookswitchMoniterOverrides");

      DSDBM_NETWORK_MON_ON_CALL_ACK = GetField("MonitorOnCallAck");

      DSDBM_NETWORK_MON_ON_CALL_RECEIVED = GetField("MonitorCallReceived");

      DSDBM_NETWORK_MON_OVERRIDES_ALL_MUTES = GetField("MonitorOverrides");

      // The countdown handle uses "AutoQuietCountdown", and the timer handle below uses
      // "AutoQuietTime". The two are separate bindings.
      DSDBM_NETWORK_AUTO_QUIET_COUNTDOWN = GetField("AutoQuietCountdown");

      DSDBM_NETWORK_RX_SEQ_ONE_MONITOR_ON = GetField("RxSeqOneMonitorOn");

      DSDBM_NETWORK_RX_SEQ_TWO_MONITOR_ON = GetField("RxSeqTwoMonitorOn");

      DSDBM_NETWORK_EXPECT_ACK = GetField("ExpectAck");

      DSDBM_NETWORK_IND_ONE_AUTO_ACK = GetField("SelcallIndAutoAckOne");

      DSDBM_NETWORK_IND_TWO_AUTO_ACK = GetField("SelcallIndAutoAckTwo");

      DSDBM_NETWORK_PRIORITY_AUTO_ACK = GetField("PriorityAutoAck");

      DSDBM_NETWORK_RMRACKNOWLEDGE = GetField("SelcallRMRAcknowledge");

      DSDBM_NETWORK_RMRALERT = GetField("SelcallRMRAlert");

      DSDBM_NETWORK_RMRCALL_CLEAR = GetField("SelcallRMRCallClear");

      DSDBM_NETWORK_REPEATER_ACCESS_TONE_ON_PTT_PRESS = GetField("PTTPressRepeaterAccessTone");

      DSDBM_NETWORK_AUTO_OVER_BEEP_ON_PTT_RELEASE = GetField("AutoOverBeep");

      DSDBM_NETWORK_TRAILING_ANI = GetField("TrailingANI");

      DSDBM_NETWORK_INCLUDE_PTTSIGNALLING_WITH_PTT = GetField("IncludePTTSignallingWithPTT");

      DSDBM_NETWORK_INCLUDE_PTTSIGNALLING_WITH_EPTT1 = GetField("IncludePTTSignallingWithEPTT1");

      DSDBM_NETWORK_INCLUDE_PTTSIGNALLING_WITH_EPTT2 = GetField("IncludePTTSignallingWithEPTT2");

      // This key is kept exactly as spelled, for the same reason as the hookswitch override key
      // above: any change asks GetField for another name.
      DSDBM_NETWORK_SUPPRESS_PTTPRESS_SIGNALLING_WHEN_CHANNEL_BUSY = GetField("SupressPTTPressWhenBusy");

      DSDBM_NETWORK_DEFERRED_CALLING_ENABLED = GetField("DeferredCalling");

      DSDBM_NETWORK_AUTO_ACK_TYPE = GetField("AutoAckType");

      DSDBM_NETWORK_SIG_SYSTEM_POINTER = GetField("SignallingPointer");

      DSDBM_NETWORK_EMERGENCY_POINTER = GetField("EmergencyPointer");

      DSDBM_NETWORK_LEADING_ANI = GetField("LeadingANI");

      // DSDBM_NETWORK_ID is bound to "NetworkPointer", and the next handle, DSDBM_NETWORK_TYPE, to
      // "SignallingType".
      DSDBM_NETWORK_ID = GetField("NetworkPointer");

      DSDBM_NETWORK_TYPE = GetField("SignallingType");

      // The tones handle takes "ToneBlanking", while the tone blanking enable handle was given
      // "ToneBlankingTimer" above.
      DSDBM_NETWORK_TONES_TO_ACTIVATE_TONE_BLANKING = GetField("ToneBlanking");

      DSDBM_NETWORK_TX_DURATION_TIMER = GetField("TxDurationTimer");

      DSDBM_NETWORK_TX_LOCKOUT_TIMER = GetField("TxLockoutTimer");

      DSDBM_NETWORK_ANISUPPRESSION_TIME = GetField("ANISuppressionTime");

      DSDBM_NETWORK_INDV_ONE_CALL_ALERT_POINTER = GetField("Ind1CallAlertPtr");

      DSDBM_NETWORK_INDV_TWO_CALL_ALERT_POINTER = GetField("Ind2CallAlertPtr");

      DSDBM_NETWORK_GROUP_CALL_ALERT_POINTER = GetField("GroupCallAlertPtr");

      // The super group handle takes "AllCallAlertPtr". The all call alert type further down uses
      // the separate key "AllCallAlertType".
      DSDBM_NETWORK_SUPER_GROUP_CALL_ALERT_POINTER = GetField("AllCallAlertPtr");

      DSDBM_NETWORK_PRIORITY_CALL_ALERT_POINTER = GetField("PriorityCallAlertPtr");

      DSDBM_NETWORK_EMERGENCY_CALL_ALERT_POINTER = GetField("EmergencyCallAlertPtr");

      DSDBM_NETWORK_AUTO_QUIET_TIMER = GetField("AutoQuietTime");

      DSDBM_NETWORK_AUTO_ACK_DELAY = GetField("AutoAckDelay");

      DSDBM_NETWORK_WAIT_FOR_ACK_TIME = GetField("WaitForAckTime");

      DSDBM_NETWORK_NO_ACK_RETRY_NUMBER = GetField("NoAckRetryNumber");

      DSDBM_NETWORK_TONE_BLANKING_DEACTIVATION_TIME = GetField("ToneBlankingDeactivationTimer");

      // From this line most keys repeat their member names exactly. The CamelCase exceptions are
      // the network signalling, item and tracker handles and most keys from the PTT signalling
      // lines onward.
      DSDBM_NETWORK_NAME_FOR_SERVICE_KIT = GetField("DSDBM_NETWORK_NAME_FOR_SERVICE_KIT");

      DSDBM_NETWORK_SIBTPOINTER = GetField("SIBTPointer");

      DSDBM_NETWORK_AUTO_OVER_BEEP_FREQUENCY = GetField("AutoOverBeepFrequency");

      DSDBM_NETWORK_PATCH_PRESET_POINTER = GetField("DSDBM_NETWORK_PATCH_PRESET_POINTER");

      DSDBM_NETWORK_DISPLAY_INCOMING_ANI = GetField("DSDBM_NETWORK_DISPLAY_INCOMING_ANI");

      DSDBM_NETWORK_DISPLAY_CALLER_ID = GetField("DSDBM_NETWORK_DISPLAY_CALLER_ID");

      DSDBM_NETWORK_PROG_SIGNALLING_TEMPORARY_ENABLED = GetField("DSDBM_NETWORK_PROG_SIGNALLING_TEMPORARY_ENABLED");

      DSDBM_NETWORK_GUI_PROFILE_TYPE = GetField("DSDBM_NETWORK_GUI_PROFILE_TYPE");

      DSDBM_NETWORK_MDC_ANI_LIST_ID = GetField("DSDBM_NETWORK_MDC_ANI_LIST_ID");

      DSDBM_NETWORK_MDC_ANI_LIST_POINTER = GetField("DSDBM_NETWORK_MDC_ANI_LIST_POINTER");

      DSDBM_NETWORK_MDC_DECODE_ENABLED = GetField("DSDBM_NETWORK_MDC_DECODE_ENABLED");

      DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT = GetField("DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT");

      DSDBM_NETWORK_SUSPEND_SCANNING = GetField("DSDBM_NETWORK_SUSPEND_SCANNING");

      DSDBM_NETWORK_EMERGENCY_MANUAL_RESPONSE_ENABLED = GetField("DSDBM_NETWORK_EMERGENCY_MANUAL_RESPONSE_ENABLED");

      // This is the MDC handle without NETWORK_ in its name. Its key still repeats that name.
      DSDBM_MDC_TONE_BLANKING_ENABLED = GetField("DSDBM_MDC_TONE_BLANKING_ENABLED");

      DSDBM_NETWORK_TX_TIMER_POST_TIMEOUT_WARNING_INTERVAL = GetField("DSDBM_NETWORK_TX_TIMER_POST_TIMEOUT_WARNING_INTERVAL");

      DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE = GetField("DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE");

      DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE = GetField("DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE");

      DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION = GetField("DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION");

      DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST = GetField("DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST");

      DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE = GetField("DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE");

      DSDBM_NETWORK_TALKGROUP_SELECTABLE = GetField("DSDBM_NETWORK_TALKGROUP_SELECTABLE");

      DSDBM_NETWORK_STATUSID_SET_ID = GetField("DSDBM_NETWORK_STATUSID_SET_ID");

      DSDBM_NETWORK_STATUSID_SET_POINTER = GetField("DSDBM_NETWORK_STATUSID_SET_POINTER");

      DSDBM_NETWORK_TALKGROUP_SET_ID = GetField("DSDBM_NETWORK_TALKGROUP_SET_ID");

      DSDBM_NETWORK_TALKGROUP_SET_POINTER = GetField("DSDBM_NETWORK_TALKGROUP_SET_POINTER");

      DSDBM_NETWORK_CALLID_SET_ID = GetField("DSDBM_NETWORK_CALLID_SET_ID");

      DSDBM_NETWORK_CALLID_SET_POINTER = GetField("DSDBM_NETWORK_CALLID_SET_POINTER");

      DSDBM_NETWORK_INDIVIDUAL_CALL_CONFIRMED = GetField("DSDBM_NETWORK_INDIVIDUAL_CALL_CONFIRMED");

      DSDBM_NETWORK_STATUS_UPDATE_CONFIRMED = GetField("DSDBM_NETWORK_STATUS_UPDATE_CONFIRMED");

      DSDBM_NETWORK_MESSAGE_UPDATE_CONFIRMED = GetField("DSDBM_NETWORK_MESSAGE_UPDATE_CONFIRMED");

      DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_ID = GetField("DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_ID");

      // The GPS reporting format sits between the report trigger profile ID and record handles, in
      // both the declarations and the lookups.
      DSDBM_NETWORK_GPS_REPORTING_FORMAT = GetField("DSDBM_NETWORK_GPS_REPORTING_FORMAT");

      DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_RECORD = GetField("DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_RECORD");

      DSDBM_NETWORK_CALL_ALERT_RX_ENABLE = GetField("DSDBM_NETWORK_CALL_ALERT_RX_ENABLE");

      DSDBM_NETWORK_CALL_ALERT_TX_ENABLE = GetField("DSDBM_NETWORK_CALL_ALERT_TX_ENABLE");

      DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE = GetField("DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE");

      DSDBM_NETWORK_RADIO_CHECK_TX_ENABLE = GetField("DSDBM_NETWORK_RADIO_CHECK_TX_ENABLE");

      DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE = GetField("DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE");

      DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME = GetField("DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME");

      DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_ENABLE = GetField("DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_ENABLE");

      DSDBM_NETWORK_INHIBIT_RX_ENABLE = GetField("DSDBM_NETWORK_INHIBIT_RX_ENABLE");

      DSDBM_NETWORK_UNINHIBIT_RX_ENABLE = GetField("DSDBM_NETWORK_UNINHIBIT_RX_ENABLE");

      DSDBM_NETWORK_INHIBIT_UNINHIBIT_TX_ENABLE = GetField("DSDBM_NETWORK_INHIBIT_UNINHIBIT_TX_ENABLE");

      DSDBM_NETWORK_LATE_ENTRY_FAST_UNMUTE = GetField("DSDBM_NETWORK_LATE_ENTRY_FAST_UNMUTE");

      DSDBM_NETWORK_TRU_PROFILE_ID = GetField("DSDBM_NETWORK_TRU_PROFILE_ID");

      DSDBM_NETWORK_TRU_PROFILE_RECORD = GetField("DSDBM_NETWORK_TRU_PROFILE_RECORD");

      // CamelCase keys return here for three handles, then the style switches back for the cycling
      // time.
      DSDBM_NETWORK_SIGNALLING_ID = GetField("NetworkSignallingID");

      DSDBM_NETWORK_ITEM = GetField("NetworkItem");

      DSDBM_NETWORK_IDTRACKER = GetField("NetworkIDTracker");

      DSDBM_NETWORK_MAX_CYCLING_TIME = GetField("DSDBM_NETWORK_MAX_CYCLING_TIME");

      // The keys for PTT press and release signalling start with "Signalling", the reverse of
      // their member names.
      DSDBM_SIGNALLING_ON_PTTPRESS = GetField("SignallingOnPTTPress");

      DSDBM_SIGNALLING_ON_PTTRELEASE = GetField("SignallingOnPTTRelease");

      DSDBM_SELCALL_INDIV_CALL_ALERT_DURATION_1 = GetField("SelcallIndivCallAlertDuration1");

      DSDBM_SEQUENCE_1ALERT_TYPE = GetField("Sequence1AlertType");

      // In each alert block the duration and alert type keys are CamelCase, while both external
      // alert priority keys repeat their member names.
      DSDBM_EXTERNAL_ALERT_1_PRIORITY_DECODE_1 = GetField("DSDBM_EXTERNAL_ALERT_1_PRIORITY_DECODE_1");

      DSDBM_EXTERNAL_ALERT_2_PRIORITY_DECODE_1 = GetField("DSDBM_EXTERNAL_ALERT_2_PRIORITY_DECODE_1");

      DSDBM_SELCALL_INDIV_CALL_ALERT_DURATION_2 = GetField("SelcallIndivCallAlertDuration2");

      DSDBM_SEQUENCE_2ALERT_TYPE = GetField("Sequence2AlertType");

      DSDBM_EXTERNAL_ALERT_1_PRIORITY_DECODE_2 = GetField("DSDBM_EXTERNAL_ALERT_1_PRIORITY_DECODE_2");

      DSDBM_EXTERNAL_ALERT_2_PRIORITY_DECODE_2 = GetField("DSDBM_EXTERNAL_ALERT_2_PRIORITY_DECODE_2");

      // The group block looks up both the group and the super group duration before the group
      // alert type.
      DSDBM_SELCALL_GROUP_CALL_ALERT_DURATION = GetField("SelcallGroupCallAlertDuration");

      DSDBM_SELCALL_SUPER_GROUP_CALL_ALERT_DURATION = GetField("SelcallSuperGroupCallAlertDuration");

      DSDBM_GROUP_CALL_ALERT_TYPE = GetField("GroupCallAlertType");

      DSDBM_EXTERNAL_ALERT_1_PRIORITY_GROUP = GetField("DSDBM_EXTERNAL_ALERT_1_PRIORITY_GROUP");

      DSDBM_EXTERNAL_ALERT_2_PRIORITY_GROUP = GetField("DSDBM_EXTERNAL_ALERT_2_PRIORITY_GROUP");

      // This line keeps the key "T99AllCallAlertDuration" as written. It is the duration entry of
      // the all call block.
      DSDBM_T99ALL_CALL_ALERT_DURATION = GetField("T99AllCallAlertDuration");

      DSDBM_ALL_CALL_ALERT_TYPE = GetField("AllCallAlertType");

      DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL = GetField("DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL");

      DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL = GetField("DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL");

      DSDBM_SELCALL_PRIORITY_CALL_ALERT_DURATION = GetField("SelcallPriorityCallAlertDuration");

      DSDBM_PRIORITY_CALL_ALERT_TYPE = GetField("PriorityCallAlertType");

      DSDBM_EXTERNAL_ALERT_1_PRIORITY_PRIORITY = GetField("DSDBM_EXTERNAL_ALERT_1_PRIORITY_PRIORITY");

      DSDBM_EXTERNAL_ALERT_2_PRIORITY_PRIORITY = GetField("DSDBM_EXTERNAL_ALERT_2_PRIORITY_PRIORITY");

      // The emergency block is the last of the six alert blocks and has the same four lookups as
      // the others.
      DSDBM_SELCALL_EMERGENCY_CALL_ALERT_DURATION = GetField("SelcallEmergencyCallAlertDuration");

      DSDBM_EMERGENCY_CALL_ALERT_TYPE = GetField("EmergencyCallAlertType");

      DSDBM_EXTERNAL_ALERT_1_PRIORITY_EMERGENCY = GetField("DSDBM_EXTERNAL_ALERT_1_PRIORITY_EMERGENCY");

      DSDBM_EXTERNAL_ALERT_2_PRIORITY_EMERGENCY = GetField("DSDBM_EXTERNAL_ALERT_2_PRIORITY_EMERGENCY");

      // These three keys use the lowercase "cbo" prefix, which matches the member names apart from
      // case.
      DSDBM_CBO_GPSNETWORK_SEND_POS_ON_PTT = GetField("cboGPSNetworkSendPosOnPTT");

      DSDBM_CBO_GPSNETWORK_SEND_POS_ON_EPTT1 = GetField("cboGPSNetworkSendPosOnEPTT1");

      DSDBM_CBO_GPSNETWORK_SEND_POS_ON_EPTT2 = GetField("cboGPSNetworkSendPosOnEPTT2");

      DSDBM_PTT_GPS_SUPPRESSION_TIME = GetField("PttGPSSuppressionTime");

      // This handle binds the UI frequency key, which is separate from "AutoOverBeepFrequency"
      // above.
      DSDBM_AUTO_OVER_BEEP_FREQUENCY_UI = GetField("AutoOverBeepFrequencyUI");

      DSDBM_NETWORK_ANILIST_LABEL = GetField("DSDBM_NETWORK_ANILIST_LABEL");

      // This is the last lookup; once it runs, every declared handle has been assigned.
      DSDBM_NETWORK_NAME_FOR_SERVICE_KIT_NAVIGATOR_VALUE = GetField("DSDBM_NETWORK_NAME_FOR_SERVICE_KIT_NAVIGATOR_VALUE");
    }
  }
}
