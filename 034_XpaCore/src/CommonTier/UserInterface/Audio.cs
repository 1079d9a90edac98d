using System.Linq;
using Garteno.DataSchema;
using Types;

namespace XpaCore.CommonTier.UserInterface
{
  /// <summary>
  /// Contains common code relating to the audio settings and related code

  /// </summary>
  public class Audio
  {
    /// <summary>
    /// Disables the received audio gain

    /// </summary>
    /// <param name="provider">The provider.</param>
    public virtual void DisableReceivedAudioGain(Iprovider provider)
    {
      // The gain is set to 0 on record 1 only.
      provider.Items[(int)dsdbm_items_main.DSDBM_AUDIO_PARAMS_RECORD].Fields["DSDBM_RECEIVED_AUDIO_GAIN"].set_ValueLong(1, 0);
    }

    /// <summary>
    /// Checks whether programmable mic sensitivity is enabled

    /// </summary>
    /// <param name="provider">The provider.</param>
    public virtual bool IsProgrammableMicSensitivityEnabled(Iprovider provider)
    {
      var channels = provider.Items[(int) dsdbm_items_main.DSDBM_CHANNEL_RECORD];

      // One channel with extended ALC equal to 1 is enough. With no channel records the result is
      // false.
      var isProgrammableChannelEnabled = channels.RecordNumbers.Any(r => channels.Fields["DSDBM_CHANNEL_EXTENDED_ALC_ENABLED"].get_ValueLong(r) == 1);

      // The MPT base record is read only if it exists, so a provider without it gives false here
      // instead of indexing a missing item.
      var isProgrammableTrunkedEnabled = provider.Items.Exists((int)dsdbm_items_main.DSDBM_MPT_BASE_RECORD) &&
                                         (provider.Items[(int) dsdbm_items_main.DSDBM_MPT_BASE_RECORD].Fields["DSDBM_MPT_EXTENDED_ALC_ENABLED"].get_ValueLong(1) == 1);

      return isProgrammableChannelEnabled || isProgrammableTrunkedEnabled;
    }
  }
}
