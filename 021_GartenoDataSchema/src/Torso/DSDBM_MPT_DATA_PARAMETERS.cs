#pragma warning disable 109
using Types;


namespace Garteno.DataSchema.Torso
{
    /// <summary>
    /// Data Schema file DATA_PARAMETERS
    /// </summary>
    public class DSDBM_MPT_DATA_PARAMETERS : DataSchemaItem<DSDBM_MPT_DATA_PARAMETERSRow>
    {

        public readonly IdbField DSDBM_MPT_CAN_MAKE_SDM_CALLS;
        public readonly IdbField DSDBM_MPT_TGI_TIMER;
        public readonly IdbField DSDBM_MPT_TGG_TIMER;
        public readonly IdbField DSDBM_MPT_TDP;
        public readonly IdbField DSDBM_MPT_NUMBER_OF_TPD_RETRIES;
        public readonly IdbField DSDBM_MPT_LEAD_IN_TONE;
        public readonly IdbField DSDBM_MPT_LEAD_OUT_TONE;
        public readonly IdbField DSDBM_MPT_NETWORK_SYND_SEQUENCE;
        public readonly IdbField DSDBM_MPT_WAIT_ACK;
        public readonly IdbField DSDBM_MPT_DCI_TIMER;
        public readonly IdbField DSDBM_MPT_AWAIT_TIMER;
        public readonly IdbField DSDBM_MPT_BWAIT_TIMER;
        public readonly IdbField DSDBM_MPT_DATA_PARAMS_NETWORK_ID;
        public readonly IdbField DSDBM_MPT_AVL_SDM_POLL;
        public readonly IdbField DSDBM_MPT_AVL_NPD_POLL;
        public readonly IdbField DSDBM_MPT_NPD_FOR_AVL_ONLY;
        public readonly IdbField DSDBM_MPT_AVL_STATUS_POLL;
        public readonly IdbField DSDBM_MPT_AVL_STATUS_VALUE;
        public readonly IdbField DSDBM_MPT_AVL_PREFIX;
        public readonly IdbField DSDBM_MPT_AVL_IDENT;
        public readonly IdbField DSDBM_MPT_AVL_MESSAGE_TYPE;
        public readonly IdbField DSDBM_MPT_GPS_ERROR_RETRY_PERIOD;
        public readonly IdbField DSDBM_MPT_GPS_RETRY_ATTEMPTS;
        public readonly IdbField DSDBM_DMR_DISPLAY_UNICODE_TEXT;
        public readonly IdbField DSDBM_OUTGOING_TEXT_FORMAT;
        public readonly IdbField DSDBM_MPT_AVL_SRC_PREFIX;
        public readonly IdbField DSDBM_MPT_AVL_SRC_IDENT;
        public readonly IdbField DSDBM_MPT_AVL_STARTUP_MESSAGE_PREFIX;
        public readonly IdbField DSDBM_MPT_AVL_STARTUP_MESSAGE_IDENT;
        public readonly IdbField DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID;
        public readonly IdbField DSDBM_MPT_REPORT_TRIGGER_PROFILE_RECORD;
        public readonly IdbField DSDBM_MPT_DATA_ACQUISITION_PROFILE_ID;
        public readonly IdbField DSDBM_MPT_DATA_ACQUISITION_PROFILE_RECORD;
        public readonly IdbField DSDBM_MPT_DATA_ACQUISITION_DEST_PREFIX;
        public readonly IdbField DSDBM_MPT_DATA_ACQUISITION_DEST_IDENT;
        public readonly IdbField DSDBM_GPS_DEFAULT_WORKGROUP_REF;
        public readonly IdbField DSDBM_GPS_DEFAULT_ZONE_REF;
        public readonly IdbField DSDBM_MPT_NETWORK_SYND_SEQUENCE_HEX;
        public readonly IdbField DSDBM_GPS_DEFAULT_ZONE_NAME;
        public readonly IdbField DSDBM_GPS_DEFAULT_WORKGROUP_NAME;

        /// <summary>
        /// Table number 125 identifies this schema file within the partition and must match the
        /// stored layout for the field lookups below to resolve.
        /// </summary>
        public DSDBM_MPT_DATA_PARAMETERS(IdbPartition partition) : base(125, partition)
        {
        // Each field handle is resolved by its exact schema name once here; the name strings must
        // stay identical to the stored column names, since renaming the C# member alone does not
        // change what is looked up.
        DSDBM_MPT_CAN_MAKE_SDM_CALLS = GetField("DSDBM_MPT_CAN_MAKE_SDM_CALLS");
        DSDBM_MPT_TGI_TIMER = GetField("DSDBM_MPT_TGI_TIMER");
        DSDBM_MPT_TGG_TIMER = GetField("DSDBM_MPT_TGG_TIMER");
        DSDBM_MPT_TDP = GetField("DSDBM_MPT_TDP");
        DSDBM_MPT_NUMBER_OF_TPD_RETRIES = GetField("DSDBM_MPT_NUMBER_OF_TPD_RETRIES");
        DSDBM_MPT_LEAD_IN_TONE = GetField("DSDBM_MPT_LEAD_IN_TONE");
        DSDBM_MPT_LEAD_OUT_TONE = GetField("DSDBM_MPT_LEAD_OUT_TONE");
        // The sequence value and its hex counterpart further down are looked up as two separate
        // columns; neither is computed from the other here.
        DSDBM_MPT_NETWORK_SYND_SEQUENCE = GetField("DSDBM_MPT_NETWORK_SYND_SEQUENCE");
        DSDBM_MPT_WAIT_ACK = GetField("DSDBM_MPT_WAIT_ACK");
        DSDBM_MPT_DCI_TIMER = GetField("DSDBM_MPT_DCI_TIMER");
        DSDBM_MPT_AWAIT_TIMER = GetField("DSDBM_MPT_AWAIT_TIMER");
        DSDBM_MPT_BWAIT_TIMER = GetField("DSDBM_MPT_BWAIT_TIMER");
        DSDBM_MPT_DATA_PARAMS_NETWORK_ID = GetField("DSDBM_MPT_DATA_PARAMS_NETWORK_ID");
        DSDBM_MPT_AVL_SDM_POLL = GetField("DSDBM_MPT_AVL_SDM_POLL");
        DSDBM_MPT_AVL_NPD_POLL = GetField("DSDBM_MPT_AVL_NPD_POLL");
        DSDBM_MPT_NPD_FOR_AVL_ONLY = GetField("DSDBM_MPT_NPD_FOR_AVL_ONLY");
        DSDBM_MPT_AVL_STATUS_POLL = GetField("DSDBM_MPT_AVL_STATUS_POLL");
        DSDBM_MPT_AVL_STATUS_VALUE = GetField("DSDBM_MPT_AVL_STATUS_VALUE");
        DSDBM_MPT_AVL_PREFIX = GetField("DSDBM_MPT_AVL_PREFIX");
        DSDBM_MPT_AVL_IDENT = GetField("DSDBM_MPT_AVL_IDENT");
        DSDBM_MPT_AVL_MESSAGE_TYPE = GetField("DSDBM_MPT_AVL_MESSAGE_TYPE");
        DSDBM_MPT_GPS_ERROR_RETRY_PERIOD = GetField("DSDBM_MPT_GPS_ERROR_RETRY_PERIOD");
        DSDBM_MPT_GPS_RETRY_ATTEMPTS = GetField("DSDBM_MPT_GPS_RETRY_ATTEMPTS");
        DSDBM_DMR_DISPLAY_UNICODE_TEXT = GetField("DSDBM_DMR_DISPLAY_UNICODE_TEXT");
        DSDBM_OUTGOING_TEXT_FORMAT = GetField("DSDBM_OUTGOING_TEXT_FORMAT");
        DSDBM_MPT_AVL_SRC_PREFIX = GetField("DSDBM_MPT_AVL_SRC_PREFIX");
        DSDBM_MPT_AVL_SRC_IDENT = GetField("DSDBM_MPT_AVL_SRC_IDENT");
        DSDBM_MPT_AVL_STARTUP_MESSAGE_PREFIX = GetField("DSDBM_MPT_AVL_STARTUP_MESSAGE_PREFIX");
        DSDBM_MPT_AVL_STARTUP_MESSAGE_IDENT = GetField("DSDBM_MPT_AVL_STARTUP_MESSAGE_IDENT");
        DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID = GetField("DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID");
        DSDBM_MPT_REPORT_TRIGGER_PROFILE_RECORD = GetField("DSDBM_MPT_REPORT_TRIGGER_PROFILE_RECORD");
        DSDBM_MPT_DATA_ACQUISITION_PROFILE_ID = GetField("DSDBM_MPT_DATA_ACQUISITION_PROFILE_ID");
        DSDBM_MPT_DATA_ACQUISITION_PROFILE_RECORD = GetField("DSDBM_MPT_DATA_ACQUISITION_PROFILE_RECORD");
        DSDBM_MPT_DATA_ACQUISITION_DEST_PREFIX = GetField("DSDBM_MPT_DATA_ACQUISITION_DEST_PREFIX");
        DSDBM_MPT_DATA_ACQUISITION_DEST_IDENT = GetField("DSDBM_MPT_DATA_ACQUISITION_DEST_IDENT");
        DSDBM_GPS_DEFAULT_WORKGROUP_REF = GetField("DSDBM_GPS_DEFAULT_WORKGROUP_REF");
        DSDBM_GPS_DEFAULT_ZONE_REF = GetField("DSDBM_GPS_DEFAULT_ZONE_REF");
        // Resolved as its own column; writing one of this pair does not update the other, so
        // callers that change one must set both.
        DSDBM_MPT_NETWORK_SYND_SEQUENCE_HEX = GetField("DSDBM_MPT_NETWORK_SYND_SEQUENCE_HEX");
        DSDBM_GPS_DEFAULT_ZONE_NAME = GetField("DSDBM_GPS_DEFAULT_ZONE_NAME");
        DSDBM_GPS_DEFAULT_WORKGROUP_NAME = GetField("DSDBM_GPS_DEFAULT_WORKGROUP_NAME");
    }
    }
        /// <summary>
    /// Data Schema file DATA_PARAMETERS
    /// </summary>
    public class DSDBM_MPT_DATA_PARAMETERSRow : Row<DSDBM_MPT_DATA_PARAMETERS>
    {
        /// <summary>
        /// Each row property reads or writes its column at this row's RecordNumber through the
        /// parent table's field handle, so the row holds no copy and always reflects the store.
        /// </summary>
        public int DSDBM_MPT_CAN_MAKE_SDM_CALLS { get { return Parent.DSDBM_MPT_CAN_MAKE_SDM_CALLS.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_CAN_MAKE_SDM_CALLS.set_ValueLongUnsafe(RecordNumber, value); } }
        /// <summary>
        /// The timer values are stored and returned as plain integers with no unit conversion or
        /// range check here; whatever units the store uses pass through unchanged.
        /// </summary>
        public int DSDBM_MPT_TGI_TIMER { get { return Parent.DSDBM_MPT_TGI_TIMER.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_TGI_TIMER.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_MPT_TGG_TIMER { get { return Parent.DSDBM_MPT_TGG_TIMER.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_TGG_TIMER.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_MPT_TDP { get { return Parent.DSDBM_MPT_TDP.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_TDP.set_ValueLongUnsafe(RecordNumber, value); } }
        /// <summary>
        /// The retry count is passed through as stored; zero or negative values are not rejected by
        /// this accessor.
        /// </summary>
        public int DSDBM_MPT_NUMBER_OF_TPD_RETRIES { get { return Parent.DSDBM_MPT_NUMBER_OF_TPD_RETRIES.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_NUMBER_OF_TPD_RETRIES.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_MPT_LEAD_IN_TONE { get { return Parent.DSDBM_MPT_LEAD_IN_TONE.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_LEAD_IN_TONE.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_MPT_LEAD_OUT_TONE { get { return Parent.DSDBM_MPT_LEAD_OUT_TONE.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_LEAD_OUT_TONE.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_MPT_NETWORK_SYND_SEQUENCE { get { return Parent.DSDBM_MPT_NETWORK_SYND_SEQUENCE.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_NETWORK_SYND_SEQUENCE.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_MPT_WAIT_ACK { get { return Parent.DSDBM_MPT_WAIT_ACK.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_WAIT_ACK.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_MPT_DCI_TIMER { get { return Parent.DSDBM_MPT_DCI_TIMER.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_DCI_TIMER.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_MPT_AWAIT_TIMER { get { return Parent.DSDBM_MPT_AWAIT_TIMER.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_AWAIT_TIMER.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_MPT_BWAIT_TIMER { get { return Parent.DSDBM_MPT_BWAIT_TIMER.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_BWAIT_TIMER.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_MPT_DATA_PARAMS_NETWORK_ID { get { return Parent.DSDBM_MPT_DATA_PARAMS_NETWORK_ID.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_DATA_PARAMS_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value); } }
        /// <summary>
        /// Flag columns use the boolean accessor pair rather than the integer one; mixing the pairs
        /// for a column is not checked here.
        /// </summary>
        public bool DSDBM_MPT_AVL_SDM_POLL { get { return Parent.DSDBM_MPT_AVL_SDM_POLL.get_ValueBoolUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_AVL_SDM_POLL.set_ValueBoolUnsafe(RecordNumber, value); } }
        public bool DSDBM_MPT_AVL_NPD_POLL { get { return Parent.DSDBM_MPT_AVL_NPD_POLL.get_ValueBoolUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_AVL_NPD_POLL.set_ValueBoolUnsafe(RecordNumber, value); } }
        public bool DSDBM_MPT_NPD_FOR_AVL_ONLY { get { return Parent.DSDBM_MPT_NPD_FOR_AVL_ONLY.get_ValueBoolUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_NPD_FOR_AVL_ONLY.set_ValueBoolUnsafe(RecordNumber, value); } }
        public bool DSDBM_MPT_AVL_STATUS_POLL { get { return Parent.DSDBM_MPT_AVL_STATUS_POLL.get_ValueBoolUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_AVL_STATUS_POLL.set_ValueBoolUnsafe(RecordNumber, value); } }
        /// <summary>
        /// A plain integer stored alongside the poll flag above; it is read and written
        /// independently of that flag.
        /// </summary>
        public int DSDBM_MPT_AVL_STATUS_VALUE { get { return Parent.DSDBM_MPT_AVL_STATUS_VALUE.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_AVL_STATUS_VALUE.set_ValueLongUnsafe(RecordNumber, value); } }
        /// <summary>
        /// Prefix and ident are kept as two separate integer columns; the accessors set one value
        /// at a time, so a caller changing an address writes both.
        /// </summary>
        public int DSDBM_MPT_AVL_PREFIX { get { return Parent.DSDBM_MPT_AVL_PREFIX.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_AVL_PREFIX.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_MPT_AVL_IDENT { get { return Parent.DSDBM_MPT_AVL_IDENT.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_AVL_IDENT.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_MPT_AVL_MESSAGE_TYPE { get { return Parent.DSDBM_MPT_AVL_MESSAGE_TYPE.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_AVL_MESSAGE_TYPE.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_MPT_GPS_ERROR_RETRY_PERIOD { get { return Parent.DSDBM_MPT_GPS_ERROR_RETRY_PERIOD.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_GPS_ERROR_RETRY_PERIOD.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_MPT_GPS_RETRY_ATTEMPTS { get { return Parent.DSDBM_MPT_GPS_RETRY_ATTEMPTS.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_GPS_RETRY_ATTEMPTS.set_ValueLongUnsafe(RecordNumber, value); } }
        public bool DSDBM_DMR_DISPLAY_UNICODE_TEXT { get { return Parent.DSDBM_DMR_DISPLAY_UNICODE_TEXT.get_ValueBoolUnsafe(RecordNumber); } set { Parent.DSDBM_DMR_DISPLAY_UNICODE_TEXT.set_ValueBoolUnsafe(RecordNumber, value); } }
        /// <summary>
        /// The outgoing text format is stored as an integer and cast to and from its enum; a stored
        /// number with no matching member still comes back as that enum type.
        /// </summary>
        public dsdbm_outgoingTextFormat_t DSDBM_OUTGOING_TEXT_FORMAT { get { return (dsdbm_outgoingTextFormat_t)Parent.DSDBM_OUTGOING_TEXT_FORMAT.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_OUTGOING_TEXT_FORMAT.set_ValueLongUnsafe(RecordNumber, (int)value); } }
        public int DSDBM_MPT_AVL_SRC_PREFIX { get { return Parent.DSDBM_MPT_AVL_SRC_PREFIX.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_AVL_SRC_PREFIX.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_MPT_AVL_SRC_IDENT { get { return Parent.DSDBM_MPT_AVL_SRC_IDENT.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_AVL_SRC_IDENT.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_MPT_AVL_STARTUP_MESSAGE_PREFIX { get { return Parent.DSDBM_MPT_AVL_STARTUP_MESSAGE_PREFIX.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_AVL_STARTUP_MESSAGE_PREFIX.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_MPT_AVL_STARTUP_MESSAGE_IDENT { get { return Parent.DSDBM_MPT_AVL_STARTUP_MESSAGE_IDENT.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_AVL_STARTUP_MESSAGE_IDENT.set_ValueLongUnsafe(RecordNumber, value); } }
        /// <summary>
        /// Profile ID and profile record are separate columns, and nothing here keeps them
        /// consistent with each other or with the table they point to.
        /// </summary>
        public int DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID { get { return Parent.DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_MPT_REPORT_TRIGGER_PROFILE_RECORD { get { return Parent.DSDBM_MPT_REPORT_TRIGGER_PROFILE_RECORD.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_REPORT_TRIGGER_PROFILE_RECORD.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_MPT_DATA_ACQUISITION_PROFILE_ID { get { return Parent.DSDBM_MPT_DATA_ACQUISITION_PROFILE_ID.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_DATA_ACQUISITION_PROFILE_ID.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_MPT_DATA_ACQUISITION_PROFILE_RECORD { get { return Parent.DSDBM_MPT_DATA_ACQUISITION_PROFILE_RECORD.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_DATA_ACQUISITION_PROFILE_RECORD.set_ValueLongUnsafe(RecordNumber, value); } }
        /// <summary>
        /// Destination prefix and ident are written one at a time, like the other prefix and ident
        /// pairs in this row.
        /// </summary>
        public int DSDBM_MPT_DATA_ACQUISITION_DEST_PREFIX { get { return Parent.DSDBM_MPT_DATA_ACQUISITION_DEST_PREFIX.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_DATA_ACQUISITION_DEST_PREFIX.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_MPT_DATA_ACQUISITION_DEST_IDENT { get { return Parent.DSDBM_MPT_DATA_ACQUISITION_DEST_IDENT.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_DATA_ACQUISITION_DEST_IDENT.set_ValueLongUnsafe(RecordNumber, value); } }
        /// <summary>
        /// The default workgroup and zone references are stored apart from the default names at the
        /// end of this row; setting a reference leaves its name as it was.
        /// </summary>
        public int DSDBM_GPS_DEFAULT_WORKGROUP_REF { get { return Parent.DSDBM_GPS_DEFAULT_WORKGROUP_REF.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_DEFAULT_WORKGROUP_REF.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_GPS_DEFAULT_ZONE_REF { get { return Parent.DSDBM_GPS_DEFAULT_ZONE_REF.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_DEFAULT_ZONE_REF.set_ValueLongUnsafe(RecordNumber, value); } }
        /// <summary>
        /// An integer column of its own, not derived from the sequence column above; changing
        /// either leaves the other untouched.
        /// </summary>
        public int DSDBM_MPT_NETWORK_SYND_SEQUENCE_HEX { get { return Parent.DSDBM_MPT_NETWORK_SYND_SEQUENCE_HEX.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_NETWORK_SYND_SEQUENCE_HEX.set_ValueLongUnsafe(RecordNumber, value); } }
        /// <summary>
        /// String columns use the string accessor pair; the value is passed to and from the store
        /// unchanged.
        /// </summary>
        public string DSDBM_GPS_DEFAULT_ZONE_NAME { get { return Parent.DSDBM_GPS_DEFAULT_ZONE_NAME.get_ValueStringUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_DEFAULT_ZONE_NAME.set_ValueStringUnsafe(RecordNumber, value); } }
        public string DSDBM_GPS_DEFAULT_WORKGROUP_NAME { get { return Parent.DSDBM_GPS_DEFAULT_WORKGROUP_NAME.get_ValueStringUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_DEFAULT_WORKGROUP_NAME.set_ValueStringUnsafe(RecordNumber, value); } }
    }
}
