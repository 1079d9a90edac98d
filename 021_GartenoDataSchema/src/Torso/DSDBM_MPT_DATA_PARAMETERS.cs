/*
 * Describes the data parameters table of a partition. Construction resolves forty named field
 * handles once and keeps them in readonly fields, so callers and rows reuse the same handles
 * instead of looking columns up by name on each access. The table passes 125 and the partition to
 * the base constructor. Every handle is looked up after that base call, so the lookups can rely on
 * whatever the base has set up for that partition.
 */
#pragma warning disable 109
using Types;


namespace Garteno.DataSchema.Torso
{
    /// <summary>
    /// Data Schema file DATA_PARAMETERS
    /// </summary>
    public class DSDBM_MPT_DATA_PARAMETERS : DataSchemaItem<DSDBM_MPT_DATA_PARAMETERSRow>
    {

        /// <summary>
        /// Each public field is the handle for the column of the same name. It is shared by all
        /// rows of the table and refers to no single record until it is used with a record number.
        /// </summary>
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
        /// Resolves the handles in declaration order. The string passed to each lookup is the only
        /// link to the stored column. Renaming a field here without changing its string keeps it
        /// bound to the old column, and a mistyped string changes which column, if any, is bound.
        /// </summary>
        public DSDBM_MPT_DATA_PARAMETERS(IdbPartition partition) : base(125, partition)
        {
        DSDBM_MPT_CAN_MAKE_SDM_CALLS = GetField("DSDBM_MPT_CAN_MAKE_SDM_CALLS");
        DSDBM_MPT_TGI_TIMER = GetField("DSDBM_MPT_TGI_TIMER");
        DSDBM_MPT_TGG_TIMER = GetField("DSDBM_MPT_TGG_TIMER");
        DSDBM_MPT_TDP = GetField("DSDBM_MPT_TDP");
        DSDBM_MPT_NUMBER_OF_TPD_RETRIES = GetField("DSDBM_MPT_NUMBER_OF_TPD_RETRIES");
        DSDBM_MPT_LEAD_IN_TONE = GetField("DSDBM_MPT_LEAD_IN_TONE");
        DSDBM_MPT_LEAD_OUT_TONE = GetField("DSDBM_MPT_LEAD_OUT_TONE");
        // The plain and the hex sequence columns are bound to separate handles, so writing one
        // through its handle does not change the other in this code.
        DSDBM_MPT_NETWORK_SYND_SEQUENCE = GetField("DSDBM_MPT_NETWORK_SYND_SEQUENCE");
        DSDBM_MPT_WAIT_ACK = GetField("DSDBM_MPT_WAIT_ACK");
        DSDBM_MPT_DCI_TIMER = GetField("DSDBM_MPT_DCI_TIMER");
        DSDBM_MPT_AWAIT_TIMER = GetField("DSDBM_MPT_AWAIT_TIMER");
        DSDBM_MPT_BWAIT_TIMER = GetField("DSDBM_MPT_BWAIT_TIMER");
        // Unlike the network id columns of the other tables here, this one has DATA_PARAMS in its
        // name. The lookup string must therefore be copied exactly rather than built from a common
        // pattern.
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
        // These two lookups, and the GPS ones further down, use the DSDBM_ prefix without MPT.
        // Each string is used as written, with no prefix added.
        DSDBM_DMR_DISPLAY_UNICODE_TEXT = GetField("DSDBM_DMR_DISPLAY_UNICODE_TEXT");
        DSDBM_OUTGOING_TEXT_FORMAT = GetField("DSDBM_OUTGOING_TEXT_FORMAT");
        DSDBM_MPT_AVL_SRC_PREFIX = GetField("DSDBM_MPT_AVL_SRC_PREFIX");
        DSDBM_MPT_AVL_SRC_IDENT = GetField("DSDBM_MPT_AVL_SRC_IDENT");
        DSDBM_MPT_AVL_STARTUP_MESSAGE_PREFIX = GetField("DSDBM_MPT_AVL_STARTUP_MESSAGE_PREFIX");
        DSDBM_MPT_AVL_STARTUP_MESSAGE_IDENT = GetField("DSDBM_MPT_AVL_STARTUP_MESSAGE_IDENT");
        // Profile ids and profile records are separate columns, each with its own handle.
        DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID = GetField("DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID");
        DSDBM_MPT_REPORT_TRIGGER_PROFILE_RECORD = GetField("DSDBM_MPT_REPORT_TRIGGER_PROFILE_RECORD");
        DSDBM_MPT_DATA_ACQUISITION_PROFILE_ID = GetField("DSDBM_MPT_DATA_ACQUISITION_PROFILE_ID");
        DSDBM_MPT_DATA_ACQUISITION_PROFILE_RECORD = GetField("DSDBM_MPT_DATA_ACQUISITION_PROFILE_RECORD");
        DSDBM_MPT_DATA_ACQUISITION_DEST_PREFIX = GetField("DSDBM_MPT_DATA_ACQUISITION_DEST_PREFIX");
        DSDBM_MPT_DATA_ACQUISITION_DEST_IDENT = GetField("DSDBM_MPT_DATA_ACQUISITION_DEST_IDENT");
        // The reference and name columns for the default workgroup and zone are looked up
        // independently. Nothing here keeps a name in step with its reference.
        DSDBM_GPS_DEFAULT_WORKGROUP_REF = GetField("DSDBM_GPS_DEFAULT_WORKGROUP_REF");
        DSDBM_GPS_DEFAULT_ZONE_REF = GetField("DSDBM_GPS_DEFAULT_ZONE_REF");
        DSDBM_MPT_NETWORK_SYND_SEQUENCE_HEX = GetField("DSDBM_MPT_NETWORK_SYND_SEQUENCE_HEX");
        DSDBM_GPS_DEFAULT_ZONE_NAME = GetField("DSDBM_GPS_DEFAULT_ZONE_NAME");
        DSDBM_GPS_DEFAULT_WORKGROUP_NAME = GetField("DSDBM_GPS_DEFAULT_WORKGROUP_NAME");
    }
    }
}
