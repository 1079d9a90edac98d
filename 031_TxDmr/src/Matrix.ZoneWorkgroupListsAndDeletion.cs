/*
 * Builds and maintains data for trunked matrix assignments held in the provider's items. It lists
 * zones and workgroups for grid combo lists, fixes up the conventional zone and channel-or-group
 * cells, removes dial-string and talkgroup/individual records that no assignment still names, and
 * guards the deletion of assignments. Lookups read tables through IdbItem fields by record number,
 * and the zone and workgroup lists order their names by the record number of the matching zone or
 * workgroup row. Network ids come from the shared TierSupport.gobjLocalTier object on each call.
 * Deletion runs in a fixed order: each record is checked against the startup zone and workgroup,
 * then a DependencyCleanup plan is built, the user confirms any reported messages, and only then
 * do the plan's cleanup actions run.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;

using Microsoft.VisualBasic;
using Types;
using XpaCore;
using XpaCore.CommonTier.MptDmrTrunking;
using Garteno.Utilities;
using Garteno.XpaPublicInterface;

namespace TxDmr
{
    public partial class Matrix
    {
        #region Deleting records
        /// <summary>
        /// Check if we are deleting the last assignment for the current network.
        /// </summary>
        /// <param name="recordNumbers">The records to be deleted.</param>
        private bool DeletingRemainingAssignmentsOnCurrentNetwork(Iprovider provider, IEnumerable<int> recordNumbers)
        {
            // Without the audio selector item there is no 16-way selector setting to consult, so
            // the answer is false whatever is being deleted.
            if (!provider.Items.Exists((int)dsdbm_items_main.DSDBM_AUDIO_SELECTOR))
            {
                return false;
            }

            // The trunked 16-way selector assignment is read from record 1 only, as a single
            // setting for the whole item.
            iohp_portable16WayAssignment_t audioSelector = (iohp_portable16WayAssignment_t)
                provider.Items[(int)dsdbm_items_main.DSDBM_AUDIO_SELECTOR]
                .Fields["DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED"].get_ValueLong(1);
            // The test compares counts, not record identities. Deleting 5 records from a virtual
            // assignment table of 5 records, with the selector set to zones and workgroups, gives
            // true. Deleting 4 of 5, or any other selector mode, gives false. Count() enumerates
            // the sequence once.
            if (recordNumbers.Count() == provider.Items[(int)dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT].RecordCount
                && audioSelector == iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_ZONES_AND_WORKGROUPS)
            {
                return true;
            }
            return false;
        }
        /// <summary>
        /// Whether the assignment is a cross-network one: its element type maps it to another
        /// network.
        /// </summary>
        private bool IsCrossNetwork(Iprovider provider, int recordNumber, int crossNetworkId, string crossZone, string crossWorkgroup)
        {
            // The result depends only on the record's DSDBM_MATRIX_ELEMENT_TYPE in the
            // DSDBM_MATRIX_ASSIGNMENT table being the network element type.
            return provider.Items[(int)dsdbm_items_main.DSDBM_MATRIX_ASSIGNMENT].Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(recordNumber) == (int)uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_NETWORK;
        }

        /// <summary>
        /// Check if there are non-cross-network assignments on other networks.
        /// </summary>
        /// <param name="recordNumber">The assignment being deleted / selectors being checked.</param>
        private bool DoNonCrossNetworkAssignmentsExistOnOtherNetworks(Iprovider provider, int recordNumber)
        {
            // The current network id is fetched once and then compared against every assignment's
            // network id below.
            int currentNetwork = ((MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks).GetCurrentNetworkId(provider);

            IdbItem selectorItem = provider.Items[(int)dsdbm_items_main.DSDBM_MATRIX_ASSIGNMENT];

            // Each assignment record is projected with its network id and cross-mapping values. It
            // is kept only if it sits on another network and is not a network-type element.
            var fieldQuery =
                from record in selectorItem.RecordNumbers
                select new
                {
                    record,
                    networkId = selectorItem.Fields["DSDBM_MATRIX_NETWORK_ID"].get_ValueLong(record),
                    crossNetworkId = selectorItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK"].get_ValueLong(record),
                    crossZone = selectorItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE"].get_ValueString(record)
                }
                into c where c.networkId != currentNetwork && !IsCrossNetwork(provider, c.record, c.crossNetworkId, c.crossZone, null) select 1;

            // The query is deferred, so the fields are read here. Any() stops at the first record
            // that passes, and an empty table gives false.
            return fieldQuery.Any();
        }
        #endregion

        #region Generating comboLists of zones and workgroups
        #region For cross-network assignment
        /// <summary>
        /// Called by the grid for DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE (record)
        /// to get the items to be displayed in its comboList.
        /// </summary>
        /// <param name="recordNumber">the assignment record</param>
        public void GetCrossNetworkZonesComboItems(Iprovider provider, int recordNumber, List<string> zones)
        {
            // The caller's list is emptied first, so afterwards it holds only the zones for this
            // record, in the order produced below.
            zones.Clear();
            zones.AddRange(GetAllowedZonesForCrossNetworkAssignment(provider, recordNumber));
        }
        private IEnumerable<string> GetAllowedZonesForCrossNetworkAssignment(Iprovider provider, int recordNumber)
        {
            IdbItem assignmentItem = provider.Items[(int)dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT];
            // The zones are chosen by the network picked in the record's cross-mapping column, not
            // by the record's own network.
            int networkId = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK"].get_ValueLong(recordNumber);
            // allowCrossNetwork is false and the defaults select base tables. Only zones of that
            // network that have assignments are listed, or every zone with assignments when it is
            // the current network.
            var allowedZones = GetZonesWithAssignmentsForNetwork(provider, networkId, false);
            return allowedZones;
        }
        #endregion

        #region Get IEnumerable<string> for master selectors
        /// <summary>
        /// For master selectors which have to list only zones assigned to this type of assignment
        /// </summary>
        /// <param name="allowedElementTypes">e.g. Cdr + IndividualCall OR GroupCall</param>
        public IEnumerable<string> GetZonesWithAssignmentsForWorkgroup(Iprovider provider, string workgroup, HashSet<uimpdm_matrixElementType_t> allowedElementTypes)
        {
            // The query is deferred: fields are read only when the caller enumerates it, and every
            // enumeration reads them again.
            IdbItem assignmentItem = provider.Items[(int)dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT];
            // A zone name appears once per matching assignment record, so the same zone can
            // repeat. Names are compared with ordinal string equality.
            var query = from recordNumber in assignmentItem.RecordNumbers
                        where allowedElementTypes.Contains((uimpdm_matrixElementType_t)assignmentItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(recordNumber))
                        where assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"].get_ValueString(recordNumber) == workgroup
                        select assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"].get_ValueString(recordNumber);
            return query;
        }

        /// <summary>
        /// Get a list of zone names (for display) which have assignments on the given network
        /// </summary>
        /// <param name="useVirtualItems">true to use virtual (user-setup) tables, false to use base tables</param>
        public virtual IEnumerable<string> GetZonesWithAssignmentsForNetwork(Iprovider provider, int networkId, bool allowCrossNetwork, bool useVirtualItems = false, bool allowHidden = true)
        {
            // GetItemNumber picks between the virtual and the base zones table according to
            // useVirtualItems.
            IdbItem zonesItem = provider.Items[TierSupport.gobjLocalTier.TrunkedSelectors.GetItemNumber(useVirtualItems, dsdbm_items_main.DSDBM_ZONES)];
            // The lookup is built in full before the assignment query, so the query can both test
            // membership and sort by each zone's row number.
            Dictionary<string, int> zonesLookup = new Dictionary<string, int>(); // Maps zone name to recordNumber
            IdbField zoneNetworkField = zonesItem.Fields["DSDBM_ZONES_NETWORK_ID"];
            IdbField zoneField = zonesItem.Fields["DSDBM_VIRTUAL_MATRIX_ZONE_NAME"];

            // A zone row passes when cross-network lookup is allowed, when it belongs to
            // networkId, or when networkId is the current network. In the last case every zone row
            // passes regardless of its own network. GetCurrentNetworkId is called again for each
            // row that reaches that test.
            foreach (int zoneRecord in zonesItem.RecordNumbers.Where(zone =>
                allowCrossNetwork
                || networkId == zoneNetworkField.get_ValueLong(zone)
                || networkId == ((MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks).GetCurrentNetworkId(provider)))
            {
                // Add throws ArgumentException if two rows that pass the filter share a zone name,
                // so zone names must be unique within the filtered rows.
                zonesLookup.Add(zoneField.get_ValueString(zoneRecord), zoneRecord);
            }

            IdbItem assignmentItem = provider.Items[TierSupport.gobjLocalTier.TrunkedSelectors.GetItemNumber(useVirtualItems, dsdbm_items_main.DSDBM_MATRIX_ASSIGNMENT)];
            IdbField assignmentNetworkField = assignmentItem.Fields["DSDBM_MATRIX_NETWORK_ID"];
            IdbField assignmentZoneNameField = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"];
            // Assignments are filtered by network in the same way, and only those whose zone name
            // is in the lookup survive. They are ordered by the zone's row number, not by
            // assignment order or by name.
            var query = (
                from assignmentRecord in assignmentItem.RecordNumbers
                where allowCrossNetwork
                || networkId == assignmentNetworkField.get_ValueLong(assignmentRecord)
                || networkId == ((MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks).GetCurrentNetworkId(provider)
                let zoneName = assignmentZoneNameField.get_ValueString(assignmentRecord)
                where zonesLookup.ContainsKey(zoneName)
                orderby zonesLookup[zoneName] ascending
                select zoneName
                );

            // Distinct drops repeated names while keeping the first of each in that order.
            // Example: zone rows 1 North, 2 South, 3 East and assignments for South, North, South
            // give North, South; East has no assignment and is left out. The result reruns the
            // assignment query on each enumeration.
            return query.Distinct();
        }
        #endregion

        #region GetCrossNetworkWorkgroupsComboItems
        /// <summary>
        /// Called by the grid for DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP (record)
        /// to get the items to be displayed in its comboList.
        /// </summary>
        /// <param name="recordNumber">the assignment record</param>
        public void GetCrossNetworkWorkgroupsComboItems(Iprovider provider, int recordNumber, List<string> workgroups)
        {
            // Clearing first means the combo list holds only the workgroups for this record after
            // the call.
            workgroups.Clear();
            workgroups.AddRange(GetAllowedWorkgroupsForCrossNetworkAssignment(provider, recordNumber));
        }
        /// <summary>
        /// Only the workgroups with assignments for the (same or other) zone will be listed.
        /// </summary>
        private IEnumerable<string> GetAllowedWorkgroupsForCrossNetworkAssignment(Iprovider provider, int recordNumber)
        {
            IdbItem assignmentItem = provider.Items[(int)dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT];
            // Both the network and the zone are taken from the record's cross-mapping columns, so
            // the list reflects the target of the cross mapping.
            int networkId = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK"].get_ValueLong(recordNumber);
            string zone = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE"].get_ValueString(recordNumber);
            // allowCrossNetwork is false, so workgroups are limited to that network unless it is
            // the current network.
            var allowedWorkgroups = GetWorkgroupsWithAssignmentsForZone(provider, networkId, zone, false);
            return allowedWorkgroups;
        }
        /// <summary>
        /// Get a list of workgroup names (for display) using a non-current network or zone
        /// </summary>
        /// <param name="zone">If empty, all workgroup names will be returned, even if they do not have assignments in the given zone.</param>
        /// <param name="useVirtualItems">true to use virtual (user-setup) tables, false to use base tables</param>
        /// <param name="includeHidden">should workgroup items hidden by MPT2455.showUsername=false, or by workgroup licensing features, appear in the list?</param>
        public IEnumerable<string> GetWorkgroupsWithAssignmentsForZone(Iprovider provider, int networkId, string zone, bool allowCrossNetwork, bool useVirtualItems = false, bool includeHidden = true)
        {
            // This follows the same scheme as the zone list: a name-to-row lookup from the virtual
            // or base workgroups table, then an assignment query filtered and ordered through it.
            IdbItem workgroupItem = provider.Items[TierSupport.gobjLocalTier.TrunkedSelectors.GetItemNumber(useVirtualItems, dsdbm_items_main.DSDBM_WORKGROUPS)];
            Dictionary<string, int> workgroupNameLookup = new Dictionary<string, int>(); // Maps workgroup name to recordNumber
            IdbField workgroupNetworkField = workgroupItem.Fields["DSDBM_WORKGROUPS_NETWORK_ID"];
            IdbField workgroupField = workgroupItem.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"];

            // When networkId is the current network every workgroup row passes. Otherwise only
            // rows of networkId pass, unless cross-network lookup is allowed.
            foreach (int workgroupRecord in workgroupItem.RecordNumbers.Where(workgroup =>
                allowCrossNetwork
                || networkId == workgroupNetworkField.get_ValueLong(workgroup)
                || networkId == ((MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks).GetCurrentNetworkId(provider)))
            {
                string workgroupName = workgroupField.get_ValueString(workgroupRecord);
                // Duplicate workgroup names among the rows that pass make Add throw
                // ArgumentException.
                workgroupNameLookup.Add(workgroupName, workgroupRecord);
            }

            IdbItem assignmentItem = provider.Items[TierSupport.gobjLocalTier.TrunkedSelectors.GetItemNumber(useVirtualItems, dsdbm_items_main.DSDBM_MATRIX_ASSIGNMENT)];
            IdbField assignmentNetworkField = assignmentItem.Fields["DSDBM_MATRIX_NETWORK_ID"];
            IdbField assignmentTypeField = assignmentItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"];
            IdbField assignmentZoneNameField = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"];
            IdbField assignmentWorkgroupNameField = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"];
            // An assignment is kept when its network passes the same test and its workgroup name
            // is in the lookup. Unless zone is empty, its zone name must also equal zone. zone is
            // compared with string.Empty, so only an empty string, not null, selects all zones.
            var query = (
                from assignmentRecord in assignmentItem.RecordNumbers
                where allowCrossNetwork
                || networkId == assignmentNetworkField.get_ValueLong(assignmentRecord)
                || networkId == ((MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks).GetCurrentNetworkId(provider)
                where workgroupNameLookup.ContainsKey(assignmentWorkgroupNameField.get_ValueString(assignmentRecord))
                let wgname = assignmentWorkgroupNameField.get_ValueString(assignmentRecord)
                where workgroupNameLookup.ContainsKey(wgname) && (zone == string.Empty
                || zone == assignmentZoneNameField.get_ValueString(assignmentRecord))
                orderby workgroupNameLookup[wgname] ascending
                select wgname
                );

            // Results are ordered by the workgroup's row number before Distinct removes repeats.
            // Example: workgroup rows 1 Ops, 2 Maint and, for zone North, assignments Maint, Ops,
            // Maint give Ops, Maint.
            IEnumerable<string> orderedZoneNames = query.Distinct();
            return orderedZoneNames;
        }
        #endregion
        #endregion

        #region Handling changed assignment types
        /// <summary>
        /// When the assignment type changes to CONVENTIONAL_CHANNEL or CONVENTIONAL_GROUP,
        /// populate the remaining cells (zone, channel or group) according the value of the first cell (zone).
        /// </summary>
        private void OnAssignmentTypeChangedToConventionalChannelOrGroup(
                                    Itier tier,
                                    int recordNumber,
                                    List<string> zones,
                                    Func<Iprovider, int, IEnumerable<int>> getChannelsOrGroupsByZoneId)
        {
            Iprovider provider = tier.CurrentProvider;
            IdbItem assignmentItem = provider.Items[(int)dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT];
            IdbField zoneField = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE"];
            // The zones list holds zone ids as strings, so the stored id is matched by its string
            // form.
            int zoneId = zoneField.get_ValueLong(recordNumber);
            // If the stored zone is not offered, the first offered zone is parsed and written
            // back. An empty list makes First throw InvalidOperationException, and a non-numeric
            // entry makes int.Parse throw FormatException.
            if (!zones.Contains(zoneId.ToString()))
            {
                zoneId = int.Parse(zones.First());
                zoneField.set_ValueLong(recordNumber, zoneId);
            }

            // The zone is settled before this step because the channels or groups offered depend
            // on it. The delegate decides which of the two lists is produced.
            IEnumerable<int> channelsOrGroups = getChannelsOrGroupsByZoneId(provider, zoneId);
            IdbField cellField = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP"];
            int cell = cellField.get_ValueLong(recordNumber);
            // The same rule applies to the cell: a value not offered for the zone is replaced by
            // the first one offered. Example: zones [3, 5] with stored 7 gives zone 3; if zone 3
            // offers 10 and 11 and the cell holds 12, it becomes 10. No offered values makes First
            // throw.
            if (!channelsOrGroups.Contains(cell))
            {
                cell = channelsOrGroups.First();
                cellField.set_ValueLong(recordNumber, cell);
            }
        }
        #endregion

        #region CleanupUnusedDialStrings
        /// <summary>
        /// Deletes every dial-string record whose DSDBM_DIAL_STRING value is not used by any
        /// dial-string assignment in the base assignment table.
        /// </summary>
        public void CleanupUnusedDialStrings(Iprovider provider)
        {
            IdbItem dialStringsItem = provider.Items[(int)dsdbm_items_main.DSDBM_PHONE_DIAL_STRING];
            IdbItem assignmentItem = provider.Items[(int)dsdbm_items_main.DSDBM_MATRIX_ASSIGNMENT];
            HashSet<string> assignedDialStrings = new HashSet<string>();
            // Record numbers run from 1 to RecordCount inclusive.
            for (int recordNumber = 1; recordNumber <= assignmentItem.RecordCount; recordNumber++)
            {
                uimpdm_matrixElementType_t elementType = (uimpdm_matrixElementType_t)assignmentItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(recordNumber);
                // Only assignments of the dial-string element type contribute; the dial-string
                // column of other types is ignored.
                if (elementType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_DIAL_STRING)
                {
                    string dialString = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING"].get_ValueString(recordNumber);
                    // Matching is exact and case-sensitive, as the set uses the default string
                    // comparer.
                    if (!assignedDialStrings.Contains(dialString))
                    {
                        assignedDialStrings.Add(dialString);
                    }
                }
            }

            // Walking from the last record down means that, if a deletion renumbers the records
            // after it, the records still to be visited keep their numbers. An empty assignment
            // table leaves no used strings, so every dial-string record is deleted.
            for (int recordNumber = dialStringsItem.RecordCount; recordNumber >= 1; recordNumber--)
            {
                string dialString = dialStringsItem.Fields["DSDBM_DIAL_STRING"].get_ValueString(recordNumber);
                if (!assignedDialStrings.Contains(dialString))
                {
                    dialStringsItem.DeleteRecord(recordNumber);
                }
            }
        }
        #endregion

        #region CleanupUnusedGroupIndividual
        /// <summary>
        /// Deletes talkgroup/individual records whose prefix and ident pair is not used by any
        /// group or individual assignment.
        /// </summary>
        public void CleanupUnusedGroupIndividual(Iprovider provider)
        {
            IdbItem groupIndividualItem = provider.Items[(int)dsdbm_items_main.DSDBM_TALKGROUP_INDIVIDUAL];
            IdbItem assignmentItem = provider.Items[(int)dsdbm_items_main.DSDBM_MATRIX_ASSIGNMENT];

            // Group with format "{prefix},{uniqueId}".
            // Individual call with format "{prefix},{ident}".
            string _numberFormatString = "{0},{1}";

            IdbField elementTypeField = assignmentItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"];
            IdbField prefixField = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX"];
            IdbField identField = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT"];
            IdbField numField = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER"];
            IdbField networkIdField = assignmentItem.Fields["DSDBM_MATRIX_NETWORK_ID"];

            // The key for each group or individual assignment is built in one of two ways. When
            // the MPT1343 number is 0, the prefix and ident come straight from the assignment's
            // own columns. Otherwise the prefix is the MPT1327 prefix of the assignment's network,
            // and GetMpt1327Ident converts the number to the ident.
            var query =
                from record in assignmentItem.RecordNumbers
                select new { record, elementType = (uimpdm_matrixElementType_t)elementTypeField.get_ValueLong(record) } into c
                where c.elementType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_INDIVIDUAL || c.elementType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_GROUP
                select new { c, networkRecordNumber = TierSupport.gobjLocalTier.TrunkedNetworks.GetNetworkRecordNumberFromRawId(provider, networkIdField.get_ValueLong(c.record)) } into c
                select new { c, number = numField.get_ValueLong(c.c.record) } into c
                select new { c, prefix = (c.number == 0 ? prefixField.get_ValueLong(c.c.c.record) : TierSupport.gobjLocalTier.TrunkedNetworks.GetMPT1327PrefixForMPT1343Network(provider, (c.c.networkRecordNumber))) } into c
                select new { c, ident = (c.c.number == 0 ? identField.get_ValueLong(c.c.c.c.record) : GetMpt1327Ident(provider, c.c.number, c.c.c.networkRecordNumber, c.c.c.c.elementType)) } into c
                select string.Format(_numberFormatString, c.c.prefix, c.ident);

            // Groups and individuals share one set, so a pair used by either kind keeps the
            // matching record. Example: prefix 200 and ident 1234 give the key "200,1234".
            var assignedGroupInds = new HashSet<string>(query);

            // Each table record's key is built with the same format, so the comparison is on the
            // formatted text. Walking backwards keeps the numbers of not-yet-visited records valid
            // if a deletion renumbers later ones.
            for (int gireRecord = groupIndividualItem.RecordCount; gireRecord >= 1; gireRecord--)
            {
                int prefix = groupIndividualItem.Fields["DSDBM_TALKGROUP_INDIVIDUAL_PREFIX"].get_ValueLong(gireRecord);
                int id = groupIndividualItem.Fields["DSDBM_TALKGROUP_INDIVIDUAL_IDENT"].get_ValueLong(gireRecord);
                string number = string.Format(_numberFormatString, prefix, id);
                if (!assignedGroupInds.Contains(number))
                {
                    groupIndividualItem.DeleteRecord(gireRecord);
                }
            }
        }
        /// <summary>
        /// Converts an MPT1343 number to an MPT1327 ident for the given network, choosing the group
        /// or individual conversion by element type. Any other element type throws
        /// InvalidOperationException; the cleanup query above only passes groups and individuals.
        /// </summary>
        public int GetMpt1327Ident(Iprovider provider, int number, int networkRecordNumber, uimpdm_matrixElementType_t elementType)
        {
            if (elementType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_GROUP)
            {
                return TierSupport.gobjLocalTier.TrunkedNetworks.GetIdentFromGroupNumber(provider, number, networkRecordNumber);
            }
            else if (elementType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_INDIVIDUAL)
            {
                return TierSupport.gobjLocalTier.TrunkedNetworks.GetIdentFromIndividualNumber(provider, number, networkRecordNumber);
            }

            throw new InvalidOperationException();
        }
        #endregion

        #region Delete Assignment
        /// <summary>
        /// Runs the checks in a fixed order: the startup-zone rule for each record, then a plan
        /// built with performDeletion false, then the user's confirmation, and only then the plan's
        /// cleanup actions. Returning false means none of the plan's cleanup actions were executed.
        /// </summary>
        public bool ValidateDeleteRecords(Itier tier, IEnumerable<int> recordNumbers)
        {
            // The plural question is the default; Environment.NewLine fills the {0} placeholder in
            // the resource text.
            string format = string.Format(TerminalSupportSoftwareResources.Properties.Resources.DeletingTheseAssignmentsWillAlsoChangeOtherData_Tk0_DoYouWishToContinue, Environment.NewLine);
            // A single record switches to the singular wording.
            if (recordNumbers.HasOnlyOneElement())
            {
                format = string.Format(TerminalSupportSoftwareResources.Properties.Resources.DeletingThisAssignmentWillAlsoChangeOtherData_Tk0_DoYouWishToContinue, Environment.NewLine);
            }

            // The first record that fails the startup-zone rule stops the whole operation before
            // any plan is built. That rule has already shown its own message.
            foreach (int record in recordNumbers)
            {
                if (!this.ValidateAssignmentDeletionForStartupZone(tier, record)) {
                    return false;
                }
            }

            const bool useVirtual = true;
            const bool performDeletion = false; //don't delete yet, we want to confirm first
            XpaCore.DependencyCleanup plan = ReportActionsForDeletingAssignments (
                                                        tier,
                                                        recordNumbers,
                                                        format,
                                                        useVirtual,
                                                        performDeletion);
            // Confirmation is asked only when the plan has messages; declining returns false and
            // skips the cleanup actions.
            if (plan.HasMessages && !tier.Messenger.ConfirmDependentChanges(plan.ConfirmationQuestion, plan.GetMessages()))
            {
                return false;
            }

            // Cleanup actions run only after confirmation, or when no confirmation was needed.
            if (plan.HasWorkTodo)
            {
                plan.ExecuteCleanupActions();
            }
            return true;
        }

        /// <summary>
        /// Cater for case where record to be deleted is startup zone assigned to 'from selector'
        /// In this case deleting the record is invalid as a zone must be assigned in order for a radio to start up.
        /// </summary>
        private Boolean ValidateAssignmentDeletionForStartupZone(Itier tier, int recordNumber)
        {
            Iprovider currentProvider = tier.CurrentProvider;

            IdbItem assignmentItem = currentProvider.Items[(int)dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT];
            // The assignment's network, workgroup and zone are read from the virtual assignment
            // table.
            Int32 assignmentNetwork = assignmentItem.Fields["DSDBM_MATRIX_NETWORK_ID"].get_ValueLong(recordNumber);
            String assignmentWorkgroup = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"].get_ValueString(recordNumber);
            String assignmentZone = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"].get_ValueString(recordNumber);
                        
            IdbItem networkItem = currentProvider.Items[(int)dsdbm_items_main.DMR_TRUNKING_SYSTEM];
            // FindLong locates the trunking-system row whose network id matches the assignment's
            // network. That row supplies the startup zone and workgroup names.
            Int32 networkRecord = networkItem.Fields["DSDBM_MPT_UNIT_ID_NETWORK_ID"].FindLong(assignmentNetwork);
            String startupZone = networkItem.Fields["DSDBM_DMR_STARTUP_ZONE_NAME"].get_ValueString(networkRecord);
            String startupWorkgroup = networkItem.Fields["DSDBM_DMR_STARTUP_WORKGROUP_NAME"].get_ValueString(networkRecord);
            //zone and wg assigned to startup zone
            if (((startupZone == assignmentZone) && (startupWorkgroup == TerminalSupportSoftwareResources.Properties.Resources.FromSelector)) ||
                ((startupWorkgroup == assignmentWorkgroup) && (startupZone == TerminalSupportSoftwareResources.Properties.Resources.FromSelector)))
            {
                // This block is reached only in two cases. Either this assignment's zone is the
                // startup zone and the workgroup is taken from the selector, or its workgroup is
                // the startup workgroup and the zone is taken from the selector.
                HashSet<uimpdm_matrixElementType_t> allowedAssignmentTypes =
                        TierSupport.gobjLocalTier.DmrWorkgroups.AssignmentTypesAllowedForStartupZone();
        
       
                // Collects every assignment on the same network whose type is allowed for a
                // startup zone and which matches the startup zone and workgroup; the selector text
                // matches any value. The query is deferred and is evaluated again by each call
                // below.
                var networkAssignment =
                from record in assignmentItem.RecordNumbers
                select new { record, elementType = assignmentItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"] } into c
                select new { c, assignmentTypeForCell = c.elementType.get_ValueLong(c.record) } into t
                select new { t, networkNum = assignmentItem.Fields["DSDBM_MATRIX_NETWORK_ID"].get_ValueLong(t.c.record)} into d
                select new
                {
                    d,
                    zone = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"].get_ValueString(d.t.c.record)
                } into e
                select new
                {
                    e,
                    workgroup = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"].get_ValueString(e.d.t.c.record)
                }
                into g
                where
                (startupZone == TerminalSupportSoftwareResources.Properties.Resources.FromSelector || startupZone == g.e.zone)
                && (startupWorkgroup == TerminalSupportSoftwareResources.Properties.Resources.FromSelector || startupWorkgroup == g.workgroup)
                && (g.e.d.networkNum == assignmentNetwork && allowedAssignmentTypes.Contains((uimpdm_matrixElementType_t)g.e.d.t.assignmentTypeForCell))
                select g.e.d.t.c.record;

                // Deletion is blocked only when exactly one record matches and it is this one.
                // Example: startup zone North with the workgroup from the selector. If record 4 is
                // the only allowed assignment in North on that network, deleting 4 is refused; if
                // records 4 and 9 both match, it is allowed.
                Boolean isLastValidMatchingAssigment = (networkAssignment.HasOnlyOneElement() && recordNumber == networkAssignment.First());
                
                //This is the last *VALID* assignment matching the startup zone/workgroup
                //Cancel the delete - warn that this record is required.
                if (isLastValidMatchingAssigment)
                {
                    String msgStr = null;
                    // The message names the part fixed by the startup setting: the zone when the
                    // workgroup comes from the selector, otherwise the workgroup. The format
                    // arguments are swapped to suit.
                    if (startupWorkgroup == TerminalSupportSoftwareResources.Properties.Resources.FromSelector)
                    {
                        msgStr = String.Format(TerminalSupportSoftwareResources.Properties.Resources.Cannot_Delete_Assignment_It_is_used_As_Startup_Zone,
                            assignmentZone, assignmentWorkgroup);
                    }
                    else
                    {
                        msgStr = String.Format(TerminalSupportSoftwareResources.Properties.Resources.Cannot_Delete_Assignment_It_is_used_As_Startup_Workgroup, 
                            assignmentWorkgroup, assignmentZone);
                    }
                    tier.Messenger.MsgBox(msgStr, MsgBoxStyle.Exclamation);
                    return false;
                }

            }
            // Records outside the startup guard, or not the sole match, pass this check.
            return true;
        }
        /// <summary>
        /// Same confirm-then-execute sequence as ValidateDeleteRecords, but with the caller's
        /// question and table choice, no startup-zone check, and performDeletion left at true.
        /// </summary>
        public bool ValidateConfirmAndDeleteAssignments(Itier tier, IEnumerable<int> recordNumbers, string question, bool useVirtual)
        {
            XpaCore.DependencyCleanup plan = ReportActionsForDeletingAssignments(tier, recordNumbers, question, useVirtual);
            // Declining the confirmation returns false before any cleanup action runs.
            if (plan.HasMessages && !tier.Messenger.ConfirmDependentChanges(plan.ConfirmationQuestion, plan.GetMessages()))
            {
                return false;
            }
            if (plan.HasWorkTodo)
            {
                plan.ExecuteCleanupActions();
            }
            return true;
        }
        /// <summary>
        /// Collects into one plan, carrying the question, the records and actions reported for each
        /// assignment. It then adds selector handling when the deletion would remove all remaining
        /// assignments.
        /// </summary>
        private XpaCore.DependencyCleanup ReportActionsForDeletingAssignments(Itier tier,
                                                                              IEnumerable<int> recordNumbers,
                                                                              string question,
                                                                              bool useVirtual,
                                                                              bool performDeletion = true)
        {
            XpaCore.DependencyCleanup cleanupPlan = new XpaCore.DependencyCleanup(question);
            // Each record is reported in the order given, all into the same plan.
            foreach (int record in recordNumbers)
            {
                ReportRecordsAndActionsForDeleteRecord(tier, record, cleanupPlan, useVirtual, performDeletion, true);
            }

            // This runs after all per-record reports are added and uses the count comparison of
            // DeletingRemainingAssignmentsOnCurrentNetwork on the full set of record numbers.
            if (DeletingRemainingAssignmentsOnCurrentNetwork(tier.CurrentProvider, recordNumbers))
            {
                ProcessSelectorsForDeletingLastAssignment(tier.CurrentProvider, cleanupPlan);
            }

            // Callers decide whether to confirm and run the plan's cleanup actions.
            return cleanupPlan;
        }
        #endregion
    }
}
