using XpaCore;
using System;

using ComVectorLib1;
using Types;

namespace Garteno.DataSchema.Torso
{
	//---------------------------------- DSDBM_SELCALL Table---------------------------------//

	public class DSDBM_SELCALLRow : Row<DSDBM_SELCALL>
	{
		// the getter/setter properties below simply get and set the appropriate values
		// in the database for the corresponding column name
		// This provides a semantic interface into the database.

		public Int32 DSDBM_SELCALL_SIG_SYSTEM_ID
		{
			get
			{
				return Parent.DSDBM_SELCALL_SIG_SYSTEM_ID.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_SIG_SYSTEM_ID.set_ValueLongUnsafe(RecordNumber, value);
			}
		}

		/// <summary>
		/// Format and burst columns come back as VLong number lists rather than single values; the
		/// getter returns whatever list the field hands back for this record.
		/// </summary>
		public VLong DSDBM_SELCALL_TX_FORMAT
		{
			get
			{
				return Parent.DSDBM_SELCALL_TX_FORMAT.get_ValueNumListUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_TX_FORMAT.set_ValueNumListUnsafe(RecordNumber, value);
			}
		}

		public VLong DSDBM_SELCALL_RX_FORMAT
		{
			get
			{
				return Parent.DSDBM_SELCALL_RX_FORMAT.get_ValueNumListUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_RX_FORMAT.set_ValueNumListUnsafe(RecordNumber, value);
			}
		}

		public VLong DSDBM_SELCALL_RX_SEQ_ONE
		{
			get
			{
				return Parent.DSDBM_SELCALL_RX_SEQ_ONE.get_ValueNumListUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_RX_SEQ_ONE.set_ValueNumListUnsafe(RecordNumber, value);
			}
		}

		public VLong DSDBM_SELCALL_RX_SEQ_TWO
		{
			get
			{
				return Parent.DSDBM_SELCALL_RX_SEQ_TWO.get_ValueNumListUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_RX_SEQ_TWO.set_ValueNumListUnsafe(RecordNumber, value);
			}
		}

		/// <summary>
		/// Enable flags are stored as Int32 and cast to dsdbm_enable_t on read, so any stored
		/// number outside the enum's members still converts without error.
		/// </summary>
		public dsdbm_enable_t DSDBM_SELCALL_SUBSEQ_ENABLED
		{
			get
			{
				return (dsdbm_enable_t)Parent.DSDBM_SELCALL_SUBSEQ_ENABLED.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				// The setter writes the enum's underlying Int32, so the stored value depends on
				// the numeric values of dsdbm_enable_t's members.
				Parent.DSDBM_SELCALL_SUBSEQ_ENABLED.set_ValueLongUnsafe(RecordNumber, (Int32)value);
			}
		}

		public VLong DSDBM_SELCALL_RMRBURST
		{
			get
			{
				return Parent.DSDBM_SELCALL_RMRBURST.get_ValueNumListUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_RMRBURST.set_ValueNumListUnsafe(RecordNumber, value);
			}
		}

		public dsdbm_enable_t DSDBM_SELCALL_THIRD_TONE_RESET
		{
			get
			{
				return (dsdbm_enable_t)Parent.DSDBM_SELCALL_THIRD_TONE_RESET.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_THIRD_TONE_RESET.set_ValueLongUnsafe(RecordNumber, (Int32)value);
			}
		}

		public dsdbm_enable_t DSDBM_SELCALL_CTONE_RESET
		{
			get
			{
				return (dsdbm_enable_t)Parent.DSDBM_SELCALL_CTONE_RESET.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_CTONE_RESET.set_ValueLongUnsafe(RecordNumber, (Int32)value);
			}
		}

		public dsdbm_enable_t DSDBM_SELCALL_INVALID_CALL_RESET
		{
			get
			{
				return (dsdbm_enable_t)Parent.DSDBM_SELCALL_INVALID_CALL_RESET.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_INVALID_CALL_RESET.set_ValueLongUnsafe(RecordNumber, (Int32)value);
			}
		}

		public dsdbm_enable_t DSDBM_SELCALL_RPT_BURST_SUPPRESS_ON_BUSY
		{
			get
			{
				return (dsdbm_enable_t)Parent.DSDBM_SELCALL_RPT_BURST_SUPPRESS_ON_BUSY.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_RPT_BURST_SUPPRESS_ON_BUSY.set_ValueLongUnsafe(RecordNumber, (Int32)value);
			}
		}

		public dsdbm_enable_t DSDBM_SELCALL_ALERT_DIG_OUT_CONTROL_STATUS_CALLS
		{
			get
			{
				return (dsdbm_enable_t)Parent.DSDBM_SELCALL_ALERT_DIG_OUT_CONTROL_STATUS_CALLS.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_ALERT_DIG_OUT_CONTROL_STATUS_CALLS.set_ValueLongUnsafe(RecordNumber, (Int32)value);
			}
		}

		/// <summary>
		/// The delay is a raw Int32 column value; no unit or range is applied by this accessor.
		/// </summary>
		public Int32 DSDBM_SELCALL_DIG_OUT_CONTROL_STATUS_CALL_DELAY
		{
			get
			{
				return Parent.DSDBM_SELCALL_DIG_OUT_CONTROL_STATUS_CALL_DELAY.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_DIG_OUT_CONTROL_STATUS_CALL_DELAY.set_ValueLongUnsafe(RecordNumber, value);
			}
		}

		public dsdbm_enable_t DSDBM_SELCALL_ACTIVATE_MONITOR_ON_TX_FIXED_FORMAT_CALL
		{
			get
			{
				return (dsdbm_enable_t)Parent.DSDBM_SELCALL_ACTIVATE_MONITOR_ON_TX_FIXED_FORMAT_CALL.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_ACTIVATE_MONITOR_ON_TX_FIXED_FORMAT_CALL.set_ValueLongUnsafe(RecordNumber, (Int32)value);
			}
		}

		/// <summary>
		/// Pointer columns hold a plain Int32 and nothing here checks that it refers to an existing
		/// record elsewhere.
		/// </summary>
		public Int32 DSDBM_SELCALL_PRESET_CALL_POINTER
		{
			get
			{
				return Parent.DSDBM_SELCALL_PRESET_CALL_POINTER.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_PRESET_CALL_POINTER.set_ValueLongUnsafe(RecordNumber, value);
			}
		}

		public dsdbm_enable_t DSDBM_SELCALL_UPDATE_STATUS_ON_CALL_SETUP
		{
			get
			{
				return (dsdbm_enable_t)Parent.DSDBM_SELCALL_UPDATE_STATUS_ON_CALL_SETUP.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_UPDATE_STATUS_ON_CALL_SETUP.set_ValueLongUnsafe(RecordNumber, (Int32)value);
			}
		}

		public dsdbm_enable_t DSDBM_SELCALL_USE_STATUS_LABELS
		{
			get
			{
				return (dsdbm_enable_t)Parent.DSDBM_SELCALL_USE_STATUS_LABELS.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_USE_STATUS_LABELS.set_ValueLongUnsafe(RecordNumber, (Int32)value);
			}
		}

		public dsdbm_enable_t DSDBM_SELCALL_SHOW_ALL_STATUSES
		{
			get
			{
				return (dsdbm_enable_t)Parent.DSDBM_SELCALL_SHOW_ALL_STATUSES.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_SHOW_ALL_STATUSES.set_ValueLongUnsafe(RecordNumber, (Int32)value);
			}
		}

		public dsdbm_enable_t DSDBM_SELCALL_CALL_DIALLING_ENABLED
		{
			get
			{
				return (dsdbm_enable_t)Parent.DSDBM_SELCALL_CALL_DIALLING_ENABLED.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_CALL_DIALLING_ENABLED.set_ValueLongUnsafe(RecordNumber, (Int32)value);
			}
		}

		public dsdbm_enable_t DSDBM_SELCALL_GROUP_CALL_DIALLING_ENABLED
		{
			get
			{
				return (dsdbm_enable_t)Parent.DSDBM_SELCALL_GROUP_CALL_DIALLING_ENABLED.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_GROUP_CALL_DIALLING_ENABLED.set_ValueLongUnsafe(RecordNumber, (Int32)value);
			}
		}

		public Int32 DSDBM_SELCALL_DIAL_SEQUENCE_POINTER
		{
			get
			{
				return Parent.DSDBM_SELCALL_DIAL_SEQUENCE_POINTER.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_DIAL_SEQUENCE_POINTER.set_ValueLongUnsafe(RecordNumber, value);
			}
		}

		public dsdbm_enable_t DSDBM_SELCALL_TX_CALL_CLEARDOWN_SEQ_ON_END_CALL
		{
			get
			{
				return (dsdbm_enable_t)Parent.DSDBM_SELCALL_TX_CALL_CLEARDOWN_SEQ_ON_END_CALL.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_TX_CALL_CLEARDOWN_SEQ_ON_END_CALL.set_ValueLongUnsafe(RecordNumber, (Int32)value);
			}
		}

		/// <summary>
		/// This is a separate column from DSDBM_SELCALL_SIG_SYSTEM_ID; writing one does not change
		/// the other.
		/// </summary>
		public Int32 DSDBM_SIGNAL_SYSTEM_ID
		{
			get
			{
				return Parent.DSDBM_SIGNAL_SYSTEM_ID.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SIGNAL_SYSTEM_ID.set_ValueLongUnsafe(RecordNumber, value);
			}
		}

		/// <summary>
		/// The derived string columns sit beside the VLong columns of similar names, but no code
		/// here keeps the two in step, so setting one leaves the other as it was.
		/// </summary>
		public String DSDBM_DERIVED_TX_FORMAT
		{
			get
			{
				return Parent.DSDBM_DERIVED_TX_FORMAT.get_ValueStringUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_DERIVED_TX_FORMAT.set_ValueStringUnsafe(RecordNumber, value);
			}
		}

		public String DSDBM_DERIVED_RX_FORMAT
		{
			get
			{
				return Parent.DSDBM_DERIVED_RX_FORMAT.get_ValueStringUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_DERIVED_RX_FORMAT.set_ValueStringUnsafe(RecordNumber, value);
			}
		}

		public String DSDBM_DERIVED_RX_DECODE_1
		{
			get
			{
				return Parent.DSDBM_DERIVED_RX_DECODE_1.get_ValueStringUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_DERIVED_RX_DECODE_1.set_ValueStringUnsafe(RecordNumber, value);
			}
		}

		public String DSDBM_DERIVED_RX_DECODE_2
		{
			get
			{
				return Parent.DSDBM_DERIVED_RX_DECODE_2.get_ValueStringUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_DERIVED_RX_DECODE_2.set_ValueStringUnsafe(RecordNumber, value);
			}
		}

		public String DSDBM_DERIVED_RMRBURST
		{
			get
			{
				return Parent.DSDBM_DERIVED_RMRBURST.get_ValueStringUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_DERIVED_RMRBURST.set_ValueStringUnsafe(RecordNumber, value);
			}
		}

		/// <summary>
		/// The dialling burst columns are stored as strings, not number lists, unlike the format
		/// and burst columns above.
		/// </summary>
		public String DSDBM_SELCALL_DIALLING_REPEATER_BURST
		{
			get
			{
				return Parent.DSDBM_SELCALL_DIALLING_REPEATER_BURST.get_ValueStringUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_DIALLING_REPEATER_BURST.set_ValueStringUnsafe(RecordNumber, value);
			}
		}

		public String DSDBM_SELCALL_DIALLING_CALLER_ID_BURST
		{
			get
			{
				return Parent.DSDBM_SELCALL_DIALLING_CALLER_ID_BURST.get_ValueStringUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_DIALLING_CALLER_ID_BURST.set_ValueStringUnsafe(RecordNumber, value);
			}
		}

		public String DSDBM_SELCALL_DIALLING_TX_CALL_BURST
		{
			get
			{
				return Parent.DSDBM_SELCALL_DIALLING_TX_CALL_BURST.get_ValueStringUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_DIALLING_TX_CALL_BURST.set_ValueStringUnsafe(RecordNumber, value);
			}
		}

		public String DSDBM_SELCALL_DIALLING_STATUS_BURST
		{
			get
			{
				return Parent.DSDBM_SELCALL_DIALLING_STATUS_BURST.get_ValueStringUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_DIALLING_STATUS_BURST.set_ValueStringUnsafe(RecordNumber, value);
			}
		}
	}

	//---------------------------------- DSDBM_SELCALL_FIXED_FORMAT_BURSTS Table---------------------------------//

	public class DSDBM_SELCALL_FIXED_FORMAT_BURSTS : DataSchemaItem<DSDBM_SELCALL_FIXED_FORMAT_BURSTSRow>
	{

		public readonly IdbField DSDBM_SELCALL_FIXED_FORMAT_SIG_SYSTEM_ID;
		/// <summary>
		/// Each field handle here stays bound to one column for the table's lifetime, so rows read
		/// and write through these shared handles rather than holding their own.
		/// </summary>
		public readonly IdbField DSDBM_SELCALL_FIXED_FORMAT_BURST_TYPE;
		public readonly IdbField DSDBM_SELCALL_FIXED_FORMAT_BURST_SEQUENCE;
		public readonly IdbField DSDBM_UGBURST_SEQ;
		public readonly IdbField DSDBM_SELCALL_FIXED_FORMAT_BURST_ID;

		/// <summary>
		/// Table number 30 goes to the base constructor along with the partition, and the field
		/// lookups below depend on it, so it must stay in step with the column names used here.
		/// </summary>
		public DSDBM_SELCALL_FIXED_FORMAT_BURSTS(IdbPartition partition)
			: base(30, partition)
		{
			// The strings passed to GetField are the column names as stored, not the C# member
			// names, so renaming a member is harmless but changing a string rebinds or breaks the
			// field.
			DSDBM_SELCALL_FIXED_FORMAT_SIG_SYSTEM_ID = GetField("FixedFormatSigSystemID");
			DSDBM_SELCALL_FIXED_FORMAT_BURST_TYPE = GetField("FixedFormatBurstType");
			DSDBM_SELCALL_FIXED_FORMAT_BURST_SEQUENCE = GetField("FixedFormatBurstSeq");
			DSDBM_UGBURST_SEQ = GetField("UGBurstSeq");
			// This lookup uses the full constant-style name rather than a short name like its
			// neighbours; it must still match the stored column text exactly.
			DSDBM_SELCALL_FIXED_FORMAT_BURST_ID = GetField("DSDBM_SELCALL_FIXED_FORMAT_BURST_ID");
		}
	}

	/// <summary>
	/// Every accessor works on whichever record RecordNumber currently points at, so moving the row
	/// to another record changes what all these properties read and write.
	/// </summary>
	public class DSDBM_SELCALL_FIXED_FORMAT_BURSTSRow : Row<DSDBM_SELCALL_FIXED_FORMAT_BURSTS>
	{
		public int DSDBM_SELCALL_FIXED_FORMAT_SIG_SYSTEM_ID
		{
			get
			{
				return Parent.DSDBM_SELCALL_FIXED_FORMAT_SIG_SYSTEM_ID.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_FIXED_FORMAT_SIG_SYSTEM_ID.set_ValueLongUnsafe(RecordNumber, value);
			}
		}

		/// <summary>
		/// The cast to the enum is unchecked, so a stored number with no matching member still
		/// comes back as that number under the enum type instead of failing.
		/// </summary>
		public cpcvsl_fixedFormatBurstType_t DSDBM_SELCALL_FIXED_FORMAT_BURST_TYPE
		{
			get
			{
				return (cpcvsl_fixedFormatBurstType_t)Parent.DSDBM_SELCALL_FIXED_FORMAT_BURST_TYPE.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				// The enum is written as its underlying int, so renumbering the enum's members
				// changes what existing stored records mean.
				Parent.DSDBM_SELCALL_FIXED_FORMAT_BURST_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
		}

		public VLong DSDBM_SELCALL_FIXED_FORMAT_BURST_SEQUENCE
		{
			get
			{
				return Parent.DSDBM_SELCALL_FIXED_FORMAT_BURST_SEQUENCE.get_ValueNumListUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_FIXED_FORMAT_BURST_SEQUENCE.set_ValueNumListUnsafe(RecordNumber, value);
			}
		}

		public string DSDBM_UGBURST_SEQ
		{
			get
			{
				return Parent.DSDBM_UGBURST_SEQ.get_ValueStringUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_UGBURST_SEQ.set_ValueStringUnsafe(RecordNumber, value);
			}
		}

		public int DSDBM_SELCALL_FIXED_FORMAT_BURST_ID
		{
			get
			{
				return Parent.DSDBM_SELCALL_FIXED_FORMAT_BURST_ID.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_FIXED_FORMAT_BURST_ID.set_ValueLongUnsafe(RecordNumber, value);
			}
		}
	}

	//---------------------------------- DSDBM_SELCALL_TONE_SETUP Table---------------------------------//

	public class DSDBM_SELCALL_TONE_SETUP : DataSchemaItem<DSDBM_SELCALL_TONE_SETUPRow>
	{

		public readonly IdbField DSDBM_SELCALL_TONE_SIG_SYSTEM_ID;
		public readonly IdbField DSDBM_SELCALL_TONE_REPEAT_TONE;
		public readonly IdbField DSDBM_SELCALL_TONE_GROUP_TONE;
		public readonly IdbField DSDBM_SELCALL_TONE_GROUP_FORMAT;
		public readonly IdbField DSDBM_SELCALL_TONE_PERIOD;
		public readonly IdbField DSDBM_SELCALL_TONE_GAP_PERIOD;
		public readonly IdbField DSDBM_SELCALL_TONE_LEAD_IN_DELAY;
		public readonly IdbField DSDBM_SELCALL_TONE_FIRST_TONE_PERIOD_MULTIPLIER;
		public readonly IdbField DSDBM_SELCALL_TONE_LEAD_OUT_DELAY;
		public readonly IdbField DSDBM_SELCALL_TONE_REPEATER_ACCESS_TONE_DURATION;
		public readonly IdbField DSDBM_SELCALL_TONE_SET_POINTER;

		/// <summary>
		/// Table number 31 goes to the base constructor with the partition; the column names below
		/// belong to that table.
		/// </summary>
		public DSDBM_SELCALL_TONE_SETUP(IdbPartition partition)
			: base(31, partition)
		{
			// The stored column names differ from the member names, as in "TonePeriod" for
			// DSDBM_SELCALL_TONE_PERIOD, so the mapping lives only in these strings.
			DSDBM_SELCALL_TONE_SIG_SYSTEM_ID = GetField("SelcallToneSignalSystemId");
			DSDBM_SELCALL_TONE_REPEAT_TONE = GetField("RepeatTone");
			DSDBM_SELCALL_TONE_GROUP_TONE = GetField("GroupTone");
			DSDBM_SELCALL_TONE_GROUP_FORMAT = GetField("GroupFormat");
			DSDBM_SELCALL_TONE_PERIOD = GetField("TonePeriod");
			DSDBM_SELCALL_TONE_GAP_PERIOD = GetField("GapPeriod");
			DSDBM_SELCALL_TONE_LEAD_IN_DELAY = GetField("LeadInDelay");
			DSDBM_SELCALL_TONE_FIRST_TONE_PERIOD_MULTIPLIER = GetField("FirstTonePeriodMultiplier");
			DSDBM_SELCALL_TONE_LEAD_OUT_DELAY = GetField("LeadOutDelay");
			DSDBM_SELCALL_TONE_REPEATER_ACCESS_TONE_DURATION = GetField("RepeaterAccessToneDuration");
			DSDBM_SELCALL_TONE_SET_POINTER = GetField("ToneSetPointer");
		}
	}

	public class DSDBM_SELCALL_TONE_SETUPRow : Row<DSDBM_SELCALL_TONE_SETUP>
	{
		public int DSDBM_SELCALL_TONE_SIG_SYSTEM_ID
		{
			get
			{
				return Parent.DSDBM_SELCALL_TONE_SIG_SYSTEM_ID.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_TONE_SIG_SYSTEM_ID.set_ValueLongUnsafe(RecordNumber, value);
			}
		}

		public ioslcl_selcallTone_t DSDBM_SELCALL_TONE_REPEAT_TONE
		{
			get
			{
				return (ioslcl_selcallTone_t)Parent.DSDBM_SELCALL_TONE_REPEAT_TONE.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_TONE_REPEAT_TONE.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
		}

		public ioslcl_selcallTone_t DSDBM_SELCALL_TONE_GROUP_TONE
		{
			get
			{
				return (ioslcl_selcallTone_t)Parent.DSDBM_SELCALL_TONE_GROUP_TONE.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_TONE_GROUP_TONE.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
		}

		public cpcvsl_groupFormat_t DSDBM_SELCALL_TONE_GROUP_FORMAT
		{
			get
			{
				return (cpcvsl_groupFormat_t)Parent.DSDBM_SELCALL_TONE_GROUP_FORMAT.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_TONE_GROUP_FORMAT.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
		}

		/// <summary>
		/// The tone period is stored as a plain number and cast to its enum on read, with no range
		/// check, so out-of-range stored values pass through.
		/// </summary>
		public dsdbm_selcallTonePeriod_t DSDBM_SELCALL_TONE_PERIOD
		{
			get
			{
				return (dsdbm_selcallTonePeriod_t)Parent.DSDBM_SELCALL_TONE_PERIOD.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_TONE_PERIOD.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
		}

		/// <summary>
		/// The gap, lead-in, multiplier, lead-out and duration values are raw Int32 column values
		/// with no unit conversion or bounds applied here.
		/// </summary>
		public int DSDBM_SELCALL_TONE_GAP_PERIOD
		{
			get
			{
				return Parent.DSDBM_SELCALL_TONE_GAP_PERIOD.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_TONE_GAP_PERIOD.set_ValueLongUnsafe(RecordNumber, value);
			}
		}

		public int DSDBM_SELCALL_TONE_LEAD_IN_DELAY
		{
			get
			{
				return Parent.DSDBM_SELCALL_TONE_LEAD_IN_DELAY.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_TONE_LEAD_IN_DELAY.set_ValueLongUnsafe(RecordNumber, value);
			}
		}

		public int DSDBM_SELCALL_TONE_FIRST_TONE_PERIOD_MULTIPLIER
		{
			get
			{
				return Parent.DSDBM_SELCALL_TONE_FIRST_TONE_PERIOD_MULTIPLIER.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_TONE_FIRST_TONE_PERIOD_MULTIPLIER.set_ValueLongUnsafe(RecordNumber, value);
			}
		}

		public int DSDBM_SELCALL_TONE_LEAD_OUT_DELAY
		{
			get
			{
				return Parent.DSDBM_SELCALL_TONE_LEAD_OUT_DELAY.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_TONE_LEAD_OUT_DELAY.set_ValueLongUnsafe(RecordNumber, value);
			}
		}

		public int DSDBM_SELCALL_TONE_REPEATER_ACCESS_TONE_DURATION
		{
			get
			{
				return Parent.DSDBM_SELCALL_TONE_REPEATER_ACCESS_TONE_DURATION.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_TONE_REPEATER_ACCESS_TONE_DURATION.set_ValueLongUnsafe(RecordNumber, value);
			}
		}

		public int DSDBM_SELCALL_TONE_SET_POINTER
		{
			get
			{
				return Parent.DSDBM_SELCALL_TONE_SET_POINTER.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_TONE_SET_POINTER.set_ValueLongUnsafe(RecordNumber, value);
			}
		}
	}

	//---------------------------------- DSDBM_SELCALL_CONTROL_STATUS Table---------------------------------//

	public class DSDBM_SELCALL_CONTROL_STATUS : DataSchemaItem<DSDBM_SELCALL_CONTROL_STATUSRow>
	{
		public readonly IdbField DSDBM_SELCALL_CTRL_STATUS_SIG_SYSTEM_ID;
		public readonly IdbField DSDBM_SELCALL_CTRL_STATUS_VALUE;
		public readonly IdbField DSDBM_SELCALL_CTRL_STATUS_TYPE;
		public readonly IdbField DSDBM_SELCALL_CTRL_STATUS_RX;
		public readonly IdbField DSDBM_SELCALL_CTRL_STATUS_TX;
		public readonly IdbField DSDBM_32_VALUE_TRACKER;

		/// <summary>
		/// Table number 32 goes to the base constructor with the partition, matching the 32 in the
		/// DSDBM_32_VALUE_TRACKER member name.
		/// </summary>
		public DSDBM_SELCALL_CONTROL_STATUS(IdbPartition partition)
			: base(32, partition)
		{
			// These short column names such as "Value" and "Type" are resolved within table 32
			// only, so they need not be unique across tables.
			DSDBM_SELCALL_CTRL_STATUS_SIG_SYSTEM_ID = GetField("SignalSystemId");
			DSDBM_SELCALL_CTRL_STATUS_VALUE = GetField("Value");
			DSDBM_SELCALL_CTRL_STATUS_TYPE = GetField("Type");
			DSDBM_SELCALL_CTRL_STATUS_RX = GetField("Rx");
			DSDBM_SELCALL_CTRL_STATUS_TX = GetField("Tx");
			DSDBM_32_VALUE_TRACKER = GetField("ValueTracker");
		}
	}

	public class DSDBM_SELCALL_CONTROL_STATUSRow : Row<DSDBM_SELCALL_CONTROL_STATUS>
	{
		public int DSDBM_SELCALL_CTRL_STATUS_SIG_SYSTEM_ID
		{
			get
			{
				return Parent.DSDBM_SELCALL_CTRL_STATUS_SIG_SYSTEM_ID.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_CTRL_STATUS_SIG_SYSTEM_ID.set_ValueLongUnsafe(RecordNumber, value);
			}
		}

		public int DSDBM_SELCALL_CTRL_STATUS_VALUE
		{
			get
			{
				return Parent.DSDBM_SELCALL_CTRL_STATUS_VALUE.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_CTRL_STATUS_VALUE.set_ValueLongUnsafe(RecordNumber, value);
			}
		}

		/// <summary>
		/// The control type is read back by casting the stored Int32 to rdclcm_controlType_t with
		/// no check that the value is a defined member.
		/// </summary>
		public rdclcm_controlType_t DSDBM_SELCALL_CTRL_STATUS_TYPE
		{
			get
			{
				return (rdclcm_controlType_t)Parent.DSDBM_SELCALL_CTRL_STATUS_TYPE.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_CTRL_STATUS_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
		}

		/// <summary>
		/// Rx and Tx are stored as separate enable columns, so a status can be set for receive,
		/// transmit, both or neither independently.
		/// </summary>
		public dsdbm_enable_t DSDBM_SELCALL_CTRL_STATUS_RX
		{
			get
			{
				return (dsdbm_enable_t)Parent.DSDBM_SELCALL_CTRL_STATUS_RX.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_CTRL_STATUS_RX.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
		}

		public dsdbm_enable_t DSDBM_SELCALL_CTRL_STATUS_TX
		{
			get
			{
				return (dsdbm_enable_t)Parent.DSDBM_SELCALL_CTRL_STATUS_TX.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_SELCALL_CTRL_STATUS_TX.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
		}

		public int DSDBM_32_VALUE_TRACKER
		{
			get
			{
				return Parent.DSDBM_32_VALUE_TRACKER.get_ValueLongUnsafe(RecordNumber);
			}
			set
			{
				Parent.DSDBM_32_VALUE_TRACKER.set_ValueLongUnsafe(RecordNumber, value);
			}
		}
	}
}
