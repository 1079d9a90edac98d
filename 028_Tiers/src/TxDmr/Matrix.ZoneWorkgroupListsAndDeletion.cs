/*
 * Members of the partial Matrix class that read and maintain the provider's matrix assignment,
 * zone, workgroup, dial string and talkgroup/individual items, with record numbers running from 1
 * to RecordCount. The cross-network combo lists start from an assignment's cross-mapping network
 * (and zone, for workgroups) and pass it to GetZonesWithAssignmentsForNetwork or
 * GetWorkgroupsWithAssignmentsForZone. Those two return lazy, de-duplicated name sequences drawn
 * from existing assignments. The cleanup methods collect what the assignments still reference and
 * delete unreferenced dial-string and talkgroup/individual records, scanning backward.
 * ValidateDeleteRecords checks each record against the startup zone rule, then confirms and runs
 * the dependent fixups before a deletion goes ahead.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Garteno.DataSchema;
using TerminalSupportSoftwareResources.Properties;
using Tiers;
using Types;
using Garteno.Utilities;

namespace Tiers.TxDmr
{
    public partial class Matrix
    {
        /// <summary>
        /// Keeps an assignment's cross-mapping workgroup consistent with its cross-mapping network
        /// and zone by recomputing the allowed workgroups from those two fields.
        /// </summary>
        public void UpdateCrossNetworkWorkgroupValue(Iprovider provider, int assignmentRecordNumber)
        {
            IdbItem virtualMatrixAssignmentItem = provider.Items[(int)dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT];
            IdbField crossMappingWorkgroupField = virtualMatrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP"];
            string selectedWorkgroup = crossMappingWorkgroupField.get_ValueString(assignmentRecordNumber);
            var allowedWorkgroups = GetAllowedWorkgroupsForCrossNetworkAssignment(provider, assignmentRecordNumber);
            // The stored value is replaced only when it is not allowed and something is allowed:
            // with allowed {"A","B"} and stored "C" it becomes "A", but with no allowed workgroups
            // "C" is left as it is.
            if (!allowedWorkgroups.Contains(selectedWorkgroup.ToString()) && allowedWorkgroups.Any())
            {
                crossMappingWorkgroupField.set_ValueString(assignmentRecordNumber, allowedWorkgroups.First());
            }
        }

        /// <summary>
        /// Returns false at the first DSDBM_MPT_NETWORK record whose IDTRACKER matches the network
        /// id of no DSDBM_MATRIX_ASSIGNMENT record. It returns true only when every network has at
        /// least one, and also when there are no networks at all.
        /// </summary>
        public virtual bool DoAssignmentsExistOnAllNetworks(Iprovider provider)
        {
            IdbItem networks = provider.Items[(int)dsdbm_items_main.DSDBM_MPT_NETWORK];

            foreach (int networkRecord in networks.RecordNumbers)
            {
                var networkId = networks.Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(networkRecord);
                var rawAssignmentItem = provider.Items[(int)dsdbm_items_main.DSDBM_MATRIX_ASSIGNMENT];
                // Each network rescans the whole assignment item, and Any stops at the first
                // match.
                var unmappedAssignments = from rawRecordNumber in rawAssignmentItem.RecordNumbers
                                          where (rawAssignmentItem.Fields["DSDBM_MATRIX_NETWORK_ID"].get_ValueLong(rawRecordNumber) == networkId)
                                          select 1;
                if (!unmappedAssignments.Any())
                    return false;
            }

            return true;
        }

        /// <summary>
        /// True only when the 16-way selector item exists, its record 1 TRUNKED value is
        /// PRIVATE_CON, and the number of record numbers passed equals the full
        /// DSDBM_VIRTUAL_MATRIX_ASSIGNMENT record count. For example, deleting 5 of 5 records under
        /// PRIVATE_CON gives true, while deleting 4 of 5 gives false.
        /// </summary>
        private bool DeletingRemainingAssignmentsOnCurrentNetwork(Iprovider provider, IEnumerable<int> recordNumbers)
        {
            // The existence check has to come first, because the next statement reads the selector
            // field at fixed record 1.
            if (!provider.Items.Exists((int)dsdbm_items_main.DSDBM_16WAY_SELECTOR_ASSIGNMENT))
                return false;

            iohp_portable16WayAssignment_t existingAssignment = (iohp_portable16WayAssignment_t)provider.Items[(int)dsdbm_items_main.DSDBM_16WAY_SELECTOR_ASSIGNMENT]
                                                                          .Fields["DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED"]
                                                                          .get_ValueLong(1);
            // Count() counts entries, so a duplicate record number counts twice toward matching
            // RecordCount.
            if (recordNumbers.Count() == provider.Items[(int)dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT].RecordCount
                && existingAssignment == iohp_portable16WayAssignment_t.iohp_portable16WayAssignment_PRIVATE_CON)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// True when any DSDBM_MATRIX_ASSIGNMENT record sits on a network other than the current
        /// one, is not a 16-way subscriber element, and has a workgrouping type that is neither
        /// cross-network nor soft key. All four where clauses must pass for a record to count.
        /// </summary>
        private bool DoNonCrossNetworkAssignmentsExistOnOtherNetworks(Iprovider provider, int recordNumber)
        {
            // The current network id comes from the local tier's trunked network list for this
            // provider.
            int mainNetworkId = TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkId(provider);
            var virtualAssignments = provider.Items[(int)dsdbm_items_main.DSDBM_MATRIX_ASSIGNMENT];

            var assignmentRecordNumbers = from mainRecordNumber in virtualAssignments.RecordNumbers
                        let network = new
                        {
                            ID = virtualAssignments.Fields["DSDBM_MATRIX_NETWORK_ID"].get_ValueLong(mainRecordNumber),
                            MainRecordNumber = mainRecordNumber
                        }
                        let dmrIdentifier = new
                        {
                            Network = network,
                            DmrIdentifier = new
                            {
                                 ID = virtualAssignments.Fields["DSDBM_MATRIX_DMR_IDENTIFIER"].get_ValueString(mainRecordNumber)
                            }
                        }
                        where network.ID != mainNetworkId
                        where (int)virtualAssignments.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(mainRecordNumber) != (int)uimpdm_matrixElementType_t.VirtualMatrix16WaySubscriber
                        where ((int)virtualAssignments.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUPING_TYPE"].get_ValueLong(mainRecordNumber) != (int)uimpdm_matrixWorkgroupingType_t.vmCrossNetworkAssignment)
                        where ((int)virtualAssignments.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUPING_TYPE"].get_ValueLong(mainRecordNumber) != (int)uimpdm_matrixWorkgroupingType_t.vmSoftKeyAssignment)
                        select 1;

            // Any() runs the query only until the first qualifying record.
            return assignmentRecordNumbers.Any();
        }

        /// <summary>
        /// Populate allowable zones given a node
        /// </summary>
        public void GetCrossNetworkZonesComboItems(Iprovider provider, int recordNumber, List<string> zones)
        {
            // The caller's list is cleared and refilled in place, so afterwards it holds only the
            // zones allowed for this record.
            zones.Clear();
            zones.AddRange(GetAllowedZonesForCrossNetworkAssignment(provider, recordNumber));
        }

        /// <summary>
        /// Reads the record's cross-mapping network id. It passes allowCrossNetwork false and
        /// allowHidden false, so only non-hidden zones used by that network's own,
        /// non-cross-network assignments qualify.
        /// </summary>
        private IEnumerable<string> GetAllowedZonesForCrossNetworkAssignment(Iprovider provider, int recordNumber)
        {
            IdbItem matrixVirtualAssignmentItem = provider.Items[(int)dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT];
            int networkId = matrixVirtualAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK"].get_ValueLong(recordNumber);

            var validZones = GetZonesWithAssignmentsForNetwork(provider, networkId, false, false, false);

            return validZones;
        }

        /// <summary>
        /// Returns the zone name of every DSDBM_VIRTUAL_MATRIX_ASSIGNMENT record whose workgroup
        /// name equals workgroup and whose element type is in allowedElementTypes. Duplicates are
        /// not removed: two matching assignments in Z1 and one in Z2 yield Z1, Z1, Z2.
        /// </summary>
        public IEnumerable<string> GetZonesWithAssignmentsForWorkgroup(Iprovider provider, string workgroup, HashSet<uimpdm_matrixElementType_t> allowedElementTypes)
        {
            var workgroups = provider.Items[(int)dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT];

            var zones = from rawRecordNumber in workgroups.RecordNumbers
                        where workgroups.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"].get_ValueString(rawRecordNumber) == workgroup
                        where allowedElementTypes.Contains((uimpdm_matrixElementType_t)workgroups.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(rawRecordNumber))
                        select workgroups.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"].get_ValueString(rawRecordNumber);

            return zones;
        }

        /// <summary>
        /// Builds a set of known zone names, then scans assignments. Soft-key records are skipped.
        /// For cross-network records the cross-mapping network and zone are used, and for other
        /// records the record's own network id and zone name. A record is kept when that network
        /// equals networkId, or when allowCrossNetwork is set and the record is cross-network on
        /// any network. Its zone must also be a known zone.
        /// </summary>
        public virtual IEnumerable<string> GetZonesWithAssignmentsForNetwork(Iprovider provider, int networkId, bool allowCrossNetwork, bool useVirtualItems = false, bool allowHidden = true)
        {
            IdbItem matrixVirtualZoneItem = provider.Items[(int)TierSupport.gobjLocalTier.TrunkedSelectors.GetItemNumber(useVirtualItems, dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_ZONE)];

            // Dictionary.Add throws if two zone records share a name, so zone names must be unique
            // in the item being read.
            Dictionary<string, int> zonesLookup = new Dictionary<string, int>();
            // With allowHidden false, zones reported by IsZoneHidden never enter the lookup, so
            // assignments in them are filtered out below.
            foreach (var record in matrixVirtualZoneItem.RecordNumbers.Where(record => allowHidden ? true : !IsZoneHidden(provider, record, matrixVirtualZoneItem)))
            {
                zonesLookup.Add(matrixVirtualZoneItem.Fields["DSDBM_VIRTUAL_MATRIX_ZONE_NAME"].get_ValueString(record), record);
            }

            var matrixVirtualAssignmentItem = provider.Items[(int)TierSupport.gobjLocalTier.TrunkedSelectors.GetItemNumber(useVirtualItems, dsdbm_items_main.DSDBM_MATRIX_ASSIGNMENT)];

            var validZones = (from rawRecordNumber in matrixVirtualAssignmentItem.RecordNumbers
                              where (int)matrixVirtualAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUPING_TYPE"].get_ValueLong(rawRecordNumber) != (int)uimpdm_matrixWorkgroupingType_t.vmSoftKeyAssignment
                              let assignment = new
                              {
                                  // ZoneId actually holds a network id: the cross-mapping network
                                  // for cross-network records, otherwise DSDBM_MATRIX_NETWORK_ID.
                                  MainRecord = rawRecordNumber,
                                  ZoneId = (int)matrixVirtualAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUPING_TYPE"].get_ValueLong(rawRecordNumber) == (int)uimpdm_matrixWorkgroupingType_t.vmCrossNetworkAssignment
                                                ? matrixVirtualAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK"].get_ValueLong(rawRecordNumber)
                                                : matrixVirtualAssignmentItem.Fields["DSDBM_MATRIX_NETWORK_ID"].get_ValueLong(rawRecordNumber),
                                  ZoneName = (int)matrixVirtualAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUPING_TYPE"].get_ValueLong(rawRecordNumber) == (int)uimpdm_matrixWorkgroupingType_t.vmCrossNetworkAssignment
                                                ? matrixVirtualAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE"].get_ValueString(rawRecordNumber)
                                                : matrixVirtualAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"].get_ValueString(rawRecordNumber)
                              }
                              where (assignment.ZoneId == networkId || (allowCrossNetwork
                                                                        && (int)matrixVirtualAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUPING_TYPE"].get_ValueLong(rawRecordNumber) == (int)uimpdm_matrixWorkgroupingType_t.vmCrossNetworkAssignment))
                              where zonesLookup.ContainsKey(assignment.ZoneName)
                              orderby assignment.MainRecord
                              select assignment.ZoneName).Distinct();

            // Ordering by assignment record before Distinct makes each zone appear once, in order
            // of its first assignment: Z2 at record 3, Z1 at 5 and Z2 at 7 give Z2, Z1. The query
            // is lazy and reads field values only when the caller enumerates it.
            return validZones;
        }

        /// <summary>
        /// Populate allowable workgroups given a node
        /// </summary>
        public void GetCrossNetworkWorkgroupsComboItems(Iprovider provider, int recordNumber, List<string> workgroups)
        {
            // Same in-place clear-and-fill as the zone combo, so the list ends up holding only the
            // workgroups allowed for this record.
            workgroups.Clear();
            workgroups.AddRange(GetAllowedWorkgroupsForCrossNetworkAssignment(provider, recordNumber));
        }

        /// <summary>
        /// Both the network and the zone come from the record's cross-mapping fields. The flags
        /// exclude cross-network assignments and hidden workgroups.
        /// </summary>
        private IEnumerable<string> GetAllowedWorkgroupsForCrossNetworkAssignment(Iprovider provider, int recordNumber)
        {
            IdbItem matrixVirtualAssignmentItem = provider.Items[(int)dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT];
            int networkId = matrixVirtualAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK"].get_ValueLong(recordNumber);
            string zone = matrixVirtualAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE"].get_ValueString(recordNumber);

            var validWorkgroups = GetWorkgroupsWithAssignmentsForZone(provider, networkId, zone, false, false, false);

            return validWorkgroups;
        }

        /// <summary>
        /// Builds a workgroup name to record lookup, then keeps assignments that are conventional
        /// channels or groups in the given zone and on networkId (or on any network when
        /// allowCrossNetwork is set) and whose workgroup is known. The zone is matched against
        /// ZONE_NAME, not the cross-mapping zone. Results are ordered by the workgroup's own record
        /// number and de-duplicated: W2 at record 4 and W1 at record 2 yield W1, W2.
        /// </summary>
        public IEnumerable<string> GetWorkgroupsWithAssignmentsForZone(Iprovider provider, int networkId, string zone, bool allowCrossNetwork, bool useVirtualItems = false, bool includeHidden = true)
        {
            //create a dictionary of all the names to make it quicker to lookup
            var matrixVirtualWorkgroupItem = provider.Items[(int)TierSupport.gobjLocalTier.TrunkedSelectors.GetItemNumber(useVirtualItems, dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_WORKGROUP)];

            Dictionary<string, int> workgroupNameLookup = new Dictionary<string, int>();

            var workgroupNetworkField = matrixVirtualWorkgroupItem.Fields["DSDBM_WORKGROUPS_NETWORK_ID"];
            var workgroupNameField = matrixVirtualWorkgroupItem.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"];
            // With includeHidden false, a workgroup whose network id equals kblank.BLANK_ID is
            // treated as hidden and left out of the lookup.
            foreach (var record in matrixVirtualWorkgroupItem.RecordNumbers.Where(record => includeHidden ? true : workgroupNetworkField.get_ValueLong(record) != kblank.BLANK_ID))
            {
                string name = workgroupNameField.get_ValueString(record);
                // Add throws on a duplicate workgroup name, so names must be unique in the item
                // being read.
                workgroupNameLookup.Add(name, record);
            }

            var matrixVirtualAssignmentItem = provider.Items[(int)TierSupport.gobjLocalTier.TrunkedSelectors.GetItemNumber(useVirtualItems, dsdbm_items_main.DSDBM_MATRIX_ASSIGNMENT)];
            var assignmentNetworkField = matrixVirtualAssignmentItem.Fields["DSDBM_MATRIX_NETWORK_ID"];
            var assignmentTypeField = matrixVirtualAssignmentItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"];
            var assignmentZoneNameField = matrixVirtualAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"];
            var assignmentWorkgroupNameField = matrixVirtualAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"];
            var validWorkgroups = (from rawRecordNumber in matrixVirtualAssignmentItem.RecordNumbers
                                   where (int)assignmentNetworkField.get_ValueLong(rawRecordNumber) == networkId || allowCrossNetwork
                                   where assignmentZoneNameField.get_ValueString(rawRecordNumber) == zone
                                   where (int)assignmentTypeField.get_ValueLong(rawRecordNumber) == (int)uimpdm_matrixElementType_t.VirtualMatrixConventionalChannel || (int)assignmentTypeField.get_ValueLong(rawRecordNumber) == (int)uimpdm_matrixElementType_t.VirtualMatrixGroup
                                   let name = assignmentWorkgroupNameField.get_ValueString(rawRecordNumber)
                                   where workgroupNameLookup.ContainsKey(name)
                                   orderby workgroupNameLookup[name]
                                   select name).Distinct();

            return validWorkgroups;
        }

        /// <summary>
        /// Makes the record's conventional zone and channel-or-group valid, zone first, because the
        /// candidate channels or groups depend on the zone that was chosen. zones must be non-empty
        /// integer strings and the delegate must return at least one number, or First or int.Parse
        /// throws.
        /// </summary>
        private void OnAssignmentTypeChangedToConventionalChannelOrGroup(Itier tier, int recordNumber, List<string> zones, Func<Iprovider, int, IEnumerable<int>> getChannelsOrGroupsByZoneId)
        {
            //get the first available on top of whatever is there.
            var provider = tier.CurrentProvider;
            var item = provider.Items[(int)dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT];
            var conventionalZoneField = item.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE"];
            var conventionalChannelOrGroupField = item.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP"];

            var defaultZone = conventionalZoneField.get_ValueLong(recordNumber);
            // The stored numeric zone is compared as text against the string list: stored 3 with
            // zones {"1","2"} is replaced by 1.
            if (!zones.Contains(defaultZone.ToString()))
            {
                defaultZone = int.Parse(zones.First());
                conventionalZoneField.set_ValueLong(recordNumber, defaultZone);
            }
            
            // The delegate supplies the valid channel or group numbers for the zone finally
            // stored, which may be the default just written.
            var channelOrGroupNumbers = getChannelsOrGroupsByZoneId(provider, (int)defaultZone);
            var defaultChannelOrGroup = conventionalChannelOrGroupField.get_ValueLong(recordNumber);
            // An unlisted stored value is replaced with the first number the delegate returned,
            // and a listed one is left unchanged.
            if (!channelOrGroupNumbers.Contains((int)defaultChannelOrGroup))
            {
                defaultChannelOrGroup = channelOrGroupNumbers.First();
                conventionalChannelOrGroupField.set_ValueLong(recordNumber, defaultChannelOrGroup);
            }
        }

        /// <summary>
        /// Collects the dial string of every matrix assignment whose element type is
        /// VirtualMatrixDial. It then deletes each DSDBM_DIAL_STRING record whose text is not in
        /// that set, compared exactly and case-sensitively.
        /// </summary>
        public void CleanupUnusedDialStrings(Iprovider provider)
        {
            var dialStrings = provider.Items[(int)dsdbm_items_main.DSDBM_DIAL_STRING];

            var virtualAssignmentItem = provider.Items[(int)dsdbm_items_main.DSDBM_MATRIX_ASSIGNMENT];

            var existingDialStrings = new HashSet<string>();
            for (int i = 1; i <= virtualAssignmentItem.RecordCount; i++)
            {
                if (virtualAssignmentItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(i) == (int)uimpdm_matrixElementType_t.VirtualMatrixDial)
                {
                    var dialString = virtualAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING"].get_ValueString(i);
                    if (!existingDialStrings.Contains(dialString))
                    {
                        existingDialStrings.Add(dialString);
                    }
                }
            }

            // Walks from the last record down to 1, so if a deletion renumbers later records, the
            // records still to be visited keep their numbers.
            for (int i = dialStrings.RecordCount; i >= 1; i--)
            {
                var dialString = dialStrings.Fields["DSDBM_DIAL_STRING"].get_ValueString(i);
                if (!existingDialStrings.Contains(dialString))
                {
                    dialStrings.DeleteRecord(i);
                }
            }
        }

        /// <summary>
        /// Builds "prefix,ident" keys for every group or individual-call assignment, then deletes
        /// talkgroup/individual records whose own key is not among them. When the MPT1343 number is
        /// 0, the assignment's stored prefix and ident are used. Otherwise the prefix comes from
        /// the network's MPT1327 prefix and the ident is derived from the number.
        /// </summary>
        public void CleanupUnusedGroupIndividual(Iprovider provider)
        {
            var indivGroups = provider.Items[(int)dsdbm_items_main.DSDBM_TALKGROUP_INDIVIDUAL];

            var virtualAssignmentItem = provider.Items[(int)dsdbm_items_main.DSDBM_MATRIX_ASSIGNMENT];

            // The comma keeps the keys distinct: prefix 12 with ident 345 gives "12,345", and
            // 1,2345 gives "1,2345".
            string combinedFormat = "{0},{1}";

            var elementTypeField = virtualAssignmentItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"];
            var prefixField = virtualAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX"];
            var identField = virtualAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT"];
            var numField = virtualAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER"];
            var networkIdField = virtualAssignmentItem.Fields["DSDBM_MATRIX_NETWORK_ID"];
            
            var existingIndivGroups = (from record in virtualAssignmentItem.RecordNumbers
                                      let elementType = (uimpdm_matrixElementType_t)elementTypeField.get_ValueLong(record)
                                      where elementType == uimpdm_matrixElementType_t.VirtualMatrixIndividualCall || elementType == uimpdm_matrixElementType_t.VirtualMatrixGroup
                                      let networkRecordNumber = TierSupport.gobjLocalTier.TrunkedNetworks.GetNetworkRecordNumberFromRawId(provider, networkIdField.get_ValueLong(record))
                                      let number = numField.get_ValueLong(record)
                                      let prefix = number == 0 ? prefixField.get_ValueLong(record) : TierSupport.gobjLocalTier.TrunkedNetworks.GetMPT1327PrefixForMPT1343Network(provider, networkRecordNumber)
                                      let ident = number == 0 ? identField.get_ValueLong(record) : GetMpt1327Ident(provider, number, networkRecordNumber, elementType)
                                      select string.Format(combinedFormat, prefix, ident));
            // The lazy query runs once here, and the set gives constant-time lookups in the
            // deletion loop.
            var indivGroupsHashSet = new HashSet<string>(existingIndivGroups);

            // Backward scan for the same reason as the dial-string cleanup.
            for (int i = indivGroups.RecordCount; i >= 1; i--)
            {
                var prefix = (int)indivGroups.Fields["DSDBM_TALKGROUP_INDIVIDUAL_PREFIX"].get_ValueLong(i);
                var ident = (int)indivGroups.Fields["DSDBM_TALKGROUP_INDIVIDUAL_IDENT"].get_ValueLong(i);

                string combined = string.Format(combinedFormat, prefix, ident);

                if (!indivGroupsHashSet.Contains(combined))
                {
                    indivGroups.DeleteRecord(i);
                }
            }
        }

        /// <summary>
        /// Maps an MPT1343 number to an MPT1327 ident using the group or individual rule of the
        /// given network. Any other element type throws InvalidOperationException. The cleanup
        /// above calls it only for groups and individual calls.
        /// </summary>
        public int GetMpt1327Ident(Iprovider provider, int number, int networkRecordNumber, uimpdm_matrixElementType_t elementType)
        {
            if (elementType == uimpdm_matrixElementType_t.VirtualMatrixGroup)
            {
                return TierSupport.gobjLocalTier.TrunkedNetworks.GetIdentFromGroupNumber(provider, number, networkRecordNumber);
            }
            else if (elementType == uimpdm_matrixElementType_t.VirtualMatrixIndividualCall)
            {
                return TierSupport.gobjLocalTier.TrunkedNetworks.GetIdentFromIndividualNumber(provider, number, networkRecordNumber);
            }

            throw new InvalidOperationException();
        }

        /// <summary>
        /// Returns false, before anything changes, at the first record that fails the startup zone
        /// check. Otherwise it gathers the dependent fixups and asks the messenger to confirm any
        /// messages. Declining returns false with no cleanup run. Accepting runs the cleanup
        /// actions and returns true, and the assignment records themselves are not deleted here.
        /// </summary>
        public bool ValidateDeleteRecords(Itier tier, IEnumerable<int> recordNumbers)
        {
            // Environment.NewLine fills the placeholder in the confirmation text. The plural
            // wording is the default.
            string deleteMessage = string.Format(Resources.DeletingTheseAssignmentsWillAlsoChangeOtherData_Tk0_DoYouWishToContinue, Environment.NewLine);
            if (recordNumbers.HasOnlyOneElement())
            {
                deleteMessage = string.Format(Resources.DeletingThisAssignmentWillAlsoChangeOtherData_Tk0_DoYouWishToContinue, Environment.NewLine);
            }

            foreach (var record in recordNumbers)
            {
                if (!ValidateAssignmentDeletionForStartupZone(tier, record))
                {
                    return false;
                }
            }

            var dependencyFixups = ReportActionsForDeletingAssignments(tier, recordNumbers, deleteMessage, true, false);
            // The user is only asked when the fixups produced messages to show.
            if (dependencyFixups.HasMessages)
            {
                if (!tier.Messenger.RaiseConfirmDependentChanges(dependencyFixups.ConfirmationQuestion, dependencyFixups.GetMessages()))
                {
                    return false;
                }
            }

            // Cleanup runs whenever there is work, even when there were no messages and so no
            // prompt.
            if (dependencyFixups.HasWorkTodo)
            {
                dependencyFixups.ExecuteCleanupActions();
            }

            return true;
        }
    }
}
