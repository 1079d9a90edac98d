/*
 * Binds the DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV table to its partition and resolves its ten
 * columns by name into the readonly IdbField handles declared for the class.
 */
using Garteno.DataSchema.Torso;
using Types;
namespace Garteno.DataSchema.Torso
{
    public partial class DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV : DataSchemaItem<DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONVRow>
    {
        /// <summary>
        /// The base constructor receives 192 and the partition and, as C# requires, finishes before
        /// the GetField calls below run.
        /// </summary>
        public DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV(IdbPartition partition) : base(192, partition)
        {
            // Field names are string literals that must match the table's column names. They are
            // separate from the C# member names, so keep the two in step when renaming.
            DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_ENTRY_REF = GetField("DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_ENTRY_REF");
            DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_ZONE_ID = GetField("DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_ZONE_ID");
            DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_CHANNEL_GROUP = GetField("DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_CHANNEL_GROUP");
            DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_ENTRY_TYPE = GetField("DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_ENTRY_TYPE");
            DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_CALLID_SET_ID = GetField("DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_CALLID_SET_ID");
            DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_UNIT_ID = GetField("DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_UNIT_ID");
            DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_TALKGROUP_SET_ID = GetField("DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_TALKGROUP_SET_ID");
            DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_TALKGROUP = GetField("DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_TALKGROUP");
            DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_PHONE_CALL_SET_ID = GetField("DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_PHONE_CALL_SET_ID");
            // PHONE_CALL_STRING is the last of the ten handles; each is assigned once here and
            // cannot be reassigned later, since the fields are readonly.
            DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_PHONE_CALL_STRING = GetField("DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV_PHONE_CALL_STRING");
        }
    }
}
