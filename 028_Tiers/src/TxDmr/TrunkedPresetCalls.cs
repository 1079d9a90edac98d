/*
 * Keeps preset call records consistent with the trunked 16-way selector assignments. A renamed
 * label is replaced in the selector options and written back to raw. A delete is refused while an
 * MPT1327 selector position still uses the label. Final validation refuses any preset whose call
 * string matches null. The rename and delete handling act only when the preset item exists and the
 * 16-way assignment type is preset.
 */
using XpaCore.CommonTier;
using Types;
using Types_Constants;
using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources;
using Garteno.DataSchema;

namespace Tiers.TxDmr
{
    using XpaPublicInterface;

    using static TierSupport;

    public class TrunkedPresetCalls
    {
        public void UpdatePresetCallLabels(Iprovider provider, string oldValue, string newValue)
        {
            //If 16-Way Selector Assignments exists, replace oldLabel value with newLabel  
            if (provider.Items.Exists((int)ItemNo.CALL_TYPE_PRESET_DSDBM_ID) && gobjLocalTier.TrunkedSelectors.Get16WayAssignmentType(provider) == iohp_portable16WayAssignment_t.IOHP_PORTABLE_16WAY_ASSIGNMENT_PRESET)
            {
                var sixteenWaySelectorAssignment = provider.Items[(int)ItemNo.DSDBM_SELECTOR_ASSIGNMENT_TRUNKED];
                // Persist16WayToRaw runs after ReplaceString, so it writes out the renamed option
                // values.
                sixteenWaySelectorAssignment.Fields["DSDBM_16_WAY_OPTION_TRUNKED"].ReplaceString(oldValue, newValue);
                gobjLocalTier.TrunkedSelectors.Persist16WayToRaw(provider);
            }
        }

        public bool OnDeletePresetCall(Itier tier, int recordNumber)
        {
            //If 16-Way Selector Assignments exists, prompt a warning message where value match, and do not allow the deletion
            if (tier.CurrentProvider.Items.Exists((int)ItemNo.CALL_TYPE_PRESET_DSDBM_ID) && gobjLocalTier.TrunkedSelectors.Get16WayAssignmentType(tier.CurrentProvider) == iohp_portable16WayAssignment_t.IOHP_PORTABLE_16WAY_ASSIGNMENT_PRESET)
            {
                if (gobjLocalTier.TrunkedSelectors.GetSelectorAssignmentMode(tier.CurrentProvider) == pcapps_chanListTypeSelect_t.IOHP_LIST_TYPE_SELECT_MPT1327)
                {
                    // The label of the record being deleted is checked against the 16-way options
                    // of the current network. A match shows the warning and returns false, which
                    // refuses the delete. In any other selector assignment mode the delete is
                    // allowed.
                    var presetCallLabel = tier.CurrentProvider.Items[(int)ItemNo.CALL_TYPE_PRESET].Fields["DSDBM_MPT_PRESET_CALL_LABEL"].get_ValueString(recordNumber);

                    if (gobjLocalTier.TrunkedSelectors.IsValueAssignedTo16WayPostionForCurrentNetwork(tier.CurrentProvider, presetCallLabel, "DSDBM_16_WAY_OPTION_TRUNKED"))
                    {
                        tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotRemovePresetCallDueToSixteenWaySelectorAssignment, MsgBoxStyle.Exclamation);
                        return false;
                    }
                }
            }

            return true;
        }

        public bool FinalValidatePresetCalls(Itier tier)
        {
            // CountMatchesString with null counts the preset records whose call string matches
            // null. Any count above zero shows the warning and fails final validation.
            if (tier.CurrentProvider.Items[(int)ItemNo.CALL_TYPE_PRESET].CountMatchesString("DSDBM_MPT_PRESET_CALL_STRING", null) > 0)
            {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.OneOrMorePresetCallsHaveNoCallStringDefined, MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }
    }
}
