/*
 * Declares seven field handles, passes number 135 to the base, and resolves each handle once by
 * its name string at construction, so the row class can read and write them per record without any
 * further lookup by name.
 */
using Types;

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_MPT_CONVENTIONAL_CHANNELS : DataSchemaItem<DSDBM_MPT_CONVENTIONAL_CHANNELSRow>
	{
		public readonly IdbField DSDBM_MPT_CONVENTIONAL_CHANNEL_ACCESS_NUM;
		public readonly IdbField DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE;
		public readonly IdbField DSDBM_MPT_CONVENTIONAL_CHANNEL_OR_GROUP;
		public readonly IdbField DSDBM_MPT_CONV_CHANNELS_NETWORK_ID;
		public readonly IdbField DSDBM_MPT_CONV_CHAN_ACCESS_NUMBER_UI;
		public readonly IdbField DSDBM_MPT_CONV_CHAN_ZONE_ID;
		public readonly IdbField DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID;

		public DSDBM_MPT_CONVENTIONAL_CHANNELS(IdbPartition partition) : base(135, partition)
		{
			// Each name string is spelled the same as the member it fills, and the row class
			// reaches these members by name, so renaming one means updating both files.
			DSDBM_MPT_CONVENTIONAL_CHANNEL_ACCESS_NUM = GetField("DSDBM_MPT_CONVENTIONAL_CHANNEL_ACCESS_NUM");
			DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE = GetField("DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE");
			DSDBM_MPT_CONVENTIONAL_CHANNEL_OR_GROUP = GetField("DSDBM_MPT_CONVENTIONAL_CHANNEL_OR_GROUP");
			DSDBM_MPT_CONV_CHANNELS_NETWORK_ID = GetField("DSDBM_MPT_CONV_CHANNELS_NETWORK_ID");
			DSDBM_MPT_CONV_CHAN_ACCESS_NUMBER_UI = GetField("DSDBM_MPT_CONV_CHAN_ACCESS_NUMBER_UI");
			DSDBM_MPT_CONV_CHAN_ZONE_ID = GetField("DSDBM_MPT_CONV_CHAN_ZONE_ID");
			DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID = GetField("DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID");
		}
	}
}
