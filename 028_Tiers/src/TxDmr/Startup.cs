/*
 * Applies rules that link the power-on startup mode to the channel or group startup setting and to
 * the selector settings. ShouldStartupChannelGroupBeEnabled and
 * DisableSelectorsAsStartupWhenTrunked read the startup mode for each record. ValidateStartupMode
 * and ValidateStartupOption react to a proposed new mode value. Of these, only
 * ValidateStartupOption can reject the value, and it does so only when the user declines the
 * offered selector change. ResetPowerOnModeField forces the single power-up option in record 1 of
 * the specs.
 */
using System.Linq;
using Garteno.DataSchema;
using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources;
using Types;
using Types_Constants;
using XpaCore;
using XpaCore.CommonTier;

namespace Tiers.TxDmr
{
    using XpaPublicInterface;

    public class Startup
    {
        /// <summary>
        /// Any startup mode other than the selector-setting value, including an unset one, leaves
        /// the startup channel group enabled.
        /// </summary>
        public bool ShouldStartupChannelGroupBeEnabled(Itier tier, int recordNumber)
        {
            var startupModeField = tier.CurrentProvider.Items[(int)ItemNo.DSDBM_OPERATION_AND_DISPLAY].Fields["DSDBM_SPECS_STARTUP_MODE"];

            if (startupModeField.get_ValueLong(recordNumber) == (int)pcapps_startupOption_t.IOHP_MOBILE_STARTUP_OPTION_SELECTOR_SETTING)
            {
                // Disable startup channel group if startup mode is set to Selector Rotary Position. Screen 1353
                return false;
            }

            return true;
        }

        /// <summary>
        /// Never rejects the value and always returns true. The reset of the
        /// startup-on-channel-or-group field is a side effect that uses the same record number as
        /// the mode being validated.
        /// </summary>
        public bool ValidateStartupMode(Itier tier, int recordNr, object newValue)
        {
            // in case of mobile, we change value of 1354 to default value
            // only if the screen 1353 DSDBM_SPECS_STARTUP_MODE is set to 2 (IOHP_MOBILE_STARTUP_OPTION_SELECTOR_SETTING)
            if (CommonGlobals.IsMobile(tier) && System.Convert.ToInt32(newValue) == (int)pcapps_startupOption_t.IOHP_MOBILE_STARTUP_OPTION_SELECTOR_SETTING)
            {
                tier.CurrentProvider.Items[(int)ItemNo.DSDBM_CHAN_GRP_STARTUP].Fields["DSDBM_STARTUP_ON_CHANNEL_OR_GROUP"].set_ValueLong(recordNr,
                    // set the default value of screen 1354
                    (int)iohp_startupOnChannelOrGroup_t.IOHP_MOBILE_STARTUP_ON_CHANNEL_OR_GROUP_NONE);
            }

            return true;
        }

        /// <summary>
        /// Acts only for portable radios whose new value is radio table entries, group list or
        /// channel list. Every other case returns true with nothing changed.
        /// </summary>
        public bool ValidateStartupOption(Itier tier, object newValue)
        {
            var changed = false;
            var selectorSetting = 0;

            if (CommonGlobals.IsPortable(tier))
            {
                if (System.Convert.ToInt32(newValue) == (int)pcapps_startupOption_t.IOHP_MOBILE_STARTUP_OPTION_RADIO_TABLE_ENTRIES ||
                    System.Convert.ToInt32(newValue) == (int)pcapps_startupOption_t.IOHP_MOBILE_STARTUP_OPTION_GROUP_LIST ||
                    System.Convert.ToInt32(newValue) == (int)pcapps_startupOption_t.IOHP_MOBILE_STARTUP_OPTION_CHANNEL_LIST)
                {
                    var assignSelectors = TerminalSupportSoftwareResources.Properties.Resources.
                        ConfiguringStartOptionToChannelsGroupsSelectors_DMR;

                    var sixteenWaySelection = tier.CurrentProvider.Items[(int)ItemNo.DSDBM_SELECTOR_ASSIGNMENT];

                    // The record number found here is used for all four selector fields that are
                    // read and, on Yes, written below.
                    selectorSetting = sixteenWaySelection.Fields["DSDBM_SELECTOR_SETTINGS_TYPE"].FindLong(0);

                    var assignmentType = sixteenWaySelection.Fields["DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL"].get_ValueLong(selectorSetting);
                    var operation = sixteenWaySelection.Fields["DSDBM_16WAY_SELECTOR_OPERATION"].get_ValueLong(selectorSetting);

                    var assignmentType3Way = sixteenWaySelection.Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL"].get_ValueLong(selectorSetting);
                    var operation3Way = sixteenWaySelection.Fields["DSDBM_3WAY_SELECTOR_OPERATION"].get_ValueLong(selectorSetting);

                    // && binds tighter than ||, so the 3-way part counts only when its assignment
                    // is previous/next channel and its operation is not recall. Example: 16-way is
                    // channel with recall, and 3-way is previous/next channel with recall; every
                    // clause is false, so there is no prompt.
                    changed = assignmentType != (int)iohp_portable16WayAssignment_t.IOHP_PORTABLE_16WAY_ASSIGNMENT_CHANNEL ||
                              operation != (int)itsp_portableSelectorOp_t.IOHP_PORTABLE_SELECTOR_OP_RECALL ||
                              assignmentType3Way == (int)iohp_portable3WayAssignment_t.IOHP_PORTABLE_3WAY_ASSIGNMENT_PREVIOUS_NEXT_CHANNEL &&
                              operation3Way != (int)itsp_portableSelectorOp_t.IOHP_PORTABLE_SELECTOR_OP_RECALL;

                    // On Yes, the 16-way selector becomes channel assignment with recall
                    // operation. The 3-way operation is set to recall only while its assignment is
                    // previous/next channel, which mirrors the check above.
                    if (changed)
                    {
                        if (tier.Messenger.MsgBox(assignSelectors, MsgBoxStyle.Information | MsgBoxStyle.YesNo) ==
                            MsgBoxResult.Yes)
                        {
                            sixteenWaySelection.Fields["DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL"].set_ValueLong(
                                selectorSetting,
                                (int)iohp_portable16WayAssignment_t.IOHP_PORTABLE_16WAY_ASSIGNMENT_CHANNEL);

                            sixteenWaySelection.Fields["DSDBM_16WAY_SELECTOR_OPERATION"].set_ValueLong(
                                selectorSetting,
                                (int)itsp_portableSelectorOp_t.IOHP_PORTABLE_SELECTOR_OP_RECALL);

                            if (sixteenWaySelection.Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL"].get_ValueLong(selectorSetting) ==
                                (int)iohp_portable3WayAssignment_t.IOHP_PORTABLE_3WAY_ASSIGNMENT_PREVIOUS_NEXT_CHANNEL)
                            {
                                sixteenWaySelection.Fields["DSDBM_3WAY_SELECTOR_OPERATION"].set_ValueLong(selectorSetting,
                                    (int)itsp_portableSelectorOp_t.IOHP_PORTABLE_SELECTOR_OP_RECALL);
                            }
                        }
                        else
                        {
                            // Answering No rejects the new startup option and leaves every
                            // selector field as it was.
                            return false;
                        }
                    }
                }
            }

            return true;
        }

        /// <summary>
        /// Record numbers from the channel selector item are used as indices into the
        /// operation-and-display item and the startup item, so the three items must share their
        /// numbering.
        /// </summary>
        public void DisableSelectorsAsStartupWhenTrunked(Iprovider destProvider)
        {
            var defaultChannels = destProvider.Items[(int)ItemNo.DSDBM_CHANS_SELECTOR];

            foreach (var defaultChannelsRecordNumber in defaultChannels.RecordNumbers)
            {
                if (destProvider.Items[(int)ItemNo.DSDBM_OPERATION_AND_DISPLAY].Fields["DSDBM_SPECS_STARTUP_MODE"].get_ValueLong(defaultChannelsRecordNumber) ==
                    (int)pcapps_startupOption_t.IOHP_MOBILE_STARTUP_OPTION_SELECTOR_SETTING)
                {
                    var startupChannelGroupField = destProvider.Items[(int)ItemNo.DSDBM_CHAN_GRP_STARTUP].Fields["DSDBM_STARTUP_ON_CHANNEL_OR_GROUP"];

                    if (startupChannelGroupField.get_ValueLong(defaultChannelsRecordNumber) ==
                          (int)iohp_startupOnChannelOrGroup_t.IOHP_MOBILE_STARTUP_ON_CHANNEL_OR_GROUP_SELECTOR)
                    {
                        // Only records whose startup mode is selector setting and whose startup
                        // target is selector are changed to NONE; all other records keep their
                        // value.
                        startupChannelGroupField.set_ValueLong(
                            defaultChannelsRecordNumber,
                            (int)iohp_startupOnChannelOrGroup_t.IOHP_MOBILE_STARTUP_ON_CHANNEL_OR_GROUP_NONE);
                    }
                }
            }
        }

        /// <summary>
        /// Writes the single power-up option into record 1 of DSDBM_SPECS through the typed Torso
        /// view, whatever the current value is.
        /// </summary>
        public virtual void ResetPowerOnModeField(Iprovider destProvider)
        {
            const int recordNo = 1;
            var mpt = destProvider.Torso().DSDBM_SPECS[recordNo];

            // When Valid Network Mode & Trunked Network Mode is set to MPT1327 or Conventional from DMR
            // Power On Mode is default to single mode
            mpt.DSDBM_SPECS_POWER_ON_MODE = uicm_powerUpOption_t.UICM_POWER_UP_OPTION_SINGLE;
        }
    }
}
