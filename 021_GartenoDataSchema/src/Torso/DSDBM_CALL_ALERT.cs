/*
 * Looks up four fields of schema item 51 in the given partition by name, once in the constructor,
 * and keeps each field handle in a read-only member.
 */
using ComVectorLib1;
using Types;


namespace Garteno.DataSchema.Torso {
	public class DSDBM_CALL_ALERT : DataSchemaItem<DSDBM_CALL_ALERTRow> {
		public readonly IdbField DSDBM_CALL_ALERT_INTERNAL_ALERT_TYPE;
		public readonly IdbField DSDBM_CALL_ALERT_INTERNAL_ALERT_DURATION;
		public readonly IdbField DSDBM_CALL_ALERT_EXTERNAL_ALERT1_PRIORITY;
		public readonly IdbField DSDBM_CALL_ALERT_EXTERNAL_ALERT2_PRIORITY;
		public DSDBM_CALL_ALERT(IdbPartition partition) : base(51, partition) {
			// The two internal-alert members use shorter lookup names, while the two external
			// priorities are looked up under their own member names.
			DSDBM_CALL_ALERT_INTERNAL_ALERT_TYPE=GetField("CallAlertType"); // no extra code
			DSDBM_CALL_ALERT_INTERNAL_ALERT_DURATION=GetField("CallAlertInternalDuration"); // no extra code
			DSDBM_CALL_ALERT_EXTERNAL_ALERT1_PRIORITY=GetField("DSDBM_CALL_ALERT_EXTERNAL_ALERT1_PRIORITY"); // no extra code
			DSDBM_CALL_ALERT_EXTERNAL_ALERT2_PRIORITY=GetField("DSDBM_CALL_ALERT_EXTERNAL_ALERT2_PRIORITY"); // no extra code
		}
	}
}
