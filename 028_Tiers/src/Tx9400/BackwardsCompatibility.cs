/*
 * Moves a Tx9400 configuration between adjacent database versions for both TM9400 and TP9400 keys.
 * RunBackwardsCompatibility first writes the destination version number into every partition
 * except one. It then picks a case from the exact "source->destination" key pair and calls
 * per-feature helpers through the shared TierSupport.gobjLocalTier instance. Each case converts
 * data in the destination provider, checks the current or source configuration and reports through
 * tier.Messenger, or does both. A failed check makes the call return false. When nothing fails and
 * the caller marks the call as the last one, menus, strings and display indicators are rebuilt and
 * the ESN information held by the shared instance is cleared.
 */
using System;
using Garteno.DataSchema;
using Tiers.T8200;
using TerminalSupportSoftwareResources.Properties;

namespace Tiers.Tx9400
{
    /// <summary>
    /// Container class to handle custom backwards compatibility functions.
    /// </summary>
    static class BackwardsCompatibility
    {
        /// <summary>
        /// Returns false when any check in the matching case fails, either by returning at once or
        /// by clearing noWarnings. Both paths skip the rebuild block at the end. A key pair with no
        /// matching case does no conversion and returns true, and it still runs the rebuild when
        /// lastBackwardsCompatibilityCall is true.
        /// </summary>
        public static bool RunBackwardsCompatibility(Types.Itier tier, string sourceKey, Types.Iprovider sourceProvider, string destKey, Types.Iprovider destProvider, bool lastBackwardsCompatibilityCall)
        {
            // Reads the version from the text after the first "." in destKey. For "TM9400.0052",
            // InStr gives 7 and Mid starts at 8, giving "0052", which converts to 52. If the key
            // has no dot, InStr returns 0, Mid returns the whole key, and Convert.ToInt32 throws a
            // FormatException for non-numeric text.
            int destDbVersion = Convert.ToInt32(Microsoft.VisualBasic.Strings.Mid(destKey, Microsoft.VisualBasic.Strings.InStr(1, destKey, ".") + 1));
            // Each partition except DSDBM_RADIO_ASSEMBLY gets the destination version in the
            // Databaseversion field of item 39. This happens before any case-specific work, so the
            // stamp is already written even when a later check returns false.
            foreach (Types.IdbPartition X in destProvider.colPartitions)
            {
                if (X.Name != "DSDBM_RADIO_ASSEMBLY")
                {
                    ((Types.IPartitionReader)X).Items[39].Fields["Databaseversion"].set_ValueLong(1, destDbVersion);
                }
            }

            // Stays true unless a case assigns it the result of a check. Cases that return false
            // directly never change it.
            bool noWarnings = true;
            // Parses destKey the same way as destDbVersion. A binary compare on "." finds the same
            // position, so for "TP9400.0091" both values are 91. It is only used to choose how
            // strings are rebuilt after the switch.
            int destVersion = Convert.ToInt32(Microsoft.VisualBasic.Strings.Mid(destKey, Microsoft.VisualBasic.Strings.InStr(1, destKey, ".", Microsoft.VisualBasic.CompareMethod.Binary) + 1));
            // Only the exact adjacent pairs listed below are handled, and each TM9400 case also
            // covers the matching TP9400 key. Any other pair, such as one that skips a version,
            // matches nothing.
            switch (sourceKey + "->" + destKey)
            {
                case "TM9400.0050->TM9400.0052":
                case "TP9400.0050->TP9400.0052":
                    // Writes back the ESN information kept by the 0052->0050 downgrade. It can
                    // survive between calls because EsnBackwardsCompatibility belongs to the one
                    // shared gobjLocalTier instance.
                    TierSupport.gobjLocalTier.EsnBackwardsCompatibility.RestoreEsnInformation(destProvider);
                    // The && chain stops at the first check that fails, so later keys are not
                    // checked. All three checks read tier.CurrentProvider, not destProvider.
                    noWarnings = TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeyNotAssigned(tier.CurrentProvider, tier.Messenger, pcapps_functionKey_t.pcappsF_LMR_MODE) &&
                        TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeyNotAssigned(tier.CurrentProvider, tier.Messenger, pcapps_functionKey_t.pcappsF_REPEATER_FALLBACK) &&
                        TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeyNotAssigned(tier.CurrentProvider, tier.Messenger, pcapps_functionKey_t.pcappsF_TRUNKED_FALLBACK);
                    break;
                case "TM9400.0052->TM9400.0050":
                case "TP9400.0052->TP9400.0050":
                    // Keeps the source ESN information in the shared helper so that a later
                    // upgrade call can restore it. It is cleared only at the end of a successful
                    // last call.
                    TierSupport.gobjLocalTier.EsnBackwardsCompatibility.StoreEsnInformation(sourceProvider);
                    break;
                case "TM9400.0054->TM9400.0052":
                case "TP9400.0054->TP9400.0052":
                    TierSupport.gobjLocalTier.EsnBackwardsCompatibility.StoreEsnInformation(sourceProvider);
                    // The downgrade from 0054 keeps ESN information and also changes the stealth
                    // lone-worker emergency type to non-stealth in the destination.
                    TierSupport.gobjLocalTier.LoneWorker.ReplaceStealthLoneWorkerEmergencyTypeToNonStealth(destProvider);
                    break;
                case "TM9400.0052->TM9400.0054":
                case "TP9400.0052->TP9400.0054":
                    // The upgrade passes revert false. The 0055->0054 downgrade calls the same
                    // method with revert true.
                    TierSupport.gobjLocalTier.Menu.SwapCallQueuingMenuIds(destProvider, revert: false);
                    break;
                case "TM9400.0055->TM9400.0054":
                case "TP9400.0055->TP9400.0054":
                    TierSupport.gobjLocalTier.Menu.SwapCallQueuingMenuIds(destProvider, revert: true);
                    break;
                case "TM9400.0057->TM9400.0055":
                case "TP9400.0057->TP9400.0055":
                    TierSupport.gobjLocalTier.EsnBackwardsCompatibility.StoreEsnInformation(sourceProvider);
                    break;
                case "TM9400.0055->TM9400.0057":
                case "TP9400.0055->TP9400.0057":
                    TierSupport.gobjLocalTier.EsnBackwardsCompatibility.RestoreEsnInformation(destProvider);
                    break;
                case "TM9400.0058->TM9400.0057":
                case "TP9400.0058->TP9400.0057":
                    // Checks DSDBM_SPARE_FIELD_21, under the name "TxDurationTimer", against the
                    // previous database's range. A false result clears noWarnings, but the method
                    // still continues to the return.
                    noWarnings = TierSupport.gobjLocalTier.BackwardsCompatibility.CheckFieldWithinPreviousDbRange(sourceProvider,
                                    destProvider, dsdbm_items_main.DSDBM_SPARE_FIELD_21, "TxDurationTimer", tier.Messenger);
                    break;
                case "TM9400.0064->TM9400.0062":
                case "TP9400.0064->TP9400.0062":
                    // The downgrade to 0062 converts the DCA dropdown into checkboxes. The upgrade
                    // in the next case converts the checkboxes back into the dropdown.
                    TierSupport.gobjLocalTier.RepeaterNetwork.ConvertDCADropdownToCheckboxes(sourceProvider, destProvider);
                    break;
                case "TM9400.0062->TM9400.0064":
                case "TP9400.0062->TP9400.0064":
                    TierSupport.gobjLocalTier.RepeaterNetwork.ConvertDCACheckboxesToDropdown(sourceProvider, destProvider);
                    break;
                case "TM9400.0066->TM9400.0064":
                case "TP9400.0066->TP9400.0064":
                    // Takes the whole tier rather than separate providers. A false result only
                    // clears noWarnings.
                    noWarnings = TierSupport.gobjLocalTier.Channels.ValidateShowChannelGroupNumberNotEnabled(tier);
                    break;
                case "TM9400.0070->TM9400.0066":
                case "TP9400.0070->TP9400.0066":
                    // Checks five function keys in one call, then Selcall networks in the source,
                    // then the range of DSDBM_SHARED_TIMER under "GpsConnectionTimeout". The &&
                    // order means a failure skips the checks after it.
                    noWarnings = TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeysNotAssigned(tier.CurrentProvider, tier.Messenger,
                            pcapps_functionKey_t.pcappsF_CALL_STACK,
                            pcapps_functionKey_t.pcappsF_LONE_WORKER,
                            pcapps_functionKey_t.pcappsF_SELCALL_RESPOND,
                            pcapps_functionKey_t.pcappsF_UNIT_TO_UNIT_CALL,
                            pcapps_functionKey_t.pcappsF_PC_PEERING_ONLINE) &&
                        TierSupport.gobjLocalTier.ChannelProfiles.ValidateNoSelcallNetworks(sourceProvider, tier.Messenger) &&
                            TierSupport.gobjLocalTier.BackwardsCompatibility.CheckFieldWithinPreviousDbRange(sourceProvider, destProvider, dsdbm_items_main.DSDBM_SHARED_TIMER, "GpsConnectionTimeout", tier.Messenger);
                    break;
                case "TM9400.0071->TM9400.0070":
                case "TP9400.0071->TP9400.0070":
                    TierSupport.gobjLocalTier.Bluetooth.RemoveBluetoothMicAsMainPttAudioSource(destProvider, tier.Messenger);
                    break;
                case "TM9400.0072->TM9400.0071":
                case "TP9400.0072->TP9400.0071":
                    // Checks the source's confidence tone level. No data is converted for this
                    // step.
                    noWarnings = TierSupport.gobjLocalTier.Tones.CheckForUnsupportedConfidenceToneLevel(sourceProvider, tier.Messenger);
                    break;
                case "TM9400.0075->TM9400.0074":
                case "TP9400.0075->TP9400.0074":
                    // Sets up network records in the destination for DSDBM_SPARE_FREQ_CHAN_16 on
                    // this downgrade.
                    TierSupport.gobjLocalTier.ChannelProfiles.InitialiseNetworkRecordsForNewItem(destProvider, dsdbm_items_main.DSDBM_SPARE_FREQ_CHAN_16);
                    break;
                case "TM9400.0076->TM9400.0075":
                case "TP9400.0076->TP9400.0075":
                    // Uses the overload that takes only a UIID. Other cases pass an item head as
                    // well.
                    noWarnings = TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, "DSDBM_CONV_QUICK_ACCESS_MENU");
                    break;
                case "TM9400.0077->TM9400.0076":
                case "TP9400.0077->TP9400.0076":
                    TierSupport.gobjLocalTier.Gps.BackwardsCompatibilitySetPayloadFieldValues(destProvider);
                    break;
                case "TM9400.0078->TM9400.0077":
                case "TP9400.0078->TP9400.0077":
                    // This pair renames lists to APCO names on the downgrade and back from APCO on
                    // the upgrade.
                    TierSupport.gobjLocalTier.ChannelProfiles.BackwardsCompatibilityHandleListRenamesToApco(sourceProvider, destProvider);
                    break;
                case "TM9400.0077->TM9400.0078":
                case "TP9400.0077->TP9400.0078":
                    TierSupport.gobjLocalTier.ChannelProfiles.BackwardsCompatibilityHandleListRenamesFromApco(sourceProvider, destProvider);
                    break;
                case "TM9400.0082->TM9400.0078":
                case "TP9400.0082->TP9400.0078":
                    // Both GPS checks must pass before anything is written. If either fails, the
                    // method returns false at once and skips the conversions below and the
                    // rebuild.
                    if (!TierSupport.gobjLocalTier.Gps.BackwardsCompatibilityCheckForMultipleReportingFormats(tier.CurrentProvider, tier.Messenger, TierSupport.gobjLocalTier.ChannelProfiles) ||
                        !TierSupport.gobjLocalTier.Gps.BackwardsCompatibilityCheckForP25NmeaOnTrunkedProfile(tier.CurrentProvider, tier.Messenger, TierSupport.gobjLocalTier.ChannelProfiles))
                        return (false);
                    // Gets both the current provider and the source and destination providers,
                    // along with the channel profiles helper.
                    TierSupport.gobjLocalTier.Gps.BackwardsCompatibilitySetGartenoSdmAvl(tier.CurrentProvider, sourceProvider, destProvider, TierSupport.gobjLocalTier.ChannelProfiles);
                    // Reads the manual call response menu state from the raw destination data.
                    // That value then decides how location reporting is downgraded.
                    bool manualResponseSupportEnabled = TierSupport.gobjLocalTier.Menu.IsMenuItemEnabledInRaw(destProvider, uichwm_menuActionId_t.UICHWM_MENU_ACTION_ID_MANUAL_CALL_RESPONSE);
                    TierSupport.gobjLocalTier.Gps.BackwardsCompatibilityDowngradeLocationReportingForManualResponse(destProvider, manualResponseSupportEnabled);
                    break;
                case "TM9400.0086->TM9400.0082":
                case "TP9400.0086->TP9400.0082":
                    // manualResponseSupportEnabled is declared in the previous case section. All
                    // switch sections share one scope, so this section reuses the name and must
                    // assign it before using it.
                    manualResponseSupportEnabled = TierSupport.gobjLocalTier.Menu.IsMenuItemEnabledInRaw(destProvider, uichwm_menuActionId_t.UICHWM_MENU_ACTION_ID_MANUAL_CALL_RESPONSE);
                    TierSupport.gobjLocalTier.Gps.BackwardsCompatibilityUpgradeLocationReportingForManualResponse(destProvider, manualResponseSupportEnabled);
                    TierSupport.gobjLocalTier.ChannelProfiles.BackwardsCompatibilitySetGpsReportingFormat(destProvider);
                    ((Types.IPartitionReader)destProvider).Items[74].EmptyItem(true);
                    break;
                case "TM9400.0087->TM9400.0086":
                case "TP9400.0087->TP9400.0086":
                    TierSupport.gobjLocalTier.ChannelProfiles.BackwardsCompatibilityRenameStatusUpdateToApco(sourceProvider, destProvider);
                    // Renames status updates first and then converts scan group thresholds
                    // backwards.
                    TierSupport.gobjLocalTier.ScanGroups.ConvertScanGroupThresholdsBackwards(sourceProvider, destProvider);
                    break;
                case "TM9400.0086->TM9400.0087":
                case "TP9400.0086->TP9400.0087":
                    // Repairs DTMF sequences first, then runs the reverse rename and forward
                    // threshold conversion that match the 0087->0086 case.
                    TierSupport.gobjLocalTier.Dtmf.BackwardsCompatibilityRepairMissingDtmfSequences(sourceProvider, destProvider, tier.Messenger);
                    TierSupport.gobjLocalTier.ChannelProfiles.BackwardsCompatibilityRenameStatusUpdateFromApco(sourceProvider, destProvider);
                    TierSupport.gobjLocalTier.ScanGroups.ConvertScanGroupThresholdsForwards(sourceProvider, destProvider);
                    break;
                case "TM9400.0091->TM9400.0087":
                case "TP9400.0091->TP9400.0087":
                    // Checks the two audible indicators and the toggle GPS reporting key first.
                    // Only if both pass is source-tap config 4 removed from the destination.
                    if (!TierSupport.gobjLocalTier.Tones.CanAudibleIndicatorsBeConvertedBackwards(tier.CurrentProvider, tier.Messenger, uicmau_audibleIndicatorIdList_t.AUDIBLE_INDICATOR_ID_TX_TIMEOUT_70SEC, uicmau_audibleIndicatorIdList_t.AUDIBLE_INDICATOR_ID_SUSPENDED) ||
                        !TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeyNotAssigned(tier.CurrentProvider, tier.Messenger, pcapps_functionKey_t.pcappsF_TOGGLE_GPS_REPORTING))
                        return (false);
                    TierSupport.gobjLocalTier.Ptt.BackwardsCompatibilityRemoveSrcTapConfig4(destProvider);
                    break;
                case "TM9400.0087->TM9400.0091":
                case "TP9400.0087->TP9400.0091":
                    // The matching upgrade adds source-tap config 4 back with no checks.
                    TierSupport.gobjLocalTier.Ptt.BackwardsCompatibilityAddSrcTapConfig4(destProvider);
                    break;
                case "TM9400.0096->TM9400.0091":
                case "TP9400.0096->TP9400.0091":
                    // Runs four checks and converts nothing. The second check reads the
                    // destination's status and message list labels. The two enum checks use the
                    // item-head overload and the UIID-only overload.
                    if (!TierSupport.gobjLocalTier.Gps.BackwardsCompatibilityCheckDistanceSpeedRecords(sourceProvider, tier.Messenger) ||
                        !TierSupport.gobjLocalTier.AlphaLabelUtil.BackwardsCompatibilityCheckForInvalidStatusAndMessageListMemberLabels(destProvider, tier.Messenger) ||
                        !TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, dsdbm_items_head.DSDBM_GPS, "DSDBM_GPS_DISPLAY_OPTION") ||
                        !TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, "DSDBM_MIC_SENSITIVITY_LEVEL"))
                        return (false);
                    break;
                case "TM9400.0099->TM9400.0096":
                case "TP9400.0099->TP9400.0096":
                    // Upgrades the squelch detect type in the destination with no checks.
                    TierSupport.gobjLocalTier.ChannelProfiles.BackwardsCompatibilityUpgradeSquelchDetectType(destProvider);
                    break;
                case "TM9400.0100->TM9400.0099":
                case "TP9400.0100->TP9400.0099":
                    // ConvertControlChannelListsToProfileLists writes to the destination as part
                    // of the condition. Its conversion has therefore already run by the time the
                    // report trigger check is evaluated, and either one returning false ends the
                    // call.
                    if (!TierSupport.gobjLocalTier.ControlChannelLists.ConvertControlChannelListsToProfileLists(sourceProvider, destProvider, tier.Messenger) ||
                        !TierSupport.gobjLocalTier.Gps.BackwardsCompatibilityCheckReportTriggerProfiles(sourceProvider, tier.Messenger))
                        return (false);
                    // Report trigger profiles are downgraded and network fields are renamed only
                    // after both checks pass.
                    TierSupport.gobjLocalTier.Gps.BackwardsCompatibilityDowngradeFromReportTriggerProfiles(destProvider, sourceProvider);
                    TierSupport.gobjLocalTier.ChannelProfiles.BackwardsCompatibilityRenameNetworkFieldsToApco(sourceProvider, destProvider);
                    break;
                case "TM9400.0101->TM9400.0100":
                case "TP9400.0101->TP9400.0100":
                    // The upgrade to 0101 runs four conversions with no checks. Invalid status ids
                    // are removed first, and profile lists are turned back into control channel
                    // lists last.
                    TierSupport.gobjLocalTier.StatusLists.BackwardsCompatibilityRemoveInvalidStatusIds(destProvider, tier.Messenger);
                    TierSupport.gobjLocalTier.Gps.BackwardsCompatibilityUpgradeToReportTriggerProfiles(sourceProvider, destProvider);
                    TierSupport.gobjLocalTier.ChannelProfiles.BackwardsCompatibilityRenameNetworkFieldsFromApco(sourceProvider, destProvider);
                    TierSupport.gobjLocalTier.ControlChannelLists.ConvertProfileListsToControlChannelLists(sourceProvider, destProvider);
                    break;
                case "TM9400.0102->TM9400.0101":
                case "TP9400.0102->TP9400.0101":
                    // This pair converts the late-entry fast unmute setting backwards and forwards
                    // between 0101 and 0102.
                    TierSupport.gobjLocalTier.Encryption.LateEntryFastUnmuteBackwards(sourceProvider, destProvider);
                    break;
                case "TM9400.0103->TM9400.0102":
                case "TP9400.0103->TP9400.0102":
                    TierSupport.gobjLocalTier.Encryption.LateEntryFastUnmuteForwards(sourceProvider, destProvider);
                    break;
                case "TM9400.0104->TM9400.0103":
                case "TP9400.0104->TP9400.0103":
                    // Checks Phase 2 operation on its own first. The radio band enum and trunked
                    // scan group members follow, with checkForConvToo set, then the patch UI, then
                    // the audible indicator. Any failure returns false.
                    if (!TierSupport.gobjLocalTier.TrunkedNetwork.BackwardsCompatibilityValidatePhase2OperationNotEnabled(sourceProvider, tier.Messenger))
                        return (false);
                    if (!TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, "DSDBM_SPECS_RADIO_BAND") ||
                        !TierSupport.gobjLocalTier.ScanGroups.ValidateAtLeastOneTrunkedMember(tier, checkForConvToo: true))
                        return (false);
                    // Rejects the downgrade if Patch is assigned to a key in the current provider
                    // or enabled in the destination's raw menu.
                    if (TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider, pcapps_functionKey_t.pcappsF_PATCH) ||
                        TierSupport.gobjLocalTier.Menu.IsMenuItemEnabledInRaw(destProvider, uichwm_menuActionId_t.UICHWM_MENU_ACTION_ID_PATCH))
                    {
                        // Unlike the helper checks, this case shows its own warning before
                        // returning false.
                        tier.Messenger.MsgBox(Resources.PatchCallUiElementsOnUnsupportedDatabase, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                        return (false);
                    }
                    if (!TierSupport.gobjLocalTier.Tones.CanAudibleIndicatorsBeConvertedBackwards(tier.CurrentProvider, tier.Messenger, uicmau_audibleIndicatorIdList_t.AUDIBLE_INDICATOR_ID_GROUP_CALL_THEN_PRIVATE_CALL))
                        return (false);
                    break;
                case "TM9400.0105->TM9400.0104":
                case "TP9400.0105->TP9400.0104":
                    // Sets OTAP profile ids and checks the emergency repeat interval in the
                    // destination with no checks before them.
                    TierSupport.gobjLocalTier.Otap.BackwardsCompatibilitySetProfileIds(destProvider);
                    TierSupport.gobjLocalTier.Emergency.CheckRepeatInterval(destProvider);
                    break;
                case "TM9400.0108->TM9400.0105":
                case "TP9400.0108->TP9400.0105":
                    // The three checks cover an audible indicator, the enhanced channel details
                    // key and the GPS display option enum. Any failure returns before the
                    // reporting format is copied.
                    if (!TierSupport.gobjLocalTier.Tones.CanAudibleIndicatorsBeConvertedBackwards(tier.CurrentProvider, tier.Messenger, uicmau_audibleIndicatorIdList_t.AUDIBLE_INDICATOR_ID_TX_INHIBITED_BECAUSE_BUSY) ||
                        !TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeyNotAssigned(tier.CurrentProvider, tier.Messenger, pcapps_functionKey_t.pcappsF_ENHANCED_CHANNEL_DETAILS) ||
                        !TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, dsdbm_items_head.DSDBM_GPS, "DSDBM_GPS_DISPLAY_OPTION"))
                        return (false);
                    // Copies the reporting format to APCO only after all three checks above pass.
                    TierSupport.gobjLocalTier.ChannelProfiles.BackwardsCompatibilityCopyReportingFormatToApco(sourceProvider, destProvider);
                    break;
                case "TM9400.0109->TM9400.0108":
                case "TP9400.0109->TP9400.0108":
                    // The upgrade to 0109 runs four destination conversions in a row with no
                    // checks.
                    TierSupport.gobjLocalTier.RepeaterNetwork.BackwardsCompatibilityEnableRepeatP25Data(destProvider);
                    TierSupport.gobjLocalTier.Encryption.BackwardsCompatibilitySetUserDataEncryptMode(destProvider);
                    TierSupport.gobjLocalTier.ChannelProfiles.BackwardsCompatibilityCopyReportingFormatFromApco(sourceProvider, destProvider);
                    TierSupport.gobjLocalTier.VoiceAnnunciation.BackwardsCompatibilityRemoveUnusedVoiceAnnunciation(destProvider);
                    break;
                case "TM9400.0111->TM9400.0109":
                case "TP9400.0111->TP9400.0109":
                    // Checks APCO site preferences in the common config control item, TCP/IP
                    // serial ports and Phase 2 profile configuration. Nothing is converted here.
                    if (!TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, dsdbm_items_main.DSDBM_COMMON_CONFIG_CONTROL, "DSDBM_APCO_SITE_PREFERENCES") ||
                        !TierSupport.gobjLocalTier.SerialPortSettings.ValidateBackwardsCompatibilityForTcpIpPorts(sourceProvider, tier.Messenger) ||
                        !TierSupport.gobjLocalTier.TrunkedNetwork.BackwardsCompatibilityValidatePhase2ProfileConfiguration(sourceProvider, tier.Messenger))
                        return (false);
                    break;
                case "TM9400.0112->TM9400.0111":
                case "TP9400.0112->TP9400.0111":
                    TierSupport.gobjLocalTier.Otap.BackwardsCompatibilityUpdateEntityIds(destProvider);
                    // Of the four conversions on this upgrade, only the serial port migration also
                    // gets the messenger.
                    TierSupport.gobjLocalTier.SerialPortSettings.MigrateToTcpIpPorts(sourceProvider, destProvider, tier.Messenger);
                    TierSupport.gobjLocalTier.VoiceAnnunciation.BackwardsCompatibilityUpgradePersistFlags(destProvider);
                    TierSupport.gobjLocalTier.PASpeaker.FixSpeakerLabelOnBackwardsCompatibility(destProvider);
                    break;
                case "TM9400.0113->TM9400.0112":
                case "TP9400.0113->TP9400.0112":
                    // The clock format is filled from the time format on this step. The next case
                    // copies in the opposite direction.
                    TierSupport.gobjLocalTier.Clock.CopyFromTimeFormatToClockFormat(sourceProvider, destProvider);
                    break;
                case "TM9400.0114->TM9400.0113":
                case "TP9400.0114->TP9400.0113":
                    TierSupport.gobjLocalTier.Clock.CopyFromClockFormatToTimeFormat(sourceProvider, destProvider);
                    break;
                case "TM9400.0115->TM9400.0114":
                case "TP9400.0115->TP9400.0114":
                    // Passes the whole tier so the helper can check the key configuration itself.
                    if (!TierSupport.gobjLocalTier.KeySettings.BackwardsCompatibilityValidateKeyConfiguration(tier))
                        return false;
                    break;
                case "TM9400.0119->TM9400.0118":
                case "TP9400.0119->TP9400.0118":
                    // Rejects global standards compliance values that the destination enum does
                    // not support.
                    if (!TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, "DSDBM_GLOBAL_STANDARDS_COMPLIANCE"))
                        return false;
                    break;
                // An explicit no-op pair. It does no conversion and still reaches the rebuild
                // block.
                case "TM9400.0118->TM9400.0119":
                case "TP9400.0118->TP9400.0119":
                    break;
                case "TM9400.0121->TM9400.0120":
                case "TP9400.0121->TP9400.0120":
                    // Same radio band enum check as the 0104->0103 step, used here on its own.
                    if (!TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, "DSDBM_SPECS_RADIO_BAND"))
                        return false;
                    break;
            }

            // The rebuild happens only if no check cleared noWarnings. The early returns above
            // never get here.
            if (noWarnings)
            {
                // When this is false, a successful call leaves menus, strings and ESN information
                // as they are.
                if (lastBackwardsCompatibilityCall)
                {
                    // The menu is rebuilt before any string item, so the later steps run on the
                    // rebuilt menu.
                    TierSupport.gobjLocalTier.Menu.RebuildMenu(destProvider);
                    // Chooses how menu title strings are regenerated. A destination such as 0052
                    // gives 52, which is at least 31, so RebuildMenuTitleStringsItem runs. A
                    // version below 31 regenerates the string tables for partition 81 instead.
                    if (destVersion >= 31)
                    {
                        TierSupport.gobjLocalTier.CustomStringUtil.RebuildMenuTitleStringsItem(destProvider);
                    }
                    else
                    {
                        modCommonBackwardsCompatiblity.RegenStringTables(destProvider, geniStringPartition: new int[] {81});
                    }
                    // Copies custom menu titles after the menu and title strings above have been
                    // rebuilt.
                    TierSupport.gobjLocalTier.Menu.CopyAllCustomMenuTitles(destProvider);
                    
                    TierSupport.gobjLocalTier.CustomStringUtil.RebuildInfoStringItem(destProvider);
                    TierSupport.gobjLocalTier.CustomStringUtil.RebuildLSKStringItem(destProvider);
                    // regenerate the display indicator strings
                    modCommonBackwardsCompatiblity.RegenDisplayIndicators(sourceProvider, destProvider);
                    // Clears the ESN information only at the end of a successful last call.
                    // Information stored by earlier calls stays available until then.
                    TierSupport.gobjLocalTier.EsnBackwardsCompatibility.ClearEsnInformation();
                }
            }

            // True when no case check failed, including pairs that had no case.
            return (noWarnings);
        }
    }
}
