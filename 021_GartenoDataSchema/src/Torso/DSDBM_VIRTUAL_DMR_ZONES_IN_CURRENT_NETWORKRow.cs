/////////////////////////
// Garteno DataSchemaItem //
/////////////////////////

namespace Garteno.DataSchema.Torso
{
	// Table name: DSDBM_VIRTUAL_DMR_ZONES_IN_CURRENT_NETWORK
	public class DSDBM_VIRTUAL_DMR_ZONES_IN_CURRENT_NETWORKRow : Row<DSDBM_VIRTUAL_DMR_ZONES_IN_CURRENT_NETWORK>
	{
		/// <summary>
		/// Each property reads or writes the same-named column on Parent, the zone table this row
		/// belongs to, at this row's RecordNumber. No value is cached, so each read reflects the
		/// field's current content.
		/// </summary>
		public int DSDBM_MPT_DMR_ZONES_LABEL_REF
		{
			get { return Parent.DSDBM_MPT_DMR_ZONES_LABEL_REF.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_DMR_ZONES_LABEL_REF.set_ValueLongUnsafe(RecordNumber, value); }
		}
		public string DSDBM_VIRTUAL_MATRIX_ZONE_NAME
		{
			// The zone name is the only string column here; the label reference and network id are
			// read and written as plain ints.
			get { return Parent.DSDBM_VIRTUAL_MATRIX_ZONE_NAME.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_VIRTUAL_MATRIX_ZONE_NAME.set_ValueStringUnsafe(RecordNumber, value); }
		}
		public int DSDBM_MPT_DMR_ZONES_NETWORK_ID
		{
			get { return Parent.DSDBM_MPT_DMR_ZONES_NETWORK_ID.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_DMR_ZONES_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value); }
		}
		public dsdbm_enable_t DSDBM_MPT_DMR_ZONE_HIDDEN
		{
			// The zone flags are kept as integers. The getter casts to dsdbm_enable_t without a
			// range check and the setter stores the enum's integer value, so a read followed by a
			// write keeps any number intact.
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_DMR_ZONE_HIDDEN.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_DMR_ZONE_HIDDEN.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public dsdbm_enable_t DSDBM_MPT_DMR_ZONE_RECIEVE_ONLY
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_DMR_ZONE_RECIEVE_ONLY.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_DMR_ZONE_RECIEVE_ONLY.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public dsdbm_enable_t DSDBM_MPT_DMR_ZONE_NOT_SCANNABLE
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_DMR_ZONE_NOT_SCANNABLE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_DMR_ZONE_NOT_SCANNABLE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
	}
}
