namespace Garteno.DataSchema.Torso {
	///<summary>
	/// Row accessor for DSDBM_GLOBAL_PRESET_CALLS
	///</summary>
	public class DSDBM_GLOBAL_PRESET_CALLSRow : Garteno.DataSchema.Row<DSDBM_GLOBAL_PRESET_CALLS> {
		/// <summary>
		/// IdLLC_Id1 Element This object is used to Hold and Recover the First Burst ID 
		/// of a Header Word.
		/// </summary>
		public string DSDBM_1122_BURST_1ID {
			// This accessor mirrors the network preset row, and adds Zone and Channel.
			get {
				return Parent.DSDBM_1122_BURST_1ID.get_ValueStringUnsafe(RecordNumber);
			} set {
				Parent.DSDBM_1122_BURST_1ID.set_ValueStringUnsafe(RecordNumber, value);
			}
		}
	
		/// <summary>
		/// IdLLC_Id2 Element This object is used to Hold and Recover the Second Burst ID 
		/// of a Header Word.
		/// </summary>
		public string DSDBM_1122_BURST_2ID {
			// The second, third and fourth burst IDs follow the same pattern as the first, each in
			// its own field.
			get {
				return Parent.DSDBM_1122_BURST_2ID.get_ValueStringUnsafe(RecordNumber);
			} set {
				Parent.DSDBM_1122_BURST_2ID.set_ValueStringUnsafe(RecordNumber, value);
			}
		}
	
		/// <summary>
		/// IdLLC_Id3 Element This object is used to Hold and Recover the Third Burst ID 
		/// of a Header Word.
		/// </summary>
		public string DSDBM_1122_BURST_3ID {
			get {
				return Parent.DSDBM_1122_BURST_3ID.get_ValueStringUnsafe(RecordNumber);
			} set {
				Parent.DSDBM_1122_BURST_3ID.set_ValueStringUnsafe(RecordNumber, value);
			}
		}
	
		/// <summary>
		/// IdLLC_Id4 Element This object is used to Hold and Recover the Fourth Burst 
		/// ID of a Header Word.
		/// </summary>
		public string DSDBM_1122_BURST_4ID {
			get {
				return Parent.DSDBM_1122_BURST_4ID.get_ValueStringUnsafe(RecordNumber);
			} set {
				Parent.DSDBM_1122_BURST_4ID.set_ValueStringUnsafe(RecordNumber, value);
			}
		}
	
		/// <summary>
		/// AsciiString_Big Element This object is used to Hold and Recover a 
		/// Multi-Character ASCII Value.
		/// </summary>
		public string DSDBM_1122_CALL_STRING {
			// The call string holds a multi-character ASCII value, stored as text.
			get {
				return Parent.DSDBM_1122_CALL_STRING.get_ValueStringUnsafe(RecordNumber);
			} set {
				Parent.DSDBM_1122_CALL_STRING.set_ValueStringUnsafe(RecordNumber, value);
			}
		}
	
		/// <summary>
		/// T_9K Element This object is used to Hold and Recover Textual Labels that can 
		/// be translated to languages supported by a given Flavor.
		/// </summary>
		public string DSDBM_1122_LABEL {
			// The label is translatable text and is passed through unchanged.
			get {
				return Parent.DSDBM_1122_LABEL.get_ValueStringUnsafe(RecordNumber);
			} set {
				Parent.DSDBM_1122_LABEL.set_ValueStringUnsafe(RecordNumber, value);
			}
		}
	
		/// <summary>
		/// Long Element Zone Number
		/// </summary>
		public string DSDBM_ZONE {
			// The zone is read and written through the field's string value, so callers work with
			// text rather than a number.
			get {
				return Parent.DSDBM_ZONE.get_ValueStringUnsafe(RecordNumber);
			} set {
				Parent.DSDBM_ZONE.set_ValueStringUnsafe(RecordNumber, value);
			}
		}
	
		/// <summary>
		/// Long Element Channel Number
		/// </summary>
		public string DSDBM_CHANNEL {
			// The channel is likewise exchanged as text through the field's string value.
			get {
				return Parent.DSDBM_CHANNEL.get_ValueStringUnsafe(RecordNumber);
			} set {
				Parent.DSDBM_CHANNEL.set_ValueStringUnsafe(RecordNumber, value);
			}
		}	
		
	}
	
}
