/////////////////////////
// Garteno DataSchemaItem //
/////////////////////////

namespace Garteno.DataSchema.Torso
{
	// Table name: DSDBM_VIRTUAL_16_WAY_SELECTOR_NETWORKS
	public class DSDBM_VIRTUAL_16_WAY_SELECTOR_NETWORKS : DataSchemaItem<DSDBM_VIRTUAL_16_WAY_SELECTOR_NETWORKSRow>
	{
		// Declare DataSchemaItem fields
		public readonly Types.IdbField DSDBM_16_WAY_RECORD_TYPE_TRUNKED;
		/// <summary>
		/// Each IdbField is filled in the constructor and read by
		/// DSDBM_VIRTUAL_16_WAY_SELECTOR_NETWORKSRow via Parent. The record-type column holds a
		/// number that the row class casts to iohp_portableSelectorSettings_t.
		/// </summary>
		public readonly Types.IdbField DSDBM_16_WAY_POSITION_TRUNKED;
		public readonly Types.IdbField DSDBM_16_WAY_OPTION_TRUNKED;
		public readonly Types.IdbField DSDBM_16_WAY_OPTION_FILTER_TRUNKED;
		public readonly Types.IdbField DSDBM_MPT_DMR_16_WAY_NETWORK_ID_TRUNKED;

		// Constructor
		public DSDBM_VIRTUAL_16_WAY_SELECTOR_NETWORKS(Types.IdbPartition partition)
			: base(2008, partition)
		{
			// Fetch DataSchemaItem fields
			DSDBM_16_WAY_RECORD_TYPE_TRUNKED = GetField("DSDBM_16_WAY_RECORD_TYPE_TRUNKED");
			// GetField looks each column up by its name string, so changing a string rebinds the
			// member to a different column while the C# name stays the same.
			DSDBM_16_WAY_POSITION_TRUNKED = GetField("DSDBM_16_WAY_POSITION_TRUNKED");
			DSDBM_16_WAY_OPTION_TRUNKED = GetField("DSDBM_16_WAY_OPTION_TRUNKED");
			DSDBM_16_WAY_OPTION_FILTER_TRUNKED = GetField("DSDBM_16_WAY_OPTION_FILTER_TRUNKED");
			DSDBM_MPT_DMR_16_WAY_NETWORK_ID_TRUNKED = GetField("DSDBM_MPT_DMR_16_WAY_NETWORK_ID_TRUNKED");
		}
	}
}
