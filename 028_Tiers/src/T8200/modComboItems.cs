/*
 * Fills a caller's list of combo-box strings for one field, choosing how by the field's mapping ID
 * read from the provider. GetComboItemsByUIID is the entry point. It switches on that ID and hands
 * the list either to a helper on TierSupport.gobjLocalTier or to one of the private builders
 * below, most of which clear the list and then add numbers converted to strings. ValueLong records
 * are read 1-based, while VLong lists are read from index 0. The only state kept between calls is
 * the static list of channel numbers that GetAvailableChannelNumbers takes out; a later call with
 * the dialling flag off puts those numbers back.
 */
using ComVectorLib1;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Types;

namespace Tiers.T8200
{
    /// <summary>
    /// Static, so every caller shares the one _vlRemovedChannelNumbers value, whatever tier or
    /// provider it passes in.
    /// </summary>
    internal static class modComboItems
    {
        #region "Comboitem Retrieval"

        #region "Member Variables"

        /// <summary>
        /// Channel numbers taken out of the available list by GetAvailableChannelNumbers while the
        /// across-zone dialling flag is 1, or null when none are held. It outlives each call so
        /// that a later call with the flag off can return those numbers to the list, after which it
        /// is emptied and set back to null.
        /// </summary>
        private static VLong _vlRemovedChannelNumbers;

        #endregion

        #region "Public Procedures"

        /// <summary>
        /// Returns false for an unmapped mapping ID, for the two preset-call UIIDs under mapping
        /// 609, and when the mapping 643 helper returns false; every other path returns true,
        /// whether or not any items were added. Provider supplies the mapping and most lookups, but
        /// cases 609, 610, 638 and 663 read objTier.CurrentProvider directly.
        /// </summary>
        public static bool GetComboItemsByUIID(Itier objTier, Iprovider Provider, string UIID, int RecordNr, List<string> xComboItems)
        {
            // Reused in several cases to hold a zone ID read from a record, not a count.
            int lngCount = 0;
            // Never reassigned below, so reaching the end of the switch always yields true.
            bool bolSuccess = true;     // Did we find any items To Add?
            // The mapping ID of the field named by UIID picks the list builder; IDs with no case
            // go to the default branch.
            switch (Provider.Field[UIID].MappingID)
            {
                case 600:
                    {
                        // Most cases test for a list before calling, so a null xComboItems makes
                        // the call do nothing while still returning true.
                        if (xComboItems is object)
                            TierSupport.gobjLocalTier.ProgIO.GetDigitalProgIOAction(objTier, UIID, RecordNr, xComboItems);
                    }
                    break;
                case 601:
                    {
                        if (xComboItems is object)
                            GetChannelNrsInCurrentZone(Provider, xComboItems);
                    }
                    break;
                case 602:
                    {
                        if (xComboItems is object)
                            GetAvailableChannleNrs8200(Provider, xComboItems);
                    }
                    break;
                case 604:
                    {
                        if (xComboItems is object)
                            TierSupport.gobjLocalTier.TDMA.GetAvailableTDMAChannelIDs(Provider, UIID, RecordNr, xComboItems);
                    }
                    break;
                case 612:
                    {
                        if (xComboItems is object)
                            GetAvailableChannleIDs8200(objTier, Provider, UIID, RecordNr, xComboItems);
                    }
                    break;
                case 603:
                    {
                        if (xComboItems is object)
                            GetAvailableZoneIDs(objTier, Provider, UIID, RecordNr, xComboItems);
                    }
                    break;
                case 607:
                    {
                        if (xComboItems is object)
                            TierSupport.gobjLocalTier.Networks.GetAvailableEmChannel(objTier, Provider, UIID, RecordNr, xComboItems);
                    }
                    break;
                case 609:
                    {
                        if (xComboItems is object)
                        {
                            // The ?? "" lets a null UIID reach the switch safely; a UIID matching
                            // no case breaks out with the list untouched and a true result.
                            switch (UIID ?? "")
                            {
                                case "DSDBM_HOME_CHANNEL_NR":
                                    {
                                        // Reads the home zone ID stored in record RecordNr of item
                                        // 0 and hands it, with Provider and RecordNr, to
                                        // GetChannelsInZone to fill the list.
                                        lngCount = objTier.CurrentProvider.Items[0].Fields["DSDBM_HOME_ZONE_ID"].ValueLong[RecordNr];
                                        TierSupport.gobjLocalTier.ZoneUtilities.GetChannelsInZone(Provider, lngCount, RecordNr, xComboItems);
                                        break;
                                    }

                                case "DSDBM_PRESET_CHANNEL_NR":
                                    {
                                        lngCount = objTier.CurrentProvider.Items[0].Fields["DSDBM_PRESET_ZONE_ID"].ValueLong[RecordNr];
                                        TierSupport.gobjLocalTier.ZoneUtilities.GetChannelsInZone(Provider, lngCount, RecordNr, xComboItems);
                                        break;
                                    }

                                // Both preset-call UIIDs return false at once, leaving xComboItems
                                // exactly as the caller passed it.
                                case "DSDBM_CHANNEL_PRESET_CALL_NR":
                                    {
                                        return false;
                                    }

                                case "DSDBM_NETWORK_PRESET_CALL_NR":
                                    {
                                        return false;
                                    }
                            }
                        }

                        break;
                    }
                case 610:
                    {
                        if (xComboItems is object)
                        {
                            // Same pattern as the 609 zone cases, but the zone ID comes from item
                            // 69 at RecordNr.
                            lngCount = objTier.CurrentProvider.Items[69].Fields["DSDBM_GPSPOLL_RESPONSE_ZONE_ID"].ValueLong[RecordNr];
                            TierSupport.gobjLocalTier.ZoneUtilities.GetChannelsInZone(Provider, lngCount, RecordNr, xComboItems);
                        }

                        break;
                    }
                case 611:
                    {
                        if (xComboItems is object)
                            GetAvailableGroupIds8200(objTier, Provider, UIID, RecordNr, xComboItems);
                    }
                    break;
                case 615:
                    {
                        if (xComboItems is object)
                            TierSupport.gobjLocalTier.MPTPresetCalls.GetPresetIDs(Provider, RecordNr, xComboItems);
                    }
                    break;
                case 616:
                    {
                        if (xComboItems is object)
                            GetFreeFormSequences(objTier, Provider, UIID, RecordNr, xComboItems);
                    }
                    break;
                case 617:
                    {
                        if (xComboItems is object)
                            TierSupport.gobjLocalTier.ZoneUtilities.GetZones(Provider, xComboItems, false, false, false, false);
                    }
                    break;
                case 625:
                    {
                        if (xComboItems is object)
                            TierSupport.gobjLocalTier.FleetIdentity.GetPrefixIdTracker(Provider, UIID, RecordNr, xComboItems);
                    }
                    break;
                case 626:
                // Mappings 626 and 628 share one builder.
                case 628:
                    {
                        if (xComboItems is object)
                            TierSupport.gobjLocalTier.Statuses.GetListAvailableStatuses(objTier, xComboItems, UIID, RecordNr);
                    }
                    break;
                // Mapping 629 is recognised but fills nothing, so it returns true with the list as
                // passed.
                case 629:
                    {
                    }

                    break;
                case 630:
                    {
                        if (xComboItems is object)
                            GetNonApplicableChannelStart(Provider, UIID, RecordNr, xComboItems);
                    }
                    break;
                case 631:
                    {
                        if (xComboItems is object)
                            GetNonApplicableChannelStop(Provider, UIID, RecordNr, xComboItems);
                    }
                    break;
                case 635:
                    {
                        if (xComboItems is object)
                            TierSupport.gobjLocalTier.ProgIO.GetBcdRecordItems(objTier, UIID, RecordNr, xComboItems);
                    }
                    break;
                case 638:
                    {
                        if (xComboItems is object)
                            GetAllUsedIdTrackerValues(objTier.CurrentProvider.Field[UIID], xComboItems);
                    }
                    break;
                case 643:
                    {
                        // The only case whose return value comes from the helper rather than from
                        // bolSuccess.
                        return TierSupport.gobjLocalTier.MDCAniList.ChannelANIListComboItems(objTier, Provider, UIID, RecordNr, xComboItems);
                    }

                case 645:
                    {
                        TierSupport.gobjLocalTier.Selectors.GetChannelNumbers(Provider, UIID, RecordNr, xComboItems);
                    }

                    break;
                case 651:
                    {
                        if (xComboItems is object)
                        {
                            // On a DMR programming tier both 651 and 652 offer the fixed 1 to 1023
                            // list; on other tiers the start or stop choices are bounded by the
                            // neighbouring records of item 1144.
                            if (XpaCore.CommonGlobals.IsDmrProgTier(objTier.CurrentTierInfo.TierName))
                                GetAvailableTrunkedChannelID(Provider, xComboItems);
                            else
                                GetAvailableMPTStartChannels(Provider, UIID, RecordNr, xComboItems);
                        }

                        break;
                    }
                case 652:
                    {
                        if (xComboItems is object)
                        {
                            if (XpaCore.CommonGlobals.IsDmrProgTier(objTier.CurrentTierInfo.TierName))
                                GetAvailableTrunkedChannelID(Provider, xComboItems);
                            else
                                GetAvailableMPTStopChannels(Provider, UIID, RecordNr, xComboItems);
                        }

                        break;
                    }
                case 655:
                    {
                        if (xComboItems is object)
                            TierSupport.gobjLocalTier.ZoneUtilities.GetZones(Provider, xComboItems, false, false, false, false);
                    }
                    break;
                case 656:
                    {
                        if (xComboItems is object)
                            TierSupport.gobjLocalTier.ScanGroups.GetStartupZones(Provider, xComboItems);
                    }
                    break;
                case 657:
                    {
                        if (xComboItems is object)
                            TierSupport.gobjLocalTier.GlobalPresets.GetDefaultChannels(objTier, Provider, RecordNr, xComboItems);
                    }
                    break;
                case 658:
                    {
                        if (xComboItems is object)
                            TierSupport.gobjLocalTier.GlobalPresets.GetZones(Provider, xComboItems, RecordNr);
                    }
                    break;
                case 659:
                    {
                        if (xComboItems is object)
                            TierSupport.gobjLocalTier.GlobalPresets.GetNewStatuses(objTier, Provider, RecordNr, xComboItems);
                    }
                    break;
                case 661:
                    {
                        if (xComboItems is object)
                            TierSupport.gobjLocalTier.GlobalPresets.GetBursts(objTier, Provider, UIID, RecordNr, xComboItems);
                    }
                    break;
                case 662:
                    {
                        if (xComboItems is object)
                            TierSupport.gobjLocalTier.ZoneUtilities.GetZones(Provider, xComboItems, true, true, false, false);
                    }
                    break;
                case 663:
                    {
                        // The zone whose groups are listed is the one stored in item 220 at
                        // RecordNr; the trailing true is passed through unchanged.
                        lngCount = objTier.CurrentProvider.Items[220].Fields["DSDBM_3WAY_SCANNING_ZONEID"].ValueLong[RecordNr];
                        if (xComboItems is object)
                            TierSupport.gobjLocalTier.ChannelUtils.GetGroupsInAZone(Provider, lngCount, xComboItems, true);
                    }
                    break;
                case 669:
                    {
                        if (xComboItems is object)
                            TierSupport.gobjLocalTier.ProgIO.GetTapOutUnmute(objTier, UIID, RecordNr, xComboItems);
                    }
                    break;
                case 672:
                    {
                        if (xComboItems is object)
                            TierSupport.gobjLocalTier.MPTConventionalChannels.GetAccessNums(Provider, RecordNr, xComboItems);
                    }
                    break;
                case 673:
                    {
                        if (xComboItems is object)
                            TierSupport.gobjLocalTier.MPTConventionalChannels.GetZones(Provider, RecordNr, xComboItems);
                    }
                    break;
                case 674:
                    {
                        if (xComboItems is object)
                            TierSupport.gobjLocalTier.MPTConventionalChannels.GetChannelsOrGroups(objTier, Provider, RecordNr, xComboItems);
                    }
                    break;
                case 676:
                    {
                        if (xComboItems is object)
                        {
                            // DMR tiers get the start-to-stop channels not yet used by this field;
                            // other tiers get the single span from the first start to the last
                            // stop channel.
                            if (XpaCore.CommonGlobals.IsDmrProgTier(objTier.CurrentTierInfo.TierName))
                                GetAvailableTrunkedChannels(Provider, UIID, xComboItems);
                            else
                                GetHuntChannelsChannel(Provider, UIID, RecordNr, xComboItems);
                        }

                        break;
                    }
                case 620:
                    {
                        if (xComboItems is object)
                            GetDTMFPresetSequences(objTier, Provider, UIID, RecordNr, xComboItems);
                    }
                    break;
                case 691:
                    {
                        if (xComboItems is object)
                            GetAvailableChannelNumbers(objTier, UIID, xComboItems);
                    }
                    break;
                case 692:
                    {
                        if (xComboItems is object)
                            GetAvailableGroupNumbers(objTier, UIID, xComboItems);
                    }
                    break;
                case 693:
                    {
                        if (xComboItems is object)
                            TierSupport.gobjLocalTier.ScanGroups.GetAllGroups(Provider, RecordNr, xComboItems);
                    }
                    break;
                case 694:
                    {
                        if (xComboItems is object)
                            TierSupport.gobjLocalTier.ScanGroups.GetStartupChanOrGrpCombo(objTier, UIID, RecordNr, xComboItems);
                    }
                    break;
                case 696:
                    {
                        if (xComboItems is object)
                            TierSupport.gobjLocalTier.MPTStatusMsg.GetMPTStatuses(Provider, RecordNr, xComboItems);
                    }
                    break;
                case 698:
                    {
                        if (xComboItems is object)
                            TierSupport.gobjLocalTier.Networks.GetAvailableEmZone(objTier, Provider, UIID, RecordNr, xComboItems);
                    }
                    break;
                case 666:
                    {
                        if (xComboItems is object)
                            TierSupport.gobjLocalTier.MPT.GetAvailableMPTNetworkIDs(Provider, UIID, RecordNr, xComboItems);
                    }
                    break;
                // Unmapped IDs return false without touching xComboItems.
                default:
                    {
                        return false;
                    }
            }

            return bolSuccess;
        }

        #endregion

        #region "Private Procedures"

        /// <summary>
        /// Offers the unused channel numbers of item 5. When the across-zone dialling flag is 1, it
        /// also drops numbers already used by item 7 CIB records or by in-use scan groups, and
        /// remembers them in the static list. Example: unused {3,4,5}, a CIB number 4 and scan
        /// group 5 give {3} and remember {4,5}; a later call with the flag off returns 4 and 5 to
        /// the list if item 5 still does not use them.
        /// </summary>
        private static void GetAvailableChannelNumbers(Itier objTier, string strUIID, List<string> xComboItems)
        {
            var Count = 0;
            int lngValue;
            bool bolRemoveInUseChannelNrs = false;
            var objProvider = objTier.CurrentProvider;
            // When the flag field is absent from item 38 the flag counts as off; only record 1 is
            // read.
            if (objProvider.Items[38].Fields.Exists("DSDBM_ACROSS_ZONE_CHANNEL_DIALLING"))
            {
                bolRemoveInUseChannelNrs = objProvider.Items[38].Fields["DSDBM_ACROSS_ZONE_CHANNEL_DIALLING"].ValueLong[1] == 1;
            }
            else
            {
                bolRemoveInUseChannelNrs = false;
            }

            // The starting pool; numbers are taken out of it only while the flag is on.
            var vlChannelNumbers = objProvider.Items[5].Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].UnusedIDs;
            if (bolRemoveInUseChannelNrs == true)
            {
                // Created on the first flag-on call and kept across calls until a flag-off call
                // releases it.
                if (_vlRemovedChannelNumbers is null)
                {
                    _vlRemovedChannelNumbers = new VLong();
                    _vlRemovedChannelNumbers.Unique = true;
                }

                // Walks every item 7 record, 1 to RecordCount, dropping each CIB number still in
                // the pool and remembering it once. Example: pool {3,4,5} with CIB numbers {4,9}
                // leaves {3,5} and remembers 4; 9 is ignored because it was not in the pool.
                var objField = objProvider.Items[7].Fields["DSDBM_CIB_CHANNEL_NUMBER"];
                Count = 1;
                while (Count <= objField.RecordCount)
                {
                    lngValue = vlChannelNumbers.Find(objField.ValueLong[Count]);
                    if (lngValue != -1)
                    {
                        if (_vlRemovedChannelNumbers.Find(objField.ValueLong[Count]) == -1)
                        {
                            _vlRemovedChannelNumbers.Add(objField.ValueLong[Count]);
                        }

                        // Removes by the position Find returned, not by value.
                        vlChannelNumbers.Remove(lngValue);
                    }

                    Count += 1;
                }

                // Remove Scan Group Numbers
                foreach (var intScanGroupNumber in TierSupport.gobjLocalTier.ScanGroups.GetCurrentInUseScanGroupNumbers(objTier.CurrentProvider))
                {
                    // In-use scan group numbers are taken out of the same pool and remembered the
                    // same way.
                    lngValue = vlChannelNumbers.Find(intScanGroupNumber);
                    if (lngValue != -1)
                    {
                        if (_vlRemovedChannelNumbers.Find(intScanGroupNumber) == -1)
                        {
                            _vlRemovedChannelNumbers.Add(intScanGroupNumber);
                        }

                        vlChannelNumbers.Remove(lngValue);
                    }
                }
            }
            else if (_vlRemovedChannelNumbers is object)
            {
                // With the flag off, a remembered number comes back only if item 5 does not use it
                // and it is not already listed. Example: remembered {4,5} with 5 now used returns
                // only 4.
                var vlUsedIDs = objProvider.Items[5].Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].UsedIDs;
                for (Count = 0; Count <= _vlRemovedChannelNumbers.Count - 1; Count++)
                {
                    if (vlUsedIDs.Find(_vlRemovedChannelNumbers[Count]) == -1 & vlChannelNumbers.Find(_vlRemovedChannelNumbers[Count]) == -1)
                    {
                        vlChannelNumbers.Add(_vlRemovedChannelNumbers[Count]);
                    }
                }

                // Emptied and dropped so the restore happens once; the next flag-on call starts a
                // fresh list.
                _vlRemovedChannelNumbers.Empty();
                _vlRemovedChannelNumbers = null;
            }

            // Rebuilt from scratch, in the order the VLong holds its numbers.
            xComboItems.Clear();
            for (Count = 0; Count <= vlChannelNumbers.Count - 1; Count++)
            {
                xComboItems.Add(Convert.ToString(vlChannelNumbers[Count]));
            }
        }

        /// <summary>
        /// Returns exactly what GetAvailableChannelNumbers returns, including its effect on the
        /// static removed-number list.
        /// </summary>
        private static void GetAvailableGroupNumbers(Itier objTier, string strUIID, List<string> xComboItems)
        {
            GetAvailableChannelNumbers(objTier, strUIID, xComboItems);
        }

        private static void GetAvailableGroupIds8200(Itier objTier, Iprovider Provider, string UIID, int RecordNr, List<string> xComboItems)
        {
            // Offers the unused GroupIDTracker IDs of item 1016; the list is cleared first, so no
            // unused IDs gives an empty list.
            var vlUnusedGroupIds = Provider.Items[1016].Fields["GroupIDTracker"].UnusedIDs;
            xComboItems.Clear();
            if (vlUnusedGroupIds.Count != 0)
            {
                for (int i = 0, loopTo = vlUnusedGroupIds.Count - 1; i <= loopTo; i++)
                    xComboItems.Add(Convert.ToString(vlUnusedGroupIds[i]));
            }
        }

        /// <summary>
        /// Handles four UIIDs only. Any other UIID, or an item 18 with no records, returns before
        /// touching xComboItems, so the caller's previous items stay in place.
        /// </summary>
        private static void GetAvailableChannleIDs8200(Itier objTier, Iprovider Provider, string UIID, int RecordNr, List<string> xComboItems)
        {
            VLong objVLong = null;
            IdbItem objItem;
            int Count, intChannel;
            IdbField objField;
            var switchExpr = UIID;
            switch (switchExpr ?? "")
            {
                case "Priority1Channel_t9k":       // fall through
                case "Priority2Channel_t9k":       // fall through
                case "ScanPresetTxChannel_t9k":
                    {
                        // The two priority UIIDs and the scan preset UIID offer every
                        // GroupChannelUI value in item 18, read from records 1 to Count into a
                        // VLong sized to that count with Sorted set.
                        objItem = Provider.Items[18];
                        Count = objItem.RecordCount;
                        if (Count == 0)
                        {
                            objVLong = null;
                        }
                        else
                        {
                            objVLong = new VLong();
                            objVLong.Capacity = Count;
                            objVLong.Sorted = true;
                            objField = objItem.Fields["GroupChannelUI"];
                            intChannel = 1;
                            while (intChannel <= Count)
                            {
                                objVLong.Add(objField.ValueLong[intChannel]);
                                intChannel += 1;
                            }
                        }

                        break;
                    }

                case "ChannelID_t9k":
                    {
                        // ChannelID_t9k offers the unused IDs tracked by item 1123.
                        objVLong = Provider.Items[1123].Fields["ChannelIDTracker"].UnusedIDs;
                        break;
                    }
            }

            if (objVLong is null)
            {
                return;
            }

            // Both branches clear the list, so an empty VLong empties it, while a null VLong has
            // already returned and leaves it unchanged.
            if (objVLong.Count != 0)
            {
                xComboItems.Clear();
                for (Count = 0; Count <= objVLong.Count - 1; Count++)
                    xComboItems.Add(Convert.ToString(objVLong[Count]));
            }
            else
            {
                xComboItems.Clear();
            }
        }

        private static void GetAvailableZoneIDs(Itier objTier, Iprovider Provider, string UIID, int RecordNr, List<string> xComboItems)
        {
            // Offers the unused ZoneID values of item 1119; the list is cleared in both branches,
            // so no free IDs gives an empty list.
            var vlUnusedZoneIds = Provider.Items[1119].Fields["ZoneID"].UnusedIDs;
            if (vlUnusedZoneIds.Count != 0)
            {
                xComboItems.Clear();
                for (int i = 0, loopTo = vlUnusedZoneIds.Count - 1; i <= loopTo; i++)
                    xComboItems.Add(Convert.ToString(vlUnusedZoneIds[i]));
            }
            else
            {
                xComboItems.Clear();
            }
        }

        /// <summary>
        /// Offers start channels from one past the previous record's start up to this record's own
        /// stop channel. Example: record 3 with previous start 10 and own stop 20 gives 11 to 20.
        /// Record 1 starts at the field's Min instead. If the lower bound is above the stop, the
        /// loop adds nothing and the list ends empty.
        /// </summary>
        private static void GetAvailableMPTStartChannels(Iprovider Provider, string UIID, int lngRecordNr, List<string> xComboItems)
        {
            var i = 0;
            var objItem = Provider.Items[1144];
            int lngStopCh = objItem.Fields["DSDBM_MPT_TRK_STOP_CHANNEL_UI"].ValueLong[lngRecordNr];
            if (lngRecordNr > 1)
            {
                // we are not the first record - use the previous entry value
                i = objItem.Fields["DSDBM_MPT_TRK_START_CHANNEL_UI"].ValueLong[lngRecordNr - 1] + 1;
            }
            else
            {
                // this is the first record - use the minimum allowable value
                i = Convert.ToInt32(objItem.Fields[UIID].Min);
            }

            xComboItems.Clear();
            for (int lngCh = i, loopTo = lngStopCh; lngCh <= loopTo; lngCh++)
                xComboItems.Add(Convert.ToString(lngCh));
        }

        private static void GetAvailableTrunkedChannelID(Iprovider Provider, List<string> xComboItems)
        {
            // Fixed list of 1023 entries, 1 to 1023, whatever the provider holds.
            xComboItems.Clear();
            for (int intCount = 1, loopTo = 1023; intCount <= loopTo; intCount++)
                xComboItems.Add(Convert.ToString(intCount));
        }

        /// <summary>
        /// Mirror of the start list: runs from this record's start to one below the next record's
        /// start, or to the field's Max on the last record. Example: start 11 and next start 21
        /// give 11 to 20. An upper bound below the start leaves the list empty.
        /// </summary>
        private static void GetAvailableMPTStopChannels(Iprovider Provider, string UIID, int lngRecordNr, List<string> xComboItems)
        {
            var i = 0;
            var objItem = Provider.Items[1144];
            int lngStartCh = objItem.Fields["DSDBM_MPT_TRK_START_CHANNEL_UI"].ValueLong[lngRecordNr];
            // A record number below RecordCount means a next record exists to bound the stop.
            if (lngRecordNr < objItem.RecordCount)
            {
                // we are not the last record - use the next entry value
                i = objItem.Fields["DSDBM_MPT_TRK_START_CHANNEL_UI"].ValueLong[lngRecordNr + 1] - 1;
            }
            else
            {
                // this is the last record - use the maximum allowable value
                i = Convert.ToInt32(objItem.Fields[UIID].Max);
            }

            xComboItems.Clear();
            for (int lngCh = lngStartCh, loopTo = i; lngCh <= loopTo; lngCh++)
                xComboItems.Add(Convert.ToString(lngCh));
        }

        /// <summary>
        /// Offers one continuous span from the first record's start channel to the last record's
        /// stop channel in item 1144, including any gaps between records. Example: records 5 to 9
        /// and 20 to 40 give 5 to 40. With no records, the span is the single value the UIID field
        /// holds at lngRecordNr.
        /// </summary>
        private static void GetHuntChannelsChannel(Iprovider Provider, string UIID, int lngRecordNr, List<string> xComboItems)
        {
            var lngStartingValue = 0;
            var objItem = Provider.Items[1144];
            int lngCounter = objItem.RecordCount;
            if (lngCounter > 0)
            {
                lngStartingValue = objItem.Fields["DSDBM_MPT_TRK_START_CHANNEL_UI"].ValueLong[1];
            }
            else
            {
                lngStartingValue = objItem.Fields[UIID].ValueLong[lngRecordNr];
            }

            var lngEndingValue = lngStartingValue;
            if (lngCounter > 0)
            {
                lngEndingValue = objItem.Fields["DSDBM_MPT_TRK_STOP_CHANNEL_UI"].ValueLong[lngCounter];
            }

            xComboItems.Clear();
            for (int lngChannelID = lngStartingValue, loopTo = lngEndingValue; lngChannelID <= loopTo; lngChannelID++)
                xComboItems.Add(Convert.ToString(lngChannelID));
        }

        /// <summary>
        /// Expands every start/stop pair of item 1144 into individual channels, then drops those
        /// already held by any record of the UIID field. Example: ranges 1 to 3 and 10 to 11, with
        /// field values 2 and 10, give "1", "3", "11".
        /// </summary>
        private static void GetAvailableTrunkedChannels(Iprovider provider, string UIID, List<string> comboItems)
        {
            var chInfos = new VLong();
            var field = provider.Field[UIID];
            // A deferred query, so the field values are read each time the filter below checks a
            // channel.
            var fieldValues = field.RecordNumbers.Select(record => field.ValueLong[record]);
            var item = provider.Items[1144];
            for (int i = 1, loopTo = item.RecordCount; i <= loopTo; i++)
            {
                var start = item.Fields["DSDBM_MPT_TRK_START_CHANNEL_UI"].ValueLong[i];
                var stop = item.Fields["DSDBM_MPT_TRK_STOP_CHANNEL_UI"].ValueLong[i];
                // Inclusive count of channels in the pair; stop must be at least start minus one,
                // or Enumerable.Range throws for a negative count.
                var range = stop + 1 - start;
                chInfos.AddRange(Enumerable.Range(start, range));
            }

            comboItems.Clear();
            var availableChannelIds = from chId in chInfos
                                      where !fieldValues.Contains(chId)
                                      select Convert.ToString(chId);
            comboItems.AddRange(availableChannelIds);
        }

        /// <summary>
        /// Builds the choices for the FROM channel of an item 1210 record. The lower bound comes
        /// from the previous record's TO value and the upper bound from this record's own TO value,
        /// or from the last stop channel on the last record. The method returns with the list
        /// untouched when item 1210 has no records.
        /// </summary>
        private static void GetNonApplicableChannelStart(Iprovider Provider, string UIID, int lngRecordNr, List<string> xComboItems)
        {
            int lngLowRange = 0;
            var lngTopRange = 0;
            var objItem = Provider.Items[1210];
            var objMPTItem = Provider.Items[1144];
            var bolInRange = false;
            if (objItem.RecordCount == 0)
            {
                return;
            }

            if (lngRecordNr > 1)
            {
                // The lower bound is one past the previous TO. It is kept only if that channel
                // lies inside some start/stop pair of item 1144; otherwise it falls back to the
                // previous TO itself. Example: previous TO 15 with a pair 10 to 20 gives 16; with
                // only 10 to 15, the bound stays 15.
                lngLowRange = objItem.Fields["DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO_IDT"].ValueLong[lngRecordNr - 1] + 1;
                for (int i = 1, loopTo = objMPTItem.RecordCount; i <= loopTo; i++)
                {
                    if (lngLowRange >= objMPTItem.Fields["DSDBM_MPT_TRK_START_CHANNEL_UI"].ValueLong[i] & lngLowRange <= objMPTItem.Fields["DSDBM_MPT_TRK_STOP_CHANNEL_UI"].ValueLong[i])
                    {
                        bolInRange = true;
                        break;
                    }
                }

                if (!bolInRange)
                {
                    lngLowRange = objItem.Fields["DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO_IDT"].ValueLong[lngRecordNr - 1];
                }
            }
            else
            {
                // The first record starts at item 1144's first start channel, or at 1 when item
                // 1144 has no records.
                if (objMPTItem.RecordCount > 0)
                {
                    lngLowRange = objMPTItem.Fields["DSDBM_MPT_TRK_START_CHANNEL_UI"].ValueLong[1];
                }
                else
                {
                    lngLowRange = 1;
                }
            }

            // Records before the last are capped at their own TO value; the last record runs to
            // item 1144's final stop channel, or to 1023 when there is none.
            if (lngRecordNr < objItem.RecordCount)
            {
                lngTopRange = objItem.Fields["DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO_IDT"].ValueLong[lngRecordNr];
            }
            else
            {
                int lngMPTRecordCount = objMPTItem.RecordCount;
                // this is the last record - use the maximum allowable value
                if (lngMPTRecordCount > 0)
                {
                    lngTopRange = objMPTItem.Fields["DSDBM_MPT_TRK_STOP_CHANNEL_UI"].ValueLong[lngMPTRecordCount];
                }
                else
                {
                    lngTopRange = 1023;
                }
            }

            xComboItems.Clear();

            // When the bounds cross, the list holds just the lower bound rather than being empty.
            // Example: low 16 and top 12 give only "16".
            if (lngTopRange >= lngLowRange)
            {
                for (int lngCh = lngLowRange, loopTo1 = lngTopRange; lngCh <= loopTo1; lngCh++)
                    xComboItems.Add(Convert.ToString(lngCh));
            }
            else
            {
                xComboItems.Add(Convert.ToString(lngLowRange));
            }
        }

        /// <summary>
        /// Builds the choices for the TO channel, from this record's FROM value up to one below the
        /// next record's FROM. On the last record it runs up to item 1144's final stop channel, or
        /// to 1023. Example: FROM 16 and next FROM 30 give 16 to 29. Values are read through
        /// Provider.Field rather than through item 1210's own fields.
        /// </summary>
        private static void GetNonApplicableChannelStop(Iprovider Provider, string UIID, int lngRecordNr, List<string> xComboItems)
        {
            var lngTopRange = 0;
            var objItem = Provider.Items[1210];
            if (objItem.RecordCount == 0)
            {
                return;
            }

            int lngLowRange = Provider.Field["DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM_IDT"].ValueLong[lngRecordNr];
            if (lngRecordNr < objItem.RecordCount)
            {
                // we are not the last record - use the next entry value
                lngTopRange = Provider.Field["DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM_IDT"].ValueLong[lngRecordNr + 1] - 1;
            }
            else
            {
                // The item 1144 record count decides which stop channel bounds the last record.
                int lngMPTRecordCount = Provider.Items[1144].RecordCount;

                // this is the last record - use the maximum allowable value
                if (lngMPTRecordCount > 0)
                {
                    lngTopRange = Provider.Field["DSDBM_MPT_TRK_STOP_CHANNEL_UI"].ValueLong[lngMPTRecordCount];
                }
                else
                {
                    lngTopRange = 1023;
                }
            }

            xComboItems.Clear();

            if (lngTopRange >= lngLowRange)
            {
                for (int lngCh = lngLowRange, loopTo = lngTopRange; lngCh <= loopTo; lngCh++)
                    xComboItems.Add(Convert.ToString(lngCh));
            }
            else
            {
                // Crossed bounds again yield just the FROM value.
                xComboItems.Add(Convert.ToString(lngLowRange));
            }
        }

        private static void GetFreeFormSequences(Itier objTier, Iprovider Provider, string UIID, int lngRecordNr, List<string> xComboItems)
        {
            // Passes straight to the networks helper with the same arguments.
            TierSupport.gobjLocalTier.Networks.GetSequencesComboItems(objTier, Provider, UIID, lngRecordNr, xComboItems);
        }

        /// <summary>
        /// Lists DTMF preset sequences for the channel in CurrentChannelNr, always with a blank
        /// first entry. If the channel's signalling type is 2 and the current network DTMF record
        /// carries the same signalling system ID, the non-empty sequences of item 1098 are used;
        /// otherwise the non-empty preset sequences of the item 65 records matching that ID are
        /// used. Every other outcome, including finding no non-empty strings, leaves a single blank
        /// entry.
        /// </summary>
        private static void GetDTMFPresetSequences(Itier objTier, Iprovider provider, string strUIID, int lngRec, List<string> xComboItems)
        {
            bool bolUseDefaultSigSys = false;
            int[] lngRecNrs = null;
            var arlstOutInfo = new List<string>();
            // Index of the last string added to arlstOutInfo; it stays -1 when nothing was added,
            // and the end of the method uses that to fall back to the blank-only list.
            var lngListCount = -1;
            var bolIsNetworkSigSysAccessable = false;
            // The channel number and, below, the DTMF number are both read from record 1.
            int lngActiveChNr = Convert.ToInt32(provider.Field["CurrentChannelNr"].ValueLong[1]);
            // Only type 2 leads to a preset lookup; any other type goes straight to the blank-only
            // list.
            if (TierSupport.gobjLocalTier.ChannelUtils.GetChannelSigSysType(objTier, lngActiveChNr, 5) == 2)
            {
                int lngcSigSysID = TierSupport.gobjLocalTier.ChannelUtils.GetChannelSigSysId(objTier, lngActiveChNr, 5);
                int lngcNetworkDTMF = Convert.ToInt32(provider.Field["CURRENTDTMFNR"].ValueLong[1]);
                // A CURRENTDTMFNR of zero or less leaves no network DTMF record to compare
                // against, so the item 65 lookup is used.
                if (lngcNetworkDTMF > 0)
                {
                    // The record number is replaced by that record's DTMFNetworkSigSystemID, which
                    // is then compared with the channel's ID.
                    lngcNetworkDTMF = Convert.ToInt32(provider.Items[64].Fields["DTMFNetworkSigSystemID"].ValueLong[lngcNetworkDTMF]);
                    if (lngcNetworkDTMF == lngcSigSysID)
                    {
                        // We should be able to access the DTMF indexes
                        arlstOutInfo.Clear();
                        for (int intCount = 1, loopTo = provider.Items[1098].RecordCount; intCount <= loopTo; intCount++)
                        {
                            string strPresetSequence = provider.Items[1098].Fields["DTMFPresetSequence"].ValueString[intCount];
                            if (!string.IsNullOrEmpty(strPresetSequence))
                            {
                                lngListCount += 1;
                                arlstOutInfo.Add(strPresetSequence);
                            }
                        }
                    }
                    else
                    {
                        bolIsNetworkSigSysAccessable = true;
                    }
                }
                else
                {
                    bolIsNetworkSigSysAccessable = true;
                }

                if (bolIsNetworkSigSysAccessable)
                {
                    // FindMatchesLong fills lngRecNrs with the item 65 records matching the
                    // channel's signalling system ID; when it returns false, the blank-only list
                    // is used.
                    if (provider.Items[65].FindMatchesLong("DTMFChannelPresetSeqSigSysID", lngcSigSysID, ref lngRecNrs))
                    {
                        object[] pvarValue = provider.Items[65].GetValuesAtRecNums(lngRecNrs, "DTMFChannelPresetSequenceUI");
                        for (int intCount = 0, loopTo1 = lngRecNrs.Length - 1; intCount <= loopTo1; intCount++)
                        {
                            // Each value is converted to a string, and empty ones are skipped.
                            string strPresetIndex = Convert.ToString(pvarValue[intCount]);
                            if (!string.IsNullOrEmpty(strPresetIndex))
                            {
                                lngListCount += 1;
                                arlstOutInfo.Add(strPresetIndex);
                            }
                        }
                    }
                    else
                    {
                        bolUseDefaultSigSys = true;
                    }
                }
            }
            else
            {
                bolUseDefaultSigSys = true;
            }

            // Example: two non-empty sequences leave lngListCount at 1, giving a blank entry
            // followed by both sequences.
            if (lngListCount != -1)
            {
                xComboItems.Clear();
                xComboItems.Add(string.Empty);
                for (int intCount = 0, loopTo2 = lngListCount; intCount <= loopTo2; intCount++)
                    xComboItems.Add(arlstOutInfo[intCount]);
            }
            else
            {
                bolUseDefaultSigSys = true;
            }

            // Whenever the fallback flag is set the list ends as one blank entry; the flag is only
            // ever set when nothing was collected.
            if (bolUseDefaultSigSys)
            {
                xComboItems.Clear();
                xComboItems.Add(string.Empty);
            }
        }

        private static void GetAllUsedIdTrackerValues(IdbField objField, List<string> xComboItems)
        {
            // Lists the field's value from every record, 1 to RecordCount, in record order and
            // keeping duplicates.
            xComboItems.Clear();
            for (int i = 1, loopTo = objField.RecordCount; i <= loopTo; i++)
                xComboItems.Add(Convert.ToString(objField.ValueLong[i]));
        }

        /// <summary>
        /// Lists the DSDBM_CHANNEL_CHANNEL_NUMBER value of every item 5 record in record order;
        /// unlike the other builders this one is public.
        /// </summary>
        public static void GetChannelNrsInCurrentZone(Iprovider objProvider, List<string> xComboItems)
        {
            var objChannelItem = objProvider.Items[5];
            int lngRecordCount = objChannelItem.RecordCount;
            xComboItems.Clear();
            for (int i = 1, loopTo = lngRecordCount; i <= loopTo; i++)
                xComboItems.Add(Convert.ToString(objChannelItem.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].ValueLong[i]));
        }

        /// <summary>
        /// Lists DSDBM_GROUP_CHANNEL_NR from every item 18 record in record order; an empty item
        /// gives an empty list.
        /// </summary>
        private static void GetAvailableChannleNrs8200(Iprovider Provider, List<string> xComboItems)
        {
            var objGroupItem = Provider.Items[18];
            int lngRecordCount = objGroupItem.RecordCount;
            xComboItems.Clear();
            for (int intCounter = 1, loopTo = lngRecordCount; intCounter <= loopTo; intCounter++)
                xComboItems.Add(Convert.ToString(objGroupItem.Fields["DSDBM_GROUP_CHANNEL_NR"].ValueLong[intCounter]));
        }

        #endregion

        #endregion
    }
}
