/*
 * Gives typed, per-record access to the columns of a DSDBM_FN_KEY table. Each property reads or
 * writes the parent table's field of the same name at this row's RecordNumber, so the row holds no
 * values of its own and every get or set goes to the parent's field. Enum-typed columns are stored
 * as integers and cast on the way in and out.
 */
using XpaCore;
using Types;
namespace Garteno.DataSchema.Head
{
	/// <summary>
	/// Defines the meanings of the columns in a particular <see cref="Row{DSDBM_FN_KEY}"/> row.
	/// </summary>
	public class DSDBM_FN_KEYRow : Row<DSDBM_FN_KEY>
	{
		public int DSDBM_FN_KEY_DOWN_PROXY_REF {
			get { return Parent.DSDBM_FN_KEY_DOWN_PROXY_REF.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_FN_KEY_DOWN_PROXY_REF.set_ValueLongUnsafe(RecordNumber,value); }
		}

		public int DSDBM_FN_KEY_UP_PROXY_REF {
			get { return Parent.DSDBM_FN_KEY_UP_PROXY_REF.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_FN_KEY_UP_PROXY_REF.set_ValueLongUnsafe(RecordNumber,value); }
		}

		public int DSDBM_FN_KEY_SHORT_PRESS_PROXY_REF {
			get { return Parent.DSDBM_FN_KEY_SHORT_PRESS_PROXY_REF.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_FN_KEY_SHORT_PRESS_PROXY_REF.set_ValueLongUnsafe(RecordNumber,value); }
		}

		public int DSDBM_FN_KEY_LONG_PRESS_PROXY_REF {
			get { return Parent.DSDBM_FN_KEY_LONG_PRESS_PROXY_REF.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_FN_KEY_LONG_PRESS_PROXY_REF.set_ValueLongUnsafe(RecordNumber,value); }
		}

		/// <summary>
		/// C# does not check this cast from the stored integer, so a value that names no
		/// rdclcm_uiRequestSource_t member comes back as that raw number instead of failing.
		/// </summary>
		public rdclcm_uiRequestSource_t DSDBM_FN_KEY_ID {
			get { return (rdclcm_uiRequestSource_t)Parent.DSDBM_FN_KEY_ID.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_FN_KEY_ID.set_ValueLongUnsafe(RecordNumber,(int)value); }
		}

		public rdclcm_uiOpMode_t DSDBM_FN_KEY_OP_MODE {
			get { return (rdclcm_uiOpMode_t)Parent.DSDBM_FN_KEY_OP_MODE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_FN_KEY_OP_MODE.set_ValueLongUnsafe(RecordNumber,(int)value); }
		}

		public dsdbm_enable_t DSDBM_FN_KEY_ENABLE_CUSTOM_PRESS_DURATION {
			get { return (dsdbm_enable_t)Parent.DSDBM_FN_KEY_ENABLE_CUSTOM_PRESS_DURATION.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_FN_KEY_ENABLE_CUSTOM_PRESS_DURATION.set_ValueLongUnsafe(RecordNumber,(int)value); }
		}

		/// <summary>
		/// This value is read and written separately from
		/// DSDBM_FN_KEY_ENABLE_CUSTOM_PRESS_DURATION, and nothing here ties the two together.
		/// </summary>
		public int DSDBM_FN_KEY_CUSTOM_PRESS_DURATION {
			get { return Parent.DSDBM_FN_KEY_CUSTOM_PRESS_DURATION.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_FN_KEY_CUSTOM_PRESS_DURATION.set_ValueLongUnsafe(RecordNumber,value); }
		}
	}
}
