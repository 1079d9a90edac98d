/*
 * Binds the OTAP global settings schema item to its three fields, each looked up by name once
 * after the base constructor has run. DSDBM_OTAP_GLOBAL_SETTINGSRow uses these fields.
 */
using Garteno.DataSchema;
using Types;
namespace Garteno.DataSchema.Torso
{
	public class DSDBM_OTAP_GLOBAL_SETTINGS : DataSchemaItem<DSDBM_OTAP_GLOBAL_SETTINGSRow>
	{
		public readonly IdbField DSDBM_TRU_ENABLED;
	
		public readonly IdbField DSDBM_TRU_ENTITY_ID;
	
		public readonly IdbField DSDBM_TRU_GROUP_ENTITY_ID;
	
		public DSDBM_OTAP_GLOBAL_SETTINGS(IdbPartition partition)
			: base(245, partition)
		{
			DSDBM_TRU_ENABLED = GetField("DSDBM_TRU_ENABLED");
			DSDBM_TRU_ENTITY_ID = GetField("DSDBM_TRU_ENTITY_ID");
			DSDBM_TRU_GROUP_ENTITY_ID = GetField("DSDBM_TRU_GROUP_ENTITY_ID");
		}
	}
}
