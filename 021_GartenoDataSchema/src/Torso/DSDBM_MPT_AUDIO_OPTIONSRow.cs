/*
 * Exposes one record field as a dsdbm_enable_t, casting the stored integer on every read and
 * write.
 */
namespace Garteno.DataSchema.Torso
{
	public class DSDBM_MPT_AUDIO_OPTIONSRow : Row<DSDBM_MPT_AUDIO_OPTIONS>
	{
		public dsdbm_enable_t DSDBM_MPT_EXTENDED_ALC_ENABLED
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_MPT_EXTENDED_ALC_ENABLED.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MPT_EXTENDED_ALC_ENABLED.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
	}
}
