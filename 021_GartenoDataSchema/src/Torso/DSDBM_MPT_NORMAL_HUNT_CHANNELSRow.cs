/*
 * Gives a typed view of one hunt channel record, forwarding each get and set to the parent's
 * handle at the inherited RecordNumber. The channel type is cast between int and
 * dsdbm_channelType_t. The other three properties pass through as ints with no range check.
 */
namespace Garteno.DataSchema.Torso
{
	using System.Linq.Expressions;
	using Types;
	
	
	public class DSDBM_MPT_NORMAL_HUNT_CHANNELSRow:
		Row<DSDBM_MPT_NORMAL_HUNT_CHANNELS>
	{
		public int DSDBM_MPT_NORMAL_HUNT_CHANNEL_NUMBER
		{
			get { return this.Parent.DSDBM_MPT_NORMAL_HUNT_CHANNEL_NUMBER.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_NORMAL_HUNT_CHANNEL_NUMBER.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		/// <summary>
		/// The enum cast does not validate, so a stored integer with no named dsdbm_channelType_t
		/// member reads back as an unnamed enum value instead of raising an error.
		/// </summary>
		public dsdbm_channelType_t DSDBM_MPT_NORMAL_HUNT_CHANNEL_TYPE
		{
			get { return (dsdbm_channelType_t) this.Parent.DSDBM_MPT_NORMAL_HUNT_CHANNEL_TYPE.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_NORMAL_HUNT_CHANNEL_TYPE.set_ValueLongUnsafe(this.RecordNumber, (int) value); }
		}
		
		public int DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID
		{
			get { return this.Parent.DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
		
		public int DSDBM_MPT_HUNT_CHANNEL_IDT
		{
			get { return this.Parent.DSDBM_MPT_HUNT_CHANNEL_IDT.get_ValueLongUnsafe(this.RecordNumber); }
			set { this.Parent.DSDBM_MPT_HUNT_CHANNEL_IDT.set_ValueLongUnsafe(this.RecordNumber, value); }
		}
	}
}
