/*
 * Resolves the eight columns of the workgroup item, number 170 in the given partition, into
 * readonly IdbField handles fetched by name in the constructor. DSDBM_WORKGROUPSRow then reads and
 * writes these values per record.
 */
using Types;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_WORKGROUPS : DataSchemaItem<DSDBM_WORKGROUPSRow>
    {
        public readonly IdbField DSDBM_WORKGROUPS_LABEL_REF;
        public readonly IdbField DSDBM_WORKGROUPS_NETWORK_ID;
        public readonly IdbField DSDBM_WORKGROUP_HIDDEN;
        public readonly IdbField DSDBM_WORKGROUP_RECEIVE_ONLY;
        public readonly IdbField DSDBM_WORKGROUP_BROADCAST;
        public readonly IdbField DSDBM_WORKGROUP_NOT_SCANNABLE;
        public readonly IdbField DSDBM_WORKGRROUP_CRYPTO_SELECT;
        public readonly IdbField DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME;

        public DSDBM_WORKGROUPS(IdbPartition partition) : base(170, partition)
        {
            DSDBM_WORKGROUPS_LABEL_REF = GetField("DSDBM_WORKGROUPS_LABEL_REF");
            DSDBM_WORKGROUPS_NETWORK_ID = GetField("DSDBM_WORKGROUPS_NETWORK_ID");
            DSDBM_WORKGROUP_HIDDEN = GetField("DSDBM_WORKGROUP_HIDDEN");
            DSDBM_WORKGROUP_RECEIVE_ONLY = GetField("DSDBM_WORKGROUP_RECEIVE_ONLY");
            DSDBM_WORKGROUP_BROADCAST = GetField("DSDBM_WORKGROUP_BROADCAST");
            DSDBM_WORKGROUP_NOT_SCANNABLE = GetField("DSDBM_WORKGROUP_NOT_SCANNABLE");
            // The handle name and its lookup string both spell WORKGRROUP with a double R, and
            // DSDBM_WORKGROUPSRow refers to the same spelling, so changing it means changing all
            // three together.
            DSDBM_WORKGRROUP_CRYPTO_SELECT = GetField("DSDBM_WORKGRROUP_CRYPTO_SELECT");
            DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME = GetField("DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME");
        }
    }
}
