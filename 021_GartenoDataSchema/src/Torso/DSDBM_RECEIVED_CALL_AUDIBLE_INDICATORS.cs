/*
 * Binds table 1118 in the given partition to six cadence field handles, each fetched once by
 * schema name in the constructor. DSDBM_RECEIVED_CALL_AUDIBLE_INDICATORSRow reads and writes them
 * as strings at its record number, one per kind of received call.
 */
namespace Garteno.DataSchema.Torso {

	public class DSDBM_RECEIVED_CALL_AUDIBLE_INDICATORS : Garteno.DataSchema.DataSchemaItem<DSDBM_RECEIVED_CALL_AUDIBLE_INDICATORSRow> {
	
		public readonly Types.IdbField DSDBM_SELCALL_INDIV_CALL_RX_CADENCE_1;
		public readonly Types.IdbField DSDBM_SELCALL_INDIV_CALL_RX_CADENCE_2;
		public readonly Types.IdbField DSDBM_SELCALL_GROUP_CALL_RX_CADENCE;
		public readonly Types.IdbField DSDBM_T99ALL_CALL_RX_CADENCE;
		public readonly Types.IdbField DSDBM_SELCALL_PRIORITY_CALL_RX_CADENCE;
		public readonly Types.IdbField DSDBM_SELCALL_EMERGENCY_CALL_RX_CADENCE;

		public DSDBM_RECEIVED_CALL_AUDIBLE_INDICATORS(Types.IdbPartition partition) : base(1118, partition) {
			
			// Individual calls get two cadence fields, one for the first beep and one for the
			// second, while group, all, priority and emergency calls get one each.
			DSDBM_SELCALL_INDIV_CALL_RX_CADENCE_1 = GetField("SelcallIndivCallRxCadence1");
			DSDBM_SELCALL_INDIV_CALL_RX_CADENCE_2 = GetField("SelcallIndivCallRxCadence2");
			DSDBM_SELCALL_GROUP_CALL_RX_CADENCE = GetField("SelcallGroupCallRxCadence");
			DSDBM_T99ALL_CALL_RX_CADENCE = GetField("T99AllCallRxCadence");
			DSDBM_SELCALL_PRIORITY_CALL_RX_CADENCE = GetField("SelcallPriorityCallRxCadence");
			DSDBM_SELCALL_EMERGENCY_CALL_RX_CADENCE = GetField("SelcallEmergencyCallRxCadence");
		}
	
	}
	
}
