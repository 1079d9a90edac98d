/*
 * Binds the unfiltered patch-call table to its named columns. The constructor hands 1002 and the
 * partition to DataSchemaItem, then resolves seven IdbField handles by name for
 * DSDBM_UNFILTERED_PATCH_CALLSRow. The fields and names match DSDBM_FILTERED_PATCH_CALLS, which
 * passes 1001 instead.
 */
using ComVectorLib1;
using Types;
using Garteno.DataSchema.Torso;

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_UNFILTERED_PATCH_CALLS : DataSchemaItem<DSDBM_UNFILTERED_PATCH_CALLSRow>
    {
        #region Fields
        public readonly IdbField DSDBM_DTMF_PATCH_SEQ_NETWORK_ID;
        public readonly IdbField DSDBM_DTMF_PATCH_SEQ_SEQ_TYPE;
        public readonly IdbField DSDBM_DTMF_PATCH_SEQ_SEQUENCE;
        public readonly IdbField DSDBM_DTMF_PATCH_SEQ_LINE_CAPTURED_SEQUENCE;
        public readonly IdbField DSDBM_DTMF_PATCH_SEQ_LINE_RELEASE_SEQUENCE;
        public readonly IdbField DSDBM_PATCH_CALL_LABEL;
        public readonly IdbField DSDBM_PATCH_CALL_ID;
        #endregion

        #region Public constructors
        public DSDBM_UNFILTERED_PATCH_CALLS(Types.IdbPartition partition)
            : base(1002, partition)
        {
            // These seven GetField names are the same as in DSDBM_FILTERED_PATCH_CALLS. A change
            // to one list of column names needs the same change here to keep the two tables' row
            // properties matching.
            DSDBM_DTMF_PATCH_SEQ_NETWORK_ID = GetField("DSDBM_DTMF_PATCH_SEQ_NETWORK_ID");
            DSDBM_DTMF_PATCH_SEQ_SEQ_TYPE = GetField("DSDBM_DTMF_PATCH_SEQ_SEQ_TYPE");
            DSDBM_DTMF_PATCH_SEQ_SEQUENCE = GetField("DSDBM_DTMF_PATCH_SEQ_SEQUENCE");
            DSDBM_DTMF_PATCH_SEQ_LINE_CAPTURED_SEQUENCE = GetField("DSDBM_DTMF_PATCH_SEQ_LINE_CAPTURED_SEQUENCE");
            DSDBM_DTMF_PATCH_SEQ_LINE_RELEASE_SEQUENCE = GetField("DSDBM_DTMF_PATCH_SEQ_LINE_RELEASE_SEQUENCE");
            DSDBM_PATCH_CALL_LABEL = GetField("DSDBM_PATCH_CALL_LABEL");
            DSDBM_PATCH_CALL_ID = GetField("DSDBM_PATCH_CALL_ID");
        }
        #endregion
    }

}
