/*
 * Exposes one workgroup record as properties, each forwarding to the matching field on Parent at
 * this row's RecordNumber, so reads and writes go straight to the table with nothing cached. Label
 * reference, network id and assignments are plain ints, and the name is a string. The hidden,
 * receive-only, broadcast and not-scannable flags are stored as integers and cast to
 * dsdbm_enable_t.
 */
namespace Garteno.DataSchema.Torso
{
	public class DSDBM_VIRTUAL_DMR_WORKGROUPS_IN_CURRENT_NETWORKRow : Row<DSDBM_VIRTUAL_DMR_WORKGROUPS_IN_CURRENT_NETWORK>
	{
		public int DSDBM_WORKGROUPS_LABEL_REF
		{
			get { return Parent.DSDBM_WORKGROUPS_LABEL_REF.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_WORKGROUPS_LABEL_REF.set_ValueLongUnsafe(RecordNumber, value); }
		}
		public string DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME
		{
			get { return Parent.DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME.set_ValueStringUnsafe(RecordNumber, value); }
		}
		public int DSDBM_WORKGROUPS_NETWORK_ID
		{
			get { return Parent.DSDBM_WORKGROUPS_NETWORK_ID.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_WORKGROUPS_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value); }
		}
		public dsdbm_enable_t DSDBM_WORKGROUP_HIDDEN
		{
			// The cast accepts any stored integer, so a value outside the named dsdbm_enable_t
			// members reads back as an unnamed enum value. The setter writes the enum's underlying
			// integer unchanged.
			get { return (dsdbm_enable_t)Parent.DSDBM_WORKGROUP_HIDDEN.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_WORKGROUP_HIDDEN.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public dsdbm_enable_t DSDBM_WORKGROUP_RECEIVE_ONLY
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_WORKGROUP_RECEIVE_ONLY.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_WORKGROUP_RECEIVE_ONLY.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public dsdbm_enable_t DSDBM_WORKGROUP_BROADCAST
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_WORKGROUP_BROADCAST.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_WORKGROUP_BROADCAST.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public dsdbm_enable_t DSDBM_WORKGROUP_NOT_SCANNABLE
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_WORKGROUP_NOT_SCANNABLE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_WORKGROUP_NOT_SCANNABLE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public int DSDBM_WORKGROUP_ASSIGNMENTS
		{
			get { return Parent.DSDBM_WORKGROUP_ASSIGNMENTS.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_WORKGROUP_ASSIGNMENTS.set_ValueLongUnsafe(RecordNumber, value); }
		}
	}
}
