/*
 * Binds table 1121 in the given partition to six field handles, each fetched once by name in the
 * constructor. DSDBM_NETWORK_PRESET_CALLSRow reads and writes these handles as strings at its own
 * record number.
 */
namespace Garteno.DataSchema.Torso {

	public class DSDBM_NETWORK_PRESET_CALLS : Garteno.DataSchema.DataSchemaItem<DSDBM_NETWORK_PRESET_CALLSRow> {
	
		public readonly Types.IdbField DSDBM_1121_BURST_1ID;
		public readonly Types.IdbField DSDBM_1121_BURST_2ID;
		public readonly Types.IdbField DSDBM_1121_BURST_3ID;
		public readonly Types.IdbField DSDBM_1121_BURST_4ID;
		public readonly Types.IdbField DSDBM_1121_CALL_STRING;
		public readonly Types.IdbField DSDBM_1121_LABEL;

		public DSDBM_NETWORK_PRESET_CALLS(Types.IdbPartition partition) : base(1121, partition) {
			
			// The schema names carry no 1121 prefix, so these strings, not the member names, pick
			// the columns.
			DSDBM_1121_BURST_1ID = GetField("Burst1ID");
			DSDBM_1121_BURST_2ID = GetField("Burst2ID");
			DSDBM_1121_BURST_3ID = GetField("Burst3ID");
			DSDBM_1121_BURST_4ID = GetField("Burst4ID");
			DSDBM_1121_CALL_STRING = GetField("CallString");
			DSDBM_1121_LABEL = GetField("Label");
		}
	
	}
	
}
