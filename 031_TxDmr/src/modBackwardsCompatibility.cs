/*
 * Converts a radio configuration database between adjacent builds, in either direction, by running
 * the adjustments tied to one source-to-destination step. BackwardsCompatibility first writes the
 * destination build number into the destination partitions. It then picks a step by joining the
 * two keys with "->" and either edits the destination provider, checks the source or current
 * configuration and refuses the step, or does nothing. After the step it rebuilds the menu, and
 * only on the call flagged as the last one does it regenerate string tables and display
 * indicators. The private helpers resize tone parameter lists and rebuild their remap tables, and
 * collapse ANI lists to one default list; they are reached only from specific steps.
 */
using System;
using Microsoft.VisualBasic;
using T8200;
using TerminalSupportSoftwareResources.Properties;
using XpaCore;
using XpaCore.CommonTier.MptDmrTrunking;

namespace TxDmr
{
	/// <summary>
	/// Static holder for the per-step conversion code; it declares no fields, so all state flows
	/// through the provider arguments, objTier and the global TierSupport.gobjLocalTier object.
	/// </summary>
	internal static class modBackwardsCompatibility
	{

        /// <summary>
        /// Runs the adjustments for one step and returns whether the transfer may go ahead. Keys
        /// take the form "&lt;prefix&gt;.NNNN", and a step is matched only when sourceKey and
        /// destKey name one listed pair. An early "return false" skips the menu rebuild and the
        /// string regeneration at the end. Cases that set the flag to false and then break still
        /// reach that tail. blnLastBackwardsCompatibilityCall gates the string and indicator
        /// regeneration, so a caller running several steps in a row should set it only on the final
        /// step.
        /// </summary>
        public static bool BackwardsCompatibility(
            Types.Itier objTier, 
            string sourceKey, 
            Types.Iprovider sourceProvider, 
            string destKey, 
            Types.Iprovider destProvider, 
            bool blnLastBackwardsCompatibilityCall)
        {
            // Starts true, and only cases that assign it or return change the result, so any key
            // pair not listed yields true with no step-specific edits.
            bool blnTransferComplete = true;
 
            // Scratch reference used only by the first upgrade case, to hold the source delete
            // priority field.
            Types.IdbField objField;

            // Construct the build number from the destKey passed in
            // ... strip off the work up to and including the first . (There are two)
            // ... leaving 0115, then clean this up just to be sure
            int intBuildNumber = Convert.ToInt32(Strings.Mid(destKey, Strings.InStr(1, destKey, ".", CompareMethod.Binary) + 1));
            // Takes the text before the first '.' of the source key; only the 0037 to 0036 step
            // reads it, to test portability from the product text. A key with no '.' makes IndexOf
            // return -1, and Substring then throws ArgumentOutOfRangeException.
            string versionedProduct = sourceKey.Substring(0, sourceKey.IndexOf('.'));
            string strMessageBody;

			// Stamps record 1 of each partition's general setup item with the destination build
			// number. This runs before the switch, so the stamp is already written even when a
			// later check refuses the step.
			foreach (Types.IdbPartition dbp in destProvider.colPartitions)
			{
				// The partition with this exact name is the only one skipped; all others get the
				// version write.
				if (dbp.Name != "DSDBM_RADIO_ASSEMBLY")
				{
					dbp.Items[(int)dsdbm_items_main.dsdbm_GENERAL_SETUP].Fields["Databaseversion"].set_ValueLong(1, intBuildNumber);
				}
			}

            //**********************************************************************************
            // All backwards compatibility calls should be entered in StartBackwardsCompatibility
            // along with relevant comments. The following section should only contain calls which
            // are relevant to all builds
            //**********************************************************************************
            switch (sourceKey + "->" + destKey)
            {
                // The two product prefixes share every case, so each step is listed twice with one
                // body. This upgrade fills both new nuisance delete priority fields from the old
                // single delete priority field, resizes the tone parameter lists to 16 entries,
                // and strips public address functions from key settings and programmable IO.
                case "TM9300.0000->TM9300.0023":
                case "TP9300.0000->TP9300.0023":
                    //US18153
                    //The DeletePriority datafield has been added to the Channels database.
                    //This needs to be populated with the same values as received in the nuisance delete priority element.
                    objField = sourceProvider.Items[(int)dsdbm_items_main.dsdbm_CHANNELS].Fields["DeletePriorityChannels"];
                    // Records are 1-based, and the loop bound comes from the source field's record
                    // count, so the destination channel item is written for exactly as many
                    // records as the source holds.
                    for (int i = 1; i <= objField.RecordCount; i++)
                    {
                        // The same source value goes into both nuisance priority fields, so the
                        // two start equal after upgrade.
                        destProvider.Items[(int)dsdbm_items_main.dsdbm_CHANNELS].Fields["NuisanceDeletePriorityChannels"].set_ValueLong(i, objField.get_ValueLong(i));
                        destProvider.Items[(int)dsdbm_items_main.dsdbm_CHANNELS].Fields["NuisanceDeletePriority2Channels"].set_ValueLong(i, objField.get_ValueLong(i));
                    }

                    // Sixteen is the list length used from this build on; the reverse step below
                    // shrinks the lists back to 4.
                    CorrectT99ElementCounts(destProvider, 16);

                    // These two calls act on objTier.CurrentProvider, not on destProvider.
                    modCommonBackwardsCompatiblity.RemovePublicAddressFromKeySettings(objTier.CurrentProvider);
                    modCommonBackwardsCompatiblity.RemovePublicAddressFromProgIO(objTier.CurrentProvider);
                    break;

                // Reverse of the step above: copies the nuisance priority back into the old single
                // field, narrows dual priority scan, shrinks tone lists to 4, and refuses the step
                // if the backlight level function key is set.
                case "TM9300.0023->TM9300.0000":
                case "TP9300.0023->TP9300.0000":
                    //US18153
                    //The DeletePriority datafield has been added to the Channels database.
                    //Previous firmware should always use the nuisance delete priority element.
                    //Write back the list contents so it gets used after downgrade.
                    for (int i = 1; i <= sourceProvider.Items[(int)dsdbm_items_main.dsdbm_CHANNELS].RecordCount; i++)
                    {
                        // Reads NuisanceDeletePriorityChannels, not the second nuisance field, so
                        // only the first nuisance priority survives the downgrade.
                        destProvider.Items[(int)dsdbm_items_main.dsdbm_CHANNELS].Fields["DeletePriorityChannels"].set_ValueLong(i, sourceProvider.Items[(int)dsdbm_items_main.dsdbm_CHANNELS].Fields["NuisanceDeletePriorityChannels"].get_ValueLong(i));

                        // Any dual priority scan value above 0 is written as 1; for a source value
                        // of 0 nothing is written, so the destination keeps whatever value it
                        // already had.
                        if (sourceProvider.Items[(int)dsdbm_items_main.dsdbm_CHANNELS].Fields["DualPriorityScan"].get_ValueLong(i) > 0)
                        {
                            destProvider.Items[(int)dsdbm_items_main.dsdbm_CHANNELS].Fields["DualPriorityScan"].set_ValueLong(i, 1);
                        }
                    }

                    // Trims each T99 list to 4 entries and rebuilds the remap tables to match.
                    CorrectT99ElementCounts(destProvider, 4);

                    //US26021 - need a validation point, as backlighting level scroll key remains enabled on downgrade, but has no functionality
                    if (TierSupport.gobjLocalTier.KeySettings.IsFunctionSet(objTier, (int)XpaCore.pcapps_mptFunctionKey_t.PCAPPS_MPT_FK_BACKLIGHT_LEVEL))
                    {
                        // The conversion edits above are already applied to destProvider before
                        // this check refuses the step.
                        strMessageBody = Resources.BacklightingLevelFunctionKeyNotSupported;
						objTier.Messenger.MsgBox(strMessageBody, MsgBoxStyle.Exclamation);
						// Returning here skips the menu rebuild and the final regeneration block.
						return false;
                    }
                    break;

                case "TM9300.0029->TM9300.0031":
                case "TP9300.0029->TP9300.0031":
                    //US21781
                    //All syncronise globallist items in our newly added
                    //databse items to ensure their pointer counts match
                    //their main counts
                    TierSupport.gobjLocalTier.AlphaLabelUtil.SyncroniseGlobalListPointerCount(destProvider);
                    break;

                case "TM9300.0031->TM9300.0029":
                case "TP9300.0031->TP9300.0029":
                    //US21016
                    //Validate that the Bluetooth audio source is
                    //not in use. If it is we prevent the user
                    //from downgrading because the setting that
                    //normally tracks whether this is the case
                    //is not present in the older build
                    blnTransferComplete = modCommonBackwardsCompatiblity.CheckForBluetoothAudioSource(objTier);
                    break;

                case "TM9300.0032->TM9300.0031":
                case "TP9300.0032->TP9300.0031":
                    // Declared inside the case; C# scopes them to the whole switch block, so no
                    // other case can reuse these names.
                    int foundRecord = 0;
                    int fleetId = 0;

                    //US26053
                    //Prevent the transfer if any MPT fleet uses
                    //the four byte fleet id dialling scheme
                    foundRecord = destProvider.Items[(int)dsdbm_items_main.dsdbm_MPT_FLEET_SUBSET_SCAN].Fields["DSDBM_MPT_DIALLING_SCHEME"].FindLong((int)SchemaValues.Mpt1343FourByteFleetId);
                    if (foundRecord != -1)
                    {
                        // The matched record number is used to read the fleet id from
                        // objTier.CurrentProvider, and 1 is added before display; a stored value
                        // of 4 is shown as fleet 5.
                        fleetId = objTier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbm_MPT_FLEET_SUBSET_SCAN].Fields["DSDBM_MPT_FLEET_ID_NETWORK_ID"].get_ValueLong(foundRecord) + 1;
                        strMessageBody = Resources.MPTFleetDiallingSchemeBackwardsCompatibilityValidation;
                        // The fleet number and a newline are passed as extra arguments to MsgBox
                        // alongside the resource text.
                        objTier.Messenger.MsgBox(strMessageBody, MsgBoxStyle.Exclamation, fleetId.ToString(), System.Environment.NewLine);
                        // The fleet check runs first, so when it fails the zone key check below is
                        // never reached and only one message is shown.
                        return false;
                    }

                    //US27130
                    // Zone B/C keys must be cleared before
                    // downgrading, as the older build does not handle
                    // being in that state very well.
                    if (TierSupport.gobjLocalTier.KeySettings.IsFunctionSet(objTier, (int)XpaCore.pcapps_mptFunctionKey_t.PCAPPS_MPT_FK_INCREMENT_ZONE) ||
                        TierSupport.gobjLocalTier.KeySettings.IsFunctionSet(objTier, (int)XpaCore.pcapps_mptFunctionKey_t.PCAPPS_MPT_FK_DECREMENT_ZONE))
                    {
                        // Either the increment or the decrement zone function being set is enough
                        // to refuse the step.
                        strMessageBody = Resources.IncrementDecrementZoneBCValidationMessage;

                        objTier.Messenger.MsgBox(strMessageBody, MsgBoxStyle.Exclamation);
                        return false;
                    }
                    break;

                case "TM9300.0032->TM9300.0033":
                case "TP9300.0032->TP9300.0033":

                    // Moves the dynamic regroup setting from source to destination; no validation,
                    // so the upgrade always proceeds.
                    TierSupport.gobjLocalTier.FleetIdentity.MigrateDynamicRegroupValue(sourceProvider, destProvider);
                    break;

                case "TM9300.0033->TM9300.0032":
                case "TP9300.0033->TP9300.0032":

                    // Each of the three key groups below refuses the step on its own, and they are
                    // checked in order, so the user sees only the first message that applies. The
                    // first group covers the homegroup toggle, the scanning toggle and the disable
                    // scanning function.
                    if (TierSupport.gobjLocalTier.KeySettings.IsFunctionSet(objTier, (int)XpaCore.pcapps_mptFunctionKey_t.PCAPPS_MPT_FK_HOMEGROUP_TOGGLE) ||
                        TierSupport.gobjLocalTier.KeySettings.IsFunctionSet(objTier, (int)XpaCore.pcapps_mptFunctionKey_t.PCAPPS_MPT_FK_SCANNING_TOGGLE) ||
                        TierSupport.gobjLocalTier.KeySettings.IsFunctionSet(objTier, (int)SchemaValues.DisableScanning))
                    {
                        strMessageBody = Resources.ScanningToggleHomegroupBCValidationMessage;
						objTier.Messenger.MsgBox(strMessageBody, MsgBoxStyle.Exclamation);
						return false;
                    }
                    // Second group: any of four trunked zone or scan actions assigned to a scroll
                    // key refuses the step.
                    if (TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToScrollKey(objTier, XpaCore.uichwm_mptQuickAccessMenu_t.TrunkedZoneGoToPrev) ||
                        TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToScrollKey(objTier, XpaCore.uichwm_mptQuickAccessMenu_t.TrunkedZoneGoToNext) ||
                        TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToScrollKey(objTier, XpaCore.uichwm_mptQuickAccessMenu_t.TrunkedScanSetToggle) ||
                        TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToScrollKey(objTier, XpaCore.uichwm_mptQuickAccessMenu_t.TrunkedScanningToggle))
                    {
                        strMessageBody = Resources.WorkgroupZoneScrollKeyBCValidationMessage;
						objTier.Messenger.MsgBox(strMessageBody, MsgBoxStyle.Exclamation);
						return false;
                    }

                    // Third group: a homegroup action on a trunked left soft key refuses the step.
                    if (TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToTrunkedLSK(objTier, uichwm_mptLskAccessMenu_t.HomeGroup))
                    {
                        strMessageBody = Resources.ZoneLSKeyBCValidationMessage;
						objTier.Messenger.MsgBox(strMessageBody, MsgBoxStyle.Exclamation);
						return false;
                    }

                    // Checks three go-to actions under the set workgroup set menu item of the
                    // trunked menu structure, at the level given by the literal 2.
                    if (TierSupport.gobjLocalTier.MenuEdit.IsMenuActionEnabled(objTier.CurrentProvider,
                            dsdbm_items_head.DSDBM_MENU_STRUCTURE_TRUNKED, 2, uichwm_menuActionId_t.SetWorkgroupSet,
                            uichwm_menuActionId_t.GoToZone) 
                        ||
                        TierSupport.gobjLocalTier.MenuEdit.IsMenuActionEnabled(objTier.CurrentProvider,
                            dsdbm_items_head.DSDBM_MENU_STRUCTURE_TRUNKED, 2, uichwm_menuActionId_t.SetWorkgroupSet,
                            uichwm_menuActionId_t.GoToAlphaLabel) 
                        ||
                        TierSupport.gobjLocalTier.MenuEdit.IsMenuActionEnabled(objTier.CurrentProvider,
                            dsdbm_items_head.DSDBM_MENU_STRUCTURE_TRUNKED, 2, uichwm_menuActionId_t.SetWorkgroupSet,
                            uichwm_menuActionId_t.GoToAlphaLabelOrZone))
                        
                    {
                        // Unlike the checks above, this message is informational and the case does
                        // not return, so the downgrade continues with the result still true.
                        strMessageBody = Resources.SetWorkgroupSetZoneGoToHomegroupMenuBCValidationMessage;
						objTier.Messenger.MsgBox(strMessageBody, MsgBoxStyle.Information);
                    }
                    break;

                //US25519 - do not allow going back if user has a GPS port setup that isn't supported by the version their going back to
                case "TM9300.0033->TM9300.0034":
                case "TP9300.0033->TP9300.0034":

                    // Passes the messenger so the port fix can report what it changed; the result
                    // is not read, so this step always proceeds.
                    TierSupport.gobjLocalTier.SerialPortSettings.FixInvalidGpsPortAssignment(objTier.Messenger, sourceProvider, destProvider);

                    break;

                case "TM9300.0036->TM9300.0037":
                case "TP9300.0036->TP9300.0037":
                    //US26223, US26127, US26103, US26102
                    //Need to set DSDBM_MPT_DIAGNOSTICS_TTO to 1 if was enabled in previous version
                    //Setting was stored in existing spare bit, which is now being reused
                    if (CommonGlobals.IsPortable(destProvider))
                    {
                        modCommonBackwardsCompatiblity.Copy16WaySelectorFieldsOldToNew(sourceProvider, destProvider);
                        // Adds the selector record only after the 16-way selector fields have been
                        // copied into the destination.
                        TierSupport.gobjLocalTier.TrunkedSelectors.BackWardsCompatibilityAddRecord(destProvider);
                    }

                    // Record 1 of the old spare bit 6 field in the source becomes the new TTO
                    // flag, for both portable and non-portable databases.
                    destProvider.get_Field("DSDBM_MPT_DIAGNOSTICS_TTO").set_ValueLong(1, sourceProvider.get_Field("DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_6").get_ValueLong(1));
                    break;

                case "TM9300.0037->TM9300.0036":
                case "TP9300.0037->TP9300.0036":

                    //US26223
                    //restore previous audio sources
                    if (CommonGlobals.IsPortableTier(versionedProduct))
                    {
                        // For portable products the selector fields are copied back before the
                        // Bluetooth audio source is removed; other products remove the internal
                        // options audio source instead.
                        modCommonBackwardsCompatiblity.Copy16WaySelectorFieldsNewToOld(sourceProvider, destProvider);
                        TierSupport.gobjLocalTier.Ptt.BackwardsCompatibilityRemoveBluetoothAudioSource(objTier, sourceProvider, destProvider);
                    }                    
                    else
                    {
                        TierSupport.gobjLocalTier.Ptt.BackwardsCompatibilityRemoveInternalOptionsAudioSource(objTier, sourceProvider, destProvider);
                    }

                    // Mirror of the upgrade: the TTO flag goes back into spare bit 6 so the older
                    // build can still read it.
                    destProvider.get_Field("DSDBM_MPT_DIAGNOSTICS_SPARE_BIT_6").set_ValueLong(1, sourceProvider.get_Field("DSDBM_MPT_DIAGNOSTICS_TTO").get_ValueLong(1));
                    break;

                case "TM9300.0037->TM9300.0038":
                case "TP9300.0037->TP9300.0038":
                    // Drops a default empty matrix assignment from the destination; the result is
                    // set to true again, which it already was.
                    TierSupport.gobjLocalTier.Matrix.RemoveDefaultEmptyAssignment(destProvider);
                    blnTransferComplete = true;
                    break;

                //Workgroup/Zone changes
                case "TM9300.0039->TM9300.0038":
                case "TP9300.0039->TP9300.0038":

                    // remove default workgroup "del" record - restore old list boundries
                    TierSupport.gobjLocalTier.DmrWorkgroups.BackwardsCompatibilityRemoveZerothRecord(destProvider);
                    TierSupport.gobjLocalTier.DmrZones.BackwardsCompatibilityRemoveZerothRecord(destProvider);
                    TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.BackwardsCompatibilityRemoveZoneSubscriptions(sourceProvider, destProvider);

                    blnTransferComplete = true;
                    break;

                case "TM9300.0038->TM9300.0039":
                case "TP9300.0038->TP9300.0039":
                    // add default "del" workgroup record - extend old lists
                    TierSupport.gobjLocalTier.DmrZones.BackwardsCompatibilityAddZerothRecord(destProvider);
                    TierSupport.gobjLocalTier.DmrWorkgroups.BackwardsCompatibilityAddZerothRecord(destProvider);

                    blnTransferComplete = true;
                    break;

                case "TM9300.0040->TM9300.0039":
                case "TP9300.0040->TP9300.0039":
                    // The step is refused when talkgroups and individuals in the destination are
                    // not compatible with the older build.
                    if (!TierSupport.gobjLocalTier.FleetIdentity.AreTalkGroupsAndIndividualsBackwardsCompatible(destProvider))
                    {
                        objTier.Messenger.MsgBox(Resources.WorkGroupsAssignmentsUsing1434DiallingSchemeNotSupportedByOldDB, MsgBoxStyle.Exclamation);
                        // This case sets false and breaks rather than returning, so the menu
                        // rebuild and final regeneration still run on the refused transfer.
                        blnTransferComplete = false;
                        break;
                    }

                    blnTransferComplete = true;
                    break;

                case "TM9300.0051->TM9300.0040":
                case "TP9300.0051->TP9300.0040":
                    // The field renaming is undone before either check runs, so destProvider is
                    // already changed if a check then refuses the step.
                    modCommonBackwardsCompatiblity.ReverseBirdieKillerFieldRenaming(sourceProvider, destProvider);
                    blnTransferComplete = TierSupport.gobjLocalTier.ProgrammableIO.CheckForUserStatusAction(sourceProvider, objTier.Messenger);
                    if (blnTransferComplete)
                    {
                        // The selector scan list check runs only when the user status action check
                        // passed, so at most one of the two reports a problem.
                        blnTransferComplete = TierSupport.gobjLocalTier.TrunkedSelectors.Do16WaySelectorScanListBackwardsCompatabilityCheck(sourceProvider, objTier.Messenger);
                    }
                    break;

                case "TM9300.0040->TM9300.0051":
                case "TP9300.0040->TP9300.0051":
                    // PTT call fields are enabled and birdie killer fields renamed before
                    // duplicate hunting parameter entries are removed from the destination.
                    TierSupport.gobjLocalTier.TrunkedUserInterface.EnablePttCallFieldsOnBackwardsCompatibility(destProvider);
                    modCommonBackwardsCompatiblity.AccommodateBirdieKillerFieldRenaming(sourceProvider, destProvider);
                    TierSupport.gobjLocalTier.HuntingParameters.RemoveDuplicateEntries(destProvider);
                    blnTransferComplete = true;
                    break;

                case "TM9300.0052->TM9300.0051":
                case "TP9300.0052->TP9300.0051":
                    // Collapses the ANI lists before the network check; the check result alone
                    // decides the step, and the collapsed lists stay in destProvider either way.
                    ReplaceMultipleAniListsWithSingleDefaultList(destProvider);
                    blnTransferComplete = TierSupport.gobjLocalTier.TrunkedNetworks.BackwardsCompatibilityCheckForNetworks(sourceProvider, objTier.Messenger);
                    break;

                case "TM9300.0051->TM9300.0052":
                case "TP9300.0051->TP9300.0052":
                    // A conversion run only on the destination; the step always proceeds.
                    TierSupport.gobjLocalTier.LoneWorker.BackwardsCompatibilityDb51ToDB52(destProvider);
                    blnTransferComplete = true;
                    break;

                case "TM9300.0053->TM9300.0052":
                case "TP9300.0053->TP9300.0052":
                    // This downgrade adds the fourth source tap configuration, and the matching
                    // upgrade below removes it.
                    TierSupport.gobjLocalTier.Ptt.BackwardsCompatabilityAddSrcTapConfig4(destProvider);
                    blnTransferComplete = true;
                    break;

                case "TM9300.0052->TM9300.0053":
                case "TP9300.0052->TP9300.0053":
                    // Both repair calls run before truncation, so subscriptions pointing at the
                    // wrong network or with no group assignments are cleaned up first.
                    TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.BackwardsCompatibilityRepairSubscriptionsWithZoneOrWorkgroupInTheWrongNetwork(destProvider, objTier.Messenger);
                    TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.BackwardsCompatibilityRemoveSubscribedZoneSubscriptionsThatHaveNoGroupAssignments(destProvider, objTier.Messenger);
                    TierSupport.gobjLocalTier.ProgrammableIO.RemoveSendChannelPresetCall(destProvider);
                    // Truncation decides the step result, and the source tap configuration is
                    // removed only when truncation succeeds.
                    blnTransferComplete = TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.TruncateZoneSubscriptions(destProvider);
                    if (blnTransferComplete)
                    {
                        TierSupport.gobjLocalTier.Ptt.BackwardsCompatabilityRemoveSrcTapConfig4(destProvider);
                    }
                    break;

                case "TM9300.0054->TM9300.0053":
                case "TP9300.0054->TP9300.0053":
                    // Uses objTier as well as both providers; the step always proceeds.
                    TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.BackwardsCompatibilityCorrectForZoneSubscriptions(objTier, sourceProvider, destProvider);
                    blnTransferComplete = true;
                    break;

                case "TM9300.0053->TM9300.0054":
                case "TP9300.0053->TP9300.0054":
                    // Startup selectors are disabled before the workgroup user interface
                    // correction; the selector correction after it runs only for portable
                    // destinations.
                    TierSupport.gobjLocalTier.Startup.DisableSelectorsAsStartupWhenTrunked(destProvider);
                    TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.BackwardsCompatibilityCorrectForWorkgroupUi(objTier, sourceProvider, destProvider);
                    if (CommonGlobals.IsPortable(destProvider))
                    {
                        TierSupport.gobjLocalTier.TrunkedSelectors.BackwardsCompatibilityCorrectForWorkgroupUI(sourceProvider, destProvider);
                    }
                    blnTransferComplete = true;
                    break;

                case "TM9300.0054->TM9300.0055":
                case "TP9300.0054->TP9300.0055":
                    // The idle display call receives objTier rather than a provider, and the
                    // last-call restriction is then applied to the destination.
                    TierSupport.gobjLocalTier.TrunkedUserInterface.BackwardsCompatibilityForMptIdleDisplay(objTier);
                    TierSupport.gobjLocalTier.TrunkedUserInterface.EnforcePTTLastCallRestrictions(destProvider);
                    blnTransferComplete = true;
                    break;

                case "TM9300.0056->TM9300.0057":
                case "TP9300.0056->TP9300.0057":
                    // The global TrunkedNetworks object is cast to MptDmrTrunkedNetworks; if it
                    // held another type, the cast would throw an InvalidCastException.
                    TierSupport.gobjLocalTier.DataParams.TruncatePresetSdmsInRaw(destProvider, objTier.Messenger, (MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks);
                    // ANI lists are rebuilt after the preset SDM truncation.
                    TierSupport.gobjLocalTier.MDC1200.RebuildAniListsOnBackwardsCompatability(destProvider);
                    blnTransferComplete = true;
                    break;

                case "TM9300.0057->TM9300.0059":
                case "TP9300.0057->TP9300.0059":
                    // Removes non-group assignments in hidden workgroups and may report through
                    // the messenger; the step always proceeds.
                    TierSupport.gobjLocalTier.Matrix.RemoveNonGroupAssignmentsInHiddenWorkgroups(destProvider, objTier.Messenger);
                    blnTransferComplete = true;
                    break;

                case "TM9300.0059->TM9300.0061":
                case "TP9300.0059->TP9300.0061":
                    // Fills empty channel profile labels before moving the serial number into the
                    // radio assembly data.
                    TierSupport.gobjLocalTier.Networks.PopulateEmptyChannelProfileLabels(destProvider);
                    TierSupport.gobjLocalTier.RadioSpecifications.MigrateSerialNumberToRadioAssembly(sourceProvider, destProvider);
                    blnTransferComplete = true;
                    break;

                //changes to rename workgroup to talkgroup with no database enum change
                case "TM9300.0073->TM9300.0062":
                case "TP9300.0073->TP9300.0062":
                    // Downgrade across the rename: the user interface rename and the radio unit id
                    // field rename are both reversed.
                    TierSupport.gobjLocalTier.TrunkedUserInterface.WorkgroupToTalkgroupRenameCompatability(destProvider);
                    TierSupport.gobjLocalTier.RadioUnitId.BackwardsCompatibilityDownFromVersion73RenameField(sourceProvider, destProvider);
                    blnTransferComplete = true;
                    break;

                //changes to rename talkgroup to workgroup with no database enum change
                case "TM9300.0062->TM9300.0073":
                case "TP9300.0062->TP9300.0073":
                    // Upgrade across the rename; mirror of the two calls in the downgrade above.
                    TierSupport.gobjLocalTier.TrunkedUserInterface.TalkgroupToWorkgroupRenameCompatability(destProvider);
                    TierSupport.gobjLocalTier.RadioUnitId.BackwardsCompatibilityUpToVersion73RenameField(sourceProvider, destProvider);
                    blnTransferComplete = true;
                    break;

                case "TM9300.0073->TM9300.0074":
                case "TP9300.0073->TP9300.0074":
    
                    // Creates network-keyed records for the DMR network identity item; the final
                    // false differs from the crypto network item set up in a later step, which
                    // passes true.
                    TierSupport.gobjLocalTier.TrunkedNetworks.InitialiseNetworkRecordsForNewItem(destProvider,
                        dsdbm_items_main.dsdbm_DMR_NETWORK_IDENTITY, "DSDBM_DMR_NETWORK_IDENTITY_NETWORK_ID", false);

                    // Invalid startup zone settings are reset after the new network records exist.
                    TierSupport.gobjLocalTier.DmrWorkgroups.ResetInvalidStartupZoneSettings(destProvider, objTier.Messenger);

                    blnTransferComplete = true;
                    break;

                case "TM9300.0075->TM9300.0074":
                case "TP9300.0075->TP9300.0074":
                    // The field rename is reversed first; removal of conventional group
                    // assignments then decides whether the step proceeds.
                    TierSupport.gobjLocalTier.SerialPortSettings.BackwardsCompatibilityDownFromVersion75RenameField(sourceProvider, destProvider);
                    blnTransferComplete = TierSupport.gobjLocalTier.Matrix.RemoveConventionalGroupAssignments(destProvider, objTier.Messenger); 
                    break;

                case "TM9300.0074->TM9300.0075":
                case "TP9300.0074->TP9300.0075":
                    // The programmable IO item is emptied before the THSD actions are reset, so
                    // the reset works on an empty item.
                    destProvider.Items[(int)dsdbm_items_main.dsdbm_PROGRAMMABLE_IO].EmptyItem(false);
                    TierSupport.gobjLocalTier.ProgrammableIO.ResetThsdActions(destProvider, objTier.Messenger);
                    // The serial port rename and the selector fix run after the programmable IO
                    // reset.
                    TierSupport.gobjLocalTier.SerialPortSettings.BackwardsCompatibilityUpToVersion75RenameField(sourceProvider, destProvider);
                    TierSupport.gobjLocalTier.TrunkedSelectors.BackwardsCompatibilityUpToVersion75FixInvalidSelector(destProvider);
                    blnTransferComplete = true;
                    break;

                // Diag TTO check
                case "TM9300.0077->TM9300.0076":
                case "TP9300.0077->TP9300.0076":

                    // The check reads objTier.CurrentProvider and reports through the messenger
                    // itself; on failure the method returns before the menu rebuild.
                    if (!TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeyNotAssigned(objTier.CurrentProvider, objTier.Messenger, (pcapps_functionKey_t)SchemaValues.DiagnosticsTtoToggle))
                    {
                        return false;
                    }

                    blnTransferComplete = true;
                    break;

                // DMR-6282
                case "TM9300.0088->TM9300.0087":
                case "TP9300.0088->TP9300.0087":

                    // The boolean gives the direction of the menu id swap: false when downgrading
                    // here, true in the upgrade step below.
                    TierSupport.gobjLocalTier.MenuEdit.SwapMptDiagnosticsMenuIds(destProvider, false);

                    blnTransferComplete = true;
                    break;

                case "TM9300.0087->TM9300.0088":
                case "TP9300.0087->TP9300.0088":

                    TierSupport.gobjLocalTier.MenuEdit.SwapMptDiagnosticsMenuIds(destProvider, true);

                    blnTransferComplete = true;
                    break;

                // US49425
                case "TM9300.0089->TM9300.0088":
                case "TP9300.0089->TP9300.0088":

                    // The second range check runs only when the first passes, because "||" stops
                    // at the first failed check, so one message at most is shown before returning.
                    if (!TierSupport.gobjLocalTier.BackwardsCompatibility.CheckFieldWithinPreviousDbRange(
                        sourceProvider, destProvider, dsdbm_items_main.dsdbm_NETWORK_IDENTITY, "TxDurationTimer", objTier.Messenger) ||
                        !TierSupport.gobjLocalTier.BackwardsCompatibility.CheckFieldWithinPreviousDbRange(
                            sourceProvider, destProvider, dsdbm_items_main.dsdbm_MPT_TIMERS, "DSDBM_MPT_TT", objTier.Messenger))
                    {
                        return false;
                    }

                    blnTransferComplete = true;

                    break;

                // DMR-6795
                // US55325
                case "TM9300.0096->TM9300.0095":
                case "TP9300.0096->TP9300.0095":

                    // Validates emergency addresses on the current provider and returns before the
                    // tail when any is a group address.
                    if (!TierSupport.gobjLocalTier.FleetParameters.ValidateAllEmergencyAddressesAreNotGroupAddresses(objTier.CurrentProvider, objTier.Messenger))
                    {
                        return false;
                    }

                    blnTransferComplete = true;
                    break;

                // US53688
                case "TM9300.0095->TM9300.0096":
                case "TP9300.0095->TP9300.0096":

                    // The upgrade raises transmit timers only where needed, per the called method;
                    // no check, so the step proceeds.
                    TierSupport.gobjLocalTier.TransmitTimer.IncreaseTransmitTimerIfRequired(destProvider);
                    blnTransferComplete = true;
                    break;

                // US53687
                case "TM9300.0097->TM9300.0096":
                case "TP9300.0097->TP9300.0096":

                    // The call display timeout is converted first, then both validations run; "&&"
                    // skips the second when the first fails.
                    TierSupport.gobjLocalTier.MptDmrIdleDisplay.ConvertCallDisplayTimeoutToLegacyEnumValue(destProvider);
                    blnTransferComplete = (TierSupport.gobjLocalTier.ConventionalChannels.ValidateShowChannelGroupNumberNotEnabled(objTier) &&
                        TierSupport.gobjLocalTier.MptDmrIdleDisplay.ValidateLegacyDisplayLastDialledCallValue(sourceProvider, objTier.Messenger));
                    break;

                // US54916
                case "TM9300.0098->TM9300.0097":
                case "TP9300.0098->TP9300.0097":

                    // One range check on the GPS connection timeout; failure returns before the
                    // menu rebuild.
                    if (!TierSupport.gobjLocalTier.BackwardsCompatibility.CheckFieldWithinPreviousDbRange(
                            sourceProvider, destProvider, dsdbm_items_main.dsdbm_GPS_LOCATION_REPORT, "GpsConnectionTimeout", objTier.Messenger))
                    {
                        return false;
                    }

                    blnTransferComplete = true;
                    break;

                // US54944
                case "TM9300.0097->TM9300.0098":
                case "TP9300.0097->TP9300.0098":

                    // Removes the Bluetooth microphone as main PTT audio source and may report
                    // through the messenger; the step always proceeds.
                    TierSupport.gobjLocalTier.Bluetooth.RemoveBluetoothMicAsMainPttAudioSource(destProvider, objTier.Messenger);

                    blnTransferComplete = true;
                    break;

                // US51582
                case "TM9300.0104->TM9300.0103":
                case "TP9300.0104->TP9300.0103":

                    // The literal 128 is handed to the status message count check; the confidence
                    // tone check runs only if that first check passes.
                    blnTransferComplete = (TierSupport.gobjLocalTier.MptStatusMessages.ValidateNetworksStatusMessageCount(destProvider, objTier.Messenger, 128) &&
                        TierSupport.gobjLocalTier.Tones.CheckForUnsupportedConfidenceToneLevel(sourceProvider, objTier.Messenger));
                    break;

                // US56935
                case "TM9300.0103->TM9300.0104":
                case "TP9300.0103->TP9300.0104":

                    // Same initialisation as the earlier network identity step, here for DMR call
                    // options, again with false.
                    TierSupport.gobjLocalTier.TrunkedNetworks.InitialiseNetworkRecordsForNewItem(destProvider, dsdbm_items_main.dsdbm_DMR_CALL_OPTIONS, "DSDBM_DMR_CALL_OPTIONS_NETWORK_ID", false);

                    blnTransferComplete = true;
                    break;

                case "TM9300.0105->TM9300.0104":
                case "TP9300.0105->TP9300.0104":

                    // The emergency validation result is the step result, and a false result still
                    // falls through to the tail.
                    blnTransferComplete = TierSupport.gobjLocalTier.Emergency.BackwardsCompatibilityValidateSendToCurrentWorkgroupNotEnabled(sourceProvider, objTier.Messenger);
                    break;

                // US58586
                case "TM9300.0106->TM9300.0105":
                case "TP9300.0106->TP9300.0105":

                    // The step is refused while the source still holds DMR profiles, but the tail
                    // still runs.
                    blnTransferComplete = TierSupport.gobjLocalTier.DmrConventionalProfiles.BackwardsCompatibilityEnsureNoDmrProfiles(sourceProvider, objTier.Messenger);
                    break;

                case "TM9300.0107->TM9300.0106":
                case "TP9300.0107->TP9300.0106":

                    // Downgrade zeroes signalling ids in the destination profiles; the step always
                    // proceeds.
                    TierSupport.gobjLocalTier.DmrConventionalProfiles.BackwardsCompatibilitySetSignallingIdsToZero(destProvider);
                    blnTransferComplete = true;
                    break;

                case "TM9300.0106->TM9300.0107":
                case "TP9300.0106->TP9300.0107":

                    // Upgrade creates a DMR profile in the destination; a later upgrade step adds
                    // a default talkgroup.
                    TierSupport.gobjLocalTier.DmrConventionalProfiles.BackwardsCompatibilityCreateDmrProfile(destProvider);
                    blnTransferComplete = true;
                    break;

                case "TM9300.0107->TM9300.0108":
                case "TP9300.0107->TP9300.0108":

                    TierSupport.gobjLocalTier.DmrConventionalProfiles.BackwardsCompatibilityCreateDefaultTalkgroup(destProvider);
                    blnTransferComplete = true;
                    break;

                case "TM9300.0111->TM9300.0110":
                case "TP9300.0111->TP9300.0110":

                    // Refuses the downgrade if the tag emergency function is assigned; otherwise
                    // removes the fourth source tap configuration before proceeding.
                    if (!TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeyNotAssigned(objTier.CurrentProvider, objTier.Messenger, (pcapps_functionKey_t)SchemaValues.InitiateConventionalTagEmergency))
                    {
                        return false;
                    }

                    TierSupport.gobjLocalTier.Ptt.BackwardsCompatabilityRemoveSrcTapConfig4(destProvider);

                    blnTransferComplete = true;
                    break;

                case "TM9300.0110->TM9300.0111":
                case "TP9300.0110->TP9300.0111":

                    // Mirror of the downgrade above: the upgrade adds the fourth source tap
                    // configuration back.
                    TierSupport.gobjLocalTier.Ptt.BackwardsCompatabilityAddSrcTapConfig4(destProvider);
                    blnTransferComplete = true;
                    break;

                // DMR - 7649 / US46102
                case "TM9300.0112->TM9300.0111":
                case "TP9300.0112->TP9300.0111":

                    // Both enum checks must pass; the baud rate check gets Resources.Rap as an
                    // extra argument, and it is skipped when the first check fails.
                    if (!TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, objTier.Messenger, "DSDBM_MIC_SENSITIVITY_LEVEL") ||
                           !TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, objTier.Messenger, "DSDBM_RAP_SERIAL_PORT_BAUD_RATE", Resources.Rap))
                    {
                        return false;
                    }

                    blnTransferComplete = true;
                    break;

                // DMR-8150 
                case "TM9300.0113->TM9300.0112":
                case "TP9300.0113->TP9300.0112":

                    // A single enum check on the TX inhibit field; failure returns before the
                    // tail.
                    if (!TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(sourceProvider, destProvider, objTier.Messenger, "TxInhibit_t9k"))
                    {
                        return false;
                    }

                    blnTransferComplete = true;
                    break;

                case "TM9300.0112->TM9300.0113":
                case "TP9300.0112->TP9300.0113":

                    // The conventional profiles object is passed in so TX inhibit values can be
                    // checked against it before the profile forwards conversion runs.
                    TierSupport.gobjLocalTier.DmrConventionalChannels.ResetAllTxInhibitIfInvalid(destProvider, TierSupport.gobjLocalTier.DmrConventionalProfiles);
                    TierSupport.gobjLocalTier.DmrConventionalProfiles.Database112to113ForwardsCompatibility(destProvider);

                    blnTransferComplete = true;
                    break;

                // DMR-8226/8228 TMR-8040
                case "TM9300.0114->TM9300.0113":
                case "TP9300.0114->TP9300.0113":

                    // Checks labels of status and message list members in the destination; any
                    // failure returns before the menu rebuild.
                    if (!TierSupport.gobjLocalTier.AlphaLabelUtil.BackwardsCompatibilityCheckForInvalidStatusAndMessageListMemberLabels(
                        destProvider, objTier.Messenger))
                    {
                        return false;
                    }
                    blnTransferComplete = true;

                    break;

                // TMR-8027
                // DMR-8251
                // DMR-8256
                case "TM9300.0116->TM9300.0115":
                case "TP9300.0116->TP9300.0115":

                    // The trigger profile check runs first, and the talkgroup id range check runs
                    // only if it passes.
                    if (!TierSupport.gobjLocalTier.Gps.BackwardsCompatibilityCheckReportTriggerProfiles(sourceProvider, objTier.Messenger) ||
                        !TierSupport.gobjLocalTier.BackwardsCompatibility.CheckFieldWithinPreviousDbRange(
                            sourceProvider, destProvider, dsdbm_items_main.dsdbm_GPS_REPORT_TRIGGER_PROFILES, "DSDBM_TALKGROUP_ID", objTier.Messenger))
                    {
                        return false;
                    }

                    // Downgrade call takes destProvider first and sourceProvider second, the
                    // opposite order to the upgrade call below.
                    TierSupport.gobjLocalTier.Gps.BackwardsCompatibilityDowngradeFromReportTriggerProfiles(destProvider, sourceProvider);
                    TierSupport.gobjLocalTier.MenuEdit.BackwardsCompatiblityDb115To114(destProvider);
                    blnTransferComplete = true;
                    break;

                case "TM9300.0115->TM9300.0116":
                case "TP9300.0115->TP9300.0116":

                    // Report trigger profiles are built before the menu conversion, and scan
                    // labels are reset last, possibly with a message.
                    TierSupport.gobjLocalTier.Gps.BackwardsCompatibilityUpgradeToReportTriggerProfiles(sourceProvider, destProvider);
                    TierSupport.gobjLocalTier.MenuEdit.BackwardsCompatiblityDb114To115(destProvider);
                    TierSupport.gobjLocalTier.ScanLabels.BackwardsCompatibilityResetScanLabelsIfInvalid(destProvider, objTier.Messenger);
                    blnTransferComplete = true;
                    break;

                // DMR-8261
                case "TM9300.0117->TM9300.0116":
                case "TP9300.0117->TP9300.0116":
                    // Refuses the downgrade when the silent conventional tag function is assigned
                    // to a key.
                    if (!TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeyNotAssigned(objTier.CurrentProvider, objTier.Messenger, (pcapps_functionKey_t)SchemaValues.SendConventionalTagSilent))
                    {
                        return false;
                    }

                    blnTransferComplete = true;
                    break;

                // US49504
                case "TM9300.0118->TM9300.0117":
                case "TP9300.0118->TP9300.0117":

                    // Same pattern for the immediate status report trigger function.
                    if (!TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeyNotAssigned(objTier.CurrentProvider, objTier.Messenger, (pcapps_functionKey_t)SchemaValues.ImmediateStatusReportTrigger))
                    {
                        return false;
                    }
                    blnTransferComplete = true;
                    break;

                // US50389
                case "TM9300.0117->TM9300.0118":
                case "TP9300.0117->TP9300.0118":
                    // Initialises crypto network records; this is the one call in the switch that
                    // passes true as the final argument.
                    TierSupport.gobjLocalTier.TrunkedNetworks.InitialiseNetworkRecordsForNewItem(
                        destProvider, dsdbm_items_main.dsdbm_DMR_CRYPTO_NETWORK_IDENTITY, "DSDBM_DMR_CRYPTO_NETWORK_ID", true);
                    blnTransferComplete = true;
                    break;

                // DMR-8703
                case "TM9300.0119->TM9300.0118":
                case "TP9300.0119->TP9300.0118":
                    // The menu is rebuilt here and again right after the switch, since this case
                    // breaks normally.
                    TierSupport.gobjLocalTier.MenuEdit.RebuildMenu(destProvider);
                    blnTransferComplete = true;
                    break;

                //No changes required for these builds
                case "TM9300.0038->TM9300.0037":
                case "TP9300.0038->TP9300.0037":
                case "TM9300.0039->TM9300.0040":
                case "TP9300.0039->TP9300.0040":
                case "TM9300.0055->TM9300.0054":
                case "TP9300.0055->TP9300.0054":
                case "TM9300.0056->TM9300.0055":
                case "TP9300.0056->TP9300.0055":
                case "TM9300.0055->TM9300.0056":
                case "TP9300.0055->TP9300.0056":
                case "TM9300.0057->TM9300.0056":
                case "TP9300.0057->TP9300.0056":
                case "TM9300.0059->TM9300.0057":
                case "TP9300.0059->TP9300.0057":
                case "TM9300.0061->TM9300.0059":
                case "TP9300.0061->TP9300.0059":
                case "TM9300.0062->TM9300.0061":
                case "TP9300.0062->TP9300.0061":
                case "TM9300.0061->TM9300.0062":
                case "TP9300.0061->TP9300.0062":
                case "TM9300.0074->TM9300.0073":
                case "TP9300.0074->TP9300.0073":
                case "TM9300.0076->TM9300.0075":
                case "TP9300.0076->TP9300.0075":
                case "TM9300.0075->TM9300.0076":
                case "TP9300.0075->TP9300.0076":
                case "TM9300.0076->TM9300.0077":
                case "TP9300.0076->TP9300.0077":
                case "TM9300.0085->TM9300.0077":
                case "TP9300.0085->TP9300.0077":
                case "TM9300.0077->TM9300.0085":
                case "TP9300.0077->TP9300.0085":
                case "TM9300.0086->TM9300.0085":
                case "TP9300.0086->TP9300.0085":
                case "TM9300.0085->TM9300.0086":
                case "TP9300.0085->TP9300.0086":
                case "TM9300.0087->TM9300.0086":
                case "TP9300.0087->TP9300.0086":
                case "TM9300.0086->TM9300.0087":
                case "TP9300.0086->TP9300.0087":
                case "TM9300.0088->TM9300.0089":
                case "TP9300.0088->TP9300.0089":
                case "TM9300.0090->TM9300.0089":
                case "TP9300.0090->TP9300.0089":
                case "TM9300.0089->TM9300.0090":
                case "TP9300.0089->TP9300.0090":
                case "TM9300.0091->TM9300.0090":
                case "TP9300.0091->TP9300.0090":
                case "TM9300.0090->TM9300.0091":
                case "TP9300.0090->TP9300.0091":
                case "TM9300.0092->TM9300.0091":
                case "TP9300.0092->TP9300.0091":
                case "TM9300.0091->TM9300.0092":
                case "TP9300.0091->TP9300.0092":
                case "TM9300.0093->TM9300.0092":
                case "TP9300.0093->TP9300.0092":
                case "TM9300.0092->TM9300.0093":
                case "TP9300.0092->TP9300.0093":
                case "TM9300.0094->TM9300.0093":
                case "TP9300.0094->TP9300.0093":
                case "TM9300.0093->TM9300.0094":
                case "TP9300.0093->TP9300.0094":
                case "TM9300.0095->TM9300.0094":
                case "TP9300.0095->TP9300.0094":
                case "TM9300.0094->TM9300.0095":
                case "TP9300.0094->TP9300.0095":
                case "TM9300.0096->TM9300.0097":
                case "TP9300.0096->TP9300.0097":
                case "TM9300.0099->TM9300.0098":
                case "TP9300.0099->TP9300.0098":
                case "TM9300.0098->TM9300.0099":
                case "TP9300.0098->TP9300.0099":
                case "TM9300.0102->TM9300.0099":
                case "TP9300.0102->TP9300.0099":
                case "TM9300.0099->TM9300.0102":
                case "TP9300.0099->TP9300.0102":
                case "TM9300.0103->TM9300.0102":
                case "TP9300.0103->TP9300.0102":
                case "TM9300.0102->TM9300.0103":
                case "TP9300.0102->TP9300.0103":
                case "TM9300.0104->TM9300.0105":
                case "TP9300.0104->TP9300.0105":
                case "TM9300.0105->TM9300.0106":
                case "TP9300.0105->TP9300.0106":
                case "TM9300.0108->TM9300.0107":
                case "TP9300.0108->TP9300.0107":
                case "TM9300.0109->TM9300.0108":
                case "TP9300.0109->TP9300.0108":
                case "TM9300.0108->TM9300.0109":
                case "TP9300.0108->TP9300.0109":
                case "TM9300.0110->TM9300.0109":
                case "TP9300.0110->TP9300.0109":
                case "TM9300.0109->TM9300.0110":
                case "TP9300.0109->TP9300.0110":
                case "TM9300.0111->TM9300.0112":
                case "TP9300.0111->TP9300.0112":
                case "TM9300.0113->TM9300.0114":
                case "TP9300.0113->TP9300.0114":
                case "TM9300.0115->TM9300.0114":
                case "TP9300.0115->TP9300.0114":
                case "TM9300.0114->TM9300.0115":
                case "TP9300.0114->TP9300.0115":
                case "TM9300.0116->TM9300.0117":
                case "TP9300.0116->TP9300.0117":
                case "TM9300.0118->TM9300.0119":
                case "TP9300.0118->TP9300.0119":
                case "TM9300.0120->TM9300.0119":
                case "TP9300.0120->TP9300.0119":
                case "TM9300.0119->TM9300.0120":
                case "TP9300.0119->TP9300.0120":
                    blnTransferComplete = true;
                    break;

                default:
                    // Any unlisted pair, including non-adjacent steps and other prefixes, is
                    // accepted unchanged.
                    blnTransferComplete = true;
                    break;
            }
            //**********************************************************************************
            // End of generic backwards compatibility calls
            //**********************************************************************************

            //Rebuild screen on installation
            TierSupport.gobjLocalTier.MenuEdit.RebuildMenu(destProvider);

            // Runs only on the call flagged as last, and only when the switch did not return
            // early.
            if (blnLastBackwardsCompatibilityCall)
            {
                //After the last scan database has been made compatible, the string tables need to be
                //regenerated. Also do the same to render the ERI GUI compatible.
                if (intBuildNumber >= 57)
                {
                    //US27883
                    //Dynamic strings need to be rebuild, because the techline has changed
                    //from XXXX.X2 to XXXX.S1, therefore obsolete strings referencing XXXX.X2
                    //remain after upgrade... ie they don't get cleaned up because they are
                    //generated by bolt.
                    TierSupport.gobjLocalTier.CustomStringUtil.RebuildInfoStringItem(destProvider);
                    // Builds of 57 and above rebuild the three custom string items through the
                    // string utility, while earlier builds regenerate the same three tables
                    // through the common helper below.
                    TierSupport.gobjLocalTier.CustomStringUtil.RebuildLSKStringItem(destProvider);
                    TierSupport.gobjLocalTier.CustomStringUtil.RebuildMenuTitleStringsItem(destProvider);
                }
                else
                {
                    // No backwards compatibility calls above 57, so it is required here.
                    modCommonBackwardsCompatiblity.RegenStringTables(destProvider,
                        new int[] {
                    (int)dsdbm_items_main.dsdbm_CUSTOM_LSK_STRING,
                    (int)dsdbm_items_main.dsdbm_INFO_STRING,
                    (int)dsdbm_items_main.dsdbm_MENU_TITLE_STRINGS
                });
                }

                // Display indicators are regenerated from source into destination in both
                // branches, after the string tables.
                modCommonBackwardsCompatiblity.RegenDisplayIndicators(sourceProvider, destProvider); 
            }

            // Reached only by cases that break, so the returned value is whatever the matched case
            // left in the flag.
            return blnTransferComplete;
        }

        /// <summary>
        /// For each record of the CAI transparent tone parameters item, resizes the three T99 list
        /// fields to newCount and then rebuilds the remap table from the frequency list. The remap
        /// is built last so it reads the frequency list after its length has been corrected. With
        /// zero records the loop does nothing.
        /// </summary>
        private static void CorrectT99ElementCounts(Types.Iprovider provider, int newCount)
		{
            // Each field's DefaultValueNumList supplies the padding values when a list is grown.
            Types.IdbItem objItem = provider.Items[(int)dsdbm_items_main.dsdbm_CAI_TRANSPARENT_TONE_PARAMS];
            for (int ri = 1; ri <= objItem.RecordCount; ri++)
            {
                // correct T99TableFreq
                CorrectFieldCount(objItem.Fields["T99TableFreq"].get_ValueNumList(ri), newCount, (ComVectorLib1.VLong) objItem.Fields["T99TableFreq"].DefaultValueNumList);

                // correct T99ToneSetLowerBound
                CorrectFieldCount(objItem.Fields["T99ToneSetLowerBound"].get_ValueNumList(ri), newCount, (ComVectorLib1.VLong) objItem.Fields["T99ToneSetLowerBound"].DefaultValueNumList);

                // correct T99ToneSetUpperBound
                CorrectFieldCount(objItem.Fields["T99ToneSetUpperBound"].get_ValueNumList(ri), newCount, (ComVectorLib1.VLong) objItem.Fields["T99ToneSetUpperBound"].DefaultValueNumList);

                // create map of Ts from Rs
                GenerateRemapTable(objItem.Fields["T99TableFreq"].get_ValueNumList(ri), objItem.Fields["T99ToneSetRemapTable"].get_ValueNumList(ri));
            }
        }

        /// <summary>
        /// Pads or trims a vector to exactly expectedVectorCount. When padding, each new slot is
        /// filled from the default vector at the current count; so growing from 4 to 6 appends
        /// defaultValue[4] and then defaultValue[5].
        /// </summary>
        private static void CorrectFieldCount(ComVectorLib1.VLong fieldToCorrect, int expectedVectorCount, ComVectorLib1.VLong defaultValue)
        {
            // expand if required
            while (fieldToCorrect.Count < expectedVectorCount)
            {
                // The new slot is taken from the default vector at the index the slot will occupy,
                // so entries line up with their defaults by position.
                fieldToCorrect.Add(defaultValue[fieldToCorrect.Count]);
            }

            // shrink if required
            while (fieldToCorrect.Count > expectedVectorCount)
            {
                // Removes the last element each time; shrinking 16 entries to 4 removes indices 15
                // down to 4, keeping the first four.
                fieldToCorrect.Remove(fieldToCorrect.Count - 1);
            }

            // reset capacity
            fieldToCorrect.Capacity = expectedVectorCount;
        }

        /// <summary>
        /// Builds a table of 1-based positions in t99TableFreq ordered by ascending frequency. For
        /// [300, 100, 300], 100 gives position 2, and the two 300 entries then add positions 1 and
        /// 3 in match order, so the result holds 2 followed by 1 and 3. Duplicates each get their
        /// own position because a position is added only once.
        /// </summary>
        private static void GenerateRemapTable(ComVectorLib1.VLong t99TableFreq, ComVectorLib1.VLong t99ToneSetRemapTable)
        {
            // sort a copy of the table because duplicates are allowed and we only want to find the first instance of any given value in this table
            ComVectorLib1.VLong objSortedTableCopy = new ComVectorLib1.VLong();
            // Marking the copy sorted before CopyTo is what puts the values in ascending order for
            // the loop below.
            objSortedTableCopy.Sorted = true;

            // Only the copy is sorted; t99TableFreq keeps its order, because the positions come
            // from it.
            t99TableFreq.CopyTo(objSortedTableCopy);

            // The remap table is cleared and sized to the entry count, so it never holds stale
            // positions, and an empty frequency table leaves it empty.
            t99ToneSetRemapTable.Empty();
            t99ToneSetRemapTable.Capacity = objSortedTableCopy.Count;

            // generate map of Ts from Rs
            for (int objSortedErii = 0; objSortedErii <= objSortedTableCopy.Count - 1; objSortedErii++)
            {
                // FindMatches fills this array with every index of the current value in the
                // unsorted table.
                int[] objMatches = null;
                if (t99TableFreq.FindMatches(objSortedTableCopy[objSortedErii], out objMatches))
                {
                    for (int an = 0; an <= objMatches.Length - 1; an++)
                    {
                        // Matches are 0-based indices, and the stored position is one higher.
                        int moi = objMatches[an] + 1;
                        // A repeated value is visited once per occurrence in the sorted copy;
                        // skipping positions already present gives each occurrence a different
                        // position.
                        if (!t99ToneSetRemapTable.Contains(moi))
                        {
                            t99ToneSetRemapTable.Add(moi);
                            // Stops after adding one position, so each pass through the outer loop
                            // adds at most one entry.
                            break;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Added for US26028
        /// This method replaces all entries in the Network ANI list set and Network ANI List tables
        /// with 1 entry. This avoids an upgrade issue where a user ends up in an invalid state
        /// and needs to clear their scratchpad. 
        /// </summary>
        private static void ReplaceMultipleAniListsWithSingleDefaultList(Types.Iprovider provider)
        {
            // Filled by FindMatchesLong with the network identity records whose signalling type is
            // MDC1200.
            int[] recordMatches = null;

            //empty the new lists
            provider.Items[(int)dsdbm_items_main.dsdbm_MDC_ANI_LIST_SET].EmptyItem(true);
            // Both ANI items are emptied with the true flag before the network records are pointed
            // at the new list.
            provider.Items[(int)dsdbm_items_main.dsdbm_MDC_ANI_LIST].EmptyItem(true);

            //set all MDC network signalling types to use the default ani list.
            if (provider.Items[(int)dsdbm_items_main.dsdbm_NETWORK_IDENTITY].FindMatchesLong("SignallingType",
                                                                                   (int)cpcvnw_networkType_t.CPCVNW_MDC1200_NETWORK,
                                                                                   ref recordMatches))
            {
                // Reads the set id from record 1 of the ANI list set item after emptying, so this
                // relies on that item still having a first record. The lookup is reached only when
                // at least one MDC1200 network exists.
                int newAniListSetId = provider.Items[(int)dsdbm_items_main.dsdbm_MDC_ANI_LIST_SET].Fields["DSDBM_MDC_ANI_LIST_SET_ID"].get_ValueLong(1);

                // Every matched network gets the same set id, so all MDC1200 networks share one
                // list; networks with other signalling types are left alone.
                provider.Items[(int)dsdbm_items_main.dsdbm_NETWORK_IDENTITY].UpdateRecordsLong("DSDBM_NETWORK_MDC_ANI_LIST_ID",
                                                                                                     recordMatches,
                                                                                                     newAniListSetId);

                // The list pointer on the matched networks is reset to 0 alongside the new id.
                provider.Items[(int)dsdbm_items_main.dsdbm_NETWORK_IDENTITY].UpdateRecordsLong("DSDBM_NETWORK_MDC_ANI_LIST_POINTER",
                                                                                                     recordMatches,
                                                                                                     0);
            }
        }
    }
}
