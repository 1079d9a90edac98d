/*
 * Keeps the conventional-mode preset table in two forms and in step with each other: item 135
 * holds the rows of every network as stored, and item 1135 is the editable copy holding only the
 * current network's rows. OnPostRead converts the stored values into their editing form in item
 * 135 and then fills item 1135 with the current network's rows. OnFormValidate puts the edited
 * rows back into item 135, and OnPreWrite converts them back and sorts them. Between these calls,
 * the change and delete handlers keep each preset's zone and channel or group reference valid in
 * both items, and the Get methods fill drop-down lists.
 */
using System;
using System.Windows.Forms;
using System.Collections.Generic;
using Microsoft.VisualBasic;
using ComVectorLib1;
using Types;
using Garteno.DataSchema;
using TerminalSupportSoftwareResources.Properties;

namespace Tiers.T8200
{
    /// <summary>
    /// Holds no fields. Every method works through the provider it is given or the tier's current
    /// provider, so calls share state only through the provider's items and the
    /// TierSupport.gobjLocalTier helpers.
    /// </summary>
    class clsMPTConvChannels
    {
        /// <summary>
        /// Fills xComboItems with the access numbers offered for record lngRec of item 1135. The
        /// list is cleared first, so its previous contents never survive.
        /// </summary>
        public void GetAccessNums(Iprovider objProvider, int lngRec, List<string> xComboItems)
        {
            // Record 1 of item 1107 holds the current network ID, which is then used as the record
            // number in item 115 to read that network's dialling scheme.
            int mptNetworkID = objProvider.Items[1107].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
            int mptDiallingScheme = objProvider.Items[115].Fields["DSDBM_MPT_DIALLING_SCHEME"].get_ValueLong(mptNetworkID);

            IdbField convChanAccNumCol = objProvider.Items[1135].Fields["DSDBM_MPT_CONV_CHAN_ACCESS_NUMBER_UI"];
            VLong convChanAccNums = convChanAccNumCol.UnusedIDs;
            int convChanAccNumsCount = convChanAccNums.Count;

            // When unused numbers exist, the list holds only those numbers, and the current
            // record's own value is not added.
            if (convChanAccNumsCount > 0)
            {
                xComboItems.Clear();
                for (int i = 0; i <= convChanAccNumsCount - 1; i++)
                {
                    int convChanAccNum = convChanAccNums[i];
                    // Access number 110 is offered unless the scheme is 3. For example, unused
                    // numbers 108, 109 and 110 with scheme 3 give "108" and "109"; with any other
                    // scheme all three are listed.
                    if ((convChanAccNum != 110) | (mptDiallingScheme != 3))
                    {
                        xComboItems.Add(convChanAccNum.ToString());
                    }
                }
            }
            else
            {
                // No unused numbers are left, so the only choice offered is the record's current
                // access number, which keeps the combo from being empty.
                xComboItems.Clear();
                xComboItems.Add(convChanAccNumCol.get_ValueLong(lngRec).ToString());
            }
        }

        /// <summary>
        /// Lists zones for record lngRec, passing true as the first flag to GetZones only when the
        /// preset targets a group. This matches how OnChangeChannelType asks for zones for each
        /// type.
        /// </summary>
        public void GetZones(Iprovider objProvider, int lngRec, List<string> xComboItems)
        {
            var chanType = (pscmgp_globalPresetsChannelType_t)objProvider.Items[1135].Fields["DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE"].get_ValueLong(lngRec);
            TierSupport.gobjLocalTier.ZoneUtilities.GetZones(objProvider, xComboItems, chanType == pscmgp_globalPresetsChannelType_t.pscmgp_globalPresetsChannelType_group, false, false, false);
        }

        /// <summary>
        /// Lists the channels or groups in the record's current zone, choosing between them from
        /// the record's channel type. Run this after the zone and type fields are set.
        /// </summary>
        public void GetChannelsOrGroups(Itier objTier, Iprovider objProvider, int lngRec, List<string> xComboItems)
        {
            IdbItem convItem = objProvider.Items[1135];
            pscmgp_globalPresetsChannelType_t convType = (pscmgp_globalPresetsChannelType_t)convItem.Fields["DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE"].get_ValueLong(lngRec);
            int zoneId = convItem.Fields["DSDBM_MPT_CONV_CHAN_ZONE_ID"].get_ValueLong(lngRec);
            TierSupport.gobjLocalTier.ChannelUtils.GetChannelsOrGroupsInZone(objTier, objProvider, zoneId, convType, xComboItems, false);
        }

        /// <summary>
        /// Converts every stored row of item 135 into its editing form in place and then rebuilds
        /// item 1135 from the rows of one network. The stored fields for network ID, target index
        /// and access number are turned into the UI fields that the grid and the other handlers
        /// use.
        /// </summary>
        public void OnPostRead(Itier objTier)
        {
            // Nothing is converted when there is no trunked network, and item 1135 keeps whatever
            // it held before.
            if (!TierSupport.gobjLocalTier.MPT.TrunkedNetworkExists(objTier.CurrentProvider)) return;

            Iprovider objProvider = objTier.CurrentProvider;
            // Record 1 of the tracker field selects the network whose rows are copied into item
            // 1135 at the end.
            int mptNetworkId = objProvider.Items[106].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(1);

            if (objProvider.Items.Exists(135))
            {
                IdbItem cibChans = objProvider.Items[135];
                IdbItem convChans = objProvider.Items[1135];

                IcolDbFields cibFields = objProvider.Items[7].Fields;
                IdbField chanNrCol = cibFields["DSDBM_CIB_CHANNEL_NUMBER"];
                IdbField chanZoneIdCol = cibFields["DSDBM_CIB_ZONE_ID"];

                IcolDbFields groupFields = objProvider.Items[16].Fields;
                IdbField groupNrCol = groupFields["DSDBM_GROUP_GROUP_NUMBER_UI"];
                IdbField groupZoneIdCol = groupFields["ZoneID"];

                int recCount = cibChans.RecordCount;

                IdbField convChansNetIdCol = cibChans.Fields["DSDBM_MPT_CONV_CHANNELS_NETWORK_ID"];

                // Records are numbered from 1 to RecordCount, which is why the loop runs inclusive
                // of recCount.
                for (int i = 1; i <= recCount; i++)
                {
                    convChansNetIdCol.set_ValueLong(i, convChansNetIdCol.get_ValueLong(i) + 1); //db data starts at 0, leave at 1 for GUI

                    // The stored target is a 0-based record index into item 7 for channels or item
                    // 16 for groups, so adding 1 gives the record number. A stored 4, for example,
                    // reads the number and zone of record 5.
                    int targetChanNum = cibChans.Fields["DSDBM_MPT_CONVENTIONAL_CHANNEL_OR_GROUP"].get_ValueLong(i) + 1;
                    pscmgp_globalPresetsChannelType_t convType = (pscmgp_globalPresetsChannelType_t)cibChans.Fields["DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE"].get_ValueLong(i);

                    // A channel type other than channel or group leaves the zone and channel or
                    // group ID fields as they were.
                    switch (convType)
                    {
                        case pscmgp_globalPresetsChannelType_t.pscmgp_globalPresetsChannelType_channel:
                            cibChans.Fields["DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID"].set_ValueLong(i, chanNrCol.get_ValueLong(targetChanNum));
                            cibChans.Fields["DSDBM_MPT_CONV_CHAN_ZONE_ID"].set_ValueLong(i, chanZoneIdCol.get_ValueLong(targetChanNum));
                            break;
                        case pscmgp_globalPresetsChannelType_t.pscmgp_globalPresetsChannelType_group:
                            cibChans.Fields["DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID"].set_ValueLong(i, groupNrCol.get_ValueLong(targetChanNum));
                            cibChans.Fields["DSDBM_MPT_CONV_CHAN_ZONE_ID"].set_ValueLong(i, groupZoneIdCol.get_ValueLong(targetChanNum));
                            break;
                    }

                    // Copies the stored access number into the UI field that GetAccessNums,
                    // OnChangeAccessNumber and OnChangeDiallingScheme look at.
                    cibChans.Fields["DSDBM_MPT_CONV_CHAN_ACCESS_NUMBER_UI"].set_ValueLong(i, cibChans.Fields["DSDBM_MPT_CONVENTIONAL_CHANNEL_ACCESS_NUM"].get_ValueLong(i));
                }

                IdbItem guiConvItem = convChans;
                // Item 1135 is emptied first so that it ends up holding only the copied rows of
                // the selected network.
                guiConvItem.EmptyItem(true);
                // The filter compares against network IDs that have already been raised by 1 in
                // the loop above.
                cibChans.CopyToItemByFilterLong(convChans, "DSDBM_MPT_CONV_CHANNELS_NETWORK_ID", mptNetworkId);
            }

        }

        /// <summary>
        /// Reverses OnPostRead on every row of item 135 just before saving. It turns the zone and
        /// channel or group number back into a 0-based record index, copies the UI access number
        /// back, and lowers the network ID by 1. It always returns true.
        /// </summary>
        public bool OnPreWrite(Itier objTier)
        {
            int cibRecNum = 0;
            Iprovider objProvider = objTier.CurrentProvider;
            
            // If either item is absent, nothing is converted, but the method still returns true.
            if (objProvider.Items.Exists(135) && objProvider.Items.Exists(1135))
            {
                IdbItem cibItem = objProvider.Items[135];
                IdbItem convGrpItem = objProvider.Items[16];

                IdbField convItemTrackerId = cibItem.Fields["DSDBM_MPT_CONV_CHANNELS_NETWORK_ID"];

                for (int i = 1; i <= cibItem.RecordCount; i++)
                {
                    convItemTrackerId.set_ValueLong(i, convItemTrackerId.get_ValueLong(i) - 1); //GUI content starts at 1, leave at 0 on DB for firmware

                    int zoneId = cibItem.Fields["DSDBM_MPT_CONV_CHAN_ZONE_ID"].get_ValueLong(i);
                    int targetChanOrGroupNr = cibItem.Fields["DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID"].get_ValueLong(i);
                    pscmgp_globalPresetsChannelType_t convType = (pscmgp_globalPresetsChannelType_t)cibItem.Fields["DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE"].get_ValueLong(i);
                    switch (convType)
                    {
                        case pscmgp_globalPresetsChannelType_t.pscmgp_globalPresetsChannelType_channel:
                            // For a channel, the record index comes from CibTable.FindCibRec for
                            // the zone and channel number, and it is used as returned.
                            cibRecNum = TierSupport.gobjLocalTier.CibTable.FindCibRec(objTier, zoneId, targetChanOrGroupNr);
                            break;
                        case pscmgp_globalPresetsChannelType_t.pscmgp_globalPresetsChannelType_group:
                            // For a group, the record number of item 16 whose ZoneID and group
                            // number both match is found, then lowered by 1 to the 0-based index
                            // the firmware stores. Record 3 is stored as 2, for example; a result
                            // of 0 is stored as 0.
                            cibRecNum = convGrpItem.FindMatch(new[] { "ZoneID", "DSDBM_GROUP_GROUP_NUMBER_UI" }, new object[] { zoneId, targetChanOrGroupNr }, Types.MatchType.clsEquals);
                            if (cibRecNum > 0) cibRecNum--; //DB indexes start at 0
                            break;
                    }

                    // cibRecNum is declared outside the loop, so for a type that matches neither
                    // case this writes the value left from the previous record, or 0 on the first.
                    cibItem.Fields["DSDBM_MPT_CONVENTIONAL_CHANNEL_OR_GROUP"].set_ValueLong(i, cibRecNum);
                    cibItem.Fields["DSDBM_MPT_CONVENTIONAL_CHANNEL_ACCESS_NUM"].set_ValueLong(i, cibItem.Fields["DSDBM_MPT_CONV_CHAN_ACCESS_NUMBER_UI"].get_ValueLong(i));
                }

                // Sorting by network ID and then by access number groups each network's presets
                // together in ascending access number order in the saved data.
                cibItem.SortValuesByField(new[] { "DSDBM_MPT_CONV_CHANNELS_NETWORK_ID", "DSDBM_MPT_CONVENTIONAL_CHANNEL_ACCESS_NUM" });
            }

            return true;
        }

        /// <summary>
        /// Rejects access number 110 when the current network's dialling scheme is 3, with a
        /// warning. Every other value, and 110 under other schemes, is accepted. lngRec is not
        /// used.
        /// </summary>
        public bool OnChangeAccessNumber(Itier objTier, int lngValue, int lngRec)
        {
            int mptNetworkId = objTier.CurrentProvider.Items[1107].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
            if (lngValue == 110 && objTier.CurrentProvider.Items[115].Fields["DSDBM_MPT_DIALLING_SCHEME"].get_ValueLong(mptNetworkId) == 3)
            {
                string msg = Resources.AValueOf110IsInvalidWhenUsingTheZveiDiallingScheme;
                objTier.Messenger.MsgBox(msg, (MsgBoxStyle)(MsgBoxStyle.Exclamation | MsgBoxStyle.OkOnly));
                return false;
            }
            return true;
        }

        /// <summary>
        /// Gives record lngRec of item 1135 a zone and a first channel or group that fit the new
        /// type lngValue. Returns false when no zone has a suitable target, and then leaves the
        /// record unchanged. During an add, blnOnAddRecord suppresses the warning, so that
        /// OnPostAddConvMpdePreset can try the other type first.
        /// </summary>
        public bool OnChangeChannelType(Itier objTier, pscmgp_globalPresetsChannelType_t lngValue, int lngRec, bool blnOnAddRecord = false)
        {
            bool objItemFound = false;
            int intZoneID = 0;
            List<string> groupId_Channels = new List<string>();
            List<string> Ids = new List<string>();
            int j = 0;
            IdbItem objConvItem = objTier.CurrentProvider.Items[1135];
            switch (lngValue)
            {
                case pscmgp_globalPresetsChannelType_t.pscmgp_globalPresetsChannelType_channel:
                    // For channels the first flag to GetZones is false, and for groups it is true,
                    // the same choice GetZones makes above.
                    TierSupport.gobjLocalTier.ZoneUtilities.GetZones(objTier.CurrentProvider, groupId_Channels, false, false, false, false);
                    objItemFound = groupId_Channels.Count != 0;
                    if (objItemFound)
                    {
                        // Zones are tried in list order, and the first zone with at least one
                        // channel or group is used. So with zones "1", "2" and "3", where only
                        // zone 2 has channels, zone 2 and its first channel are chosen.
                        for (j = 0; j <= groupId_Channels.Count - 1; j++)
                        {
                            intZoneID = Convert.ToInt32(groupId_Channels[j]);
                            TierSupport.gobjLocalTier.ChannelUtils.GetChannelsInAZone(objTier.CurrentProvider, intZoneID, Ids, false);
                            objItemFound = Ids.Count != 0;
                            if (objItemFound) break;
                        }
                    }
                    break;
                case pscmgp_globalPresetsChannelType_t.pscmgp_globalPresetsChannelType_group:
                    TierSupport.gobjLocalTier.ZoneUtilities.GetZones(objTier.CurrentProvider, groupId_Channels, true, false, false, false);
                    objItemFound = groupId_Channels.Count != 0;
                    if (objItemFound)
                    {
                        for (j = 0; j <= groupId_Channels.Count - 1; j++)
                        {
                            intZoneID = Convert.ToInt32(groupId_Channels[j]);
                            TierSupport.gobjLocalTier.ChannelUtils.GetGroupsInAZone(objTier.CurrentProvider, intZoneID, Ids, false);
                            objItemFound = Ids.Count != 0;
                            if (objItemFound) break;
                        }
                    }
                    break;
            }
            if (objItemFound)
            {
                // The zone and target are set together so the record always points to a channel or
                // group that exists in its own zone.
                objConvItem.Fields["DSDBM_MPT_CONV_CHAN_ZONE_ID"].set_ValueLong(lngRec, intZoneID);
                objConvItem.Fields["DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID"].set_ValueLong(lngRec, Convert.ToInt32(Ids[0]));
            }
            else
            {
                // A type other than channel or group leaves the message empty.
                string msg = string.Empty;
                switch (lngValue)
                {
                    case pscmgp_globalPresetsChannelType_t.pscmgp_globalPresetsChannelType_channel:
                        msg = Resources.TheChannelTypeCannotBeSetToDedicatedChannelForZone_AsAllChannelSAreHiddenInThisZonePleaseCreateAVisi;
                        break;
                    case pscmgp_globalPresetsChannelType_t.pscmgp_globalPresetsChannelType_group:
                        msg = Resources.TheChannelTypeCannotBeSetToDedicatedGroupForZone_AsThereIsNoGroupDefinedInThisZonePleaseCreateAGroup;
                        break;
                }
                // The warning names the record's existing zone, not a searched zone.
                intZoneID = objConvItem.Fields["DSDBM_MPT_CONV_CHAN_ZONE_ID"].get_ValueLong(lngRec);
                if (!blnOnAddRecord)
                    objTier.Messenger.MsgBox(msg, (MsgBoxStyle)(MsgBoxStyle.Exclamation | MsgBoxStyle.OkOnly), intZoneID.ToString(), TierSupport.gobjLocalTier.ZoneUtilities.GetZoneLabelForMessage(objTier, intZoneID));
            }
            return objItemFound;
        }

        /// <summary>
        /// Limits the number of presets when the current network's dialling scheme is 3 and shows a
        /// warning when the limit is reached. With 8 rows in item 1135 another may be added; with 9
        /// it may not. Any other scheme allows adding without a limit.
        /// </summary>
        public bool CanAddConvModePreset(Itier objTier)
        {
            bool res;
            int mptNetworkId = objTier.CurrentProvider.Items[1107].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
            Iprovider objProvider = objTier.CurrentProvider;
            int mptDiallingScheme = objProvider.Items[115].Fields["DSDBM_MPT_DIALLING_SCHEME"].get_ValueLong(mptNetworkId);

            if (mptDiallingScheme == 3)
            {
                res = objProvider.Items[1135].RecordCount < 9;
                if (!res)
                {
                    string msg = Resources.ForZveiDiallingSchemeOnly9ConventionalModePresetsAreAllowedAsAccessNumber110IsReserved;
                    objTier.Messenger.MsgBox(msg, (MsgBoxStyle)(MsgBoxStyle.Exclamation | MsgBoxStyle.OkOnly));
                }
            }
            else
            {
                res = true;
            }
            return res;
        }
        /// <summary>
        /// Accepts any dialling scheme except 3 at once. A change to 3 is refused with a warning
        /// while any preset in item 1135 uses access number 110, which OnChangeAccessNumber and
        /// GetAccessNums forbid under that scheme. lngRec is not used.
        /// </summary>
        public bool OnChangeDiallingScheme(Itier objTier, int lngValue, int lngRec)
        {
            bool res = false;
            Iprovider objProvider = objTier.CurrentProvider;
            if (lngValue != 3)
            {
                res = true;
            }
            else
            {
                res = objProvider.Items[1135].Fields["DSDBM_MPT_CONV_CHAN_ACCESS_NUMBER_UI"].FindLong(110) == -1; //access num 110 not found
                if (!res)
                {
                    string msg = Resources.TheDiallingSchemeSettingOfZveiWouldInvalidateAConventionalModePresetForTheMptNetworkPleaseRemoveTheC;
                    objTier.Messenger.MsgBox(msg, (MsgBoxStyle)(MsgBoxStyle.Exclamation | MsgBoxStyle.OkOnly));
                }
            }
            return res;
        }
        /// <summary>
        /// Points record lngRec at the first channel or group in the new zone lngValue. If the zone
        /// has none of the record's current type, the type is switched to the other kind and
        /// written to the record before looking again. It always returns true and does nothing when
        /// item 1135 is absent.
        /// </summary>
        public bool OnChangeZoneID(Itier objTier, int lngValue, int lngRec)
        {
            List<string> Ids = new List<string>();
            Iprovider objProvider = objTier.CurrentProvider;
            if (objProvider.Items.Exists(1135))
            {
                IdbItem objConvItem = objProvider.Items[1135];
                pscmgp_globalPresetsChannelType_t chanType = (pscmgp_globalPresetsChannelType_t)objConvItem.Fields["DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE"].get_ValueLong(lngRec);

                TierSupport.gobjLocalTier.ChannelUtils.GetChannelsOrGroupsInZone(objTier, objTier.CurrentProvider, lngValue, chanType, Ids, false);
                // Only the channel and group types are flipped, and any other type value is
                // written back unchanged.
                if (Ids.Count == 0)
                {
                    if (chanType == pscmgp_globalPresetsChannelType_t.pscmgp_globalPresetsChannelType_channel)
                        chanType = pscmgp_globalPresetsChannelType_t.pscmgp_globalPresetsChannelType_group;
                    else if (chanType == pscmgp_globalPresetsChannelType_t.pscmgp_globalPresetsChannelType_group)
                        chanType = pscmgp_globalPresetsChannelType_t.pscmgp_globalPresetsChannelType_channel;
                    objConvItem.Fields["DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE"].set_ValueLong(lngRec, (int)chanType);
                    TierSupport.gobjLocalTier.ChannelUtils.GetChannelsOrGroupsInZone(objTier, objTier.CurrentProvider, lngValue, chanType, Ids, false);
                }
                // Ids[0] is the first entry returned by the second lookup, or by the first lookup
                // if it found entries.
                objConvItem.Fields["DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID"].set_ValueLong(lngRec, Convert.ToInt32(Ids[0])); 
            }
            return true;
        }

        /// <summary>
        /// Puts the edited rows back into the stored table. All rows of item 135 for the current
        /// network's tracker ID are removed, and then every row of item 1135 is copied in, so item
        /// 1135 is assumed to hold only that network's rows. It always returns true.
        /// </summary>
        public bool OnFormValidate(Itier objTier)
        {
            Iprovider objProvider = objTier.CurrentProvider;
            IdbItem objConvCibItem = objProvider.Items[135];
            IdbItem objConvChansItem = objProvider.Items[1135];

            int mptNetworkId = objProvider.Items[1107].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
            int netTrackerId = objProvider.Items[106].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(mptNetworkId);

            objConvCibItem.EmptyItemByFilterLong("DSDBM_MPT_CONV_CHANNELS_NETWORK_ID", netTrackerId, true);
            objConvChansItem.CopyToItem(objConvCibItem);
            return true;
        }

        /// <summary>
        /// Removes every preset that points into zone lngZoneId from both the stored and the
        /// editable item, without asking. It does nothing unless both items exist.
        /// </summary>
        public void OnDeleteZone(Itier objTier, int lngZoneId)
        {
            Iprovider objProvider = objTier.CurrentProvider;
            if (objProvider.Items.Exists(135) && objProvider.Items.Exists(1135))
            {
                objProvider.Items[135].EmptyItemByFilterLong("DSDBM_MPT_CONV_CHAN_ZONE_ID", lngZoneId, true);
                objProvider.Items[1135].EmptyItemByFilterLong("DSDBM_MPT_CONV_CHAN_ZONE_ID", lngZoneId, true);
            }
        }

        /// <summary>
        /// Removes the channel-type presets that point at channel lngChannelNr in zone lngZoneId
        /// from item 135 and then from item 1135. The user is asked once, at the first such preset
        /// found. Yes deletes all of them in both items; No returns false before anything is
        /// deleted. Group-type presets with the same number are kept. It returns true when no
        /// preset refers to the channel or after the deletions.
        /// </summary>
        public bool OnDeleteChannel(Itier tier, int lngZoneId, int lngChannelNr)
        {
            int[] recNums = null;
            bool mptConventionalModePresetRemoved = false;
            Iprovider provider = tier.CurrentProvider;
            if (provider.Items.Exists(135) && provider.Items.Exists(1135))
            {
                IdbItem objCibItem = provider.Items[135];
                // recNums is filled again by the second FindMatches below, so each item is
                // searched independently.
                if (objCibItem.FindMatches(new[] { "DSDBM_MPT_CONV_CHAN_ZONE_ID", "DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID" }, new object[] { lngZoneId, lngChannelNr }, ref recNums))
                {
                    var chanTypes = objCibItem.GetValuesAtRecNums(recNums, "DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE");
                    mptConventionalModePresetRemoved = false;
                    // Walks the matches from last to first, so if deleting shifts later record
                    // numbers, the matches still to be deleted keep their numbers.
                    for (int i = recNums.Length - 1; i >= 0; i--)
                    {
                        if ((pscmgp_globalPresetsChannelType_t)chanTypes[i] == pscmgp_globalPresetsChannelType_t.pscmgp_globalPresetsChannelType_channel)
                        {
                            if (!mptConventionalModePresetRemoved)
                            {
                                string msg1 = Resources.Channel_InZone_IsUsedInTheMptConventionalModePresets_DoYouWantToRemoveTheMptConventional;
                                string chanLabel = TierSupport.gobjLocalTier.ChannelUtils.GetChannelLabelForMessage(tier.CurrentProvider, lngZoneId, lngChannelNr);
                                mptConventionalModePresetRemoved = tier.Messenger.MsgBox(msg1, (MsgBoxStyle)(MsgBoxStyle.YesNo | MsgBoxStyle.Information), lngChannelNr.ToString(), chanLabel, lngZoneId.ToString(), TierSupport.gobjLocalTier.ZoneUtilities.GetZoneLabelForMessage(tier, lngZoneId), Environment.NewLine) == MsgBoxResult.Yes;
                                if (!mptConventionalModePresetRemoved) return false;
                            }
                            // When the question was already answered Yes, in this loop or in the
                            // item 135 loop, the rest of the matches are deleted without asking
                            // again.
                            if (mptConventionalModePresetRemoved)
                            {
                                objCibItem.DeleteRecord(recNums[i]);
                            }
                        }
                    }
                }

                // Item 1135 is checked as well, so the editable rows match the stored rows after
                // the deletion.
                IdbItem objMptConvChansItem = provider.Items[1135];
                if (objMptConvChansItem.FindMatches(new[] { "DSDBM_MPT_CONV_CHAN_ZONE_ID", "DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID" }, new object[] { lngZoneId, lngChannelNr }, ref recNums))
                {
                    var chanTypes = objMptConvChansItem.GetValuesAtRecNums(recNums, "DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE");
                    for (int i = recNums.Length - 1; i >= 0; i--)
                    {
                        if ((pscmgp_globalPresetsChannelType_t)chanTypes[i] == pscmgp_globalPresetsChannelType_t.pscmgp_globalPresetsChannelType_channel)
                        {
                            if (!mptConventionalModePresetRemoved)
                            {
                                string msg1 = Resources.Channel_InZone_IsUsedInTheMptConventionalModePresets_DoYouWantToRemoveTheMptConventional;
                                string chanLabel = TierSupport.gobjLocalTier.ChannelUtils.GetChannelLabelForMessage(tier.CurrentProvider, lngZoneId, lngChannelNr);
                                mptConventionalModePresetRemoved = tier.Messenger.MsgBox(msg1, (MsgBoxStyle)(MsgBoxStyle.YesNo | MsgBoxStyle.Information), lngChannelNr.ToString(), chanLabel, lngZoneId.ToString(), TierSupport.gobjLocalTier.ZoneUtilities.GetZoneLabelForMessage(tier, lngZoneId), Environment.NewLine) == MsgBoxResult.Yes;
                                if (!mptConventionalModePresetRemoved) return false;
                            }
                            if (mptConventionalModePresetRemoved)
                            {
                                objMptConvChansItem.DeleteRecord(recNums[i]);
                            }
                        }
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// Works like OnDeleteChannel for a group: the group's zone and number are read from record
        /// lngGrpRec of item 16, and only group-type presets pointing at them are removed. One Yes
        /// covers both items, and No returns false before deleting.
        /// </summary>
        public bool OnDeleteScanGroup(Itier objTier, int lngGrpRec)
        {
            int[] recNums = null;
            bool mptConventionalModePresetRemoved = false;
            Iprovider provider = objTier.CurrentProvider;
            IdbItem objGroupItem = provider.Items[16];
            int zoneId = objGroupItem.Fields["ZoneID"].get_ValueLong(lngGrpRec);
            int groupNr = objGroupItem.Fields["DSDBM_GROUP_GROUP_NUMBER_UI"].get_ValueLong(lngGrpRec);
            if (provider.Items.Exists(135) && provider.Items.Exists(1135))
            {
                IdbItem objCibItem = provider.Items[135];
                if (objCibItem.FindMatches(new[] { "DSDBM_MPT_CONV_CHAN_ZONE_ID", "DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID" }, new object[] { zoneId, groupNr }, ref recNums))
                {
                    var chanTypes = objCibItem.GetValuesAtRecNums(recNums, "DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE");
                    mptConventionalModePresetRemoved = false;
                    for (int i = recNums.Length - 1; i >= 0; i--)
                    {
                        if ((pscmgp_globalPresetsChannelType_t)chanTypes[i] == pscmgp_globalPresetsChannelType_t.pscmgp_globalPresetsChannelType_group)
                        {
                            if (!mptConventionalModePresetRemoved)
                            {
                                string msg1 = Resources.Group_IsUsedInTheMptConventionalModePresets_DoYouWantToRemoveTheMptConventionalModePresetEnt;
                                // The group label shown in the question comes from the group
                                // record being deleted.
                                string groupLabel = objTier.CurrentProvider.Items[16].Fields["GroupLabel"].get_ValueString(lngGrpRec);
                                mptConventionalModePresetRemoved = objTier.Messenger.MsgBox(msg1, (MsgBoxStyle)(MsgBoxStyle.YesNo | MsgBoxStyle.Information), groupNr.ToString(), groupLabel, Environment.NewLine) == MsgBoxResult.Yes;
                                if (!mptConventionalModePresetRemoved) return false;
                            }
                            if (mptConventionalModePresetRemoved)
                            {
                                objCibItem.DeleteRecord(recNums[i]);
                            }
                        }
                    }
                }

                IdbItem objMptConvChansItem = provider.Items[1135];
                if (objMptConvChansItem.FindMatches(new[] { "DSDBM_MPT_CONV_CHAN_ZONE_ID", "DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID" }, new object[] { zoneId, groupNr }, ref recNums))
                {
                    var chanTypes = objMptConvChansItem.GetValuesAtRecNums(recNums, "DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE");
                    for (int i = recNums.Length - 1; i >= 0; i--)
                    {
                        if ((pscmgp_globalPresetsChannelType_t)chanTypes[i] == pscmgp_globalPresetsChannelType_t.pscmgp_globalPresetsChannelType_group)
                        {
                            if (!mptConventionalModePresetRemoved)
                            {
                                string msg1 = Resources.Group_IsUsedInTheMptConventionalModePresets_DoYouWantToRemoveTheMptConventionalModePresetEnt;
                                string groupLabel = objTier.CurrentProvider.Items[16].Fields["GroupLabel"].get_ValueString(lngGrpRec);
                                mptConventionalModePresetRemoved = objTier.Messenger.MsgBox(msg1, (MsgBoxStyle)(MsgBoxStyle.YesNo | MsgBoxStyle.Information), groupNr.ToString(), groupLabel, Environment.NewLine) == MsgBoxResult.Yes;
                                if (!mptConventionalModePresetRemoved) return false;
                            }
                            if (mptConventionalModePresetRemoved)
                            {
                                objMptConvChansItem.DeleteRecord(recNums[i]);
                            }
                        }
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// Renumbers the channel-type presets in zone zoneId that point at oldChannelNum so they
        /// point at newChannelNum, in both the stored and the editable item. Group-type presets
        /// with the same number are not changed, because the type is part of the match.
        /// </summary>
        public void OnChangeChannelNumber(Itier tier, int zoneId, int oldChannelNum, int newChannelNum)
        {
            int[] recNums = null;
            Iprovider provider = tier.CurrentProvider;
            if (provider.Items.Exists(135) && provider.Items.Exists(1135))
            {
                IdbItem objCibItem = provider.Items[135];
                if (objCibItem.FindMatches(new[] { "DSDBM_MPT_CONV_CHAN_ZONE_ID", "DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID", "DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE" }, new object[] { zoneId, oldChannelNum, pscmgp_globalPresetsChannelType_t.pscmgp_globalPresetsChannelType_channel }, ref recNums))
                {
                    objCibItem.UpdateRecordsLong("DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID", recNums, newChannelNum);
                }
                IdbItem objMptConvChansItem = provider.Items[1135];
                if (objMptConvChansItem.FindMatches(new[] { "DSDBM_MPT_CONV_CHAN_ZONE_ID", "DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID", "DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE" }, new object[] { zoneId, oldChannelNum, pscmgp_globalPresetsChannelType_t.pscmgp_globalPresetsChannelType_channel }, ref recNums))
                {
                    objMptConvChansItem.UpdateRecordsLong("DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID", recNums, newChannelNum);
                }
            }
        }

        /// <summary>
        /// Works like OnChangeChannelNumber for groups: only group-type presets in zone zoneId that
        /// point at oldGroupNum are moved to newGroupNum.
        /// </summary>
        public void OnChangeGroupNumber(Itier tier, int zoneId, int oldGroupNum, int newGroupNum)
        {
            int[] recNums = null;
            Iprovider provider = tier.CurrentProvider;
            if (provider.Items.Exists(135) && provider.Items.Exists(1135))
            {
                IdbItem objCibItem = provider.Items[135];
                if (objCibItem.FindMatches(new[] { "DSDBM_MPT_CONV_CHAN_ZONE_ID", "DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID", "DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE" }, new object[] { zoneId, oldGroupNum, pscmgp_globalPresetsChannelType_t.pscmgp_globalPresetsChannelType_group }, ref recNums))
                {
                    objCibItem.UpdateRecordsLong("DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID", recNums, newGroupNum);
                }
                IdbItem objMptConvChansItem = provider.Items[1135];
                if (objMptConvChansItem.FindMatches(new[] { "DSDBM_MPT_CONV_CHAN_ZONE_ID", "DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID", "DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE" }, new object[] { zoneId, oldGroupNum, pscmgp_globalPresetsChannelType_t.pscmgp_globalPresetsChannelType_group }, ref recNums))
                {
                    objMptConvChansItem.UpdateRecordsLong("DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID", recNums, newGroupNum);
                }
            }
        }

        /// <summary>
        /// Rebuilds item 1135 with only the rows of item 135 whose network ID equals
        /// lngNewMPTNetworkID, then redraws the access number grid so it shows the new network's
        /// presets. Any edits in item 1135 that were not yet copied back by OnFormValidate are
        /// discarded.
        /// </summary>
        public void OnChangeMPTNetwork(Itier objTier, int lngNewMPTNetworkID)
        {
            IdbItem objConvCibItem = objTier.CurrentProvider.Items[135];
            IdbItem objConvChansItem = objTier.CurrentProvider.Items[1135];
            objConvChansItem.EmptyItem(true);
            objConvCibItem.CopyToItemByFilterLong(objConvChansItem, "DSDBM_MPT_CONV_CHANNELS_NETWORK_ID", lngNewMPTNetworkID);
            objTier.Messenger.RefreshGridByUIID("DSDBM_MPT_CONV_CHAN_ACCESS_NUMBER_UI");
        }

        /// <summary>
        /// Fills in the preset just added, which is the last record of item 1135 at number
        /// RecordCount. It sets the network's tracker ID and the next free access number, then
        /// finds a zone and target for the record's channel type. If that type has no target
        /// anywhere, the other type is tried and stored. It returns false only when neither type
        /// has a target.
        /// </summary>
        public bool OnPostAddConvMpdePreset(Itier objTier)
        {
            bool res = true;
            Iprovider objProvider = objTier.CurrentProvider;

            int mptNetworkID = objProvider.Items[1107].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
            int netTrackerID = objProvider.Items[106].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(mptNetworkID);
            IdbItem objConvChansItem = objTier.CurrentProvider.Items[1135];

            IdbField netIdCol = objConvChansItem.Fields["DSDBM_MPT_CONV_CHANNELS_NETWORK_ID"];
            // The tracker ID is stored here, matching the filter OnFormValidate uses when it
            // replaces this network's rows in item 135.
            netIdCol.set_ValueLong(netIdCol.RecordCount, netTrackerID);

            IdbField accNumCol = objConvChansItem.Fields["DSDBM_MPT_CONV_CHAN_ACCESS_NUMBER_UI"];
            accNumCol.set_ValueLong(accNumCol.RecordCount, objTier.CurrentProvider.get_Field("DSDBM_MPT_CONV_CHAN_ACCESS_NUMBER_UI").GetNextAvailableId());

            IdbField chanTypeCol = objConvChansItem.Fields["DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE"];
            var chanType = (pscmgp_globalPresetsChannelType_t)chanTypeCol.get_ValueLong(chanTypeCol.RecordCount);
            // This first attempt passes blnOnAddRecord so that no warning is shown if the current
            // type fails.
            res = OnChangeChannelType(objTier, chanType, chanTypeCol.RecordCount, blnOnAddRecord: true);
            if (!res)
            {
                if (chanType == pscmgp_globalPresetsChannelType_t.pscmgp_globalPresetsChannelType_channel)
                {
                    chanType = pscmgp_globalPresetsChannelType_t.pscmgp_globalPresetsChannelType_group;
                    // This retry omits blnOnAddRecord, so a failure with the other type too shows
                    // the warning for that type.
                    res = OnChangeChannelType(objTier, chanType, chanTypeCol.RecordCount);
                }
                else if (chanType == pscmgp_globalPresetsChannelType_t.pscmgp_globalPresetsChannelType_group)
                {
                    chanType = pscmgp_globalPresetsChannelType_t.pscmgp_globalPresetsChannelType_channel;
                    res = OnChangeChannelType(objTier, chanType, chanTypeCol.RecordCount);
                }
                if (res)
                {
                    // The type is written only after a target for it has been set, so the new
                    // record never holds a type that does not match its target.
                    chanTypeCol.set_ValueLong(chanTypeCol.RecordCount, (int)chanType);
                }
            }
            return res;
        }
    }
}
