/*
 * Answers channel questions for MPT/DMR trunked networks by reading items from a provider. It
 * lists frequencies for a block of channels, skipping channels that a network marks as
 * non-applicable. It picks the channel blocks that are not narrow band, using a block's matching
 * channel profiles when that item exists and otherwise the block's own bandwidth field. It also
 * decides whether a block belongs to an MPT network by asking the trunked-networks object for the
 * network type.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Garteno.DataSchema;
using Types;

namespace XpaCore.CommonTier.MptDmrTrunking
{
    public class MptDmrTrunkedChannels
    {
        /// <summary>
        /// Channel and frequency advance together, and the frequency also steps for skipped
        /// channels, so each kept frequency stays aligned to its channel. For example, start 450.0
        /// MHz with 12.5 kHz spacing over channels 1 to 3, with channel 2 excluded, gives 450.0 and
        /// 450.025. A stop below the start gives an empty list.
        /// </summary>
        public virtual IEnumerable<double> ListFrequenciesForTrunkedChannelBlock(Iprovider provider, int networkId, int startChannel, int stopChannel, double startTxFreqMHz, double spacingKHz)
        {
            var frequencies = new List<double>();
            var currentFreq = startTxFreqMHz;
            for (var channelNumber = startChannel; channelNumber <= stopChannel; channelNumber++)
            {
                if (IsChannelApplicable(provider, networkId, channelNumber))
                {
                    frequencies.Add(currentFreq);
                }
                currentFreq += spacingKHz/1000;
                // Rounding to 6 decimals (1 Hz in MHz) after each step keeps floating-point error
                // from building up over long blocks.
                currentFreq = Math.Round(currentFreq, 6);
            }
            return frequencies;
        }

        public virtual bool IsChannelApplicable(Iprovider provider, int networkId, int channelNumber)
        {
            // Without the non-applicable item, every channel counts as applicable.
            if (!provider.Items.Exists((int)dsdbm_items_main.DSDBM_ITEM_MPT_NON_APPLICABLE_CHANNELS))
            {
                return true;
            }

            var item = provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_MPT_NON_APPLICABLE_CHANNELS];
            var networkIdField = item.Fields[dsdbm_non_app_chan_fields.DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID];
            var fromField = item.Fields[dsdbm_non_app_chan_fields.DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM_IDT];
            var toField = item.Fields[dsdbm_non_app_chan_fields.DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO_IDT];
            // A channel is excluded when a record for exactly this network covers it in an
            // inclusive from/to range. Here -1 is not a wildcard for networkId.
            var matches = from recordNumber in item.RecordNumbers
                          where networkIdField.get_ValueLong(recordNumber) == networkId &&
                                fromField.get_ValueLong(recordNumber) <= channelNumber &&
                                toField.get_ValueLong(recordNumber) >= channelNumber
                          select recordNumber;

            return !matches.Any();
        }

        public virtual bool IsMptChannel(Iprovider provider, dsdbm_items_main item, int recordNumber, MptDmrTrunkedNetworks trunkedNetworks)
        {
            var networkID = provider.Items[(int)item].Fields[dsdbm_mpt_trunking_fields.DSDBM_MPT_TRK_NETWORK_ID].get_ValueLong(recordNumber);
            // True when the block's network type is anything other than the value -1.
            return !(trunkedNetworks.GetNetworkType(provider, networkID,
                dsdbm_mpt_network_fields.DSDBM_MPT_NETWORK_IDTRACKER) == (dsdbm_dmrNetworkType_t)(-1));
        }

        /// <summary>
        /// Returns a deferred LINQ query, so the provider is read again each time the result is
        /// enumerated.
        /// </summary>
        public virtual IEnumerable<int> ListMidAndWideBandChannelBlocks(Iprovider provider)
        {
            var trunkedChannelblocksItem = provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_MPT_TRUNKED_CHANNEL_BLOCKS];
            var midAndWidebandBlocks = from channelRecord in trunkedChannelblocksItem.RecordNumbers
                                       where !IsNarrowBandChannel(provider, trunkedChannelblocksItem, channelRecord)
                                       select channelRecord;

            return midAndWidebandBlocks;
        }

        private bool IsNarrowBandChannel(Iprovider provider, IdbItem trunkedChannelBlocksItem, int recordNumber)
        {
            // Profiles take priority when the profiles item exists. A block is then narrow only if
            // a profile with its network and profile id has bandwidth equal to the value -1. With
            // no matching profile, the block counts as mid or wide band.
            if (provider.Items.Exists((int)dsdbm_items_main.DSDBM_ITEM_MPT_TRUNKED_CHANNEL_PROFILES))
            {
                var profilesItem = provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_MPT_TRUNKED_CHANNEL_PROFILES];
                var profileNetworkField = profilesItem.Fields[dsdbm_trk_prf_fields.DSDBM_MPT_TRK_PROFILES_NETWORK_ID];
                var profileIdField = profilesItem.Fields[dsdbm_trk_prf_fields.DSDBM_MPT_TRK_PROFILE_ID];
                var profileBandwidthField = profilesItem.Fields[dsdbm_trk_prf_fields.DSDBM_MPT_TRK_BANDWIDTH];

                var channelNetworkId = trunkedChannelBlocksItem.Fields[dsdbm_mpt_trunking_fields.DSDBM_MPT_TRK_NETWORK_ID];
                var channelProfileId = trunkedChannelBlocksItem.Fields[dsdbm_mpt_trunking_fields.DSDBM_MPT_TRUNKED_CHANNEL_BLOCKS_PROFILE_ID];

                var matchingProfileBandwidths = from profileRecord in profilesItem.RecordNumbers
                                                where channelNetworkId.get_ValueLong(recordNumber) == profileNetworkField.get_ValueLong(profileRecord)
                                                where channelProfileId.get_ValueLong(recordNumber) == profileIdField.get_ValueLong(profileRecord)
                                                select new
                                                {
                                                    profileRecord,
                                                    bandwidth = (cpcmch_channelBandwidth_t)profileBandwidthField.get_ValueLong(profileRecord)
                                                } into c
                                                where c.bandwidth == (cpcmch_channelBandwidth_t)(-1)
                                                select c.profileRecord;

                return matchingProfileBandwidths.Any();
            }
            // Fallback when no profiles item exists: a stored bandwidth of 0 marks the block as
            // narrow band.
            var bandwidthField = trunkedChannelBlocksItem.Fields[dsdbm_mpt_trunking_fields.DSDBM_MPT_TRK_BANDWIDTH];
            return bandwidthField.get_ValueLong(recordNumber) == 0;
        }
    }
}
