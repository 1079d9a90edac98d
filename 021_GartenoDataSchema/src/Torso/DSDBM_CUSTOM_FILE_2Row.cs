/*
 * Maps one column of a table record to a property that reads and writes the parent table's field
 * at this row's RecordNumber.
 */
namespace Garteno.DataSchema.Torso
{
	public class DSDBM_CUSTOM_FILE_2Row : Row<DSDBM_CUSTOM_FILE_2>
	{
		public ComVectorLib1.VLong DSDBM_CUSTOM_FILE_2_LINE
		{
			get { return Parent.DSDBM_CUSTOM_FILE_2_LINE.get_ValueNumListUnsafe(RecordNumber); }
			set { Parent.DSDBM_CUSTOM_FILE_2_LINE.set_ValueNumListUnsafe(RecordNumber, value); }
		}
	}
}
