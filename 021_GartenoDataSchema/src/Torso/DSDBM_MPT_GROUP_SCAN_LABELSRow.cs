/*
 * Gives typed access to one record of the scan group label data: three properties read and write
 * integers, while DSDBM_SCAN_GROUP_LABEL uses the string accessors instead. Every access goes
 * through Parent's field handle at RecordNumber.
 */
namespace Garteno.DataSchema.Torso
{
	public class DSDBM_MPT_GROUP_SCAN_LABELSRow : Row<DSDBM_MPT_GROUP_SCAN_LABELS>
	{
		public int DSDBM_MPT_GROUP_SCAN_VALUE
		{
			get { return Parent.DSDBM_MPT_GROUP_SCAN_VALUE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_GROUP_SCAN_VALUE.set_ValueLongUnsafe(RecordNumber, value); }
		}
		public int DSDBM_MPT_GROUP_SCAN_LABEL_REF
		{
			get { return Parent.DSDBM_MPT_GROUP_SCAN_LABEL_REF.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_GROUP_SCAN_LABEL_REF.set_ValueLongUnsafe(RecordNumber, value); }
		}
		public int DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID
		{
			get { return Parent.DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value); }
		}
		/// <summary>
		/// This is the only property here that uses get_ValueStringUnsafe and set_ValueStringUnsafe
		/// rather than the integer pair.
		/// </summary>
		public string DSDBM_SCAN_GROUP_LABEL
		{
			get { return Parent.DSDBM_SCAN_GROUP_LABEL.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_SCAN_GROUP_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
		}
	}
}
