/*
 * Gives typed access to records of several DTMF network tables. Each DataSchemaItem subclass looks
 * up its fields by stored name once, in its constructor, and keeps the handles in readonly fields.
 * The matching Row subclass turns each property get or set into a call on one of those handles,
 * keyed by the row's RecordNumber. A row keeps no values of its own, so reads and writes always go
 * through Parent. Enum properties are stored as their Int32 number, sequences travel as VLong
 * number lists, and UI text and labels use the string accessors.
 */
using System;
using Types;
namespace Garteno.DataSchema.Torso
{
	/// <summary>
	/// Row over a tone setup item. All eight properties are Int32 passthroughs to Parent's field of
	/// the same name, read and written at this row's RecordNumber.
	/// </summary>
	public class DSDBM_DTMF_NETWORK_TONE_SETUPRow : Row<DSDBM_DTMF_NETWORK_TONE_SETUP>
	{
		public Int32 DSDBM_DTMF_NETWORK_STANDARD_TONE_PERIOD
		{
			// The value comes from Parent's field on every access, and nothing is cached in the
			// row, so a read returns whatever is stored for this RecordNumber at that moment.
			get { return Parent.DSDBM_DTMF_NETWORK_STANDARD_TONE_PERIOD.get_ValueLongUnsafe (RecordNumber); }
			// Writes straight into Parent's field for this RecordNumber; the row has no separate
			// save step.
			set { Parent.DSDBM_DTMF_NETWORK_STANDARD_TONE_PERIOD.set_ValueLongUnsafe (RecordNumber, value); }
		}
		
		public Int32 DSDBM_DTMF_NETWORK_SPECIAL_TONE_PERIOD
		{
			get { return Parent.DSDBM_DTMF_NETWORK_SPECIAL_TONE_PERIOD.get_ValueLongUnsafe (RecordNumber); }
			set { Parent.DSDBM_DTMF_NETWORK_SPECIAL_TONE_PERIOD.set_ValueLongUnsafe (RecordNumber, value); }
		}
		
		public Int32 DSDBM_DTMF_NETWORK_INTERTONE_GAP_PERIOD
		{
			get { return Parent.DSDBM_DTMF_NETWORK_INTERTONE_GAP_PERIOD.get_ValueLongUnsafe (RecordNumber); }
			set { Parent.DSDBM_DTMF_NETWORK_INTERTONE_GAP_PERIOD.set_ValueLongUnsafe (RecordNumber, value); }
		}
		
		public Int32 DSDBM_DTMF_NETWORK_LEAD_IN_DELAY
		{
			get { return Parent.DSDBM_DTMF_NETWORK_LEAD_IN_DELAY.get_ValueLongUnsafe (RecordNumber); }
			set { Parent.DSDBM_DTMF_NETWORK_LEAD_IN_DELAY.set_ValueLongUnsafe (RecordNumber, value); }
		}
		
		public Int32 DSDBM_DTMF_NETWORK_FIRST_TONE_PERIOD_MULTIPLIER
		{
			get { return Parent.DSDBM_DTMF_NETWORK_FIRST_TONE_PERIOD_MULTIPLIER.get_ValueLongUnsafe (RecordNumber); }
			set { Parent.DSDBM_DTMF_NETWORK_FIRST_TONE_PERIOD_MULTIPLIER.set_ValueLongUnsafe (RecordNumber, value); }
		}
		
		public Int32 DSDBM_DTMF_NETWORK_LEAD_OUT_DELAY
		{
			get { return Parent.DSDBM_DTMF_NETWORK_LEAD_OUT_DELAY.get_ValueLongUnsafe (RecordNumber); }
			set { Parent.DSDBM_DTMF_NETWORK_LEAD_OUT_DELAY.set_ValueLongUnsafe (RecordNumber, value); }
		}
		
		public Int32 DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME
		{
			get { return Parent.DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME.get_ValueLongUnsafe (RecordNumber); }
			set { Parent.DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME.set_ValueLongUnsafe (RecordNumber, value); }
		}
		
		public Int32 DSDBM_DTMF_TONE_NETWORK_ID
		{
			get { return Parent.DSDBM_DTMF_TONE_NETWORK_ID.get_ValueLongUnsafe (RecordNumber); }
			set { Parent.DSDBM_DTMF_TONE_NETWORK_ID.set_ValueLongUnsafe (RecordNumber, value); }
		}
		
	}
	public class DSDBM_DTMF_NETWORK : DataSchemaItem<DSDBM_DTMF_NETWORKRow>
	{
		/// <summary>
		/// These handles are shared by every row of this item. Because they are readonly, the
		/// constructor assigns them once and they cannot be replaced later.
		/// </summary>
		public readonly IdbField DSDBM_DTMF_NETWORK_SIG_SYSTEM_ID;
		public readonly IdbField DSDBM_DTMF_NETWORK_INVALID_CALL_RESET;
		public readonly IdbField DSDBM_DTMF_NETWORK_TONE_SETUP_POINTER;
		public readonly IdbField DSDBM_DTMF_PRESET_CALL_POINTER;
		public readonly IdbField DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED;
		public readonly IdbField DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE;
		public readonly IdbField DSDBM_DTMF_NETWORK_MAX_DIALLING_LENGTH;
		/// <summary>
		/// The base constructor runs first, and only then are the fields looked up. The lookup key
		/// is the string, not the C# member name: the first three members are found under short
		/// names, so for example the tone setup pointer is fetched as "DTMFNetworkToneSetupRecord".
		/// Renaming a member therefore does not change which stored field it reads.
		/// </summary>
		public DSDBM_DTMF_NETWORK(IdbPartition partition) : base(64, partition)
		{
			DSDBM_DTMF_NETWORK_SIG_SYSTEM_ID = GetField("DTMFNetworkSigSystemID"); 
			DSDBM_DTMF_NETWORK_INVALID_CALL_RESET = GetField("DTMFNetworkInvalidCallReset"); 
			DSDBM_DTMF_NETWORK_TONE_SETUP_POINTER = GetField("DTMFNetworkToneSetupRecord"); 
			DSDBM_DTMF_PRESET_CALL_POINTER = GetField("DSDBM_DTMF_PRESET_CALL_POINTER"); 
			DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED = GetField("DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED"); 
			DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE = GetField("DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE"); 
			DSDBM_DTMF_NETWORK_MAX_DIALLING_LENGTH = GetField("DSDBM_DTMF_NETWORK_MAX_DIALLING_LENGTH"); 
		}
	}
	/// <summary>
	/// Typed row over DSDBM_DTMF_NETWORK. It maps one-to-one onto the seven looked-up fields, and
	/// three of them are exposed as enums instead of Int32.
	/// </summary>
	public class DSDBM_DTMF_NETWORKRow : Row<DSDBM_DTMF_NETWORK>
	{
		public Int32 DSDBM_DTMF_NETWORK_SIG_SYSTEM_ID
		{
			get { return Parent.DSDBM_DTMF_NETWORK_SIG_SYSTEM_ID.get_ValueLongUnsafe (RecordNumber); }
			set { Parent.DSDBM_DTMF_NETWORK_SIG_SYSTEM_ID.set_ValueLongUnsafe (RecordNumber, value); }
		}
		
		public dsdbm_enable_t DSDBM_DTMF_NETWORK_INVALID_CALL_RESET
		{
			// C# does not check a cast from Int32 to dsdbm_enable_t. A stored number with no named
			// member comes back as that raw value instead of throwing.
			get { return (dsdbm_enable_t)Parent.DSDBM_DTMF_NETWORK_INVALID_CALL_RESET.get_ValueLongUnsafe (RecordNumber); }
			// Stores the enum's numeric value, so reading it back through the getter's cast gives
			// the same member.
			set { Parent.DSDBM_DTMF_NETWORK_INVALID_CALL_RESET.set_ValueLongUnsafe (RecordNumber, (Int32)value); }
		}
		
		public Int32 DSDBM_DTMF_NETWORK_TONE_SETUP_POINTER
		{
			// Holds the "DTMFNetworkToneSetupRecord" value as a plain Int32. Nothing here checks
			// it against any tone setup row.
			get { return Parent.DSDBM_DTMF_NETWORK_TONE_SETUP_POINTER.get_ValueLongUnsafe (RecordNumber); }
			set { Parent.DSDBM_DTMF_NETWORK_TONE_SETUP_POINTER.set_ValueLongUnsafe (RecordNumber, value); }
		}
		
		public Int32 DSDBM_DTMF_PRESET_CALL_POINTER
		{
			get { return Parent.DSDBM_DTMF_PRESET_CALL_POINTER.get_ValueLongUnsafe (RecordNumber); }
			set { Parent.DSDBM_DTMF_PRESET_CALL_POINTER.set_ValueLongUnsafe (RecordNumber, value); }
		}
		
		public dsdbm_enable_t DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED.get_ValueLongUnsafe (RecordNumber); }
			set { Parent.DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED.set_ValueLongUnsafe (RecordNumber, (Int32)value); }
		}
		
		public pscvcr_diallingType_t DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE
		{
			// As with the enable flags, a stored number that pscvcr_diallingType_t does not list
			// comes back as an unnamed enum value.
			get { return (pscvcr_diallingType_t)Parent.DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE.get_ValueLongUnsafe (RecordNumber); }
			set { Parent.DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE.set_ValueLongUnsafe (RecordNumber, (Int32)value); }
		}
		
		public Int32 DSDBM_DTMF_NETWORK_MAX_DIALLING_LENGTH
		{
			get { return Parent.DSDBM_DTMF_NETWORK_MAX_DIALLING_LENGTH.get_ValueLongUnsafe (RecordNumber); }
			set { Parent.DSDBM_DTMF_NETWORK_MAX_DIALLING_LENGTH.set_ValueLongUnsafe (RecordNumber, value); }
		}
		
	}
	/// <summary>
	/// Item for transmit call sequences. Several fields are looked up under names unlike their
	/// member names; for example, DSDBM_DTMF_NETWORK_TX_CALL_SEQ_SEQUENCE_ID is fetched as
	/// "DTMFChannelPresetSeqType".
	/// </summary>
	public class DSDBM_DTMF_NETWORK_TX_CALL_SEQUENCES : DataSchemaItem<DSDBM_DTMF_NETWORK_TX_CALL_SEQUENCESRow>
	{
		public readonly IdbField DSDBM_DTMF_NETWORK_TX_CALL_SEQ_SIG_SYSTEM_ID;
		public readonly IdbField DSDBM_DTMF_NETWORK_TX_CALL_SEQ_SEQUENCE_ID;
		public readonly IdbField DSDBM_DTMF_NETWORK_TX_CALL_SEQ_SEQUENCE;
		/// <summary>
		/// Looked up as "SortOrder" and exposed on the row as a plain Int32. No ordering of rows is
		/// applied by this code.
		/// </summary>
		public readonly IdbField DSDBM_SORT_ORDER;
		public readonly IdbField DSDBM_DTMFCHANNEL_PRESET_SEQUENCE_UI;
		public readonly IdbField DSDBM_GLOBAL_PRESET_RECORD_REF;
		public DSDBM_DTMF_NETWORK_TX_CALL_SEQUENCES(IdbPartition partition) : base(65, partition)
		{
			DSDBM_DTMF_NETWORK_TX_CALL_SEQ_SIG_SYSTEM_ID = GetField("DTMFChannelPresetSeqSigSysID"); 
			DSDBM_DTMF_NETWORK_TX_CALL_SEQ_SEQUENCE_ID = GetField("DTMFChannelPresetSeqType"); 
			DSDBM_DTMF_NETWORK_TX_CALL_SEQ_SEQUENCE = GetField("DTMFChannelPresetSequence"); 
			DSDBM_SORT_ORDER = GetField("SortOrder"); 
			DSDBM_DTMFCHANNEL_PRESET_SEQUENCE_UI = GetField("DTMFChannelPresetSequenceUI"); 
			DSDBM_GLOBAL_PRESET_RECORD_REF = GetField("GlobalPresetRecord"); 
		}
	}
	/// <summary>
	/// Row over DSDBM_DTMF_NETWORK_TX_CALL_SEQUENCES. It mixes three kinds of accessor: long for
	/// the IDs and sort order, number list for the sequence, and string for the UI text.
	/// </summary>
	public class DSDBM_DTMF_NETWORK_TX_CALL_SEQUENCESRow : Row<DSDBM_DTMF_NETWORK_TX_CALL_SEQUENCES>
	{
		public Int32 DSDBM_DTMF_NETWORK_TX_CALL_SEQ_SIG_SYSTEM_ID
		{
			get { return Parent.DSDBM_DTMF_NETWORK_TX_CALL_SEQ_SIG_SYSTEM_ID.get_ValueLongUnsafe (RecordNumber); }
			set { Parent.DSDBM_DTMF_NETWORK_TX_CALL_SEQ_SIG_SYSTEM_ID.set_ValueLongUnsafe (RecordNumber, value); }
		}
		
		public Int32 DSDBM_DTMF_NETWORK_TX_CALL_SEQ_SEQUENCE_ID
		{
			get { return Parent.DSDBM_DTMF_NETWORK_TX_CALL_SEQ_SEQUENCE_ID.get_ValueLongUnsafe (RecordNumber); }
			set { Parent.DSDBM_DTMF_NETWORK_TX_CALL_SEQ_SEQUENCE_ID.set_ValueLongUnsafe (RecordNumber, value); }
		}
		
		public ComVectorLib1.VLong DSDBM_DTMF_NETWORK_TX_CALL_SEQ_SEQUENCE
		{
			// Sequence contents go through the number-list accessors as a ComVectorLib1.VLong, not
			// through the long accessors the scalar columns use.
			get { return Parent.DSDBM_DTMF_NETWORK_TX_CALL_SEQ_SEQUENCE.get_ValueNumListUnsafe (RecordNumber); }
			set { Parent.DSDBM_DTMF_NETWORK_TX_CALL_SEQ_SEQUENCE.set_ValueNumListUnsafe (RecordNumber, value); }
		}
		
		public Int32 DSDBM_SORT_ORDER
		{
			get { return Parent.DSDBM_SORT_ORDER.get_ValueLongUnsafe (RecordNumber); }
			set { Parent.DSDBM_SORT_ORDER.set_ValueLongUnsafe (RecordNumber, value); }
		}
		
		public string DSDBM_DTMFCHANNEL_PRESET_SEQUENCE_UI
		{
			// The UI text is a separate string field. Setting it does not change the numeric
			// sequence field, and setting the sequence does not change it, so the two must be kept
			// in step by the caller.
			get { return Parent.DSDBM_DTMFCHANNEL_PRESET_SEQUENCE_UI.get_ValueStringUnsafe (RecordNumber); }
			set { Parent.DSDBM_DTMFCHANNEL_PRESET_SEQUENCE_UI.set_ValueStringUnsafe (RecordNumber, value); }
		}
		
		public Int32 DSDBM_GLOBAL_PRESET_RECORD_REF
		{
			// Stored as a bare Int32 under "GlobalPresetRecord". Nothing here checks that it
			// refers to an existing record.
			get { return Parent.DSDBM_GLOBAL_PRESET_RECORD_REF.get_ValueLongUnsafe (RecordNumber); }
			set { Parent.DSDBM_GLOBAL_PRESET_RECORD_REF.set_ValueLongUnsafe (RecordNumber, value); }
		}
		
	}
	public class DSDBM_DTMF_NETWORK_PRESET_SEQUENCES : DataSchemaItem<DSDBM_DTMF_NETWORK_PRESET_SEQUENCESRow>
	{
		public readonly IdbField DSDBM_DTMF_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID;
		public readonly IdbField DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQ_TYPE;
		public readonly IdbField DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE;
		public readonly IdbField DSDBM_DTMF_NETWORK_TX_CALL_LABEL_REF;
		public readonly IdbField DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI;
		public readonly IdbField DSDBM_DTMF_NETWORK_PRESET_CALL_LABEL;
		public readonly IdbField DSDBM_DTMF_NETWORK_CALL_ID;
		/// <summary>
		/// Resolves seven fields. The first three use short stored names such as
		/// "DTMFNetworkPresetSeqType", and the last four reuse their member names as the lookup
		/// key.
		/// </summary>
		public DSDBM_DTMF_NETWORK_PRESET_SEQUENCES(IdbPartition partition) : base(66, partition)
		{
			DSDBM_DTMF_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID = GetField("DTMFNetworkPresetSeqSigSysID"); 
			DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQ_TYPE = GetField("DTMFNetworkPresetSeqType"); 
			DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE = GetField("DTMFNetworkPresetSequence"); 
			DSDBM_DTMF_NETWORK_TX_CALL_LABEL_REF = GetField("DSDBM_DTMF_NETWORK_TX_CALL_LABEL_REF"); 
			DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI = GetField("DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI"); 
			DSDBM_DTMF_NETWORK_PRESET_CALL_LABEL = GetField("DSDBM_DTMF_NETWORK_PRESET_CALL_LABEL"); 
			DSDBM_DTMF_NETWORK_CALL_ID = GetField("DSDBM_DTMF_NETWORK_CALL_ID"); 
		}
		    
	}
	/// <summary>
	/// Row over DSDBM_DTMF_NETWORK_PRESET_SEQUENCES. It pairs a numeric sequence with its UI string
	/// and a label string, each in its own field.
	/// </summary>
	public class DSDBM_DTMF_NETWORK_PRESET_SEQUENCESRow : Row<DSDBM_DTMF_NETWORK_PRESET_SEQUENCES>
	{
		public Int32 DSDBM_DTMF_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID
		{
			get { return Parent.DSDBM_DTMF_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID.get_ValueLongUnsafe (RecordNumber); }
			set { Parent.DSDBM_DTMF_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID.set_ValueLongUnsafe (RecordNumber, value); }
		}
		
		public cpcvnw_callSequenceType_t DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQ_TYPE
		{
			// The stored Int32 is cast to cpcvnw_callSequenceType_t without any range check, so an
			// unlisted number passes through unchanged.
			get { return (cpcvnw_callSequenceType_t)Parent.DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQ_TYPE.get_ValueLongUnsafe (RecordNumber); }
			set { Parent.DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQ_TYPE.set_ValueLongUnsafe (RecordNumber, (Int32)value); }
		}
		
		public ComVectorLib1.VLong DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE
		{
			get { return Parent.DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE.get_ValueNumListUnsafe (RecordNumber); }
			set { Parent.DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE.set_ValueNumListUnsafe (RecordNumber, value); }
		}
		
		public Int32 DSDBM_DTMF_NETWORK_TX_CALL_LABEL_REF
		{
			get { return Parent.DSDBM_DTMF_NETWORK_TX_CALL_LABEL_REF.get_ValueLongUnsafe (RecordNumber); }
			set { Parent.DSDBM_DTMF_NETWORK_TX_CALL_LABEL_REF.set_ValueLongUnsafe (RecordNumber, value); }
		}
		
		public string DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI
		{
			get { return Parent.DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI.get_ValueStringUnsafe (RecordNumber); }
			set { Parent.DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI.set_ValueStringUnsafe (RecordNumber, value); }
		}
		
		/// <summary>
		/// The label is held as a string here, and DSDBM_DTMF_NETWORK_TX_CALL_LABEL_REF holds a
		/// separate Int32. Writing one leaves the other as it was.
		/// </summary>
		public string DSDBM_DTMF_NETWORK_PRESET_CALL_LABEL
		{
			get { return Parent.DSDBM_DTMF_NETWORK_PRESET_CALL_LABEL.get_ValueStringUnsafe (RecordNumber); }
			set { Parent.DSDBM_DTMF_NETWORK_PRESET_CALL_LABEL.set_ValueStringUnsafe (RecordNumber, value); }
		}
		
		public Int32 DSDBM_DTMF_NETWORK_CALL_ID
		{
			get { return Parent.DSDBM_DTMF_NETWORK_CALL_ID.get_ValueLongUnsafe (RecordNumber); }
			set { Parent.DSDBM_DTMF_NETWORK_CALL_ID.set_ValueLongUnsafe (RecordNumber, value); }
		}
		
	}
}
