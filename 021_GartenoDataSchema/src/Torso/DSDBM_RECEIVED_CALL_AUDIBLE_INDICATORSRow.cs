namespace Garteno.DataSchema.Torso {

	/// <summary>
	/// Cadences are exchanged as strings, so any parsing of the sequence happens outside this
	/// accessor.
	/// </summary>
	public class DSDBM_RECEIVED_CALL_AUDIBLE_INDICATORSRow : Garteno.DataSchema.Row<DSDBM_RECEIVED_CALL_AUDIBLE_INDICATORS> {
		/// <summary>
		/// Defines individual selective call first beep for rx cadence 
		/// </summary>
		public string DSDBM_SELCALL_INDIV_CALL_RX_CADENCE_1 {
			// This first-beep cadence pairs with cadence 2 below, and the two make up the
			// individual call alert.
			get {
				return Parent.DSDBM_SELCALL_INDIV_CALL_RX_CADENCE_1.get_ValueStringUnsafe(RecordNumber);
			} set {
				Parent.DSDBM_SELCALL_INDIV_CALL_RX_CADENCE_1.set_ValueStringUnsafe(RecordNumber, value);
			}
		}
	
		/// <summary>
		/// Defines individual selective call second beep form rx cadence 
		/// </summary>
		public string DSDBM_SELCALL_INDIV_CALL_RX_CADENCE_2 {
			get {
				return Parent.DSDBM_SELCALL_INDIV_CALL_RX_CADENCE_2.get_ValueStringUnsafe(RecordNumber);
			} set {
				Parent.DSDBM_SELCALL_INDIV_CALL_RX_CADENCE_2.set_ValueStringUnsafe(RecordNumber, value);
			}
		}
	
		/// <summary>
		/// Defines the sequence of the cadences to play for a received selcall 
		/// group call alert. 
		/// </summary>
		public string DSDBM_SELCALL_GROUP_CALL_RX_CADENCE {
			// Each alert cadence string is read and written exactly as stored, with no trimming or
			// validation.
			get {
				return Parent.DSDBM_SELCALL_GROUP_CALL_RX_CADENCE.get_ValueStringUnsafe(RecordNumber);
			} set {
				Parent.DSDBM_SELCALL_GROUP_CALL_RX_CADENCE.set_ValueStringUnsafe(RecordNumber, value);
			}
		}
	
		/// <summary>
		/// Defines the sequence of the cadences to play for a received all call 
		/// alert. 
		/// </summary>
		public string DSDBM_T99ALL_CALL_RX_CADENCE {
			// The property and field names carry a T99 prefix, unlike the Selcall names around
			// them, so the names must be used exactly as written.
			get {
				return Parent.DSDBM_T99ALL_CALL_RX_CADENCE.get_ValueStringUnsafe(RecordNumber);
			} set {
				Parent.DSDBM_T99ALL_CALL_RX_CADENCE.set_ValueStringUnsafe(RecordNumber, value);
			}
		}
	
		/// <summary>
		/// Defines the sequence of the cadences to play for a received selcall 
		/// priority call alert. 
		/// </summary>
		public string DSDBM_SELCALL_PRIORITY_CALL_RX_CADENCE {
			get {
				return Parent.DSDBM_SELCALL_PRIORITY_CALL_RX_CADENCE.get_ValueStringUnsafe(RecordNumber);
			} set {
				Parent.DSDBM_SELCALL_PRIORITY_CALL_RX_CADENCE.set_ValueStringUnsafe(RecordNumber, value);
			}
		}
	
		/// <summary>
		/// Defines the sequence of the cadences to play for a received selcall 
		/// emergency call alert. 
		/// </summary>
		public string DSDBM_SELCALL_EMERGENCY_CALL_RX_CADENCE {
			get {
				return Parent.DSDBM_SELCALL_EMERGENCY_CALL_RX_CADENCE.get_ValueStringUnsafe(RecordNumber);
			} set {
				Parent.DSDBM_SELCALL_EMERGENCY_CALL_RX_CADENCE.set_ValueStringUnsafe(RecordNumber, value);
			}
		}
	}
	
}
