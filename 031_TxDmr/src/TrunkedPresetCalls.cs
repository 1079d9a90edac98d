/*
 * Keeps preset calls consistent with the trunked 16-way selector when that selector is assigned to
 * presets. A renamed label is carried into the selector options and written back to raw data. A
 * preset still placed on a selector position cannot be deleted. The final check rejects the
 * configuration when any preset call has no call string.
 */
using TerminalSupportSoftwareResources;

namespace TxDmr
{
    public class TrunkedPresetCalls
    {
        public void UpdatePresetCallLabels(Types.Iprovider provider, string oldValue, string newValue)
        {
            if (provider.Items.Exists(2009) &&
                TierSupport.gobjLocalTier.TrunkedSelectors.Get16WayAssignmentType(provider) == XpaCore.iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_PRESETS)
            {
                // ReplaceString runs first so that Persist16WayToRaw writes the renamed label.
                Types.IdbItem trunkOptions = provider.Items[2008];
                trunkOptions.Fields["DSDBM_16_WAY_OPTION_TRUNKED"].ReplaceString(oldValue, newValue);
                TierSupport.gobjLocalTier.TrunkedSelectors.Persist16WayToRaw(provider);
            }
        }

        public bool OnDeletePresetCall(Types.Itier tier, int recordNumber)
        {
            if (tier.CurrentProvider.Items.Exists(2009))
            {
                if (TierSupport.gobjLocalTier.TrunkedSelectors.Get16WayAssignmentType(tier.CurrentProvider) == XpaCore.iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_PRESETS)
                {
                    // Deletion is blocked only when all of these hold: item 2009 exists, the
                    // 16-way selector holds presets, assignment is manual, and the label sits on a
                    // 16-way position of the current network; otherwise deletion is allowed.
                    if (TierSupport.gobjLocalTier.TrunkedSelectors.GetSelectorAssignmentMode(tier.CurrentProvider) == XpaCore.pcapps_chanListTypeSelect_t.PCAPPS_CHAN_LIST_MANUAL)
                    {
                        string presetLabel = tier.CurrentProvider.Items[1227].Fields["DSDBM_MPT_PRESET_CALL_LABEL"].get_ValueString(recordNumber);
                    
                        if (TierSupport.gobjLocalTier.TrunkedSelectors.IsValueAssignedTo16WayPostionForCurrentNetwork(tier.CurrentProvider, presetLabel, "DSDBM_16_WAY_OPTION_TRUNKED"))
                        {
                            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotRemovePresetCallDueToSixteenWaySelectorAssignment, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                            return false;
                        }
                    }
                }
            }
            return true;
        }

        public bool FinalValidatePresetCalls(Types.Itier tier)
        {
            // Counts the records whose call string matches null; a single such record fails the
            // check.
            if (tier.CurrentProvider.Items[127].CountMatchesString("DSDBM_MPT_PRESET_CALL_STRING", null) > 0)
            {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.OneOrMorePresetCallsHaveNoCallStringDefined, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                return false;
            }
            return true;
        }
    }
}
