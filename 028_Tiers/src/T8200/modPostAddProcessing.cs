/*
 * Runs the follow-up work after a record is added or inserted in one of the configuration grids,
 * chosen by the grid id string. CheckAddedRecord and CheckInsertedRecord switch on that id. They
 * either fill in defaults for the new record themselves or hand the work to a handler on
 * TierSupport.gobjLocalTier, and they return a success flag. The private helpers take the last
 * record of the relevant item, or a given record number, as the new one. They give it fresh IDs,
 * generated labels, the current zone or network and the next channel number, and AddScanGroup and
 * UpdateAddedChannel move the IDs they take from UnusedIDs to UsedIDs. The static _withZoneAdding
 * flag carries a zone add over to the channel post-add that follows it.
 */
#region Imports and namespaces


using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;

using Garteno.CalibrationParametersReader;
using Garteno.Utilities;

using ComVectorLib1;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using Garteno.XpaPublicInterface;
using Tiers.T9200;
using Types;
using XpaCore;
using XpaCore.CommonTier;
using TerminalSupportSoftwareResources;

using Crc = System.Int32;
using Family = System.Int32;
using Id = System.Int32;
using Resources = TerminalSupportSoftwareResources.Properties.Resources;

#endregion


namespace Tiers.T8200
{
    internal static class modPostAddProcessing
    {
        /// <summary>
        /// Set by the Zones post-add and cleared by the next Channels9000 post-add. While it is
        /// set, that post-add passes channel number 1 to the voice annunciation default instead of
        /// the new channel's own number. It is static, so every tier and provider in the process
        /// shares it.
        /// </summary>
        private static bool _withZoneAdding;

        #region Functions

        /// <summary>
        /// Dispatches post-add processing for the record just appended to the grid named gridId and
        /// returns the outcome. Cases that assign result report their handler's success, and cases
        /// that only call a void helper keep the initial true. An unknown gridId gives false, and
        /// so do the Network and DTMF cases. Several cases return from inside the switch, and the
        /// finally block still puts provider.UpdateUIOnFieldChange back to its value on entry,
        /// whatever a handler set it to.
        /// </summary>
        public static bool CheckAddedRecord(Itier tier, Itier delegateTier, Iprovider provider, string gridId)
        {
            bool result = true;
            // Captured before any handler runs, so the finally block can restore it even when a
            // case returns early or throws.
            bool updateUIOnFieldChange = provider.UpdateUIOnFieldChange;

            try
            {
                switch (gridId)
                {
                    case "Channels9000":
                        {
                            // UpdateAddedChannel runs first, so the new channel's number is
                            // already written when the annunciation step below reads it.
                            UpdateAddedChannel(tier, provider);
                            if (TierSupport.gobjLocalTier.VoiceAnnunciation.IsVoiceAnnunciationEnabled(tier.CurrentProvider))
                            {
                                IdbItem channel = tier.CurrentProvider.Items[5];
                                // The new channel is the last record of item 5, so RecordCount
                                // serves as its record number. Right after a zone add, the channel
                                // number passed is 1 rather than the value just written to
                                // DSDBM_CHANNEL_CHANNEL_NUMBER.
                                TierSupport.gobjLocalTier.VoiceAnnunciation.AssignDefaultAnnunciationFileToChannel(tier, 5, _withZoneAdding ? 1 : channel.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(channel.RecordCount), channel.RecordCount);
                            }
                            // Cleared whether or not annunciation is enabled, so one zone add
                            // affects at most one channel post-add.
                            _withZoneAdding = false;
                            break;
                        }
                    case "Zones":
                        {
                            // Set before InitialiseZone runs, so any Channels9000 post-add that
                            // follows sees that a zone was just added.
                            _withZoneAdding = true;
                            InitialiseZone(tier, provider);
                            break;
                        }
                    case "ScanGroups":
                        {
                            AddScanGroup(tier, provider);

                            break;
                        }
                    case "GroupMembership":
                        {
                            // Stamps the new member with the current scan group's tracker ID;
                            // AddGroupMembership then fills in its channel, channel number and
                            // zone.
                            InitScanGrpMember(provider, tier);
                            AddGroupMembership(provider);

                            break;
                        }
                    case "Network":
                        {
                            TierSupport.gobjLocalTier.Networks.PostAddNetwork(provider);
                            // The Network case returns false straight after PostAddNetwork instead
                            // of going through result.
                            return false;
                        }
                    case "TrunkChannelBlocks":
                        {
                            AddTrunkChannelBlock(tier, provider);

                            break;
                        }
                    case "GroupAddressTrunking":
                        {
                            result = TierSupport.gobjLocalTier.RadioUnitId.AddGroupAddress(tier, provider);

                            break;
                        }
                    case "AcquisitionAuthorisation":
                        {
                            result = TierSupport.gobjLocalTier.Acquisition.AddAcquisitionAuthorisation(provider);
                            break;
                        }
                    case "NDDPreferenceData":
                        {
                            result = TierSupport.gobjLocalTier.Acquisition.AddNddPreferenceData(provider);
                            break;
                        }
                    case "FleetStructureDefinition":
                        {
                            result = TierSupport.gobjLocalTier.FleetIdentity.OnPostAddFleetStructure(tier, provider);
                            break;
                        }
                    case "ANNInterfleet":
                        {
                            AddANNInterfleet(tier, provider);
                            break;
                        }
                    case "NormalHuntChannels":
                        {
                            result = TierSupport.gobjLocalTier.MPTHuntingParams.OnPostAddNormalHuntChan(tier, provider);
                            break;
                        }
                    case "NonApplicableChannels":
                        {
                            result = TierSupport.gobjLocalTier.MPTHuntingParams.OnPostAddNonApplicableChan(tier, provider);
                            break;
                        }
                    case "SelcallNetworkPresetCalls":
                        {
                            InitialiseSelcallNetworkPresetLabel(tier, provider);
                            // Network preset calls get a generated label first, then the
                            // signalling system and ID setup that the three sequence grids below
                            // also use.
                            InitialiseSelcallNetworkPresetCall(tier, provider, gridId);
                            break;
                        }
                    case "SelcallANISequences":
                    case "SecallAutoAckSequences":
                    case "SelcallEmergencySequences":
                        {
                            InitialiseSelcallNetworkPresetCall(tier, provider, gridId);
                            break;
                        }
                    case "ChannelPresets":
                        {
                            InitialiseSelcallChannelPresetCall(tier, provider);
                            break;
                        }
                    case "grdNetworkType":
                        {
                            result = TierSupport.gobjLocalTier.MPTNetworks.OnPostAddMPTNetworkIdentity(tier);
                            break;
                        }
                    case "Selcall9000":
                        {
                            result = InitialiseSelcallSystem(tier, delegateTier, gridId);
                            // SetUseLabels runs only when the delegate tier's post-add succeeded,
                            // and it gets item 29, the item the current selcall signalling system
                            // is read from.
                            if (result) TierSupport.gobjLocalTier.SelcallUtils.SetUseLabels(tier, tier.CurrentProvider.Items[29]);
                            break;
                        }
                    case "DTMFNetworkPresets":
                        {
                            // Network presets set up the preset sequence first, but only the
                            // preset call step decides the result.
                            TierSupport.gobjLocalTier.DTMF.InitialisePresetSequence(tier, gridId);
                            result = TierSupport.gobjLocalTier.DTMF.InitialisePresetCall(tier);
                            break;
                        }
                    case "DTMFAniSequences":
                        {
                            result = TierSupport.gobjLocalTier.DTMF.InitialisePresetSequence(tier, gridId);
                            break;
                        }
                    case "DTMFEmergencySequences":
                        {
                            result = TierSupport.gobjLocalTier.DTMF.InitialisePresetSequence(tier, gridId);
                            break;
                        }
                    case "DTMFChannelPresets":
                        {
                            result = TierSupport.gobjLocalTier.DTMF.InitialiseChannelPresetCall(tier);
                            break;
                        }
                    case "DTMF":
                        {
                            // A default sequence record is created only when item 64 holds exactly
                            // one record and item 66 is empty; it gets signalling system id 0 and
                            // type 0. In every case a record is then added to item 63 and the case
                            // reports false.
                            if (tier.CurrentProvider.Items[64].RecordCount == 1)
                            {
                                IdbItem dtmfNetworkSequences = tier.CurrentProvider.Items[66];
                                if (dtmfNetworkSequences.RecordCount == 0)
                                {
                                    Int32 seqSys = dtmfNetworkSequences.AddRecord();
                                    dtmfNetworkSequences.Fields["DTMFNetworkPresetSeqSigSysID"].set_ValueLong(seqSys, 0);
                                    dtmfNetworkSequences.Fields["DTMFNetworkPresetSeqType"].set_ValueLong(seqSys, 0);
                                }
                            }

                            tier.CurrentProvider.Items[63].AddRecord();
                            result = false; // Now Add the record.
                            break;
                        }
                    case "ControlStatus9000":
                        {
                            result = TierSupport.gobjLocalTier.Statuses.CheckAddedControlStatus(tier);
                            break;
                        }
                    case "NonControlStatus":
                        {
                            result = TierSupport.gobjLocalTier.Statuses.AddStatusLabel(tier);
                            break;
                        }
                    case "GlobalPreset":
                        {
                            // The three global preset steps form a chain: SetName runs only if
                            // OnPostAdd succeeded, and UpdateNetworkId only if SetName did.
                            result = TierSupport.gobjLocalTier.GlobalPresets.OnPostAdd(tier);

                            if (result)
                            {
                                result = TierSupport.gobjLocalTier.GlobalPresets.SetName(provider, tier);
                            }

                            if (result)
                            {
                                IdbItem globalPreset = TierSupport.gobjLocalTier.GlobalPresets.GetGlobalPresetsItem(tier);
                                // The new global preset is the item's last record, so its zone,
                                // channel group and channel type are read at RecordCount and
                                // passed on together with the item and that record number.
                                int recordCount = globalPreset.RecordCount;
                                result = TierSupport.gobjLocalTier.GlobalPresets.UpdateNetworkId(tier, globalPreset.Fields["DSDBM_GLOBAL_PRESET_ZONE"].get_ValueLong(recordCount), globalPreset.Fields["DSDBM_GLOBAL_PRESET_CHAN_GROUP"].get_ValueLong(recordCount), (pscmgp_globalPresetsChannelType_t)globalPreset.Fields["DSDBM_GLOBAL_PRESET_CHANNEL_TYPE"].get_ValueLong(recordCount), globalPreset, recordCount);
                            }

                            break;
                        }
                    case "NetworkPatchCalls":
                        {
                            result = TierSupport.gobjLocalTier.PatchCalls.AddPatchCall(tier);
                            break;
                        }
                    case "MptConvModePresets":
                        {
                            result = TierSupport.gobjLocalTier.MPTConventionalChannels.OnPostAddConvMpdePreset(tier);
                            break;
                        }
                    case "MptPresetCalls":
                        {
                            // The handler's outcome is not used and result is forced to true, as
                            // in the status message, preset SDM, SubAudSignalling and NAT cases
                            // below.
                            TierSupport.gobjLocalTier.MPTPresetCalls.OnPostAddPresetCall(tier);
                            result = true;
                            break;
                        }
                    case "grdMPTStatusMsg":
                        {
                            TierSupport.gobjLocalTier.MPTStatusMsg.AddMPTStatusValue(tier);
                            result = true;
                            break;
                        }
                    case "grdMPTPresetSDM":
                        {
                            TierSupport.gobjLocalTier.DataParams.AddMPTPresetSDM(tier);
                            result = true;
                            break;
                        }
                    case "SubAudSignalling":
                        {
                            TierSupport.gobjLocalTier.SubAudSignalling.AddSubAudSignalling(tier);
                            result = true;
                            break;
                        }
                    case "grdAniDecode":
                        {
                            result = TierSupport.gobjLocalTier.AniDecode.OnPostAddProcessing(tier);
                            break;
                        }
                    case "grd5DigitLookup":
                        {
                            result = TierSupport.gobjLocalTier.FiveDigitLookup.OnPostAddProcessing(tier);
                            break;
                        }
                    case "DTMFPresets":
                        {
                            // DTMFPresets needs no extra work and simply reports success.
                            result = true;
                            break;
                        }
                    case "Trunked Networks":
                        {
                            result = TierSupport.gobjLocalTier.MPT.OnPostAddNetwork(tier);
                            break;
                        }
                    case "MDC1200":
                        {
                            result = TierSupport.gobjLocalTier.MDC1200.OnPostAddProcessing(tier);
                            break;
                        }
                    case "TDMAChannels":
                        {
                            result = TierSupport.gobjLocalTier.TDMA.AddTDMAChannel(tier);
                            break;
                        }
                    case "ANIIDs":
                        {
                            result = TierSupport.gobjLocalTier.MDCAniList.PostAddProcessingANIID(tier, provider, gridId);
                            break;
                        }
                    case "ANILists":
                        {
                            result = TierSupport.gobjLocalTier.MDCAniList.PostAddProcessingANIList(tier, provider, gridId);
                            break;
                        }
                    case "grdNATLists":
                        {
                            TierSupport.gobjLocalTier.NetworkAddressTranslation.PostAddProcessingNATList(provider);
                            result = true;
                            break;
                        }
                    case "grdNATEntries":
                        {
                            TierSupport.gobjLocalTier.NetworkAddressTranslation.OnAddNATEntryRecord(provider);
                            result = true;
                            break;
                        }
                    case "TalkgroupSets":
                        {
                            // From here on, each case returns its handler's result directly; the
                            // finally block still restores the UI update setting.
                            return TierSupport.gobjLocalTier.Talkgroups.PostAddProcessingTalkgroupSet(tier, provider);
                        }
                    case "TalkGroups":
                        {
                            return TierSupport.gobjLocalTier.Talkgroups.PostAddProcessingTalkgroup(tier, provider);
                        }
                    case "CallLists":
                        {
                            return TierSupport.gobjLocalTier.CallLists.PostAddProcessingCallList(tier, provider, gridId);
                        }
                    case "CallIDs":
                        {
                            return TierSupport.gobjLocalTier.CallLists.PostAddProcessingCallID(tier, provider, gridId);
                        }
                    case "StatusLists":
                        {
                            return TierSupport.gobjLocalTier.StatusLists.PostAddProcessingStatusList(tier, provider, gridId);
                        }
                    case "StatusIDs":
                        {
                            return TierSupport.gobjLocalTier.StatusLists.PostAddProcessingStatusID(tier, provider, gridId);
                        }
                    case "GpsDisplayOptions":
                        {
                            return TierSupport.gobjLocalTier.GPS.PostAddGpsDisplayOption(tier.CurrentProvider);
                        }
                    // ReportTriggers calls PostAddProfile on the GPS object cast to ProfileBase
                    // and reports true regardless.
                    case "ReportTriggers":
                        {
                            ((ProfileBase)TierSupport.gobjLocalTier.GPS).PostAddProfile(tier.CurrentProvider);
                            return true;
                        }
                    case "AutoDistanceSpeedThresholds":
                        {
                            return TierSupport.gobjLocalTier.GPS.PostAddDistanceSpeedThreshold(tier.CurrentProvider);
                        }
                    default:
                        {
                            // Grids with no post-add processing report false.
                            result = false;
                            break;
                        }
                }
            }
            finally
            {
                provider.UpdateUIOnFieldChange = updateUIOnFieldChange;
            }

            return result;
        }

        /// <summary>
        /// Post-processing for a record inserted at recordNumber rather than appended, for a
        /// smaller set of grids. UI updates on tier.CurrentProvider are off for the whole switch
        /// and restored in finally, including after the early returns. Grids not listed return
        /// false. GroupAddressTrunking and the cases that call a void helper report true.
        /// </summary>
        public static bool CheckInsertedRecord(Itier tier, Iprovider provider, string gridId, int recordNumber)
        {
            bool result = false;
            bool updateUIOnFieldChange = tier.CurrentProvider.UpdateUIOnFieldChange;

            try
            {
                tier.CurrentProvider.UpdateUIOnFieldChange = false;
                // Set before the switch so the void-helper cases and the empty
                // GroupAddressTrunking case report success.
                result = true;

                switch (gridId)
                {
                    case "Channels9000":
                        {
                            // Passing recordNumber makes UpdateAddedChannel fill that record and
                            // skip the network, frequency, talkgroup and compliance defaults that
                            // appended channels get.
                            UpdateAddedChannel(tier, provider, recordNumber);
                            break;
                        }
                    case "TrunkChannelBlocks":
                        {
                            InsertTrunkChannelBlock(tier, provider, recordNumber);
                            break;
                        }
                    case "AcquisitionAuthorisation":
                        {
                            return TierSupport.gobjLocalTier.Acquisition.AddAcquisitionAuthorisation(provider);
                        }
                    case "NDDPreferenceData":
                        {
                            return TierSupport.gobjLocalTier.Acquisition.AddNddPreferenceData(provider);
                        }
                    case "ChannelPresets":
                        {
                            InitialiseSelcallChannelPresetCall(tier, provider, recordNumber);
                            break;
                        }
                    case "TDMAChannels":
                        {
                            return TierSupport.gobjLocalTier.TDMA.InsertTDMAChannel(tier, recordNumber);
                        }
                    case "Trunked Networks":
                        {
                            return TierSupport.gobjLocalTier.MPT.OnPostRepeatMPTNetwork(tier, recordNumber);
                        }
                    case "Zones":
                        {
                            // An inserted zone only needs the zone list checked again for sort
                            // order and sequence; no channel or CIB work is done here.
                            TierSupport.gobjLocalTier.ZoneIdInvariant.CheckSortOrderAndSequence(provider.Items[1119]);
                            break;
                        }
                    default:
                        {
                            return false;
                        }
                    // This label sits after default, but in C# the position of a case label does
                    // not matter, so this grid still matches and reports true.
                    case "GroupAddressTrunking":
                        {
                            // Nothing to do.
                            break;
                        }
                }
            }
            finally
            {
                tier.CurrentProvider.UpdateUIOnFieldChange = updateUIOnFieldChange;
            }

            return result;
        }

        /// <summary>
        /// Completes a zone just appended as the last record of item 1119. It gives the zone a new
        /// ID and label and creates a first channel with a CIB copy. It adds an in-zone scan group
        /// when the current zone has one, a selector when item 218 exists, and an entry in the
        /// three-way selector. When the new zone is not the first, the temporary channel is handed
        /// back to the current zone and deleted through the messenger, while the CIB record copied
        /// from it keeps the new zone's ID.
        /// </summary>
        private static void InitialiseZone(Itier tier, Iprovider provider)
        {
            int[] index = null;
            bool isZoneMemberWithUIVisibility = false;
            bool oldUpdateUIOnFieldChange = false;
            bool changingUIOnFieldChange = false;

            try
            {
                IdbItem zones = provider.Items[1119];
                IdbItem channels = provider.Items[5];
                IdbItem cibs = provider.Items[1123];
                IdbItem ScanGroupChannels = provider.Items[18];
                IdbItem selectors = provider.Items[1018];

                // The new zone is the last record, so RecordCount is its record number; a value of
                // 1 means this is the only zone, which later tests rely on.
                int newRecordNumber = zones.RecordCount;

                // Generate new unique Zone ID.
                int newZoneId = zones.Fields["ZoneID"].UnusedIDs[0];

                // changingUIOnFieldChange marks the span in which UI updates are off. The finally
                // block restores the saved setting only if an exception escapes between here and
                // the explicit restore below.
                oldUpdateUIOnFieldChange = provider.UpdateUIOnFieldChange;
                changingUIOnFieldChange = true;
                provider.UpdateUIOnFieldChange = false;

                zones.Fields["ZoneID"].set_ValueLong(newRecordNumber, newZoneId);

                TierSupport.gobjLocalTier.ZoneIdInvariant.CheckSortOrderAndSequence(provider.Items[1119]);
                // Restore the changed back.
                provider.UpdateUIOnFieldChange = oldUpdateUIOnFieldChange;
                changingUIOnFieldChange = false;
                
                // Create a new zone label
                string zoneLabel = Resources.Zone_Tk0_;
                string zoneLabelInitials = Resources.Zn_Tk0_;
                string newZoneLabel = string.Format(zoneLabel, newZoneId);
                // GetNewLabel gets the template formatted with newZoneId as its candidate,
                // together with the unformatted full and short templates, and its result becomes
                // the zone's label.
                zones.Fields["ZoneLabel"].set_ValueString(newRecordNumber, TierSupport.gobjLocalTier.AlphaLabelUtil.GetNewLabel(newRecordNumber, zones, newZoneLabel, "ZoneLabel", zoneLabel, zoneLabelInitials, newZoneId));


                // Read before the channel and CIB records are added below; this is the ID the new
                // CIB record is stamped with further down.
                Int32 nextCIBChannelID = cibs.Fields["ChannelIDTracker"].UnusedIDs[0];
                int zoneIndex = provider["CurrentZoneNr"].ValueLong;
                // Keeps CurrentZoneNr within the zones that existed before this one. For example,
                // with newRecordNumber 3 and CurrentZoneNr 5 it becomes 2, and a 0 becomes 1. The
                // result selects the zone the temporary channel is given back to.
                if (zoneIndex > newRecordNumber)
                {
                    zoneIndex = newRecordNumber - 1; // -1 since we add to the end of the list.
                }

                if (zoneIndex == 0)
                {
                    zoneIndex = 1;
                }
                provider["CurrentZoneNr"].ValueLong = zoneIndex;


                //add the next available channel ID to the message
                tier.Messenger.AddRecord("ChannelId_t9k", "Channels9000");

                // The channel added through the messenger is taken to be the last record of item
                // 5.
                int channelRecordNumber = channels.RecordCount;

                channels.Fields["ZoneID"].set_ValueLong(channelRecordNumber, newZoneId);

                // The field's DefaultValueString is offered as the candidate label, with the short
                // and full channel templates passed along.
                channels.Fields["ChannelLabel"].set_ValueString(channelRecordNumber, TierSupport.gobjLocalTier.ZoneChannels.GetNewGroupChannelLabel(provider, channels.Fields["ChannelLabel"], channelRecordNumber, channels.Fields["ChannelLabel"].DefaultValueString, tier, Resources.Ch_Tk0_, Resources.Channel_Tk0_, 1, true));

                // The CIB record is copied from the channel while the channel still holds the new
                // zone's ID, so the copy keeps that ID after the channel is moved and deleted
                // below.
                Int32 nextRecord = cibs.AddRecord();
                channels.CopyRecordToItem(channelRecordNumber, cibs, nextRecord);
                
                // If the new zone isn't the first zone, we need to delete the first channel of the new zone,
                // to maintain validity internally.
                if (newRecordNumber != 1)
                {
                    // currentZoneId is the ID of the zone chosen by the clamped zoneIndex.
                    int currentZoneId = zones.Fields["ZoneID"].get_ValueLong(zoneIndex);
                    // Only when channels have the in-zone scan member flag: the flag is cleared,
                    // and every record in item 18 or item 1018 that points at this channel number
                    // in currentZoneId is deleted.
                    if (channels.Fields.Exists("DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER"))
                    {
                        channels.Fields["DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER"].set_ValueLong(channelRecordNumber, 0);
                        int chanNr = channels.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(channelRecordNumber);
                        foreach (IdbItem item in new[] { ScanGroupChannels, selectors })
                        {
                            // Record numbers are walked in reverse so that deleting one does not
                            // shift the numbers of records still to be checked.
                            foreach (int recordNumber in Enumerable.Reverse(item.RecordNumbers))
                            {
                                if (item.Fields["DSDBM_GROUP_CHANNEL_ZONE_ID"].get_ValueLong(recordNumber) == currentZoneId &&
                                    item.Fields["DSDBM_GROUP_CHANNEL_NR"].get_ValueLong(recordNumber) == chanNr)
                                {
                                    item.DeleteRecord(recordNumber);
                                }
                            }
                        }
                    }

                    channels.Fields["ZoneID"].set_ValueLong(channelRecordNumber, currentZoneId);
                    // The channel gets currentZoneId before the messenger deletes it. Messenger
                    // messages are shown during the delete only when a debugger is attached, and
                    // the previous setting is then put back.
                    Boolean messageStatus = tier.Messenger.DisplayMessages;
                    tier.Messenger.DisplayMessages = Debugger.IsAttached;
                    tier.Messenger.DeleteRecord("ChannelId_t9k", "Channels9000", channelRecordNumber);
                    tier.Messenger.DisplayMessages = messageStatus;
                }

                // Stamps the new CIB record with the ID read before the channel was added.
                cibs.Fields["ChannelIDTracker"].set_ValueLong(nextRecord, nextCIBChannelID);


                // zoneIndex is reused: it first holds the CurrentZoneNr record number from item
                // 1107, then that zone's ID, which the scan group search below matches on.
                zoneIndex = provider.Items[1107].Fields["CurrentZoneNr"].ValueLong;
                zoneIndex = zones.Fields["ZoneId"].get_ValueLong(zoneIndex);

                clsCIB cib = TierSupport.gobjLocalTier.CibTable;
                int lastChannelInZone = 0;

                // When item 38 has DSDBM_ACROSS_ZONE_CHANNEL_DIALLING and it is 1, the zone's
                // channel number comes from the shared next-number lookup; otherwise it is the
                // default of item 7's CIB channel number field.
                if (provider.Items[38].Fields.Exists("DSDBM_ACROSS_ZONE_CHANNEL_DIALLING")
                && provider.Items[38].Fields["DSDBM_ACROSS_ZONE_CHANNEL_DIALLING"].ValueLong == 1)
                {
                    lastChannelInZone = GetNextChannelOrGroupNumber(tier);
                }
                else
                {
                    lastChannelInZone = provider.Items[7].Fields["DSDBM_CIB_CHANNEL_NUMBER"].DefaultValueLong;
                }

                // The last argument is true only when this is the first zone.
                cib.AddCibRecord(tier, newZoneId, nextCIBChannelID, lastChannelInZone, newRecordNumber == 1);

                cibs.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].set_ValueLong(nextRecord, lastChannelInZone);
                // Item 1123 is sorted again by ZoneID and then by channel number once the new
                // number is in place.
                cibs.SortValuesByField("ZoneID", "DSDBM_CHANNEL_CHANNEL_NUMBER");


                //******************************* RC/CC Info ***********
                IdbItem rxIdbField = provider.Items[16];
                string[] fieldIDs = { "ScanType", "ZoneId" };
                // Searches item 16 for a zone-type scan group of the zone whose ID is now in
                // zoneIndex. Record numbers start at 1, so a result of 0 or less means none was
                // found and the scan group steps are skipped.
                int recordFound = rxIdbField.FindMatch(fieldIDs, new Object[] { pscvcs_scanType_t.ST_ZONE, zoneIndex }, MatchType.MATCH_EXACT);

                if (recordFound > 0)
                {
                    // For TM8200 and TM9300 this block is skipped and isZoneMemberWithUIVisibility
                    // stays false, so the last scan group channel record is deleted below if any
                    // exists.
                    if (tier.TierName != "TM8200" && tier.TierName != "TM9300")
                    {
                        int networkId = cibs.Fields["ChannelNetworkIDUI"].get_ValueLong(nextRecord);
                        int networkIndex = provider.Items[21].Fields["NetworkIDTracker"].FindLong(networkId);
                        isZoneMemberWithUIVisibility = true;

                        // If the new CIB's network has modulation type NMT_IDLE, the first network
                        // with a modulation value from 0 to 2 is looked up. That network's tracker
                        // ID replaces the CIB's network and the CIB becomes an in-zone scan
                        // member. With no such network, the channel is not treated as a visible
                        // member.
                        if (provider.Items[200].Fields["DSDBM_NETWORK_MODULATION_TYPE"].get_ValueLong(networkIndex) == (long)dsdbm_networkModulationType_t.NMT_IDLE)
                        {
                            if (provider.Items[200].Fields["DSDBM_NETWORK_MODULATION_TYPE"].FindMatchesRangeLong(0, 2/*NMT_IDLE=3 is product of MASK(0x03)*/, ref index))
                            {
                                cibs.Fields["ChannelNetworkIDUI"].set_ValueLong(nextRecord, provider.Items[21].Fields["NetworkIDTracker"].get_ValueLong(index[0]));
                                cibs.Fields["DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER"].set_ValueLong(nextRecord, 1);
                            }
                            else
                            {
                                isZoneMemberWithUIVisibility = false;
                            }

                        }
                        else
                        {
                            cibs.Fields["DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER"].set_ValueLong(nextRecord, 1);
                        }
                    }

                    // When the new channel is not a visible zone member, the last record of item
                    // 18 is removed.
                    if (ScanGroupChannels.RecordCount != 0 && !isZoneMemberWithUIVisibility)
                    {
                        ScanGroupChannels.DeleteRecord(ScanGroupChannels.RecordCount);
                    }

                    // The value AddInZoneScangroup returns is used as a record number in item 1016
                    // to fetch the group's tracker ID. AddInZoneScangroupMembers then gets that ID
                    // together with the new zone ID.
                    int currentScanGroupId = TierSupport.gobjLocalTier.ScanGroups.AddInZoneScangroup(tier, newZoneId, recordFound, false);
                    Int32 groupTrackerIndex = provider.Items[1016].Fields["GroupIDTracker"].get_ValueLong(currentScanGroupId);

                    TierSupport.gobjLocalTier.ScanGroups.AddInZoneScangroupMembers(tier, false, newZoneId, currentScanGroupId, groupTrackerIndex);
                }


                //create a new consolidated selector record for the zone
                if (provider.Items.Exists(218))
                {
                    TierSupport.gobjLocalTier.Selectors.ConstructSelectorForZone(tier, newRecordNumber, false);
                }

                //Now Add Zone Channel to Three Way Selector
                TierSupport.gobjLocalTier.ThreeWaySelector.OnAddZone(tier);

            }
            finally
            {
                // Runs the restore only when the explicit restore above was not reached.
                if (changingUIOnFieldChange) tier.CurrentProvider.UpdateUIOnFieldChange = oldUpdateUIOnFieldChange;
            }
        }

        /// <summary>
        /// Completes a scan group just appended as the last record of item 16. It gets a generated
        /// label, a GroupIDTracker value no existing scan group holds, the current zone's ID, and a
        /// group number from the channel number space. Its priority and transmit channels are set
        /// to the zone's lowest channel number. The method then makes it the current scan group,
        /// asks the messenger to add a group membership record, and refreshes the group channel
        /// grid.
        /// </summary>
        private static void AddScanGroup(Itier tier, Iprovider provider)
        {
            int recordNumber = 0;
            string groupLabel = Resources.Group_Tk0_;
            string groupLabelInitials = Resources.Grp_Tk0_;

            IdbItem scanGroups = provider.Items[16];
            int newRecordNumber = scanGroups.RecordCount;
            // The candidate label is the group template formatted with the new record number.
            string newGroupLabel = string.Format(groupLabel, newRecordNumber);
            scanGroups.Fields["GroupLabel"].set_ValueString(newRecordNumber, TierSupport.gobjLocalTier.ZoneChannels.GetNewGroupChannelLabel(provider, scanGroups.Fields["GroupLabel"], newRecordNumber, newGroupLabel, tier, groupLabelInitials, groupLabel, newRecordNumber));


            IdbField rxIdbField = provider.Items[1016].Fields["GroupIDTracker"];
            // The candidate is the first unused tracker ID of item 1016.
            int nextAvailableRxId = rxIdbField.UnusedIDs[0];

            // Skips IDs that are listed as unused but already held by a scan group: each such ID
            // is moved to UsedIDs and the next unused one is tried. For example, with UnusedIDs
            // starting 3, 4 and a group already holding 3, the loop moves 3 and settles on 4. No
            // check is made while item 1016 has no records.
            while (provider.Items[1016].RecordCount != 0 && scanGroups.Fields["GroupIDTracker"].FindLong(nextAvailableRxId) != -1)
            {
                recordNumber = rxIdbField.UnusedIDs.Find(nextAvailableRxId, CVSearchDirection.searchForward);
                if (recordNumber != -1)
                {
                    rxIdbField.UnusedIDs.Remove(recordNumber);
                }

                //Add the removed value to the UsedID Vector
                rxIdbField.UsedIDs.Add(nextAvailableRxId);

                nextAvailableRxId = rxIdbField.UnusedIDs[0];
            }

            scanGroups.Fields["GroupIDTracker"].set_ValueLong(newRecordNumber, nextAvailableRxId);

            // The chosen ID is then taken out of UnusedIDs, if still listed, and added to UsedIDs.
            recordNumber = rxIdbField.UnusedIDs.Find(nextAvailableRxId, CVSearchDirection.searchForward);
            if (recordNumber != -1)
            {
                rxIdbField.UnusedIDs.Remove(recordNumber);
            }

            //Add the removed value to the UsedID Vector
            rxIdbField.UsedIDs.Add(nextAvailableRxId);

            /***********************************
             * Getting the Current Zone ID     *
             ***********************************/
            int currentZoneIndex = provider["CurrentZoneNr"].ValueLong;
            // CurrentZoneNr is a record number in item 1119; the zone's ID is what gets stored on
            // the group.
            currentZoneIndex = provider.Items[1119].Fields["ZoneID"].get_ValueLong(currentZoneIndex);
            scanGroups.Fields["ZoneID"].set_ValueLong(newRecordNumber, currentZoneIndex);


            /***********************************
             * Getting the Default Channel     *
             ***********************************/
            IdbField channelField = provider.Items[5].Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"];
            // Group numbers come from the same lookup as channel numbers. The number is then taken
            // out of the channel number field's UnusedIDs and added to its UsedIDs only if absent,
            // so the channel trackers record it as taken.
            Int32 lastChannelInZone = GetNextChannelOrGroupNumber(tier);


            scanGroups.Fields["DSDBM_GROUP_GROUP_NUMBER_UI"].set_ValueLong(newRecordNumber, lastChannelInZone);
            recordNumber = channelField.UnusedIDs.Find(lastChannelInZone, CVSearchDirection.searchForward);
            if (recordNumber != -1)
            {
                channelField.UnusedIDs.Remove(recordNumber);
            }

            recordNumber = channelField.UsedIDs.Find(lastChannelInZone, CVSearchDirection.searchForward);
            if (recordNumber == -1)
            {
                channelField.UsedIDs.Add(lastChannelInZone);
            }

            IdbField currentScanGroupField = provider["CurrentScanGroup"];
            // The new group is the last record of item 16, so the count is its record number. The
            // value is copied into a boxed local because ValidatingByUIID takes it by reference.
            currentScanGroupField.ValueLong = provider.Items[16].RecordCount;
            Object tempValue = currentScanGroupField.ValueLong;
            tier.Validator.ValidatingByUIID("CurrentScanGroup", ref tempValue);

            // currentZoneIndex now holds the zone ID, not its record number, and that ID is what
            // GetMinChanNrForZone gets.
            Int32 firstChannel = TierSupport.gobjLocalTier.ChannelUtils.GetMinChanNrForZone(tier, currentZoneIndex);
            scanGroups.Fields["Priority1ChannelUI"].set_ValueLong(newRecordNumber, firstChannel);
            scanGroups.Fields["Priority2ChannelUI"].set_ValueLong(newRecordNumber, firstChannel);
            scanGroups.Fields["ScanPresetTxChannelUI"].set_ValueLong(newRecordNumber, firstChannel);

            //Need to do this becuase, the valid values for channel added to the list has to be done during runtime
            //and is not available at design time
            tier.Messenger.AddRecord("GroupChannelUI_t9k", "GroupMembership");

            // Signal altered recordUI to refresh
            tier.Messenger.RefreshGridByUIID("DSDBM_GROUP_CHANNEL_NR");
        }

        /// <summary>
        /// Completes a new channel record and adds its CIB entry. With insertChannelRecord left at
        /// -1, the channel is the last record of item 5 and also gets network, frequency, talkgroup
        /// and compliance defaults; given a record number, it fills that inserted record and skips
        /// those. UI updates on tier.CurrentProvider are turned off on entry and restored on the
        /// last line.
        /// </summary>
        private static void UpdateAddedChannel(Itier tier, Iprovider provider, int insertChannelRecord = -1)
        {
            Int32 insertRecordNumber = 0;

            Boolean updateUIOnFieldChange = tier.CurrentProvider.UpdateUIOnFieldChange;
            tier.CurrentProvider.UpdateUIOnFieldChange = false;

            IdbItem channels = provider.Items[5];
            IdbItem cibs = provider.Items[1123];
            IdbField cibField = cibs.Fields["ChannelIDTracker"];
            IdbField changeField = channels.Fields["ChannelIDTracker"];

            // Takes the first unused CIB channel ID and removes it by index 0. The same ID is
            // dropped from the channel field's unused list if present and added to both used
            // lists, so the two trackers stay in step.
            Int32 nextChannel = cibField.UnusedIDs[0];
            cibField.UnusedIDs.Remove(0);

            Int32 unusedIndex = changeField.UnusedIDs.Find(nextChannel, CVSearchDirection.searchForward);
            if (unusedIndex != -1)
            {
                changeField.UnusedIDs.Remove(unusedIndex);
            }

            cibField.UsedIDs.Add(nextChannel);
            changeField.UsedIDs.Add(nextChannel);

            if (insertChannelRecord == -1)
            {
                insertRecordNumber = channels.RecordCount;
            }
            else
            {
                insertRecordNumber = insertChannelRecord;
            }

            string channelLabel = Resources.Channel_Tk0_;
            string channelLabelInitials = Resources.Ch_Tk0_;
            // The candidate label is the channel template formatted with the record number.
            string newChannelLabel = string.Format(channelLabel, insertRecordNumber);
            provider["5.ChannelLabel"].set_ValueString(insertRecordNumber, TierSupport.gobjLocalTier.ZoneChannels.GetNewGroupChannelLabel(provider, provider["5.ChannelLabel"], insertRecordNumber, newChannelLabel, tier, channelLabelInitials, channelLabel, insertRecordNumber));

            // CurrentZoneNr is a zone record number; the channel stores that zone's ZoneID.
            Int32 currentZone = provider["1107.CurrentZoneNr"].ValueLong;
            Int32 zoneID = provider["1119.ZoneID"].get_ValueLong(currentZone);
            provider["5.ZoneID"].set_ValueLong(insertRecordNumber, zoneID);

            if (insertChannelRecord == -1)
            {
                // Appended channels take the network of the first record of item 21 and zero
                // transmit and receive frequencies passed through LocalizeString.
                provider["5.ChannelNetworkIdUI"].set_ValueLong(insertRecordNumber, provider["21.NetworkIDTracker"].get_ValueLong(1));
                provider["5.ChannelTxFreqUI"].set_ValueString(insertRecordNumber, CommonGlobals.LocalizeString("000.000000"));
                provider["5.ChannelRxFreqUI"].set_ValueString(insertRecordNumber, CommonGlobals.LocalizeString("000.000000"));
            }

            TierSupport.gobjLocalTier.ChannelUtils.AddDefaultFreeFormPresets(tier, insertRecordNumber, 5);

            provider["5.ChannelIDTracker"].set_ValueLong(insertRecordNumber, nextChannel);

            changeField = channels.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"];
            // Uses the same next-number lookup that scan groups use.
            Int32 nextChannelNumber = GetNextChannelOrGroupNumber(tier);
            changeField.set_ValueLong(insertRecordNumber, nextChannelNumber);

            // When this is the only channel, record 1 of item 0 points to it as both home and
            // preset channel, by zone ID, by channel number and by channel ID.
            if (channels.RecordCount == 1)
            {
                var offlineSettings = provider.Items[0];
                offlineSettings.Fields["DSDBM_HOME_ZONE_ID"].set_ValueLong(1, zoneID);
                offlineSettings.Fields["DSDBM_PRESET_ZONE_ID"].set_ValueLong(1, zoneID);
                offlineSettings.Fields["DSDBM_HOME_CHANNEL_NR"].set_ValueLong(1, nextChannelNumber);
                offlineSettings.Fields["DSDBM_PRESET_CHANNEL_NR"].set_ValueLong(1, nextChannelNumber);
                offlineSettings.Fields["PresetChannel"].set_ValueLong(1, nextChannel);
                offlineSettings.Fields["HomeChannel"].set_ValueLong(1, nextChannel);
            }

            // The CIB entry gets the same zone ID, channel ID and channel number as the channel
            // record.
            TierSupport.gobjLocalTier.CibTable.AddCibRecord(tier, zoneID, nextChannel, nextChannelNumber);

            if (insertChannelRecord == -1)
            {
                // The first talkgroup and the compliance-based high transmit power apply to
                // appended channels only.
                TierSupport.gobjLocalTier.Talkgroups.AssignFirstTalkgroup(tier.CurrentProvider, 1, insertRecordNumber);

                if (TierSupport.gobjLocalTier.Compliance.IsBrazilComplianceRequiredForConventionalOrP25Channel(tier.CurrentProvider, insertRecordNumber))
                {
                    channels["TxPower"].set_ValueLong(insertRecordNumber, (int)cpc_txPower_t.TXPOWER_HIGH);
                }
            }

            tier.CurrentProvider.UpdateUIOnFieldChange = updateUIOnFieldChange;
        }

        /// <summary>
        /// Stamps the last record of item 18 with the GroupIDTracker of the scan group at record
        /// CurrentScanGroup in item 16, which ties the new member to the current group.
        /// </summary>
        private static void InitScanGrpMember(Iprovider provider, Itier tier)
        {
            IdbItem scanGrpMem = provider.Items[18];
            scanGrpMem.Fields["GroupIdTracker"].set_ValueLong(scanGrpMem.Fields["GroupIdTracker"].RecordCount, provider["16.GroupIDTracker"].get_ValueLong(provider["CurrentScanGroup"].ValueLong));
        }

        /// <summary>
        /// Completes a trunk channel block just appended as the last record of item 1144. It
        /// becomes a single-channel block starting right after the previous block's stop channel,
        /// with its spacing values converted and the current MPT network ID set. UI updates are off
        /// during the writes and restored at the end.
        /// </summary>
        private static void AddTrunkChannelBlock(Itier tier, Iprovider provider, int recordCount = -1)
        {
            Int32 startChannel = 0;
            Int32 maxOfPreviousStopChannel = 0;
            Int32 stopChannel = 0;

            Boolean updateUIOnFieldChange = tier.CurrentProvider.UpdateUIOnFieldChange;
            tier.CurrentProvider.UpdateUIOnFieldChange = false;

            IdbItem channels = provider.Items[1144];
            Int32 channelCount = channels.RecordCount;

            //Add default RxTxSpacing which is 1000 units
            channels.Fields["DSDBM_MPT_TRK_RX_CHAN_SPACE_UI"].set_ValueString(channelCount, CommonGlobals.ConvertHzTokHz(channels.Fields["DSDBM_MPT_TRK_RX_CHAN_SPACE_UI"].get_ValueString(channelCount)));
            // As with the receive spacing above, the transmit spacing is replaced by
            // ConvertHzTokHz of its current string value.
            channels.Fields["DSDBM_MPT_TRK_TX_CHAN_SPACE_UI"].set_ValueString(channelCount, CommonGlobals.ConvertHzTokHz(channels.Fields["DSDBM_MPT_TRK_TX_CHAN_SPACE_UI"].get_ValueString(channelCount)));
            // Record numbers start at 1, so a count above 1 means an earlier block exists and the
            // new start is its stop channel plus 1; otherwise the start is 1.
            if (channelCount > 1)
            {
                startChannel = channels.Fields["DSDBM_MPT_TRK_STOP_CHANNEL_UI"].get_ValueLong(channelCount - 1) + 1;  //Default startChannel supersedes the previous trunk block record stopChannel,
            }
            else
            {
                startChannel = 1;
            }

            // The start field's Max is the highest channel number a block may use.
            var maximumChannelInContainer = Convert.ToInt32(channels.Fields["DSDBM_MPT_TRK_START_CHANNEL_UI"].Max);

            // When the new block would start past Max, it is pinned to Max and earlier blocks are
            // pushed down. maxOfPreviousStopChannel holds each visited record's start. Going
            // backwards, each block's stop drops by 1, and a single-channel block also has its
            // start lowered, so the walk goes on; the first wider block just shrinks and ends it.
            // Example: Max 1024 and a previous block of 1000 to 1024 give a new start of 1024 and
            // a previous block of 1000 to 1023.
            if (startChannel > maximumChannelInContainer)
            {
                startChannel = maximumChannelInContainer;
                for (int index = channelCount - 1; index > 0 && maxOfPreviousStopChannel == stopChannel; index--)
                {
                    maxOfPreviousStopChannel = channels.Fields["DSDBM_MPT_TRK_START_CHANNEL_UI"].get_ValueLong(index);
                    stopChannel = channels.Fields["DSDBM_MPT_TRK_STOP_CHANNEL_UI"].get_ValueLong(index);

                    if (maxOfPreviousStopChannel == stopChannel)
                    {
                        channels.Fields["DSDBM_MPT_TRK_START_CHANNEL_UI"].set_ValueLong(index, maxOfPreviousStopChannel - 1);
                    }

                    channels.Fields["DSDBM_MPT_TRK_STOP_CHANNEL_UI"].set_ValueLong(index, stopChannel - 1);
                }
            }

            // The new block starts and stops on the same channel.
            channels.Fields["DSDBM_MPT_TRK_START_CHANNEL_UI"].set_ValueLong(channelCount, startChannel);
            channels.Fields["DSDBM_MPT_TRK_STOP_CHANNEL_UI"].set_ValueLong(channelCount, startChannel);

            /************************
            * Add Network Id       *
            *************************/

            int currentNetworkId = provider.Items[1107].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].ValueLong;
            // DSDBM_CURRENT_MPT_NETWORK_ID is a record number in item 106; the block stores that
            // record's tracker ID.
            currentNetworkId = provider.Items[106].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(currentNetworkId);
            channels.Fields["DSDBM_MPT_TRK_NETWORK_ID"].set_ValueLong(channelCount, currentNetworkId);

            tier.CurrentProvider.UpdateUIOnFieldChange = updateUIOnFieldChange;
        }

        /// <summary>
        /// Fits a trunk channel block inserted at recordNumber into the chain of blocks as a single
        /// channel. It then adjusts the neighbouring blocks so they stay contiguous: either
        /// forward, raising later start channels, or backward, lowering earlier stop channels. It
        /// also converts large spacing values and sets the current MPT network ID. Provider UI
        /// updates are off during the work, and a grid refresh is requested at the end.
        /// </summary>
        private static void InsertTrunkChannelBlock(Itier tier, Iprovider provider, int recordNumber)
        {
            int currentIndex = recordNumber;
            Id startChannel = 0;
            Boolean isEndRecord = false;
            Boolean currentUIUpdate = provider.UpdateUIOnFieldChange;
            provider.UpdateUIOnFieldChange = false;
            IdbItem trunking = provider.Items[1144];
            IdbField startChannelField = trunking.Fields["DSDBM_MPT_TRK_START_CHANNEL_UI"];
            IdbField stopChannelField = trunking.Fields["DSDBM_MPT_TRK_STOP_CHANNEL_UI"];

            // The default start is the previous block's stop plus 1, or 1 when inserting at the
            // first record.
            if (currentIndex > 1)
            {
                startChannel = stopChannelField.get_ValueLong(currentIndex - 1) + 1;
            }
            else
            {
                startChannel = 1;
            }

            //if the new record is the end record of the trunking index block
            if ((stopChannelField.Max - startChannel) == (trunking.RecordCount - currentIndex - 1))
            {
                isEndRecord = false;
                startChannel--;
            }
            else
            {
                isEndRecord = true;
            }

            //Add default RxTxSpacing which is 1000 units
            String currentRxSpacing = trunking.Fields["DSDBM_MPT_TRK_RX_CHAN_SPACE_UI"].get_ValueString(currentIndex);

            if (Convert.ToDouble(currentRxSpacing) > 1000)
            {
                trunking.Fields["DSDBM_MPT_TRK_RX_CHAN_SPACE_UI"].set_ValueString(currentIndex, CommonGlobals.ConvertHzTokHz(currentRxSpacing));
            }

            String currentTxSpacing = trunking.Fields["DSDBM_MPT_TRK_TX_CHAN_SPACE_UI"].get_ValueString(currentIndex);

            if (Convert.ToDouble(currentTxSpacing) > 1000)
            {
                trunking.Fields["DSDBM_MPT_TRK_TX_CHAN_SPACE_UI"].set_ValueString(currentIndex, CommonGlobals.ConvertHzTokHz(currentTxSpacing));
            }

            startChannelField.set_ValueLong(currentIndex, startChannel);
            stopChannelField.set_ValueLong(currentIndex, startChannel);

            //if the blocks are not added at the end, do the shifts 
            if (isEndRecord)
            {
                // Forward pass: each later block's start becomes the previous stop plus 1, and its
                // stop is raised to match if it would fall below. The pass ends at the first block
                // whose start already fits, or after the last record.
                while (currentIndex < trunking.RecordCount)
                {
                    currentIndex++;
                    startChannel = stopChannelField.get_ValueLong(currentIndex - 1) + 1;

                    //if the block record already exists, do not execute the next statements
                    if (startChannel == startChannelField.get_ValueLong(currentIndex))
                    {
                        break;
                    }
                    else
                    {
                        startChannelField.set_ValueLong(currentIndex, startChannel);

                        if (startChannel > stopChannelField.get_ValueLong(currentIndex))
                        {
                            stopChannelField.set_ValueLong(currentIndex, startChannel);
                        }
                    }

                }
            }
            else
            {
                // Backward pass: each earlier block's stop becomes the next block's start minus 1,
                // and its start is lowered if it would be above that. The pass ends at the first
                // block whose stop already fits, or at record 1.
                while (currentIndex > 1)
                {
                    currentIndex--;
                    startChannel = startChannelField.get_ValueLong(currentIndex + 1) - 1;

                    //if the block record already exists or the parameters input is not correct, do not execute the next statements
                    if (startChannel == stopChannelField.get_ValueLong(currentIndex))
                    {
                        break;
                    }
                    else
                    {
                        stopChannelField.set_ValueLong(currentIndex, startChannel);

                        if (startChannel < startChannelField.get_ValueLong(currentIndex))
                        {
                            startChannelField.set_ValueLong(currentIndex, startChannel);
                        }
                    }
                }
            }

            /************************
            * Add Network Id       *
            *************************/

            int currentNetworkId = provider.Items[1107].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].ValueLong;
            // The network ID goes on recordNumber, the inserted record, because currentIndex has
            // moved during the pass.
            currentNetworkId = provider.Items[106].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(currentNetworkId);
            trunking.Fields["DSDBM_MPT_TRK_NETWORK_ID"].set_ValueLong(recordNumber, currentNetworkId);

            provider.UpdateUIOnFieldChange = currentUIUpdate;
            // Refreshes the start channel grid, since blocks other than the inserted one may have
            // changed.
            tier.Messenger.RefreshGridByUIID("DSDBM_MPT_TRK_START_CHANNEL_UI");
        }

        /// <summary>
        /// Gives the last record of partition 1076 a generated label, using the preset template
        /// formatted with its record number as the candidate.
        /// </summary>
        private static void InitialiseSelcallNetworkPresetLabel(Itier tier, Iprovider provider)
        {
            const Int32 PARTITION_ID_NETWORK_PRESET_CALL = 1076;

            IdbItem presetCall = provider.Items[PARTITION_ID_NETWORK_PRESET_CALL];
            Int32 recordNumber = presetCall.RecordCount;

            string presetCallLabel = Resources.Preset_Tk0_;
            string presetCallInitials = Resources.Pre_Tk0_;
            string newPresetLabel = string.Format(presetCallLabel, recordNumber);
            presetCall.Fields["DSDBM_SELCALL_FREE_FORM_LABEL"].set_ValueString(recordNumber, TierSupport.gobjLocalTier.AlphaLabelUtil.GetNewLabel(recordNumber, provider.Items[1076], newPresetLabel, "DSDBM_SELCALL_FREE_FORM_LABEL", presetCallLabel, presetCallInitials, recordNumber));
        }

        /// <summary>
        /// Sets the signalling system and a fresh ID on the last record of the partition that
        /// matches gridId; only the four selcall grid ids CheckAddedRecord routes here are mapped.
        /// For ANI, auto-acknowledge and emergency sequences, when the signalling system supports
        /// channel selcalls and this is the first record, a yes/no message box asks the user and
        /// the answer is stored in DSDBM_PCA_UPDATE_CHANNELS_FLAG.
        /// </summary>
        private static void InitialiseSelcallNetworkPresetCall(Itier tier, Iprovider provider, string gridId)
        {
            Int32 partitionId = 0;
            string fieldId = string.Empty;
            // CURRENTSELCALLNUMBER is a record number in item 29; signalSystem ends up holding
            // that record's SignalSystemId.
            Id signalSystem = provider["CURRENTSELCALLNUMBER"].ValueLong;
            signalSystem = provider.Items[29].Fields["SignalSystemId"].get_ValueLong(signalSystem);

            switch (gridId)
            {
                case "SelcallNetworkPresetCalls":
                    {
                        partitionId = 1076; /* Selcall network preset call partition. */
                        fieldId = "DSDBM_SELCALL_NETWORK_PRESET_CALL_ID";
                        break;
                    }
                case "SelcallANISequences":
                    {
                        partitionId = 1078;
                        fieldId = "DSDBM_SELCALL_ANI_ID";
                        break;
                    }
                case "SecallAutoAckSequences":
                    {
                        partitionId = 1080;
                        fieldId = "DSDBM_SELCALL_AUTOACK_ID";
                        break;
                    }
                case "SelcallEmergencySequences":
                    {
                        partitionId = 1082;
                        fieldId = "DSDBM_SELCALL_EMERGENCY_ID";
                        break;
                    }
            }

            IdbItem presetCall = provider.Items[partitionId];
            Int32 recordNumber = presetCall.RecordCount;
            presetCall.Fields["DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID"].set_ValueLong(recordNumber, signalSystem);

            IdbField networkIDField = presetCall.Fields[fieldId];
            // GetNextAvailableId is called on the field looked up through provider.get_Field with
            // the same id.
            networkIDField.set_ValueLong(recordNumber, provider.get_Field(fieldId).GetNextAvailableId());

            if (partitionId == 1078 /* Selcall ANI. */ || partitionId == 1080 /* Selcall Autoack. */ || partitionId == 1082 /* Selcall Emergancy. */)
            {
                /* Set the UPDATE_ALL_CHANNELS flag by default if the signalling system supports channel selcalls. */
                if (TierSupport.gobjLocalTier.SelcallUtils.SigSysHasChannels(tier, signalSystem, (int)selcallAddressType_t.ADDRESSTYPE_PRESETCALL) && (presetCall.RecordCount == 1))
                {
                    // RecordCount == 1 means the new record is record 1, so the answer goes to
                    // record 1: 1 for Yes, 0 for No.
                    string msg = Resources.DoYouWishToUseThisSequenceByDefaultForAllChannelsOnNetworksUsingThisSignallingSystem;
                    if (tier.Messenger.MsgBox(msg, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.Yes)
                    {
                        presetCall.Fields["DSDBM_PCA_UPDATE_CHANNELS_FLAG"].set_ValueLong(1, 1);
                    }
                    else
                    {
                        presetCall.Fields["DSDBM_PCA_UPDATE_CHANNELS_FLAG"].set_ValueLong(1, 0);
                    }
                }
            }
        }

        /// <summary>
        /// Completes a channel preset call record in item 1074, either the last one or the one
        /// given by record. It gets a generated label, the zone ID and channel number of the
        /// channel at CurrentChannelNr, and the next available channel call ID.
        /// </summary>
        private static void InitialiseSelcallChannelPresetCall(Itier tier, Iprovider provider, int record = -1)
        {
            Int32 recordNumber = 0;
            string presetCallLabel = Resources.PresetCall_Tk0_;
            string presetCallInitials = Resources.Pre_Tk0_;

            IdbItem channels = provider.Items[5];
            IdbItem presetCall = provider.Items[1074];

            if (record == -1)
            {
                recordNumber = presetCall.RecordCount;
            }
            else
            {
                recordNumber = record;
            }

            // The candidate label is fixed text followed by the record number, and the resource
            // templates are passed as the full and short forms.
            presetCall.Fields["DSDBM_PRESET_CALL_LABEL"].set_ValueString(recordNumber, TierSupport.gobjLocalTier.AlphaLabelUtil.GetNewLabel(recordNumber, provider.Items[1074], "Preset Call " + recordNumber, "DSDBM_PRESET_CALL_LABEL", presetCallLabel, presetCallInitials, recordNumber));

            Int32 currentChannel = provider["CurrentChannelNr"].ValueLong;
            // CurrentChannelNr is a record number in item 5; the preset stores that channel's zone
            // ID and channel number, not the record number.
            presetCall.Fields["DSDBM_PRESET_CALL_ZONE_REF"].set_ValueLong(recordNumber, channels.Fields["ZoneID"].get_ValueLong(currentChannel));
            presetCall.Fields["DSDBM_PRESET_CALL_CHANNEL_REF"].set_ValueLong(recordNumber, channels.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(currentChannel));


            IdbField networkIDField = presetCall.Fields["DSDBM_SELCALL_CHANNEL_CALL_ID"];
            networkIDField.set_ValueLong(recordNumber, tier.CurrentProvider.get_Field("DSDBM_SELCALL_CHANNEL_CALL_ID").GetNextAvailableId());
        }

        /// <summary>
        /// Hands the post-add for the current provider to delegateTier's provider owner. Only if
        /// that succeeds are item 49's values cleared, with true passed on to ClearItemValues.
        /// Returns the delegate's result.
        /// </summary>
        private static bool InitialiseSelcallSystem(Itier tier, Itier delegateTier, string gridId)
        {
            Iprovider provider = tier.CurrentProvider;
            Boolean result = delegateTier.ProviderOwner.PostAddProcessing(provider, gridId);

            if (result)
            {
                /* Clear System params */
                provider.ClearItemValues(49, true);
            }

            return result;
        }

        /// <summary>
        /// Fills in defaults for the interfleet record numbered by item 117's record count, but
        /// only when the current MPT network uses the ANN dialling scheme; for other schemes
        /// nothing is written. It always returns true.
        /// </summary>
        public static bool AddANNInterfleet(Itier tier, Iprovider provider)
        {
            const Int32 PRE_FPPM_EP = 0;

            Int32 fleetMapCount = provider.Items[117].RecordCount;
            Int32 inputEPValue = 0;
            Int32 epValue = 0;

            IdbItem parentGrid = tier.CurrentProvider.Items[1216];
            // index is the current MPT network's record number, read from record 1 of item 1107,
            // and selects whose dialling scheme is checked.
            Int32 index = tier.CurrentProvider.Items[1107].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);

            if (provider.get_Field("DSDBM_MPT_DIALLING_SCHEME").get_ValueLong(index) == (long)DiallingScheme_t.DS_ANN)
            {
                // The numbering model is read from record 1 and sets the prefix: empty for 6-digit
                // decimal, 0 for 7-digit, 00 for either 8-digit model. Any other model leaves the
                // prefix as it is.
                dsdbm_annNumberingModel_t annNumberingModel = (dsdbm_annNumberingModel_t)provider.get_Field("DSDBM_MPT_ANN_NUMBERING_MODEL").get_ValueLong(1);

                switch (annNumberingModel)
                {
                    case dsdbm_annNumberingModel_t.ANN_NM_6_DIGIT_DECIMAL:
                        {
                            provider.get_Field("DSDBM_MPT_ANN_PREFIX_UI").set_ValueString(fleetMapCount, string.Empty);
                            break;
                        }
                    case dsdbm_annNumberingModel_t.ANN_NM_7_DIGIT:
                        {
                            provider.get_Field("DSDBM_MPT_ANN_PREFIX_UI").set_ValueString(fleetMapCount, "0");
                            break;
                        }
                    case dsdbm_annNumberingModel_t.ANN_NM_8_DIGIT_NO_COUNTRY:
                    case dsdbm_annNumberingModel_t.ANN_NM_8_DIGIT:
                        {
                            provider.get_Field("DSDBM_MPT_ANN_PREFIX_UI").set_ValueString(fleetMapCount, "00");
                            break;
                        }
                }

                // GetFPPMEP fills inputEPValue and epValue by reference, and only inputEPValue is
                // compared. Above PRE_FPPM_EP (0) the fleet becomes 0 and the unit ID 200;
                // otherwise the fleet becomes 00 and the unit ID is left unchanged.
                TierSupport.gobjLocalTier.ANN.GetFPPMEP(tier.CurrentProvider, ref inputEPValue, ref epValue, parentGrid, index, PRE_FPPM_EP, false);

                if (inputEPValue > PRE_FPPM_EP)
                {
                    provider.get_Field("DSDBM_MPT_ANN_FLEET_UI").set_ValueString(fleetMapCount, "0");
                    provider.get_Field("DSDBM_MPT_ANN_UNIT_ID").set_ValueLong(fleetMapCount, 200);
                }
                else
                {
                    provider.get_Field("DSDBM_MPT_ANN_FLEET_UI").set_ValueString(fleetMapCount, "00");
                }
            }

            return true;
        }
        #endregion

        #region Utility methods

        /// <summary>
        /// Returns the first channel number the combo list offers for DSDBM_CHANNEL_CHANNEL_NUMBER,
        /// skipping a leading 0 when a second entry exists; channels and scan groups both take
        /// their numbers from here. For example, entries 0 and 7 give 7, and a lone 0 gives 0. An
        /// empty list makes channelNumbers[0] throw ArgumentOutOfRangeException, and non-numeric
        /// text makes Convert.ToInt32 throw FormatException.
        /// </summary>
        private static Int32 GetNextChannelOrGroupNumber(Itier tier)
        {
            List<string> channelNumbers = new List<string>();

            string strSelection = "DSDBM_CHANNEL_CHANNEL_NUMBER";
            modComboItems.GetComboItemsByUIID(tier, tier.CurrentProvider, strSelection, 1, channelNumbers);
            Int32 chanNum = Convert.ToInt32(channelNumbers[0]);
            if (chanNum == 0 && channelNumbers.Count > 1)
                chanNum = Convert.ToInt32(channelNumbers[1]);

            return chanNum;
        }

        /// <summary>
        /// Picks a channel for the group membership record just appended to item 18. It takes the
        /// first CIB record of the current zone, in item 7 order, whose channel number no record of
        /// item 18 uses, whatever that record's group. The channel's ID and number and the zone ID
        /// are written to the new record. If every channel in the zone is already used, the last
        /// channel visited is taken.
        /// </summary>
        private static void AddGroupMembership(Iprovider provider)
        {
            int chanNumber = 0;
            Int32 channelId = 0;
            VLong chanNumbers = new VLong();

            int lastChannel = provider.Items[18].RecordCount;
            chanNumbers.Capacity = lastChannel;               /* Set the internal buffer to the required final size */
            chanNumbers.Sorted = true;
            chanNumbers.Unique = false; /* don't replace if a matching item is being added. */

            // The new record's channel number is set to -1 first, so its own value cannot match a
            // real channel when the list is built.
            provider.get_Field("18.DSDBM_GROUP_CHANNEL_NR").set_ValueLong(lastChannel, -1);

            Id currentZoneID = provider["CurrentZoneNr"].ValueLong;
            currentZoneID = provider.Items[1119].Fields["ZoneID"].get_ValueLong(currentZoneID);

            for (int index = 1; index <= lastChannel; index++)
            {
                chanNumbers.Add(provider.get_Field("18.DSDBM_GROUP_CHANNEL_NR").get_ValueLong(index));
            }

            IdbItem CibItem = provider.Items[7];
            // The walk starts at the zone's first CIB record and stops at the first record of
            // another zone, so it only sees the zone's records that directly follow that first
            // one. Example: zone channels 1, 2 and 3 with 1 and 2 already used gives 3.
            int recordFound = CibItem.Fields["DSDBM_CIB_ZONE_ID"].FindLong(currentZoneID, CVSearchDirection.searchForward);

            //Now finding the next availale channel in the current zone
            for (int index = recordFound; index <= CibItem.RecordCount; index++)
            {
                Id nextZoneId = CibItem.Fields["DSDBM_CIB_ZONE_ID"].get_ValueLong(index);

                //If we are out of the current zone, break out
                if (nextZoneId != currentZoneID)
                {
                    break;
                }
                else
                {
                    channelId = CibItem.Fields["CibChannelID"].get_ValueLong(index);
                    chanNumber = CibItem.Fields["DSDBM_CIB_CHANNEL_NUMBER"].get_ValueLong(index);

                    //If we find a CN/Channel which is not a member of group, break out
                    if (chanNumbers.Find(chanNumber, CVSearchDirection.searchForward) == -1)
                    {
                        break;
                    }
                }
            }

            // channelId and chanNumber hold the values of the last record examined before the loop
            // ended.
            provider.get_Field("18.GroupChannelUI").set_ValueLong(lastChannel, channelId);
            provider.get_Field("18.DSDBM_GROUP_CHANNEL_NR").set_ValueLong(lastChannel, chanNumber);
            provider.get_Field("18.DSDBM_GROUP_CHANNEL_ZONE_ID").set_ValueLong(lastChannel, currentZoneID);
        }
        #endregion
    }
}
