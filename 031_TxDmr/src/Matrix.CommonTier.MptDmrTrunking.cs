/*
 * Keeps the trunking assignment matrix consistent when assignments, conventional channels, scan
 * groups or zones, workgroup and zone names, or workgroup attributes change. The delete path
 * gathers an assignment's identity and registers delete and update delegates, plus user messages,
 * on a DependencyCleanup instead of writing records directly. Those delegates cover the assignment
 * itself, cross-network mappings that point at it, 16-way selectors and workgroup subscriptions.
 * The validation methods show message boxes through tier.Messenger and return whether a change may
 * go ahead, and AttributeValidated applies the linked flag changes and deletions once a workgroup
 * attribute has been set. All methods read and write the provider's item tables and rely on the
 * global TierSupport.gobjLocalTier helpers.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Garteno.Utilities;
using Types;

namespace TxDmr
{
    using TerminalSupportSoftwareResources = TerminalSupportSoftwareResources.Properties.Resources;

    /// <summary>
    /// Various Matrix methods
    /// </summary>
    public partial class Matrix
    {
        /// <summary>
        /// Report dependency actions for DSDBM_VIRTUAL_MATRIX_ASSIGNMENT delete record
        /// </summary>
        /// <param name="tier">The tier</param>
        /// <param name="assignmentRecord">The record number to delete</param>
        /// <param name="cleanup">The DependencyCleanup</param>
        /// <param name="useVirtual">Use virtual item instead of raw</param>
        /// <param name="performDeletion">Perform the deletion too, as opposed to checking dependencies only</param>
        /// <param name="showMessages">Show cleanup messages, for individual deletion</param>
        private void ReportRecordsAndActionsForDeleteRecord(
            Itier tier, int assignmentRecord, 
            XpaCore.DependencyCleanup cleanup, bool useVirtual, bool performDeletion, bool showMessages)
        {
            // Gathers the assignment's identity and, when performDeletion is set, queues deletion
            // of both its raw and virtual copies. It then queues the cascading work: cross-network
            // assignments that point at it, 16-way selector resets on portables, and workgroup
            // subscription resets. Every change goes through cleanup; nothing here writes records
            // directly.
            var provider = tier.CurrentProvider;

            var virtualAssignmentItem =
                provider.Items[(int)XpaCore.dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT];
            var rawAssignmentItem =
                provider.Items[(int)XpaCore.dsdbm_items_main.DSDBM_MATRIX_ASSIGNMENT];
            // These four values identify the assignment across the raw and virtual tables. They
            // are used to locate its twin record, its cross-network mappings, matching selectors
            // and subscriptions.
            var networkId = 0;
            var workgroupName = (string)null;
            var zoneName = (string)null;
            var elementType = default(uimpdm_matrixElementType_t);

            // assignmentRecord is a record number in the virtual table when useVirtual is true and
            // in the raw table otherwise. The subscription step at the end reads from this same
            // item.
            var assignmentRecordItem = useVirtual ? virtualAssignmentItem : rawAssignmentItem;
            networkId = assignmentRecordItem.Fields[
                "DSDBM_MATRIX_NETWORK_ID"].get_ValueLong(assignmentRecord);
            workgroupName = assignmentRecordItem.Fields[
                "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"].get_ValueString(assignmentRecord);
            zoneName = assignmentRecordItem.Fields[
                "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"].get_ValueString(assignmentRecord);
            elementType = (uimpdm_matrixElementType_t)assignmentRecordItem.Fields[
                "DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(assignmentRecord);

            if (performDeletion)
            {
                // The delegate is built on first use through the ?? assignment below; since it is
                // declared null here, the lambda is always created at that point.
                Action<int> deleteVirtualAssignmentRecord = null;
                {
                    var rawRecordNumber = 0;
                    var virtualRecordNumber = 0;

                    // The caller's record lives in one table, so its counterpart in the other
                    // table is found by matching all four identifying fields and taking the first
                    // hit.
                    if (useVirtual)
                    {
                        rawRecordNumber = rawAssignmentItem.FindMatch(new string[]
                        {
                            "DSDBM_MATRIX_ELEMENT_TYPE",
                            "DSDBM_MATRIX_NETWORK_ID",
                            "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME",
                            "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"
                        },
                        new object[]
                        {
                            elementType, networkId, workgroupName, zoneName
                        },
                            MatchType.mtFirst);
                        virtualRecordNumber = assignmentRecord;
                    }
                    else
                    {
                        rawRecordNumber = assignmentRecord;
                        virtualRecordNumber = virtualAssignmentItem.FindMatch(new string[]
                        {
                            "DSDBM_MATRIX_ELEMENT_TYPE",
                            "DSDBM_MATRIX_NETWORK_ID",
                            "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME",
                            "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"
                        },
                        new object[]
                        {
                            elementType, networkId, workgroupName, zoneName
                        },
                            MatchType.mtFirst);
                    }
                    // The virtual deletion is queued only when a positive record number came back.
                    // Both actions are keyed with assignmentRecord, and both lambdas ignore their
                    // argument and delete the captured record numbers instead.
                    if (virtualRecordNumber > 0)
                    {
                        cleanup.AddAction(
                            virtualAssignmentItem.ItemID,
                            assignmentRecord,
                            deleteVirtualAssignmentRecord ??
                            (deleteVirtualAssignmentRecord = record =>
                            {
                                virtualAssignmentItem.DeleteRecord(virtualRecordNumber);
                            }));
                    }

                    // Queued whenever performDeletion is set and keyed by the raw item id; the
                    // lambda deletes the captured rawRecordNumber.
                    cleanup.AddAction(
                        rawAssignmentItem.ItemID,
                        assignmentRecord,
                        record =>
                        {
                            rawAssignmentItem.DeleteRecord(rawRecordNumber);
                        });
                }
            }

            {   // handle and remove cross-network trunking assignments too
                // Cross-network assignments are raw records of element type NETWORK whose
                // cross-mapping network, workgroup and zone equal this assignment's network,
                // workgroup and zone, so they are removed together with it.
                var crossNetworkRecords = rawAssignmentItem.FindMatches(new string[]
                {
                    "DSDBM_MATRIX_ELEMENT_TYPE",
                    "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK",
                    "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP",
                    "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE"
                },
                new object[]
                {
                    uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_NETWORK,
                    networkId,
                    workgroupName, zoneName
                });

                // The Length check only skips an empty loop; records are handled in the order
                // FindMatches returns them.
                if (crossNetworkRecords.Length > 0)
                {
                    // Each mapping goes through a recursive call on the raw table with
                    // performDeletion and showMessages forced on, so its own dependants (further
                    // mappings, selectors, subscriptions) are queued too. When messages are
                    // requested, the mapping is named before its actions are queued.
                    foreach (var crossMappingRecord in crossNetworkRecords)
                    {
                        if (showMessages)
                        {
                            cleanup.AddMessage(
                                rawAssignmentItem.ItemID,
                                TerminalSupportSoftwareResources.TheFollowingCrossNetworkAssignmentsWillBeRemoved,
                                FormatNetworkWorkgroupZone(tier.CurrentProvider,
                                    rawAssignmentItem,
                                    crossMappingRecord));
                        }
                        ReportRecordsAndActionsForDeleteRecord(tier, crossMappingRecord, cleanup,
                            useVirtual: false, performDeletion: true, showMessages: true);  // recursive
                    }
                }
            }

            // Selector handling applies only to portables whose 16-way assignment type is
            // zones-and-workgroups and whose selector assignment mode is manual. In any other
            // configuration the selectors are left untouched.
            if (XpaCore.CommonGlobals.IsPortable(tier) &&
                TierSupport.gobjLocalTier.TrunkedSelectors.Get16WayAssignmentType(tier.CurrentProvider) ==
                XpaCore.iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_ZONES_AND_WORKGROUPS &&
                TierSupport.gobjLocalTier.TrunkedSelectors.GetSelectorAssignmentMode(tier.CurrentProvider) ==
                XpaCore.pcapps_chanListTypeSelect_t.PCAPPS_CHAN_LIST_MANUAL)
            {
                var selectorsReset1 = false;
                var selectorsReset2 = false;

                // The virtual 16-way table is checked only when the caller works on the virtual
                // table, while the raw table is always checked. Each call queues its own actions;
                // the two flags only decide whether one summary message is added.
                if (useVirtual)
                {
                    // when assignment is deleted, reset selector of any group assignments to same workgroup and zone too
                    selectorsReset1 = ProcessSelectorsForDeleteAssignment(
                        provider, networkId, zoneName, workgroupName, cleanup, /*useVirtual*/ true);
                }

                selectorsReset2 = ProcessSelectorsForDeleteAssignment(
                    provider, networkId, zoneName, workgroupName, cleanup, /*useVirtual*/ false);
   
                if (selectorsReset1 || selectorsReset2)
                {
                    // The message is keyed with the raw 16-way item id even when only the virtual
                    // table had matches, and it shows the network's name rather than its id.
                    cleanup.AddMessage(
                        (int)XpaCore.dsdbm_items_main.DSDBM_16_WAY_RECORD_TYPE_TRUNKED,
                        TerminalSupportSoftwareResources.SixteenWaySelectorAssignmentsToTheFollowingWillBeReset,
                        FormatNetworkWorkgroupZone(
                        TierSupport.gobjLocalTier.TrunkedNetworks.GetNetworkName(provider, networkId),
                        workgroupName, zoneName));
                }
            }

            // Process subscription changes
            {
                // When the replace-workgroup-name flag is enabled, the assignment name is used for
                // subscriptions; otherwise the workgroup name is used. For example, a record with
                // the flag enabled, name X and workgroup W resets subscriptions for X.
                var workgroup = assignmentRecordItem.Fields[
                    "DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME"].get_ValueLong(assignmentRecord) ==
                        (int)dsdbm_enable_t.DSDBM_ENABLED ?
                    assignmentRecordItem.Fields[
                        "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME"].get_ValueString(assignmentRecord) :
                    assignmentRecordItem.Fields[
                        "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"].get_ValueString(assignmentRecord);

                // Subscriptions are reset in two passes with the two trailing flags swapped,
                // (true, false) and then (false, true), and both passes report to the same
                // cleanup.
                TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.ResetWorkgroupSubscriptionsAndReportChanges(
                    provider,
                    zoneName,
                    workgroup,
                    networkId,
                    cleanup,
                    true,
                    false);

                TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.ResetWorkgroupSubscriptionsAndReportChanges(
                    provider,
                    zoneName,
                    workgroup,
                    networkId,
                    cleanup,
                    false,
                    true);
            }
        }

        private void ProcessSelectorsForDeletingLastAssignment(
            Iprovider provider, XpaCore.DependencyCleanup cleanup)
        {
            // Does nothing when the provider has no trunked 16-way selector assignment table.
            // Otherwise it adds one message and queues, for every record in that table, an action
            // that writes DSDBM_16WAY_ASSIGN_DISABLED into the assignment type field.
            var selectorAssignmentTable = XpaCore.dsdbm_items_main.DSDBM_16_WAY_SELECTOR_ASSIGNMENT_TRUNKED;
            if (provider.Items.Exists((int)selectorAssignmentTable))
            {
                var subItem =
                    provider.Items[(int)selectorAssignmentTable];
                var sixteenWayAssignmentTypeField =
                    subItem.Fields["DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED"];

                cleanup.AddMessage((int)selectorAssignmentTable,
                        TerminalSupportSoftwareResources.SixteenWaySelectorAssignmentTypeWillBeReset);

                // One delegate is shared by all the queued actions. Unlike the delete lambdas
                // above, it writes to the record number it is invoked with rather than a captured
                // one.
                Action<int> resetSelector16WayAssignment = record =>
                {
                    sixteenWayAssignmentTypeField.set_ValueLong(record, // reset to group trunking
                        (int)XpaCore.iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_DISABLED);
                };
                foreach (var record in subItem.RecordNumbers)
                {
                    cleanup.AddAction(
                        (int)selectorAssignmentTable,
                        record,
                        resetSelector16WayAssignment);
                }
            }
        }

        private bool ProcessSelectorsForDeleteAssignment(Iprovider provider, int network, 
            string zoneName, string workgroupName, XpaCore.DependencyCleanup cleanup, bool useVirtual)
        {
            // Finds 16-way selector records that still point at the deleted assignment's workgroup
            // and zone, and queues actions that repoint them to a replacement zone and workgroup
            // of the same network. Returns false with nothing queued when no selector matches, and
            // true otherwise. useVirtual picks the virtual or raw table, and the type and network
            // id column names differ between the two.
            var mainTable = useVirtual ?
                    XpaCore.dsdbm_items_main.DSDBM_16_WAY_RECORD_TYPE_TRUNKED_VIRTUAL :
                    XpaCore.dsdbm_items_main.DSDBM_16_WAY_RECORD_TYPE_TRUNKED;

            {
                var typeFieldColumn = useVirtual ?
                    "DSDBM_16_WAY_RECORD_TYPE_TRUNKED" :
                    "DSDBM_16_WAY_RECORD_TYPE";
                var networdIdFieldColumn = useVirtual ? 
                    "DSDBM_MPT_DMR_16_WAY_NETWORK_ID_TRUNKED" :
                    "DSDBM_MPT_DMR_16_WAY_NETWORK_ID";

                var sixteenWayItem = provider.Items[(int)mainTable];

                // Workgroup is matched in the option column and zone in the filter column, limited
                // to the MPT-or-DMR trunked selector type and this network; UpdateSelectorRecord
                // later writes the same two columns.
                var records = sixteenWayItem.FindMatches(
                    new string[]
                    {
                        "DSDBM_16_WAY_OPTION_TRUNKED",
                        "DSDBM_16_WAY_OPTION_FILTER_TRUNKED",
                        typeFieldColumn,
                        networdIdFieldColumn
                    },
                    new object[]
                    {
                        workgroupName,
                        zoneName,
                        XpaCore.iohp_portableSelectorSettings_t.DSDBM_SELECTOR_SETTINGS_MPT_OR_DMR_TRUNKED,
                        network
                    });

                if (records.Length == 0)
                {
                    return false;
                }

                // prepare zone and workgroup names to replace
                var replaceZoneName = (string)null;
                {
                    // The replacement zone is the first zone record of this network whose name is
                    // not the row-zero name. Enumerable.First throws InvalidOperationException
                    // when no such zone exists, so the network needs at least one other zone by
                    // this point.
                    var mpt = useVirtual ? 
                        XpaCore.dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_ZONE :
                        XpaCore.dsdbm_items_main.DSDBM_MPT_DMR_ZONES;
                    var dmr = provider.Items[(int)mpt];
                    var zoneNetworkIdField = dmr.Fields["DSDBM_MPT_DMR_ZONES_NETWORK_ID"];
                    var zonesNameField = dmr.Fields["DSDBM_VIRTUAL_MATRIX_ZONE_NAME"];

                    // The row-zero name is the one IsNewDimensionMemberNameValid rejects as
                    // reserved, so it is never picked as a replacement.
                    var dimensionRow0 = TierSupport.gobjLocalTier.DmrZones.DimensionNameRowZero(provider);
                    var record = dmr.RecordNumbers.Where(
                        r => zoneNetworkIdField.get_ValueLong(r) == network && zonesNameField.get_ValueString(r) != dimensionRow0)
                        .First();
                    replaceZoneName = zonesNameField.get_ValueString(record);
                }
      
                var replaceWorkgroupName = (string)null;
                {
                    // The replacement workgroup is selected the same way, and First throws if none
                    // qualifies. Both replacements are fixed now, when the actions are queued, not
                    // when they run.
                    var mpt = useVirtual ? 
                        XpaCore.dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_WORKGROUP :
                        XpaCore.dsdbm_items_main.DSDBM_MPT_DMR_WORKGROUPS;
                    var dmr = provider.Items[(int)mpt];
                    var workgroupNetworkIdField = dmr.Fields["DSDBM_WORKGROUPS_NETWORK_ID"];
                    var workgroupsNameField = dmr.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"];

                    var dimensionRow0 = TierSupport.gobjLocalTier.DmrWorkgroups.DimensionNameRowZero(provider);
                    var record = dmr.RecordNumbers.Where(
                        r => workgroupNetworkIdField.get_ValueLong(r) == network && workgroupsNameField.get_ValueString(r) != dimensionRow0)
                        .First();
                    replaceWorkgroupName = workgroupsNameField.get_ValueString(record);
                }


                // One delegate is created on the first pass and reused for every matched record.
                // It captures sixteenWayItem and the two replacement names, and updates the record
                // number it is invoked with.
                Action<int> updateSelectorAssignment = null;
                foreach (var record in records)
                {
                    updateSelectorAssignment = updateSelectorAssignment ??
                        (updateSelectorAssignment = recordNumber =>
                        {
                            UpdateSelectorRecord(
                                sixteenWayItem,
                                recordNumber,
                                replaceZoneName,
                                replaceWorkgroupName);
                        });
                    
                    cleanup.AddAction((int)mainTable, record, updateSelectorAssignment);
                }
            }
            return true;
        }

        private void UpdateSelectorRecord(
            IdbItem sixteenWayItem,
            int recordNumber,
            string zoneName,
            string workgroupName)
        {
            // Writes the workgroup into the option column and the zone into the filter column, the
            // same pairing ProcessSelectorsForDeleteAssignment matched on. The names are written
            // as given, with no checks.
            sixteenWayItem.Fields[
                "DSDBM_16_WAY_OPTION_TRUNKED"].set_ValueString(
                    recordNumber, workgroupName);
            sixteenWayItem.Fields[
                "DSDBM_16_WAY_OPTION_FILTER_TRUNKED"].set_ValueString(
                    recordNumber, zoneName);
        }

        /// <summary>
        /// Populates a list with allowed network ids as string
        /// </summary>
        /// <param name="networks">The list of strings to be populated.</param>
        /// <param name="provider">The provider.</param>
        public void GetCrossNetworkNetworksComboItems(Iprovider provider, IList<string> networks)
        {
            // The list is cleared first, so on return it holds only the ids from
            // GetAllowedNetworksForCrossNetworkAssignment as decimal text; for example, ids 3 and
            // 7 give "3" and "7".
            networks.Clear();
            foreach (var network in GetAllowedNetworksForCrossNetworkAssignment(provider))
            {
                networks.Add(network.ToString());
            }
        }

        private IEnumerable<int> GetAllowedNetworksForCrossNetworkAssignment(Iprovider provider)
        {
            // Scans raw assignment records 1 to RecordCount and keeps network ids that are neither
            // the current network nor 0, skipping NETWORK-type records. The ids are sorted and
            // then de-duplicated. For example, with current network 5 and records holding 3, 0, 5,
            // 7, 3, the candidates are 3, 7, 3 and the result holds 3 and 7.
            var rawAssignmentItem = provider.Items[(int)XpaCore.dsdbm_items_main.DSDBM_MATRIX_ASSIGNMENT];
            var currentNetworkId = ((XpaCore.CommonTier.MptDmrTrunking.MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks).GetCurrentNetworkId(provider);

            // Get unique network ids used in assignments
            var crossNetworkAssignments =
                from record in Enumerable.Range(1, rawAssignmentItem.RecordCount)
                let networkId = rawAssignmentItem.Fields["DSDBM_MATRIX_NETWORK_ID"].get_ValueLong(record)
                let elementType = rawAssignmentItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(record)
                where networkId != currentNetworkId
                where elementType != (int)uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_NETWORK
                where networkId != 0
                orderby networkId
                select networkId;
            // The query is deferred, so fields are read when the caller enumerates it, but
            // currentNetworkId was fixed when this method ran.
            return crossNetworkAssignments.Distinct();
        }

        /// <summary>
        /// Validate a Delete or Duplicate of a conventional channel
        /// </summary>
        /// <param name="tier">the tier</param>
        /// <param name="recordNumber">the record number</param>
        /// <returns>true is channel can be deleted/duplicated, false otherwise</returns>
        public bool ValidateDeleteConventionalChannel(Itier tier, int recordNumber)
        {
            // Reads the channel's zone id, number and label, then looks for raw
            // conventional-channel assignments that refer to the same zone and channel number.
            // With none, the delete is allowed without asking; otherwise the confirm text and the
            // matches go to ValidateConfirmAndDeleteAssignments, whose result is returned.
            var provider = tier.CurrentProvider;
            var zoneID = provider.Items[(int)XpaCore.dsdbm_items_main.DSDBM_CHANNEL].Fields["ZoneID"].get_ValueLong(recordNumber);
            var channelNumber = provider.Items[(int)XpaCore.dsdbm_items_main.DSDBM_CHANNEL].Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(recordNumber);
            var channelLabel = provider.Items[(int)XpaCore.dsdbm_items_main.DSDBM_CHANNEL].Fields["ChannelLabel"].get_ValueString(recordNumber);
            var dsdbm_matrixAssignment = provider.Items[(int)XpaCore.dsdbm_items_main.DSDBM_MATRIX_ASSIGNMENT];
            var elementTypeField = dsdbm_matrixAssignment.Fields["DSDBM_MATRIX_ELEMENT_TYPE"];
            var conventionalZoneField = dsdbm_matrixAssignment.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE"];
            var conventionalChannel = dsdbm_matrixAssignment.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP"];

            // The query is deferred: Any enumerates it once, and it is then passed on unevaluated.
            var channelAssignmentRecords = dsdbm_matrixAssignment.RecordNumbers.Where(
                record =>
                    elementTypeField.get_ValueLong(record) == (int)uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_CHANNEL &&
                    conventionalZoneField.get_ValueLong(record) == zoneID &&
                    conventionalChannel.get_ValueLong(record) == channelNumber);

            if (channelAssignmentRecords.Any())
            {
                // A newline, the channel number and the label fill placeholders 0, 1 and 2 in that
                // order.
                var confirmText = string.Format(TerminalSupportSoftwareResources.DeletingChannel_WillCauseOneOrMoreTrunkedWorkgroupAssignmentsToBeDeleted,
                    Environment.NewLine,
                    channelNumber.ToString(),
                    channelLabel);
                return ValidateConfirmAndDeleteAssignments(tier, channelAssignmentRecords, confirmText, false);
            }

            return true;
        }

        /// <summary>
        /// Validate a delete of a conventional scan group
        /// </summary>
        /// <param name="tier">the tier</param>
        /// <param name="recordNumber">the scan group record number</param>
        /// <returns>true if scan group can be deleted, false otherwise</returns>
        public bool ValidateDeleteConventionalGroup(Itier tier, int recordNumber)
        {
            // Works like the channel check, but reads zone, group number and label from the group
            // table and matches conventional-group assignments. Here the channel-or-group column
            // holds the group number.
            var zoneID = tier.CurrentProvider.Items[(int)XpaCore.dsdbm_items_main.DSDBM_GROUP].Fields["ZoneID"].get_ValueLong(recordNumber);
            var scanGroupNumber = tier.CurrentProvider.Items[(int)XpaCore.dsdbm_items_main.DSDBM_GROUP].Fields["DSDBM_GROUP_GROUP_NUMBER_UI"].get_ValueLong(recordNumber);
            var scanGroupLabel = tier.CurrentProvider.Items[(int)XpaCore.dsdbm_items_main.DSDBM_GROUP].Fields["GroupLabel"].get_ValueString(recordNumber);
            var dsdbm_matrixAssignment = tier.CurrentProvider.Items[(int)XpaCore.dsdbm_items_main.DSDBM_MATRIX_ASSIGNMENT];
            var elementTypeField = dsdbm_matrixAssignment.Fields["DSDBM_MATRIX_ELEMENT_TYPE"];
            var conventionalZoneField = dsdbm_matrixAssignment.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE"];
            var conventionalGroup = dsdbm_matrixAssignment.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP"];

            var groupAssignmentRecords = dsdbm_matrixAssignment.RecordNumbers.Where(
                record =>
                    elementTypeField.get_ValueLong(record) == (int)uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_GROUP &&
                    conventionalZoneField.get_ValueLong(record) == zoneID &&
                    conventionalGroup.get_ValueLong(record) == scanGroupNumber);

            if (groupAssignmentRecords.Any())
            {
                var confirmText = string.Format(TerminalSupportSoftwareResources.DeletingScanGroup_WillCauseOneOrMoreTrunkedWorkgroupAssignmentsToBeDeleted,
                    Environment.NewLine,
                    scanGroupNumber.ToString(),
                    scanGroupLabel);
                return ValidateConfirmAndDeleteAssignments(tier, groupAssignmentRecords, confirmText, false);
            }

            return true;
        }

        /// <summary>
        /// Validate a new workgroup or zone name
        /// </summary>
        /// <param name="tier">the tier</param>
        /// <param name="dimension">the dimension</param>
        /// <param name="name">the new workgroup or zone name</param>
        /// <returns>true if name is valid, false otherwise</returns>
        public virtual bool IsNewDimensionMemberNameValid(Itier tier, MatrixDimension dimension, string name)
        {
            // Runs two stages, and each stage shows its own message box and returns false on
            // failure. The first stage checks reserved names and the second checks emptiness,
            // length and uniqueness. Only the row-zero name of the dimension being edited is
            // reserved, compared case-insensitively through ToUpper; the FromSelector text is
            // compared exactly.
            var workgroupRowZero = TierSupport.gobjLocalTier.DmrWorkgroups.DimensionNameRowZero(tier.CurrentProvider);
            var zoneRowZero = TierSupport.gobjLocalTier.DmrZones.DimensionNameRowZero(tier.CurrentProvider);
            var invalidName = dimension == MatrixDimension.WORKGROUP ? workgroupRowZero : zoneRowZero;
            if (name.ToUpper() == invalidName.ToUpper() || name == TerminalSupportSoftwareResources.FromSelector)
            {
                var warning = string.Format(TerminalSupportSoftwareResources.Tk0_CannotBeUsedAsItIsReservedByTheSystem, name);
                tier.Messenger.MsgBox(warning, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                return false;
            }

            var targetTable = dimension == MatrixDimension.WORKGROUP ? XpaCore.dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_WORKGROUP : XpaCore.dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_ZONE;
            var targetField = dimension == MatrixDimension.WORKGROUP ? "DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME" : "DSDBM_VIRTUAL_MATRIX_ZONE_NAME";
            // The name is invalid when it is null or whitespace, longer than the name field's Max,
            // or already in the target table ignoring case. For example, with Max 16 a
            // 17-character name fails, and "North" fails if "NORTH" exists.
            bool isValid = !(String.IsNullOrWhiteSpace(name) || (name.Length > tier.CurrentProvider.Items[(int)targetTable].Fields[targetField].Max) ||                     
                    tier.CurrentProvider.Items[(int)targetTable].FindMatchIgnoreCase(
                    targetField,
                    name,
                    MatchType.mtFirst) >= 1);

            if (!isValid)
            {
                tier.Messenger.MsgBox(dimension == MatrixDimension.WORKGROUP ? 
                    TerminalSupportSoftwareResources.InvalidMatrixWorkgroupName : TerminalSupportSoftwareResources.InvalidMatrixZoneName, 
                    Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
            }
            return isValid;
        }

        /// <summary>
        /// Updates a renamed workgroup/zone name where referenced in the dependent tables
        /// </summary>
        /// <param name="provider">the provider</param>
        /// <param name="dimension">the dimension</param>
        /// <param name="originalName">the original name</param>
        /// <param name="newName">the new name</param>
        public void UpdateAssignmentDimensionMemberNames(
            Iprovider provider, 
            MatrixDimension dimension, 
            String originalName, 
            String newName)
        {
            // Renames in two places. The first is virtual assignment records whose workgroup or
            // zone column equals originalName. The second is raw cross-network records that map
            // into the current network under that name. The dimension decides which pair of
            // columns is used, and cross mappings into other networks are left alone because of
            // the network id check.
            var networkId = ((XpaCore.CommonTier.MptDmrTrunking.MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks).GetCurrentNetworkId(provider);
            var trunkingMatrix = provider.Items[(int)XpaCore.dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT];
            var matrixAssignment = provider.Items[(int)XpaCore.dsdbm_items_main.DSDBM_MATRIX_ASSIGNMENT];

            var assignmentField = dimension == MatrixDimension.WORKGROUP ? 
                "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME" : 
                "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME";
            var crossMappingField = dimension == MatrixDimension.WORKGROUP ? 
                "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP" :
                "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE";

            // The Any guard only skips an empty loop; every match gets the new name.
            var matchingAssignments = trunkingMatrix.Fields[assignmentField].FindMatchesString(originalName);
            if (matchingAssignments.Any())
            {
                foreach (var record in matchingAssignments)
                {
                    trunkingMatrix.Fields[assignmentField].set_ValueString(record, newName);
                }
            }

            // Now handle cross network assignments, and some fields are unique to this type of record
            for (var record = 1; record <= matrixAssignment.RecordCount; record++)
            {
                var elementType = matrixAssignment.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(record);
                if (elementType == (int)uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_NETWORK)
                {
                    var cmNetwork = matrixAssignment.Fields[
                        "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK"].get_ValueLong(record);
                    if (cmNetwork == networkId &&
                        matrixAssignment.Fields[crossMappingField].get_ValueString(record) == originalName)
                    {
                        matrixAssignment.Fields[crossMappingField].set_ValueString(record, newName);
                    }
                }
            }
        }

        /// <summary>
        /// gets non group zone assignment records in workgroup
        /// </summary>
        /// <param name="provider">The provider</param>
        /// <param name="workgroupName">The workgroup name to return assignment records for</param>
        /// <returns>IEnumerable list of non group assignments for a workgroup</returns>
        public IEnumerable<int> GetNonGroupAssignmentsInWorkgroup(Iprovider provider, string workgroupName)
        {
            // Returns a deferred query over virtual assignments whose workgroup name equals
            // workgroupName exactly and whose element type is anything but GROUP. Fields are read
            // each time the result is enumerated, so AttributeValidated takes a ToArray snapshot
            // before deleting.
            var assignments = provider.Items[(int)XpaCore.dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT];
            var zones = from record in assignments.RecordNumbers
                        where assignments.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"].get_ValueString(record) == workgroupName
                        where assignments.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(record) != (int)uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_GROUP
                        select record;

            return zones;
        }

        /// <summary>
        /// Validated a change of a workgroup hidden attribute
        /// </summary>
        /// <param name="tier">The tier</param>
        /// <param name="newValue">True if hidden</param>
        /// <param name="recordNumber">The record number</param>
        /// <returns>true If value changed is okay</returns>
        public bool ValidateHiddenAttributeChange(Itier tier, dsdbm_enable_t newValue, int recordNumber)
        {
            // Only hiding a workgroup needs checks; clearing the flag always returns true. When
            // hiding, the user must confirm each kind of assignment that hiding removes,
            // cross-network ones first and then non-group ones, and cancelling either prompt
            // rejects the change. The deletions themselves are done in AttributeValidated's hidden
            // case.
            var workgroups = tier.CurrentProvider.Items[(int)XpaCore.dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_WORKGROUP];
            if (newValue == dsdbm_enable_t.DSDBM_ENABLED)
            {
                var workgroupName = workgroups.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].get_ValueString(recordNumber);
                // The current network id is read from record 1 of the provider-level
                // DSDBM_CURRENT_MPT_NETWORK_ID field.
                var networkId = tier.CurrentProvider.get_Field("DSDBM_CURRENT_MPT_NETWORK_ID").get_ValueLong(1);
                if (TierSupport.gobjLocalTier.DmrAssignments.GetCrossNetworkAssignmentsForWorkgroup(tier.CurrentProvider, networkId, workgroupName).Any())
                {
                    if (tier.Messenger.MsgBox(TerminalSupportSoftwareResources.SettingWorkgroupToHiddenWillDeleteCrossNetworkAssignments,
                        Microsoft.VisualBasic.MsgBoxStyle.Critical | Microsoft.VisualBasic.MsgBoxStyle.Question | Microsoft.VisualBasic.MsgBoxStyle.OkCancel) != Microsoft.VisualBasic.MsgBoxResult.Ok)
                    {
                        return false;
                    }
                } 
                
                if (GetNonGroupAssignmentsInWorkgroup(tier.CurrentProvider, workgroupName).Any())
                {
                    if (tier.Messenger.MsgBox(TerminalSupportSoftwareResources.SettingWorkgroupToHiddenWillDeleteNonGroupAssignments,
                        Microsoft.VisualBasic.MsgBoxStyle.Critical | Microsoft.VisualBasic.MsgBoxStyle.Question | Microsoft.VisualBasic.MsgBoxStyle.OkCancel) != Microsoft.VisualBasic.MsgBoxResult.Ok)
                    {
                        return false;
                    }
                }
            }

            return true;
        }

        /// <summary>
        /// Validate a change to the workgroup broadcast field
        /// </summary>
        /// <param name="tier">The tier</param>
        /// <param name="recordNumber">The record number</param>
        /// <returns>true if change is okay</returns>
        public virtual bool ValidateWorkgroupBroadcastAttributeChange(Itier tier, int recordNumber)
        {
            // An emergency workgroup, identified by name, may not be broadcast; the message box is
            // shown before false is returned, and every other workgroup passes.
            var workgroups = tier.CurrentProvider.Items[(int)XpaCore.dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_WORKGROUP];
            var workgroupName = workgroups.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].get_ValueString(recordNumber);
            if ( TierSupport.gobjLocalTier.DmrWorkgroups.IsEmergencyWorkgroup(tier.CurrentProvider, workgroupName))
            {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.EmergencyWorkgroupsCannotBeBroadcast, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                return false;
            }
            return true;
        }

        /// <summary>
        /// Validate a change to the workgroup receive only field
        /// </summary>
        /// <param name="tier">The tier</param>
        /// <param name="recordNumber">The record number</param>
        /// <returns>true if change is okay</returns>
        public virtual bool ValidateWorkgroupReceiveOnlyAttributeChange(Itier tier, int recordNumber)
        {
            // Same rule for receive-only: emergency workgroups are refused with a message, and all
            // others pass.
            var workgroups = tier.CurrentProvider.Items[(int)XpaCore.dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_WORKGROUP];
            var workgroupName = workgroups.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].get_ValueString(recordNumber);
            if (TierSupport.gobjLocalTier.DmrWorkgroups.IsEmergencyWorkgroup(tier.CurrentProvider, workgroupName))
            {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.EmergencyWorkgroupsCannotBeReceiveOnly, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                return false;
            }
            return true;
        }

        /// <summary>
        /// Handle linkage after a validation has changed a attribute value
        /// </summary>
        /// <param name="provider">The provider</param>
        /// <param name="uiid">The UIID of the changed field</param>
        /// <param name="recordNumber">The record number of the changed field</param>
        public void AttributeValidated(Iprovider provider, string uiid, int recordNumber)
        {
            // Applies the linked changes after a workgroup flag has been set. Broadcast clears
            // receive-only and hidden, receive-only clears broadcast, and hidden clears broadcast
            // and removes the workgroup's cross-network and non-group assignments. Nothing happens
            // when the flag was cleared or when uiid names any other field; uiid must be a
            // workgroup table field, because its value is read before the switch.
            var workgroups = provider.Items[(int)XpaCore.dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_WORKGROUP];
            var attributeValue = (dsdbm_enable_t)workgroups.Fields[uiid].get_ValueLong(recordNumber);
            if (attributeValue == dsdbm_enable_t.DSDBM_ENABLED)
            {
                switch (uiid)
                {
                    case "DSDBM_WORKGROUP_BROADCAST":
                        workgroups.Fields["DSDBM_WORKGROUP_RECEIVE_ONLY"].set_ValueLong(
                            recordNumber, (int)dsdbm_enable_t.DSDBM_DISABLED);
                        workgroups.Fields["DSDBM_WORKGROUP_HIDDEN"].set_ValueLong(
                            recordNumber, (int)dsdbm_enable_t.DSDBM_DISABLED);
                        break;
                    case "DSDBM_WORKGROUP_RECEIVE_ONLY":
                        workgroups.Fields["DSDBM_WORKGROUP_BROADCAST"].set_ValueLong(
                            recordNumber, (int)dsdbm_enable_t.DSDBM_DISABLED);
                        break;
                    case "DSDBM_WORKGROUP_HIDDEN":
                        {
                            // dsdbm_workgroup is the virtual assignment table and
                            // dsdbm_memberAssignment the raw one. Cross-network records are
                            // deleted from the raw table and non-group assignments from the
                            // virtual table.
                            var dsdbm_workgroup = provider.Items[(int)XpaCore.dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT];
                            var dsdbm_memberAssignment = provider.Items[(int)XpaCore.dsdbm_items_main.DSDBM_MATRIX_ASSIGNMENT];

                            workgroups.Fields["DSDBM_WORKGROUP_BROADCAST"].set_ValueLong(
                                recordNumber, (int)dsdbm_enable_t.DSDBM_DISABLED);
                            var workgroupName = workgroups.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].get_ValueString(recordNumber);

                            var networkId = provider.get_Field("DSDBM_CURRENT_MPT_NETWORK_ID").get_ValueLong(1);
                            // Results are snapshotted with ToArray and deleted highest number
                            // first. If a delete renumbers the records after it, the numbers still
                            // waiting to be deleted stay valid.
                            var crossNetworkAssignments = TierSupport.gobjLocalTier.DmrAssignments.GetCrossNetworkAssignmentsForWorkgroup(provider, networkId, workgroupName).ToArray();
                            foreach (var assignment in crossNetworkAssignments.OrderByDescending(i => i))
                            {
                                dsdbm_memberAssignment.DeleteRecord(assignment);
                            }

                            var assignments = GetNonGroupAssignmentsInWorkgroup(provider, workgroupName).ToArray();
                            foreach (var assignment in assignments.OrderByDescending(i => i))
                            {
                                dsdbm_workgroup.DeleteRecord(assignment);
                            }
                        }

                        // Runs for the hidden case only, after the assignment deletions.
                        TierSupport.gobjLocalTier.RadioUnitId.OnWorkgroupHiddenChanged(provider, recordNumber);
                        break;
                }
            }
        }

        /// <summary>
        /// Validate a Delete of a conventional zone
        /// </summary>
        /// <param name="tier">the tier</param>
        /// <param name="recordNumber">the zone record number</param>
        /// <returns>true if zone can be deleted, false otherwise</returns>
        public bool ValidateDeleteConventionalZone(Itier tier, int recordNumber)
        {
            // Finds raw conventional-channel or conventional-group assignments in the zone being
            // deleted, whatever their channel or group number. When any exist, the user is asked
            // through ValidateConfirmAndDeleteAssignments; otherwise the delete is allowed.
            var provider = tier.CurrentProvider;
            var zoneID = provider.Items[(int)XpaCore.dsdbm_items_main.DSDBM_ZONE].Fields["ZoneID"].get_ValueLong(recordNumber);
            var zoneLabel = provider.Items[(int)XpaCore.dsdbm_items_main.DSDBM_ZONE].Fields["ZoneLabel"].get_ValueString(recordNumber);
            var dsdbm_matrixAssignment = provider.Items[(int)XpaCore.dsdbm_items_main.DSDBM_MATRIX_ASSIGNMENT];
            var elementTypeField = dsdbm_matrixAssignment.Fields["DSDBM_MATRIX_ELEMENT_TYPE"];
            var conventionalZoneField = dsdbm_matrixAssignment.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE"];

            var zoneAssignmentRecords = dsdbm_matrixAssignment.RecordNumbers.Where(
                record =>
                    (elementTypeField.get_ValueLong(record) == (int)uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_CHANNEL ||
                     elementTypeField.get_ValueLong(record) == (int)uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_GROUP) &&
                     conventionalZoneField.get_ValueLong(record) == zoneID);

            if (zoneAssignmentRecords.Any())
            {
                // The zone id fills placeholder 1 and the label fills placeholder 2, after the
                // newline in placeholder 0.
                var confirmText = string.Format(TerminalSupportSoftwareResources.DeletingZone_WillCauseOneOrMoreTrunkedWorkgroupAssignmentsToBeDeleted,
                    Environment.NewLine,
                    zoneID.ToString(),
                    zoneLabel);
                return ValidateConfirmAndDeleteAssignments(tier, zoneAssignmentRecords, confirmText, false);

            }
            return true;
        }
    }
}
