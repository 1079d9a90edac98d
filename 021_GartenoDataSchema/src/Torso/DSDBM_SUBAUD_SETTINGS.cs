//---------------------------------------------------------------------------
using System;
using Types;
namespace Garteno.DataSchema.Torso
{
	/// <summary>
	/// Schema item for the sub-audible signalling settings; it passes 36 and the partition to
	/// DataSchemaItem and then binds eleven column handles by name.
	/// </summary>
	public class DSDBM_SUBAUD_SETTINGS : DataSchemaItem<DSDBM_SUBAUD_SETTINGSRow>
	{
		/// <summary>
		/// Readonly handles assigned once in the constructor and shared by every
		/// DSDBM_SUBAUD_SETTINGSRow that uses this instance as Parent.
		/// </summary>
		public readonly IdbField DSDBM_SUBAUD_VALIDATE_WHEN_CALL_RECEIVED;
		public readonly IdbField DSDBM_SUBAUD_FILTER_ENABLED;
		public readonly IdbField DSDBM_SUBAUD_DCS_TX_POLARITY;
		public readonly IdbField DSDBM_SUBAUD_DCS_RX_POLARITY;
		public readonly IdbField DSDBM_SUBAUD_CTCSS_RTB_PHASE_SHIFT;
		public readonly IdbField DSDBM_SUBAUD_CTCSS_LEAD_OUT_DELAY;
		public readonly IdbField DSDBM_SUBAUD_DCS_LEAD_OUT_DELAY;
		public readonly IdbField DSDBM_SUBAUD_CTCSS_RTB_DURATION;
		public readonly IdbField DSDBM_SUBAUD_DCS_STOP_TONE_DURATION;
		public readonly IdbField DSDBM_SUBAUD_INVALID_CONFIRMATION_DELAY;
		public readonly IdbField DSDBM_SUBAUD_SIGNALLING_NETWORK_ID;
		/// <summary>
		/// Must assign every handle, because the row properties use them directly. Apart from the
		/// last one, each key is a short column name that differs from the field identifier.
		/// </summary>
		public DSDBM_SUBAUD_SETTINGS(IdbPartition partition) : base(36, partition)
		{
			DSDBM_SUBAUD_VALIDATE_WHEN_CALL_RECEIVED = GetField("SubaudValidate");
			DSDBM_SUBAUD_FILTER_ENABLED = GetField("SubaudFilter");
			DSDBM_SUBAUD_DCS_TX_POLARITY = GetField("DCSTxPolarity");
			DSDBM_SUBAUD_DCS_RX_POLARITY = GetField("DCSRxPolarity");
			DSDBM_SUBAUD_CTCSS_RTB_PHASE_SHIFT = GetField("RTBPhaseShift");
			DSDBM_SUBAUD_CTCSS_LEAD_OUT_DELAY = GetField("CTCSSLeadOutDelay");
			DSDBM_SUBAUD_DCS_LEAD_OUT_DELAY = GetField("DCSLeadOutDelay");
			// The C# name says RTB duration, but the store key is "ReverseToneBurstDuration"; the
			// string is what counts.
			DSDBM_SUBAUD_CTCSS_RTB_DURATION = GetField("ReverseToneBurstDuration");
			DSDBM_SUBAUD_DCS_STOP_TONE_DURATION = GetField("DCSStopToneDuration");
			DSDBM_SUBAUD_INVALID_CONFIRMATION_DELAY = GetField("SubaudInvalidConfDelay");
			// The only key in this table that is spelled exactly like its field identifier.
			DSDBM_SUBAUD_SIGNALLING_NETWORK_ID = GetField("DSDBM_SUBAUD_SIGNALLING_NETWORK_ID");
		}
	}

	/// <summary>
	/// Typed view of one sub-audible settings record, chosen by RecordNumber; nothing is cached, so
	/// each access goes through the parent's handles.
	/// </summary>
	public class DSDBM_SUBAUD_SETTINGSRow : Row<DSDBM_SUBAUD_SETTINGS>
	{
		/// <summary>
		/// Stored as an integer and cast to dsdbm_enable_t; a stored number outside the enum's
		/// members still casts without error.
		/// </summary>
		public dsdbm_enable_t DSDBM_SUBAUD_VALIDATE_WHEN_CALL_RECEIVED
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_SUBAUD_VALIDATE_WHEN_CALL_RECEIVED.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SUBAUD_VALIDATE_WHEN_CALL_RECEIVED.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public cpcvsa_subAudibleFilterEnable_t DSDBM_SUBAUD_FILTER_ENABLED
		{
			get { return (cpcvsa_subAudibleFilterEnable_t)Parent.DSDBM_SUBAUD_FILTER_ENABLED.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SUBAUD_FILTER_ENABLED.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		/// <summary>
		/// The TX and RX polarity columns share cpcvsa_subAudiblePolarity_t but are stored
		/// separately, so a receive setting can differ from the transmit one.
		/// </summary>
		public cpcvsa_subAudiblePolarity_t DSDBM_SUBAUD_DCS_TX_POLARITY
		{
			get { return (cpcvsa_subAudiblePolarity_t)Parent.DSDBM_SUBAUD_DCS_TX_POLARITY.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SUBAUD_DCS_TX_POLARITY.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public cpcvsa_subAudiblePolarity_t DSDBM_SUBAUD_DCS_RX_POLARITY
		{
			get { return (cpcvsa_subAudiblePolarity_t)Parent.DSDBM_SUBAUD_DCS_RX_POLARITY.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SUBAUD_DCS_RX_POLARITY.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		/// <summary>
		/// The phase shift is held in its own enum type and converted to and from the stored
		/// integer.
		/// </summary>
		public cpcvsa_subAudibleRTBPhase_t DSDBM_SUBAUD_CTCSS_RTB_PHASE_SHIFT
		{
			get { return (cpcvsa_subAudibleRTBPhase_t)Parent.DSDBM_SUBAUD_CTCSS_RTB_PHASE_SHIFT.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SUBAUD_CTCSS_RTB_PHASE_SHIFT.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		/// <summary>
		/// The delay and duration properties below are plain Int32 values passed straight through;
		/// this property applies no unit conversion or range check.
		/// </summary>
		public Int32 DSDBM_SUBAUD_CTCSS_LEAD_OUT_DELAY
		{
			get { return Parent.DSDBM_SUBAUD_CTCSS_LEAD_OUT_DELAY.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SUBAUD_CTCSS_LEAD_OUT_DELAY.set_ValueLongUnsafe(RecordNumber, value); }
		}
		public Int32 DSDBM_SUBAUD_DCS_LEAD_OUT_DELAY
		{
			get { return Parent.DSDBM_SUBAUD_DCS_LEAD_OUT_DELAY.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SUBAUD_DCS_LEAD_OUT_DELAY.set_ValueLongUnsafe(RecordNumber, value); }
		}
		public Int32 DSDBM_SUBAUD_CTCSS_RTB_DURATION
		{
			get { return Parent.DSDBM_SUBAUD_CTCSS_RTB_DURATION.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SUBAUD_CTCSS_RTB_DURATION.set_ValueLongUnsafe(RecordNumber, value); }
		}
		public Int32 DSDBM_SUBAUD_DCS_STOP_TONE_DURATION
		{
			get { return Parent.DSDBM_SUBAUD_DCS_STOP_TONE_DURATION.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SUBAUD_DCS_STOP_TONE_DURATION.set_ValueLongUnsafe(RecordNumber, value); }
		}
		public Int32 DSDBM_SUBAUD_INVALID_CONFIRMATION_DELAY
		{
			get { return Parent.DSDBM_SUBAUD_INVALID_CONFIRMATION_DELAY.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SUBAUD_INVALID_CONFIRMATION_DELAY.set_ValueLongUnsafe(RecordNumber, value); }
		}
		/// <summary>
		/// Plain Int32 identifier read from and written to its column for this record.
		/// </summary>
		public Int32 DSDBM_SUBAUD_SIGNALLING_NETWORK_ID
		{
			get { return Parent.DSDBM_SUBAUD_SIGNALLING_NETWORK_ID.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SUBAUD_SIGNALLING_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value); }
		}
	}
}
//---------------------------------------------------------------------------
