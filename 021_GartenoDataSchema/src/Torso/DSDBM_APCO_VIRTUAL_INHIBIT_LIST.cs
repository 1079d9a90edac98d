/*
 * Table definition for the virtual inhibit list: two fields are resolved by name in the
 * constructor, and their handles are kept for the matching row class.
 */
using Garteno.DataSchema;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_APCO_VIRTUAL_INHIBIT_LIST : DataSchemaItem<DSDBM_APCO_VIRTUAL_INHIBIT_LISTRow>
    {
        public readonly Types.IdbField DSDBM_APCO_VIRTUAL_INHIBIT_PROFILE_ID;
        public readonly Types.IdbField DSDBM_APCO_VIRTUAL_INHIBIT_SRC_ID;
        
        /// <summary>
        /// Each name string must match the stored field name exactly.
        /// </summary>
        public DSDBM_APCO_VIRTUAL_INHIBIT_LIST(Types.IdbPartition partition) : base(1204, partition)
        {
            this.DSDBM_APCO_VIRTUAL_INHIBIT_PROFILE_ID = GetField("DSDBM_APCO_VIRTUAL_INHIBIT_PROFILE_ID");
            this.DSDBM_APCO_VIRTUAL_INHIBIT_SRC_ID = GetField("DSDBM_APCO_VIRTUAL_INHIBIT_SRC_ID");
        }
    }
}
