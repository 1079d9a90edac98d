/////////////////////////
// Garteno DataSchemaItem //
/////////////////////////

namespace Garteno.DataSchema.Torso
{
	// Table name: DSDBM_VIRTUAL_DMR_WORKGROUPS_IN_CURRENT_NETWORK
	public class DSDBM_VIRTUAL_DMR_WORKGROUPS_IN_CURRENT_NETWORK : DataSchemaItem<DSDBM_VIRTUAL_DMR_WORKGROUPS_IN_CURRENT_NETWORKRow>
	{
		// Declare DataSchemaItem fields
		public readonly Types.IdbField DSDBM_WORKGROUPS_LABEL_REF;
		/// <summary>
		/// These IdbFields are bound once in the constructor and read by
		/// DSDBM_VIRTUAL_DMR_WORKGROUPS_IN_CURRENT_NETWORKRow through Parent. The row class
		/// surfaces the four flag columns, HIDDEN through NOT_SCANNABLE, as dsdbm_enable_t, and the
		/// rest as int or string.
		/// </summary>
		public readonly Types.IdbField DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME;
		public readonly Types.IdbField DSDBM_WORKGROUPS_NETWORK_ID;
		public readonly Types.IdbField DSDBM_WORKGROUP_HIDDEN;
		public readonly Types.IdbField DSDBM_WORKGROUP_RECEIVE_ONLY;
		public readonly Types.IdbField DSDBM_WORKGROUP_BROADCAST;
		public readonly Types.IdbField DSDBM_WORKGROUP_NOT_SCANNABLE;
		public readonly Types.IdbField DSDBM_WORKGROUP_ASSIGNMENTS;

		// Constructor
		public DSDBM_VIRTUAL_DMR_WORKGROUPS_IN_CURRENT_NETWORK(Types.IdbPartition partition)
			: base(2007, partition)
		{
			// Fetch DataSchemaItem fields
			DSDBM_WORKGROUPS_LABEL_REF = GetField("DSDBM_WORKGROUPS_LABEL_REF");
			// Each GetField call binds a member to the column named by its string. The row class
			// relies on every member being set here, since its properties call straight through
			// them.
			DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME = GetField("DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME");
			DSDBM_WORKGROUPS_NETWORK_ID = GetField("DSDBM_WORKGROUPS_NETWORK_ID");
			DSDBM_WORKGROUP_HIDDEN = GetField("DSDBM_WORKGROUP_HIDDEN");
			DSDBM_WORKGROUP_RECEIVE_ONLY = GetField("DSDBM_WORKGROUP_RECEIVE_ONLY");
			DSDBM_WORKGROUP_BROADCAST = GetField("DSDBM_WORKGROUP_BROADCAST");
			DSDBM_WORKGROUP_NOT_SCANNABLE = GetField("DSDBM_WORKGROUP_NOT_SCANNABLE");
			DSDBM_WORKGROUP_ASSIGNMENTS = GetField("DSDBM_WORKGROUP_ASSIGNMENTS");
		}
	}
}
