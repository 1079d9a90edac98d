/*
 * Decides whether any conventional channel with a non-zero bandwidth field transmits on a
 * frequency that FccRestrictions treats as restricted. ListMidAndWideBandChannelRecords picks the
 * candidate channel records, optionally filtered by their network's displayed profile type.
 * AreAnyConventionalChannelsRestricted then parses each candidate's TX frequency and stops at the
 * first restricted one.
 */
using System.Collections.Generic;
using System.Linq;

using Garteno.DataSchema;

using Garteno.Utilities;

using Types;

namespace XpaCore.CommonTier.PreProgramValidation.FccNarrowbanding
{
    public class FccRestrictedConventionalChannels
    {
        public virtual bool AreAnyConventionalChannelsRestricted(Iprovider provider, FccRestrictions fccRestrictions)
        {
            var channelItem = provider.Items[(int) dsdbm_items_main.DSDBM_CHANNEL];
            var channelRecords = ListMidAndWideBandChannelRecords(provider);

            foreach (int record in channelRecords)
            {
                // The TX frequency is stored as text and parsed with double.Parse, which throws
                // when the text is not a number in the current culture.
                if (fccRestrictions.IsChannelFrequencyRestricted(double.Parse(channelItem.Fields[dsdbm_channel.DSDBM_CHANNEL_TX_FREQ_UI].get_ValueString(record))))
                {
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// Channels qualify when their bandwidth field is non-zero; the result is a lazy query,
        /// re-evaluated each time it is enumerated.
        /// </summary>
        public virtual IEnumerable<int> ListMidAndWideBandChannelRecords(Iprovider provider)
        {
            var channelItem = provider.Items[(int) dsdbm_items_main.DSDBM_CHANNEL];
            var networkItem = provider.Items[(int) dsdbm_items_main.DSDBM_NETWORK];

            var networkIdField = networkItem.Fields[dsdbm_network.DSDBM_NETWORKID_TRACKER];
            var bandwidthField = channelItem.Fields[dsdbm_channel.DSDBM_CHANNEL_BANDWIDTH];
            var modulationField = channelItem.Fields[dsdbm_channel.DSDBM_CHANNEL_APCO_MODULATOR_TYPE];
            var channelNetworkIdField = channelItem.Fields[dsdbm_channel.DSDBM_CHANNEL_NETWORK_ID_UI];

            var restrictedNetworkModulationTypes = new HashSet<cpapcv_networkModulationType_t>()
            {
                cpapcv_networkModulationType_t.DSDBM_APCO_P25_CONV_NETWORK,
                cpapcv_networkModulationType_t.DSDBM_ANALOG_NETWORK,
                cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK
            };

            // When the displayed profile type item exists, each channel is joined to every network
            // whose ID tracker equals the channel's network ID. Channels with no match drop out,
            // and a channel matching several networks appears once per match. The profile
            // modulation value is read from the displayed profile type item at the network's
            // record number. A channel is kept if that value differs from the global navigator
            // network value, or if the channel is APCO PSK modulated and the value is one of the
            // three listed modulation types.
            if (provider.Items.Exists((int) dsdbm_items_main.DSDBM_NETWORK_DISPLAYED_PROFILE_TYPE))
            {
                var networkDisplayedProfileTypeItem = provider.Items[(int) dsdbm_items_main.DSDBM_NETWORK_DISPLAYED_PROFILE_TYPE];
                var profileModulationField = networkDisplayedProfileTypeItem.Fields[dsdbm_network_displayed_profile_type.DSDBM_NETWORK_MODULATION_TYPE];

                var restrictedNetworkRecords =
                    from record in channelItem.RecordNumbers
                    join networkRecord in networkItem.RecordNumbers on channelNetworkIdField.get_ValueLong(record) equals
                        networkIdField.get_ValueLong(networkRecord)
                    where bandwidthField.get_ValueLong(record) != 0
                        && (profileModulationField.get_ValueLong(networkRecord) != (int)dsdbm_networkType_t.DSDBM_GLOBAL_NAVIGATOR_NETWORK
                        || (modulationField.get_ValueLong(record) == (int)dsdbm_networkModulationType_t.DSDBM_CHANNEL_APCO_MODULATED_PSK
                        && restrictedNetworkModulationTypes.Contains((cpapcv_networkModulationType_t)profileModulationField.get_ValueLong(networkRecord))))
                    select record;

                return restrictedNetworkRecords;
            }

            // Without that item no network filtering happens, and every channel with a non-zero
            // bandwidth is returned.
            return from record in channelItem.RecordNumbers
                where bandwidthField.get_ValueLong(record) != 0
                select record;

        }
    }
}
