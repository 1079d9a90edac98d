/*
 * Wraps one record of the 16-way selector network table as typed properties that read and write
 * the parent table's fields at this row's RecordNumber on every use. The record type is kept as an
 * integer and cast to and from iohp_portableSelectorSettings_t. The two option columns are
 * strings, and position and network id are plain ints.
 */
using XpaCore;
namespace Garteno.DataSchema.Torso
{
	public class DSDBM_VIRTUAL_16_WAY_SELECTOR_NETWORKSRow : Row<DSDBM_VIRTUAL_16_WAY_SELECTOR_NETWORKS>
	{
		public iohp_portableSelectorSettings_t DSDBM_16_WAY_RECORD_TYPE_TRUNKED
		{
			// The cast does no range check, so an integer with no named member comes back as an
			// unnamed enum value.
			get { return (iohp_portableSelectorSettings_t)Parent.DSDBM_16_WAY_RECORD_TYPE_TRUNKED.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_16_WAY_RECORD_TYPE_TRUNKED.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public int DSDBM_16_WAY_POSITION_TRUNKED
		{
			get { return Parent.DSDBM_16_WAY_POSITION_TRUNKED.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_16_WAY_POSITION_TRUNKED.set_ValueLongUnsafe(RecordNumber, value); }
		}
		public string DSDBM_16_WAY_OPTION_TRUNKED
		{
			get { return Parent.DSDBM_16_WAY_OPTION_TRUNKED.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_16_WAY_OPTION_TRUNKED.set_ValueStringUnsafe(RecordNumber, value); }
		}
		public string DSDBM_16_WAY_OPTION_FILTER_TRUNKED
		{
			get { return Parent.DSDBM_16_WAY_OPTION_FILTER_TRUNKED.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_16_WAY_OPTION_FILTER_TRUNKED.set_ValueStringUnsafe(RecordNumber, value); }
		}
		public int DSDBM_MPT_DMR_16_WAY_NETWORK_ID_TRUNKED
		{
			get { return Parent.DSDBM_MPT_DMR_16_WAY_NETWORK_ID_TRUNKED.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_DMR_16_WAY_NETWORK_ID_TRUNKED.set_ValueLongUnsafe(RecordNumber, value); }
		}
	}
}
