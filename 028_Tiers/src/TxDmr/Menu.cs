/*
 * Validates menu enable and disable changes for the DMR tier, and writes custom trunked and popup
 * menu labels and backward-compatible menu entries into the provider data, building on MenuBase.
 * ValidateMenuItem turns a stored enable value into a bool, then runs this class's state-change
 * rules and the base class's, and refuses the change if either set fails. The rules read fields
 * from the current provider and call the Bluetooth and RadioUnitId helpers of
 * TierSupport.gobjLocalTier. When this class itself refuses a change, it shows an information box
 * through the tier's messenger.
 */
using XpaCore.CommonTier;
using Tiers.T8200;
using Types;
using Garteno.DataSchema;
using System.Windows.Forms;
using TerminalSupportSoftwareResources.Properties;
using Microsoft.VisualBasic;

namespace Tiers.TxDmr
{
    public class Menu : Tiers.T8200.MenuBase
    {
        /// <summary>
        /// Looks up the action id for the record and the menu structure item, then checks twice.
        /// The first check calls ValidateMenuItemStateChange by virtual dispatch, reaching this
        /// override or a further one. The second calls the MenuBase version directly. Only
        /// dsdbm_ENABLE counts as enabled, and any other value is treated as a request to disable.
        /// </summary>
        public bool ValidateMenuItem(Itier tier, string menuUiid, int recordNumber, Garteno.DataSchema.dsdbm_enable_t newValue)
        {
            uichwm_menuActionId_t menuActionId = GetActionId(tier.CurrentProvider, menuUiid, recordNumber);
            IdbItem menuItem = GetMenuStructureItem(tier.CurrentProvider, menuUiid);
            bool newEnabledState = newValue == dsdbm_enable_t.dsdbm_ENABLE;

            if (!ValidateMenuItemStateChange(tier, menuItem, menuActionId, newEnabledState))
            {
                return false;
            }

            return base.ValidateMenuItemStateChange(tier, menuItem, menuActionId, newEnabledState);
        }

        /// <summary>
        /// Rules run in this order, and the first failure returns false: Bluetooth validation for
        /// every menu id, then MPT channel display, then the workgroup UI dependency, then
        /// subscribe-all.
        /// </summary>
        public override bool ValidateMenuItemStateChange(Itier tier, IdbItem menuStructure, uichwm_menuActionId_t menuId, bool newStateEnabled)
        {
            if (!TierSupport.gobjLocalTier.Bluetooth.ValidateEnableBluetoothMenu(tier.Messenger, tier.CurrentTierInfo.TierName, newStateEnabled, menuId))    
            {
                return false;
            }

            // Disabling the MPT channel display menu is refused while head item 100 has both
            // channel display and scanning icon display enabled. If either field is off, the
            // change passes this check.
            if (!newStateEnabled && menuId == uichwm_menuActionId_t.uichwm_MENU_MPT_CHANNEL_DISPLAY)
            {
                IdbItem universals = tier.CurrentProvider.HeadPartition.Items[100];
                if (universals.Fields["DSDBM_MPT_CHANNEL_DISPLAY"].get_ValueLong(1) == (int)dsdbm_enable_t.dsdbm_ENABLE &&
                    universals.Fields["DSDBM_MPT_SCANNING_ICON_DISPLAY"].get_ValueLong(1) == (int)dsdbm_enable_t.dsdbm_ENABLE)
                {
                    tier.Messenger.MsgBox(Resources.CannotDisableChannelDisplayMenuItem, MsgBoxStyle.Information);
                    return false;
                }
            }

            // Read from the provider's own Items collection, not HeadPartition. It is evaluated on
            // every call, even when menuId is not a workgroup action.
            bool workgroupUiEnabled = tier.CurrentProvider.Items[148].Fields["DSDBM_MPT_USE_ZONE_WORKGROUP_UI"].get_ValueLong(1) == (int)dsdbm_enable_t.dsdbm_ENABLE;
            // Enabling any of these five workgroup-related actions requires the zone workgroup UI
            // flag; disabling them is never blocked by this check.
            if (!workgroupUiEnabled && newStateEnabled && ((int)menuId == (int)uichwm_menuActionId_t.uichwm_MENU_MPT_WORKGROUPS ||
                                                         (int)menuId == (int)uichwm_menuActionId_t.uichwm_MENU_MPT_MY_WORKGROUPS ||
                                                         (int)menuId == (int)uichwm_menuActionId_t.uichwm_MENU_MPT_SETUP_WORKGROUP || 
                                                         (int)menuId == (int)uichwm_menuActionId_t.uichwm_MENU_MPT_SCANNING ||
                                                         (int)menuId == (int)uichwm_menuActionId_t.uichwm_MENU_MPT_SEND_TO_WORKGROUP)
                                                         )
            {
                tier.Messenger.MsgBox(Resources.UseWorkgroupUiRequiredForMenuItem, MsgBoxStyle.Information);
                return false;
            }

            // Only enabling subscribe-all is checked here; the RadioUnitId helper decides the
            // result.
            if (newStateEnabled && menuId == uichwm_menuActionId_t.uichwm_MENU_SUBSCRIBE_ALL)
            {
                if (!TierSupport.gobjLocalTier.RadioUnitId.ValidateSubscribeAllMenuItemChecked(tier))
                {
                    return false;
                }

            }
            return true;
        }
      
        /// <summary>
        /// Asks the Menu held by TierSupport.gobjLocalTier, not necessarily this instance. It
        /// passes the UI_CH_HEAD item, the argument 2, and the scanning and workgroups action ids,
        /// and returns IsMenuActionEnabled's answer unchanged.
        /// </summary>
        public bool IsScanningEnableableViaMenu(Iprovider provider)
        {
            return TierSupport.gobjLocalTier.Menu.IsMenuActionEnabled(provider, dsdbm_items_head.dsdbm_ITEM_UI_CH_HEAD, 2, uichwm_menuActionId_t.uichwm_MENU_MPT_SCANNING, uichwm_menuActionId_t.uichwm_MENU_MPT_WORKGROUPS);
        }

        /// <summary>
        /// Each of the five Set...MenuString methods reads one custom label from head item 38 and
        /// writes it with SetCustomMenuLabel. The call names the target item's defined-flag,
        /// label-id and string fields, plus the label id to set. This method and the set-workgroup,
        /// my-workgroups and workgroup-setup methods target the trunked head item.
        /// </summary>
        public virtual void SetCustomSetZoneMenuString(Itier tier)
        {
            string strNewSetZoneCustomMenuLabel = tier.CurrentProvider.HeadPartition.Items[38].Fields["DSDBM_CUSTOM_SET_ZONE_MENU_LABEL"].get_ValueString(1);
            SetCustomMenuLabel(tier, dsdbm_items_head.dsdbm_ITEM_UI_CH_TRUNK_HEAD, "DSDBM_TRUNKED_CUSTOM_MENU_LABEL_DEFINED", "DSDBM_TRUNKED_MENU_LABEL_ID", "DSDBM_TRUNKED_MENU_STRING", uichwm_menuLabelId_t.uichwm_MENU_TRUNKED_SET_ZONE, strNewSetZoneCustomMenuLabel); 
        }

        public virtual void SetCustomSetWorkgroupMenuString(Itier tier)
        {
            string strNewSetWkgCustomMenuLabel = tier.CurrentProvider.HeadPartition.Items[38].Fields["DSDBM_CUSTOM_SET_WORKGROUP_MENU_LABEL"].get_ValueString(1);
            SetCustomMenuLabel(tier, dsdbm_items_head.dsdbm_ITEM_UI_CH_TRUNK_HEAD, "DSDBM_TRUNKED_CUSTOM_MENU_LABEL_DEFINED", "DSDBM_TRUNKED_MENU_LABEL_ID", "DSDBM_TRUNKED_MENU_STRING", uichwm_menuLabelId_t.uichwm_MENU_TRUNKED_SET_WORKGROUP, strNewSetWkgCustomMenuLabel);
        }

        /// <summary>
        /// Unlike its siblings, this method targets the popup head item and uses its POPUP field
        /// names.
        /// </summary>
        public virtual void SetCustomSendToWorkgroupMenuString(Itier tier)
        {
            string strNewSendToWkgCustomMenuLabel = tier.CurrentProvider.HeadPartition.Items[38].Fields["DSDBM_CUSTOM_SEND_TO_WORKGROUP_MENU_LABEL"].get_ValueString(1);
            SetCustomMenuLabel(tier, dsdbm_items_head.dsdbm_ITEM_UI_CH_POPUP_HEAD, "DSDBM_POPUP_CUSTOM_MENU_LABEL_DEFINED", "DSDBM_POPUP_MENU_LABEL_ID", "DSDBM_POPUP_MENU_STRING", uichwm_menuLabelId_t.uichwm_MENU_POPUP_MPT_SEND_TO_WORKGROUP, strNewSendToWkgCustomMenuLabel);
        }

        public virtual void SetCustomMyWorkgroupsMenuString(Itier tier)
        {
            IdbItem item38 = tier.CurrentProvider.HeadPartition.Items[38];
            string strNewMyWkgCustomMenuLabel = item38.Fields["DSDBM_CUSTOM_WORKGROUPS_MENU_LABEL_MY_WORKGROUPS"].get_ValueString(1);
            SetCustomMenuLabel(tier, dsdbm_items_head.dsdbm_ITEM_UI_CH_TRUNK_HEAD, "DSDBM_TRUNKED_CUSTOM_MENU_LABEL_DEFINED", "DSDBM_TRUNKED_MENU_LABEL_ID", "DSDBM_TRUNKED_MENU_STRING", uichwm_menuLabelId_t.uichwm_MENU_TRUNKED_MY_WORKGROUP, strNewMyWkgCustomMenuLabel);
        }

        public virtual void SetCustomWorkgroupSetupMenuString(Itier tier)
        {
            IdbItem item38 = tier.CurrentProvider.HeadPartition.Items[38];
            string strNewWkgSetupCustomMenuLabel = item38.Fields["DSDBM_CUSTOM_WORKGROUPS_MENU_LABEL_WORKGROUP_SETUP"].get_ValueString(1);
            SetCustomMenuLabel(tier, dsdbm_items_head.dsdbm_ITEM_UI_CH_TRUNK_HEAD, "DSDBM_TRUNKED_CUSTOM_MENU_LABEL_DEFINED", "DSDBM_TRUNKED_MENU_LABEL_ID", "DSDBM_TRUNKED_MENU_STRING", uichwm_menuLabelId_t.uichwm_MENU_TRUNKED_WORKGROUP_SETUP, strNewWkgSetupCustomMenuLabel);
        }

        /// <summary>
        /// Runs only when the battery level label is enabled in the raw data. It adds a top-level
        /// "Location Svs" entry, then a "GPS info" entry whose parent is MENU_LOCATION_SERV, so the
        /// parent is added first. "GPS info" reuses the battery level label id.
        /// </summary>
        public virtual void BackwardsCompatiblityDb114To115(Iprovider provider)
        {
            if (IsMenuItemEnabledInRaw(provider, uichwm_menuLabelId_t.uichwm_MENU_DISPLAY_BATTERY_LEVEL))
            {
                AddSubMenuItem(provider,
                                uichwm_menuActionId_t.uichwm_MENU_TOP,
                                uichwm_menuActionId_t.uichwm_MENU_TOP,
                                "Location Svs",
                                uichwm_menuActionId_t.uichwm_MENU_LOCATION_SERV,
                                uichwm_menuLabelId_t.uichwm_MENU_LOCATION_SERV);

                AddSubMenuItem(provider,
                                uichwm_menuActionId_t.uichwm_MENU_TOP,
                                uichwm_menuActionId_t.uichwm_MENU_LOCATION_SERV,
                                "GPS info",
                                uichwm_menuActionId_t.uichwm_MENU_GPS_INFO,
                                uichwm_menuLabelId_t.uichwm_MENU_DISPLAY_BATTERY_LEVEL);
            }

        }

        /// <summary>
        /// Same condition as the forward migration, but "GPS info" is added directly under
        /// MENU_TOP, with no "Location Svs" entry.
        /// </summary>
        public virtual void BackwardsCompatiblityDb115To114(Iprovider provider)
        {
            if (IsMenuItemEnabledInRaw(provider, uichwm_menuLabelId_t.uichwm_MENU_DISPLAY_BATTERY_LEVEL))
            {
                AddSubMenuItem(provider,
                               uichwm_menuActionId_t.uichwm_MENU_TOP,
                                uichwm_menuActionId_t.uichwm_MENU_TOP,
                                "GPS info",
                                uichwm_menuActionId_t.uichwm_MENU_GPS_INFO,
                                uichwm_menuLabelId_t.uichwm_MENU_DISPLAY_BATTERY_LEVEL);
            }
        }


    }

}
