/////////////////////////
// Garteno DataSchemaItem //
/////////////////////////

namespace Garteno.DataSchema.Torso
{
	// Table name: DSDBM_DMR_ZONES_SUBSCRIPTIONS
	public class DSDBM_DMR_ZONES_SUBSCRIPTIONS : DataSchemaItem<DSDBM_DMR_ZONES_SUBSCRIPTIONSRow>
	{
		// Declare DataSchemaItem fields
		public readonly Types.IdbField DSDBM_GROUP_MEMBERSHIP_ZONE_NAME;
		/// <summary>
		/// Each IdbField here is assigned once in the constructor, and
		/// DSDBM_DMR_ZONES_SUBSCRIPTIONSRow reads it through Parent. The row class needs every one
		/// of them set before any of its properties is used.
		/// </summary>
		public readonly Types.IdbField DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME;
		public readonly Types.IdbField DSDBM_GROUP_MEMBERSHIP_GROUP_SELECT_ATTRIBUTES;
		public readonly Types.IdbField DSDBM_GROUP_MEMBERSHIP_GROUP_SCAN_GROUP;
		public readonly Types.IdbField DSDBM_MPT_GROUP_IS_SUBSCRIBED;
		public readonly Types.IdbField DSDBM_GROUP_MEMBERSHIP_NETWORK_ID;

		// Constructor
		public DSDBM_DMR_ZONES_SUBSCRIPTIONS(Types.IdbPartition partition)
			: base(2010, partition)
		{
			// Fetch DataSchemaItem fields
			DSDBM_GROUP_MEMBERSHIP_ZONE_NAME = GetField("DSDBM_GROUP_MEMBERSHIP_ZONE_NAME");
			// Each field is looked up by its column name as a string, so the string, not the C#
			// member name, decides which column is bound. A mistyped string binds whatever
			// GetField returns for that name.
			DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME = GetField("DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME");
			DSDBM_GROUP_MEMBERSHIP_GROUP_SELECT_ATTRIBUTES = GetField("DSDBM_GROUP_MEMBERSHIP_GROUP_SELECT_ATTRIBUTES");
			DSDBM_GROUP_MEMBERSHIP_GROUP_SCAN_GROUP = GetField("DSDBM_GROUP_MEMBERSHIP_GROUP_SCAN_GROUP");
			DSDBM_MPT_GROUP_IS_SUBSCRIBED = GetField("DSDBM_MPT_GROUP_IS_SUBSCRIBED");
			DSDBM_GROUP_MEMBERSHIP_NETWORK_ID = GetField("DSDBM_GROUP_MEMBERSHIP_NETWORK_ID");
		}
	}
}
