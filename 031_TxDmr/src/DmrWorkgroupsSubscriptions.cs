/*
 * Keeps a radio's DMR workgroup subscriptions in two forms and converts between them: a raw group
 * item holding every network's subscriptions with zone and workgroup as zero-based record
 * references, and a virtual membership item holding only the current network's subscriptions by
 * name. PostReadProcessing turns references into names, moves each network's leading startup and
 * home records into the radio unit ID item and fills the virtual item through CopyRawToVirtual;
 * CopyVirtualToRaw and PreWriteProcessing reverse this. Other methods feed the editing grids,
 * validate input, queue deletions in a DependencyCleanup when zones, workgroups or assignment
 * types change, and repair converted data.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using Microsoft.VisualBasic;
using Garteno;
using Garteno.XpaPublicInterface;
using Types;
using XpaCore;
using XpaCore.CommonTier.MptDmrTrunking;

namespace TxDmr
{
    using TerminalSupportSoftwareResources = TerminalSupportSoftwareResources.Properties.Resources;

    /// <summary>
    /// Holds no fields of its own; every item and field it uses is reached through the provider
    /// passed in or through TierSupport.gobjLocalTier, so each call works on whatever data that
    /// provider holds at the time of the call.
    /// </summary>
    internal class DmrWorkgroupsSubscriptions
    {
        /// <summary>
        /// Item number of the per-network virtual membership item that the grid edits;
        /// RawItemNumber names its all-network raw counterpart.
        /// </summary>
        public dsdbm_items_main VirtualItemNumber
        {
            get { return dsdbm_items_main.DSDBM_ITEMS_GROUP_MEMBERSHIP_VIRTUAL; }
        }

        /// <summary>
        /// These zone and workgroup name fields are read and written on records of both the virtual
        /// item and the raw item, as PreWriteProcessing and PostReadProcessing do when they move
        /// names in and out of the raw records.
        /// </summary>
        public string ZoneNameField
        {
            get { return dsdbm_items_group_membership_virtual_fieldnames.DSDBM_GROUP_MEMBERSHIP_ZONE_NAME; }
        }

        public string WorkgroupNameField
        {
            get { return dsdbm_items_group_membership_virtual_fieldnames.DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME; }
        }

        /// <summary>
        /// Network ID field name on the raw item; the virtual item uses NetworkIdField instead, and
        /// IdField simply returns NetworkIdField.
        /// </summary>
        public string RawNetworkIdField
        {
            get { return dsdbm_items_mpt_groups_fieldnames.DSDBM_MPT_GROUPS_NETWORK_ID; }
        }

        public string NetworkIdField
        {
            get { return dsdbm_items_group_membership_virtual_fieldnames.DSDBM_GROUP_MEMBERSHIP_NETWORK_ID; }
        }

        public string IdField
        {
            get { return NetworkIdField; }
        }

        public dsdbm_items_main RawItemNumber
        {
            get { return dsdbm_items_main.DSDBM_ITEMS_MPT_GROUPS; }
        }

        /// <summary>
        /// Fills defaults into the record just added to the virtual item, which is taken to be the
        /// last one (RecordCount). The zone becomes the zone dimension's row-zero name, the
        /// workgroup the first valid workgroup for that zone, and the scan group the first
        /// scan-group label. Each First() call throws if its list is empty, so at least one valid
        /// workgroup and one scan-group label must exist before a record is added. Always returns
        /// true.
        /// </summary>
        public bool PostAddProcessing(Iprovider provider)
        {
            var virtualItem = ((IPartitionReader)provider).Items[(int)VirtualItemNumber];
            var subscriptionRecord = virtualItem.RecordCount;

            virtualItem.Fields[NetworkIdField].set_ValueLong(subscriptionRecord, ((MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks).GetCurrentNetworkId(provider));
            virtualItem.Fields[ZoneNameField].set_ValueString(subscriptionRecord, TierSupport.gobjLocalTier.DmrZones.DimensionNameRowZero(provider));

            // The same row-zero zone name that was just stored is passed as the zone, so the
            // workgroup chosen always belongs to the zone written on this record.
            virtualItem.Fields[WorkgroupNameField].set_ValueString(subscriptionRecord, TierSupport.gobjLocalTier.DmrWorkgroups.ListValidWorkgroupsForZone(provider, WorkgroupNameField, TierSupport.gobjLocalTier.DmrZones.DimensionNameRowZero(provider), subscriptionRecord).First());

            virtualItem.Fields[dsdbm_items_group_membership_virtual_fieldnames.DSDBM_GROUP_MEMBERSHIP_GROUP_SCAN_GROUP].set_ValueString(subscriptionRecord, GetScanGroupComboItems(provider).First());

            return true;
        }

        /// <summary>
        /// Replaces whatever the caller's list holds with every scan-group label, in record order.
        /// </summary>
        public void GetScanGroupComboItems(Iprovider provider, List<string> comboItems)
        {
            comboItems.Clear();
            comboItems.AddRange(GetScanGroupComboItems(provider));
        }

        /// <summary>
        /// Returns a lazy sequence: labels are read from the scan-group item only when the caller
        /// enumerates it, so records changed between the call and the enumeration show their new
        /// values.
        /// </summary>
        public IEnumerable<string> GetScanGroupComboItems(Iprovider provider)
        {
            var scanLabelsItem = ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_SCAN_GROUPS];
            var labelField = scanLabelsItem.Fields[dsdbm_items_scan_group_fieldnames.DSDBM_SCAN_GROUP_LABEL];

            return scanLabelsItem.RecordNumbers.Select(record => labelField.get_ValueString(record));
        }

        /// <summary>
        /// Returns the first label, in record order, whose network ID equals networkId; First()
        /// throws when the network has no label record.
        /// </summary>
        public string GetFirstScanGroupLabel(Iprovider provider, int networkId)
        {
            var scanLabelsMptItem = ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_MPT_GROUP_SCAN_LABELS];
            var scanGroupLabelsField = scanLabelsMptItem.Fields[dsdbm_items_scan_group_fieldnames.DSDBM_SCAN_GROUP_LABEL];
            var networkIdField = scanLabelsMptItem.Fields[dsdbm_items_mpt_group_scan_labels_fieldnames.DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID];

            var labels = scanLabelsMptItem.RecordNumbers.Where(record => networkIdField.get_ValueLong(record) == networkId).Select(record => scanGroupLabelsField.get_ValueString(record));

            return labels.First();
        }

        /// <summary>
        /// Renames a scan-group label everywhere it is shown: every occurrence of the label
        /// currently stored for record is replaced with value in the membership item and in the DMR
        /// group-assignment virtual item, and each grid is refreshed. The old label is read from
        /// the label item, so this must run while that item still holds the old text; if it already
        /// holds value, both replacements change nothing.
        /// </summary>
        public void UpdateScanLabel(Itier tier, string value, int record)
        {
            IdbItem labelsItem = ((IPartitionReader)tier.CurrentProvider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_SCAN_GROUPS],
                    virtualItem = ((IPartitionReader)tier.CurrentProvider).Items[(int)VirtualItemNumber],
                    dmrAssignmentsItem = ((IPartitionReader)tier.CurrentProvider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_DMR_GROUP_ASSIGNMENTS_VIRTUAL];

            var labelField = labelsItem.Fields[dsdbm_items_scan_group_fieldnames.DSDBM_SCAN_GROUP_LABEL];

            var oldLabelValue = labelField.get_ValueString(record);

            var virtualFieldName = dsdbm_items_group_membership_virtual_fieldnames.DSDBM_GROUP_MEMBERSHIP_GROUP_SCAN_GROUP;
            virtualItem.Fields[virtualFieldName].ReplaceString(oldLabelValue, value);
            // RefreshGridByUIID is keyed by the field name just changed, so virtualFieldName
            // doubles as the UI id of the grid column to redraw.
            tier.Messenger.RefreshGridByUIID(virtualFieldName);

            virtualFieldName = dsdbm_items_dmr_group_assignments_virtual_fieldnames.DSDBM_DMR_GROUP_SCAN_GROUP_NAME;
            dmrAssignmentsItem.Fields[virtualFieldName].ReplaceString(oldLabelValue, value);
            tier.Messenger.RefreshGridByUIID(virtualFieldName);
        }

        /// <summary>
        /// Rebuilds the virtual item for the newly chosen network and then refreshes the zone
        /// column; it always reports success.
        /// </summary>
        public bool OnChangeTrunkedNetwork(Itier tier, int newTrunkedNetworkId)
        {
            CopyRawToVirtual(tier.CurrentProvider, newTrunkedNetworkId);
            tier.Messenger.RefreshGridByUIID(dsdbm_items_group_membership_virtual_fieldnames.DSDBM_GROUP_MEMBERSHIP_ZONE_NAME);
            return true;
        }

        /// <summary>
        /// Rebuilds the virtual item from the raw records whose network ID equals
        /// newTrunkedNetworkId. The virtual item is emptied first even when the workgroup UI is
        /// off, so it stays empty in that case. After the filtered copy, the loop pairs virtual
        /// record n with the nth matching raw record, relying on the copy keeping raw order into an
        /// empty item; for example raw records 4, 7 and 9 of the network map to virtual records 1,
        /// 2 and 3.
        /// </summary>
        public void CopyRawToVirtual(Iprovider provider, int newTrunkedNetworkId)
        {
            var virtualItem = ((IPartitionReader)provider).Items[(int)VirtualItemNumber];
            virtualItem.EmptyItem(true);

            if (!TierSupport.gobjLocalTier.TrunkedUserInterface.UseWorkgroupUI(provider))
                return;

            IdbItem rawItem = ((IPartitionReader)provider).Items[(int) RawItemNumber];
            rawItem.CopyToItemByFilterLong(virtualItem, RawNetworkIdField, newTrunkedNetworkId);


            // Matching raw record numbers in ascending order; indexing with record - 1 turns the
            // 1-based virtual record number into the position of its raw source.
            int[] arecordsForCurrentNetwork = rawItem.RecordNumbers.Where(record => rawItem.Fields[RawNetworkIdField].get_ValueLong(record) == newTrunkedNetworkId).ToArray();
            for(int record = 1; record <= virtualItem.RecordCount; record++)
            {
                /// <summary>
                /// The network ID is set on each virtual record because the virtual item reads it
                /// from NetworkIdField, a different field from the RawNetworkIdField the copy
                /// filtered on.
                /// </summary>
                virtualItem.Fields[NetworkIdField].set_ValueLong(record, newTrunkedNetworkId);

                int rawRecordNumber = arecordsForCurrentNetwork[record - 1];
                virtualItem.Fields[dsdbm_items_group_membership_virtual_fieldnames.DSDBM_GROUP_MEMBERSHIP_GROUP_SELECT_ATTRIBUTES].set_ValueLong(record, rawItem.Fields[dsdbm_items_mpt_groups_fieldnames.DSDBM_MPT_GROUP_SELECT].get_ValueLong(rawRecordNumber));

                /// <summary>
                /// The raw item stores the scan group as a numeric reference;
                /// ScanLabels.GetNameFromRaw turns it into the label shown in the grid, and the
                /// same label is also written onto the raw record under the group-assignment
                /// scan-group-name field.
                /// </summary>
                int rawScanGroupRef = rawItem.Fields[dsdbm_items_mpt_groups_fieldnames.DSDBM_MPT_GROUP_SCAN_GROUP].get_ValueLong(rawRecordNumber);
                var scanLabel = TierSupport.gobjLocalTier.ScanLabels.GetNameFromRaw(provider, newTrunkedNetworkId, rawScanGroupRef);
                virtualItem.Fields[dsdbm_items_group_membership_virtual_fieldnames.DSDBM_GROUP_MEMBERSHIP_GROUP_SCAN_GROUP].set_ValueString(record, scanLabel);
                rawItem.Fields[dsdbm_items_dmr_group_assignments_virtual_fieldnames.DSDBM_DMR_GROUP_SCAN_GROUP_NAME].set_ValueString(rawRecordNumber, scanLabel);
            }
        }

        /// <summary>
        /// Pushes the grid's edits back into the raw item before the form validates; always returns
        /// true.
        /// </summary>
        public bool OnFormValidateRadioUnitId(Itier tier)
        {
            CopyVirtualToRaw(tier.CurrentProvider);
            return true;
        }

        /// <summary>
        /// Writes the virtual item back into the raw item for the current network, doing nothing
        /// unless a trunked network exists and the workgroup UI is on. All raw records of the
        /// network are removed, the remaining count is noted, the virtual records are copied in,
        /// and the records after the noted count are treated as the new copies. Example: 10 raw
        /// records with 4 for this network leave 6; with 3 virtual records, raw records 7, 8 and 9
        /// are filled from virtual records 1, 2 and 3.
        /// </summary>
        internal void CopyVirtualToRaw(Iprovider provider)
        {
            if(!((MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks).TrunkedNetworkExists(provider))
                return;
            if(!TierSupport.gobjLocalTier.TrunkedUserInterface.UseWorkgroupUI(provider))
                return;

            int trunkedNetworkId = ((MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks).GetCurrentNetworkId(provider);
            var rawItem = ((IPartitionReader)provider).Items[(int)RawItemNumber];

            rawItem.EmptyItemByFilterLong(RawNetworkIdField, trunkedNetworkId, true);

            var virtualItem = ((IPartitionReader)provider).Items[(int)VirtualItemNumber];

            // Count after the removal; every record numbered above it is one the copy below adds.
            int newRawRecordNumber = rawItem.RecordCount;

            virtualItem.CopyToItem(rawItem);

            int virtualSubscriptionNumber = 1;
            for (int rawRecordNumber = newRawRecordNumber + 1; rawRecordNumber <= rawItem.RecordCount; rawRecordNumber++)
            {
                // Each new raw record gets the current network ID here, and its select attribute
                // comes from the virtual record at the same position, tracked by
                // virtualSubscriptionNumber.
                rawItem.Fields[RawNetworkIdField].set_ValueLong(rawRecordNumber, trunkedNetworkId);

                rawItem.Fields[dsdbm_items_mpt_groups_fieldnames.DSDBM_MPT_GROUP_SELECT].set_ValueLong(rawRecordNumber, virtualItem.Fields[dsdbm_items_group_membership_virtual_fieldnames.DSDBM_GROUP_MEMBERSHIP_GROUP_SELECT_ATTRIBUTES].get_ValueLong(virtualSubscriptionNumber));

                string scanLabel = virtualItem.Fields[dsdbm_items_group_membership_virtual_fieldnames.DSDBM_GROUP_MEMBERSHIP_GROUP_SCAN_GROUP].get_ValueString(virtualSubscriptionNumber);
                rawItem.Fields[dsdbm_items_dmr_group_assignments_virtual_fieldnames.DSDBM_DMR_GROUP_SCAN_GROUP_NAME].set_ValueString(rawRecordNumber, scanLabel);

                // The label is kept by name on the raw record and also turned back into a numeric
                // reference with ScanLabels.GetIdFromVirtual, the reverse of the GetNameFromRaw
                // call in CopyRawToVirtual.
                rawItem.Fields[dsdbm_items_mpt_groups_fieldnames.DSDBM_MPT_GROUP_SCAN_GROUP].set_ValueLong(rawRecordNumber, TierSupport.gobjLocalTier.ScanLabels.GetIdFromVirtual(provider, scanLabel));

                virtualSubscriptionNumber ++;
            }
        }

        /// <summary>
        /// Limits each network to 32 raw subscription records. Records are grouped by network ID,
        /// and for any group over the limit the records after the first 32 in record order are
        /// deleted. Example: a network with 35 records loses its last three, while a network with
        /// 20 keeps them all. Always returns true.
        /// </summary>
        public bool TruncateZoneSubscriptions(Iprovider provider)
        {
            var rawItem = ((IPartitionReader)provider).Items[(int)RawItemNumber];
            const int maxSubscriptionsPerZone = 32;
            var networkIdField = rawItem.Fields[RawNetworkIdField];

            var resultRecords = from record in rawItem.RecordNumbers
                                select record;

            // Lazy query: it runs once for Any() and again for the foreach; OrderByDescending
            // reads the whole result before the first delete, so deleting does not disturb the
            // grouping being enumerated.
            var duplicateNetworkRecords = from record in resultRecords
                                          group record by networkIdField.get_ValueLong(record) into networkIdGroup
                                          where networkIdGroup.Count() > maxSubscriptionsPerZone
                                          from record in networkIdGroup.Skip(maxSubscriptionsPerZone)
                                          select record;

            if(duplicateNetworkRecords.Any())
                foreach (var record in duplicateNetworkRecords.OrderByDescending(v => v))
                {
                    // Deleting from the highest record number down means removing one record
                    // cannot shift the number of any record still waiting to be deleted.
                    rawItem.DeleteRecord(record);
                }
            
            return true;
        }

        /// <summary>
        /// Prepares the raw item for writing, but only when the workgroup UI flag on the first
        /// networks record is set. For each network in the radio unit ID item it inserts a startup
        /// record and a home record at the front of that network's raw records, then walks every
        /// raw record of the network, the two new ones included, to turn zone and workgroup names
        /// into references and fill prefix and ident. PostReadProcessing removes the two records
        /// again after reading.
        /// </summary>
        public void PreWriteProcessing(Iprovider provider)
        {
            var networkIdsItem = ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_MPT_NETWORKS];

            if (networkIdsItem.Fields[dsdbm_items_mpt_networks_fieldnames.DSDBM_MPT_USE_ZONE_WORKGROUP_UI].get_ValueLong(1) == 0)
                return;

            var rawItem = ((IPartitionReader)provider).Items[(int)RawItemNumber];
            var radioUnitIdsItem    = ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_MPT_UNIT_IDS];
            var workgroupsItem      = ((IPartitionReader)provider).Items[(int)TierSupport.gobjLocalTier.DmrWorkgroups.RawItemNumber];
            var zonesItem           = ((IPartitionReader)provider).Items[(int)TierSupport.gobjLocalTier.DmrZones.RawItemNumber];
            var assignmentsItem     = ((IPartitionReader)provider).Items[(int)TierSupport.gobjLocalTier.DmrAssignments.RawItemNumber];
            
            foreach (var radioUnitIdRecord in radioUnitIdsItem.RecordNumbers)
            {
                var networkId = radioUnitIdsItem.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_MPT_UNIT_ID_NETWORK_ID].get_ValueLong(radioUnitIdRecord);

                // FindLong gives the first raw record of this network, or -1 when the network has
                // none, in which case the pair is appended after the last record.
                var firstRecordForNetwork = rawItem.Fields[RawNetworkIdField].FindLong(networkId);
                if(firstRecordForNetwork == -1)
                    firstRecordForNetwork = rawItem.RecordCount + 1;

                AddHomeAndStartupRecords(provider, networkId, rawItem, firstRecordForNetwork, radioUnitIdsItem, radioUnitIdRecord);

                // Queried after the insertion, so record numbers include the two new records; its
                // first match is the startup record, which SetPrefixAndIdent uses for its zone
                // fallback.
                var recordsInOrder = from record in rawItem.RecordNumbers
                        where rawItem.Fields[RawNetworkIdField].get_ValueLong(record) == networkId
                        select record;

                var firstRecordForNetworkIncludingHomeAndStartup = recordsInOrder.First();

                foreach (var subscription in recordsInOrder)
                {
                    // The reference fields of each record are set before SetPrefixAndIdent reads
                    // them, and the startup record comes first, so its zone reference is already
                    // set when later records fall back to it.
                    SetZoneAndWorkgroupRefFields(rawItem, subscription, assignmentsItem,  networkId, zonesItem, workgroupsItem);
                    SetPrefixAndIdent(provider, rawItem, subscription, firstRecordForNetworkIncludingHomeAndStartup);
                }
            }
        }

        /// <summary>
        /// Converts a raw record's zone and workgroup names into zero-based references into the
        /// zone and workgroup items, matching only rows of networkId. When an assignment of this
        /// network with the replace flag set carries the workgroup name as its assignment name,
        /// that assignment's workgroup name is looked up instead. A found record n is stored as n -
        /// 1, and no match also gives 0, the same as a match on record 1. The network ID is written
        /// again at the end.
        /// </summary>
        private void SetZoneAndWorkgroupRefFields(IdbItem rawitem, int rawRecord, IdbItem assignmentsItem, int networkId, IdbItem zonesItem, IdbItem workgroupsItem)
        {
            var zoneName = rawitem.Fields[ZoneNameField].get_ValueString(rawRecord);
            var workgroupName = rawitem.Fields[WorkgroupNameField].get_ValueString(rawRecord);

            var assignmentRecords = GetAssignmentsWithNameReplace(assignmentsItem, networkId, workgroupName);

            var zoneRecord = zonesItem.RecordNumbers.Where(record =>   zonesItem.Fields[dsdbm_items_mpt_dmr_zones_fieldnames.DSDBM_MPT_DMR_ZONES_NETWORK_ID].get_ValueLong(record) == networkId).
                                                    Where(record =>   zonesItem.Fields[dsdbm_items_virtual_matrix_zones_fieldnames.DSDBM_VIRTUAL_MATRIX_ZONE_NAME].get_ValueString(record) == zoneName).FirstOrDefault();
            // FirstOrDefault yields 0 when no zone matches; the conditional keeps that at 0
            // instead of -1 and otherwise turns the 1-based record number into a zero-based
            // reference, so record 3 becomes 2.
            zoneRecord = zoneRecord > 0 ? zoneRecord -1 : 0;

            // Maps a user-facing assignment name back to the real workgroup name, the reverse of
            // the substitution PostReadProcessing makes when reading.
            if(assignmentRecords.Any())
                workgroupName = assignmentsItem.Fields[dsdbm_items_virtual_matrix_assignment_fieldnames.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME].get_ValueString(assignmentRecords.First());
        
            var workgroupRecord = workgroupsItem.RecordNumbers.Where(record =>      workgroupsItem.Fields[dsdbm_items_workgroups_fieldnames.DSDBM_WORKGROUPS_NETWORK_ID].get_ValueLong(record) == networkId).
                                                            Where(record =>     workgroupsItem.Fields[dsdbm_items_virtual_matrix_workgroups_fieldnames.DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME].get_ValueString(record) == workgroupName).FirstOrDefault();
            workgroupRecord = workgroupRecord > 0 ? workgroupRecord - 1 : 0;

            rawitem.Fields[dsdbm_items_mpt_groups_fieldnames.DSDBM_MPT_GROUP_ZONE_REF].set_ValueLong(rawRecord, zoneRecord);
            rawitem.Fields[dsdbm_items_mpt_groups_fieldnames.DSDBM_MPT_GROUP_WORKGROUP_REF].set_ValueLong(rawRecord, workgroupRecord);
            rawitem.Fields[dsdbm_items_mpt_groups_fieldnames.DSDBM_MPT_GROUPS_NETWORK_ID].set_ValueLong(rawRecord, networkId);
        }

        /// <summary>
        /// Lazy query of assignment records in networkId whose replace flag is 1 and whose
        /// assignment name equals workgroupName; the caller uses only the first match.
        /// </summary>
        private IEnumerable<int> GetAssignmentsWithNameReplace(IdbItem assignmentsItem, int networkId, string workgroupName)
        {
            return  from assignmentRecord in assignmentsItem.RecordNumbers
                    where assignmentsItem.Fields[dsdbm_items_virtual_matrix_assignment_fieldnames.DSDBM_MATRIX_NETWORK_ID].get_ValueLong(assignmentRecord) == networkId
                    where assignmentsItem.Fields[dsdbm_items_virtual_matrix_assignment_fieldnames.DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME].get_ValueLong(assignmentRecord) == 1 
                       && assignmentsItem.Fields[dsdbm_items_virtual_matrix_assignment_fieldnames.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME].get_ValueString(assignmentRecord) == workgroupName
                    select assignmentRecord;
        }

        /// <summary>
        /// Inserts two records at firstRecordForNetwork, the startup record there and the home
        /// record right after it, so they become the first two records of the network. Their zone
        /// names, workgroup names and subscribed flags come from the radio unit ID record, and the
        /// home record also gets group select 1. PostReadProcessing and
        /// GetAllUserDefinedZoneSubscriptionRecords both rely on this pair leading each network.
        /// </summary>
        private void AddHomeAndStartupRecords(Iprovider provider, int networkId, IdbItem rawItem, int firstRecordForNetwork, IdbItem radioUnitIdItem, int radioUnitIdRecord)
        {
            var startupRecord = firstRecordForNetwork;
            var homeRecord =  startupRecord + 1;

            // Inserting startup first and then home at startupRecord + 1 keeps the order startup,
            // home; swapping the two calls would swap the pair.
            rawItem.InsertRecord(startupRecord);
            rawItem.InsertRecord(homeRecord);


            rawItem.Fields[ZoneNameField].set_ValueString(startupRecord, radioUnitIdItem.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_DMR_STARTUP_ZONE_NAME].get_ValueString(radioUnitIdRecord));
            rawItem.Fields[WorkgroupNameField].set_ValueString(startupRecord, radioUnitIdItem.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_DMR_STARTUP_WORKGROUP_NAME].get_ValueString(radioUnitIdRecord));
            rawItem.Fields[dsdbm_items_mpt_groups_fieldnames.DSDBM_MPT_GROUP_IS_SUBSCRIBED].set_ValueLong(startupRecord, radioUnitIdItem.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_DMR_STARTUP_GROUP_SUBSCRIBED].get_ValueLong(radioUnitIdRecord));
            rawItem.Fields[RawNetworkIdField].set_ValueLong(startupRecord, networkId);

            rawItem.Fields[ZoneNameField].set_ValueString(homeRecord, radioUnitIdItem.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_DMR_HOME_ZONE_NAME].get_ValueString(radioUnitIdRecord));
            rawItem.Fields[WorkgroupNameField].set_ValueString(homeRecord, radioUnitIdItem.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_DMR_HOME_WORKGROUP_NAME].get_ValueString(radioUnitIdRecord));
            rawItem.Fields[dsdbm_items_mpt_groups_fieldnames.DSDBM_MPT_GROUP_IS_SUBSCRIBED].set_ValueLong(homeRecord, radioUnitIdItem.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_DMR_HOME_GROUP_SUBSCRIBED].get_ValueLong(radioUnitIdRecord));
            rawItem.Fields[dsdbm_items_mpt_groups_fieldnames.DSDBM_MPT_GROUP_SELECT].set_ValueLong(homeRecord, 1);
            rawItem.Fields[RawNetworkIdField].set_ValueLong(homeRecord, networkId);

        }

        /// <summary>
        /// Converts raw data just read into its editing form, only when a trunked network exists
        /// and the workgroup UI flag is on. For each network, every raw record's zone and workgroup
        /// references are turned back into names, with assignment-name overrides applied; the
        /// startup names are copied into the radio unit ID item, and the leading startup and home
        /// records are moved into that item and deleted. Finally the virtual item is rebuilt for
        /// the currently selected network.
        /// </summary>
        public void PostReadProcessing(Iprovider provider)
        {
            if(!((MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks).TrunkedNetworkExists(provider))
                return;

            var networkIdsItem = ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_MPT_NETWORKS];

            if (networkIdsItem.Fields[dsdbm_items_mpt_networks_fieldnames.DSDBM_MPT_USE_ZONE_WORKGROUP_UI].get_ValueLong(1) == 0)
                return;

            var rawItem = ((IPartitionReader)provider).Items[(int)RawItemNumber];
            var radioUnitIdItem = ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_MPT_UNIT_IDS];
            var workgroupsItem = ((IPartitionReader)provider).Items[(int)TierSupport.gobjLocalTier.DmrWorkgroups.RawItemNumber];
            var zonesItem = ((IPartitionReader)provider).Items[(int)TierSupport.gobjLocalTier.DmrZones.RawItemNumber];
            var assignmentsItem = ((IPartitionReader)provider).Items[(int)TierSupport.gobjLocalTier.DmrAssignments.RawItemNumber];

            foreach (int radioUnitIdRecord in radioUnitIdItem.RecordNumbers)
            {
                int networkId = radioUnitIdItem.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_MPT_UNIT_ID_NETWORK_ID].get_ValueLong(radioUnitIdRecord);

                // Lazy query: it is enumerated for the name pass and again by ToArray below, after
                // the startup names have been copied but before any record is deleted.
                var subscriptionRecords = from record in rawItem.RecordNumbers
                        where rawItem.Fields[RawNetworkIdField].get_ValueLong(record) == networkId
                        select record;

                foreach(var subscriptionRecord in subscriptionRecords)
                {
                    // References are zero-based, so reference 0 reads record 1 of the workgroup
                    // item; the zone reference below gets the same + 1.
                    var virtualWorkgroupRecord = rawItem.Fields[dsdbm_items_mpt_groups_fieldnames.DSDBM_MPT_GROUP_WORKGROUP_REF].get_ValueLong(subscriptionRecord) + 1;
                    var workgroupName = workgroupsItem.Fields[dsdbm_items_virtual_matrix_workgroups_fieldnames.DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME].get_ValueString(virtualWorkgroupRecord);

                    var virtualZoneRecord = rawItem.Fields[dsdbm_items_mpt_groups_fieldnames.DSDBM_MPT_GROUP_ZONE_REF].get_ValueLong(subscriptionRecord) + 1;
                    var zoneName = zonesItem.Fields[dsdbm_items_virtual_matrix_zones_fieldnames.DSDBM_VIRTUAL_MATRIX_ZONE_NAME].get_ValueString(virtualZoneRecord);

                    // When an assignment with the replace flag matches this network, zone and
                    // workgroup, its assignment name is shown in place of the workgroup name.
                    var assignmentRecords = GetAssignmentRecordsForNetworkZoneWorkgroupWithNameOverride(assignmentsItem, networkId, zoneName, workgroupName);
                    if (assignmentRecords.Any())
                        workgroupName = assignmentsItem.Fields[dsdbm_items_virtual_matrix_assignment_fieldnames.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME].get_ValueString(assignmentRecords.First());

                    rawItem.Fields[ZoneNameField].set_ValueString(subscriptionRecord, zoneName);
                    rawItem.Fields[WorkgroupNameField].set_ValueString(subscriptionRecord, workgroupName);
                }

                // Must run before RemoveRawHomeAndStartupRecords, because it reads the first raw
                // record of the network, which is the startup record only while that record still
                // exists.
                PopulateVirtualStartupNameField(provider, radioUnitIdRecord, ZoneNameField, dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_DMR_STARTUP_ZONE_NAME, TierSupport.gobjLocalTier.DmrZones);
                PopulateVirtualStartupNameField(provider, radioUnitIdRecord, WorkgroupNameField, dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_DMR_STARTUP_WORKGROUP_NAME, TierSupport.gobjLocalTier.DmrWorkgroups);

                // records[0] and records[1] are the startup and home records placed ahead of the
                // network's subscriptions when the data was written; indexing them needs at least
                // two records for the network.
                var records = subscriptionRecords.ToArray();
                RemoveRawHomeAndStartupRecords(records[0], records[1], rawItem, radioUnitIdItem, radioUnitIdRecord);
            }

            // The current network is stored as an index into the network IDs item; that record's
            // IDTRACKER field gives the network ID CopyRawToVirtual filters on.
            int selectedNetworkAsVirtualIndex = ((IPartitionReader)provider).get_Field("DSDBM_CURRENT_MPT_NETWORK_ID").get_ValueLong(1);
            CopyRawToVirtual(provider, ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_MPT_NETWORK_IDS].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(selectedNetworkAsVirtualIndex));
        }

        /// <summary>
        /// Lazy query of assignment records in networkId whose zone and workgroup names both match
        /// and whose replace flag is 1.
        /// </summary>
        private IEnumerable<int> GetAssignmentRecordsForNetworkZoneWorkgroupWithNameOverride(IdbItem assignmentsItem, int networkId, string zoneName, string workgroupName)
        {
            return from assignmentRecord in assignmentsItem.RecordNumbers
                    where assignmentsItem.Fields[dsdbm_items_virtual_matrix_assignment_fieldnames.DSDBM_MATRIX_NETWORK_ID].get_ValueLong(assignmentRecord) == networkId
                    where assignmentsItem.Fields[dsdbm_items_dmr_trunked_matrix_assignment_virtual_fieldnames.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME].get_ValueString(assignmentRecord) == zoneName  && 
                          assignmentsItem.Fields[dsdbm_items_dmr_trunked_matrix_assignment_virtual_fieldnames.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME].get_ValueString(assignmentRecord) == workgroupName  &&
                          assignmentsItem.Fields[dsdbm_items_virtual_matrix_assignment_fieldnames.DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME].get_ValueLong(assignmentRecord) == 1
                    select assignmentRecord;
        }

        /// <summary>
        /// Sets destField of the radio unit ID record from the network's startup record. If the
        /// matching selector feature is on (zones for the zone field, workgroups for the workgroup
        /// field), the FromSelector text is stored instead. Otherwise the value comes from
        /// sourceField of the first raw record of the network, and the dimension's row-zero name
        /// becomes an empty string, so no choice is stored as empty.
        /// </summary>
        internal void PopulateVirtualStartupNameField(Iprovider provider, int radioUnitIdRecord, string sourceField, string destField, DmrMatrixDimension matrixDimension)
        {
            var rawItem = ((IPartitionReader)provider).Items[(int)RawItemNumber];
            var virtualItem = ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_MPT_UNIT_IDS];

            string zoneVirtualValue = null;

            if ((sourceField == ZoneNameField && TierSupport.gobjLocalTier.TrunkedSelectors.UsingZones(provider)) || (sourceField == WorkgroupNameField && TierSupport.gobjLocalTier.TrunkedSelectors.UsingWorkgroups(provider)))
                zoneVirtualValue = TerminalSupportSoftwareResources.FromSelector;
            else
            {
                int trunkedNetworkId = virtualItem.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_MPT_UNIT_ID_NETWORK_ID].get_ValueLong(radioUnitIdRecord);

                var startupRecords = from record in rawItem.RecordNumbers
                        where rawItem.Fields[RawNetworkIdField].get_ValueLong(record) == trunkedNetworkId
                        select record;

                // First() throws when the network has no raw record; PostReadProcessing calls this
                // while the startup record is still present.
                var startupRecord = startupRecords.First();

                zoneVirtualValue = rawItem.Fields[sourceField].get_ValueString(startupRecord);
                var rawZeroValue = matrixDimension.DimensionNameRowZero(provider);
                zoneVirtualValue = (zoneVirtualValue == rawZeroValue) ? string.Empty : zoneVirtualValue;
            }

            virtualItem.Fields[destField].set_ValueString(radioUnitIdRecord, zoneVirtualValue);
        }

        /// <summary>
        /// Moves the startup subscribed flag and the home zone, workgroup and subscribed flag into
        /// the radio unit ID record, then deletes both raw records. The startup names are not
        /// copied here; PopulateVirtualStartupNameField does that beforehand.
        /// </summary>
        private void RemoveRawHomeAndStartupRecords(int startupRecordNumber, int homeRecordNumber, IdbItem rawItem, IdbItem radioUnitIdItem, int radioUnitIdRecord)
        {
            radioUnitIdItem.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_DMR_STARTUP_GROUP_SUBSCRIBED].set_ValueLong(radioUnitIdRecord, rawItem.Fields[dsdbm_items_mpt_groups_fieldnames.DSDBM_MPT_GROUP_IS_SUBSCRIBED].get_ValueLong(startupRecordNumber));
            radioUnitIdItem.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_DMR_HOME_ZONE_NAME].set_ValueString(radioUnitIdRecord, rawItem.Fields[ZoneNameField].get_ValueString(homeRecordNumber));
            radioUnitIdItem.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_DMR_HOME_WORKGROUP_NAME].set_ValueString(radioUnitIdRecord, rawItem.Fields[WorkgroupNameField].get_ValueString(homeRecordNumber));
            radioUnitIdItem.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_DMR_HOME_GROUP_SUBSCRIBED].set_ValueLong(radioUnitIdRecord, rawItem.Fields[dsdbm_items_mpt_groups_fieldnames.DSDBM_MPT_GROUP_IS_SUBSCRIBED].get_ValueLong(homeRecordNumber));

            // The home record has the higher number, so it goes first; deleting startup first
            // would shift home down by one and the second delete would hit the wrong record.
            rawItem.DeleteRecord(homeRecordNumber);
            rawItem.DeleteRecord(startupRecordNumber);
        }


        /// <summary>
        /// For each network whose source radio unit ID record has use-zone-subscriptions set to 1,
        /// all group records of that network in the destination are removed and replaced by one
        /// record holding only the network ID. The item is then sorted by network ID so each
        /// network's records are contiguous again after the appended records.
        /// </summary>
        public void BackwardsCompatibilityRemoveZoneSubscriptions(Iprovider sourceProvider, Iprovider destProvider)
        {
            var radioUnitIdsItem = ((IPartitionReader)sourceProvider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_MPT_UNIT_IDS];

            var groupAssignmentsItem = ((IPartitionReader)destProvider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_MPT_GROUPS];


            foreach (int radioUnitIdRecord in radioUnitIdsItem.RecordNumbers)
            {
                if (radioUnitIdsItem.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_MPT_USE_ZONE_SUBSCRIPTIONS].get_ValueLong(radioUnitIdRecord) == 1)
                {
                    //this network was previously configured to use Zone Subs so we should remove the subscriptions for that network
                    int networkId = radioUnitIdsItem.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_MPT_UNIT_ID_NETWORK_ID].get_ValueLong(radioUnitIdRecord);
                    groupAssignmentsItem.EmptyItemByFilterLong(dsdbm_items_mpt_groups_fieldnames.DSDBM_MPT_GROUPS_NETWORK_ID, networkId, true);

                    int newAssignmentRecord = groupAssignmentsItem.AddRecord();
                    groupAssignmentsItem.Fields[dsdbm_items_mpt_groups_fieldnames.DSDBM_MPT_GROUPS_NETWORK_ID].set_ValueLong(newAssignmentRecord, networkId);
                }
            }

            groupAssignmentsItem.SortValuesByField(new string[] { dsdbm_items_mpt_groups_fieldnames.DSDBM_MPT_GROUPS_NETWORK_ID });
        }

        /// <summary>
        /// Finds subscriptions whose workgroup reference (above 0) points at a workgroup of another
        /// network and whose zone reference points at a zone of another network. For each such
        /// network all its group records are cleared, zone subscriptions are switched off, startup
        /// and home names are reset to field defaults, and one record holding just the network ID
        /// is added. The user is then told which networks changed, with IDs shown one-based, so
        /// stored 0 is listed as 1.
        /// </summary>
        public void BackwardsCompatibilityRepairSubscriptionsWithZoneOrWorkgroupInTheWrongNetwork(Iprovider destProvider, ITransMessage messenger)
        {
            var groupAssignmentsItem = ((IPartitionReader)destProvider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_MPT_GROUPS];
            var workgroupsItem = ((IPartitionReader)destProvider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_DMR_TRUNKED_WORKGROUPS_VIRTUAL];
            var zonesItem = ((IPartitionReader)destProvider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_DMR_TRUNKED_ZONES];
            var radioUnitIdsItem = ((IPartitionReader)destProvider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_MPT_UNIT_IDS];

            var groupAddressNetworkIdField = groupAssignmentsItem.Fields[dsdbm_items_mpt_groups_fieldnames.DSDBM_MPT_GROUPS_NETWORK_ID];
            var groupAddressWorkgroupRefField = groupAssignmentsItem.Fields[dsdbm_items_mpt_groups_fieldnames.DSDBM_MPT_GROUP_WORKGROUP_REF];
            var groupAddressZoneRefField = groupAssignmentsItem.Fields[dsdbm_items_mpt_groups_fieldnames.DSDBM_MPT_GROUP_ZONE_REF];
            var workgroupNetworkIdField = workgroupsItem.Fields[dsdbm_items_workgroups_fieldnames.DSDBM_WORKGROUPS_NETWORK_ID];
            var zoneNetworkIdField = zonesItem.Fields[dsdbm_items_mpt_dmr_zones_fieldnames.DSDBM_MPT_DMR_ZONES_NETWORK_ID];
            var radioUnitIdNetworkField = radioUnitIdsItem.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_MPT_UNIT_ID_NETWORK_ID];

            // References are zero-based, so each join matches reference r to record r + 1. A
            // subscription is selected only when both the workgroup and the zone mismatch, and one
            // network ID is emitted per such subscription, so the list can name a network more
            // than once.
            var networksMissingLinkedData = (from subscriptionRecord in groupAssignmentsItem.RecordNumbers
                                            where groupAddressWorkgroupRefField.get_ValueLong(subscriptionRecord) > 0
                                            join workgroupRecord in workgroupsItem.RecordNumbers on groupAddressWorkgroupRefField.get_ValueLong(subscriptionRecord) equals workgroupRecord - 1
                                            where groupAddressNetworkIdField.get_ValueLong(subscriptionRecord) != workgroupNetworkIdField.get_ValueLong(workgroupRecord)
                                            join zoneRecord in zonesItem.RecordNumbers on groupAddressZoneRefField.get_ValueLong(subscriptionRecord) equals zoneRecord - 1
                                            where groupAddressNetworkIdField.get_ValueLong(subscriptionRecord) != zoneNetworkIdField.get_ValueLong(zoneRecord)
                                            select groupAddressNetworkIdField.get_ValueLong(subscriptionRecord)).ToList();

            foreach (var networkId in networksMissingLinkedData)
            {
                groupAssignmentsItem.EmptyItemByFilterLong(groupAddressNetworkIdField.FieldName, networkId, true);

                // FindLong gives the radio unit ID record that holds this network ID; every reset
                // below writes to that record.
                var rawNetworkId = radioUnitIdNetworkField.FindLong(networkId);
                var useZoneField = radioUnitIdsItem.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_MPT_USE_ZONE_SUBSCRIPTIONS]; 
                useZoneField.set_ValueLong(rawNetworkId, 0);

                var startupZoneField = radioUnitIdsItem.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_DMR_STARTUP_ZONE_NAME];
                var startupWorkgroupField = radioUnitIdsItem.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_DMR_STARTUP_WORKGROUP_NAME];
                startupZoneField.set_ValueString(rawNetworkId, startupZoneField.DefaultValueString);
                startupWorkgroupField.set_ValueString(rawNetworkId, startupWorkgroupField.DefaultValueString);

                var homeZoneField = radioUnitIdsItem.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_DMR_HOME_ZONE_NAME];
                var homeWorkgroupField = radioUnitIdsItem.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_DMR_HOME_WORKGROUP_NAME];
                homeZoneField.set_ValueString(rawNetworkId, homeZoneField.DefaultValueString);
                homeWorkgroupField.set_ValueString(rawNetworkId, homeWorkgroupField.DefaultValueString);

                var assignment = groupAssignmentsItem.AddRecord();
                groupAddressNetworkIdField.set_ValueLong(assignment, networkId);
            }

            //report error to user
            if (networksMissingLinkedData.Any())
            {
                var rawNetworkIds = networksMissingLinkedData.Select(rawId => rawId + 1).ToArray();
                messenger.MsgBox(TerminalSupportSoftwareResources.InvalidWorkgroupSubscriptionsDisabledForNetwork_Tk0,
                    MsgBoxStyle.Information,
                    string.Join(", ", rawNetworkIds));
            }
        }

        /// <summary>
        /// For the networks in networkIdsUsingZoneSubscriptions, groups raw records by network,
        /// drops the first two of each group (the startup and home records) and keeps those whose
        /// subscribed value is not 0. Example: a network occupying records 5 to 9 yields candidates
        /// 7, 8 and 9, returned as 9, 8, 7.
        /// </summary>
        private IEnumerable<int> GetAllUserDefinedZoneSubscriptionRecords(IdbItem groupAddresses, IEnumerable<int> networkIdsUsingZoneSubscriptions)
        {
            var allZoneSubscriptionRecordsGroupedByNetwork = from subscriptionRecord in groupAddresses.RecordNumbers
                                                             let records = new { subscriptionRecord, networkID = groupAddresses.Fields[dsdbm_items_mpt_groups_fieldnames.DSDBM_MPT_GROUPS_NETWORK_ID].get_ValueLong(subscriptionRecord) }
                                                             where networkIdsUsingZoneSubscriptions.Contains(records.networkID)
                                                             group records.subscriptionRecord by records.networkID;

            var arrayOfUserDefinedZoneSubscriptions = new List<int>();

            foreach (var wibble in allZoneSubscriptionRecordsGroupedByNetwork)
            {
                // Skip the first two subscriptions of each network
                arrayOfUserDefinedZoneSubscriptions.AddRange(wibble.Skip(2).Where(subscriptionRecord => groupAddresses.Fields[dsdbm_items_dmr_group_assignments_virtual_fieldnames.DSDBM_MPT_GROUP_IS_SUBSCRIBED].get_ValueLong(subscriptionRecord) != 0));
            }

            // Sort then Reverse gives descending record order, so a caller deleting in this order
            // never shifts a record number it has still to visit.
            arrayOfUserDefinedZoneSubscriptions.Sort();
            arrayOfUserDefinedZoneSubscriptions.Reverse();

            return arrayOfUserDefinedZoneSubscriptions;
        }

        /// <summary>
        /// Lazy: returns network IDs, not record numbers, of radio unit ID records whose
        /// use-zone-subscriptions value is 1.
        /// </summary>
        private IEnumerable<int> GetNetworkIdsUsingZoneSubscriptionRecords(IdbItem radioUnitId)
        {
            var networkIdsUsingZoneSubscriptions = from networkRecord in radioUnitId.RecordNumbers where radioUnitId.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_MPT_USE_ZONE_SUBSCRIPTIONS].get_ValueLong(networkRecord) == 1
                                                   select radioUnitId.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_MPT_UNIT_ID_NETWORK_ID].get_ValueLong(networkRecord);

            return networkIdsUsingZoneSubscriptions;
        }

        /// <summary>
        /// Lazy: matrix records whose element type is 5, the value the inline comment names a group
        /// assignment.
        /// </summary>
        private IEnumerable<int> GetGroupAssignmentRecords(IdbItem matrix)
        {
            var records = from assignmentRecord in matrix.RecordNumbers
                          where matrix.Fields[dsdbm_items_virtual_matrix_workgroups_fieldnames.DSDBM_MATRIX_ELEMENT_TYPE].get_ValueLong(assignmentRecord) == 5 //this is a group assignment
                          select assignmentRecord;

            return records;
        }
        /// <summary>
        /// Deletes user-defined subscriptions of zone-subscription networks that no group
        /// assignment in the matrix backs. A subscription with zone reference 0 is kept when any
        /// group assignment has its workgroup reference; one with another zone needs a group
        /// assignment with both the same workgroup and the same zone reference. Each network that
        /// lost records is reported once, as a one-based number.
        /// </summary>
        public void BackwardsCompatibilityRemoveSubscribedZoneSubscriptionsThatHaveNoGroupAssignments(Iprovider destProvider, ITransMessage messenger)
        {
            var zoneSubscriptions = ((IPartitionReader)destProvider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_MPT_UNIT_IDS];
            var groupSubscriptions = ((IPartitionReader)destProvider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_MPT_GROUPS];
            var matrix = ((IPartitionReader)destProvider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_MATRIX];

            IEnumerable<int> networkIdsUsingZoneSubscriptions = GetNetworkIdsUsingZoneSubscriptionRecords(zoneSubscriptions);
            var subscriptionRecordNumbers = GetAllUserDefinedZoneSubscriptionRecords(groupSubscriptions, networkIdsUsingZoneSubscriptions);
            var records = GetGroupAssignmentRecords(matrix);

            List<int> networksWithDeletedSubscriptions = new List<int>();

            // Records arrive in descending order, so each delete leaves the numbers of records
            // still to be checked unchanged; ToList fixes the list before any delete.
            foreach (int groupAssignmentNumber in subscriptionRecordNumbers.ToList())
            {
                int subscribedWorkgroup = groupSubscriptions.Fields[dsdbm_items_mpt_groups_fieldnames.DSDBM_MPT_GROUP_WORKGROUP_REF].get_ValueLong(groupAssignmentNumber);
                int subscribedZone = groupSubscriptions.Fields[dsdbm_items_mpt_groups_fieldnames.DSDBM_MPT_GROUP_ZONE_REF].get_ValueLong(groupAssignmentNumber);

                bool isValid = false;
                if (subscribedZone == 0)
                    isValid = records.Any(g => matrix.Fields[dsdbm_items_virtual_matrix_workgroups_fieldnames.DSDBM_MATRIX_WORKGROUP_REF].get_ValueLong(g) == subscribedWorkgroup);
                else
                    isValid = records.Any(g => matrix.Fields[dsdbm_items_virtual_matrix_zones_fieldnames.DSDBM_MATRIX_WORKGROUP_REF].get_ValueLong(g) == subscribedWorkgroup
                                            && matrix.Fields[dsdbm_items_virtual_matrix_zones_fieldnames.DSDBM_MATRIX_ZONE_REF].get_ValueLong(g) == subscribedZone);

                if (!isValid)
                {
                    // Adding 1 turns the stored zero-based network ID into the number shown to the
                    // user.
                    var networkId = groupSubscriptions.Fields[dsdbm_items_mpt_groups_fieldnames.DSDBM_MPT_GROUPS_NETWORK_ID].get_ValueLong(groupAssignmentNumber) + 1;
                    groupSubscriptions.DeleteRecord(groupAssignmentNumber);
                    if (!networksWithDeletedSubscriptions.Contains(networkId))
                        networksWithDeletedSubscriptions.Add(networkId);
                }
            }

            if (networksWithDeletedSubscriptions.Any())
            {
                // Records were handled from high numbers down, so reversing lists the networks in
                // the order their records appear in the item.
                networksWithDeletedSubscriptions.Reverse();
                messenger.MsgBox(TerminalSupportSoftwareResources.InvalidWorkgroupSubscriptionsDeletedInNetwork_Tk0,
                    MsgBoxStyle.Information,
                    string.Join(", ", networksWithDeletedSubscriptions));
            }
        }

        /// <summary>
        /// Handles a change of group select on a virtual membership record; returning false rejects
        /// the change. Permanent is refused with a warning when FindMatch finds no group element in
        /// the virtual assignment item (returns 0). For permanent, any subscribed value other than
        /// not-subscribed or subscribed-with-user-parameters is reset to not-subscribed. The zone
        /// is then rechecked: if DmrZones rejects it, the row-zero name replaces it and is checked
        /// again, and a second rejection returns false.
        /// </summary>
        public bool OnGroupSelectAttributesChanged(Itier tier, dsdbm_groupSelect_t groupSelectAttribute, int recordNumber)
        {
            if (groupSelectAttribute == dsdbm_groupSelect_t.DSDBM_GROUP_SELECT_PERMANENT)
            {
                var matrix = ((IPartitionReader)tier.CurrentProvider).Items[(int)TierSupport.gobjLocalTier.DmrAssignments.VirtualItemNumber];
                if (matrix.FindMatch(dsdbm_items_dmr_trunked_matrix_assignment_virtual_fieldnames.DSDBM_MATRIX_ELEMENT_TYPE, uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_GROUP, MatchType.mtFirst) == 0)
                {
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.PermanentWorkgroupSubscriptionsRequireAGroupAssignment, MsgBoxStyle.Exclamation);
                    return false;
                }
            }

            var item = ((IPartitionReader)tier.CurrentProvider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_GROUP_MEMBERSHIP_VIRTUAL];
            var subscribedField = item.Fields[dsdbm_items_dmr_group_assignments_virtual_fieldnames.DSDBM_MPT_GROUP_IS_SUBSCRIBED];
            if (groupSelectAttribute == dsdbm_groupSelect_t.DSDBM_GROUP_SELECT_PERMANENT &&
                subscribedField.get_ValueLong(recordNumber) != (int)dsdbm_mptGroupIsSubscribed_t.DSDBM_MPT_GROUP_NOT_SUBSCRIBED &&
                subscribedField.get_ValueLong(recordNumber) != (int)dsdbm_mptGroupIsSubscribed_t.DSDBM_MPT_GROUP_SUBSCRIBED_USER_PARAMETERS)
                subscribedField.set_ValueLong(recordNumber, (int)dsdbm_mptGroupIsSubscribed_t.DSDBM_MPT_GROUP_NOT_SUBSCRIBED);
            
            //Refresh virtual list of zones
            var zoneNameField = item.Fields[ZoneNameField];
            var currentZone = zoneNameField.get_ValueString(recordNumber);
            if (!TierSupport.gobjLocalTier.DmrZones.OnChangeSubscriptionZone(tier.CurrentProvider, currentZone, recordNumber))
                item.Fields[ZoneNameField].set_ValueString(recordNumber, TierSupport.gobjLocalTier.DmrZones.DimensionNameRowZero(tier.CurrentProvider));

            // The first check may have replaced the zone with the row-zero name, so the zone is
            // read again before the second check.
            var updatedZone = item.Fields[ZoneNameField].get_ValueString(recordNumber);
            if (!TierSupport.gobjLocalTier.DmrZones.OnChangeSubscriptionZone(tier.CurrentProvider, updatedZone, recordNumber))
                return false;

            return true;
        }

        /// <summary>
        /// Clears only the subscribed-with-user-parameters value, setting it to not-subscribed;
        /// every other value is left as it is.
        /// </summary>
        public void ResetSubscribedIfRequired(Iprovider provider, int recordNumber)
        {
            var subscribedField = ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_GROUP_MEMBERSHIP_VIRTUAL].Fields[dsdbm_items_group_membership_virtual_fieldnames.DSDBM_MPT_GROUP_IS_SUBSCRIBED];
            int value = subscribedField.get_ValueLong(recordNumber);
            if (value == (int)dsdbm_mptGroupIsSubscribed_t.DSDBM_MPT_GROUP_SUBSCRIBED_USER_PARAMETERS)
                subscribedField.set_ValueLong(recordNumber, (int)dsdbm_mptGroupIsSubscribed_t.DSDBM_MPT_GROUP_NOT_SUBSCRIBED);
        }

        /// <summary>
        /// Returns, lazily, the names of zones in the virtual zone item that have at least one
        /// valid workgroup for workgroupUiid and recordNumber; zones with none are left out. Each
        /// enumeration calls ListValidWorkgroupsForZone once per zone record.
        /// </summary>
        public virtual IEnumerable<string> GetListOfZoneNamesForCurrentNetwork(Iprovider provider, string workgroupUiid, int recordNumber)
        {
            var zonesObject = TierSupport.gobjLocalTier.DmrZones;
            var zoneItem = ((IPartitionReader)provider).Items[(int)zonesObject.VirtualItemNumber];
            var labelField = zoneItem.Fields[dsdbm_items_virtual_matrix_zones_fieldnames.DSDBM_VIRTUAL_MATRIX_ZONE_NAME];
            return from record in zoneItem.RecordNumbers
                select new {record, zoneName = labelField.get_ValueString(record)}
                into c
                where TierSupport.gobjLocalTier.DmrWorkgroups.ListValidWorkgroupsForZone(provider, workgroupUiid, c.zoneName, recordNumber).Any()
                select c.zoneName;

        }

        /// <summary>
        /// The same list with the zone dimension's row-zero name placed first, for columns where
        /// not choosing a specific zone is allowed.
        /// </summary>
        private IEnumerable<string> GetListOfZoneNamesForCurrentNetworkWithCurrentZone(Iprovider provider, string workgroupUiid, int recordNumber)
        {
            return new string[] { TierSupport.gobjLocalTier.DmrZones.DimensionNameRowZero(provider) }.Concat(GetListOfZoneNamesForCurrentNetwork(provider, workgroupUiid, recordNumber));
        }

        /// <summary>
        /// Fills the zone combo for the column named by uiid. The startup zone offers only
        /// FromSelector when zones come from the selector, otherwise the valid zones without row
        /// zero; the home and membership zone columns offer row zero followed by the valid zones.
        /// Record 0 is passed for the startup and home columns and recordNumber for the membership
        /// column. Any other uiid throws ArgumentException.
        /// </summary>
        public void GetZonesComboItems(Iprovider provider, List<string> comboItems, string uiid, int recordNumber)
        {
            comboItems.Clear();

            switch (uiid)
            {
                case dsdbm_items_group_membership_virtual_fieldnames.DSDBM_DMR_STARTUP_ZONE_NAME:
                    if (TierSupport.gobjLocalTier.TrunkedSelectors.UsingZones(provider))
                        comboItems.Add(TerminalSupportSoftwareResources.FromSelector);
                    else
                        comboItems.AddRange(GetListOfZoneNamesForCurrentNetwork(provider, dsdbm_items_group_membership_virtual_fieldnames.DSDBM_DMR_STARTUP_WORKGROUP_NAME, 0));
                    break;
                case dsdbm_items_group_membership_virtual_fieldnames.DSDBM_DMR_HOME_ZONE_NAME:
                    comboItems.AddRange(GetListOfZoneNamesForCurrentNetworkWithCurrentZone(provider, dsdbm_items_group_membership_virtual_fieldnames.DSDBM_DMR_HOME_WORKGROUP_NAME, 0));
                    break;
                case dsdbm_items_group_membership_virtual_fieldnames.DSDBM_GROUP_MEMBERSHIP_ZONE_NAME:
                    comboItems.AddRange(GetListOfZoneNamesForCurrentNetworkWithCurrentZone(provider, dsdbm_items_group_membership_virtual_fieldnames.DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME, recordNumber));
                    break;
                default:
                    throw new System.ArgumentException();
            }
        }


        /// <summary>
        /// Queues in cleanup the changes needed when zoneName with workgroupName stops being
        /// available in network. Startup or home assignments matching both names are queued for
        /// reset with a message. Then each subscription of that workgroup and network, in the
        /// virtual or raw item per useVirtual, is queued for deletion when its zone is zoneName, or
        /// when its zone is the row-zero name and zoneName is the only zone left with an assignment
        /// type allowed for its subscribed value. Messages depend on showMessages; actions are
        /// queued regardless.
        /// </summary>
        public void ResetWorkgroupSubscriptionsAndReportChanges(Iprovider provider, string zoneName, string workgroupName, int network, DependencyCleanup cleanup, bool useVirtual, bool showMessages)
        {
            var radioUnitId     = ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_MPT_UNIT_IDS];
            var radioUnitIdNetworkField = radioUnitId.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_MPT_UNIT_ID_NETWORK_ID];

            // Radio unit ID record holding this network ID, used for both the startup and home
            // comparisons and for the reset actions queued below.
            int fkNetworkRecord = radioUnitIdNetworkField.FindLong(network);

            var startupZoneField = radioUnitId.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_DMR_STARTUP_ZONE_NAME];
            var startupWorkgroupField = radioUnitId.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_DMR_STARTUP_WORKGROUP_NAME];
            var homeZoneField = radioUnitId.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_DMR_HOME_ZONE_NAME];
            var homeWorkgroupField = radioUnitId.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_DMR_HOME_WORKGROUP_NAME];

            var networkName = TierSupport.gobjLocalTier.TrunkedNetworks.GetNetworkName(provider, network);
            if (startupZoneField.get_ValueString(fkNetworkRecord) == zoneName && startupWorkgroupField.get_ValueString(fkNetworkRecord) == workgroupName)
            {
                cleanup.AddAction(radioUnitId.ItemID, fkNetworkRecord, (record) => ResetStartup(radioUnitId, record), TerminalSupportSoftwareResources.StartupAssignmentForTheFollowingWillBeReset, networkName);
            }
            if (homeZoneField.get_ValueString(fkNetworkRecord) == zoneName && homeWorkgroupField.get_ValueString(fkNetworkRecord) == workgroupName)
            {
                cleanup.AddAction(radioUnitId.ItemID, fkNetworkRecord, (record) => ResetHome(radioUnitId, record, provider), TerminalSupportSoftwareResources.HomeAssignmentForTheFollowingWillBeReset, networkName);
            }

            var zoneSubscriptions                   = ((IPartitionReader)provider).Items[ useVirtual ? (int)VirtualItemNumber : (int)RawItemNumber];
            var subscriptionWorkgroup               = zoneSubscriptions.Fields[dsdbm_items_group_membership_virtual_fieldnames.DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME];
            var subscriptionZone                    = zoneSubscriptions.Fields[dsdbm_items_group_membership_virtual_fieldnames.DSDBM_GROUP_MEMBERSHIP_ZONE_NAME];
            var subscriptionNetwork                 = zoneSubscriptions.Fields[ useVirtual ? NetworkIdField : RawNetworkIdField];
            var subscription                        = zoneSubscriptions.Fields[dsdbm_items_dmr_group_assignments_virtual_fieldnames.DSDBM_MPT_GROUP_IS_SUBSCRIBED];


            var records = from record in zoneSubscriptions.RecordNumbers
                where subscriptionWorkgroup.get_ValueString(record) == workgroupName
                   && subscriptionNetwork.get_ValueLong(record) == network
                select record;

            // Reversed so deletions are queued from the highest record number down, which keeps
            // the lower numbers valid if the actions run in the order queued.
            foreach (var record in records.Reverse())
            {
                if (subscriptionZone.get_ValueString(record) == zoneName)
                {
                    if (showMessages)
                        cleanup.AddMessage(zoneSubscriptions.ItemID, TerminalSupportSoftwareResources.WorkgroupSubscriptionsToTheFollowingWillBeRemoved, TierSupport.gobjLocalTier.Matrix.FormatNetworkWorkgroupZone(networkName, workgroupName, zoneName));
                    cleanup.AddAction(zoneSubscriptions.ItemID, record, (recordNumber) => zoneSubscriptions.DeleteRecord(recordNumber));
                }

                // A row-zero zone means no fixed zone; such a subscription goes only when zoneName
                // was the single zone offering a suitable assignment for the workgroup, so a zone
                // list of just North with zoneName North removes it, while North and South keep
                // it.
                if (subscriptionZone.get_ValueString(record) == TierSupport.gobjLocalTier.DmrZones.DimensionNameRowZero(provider))
                {
                    var subscribedValue     = (dsdbm_mptGroupIsSubscribed_t) subscription.get_ValueLong(record);
                    var matrixTypes         = TierSupport.gobjLocalTier.DmrWorkgroups.AssignmentTypesAllowedForZoneSubscriptions(subscribedValue);

                    var zonesList           = TierSupport.gobjLocalTier.Matrix.GetZonesWithAssignmentsForWorkgroup(provider, workgroupName, matrixTypes);

                    if (zonesList.Count() == 1 && zonesList.First() == zoneName)
                    {
                        if (showMessages)
                            cleanup.AddMessage(zoneSubscriptions.ItemID, TerminalSupportSoftwareResources.WorkgroupSubscriptionsToTheFollowingWillBeRemoved, TierSupport.gobjLocalTier.Matrix.FormatNetworkWorkgroupZone(networkName, workgroupName, zoneName));
                        cleanup.AddAction(zoneSubscriptions.ItemID, record, (recordNumber) => zoneSubscriptions.DeleteRecord(recordNumber));
                    }
                }
            }
        }

        /// <summary>
        /// Startup names are cleared to empty, whereas ResetHome writes the row-zero names; empty
        /// startup names then fail DoAllNetworksHaveAValidStartupZoneAndWorkgroup until new ones
        /// are chosen.
        /// </summary>
        public void ResetStartup(IdbItem radioUnitId, int recordNumber)
        {
            radioUnitId.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_DMR_STARTUP_ZONE_NAME].set_ValueString(recordNumber, string.Empty);
            radioUnitId.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_DMR_STARTUP_WORKGROUP_NAME].set_ValueString(recordNumber, string.Empty);
        }

        public void ResetHome(IdbItem radioUnitId, int recordNumber, Iprovider provider)
        {
            radioUnitId.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_DMR_HOME_ZONE_NAME].set_ValueString(recordNumber, TierSupport.gobjLocalTier.DmrZones.DimensionNameRowZero(provider));
            radioUnitId.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_DMR_HOME_WORKGROUP_NAME].set_ValueString(recordNumber, TierSupport.gobjLocalTier.DmrWorkgroups.DimensionNameRowZero(provider));
        }

        /// <summary>
        /// Stops the final validation with a warning when any startup or home workgroup is hidden;
        /// otherwise passes.
        /// </summary>
        public bool FinalValidateStartUpAndHomeAssignments(Itier tier)
        {
            if(IsAnyStartUpOrHomeWorkgroupHidden(tier.CurrentProvider))
            {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.StartUpOrHomeWorkgroupsContainHiddenWorkgroups, MsgBoxStyle.Exclamation);
                return false;
            }
            return true;
        }

        /// <summary>
        /// Checks each network's startup and home workgroup names with IsRawWorkgroupHidden,
        /// passing the stored network ID plus 1. Record n of the network IDs item and record n of
        /// the radio unit ID item are read together, so both items must list networks in the same
        /// order. Empty names and the row-zero name are skipped, and for startup FromSelector too,
        /// which the home column never offers. The first hidden name returns true.
        /// </summary>
        public bool IsAnyStartUpOrHomeWorkgroupHidden(Iprovider provider)
        {
            var mptNetworksIdsItem  = ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_MPT_NETWORK_IDS];
            var radioUnitIdItem     = ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_MPT_UNIT_IDS];

            var rowZeroText         = TierSupport.gobjLocalTier.DmrWorkgroups.DimensionNameRowZero(provider);
            int rawNetworkId        = 0;
            string startupWorkgroup = null;
            string homeWorkgroup    = null;
            int networkCount        = mptNetworksIdsItem.RecordCount;
            
            for(int networkNum = 1; networkNum <= networkCount; networkNum ++)
            {
                rawNetworkId = mptNetworksIdsItem.Fields[dsdbm_items_mpt_networks_fieldnames.DSDBM_MPT_NETWORKS_ID].get_ValueLong(networkNum) + 1;
                startupWorkgroup = radioUnitIdItem.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_DMR_STARTUP_WORKGROUP_NAME].get_ValueString(networkNum);
                homeWorkgroup    = radioUnitIdItem.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_DMR_HOME_WORKGROUP_NAME].get_ValueString(networkNum);

                if (!string.IsNullOrEmpty(startupWorkgroup) && startupWorkgroup !=  TerminalSupportSoftwareResources.FromSelector && startupWorkgroup != rowZeroText && TierSupport.gobjLocalTier.DmrWorkgroups.IsRawWorkgroupHidden(provider, startupWorkgroup, rawNetworkId))
                    return true;
                if (!string.IsNullOrEmpty(homeWorkgroup) && homeWorkgroup != rowZeroText && TierSupport.gobjLocalTier.DmrWorkgroups.IsRawWorkgroupHidden(provider, homeWorkgroup, rawNetworkId))
                    return true;
            }
            return false;
            
        }

        /// <summary>
        /// Queues removal of virtual subscriptions that changing an assignment type to newValue
        /// leaves without a valid assignment; subscriptions are matched on workgroup name alone. A
        /// subscription is skipped when newValue is still among the types allowed for its
        /// subscribed value. Otherwise it is removed if its zone is zoneName, or if its zone is row
        /// zero and zoneName is the only zone with an allowed assignment for the workgroup. Unlike
        /// ResetWorkgroupSubscriptionsAndReportChanges, a message is always added.
        /// </summary>
        public void CleanupSubscriptionsForAssignmentTypeChange(Iprovider provider, string zoneName, string workgroupName, int network, uimpdm_matrixElementType_t newValue, DependencyCleanup cleanup)
        {
            var zoneSubscriptions = ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_GROUP_MEMBERSHIP_VIRTUAL];
            var subscriptionWorkgroup = zoneSubscriptions.Fields[dsdbm_items_group_membership_virtual_fieldnames.DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME];
            var subscriptionZone = zoneSubscriptions.Fields[dsdbm_items_group_membership_virtual_fieldnames.DSDBM_GROUP_MEMBERSHIP_ZONE_NAME];
            var subscription = zoneSubscriptions.Fields[dsdbm_items_dmr_group_assignments_virtual_fieldnames.DSDBM_MPT_GROUP_IS_SUBSCRIBED];

            var networkName = TierSupport.gobjLocalTier.TrunkedNetworks.GetNetworkName(provider, network);

            var records = from record in zoneSubscriptions.RecordNumbers
                where subscriptionWorkgroup.get_ValueString(record) == workgroupName
                select record;

            foreach (var record in records)
            {
                var subscribedValue = (dsdbm_mptGroupIsSubscribed_t)subscription.get_ValueLong(record);
                var matrixTypes = TierSupport.gobjLocalTier.DmrWorkgroups.AssignmentTypesAllowedForZoneSubscriptions(subscribedValue);

                if (matrixTypes.Contains(newValue))
                    continue;

                if (subscriptionZone.get_ValueString(record) == zoneName)
                {
                   AddCleanupAction(cleanup, TierSupport.gobjLocalTier.Matrix.FormatNetworkWorkgroupZone(networkName, workgroupName, zoneName), zoneSubscriptions, record);
                }

                if (subscriptionZone.get_ValueString(record) == TierSupport.gobjLocalTier.DmrZones.DimensionNameRowZero(provider))
                {
                    var zonesList = TierSupport.gobjLocalTier.Matrix.GetZonesWithAssignmentsForWorkgroup(provider, workgroupName, matrixTypes);

                    if (zonesList.Count() == 1 && zonesList.First() == zoneName)
                        AddCleanupAction(cleanup, TierSupport.gobjLocalTier.Matrix.FormatNetworkWorkgroupZone(networkName, workgroupName, zoneName), zoneSubscriptions, record);
                }
            }
        }

        /// <summary>
        /// Pairs a user message with a delete action for the same record, so every deletion queued
        /// here is also reported.
        /// </summary>
        private void AddCleanupAction(DependencyCleanup cleanup, string networkWorkgroupZone, IdbItem zoneSubscriptions, int recordNumber)
        {
            cleanup.AddMessage(zoneSubscriptions.ItemID, TerminalSupportSoftwareResources.WorkgroupSubscriptionsToTheFollowingWillBeRemoved, networkWorkgroupZone);
            cleanup.AddAction(zoneSubscriptions.ItemID, recordNumber, (record) =>
              {
                  zoneSubscriptions.DeleteRecord(record);
              });
        }

        /// <summary>
        /// Fills prefix and ident of a raw record from the individual talkgroup behind its
        /// assignment. A zone reference of 0 falls back to the startup record's zone reference. The
        /// first matrix record with the same zone and workgroup references is used; when its
        /// element type is group or individual, its zero-based element reference plus 1 gives the
        /// talkgroup record whose prefix and ident are copied. With no match, or another type, both
        /// fields stay unchanged.
        /// </summary>
        private void SetPrefixAndIdent(Iprovider provider, IdbItem rawItem, int recordNumber, int startupRecord)
        {
            var zoneRef = rawItem.Fields[dsdbm_items_mpt_groups_fieldnames.DSDBM_MPT_GROUP_ZONE_REF].get_ValueLong(recordNumber);
            var workgroupRef = rawItem.Fields[dsdbm_items_mpt_groups_fieldnames.DSDBM_MPT_GROUP_WORKGROUP_REF].get_ValueLong(recordNumber);
            if (zoneRef == 0)
                zoneRef = rawItem.Fields[dsdbm_items_mpt_groups_fieldnames.DSDBM_MPT_GROUP_ZONE_REF].get_ValueLong(startupRecord);

            var trunkedMatrix = ((IPartitionReader)provider).Items[(int)TierSupport.gobjLocalTier.DmrAssignments.RawItemNumber];
            var record = trunkedMatrix.FindMatch(new string[] { dsdbm_items_virtual_matrix_assignment_fieldnames.DSDBM_MATRIX_ZONE_REF, dsdbm_items_dmr_trunked_matrix_assignment_fieldnames.DSDBM_MATRIX_WORKGROUP_REF,}, new object[] { zoneRef, workgroupRef }, MatchType.mtFirst);

            if (record != -1)
            {
                var matrixElementType = (uimpdm_matrixElementType_t) trunkedMatrix.Fields[dsdbm_items_virtual_matrix_assignment_fieldnames.DSDBM_MATRIX_ELEMENT_TYPE].get_ValueLong(record);

                if(matrixElementType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_GROUP || matrixElementType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_INDIVIDUAL)
                {
                    // reference to the individual records
                    var individualRef = trunkedMatrix.Fields[dsdbm_items_virtual_matrix_assignment_fieldnames.DSDBM_MATRIX_ELEMENT_REF].get_ValueLong(record) + 1;

                    // lookup prefix and ident
                    var individualTalkgroupItem = ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_TALKGROUP_INDIVIDUAL];
                    rawItem.Fields[dsdbm_items_mpt_groups_fieldnames.DSDBM_MPT_GROUP_PREFIX].set_ValueLong(recordNumber, individualTalkgroupItem.Fields[dsdbm_items_talkgroup_individual_fieldnames.DSDBM_TALKGROUP_INDIVIDUAL_PREFIX].get_ValueLong(individualRef));
                    rawItem.Fields[dsdbm_items_mpt_groups_fieldnames.DSDBM_MPT_GROUP_IDENT].set_ValueLong(recordNumber, individualTalkgroupItem.Fields[dsdbm_items_talkgroup_individual_fieldnames.DSDBM_TALKGROUP_INDIVIDUAL_IDENT].get_ValueLong(individualRef));
                }
            }
            
        }

        /// <summary>
        /// Allows adding only when the workgroup UI flag is on and the virtual assignment item
        /// holds records; a missing flag returns false silently, while an empty assignment item
        /// also shows a warning.
        /// </summary>
        public bool CanAddWorkgroupSubscription(Itier tier)
        {
            var provider    = tier.CurrentProvider;
            var useWUIField = ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_MPT_NETWORKS].Fields[dsdbm_items_mpt_networks_fieldnames.DSDBM_MPT_USE_ZONE_WORKGROUP_UI];

            if (useWUIField.get_ValueLong(1) == 0)
            {
                return false;
            }
            
            if (((IPartitionReader)provider).Items[(int)TierSupport.gobjLocalTier.DmrAssignments.VirtualItemNumber].RecordCount == 0)
            {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.CannotCreateWorkgroupSubscriptionsWhenNoWorkgroupAssignmentsExist, MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Fails with a warning when any radio unit ID record has an empty startup zone or
        /// workgroup name; FromSelector counts as a filled value.
        /// </summary>
        public bool DoAllNetworksHaveAValidStartupZoneAndWorkgroup(Itier tier)
        {
            var provider                = tier.CurrentProvider;
            var radioUnitId             = ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_MPT_UNIT_IDS];
            var startupZoneName         = radioUnitId.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_DMR_STARTUP_ZONE_NAME];
            var startupWorkgoupName     = radioUnitId.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_DMR_STARTUP_WORKGROUP_NAME];

            var emptyNetworkAssignments = radioUnitId.RecordNumbers.Where(record => string.IsNullOrEmpty(startupZoneName.get_ValueString(record)) || 
                                                                                    string.IsNullOrEmpty(startupWorkgoupName.get_ValueString(record)));

            if (emptyNetworkAssignments.Any())
            {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.AllNetworksMustHaveStartupZonesAndWorkgroups, MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Adjusts destination data after conversion from source data. If no source network uses
        /// zone subscriptions, the workgroup UI is switched off in the destination, raw items
        /// needing it are reset, and function keys needing it are set to none. If only some do,
        /// each network without zone subscriptions loses its group records, gets two not-subscribed
        /// records, and is listed in a to-do message. When every network uses them, nothing
        /// changes.
        /// </summary>
        public void BackwardsCompatibilityCorrectForWorkgroupUi(Itier tier, Iprovider sourceProvider, Iprovider destinationProvider)
        {
            var radioUnitIdItemSource   = ((IPartitionReader)sourceProvider).Items[(int) dsdbm_items_main.DSDBM_ITEMS_MPT_UNIT_IDS];
            var sourceUseZoneSubs       = radioUnitIdItemSource.Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_MPT_USE_ZONE_SUBSCRIPTIONS];


            IEnumerable<int> allNetworks = radioUnitIdItemSource.RecordNumbers;
            IEnumerable<int> networkRecordWithZoneSubs = allNetworks.Where(record => sourceUseZoneSubs.get_ValueLong(record) == 1);

            //no network in the source uses zone subscriptions
            if (!networkRecordWithZoneSubs.Any())
            {
               //we need to set the workgroup ui off
                ((IPartitionReader)destinationProvider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_MPT_NETWORKS].Fields[dsdbm_items_mpt_networks_fieldnames.DSDBM_MPT_USE_ZONE_WORKGROUP_UI].set_ValueLong(1, 0);
                TierSupport.gobjLocalTier.TrunkedUserInterface.ResetRawItemsToDefaultsIfRequiresWorkgroupUI(destinationProvider);
                
                //reset the function keys that require the workgroup ui
                foreach(var fkFunction in  TierSupport.gobjLocalTier.KeySettings.RawFunctionKeysRequiringUseWorkgroupUI)
                    TierSupport.gobjLocalTier.KeySettings.ResetFunctionKeyToNoneRaw(destinationProvider, fkFunction);
                return;
            }

            if (allNetworks.Count() != networkRecordWithZoneSubs.Count())
            {
                // Holds source radio unit ID record numbers of networks without zone
                // subscriptions; they are read as record numbers of the destination item too, so
                // both must list networks in the same order.
                var zones               = allNetworks.Except(networkRecordWithZoneSubs);
                var radioUnitIdField    =((IPartitionReader)destinationProvider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_MPT_UNIT_IDS].Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_MPT_UNIT_ID_NETWORK_ID];
                IdbItem groupSubscriptions  = ((IPartitionReader)destinationProvider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_MPT_GROUPS];
                IdbField networkIdField     = groupSubscriptions.Fields[dsdbm_items_mpt_groups_fieldnames.DSDBM_MPT_GROUPS_NETWORK_ID];
                IdbField subscribedField     = groupSubscriptions.Fields[dsdbm_items_mpt_groups_fieldnames.DSDBM_MPT_GROUP_IS_SUBSCRIBED];

                StringBuilder sb            = new StringBuilder();
                sb.AppendLine(TerminalSupportSoftwareResources.NotAllNetworksAreConfiguredToUseTheWorkgroupUI);
                sb.AppendLine(TerminalSupportSoftwareResources.GroupSubscriptionDataWillBeDeleted);
                sb.AppendLine(TerminalSupportSoftwareResources.PleaseReviewTheSettingsForTheFollowingNetworks);

                List<string> modifiedSubscriptionsText = new List<string>();
                foreach (var networkNumber in zones)
                {
                    var index = radioUnitIdField.get_ValueLong(networkNumber);
                    var numberOfRecords = groupSubscriptions.CountMatchesLong(networkIdField.FieldName, index);
                    string id = string.Empty;
                    if (numberOfRecords != 0)
                    {
                        id = string.Format(TerminalSupportSoftwareResources.Deleted_Tk0_Records, numberOfRecords);
                        groupSubscriptions.EmptyItemByFilterLong(networkIdField.FieldName, index, true);
                    }

                    // The network is shown one-based, so stored 2 is listed as 3, followed by the
                    // deletion count text, or by empty text when the network had no records.
                    modifiedSubscriptionsText.Add(string.Format(TerminalSupportSoftwareResources.NetworkID_Tk0_Tk1, index + 1, id));
                    // Two records are added where the startup and home records belong, matching
                    // the pair PostReadProcessing expects at the front of each network; only the
                    // first gets zone and workgroup references.
                    int newRecordNumber = groupSubscriptions.AddRecord();
                    networkIdField.set_ValueLong(newRecordNumber, index);
                    subscribedField.set_ValueLong(newRecordNumber, (int)dsdbm_mptGroupIsSubscribed_t.DSDBM_MPT_GROUP_NOT_SUBSCRIBED);
                    SetStartupZoneAndWorkgroupReferences(destinationProvider, index, newRecordNumber);
                    newRecordNumber = groupSubscriptions.AddRecord();
                    networkIdField.set_ValueLong(newRecordNumber, index);
                    subscribedField.set_ValueLong(newRecordNumber, (int)dsdbm_mptGroupIsSubscribed_t.DSDBM_MPT_GROUP_NOT_SUBSCRIBED);

                }
                tier.Messenger.ShowTodoList(sb.ToString(), modifiedSubscriptionsText.AsEnumerable());
            }
            
        }

        /// <summary>
        /// Sets the zone and workgroup references of recordNumber in the raw item to the first zone
        /// of networkId, in record order, that has a valid startup workgroup, and to that zone's
        /// first such workgroup. The zone reference is the record number minus 1. When no zone
        /// qualifies nothing is written. The query is lazy, so Any() and each First() run it again,
        /// calling ListValidStartupWorkgroupsForNetworkAndZone for every zone record visited.
        /// </summary>
        public virtual void SetStartupZoneAndWorkgroupReferences(Iprovider provider, int networkId, int recordNumber)
        {
            var zonesItem = ((IPartitionReader)provider).Items[(int)TierSupport.gobjLocalTier.DmrZones.RawItemNumber];
 
            var zoneNetworkIdField = zonesItem.Fields[dsdbm_items_mpt_dmr_zones_fieldnames.DSDBM_MPT_DMR_ZONES_NETWORK_ID];

            var startupZoneWorkgroup =  from zoneRecord in zonesItem.RecordNumbers
                                        let validRecord = new
                                        {
                                            record = zoneRecord,
                                            workgroups = TierSupport.gobjLocalTier.DmrWorkgroups.ListValidStartupWorkgroupsForNetworkAndZone(provider, networkId, zoneRecord - 1)
                                        }
                                        where zoneNetworkIdField.get_ValueLong(validRecord.record) == networkId && validRecord.workgroups.Any()
                                        select new Tuple<int, int>(validRecord.record -1, validRecord.workgroups.First());

            if (startupZoneWorkgroup.Any())
            {
                var groupSubItem = ((IPartitionReader)provider).Items[(int)RawItemNumber];
                groupSubItem.Fields[dsdbm_items_mpt_groups_fieldnames.DSDBM_MPT_GROUP_ZONE_REF].set_ValueLong(recordNumber, startupZoneWorkgroup.First().Item1);
                groupSubItem.Fields[dsdbm_items_mpt_groups_fieldnames.DSDBM_MPT_GROUP_WORKGROUP_REF].set_ValueLong(recordNumber, startupZoneWorkgroup.First().Item2);
            }
        }

        /// <summary>
        /// If the source had the workgroup UI flag set, every 0 in the destination's
        /// use-zone-subscriptions field is replaced by 1, so all networks count as using zone
        /// subscriptions.
        /// </summary>
        public void BackwardsCompatibilityCorrectForZoneSubscriptions(Itier objTier, Iprovider sourceProvider, Iprovider destProvider)
        {
            var useUiField  = ((IPartitionReader)sourceProvider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_MPT_NETWORKS].Fields[dsdbm_items_mpt_networks_fieldnames.DSDBM_MPT_USE_ZONE_WORKGROUP_UI];
            var useZoneSubs = ((IPartitionReader)destProvider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_MPT_UNIT_IDS].Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_MPT_USE_ZONE_SUBSCRIPTIONS];

            if (useUiField.get_ValueLong(1) == 1)
                useZoneSubs.ReplaceLong(0, 1);
        }

        /// <summary>
        /// Gives a newly added network record its default startup zone and workgroup.
        /// </summary>
        public void PostAddNetworkProcessing(Iprovider provider, int networkRecordNumber)
        {
            UpdateStartupZone(provider, new int[] { networkRecordNumber});
            UpdateStartupWorkgroup(provider, new int[] { networkRecordNumber });
        }

        /// <summary>
        /// The default is FromSelector when zones come from the selector and empty otherwise,
        /// written to each given radio unit ID record; UpdateStartupWorkgroup does the same with
        /// the workgroup selector.
        /// </summary>
        public void UpdateStartupZone(Iprovider provider, IEnumerable<int> networkRecords)
        {
            var zoneField = ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_MPT_UNIT_IDS].Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_DMR_STARTUP_ZONE_NAME];
            string defaultValue = null;

            if (TierSupport.gobjLocalTier.TrunkedSelectors.UsingZones(provider))
                defaultValue = TerminalSupportSoftwareResources.FromSelector;
            else
                defaultValue = string.Empty;

            foreach (var records in networkRecords)
            {
                zoneField.set_ValueString(records, defaultValue);
            }
        }

        public void UpdateStartupWorkgroup(Iprovider provider, IEnumerable<int> networkRecords)
        {
            var workgroupField = ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_MPT_UNIT_IDS].Fields[dsdbm_items_mpt_unit_ids_fieldnames.DSDBM_DMR_STARTUP_WORKGROUP_NAME];
            string defaultValue = null;

            if (TierSupport.gobjLocalTier.TrunkedSelectors.UsingWorkgroups(provider))
                defaultValue = TerminalSupportSoftwareResources.FromSelector;
            else
                defaultValue = string.Empty;

            foreach (var records in networkRecords)
            {
                workgroupField.set_ValueString(records, defaultValue);   
            }
        }

        /// <summary>
        /// Group select editing is enabled only when the record's value is selectable or scan.
        /// </summary>
        public virtual bool ShouldGroupSelectBeEnabled(Iprovider provider, int recordNumber)
        {
            var selectField = ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_ITEMS_GROUP_MEMBERSHIP_VIRTUAL].Fields[dsdbm_items_group_membership_virtual_fieldnames.DSDBM_GROUP_MEMBERSHIP_GROUP_SELECT_ATTRIBUTES];
            var subAttributes = (dsdbm_groupSelect_t)selectField.get_ValueLong(recordNumber);

            return subAttributes == dsdbm_groupSelect_t.DSDBM_GROUP_SELECT_SELECTABLE ||
                   subAttributes == dsdbm_groupSelect_t.DSDBM_GROUP_SELECT_SCAN;
        }
    }
}
