/*
 * Exposes one record of the table as typed properties. Each property forwards a read or write for
 * this RecordNumber to the matching field handle on Parent, with no caching, so every access sees
 * the current stored value.
 */
using System;
using Garteno.DataSchema;

namespace Garteno.DataSchema.Torso {

public class DSDBM_BCD_EVENT_TABLERow : Row<DSDBM_BCD_EVENT_TABLE> {

	/// <summary>
	/// The stored integer is cast to the enum without a range check, so a value with no named
	/// member is still returned. Setting casts back to Int32, so a member whose value is 2 stores
	/// 2.
	/// </summary>
	public uiprio_bcdIndexType_t DSDBM_BCD_INDEX_TYPE { get { return (uiprio_bcdIndexType_t) Parent.DSDBM_BCD_INDEX_TYPE.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_BCD_INDEX_TYPE.set_ValueLongUnsafe(RecordNumber, (Int32)value);} }
	public Int32 DSDBM_BCD_RECORD_NUMBER { get { return Parent.DSDBM_BCD_RECORD_NUMBER.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_BCD_RECORD_NUMBER.set_ValueLongUnsafe(RecordNumber, value);} }
	public Int32 DSDBM_BCD_INDEX { get { return Parent.DSDBM_BCD_INDEX.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_BCD_INDEX.set_ValueLongUnsafe(RecordNumber, value);} }
	public String DSDBM_BCD_ZONE { get { return Parent.DSDBM_BCD_ZONE.get_ValueStringUnsafe(RecordNumber); } set { Parent.DSDBM_BCD_ZONE.set_ValueStringUnsafe(RecordNumber, value);} }
	public String DSDBM_BCD_CHANNEL { get { return Parent.DSDBM_BCD_CHANNEL.get_ValueStringUnsafe(RecordNumber); } set { Parent.DSDBM_BCD_CHANNEL.set_ValueStringUnsafe(RecordNumber, value);} }
	public String DSDBM_BCD_STATUS { get { return Parent.DSDBM_BCD_STATUS.get_ValueStringUnsafe(RecordNumber); } set { Parent.DSDBM_BCD_STATUS.set_ValueStringUnsafe(RecordNumber, value);} }
  }
}
