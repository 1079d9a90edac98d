/*
 * Exposes one record of the non-applicable channel table as five int properties. Each one reads or
 * writes the parent table's field at this row's RecordNumber, with no caching or validation in
 * between. The FROM and TO columns are separate, and nothing here checks that FROM is not above
 * TO, so callers must keep any such rule.
 */
namespace Garteno.DataSchema.Torso
{
	public class DSDBM_MPT_NON_APPLICABLE_CHANNELSRow : Row<DSDBM_MPT_NON_APPLICABLE_CHANNELS>
	{
		public int DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM
		{
			get { return Parent.DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM.set_ValueLongUnsafe(RecordNumber, value); }
		}
		public int DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO
		{
			get { return Parent.DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO.set_ValueLongUnsafe(RecordNumber, value); }
		}
		public int DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID
		{
			get { return Parent.DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value); }
		}
		public int DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM_IDT
		{
			get { return Parent.DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM_IDT.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM_IDT.set_ValueLongUnsafe(RecordNumber, value); }
		}
		public int DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO_IDT
		{
			get { return Parent.DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO_IDT.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO_IDT.set_ValueLongUnsafe(RecordNumber, value); }
		}
	}
}
