/*
 * Exposes a record's one hookswitch setting as dsdbm_enable_t, casting the stored integer
 * unchecked on read and back to an integer on write.
 */
namespace Garteno.DataSchema.Torso
{
	public class DSDBM_MPT_PTT_OPERATIONRow : Row<DSDBM_MPT_PTT_OPERATION>
	{
		public dsdbm_enable_t DSDBM_MPT_IGNORE_HOOKSWITCH_CALL_OPERATION
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_IGNORE_HOOKSWITCH_CALL_OPERATION.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_IGNORE_HOOKSWITCH_CALL_OPERATION.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
	}
}
