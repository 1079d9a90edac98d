using Types;

// Tables that the Torso accessors name, in the form of their generated neighbours. Item numbers come
// from dsdbm_items_main; columns are the ones their rows or callers read, bound by the stored name that
// callers use for them where there is one, else by the member name.
namespace Garteno.DataSchema.Torso
{
    /// <summary>
    /// Table 7 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_CHANNEL_IN_ZONE : DataSchemaItem<DSDBM_CHANNEL_IN_ZONERow>
    {
        public DSDBM_CHANNEL_IN_ZONE(IdbPartition partition) : base(7, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_CHANNEL_IN_ZONE.
    /// </summary>
    public class DSDBM_CHANNEL_IN_ZONERow : Row<DSDBM_CHANNEL_IN_ZONE>
    {
    }

    /// <summary>
    /// Table 9 of the main items. Bound to the columns its callers read.
    /// </summary>
    public class DSDBM_DATA : DataSchemaItem<DSDBM_DATARow>
    {
        public readonly IdbField DSDBM_DATA_CCDI_ENABLED;
        public readonly IdbField DSDBM_DATA_CCDI_PORT;
        public readonly IdbField DSDBM_DATA_RAP_ENABLED;
        public readonly IdbField DSDBM_RADIO_LOGGING_DESTINATION;
        public readonly IdbField DSDBM_RADIO_LOGGING_INITIAL_STATE;
        public readonly IdbField DSDBM_RADIO_LOGGING_KEY_PRESSES;
        public readonly IdbField DSDBM_RADIO_LOGGING_PORT;
        public readonly IdbField DSDBM_RAP_LINK_LAYER_TYPE;
        public readonly IdbField DSDBM_RAP_SERIAL_PORT;

        public DSDBM_DATA(IdbPartition partition) : base(9, partition)
        {
            DSDBM_DATA_CCDI_ENABLED = GetField("DSDBM_DATA_CCDI_ENABLED");
            DSDBM_DATA_CCDI_PORT = GetField("DataCCDIPort");
            DSDBM_DATA_RAP_ENABLED = GetField("DSDBM_DATA_RAP_ENABLED");
            DSDBM_RADIO_LOGGING_DESTINATION = GetField("DSDBM_RADIO_LOGGING_DESTINATION");
            DSDBM_RADIO_LOGGING_INITIAL_STATE = GetField("DSDBM_RADIO_LOGGING_INITIAL_STATE");
            DSDBM_RADIO_LOGGING_KEY_PRESSES = GetField("DSDBM_RADIO_LOGGING_KEY_PRESSES");
            DSDBM_RADIO_LOGGING_PORT = GetField("DSDBM_RADIO_LOGGING_PORT");
            DSDBM_RAP_LINK_LAYER_TYPE = GetField("DSDBM_RAP_LINK_LAYER_TYPE");
            DSDBM_RAP_SERIAL_PORT = GetField("DSDBM_RAP_SERIAL_PORT");
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_DATA.
    /// </summary>
    public class DSDBM_DATARow : Row<DSDBM_DATA>
    {
        public dsdbm_enable_t DSDBM_DATA_CCDI_ENABLED { get { return (dsdbm_enable_t)Parent.DSDBM_DATA_CCDI_ENABLED.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_DATA_CCDI_ENABLED.set_ValueLongUnsafe(RecordNumber, (int)value); } }
        public dsdbm_portId_t DSDBM_DATA_CCDI_PORT { get { return (dsdbm_portId_t)Parent.DSDBM_DATA_CCDI_PORT.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_DATA_CCDI_PORT.set_ValueLongUnsafe(RecordNumber, (int)value); } }
        public dsdbm_enable_t DSDBM_DATA_RAP_ENABLED { get { return (dsdbm_enable_t)Parent.DSDBM_DATA_RAP_ENABLED.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_DATA_RAP_ENABLED.set_ValueLongUnsafe(RecordNumber, (int)value); } }
        public dsdbm_radioLoggingDestination_t DSDBM_RADIO_LOGGING_DESTINATION { get { return (dsdbm_radioLoggingDestination_t)Parent.DSDBM_RADIO_LOGGING_DESTINATION.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_RADIO_LOGGING_DESTINATION.set_ValueLongUnsafe(RecordNumber, (int)value); } }
        public dsdbm_enable_t DSDBM_RADIO_LOGGING_INITIAL_STATE { get { return (dsdbm_enable_t)Parent.DSDBM_RADIO_LOGGING_INITIAL_STATE.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_RADIO_LOGGING_INITIAL_STATE.set_ValueLongUnsafe(RecordNumber, (int)value); } }
        public dsdbm_enable_t DSDBM_RADIO_LOGGING_KEY_PRESSES { get { return (dsdbm_enable_t)Parent.DSDBM_RADIO_LOGGING_KEY_PRESSES.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_RADIO_LOGGING_KEY_PRESSES.set_ValueLongUnsafe(RecordNumber, (int)value); } }
        public dsdbm_portId_t DSDBM_RADIO_LOGGING_PORT { get { return (dsdbm_portId_t)Parent.DSDBM_RADIO_LOGGING_PORT.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_RADIO_LOGGING_PORT.set_ValueLongUnsafe(RecordNumber, (int)value); } }
        public psmp_linkLayerType_t DSDBM_RAP_LINK_LAYER_TYPE { get { return (psmp_linkLayerType_t)Parent.DSDBM_RAP_LINK_LAYER_TYPE.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_RAP_LINK_LAYER_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value); } }
        public dsdbm_portId_t DSDBM_RAP_SERIAL_PORT { get { return (dsdbm_portId_t)Parent.DSDBM_RAP_SERIAL_PORT.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_RAP_SERIAL_PORT.set_ValueLongUnsafe(RecordNumber, (int)value); } }
    }

    /// <summary>
    /// Table 10 of the main items, with the columns that DSDBM_DISPLAY_INDICATORRow reads.
    /// </summary>
    public class DSDBM_DISPLAY_INDICATOR : DataSchemaItem<DSDBM_DISPLAY_INDICATORRow>
    {
        public readonly IdbField DSDBM_DISPLAY_INDICATOR_STRING;
        public readonly IdbField DSDBM_DISPLAY_INDICATOR_MODE;
        public readonly IdbField DSDBM_DISPLAY_INDICATOR_DURATION;
        public readonly IdbField DSDBM_DISPLAY_INDICATOR_OPAQUE;
        public readonly IdbField DSDBM_DISPLAY_STRING_ID;
        public readonly IdbField DSDBM_DISPLAY_WIDTH_FOR_STRING;
        public readonly IdbField DSDBM_GENERATE_DEFAULT;

        public DSDBM_DISPLAY_INDICATOR(IdbPartition partition) : base(10, partition)
        {
            DSDBM_DISPLAY_INDICATOR_STRING = GetField("DSDBM_DISPLAY_INDICATOR_STRING");
            DSDBM_DISPLAY_INDICATOR_MODE = GetField("DSDBM_DISPLAY_INDICATOR_MODE");
            DSDBM_DISPLAY_INDICATOR_DURATION = GetField("DSDBM_DISPLAY_INDICATOR_DURATION");
            DSDBM_DISPLAY_INDICATOR_OPAQUE = GetField("DSDBM_DISPLAY_INDICATOR_OPAQUE");
            DSDBM_DISPLAY_STRING_ID = GetField("DSDBM_DISPLAY_STRING_ID");
            DSDBM_DISPLAY_WIDTH_FOR_STRING = GetField("DSDBM_DISPLAY_WIDTH_FOR_STRING");
            DSDBM_GENERATE_DEFAULT = GetField("DSDBM_GENERATE_DEFAULT");
        }
    }

    /// <summary>
    /// Table 17 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_GROUP_GLOBALS : DataSchemaItem<DSDBM_GROUP_GLOBALSRow>
    {
        public DSDBM_GROUP_GLOBALS(IdbPartition partition) : base(17, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_GROUP_GLOBALS.
    /// </summary>
    public class DSDBM_GROUP_GLOBALSRow : Row<DSDBM_GROUP_GLOBALS>
    {
    }

    /// <summary>
    /// Table 18 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_GROUP_MEMBER : DataSchemaItem<DSDBM_GROUP_MEMBERRow>
    {
        public DSDBM_GROUP_MEMBER(IdbPartition partition) : base(18, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_GROUP_MEMBER.
    /// </summary>
    public class DSDBM_GROUP_MEMBERRow : Row<DSDBM_GROUP_MEMBER>
    {
    }

    /// <summary>
    /// Table 20 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_MONITOR_FLAGS : DataSchemaItem<DSDBM_MONITOR_FLAGSRow>
    {
        public DSDBM_MONITOR_FLAGS(IdbPartition partition) : base(20, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_MONITOR_FLAGS.
    /// </summary>
    public class DSDBM_MONITOR_FLAGSRow : Row<DSDBM_MONITOR_FLAGS>
    {
    }

    /// <summary>
    /// Table 22 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_SECURITY_LOCK : DataSchemaItem<DSDBM_SECURITY_LOCKRow>
    {
        public DSDBM_SECURITY_LOCK(IdbPartition partition) : base(22, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_SECURITY_LOCK.
    /// </summary>
    public class DSDBM_SECURITY_LOCKRow : Row<DSDBM_SECURITY_LOCK>
    {
    }

    /// <summary>
    /// Table 24 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_PROGRAMMABLE_ACTION : DataSchemaItem<DSDBM_PROGRAMMABLE_ACTIONRow>
    {
        public DSDBM_PROGRAMMABLE_ACTION(IdbPartition partition) : base(24, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_PROGRAMMABLE_ACTION.
    /// </summary>
    public class DSDBM_PROGRAMMABLE_ACTIONRow : Row<DSDBM_PROGRAMMABLE_ACTION>
    {
    }

    /// <summary>
    /// Table 25 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_PTTOPERATION : DataSchemaItem<DSDBM_PTTOPERATIONRow>
    {
        public DSDBM_PTTOPERATION(IdbPartition partition) : base(25, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_PTTOPERATION.
    /// </summary>
    public class DSDBM_PTTOPERATIONRow : Row<DSDBM_PTTOPERATION>
    {
    }

    /// <summary>
    /// Table 26 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_MDC_ANI_LIST_SET : DataSchemaItem<DSDBM_MDC_ANI_LIST_SETRow>
    {
        public DSDBM_MDC_ANI_LIST_SET(IdbPartition partition) : base(26, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_MDC_ANI_LIST_SET.
    /// </summary>
    public class DSDBM_MDC_ANI_LIST_SETRow : Row<DSDBM_MDC_ANI_LIST_SET>
    {
    }

    /// <summary>
    /// Table 27 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_MDC_ANI_MEMBERS : DataSchemaItem<DSDBM_MDC_ANI_MEMBERSRow>
    {
        public DSDBM_MDC_ANI_MEMBERS(IdbPartition partition) : base(27, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_MDC_ANI_MEMBERS.
    /// </summary>
    public class DSDBM_MDC_ANI_MEMBERSRow : Row<DSDBM_MDC_ANI_MEMBERS>
    {
    }

    /// <summary>
    /// Table 29 of the main items, with the columns that DSDBM_SELCALLRow reads.
    /// </summary>
    public class DSDBM_SELCALL : DataSchemaItem<DSDBM_SELCALLRow>
    {
        public readonly IdbField DSDBM_SELCALL_SIG_SYSTEM_ID;
        public readonly IdbField DSDBM_SELCALL_TX_FORMAT;
        public readonly IdbField DSDBM_SELCALL_RX_FORMAT;
        public readonly IdbField DSDBM_SELCALL_RX_SEQ_ONE;
        public readonly IdbField DSDBM_SELCALL_RX_SEQ_TWO;
        public readonly IdbField DSDBM_SELCALL_SUBSEQ_ENABLED;
        public readonly IdbField DSDBM_SELCALL_RMRBURST;
        public readonly IdbField DSDBM_SELCALL_THIRD_TONE_RESET;
        public readonly IdbField DSDBM_SELCALL_CTONE_RESET;
        public readonly IdbField DSDBM_SELCALL_INVALID_CALL_RESET;
        public readonly IdbField DSDBM_SELCALL_RPT_BURST_SUPPRESS_ON_BUSY;
        public readonly IdbField DSDBM_SELCALL_ALERT_DIG_OUT_CONTROL_STATUS_CALLS;
        public readonly IdbField DSDBM_SELCALL_DIG_OUT_CONTROL_STATUS_CALL_DELAY;
        public readonly IdbField DSDBM_SELCALL_ACTIVATE_MONITOR_ON_TX_FIXED_FORMAT_CALL;
        public readonly IdbField DSDBM_SELCALL_PRESET_CALL_POINTER;
        public readonly IdbField DSDBM_SELCALL_UPDATE_STATUS_ON_CALL_SETUP;
        public readonly IdbField DSDBM_SELCALL_USE_STATUS_LABELS;
        public readonly IdbField DSDBM_SELCALL_SHOW_ALL_STATUSES;
        public readonly IdbField DSDBM_SELCALL_CALL_DIALLING_ENABLED;
        public readonly IdbField DSDBM_SELCALL_GROUP_CALL_DIALLING_ENABLED;
        public readonly IdbField DSDBM_SELCALL_DIAL_SEQUENCE_POINTER;
        public readonly IdbField DSDBM_SELCALL_TX_CALL_CLEARDOWN_SEQ_ON_END_CALL;
        public readonly IdbField DSDBM_SIGNAL_SYSTEM_ID;
        public readonly IdbField DSDBM_DERIVED_TX_FORMAT;
        public readonly IdbField DSDBM_DERIVED_RX_FORMAT;
        public readonly IdbField DSDBM_DERIVED_RX_DECODE_1;
        public readonly IdbField DSDBM_DERIVED_RX_DECODE_2;
        public readonly IdbField DSDBM_DERIVED_RMRBURST;
        public readonly IdbField DSDBM_SELCALL_DIALLING_REPEATER_BURST;
        public readonly IdbField DSDBM_SELCALL_DIALLING_CALLER_ID_BURST;
        public readonly IdbField DSDBM_SELCALL_DIALLING_TX_CALL_BURST;
        public readonly IdbField DSDBM_SELCALL_DIALLING_STATUS_BURST;

        public DSDBM_SELCALL(IdbPartition partition) : base(29, partition)
        {
            DSDBM_SELCALL_SIG_SYSTEM_ID = GetField("DSDBM_SELCALL_SIG_SYSTEM_ID");
            DSDBM_SELCALL_TX_FORMAT = GetField("DSDBM_SELCALL_TX_FORMAT");
            DSDBM_SELCALL_RX_FORMAT = GetField("DSDBM_SELCALL_RX_FORMAT");
            DSDBM_SELCALL_RX_SEQ_ONE = GetField("DSDBM_SELCALL_RX_SEQ_ONE");
            DSDBM_SELCALL_RX_SEQ_TWO = GetField("DSDBM_SELCALL_RX_SEQ_TWO");
            DSDBM_SELCALL_SUBSEQ_ENABLED = GetField("DSDBM_SELCALL_SUBSEQ_ENABLED");
            DSDBM_SELCALL_RMRBURST = GetField("DSDBM_SELCALL_RMRBURST");
            DSDBM_SELCALL_THIRD_TONE_RESET = GetField("DSDBM_SELCALL_THIRD_TONE_RESET");
            DSDBM_SELCALL_CTONE_RESET = GetField("DSDBM_SELCALL_CTONE_RESET");
            DSDBM_SELCALL_INVALID_CALL_RESET = GetField("DSDBM_SELCALL_INVALID_CALL_RESET");
            DSDBM_SELCALL_RPT_BURST_SUPPRESS_ON_BUSY = GetField("DSDBM_SELCALL_RPT_BURST_SUPPRESS_ON_BUSY");
            DSDBM_SELCALL_ALERT_DIG_OUT_CONTROL_STATUS_CALLS = GetField("DSDBM_SELCALL_ALERT_DIG_OUT_CONTROL_STATUS_CALLS");
            DSDBM_SELCALL_DIG_OUT_CONTROL_STATUS_CALL_DELAY = GetField("DSDBM_SELCALL_DIG_OUT_CONTROL_STATUS_CALL_DELAY");
            DSDBM_SELCALL_ACTIVATE_MONITOR_ON_TX_FIXED_FORMAT_CALL = GetField("DSDBM_SELCALL_ACTIVATE_MONITOR_ON_TX_FIXED_FORMAT_CALL");
            DSDBM_SELCALL_PRESET_CALL_POINTER = GetField("DSDBM_SELCALL_PRESET_CALL_POINTER");
            DSDBM_SELCALL_UPDATE_STATUS_ON_CALL_SETUP = GetField("DSDBM_SELCALL_UPDATE_STATUS_ON_CALL_SETUP");
            DSDBM_SELCALL_USE_STATUS_LABELS = GetField("DSDBM_SELCALL_USE_STATUS_LABELS");
            DSDBM_SELCALL_SHOW_ALL_STATUSES = GetField("DSDBM_SELCALL_SHOW_ALL_STATUSES");
            DSDBM_SELCALL_CALL_DIALLING_ENABLED = GetField("DSDBM_SELCALL_CALL_DIALLING_ENABLED");
            DSDBM_SELCALL_GROUP_CALL_DIALLING_ENABLED = GetField("DSDBM_SELCALL_GROUP_CALL_DIALLING_ENABLED");
            DSDBM_SELCALL_DIAL_SEQUENCE_POINTER = GetField("DSDBM_SELCALL_DIAL_SEQUENCE_POINTER");
            DSDBM_SELCALL_TX_CALL_CLEARDOWN_SEQ_ON_END_CALL = GetField("DSDBM_SELCALL_TX_CALL_CLEARDOWN_SEQ_ON_END_CALL");
            DSDBM_SIGNAL_SYSTEM_ID = GetField("SignalSystemId");
            DSDBM_DERIVED_TX_FORMAT = GetField("DerivedTxFormat");
            DSDBM_DERIVED_RX_FORMAT = GetField("DerivedRxFormat");
            DSDBM_DERIVED_RX_DECODE_1 = GetField("DerivedRxDecode1");
            DSDBM_DERIVED_RX_DECODE_2 = GetField("DerivedRxDecode2");
            DSDBM_DERIVED_RMRBURST = GetField("DerivedRMRBurst");
            DSDBM_SELCALL_DIALLING_REPEATER_BURST = GetField("DSDBM_SELCALL_DIALLING_REPEATER_BURST");
            DSDBM_SELCALL_DIALLING_CALLER_ID_BURST = GetField("DSDBM_SELCALL_DIALLING_CALLER_ID_BURST");
            DSDBM_SELCALL_DIALLING_TX_CALL_BURST = GetField("DSDBM_SELCALL_DIALLING_TX_CALL_BURST");
            DSDBM_SELCALL_DIALLING_STATUS_BURST = GetField("DSDBM_SELCALL_DIALLING_STATUS_BURST");
        }
    }

    /// <summary>
    /// Table 37 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_T99DEC : DataSchemaItem<DSDBM_T99DECRow>
    {
        public DSDBM_T99DEC(IdbPartition partition) : base(37, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_T99DEC.
    /// </summary>
    public class DSDBM_T99DECRow : Row<DSDBM_T99DEC>
    {
    }

    /// <summary>
    /// Table 52 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_EXTERNAL_ALERT : DataSchemaItem<DSDBM_EXTERNAL_ALERTRow>
    {
        public DSDBM_EXTERNAL_ALERT(IdbPartition partition) : base(52, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_EXTERNAL_ALERT.
    /// </summary>
    public class DSDBM_EXTERNAL_ALERTRow : Row<DSDBM_EXTERNAL_ALERT>
    {
    }

    /// <summary>
    /// Table 53 of the main items. Bound to the columns its callers read.
    /// </summary>
    public class DSDBM_EMERGENCY : DataSchemaItem<DSDBM_EMERGENCYRow>
    {
        public readonly IdbField DSDBM_EMERG_CALLOUT_NUMBER;
        public readonly IdbField DSDBM_EMERG_CALLOUT_TYPE;
        public readonly IdbField DSDBM_EMERG_HIGH_POWER_TX;

        public DSDBM_EMERGENCY(IdbPartition partition) : base(53, partition)
        {
            DSDBM_EMERG_CALLOUT_NUMBER = GetField("DSDBM_EMERG_CALLOUT_NUMBER");
            DSDBM_EMERG_CALLOUT_TYPE = GetField("DSDBM_EMERG_CALLOUT_TYPE");
            DSDBM_EMERG_HIGH_POWER_TX = GetField("DSDBM_EMERG_HIGH_POWER_TX");
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_EMERGENCY.
    /// </summary>
    public class DSDBM_EMERGENCYRow : Row<DSDBM_EMERGENCY>
    {
        public int DSDBM_EMERG_CALLOUT_NUMBER { get { return Parent.DSDBM_EMERG_CALLOUT_NUMBER.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_EMERG_CALLOUT_NUMBER.set_ValueLongUnsafe(RecordNumber, value); } }
        public pscvem_calloutCyclingOption_t DSDBM_EMERG_CALLOUT_TYPE { get { return (pscvem_calloutCyclingOption_t)Parent.DSDBM_EMERG_CALLOUT_TYPE.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_EMERG_CALLOUT_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value); } }
        public dsdbm_enable_t DSDBM_EMERG_HIGH_POWER_TX { get { return (dsdbm_enable_t)Parent.DSDBM_EMERG_HIGH_POWER_TX.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_EMERG_HIGH_POWER_TX.set_ValueLongUnsafe(RecordNumber, (int)value); } }
    }

    /// <summary>
    /// Table 1018 of the main items. Bound to the columns its callers read.
    /// </summary>
    public class DSDBM_SCAN_GROUP_MEMBERS_IN_ZONE : DataSchemaItem<DSDBM_SCAN_GROUP_MEMBERS_IN_ZONERow>
    {
        public readonly IdbField DSDBM_GROUP_ID_TRACKER;
        public readonly IdbField DSDBM_GROUP_MEMBER_CHANNELPROFILE_ID;

        public DSDBM_SCAN_GROUP_MEMBERS_IN_ZONE(IdbPartition partition) : base(1018, partition)
        {
            DSDBM_GROUP_ID_TRACKER = GetField("GroupIDTracker");
            DSDBM_GROUP_MEMBER_CHANNELPROFILE_ID = GetField("DSDBM_GROUP_MEMBER_CHANNELPROFILE_ID");
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_SCAN_GROUP_MEMBERS_IN_ZONE.
    /// </summary>
    public class DSDBM_SCAN_GROUP_MEMBERS_IN_ZONERow : Row<DSDBM_SCAN_GROUP_MEMBERS_IN_ZONE>
    {
        public int DSDBM_GROUP_ID_TRACKER { get { return Parent.DSDBM_GROUP_ID_TRACKER.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GROUP_ID_TRACKER.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_GROUP_MEMBER_CHANNELPROFILE_ID { get { return Parent.DSDBM_GROUP_MEMBER_CHANNELPROFILE_ID.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GROUP_MEMBER_CHANNELPROFILE_ID.set_ValueLongUnsafe(RecordNumber, value); } }
    }

    /// <summary>
    /// Table 1019 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_MEMBERS_IN_CURRENT_SCAN_GROUP : DataSchemaItem<DSDBM_MEMBERS_IN_CURRENT_SCAN_GROUPRow>
    {
        public DSDBM_MEMBERS_IN_CURRENT_SCAN_GROUP(IdbPartition partition) : base(1019, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_MEMBERS_IN_CURRENT_SCAN_GROUP.
    /// </summary>
    public class DSDBM_MEMBERS_IN_CURRENT_SCAN_GROUPRow : Row<DSDBM_MEMBERS_IN_CURRENT_SCAN_GROUP>
    {
    }

    /// <summary>
    /// Table 1070 of the main items. Bound to the columns its callers read.
    /// </summary>
    public class DSDBM_GPS_DISPLAY_OPTIONS_VIRTUAL : DataSchemaItem<DSDBM_GPS_DISPLAY_OPTIONS_VIRTUALRow>
    {
        public readonly IdbField DSDBM_GPS_DISPLAY_OPTION;

        public DSDBM_GPS_DISPLAY_OPTIONS_VIRTUAL(IdbPartition partition) : base(1070, partition)
        {
            DSDBM_GPS_DISPLAY_OPTION = GetField("DSDBM_GPS_DISPLAY_OPTION");
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_GPS_DISPLAY_OPTIONS_VIRTUAL.
    /// </summary>
    public class DSDBM_GPS_DISPLAY_OPTIONS_VIRTUALRow : Row<DSDBM_GPS_DISPLAY_OPTIONS_VIRTUAL>
    {
        public uichwm_gpsScroll_t DSDBM_GPS_DISPLAY_OPTION { get { return (uichwm_gpsScroll_t)Parent.DSDBM_GPS_DISPLAY_OPTION.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_DISPLAY_OPTION.set_ValueLongUnsafe(RecordNumber, (int)value); } }
    }

    /// <summary>
    /// Table 1096 of the main items, with the columns that DSDBM_PTTRow reads.
    /// </summary>
    public class DSDBM_PTT : DataSchemaItem<DSDBM_PTTRow>
    {
        public readonly IdbField DSDBM_PTTMONITOR_1;
        public readonly IdbField DSDBM_DEKEY_AFTER_PTTMONITOR_1;
        public readonly IdbField DSDBM_PTTPRESS_CALL_SETUP_1;
        public readonly IdbField DSDBM_DEKEY_AFTER_PTTCALL_SETUP_1;
        public readonly IdbField DSDBM_PTTINHIBITED_BY_EMERGENCY_1;
        public readonly IdbField DSDBM_PTTINHIBITED_BY_MIC_ON_HOOK_1;
        public readonly IdbField DSDBM_PTTINHIBITED_BY_EXTERNAL_CONTROL_1;
        public readonly IdbField DSDBM_PTTSTATE_IS_REFLECTED_1;
        public readonly IdbField DSDBM_PTTINHIBIT_IS_INDICATED_TO_USER_1;
        public readonly IdbField DSDBM_PTTTRANSMISSION_TYPE_1;
        public readonly IdbField DSDBM_PTTPRIORITY_1;
        public readonly IdbField DSDBM_MIC_SELECT_1;
        public readonly IdbField DSDBM_PTT_IMPOLITE_ON_2_CLICKS1;
        public readonly IdbField DSDBM_MPT_SINGLE_PRESS_PTT_CALL1;
        public readonly IdbField DSDBM_PTTMONITOR_2;
        public readonly IdbField DSDBM_DEKEY_AFTER_PTTMONITOR_2;
        public readonly IdbField DSDBM_PTTPRESS_CALL_SETUP_2;
        public readonly IdbField DSDBM_DEKEY_AFTER_PTTCALL_SETUP_2;
        public readonly IdbField DSDBM_PTTINHIBITED_BY_EMERGENCY_2;
        public readonly IdbField DSDBM_PTTINHIBITED_BY_MIC_ON_HOOK_2;
        public readonly IdbField DSDBM_PTTINHIBITED_BY_EXTERNAL_CONTROL_2;
        public readonly IdbField DSDBM_PTTSTATE_IS_REFLECTED_2;
        public readonly IdbField DSDBM_PTTINHIBIT_IS_INDICATED_TO_USER_2;
        public readonly IdbField DSDBM_PTTTRANSMISSION_TYPE_2;
        public readonly IdbField DSDBM_PTTPRIORITY_2;
        public readonly IdbField DSDBM_MIC_SELECT_2;
        public readonly IdbField DSDBM_PTT_IMPOLITE_ON_2_CLICKS2;
        public readonly IdbField DSDBM_MPT_SINGLE_PRESS_PTT_CALL2;
        public readonly IdbField DSDBM_PTTMONITOR_3;
        public readonly IdbField DSDBM_DEKEY_AFTER_PTTMONITOR_3;
        public readonly IdbField DSDBM_PTTPRESS_CALL_SETUP_3;
        public readonly IdbField DSDBM_DEKEY_AFTER_PTTCALL_SETUP_3;
        public readonly IdbField DSDBM_PTTINHIBITED_BY_EMERGENCY_3;
        public readonly IdbField DSDBM_PTTINHIBITED_BY_MIC_ON_HOOK_3;
        public readonly IdbField DSDBM_PTTINHIBITED_BY_EXTERNAL_CONTROL_3;
        public readonly IdbField DSDBM_PTTSTATE_IS_REFLECTED_3;
        public readonly IdbField DSDBM_PTTINHIBIT_IS_INDICATED_TO_USER_3;
        public readonly IdbField DSDBM_PTTTRANSMISSION_TYPE_3;
        public readonly IdbField DSDBM_PTTPRIORITY_3;
        public readonly IdbField DSDBM_MIC_SELECT_3;
        public readonly IdbField DSDBM_PTT_IMPOLITE_ON_2_CLICKS3;
        public readonly IdbField DSDBM_MPT_SINGLE_PRESS_PTT_CALL3;

        public DSDBM_PTT(IdbPartition partition) : base(1096, partition)
        {
            DSDBM_PTTMONITOR_1 = GetField("DSDBM_PTTMONITOR_1");
            DSDBM_DEKEY_AFTER_PTTMONITOR_1 = GetField("DSDBM_DEKEY_AFTER_PTTMONITOR_1");
            DSDBM_PTTPRESS_CALL_SETUP_1 = GetField("PTTPressCallSetup1");
            DSDBM_DEKEY_AFTER_PTTCALL_SETUP_1 = GetField("DSDBM_DEKEY_AFTER_PTTCALL_SETUP_1");
            DSDBM_PTTINHIBITED_BY_EMERGENCY_1 = GetField("DSDBM_PTTINHIBITED_BY_EMERGENCY_1");
            DSDBM_PTTINHIBITED_BY_MIC_ON_HOOK_1 = GetField("DSDBM_PTTINHIBITED_BY_MIC_ON_HOOK_1");
            DSDBM_PTTINHIBITED_BY_EXTERNAL_CONTROL_1 = GetField("PTTInhibitedByExternalControl1");
            DSDBM_PTTSTATE_IS_REFLECTED_1 = GetField("DSDBM_PTTSTATE_IS_REFLECTED_1");
            DSDBM_PTTINHIBIT_IS_INDICATED_TO_USER_1 = GetField("PTTInhibitIsIndicatedToUser1");
            DSDBM_PTTTRANSMISSION_TYPE_1 = GetField("DSDBM_PTTTRANSMISSION_TYPE_1");
            DSDBM_PTTPRIORITY_1 = GetField("DSDBM_PTTPRIORITY_1");
            DSDBM_MIC_SELECT_1 = GetField("MicSelect1");
            DSDBM_PTT_IMPOLITE_ON_2_CLICKS1 = GetField("DSDBM_PTT_IMPOLITE_ON_2_CLICKS1");
            DSDBM_MPT_SINGLE_PRESS_PTT_CALL1 = GetField("DSDBM_MPT_SINGLE_PRESS_PTT_CALL1");
            DSDBM_PTTMONITOR_2 = GetField("DSDBM_PTTMONITOR_2");
            DSDBM_DEKEY_AFTER_PTTMONITOR_2 = GetField("DSDBM_DEKEY_AFTER_PTTMONITOR_2");
            DSDBM_PTTPRESS_CALL_SETUP_2 = GetField("PTTPressCallSetup2");
            DSDBM_DEKEY_AFTER_PTTCALL_SETUP_2 = GetField("DSDBM_DEKEY_AFTER_PTTCALL_SETUP_2");
            DSDBM_PTTINHIBITED_BY_EMERGENCY_2 = GetField("DSDBM_PTTINHIBITED_BY_EMERGENCY_2");
            DSDBM_PTTINHIBITED_BY_MIC_ON_HOOK_2 = GetField("DSDBM_PTTINHIBITED_BY_MIC_ON_HOOK_2");
            DSDBM_PTTINHIBITED_BY_EXTERNAL_CONTROL_2 = GetField("PTTInhibitedByExternalControl2");
            DSDBM_PTTSTATE_IS_REFLECTED_2 = GetField("DSDBM_PTTSTATE_IS_REFLECTED_2");
            DSDBM_PTTINHIBIT_IS_INDICATED_TO_USER_2 = GetField("PTTInhibitIsIndicatedToUser2");
            DSDBM_PTTTRANSMISSION_TYPE_2 = GetField("DSDBM_PTTTRANSMISSION_TYPE_2");
            DSDBM_PTTPRIORITY_2 = GetField("DSDBM_PTTPRIORITY_2");
            DSDBM_MIC_SELECT_2 = GetField("MicSelect2");
            DSDBM_PTT_IMPOLITE_ON_2_CLICKS2 = GetField("DSDBM_PTT_IMPOLITE_ON_2_CLICKS2");
            DSDBM_MPT_SINGLE_PRESS_PTT_CALL2 = GetField("DSDBM_MPT_SINGLE_PRESS_PTT_CALL2");
            DSDBM_PTTMONITOR_3 = GetField("DSDBM_PTTMONITOR_3");
            DSDBM_DEKEY_AFTER_PTTMONITOR_3 = GetField("DSDBM_DEKEY_AFTER_PTTMONITOR_3");
            DSDBM_PTTPRESS_CALL_SETUP_3 = GetField("PTTPressCallSetup3");
            DSDBM_DEKEY_AFTER_PTTCALL_SETUP_3 = GetField("DSDBM_DEKEY_AFTER_PTTCALL_SETUP_3");
            DSDBM_PTTINHIBITED_BY_EMERGENCY_3 = GetField("DSDBM_PTTINHIBITED_BY_EMERGENCY_3");
            DSDBM_PTTINHIBITED_BY_MIC_ON_HOOK_3 = GetField("DSDBM_PTTINHIBITED_BY_MIC_ON_HOOK_3");
            DSDBM_PTTINHIBITED_BY_EXTERNAL_CONTROL_3 = GetField("PTTInhibitedByExternalControl3");
            DSDBM_PTTSTATE_IS_REFLECTED_3 = GetField("DSDBM_PTTSTATE_IS_REFLECTED_3");
            DSDBM_PTTINHIBIT_IS_INDICATED_TO_USER_3 = GetField("PTTInhibitIsIndicatedToUser3");
            DSDBM_PTTTRANSMISSION_TYPE_3 = GetField("DSDBM_PTTTRANSMISSION_TYPE_3");
            DSDBM_PTTPRIORITY_3 = GetField("DSDBM_PTTPRIORITY_3");
            DSDBM_MIC_SELECT_3 = GetField("MicSelect3");
            DSDBM_PTT_IMPOLITE_ON_2_CLICKS3 = GetField("DSDBM_PTT_IMPOLITE_ON_2_CLICKS3");
            DSDBM_MPT_SINGLE_PRESS_PTT_CALL3 = GetField("DSDBM_MPT_SINGLE_PRESS_PTT_CALL3");
        }
    }

    /// <summary>
    /// Table 1074 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_CURRENT_CHANNEL_PRESETS : DataSchemaItem<DSDBM_CURRENT_CHANNEL_PRESETSRow>
    {
        public DSDBM_CURRENT_CHANNEL_PRESETS(IdbPartition partition) : base(1074, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_CURRENT_CHANNEL_PRESETS.
    /// </summary>
    public class DSDBM_CURRENT_CHANNEL_PRESETSRow : Row<DSDBM_CURRENT_CHANNEL_PRESETS>
    {
    }

    /// <summary>
    /// Table 1075 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_SELCALL_NETWORK_PRESETS : DataSchemaItem<DSDBM_SELCALL_NETWORK_PRESETSRow>
    {
        public DSDBM_SELCALL_NETWORK_PRESETS(IdbPartition partition) : base(1075, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_SELCALL_NETWORK_PRESETS.
    /// </summary>
    public class DSDBM_SELCALL_NETWORK_PRESETSRow : Row<DSDBM_SELCALL_NETWORK_PRESETS>
    {
    }

    /// <summary>
    /// Table 1076 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_SELCALL_NETWORK_PRESETS_CURRENT : DataSchemaItem<DSDBM_SELCALL_NETWORK_PRESETS_CURRENTRow>
    {
        public DSDBM_SELCALL_NETWORK_PRESETS_CURRENT(IdbPartition partition) : base(1076, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_SELCALL_NETWORK_PRESETS_CURRENT.
    /// </summary>
    public class DSDBM_SELCALL_NETWORK_PRESETS_CURRENTRow : Row<DSDBM_SELCALL_NETWORK_PRESETS_CURRENT>
    {
    }

    /// <summary>
    /// Table 1081 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_SELCALL_EMERGENCY_BURSTS : DataSchemaItem<DSDBM_SELCALL_EMERGENCY_BURSTSRow>
    {
        public DSDBM_SELCALL_EMERGENCY_BURSTS(IdbPartition partition) : base(1081, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_SELCALL_EMERGENCY_BURSTS.
    /// </summary>
    public class DSDBM_SELCALL_EMERGENCY_BURSTSRow : Row<DSDBM_SELCALL_EMERGENCY_BURSTS>
    {
    }

    /// <summary>
    /// Table 1082 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_SELCALL_EMERGENCY_BURSTS_CURRENT : DataSchemaItem<DSDBM_SELCALL_EMERGENCY_BURSTS_CURRENTRow>
    {
        public DSDBM_SELCALL_EMERGENCY_BURSTS_CURRENT(IdbPartition partition) : base(1082, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_SELCALL_EMERGENCY_BURSTS_CURRENT.
    /// </summary>
    public class DSDBM_SELCALL_EMERGENCY_BURSTS_CURRENTRow : Row<DSDBM_SELCALL_EMERGENCY_BURSTS_CURRENT>
    {
    }

    /// <summary>
    /// Table 1125 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_DTMF_CURRENT_CHANNEL_PRESETS : DataSchemaItem<DSDBM_DTMF_CURRENT_CHANNEL_PRESETSRow>
    {
        public DSDBM_DTMF_CURRENT_CHANNEL_PRESETS(IdbPartition partition) : base(1125, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_DTMF_CURRENT_CHANNEL_PRESETS.
    /// </summary>
    public class DSDBM_DTMF_CURRENT_CHANNEL_PRESETSRow : Row<DSDBM_DTMF_CURRENT_CHANNEL_PRESETS>
    {
    }

    /// <summary>
    /// Table 1126 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_DTMF_CURRENT_NETWORK_PRESET_CALLS : DataSchemaItem<DSDBM_DTMF_CURRENT_NETWORK_PRESET_CALLSRow>
    {
        public DSDBM_DTMF_CURRENT_NETWORK_PRESET_CALLS(IdbPartition partition) : base(1126, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_DTMF_CURRENT_NETWORK_PRESET_CALLS.
    /// </summary>
    public class DSDBM_DTMF_CURRENT_NETWORK_PRESET_CALLSRow : Row<DSDBM_DTMF_CURRENT_NETWORK_PRESET_CALLS>
    {
    }

    /// <summary>
    /// Table 1127 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_DTMF_CURRENT_NETWORK_PRESET_ANI : DataSchemaItem<DSDBM_DTMF_CURRENT_NETWORK_PRESET_ANIRow>
    {
        public DSDBM_DTMF_CURRENT_NETWORK_PRESET_ANI(IdbPartition partition) : base(1127, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_DTMF_CURRENT_NETWORK_PRESET_ANI.
    /// </summary>
    public class DSDBM_DTMF_CURRENT_NETWORK_PRESET_ANIRow : Row<DSDBM_DTMF_CURRENT_NETWORK_PRESET_ANI>
    {
    }

    /// <summary>
    /// Table 1128 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_DTMF_CURRENT_NETWORK_PRESET_EMERGENCY : DataSchemaItem<DSDBM_DTMF_CURRENT_NETWORK_PRESET_EMERGENCYRow>
    {
        public DSDBM_DTMF_CURRENT_NETWORK_PRESET_EMERGENCY(IdbPartition partition) : base(1128, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_DTMF_CURRENT_NETWORK_PRESET_EMERGENCY.
    /// </summary>
    public class DSDBM_DTMF_CURRENT_NETWORK_PRESET_EMERGENCYRow : Row<DSDBM_DTMF_CURRENT_NETWORK_PRESET_EMERGENCY>
    {
    }

    /// <summary>
    /// Table 1129 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_DTMF_ALL_CHANNEL_PRESETS : DataSchemaItem<DSDBM_DTMF_ALL_CHANNEL_PRESETSRow>
    {
        public DSDBM_DTMF_ALL_CHANNEL_PRESETS(IdbPartition partition) : base(1129, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_DTMF_ALL_CHANNEL_PRESETS.
    /// </summary>
    public class DSDBM_DTMF_ALL_CHANNEL_PRESETSRow : Row<DSDBM_DTMF_ALL_CHANNEL_PRESETS>
    {
    }

    /// <summary>
    /// Table 1130 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_NON_CONTROL_STATUS_LABELS : DataSchemaItem<DSDBM_NON_CONTROL_STATUS_LABELSRow>
    {
        public DSDBM_NON_CONTROL_STATUS_LABELS(IdbPartition partition) : base(1130, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_NON_CONTROL_STATUS_LABELS.
    /// </summary>
    public class DSDBM_NON_CONTROL_STATUS_LABELSRow : Row<DSDBM_NON_CONTROL_STATUS_LABELS>
    {
    }

    /// <summary>
    /// Table 1131 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_DIG_PROG_IO_CONTROL_STATUS_LABELS : DataSchemaItem<DSDBM_DIG_PROG_IO_CONTROL_STATUS_LABELSRow>
    {
        public DSDBM_DIG_PROG_IO_CONTROL_STATUS_LABELS(IdbPartition partition) : base(1131, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_DIG_PROG_IO_CONTROL_STATUS_LABELS.
    /// </summary>
    public class DSDBM_DIG_PROG_IO_CONTROL_STATUS_LABELSRow : Row<DSDBM_DIG_PROG_IO_CONTROL_STATUS_LABELS>
    {
    }

    /// <summary>
    /// Table 1132 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_BACKUP_CONTROL_STATUS_LABELS : DataSchemaItem<DSDBM_BACKUP_CONTROL_STATUS_LABELSRow>
    {
        public DSDBM_BACKUP_CONTROL_STATUS_LABELS(IdbPartition partition) : base(1132, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_BACKUP_CONTROL_STATUS_LABELS.
    /// </summary>
    public class DSDBM_BACKUP_CONTROL_STATUS_LABELSRow : Row<DSDBM_BACKUP_CONTROL_STATUS_LABELS>
    {
    }

    /// <summary>
    /// Table 1228 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_PCA_PROG_IO_PINS : DataSchemaItem<DSDBM_PCA_PROG_IO_PINSRow>
    {
        public DSDBM_PCA_PROG_IO_PINS(IdbPartition partition) : base(1228, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_PCA_PROG_IO_PINS.
    /// </summary>
    public class DSDBM_PCA_PROG_IO_PINSRow : Row<DSDBM_PCA_PROG_IO_PINS>
    {
    }

    /// <summary>
    /// Table 1229 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_PCA_PROG_INPUT_ACTIONS : DataSchemaItem<DSDBM_PCA_PROG_INPUT_ACTIONSRow>
    {
        public DSDBM_PCA_PROG_INPUT_ACTIONS(IdbPartition partition) : base(1229, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_PCA_PROG_INPUT_ACTIONS.
    /// </summary>
    public class DSDBM_PCA_PROG_INPUT_ACTIONSRow : Row<DSDBM_PCA_PROG_INPUT_ACTIONS>
    {
    }

    /// <summary>
    /// Table 1230 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_PCA_PROG_OUTPUT_ACTIONS : DataSchemaItem<DSDBM_PCA_PROG_OUTPUT_ACTIONSRow>
    {
        public DSDBM_PCA_PROG_OUTPUT_ACTIONS(IdbPartition partition) : base(1230, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_PCA_PROG_OUTPUT_ACTIONS.
    /// </summary>
    public class DSDBM_PCA_PROG_OUTPUT_ACTIONSRow : Row<DSDBM_PCA_PROG_OUTPUT_ACTIONS>
    {
    }

    /// <summary>
    /// Table 1143 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_CURRENT_ANI_DECODE_SEQUENCES : DataSchemaItem<DSDBM_CURRENT_ANI_DECODE_SEQUENCESRow>
    {
        public DSDBM_CURRENT_ANI_DECODE_SEQUENCES(IdbPartition partition) : base(1143, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_CURRENT_ANI_DECODE_SEQUENCES.
    /// </summary>
    public class DSDBM_CURRENT_ANI_DECODE_SEQUENCESRow : Row<DSDBM_CURRENT_ANI_DECODE_SEQUENCES>
    {
    }

    /// <summary>
    /// Table 1149 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_PCA_LOG : DataSchemaItem<DSDBM_PCA_LOGRow>
    {
        public DSDBM_PCA_LOG(IdbPartition partition) : base(1149, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_PCA_LOG.
    /// </summary>
    public class DSDBM_PCA_LOGRow : Row<DSDBM_PCA_LOG>
    {
    }

    /// <summary>
    /// Table 1050 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_PCA_CTCSS_LOOKUP : DataSchemaItem<DSDBM_PCA_CTCSS_LOOKUPRow>
    {
        public DSDBM_PCA_CTCSS_LOOKUP(IdbPartition partition) : base(1050, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_PCA_CTCSS_LOOKUP.
    /// </summary>
    public class DSDBM_PCA_CTCSS_LOOKUPRow : Row<DSDBM_PCA_CTCSS_LOOKUP>
    {
    }

    /// <summary>
    /// Table 1061 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_PCA_DCS_LOOKUP : DataSchemaItem<DSDBM_PCA_DCS_LOOKUPRow>
    {
        public DSDBM_PCA_DCS_LOOKUP(IdbPartition partition) : base(1061, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_PCA_DCS_LOOKUP.
    /// </summary>
    public class DSDBM_PCA_DCS_LOOKUPRow : Row<DSDBM_PCA_DCS_LOOKUP>
    {
    }

    /// <summary>
    /// Table 231 of the main items, with the columns that DSDBM_APCO_TRUNKED_CHANNELID_LISTRow reads.
    /// </summary>
    public class DSDBM_APCO_TRUNKED_CHANNELID_LIST : DataSchemaItem<DSDBM_APCO_TRUNKED_CHANNELID_LISTRow>
    {
        public readonly IdbField DSDBM_CHANNEL_PROFILE_ID;
        public readonly IdbField DSDBM_APCO_TRUNKED_CHANNEL_IDENTIFIER;
        public readonly IdbField DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQUENCY;
        public readonly IdbField DSDBM_APCO_TRUNKED_CHANNEL_SPACING;
        public readonly IdbField DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET;
        public readonly IdbField DSDBM_APCO_TRUNKED_CHANNEL_TYPE;
        public readonly IdbField DSDBM_APCO_TRUNKED_CHANNEL_LABEL;
        public readonly IdbField DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI;
        public readonly IdbField DSDBM_APCO_TRUNKED_CHANNEL_SPACING_UI;
        public readonly IdbField DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET_UI;

        public DSDBM_APCO_TRUNKED_CHANNELID_LIST(IdbPartition partition) : base(231, partition)
        {
            DSDBM_CHANNEL_PROFILE_ID = GetField("DSDBM_CHANNEL_PROFILE_ID");
            DSDBM_APCO_TRUNKED_CHANNEL_IDENTIFIER = GetField("DSDBM_APCO_TRUNKED_CHANNEL_IDENTIFIER");
            DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQUENCY = GetField("DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQUENCY");
            DSDBM_APCO_TRUNKED_CHANNEL_SPACING = GetField("DSDBM_APCO_TRUNKED_CHANNEL_SPACING");
            DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET = GetField("DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET");
            DSDBM_APCO_TRUNKED_CHANNEL_TYPE = GetField("DSDBM_APCO_TRUNKED_CHANNEL_TYPE");
            DSDBM_APCO_TRUNKED_CHANNEL_LABEL = GetField("DSDBM_APCO_TRUNKED_CHANNEL_LABEL");
            DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI = GetField("DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI");
            DSDBM_APCO_TRUNKED_CHANNEL_SPACING_UI = GetField("DSDBM_APCO_TRUNKED_CHANNEL_SPACING_UI");
            DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET_UI = GetField("DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET_UI");
        }
    }

    /// <summary>
    /// Table 1205 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_VIRTUAL_16_WAY_SELECTOR : DataSchemaItem<DSDBM_VIRTUAL_16_WAY_SELECTORRow>
    {
        public DSDBM_VIRTUAL_16_WAY_SELECTOR(IdbPartition partition) : base(1205, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_VIRTUAL_16_WAY_SELECTOR.
    /// </summary>
    public class DSDBM_VIRTUAL_16_WAY_SELECTORRow : Row<DSDBM_VIRTUAL_16_WAY_SELECTOR>
    {
    }

    /// <summary>
    /// Table 240 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_PORTABLE_TPD : DataSchemaItem<DSDBM_PORTABLE_TPDRow>
    {
        public DSDBM_PORTABLE_TPD(IdbPartition partition) : base(240, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_PORTABLE_TPD.
    /// </summary>
    public class DSDBM_PORTABLE_TPDRow : Row<DSDBM_PORTABLE_TPD>
    {
    }

    /// <summary>
    /// Table 83 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_GPS_AID_1 : DataSchemaItem<DSDBM_GPS_AID_1Row>
    {
        public DSDBM_GPS_AID_1(IdbPartition partition) : base(83, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_GPS_AID_1.
    /// </summary>
    public class DSDBM_GPS_AID_1Row : Row<DSDBM_GPS_AID_1>
    {
    }

    /// <summary>
    /// Table 84 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_GPS_AID_2 : DataSchemaItem<DSDBM_GPS_AID_2Row>
    {
        public DSDBM_GPS_AID_2(IdbPartition partition) : base(84, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_GPS_AID_2.
    /// </summary>
    public class DSDBM_GPS_AID_2Row : Row<DSDBM_GPS_AID_2>
    {
    }

    /// <summary>
    /// Table 100 of the main items. Bound to the columns its callers read.
    /// </summary>
    public class DSDBM_MPT_TRUNKED_CHANNELS : DataSchemaItem<DSDBM_MPT_TRUNKED_CHANNELSRow>
    {
        public readonly IdbField DSDBM_MPT_TRK_TX_POWER;

        public DSDBM_MPT_TRUNKED_CHANNELS(IdbPartition partition) : base(100, partition)
        {
            DSDBM_MPT_TRK_TX_POWER = GetField("DSDBM_MPT_TRK_TX_POWER");
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_MPT_TRUNKED_CHANNELS.
    /// </summary>
    public class DSDBM_MPT_TRUNKED_CHANNELSRow : Row<DSDBM_MPT_TRUNKED_CHANNELS>
    {
        public cpcmch_powerLevel_t DSDBM_MPT_TRK_TX_POWER { get { return (cpcmch_powerLevel_t)Parent.DSDBM_MPT_TRK_TX_POWER.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_TRK_TX_POWER.set_ValueLongUnsafe(RecordNumber, (int)value); } }
    }

    /// <summary>
    /// Table 101 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_MPT_TRUNKED_CHANNEL_BIRDIES : DataSchemaItem<DSDBM_MPT_TRUNKED_CHANNEL_BIRDIESRow>
    {
        public DSDBM_MPT_TRUNKED_CHANNEL_BIRDIES(IdbPartition partition) : base(101, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_MPT_TRUNKED_CHANNEL_BIRDIES.
    /// </summary>
    public class DSDBM_MPT_TRUNKED_CHANNEL_BIRDIESRow : Row<DSDBM_MPT_TRUNKED_CHANNEL_BIRDIES>
    {
    }

    /// <summary>
    /// Table 116 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_MPT_ANN_FLEET_STRUCTURE : DataSchemaItem<DSDBM_MPT_ANN_FLEET_STRUCTURERow>
    {
        public DSDBM_MPT_ANN_FLEET_STRUCTURE(IdbPartition partition) : base(116, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_MPT_ANN_FLEET_STRUCTURE.
    /// </summary>
    public class DSDBM_MPT_ANN_FLEET_STRUCTURERow : Row<DSDBM_MPT_ANN_FLEET_STRUCTURE>
    {
    }

    /// <summary>
    /// Table 117 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_MPT_ANN_INTERFLEET : DataSchemaItem<DSDBM_MPT_ANN_INTERFLEETRow>
    {
        public DSDBM_MPT_ANN_INTERFLEET(IdbPartition partition) : base(117, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_MPT_ANN_INTERFLEET.
    /// </summary>
    public class DSDBM_MPT_ANN_INTERFLEETRow : Row<DSDBM_MPT_ANN_INTERFLEET>
    {
    }

    /// <summary>
    /// Table 119 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_MPT_ANN_INTER_PREFIX_LOOKUP : DataSchemaItem<DSDBM_MPT_ANN_INTER_PREFIX_LOOKUPRow>
    {
        public DSDBM_MPT_ANN_INTER_PREFIX_LOOKUP(IdbPartition partition) : base(119, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_MPT_ANN_INTER_PREFIX_LOOKUP.
    /// </summary>
    public class DSDBM_MPT_ANN_INTER_PREFIX_LOOKUPRow : Row<DSDBM_MPT_ANN_INTER_PREFIX_LOOKUP>
    {
    }

    /// <summary>
    /// Table 129 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_MPT_EXTERNAL_CALLS : DataSchemaItem<DSDBM_MPT_EXTERNAL_CALLSRow>
    {
        public DSDBM_MPT_EXTERNAL_CALLS(IdbPartition partition) : base(129, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_MPT_EXTERNAL_CALLS.
    /// </summary>
    public class DSDBM_MPT_EXTERNAL_CALLSRow : Row<DSDBM_MPT_EXTERNAL_CALLS>
    {
    }

    /// <summary>
    /// Table 130 of the main items. Bound to the columns its callers read.
    /// </summary>
    public class DSDBM_MPT_CALL_OPTIONS : DataSchemaItem<DSDBM_MPT_CALL_OPTIONSRow>
    {
        public readonly IdbField DSDBM_COMMON_SHORT_DIALLING_TYPE;
        public readonly IdbField DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS;

        public DSDBM_MPT_CALL_OPTIONS(IdbPartition partition) : base(130, partition)
        {
            DSDBM_COMMON_SHORT_DIALLING_TYPE = GetField("DSDBM_COMMON_SHORT_DIALLING_TYPE");
            DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS = GetField("DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS");
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_MPT_CALL_OPTIONS.
    /// </summary>
    public class DSDBM_MPT_CALL_OPTIONSRow : Row<DSDBM_MPT_CALL_OPTIONS>
    {
        public dsdbm_enable_t DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS { get { return (dsdbm_enable_t)Parent.DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS.set_ValueLongUnsafe(RecordNumber, (int)value); } }
    }

    /// <summary>
    /// Table 131 of the main items, with the columns that DSDBM_MPT_EXTERNAL_ALERTRow reads.
    /// </summary>
    public class DSDBM_MPT_EXTERNAL_ALERT : DataSchemaItem<DSDBM_MPT_EXTERNAL_ALERTRow>
    {
        public readonly IdbField DSDBM_MPT_EXTERNAL_ALERT_SPEECH_CALLS;
        public readonly IdbField DSDBM_MPT_EXTERNAL_ALERT_NPD_CALLS;
        public readonly IdbField DSDBM_MPT_EXTERNAL_ALERT_STATUS_CALLS;
        public readonly IdbField DSDBM_MPT_EXTERNAL_ALERT_SDM_CALLS;
        public readonly IdbField DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS;
        public readonly IdbField DSDBM_MPT_EXTERNAL_ALERT_SPEECH_GROUP_CALLS;
        public readonly IdbField DSDBM_MPT_EXTERNAL_ALERT_SPEECH_NON_EMERGENCY_CALLS;
        public readonly IdbField DSDBM_MPT_EXTERNAL_ALERT_SPEECH_EMERGENCY_CALLS;
        public readonly IdbField DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INCLUDE_CALLS;
        public readonly IdbField DSDBM_MPT_EXTERNAL_ALERT_NPD_NON_EMERGENCY_CALLS;
        public readonly IdbField DSDBM_MPT_EXTERNAL_ALERT_NPD_EMERGENCY_CALLS;
        public readonly IdbField DSDBM_MPT_EXTERNAL_ALERT_ACTIVE_TIME;
        public readonly IdbField DSDBM_MPT_EXTERNAL_ALERT_CADENCE;
        public readonly IdbField DSDBM_MPT_EXTERNAL_ALERT_DELAY_TIME;
        public readonly IdbField DSDBM_MPT_EXTERNAL_ALERT2_ACTIVE_TIME;
        public readonly IdbField DSDBM_MPT_EXTERNAL_ALERT2_CADENCE;
        public readonly IdbField DSDBM_MPT_EXTERNAL_ALERT2_DELAY_TIME;

        public DSDBM_MPT_EXTERNAL_ALERT(IdbPartition partition) : base(131, partition)
        {
            DSDBM_MPT_EXTERNAL_ALERT_SPEECH_CALLS = GetField("DSDBM_MPT_EXTERNAL_ALERT_SPEECH_CALLS");
            DSDBM_MPT_EXTERNAL_ALERT_NPD_CALLS = GetField("DSDBM_MPT_EXTERNAL_ALERT_NPD_CALLS");
            DSDBM_MPT_EXTERNAL_ALERT_STATUS_CALLS = GetField("DSDBM_MPT_EXTERNAL_ALERT_STATUS_CALLS");
            DSDBM_MPT_EXTERNAL_ALERT_SDM_CALLS = GetField("DSDBM_MPT_EXTERNAL_ALERT_SDM_CALLS");
            DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS = GetField("DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS");
            DSDBM_MPT_EXTERNAL_ALERT_SPEECH_GROUP_CALLS = GetField("DSDBM_MPT_EXTERNAL_ALERT_SPEECH_GROUP_CALLS");
            DSDBM_MPT_EXTERNAL_ALERT_SPEECH_NON_EMERGENCY_CALLS = GetField("DSDBM_MPT_EXTERNAL_ALERT_SPEECH_NON_EMERGENCY_CALLS");
            DSDBM_MPT_EXTERNAL_ALERT_SPEECH_EMERGENCY_CALLS = GetField("DSDBM_MPT_EXTERNAL_ALERT_SPEECH_EMERGENCY_CALLS");
            DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INCLUDE_CALLS = GetField("DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INCLUDE_CALLS");
            DSDBM_MPT_EXTERNAL_ALERT_NPD_NON_EMERGENCY_CALLS = GetField("DSDBM_MPT_EXTERNAL_ALERT_NPD_NON_EMERGENCY_CALLS");
            DSDBM_MPT_EXTERNAL_ALERT_NPD_EMERGENCY_CALLS = GetField("DSDBM_MPT_EXTERNAL_ALERT_NPD_EMERGENCY_CALLS");
            DSDBM_MPT_EXTERNAL_ALERT_ACTIVE_TIME = GetField("DSDBM_MPT_EXTERNAL_ALERT_ACTIVE_TIME");
            DSDBM_MPT_EXTERNAL_ALERT_CADENCE = GetField("DSDBM_MPT_EXTERNAL_ALERT_CADENCE");
            DSDBM_MPT_EXTERNAL_ALERT_DELAY_TIME = GetField("DSDBM_MPT_EXTERNAL_ALERT_DELAY_TIME");
            DSDBM_MPT_EXTERNAL_ALERT2_ACTIVE_TIME = GetField("DSDBM_MPT_EXTERNAL_ALERT2_ACTIVE_TIME");
            DSDBM_MPT_EXTERNAL_ALERT2_CADENCE = GetField("DSDBM_MPT_EXTERNAL_ALERT2_CADENCE");
            DSDBM_MPT_EXTERNAL_ALERT2_DELAY_TIME = GetField("DSDBM_MPT_EXTERNAL_ALERT2_DELAY_TIME");
        }
    }

    /// <summary>
    /// Table 1328 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_MPT_5_DIGIT_LOOKUP_VIRTUAL : DataSchemaItem<DSDBM_MPT_5_DIGIT_LOOKUP_VIRTUALRow>
    {
        public DSDBM_MPT_5_DIGIT_LOOKUP_VIRTUAL(IdbPartition partition) : base(1328, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_MPT_5_DIGIT_LOOKUP_VIRTUAL.
    /// </summary>
    public class DSDBM_MPT_5_DIGIT_LOOKUP_VIRTUALRow : Row<DSDBM_MPT_5_DIGIT_LOOKUP_VIRTUAL>
    {
    }

    /// <summary>
    /// Table 1329 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_SCAN_GROUP_LABELS : DataSchemaItem<DSDBM_SCAN_GROUP_LABELSRow>
    {
        public DSDBM_SCAN_GROUP_LABELS(IdbPartition partition) : base(1329, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_SCAN_GROUP_LABELS.
    /// </summary>
    public class DSDBM_SCAN_GROUP_LABELSRow : Row<DSDBM_SCAN_GROUP_LABELS>
    {
    }

    /// <summary>
    /// Table 1155 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_VIRTUAL_MPT_TRUNKED_CHANNEL_PROFILES : DataSchemaItem<DSDBM_VIRTUAL_MPT_TRUNKED_CHANNEL_PROFILESRow>
    {
        public DSDBM_VIRTUAL_MPT_TRUNKED_CHANNEL_PROFILES(IdbPartition partition) : base(1155, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_VIRTUAL_MPT_TRUNKED_CHANNEL_PROFILES.
    /// </summary>
    public class DSDBM_VIRTUAL_MPT_TRUNKED_CHANNEL_PROFILESRow : Row<DSDBM_VIRTUAL_MPT_TRUNKED_CHANNEL_PROFILES>
    {
    }

    /// <summary>
    /// Table 1157 of the main items. Bound to the columns its callers read.
    /// </summary>
    public class DSDBM_VIRTUAL_MPT1327_FLEET_STRUCTURE : DataSchemaItem<DSDBM_VIRTUAL_MPT1327_FLEET_STRUCTURERow>
    {
        public readonly IdbField DSDBM_MPT1327_PREFIX_START;
        public readonly IdbField DSDBM_MPT1327_PREFIX_STOP;
        public readonly IdbField DSDBM_VIRTUAL_MPT1327_GRP_HIGH;
        public readonly IdbField DSDBM_VIRTUAL_MPT1327_GRP_LOW;

        public DSDBM_VIRTUAL_MPT1327_FLEET_STRUCTURE(IdbPartition partition) : base(1157, partition)
        {
            DSDBM_MPT1327_PREFIX_START = GetField("DSDBM_MPT1327_PREFIX_START");
            DSDBM_MPT1327_PREFIX_STOP = GetField("DSDBM_MPT1327_PREFIX_STOP");
            DSDBM_VIRTUAL_MPT1327_GRP_HIGH = GetField("DSDBM_VIRTUAL_MPT1327_GRP_HIGH");
            DSDBM_VIRTUAL_MPT1327_GRP_LOW = GetField("DSDBM_VIRTUAL_MPT1327_GRP_LOW");
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_VIRTUAL_MPT1327_FLEET_STRUCTURE.
    /// </summary>
    public class DSDBM_VIRTUAL_MPT1327_FLEET_STRUCTURERow : Row<DSDBM_VIRTUAL_MPT1327_FLEET_STRUCTURE>
    {
        public int DSDBM_MPT1327_PREFIX_START { get { return Parent.DSDBM_MPT1327_PREFIX_START.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT1327_PREFIX_START.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_MPT1327_PREFIX_STOP { get { return Parent.DSDBM_MPT1327_PREFIX_STOP.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT1327_PREFIX_STOP.set_ValueLongUnsafe(RecordNumber, value); } }
        public string DSDBM_VIRTUAL_MPT1327_GRP_HIGH { get { return Parent.DSDBM_VIRTUAL_MPT1327_GRP_HIGH.get_ValueStringUnsafe(RecordNumber); } set { Parent.DSDBM_VIRTUAL_MPT1327_GRP_HIGH.set_ValueStringUnsafe(RecordNumber, value); } }
        public string DSDBM_VIRTUAL_MPT1327_GRP_LOW { get { return Parent.DSDBM_VIRTUAL_MPT1327_GRP_LOW.get_ValueStringUnsafe(RecordNumber); } set { Parent.DSDBM_VIRTUAL_MPT1327_GRP_LOW.set_ValueStringUnsafe(RecordNumber, value); } }
    }

    /// <summary>
    /// Table 161 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_DMR_ACQUISITION_AUTHORISATION : DataSchemaItem<DSDBM_DMR_ACQUISITION_AUTHORISATIONRow>
    {
        public DSDBM_DMR_ACQUISITION_AUTHORISATION(IdbPartition partition) : base(161, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_DMR_ACQUISITION_AUTHORISATION.
    /// </summary>
    public class DSDBM_DMR_ACQUISITION_AUTHORISATIONRow : Row<DSDBM_DMR_ACQUISITION_AUTHORISATION>
    {
    }

    /// <summary>
    /// Table 162 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_DMR_SITE_PREFERENCE : DataSchemaItem<DSDBM_DMR_SITE_PREFERENCERow>
    {
        public DSDBM_DMR_SITE_PREFERENCE(IdbPartition partition) : base(162, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_DMR_SITE_PREFERENCE.
    /// </summary>
    public class DSDBM_DMR_SITE_PREFERENCERow : Row<DSDBM_DMR_SITE_PREFERENCE>
    {
    }

    /// <summary>
    /// Table 163 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_DMR_NETWORK_IDENTITY_CODES : DataSchemaItem<DSDBM_DMR_NETWORK_IDENTITY_CODESRow>
    {
        public DSDBM_DMR_NETWORK_IDENTITY_CODES(IdbPartition partition) : base(163, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_DMR_NETWORK_IDENTITY_CODES.
    /// </summary>
    public class DSDBM_DMR_NETWORK_IDENTITY_CODESRow : Row<DSDBM_DMR_NETWORK_IDENTITY_CODES>
    {
    }

    /// <summary>
    /// Table 165 of the main items. Its callers read no columns, so none are bound.
    /// </summary>
    public class DSDBM_DMR_TRUNKED_CHANNEL_SETTINGS : DataSchemaItem<DSDBM_DMR_TRUNKED_CHANNEL_SETTINGSRow>
    {
        public DSDBM_DMR_TRUNKED_CHANNEL_SETTINGS(IdbPartition partition) : base(165, partition)
        {
        }
    }

    /// <summary>
    /// Typed view of one record of DSDBM_DMR_TRUNKED_CHANNEL_SETTINGS.
    /// </summary>
    public class DSDBM_DMR_TRUNKED_CHANNEL_SETTINGSRow : Row<DSDBM_DMR_TRUNKED_CHANNEL_SETTINGS>
    {
    }
}
