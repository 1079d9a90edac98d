/*
 * Decides whether any MPT trunked channel block produces a restricted transmit frequency.
 * MptDmrTrunkedChannels supplies the candidate block record numbers and expands each block into
 * its frequencies. The inputs are the block's network ID, start and stop channel, base frequency
 * and spacing, all read from the MPT generic channel item. FccRestrictions judges each frequency,
 * and the scan stops at the first restricted one.
 */
using System.Linq;

using Garteno.DataSchema;
using Garteno.Utilities;

using Types;

using XpaCore.CommonTier.MptDmrTrunking;

using Range = Garteno.Utilities.Range<double>;

namespace XpaCore.CommonTier.PreProgramValidation.FccNarrowbanding
{
    public class FccRestrictedMptChannels
    {
        public virtual bool AreAnyMptChannelsRestricted(Iprovider provider, FccRestrictions fccRestrictions, MptDmrTrunkedChannels trunkedChannels)
        {
            var channelBlockRecords = trunkedChannels.ListMidAndWideBandChannelBlocks(provider);

            // With no candidate blocks nothing can be restricted, so the field lookups below are
            // skipped.
            if (!channelBlockRecords.Any())
            {
                return false;
            }

            var networkChannelBlockItem = provider.Items[(int) dsdbm_items_main.DSDBM_MPT_GEN_CHANNEL];
            var networkIdField = networkChannelBlockItem.Fields[dsdbm_mpt_gen_channel.DSDBM_MPT_TRK_NETWORK_ID];
            var startChannelNumberField = networkChannelBlockItem.Fields[dsdbm_mpt_gen_channel.DSDBM_MPT_TRK_START_CHANNEL_UI];
            var stopChannelNumberField = networkChannelBlockItem.Fields[dsdbm_mpt_gen_channel.DSDBM_MPT_TRK_STOP_CHANNEL_UI];
            var baseFrequencyField = networkChannelBlockItem.Fields[dsdbm_mpt_gen_channel.DSDBM_MPT_TRK_TX_FREQ_UI];
            var channelSpacingField = networkChannelBlockItem.Fields[dsdbm_mpt_gen_channel.DSDBM_MPT_TRK_TX_CHAN_SPACE_UI];

            foreach (var record in channelBlockRecords)
            {
                var networkId = networkIdField.get_ValueLong(record);
                var startChannelNumber = startChannelNumberField.get_ValueLong(record);
                var stopChannelNumber = stopChannelNumberField.get_ValueLong(record);
                // Base frequency and spacing are stored as text; double.Parse throws if either is
                // not a number in the current culture.
                double baseFrequency = double.Parse(baseFrequencyField.get_ValueString(record));
                double channelSpacing = double.Parse(channelSpacingField.get_ValueString(record));

                var frequencyRange = trunkedChannels.ListFrequenciesForTrunkedChannelBlock(provider, networkId, startChannelNumber, stopChannelNumber, baseFrequency, channelSpacing);
                
                foreach (double frequency in frequencyRange)
                {
                    if (fccRestrictions.IsChannelFrequencyRestricted(frequency))
                    {
                        return true;
                    }
                }
            }

            return false;
        }
    }
}
