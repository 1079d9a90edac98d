/*
 * Presents one record of the trunked portable network table as typed properties, each reading or
 * writing the parent table's field at this row's RecordNumber on every access. Six integer columns
 * are surfaced as enums: the settings type, the two selector operations, the 3-way and 16-way
 * assignments and the 16-way selector type. Each is cast on read and written back as its integer
 * value. The network id is a plain int and the three VALUE columns are strings.
 */
using XpaCore;
namespace Garteno.DataSchema.Torso
{
	public class DSDBM_VIRTUAL_PORTABLE_NETWORK_TRUNKEDRow : Row<DSDBM_VIRTUAL_PORTABLE_NETWORK_TRUNKED>
	{
		public iohp_portableSelectorSettings_t DSDBM_SELECTOR_SETTINGS_TYPE_TRUNKED
		{
			get { return (iohp_portableSelectorSettings_t)Parent.DSDBM_SELECTOR_SETTINGS_TYPE_TRUNKED.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SELECTOR_SETTINGS_TYPE_TRUNKED.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public iohp_portableSelectorOperation_t DSDBM_16WAY_SELECTOR_OPERATION_TRUNKED
		{
			// The 16-way and 3-way operations share iohp_portableSelectorOperation_t, so a value
			// read from one can be assigned to the other, though each is stored in its own column.
			get { return (iohp_portableSelectorOperation_t)Parent.DSDBM_16WAY_SELECTOR_OPERATION_TRUNKED.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_16WAY_SELECTOR_OPERATION_TRUNKED.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public iohp_portableSelectorOperation_t DSDBM_3WAY_SELECTOR_OPERATION_TRUNKED
		{
			get { return (iohp_portableSelectorOperation_t)Parent.DSDBM_3WAY_SELECTOR_OPERATION_TRUNKED.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_3WAY_SELECTOR_OPERATION_TRUNKED.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public iohp_portable3WayAssignment_t DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED
		{
			get { return (iohp_portable3WayAssignment_t)Parent.DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public iohp_portable16WayAssignment_t DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED
		{
			get { return (iohp_portable16WayAssignment_t)Parent.DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public int DSDBM_MPT_DMR_NETWORK_ID_TRUNKED
		{
			get { return Parent.DSDBM_MPT_DMR_NETWORK_ID_TRUNKED.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_DMR_NETWORK_ID_TRUNKED.set_ValueLongUnsafe(RecordNumber, value); }
		}
		public pcapps_chanListTypeSelect_t DSDBM_MPT_DMR_16_WAY_SELECTOR_TYPE_TRUNKED
		{
			// The 16-way selector type uses pcapps_chanListTypeSelect_t, a different enum family
			// from the iohp_ types above. As with them, the cast does no range check, so an
			// unnamed integer survives a read and write unchanged.
			get { return (pcapps_chanListTypeSelect_t)Parent.DSDBM_MPT_DMR_16_WAY_SELECTOR_TYPE_TRUNKED.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_DMR_16_WAY_SELECTOR_TYPE_TRUNKED.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public string DSDBM_3WAY_TRUNKED_VALUE_A
		{
			get { return Parent.DSDBM_3WAY_TRUNKED_VALUE_A.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_3WAY_TRUNKED_VALUE_A.set_ValueStringUnsafe(RecordNumber, value); }
		}
		public string DSDBM_3WAY_TRUNKED_VALUE_B
		{
			get { return Parent.DSDBM_3WAY_TRUNKED_VALUE_B.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_3WAY_TRUNKED_VALUE_B.set_ValueStringUnsafe(RecordNumber, value); }
		}
		public string DSDBM_3WAY_TRUNKED_VALUE_C
		{
			get { return Parent.DSDBM_3WAY_TRUNKED_VALUE_C.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_3WAY_TRUNKED_VALUE_C.set_ValueStringUnsafe(RecordNumber, value); }
		}
	}
}
