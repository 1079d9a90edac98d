/*
 * Maps DTMF patch configuration records and patch sequence records to typed members. Each
 * DataSchemaItem subclass resolves its fields by stored name once, in its constructor, and keeps
 * the handles in readonly fields. DSDBM_DTMF_PATCH_CONFIGURATIONRow reads and writes those fields
 * through Parent at its RecordNumber on every access. Along the way it casts the enable flags and
 * dialling type between their enums and Int32, and uses string accessors for the line capture and
 * release sequences.
 */
using System;
using Types;
namespace Garteno.DataSchema.Torso
{
	public class DSDBM_DTMF_PATCH_CONFIGURATION : DataSchemaItem<DSDBM_DTMF_PATCH_CONFIGURATIONRow>
	{
		public readonly IdbField DSDBM_DTMF_PATCH_NETWORK_ID;
		public readonly IdbField DSDBM_DTMF_PATCH_AUDIBLE_SIDETONES;
		public readonly IdbField DSDBM_DTMF_PATCH_TONE_SETUP_POINTER;
		public readonly IdbField DSDBM_DTMF_PATCH_CALL_DIALLING_ENABLED;
		public readonly IdbField DSDBM_DTMF_PATCH_CALL_DIALLING_TYPE;
		public readonly IdbField DSDBM_DTMF_PATCH_MAX_DIALLING_LENGTH;
		public readonly IdbField DSDBM_DTMF_PATCH_CALL_DIALLING_WITH_PTT_ENABLED;
		public readonly IdbField DSDBM_COPY_PATCH_SEQUENCES;
		public readonly IdbField DSDBM_PATCH_DIAL_LINE_CAPTURE_SEQUENCE;
		public readonly IdbField DSDBM_PATCH_DIAL_LINE_RELEASE_SEQUENCE;
		/// <summary>
		/// Lookup names come in two styles. The first three fields and CopyPatchSequences use short
		/// names such as "DTMFPatchNetworkID", while the rest reuse the member name. The string is
		/// the key, so renaming a member leaves its lookup unchanged.
		/// </summary>
		public DSDBM_DTMF_PATCH_CONFIGURATION(IdbPartition partition) : base(67, partition)
		{
			DSDBM_DTMF_PATCH_NETWORK_ID = GetField("DTMFPatchNetworkID"); 
			DSDBM_DTMF_PATCH_AUDIBLE_SIDETONES = GetField("DTMFPatchAudibleSideTones"); 
			DSDBM_DTMF_PATCH_TONE_SETUP_POINTER = GetField("DTMFPatchToneSetupPointer"); 
			DSDBM_DTMF_PATCH_CALL_DIALLING_ENABLED = GetField("DSDBM_DTMF_PATCH_CALL_DIALLING_ENABLED"); 
			DSDBM_DTMF_PATCH_CALL_DIALLING_TYPE = GetField("DSDBM_DTMF_PATCH_CALL_DIALLING_TYPE"); 
			DSDBM_DTMF_PATCH_MAX_DIALLING_LENGTH = GetField("DSDBM_DTMF_PATCH_MAX_DIALLING_LENGTH"); 
			DSDBM_DTMF_PATCH_CALL_DIALLING_WITH_PTT_ENABLED = GetField("DSDBM_DTMF_PATCH_CALL_DIALLING_WITH_PTT_ENABLED"); 
			DSDBM_COPY_PATCH_SEQUENCES = GetField("CopyPatchSequences"); 
			DSDBM_PATCH_DIAL_LINE_CAPTURE_SEQUENCE = GetField("DSDBM_PATCH_DIAL_LINE_CAPTURE_SEQUENCE"); 
			DSDBM_PATCH_DIAL_LINE_RELEASE_SEQUENCE = GetField("DSDBM_PATCH_DIAL_LINE_RELEASE_SEQUENCE"); 
		}
		    
	}
	/// <summary>
	/// Row over DSDBM_DTMF_PATCH_CONFIGURATION. Every property maps onto one of the ten looked-up
	/// fields, and nothing is held in the row between calls.
	/// </summary>
	public class DSDBM_DTMF_PATCH_CONFIGURATIONRow : Row<DSDBM_DTMF_PATCH_CONFIGURATION>
	{
		public Int32 DSDBM_DTMF_PATCH_NETWORK_ID
		{
			get { return Parent.DSDBM_DTMF_PATCH_NETWORK_ID.get_ValueLongUnsafe (RecordNumber); }
			set { Parent.DSDBM_DTMF_PATCH_NETWORK_ID.set_ValueLongUnsafe (RecordNumber, value); }
		}
		
		public dsdbm_enable_t DSDBM_DTMF_PATCH_AUDIBLE_SIDETONES
		{
			// C# does not range-check the cast to dsdbm_enable_t, so a stored number without a
			// named member is returned as is.
			get { return (dsdbm_enable_t)Parent.DSDBM_DTMF_PATCH_AUDIBLE_SIDETONES.get_ValueLongUnsafe (RecordNumber); }
			set { Parent.DSDBM_DTMF_PATCH_AUDIBLE_SIDETONES.set_ValueLongUnsafe (RecordNumber, (Int32)value); }
		}
		
		public Int32 DSDBM_DTMF_PATCH_TONE_SETUP_POINTER
		{
			get { return Parent.DSDBM_DTMF_PATCH_TONE_SETUP_POINTER.get_ValueLongUnsafe (RecordNumber); }
			set { Parent.DSDBM_DTMF_PATCH_TONE_SETUP_POINTER.set_ValueLongUnsafe (RecordNumber, value); }
		}
		
		public dsdbm_enable_t DSDBM_DTMF_PATCH_CALL_DIALLING_ENABLED
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_DTMF_PATCH_CALL_DIALLING_ENABLED.get_ValueLongUnsafe (RecordNumber); }
			set { Parent.DSDBM_DTMF_PATCH_CALL_DIALLING_ENABLED.set_ValueLongUnsafe (RecordNumber, (Int32)value); }
		}
		
		public pscvcr_diallingType_t DSDBM_DTMF_PATCH_CALL_DIALLING_TYPE
		{
			// The dialling type is cast the same way, unchecked, and the setter stores the enum's
			// Int32 number.
			get { return (pscvcr_diallingType_t)Parent.DSDBM_DTMF_PATCH_CALL_DIALLING_TYPE.get_ValueLongUnsafe (RecordNumber); }
			set { Parent.DSDBM_DTMF_PATCH_CALL_DIALLING_TYPE.set_ValueLongUnsafe (RecordNumber, (Int32)value); }
		}
		
		public Int32 DSDBM_DTMF_PATCH_MAX_DIALLING_LENGTH
		{
			get { return Parent.DSDBM_DTMF_PATCH_MAX_DIALLING_LENGTH.get_ValueLongUnsafe (RecordNumber); }
			set { Parent.DSDBM_DTMF_PATCH_MAX_DIALLING_LENGTH.set_ValueLongUnsafe (RecordNumber, value); }
		}
		
		public dsdbm_enable_t DSDBM_DTMF_PATCH_CALL_DIALLING_WITH_PTT_ENABLED
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_DTMF_PATCH_CALL_DIALLING_WITH_PTT_ENABLED.get_ValueLongUnsafe (RecordNumber); }
			set { Parent.DSDBM_DTMF_PATCH_CALL_DIALLING_WITH_PTT_ENABLED.set_ValueLongUnsafe (RecordNumber, (Int32)value); }
		}
		
		/// <summary>
		/// Exposed as a raw Int32 rather than dsdbm_enable_t, so callers see the stored number with
		/// no enum mapping.
		/// </summary>
		public Int32 DSDBM_COPY_PATCH_SEQUENCES
		{
			get { return Parent.DSDBM_COPY_PATCH_SEQUENCES.get_ValueLongUnsafe (RecordNumber); }
			set { Parent.DSDBM_COPY_PATCH_SEQUENCES.set_ValueLongUnsafe (RecordNumber, value); }
		}
		
		/// <summary>
		/// The capture sequence is read and written as a string, unlike the VLong number lists that
		/// the network sequence rows use.
		/// </summary>
		public string DSDBM_PATCH_DIAL_LINE_CAPTURE_SEQUENCE
		{
			get { return Parent.DSDBM_PATCH_DIAL_LINE_CAPTURE_SEQUENCE.get_ValueStringUnsafe (RecordNumber); }
			set { Parent.DSDBM_PATCH_DIAL_LINE_CAPTURE_SEQUENCE.set_ValueStringUnsafe (RecordNumber, value); }
		}
		
		public string DSDBM_PATCH_DIAL_LINE_RELEASE_SEQUENCE
		{
			get { return Parent.DSDBM_PATCH_DIAL_LINE_RELEASE_SEQUENCE.get_ValueStringUnsafe (RecordNumber); }
			set { Parent.DSDBM_PATCH_DIAL_LINE_RELEASE_SEQUENCE.set_ValueStringUnsafe (RecordNumber, value); }
		}
		
	}
	/// <summary>
	/// Item for patch sequences with nine fields. "GlobalPresetRecord" is also looked up by
	/// DSDBM_DTMF_NETWORK_TX_CALL_SEQUENCES, but each item resolves and keeps it through its own
	/// GetField call.
	/// </summary>
	public class DSDBM_DTMF_PATCH_SEQUENCES : DataSchemaItem<DSDBM_DTMF_PATCH_SEQUENCESRow>
	{
		public readonly IdbField DSDBM_DTMF_PATCH_SEQ_NETWORK_ID;
		public readonly IdbField DSDBM_DTMF_PATCH_SEQ_SEQ_TYPE;
		public readonly IdbField DSDBM_DTMF_PATCH_SEQ_SEQUENCE;
		public readonly IdbField DSDBM_DTMF_PATCH_SEQ_LINE_CAPTURED_SEQUENCE;
		public readonly IdbField DSDBM_DTMF_PATCH_SEQ_LINE_RELEASE_SEQUENCE;
		public readonly IdbField DSDBM_DTMF_PATCH_SEQ_LABEL_REF;
		public readonly IdbField DSDBM_GLOBAL_PRESET_RECORD_REF;
		public readonly IdbField DSDBM_PATCH_CALL_LABEL;
		public readonly IdbField DSDBM_PATCH_CALL_ID;
		/// <summary>
		/// The first five stored names are short forms; for example, the line captured sequence is
		/// fetched as "DTMFPatchSeqLineCapturedSeq". Of the last four, three reuse their member
		/// names and one is "GlobalPresetRecord".
		/// </summary>
		public DSDBM_DTMF_PATCH_SEQUENCES(IdbPartition partition) : base(68, partition)
		{
			DSDBM_DTMF_PATCH_SEQ_NETWORK_ID = GetField("DTMFPatchSeqNetworkID"); 
			DSDBM_DTMF_PATCH_SEQ_SEQ_TYPE = GetField("DTMFPatchSeqSequenceType"); 
			DSDBM_DTMF_PATCH_SEQ_SEQUENCE = GetField("DTMFPatchSeqSequence"); 
			DSDBM_DTMF_PATCH_SEQ_LINE_CAPTURED_SEQUENCE = GetField("DTMFPatchSeqLineCapturedSeq"); 
			DSDBM_DTMF_PATCH_SEQ_LINE_RELEASE_SEQUENCE = GetField("DTMFPatchSeqLineReleaseSeq"); 
			DSDBM_DTMF_PATCH_SEQ_LABEL_REF = GetField("DSDBM_DTMF_PATCH_SEQ_LABEL_REF"); 
			DSDBM_GLOBAL_PRESET_RECORD_REF = GetField("GlobalPresetRecord"); 
			DSDBM_PATCH_CALL_LABEL = GetField("DSDBM_PATCH_CALL_LABEL"); 
			DSDBM_PATCH_CALL_ID = GetField("DSDBM_PATCH_CALL_ID"); 
		}
	}
}
