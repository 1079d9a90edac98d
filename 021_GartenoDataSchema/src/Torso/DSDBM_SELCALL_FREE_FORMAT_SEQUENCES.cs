using XpaCore;
using ComVectorLib1;
using Types;


namespace Garteno.DataSchema.Torso {
	public class DSDBM_SELCALL_FREE_FORMAT_SEQUENCES : DataSchemaItem<DSDBM_SELCALL_FREE_FORMAT_SEQUENCESRow> {
		public readonly IdbField DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID;
		public readonly IdbField DSDBM_SELCALL_FREE_FORM_SEQ_TYPE;
		public readonly IdbField DSDBM_SELCALL_FREE_FORM_RPT_BURST;
		public readonly IdbField DSDBM_SELCALL_FREE_FORM_GAP1;
		public readonly IdbField DSDBM_SELCALL_FREE_FORM_BURST1;
		public readonly IdbField DSDBM_SELCALL_FREE_FORM_GAP2;
		public readonly IdbField DSDBM_SELCALL_FREE_FORM_BURST2;
		public readonly IdbField DSDBM_SELCALL_FREE_FORM_GAP3;
		public readonly IdbField DSDBM_SELCALL_FREE_FORM_BURST3;
		public readonly IdbField DSDBM_SELCALL_FREE_FORM_GAP4;
		public readonly IdbField DSDBM_SELCALL_FREE_FORM_STATUS_BURST;
		public readonly IdbField DSDBM_SELCALL_FREE_FORM_ACTIVATE_MONITOR;
		public readonly IdbField DSDBM_FREE_FORM_LABEL_REF;
		public readonly IdbField DSDBM_FREE_FORM_BURST_B_UI;
		public readonly IdbField DSDBM_FREE_FORM_BURST_R1_UI;
		public readonly IdbField DSDBM_FREE_FORM_BURST_R2_UI;
		public readonly IdbField DSDBM_FREE_FORM_BURST_R3_UI;
		public readonly IdbField DSDBM_FREE_FORM_STATUS_UI;
		public readonly IdbField DSDBM_FREE_FORM_SEQUENCE;
		public readonly IdbField DSDBM_FREE_FORM_LABEL;
		public readonly IdbField DSDBM_SELCALL_NETWORK_CALL_ID;
		/// <summary>
		/// Binds table id 49. Several members bind stored names that differ from the member name.
		/// For example, the repeat burst binds "FreeFormBurstB" and the sequence type binds
		/// "FreeFormSeqID".
		/// </summary>
		public DSDBM_SELCALL_FREE_FORMAT_SEQUENCES(IdbPartition partition) : base(49, partition) {
			DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID=GetField("FreeFormSigSysID"); // no extra code
			DSDBM_SELCALL_FREE_FORM_SEQ_TYPE=GetField("FreeFormSeqID"); // no extra code
			// The repeat burst binds "FreeFormBurstB", so it pairs with the "FreeFormBurstB_UI"
			// string field below, not with an R-numbered field.
			DSDBM_SELCALL_FREE_FORM_RPT_BURST=GetField("FreeFormBurstB"); // no extra code
			// Gaps and bursts alternate in the order gap 1, burst R1, gap 2, burst R2, gap 3,
			// burst R3, gap 4. The numbering of each gap follows its position in that sequence.
			DSDBM_SELCALL_FREE_FORM_GAP1=GetField("FreeFormGap1"); // no extra code
			DSDBM_SELCALL_FREE_FORM_BURST1=GetField("FreeFormBurstR1"); // no extra code
			DSDBM_SELCALL_FREE_FORM_GAP2=GetField("FreeFormGap2"); // no extra code
			DSDBM_SELCALL_FREE_FORM_BURST2=GetField("FreeFormBurstR2"); // no extra code
			DSDBM_SELCALL_FREE_FORM_GAP3=GetField("FreeFormGap3"); // no extra code
			DSDBM_SELCALL_FREE_FORM_BURST3=GetField("FreeFormBurstR3"); // no extra code
			DSDBM_SELCALL_FREE_FORM_GAP4=GetField("FreeFormGap4"); // no extra code
			DSDBM_SELCALL_FREE_FORM_STATUS_BURST=GetField("FreeFormStatus"); // no extra code
			DSDBM_SELCALL_FREE_FORM_ACTIVATE_MONITOR=GetField("FreeFormActivateMonitor"); // no extra code
			DSDBM_FREE_FORM_LABEL_REF=GetField("DSDBM_FREE_FORM_LABEL_REF"); // no extra code
			// Each burst and the status field have a matching "_UI" string field. The row writes
			// the string and the numeric list separately, so neither one updates the other.
			DSDBM_FREE_FORM_BURST_B_UI=GetField("FreeFormBurstB_UI"); // no extra code
			DSDBM_FREE_FORM_BURST_R1_UI=GetField("FreeFormBurstR1_UI"); // no extra code
			DSDBM_FREE_FORM_BURST_R2_UI=GetField("FreeFormBurstR2_UI"); // no extra code
			DSDBM_FREE_FORM_BURST_R3_UI=GetField("FreeFormBurstR3_UI"); // no extra code
			DSDBM_FREE_FORM_STATUS_UI=GetField("FreeFormStatus_UI"); // no extra code
			DSDBM_FREE_FORM_SEQUENCE=GetField("FreeFormSequence"); // no extra code
			DSDBM_FREE_FORM_LABEL=GetField("DSDBM_FREE_FORM_LABEL"); // no extra code
			DSDBM_SELCALL_NETWORK_CALL_ID=GetField("DSDBM_SELCALL_NETWORK_CALL_ID"); // no extra code
		}
	}

	/// <summary>
	/// The row accessors go through the unchecked field methods for the record at RecordNumber.
	/// Enum-typed values are cast with no validation of the stored integer.
	/// </summary>
	public class DSDBM_SELCALL_FREE_FORMAT_SEQUENCESRow : Row<DSDBM_SELCALL_FREE_FORMAT_SEQUENCES> {
		public int DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID {
			get {
				return Parent.DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID.get_ValueLongUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID.set_ValueLongUnsafe(RecordNumber, value); // no extra code
			}
		}
		public cpcvnw_callSequenceType_t DSDBM_SELCALL_FREE_FORM_SEQ_TYPE {
			get {
				return (cpcvnw_callSequenceType_t)Parent.DSDBM_SELCALL_FREE_FORM_SEQ_TYPE.get_ValueLongUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_SELCALL_FREE_FORM_SEQ_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value); // no extra code
			}
		}
		/// <summary>
		/// Bursts are numeric lists. The matching "_UI" properties hold strings that are stored
		/// independently.
		/// </summary>
		public VLong DSDBM_SELCALL_FREE_FORM_RPT_BURST {
			get {
				return Parent.DSDBM_SELCALL_FREE_FORM_RPT_BURST.get_ValueNumListUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_SELCALL_FREE_FORM_RPT_BURST.set_ValueNumListUnsafe(RecordNumber, value); // no extra code
			}
		}
		/// <summary>
		/// Gap lengths are stored as integers and cast to the gap-length enum unchecked.
		/// </summary>
		public pcapps_freeFormGapLength_t DSDBM_SELCALL_FREE_FORM_GAP1 {
			get {
				return (pcapps_freeFormGapLength_t)Parent.DSDBM_SELCALL_FREE_FORM_GAP1.get_ValueLongUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_SELCALL_FREE_FORM_GAP1.set_ValueLongUnsafe(RecordNumber, (int)value); // no extra code
			}
		}
		public VLong DSDBM_SELCALL_FREE_FORM_BURST1 {
			get {
				return Parent.DSDBM_SELCALL_FREE_FORM_BURST1.get_ValueNumListUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_SELCALL_FREE_FORM_BURST1.set_ValueNumListUnsafe(RecordNumber, value); // no extra code
			}
		}
		public pcapps_freeFormGapLength_t DSDBM_SELCALL_FREE_FORM_GAP2 {
			get {
				return (pcapps_freeFormGapLength_t)Parent.DSDBM_SELCALL_FREE_FORM_GAP2.get_ValueLongUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_SELCALL_FREE_FORM_GAP2.set_ValueLongUnsafe(RecordNumber, (int)value); // no extra code
			}
		}
		public VLong DSDBM_SELCALL_FREE_FORM_BURST2 {
			get {
				return Parent.DSDBM_SELCALL_FREE_FORM_BURST2.get_ValueNumListUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_SELCALL_FREE_FORM_BURST2.set_ValueNumListUnsafe(RecordNumber, value); // no extra code
			}
		}
		public pcapps_freeFormGapLength_t DSDBM_SELCALL_FREE_FORM_GAP3 {
			get {
				return (pcapps_freeFormGapLength_t)Parent.DSDBM_SELCALL_FREE_FORM_GAP3.get_ValueLongUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_SELCALL_FREE_FORM_GAP3.set_ValueLongUnsafe(RecordNumber, (int)value); // no extra code
			}
		}
		public VLong DSDBM_SELCALL_FREE_FORM_BURST3 {
			get {
				return Parent.DSDBM_SELCALL_FREE_FORM_BURST3.get_ValueNumListUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_SELCALL_FREE_FORM_BURST3.set_ValueNumListUnsafe(RecordNumber, value); // no extra code
			}
		}
		public pcapps_freeFormGapLength_t DSDBM_SELCALL_FREE_FORM_GAP4 {
			get {
				return (pcapps_freeFormGapLength_t)Parent.DSDBM_SELCALL_FREE_FORM_GAP4.get_ValueLongUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_SELCALL_FREE_FORM_GAP4.set_ValueLongUnsafe(RecordNumber, (int)value); // no extra code
			}
		}
		public VLong DSDBM_SELCALL_FREE_FORM_STATUS_BURST {
			get {
				return Parent.DSDBM_SELCALL_FREE_FORM_STATUS_BURST.get_ValueNumListUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_SELCALL_FREE_FORM_STATUS_BURST.set_ValueNumListUnsafe(RecordNumber, value); // no extra code
			}
		}
		/// <summary>
		/// The monitor flag is stored as an integer and exposed through the enable enum. Any stored
		/// integer is accepted when read.
		/// </summary>
		public dsdbm_enable_t DSDBM_SELCALL_FREE_FORM_ACTIVATE_MONITOR {
			get {
				return (dsdbm_enable_t)Parent.DSDBM_SELCALL_FREE_FORM_ACTIVATE_MONITOR.get_ValueLongUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_SELCALL_FREE_FORM_ACTIVATE_MONITOR.set_ValueLongUnsafe(RecordNumber, (int)value); // no extra code
			}
		}
		/// <summary>
		/// Holds an integer label reference, separate from the string label further down. The two
		/// are not kept in step by this class.
		/// </summary>
		public int DSDBM_FREE_FORM_LABEL_REF {
			get {
				return Parent.DSDBM_FREE_FORM_LABEL_REF.get_ValueLongUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_FREE_FORM_LABEL_REF.set_ValueLongUnsafe(RecordNumber, value); // no extra code
			}
		}
		public string DSDBM_FREE_FORM_BURST_B_UI {
			get {
				return Parent.DSDBM_FREE_FORM_BURST_B_UI.get_ValueStringUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_FREE_FORM_BURST_B_UI.set_ValueStringUnsafe(RecordNumber, value); // no extra code
			}
		}
		public string DSDBM_FREE_FORM_BURST_R1_UI {
			get {
				return Parent.DSDBM_FREE_FORM_BURST_R1_UI.get_ValueStringUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_FREE_FORM_BURST_R1_UI.set_ValueStringUnsafe(RecordNumber, value); // no extra code
			}
		}
		public string DSDBM_FREE_FORM_BURST_R2_UI {
			get {
				return Parent.DSDBM_FREE_FORM_BURST_R2_UI.get_ValueStringUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_FREE_FORM_BURST_R2_UI.set_ValueStringUnsafe(RecordNumber, value); // no extra code
			}
		}
		public string DSDBM_FREE_FORM_BURST_R3_UI {
			get {
				return Parent.DSDBM_FREE_FORM_BURST_R3_UI.get_ValueStringUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_FREE_FORM_BURST_R3_UI.set_ValueStringUnsafe(RecordNumber, value); // no extra code
			}
		}
		public string DSDBM_FREE_FORM_STATUS_UI {
			get {
				return Parent.DSDBM_FREE_FORM_STATUS_UI.get_ValueStringUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_FREE_FORM_STATUS_UI.set_ValueStringUnsafe(RecordNumber, value); // no extra code
			}
		}
		public string DSDBM_FREE_FORM_SEQUENCE {
			get {
				return Parent.DSDBM_FREE_FORM_SEQUENCE.get_ValueStringUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_FREE_FORM_SEQUENCE.set_ValueStringUnsafe(RecordNumber, value); // no extra code
			}
		}
		public string DSDBM_FREE_FORM_LABEL {
			get {
				return Parent.DSDBM_FREE_FORM_LABEL.get_ValueStringUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_FREE_FORM_LABEL.set_ValueStringUnsafe(RecordNumber, value); // no extra code
			}
		}
		public int DSDBM_SELCALL_NETWORK_CALL_ID {
			get {
				return Parent.DSDBM_SELCALL_NETWORK_CALL_ID.get_ValueLongUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_SELCALL_NETWORK_CALL_ID.set_ValueLongUnsafe(RecordNumber, value); // no extra code
			}
		}
	}
}
