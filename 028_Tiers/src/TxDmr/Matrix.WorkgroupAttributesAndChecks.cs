/*
 * Keeps workgroup and zone attributes consistent with the assignment records held in provider
 * items. Renaming a workgroup or zone rewrites matching assignment and cross-mapping rows. The
 * Validate methods check a hidden, broadcast or receive-only change, with message boxes, before it
 * is stored. AttributeValidated reads the stored value afterwards, clears the attributes that
 * conflict with it and, for hidden, deletes the affected assignments. The remaining methods check
 * zone deletion, empty workgroups or zones, and networks without a visible workgroup, and they
 * fill conventional-zone and group-number values.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Garteno.DataSchema;
using TerminalSupportSoftwareResources.Properties;
using Garteno.Utilities;
using Garteno.CalibrationParametersReader;
using Garteno.TtsMpt;
using XpaPublic;
using Garteno.XpaPublicHelpers;
using Types;
using Tiers.Utilities;
using Microsoft.VisualBasic;

namespace Tiers.TxDmr {
    public partial class Matrix {
        /// <summary>
        /// Each resource string is used as a format pattern with one argument, which is filled with
        /// a number in the label lists below.
        /// </summary>
        private static string _workgroupLabel = Resources.Workgroup_Tk0_;
        private static string _zoneLabel = Resources.Zone_Tk0_;
        /// <summary>
        /// The sequence is deferred, so every enumeration formats the labels again, numbered 1 to
        /// 1000. The lambda reads the static pattern field when it is enumerated, not when this
        /// field is initialised.
        /// </summary>
        private static IEnumerable<string> _listOfWorkgroupLabels =
            Enumerable.Range(1, 1000).Select(value =>
                String.Format(_workgroupLabel, value));
        private static IEnumerable<string> _listOfZoneLabels =
            Enumerable.Range(1, 1000).Select(value =>
                String.Format(_zoneLabel, value));

        /// <summary>
        /// When a workgroup or zone name is changed, we need to update the assignment table
        /// at the same time.
        /// 
        /// There are also two non-group assigment types which copy the zone namd or workgroup
        /// name, in which case we need to change those as well.  Finally, there are cross-mapping
        /// assignments which also copy the zone or workgroup name.
        /// </summary>
        public void UpdateAssignmentDimensionMemberNames(Iprovider provider, MatrixDimension dimension,
                                                         String originalName, String newName) {
            // The current network id is used only to filter the cross-mapping rows below, so that
            // names copied from other networks are left alone.
            int networkId = TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkId(provider);
            // Item 2005 rows are renamed by a direct field match, while item 171 rows are scanned
            // one by one because a match also depends on element type and network.
            IdbItem matrixAssignmentItem = provider.Items[2005];
            IdbItem crossMappingItem = provider.Items[171];
            // Any dimension other than WORKGROUP selects the zone fields, both here and for the
            // cross-mapping field below.
            String matrixAssignmentFieldName = (dimension == MatrixDimension.WORKGROUP) ?
                "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME" :
                "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME";
            String crossMappingFieldName = (dimension == MatrixDimension.WORKGROUP) ?
                "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP" :
                "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE";

            // Fix up assignment names
            int[] workgroupOrZoneNameField =
                matrixAssignmentItem.Fields[matrixAssignmentFieldName].FindMatchesString(originalName);
            // FindMatchesString returns the record numbers whose name equals originalName exactly.
            // Each of those records gets newName, and when nothing matches the loop does not run.
            if (workgroupOrZoneNameField.Any()) {
                foreach (int record in workgroupOrZoneNameField) {
                    matrixAssignmentItem.Fields[matrixAssignmentFieldName].set_ValueString(record, newName);
                }
            }

            // Fix up cross mapping records
            for (int record = 1; record <= crossMappingItem.RecordCount; ++record) {
                // Only cross-net trunked workgroup elements carry a copied name, so rows of every
                // other element type are skipped.
                if (crossMappingItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(record) !=
                    (int) uimpdm_matrixElementType_t.XPADM_E_MATRIX_ELEMENT_TYPE_CROSS_NET_TRUNK_WG) {
                    // skip non trunked group assignments
                    continue;
                }

                // A row is renamed only when it points at the current network and still holds the
                // old name. A row from network 3 with the same name is kept while network 2 is
                // current.
                var assignmentNetworkId = crossMappingItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK"].
                    get_ValueLong(record);
                var assignedMemberName = crossMappingItem.Fields[crossMappingFieldName].get_ValueString(record);
                
                // As the cross mapping assignment needs to copy the zone name or workgroup name from
                // the assigned network, only replace the name if the assigned network is the current network 
                              if (assignmentNetworkId == networkId &&
                    assignedMemberName == originalName)
                {
                    crossMappingItem.Fields[crossMappingFieldName].set_ValueString(record, newName);
                }
            }
        }

        /// <summary>
        /// Workgroups In a Hidden Workgroup cannot be assigned to.
        /// 
        /// Wee must delete 
        /// -all non-group assignments in the offending group
        /// -all cross net assignments in the offending group
        /// 
        /// before allowing DSDBM_WORKGROUP_HIDDEN to be set to TRUE
        /// </summary>
        public IEnumerable<int> GetNonGroupAssignmentsInWorkgroup(Iprovider provider, string workgroupName)
        {
            // The query is deferred and reads the records when it is enumerated.
            // AttributeValidated copies it with ToArray before deleting, so the deletions cannot
            // change the set while it is being walked.
            var assignments = provider.Items[2005];
            // Only zone-select and zone element types count as non-group assignments here.
            // RecordBelongsToWorkgroupAndHasType also needs the record to belong to workgroupName.
            var nonGroupTypes = new List<uimpdm_matrixElementType_t>(){
                uimpdm_matrixElementType_t.XPADM_E_MATRIX_ELEMENT_TYPE_ZONE_SELECT,
                uimpdm_matrixElementType_t.XPADM_E_MATRIX_ELEMENT_TYPE_ZONE
            };
            return from record in assignments.RecordNumbers
                   where assignments.RecordBelongsToWorkgroupAndHasType(record, workgroupName, nonGroupTypes)
                   select record;
        }

        /// <summary>
        /// Before setting a workgroup to hidden, inform the proframmer exactly
        /// </summary>
        public bool ValidateHiddenAttributeChange(Itier tier, dsdbm_enable_t newValue, int recordNumber)
        {
            // Only a change to TRUE is checked. Clearing hidden, or any other value, falls through
            // and returns true.
            var workgroups = tier.CurrentProvider.Items[2007];
            if (newValue == dsdbm_enable_t.DSDBM_ENABLE_TRUE)
            {
                // The name is read from the workgroup record being edited. Assignments are matched
                // by this name, not by record number.
                string workgroupName = workgroups.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].get_ValueString(recordNumber);

                // The network id is read from record 1 of a provider-level field.
                int networkId =
                    tier.CurrentProvider.get_Field("DSDBM_CURRENT_MPT_NETWORK_ID").get_ValueLong(1);

                // If this workgroup is hidden,
                // The Group Matrix can't send call alert runs or assignments to hidden groups

                // Check for other networks invalid cross network assignments
                if (TierSupport.gobjLocalTier.DmrAssignments.GetCrossNetworkAssignmentsForWorkgroup(
                        tier.CurrentProvider, networkId, workgroupName).Any()) {

                    // Any answer other than OK cancels the change before the second check runs.
                    // This method only asks; the deletions happen in AttributeValidated after the
                    // value is stored.
                    if (tier.Messenger.MsgBox(Resources.
                        SettingWorkgroupToHiddenWillDeleteCrossNetworkAssignments,
                                    MsgBoxStyle.OkCancel |
                                    MsgBoxStyle.Critical |
                                    MsgBoxStyle.Question) != MsgBoxResult.Ok) {
                        return false;
                    }
                }

                // Check for Non Group (or direct) assignments.
                if (GetNonGroupAssignmentsInWorkgroup(tier.CurrentProvider, workgroupName).Any()) {
                    if (tier.Messenger.MsgBox(Resources.
                        SettingWorkgroupToHiddenWillDeleteNonGroupAssignments,
                                    MsgBoxStyle.OkCancel |
                                    MsgBoxStyle.Critical |
                                    MsgBoxStyle.Question) != MsgBoxResult.Ok) {
                        return false;
                    }
                }
            }

            return true;
        }

        /// <summary>
        /// The new value is not passed in, so an emergency workgroup is refused whichever way the
        /// broadcast attribute is being changed.
        /// </summary>
        public virtual bool ValidateWorkgroupBroadcastAttributeChange(Itier tier, int recordNumber)
        {
            var workgroups = tier.CurrentProvider.Items[2007];
            var workgroupName = workgroups.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].get_ValueString(recordNumber);

            // The workgroup is found by the name in its record and checked through DmrWorkgroups
            // for the current provider.
            if (TierSupport.gobjLocalTier.DmrWorkgroups.IsEmergencyWorkgroup(
                    tier.CurrentProvider, workgroupName)) {

                tier.Messenger.MsgBox(Resources.EmergencyWorkgroupsCannotBeBroadcast,
                    MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        /// <summary>
        /// This mirrors the broadcast check: emergency workgroups are refused, and every other
        /// workgroup is allowed.
        /// </summary>
        public virtual bool ValidateWorkgroupReceiveOnlyAttributeChange(Itier tier, int recordNumber)
        {
            var workgroups = tier.CurrentProvider.Items[2007];
            var workgroupName = workgroups.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].get_ValueString(recordNumber);

            if (TierSupport.gobjLocalTier.DmrWorkgroups.IsEmergencyWorkgroup(
                    tier.CurrentProvider, workgroupName))
            {
                tier.Messenger.MsgBox(Resources.EmergencyWorkgroupsCannotBeReceiveOnly,
                    MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        /// <summary>
        /// The value is read back from the field named by uiid, so this must run after the change
        /// is written. Nothing happens when the stored value is not TRUE or when uiid is not one of
        /// the three cases.
        /// </summary>
        public void AttributeValidated(Iprovider provider, string uiid, int recordNumber)
        {
            var workgroups = provider.Items[2007];
            var enableValue = (dsdbm_enable_t)workgroups.Fields[uiid].get_ValueLong(recordNumber);

            if (enableValue == dsdbm_enable_t.DSDBM_ENABLE_TRUE)
            {
                switch (uiid)
                {
                    // Broadcast excludes both receive-only and hidden, so setting it clears the
                    // other two in the same record.
                    case "DSDBM_WORKGROUP_BROADCAST":
                        workgroups.Fields["DSDBM_WORKGROUP_RECEIVE_ONLY"].set_ValueLong(recordNumber, (int)dsdbm_enable_t.DSDBM_ENABLE_FALSE);
                        workgroups.Fields["DSDBM_WORKGROUP_HIDDEN"].set_ValueLong(recordNumber, (int)dsdbm_enable_t.DSDBM_ENABLE_FALSE);
                        break;
                    // Receive-only clears only broadcast. A hidden workgroup can therefore also be
                    // receive-only.
                    case "DSDBM_WORKGROUP_RECEIVE_ONLY":
                        workgroups.Fields["DSDBM_WORKGROUP_BROADCAST"].set_ValueLong(recordNumber, (int)dsdbm_enable_t.DSDBM_ENABLE_FALSE);
                        break;
                    // Hidden clears broadcast and then removes the assignments that
                    // ValidateHiddenAttributeChange warned about. Cross-net rows are deleted from
                    // item 171 and non-group rows from item 2005.
                    case "DSDBM_WORKGROUP_HIDDEN":
                        var assignmentsItem = provider.Items[2005];
                        var assignmentItem = provider.Items[171];
                        workgroups.Fields["DSDBM_WORKGROUP_BROADCAST"].set_ValueLong(recordNumber, (int)dsdbm_enable_t.DSDBM_ENABLE_FALSE);

                        string workgroupName =
                            workgroups.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].get_ValueString(recordNumber);

                        int networkId =
                            provider.get_Field("DSDBM_CURRENT_MPT_NETWORK_ID").get_ValueLong(1);

                        // ZERO or more cross net records to work with
                        var crossNetAssignmentsInWG =
                            TierSupport.gobjLocalTier.DmrAssignments.GetCrossNetworkAssignmentsForWorkgroup(
                            provider, networkId, workgroupName).ToArray();

                        // Records are deleted from the highest number down. If deleting renumbers
                        // later records, the lower numbers still waiting are not shifted. For
                        // records 4 and 9, record 9 goes first.
                        foreach(var rcd in
                            crossNetAssignmentsInWG.OrderByDescending(i => i))
                        {
                            assignmentItem.DeleteRecord(rcd);
                        }

                        // ZERO or more non group records to work with
                        var nonGroupAssignMentsInWG = GetNonGroupAssignmentsInWorkgroup(
                            provider, workgroupName).ToArray();

                        // The same descending order is used here, on a snapshot taken before any
                        // record of this item is deleted.
                        foreach (var rcd in nonGroupAssignMentsInWG.OrderByDescending(i => i))
                        {
                            assignmentsItem.DeleteRecord(rcd);
                        }

                        // Remove any channel channel alert entries using these workgroups, just to keep
                        // the database tidy.  
                        // Note that this will never be exported to a radio.  It's effect is
                        // akin to the cascading delete of matrices when a group assignment is made or deleted
                        TierSupport.gobjLocalTier.RadioUnitId.OnWorkgroupHiddenChanged(
                            provider, recordNumber);
                        break;
                }
            }           
        }

        /// <summary>
        /// When attempting to delete a conventional zone, we check if assignments
        /// reference it.  We might have to ask the user if it is okay to delete
        /// assignments which refer to the zone
        /// </summary>
        public bool ValidateDeleteConventionalZone(Itier tier, int recordNumber)
        {
            // The zone is identified by its numeric ZoneID, which is what the assignment rows
            // store. The label is read only for the message.
            Iprovider programmer = tier.CurrentProvider;
            var zones = programmer.Items[1119];
            var zoneID = zones.Fields["ZoneID"].get_ValueLong(recordNumber);
            var zoneLabel = zones.Fields["ZoneLabel"].get_ValueString(recordNumber);

            var matrixAssignmentItem = programmer.Items[171];
            var elementTypeField = matrixAssignmentItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"];
            var conventionalZoneField =
                matrixAssignmentItem.Fields[
                    "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE"];

            // Only conventional channel and conventional scan-group assignments store a
            // conventional zone. A row must have one of those types and this zone's id.
            var recordsNeedingDelete = from record in matrixAssignmentItem.RecordNumbers
                                       where (elementTypeField.get_ValueLong(record) == (long)uimpdm_matrixElementType_t.XPADM_E_MATRIX_ELEMENT_TYPE_CONV_CHANNEL
                                       || elementTypeField.get_ValueLong(record) == (long)uimpdm_matrixElementType_t.XPADM_E_MATRIX_ELEMENT_TYPE_CONV_SCAN_GROUP)
                                       && conventionalZoneField.get_ValueLong(record) == zoneID
                                       select record;

            // Any runs the deferred query once, and the same query is then handed on and runs
            // again inside the call.
            if (recordsNeedingDelete.Any())
            {
                // The resource pattern takes a line break, the zone id as text and the zone label
                // as its three arguments.
                var zoneString = String.Format(Resources.DeletingZone_WillCauseOneOrMoreTrunkedWorkgroupAssignmentsToBeDeleted,
                                               Environment.NewLine,
                                               zoneID.ToString(),
                                               zoneLabel);
                // The result of the confirm-and-delete call is returned as it is, so a refusal
                // there blocks the zone deletion.
                return ValidateConfirmAndDeleteAssignments(tier, recordsNeedingDelete, zoneString, false);
            }

            return true; // No records reference the zone
        }

        /// <summary>
        /// Radio is emptying one of the workgroups or zones.  This
        /// sometimes isn't allowed, especially for the zones.
        /// </summary>
        public virtual bool DoesEmptyDimensionalMemberExist(Itier tier)
        {
            // Collects one formatted line per unused workgroup or zone across all networks. A
            // non-empty list means the radio cannot be programmed as is.
            var emptyDimensionalMembers = new List<String>();
            var provider = tier.CurrentProvider;

            var networkTrackers = provider.Items[106];
            var mptWorkgroups = provider.Items[170];
            var mptZones = provider.Items[156];
            var assignments = provider.Items[171];

            // For each network...
            for (int networkTrackerRecordNum = 1;
                 networkTrackerRecordNum <= networkTrackers.RecordCount;
                 networkTrackerRecordNum++)
            {
                // For each workgroup...
                var networkId =
                        networkTrackers.Fields["DSDBM_MPT_NETWORK_IDTRACKER"].
                        get_ValueLong(networkTrackerRecordNum);

                var workgroups = mptWorkgroups.Fields["DSDBM_WORKGROUPS_NETWORK_ID"].FindMatchesLong(networkId);
                var zones = mptZones.Fields["DSDBM_MPT_DMR_ZONES_NETWORK_ID"].FindMatchesLong(networkId);
                // Network 1 is expected to have 2 workgroups and 2 zones, and every other network
                // 1 of each. Usage is checked only when either count differs. For example, network
                // 1 with 2 and 2 is skipped, while network 1 with 3 workgroups has all its
                // workgroups and zones checked.
                var expectedMembers = networkId == 1 ? 2 : 1;

                if (workgroups.Length != expectedMembers || zones.Length != expectedMembers)
                {
                    // Check if each workgroup is used.
                    foreach (var rRecord in workgroups)
                    {
                        var name = mptWorkgroups.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].
                                    get_ValueString(rRecord);
                        // The member whose name equals the row-zero dimension name is never
                        // reported.
                        if (name != TierSupport.gobjLocalTier.DmrWorkgroups.DimensionNameRowZero(tier.CurrentProvider))
                        {
                            // A workgroup is empty when no assignment row has both this network id
                            // and this name.
                            if (assignments.FindMatches(new[] {"DSDBM_MATRIX_NETWORK_ID",
                                                               "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"},
                                                        new object[] {networkId, name}).Length == 0)
                            {
                                emptyDimensionalMembers.Add(string.Format(Resources.EmptyWorkgroupFormat,
                                                                      networkId,
                                                                      name));
                            }
                        }
                    }

                    foreach (var zRecord in zones)
                    {
                        var name = mptZones.Fields["DSDBM_VIRTUAL_MATRIX_ZONE_NAME"].
                                    get_ValueString(zRecord);
                        // Zones follow the same rules as workgroups, matched against the zone-name
                        // field of the assignment rows.
                        if (name != TierSupport.gobjLocalTier.DmrZones.DimensionNameRowZero(tier.CurrentProvider))
                        {
                            if (assignments.FindMatches(new[] {"DSDBM_MATRIX_NETWORK_ID",
                                                               "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"},
                                                        new object[] {networkId, name}).Length == 0)
                                {
                                    emptyDimensionalMembers.Add(string.Format(Resources.EmptyZoneFormat,
                                                                          networkId,
                                                                          name));
                            }
                        }
                    }
                }
            }

            // Returning true reports a problem. The to-do list has already been shown to the user
            // by then.
            if (emptyDimensionalMembers.Count > 0)
            {
                tier.Messenger.ShowTodoList(String.Format(Resources.EmptyWorkgroupsOrZonesExist, Environment.NewLine),
                                      emptyDimensionalMembers);
                return true;
            }
            return false;
        }

        /// <summary>
        /// Radio is attempting to program a network which has all
        /// workgroups hidden, just to connect/go online.  This
        /// is not allowed
        /// </summary>
        public virtual bool DoesNetworkHaveAllWorkGroupsHidden(Itier tier)
        {
            // Collects the labels of networks that have no visible workgroup, meaning no workgroup
            // with hidden equal to 0.
            var emptyDimensionalMembers = new List<String>();
            bool allHidden = false;
            var provider = tier.CurrentProvider;

            // For each network...
            var networkTrackers = provider.Items[106];
            var mptWorkgroups = provider.Items[170];
            for (int networkTrackerRecordNum = 1;
                 networkTrackerRecordNum <= networkTrackers.RecordCount;
                 networkTrackerRecordNum++)
            {
                var networkId =
                        networkTrackers.Fields["DSDBM_MPT_NETWORK_IDTRACKER"].
                        get_ValueLong(networkTrackerRecordNum);

                var workgroups = mptWorkgroups.Fields["DSDBM_WORKGROUPS_NETWORK_ID"].FindMatchesLong(networkId);

                // The flag is reset for each network. It becomes true as soon as one workgroup of
                // that network has hidden equal to 0, so a false flag after the loop means no
                // visible workgroup was found.
                allHidden = false;

                // A network with no workgroup records leaves the flag false, so it is listed as
                // well.
                for (int i = 0; i <= workgroups.Length - 1; i++)
                {
                    var workgroupRecord = workgroups[i];
                    if (mptWorkgroups.Fields["DSDBM_WORKGROUP_HIDDEN"].get_ValueLong(workgroupRecord) == 0)
                    {
                        allHidden = true;
                        break;
                    }
                }

                if (!allHidden)
                {

                    // The label comes from the same tracker record whose id was read above.
                    var networkLabel =
                    provider.Items[106].Fields["DSDBM_MPT_NETWORK_LABEL"]
                    .
                    get_ValueString(networkTrackerRecordNum);

                    emptyDimensionalMembers.Add(networkLabel);
                }
            }

            if (emptyDimensionalMembers.Count > 0)
            {

                // The user sees both the list of networks and a blocking message, and true is
                // returned so the caller can stop programming.
                tier.Messenger.ShowTodoList(String.Format(Resources.YouNeedAtLeastOneVisibleWorkgroupPerNetwork,
                                                    Environment.NewLine),
                                      emptyDimensionalMembers);
                tier.Messenger.MsgBox(Resources.CannotProgramRadioDueToNewtworkWithAllWorkGroupsHidden,
                                      MsgBoxStyle.Exclamation);
                return true;
            }
            return false;
        }

        public void OnChangeConventionalZone(Iprovider provider, int recordNumber,
            uimpdm_matrixElementType_t assignmentType, int zoneId)
        {
            // Sets the assignment's channel-or-group value to the first channel or scan group that
            // the zone offers. For a zone whose channel helper returns 7 first, the value stored
            // is 7.
            int channelOrGroup = 0;
            if (assignmentType == uimpdm_matrixElementType_t.XPADM_E_MATRIX_ELEMENT_TYPE_CONV_CHANNEL)
            {
                // First needs at least one entry, so the zone must contain a channel, or for scan
                // groups a group, usable for an assignment.
                channelOrGroup = GetChannelsInConventionalZoneForAssignment(
                    provider, zoneId).First();
            }
            else if (assignmentType == uimpdm_matrixElementType_t.XPADM_E_MATRIX_ELEMENT_TYPE_CONV_SCAN_GROUP)
            {
                channelOrGroup = GetScanGroupsInConventionalZoneForAssignment(provider, zoneId).First();
            }
            else
            {
                // Only the two conventional element types are accepted. Any other type throws
                // before the record is touched.
                throw new ArgumentException(
                    String.Format(TerminalSupportSoftwareResources.NotTranslated.InvalidValue_ForArgument_,
                    assignmentType, "assignmentType"));
            }

            // The value is written to the same record number in item 2005 that the caller passed
            // in.
            var assignments = provider.Items[2005];
            assignments.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP"].
                set_ValueLong(recordNumber, channelOrGroup);
        }

        /// <summary>
        /// Replaces the caller's list with the group numbers of all assignment records, as text and
        /// in record order. Zero values are left out and duplicates are kept.
        /// </summary>
        public void GetNumComboItems(Iprovider provider, List<string> comboItems, string uiid, int recordNr)
        {
            IdbItem assignments = provider.Items[2005];
            IdbField groupNumFiled = assignments.Fields["DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER"];
            var list = from record in assignments.RecordNumbers
                       select new {record, groupNum = groupNumFiled.get_ValueLong(record) } into a
                       where a.groupNum != 0
                       select a.groupNum.ToString();
            // The list is cleared first, and the deferred query is evaluated only while AddRange
            // runs.
            comboItems.Clear();
            comboItems.AddRange(list);
        }
    }
}
