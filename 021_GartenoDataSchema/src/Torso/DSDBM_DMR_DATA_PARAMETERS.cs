/*
 * Gives typed access to a table of eighteen columns. DSDBM_DMR_DATA_PARAMETERS binds each column
 * by name to an IdbField when constructed, and DSDBM_DMR_DATA_PARAMETERSRow turns those handles
 * into properties for the one record chosen by RecordNumber. Most columns are read and written as
 * int through get_ValueLongUnsafe and set_ValueLongUnsafe, with enum-typed ones cast on the way in
 * and out. DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS is the only column handled as a number list, with a
 * VLong value. Every property dereferences Parent, so the table object must be built before any
 * row is used.
 */
namespace Garteno.DataSchema.Torso
{
    using Types;
    using ComVectorLib1;
    using Garteno.DataSchema;
    
    /// <summary>
    /// Eighteen readonly handles, one per column, each fixed at construction and shared by all rows
    /// that name this table as Parent.
    /// </summary>
    public class DSDBM_DMR_DATA_PARAMETERS : DataSchemaItem<DSDBM_DMR_DATA_PARAMETERSRow>
    {
        # region Fields

        public readonly IdbField DSDBM_DMR_DATA_PARAMS_NETWORK_ID;
        public readonly IdbField DSDBM_GPS_SUPPLEMENTARY_DATA_INDIVIDUAL_VOICE;
        public readonly IdbField DSDBM_GPS_SUPPLEMENTARY_DATA_GROUP_VOICE;
        public readonly IdbField DSDBM_GPS_SUPPLEMENTARY_DATA_DISPATCHER_CALL;
        public readonly IdbField DSDBM_GPS_SUPPLEMENTARY_DATA_SHORT_DATA_POLL_REQUEST;
        public readonly IdbField DSDBM_GPS_DURING_VOICE_CALL;
        /// <summary>
        /// Backs a selection property that the row class casts to dsdbm_dmrGpsFormat_t rather than
        /// dsdbm_enable_t.
        /// </summary>
        public readonly IdbField DSDBM_GPS_FORMAT;
        public readonly IdbField DSDBM_GPS_SUPPLEMENTARY_DATA_EMERGENCY_CALL;
        public readonly IdbField DSDBM_DMR_TRUNKED_TRU_PROFILE_ID;
        public readonly IdbField DSDBM_DMR_TRUNKED_TRU_PROFILE_RECORD;
        public readonly IdbField DSDBM_DMR_IP_PACKET_DATA_SERVICES;
        /// <summary>
        /// Bound the same way as the others, but the row class reads and writes it through the
        /// number-list accessors instead of the int ones, so its value is a VLong.
        /// </summary>
        public readonly IdbField DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS;
        public readonly IdbField DSDBM_DMR_IP_ADDRESSING_TYPE;
        public readonly IdbField DSDBM_DMR_NAT_LIST_SET_ID;
        /// <summary>
        /// These four are separate int columns, each with its own handle and distinct from the
        /// list-valued DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS. Writing one of them leaves the list
        /// column and the other three untouched.
        /// </summary>
        public readonly IdbField DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM1;
        public readonly IdbField DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM2;
        public readonly IdbField DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM3;
        public readonly IdbField DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM4;
        
        # endregion
        
        /// <summary>
        /// Passes 167 with the partition to the base constructor, then resolves all eighteen
        /// handles. Each is looked up by a string literal equal to its own field name, so a column
        /// renamed in the store needs its string changed here as well.
        /// </summary>
        public DSDBM_DMR_DATA_PARAMETERS(IdbPartition partition)
                : base(167, partition)
        {
            DSDBM_DMR_DATA_PARAMS_NETWORK_ID = GetField("DSDBM_DMR_DATA_PARAMS_NETWORK_ID");
            DSDBM_GPS_SUPPLEMENTARY_DATA_INDIVIDUAL_VOICE = GetField("DSDBM_GPS_SUPPLEMENTARY_DATA_INDIVIDUAL_VOICE");
            DSDBM_GPS_SUPPLEMENTARY_DATA_GROUP_VOICE = GetField("DSDBM_GPS_SUPPLEMENTARY_DATA_GROUP_VOICE");
            DSDBM_GPS_SUPPLEMENTARY_DATA_DISPATCHER_CALL = GetField("DSDBM_GPS_SUPPLEMENTARY_DATA_DISPATCHER_CALL");
            DSDBM_GPS_SUPPLEMENTARY_DATA_SHORT_DATA_POLL_REQUEST = GetField("DSDBM_GPS_SUPPLEMENTARY_DATA_SHORT_DATA_POLL_REQUEST");
            DSDBM_GPS_DURING_VOICE_CALL = GetField("DSDBM_GPS_DURING_VOICE_CALL");
            DSDBM_GPS_FORMAT = GetField("DSDBM_GPS_FORMAT");
            DSDBM_GPS_SUPPLEMENTARY_DATA_EMERGENCY_CALL = GetField("DSDBM_GPS_SUPPLEMENTARY_DATA_EMERGENCY_CALL");
            DSDBM_DMR_TRUNKED_TRU_PROFILE_ID = GetField("DSDBM_DMR_TRUNKED_TRU_PROFILE_ID");
            DSDBM_DMR_TRUNKED_TRU_PROFILE_RECORD = GetField("DSDBM_DMR_TRUNKED_TRU_PROFILE_RECORD");
            DSDBM_DMR_IP_PACKET_DATA_SERVICES = GetField("DSDBM_DMR_IP_PACKET_DATA_SERVICES");
            DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS = GetField("DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS");
            DSDBM_DMR_IP_ADDRESSING_TYPE = GetField("DSDBM_DMR_IP_ADDRESSING_TYPE");
            DSDBM_DMR_NAT_LIST_SET_ID = GetField("DSDBM_DMR_NAT_LIST_SET_ID");
            DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM1 = GetField("DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM1");
            DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM2 = GetField("DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM2");
            DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM3 = GetField("DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM3");
            DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM4 = GetField("DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM4");
        }
    }

    /// <summary>
    /// These properties hold no column values themselves. Each one forwards to the matching handle
    /// on Parent together with this row's RecordNumber.
    /// </summary>
    public class DSDBM_DMR_DATA_PARAMETERSRow : Row<DSDBM_DMR_DATA_PARAMETERS>
    {
        # region Properties

        /// <summary>
        /// Int column returned exactly as stored and written without conversion.
        /// </summary>
        public int DSDBM_DMR_DATA_PARAMS_NETWORK_ID
        {
            get { return Parent.DSDBM_DMR_DATA_PARAMS_NETWORK_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_DATA_PARAMS_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }

        /// <summary>
        /// For the enable flags, the getter's cast accepts any stored int, including one that
        /// matches no dsdbm_enable_t member. The setter stores the member's underlying number.
        /// </summary>
        public dsdbm_enable_t DSDBM_GPS_SUPPLEMENTARY_DATA_INDIVIDUAL_VOICE
        {
            get { return (dsdbm_enable_t)(Parent.DSDBM_GPS_SUPPLEMENTARY_DATA_INDIVIDUAL_VOICE.get_ValueLongUnsafe(RecordNumber)); }
            set { Parent.DSDBM_GPS_SUPPLEMENTARY_DATA_INDIVIDUAL_VOICE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public dsdbm_enable_t DSDBM_GPS_SUPPLEMENTARY_DATA_GROUP_VOICE
        {
            get { return (dsdbm_enable_t)(Parent.DSDBM_GPS_SUPPLEMENTARY_DATA_GROUP_VOICE.get_ValueLongUnsafe(RecordNumber)); }
            set { Parent.DSDBM_GPS_SUPPLEMENTARY_DATA_GROUP_VOICE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public dsdbm_enable_t DSDBM_GPS_SUPPLEMENTARY_DATA_DISPATCHER_CALL
        {
            get { return (dsdbm_enable_t)(Parent.DSDBM_GPS_SUPPLEMENTARY_DATA_DISPATCHER_CALL.get_ValueLongUnsafe(RecordNumber)); }
            set { Parent.DSDBM_GPS_SUPPLEMENTARY_DATA_DISPATCHER_CALL.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public dsdbm_enable_t DSDBM_GPS_SUPPLEMENTARY_DATA_SHORT_DATA_POLL_REQUEST
        {
            get { return (dsdbm_enable_t)(Parent.DSDBM_GPS_SUPPLEMENTARY_DATA_SHORT_DATA_POLL_REQUEST.get_ValueLongUnsafe(RecordNumber)); }
            set { Parent.DSDBM_GPS_SUPPLEMENTARY_DATA_SHORT_DATA_POLL_REQUEST.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public dsdbm_enable_t DSDBM_GPS_DURING_VOICE_CALL
        {
            get { return (dsdbm_enable_t)(Parent.DSDBM_GPS_DURING_VOICE_CALL.get_ValueLongUnsafe(RecordNumber)); }
            set { Parent.DSDBM_GPS_DURING_VOICE_CALL.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        // Selection field
        public dsdbm_dmrGpsFormat_t DSDBM_GPS_FORMAT
        {
            // Uses the same unchecked cast as the enable flags, but to dsdbm_dmrGpsFormat_t. An
            // out-of-range stored number yields an undefined enum value, not an exception.
            get { return (dsdbm_dmrGpsFormat_t)(Parent.DSDBM_GPS_FORMAT.get_ValueLongUnsafe(RecordNumber)); }
            set { Parent.DSDBM_GPS_FORMAT.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public dsdbm_enable_t DSDBM_GPS_SUPPLEMENTARY_DATA_EMERGENCY_CALL
        {
            get { return (dsdbm_enable_t)(Parent.DSDBM_GPS_SUPPLEMENTARY_DATA_EMERGENCY_CALL.get_ValueLongUnsafe(RecordNumber)); }
            set { Parent.DSDBM_GPS_SUPPLEMENTARY_DATA_EMERGENCY_CALL.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        /// <summary>
        /// Int columns read and written unchanged; no lookup or validation of the id or record
        /// value happens in this property.
        /// </summary>
        public int DSDBM_DMR_TRUNKED_TRU_PROFILE_ID
        {
            get { return Parent.DSDBM_DMR_TRUNKED_TRU_PROFILE_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_TRUNKED_TRU_PROFILE_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }

        public int DSDBM_DMR_TRUNKED_TRU_PROFILE_RECORD
        {
            get { return Parent.DSDBM_DMR_TRUNKED_TRU_PROFILE_RECORD.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_TRUNKED_TRU_PROFILE_RECORD.set_ValueLongUnsafe(RecordNumber, value); }
        }

        public dsdbm_enable_t DSDBM_DMR_IP_PACKET_DATA_SERVICES
        {
            get { return (dsdbm_enable_t)(Parent.DSDBM_DMR_IP_PACKET_DATA_SERVICES.get_ValueLongUnsafe(RecordNumber)); }
            set { Parent.DSDBM_DMR_IP_PACKET_DATA_SERVICES.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        /// <summary>
        /// The VLong goes to and from the handle directly through the number-list accessors; this
        /// property itself does no conversion or length check.
        /// </summary>
        public VLong DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS
        {
            get { return Parent.DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS.get_ValueNumListUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS.set_ValueNumListUnsafe(RecordNumber, value); }
        }

        // Selection field
        public dsdbm_ipaddressingtype_t DSDBM_DMR_IP_ADDRESSING_TYPE
        {
            // Cast to dsdbm_ipaddressingtype_t without validation, the same as the other selection
            // field.
            get { return (dsdbm_ipaddressingtype_t)(Parent.DSDBM_DMR_IP_ADDRESSING_TYPE.get_ValueLongUnsafe(RecordNumber)); }
            set { Parent.DSDBM_DMR_IP_ADDRESSING_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public int DSDBM_DMR_NAT_LIST_SET_ID
        {
            get { return Parent.DSDBM_DMR_NAT_LIST_SET_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_NAT_LIST_SET_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }

        /// <summary>
        /// Each NUM column is a separate int, and its setter writes only that column for this
        /// record.
        /// </summary>
        public int DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM1
        {
            get { return Parent.DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM1.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM1.set_ValueLongUnsafe(RecordNumber, value); }
        }

        public int DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM2
        {
            get { return Parent.DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM2.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM2.set_ValueLongUnsafe(RecordNumber, value); }
        }

        public int DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM3
        {
            get { return Parent.DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM3.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM3.set_ValueLongUnsafe(RecordNumber, value); }
        }

        public int DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM4
        {
            get { return Parent.DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM4.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM4.set_ValueLongUnsafe(RecordNumber, value); }
        }

        # endregion
    }
}
