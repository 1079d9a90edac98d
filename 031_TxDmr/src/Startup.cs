/*
 * Startup-setting rules for channels and groups. The mode check and the startup-option check run
 * as value validators. On mobiles, the first clears the startup channel/group choice when
 * previous-state mode is picked. On portables, the second asks the user to drop 3-way and 16-way
 * selector settings before a selector startup option is accepted. The bulk pass walks the records
 * of item 106 and, for those in previous-state mode, turns a selector startup choice into nothing,
 * using the same record number to index items 34 and 145.
 */
using System;
using T8200;
using Types;
using XpaCore;
using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources;

namespace TxDmr
{
    public class Startup
    {

        #region Start up settings validation
        /// <summary>
        /// Returns whether the selected startup channel/group should be enabled after powering up. When startup is set to 'previous state', the channel
        /// should not be enabled (should be disabled).
        /// </summary>
        public bool ShouldStartupChannelGroupBeEnabled(Types.Itier tier, int recordNumber)
        {
            // If 'startup mode' is <Previous State> - PreviousState the selected channel should not be enabled after powering up.
            if ((tier.CurrentProvider.Items[34].Fields["DSDBM_SPECS_STARTUP_MODE"].get_ValueLong(recordNumber) == (int)pcStartingState_t.pcPreviousState))
                return false;
            return true;

        }

        public bool ValidateStartupMode(Types.Itier tier, int recordNr, object newValue)
        {
            // Only mobiles are touched, and the method accepts every value, so its only effect is
            // the clear below.
            if (CommonGlobals.IsMobile(tier))
            {
                if (Convert.ToInt32(newValue) == (int)pcStartingState_t.pcPreviousState )
                {
                    // In previous-state mode no startup channel or group is used, so the choice
                    // for the same record is zeroed.
                    tier.CurrentProvider.Items[145].Fields["DSDBM_STARTUP_ON_CHANNEL_OR_GROUP"].set_ValueLong(recordNr, 0);
                }
            }

            return true;
        }
        public bool ValidateStartupOption(Types.Itier tier, object newValue)
        {
            bool bIsSelectorSelected = false;

            int selectorRec = 0;

            if (CommonGlobals.IsPortable(tier))
            {
                if ((Convert.ToInt32(newValue) == (int)SchemaValues.pcApps_specialSelector ||
                    Convert.ToInt32(newValue) == (int)SchemaValues.pcApps_basicSelector ||
                    Convert.ToInt32(newValue) == (int)SchemaValues.pcApps_typeNSelector))
                {
                    string sWarningMessage = TerminalSupportSoftwareResources.Properties.Resources.ConfiguringStartOptionToChannelsGroupsSelectors_DMR;


                    Types.IdbItem selectorSetting = tier.CurrentProvider.Items[220];
                    // All selector values below are read from, and written back to, the record
                    // FindLong returns for a settings type of 0.
                    selectorRec = selectorSetting.Fields["DSDBM_SELECTOR_SETTINGS_TYPE"].FindLong(0);
                    int ms16WayAssignmentVirtual = selectorSetting.Fields["DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL"].get_ValueLong(selectorRec);
                    int ms16WayOperation = selectorSetting.Fields["DSDBM_16WAY_SELECTOR_OPERATION"].get_ValueLong(selectorRec);
                    int ms3WayAssignmentVirtual = selectorSetting.Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL"].get_ValueLong(selectorRec);
                    int ms3WayOperation = selectorSetting.Fields["DSDBM_3WAY_SELECTOR_OPERATION"].get_ValueLong(selectorRec);

                    // A selector counts as in use when the 16-way assignment is not disabled, when
                    // the 16-way operation is not null, or when the 3-way selector is trunked with
                    // a non-null operation; a non-trunked 3-way selector alone never triggers the
                    // prompt.
                    bIsSelectorSelected = ms16WayAssignmentVirtual != (int)iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_DISABLED ||
                                            ms16WayOperation != (int)sioSelectorOperation_t.sioSelectorNull ||
                                            (ms3WayAssignmentVirtual == (int)io_portable3WayAssignment_t.io_portable3WayTrunked && ms3WayOperation != (int)sio3WaySelectorOperation_t.sio3WaySelNull);

                    if (bIsSelectorSelected)
                    {
                        // Yes clears the conflicting selector settings and accepts the value; No
                        // returns false, so the new startup option is rejected.
                        if (tier.Messenger.MsgBox(sWarningMessage, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.Yes)
                        {
                            // Remove 3/16 way selector settings.
                            Types.IdbItem item = tier.CurrentProvider.Items[220];

                            item.Fields["DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL"].set_ValueLong(selectorRec, (int)iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_DISABLED);
                            item.Fields["DSDBM_16WAY_SELECTOR_OPERATION"].set_ValueLong(selectorRec, (int)sioSelectorOperation_t.sioSelectorNull);

                            // The 3-way operation is cleared only for a trunked 3-way selector,
                            // matching the condition that counted it as in use.
                            if (item.Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL"].get_ValueLong(selectorRec) == (int)io_portable3WayAssignment_t.io_portable3WayTrunked)
                            {
                                item.Fields["DSDBM_3WAY_SELECTOR_OPERATION"].set_ValueLong(selectorRec, (int)sio3WaySelectorOperation_t.sio3WaySelNull);
                            }
                        }
                        else
                            return false;
                    }
                }
            }
            return true;
        }

        public void DisableSelectorsAsStartupWhenTrunked(Types.Iprovider destProvider)
        {
            Types.IdbField fieldStartupMode;

            foreach (int channelRecord in destProvider.Items[106].RecordNumbers)
            {
                // Only records in previous-state mode whose startup choice is selector_t are
                // changed; any other choice is kept.
                if (destProvider.Items[34].Fields["DSDBM_SPECS_STARTUP_MODE"].get_ValueLong(channelRecord) == (int)pcStartingState_t.pcPreviousState)
                {
                    fieldStartupMode = destProvider.Items[145].Fields["DSDBM_STARTUP_ON_CHANNEL_OR_GROUP"];
                    if (fieldStartupMode.get_ValueLong(channelRecord) == (int)ioProgFuncValueType_t.selector_t)
                    {
                        fieldStartupMode.set_ValueLong(channelRecord, (int)ioProgFuncValueType_t.nothing_t);
                    }
                }
            }
        }

        #endregion

    }
}
