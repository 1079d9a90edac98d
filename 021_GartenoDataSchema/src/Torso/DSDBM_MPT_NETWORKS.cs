/*
 * Binds the network-list fields of a partition to typed members. The constructor passes 106 and
 * the partition to the base, then resolves eight field names once into readonly handles that
 * DSDBM_MPT_NETWORKSRow uses for per-record access.
 */
namespace Garteno.DataSchema.Torso
{
	using Types;
	
	public class DSDBM_MPT_NETWORKS:
		DataSchemaItem<DSDBM_MPT_NETWORKSRow>
	{
		public readonly IdbField DSDBM_MPT_NETWORKS_LABEL_REF;
		public readonly IdbField DSDBM_MPT_NETWORKS_PRESET_CALL_LABEL_REF;
		public readonly IdbField DSDBM_MPT_NETWORKS_STATUS_LABEL_REF;
		public readonly IdbField DSDBM_MPT_NETWORKS_SDM_LABEL_REF;
		public readonly IdbField DSDBM_MPT_NETWORKS_ID;
		public readonly IdbField DSDBM_TRUNKED_NETWORK_TYPE;
		public readonly IdbField DSDBM_MPT_NETWORK_LABEL;
		public readonly IdbField DSDBM_MPT_NETWORK_IDTRACKER;
		
		/// <summary>
		/// The handles are assigned only here. Each name string is what selects the stored field,
		/// so it has to stay in step with the member it fills.
		/// </summary>
		public DSDBM_MPT_NETWORKS(IdbPartition partition)
			: base(106, partition)
		{
			this.DSDBM_MPT_NETWORKS_LABEL_REF = GetField("DSDBM_MPT_NETWORKS_LABEL_REF");
			this.DSDBM_MPT_NETWORKS_PRESET_CALL_LABEL_REF = GetField("DSDBM_MPT_NETWORKS_PRESET_CALL_LABEL_REF");
			this.DSDBM_MPT_NETWORKS_STATUS_LABEL_REF = GetField("DSDBM_MPT_NETWORKS_STATUS_LABEL_REF");
			this.DSDBM_MPT_NETWORKS_SDM_LABEL_REF = GetField("DSDBM_MPT_NETWORKS_SDM_LABEL_REF");
			this.DSDBM_MPT_NETWORKS_ID = GetField("DSDBM_MPT_NETWORKS_ID");
			this.DSDBM_TRUNKED_NETWORK_TYPE = GetField("DSDBM_TRUNKED_NETWORK_TYPE");
			this.DSDBM_MPT_NETWORK_LABEL = GetField("DSDBM_MPT_NETWORK_LABEL");
			this.DSDBM_MPT_NETWORK_IDTRACKER = GetField("DSDBM_MPT_NETWORK_IDTRACKER");
		}
	}
}
