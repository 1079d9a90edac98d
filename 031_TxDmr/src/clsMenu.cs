/*
 * Validates proposed changes to menu items and writes custom labels and compatibility entries into
 * the provider's menu structure, building on clsMenuBase for lookups and edits. The four-argument
 * ValidateMenuItem turns a UI id and record number into an action id. It runs the action-id
 * override, and only if that passes does it ask the base class to check the state change. The
 * override applies its rules in a fixed order and stops at the first refusal, usually after a
 * message box.
 */
using T8200;
using Microsoft.VisualBasic;
using Garteno;
using XpaCore;
using Types;

namespace TxDmr
{
    public class clsMenu : clsMenuBase
    {
        public bool ValidateMenuItem(Types.Itier tier, string menuUiid, int recordNumber, dsdbm_enable_t newValue)
        {
            // Both lookups run before any validation, so the structure item is fetched even when
            // the first check fails.
            uichwm_menuActionId_t id = GetActionId(tier.CurrentProvider, menuUiid, recordNumber);
            Types.IdbItem menuStructureItem = GetMenuStructureItem(tier.CurrentProvider, menuUiid);

            // A subclass overriding the three-argument ValidateMenuItem changes this path too; for
            // example, enabling WORKGROUP_SETUP without the zone/workgroup UI returns false here
            // and never reaches ValidateMenuItemStateChange.
            if (!ValidateMenuItem(tier, id, newValue))
            {
                return false;
            }

            return ValidateMenuItemStateChange(tier, menuStructureItem, id, newValue == dsdbm_enable_t.DSDBM_ENABLED);
        }

        /// <summary>
        /// The Bluetooth check applies to every menu id and both directions; each later rule covers
        /// only specific ids and one direction.
        /// </summary>
        public override bool ValidateMenuItem(Types.Itier tier, uichwm_menuActionId_t menuId, dsdbm_enable_t newValue)
        {
            //Validate Bluetooth Menu
            if (!TierSupport.gobjLocalTier.Bluetooth.ValidateEnableBluetoothMenu(tier.Messenger, tier.CurrentTierInfo.TierName, newValue == dsdbm_enable_t.DSDBM_ENABLED, menuId))
            {
                return false;
            }

            // Disabling this item is refused only while both fields in head partition item 100
            // equal 1; if either field holds any other value, the disable passes this rule.
            if (newValue == dsdbm_enable_t.DSDBM_DISABLED && menuId == uichwm_menuActionId_t.uichwm_MPT_DISPLAY_CHANNEL)
            {

                Types.IdbItem ioConfigItem = tier.CurrentProvider.HeadPartition.Items[100];
                if (ioConfigItem.Fields["DSDBM_MPT_CHANNEL_DISPLAY"].get_ValueLong() == 1 && ioConfigItem.Fields["DSDBM_MPT_SCANNING_ICON_DISPLAY"].get_ValueLong() == 1)
                {
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotDisableChannelDisplayMenuItem, MsgBoxStyle.Information);
                    return false;
                }
            }

            // Read from provider item 148, not the head partition, on every call that gets this
            // far, whatever the menu id; only the value 1 counts as enabled.
            bool uiIsUsingZonesAndWorkgroups = tier.CurrentProvider.Items[148].Fields["DSDBM_MPT_USE_ZONE_WORKGROUP_UI"].get_ValueLong() == 1;

            // The five id tests are joined with the non-short-circuit |, which gives the same
            // result as || for bool operands; disabling these items is never blocked here.
            if (!uiIsUsingZonesAndWorkgroups && newValue == dsdbm_enable_t.DSDBM_ENABLED &&
                (menuId == uichwm_menuActionId_t.uichwm_WORKGROUP_DISPLAYED |
                 menuId == uichwm_menuActionId_t.uichwm_WORKGROUP_HISTORY |
                 menuId == uichwm_menuActionId_t.uichwm_SCROLL_WORKGROUP_LISTS |
                 menuId == uichwm_menuActionId_t.uichwm_WORKGROUP_SETUP |
                 menuId == uichwm_menuActionId_t.uichwm_MY_WORKGROUPS))
            {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.UseWorkgroupUiRequiredForMenuItem, MsgBoxStyle.Information);
                return false;
            }

            // Because && short-circuits, ValidateSubscribeAllMenuItemChecked runs only when
            // enabling the register-all-service item; this branch shows no message of its own.
            if (newValue == dsdbm_enable_t.DSDBM_ENABLED && menuId == uichwm_menuActionId_t.uichwm_DMR_REGISTER_ALL_SERVICE && !TierSupport.gobjLocalTier.RadioUnitId.ValidateSubscribeAllMenuItemChecked(tier))
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// Goes through TierSupport.gobjLocalTier.MenuEdit rather than this instance, so the answer
        /// comes from whichever menu helper is installed there.
        /// </summary>
        public bool IsScanningEnableableViaMenu(Types.Iprovider provider)
        {
            return TierSupport.gobjLocalTier.MenuEdit.IsMenuActionEnabled(provider, dsdbm_items_head.DSDBM_MENU_STRUCTURE_TRUNKED, 2, uichwm_menuActionId_t.uichwm_SCAN_ENABLE, uichwm_menuActionId_t.uichwm_MY_WORKGROUPS);
        }

        #region Custom Menu/Pop Up Labels

        /// <summary>
        /// This will set the 'Set Zone' label in the Menu to the required value
        /// </summary>
        /// <param name="tier"></param>
        public virtual void SetCustomSetZoneMenuString(Types.Itier tier)
        {
            string newMenuString = tier.CurrentProvider.HeadPartition.Items[(int)dsdbm_items_head.DSDBM_UI].Fields["DSDBM_CUSTOM_SET_ZONE_MENU_LABEL"].get_ValueString();

            base.SetCustomMenuLabel(tier, dsdbm_items_head.DSDBM_MENU_STRUCTURE_TRUNKED,
                "DSDBM_TRUNKED_CUSTOM_MENU_LABEL_DEFINED", "DSDBM_TRUNKED_MENU_LABEL_ID", "DSDBM_TRUNKED_MENU_STRING", uichwm_menuLabelId_t.uichwm_TRUNKED_SET_ZONE, newMenuString);
        }

        /// <summary>
        /// This will set the 'Set Workgroup' label in the Menu to the required value
        /// </summary>
        /// <param name="tier"></param>
        public virtual void SetCustomSetWorkgroupMenuString(Types.Itier tier)
        {
            string newMenuString = tier.CurrentProvider.HeadPartition.Items[(int)dsdbm_items_head.DSDBM_UI].Fields["DSDBM_CUSTOM_SET_WORKGROUP_MENU_LABEL"].get_ValueString();

            base.SetCustomMenuLabel(tier, dsdbm_items_head.DSDBM_MENU_STRUCTURE_TRUNKED,
                "DSDBM_TRUNKED_CUSTOM_MENU_LABEL_DEFINED", "DSDBM_TRUNKED_MENU_LABEL_ID", "DSDBM_TRUNKED_MENU_STRING", uichwm_menuLabelId_t.uichwm_SET_WORKGROUP, newMenuString);

        }

        /// <summary>
        /// This will set the 'Send to workgroup' label in the Menu to the required value
        /// </summary>
        /// <param name="tier"></param>
        public virtual void SetCustomSendToWorkgroupMenuString(Types.Itier tier)
        {
            //Popup menus
            string newMenuString = tier.CurrentProvider.HeadPartition.Items[(int)dsdbm_items_head.DSDBM_UI].Fields["DSDBM_CUSTOM_SEND_TO_WORKGROUP_MENU_LABEL"].get_ValueString();

            // Unlike the other label setters, this one writes into the DSDBM_POPUP_* fields,
            // because Send to workgroup uses a popup label id.
            base.SetCustomMenuLabel(tier, dsdbm_items_head.DSDBM_MENU_STRUCTURE_TRUNKED,
                "DSDBM_POPUP_CUSTOM_MENU_LABEL_DEFINED", "DSDBM_POPUP_MENU_LABEL_ID", "DSDBM_POPUP_MENU_STRING", uichwm_menuLabelId_t.uichwm_POPUP_SEND_TO_WORKGROUP, newMenuString);
        }


        /// <summary>
        /// This will set the 'My Workgroups' label in the workgroup Menu to the required value
        /// </summary>
        /// <param name="tier"></param>
        public virtual void SetCustomMyWorkgroupsMenuString(Types.Itier tier)
        {
            Types.IdbItem item = tier.CurrentProvider.HeadPartition.Items[(int)dsdbm_items_head.DSDBM_UI];

            string newMenuString = item.Fields["DSDBM_CUSTOM_WORKGROUPS_MENU_LABEL_MY_WORKGROUPS"].get_ValueString();

            base.SetCustomMenuLabel(tier, dsdbm_items_head.DSDBM_MENU_STRUCTURE_TRUNKED, "DSDBM_TRUNKED_CUSTOM_MENU_LABEL_DEFINED",
                "DSDBM_TRUNKED_MENU_LABEL_ID", "DSDBM_TRUNKED_MENU_STRING", uichwm_menuLabelId_t.uichwm_TRUNKED_MY_WORKGROUPS, newMenuString);
        }

        /// <summary>
        /// This will set the 'Workgroup Setup' label in the Menus to the required value
        /// </summary>
        /// <param name="tier"></param>
        public virtual void SetCustomWorkgroupSetupMenuString(Types.Itier tier)
        {
            Types.IdbItem item = tier.CurrentProvider.HeadPartition.Items[(int)dsdbm_items_head.DSDBM_UI];
            string newMenuString = item.Fields["DSDBM_CUSTOM_WORKGROUPS_MENU_LABEL_WORKGROUP_SETUP"].get_ValueString();

            base.SetCustomMenuLabel(tier, dsdbm_items_head.DSDBM_MENU_STRUCTURE_TRUNKED,
                "DSDBM_TRUNKED_CUSTOM_MENU_LABEL_DEFINED", "DSDBM_TRUNKED_MENU_LABEL_ID", "DSDBM_TRUNKED_MENU_STRING", uichwm_menuLabelId_t.uichwm_TRUNKED_WORKGROUP_SETUP, newMenuString);
        }

        #endregion

        #region backwards compatibility
        /// <summary>
        /// Adds the "Location Svs" submenu first because the second call names CFG_ITEM_151 as its
        /// parent; nothing is added unless GPS info is enabled in the raw menu data.
        /// </summary>
        public virtual void BackwardsCompatiblityDb114To115(Types.Iprovider provider)
        {
            if (IsMenuItemEnabledInRaw(provider, uichwm_menuLabelId_t.uichwm_GPS_INFO))
            {
                AddSubMenuItem(provider, uichwm_menuActionId_t.uichwm_TOP_MENU, uichwm_menuActionId_t.uichwm_TOP_MENU, "Location Svs", uichwm_menuActionId_t.uichwm_CFG_ITEM_151, uichwm_menuLabelId_t.uichwm_CFG_ITEM_151);
                AddSubMenuItem(provider, uichwm_menuActionId_t.uichwm_TOP_MENU, uichwm_menuActionId_t.uichwm_CFG_ITEM_151, "GPS info", uichwm_menuActionId_t.uichwm_GPS_INFO, uichwm_menuLabelId_t.uichwm_GPS_INFO);
            }
        }

        /// <summary>
        /// Uses the same guard but adds "GPS info" directly under the top menu, with no submenu.
        /// </summary>
        public virtual void BackwardsCompatiblityDb115To114(Types.Iprovider provider)
        {
            if (IsMenuItemEnabledInRaw(provider, uichwm_menuLabelId_t.uichwm_GPS_INFO))
            {
                AddSubMenuItem(provider, uichwm_menuActionId_t.uichwm_TOP_MENU, uichwm_menuActionId_t.uichwm_TOP_MENU, "GPS info", uichwm_menuActionId_t.uichwm_GPS_INFO, uichwm_menuLabelId_t.uichwm_GPS_INFO);
            }
        }
        #endregion
    }
}
