/*
 * Maps one stored table onto typed C# access for single records. DSDBM_DMR_CALL_OPTIONS resolves
 * each of its nine columns to an IdbField by name when it is constructed.
 * DSDBM_DMR_CALL_OPTIONSRow exposes those columns as properties of one record. Each get or set is
 * one call on the matching handle of Parent, with the row's RecordNumber, so the table object must
 * exist before a row can do anything. Values move as int, and the enable flags are cast to and
 * from dsdbm_enable_t.
 */
namespace Garteno.DataSchema.Torso
{
    using Types;
    using ComVectorLib1;
    using Garteno.DataSchema;
    
    /// <summary>
    /// Holds the column handles that every row naming this table as Parent reaches through; rows
    /// carry no handles of their own.
    /// </summary>
    public class DSDBM_DMR_CALL_OPTIONS : DataSchemaItem<DSDBM_DMR_CALL_OPTIONSRow>
    {
        # region Fields

        /// <summary>
        /// The handles are readonly, so each is bound once in the constructor and a row property
        /// always addresses the same column object afterwards.
        /// </summary>
        public readonly IdbField DSDBM_DMR_CALL_OPTIONS_NETWORK_ID;
        public readonly IdbField DSDBM_DMR_IMPOLITE_TX_INDIVIDUAL_CALLS;
        public readonly IdbField DSDBM_DMR_IMPOLITE_TX_GROUP_CALLS;
        public readonly IdbField DSDBM_DMR_IMPOLITE_TX_EMERGENCY_CALLS;
        public readonly IdbField DSDBM_DMR_IMPOLITE_TX_PSTN_PABX_CALLS;
        public readonly IdbField DSDBM_DMR_DESP_ENTER_QUEUE_STATUS;
        public readonly IdbField DSDBM_DMR_DESP_LEAVE_QUEUE_STATUS;
        public readonly IdbField DSDBM_DMR_AVL_STATUS_VALUE;
        public readonly IdbField DSDBM_DMR_JOIN_LOCATION_BASED_CALLS;
        
        # endregion
        
        /// <summary>
        /// Passes the constant 168 and the partition to the base constructor before any GetField
        /// call runs. Each lookup string equals its field's own name, so renaming a column means
        /// changing the matching string here too.
        /// </summary>
        public DSDBM_DMR_CALL_OPTIONS(IdbPartition partition)
                : base(168, partition)
        {
            DSDBM_DMR_CALL_OPTIONS_NETWORK_ID = GetField("DSDBM_DMR_CALL_OPTIONS_NETWORK_ID");
            DSDBM_DMR_IMPOLITE_TX_INDIVIDUAL_CALLS = GetField("DSDBM_DMR_IMPOLITE_TX_INDIVIDUAL_CALLS");
            DSDBM_DMR_IMPOLITE_TX_GROUP_CALLS = GetField("DSDBM_DMR_IMPOLITE_TX_GROUP_CALLS");
            DSDBM_DMR_IMPOLITE_TX_EMERGENCY_CALLS = GetField("DSDBM_DMR_IMPOLITE_TX_EMERGENCY_CALLS");
            DSDBM_DMR_IMPOLITE_TX_PSTN_PABX_CALLS = GetField("DSDBM_DMR_IMPOLITE_TX_PSTN_PABX_CALLS");
            DSDBM_DMR_DESP_ENTER_QUEUE_STATUS = GetField("DSDBM_DMR_DESP_ENTER_QUEUE_STATUS");
            DSDBM_DMR_DESP_LEAVE_QUEUE_STATUS = GetField("DSDBM_DMR_DESP_LEAVE_QUEUE_STATUS");
            DSDBM_DMR_AVL_STATUS_VALUE = GetField("DSDBM_DMR_AVL_STATUS_VALUE");
            DSDBM_DMR_JOIN_LOCATION_BASED_CALLS = GetField("DSDBM_DMR_JOIN_LOCATION_BASED_CALLS");
        }
    }

    /// <summary>
    /// RecordNumber selects the record and is passed on every call, so one row object reads and
    /// writes only its own record of each shared column.
    /// </summary>
    public class DSDBM_DMR_CALL_OPTIONSRow : Row<DSDBM_DMR_CALL_OPTIONS>
    {
        # region Properties

        /// <summary>
        /// Plain int column: the value passes through unchanged in both directions.
        /// </summary>
        public int DSDBM_DMR_CALL_OPTIONS_NETWORK_ID
        {
            get { return Parent.DSDBM_DMR_CALL_OPTIONS_NETWORK_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_CALL_OPTIONS_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }

        /// <summary>
        /// Casting an int to dsdbm_enable_t does not check it against the enum's defined members,
        /// so a stored number outside them comes back as an undefined enum value rather than
        /// failing. The setter writes the member's underlying number.
        /// </summary>
        public dsdbm_enable_t DSDBM_DMR_IMPOLITE_TX_INDIVIDUAL_CALLS
        {
            get { return (dsdbm_enable_t)(Parent.DSDBM_DMR_IMPOLITE_TX_INDIVIDUAL_CALLS.get_ValueLongUnsafe(RecordNumber)); }
            set { Parent.DSDBM_DMR_IMPOLITE_TX_INDIVIDUAL_CALLS.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public dsdbm_enable_t DSDBM_DMR_IMPOLITE_TX_GROUP_CALLS
        {
            get { return (dsdbm_enable_t)(Parent.DSDBM_DMR_IMPOLITE_TX_GROUP_CALLS.get_ValueLongUnsafe(RecordNumber)); }
            set { Parent.DSDBM_DMR_IMPOLITE_TX_GROUP_CALLS.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public dsdbm_enable_t DSDBM_DMR_IMPOLITE_TX_EMERGENCY_CALLS
        {
            get { return (dsdbm_enable_t)(Parent.DSDBM_DMR_IMPOLITE_TX_EMERGENCY_CALLS.get_ValueLongUnsafe(RecordNumber)); }
            set { Parent.DSDBM_DMR_IMPOLITE_TX_EMERGENCY_CALLS.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public dsdbm_enable_t DSDBM_DMR_IMPOLITE_TX_PSTN_PABX_CALLS
        {
            get { return (dsdbm_enable_t)(Parent.DSDBM_DMR_IMPOLITE_TX_PSTN_PABX_CALLS.get_ValueLongUnsafe(RecordNumber)); }
            set { Parent.DSDBM_DMR_IMPOLITE_TX_PSTN_PABX_CALLS.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        /// <summary>
        /// Stored and returned as a bare int, with no enum type or range check in this layer.
        /// </summary>
        public int DSDBM_DMR_DESP_ENTER_QUEUE_STATUS
        {
            get { return Parent.DSDBM_DMR_DESP_ENTER_QUEUE_STATUS.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_DESP_ENTER_QUEUE_STATUS.set_ValueLongUnsafe(RecordNumber, value); }
        }

        public int DSDBM_DMR_DESP_LEAVE_QUEUE_STATUS
        {
            get { return Parent.DSDBM_DMR_DESP_LEAVE_QUEUE_STATUS.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_DESP_LEAVE_QUEUE_STATUS.set_ValueLongUnsafe(RecordNumber, value); }
        }

        public int DSDBM_DMR_AVL_STATUS_VALUE
        {
            get { return Parent.DSDBM_DMR_AVL_STATUS_VALUE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_AVL_STATUS_VALUE.set_ValueLongUnsafe(RecordNumber, value); }
        }

        public dsdbm_enable_t DSDBM_DMR_JOIN_LOCATION_BASED_CALLS
        {
            get { return (dsdbm_enable_t)(Parent.DSDBM_DMR_JOIN_LOCATION_BASED_CALLS.get_ValueLongUnsafe(RecordNumber)); }
            set { Parent.DSDBM_DMR_JOIN_LOCATION_BASED_CALLS.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        # endregion
    }
}
