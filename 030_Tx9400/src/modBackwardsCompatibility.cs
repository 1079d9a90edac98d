/*
 * Converts a radio configuration database from one listed schema version to the next or previous
 * one by running the fix-ups tied to a specific source-to-destination version pair. The single
 * method first writes the destination version number into each destination partition except the
 * radio assembly. It then switches on a "source->destination" key and calls helpers on
 * TierSupport.gobjLocalTier that copy, rename or repair fields, or run checks that can refuse a
 * downgrade with a message. A false outcome skips the final block; otherwise, when the caller
 * marks the call as last, menus, string items and display indicators are regenerated on the
 * destination. ESN information is stored, restored and finally cleared through the shared
 * EsnBackwardsCompatibility object across separate calls, so step order matters.
 */
using System;
using System.Linq;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Garteno.VoiceAnnunciation; 

namespace Tx9400
{
	/// <summary>
	/// Holds only the static conversion method and declares no fields, so any state carried between
	/// calls lives in the TierSupport.gobjLocalTier helpers.
	/// </summary>
	static internal class modBackwardsCompatibility
	{
		/// <summary>
		/// Runs one conversion step from the sourceKey version to the destKey version, writing into
		/// destProvider and reading sourceProvider or objTier.CurrentProvider where a helper needs
		/// the old data. Keys have the form prefix.number: the part before the first dot is the
		/// product prefix and the part after it is the version. Returns false when a check rejects
		/// the step and true otherwise. blnLastBackwardsCompatibilityCall decides whether the
		/// shared regeneration at the end runs.
		/// </summary>
		static public bool BackwardsCompatibility(Types.Itier objTier, string sourceKey, Types.Iprovider sourceProvider, string destKey, Types.Iprovider destProvider, bool blnLastBackwardsCompatibilityCall)
		{
			// Starts true, so any case that neither returns nor assigns it counts as success.
			// Cases that call a validator overwrite it with that validator's outcome.
			bool result = true;
            
			// InStr is 1-based and finds the first dot; Mid then takes everything after it. For
			// "TM9400.0015", InStr gives 7, Mid from 8 gives "0015", and Convert.ToInt32 gives 15.
			// With no dot, InStr gives 0, Mid returns the whole key, and Convert.ToInt32 throws
			// FormatException.
			int destinationVersionId = Convert.ToInt32(Strings.Mid(destKey, (Strings.InStr(1, destKey, ".", CompareMethod.Binary)) + 1));
            // For "TP9400.0021" this gives "TP9400". A key with no dot makes IndexOf return -1,
            // and Substring throws ArgumentOutOfRangeException. The prefix is used only by the
            // IsPortableTier branch in the 0021->0020 step.
            string productPrefix = sourceKey.Substring(0, sourceKey.IndexOf('.'));

            // Setting Databaseversion value needs to be done before populating the right component.
			foreach (Types.IdbPartition objPartition in destProvider.colPartitions)
			{
                // The version is written at index 1 with set_ValueLong. Every partition whose name
                // differs from DSDBM_RADIO_ASSEMBLY is expected to hold the global terminal item
                // with a Databaseversion field.
                if (objPartition.Name != "DSDBM_RADIO_ASSEMBLY") // Radio assembly does not have Databaseversion field.
                {
                    // ReSharper disable once PossibleNullReferenceException
                    objPartition.Items[(int)XpaCore.dsdbm_items_main.DSDBM_GLOBAL_TERMINAL_GLOBALS].Fields["Databaseversion"].set_ValueLong(1, destinationVersionId);
                }
			}
            
            // Matching is by exact string, so both keys must share a prefix and form a listed
            // pair. For example, TP9400.0020 and TP9400.0021 give "TP9400.0020->TP9400.0021".
            // Jumps such as 0013->0015 or 0036->0047 are listed as single steps, while a pair like
            // 0013->0014 matches no case and goes to default.
            switch (sourceKey + "->" + destKey)
            {
                // Both directions between 0001 and 0002 only rebuild the destination menu. The
                // final block rebuilds it again when this is the last call.
                case "TM9400.0001->TM9400.0002":
                case "TP9400.0001->TP9400.0002":
                    ((T8200.clsMenuBase)TierSupport.gobjLocalTier.Menu).RebuildMenu(destProvider);
          	    break;

                case "TM9400.0002->TM9400.0001":
                case "TP9400.0002->TP9400.0001":
                    ((T8200.clsMenuBase)TierSupport.gobjLocalTier.Menu).RebuildMenu(destProvider);
                break;

                // An empty case means the step needs no data change beyond the version stamp
                // written before the switch. It still reaches the shared tail with result true.
                case "TM9400.0002->TM9400.0003":
                case "TP9400.0002->TP9400.0003":
            	break;

                case "TM9400.0003->TM9400.0002":
                case "TP9400.0003->TP9400.0002":
                    // Downgrading from 0003 is refused if the battery-level annunciation function
                    // key is set. The formatted message is shown and false is returned before the
                    // tail runs; the version stamps already written to destProvider stay as
                    // written.
                    if(TierSupport.gobjLocalTier.KeySettings.IsFunctionSet(objTier, (int)XpaCore.pcapps_functionKey_t.PCAPPS_FK_VOICE_ANNUNCIATE_BATTERY_LEVEL))
                    {
                        string message = string.Format(TerminalSupportSoftwareResources.Properties.Resources.FunctionKeyNotSupported, TerminalSupportSoftwareResources.Properties.Resources.FunctionKeyAnnunciateBatteryLevel);                    
                        objTier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation);
                        return false;
                    }
            	break;

                // Both directions of 0003/0004 only rebuild the destination menu, as with
                // 0001/0002.
                case "TM9400.0003->TM9400.0004":
                case "TP9400.0003->TP9400.0004":
                    ((T8200.clsMenuBase)TierSupport.gobjLocalTier.Menu).RebuildMenu(destProvider);
            	break;

                case "TM9400.0004->TM9400.0003":
                case "TP9400.0004->TP9400.0003":
                    ((T8200.clsMenuBase)TierSupport.gobjLocalTier.Menu).RebuildMenu(destProvider);
            	break;

                case "TM9400.0004->TM9400.0005":
                case "TP9400.0004->TP9400.0005":
                break;

                case "TM9400.0005->TM9400.0004":
                case "TP9400.0005->TP9400.0004":
            	    // Same pattern as the 0003->0002 step, here for the view time and date
            	    // function key. The key name is passed as a literal into the
            	    // FunctionKeyNotSupported format string.
            	    if(TierSupport.gobjLocalTier.KeySettings.IsFunctionSet(objTier, (int)XpaCore.pcapps_functionKey_t.PCAPPS_FK_VIEW_TIME_AND_DATE))
                    {                        
                        string message = string.Format(TerminalSupportSoftwareResources.Properties.Resources.FunctionKeyNotSupported, "View Time and Date");                        
                        objTier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation);
                        return false;
                    }
                break;

                case "TM9400.0005->TM9400.0006":
                case "TP9400.0005->TP9400.0006":
                break;

                case "TM9400.0006->TM9400.0005":
                case "TP9400.0006->TP9400.0005":
                break;

                case "TM9400.0006->TM9400.0007":
                case "TP9400.0006->TP9400.0007":
            	break;

                case "TM9400.0007->TM9400.0006":
                case "TP9400.0007->TP9400.0006":
            	break;

                case "TM9400.0007->TM9400.0008":
                case "TP9400.0007->TP9400.0008":
            	break;

                case "TM9400.0008->TM9400.0007":
                case "TP9400.0008->TP9400.0007":
            	break;

                case "TM9400.0008->TM9400.0009":
                case "TP9400.0008->TP9400.0009":
                    ((T8200.clsMenuBase)TierSupport.gobjLocalTier.Menu).RebuildMenu(destProvider);
                    // The menu is rebuilt first. If appending the key type to the anti-tamper
                    // field returns false, the step ends with false after the menu rebuild has
                    // already changed destProvider. The MDP to MDT copy runs only when the append
                    // succeeds.
                    if (!((TM9000.P25TrunkedBase)TierSupport.gobjLocalTier.TrunkedNetwork).AppendKeyTypeToAntiTamperField(destProvider, objTier.Messenger))
                    {
                        return false;
                    }
                    
                    TierSupport.gobjLocalTier.NetworkAddressTranslation.CopyMDPToMDT(sourceProvider, destProvider);
            	break;

                case "TM9400.0009->TM9400.0008":
                case "TP9400.0009->TP9400.0008":
                    ((T8200.clsMenuBase)TierSupport.gobjLocalTier.Menu).RebuildMenu(destProvider);
                    
                    // Reads the LSK access menu field at index 1 from the source head partition.
                    // When it equals the repeater coupling option, the downgrade is refused with a
                    // message before the anti-tamper removal and MDT to MDP copy run.
                    if (sourceProvider.HeadPartition.Items[(int)XpaCore.dsdbm_items_main.DSDBM_GLOBAL_TERMINAL_DISP_ACCESS].Fields["DSDBM_CONV_LSK_ACCESS_MENU"].get_ValueLong(1) == (int)XpaCore.rdclcm_optionalAccessPages_t.OA_REPEATER_COUPLING)
                    {
                        var errorMessage = TerminalSupportSoftwareResources.Properties.Resources.TerminalRepeaterIsNotSupportedOnLSKInThisDatabaseVersion;
                        objTier.Messenger.MsgBox(errorMessage, MsgBoxStyle.Exclamation);
                        return false;
                    }

                    ((TM9000.P25TrunkedBase)TierSupport.gobjLocalTier.TrunkedNetwork).RemoveKeyTypeFromAntiTamperField(destProvider, objTier.Messenger);
                    // Mirrors the upward step: the key type is removed from the anti-tamper field,
                    // then the MDT data is copied back to MDP.
                    TierSupport.gobjLocalTier.NetworkAddressTranslation.CopyMDTToMDP(sourceProvider, destProvider);
            	break;

                case "TM9400.0009->TM9400.0010":
                case "TP9400.0009->TP9400.0010":
                break;

                case "TM9400.0010->TM9400.0009":
                case "TP9400.0010->TP9400.0009":
                break;

                case "TM9400.0010->TM9400.0011":
                case "TP9400.0010->TP9400.0011":
            	break;

                case "TM9400.0011->TM9400.0010":
                case "TP9400.0011->TP9400.0010":
            	break;

                case "TM9400.0011->TM9400.0012":
                case "TP9400.0011->TP9400.0012":
            	break;

                case "TM9400.0012->TM9400.0011":
                case "TP9400.0012->TP9400.0011":
            	break;

                case "TM9400.0012->TM9400.0013":
                case "TP9400.0012->TP9400.0013":
            	break;

                case "TM9400.0013->TM9400.0012":
                case "TP9400.0013->TP9400.0012":
        		break;

                case "TM9400.0013->TM9400.0015":
                case "TP9400.0013->TP9400.0015":
                    ((T8200.clsMenuBase)TierSupport.gobjLocalTier.Menu).RebuildMenu(destProvider);
                    // Runs after the menu rebuild on the same destination provider and syncs the
                    // global list pointer count there.
                    TierSupport.gobjLocalTier.AlphaLabelUtil.SyncroniseGlobalListPointerCount(destProvider);
                break;

                case "TM9400.0015->TM9400.0013":
                case "TP9400.0015->TP9400.0013":
                    ((T8200.clsMenuBase)TierSupport.gobjLocalTier.Menu).RebuildMenu(destProvider);
                    // The menu is rebuilt whatever the outcome. result then takes the Bluetooth
                    // audio source check, and a false value skips the final block.
                    result = T8200.modCommonBackwardsCompatiblity.CheckForBluetoothAudioSource(objTier);
                break;

                case "TM9400.0015->TM9400.0016":
                case "TP9400.0015->TP9400.0016":
                break;

                case "TM9400.0016->TM9400.0015":
                case "TP9400.0016->TP9400.0015":
                break;

                case "TM9400.0016->TM9400.0017":
                case "TP9400.0016->TP9400.0017":
                break;

                case "TM9400.0017->TM9400.0016":
                case "TP9400.0017->TP9400.0016":
                break;

                case "TM9400.0017->TM9400.0018":
                case "TP9400.0017->TP9400.0018":
                    // Passes the messenger and both providers. The call's outcome is not used, so
                    // result stays true for this step.
                    TierSupport.gobjLocalTier.SerialPortSettings.FixInvalidGpsPortAssignment(objTier.Messenger, sourceProvider, destProvider);
                break;

                case "TM9400.0018->TM9400.0017":
                case "TP9400.0018->TP9400.0017":
                    // Passes 30 as the zone limit checked against sourceProvider. A false answer
                    // ends the step with false.
                    if (!TierSupport.gobjLocalTier.Zones.CheckMaxZonesBackwardsCompatibility(sourceProvider, objTier.Messenger, 30))
                    {
                        return false;
                    }
                break;

                case "TM9400.0018->TM9400.0019":
                case "TP9400.0018->TP9400.0019":
                    ((TM9000.P25TrunkedBase)TierSupport.gobjLocalTier.TrunkedNetwork).FixDynamicRegroupingChannelsForTrunkingNetwork(objTier.Messenger, sourceProvider, destProvider);
                break;

                case "TM9400.0019->TM9400.0018":
                case "TP9400.0019->TP9400.0018":
                break;

                case "TM9400.0019->TM9400.0020":
                case "TP9400.0019->TP9400.0020":
                break;

                case "TM9400.0020->TM9400.0019":
                case "TP9400.0020->TP9400.0019":
                break;

                case "TM9400.0020->TM9400.0021":
                case "TP9400.0020->TP9400.0021":
                    // Copies the 16-way selector fields from the old layout into the new one. The
                    // reverse step uses the NewToOld form.
                    T8200.modCommonBackwardsCompatiblity.Copy16WaySelectorFieldsOldToNew(sourceProvider, destProvider);
                break;

                case "TM9400.0021->TM9400.0020":
                case "TP9400.0021->TP9400.0020":
                    T8200.modCommonBackwardsCompatiblity.Copy16WaySelectorFieldsNewToOld(sourceProvider, destProvider);
                    // productPrefix comes from sourceKey, so the branch depends on the source
                    // key's prefix. When IsPortableTier is true the Bluetooth audio source removal
                    // runs; otherwise the internal options audio source removal runs.
                    if (XpaCore.CommonGlobals.IsPortableTier(productPrefix))
                    {
                        TierSupport.gobjLocalTier.Ptt.BackwardsCompatibilityRemoveBluetoothAudioSource(objTier, sourceProvider, destProvider);
                    }
                    else
                    {
                        TierSupport.gobjLocalTier.Ptt.BackwardsCompatibilityRemoveInternalOptionsAudioSource(objTier, sourceProvider, destProvider);
                    }
                break;

                // From here the downward case is often listed before the upward one. The order of
                // case labels has no effect on matching.
                case "TM9400.0022->TM9400.0021":
                case "TP9400.0022->TP9400.0021":
                break;

                case "TM9400.0021->TM9400.0022":
                case "TP9400.0021->TP9400.0022":
                break;

                case "TM9400.0023->TM9400.0022":
                case "TP9400.0023->TP9400.0022":
                break;

                case "TM9400.0022->TM9400.0023":
                case "TP9400.0022->TP9400.0023":
                break;

                case "TM9400.0024->TM9400.0023":
                case "TP9400.0024->TP9400.0023":
                break;

                case "TM9400.0023->TM9400.0024":
                case "TP9400.0023->TP9400.0024":
                break;

                case "TM9400.0025->TM9400.0024":
                case "TP9400.0025->TP9400.0024":
                    // The 0024/0025 pair is symmetric: the downward step reverses the birdie
                    // killer field renaming and the upward step applies it.
                    T8200.modCommonBackwardsCompatiblity.ReverseBirdieKillerFieldRenaming(sourceProvider, destProvider);
                break;

                case "TM9400.0024->TM9400.0025":
                case "TP9400.0024->TP9400.0025":
                    T8200.modCommonBackwardsCompatiblity.AccommodateBirdieKillerFieldRenaming(sourceProvider, destProvider);
                break;

                case "TM9400.0026->TM9400.0025":
                case "TP9400.0026->TP9400.0025":
                    // Validates CCDI PPP settings on destProvider rather than sourceProvider;
                    // result carries the outcome to the tail.
                    result = TierSupport.gobjLocalTier.SerialPortSettings.ValidateCcdiPpp(objTier, destProvider);
                break;

                case "TM9400.0025->TM9400.0026":
                case "TP9400.0025->TP9400.0026":
                break;

                case "TM9400.0027->TM9400.0026":
                case "TP9400.0027->TP9400.0026":
                    TierSupport.gobjLocalTier.Ptt.BackwardsCompatabilityAddSrcTapConfig4(sourceProvider);
                break;

                case "TM9400.0026->TM9400.0027":
                case "TP9400.0026->TP9400.0027":
                    TierSupport.gobjLocalTier.Ptt.BackwardsCompatabilityRemoveSrcTapConfig4(sourceProvider);
                break;

                case "TM9400.0028->TM9400.0027":
                case "TP9400.0028->TP9400.0027":
                break;

                case "TM9400.0027->TM9400.0028":
                case "TP9400.0027->TP9400.0028":
                break;

                case "TM9400.0029->TM9400.0028":
                case "TP9400.0029->TP9400.0028":
                    // Checks objTier.CurrentProvider, not sourceProvider. The step fails if the
                    // microphone configuration function key is assigned.
                    result = ((XpaCore.CommonTier.FunctionKeys)TierSupport.gobjLocalTier.KeySettings).ValidateFunctionKeyNotAssigned(objTier.CurrentProvider, objTier.Messenger, XpaCore.pcapps_functionKey_t.FUNCKEY_MICROPHONE_CONFIGURATION);
                break;

                case "TM9400.0028->TM9400.0029":
                case "TP9400.0028->TP9400.0029":
                    // Reassesses patch key settings through objTier only; nothing is returned, so
                    // result stays true.
                    TierSupport.gobjLocalTier.PatchKeys.ReassessPatchKeySettings(objTier);
                break;

                case "TM9400.0030->TM9400.0029":
                case "TP9400.0030->TP9400.0029":
                break;

                case "TM9400.0029->TM9400.0030":
                case "TP9400.0029->TP9400.0030":
                break;

                case "TM9400.0031->TM9400.0030":
                case "TP9400.0031->TP9400.0030":
                break;

                case "TM9400.0030->TM9400.0031":
                case "TP9400.0030->TP9400.0031":
                break;

                case "TM9400.0033->TM9400.0031":
                case "TP9400.0033->TP9400.0031":
                    // result comes from the trunked-in-zone-scanning notice on sourceProvider, and
                    // false skips the tail.
                    result = TierSupport.gobjLocalTier.ScanGroups.NotifyTrunkedInZoneScanning(sourceProvider, objTier.Messenger);
                break;

                case "TM9400.0031->TM9400.0033":
                case "TP9400.0031->TP9400.0033":
                break;

                case "TM9400.0035->TM9400.0033":
                case "TP9400.0035->TP9400.0033":
                break;

                case "TM9400.0033->TM9400.0035":
                case "TP9400.0033->TP9400.0035":
                    ((T8200.ChannelProfilesBase)TierSupport.gobjLocalTier.ChannelProfiles).PopulateEmptyChannelProfileLabels(destProvider);
                    TierSupport.gobjLocalTier.RadioSpecifications.MigrateSerialNumberToRadioAssembly(sourceProvider, destProvider);
                break;

                case "TM9400.0036->TM9400.0035":
                case "TP9400.0036->TP9400.0035":
                break;

                case "TM9400.0035->TM9400.0036":
                case "TP9400.0035->TP9400.0036":
                break;

                case "TM9400.0047->TM9400.0036":
                case "TP9400.0047->TP9400.0036":
                    // Copies one integer field of the global terminal item into a differently
                    // named field. On the way down it copies from DSDBM_GLOBAL_ALLOW_VOTE_IN_SCAN
                    // into DSDBM_GLOBAL_ALLOW_SCAN_WHILE_VOTING; the upward case copies the other
                    // way.
                    TierSupport.gobjLocalTier.BackwardsCompatibility.CopyIntegerField(sourceProvider, destProvider, 
                        XpaCore.dsdbm_items_main.DSDBM_GLOBAL_TERMINAL_GLOBALS, 
                        "DSDBM_GLOBAL_ALLOW_VOTE_IN_SCAN", "DSDBM_GLOBAL_ALLOW_SCAN_WHILE_VOTING");
                break;

                case "TM9400.0036->TM9400.0047":
                case "TP9400.0036->TP9400.0047":
                    TierSupport.gobjLocalTier.BackwardsCompatibility.CopyIntegerField(sourceProvider, destProvider, 
                        XpaCore.dsdbm_items_main.DSDBM_GLOBAL_TERMINAL_GLOBALS,
                        "DSDBM_GLOBAL_ALLOW_SCAN_WHILE_VOTING", "DSDBM_GLOBAL_ALLOW_VOTE_IN_SCAN");
                break;

                case "TM9400.0048->TM9400.0047":
                case "TP9400.0048->TP9400.0047":
                break;
                case "TM9400.0047->TM9400.0048":
                case "TP9400.0047->TP9400.0048":
                break;

                case "TM9400.0049->TM9400.0048":
                case "TP9400.0049->TP9400.0048":
                break;
                case "TM9400.0048->TM9400.0049":
                case "TP9400.0048->TP9400.0049":
                break;

                case "TM9400.0050->TM9400.0049":
                case "TP9400.0050->TP9400.0049":
                    // result comes from the hunt threshold range check on sourceProvider.
                    result = ((TM9000.P25TrunkedBase)TierSupport.gobjLocalTier.TrunkedNetwork).CheckHuntThresholdRangeForDb452(sourceProvider, objTier.Messenger);
                break;
                case "TM9400.0049->TM9400.0050":
                case "TP9400.0049->TP9400.0050":
                    break;

                case "TM9400.0051->TM9400.0050":
                case "TP9400.0051->TP9400.0050":
                    // The && short-circuits, so the microphone select key is checked only when the
                    // current channel annunciation key check passes. Both checks read
                    // objTier.CurrentProvider.
                    result = ((XpaCore.CommonTier.FunctionKeys)TierSupport.gobjLocalTier.KeySettings).ValidateFunctionKeyNotAssigned(objTier.CurrentProvider, objTier.Messenger, XpaCore.pcapps_functionKey_t.PCAPPS_FK_VOICE_ANNUNCIATE_CURRENT_CHANNEL)
                        && ((XpaCore.CommonTier.FunctionKeys)TierSupport.gobjLocalTier.KeySettings).ValidateFunctionKeyNotAssigned(objTier.CurrentProvider, objTier.Messenger, XpaCore.pcapps_functionKey_t.FUNCKEY_MICROPHONE_SELECT);
                break;

                case "TM9400.0050->TM9400.0051":
                case "TP9400.0050->TP9400.0051":
                break;

                case "TM9400.0052->TM9400.0051":
                case "TP9400.0052->TP9400.0051":
                    // Restores ESN information held in the shared EsnBackwardsCompatibility object
                    // into destProvider. It pairs with StoreEsnInformation in the reverse step.
                    TierSupport.gobjLocalTier.EsnBackwardsCompatibility.RestoreEsnInformation(destProvider);
                break;

                case "TM9400.0051->TM9400.0052":
                    // Stores ESN information from sourceProvider in the shared object, which keeps
                    // it until the final block clears it. The TM and TP keys have separate cases
                    // because only TP also changes the lone worker emergency type.
                    TierSupport.gobjLocalTier.EsnBackwardsCompatibility.StoreEsnInformation(sourceProvider);
                break;

                case "TP9400.0051->TP9400.0052":
                    TierSupport.gobjLocalTier.EsnBackwardsCompatibility.StoreEsnInformation(sourceProvider);
                    // For TP keys only, the stealth lone worker emergency type in destProvider is
                    // replaced by its non-stealth form.
                    TierSupport.gobjLocalTier.LoneWorker.ReplaceStealthLoneWorkerEmergencyTypeToNonStealth(destProvider);
                break;

                case "TM9400.0053->TM9400.0052":
                case "TP9400.0053->TP9400.0052":
                break;

                case "TM9400.0052->TM9400.0053":
                case "TP9400.0052->TP9400.0053":
                break;

                case "TM9400.0054->TM9400.0053":
                case "TP9400.0054->TP9400.0053":
                    // The flag picks the swap direction: false on the 0054->0053 downgrade and
                    // true on the upgrade, both applied to destProvider.
                    TierSupport.gobjLocalTier.Menu.SwapCallQueuingMenuIds(destProvider, false);
                break;

                case "TM9400.0053->TM9400.0054":
                case "TP9400.0053->TP9400.0054":
                    TierSupport.gobjLocalTier.Menu.SwapCallQueuingMenuIds(destProvider, true);
                break;

                case "TM9400.0055->TM9400.0054":
                case "TP9400.0055->TP9400.0054":
                    // Here the store runs on the downward step and the restore on the upward one,
                    // the reverse of the 0051/0052 pair.
                    TierSupport.gobjLocalTier.EsnBackwardsCompatibility.StoreEsnInformation(sourceProvider);
                break;

                case "TM9400.0054->TM9400.0055":
                case "TP9400.0054->TP9400.0055":
                    TierSupport.gobjLocalTier.EsnBackwardsCompatibility.RestoreEsnInformation(destProvider);
                break;

                case "TM9400.0056->TM9400.0055":
                case "TP9400.0056->TP9400.0055":
                    // result comes from CheckFieldWithinPreviousDbRange on the TxDurationTimer
                    // field of the PTT item, given both providers and the messenger.
                    result = TierSupport.gobjLocalTier.BackwardsCompatibility.CheckFieldWithinPreviousDbRange(sourceProvider, destProvider,
                        XpaCore.dsdbm_items_main.DSDBM_GLOBAL_TERMINAL_PTT, "TxDurationTimer", objTier.Messenger);
                break;

                case "TM9400.0055->TM9400.0056":
                case "TP9400.0055->TP9400.0056":
                break;

                case "TM9400.0057->TM9400.0056":
                case "TP9400.0057->TP9400.0056":
                break;

                case "TM9400.0056->TM9400.0057":
                case "TP9400.0056->TP9400.0057":
                break;

                case "TM9400.0058->TM9400.0057":
                case "TP9400.0058->TP9400.0057":
                break;

                case "TM9400.0057->TM9400.0058":
                case "TP9400.0057->TP9400.0058":
                break;

                case "TM9400.0059->TM9400.0058":
                case "TP9400.0059->TP9400.0058":
                break;

                case "TM9400.0058->TM9400.0059":
                case "TP9400.0058->TP9400.0059":
                break;

                case "TM9400.0060->TM9400.0059":
                case "TP9400.0060->TP9400.0059":
                break;

                case "TM9400.0059->TM9400.0060":
                case "TP9400.0059->TP9400.0060":
                break;

                case "TM9400.0061->TM9400.0060":
                case "TP9400.0061->TP9400.0060":
                break;

                case "TM9400.0060->TM9400.0061":
                case "TP9400.0060->TP9400.0061":
                break;

                case "TM9400.0062->TM9400.0061":
                case "TP9400.0062->TP9400.0061":
                    // The DCA dropdown is turned into checkboxes on the downward step, and the
                    // checkboxes back into the dropdown on the upward one. Both calls are given
                    // the source and destination providers.
                    TierSupport.gobjLocalTier.RepeaterNetwork.ConvertDCADropdownToCheckboxes(sourceProvider, destProvider);
                break;

                case "TM9400.0061->TM9400.0062":
                case "TP9400.0061->TP9400.0062":
                    TierSupport.gobjLocalTier.RepeaterNetwork.ConvertDCACheckboxesToDropdown(sourceProvider, destProvider);
                break;

                case "TM9400.0063->TM9400.0062":
                case "TP9400.0063->TP9400.0062":
                break;

                case "TM9400.0062->TM9400.0063":
                case "TP9400.0062->TP9400.0063":
                break;

                case "TM9400.0064->TM9400.0063":
                case "TP9400.0064->TP9400.0063":
                    // The downgrade fails when ValidateShowChannelGroupNumberNotEnabled returns
                    // false for objTier.
                    result = ((XpaCore.CommonTier.ChannelsBase)TierSupport.gobjLocalTier.Channels).ValidateShowChannelGroupNumberNotEnabled(objTier);
                break;

                case "TM9400.0063->TM9400.0064":
                case "TP9400.0063->TP9400.0064":
                break;

                case "TM9400.0065->TM9400.0064":
                case "TP9400.0065->TP9400.0064":
                    // Same range check as the 0056->0055 step, applied to the GpsConnectionTimeout
                    // field of the GPS item.
                    result = TierSupport.gobjLocalTier.BackwardsCompatibility.CheckFieldWithinPreviousDbRange(sourceProvider, destProvider,
                        XpaCore.dsdbm_items_main.DSDBM_GLOBAL_TERMINAL_GPS, "GpsConnectionTimeout", objTier.Messenger);
                break;

                case "TM9400.0064->TM9400.0065":
                case "TP9400.0064->TP9400.0065":
                    // Removes the Bluetooth mic as the main PTT audio source in destProvider. Its
                    // outcome is not used, so result stays true.
                    TierSupport.gobjLocalTier.Bluetooth.RemoveBluetoothMicAsMainPttAudioSource(destProvider, objTier.Messenger);
                break;

                case "TM9400.0066->TM9400.0065":
                case "TP9400.0066->TP9400.0065":
                    // All seven listed function keys must be unassigned in objTier.CurrentProvider
                    // before the Selcall network check on sourceProvider runs. If any key is
                    // assigned, result becomes false and the switch exits normally, so the result
                    // test skips the tail rather than an early return.
                    if (((XpaCore.CommonTier.FunctionKeys)TierSupport.gobjLocalTier.KeySettings).ValidateFunctionKeysNotAssigned(objTier.CurrentProvider,objTier.Messenger,
                        new [] {XpaCore.pcapps_functionKey_t.FUNCKEY_RESERVE_PRIVATE_FAV,XpaCore.pcapps_functionKey_t.FUNCKEY_RESERVE_PRIVATE_FAV_INCREMENT,
                                XpaCore.pcapps_functionKey_t.FUNCKEY_RESERVE_PRIVATE_FAV_DECREMENT,XpaCore.pcapps_functionKey_t.FUNCKEY_RESERVE_CH_RESET,
                                XpaCore.pcapps_functionKey_t.FUNCKEY_RESERVE_CH_UP,XpaCore.pcapps_functionKey_t.FUNCKEY_RESERVE_CH_DOWN,
                                XpaCore.pcapps_functionKey_t.FUNCKEY_DISPLAY_CH_TYPE })
                    )
                    {
                        result = ((XpaCore.CommonTier.ChannelProfile)TierSupport.gobjLocalTier.ChannelProfiles).ValidateNoSelcallNetworks(sourceProvider,objTier.Messenger);   
                    }
                    else
                    {
                        result = false;
                    }
                break;

                case "TM9400.0065->TM9400.0066":
                case "TP9400.0065->TP9400.0066":
                break;

                case "TM9400.0069->TM9400.0066":
                case "TP9400.0069->TP9400.0066":
                break;

                case "TM9400.0066->TM9400.0069":
                case "TP9400.0066->TP9400.0069":
                break;

                case "TM9400.0070->TM9400.0069":
                case "TP9400.0070->TP9400.0069":
                break;

                case "TM9400.0069->TM9400.0070":
                case "TP9400.0069->TP9400.0070":
                break;

                case "TM9400.0071->TM9400.0070":
                case "TP9400.0071->TP9400.0070":
                    // result comes from the confidence tone level check on sourceProvider.
                    result = TierSupport.gobjLocalTier.Tones.CheckForUnsupportedConfidenceToneLevel(sourceProvider, objTier.Messenger);
                break;

                case "TM9400.0070->TM9400.0071":
                case "TP9400.0070->TP9400.0071":
                break;

                case "TM9400.0072->TM9400.0071":
                case "TP9400.0072->TP9400.0071":
                    // result comes from the phase 2 operation check on sourceProvider; false skips
                    // the tail.
                    result = TierSupport.gobjLocalTier.TrunkedNetwork.BackwardsCompatibilityValidatePhase2OperationNotEnabled(sourceProvider, objTier.Messenger);
                break;

                case "TM9400.0071->TM9400.0072":
                case "TP9400.0071->TP9400.0072":
                    ((XpaCore.CommonTier.ChannelProfile)TierSupport.gobjLocalTier.ChannelProfiles).InitialiseNetworkRecordsForNewItem(destProvider, XpaCore.dsdbm_items_main.DSDBM_GLOBAL_CHAN_PROFILES + 1);
                break;

                case "TM9400.0073->TM9400.0072":
                case "TP9400.0073->TP9400.0072":
                break;

                case "TM9400.0072->TM9400.0073":
                case "TP9400.0072->TP9400.0073":
                break;

                case "TM9400.0074->TM9400.0073":
                case "TP9400.0074->TP9400.0073":
                    // This overload names only the quick access menu field. The 0081->0080 step
                    // uses a form that also names the head item holding the field.
                    result = TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(
                        sourceProvider, destProvider, objTier.Messenger, "DSDBM_CONV_QUICK_ACCESS_MENU");
                break;

                case "TM9400.0073->TM9400.0074":
                case "TP9400.0073->TP9400.0074":
                    ((XpaCore.CommonTier.LocationServices)TierSupport.gobjLocalTier.Gps).BackwardsCompatibilitySetPayloadFieldValues(destProvider);
                break;

                case "TM9400.0075->TM9400.0074":
                case "TP9400.0075->TP9400.0074":
                    ((XpaCore.CommonTier.ChannelProfile)TierSupport.gobjLocalTier.ChannelProfiles).BackwardsCompatibilityHandleListRenamesToApco(sourceProvider, destProvider);
                break;

                case "TM9400.0074->TM9400.0075":
                case "TP9400.0074->TP9400.0075":
                    ((XpaCore.CommonTier.ChannelProfile)TierSupport.gobjLocalTier.ChannelProfiles).BackwardsCompatibilityHandleListRenamesFromApco(sourceProvider, destProvider);
                break;

                case "TM9400.0076->TM9400.0075":
                case "TP9400.0076->TP9400.0075":
                    // Both GPS checks must pass before anything is written. The || short-circuits,
                    // so the P25 NMEA check runs only when the multiple reporting formats check
                    // passes, and either failure returns false.
                    if (!((XpaCore.CommonTier.LocationServices)TierSupport.gobjLocalTier.Gps).BackwardsCompatibilityCheckForMultipleReportingFormats(sourceProvider, objTier.Messenger, (XpaCore.CommonTier.ChannelProfile)TierSupport.gobjLocalTier.ChannelProfiles)
                        || !((XpaCore.CommonTier.LocationServices)TierSupport.gobjLocalTier.Gps).BackwardsCompatibilityCheckForP25NmeaOnTrunkedProfile(sourceProvider, objTier.Messenger, (XpaCore.CommonTier.ChannelProfile)TierSupport.gobjLocalTier.ChannelProfiles))
                    {
                        return false;
                    }
                    ((XpaCore.CommonTier.LocationServices)TierSupport.gobjLocalTier.Gps).BackwardsCompatibilitySetGartenoSdmAvl(objTier.CurrentProvider, sourceProvider, destProvider, (XpaCore.CommonTier.ChannelProfile)TierSupport.gobjLocalTier.ChannelProfiles);
                    // The manual response menu state is read from destProvider after the SDM AVL
                    // setting has run, then handed to the downgrade call that needs it.
                    bool manualResponseEnabled = ((T8200.clsMenuBase)TierSupport.gobjLocalTier.Menu).IsMenuItemEnabledInRaw(destProvider, Garteno.DataSchema.uichwm_menuActionId_t.UICHWM_MENU_ACTION_ID_CONV_MANUAL_RESPONSE);
                    ((XpaCore.CommonTier.LocationServices)TierSupport.gobjLocalTier.Gps).BackwardsCompatibilityDowngradeLocationReportingForManualResponse(destProvider, manualResponseEnabled);
                break;

                case "TM9400.0075->TM9400.0076":
                case "TP9400.0075->TP9400.0076":
                    // Named manualResponseEnabled2 because all switch sections share one
                    // declaration space, so a second manualResponseEnabled would not compile.
                    bool manualResponseEnabled2 = ((T8200.clsMenuBase)TierSupport.gobjLocalTier.Menu).IsMenuItemEnabledInRaw(destProvider, Garteno.DataSchema.uichwm_menuActionId_t.UICHWM_MENU_ACTION_ID_CONV_MANUAL_RESPONSE);
                    ((XpaCore.CommonTier.LocationServices)TierSupport.gobjLocalTier.Gps).BackwardsCompatibilityUpgradeLocationReportingForManualResponse(destProvider, manualResponseEnabled2);
                    TierSupport.gobjLocalTier.ChannelProfiles.BackwardsCompatibilitySetGpsReportingFormat(destProvider);
                    // The GPS reporting item is emptied only after the upgrade and format calls
                    // have run on destProvider; EmptyItem is called with true.
                    destProvider.Items[(int)XpaCore.dsdbm_items_main.DSDBM_GLOBAL_TERMINAL_GPS_REPORTING].EmptyItem(true);
                break;

                case "TM9400.0077->TM9400.0076":
                case "TP9400.0077->TP9400.0076":
                    ((XpaCore.CommonTier.ChannelProfile)TierSupport.gobjLocalTier.ChannelProfiles).BackwardsCompatibilityRenameStatusUpdateToApco(sourceProvider, destProvider);
                    ((XpaCore.CommonTier.ScanGroups)TierSupport.gobjLocalTier.ScanGroups).ConvertScanGroupThresholdsBackwards(sourceProvider, destProvider);
                break;

                case "TM9400.0076->TM9400.0077":
                case "TP9400.0076->TP9400.0077":
                    // The upgrade first repairs missing DTMF sequences, then renames status update
                    // lists from APCO, then converts scan group thresholds forwards. The downgrade
                    // does the reverse rename and the backward threshold conversion.
                    TierSupport.gobjLocalTier.Dtmf.BackwardsCompatibilityRepairMissingDtmfSequences(sourceProvider, destProvider, objTier.Messenger);
                    ((XpaCore.CommonTier.ChannelProfile)TierSupport.gobjLocalTier.ChannelProfiles).BackwardsCompatibilityRenameStatusUpdateFromApco(sourceProvider, destProvider);
                    ((XpaCore.CommonTier.ScanGroups)TierSupport.gobjLocalTier.ScanGroups).ConvertScanGroupThresholdsForwards(sourceProvider, destProvider);
                break;

                case "TM9400.0078->TM9400.0077":
                case "TP9400.0078->TP9400.0077":
                    // Two checks on objTier.CurrentProvider guard the downgrade: the audible
                    // indicators must be convertible and the channel profile edit key must be
                    // unassigned. Either failure returns false before destProvider is changed
                    // here.
                    if (!TierSupport.gobjLocalTier.Tones.CanAudibleIndicatorsBeConvertedBackwards(objTier.CurrentProvider, objTier.Messenger)) { return false; }

                    if (!((XpaCore.CommonTier.FunctionKeys)TierSupport.gobjLocalTier.KeySettings).ValidateFunctionKeyNotAssigned(
                        objTier.CurrentProvider, objTier.Messenger, XpaCore.pcapps_functionKey_t.FUNCKEY_CHANNEL_PROFILE_EDIT)){ return false; }

                    TierSupport.gobjLocalTier.Ptt.BackwardsCompatabilityRemoveSrcTapConfig4(destProvider);
                break;

                case "TM9400.0077->TM9400.0078":
                case "TP9400.0077->TP9400.0078":
                    TierSupport.gobjLocalTier.Ptt.BackwardsCompatabilityAddSrcTapConfig4(destProvider);
                break;

                case "TM9400.0079->TM9400.0078":
                case "TP9400.0079->TP9400.0078":
                    // Refuses the step when the mic sensitivity level enum values in use are not
                    // supported, returning false directly.
                    if (!TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(
                        sourceProvider, destProvider, objTier.Messenger, "DSDBM_MIC_SENSITIVITY_LEVEL")){ return false; }
                break;

                case "TM9400.0078->TM9400.0079":
                case "TP9400.0078->TP9400.0079":
                break;

                case "TM9400.0080->TM9400.0079":
                case "TP9400.0080->TP9400.0079":
                break;

                case "TM9400.0079->TM9400.0080":
                case "TP9400.0079->TP9400.0080":
                break;

                case "TM9400.0081->TM9400.0080":
                case "TP9400.0081->TP9400.0080":
                    // The label check on destProvider runs first. The GPS display option enum
                    // check on the DSDBM_GPS_DISPLAY_OPTIONS head item runs only if the label
                    // check passes.
                    if (!TierSupport.gobjLocalTier.AlphaLabelUtil.BackwardsCompatibilityCheckForInvalidStatusAndMessageListMemberLabels(destProvider, objTier.Messenger)) { return false; }
                    if (!TierSupport.gobjLocalTier.BackwardsCompatibility.EnsureEnumValuesSupported(
                        sourceProvider, destProvider, objTier.Messenger, Garteno.DataSchema.dsdbm_items_head.DSDBM_GPS_DISPLAY_OPTIONS,
                        "DSDBM_GPS_DISPLAY_OPTION")){ return false; }
                break;

                case "TM9400.0080->TM9400.0081":
                case "TP9400.0080->TP9400.0081":
                break;

                case "TM9400.0082->TM9400.0081":
                case "TP9400.0082->TP9400.0081":
                    // Refuses the downgrade when the distance and speed records in sourceProvider
                    // fail the check.
                    if (!((XpaCore.CommonTier.LocationServices)TierSupport.gobjLocalTier.Gps).BackwardsCompatibilityCheckDistanceSpeedRecords(sourceProvider, objTier.Messenger)) { return false; }
                break;

                case "TM9400.0081->TM9400.0082":
                case "TP9400.0081->TP9400.0082":
                    ((XpaCore.CommonTier.ChannelProfile)TierSupport.gobjLocalTier.ChannelProfiles).BackwardsCompatibilityUpgradeSquelchDetectType(destProvider);
                break;

                case "TM9400.0083->TM9400.0082":
                case "TP9400.0083->TP9400.0082":
                    // The report trigger profile check comes first. Only when it passes does the
                    // downgrade convert away from report trigger profiles and rename network
                    // fields to APCO.
                    if (!((XpaCore.CommonTier.LocationServices)TierSupport.gobjLocalTier.Gps).BackwardsCompatibilityCheckReportTriggerProfiles(sourceProvider, objTier.Messenger)) { return false; }
                    ((XpaCore.CommonTier.LocationServices)TierSupport.gobjLocalTier.Gps).BackwardsCompatibilityDowngradeFromReportTriggerProfiles(destProvider, sourceProvider);
                    ((XpaCore.CommonTier.ChannelProfile)TierSupport.gobjLocalTier.ChannelProfiles).BackwardsCompatibilityRenameNetworkFieldsToApco(sourceProvider, destProvider);
                break;

                case "TM9400.0082->TM9400.0083":
                case "TP9400.0082->TP9400.0083":
                    // Invalid status IDs are removed from destProvider before the report trigger
                    // profile upgrade and the network field renaming.
                    TierSupport.gobjLocalTier.StatusLists.BackwardsCompatibilityRemoveInvalidStatusIds(destProvider, objTier.Messenger);
                    ((XpaCore.CommonTier.LocationServices)TierSupport.gobjLocalTier.Gps).BackwardsCompatibilityUpgradeToReportTriggerProfiles(sourceProvider, destProvider);
                    ((XpaCore.CommonTier.ChannelProfile)TierSupport.gobjLocalTier.ChannelProfiles).BackwardsCompatibilityRenameNetworkFieldsFromApco(sourceProvider, destProvider);
                break;

                case "TM9400.0084->TM9400.0083":
                case "TP9400.0084->TP9400.0083":
                break;

                case "TM9400.0083->TM9400.0084":
                case "TP9400.0083->TP9400.0084":
                break;

                case "TM9400.0085->TM9400.0084":
                case "TP9400.0085->TP9400.0084":
                break;

                case "TM9400.0084->TM9400.0085":
                case "TP9400.0084->TP9400.0085":
                break;

                case "TM9400.0086->TM9400.0085":
                case "TP9400.0086->TP9400.0085":
                    // Converting control channel lists into profile lists can fail, which returns
                    // false. The upward conversion has no such check.
                    if (!TierSupport.gobjLocalTier.ControlChannelLists.ConvertControlChannelListsToProfileLists(sourceProvider, destProvider, objTier.Messenger)) { return false; }
                break;

                case "TM9400.0085->TM9400.0086":
                case "TP9400.0085->TP9400.0086":
                    TierSupport.gobjLocalTier.ControlChannelLists.ConvertProfileListsToControlChannelLists(sourceProvider, destProvider);
                break;

                case "TM9400.0087->TM9400.0086":
                case "TP9400.0087->TP9400.0086":
	                // The 0086/0087 pair calls the matching late entry fast unmute conversion in
	                // each direction, given both providers.
	                TierSupport.gobjLocalTier.Encryption.LateEntryFastUnmuteBackwards(sourceProvider, destProvider);
	            break;

                case "TM9400.0086->TM9400.0087":
                case "TP9400.0086->TP9400.0087":
                    TierSupport.gobjLocalTier.Encryption.LateEntryFastUnmuteForwards(sourceProvider, destProvider);
                break;

                // Unlisted keys, including a TM key paired with a TP key, change nothing here.
                // result stays true, so the tail can still run.
                default:
                break;
            }

			// Reached only when no case returned early. A false result from a validator skips all
			// regeneration.
			if (result)
			{
				// The regeneration runs only on the call the caller marks as last, so it sees the
				// destination as left by that step.
				if (blnLastBackwardsCompatibilityCall)
				{
					((T8200.clsMenuBase)TierSupport.gobjLocalTier.Menu).RebuildMenu(destProvider);
					// Chooses how menu title strings are rebuilt by destination version: 31 and
					// above use CustomStringUtil, lower versions use RegenStringTables for the
					// DSDBM_MENU_TITLE_STRINGS item only. For example, destKey TM9400.0030 gives
					// 30 and takes the RegenStringTables path.
					if (destinationVersionId >= 31)
                    {
                        TierSupport.gobjLocalTier.CustomStringUtil.RebuildMenuTitleStringsItem(destProvider);
                    }
                    else
                    {
                        T8200.modCommonBackwardsCompatiblity.RegenStringTables(destProvider, new[] { (int)Garteno.DataSchema.dsdbm_items_head.DSDBM_MENU_TITLE_STRINGS });
                    }

					((T8200.clsMenuBase)TierSupport.gobjLocalTier.Menu).CopyAllCustomMenuTitles(destProvider);

                    // Runs after the custom menu titles are copied: the info and LSK string items
                    // are rebuilt, then display indicators are regenerated from both providers.
                    TierSupport.gobjLocalTier.CustomStringUtil.RebuildInfoStringItem(destProvider);
                    TierSupport.gobjLocalTier.CustomStringUtil.RebuildLSKStringItem(destProvider);

					// This is followed by clearing the ESN information held in the shared object.
					// A call that returns false before this point leaves that information in
					// place.
					T8200.modCommonBackwardsCompatiblity.RegenDisplayIndicators(sourceProvider, destProvider);

                    // Clear ESN information from memory
                    TierSupport.gobjLocalTier.EsnBackwardsCompatibility.ClearEsnInformation();
				}
			}
			// True when the step, and any last-call regeneration, ran. False when a check rejected
			// the step, in which case the tail was skipped.
			return result;
		}
	}
}
