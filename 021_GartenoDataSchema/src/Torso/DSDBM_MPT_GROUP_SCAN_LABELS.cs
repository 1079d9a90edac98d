/*
 * Resolves four field handles by name in the given partition, passing number 136 to the base. The
 * row class reads three of them as integers and DSDBM_SCAN_GROUP_LABEL as a string.
 */
using Types;

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_MPT_GROUP_SCAN_LABELS : DataSchemaItem<DSDBM_MPT_GROUP_SCAN_LABELSRow>
	{
		public readonly IdbField DSDBM_MPT_GROUP_SCAN_VALUE;
		public readonly IdbField DSDBM_MPT_GROUP_SCAN_LABEL_REF;
		public readonly IdbField DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID;
		public readonly IdbField DSDBM_SCAN_GROUP_LABEL;

		public DSDBM_MPT_GROUP_SCAN_LABELS(IdbPartition partition) : base(136, partition)
		{
			DSDBM_MPT_GROUP_SCAN_VALUE = GetField("DSDBM_MPT_GROUP_SCAN_VALUE");
			DSDBM_MPT_GROUP_SCAN_LABEL_REF = GetField("DSDBM_MPT_GROUP_SCAN_LABEL_REF");
			DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID = GetField("DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID");
			DSDBM_SCAN_GROUP_LABEL = GetField("DSDBM_SCAN_GROUP_LABEL");
		}
	}
}
