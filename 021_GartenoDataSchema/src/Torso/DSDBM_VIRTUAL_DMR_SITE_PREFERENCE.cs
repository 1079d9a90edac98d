/*
 * Binds the virtual DMR site preference table in a partition. The base constructor gets a fixed
 * table number, then four columns are looked up by name with GetField. The results go into
 * readonly fields that every row object of this table reaches through Parent.
 */
using ComVectorLib1;
using Types;

// DSDBM_VIRTUAL_DMR_SITE_PREFERENCE

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_VIRTUAL_DMR_SITE_PREFERENCE : DataSchemaItem<DSDBM_VIRTUAL_DMR_SITE_PREFERENCERow>
	{
		public DSDBM_VIRTUAL_DMR_SITE_PREFERENCE(IdbPartition partition)
			: base(2003, partition)
		{
			DSDBM_DMR_SITE_PREFERENCE_NIC_UID = GetField("DSDBM_DMR_SITE_PREFERENCE_NIC_UID");
			DSDBM_DMR_SITE_PREF_FIELD_LENGTH = GetField("DSDBM_DMR_SITE_PREF_FIELD_LENGTH");
			DSDBM_DMR_SITE_PREF_PRIORITY = GetField("DSDBM_DMR_SITE_PREF_PRIORITY");
			DSDBM_DMR_SITE_PREF_VALUE = GetField("DSDBM_DMR_SITE_PREF_VALUE");
		}
		public readonly IdbField DSDBM_DMR_SITE_PREFERENCE_NIC_UID;
		public readonly IdbField DSDBM_DMR_SITE_PREF_FIELD_LENGTH;
		public readonly IdbField DSDBM_DMR_SITE_PREF_PRIORITY;
		public readonly IdbField DSDBM_DMR_SITE_PREF_VALUE;
	} // class DSDBM_VIRTUAL_DMR_SITE_PREFERENCE
} // namespace
