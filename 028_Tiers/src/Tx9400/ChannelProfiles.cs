/*
 * Checks a new network modulation type for one channel profile record. First, for P25 phase 2 TDMA
 * without enhanced specifications, the trunked control channel count must stay below the spec
 * limit. Then the tier validator runs, and finally the trunked control channel list id is reset
 * when the resulting type is anything else.
 */
using System;
using Garteno.DataSchema;
using TerminalSupportSoftwareResources.Properties;
using Types;
using XpaCore.CommonTier;

namespace Tiers.Tx9400
{
    public class ChannelProfiles : Tiers.Tx9100.ChannelProfile
    {
        public bool ValidateModulationType(Itier tier, Itier delegateTier, cpapcv_networkModulationType_t modulationType, int recordNr)
        {
            // Item 232 of the current provider. Its record count is compared against the spec
            // limit below.
            IdbItem trunkCtrlItem = ((IPartitionReader)tier.CurrentProvider).Items[232];

            // If PC, check to see if trunked CC list can fit in channel type & inform they will need to reduce.
            if (modulationType == cpapcv_networkModulationType_t.conv_P25_phase2_tdma
                && !TierSupport.gobjLocalTier.Specifications.IsEnhanced(tier))
            {
                int limit = TierSupport.gobjLocalTier.Specifications.GetLimit(tier, 1332);
                // The comparison is >=, so reaching the limit exactly is also rejected. With a
                // limit of 16, sixteen records fail. The limit and a newline fill the message
                // format.
                if (trunkCtrlItem.RecordCount >= limit)
                {
                    string message = Resources.Info_ProfileTypeOverflowsControlChannels;
                    tier.Messenger.MsgBox(string.Format(message, limit, Environment.NewLine), Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                    return false;
                }
            }

            // Boxed so the validator can replace the value through ref. The possibly changed value
            // is cast back and used for the reset check below.
            object tierValue = modulationType;
            if (!delegateTier.Validator.ValidatingByUIID("DSDBM_NETWORK_MODULATION_TYPE", ref tierValue, recordNr))
            {
                return false;
            }
            modulationType = (cpapcv_networkModulationType_t)tierValue;

            // Blank trunked BCC list on change to conventional
            if (modulationType != cpapcv_networkModulationType_t.conv_P25_phase2_tdma)
            {
                ((IPartitionReader)tier.CurrentProvider).Items[230]["DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID"].ResetToDefault(recordNr);
            }
            return true;
        }
    }
}
