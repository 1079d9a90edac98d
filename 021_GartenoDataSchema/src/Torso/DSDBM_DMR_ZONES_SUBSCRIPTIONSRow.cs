/*
 * Gives typed access to one record of the zone subscription table. Each property forwards to the
 * matching IdbField on Parent with this row's RecordNumber, so nothing is cached and every read
 * goes to the field. Strings pass through as strings and plain numbers as int. The two enum-typed
 * columns are stored as integers and cast on the way in and out.
 */
namespace Garteno.DataSchema.Torso
{
	public class DSDBM_DMR_ZONES_SUBSCRIPTIONSRow : Row<DSDBM_DMR_ZONES_SUBSCRIPTIONS>
	{
		public string DSDBM_GROUP_MEMBERSHIP_ZONE_NAME
		{
			get { return Parent.DSDBM_GROUP_MEMBERSHIP_ZONE_NAME.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_GROUP_MEMBERSHIP_ZONE_NAME.set_ValueStringUnsafe(RecordNumber, value); }
		}
		public string DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME
		{
			get { return Parent.DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME.set_ValueStringUnsafe(RecordNumber, value); }
		}
		public dsdbm_groupSelect_t DSDBM_GROUP_MEMBERSHIP_GROUP_SELECT_ATTRIBUTES
		{
			// The cast does no range check, so a stored number with no named dsdbm_groupSelect_t
			// member comes back as an unnamed enum value instead of failing.
			get { return (dsdbm_groupSelect_t)Parent.DSDBM_GROUP_MEMBERSHIP_GROUP_SELECT_ATTRIBUTES.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_GROUP_MEMBERSHIP_GROUP_SELECT_ATTRIBUTES.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public string DSDBM_GROUP_MEMBERSHIP_GROUP_SCAN_GROUP
		{
			get { return Parent.DSDBM_GROUP_MEMBERSHIP_GROUP_SCAN_GROUP.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_GROUP_MEMBERSHIP_GROUP_SCAN_GROUP.set_ValueStringUnsafe(RecordNumber, value); }
		}
		public dsdbm_mptGroupIsSubscribed_t DSDBM_MPT_GROUP_IS_SUBSCRIBED
		{
			get { return (dsdbm_mptGroupIsSubscribed_t)Parent.DSDBM_MPT_GROUP_IS_SUBSCRIBED.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_GROUP_IS_SUBSCRIBED.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public int DSDBM_GROUP_MEMBERSHIP_NETWORK_ID
		{
			get { return Parent.DSDBM_GROUP_MEMBERSHIP_NETWORK_ID.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_GROUP_MEMBERSHIP_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value); }
		}
	}
}
