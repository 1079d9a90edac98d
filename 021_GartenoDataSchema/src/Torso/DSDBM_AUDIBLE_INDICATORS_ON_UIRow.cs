namespace Garteno.DataSchema.Torso {

	/// <summary>
	/// Two of these properties share one enum type, and one property is text.
	/// </summary>
	public class DSDBM_AUDIBLE_INDICATORS_ON_UIRow : Garteno.DataSchema.Row<DSDBM_AUDIBLE_INDICATORS_ON_UI> {
		/// <summary>
		/// Enumaration that indicates a particular type of radio Indicator 
		/// </summary>
		public uicmau_audibleIndicatorIdList_t DSDBM_AUDIBLE_INDICATORS_ID {
			get {
				return (uicmau_audibleIndicatorIdList_t)Parent.DSDBM_AUDIBLE_INDICATORS_ID.get_ValueLongUnsafe(RecordNumber);
			} set {
				Parent.DSDBM_AUDIBLE_INDICATORS_ID.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
		}
	
		/// <summary>
		/// Id strucure containing radio indicator id structure 
		/// </summary>
		public uicmau_audibleIndicatorIdList_t DSDBM_AUDIBLE_INDICATORS_PROG_DATA_ID {
			// This value is cast to the same uicmau_audibleIndicatorIdList_t enum as the indicator
			// ID, so both fields are read through one set of enum members.
			get {
				return (uicmau_audibleIndicatorIdList_t)Parent.DSDBM_AUDIBLE_INDICATORS_PROG_DATA_ID.get_ValueLongUnsafe(RecordNumber);
			} set {
				Parent.DSDBM_AUDIBLE_INDICATORS_PROG_DATA_ID.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
		}
	
		/// <summary>
		/// Name of the audible cue 
		/// </summary>
		public string DSDBM_AUDIBLE_INDICATORS_T_9K {
			get {
				// The label is read and written as text, with no enum or number conversion.
				return Parent.DSDBM_AUDIBLE_INDICATORS_T_9K.get_ValueStringUnsafe(RecordNumber);
			} set {
				Parent.DSDBM_AUDIBLE_INDICATORS_T_9K.set_ValueStringUnsafe(RecordNumber, value);
			}
		}
	
		/// <summary>
		/// ENABLED flag 
		/// </summary>
		public dsdbm_enable_t DSDBM_ENABLED_FLAG {
			get {
				return (dsdbm_enable_t)Parent.DSDBM_ENABLED_FLAG.get_ValueLongUnsafe(RecordNumber);
			} set {
				Parent.DSDBM_ENABLED_FLAG.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
		}
	
		/// <summary>
		/// Index for number of options available 
		/// </summary>
		public int DSDBM_AUDIBLE_INDICATORS_OPTION {
			// The option index is passed through as an int, and no bounds are applied here.
			get {
				return Parent.DSDBM_AUDIBLE_INDICATORS_OPTION.get_ValueLongUnsafe(RecordNumber);
			} set {
				Parent.DSDBM_AUDIBLE_INDICATORS_OPTION.set_ValueLongUnsafe(RecordNumber, value);
			}
		}
	}
	
}
