/*
 * Keeps trunked user-interface settings consistent with each other and checks proposed values
 * before they are stored. Every setting lives in numbered items of a provider, and messages go
 * through tier.Messenger. Validators return false to reject a change, after showing a message box.
 * The Use Workgroup UI toggle goes through OnChangeUseWorkgroupUI to an enable or disable path.
 * Each path runs its blocking checks and a Yes/No confirmation before it clears or rebuilds group,
 * menu and key data. The PTT press call setup fields (two when item 220 exists, three otherwise)
 * gate the PTT last-call fields, and the idle display and display-last-dialled-call validators
 * cross-check each other through one shared allowed-value set.
 */
using System;
using System.Collections.Generic;
using Garteno.DataSchema;
using Tiers;

using System.Linq;
using System.Text;
using Types;

using Microsoft.VisualBasic;
namespace Tiers.TxDmr
{
    /// <summary>
    /// Holds no state of its own. Every method works on the provider or tier passed in, plus the
    /// shared TierSupport.gobjLocalTier helpers. Most members are virtual, so a subclass can
    /// replace single rules.
    /// </summary>
    public class TrunkedUserInterface
    {
        /// <summary>
        /// Called after a display field (uiid) changes. Example: uiid
        /// "DSDBM_MPT_DISPLAY_LAST_INCOMING_CALL" with new value Value0 makes
        /// isAChangeToDisableDisplay true, so the PTT field becomes 0 and the time field goes back
        /// to its default. Any other uiid makes the flag false, and then the PTT field is 1 only
        /// when a press call setup is enabled.
        /// </summary>
        public virtual void ModifyDependentMptDisplayFields(Iprovider provider , string pttLastCallFieldId, string displayTimeFieldId, string uiid)
        {
            // Head item 100 holds both target fields, whose ids are supplied by the caller.
            IdbItem itemMiscStuff = provider.HeadPartition.Items[100];
            int newValue = provider.get_Field(uiid).ValueLong;
            // Only these two uiid/value pairs count as disabling. Any other uiid gives false,
            // whatever its value.
            bool isAChangeToDisableDisplay = (uiid == "DSDBM_MPT_DISPLAY_LAST_INCOMING_CALL" && newValue == Convert.ToInt32(dsdbm_displayLastIncomingCall_t.Value0))
                || (uiid == "DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL" && newValue == Convert.ToInt32(dsdbm_displayLastDialledCall_t.Value0));

            if (this.IsPTTPressCallSetupEnabled(provider))
            {
                itemMiscStuff.Fields[pttLastCallFieldId].ValueLong = isAChangeToDisableDisplay ? 0 : 1;
            }
            else
            {
                itemMiscStuff.Fields[pttLastCallFieldId].ValueLong = 0;
            }

            // The time field is reset only on the disabling change. Enabling leaves its current
            // value.
            if (isAChangeToDisableDisplay)
            {
                IdbField timeField = itemMiscStuff.Fields[displayTimeFieldId];
                timeField.ValueLong = timeField.DefaultValueLong;
            }
        }
        /// <summary>
        /// Sets both PTT last-call fields to Value1 without consulting the press call setup fields.
        /// EnforcePTTLastCallRestrictions is the method that clears them again when no setup is
        /// enabled.
        /// </summary>
        public void EnablePttCallFieldsOnBackwardsCompatibility(Iprovider destProvider)
        {
            IdbItem itemMiscStuff = destProvider.HeadPartition.Items[100];
            itemMiscStuff.Fields["DSDBM_MPT_PTT_LAST_DIALLED_CALL"].ValueLong = Convert.ToInt32(dsdbm_enable_t.Value1);
            itemMiscStuff.Fields["DSDBM_MPT_PTT_LAST_INCOMING_CALL"].ValueLong = Convert.ToInt32(dsdbm_enable_t.Value1);
        }

        /// <summary>
        /// Reads Use Workgroup UI from item 148 with the same test as UseWorkgroupUI. When it is
        /// on, Value4 and Value8 are rejected, each with its own message. When it is off, any
        /// member of IdleOptionsDependentOnUseWorkgroupUI is rejected. Example: with the setting
        /// off, Value6 returns false. With it on, Value6 returns true.
        /// </summary>
        public virtual bool ValidateIdleDisplayAgainstUseWorkgroupUiSetting(Itier tier, uichwm_mptIdleDisplay_t idleDisplay)
        {

            var itemMiscStuff = tier.CurrentProvider.Items[148];
            var useWorkgroupUi = itemMiscStuff.Fields["DSDBM_MPT_USE_ZONE_WORKGROUP_UI"].ValueLong == Convert.ToInt32(dsdbm_enable_t.Value1);

            if (useWorkgroupUi)
            {
                if (idleDisplay == uichwm_mptIdleDisplay_t.Value4)
                {
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.UseWorkgroupUiRequiredUnsetForIdleDisplayOption, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                    return false;
                }
                else if (idleDisplay == uichwm_mptIdleDisplay_t.Value8)
                {
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.YouMustDisableUseWorkGroupUIBeforeSelectingIdleDisplayOption, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                    return false;
                }
                return true;
            }
            else
            {
                if (IdleOptionsDependentOnUseWorkgroupUI.Contains(idleDisplay))
                {
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.UseWorkgroupUiRequiredForIdleDisplayOption, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Builds a fresh array on each get: the idle display values that need Use Workgroup UI on.
        /// ResetRawItemsToDefaultsIfRequiresWorkgroupUI uses it to reset those values once the
        /// setting is off.
        /// </summary>
        IEnumerable<uichwm_mptIdleDisplay_t> IdleOptionsDependentOnUseWorkgroupUI
        {
            get
            {
                return new uichwm_mptIdleDisplay_t[]{
                 uichwm_mptIdleDisplay_t.Value5
                ,uichwm_mptIdleDisplay_t.Value6
                ,uichwm_mptIdleDisplay_t.Value7
                ,uichwm_mptIdleDisplay_t.Value9
                };
            }
        }

        /// <summary>
        /// Only a stored Value1 counts as on. Any other stored number reads as off.
        /// </summary>
        public virtual bool UseWorkgroupUI(Iprovider provider)
        {
            return provider.Items[148].Fields["DSDBM_MPT_USE_ZONE_WORKGROUP_UI"].ValueLong == Convert.ToInt32(dsdbm_enable_t.Value1);
        }

        /// <summary>
        /// Resets three fields to their defaults when their current value needs Use Workgroup UI:
        /// the quick access menu and LSK menu in head item 100, and the idle display in item 148.
        /// The first two sets come from KeySettings and the third from
        /// IdleOptionsDependentOnUseWorkgroupUI. A stored number that matches no member of a set is
        /// left alone.
        /// </summary>
        public void ResetRawItemsToDefaultsIfRequiresWorkgroupUI(Iprovider provider)
        {
            var fieldMenuItem = provider.HeadPartition.Items[100].Fields["DSDBM_MPT_QUICK_ACCESS_MENU"];
            var menuItem = (uichwm_mptQuickAccessMenu_t)fieldMenuItem.ValueLong;

            if (TierSupport.gobjLocalTier.KeySettings.QuickAccessMenuItemsRequiringUseWorkgroupUI.Contains(menuItem))
            {
                fieldMenuItem.ResetToDefault();
            }

            var fieldLskMenuItem = provider.HeadPartition.Items[100].Fields["DSDBM_MPT_LSK_ACCESS_MENU"];
            var lskMenuItem = (uichwm_mptLskAccessMenu_t)fieldLskMenuItem.ValueLong;

            if (TierSupport.gobjLocalTier.KeySettings.LeftSelectorItemsRequiringUseWorkgroupUI.Contains(lskMenuItem))
            {
                fieldLskMenuItem.ResetToDefault();
            }

            var itemMiscStuff = provider.Items[148];
            var fieldIdleDisplay = itemMiscStuff.Fields["DSDBM_MPT_IDLE_DISPLAY"];
            if (IdleOptionsDependentOnUseWorkgroupUI.Contains((uichwm_mptIdleDisplay_t)fieldIdleDisplay.ValueLong))
            {
                fieldIdleDisplay.ResetToDefault();   
            }
        }

        /// <summary>
        /// Every rejecting check (the Value1 dialling scheme, or a No answer) returns before any
        /// write, so a refusal leaves the data untouched. After the checks, the method resets the
        /// conflicting menu and idle values, empties items 1221, 171, 2005 and 121, adjusts
        /// selectors and zeroes the user group select of each item 120 record.
        /// </summary>
        internal bool OnEnableUseWorkgroupUi(Itier tier)
        {
            if (TierSupport.gobjLocalTier.FleetIdentity.DiallingSchemeInUse(tier.CurrentProvider, dsdbm_diallingScheme_t.Value1))
            {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.NokiaAnnNotSupportedWithUseWorkgroupUi, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                return false;
            }
           
            // The confirmation appears only when item 171 has records. With an empty item, the
            // data is cleared without a prompt.
            var groupSubscriptionsCount = tier.CurrentProvider.Items[171].RecordCount;
            if (groupSubscriptionsCount != 0)
            {
                string warningMsg = TerminalSupportSoftwareResources.Properties.Resources.EnablingUseWorkgroupUiWillClearAllGroupAssignmentData;
                var warningResult = tier.Messenger.MsgBox(warningMsg, Microsoft.VisualBasic.MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Critical | Microsoft.VisualBasic.MsgBoxStyle.Question);
                // Only an explicit No cancels. Any other result goes on to clear data.
                if (warningResult == Microsoft.VisualBasic.MsgBoxResult.No)
                {
                    return false;
                }
            }

            //LeftSelectorMenu - Quick Settings shall be reset when Use Workgroup UI is enabled 
            var fieldLSKMenuItem = tier.CurrentProvider.HeadPartition.Items[100].Fields["DSDBM_MPT_LSK_ACCESS_MENU"];
            var selectedLSKMenuItem = (uichwm_mptLskAccessMenu_t)fieldLSKMenuItem.ValueLong;

            if (selectedLSKMenuItem == uichwm_mptLskAccessMenu_t.Value3)
            {
                fieldLSKMenuItem.ResetToDefault();
            }
            
            var itemMiscStuff = tier.CurrentProvider.Items[148];
            var fieldIdleDisplay = itemMiscStuff.Fields["DSDBM_MPT_IDLE_DISPLAY"];
            var currentIdleDisplay = (uichwm_mptIdleDisplay_t)fieldIdleDisplay.ValueLong;

            // Value8 and Value4 are the idle display values rejected while Use Workgroup UI is on.
            // Value5 replaces them because it is one of the values that need the setting on.
            if (currentIdleDisplay == uichwm_mptIdleDisplay_t.Value8 || currentIdleDisplay == uichwm_mptIdleDisplay_t.Value4)
            {
                itemMiscStuff.Fields["DSDBM_MPT_IDLE_DISPLAY"].ValueLong = Convert.ToInt32(uichwm_mptIdleDisplay_t.Value5);
            }
            
            var itemMptGroupSubDisplay = tier.CurrentProvider.Items[1221];
            itemMptGroupSubDisplay.EmptyItem(true); //Wipe out the Group numbers to be displayed in Workgroup UI

            // The grid is refreshed after its backing item is emptied, so it shows the cleared
            // data.
            tier.Messenger.RefreshGridByUIID("DSDBM_MPT_GROUP_NUMBER");

            tier.CurrentProvider.Items[171].EmptyItem();

            tier.CurrentProvider.Items[2005].EmptyItem();

            var itemMptGroupAssignment = tier.CurrentProvider.Items[121];
            itemMptGroupAssignment.EmptyItem(true);
            // The selector step runs only when item 220 exists. The same item test also sets how
            // many PTT press call setup fields there are.
            if (tier.CurrentProvider.Items.Exists(220))
            {
                TierSupport.gobjLocalTier.TrunkedSelectors.DisableAssignmentsNotAllowedWithUseWorkgroupUI(tier);
            }
            tier.Messenger.RefreshGridByUIID("DSDBM_GROUP_MEMBERSHIP_ZONE_NAME");

            // Each item 120 record gets user group select 0 here. OnDisableUseWorkgroupUi later
            // sets it to 1, so the two paths mirror each other.
            var itemMptGroupSubAssignment = tier.CurrentProvider.Items[120];
            IEnumerable<int> recordNumbers = itemMptGroupSubAssignment.RecordNumbers;
            foreach (int repeat in recordNumbers)
            {
                tier.CurrentProvider.Items[120].Fields["DSDBM_MPT_USER_GROUP_SELECT"].set_ValueLong(repeat, 0);
            }

            return true;
        }

        /// <summary>
        /// Adds one item 1221 record for the current network, named with the first scan group combo
        /// item. First() throws when that list is empty. It then rebuilds item 121 with one record
        /// per network id tracker (item 106) record. Example: tracker networks 3 and 5 with current
        /// network 3 give two records, and only network 5's record gets a scan group label.
        /// </summary>
        internal virtual void UpdateGroupSubscriptionsOnDisableWorkgroupUi(Itier tier)
        {
            var itemMptGroupSubDisplay = tier.CurrentProvider.Items[1221];
            // AddRecord returns the index of the new record, which the following set_ calls
            // address.
            int repeat = itemMptGroupSubDisplay.AddRecord();
            int networkId = TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkId(tier.CurrentProvider);

            itemMptGroupSubDisplay.Fields["DSDBM_MPT_GROUPS_NETWORK_ID"].set_ValueLong(repeat, networkId);

            itemMptGroupSubDisplay.Fields["DSDBM_DMR_GROUP_SCAN_GROUP_NAME"].set_ValueString(repeat, TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.GetScanGroupComboItems(tier.CurrentProvider).First());
            tier.Messenger.RefreshGridByUIID("DSDBM_MPT_GROUP_NUMBER");

            var itemMptGroupSubAssignment = tier.CurrentProvider.Items[121];
            itemMptGroupSubAssignment.EmptyItem(true); //Wipe out the Group numbers to be used in conjunction with Network in Common Group Assignment items

            //Restore the group assignments from the network id tracker
            var itemNetworkIdTracker = tier.CurrentProvider.Items[106];
            int repeatRestoreNetworkTracker;
            foreach (int repeatTracker in itemNetworkIdTracker.RecordNumbers)
            {
                int networkIdFromTracker = itemNetworkIdTracker.Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(repeatTracker);
                repeatRestoreNetworkTracker = itemMptGroupSubAssignment.AddRecord();
                itemMptGroupSubAssignment.Fields["DSDBM_MPT_GROUPS_NETWORK_ID"].set_ValueLong(repeatRestoreNetworkTracker, networkIdFromTracker);

                if (networkIdFromTracker != networkId)
                {
                    //This is not a currentworkgroup with networkId
                    string strDefaultValueScanGroupLabel = TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.GetFirstScanGroupLabel(tier.CurrentProvider, networkIdFromTracker);
                    itemMptGroupSubAssignment.Fields["DSDBM_DMR_GROUP_SCAN_GROUP_NAME"].set_ValueString(repeatRestoreNetworkTracker, strDefaultValueScanGroupLabel);
                }
            }
        }

        /// <summary>
        /// Sets menu items 189, 190, 191 and 200 of the trunked menu wrap-up to Value0 without
        /// reading the current Use Workgroup UI value.
        /// </summary>
        internal virtual void DisableMenuItemsWhichRequireUseWorkgroupUI(Itier tier)
        {
            TierSupport.gobjLocalTier.Menu.SetMenuItemState(tier.CurrentProvider, 189, dsdbm_enable_t.Value0, dsdbm_items_head.DSDBM_TRUNKED_MENU_WRAPUP);
            TierSupport.gobjLocalTier.Menu.SetMenuItemState(tier.CurrentProvider, 190, dsdbm_enable_t.Value0, dsdbm_items_head.DSDBM_TRUNKED_MENU_WRAPUP);
            TierSupport.gobjLocalTier.Menu.SetMenuItemState(tier.CurrentProvider, 191, dsdbm_enable_t.Value0, dsdbm_items_head.DSDBM_TRUNKED_MENU_WRAPUP);
            TierSupport.gobjLocalTier.Menu.SetMenuItemState(tier.CurrentProvider, 200, dsdbm_enable_t.Value0, dsdbm_items_head.DSDBM_TRUNKED_MENU_WRAPUP);
        }

        /// <summary>
        /// Two emergency-related checks block the change with a message, and a No to the
        /// confirmation cancels it. Only after these does the method write anything. Group
        /// subscriptions are rebuilt before items 2010, 171 and 2005 are emptied. The startup and
        /// home names of each item 120 record are then reset, and workgroup keys and dependent
        /// options are cleared.
        /// </summary>
        internal bool OnDisableUseWorkgroupUi(Itier tier)
        {
            if (TierSupport.gobjLocalTier.Emergency.EmergencySendToCurrentWorkgroupIsUsedOnAtLeastOneNetwork(tier.CurrentProvider))
            {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.UseWorkgroupUiCannotBeDisabledBecauseEmergencySendToCurrentWorkgroupIsEnabled, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                return false;
            }
            if (TierSupport.gobjLocalTier.DmrWorkgroups.IsEmergencyWorkgroupSetOnAtLeastOneNetwork(tier.CurrentProvider))
            {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.UseWorkgroupUiCannotBeDisabledBecauseAnEmergencyWorkgroupIsSet, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                return false;
            }

            // As on enabling, the prompt appears only when item 171 has records.
            var groupSubscriptionsCount = tier.CurrentProvider.Items[171].RecordCount;
            if (groupSubscriptionsCount != 0)
            {
                string warningMsg = TerminalSupportSoftwareResources.Properties.Resources.DisablingUseWorkgoupUiWillClearAllWorkgroupAssigmentData;
                var warningResult = tier.Messenger.MsgBox(warningMsg, Microsoft.VisualBasic.MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Critical | Microsoft.VisualBasic.MsgBoxStyle.Question);
                if (warningResult == Microsoft.VisualBasic.MsgBoxResult.No)
                {
                    return false;
                }
            }

            // Runs before the items below are emptied. It reads the network id tracker (item 106)
            // and refills items 1221 and 121.
            UpdateGroupSubscriptionsOnDisableWorkgroupUi(tier);

            var itemMptNetworkIdDisplay = tier.CurrentProvider.Items[2010];
            itemMptNetworkIdDisplay.EmptyItem(true); //Wipe out the Networks to be displayed
            tier.Messenger.RefreshGridByUIID("DSDBM_GROUP_MEMBERSHIP_ZONE_NAME");
            tier.CurrentProvider.Items[171].EmptyItem();

            tier.CurrentProvider.Items[2005].EmptyItem();

            var itemMptGroupAssignmentAssigned = tier.CurrentProvider.Items[120];
            // Puts each record's startup and home zone and workgroup names back to the field
            // defaults. User group select is reset here too, but the loop further down overwrites
            // it with 1.
            foreach (int repeat in itemMptGroupAssignmentAssigned.RecordNumbers)
            {
                itemMptGroupAssignmentAssigned.Fields["DSDBM_DMR_STARTUP_ZONE_NAME"].set_ValueString(repeat, itemMptGroupAssignmentAssigned.Fields["DSDBM_DMR_STARTUP_ZONE_NAME"].DefaultValueString);
                itemMptGroupAssignmentAssigned.Fields["DSDBM_DMR_STARTUP_WORKGROUP_NAME"].set_ValueString(repeat, itemMptGroupAssignmentAssigned.Fields["DSDBM_DMR_STARTUP_WORKGROUP_NAME"].DefaultValueString);

                itemMptGroupAssignmentAssigned.Fields["DSDBM_DMR_HOME_ZONE_NAME"].set_ValueString(repeat, itemMptGroupAssignmentAssigned.Fields["DSDBM_DMR_HOME_ZONE_NAME"].DefaultValueString);
                itemMptGroupAssignmentAssigned.Fields["DSDBM_DMR_HOME_WORKGROUP_NAME"].set_ValueString(repeat, itemMptGroupAssignmentAssigned.Fields["DSDBM_DMR_HOME_WORKGROUP_NAME"].DefaultValueString);

                itemMptGroupAssignmentAssigned.Fields["DSDBM_MPT_USER_GROUP_SELECT"].set_ValueLong(repeat, itemMptGroupAssignmentAssigned.Fields["DSDBM_MPT_USER_GROUP_SELECT"].DefaultValueLong);

            }

            //Remove all keys previously attached to the workgroup menu items
            {
                // These four function key codes are the ones ResetFunctionKeysToNone clears from
                // the current provider.
                var workgroupKeyCodes = new[]
                {
                    pcapps_functionKey_t.Value235
                    ,pcapps_functionKey_t.Value237
                    ,pcapps_functionKey_t.Value238
                    ,pcapps_functionKey_t.Value236
                };

                TierSupport.gobjLocalTier.KeySettings.ResetFunctionKeysToNone(tier.CurrentProvider, workgroupKeyCodes);
                // Works from the stored menu and idle display values alone. Any value still
                // needing Use Workgroup UI is reset to its default.
                ResetRawItemsToDefaultsIfRequiresWorkgroupUI(tier.CurrentProvider);

                if(tier.CurrentProvider.Items.Exists(220))
                {
                    TierSupport.gobjLocalTier.TrunkedSelectors.DisableAssignmentsRequiringUseWorkgroupUI(tier);
                }

                var itemMptGroupSubAssigned = tier.CurrentProvider.Items[120];
                IEnumerable<int> recordNumbers = itemMptGroupSubAssigned.RecordNumbers;
                // Gives every item 120 record user group select 1, the opposite of the 0 written
                // when enabling.
                foreach (int repeat in recordNumbers)
                {
                    tier.CurrentProvider.Items[120].Fields["DSDBM_MPT_USER_GROUP_SELECT"].set_ValueLong(repeat, 1);
                }

                // The only success return of the disable path. Every earlier exit returns false.
                return true; //Success
            }

        }

        /// <summary>
        /// Only Value1 takes the enable path. Any other integer takes the disable path. Neither
        /// path writes the Use Workgroup UI field itself, so a false return tells the caller to
        /// reject the change.
        /// </summary>
        public bool OnChangeUseWorkgroupUI(Itier tier, int useWorkgroupUI)
        {
            if (useWorkgroupUI == Convert.ToInt32(dsdbm_enable_t.Value1))
            {
                return OnEnableUseWorkgroupUi(tier);
            }

            return OnDisableUseWorkgroupUi(tier);
        }

        /// <summary>
        /// Resets idle display to its default when it holds Value8 while Use Workgroup UI is on,
        /// one of the combinations the validator rejects. Value4 with the setting on is left as it
        /// is here.
        /// </summary>
        public void BackwardsCompatibilityForMptIdleDisplay(Itier tier)
        {
            var itemMiscStuff = tier.CurrentProvider.Items[148];

            if (itemMiscStuff.Fields["DSDBM_MPT_IDLE_DISPLAY"].ValueLong == Convert.ToInt32(uichwm_mptIdleDisplay_t.Value8) 
                && itemMiscStuff.Fields["DSDBM_MPT_USE_ZONE_WORKGROUP_UI"].ValueLong == Convert.ToInt32(dsdbm_enable_t.Value1) )
            {
                itemMiscStuff.Fields["DSDBM_MPT_IDLE_DISPLAY"].ValueLong = itemMiscStuff.Fields["DSDBM_MPT_IDLE_DISPLAY"].DefaultValueLong;
            }
        }
        /// <summary>
        /// &amp;&amp; short-circuits, so if the workgroup check fails the dialled-call check never
        /// runs and at most one message is shown.
        /// </summary>
        public virtual bool ValidateMptIdleDisplay(Itier tier, uichwm_mptIdleDisplay_t value)
        {
            return ValidateIdleDisplayAgainstUseWorkgroupUiSetting(tier, value)
                && ValidateIdleDisplayAgainstDisplayLastDialledCall(tier, value);
        }
        /// <summary>
        /// Applies only when display last dialled call holds Value2 in head item 100. The proposed
        /// idle display must then be one of Value0, Value1 or Value3. Otherwise the message names
        /// the two alternatives, Value0 and Value1, for the dialled-call field.
        /// </summary>
        public virtual bool ValidateIdleDisplayAgainstDisplayLastDialledCall(Itier tier, uichwm_mptIdleDisplay_t value)
        {
            var itemMiscStuff = tier.CurrentProvider.HeadPartition.Items[100];
            var itemMiscStuffRaw = tier.CurrentProvider.Items[148];

            var fieldDisplayLastDialledCall = itemMiscStuff.Fields["DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL"];
            var dsdbmDisplayLastDialledCallConfig = (dsdbm_displayLastDialledCall_t)fieldDisplayLastDialledCall.ValueLong;
            if (dsdbmDisplayLastDialledCallConfig != dsdbm_displayLastDialledCall_t.Value2)
            {
                return true; //Only need to validate when PTT Last DialledCall is set, as this conflicts with the idle display
            }
            
            if (!LastDialledCallOnPTT_AllowedIdleDisplayValues.Contains(value))
            {
                var fieldIdleDisplay = itemMiscStuffRaw.Fields["DSDBM_MPT_IDLE_DISPLAY"];
                var idleDisplayFieldString = tier.Messenger.GetFieldLabel("DSDBM_MPT_IDLE_DISPLAY");
                // The option text comes from the item 148 idle display field's own enum labels for
                // the proposed value.
                var idleDisplayOption = fieldIdleDisplay.GetEnumString(Convert.ToInt32(value));

                var dialledCallFieldString = tier.Messenger.GetFieldLabel("DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL");

                var enumOptions = new StringBuilder();
                // Format arguments run in this order: the idle display label, the chosen option,
                // then the dialled-call label, the field that must change.
                enumOptions.AppendLine(string.Format(TerminalSupportSoftwareResources.Properties.Resources.ToSet_To__MustBeSetToOneOf, idleDisplayFieldString, idleDisplayOption, dialledCallFieldString));
                enumOptions.AppendLine(fieldDisplayLastDialledCall.GetEnumString(Convert.ToInt32(dsdbm_displayLastDialledCall_t.Value0)));
                enumOptions.AppendLine(fieldDisplayLastDialledCall.GetEnumString(Convert.ToInt32(dsdbm_displayLastDialledCall_t.Value1)));

                tier.Messenger.MsgBox(enumOptions.ToString(), Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                return false;
            }

            return true;

        }
        /// <summary>
        /// Only turning the field on (Value1) needs an enabled press call setup. Value0 always
        /// passes.
        /// </summary>
        public bool ValidatePttLastCallField(Itier tier, dsdbm_enable_t value)
        {
            //If we are turning on Last Call, ensure a Call Setup Button has been enabled
            if (value == dsdbm_enable_t.Value1 & !IsPTTPressCallSetupEnabled(tier.CurrentProvider))
            {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.YouMustEnablePttPressCallSetupForMicPttOrExternalPtt, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        /// <summary>
        /// A new array is built on each get. Both cross-validators and the message listing in
        /// ValidateDisplayLastDialledCall read it, so changing it changes all three.
        /// </summary>
        IEnumerable<uichwm_mptIdleDisplay_t> LastDialledCallOnPTT_AllowedIdleDisplayValues
        {
            get
            {
                return new[] { uichwm_mptIdleDisplay_t.Value0, uichwm_mptIdleDisplay_t.Value1, uichwm_mptIdleDisplay_t.Value3 };
            }
        }
 
        /// <summary>
        /// This mirrors ValidateIdleDisplayAgainstDisplayLastDialledCall, so the pair stays
        /// consistent whichever field is changed first. Only Value2 is checked, and it needs an
        /// enabled press call setup plus a stored idle display in the allowed set. Example: stored
        /// idle display Value5 gives a message listing the labels of Value0, Value1 and Value3, and
        /// returns false.
        /// </summary>
        public virtual bool ValidateDisplayLastDialledCall(Itier tier, dsdbm_displayLastDialledCall_t value)
        { 
            var itemMiscStuff = tier.CurrentProvider.HeadPartition.Items[100];
            var itemMiscStuffRaw = tier.CurrentProvider.Items[148];

            if (value != dsdbm_displayLastDialledCall_t.Value2)
            {
                return true;
            }

            var dialledCallFieldString = tier.Messenger.GetFieldLabel("DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL");
            var dialledCallOnPttOption = itemMiscStuff.Fields["DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL"].GetEnumString(Convert.ToInt32(dsdbm_displayLastDialledCall_t.Value2));

            if (!IsPTTPressCallSetupEnabled(tier.CurrentProvider))
            {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.YouMustEnablePTTPressCallSetupToSet_To_, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, dialledCallFieldString, dialledCallOnPttOption);
                return false;
            }

            var fieldMptIdleDisplay = itemMiscStuffRaw.Fields["DSDBM_MPT_IDLE_DISPLAY"];

            var idleDisplayValue = (uichwm_mptIdleDisplay_t)fieldMptIdleDisplay.ValueLong;
            if (!LastDialledCallOnPTT_AllowedIdleDisplayValues.Contains(idleDisplayValue))
            {
                var idleDisplayFieldString = tier.Messenger.GetFieldLabel("DSDBM_MPT_IDLE_DISPLAY");

                var enumOptions = new StringBuilder();
                enumOptions.AppendLine(string.Format(TerminalSupportSoftwareResources.Properties.Resources.ToSet_To__MustBeSetToOneOf, dialledCallFieldString, dialledCallOnPttOption, idleDisplayFieldString));

                foreach (var option in LastDialledCallOnPTT_AllowedIdleDisplayValues)
                {
                    enumOptions.AppendLine(fieldMptIdleDisplay.GetEnumString(Convert.ToInt32(option)));
                }
                
                tier.Messenger.MsgBox(enumOptions.ToString(), Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Judges the field being changed by its pending value, because the stored value is still
        /// the old one. Example: setups 1 and 2 are stored as Value1 and setup 1 is changing to
        /// Value0. Setup 1 is skipped, setup 2 still reads Value1, so the result is true without
        /// the disable checks.
        /// </summary>
        public virtual bool OnChangePttPressCallSetup(Itier tier, string uiid, dsdbm_enable_t newPttPressCallSetupValue)
        {
            if (IsPTTPressCallSetupEnabled(tier.CurrentProvider, uiid, newPttPressCallSetupValue))
            {
                return true;
            }


            return ValidateDisablePttPressCallSetup(tier);
        }

        /// <summary>
        /// Refuses outright while display last dialled call is Value2. If either PTT last-call
        /// field is Value1 and the user confirms, both are set to Value0 here, before the caller
        /// stores the press call setup change. A No leaves both untouched.
        /// </summary>
        internal virtual bool ValidateDisablePttPressCallSetup(Itier tier)
        {
            var itemMiscStuff = tier.CurrentProvider.HeadPartition.Items[100];

            var fieldDisplayLastDialledCall = itemMiscStuff.Fields["DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL"];
            dsdbm_displayLastDialledCall_t dsdbmDisplayLastDialledCallConfig = (dsdbm_displayLastDialledCall_t)fieldDisplayLastDialledCall.ValueLong;
            if (dsdbmDisplayLastDialledCallConfig == dsdbm_displayLastDialledCall_t.Value2)
            {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotDisablePttPressCallSetupWhenDisplayLastDialedCallIsOnPtt, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                return false;
            }

            var fieldPttLastDialled = itemMiscStuff.Fields["DSDBM_MPT_PTT_LAST_DIALLED_CALL"];
            var fieldPttLastIncoming = itemMiscStuff.Fields["DSDBM_MPT_PTT_LAST_INCOMING_CALL"];
            if (fieldPttLastDialled.ValueLong == Convert.ToInt32(dsdbm_enable_t.Value1) || fieldPttLastIncoming.ValueLong == Convert.ToInt32(dsdbm_enable_t.Value1))
            {
                string warningMsg = TerminalSupportSoftwareResources.Properties.Resources.DisablingAllPTTPressCallSetupFieldsWillAlsoClearTheSettingsForPTTLastDialedCallAndPTTLastIncomingCall;
                var warningResult = tier.Messenger.MsgBox(warningMsg, Microsoft.VisualBasic.MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Critical | Microsoft.VisualBasic.MsgBoxStyle.Question, Environment.NewLine + Environment.NewLine);
                if (warningResult == Microsoft.VisualBasic.MsgBoxResult.No)
                {
                    return false;
                }

                fieldPttLastDialled.ValueLong = Convert.ToInt32(dsdbm_enable_t.Value0);
                fieldPttLastIncoming.ValueLong = Convert.ToInt32(dsdbm_enable_t.Value0);
            }

            return true;
        }

        /// <summary>
        /// The empty uiid matches none of the non-empty field names, so every field is read from
        /// its stored value and ignoreValue never takes part.
        /// </summary>
        internal virtual bool IsPTTPressCallSetupEnabled(Iprovider provider)
        {
            
            var ignoreValue = dsdbm_enable_t.Value0;

            return IsPTTPressCallSetupEnabled(provider, string.Empty, ignoreValue);
        }

        /// <summary>
        /// The count here, two with item 220 and three without, matches the record range that
        /// EnforcePTTLastCallRestrictions scans.
        /// </summary>
        internal virtual string[] GetPTTPressCallSetupFields(Iprovider provider)
        {
            if (provider.Items.Exists(220))
            {
                return new string[] { "PTTPressCallSetup1_t9k", "PTTPressCallSetup2_t9k" };
            }
            return new string[] { "PTTPressCallSetup1_t9k", "PTTPressCallSetup2_t9k", "PTTPressCallSetup3_t9k" };
        }

        /// <summary>
        /// The field named by uiid is judged only by the pending value. Value1 returns true at
        /// once, and anything else skips that field's stored value. The other fields are read from
        /// the provider, and the first Value1 returns true. A uiid not in the list means all stored
        /// values are used. The method returns false when none is Value1.
        /// </summary>
        private bool IsPTTPressCallSetupEnabled(Iprovider provider, string uiid, dsdbm_enable_t value)
        {
            var fieldNames = GetPTTPressCallSetupFields(provider);
            
            foreach (var fieldName in fieldNames)
            {
                if (fieldName == uiid)
                {
                    if (value == dsdbm_enable_t.Value1)
                    {
                        return true;
                    }
                    else
                    {
                        continue;
                    }
                }

                if (provider.get_Field(fieldName).ValueLong == Convert.ToInt32(dsdbm_enable_t.Value1))
                {
                    return true;
                }
            }
            
            return false;
        }

        public void EnforcePTTLastCallRestrictions(Iprovider targetProvider)
        {
            // Reads the press call setup flags as records 1 to maxNumber of item 25's
            // PTTPressCallSetup field, not through the named fields. Records are numbered from 1.
            var itemPttPressCallSetup = targetProvider.Items[25];
            int maxNumber = 0;
            if (targetProvider.Items.Exists(220))
            {
                maxNumber = 2;
            }
            else
            {
                maxNumber = 3;
            }
            bool atLeastOneCallSetupEnabled = false;
            for (int repeat = 1; repeat <= maxNumber; repeat++)
            {
                if (itemPttPressCallSetup.Fields["PTTPressCallSetup"].get_ValueLong(repeat) == Convert.ToInt32(dsdbm_enable_t.Value1))
                {
                    atLeastOneCallSetupEnabled = true;
                    break;
                }
            }

            //If none of the Call Setups are enabled, the pttLastX fields must be disabled
            if (!atLeastOneCallSetupEnabled)
            {
                var itemMiscStuff = targetProvider.HeadPartition.Items[100];
                itemMiscStuff.Fields["DSDBM_MPT_PTT_LAST_DIALLED_CALL"].ValueLong = Convert.ToInt32(dsdbm_enable_t.Value0);
                itemMiscStuff.Fields["DSDBM_MPT_PTT_LAST_INCOMING_CALL"].ValueLong = Convert.ToInt32(dsdbm_enable_t.Value0);
            }
        }

        /// <summary>
        /// Refreshes the menu label strings for label ids Value81 and Value82 in head item 1002.
        /// With Use Workgroup UI on they take the custom labels from record 1 of head item 38. With
        /// it off they take the menu defaults. The method then disables menu item 192 and clears
        /// function key Value239. When the setting is off it also resets short dialling types, the
        /// workgroup selection timeout and the GPS default zone and workgroup.
        /// </summary>
        public virtual void OnUseWorkgroupUiValidated(Iprovider provider)
        {
            //Labels
            var itemLabels = provider.HeadPartition.Items[1002];

            // Only a positive FindLong result is used as a record index. Any other result skips
            // updating that label.
            var indexLabelZoneWorkgroup = itemLabels.Fields["DSDBM_TRUNKED_MENU_LABEL_ID"].FindLong((int)uichwm_menuLabelId_t.Value81);
            var indexLabelMyWorkgroup = itemLabels.Fields["DSDBM_TRUNKED_MENU_LABEL_ID"].FindLong((int)uichwm_menuLabelId_t.Value82);

            var itemMiscStuff = provider.HeadPartition.Items[38];
            var useWorkgroupUi = UseWorkgroupUI(provider);

            var tchpMenuString = itemLabels.Fields["DSDBM_TRUNKED_MENU_STRING"] ;    

            if (indexLabelZoneWorkgroup > 0)
            {
                if (useWorkgroupUi )
                {
                    tchpMenuString.set_ValueString(indexLabelZoneWorkgroup, itemMiscStuff.Fields["DSDBM_CUSTOM_WORKGROUPS_MENU_LABEL_WORKGROUP_SETUP"].get_ValueString(1));
                }
                else
                {
                    tchpMenuString.set_ValueString(indexLabelZoneWorkgroup, TierSupport.gobjLocalTier.Menu.GetDefaultStringForLabelId(provider, uichwm_menuLabelId_t.Value81));
                }
    
            }

            if (indexLabelMyWorkgroup > 0)
            {
                if (useWorkgroupUi)
                {
                    tchpMenuString.set_ValueString(indexLabelMyWorkgroup, itemMiscStuff.Fields["DSDBM_CUSTOM_WORKGROUPS_MENU_LABEL_MY_WORKGROUPS"].get_ValueString(1));
                }
                else
                {
                    tchpMenuString.set_ValueString(indexLabelMyWorkgroup, TierSupport.gobjLocalTier.Menu.GetDefaultStringForLabelId(provider, uichwm_menuLabelId_t.Value82));
                }
            }

            // Item 192 is disabled whether Use Workgroup UI is on or off.
            TierSupport.gobjLocalTier.Menu.SetMenuItemState(provider, 192, 0, dsdbm_items_head.DSDBM_TRUNKED_MENU_WRAPUP); // Disable

            // Remove all keys previously attached to the workgroup menu items
            {
                TierSupport.gobjLocalTier.KeySettings.ResetTrunkedFunctionKeysToNone(provider, pcapps_functionKey_t.Value239);
            }

            //If use workgroup ui is turned off, then associate fields with defaults
            if (!useWorkgroupUi)
            {
                var dsdbm_mpt_call_options = provider.Torso().DSDBM_MPT_CALL_OPTIONS;

                var shortDiallingType = dsdbm_mpt_call_options.DSDBM_COMMON_SHORT_DIALLING_TYPE;
                // Short dialling type can be absent from the call options, and the null check then
                // skips the per-record reset.
                if (shortDiallingType != null)
                {
                    foreach (var record in shortDiallingType.RecordNumbers)
                    {
                        shortDiallingType.ResetToDefault(record);
                    }
                }
                
                
                // These two resets run only when Use Workgroup UI is off, after the short dialling
                // reset.
                provider.Head().DSDBM_MPT_IDLE_DISPLAY_BEHAVIOUR.DSDBM_MPT_WORKGROUP_SELECTION_TIMEOUT.ResetToDefault();
                TierSupport.gobjLocalTier.Gps.ResetDefaultZoneAndWorkgroup(provider);
                
            }
        }

    }
}
