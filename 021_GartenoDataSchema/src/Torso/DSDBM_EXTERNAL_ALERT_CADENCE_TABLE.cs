/*
 * Binds the six alert cadence columns of its table once at construction, giving the row class
 * field handles indexed by record number.
 */
using Types;

namespace Garteno.DataSchema.Torso {
public class DSDBM_EXTERNAL_ALERT_CADENCE_TABLE : DataSchemaItem<DSDBM_EXTERNAL_ALERT_CADENCE_TABLERow> {

	public readonly IdbField  DSDBM_EXTERNAL_ALERT_ID;
	public readonly IdbField  DSDBM_EXTERNAL_ALERT_PRIORITY;
	public readonly IdbField  DSDBM_EXTERNAL_ALERT_ON_TIME_MS;
	public readonly IdbField  DSDBM_EXTERNAL_ALERT_OFF_TIME_MS;
	public readonly IdbField  DSDBM_EXTERNAL_ALERT_REPEAT_COUNT;
	public readonly IdbField  DSDBM_EXTERNAL_ALERT_PAUSE_TIME_MS;

	/// <summary>
	/// Each string passed to GetField repeats its member name, so renaming a member here leaves the
	/// lookup unchanged. The 71 passed to the base is distinct from the 70 and 72 used by the other
	/// tables.
	/// </summary>
	public DSDBM_EXTERNAL_ALERT_CADENCE_TABLE(IdbPartition partition) : base (71, partition) {
		DSDBM_EXTERNAL_ALERT_ID = GetField ("DSDBM_EXTERNAL_ALERT_ID");
		DSDBM_EXTERNAL_ALERT_PRIORITY = GetField ("DSDBM_EXTERNAL_ALERT_PRIORITY");
		DSDBM_EXTERNAL_ALERT_ON_TIME_MS = GetField ("DSDBM_EXTERNAL_ALERT_ON_TIME_MS");
		DSDBM_EXTERNAL_ALERT_OFF_TIME_MS = GetField ("DSDBM_EXTERNAL_ALERT_OFF_TIME_MS");
		DSDBM_EXTERNAL_ALERT_REPEAT_COUNT = GetField ("DSDBM_EXTERNAL_ALERT_REPEAT_COUNT");
		DSDBM_EXTERNAL_ALERT_PAUSE_TIME_MS = GetField ("DSDBM_EXTERNAL_ALERT_PAUSE_TIME_MS");
  }
}
}
