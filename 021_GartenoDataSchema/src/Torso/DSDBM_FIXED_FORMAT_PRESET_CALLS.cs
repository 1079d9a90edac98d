using System;
using Garteno.DataSchema;
using Types;

namespace Garteno.DataSchema.Torso
{
	/// <summary>
	/// DataSchemaItem for the torso table DSDBM_FIXED_FORMAT_PRESET_CALLS, which has 16 fields:
	/// <para>DSDBM_CHANNEL_SEL_RPT_BURST_INDEX_POINTER:int (-2147483648 to 2147483647)</para>
	/// <para>DSDBM_CHANNEL_SEL_TXCALL_INDEX_POINTER:int (-2147483648 to 2147483647)</para>
	/// <para>DSDBM_CHANNEL_SEL_CALLER_ID_INDEX_POINTER:int (-2147483648 to 2147483647)</para>
	/// <para>DSDBM_CHANNEL_SEL_STATUS_INDEX_POINTER:int (-2147483648 to 2147483647)</para>
	/// <para>DSDBM_PRESET_CALL_LABEL_REF:int (-2147483648 to 2147483647)</para>
	/// <para>DSDBM_SELCALL_FIXED_FORMAT_SEQ_TYPE:cpcvnw_callSequenceType_t</para>
	/// <para>DSDBM_PRESET_CALL_LABEL:string</para>
	/// <para>DSDBM_GLOBAL_PRESET_RECORD_REF:int (-2147483648 to 2147483647)</para>
	/// <para>DSDBM_PRESET_CALL_CHANNEL_REF:int (-2147483648 to 2147483647)</para>
	/// <para>DSDBM_PRESET_CALL_ZONE_REF:int (-2147483648 to 2147483647)</para>
	/// <para>DSDBM_REPEATER_BURST_SEQ:string</para>
	/// <para>DSDBM_TXCALL_BURST_SEQ:string</para>
	/// <para>DSDBM_CALLER_IDBURST_SEQ:string</para>
	/// <para>DSDBM_STATUS_BURST_SEQ:string</para>
	/// <para>DSDBM_DTMFPRESET_CALL_SEQUENCE:int (-2147483648 to 2147483647)</para>
	/// <para>DSDBM_SELCALL_CHANNEL_CALL_ID:int (-2147483648 to 2147483647)</para>
	/// </summary>
	public class DSDBM_FIXED_FORMAT_PRESET_CALLS : DataSchemaItem<DSDBM_FIXED_FORMAT_PRESET_CALLSRow>
	{
		/// <summary>IDBPartition.CreateField("DSDBM_CHANNEL_SEL_RPT_BURST_INDEX_POINTER")</summary>
		public readonly IdbField DSDBM_CHANNEL_SEL_RPT_BURST_INDEX_POINTER;
		/// <summary>IDBPartition.CreateField("DSDBM_CHANNEL_SEL_TXCALL_INDEX_POINTER")</summary>
		public readonly IdbField DSDBM_CHANNEL_SEL_TXCALL_INDEX_POINTER;
		/// <summary>IDBPartition.CreateField("DSDBM_CHANNEL_SEL_CALLER_ID_INDEX_POINTER")</summary>
		public readonly IdbField DSDBM_CHANNEL_SEL_CALLER_ID_INDEX_POINTER;
		/// <summary>IDBPartition.CreateField("DSDBM_CHANNEL_SEL_STATUS_INDEX_POINTER")</summary>
		public readonly IdbField DSDBM_CHANNEL_SEL_STATUS_INDEX_POINTER;
		/// <summary>IDBPartition.CreateField("DSDBM_PRESET_CALL_LABEL_REF")</summary>
		public readonly IdbField DSDBM_PRESET_CALL_LABEL_REF;
		/// <summary>IDBPartition.CreateField("DSDBM_SELCALL_FIXED_FORMAT_SEQ_TYPE")</summary>
		public readonly IdbField DSDBM_SELCALL_FIXED_FORMAT_SEQ_TYPE;
		/// <summary>IDBPartition.CreateField("DSDBM_PRESET_CALL_LABEL")</summary>
		public readonly IdbField DSDBM_PRESET_CALL_LABEL;
		/// <summary>IDBPartition.CreateField("GlobalPresetRecord")</summary>
		public readonly IdbField DSDBM_GLOBAL_PRESET_RECORD_REF;
		/// <summary>IDBPartition.CreateField("DSDBM_PRESET_CALL_CHANNEL_REF")</summary>
		public readonly IdbField DSDBM_PRESET_CALL_CHANNEL_REF;
		/// <summary>IDBPartition.CreateField("DSDBM_PRESET_CALL_ZONE_REF")</summary>
		public readonly IdbField DSDBM_PRESET_CALL_ZONE_REF;
		/// <summary>IDBPartition.CreateField("RepeaterBurstSeq")</summary>
		public readonly IdbField DSDBM_REPEATER_BURST_SEQ;
		/// <summary>IDBPartition.CreateField("TXCallBurstSeq")</summary>
		public readonly IdbField DSDBM_TXCALL_BURST_SEQ;
		/// <summary>IDBPartition.CreateField("CallerIDBurstSeq")</summary>
		public readonly IdbField DSDBM_CALLER_IDBURST_SEQ;
		/// <summary>IDBPartition.CreateField("StatusBurstSeq")</summary>
		public readonly IdbField DSDBM_STATUS_BURST_SEQ;
		/// <summary>IDBPartition.CreateField("DSDBM_DTMFPRESET_CALL_SEQUENCE")</summary>
		public readonly IdbField DSDBM_DTMFPRESET_CALL_SEQUENCE;
		/// <summary>IDBPartition.CreateField("DSDBM_SELCALL_CHANNEL_CALL_ID")</summary>
		public readonly IdbField DSDBM_SELCALL_CHANNEL_CALL_ID;
		/// <summary>Constructor.</summary>
		public DSDBM_FIXED_FORMAT_PRESET_CALLS(IdbPartition partition)
                	: base (76, partition)
		{
		   // The four index pointer fields and the four burst sequence strings are bound by
		   // separate names, so nothing here ties a pointer to the burst string of the same kind.
		   DSDBM_CHANNEL_SEL_RPT_BURST_INDEX_POINTER = GetField(""+preamble+"DSDBM_CHANNEL_SEL_RPT_BURST_INDEX_POINTER"+postamble);
		   DSDBM_CHANNEL_SEL_TXCALL_INDEX_POINTER = GetField(""+preamble+"DSDBM_CHANNEL_SEL_TXCALL_INDEX_POINTER"+postamble);
		   DSDBM_CHANNEL_SEL_CALLER_ID_INDEX_POINTER = GetField(""+preamble+"DSDBM_CHANNEL_SEL_CALLER_ID_INDEX_POINTER"+postamble);
		   DSDBM_CHANNEL_SEL_STATUS_INDEX_POINTER = GetField(""+preamble+"DSDBM_CHANNEL_SEL_STATUS_INDEX_POINTER"+postamble);
		   // LABEL_REF and the label string below are stored separately; changing one does not
		   // update the other.
		   DSDBM_PRESET_CALL_LABEL_REF = GetField(""+preamble+"DSDBM_PRESET_CALL_LABEL_REF"+postamble);
		   // The sequence type is stored as an integer and cast to cpcvnw_callSequenceType_t, so
		   // saved numbers must keep their enum meaning.
		   DSDBM_SELCALL_FIXED_FORMAT_SEQ_TYPE = GetField(""+preamble+"DSDBM_SELCALL_FIXED_FORMAT_SEQ_TYPE"+postamble);
		   DSDBM_PRESET_CALL_LABEL = GetField(""+preamble+"DSDBM_PRESET_CALL_LABEL"+postamble);
		   // DSDBM_GLOBAL_PRESET_RECORD_REF maps to the field named GlobalPresetRecord, not its
		   // own property name.
		   DSDBM_GLOBAL_PRESET_RECORD_REF = GetField(""+preamble+"GlobalPresetRecord"+postamble);
		   // Channel and zone references are plain integers, and nothing in the shown code checks
		   // them against any other table.
		   DSDBM_PRESET_CALL_CHANNEL_REF = GetField(""+preamble+"DSDBM_PRESET_CALL_CHANNEL_REF"+postamble);
		   DSDBM_PRESET_CALL_ZONE_REF = GetField(""+preamble+"DSDBM_PRESET_CALL_ZONE_REF"+postamble);
		   // The four burst sequence fields use short field names (RepeaterBurstSeq,
		   // TXCallBurstSeq, CallerIDBurstSeq, StatusBurstSeq) that differ from the property
		   // names; keep both sides in step.
		   DSDBM_REPEATER_BURST_SEQ = GetField(""+preamble+"RepeaterBurstSeq"+postamble);
		   DSDBM_TXCALL_BURST_SEQ = GetField(""+preamble+"TXCallBurstSeq"+postamble);
		   DSDBM_CALLER_IDBURST_SEQ = GetField(""+preamble+"CallerIDBurstSeq"+postamble);
		   DSDBM_STATUS_BURST_SEQ = GetField(""+preamble+"StatusBurstSeq"+postamble);
		   // The DTMF sequence is stored as an integer, not as a string like the burst sequences
		   // above.
		   DSDBM_DTMFPRESET_CALL_SEQUENCE = GetField(""+preamble+"DSDBM_DTMFPRESET_CALL_SEQUENCE"+postamble);
		   DSDBM_SELCALL_CHANNEL_CALL_ID = GetField(""+preamble+"DSDBM_SELCALL_CHANNEL_CALL_ID"+postamble);
		}
	}

	/// <summary>
	/// A handle on a record with 16 fields.
	/// <seealso cref="DSDBM_FIXED_FORMAT_PRESET_CALLS"/>
	/// <para>"DSDBM_CHANNEL_SEL_RPT_BURST_INDEX_POINTER" : int (-2147483648 to 2147483647)</para>
	/// <para>"DSDBM_CHANNEL_SEL_TXCALL_INDEX_POINTER" : int (-2147483648 to 2147483647)</para>
	/// <para>"DSDBM_CHANNEL_SEL_CALLER_ID_INDEX_POINTER" : int (-2147483648 to 2147483647)</para>
	/// <para>"DSDBM_CHANNEL_SEL_STATUS_INDEX_POINTER" : int (-2147483648 to 2147483647)</para>
	/// <para>"DSDBM_PRESET_CALL_LABEL_REF" : int (-2147483648 to 2147483647)</para>
	/// <para>"DSDBM_SELCALL_FIXED_FORMAT_SEQ_TYPE" : cpcvnw_callSequenceType_t</para>
	/// <para>"DSDBM_PRESET_CALL_LABEL" : string</para>
	/// <para>"DSDBM_GLOBAL_PRESET_RECORD_REF" : int (-2147483648 to 2147483647)</para>
	/// <para>"DSDBM_PRESET_CALL_CHANNEL_REF" : int (-2147483648 to 2147483647)</para>
	/// <para>"DSDBM_PRESET_CALL_ZONE_REF" : int (-2147483648 to 2147483647)</para>
	/// <para>"DSDBM_REPEATER_BURST_SEQ" : string</para>
	/// <para>"DSDBM_TXCALL_BURST_SEQ" : string</para>
	/// <para>"DSDBM_CALLER_IDBURST_SEQ" : string</para>
	/// <para>"DSDBM_STATUS_BURST_SEQ" : string</para>
	/// <para>"DSDBM_DTMFPRESET_CALL_SEQUENCE" : int (-2147483648 to 2147483647)</para>
	/// <para>"DSDBM_SELCALL_CHANNEL_CALL_ID" : int (-2147483648 to 2147483647)</para>
	/// </summary>
	public class DSDBM_FIXED_FORMAT_PRESET_CALLSRow : Row<DSDBM_FIXED_FORMAT_PRESET_CALLS>
	{
		/// <summary>Ensure unsafe access is set. Type: int (-2147483648 to 2147483647)</summary>
		public int DSDBM_CHANNEL_SEL_RPT_BURST_INDEX_POINTER
		{
			// Index pointers are returned as stored, with no check that they fall inside any list.
			get { return Parent.DSDBM_CHANNEL_SEL_RPT_BURST_INDEX_POINTER.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_CHANNEL_SEL_RPT_BURST_INDEX_POINTER.set_ValueLongUnsafe(RecordNumber, value); }
		}
		
		/// <summary>Ensure unsafe access is set. Type: int (-2147483648 to 2147483647)</summary>
		public int DSDBM_CHANNEL_SEL_TXCALL_INDEX_POINTER
		{
			get { return Parent.DSDBM_CHANNEL_SEL_TXCALL_INDEX_POINTER.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_CHANNEL_SEL_TXCALL_INDEX_POINTER.set_ValueLongUnsafe(RecordNumber, value); }
		}
		
		/// <summary>Ensure unsafe access is set. Type: int (-2147483648 to 2147483647)</summary>
		public int DSDBM_CHANNEL_SEL_CALLER_ID_INDEX_POINTER
		{
			get { return Parent.DSDBM_CHANNEL_SEL_CALLER_ID_INDEX_POINTER.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_CHANNEL_SEL_CALLER_ID_INDEX_POINTER.set_ValueLongUnsafe(RecordNumber, value); }
		}
		
		/// <summary>Ensure unsafe access is set. Type: int (-2147483648 to 2147483647)</summary>
		public int DSDBM_CHANNEL_SEL_STATUS_INDEX_POINTER
		{
			get { return Parent.DSDBM_CHANNEL_SEL_STATUS_INDEX_POINTER.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_CHANNEL_SEL_STATUS_INDEX_POINTER.set_ValueLongUnsafe(RecordNumber, value); }
		}
		
		/// <summary>Ensure unsafe access is set. Type: int (-2147483648 to 2147483647)</summary>
		public int DSDBM_PRESET_CALL_LABEL_REF
		{
			get { return Parent.DSDBM_PRESET_CALL_LABEL_REF.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PRESET_CALL_LABEL_REF.set_ValueLongUnsafe(RecordNumber, value); }
		}
		
		/// <summary>Ensure unsafe access is set. Type: cpcvnw_callSequenceType_t</summary>
		public cpcvnw_callSequenceType_t DSDBM_SELCALL_FIXED_FORMAT_SEQ_TYPE
		{
			// The cast accepts stored numbers that match no cpcvnw_callSequenceType_t member.
			get { return (cpcvnw_callSequenceType_t)Parent.DSDBM_SELCALL_FIXED_FORMAT_SEQ_TYPE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SELCALL_FIXED_FORMAT_SEQ_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		
		/// <summary>Ensure unsafe access is set. Type: string</summary>
		public string DSDBM_PRESET_CALL_LABEL
		{
			// String fields go through the String accessors rather than the Long ones; the shown
			// code sets no length limit or padding.
			get { return Parent.DSDBM_PRESET_CALL_LABEL.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_PRESET_CALL_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
		}
		
		/// <summary>Ensure unsafe access is set. Type: int (-2147483648 to 2147483647)</summary>
		public int DSDBM_GLOBAL_PRESET_RECORD_REF
		{
			// The reference comes from the GlobalPresetRecord field.
			get { return Parent.DSDBM_GLOBAL_PRESET_RECORD_REF.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_GLOBAL_PRESET_RECORD_REF.set_ValueLongUnsafe(RecordNumber, value); }
		}
		
		/// <summary>Ensure unsafe access is set. Type: int (-2147483648 to 2147483647)</summary>
		public int DSDBM_PRESET_CALL_CHANNEL_REF
		{
			get { return Parent.DSDBM_PRESET_CALL_CHANNEL_REF.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PRESET_CALL_CHANNEL_REF.set_ValueLongUnsafe(RecordNumber, value); }
		}
		
		/// <summary>Ensure unsafe access is set. Type: int (-2147483648 to 2147483647)</summary>
		public int DSDBM_PRESET_CALL_ZONE_REF
		{
			get { return Parent.DSDBM_PRESET_CALL_ZONE_REF.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PRESET_CALL_ZONE_REF.set_ValueLongUnsafe(RecordNumber, value); }
		}
		
		/// <summary>Ensure unsafe access is set. Type: string</summary>
		public string DSDBM_REPEATER_BURST_SEQ
		{
			// Burst sequences are kept as strings, and this code does no parsing or validation of
			// their contents.
			get { return Parent.DSDBM_REPEATER_BURST_SEQ.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_REPEATER_BURST_SEQ.set_ValueStringUnsafe(RecordNumber, value); }
		}
		
		/// <summary>Ensure unsafe access is set. Type: string</summary>
		public string DSDBM_TXCALL_BURST_SEQ
		{
			get { return Parent.DSDBM_TXCALL_BURST_SEQ.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_TXCALL_BURST_SEQ.set_ValueStringUnsafe(RecordNumber, value); }
		}
		
		/// <summary>Ensure unsafe access is set. Type: string</summary>
		public string DSDBM_CALLER_IDBURST_SEQ
		{
			get { return Parent.DSDBM_CALLER_IDBURST_SEQ.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_CALLER_IDBURST_SEQ.set_ValueStringUnsafe(RecordNumber, value); }
		}
		
		/// <summary>Ensure unsafe access is set. Type: string</summary>
		public string DSDBM_STATUS_BURST_SEQ
		{
			get { return Parent.DSDBM_STATUS_BURST_SEQ.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_STATUS_BURST_SEQ.set_ValueStringUnsafe(RecordNumber, value); }
		}
		
		/// <summary>Ensure unsafe access is set. Type: int (-2147483648 to 2147483647)</summary>
		public int DSDBM_DTMFPRESET_CALL_SEQUENCE
		{
			get { return Parent.DSDBM_DTMFPRESET_CALL_SEQUENCE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_DTMFPRESET_CALL_SEQUENCE.set_ValueLongUnsafe(RecordNumber, value); }
		}
		
		/// <summary>Ensure unsafe access is set. Type: int (-2147483648 to 2147483647)</summary>
		public int DSDBM_SELCALL_CHANNEL_CALL_ID
		{
			get { return Parent.DSDBM_SELCALL_CHANNEL_CALL_ID.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SELCALL_CHANNEL_CALL_ID.set_ValueLongUnsafe(RecordNumber, value); }
		}
		
		
		/// <summary>
		/// Completely useless constructor to avoid: "Type 'Garteno.DataSchema.Torso.DSDBM_FIXED_FORMAT_PRESET_CALLSRow' already defines a member called '.ctor' with the same parameter types"
		/// </summary>
		public DSDBM_FIXED_FORMAT_PRESET_CALLSRow()
		{
		}
	}
}
