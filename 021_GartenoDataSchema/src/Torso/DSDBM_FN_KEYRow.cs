/*
 * Exposes one function key record as typed properties. Each accessor forwards to the matching
 * IdbField on the DSDBM_FN_KEY parent, indexed by RecordNumber, so reads and writes go to storage
 * rather than to a copy held by the row.
 */
using XpaCore;
namespace Garteno.DataSchema.Torso {
	public class DSDBM_FN_KEYRow :
		Row<Garteno.DataSchema.Torso.DSDBM_FN_KEY> {
#pragma warning disable 1591
		/// <summary>
		/// The four proxy reference properties are plain integers with no checking here, so any int
		/// that is set is stored as given.
		/// </summary>
		public int DSDBM_FN_KEY_DOWN_PROXY_REF {
			get { return Parent.DSDBM_FN_KEY_DOWN_PROXY_REF.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_FN_KEY_DOWN_PROXY_REF.set_ValueLongUnsafe(RecordNumber, value); }
		}
		public int DSDBM_FN_KEY_UP_PROXY_REF {
			get { return Parent.DSDBM_FN_KEY_UP_PROXY_REF.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_FN_KEY_UP_PROXY_REF.set_ValueLongUnsafe(RecordNumber, value); }
		}
		public int DSDBM_FN_KEY_SHORT_PRESS_PROXY_REF {
			get { return Parent.DSDBM_FN_KEY_SHORT_PRESS_PROXY_REF.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_FN_KEY_SHORT_PRESS_PROXY_REF.set_ValueLongUnsafe(RecordNumber, value); }
		}
		public int DSDBM_FN_KEY_LONG_PRESS_PROXY_REF {
			get { return Parent.DSDBM_FN_KEY_LONG_PRESS_PROXY_REF.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_FN_KEY_LONG_PRESS_PROXY_REF.set_ValueLongUnsafe(RecordNumber, value); }
		}
		/// <summary>
		/// Enum properties round-trip through int. The setter stores (int)value and the getter
		/// casts the stored number back unchecked, so a stored 3 reads as
		/// (rdclcm_uiRequestSource_t)3 whether or not that value is named.
		/// </summary>
		public rdclcm_uiRequestSource_t DSDBM_FN_KEY_ID {
			get { return (rdclcm_uiRequestSource_t)Parent.DSDBM_FN_KEY_ID.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_FN_KEY_ID.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public rdclcm_uiOpMode_t DSDBM_FN_KEY_OP_MODE {
			get { return (rdclcm_uiOpMode_t)Parent.DSDBM_FN_KEY_OP_MODE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_FN_KEY_OP_MODE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public dsdbm_enable_t DSDBM_FN_KEY_ENABLE_CUSTOM_PRESS_DURATION {
			get { return (dsdbm_enable_t)Parent.DSDBM_FN_KEY_ENABLE_CUSTOM_PRESS_DURATION.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_FN_KEY_ENABLE_CUSTOM_PRESS_DURATION.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		/// <summary>
		/// Stored in its own column, separate from DSDBM_FN_KEY_ENABLE_CUSTOM_PRESS_DURATION. This
		/// row does not tie the two together, so setting one leaves the other unchanged.
		/// </summary>
		public int DSDBM_FN_KEY_CUSTOM_PRESS_DURATION {
			get { return Parent.DSDBM_FN_KEY_CUSTOM_PRESS_DURATION.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_FN_KEY_CUSTOM_PRESS_DURATION.set_ValueLongUnsafe(RecordNumber, value); }
		}
		#pragma warning restore 1591
	}
}
