/*
 * Binds the virtual DMR network identity codes table in a partition. A fixed table number goes to
 * the base constructor, and the seven columns are then fetched by name with GetField into readonly
 * fields. DSDBM_VIRTUAL_DMR_NETWORK_IDENTITY_CODESRow reads and writes each record through these
 * fields, so the strings here decide which column every row property touches.
 */
using ComVectorLib1;
using Types;

// DSDBM_VIRTUAL_DMR_NETWORK_IDENTITY_CODES

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_VIRTUAL_DMR_NETWORK_IDENTITY_CODES : DataSchemaItem<DSDBM_VIRTUAL_DMR_NETWORK_IDENTITY_CODESRow>
	{
		public DSDBM_VIRTUAL_DMR_NETWORK_IDENTITY_CODES(IdbPartition partition)
			: base(2001, partition)
		{
			DSDBM_DMR_NIC_NETWORK_ID = GetField("DSDBM_DMR_NIC_NETWORK_ID");
			DSDBM_DMR_NIC_NAV_LABEL = GetField("DSDBM_DMR_NIC_NAV_LABEL");
			DSDBM_DMR_MODEL = GetField("DSDBM_DMR_MODEL");
			DSDBM_DMR_LA = GetField("DSDBM_DMR_LA");
			DSDBM_DMR_NETWORK_IDENTITY_CODE = GetField("DSDBM_DMR_NETWORK_IDENTITY_CODE");
			DSDBM_DMR_NETWORK_IDENTITY_CODES_UID = GetField("DSDBM_DMR_NETWORK_IDENTITY_CODES_UID");
			DSDBM_DMR_CONTROL_CATEGORY = GetField("DSDBM_DMR_CONTROL_CATEGORY");
		}
		public readonly IdbField DSDBM_DMR_NIC_NETWORK_ID;
		public readonly IdbField DSDBM_DMR_NIC_NAV_LABEL;
		public readonly IdbField DSDBM_DMR_MODEL;
		public readonly IdbField DSDBM_DMR_LA;
		public readonly IdbField DSDBM_DMR_NETWORK_IDENTITY_CODE;
		public readonly IdbField DSDBM_DMR_NETWORK_IDENTITY_CODES_UID;
		public readonly IdbField DSDBM_DMR_CONTROL_CATEGORY;
	} // class DSDBM_VIRTUAL_DMR_NETWORK_IDENTITY_CODES
} // namespace
