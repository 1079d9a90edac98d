namespace Garteno.DataSchema.Torso {

	/// <summary>
	/// Each property reads or writes the parent table's field at this row's RecordNumber, so a row
	/// object holds no values of its own and always reflects the current table contents.
	/// </summary>
	public class DSDBM_INTERMEDIATE_CONTROL_STATUS_ENTRIESRow : Garteno.DataSchema.Row<DSDBM_INTERMEDIATE_CONTROL_STATUS_ENTRIES> {
		/// <summary>
		/// ID of the Call 
		/// </summary>
		public int DSDBM_SELCALL_ID {
			get {
				return Parent.DSDBM_SELCALL_ID.get_ValueLongUnsafe(RecordNumber);
			} set {
				// The value is stored as the field's long value for this record with no range
				// check here.
				Parent.DSDBM_SELCALL_ID.set_ValueLongUnsafe(RecordNumber, value);
			}
		}
	
		/// <summary>
		/// Value number that is tracked by callback funtion/ Value tracker is GARTENO 
		/// specific control status values like outgoing call status, 
		/// received call status, outgoing call request sent status etc. 
		/// </summary>
		public int DSDBM_VALUE_TRACKER {
			get {
				return Parent.DSDBM_VALUE_TRACKER.get_ValueLongUnsafe(RecordNumber);
			} set {
				Parent.DSDBM_VALUE_TRACKER.set_ValueLongUnsafe(RecordNumber, value);
			}
		}
	
		/// <summary>
		/// Defines the type of the control. TX/RX, Input/Output 
		/// </summary>
		public int DSDBM_TYPE {
			get {
				return Parent.DSDBM_TYPE.get_ValueLongUnsafe(RecordNumber);
			} set {
				Parent.DSDBM_TYPE.set_ValueLongUnsafe(RecordNumber, value);
			}
		}
	
		/// <summary>
		/// Receiver status flag 
		/// </summary>
		public dsdbm_enable_t DSDBM_RX {
			// The stored number is cast straight to dsdbm_enable_t, so a number with no matching
			// enum member comes back as an unnamed enum value rather than failing.
			get {
				return (dsdbm_enable_t)Parent.DSDBM_RX.get_ValueLongUnsafe(RecordNumber);
			} set {
				// The enum is written back as its underlying int value.
				Parent.DSDBM_RX.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
		}
	
		/// <summary>
		/// Transmitter status flag 
		/// </summary>
		public dsdbm_enable_t DSDBM_TX {
			get {
				return (dsdbm_enable_t)Parent.DSDBM_TX.get_ValueLongUnsafe(RecordNumber);
			} set {
				Parent.DSDBM_TX.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
		}
	}
	
}
