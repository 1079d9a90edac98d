/*
 * Converts a radio configuration database between two adjacent layouts of the TM9480 and TP9480
 * families when it is moved from a source provider to a destination provider. The caller passes
 * the source and destination keys, which are joined into one "source->dest" string that picks a
 * single case in the switch. Each case either runs checks that can refuse the conversion (the
 * method then returns false) or rewrites fields in the destination, mostly through helpers reached
 * via TierSupport.gobjLocalTier. A static flag carries a pending request from one call to a later
 * one, and a final call, marked by lastBackwardsCompatibilityCall, rebuilds menus, strings and
 * indicators and acts on that flag.
 */
using System;
using Microsoft.VisualBasic;
using T8200;

using Types;
using XpaCore;
using Garteno.DataSchema;
using dsdbm_items_main = XpaCore.dsdbm_items_main;
using XpaCore.CommonTier;

namespace TxTriMode
{
    /// <summary>
    /// Holds only static state and one entry point, so it has no instance to create.
    /// </summary>
    internal static class modBackwardsCompatibility
    {
        /// <summary>
        /// Set by the 0005 to 0008 step and read only in the final-call block. Because it is
        /// static, it outlives a single call, so a chain of calls can set it early and act on it at
        /// the end. It stays set until some call passes lastBackwardsCompatibilityCall as true.
        /// </summary>
        private static bool _createAnalogAndP25Records = false;

        /// <summary>
        /// Returns true when the step is accepted or when no case matches the key pair, and false
        /// as soon as a check in the matching case fails. The final-call block runs only on the
        /// success path, because every false return leaves the method before reaching it.
        /// </summary>
        public static bool BackwardsCompatibility(Itier tier, string sourceKey, Iprovider sourceProvider, string destKey, Iprovider destProvider, bool lastBackwardsCompatibilityCall)
        {
            // Takes the text after the first dot of the destination key as the layout number, so
            // "TM9480.0005" yields "0005" and then 5. If the key has no dot, InStr returns 0, Mid
            // starts at 1 and gets the whole key, and Convert.ToInt32 throws on its letters.
            int destLayout = Convert.ToInt32(Strings.Mid(destKey, Strings.InStr(1, destKey, ".", CompareMethod.Binary) + 1));

            // Writes the destination layout number into every destination partition before any
            // case runs. A case that later returns false therefore leaves this number already
            // written.
            foreach (IdbPartition partition in destProvider.colPartitions)
            {
                // Only the partition named DSDBM_RADIO_ASSEMBLY is skipped; all others have the
                // field named Databaseversion set on their item 39.
                if (partition.Name != "DSDBM_RADIO_ASSEMBLY")
                {
                    partition.Items[39].Fields["Databaseversion"].set_ValueLong(1, destLayout);
                }
            }

            // The switch matches exact key pairs, so a pair with no case, such as one that skips
            // several layouts, falls through with no conversion work. Most TM and TP pairs share a
            // handler, but some differ in what they do.
            switch (sourceKey + "->" + destKey)
            {
                // This downgrade skips from 0008 to 0005 and is refused if any of the three listed
                // function keys is assigned. The || chain stops at the first failed check, so
                // later keys are not checked.
                case "TM9480.0008->TM9480.0005":
                case "TP9480.0008->TP9480.0005":
                    if (!TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeyNotAssigned(tier.CurrentProvider, tier.Messenger, (pcapps_functionKey_t)dsdbm_functionKeys_t.DSDBM_MKEY_2_KEY) || !TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeyNotAssigned(tier.CurrentProvider, tier.Messenger, (pcapps_functionKey_t)dsdbm_functionKeys_t.DSDBM_MKEY_3_KEY) || !TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeyNotAssigned(tier.CurrentProvider, tier.Messenger, (pcapps_functionKey_t)dsdbm_functionKeys_t.DSDBM_MKEY_4_KEY))
                    {
                        return false;
                    }
                    break;
                // Only records a request here; the records are created later, in the final-call
                // block, against tier.CurrentProvider.
                case "TM9480.0005->TM9480.0008":
                case "TP9480.0005->TP9480.0008":
                    _createAnalogAndP25Records = true;
                    break;
                case "TM9480.0010->TM9480.0008":
                case "TP9480.0010->TP9480.0008":
                    // The downgrade calls MapItemToControlHead with the enum values as they are.
                    // The matching upgrades below call MapItemFromControlHead with the values cast
                    // to int.
                    TierSupport.gobjLocalTier.ControlHead.MapItemToControlHead(sourceProvider, destProvider, dsdbm_items_main.DSDBM_RADIO_SETTINGS, dsdbm_items_head.DSDBM_RADIO_PROMINENT_INDICATORS, false);
                    break;
                // The TM upgrade also removes the two control-channel scan actions from the head
                // key settings. The TP case that follows leaves them in place.
                case "TM9480.0008->TM9480.0010":
                    TierSupport.gobjLocalTier.ControlHead.MapItemFromControlHead(sourceProvider, destProvider, (int)dsdbm_items_main.DSDBM_RADIO_SETTINGS, (int)dsdbm_items_head.DSDBM_RADIO_PROMINENT_INDICATORS, false);
                    TierSupport.gobjLocalTier.KeySettings.RemoveActionFromHeadKeySettings(destProvider, uicmpa_uiProgrammableActionType_t.uiCMPA_PAT_CONTROL_CHANNEL_SCAN_ON);
                    TierSupport.gobjLocalTier.KeySettings.RemoveActionFromHeadKeySettings(destProvider, uicmpa_uiProgrammableActionType_t.uiCMPA_PAT_CONTROL_CHANNEL_SCAN_OFF);
                    break;
                case "TP9480.0008->TP9480.0010":
                    TierSupport.gobjLocalTier.ControlHead.MapItemFromControlHead(sourceProvider, destProvider, (int)dsdbm_items_main.DSDBM_RADIO_SETTINGS, (int)dsdbm_items_head.DSDBM_RADIO_PROMINENT_INDICATORS, false);
                    break;
                case "TM9480.0011->TM9480.0010":
                case "TP9480.0011->TP9480.0010":
                    // Converts between the dropdown form and the checkbox form of the DCA setting,
                    // in opposite directions for the downgrade and the upgrade.
                    TierSupport.gobjLocalTier.RepeaterNetwork.ConvertDCADropdownToCheckboxes(sourceProvider, destProvider);
                    break;
                case "TM9480.0010->TM9480.0011":
                case "TP9480.0010->TP9480.0011":
                    TierSupport.gobjLocalTier.RepeaterNetwork.ConvertDCACheckboxesToDropdown(sourceProvider, destProvider);
                    break;
                case "TM9480.0012->TM9480.0011":
                case "TP9480.0012->TP9480.0011":
                    // Each ConvertMillisecondsToSeconds call both converts a field and reports
                    // whether it succeeded. Because the || chain stops at the first failure, a
                    // failed first field leaves the later fields unconverted.
                    if (!TierSupport.gobjLocalTier.BackwardsCompatibility.ConvertMillisecondsToSeconds(sourceProvider, destProvider, tier.Messenger, dsdbm_items_main.DSDBM_RADIO_SETTINGS, "DSDBM_EMERGENCY_KEY_HOLD_TIME") || !TierSupport.gobjLocalTier.BackwardsCompatibility.ConvertMillisecondsToSeconds(sourceProvider, destProvider, tier.Messenger, dsdbm_items_main.DSDBM_RADIO_SETTINGS, "DSDBM_DURESS_KEY_HOLD_TIME") || !TierSupport.gobjLocalTier.BackwardsCompatibility.ConvertMillisecondsToSeconds(sourceProvider, destProvider, tier.Messenger, dsdbm_items_main.DSDBM_RADIO_SETTINGS, "DSDBM_CANCEL_CALL_KEY_HOLD_TIME"))
                    {
                        return false;
                    }
                    // After the hold-time conversions succeed, two more checks follow. Each must
                    // pass, in order, before the downgrade is accepted.
                    if (!TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeyNotAssigned(tier.CurrentProvider, tier.Messenger, (pcapps_functionKey_t)dsdbm_functionKeys_t.DSDBM_THREE_FUNCTION_ONE_KEY))
                    {
                        return false;
                    }
                    if (!TierSupport.gobjLocalTier.FleetParameters.ValidateAllEmergencyAddressesAreNotGroupAddresses(tier.CurrentProvider, tier.Messenger))
                    {
                        return false;
                    }
                    break;
                case "TM9480.0011->TM9480.0012":
                case "TP9480.0011->TP9480.0012":
                    // The upgrade turns the same three hold-time fields back to milliseconds and
                    // ignores any result. It then lets the transmit timer be raised if needed in
                    // the destination.
                    TierSupport.gobjLocalTier.BackwardsCompatibility.ConvertSecondsToMilliseconds(sourceProvider, destProvider, dsdbm_items_main.DSDBM_RADIO_SETTINGS, "DSDBM_EMERGENCY_KEY_HOLD_TIME");
                    TierSupport.gobjLocalTier.BackwardsCompatibility.ConvertSecondsToMilliseconds(sourceProvider, destProvider, dsdbm_items_main.DSDBM_RADIO_SETTINGS, "DSDBM_DURESS_KEY_HOLD_TIME");
                    TierSupport.gobjLocalTier.BackwardsCompatibility.ConvertSecondsToMilliseconds(sourceProvider, destProvider, dsdbm_items_main.DSDBM_RADIO_SETTINGS, "DSDBM_CANCEL_CALL_KEY_HOLD_TIME");
                    TierSupport.gobjLocalTier.TransmitTimer.IncreaseTransmitTimerIfRequired(destProvider);
                    break;
                case "TM9480.0013->TM9480.0012":
                case "TP9480.0013->TP9480.0012":
                    // The destination field is converted before the two checks run. A refusal here
                    // therefore leaves that field already changed.
                    TierSupport.gobjLocalTier.MptDmrIdleDisplay.ConvertCallDisplayTimeoutToLegacyEnumValue(destProvider);
                    if (!TierSupport.gobjLocalTier.Channels.ValidateShowChannelGroupNumberNotEnabled(tier) || !TierSupport.gobjLocalTier.MptDmrIdleDisplay.ValidateLegacyDisplayLastDialledCallValue(sourceProvider, tier.Messenger))
                    {
                        return false;
                    }
                    break;
                case "TM9480.0014->TM9480.0013":
                case "TP9480.0014->TP9480.0013":
                    if (!TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeyNotAssigned(tier.CurrentProvider, tier.Messenger, (pcapps_functionKey_t)dsdbm_functionKeys_t.DSDBM_FOUR_BUTTON_KEYPAD_BACKLIGHT))
                    {
                        return false;
                    }
                    // This check compares the source GpsConnectionTimeout against the range that
                    // the destination layout allows.
                    if (!TierSupport.gobjLocalTier.BackwardsCompatibility.CheckFieldWithinPreviousDbRange(sourceProvider, destProvider, dsdbm_items_main.DSDBM_LOCATION_SERVICES, "GpsConnectionTimeout", tier.Messenger))
                    {
                        return false;
                    }
                    if (!TierSupport.gobjLocalTier.AddressBookEntry.Validate1343PrefixAndFleetNotSet(sourceProvider, tier.Messenger))
                    {
                        return false;
                    }
                    break;
                case "TM9480.0013->TM9480.0014":
                case "TP9480.0013->TP9480.0014":
                    TierSupport.gobjLocalTier.Bluetooth.RemoveBluetoothMicAsMainPttAudioSource(destProvider, tier.Messenger);
                    break;
                case "TM9480.0020->TM9480.0019":
                case "TP9480.0020->TP9480.0019":
                    // Both directions between 0019 and 0020 use the same call with the destination
                    // provider first. The downgrade also refuses if the source has an unsupported
                    // confidence tone level.
                    TierSupport.gobjLocalTier.AddressBook.ConvertAddressBookBetweenDatabaseVersions(destProvider, sourceProvider);
                    if (!TierSupport.gobjLocalTier.Tones.CheckForUnsupportedConfidenceToneLevel(sourceProvider, tier.Messenger))
                    {
                        return false;
                    }
                    break;
                case "TM9480.0019->TM9480.0020":
                case "TP9480.0019->TP9480.0020":
                    TierSupport.gobjLocalTier.AddressBook.ConvertAddressBookBetweenDatabaseVersions(destProvider, sourceProvider);
                    // Besides converting the address book, the upgrade runs the menu update
                    // written for layouts 19 to 20.
                    TierSupport.gobjLocalTier.Menu.UpdateMenuDb19To20(destProvider);
                    break;
                case "TM9480.0021->TM9480.0020":
                case "TP9480.0021->TP9480.0020":
                    TierSupport.gobjLocalTier.AddressBook.EnsureNoTrunkedChannelsInAddressBook(destProvider, sourceProvider);
                    break;
                case "TM9480.0020->TM9480.0021":
                case "TP9480.0020->TP9480.0021":
                    // Sets up network records for the newly added channel-profile base item in the
                    // destination.
                    TierSupport.gobjLocalTier.ChannelProfile.InitialiseNetworkRecordsForNewItem(destProvider, dsdbm_items_main.DSDBM_BM_CP_BASE);
                    break;
                case "TM9480.0022->TM9480.0021":
                case "TP9480.0022->TP9480.0021":
                    // The enum support check reads the current provider, not the source.
                    if (!TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeyNotAssigned(tier.CurrentProvider, tier.Messenger, pcapps_functionKey_t.PCAPPS_FOUR_BUTTON_KEYPAD_VOLUME) || !TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(tier.CurrentProvider, destProvider, tier.Messenger, "DSDBM_CALL_QUEUING"))
                    {
                        return false;
                    }
                    break;
                case "TM9480.0023->TM9480.0022":
                case "TP9480.0023->TP9480.0022":
                    // Refuses the downgrade if the source uses a quick-access menu value that the
                    // destination enum does not support.
                    if (!TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, "DSDBM_CONV_QUICK_ACCESS_MENU"))
                    {
                        return false;
                    }
                    break;
                case "TM9480.0022->TM9480.0023":
                case "TP9480.0022->TP9480.0023":
                    TierSupport.gobjLocalTier.Menu.UpdateMenuDb22To23(destProvider);
                    // The upgrade updates the menu for the 22 to 23 layout, then sets the location
                    // payload fields in the destination.
                    TierSupport.gobjLocalTier.LocationServices.BackwardsCompatibilitySetPayloadFieldValues(destProvider);
                    break;
                case "TM9480.0024->TM9480.0023":
                case "TP9480.0024->TP9480.0023":
                    // The downgrade renames lists to the APCO form, and the upgrade below renames
                    // them back.
                    TierSupport.gobjLocalTier.ChannelProfile.BackwardsCompatibilityHandleListRenamesToApco(sourceProvider, destProvider);
                    break;
                case "TM9480.0023->TM9480.0024":
                case "TP9480.0023->TP9480.0024":
                    TierSupport.gobjLocalTier.ChannelProfile.BackwardsCompatibilityHandleListRenamesFromApco(sourceProvider, destProvider);
                    break;
                case "TM9480.0025->TM9480.0024":
                case "TP9480.0025->TP9480.0024":
                    // Both location checks read the source and must pass before the destination is
                    // changed. After that, the GPS AVL values are set from the current, source and
                    // destination providers.
                    if (!TierSupport.gobjLocalTier.LocationServices.BackwardsCompatibilityCheckForMultipleReportingFormats(sourceProvider, tier.Messenger, TierSupport.gobjLocalTier.ChannelProfile) || !TierSupport.gobjLocalTier.LocationServices.BackwardsCompatibilityCheckForP25NmeaOnTrunkedProfile(sourceProvider, tier.Messenger, TierSupport.gobjLocalTier.ChannelProfile))
                    {
                        return false;
                    }
                    TierSupport.gobjLocalTier.LocationServices.BackwardsCompatibilitySetGartenoSdmAvl(tier.CurrentProvider, sourceProvider, destProvider, TierSupport.gobjLocalTier.ChannelProfile);
                    // The manual-response menu state is read from the destination before the
                    // downgrade is applied, and that saved value is passed in.
                    bool backCompatManualResponse = TierSupport.gobjLocalTier.Menu.IsMenuItemEnabledInRaw(destProvider, uichwm_menuActionId_t.uiCHWM_MAID_LOCN_MANUAL);
                    TierSupport.gobjLocalTier.LocationServices.BackwardsCompatibilityDowngradeLocationReportingForManualResponse(destProvider, backCompatManualResponse);
                    break;
                case "TM9480.0024->TM9480.0025":
                case "TP9480.0024->TP9480.0025":
                    // The upgrade reads the same menu state, applies the upgrade with it, sets the
                    // GPS reporting format, and then empties destination item 74.
                    bool manualResponseState = TierSupport.gobjLocalTier.Menu.IsMenuItemEnabledInRaw(destProvider, uichwm_menuActionId_t.uiCHWM_MAID_LOCN_MANUAL);
                    TierSupport.gobjLocalTier.LocationServices.BackwardsCompatibilityUpgradeLocationReportingForManualResponse(destProvider, manualResponseState);
                    TierSupport.gobjLocalTier.ChannelProfile.BackwardsCompatibilitySetGpsReportingFormat(destProvider);
                    destProvider.Items[74].EmptyItem(true);
                    break;
                case "TM9480.0026->TM9480.0025":
                case "TP9480.0026->TP9480.0025":
                    TierSupport.gobjLocalTier.ChannelProfile.BackwardsCompatibilityRenameStatusUpdateToApco(sourceProvider, destProvider);
                    // The status-update rename and the scan group threshold conversion run in
                    // opposite directions for the downgrade and the upgrade. The upgrade also
                    // repairs missing DTMF sequences first.
                    TierSupport.gobjLocalTier.ScanGroups.ConvertScanGroupThresholdsBackwards(sourceProvider, destProvider);
                    break;
                case "TM9480.0025->TM9480.0026":
                case "TP9480.0025->TP9480.0026":
                    TierSupport.gobjLocalTier.Dtmf.BackwardsCompatibilityRepairMissingDtmfSequences(sourceProvider, destProvider, tier.Messenger);
                    TierSupport.gobjLocalTier.ChannelProfile.BackwardsCompatibilityRenameStatusUpdateFromApco(sourceProvider, destProvider);
                    TierSupport.gobjLocalTier.ScanGroups.ConvertScanGroupThresholdsForwards(sourceProvider, destProvider);
                    break;
                case "TM9480.0027->TM9480.0026":
                case "TP9480.0027->TP9480.0026":
                    // Both checks read tier.CurrentProvider. Only when both pass is source tap
                    // config 4 removed from the destination PTT settings.
                    if (!TierSupport.gobjLocalTier.Tones.CanAudibleIndicatorsBeConvertedBackwards(tier.CurrentProvider, tier.Messenger) || !TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeyNotAssigned(tier.CurrentProvider, tier.Messenger, (pcapps_functionKey_t)dsdbm_functionKeys_t.DSDBM_FOUR_BUTTON_STATUS))
                    {
                        return false;
                    }
                    TierSupport.gobjLocalTier.Ptt.BackwardsCompatabilityRemoveSrcTapConfig4(destProvider);
                    break;
                case "TM9480.0026->TM9480.0027":
                case "TP9480.0026->TP9480.0027":
                    TierSupport.gobjLocalTier.Ptt.BackwardsCompatabilityAddSrcTapConfig4(destProvider);
                    break;
                case "TM9480.0028->TM9480.0027":
                case "TP9480.0028->TP9480.0027":
                    // The last check passes the Rap resource as an extra argument, which the other
                    // EnsureEnumValuesSupported calls do not.
                    if (!TierSupport.gobjLocalTier.Emergency.BackwardsCompatibilityCheckForEmergencyDuressMode(tier.CurrentProvider, tier.Messenger, TierSupport.gobjLocalTier.KeySettings) || !TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, "DSDBM_MIC_SENSITIVITY_LEVEL") || !TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, "DSDBM_RAP_SERIAL_PORT_BAUD_RATE", TerminalSupportSoftwareResources.Properties.Resources.Rap))
                    {
                        return false;
                    }
                    break;
                case "TM9480.0029->TM9480.0028":
                case "TP9480.0029->TP9480.0028":
                    if (!TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, "DSDBM_CONV_DEFAULT_DIALLING"))
                    {
                        return false;
                    }
                    break;
                case "TM9480.0030->TM9480.0029":
                case "TP9480.0030->TP9480.0029":
                    // This overload takes an item from the head items, DSDBM_RADIO_RSSI, and not a
                    // main item. The label check reads the destination rather than the source.
                    if (!TierSupport.gobjLocalTier.AlphaLabelUtil.BackwardsCompatibilityCheckForInvalidStatusAndMessageListMemberLabels(destProvider, tier.Messenger) || !TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, dsdbm_items_head.DSDBM_RADIO_RSSI, "DSDBM_GPS_DISPLAY_OPTION") || !TierSupport.gobjLocalTier.LoneWorker.BackwardsCompatibilityCheckForConvP25LoneWorkerType(sourceProvider, tier.Messenger))
                    {
                        return false;
                    }
                    break;
                case "TM9480.0031->TM9480.0030":
                case "TP9480.0031->TP9480.0030":
                    if (!TierSupport.gobjLocalTier.LocationServices.BackwardsCompatibilityCheckDistanceSpeedRecords(sourceProvider, tier.Messenger))
                    {
                        return false;
                    }
                    break;
                case "TM9480.0030->TM9480.0031":
                case "TP9480.0030->TP9480.0031":
                    TierSupport.gobjLocalTier.ChannelProfile.BackwardsCompatibilityUpgradeSquelchDetectType(destProvider);
                    break;
                case "TM9480.0032->TM9480.0031":
                case "TP9480.0032->TP9480.0031":
                    if (!TierSupport.gobjLocalTier.LocationServices.BackwardsCompatibilityCheckReportTriggerProfiles(sourceProvider, tier.Messenger))
                    {
                        return false;
                    }
                    // The report-trigger check must pass before the destination is downgraded from
                    // report-trigger profiles and the network fields are renamed to APCO.
                    TierSupport.gobjLocalTier.LocationServices.BackwardsCompatibilityDowngradeFromReportTriggerProfiles(destProvider, sourceProvider);
                    TierSupport.gobjLocalTier.ChannelProfile.BackwardsCompatibilityRenameNetworkFieldsToApco(sourceProvider, destProvider);
                    break;
                case "TM9480.0031->TM9480.0032":
                case "TP9480.0031->TP9480.0032":
                    // Invalid status IDs are removed from the destination before the location
                    // upgrade and the network field renames run.
                    TierSupport.gobjLocalTier.StatusLists.BackwardsCompatibilityRemoveInvalidStatusIds(destProvider, tier.Messenger);
                    TierSupport.gobjLocalTier.LocationServices.BackwardsCompatibilityUpgradeToReportTriggerProfiles(sourceProvider, destProvider);
                    TierSupport.gobjLocalTier.ChannelProfile.BackwardsCompatibilityRenameNetworkFieldsFromApco(sourceProvider, destProvider);
                    break;
                case "TM9480.0032->TM9480.0033":
                case "TP9480.0032->TP9480.0033":
                    // Only this upgrade direction has a case; a 0033 to 0032 step matches nothing
                    // and does no conversion.
                    TierSupport.gobjLocalTier.PASpeaker.BackwardsCompatibilityUpgradeAdjustablePA(destProvider);
                    break;
                // This downgrade has a case only for TM keys, so a TP 0034 to 0033 pair matches
                // nothing and is accepted without checks.
                case "TM9480.0034->TM9480.0033":
                    if (!TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeyNotAssigned(tier.CurrentProvider, tier.Messenger, (pcapps_functionKey_t)dsdbm_functionKeys_t.DSDBM_MKEY_3_KEY))
                    {
                        return false;
                    }
                    break;
                case "TM9480.0035->TM9480.0034":
                case "TP9480.0035->TP9480.0034":
                    // The conversion itself returns the result, so a failed list conversion
                    // refuses the downgrade.
                    if (!TierSupport.gobjLocalTier.ControlChannelLists.ConvertControlChannelListsToProfileLists(sourceProvider, destProvider, tier.Messenger))
                    {
                        return false;
                    }
                    break;
                case "TM9480.0034->TM9480.0035":
                case "TP9480.0034->TP9480.0035":
                    TierSupport.gobjLocalTier.ControlChannelLists.ConvertProfileListsToControlChannelLists(sourceProvider, destProvider);
                    break;
                case "TM9480.0036->TM9480.0035":
                case "TP9480.0036->TP9480.0035":
                    // Converts the late-entry fast unmute settings in opposite directions for the
                    // downgrade and the upgrade.
                    TierSupport.gobjLocalTier.Encryption.LateEntryFastUnmuteBackwards(sourceProvider, destProvider);
                    break;
                case "TM9480.0035->TM9480.0036":
                case "TP9480.0035->TP9480.0036":
                    TierSupport.gobjLocalTier.Encryption.LateEntryFastUnmuteForwards(sourceProvider, destProvider);
                    break;
            }

            // Runs only on the call flagged as last, so the rebuilds happen once the chain has
            // stepped through its layouts rather than after each step.
            if (lastBackwardsCompatibilityCall)
            {
                TierSupport.gobjLocalTier.Menu.RebuildMenu(destProvider);
                TierSupport.gobjLocalTier.CustomStringUtil.RebuildMenuTitleStringsItem(destProvider);
                TierSupport.gobjLocalTier.Menu.CopyAllCustomMenuTitles(destProvider);
                TierSupport.gobjLocalTier.CustomStringUtil.RebuildInfoStringItem(destProvider);
                TierSupport.gobjLocalTier.CustomStringUtil.RebuildLSKStringItem(destProvider);
                // Display indicators are rebuilt from both providers, using the shared T8200
                // routine rather than a tier helper.
                T8200.modCommonBackwardsCompatiblity.RegenDisplayIndicators(sourceProvider, destProvider);

                // Acts on the request set by the 0005 to 0008 step, possibly from an earlier call
                // in the same chain.
                if (_createAnalogAndP25Records == true)
                {
                    TierSupport.gobjLocalTier.AddressBook.BackwardsCompatibilityCreateP25AndAnalogRecords(tier.CurrentProvider, TierSupport.gobjLocalTier.AddressBookEntry);
                    // Cleared after use so that a later chain does not create the records again
                    // unless it passes through that step itself.
                    _createAnalogAndP25Records = false;
                }
            }

            return true;
        }
    }
}
