/*
 * Validates a change to a channel profile's network modulation type before it is stored. On a
 * non-enhanced terminal, P25 trunked is refused when the control channel table already holds as
 * many records as the standard limit allows. Otherwise the value goes through the delegate tier's
 * UI validator, which may rewrite it. A non-trunked result resets the control channel sub-list
 * field of that record to its default.
 */
using System;

using Types;
using TM9000;
using TxDmr;
using XpaCore;
using XpaGlobals;
using Properties = TerminalSupportSoftwareResources.Properties;
using TerminalSupportSoftwareResources;

namespace Tx9400
{
    public class clsChannelProfiles : TM9000.clsChannelProfile
    {

        // Do XPA submitted validations for CHP Network Modulation Type
        public bool ValidateModulationType(Itier tier, Itier delegateTier, cpapcv_networkModulationType_t modulationType, int recordNr)
        {
            IdbItem chpsTable = tier.CurrentProvider.Items[(int)XpaPublicTable.DSDBM_CONTROL_CHANNELS];
            if (modulationType == cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK
                && !TierSupport.gobjLocalTier.Specifications.IsEnhanced(tier))
            {
                int maxDmrControlChannels = TierSupport.gobjLocalTier.Specifications.GetLimit(tier, (int)XpaPublicTable.DSDBM_CONTROL_CHANNEL_LIST_ID);
                // GetLimit gives 2000 for the control channel list id item on a standard terminal,
                // so a table holding 2000 rows is refused and one holding 1999 passes.
                if (chpsTable.RecordCount >= maxDmrControlChannels)
                {
                    string warningMessage = Properties.Resources.Info_ProfileTypeOverflowsControlChannels;
                    tier.Messenger.MsgBox(string.Format(warningMessage, maxDmrControlChannels, Environment.NewLine),
                        Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                    return false;
                }
            }

            // The ref parameter lets the validator replace the value, so the checks below use what
            // the validator left and not the caller's argument.
            object lngValue = (object)modulationType;
            if (!delegateTier.Validator.ValidatingByUIID("DSDBM_NETWORK_MODULATION_TYPE", ref lngValue, recordNr))
            {
                return false;
            }

            modulationType = (cpapcv_networkModulationType_t)lngValue;

            // Can't be trunked if not using control channels....but this does allow for staying trunked with no rows in
            // control channels yet.
            long networkId = tier.CurrentProvider.Items[(int)XpaPublicTable.DSDBM_CHANNEL_PROFILES].Fields[clsXpaUiId.s_NetworkIdTrackerName].get_ValueLong(recordNr);
            if (modulationType != cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK)
            {
                tier.CurrentProvider.Items[(int)XpaPublicTable.DSDBM_CONTROL_CHANNEL_LISTS].Fields[clsXpaUiId.s_ControlChannelSubListId].ResetToDefault(recordNr);
            }
            return true;
        }
    }
}
