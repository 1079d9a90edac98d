using ComVectorLib1;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using Garteno.Utilities;
using TerminalSupportSoftwareResources.Properties;
using Types;
using XpaCore;

namespace Tiers.Tx9100
{
    /// <summary>
    /// This class contains the database menu structure of the TX9100.
    /// Also provided is definition, initialization and validation functions        
    /// relevant for each menu item.
    /// </summary>
    public class Menu : T8200.MenuBase
    {
        /// <summary>
        /// Fixed positions in the head partition's item list: slot 4 holds the popup menu items and
        /// slot 5 the main menu items. Every conversion routine below relies on this layout, so
        /// reordering the partition items would make them edit the wrong table.
        /// </summary>
        private const int PopupMenuItemsIndex = 4;
        private const int MenuItemsIndex = 5;

        #region Database conversion functions

        /// <summary>
        /// Update the TX 9000 menus to incorporate GPS Info menu in Utility sub-menu
        /// </summary>
        /// <param name="objDestProvider">Destination provider</param>
        public void UpdateMenuForDbV389To385(Iprovider objDestProvider)
        {
            IdbItem objMenuApcoItem = null;
            IdbItem objMenuPopupItem = null;
            int lngSrcWindowId = 0;
            int lngDestMenuId = 0;

            IdbPartition partition = ((IProviderReader<IdbPartition>)objDestProvider).HeadPartition;

            int lngMenuId = 0;

            // The popup item table is passed along with the main menu item so that inserted
            // entries also get their label records, but the tree walk itself only uses the main
            // menu item.
            objMenuPopupItem = (IdbItem)partition.Items[PopupMenuItemsIndex];

            objMenuApcoItem = (IdbItem)partition.Items[MenuItemsIndex];

            // Get the menu window id
            lngSrcWindowId = objMenuApcoItem.Fields["DSDBM_MENU_WINDOW_ID"].FindLong<int>((int)uichwm_menuWindowId_t.uichwmMENU_APCO_USER_FEATURES, CVSearchDirection.searchForward);

            // Determine if GPS Info option has actually  been added to the menu
            if (lngSrcWindowId != 0)
            {
                // Seek menu ID of the enabled GPS Info menu item from raw backup (Database V3.89)
                lngDestMenuId = FindEnabledMenuIdInRaw(objMenuApcoItem, uichwm_menuActionId_t.uichwmACTION_GPS_INFO_DISPLAY, lngSrcWindowId);

                // Determine if GPS Info option has actually  been added to the menu
                if (lngDestMenuId != 0)
                {
                    // Seek menu ID of Utility sub-menu
                    lngMenuId = FindDescendantMenuId(objMenuApcoItem, uichwm_menuActionId_t.uichwmACTION_UTILITY_MENU, lngSrcWindowId);

                    // Insert GPS Info menu on same hierarchical level as Utility sub-menu
                    InsertSiblingEntry(objMenuApcoItem, objMenuPopupItem, lngMenuId, 
                        "GPS Info", 
                        uichwm_menuActionId_t.uichwmACTION_GPS_INFO_DISPLAY, 
                        true, uichwm_menuLabelId_t.uichwmLABEL_GPS_INFO, false);
                }
            }
        }
        
        
        /// <summary>
        /// Update the TX 9000 menus to restore GPS Info menu in Utility sub-menu
        /// </summary>
        /// <param name="objDestProvider">Destination provider</param>
        public void UpdateMenuForDbV385To389(Iprovider objDestProvider)
        {
            IdbItem objMenuApcoItem = null;
            IdbItem objMenuPopupItem = null;
            int lngSrcWindowId = 0;
            int lngDestMenuId = 0;

            IdbPartition partition = ((IProviderReader<IdbPartition>)objDestProvider).HeadPartition;

            int lngMenuId = 0;
            int lngNewMenuId = 0;

            objMenuPopupItem = (IdbItem)partition.Items[PopupMenuItemsIndex];

            objMenuApcoItem = (IdbItem)partition.Items[MenuItemsIndex];

            // Get the menu window id
            lngSrcWindowId = objMenuApcoItem.Fields["DSDBM_MENU_WINDOW_ID"].FindLong<int>((int)uichwm_menuWindowId_t.uichwmMENU_APCO_USER_FEATURES, CVSearchDirection.searchForward);

            // Determine if GPS Info option has actually  been added to the menu
            if (lngSrcWindowId != 0)
            {
                // Seek menu ID of the enabled GPS Info menu item from raw backup (Database V3.89)
                lngDestMenuId = FindEnabledMenuIdInRaw(objMenuApcoItem, uichwm_menuActionId_t.uichwmACTION_GPS_INFO_DISPLAY, lngSrcWindowId);


                // The new entries are created only when an enabled GPS Info item exists in the raw
                // data. A terminal that never had it gets no empty Location Services sub-menu.
                if (lngDestMenuId != 0)
                {
                    // Seek menu ID of Utility sub-menu
                    lngMenuId = FindDescendantMenuId(objMenuApcoItem, uichwm_menuActionId_t.uichwmACTION_UTILITY_MENU, lngSrcWindowId);

                    // Insert Location Services menu on same hierarchical level as Utility sub-menu
                    InsertSiblingEntry(objMenuApcoItem, objMenuPopupItem, lngMenuId, 
                        "Location Services", 
                        uichwm_menuActionId_t.uichwmACTION_LOCATION_SERVICES, 
                        true, uichwm_menuLabelId_t.uichwmLABEL_LOCATION_SERVICES_1, false);

                    // Seek menu ID the Location Services sub-menu
                    lngNewMenuId = FindDescendantMenuId(objMenuApcoItem, uichwm_menuActionId_t.uichwmACTION_LOCATION_SERVICES, lngSrcWindowId);

                    // Append GPS Info menu item onto Location Services menu
                    AppendChildEntry(objMenuApcoItem, objMenuPopupItem, lngNewMenuId, 
                        "GPS Info", 
                        uichwm_menuActionId_t.uichwmACTION_GPS_INFO_DISPLAY, 
                        true, uichwm_menuLabelId_t.uichwmLABEL_GPS_INFO, false);
                }

            } 
        }

        /// <summary>
        /// Converts DataBase Revision 1.42 to 1.43
        /// </summary>
        /// <param name="objDestProvider">database values as 1.42, before converting 1.43. Converted values will be saved back in the same database</param>
        public void APCOUpdateMenuDB242ToDB243(Iprovider objDestProvider)
        {
            // Needs to be in line with the latest data base
            const string TX_CAL = "Tx Cal";
            // These ids stay 0 when a lookup fails, and 0 is treated as "not found" throughout.
            int lngChildMenuId = 0;
            int lngTxCalParent = 0;
            int lngTcmmTimeouId = 0;
            bool blnState = false;

            IdbPartition headPartition = ((IProviderReader<IdbPartition>)objDestProvider).HeadPartition;
            IdbItem localPartition = (IdbItem)headPartition.Items[MenuItemsIndex];

            // Getting the Main Menu windows id from the database
            int mainMenuWindowId = localPartition.Fields["DSDBM_MENU_WINDOW_ID"].FindLong<int>((int)uichwm_menuWindowId_t.uichwmMENU_APCO_USER_FEATURES, CVSearchDirection.searchForward);
            if (mainMenuWindowId != 0)
            {
                // Getting the index id's of the two items from the database table
                lngTxCalParent = FindDescendantMenuId(localPartition, uichwm_menuActionId_t.uichwmACTION_MANUAL_TEST_SERVICE_MENU, mainMenuWindowId);
                lngTcmmTimeouId = FindDescendantMenuId(localPartition, uichwm_menuActionId_t.uichwmACTION_DISPLAY_TX_CAL_TIMEOUT_ID, mainMenuWindowId);

                // Getting the Value for next and previous of the child item id and the state to set if for the new Tx Cal menu item
                blnState = localPartition.Fields["DSDBM_MENU_NEXT"].get_ValueLong(lngTcmmTimeouId) > 1 & localPartition.Fields["DSDBM_MENU_PREVIOUS"].get_ValueLong(lngTcmmTimeouId) > 1
                    & (localPartition.Fields["DSDBM_MENU_NEXT"].get_ValueLong(lngTxCalParent) > 1 & localPartition.Fields["DSDBM_MENU_PREVIOUS"].get_ValueLong(lngTxCalParent) > 1);

                // First removing the child entry,
                if (lngTcmmTimeouId != 0)
                {
                    // The old timeout item is removed before Tx Cal is appended. This means the
                    // new child takes its place under the same parent instead of sitting beside
                    // it.
                    RemoveMenuItem(localPartition, lngTcmmTimeouId);

                    // Checking the New menuItem which will be added at
                    lngChildMenuId = FindDescendantMenuId(localPartition, uichwm_menuActionId_t.uichwmACTION_CALIBRATION_MENU, mainMenuWindowId);

                    // Adding the Tx Cal menu item at the place of the removed child item
                    if ((lngChildMenuId != 0) & (lngTxCalParent != 0))
                    {
                        AppendChildEntry(localPartition, (IdbItem)headPartition.Items[PopupMenuItemsIndex],
                            lngTxCalParent, TX_CAL, uichwm_menuActionId_t.uichwmACTION_TX_CAL_TEST, blnState, 0, false);
                    }
                }
            }
        }

        /// <summary>
        /// Converts DataBase Revision 1.43 to 1.44
        /// </summary>
        /// <param name="objDestProvider">database values as 1.43, before converting 1.44. Converted values will be saved back in the same database</param>
        public void APCOUpdateMenuDb244ToDb252(Iprovider objDestProvider)
        {
            IdbPartition headPartition = ((IProviderReader<IdbPartition>)objDestProvider).HeadPartition;
            IdbItem localPartition = (IdbItem)headPartition.Items[MenuItemsIndex];
            IdbItem popupPartition = (IdbItem)headPartition.Items[PopupMenuItemsIndex];

            int mainMenuWindowId = localPartition.Fields["DSDBM_MENU_WINDOW_ID"].FindLong<int>(((int)uichwm_menuWindowId_t.uichwmMENU_APCO_USER_FEATURES), CVSearchDirection.searchForward);

            if (mainMenuWindowId != 0)
            {
                // OTAR is created as a sibling of the Encryption sub-menu. Without an Encryption
                // entry, lngOtarParentId stays 0.
                int lngEncryptionParentId = FindDescendantMenuId(localPartition, uichwm_menuActionId_t.uichwmACTION_ENCRYPTION_SUBMENU, mainMenuWindowId);

                int lngOtarParentId = 0;
                if (lngEncryptionParentId != 0)
                {
                    // create the otar menu top level parent item over encryption
                    lngOtarParentId = InsertSiblingEntry(localPartition, popupPartition, lngEncryptionParentId,
                        "OTAR", uichwm_menuActionId_t.uichwmACTION_OTAR_SUBMENU, false, uichwm_menuLabelId_t.uichwmLABEL_OTAR, false);
                }
                // At this stage, we have creted the otar child node and also the three new child nodes. We now have to check if 
                // we have failed otar insert sibling node which cause this function to return <0 value and cannot create got the chilren
                // we skip the children creation
                if (lngOtarParentId > 0)
                {
                    // rekey request needs to be shown first as its the no 'Next'
                    AppendChildEntry(localPartition, popupPartition, lngOtarParentId,
                        "Rekey Request", uichwm_menuActionId_t.uichwmACTION_REKEY_REQUEST, false, uichwm_menuLabelId_t.uichwmLABEL_REKEY_REQUEST, false);

                    // Change encryption key is added at first as it will be second in the list in the terminal
                    InsertSiblingEntry(localPartition, popupPartition, lngOtarParentId,
                        "Change Keyset", uichwm_menuActionId_t.uichwmACTION_OTAR_KEYSET, false, uichwm_menuLabelId_t.uichwmLABEL_CHANGE_KEYSET, false);
                }
            }
        }

        /// <summary>
        /// Converts DataBase Revision 1.53 to 1.54
        /// </summary>
        /// <param name="objDestProvider">database values as 1.53, before converting 1.54. Converted values will be saved back in the same database</param>
        public void APCOUpdateMenuDb253ToDb254(Iprovider objDestProvider)
        {
            IdbPartition headPartition = ((IProviderReader<IdbPartition>)objDestProvider).HeadPartition;
            IdbItem localPartition = (IdbItem)headPartition.Items[MenuItemsIndex];

            int mainMenuWindowId = localPartition.Fields["DSDBM_MENU_WINDOW_ID"].FindLong<int>(((int)uichwm_menuWindowId_t.uichwmMENU_APCO_USER_FEATURES), CVSearchDirection.searchForward);

            if (mainMenuWindowId != 0)
            {
                // The Management menu is located only to reach its parent. Use Demo Key is then
                // appended under that parent's id plus 1, so the demo-key item depends on the
                // record directly following the parent.
                int shDesiredMenuId = FindDescendantMenuId(localPartition, uichwm_menuActionId_t.uichwmACTION_MANAGEMENT_MENU, mainMenuWindowId);
                if (shDesiredMenuId != 0)
                {
                    // The id variable is reused and now holds the parent record id, not the
                    // Management item's id.
                    shDesiredMenuId = localPartition.Fields["DSDBM_MENU_PARENT"].get_ValueLong(shDesiredMenuId);

                    AppendChildEntry(localPartition, (IdbItem)headPartition.Items[PopupMenuItemsIndex],
                        shDesiredMenuId + 1, "Use Demo Key", uichwm_menuActionId_t.uichwmACTION_USE_DEMO_KEY, false, uichwm_menuLabelId_t.uichwmLABEL_USE_DEMO_KEY, false);
                }
            }
        }

        /// <summary>
        /// Converts Database Revision 1.54 to 1.53.  When downgrading, remove the OTAR_SUBMENU and all of it's children.
        /// </summary>
        /// <param name="objDestProvider">database values as 1.54, before converting 1.53. Converted values will be saved back 
        /// in the same database</param>
        public void APCOUpdateMenuDbV252ToDb244(Iprovider objDestProvider)
        {
            IdbPartition headPartition = ((IProviderReader<IdbPartition>)objDestProvider).HeadPartition;
            IdbItem localPartition = (IdbItem)headPartition.Items[MenuItemsIndex];

            int windowId = localPartition.Fields["DSDBM_MENU_WINDOW_ID"].FindLong<int>(((int)uichwm_menuWindowId_t.uichwmMENU_APCO_USER_FEATURES), CVSearchDirection.searchForward);
            if (windowId != 0)
            {
                int menuId;

                // Children are removed before the OTAR sub-menu itself. Each removal searches
                // again from the window, so a missing item is skipped rather than stopping the
                // downgrade.
                menuId = FindDescendantMenuId(localPartition, uichwm_menuActionId_t.uichwmACTION_OTAR_KEYSET, windowId);
                if (menuId != 0)
                    RemoveMenuItem(localPartition, menuId);

                menuId = FindDescendantMenuId(localPartition, uichwm_menuActionId_t.uichwmACTION_REKEY_REQUEST, windowId);
                if (menuId != 0)
                    RemoveMenuItem(localPartition, menuId);

                menuId = FindDescendantMenuId(localPartition, uichwm_menuActionId_t.uichwmACTION_OTAR_SUBMENU, windowId);
                if (menuId != 0)
                    RemoveMenuItem(localPartition, menuId);
            }
        }

        /// <summary>
        /// Converts Database Revision 1.55 to 1.54.  When downgrading, remove the USE_DEMO_KEY menu item.
        /// </summary>
        /// <param name="objDestProvider">database values as 1.55, before converting 1.54. Converted values will be saved back 
        /// in the same database</param>
        public void APCOUpdateMenuDbV254ToDb253(Iprovider objDestProvider)
        {
            IdbPartition headPartition = ((IProviderReader<IdbPartition>)objDestProvider).HeadPartition;
            IdbItem localPartition = (IdbItem)headPartition.Items[MenuItemsIndex];

            int windowId = localPartition.Fields["DSDBM_MENU_WINDOW_ID"].FindLong<int>(((int)uichwm_menuWindowId_t.uichwmMENU_APCO_USER_FEATURES), CVSearchDirection.searchForward);
            if (windowId != 0)
            {
                // Only the single demo-key item is removed. Its parent entries are left as they
                // are.
                int menuId = FindDescendantMenuId(localPartition, uichwm_menuActionId_t.uichwmACTION_USE_DEMO_KEY, windowId);
                if (menuId != 0)
                    RemoveMenuItem(localPartition, menuId);
            }
        }

        #endregion

        #region Common Virtual Menu Items

        #region Set Custom Menu Label Functions

        /// <summary>
        /// Sets the custom menu label.
        /// </summary>
        /// <param name="tier">The tier.</param>
        /// <param name="menuLabelId">The menu label identifier.</param>
        /// <param name="newMenuLabel">The new menu label.</param>
        public virtual void SetCustomApcoMenuLabel(Itier tier, uichwm_menuLabelId_t menuLabelId, string newMenuLabel)
        {
            // Thin wrappers that choose the APCO or popup item table and its matching field names.
            // Mixing fields from the two tables would write labels to the wrong records.
            SetCustomMenuLabel(tier, dsdbm_items_head.DSDBM_APCO_MENU_ITEMS, "DSDBM_APCO_CUSTOM_MENU_LABEL_DEFINED", "DSDBM_APCO_MENU_LABEL_ID", "DSDBM_APCO_MENU_STRING", menuLabelId, newMenuLabel);
        }


        /// <summary>
        /// Sets the custom popup menu label.
        /// </summary>
        /// <param name="tier">The tier.</param>
        /// <param name="menuLabelId">The menu label identifier.</param>
        /// <param name="newMenuLabel">The new menu label.</param>
        public virtual void SetCustomPopupMenuLabel(Itier tier, uichwm_menuLabelId_t menuLabelId, string newMenuLabel)
        {
            SetCustomMenuLabel(tier, dsdbm_items_head.DSDBM_POPUP_MENU_ITEMS, "DSDBM_POPUP_CUSTOM_MENU_LABEL_DEFINED", "DSDBM_POPUP_MENU_LABEL_ID", "DSDBM_POPUP_MENU_STRING", menuLabelId, newMenuLabel);
        }

        #endregion

        #region Validate Menu Items

        /// <summary>
        /// Validates the enabled state of an item in the application menu and
        /// returns a boolean value indicating if the change is allowed. This function
        /// is called by the menu item tier.tap.
        /// </summary>
        /// <param name="destTier">tier object</param>
        /// <param name="recordNumber">Desired menu item window ID and Enabled state from tier.tap</param>
        /// <param name="hideMessages">Suppresses messages to the screen</param>
        public bool ValidateMenuItemOnTier(Itier destTier, int recordNumber, bool hideMessages, int value = -1)
        {
            bool response = false;
            // The terminal type is taken from the leading characters of the tier key, using the
            // length of the TM9000 type string as the prefix length.
            string terminalKey = Strings.Left(destTier.CurrentProvider.TierKey, CommonGlobals.TM9000_TYPE.Length);
            IdbPartition partition = (IdbPartition)destTier.CurrentProvider.HeadPartition;
            // The window-id field of the record is interpreted as a menu action id in the switches
            // below.
            int windowId = partition.Items[(int)dsdbm_items_head.DSDBM_APCO_MENU_ITEMS].Fields["DSDBM_APCO_MENU_WINDOW_ID"].get_ValueLong(recordNumber);

            // Check if this is a Mobile tier
            if (CommonGlobals.IsMobileTier(terminalKey))
            {
                switch ((uichwm_menuActionId_t)windowId)
                {
                    // Encryption is a special menu item.  It cannot be on any tier unless
                    // it is the only item enabled.
                    case uichwm_menuActionId_t.uichwmACTION_ENCRYPTION_SUBMENU:
                        // On mobiles, Encryption may be set to anything except Yes. With the
                        // default value of -1 this returns true.
                        response = value != (int)YES_NO_ENUM.IS_YES;
                        break;
                    default:
                        // Other items can be changed.
                        response = true;
                        break;
                }
            }
            else
            {
                bool inappropriateForPortables = false;
                // For all other terminal types, items default to allowed. Only the cases below can
                // veto the change.
                response = true;    // for all other menu items

                switch ((uichwm_menuActionId_t)windowId)
                {
                    case uichwm_menuActionId_t.uichwmACTION_ENCRYPTION_SUBMENU:
                    case uichwm_menuActionId_t.uichwmACTION_MANUAL_TEST_SERVICE_MENU:
                    case uichwm_menuActionId_t.uichwmACTION_OTAR_SUBMENU:
                    case uichwm_menuActionId_t.uichwmACTION_REKEY_REQUEST:
                    case uichwm_menuActionId_t.uichwmACTION_USE_DEMO_KEY:
                        inappropriateForPortables = true;   // not relevant to portables
                        break;
                    case uichwm_menuActionId_t.uichwmACTION_DISPLAY_TX_CAL_TIMEOUT_ID:
                        // The Tx Cal timeout item is blocked only on APCO Phase 1 tiers. On other
                        // tiers it stays permitted.
                        inappropriateForPortables = CommonGlobals.IsApcoPhase1Tier(terminalKey);
                        break;
                    case uichwm_menuActionId_t.uichwmACTION_LOCATION_SERVICES:
                    case uichwm_menuActionId_t.uichwmACTION_GPS_INFO_DISPLAY:
                    case uichwm_menuActionId_t.uichwmACTION_GPSRX_DISPLAY:
                        inappropriateForPortables = true;
                        break;
                    case uichwm_menuActionId_t.uichwmACTION_RADIO_LABELS_SUBMENU:
                        // Radio Labels is refused on tri-mode tiers when the portable's three-way
                        // selector is already a five-position stepped switch. The first portable
                        // record is the one checked. This message shows even when hideMessages is
                        // set.
                        if (CommonGlobals.IsTriModeProgTier(destTier.CurrentTierInfo.TierName) && destTier.CurrentProvider.Torso().DSDBM_PORTABLE[1].DSDBM_3WAY_SELECTOR_ASSIGNMENT == iohp_portable3WayAssignment_t.iohpFIVE_POS_STEPPED_SWITCH_COMMON_PORT)
                        {
                            destTier.Messenger.MsgBox(Resources.CannotSelectEncryptionMenuAs3WaySelectorhasAlreadyBeenAssigned, MsgBoxStyle.Exclamation);
                            response = false;
                        }
                        break;
                }

                if (inappropriateForPortables)
                {
                    // Blocked items may still be disabled. Only an explicit Yes is refused, so -1
                    // and No pass.
                    response = value != (int)YES_NO_ENUM.IS_YES;

                    if (!hideMessages && !response)
                        destTier.Messenger.MsgBox(Resources.MobileOnlyMenuSelectedForPortable, MsgBoxStyle.Exclamation);
                }
            }

            // Check if changing the item's state is also valid (or vice versa)
            if (response && value != -1)
            {
                response = ValidateEnableMenuItem(destTier, windowId, value == (int)YES_NO_ENUM.IS_YES);
            }

            return response;
        }


        /// <summary>
        /// Validates the desired enabled state for the given menu item.  Any remapping or
        /// mutually dependent items (such selecting this item will also de-select another)
        /// are changed as required. The user is not able to cancel these changes.
        /// This function is called by Tier tap when a user enables/disables a menu item.
        ///  -  Cannot assign Encryption Functions to Repeater if the repeater digital I/O is used simultaneously.
        /// </summary>
        /// <param name="tier">Tier object</param>
        /// <param name="menuWindowId">MenuActionId</param>
        /// <param name="newState">boolean value</param>
        /// <returns>True if the new state is allowed; otherwise false.</returns>
        public bool ValidateEnableMenuItem(Itier tier, int menuWindowId, bool newState)
        {
            uichwm_menuActionId_t menuAction = (uichwm_menuActionId_t)menuWindowId;

            // The shared state-change rules from the base class run first. A refusal there stops
            // the check before the item-specific rules are applied.
            if (!ValidateMenuItemStateChange(tier, tier.CurrentProvider.HeadPartition.Items[(int)dsdbm_items_head.DSDBM_APCO_MENU_ITEMS], menuAction, newState))
                return false;

            switch (menuAction)
            {
                case uichwm_menuActionId_t.uichwmACTION_TERMINAL_REPEATER_CONTROL:
                    // Disabling the repeater control item never needs dependency checks. Only
                    // enabling it is validated against the repeater network settings.
                    if (!newState)
                        return true;
                    return TierSupport.gobjLocalTier.RepeaterNetwork.ValidateDependencies(tier, Resources.RepeaterCannotBeSetBothAsDigitalIoActionAndMenuItem, Resources.RepeaterCannotBeSetAsMenuItemUnlessPermitRepeaterOperationsIsChecked);
                case uichwm_menuActionId_t.uichwmACTION_RADIO_LABELS_SUBMENU:
                    // The portable table is missing on some terminals. Without it, Radio Labels is
                    // allowed without a selector check.
                    if (tier.CurrentProvider.Items.Exists((int)dsdbm_items_head.DSDBM_PORTABLE))
                    {
                        if (tier.CurrentProvider.Items[(int)dsdbm_items_head.DSDBM_PORTABLE].Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT"].get_ValueLong(1) == (int)iohp_portable3WayAssignment_t.iohpONOFF_SWITCH_AND_ENCRYPTION_CONTROL_PORT)
                        {
                            tier.Messenger.MsgBox(Resources.CannotAssignMenuToScanningAsThe3WaySelectorHasAlreadyBeenAssigned, MsgBoxStyle.Exclamation);
                            return false;
                        }
                    }
                    break;
            }

            // OK
            return true;
        }

        #endregion

        #region Menu Item Assignment Functions

        /// <summary>
        /// Does the final checking of the menu items. The menu strings enabled in 
        /// the user profile including the repeater menu item in the case of portables.
        /// </summary>
        /// <param name="tier">The tier to validate the menu items for.</param>
        /// <returns>True, if successful; otherwise false.</returns>
        public bool FinalValidateMenuItems(Itier tier)
        {
            // Additional Service
            if (TierSupport.gobjLocalTier.LoneWorker.FinalValidateLoneWorkerMenus((CommonTier.Menu)TierSupport.gobjLocalTier.Menu, tier) == false)
                return false;

            // OK
            return true;
        }

        /// <summary>
        /// This function runs enable checks to see if the current status of the given tier allows the current selection
        /// </summary>
        /// <param name="tier">The tier to validate.</param>
        /// <param name="lngRecord">The menu record number.</param>
        /// <param name="lngNewState">The desired state.</param>
        /// <returns>True if the selection is allowed; otherwise false.</returns>
        public bool ValidateLocationServicesMenuItems(Itier tier, int lngRecord, int lngNewState)
        {
            IdbPartition partition = (IdbPartition)tier.CurrentProvider.HeadPartition;
            IdbItem menuStructure = (IdbItem)partition.Items[(int)dsdbm_items_head.DSDBM_APCO_MENU_ITEMS];
            uichwm_menuActionId_t menuStructureId = (uichwm_menuActionId_t)GetMenuId(menuStructure, lngRecord);
            bool isLocationServicesMenuItem = ((menuStructureId == uichwm_menuActionId_t.uichwmACTION_LOCATION_SERVICES) || (menuStructureId == uichwm_menuActionId_t.uichwmACTION_LOCATION_SERVICES_WITH_MAP));

            // Only enabling a Location Services item, either variant, is checked. Disabling it, or
            // any other record, always returns true.
            if (lngNewState != (int)YES_NO_ENUM.IS_NO && isLocationServicesMenuItem)
            {
                ValidationResult validationResult = EnableLocationServiceMenuItem(tier);
                if (!validationResult.Successful)
                {
                    string menuLabel = GetMenuLabel(menuStructure, menuStructureId);
                    tier.Messenger.MsgBox(validationResult.ErrorMessage, MsgBoxStyle.Exclamation, menuLabel);
                    return false;
                }

                return true;
            }

            return true;
        }

        /// <summary>
        /// Checks whether the location services menu item can be enabled on the given tier.
        /// </summary>
        /// <param name="tier">The tier to check.</param>
        /// <returns>The validation result.</returns>
        private ValidationResult EnableLocationServiceMenuItem(Itier tier)
        {
            // P25 NMEA with optional extensions enabled satisfies every tier type. DEPI is
            // accepted only on tri-mode tiers, and the error message names the options valid for
            // that tier.
            if (TierSupport.gobjLocalTier.ChannelProfile.AnyProfileSetToP25Nmea(tier.CurrentProvider) && TierSupport.gobjLocalTier.GPS.IsP25NmeaOptionalExtensionsEnabled(tier.CurrentProvider))
                return ValidationResult.Success();

            if (CommonGlobals.IsTriModeProgTier(tier.CurrentTierInfo.TierName))
            {
                if (TierSupport.gobjLocalTier.ChannelProfile.AnyProfileSetToDepi(tier.CurrentProvider))
                    return ValidationResult.Success();

                return ValidationResult.Failure(Resources.ToEnableThe_Tk0_MenuItemAtLeastOnProfileMustBeSetToP25NmeaOrDepi);
            }

            return ValidationResult.Failure(Resources.ToEnableThe_Tk0_MenuItemAtLeastOnProfileMustBeSetToP25Nmea);
        }

        #endregion

        #region Common Table Updates

        /// <summary>
        /// Disables both Location Services variants. Non-short-circuit "|" makes sure both calls
        /// run. Returns true if any state changed.
        /// </summary>
        public virtual bool DisableLocationServices(Iprovider provider)
        {
            IdbItem menuStructure = (IdbItem)((IProviderReader<IdbPartition>)provider).HeadPartition.Items[(int)dsdbm_items_head.DSDBM_APCO_MENU_ITEMS];

            bool blnUpdated = ChangeMenuItemState(menuStructure, uichwm_menuActionId_t.uichwmACTION_LOCATION_SERVICES, dsdbm_enable_t.dsdbmDISABLED) |
                ChangeMenuItemState(menuStructure, uichwm_menuActionId_t.uichwmACTION_LOCATION_SERVICES_WITH_MAP, dsdbm_enable_t.dsdbmDISABLED);

            // GPS Satellites is switched off only once neither GPS Info nor the other GPS display
            // item remains enabled.
            if (!IsMenuItemEnabled(menuStructure, uichwm_menuActionId_t.uichwmACTION_GPS_INFO_DISPLAY) &&
                !IsMenuItemEnabled(menuStructure, uichwm_menuActionId_t.uichwmACTION_TCG_UNXT_GPS_OPTION_DISPLAY))
            {
                // Disable GPS when last NMEA menu item is disabled
                blnUpdated |= ChangeMenuItemState(menuStructure, uichwm_menuActionId_t.uichwmACTION_GPS_SATELLITES, dsdbm_enable_t.dsdbmDISABLED);
            }

            return blnUpdated;
        }

        /// <summary>
        /// To support upgrade of SCAT target portable between supported and non-supported database version
        /// </summary>
        /// <param name="tier">The tier whose terminal repeater menu items are disabled.</param>
        public void DisableTerminalRepeaterMenuItems(Itier tier)
        {
            IdbItem localPartition = (IdbItem)tier.CurrentProvider.HeadPartition.Items[(int)dsdbm_items_head.DSDBM_APCO_MENU_ITEMS];

            // Through-the-air formatting is kept only on tri-mode tiers that still have toggle
            // repeater control enabled. Terminal repeater control is always disabled.
            if (!CommonGlobals.IsTriModeProgTier(tier.CurrentTierInfo.TierName) || !IsMenuItemEnabled(tier.CurrentProvider, dsdbm_items_head.DSDBM_APCO_MENU_ITEMS, uichwm_menuActionId_t.uichwmACTION_TOGGLE_REPEATER_CONTROL))
            {
                ChangeMenuItemState(localPartition, uichwm_menuActionId_t.uichwmACTION_THROUGH_THE_AIR_FORMATTING, dsdbm_enable_t.dsdbmDISABLED);
            }

            ChangeMenuItemState(localPartition, uichwm_menuActionId_t.uichwmACTION_TERMINAL_REPEATER_CONTROL, dsdbm_enable_t.dsdbmDISABLED);
        }

        /// <summary>
        /// Test whether the terminal repeater item is enabled.
        /// </summary>
        /// <param name="provider">The provider to check.</param>
        /// <returns>True if the item is enabled; otherwise false.</returns>
        public bool IsTerminalRepeaterItemEnabled(Iprovider provider)
        {
            // The window-id enum value is cast to an action id so it can be passed as the parent
            // window argument.
            return IsMenuActionEnabled(provider, dsdbm_items_head.DSDBM_APCO_MENU_ITEMS, (int)YES_NO_ENUM.IS_YES, (uichwm_menuActionId_t)uichwm_menuWindowId_t.uichwmMENU_APCO_USER_FEATURES, uichwm_menuActionId_t.uichwmACTION_TERMINAL_REPEATER_CONTROL);
        }
        #endregion

        #region Post Transfer Processing

        /// <summary>
        /// Gets the menu window id of the given menu record.
        /// </summary>
        /// <param name="menuStructure">The menu structure item.</param>
        /// <param name="recordNumber">The record number.</param>
        public int GetMenuId(IdbItem menuStructure, int recordNumber)
        {
            return menuStructure.Fields["DSDBM_APCO_MENU_WINDOW_ID"].get_ValueLong(recordNumber);
        }

        /// <summary>
        /// Sets the most recently modified custom repeater toggle menu string to the destination tier.
        /// </summary>
        /// <param name="tier"></param>
        public void SetCustomRepeaterToggleMenuString(Itier tier)
        {
            SetCustomMenuString(tier, "DSDBM_CUSTOM_REPEATER_TOGGLE_MENU_LABEL", uichwm_menuLabelId_t.uichwmLABEL_TOGGLE_REPEATER_CONTROL);
        }

        /// <summary>
        /// Sets all custom repeater toggle menu strings to the destination tier.
        /// </summary>
        /// <param name="tier"></param>
        public void SetCustomRepeaterMenuStrings(Itier tier)
        {
            SetCustomMenuString(tier, "DSDBM_CUSTOM_REPEATER_LABEL", uichwm_menuLabelId_t.uichwmLABEL_CUSTOM_MENU_ITEM_REPEATER_ON);
            // All three repeater labels take their text from the same single virtual field, so
            // they always end up with identical custom text.
            SetCustomMenuString(tier, "DSDBM_CUSTOM_REPEATER_LABEL", uichwm_menuLabelId_t.uichwmLABEL_CUSTOM_MENU_ITEM_REPEATER_OFF);
            SetCustomMenuString(tier, "DSDBM_CUSTOM_REPEATER_LABEL", uichwm_menuLabelId_t.uichwmLABEL_TERMINAL_REPEATER);
        }

        public void SetCustomMenuString(Itier tier, string virtualField, uichwm_menuLabelId_t labelId)
        {
            string customMenuString;
            // Virtual fields hold one value, which is read from record 1.
            customMenuString = ((IdbPartition)tier.CurrentProvider.HeadPartition).Items[(int)dsdbm_items_head.DSDBM_VIRTUAL_MENU_ITEM_CONFIG].Fields[virtualField].get_ValueString(1);

            SetCustomApcoMenuLabel(tier, labelId, customMenuString);
        }

        /// <summary>
        /// Does Common Post Transfer Processing
        /// </summary>
        /// <param name="destinationTier">Destination tier</param>
        /// <param name="destinationPartition">Destination partition</param>
        /// <param name="sourcePartition">Source partition</param>
        public void PostTransferProcessing(Itier destinationTier, IdbPartition destinationPartition, IdbPartition sourcePartition)
        {
            // To transfer the Custom Menu strings; the TIS is using the values being placed in the variables
            // DSDBM_CUSTOM_ZONES_MENU_LABEL and DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL which were declared as Virtual Fields for the given UI element.
            if (destinationPartition.Items.Exists((int)dsdbm_items_head.DSDBM_VIRTUAL_MENU_ITEM_CONFIG))
            {
                // Common virtual items are transferred before the labels are set from the source's
                // virtual fields.
                TransferCommonVirtualMenuItems(sourcePartition.Items[(int)dsdbm_items_head.DSDBM_APCO_MENU_ITEMS], destinationPartition.Items[(int)dsdbm_items_head.DSDBM_APCO_MENU_ITEMS], destinationTier);

                IdbItem sourceMenu = (IdbItem)sourcePartition.Items[(int)dsdbm_items_head.DSDBM_VIRTUAL_MENU_ITEM_CONFIG];
                string transChangeZoneMenuLabel = sourceMenu.Fields["DSDBM_CUSTOM_ZONES_MENU_LABEL"].get_ValueString(1);
                string transChangePopupZoneMenuLabel = sourceMenu.Fields["DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL"].get_ValueString(1);
                string transToggleRepeaterMenuLabel = sourceMenu.Fields["DSDBM_CUSTOM_REPEATER_TOGGLE_MENU_LABEL"].get_ValueString(1);

                SetCustomApcoMenuLabel(destinationTier, uichwm_menuLabelId_t.uichwmLABEL_ZONE_FUNCTIONS, transChangeZoneMenuLabel);
                SetCustomPopupMenuLabel(destinationTier, uichwm_menuLabelId_t.uichwmLABEL_CHANGE_ZONE, transChangePopupZoneMenuLabel);
                SetCustomApcoMenuLabel(destinationTier, uichwm_menuLabelId_t.uichwmLABEL_TOGGLE_REPEATER_CONTROL, transToggleRepeaterMenuLabel);
                // This runs after the toggle label is set. It reads the destination's own virtual
                // field, not the source's, so it depends on that field already holding the wanted
                // repeater text.
                SetCustomRepeaterMenuStrings(destinationTier);
            }
        }

        #endregion

        #endregion
    }
}
