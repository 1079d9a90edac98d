/*
 * Gives string access to one record of DSDBM_NETWORK_PRESET_CALLS. Each property forwards to the
 * matching field handle on Parent and passes this row's RecordNumber, so the row itself holds no
 * values.
 */
namespace Garteno.DataSchema.Torso {

	public class DSDBM_NETWORK_PRESET_CALLSRow : Garteno.DataSchema.Row<DSDBM_NETWORK_PRESET_CALLS> {
		/// <summary>
		/// First Burst Id 
		/// </summary>
		public string DSDBM_1121_BURST_1ID {
			// Each get goes back to the field handle instead of a cached copy, so the result is
			// whatever is stored for RecordNumber at the time of the call.
			get {
				return Parent.DSDBM_1121_BURST_1ID.get_ValueStringUnsafe(RecordNumber);
			} set {
				// This setter checks neither null nor length before handing the string to the
				// field.
				Parent.DSDBM_1121_BURST_1ID.set_ValueStringUnsafe(RecordNumber, value);
			}
		}
	
		/// <summary>
		/// Second Burst Id 
		/// </summary>
		public string DSDBM_1121_BURST_2ID {
			get {
				return Parent.DSDBM_1121_BURST_2ID.get_ValueStringUnsafe(RecordNumber);
			} set {
				Parent.DSDBM_1121_BURST_2ID.set_ValueStringUnsafe(RecordNumber, value);
			}
		}
	
		/// <summary>
		/// Third Burst Id 
		/// </summary>
		public string DSDBM_1121_BURST_3ID {
			get {
				return Parent.DSDBM_1121_BURST_3ID.get_ValueStringUnsafe(RecordNumber);
			} set {
				Parent.DSDBM_1121_BURST_3ID.set_ValueStringUnsafe(RecordNumber, value);
			}
		}
	
		/// <summary>
		/// Fourth Burst Id 
		/// </summary>
		public string DSDBM_1121_BURST_4ID {
			get {
				return Parent.DSDBM_1121_BURST_4ID.get_ValueStringUnsafe(RecordNumber);
			} set {
				Parent.DSDBM_1121_BURST_4ID.set_ValueStringUnsafe(RecordNumber, value);
			}
		}
	
		/// <summary>
		/// Call String 
		/// </summary>
		public string DSDBM_1121_CALL_STRING {
			get {
				// The call string is stored as text, like the four burst IDs above it.
				return Parent.DSDBM_1121_CALL_STRING.get_ValueStringUnsafe(RecordNumber);
			} set {
				Parent.DSDBM_1121_CALL_STRING.set_ValueStringUnsafe(RecordNumber, value);
			}
		}
	
		/// <summary>
		/// Label text 
		/// </summary>
		public string DSDBM_1121_LABEL {
			get {
				return Parent.DSDBM_1121_LABEL.get_ValueStringUnsafe(RecordNumber);
			} set {
				Parent.DSDBM_1121_LABEL.set_ValueStringUnsafe(RecordNumber, value);
			}
		}
	}
	
}
