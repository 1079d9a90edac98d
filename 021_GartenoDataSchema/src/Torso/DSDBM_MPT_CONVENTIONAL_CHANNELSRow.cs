/*
 * Gives typed per-record access to the seven conventional-channel fields: each property takes its
 * field handle from Parent and reads or writes the slot at RecordNumber directly, with nothing
 * cached in the row. Six properties pass integers straight through; one casts to and from an enum.
 */
namespace Garteno.DataSchema.Torso
{
	public class DSDBM_MPT_CONVENTIONAL_CHANNELSRow : Row<DSDBM_MPT_CONVENTIONAL_CHANNELS>
	{
		public int DSDBM_MPT_CONVENTIONAL_CHANNEL_ACCESS_NUM
		{
			get { return Parent.DSDBM_MPT_CONVENTIONAL_CHANNEL_ACCESS_NUM.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_CONVENTIONAL_CHANNEL_ACCESS_NUM.set_ValueLongUnsafe(RecordNumber, value); }
		}
		/// <summary>
		/// The stored integer is cast to pscmgp_globalPresetsChannelType_t without a range check,
		/// so a value with no named member comes back as an unnamed enum value rather than failing.
		/// </summary>
		public pscmgp_globalPresetsChannelType_t DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE
		{
			get { return (pscmgp_globalPresetsChannelType_t)Parent.DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public int DSDBM_MPT_CONVENTIONAL_CHANNEL_OR_GROUP
		{
			get { return Parent.DSDBM_MPT_CONVENTIONAL_CHANNEL_OR_GROUP.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_CONVENTIONAL_CHANNEL_OR_GROUP.set_ValueLongUnsafe(RecordNumber, value); }
		}
		public int DSDBM_MPT_CONV_CHANNELS_NETWORK_ID
		{
			get { return Parent.DSDBM_MPT_CONV_CHANNELS_NETWORK_ID.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_CONV_CHANNELS_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value); }
		}
		public int DSDBM_MPT_CONV_CHAN_ACCESS_NUMBER_UI
		{
			get { return Parent.DSDBM_MPT_CONV_CHAN_ACCESS_NUMBER_UI.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_CONV_CHAN_ACCESS_NUMBER_UI.set_ValueLongUnsafe(RecordNumber, value); }
		}
		public int DSDBM_MPT_CONV_CHAN_ZONE_ID
		{
			get { return Parent.DSDBM_MPT_CONV_CHAN_ZONE_ID.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_CONV_CHAN_ZONE_ID.set_ValueLongUnsafe(RecordNumber, value); }
		}
		/// <summary>
		/// No range check is made here; the setter forwards whatever integer it is given.
		/// </summary>
		public int DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID
		{
			get { return Parent.DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID.set_ValueLongUnsafe(RecordNumber, value); }
		}
	}
}
