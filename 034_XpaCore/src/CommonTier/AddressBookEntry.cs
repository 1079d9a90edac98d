/*
 * Manages address book entries and the per-mode rows that hang off each one: MPT rows (one per MPT
 * network), P25/conventional rows and analog preset rows, all linked by the entry's ID. The user
 * edits one entry at a time through temporary copies of the mode items. CopyRawToVirtual fills
 * those copies with the rows matching the current entry's ID, and CopyVirtualToRaw writes them
 * back once OnFormValidation succeeds. When data is read, stored 0-based reference pointers become
 * zone/channel numbers and default list selections; OnPreWriteProcessing reverses this and
 * rebuilds the cross-item pointers. Other handlers keep references consistent when channels,
 * groups, list members or dialling schemes change elsewhere, and report which fields are enabled.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using XpaCore.CommonTier.ForeignKeyRelationships;
using Types;
using Garteno.DataSchema;
using System.Collections;
using Microsoft.VisualBasic;
using Garteno.Utilities;
using XpaCore.CommonTier.MptDmrTrunking;
using TerminalSupportSoftwareResources.Properties;
using ComVectorLib1;

namespace XpaCore.CommonTier
{
    /// <summary>
    /// Holds no instance state; every method works on the items reached through the provider it is
    /// given. Record numbers are 1-based here: RecordCount is used as the number of the last
    /// record, single-value items are read at record 1, and stored reference pointers are record
    /// numbers minus one.
    /// </summary>
    public class AddressBookEntry
    {
        /// <summary>
        /// The MPT field UIIDs that OnEntryTypeValidated resets, all except the entry type itself,
        /// when an MPT entry's type changes. The same names appear as cases in
        /// GetMptEntryEnabledStateByUiid.
        /// </summary>
        public static string[] MptEntryUiids = new string[]
            {
                "DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE",
                "DSDBM_ADDRESS_BOOK_MPT_DIAL_STRING",
                "DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_VIRTUAL",
                "DSDBM_ADDRESS_BOOK_MPT_1343_FLEET_VIRTUAL",
                "DSDBM_ADDRESS_BOOK_MPT_NUMBER_VIRTUAL",
                "DSDBM_ADDRESS_BOOK_MPT_PREFIX",
                "DSDBM_ADDRESS_BOOK_MPT_IDENT",
                "DSDBM_ADDRESS_BOOK_MPT_ANN_LEAD",
                "DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX",
                "DSDBM_ADDRESS_BOOK_MPT_ANN_FLEET",
                "DSDBM_ADDRESS_BOOK_MPT_ANN_UIID",
                "DSDBM_ADDRESS_BOOK_MPT_CALL_ATTRIBUTE",
                "DSDBM_ADDRESS_BOOK_MPT_BROADCAST"
            };

        public const string EntriesGridId = "AddressBookEntries";

        #region RawToVirtualReferenceEntry

        /// <summary>
        /// Runs after an MPT network record is appended. It gives every existing address book entry
        /// an MPT row for the new network, then reloads the temp copies so the current entry shows
        /// that row.
        /// </summary>
        public virtual void OnPostAddMptNetwork(Iprovider provider)
        {
            // The item and foreign-key arguments are the reverse of the ones the entry-adding
            // overload passes. Here the new network's ID is read from the last network record, and
            // one MPT row is made for each entry record; its entry-ID field takes that entry's ID
            // and its network-ID field takes the new network's ID.
            CreateMptEntries(
                provider,
                dsdbm_items_main.DSDBM_MPT_NETWORKS_GROUP_POINTERS,
                "DSDBM_MPT_NETWORK_IDTRACKER",
                dsdbm_items_main.DSDBM_ADDRESS_BOOK_ENTRIES_POINTERS,
                "DSDBM_ADDRESS_BOOK_ENTRY_ID",
                "DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID",
                "DSDBM_ADDRESS_BOOK_MPT_ENTRY_ID");
            // The current entry's record number is kept at record 1 of a one-record item;
            // navigation and the copy routines share this value.
            int recordNumber = provider.Items[(int)dsdbm_items_main.DSDBM_CURRENT_ADDRESS_BOOK_ENTRY_NR].Fields["DSDBM_CURRENT_ADDRESS_BOOK_ENTRY_NR"].get_ValueLong(1);
            // Without this reload, the temp MPT item would keep the rows it had before the network
            // was added, and the new row would not be visible for the current entry.
            CopyRawToVirtual(provider, recordNumber);
        }

        /// <summary>
        /// The order of these calls matters. The ID must be assigned first, because the name lookup
        /// uses the new record and both child-row creators read the new entry's ID from the last
        /// record. If the order changed, the child rows would be linked to an unset ID.
        /// </summary>
        public virtual void OnPostAddEntry(Iprovider provider, LabelUtil labelUtil)
        {
            AssignNewEntryId(provider);
            AssignNewEntryName(provider, labelUtil);
            CreateMptEntries(provider);
            CreateP25AndAnalogEntries(provider);
        }

        /// <summary>
        /// Assumes the new entry was just appended, so it sits at record RecordCount. The next free
        /// ID is computed by the ID field itself and written into that record.
        /// </summary>
        internal virtual void AssignNewEntryId(Iprovider provider)
        {
            var entries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_ENTRIES_POINTERS];
            int nextId = entries.Fields["DSDBM_ADDRESS_BOOK_ENTRY_ID"].GetNextAvailableId(entries.RecordCount);

            entries.Fields["DSDBM_ADDRESS_BOOK_ENTRY_ID"].set_ValueLong(entries.RecordCount, nextId);
        }

        /// <summary>
        /// Gives the new last record a label. LabelUtil.GetNewLabel receives an auto label built
        /// from the record number, together with the resource format strings and the label field,
        /// so it can produce a name that fits among the existing entries' labels.
        /// </summary>
        internal virtual void AssignNewEntryName(Iprovider provider, LabelUtil labelUtil)
        {
            var entries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_ENTRIES_POINTERS];
            int recordNumber = entries.RecordCount;
            // The auto label is a resource format string filled with the record number. For
            // example, the fifth entry gets the format applied to 5.
            string autoLabel = String.Format(Resources.Address_Tk0_, recordNumber);
            string entryName = labelUtil.GetNewLabel(entries.RecordCount, entries, autoLabel, "DSDBM_ADDRESS_BOOK_LABEL_VIRTUAL", Resources.Address_Tk0_, Resources.Add_Tk0_, recordNumber);

            entries.Fields["DSDBM_ADDRESS_BOOK_LABEL_VIRTUAL"].set_ValueString(entries.RecordCount, entryName);
        }

        /// <summary>
        /// Gives the newly appended entry one MPT row for each MPT network record. Each row's
        /// network-ID field holds that network's tracker ID, and its entry-ID field holds the new
        /// entry's ID.
        /// </summary>
        internal virtual void CreateMptEntries(Iprovider provider)
        {
            CreateMptEntries(
                provider,
                dsdbm_items_main.DSDBM_ADDRESS_BOOK_ENTRIES_POINTERS,
                "DSDBM_ADDRESS_BOOK_ENTRY_ID",
                dsdbm_items_main.DSDBM_MPT_NETWORKS_GROUP_POINTERS,
                "DSDBM_MPT_NETWORK_IDTRACKER",
                "DSDBM_ADDRESS_BOOK_MPT_ENTRY_ID",
                "DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID"
            );
        }

        /// <summary>
        /// This helper pairs one item's last record with every record of a second item. The ID is
        /// read from the last record of the item named by itemBeingAddedToId. The item named by
        /// dependentItemId is then walked, and one MPT row is appended per record. The local
        /// variable names do not follow the parameter names, so go by which enum each one is read
        /// from.
        /// </summary>
        private void CreateMptEntries(
            Iprovider provider,
            dsdbm_items_main itemBeingAddedToId,
            string idFieldOfItemBeingAddedTo,
            dsdbm_items_main dependentItemId,
            string idFieldOfDependentItem,
            string itemBeingAddedToForeignKey,
            string dependentItemForeignKey
        )
        {
            var independentItem = provider.Items[(int)dependentItemId];
            var dependentItem = provider.Items[(int)itemBeingAddedToId];
            var mptAddressBookEntries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRIES_POINTERS];

            // Reading at RecordCount relies on the record just added being the last one.
            int independentId = dependentItem.Fields[idFieldOfItemBeingAddedTo].get_ValueLong(dependentItem.RecordCount);

            // If the walked item has no records, no MPT rows are created.
            foreach (int independentRecordNumber in independentItem.RecordNumbers) 
            {
                // AddRecord returns the new row's record number, and both foreign keys are written
                // to that row.
                int createdNetworkMptRecordNumber = mptAddressBookEntries.AddRecord();
                int independentItemId = independentItem.Fields[idFieldOfDependentItem].get_ValueLong(independentRecordNumber);
                mptAddressBookEntries.Fields[dependentItemForeignKey].set_ValueLong(createdNetworkMptRecordNumber, independentItemId);
                mptAddressBookEntries.Fields[itemBeingAddedToForeignKey].set_ValueLong(createdNetworkMptRecordNumber, independentId);
            }
        }
        
        /// <summary>
        /// Uses the last entry record, which is the entry just added when this is called from
        /// OnPostAddEntry.
        /// </summary>
        internal virtual void CreateP25AndAnalogEntries(Iprovider provider)
        {
            CreateP25AndAnalogEntries(provider, provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_ENTRIES_POINTERS].RecordCount);
        }

        /// <summary>
        /// Appends exactly one P25/conventional row and one analog preset row for the entry at
        /// recordNumber, and links each to the entry by its ID. Zone and channel/group start at 0,
        /// which the enabled-state and zone handlers treat as "no zone selected".
        /// </summary>
        internal virtual void CreateP25AndAnalogEntries(Iprovider provider, int recordNumber)
        {
            var addressBookEntries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_ENTRIES_POINTERS];
            var p25AddressBookEntries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_P25_CONV_POINTERS];
            var analogPresets = provider.Items[(int)dsdbm_items_main.DSDBM_GLOBAL_PRESETS_POINTERS];

            int entryId = addressBookEntries.Fields["DSDBM_ADDRESS_BOOK_ENTRY_ID"].get_ValueLong(recordNumber);
            // The new row's record number is used for every field write that follows, so later
            // rows added elsewhere do not interfere.
            int newP25Record = p25AddressBookEntries.AddRecord();

            p25AddressBookEntries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_ID"].set_ValueLong(newP25Record, entryId);
            p25AddressBookEntries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID"].set_ValueLong(newP25Record, 0);
            p25AddressBookEntries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_GROUP"].set_ValueLong(newP25Record, 0);

            // Setup Talkgroup default reference to first value in drop-down
            var talkgroupParentFkr = new TalkgroupForeignKeyRelationship();
            // The list ID and the member ID are each the first key offered by their drop-down
            // relationship. First() throws InvalidOperationException if no list, or no member of
            // the first list, exists, so at least one of each is needed before an entry can be
            // added.
            var talkgroupListId = talkgroupParentFkr.GetParentRelationship().GetItems(provider).First().Key;
            var talkgroupId = talkgroupParentFkr.GetChildRelationship(talkgroupListId).GetItems(provider).First().Key;
            p25AddressBookEntries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID"].set_ValueLong(newP25Record, talkgroupListId);
            p25AddressBookEntries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP"].set_ValueLong(newP25Record, talkgroupId);

            // Setup Unit call default reference to first value in drop-down
            var callIdFkr = new CallListForeignKeyRelationship();
            var callIdListId = callIdFkr.GetParentRelationship().GetItems(provider).First().Key;
            var callIi = callIdFkr.GetChildRelationship(callIdListId).GetItems(provider).First().Key;
            p25AddressBookEntries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID"].set_ValueLong(newP25Record, callIdListId);
            p25AddressBookEntries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_UNIT_ID"].set_ValueLong(newP25Record, callIi);

            // Setup Phone call default reference to first value in drop-down
            var phoneCallFkr = new PhoneCallForeignKeyRelationship();
            var phoneCallListId = phoneCallFkr.GetParentRelationship().GetItems(provider).First().Key;
            var phoneCallIi = phoneCallFkr.GetChildRelationship(phoneCallListId).GetItems(provider).First().Key;
            p25AddressBookEntries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID"].set_ValueLong(newP25Record, phoneCallListId);
            p25AddressBookEntries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_ID"].set_ValueLong(newP25Record, phoneCallIi);

            // The analog preset row gets only the entry ID and a zero zone/channel group; its
            // other fields keep whatever defaults the item gives new records.
            var analogPresetRecord = analogPresets.AddRecord();
            analogPresets.Fields["DSDBM_GLOBAL_PRESET_ADDRESS_BOOK_ENTRY_ID"].set_ValueLong(analogPresetRecord, entryId);
            analogPresets.Fields["DSDBM_GLOBAL_PRESET_ZONE"].set_ValueLong(analogPresetRecord, 0);
            analogPresets.Fields["DSDBM_GLOBAL_PRESET_CHAN_GROUP"].set_ValueLong(analogPresetRecord, 0);
        }

        /// <summary>
        /// Removes every row tied to the deleted entry's ID, from both the raw mode items and their
        /// temp copies. It then loads the temp copies for a neighbouring entry, so the form does
        /// not keep showing rows of the deleted one.
        /// </summary>
        public virtual void OnEntryDeleted(Iprovider provider, ITransMessage messenger, int recordBeingDeleted)
        {
            var mainAddressBookEntries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_ENTRIES_POINTERS];

            int entryNumber = mainAddressBookEntries.Fields["DSDBM_ADDRESS_BOOK_ENTRY_ID"].get_ValueLong(recordBeingDeleted);
            // The deleted entry's ID is read before any rows are removed; the mode rows are
            // matched by ID, not by record number.
            provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRIES_POINTERS].EmptyItemByFilterLong("DSDBM_ADDRESS_BOOK_MPT_ENTRY_ID", entryNumber, true);
            provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRIES_TEMP_4].EmptyItemByFilterLong("DSDBM_ADDRESS_BOOK_MPT_ENTRY_ID", entryNumber, true);
            provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_P25_CONV_POINTERS].EmptyItemByFilterLong("DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_ID", entryNumber, true);
            provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_TEMP_2_POINTERS].EmptyItemByFilterLong("DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_ID", entryNumber, true);
            provider.Items[(int)dsdbm_items_main.DSDBM_GLOBAL_PRESETS_POINTERS].EmptyItemByFilterLong("DSDBM_GLOBAL_PRESET_ADDRESS_BOOK_ENTRY_ID", entryNumber, true);
            provider.Items[(int)dsdbm_items_main.DSDBM_GLOBAL_PRESETS_TEMP_POINTERS].EmptyItemByFilterLong("DSDBM_GLOBAL_PRESET_ADDRESS_BOOK_ENTRY_ID", entryNumber, true);

            // Picks the neighbour to show. With 5 records, deleting record 5 gives 5 >= 5, so
            // record 4 is shown; deleting record 2 gives record 3.
            int newRecordNum = (recordBeingDeleted >= mainAddressBookEntries.RecordCount) 
                ? recordBeingDeleted - 1 
                : recordBeingDeleted + 1;
            CopyRawToVirtualAndRefresh(provider, messenger, newRecordNum);
        }

        #endregion

        #region VirtualToRawReferenceEntries

        /// <summary>
        /// Post-read setup, skipped entirely when there are no entries. Stored channel/group
        /// pointers are turned into zone and number values, unused list fields on P25 rows get
        /// default selections, and labels are copied from the alpha-label item. Record 1 then
        /// becomes the current entry and its rows are loaded into the temp copies.
        /// </summary>
        public virtual void OnPostReadProcessing(Iprovider provider, LabelUtil labelUtil)
        {
            var addressBookEntries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_ENTRIES_POINTERS];
            if (addressBookEntries.RecordCount > 0)
            {
                MapP25ChannelOrGroupToUi(provider);
                AssignFirstIds(provider);
                labelUtil.CopyLabelsFromAlphaLabelItem(provider, addressBookEntries, "DSDBM_ADDRESS_BOOK_LABEL_VIRTUAL", "DSDBM_ADDRESS_BOOK_ENTRY_NAME_REF");
                // The current entry number must be set before the copy below, because later
                // handlers such as CopyVirtualToRaw read it back from this field.
                provider.Items[(int)dsdbm_items_main.DSDBM_CURRENT_ADDRESS_BOOK_ENTRY_NR].Fields["DSDBM_CURRENT_ADDRESS_BOOK_ENTRY_NR"].set_ValueLong(1, 1);
                CopyRawToVirtual(provider, 1);
            }
        }

        /// <summary>
        /// For each P25 row, fills the list fields that do not belong to its entry type with the
        /// first list and its first member. For example, a talkgroup row gets the default call list
        /// and phone call list, while its own talkgroup selection is left as stored. The defaults
        /// are looked up once, before the loop; First() throws if any list or member collection is
        /// empty.
        /// </summary>
        internal virtual void AssignFirstIds(Iprovider provider)
        {
            var addressBookP25Entries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_P25_CONV_POINTERS];

            // Setup Talkgroup default reference to first value in drop-down
            var talkgroupParentFkr = new TalkgroupForeignKeyRelationship();
            var talkgroupListId = talkgroupParentFkr.GetParentRelationship().GetItems(provider).First().Key;
            var talkgroupId = talkgroupParentFkr.GetChildRelationship(talkgroupListId).GetItems(provider).First().Key;

            // Setup Unit call default reference to first value in drop-down
            var callIdFkr = new CallListForeignKeyRelationship();
            var callIdListId = callIdFkr.GetParentRelationship().GetItems(provider).First().Key;
            var callIi = callIdFkr.GetChildRelationship(callIdListId).GetItems(provider).First().Key;

            // Setup Phone call default reference to first value in drop-down
            var phoneCallFkr = new PhoneCallForeignKeyRelationship();
            var phoneCallListId = phoneCallFkr.GetParentRelationship().GetItems(provider).First().Key;
            var phoneCallIi = phoneCallFkr.GetChildRelationship(phoneCallListId).GetItems(provider).First().Key;

            // Each entry type keeps one group of fields, and the three checks below overwrite the
            // other two groups.
            foreach (int recordNumber in addressBookP25Entries.RecordNumbers)
            {
                var entryType = (dsdbm_p25AddressBookEntry_t)addressBookP25Entries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE"].get_ValueLong(recordNumber);
                if (entryType != dsdbm_p25AddressBookEntry_t.DSDBM_P25_PROPERTIES_ENTRY_TYPE_TALKGROUP)
                {
                    addressBookP25Entries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID"].set_ValueLong(recordNumber, talkgroupListId);
                    addressBookP25Entries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP"].set_ValueLong(recordNumber, talkgroupId);
                }

                if (entryType != dsdbm_p25AddressBookEntry_t.DSDBM_P25_PROPERTIES_ENTRY_TYPE_INDIVIDUAL)
                {
                    addressBookP25Entries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID"].set_ValueLong(recordNumber, callIdListId);
                    addressBookP25Entries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_UNIT_ID"].set_ValueLong(recordNumber, callIi);
                }

                if (entryType != dsdbm_p25AddressBookEntry_t.DSDBM_P25_PROPERTIES_ENTRY_TYPE_PHONE)
                {
                    addressBookP25Entries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID"].set_ValueLong(recordNumber, phoneCallListId);
                    addressBookP25Entries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_ID"].set_ValueLong(recordNumber, phoneCallIi);
                }
            }
        }

        /// <summary>
        /// Sorts the entries by label, the MPT rows by network ID, then ident, then prefix, and the
        /// P25 rows by their call, talkgroup and phone-call set and member fields. The sort keys of
        /// the analog preset item are not changed here.
        /// </summary>
        public virtual void SortAddressBookItems(Iprovider provider)
        {
            var addressBookEntries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_ENTRIES_POINTERS];
            var addressBookMptEntries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRIES_POINTERS];
            var addressBookP25Entries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_P25_CONV_POINTERS];
            // Entries are sorted by the label field itself, so any pointer computed from record
            // positions before this call would no longer match the records.
            addressBookEntries.SortValuesByField("DSDBM_ADDRESS_BOOK_LABEL_VIRTUAL");
            addressBookMptEntries.SortValuesByField("DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID", "DSDBM_ADDRESS_BOOK_MPT_IDENT", "DSDBM_ADDRESS_BOOK_MPT_PREFIX");
            addressBookP25Entries.SortValuesByField(
                "DSDBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID",
                "DSDBM_ADDRESS_BOOK_P25_AND_CONV_UNIT_ID",
                "DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID",
                "DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP",
                "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID",
                "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_ID"
            );
        }

        /// <summary>
        /// Pre-write step. Zone and channel/group values are turned back into CIB or group record
        /// pointers, all cross-item pointers are rebuilt, and labels are copied into the
        /// alpha-label item as address book entry labels.
        /// </summary>
        public virtual void OnPreWriteProcessing(Iprovider provider, LabelUtil labelUtil, Func<Iprovider, int, int, int> getCibRecord)
        {
            var addressBookEntries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_ENTRIES_POINTERS];

            // Channel references must be resolved before the pointer rebuild, so that the stored
            // P25 rows carry current values when they are written.
            MapP25ChannelOrGroupFromUi(provider, getCibRecord);
            UpdatePointers(provider);
            labelUtil.CopyLabelsToAlphaLabelItem(provider, addressBookEntries, "DSDBM_ADDRESS_BOOK_LABEL_VIRTUAL", "DSDBM_ADDRESS_BOOK_ENTRY_NAME_REF", dsdbm_alphaLabelType_t.DSDBM_ALT_ADDRESS_BOOK_ENTRY);
        }

        /// <summary>
        /// Rebuilds the 0-based pointers that link entries to their roles and mode rows, and mode
        /// rows back to their entries. It first builds lookups from role ID to role record and from
        /// entry ID to entry record, then walks each mode item. Dictionary.Add throws on a repeated
        /// ID, so role IDs and entry IDs must be unique.
        /// </summary>
        internal virtual void UpdatePointers(Iprovider provider)
        {
            var addressBookRoleIds = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_ROLES_SET_ID_TRACKER];
            var addressBookEntries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_ENTRIES_POINTERS];
            var addressBookMptEntries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRIES_POINTERS];
            var addressBookP25Entries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_P25_CONV_POINTERS];
            var addressBookAnalogPresetEntries = provider.Items[(int)dsdbm_items_main.DSDBM_GLOBAL_PRESETS_POINTERS];
            // The MPT reference list on each entry gets one slot per possible MPT network, sized
            // by the networks item's MaxRecords. Every networkId used as an index below must
            // therefore be less than that count.
            int addressBookLength = provider.Items[(int)dsdbm_items_main.DSDBM_MPT_NETWORKS_GROUP_POINTERS].MaxRecords;
            var roleReferences = new Dictionary<int, int>();
            // Maps role ID to role record number, which the role pointer below is derived from.
            foreach (var rec in addressBookRoleIds.RecordNumbers)
            {
                roleReferences.Add(addressBookRoleIds.Fields["DSDBM_ADDRESS_BOOK_ROLE_ID"].get_ValueLong(rec), rec);
            }

            var entryReferences = new Dictionary<int, int>();
            foreach (var rec in addressBookEntries.RecordNumbers)
            {
                entryReferences.Add(addressBookEntries.Fields["DSDBM_ADDRESS_BOOK_ENTRY_ID"].get_ValueLong(rec), rec);
                var mptRefPointers = new VLong();
                // The MPT reference list is reset to all zeros before the MPT rows are walked. An
                // entry with no MPT row for a given network keeps a zero in that slot.
                mptRefPointers.AddRange(Enumerable.Repeat(0, addressBookLength));
                addressBookEntries.Fields["DSDBM_ADDRESS_BOOK_ENTRY_MPT_REFS"].set_ValueNumList(rec, mptRefPointers);
                int roleId = addressBookEntries.Fields["DSDBM_ADDRESS_BOOK_ENTRY_ROLE_ID"].get_ValueLong(rec);
                if (roleId != 0)
                {
                    // A role ID of 0 means no role, and the stored role pointer is left unchanged.
                    // Otherwise the role must exist in the lookup, or the indexer throws
                    // KeyNotFoundException. Example: role ID 12 at role record 3 stores pointer 2.
                    addressBookEntries.Fields["DSDBM_ADDRESS_BOOK_ENTRY_ROLE_REF"].set_ValueLong(rec, roleReferences[roleId] - 1); //set the ref pointer
                }
            }

            // Every MPT row's entry ID must belong to an existing entry; otherwise the
            // entryReferences lookup throws.
            foreach (var rec in addressBookMptEntries.RecordNumbers)
            {
                int entryId = addressBookMptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_ID"].get_ValueLong(rec);
                int parentEntryRef = entryReferences[entryId];
                addressBookMptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_REF"].set_ValueLong(rec, parentEntryRef - 1);
                int networkId = addressBookMptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID"].get_ValueLong(rec);
                var mptReferences = addressBookEntries.Fields["DSDBM_ADDRESS_BOOK_ENTRY_MPT_REFS"].get_ValueNumList(parentEntryRef);
                // Sets the slot for this row's network in the list read from the parent entry, so
                // the slot at networkId holds this row's 0-based record number. Example: MPT
                // record 7 on network 2 puts 6 in slot 2.
                mptReferences[networkId] = rec - 1; //set the ref pointer
            }

            // The P25/conventional and analog preset rows each get a two-way link: the row points
            // to its entry, and the entry points to the row.
            UpdateEntryPointers(
                addressBookEntries, addressBookP25Entries, entryReferences,
                "DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_ID",
                "DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_REF",
                "DSDBM_ADDRESS_BOOK_ENTRY_P25_CONV_REF"
            );

            UpdateEntryPointers(
                addressBookEntries, addressBookAnalogPresetEntries, entryReferences,
                "DSDBM_GLOBAL_PRESET_ADDRESS_BOOK_ENTRY_ID",
                "DSDBM_GLOBAL_PRESET_ADDRESS_BOOK_ENTRY_REF",
                "DSDBM_ADDRESS_BOOK_ENTRY_ANALOG_FM_REF"
            );

            // Member pointers are resolved last, and only for rows whose type uses them. No
            // matching step runs here for call-list members.
            UpdateTalkgroupPointers(provider);
            UpdatePhoneCallPointers(provider);
        }

        /// <summary>
        /// For each mode row, writes the 0-based record of its parent entry into the row, and the
        /// row's 0-based record into the parent entry. Example: entry ID 7 at entry record 3 and a
        /// mode row at record 5 give the row pointer 2 and the entry pointer 4. Each entry holds a
        /// single pointer per mode, so if two rows share an entry, the one processed last is the
        /// one the entry points to.
        /// </summary>
        private static void UpdateEntryPointers(
            IdbItem addressBookEntries,
            IdbItem addressBookModeEntries,
            Dictionary<int, int> entryReferences,
            string modeEntryId,
            string modeEntryPointer,
            string entryModePointer)
        {
            foreach (var modeEntry in addressBookModeEntries.RecordNumbers)
            {
                int parentEntryId = addressBookModeEntries.Fields[modeEntryId].get_ValueLong(modeEntry);
                int parentEntryRef = entryReferences[parentEntryId];
                addressBookModeEntries.Fields[modeEntryPointer].set_ValueLong(modeEntry, parentEntryRef - 1);
                addressBookEntries.Fields[entryModePointer].set_ValueLong(parentEntryRef, modeEntry - 1);
            }
        }

        /// <summary>
        /// Points talkgroup-type P25 rows at the talkgroup member record that has the same set ID
        /// and talkgroup ID.
        /// </summary>
        internal virtual void UpdateTalkgroupPointers(Iprovider provider)
		{
			UpdateListMemberPointers(provider, 
				dsdbm_items_main.DSDBM_TALKGROUP,
				dsdbm_p25AddressBookEntry_t.DSDBM_P25_PROPERTIES_ENTRY_TYPE_TALKGROUP,
				"DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID",
				"DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP",
				"DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_POINTER",
				"DSDBM_TALKGROUP_MEMBER_SET_ID",
				"DSDBM_TALKGROUP_ID"
			);
		}

        /// <summary>
        /// Points phone-type P25 rows at the phone call string member record that has the same set
        /// ID and phone call ID.
        /// </summary>
        internal virtual void UpdatePhoneCallPointers(Iprovider provider)
        {
            UpdateListMemberPointers(
                provider,
                dsdbm_items_main.DSDBM_APCO_PHONE_CALL_STRING_MEMBER_DEFS,
                dsdbm_p25AddressBookEntry_t.DSDBM_P25_PROPERTIES_ENTRY_TYPE_PHONE,
                "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID",
                "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_ID",
                "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_POINTER",
                "DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID",
                "DSDBM_APCO_PHONE_CALL_STRING_ID"
            );
        }

        /// <summary>
        /// Only P25 rows of the given entryType are processed. For each one, the member item is
        /// searched for the first record whose list ID and member ID both equal the row's values,
        /// and that record's 0-based number is stored in entryPointerField.
        /// </summary>
        internal virtual void UpdateListMemberPointers(
            Iprovider       provider,
            dsdbm_items_main       memberItem, 
            dsdbm_p25AddressBookEntry_t
                            entryType, 
            string          entryListIdField, 
            string          entryMemberIdField, 
            string          entryPointerField, 
            string          memberListIdField, 
            string          memberIdField)
        {
            var membersItem = provider.Items[(int)memberItem];
            var addressBookP25Entries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_P25_CONV_POINTERS];

            // The type filter is applied while iterating, so rows of other types keep whatever
            // pointer they already had.
            foreach (var item in addressBookP25Entries.RecordNumbers.Where(recordNumber => addressBookP25Entries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE"].get_ValueLong(recordNumber) == (int)entryType))
            {
                int entryListId = addressBookP25Entries.Fields[entryListIdField].get_ValueLong(item);
                int entryMemberId = addressBookP25Entries.Fields[entryMemberIdField].get_ValueLong(item);

                // Records are numbered from 1, so FirstOrDefault returning 0 means no member
                // matched.
                int index = membersItem.RecordNumbers.Where(
                        memberRecordNumber =>
                            membersItem.Fields[memberListIdField].get_ValueLong(memberRecordNumber) == entryListId
                            && membersItem.Fields[memberIdField].get_ValueLong(memberRecordNumber) == entryMemberId)
                    .FirstOrDefault();

                // When no member matched, the pointer field is left as it was. Example: a match at
                // member record 4 stores pointer 3.
                if (index != 0)
                {
                    addressBookP25Entries.Fields[entryPointerField].set_ValueLong(item, index - 1); //ref pointer: 0 based index
                }
            }
        }

        /// <summary>
        /// The reverse of AssignFirstIds. For each P25 row, the set ID is zeroed and the member
        /// field reset to its default for every list that does not belong to the row's type, so
        /// only the active selection remains.
        /// </summary>
        public virtual void ClearUnusedFields(Iprovider provider)
        {
            var addressBookP25Entries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_P25_CONV_POINTERS];

            foreach (int recordNumber in addressBookP25Entries.RecordNumbers)
            {
                var entryType = (dsdbm_p25AddressBookEntry_t)addressBookP25Entries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE"].get_ValueLong(recordNumber);
                if (entryType != dsdbm_p25AddressBookEntry_t.DSDBM_P25_PROPERTIES_ENTRY_TYPE_TALKGROUP)
                {
                    addressBookP25Entries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID"].set_ValueLong(recordNumber, 0);
                    // The member field is reset to its default value rather than set to 0.
                    addressBookP25Entries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP"].ResetToDefault(recordNumber);
                }

                if (entryType != dsdbm_p25AddressBookEntry_t.DSDBM_P25_PROPERTIES_ENTRY_TYPE_INDIVIDUAL)
                {
                    addressBookP25Entries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID"].set_ValueLong(recordNumber, 0);
                    addressBookP25Entries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_UNIT_ID"].ResetToDefault(recordNumber);
                }

                if (entryType != dsdbm_p25AddressBookEntry_t.DSDBM_P25_PROPERTIES_ENTRY_TYPE_PHONE)
                {
                    addressBookP25Entries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID"].set_ValueLong(recordNumber, 0);
                    addressBookP25Entries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_ID"].ResetToDefault(recordNumber);
                }
            }
        }

        /// <summary>
        /// Runs when the form is validated. All MPT rows in the temp copy are checked first, and
        /// the temp copies are written back to the raw items only if every row passes. If one
        /// fails, the raw items are left untouched and false is returned.
        /// </summary>
        public virtual bool OnFormValidation(Itier tier, DialStrings dialStrings, FleetIdentity fleetIdentity, MptDmrTrunkedNetworks trunkedNetworks, Func<Itier, dsdbm_items_main, int, ValidationResult> validateMptEntry)
        {
            if (!FormValidateMptEntries(tier, dialStrings, fleetIdentity, trunkedNetworks, validateMptEntry))
            {
                return false;
            }

            // Uses the current provider of the tier; the entry written back is the one stored as
            // current.
            CopyVirtualToRaw(tier.CurrentProvider);
            return true;
        }

        #endregion

        #region CopyBetweenRawAndVirtualEntries

        /// <summary>
        /// Reloads the temp copies for whichever entry the navigator now marks as current, then
        /// refreshes the affected grids.
        /// </summary>
        public virtual void OnNavigatorPositionChanged(Iprovider provider, ITransMessage messenger)
        {
            int currentAddressBookRecord = provider.Items[(int)dsdbm_items_main.DSDBM_CURRENT_ADDRESS_BOOK_ENTRY_NR].Fields["DSDBM_CURRENT_ADDRESS_BOOK_ENTRY_NR"].get_ValueLong(1);
            CopyRawToVirtualAndRefresh(provider, messenger, currentAddressBookRecord);
        }

        /// <summary>
        /// Copies the rows of the entry at recordNumber into the temp copies. The MPT grid is then
        /// refreshed by its entry-type UIID, and the P25 and analog temp items are refreshed
        /// through their own RefreshUi.
        /// </summary>
        private void CopyRawToVirtualAndRefresh(Iprovider provider, ITransMessage messenger, int recordNumber)
        {
            CopyRawToVirtual(provider, recordNumber);
            // The MPT grid is refreshed through the messenger by one of its column UIIDs, while
            // the other two temp items refresh themselves.
            messenger.RefreshGridByUIID("DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE");
            provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_TEMP_2_POINTERS].RefreshUi();
            provider.Items[(int)dsdbm_items_main.DSDBM_GLOBAL_PRESETS_TEMP_POINTERS].RefreshUi();
        }

        /// <summary>
        /// Loads all three temp copies with the rows whose entry-ID field equals the ID of the
        /// entry at recordNumber. A record number beyond the last record is ignored, and the temp
        /// copies keep their current contents.
        /// </summary>
        internal virtual void CopyRawToVirtual(Iprovider provider, int recordNumber)
        {
            var addressBookEntries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_ENTRIES_POINTERS];
            // Guards against the values passed after a deletion or by a stale current-entry
            // number.
            if (recordNumber > addressBookEntries.RecordCount)
            {
                return;
            }

            int entryNumber = addressBookEntries.Fields["DSDBM_ADDRESS_BOOK_ENTRY_ID"].get_ValueLong(recordNumber);

            CopyRawToVirtual(provider, dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRIES_POINTERS, dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRIES_TEMP_4, "DSDBM_ADDRESS_BOOK_MPT_ENTRY_ID", entryNumber);
            CopyRawToVirtual(provider, dsdbm_items_main.DSDBM_ADDRESS_BOOK_P25_CONV_POINTERS, dsdbm_items_main.DSDBM_ADDRESS_BOOK_TEMP_2_POINTERS, "DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_ID", entryNumber);
            CopyRawToVirtual(provider, dsdbm_items_main.DSDBM_GLOBAL_PRESETS_POINTERS, dsdbm_items_main.DSDBM_GLOBAL_PRESETS_TEMP_POINTERS, "DSDBM_GLOBAL_PRESET_ADDRESS_BOOK_ENTRY_ID", entryNumber);
        }

        /// <summary>
        /// Reloads only the analog preset temp copy for the current entry, and does nothing if the
        /// entries item does not exist in this provider.
        /// </summary>
        public virtual void CopyCurrentAnalogEntryRawToVirtual(Iprovider provider)
        {
            if (!provider.Items.Exists((int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_ENTRIES_POINTERS))
            {
                return;
            }

            CopyCurrentAddressBookEntryRawToVirtual(provider, dsdbm_items_main.DSDBM_GLOBAL_PRESETS_POINTERS, dsdbm_items_main.DSDBM_GLOBAL_PRESETS_TEMP_POINTERS, "DSDBM_GLOBAL_PRESET_ADDRESS_BOOK_ENTRY_ID");
        }

        /// <summary>
        /// Reloads one temp item from its raw item for the entry currently selected. A
        /// current-entry number of 0 means no entry is selected, and nothing is copied.
        /// </summary>
        public virtual void CopyCurrentAddressBookEntryRawToVirtual(Iprovider provider, dsdbm_items_main rawItemId, dsdbm_items_main virtualItemId, string idField)
        {
            int addressBookRecord = provider.Items[(int)dsdbm_items_main.DSDBM_CURRENT_ADDRESS_BOOK_ENTRY_NR].Fields["DSDBM_CURRENT_ADDRESS_BOOK_ENTRY_NR"].get_ValueLong(1);
            // Zero is the value checked here for "no current entry".
            if (addressBookRecord == 0)
            {
                return;
            }

            var addressBookEntries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_ENTRIES_POINTERS];
            int entryNumber = addressBookEntries.Fields["DSDBM_ADDRESS_BOOK_ENTRY_ID"].get_ValueLong(addressBookRecord);

            CopyRawToVirtual(provider, rawItemId, virtualItemId, idField, entryNumber);
        }

        /// <summary>
        /// Replaces the whole contents of the temp item with the raw rows matching idValue.
        /// </summary>
        private void CopyRawToVirtual(Iprovider provider, dsdbm_items_main rawItemId, dsdbm_items_main virtualItemId, string idField, int idValue)
        {
            var rawItem = provider.Items[(int)rawItemId];
            var virtualItem = provider.Items[(int)virtualItemId];

            // The temp item is emptied first, so it ends up with exactly the matching rows and
            // none left over from the previously shown entry.
            virtualItem.EmptyItem(true);
            rawItem.CopyToItemByFilterLong(virtualItem, idField, idValue);
        }

        /// <summary>
        /// Writes the three temp copies back for the current entry, matched by its entry ID. A
        /// current record beyond the last record skips the write.
        /// </summary>
        internal virtual void CopyVirtualToRaw(Iprovider provider)
        {
            int addressBookRecord = provider.Items[(int)dsdbm_items_main.DSDBM_CURRENT_ADDRESS_BOOK_ENTRY_NR].Fields["DSDBM_CURRENT_ADDRESS_BOOK_ENTRY_NR"].get_ValueLong(1);
            var addressBookEntries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_ENTRIES_POINTERS];

            // Only an out-of-range high value is checked here.
            if (addressBookRecord > addressBookEntries.RecordCount)
            {
                return;
            }

            int entryNumber = addressBookEntries.Fields["DSDBM_ADDRESS_BOOK_ENTRY_ID"].get_ValueLong(addressBookRecord);

            CopyVirtualToRaw(provider, dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRIES_POINTERS, dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRIES_TEMP_4, "DSDBM_ADDRESS_BOOK_MPT_ENTRY_ID", entryNumber);
            CopyVirtualToRaw(provider, dsdbm_items_main.DSDBM_ADDRESS_BOOK_P25_CONV_POINTERS, dsdbm_items_main.DSDBM_ADDRESS_BOOK_TEMP_2_POINTERS, "DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_ID", entryNumber);
            CopyVirtualToRaw(provider, dsdbm_items_main.DSDBM_GLOBAL_PRESETS_POINTERS, dsdbm_items_main.DSDBM_GLOBAL_PRESETS_TEMP_POINTERS, "DSDBM_GLOBAL_PRESET_ADDRESS_BOOK_ENTRY_ID", entryNumber);
        }

        /// <summary>
        /// Replaces the raw rows for idValue with the temp rows for idValue. The raw rows are
        /// removed before the copy, so the edited rows replace the old ones instead of being added
        /// next to them.
        /// </summary>
        private void CopyVirtualToRaw(Iprovider provider, dsdbm_items_main rawItemId, dsdbm_items_main virtualItemId, string idField, int idValue)
        {
            var rawItem = provider.Items[(int)rawItemId];
            var virtualItem = provider.Items[(int)virtualItemId];

            // If this step were skipped, each write-back would add another set of rows for the
            // same entry.
            rawItem.EmptyItemByFilterLong(idField, idValue, true);
            virtualItem.CopyToItemByFilterLong(rawItem, idField, idValue);
        }

        #endregion

        #region EnabledStateMethods

        /// <summary>
        /// Decides whether an MPT field is editable for a temp MPT row. The decision uses the row's
        /// entry type and the dialling scheme of the row's network, and the scheme is looked up for
        /// every call, whichever UIID is asked about.
        /// </summary>
        public virtual bool GetMptEntryEnabledStateByUiid(Iprovider provider, string uiid, int recordNumber, FleetIdentity fleetIdentity, MptDmrTrunkedNetworks trunkedNetworks)
        {
            var mptAddressBookEntries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRIES_TEMP_4];
            var entryType = (dsdbm_mptAddressBookEntry_t)mptAddressBookEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE"].get_ValueLong(recordNumber);
            var mptNetworkId = mptAddressBookEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID"].get_ValueLong(recordNumber);
            // The network record is found by matching the row's network ID against the MPT network
            // ID tracker.
            var networkRec = trunkedNetworks.GetNetworkRecord(provider, mptNetworkId, "DSDBM_MPT_NETWORK_IDTRACKER");
            var diallingScheme = fleetIdentity.GetDiallingScheme(provider, networkRec);

            // UIIDs are compared in upper case, so the field name passed in may use any case.
            // UIIDs not listed fall through to true.
            switch (uiid.ToUpperInvariant())
            {
                // The network of an MPT row is fixed by how the row was created, so it is never
                // editable.
                case "DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID":
                    return false;

                case "DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE":
                    return true;

                case "DSDBM_ADDRESS_BOOK_MPT_DIAL_STRING":
                    return entryType == dsdbm_mptAddressBookEntry_t.DSDBM_ENTRY_DIAL_STRING;

                // The three 1343 number parts are editable only when the network uses the MPT1343
                // scheme and the entry is an individual or a group.
                case "DSDBM_ADDRESS_BOOK_MPT_NUMBER_VIRTUAL":
                case "DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_VIRTUAL":
                case "DSDBM_ADDRESS_BOOK_MPT_1343_FLEET_VIRTUAL":
                    {
                        if (diallingScheme != dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_MPT1343)
                        {
                            return false;
                        }

                        if (entryType != dsdbm_mptAddressBookEntry_t.DSDBM_ENTRY_INDIVIDUAL
                            && entryType != dsdbm_mptAddressBookEntry_t.DSDBM_ENTRY_GROUP)
                        {
                            return false;
                        }

                        return true;
                    }

                // The four Nokia fields need the Nokia scheme and an individual or group entry.
                case "DSDBM_ADDRESS_BOOK_MPT_ANN_LEAD":
                case "DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX":
                case "DSDBM_ADDRESS_BOOK_MPT_ANN_FLEET":
                case "DSDBM_ADDRESS_BOOK_MPT_ANN_UIID":
                    {
                        if (diallingScheme != dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_NOKIA_ANN)
                        {
                            return false;
                        }

                        if (entryType != dsdbm_mptAddressBookEntry_t.DSDBM_ENTRY_INDIVIDUAL
                            && entryType != dsdbm_mptAddressBookEntry_t.DSDBM_ENTRY_GROUP)
                        {
                            return false;
                        }

                        // Nokia fields are also disabled once a prefix or ident is set on the row.
                        // Example: prefix 0 and ident 15 disables them; both 0 enables them.
                        var prefix = mptAddressBookEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_PREFIX"].get_ValueLong(recordNumber);
                        var ident = mptAddressBookEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_IDENT"].get_ValueLong(recordNumber);
                        if (prefix != 0 || ident != 0)
                        {
                            return false;
                        }

                        return true;
                    }

                // Prefix, ident and call attribute depend only on the entry being an individual or
                // a group, not on the scheme.
                case "DSDBM_ADDRESS_BOOK_MPT_PREFIX":
                case "DSDBM_ADDRESS_BOOK_MPT_IDENT":
                case "DSDBM_ADDRESS_BOOK_MPT_CALL_ATTRIBUTE":
                    {
                        if (entryType != dsdbm_mptAddressBookEntry_t.DSDBM_ENTRY_INDIVIDUAL
                            && entryType != dsdbm_mptAddressBookEntry_t.DSDBM_ENTRY_GROUP)
                        {
                            return false;
                        }

                        return true;
                    }

                // Broadcast is offered only for group entries.
                case "DSDBM_ADDRESS_BOOK_MPT_BROADCAST":
                    {
                        return entryType == dsdbm_mptAddressBookEntry_t.DSDBM_ENTRY_GROUP;
                    }
            }

            return true;
        }

        /// <summary>
        /// Decides whether a P25/conventional field is editable for a temp P25 row, from that row's
        /// entry type. Each type enables its own fields and disables the rest. The entry type field
        /// and any unlisted UIID give true.
        /// </summary>
        public virtual bool GetP25EntryEnabledStateByUiid(Iprovider provider, string uiid, int recordNumber)
        {
            var entryType = (dsdbm_p25AddressBookEntry_t)provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_TEMP_2_POINTERS].Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE"].get_ValueLong(recordNumber);

            switch (uiid.ToUpperInvariant())
            {
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE":
                    return true;

                // Zone and channel/group are used only by group scan and analog types, which
                // matches the types that get a default zone in OnP25ChannelTypeValidated.
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID":
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_GROUP":
                    if (entryType != dsdbm_p25AddressBookEntry_t.DSDBM_P25_PROPERTIES_ENTRY_TYPE_GROUP_SCAN
                        && entryType != dsdbm_p25AddressBookEntry_t.DSDBM_P25_PROPERTIES_ENTRY_TYPE_ANALOG)
                    {
                        return false;
                    }
                    break;

                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP":
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID":
                    if (entryType != dsdbm_p25AddressBookEntry_t.DSDBM_P25_PROPERTIES_ENTRY_TYPE_TALKGROUP)
                    {
                        return false;
                    }
                    break;

                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID":
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_UNIT_ID":
                    if (entryType != dsdbm_p25AddressBookEntry_t.DSDBM_P25_PROPERTIES_ENTRY_TYPE_INDIVIDUAL)
                    {
                        return false;
                    }
                    break;

                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID":
                case "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_ID":
                    {
                        if (entryType != dsdbm_p25AddressBookEntry_t.DSDBM_P25_PROPERTIES_ENTRY_TYPE_PHONE)
                        {
                            return false;
                        }
                        break;
                    }
            }

            return true;
        }

        /// <summary>
        /// Decides whether an analog preset field is editable. The answer depends on the preset's
        /// channel type and signalling type in the temp item. A scan channel type disables every
        /// listed field except the channel type itself.
        /// </summary>
        public virtual bool GetAnalogEntryEnabledStateByUiid(Iprovider provider, string uiid, int recordNumber)
        {
            var presetsItem = provider.Items[(int)dsdbm_items_main.DSDBM_GLOBAL_PRESETS_TEMP_POINTERS];
            var presetsChannelType = (pscmgp_globalPresetsChannelType_t)presetsItem.Fields["DSDBM_GLOBAL_PRESET_CHANNEL_TYPE"].get_ValueLong(recordNumber);
            var signallingType = (pscvgp_globalPresetsSignallingType_t)presetsItem.Fields["DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE"].get_ValueLong(recordNumber);

            switch (uiid.ToUpperInvariant())
            {
                case "DSDBM_GLOBAL_PRESET_CHANNEL_TYPE":
                    return true;
                
                case "DSDBM_GLOBAL_PRESET_ZONE":
                case "DSDBM_GLOBAL_PRESET_CHAN_GROUP":
                case "DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE":
                case "DSDBM_GLOBAL_PRESET_STATUS_VALUE_VIRTUAL":
                    {
                        // These four fields depend only on the channel type not being scan.
                        return presetsChannelType != pscmgp_globalPresetsChannelType_t.DSDBM_GLOBAL_PRESET_CHANNEL_TYPE_SCAN;
                    }
                case "DSDBM_GLOBAL_PRESET_REPEATER_BURST":
                case "DSDBM_GLOBAL_PRESET_CALLER_ID_BURST":
                case "DSDBM_GLOBAL_PRESET_TX_CALL_BURST":
                case "DSDBM_GLOBAL_PRESET_STATUS_BURST":
                    {
                        // Burst fields additionally need the combined DTMF-and-tone signalling
                        // type.
                        if (presetsChannelType == pscmgp_globalPresetsChannelType_t.DSDBM_GLOBAL_PRESET_CHANNEL_TYPE_SCAN ||
							signallingType != pscvgp_globalPresetsSignallingType_t.DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE_DTMF_AND_TONE)
                        {
                            return false;
                        }
                        break;
                    }

                case "DSDBM_GLOBAL_PRESET_LINE_CAPTURE":
                case "DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE":
                case "DSDBM_GLOBAL_PRESET_LINE_RELEASE":
                    {
                        // The line capture, patch and release sequences need the tone signalling
                        // type.
                        if (presetsChannelType == pscmgp_globalPresetsChannelType_t.DSDBM_GLOBAL_PRESET_CHANNEL_TYPE_SCAN ||
							(signallingType != pscvgp_globalPresetsSignallingType_t.DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE_TONE))
                        {
                            return false;
                        }
                        break;
                    }

                case "DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE":
                    {
                        // The DTMF sequence needs the DTMF signalling type.
                        if (presetsChannelType == pscmgp_globalPresetsChannelType_t.DSDBM_GLOBAL_PRESET_CHANNEL_TYPE_SCAN ||
                            signallingType != pscvgp_globalPresetsSignallingType_t.DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE_DTMF)
                        {
                            return false;
                        }
                        break;
                    }
            }

            return true;
        }

        #endregion

        #region OnChangeMethods

        /// <summary>
        /// Called after a temp MPT row's type is changed. Every MPT field except the type is reset
        /// to its default, so values from the old type do not carry over. For individual entries on
        /// a Nokia-scheme network, the Nokia UIID field is then set to 20.
        /// </summary>
        public void OnEntryTypeValidated(Iprovider provider, int recordNumber, FleetIdentity fleetIdentity, MptDmrTrunkedNetworks trunkedNetworks)
        {
            var mptAddressBookEntries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRIES_TEMP_4];

            // Clear any existing data before turning on the new entry type
            foreach (var uiid in MptEntryUiids.Except(new[] { "DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE" }))
            {
                // The reset also covers fields that the new type keeps enabled, so those start
                // from their defaults as well.
                mptAddressBookEntries.Fields[uiid].ResetToDefault(recordNumber);
            }

            var entryType = (dsdbm_mptAddressBookEntry_t)mptAddressBookEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE"].get_ValueLong(recordNumber);
            // Only individual entries get the extra preset below, and only after the network's
            // scheme is looked up.
            if (entryType == dsdbm_mptAddressBookEntry_t.DSDBM_ENTRY_INDIVIDUAL)
            {
                int networkId = mptAddressBookEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID"].get_ValueLong(recordNumber);
                int networkRecord = trunkedNetworks.GetNetworkRecord(provider, networkId, "DSDBM_MPT_NETWORK_IDTRACKER");
                var diallingScheme = fleetIdentity.GetDiallingScheme(provider, networkRecord);
                if (diallingScheme == dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_NOKIA_ANN)
                {
                    mptAddressBookEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ANN_UIID"].set_ValueLong(recordNumber, 20);
                }
            }
        }

        /// <summary>
        /// Rejects a label that another entry with the same role already uses, warning the user
        /// with a message box. The record being edited is left out of the comparison.
        /// </summary>
        public virtual bool ValidateEntryLabel(Iprovider provider, ITransMessage messenger, string label, int recordNumber)
        {
            var addressBookEntries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_ENTRIES_POINTERS];
            int currentRole = addressBookEntries.Fields["DSDBM_ADDRESS_BOOK_ENTRY_ROLE_ID"].get_ValueLong(recordNumber);
            if (!IsLabelAndRoleUnique(addressBookEntries, label, currentRole, recordNumber))
            {
                messenger.MsgBox(
                    Resources.AddressBookEntriesMustHaveUniqueLabelRoleCombination,
                    MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        /// <summary>
        /// The mirror of ValidateEntryLabel for a role change. The proposed role is checked against
        /// the record's current label, using its own message text.
        /// </summary>
        public virtual bool ValidateChangeRole(Iprovider provider, ITransMessage messenger, int newRoleId, int recordNumber)
        {
            var addressBookEntries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_ENTRIES_POINTERS];
            string currentLabel = addressBookEntries.Fields["DSDBM_ADDRESS_BOOK_LABEL_VIRTUAL"].get_ValueString(recordNumber);
            if (!IsLabelAndRoleUnique(addressBookEntries, currentLabel, newRoleId, recordNumber))
            {
                messenger.MsgBox(
                    Resources.AddressBookEntriesMustHaveUniqueRoleLabelCombination,
                    MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Returns true when no other record has both this label and this role. Example: records 2
        /// and 5 are both labelled "Base" with role 3; checking record 2 with "Base" and role 3
        /// finds record 5 and returns false, while role 4 returns true. Labels are compared with
        /// ordinary string equality, so the match is case-sensitive.
        /// </summary>
        internal virtual bool IsLabelAndRoleUnique(IdbItem addressBookEntries, string label, int roleId, int recordNumberToIgnore)
        {
            var matchingEntries = addressBookEntries.RecordNumbers.Where(
                record =>
                    record != recordNumberToIgnore
                    && addressBookEntries.Fields["DSDBM_ADDRESS_BOOK_LABEL_VIRTUAL"].get_ValueString(record) == label
                    && addressBookEntries.Fields["DSDBM_ADDRESS_BOOK_ENTRY_ROLE_ID"].get_ValueLong(record) == roleId);

            return !matchingEntries.Any();
        }

        /// <summary>
        /// Passes the check to the networks object, naming the temp row's 1343 prefix field.
        /// </summary>
        public virtual bool ValidateMpt1343Prefix(Iprovider provider, ITransMessage messenger, int prefix, int recordNumber, MptDmrTrunkedNetworks networks)
        {
            return networks.ValidateMpt1343Prefix(provider, messenger, "DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_VIRTUAL", prefix, recordNumber);
        }

        /// <summary>
        /// UI wrapper. It runs the ValidationResult version against the temp MPT item and shows its
        /// error message in a message box on failure.
        /// </summary>
        public virtual bool ValidateMpt1343Fleet(Iprovider provider, ITransMessage messenger, int fleet, int recordNumber, MptDmrTrunkedNetworks networks)
        {
            var validationResult = ValidateMpt1343Fleet(provider, fleet, recordNumber, networks);
            if (!validationResult.Successful)
            {
                messenger.MsgBox(
                    validationResult.ErrorMessage,
                    MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Reads the 1343 prefix from the same record of the MPT item being validated, by default the edited copy.
        /// </summary>
        public virtual ValidationResult ValidateMpt1343Fleet(Iprovider provider, int fleet, int recordNumber, MptDmrTrunkedNetworks networks, dsdbm_items_main itemNumber = dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRIES_TEMP_4)
        {
            var addressBookMPTitem = provider.Items[(int)itemNumber];
            var prefixField = addressBookMPTitem.Fields["DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_VIRTUAL"];
            return networks.ValidateMpt1343Fleet(provider, prefixField, fleet, recordNumber);
        }

        /// <summary>
        /// UI wrapper. It validates with alwaysValidateZero set to true and shows any error through
        /// the tier's messenger.
        /// </summary>
        public virtual bool ValidateMptNumber(Itier tier, int number, dsdbm_items_main itemNumber, int recordNumber, FleetIdentity fleetIdentity, MptDmrTrunkedNetworks trunkedNetworks)
        {
            var validationResult = ValidateMptNumber(tier.CurrentProvider, number, itemNumber, recordNumber, fleetIdentity, trunkedNetworks, true);
            if (!validationResult.Successful)
            {
                tier.Messenger.MsgBox(validationResult.ErrorMessage, MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Checks a 1343 number in two stages. FleetIdentity.Validate1343Number first checks the
        /// number against the row's prefix, ident, 1343 prefix and fleet under the network's
        /// dialling scheme. If that passes, the full number check runs on the networks object. The
        /// stored number field is not read; the number passed in is the one checked.
        /// </summary>
        public virtual ValidationResult ValidateMptNumber(Iprovider provider, int number, dsdbm_items_main itemNumber, int recordNumber, FleetIdentity fleetIdentity, MptDmrTrunkedNetworks trunkedNetworks, bool alwaysValidateZero = true)
        {
            IdbItem item = provider.Items[(int)itemNumber];
            var mptNetworkId = item.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID"].get_ValueLong(recordNumber);
            var prefix = item.Fields["DSDBM_ADDRESS_BOOK_MPT_PREFIX"].get_ValueLong(recordNumber);
            var ident = item.Fields["DSDBM_ADDRESS_BOOK_MPT_IDENT"].get_ValueLong(recordNumber);
			var mptEntryType = item.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE"].get_ValueLong(recordNumber);
            var mpt1343Prefix = item.Fields["DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_VIRTUAL"].get_ValueLong(recordNumber);
            var mpt1343Fleet = item.Fields["DSDBM_ADDRESS_BOOK_MPT_1343_FLEET_VIRTUAL"].get_ValueLong(recordNumber);
            int networkRec = trunkedNetworks.GetNetworkRecord(provider, mptNetworkId, "DSDBM_MPT_NETWORK_IDTRACKER");
            var diallingScheme = fleetIdentity.GetDiallingScheme(provider, networkRec);

            // The first failure is returned as it is, and the full-number check is not run.
            var validationResult = fleetIdentity.Validate1343Number(diallingScheme, prefix, ident, mpt1343Prefix, mpt1343Fleet, number);
            if (!validationResult.Successful)
            {
                return validationResult;
            }

            // The flag is true when the stored entry type equals 2 and is passed on to the
            // full-number check.
            var msgMptEntryTypeIsGroup = (mptEntryType == 2);
            // The last argument is true either when the caller asks for it or when the row has a
            // non-zero ident. Validate1343Entry passes false, so for that caller the flag follows
            // the ident alone.
            return trunkedNetworks.ValidateFullMpt1343Number(provider, mpt1343Prefix, mpt1343Fleet, number, networkRec, fleetIdentity, msgMptEntryTypeIsGroup, alwaysValidateZero || ident != 0);
        }

        /// <summary>
        /// Scans every raw MPT row and fails at the first one with a non-zero 1343 base ident,
        /// after telling the user in a message box.
        /// </summary>
        public virtual bool Validate1343PrefixAndFleetNotSet(Iprovider provider, ITransMessage messenger)
        {
            var mptCommsEntry = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRIES_POINTERS].Fields["DSDBM_ADDRESS_BOOK_MPT_1343_BASE_IDENT"];
            foreach (var address_book_mpt in mptCommsEntry.RecordNumbers)
            {
                if (mptCommsEntry.get_ValueLong(address_book_mpt) != 0)
                {
                    messenger.MsgBox
                        (Resources.OneOrMoreMPTEntriesHave1343PrefixOrFleetSetThisIsNotSupportedInTargetDB,
                        MsgBoxStyle.Exclamation);
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Called when the prefix or ident changes. The proposed prefix and ident are checked
        /// against the 1343 prefix, fleet and number already stored on the temp row.
        /// </summary>
        public virtual bool ValidatePrefixOrIdent(Itier tier, int prefix, int ident, int recordNumber, FleetIdentity fleetIdentity)
        {
            IdbItem item = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRIES_TEMP_4];
            var mpt1343Prefix = item.Fields["DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_VIRTUAL"].get_ValueLong(recordNumber);
            var mpt1343Fleet = item.Fields["DSDBM_ADDRESS_BOOK_MPT_1343_FLEET_VIRTUAL"].get_ValueLong(recordNumber);
            var mpt1343Num = item.Fields["DSDBM_ADDRESS_BOOK_MPT_NUMBER_VIRTUAL"].get_ValueLong(recordNumber);

            return fleetIdentity.ValidateMptNumAndPrefixOrIdentAreNotBothSet(tier.Messenger, mpt1343Prefix, mpt1343Fleet, mpt1343Num, prefix, ident);
        }

        /// <summary>
        /// The counterpart of ValidatePrefixOrIdent. Proposed 1343 values are checked against the
        /// prefix and ident already stored on the temp row, using the same FleetIdentity check.
        /// </summary>
        public virtual bool ValidatePrefixAndIdentNotInUse(Itier tier, int mpt1343Prefix, int mpt1343Fleet, int mpt1343Num, int recordNumber, FleetIdentity fleetIdentity)
        {
            IdbItem item = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRIES_TEMP_4];
            var prefix = item.Fields["DSDBM_ADDRESS_BOOK_MPT_PREFIX"].get_ValueLong(recordNumber);
            var ident = item.Fields["DSDBM_ADDRESS_BOOK_MPT_IDENT"].get_ValueLong(recordNumber);

            return fleetIdentity.ValidateMptNumAndPrefixOrIdentAreNotBothSet(tier.Messenger, mpt1343Prefix, mpt1343Fleet, mpt1343Num, prefix, ident);
        }

        /// <summary>
        /// Asks for confirmation when the dialling scheme at recordNumber is MPT1343 or Nokia,
        /// because changing it clears details of the address book entries. Any other scheme is
        /// accepted without a prompt.
        /// </summary>
        public virtual bool ValidateChangeDiallingScheme(Itier tier, int recordNumber, FleetIdentity fleetIdentity)
        {
            var scheme = fleetIdentity.GetDiallingScheme(tier.CurrentProvider, recordNumber);

            if (scheme == dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_MPT1343)
            {
                return tier.Messenger.MsgBox(Resources.ChangingDiallingSchemeWillClearNumberDetailsForAddressBook, MsgBoxStyle.YesNo | MsgBoxStyle.Information)
                    == MsgBoxResult.Yes;
            }

            // For a scheme that is neither MPT1343 nor Nokia, the first operand is true and no
            // message box is shown.
            return scheme != dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_NOKIA_ANN ||
                tier.Messenger.MsgBox(Resources.ChangingDiallingSchemeWillClearNokiaDetailsForAddressBook, MsgBoxStyle.YesNo | MsgBoxStyle.Information)
                    == MsgBoxResult.Yes;
        }

        /// <summary>
        /// Clears the fields that belonged to the old scheme on every MPT row of the affected
        /// network, in both the raw item and the temp copy so the form stays in step. Old schemes
        /// other than MPT1343 and Nokia clear nothing.
        /// </summary>
        public virtual void ClearValuesOnDiallingSchemeChange(Iprovider provider, dsdbm_diallingScheme_t oldValue, int recordNumber)
        {
            // The network is read from the MPT fleet record being changed, not from an address
            // book row.
            var networkId = provider.Items[(int)dsdbm_items_main.DSDBM_MPT_FLEET].Fields["DSDBM_MPT_FLEET_ID_NETWORK_ID"].get_ValueLong(recordNumber);

            if (oldValue == dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_MPT1343)
            {
                ClearNumberForNetwork(provider, dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRIES_POINTERS, networkId);
                ClearNumberForNetwork(provider, dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRIES_TEMP_4, networkId);
            }
            else if (oldValue == dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_NOKIA_ANN)
            {
                ClearNokiaFieldsForNetwork(provider, dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRIES_POINTERS, networkId);
                ClearNokiaFieldsForNetwork(provider, dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRIES_TEMP_4, networkId);
            }
        }

        /// <summary>
        /// Resets the 1343 number field on each row of the given item that belongs to networkId.
        /// </summary>
        private void ClearNumberForNetwork(Iprovider provider, dsdbm_items_main itemNumber, int networkId)
        {
            IdbItem mptAddressBookEntries = provider.Items[(int)itemNumber];
            foreach (var recordNumber in mptAddressBookEntries.RecordNumbers)
            {
                if (mptAddressBookEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID"].get_ValueLong(recordNumber) == networkId)
                {
                    mptAddressBookEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_NUMBER_VIRTUAL"].ResetToDefault(recordNumber);
                }
            }
        }

        /// <summary>
        /// Resets the four Nokia fields on each row of the given item that belongs to networkId.
        /// </summary>
        private void ClearNokiaFieldsForNetwork(Iprovider provider, dsdbm_items_main itemNumber, int networkId)
        {
            IdbItem mptAddressBookEntries = provider.Items[(int)itemNumber];
            foreach (var recordNumber in mptAddressBookEntries.RecordNumbers)
            {
                if (mptAddressBookEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID"].get_ValueLong(recordNumber) == networkId)
                {
                    mptAddressBookEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ANN_LEAD"].ResetToDefault(recordNumber);
                    mptAddressBookEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX"].ResetToDefault(recordNumber);
                    mptAddressBookEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ANN_FLEET"].ResetToDefault(recordNumber);
                    mptAddressBookEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ANN_UIID"].ResetToDefault(recordNumber);
                }
            }
        }

        #endregion

        #region MPTFormValidation

        /// <summary>
        /// Form-level check of the temp MPT rows. It stops at the first invalid row, shows that
        /// row's error and returns false.
        /// </summary>
        public virtual bool FormValidateMptEntries(
            Itier tier, 
            DialStrings dialStrings, 
            FleetIdentity fleetIdentity, 
            MptDmrTrunkedNetworks trunkedNetworks, 
            Func<Itier, dsdbm_items_main, int, ValidationResult> validateNokiaEntry)
        {
            var mptAddressBookEntries = dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRIES_TEMP_4;
            foreach (var recordNumber in tier.CurrentProvider.Items[(int)mptAddressBookEntries].RecordNumbers)
            {
                // The item is passed by its enum so that ValidateMptEntry and the Nokia delegate
                // read the temp copy.
                var result = ValidateMptEntry(tier, dialStrings, fleetIdentity, trunkedNetworks, mptAddressBookEntries, recordNumber, validateNokiaEntry);
                if (!result.Successful)
                {
                    tier.Messenger.MsgBox(result.ErrorMessage, MsgBoxStyle.Exclamation);
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Final check over all raw MPT rows. Unlike the form check, it collects every failure,
        /// groups the errors by entry, shows them as a to-do list sorted by entry label, then shows
        /// a summary message box.
        /// </summary>
        public virtual bool FinalValidateMptEntries(
                Itier tier,
                DialStrings dialStrings,
                FleetIdentity fleetIdentity,
                MptDmrTrunkedNetworks trunkedNetworks,
                Func<Itier, dsdbm_items_main, int, ValidationResult> validateNokiaEntry)
        {
            var mptAddressBookEntries = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRIES_POINTERS];

            // Maps entry ID to the error messages of that entry's MPT rows, so an entry with
            // several bad networks is listed once per error under the same label.
            var entriesWithInvalidData = new Dictionary<int, List<string>>();
            foreach (var recordNumber in mptAddressBookEntries.RecordNumbers)
            {
                var result = ValidateMptEntry(tier, dialStrings, fleetIdentity, trunkedNetworks, dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRIES_POINTERS, recordNumber, validateNokiaEntry);
                if (!result.Successful)
                {
                    int addressBookEntryId = mptAddressBookEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_ID"].get_ValueLong(recordNumber);
                    if (!entriesWithInvalidData.ContainsKey(addressBookEntryId))
                    {
                        entriesWithInvalidData.Add(addressBookEntryId, new List<string>());
                    }

                    entriesWithInvalidData[addressBookEntryId].Add(result.ErrorMessage);
                }
            }

            // The labels are looked up only when there are failures.
            if (!entriesWithInvalidData.IsEmpty())
            {
                var addresBookEntryDescriptions = entriesWithInvalidData.Keys.Select(entryId => new { entryId = entryId, entryLabel = GetEntryLabelById(tier.CurrentProvider, entryId) });
                // Each to-do line formats the label and one error through a resource string.
                // Sorting by label keeps an entry's lines together; the order within one label
                // follows the order the errors were added.
                var todoList = addresBookEntryDescriptions.SelectMany(c => entriesWithInvalidData[c.entryId], (c, error) => new { c, error }).OrderBy(c => c.c.entryLabel).Select(c => string.Format(Resources.Tk0_Dash_Tk1, c.c.entryLabel, c.error));
                tier.Messenger.ShowTodoList(
                    Resources.TheFollowingAddressBookEntriesHaveInvalidMptData,
                    todoList);
                tier.Messenger.MsgBox(Resources.InvalidAddressBookEntriesExist, MsgBoxStyle.Exclamation);
                return false;
            }
            
            return true;
        }

        /// <summary>
        /// Picks the validator for one MPT row. Individual and group rows are checked by their
        /// network's scheme: MPT1343 here, Nokia through the delegate, MPT1327 here. Dial-string
        /// rows get their string checked. Any other type, or any other scheme, passes.
        /// </summary>
        public virtual ValidationResult ValidateMptEntry(
            Itier tier, 
            DialStrings dialStrings, 
            FleetIdentity fleetIdentity, 
            MptDmrTrunkedNetworks trunkedNetworks, 
            dsdbm_items_main itemNumber, 
            int recordNumber, 
            Func<Itier, dsdbm_items_main, int, ValidationResult> validateNokiaEntry
        )
        {
            var provider = tier.CurrentProvider;
            var mptAddressBookEntries = provider.Items[(int)itemNumber];
            var networkId = mptAddressBookEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID"].get_ValueLong(recordNumber);
            int networkRecord = trunkedNetworks.GetNetworkRecord(provider, networkId, "DSDBM_MPT_NETWORK_IDTRACKER");
            var networkDialScheme = fleetIdentity.GetDiallingScheme(provider, networkRecord);
            var entryType = (dsdbm_mptAddressBookEntry_t)mptAddressBookEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE"].get_ValueLong(recordNumber);

            switch (entryType)
            {
                case dsdbm_mptAddressBookEntry_t.DSDBM_ENTRY_INDIVIDUAL:
                case dsdbm_mptAddressBookEntry_t.DSDBM_ENTRY_GROUP:
                    switch (networkDialScheme)
                    {
                        case dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_MPT1343:
                            return Validate1343Entry(provider, fleetIdentity, trunkedNetworks, itemNumber, recordNumber);

                        case dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_NOKIA_ANN:
                            return validateNokiaEntry(tier, itemNumber, recordNumber);

                        case dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_MPT1327:
                            return Validate1327Entry(provider, fleetIdentity, trunkedNetworks, itemNumber, recordNumber);
                    }
                    // Reached for individual or group rows whose scheme is none of the three
                    // handled above; they fall through to success.
                    break;

                case dsdbm_mptAddressBookEntry_t.DSDBM_ENTRY_DIAL_STRING:
                    var dialString = mptAddressBookEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_DIAL_STRING"].get_ValueString(recordNumber);
                    // Both flags are passed as false to the dial-string validator.
                    return dialStrings.Validate(dialString, false, false);
            }

            return ValidationResult.Success();
        }

        /// <summary>
        /// Returns the label of the entry with this ID. Single() throws if no entry, or more than
        /// one entry, has the ID.
        /// </summary>
        public string GetEntryLabelById(Iprovider provider, int entryId)
        {
            var entries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_ENTRIES_POINTERS];
            return entries.RecordNumbers
                .Where(record => entries.Fields["DSDBM_ADDRESS_BOOK_ENTRY_ID"].get_ValueLong(record) == entryId)
                .Select(record => entries.Fields["DSDBM_ADDRESS_BOOK_LABEL_VIRTUAL"].get_ValueString(record))
                .Single();
        }

        /// <summary>
        /// Checks an MPT1327 row's prefix and ident. A group needs a non-zero ident and must pass
        /// the group check against the MPT network definitions. Any other type goes to the
        /// individual check. Failure messages include the network ID and its label.
        /// </summary>
        public virtual ValidationResult Validate1327Entry(Iprovider provider, FleetIdentity fleetIdentity, MptDmrTrunkedNetworks trunkedNetworks, dsdbm_items_main itemNumber, int recordNumber)
        {
            var mptAddressBookEntries = provider.Items[(int)itemNumber];
            var networkId = mptAddressBookEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID"].get_ValueLong(recordNumber);
            var prefix = mptAddressBookEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_PREFIX"].get_ValueLong(recordNumber);
            var ident = mptAddressBookEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_IDENT"].get_ValueLong(recordNumber);
            var entryType = (dsdbm_mptAddressBookEntry_t)mptAddressBookEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE"].get_ValueLong(recordNumber);

            int networkRecord = trunkedNetworks.GetNetworkRecord(provider, networkId, "DSDBM_MPT_NETWORK_IDTRACKER");
            var networkLabel = trunkedNetworks.GetNetworkLabelForMessage(provider, networkRecord);

            if (entryType == dsdbm_mptAddressBookEntry_t.DSDBM_ENTRY_GROUP)
            {
                // The zero check comes first, so a zero group ident reports its own message rather
                // than the general prefix/ident one.
                if (ident == 0)
                {
                    return ValidationResult.Failure(string.Format(Resources.GroupIdentCannotBeZeroForNetwork, networkId, networkLabel));
                }

                if (!fleetIdentity.IsGroupPrefixAndIdentInMPT1327Fleet(provider, dsdbm_items_main.DSDBM_MPT_NETWORK_DEFS, networkId, prefix, ident))
                {
                    return ValidationResult.Failure(string.Format(Resources.TheMPTPrefixIdentSettingsForNetwork_AreNotValid, networkId, networkLabel));
                }
            }
            else
            {
                if (!fleetIdentity.IsIndividualPrefixAndIdentInMPT1327Fleet(provider, networkId, prefix, ident))
                {
                    return ValidationResult.Failure(string.Format(Resources.TheMPTPrefixIdentSettingsForNetwork_AreNotValid, networkId, networkLabel));
                }
            }

            return ValidationResult.Success();
        }

        /// <summary>
        /// Runs the MPT1343 checks in order and returns at the first failure. The checks are: a
        /// number or an ident must be present, then the fleet, then the number. Each failure
        /// message is wrapped with the network ID, the network label and the inner error.
        /// </summary>
        public virtual ValidationResult Validate1343Entry(Iprovider provider, FleetIdentity fleetIdentity, MptDmrTrunkedNetworks trunkedNetworks, dsdbm_items_main itemNumber, int recordNumber)
        {
            var mptEntries = provider.Items[(int)itemNumber];

            var networkId = mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID"].get_ValueLong(recordNumber);
            var mptNumber = mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_NUMBER_VIRTUAL"].get_ValueLong(recordNumber);
            var mptFleet = mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_1343_FLEET_VIRTUAL"].get_ValueLong(recordNumber);

            int networkRecord = trunkedNetworks.GetNetworkRecord(provider, networkId, "DSDBM_MPT_NETWORK_IDTRACKER");
            var networkLabel = trunkedNetworks.GetNetworkLabelForMessage(provider, networkRecord);

            var validationResult = Validate1343NumberOrPrefixIdentSpecified(mptEntries, recordNumber);
            if (!validationResult.Successful)
            {
                return ValidationResult.Failure(string.Format(Resources.TheMPTEntryForNetwork_IsNotValid, networkId, networkLabel, validationResult.ErrorMessage));
            }

            // The fleet check uses the same item as this method, so the final check reads the raw
            // rows rather than the temp copy.
            validationResult = ValidateMpt1343Fleet(provider, mptFleet, recordNumber, trunkedNetworks, itemNumber);
            if (!validationResult.Successful)
            {
                return ValidationResult.Failure(string.Format(Resources.TheMPT1343FleetForNetwork_IsNotValid, networkId, networkLabel, validationResult.ErrorMessage));
            }

            // Passing false means the zero check on the full number applies only when the row's
            // ident is non-zero.
            validationResult = ValidateMptNumber(provider, mptNumber, itemNumber, recordNumber, fleetIdentity, trunkedNetworks, false);
            if (!validationResult.Successful)
            {
                return ValidationResult.Failure(string.Format(Resources.TheMPT1343NumForNetwork_IsNotValid, networkId, networkLabel, validationResult.ErrorMessage));
            }

            return ValidationResult.Success();
        }

		/// <summary>
		/// Fails only when both the 1343 number and the ident are zero. Example: number 0 with
		/// ident 5 passes; number 0 with ident 0 fails.
		/// </summary>
		public virtual ValidationResult Validate1343NumberOrPrefixIdentSpecified(IdbItem mptEntries, int recordNumber)
		{
			var mpt1343Number = mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_NUMBER_VIRTUAL"].get_ValueLong(recordNumber);
			var mptIdent = mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_IDENT"].get_ValueLong(recordNumber);

			if (mpt1343Number == 0 && mptIdent == 0)
			{
				return ValidationResult.Failure(Resources.EitherMptPartialOrFull1343NumberOrPrefixIdentMustBeSpecified);
			}

			return ValidationResult.Success();
		}

        #endregion

        #region CheckRolesInUse

        /// <summary>
        /// True if any MPT row on networkId, with a non-zero type, belongs to an entry whose role
        /// is roleId. The entry IDs with the role are collected first and then matched against the
        /// MPT rows.
        /// </summary>
        public virtual bool IsRoleUsedByMptNetwork(Iprovider provider, int networkId, int roleId)
        {
            var addressBookEntries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_ENTRIES_POINTERS];
            var addressBookMptEntries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT_ENTRIES_POINTERS];
            // ToArray runs the role query once, rather than again for every MPT row tested by
            // Contains below.
            var entriesUsingRole = (from record in addressBookEntries.RecordNumbers
                                   where addressBookEntries.Fields["DSDBM_ADDRESS_BOOK_ENTRY_ROLE_ID"].get_ValueLong(record) == roleId
                                   select addressBookEntries.Fields["DSDBM_ADDRESS_BOOK_ENTRY_ID"].get_ValueLong(record)).ToArray();
            var matchingMptEntries = from record in addressBookMptEntries.RecordNumbers
                                     where addressBookMptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID"].get_ValueLong(record) == networkId
                                     where addressBookMptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE"].get_ValueLong(record) != 0
                                     select new { record = record, entryId = addressBookMptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_ID"].get_ValueLong(record) }
                                     into c
                                     where entriesUsingRole.Contains(c.entryId)
                                     select c.record;

            return matchingMptEntries.Any();
        }

        /// <summary>
        /// Same as the MPT check, but over P25 rows with a non-zero type and with no network
        /// filter.
        /// </summary>
        public virtual bool IsRoleUsedByP25(Iprovider provider, int roleId)
        {
            var addressBookEntries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_ENTRIES_POINTERS];
            var addressBookP25Entries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_P25_CONV_POINTERS];
            var entriesUsingRole = (from record in addressBookEntries.RecordNumbers
                                   where addressBookEntries.Fields["DSDBM_ADDRESS_BOOK_ENTRY_ROLE_ID"].get_ValueLong(record) == roleId
                                   select addressBookEntries.Fields["DSDBM_ADDRESS_BOOK_ENTRY_ID"].get_ValueLong(record)).ToArray();

            var matchingP25Entries = from record in addressBookP25Entries.RecordNumbers
                                     where addressBookP25Entries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE"].get_ValueLong(record) != 0
                                     select new { record = record, entryId = addressBookP25Entries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_ID"].get_ValueLong(record) }
                                     into c
                                     where entriesUsingRole.Contains(c.entryId)
                                     select c.record;

            return matchingP25Entries.Any();
        }

        /// <summary>
        /// Same as the P25 check over analog preset rows, skipping presets whose channel type value
        /// is 3.
        /// </summary>
        public virtual bool IsRoleUsedByAnalog(Iprovider provider, int roleId)
        {
            var addressBookEntries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_ENTRIES_POINTERS];
            var addressBookAnalogEntries = provider.Items[(int)dsdbm_items_main.DSDBM_GLOBAL_PRESETS_POINTERS];
            var entriesUsingRole = (from record in addressBookEntries.RecordNumbers
                                    where addressBookEntries.Fields["DSDBM_ADDRESS_BOOK_ENTRY_ROLE_ID"].get_ValueLong(record) == roleId
                                    select addressBookEntries.Fields["DSDBM_ADDRESS_BOOK_ENTRY_ID"].get_ValueLong(record)).ToArray();

            var matchingAnalogEntries = from record in addressBookAnalogEntries.RecordNumbers
                                        where addressBookAnalogEntries.Fields["DSDBM_GLOBAL_PRESET_CHANNEL_TYPE"].get_ValueLong(record) != 3
                                     select new { record = record, entryId = addressBookAnalogEntries.Fields["DSDBM_GLOBAL_PRESET_ADDRESS_BOOK_ENTRY_ID"].get_ValueLong(record) }
                                   into c
                                   where entriesUsingRole.Contains(c.entryId)
                                   select c.record;

            return matchingAnalogEntries.Any();
        }

        #endregion

        #region ConvP25ToAnalogEntries

        /// <summary>
        /// Finds the modulation type of the profile whose tracker ID is profileId. The record
        /// number found in the network definitions is used to read the modulation type item, so
        /// both items are read at the same record number. First() throws if no profile has this ID.
        /// </summary>
        private cpapcv_networkModulationType_t GetProfileTypeByProfileId(Iprovider provider, int profileId)
        {
            var profilesItem = provider.Items[(int)dsdbm_items_main.DSDBM_NETWORK_DEFS];
            Types.IdbField profileIdField = profilesItem.Fields["NetworkIDTracker"];
            var networkModulationTypeItem = provider.Items[(int)dsdbm_items_main.DSDBM_NETWORK_MODULATION_TYPES];
            Types.IdbField profileTypeField = networkModulationTypeItem.Fields["DSDBM_NETWORK_MODULATION_TYPE"];

            var profileType = profilesItem.RecordNumbers.Where(profileRecord => profileIdField.get_ValueLong(profileRecord) == profileId)
                .Select(profileRecord => profileTypeField.get_ValueLong(profileRecord)).Cast<cpapcv_networkModulationType_t>().First();

            return profileType;
        }

        /// <summary>
        /// Builds the zone and channel/group relationship for analog preset rows in the temp item.
        /// It passes two channel-type predicates and a filter on virtual channel records. The
        /// filter rejects hidden channels and accepts only channels whose profile is analog or dual
        /// mode.
        /// </summary>
        public ZoneGroupOrChannelForeignKeyRelationship GetAnalogZoneChannelGroupRelationship()
        {
            return new ZoneGroupOrChannelForeignKeyRelationship(
                    (int)dsdbm_items_main.DSDBM_GLOBAL_PRESETS_TEMP_POINTERS,
                    "DSDBM_GLOBAL_PRESET_ZONE",
                    "DSDBM_GLOBAL_PRESET_CHANNEL_TYPE",
                    type => type != (int)pscmgp_globalPresetsChannelType_t.DSDBM_GLOBAL_PRESET_CHANNEL_TYPE_CHAN_GROUP,
                    type => type != (int)pscmgp_globalPresetsChannelType_t.DSDBM_GLOBAL_PRESET_CHANNEL_TYPE_ANALOG_CHANNEL
                          && type != (int)pscmgp_globalPresetsChannelType_t.DSDBM_GLOBAL_PRESET_CHANNEL_TYPE_DUAL_CHANNEL,
                    (p, r) =>
                    {
                        // Record r belongs to the virtual channels item; its network ID field
                        // names the profile.
                        var profiles = p.Items[(int)dsdbm_items_main.DSDBM_VIRTUAL_CHANNELS];
                        var entryIsDisabled = profiles.Fields["HiddenChannel"].get_ValueLong(r) == 1;
                        if (entryIsDisabled)
                        {
                            return false;
                        }

                        var networkId = profiles.Fields["ChannelNetworkIdUI"].get_ValueLong(r);
                        var profileType = GetProfileTypeByProfileId(p, networkId);

                        return profileType == cpapcv_networkModulationType_t.DSDBM_ANALOG_NETWORK
                            || profileType == cpapcv_networkModulationType_t.DSDBM_DUALMODE_NETWORK;
                    }
                );
        }

        /// <summary>
        /// The P25 counterpart, built over the P25 temp item and its entry-type field. The channel
        /// filter accepts P25 conventional and dual-mode profiles and rejects analog ones. For any
        /// other type value, it accepts only a profile type of -1.
        /// </summary>
        public ZoneGroupOrChannelForeignKeyRelationship GetP25ZoneChannelGroupRelationship()
        {
            return new ZoneGroupOrChannelForeignKeyRelationship(
                    (int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_TEMP_2_POINTERS,
                    "DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID",
                    "DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE",
                    type => type != (int)dsdbm_p25AddressBookEntry_t.DSDBM_P25_PROPERTIES_ENTRY_TYPE_GROUP_SCAN,
                    type => type != (int)dsdbm_p25AddressBookEntry_t.DSDBM_P25_PROPERTIES_ENTRY_TYPE_ANALOG,
                    (p, r) =>
                    {
                        var networkDefs = p.Items[(int)dsdbm_items_main.DSDBM_VIRTUAL_CHANNELS];
                        var networkId = networkDefs.Fields["ChannelNetworkIdUI"].get_ValueLong(r);
                        var profileType = GetProfileTypeByProfileId(p, networkId);

                        switch (profileType)
                        {
                            case cpapcv_networkModulationType_t.DSDBM_APCO_P25_CONV_NETWORK:
                            case cpapcv_networkModulationType_t.DSDBM_DUALMODE_NETWORK:
                                return true;
                            case cpapcv_networkModulationType_t.DSDBM_ANALOG_NETWORK:
                                return false;
                        }

                        // Reached only for types other than the three handled above.
                        return profileType == (cpapcv_networkModulationType_t)(-1);
                    }
                );
        }

        /// <summary>
        /// Resets the analog channel/group after the zone changes. Zone 0 gives channel/group 0;
        /// any other zone gives the first channel/group offered for this row. First() throws if the
        /// zone offers none.
        /// </summary>
        public void OnAnalogZoneValidated(Iprovider provider, int recordNumber)
        {
            var presetsItem = provider.Items[(int)dsdbm_items_main.DSDBM_GLOBAL_PRESETS_TEMP_POINTERS];
            int zoneId = presetsItem.Fields["DSDBM_GLOBAL_PRESET_ZONE"].get_ValueLong(recordNumber);
            var channelGroupNumber = 0;
            if (zoneId != 0)
            {
                channelGroupNumber = this.GetAnalogZoneChannelGroupRelationship().GetChannelOrGroupRelationship(provider, recordNumber)
                                         .GetItems(provider).First().Key;
            }

            presetsItem.Fields["DSDBM_GLOBAL_PRESET_CHAN_GROUP"].set_ValueLong(recordNumber, channelGroupNumber);
        }

        /// <summary>
        /// The P25 counterpart of OnAnalogZoneValidated, resetting the channel/group after the zone
        /// changes.
        /// </summary>
        public void OnP25ZoneValidated(Iprovider provider, int recordNumber)
        {
            var addressBookP25Entries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_TEMP_2_POINTERS];
            var zoneId = addressBookP25Entries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID"].get_ValueLong(recordNumber);

            int channelGroupNumber = 0;
            if (zoneId != 0)
            {
                channelGroupNumber = this.GetP25ZoneChannelGroupRelationship().GetChannelOrGroupRelationship(provider, recordNumber)
                            .GetItems(provider).First().Key;
            }

            addressBookP25Entries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_GROUP"].set_ValueLong(recordNumber, channelGroupNumber);
        }

        /// <summary>
        /// Keeps the talkgroup selection valid after the talkgroup set changes.
        /// </summary>
        public void OnTalkgroupListValidated(Iprovider provider, int recordNumber)
        {
            OnDropDownListValidated(provider, recordNumber, "DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID", "DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP", new TalkgroupForeignKeyRelationship());
        }

        public void OnCallListValidated(Iprovider provider, int recordNumber)
        {
            OnDropDownListValidated(provider, recordNumber, "DSDBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID", "DSDBM_ADDRESS_BOOK_P25_AND_CONV_UNIT_ID", new CallListForeignKeyRelationship());
        }

        public void OnPhoneCallListValidated(Iprovider provider, int recordNumber)
        {
            OnDropDownListValidated(provider, recordNumber, "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID", "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_ID", new PhoneCallForeignKeyRelationship());
        }

        /// <summary>
        /// Keeps a member selection valid after its list changes. The current member is kept if the
        /// newly selected list still contains it; otherwise it is replaced by the list's first
        /// member. Example: unit 9 is kept if the new list holds 9, else it becomes the first key
        /// such as 1. First() throws when the list is empty.
        /// </summary>
        public void OnDropDownListValidated(Iprovider provider, int recordNumber, String set, String field, ParentChildForeignKeyRelationship relationship)
        {
            var addressBookP25Entries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_TEMP_2_POINTERS];
            var unitIdField = addressBookP25Entries.Fields[field];

            var unitRelation = relationship.GetChildRelationship(provider, (int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_TEMP_2_POINTERS, set, recordNumber);
            IEnumerable<KeyValuePair<int, String>> unitItems = unitRelation.GetItems(provider);
            var selectedUnitId = unitIdField.get_ValueLong(recordNumber);
            var newSelectedUnitId = selectedUnitId;

            // Matching is done on the member key, not on its display text.
            if (!unitItems.Any(item => item.Key == selectedUnitId))
            {
                newSelectedUnitId = unitItems.First().Key;
            }

            unitIdField.set_ValueLong(recordNumber, newSelectedUnitId);
        }

        /// <summary>
        /// After a channel is renumbered, its references in analog presets and P25 rows are
        /// updated, in both the raw items and the temp copies. The zone and new number are read
        /// from the channel record; the old number comes from the caller.
        /// </summary>
        public virtual void OnAnalogOrP25ChannelNumberChanged(Iprovider provider, int oldChannelNumber, int recordNumber)
        {
            var cibItem = provider.Items[(int)dsdbm_items_main.DSDBM_CHANNELS];
            int newChannelNumber = cibItem.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(recordNumber);
            int zoneId = cibItem.Fields["ZoneID"].get_ValueLong(recordNumber);

            // Each call is given the zone to match, the channel/group field, and the old and new
            // numbers. Updating both the raw item and its temp copy keeps an open entry in step
            // with the stored data.
            this.ChangeAnalogChannelOrGroupNumberInItem(provider.Items[(int)dsdbm_items_main.DSDBM_GLOBAL_PRESETS_POINTERS], zoneId, oldChannelNumber, newChannelNumber);
            this.ChangeAnalogChannelOrGroupNumberInItem(provider.Items[(int)dsdbm_items_main.DSDBM_GLOBAL_PRESETS_TEMP_POINTERS], zoneId, oldChannelNumber, newChannelNumber);
            this.ChangeP25ChannelOrGroupNumberInItem(provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_P25_CONV_POINTERS], zoneId, oldChannelNumber, newChannelNumber);
            this.ChangeP25ChannelOrGroupNumberInItem(provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_TEMP_2_POINTERS], zoneId, oldChannelNumber, newChannelNumber);
        }

        /// <summary>
        /// The same update as for channels, driven by a renumbered group record.
        /// </summary>
        public virtual void OnAnalogOrP25GroupNumberChanged(Iprovider provider, int oldGroupNumber, int recordNumber)
        {
            var groupsItem = provider.Items[(int)dsdbm_items_main.DSDBM_GROUPS];
            int newGroupNumber = groupsItem.Fields["DSDBM_GROUP_GROUP_NUMBER_UI"].get_ValueLong(recordNumber);
            int zoneId = groupsItem.Fields["ZoneID"].get_ValueLong(recordNumber);

            this.ChangeAnalogChannelOrGroupNumberInItem(provider.Items[(int)dsdbm_items_main.DSDBM_GLOBAL_PRESETS_POINTERS], zoneId, oldGroupNumber, newGroupNumber);
            this.ChangeAnalogChannelOrGroupNumberInItem(provider.Items[(int)dsdbm_items_main.DSDBM_GLOBAL_PRESETS_TEMP_POINTERS], zoneId, oldGroupNumber, newGroupNumber);
            this.ChangeP25ChannelOrGroupNumberInItem(provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_P25_CONV_POINTERS], zoneId, oldGroupNumber, newGroupNumber);
            this.ChangeP25ChannelOrGroupNumberInItem(provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_TEMP_2_POINTERS], zoneId, oldGroupNumber, newGroupNumber);
        }

        /// <summary>
        /// The analog preset item names its zone and channel/group fields differently from the P25
        /// item, so each item has its own helper.
        /// </summary>
        private void ChangeAnalogChannelOrGroupNumberInItem(IdbItem item, int zoneId, int oldNumber, int newNumber)
        {
            item.ChangeFieldValues("DSDBM_GLOBAL_PRESET_ZONE", zoneId, "DSDBM_GLOBAL_PRESET_CHAN_GROUP", oldNumber, newNumber);
        }

        private void ChangeP25ChannelOrGroupNumberInItem(IdbItem item, int zoneId, int oldNumber, int newNumber)
        {
            item.ChangeFieldValues("DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID", zoneId, "DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_GROUP", oldNumber, newNumber);
        }

        /// <summary>
        /// After a P25 row's type changes, sets its zone. Group scan and analog types get the first
        /// zone available; other types get zone 0. The channel/group is then recomputed from that
        /// zone.
        /// </summary>
        public virtual void OnP25ChannelTypeValidated(Iprovider provider, int recordNumber)
        {
            var addressBookP25Entries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_TEMP_2_POINTERS];
            var type = addressBookP25Entries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE"].get_ValueLong(recordNumber);

            // These are the same two types whose zone fields GetP25EntryEnabledStateByUiid
            // enables.
            if (type == (int)dsdbm_p25AddressBookEntry_t.DSDBM_P25_PROPERTIES_ENTRY_TYPE_GROUP_SCAN
                || type == (int)dsdbm_p25AddressBookEntry_t.DSDBM_P25_PROPERTIES_ENTRY_TYPE_ANALOG)
            {
                var zoneRelation = this.GetP25ZoneChannelGroupRelationship().GetZoneRelationship(provider, recordNumber);
                int defaultZoneId = zoneRelation.GetItems(provider).First().Key;
                addressBookP25Entries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID"].set_ValueLong(recordNumber, defaultZoneId);
            }
            else
            {
                addressBookP25Entries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID"].set_ValueLong(recordNumber, 0);
            }

            // Called in both branches, so the channel/group always matches the zone just set: 0
            // for zone 0.
            this.OnP25ZoneValidated(provider, recordNumber);
        }

        /// <summary>
        /// Sets a default zone and channel only when an analog preset moves into the analog or dual
        /// channel type from some other type. Moving between analog and dual keeps the current
        /// zone, and moving to any other type changes nothing here.
        /// </summary>
        public virtual void OnAnalogChannelTypeValidated(Iprovider provider, int recordNumber, pscmgp_globalPresetsChannelType_t oldType)
        {
            var analogPresets = provider.Items[(int)dsdbm_items_main.DSDBM_GLOBAL_PRESETS_TEMP_POINTERS];
            var newType = (pscmgp_globalPresetsChannelType_t)analogPresets.Fields["DSDBM_GLOBAL_PRESET_CHANNEL_TYPE"].get_ValueLong(recordNumber);

            if (newType == pscmgp_globalPresetsChannelType_t.DSDBM_GLOBAL_PRESET_CHANNEL_TYPE_ANALOG_CHANNEL 
                || newType == pscmgp_globalPresetsChannelType_t.DSDBM_GLOBAL_PRESET_CHANNEL_TYPE_DUAL_CHANNEL)
            {
                // Analog and dual channels share the same zone choices, so switching between them
                // needs no reset.
                if (oldType == pscmgp_globalPresetsChannelType_t.DSDBM_GLOBAL_PRESET_CHANNEL_TYPE_ANALOG_CHANNEL 
                    || oldType == pscmgp_globalPresetsChannelType_t.DSDBM_GLOBAL_PRESET_CHANNEL_TYPE_DUAL_CHANNEL)
                {
                    return;
                }

                var zoneRelation = this.GetAnalogZoneChannelGroupRelationship().GetZoneRelationship(provider, recordNumber);
                int defaultZoneId = zoneRelation.GetItems(provider).First().Key;
                analogPresets.Fields["DSDBM_GLOBAL_PRESET_ZONE"].set_ValueLong(recordNumber, defaultZoneId);
                this.OnAnalogZoneValidated(provider, recordNumber);
            }
        }

        /// <summary>
        /// Checked before an analog preset type change is accepted. Moving to analog or dual from
        /// another type needs at least one zone available for that type; otherwise the user is
        /// warned and the change is refused. Every other change is allowed.
        /// </summary>
        public virtual bool ValidateChangeAnalogEntryType(ITransMessage messenger, Iprovider provider, pscmgp_globalPresetsChannelType_t newType, int recordNumber)
        {
            if (newType == pscmgp_globalPresetsChannelType_t.DSDBM_GLOBAL_PRESET_CHANNEL_TYPE_ANALOG_CHANNEL 
                || newType == pscmgp_globalPresetsChannelType_t.DSDBM_GLOBAL_PRESET_CHANNEL_TYPE_DUAL_CHANNEL)
            {
                var presetsItem = provider.Items[(int)dsdbm_items_main.DSDBM_GLOBAL_PRESETS_TEMP_POINTERS];
                var oldType = (pscmgp_globalPresetsChannelType_t)presetsItem.Fields["DSDBM_GLOBAL_PRESET_CHANNEL_TYPE"].get_ValueLong(recordNumber);
                if (oldType == pscmgp_globalPresetsChannelType_t.DSDBM_GLOBAL_PRESET_CHANNEL_TYPE_ANALOG_CHANNEL 
                    || oldType == pscmgp_globalPresetsChannelType_t.DSDBM_GLOBAL_PRESET_CHANNEL_TYPE_DUAL_CHANNEL)
                {
                    return true;
                }

                // Zones are requested for the proposed type rather than for the row's stored type,
                // because the row has not been changed yet.
                var zoneRelation = this.GetAnalogZoneChannelGroupRelationship().GetZoneRelationship((int)newType);
                if (!zoneRelation.GetItems(provider).Any())
                {
                    messenger.MsgBox(
                        Resources.ThereAreNoVisibleAnalogOrDualChannelsDefinedCreateOneBeforeSelectingChannelInAddressBook, 
                        MsgBoxStyle.Exclamation);
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Refuses a change to the group scan or analog P25 type when no zone is available for it.
        /// Every other type is accepted.
        /// </summary>
        public virtual bool ValidateChangeP25EntryType(ITransMessage messenger, Iprovider provider, dsdbm_p25AddressBookEntry_t newType)
        {
            if (newType == dsdbm_p25AddressBookEntry_t.DSDBM_P25_PROPERTIES_ENTRY_TYPE_GROUP_SCAN
                || newType == dsdbm_p25AddressBookEntry_t.DSDBM_P25_PROPERTIES_ENTRY_TYPE_ANALOG)
            {
                var zoneRelation = this.GetP25ZoneChannelGroupRelationship().GetZoneRelationship((int)newType);
                if (!zoneRelation.GetItems(provider).Any())
                {
                    // The message depends on which type was requested: a missing scan group for
                    // group scan, a missing P25 or dual channel for analog.
                    string message = (newType == dsdbm_p25AddressBookEntry_t.DSDBM_P25_PROPERTIES_ENTRY_TYPE_GROUP_SCAN) ? 
                        Resources.ThereAreNoScanGroupsDefinedCreateAScanGroupOnTheScanGroupsFormBeforeSelectingADedicatedGroupInTheAdd :
                        Resources.ThereAreNoP25OrDualChannelsDefinedCreateOneBeforeSelectingChannelInAddressBook;
                    messenger.MsgBox(message, MsgBoxStyle.Exclamation);
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// When a call ID changes, P25 rows in the current call list set that hold oldId get the
        /// new ID, in both the raw and temp items.
        /// </summary>
        public virtual void OnCallIdChanged(Iprovider provider, int oldId, int recordNumber)
        {
            // The current call list set record is stored on the current-entry item at record 1;
            // the set ID is then read from that set record.
            var currentCallListSetRecord = provider.Items[(int)dsdbm_items_main.DSDBM_CURRENT_ADDRESS_BOOK_ENTRY_NR].Fields["DSDBM_CURRENT_CALLLIST_SET_RECORD"].get_ValueLong(1);
            var callListSetId = provider.Items[(int)dsdbm_items_main.DSDBM_CALLLIST_SET1_DEFS].Fields["DSDBM_CALLLIST_SET_ID"].get_ValueLong(currentCallListSetRecord);
            var newUnitId = provider.Items[(int)dsdbm_items_main.DSDBM_VIRTUAL_CALLLIST_TEMP_]
                .Fields["DSDBM_VIRTUAL_CALL_ID"].get_ValueLong(recordNumber);
            UpdateIdsInP25Items(provider, "DSDBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID", callListSetId,
                "DSDBM_ADDRESS_BOOK_P25_AND_CONV_UNIT_ID", oldId, newUnitId);
        }

        /// <summary>
        /// The talkgroup set ID and the new ID both come from the changed virtual talkgroup member
        /// record.
        /// </summary>
        public virtual void OnTalkgroupIdChanged(Iprovider provider, int oldId, int recordNumber)
        {
            var newTalkgroupSetId = provider.Items[(int)dsdbm_items_main.DSDBM_VIRTUAL_TALKGROUP_MEMBERS_DEFS]
                .Fields["DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID"].get_ValueLong(recordNumber);

            var newTalkgroupId = provider.Items[(int)dsdbm_items_main.DSDBM_VIRTUAL_TALKGROUP_MEMBERS_DEFS]
                .Fields["DSDBM_VIRTUAL_TALKGROUP_ID"].get_ValueLong(recordNumber);

            this.UpdateIdsInP25Items(provider, "DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID", newTalkgroupSetId,
                "DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP", oldId, newTalkgroupId);
        }

        /// <summary>
        /// Same pattern for phone calls. The current phone call list set record is read from the
        /// current-entry item, and the new ID from the virtual phone call record.
        /// </summary>
        public virtual void OnPhoneCallIdChanged(Iprovider provider, int oldId, int recordNumber)
        {
            var currentPhoneCallListSetRecord = provider.Items[(int)dsdbm_items_main.DSDBM_CURRENT_ADDRESS_BOOK_ENTRY_NR]
                .Fields["DSDBM_APCO_CURRENT_PHONE_CALLLIST_SET_ID"].get_ValueLong(1);

            var phoneCallListSetId = provider.Items[(int)dsdbm_items_main.DSDBM_APCO_PHONE_CALL_CALL_SET_DEFS]
                .Fields["DSDBM_APCO_PHONE_CALLLIST_SET_ID"].get_ValueLong(currentPhoneCallListSetRecord);

            var newPhoneCallId = provider.Items[(int)dsdbm_items_main.DSDBM_PHONE_CALL_ID_VIRTUAL_POINTERS]
                .Fields["DSDBM_APCO_VIRTUAL_PHONE_CALL_ID"].get_ValueLong(recordNumber);

            this.UpdateIdsInP25Items(provider, 
                "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID", phoneCallListSetId, 
                "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_ID", oldId, newPhoneCallId);
        }

        /// <summary>
        /// Applies the same ID replacement to the raw P25 item and its temp copy, restricted to
        /// rows whose list field equals listId, so that a member ID repeated in another list is
        /// left alone.
        /// </summary>
        private void UpdateIdsInP25Items(Iprovider provider, string listIdFieldId, int listId, string idFieldId, int oldId, int newId)
        {
            provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_P25_CONV_POINTERS]
                .ChangeFieldValues(listIdFieldId, listId, idFieldId, oldId, newId);

            provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_TEMP_2_POINTERS]
                .ChangeFieldValues(listIdFieldId, listId, idFieldId, oldId, newId);
        }

        #endregion

        #region MapP25ChannelOrGroupToAndFromUi

        /// <summary>
        /// Turns the stored 0-based channel reference of each P25 row into zone and number values
        /// for the form. Analog rows read a CIB record; group scan rows read a group record. All
        /// other types get zone 0 and number 0.
        /// </summary>
        internal virtual void MapP25ChannelOrGroupToUi(Iprovider provider)
        {
            var addressBookP25Entries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_P25_CONV_POINTERS];
            var cib = provider.Items[(int)dsdbm_items_main.DSDBM_CIB];
            var gang = provider.Items[(int)dsdbm_items_main.DSDBM_GANG];

            foreach (int recordNumber in addressBookP25Entries.RecordNumbers)
            {
                // Stored references are 0-based and records are 1-based. Example: reference 4
                // reads CIB record 5.
                var channelRecord = addressBookP25Entries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_REF"].get_ValueLong(recordNumber) + 1;
                int zoneId, channelGroupNumber;
                switch ((dsdbm_p25AddressBookEntry_t)addressBookP25Entries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE"].get_ValueLong(recordNumber))
                {
                    case dsdbm_p25AddressBookEntry_t.DSDBM_P25_PROPERTIES_ENTRY_TYPE_ANALOG:
                        zoneId = cib.Fields["DSDBM_CIB_ZONE_ID"].get_ValueLong(channelRecord);
                        channelGroupNumber = cib.Fields["DSDBM_CIB_CHANNEL_NUMBER"].get_ValueLong(channelRecord);
                        break;

                    case dsdbm_p25AddressBookEntry_t.DSDBM_P25_PROPERTIES_ENTRY_TYPE_GROUP_SCAN:
                        zoneId = gang.Fields["ZoneID"].get_ValueLong(channelRecord);
                        channelGroupNumber = gang.Fields["DSDBM_GROUP_GROUP_NUMBER"].get_ValueLong(channelRecord);
                        break;

                    // Rows that use no channel are cleared so they show no zone.
                    default:
                        zoneId = 0;
                        channelGroupNumber = 0;
                        break;
                }

                addressBookP25Entries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID"].set_ValueLong(recordNumber, zoneId);
                addressBookP25Entries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_GROUP"].set_ValueLong(recordNumber, channelGroupNumber);
            }
        }

        /// <summary>
        /// The reverse of MapP25ChannelOrGroupToUi. It finds the record matching each P25 row's
        /// zone and number and stores that record's 0-based number as the row's channel reference.
        /// Analog rows use the getCibRecord delegate; group scan rows search the groups item.
        /// </summary>
        internal virtual void MapP25ChannelOrGroupFromUi(Iprovider provider, Func<Iprovider, int, int, int> getCibRecord)
        {
            var addressBookP25Entries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_P25_CONV_POINTERS];
            var groups = provider.Items[(int)dsdbm_items_main.DSDBM_GROUPS];

            foreach (int recordNumber in addressBookP25Entries.RecordNumbers)
            {
                int channelReference = 0;
                int zoneId = addressBookP25Entries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID"].get_ValueLong(recordNumber);
                int channelGroupNumber = addressBookP25Entries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_GROUP"].get_ValueLong(recordNumber);
                switch ((dsdbm_p25AddressBookEntry_t)addressBookP25Entries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE"].get_ValueLong(recordNumber))
                {
                    case dsdbm_p25AddressBookEntry_t.DSDBM_P25_PROPERTIES_ENTRY_TYPE_ANALOG:
                        channelReference = getCibRecord(provider, zoneId, channelGroupNumber);
                        break;

                    case dsdbm_p25AddressBookEntry_t.DSDBM_P25_PROPERTIES_ENTRY_TYPE_GROUP_SCAN:
                        // First() throws if no group has this zone and group number, so every
                        // group scan row must point at an existing group.
                        channelReference = groups.RecordNumbers.Where(groupRecord => groups.Fields["ZoneID"].get_ValueLong(groupRecord) == zoneId
                                                && groups.Fields["DSDBM_GROUP_GROUP_NUMBER"].get_ValueLong(groupRecord) == channelGroupNumber)
                                            .First();
                        break;
                }

                // A result of 0 means no record was found or the type uses no channel, and the
                // stored reference is then left unchanged.
                if (channelReference > 0)
                {
                    addressBookP25Entries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_REF"].set_ValueLong(recordNumber, channelReference - 1); //ref pointer: 0 based index
                }
            }
        }

        #endregion

        #region ReplaceWithNewMember

        /// <summary>
        /// Called when a talkgroup member is being replaced. P25 rows that are not talkgroup rows
        /// but still hold this member in this set are given another member.
        /// </summary>
        public virtual void UpdateAddressBookDisabledTalkgroupIdFields(Iprovider provider, int talkgroupId, int talkgroupSetId, int talkgroupRecord)
        {
            UpdateAddressBookDisabledMemberIdFields(provider,
                "DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID", "DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP", 
                dsdbm_p25AddressBookEntry_t.DSDBM_P25_PROPERTIES_ENTRY_TYPE_TALKGROUP,
                dsdbm_items_main.DSDBM_VIRTUAL_TALKGROUP_MEMBERS_DEFS,
                "DSDBM_VIRTUAL_TALKGROUP_ID", talkgroupId, talkgroupSetId, talkgroupRecord);
        }

        /// <summary>
        /// Called when a talkgroup set ID changes. Non-talkgroup P25 rows still holding the old set
        /// are moved to the new set and its first member.
        /// </summary>
        public virtual void UpdateAddressBookDisabledTalkgroupSetIdFields(Iprovider provider, int talkgroupSetId, int updatedTalkgroupSetId)
        {
            UpdateAddressBookDisabledListIdFields(provider,
                "DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID", "DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP",
                dsdbm_p25AddressBookEntry_t.DSDBM_P25_PROPERTIES_ENTRY_TYPE_TALKGROUP,
                dsdbm_items_main.DSDBM_TALKGROUP,
                "DSDBM_TALKGROUP_MEMBER_SET_ID", "DSDBM_TALKGROUP_ID", talkgroupSetId, updatedTalkgroupSetId);
        }

        public virtual void UpdateAddressBookDisabledCallIdFields(Iprovider provider, int callId, int callListSetId, int callIdRecord)
        {
            UpdateAddressBookDisabledMemberIdFields(provider,
                "DSDBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID", "DSDBM_ADDRESS_BOOK_P25_AND_CONV_UNIT_ID",
                dsdbm_p25AddressBookEntry_t.DSDBM_P25_PROPERTIES_ENTRY_TYPE_INDIVIDUAL,
                dsdbm_items_main.DSDBM_VIRTUAL_CALLLIST_TEMP_,
                "DSDBM_VIRTUAL_CALL_ID", callId, callListSetId, callIdRecord);
        }

        public virtual void UpdateAddressBookDisabledCallListSetIdFields(Iprovider provider, int callListSetId, int updatedCallListSetId)
        {
            UpdateAddressBookDisabledListIdFields(provider,
                "DSDBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID", "DSDBM_ADDRESS_BOOK_P25_AND_CONV_UNIT_ID",
                dsdbm_p25AddressBookEntry_t.DSDBM_P25_PROPERTIES_ENTRY_TYPE_INDIVIDUAL,
                dsdbm_items_main.DSDBM_CALL_IDENTIFICATION_SETS,
                "DSDBM_CALLID_MEMBER_SET_ID", "DSDBM_CALL_ID", callListSetId, updatedCallListSetId);
        }

        public virtual void UpdateAddressBookDisabledPhoneCallIdFields(Iprovider provider, int phoneCallId, int phoneCallListId, int phoneCallIdRecord)
        {
            UpdateAddressBookDisabledMemberIdFields(provider,
                "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID", "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_ID",
                dsdbm_p25AddressBookEntry_t.DSDBM_P25_PROPERTIES_ENTRY_TYPE_PHONE,
                dsdbm_items_main.DSDBM_PHONE_CALL_ID_VIRTUAL_POINTERS,
                "DSDBM_APCO_VIRTUAL_PHONE_CALL_ID", phoneCallId, phoneCallListId, phoneCallIdRecord);
        }

        public virtual void UpdateAddressBookDisabledPhoneCallListIdFields(Iprovider provider, int phoneCallListId, int updatedPhoneCallListId)
        {
            UpdateAddressBookDisabledListIdFields(provider,
                "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID", "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_ID",
                dsdbm_p25AddressBookEntry_t.DSDBM_P25_PROPERTIES_ENTRY_TYPE_PHONE,
                dsdbm_items_main.DSDBM_APCO_PHONE_CALL_STRING_MEMBER_DEFS,
                "DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID", "DSDBM_APCO_PHONE_CALL_STRING_ID", phoneCallListId, updatedPhoneCallListId);
        }

        /// <summary>
        /// Handles disabled fields that still hold a member about to go away. It looks at P25 rows
        /// whose type differs from entryType, so the field is disabled for them, and that still
        /// hold memberId in list listId. Those rows get the member value of the first other record
        /// in targetItem, or 1 when that item has no other record. The current entry's temp copy is
        /// then reloaded. Rows of entryType itself are not changed here.
        /// </summary>
        internal virtual void UpdateAddressBookDisabledMemberIdFields(
                Iprovider provider, 
                string listUiid,            string memberUiid,
                dsdbm_p25AddressBookEntry_t entryType,
                dsdbm_items_main targetItem,  string targetMemberUiid,
                int memberId, int listId, int memberIdRecord)
        {
            if (!provider.Items.Exists((int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_P25_CONV_POINTERS))
            {
                return;
            }

            var addressBookP25Entries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_P25_CONV_POINTERS];

            // The filters are lazy, so this query is evaluated once by Any() and again by the loop
            // below.
            var matchingEntries = addressBookP25Entries.RecordNumbers.Where(record => addressBookP25Entries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE"].get_ValueLong(record) != (int)entryType)
                .Where(record => addressBookP25Entries.Fields[memberUiid].get_ValueLong(record) == memberId)
                .Where(record => addressBookP25Entries.Fields[listUiid].get_ValueLong(record) == listId);

            if (!matchingEntries.Any())
            {
                return;
            }

            var targetListEntries = provider.Items[(int)targetItem];
            var members = targetListEntries.RecordNumbers
                .Where(record => record != memberIdRecord).Select(record => targetListEntries.Fields[targetMemberUiid].get_ValueLong(record));

            // Fallback used when the target item has no record other than the one being replaced.
            int defaultTalkgroupId = 1;
            if (members.Any())
            {
                defaultTalkgroupId = members.First();
            }

            foreach (int record in matchingEntries)
            {
                addressBookP25Entries.Fields[memberUiid].set_ValueLong(record, defaultTalkgroupId);
            }

            // Reloads the temp copy so that a currently open entry shows the replaced values.
            this.CopyCurrentAddressBookEntryRawToVirtual(provider, dsdbm_items_main.DSDBM_ADDRESS_BOOK_P25_CONV_POINTERS, dsdbm_items_main.DSDBM_ADDRESS_BOOK_TEMP_2_POINTERS, "DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_ID");
        }

        /// <summary>
        /// Moves disabled list fields to a new list. P25 rows whose type differs from entryType and
        /// that hold listId get updatedListId and that list's first member. First() throws if
        /// updatedListId has no members in targetItem.
        /// </summary>
        internal virtual void UpdateAddressBookDisabledListIdFields(
            Iprovider provider, 
            string listUiid,            string memberUiid,
            dsdbm_p25AddressBookEntry_t entryType,
            dsdbm_items_main targetItem,  string targetListUiid,           string targetMemberUiid,
            int listId, int updatedListId)
        {
            if (!provider.Items.Exists((int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_P25_CONV_POINTERS))
            {
                return;
            }

            var addressBookP25Entries = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_P25_CONV_POINTERS];

            var matchingEntries = addressBookP25Entries.RecordNumbers.Where(record => addressBookP25Entries.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE"].get_ValueLong(record) != (int)entryType)
                .Where(record => addressBookP25Entries.Fields[listUiid].get_ValueLong(record) == listId);

            if (!matchingEntries.Any())
            {
                return;
            }

            var targetListEntries = provider.Items[(int)targetItem];
            // The member is taken before the loop, so every affected row gets the same one.
            int defaultTalkgroupId = targetListEntries.RecordNumbers
                .Where(record => targetListEntries.Fields[targetListUiid].get_ValueLong(record) == updatedListId)
                .Select(record => targetListEntries.Fields[targetMemberUiid].get_ValueLong(record))
                .First();

            foreach (int record in matchingEntries)
            {
                addressBookP25Entries.Fields[memberUiid].set_ValueLong(record, defaultTalkgroupId);
                addressBookP25Entries.Fields[listUiid].set_ValueLong(record, updatedListId);
            }

            this.CopyCurrentAddressBookEntryRawToVirtual(provider, dsdbm_items_main.DSDBM_ADDRESS_BOOK_P25_CONV_POINTERS, dsdbm_items_main.DSDBM_ADDRESS_BOOK_TEMP_2_POINTERS, "DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_ID");
        }

        #endregion

        #region Profiles

        /// <summary>
        /// Refuses a profile type change while any channel of that profile is still referenced by
        /// an analog preset or P25 row. A channel counts as referenced when its zone and channel
        /// number match the row.
        /// </summary>
        public virtual bool ValidateChangeProfileType(ITransMessage messenger, Iprovider provider, int recordNumber)
        {
            var networkDefs = provider.Items[(int)dsdbm_items_main.DSDBM_NETWORK_DEFS];
            var channels = provider.Items[(int)dsdbm_items_main.DSDBM_VIRTUAL_CHANNELS];
            var profileId = networkDefs.Fields["NetworkIDTracker"].get_ValueLong(recordNumber);

            // Channels are matched to the profile through their network ID field; each one's zone
            // and channel number then decide whether it is in use.
            var conflicts = from channelRecord in channels.RecordNumbers
                            where channels.Fields["ChannelNetworkIdUI"].get_ValueLong(channelRecord) == profileId
                            let detail = new { channelRecord = channelRecord,
                                               zoneId = channels.Fields["ZoneID"].get_ValueLong(channelRecord) }
                            let conflictDetail = new { detail, channelNumber = channels.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(detail.channelRecord) }
                            where this.IsChannelUsedByAnyAddressBookEntry(provider, conflictDetail.detail.zoneId, conflictDetail.channelNumber)
                            select conflictDetail.detail.channelRecord;

            if (conflicts.Any())
            {
                messenger.MsgBox(
                    Resources.ThereAreChannelsInThisProfileUsedByAnAddressBookEntryRemoveReferencesBeforeChangingProfileType,
                    MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Refuses to move a channel to another profile while an analog preset or P25 row still
        /// references its zone and channel number.
        /// </summary>
        public virtual bool ValidateChangeChannelProfileId(ITransMessage messenger, Iprovider provider, int recordNumber)
        {
            var cib = provider.Items[(int)dsdbm_items_main.DSDBM_CHANNELS];
            int channelNumber = cib.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(recordNumber);
            int zoneId = cib.Fields["ZoneID"].get_ValueLong(recordNumber);

            if (this.IsChannelUsedByAnyAddressBookEntry(provider, zoneId, channelNumber))
            {
                messenger.MsgBox(
                    Resources.ThisChannelIsBeingUsedByAnAddressBookEntryYouMustRemoveReferencesToThisBeforeChangingProfile,
                    MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Analog presets are checked first, and the P25 check runs only if no preset matched.
        /// </summary>
        public virtual bool IsChannelUsedByAnyAddressBookEntry(Iprovider provider, int zoneId, int channelNumber)
        {         
            return this.IsChannelUsedByAnalogAddressBookEntry(provider, zoneId, channelNumber)
                || this.IsChannelOrGroupUsedByP25AddressBookEntry(provider, zoneId, channelNumber);
        }

        public virtual bool IsChannelUsedByAnalogAddressBookEntry(Iprovider provider, int zoneId, int channelNumber)
        {
            return this.IsChannelOrGroupUsedByEntry(provider, zoneId, channelNumber,
                dsdbm_items_main.DSDBM_GLOBAL_PRESETS_POINTERS,
                "DSDBM_GLOBAL_PRESET_ZONE", "DSDBM_GLOBAL_PRESET_CHAN_GROUP");
        }

        public virtual bool IsChannelOrGroupUsedByP25AddressBookEntry(Iprovider provider, int zoneId, int channelGroupNumber)
        {
            return this.IsChannelOrGroupUsedByEntry(provider, zoneId, channelGroupNumber,
                dsdbm_items_main.DSDBM_ADDRESS_BOOK_P25_CONV_POINTERS,
                "DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID", "DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_GROUP");
        }

        /// <summary>
        /// True if any row of the given item has both the zone and the channel/group number. An
        /// item missing from this provider counts as not in use.
        /// </summary>
        private bool IsChannelOrGroupUsedByEntry(Iprovider provider, int zoneId, int channelGroupNumber, 
            dsdbm_items_main itemNumber, string zoneIdField, string channelGroupNumberField)
        {
            if (!provider.Items.Exists((int)itemNumber))
            {
                return false;
            }

            var itemAddressBook = provider.Items[(int)itemNumber];

            var addressBookEntriesReferencingChannel = itemAddressBook.RecordNumbers
                .Where(addressBookEntryNumber =>
                    itemAddressBook.Fields[channelGroupNumberField].get_ValueLong(addressBookEntryNumber) == channelGroupNumber &&
                    itemAddressBook.Fields[zoneIdField].get_ValueLong(addressBookEntryNumber) == zoneId);

            return addressBookEntriesReferencingChannel.Any();
        }

        /// <summary>
        /// True if any P25 row refers to the zone, whatever its channel/group.
        /// </summary>
        public virtual bool IsZoneUsedByP25ConvAddressBookEntry(Iprovider provider, int zoneId)
        {
            return this.IsZoneUsedByEntry(provider, zoneId,
                dsdbm_items_main.DSDBM_ADDRESS_BOOK_P25_CONV_POINTERS,
                "DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID");
        }

        public virtual bool IsZoneUsedByAnalogAddressBookEntry(Iprovider provider, int zoneId)
        {
            return this.IsZoneUsedByEntry(provider, zoneId,
                dsdbm_items_main.DSDBM_GLOBAL_PRESETS_POINTERS,
                "DSDBM_GLOBAL_PRESET_ZONE");
        }

        /// <summary>
        /// Same missing-item rule as IsChannelOrGroupUsedByEntry, matching on the zone alone.
        /// </summary>
        private bool IsZoneUsedByEntry(Iprovider provider, int zoneId,
            dsdbm_items_main itemNumber, string zoneIdField)
        {
            if (!provider.Items.Exists((int)itemNumber))
            {
                return false;
            }

            var itemAddressBook = provider.Items[(int)itemNumber];

            var addressBookEntriesReferencingZone = itemAddressBook.RecordNumbers
                .Where(addressBookEntryNumber =>
                    itemAddressBook.Fields[zoneIdField].get_ValueLong(addressBookEntryNumber) == zoneId);

            return addressBookEntriesReferencingZone.Any();
        }
        #endregion
    }
}
