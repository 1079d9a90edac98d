/*
 * Validates, renames and lists DMR workgroups, and keeps the records that refer to a workgroup by
 * name or by reference in step with those changes. Deleting or renaming a workgroup first runs
 * checks against cross-network assignments, selectors, zone subscriptions and emergency settings.
 * A rename then carries the new name into assignments, the radio unit startup and home fields,
 * group memberships, portable 3-way and 16-way positions and emergency workgroups. Combo lists
 * come from assignment records filtered by zone and by the allowed assignment type sets, and the
 * same sets decide when an assignment type change must reset startup or home settings. Emergency
 * workgroups are held both as a shown name and as a stored reference equal to the workgroup record
 * number minus one.
 */
using System.Collections.Generic;
using System.Linq;

using Microsoft.VisualBasic;
using Types;
using XpaCore;
using XpaCore.CommonTier.MptDmrTrunking;

namespace TxDmr
{
    using TerminalSupportSoftwareResources = TerminalSupportSoftwareResources.Properties.Resources;

    /// <summary>
    /// The overrides below give the base DmrMatrixDimension the workgroup-specific item numbers,
    /// field names and label type, so they are where schema names for workgroups are bound.
    /// </summary>
    public class DmrWorkgroups : DmrMatrixDimension
    {
        public override string IdField
        {
            get { return "DSDBM_WORKGROUPS_NETWORK_ID"; }
        }

        public override dsdbm_items_main RawItemNumber
        {
            get { return dsdbm_items_main.DSDBM_WORKGROUPS; }
        }

        /// <summary>
        /// The public methods here read workgroup names, ids and hidden flags by record number
        /// through this virtual item, while emergency and raw lookups go to the DSDBM_WORKGROUPS
        /// item named by RawItemNumber.
        /// </summary>
        public override dsdbm_items_main VirtualItemNumber
        {
            get { return dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_WORKGROUPS; }
        }

        protected override iohp_portable3WayAssignment_t ThreeWayAssignmentType
        {
            get { return iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_WORKGROUPS; }
        }

        protected override dsdbm_alphaLabelType_t AlphaLabelType
        {
            get { return dsdbm_alphaLabelType_t.DSDBM_ALT_WORKGROUPS; }
        }

        protected override string DimensionNameField
        {
            get { return "DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"; }
        }

        protected override string DimensionNameAssignmentField
        {
            get { return "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"; }
        }

        protected override string LabelRefField
        {
            get { return "DSDBM_WORKGROUPS_LABEL_REF"; }
        }

        protected override string NotScannableField
        {
            get { return "DSDBM_WORKGROUP_NOT_SCANNABLE"; }
        }

        protected override string BackwardsCompatibility38To39ZerothName
        {
            get { return TerminalSupportSoftwareResources.DontUseThisItsForBackwardsCompatibilityOnlyNotAssigned; }
        }

        /// <summary>
        /// Returns false at the first guard that finds the workgroup in use; only when every guard
        /// passes does it delete the matching matrix records and return true, so a false result
        /// means this method changed nothing.
        /// </summary>
        public bool ValidateDeleteWorkgroup(Itier tier, int workgroupRecordNumber)
        {
            // The network id and the name both come from the virtual workgroup item at the given
            // record number, and every check below uses this pair.
            var networkId = tier.CurrentProvider.Items[(int)VirtualItemNumber].Fields[IdField].get_ValueLong(workgroupRecordNumber);
            var workgroupName = tier.CurrentProvider.Items[(int)VirtualItemNumber].Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].get_ValueString(workgroupRecordNumber);

            // The cross-network lookup is keyed by network id as well as name, so a workgroup with
            // the same name in another network is judged separately.
            if (TierSupport.gobjLocalTier.DmrAssignments.GetCrossNetworkAssignmentsForWorkgroup(tier.CurrentProvider, networkId, workgroupName).Any())
            {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.CannotRemoveWorkgroupDueToCrossNetworkAssignments, MsgBoxStyle.Exclamation);
                return false;
            }

            // No message box is raised here: each selector check receives the resource text to
            // report, and the || skips the sixteen-way check once the three-way check has found a
            // use.
            if (TrunkedSelectors.IsWorkgroupUsedByThreeWaySelector(tier, workgroupRecordNumber, TerminalSupportSoftwareResources.CannotRemoveWorkgroupDueToThreeWaySelectorAssignment)
                || TrunkedSelectors.IsWorkgroupUsedBySixteenWaySelector(tier, workgroupRecordNumber, TerminalSupportSoftwareResources.CannotRemoveWorkgroupDueToSixteenWaySelectorAssignment))
            {
                return false;
            }

            // Covers the radio unit startup and home workgroups and group memberships, including
            // names that assignments with the replace-workgroup-name flag put in place of this
            // workgroup.
            if (IsWorkgroupUsedByZoneSubscriptions(tier, workgroupRecordNumber))
            {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.CannotRemoveWorkgroupDueToWorkgroupSubscriptions, MsgBoxStyle.Exclamation);
                return false;
            }

            // Only emergency settings of the current network are checked, so an emergency
            // workgroup with this name in another network does not block the delete.
            if (IsEmergencyWorkgroup(tier.CurrentProvider, workgroupName))
            {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.CannotRemoveWorkgroupAsAssignedAsEmergencyWorkgroup, MsgBoxStyle.Exclamation);
                return false;
            }

            // Remove any empty DMR assignments which might be left behind.
            // There may be multiple empty DMR assignments to clean up in the case of replace workgroup name enabled assignments.
            var assignments = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_DMR_MATRIX];
            // Every DSDBM_DMR_MATRIX record whose assignment workgroup name equals the workgroup
            // name is collected, with no check of the record's content.
            var assignmentRecords = assignments.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"].FindMatchesString(workgroupName);
            // Records are deleted from the highest number down, so if deleting a record renumbers
            // the ones after it, the matches still waiting keep their numbers.
            foreach (var assignmentRecord in assignmentRecords.Reverse())
            {
                assignments.DeleteRecord(assignmentRecord);
            }

            return true;
        }

        /// <summary>
        /// Returns false to reject the new name and true after every dependent name has been
        /// rewritten; a rejected name leaves all records untouched because both checks come before
        /// any write.
        /// </summary>
        public bool OnChangeWorkgroupName(Itier tier, int recordNr, string value)
        {
            // Both checks and every rename below use the trimmed value, so " North " is checked
            // and passed on as "North".
            value = value.Trim();
            // Assignment names are checked because, elsewhere in this class, an assignment with
            // the replace-workgroup-name flag shows its own name where the workgroup name would
            // appear.
            if (TierSupport.gobjLocalTier.DmrAssignments.IsAssignmentNameInUse(tier.CurrentProvider, value))
            {
                // Not allowed - name exists for an assignment
                var msg = string.Format(TerminalSupportSoftwareResources.Tk0_IsInUseAsAnAssignmentOrWorkgroupName, value);
                tier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation);

                return false;
            }

            // No message is raised here when the name is rejected; any report is left to
            // IsNewDimensionMemberNameValid.
            if (!TierSupport.gobjLocalTier.Matrix.IsNewDimensionMemberNameValid(tier, MatrixDimension.WORKGROUP, value))
            {
                return false;
            }

            // The old name is read before any rename below runs, and each cascade rewrites exactly
            // the fields that still equal it.
            var oldName = tier.CurrentProvider.Items[(int)VirtualItemNumber].Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].get_ValueString(recordNr);
            TierSupport.gobjLocalTier.Matrix.UpdateAssignmentDimensionMemberNames(tier.CurrentProvider, MatrixDimension.WORKGROUP, oldName, value);

            // The three-argument overload renames startup, home and group membership entries in
            // every zone, unlike the zone-scoped overload.
            UpdateSubscriptionWorkgroupNames(tier.CurrentProvider, oldName, value);

            // The 3-way and 16-way position names are rewritten only for portable terminals.
            if (CommonGlobals.IsPortable(tier))
            {
                Update3WayAssignmentPositionName(tier.CurrentProvider, oldName, value);

                // Only the trunked 16-way positions of the workgroup assignment types are scanned
                // for the old name.
                Update16WayAssignmentPositionName(tier.CurrentProvider, "DSDBM_16_WAY_OPTION_TRUNKED", oldName, value,
                    iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_WORKGROUPS, iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_ZONES_AND_WORKGROUPS);
            }

            // Emergency names are rewritten only for the fleet-id record of the current network.
            UpdateEmergencyWorkgroupName(tier.CurrentProvider, oldName, value);

            return true;
        }

        /// <summary>
        /// Return the list of workgroups suitable for the given drop down.
        /// </summary>
        public void GetWorkgroupsComboItems(Iprovider provider, List<string> comboItems, string uiid, int recordNumber)
        {
            GetWorkgroupsComboItems(provider, comboItems, uiid, recordNumber, string.Empty);
        }

        /// <summary>
        /// Return the list of workgroups suitable for the given drop down.
        /// </summary>
        public void GetWorkgroupsComboItems(Iprovider provider, List<string> comboItems, string uiid, int recordNumber, string zoneName)
        {
            // Clearing first means the caller's list holds only this call's entries, even when the
            // method returns early.
            comboItems.Clear();

            // When the trunked selectors use workgroups, the startup workgroup is taken from the
            // selector, so FromSelector is the only choice offered.
            if (uiid == "DSDBM_DMR_STARTUP_WORKGROUP_NAME" && (TierSupport.gobjLocalTier.TrunkedSelectors.UsingWorkgroups(provider)))
            {
                comboItems.Add(TerminalSupportSoftwareResources.FromSelector);

                return;
            }

            // Emergency choices come from the raw DSDBM_WORKGROUPS item and are filtered by
            // network here, because the emergency record is not tied to the zone-based assignment
            // query.
            if (uiid == "DSDBM_EMERGENCY_WORKGROUP_NAME")
            {
                var emWorkgroupsItem = provider.Items[(int)dsdbm_items_main.DSDBM_WORKGROUPS];
                var nameField = emWorkgroupsItem.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"];
                var broadcastField = emWorkgroupsItem.Fields["DSDBM_WORKGROUP_BROADCAST"];
                var receiveOnlyField = emWorkgroupsItem.Fields["DSDBM_WORKGROUP_RECEIVE_ONLY"];
                var idField = emWorkgroupsItem.Fields["DSDBM_WORKGROUPS_NETWORK_ID"];
                var networkId = ((MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks).GetCurrentNetworkId(provider);
                // For example, with current network 2, a workgroup in network 2 with broadcast 0
                // and receive-only 0 is kept, one in network 2 with broadcast 1 is dropped, and
                // the row-zero name is kept whatever its network.
                var emergencyWorkgroups = emWorkgroupsItem.RecordNumbers
                    .Select(workgroupRecord => new { workgroupRecord, workgroupName = nameField.get_ValueString(workgroupRecord) })
                    // keep non-broadcast and non receive only workgroups or DimensionNameRowZero in the Current network id
                    // No filtering by zone here, emergency assignments aren't zone bound
                    .Where(c => (((idField.get_ValueLong(c.workgroupRecord) == networkId)    // Current network and
                                 && (broadcastField.get_ValueLong(c.workgroupRecord) == 0)   // not broadcast and 
                                 && (receiveOnlyField.get_ValueLong(c.workgroupRecord) == 0))// not receive only
                                 || (c.workgroupName == DimensionNameRowZero(provider)))) // OR unassigned workgroup
                    // return just the name for combo box
                    .Select(c=>c.workgroupName);

                comboItems.AddRange(emergencyWorkgroups);
            }
            else
            {
                // Every other uiid goes through the zone-based assignment query, which throws
                // ArgumentException for a uiid it does not handle.
                comboItems.AddRange(ListValidWorkgroupsForZone(provider, uiid, zoneName, recordNumber));
            }
        }

        /// <summary>
        /// The stored emergency reference is the workgroup record number minus one, so one is added
        /// back: a reference of 0 reads the name at workgroup record 1, and a reference of 4 reads
        /// record 5.
        /// </summary>
        public virtual void PopulateEmergencyWorkgroup(Iprovider provider, int recordNumber)
        {
            var emergencyIdItem = provider.Items[(int)dsdbm_items_main.DSDBM_MPT_FLEET_IDS];
            var workgroupIndex = emergencyIdItem.Fields["DSDBM_EMERGENCY_WORKGROUP_REF"].get_ValueLong(recordNumber) + 1;
            var workgroupsItem = provider.Items[(int)dsdbm_items_main.DSDBM_WORKGROUPS];
            var workgroupName = workgroupsItem.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].get_ValueString(workgroupIndex);
            emergencyIdItem.Fields["DSDBM_EMERGENCY_WORKGROUP_NAME"].set_ValueString(recordNumber, workgroupName);
        }

        /// <summary>
        /// Fills the shown emergency name for each fleet-id record from its stored reference;
        /// TransformEmergencyWorkgroupFromUi does the reverse.
        /// </summary>
        public void PopulateAllEmergencyWorkgroups(Iprovider provider)
        {
            var emergencyIdsItem = provider.Items[(int)dsdbm_items_main.DSDBM_MPT_FLEET_IDS];
            var recordNumbers = emergencyIdsItem.RecordNumbers;
            foreach (var recordNumber in recordNumbers)
            {
                PopulateEmergencyWorkgroup(provider, recordNumber);
            }
        }

        /// <summary>
        /// Performs any necessary data transformation from what the GUI is presenting to what the
        /// underlying d/b stores.
        /// </summary>
        public void TransformEmergencyWorkgroupFromUi(Iprovider provider)
        {
            var emergencyItem = provider.Items[(int)dsdbm_items_main.DSDBM_MPT_FLEET_IDS];
            foreach (var record in emergencyItem.RecordNumbers)
            {
                // select workgroup record with valid com box entry
                var networkId = emergencyItem.Fields["DSDBM_MPT_FLEET_ID_NETWORK_ID"].get_ValueLong(record);
                var workgroups = provider.Items[(int)DatabaseItem.DSDBM_WORKGROUPS];
                var workgroupNetworkField = workgroups.Fields["DSDBM_WORKGROUPS_NETWORK_ID"];
                var workgroupField = workgroups.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"];
                var workgroupName = emergencyItem.Fields["DSDBM_EMERGENCY_WORKGROUP_NAME"].get_ValueString(record);
                // A workgroup matches when its name equals the shown name and it is in the
                // fleet-id record's network; the row-zero name matches in any network, so the
                // lowest such record wins.
                var matches = workgroupField.RecordNumbers
                    .Select(rec => new { record = rec, workgroupNameFromWorkgroupItem = workgroupField.get_ValueString(rec) })
                    .Where(c => c.workgroupNameFromWorkgroupItem == workgroupName
                                && ((workgroupNetworkField.get_ValueLong(c.record) == networkId)
                                || (c.workgroupNameFromWorkgroupItem == DimensionNameRowZero(provider)))
                    ).Select(c => c.record);

                // Subtracting one makes the stored reference zero-based, so a match at workgroup
                // record 3 is stored as 2; if no workgroup matches, First throws
                // InvalidOperationException, so the shown name must be one the emergency combo
                // offers.
                emergencyItem.Fields["DSDBM_EMERGENCY_WORKGROUP_REF"].set_ValueLong(record, matches.First() - 1);
            }
        }

        /// <summary>
        /// Renames the emergency workgroup only on the fleet-id record of the current network whose
        /// name equals the old name; no such record means nothing changes.
        /// </summary>
        public void UpdateEmergencyWorkgroupName(Iprovider provider, string oldName, string newName)
        {
            var mptFleetIdsItem = provider.Items[(int)DatabaseItem.DSDBM_MPT_FLEET_IDS];
            var workgroupNameField = mptFleetIdsItem.Fields["DSDBM_EMERGENCY_WORKGROUP_NAME"];
            var networkIdField = mptFleetIdsItem.Fields["DSDBM_MPT_FLEET_ID_NETWORK_ID"];
            var currentNetworkId = ((MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks).GetCurrentNetworkId(provider);
            var records = mptFleetIdsItem.RecordNumbers
                .Where(record => workgroupNameField.get_ValueString(record) == oldName)
                .Where(record => networkIdField.get_ValueLong(record) == currentNetworkId);

            if (!records.Any())
            {
                return;
            }

            // Single expects at most one fleet-id record for the current network with the old name
            // and throws if there are more.
            workgroupNameField.set_ValueString(records.Single(), newName);
        }

        /// <summary>
        /// True as soon as any fleet-id record, in any network, holds an emergency name other than
        /// the row-zero name; false when there are no records.
        /// </summary>
        public virtual bool IsEmergencyWorkgroupSetOnAtLeastOneNetwork(Iprovider provider)
        {
            var emergencyIdsItem = provider.Items[(int)dsdbm_items_main.DSDBM_MPT_FLEET_IDS];
            var recordNumbers = emergencyIdsItem.RecordNumbers;
            return recordNumbers.Any(r => IsEmergencyWorkgroupSet(provider, r));
        }

        /// <summary>
        /// Return true if a valid emergency workgroup is defined which is not DimensionNameRowZero.
        /// </summary>
        public virtual bool IsEmergencyWorkgroupSet(Iprovider provider, int recordNumber)
        {
            var emergencyIdItem = provider.Items[(int)dsdbm_items_main.DSDBM_MPT_FLEET_IDS];
            return emergencyIdItem.Fields["DSDBM_EMERGENCY_WORKGROUP_NAME"].get_ValueString(recordNumber) != DimensionNameRowZero(provider);
        }

        /// <summary>
        /// Choosing a real emergency workgroup clears the send-to-current-workgroup flag and the
        /// three prime emergency address fields, so only one emergency target is in effect;
        /// choosing the row-zero name leaves those fields unchanged.
        /// </summary>
        public virtual void OnEmergencyWorkgroupChanged(Iprovider provider, int recordNumber)
        {
            var emergencyIdItem = provider.Items[(int)dsdbm_items_main.DSDBM_MPT_FLEET_IDS];
            var emergencyWorkgroupField = emergencyIdItem.Fields["DSDBM_EMERGENCY_WORKGROUP_NAME"];

            if (emergencyWorkgroupField.get_ValueString(recordNumber) != DimensionNameRowZero(provider))
            {
                emergencyIdItem.Fields["DSDBM_TRUNKED_EMERGENCY_SEND_TO_CURRENT_WORKGROUP"].set_ValueLong(recordNumber, 0);
                emergencyIdItem.Fields["DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM"].set_ValueLong(recordNumber, 0);
                emergencyIdItem.Fields["DSDBM_MPT_PRIME_EMERGENCY_PREFIX"].set_ValueLong(recordNumber, 0);
                emergencyIdItem.Fields["DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT"].set_ValueLong(recordNumber, 0);
            }
        }

        /// <summary>
        /// Only the fleet-id record of the current network is checked, matching the delete guard
        /// that calls this method.
        /// </summary>
        public virtual bool IsEmergencyWorkgroup(Iprovider provider, string workgroupName)
        {
            var emergencyIdItem = provider.Items[(int)dsdbm_items_main.DSDBM_MPT_FLEET_IDS];
            var networkIdField = emergencyIdItem.Fields["DSDBM_MPT_FLEET_ID_NETWORK_ID"];
            var currentNetworkId = ((MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks).GetCurrentNetworkId(provider);
            var emergencyWorkgroupField = emergencyIdItem.Fields["DSDBM_EMERGENCY_WORKGROUP_NAME"];
            var records = emergencyIdItem.RecordNumbers
                .Where(record => networkIdField.get_ValueLong(record) == currentNetworkId)
                .Where(record => emergencyWorkgroupField.get_ValueString(record) == workgroupName);       
            
            return records.Any();
        }
        
        #region Private functions

        /// <summary>
        /// Returns the assignment records in the given workgroup whose element type is in the set;
        /// Distinct drops repeated record numbers.
        /// </summary>
        private IEnumerable<int> GetAssignementsMatchingTypeFromWorkgroup(IdbItem assignments, string workgroupName, IEnumerable<uimpdm_matrixElementType_t> assignmentTypes)
        {
            return assignments.RecordNumbers
                .Where(record => assignments.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"].get_ValueString(record) == workgroupName)
                .Where(record => assignmentTypes.Contains((uimpdm_matrixElementType_t)assignments.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(record))).Distinct();
        }

        /// <summary>
        /// Keeps a workgroup name only when its hidden flag is 0 and at least one of its
        /// assignments has an allowed type; zone plays no part here.
        /// </summary>
        private IEnumerable<string> ListVisibleWorkgroupsWithAssignmentsMatchingType(IdbItem workgroups, IdbItem assignments, IEnumerable<uimpdm_matrixElementType_t> assignmentTypes)
        {
            return workgroups.RecordNumbers.Select(record => new { record, workgroupName = workgroups.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].get_ValueString(record) })
                                            .Where(c => workgroups.Fields["DSDBM_WORKGROUP_HIDDEN"].get_ValueLong(c.record) == 0)
                                            .Where(c => GetAssignementsMatchingTypeFromWorkgroup(assignments, c.workgroupName, assignmentTypes).Any()).Select(c => c.workgroupName);
        }

        #endregion

        /// <summary>
        /// Builds the choices for the startup, home or group membership workgroup combo: named
        /// workgroups with an allowed assignment type in the zone, in workgroup record order.
        /// </summary>
        public virtual IEnumerable<string> ListValidWorkgroupsForZone(Iprovider provider, string uiid, string zoneName, int recordNumber)
        {
            // Every switch branch assigns the set, returns or throws, so the query below never
            // sees null.
            HashSet<uimpdm_matrixElementType_t> assignmentTypes = null;
            var assignments = provider.Items[(int)TierSupport.gobjLocalTier.DmrAssignments.VirtualItemNumber];
            var workgroupsItem = provider.Items[(int)TierSupport.gobjLocalTier.DmrWorkgroups.VirtualItemNumber];
            // Hidden workgroups stay allowed only for group membership; the startup and home
            // branches turn them off.
            bool allowHiddenWorkgroups = true;
            var workgroupComboValues = new List<string>();

            switch (uiid)
            {
                case "DSDBM_DMR_STARTUP_WORKGROUP_NAME":
                    allowHiddenWorkgroups = false;
                    if (string.IsNullOrEmpty(zoneName))
                    {
                        // Here recordNumber is read as a record of the radio unit id item, to
                        // fetch the startup zone stored there.
                        zoneName = provider.Items[(int)dsdbm_items_main.DSDBM_DMR_RADIO_UNIT_ID].Fields["DSDBM_DMR_STARTUP_ZONE_NAME"].get_ValueString(recordNumber);
                    }

                    // With FromSelector as the zone, the zone is ignored and every visible
                    // workgroup holding a startup-type assignment is offered.
                    if (zoneName == TerminalSupportSoftwareResources.FromSelector)
                    {
                        var workgroupsForSelected = ListVisibleWorkgroupsWithAssignmentsMatchingType(workgroupsItem, assignments, AssignmentTypesAllowedForStartupZone());

                        // If we've ended up with an empty list, return a single zero length string.
                        return !workgroupsForSelected.Any() ? new[] { string.Empty } : workgroupsForSelected;                        
                    }

                    // Startup allows only individual, group and conventional channel assignments.
                    assignmentTypes = AssignmentTypesAllowedForStartupZone();
                    break;
                case "DSDBM_DMR_HOME_WORKGROUP_NAME":
                    allowHiddenWorkgroups = false;
                    // The home combo always starts with the row-zero name, so home can be left
                    // unassigned.
                    workgroupComboValues.Add(DimensionNameRowZero(provider));
                    if (string.IsNullOrEmpty(zoneName))
                    {
                        zoneName = provider.Items[(int)dsdbm_items_main.DSDBM_DMR_RADIO_UNIT_ID].Fields["DSDBM_DMR_HOME_ZONE_NAME"].get_ValueString(recordNumber);
                    }

                    assignmentTypes = AssignmentTypesAllowedForHomeZone();
                    break;
                case "DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME":
                    if (string.IsNullOrEmpty(zoneName))
                    {
                        zoneName = provider.Items[(int)DatabaseItem.DSDBM_MPT_GROUPS].Fields["DSDBM_GROUP_MEMBERSHIP_ZONE_NAME"].get_ValueString(recordNumber);
                    }

                    // The subscription state picks the type set: enabled allows six assignment
                    // types, any other value allows group assignments only.
                    var isSubscribed = (dsdbm_mptGroupIsSubscribed_t)provider.Items[(int)DatabaseItem.DSDBM_MPT_GROUPS].Fields["DSDBM_MPT_GROUP_IS_SUBSCRIBED"].get_ValueLong(recordNumber);
                    assignmentTypes = AssignmentTypesAllowedForZoneSubscriptions(isSubscribed);
                    break;
                default:
                    // Any other uiid is rejected, since no assignment type set exists for it.
                    throw new System.ArgumentException();
            }

            // List only those named workgroups that have at least one non-empty assignment in the zone,
            // using a straightforward definition of "zone".
            var currentZone = TierSupport.gobjLocalTier.DmrZones.DimensionNameRowZero(provider);
            System.Func<string, string, bool> isAssignmentInZone =
                (subscriptionZoneName, assignmentZoneName) => (subscriptionZoneName == currentZone) || (subscriptionZoneName == assignmentZoneName);

            var virtualMatrixAssignmentZoneNameField = assignments.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"];
            var matrixElementTypeField = assignments.Fields["DSDBM_MATRIX_ELEMENT_TYPE"];
            var matrixElementReplaceWorkgroupNameField = assignments.Fields["DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME"];
            var matrixAssignmentField = assignments.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME"];
            var virtualMatrixAssignmentWorkgroupNameField = assignments.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"];
            // The steps are: keep assignments in the zone with an allowed type, find each one's
            // workgroup record, drop hidden workgroups unless allowed, sort by workgroup record,
            // then swap in the assignment name where the replace flag applies.
            var onlyAssignments = assignments.RecordNumbers
                .Where(assignmentRecord => isAssignmentInZone(zoneName, virtualMatrixAssignmentZoneNameField.get_ValueString(assignmentRecord)))
                .Where(assignmentRecord => assignmentTypes.Contains((uimpdm_matrixElementType_t)matrixElementTypeField.get_ValueLong(assignmentRecord)))
                .Select(assignmentRecord => new { assignmentRecord, workgroupName = virtualMatrixAssignmentWorkgroupNameField.get_ValueString(assignmentRecord) })
                .Select(c => new { ca = c, workgroupRecord = GetWorkgroupRecordByName(provider, c.workgroupName) })
                .Where(c => (allowHiddenWorkgroups || workgroupsItem.Fields["DSDBM_WORKGROUP_HIDDEN"].get_ValueLong(c.workgroupRecord) == 0))
                .OrderBy(c => c.workgroupRecord)
                .Select(c => new { cb = c, replaceWorkgroupName = matrixElementReplaceWorkgroupNameField.get_ValueLong(c.ca.assignmentRecord) == 1 && zoneName != TierSupport.gobjLocalTier.DmrZones.DimensionNameRowZero(provider) })
                .Select(c => c.replaceWorkgroupName ? matrixAssignmentField.get_ValueString(c.cb.ca.assignmentRecord) : c.cb.ca.workgroupName);

            // Row-zero entries added by the home branch come first, and the query runs only when
            // the result is enumerated.
            return workgroupComboValues.Concat(onlyAssignments);
        }

        /// <summary>
        /// Works on the raw assignment item and numeric references rather than names, and returns
        /// the workgroup reference of each matching startup-type assignment.
        /// </summary>
        public virtual IEnumerable<int> ListValidStartupWorkgroupsForNetworkAndZone(Iprovider provider, int networkId, int zoneRef)
        {
            var item = provider.Items[(int)TierSupport.gobjLocalTier.DmrAssignments.RawItemNumber];
            var assignmentTypes = AssignmentTypesAllowedForStartupZone();
            var zoneRefField = item.Fields["DSDBM_MATRIX_ZONE_REF"];
            var matrixElementTypeField = item.Fields["DSDBM_MATRIX_ELEMENT_TYPE"];
            var workgroupRefField = item.Fields["DSDBM_MATRIX_WORKGROUP_REF"];
            var assignmentNetworkIdField = item.Fields["DSDBM_MATRIX_NETWORK_ID"];
            // List only those named workgroups where there is at least one non-empty start assignment present
            // This is different to the combo list implementation because it is anchored in a zone ref.
            var workGroups = item.RecordNumbers
                .Where(assignmentRecord => ((assignmentNetworkIdField.get_ValueLong(assignmentRecord) == networkId)
                                                && (zoneRef == zoneRefField.get_ValueLong(assignmentRecord)))
                                                && assignmentTypes.Contains((uimpdm_matrixElementType_t)matrixElementTypeField.get_ValueLong(assignmentRecord)))
                .Select(assignmentRecord => workgroupRefField.get_ValueLong(assignmentRecord));

            return workGroups;
        }

        /// <summary>
        /// When an assignment's type changes, queues cleanup actions for subscriptions and for
        /// startup or home settings that the new type would no longer allow; nothing is reset here
        /// directly, the actions are added to cleanup.
        /// </summary>
        public void OnChangeAssignmentType(Itier tier, uimpdm_matrixElementType_t assignmentType, int recordNumber, DependencyCleanup cleanup)
        {
            var provider = tier.CurrentProvider;
            var assignmentsItem = provider.Items[(int)TierSupport.gobjLocalTier.DmrAssignments.VirtualItemNumber];
            var assignmentZoneNameField = assignmentsItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"];
            var zoneName = assignmentZoneNameField.get_ValueString(recordNumber);
            var assignmentNameField = assignmentsItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME"];
            var workgroupName = string.Empty;
            var assignmentWorkgoupNameField = assignmentsItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"];
            var assignmentWorkgroupName = assignmentWorkgoupNameField.get_ValueString(recordNumber);
            var assignmentName = assignmentNameField.get_ValueString(recordNumber);
            var networkId = assignmentsItem.Fields["DSDBM_MATRIX_NETWORK_ID"].get_ValueLong(recordNumber);

            // Without an assignment name, the assignments affected are those in the same zone and
            // workgroup.
            System.Func<int, bool> assignmentsPredicate = rec => assignmentZoneNameField.get_ValueString(rec) == zoneName && assignmentWorkgoupNameField.get_ValueString(rec) == assignmentWorkgroupName;
            if (!string.IsNullOrEmpty(assignmentName))
            {
                // A named assignment is matched by name alone, across all zones, since its name
                // can stand in for its workgroup name.
                assignmentsPredicate = rec => assignmentNameField.get_ValueString(rec) == assignmentName;
            }

            // The predicate closes over zoneName, assignmentWorkgroupName and assignmentName,
            // which the loop overwrites while this query is still being enumerated; each overwrite
            // copies a value from a record the predicate has just accepted.
            var otherAssignments = assignmentsItem.RecordNumbers.Where(assignmentRecord => assignmentsPredicate(assignmentRecord));

            // The current network id, read from record one, is used as the record number into the
            // radio unit id item for the startup and home fields below.
            var trunkedNetworkRecordNumber = provider.get_Field("DSDBM_CURRENT_MPT_NETWORK_ID").get_ValueLong((int)DatabaseRecordNumber.DSDBM_RECNUM_ONE);
            var radioUnitId = provider.Items[(int)dsdbm_items_main.DSDBM_DMR_RADIO_UNIT_ID];
            foreach (var otherAssignment in otherAssignments)
            {
                zoneName = assignmentZoneNameField.get_ValueString(otherAssignment);
                assignmentWorkgroupName = assignmentWorkgoupNameField.get_ValueString(otherAssignment);
                assignmentName = assignmentNameField.get_ValueString(otherAssignment);
                // The effective workgroup name is the assignment name when the replace flag is 1,
                // and otherwise the assignment's own workgroup name.
                if (assignmentsItem.Fields["DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME"].get_ValueLong(otherAssignment) == 1)
                {
                    workgroupName = assignmentName;
                }
                else
                {
                    workgroupName = assignmentsItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"].get_ValueString(otherAssignment);
                }

                // Subscriptions to this zone and effective workgroup are handed to the
                // subscription cleanup with the new assignment type.
                TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.CleanupSubscriptionsForAssignmentTypeChange(provider, zoneName, workgroupName, networkId, assignmentType, cleanup);

                // When the assignment name replaces the workgroup name, the startup entry matches
                // by workgroup name alone; otherwise the startup zone must also be the
                // assignment's zone.
                System.Func<bool> matchesWorkgroup = () => true;
                if (assignmentWorkgroupName == workgroupName)
                {
                    matchesWorkgroup = () => radioUnitId.Fields["DSDBM_DMR_STARTUP_ZONE_NAME"].get_ValueString(trunkedNetworkRecordNumber) == zoneName;
                }

                // A startup reset is queued only when the startup workgroup equals the effective
                // name and the new type is not individual, group or conventional channel.
                if (matchesWorkgroup() && radioUnitId.Fields["DSDBM_DMR_STARTUP_WORKGROUP_NAME"].get_ValueString(trunkedNetworkRecordNumber) == workgroupName
                    && !AssignmentTypesAllowedForStartupZone().Contains(assignmentType))
                {
                    // The local function is not run here; cleanup runs it later on the radio unit
                    // record it was queued with.
                    void resetStartupForTrunkedNetwork(int record) => TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.ResetStartup(radioUnitId, record);

                    cleanup.AddAction(radioUnitId.ItemID, trunkedNetworkRecordNumber, resetStartupForTrunkedNetwork, TerminalSupportSoftwareResources.StartupAssignmentForTheFollowingWillBeReset,
                        TierSupport.gobjLocalTier.TrunkedNetworks.GetNetworkName(provider, networkId));
                }

                // Home always needs a zone match as well as a name match, and is reset only for a
                // type outside the six home types.
                if ((radioUnitId.Fields["DSDBM_DMR_HOME_ZONE_NAME"].get_ValueString(trunkedNetworkRecordNumber) == zoneName)
                    && (radioUnitId.Fields["DSDBM_DMR_HOME_WORKGROUP_NAME"].get_ValueString(trunkedNetworkRecordNumber) == workgroupName)
                    && (!AssignmentTypesAllowedForHomeZone().Contains(assignmentType)))
                {
                    void resetHomeForTrunkedNetwork(int record) => TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.ResetHome(radioUnitId, record, provider);

                    cleanup.AddAction(radioUnitId.ItemID, trunkedNetworkRecordNumber, resetHomeForTrunkedNetwork, TerminalSupportSoftwareResources.HomeAssignmentForTheFollowingWillBeReset,
                        TierSupport.gobjLocalTier.TrunkedNetworks.GetNetworkName(provider, networkId));
                }
            }
        }

        /// <summary>
        /// Returns a new set on each call, so callers may change it; enabled subscriptions allow
        /// six types and every other state allows group assignments only.
        /// </summary>
        public HashSet<uimpdm_matrixElementType_t> AssignmentTypesAllowedForZoneSubscriptions(dsdbm_mptGroupIsSubscribed_t subscriptionType)
        {
            var requiredTypes = new HashSet<uimpdm_matrixElementType_t>();
            if (subscriptionType == dsdbm_mptGroupIsSubscribed_t.DSDBM_MPT_GROUP_IS_ENABLED)
            {
                requiredTypes.Add(uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_DIAL_STRING);
                requiredTypes.Add(uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_NETWORK);
                requiredTypes.Add(uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_INDIVIDUAL);
                requiredTypes.Add(uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_GROUP);
                requiredTypes.Add(uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_CHANNEL);
                requiredTypes.Add(uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_GROUP);
            }
            else
            {
                requiredTypes.Add(uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_GROUP);
            }

            return requiredTypes;
        }

        /// <summary>
        /// Startup allows a smaller set than home; dial string, network and conventional group
        /// assignments are left out.
        /// </summary>
        public HashSet<uimpdm_matrixElementType_t> AssignmentTypesAllowedForStartupZone()
        {
            return new HashSet<uimpdm_matrixElementType_t>() {
                      uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_INDIVIDUAL,
                      uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_GROUP,
                      uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_CHANNEL        };
        }

        /// <summary>
        /// Matches the set that enabled zone subscriptions allow.
        /// </summary>
        public HashSet<uimpdm_matrixElementType_t> AssignmentTypesAllowedForHomeZone()
        {
            return new HashSet<uimpdm_matrixElementType_t>() {
                      uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_DIAL_STRING,
                      uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_NETWORK,
                      uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_INDIVIDUAL,
                      uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_GROUP,
                      uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_CHANNEL,
                      uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_GROUP      };
        }

        /// <summary>
        /// Zone-scoped rename: startup is renamed only when its zone equals zoneName, and every
        /// field is changed only where it still holds the old name.
        /// </summary>
        public void UpdateSubscriptionWorkgroupNames(Iprovider provider, string zoneName, string oldWorkgroupName, string newWorkgroupName)
        {
            var trunkedNetworkRecordNumber = provider.get_Field("DSDBM_CURRENT_MPT_NETWORK_ID").get_ValueLong((int)DatabaseRecordNumber.DSDBM_RECNUM_ONE);
            var radioUnitId = provider.Items[(int)dsdbm_items_main.DSDBM_DMR_RADIO_UNIT_ID];
            var startupZoneName = radioUnitId.Fields["DSDBM_DMR_STARTUP_ZONE_NAME"].get_ValueString(trunkedNetworkRecordNumber);
            if (startupZoneName == zoneName)
            {
                UpdateWorkgroupField(radioUnitId, "DSDBM_DMR_STARTUP_WORKGROUP_NAME", oldWorkgroupName, newWorkgroupName,
                    trunkedNetworkRecordNumber);
            }

            var homeZoneName = radioUnitId.Fields["DSDBM_DMR_HOME_ZONE_NAME"].get_ValueString(trunkedNetworkRecordNumber);
            // Home is also renamed when its zone is the row-zero zone, since that zone accepts
            // workgroups from every zone.
            if (homeZoneName == zoneName || homeZoneName == TierSupport.gobjLocalTier.DmrZones.DimensionNameRowZero(provider))
            {
                UpdateWorkgroupField(radioUnitId, "DSDBM_DMR_HOME_WORKGROUP_NAME", oldWorkgroupName, newWorkgroupName,
                    trunkedNetworkRecordNumber);
            }

            var zoneSubscriptions = provider.Items[(int)DatabaseItem.DSDBM_MPT_GROUPS];
            var subscriptionWorkgroup = zoneSubscriptions.Fields["DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME"];
            var subscriptionZone = zoneSubscriptions.Fields["DSDBM_GROUP_MEMBERSHIP_ZONE_NAME"];
            // Only group memberships in the given zone that hold the old name are rewritten.
            var records = zoneSubscriptions.RecordNumbers
                .Select(subscription => new { subscription, rowZone = subscriptionZone.get_ValueString(subscription) })
                .Where(c => (subscriptionWorkgroup.get_ValueString(c.subscription) == oldWorkgroupName) && (c.rowZone == zoneName))
                .Select(c => c.subscription);
            foreach (var id in records)
            {
                subscriptionWorkgroup.set_ValueString(id, newWorkgroupName);
            }
        }

        /// <summary>
        /// Renames the old name everywhere, with no zone check, in the startup and home fields of
        /// the current network's radio unit record and in every group membership.
        /// </summary>
        public void UpdateSubscriptionWorkgroupNames(Iprovider provider, string oldWorkgroupName, string newWorkgroupName)
        {
            var trunkedNetworkRecordNumber = provider.get_Field("DSDBM_CURRENT_MPT_NETWORK_ID").get_ValueLong((int)DatabaseRecordNumber.DSDBM_RECNUM_ONE);
            var radioUnitId = provider.Items[(int)dsdbm_items_main.DSDBM_DMR_RADIO_UNIT_ID];
            UpdateWorkgroupField(radioUnitId, "DSDBM_DMR_STARTUP_WORKGROUP_NAME", oldWorkgroupName, newWorkgroupName,
                trunkedNetworkRecordNumber);
            UpdateWorkgroupField(radioUnitId, "DSDBM_DMR_HOME_WORKGROUP_NAME", oldWorkgroupName, newWorkgroupName,
                trunkedNetworkRecordNumber);

            var zoneSubscriptions = provider.Items[(int)DatabaseItem.DSDBM_MPT_GROUPS];
            var subscriptionWorkgroup = zoneSubscriptions.Fields["DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME"];
            var records = zoneSubscriptions.RecordNumbers.Where(subscription => subscriptionWorkgroup.get_ValueString(subscription) == oldWorkgroupName);
            foreach (var id in records)
            {
                subscriptionWorkgroup.set_ValueString(id, newWorkgroupName);
            }
        }

        /// <summary>
        /// Writes the new name only when the field holds the old name, so a field naming another
        /// workgroup is left alone.
        /// </summary>
        private void UpdateWorkgroupField(IdbItem radioUnitIdItem, string uiid, string oldWorkgroupName, string newWorkgroupName, int trunkedNetworkRecordNumber)
        {
            var workgroupField = radioUnitIdItem.Fields[uiid];
            if (workgroupField.get_ValueString(trunkedNetworkRecordNumber) == oldWorkgroupName)
            {
                workgroupField.set_ValueString(trunkedNetworkRecordNumber, newWorkgroupName);
            }
        }

        /// <summary>
        /// A workgroup counts as used when its own name, or the name that any of its assignments
        /// with the replace flag shows instead, is the startup workgroup, the home workgroup or any
        /// group membership workgroup.
        /// </summary>
        private bool IsWorkgroupUsedByZoneSubscriptions(Itier tier, int workgroupRecordNumber)
        {
            var workgroupName = tier.CurrentProvider.Items[(int)VirtualItemNumber].Fields[DimensionNameField].get_ValueString(workgroupRecordNumber);
            var assignmentsItem = tier.CurrentProvider.Items[(int)TierSupport.gobjLocalTier.DmrAssignments.VirtualItemNumber];
            IEnumerable<string> workgroupAssignmentNames = new List<string>() { workgroupName };
            // For workgroup "North" with assignments "North" (flag 0) and "Patrol" (flag 1), the
            // names checked are "North" and "Patrol"; Distinct removes the repeated "North".
            workgroupAssignmentNames = workgroupAssignmentNames.Concat(assignmentsItem.RecordNumbers
                .Where(assignmentRecord => assignmentsItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"].get_ValueString(assignmentRecord) == workgroupName)
                .Select(assignmentRecord => assignmentsItem.Fields["DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME"].get_ValueLong(assignmentRecord) == 1
                    ? assignmentsItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME"].get_ValueString(assignmentRecord)
                    : assignmentsItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"].get_ValueString(assignmentRecord))).Distinct();

            var radioUnitId = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_DMR_RADIO_UNIT_ID];
            var trunkedNetworkRecordNumber = tier.CurrentProvider.get_Field("DSDBM_CURRENT_MPT_NETWORK_ID").get_ValueLong((int)DatabaseRecordNumber.DSDBM_RECNUM_ONE);
            // workgroupAssignmentNames is a deferred query, so each Contains below scans the
            // assignments again.
            if (workgroupAssignmentNames.Contains(radioUnitId.Fields["DSDBM_DMR_STARTUP_WORKGROUP_NAME"].get_ValueString(trunkedNetworkRecordNumber)))
            {
                return true;
            }

            if (workgroupAssignmentNames.Contains(radioUnitId.Fields["DSDBM_DMR_HOME_WORKGROUP_NAME"].get_ValueString(trunkedNetworkRecordNumber)))
            {
                return true;
            }

            var zoneSubscriptions = tier.CurrentProvider.Items[(int)DatabaseItem.DSDBM_MPT_GROUPS];
            var anySubscription = zoneSubscriptions.RecordNumbers
                 .Where(subscription => workgroupAssignmentNames.Contains(zoneSubscriptions.Fields["DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME"].get_ValueString(subscription)));

            return anySubscription.Any();
        }

        /// <summary>
        /// Switches startup, home and group membership entries in one zone between the workgroup
        /// name and the assignment name when the replace flag changes.
        /// </summary>
        public void UpdateSubscriptionWorkgroupNamesForChangeReplaceName(Iprovider provider, dsdbm_enable_t value, string zoneName, string workgroupName, string assignmentName)
        {
            // Enabling the flag renames from workgroupName to assignmentName, and disabling
            // renames back; with "North" and "Patrol", enabling turns "North" into "Patrol" and
            // disabling turns "Patrol" into "North".
            var oldWorkgroupName = value == dsdbm_enable_t.DSDBM_ENABLED ? workgroupName : assignmentName;
            var newWorkgroupName = value == dsdbm_enable_t.DSDBM_ENABLED ? assignmentName : workgroupName;
            var trunkedNetworkRecordNumber = provider.get_Field("DSDBM_CURRENT_MPT_NETWORK_ID").get_ValueLong((int)DatabaseRecordNumber.DSDBM_RECNUM_ONE);
            var radioUnitId = provider.Items[(int)dsdbm_items_main.DSDBM_DMR_RADIO_UNIT_ID];
            // Unlike the zone-scoped rename, home here needs an exact zone match; the row-zero
            // zone gets no special treatment.
            if (radioUnitId.Fields["DSDBM_DMR_STARTUP_ZONE_NAME"].get_ValueString(trunkedNetworkRecordNumber) == zoneName
                && radioUnitId.Fields["DSDBM_DMR_STARTUP_WORKGROUP_NAME"].get_ValueString(trunkedNetworkRecordNumber) == oldWorkgroupName)
            {
                radioUnitId.Fields["DSDBM_DMR_STARTUP_WORKGROUP_NAME"].set_ValueString(trunkedNetworkRecordNumber, newWorkgroupName);
            }

            if (radioUnitId.Fields["DSDBM_DMR_HOME_ZONE_NAME"].get_ValueString(trunkedNetworkRecordNumber) == zoneName
                && radioUnitId.Fields["DSDBM_DMR_HOME_WORKGROUP_NAME"].get_ValueString(trunkedNetworkRecordNumber) == oldWorkgroupName)
            {
                radioUnitId.Fields["DSDBM_DMR_HOME_WORKGROUP_NAME"].set_ValueString(trunkedNetworkRecordNumber, newWorkgroupName);
            }

            var zoneSubscriptions = provider.Items[(int)DatabaseItem.DSDBM_MPT_GROUPS];
            var records = zoneSubscriptions.RecordNumbers.Where(subscription => ((zoneSubscriptions.Fields["DSDBM_GROUP_MEMBERSHIP_ZONE_NAME"].get_ValueString(subscription) == zoneName)
                    && (zoneSubscriptions.Fields["DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME"].get_ValueString(subscription) == oldWorkgroupName)));
            foreach (var id in records)
            {
                zoneSubscriptions.Fields["DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME"].set_ValueString(id, newWorkgroupName);
            }
        }

        /// <summary>
        /// Takes one off every workgroup reference held in alpha labels, in the workgroup
        /// assignment item and, for portables, in the 3-way and 16-way positions; it reverses
        /// BackwardsCompatibilityIncrementRecordPointers.
        /// </summary>
        protected override void BackwardsCompatibilityDecrementRecordPointers(Iprovider destprovider)
        {
            this.BackwardsCompatibilityDecrementAlphaLabelRecordPointers(destprovider, dsdbm_alphaLabelType_t.DSDBM_ALT_WORKGROUPS);

            const dsdbm_items_main DSDBM_DMR_WORKGROUPS_UNORDERED = (dsdbm_items_main)171;
            var workgroupAssignmentsItem = destprovider.Items[(int)DSDBM_DMR_WORKGROUPS_UNORDERED];
            var workgroupAssignmentsRef = workgroupAssignmentsItem.Fields["DSDBM_MATRIX_WORKGROUP_REF"];
            foreach (var workgroupAssignment in workgroupAssignmentsItem.RecordNumbers)
            {
                // A reference of 5 becomes 4; calling the method twice shifts the references by
                // two.
                workgroupAssignmentsRef.set_ValueLong(workgroupAssignment, (workgroupAssignmentsRef.get_ValueLong(workgroupAssignment) - 1));
            }

            // 8.4 onwards also need to backwards compatibility for portable to skipover 3 and 16-way zeroth workgroup
            if (destprovider.Items.Exists((int)dsdbm_items_main.DSDBM_POTABLE_RADIO_OPTIONS))
            {
                this.BackwardsCompatibilityDecrement16WayPointers(destprovider);
                this.BackwardsCompatibilityDecrement3WayPointers(destprovider);
            }
        }

        /// <summary>
        /// Adds one to the same references that BackwardsCompatibilityDecrementRecordPointers
        /// lowers, so a reference of 4 becomes 5.
        /// </summary>
        protected override void BackwardsCompatibilityIncrementRecordPointers(Iprovider destprovider)
        {
            this.BackwardsCompatibilityIncrementAlphaLabelRecordPointers(destprovider, dsdbm_alphaLabelType_t.DSDBM_ALT_WORKGROUPS);

            const dsdbm_items_main DSDBM_DMR_WORKGROUPS_UNORDERED = (dsdbm_items_main)171;
            var workgroupAssignmentsItem = destprovider.Items[(int)DSDBM_DMR_WORKGROUPS_UNORDERED];
            var workgroupAssignmentsRef = workgroupAssignmentsItem.Fields["DSDBM_MATRIX_WORKGROUP_REF"];
            foreach (var workgroupAssignment in workgroupAssignmentsItem.RecordNumbers)
            {
                workgroupAssignmentsRef.set_ValueLong(workgroupAssignment, (workgroupAssignmentsRef.get_ValueLong(workgroupAssignment) + 1));
            }

            // 8.4 onwards also need to backwards compatibility for portable to skipover 3 and 16-way zeroth workgroup
            if (destprovider.Items.Exists((int)dsdbm_items_main.DSDBM_POTABLE_RADIO_OPTIONS))
            {
                this.BackwardsCompatibilityIncrement16WayPointers(destprovider);
                this.BackwardsCompatibilityIncrement3WayPointers(destprovider);
            }
        }

        /// <summary>
        /// Returns the first virtual workgroup record with that name, or -1 when none matches;
        /// callers test for -1.
        /// </summary>
        private int GetWorkgroupRecordByName(Iprovider provider, string workgroupName)
        {
            var workgroupsInCurrentNetworkItem = provider.Items[(int)dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_WORKGROUPS];
            var records = workgroupsInCurrentNetworkItem.RecordNumbers.Where(record => workgroupsInCurrentNetworkItem.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].get_ValueString(record) == workgroupName);
            return records.Any() ? records.First() : -1;
        }

        /// <summary>
        /// Searches the raw item by both name and network id, since that item holds workgroups from
        /// more than one network; returns -1 when none matches.
        /// </summary>
        private int GetRawWorkgroupRecordByName(Iprovider provider, string workgroupName, int networkId)
        {
            var workgroups = provider.Items[(int)dsdbm_items_main.DSDBM_WORKGROUPS];
            var records = workgroups.RecordNumbers.Where(record => workgroups.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].get_ValueString(record) == workgroupName)
                                                  .Where(record => workgroups.Fields["DSDBM_WORKGROUPS_NETWORK_ID"].get_ValueLong(record) == networkId);
            return records.Any() ? records.First() : -1;
        }

        /// <summary>
        /// An unknown name gives false rather than an error, because the hidden flag is read only
        /// when the record was found.
        /// </summary>
        public bool IsWorkgroupHidden(Iprovider provider, string workgroupName)
        {
            var workgroupsInCurrentNetworkItem = provider.Items[(int)dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_WORKGROUPS];
            var workgroupRecord = GetWorkgroupRecordByName(provider, workgroupName);
            return (workgroupRecord != -1) && (workgroupsInCurrentNetworkItem.Fields["DSDBM_WORKGROUP_HIDDEN"].get_ValueLong(workgroupRecord) == (int)dsdbm_enable_t.DSDBM_ENABLED);
        }

        /// <summary>
        /// Same as IsWorkgroupHidden, but looks the name up in the raw item within one network.
        /// </summary>
        public bool IsRawWorkgroupHidden(Iprovider provider, string workgroupName, int networkId)
        {
            var workgroupsItem = provider.Items[(int)dsdbm_items_main.DSDBM_WORKGROUPS];
            var workgroupRecord = GetRawWorkgroupRecordByName(provider, workgroupName, networkId);
            return (workgroupRecord != -1) && (workgroupsItem.Fields["DSDBM_WORKGROUP_HIDDEN"].get_ValueLong(workgroupRecord) == (int)dsdbm_enable_t.DSDBM_ENABLED);
        }

        /// <summary>
        /// Clears the workgroup reference of a group record to 0 when none of its workgroup's
        /// assignments has a startup type, then reports the affected network ids once.
        /// </summary>
        public void ResetInvalidStartupZoneSettings(Iprovider destProvider, ITransMessage messenger)
        {
            var trunkedNetworks = destProvider.Items[(int)dsdbm_items_main.DSDBM_MPT_GROUPS];
            var assignments = destProvider.Items[(int)DatabaseItem.DSDBM_DMR_MATRIX];
            var invalidSubscriptions = new List<int>();

            var requiredAssignmentTypes = AssignmentTypesAllowedForStartupZone();
            int rawNetworkId = -1;
            foreach (var trunkedNetworkRecord in trunkedNetworks.RecordNumbers)
            {
                var networkId = trunkedNetworks.Fields["DSDBM_MPT_GROUPS_NETWORK_ID"].get_ValueLong(trunkedNetworkRecord);
                // Only the first record of each run of equal network ids is checked; for network
                // ids 0, 0, 1, 1 in that order, records one and three are examined.
                if (networkId != rawNetworkId)
                {
                    rawNetworkId = networkId;

                    var workgroupRef = trunkedNetworks.Fields["DSDBM_MPT_GROUP_WORKGROUP_REF"].get_ValueLong(trunkedNetworkRecord);

                    // Get all the assignment types present in the current workgroup
                    var presentAssignmentTypes =
                        assignments.RecordNumbers.Where(assignmentRecord => assignments.Fields["DSDBM_MATRIX_WORKGROUP_REF"].get_ValueLong(assignmentRecord) == workgroupRef)
                        .Select(assignmentRecord => assignments.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(assignmentRecord)).Distinct();

                    // If no present assignment type is one of the required then mark this subscription as invalid
                    var invalidSubscription = !presentAssignmentTypes.Any(assignmentType => requiredAssignmentTypes.Contains((uimpdm_matrixElementType_t)assignmentType));
                    if (invalidSubscription)
                    {
                        // Setting the reference to 0 points the subscription back at the first
                        // workgroup record.
                        trunkedNetworks.Fields["DSDBM_MPT_GROUP_WORKGROUP_REF"].set_ValueLong(trunkedNetworkRecord, 0);
                        invalidSubscriptions.Add(networkId);
                    }
                }
            }

            if (invalidSubscriptions.Any())
            {
                // Network ids are shown one-based, so raw ids 0 and 2 are listed as "1, 3".
                messenger.MsgBox(TerminalSupportSoftwareResources.InvalidStartupWorkgroupSubscriptionsResetForNetwork, MsgBoxStyle.Information, string.Join(", ", invalidSubscriptions.Select(rawId => rawId + 1)));
            }
        }
    }
}
