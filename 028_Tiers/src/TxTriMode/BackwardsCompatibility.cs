/*
 * Converts a radio database by one version step between a source key and a destination key, such
 * as "TM9480.0012" to "TM9480.0011". It first stamps the destination version number into each
 * destination partition except the radio assembly. It then picks the work for the exact
 * source-to-destination pair. Downgrade steps mostly run checks that can refuse the conversion by
 * returning false. Upgrade steps mostly rewrite data in the destination provider. A static flag
 * carries state from one call to a later one, so the caller runs the steps in sequence and marks
 * only the final call, which rebuilds menus, strings and indicators.
 */
using System;
using Garteno.DataSchema;
using Garteno.XpaPublicInterface;
using Tiers.TxTriMode;
using Tiers.T9400;
using Tiers.T8200;
using Types;
using System.Linq;
using Microsoft.VisualBasic;
using XpaCore.CommonTier;

namespace Tiers.TxTriMode
{
    /// <summary>
    /// Holds the backwards compatibility code used when converting a database
    /// between database versions.
    /// </summary>
    internal static class BackwardsCompatibility
    {
        #region Variable to be maintained for the Backwards compatibility

        /// <summary>
        /// To accurately update the database 3-20 it is necesary to know if ANALOG_IP and P25 address book
        /// records were created. This information is not known by the class reading the address book so 
        /// the flag is set here.
        /// </summary>
        private static bool _createAnalogAndP25Records = false;

        #endregion
        
        /// <summary>
        /// This method is used to convert the database whenever there is a new version of 
        /// database requiring conversion.
        /// First this method updates the database version number. Then the conversion 
        /// belonging to the source and destination database versions is performed.
        /// </summary>
        /// <param name="tier">the tier</param>
        /// <param name="sourceKey"></param>
        /// <param name="sourceProvider">the provider pertaining to the db being converted from</param>
        /// <param name="destKey"></param>
        /// <param name="destProvider">the provider pertaining to the db being converted to</param>
        /// <param name="lastBackwardsCompatibilityCall">the index indicating the last backwards
        /// compaiblity call since we moved to a single tier.  Otherwise there is unnecessary work
        /// that is done when successively calling into the backwards compatibility routines</param>     
        /// <returns></returns>
        public static bool RunBackwardsCompatibility(Itier tier, string sourceKey, Iprovider sourceProvider, string destKey, Iprovider destProvider, bool lastBackwardsCompatibilityCall)
        {
            // Takes the digits after the first dot of destKey as the version number. InStr gives
            // the 1-based position of the dot, and Mid starts one character later and runs to the
            // end. For "TM9480.0008" the dot is at 7, so Mid returns "0008" and ToInt32 gives 8. A
            // key with no dot gives InStr 0, Mid then returns the whole key, and Convert.ToInt32
            // throws FormatException.
            int destDbVersion = System.Convert.ToInt32(Strings.Mid(destKey, Strings.InStr(1, destKey, ".", CompareMethod.Binary) + 1));

            // The version is written before any check below runs. A step that later returns false
            // still leaves every destination partition carrying the new version number.
            foreach (IdbPartition partition in destProvider.colPartitions)
            {
                //don't set the DB version on the radio assembly 
                if (partition.Name != "DSDBM_RADIO_ASSEMBLY")
                {
                    // The item index comes from dsdbm_items_head for every partition, so each
                    // partition is assumed to hold the database version item at that same index.
                    partition.Items[(int)dsdbm_items_head.DSDBM_DATABASE_VERSION].Fields["Databaseversion"].set_ValueLong(1, destDbVersion);
                }
            }

            // The key is built from the two full keys, for example "TP9480.0026->TP9480.0025".
            // Only pairs one version apart, with the same prefix on both sides, are listed. Any
            // other text, including a mixed TM-to-TP pair, falls to default and does no conversion
            // work.
            switch (sourceKey + "->" + destKey)
            {
                //Handle emergency
                case "TM9480.0008->TM9480.0005":
                // The TM and TP labels share one body here, as they do in most cases below. The
                // few pairs where the two prefixes differ are listed on their own.
                case "TP9480.0008->TP9480.0005":
                    // These checks read tier.CurrentProvider and report through tier.Messenger
                    // rather than reading sourceProvider. The || chain stops at the first check
                    // that fails, so later checks are not run and their messages are not produced.
                    if( !TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeyNotAssigned(tier.CurrentProvider, tier.Messenger, pcapps_functionKey_t.PCAPPS_FUNCTIONKEYID_EMERGENCY)
                        || !TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeyNotAssigned(tier.CurrentProvider, tier.Messenger, pcapps_functionKey_t.PCAPPS_FUNCTIONKEYID_EMERGENCYALARM) 
                        || !TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeyNotAssigned(tier.CurrentProvider, tier.Messenger, pcapps_functionKey_t.PCAPPS_FUNCTIONKEYID_MANUALPTTOFF)
                        || !TierSupport.gobjLocalTier.Menu.ValidateMenuItemNotAssigned(tier.CurrentProvider, tier.Messenger, uichwm_menuActionId_t.UICHWM_MENUACTIONID_EMERGENCY_MENU))
                    {
                        // Returning false here skips the rest of the method, including the final
                        // rebuild block, even when lastBackwardsCompatibilityCall is true.
                        return false;
                    }
                    break;
             
                #region ANALOG_ADDRESS, P25_ADDRESS, MPT_TRUNKED_ADDRESS single address book auto record button
                // Only the flag is set at this step. The records are created in the final-call
                // block, after the whole chain of steps has run.
                case "TM9480.0005->TM9480.0008":
                case "TP9480.0005->TP9480.0008":
                    //set a flag to signal that these records must be created when converting from db 3-20 					
                    _createAnalogAndP25Records = true;
                    // The flag is static, so it survives until a later call with
                    // lastBackwardsCompatibilityCall true reaches the record creation below. Only
                    // that block resets it.
                    break;
                #endregion

                #region Control head user interface
                // This downgrade maps the main user interface item onto the head user interface
                // item, moving data from sourceProvider into destProvider.
                case "TM9480.0010->TM9480.0008":
                case "TP9480.0010->TP9480.0008":
                    // The two enum arguments come from different enum types: dsdbm_items_main
                    // names the source item and dsdbm_items_head names the target item.
                    TierSupport.gobjLocalTier.ControlHead.MapItemToControlHead(sourceProvider, destProvider, dsdbm_items_main.DSDBM_USER_INTERFACE, dsdbm_items_head.DSDBM_USER_INTERFACE, false);
                    break;
                case "TM9480.0008->TM9480.0010":
                    // The casts reinterpret each enum value's integer as the other enum type so
                    // the arguments fit the parameter types of MapItemFromControlHead. The numeric
                    // item indexes passed are unchanged by the cast.
                    TierSupport.gobjLocalTier.ControlHead.MapItemFromControlHead(sourceProvider, destProvider, (dsdbm_items_head)dsdbm_items_main.DSDBM_USER_INTERFACE, (dsdbm_items_main)dsdbm_items_head.DSDBM_USER_INTERFACE, false);

                    // Only the TM upgrade removes the two scroll modifier actions from the head
                    // key settings, and it does so after the mapping above has filled
                    // destProvider.
                    TierSupport.gobjLocalTier.KeySettings.RemoveActionFromHeadKeySettings(destProvider, uicmpa_uiProgrammableActionType_t.KEY_ACTION_CONTROL_HEAD_SCROLL_UP_MODIFIER);
                    TierSupport.gobjLocalTier.KeySettings.RemoveActionFromHeadKeySettings(destProvider, uicmpa_uiProgrammableActionType_t.KEY_ACTION_CONTROL_HEAD_SCROLL_DOWN_MODIFIER);
                    break;
                // The TP upgrade runs the same mapping as the TM upgrade but leaves the head key
                // settings untouched.
                case "TP9480.0008->TP9480.0010":
                    TierSupport.gobjLocalTier.ControlHead.MapItemFromControlHead(sourceProvider, destProvider, (dsdbm_items_head)dsdbm_items_main.DSDBM_USER_INTERFACE, (dsdbm_items_main)dsdbm_items_head.DSDBM_USER_INTERFACE, false);
                    break;
                #endregion

                #region Convert the dca stuff
                // The two DCA directions are mirror calls. The downgrade converts the dropdown
                // into checkboxes, and the upgrade converts the checkboxes back into a dropdown.
                case "TM9480.0011->TM9480.0010":
                case "TP9480.0011->TP9480.0010":
                    TierSupport.gobjLocalTier.RepeaterNetwork.ConvertDCADropdownToCheckboxes(sourceProvider,destProvider);
                    break;
                case "TM9480.0010->TM9480.0011":
                case "TP9480.0010->TP9480.0011":
                    TierSupport.gobjLocalTier.RepeaterNetwork.ConvertDCACheckboxesToDropdown(sourceProvider,destProvider);
                    break;
                #endregion

                #region special keys hold times
                // Each hold-time field is converted separately, in the order emergency, duress,
                // cancel call. If one conversion returns false, the || chain stops and the later
                // fields are left unconverted in destProvider.
                case "TM9480.0012->TM9480.0011":
                case "TP9480.0012->TP9480.0011":
                    if( !TierSupport.gobjLocalTier.BackwardsCompatibility.ConvertMillisecondsToSeconds(sourceProvider, destProvider, tier.Messenger, dsdbm_items_main.DSDBM_USER_INTERFACE, "DSDBM_EMERGENCY_KEY_HOLD_TIME") 
                        || !TierSupport.gobjLocalTier.BackwardsCompatibility.ConvertMillisecondsToSeconds(sourceProvider, destProvider, tier.Messenger, dsdbm_items_main.DSDBM_USER_INTERFACE, "DSDBM_DURESS_KEY_HOLD_TIME") 
                        || !TierSupport.gobjLocalTier.BackwardsCompatibility.ConvertMillisecondsToSeconds(sourceProvider, destProvider, tier.Messenger, dsdbm_items_main.DSDBM_USER_INTERFACE, "DSDBM_CANCEL_CALL_KEY_HOLD_TIME"))
                    {
                        // destProvider may already hold converted hold times when this false is
                        // returned, because the conversions above have run.
                        return false;
                    }
                    //validate that a duress button isn't assigned, since this action is no longer supported
                    if( !TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeyNotAssigned(tier.CurrentProvider, tier.Messenger, pcapps_functionKey_t.PCAPPS_FUNCTIONKEYID_DURESSALARM))
                    {
                        // This check runs only after all three hold times have converted
                        // successfully.
                        return false;
                    }
                    //make sure the emergency addresses aren't group addresses on the emergency menu 
                    if( !TierSupport.gobjLocalTier.FleetParameters.ValidateAllEmergencyAddressesAreNotGroupAddresses(tier.CurrentProvider,tier.Messenger))
                    {
                        // Three gates must pass in order for this downgrade to finish: the
                        // hold-time conversions, the duress key check, then the emergency address
                        // check.
                        return false;
                    }
                    break;
                case "TM9480.0011->TM9480.0012":
                case "TP9480.0011->TP9480.0012":
                    // The upgrade ignores any result from the three conversions. It always goes on
                    // to the transmit timer step.
                    TierSupport.gobjLocalTier.BackwardsCompatibility.ConvertSecondsToMilliseconds(sourceProvider, destProvider, dsdbm_items_main.DSDBM_USER_INTERFACE, "DSDBM_EMERGENCY_KEY_HOLD_TIME");
                    TierSupport.gobjLocalTier.BackwardsCompatibility.ConvertSecondsToMilliseconds(sourceProvider, destProvider, dsdbm_items_main.DSDBM_USER_INTERFACE, "DSDBM_DURESS_KEY_HOLD_TIME");
                    TierSupport.gobjLocalTier.BackwardsCompatibility.ConvertSecondsToMilliseconds(sourceProvider, destProvider, dsdbm_items_main.DSDBM_USER_INTERFACE, "DSDBM_CANCEL_CALL_KEY_HOLD_TIME");
                    //update the transmit timer to accommodate the new range of duration for the duress key hold time, 
                    //if required
                    TierSupport.gobjLocalTier.TransmitTimer.IncreaseTransmitTimerIfRequired(destProvider);
                    // The transmit timer is adjusted after the hold times are in milliseconds, so
                    // IncreaseTransmitTimerIfRequired sees the converted values.
                    break;
                #endregion

                #region idle display
                case "TM9480.0013->TM9480.0012":
                case "TP9480.0013->TP9480.0012":
                    // The legacy enum conversion changes destProvider before the two checks run. A
                    // failed check therefore returns false with the display timeout already
                    // rewritten.
                    TierSupport.gobjLocalTier.MptDmrIdleDisplay.ConvertCallDisplayTimeoutToLegacyEnumValue(destProvider);
                    // The first check takes the whole tier, while the second reads sourceProvider.
                    // Both must pass for the step to succeed.
                    if( !TierSupport.gobjLocalTier.Channels.ValidateShowChannelGroupNumberNotEnabled(tier)
                        || !TierSupport.gobjLocalTier.MptDmrIdleDisplay.ValidateLegacyDisplayLastDialledCallValue(sourceProvider, tier.Messenger))
                    {
                        return false;
                    }
                    break;
                case "TM9480.0012->TM9480.0013":
                case "TP9480.0012->TP9480.0013":
                    // This upgrade needs no data change. Listing it has the same effect as
                    // default: nothing is done and true is returned.
                    break;
                #endregion

                // Three checks run in sequence, each with its own early return: the call-queue
                // key, the GPS connection timeout range, and the 1343 prefix and fleet. The first
                // failure ends the step.
                case "TM9480.0014->TM9480.0013":
                case "TP9480.0014->TP9480.0013":
                    if( !TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeyNotAssigned(tier.CurrentProvider, tier.Messenger, pcapps_functionKey_t.PCAPPS_FUNCTIONKEYID_CALLQUEUE))
                    {
                        return false;
                    }
                    if( !TierSupport.gobjLocalTier.BackwardsCompatibility.CheckFieldWithinPreviousDbRange(sourceProvider, destProvider, dsdbm_items_main.DSDBM_GPS_SETTINGS, "GpsConnectionTimeout", tier.Messenger))
                    {
                        return false;
                    }
                    if( !TierSupport.gobjLocalTier.AddressBookEntry.Validate1343PrefixAndFleetNotSet(sourceProvider, tier.Messenger))
                    {
                        return false;
                    }
                    break;
                case "TM9480.0013->TM9480.0014":
                case "TP9480.0013->TP9480.0014":
                    // The upgrade only edits destProvider and reports through the messenger. Its
                    // result does not decide the return value.
                    TierSupport.gobjLocalTier.Bluetooth.RemoveBluetoothMicAsMainPttAudioSource(destProvider, tier.Messenger);
                    break;

                // No data work is done for these pairs. Versions jump from 0015 straight to 0018,
                // so 0016 and 0017 never appear in a key here.
                case "TM9480.0015->TM9480.0014":
                case "TP9480.0015->TP9480.0014":
                case "TM9480.0014->TM9480.0015":
                case "TP9480.0014->TP9480.0015":
                case "TM9480.0018->TM9480.0015":
                case "TP9480.0018->TP9480.0015":
                case "TM9480.0015->TM9480.0018":
                case "TP9480.0015->TP9480.0018":
                case "TM9480.0019->TM9480.0018":
                case "TP9480.0019->TP9480.0018":
                case "TM9480.0018->TM9480.0019":
                case "TP9480.0018->TP9480.0019":
                    break;

                #region address book
                case "TM9480.0020->TM9480.0019":
                case "TP9480.0020->TP9480.0019":
                    // Both directions call the same conversion method, with destProvider passed
                    // before sourceProvider. The downgrade then also checks the confidence tone
                    // level in sourceProvider.
                    TierSupport.gobjLocalTier.AddressBook.ConvertAddressBookBetweenDatabaseVersions(destProvider, sourceProvider);
                    if( !TierSupport.gobjLocalTier.Tones.CheckForUnsupportedConfidenceToneLevel(sourceProvider, tier.Messenger))
                    {
                        return false;
                    }
                    break;
                case "TM9480.0019->TM9480.0020":
                case "TP9480.0019->TP9480.0020":
                    TierSupport.gobjLocalTier.AddressBook.ConvertAddressBookBetweenDatabaseVersions(destProvider, sourceProvider);
                    // The menu update runs after the address book conversion, on the same
                    // destProvider.
                    TierSupport.gobjLocalTier.Menu.UpdateMenuDb19To20(destProvider);
                    break;
                case "TM9480.0021->TM9480.0020":
                case "TP9480.0021->TP9480.0020":
                    // Argument order here is destination first, as in the address book calls
                    // above.
                    TierSupport.gobjLocalTier.AddressBook.EnsureNoTrunkedChannelsInAddressBook(destProvider, sourceProvider);
                    break;
                #endregion

                case "TM9480.0020->TM9480.0021":
                case "TP9480.0020->TP9480.0021":
                    // The upgrade prepares network records for the new item in destProvider. No
                    // check is run for this step.
                    TierSupport.gobjLocalTier.ChannelProfile.InitialiseNetworkRecordsForNewItem(destProvider, dsdbm_items_main.DSDBM_NETWORK_RECORDS);
                    break;

                case "TM9480.0022->TM9480.0021":
                case "TP9480.0022->TP9480.0021":
                    // Both checks must pass. The first looks at conventional or P25 use of the
                    // call-queue key, and the second checks the values of the call queuing enum.
                    if( !TierSupport.gobjLocalTier.KeySettings.ValidateConventionalOrP25FunctionKeyNotAssigned(tier.CurrentProvider, tier.Messenger, pcapps_functionKey_t.PCAPPS_FUNCTIONKEYID_CALLQUEUE)
                        || !TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(tier.CurrentProvider, destProvider, tier.Messenger, "DSDBM_CALL_QUEUING"))
                    {
                        return false;
                    }
                    break;
                case "TM9480.0021->TM9480.0022":
                case "TP9480.0021->TP9480.0022":
                    break;

                case "TM9480.0023->TM9480.0022":
                case "TP9480.0023->TP9480.0022":
                    // EnsureEnumValuesSupported is called in several forms in this method. This
                    // one takes only a field name, while later calls add an item enum or a
                    // resource string.
                    if( !TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, "DSDBM_CONV_QUICK_ACCESS_MENU"))
                    {
                        return false;
                    }
                    break;
                case "TM9480.0022->TM9480.0023":
                case "TP9480.0022->TP9480.0023":
                    // The menu update runs before the payload fields are set, and both write to
                    // destProvider.
                    TierSupport.gobjLocalTier.Menu.UpdateMenuDb22To23(destProvider);
                    TierSupport.gobjLocalTier.LocationServices.BackwardsCompatibilitySetPayloadFieldValues(destProvider);
                    break;

                case "TM9480.0024->TM9480.0023":
                case "TP9480.0024->TP9480.0023":
                    // The rename helpers come in To and From pairs, and each direction of a
                    // version step uses one of them.
                    TierSupport.gobjLocalTier.ChannelProfile.BackwardsCompatibilityHandleListRenamesToApco(sourceProvider, destProvider);
                    break;
                case "TM9480.0023->TM9480.0024":
                case "TP9480.0023->TP9480.0024":
                    TierSupport.gobjLocalTier.ChannelProfile.BackwardsCompatibilityHandleListRenamesFromApco(sourceProvider, destProvider);
                    break;

                #region location reporting
                case "TM9480.0025->TM9480.0024":
                // The braces give each case its own scope. That lets this downgrade and the
                // upgrade below each declare a local named manualResponseEnabled without a clash.
                case "TP9480.0025->TP9480.0024":
                {
                    // Both checks receive the ChannelProfile helper cast to
                    // XpaCore.CommonTier.ChannelProfile. They must both pass before any location
                    // data is changed.
                    if( !TierSupport.gobjLocalTier.LocationServices.BackwardsCompatibilityCheckForMultipleReportingFormats(tier.CurrentProvider, tier.Messenger, (XpaCore.CommonTier.ChannelProfile)TierSupport.gobjLocalTier.ChannelProfile)
                        || !TierSupport.gobjLocalTier.LocationServices.BackwardsCompatibilityCheckForP25NmeaOnTrunkedProfile(tier.CurrentProvider, tier.Messenger, (XpaCore.CommonTier.ChannelProfile)TierSupport.gobjLocalTier.ChannelProfile))
                    {
                        return false;
                    }
                    // The SDM AVL setting is applied before the menu state is read, and it reads
                    // from all three providers.
                    TierSupport.gobjLocalTier.LocationServices.BackwardsCompatibilitySetGartenoSdmAvl(tier.CurrentProvider, sourceProvider, destProvider, (XpaCore.CommonTier.ChannelProfile)TierSupport.gobjLocalTier.ChannelProfile);
                    // The menu state is read from the raw destination data and then passed as a
                    // bool to the downgrade, so that call does not read the menu itself.
                    bool manualResponseEnabled = TierSupport.gobjLocalTier.Menu.IsMenuItemEnabledInRaw(destProvider, uichwm_menuActionId_t.UICHWM_MENUACTIONID_SEND_LOCATION);
                    TierSupport.gobjLocalTier.LocationServices.BackwardsCompatibilityDowngradeLocationReportingForManualResponse(destProvider, manualResponseEnabled);
                    break;
                }
                case "TM9480.0024->TM9480.0025":
                case "TP9480.0024->TP9480.0025":
                {
                    // In the upgrade the raw menu state is likewise read first and passed into the
                    // location reporting upgrade.
                    bool manualResponseEnabled = TierSupport.gobjLocalTier.Menu.IsMenuItemEnabledInRaw(destProvider, uichwm_menuActionId_t.UICHWM_MENUACTIONID_SEND_LOCATION);
                    TierSupport.gobjLocalTier.LocationServices.BackwardsCompatibilityUpgradeLocationReportingForManualResponse(destProvider, manualResponseEnabled);
                    TierSupport.gobjLocalTier.ChannelProfile.BackwardsCompatibilitySetGpsReportingFormat(destProvider);
                    // The location reporting item is emptied last, after the upgrade call and the
                    // reporting format step have run on destProvider.
                    destProvider.Items[(int)dsdbm_items_main.DSDBM_LOCATION_REPORTING].EmptyItem(true);
                    break;
                }
                #endregion

                case "TM9480.0026->TM9480.0025":
                case "TP9480.0026->TP9480.0025":
                    // The downgrade renames status update fields and converts scan group
                    // thresholds, in that order, from sourceProvider into destProvider.
                    TierSupport.gobjLocalTier.ChannelProfile.BackwardsCompatibilityRenameStatusUpdateToApco(sourceProvider, destProvider);
                    TierSupport.gobjLocalTier.ScanGroups.ConvertScanGroupThresholdsBackwards(sourceProvider, destProvider);
                    break;
                case "TM9480.0025->TM9480.0026":
                case "TP9480.0025->TP9480.0026":
                    // The upgrade repairs DTMF sequences first, then renames the status update
                    // fields and converts scan group thresholds forwards.
                    TierSupport.gobjLocalTier.Dtmf.BackwardsCompatibilityRepairMissingDtmfSequences(sourceProvider, destProvider, tier.Messenger);
                    TierSupport.gobjLocalTier.ChannelProfile.BackwardsCompatibilityRenameStatusUpdateFromApco(sourceProvider, destProvider);
                    TierSupport.gobjLocalTier.ScanGroups.ConvertScanGroupThresholdsForwards(sourceProvider, destProvider);
                    break;

                case "TM9480.0027->TM9480.0026":
                case "TP9480.0027->TP9480.0026":
                    // The indicator check takes the two PTT source indicators as an array. The ||
                    // stops before the PTT source key check if the indicators cannot be converted.
                    if( !TierSupport.gobjLocalTier.Tones.CanAudibleIndicatorsBeConvertedBackwards(tier.CurrentProvider, tier.Messenger, new uicmau_audibleIndicatorIdList_t[] { uicmau_audibleIndicatorIdList_t.UICMAU_AUDIBLE_INDICATOR_PTT_SOURCE_A, uicmau_audibleIndicatorIdList_t.UICMAU_AUDIBLE_INDICATOR_PTT_SOURCE_B })
                        || !TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeyNotAssigned(tier.CurrentProvider, tier.Messenger, pcapps_functionKey_t.PCAPPS_FUNCTIONKEYID_PTTSOURCE))
                    {
                        return false;
                    }
                    // The tap configuration is removed only after both checks have passed.
                    TierSupport.gobjLocalTier.Ptt.BackwardsCompatibilityRemoveSrcTapConfig4(destProvider);
                    break;
                case "TM9480.0026->TM9480.0027":
                case "TP9480.0026->TP9480.0027":
                    // The upgrade adds the same tap configuration that the downgrade removes.
                    TierSupport.gobjLocalTier.Ptt.BackwardsCompatibilityAddSrcTapConfig4(destProvider);
                    break;

                case "TM9480.0028->TM9480.0027":
                case "TP9480.0028->TP9480.0027":
                    // The emergency check receives the key settings helper cast to
                    // XpaCore.CommonTier.FunctionKeys. The RAP baud rate check also passes the Rap
                    // resource string as an extra argument.
                    if( !TierSupport.gobjLocalTier.Emergency.BackwardsCompatibilityCheckForEmergencyDuressMode(tier.CurrentProvider, tier.Messenger, (XpaCore.CommonTier.FunctionKeys)TierSupport.gobjLocalTier.KeySettings)
                        || !TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, "DSDBM_MIC_SENSITIVITY_LEVEL")
                        || !TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, "DSDBM_RAP_SERIAL_PORT_BAUD_RATE", TerminalSupportSoftwareResources.Properties.Resources.Rap))
                    {
                        return false;
                    }
                    break;
                case "TM9480.0027->TM9480.0028":
                case "TP9480.0027->TP9480.0028":
                    break;

                case "TM9480.0029->TM9480.0028":
                case "TP9480.0029->TP9480.0028":
                    if( !TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, "DSDBM_CONV_DEFAULT_DIALLING"))
                    {
                        return false;
                    }
                    break;
                case "TM9480.0028->TM9480.0029":
                case "TP9480.0028->TP9480.0029":
                    break;

                case "TM9480.0030->TM9480.0029":
                case "TP9480.0030->TP9480.0029":
                    // The three checks read different data. The label check reads destProvider,
                    // the GPS display check reads the head item of both providers, and the lone
                    // worker check reads sourceProvider.
                    if( !TierSupport.gobjLocalTier.AlphaLabelUtil.BackwardsCompatibilityCheckForInvalidStatusAndMessageListMemberLabels(destProvider, tier.Messenger)
                        || !TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, dsdbm_items_head.DSDBM_GPS_DISPLAY, "DSDBM_GPS_DISPLAY_OPTION")
                        || !TierSupport.gobjLocalTier.LoneWorker.BackwardsCompatibilityCheckForConvP25LoneWorkerType(sourceProvider, tier.Messenger))
                    {
                        return false;
                    }
                    break;
                case "TM9480.0029->TM9480.0030":
                case "TP9480.0029->TP9480.0030":
                    break;

                case "TM9480.0031->TM9480.0030":
                case "TP9480.0031->TP9480.0030":
                    // The downgrade only checks the distance and speed records in sourceProvider.
                    // It changes no data.
                    if( !TierSupport.gobjLocalTier.LocationServices.BackwardsCompatibilityCheckDistanceSpeedRecords(sourceProvider, tier.Messenger))
                    {
                        return false;
                    }
                    break;
                case "TM9480.0030->TM9480.0031":
                case "TP9480.0030->TP9480.0031":
                    // The upgrade updates the squelch detect type in destProvider. No check is run
                    // for this step.
                    TierSupport.gobjLocalTier.ChannelProfile.BackwardsCompatibilityUpgradeSquelchDetectType(destProvider);
                    break;

                #region report trigger profiles
                case "TM9480.0032->TM9480.0031":
                case "TP9480.0032->TP9480.0031":
                    // The trigger profiles are checked before anything is written. Only when the
                    // check passes does the downgrade rewrite destProvider and rename the network
                    // fields.
                    if( !TierSupport.gobjLocalTier.LocationServices.BackwardsCompatibilityCheckReportTriggerProfiles(sourceProvider, tier.Messenger))
                    {
                        return false;
                    }
                    TierSupport.gobjLocalTier.LocationServices.BackwardsCompatibilityDowngradeFromReportTriggerProfiles(destProvider, sourceProvider);
                    TierSupport.gobjLocalTier.ChannelProfile.BackwardsCompatibilityRenameNetworkFieldsToApco(sourceProvider, destProvider);
                    break;
                case "TM9480.0031->TM9480.0032":
                case "TP9480.0031->TP9480.0032":
                    // Invalid status IDs are removed from destProvider before the move to report
                    // trigger profiles and before the network field renames.
                    TierSupport.gobjLocalTier.StatusLists.BackwardsCompatibilityRemoveInvalidStatusIds(destProvider, tier.Messenger);
                    TierSupport.gobjLocalTier.LocationServices.BackwardsCompatibilityUpgradeToReportTriggerProfiles(sourceProvider, destProvider);
                    TierSupport.gobjLocalTier.ChannelProfile.BackwardsCompatibilityRenameNetworkFieldsFromApco(sourceProvider, destProvider);
                    break;
                #endregion

                case "TM9480.0033->TM9480.0032":
                case "TP9480.0033->TP9480.0032":
                    break;
                case "TM9480.0032->TM9480.0033":
                case "TP9480.0032->TP9480.0033":
                    // The upgrade updates the adjustable PA setting in destProvider, and the
                    // downgrade needs no work.
                    TierSupport.gobjLocalTier.PASpeaker.BackwardsCompatibilityUpgradeAdjustablePA(destProvider);
                    break;

                // Only the TM downgrade runs the emergency alarm key check. The TP downgrade of
                // the same step is grouped with the pass-through pairs below.
                case "TM9480.0034->TM9480.0033":
                    if( !TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeyNotAssigned(tier.CurrentProvider, tier.Messenger, pcapps_functionKey_t.PCAPPS_FUNCTIONKEYID_EMERGENCYALARM))
                    {
                        return false;
                    }
                    break;
                case "TP9480.0034->TP9480.0033":
                case "TM9480.0033->TM9480.0034":
                case "TP9480.0033->TP9480.0034":
                    break;

                #region Control Channel Lists
                case "TM9480.0035->TM9480.0034":
                case "TP9480.0035->TP9480.0034":
                    // The downgrade can refuse through the return value of the list conversion
                    // itself, unlike the upgrade, whose result is not checked.
                    if( !TierSupport.gobjLocalTier.ControlChannelLists.ConvertControlChannelListsToProfileLists(sourceProvider, destProvider, tier.Messenger))
                    {
                        return false;
                    }
                    break;
                case "TM9480.0034->TM9480.0035":
                case "TP9480.0034->TP9480.0035":
                    TierSupport.gobjLocalTier.ControlChannelLists.ConvertProfileListsToControlChannelLists(sourceProvider, destProvider);
                    break;
                #endregion

                #region Late entry fast unmute
                case "TM9480.0036->TM9480.0035":
                case "TP9480.0036->TP9480.0035":
                    // The late entry fast unmute helpers form a Backwards and Forwards pair, one
                    // for each direction.
                    TierSupport.gobjLocalTier.Encryption.LateEntryFastUnmuteBackwards(sourceProvider, destProvider);
                    break;
                case "TM9480.0035->TM9480.0036":
                case "TP9480.0035->TP9480.0036":
                    TierSupport.gobjLocalTier.Encryption.LateEntryFastUnmuteForwards(sourceProvider, destProvider);
                    break;
                #endregion

                case "TM9480.0037->TM9480.0036":
                case "TP9480.0037->TP9480.0036":
                    // Only the repeat alert indicator is passed to the check, as a one-element
                    // array.
                    if( !TierSupport.gobjLocalTier.Tones.CanAudibleIndicatorsBeConvertedBackwards(tier.CurrentProvider, tier.Messenger, new uicmau_audibleIndicatorIdList_t[] { uicmau_audibleIndicatorIdList_t.UICMAU_AUDIBLE_INDICATOR_REPEAT_ALERT }))
                    {
                        return false;
                    }
                    break;
                // The TM upgrade runs one more step than the TP upgrade: the update of the data
                // acquisition input state codes.
                case "TM9480.0036->TM9480.0037":
                    TierSupport.gobjLocalTier.Otap.BackwardsCompatibilitySetProfileIds(destProvider);
                    TierSupport.gobjLocalTier.Emergency.CheckRepeatInterval(destProvider);
                    TierSupport.gobjLocalTier.DataAcquisition.BackwardsCompatibilityUpdateInputStateCodes(destProvider);
                    break;
                case "TP9480.0036->TP9480.0037":
                    TierSupport.gobjLocalTier.Otap.BackwardsCompatibilitySetProfileIds(destProvider);
                    TierSupport.gobjLocalTier.Emergency.CheckRepeatInterval(destProvider);
                    break;

                // These pairs are listed with no work, so each returns true after the version
                // stamp.
                case "TM9480.0038->TM9480.0037":
                case "TP9480.0038->TP9480.0037":
                case "TM9480.0037->TM9480.0038":
                case "TP9480.0037->TP9480.0038":
                    break;

                case "TM9480.0039->TM9480.0038":
                case "TP9480.0039->TP9480.0038":
                    // The second argument is passed as true to the trunked member check. A failed
                    // check ends the step.
                    if( !TierSupport.gobjLocalTier.ScanGroups.ValidateAtLeastOneTrunkedMember(tier, true))
                    {
                        return false;
                    }
                    break;

                // Versions 0039 and 0040 convert both ways with no work here.
                case "TM9480.0038->TM9480.0039":
                case "TP9480.0038->TP9480.0039":
                case "TM9480.0040->TM9480.0039":
                case "TP9480.0040->TP9480.0039":
                case "TM9480.0039->TM9480.0040":
                case "TP9480.0039->TP9480.0040":
                    break;

                // Version 0041 is never used in a key, so this step goes straight between 0040 and
                // 0042. All four checks must pass, in the order listed.
                case "TM9480.0042->TM9480.0040":
                case "TP9480.0042->TP9480.0040":
                    if( !TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, "DSDBM_NETWORK_GPS_REPORTING_FORMAT")
                        || !TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeyNotAssigned(tier.CurrentProvider, tier.Messenger, pcapps_functionKey_t.PCAPPS_FUNCTIONKEYID_ROLE_SELECT)
                        || !TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, dsdbm_items_head.DSDBM_GPS_DISPLAY, "DSDBM_GPS_DISPLAY_OPTION")
                        || !TierSupport.gobjLocalTier.Roles.ValidateMaxAddressBookRolesAllowed(sourceProvider, destProvider, tier.Messenger))
                    {
                        return false;
                    }
                    break;
                case "TM9480.0040->TM9480.0042":
                case "TP9480.0040->TP9480.0042":
                    break;

                // The downgrade checks the values of the trunked four-digit dialling enum, and a
                // failure ends the step.
                case "TM9480.0043->TM9480.0042":
                case "TP9480.0043->TP9480.0042":
                    if( !TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, "DSDBM_TRUNKED_ANN_FOUR_DIGIT_DIALLING"))
                    {
                        return false;
                    }
                    break;
                case "TM9480.0042->TM9480.0043":
                case "TP9480.0042->TP9480.0043":
                    // The upgrade enables repeating of P25 data in destProvider.
                    TierSupport.gobjLocalTier.RepeaterNetwork.BackwardsCompatibilityEnableRepeatP25Data(destProvider);
                    break;

                #region reporting format
                case "TM9480.0044->TM9480.0043":
                case "TP9480.0044->TP9480.0043":
                    // The indicator check and the GPS display check run one after the other, each
                    // with its own early return. The reporting format is copied only when both
                    // have passed.
                    if( !TierSupport.gobjLocalTier.Tones.CanAudibleIndicatorsBeConvertedBackwards(tier.CurrentProvider, tier.Messenger, new uicmau_audibleIndicatorIdList_t[] { uicmau_audibleIndicatorIdList_t.UICMAU_AUDIBLE_INDICATOR_LOCATION_REPORT }))
                    {
                        return false;
                    }
                    if( !TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, dsdbm_items_head.DSDBM_GPS_DISPLAY, "DSDBM_GPS_DISPLAY_OPTION"))
                    {
                        return false;
                    }
                    TierSupport.gobjLocalTier.ChannelProfile.BackwardsCompatibilityCopyReportingFormatToApco(sourceProvider, destProvider);
                    break;
                // Both upgrades copy the reporting format and update the menu. Only the TP upgrade
                // also resets the transmission tagging data acquisition fields, and it does so
                // between those two steps.
                case "TM9480.0043->TM9480.0044":
                    TierSupport.gobjLocalTier.ChannelProfile.BackwardsCompatibilityCopyReportingFormatFromApco(sourceProvider, destProvider);
                    TierSupport.gobjLocalTier.Menu.UpdateMenuDb43To44(destProvider);
                    break;
                case "TP9480.0043->TP9480.0044":
                    TierSupport.gobjLocalTier.ChannelProfile.BackwardsCompatibilityCopyReportingFormatFromApco(sourceProvider, destProvider);
                    TierSupport.gobjLocalTier.TransmissionTagging.ResetDataAcquisitionFields(destProvider);
                    TierSupport.gobjLocalTier.Menu.UpdateMenuDb43To44(destProvider);
                    break;
                #endregion

                // These steps need no work. The only data change between 0044 and 0046 is the
                // upgrade from 0045 to 0046.
                case "TM9480.0045->TM9480.0044":
                case "TP9480.0045->TP9480.0044":
                case "TM9480.0044->TM9480.0045":
                case "TP9480.0044->TP9480.0045":
                case "TM9480.0046->TM9480.0045":
                case "TP9480.0046->TP9480.0045":
                    break;
                case "TM9480.0045->TM9480.0046":
                case "TP9480.0045->TP9480.0046":
                    // Group affiliation is disabled in destProvider on the upgrade to 0046.
                    TierSupport.gobjLocalTier.FleetParameters.BackwardsCompatibilityDisableGroupAffiliation(destProvider);
                    break;

                #region TCP/IP ports
                // Versions 0047 and 0048 never appear, so this step goes straight between 0046 and
                // 0049.
                case "TM9480.0049->TM9480.0046":
                case "TP9480.0049->TP9480.0046":
                    // This form of the enum check names the APCO site settings item in
                    // dsdbm_items_main together with the field.
                    if( !TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, dsdbm_items_main.DSDBM_APCO_SITE_SETTINGS, "DSDBM_APCO_SITE_PREFERENCES")
                        || !TierSupport.gobjLocalTier.SerialPortSettings.ValidateBackwardsCompatibilityForTcpIpPorts(sourceProvider, tier.Messenger))
                    {
                        return false;
                    }
                    break;
                case "TM9480.0046->TM9480.0049":
                case "TP9480.0046->TP9480.0049":
                    // Four independent updates to destProvider run in order. Only
                    // MigrateToTcpIpPorts also reads sourceProvider and reports through the
                    // messenger.
                    TierSupport.gobjLocalTier.Otap.BackwardsCompatibilityUpdateEntityIds(destProvider);
                    TierSupport.gobjLocalTier.SerialPortSettings.MigrateToTcpIpPorts(sourceProvider, destProvider, tier.Messenger);
                    TierSupport.gobjLocalTier.VoiceAnnunciation.BackwardsCompatibilityUpgradePersistFlags(destProvider);
                    TierSupport.gobjLocalTier.PASpeaker.FixSpeakerLabelOnBackwardsCompatibility(destProvider);
                    break;
                #endregion

                #region clock format
                case "TM9480.0050->TM9480.0049":
                case "TP9480.0050->TP9480.0049":
                    // The hunt list size is checked first, and the clock format is copied only if
                    // the check passes.
                    if( !TierSupport.gobjLocalTier.HuntingParameters.BackwardsCompatibilityCheckHuntListSize(sourceProvider, tier.Messenger))
                    {
                        return false;
                    }
                    TierSupport.gobjLocalTier.Clock.CopyFromTimeFormatToClockFormat(sourceProvider, destProvider);
                    break;
                case "TM9480.0049->TM9480.0050":
                case "TP9480.0049->TP9480.0050":
                    // The upgrade copies in the opposite direction to the downgrade, from the
                    // clock format to the time format.
                    TierSupport.gobjLocalTier.Clock.CopyFromClockFormatToTimeFormat(sourceProvider, destProvider);
                    break;
                #endregion

                case "TM9480.0051->TM9480.0050":
                case "TP9480.0051->TP9480.0050":
                    // The key configuration check receives the whole tier and is the only gate for
                    // this downgrade.
                    if( !TierSupport.gobjLocalTier.KeySettings.BackwardsCompatibilityValidateKeyConfiguration(tier))
                    {
                        return false;
                    }
                    break;
                case "TM9480.0050->TM9480.0051":
                case "TP9480.0050->TP9480.0051":
                    // The upgrade makes sure the RAP link type in destProvider is valid.
                    TierSupport.gobjLocalTier.SerialPortSettings.BackwardsCompatibilityEnsureRapLinkTypeValid(destProvider);
                    break;

                case "TM9480.0052->TM9480.0051":
                case "TP9480.0052->TP9480.0051":
                    // The downgrade checks the values of the global standards compliance enum, and
                    // a failure ends the step.
                    if( !TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, "DSDBM_GLOBAL_STANDARDS_COMPLIANCE"))
                    {
                        return false;
                    }
                    break;
                case "TM9480.0051->TM9480.0052":
                case "TP9480.0051->TP9480.0052":
                    break;

                case "TM9480.0053->TM9480.0052":
                case "TP9480.0053->TP9480.0052":
                    // The hidden field check takes two field names within the MPT Prime settings
                    // item. Both it and the quick access menu enum check must pass.
                    if( !TierSupport.gobjLocalTier.BackwardsCompatibility.CheckHiddenFieldWithinPreviousDbRange(sourceProvider, destProvider, dsdbm_items_main.DSDBM_MPT_PRIME_SETTINGS, "DSDBM_MPT_PRIME_EMERGENCY_IDENT", "DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT", tier.Messenger)
                        || !TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, tier.Messenger, "DSDBM_MPT_QUICK_ACCESS_MENU"))
                    {
                        return false;
                    }
                    break;
                case "TM9480.0052->TM9480.0053":
                case "TP9480.0052->TP9480.0053":
                    break;

                // Any pair not listed above, including mixed TM and TP keys or keys more than one
                // version apart, does nothing here. The call still returns true after the version
                // stamp.
                default:
                    break;
            }
            
            //Regenerate menus, custom strings and display indicators once the last conversion step is done
            if(lastBackwardsCompatibilityCall == true)
            {
                // This block runs only on a call that is marked last and has not already returned
                // false. The menu is rebuilt before the title strings and custom titles are
                // derived from it.
                TierSupport.gobjLocalTier.Menu.RebuildMenu(destProvider);
                TierSupport.gobjLocalTier.CustomStringUtil.RebuildMenuTitleStringsItem(destProvider);
                TierSupport.gobjLocalTier.Menu.CopyAllCustomMenuTitles(destProvider);
                TierSupport.gobjLocalTier.CustomStringUtil.RebuildInfoStringItem(destProvider);
                TierSupport.gobjLocalTier.CustomStringUtil.RebuildLSKStringItem(destProvider);
                // Display indicators are regenerated from both providers as the last rebuild step.
                Tiers.T8200.modCommonBackwardsCompatiblity.RegenDisplayIndicators(sourceProvider, destProvider); 

                if (_createAnalogAndP25Records == true)
                {
                    // The records are created through tier.CurrentProvider with the
                    // AddressBookEntry helper. The flag is then cleared, so a later conversion
                    // chain does not create them again.
                    TierSupport.gobjLocalTier.AddressBook.BackwardsCompatibilityCreateP25AndAnalogRecords(tier.CurrentProvider,TierSupport.gobjLocalTier.AddressBookEntry);
                    _createAnalogAndP25Records = false;
                }
            }
            // Passed checks, pass-through pairs and unmatched pairs all end here with true. False
            // is returned only by a failed check in a listed case.
            return true;
        }
    }
}
