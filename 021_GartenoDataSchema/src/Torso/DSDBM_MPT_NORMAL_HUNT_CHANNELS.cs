/*
 * Binds the normal hunt channel fields of a partition to typed members. The constructor passes 109
 * and the partition to the base, then resolves four field names once into readonly handles that
 * DSDBM_MPT_NORMAL_HUNT_CHANNELSRow uses for per-record access.
 */
namespace Garteno.DataSchema.Torso
{
	using Types;
	
	
	public class DSDBM_MPT_NORMAL_HUNT_CHANNELS:
		DataSchemaItem<DSDBM_MPT_NORMAL_HUNT_CHANNELSRow>
	{
		public readonly IdbField DSDBM_MPT_NORMAL_HUNT_CHANNEL_NUMBER;
		public readonly IdbField DSDBM_MPT_NORMAL_HUNT_CHANNEL_TYPE;
		public readonly IdbField DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID;
		public readonly IdbField DSDBM_MPT_HUNT_CHANNEL_IDT;
		
		public DSDBM_MPT_NORMAL_HUNT_CHANNELS(IdbPartition partition)
			: base(109, partition)
		{
			this.DSDBM_MPT_NORMAL_HUNT_CHANNEL_NUMBER = GetField("DSDBM_MPT_NORMAL_HUNT_CHANNEL_NUMBER");
			this.DSDBM_MPT_NORMAL_HUNT_CHANNEL_TYPE = GetField("DSDBM_MPT_NORMAL_HUNT_CHANNEL_TYPE");
			// The network ID handle is resolved in the same way as the others, and nothing here
			// links it to the network schema.
			this.DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID = GetField("DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID");
			this.DSDBM_MPT_HUNT_CHANNEL_IDT = GetField("DSDBM_MPT_HUNT_CHANNEL_IDT");
		}
	}
}
