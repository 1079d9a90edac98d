/*
 * Gives a typed view of one record of network timing and count parameters. Each of the 41
 * properties is a plain int that forwards get and set to the identically named field handle on
 * Parent, indexed by the inherited RecordNumber. No value is cached, converted or range-checked,
 * so each read goes to storage and each write stores exactly what the caller passes. The
 * properties do not depend on each other and can be read or written in any order.
 */
namespace Garteno.DataSchema.Torso
{
	/// <summary>
	/// Each accessor reaches its field handle on Parent by member name with no cast, so the static
	/// type of Parent exposes one handle per property under the same name. A new property only
	/// compiles if such a handle exists.
	/// </summary>
	public class DSDBM_MPT_NETWORK_PARAMSRow:
		Row<DSDBM_MPT_NETWORK_PARAMS>
	{
		/// <summary>
		/// NZ1 and NZ2 are independent fields: a write to one goes only to its own handle and
		/// leaves the other as it was.
		/// </summary>
		public int DSDBM_MPT_NZ1
		{
			get { return this.Parent.DSDBM_MPT_NZ1.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_NZ1.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_NZ2
		{
			get { return this.Parent.DSDBM_MPT_NZ2.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_NZ2.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_TS
		{
			get { return this.Parent.DSDBM_MPT_TS.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_TS.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		/// <summary>
		/// From here on, the _CONTINUOUS and _TIMESHARED properties come in pairs, each backed by
		/// its own field. This class never picks one of a pair for the caller, so code that needs
		/// the value for one mode has to read that member itself.
		/// </summary>
		public int DSDBM_MPT_NC1_CONTINUOUS
		{
			get { return this.Parent.DSDBM_MPT_NC1_CONTINUOUS.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_NC1_CONTINUOUS.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_NC1_TIMESHARED
		{
			get { return this.Parent.DSDBM_MPT_NC1_TIMESHARED.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_NC1_TIMESHARED.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_NC2_CONTINUOUS
		{
			get { return this.Parent.DSDBM_MPT_NC2_CONTINUOUS.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_NC2_CONTINUOUS.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_NC2_TIMESHARED
		{
			get { return this.Parent.DSDBM_MPT_NC2_TIMESHARED.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_NC2_TIMESHARED.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_NV_CONTINUOUS
		{
			get { return this.Parent.DSDBM_MPT_NV_CONTINUOUS.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_NV_CONTINUOUS.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_NV_TIMESHARED
		{
			get { return this.Parent.DSDBM_MPT_NV_TIMESHARED.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_NV_TIMESHARED.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		/// <summary>
		/// NX1 and NX2 keep the same continuous and timeshared split, which makes four independent
		/// fields in all.
		/// </summary>
		public int DSDBM_MPT_NX1_CONTINUOUS
		{
			get { return this.Parent.DSDBM_MPT_NX1_CONTINUOUS.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_NX1_CONTINUOUS.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_NX1_TIMESHARED
		{
			get { return this.Parent.DSDBM_MPT_NX1_TIMESHARED.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_NX1_TIMESHARED.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_NX2_CONTINUOUS
		{
			get { return this.Parent.DSDBM_MPT_NX2_CONTINUOUS.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_NX2_CONTINUOUS.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_NX2_TIMESHARED
		{
			get { return this.Parent.DSDBM_MPT_NX2_TIMESHARED.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_NX2_TIMESHARED.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		/// <summary>
		/// NW and the N-prefixed properties after it have no paired variants; each is a single
		/// stored int.
		/// </summary>
		public int DSDBM_MPT_NW
		{
			get { return this.Parent.DSDBM_MPT_NW.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_NW.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_ND1
		{
			get { return this.Parent.DSDBM_MPT_ND1.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_ND1.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_ND2
		{
			get { return this.Parent.DSDBM_MPT_ND2.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_ND2.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_NE
		{
			get { return this.Parent.DSDBM_MPT_NE.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_NE.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_NR
		{
			get { return this.Parent.DSDBM_MPT_NR.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_NR.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		/// <summary>
		/// Each T-prefixed property from here to TH is a raw stored int. No unit conversion happens
		/// in this class, so callers get back exactly the number that was written.
		/// </summary>
		public int DSDBM_MPT_TC
		{
			get { return this.Parent.DSDBM_MPT_TC.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_TC.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_TD
		{
			get { return this.Parent.DSDBM_MPT_TD.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_TD.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_TJ
		{
			get { return this.Parent.DSDBM_MPT_TJ.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_TJ.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_TN
		{
			get { return this.Parent.DSDBM_MPT_TN.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_TN.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_TT
		{
			get { return this.Parent.DSDBM_MPT_TT.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_TT.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_TA
		{
			get { return this.Parent.DSDBM_MPT_TA.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_TA.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_TB
		{
			get { return this.Parent.DSDBM_MPT_TB.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_TB.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_TP
		{
			get { return this.Parent.DSDBM_MPT_TP.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_TP.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_TW
		{
			get { return this.Parent.DSDBM_MPT_TW.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_TW.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		/// <summary>
		/// TL is its own field, separate from TL_MINS and TL_SECS further down. Setting either of
		/// those does not update TL, and none of the three is computed from another here.
		/// </summary>
		public int DSDBM_MPT_TL
		{
			get { return this.Parent.DSDBM_MPT_TL.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_TL.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_TH
		{
			get { return this.Parent.DSDBM_MPT_TH.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_TH.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_NS
		{
			get { return this.Parent.DSDBM_MPT_NS.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_NS.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		/// <summary>
		/// LM1 to LM4 are four independent fields. No shared array or index ties them together, so
		/// each one is read or written only through its own property.
		/// </summary>
		public int DSDBM_MPT_LM1
		{
			get { return this.Parent.DSDBM_MPT_LM1.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_LM1.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_LM2
		{
			get { return this.Parent.DSDBM_MPT_LM2.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_LM2.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_LM3
		{
			get { return this.Parent.DSDBM_MPT_LM3.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_LM3.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_LM4
		{
			get { return this.Parent.DSDBM_MPT_LM4.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_LM4.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		/// <summary>
		/// The value is stored as given, and nothing in this row checks it against the identifier
		/// of any network record.
		/// </summary>
		public int DSDBM_MPT_NETWORK_PARAMS_NETWORK_ID
		{
			get { return this.Parent.DSDBM_MPT_NETWORK_PARAMS_NETWORK_ID.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_NETWORK_PARAMS_NETWORK_ID.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		/// <summary>
		/// The L0 and L2 thresholds are separate fields, and no ordering between them is enforced
		/// here, so a row can hold an L0 value above its L2 value.
		/// </summary>
		public int DSDBM_MPT_L0_THRESHOLD
		{
			get { return this.Parent.DSDBM_MPT_L0_THRESHOLD.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_L0_THRESHOLD.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_L2_THRESHOLD
		{
			get { return this.Parent.DSDBM_MPT_L2_THRESHOLD.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_L2_THRESHOLD.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_DMR_TF
		{
			get { return this.Parent.DSDBM_MPT_DMR_TF.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_DMR_TF.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		/// <summary>
		/// This is a plain int like the rest, with no bounds check, so zero or negative values are
		/// stored and returned unchanged.
		/// </summary>
		public int DSDBM_MPT_TX_TIMER_POST_TIMEOUT_WARNING_INTERVAL
		{
			get { return this.Parent.DSDBM_MPT_TX_TIMER_POST_TIMEOUT_WARNING_INTERVAL.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_TX_TIMER_POST_TIMEOUT_WARNING_INTERVAL.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		/// <summary>
		/// TL_MINS and TL_SECS are separate fields, and nothing here normalises them. Writing 90 to
		/// TL_SECS stores 90, not 1 minute 30 seconds, and TL_MINS keeps its old value.
		/// </summary>
		public int DSDBM_MPT_TL_MINS
		{
			get { return this.Parent.DSDBM_MPT_TL_MINS.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_TL_MINS.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_TL_SECS
		{
			get { return this.Parent.DSDBM_MPT_TL_SECS.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_TL_SECS.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
	}
}
