/*
 * Resolves three NAT list columns (an id, a label pointer and a label string) after passing 91 and
 * the partition to DataSchemaItem. DSDBM_NAT_LISTSRow reaches them through these readonly handles.
 */
using ComVectorLib1;
using Types;
using Garteno.DataSchema.Torso;

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_NAT_LISTS : DataSchemaItem<DSDBM_NAT_LISTSRow>
    {
        #region Fields
        public readonly IdbField DSDBM_NAT_LIST_SET_ID;
        public readonly IdbField DSDBM_NAT_LIST_SET_LABEL_POINTER;
        public readonly IdbField DSDBM_NAT_LIST_SET_VFIELD_LABEL;
        #endregion

        #region Public constructors
        public DSDBM_NAT_LISTS(Types.IdbPartition partition)
            : base(91, partition)
        {
            DSDBM_NAT_LIST_SET_ID = GetField("DSDBM_NAT_LIST_SET_ID");
            DSDBM_NAT_LIST_SET_LABEL_POINTER = GetField("DSDBM_NAT_LIST_SET_LABEL_POINTER");
            DSDBM_NAT_LIST_SET_VFIELD_LABEL = GetField("DSDBM_NAT_LIST_SET_VFIELD_LABEL");
        }
        #endregion
    }

}
