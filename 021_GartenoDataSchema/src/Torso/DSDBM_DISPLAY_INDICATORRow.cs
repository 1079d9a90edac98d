/*
 * Gives typed property access to one record of the display indicator table. Each property reads or
 * writes a single column of Parent at this row's RecordNumber, so the row caches nothing: every
 * get reflects current storage and every set writes straight through.
 */
namespace Garteno.DataSchema.Torso {
	public class DSDBM_DISPLAY_INDICATORRow :
		Row<Garteno.DataSchema.Torso.DSDBM_DISPLAY_INDICATOR> {

		#region Fields
#pragma warning disable 1591

        /// <summary>
        /// Text columns use the string accessors, while every other property here goes through the
        /// integer accessors.
        /// </summary>
        public string DSDBM_DISPLAY_INDICATOR_STRING {
            get { return Parent.DSDBM_DISPLAY_INDICATOR_STRING.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_DISPLAY_INDICATOR_STRING.set_ValueStringUnsafe(RecordNumber, value); }
        }

        /// <summary>
        /// Enum columns are held as integers. The setter stores (int)value and the getter casts
        /// back without checking, so a stored 7 comes back as (uicmin_displayModeId_t)7 even if
        /// that enum has no member with value 7.
        /// </summary>
        public uicmin_displayModeId_t DSDBM_DISPLAY_INDICATOR_MODE {
            get { return (uicmin_displayModeId_t)Parent.DSDBM_DISPLAY_INDICATOR_MODE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DISPLAY_INDICATOR_MODE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public int DSDBM_DISPLAY_INDICATOR_DURATION {
            get { return Parent.DSDBM_DISPLAY_INDICATOR_DURATION.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DISPLAY_INDICATOR_DURATION.set_ValueLongUnsafe(RecordNumber, value); }
        }

        public dsdbm_enable_t DSDBM_DISPLAY_INDICATOR_OPAQUE {
            get { return (dsdbm_enable_t)Parent.DSDBM_DISPLAY_INDICATOR_OPAQUE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DISPLAY_INDICATOR_OPAQUE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public uifmwm_stringId_t DSDBM_DISPLAY_STRING_ID {
            get { return (uifmwm_stringId_t)Parent.DSDBM_DISPLAY_STRING_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DISPLAY_STRING_ID.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public int DSDBM_DISPLAY_WIDTH_FOR_STRING {
            get { return Parent.DSDBM_DISPLAY_WIDTH_FOR_STRING.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DISPLAY_WIDTH_FOR_STRING.set_ValueLongUnsafe(RecordNumber, value); }
        }

        public int DSDBM_GENERATE_DEFAULT {
            get { return Parent.DSDBM_GENERATE_DEFAULT.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_GENERATE_DEFAULT.set_ValueLongUnsafe(RecordNumber, value); }
        }
		#pragma warning restore 1591
		#endregion Fields

	}
}
