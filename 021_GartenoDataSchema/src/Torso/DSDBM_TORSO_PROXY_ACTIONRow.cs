/*
 * Wraps one proxy action record. Every property reads or writes the matching column on
 * DSDBM_TORSO_PROXY_ACTION at this row's RecordNumber, so the row keeps no values of its own.
 */
using XpaCore;
namespace Garteno.DataSchema.Torso {
	public class DSDBM_TORSO_PROXY_ACTIONRow :
		Row<Garteno.DataSchema.Torso.DSDBM_TORSO_PROXY_ACTION> {
#pragma warning disable 1591
		public int DSDBM_TORSO_FN_PROXY_ID {
			get { return Parent.DSDBM_TORSO_FN_PROXY_ID.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_TORSO_FN_PROXY_ID.set_ValueLongUnsafe(RecordNumber, value); }
		}
		public rdclcm_uiOpMode_t DSDBM_TORSO_FN_PROXY_OP_MODE {
			get { return (rdclcm_uiOpMode_t)Parent.DSDBM_TORSO_FN_PROXY_OP_MODE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_TORSO_FN_PROXY_OP_MODE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public int DSDBM_FN_PROXY_GROUP {
			get { return Parent.DSDBM_FN_PROXY_GROUP.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_FN_PROXY_GROUP.set_ValueLongUnsafe(RecordNumber, value); }
		}
		/// <summary>
		/// The action type is stored as an int and cast back unchecked, so a stored 42 yields
		/// (uicmpa_radioProgrammableActionType_t)42 even if that enum defines no such member.
		/// </summary>
		public uicmpa_radioProgrammableActionType_t DSDBM_FN_PROXY_ACTION_TYPE {
			get { return (uicmpa_radioProgrammableActionType_t)Parent.DSDBM_FN_PROXY_ACTION_TYPE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_FN_PROXY_ACTION_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		/// <summary>
		/// P1 and P2 are untyped integers, and nothing here relates them to the action type.
		/// </summary>
		public int DSDBM_FN_PROXY_ACTION_P1 {
			get { return Parent.DSDBM_FN_PROXY_ACTION_P1.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_FN_PROXY_ACTION_P1.set_ValueLongUnsafe(RecordNumber, value); }
		}
		public int DSDBM_FN_PROXY_ACTION_P2 {
			get { return Parent.DSDBM_FN_PROXY_ACTION_P2.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_FN_PROXY_ACTION_P2.set_ValueLongUnsafe(RecordNumber, value); }
		}
		/// <summary>
		/// The label is the only text column and uses the string accessors. The LABEL_DEFINED
		/// column below is separate and is not updated when the label is set.
		/// </summary>
		public string DSDBM_TORSO_PROG_ACTION_LABEL {
			get { return Parent.DSDBM_TORSO_PROG_ACTION_LABEL.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_TORSO_PROG_ACTION_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
		}
		public dsdbm_enable_t DSDBM_CUSTOM_TOSRO_PROG_ACTION_LABEL_DEFINED {
			get { return (dsdbm_enable_t)Parent.DSDBM_CUSTOM_TOSRO_PROG_ACTION_LABEL_DEFINED.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_CUSTOM_TOSRO_PROG_ACTION_LABEL_DEFINED.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		#pragma warning restore 1591
	}
}
