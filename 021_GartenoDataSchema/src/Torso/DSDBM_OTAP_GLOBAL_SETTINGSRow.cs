/*
 * Typed access to one OTAP global settings record. The enable flag is cast between dsdbm_enable_t
 * and int, while the two ID properties pass their int unchanged to and from the parent's fields.
 */
namespace Garteno.DataSchema.Torso
{
	public class DSDBM_OTAP_GLOBAL_SETTINGSRow : Row<DSDBM_OTAP_GLOBAL_SETTINGS>
	{
		public dsdbm_enable_t DSDBM_TRU_ENABLED
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_TRU_ENABLED.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_TRU_ENABLED.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
	
		public int DSDBM_TRU_ENTITY_ID
		{
			get { return Parent.DSDBM_TRU_ENTITY_ID.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_TRU_ENTITY_ID.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		public int DSDBM_TRU_GROUP_ENTITY_ID
		{
			get { return Parent.DSDBM_TRU_GROUP_ENTITY_ID.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_TRU_GROUP_ENTITY_ID.set_ValueLongUnsafe(RecordNumber, value); }
		}
	}
}
