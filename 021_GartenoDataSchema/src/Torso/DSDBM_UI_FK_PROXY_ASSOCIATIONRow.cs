/*
 * Reads and writes one proxy association record through the parent's handles at RecordNumber. The
 * two enum properties store (int)value and cast back unchecked, so any stored integer, such as 5,
 * comes back as that enum value whether or not it is named.
 */
using XpaCore;
namespace Garteno.DataSchema.Torso {
	public class DSDBM_UI_FK_PROXY_ASSOCIATIONRow :
		Row<Garteno.DataSchema.Torso.DSDBM_UI_FK_PROXY_ASSOCIATION> {
#pragma warning disable 1591
		public int DSDBM_FN_PROXY_ID {
			get { return Parent.DSDBM_FN_PROXY_ID.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_FN_PROXY_ID.set_ValueLongUnsafe(RecordNumber, value); }
		}
		public rdclcm_proxyActionType_t DSDBM_FN_PROXY_TYPE {
			get { return (rdclcm_proxyActionType_t)Parent.DSDBM_FN_PROXY_TYPE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_FN_PROXY_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public rdclcm_uiOpMode_t DSDBM_FN_PROXY_OP_MODE {
			get { return (rdclcm_uiOpMode_t)Parent.DSDBM_FN_PROXY_OP_MODE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_FN_PROXY_OP_MODE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		#pragma warning restore 1591
	}
}
