/////////////////////////
// Garteno DataSchemaItem //
/////////////////////////

namespace Garteno.DataSchema.Torso
{
	// Table name: DSDBM_MPT_NON_APPLICABLE_CHANNELS
	public class DSDBM_MPT_NON_APPLICABLE_CHANNELS : DataSchemaItem<DSDBM_MPT_NON_APPLICABLE_CHANNELSRow>
	{
		// Declare DataSchemaItem fields
		public readonly Types.IdbField DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM;
		/// <summary>
		/// These IdbFields are bound once in the constructor and read by
		/// DSDBM_MPT_NON_APPLICABLE_CHANNELSRow through Parent. Because they are readonly, they
		/// can't be rebound later.
		/// </summary>
		public readonly Types.IdbField DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO;
		public readonly Types.IdbField DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID;
		public readonly Types.IdbField DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM_IDT;
		public readonly Types.IdbField DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO_IDT;

		// Constructor
		public DSDBM_MPT_NON_APPLICABLE_CHANNELS(Types.IdbPartition partition)
			: base(110, partition)
		{
			// Fetch DataSchemaItem fields
			DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM = GetField("DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM");
			// Binding is by the column name string passed to GetField, so each string must name
			// the intended column. The C# member name plays no part in the lookup.
			DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO = GetField("DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO");
			DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID = GetField("DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID");
			DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM_IDT = GetField("DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM_IDT");
			DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO_IDT = GetField("DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO_IDT");
		}
	}
}
