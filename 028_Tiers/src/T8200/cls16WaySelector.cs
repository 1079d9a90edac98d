/*
 * Keeps a zone's 16 selector positions in two database items: the selectors item (218) holds
 * entries for every zone, and the filter item (1205) holds one zone's 16 entries while they are
 * edited. GetFilter copies one zone's entries from the selectors item into the filter and
 * re-resolves each stored number against the channel (5) and scan group (16) items. SetFilter
 * writes the filter back, replacing that zone's entries in the selectors item.
 * PublishChannelsToFilter rebuilds the filter according to the zone's selector type (automatic,
 * linear or manual), filling rows through PublishChannelToSelector, PublishGroupToSelector and
 * FillEntry, and then calls SetFilter. Zone hooks for transfer, read, prewrite, zone change and
 * zone delete keep the per-zone reference item (219) and the selectors in step, while bulk edits
 * switch off UpdateUIOnFieldChange and restore it in a finally block. The validators show a
 * message box and return false to refuse a change.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Garteno.DataSchema;
using Types;
using Microsoft.VisualBasic;
using XpaCore;
using TerminalSupportSoftwareResources;

namespace Tiers.T8200
{
    /// <summary>
    /// Implementation of tier-specific functionality for editing the
    /// 16-way selector entries.
    /// NOTE - 16WAY selector is now a portable tier only function with same mehcanics as 8700 touch controller. Editing remains only
    /// for backward compatible. 16 way selector is part of zone
    /// </summary>
    public class cls16WaySelector
    {
        // # of entries in the CHANNEL_LIST 
        private const Int16 clng16WAY_SELECTOR_COUNT = 16;
        /// <summary>
        /// Thrown as an ApplicationException by OnChangeSelectorChannelNumber and
        /// OnChangeSelectorType, and as an ArgumentException by PublishChannelsToFilter, whenever a
        /// selector type is none of automatic, linear or manual.
        /// </summary>
        private const string UNKNOWN_SELECTOR_TYPE_EXCEPTION = "16-way selection type is undefined";

        // Database items used by the selector
        private const Int32 clngITEM_CHANNEL = 5;
        private const Int32 clngITEM_CIB_CHANNEL_BLOCK = 7;
        private const Int32 clngITEM_SCAN_GROUP = 16;
        private const Int32 clngITEM_STARTUP_SETTINGS = 145;
        /// <summary>
        /// Stored selector entries for every zone, one record per zone and position; regular
        /// records carry the zone id, the position (1 to 16), pointer 1 (a channel or group number)
        /// and pointer 2 (a zone record).
        /// </summary>
        private const Int32 clngITEM_16WAY_SELECTORS = 218;
        /// <summary>
        /// Holds one record per zone with the zone id and its selector type;
        /// OnPostTransferToPortable and OnPrewriteProcessing rebuild it from the zone item, and
        /// Get16WayType reads it back by record number.
        /// </summary>
        private const Int32 clngITEM_16WAY_ZONE_REFERENCE = 219;
        /// <summary>
        /// Only tested for existence, as the gate for read and zone-change processing.
        /// </summary>
        private const Int32 clngITEM_16WAY_POSITIONS = 220;
        private const Int32 clngITEM_ZONE = 1119;
        private const Int32 clngITEM_CHANNEL_ZONE = 1123;
        /// <summary>
        /// Working copy of one zone's selector rows, the rows the grid shows; changes reach item
        /// 218 only when SetFilter copies them back.
        /// </summary>
        private const Int32 clngITEM_16WAY_FILTER = 1205;

        /// <summary>
        /// On Changing the Channel ID field
        /// </summary>
        /// <param name="uiid"></param>
        /// <param name="value"></param>
        public bool OnChangeChannelId(Itier tier, string uiid, int value, int recordNumber)
        {
            // Filled by FindMatchesLong with the record numbers of every match.
            Int32[] matchingRecords = null;

            // Get the tier provider...
            Iprovider provider = (Iprovider)tier.CurrentProvider;
            // Finds every filter row whose DSDBM_16_WAY_CHANNEL_ID equals the value the edited
            // field currently holds at recordNumber; for example, when that field holds 12 and the
            // new value is 15, each row holding 12 is found.
            if (provider.Items[clngITEM_16WAY_FILTER].FindMatchesLong("DSDBM_16_WAY_CHANNEL_ID", provider.get_Field(uiid).get_ValueLong(recordNumber), ref matchingRecords))
            {
                // All matched rows receive the new id in the filter item only; the selectors item
                // picks up the change the next time SetFilter copies the filter back.
                provider.Items[clngITEM_16WAY_FILTER].UpdateRecordsLong("DSDBM_16_WAY_CHANNEL_ID", matchingRecords, value);
            }

            // Returns true whether or not any rows matched.
            return true;
        }

        /// <summary>
        /// On Changing the Scan Group ID field
        /// </summary>
        /// <param name="uiid"></param>
        /// <param name="value"></param>
        public bool OnChangeScanGroupId(Itier tier, string uiid, int value, int recordNumber)
        {
            Int32[] matchingRecords = null;

            // Get the tier provider...
            Iprovider provider = (Iprovider)tier.CurrentProvider;
            // Scan group ids are looked up in the same DSDBM_16_WAY_CHANNEL_ID column as channel
            // ids, because FillEntry writes both kinds of tracker id into that one field.
            if (provider.Items[clngITEM_16WAY_FILTER].FindMatchesLong("DSDBM_16_WAY_CHANNEL_ID", provider.get_Field(uiid).get_ValueLong(recordNumber), ref matchingRecords))
            {
                provider.Items[clngITEM_16WAY_FILTER].UpdateRecordsLong("DSDBM_16_WAY_CHANNEL_ID", matchingRecords, value);
            }

            // Returns true whether or not any rows matched.
            return true;
        }

        /// <summary>
        /// On Changing the Channel Number field
        /// Update the 16WAY zone selector position to point to correct channel or group record
        /// </summary>
        /// <param name="uiid"></param>
        /// <param name="value"></param>
        public bool OnChangeSelectorChannelNumber(Itier tier, string uiid, int value, int recordNumber)
        {
            // Default behaviour.
            pcapps_chanListTypeSelect_t type = pcapps_chanListTypeSelect_t.automatic;
            // Becomes true only when the zone is already manual or the user agrees to switch it to
            // manual; it is also the method's return value.
            bool completeUpdate = false;
            int TierChannelListRecordNumber = 0;
            Int32[] matchingRecords = null;
            Iprovider provider = (Iprovider)tier.CurrentProvider;
            IdbItem channelItem = (IdbItem)provider.Items[clngITEM_CHANNEL];
            IdbItem groupItem = (IdbItem)provider.Items[clngITEM_SCAN_GROUP];
            // When the selector type field does not exist in this database, the zone is treated as
            // automatic.
            if (provider.Items.DoesUiidExist("DSDBM_16_WAY_SELECTOR_TYPE"))
            {
                // The type is read at the record number stored in CurrentZoneNr record 1, so the
                // check always concerns the zone now on screen.
                type = (pcapps_chanListTypeSelect_t)provider.get_Field("DSDBM_16_WAY_SELECTOR_TYPE").get_ValueLong(provider.get_Field("CURRENTZONENR").get_ValueLong(1));
            }
            else
            {
                type = pcapps_chanListTypeSelect_t.automatic;
            }

            // Assigning a single position by hand only makes sense in manual mode, so automatic
            // and linear zones must first be switched to manual.
            switch (type)
            {
                // The && short-circuits, so on a tier that is not portable no dialog is shown and
                // completeUpdate stays false; the method then returns false and changes nothing.
                case pcapps_chanListTypeSelect_t.automatic:

                    // Switching to the manual setting
                    if (XpaCore.CommonGlobals.IsPortableTier(tier.CurrentTierInfo.TierName) && tier.Messenger.MsgBox(string.Format(TerminalSupportSoftwareResources.Properties.Resources.Validation_16WayManualAssignmentQuery, TerminalSupportSoftwareResources.Properties.Resources.Info_First16Channels, Environment.NewLine), MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.Yes)
                    {
                        completeUpdate = true;
                        // Stores manual for the current zone so that a later automatic or linear
                        // rebuild in PublishChannelsToFilter does not overwrite the hand-picked
                        // entry.
                        provider.get_Field("DSDBM_16_WAY_SELECTOR_TYPE").set_ValueLong(provider.get_Field("CURRENTZONENR").get_ValueLong(1), (Int32)pcapps_chanListTypeSelect_t.manual);
                    }
                    break;
                // Linear follows the same path as automatic; only the text inserted into the query
                // dialog differs.
                case pcapps_chanListTypeSelect_t.linear:

                    // Switching to the manual setting
                    if (XpaCore.CommonGlobals.IsPortableTier(tier.CurrentTierInfo.TierName) && tier.Messenger.MsgBox(string.Format(TerminalSupportSoftwareResources.Properties.Resources.Validation_16WayManualAssignmentQuery, TerminalSupportSoftwareResources.Properties.Resources.Info_16Way_Linear, Environment.NewLine), MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.Yes)
                    {
                        completeUpdate = true;
                        provider.get_Field("DSDBM_16_WAY_SELECTOR_TYPE").set_ValueLong(provider.get_Field("CURRENTZONENR").get_ValueLong(1), (Int32)pcapps_chanListTypeSelect_t.manual);
                    }
                    break;

                // A zone that is already manual accepts the edit with no dialog.
                case pcapps_chanListTypeSelect_t.manual:
                    // No Update necessary
                    completeUpdate = true;
                    break;
                // Any other stored type value aborts the edit with an exception.
                default:
                    throw new ApplicationException(UNKNOWN_SELECTOR_TYPE_EXCEPTION);
            }

            if (completeUpdate)
            {
                // The entered number is tried as a channel number first, so when a channel and a
                // group share a number the channel wins.
                if (channelItem.FindMatchesLong("DSDBM_CHANNEL_CHANNEL_NUMBER", value, ref matchingRecords))
                {
                    // Only the first matching channel is used; its ChannelIDTracker is the id that
                    // PublishChannelToSelector looks up again.
                    TierChannelListRecordNumber = channelItem.Fields["ChannelIDTracker"].get_ValueLong(matchingRecords[0]);

                    // Publish Selected Channel To Selector
                    PublishChannelToSelector(tier, TierChannelListRecordNumber, recordNumber, true, false, provider.get_Field("CurrentZoneNr").get_ValueLong(1));
                    // The flag is set to true and left that way when the method returns, so that
                    // the label update below reaches the UI.
                    tier.CurrentProvider.UpdateUIOnFieldChange = true;
                    // The label is read back from the filter row that FillEntry has just written,
                    // then pushed to the grid cell for that row.
                    tier.Messenger.UpdateUIField("DSDBM_16_WAY_CHANNEL_LABEL", recordNumber, provider.Items[clngITEM_16WAY_FILTER].Fields["DSDBM_16_WAY_CHANNEL_LABEL"].get_ValueString(recordNumber));
                }
                else
                {
                    // Reached only when no channel carries the number; the number is then tried
                    // against the user-facing group numbers.
                    if (groupItem.FindMatchesLong("DSDBM_GROUP_GROUP_NUMBER_UI", value, ref matchingRecords))
                    {
                        // Only standard scan groups may sit on the selector; any other scan type
                        // is refused with a message.
                        if (groupItem.Fields["ScanType"].get_ValueLong(matchingRecords[0]) == (int)ScangroupScanType.standard)
                        {
                            // The group's tracker id is passed on, not its number;
                            // PublishGroupToSelector looks the group up by that id.
                            TierChannelListRecordNumber = groupItem.Fields["GroupIDTracker"].get_ValueLong(matchingRecords[0]);

                            // Publish Selected Group To Selector
                            PublishGroupToSelector(tier, TierChannelListRecordNumber, recordNumber, true, false, provider.get_Field("CurrentZoneNr").get_ValueLong(1));
                            tier.CurrentProvider.UpdateUIOnFieldChange = true;
                            tier.Messenger.UpdateUIField("DSDBM_16_WAY_CHANNEL_LABEL", recordNumber, provider.Items[clngITEM_16WAY_FILTER].Fields["DSDBM_16_WAY_CHANNEL_LABEL"].get_ValueString(recordNumber));
                        }
                        else
                        {
                            // A non-standard group is refused, so the method returns false.
                            tier.Messenger.MsgBox(string.Format(TerminalSupportSoftwareResources.Properties.Resources.Validation_16WayCanOnlyAddStandardGroups, Environment.NewLine), MsgBoxStyle.Information);
                            completeUpdate = false;
                        }
                    }
                }
            }

            // False when the user declined, when the tier is not portable in automatic or linear
            // mode, or when the group is not standard. A number that matches no channel and no
            // group leaves completeUpdate true, so the method returns true with nothing written.
            return completeUpdate;
        }

        /// <summary>
        /// Stored in DSDBM_16_WAY_CHANNEL_TYPE, so that a manual rebuild knows whether the id in
        /// DSDBM_16_WAY_CHANNEL_ID names a channel tracker (0) or a scan group tracker (1).
        /// </summary>
        internal enum enmChannelType
        {
            eCTChannel = 0,
            eCTScanGroup = 1
        }

        /// <summary>
        /// Fills one filter row from the channel whose ChannelIDTracker equals channelId. It
        /// returns true only when such a channel exists; a false result lets the manual rebuild
        /// fall back to SetDefaultNonHiddenChannelGroup.
        /// </summary>
        private bool PublishChannelToSelector(Itier tier, Int32 channelId, Int32 selectorRecordNumber, bool updateRaw, bool refreshGrid, Int32 zoneRecordNumber)
        {
            // Stays false when the tracker id matches no channel.
            bool bolRV = false;
            bool bolKeepUpdateUIOnFieldChange = false;
            Int32[] arrFoundRecords = null;
            // Set only after the current UpdateUIOnFieldChange value has been saved, so the
            // finally block restores a value that was actually captured.
            bool bResetProvider = false;

            try
            {
                Iprovider provider = (Iprovider)tier.CurrentProvider;
                // FindMatchesLong fails when no channel carries this tracker id; the row is then
                // left as it was.
                if (provider.Items[clngITEM_CHANNEL].FindMatchesLong("ChannelIDTracker", channelId, ref arrFoundRecords))
                {
                    // When several channels match, the first one wins.
                    Int32 intChannelRecordNumber = arrFoundRecords[0];
                    // The label is read through a provider field prefixed with 5, the same number
                    // as clngITEM_CHANNEL, at the matched record.
                    String lstrLabel = provider.get_Field("5.ChannelLabel").get_ValueString(intChannelRecordNumber);
                    // The user-facing channel number becomes pointer 1 of the selector row;
                    // GetFilter and the validators match on that number.
                    Int32 lintNumber = provider.Items[clngITEM_CHANNEL].Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(intChannelRecordNumber);

                    // UI updates are switched off while FillEntry writes its fields, so each
                    // single write does not update the UI.
                    bolKeepUpdateUIOnFieldChange = provider.UpdateUIOnFieldChange;
                    bResetProvider = true;
                    provider.UpdateUIOnFieldChange = false;

                    // Writes the row into the filter item and, when updateRaw is set, into the
                    // matching selectors record as well.
                    this.FillEntry(tier, selectorRecordNumber, lstrLabel, channelId, lintNumber, zoneRecordNumber, enmChannelType.eCTChannel, updateRaw);

                    // With refreshGrid set, updates are briefly switched on for one grid refresh
                    // and the saved flag is put back at once; clearing bResetProvider keeps
                    // finally from restoring it a second time.
                    if (refreshGrid)
                    {
                        provider.UpdateUIOnFieldChange = true;
                        tier.Messenger.RefreshGridByUIID("DSDBM_16_WAY_POSITION");
                        provider.UpdateUIOnFieldChange = bolKeepUpdateUIOnFieldChange;
                        bResetProvider = false;
                    }

                    // Reached only when the channel was found and the row was written.
                    bolRV = true;
                }
            }
            finally
            {
                // Restores the caller's flag even when FillEntry or the refresh throws.
                if (bResetProvider) tier.CurrentProvider.UpdateUIOnFieldChange = bolKeepUpdateUIOnFieldChange;
            }

            return bolRV;
        }

        /// <summary>
        /// Group counterpart of PublishChannelToSelector: it finds the scan group by GroupIDTracker
        /// and fills the row only when the group is standard, otherwise it shows a message and
        /// returns false.
        /// </summary>
        private bool PublishGroupToSelector(Itier tier, Int32 groupId, Int32 selectorRecordNumber, bool updateRaw, bool refreshGrid, Int32 zoneRecordNumber)
        {
            bool bolRV = false;
            bool bolKeepUpdateUIOnFieldChange = false;
            Int32[] arrFoundRecords = null;
            bool bResetProvider = false;

            try
            {
                Iprovider provider = (Iprovider)tier.CurrentProvider;
                // Scan group item, searched here by tracker id.
                IdbItem item = (IdbItem)provider.Items[clngITEM_SCAN_GROUP];
                if (item.FindMatchesLong("GroupIDTracker", groupId, ref arrFoundRecords))
                {
                    Int32 intGroupRecordNumber = arrFoundRecords[0];
                    // The zone record is replaced by CurrentZoneNr, so FillEntry always receives
                    // the current zone, whatever zoneRecordNumber the caller passed.
                    zoneRecordNumber = provider.get_Field("CurrentZoneNr").get_ValueLong(1);
                    String lstrLabel = item.Fields["GroupLabel"].get_ValueString(intGroupRecordNumber);
                    Int32 lintNumber = item.Fields["DSDBM_GROUP_GROUP_NUMBER_UI"].get_ValueLong(intGroupRecordNumber);

                    // Only FS groups can be added to the 16Way selector - a greyed group can't
                    if (item.Fields["ScanType"].get_ValueLong(intGroupRecordNumber) != (int)ScangroupScanType.standard)
                    {
                        // The group id and label fill the message's placeholders; no row is
                        // written and the method returns false, so a manual rebuild puts a default
                        // entry in that row.
                        tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.Validation_16WayScanGroupNoLongerForeground, MsgBoxStyle.Information, groupId.ToString(), lstrLabel);
                    }
                    else
                    {
                        // Same suspend, refresh and restore sequence as in
                        // PublishChannelToSelector.
                        bolKeepUpdateUIOnFieldChange = provider.UpdateUIOnFieldChange;
                        bResetProvider = true;
                        provider.UpdateUIOnFieldChange = false;

                        // The group's tracker id goes to the id column and its user-facing number
                        // to pointer 1, tagged as a scan group.
                        this.FillEntry(tier, selectorRecordNumber, lstrLabel, groupId, lintNumber, zoneRecordNumber, enmChannelType.eCTScanGroup, updateRaw);

                        if (refreshGrid)
                        {
                            provider.UpdateUIOnFieldChange = true;
                            tier.Messenger.RefreshGridByUIID("DSDBM_16_WAY_POSITION");
                            provider.UpdateUIOnFieldChange = bolKeepUpdateUIOnFieldChange;
                            bResetProvider = false;
                        }

                        bolRV = true;
                    }
                }
                // Returns from inside try; the finally block still runs first and restores the UI
                // flag when needed.
                return bolRV;
            }
            finally
            {
                if (bResetProvider) tier.CurrentProvider.UpdateUIOnFieldChange = bolKeepUpdateUIOnFieldChange;
            }
        }

        /// <summary>
        /// Return a list of available channel numbers for client to combobox
        /// </summary>
        /// <param name="provider"></param>
        /// <param name="uiid"></param>
        /// <param name="recordNumber"></param>
        /// <returns></returns>
        public void GetChannelNumbers(Iprovider provider, string uiid, int recordNumber, List<string> comboItems)
        {
            Int32[] foundRecords = null;
            bool foundChannels = false;
            bool foundGroups = false;
            Int32[] mixedChannelArray = null;

            // A null list is ignored; a non-null list is always cleared and refilled below.
            if (comboItems == null) return;

            // Channel and group items supply the numbers offered in the combo box.
            IdbItem channelItem = (IdbItem)provider.Items[clngITEM_CHANNEL];
            IdbItem groupItem = (IdbItem)provider.Items[clngITEM_SCAN_GROUP];

            foundChannels = false;
            foundGroups = false;

            // Collects the channels whose HiddenChannel flag is disabled, that is, the channels
            // that are not hidden.
            if (channelItem.Fields["HiddenChannel"].FindMatchesLong((int)dsdbm_enable_t.disabled, ref mixedChannelArray))
            {
                foundChannels = true;
            }

            // Collects the groups of standard scan type, the only groups a selector position may
            // hold.
            if (groupItem.FindMatchesLong("ScanType", (int)(ScangroupScanType.standard), ref foundRecords))
            {
                foundGroups = true;
            }

            // Cleared only after both lookups, so the old contents are always replaced, and the
            // list ends up empty when nothing matches; after filling, the list is sorted by
            // numeric value rather than as text.
            comboItems.Clear();

            // Dump the channels into the list first...
            if (foundChannels == true)
            {
                // Channel numbers are added first, converted to strings in record order.
                for (int loopIndex = 0; loopIndex <= (int)mixedChannelArray.Length - 1; loopIndex++)
                {
                    comboItems.Add(Convert.ToString(channelItem["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(mixedChannelArray[loopIndex])));
                }
            }

            // followed by the Group Channel Numbers...
            if (foundGroups == true)
            {
                // Group numbers follow the channels; the numeric sort afterwards merges the two
                // sets.
                for (int loopIndex = 0; loopIndex <= (int)foundRecords.Length - 1; loopIndex++)
                {
                    comboItems.Add(Convert.ToString(groupItem["DSDBM_GROUP_GROUP_NUMBER_UI"].get_ValueLong(foundRecords[loopIndex])));
                }
            }

            // ensure that the list is sorted
            XpaCore.CommonGlobals.SortStringsAsNumbers(comboItems);
        }

        /// <summary>
        /// Copy Selector to the Item which will be used for filtering the selectors. Empty Record Type = 0 copied for each zone and empties the filter item
        /// </summary>
        /// <param name="destTier"></param>
        /// see T8200 mailbox PostTransferToPortableProcessingWay16Selector
        public void OnPostTransferToPortable(Itier destTier)
        {
            // Returns without change when the destination has no selectors item.
            if (destTier.CurrentProvider.Items.Exists(clngITEM_16WAY_SELECTORS) == false) return;

            Iprovider provider = (Iprovider)destTier.CurrentProvider;
            // The zone reference item is emptied and then rebuilt with one record per zone in the
            // loop below.
            provider.Items[clngITEM_16WAY_ZONE_REFERENCE].EmptyItem(true);
            // Removes every selectors record whose record type is 0, before each zone gets a
            // freshly built set of 16 records.
            provider.Items[clngITEM_16WAY_SELECTORS].EmptyItemByFilterLong("DSDBM_16_WAY_RECORD_TYPE", 0, true);
            // Zone records run from 1 to RecordCount, so each zone gets its own selector set.
            for (int loopIndex = 1; loopIndex <= provider.Items[clngITEM_ZONE].RecordCount; loopIndex++)
            {
                // Appends 16 regular selector records for this zone from the CIB channel block.
                ConstructSelectorForZone(destTier, loopIndex);
                // Because the item was emptied above, the record added on pass n is record n,
                // which is why the two set calls below can address it by loopIndex.
                provider.Items[clngITEM_16WAY_ZONE_REFERENCE].AddRecord();
                // Each reference record holds the zone's id and its selector type, copied from the
                // zone record with the same number.
                provider.Items[clngITEM_16WAY_ZONE_REFERENCE].Fields["DSDBM_16_WAY_SELECTOR_MODE_ZONE_LABEL_REF"].set_ValueLong(loopIndex, provider.Items[clngITEM_ZONE].Fields["ZoneID"].get_ValueLong(loopIndex));
                provider.Items[clngITEM_16WAY_ZONE_REFERENCE].Fields["DSDBM_16_WAY_SELECTOR_TYPE"].set_ValueLong(loopIndex, provider.Items[clngITEM_ZONE].Fields["DSDBM_16_WAY_SELECTOR_TYPE"].get_ValueLong(loopIndex));
            }
            // The rebuild is forced so that the ZoneID check in PublishChannelsToFilter cannot
            // skip it.
            this.PublishChannelsToFilter(destTier, true);
        }

        /// <summary>
        /// Enables or disables the controls on the form at runtime based on a given Uiid.  Called by mailbox: GetEnabledStateWay16PointerX.
        /// </summary>
        /// <param name="tier"></param>
        /// <param name="uiid"></param>
        /// <param name="recordNumber"></param>
        /// <returns></returns>
        public bool OnGetEnabledState(Itier tier, string uiid, int recordNumber)
        {
            // Upper-casing makes the uiid comparison case-insensitive.
            switch (uiid.ToUpperInvariant())
            {
                case "DSDBM_16_WAY_POINTER_1":
                    // The pointer 1 column can be edited only on a portable tier.
                    return XpaCore.CommonGlobals.IsPortableTier(tier.CurrentTierInfo.TierName);
                default:
                    // Any other uiid is reported as disabled.
                    return false;
            }
        }

        /// <summary>
        /// Updates Selector items and creates Selector filter table
        /// </summary>
        /// <param name="tier"></param>
        /// <param name="uiid"></param>
        /// <param name="value"></param>
        /// <param name="recordNumber"></param>
        public bool OnChangeSelectorType(Itier tier, string uiid, pcapps_chanListTypeSelect_t value, int recordNumber)
        {
            // Saved caller flag, restored in finally when bResetProvider is set.
            bool bolKeepUpdateUIOnFieldChange = false;
            bool completeUpdate = false;
            bool bResetProvider = false;

            try
            {
                // Get selection type
                pcapps_chanListTypeSelect_t selectedType = (pcapps_chanListTypeSelect_t)tier.CurrentProvider.get_Field(uiid).get_ValueLong(recordNumber);
                // Leaving manual mode needs confirmation, because an automatic or linear rebuild
                // empties the filter and SetFilter then replaces the zone's hand-assigned entries.
                if (selectedType == pcapps_chanListTypeSelect_t.manual)
                {
                    // On a tier that is not portable no dialog is shown, completeUpdate stays
                    // false, and the method returns false without writing the type.
                    if (XpaCore.CommonGlobals.IsPortableTier(tier.CurrentTierInfo.TierName) && tier.Messenger.MsgBox(string.Format(TerminalSupportSoftwareResources.Properties.Resources.Validation_16WayCloseManualConfigQuery, Environment.NewLine), MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.Yes)
                    {
                        completeUpdate = true;
                    }
                }
                else
                {
                    // Leaving automatic or linear mode needs no confirmation.
                    completeUpdate = true;
                }
                if (completeUpdate)
                {
                    // Parse Selection Type

                    switch (value)
                    {
                        // All three valid types take the same path; PublishChannelsToFilter
                        // chooses the rebuild rule from the type stored below.
                        case pcapps_chanListTypeSelect_t.automatic:
                        case pcapps_chanListTypeSelect_t.linear:
                        case pcapps_chanListTypeSelect_t.manual:
                            // The flag is saved before bResetProvider is set, so finally restores
                            // only a captured value.
                            bolKeepUpdateUIOnFieldChange = tier.CurrentProvider.UpdateUIOnFieldChange;
                            bResetProvider = true;
                            tier.CurrentProvider.UpdateUIOnFieldChange = false;
                            // The new type must be stored first, because PublishChannelsToFilter
                            // reads DSDBM_16_WAY_SELECTOR_TYPE to decide how to rebuild.
                            tier.CurrentProvider.get_Field(uiid).set_ValueLong(recordNumber, Convert.ToInt32(value));

                            // Called with its defaults: the current zone, not forced, and with
                            // grid refresh on.
                            this.PublishChannelsToFilter(tier);
                            tier.CurrentProvider.UpdateUIOnFieldChange = true;
                            tier.Messenger.RefreshGridByUIID("DSDBM_16_WAY_POSITION");
                            // Restores the caller's flag on the normal path; clearing
                            // bResetProvider keeps finally from doing it again.
                            tier.CurrentProvider.UpdateUIOnFieldChange = bolKeepUpdateUIOnFieldChange;
                            bResetProvider = false;
                            return true;

                        // Any value other than the three modes aborts with an exception.
                        default:
                            // Unkown mode
                            throw new ApplicationException(UNKNOWN_SELECTOR_TYPE_EXCEPTION);
                    }
                }
            }
            finally
            {
                // Restores the flag when an exception left it switched off.
                if (bResetProvider) tier.CurrentProvider.UpdateUIOnFieldChange = bolKeepUpdateUIOnFieldChange;
            }

            // Reached only when the user declined or the tier is not portable while the zone is in
            // manual mode.
            return false;
        }

        /// <summary>
        /// Get the Selector type from Selectors item and show it in GUI
        /// </summary>
        /// <param name="tier"></param>
        /// <param name="derivedFieldId"></param>
        /// <param name="recordNumber"></param>
        public void Get16WayType(Itier tier, string derivedFieldId, int recordNumber)
        {
            Iprovider provider = (Iprovider)tier.CurrentProvider;
            // Copies the selector type from the zone reference record to the zone record with the
            // same number, taking record n of one item to belong to record n of the other, as the
            // rebuild loops create them.
            provider.Items[clngITEM_ZONE].Fields["DSDBM_16_WAY_SELECTOR_TYPE"].set_ValueLong(recordNumber, provider.Items[clngITEM_16WAY_ZONE_REFERENCE].Fields["DSDBM_16_WAY_SELECTOR_TYPE"].get_ValueLong(recordNumber));
        }

        /// <summary>
        /// Removes the deleted zone's entries from the selectors item by logical zone id, and
        /// empties the filter item completely; OnPostDeleteZoneProcessing then reloads the filter
        /// for the current zone.
        /// </summary>
        public void OnDeleteZone(Itier tier, Int32 recordNumber, Int32 deletedZoneId)
        {
            Iprovider provider = (Iprovider)tier.CurrentProvider;

            // Erase all selector entries associated with the deleted zone
            provider.Items[clngITEM_16WAY_SELECTORS].EmptyItemByFilterLong("DSDBM_16_WAY_ZONE_ID", deletedZoneId, true);
            provider.Items[clngITEM_16WAY_FILTER].EmptyItem(true);
        }

        public void OnPostReadProcessing(Itier tier)
        {
            // Runs only when the positions item exists.
            if (tier.CurrentProvider.Items.Exists(clngITEM_16WAY_POSITIONS))
            {
                Int32 recordCount = tier.CurrentProvider.Items[clngITEM_ZONE].RecordCount;
                // Copies the selector type into each zone record; after the loop, the filter is
                // loaded with zone record 1.
                for (Int32 loopIndex = 1; loopIndex <= recordCount; loopIndex++)
                {
                    this.Get16WayType(tier, "DSDBM_16_WAY_SELECTOR_TYPE", loopIndex);
                }
                // Copies Selector entries from Selectors item to filter item
                this.GetFilter(tier, 1);
            }
        }

        /// <summary>
        /// Appends 16 regular selector records for one zone, pointing their pointer 1 at the
        /// channel numbers listed for the zone in the CIB channel block item.
        /// </summary>
        public void ConstructSelectorForZone(Itier tier, int zoneNumber, bool onTransform = false)
        {
            Int32[] foundRecords = null;
            Iprovider provider = (Iprovider)tier.CurrentProvider;
            IdbItem channelZoneItem = (IdbItem)provider.Items[clngITEM_CIB_CHANNEL_BLOCK];
            IdbItem channelZoneDisplayitem = (IdbItem)provider.Items[clngITEM_16WAY_SELECTORS];
            Int32 numberOfCibRecords = 0;
            // The zone's logical id, which is stored in DSDBM_16_WAY_ZONE_ID and used to match CIB
            // records.
            Int32 currentZoneLogicalId = provider.get_Field("ZoneID").get_ValueLong(zoneNumber);
            // When there is only one zone and it has no logical id, it is treated as logical zone
            // 1, so its CIB records can still be matched.
            if (currentZoneLogicalId == (int)pahwm_logicalZone_t.none && provider.get_Field("ZoneID").RecordCount == 1)
                currentZoneLogicalId = (int)pahwm_logicalZone_t.logicalZone1;
            // By default, CIB records are matched on the zone id field.
            string channelZoneField = "DSDBM_CIB_ZONE_ID";

            // Only record 1 of the CIB item is checked to tell whether block record numbers are in
            // use.
            Int32 cibZoneBlockRec = channelZoneItem.Fields["CibChannelBlockRec"].get_ValueLong(1);
            // Force zone id to use and set to the tracker value in the channel list.
            if (onTransform && cibZoneBlockRec != 0)
            {
                // In transform mode the zone record number itself is used as the key, both for
                // matching and as the stored zone id; for example, zoneNumber 2 selects CIB
                // records whose CibChannelBlockRec is 2, and the new entries get zone id 2.
                currentZoneLogicalId = zoneNumber;
                // The CIB records are then matched on CibChannelBlockRec instead of the zone id
                // field.
                channelZoneField = "CibChannelBlockRec";
            }

            // With no matching CIB records the count stays 0 and pointer 1 is left unset on all 16
            // records.
            if (channelZoneItem.FindMatchesLong(channelZoneField, currentZoneLogicalId, ref foundRecords))
            {
                numberOfCibRecords = foundRecords.Length;
            }

            // Build a selector for the zone
            for (int loopIndex = 1; loopIndex <= clng16WAY_SELECTOR_COUNT; loopIndex++)
            {
                // AddRecord returns the number of the appended record, which the field writes
                // below address.
                Int32 newRecordNumber = channelZoneDisplayitem.AddRecord();

                // Assign the default values...
                channelZoneDisplayitem.Fields["DSDBM_16_WAY_RECORD_TYPE"].set_ValueLong(newRecordNumber, (Int32)pcapps_16wayRecord_t.regular);
                // Positions run from 1 to 16 in creation order.
                channelZoneDisplayitem.Fields["DSDBM_16_WAY_POSITION"].set_ValueLong(newRecordNumber, loopIndex);
                // Pointer 2 holds the zone record number, and DSDBM_16_WAY_ZONE_ID holds the
                // logical id.
                channelZoneDisplayitem.Fields["DSDBM_16_WAY_POINTER_2"].set_ValueLong(newRecordNumber, zoneNumber);
                channelZoneDisplayitem.Fields["DSDBM_16_WAY_ZONE_ID"].set_ValueLong(newRecordNumber, currentZoneLogicalId);
                // Pointer 1 is written only when the zone has CIB records.
                if (numberOfCibRecords > 0)
                {
                    if (loopIndex <= numberOfCibRecords)
                    {
                        // Positions up to the CIB count take those channel numbers in match order;
                        // for example, with 5 CIB records, positions 1 to 5 take records 1 to 5.
                        channelZoneDisplayitem.Fields["DSDBM_16_WAY_POINTER_1"].set_ValueLong(newRecordNumber, channelZoneItem.Fields["DSDBM_CIB_CHANNEL_NUMBER"].get_ValueLong(foundRecords[loopIndex - 1]));
                    }
                    else
                    {
                        // Positions past the CIB count repeat the last matched channel; in the
                        // same example, positions 6 to 16 all get the fifth channel number.
                        channelZoneDisplayitem.Fields["DSDBM_16_WAY_POINTER_1"].set_ValueLong(newRecordNumber, channelZoneItem.Fields["DSDBM_CIB_CHANNEL_NUMBER"].get_ValueLong(foundRecords.Last()));
                    }
                }
            }
        }

        public void OnPrewriteProcessing(Itier tier)
        {
            // Runs only when the zone reference item exists.
            if (tier.CurrentProvider.Items.Exists(clngITEM_16WAY_ZONE_REFERENCE))
            {
                Iprovider provider = tier.CurrentProvider;
                IdbItem selectorItem = provider.Items[clngITEM_16WAY_SELECTORS];
                // Sorting by zone id and then by position keeps each zone's entries contiguous and
                // in position order.
                selectorItem.SortValuesByField("DSDBM_16_WAY_ZONE_ID", "DSDBM_16_WAY_POSITION");

                for (int index = 1; index <= selectorItem.RecordCount; index++)
                {
                    // Only regular records are rewritten; other record types keep their stored
                    // values.
                    if (selectorItem.Fields["DSDBM_16_WAY_RECORD_TYPE"].get_ValueLong(index) == (int)pcapps_16wayRecord_t.regular)
                    {
                        // Looks up the zone record whose ZoneID equals the entry's logical id; for
                        // example, logical id 7 found at zone record 3 makes both fields below
                        // hold 3.
                        int zoneRecord = provider.Items[clngITEM_ZONE].Fields["ZoneID"].FindLong(selectorItem.Fields["DSDBM_16_WAY_ZONE_ID"].get_ValueLong(index));
                        // Both pointer 2 and the zone id field end up holding the zone record
                        // number, replacing the logical id.
                        selectorItem.Fields["DSDBM_16_WAY_POINTER_2"].set_ValueLong(index, zoneRecord);
                        selectorItem.Fields["DSDBM_16_WAY_ZONE_ID"].set_ValueLong(index, zoneRecord);
                    }
                }
                IdbItem zoneItem = provider.Items[clngITEM_ZONE];
                IdbItem selectorZoneItem = provider.Items[clngITEM_16WAY_ZONE_REFERENCE];
                // The reference item is rebuilt from scratch with one record per zone in zone
                // order, then sorted on the zone id.
                selectorZoneItem.EmptyItem(true);
                for (int index = 1; index <= provider.Items[clngITEM_ZONE].RecordCount; index++)
                {
                    // Record index equals the zone index, because the item was just emptied.
                    selectorZoneItem.AddRecord();
                    selectorZoneItem.Fields["DSDBM_16_WAY_SELECTOR_MODE_ZONE_LABEL_REF"].set_ValueLong(index, zoneItem.Fields["ZoneID"].get_ValueLong(index));
                    selectorZoneItem.Fields["DSDBM_16_WAY_SELECTOR_TYPE"].set_ValueLong(index, zoneItem.Fields["DSDBM_16_WAY_SELECTOR_TYPE"].get_ValueLong(index));
                }
                // Orders the reference records by the zone id copied into them.
                selectorZoneItem.SortValuesByField("DSDBM_16_WAY_SELECTOR_MODE_ZONE_LABEL_REF");
            }
        }

        /// <summary>
        /// Copies Selector entries from Selectors item to filter item, because filter item is displayed that the user can edit it
        /// </summary>
        /// <param name="tier"></param>
        public void PublishChannelsToFilter(Itier tier, bool forceUpdate = false, bool refreshGrid = true, Int32 zoneRecordNumber = -1)
        {
            // Zone record to rebuild, taken from the argument or, when the argument is -1, from
            // CurrentZoneNr.
            Int32 zoneRecord = 0;
            Int32 numberOfMatchedSelectors = 0;
            pcapps_chanListTypeSelect_t zoneAccessMode = pcapps_chanListTypeSelect_t.automatic;
            Int32[] arrFoundRecords = null;
            Iprovider provider = (Iprovider)tier.CurrentProvider;
            IdbItem hiddenSelectorsItem = (IdbItem)provider.Items[clngITEM_CHANNEL];
            IdbItem groupSelectorsItem = (IdbItem)provider.Items[clngITEM_SCAN_GROUP];
            IdbItem displayedSelectorsItem = (IdbItem)provider.Items[clngITEM_16WAY_FILTER];

            // -1 is the default meaning "use the current zone".
            if (zoneRecordNumber == -1)
            {
                zoneRecord = provider.get_Field("CurrentZoneNr").get_ValueLong(1);
            }
            else
            {
                zoneRecord = zoneRecordNumber;
            }
            // A zone record beyond the zone count returns with nothing changed.
            if (zoneRecord > provider.Items[clngITEM_ZONE].RecordCount) return;
            // The 1119 prefix matches clngITEM_ZONE, so this reads the zone's logical id.
            Int32 zoneId = provider.get_Field("1119.ZoneID").get_ValueLong(zoneRecord);
            // Unless forced, the rebuild runs only when this zone id equals the ZoneID on record 1
            // of the channel item; otherwise the method returns before touching any item.
            if (!forceUpdate && zoneId != hiddenSelectorsItem.Fields["ZoneID"].get_ValueLong(1)) return;
            // Saved before the try block, so finally can always restore it.
            bool bKeepUpdateUiOnFieldChange = provider.UpdateUIOnFieldChange;
            provider.UpdateUIOnFieldChange = false;

            try
            {
                // A database without the selector type field is rebuilt as automatic.
                if (provider.Items.DoesUiidExist("DSDBM_16_WAY_SELECTOR_TYPE"))
                {
                    zoneAccessMode = (pcapps_chanListTypeSelect_t)provider.get_Field("DSDBM_16_WAY_SELECTOR_TYPE").get_ValueLong(zoneRecord);
                }
                else
                {
                    zoneAccessMode = pcapps_chanListTypeSelect_t.automatic;
                }

                switch (zoneAccessMode)
                {
                    // Automatic and linear both rebuild the filter from scratch out of all shown
                    // channels and standard groups.
                    case pcapps_chanListTypeSelect_t.automatic:
                    case pcapps_chanListTypeSelect_t.linear:
                        // Row number that the next added entry is written to; it grows by one per
                        // channel or group added.
                        Int32 insertRecordPosition = 1;
                        // The filter is emptied, so any hand-made rows are discarded.
                        displayedSelectorsItem.EmptyItem(true);
                        // Channels that are not hidden are added first, in match order.
                        if (hiddenSelectorsItem.Fields["HiddenChannel"].FindMatchesLong((int)dsdbm_enable_t.disabled, ref arrFoundRecords))
                        {
                            foreach (int loopIndex in arrFoundRecords)
                            {
                                displayedSelectorsItem.AddRecord();
                                // Passes updateRaw false, so only the filter row is written;
                                // SetFilter copies the whole filter back at the end.
                                PublishChannelToSelector(tier, hiddenSelectorsItem.Fields["ChannelIDTracker"].get_ValueLong(loopIndex), insertRecordPosition, false, refreshGrid, zoneRecord);
                                insertRecordPosition += 1;
                            }
                        }
                        // Standard groups follow the channels.
                        foreach (int loopIndex in groupSelectorsItem.RecordNumbers)
                        {
                            if (groupSelectorsItem.Fields["ScanType"].get_ValueLong(loopIndex) == (int)(ScangroupScanType.standard))
                            {
                                displayedSelectorsItem.AddRecord();
                                PublishGroupToSelector(tier, groupSelectorsItem.Fields["GroupIDTracker"].get_ValueLong(loopIndex), insertRecordPosition, false, refreshGrid, zoneRecord);
                                insertRecordPosition += 1;
                            }
                        }
                        // Sorting on pointer 1, the channel or group number, before trimming means
                        // the 16 rows kept depend on that order rather than on insertion order.
                        provider.Items[clngITEM_16WAY_FILTER].SortValuesByField("DSDBM_16_WAY_POINTER_1");
                        // delete all except first 16 entries - Only Automatic/Linear Mode
                        while (displayedSelectorsItem.RecordCount > clng16WAY_SELECTOR_COUNT)
                        {
                            // Deletes the last record until at most 16 remain.
                            displayedSelectorsItem.DeleteRecord(displayedSelectorsItem.RecordCount);
                        }
                        // In linear mode a row is expected to carry the number that equals its row
                        // index.
                        if (zoneAccessMode == pcapps_chanListTypeSelect_t.linear)
                        {
                            // Starts at row 2, because each repair copies from the row above.
                            for (int loopIndex = 2; loopIndex <= displayedSelectorsItem.RecordCount; loopIndex++)
                            {
                                if (displayedSelectorsItem.Fields["DSDBM_16_WAY_POINTER_1"].get_ValueLong(loopIndex) != loopIndex)
                                {
                                    // A row whose number differs from its index gets
                                    // InsertFrom(previous row, this row); with the padding below
                                    // using the same call to append copies, the numbers 1, 2, 5
                                    // become 1, 2, 2, 2, 5, which puts 5 at position 5.
                                    displayedSelectorsItem.InsertFrom(loopIndex - 1, loopIndex);
                                    // Each insert can push the count past 16, so the excess is
                                    // trimmed at once.
                                    if (displayedSelectorsItem.RecordCount > clng16WAY_SELECTOR_COUNT)
                                    {
                                        displayedSelectorsItem.DeleteRecord(displayedSelectorsItem.RecordCount);
                                    }
                                }
                            }
                        }
                        // The number of rows kept after trimming, which also marks the last real
                        // row.
                        numberOfMatchedSelectors = displayedSelectorsItem.RecordCount;
                        // if number of entries is less than 16, add remaining entries with channel == last channel of filter
                        if (numberOfMatchedSelectors > 0)
                        {
                            // Pads with copies of the last matched row up to 16 and numbers each
                            // copy's position; for example, with 10 rows, rows 11 to 16 copy row
                            // 10. When nothing matched, the filter stays empty.
                            while (displayedSelectorsItem.RecordCount < clng16WAY_SELECTOR_COUNT)
                            {
                                displayedSelectorsItem.InsertFrom(numberOfMatchedSelectors, displayedSelectorsItem.RecordCount + 1);
                                displayedSelectorsItem.Fields["DSDBM_16_WAY_POSITION"].set_ValueLong(displayedSelectorsItem.RecordCount, displayedSelectorsItem.RecordCount);
                            }
                        }
                        break;

                    // Manual mode keeps the existing rows and re-resolves each one by its stored
                    // type and tracker id.
                    case pcapps_chanListTypeSelect_t.manual:
                        for (int loopIndex = 1; loopIndex <= displayedSelectorsItem.RecordCount; loopIndex++)
                        {
                            // A type value that is neither 0 nor 1 leaves the row unchanged.
                            switch ((enmChannelType)displayedSelectorsItem.Fields["DSDBM_16_WAY_CHANNEL_TYPE"].get_ValueLong(loopIndex))
                            {
                                case enmChannelType.eCTChannel:
                                    // When the channel no longer exists, the row falls back to a
                                    // default entry.
                                    if (!PublishChannelToSelector(tier, displayedSelectorsItem.Fields["DSDBM_16_WAY_CHANNEL_ID"].get_ValueLong(loopIndex), loopIndex, false, refreshGrid, zoneRecord))
                                    {
                                        // The default is the first channel that is not hidden,
                                        // else the first standard group, else channel record 1.
                                        SetDefaultNonHiddenChannelGroup(tier, hiddenSelectorsItem, groupSelectorsItem, loopIndex, refreshGrid, zoneRecord);
                                    }
                                    break;
                                case enmChannelType.eCTScanGroup:
                                    // A group that is missing or no longer standard also falls
                                    // back to the default entry.
                                    if (!PublishGroupToSelector(tier, displayedSelectorsItem.Fields["DSDBM_16_WAY_CHANNEL_ID"].get_ValueLong(loopIndex), loopIndex, false, refreshGrid, zoneRecord))
                                    {
                                        SetDefaultNonHiddenChannelGroup(tier, hiddenSelectorsItem, groupSelectorsItem, loopIndex, refreshGrid, zoneRecord);
                                    }
                                    break;
                            }
                        }
                        break;

                    // Any other stored mode aborts with an exception; the UI flag is still
                    // restored in finally.
                    default:
                        // Unknown mode
                        throw new ArgumentException(UNKNOWN_SELECTOR_TYPE_EXCEPTION);
                }
                // Saves the updated values in the filter to the Selectors item
                SetFilter(tier);
            }
            finally
            {
                // Always restores the caller's flag, because it was saved before the try block.
                tier.CurrentProvider.UpdateUIOnFieldChange = bKeepUpdateUiOnFieldChange;
            }
        }

        /// <summary>
        /// Writes the filter rows back into the selectors item for the zone in CurrentZoneNr, so
        /// the filter must hold that zone's rows when this runs.
        /// </summary>
        public void SetFilter(Itier tier)
        {
            bool bolKeepUpdateUIOnFieldChange = false;

            try
            {
                Iprovider provider = (Iprovider)tier.CurrentProvider;
                IdbItem displayedSelectorsItem = (IdbItem)provider.Items[clngITEM_16WAY_FILTER];
                IdbItem selectorsItem = (IdbItem)provider.Items[clngITEM_16WAY_SELECTORS];
                // Uses the current zone, not a passed zone; callers that fill the filter for
                // another zone rely on the two being the same.
                Int32 currentZoneRecord = provider.get_Field("CurrentZoneNr").get_ValueLong(1);
                bolKeepUpdateUIOnFieldChange = provider.UpdateUIOnFieldChange;
                provider.UpdateUIOnFieldChange = false;

                foreach (int loopIndex in displayedSelectorsItem.RecordNumbers)
                {
                    // Positions are renumbered 1 to N in record order, so deleted or inserted rows
                    // leave no gaps.
                    displayedSelectorsItem.Fields["DSDBM_16_WAY_POSITION"].set_ValueLong(loopIndex, loopIndex);
                }

                {
                    // Logical id of the current zone, the key of the zone's selector records.
                    Int32 currentZoneLogicalId = provider.Items[clngITEM_ZONE].Fields["ZoneID"].get_ValueLong(currentZoneRecord);
                    // Removing the zone's old records before copying keeps the zone from holding
                    // duplicate entries; afterwards the zone holds exactly the filter rows.
                    selectorsItem.EmptyItemByFilterLong("DSDBM_16_WAY_ZONE_ID", currentZoneLogicalId, true);
                    // Appends every filter row, each carrying the zone id that FillEntry wrote.
                    displayedSelectorsItem.CopyToItem(selectorsItem);    // Puts back the Selector changes made to this item.
                }
            }
            finally
            {
                tier.CurrentProvider.UpdateUIOnFieldChange = bolKeepUpdateUIOnFieldChange;
            }
        }

        /// <summary>
        /// Copies Selector entries from Selectors item to filter item, because filter item is displayed that the user can edit it.
        /// </summary>
        public void GetFilter(Itier tier, Int32 zoneRecordNumber, bool newZone = false)
        {
            // Loads one zone's selector entries into the filter and re-resolves each stored number
            // to a current channel or group, clearing rows whose number no longer exists.
            bool bolKeepUpdateUIOnFieldChange = false;
            int foundChannelRecInDataSchema = 0, foundChannelRecInTier = 0, foundGroupRecInTier = 0;
            String tempChannelLabel = String.Empty;
            Int32 zoneLogicalId = 0;
            int selectorNumber = 0, selectorId = 0;
            Int32[] foundRecords = null;
            bool bResetProvider = false;
            Iprovider provider = (Iprovider)tier.CurrentProvider;
            IdbItem displayedSelectorsItem = (IdbItem)provider.Items[clngITEM_16WAY_FILTER];
            IdbItem selectorsItem = (IdbItem)provider.Items[clngITEM_16WAY_SELECTORS];
            IdbItem channelItem = (IdbItem)provider.Items[clngITEM_CHANNEL];
            IdbItem groupItem = (IdbItem)provider.Items[clngITEM_SCAN_GROUP];

            try
            {
                // Logical id of the requested zone, which selects its records in the selectors
                // item.
                zoneLogicalId = provider.get_Field("ZoneID").get_ValueLong(zoneRecordNumber);
                bolKeepUpdateUIOnFieldChange = provider.UpdateUIOnFieldChange;
                // Set right after the flag is saved, so finally restores it only when it was
                // captured.
                bResetProvider = true;
                provider.UpdateUIOnFieldChange = false;

                // Filter the selectors for the zone
                displayedSelectorsItem.EmptyItem(true);    // all old items are removed
                // After the filter was emptied, copies in only the records whose zone id matches.
                selectorsItem.CopyToItemByFilterLong(displayedSelectorsItem, "DSDBM_16_WAY_ZONE_ID", zoneLogicalId);

                // Check now for corruption may happen on updated images (removed channels).
                for (selectorNumber = 1; selectorNumber <= displayedSelectorsItem.RecordCount; selectorNumber++)
                {
                    // Reset per row, so a row that matches nothing does not inherit the previous
                    // row's values.
                    tempChannelLabel = string.Empty;
                    foundChannelRecInTier = -1;
                    foundGroupRecInTier = -1;

                    // Pointer 1 holds a user-facing channel or group number, not a tracker id.
                    selectorId = displayedSelectorsItem.Fields["DSDBM_16_WAY_POINTER_1"].get_ValueLong(selectorNumber);
                    // Now let's make sure this is still good.
                    if (channelItem.FindMatchesLong("DSDBM_CHANNEL_CHANNEL_NUMBER", selectorId, ref foundRecords))
                    {
                        // Channel numbers are tried before group numbers, as in
                        // OnChangeSelectorChannelNumber.
                        foundChannelRecInDataSchema = foundRecords[0];
                        foundChannelRecInTier = channelItem.Fields["ChannelIDTracker"].get_ValueLong(foundChannelRecInDataSchema);
                        tempChannelLabel = channelItem.Fields["ChannelLabel"].get_ValueString(foundChannelRecInDataSchema);
                        // Rewrites the filter row only (updateRaw false) with the current label,
                        // tracker id and type.
                        FillEntry(tier, selectorNumber, tempChannelLabel, foundChannelRecInTier, selectorId, zoneRecordNumber, enmChannelType.eCTChannel, false);
                    }
                    else if (groupItem.FindMatchesLong("DSDBM_GROUP_GROUP_NUMBER_UI", selectorId, ref foundRecords))
                    {
                        // First matching group record; its tracker id and label fill the row.
                        foundGroupRecInTier = foundRecords[0];

                        foundChannelRecInTier = groupItem.Fields["GroupIDTracker"].get_ValueLong(foundGroupRecInTier);
                        tempChannelLabel = groupItem.Fields["GroupLabel"].get_ValueString(foundGroupRecInTier);
                        FillEntry(tier, selectorNumber, tempChannelLabel, foundChannelRecInTier, selectorId, zoneRecordNumber, enmChannelType.eCTScanGroup, false);
                    }
                    else
                    {
                        // A number that is neither a channel nor a group clears the row: empty
                        // label, id and number -1, type channel.
                        FillEntry(tier, selectorNumber, "", -1, -1, zoneRecordNumber, enmChannelType.eCTChannel, false);
                    }

                }
                // One grid refresh after all rows are rewritten, then the saved flag is restored
                // and finally is told not to restore it again.
                provider.UpdateUIOnFieldChange = true;
                tier.Messenger.RefreshGridByUIID("DSDBM_16_WAY_POSITION");
                provider.UpdateUIOnFieldChange = bolKeepUpdateUIOnFieldChange;
                bResetProvider = false;
            }
            finally
            {
                if (bResetProvider) tier.CurrentProvider.UpdateUIOnFieldChange = bolKeepUpdateUIOnFieldChange;
            }
        }

        /// <summary>
        /// Writes zone id, position, tracker id, label, number and type into one filter row;
        /// position is always set to the row number. With updateRaw set, it also updates the
        /// selectors record for the same zone and position.
        /// </summary>
        private void FillEntry(Itier tier, Int32 recordNumber, string label, Int32 id, Int32 number, Int32 zoneRecordNumber, enmChannelType referenceType, Boolean updateRaw = true)
        {
            Iprovider provider = (Iprovider)tier.CurrentProvider;
            // Converts the zone record number to its logical id, the key stored in both items.
            Int32 currentZoneLogicalId = provider.Items[clngITEM_ZONE].Fields["ZoneID"].get_ValueLong(zoneRecordNumber);
            IdbItem displayedSelectorsItem = (IdbItem)provider.Items[clngITEM_16WAY_FILTER];
            IdbItem selectorsItem = (IdbItem)provider.Items[clngITEM_16WAY_SELECTORS];
            displayedSelectorsItem.Fields["DSDBM_16_WAY_ZONE_ID"].set_ValueLong(recordNumber, currentZoneLogicalId);
            displayedSelectorsItem.Fields["DSDBM_16_WAY_POSITION"].set_ValueLong(recordNumber, recordNumber);
            displayedSelectorsItem.Fields["DSDBM_16_WAY_CHANNEL_ID"].set_ValueLong(recordNumber, id);
            displayedSelectorsItem.Fields["DSDBM_16_WAY_CHANNEL_LABEL"].set_ValueString(recordNumber, label);
            displayedSelectorsItem.Fields["DSDBM_16_WAY_POINTER_1"].set_ValueLong(recordNumber, number);
            displayedSelectorsItem.Fields["DSDBM_16_WAY_CHANNEL_TYPE"].set_ValueLong(recordNumber, (int)referenceType);
            // Callers doing a bulk rebuild pass false and let SetFilter copy the whole filter
            // instead.
            if (updateRaw)
            {
                // Update the underlying Channel Zone..
                Int32 selectorRecordNumber = selectorsItem.FindMatch(new string[] { "DSDBM_16_WAY_ZONE_ID", "DSDBM_16_WAY_POSITION" }, new object[] { currentZoneLogicalId, recordNumber }, MatchType.fullMatch);
                // The selectors record is found by a full match on zone id and position; only
                // zone, position, pointer 1 and type are written there, while the label and
                // tracker id stay in the filter row.
                selectorsItem.Fields["DSDBM_16_WAY_ZONE_ID"].set_ValueLong(selectorRecordNumber, currentZoneLogicalId);
                selectorsItem.Fields["DSDBM_16_WAY_POSITION"].set_ValueLong(selectorRecordNumber, recordNumber);
                selectorsItem.Fields["DSDBM_16_WAY_POINTER_1"].set_ValueLong(selectorRecordNumber, number);
                selectorsItem.Fields["DSDBM_16_WAY_CHANNEL_TYPE"].set_ValueLong(selectorRecordNumber, (int)referenceType);
            }
        }

        /// <summary>
        /// This method should be called only when the Selectors and the Selector-Filter contains non-NEW records
        /// It considers a new zone is added by some means and creates the selector entry for the new zone. Since it is a new zone. 
        /// (Importing from a legacy version or transforming from older version is some examples where it is possible)
        /// </summary>
        /// <param name="tier"></param>
        /// <param name="derivedFieldId"></param>
        /// <param name="recordNumber"></param>
        public void GetSelectorZoneID(Itier tier, string derivedFieldId, int recordNumber)
        {
            // Supplies a derived field with the zone record held in pointer 2 of a regular
            // selectors record, rebuilding all regular records first when that pointer has no
            // zone.
            Iprovider provider = (Iprovider)tier.CurrentProvider;
            IdbItem selectorsItem = (IdbItem)provider.Items[clngITEM_16WAY_SELECTORS];
            IdbField selectorZone = selectorsItem.Fields["DSDBM_16_WAY_POINTER_2"];
            IdbField recordType = selectorsItem.Fields["DSDBM_16_WAY_RECORD_TYPE"];

            // Only regular records are handled; the derived field receives their pointer 2 value,
            // after any rebuild below.
            if (recordType.get_ValueLong(recordNumber) == (int)pcapps_16wayRecord_t.regular)
            {
                // A pointer 2 below 1 means the record carries no zone record, so every regular
                // record is discarded and rebuilt from the CIB block.
                if (selectorZone.get_ValueLong(recordNumber) < 1)
                {
                    // Removes all regular records of every zone, not only this one.
                    selectorsItem.EmptyItemByFilterLong("DSDBM_16_WAY_RECORD_TYPE", (int)pcapps_16wayRecord_t.regular, true);
                    IdbItem channelZoneItem = (IdbItem)provider.Items[clngITEM_CIB_CHANNEL_BLOCK];

                    // Zone physical id's are not made to be sequential
                    var distinctZonesItem = channelZoneItem.RecordNumbers.Select(channelRecordNumber => channelZoneItem.Fields["CibChannelBlockRec"].get_ValueLong(channelRecordNumber)).Distinct();
                    // Zones are counted as the distinct CibChannelBlockRec values; for example,
                    // block records 1, 1, 2, 3 give 3 zones.
                    var numberOfZones = distinctZonesItem.Count();

                    for (int loopcounter = 1; loopcounter <= numberOfZones; loopcounter++)
                    {
                        // Transform mode makes zone n use the CIB records whose block record is n,
                        // and store n as its zone id.
                        this.ConstructSelectorForZone(tier, loopcounter, true);
                    }
                }

                // Set the actual zone as per the deried value
                provider.get_Field(derivedFieldId).set_ValueLong(recordNumber, selectorZone.get_ValueLong(recordNumber));
            }
        }

        public void OnPreChangeZone(Itier tier, Int32 zoneRecordNumber)
        {
            Iprovider provider = (Iprovider)tier.CurrentProvider;
            // Runs only when the positions item exists; a forced rebuild of the current zone,
            // without grid refresh, then writes its rows back through SetFilter before the zone
            // changes.
            if (provider.Items.Exists(clngITEM_16WAY_POSITIONS))
            {
                // Write back current screen
                this.PublishChannelsToFilter(tier, true, false);
                IdbItem selectorsItem = (IdbItem)provider.Items[clngITEM_16WAY_SELECTORS];
                IdbItem zoneItem = (IdbItem)provider.Items[clngITEM_ZONE];
                // Counts regular selector records over all zones, not for a single zone.
                int numberOfSelectorRecsForZone = selectorsItem.CountMatchesLong("DSDBM_16_WAY_RECORD_TYPE", (int)pcapps_16wayRecord_t.regular);
                // Each zone needs 16 records; for example, 3 zones need 48, so a count of 32 means
                // the newest zone has none yet.
                if (numberOfSelectorRecsForZone < zoneItem.RecordCount * clng16WAY_SELECTOR_COUNT)
                {
                    // The last zone record is taken to be the newly added zone.
                    Int32 recordNumber = zoneItem.RecordCount;
                    this.ConstructSelectorForZone(tier, recordNumber);
                    // Loads the new zone's freshly built entries into the filter.
                    this.GetFilter(tier, recordNumber, true);
                }
            }
        }

        public void OnPostChangeZone(Itier tier, Int32 zoneRecordNumber)
        {
            // Loads the filter with the entries of the zone just selected.
            this.GetFilter(tier, zoneRecordNumber);
        }

        public void OnPostDeleteZoneProcessing(Itier tier)
        {
            Iprovider provider = (Iprovider)tier.CurrentProvider;
            // Logical id of the zone in CurrentZoneNr after the deletion.
            int currentZoneId = provider.Items[clngITEM_ZONE].Fields["ZoneID"].get_ValueLong((provider.get_Field("CurrentZoneNr").get_ValueLong(1)));
            // If the current zone is still valid
            if (currentZoneId >0)
            {
                // Reloads the filter only when that zone still has an id above 0; otherwise the
                // filter is left empty, as OnDeleteZone left it.
                int currentZoneRecord = provider.get_Field("CurrentZoneNr").get_ValueLong(1);
                this.GetFilter(tier, currentZoneRecord);
            }
        }

        /// <summary>
        ///  Mailbox: UpdateFirstChannelOnMenuOn16Way
        /// </summary>
        /// <param name="tier"></param>
        /// <param name="channelsItem"></param>
        /// <param name="groupsItem"></param>
        /// <param name="recordNumber"></param>
        private void SetDefaultNonHiddenChannelGroup(Itier tier, IdbItem channelsItem, IdbItem groupsItem, int recordNumber, Boolean refreshGrid, Int32 zoneRecordNumber)
        {
            // Fallback order for a row that no longer resolves: the first channel that is not
            // hidden, else the first standard group, else channel record 1 regardless of its
            // hidden flag.
            Int32[] arrFoundChannels = null;
            Int32[] arrFoundGroups = null;

            // Hidden Channel Test
            if (channelsItem.Fields["HiddenChannel"].FindMatchesLong((int)dsdbm_enable_t.disabled, ref arrFoundChannels))
            {
                // Uses the first match only, then stops.
                PublishChannelToSelector(tier, channelsItem.Fields["ChannelIDTracker"].get_ValueLong(arrFoundChannels[0]), recordNumber, false, refreshGrid, zoneRecordNumber);
                return;
            }
            // Hidden Group Test
            if (groupsItem.Fields["ScanType"].FindMatchesLong((int)(ScangroupScanType.standard), ref arrFoundGroups))
            {
                // Reached only when every channel is hidden.
                PublishGroupToSelector(tier, groupsItem.Fields["GroupIDTracker"].get_ValueLong(arrFoundGroups[0]), recordNumber, false, refreshGrid, zoneRecordNumber);
                return;
            }
            // All channels are hidden. Then publish the first channel or group to selector(16 way channel is an index not id, that's why there are two looks)
            PublishChannelToSelector(tier, channelsItem.Fields["ChannelIDTracker"].get_ValueLong(1), recordNumber, false, refreshGrid, zoneRecordNumber);
        }

        // Mailbox: ValidateHiddenChannel
        public bool ValidateHiddenChannel(Itier tier, Garteno.DataSchema.dsdbm_enable_t value, int recordNumber)
        {
            // Only the change that hides a channel (value enabled) is checked; clearing the flag
            // is always allowed.
            if (value == Garteno.DataSchema.dsdbm_enable_t.enabled)
            {
                // Grip the provider
                Iprovider provider = (Iprovider)tier.CurrentProvider;

                // If the 16WAY table exists, check the entries...
                if (provider.Items.Exists(clngITEM_16WAY_SELECTORS))
                {
                    // The channel's user-facing number is what selector rows store in pointer 1.
                    int channelRecordNumber = (int)provider.Items[clngITEM_CHANNEL].Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(recordNumber);
                    // Only the filter item is searched, so this check covers the zone whose rows
                    // are currently loaded.
                    if (provider.Items[clngITEM_16WAY_FILTER].CountMatchesLong("DSDBM_16_WAY_POINTER_1", channelRecordNumber) != 0)
                    {
                        string message = TerminalSupportSoftwareResources.Properties.Resources.ThisChannelIsBeingUsedIn16WaySelectorToHideTheChannelRemoveItFrom16WaySelector;
                        // Warns the user, and the false result refuses hiding the channel.
                        tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation);

                        // Invalid
                        return false;
                    }
                }
            }

            // Valid
            return true;
        }

        /// <summary>
        /// Mailbox: FinalValidateAllSelectorChannels
        /// </summary>
        /// <param name="tier"></param>
        /// <returns></returns>
        public bool FinalValidateAllSelectorChannels(Itier tier)
        {
            Int32[] arrFoundRecords = null;

            // All stored selector records of every zone are checked, not just the filter.
            IdbItem item16WaySelectorPointers = (IdbItem)tier.CurrentProvider.Items[clngITEM_16WAY_SELECTORS];

            // Iterate through each of the 16 Way Selector entries for every zone and make sure there
            // are no channels hidden from display being listed in the selectors.
            for (int loopcounter = 1; loopcounter <= item16WaySelectorPointers.RecordCount; loopcounter++)
            {
                // Pointer 2 is the zone record and pointer 1 the channel number, the two keys used
                // to match the channel zone item.
                Int32 lintZoneRecord = item16WaySelectorPointers.Fields["DSDBM_16_WAY_POINTER_2"].get_ValueLong(loopcounter);
                Int32 lintChannelRecordNo = item16WaySelectorPointers.Fields["DSDBM_16_WAY_POINTER_1"].get_ValueLong(loopcounter);

                // Find the record in the Channel Zone with the SAME zone AND channelNumber AND having hidden channel enabled
                IdbItem itemChannelZoneTable = (IdbItem)tier.CurrentProvider.Items[clngITEM_CHANNEL_ZONE];
                // A record matches only when zone, channel number and hidden flag all agree.
                String[] searchFields = new String[]{"ZoneId",
                                                   "DSDBM_CHANNEL_CHANNEL_NUMBER",
                                                   "HiddenChannel"};
                // The first selector entry that points at a hidden channel stops the validation
                // with false.
                if (itemChannelZoneTable.FindMatches(searchFields, new Object[] { lintZoneRecord, lintChannelRecordNo, (int)dsdbm_enable_t.enabled }, ref arrFoundRecords))
                {
                    // The message placeholders take the zone record, the zone label, the channel
                    // number and the channel label.
                    string message = TerminalSupportSoftwareResources.Properties.Resources
                        .s16WaySelectorForZone_HasAHiddenChannelChannelNumber_HiddenChannelsCannotBeSelectedFromSelec;
                    string channelLabel = ((IdbItem)tier.CurrentProvider.Items[clngITEM_CHANNEL_ZONE]).Fields[
                        "ChannelLabel"]
                        .get_ValueString(arrFoundRecords.First());
                    tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation,
                                   lintZoneRecord.ToString(),
                                   TierSupport.gobjLocalTier.ZoneUtilities.GetZoneLabelForMessage(tier, lintZoneRecord),
                                   lintChannelRecordNo.ToString(),
                                   channelLabel);
                    return false;
                }
            }
            // True when no selector entry points at a hidden channel.
            return true;
        }

        /// <summary>
        /// Check for 3 way selector usage
        /// </summary>
        /// <param name="tier"></param>
        /// <returns></returns>
        public bool FinalValidate3WaySelectorEncryptionSetting(Itier tier)
        {
            // Checked only on tiers that are not tri-mode programming tiers; those tiers always
            // pass.
            if (!XpaCore.CommonGlobals.IsTriModeProgTier(tier.CurrentTierInfo.TierName))
            {
                //Check if function key is not assigned to encyption mode 
                if (TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToConventionalOrP25Key(tier.CurrentProvider, pcapps_functionKey_t.TriModeCycleEncryptionStateKey) ||
                    //Check if menu function is not assigned to encyption menu
                    TierSupport.gobjLocalTier.Menu.IsMenuActionEnabled(tier.CurrentProvider, dsdbm_items_head.contacts, (int)(dsdbm_menuScreen_t.mainMenuLevel), uichwm_menuActionId_t.triModeCycleEncryptionState, uichwm_menuActionId_t.newMessage))
                {
                    // Fails when the encryption-cycle function is already on a key or the main
                    // menu already has that action.
                    tier.Messenger.MsgBox(
                                      TerminalSupportSoftwareResources.Properties.Resources.CannotAssign3WaySelectorToEncryptionAsAFunctionKeyOrMenuHasAlreadyBeenAssigned, MsgBoxStyle.Exclamation);
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Mailbox Validate16WayIsAssigned
        /// </summary>
        /// <param name="tier"></param>
        /// <param name="value"></param>
        /// <returns></returns>
        public bool Validate16WayAssignment(Itier tier, int value)
        {
            // Values 1 and 4 pass without any check; any other value runs the startup check below.
            if (value != 1 && value != 4)
            {
                // Applies only when startup is set to keypad channel select, to a channel or to a
                // scan group.
                if (((int)tier.CurrentProvider.get_Field("DSDBM_STARTUP_ON_CHANNEL_OR_GROUP").get_ValueLong(1) == (int)startup_on_t.ChannelSelectKeypad
                    | (int)tier.CurrentProvider.get_Field("DSDBM_STARTUP_ON_CHANNEL_OR_GROUP").get_ValueLong(1) == (int)startup_on_t.channel
                    | (int)tier.CurrentProvider.get_Field("DSDBM_STARTUP_ON_CHANNEL_OR_GROUP").get_ValueLong(1) == (int)startup_on_t.scanGroup))
                {
                    string sReset = TerminalSupportSoftwareResources.Properties.Resources
                        .ThisWillResetTheStartupConfigurationToPreviousDoYouWishToCont;
                    // Yes resets the startup settings and accepts the change; No refuses it.
                    if (tier.Messenger.MsgBox(sReset
                                              , MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.Yes)
                    {
                        // Startup record 1 is set to off, with startup channel and startup group
                        // both cleared to 0.
                        IdbItem startupTable = (IdbItem)tier.CurrentProvider.Items[clngITEM_STARTUP_SETTINGS];
                        startupTable.Fields["DSDBM_STARTUP_ON_CHANNEL_OR_GROUP"].set_ValueLong(1, (int)startup_on_t.off);
                        startupTable.Fields["DSDBM_STARTUP_CHANNEL"].set_ValueLong(1, 0);
                        startupTable.Fields["DSDBM_STARTUP_GROUP"].set_ValueLong(1, 0);
                    }
                    else
                    {
                        return false; // don't perform the assignment change.
                    }
                }
            }
            return true;
        }

        public bool Validate16WayOperation(Itier tier, Garteno.DataSchema.iohp_portableSelectorOperation_t value)
        {
            // This message is passed to ValidateSelectorOperation, whose result is returned
            // unchanged.
            string message = TerminalSupportSoftwareResources.Properties.Resources
                        .SettingThe16WaySelectorOperationToLimitedWillResetTheStartupConfigurationToPreviousDoYouWishToContin;
            return TierSupport.gobjLocalTier.KeySettings
                .ValidateSelectorOperation(tier, value, message);
        }
    }
}
