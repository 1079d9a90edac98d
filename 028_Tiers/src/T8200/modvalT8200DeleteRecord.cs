/*
 * Checks whether records can be deleted from the TM8200 tier's database items and clears up the
 * data that depends on them. DeleteRecords switches on the item number. Most cases take the single
 * record number and pass it to a handler on TierSupport.gobjLocalTier, and any item not listed
 * goes to the delegate tier's validator. Channels, zones, scan groups, scan group members and
 * selcall systems are handled by the private methods below. These first check references held in
 * other items, and can veto the delete by showing a message box and returning false. They then
 * update dependent items such as preset calls, startup settings and ID trackers. Every method
 * reads and writes the same data through the tier's CurrentProvider, indexing records from 1 to
 * RecordCount.
 */
using ComVectorLib1;
using Microsoft.VisualBasic;
using System;
using System.Collections.Generic;
using System.Linq;
using Garteno.DataSchema;
using TerminalSupportSoftwareResources.Properties;
using Types;
using XpaCore;
using XpaCore.CommonTier;

namespace Tiers.T8200
{
    /// <summary>
    /// Holds no state of its own; every method works on the Itier passed in and on the shared
    /// TierSupport.gobjLocalTier.
    /// </summary>
    internal static class modvalT8200DeleteRecord
    {
        /// <summary>
        /// Delegates to the individual methods responsible for deleting individual types of record.
        /// </summary>
        /// <param name="itemNumber">The item number the record belongs to.</param>
        /// <param name="recordNumbers">The record number within the item.</param>
        /// <param name="tier">The tier that owns the record being deleted.</param>
        /// <param name="delegateTier">The tier to use when performing base tier functionality, often this is the DbValidation tier.</param>
        /// <returns>True if the record is deleted</returns>
        public static bool DeleteRecords(
            Int32 itemNumber, 
            IEnumerable<Int32> recordNumbers, 
            Itier tier, 
            Itier delegateTier) 
        {
            // The item number is cast to dsdbm_items_main. Numbers matching no case fall to
            // default, which passes the whole record list on unchanged. Most cases call
            // recordNumbers.Single(), which throws InvalidOperationException when the sequence is
            // empty or holds more than one number, so those cases handle one record per call.
            switch ((dsdbm_items_main)itemNumber)
            {
                // Channels
                case dsdbm_items_main.I_DSDBM_CHANNEL:
                    // Channels keep the item number so the delegate tier's common validation can
                    // run before the TM8200 checks in ValidateDeleteChannel.
                    return ValidateDeleteChannel(itemNumber, recordNumbers.Single(), tier, delegateTier);

                case dsdbm_items_main.I_DSDBM_ZONE:
                    return ValidateDeleteZone(recordNumbers.Single(), tier, delegateTier);

                // Scan Groups
                case dsdbm_items_main.I_DSDBM_SCAN_GROUP:
                    // Scan groups and scan group members are checked only by this tier; the
                    // delegate tier is not consulted for them.
                    return ValidateDeleteScanGroup(recordNumbers.Single(), tier);

                case dsdbm_items_main.I_DSDBM_SCAN_GROUP_MEMBERS:
                    return ValidateDeleteScanGroupMember(recordNumbers.Single(), tier);

                // Selcall
                case dsdbm_items_main.I_DSDBM_SELCALL_SYSTEM:
                    return ValidateDeleteSelcallSystem(itemNumber, recordNumbers.Single(), tier, delegateTier);

                case dsdbm_items_main.I_DSDBM_PRESET_CALL_CHANNELS:
				    {
                        // This case ignores recordNumbers entirely and looks only at the preset
                        // call channels item as a whole.
                        Iprovider provider = tier.CurrentProvider;
					    IdbItem presetCallsItem = provider.Items[dsdbm_items_main.I_DSDBM_PRESET_CALL_CHANNELS];
					    // When exactly one preset call record exists, its zone and channel
					    // references are read from record 1. They are used as a filter to empty
					    // the matching selcall channel records. For example, if that record refers
					    // to zone 2, channel 5, the selcall channel records with zone ref 2 and
					    // channel ref 5 are emptied.
					    if (presetCallsItem.RecordCount == 1)
					    {
						    // Field names here and values in args2 are matched by position, so
						    // both arrays must list zone first and channel second.
						    string[] args = new string[] {
                            "DSDBM_PRESET_CALL_ZONE_REF",
                            "DSDBM_PRESET_CALL_CHANNEL_REF"};

					        object[] args2 = new object[] {
                            (object)presetCallsItem.Fields["DSDBM_PRESET_CALL_ZONE_REF"].ValueLong[1],
                            (object)presetCallsItem.Fields["DSDBM_PRESET_CALL_CHANNEL_REF"].ValueLong[1]};

						    provider.Items[dsdbm_items_main.I_DSDBM_SELCALL_CHANNEL].EmptyItemByFilter(args, args2);
					    }
					    // Returns true whatever the record count, so deleting a preset call
					    // channel record is never refused here.
					    return true;
				    }

                case dsdbm_items_main.I_DSDBM_DTMF_PRESET_CALL_LISTS:
					// The same Networks checks serve two item types each, told apart by the second
					// argument. DTMF preset call lists pass 1 and SEL12 pager ID lists pass 2 to
					// CanDeleteEmergencySequence. ANI lists pass 1 and SEL12 lists pass 2 to
					// CanDeleteANISequence.
					return TierSupport.gobjLocalTier.Networks.CanDeleteEmergencySequence(tier, 1, recordNumbers.Single());

                case dsdbm_items_main.I_DSDBM_SELCALL_NETWORK:
                    // The auto-ack check takes no record number and must pass before
                    // DeleteSequence runs; DeleteSequence is then called with false and -1 as its
                    // last two arguments.
                    if (!TierSupport.gobjLocalTier.Networks.CanDeleteAutoAckSequence(tier))
                    {
                        return false;
                    }

                    return TierSupport.gobjLocalTier.SelcallNetworkPresets.DeleteSequence(tier, itemNumber, recordNumbers.Single(), false, -1);

                case dsdbm_items_main.I_DSDBM_ANI_LISTS:
					return TierSupport.gobjLocalTier.Networks.CanDeleteANISequence(tier, 1, recordNumbers.Single());

                case dsdbm_items_main.I_DSDBM_SEL12_LISTS:
					return TierSupport.gobjLocalTier.Networks.CanDeleteANISequence(tier, 2, recordNumbers.Single());

                case dsdbm_items_main.I_DSDBM_SEL12_PAGER_ID_LISTS:
					return TierSupport.gobjLocalTier.Networks.CanDeleteEmergencySequence(tier, 2, recordNumbers.Single());

                case dsdbm_items_main.I_DSDBM_DTMF_SYSTEM:
                    // DTMF systems and control statuses run the delegate validator first on a
                    // one-element array. The tier-specific delete is only reached when that common
                    // check approves.
                    if (!delegateTier.Validator.DeleteRecords(itemNumber, new int[] { recordNumbers.Single() }))
                    {
                        return false;
                    }

                    return TierSupport.gobjLocalTier.DTMF.DeleteDtmfSystem(tier, recordNumbers.Single());

				case dsdbm_items_main.I_DSDBM_CONTROL_STATUS:
                    if (!delegateTier.Validator.DeleteRecords(itemNumber, new int[] { recordNumbers.Single() }))
                    {
                        return false;
                    }

                    return TierSupport.gobjLocalTier.Statuses.DeleteControlStatus(tier, recordNumbers.Single());

                case dsdbm_items_main.I_DSDBM_NETWORKS:
                    {
                        // The network check runs before the delegate validator, so a local veto
                        // stops the delete before the common validation is asked.
                        if (!TierSupport.gobjLocalTier.Networks.CanDeleteNetwork(tier, recordNumbers.Single()))
                        {
                            return false;
                        }

                        if (!delegateTier.Validator.DeleteRecords(itemNumber, new int[] { recordNumbers.Single() }))
                        {
                            return false;
                        }

                        // After both checks pass, the ANI decode and patch call modules are told
                        // about the removed network. Their results are not checked, so the case
                        // then always returns true.
                        TierSupport.gobjLocalTier.AniDecode.OnDeleteNetwork(tier, recordNumbers.Single());
                        TierSupport.gobjLocalTier.PatchCalls.OnDeleteNetwork(tier, recordNumbers.Single());
                        return true;
                    }

				case dsdbm_items_main.I_DSDBM_GLOBAL_PRESETS:
					return TierSupport.gobjLocalTier.GlobalPresets.CanDeleteGPRecord(tier, recordNumbers.Single());

                case dsdbm_items_main.I_DSDBM_TRUNKED_CHANNEL_BLOCKS:
                    return TierSupport.gobjLocalTier.TrunkedChannelBlocks.OnDeleteTrunkedChannelBlock(tier, recordNumbers.Single(), true);

                case dsdbm_items_main.I_DSDBM_DTMF_CHANNEL_PRESET_CALLS:
                    return TierSupport.gobjLocalTier.DTMF.CanDeleteDtmfChannelPreset(tier, recordNumbers.Single());

                case dsdbm_items_main.I_DSDBM_MPT_NETWORKS:
                    return TierSupport.gobjLocalTier.MPT.OnDeleteMPTNetwork(tier, recordNumbers.Single());

                case dsdbm_items_main.I_DSDBM_MDC1200:
                    return TierSupport.gobjLocalTier.MDC1200.DeleteMDC1200(tier, recordNumbers.Single());

                case dsdbm_items_main.I_DSDBM_TDMA_CHANNELS:
                    return TierSupport.gobjLocalTier.TDMA.OnDeleteTDMAChannel(tier, recordNumbers.Single());

                case dsdbm_items_main.I_DSDBM_MDC_ANI_LISTS:
                    return TierSupport.gobjLocalTier.MDCAniList.OnValidateDeleteANIList(recordNumbers.Single(), tier);

                case dsdbm_items_main.I_DSDBM_MDC_ANI_IDS:
                    return TierSupport.gobjLocalTier.MDCAniList.OnValidateDeleteANIID(recordNumbers.Single(), tier);

                case dsdbm_items_main.I_DSDBM_DMR_NIC:
                    return TierSupport.gobjLocalTier.MPT.OnDeleteDmrNic(tier, itemNumber, recordNumbers.Single());

                case dsdbm_items_main.I_DSDBM_DTMF_SYSTEM_LIST:
                    return TierSupport.gobjLocalTier.NetworkAddressTranslation.OnDeleteNATListRecord(tier, recordNumbers.Single());

                case dsdbm_items_main.I_DSDBM_TALKGROUP:
                    return TierSupport.gobjLocalTier.Talkgroups.OnValidateDeleteTalkgroup(recordNumbers.Single(), tier);

                case dsdbm_items_main.I_DSDBM_TALKGROUP_SET:
                    return TierSupport.gobjLocalTier.Talkgroups.OnValidateDeleteTalkgroupSet(recordNumbers.Single(), tier);

                case dsdbm_items_main.I_DSDBM_CALL_LIST:
                    return TierSupport.gobjLocalTier.CallLists.OnValidateDeleteCallList(recordNumbers.Single(), tier);

                case dsdbm_items_main.I_DSDBM_CALL_ID:
                    return TierSupport.gobjLocalTier.CallLists.OnValidateDeleteCallID(recordNumbers.Single(), tier);

                case dsdbm_items_main.I_DSDBM_STATUS_LIST:
                    return TierSupport.gobjLocalTier.StatusLists.OnValidateDeleteStatusList(recordNumbers.Single(), tier);

                case dsdbm_items_main.I_DSDBM_STATUS_ID:
                    return TierSupport.gobjLocalTier.StatusLists.OnValidateDeleteStatusID(recordNumbers.Single(), tier);

                case dsdbm_items_main.I_DSDBM_GPS_PROFILE:
                    // The GPS module is cast to ProfileBase to reach ValidateDeleteProfile, which
                    // takes the provider and messenger rather than the tier itself.
                    return ((ProfileBase)TierSupport.gobjLocalTier.GPS).ValidateDeleteProfile(
                        tier.CurrentProvider, 
                        tier.Messenger, 
                        recordNumbers.Single());

                case dsdbm_items_main.I_DSDBM_FLEET_MAP:
                    return TierSupport.gobjLocalTier.FleetIdentity.RequestDeleteANN(tier, recordNumbers.Single());

                case dsdbm_items_main.I_DSDBM_OTAP_MOBILE_CONFIG_PROFILE:
                    return TierSupport.gobjLocalTier.Otap.ValidateDeleteProfile(
                        tier.CurrentProvider,
                        tier.Messenger,
                        recordNumbers.Single());

                default:
                    // Items with no TM8200 rules get only the common validation, with every record
                    // number passed through.
                    return delegateTier.Validator.DeleteRecords(itemNumber, recordNumbers);
            }
        }

        /// <summary>
        /// Delete a selected record Channels table for the Tm8200. Tables that require update
        /// after a record is deleted from the Channels table are amended.
        /// </summary>
        /// <param name="objTier">Tm82Tier object.</param>
        /// <param name="lngRecordNr">The current record to delete.</param>
        /// <returns></returns>
        static bool DeleteChannel8200(Itier objTier, Int32 lngRecordNr)
        {
            // A DSDBM_STARTUP_ON_CHANNEL_OR_GROUP value equal to this constant means startup is
            // set to a channel; only in that case is the startup record compared with the deleted
            // channel.
            const Int32 DSDBM_STARTUP_CHANNEL = 1;
            Boolean blnDelete = false;
            string strMsg = string.Empty;
            Int32[] arrItems = null;
            Int32 lngZoneId = 0;
            Int32 lngStartupZoneId = 0;
            Int32 lngStartupGroup = 0;
            Int32 lngGrpCount = 0;
            Int32 lngGrpRemaining = 0;
            Int32 lngUnhideGrpCount = 0;

            // Get some common variables used in this function
            IdbItem ChannelsItem = objTier.CurrentProvider.Items[dsdbm_items_main.I_DSDBM_CHANNEL];

            // Zone ID, tracker ID and channel number are read before anything changes. Later
            // checks identify the channel by tracker ID (scan groups, key settings) or by zone and
            // channel number (presets, IO, CIB table).
            lngZoneId = ChannelsItem.Fields["ZoneID"].ValueLong[lngRecordNr];
            int channelID = ChannelsItem.Fields["ChannelIDTracker"].ValueLong[lngRecordNr];
            int channelNumber = ChannelsItem.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].ValueLong[lngRecordNr];
                
            // -- Validate the row to see if it cane be deleted --
            // Cannot delete any channel if doing so results in no channels or a
            // zone with only hidden channels. If this is the last non-hidden
            // channel of any zone plus no groups are defined then cancel
            // unless we are deleteing a group also (i.e. blnDeleteGroup = true)
            if (ChannelsItem.MinRecords != 0)
            {
                // The visibility rule applies only when the channels item has a nonzero
                // MinRecords. FindMatchesLong collects the records whose HiddenChannel is 0, that
                // is the visible ones. If none match, the else branch refuses the delete outright.
                if (ChannelsItem.FindMatchesLong("HiddenChannel", 0, ref arrItems))
                {
                    // The group check runs only when the record being deleted is the single
                    // visible channel found.
                    if (arrItems.Length == 1 && arrItems[0] == lngRecordNr)
                    {
                        IdbItem scanGroupsItem = objTier.CurrentProvider.Items[dsdbm_items_main.I_DSDBM_SCAN_GROUP];
                        lngGrpCount = scanGroupsItem.RecordCount;
                        lngUnhideGrpCount = scanGroupsItem.CountMatchesLong("ScanType", 0);
                        // lngGrpRemaining counts scan groups whose ScanType is not 0. Deletion is
                        // refused unless at least one group has ScanType 0 and no group has
                        // another type. For example, 3 groups all of type 0 gives 3 and 0, so the
                        // delete is allowed. 3 groups with 2 of type 0 gives 2 and 1, so it is
                        // refused, and no groups at all gives 0 and is refused.
                        lngGrpRemaining = lngGrpCount - lngUnhideGrpCount;

                        if (lngUnhideGrpCount == 0 || lngGrpRemaining != 0)
                        {
                            strMsg = Resources.ThisChannelIsTheOnlyChannelInTheCurrentZoneThatIsNotHiddenThereMustBeAtLeastOneVisibleChannelOrGroup;
                            objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation);
                            return false;
                        }
                    }
                }
                else
                {
                    strMsg = Resources.ThereMustBeAtLeastOneChannelInEachZoneThatIsNotHiddenPleaseUntickHideChannelForAtLeastOneChannelInTh;
                    objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation);
                    return false;
                }
            }

            // Scan group membership is looked up by the channel's tracker ID, not by its channel
            // number.
            if (TierSupport.gobjLocalTier.ScanGroups.IsChannelGroupMember(objTier, channelID))
            {
                strMsg = Resources.ThisChannelIsAMemberOfAtLeastOneScanGroupYouMustRemoveItFromAllScanGroupsBeforeItCanBeDeleted;
                objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation);
                return false;
            }

            // Each of the next four modules can veto the delete. They run in this order, and the
            // first one to return false ends the method, so the later modules are not called.
            if (!TierSupport.gobjLocalTier.GlobalPresets.ChannelDeletion(objTier, lngZoneId, channelNumber))
            {
                return false;
            }

            if (!TierSupport.gobjLocalTier.MPTConventionalChannels.OnDeleteChannel(objTier, lngZoneId, channelNumber))
            {
                return false;
            }

            if (!TierSupport.gobjLocalTier.ProgIO.OnDeleteChannel(objTier, lngZoneId, channelNumber, false))
            {
                return false;
            }

            if (!TierSupport.gobjLocalTier.KeySettings.OnDeleteChannel(objTier, channelID))
            {
                return false;
            }

            // The startup settings are a single record, so every read and write below uses record
            // 1.
            IdbItem Startup = objTier.CurrentProvider.Items[dsdbm_items_main.I_DSDBM_STARTUP_CHANNEL];

            // If we are deleting the channel that is set to run on startup the we need to:
            // 1) Warn the user
            // 2) If required, update the startup record
            if (Startup.Fields["DSDBM_STARTUP_ON_CHANNEL_OR_GROUP"].ValueLong[1] == DSDBM_STARTUP_CHANNEL)
            {
                lngStartupZoneId = Startup.Fields["DSDBM_STARTUP_ZONE_ID"].ValueLong[1];
                // The startup group is stored as a string and converted with Convert.ToInt32. A
                // null value converts to 0, while an empty or non-numeric string throws
                // FormatException.
                lngStartupGroup = Convert.ToInt32(Startup.Fields["DSDBM_STARTUP_GROUP_UI"].ValueString[1]);

                // The match needs both the same zone and the same number. For example, startup
                // zone 3, number 7 matches only channel 7 in zone 3.
                if (lngStartupZoneId == lngZoneId && lngStartupGroup == channelNumber)
                {
                    var warningMessage = Resources.Channel_InZone_IsProgrammedToStartOnPowerUpIfYouProceedStartupChannelOrGroupWillBeSetToPrevi;
                    string label = objTier.CurrentProvider.Items[dsdbm_items_main.I_DSDBM_CHANNEL].Fields["ChannelLabel"].ValueString[lngRecordNr];
                    // The message is filled with the channel number, channel label, zone ID and
                    // zone label in that order. Only a Yes answer lets the delete continue.
                    blnDelete = objTier.Messenger.MsgBox(warningMessage, MsgBoxStyle.Information | MsgBoxStyle.YesNo, new string[] { channelNumber.ToString(), label, lngZoneId.ToString(), TierSupport.gobjLocalTier.ZoneUtilities.GetZoneLabelForMessage(objTier, lngZoneId) }) == MsgBoxResult.Yes;
                    
                    if (blnDelete)
                    {
                        // Setting the flag to 0 means later passes no longer treat startup as a
                        // channel, so the emptied group string is not converted again.
                        Startup.Fields["DSDBM_STARTUP_ON_CHANNEL_OR_GROUP"].set_ValueLong(1, 0);
                        Startup.Fields["DSDBM_STARTUP_GROUP_UI"].set_ValueString(1, string.Empty);
                    }
                    else
                    {
                        return false;
                    }
                }
            }

            // UpdateMasterChannelIdTracker returns true on its only path, so this check does not
            // stop the delete as the method stands.
            if (!UpdateMasterChannelIdTracker(objTier, lngRecordNr))
            {
                return false;
            }

            // Delete the channel preset calls
            DeleteChannelPresetCalls(objTier, lngRecordNr);

            // The CIB table entry is removed last, after every veto has passed and the preset
            // calls have been cleared.
            TierSupport.gobjLocalTier.CibTable.RemoveChannelRecord(objTier, lngZoneId, channelNumber);
            return true;
        }

        /// <summary>
        /// Deletes all the preset calls that use the channel being deleted.  The calls on
        /// the screens are fudged by blanking them when the channel is deleted and selecting
        /// a neighbouring record when the new preset is selected.
        /// </summary>
        /// <param name="objTier"></param>
        /// <param name="lngRecordNr"></param>
        static void DeleteChannelPresetCalls(Itier objTier, Int32 lngRecordNr)
        {
            // These field names are paired by position with argVals, zone first and channel
            // second, for every filter call in this method.
            string[] args = new string[] {
                        "DSDBM_PRESET_CALL_ZONE_REF",
                        "DSDBM_PRESET_CALL_CHANNEL_REF" };

            //Delete the preset calls that reference this channel.
            Iprovider prov = objTier.CurrentProvider;
            IdbItem channelsItem = prov.Items[dsdbm_items_main.I_DSDBM_CHANNEL];
            IdbItem selcallSelcChanItem = prov.Items[dsdbm_items_main.I_DSDBM_SELCALL_CHANNEL];
            IdbItem dtmfSelcChanItem = prov.Items[dsdbm_items_main.I_DSDBM_PRESET_CALL_CHANNELS];
            IdbItem dtmfChanPresetItem = prov.Items[dsdbm_items_main.I_DSDBM_DTMF_SELECTIVE_CHANNELS];
            IdbItem testChanCheckItem = prov.Items[dsdbm_items_main.I_DSDBM_TEST_CHANNEL_CHECK];

            // The deleted channel's zone and number select which selcall channel and DTMF
            // selective channel records are emptied by the two filter calls below.
            Int32 lngChanZoneId = channelsItem.Fields["ZoneID"].ValueLong[lngRecordNr];
            Int32 lngChannelNr = channelsItem.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].ValueLong[lngRecordNr];
            object[] argVals = new object[] { lngChanZoneId, lngChannelNr };

            selcallSelcChanItem.EmptyItemByFilter(args, argVals);
            dtmfChanPresetItem.EmptyItemByFilter(args, argVals);

            // The selcall selective and dtmf selective calls need special treatment to fudge the line on the screen as needed
            dtmfSelcChanItem.EmptyItem(true);
            // The preset call channels item and the test channel check item are emptied
            // completely. They are then refilled from the neighbouring channel, so they act as
            // on-screen copies of another channel's calls.
            testChanCheckItem.EmptyItem(true);

            // Now make a temporary copy of the remaining call (so the calls are correct on the screen)
            if (lngRecordNr == channelsItem.RecordCount)
            {
                // The neighbour is the previous record when the deleted channel is last, otherwise
                // the next one. With 5 channels, deleting record 5 reads record 4 and deleting
                // record 2 reads record 3. With a single channel the index becomes 0.
                lngRecordNr -= 1;
            }
            else
            {
                lngRecordNr += 1;
            }
            lngChanZoneId = channelsItem.Fields["ZoneID"].ValueLong[lngRecordNr];
            lngChannelNr = channelsItem.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].ValueLong[lngRecordNr];

            argVals = new object[] { lngChanZoneId, lngChannelNr };
            // Selcall channel calls of the neighbour are copied into the preset call channels
            // item, and DTMF selective calls of the neighbour into the test channel check item.
            selcallSelcChanItem.CopyToItemByFilter(dtmfSelcChanItem, args, argVals);
            dtmfChanPresetItem.CopyToItemByFilter(testChanCheckItem, args, argVals);
            // Both grids are refreshed so the screen shows the copied calls instead of those of
            // the deleted channel.
            objTier.Messenger.RefreshGridByUIID("DSDBM_SELCALL_CHANNEL_CALL_ID");
            objTier.Messenger.RefreshGridByUIID("DSDBM_DTMF_CHANNEL_PRESET_CALL_ID");
        }

        /// <summary>
        /// Moves the deleted channel's ChannelIdTracker value from the master channel field's
        /// UsedIDs to its UnusedIDs, and always returns true.
        /// </summary>
        private static bool UpdateMasterChannelIdTracker(Itier tier, int recordNr)
        {
            var currentProvider = tier.CurrentProvider;

            var channelIdTracker = currentProvider.Items[dsdbm_items_main.I_DSDBM_CHANNEL].Fields["ChannelIdTracker"].ValueLong[recordNr];
            var masterField = currentProvider.Items[dsdbm_items_main.I_DSDBM_MASTER_CHANNEL].Fields["ChannelIdTracker"];

            // Find returns -1 when the value is not in UsedIDs. In that case nothing is removed,
            // but the value is still added to UnusedIDs below.
            int i = masterField.UsedIDs.Find(channelIdTracker);

            if (i != -1)
            {
                masterField.UsedIDs.Remove(i);
            }
            masterField.UnusedIDs.Add(channelIdTracker);

            return true;
        }

        /// <summary>
        /// Runs the delegate tier's common checks first and the TM8200 checks only if those pass.
        /// The channel references held in other fields are updated in every case, even when
        /// validation failed.
        /// </summary>
        static bool ValidateDeleteChannel(int itemNumber, int recordNumber, Itier primaryTier, Itier delegateTier)
        {
            // Do common validation.
            bool validated = delegateTier.Validator.DeleteRecords(itemNumber, new int[] { recordNumber });
            // A refusal from the common checks leaves validated false, so DeleteChannel8200 and
            // its message boxes are skipped.
            if (validated)
            {
                // Do 8200 validation.
                validated = DeleteChannel8200(primaryTier, recordNumber);
            }

            // Update references to the deleted record from before deleting
            TierSupport.gobjLocalTier.ChannelUtils.UpdateZoneIDandChannelNr(primaryTier.CurrentProvider,
                "ActionParamHomeChannel",
                "DSDBM_HOME_ZONE_ID",
                "DSDBM_HOME_CHANNEL_NR",
                1);

            // Each call names the reference field, followed by its zone ID and channel number
            // fields, and the record to update; the home and preset channel settings are single
            // records.
            TierSupport.gobjLocalTier.ChannelUtils.UpdateZoneIDandChannelNr(primaryTier.CurrentProvider,
                "ActionParamPresetChannel",
                "DSDBM_PRESET_ZONE_ID",
                "DSDBM_PRESET_CHANNEL_NR",
                1);

            // EmChannel can hold several records, so each one from 1 to its RecordCount is updated
            // in turn.
            var emChannelsField = primaryTier.CurrentProvider.get_Field("EmChannel");
            for (int i = 1; i <= emChannelsField.RecordCount; i++)
            {
                TierSupport.gobjLocalTier.ChannelUtils.UpdateZoneIDandChannelNr(primaryTier.CurrentProvider,
                   "EmChannel",
                   "DSDBM_53_ZONE_ID",
                   "DSDBM_53_CHANNEL_NUMBER",
                   i);
            }

            TierSupport.gobjLocalTier.ChannelUtils.UpdateZoneIDandChannelNr(primaryTier.CurrentProvider,
                "GPSPollResponseChannel",
                "DSDBM_GPSPOLL_RESPONSE_ZONE_ID",
                "DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR",
                1);

            // Returns the validation result, which may be false even though the references above
            // were already updated.
            return validated;
        }

        /// <summary>
        /// Checks and carries out a zone delete, then removes or updates what belongs to the zone.
        /// Except for DeleteZoneChannels and Selectors, the calls are keyed by the zone's ZoneID
        /// rather than by its record number.
        /// </summary>
        static bool ValidateDeleteZone(int recordNumber, Itier primaryTier, Itier delegateTier)
        {
            // Check the tracker and sequence are in the correct order before execting rules that do bitwise comparison
            TierSupport.gobjLocalTier.ZoneIdInvariant.CheckSortOrderAndSequence(primaryTier.CurrentProvider.Items[dsdbm_items_main.I_DSDBM_ZONE]);

            // The zones item is read after the sort and sequence check, so the ZoneID taken from
            // it reflects that order.
            var zonesItem = primaryTier.CurrentProvider.Items[dsdbm_items_main.I_DSDBM_ZONE];
            // The ZoneID value identifies the zone in other items. It need not equal the record
            // number, which is why both are passed where a call needs them.
            int zoneId = zonesItem.Fields["ZoneID"].ValueLong[recordNumber];

            // Enable deleting a Zone if it's been programmed as emergency, but check
            // if it's been allocated to an analog address book entry.
            if (primaryTier.CurrentProvider.Items.Exists(dsdbm_items_main.I_DSDBM_ANALOG_ADDR_BOOK) &&
                TierSupport.gobjLocalTier.AddressBookEntry.IsZoneUsedByAnalogAddressBookEntry(
                primaryTier.CurrentProvider,
                zoneId))
            {
                // The message is filled with the zone ID and its zone label.
                primaryTier.Messenger.MsgBox(
                    Resources.Zone_IsUsedInTheAddressBook,
                    MsgBoxStyle.Exclamation,
                    new string[] { zoneId.ToString(), TierSupport.gobjLocalTier.ZoneUtilities.GetZoneLabelForMessage(primaryTier, zoneId) });
                return false;
            }

            string strMsg = string.Empty;
            // The TM8200 tier gets a longer warning than other tiers that use this code. Both
            // messages are given Environment.NewLine as their only argument.
            if (primaryTier.TierName == "TM8200")
            {
                strMsg = Resources.DeletingThisZoneWillAlsoDeleteAllChannelsAndScanGroupsInTheZoneAndAddressBookEntriesOrMptConventiona;
            }
            else
            {
                strMsg = Resources.DeletingThisZoneWillAlsoDeleteAllChannelsAndScanGroupsInTheZone_Tk0_DoYouWishToContinue;
            }

            // A No answer cancels before anything is deleted; every change below happens only
            // after the user agrees.
            if (primaryTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Information | MsgBoxStyle.YesNo, new string[1] { Environment.NewLine }) == MsgBoxResult.No)
            {
                return false;
            }

            // Delete all scan groups plus channels in the zone
            if (!TierSupport.gobjLocalTier.ScanGroups.DeleteScanGroups(primaryTier, zoneId))
            {
                // A false result from either deletion call ends the method before any global
                // preset, MPT conventional, key setting or selector clean-up.
                return false;
            }

            // Delete all channels in a zone, calling base tier function
            // to delete the zone if needed.
            if (!TierSupport.gobjLocalTier.ZoneChannels.DeleteZoneChannels(primaryTier, delegateTier, recordNumber, zoneId))
            {
                return false;
            }

            // Clear any global preset having the zone and channel deleted
            TierSupport.gobjLocalTier.GlobalPresets.DeleteZone(primaryTier, zoneId);

            // Mpt Conventional Groups 
            TierSupport.gobjLocalTier.MPTConventionalChannels.OnDeleteZone(primaryTier, zoneId);

            // Key Settings
            TierSupport.gobjLocalTier.KeySettings.OnDeleteZone(primaryTier, zoneId);

            // RecordCount still includes the zone being deleted, so 2 means one zone will remain.
            // The icon flag is reset for every tier, and the label flag only for TM8200.
            if (zonesItem.RecordCount == 2)
            {
                // There will be only one record left after deleting this record, boolean parameters for a zone will need to be updated to a single record format
                if (primaryTier.TierName == "TM8200")
                {
                    primaryTier.CurrentProvider.get_Field("DSDBM_CONV_ZONE_LABEL_DISPLAY_IN_IDLE").set_ValueLong(1, 0);
                }
                primaryTier.CurrentProvider.get_Field("DSDBM_CONV_ZONE_ICON_DISPLAY_IN_IDLE").set_ValueLong(1, 0);
            }

            // Selectors are updated only when that item exists in the provider, and they receive
            // both the record number and the zone ID.
            if (primaryTier.CurrentProvider.Items.Exists(dsdbm_items_main.I_DSDBM_SELECTORS))
            {
                // Update Selectors for GARTENO Model 8200 Tier
                TierSupport.gobjLocalTier.Selectors.OnDeleteZone(primaryTier, recordNumber, zoneId);
            }

            return true;
        }

        /// <summary>
        /// Three modules can veto the delete, in order: scan groups, global presets, then MPT
        /// conventional channels. Only after all three agree are the members deleted and the
        /// group's tracker ID updated.
        /// </summary>
        static bool ValidateDeleteScanGroup(int recordNumber, Itier primaryTier)
        {
            // Check if we can delete the scan group.
            if (!TierSupport.gobjLocalTier.ScanGroups.CanDeleteGroup(primaryTier, recordNumber))
            {
                return false;
            }

            if (!TierSupport.gobjLocalTier.GlobalPresets.CanDeleteGroup(primaryTier, recordNumber))
            {
                return false;
            }

            if (!TierSupport.gobjLocalTier.MPTConventionalChannels.OnDeleteScanGroup(primaryTier, recordNumber))
            {
                return false;
            }

            // Delete the scan group members
            TierSupport.gobjLocalTier.ScanGroups.DeleteScanGroupMembers(primaryTier, recordNumber);

            TierSupport.gobjLocalTier.ScanGroups.UpdateMasterScanGroupIdTracker(primaryTier, recordNumber);

            // ScanType is read from the group record, which is still present at this point. An
            // in-zone group triggers removal of the in-zone scan groups.
            int groupScanType = primaryTier.CurrentProvider.Items[dsdbm_items_main.I_DSDBM_SCAN_GROUP].Fields["ScanType"].ValueLong[recordNumber];
            if (groupScanType == (int)dsct8200ScanGroup.sgtINZONE)
            {
                TierSupport.gobjLocalTier.ScanGroups.RemoveInZoneScangroups(primaryTier);
            }

            int newInitRecordNr;
            // Chooses the record to show next: the previous one when the last group is deleted,
            // otherwise the next. With 4 groups, deleting 4 gives 3 and deleting 1 gives 2.
            if (recordNumber == primaryTier.CurrentProvider.Items[dsdbm_items_main.I_DSDBM_SCAN_GROUP].RecordCount)
            {
                newInitRecordNr = recordNumber - 1;
            }
            else
            {
                newInitRecordNr = recordNumber + 1;
            }

            // The active group members are only refreshed when the provider is set to update the
            // UI on field changes.
            if (primaryTier.CurrentProvider.UpdateUIOnFieldChange)
            {
                TierSupport.gobjLocalTier.ScanGroups.UpdateActiveGroupMembers(primaryTier, newInitRecordNr, recordNumber);
            }
            return true;
        }

        static bool ValidateDeleteScanGroupMember(int recordNumber, Itier primaryTier)
        {
            string strErrorMsg = string.Empty;
            // The current scan group number is read from record 1 of CurrentScangroup and used
            // directly as the record index into the scan group item.
            Int32 lngGroupId = primaryTier.CurrentProvider.get_Field("CurrentScangroup").ValueLong[1];
            Int32 lngGroupType = primaryTier.CurrentProvider.Items[dsdbm_items_main.I_DSDBM_SCAN_GROUP].Fields["ScanType"].ValueLong[lngGroupId];

            // Members of an in-zone group cannot be removed one by one; the message explains the
            // rule and the delete is refused.
            if (lngGroupType == (int)dsct8200ScanGroup.sgtINZONE)
            {
                strErrorMsg = Resources.ChannelsAreMembersOfAnInzoneScanGroupBasedOnTheInzoneScanMemberFieldChannelsFormSetInzoneScanMemberT;
                primaryTier.Messenger.MsgBox(strErrorMsg, MsgBoxStyle.Exclamation);
                return false;
            }

            int replacementChannelNr = 0;
            // A replacement channel number is chosen for the references to the removed member.
            // With only one member, it is channel number record 1 of the channels field. Otherwise
            // it is the first other member: deleting member 1 of 3 uses member 2, and deleting
            // member 2 uses member 1.
            if (primaryTier.CurrentProvider.get_Field("DSDBM_GROUP_CHANNEL_NR").RecordCount == 1)
            {
                // We are trying to delete the only group, so force a different combo for group and channel
                replacementChannelNr = primaryTier.CurrentProvider.get_Field("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong[1];
            }
            else
            {
                for (int i = 1; i <= primaryTier.CurrentProvider.get_Field("DSDBM_GROUP_CHANNEL_NR").RecordCount; i++)
                {
                    if (i != recordNumber)
                    {
                        replacementChannelNr = primaryTier.CurrentProvider.get_Field("DSDBM_GROUP_CHANNEL_NR").ValueLong[i];
                        break;
                    }
                }
            }

            // Member references are updated before the global preset check. A refusal from
            // CanRemoveGroupMember therefore comes after UpdateGroupMemberRefs has already run.
            if (!TierSupport.gobjLocalTier.ScanGroups.UpdateGroupMemberRefs(primaryTier, replacementChannelNr, recordNumber))
            {
                return false;
            }

            if (!TierSupport.gobjLocalTier.GlobalPresets.CanRemoveGroupMember(primaryTier, recordNumber))
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// The common validation must approve first. After that the selcall system's network
        /// presets are removed, and the filtered preset calls are switched to a neighbouring
        /// system.
        /// </summary>
        static bool ValidateDeleteSelcallSystem(int itemNumber, int recordNumber,  Itier primaryTier, Itier delegateTier)
        {
            // Validate that the selected selcall system row can be deleted first
            if (!delegateTier.Validator.DeleteRecords(itemNumber, new int[] { recordNumber }))
            {
                return false;
            }

            int newRecordNumber;

            Iprovider provider = primaryTier.CurrentProvider;
            IdbField signalSystemNumberField = provider.Items[dsdbm_items_main.I_DSDBM_SELCALL_SYSTEM].Fields["SignalSystemId"];

            // The signal system is identified by its SignalSystemId value, not by its record
            // number.
            int signalSystemNumber = signalSystemNumberField.ValueLong[recordNumber];

            // newRecordNumber actually holds the neighbour's SignalSystemId: the previous record's
            // when the last one is deleted, otherwise the next record's. Deleting record 3 of 3
            // takes the ID stored in record 2.
            if (recordNumber == signalSystemNumberField.RecordCount)
            {
                newRecordNumber = signalSystemNumberField.ValueLong[recordNumber - 1];
            }
            else
            {
                newRecordNumber = signalSystemNumberField.ValueLong[recordNumber + 1];
            }

            // Presets are deleted by the removed system's ID, and the filtered preset calls are
            // then updated using both the neighbour's ID and the removed ID.
            TierSupport.gobjLocalTier.SelcallNetworkPresets.DeleteNetworkPresets(primaryTier, signalSystemNumber);

            TierSupport.gobjLocalTier.SelcallNetworkPresets.UpdateFilteredPresetCalls(primaryTier, newRecordNumber, signalSystemNumber);

            return true;
        }
    }
}
