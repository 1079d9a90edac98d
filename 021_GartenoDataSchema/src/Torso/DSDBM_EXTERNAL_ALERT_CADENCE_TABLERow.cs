/*
 * Maps one alert cadence record onto typed properties. The identifier and priority are enum-typed
 * and the timing and repeat values are plain Int32, with every access forwarded to the parent
 * table's field for this RecordNumber.
 */
using System;
using Garteno.DataSchema;

namespace Garteno.DataSchema.Torso {

public class DSDBM_EXTERNAL_ALERT_CADENCE_TABLERow : Row<DSDBM_EXTERNAL_ALERT_CADENCE_TABLE> {

	/// <summary>
	/// Both enum properties round-trip through Int32 casts, so a stored 5 reads back as enum value
	/// 5 whether or not a member is named for it.
	/// </summary>
	public uiexdb_externalAlertId_t DSDBM_EXTERNAL_ALERT_ID { get { return (uiexdb_externalAlertId_t) Parent.DSDBM_EXTERNAL_ALERT_ID.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_EXTERNAL_ALERT_ID.set_ValueLongUnsafe(RecordNumber, (Int32)value);} }
	public uiexdb_externalAlertPriority_t DSDBM_EXTERNAL_ALERT_PRIORITY { get { return (uiexdb_externalAlertPriority_t) Parent.DSDBM_EXTERNAL_ALERT_PRIORITY.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_EXTERNAL_ALERT_PRIORITY.set_ValueLongUnsafe(RecordNumber, (Int32)value);} }
	/// <summary>
	/// The on, off and pause times are passed through as raw integers with no conversion.
	/// </summary>
	public Int32 DSDBM_EXTERNAL_ALERT_ON_TIME_MS { get { return Parent.DSDBM_EXTERNAL_ALERT_ON_TIME_MS.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_EXTERNAL_ALERT_ON_TIME_MS.set_ValueLongUnsafe(RecordNumber, value);} }
	public Int32 DSDBM_EXTERNAL_ALERT_OFF_TIME_MS { get { return Parent.DSDBM_EXTERNAL_ALERT_OFF_TIME_MS.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_EXTERNAL_ALERT_OFF_TIME_MS.set_ValueLongUnsafe(RecordNumber, value);} }
	public Int32 DSDBM_EXTERNAL_ALERT_REPEAT_COUNT { get { return Parent.DSDBM_EXTERNAL_ALERT_REPEAT_COUNT.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_EXTERNAL_ALERT_REPEAT_COUNT.set_ValueLongUnsafe(RecordNumber, value);} }
	public Int32 DSDBM_EXTERNAL_ALERT_PAUSE_TIME_MS { get { return Parent.DSDBM_EXTERNAL_ALERT_PAUSE_TIME_MS.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_EXTERNAL_ALERT_PAUSE_TIME_MS.set_ValueLongUnsafe(RecordNumber, value);} }
  }
}
