/*
 * Binds table 1115 in the given partition to five field handles, each looked up by name in the
 * constructor. The row class for this table uses them to read and write the selcall, tracker,
 * type, receive and transmit values of each record.
 */
namespace Garteno.DataSchema.Torso {

	public class DSDBM_CURRENT_CONTROL_STATUS_ENTRIES : Garteno.DataSchema.DataSchemaItem<DSDBM_CURRENT_CONTROL_STATUS_ENTRIESRow> {
	
		public readonly Types.IdbField DSDBM_1115_SELCALL_ID;
		public readonly Types.IdbField DSDBM_1115_VALUE_TRACKER;
		public readonly Types.IdbField DSDBM_1115_TYPE;
		public readonly Types.IdbField DSDBM_1115_RX;
		public readonly Types.IdbField DSDBM_1115_TX;

		public DSDBM_CURRENT_CONTROL_STATUS_ENTRIES(Types.IdbPartition partition) : base(1115, partition) {
			
			DSDBM_1115_SELCALL_ID = GetField("SelcallID");
			DSDBM_1115_VALUE_TRACKER = GetField("ValueTracker");
			DSDBM_1115_TYPE = GetField("Type");
			DSDBM_1115_RX = GetField("Rx");
			DSDBM_1115_TX = GetField("Tx");
		}
	
	}
	
}
