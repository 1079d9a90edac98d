/*
 * Binds one named field of a schema item in the given partition, passing number 138 to the base
 * constructor.
 */
using Types;

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_MPT_AUDIO_OPTIONS : DataSchemaItem<DSDBM_MPT_AUDIO_OPTIONSRow>
	{
		public readonly IdbField DSDBM_MPT_EXTENDED_ALC_ENABLED;

		public DSDBM_MPT_AUDIO_OPTIONS(IdbPartition partition) : base(138, partition)
		{
			DSDBM_MPT_EXTENDED_ALC_ENABLED = GetField("DSDBM_MPT_EXTENDED_ALC_ENABLED");
		}
	}
}
