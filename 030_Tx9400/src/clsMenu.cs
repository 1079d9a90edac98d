/*
 * Validates enabling or disabling items of the head hardware menu for this tier, and moves the
 * call queuing enable/disable entry between its two menu locations. ValidateMenuItemByRecordNumber
 * looks up the menu id stored in a record and passes it to ValidateMenuItem. ValidateMenuItem
 * refuses, in order: an unsupported item being enabled outside alpha and tri-mode builds, a change
 * the Bluetooth helper rejects, and enabling a voice annunciation item while voice annunciation is
 * off.
 */
using System;
using System.Collections.Generic;
using System.Linq;

using Types;
using TM9000;
using TerminalSupportSoftwareResources;
using XpaCore;
using Properties = TerminalSupportSoftwareResources.Properties;
using Garteno.DataSchema;
using XpaGlobals;

namespace Tx9400
{
    public class clsMenu : TM9000.clsMenu
    {
        /// <summary>
        /// These items can always be disabled, but can be enabled only on an alpha build or a
        /// tri-mode programming tier.
        /// </summary>
        private readonly IEnumerable<uichwm_menuActionId_t> _unsupportedMenuItems = new uichwm_menuActionId_t[]
        {
            uichwm_menuActionId_t.uichwm_settingsHomeChannel,
            uichwm_menuActionId_t.uichwm_settingsRescanHomeChannel,
            uichwm_menuActionId_t.uichwm_settingsScanControlChannels,
            uichwm_menuActionId_t.uichwm_settingsCallQueuingEnableDisable
        };

        public bool ValidateMenuItemByRecordNumber(Itier tier, int recordNumber, dsdbm_enable_t newValue)
        {
            IdbItem chwMenusTable = tier.CurrentProvider.HeadPartition.Items[(int) XpaPublicTable.DSDBM_CLIENT_HW_MENUS];                 
            uichwm_menuActionId_t menuId = (uichwm_menuActionId_t)base.GetMenuId(chwMenusTable, recordNumber);
            return ValidateMenuItem(tier, menuId, newValue);
        }

        public override bool ValidateMenuItem(Itier tier, uichwm_menuActionId_t menuId, dsdbm_enable_t newValue)
        {
            // We need to hide these temporarily from users (Ticket 200808) and 3Mode
            if (!tier.Messenger.IsAlphaBuild && !CommonGlobals.IsTriModeProgTier(tier.CurrentTierInfo.TierName)
                && _unsupportedMenuItems.Contains(menuId) && newValue == dsdbm_enable_t.DSDBM_ENABLED)
            {
                tier.Messenger.MsgBox(Properties.Resources.FeatureNotCurrentlySupported, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                return false;
            }

            // The Bluetooth check runs for disabling as well as enabling, because it receives the
            // new state as a flag.
            if (!TierSupport.gobjLocalTier.Bluetooth.ValidateEnableBluetoothMenu(tier.Messenger, tier.CurrentTierInfo.TierName, newValue == dsdbm_enable_t.DSDBM_ENABLED, menuId))
            {
                return false;
            }
            
            // A first voice annunciation record of 0 blocks only enabling, so a voice annunciation
            // menu item can still be disabled.
            if (tier.CurrentProvider.get_Field(XpaPublicTable.DSDBM_VOICE_ANNUNCIATION.ToString()).get_ValueLong(XpaGlobalField.DSDBM_FIRST_RECORD) == 0 
                && newValue == dsdbm_enable_t.DSDBM_ENABLED
                && TierSupport.gobjLocalTier.VoiceAnnunciation.IsVoiceAnnunciationMenuItem(menuId))
            {
                tier.Messenger.MsgBox(Properties.Resources.OptionCannotBeSelectedEnableVoiceAnnunciationsTryAgain, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                return false;
            }
            return true;
        }

        /// <summary>
        /// Finds the call queuing settings root record and has the base class swap between the
        /// call-options and settings enable/disable ids and their labels. The upgrading flag is
        /// passed through unchanged.
        /// </summary>
        public void SwapCallQueuingMenuIds(Iprovider destProvider, bool upgrading)
        {
            int rootRecord = GetRootRecord(destProvider, uichwm_menuActionId_t.uichwm_settingsCallQueuing);
            base.SwapMenuIdsOnBackwardsCompatibility(destProvider, rootRecord, upgrading,
                uichwm_menuActionId_t.uichwm_callOptionsCallQueuingEnableDisable,
                uichwm_menuActionId_t.uichwm_settingsCallQueuingEnableDisable,
                uichwm_menuLabelId_t.uichwm_settingsCallQueuing, uichwm_menuLabelId_t.uichwm_callOptionsQueuing);
        }

    }
}
