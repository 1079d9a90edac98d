/*
 * Presents one tone setup record as eight Int32 properties. Each getter and setter goes straight
 * to the parent table's field handle for this RecordNumber, so values are read and written in
 * place rather than held in the row.
 */
using System;
using Garteno.DataSchema;

namespace Garteno.DataSchema.Torso {

public class DSDBM_DTMF_PATCH_TONE_SETUPRow : Row<DSDBM_DTMF_PATCH_TONE_SETUP> {

	/// <summary>
	/// No unit conversion or bounds check happens here: the stored integer comes back unchanged,
	/// and any Int32 assigned, including zero or a negative value, is handed to the field setter as
	/// is.
	/// </summary>
	public Int32 DSDBM_DTMF_PATCH_STANDARD_TONE_PERIOD { get { return Parent.DSDBM_DTMF_PATCH_STANDARD_TONE_PERIOD.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_DTMF_PATCH_STANDARD_TONE_PERIOD.set_ValueLongUnsafe(RecordNumber, value);} }
	public Int32 DSDBM_DTMF_PATCH_SPECIAL_TONE_PERIOD { get { return Parent.DSDBM_DTMF_PATCH_SPECIAL_TONE_PERIOD.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_DTMF_PATCH_SPECIAL_TONE_PERIOD.set_ValueLongUnsafe(RecordNumber, value);} }
	public Int32 DSDBM_DTMF_PATCH_INTERTONE_GAP_PERIOD { get { return Parent.DSDBM_DTMF_PATCH_INTERTONE_GAP_PERIOD.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_DTMF_PATCH_INTERTONE_GAP_PERIOD.set_ValueLongUnsafe(RecordNumber, value);} }
	public Int32 DSDBM_DTMF_PATCH_LEAD_IN_DELAY { get { return Parent.DSDBM_DTMF_PATCH_LEAD_IN_DELAY.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_DTMF_PATCH_LEAD_IN_DELAY.set_ValueLongUnsafe(RecordNumber, value);} }
	/// <summary>
	/// The multiplier is stored as a plain integer next to the periods, and nothing in this row
	/// combines it with a period.
	/// </summary>
	public Int32 DSDBM_DTMF_PATCH_FIRST_TONE_PERIOD_MULTIPLIER { get { return Parent.DSDBM_DTMF_PATCH_FIRST_TONE_PERIOD_MULTIPLIER.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_DTMF_PATCH_FIRST_TONE_PERIOD_MULTIPLIER.set_ValueLongUnsafe(RecordNumber, value);} }
	public Int32 DSDBM_DTMF_PATCH_LEAD_OUT_DELAY { get { return Parent.DSDBM_DTMF_PATCH_LEAD_OUT_DELAY.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_DTMF_PATCH_LEAD_OUT_DELAY.set_ValueLongUnsafe(RecordNumber, value);} }
	public Int32 DSDBM_DTMF_PATCH_INTERTONE_TX_HOLD_TIME { get { return Parent.DSDBM_DTMF_PATCH_INTERTONE_TX_HOLD_TIME.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_DTMF_PATCH_INTERTONE_TX_HOLD_TIME.set_ValueLongUnsafe(RecordNumber, value);} }
	public Int32 DSDBM_DTMFPATCH_TONES_NETWORK_ID { get { return Parent.DSDBM_DTMFPATCH_TONES_NETWORK_ID.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_DTMFPATCH_TONES_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value);} }
  }
}
