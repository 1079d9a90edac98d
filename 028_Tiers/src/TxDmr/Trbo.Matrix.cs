/*
 * Checks and carries out the deletion of DMR matrix assignments, each tying a network, zone and
 * workgroup, and keeps dependent data consistent. The deletion path gathers every consequence into
 * a DependencyCleanup. That includes deleting the matching virtual and raw assignment records,
 * removing cross-network assignments that map onto the deleted one, and resetting 16-way selector
 * entries and workgroup subscriptions, with messages describing them.
 * ValidateConfirmAndDeleteAssignments shows those messages for confirmation and, if accepted,
 * hands cleanup.ExecuteCleanupActions to the validator as a side effect instead of running it
 * directly. Conventional channel and scan group deletions reuse that path for the raw assignments
 * that reference them. The other methods refuse deleting the last assignment behind a startup zone
 * or workgroup, check new zone or workgroup names and list networks for cross-network assignment.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Microsoft.VisualBasic;

using Garteno.DataSchema;
using Garteno.Utilities;
using Types;
using Xpa_Naming;
using XpaCore;
using TerminalSupportSoftwareResources.Properties;

// ReSharper disable once CheckNamespace
namespace Tiers.TxDmr
{
    public partial class Matrix
    {
        /// <summary>
        /// Returns false, after a warning box, when the virtual assignment at recordNumber is the
        /// only allowed assignment keeping its network's DMR startup zone or startup workgroup
        /// usable; otherwise true. The startup settings come from the MPT unit record found by the
        /// assignment's network ID.
        /// </summary>
        private bool ValidateAssignmentDeletionForStartupZone(global::Types.Itier tier, int recordNumber)
        {
            Iprovider provider = tier.CurrentProvider;
            IdbItem virtualAssignmentItem = ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT];
            int assignmentNetworkId = 0;
            string workgroup = null, zone = null;
            assignmentNetworkId = virtualAssignmentItem.Fields[Fields.DSDBM_MATRIX_NETWORK_ID].get_ValueLong(recordNumber);
            workgroup = virtualAssignmentItem.Fields[Fields.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME].get_ValueString(recordNumber);
            zone = virtualAssignmentItem.Fields[Fields.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME].get_ValueString(recordNumber);
            IdbItem mptUnitItem = ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_MPT_UNIT];
            int mptUnitRecordForCurrentNetwork = mptUnitItem.Fields[Fields.DSDBM_MPT_UNIT_ID_NETWORK_ID].FindLong(assignmentNetworkId);
            string startupZone = mptUnitItem.Fields[Fields.DSDBM_DMR_STARTUP_ZONE_NAME].get_ValueString(mptUnitRecordForCurrentNetwork);
            string startupWorkgroup = mptUnitItem.Fields[Fields.DSDBM_DMR_STARTUP_WORKGROUP_NAME].get_ValueString(mptUnitRecordForCurrentNetwork);
            // The assignment counts as a startup one in two cases: its zone is the startup zone
            // while the startup workgroup equals FromSelector, or its workgroup is the startup
            // workgroup while the startup zone equals FromSelector. If both startup values are
            // other names, neither case holds and deletion is allowed.
            bool deleteUsedAsStartupZone = ((zone == startupZone) && (startupWorkgroup == Resources.FromSelector));
            bool deleteUsedAsStartupWorkgroup = ((workgroup == startupWorkgroup) && (startupZone == Resources.FromSelector));
            bool itemIsUsedAsStartupZone = deleteUsedAsStartupZone || deleteUsedAsStartupWorkgroup;

            if (itemIsUsedAsStartupZone == false)
                return true;

            // Only element types in this set count as assignments that can keep the startup zone
            // or workgroup usable.
            HashSet<uimpdm_matrixElementType_t> allowedAssignmentTypes = TierSupport.gobjLocalTier.DmrWorkgroups.AssignmentTypesAllowedForStartupZone();
            IEnumerable<int> records = virtualAssignmentItem.RecordNumbers;
            // Each Select wraps the previous anonymous object in a field named a, so a.a.zone,
            // a.a.a.networkNum and a.a.a.a.a.record reach back to values added at earlier steps.
            // The filters keep records on the same network, of an allowed type, matching the
            // startup zone and workgroup unless either equals FromSelector. The query is lazy and
            // is enumerated again by each use below.
            IEnumerable<int> mapping =
                        records.Select(record => new { record, elementTypeField = virtualAssignmentItem.Fields[Fields.DSDBM_MATRIX_ELEMENT_TYPE] })
                               .Select(a => new { a, assignmentTypeForCell = a.elementTypeField.get_ValueLong(a.record) })
                               .Select(a => new { a, networkNum = virtualAssignmentItem.Fields[Fields.DSDBM_MATRIX_NETWORK_ID].get_ValueLong(a.a.record) })
                               .Select(a => new { a, zone = virtualAssignmentItem.Fields[Fields.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME].get_ValueString(a.a.a.record) })
                               .Select(a => new { a, workgroup = virtualAssignmentItem.Fields[Fields.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME].get_ValueString(a.a.a.a.record) })
                               .Where(a => startupZone == Resources.FromSelector || startupZone == a.a.zone)
                               .Where(a => startupWorkgroup == Resources.FromSelector || startupWorkgroup == a.workgroup)
                               .Where(a => ((a.a.a.networkNum == assignmentNetworkId) && (allowedAssignmentTypes.Contains((uimpdm_matrixElementType_t)a.a.a.a.assignmentTypeForCell))))
                               .Select(a => a.a.a.a.a.record);


            // Example: startup zone Z1, startup workgroup FromSelector, and on the network only
            // record 7 is an allowed assignment in Z1. Deleting record 7 leaves the mapping as {7}
            // and is refused. A second matching record, or a mapping that does not hold
            // recordNumber, lets the deletion go ahead.
            bool selectedItemIsTheOnlyAllowedAssignment = mapping.HasOnlyOneElement() && (recordNumber == mapping.First());

            if (selectedItemIsTheOnlyAllowedAssignment)
            {
                string message = null;

                // The message names the dimension that is fixed: the zone when the startup
                // workgroup equals FromSelector, otherwise the workgroup.
                if (startupWorkgroup == Resources.FromSelector)
                    message = string.Format(Resources.Cannot_Delete_Assignment_It_is_used_As_Startup_Zone, zone, workgroup);
                else
                    message = string.Format(Resources.Cannot_Delete_Assignment_It_is_used_As_Startup_Workgroup, workgroup, zone);

                tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation, new string[0]);
                return false;
            }

            return true;
        }


        /// <summary>
        /// Gathers every consequence of deleting the given assignment records, asks the user to
        /// confirm when there is anything to report, and queues the cleanup on the validator.
        /// Returns false only when the user declines, and then nothing is queued. useVirtual tells
        /// whether the record numbers index the virtual or the raw assignment item.
        /// </summary>
        public bool ValidateConfirmAndDeleteAssignments(
            global::Types.Itier tier,
            IEnumerable<int> recordNumbers,
            string question,
            bool useVirtual)
        {
            DependencyCleanup cleanup = ReportActionsForDeletingAssignments(tier, recordNumbers, question, useVirtual);

            if (cleanup.HasMessages && !tier.Messenger.RaiseConfirmDependentChanges(cleanup.ConfirmationQuestion, cleanup.GetMessages()))
                return false;

            // A cleanup that holds only messages and no actions registers no side effect, yet the
            // method still returns true.
            if (cleanup.HasWorkTodo)
                tier.Validator.AddSideEffect(cleanup.ExecuteCleanupActions);

            return true;
        }


        /// <summary>
        /// Collects deletion actions and messages for each record. When
        /// DeletingRemainingAssignmentsOnCurrentNetwork reports true for these records, it also
        /// queues the reset of the 16-way selector assignment type. performDeletion defaults to
        /// true, so the records' own deletions are included.
        /// </summary>
        private DependencyCleanup ReportActionsForDeletingAssignments(
            global::Types.Itier tier,
            IEnumerable<int> recordNumbers,
            string question,
            bool useVirtual,
            bool performDeletion = true)
        {
            DependencyCleanup cleanup = new DependencyCleanup(question);

            foreach (int recordNumber in recordNumbers)
                ReportRecordsAndActionsForDeleteRecord(tier, recordNumber, cleanup, useVirtual, performDeletion, showMessages: true);


            if (DeletingRemainingAssignmentsOnCurrentNetwork(tier.CurrentProvider, recordNumbers))
                ProcessSelectorsForDeletingLastAssignment(tier.CurrentProvider, cleanup);

            return cleanup;
        }


        /// <summary>
        /// Adds to cleanup what deleting one assignment record entails: deleting its virtual and
        /// raw records when performDeletion is set, and recursively deleting cross-network
        /// assignments that map onto it. It also resets 16-way selectors pointing at its zone and
        /// workgroup on portable tiers, and resets workgroup subscriptions. The key read here
        /// (element type, network, workgroup, zone) identifies the same assignment in the other
        /// item and in cross-mapping fields.
        /// </summary>
        private void ReportRecordsAndActionsForDeleteRecord(
            global::Types.Itier tier,
            int assignmentRecord,
            DependencyCleanup cleanup,
            bool useVirtual,
            bool performDeletion,
            bool showMessages)
        {
            Iprovider provider = tier.CurrentProvider;

            IdbItem virtualAssignmentItem = ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT];
            IdbItem rawAssignmentItem = ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_MATRIX_ASSIGNMENT];
            int networkId = 0;
            string workgroupName = null, zoneName = null;
            uimpdm_matrixElementType_t elementType = 0;

            IdbItem itemToCheck = useVirtual ? virtualAssignmentItem : rawAssignmentItem; // in this method either true or false will be given and so itemToCheck will not be virtual item all the time!
            networkId = itemToCheck.Fields[Fields.DSDBM_MATRIX_NETWORK_ID].get_ValueLong(assignmentRecord);
            // The same field name constants are used to read from either the virtual or the raw
            // item.
            workgroupName = itemToCheck.Fields[Fields.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME].get_ValueString(assignmentRecord);
            zoneName = itemToCheck.Fields[Fields.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME].get_ValueString(assignmentRecord);
            elementType = (uimpdm_matrixElementType_t)itemToCheck.Fields[Fields.DSDBM_MATRIX_ELEMENT_TYPE].get_ValueLong(assignmentRecord);

            if (performDeletion)      // either VM assig and raw assig
            {
                Action<int> deleteRecord = null;
                {
                    int rawRecordNumber = 0;
                    int virtualRecordNumber = 0;


                    // The given record belongs to one item; its counterpart in the other item is
                    // located by an exact match on all four key fields.
                    if (useVirtual) // then verification will happen and accourding to itemToCheck rawAssignmentItem and virtualAssignmentItem value will be set
                    {
                        rawRecordNumber = rawAssignmentItem.FindMatch(new string[]{ Fields.DSDBM_MATRIX_ELEMENT_TYPE,Fields.DSDBM_MATRIX_NETWORK_ID
                                                                                     ,Fields.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME,Fields.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME},
                                                                          new object[] {elementType, networkId, workgroupName, zoneName}, MatchType.RequireExact);
                        virtualRecordNumber = assignmentRecord;
                    }
                    else // raw items verification
                    {
                        rawRecordNumber = assignmentRecord;
                        virtualRecordNumber = virtualAssignmentItem.FindMatch(new string[]{ Fields.DSDBM_MATRIX_ELEMENT_TYPE,Fields.DSDBM_MATRIX_NETWORK_ID
                                                                                     ,Fields.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME,Fields.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME},
                                                                              new object[] { elementType, networkId, workgroupName, zoneName }, MatchType.RequireExact);
                    }

                    // A match result above zero is taken as a found virtual record; the raw
                    // deletion below is queued in either case. Both actions are registered under
                    // assignmentRecord but delete the record number captured here, whatever record
                    // they are invoked with.
                    if (virtualRecordNumber > 0)
                    {
                        cleanup.AddAction((int)virtualAssignmentItem.ItemID, (int)assignmentRecord,
                            deleteRecord ?? (deleteRecord = (record) => { virtualAssignmentItem.DeleteRecord(virtualRecordNumber); }));
                    }

                    cleanup.AddAction((int)rawAssignmentItem.ItemID, (int)assignmentRecord,
                        (record) => { rawAssignmentItem.DeleteRecord(rawRecordNumber); });
                }
            }

            {   // CrossNetworkMapping
                // Finds raw cross-network mapping records whose cross-mapping network, workgroup
                // and zone equal this assignment's key, because they point at the assignment being
                // deleted.
                IEnumerable<int> crossNetworkAssignments = rawAssignmentItem.FindMatches(
                    new string[]{ Fields.DSDBM_MATRIX_ELEMENT_TYPE,Fields.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK,
                                  Fields.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP,Fields.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE},
                    new object[]{uimpdm_matrixElementType_t.uimpdm_cross_net_map, networkId, workgroupName, zoneName } );

                if (crossNetworkAssignments.Any())
                {
                    foreach (int rec in crossNetworkAssignments)
                    {
                        if (showMessages)
                            cleanup.AddMessage((int)rawAssignmentItem.ItemID, Resources.TheFollowingCrossNetworkAssignmentsWillBeRemoved,
                                FormatNetworkWorkgroupZone(tier.CurrentProvider, rawAssignmentItem, rec));

                        // Each cross mapping is deleted through this same method as a raw record,
                        // so mappings that point at it are found and removed in turn; showMessages
                        // is always true at that level.
                        this.ReportRecordsAndActionsForDeleteRecord(tier, rec, cleanup, useVirtual: false, performDeletion: true, showMessages: true);
                    }
                }
            }

            // Selector entries are reset only on portable tiers whose 16-way assignment type is
            // the current local database and whose selector assignment mode is trunked.
            if (CommonGlobals.IsPortable(tier) &&
                TierSupport.gobjLocalTier.TrunkedSelectors.Get16WayAssignmentType(tier.CurrentProvider) == iohp_portable16WayAssignment_t.iohp_radioTargetCurrentLocalDatabase &&
                TierSupport.gobjLocalTier.TrunkedSelectors.GetSelectorAssignmentMode(tier.CurrentProvider) == pcapps_chanListTypeSelect_t.pcapps_trunked)
            {
                bool updatedVirtual = false,
                     updatedRaw = false;

                // Virtual selectors are checked only for a virtual deletion, while raw selectors
                // are always checked; a single message covers both.
                if (useVirtual)
                    updatedVirtual = ProcessSelectorsForDeleteAssignment(provider, networkId, zoneName, workgroupName, cleanup, true);

                updatedRaw = ProcessSelectorsForDeleteAssignment(provider, networkId, zoneName, workgroupName, cleanup, false);

                if(updatedVirtual || updatedRaw)
                    cleanup.AddMessage((int)dsdbm_items_main.DSDBM_16WAY_SELECTOR_ASSIGNMENTS,
                        Resources.SixteenWaySelectorAssignmentsToTheFollowingWillBeReset,
                        FormatNetworkWorkgroupZone(TierSupport.gobjLocalTier.TrunkedNetworks.GetNetworkName(provider, networkId),
                                                   workgroupName, zoneName));
            }

            // From here workgroupName is replaced for the subscription reset. When the
            // replace-workgroup flag equals 1, the assignment's name field is used, otherwise its
            // workgroup name. The cross-network and selector steps above already used the original
            // workgroup.
            workgroupName = itemToCheck.Fields[Fields.DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME].get_ValueLong(assignmentRecord) == 1
                        ? itemToCheck.Fields[Fields.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME].get_ValueString(assignmentRecord)
                        : itemToCheck.Fields[Fields.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME].get_ValueString(assignmentRecord);
            // The reset is called twice with its last two flags swapped, true/false then
            // false/true, both reporting into the same cleanup.
            TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.ResetWorkgroupSubscriptionsAndReportChanges(provider, zoneName, workgroupName, networkId, cleanup, true, false);
            TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.ResetWorkgroupSubscriptionsAndReportChanges(provider, zoneName, workgroupName, networkId, cleanup, false, true);


        }


        /// <summary>
        /// If the virtual 16-way selector assignment type item exists, queues one action per record
        /// that sets its trunked assignment type back to the current local database value. The
        /// message is added whenever the item exists, even if it has no records.
        /// </summary>
        private void ProcessSelectorsForDeletingLastAssignment(Iprovider provider, DependencyCleanup cleanup)
        {
            dsdbm_items_main items = dsdbm_items_main.DSDBM_VIRTUAL_16WAY_SELECTOR_ASSIGNMENT_TYPE;

            if (((IPartitionReader)provider).Items.Exists((int)items))
            {
                IdbItem item = ((IPartitionReader)provider).Items[(int)items];
                IdbField sixteenWayAssignmentTypeField = item.Fields[Fields.DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED];
                cleanup.AddMessage((int)items, Resources.SixteenWaySelectorAssignmentTypeWillBeReset, (string)null);

                Action<int> deleteAssignments = record => sixteenWayAssignmentTypeField.set_ValueLong(record, (int)iohp_portable16WayAssignment_t.iohp_radioTargetCurrentLocalDatabase);

                foreach (int rec in item.RecordNumbers)
                    cleanup.AddAction((int)items, rec, deleteAssignments);
            }
        }


        /// <summary>
        /// Queues replacement of 16-way selector entries that select this workgroup and zone for
        /// DMR trunking on the given network, in the virtual or raw selector item per useVirtual.
        /// Returns false, adding nothing, when no entry matches; otherwise true.
        /// </summary>
        private bool ProcessSelectorsForDeleteAssignment(Iprovider provider, int network, string zoneName, string workgroupName,
            DependencyCleanup cleanup, bool useVirtual)
        {
            dsdbm_items_main selectorItem = useVirtual ? dsdbm_items_main.DSDBM_VIRTUAL_16WAY_SELECTOR_ASSIGNMENTS : dsdbm_items_main.DSDBM_16WAY_SELECTOR_ASSIGNMENTS;
            string recordTypeField = useVirtual ? Fields.DSDBM_16_WAY_RECORD_TYPE_TRUNKED : Fields.DSDBM_16_WAY_RECORD_TYPE;
            string networkIdField = useVirtual ? Fields.DSDBM_MPT_DMR_16_WAY_NETWORK_ID_TRUNKED : Fields.DSDBM_MPT_DMR_16_WAY_NETWORK_ID;
            IdbItem sixteenWayItem = ((IPartitionReader)provider).Items[(int)selectorItem];

            int[] matches = sixteenWayItem.FindMatches(
                        new string[] { Fields.DSDBM_16_WAY_OPTION_TRUNKED, Fields.DSDBM_16_WAY_OPTION_FILTER_TRUNKED, recordTypeField, networkIdField },
                        new object[] { workgroupName, zoneName, iohp_portableSelectorSettings_t.DMR_trunking, network });

            if (matches.Length == 0)
                return false;

            dsdbm_items_main zoneItemId = useVirtual ? dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_ZONE : dsdbm_items_main.DSDBM_MATRIX_ZONE;
            IdbItem zoneItem = ((IPartitionReader)provider).Items[(int)zoneItemId];
            IdbField zoneNetworkIdField = zoneItem.Fields[Fields.DSDBM_MPT_DMR_ZONES_NETWORK_ID];
            IdbField zonesNameField = zoneItem.Fields[Fields.DSDBM_VIRTUAL_MATRIX_ZONE_NAME];
            string dimensionRowZero = TierSupport.gobjLocalTier.DmrZones.DimensionNameRowZero(provider);
            // The replacement zone is the first zone record, in record order, on the same network
            // whose name is not the dimension's row-zero name. First() throws
            // InvalidOperationException when the network has no such record.
            int replaceZoneWith = zoneItem.RecordNumbers.Where(record =>
                                    zoneNetworkIdField.get_ValueLong(record) == network
                                    && zonesNameField.get_ValueString(record) != dimensionRowZero).First();
            // The name is read now and captured as a string, so the queued actions write this
            // value as it stood when they were queued.
            string replaceZoneName = zonesNameField.get_ValueString(replaceZoneWith);

            dsdbm_items_main workgroupItemId = useVirtual ? dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_WORKGROUP : dsdbm_items_main.DSDBM_MATRIX_WORKGROUP;
            IdbItem workgroupItem = ((IPartitionReader)provider).Items[(int)workgroupItemId];
            IdbField workgroupNetworkIdField = workgroupItem.Fields[Fields.DSDBM_WORKGROUPS_NETWORK_ID];
            IdbField workgroupsNameField = workgroupItem.Fields[Fields.DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME];
            dimensionRowZero = TierSupport.gobjLocalTier.DmrWorkgroups.DimensionNameRowZero(provider);
            // Chosen the same way as the zone: the first workgroup record on the network whose
            // name is not the workgroup row-zero name.
            int replaceWorkgroupWith = workgroupItem.RecordNumbers.Where(record =>
                                        workgroupNetworkIdField.get_ValueLong(record) == network
                                        && workgroupsNameField.get_ValueString(record) != dimensionRowZero).First();
            string replaceWorkgroupName = workgroupsNameField.get_ValueString(replaceWorkgroupWith);

            foreach (int rec in matches)
            {
                // The action writes to the record number it is invoked with, not to the captured
                // rec.
                Action<int> updateSelectors = recordNumber => { UpdateSelectorRecord(sixteenWayItem, recordNumber, replaceZoneName, replaceWorkgroupName); };
                cleanup.AddAction((int)selectorItem, rec, updateSelectors);
            }

            return true;
        }


        private void UpdateSelectorRecord(IdbItem sixteenWayItem, int recordNumber, string zoneName, string workgroupName)
        {
            // The trunked option field holds the workgroup and the filter field holds the zone,
            // the same pairing used by the match in ProcessSelectorsForDeleteAssignment.
            sixteenWayItem.Fields[Fields.DSDBM_16_WAY_OPTION_TRUNKED].set_ValueString(recordNumber, workgroupName);
            sixteenWayItem.Fields[Fields.DSDBM_16_WAY_OPTION_FILTER_TRUNKED].set_ValueString(recordNumber, zoneName);
        }

        /// <summary>This will bring the allowed Networks for a cross network assignment, excluding the current network.</summary>
        /// <param name="provider">The comm database. </param>
        /// <param name="networks">A collection of networks id number. </param>
        public void GetCrossNetworkNetworksComboItems(Iprovider provider, IList<string> networks)
        {
            // The list is emptied first, so it ends up holding only the allowed network IDs as
            // decimal strings, in ascending order.
            networks.Clear();

            foreach (int network in GetAllowedNetworksForCrossNetworkAssignment(provider))
                networks.Add(network.ToString());
        }

        /// <summary>Will return all networks that can Cross assign with the current DCP.</summary>
        /// <param name="provider">The comm database. </param>
        /// <returns>List of networks ids.</returns>
        private IEnumerable<int> GetAllowedNetworksForCrossNetworkAssignment(Iprovider provider)
        {
            IdbItem rawAssignmentItem = ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_MATRIX_ASSIGNMENT];
            int currentNetworkId = TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkId(provider);

            // Record numbers run from 1 to RecordCount. The second Select names the previous
            // anonymous object record, so a.record.networkId is the network and a.record.record
            // the record number. Example: records on networks 4, 2, 0, 4 and 1, none a cross map,
            // with current network 1, yield 2 and 4. The 0 is dropped as not positive, the 1 as
            // current, and the second 4 by Distinct.
            var networks = Enumerable.Range(start: 1, count: rawAssignmentItem.RecordCount)
                                 .Select(a => new { record = a, networkId = rawAssignmentItem.Fields[Fields.DSDBM_MATRIX_NETWORK_ID].get_ValueLong(a) })
                                 .Select(a => new { record = a, elementType = (uimpdm_matrixElementType_t)rawAssignmentItem.Fields[Fields.DSDBM_MATRIX_ELEMENT_TYPE].get_ValueLong(a.record) })
                                 .Where(a => a.record.networkId > 0)
                                 .Where(a => a.elementType != uimpdm_matrixElementType_t.uimpdm_cross_net_map) // all cross already do exists!
                                 .Where(a => a.record.networkId != currentNetworkId) // remove current network!
                                 .OrderBy(a => a.record.networkId);

            // Distinct keeps the first occurrence of each ID, so the ascending order from OrderBy
            // is preserved.
            return networks.Select(a => a.record.networkId)
                           .Distinct();
        }


        /// <summary>
        /// Validates if 'Deleting' the specified Channel part of the Convential Assignment.
        /// </summary>
        /// <param name="tier">The Tier</param>
        /// <param name="recordNumber">The record number from the Comm database that contains the channel</param>
        /// <returns>true, if 'deleting' the channel is valid and can be saved</returns>
        public bool ValidateDeleteConventionalChannel(global::Types.Itier tier, int recordNumber)
        {
            // Reads the channel's zone, number and label, then finds raw assignments of
            // conventional channel type that reference the same zone and channel number. These go
            // through confirmation and deletion as raw records. With no such assignment it returns
            // true without asking.
            Iprovider provider = tier.CurrentProvider;
            int zoneID = ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_CHANNEL].Fields[Fields.ZoneID].get_ValueLong(recordNumber);
            int channelNumber = ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_CHANNEL].Fields[Fields.DSDBM_CHANNEL_CHANNEL_NUMBER].get_ValueLong(recordNumber);
            string channelLabel = ((IPartitionReader)provider)
                                  .Items[(int)dsdbm_items_main.DSDBM_CHANNEL].Fields[Fields.ChannelLabel].get_ValueString(recordNumber);

            IdbItem rawAssignmentItem = ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_MATRIX_ASSIGNMENT];
            IdbField elementTypeField = rawAssignmentItem.Fields[Fields.DSDBM_MATRIX_ELEMENT_TYPE];
            IdbField conventionalZoneField = rawAssignmentItem.Fields[Fields.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE];
            IdbField conventionalChannel = rawAssignmentItem.Fields[Fields.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP];

            IEnumerable<int> usages = rawAssignmentItem.RecordNumbers.Where(record =>
                                        (elementTypeField.get_ValueLong(record) == (long)uimpdm_matrixElementType_t.uimpdm_conventional_channel)
                                        && conventionalZoneField.get_ValueLong(record) == zoneID  && conventionalChannel.get_ValueLong(record) == channelNumber);

            if (usages.Any())
            {
                // The format receives a line break, the channel number and the channel label, in
                // that order.
                string question = string.Format(Resources.DeletingChannel_WillCauseOneOrMoreTrunkedWorkgroupAssignmentsToBeDeleted
                                        , Environment.NewLine, channelNumber.ToString(), channelLabel);
                return ValidateConfirmAndDeleteAssignments(tier, usages, question, false);
            }

            return true;
        }


        /// <summary>
        /// Validates if 'Deleting' the specified Scan Group part of the Convential Assignment.
        /// </summary>
        /// <param name="tier">The Tier</param>
        /// <param name="recordNumber">The record number from the Comm database that contains the scan group</param>
        /// <returns>true, if 'deleting' the scan group is valid and can be saved</returns>
        public bool ValidateDeleteConventionalGroup(global::Types.Itier tier, int recordNumber)
        {
            // Works like ValidateDeleteConventionalChannel for a scan group. It matches on the
            // group's zone and its UI group number in the shared channel-or-group field of
            // conventional group assignments.
            IdbItem scanGroup = ((IPartitionReader)tier.CurrentProvider).Items[(int)dsdbm_items_main.DSDBM_GROUP];
            int zoneID = scanGroup.Fields[Fields.ZoneID].get_ValueLong(recordNumber);
            int scanGroupNumber = scanGroup.Fields[Fields.DSDBM_GROUP_GROUP_NUMBER_UI].get_ValueLong(recordNumber);
            string scanGroupLabel = scanGroup.Fields[Fields.GroupLabel].get_ValueString(recordNumber);

            IdbItem rawAssignmentItem = ((IPartitionReader)tier.CurrentProvider).Items[(int)dsdbm_items_main.DSDBM_MATRIX_ASSIGNMENT];
            IdbField elementTypeField = rawAssignmentItem.Fields[Fields.DSDBM_MATRIX_ELEMENT_TYPE];
            IdbField conventionalZoneField = rawAssignmentItem.Fields[Fields.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE];
            IdbField conventionalGroup = rawAssignmentItem.Fields[Fields.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP];

            IEnumerable<int> usagesForScanGroup = rawAssignmentItem.RecordNumbers.Where(record =>
                                                    (elementTypeField.get_ValueLong(record) == (long)uimpdm_matrixElementType_t.uimpdm_conventional_group)
                                                    && conventionalZoneField.get_ValueLong(record) == zoneID && conventionalGroup.get_ValueLong(record) == scanGroupNumber);

            if (usagesForScanGroup.Any())
            {
                string question = string.Format(Resources.DeletingScanGroup_WillCauseOneOrMoreTrunkedWorkgroupAssignmentsToBeDeleted
                                        , Environment.NewLine, scanGroupNumber.ToString(), scanGroupLabel);

                return ValidateConfirmAndDeleteAssignments(tier, usagesForScanGroup, question, false);
            }

            return true;
        }


        /// <summary>Check if the new Dimension Member Name is Unique and does not exceed the max length defined in the schema.</summary>
        public virtual bool IsNewDimensionMemberNameValid(global::Types.Itier tier, MatrixDimension dimension, string name)
        {

            string workgroupsDimensionNameRowZero = TierSupport.gobjLocalTier.DmrWorkgroups.DimensionNameRowZero(tier.CurrentProvider);
            string zonesDimensionNameRowZero = TierSupport.gobjLocalTier.DmrZones.DimensionNameRowZero(tier.CurrentProvider);

            // Both row-zero names are fetched and the one for the requested dimension is used; any
            // dimension other than WORKGROUP is treated as the zone dimension.
            string dimensionNameRowZero = dimension == MatrixDimension.WORKGROUP
                                              ? workgroupsDimensionNameRowZero
                                              : zonesDimensionNameRowZero;

            // The row-zero name is reserved regardless of case, FromSelector only as an exact
            // match. Either is refused with its own message before the general checks.
            if (CommonGlobals.EqualsIgnoreCase(name, dimensionNameRowZero) || name == Resources.FromSelector)
            {
                string message = string.Format(Resources.Tk0_CannotBeUsedAsItIsReservedByTheSystem, name);
                tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation, new string[0]);
                return false;
            }

            IdbItem item = dimension == MatrixDimension.WORKGROUP ? ((IPartitionReader)tier.CurrentProvider).Items[(int)dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_WORKGROUP]
                                                                  : ((IPartitionReader)tier.CurrentProvider).Items[(int)dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_ZONE];
            string field = dimension == MatrixDimension.WORKGROUP ? Fields.DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME : Fields.DSDBM_VIRTUAL_MATRIX_ZONE_NAME;

            // A name is valid when it is not null, empty or whitespace, is no longer than the name
            // field's Max, and has no case-insensitive match among existing virtual records. A
            // FindMatchIgnoreCase result below 1 means no match. The whitespace check comes first,
            // so Length is never read on null.
            bool isValid = !string.IsNullOrWhiteSpace(name) &&
                            (name.Length <= item.Fields[field].Max) && item.FindMatchIgnoreCase(field, name, MatchType.Default) < 1;

            if (!isValid)
                tier.Messenger.MsgBox(dimension == MatrixDimension.WORKGROUP ? Resources.InvalidMatrixWorkgroupName : Resources.InvalidMatrixZoneName,
                    MsgBoxStyle.Exclamation);

            return isValid;
        }
    }
}
