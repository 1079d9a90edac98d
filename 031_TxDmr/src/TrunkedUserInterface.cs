/*
 * Keeps the MPT trunked user-interface settings of a radio database consistent with each other,
 * reading and writing fields of numbered items through an Iprovider or the current provider of an
 * Itier. Validators such as ValidateMptIdleDisplay, ValidateDisplayLastDialledCall and
 * ValidatePttLastCallField check a proposed value against related settings, show an exclamation or
 * Yes/No message box, and return false to reject it. OnChangeUseWorkgroupUI sends a toggle of the
 * use-workgroup-UI setting to an enable or disable handler. Each handler first runs its blocking
 * checks and confirmation, then clears or rebuilds group and subscription items and resets
 * dependent fields. The remaining public methods adjust stored values directly without prompting,
 * such as mapping renamed enum values in both directions or switching off the PTT last-call fields
 * when no press-call setup is enabled. Single-record fields are written at record 1, and shared
 * services are reached through TierSupport.gobjLocalTier.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using Microsoft.VisualBasic;
using Types;
using XpaCore;
using XpaCore.CommonTier;
using XpaCore.CommonTier.MptDmrTrunking;
using Props = TerminalSupportSoftwareResources.Properties;

namespace TxDmr
{
    /// <summary>
    /// Holds no fields of its own; every method works on the provider passed in or on
    /// tier.CurrentProvider, so each result depends only on the stored field values at the time of
    /// the call and the arguments given.
    /// </summary>
    public class TrunkedUserInterface
    {
        #region ModifyDependentMptDisplayFields 
        /// <summary>
        /// Recomputes the PTT last-call flag named by pttLastCallFieldId after the display setting
        /// named by uiid has changed, and clears the display-time field when that display is set to
        /// never. The flag ends up 1 only when PTT press-call setup is enabled and the display is
        /// not off. For example, with setup enabled and the last incoming call display set to
        /// never, the flag is written as 0 and the time field goes back to its default.
        /// </summary>
        public virtual void ModifyDependentMptDisplayFields(Iprovider provider, String pttLastCallFieldId, String displayTimeFieldId, String uiid)
        {
            // Both the flag and the display time field live in item 100 of the head partition,
            // while the display setting itself is read by its uiid straight from the provider.
            var rawItemsItem = provider.HeadPartition.Items[100];

            // Modify whether time/date is displayed for last dialled/incoming call
            var displayValue = provider.get_Field(uiid).get_ValueLong();
            // && binds tighter than ||, so this is true only when uiid is one of the two display
            // ids and its value is DSDBM_DISPLAY_NEVER; any other uiid gives false, leaving the
            // flag to depend on press-call setup alone.
            var mptDisplayLastDiallingRadioCallIsOff = uiid == "DSDBM_MPT_DISPLAY_LAST_INCOMING_CALL" &&
                                                       displayValue == (int)dsdbm_displayLastDialledCall_t.DSDBM_DISPLAY_NEVER ||
                                                       uiid == "DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL" &&
                                                       displayValue == (int)dsdbm_displayLastDialledCall_t.DSDBM_DISPLAY_NEVER;
            // Checks the stored values of all press-call setup fields; none of them is being
            // changed by this call, so no proposed value is involved.
            if (IsPTTPressCallSetupEnabled(provider))
            {
                // The MPT only shows the time if it is pressing PTT to see the details
                // if the last call was a call received/made, the MPT will not show it using PTT 
                rawItemsItem.Fields[pttLastCallFieldId].set_ValueLong(1, mptDisplayLastDiallingRadioCallIsOff ? 0 : 1);
            }
            else
            {
                // Without any press-call setup enabled the flag is forced to 0 regardless of the
                // display setting.
                rawItemsItem.Fields[pttLastCallFieldId].set_ValueLong(1, 0);
            }

            // We need to clear the date for last dialled, last incoming calls if the user chose not to show it
            if (mptDisplayLastDiallingRadioCallIsOff)
            {
                // Only reached when the display is off; otherwise the stored time value is kept as
                // it is.
                var displayTimeOutputField = rawItemsItem.Fields[displayTimeFieldId];
                displayTimeOutputField.set_ValueLong(1, displayTimeOutputField.DefaultValueLong);
            }
        }
        #endregion

        #region EnablePttCallFieldsOnBackwardsCompatibility
        /// <summary>
        /// Turns on both the PTT last-dialled and last-incoming call fields in record 1 without
        /// checking whether any press-call setup is enabled. EnforcePTTLastCallRestrictions is the
        /// method here that turns them off again when none is.
        /// </summary>
        public void EnablePttCallFieldsOnBackwardsCompatibility(Iprovider destProvider)
        {
            var rawItemsRecord = destProvider.HeadPartition.Items[100];
            rawItemsRecord.Fields["DSDBM_MPT_PTT_LAST_DIALLED_CALL"].set_ValueLong(1, (int)dsdbm_pttLastDialledCall_t.dsdbm_pttLastDialledCall_enabled);
            rawItemsRecord.Fields["DSDBM_MPT_PTT_LAST_INCOMING_CALL"].set_ValueLong(1, (int)dsdbm_pttLastIncomingCall_t.dsdbm_pttLastIncomingCall_enabled);
        }
        #endregion

        #region ValidateIdleDisplayAgainst UseWorkgroupUi Setting 
        /// <summary>
        /// Returns false and shows a message when the proposed idle display value does not fit the
        /// current use-workgroup-UI setting. With the setting enabled, scanGroupName and
        /// myWorkgroups are rejected, each with its own message. With it disabled, the four values
        /// from IdleOptionsDependentOnUseWorkgroupUI are rejected. Every other combination passes.
        /// </summary>
        public virtual bool ValidateIdleDisplayAgainstUseWorkgroupUiSetting(Itier tier, uichwm_mptIdleDisplay_t idleDisplay)
        {
            var item = tier.CurrentProvider.Items[148];
            // Same test as UseWorkgroupUI, read here from the tier's current provider; any stored
            // value other than DSDBM_ENABLED counts as disabled.
            var useWorkgroupUi = item.Fields["DSDBM_MPT_USE_ZONE_WORKGROUP_UI"].get_ValueLong() == (int)dsdbm_enable_t.DSDBM_ENABLED;

            if (useWorkgroupUi)
            {
                if(idleDisplay == uichwm_mptIdleDisplay_t.uichwm_mptIdleDisplay_scanGroupName)
                {
                    tier.Messenger.MsgBox(Props.Resources.UseWorkgroupUiRequiredUnsetForIdleDisplayOption, MsgBoxStyle.Exclamation);
                    return false;
                }
                if (idleDisplay == uichwm_mptIdleDisplay_t.uichwm_mptIdleDisplay_myWorkgroups)
                {
                    tier.Messenger.MsgBox(Props.Resources.YouMustDisableUseWorkGroupUIBeforeSelectingIdleDisplayOption, MsgBoxStyle.Exclamation);
                    return false;
                }
                // Values in IdleOptionsDependentOnUseWorkgroupUI are accepted on this path because
                // the setting they need is on.
                return true;
            }

            // Reached only when the setting is off.
            if (IdleOptionsDependentOnUseWorkgroupUI.Contains(idleDisplay))
            {
                tier.Messenger.MsgBox(Props.Resources.UseWorkgroupUiRequiredForIdleDisplayOption, MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        /// <summary>
        /// The idle display values that are valid only while use-workgroup UI is on; a new array is
        /// built on each read. It is shared by the validator above and by
        /// ResetRawItemsToDefaultsIfRequiresWorkgroupUI, so both work from the same four values.
        /// </summary>
        private IEnumerable<uichwm_mptIdleDisplay_t> IdleOptionsDependentOnUseWorkgroupUI
        {
            get { 
                return new[]
                       {
                           uichwm_mptIdleDisplay_t.uichwm_mptIdleDisplay_future_scanGroups, 
                           uichwm_mptIdleDisplay_t.uichwm_mptIdleDisplay_rootZone, 
                           uichwm_mptIdleDisplay_t.uichwm_mptIdleDisplay_zoneName, 
                           uichwm_mptIdleDisplay_t.uichwm_mptIdleDisplay_rootZoneZoneName
                       };
            }
        }
        #endregion

        #region UseWorkgroupUI
        /// <summary>
        /// Reports whether the use-workgroup-UI field in item 148 is DSDBM_ENABLED; the two
        /// rename-compatibility methods and OnUseWorkgroupUiValidated branch on it.
        /// </summary>
        public virtual bool UseWorkgroupUI(Iprovider provider)
        {
            var item = provider.Items[148];
            return item.Fields["DSDBM_MPT_USE_ZONE_WORKGROUP_UI"].get_ValueLong() == (int)dsdbm_enable_t.DSDBM_ENABLED;
        }
        #endregion

        #region ResetRawItemsToDefaultsIfRequiresWorkgroupUI 
        /// <summary>
        /// Puts the quick-access-menu, left-selector-key menu and idle display fields back to their
        /// defaults when their stored value is one that needs use-workgroup UI; other values are
        /// left unchanged. OnDisableUseWorkgroupUi calls it so that no field keeps an option that
        /// is hidden once the setting is off.
        /// </summary>
        public void ResetRawItemsToDefaultsIfRequiresWorkgroupUI(Iprovider provider)
        {
            // Reset the QAM item if it has a value which requires UseWorkGroup ui
            var rawItemsAccessMenuField = provider.HeadPartition.Items[100].Fields["DSDBM_MPT_QUICK_ACCESS_MENU"];
            // The stored number is cast to the menu enum so it can be compared with the enum
            // values in the KeySettings list.
            var rawItemsQuickAccessMenuValue = (uichwm_mptQuickAccessMenu_t)rawItemsAccessMenuField.get_ValueLong();
            if (TierSupport.gobjLocalTier.KeySettings.QuickAccessMenuItemsRequiringUseWorkgroupUI.Contains(rawItemsQuickAccessMenuValue))
            {
                    // ResetToDefault(1) resets record 1, the record these single-value fields are
                    // written at.
                    rawItemsAccessMenuField.ResetToDefault(1);
            }

            var rawItemsLeftSelectorKeyField = provider.HeadPartition.Items[100].Fields["DSDBM_MPT_LSK_ACCESS_MENU"];
            var rawItemsLeftSelectorValue = (uichwm_mptLskAccessMenu_t)rawItemsLeftSelectorKeyField.get_ValueLong();
            if (TierSupport.gobjLocalTier.KeySettings.LeftSelectorItemsRequiringUseWorkgroupUI.Contains(rawItemsLeftSelectorValue))
            {
                    rawItemsLeftSelectorKeyField.ResetToDefault(1);
            }

            var configGeneralItem = provider.Items[148];
            var rawItemsIdleDisplay = configGeneralItem.Fields["DSDBM_MPT_IDLE_DISPLAY"];
            // Unlike the two menu fields, the idle display list comes from this class rather than
            // from KeySettings.
            if(IdleOptionsDependentOnUseWorkgroupUI.Contains((uichwm_mptIdleDisplay_t)rawItemsIdleDisplay.get_ValueLong()))
            {
                rawItemsIdleDisplay.ResetToDefault(1);
            }
        }
        #endregion

        #region OnEnableUseWorkgroupUi 
        /// <summary>
        /// Handles switching use-workgroup UI on. Both checks run before anything is written, so
        /// returning false leaves the database untouched. After they pass, options hidden by the
        /// setting are reset, the group and subscription items are emptied, and the user group
        /// select field of every item 120 record is set to 0.
        /// </summary>
        internal bool OnEnableUseWorkgroupUi(Itier tier)
        {
            // The NOKIA ANN dialling scheme cannot be combined with use-workgroup UI, so the
            // change is refused before the group count is looked at.
            var schemeInUse = TierSupport.gobjLocalTier.FleetIdentity.DiallingSchemeInUse(tier.CurrentProvider, dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_NOKIA_ANN);
            if (schemeInUse)
            {
                tier.Messenger.MsgBox(Props.Resources.NokiaAnnNotSupportedWithUseWorkgroupUi, MsgBoxStyle.Exclamation);
                return false;
            }

            // With no records in item 171 the warning is skipped, as there is no assignment data
            // to lose.
            var numberOfWorkgroups = tier.CurrentProvider.Items[171].RecordCount;
            if (numberOfWorkgroups != 0)
            {
                var warningMessage = Props.Resources.EnablingUseWorkgroupUiWillClearAllGroupAssignmentData;
                // Only an explicit No cancels; a Yes carries on with the clearing below.
                if (tier.Messenger.MsgBox(warningMessage, MsgBoxStyle.YesNo | MsgBoxStyle.Critical | MsgBoxStyle.Question) == MsgBoxResult.No)
                {
                    return false;
                }
            }

            // Reset here so the field cannot keep the my-workgroups value, which is no longer
            // offered once the setting is on.
            var rawItemsLeftSelectorKeyField = tier.CurrentProvider.HeadPartition.Items[100]
            .Fields["DSDBM_MPT_LSK_ACCESS_MENU"];
            var rawItemsLeftSelectorValue = (uichwm_mptLskAccessMenu_t) rawItemsLeftSelectorKeyField.get_ValueLong();
            // Reset the raw item record if its option is about to be hidden due to UWUI
            if (rawItemsLeftSelectorValue == uichwm_mptLskAccessMenu_t.uichwm_mptLskAccessMenu_myWorkgroups)
            {
                rawItemsLeftSelectorKeyField.ResetToDefault(1);
            }

            var configGeneralItem = tier.CurrentProvider.Items[148];
            // These two are exactly the values ValidateIdleDisplayAgainstUseWorkgroupUiSetting
            // rejects while the setting is on, so they are replaced with rootZone rather than with
            // the field default.
            var rawItemsIdleDisplayValue = (uichwm_mptIdleDisplay_t)configGeneralItem.Fields["DSDBM_MPT_IDLE_DISPLAY"].get_ValueLong();
            /* 0053169
             * When the UWUI check box is selected, the Idle Display options that are hidden by it are reset.
             */
            if (rawItemsIdleDisplayValue == uichwm_mptIdleDisplay_t.uichwm_mptIdleDisplay_myWorkgroups ||
                rawItemsIdleDisplayValue == uichwm_mptIdleDisplay_t.uichwm_mptIdleDisplay_scanGroupName)
            {
                // rootZone is one of the values that need the setting on, so it is valid once this
                // method returns true.
                configGeneralItem.Fields["DSDBM_MPT_IDLE_DISPLAY"].set_ValueLong(1, (int) uichwm_mptIdleDisplay_t.uichwm_mptIdleDisplay_rootZone);
            }

            var zoneSubscriptionsItem = tier.CurrentProvider.Items[1221];
            zoneSubscriptionsItem.EmptyItem(true);

            // 0056775 Refresh cached tier group numbers
            tier.Messenger.RefreshGridByUIID("DSDBM_MPT_GROUP_NUMBER");

            // Group assignment data is dropped only after the user confirmed above; item 2005 is
            // cleared along with it.
            tier.CurrentProvider.Items[171].EmptyItem();
            tier.CurrentProvider.Items[2005].EmptyItem();

            var zoneworkgroupSubscriptions = tier.CurrentProvider.Items[121];
            zoneworkgroupSubscriptions.EmptyItem(true);

            // Selector assignments are adjusted only when item 220 exists; the same test chooses
            // two press-call setup fields instead of three elsewhere in this class.
            if (tier.CurrentProvider.Items.Exists(220))
            {
                TierSupport.gobjLocalTier.TrunkedSelectors.DisableAssignmentsNotAllowedWithUseWorkgroupUI(tier);
            }

            // Refreshed after the items are emptied so the zone name column shows the cleared
            // data.
            tier.Messenger.RefreshGridByUIID("DSDBM_GROUP_MEMBERSHIP_ZONE_NAME");

            // 0053169
            // The user facing names for "Zone" and "WorkGroup" have exchanged. The appropriate
            // columns should be cleared and the removal of the data should be refelected in the UI. 
            foreach (var recordNumber in tier.CurrentProvider.Items[120].RecordNumbers)
            {
                // Every record of item 120 gets 0 here; OnDisableUseWorkgroupUi sets the same
                // field to 1 for every record.
                tier.CurrentProvider.Items[120].Fields["DSDBM_MPT_USER_GROUP_SELECT"].set_ValueLong(recordNumber, 0);
            }

            // Returning true tells OnChangeUseWorkgroupUI that the change went through.
            return true;
        }
        #endregion

        #region UpdateGroupSubscriptionsOnDisable Workgroup UI
        /// <summary>
        /// Rebuilds subscriptions when use-workgroup UI is turned off. One record is added to item
        /// 1221 for the current network, named after its first scan group combo item; LINQ First
        /// throws when that list is empty. Item 121 is then emptied and refilled with one record
        /// per network id in item 106, and every network except the current one gets its first scan
        /// group label. For example, with networks 1, 2 and 3 and network 2 current, item 121 ends
        /// with three records, and only those for 1 and 3 get a name written here.
        /// </summary>
        internal virtual void UpdateGroupSubscriptionsOnDisableWorkgroupUi(Itier tier)
        {
            var groupSubscriptions = tier.CurrentProvider.Items[1221];
            // AddRecord returns the new record number, which is the record argument for the writes
            // that follow.
            var newId = groupSubscriptions.AddRecord();
            // The current network id is read once and used both for the new 1221 record and to
            // single out the current network in the loop below.
            var currentNetworkId = ((MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks).GetCurrentNetworkId(tier.CurrentProvider);
            groupSubscriptions.Fields["DSDBM_MPT_GROUPS_NETWORK_ID"].set_ValueLong(newId, currentNetworkId);

            // use the first scan group in the current network
            groupSubscriptions.Fields["DSDBM_DMR_GROUP_SCAN_GROUP_NAME"].set_ValueString(newId, TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.GetScanGroupComboItems(tier.CurrentProvider).First());

            // We are about to remove the contents of the group subscription table using EmptItem which doesn't raise change
            // events so we need to manually refresh the cached tier group numbers
            tier.Messenger.RefreshGridByUIID("DSDBM_MPT_GROUP_NUMBER");

            var workGroupSubscriptionsItem = tier.CurrentProvider.Items[121];
            // Emptied before the loop so the records the loop adds are the only ones left, one per
            // network.
            workGroupSubscriptionsItem.EmptyItem(true);

            // Add new workgroup subscriptions for all networks, using the first scan group for each network other than the current one
            var networkIdTrackerItem = tier.CurrentProvider.Items[106];

            foreach (var recordNumber in networkIdTrackerItem.RecordNumbers)
            {
                var networkId = networkIdTrackerItem.Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(recordNumber);
                // newId is reused, now holding record numbers of item 121 instead of 1221.
                newId = workGroupSubscriptionsItem.AddRecord();
                workGroupSubscriptionsItem.Fields["DSDBM_MPT_GROUPS_NETWORK_ID"].set_ValueLong(newId, networkId);
                // The current network's record gets no scan group name written here.
                if (networkId != currentNetworkId)
                {
                    var firstWorkgroup = TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.GetFirstScanGroupLabel(tier.CurrentProvider, networkId);
                    workGroupSubscriptionsItem.Fields["DSDBM_DMR_GROUP_SCAN_GROUP_NAME"].set_ValueString(newId, firstWorkgroup);
                }
            }
        }
        #endregion

        #region DisableMenuItemsWhichRequireUseWorkgroupUI 
        /// <summary>
        /// Sets menu ids 189, 190, 191 and 200 of the trunked menu structure to disabled, each
        /// through the same MenuEdit call with the tier's current provider.
        /// </summary>
        internal virtual void DisableMenuItemsWhichRequireUseWorkgroupUI(Itier tier)
        {
            TierSupport.gobjLocalTier.MenuEdit.SetMenuItemState(tier.CurrentProvider,
                        189,
                        dsdbm_enable_t.DSDBM_DISABLED,
                        dsdbm_items_head.DSDBM_MENU_STRUCTURE_TRUNKED);

            TierSupport.gobjLocalTier.MenuEdit.SetMenuItemState(tier.CurrentProvider,
                        190,
                        dsdbm_enable_t.DSDBM_DISABLED,
                        dsdbm_items_head.DSDBM_MENU_STRUCTURE_TRUNKED);

            TierSupport.gobjLocalTier.MenuEdit.SetMenuItemState(tier.CurrentProvider,
                        191,
                        dsdbm_enable_t.DSDBM_DISABLED,
                        dsdbm_items_head.DSDBM_MENU_STRUCTURE_TRUNKED);

            TierSupport.gobjLocalTier.MenuEdit.SetMenuItemState(tier.CurrentProvider,
                        200,
                        dsdbm_enable_t.DSDBM_DISABLED,
                        dsdbm_items_head.DSDBM_MENU_STRUCTURE_TRUNKED);
        }
        #endregion

        #region OnDisable UseWorkgroupUi
        /// <summary>
        /// Handles switching use-workgroup UI off. Two emergency checks block the change with a
        /// message and no prompt, then the user must confirm if item 171 has records; nothing is
        /// written before these pass. After that, subscriptions are rebuilt, items 2010, 171 and
        /// 2005 emptied, the startup and home zone and workgroup names and group select of every
        /// item 120 record reset, function keys 80 to 83 set to none, dependent raw item fields
        /// reset, and selector assignments disabled when item 220 exists.
        /// </summary>
        internal bool OnDisableUseWorkgroupUi(Itier tier)
        {
            if (TierSupport.gobjLocalTier.Emergency.EmergencySendToCurrentWorkgroupIsUsedOnAtLeastOneNetwork(tier.CurrentProvider))
            {
                tier.Messenger.MsgBox(Props.Resources.UseWorkgroupUiCannotBeDisabledBecauseEmergencySendToCurrentWorkgroupIsEnabled, MsgBoxStyle.Exclamation);
                return false;
            }

            // Checked after the send-to-current-workgroup check, so when both apply only the first
            // message is shown.
            if (TierSupport.gobjLocalTier.DmrWorkgroups.IsEmergencyWorkgroupSetOnAtLeastOneNetwork(tier.CurrentProvider))
            {
                tier.Messenger.MsgBox(Props.Resources.UseWorkgroupUiCannotBeDisabledBecauseAnEmergencyWorkgroupIsSet, MsgBoxStyle.Exclamation);
                return false;
            }

            var numberOfWorkgroups = tier.CurrentProvider.Items[171].RecordCount;
            if (numberOfWorkgroups != 0)
            {
                var warningMessage = Props.Resources.DisablingUseWorkgoupUiWillClearAllWorkgroupAssigmentData;
                // As in OnEnableUseWorkgroupUi, the YesNo box carries Critical and Question styles
                // and only No cancels.
                if (tier.Messenger.MsgBox(warningMessage, MsgBoxStyle.YesNo | MsgBoxStyle.Critical | MsgBoxStyle.Question) == MsgBoxResult.No)
                {
                    return false;
                }
            }

            // Runs before the items below are emptied; it adds its own record to item 1221 and
            // refills item 121 itself.
            UpdateGroupSubscriptionsOnDisableWorkgroupUi(tier);

            var mptGroupSubscriptions = tier.CurrentProvider.Items[2010];
            mptGroupSubscriptions.EmptyItem(true);

            // 0052939: If the zones and workgroups are to be cleared due to a change in UseWorkgroupUI, the Workgroup/Scan Groups must also be cleared
            tier.Messenger.RefreshGridByUIID("DSDBM_GROUP_MEMBERSHIP_ZONE_NAME");

            tier.CurrentProvider.Items[171].EmptyItem();
            tier.CurrentProvider.Items[2005].EmptyItem();

            // 0053169
            // The user facing names for "Zone" and "WorkGroup" have exchanged. The appropriate
            // columns should be cleared and the removal of the data should be reflected in the UI.
            var zoneUserGroupScanGroupsItem = tier.CurrentProvider.Items[120];
            // Each of the five fields is written with its own field default, record by record.
            foreach (var recordNumber in zoneUserGroupScanGroupsItem.RecordNumbers)
            {
                zoneUserGroupScanGroupsItem.Fields["DSDBM_DMR_STARTUP_ZONE_NAME"].set_ValueString(recordNumber,
                    zoneUserGroupScanGroupsItem.Fields["DSDBM_DMR_STARTUP_ZONE_NAME"].DefaultValueString);
                zoneUserGroupScanGroupsItem.Fields["DSDBM_DMR_STARTUP_WORKGROUP_NAME"].set_ValueString(recordNumber,
                    zoneUserGroupScanGroupsItem.Fields["DSDBM_DMR_STARTUP_WORKGROUP_NAME"].DefaultValueString);
                zoneUserGroupScanGroupsItem.Fields["DSDBM_DMR_HOME_ZONE_NAME"].set_ValueString(recordNumber,
                    zoneUserGroupScanGroupsItem.Fields["DSDBM_DMR_HOME_ZONE_NAME"].DefaultValueString);
                zoneUserGroupScanGroupsItem.Fields["DSDBM_DMR_HOME_WORKGROUP_NAME"].set_ValueString(recordNumber,
                    zoneUserGroupScanGroupsItem.Fields["DSDBM_DMR_HOME_WORKGROUP_NAME"].DefaultValueString);
                // The group select default written here does not last: the loop near the end of
                // the method overwrites it.
                zoneUserGroupScanGroupsItem.Fields["DSDBM_MPT_USER_GROUP_SELECT"].set_ValueLong(recordNumber,
                    zoneUserGroupScanGroupsItem.Fields["DSDBM_MPT_USER_GROUP_SELECT"].DefaultValueLong);
            }

            // zone lists - qa 31179
            pcapps_functionKey_t[] keysToReset = { (pcapps_functionKey_t)80, (pcapps_functionKey_t)82,
                                                   (pcapps_functionKey_t)83, (pcapps_functionKey_t)81 };
            
            ((FunctionKeys)TierSupport.gobjLocalTier.KeySettings).ResetFunctionKeysToNone(tier.CurrentProvider, keysToReset);

            // Raw Items reset
            ResetRawItemsToDefaultsIfRequiresWorkgroupUI(tier.CurrentProvider);

            // Only when item 220 exists, matching the same check in OnEnableUseWorkgroupUi.
            if (tier.CurrentProvider.Items.Exists(220))
            {
                TierSupport.gobjLocalTier.TrunkedSelectors.DisableAssignmentsRequiringUseWorkgroupUI(tier);
            }

            // 0056655 - set the group select for all users
            foreach (var recordNumber in tier.CurrentProvider.Items[120].RecordNumbers)
            {
                // Runs last so every user record ends with group select 1, whatever the default
                // written above.
                tier.CurrentProvider.Items[120].Fields["DSDBM_MPT_USER_GROUP_SELECT"].set_ValueLong(recordNumber, 1);
            }

            // Returning true tells OnChangeUseWorkgroupUI that the change went through.
            return true;
        }
        #endregion

        #region OnChangeUseWorkgroupUI
        /// <summary>
        /// Any value other than DSDBM_ENABLED, including unexpected numbers, is handled as
        /// switching the setting off. The result is the handler's own: false when a check fails or
        /// the user answers No, in which case nothing has been written.
        /// </summary>
        public bool OnChangeUseWorkgroupUI(Itier tier, int useWorkgroupUI)
        {
            // transition from disabled to enabled
            if (useWorkgroupUI == (int)dsdbm_enable_t.DSDBM_ENABLED)
            {
                return OnEnableUseWorkgroupUi(tier);
            }

            // transition from enabled to disabled
            return OnDisableUseWorkgroupUi(tier);
        }
        #endregion

        #region BackwardsCompatibilityForMptIdleDispaly
        /// <summary>
        /// Resets the idle display to its default when it holds the raw value 8 while the
        /// use-workgroup-UI field holds 1; any other pair of values is left alone.
        /// </summary>
        public void BackwardsCompatibilityForMptIdleDisplay(Itier tier)
        {
            var configGeneralItem = tier.CurrentProvider.Items[148];

            if (configGeneralItem.Fields["DSDBM_MPT_IDLE_DISPLAY"].get_ValueLong() == 8 &&
                configGeneralItem.Fields["DSDBM_MPT_USE_ZONE_WORKGROUP_UI"].get_ValueLong() == 1)
            {
                configGeneralItem.Fields["DSDBM_MPT_IDLE_DISPLAY"].set_ValueLong(1, configGeneralItem.Fields["DSDBM_MPT_IDLE_DISPLAY"].DefaultValueLong);
            }
        }
        #endregion

        #region ValidateMptIdleDispaly
        /// <summary>
        /// Runs the workgroup check first; &amp;&amp; skips the last-dialled-call check once the
        /// first fails, so the user sees at most one message.
        /// </summary>
        public virtual bool ValidateMptIdleDisplay(Itier tier, uichwm_mptIdleDisplay_t value)
        {
            return ValidateIdleDisplayAgainstUseWorkgroupUiSetting(tier, value) && ValidateIdleDisplayAgainstDisplayLastDialledCall(tier, value);
        }
        #endregion

        #region ValidateIdleDisplayAgainstDisplayLastDialledCall
        /// <summary>
        /// Constrains the idle display only while the last dialled call display is
        /// DSDBM_DISPLAY_ON_PTT; then only none, radioID and networkName are accepted. A rejected
        /// value gets a message naming the idle display label, the rejected value's enum text and
        /// the last dialled call label. The never and immediately options follow as the settings
        /// that other field would need.
        /// </summary>
        public virtual bool ValidateIdleDisplayAgainstDisplayLastDialledCall(Itier tier, uichwm_mptIdleDisplay_t value)
        {
            var globalItem = tier.CurrentProvider.HeadPartition.Items[100];
            var globalSettingsItem = tier.CurrentProvider.Items[148];
            // See QA #30635 
            var lastDialledCallDisplayField = globalItem.Fields["DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL"];
            var lastDialledCallDisplayValue = (dsdbm_displayLastDialledCall_t)lastDialledCallDisplayField.get_ValueLong();
            // Any other last-dialled setting, including never and immediately, leaves every idle
            // display value allowed.
            if (lastDialledCallDisplayValue != dsdbm_displayLastDialledCall_t.DSDBM_DISPLAY_ON_PTT)
            {
                return true;
            }

            // First check: Display last dialled Call On PTT
            if (!LastDialledCallOnPTT_AllowedIdleDisplayValues.Contains(value))
            {
                var idleDisplayField = globalSettingsItem.Fields["DSDBM_MPT_IDLE_DISPLAY"];
                var idleDisplayFieldLabel = tier.Messenger.GetFieldLabel("DSDBM_MPT_IDLE_DISPLAY");
                // The enum text is taken for the proposed value passed in, not for the stored
                // field value.
                var promptDisplayIdleValueString = idleDisplayField.GetEnumString((int)value);
                var lastDialledCallDisplayFieldLabel = tier.Messenger.GetFieldLabel("DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL");
                var sb = new StringBuilder();
                sb.AppendLine(string.Format(Props.Resources.ToSet_To__MustBeSetToOneOf, idleDisplayFieldLabel, promptDisplayIdleValueString, lastDialledCallDisplayFieldLabel));
                sb.AppendLine(lastDialledCallDisplayField.GetEnumString((int) dsdbm_displayLastDialledCall_t.DSDBM_DISPLAY_NEVER));
                sb.AppendLine(lastDialledCallDisplayField.GetEnumString((int)dsdbm_displayLastDialledCall_t.DSDBM_DISPLAY_IMMEDIATELY));
                tier.Messenger.MsgBox(sb.ToString(), MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }
        #endregion

        #region ValidateDialLastCalledField 
        /// <summary>
        /// Only enabling is checked: enabling a PTT last-call field requires at least one
        /// press-call setup field to be enabled, while DSDBM_DISABLED or any other value passes.
        /// </summary>
        public bool ValidatePttLastCallField(Itier tier, dsdbm_enable_t value)
        {
            //  We need to ensure the PTT Press call setup is enabled before using the Ptt last dialled/Incoming call
            if (value == dsdbm_enable_t.DSDBM_ENABLED & !IsPTTPressCallSetupEnabled(tier.CurrentProvider))
            {
                tier.Messenger.MsgBox(Props.Resources.YouMustEnablePttPressCallSetupForMicPttOrExternalPtt, MsgBoxStyle.Exclamation);
                return false;
            }
            return true;
        }
        #endregion

        #region LastDialledCallOnPTTAllowedIdleDisplay Values
        /// <summary>
        /// The three idle display values allowed while the last dialled call display is on PTT;
        /// both validators read this one list, so the two checks agree on which values are allowed.
        /// </summary>
        private IEnumerable<uichwm_mptIdleDisplay_t> LastDialledCallOnPTT_AllowedIdleDisplayValues
        {
            get
            {
                return new[]
                   {
                       uichwm_mptIdleDisplay_t.uichwm_mptIdleDisplay_none,
                       uichwm_mptIdleDisplay_t.uichwm_mptIdleDisplay_radioID,
                       uichwm_mptIdleDisplay_t.uichwm_mptIdleDisplay_networkName
                   };
            }
        }
        #endregion

        #region ValidateDispalyLastDialledCallIsEmergency 
        /// <summary>
        /// Validates a proposed last dialled call display. Only DSDBM_DISPLAY_ON_PTT is checked,
        /// and it needs two things in order: some press-call setup enabled, then a stored idle
        /// display among the allowed values. The first failure shows its message and returns false,
        /// so the idle display message never appears while press-call setup is off.
        /// </summary>
        public virtual bool ValidateDisplayLastDialledCall(Itier tier, dsdbm_displayLastDialledCall_t value)
        {
            var globalItem = tier.CurrentProvider.HeadPartition.Items[100];
            var configGeneralItem = tier.CurrentProvider.Items[148];

            // First check: Display last dialled Call On PTT
            if (value != dsdbm_displayLastDialledCall_t.DSDBM_DISPLAY_ON_PTT)
            {
                return true;
            }
            var displayLastDialledCallFieldName = tier.Messenger.GetFieldLabel("DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL");
            // Label and enum text are gathered once and used by both messages below.
            var displayLastDialledCallPttEnumString = globalItem.Fields["DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL"].GetEnumString((int)dsdbm_displayLastDialledCall_t.DSDBM_DISPLAY_ON_PTT);

            if (!IsPTTPressCallSetupEnabled(tier.CurrentProvider))
            {
                // This MsgBox overload takes the field label and enum text as extra arguments
                // after the style.
                tier.Messenger.MsgBox(Props.Resources.YouMustEnablePTTPressCallSetupToSet_To_,
                                      MsgBoxStyle.Exclamation, displayLastDialledCallFieldName,
                                      displayLastDialledCallPttEnumString);
                return false;
            }


            // Second Check: are the Idle Display Options valid
            var idleDisplayField = configGeneralItem.Fields["DSDBM_MPT_IDLE_DISPLAY"];
            var idleDisplayValue = (uichwm_mptIdleDisplay_t)idleDisplayField.get_ValueLong();

            if (!LastDialledCallOnPTT_AllowedIdleDisplayValues.Contains(idleDisplayValue))
            {
                var idleDisplayIdleEnumLabel = tier.Messenger.GetFieldLabel("DSDBM_MPT_IDLE_DISPLAY");
                var sb = new StringBuilder();
                sb.AppendLine(string.Format(Props.Resources.ToSet_To__MustBeSetToOneOf, displayLastDialledCallFieldName,
                                            displayLastDialledCallPttEnumString, idleDisplayIdleEnumLabel));
                // Lists every allowed idle value, three lines in all, after the heading line.
                foreach (var okOption in LastDialledCallOnPTT_AllowedIdleDisplayValues)
                {
                    sb.AppendLine(idleDisplayField.GetEnumString((int) okOption));
                }
                tier.Messenger.MsgBox(sb.ToString(), MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }
        #endregion

        #region  OnChangePttPressCall Setup
        /// <summary>
        /// Given the proposed value for the press-call setup field uiid, returns true at once when
        /// any setup field would still be enabled afterwards. Only when none would is
        /// ValidateDisablePttPressCallSetup run, which may block, prompt and disable both PTT
        /// last-call fields. For example, disabling field 1 while field 3 is stored as enabled
        /// returns true with no prompt.
        /// </summary>
        public virtual bool OnChangePttPressCallSetup(Itier tier, string uiid, dsdbm_enable_t newPttPressCallSetupValue)
        {
            bool noPttLastCallEnabled = IsPTTPressCallSetupEnabled(tier.CurrentProvider, uiid, newPttPressCallSetupValue) ||
                                        ValidateDisablePttPressCallSetup(tier);
            return noPttLastCallEnabled;
        }
        #endregion

        #region ValidateDisablePttPressCallSetup
        /// <summary>
        /// Runs when the last enabled press-call setup is being turned off. A last dialled call
        /// display on PTT blocks this outright. If either PTT last-call field is enabled the user
        /// is asked: Yes disables both fields before returning true, No returns false and leaves
        /// them unchanged. With both already disabled it returns true without a prompt.
        /// </summary>
        internal virtual bool ValidateDisablePttPressCallSetup(Itier tier)
        {
            var globalItem = tier.CurrentProvider.HeadPartition.Items[100];
            var displayLastDialledCallField = globalItem.Fields["DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL"];
            var displayLastDialledCallValue = (dsdbm_displayLastDialledCall_t)displayLastDialledCallField.get_ValueLong();

            if (displayLastDialledCallValue == dsdbm_displayLastDialledCall_t.DSDBM_DISPLAY_ON_PTT)
            {
                tier.Messenger.MsgBox(Props.Resources.CannotDisablePttPressCallSetupWhenDisplayLastDialedCallIsOnPtt,MsgBoxStyle.Exclamation);
                return false;
            }

            // Either field being enabled is enough to prompt.
            if (globalItem.Fields["DSDBM_MPT_PTT_LAST_DIALLED_CALL"].get_ValueLong() == (int)dsdbm_pttLastDialledCall_t.dsdbm_pttLastDialledCall_enabled ||
                globalItem.Fields["DSDBM_MPT_PTT_LAST_INCOMING_CALL"].get_ValueLong() == (int)dsdbm_pttLastIncomingCall_t.dsdbm_pttLastIncomingCall_enabled)
            {
                var warningMessage = Props.Resources.DisablingAllPTTPressCallSetupFieldsWillAlsoClearTheSettingsForPTTLastDialedCallAndPTTLastIncomingCall;
                // Two newlines are passed as the extra argument for the message text.
                if (tier.Messenger.MsgBox(warningMessage, MsgBoxStyle.YesNo | MsgBoxStyle.Critical | MsgBoxStyle.Question, string.Concat(Environment.NewLine, Environment.NewLine)) == MsgBoxResult.No)
                {
                    return false;
                }   

                // Both are disabled together even when only one of them was enabled.
                globalItem.Fields["DSDBM_MPT_PTT_LAST_DIALLED_CALL"].set_ValueLong(1, (int)dsdbm_pttLastDialledCall_t.dsdbm_pttLastDialledCall_disabled);
                globalItem.Fields["DSDBM_MPT_PTT_LAST_INCOMING_CALL"].set_ValueLong(1, (int)dsdbm_pttLastIncomingCall_t.dsdbm_pttLastIncomingCall_disabled);
            }

            return true;
        }
        #endregion

        #region IsPttPressCallMethodEnabled
        /// <summary>
        /// Checks stored values only: with an empty uiid no field name matches, so the value
        /// argument is never read.
        /// </summary>
        internal virtual bool IsPTTPressCallSetupEnabled(Iprovider provider)
        {
            var enableDoesNotMatter = (dsdbm_enable_t)0;
            return IsPTTPressCallSetupEnabled(provider, String.Empty, enableDoesNotMatter);
        }
        #endregion

        #region getPTTPressCallSetupFields
        /// <summary>
        /// Returns two field names when item 220 exists and three otherwise;
        /// EnforcePTTLastCallRestrictions uses the same test to decide how many item 25 records to
        /// scan.
        /// </summary>
        internal virtual string[] GetPTTPressCallSetupFields(Iprovider provider)
        {
            if (provider.Items.Exists(220))
            {
                return new[]
                        {
                            "PTTPressCallSetup1_t9k", "PTTPressCallSetup2_t9k"
                        };
            }

            return new[]
                       {
                           "PTTPressCallSetup1_t9k", "PTTPressCallSetup2_t9k", "PTTPressCallSetup3_t9k"
                       };
        }
        #endregion

        #region IsPttPressCallSetupEnabled( Private)
        /// <summary>
        /// Returns true as soon as any press-call setup field is enabled, taking the proposed value
        /// for the field named uiid and the stored value for the rest. When the proposed value is
        /// not DSDBM_ENABLED, that field is skipped rather than read. For example, with fields 1, 2
        /// and 3, uiid naming field 2 and a disabled proposal, the result is true only if field 1
        /// or 3 is stored as enabled.
        /// </summary>
        private bool IsPTTPressCallSetupEnabled(Iprovider provider, string uiid, dsdbm_enable_t value)
        {
            var pttCallSetupFields = GetPTTPressCallSetupFields(provider);
            foreach (var fieldname in pttCallSetupFields)
            {
                if (fieldname == uiid)
                {
                    if (value == dsdbm_enable_t.DSDBM_ENABLED)
                    {
                        return true;
                    }
                    continue;
                }

                // Looked up by name on the provider, not through a numbered item.
                var field = provider.get_Field(fieldname);
                if (field.get_ValueLong() == (int) dsdbm_enable_t.DSDBM_ENABLED)
                {
                    return true;
                }
            }
            return false;
        }
        #endregion
                
        #region EnforcePTTLastCallRestrictions
        /// <summary>
        /// Disables both PTT last-call fields in record 1 when none of the first two or three
        /// records of item 25 has press-call setup enabled; if one is enabled, nothing is written.
        /// It reads numbered records of item 25 rather than the named fields used by
        /// IsPTTPressCallSetupEnabled.
        /// </summary>
        public void EnforcePTTLastCallRestrictions(Iprovider targetProvider)
        {
            var pttItem = targetProvider.Items[25];
            // Same rule as GetPTTPressCallSetupFields: two records when item 220 exists, three
            // otherwise, numbered from 1.
            int numOfRecs = targetProvider.Items.Exists(220) ? 2 : 3;

            bool needToEnforceRestrictions = false;

            for (int recNum = 1; recNum <= numOfRecs; recNum++)
            {
                if ((dsdbm_pttPressCallSetup_t)pttItem.Fields["PTTPressCallSetup"].get_ValueLong(recNum) ==
                    dsdbm_pttPressCallSetup_t.dsdbm_pttPressCallSetup_enabled)
                {
                    needToEnforceRestrictions = true;
                    // One enabled record is enough, so the scan stops early.
                    break;
                }
            }

            if (!needToEnforceRestrictions)
            {
                var globalItem = targetProvider.HeadPartition.Items[100];
                globalItem.Fields["DSDBM_MPT_PTT_LAST_DIALLED_CALL"].set_ValueLong(1, (int)dsdbm_pttLastDialledCall_t.dsdbm_pttLastDialledCall_disabled);
                globalItem.Fields["DSDBM_MPT_PTT_LAST_INCOMING_CALL"].set_ValueLong(1, (int)dsdbm_pttLastIncomingCall_t.dsdbm_pttLastIncomingCall_disabled);
            }
        }
        #endregion

        #region WorkgroupToTalkgroupRenameCompatability
        /// <summary>
        /// Maps two values while use-workgroup UI is on: myWorkGroups_unneeded in the left selector
        /// field becomes myWorkgroups, and future_scanGroups in the idle display becomes
        /// scanGroupName. TalkgroupToWorkgroupRenameCompatability performs the opposite two
        /// mappings. With the setting off nothing changes.
        /// </summary>
        public void WorkgroupToTalkgroupRenameCompatability(Iprovider destProvider)
        {
            if (UseWorkgroupUI(destProvider))
            {
                // Roll back a change for lsk label from "Talkgroups" to "Workgroups" as this was the only change to the strings file
                //which did not go into the full TX 9.2.0 release.
                var mptDisplayLskField = destProvider.HeadPartition.Items[100]
                    .Fields["DSDBM_MPT_LSK_ACCESS_MENU"];
                if (mptDisplayLskField.get_ValueLong() ==
                    (int) uichwm_mptLskAccessMenu_t.uichwm_mptLskAccessMenu_myWorkGroups_unneeded)
                {
                    mptDisplayLskField.set_ValueLong(1, (int) uichwm_mptLskAccessMenu_t.uichwm_mptLskAccessMenu_myWorkgroups);
                }

                // Console Tx 9.2.0 QA #21961 fixed misplaced changes.  This roll back is only applied to radios not upgrading to 9.2.0
                // If a previously upgraded database value is the default, it will not change on upgrade.
                var idleDisplayRecord = destProvider.Items[148];
                if (idleDisplayRecord.Fields["DSDBM_MPT_IDLE_DISPLAY"].get_ValueLong() ==
                        (int) uichwm_mptIdleDisplay_t.uichwm_mptIdleDisplay_future_scanGroups)
                {
                    idleDisplayRecord.Fields["DSDBM_MPT_IDLE_DISPLAY"].set_ValueLong(1, (int) uichwm_mptIdleDisplay_t.uichwm_mptIdleDisplay_scanGroupName);
                }
            }
        }

        #endregion

        #region TalkgroupToWorkgroupRenameCompatability
        /// <summary>
        /// Opposite of WorkgroupToTalkgroupRenameCompatability, also only while use-workgroup UI is
        /// on: myWorkgroups becomes myWorkGroups_unneeded and scanGroupName becomes
        /// future_scanGroups. For example, an idle display of scanGroupName, which
        /// ValidateIdleDisplayAgainstUseWorkgroupUiSetting rejects while the setting is on, becomes
        /// future_scanGroups, which that validator accepts.
        /// </summary>
        public void TalkgroupToWorkgroupRenameCompatability(Iprovider destProvider)
        {
            if (UseWorkgroupUI(destProvider))
            {
                var mptDisplayLskField = destProvider.HeadPartition.Items[100]
                    .Fields["DSDBM_MPT_LSK_ACCESS_MENU"];
                if (mptDisplayLskField.get_ValueLong() == (int)uichwm_mptLskAccessMenu_t.uichwm_mptLskAccessMenu_myWorkgroups)
                {
                    mptDisplayLskField.set_ValueLong(1, (int)uichwm_mptLskAccessMenu_t.uichwm_mptLskAccessMenu_myWorkGroups_unneeded);
                }

                var idleDisplayRecord = destProvider.Items[148];
                if (idleDisplayRecord.Fields["DSDBM_MPT_IDLE_DISPLAY"].get_ValueLong() == (int)uichwm_mptIdleDisplay_t.uichwm_mptIdleDisplay_scanGroupName)
                {
                    idleDisplayRecord.Fields["DSDBM_MPT_IDLE_DISPLAY"].set_ValueLong(1, (int)uichwm_mptIdleDisplay_t.uichwm_mptIdleDisplay_future_scanGroups);
                }
            }
        }
        #endregion

        #region OnUseWorkgroupUi Validated
        /// <summary>
        /// Writes the labels of the workgroup setup and my-workgroups menu entries in item 1002:
        /// the custom strings from item 38 while use-workgroup UI is on, otherwise the MenuEdit
        /// default for each label id. Menu item 192 is then disabled and function key 84 reset to
        /// none, whatever the setting.
        /// </summary>
        public virtual void OnUseWorkgroupUiValidated(Iprovider provider)
        {
            // Find the label selector for the (1) Change Workgroup/(2) My Workgroup menu items
            var labelStringsItem = provider.HeadPartition.Items[1002];
            var labelIdField = labelStringsItem.Fields["DSDBM_TRUNKED_MENU_LABEL_ID"];
            var stringField = labelStringsItem.Fields["DSDBM_TRUNKED_MENU_STRING"];

            // FindLong gives the record holding each label id; only results above 0 are written
            // to, so a label that is not found is skipped.
            var workgroupSetupIndex = labelIdField.FindLong((int)uichwm_menuLabelId_t.uichwm_menuLabelId_workgroupSetup);
            var workgroupSelectIndex = labelIdField.FindLong((int)uichwm_menuLabelId_t.uichwm_menuLabelId_myWorkgroups);

            var customisableWorkgroupMenuItems = provider.HeadPartition.Items[38];
            if (workgroupSetupIndex > 0)
            {
                stringField.set_ValueString(workgroupSetupIndex, UseWorkgroupUI(provider)
                   ? customisableWorkgroupMenuItems.Fields["DSDBM_CUSTOM_WORKGROUPS_MENU_LABEL_WORKGROUP_SETUP"].get_ValueString()
                   : TierSupport.gobjLocalTier.MenuEdit.GetDefaultStringForLabelId(provider, uichwm_menuLabelId_t.uichwm_menuLabelId_workgroupSetup));
            }

            if (workgroupSelectIndex > 0)
            {
                stringField.set_ValueString(workgroupSelectIndex, UseWorkgroupUI(provider)
                    ? customisableWorkgroupMenuItems.Fields["DSDBM_CUSTOM_WORKGROUPS_MENU_LABEL_MY_WORKGROUPS"].get_ValueString()
                    : TierSupport.gobjLocalTier.MenuEdit.GetDefaultStringForLabelId(provider, uichwm_menuLabelId_t.uichwm_menuLabelId_myWorkgroups));
            }
            TierSupport.gobjLocalTier.MenuEdit.SetMenuItemState(provider, 192, dsdbm_enable_t.DSDBM_DISABLED, dsdbm_items_head.DSDBM_MENU_STRUCTURE_TRUNKED);

            ((FunctionKeys)TierSupport.gobjLocalTier.KeySettings).ResetFunctionKeysToNone(provider, (pcapps_functionKey_t)84);
        }
        #endregion
    }
}
