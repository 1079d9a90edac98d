/*
 * Declares the P25 and conventional address book schema item read from a given partition, with
 * fourteen field handles resolved by name in its constructor. DSDBM_ADDRESS_BOOK_P25_AND_CONVRow
 * is named as its row type, and rows reach these handles through Parent. The field handles are
 * only looked up here, so every read or write of a value happens elsewhere.
 */
using Types;
using ComVectorLib1;

namespace Garteno.DataSchema.Torso
{
    /// <summary>
    /// The generic argument links this schema item to DSDBM_ADDRESS_BOOK_P25_AND_CONVRow.
    /// </summary>
    public class DSDBM_ADDRESS_BOOK_P25_AND_CONV : DataSchemaItem<DSDBM_ADDRESS_BOOK_P25_AND_CONVRow>
    {
        public readonly IdbField DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_ID;              /* A unique Address Book Entry ID given to the record. */
        public readonly IdbField DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_REF;
        public readonly IdbField DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_REF;
        public readonly IdbField DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE;
        /// <summary>
        /// The fields that follow are declared in groups that each start with a SET_ID field:
        /// CALLID_SET_ID with UNIT_ID, TALKGROUP_SET_ID with TALKGROUP and its POINTER, and
        /// PHONE_CALL_SET_ID with PHONE_CALL_ID and its POINTER.
        /// </summary>
        public readonly IdbField DSDBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID;
        public readonly IdbField DSDBM_ADDRESS_BOOK_P25_AND_CONV_UNIT_ID;
        public readonly IdbField DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID;
        public readonly IdbField DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP;
        public readonly IdbField DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_POINTER;
        public readonly IdbField DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID;
        public readonly IdbField DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_ID;
        public readonly IdbField DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_POINTER;
        public readonly IdbField DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID;
        public readonly IdbField DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_GROUP;

        /// <summary>
        /// The base constructor receives 182 together with the partition, a different number from
        /// the other schema items.
        /// </summary>
        public DSDBM_ADDRESS_BOOK_P25_AND_CONV(IdbPartition partition)
            : base(182, partition)
        {
            // Each lookup string equals the C# field name, but only the string decides which field
            // is resolved, so keep it if you rename the field.
            DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_ID = GetField("DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_ID");
            DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_REF = GetField("DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_REF");
            DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_REF = GetField("DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_REF");
            DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE = GetField("DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE");
            DSDBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID = GetField("DSDBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID");
            DSDBM_ADDRESS_BOOK_P25_AND_CONV_UNIT_ID = GetField("DSDBM_ADDRESS_BOOK_P25_AND_CONV_UNIT_ID");
            DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID = GetField("DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID");
            DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP = GetField("DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP");
            DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_POINTER = GetField("DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_POINTER");
            DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID = GetField("DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID");
            DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_ID = GetField("DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_ID");
            DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_POINTER = GetField("DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_POINTER");
            DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID = GetField("DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID");
            // This is the final lookup. Every readonly handle is assigned once here and cannot be
            // replaced later.
            DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_GROUP = GetField("DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_GROUP");
        }
    }
}
