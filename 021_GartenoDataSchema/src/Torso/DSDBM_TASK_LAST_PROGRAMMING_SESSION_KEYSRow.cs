/*
 * Exposes a record's one session key field as a VLong value, read and written whole through the
 * parent's field at this RecordNumber.
 */
using ComVectorLib1;
namespace Garteno.DataSchema.Torso
{
	public class DSDBM_TASK_LAST_PROGRAMMING_SESSION_KEYSRow : Row<DSDBM_TASK_LAST_PROGRAMMING_SESSION_KEYS>
	{
		public VLong DSDBM_TASK_PROGRAMMING_SESSION_KEY
		{
			get { return Parent.DSDBM_TASK_PROGRAMMING_SESSION_KEY.get_ValueNumListUnsafe(RecordNumber); }
			set { Parent.DSDBM_TASK_PROGRAMMING_SESSION_KEY.set_ValueNumListUnsafe(RecordNumber, value); }
		}
	}
}
