/*
 * Gives typed access to a two-column table. DSDBM_DMR_NETWORK_IDENTITY resolves both columns by
 * name when it is built, passing 164 and the partition to its base. DSDBM_DMR_NETWORK_IDENTITYRow
 * reads and writes both columns as int for the record given by RecordNumber, going through the
 * handles on Parent on every access.
 */
namespace Garteno.DataSchema.Torso
{
    using Types;
    using ComVectorLib1;
    using Garteno.DataSchema;
    
    public class DSDBM_DMR_NETWORK_IDENTITY : DataSchemaItem<DSDBM_DMR_NETWORK_IDENTITYRow>
    {
        # region Fields

        public readonly IdbField DSDBM_DMR_NETWORK_IDENTITY_NETWORK_ID;
        public readonly IdbField DSDBM_DMR_TX_VOICE_HEADERS;
        
        # endregion
        
        public DSDBM_DMR_NETWORK_IDENTITY(IdbPartition partition)
                : base(164, partition)
        {
            DSDBM_DMR_NETWORK_IDENTITY_NETWORK_ID = GetField("DSDBM_DMR_NETWORK_IDENTITY_NETWORK_ID");
            DSDBM_DMR_TX_VOICE_HEADERS = GetField("DSDBM_DMR_TX_VOICE_HEADERS");
        }
    }

    public class DSDBM_DMR_NETWORK_IDENTITYRow : Row<DSDBM_DMR_NETWORK_IDENTITY>
    {
        # region Properties

        public int DSDBM_DMR_NETWORK_IDENTITY_NETWORK_ID
        {
            get { return Parent.DSDBM_DMR_NETWORK_IDENTITY_NETWORK_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_NETWORK_IDENTITY_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }

        /// <summary>
        /// Kept as a plain int with no enum cast, so callers see and set the raw stored number.
        /// </summary>
        public int DSDBM_DMR_TX_VOICE_HEADERS
        {
            get { return Parent.DSDBM_DMR_TX_VOICE_HEADERS.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_TX_VOICE_HEADERS.set_ValueLongUnsafe(RecordNumber, value); }
        }

        # endregion
    }
}
