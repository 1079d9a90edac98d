/*
 * Keeps zone and workgroup subscriptions in two tables. The raw table holds every network's rows,
 * tagged by network id, with zero-based zone, workgroup and assignment references. The virtual
 * table holds one network's rows, with zone, workgroup and scan group stored as names.
 * PostReadProcessing turns raw references into names, moves each network's first two rows (startup
 * and home) into the radio unit record, and loads a network into the virtual table.
 * CopyVirtualToRaw and PreWriteProcessing go the other way: they write virtual rows back,
 * re-insert the startup and home rows and resolve names into references. The other members
 * validate edits, fill combo lists, queue dependent deletions on a DependencyCleanup and adjust
 * older data, all through provider items and the helpers on TierSupport.gobjLocalTier.
 */
#region

using System;
using System.Collections.Generic;
using System.Linq;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using Garteno.DataSchema.Torso;
using Types;
using XpaCore;

#endregion

namespace Tiers.TxDmr
{
    using Properties = TerminalSupportSoftwareResources.Properties;

    /// <summary>
    /// Holds no instance state of its own: every member reads and writes provider items, and most
    /// reach the zone, workgroup, scan label and network helpers through TierSupport.gobjLocalTier.
    /// </summary>
    internal class DmrWorkgroupsSubscriptions
    {
        /// <summary>
        /// Item number of the virtual table, which holds the subscriptions of one network at a time
        /// with zone, workgroup and scan group as names; CopyRawToVirtual fills it and empties it
        /// first each time it runs.
        /// </summary>
        public Garteno.DataSchema.dsdbm_items_main VirtualItemNumber => Garteno.DataSchema.dsdbm_items_main.DSDBM_GROUP_MEMBERSHIP;
        /// <summary>
        /// Zone name column; the same field name is also written on raw rows by
        /// AddHomeAndStartupRecords and PostReadProcessing, so it serves both tables.
        /// </summary>
        public string ZoneNameField => "DSDBM_GROUP_MEMBERSHIP_ZONE_NAME";
        /// <summary>
        /// Workgroup name column, shared by both tables in the same way as ZoneNameField.
        /// </summary>
        public string WorkgroupNameField => "DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME";


        /// <summary>
        /// Network id column of the raw table; every per-network filter, emptying and grouping of
        /// raw rows in this class uses this field.
        /// </summary>
        public string RawNetworkIdField => "DSDBM_MPT_GROUPS_NETWORK_ID";


        /// <summary>
        /// Network id column of the virtual table, set on every row copied in by CopyRawToVirtual
        /// and on each row filled by PostAddProcessing.
        /// </summary>
        public string NetworkIdField => "DSDBM_GROUP_MEMBERSHIP_NETWORK_ID";

        /// <summary>
        /// Same field as NetworkIdField.
        /// </summary>
        public string IdField => NetworkIdField;

        /// <summary>
        /// Item number of the raw table, which holds the subscriptions of every network, including
        /// each network's startup and home rows between PreWriteProcessing inserting them and
        /// PostReadProcessing removing them.
        /// </summary>
        public Garteno.DataSchema.dsdbm_items_main RawItemNumber => Garteno.DataSchema.dsdbm_items_main.DSDBM_MPT_GROUPS;
    

        /// <summary>
        /// Fills the defaults of the last added subscription record.
        /// </summary>
        /// <param name="provider">The provider.</param>
       public bool PostAddProcessing(Iprovider provider)
       {
            // Fills defaults on the newest virtual row, taken as the one numbered RecordCount, so
            // it must run right after a record is appended. The row gets the current network id,
            // the row-zero zone name, the first workgroup ListValidWorkgroupsForZone returns for
            // that zone, and the first scan group label. Both First calls throw
            // InvalidOperationException when their list is empty, so at least one valid workgroup
            // and one scan group must exist.
            var item95 = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.DSDBM_GROUP_MEMBERSHIP];        // Virtual item
            // Record numbers start at 1, so RecordCount is the number of the last record; with
            // three rows this is 3.
            int record = item95.RecordCount;
            item95.Fields[NetworkIdField].ValueLong[record] = TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkId(provider); 
            item95.Fields[ZoneNameField].ValueString[record]= TierSupport.gobjLocalTier.DmrZones
                  .DimensionNameRowZero( provider);
            // The zone passed here is the same row-zero name just written to the zone field, so
            // the chosen workgroup is one that is valid for that default zone.
            item95.Fields[WorkgroupNameField].ValueString[record] = TierSupport.gobjLocalTier.DmrWorkgroups.ListValidWorkgroupsForZone(provider, WorkgroupNameField, TierSupport.gobjLocalTier.DmrZones
                  .DimensionNameRowZero( provider), record).First();
            // Takes the first label in scan group record order, the same order
            // GetScanGroupComboItems lists them in.
            item95.Fields["DSDBM_GROUP_MEMBERSHIP_GROUP_SCAN_GROUP"].ValueString[record] = GetScanGroupComboItems(provider).First();
             
            return true;
        }

        /// <summary>
        /// Fills the Scan Group ComboBox with its contents
        /// </summary>
        /// <param name="provider"></param>
        /// <param name="comboItems"></param>
        public void GetScanGroupComboItems(Iprovider provider, List<string> comboItems)
        {
            // Clears the caller's list first, so repeated calls replace the entries instead of
            // appending to them.
            comboItems.Clear();
            comboItems.AddRange(GetScanGroupComboItems(provider));
        }

        /// <summary>
        /// Returns a lazy projection: each label is read from the scan group item when the sequence
        /// is enumerated, in record number order.
        /// </summary>
        public IEnumerable<string> GetScanGroupComboItems(Iprovider provider)
        {
            IdbItem scanGroupItem = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.DSDBM_SCAN_GROUP];
            IdbField labelField = scanGroupItem.Fields["DSDBM_SCAN_GROUP_LABEL"];
            return scanGroupItem.RecordNumbers.Select(Record => labelField.ValueString[Record]);
        }

        /// <summary>
        /// Get the first scan group label for a given network ID
        /// </summary>
        /// <param name="provider"></param>
        /// <param name="networkId"></param>
        public string GetFirstScanGroupLabel(Iprovider provider, int networkId)
        {
            // Selects the scan label rows whose network id equals networkId and returns the label
            // of the first in record order; First throws InvalidOperationException when the
            // network has no label rows.
            IdbItem scanGroupLabelsItem = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.DSDBM_MPT_GROUP_SCAN_LABELS];
            IdbField scanGroupLabelsField = scanGroupLabelsItem.Fields["DSDBM_SCAN_GROUP_LABEL"];
            IdbField networkIdField = scanGroupLabelsItem.Fields["DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID"];
            IEnumerable<string> scanNamesForNetwork = scanGroupLabelsItem.RecordNumbers
                .Where(Record => networkIdField.ValueLong[Record] == networkId)
                .Select(Record => scanGroupLabelsField.ValueString[Record]);
            return scanNamesForNetwork.First();
        }

        /// <summary>
        /// Replaces a renamed scan group label in the subscription tables
        /// </summary>
        /// <param name="tier"></param>
        /// <param name="value"></param>
        /// <param name="record"></param>
        public void UpdateScanLabel(Itier tier, string value, int record)
        {
            // The label stored at record in the scan group item is taken as the text to replace,
            // so this relies on that record still holding the old label when called, with value as
            // the new text.
            IdbItem vorkgroupItem = tier.CurrentProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.DSDBM_SCAN_GROUP];
            IdbField scanGroupLabelField = vorkgroupItem.Fields["DSDBM_SCAN_GROUP_LABEL"];
            string uiString = scanGroupLabelField.ValueString[record];

            IdbItem groupMembershipItem = tier.CurrentProvider.Items[(int)VirtualItemNumber];
            // Every occurrence of the old label is replaced in the virtual membership table and
            // then in the DMR groups table, and each table's grid is refreshed by its UIID so open
            // views show the new name.
            groupMembershipItem.Fields["DSDBM_GROUP_MEMBERSHIP_GROUP_SCAN_GROUP"].ReplaceString(uiString, value);
            tier.Messenger.RefreshGridByUIID("DSDBM_GROUP_MEMBERSHIP_GROUP_SCAN_GROUP");

            IdbItem groupSubscriptionsItem = tier.CurrentProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.DSDBM_DMR_GROUPS];
            groupSubscriptionsItem.Fields["DSDBM_DMR_GROUP_SCAN_GROUP_NAME"].ReplaceString(uiString, value);
            tier.Messenger.RefreshGridByUIID("DSDBM_DMR_GROUP_SCAN_GROUP_NAME");
        }

        /// <summary>
        /// Reloads the subscriptions for the newly selected trunked network
        /// </summary>
        /// <param name="tier"></param>
        /// <param name="newTrunkedNetworkId"></param>
        public bool OnChangeTrunkedNetwork(Itier tier, int newTrunkedNetworkId)
        {
            // Rebuilds the virtual table from the raw rows of the new network before the zone grid
            // is refreshed, so the grid shows that network's subscriptions; the result is true in
            // every case.
            CopyRawToVirtual(tier.CurrentProvider, newTrunkedNetworkId);
            tier.Messenger.RefreshGridByUIID("DSDBM_GROUP_MEMBERSHIP_ZONE_NAME");
            return true;
        }

        /// <summary>
        /// Takes the raw Ghost Table (that mirrors other tables and does not exist on the calibration
        /// memory) and to a Virtual Ghost Table (one that does not mirror another table and exists
        /// only in the RadioDesigner's memory)
        /// </summary>
        /// <param name="provider">The provider.</param>
        /// <param name="newTrunkedNetworkId">The network to copy.</param>
        public void CopyRawToVirtual(Iprovider provider, int newTrunkedNetworkId)
        {
            // The virtual table is emptied in every case, so when the workgroup UI is off the
            // method returns with it empty rather than holding a previous network's rows.
            IdbItem virtualItem = provider.Items[(int)VirtualItemNumber];
            virtualItem.EmptyItem(true);

            if (!TierSupport.gobjLocalTier.TrunkedUserInterface.UseWorkgroupUI(provider))
            {
                return;
            }

            IdbItem rawItem = provider.Items[(int)RawItemNumber];


            // copy over all records for this network
            rawItem.CopyToItemByFilterLong(virtualItem, RawNetworkIdField, newTrunkedNetworkId);
            // Collects the raw record numbers that pass the same network filter, in record order;
            // the loop pairs virtual record n with recordsCopied[n - 1], so it depends on the copy
            // keeping that order. Example: raw rows 4, 7 and 9 belong to the network, so virtual
            // rows 1, 2 and 3 map to them.
            int[] recordsCopied = rawItem.RecordNumbers.Where(record => rawItem.Fields[RawNetworkIdField].ValueLong[record] == newTrunkedNetworkId).ToArray();

            for (int virtualRecord = 1; virtualRecord <= virtualItem.RecordCount; virtualRecord++)
            {
                // Stamps the network id on each copied row, since the virtual table carries it in
                // its own column rather than in RawNetworkIdField.
                virtualItem.Fields[NetworkIdField].ValueLong[virtualRecord] = newTrunkedNetworkId;

                // Grab the original data for some of the fields that need some help. 
                int rawRecord = recordsCopied[virtualRecord - 1];

                // The raw MPT_GROUP_SELECT value becomes the virtual row's select attributes
                // value.
                virtualItem.Fields["DSDBM_GROUP_MEMBERSHIP_GROUP_SELECT_ATTRIBUTES"].ValueLong[virtualRecord] =
                    rawItem.Fields["DSDBM_MPT_GROUP_SELECT"].ValueLong[rawRecord];

                // The raw table stores the scan group as a number; ScanLabels turns it into the
                // name shown on the virtual row, scoped to this network.
                int rawScanGroup = rawItem.Fields["DSDBM_MPT_GROUP_SCAN_GROUP"].ValueLong[rawRecord];

                string scanGroupName = TierSupport.gobjLocalTier.ScanLabels
                    .GetNameFromRaw(provider, newTrunkedNetworkId, rawScanGroup);
                virtualItem.Fields["DSDBM_GROUP_MEMBERSHIP_GROUP_SCAN_GROUP"].ValueString[virtualRecord] = scanGroupName;
                // The name is also written back to the raw row, so its DMR scan group name column
                // matches what was loaded.
                rawItem.Fields["DSDBM_DMR_GROUP_SCAN_GROUP_NAME"].ValueString[rawRecord] = scanGroupName;
            }
        }

        /// <summary>
        /// Copies the virtual Ghost Table to the raw Ghost Table so the producers have something to
        /// parse.
        /// </summary>
        /// <param name="tier">The tier.</param>
        public bool OnFormValidateRadioUnitId(Itier tier)
        {
            // Pushes the edited virtual rows into the raw table and returns true in every case, so
            // this step never blocks validation.
            CopyVirtualToRaw(tier.CurrentProvider);
            return true;
        }

        /// <summary>
        /// Copies the virtual Ghost Table to the raw Ghost Table so the producers have something to
        /// parse.
        /// </summary>
        /// <param name="provider">The provider.</param>
        internal void CopyVirtualToRaw(Iprovider provider)
        {
            // Does nothing when no trunked network exists or the workgroup UI is off, leaving the
            // raw table as it is.
            if (!TierSupport.gobjLocalTier.TrunkedNetworks.TrunkedNetworkExists(provider) || !TierSupport.gobjLocalTier.TrunkedUserInterface.UseWorkgroupUI(provider))
            {
                return;
            }

            // The virtual rows are written back under the current network's id, so the virtual
            // table must hold that network's rows when this runs.
            int networkId = TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkId(provider);

            IdbItem rawItem = provider.Items[(int)RawItemNumber];
            // Removes every raw row of this network before the copy, so the copy replaces the
            // network's rows instead of duplicating them; rows of other networks stay.
            rawItem.EmptyItemByFilterLong(RawNetworkIdField, networkId, true);
            IdbItem virtualItem = provider.Items[(int)VirtualItemNumber];

            // Rows appended by CopyToItem start after this count. Example: 10 raw rows remain
            // after emptying and the virtual table has 3, so raw rows 11, 12 and 13 receive
            // virtual rows 1, 2 and 3.
            int rowCountBeforeCopy = rawItem.RecordCount;
            virtualItem.CopyToItem(rawItem);

            int virtualRecord = 1;

            // Walks only the appended rows and advances virtualRecord in step, so each raw row is
            // paired with the virtual row it came from.
            for (int rawRecord = rowCountBeforeCopy + 1; rawRecord <= rawItem.RecordCount; rawRecord++)
            {
                // Tags the row with the network id in the raw table's own network column.
                rawItem.Fields[RawNetworkIdField].ValueLong[rawRecord] = networkId;
                // The virtual select attributes value goes back into the raw MPT_GROUP_SELECT
                // column, reversing the step in CopyRawToVirtual.
                rawItem.Fields["DSDBM_MPT_GROUP_SELECT"].ValueLong[rawRecord] = virtualItem.Fields["DSDBM_GROUP_MEMBERSHIP_GROUP_SELECT_ATTRIBUTES"].ValueLong[virtualRecord];

                string scanGroupName = virtualItem.Fields["DSDBM_GROUP_MEMBERSHIP_GROUP_SCAN_GROUP"].ValueString[virtualRecord];
                rawItem.Fields["DSDBM_DMR_GROUP_SCAN_GROUP_NAME"].ValueString[rawRecord] = scanGroupName;
                // The scan group name is kept in the raw name column and also resolved back to the
                // numeric id the raw table stores, the reverse of GetNameFromRaw in
                // CopyRawToVirtual.
                rawItem.Fields["DSDBM_MPT_GROUP_SCAN_GROUP"].ValueLong[rawRecord] = TierSupport.gobjLocalTier.ScanLabels
                    .GetIdFromVirtual(provider, scanGroupName);

                virtualRecord++;
            }
        }

        /// <summary>
        /// Removes the subscriptions beyond the supported maximum in each network.
        /// </summary>
        /// <param name="provider">The provider.</param>
        public bool TruncateZoneSubscriptions(Iprovider provider)
        {
            // Works on the raw table across all networks, keeping at most rawGroupVisibleMax rows
            // per network and deleting the rest.
            IdbItem groupAddressesItem = provider.Items[(int) Garteno.DataSchema.dsdbm_items_main.DSDBM_MPT_GROUPS];
            int rawGroupVisibleMax = 32; //The firmware only supports 32 subscriptions per network.

            IdbField networkIdField = groupAddressesItem.Fields[RawNetworkIdField];
            // Groups raw record numbers by network id; GroupBy keeps records in their original
            // order within each group, so the rows kept are the first 32 of each network by record
            // number.
            IEnumerable<IEnumerable<int>> recordsInNetworks = groupAddressesItem.RecordNumbers
                .Select(_ => new {record = _, networkId = networkIdField.ValueLong[_]})
                .GroupBy(_ => _.networkId, _ => _.record)
                .Select(g => g);

            List<int> recordsToDelete = new List<int>();
            foreach (IEnumerable<int> recordsInNetwork in recordsInNetworks)
            {
                // Skip yields only the records past the limit. Example: a network with 40 rows
                // contributes its last 8 records, while a network with 32 or fewer contributes
                // none.
                recordsToDelete.AddRange(recordsInNetwork.Skip(rawGroupVisibleMax));
            }

            if (recordsToDelete.Count > 0)
            {
                // Sorting then reversing deletes from the highest record number down, so each
                // deletion leaves the numbers of the records still to delete unchanged.
                recordsToDelete.Sort();
                recordsToDelete.Reverse();
                foreach (int record in recordsToDelete)
                {
                    groupAddressesItem.DeleteRecord(record);
                }
            }

            // Returns true whether or not anything was deleted.
            return true;
        }


        /// <summary>
        /// Scans the raw group rows in order and returns the record number of the first whose
        /// network id is at least networkId, or RecordCount + 1 when none qualifies. Example:
        /// network ids 0, 0, 1, 3 in records 1 to 4 with networkId 2 give record 4; with networkId
        /// 5 they give 5. The result lands before the network's own rows only when rows are ordered
        /// by network id.
        /// </summary>
        public int GetRecordNumberToInsertHomeAndStartupGroups(Iprovider provider, int networkId)
        {
            // Reads the table through the typed Torso view, whose rows expose the network id and
            // record number as properties.
            var tier = provider.Torso();
            DataSchemaItem<DSDBM_MPT_D_RU_GROUP_ADDRESSESRow> groupAddresses = tier.DSDBM_MPT_D_RU_GROUP_ADDRESSES;

            foreach (DSDBM_MPT_D_RU_GROUP_ADDRESSESRow groupAddressesRow in groupAddresses)
            {
                if (groupAddressesRow.DSDBM_MPT_GROUPS_NETWORK_ID >= networkId)
                {
                    return groupAddressesRow.RecordNumber;
                }
            }

            return groupAddresses.DbItem.RecordCount + 1;
        }

        /// <summary>
        /// Adds the home and startup records to the raw table and sets the reference fields
        /// so the producers have something to parse.
        /// </summary>
        /// <param name="provider">The provider.</param>
        public void PreWriteProcessing(Iprovider provider)
        {
            // Returns without changes when the zone/workgroup UI flag in record 1 of the data
            // parameters is NO.
            IdbItem mptDataParameters = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.DSDBM_MPT_DATA_PARAMETERS];

            if (mptDataParameters.Fields["DSDBM_MPT_USE_ZONE_WORKGROUP_UI"].ValueLong[1] == (int) dsdbm_mptUseZoneWorkgroupUi_t.NO)
            {
                return;
            }

            IdbItem rawItem = provider.Items[(int)RawItemNumber];
            IdbItem networkItem = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.DSDBM_MPT_D_RU_RADIO_UNIT];
            IdbItem workgroupItem = provider.Items[(int)TierSupport.gobjLocalTier.DmrWorkgroups.RawItemNumber];
            IdbItem zonesItem = provider.Items[(int)TierSupport.gobjLocalTier.DmrZones.RawItemNumber];
            IdbItem assignmentsItem = provider.Items[(int)TierSupport.gobjLocalTier.DmrAssignments.RawItemNumber];
            // Treats each radio unit record as one network: inserts that network's startup and
            // home rows, then resolves names into references on every raw row of the network.
            foreach (int networkRecord in networkItem.RecordNumbers)
            {
                int networkId = networkItem.Fields["DSDBM_MPT_UNIT_ID_NETWORK_ID"].ValueLong[networkRecord];

                // Computed before the insertion, so the new startup row goes in front of the
                // network's existing rows and the home row goes right after it.
                int firstRecordForNetwork = GetRecordNumberToInsertHomeAndStartupGroups(provider, networkId);
                AddHomeAndStartupRecords(provider, networkId, rawItem, firstRecordForNetwork, networkItem, networkRecord);

                // A lazy query: First and the foreach each re-run it after the two rows were
                // inserted, so both new rows are included.
                IEnumerable<int> networkSubscriptionRecords =
                    rawItem.RecordNumbers.Where(_ =>
                        rawItem.Fields[RawNetworkIdField].ValueLong[_] == networkId);

                // The first raw row of this network, which is the startup row just inserted;
                // SetGroupSubscriptionFieldsFromAssignment reads its zone reference for rows that
                // use ZONE_A.
                int startupRecord = networkSubscriptionRecords.First();
         
                foreach (int rawRecord in networkSubscriptionRecords)
                {
                    // The reference fields must be set before the assignment lookup, which matches
                    // on the zone and workgroup references written here.
                    SetZoneAndWorkgroupRefFields(provider, rawItem, rawRecord, networkId, zonesItem, workgroupItem);

                    SetGroupSubscriptionFieldsFromAssignment(provider, rawItem, rawRecord, startupRecord);
                }
            }
        }

        /// <summary>
        /// Turns the zone and workgroup names of a raw row into zero-based references into the
        /// zones and workgroups tables, looked up only among records of networkId.
        /// </summary>
        private void SetZoneAndWorkgroupRefFields(Iprovider provider, IdbItem rawitem, int rawRecord, int networkId,
            IdbItem zonesItem, IdbItem workgroupsItem)
        {
            string zoneName = rawitem.Fields[ZoneNameField].ValueString[rawRecord];
            string workgroupName = rawitem.Fields[WorkgroupNameField].ValueString[rawRecord];

            DSDBM_MATRIX_ZONE_WORKGROUPRow overrideAssignment =
                TierSupport.gobjLocalTier.DmrWorkgroups.GetAssignmentsWithNameReplace(provider, networkId,
                    workgroupName);

            // FirstOrDefault yields 0 when no zone of this network has that name, which cannot be
            // a real record because record numbers start at 1.
            int zoneRecord = (from record in zonesItem.RecordNumbers
                    where zonesItem.Fields["DSDBM_MPT_DMR_ZONES_NETWORK_ID"].ValueLong[record] == networkId
                    where zonesItem.Fields["DSDBM_VIRTUAL_MATRIX_ZONE_NAME"].ValueString[record] == zoneName
                    select record)
                .FirstOrDefault();

            // A found record becomes a zero-based reference, so zone record 3 gives 2; when there
            // is no match, the reference falls back to ZONE_A.
            int zoneRefField = zoneRecord > 0 ? zoneRecord - 1: (int)dsdbm_groupsZoneRef_t.ZONE_A;


            // When GetAssignmentsWithNameReplace returns an assignment, the workgroup is looked up
            // by that assignment's workgroup name instead of the name stored on the row.
            if (overrideAssignment != null)
            {
                workgroupName = overrideAssignment.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME;
            }

            int workgroupRecord = (from record in workgroupsItem.RecordNumbers
                    where workgroupsItem.Fields["DSDBM_WORKGROUPS_NETWORK_ID"].ValueLong[record] == networkId
                    where
                        workgroupsItem.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].ValueString[record] == workgroupName
                    select record)
                .FirstOrDefault();

            // Same mapping as for the zone: record 5 gives 4, and no match gives WG_1.
            int workgroupRefField = workgroupRecord > 0 ? workgroupRecord - 1 : (int)dsdbm_groupsWorkGroupRef_t.WG_1;
           

            rawitem.Fields["DSDBM_MPT_GROUP_ZONE_REF"].ValueLong[rawRecord] = zoneRefField;
            rawitem.Fields["DSDBM_MPT_GROUP_WORKGROUP_REF"].ValueLong[rawRecord] = workgroupRefField;
            // Rewrites the raw network id column with networkId.
            rawitem.Fields["DSDBM_MPT_GROUPS_NETWORK_ID"].ValueLong[rawRecord] = networkId;
        }

        /// <summary>
        /// Adds the 2 records to the Raw table for the startup and home records because the virtual
        /// table does not have these records. It then populates the fields from the RadioUnitId
        /// tables (Virtual)
        /// </summary>
        /// <param name="provider">The provider.</param>
        /// <param name="firstRecordForNetwork">The record where the first record for the specified network resides. It will be inserted before this record.</param>
        /// <param name="radioUnitIdRecord">The radio unit idrecord</param>
        private void AddHomeAndStartupRecords(Iprovider provider, int networkId, IdbItem rawItem, int firstRecordForNetwork, IdbItem radioUnitIdItem, int radioUnitIdRecord)
        {
            // Inserts two rows at firstRecordForNetwork, the startup row at that number and the
            // home row just after it, pushing the network's existing rows down by two. Example:
            // with firstRecordForNetwork 5, the startup row is 5, the home row is 6, and the old
            // row 5 becomes 7.
            int startupRow = firstRecordForNetwork;
            int homeRow = firstRecordForNetwork + 1;

            // The startup row is inserted first so that the second insertion, at homeRow, lands
            // directly below it.
            rawItem.InsertRecord(startupRow);
            rawItem.InsertRecord(homeRow);

            // Startup values come from the radio unit record's startup zone, workgroup and
            // subscribed fields; this row's group select column is not set here.
            rawItem.Fields[ZoneNameField].ValueString[startupRow] =  radioUnitIdItem.Fields["DSDBM_DMR_STARTUP_ZONE_NAME"].ValueString[radioUnitIdRecord];
            rawItem.Fields[WorkgroupNameField].ValueString[startupRow] = radioUnitIdItem.Fields["DSDBM_DMR_STARTUP_WORKGROUP_NAME"].ValueString[radioUnitIdRecord];
            rawItem.Fields["DSDBM_MPT_GROUP_IS_SUBSCRIBED"].ValueLong[startupRow] = radioUnitIdItem.Fields["DSDBM_DMR_STARTUP_GROUP_SUBSCRIBED"].ValueLong[radioUnitIdRecord];
            rawItem.Fields[RawNetworkIdField].ValueLong[startupRow] = networkId;

            rawItem.Fields[ZoneNameField].ValueString[homeRow] =  radioUnitIdItem.Fields["DSDBM_DMR_HOME_ZONE_NAME"].ValueString[radioUnitIdRecord];
            rawItem.Fields[WorkgroupNameField].ValueString[homeRow] = radioUnitIdItem.Fields["DSDBM_DMR_HOME_WORKGROUP_NAME"].ValueString[radioUnitIdRecord];
            rawItem.Fields["DSDBM_MPT_GROUP_IS_SUBSCRIBED"].ValueLong[homeRow] = radioUnitIdItem.Fields["DSDBM_DMR_HOME_GROUP_SUBSCRIBED"].ValueLong[radioUnitIdRecord];
            // Only the home row gets a fixed select value, SINGLE_DYNAMIC.
            rawItem.Fields["DSDBM_MPT_GROUP_SELECT"].ValueLong[homeRow] = (int) dsdbm_groupSelect_t.SINGLE_DYNAMIC;
            rawItem.Fields[RawNetworkIdField].ValueLong[homeRow] = networkId;
        }

        /// <summary>
        /// Fills the name fields of the raw table, moves the home and startup records to the
        /// radio unit table and copies the current network to the virtual table.
        /// </summary>
        /// <param name="provider">The destination provider.</param>
        public void PostReadProcessing(Iprovider provider)
        {
            // Returns at once when no trunked network exists or the zone/workgroup UI flag is NO,
            // leaving the raw table with its startup and home rows.
            if (!TierSupport.gobjLocalTier.TrunkedNetworks.TrunkedNetworkExists(provider))
            {
                return;
            }

            IdbItem mptDataParameters = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.DSDBM_MPT_DATA_PARAMETERS];

            if (mptDataParameters.Fields["DSDBM_MPT_USE_ZONE_WORKGROUP_UI"].ValueLong[1] == (int) dsdbm_mptUseZoneWorkgroupUi_t.NO)
            {
                return;
            }

            IdbItem rawItem = provider.Items[(int)RawItemNumber];
            IdbItem radioUnitItem = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.DSDBM_MPT_D_RU_RADIO_UNIT];
            IdbItem workgroupItem = provider.Items[(int)TierSupport.gobjLocalTier.DmrWorkgroups.RawItemNumber];
            IdbItem zonesItem = provider.Items[(int)TierSupport.gobjLocalTier.DmrZones.RawItemNumber];
            IdbItem assignmentsItem = provider.Items[(int)TierSupport.gobjLocalTier.DmrAssignments.RawItemNumber];
            // Each radio unit record names one network; its raw rows get names filled in, and then
            // the network's first two rows are moved into that radio unit record.
            foreach (int networkRecord in radioUnitItem.RecordNumbers)
            {
                int networkId = radioUnitItem.Fields["DSDBM_MPT_UNIT_ID_NETWORK_ID"].ValueLong[networkRecord];

                // Find records for the network being uploaded
                IEnumerable<int> networkSubscriptionRecords = rawItem.RecordNumbers
                    .Where(record => rawItem.Fields[RawNetworkIdField].ValueLong[record] == networkId);

                foreach (int rawRecord in networkSubscriptionRecords)
                {
                    // Example: a workgroup reference of 0 reads workgroup record 1, and a zone
                    // reference of 2 reads zone record 3.
                    int workgroupRecord =
                        rawItem.Fields["DSDBM_MPT_GROUP_WORKGROUP_REF"].ValueLong[rawRecord] + 1; //The WELVANIX record number is always 1 greater than the zero based firmware value
                    string workgroupName = workgroupItem.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].ValueString[workgroupRecord];
                    int zoneRecord = rawItem.Fields["DSDBM_MPT_GROUP_ZONE_REF"].ValueLong[rawRecord] + 1;  //The WELVANIX record number is always 1 greater than the zero based firmware value
                    string zoneName = zonesItem.Fields["DSDBM_VIRTUAL_MATRIX_ZONE_NAME"].ValueString[zoneRecord];

                    // Finds assignments in this network with the same zone and workgroup names
                    // whose replace-workgroup-name flag is YES; if any exist, the first one's
                    // assignment name is stored in place of the workgroup name.
                    IEnumerable<int> assignmentsWithMathcingNameReplaces =
                        GetAssignmentRecordsForNetworkZoneWorkgroupWithNameOverride(assignmentsItem, networkId, zoneName,
                            workgroupName);

                    if (assignmentsWithMathcingNameReplaces.Any())
                    {
                        workgroupName =
                            assignmentsItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME"].ValueString[
                                assignmentsWithMathcingNameReplaces.First()];
                    }

                    // Populate Virtual Fields
                    rawItem.Fields[ZoneNameField].ValueString[rawRecord] = zoneName;
                    rawItem.Fields[WorkgroupNameField].ValueString[rawRecord] = workgroupName;
                }
               
                

                //Make Virtual startup fields 
                PopulateVirtualStartupNameField(provider, networkRecord, ZoneNameField, "DSDBM_DMR_STARTUP_ZONE_NAME",
                    TierSupport.gobjLocalTier.DmrZones);
                // The startup names are read from the network's first raw row, so these calls must
                // run before RemoveRawHomeAndStartupRecords deletes that row.
                PopulateVirtualStartupNameField(provider, networkRecord, WorkgroupNameField, "DSDBM_DMR_STARTUP_WORKGROUP_NAME",
                    TierSupport.gobjLocalTier.DmrWorkgroups);

                // The first two records for the network being uploaded are the startup and home records
                int startupRecordNumber = networkSubscriptionRecords.First();
                // Both numbers are taken before any deletion; with raw rows 3, 4 and 5 for the
                // network, startup is 3 and home is 4. Skip(1).First throws when the network has
                // fewer than two rows.
                int homeRecordNumber = networkSubscriptionRecords.Skip(1).First();

                RemoveRawHomeAndStartupRecords(startupRecordNumber, homeRecordNumber, rawItem, radioUnitItem,
                    networkRecord);
            }
            
            //Copy the current network's data to the virtual table
            int networkIdToCopy = provider.Field["DSDBM_CURRENT_MPT_NETWORK_ID"].ValueLong[1];
            // Uses the current network id from the provider field as an index into the networks
            // item's id tracker field, and hands the value found there to CopyRawToVirtual as the
            // network to load.
            int recordToCopy = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.DSDBM_MPT_NETWORKS].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].ValueLong[networkIdToCopy];
            CopyRawToVirtual(provider, recordToCopy);
        }

        /// <summary>
        /// Lazily returns the assignment records of networkId whose zone and workgroup names both
        /// match and whose replace-workgroup-name flag is YES.
        /// </summary>
        private IEnumerable<int> GetAssignmentRecordsForNetworkZoneWorkgroupWithNameOverride(IdbItem assignmentsItem, int networkId, string zoneName, string workgroupName)
        {
            return assignmentsItem.RecordNumbers.Where(assignmentRecord => assignmentsItem.Fields["DSDBM_MATRIX_NETWORK_ID"].ValueLong[assignmentRecord] == networkId)
               .Where(assignmentRecord => assignmentsItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"].ValueString[assignmentRecord] == zoneName
                                          && assignmentsItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"].ValueString[assignmentRecord] == workgroupName
                                          && assignmentsItem.Fields["DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME"].ValueLong[assignmentRecord] == (int)uimpdm_replaceWorkgroupName_t.YES);
        }

        /// <summary>
        /// Sets a startup name field of the radio unit record from the startup record of the raw table.
        /// </summary>
        /// <param name="provider">The provider.</param>
        /// <param name="radioUnitIdRecord">The radio unit record number.</param>
        /// <param name="sourceField">The raw field the value is read from.</param>
        /// <param name="destField">The field being set from startup data</param>
        /// <param name="matrixDimension">The dimension used to check if the value should be blank.</param>
        internal void  PopulateVirtualStartupNameField(Iprovider provider, int radioUnitIdRecord, string sourceField, string destField, DmrMatrixDimension matrixDimension)
        {
            // Writes one startup name on a radio unit record. When the field is the zone and zones
            // come from the selector, or the workgroup and workgroups come from the selector, the
            // FromSelector text is stored; otherwise the value is copied from the network's first
            // raw row.
            IdbItem rawItem = provider.Items[(int) RawItemNumber];
            IdbItem radioUnitId = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.DSDBM_MPT_D_RU_RADIO_UNIT];

            string fieldValue = null;
            if (    (sourceField == ZoneNameField && TierSupport.gobjLocalTier.TrunkedSelectors.UsingZones(provider))
                 || (sourceField == WorkgroupNameField && TierSupport.gobjLocalTier.TrunkedSelectors.UsingWorkgroups(provider)))
            {
                fieldValue = Properties.Resources.FromSelector;
            }
            else
            {

                int networkId = radioUnitId.Fields["DSDBM_MPT_UNIT_ID_NETWORK_ID"].ValueLong[radioUnitIdRecord];
                // The network's first row is the startup row only until PostReadProcessing removes
                // it; First throws when the network has no raw rows.
                IEnumerable<int> networkSubscriptionRecords = rawItem.RecordNumbers
                    .Where(record => rawItem.Fields[RawNetworkIdField].ValueLong[record] == networkId);


                int startupRecordNumber = networkSubscriptionRecords.First();
                fieldValue = rawItem.Fields[sourceField].ValueString[startupRecordNumber];

                // A value equal to the dimension's row-zero name is stored as an empty string.
                string emptyName = matrixDimension.DimensionNameRowZero(provider);
                fieldValue = fieldValue == emptyName ? string.Empty : fieldValue;
            }

            radioUnitId.Fields[destField].ValueString[radioUnitIdRecord] = fieldValue;            
        }

        /// <summary>
        /// Sets the radio unit id fields from the raw records.
        /// </summary>
        /// <param name="startupRecordNumber">The startup record number.</param>
        /// <param name="homeRecordNumber">The home record number.</param>
        /// <param name="radioUnitIdRecord">The radio unit id record.</param>

        private void RemoveRawHomeAndStartupRecords(int startupRecordNumber, int homeRecordNumber,IdbItem rawItem, IdbItem radioUnitIdItem, int radioUnitIdRecord)
        {
            // Copies the startup subscribed flag and the home zone, workgroup and subscribed
            // values into the radio unit record, then deletes both raw rows; the startup names are
            // set by PopulateVirtualStartupNameField instead.
            radioUnitIdItem.Fields["DSDBM_DMR_STARTUP_GROUP_SUBSCRIBED"].ValueLong[radioUnitIdRecord] = rawItem.Fields["DSDBM_MPT_GROUP_IS_SUBSCRIBED"].ValueLong[startupRecordNumber];

            radioUnitIdItem.Fields["DSDBM_DMR_HOME_ZONE_NAME"].ValueString[radioUnitIdRecord] = rawItem.Fields[ZoneNameField].ValueString[homeRecordNumber];
            radioUnitIdItem.Fields["DSDBM_DMR_HOME_WORKGROUP_NAME"].ValueString[radioUnitIdRecord] = rawItem.Fields[WorkgroupNameField].ValueString[homeRecordNumber];
            radioUnitIdItem.Fields["DSDBM_DMR_HOME_GROUP_SUBSCRIBED"].ValueLong[radioUnitIdRecord] = rawItem.Fields["DSDBM_MPT_GROUP_IS_SUBSCRIBED"].ValueLong[homeRecordNumber];

            // The home row is deleted first because it follows the startup row; deleting the
            // startup row first would shift the home row's number down by one.
            rawItem.DeleteRecord(homeRecordNumber);
            rawItem.DeleteRecord(startupRecordNumber);
        }

        /// <summary>
        /// Finds networks whose raw subscriptions point, through their zero-based references, at a
        /// workgroup and a zone that both belong to another network, then resets those networks'
        /// subscription data and reports them.
        /// </summary>
        public void BackwardsCompatibilityRepairSubscriptionsWithZoneOrWorkgroupInTheWrongNetwork(
            Iprovider destProvider, ITransMessage messenger)
        {
            IdbItem subscriptionItem = null; IdbItem workgroupItem = null; IdbItem zonesItem = null; IdbItem networksItem = null;
            subscriptionItem = destProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.DSDBM_MPT_GROUPS];
            workgroupItem = destProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.DSDBM_MPT_ZONE_WORKGROUPS];
            zonesItem = destProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.DSDBM_MPT_DMR_ZONES];
            networksItem = destProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.DSDBM_MPT_D_RU_RADIO_UNIT];
            IdbField groupAddressNetworkIdField = subscriptionItem.Fields["DSDBM_MPT_GROUPS_NETWORK_ID"];
            IdbField groupAddressWorkgroupRefField = subscriptionItem.Fields["DSDBM_MPT_GROUP_WORKGROUP_REF"];
            IdbField groupAddressZoneRefField = subscriptionItem.Fields["DSDBM_MPT_GROUP_ZONE_REF"];
            IdbField workgroupNetworkIdField = workgroupItem.Fields["DSDBM_WORKGROUPS_NETWORK_ID"];
            IdbField zoneNetworkIdField = zonesItem.Fields["DSDBM_MPT_DMR_ZONES_NETWORK_ID"];
            IdbField networkIdField = networksItem.Fields["DSDBM_MPT_UNIT_ID_NETWORK_ID"];

            // Only rows with a workgroup reference above 0 are checked, and a reference r joins
            // record r + 1. Example: a row of network 2 with workgroup reference 4 joins workgroup
            // record 5; it counts only if that workgroup is not in network 2 and the zone its zone
            // reference joins is not in network 2 either. Each such row adds its network id.
            IList<int> brokenNetworks =
                (from subscriptionRecord in
                    subscriptionItem.RecordNumbers.Where(subscriptionRecord =>
                        groupAddressWorkgroupRefField.ValueLong[subscriptionRecord] > 0)
                 join workgroupRecord in workgroupItem.RecordNumbers on
                     groupAddressWorkgroupRefField.ValueLong[subscriptionRecord] equals (workgroupRecord - 1)
                 where groupAddressNetworkIdField.ValueLong[subscriptionRecord] !=
                       workgroupNetworkIdField.ValueLong[workgroupRecord]
                 join zoneRecord in zonesItem.RecordNumbers on groupAddressZoneRefField.ValueLong[subscriptionRecord] equals
                    (zoneRecord - 1)
                 where groupAddressNetworkIdField.ValueLong[subscriptionRecord] !=
                       zoneNetworkIdField.ValueLong[zoneRecord]
                 select groupAddressNetworkIdField.ValueLong[subscriptionRecord]).ToList();


            foreach (int rawNetworkId in brokenNetworks)
            {
                // Removes every subscription row of the listed network from the raw table.
                subscriptionItem.EmptyItemByFilterLong(groupAddressNetworkIdField.FieldName, rawNetworkId, true);

                // Finds the radio unit record carrying this network id, so the flags and names
                // below change that network only.
                int networkRecord = networkIdField.FindLong(rawNetworkId);
                networksItem.Fields["DSDBM_MPT_USE_ZONE_SUBSCRIPTIONS"].ValueLong[networkRecord] =
                    (int) dsdbm_mptUseZoneSubscriptions_t.NO;               //disables zone subscriptions

                 // The startup and home zone and workgroup names go back to each field's default
                 // value.
                 networksItem.Fields["DSDBM_DMR_STARTUP_ZONE_NAME"].ValueString[networkRecord] =  networksItem.Fields["DSDBM_DMR_STARTUP_ZONE_NAME"].DefaultValueString;
                 networksItem.Fields["DSDBM_DMR_STARTUP_WORKGROUP_NAME"].ValueString[networkRecord] =  networksItem.Fields["DSDBM_DMR_STARTUP_WORKGROUP_NAME"].DefaultValueString;
                 networksItem.Fields["DSDBM_DMR_HOME_ZONE_NAME"].ValueString[networkRecord] =  networksItem.Fields["DSDBM_DMR_HOME_ZONE_NAME"].DefaultValueString;
                 networksItem.Fields["DSDBM_DMR_HOME_WORKGROUP_NAME"].ValueString[networkRecord] =  networksItem.Fields["DSDBM_DMR_HOME_WORKGROUP_NAME"].DefaultValueString;

                // After emptying, one new row is added and tagged with the network id, so the
                // network keeps a single subscription row.
                int blankRecord = subscriptionItem.AddRecord();     //blanks the table.
                groupAddressNetworkIdField.ValueLong[blankRecord] = rawNetworkId;
            }

            if (brokenNetworks.Any())
            {
                // Network ids are reported plus one; example: listed ids 0 and 2 give the text "1,
                // 3".
                int[] idsToReport = brokenNetworks.Select(rawId => rawId + 1).ToArray();
                messenger.MsgBox(Properties.Resources.InvalidWorkgroupSubscriptionsDisabledForNetwork_Tk0,
                    MsgBoxStyle.Information, string.Join(", ", idsToReport));
            }
        }

          /// <summary>
          /// Takes raw rows of the networks in networkIdsUsingZoneSubscriptions and groups them by
          /// network. It drops the first two rows of each group, the startup and home rows, and
          /// keeps the rest whose subscribed flag is not OFF. Example: a network with rows 1 to 6
          /// where row 4 is OFF yields 3, 5 and 6.
          /// </summary>
          private IEnumerable<int> GetAllUserDefinedZoneSubscriptionRecords(IdbItem groupAddresses,
                                                                            IEnumerable<int> networkIdsUsingZoneSubscriptions)
        {
            IEnumerable<IEnumerable<int>> zoneSubscriptions = groupAddresses.RecordNumbers
                .Select(subscriptionRecord => new { subscriptionRecord, networkID = groupAddresses.Fields["DSDBM_MPT_GROUPS_NETWORK_ID"].ValueLong[subscriptionRecord] })
                .Where(_ => networkIdsUsingZoneSubscriptions.Contains(_.networkID))
                .GroupBy(_ => _.networkID, _ => _.subscriptionRecord)
                .Select(wibble => wibble.Skip(2).Where(subscriptionRecord => groupAddresses.Fields["DSDBM_MPT_GROUP_IS_SUBSCRIBED"].ValueLong[subscriptionRecord] != (int)dsdbm_mptGroupIsSubscribed_t.OFF)); //Throw the startup and home records away

            List<int> recordsToCopy = new List<int>();
            foreach (IEnumerable<int> recordList in zoneSubscriptions)
            {
                recordsToCopy.AddRange(recordList);
            }

            // The result is a concrete list, so deletions the caller makes while looping over it
            // do not change what gets enumerated.
            recordsToCopy.Sort();
            recordsToCopy.Reverse();    //We must delete these in reverse or it will screw up item positions.

            return recordsToCopy;
        }
        /// <summary>
        /// Lazily lists the network ids of radio unit records whose zone subscription flag is YES;
        /// the query is re-run each time it is enumerated, including on every Contains check made
        /// against it.
        /// </summary>
        private IEnumerable<int> GetNetworkIdsUsingZoneSubscriptionRecords(IdbItem radioUnitId)
        {
            IEnumerable<int> networkIdsUsingZoneSubscriptions = radioUnitId.RecordNumbers
                .Where(networkRecord => radioUnitId.Fields["DSDBM_MPT_USE_ZONE_SUBSCRIPTIONS"].ValueLong[networkRecord] == (int)dsdbm_mptUseZoneSubscriptions_t.YES)
                .Select(networkRecord => radioUnitId.Fields["DSDBM_MPT_UNIT_ID_NETWORK_ID"].ValueLong[networkRecord]);

            return networkIdsUsingZoneSubscriptions;
        }

        /// <summary>
        /// Lazily lists the assignment records of type GROUP; the caller enumerates it again for
        /// each subscription it checks.
        /// </summary>
        private IEnumerable<int> GetGroupAssignmentRecords(IdbItem matrix)
        {
            IEnumerable<int> allGroupAssignments = matrix.RecordNumbers.Where(
                assignmentRecord =>
                    matrix.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].ValueLong[assignmentRecord] ==
                    (int) uimpdm_matrixElementType_t.GROUP);

            return allGroupAssignments;
        }

        /// <summary>
        /// If there is a zone subscription in the network
        /// but there are no assignments in the network...REMOVE IT!
        /// </summary>
        public void BackwardsCompatibilityRemoveSubscribedZoneSubscriptionsThatHaveNoGroupAssignments(Iprovider destProvider, ITransMessage messenger)
        {
            // Deletes user-defined raw subscriptions of networks that use zone subscriptions when
            // no GROUP assignment matches them, then reports the affected networks in one message.
            IdbItem radioUnitId = null; IdbItem workgroupAddresses = null; IdbItem matrix = null;
            radioUnitId = destProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.DSDBM_MPT_D_RU_RADIO_UNIT];
            workgroupAddresses = destProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.DSDBM_MPT_GROUPS];
            matrix = destProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.DSDBM_MPT_ZONE_GROUP_MATRICES];

            IEnumerable<int> networkIdsUsingZoneSubscriptions = GetNetworkIdsUsingZoneSubscriptionRecords(radioUnitId);
            IEnumerable<int> userDefinedZoneSubscriptionRecordsToBeCopied = GetAllUserDefinedZoneSubscriptionRecords(workgroupAddresses, networkIdsUsingZoneSubscriptions);
            IEnumerable<int> groupAssignmentRecords = GetGroupAssignmentRecords(matrix);

            List<int> networksWithElementsNeedingToBeRemovedReporting = new List<int>();

            foreach (int subscriptionRecord in userDefinedZoneSubscriptionRecordsToBeCopied)
            {
                int subscribedWorkgroup = workgroupAddresses.Fields["DSDBM_MPT_GROUP_WORKGROUP_REF"].ValueLong[subscriptionRecord];
                int subscribedZone = workgroupAddresses.Fields["DSDBM_MPT_GROUP_ZONE_REF"].ValueLong[subscriptionRecord];
                // A row whose zone reference is ZONE_A is kept if any GROUP assignment has the
                // same workgroup reference; any other zone reference needs both the workgroup and
                // zone references to match. Example: workgroup 2 with ZONE_A stays if any GROUP
                // assignment has workgroup reference 2.
                bool anyWorkgroupAssignmentsExistForWorkgroup =
                    subscribedZone == (int)dsdbm_groupsZoneRef_t.ZONE_A
                        ? groupAssignmentRecords.Any(g => matrix.Fields["DSDBM_MATRIX_WORKGROUP_REF"].ValueLong[g] == subscribedWorkgroup)
                        : groupAssignmentRecords.Any(g => matrix.Fields["DSDBM_MATRIX_WORKGROUP_REF"].ValueLong[g] == subscribedWorkgroup && matrix.Fields["DSDBM_MATRIX_ZONE_REF"].ValueLong[g] == subscribedZone);

                if (!anyWorkgroupAssignmentsExistForWorkgroup)
                {
                    // The network id is read before the delete and stored plus one for the report.
                    int networkId = workgroupAddresses.Fields["DSDBM_MPT_GROUPS_NETWORK_ID"].ValueLong[subscriptionRecord] + 1;
                    // Records arrive in descending order, so deleting this one does not move the
                    // records still to be visited.
                    workgroupAddresses.DeleteRecord(subscriptionRecord);

                    // Each network is reported only once.
                    if (!networksWithElementsNeedingToBeRemovedReporting.Contains(networkId))
                    {
                        networksWithElementsNeedingToBeRemovedReporting.Add(networkId);
                    }
                }
            }

            if (networksWithElementsNeedingToBeRemovedReporting.Any())
            {
                // Networks are collected while records are visited from the highest number down,
                // and reversing lists them in the opposite order of discovery.
                networksWithElementsNeedingToBeRemovedReporting.Reverse();
                messenger.MsgBox(
                    Properties.Resources.InvalidWorkgroupSubscriptionsDeletedInNetwork_Tk0,    
                    MsgBoxStyle.Information, string.Join(", ", networksWithElementsNeedingToBeRemovedReporting));
            }
        }

        /// <summary>
        /// Validates a change of the Select Attributes of a subscription.
        /// </summary>
        /// <param name="tier">The tier.</param>
        public bool OnGroupSelectAttributesChanged(Itier tier, dsdbm_groupSelect_t groupSelectAttribute, int recordNumber)
        {
            // A PERMANENT selection is refused with a message and false when the virtual
            // assignments table has no GROUP element, with FindMatch returning 0 treated as no
            // match.
            if (groupSelectAttribute == dsdbm_groupSelect_t.PERMANENT)
            {
                IdbItem matrixItem = tier.CurrentProvider.Items[(int)TierSupport.gobjLocalTier.DmrAssignments.VirtualItemNumber];
                if (matrixItem.FindMatch("DSDBM_MATRIX_ELEMENT_TYPE", uimpdm_matrixElementType_t.GROUP, MatchType.EQUAL_TO) == 0)
                {
                    tier.Messenger.MsgBox(Properties.Resources.PermanentWorkgroupSubscriptionsRequireAGroupAssignment,
                                          MsgBoxStyle.Exclamation);
                    return false;
                }
            }

            // If select attributes changes to permanent, make sure the group is subscribed
            IdbItem workgroupAddressesItem = tier.CurrentProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.DSDBM_GROUP_MEMBERSHIP];
            IdbField groupIsSubscribedField = workgroupAddressesItem.Fields["DSDBM_MPT_GROUP_IS_SUBSCRIBED"];
            // Forces the row to ON when PERMANENT is chosen unless it is already ON or PY_ON;
            // other select values leave the subscribed flag untouched.
            if (groupSelectAttribute == dsdbm_groupSelect_t.PERMANENT
             && groupIsSubscribedField.ValueLong[recordNumber] != (int)dsdbm_mptGroupIsSubscribed_t.ON
             && groupIsSubscribedField.ValueLong[recordNumber] != (int)dsdbm_mptGroupIsSubscribed_t.PY_ON)
            {
                groupIsSubscribedField.ValueLong[recordNumber] = (int) dsdbm_mptGroupIsSubscribed_t.ON;
            }

            string zoneName = workgroupAddressesItem.Fields[ZoneNameField].ValueString[recordNumber];
            // Validates the row's zone through DmrZones, and a rejected zone is replaced with the
            // row-zero zone name.
            if (!TierSupport.gobjLocalTier.DmrZones.OnChangeSubscriptionZone(tier.CurrentProvider, zoneName, recordNumber))
            {
                // Reset to the default zone
                workgroupAddressesItem.Fields[ZoneNameField].ValueString[recordNumber] = TierSupport.gobjLocalTier.DmrZones.DimensionNameRowZero(tier.CurrentProvider);
            }

            // The zone may have been reset to the default, so it needs to be re-validated.
            string newZoneName = workgroupAddressesItem.Fields[ZoneNameField].ValueString[recordNumber];
            // The result is false only when the zone in place after the reset step is still
            // rejected.
            if (!TierSupport.gobjLocalTier.DmrZones.OnChangeSubscriptionZone(tier.CurrentProvider, newZoneName, recordNumber))
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// Changes a PY_ON subscribed flag on the virtual row to ON and leaves any other value as
        /// it is.
        /// </summary>
        public void ResetSubscribedIfRequired(Iprovider provider, int recordNumber)
        {
            IdbField field95isSubscribedField = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.DSDBM_GROUP_MEMBERSHIP].Fields["DSDBM_MPT_GROUP_IS_SUBSCRIBED"];

            if (field95isSubscribedField.ValueLong[recordNumber] == (int) dsdbm_mptGroupIsSubscribed_t.PY_ON)
            {
                field95isSubscribedField.ValueLong[recordNumber] = (int) dsdbm_mptGroupIsSubscribed_t.ON;
            }
        }

        public virtual  IEnumerable<string> GetListOfZoneNamesForCurrentNetwork(Iprovider provider, string workgroupUiid, int recordNumber) 
    {       
        // The result is lazy and in zone record order, and ListValidWorkgroupsForZone is called
        // again for every zone on each enumeration, with workgroupUiid and recordNumber passed
        // through unchanged.
        DmrZones zone = TierSupport.gobjLocalTier.DmrZones;
        IdbItem radioZonesItem = provider.Items[(int)zone.VirtualItemNumber];
        IdbField labelField = radioZonesItem.Fields["DSDBM_VIRTUAL_MATRIX_ZONE_NAME"];

        // Returns the valid zone names. Valid names are names containing at
        // least one valid workgroup
        return radioZonesItem.RecordNumbers
            .Select(record => new { record, zoneName = labelField.ValueString[record] })
            .Where(_ => TierSupport.gobjLocalTier.DmrWorkgroups.ListValidWorkgroupsForZone(
                    provider,
                    workgroupUiid,
                    _.zoneName,
                    recordNumber)
                .Any())
            .Select(a => a.zoneName);
    }

        internal virtual IEnumerable<string> GetListOfZoneNamesForCurrentNetworkWithCurrentZone(Iprovider provider, string workgroupUiid, int recordNumber)
        {
            // Puts the row-zero zone name in front of the filtered names, so that default is
            // offered first whether or not it passes the workgroup filter.
            IEnumerable<string> zoneNames = new[] { TierSupport.gobjLocalTier.DmrZones.DimensionNameRowZero(provider) }.Concat(
                  GetListOfZoneNamesForCurrentNetwork(provider, workgroupUiid, recordNumber));

            return zoneNames;

        }
        /// <summary>
        /// Queues the reset of the startup, home and default GPS assignments and the removal of the
        /// workgroup subscriptions that use the given zone and workgroup in the given network.
        /// </summary>
        /// <param name="provider"></param>
        /// <param name="zoneName"></param>
        /// <param name="workgroupName"></param>
        /// <param name="network"></param>
        /// <param name="cleanup"></param>
        /// <param name="useVirtual"></param>
        /// <param name="showMessages"></param>
        public virtual void ResetWorkgroupSubscriptionsAndReportChanges(Iprovider provider, string zoneName, string workgroupName, int network, DependencyCleanup cleanup, bool useVirtual, bool showMessages)
        {
            // Nothing is changed directly: every reset and deletion is queued on cleanup as an
            // action keyed by item id and record, with message text naming the network.
            int networkRecord = TierSupport.gobjLocalTier.TrunkedNetworks.GetNetworkRecordNumber(provider, network);

            string networkName = TierSupport.gobjLocalTier.TrunkedNetworks.GetNetworkName(provider, network);

            IdbItem radioUnitId = provider.Torso().DSDBM_MPT_D_RU_RADIO_UNIT.DbItem;
            DSDBM_MPT_D_RU_RADIO_UNITRow MPT_D_RU_RADIO_UNIT = provider.Torso().DSDBM_MPT_D_RU_RADIO_UNIT[networkRecord];

            // The startup reset is queued only when both the startup zone and the startup
            // workgroup equal the given names; ResetStartup then clears both to empty strings.
            if (MPT_D_RU_RADIO_UNIT.DSDBM_DMR_STARTUP_ZONE_NAME == zoneName
             && MPT_D_RU_RADIO_UNIT.DSDBM_DMR_STARTUP_WORKGROUP_NAME == workgroupName)
            {
                cleanup.AddAction(radioUnitId.ItemID, networkRecord,record => ResetStartup(radioUnitId, record), Properties.Resources.StartupAssignmentForTheFollowingWillBeReset, networkName);
            }

            if (MPT_D_RU_RADIO_UNIT.DSDBM_DMR_HOME_ZONE_NAME == zoneName
             && MPT_D_RU_RADIO_UNIT.DSDBM_DMR_HOME_WORKGROUP_NAME == workgroupName)
            {
                // The home reset uses ResetHome, which sets the row-zero zone and workgroup names
                // instead of empty strings.
                cleanup.AddAction(radioUnitId.ItemID, networkRecord,record => ResetHome(radioUnitId, record, provider), Properties.Resources.HomeAssignmentForTheFollowingWillBeReset, networkName);
            }

            DSDBM_MPT_DATA_PARAMETERS MPT_DATA_PARAMETERS = provider.Torso().DSDBM_MPT_DATA_PARAMETERS;
            // The data parameters row is read at the same record number as the network's radio
            // unit record.
            DSDBM_MPT_DATA_PARAMETERSRow dataParamsRow = MPT_DATA_PARAMETERS[networkRecord];

            if (dataParamsRow.DSDBM_GPS_DEFAULT_ZONE_NAME == zoneName
                && dataParamsRow.DSDBM_GPS_DEFAULT_WORKGROUP_NAME == workgroupName)
            {
                cleanup.AddAction(MPT_DATA_PARAMETERS.DbItem.ItemID, networkRecord, record => TierSupport.gobjLocalTier.Gps.ResetDefaultZoneAndWorkgroup(provider, dataParamsRow), Properties.Resources.DefaultGpsAssignmentForTheFollowingWillBeReset, networkName);
            }

            // useVirtual picks either the virtual membership table with its network column or the
            // raw groups table with RawNetworkIdField; the zone and workgroup name columns have
            // the same names in both.
            IdbItem zoneSubscriptions = provider.Items[useVirtual ? (int)Garteno.DataSchema.dsdbm_items_main.DSDBM_GROUP_MEMBERSHIP : (int)Garteno.DataSchema.dsdbm_items_main.DSDBM_MPT_GROUPS];
            IdbField subscriptionWorkgroup = zoneSubscriptions.Fields["DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME"];
            IdbField subscriptionZone = zoneSubscriptions.Fields["DSDBM_GROUP_MEMBERSHIP_ZONE_NAME"];
            IdbField subscriptionNetwork = zoneSubscriptions.Fields[useVirtual ? NetworkIdField : RawNetworkIdField];
            IdbField subscriptionIsSubscribed = zoneSubscriptions.Fields["DSDBM_MPT_GROUP_IS_SUBSCRIBED"];

            // Grab the zone-based subscriptions affected and either remove or reset them
            IEnumerable<int> matchingWorkgroupSubscriptions = zoneSubscriptions.RecordNumbers
                .Where(subscription => subscriptionWorkgroup.ValueString[subscription] == workgroupName  &&
                                       subscriptionNetwork.ValueLong[subscription] == network);

            // Matching rows are visited from the last back, so delete actions are queued for the
            // highest record numbers first.
            foreach (int subscriptionRecord in matchingWorkgroupSubscriptions.Reverse())
            {
                // A row in the given zone is queued for removal, with a message only when
                // showMessages is set.
                if (subscriptionZone.ValueString[subscriptionRecord] == zoneName)
                {
                    if (showMessages)
                    {
                        cleanup.AddMessage(zoneSubscriptions.ItemID,
                                       Properties.Resources.WorkgroupSubscriptionsToTheFollowingWillBeRemoved,
                                       TierSupport.gobjLocalTier.Matrix.FormatNetworkWorkgroupZone(networkName, workgroupName, zoneName));
                    }

                    cleanup.AddAction(zoneSubscriptions.ItemID, subscriptionRecord, record => zoneSubscriptions.DeleteRecord(record));
                }

                // A row on the row-zero zone is removed only when zoneName is the one zone listed
                // with an assignment of a type allowed for the row's subscribed value. Example: if
                // allowed assignments exist only in zone A and zoneName is A, the row is removed;
                // if zone B also has one, it stays.
                if (subscriptionZone.ValueString[subscriptionRecord] == TierSupport.gobjLocalTier.DmrZones.DimensionNameRowZero(provider))
                {
                    dsdbm_mptGroupIsSubscribed_t subscriptionType = (dsdbm_mptGroupIsSubscribed_t)subscriptionIsSubscribed.ValueLong[subscriptionRecord];
                    HashSet<uimpdm_matrixElementType_t> allowedAssignmentTypes = TierSupport.gobjLocalTier.DmrWorkgroups.AssignmentTypesAllowedForZoneSubscriptions(subscriptionType);
                    IEnumerable<string> allowedZoneAssignments = TierSupport.gobjLocalTier.Matrix.GetZonesWithAssignmentsForWorkgroup(provider, workgroupName, allowedAssignmentTypes);
                    if (allowedZoneAssignments.Count() == 1 && allowedZoneAssignments.First() == zoneName)
                    {
                        if (showMessages)
                        {
                            cleanup.AddMessage(zoneSubscriptions.ItemID,
                                           Properties.Resources.WorkgroupSubscriptionsToTheFollowingWillBeRemoved,
                                           TierSupport.gobjLocalTier.Matrix.FormatNetworkWorkgroupZone(networkName, workgroupName, zoneName));
                        }

                        cleanup.AddAction(zoneSubscriptions.ItemID, subscriptionRecord, record => zoneSubscriptions.DeleteRecord(record));
                    }
                }
            }
        }

        /// <summary>
        /// Clears both startup names to empty strings;
        /// DoAllNetworksHaveAValidStartupZoneAndWorkgroup then rejects the network until new names
        /// are set.
        /// </summary>
        public void ResetStartup(IdbItem radioUnitId, int recordNumber)
        {
            radioUnitId.Fields["DSDBM_DMR_STARTUP_ZONE_NAME"].ValueString[recordNumber] = string.Empty;
            radioUnitId.Fields["DSDBM_DMR_STARTUP_WORKGROUP_NAME"].ValueString[recordNumber] = string.Empty;
        }

        /// <summary>
        /// Sets the home zone and workgroup to their dimensions' row-zero names rather than empty
        /// strings.
        /// </summary>
        public void ResetHome(IdbItem radioUnitId, int recordNumber, Iprovider provider)
        {
            radioUnitId.Fields["DSDBM_DMR_HOME_ZONE_NAME"].ValueString[recordNumber] = TierSupport.gobjLocalTier.DmrZones.DimensionNameRowZero(provider);
            radioUnitId.Fields["DSDBM_DMR_HOME_WORKGROUP_NAME"].ValueString[recordNumber] = TierSupport.gobjLocalTier.DmrWorkgroups.DimensionNameRowZero(provider);
        }

        /// <summary>
        /// Blocks with a message and returns false when IsAnyStartUpOrHomeWorkgroupHidden finds a
        /// hidden workgroup.
        /// </summary>
        public bool FinalValidateStartUpAndHomeAssignments(Itier tier)
        {
            if (IsAnyStartUpOrHomeWorkgroupHidden(tier.CurrentProvider))
            {
                tier.Messenger.MsgBox(Properties.Resources.StartUpOrHomeWorkgroupsContainHiddenWorkgroups,
                                      MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Pairs the networks item and the radio unit item by record position, so record n of one
        /// is checked together with record n of the other.
        /// </summary>
        public bool IsAnyStartUpOrHomeWorkgroupHidden(Iprovider provider)
        {
            IdbItem networksItem = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.DSDBM_MPT_NETWORKS];

            IdbItem networkIdItem = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.DSDBM_MPT_D_RU_RADIO_UNIT];
            int networkId = 0;

            string startupWorkgroup = null;
            string homeWorkgroup = null;

            // Check each record in the networkId
            for (int record = 1; record <= networksItem.RecordCount; record++)
            {
                /// <summary>
                /// The network id passed to IsRawWorkgroupHidden is the stored id plus one;
                /// example: stored id 0 checks network 1.
                /// </summary>
                networkId = networksItem.Fields["DSDBM_MPT_NETWORKS_ID"].ValueLong[record] + 1;
                startupWorkgroup = networkIdItem.Fields["DSDBM_DMR_STARTUP_WORKGROUP_NAME"].ValueString[record];
                homeWorkgroup = networkIdItem.Fields["DSDBM_DMR_HOME_WORKGROUP_NAME"].ValueString[record];

                /// <summary>
                /// A name is checked only when it is not empty and not the row-zero workgroup name;
                /// the FromSelector text is skipped for the startup workgroup only. The loop
                /// returns true at the first hidden match.
                /// </summary>
                if ((!string.IsNullOrEmpty(startupWorkgroup) 
                        && startupWorkgroup != Properties.Resources.FromSelector
                        && startupWorkgroup != TierSupport.gobjLocalTier.DmrWorkgroups.DimensionNameRowZero(provider) 
                        && TierSupport.gobjLocalTier.DmrWorkgroups.IsRawWorkgroupHidden(provider, startupWorkgroup, networkId))
                 || (!string.IsNullOrEmpty(homeWorkgroup)    
                        && homeWorkgroup != TierSupport.gobjLocalTier.DmrWorkgroups.DimensionNameRowZero(provider)     
                        && TierSupport.gobjLocalTier.DmrWorkgroups.IsRawWorkgroupHidden(provider, homeWorkgroup, networkId)))
                {
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// When the assignment changes, the subscriptions referencing said assignments need to be cleaned up if the change can make them invalid
        /// </summary>
        /// <param name="provider">The provider.</param>
        /// <param name="zoneName">Name of the zone.</param>
        /// <param name="workgroupName">Name of the workgroup.</param>
        /// <param name="network">The network.</param>
        /// <param name="newValue">The new value.</param>
        /// <param name="cleanup">The cleanup.</param>
        public void CleanupSubscriptionsForAssignmentTypeChange(Iprovider provider, string zoneName,
            string workgroupName, int network, uimpdm_matrixElementType_t newValue, DependencyCleanup cleanup)
        {
            // Works on the virtual table and matches rows by workgroup name only; network is used
            // just to build the network name shown in the messages.
            IdbItem zoneSubscriptions = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.DSDBM_GROUP_MEMBERSHIP];
            IdbField subscriptionWorkgroup = zoneSubscriptions.Fields["DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME"];
            IdbField subscriptionZone = zoneSubscriptions.Fields["DSDBM_GROUP_MEMBERSHIP_ZONE_NAME"];
            IdbField subscriptionIsSubscribed = zoneSubscriptions.Fields["DSDBM_MPT_GROUP_IS_SUBSCRIBED"];

            string networkName = TierSupport.gobjLocalTier.TrunkedNetworks.GetNetworkName(provider, network);

            IEnumerable<int> subscriptionsAffected = zoneSubscriptions.RecordNumbers
                .Where(subscription => subscriptionWorkgroup.ValueString[subscription] == workgroupName);

            foreach (int subscriptionRecord in subscriptionsAffected)
            {
                // The assignment types allowed for the row's subscribed value decide whether
                // newValue invalidates the row; if newValue is among them, the row is left alone.
                dsdbm_mptGroupIsSubscribed_t subscriptionType = (dsdbm_mptGroupIsSubscribed_t) subscriptionIsSubscribed.ValueLong[subscriptionRecord];
                HashSet<uimpdm_matrixElementType_t> allowedAssignmentTypes = TierSupport.gobjLocalTier.DmrWorkgroups.AssignmentTypesAllowedForZoneSubscriptions(subscriptionType);
                if ( allowedAssignmentTypes.Contains(newValue) == false)
                {
                    // A row in the changed zone is queued for deletion with its message.
                    if (subscriptionZone.ValueString[subscriptionRecord] == zoneName)
                    {
                        AddCleanupAction(cleanup, TierSupport.gobjLocalTier.Matrix.FormatNetworkWorkgroupZone(networkName, workgroupName, zoneName), zoneSubscriptions, subscriptionRecord);
                    }
                    
                    // A row on the row-zero zone is queued only when zoneName is the single zone
                    // listed with an allowed assignment for the workgroup, the same test
                    // ResetWorkgroupSubscriptionsAndReportChanges applies.
                    if (subscriptionZone.ValueString[subscriptionRecord] == TierSupport.gobjLocalTier.DmrZones.DimensionNameRowZero(provider))
                    {
                        IEnumerable<string> allowedZoneAssignments = TierSupport.gobjLocalTier.Matrix.GetZonesWithAssignmentsForWorkgroup(provider, workgroupName, allowedAssignmentTypes);
                        if (allowedZoneAssignments.Count() == 1 && allowedZoneAssignments.First() == zoneName)
                        {
                            AddCleanupAction(cleanup, TierSupport.gobjLocalTier.Matrix.FormatNetworkWorkgroupZone(networkName, workgroupName, zoneName), zoneSubscriptions, subscriptionRecord);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Queues the removal message and a delete of recordNumber in zoneSubscriptions together,
        /// so every deletion queued through here has a matching message.
        /// </summary>
        private void AddCleanupAction(DependencyCleanup cleanup, string networkWorkgroupZone,
            IdbItem zoneSubscriptions, int recordNumber)
        {
            cleanup.AddMessage(zoneSubscriptions.ItemID, Properties.Resources.WorkgroupSubscriptionsToTheFollowingWillBeRemoved, networkWorkgroupZone);
            cleanup.AddAction(zoneSubscriptions.ItemID, recordNumber, record => zoneSubscriptions.DeleteRecord(record));
        }


        /// <summary>
        /// Links a raw subscription row to its assignment by finding the one whose zone and
        /// workgroup references equal the row's. It then stores a zero-based assignment reference
        /// and, for GROUP and INDIVIDUAL elements, the prefix and ident of the referenced talkgroup
        /// or individual.
        /// </summary>
        private void SetGroupSubscriptionFieldsFromAssignment(Iprovider provider, IdbItem rawItem, int recordNumber, int startupRecord)
        {
            // Find the matching assignment
            
            int zoneRef = rawItem.Fields["DSDBM_MPT_GROUP_ZONE_REF"].ValueLong[recordNumber];
            int workgroupRef = rawItem.Fields["DSDBM_MPT_GROUP_WORKGROUP_REF"].ValueLong[recordNumber];

            // A ZONE_A reference is replaced by the startup row's zone reference for the lookup
            // only; the row's own zone reference is not changed.
            if (zoneRef == (int)dsdbm_groupsZoneRef_t.ZONE_A)
            {
                zoneRef = rawItem.Fields["DSDBM_MPT_GROUP_ZONE_REF"].ValueLong[startupRecord];
            }

            IdbItem rawAssignmentItem = provider.Items[(int) TierSupport.gobjLocalTier.DmrAssignments.RawItemNumber];
            // FindMatch on both columns gives the matching record number, or 0 when nothing
            // matches, which is what the check below relies on.
            int lookedUpRecordNumber = rawAssignmentItem.FindMatch(new[]
                {
                    "DSDBM_MATRIX_ZONE_REF",
                    "DSDBM_MATRIX_WORKGROUP_REF"
                }, new object[]
                {
                    zoneRef,
                    workgroupRef
                }, MatchType.EQUAL_TO);

            if (lookedUpRecordNumber != 0)
            {               
                // Example: assignment record 7 is stored as reference 6 and marked SET.
                rawItem.Fields["DSDBM_MPT_GROUP_ASSIGNMENT_REF"].ValueLong[recordNumber] = lookedUpRecordNumber - 1;
                rawItem.Fields["DSDBM_MPT_GROUP_ASSIGNMENT_REF_SET"].ValueLong[recordNumber] = (int)dsdbm_groupsAssignmentRefSet_t.SET;

                // Fill in the prefix and ident from the assignment
                uimpdm_matrixElementType_t elementType = (uimpdm_matrixElementType_t)rawAssignmentItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].ValueLong[lookedUpRecordNumber];
                if (elementType == uimpdm_matrixElementType_t.GROUP
                 || elementType == uimpdm_matrixElementType_t.INDIVIDUAL)
                {
                    // The element reference is zero-based, so reference 3 reads talkgroup or
                    // individual record 4.
                    int rawTalkgroupIndividualRecordNumber = rawAssignmentItem.Fields["DSDBM_MATRIX_ELEMENT_REF"].ValueLong[lookedUpRecordNumber] + 1;
                    IdbItem rawIndividualItem = provider.Items[(int) Garteno.DataSchema.dsdbm_items_main.DSDBM_TALKGROUP_OR_INDIVIDUAL];
                    rawItem.Fields["DSDBM_MPT_GROUP_PREFIX"].ValueLong[recordNumber] = rawIndividualItem.Fields["DSDBM_TALKGROUP_INDIVIDUAL_PREFIX"].ValueLong[rawTalkgroupIndividualRecordNumber];
                    rawItem.Fields["DSDBM_MPT_GROUP_IDENT"].ValueLong[recordNumber] = rawIndividualItem.Fields["DSDBM_TALKGROUP_INDIVIDUAL_IDENT"].ValueLong[rawTalkgroupIndividualRecordNumber];
                }
            }
            else
            {
                // With no matching assignment the reference is 0 and marked UNSET, so only the SET
                // flag tells this apart from a match on assignment record 1.
                rawItem.Fields["DSDBM_MPT_GROUP_ASSIGNMENT_REF"].ValueLong[recordNumber] = 0;
                rawItem.Fields["DSDBM_MPT_GROUP_ASSIGNMENT_REF_SET"].ValueLong[recordNumber] = (int)dsdbm_groupsAssignmentRefSet_t.UNSET;
            }
        }

        /// <summary>
        /// Refuses without a message when the zone/workgroup UI flag is NO, and with a message when
        /// the virtual assignments table has no records.
        /// </summary>
        public bool CanAddWorkgroupSubscription(Itier tier)
        {
            Iprovider provider = tier.CurrentProvider;

            IdbField useWorkgroupUiField =
                provider.Items[(int) Garteno.DataSchema.dsdbm_items_main.DSDBM_MPT_DATA_PARAMETERS]
                    .Fields["DSDBM_MPT_USE_ZONE_WORKGROUP_UI"];

            if (useWorkgroupUiField.ValueLong[1] == (int) dsdbm_mptUseZoneWorkgroupUi_t.NO)
            {
                return false;
            }

            if (provider
                    .Items[(int) TierSupport.gobjLocalTier.DmrAssignments.VirtualItemNumber]
                    .RecordCount == 0)
            {
                tier.Messenger.MsgBox(
                    Properties.Resources
                        .CannotCreateWorkgroupSubscriptionsWhenNoWorkgroupAssignmentsExist,
                    MsgBoxStyle.Exclamation);

                return false;
            }

            return true;
        }

        /// <summary>
        /// Fails with a message when any radio unit record has an empty startup zone or workgroup
        /// name; the FromSelector text counts as set.
        /// </summary>
        public virtual bool DoAllNetworksHaveAValidStartupZoneAndWorkgroup(Itier tier)
        {
            Iprovider provider = tier.CurrentProvider;
            IdbItem networks= provider.Items[(int) Garteno.DataSchema.dsdbm_items_main.DSDBM_MPT_D_RU_RADIO_UNIT];
            IdbField startupZoneName = networks.Fields["DSDBM_DMR_STARTUP_ZONE_NAME"];
            IdbField startupWorkgoupName = networks.Fields["DSDBM_DMR_STARTUP_WORKGROUP_NAME"];

            IEnumerable<int> invalidNetworks = networks.RecordNumbers.Where(record =>
                string.IsNullOrEmpty(startupZoneName.ValueString[record])
                || string.IsNullOrEmpty(startupWorkgoupName.ValueString[record]));

            if (invalidNetworks.Any())
            {
                tier.Messenger.MsgBox(
                    Properties.Resources.AllNetworksMustHaveStartupZonesAndWorkgroups, MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Clears the zone/workgroup UI flag in record 1 of the destination's data parameters, then
        /// has TrunkedUserInterface reset raw items on the destination; the flag is written before
        /// that call runs.
        /// </summary>
        public void BackwardsCompatibilityCorrectForWorkgroupUi(Itier tier, Iprovider sourceProvider, Iprovider destinationProvider)
        {
            // Turn the workgroup UI off
            IdbField useWorkgroupUiField =
                destinationProvider.Items[(int) Garteno.DataSchema.dsdbm_items_main.DSDBM_MPT_DATA_PARAMETERS]
                    .Fields["DSDBM_MPT_USE_ZONE_WORKGROUP_UI"];
            useWorkgroupUiField.ValueLong[1] = (int) dsdbm_mptUseZoneWorkgroupUi_t.NO;

            // Reset the raw items to their defaults where required
            TierSupport.gobjLocalTier.TrunkedUserInterface.ResetRawItemsToDefaultsIfRequiresWorkgroupUI(destinationProvider);
        }

        /// <summary>
        /// Gives a newly added network record its startup zone and workgroup defaults through the
        /// two update methods.
        /// </summary>
        public void PostAddNetworkProcessing(Iprovider provider, int networkRecordNumber)
        {
            UpdateStartupZone(provider, new[] {networkRecordNumber});
            UpdateStartupWorkgroup(provider, new[] { networkRecordNumber });
        }

        /// <summary>
        /// Sets the startup zone of each listed radio unit record to the FromSelector text when
        /// zones come from the selector, and to an empty string otherwise; an empty list changes
        /// nothing.
        /// </summary>
        public void UpdateStartupZone(Iprovider provider, IEnumerable<int> networkRecords)
        {
            IdbItem networksItem = provider.Items[(int) Garteno.DataSchema.dsdbm_items_main.DSDBM_MPT_D_RU_RADIO_UNIT];
            IdbField zoneName = networksItem.Fields["DSDBM_DMR_STARTUP_ZONE_NAME"];
            string defaultValue = null;
            if (TierSupport.gobjLocalTier.TrunkedSelectors.UsingZones(provider))
            {
                defaultValue = Properties.Resources.FromSelector;
            }
            else
            {
                defaultValue = string.Empty;    
            }


            foreach (int networkRecord in networkRecords)
            {
                zoneName.ValueString[networkRecord] = defaultValue;
            }
        }

        /// <summary>
        /// Works like UpdateStartupZone for the startup workgroup, keyed on whether workgroups come
        /// from the selector.
        /// </summary>
        public void UpdateStartupWorkgroup(Iprovider provider, IEnumerable<int> networkRecords)
        {
            IdbItem networksItem = provider.Items[(int) Garteno.DataSchema.dsdbm_items_main.DSDBM_MPT_D_RU_RADIO_UNIT];
            IdbField workgoupName = networksItem.Fields["DSDBM_DMR_STARTUP_WORKGROUP_NAME"];

            string defaultValue = null;
            if (TierSupport.gobjLocalTier.TrunkedSelectors.UsingWorkgroups(provider))
            {
                defaultValue = Properties.Resources.FromSelector;
            }
            else 
            {
                defaultValue = string.Empty;    
            }
            


            foreach (int networkRecord in networkRecords)
            {
                workgoupName.ValueString[networkRecord] = defaultValue;
            }
        }

        /// <summary>
        /// True only when the row's select attributes value is DYNAMIC_P_ON or
        /// SINGLE_DYNAMIC_PY_ON.
        /// </summary>
        public virtual bool ShouldGroupSelectBeEnabled(Iprovider provider, int recordNumber)
        {
            IdbItem workgroupAddressesItem =
                provider.Items[(int) Garteno.DataSchema.dsdbm_items_main.DSDBM_GROUP_MEMBERSHIP];
            IdbField isTxSubscribedField = workgroupAddressesItem.Fields["DSDBM_GROUP_MEMBERSHIP_GROUP_SELECT_ATTRIBUTES"];
            dsdbm_groupSelect_t isTxSubscription =
                (dsdbm_groupSelect_t) isTxSubscribedField.ValueLong[recordNumber];

            return isTxSubscription == dsdbm_groupSelect_t.DYNAMIC_P_ON ||
                   isTxSubscription == dsdbm_groupSelect_t.SINGLE_DYNAMIC_PY_ON;
        }

        public void GetZonesComboItems(Iprovider provider, List<string> comboItems, string uiid, int recordNumber)
        {
            // Refills comboItems for the zone column named by uiid; an unknown uiid throws
            // ArgumentException after the list has already been cleared.
            comboItems.Clear();
            switch (uiid)
            {
                case "DSDBM_DMR_STARTUP_ZONE_NAME":
                    // With zones taken from the selector, the startup zone offers only the
                    // FromSelector text, and this break leaves the switch before any zone list is
                    // added.
                    if (TierSupport.gobjLocalTier.TrunkedSelectors.UsingZones(provider))
                    {
                        comboItems.Add(Properties.Resources.FromSelector);
                        break;
                    }

                    // The startup list leaves out the row-zero zone name and checks workgroups
                    // with record number 0.
                    comboItems.AddRange(GetListOfZoneNamesForCurrentNetwork(provider, "DSDBM_DMR_STARTUP_WORKGROUP_NAME", 0));
                    break;
                case "DSDBM_DMR_HOME_ZONE_NAME":
                    // The home, membership and GPS zone lists all put the row-zero zone name
                    // first; only membership and GPS pass the caller's record number through.
                    comboItems.AddRange(
                        GetListOfZoneNamesForCurrentNetworkWithCurrentZone(provider, "DSDBM_DMR_HOME_WORKGROUP_NAME", 0));
                    break;
                case "DSDBM_GROUP_MEMBERSHIP_ZONE_NAME":
                    comboItems.AddRange(GetListOfZoneNamesForCurrentNetworkWithCurrentZone(provider, "DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME", recordNumber));
                    break;
                case "DSDBM_GPS_DEFAULT_ZONE_NAME":
                    comboItems.AddRange(GetListOfZoneNamesForCurrentNetworkWithCurrentZone(provider, "DSDBM_GPS_DEFAULT_WORKGROUP_NAME", recordNumber));
                    break;
                default:
                    throw new ArgumentException();
            }
        }
    }
}
