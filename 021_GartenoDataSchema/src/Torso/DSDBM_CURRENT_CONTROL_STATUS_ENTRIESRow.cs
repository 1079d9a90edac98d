using XpaCore;
namespace Garteno.DataSchema.Torso {

	/// <summary>
	/// Rows of table 1115 reach every value through the fields their parent table bound.
	/// </summary>
	public class DSDBM_CURRENT_CONTROL_STATUS_ENTRIESRow : Garteno.DataSchema.Row<DSDBM_CURRENT_CONTROL_STATUS_ENTRIES> {
		/// <summary>
		/// ID of the Call 
		/// </summary>
		public int DSDBM_1115_SELCALL_ID {
			get {
				return Parent.DSDBM_1115_SELCALL_ID.get_ValueLongUnsafe(RecordNumber);
			} set {
				Parent.DSDBM_1115_SELCALL_ID.set_ValueLongUnsafe(RecordNumber, value);
			}
		}
	
		/// <summary>
		/// Value number that is tracked by callback funtion/ Value tracker is GARTENO 
		/// specific control status values like outgoing call status, 
		/// received call status, outgoing call request sent status etc. 
		/// </summary>
		public int DSDBM_1115_VALUE_TRACKER {
			get {
				return Parent.DSDBM_1115_VALUE_TRACKER.get_ValueLongUnsafe(RecordNumber);
			} set {
				Parent.DSDBM_1115_VALUE_TRACKER.set_ValueLongUnsafe(RecordNumber, value);
			}
		}
	
		/// <summary>
		/// Defines the type of the control. TX/RX, Input/Output 
		/// </summary>
		public rdclcm_controlType_t DSDBM_1115_TYPE {
			// The type is stored as a plain number and cast to rdclcm_controlType_t, so changing
			// that enum's member values changes how stored rows are read.
			get {
				return (rdclcm_controlType_t)Parent.DSDBM_1115_TYPE.get_ValueLongUnsafe(RecordNumber);
			} set {
				Parent.DSDBM_1115_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
		}
	
		/// <summary>
		/// Receiver status flag 
		/// </summary>
		public pcapps_controlStatus_t DSDBM_1115_RX {
			// The receive and transmit statuses use pcapps_controlStatus_t, and any stored number
			// is accepted by the cast.
			get {
				return (pcapps_controlStatus_t)Parent.DSDBM_1115_RX.get_ValueLongUnsafe(RecordNumber);
			} set {
				Parent.DSDBM_1115_RX.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
		}
	
		/// <summary>
		/// Transmitter status flag 
		/// </summary>
		public pcapps_controlStatus_t DSDBM_1115_TX {
			get {
				return (pcapps_controlStatus_t)Parent.DSDBM_1115_TX.get_ValueLongUnsafe(RecordNumber);
			} set {
				Parent.DSDBM_1115_TX.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
		}
	}
	
}
