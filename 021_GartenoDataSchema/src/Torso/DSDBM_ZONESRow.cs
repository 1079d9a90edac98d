using XpaCore;
namespace Garteno.DataSchema.Torso {

	/// <summary>
	/// Each zone row pairs a numeric ID with a text label and an enum selector type.
	/// </summary>
	public class DSDBM_ZONESRow : Garteno.DataSchema.Row<DSDBM_ZONES> {
		/// <summary>
		/// Zone ID contaning IdRecord Code corresponding to Index 
		/// </summary>
		public int DSDBM_1119_ZONE_ID {
			get {
				return Parent.DSDBM_1119_ZONE_ID.get_ValueLongUnsafe(RecordNumber);
			} set {
				Parent.DSDBM_1119_ZONE_ID.set_ValueLongUnsafe(RecordNumber, value);
			}
		}
	
		/// <summary>
		/// Zone Name,IdZone Label is a special type of T_9K 
		/// </summary>
		public string DSDBM_ZONE_LABEL {
			// The zone label is text and is passed through unchanged.
			get {
				return Parent.DSDBM_ZONE_LABEL.get_ValueStringUnsafe(RecordNumber);
			} set {
				Parent.DSDBM_ZONE_LABEL.set_ValueStringUnsafe(RecordNumber, value);
			}
		}
	
		/// <summary>
		/// Selector Type that is splitting option or complete selector type on 
		/// IdDisplayZoneChanList  
		/// </summary>
		public pcapps_chanListTypeSelect_t DSDBM_16_WAY_SELECTOR_TYPE {
			// The selector type is stored as a number and cast to pcapps_chanListTypeSelect_t in
			// both directions.
			get {
				return (pcapps_chanListTypeSelect_t)Parent.DSDBM_16_WAY_SELECTOR_TYPE.get_ValueLongUnsafe(RecordNumber);
			} set {
				Parent.DSDBM_16_WAY_SELECTOR_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
		}
	}
	
}
