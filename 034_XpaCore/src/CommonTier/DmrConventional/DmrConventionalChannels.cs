/*
 * Keeps a channel's transmit-inhibit setting and its analog-only fields consistent with whether
 * its network profile is DMR conventional. OnChannelNetworkValidated and OnNetworkTypeValidated
 * decide which channels are affected and pass each one to the to-DMR or from-DMR handler. Both
 * handlers end in ResetTxInhibitIfInvalid, which runs the same two-rule check as the UI validator
 * and resets TxInhibit to its default when the current value fails. The DMR test always goes
 * through ChannelProfile, with a profile record found either by the UI network ID or, on the raw
 * path, from the stored network ID plus one.
 */
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using Garteno.Utilities;
using Types;

namespace XpaCore.CommonTier.DmrConventional
{
    /// <summary>
    /// Provides cross platform modules for handling Channels in a Common Set on a DMR Conventional Tier
    /// </summary>
    public class DmrConventionalChannels : ChannelsBase
    {
        public virtual void OnChannelChangedToDmr(Iprovider provider, IdbItem item, int recordNumber, ChannelProfile channelProfile)
        {
            // Clear these analog only fields to keep things neat.
            item.Fields["RxSignallingUI"].set_ValueLong(recordNumber, (int)rxsRxSignalling_t.RXS_NONE);
            item.Fields["TxSignallingUI"].set_ValueLong(recordNumber, (int)txsTxSignalling_t.TXS_NONE);
            item.Fields["ChannelBandwidth"].set_ValueLong(recordNumber, (int)cbwChannelBandwidth_t.CBW_12_5);
            item.Fields["DSDBM_CHANNEL_PROG_SIGNALLING_ENABLED"].set_ValueLong(recordNumber, (int)scrSignalingEnable_t.SCR_SIGNALING_ENABLE_TRAFFIC);

            // This runs after the field writes and checks only TxInhibit, so a new DMR channel
            // still set to inhibit on busy and mute goes back to the default.
            ResetTxInhibitIfInvalid(provider, item, recordNumber, channelProfile);
        }

        public virtual void OnChannelChangedFromDmr(Iprovider provider, IdbItem item, int recordNumber, ChannelProfile channelProfile)
        {
            // Leaving DMR changes only TxInhibit. A colour-code inhibit fails the non-DMR rule and
            // is reset, while the analog fields keep their current values.
            ResetTxInhibitIfInvalid(provider, item, recordNumber, channelProfile);
        }

        public virtual void ResetAllTxInhibitIfInvalid(Iprovider provider, ChannelProfile channelProfile)
        {
            var channelItem = provider.Items[(int)dsdbm_items_main.GSCM_CHANNELS];
            foreach (var recordNumber in channelItem.RecordNumbers)
            {
                // useRaw makes the profile record come from ChannelNetworkId plus one instead of a
                // lookup by ChannelNetworkIdUI. For example, a stored ID of 0 maps to profile
                // record 1.
                ResetTxInhibitIfInvalid(provider, channelItem, recordNumber, channelProfile, true);
            }
        }

        internal virtual void ResetTxInhibitIfInvalid(Iprovider provider, IdbItem item, int recordNumber, ChannelProfile channelProfile, bool useRaw = false)
        {
            var currentValue = (cpcmch_txInhibit_t)item["TxInhibit"].get_ValueLong(recordNumber);
            if (!ValidateTxInhibitSelection(provider, item, currentValue, recordNumber, channelProfile, useRaw).Successful)
            {
                // The field is reset only when validation fails, so a valid selection is left
                // untouched.
                item.Fields["TxInhibit"].ResetToDefault(recordNumber);
            }
        }

        public virtual void OnChannelNetworkValidated(Iprovider provider, int oldValue, int recordNumber, ChannelProfile channelProfile)
        {
            var channels = provider.Items[(int)dsdbm_items_main.GSCM_CHANNELS];
            var newValueIndex = channels.Fields["ChannelNetworkIdUI"].get_ValueLong(recordNumber);
            var newValueRecordNr = channelProfile.GetProfileRecordNrByID(provider, newValueIndex);
            // The old ID is resolved against the current profiles so the code can tell whether the
            // channel was on a DMR network.
            var oldValueRecordNr = channelProfile.GetProfileRecordNrByID(provider, oldValue);

            // The new network wins: if old and new are both DMR, the to-DMR handler runs again,
            // and if neither is DMR, nothing changes.
            if (channelProfile.IsNetworkTypeDmrConventional(provider, newValueRecordNr))
            {
                OnChannelChangedToDmr(provider, channels, recordNumber, channelProfile);
            }
            else if (channelProfile.IsNetworkTypeDmrConventional(provider, oldValueRecordNr))
            {
                OnChannelChangedFromDmr(provider, channels, recordNumber, channelProfile);
            }
        }

        public virtual void OnNetworkTypeValidated(Iprovider provider, cpcvnw_networkType_t oldValue, int recordNumber, ChannelProfile channelProfile)
        {
            var nwInfo = provider.Items[(int)dsdbm_items_main.GSCM_NW_INFO];

            // Here recordNumber is a network-info row and is used directly as the profile record.
            // wasDmr comes from the previous network type passed in.
            bool isDmr = channelProfile.IsNetworkTypeDmrConventional(provider, recordNumber);

            bool wasDmr = oldValue == cpcvnw_networkType_t.CPCVNW_DMR_NETWORK;

            // Each channel's ChannelNetworkIdUI is compared with this tracker value, so every
            // channel in both tables that uses this network is revisited.
            var id = nwInfo.Fields["NetworkIDTracker"].get_ValueLong(recordNumber);

            // For each Channel this network ID is valid for
            foreach (var itemDsdbmMainT in new[] {dsdbm_items_main.GSCM_CHANNELS, dsdbm_items_main.PROG_TRANSMIT_CHANNELS})
            {
                var item = provider.Items[(int)itemDsdbmMainT];

                foreach (var i in item.RecordNumbers)
                {
                    if (item.Fields["ChannelNetworkIdUI"].get_ValueLong(i) == id)
                    {
                        // Change the transmit inhibit type (since it would be invalid for this network/channel type)
                        if (isDmr)
                        {
                            // This call passes no useRaw flag, so the inhibit check for each
                            // matched channel looks up its profile through ChannelNetworkIdUI.
                            OnChannelChangedToDmr(provider, item, i, channelProfile);
                        }
                        else if (wasDmr)
                        {
                            OnChannelChangedFromDmr(provider, item, i, channelProfile);
                        }
                    }
                }
            }
        }

        public virtual bool ValidateTxInhibitSelection(Itier tier, cpcmch_txInhibit_t value, int record, ChannelProfile channelProfile)
        {
            var channels = tier.CurrentProvider.Items[(int) dsdbm_items_main.GSCM_CHANNELS];

            // The UI entry point always checks GSCM_CHANNELS through the UI network ID. It returns
            // false after showing the failure message.
            var validateResult = ValidateTxInhibitSelection(tier.CurrentProvider, channels, value, record, channelProfile);
            if (!validateResult.Successful)
            {
                tier.Messenger.MsgBox(validateResult.ErrorMessage, MsgBoxStyle.Exclamation);
            }

            return validateResult.Successful;
        }

        internal virtual ValidationResult ValidateTxInhibitSelection(Iprovider provider, IdbItem channels, cpcmch_txInhibit_t value, int record, ChannelProfile channelProfile, bool useRaw = false)
        {
            var networkRecord = GetChannelProfileRecord(provider, channels, record, channelProfile, useRaw);

            // Busy-and-mute is rejected on DMR, and colour code is rejected off DMR. Every other
            // inhibit value passes on both network types.
            if (channelProfile.IsNetworkTypeDmrConventional(provider, networkRecord) && value == cpcmch_txInhibit_t.CPCMCH_INHIBIT_ON_BUSY_AND_MUTE)
            {
                return ValidationResult.Failure(TerminalSupportSoftwareResources.Properties.Resources.DmrChannelsCannotUseTheMuteInhibitType);
            }
            if (!channelProfile.IsNetworkTypeDmrConventional(provider, networkRecord) && value == cpcmch_txInhibit_t.CPCMCH_INHIBIT_ON_DMR_COLOUR_CODE)
            {
                return ValidationResult.Failure(TerminalSupportSoftwareResources.Properties.Resources.YouCannotSetColorCodeForNonDmrChannels);
            }

            return ValidationResult.Success();
        }
    }
}
