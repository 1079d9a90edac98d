namespace Garteno.DataSchema.Torso {

	/// <summary>
	/// The four burst IDs, the call string and the label are all exchanged as strings.
	/// </summary>
	public class DSDBM_NETWORK_PRESET_CALLSRow : Garteno.DataSchema.Row<DSDBM_NETWORK_PRESET_CALLS> {
		/// <summary>
		/// First Burst Id 
		/// </summary>
		public string DSDBM_1121_BURST_1ID {
			// Burst IDs 1 to 4 are separate fields, so each one is read and written on its own.
			get {
				return Parent.DSDBM_1121_BURST_1ID.ValueStringUnsafe[RecordNumber];
			} set {
				Parent.DSDBM_1121_BURST_1ID.ValueStringUnsafe[RecordNumber] = value;
			}
		}
	
		/// <summary>
		/// Second Burst Id 
		/// </summary>
		public string DSDBM_1121_BURST_2ID {
			get {
				return Parent.DSDBM_1121_BURST_2ID.ValueStringUnsafe[RecordNumber];
			} set {
				Parent.DSDBM_1121_BURST_2ID.ValueStringUnsafe[RecordNumber] = value;
			}
		}
	
		/// <summary>
		/// Third Burst Id 
		/// </summary>
		public string DSDBM_1121_BURST_3ID {
			get {
				return Parent.DSDBM_1121_BURST_3ID.ValueStringUnsafe[RecordNumber];
			} set {
				Parent.DSDBM_1121_BURST_3ID.ValueStringUnsafe[RecordNumber] = value;
			}
		}
	
		/// <summary>
		/// Fourth Burst Id 
		/// </summary>
		public string DSDBM_1121_BURST_4ID {
			get {
				return Parent.DSDBM_1121_BURST_4ID.ValueStringUnsafe[RecordNumber];
			} set {
				Parent.DSDBM_1121_BURST_4ID.ValueStringUnsafe[RecordNumber] = value;
			}
		}
	
		/// <summary>
		/// Call String 
		/// </summary>
		public string DSDBM_1121_CALL_STRING {
			// The call string is stored as one text value.
			get {
				return Parent.DSDBM_1121_CALL_STRING.ValueStringUnsafe[RecordNumber];
			} set {
				Parent.DSDBM_1121_CALL_STRING.ValueStringUnsafe[RecordNumber] = value;
			}
		}
	
		/// <summary>
		/// Label text 
		/// </summary>
		public string DSDBM_1121_LABEL {
			get {
				return Parent.DSDBM_1121_LABEL.ValueStringUnsafe[RecordNumber];
			} set {
				Parent.DSDBM_1121_LABEL.ValueStringUnsafe[RecordNumber] = value;
			}
		}
	}
	
}
