/*
 * Manages the workgroup dimension of the DMR matrix. The base class gets this dimension's item
 * numbers and field names from the overrides at the top. The public methods are entry points.
 * ValidateDeleteWorkgroup checks every place a workgroup can be referenced before removing it.
 * OnChangeWorkgroupName passes a rename to every field that stores workgroup names as text.
 * ListValidWorkgroupsForZone builds the combo lists for the startup, home, subscription and GPS
 * default fields by filtering matrix assignments by zone and type. The read and write hooks
 * convert stored zero-based workgroup references to names and back, and an assignment flagged to
 * replace the workgroup name stands in for the workgroup's own name.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using Garteno.DataSchema.Torso;
using TerminalSupportSoftwareResources.Properties;
using Types;
using XpaCore;

namespace Tiers.TxDmr
{
    /// <summary>
    /// Workgroup dimension of the matrix. Each assignment row holds a zone name, a workgroup name,
    /// an element type and an optional flag that shows the assignment name in place of the
    /// workgroup name. Most lookups here compare names as strings, so a rename must reach every
    /// copy through the update methods below.
    /// </summary>
    public class DmrWorkgroups : DmrMatrixDimension
    {
        /// <summary>
        /// Field on each workgroup record that ties it to its trunked network;
        /// ValidateDeleteWorkgroup reads it to find the network and its cross-network assignments.
        /// </summary>
        public override string IdField { get { return "DSDBM_WORKGROUPS_NETWORK_ID"; } }

        /// <summary>
        /// The raw item holds workgroups of every network, while VirtualItemNumber is the
        /// per-current-network view that the UI record numbers refer to; the two are indexed
        /// differently, so keep track of which one a record number belongs to.
        /// </summary>
        public override dsdbm_items_main RawItemNumber { get { return dsdbm_items_main.DSDBM_WORKGROUPS; } }

        public override dsdbm_items_main VirtualItemNumber { get { return dsdbm_items_main.DSDBM_VIRTUAL_DMR_WORKGROUPS_IN_CURRENT_NETWORK; } }

        /// <summary>
        /// Selector option and alpha label type the base class uses when it handles 3-way positions
        /// and workgroup labels for this dimension.
        /// </summary>
        protected override iohp_portable3WayAssignment_t ThreeWayAssignmentType { get { return iohp_portable3WayAssignment_t.DSDBM_3_WAY_OPTION_WGP; } }

        protected override dsdbm_alphaLabelType_t AlphaLabelType { get { return dsdbm_alphaLabelType_t.DSDBM_IO_WGP_LAB; } }

        /// <summary>
        /// Name field in the virtual workgroup item and its matching field on assignment rows; both
        /// must hold the same text for an assignment to belong to a workgroup.
        /// </summary>
        protected override string DimensionNameField { get { return "DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"; } }

        protected override string DimensionNameAssignmentField { get { return "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"; } }

        protected override string LabelRefField { get { return "DSDBM_WORKGROUPS_LABEL_REF"; } }

        protected override string NotScannableField { get { return "DSDBM_WORKGROUP_NOT_SCANNABLE"; } }

        /// <summary>
        /// Resource text the base class uses as the zeroth row's name during
        /// backwards-compatibility handling.
        /// </summary>
        protected override string BackwardsCompatibility38To39ZerothName { get { return Resources.DontUseThisItsForBackwardsCompatibilityOnlyNotAssigned; } }

        /// <summary>
        /// Returns true only when nothing blocks deleting the workgroup at this virtual record. The
        /// checks run in a fixed order and stop at the first failure. Passing every check also
        /// deletes the workgroup's matrix assignment rows, so call this only when the delete will
        /// go ahead.
        /// </summary>
        public bool ValidateDeleteWorkgroup(Itier tier, int workgroupRecordNumber)
        {
            // The record number indexes the virtual current-network item, not the raw workgroups
            // item.
            int workgroupNetworkId = tier.CurrentProvider.Items[(int)VirtualItemNumber].Fields[this.IdField].get_ValueLong(workgroupRecordNumber);

            // The network record is needed only for the GPS check further down.
            var networkRecord = TierSupport.gobjLocalTier.TrunkedNetworks.GetNetworkRecordNumber(tier.CurrentProvider, workgroupNetworkId);

            string workgroupName = tier.CurrentProvider.Items[(int)VirtualItemNumber].Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].get_ValueString(workgroupRecordNumber);

            // Assignments in other networks that use this workgroup name block the delete
            // outright.
            if (TierSupport.gobjLocalTier.DmrAssignments.GetCrossNetworkAssignmentsForWorkgroup(
                                                                                                    tier.CurrentProvider,
                                                                                                    workgroupNetworkId,
                                                                                                    workgroupName).Any())
            {
                tier.Messenger.MsgBox(Resources.CannotRemoveWorkgroupDueToCrossNetworkAssignments,
                                     MsgBoxStyle.Exclamation, new string[0]);

                return false;

            }

            // The selector helpers get the message resource so they can report the clash
            // themselves; this method only returns false.
            if (TrunkedSelectors.IsWorkgroupUsedByThreeWaySelector(tier, workgroupRecordNumber, Resources.CannotRemoveWorkgroupDueToThreeWaySelectorAssignment))
            {
                return false;
            }

            if (TrunkedSelectors.IsWorkgroupUsedBySixteenWaySelector(tier, workgroupRecordNumber, Resources.CannotRemoveWorkgroupDueToSixteenWaySelectorAssignment))
            {
                return false;
            }

            // Builds the workgroup name plus every assignment name that replaces it, because
            // startup, home and subscription fields may hold either form.
            var workgroupsToCheck = WorkgroupsToCheck(tier.CurrentProvider, workgroupRecordNumber);

            if (IsWorkgroupUsedByZoneSubscriptions(tier.CurrentProvider, workgroupsToCheck))
            {
                tier.Messenger.MsgBox(Resources.CannotRemoveWorkgroupDueToWorkgroupSubscriptions,
                    MsgBoxStyle.Exclamation, new string[0]);

                return false;
            }

            // The GPS check shows its own message when it fails.
            if (!TierSupport.gobjLocalTier.Gps.ValidateDeleteWorkgroupForGps(tier,networkRecord, workgroupsToCheck))
            {
                return false;
            }

            // Only the current network's emergency setting is compared; see IsEmergencyWorkgroup.
            if (IsEmergencyWorkgroup(tier.CurrentProvider, workgroupName))
            {
                tier.Messenger.MsgBox(Resources.CannotRemoveWorkgroupAsAssignedAsEmergencyWorkgroup,
                    MsgBoxStyle.Exclamation, new string[0]);

                return false;
            }

            // All checks passed, so the assignment rows that still name this workgroup are removed
            // before the caller deletes the workgroup record.
            IdbItem assignmentsItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT];

            var assignmentRecords = assignmentsItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"].FindMatchesString(workgroupName);
            // The matches are walked back to front, so if deleting a record shifts the numbers
            // after it, the numbers still waiting in the list stay valid.
            foreach (int assignmentRecord in assignmentRecords.Reverse())
            {
                assignmentsItem.DeleteRecord(assignmentRecord);
            }

            return true;
        }

        /// <summary>
        /// Checks a new workgroup name and copies it into every dependent field; it does not write
        /// the workgroup record itself. Returns false and leaves everything unchanged when the name
        /// is rejected.
        /// </summary>
        public bool OnChangeWorkgroupName(Itier tier, int recordNr, string value)
        {

            // Trimmed before any check, so " A " and "A" count as the same name.
            value = value.Trim();

            // Assignment names and workgroup names share one namespace, because a replacing
            // assignment name can appear wherever a workgroup name is expected.
            if (TierSupport.gobjLocalTier.DmrAssignments.IsAssignmentNameInUse(tier.CurrentProvider, value))
            {
                string errorMessage = string.Format(Resources.Tk0_IsInUseAsAnAssignmentOrWorkgroupName, value);
                tier.Messenger.MsgBox(errorMessage, MsgBoxStyle.Exclamation, new string[0]);
                return false;
            }

            // The matrix validator is responsible for any message it shows.
            if (!TierSupport.gobjLocalTier.Matrix.IsNewDimensionMemberNameValid(tier, MatrixDimension.WORKGROUP, value))
            {
                return false;
            }

            // The old name must be read before any update below, because each update looks for
            // rows still holding it.
            string oldName = tier.CurrentProvider.Items[(int)VirtualItemNumber].Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].get_ValueString(recordNr);

            // Order matters little among these updates, but each one must get the old name
            // unchanged; they match rows by exact text.
            TierSupport.gobjLocalTier.Matrix.UpdateAssignmentDimensionMemberNames(tier.CurrentProvider,
                MatrixDimension.WORKGROUP, oldName, value);

            // The three-argument overload renames in every zone, not just one.
            UpdateSubscriptionWorkgroupNames(tier.CurrentProvider, oldName, value);

            // 3-way and 16-way keypad positions exist only for portable terminals, so the updates
            // are skipped otherwise.
            if (CommonGlobals.IsPortable(tier))
            {
				Update3WayAssignmentPositionName(tier.CurrentProvider, oldName, value);

				// Only 16-way trunked positions of the two talkgroup option types hold workgroup
				// names, so only those are renamed.
				Update16WayAssignmentPositionName(tier.CurrentProvider,"DSDBM_16_WAY_OPTION_TRUNKED", oldName, value,
                                                  new[]
                                                  {
                                                      iohp_portable16WayAssignment_t.DSDBM_16_WAY_OPTION_TG,
                                                      iohp_portable16WayAssignment_t.DSDBM_16_WAY_OPTION_TGCC
                                                  });
            }

            // Renames the emergency workgroup only for the current network's data-parameter
            // record.
            UpdateEmergencyWorkgroupName(tier.CurrentProvider, oldName, value);

            return true;
        }

        /// <summary>
        /// Convenience overload: the empty zone name makes ListValidWorkgroupsForZone read the zone
        /// from the record instead.
        /// </summary>
        public void GetWorkgroupsComboItems(Iprovider provider, List<string> comboItems, string uiid, int recordNumber)
        {
            GetWorkgroupsComboItems(provider, comboItems, uiid, recordNumber, string.Empty);
        }

        /// <summary>
        /// Refills comboItems for the given UI field. The list is cleared first, so callers can
        /// reuse one list. Startup and emergency fields take special paths; every other field goes
        /// to ListValidWorkgroupsForZone, which throws for an unknown uiid.
        /// </summary>
        public void GetWorkgroupsComboItems(Iprovider provider, List<string> comboItems, string uiid, int recordNumber, string zoneName)
        {
            comboItems.Clear();

            // When trunked selectors drive the workgroup, the startup field offers only the
            // FromSelector entry.
            if (uiid == "DSDBM_DMR_STARTUP_WORKGROUP_NAME" && TierSupport.gobjLocalTier.TrunkedSelectors.UsingWorkgroups(provider))
            {
                comboItems.Add(Resources.FromSelector);
                return;
            }

            // The emergency list comes from the raw workgroups item, not from matrix assignments.
            if (uiid == "DSDBM_EMERGENCY_WORKGROUP_NAME")
            {
                IdbItem workgroupsItem                                      = provider.Items[(int)dsdbm_items_main.DSDBM_WORKGROUPS];
                IdbField workgroupNameField                                 = workgroupsItem.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"];
                IdbField broadcastField                                     = workgroupsItem.Fields["DSDBM_WORKGROUP_BROADCAST"];
                IdbField receiveOnlyField                                   = workgroupsItem.Fields["DSDBM_WORKGROUP_RECEIVE_ONLY"];
                IdbField networkIdField                                     = workgroupsItem.Fields["DSDBM_WORKGROUPS_NETWORK_ID"];
                int networkId                                               = TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkId(provider);
                // Keeps workgroups of the current network that are neither broadcast nor
                // receive-only. Because && binds tighter than ||, the zeroth-row name is always
                // kept whatever its network or flags. For example, a receive-only workgroup in the
                // current network is dropped, while the zeroth-row name is listed even if its
                // network id differs.
                var emergencyWorkgroups                                     = workgroupsItem.RecordNumbers.Select(workgroupRecord => new
                                                                            {
                                                                                workgroupRecord,
                                                                                workgroupName = workgroupNameField.get_ValueString(workgroupRecord),
                                                                            }).Where(a => networkIdField.get_ValueLong(a.workgroupRecord) == networkId &&
                                                                                        broadcastField.get_ValueLong(a.workgroupRecord) == 0 &&
                                                                                        receiveOnlyField.get_ValueLong(a.workgroupRecord) == 0 ||
                                                                                        a.workgroupName == DimensionNameRowZero(provider)).Select(a => a.workgroupName);
                comboItems.AddRange(emergencyWorkgroups);
                return;
            }

            comboItems.AddRange(ListValidWorkgroupsForZone(provider, uiid, zoneName, recordNumber));

        }

        /// <summary>
        /// Converts the stored zero-based emergency workgroup reference into its name for display.
        /// The reference plus one is the raw workgroups record number, so reference 0 reads record
        /// 1 and reference 4 reads record 5.
        /// </summary>
        public virtual void PopulateEmergencyWorkgroup(Iprovider provider, int recordNumber)
        {
            IdbItem mptDataParameters = provider.Items[(int)dsdbm_items_main.DSDBM_MPT_DATA_PARAMETERS];
            int workgroupRef = mptDataParameters.Fields["DSDBM_EMERGENCY_WORKGROUP_REF"].get_ValueLong(recordNumber) + 1;

            IdbItem workgroupsItem = provider.Items[(int)dsdbm_items_main.DSDBM_WORKGROUPS];
            string workgroupName = workgroupsItem.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].get_ValueString(workgroupRef);

            mptDataParameters.Fields["DSDBM_EMERGENCY_WORKGROUP_NAME"].set_ValueString(recordNumber, workgroupName);
        }

        /// <summary>
        /// Runs PopulateEmergencyWorkgroup for every data-parameter record, one per network, so
        /// every network's emergency name is filled in.
        /// </summary>
        public void PopulateAllEmergencyWorkgroups(Iprovider provider)
        {
            IdbItem mptDataParameters = provider.Items[(int)dsdbm_items_main.DSDBM_MPT_DATA_PARAMETERS];

            foreach (int record in mptDataParameters.RecordNumbers)
            {
                this.PopulateEmergencyWorkgroup(provider, record);
            }
        }

        /// <summary>
        /// Reverse of PopulateEmergencyWorkgroup: for each data-parameter record it finds the raw
        /// workgroup record whose name matches the chosen emergency name and stores that record
        /// number minus one.
        /// </summary>
        public void TransformEmergencyWorkgroupFromUi(Iprovider provider)
        {
            IdbItem mptDataParameters                                       = provider.Items[(int)dsdbm_items_main.DSDBM_MPT_DATA_PARAMETERS];
            foreach (int record in mptDataParameters.RecordNumbers)
            {
                int networkId                                               = mptDataParameters.Fields["DSDBM_MPT_FLEET_ID_NETWORK_ID"].get_ValueLong(record);
                IdbItem workgroupsItem                                      = provider.Items[(int)dsdbm_items_main.DSDBM_WORKGROUPS];
                IdbField workgroupNetworkField                              = workgroupsItem.Fields["DSDBM_WORKGROUPS_NETWORK_ID"];
                IdbField workgroupField                                     = workgroupsItem.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"];

                string workgroupName                                        = mptDataParameters.Fields["DSDBM_EMERGENCY_WORKGROUP_NAME"].get_ValueString(record);
                // A match must be in the same network as the data-parameter record, unless the
                // name is the zeroth-row name, which resolves whatever its network.
                var workgroupQuery = from recordNumber in workgroupField.RecordNumbers
                                     select new { record = recordNumber, workgroupNameFromWorkgroupItem = workgroupField.get_ValueString(recordNumber) }
                                            into a
                                            where a.workgroupNameFromWorkgroupItem == workgroupName &&
                                            (workgroupNetworkField.get_ValueLong(a.record) == networkId || a.workgroupNameFromWorkgroupItem == DimensionNameRowZero(provider))
                                            select a.record;

                // First() throws when no record matches, so every emergency name must exist in the
                // raw workgroups item. Example: a match at record 3 is stored as reference 2.
                mptDataParameters.Fields["DSDBM_EMERGENCY_WORKGROUP_REF"].set_ValueLong(record, workgroupQuery.First() - 1);
            }
        }

        /// <summary>
        /// Renames the emergency workgroup in the current network's data-parameter record only, and
        /// only if it still holds the old name.
        /// </summary>
        public void UpdateEmergencyWorkgroupName(Iprovider provider, string oldName, string newName)
        {
            IdbItem mptDataParameters = provider.Items[(int)dsdbm_items_main.DSDBM_MPT_DATA_PARAMETERS];
            IdbField workgroupNameField = mptDataParameters.Fields["DSDBM_EMERGENCY_WORKGROUP_NAME"];
            IdbField networkIdField = mptDataParameters.Fields["DSDBM_MPT_FLEET_ID_NETWORK_ID"];
            int currentNetworkId = TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkId(provider);

            var mptDataParametersQuery = from record in mptDataParameters.RecordNumbers
                                         where
                                            workgroupNameField.get_ValueString(record) == oldName &&
                                            networkIdField.get_ValueLong(record) == currentNetworkId
                                         select record;

            // No record holds the old name, so there is nothing to rename.
            if (!mptDataParametersQuery.Any())
            {
                return;
            }

            // Single() throws if more than one record matches, so the current network must have at
            // most one data-parameter record.
            int recordNumber = mptDataParametersQuery.Single();

            workgroupNameField.set_ValueString(recordNumber, newName);
        }

        /// <summary>
        /// True if any network's data-parameter record names an emergency workgroup other than the
        /// zeroth-row name.
        /// </summary>
        public virtual bool IsEmergencyWorkgroupSetOnAtLeastOneNetwork(Iprovider provider)
        {
            IdbItem mptDataParameters = provider.Items[(int)dsdbm_items_main.DSDBM_MPT_DATA_PARAMETERS];
            IEnumerable<int> records = mptDataParameters.RecordNumbers;
            return records.Any(r => this.IsEmergencyWorkgroupSet(provider, r));
        }

        /// <summary>
        /// The zeroth-row name marks an unset emergency workgroup; any other text counts as set,
        /// even a name with no matching workgroup.
        /// </summary>
        public virtual bool IsEmergencyWorkgroupSet(Iprovider provider, int recordNumber)
        {
            IdbItem mptDataParameters = provider.Items[(int)dsdbm_items_main.DSDBM_MPT_DATA_PARAMETERS];
            IdbField workgroupNameField = mptDataParameters.Fields["DSDBM_EMERGENCY_WORKGROUP_NAME"];

            string workgroupName = workgroupNameField.get_ValueString(recordNumber);

            return (workgroupName != this.DimensionNameRowZero(provider));
        }

        /// <summary>
        /// Choosing a real emergency workgroup clears the send-to-current-workgroup flag and the
        /// three prime emergency address fields of the same record. Choosing the zeroth-row name
        /// leaves them untouched.
        /// </summary>
        public virtual void OnEmergencyWorkgroupChanged(Iprovider provider, int recordNumber)
        {
            IdbItem mptDataParameters = provider.Items[(int)dsdbm_items_main.DSDBM_MPT_DATA_PARAMETERS];
            IdbField workgroupNameField = mptDataParameters.Fields["DSDBM_EMERGENCY_WORKGROUP_NAME"];
            string workgroupName = workgroupNameField.get_ValueString(recordNumber);

            if (workgroupName == this.DimensionNameRowZero(provider))
            {
                return;
            }

            mptDataParameters.Fields["DSDBM_TRUNKED_EMERGENCY_SEND_TO_CURRENT_WORKGROUP"].set_ValueLong(recordNumber, 0);
            mptDataParameters.Fields["DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM"].set_ValueLong(recordNumber, 0);
            mptDataParameters.Fields["DSDBM_MPT_PRIME_EMERGENCY_PREFIX"].set_ValueLong(recordNumber, 0);
            mptDataParameters.Fields["DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT"].set_ValueLong(recordNumber, 0);
        }

        /// <summary>
        /// True if the current network's data-parameter record names this workgroup as its
        /// emergency workgroup; records of other networks are ignored.
        /// </summary>
        public virtual bool IsEmergencyWorkgroup(Iprovider provider, string workgroupName)
        {
            IdbItem mptDataParameters = provider.Items[(int)dsdbm_items_main.DSDBM_MPT_DATA_PARAMETERS];
            IdbField networkIdField = mptDataParameters.Fields["DSDBM_MPT_FLEET_ID_NETWORK_ID"];
            int currentNetworkId = TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkId(provider);
            IdbField workgroupNameField = mptDataParameters.Fields["DSDBM_EMERGENCY_WORKGROUP_NAME"];

            var emergencyWorkgroupQuery = from record in mptDataParameters.RecordNumbers
                               where networkIdField.get_ValueLong(record) == currentNetworkId
                               where workgroupNameField.get_ValueString(record) == workgroupName
                               select record;

            return emergencyWorkgroupQuery.Any();

        }

        /// <summary>
        /// Assignment record numbers whose workgroup name matches and whose element type is in
        /// assignmentTypes. The type is read as a long and cast to the enum before the lookup.
        /// </summary>
        private IEnumerable<int> GetAssignementsMatchingTypeFromWorkgroup(
                            IdbItem assignments,
                            string workgroupName,
                            IEnumerable<uimpdm_matrixElementType_t> assignmentTypes)
        {

            var workgroupAssignments = from assignmentRec in assignments.RecordNumbers
                                       where assignments.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"].get_ValueString(assignmentRec) == workgroupName
                                       where assignmentTypes.Contains((uimpdm_matrixElementType_t)assignments.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(assignmentRec))
                                       select assignmentRec;

            return workgroupAssignments.Distinct();
        }

        /// <summary>
        /// Names of non-hidden workgroups that have at least one assignment of an allowed type in
        /// any zone. The query is lazy, so each enumeration reads the fields again.
        /// </summary>
        private IEnumerable<string> ListVisibleWorkgroupsWithAssignmentsMatchingType(
                                    IdbItem workgroups,
                                    IdbItem assignments,
                                    IEnumerable<uimpdm_matrixElementType_t> assignmentTypes)
        {
            var workgroupAssignments = from record in workgroups.RecordNumbers
                                       select new { record, workgroupName = workgroups.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].get_ValueString(record) }
                                       into a
                                       where workgroups.Fields["DSDBM_WORKGROUP_HIDDEN"].get_ValueLong(a.record) == 0
                                       where GetAssignementsMatchingTypeFromWorkgroup(assignments, a.workgroupName, assignmentTypes).Any()
                                       select a.workgroupName;

            return workgroupAssignments;
        }

        /// <summary>
        /// Lists the workgroup names a field may offer for a zone. The uiid chooses which record
        /// supplies the zone when zoneName is empty, which element types are allowed, whether
        /// hidden workgroups may appear, and whether the zeroth-row name comes first. Any other
        /// uiid throws ArgumentException. Each name comes from a matching assignment, so a
        /// workgroup with no qualifying assignment in the zone is not offered.
        /// </summary>
        public virtual IEnumerable<string> ListValidWorkgroupsForZone(Iprovider provider, string uiid, string zoneName, int recordNumber)
        {
            // Stays null only on the paths that return early or throw; every path that reaches the
            // query below sets it.
            HashSet<uimpdm_matrixElementType_t> assignmentTypes = null;
            var assignmentsItem = provider.Items[(int)TierSupport.gobjLocalTier.DmrAssignments.VirtualItemNumber];
            var workgroups = provider.Items[(int)TierSupport.gobjLocalTier.DmrWorkgroups.VirtualItemNumber];
            Garteno.DataSchema.Torso.Torso torso = provider.Torso();
            bool allowHiddenWorkgroups = true;

            List<string> workgroupNames = new List<string>();

            switch (uiid)
            {
                case "DSDBM_DMR_STARTUP_WORKGROUP_NAME":
                    // Startup and home lists exclude hidden workgroups; subscription and GPS lists
                    // may include them.
                    allowHiddenWorkgroups = false;

                    if (string.IsNullOrEmpty(zoneName))
                    {
                        // recordNumber indexes the radio-unit item here, the zone-subscriptions
                        // item for group membership, and the data-parameters item for GPS.
                        zoneName = torso.DSDBM_MPT_D_RU_RADIO_UNIT[recordNumber].DSDBM_DMR_STARTUP_ZONE_NAME;
                    }

                    // With the zone left to the selector, no single zone applies, so every visible
                    // workgroup with a startup-allowed assignment in any zone is offered.
                    if (zoneName == Resources.FromSelector)
                    {
                        var startupAssignments = this.ListVisibleWorkgroupsWithAssignmentsMatchingType(workgroups,
                            assignmentsItem,
                            this.AssignmentTypesAllowedForStartupZone());

                        // A single empty entry keeps the combo from ending up with nothing in it.
                        if (!startupAssignments.Any())
                        {
                            startupAssignments = new[] { string.Empty };
                        }

                        return startupAssignments;
                    }

                    assignmentTypes = AssignmentTypesAllowedForStartupZone();
                    break;

                case "DSDBM_DMR_HOME_WORKGROUP_NAME":
                    allowHiddenWorkgroups = false;

                    // Home and GPS lists start with the zeroth-row workgroup name so that choice
                    // is always available.
                    workgroupNames.Add(DimensionNameRowZero(provider));

                    if (string.IsNullOrEmpty(zoneName))
                    {
                        zoneName = torso.DSDBM_MPT_D_RU_RADIO_UNIT[recordNumber].DSDBM_DMR_HOME_ZONE_NAME;
                    }

                    assignmentTypes = AssignmentTypesAllowedForHomeZone();
                    break;

                case "DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME":
                    if (string.IsNullOrEmpty(zoneName))
                    {
                        zoneName = torso.DSDBM_DMR_ZONES_SUBSCRIPTIONS[recordNumber].DSDBM_GROUP_MEMBERSHIP_ZONE_NAME;
                    }

                    // The subscription mode decides the allowed types: the as-assigned mode allows
                    // six types, any other mode only transmit-or-receive.
                    dsdbm_mptGroupIsSubscribed_t subscriptionType = torso.DSDBM_DMR_ZONES_SUBSCRIPTIONS[recordNumber].DSDBM_MPT_GROUP_IS_SUBSCRIBED;

                    assignmentTypes = AssignmentTypesAllowedForZoneSubscriptions(subscriptionType);
                    break;

                case "DSDBM_GPS_DEFAULT_WORKGROUP_NAME":
                    workgroupNames.Add(DimensionNameRowZero(provider));

                    if (string.IsNullOrEmpty(zoneName))
                    {
                        zoneName = torso.DSDBM_MPT_DATA_PARAMETERS[recordNumber].DSDBM_GPS_DEFAULT_ZONE_NAME;
                    }

                    assignmentTypes = AssignmentTypesAllowedForGpsDefaultZone();
                    break;

                default:
                    throw new System.ArgumentException();
            }

            // The zones dimension's zeroth-row name acts as a wildcard that matches assignments in
            // every zone.
            string currentZone = TierSupport.gobjLocalTier.DmrZones.DimensionNameRowZero(provider);

            // Example: with zoneName "Z1", an assignment in "Z1" matches and one in "Z2" does not;
            // with zoneName equal to the wildcard, both match.
            Func<string, string, bool> isAssignmentInZone = (subscriptionZoneName, assignmentZoneName) =>
                                                        subscriptionZoneName == currentZone ||
                                                        subscriptionZoneName == assignmentZoneName;

            // Filters assignments by zone and type, and looks up each workgroup's virtual record
            // to test its hidden flag and to sort. Results follow workgroup record order, not
            // assignment order. A replacing assignment's name is shown instead of the workgroup
            // name, except for the wildcard zone. Names are not merged, so a workgroup with
            // several matching assignments appears once per assignment.
            var workgroupAssignments = torso.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT
                                                .Where(assignmentRow => isAssignmentInZone(zoneName, assignmentRow.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME))
                                                .Where(assignmentRow => assignmentTypes.Contains(assignmentRow.DSDBM_MATRIX_ELEMENT_TYPE))
                                                .Select(assignmentRow => new {assignmentRow, workgroupName = assignmentRow.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME})
                                                .Select(a => new {assignment = a, workgroupRecord = GetWorkgroupRecordByName(provider, a.workgroupName)})
                                                .Where(a => allowHiddenWorkgroups || torso.DSDBM_VIRTUAL_DMR_WORKGROUPS_IN_CURRENT_NETWORK[a.workgroupRecord].DSDBM_WORKGROUP_HIDDEN == dsdbm_enable_t.DSDBM_DISABLE)
                                                .OrderBy(a => a.workgroupRecord)
                                                .Select(a => new { workgroup = a, replaceWorkgroupName = a.assignment.assignmentRow.DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME == dsdbm_enable_t.DSDBM_ENABLE && zoneName != TierSupport.gobjLocalTier.DmrZones.DimensionNameRowZero(provider) })
                                                .Select(a => a.replaceWorkgroupName ? a.workgroup.assignment.assignmentRow.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME : a.workgroup.assignment.workgroupName);

            // Example for the home field in zone "Z1" with one receive assignment of workgroup A
            // there: the result is the zeroth-row name followed by A.
            return workgroupNames.Concat(workgroupAssignments);
        }

        /// <summary>
        /// Called when the assignment at recordNumber changes to assignmentType. Affected
        /// assignments are those sharing its assignment name, or, when it has no name, those with
        /// the same zone and workgroup. For each one, subscriptions are cleaned up, and startup or
        /// home selections that the new type no longer allows are queued for reset on cleanup.
        /// </summary>
        public void OnChangeAssignmentType(Itier tier, uimpdm_matrixElementType_t assignmentType, int recordNumber, DependencyCleanup cleanup)
        {
            Iprovider provider = tier.CurrentProvider;
            IdbItem assignments = provider.Items[(int)TierSupport.gobjLocalTier.DmrAssignments.VirtualItemNumber];
            IdbField assignmentZoneNameField = assignments.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"];
            string zoneName = assignmentZoneNameField.get_ValueString(recordNumber);
            IdbField assignmentNameField = assignments.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME"];
            string workgroupName = string.Empty;
            IdbField assignmentWorkgoupNameField = assignments.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"];
            string oldWorkgroupName = assignmentWorkgoupNameField.get_ValueString(recordNumber);
            string assignmentName = assignmentNameField.get_ValueString(recordNumber);
            int networkId = assignments.Fields["DSDBM_MATRIX_NETWORK_ID"].get_ValueLong(recordNumber);

            // Both predicates capture local variables that the loop below reassigns. Each matching
            // record already holds the same zone and assignment name, so the lazy filter's result
            // does not change while it is enumerated.
            Func<int, bool> assignmentsPredicate =
                assignmentRecord =>
                assignmentZoneNameField.get_ValueString(assignmentRecord) == zoneName &&
                assignmentWorkgoupNameField.get_ValueString(assignmentRecord) == oldWorkgroupName;

            if (!string.IsNullOrEmpty(assignmentName))
            {
                assignmentsPredicate =
                    assignmentRecord => assignmentNameField.get_ValueString(assignmentRecord) == assignmentName;
            }

            IEnumerable<int> assignmentsToChange = from assignmentRecord in assignments.RecordNumbers
                                                   where assignmentsPredicate(assignmentRecord)
                                                   select assignmentRecord;

            // Startup and home selections live in the radio-unit record numbered by the current
            // network id held in record 1 of the global field.
            int trunkedNetworkRecordNumber = provider.get_Field("DSDBM_CURRENT_MPT_NETWORK_ID").get_ValueLong(1);
            IdbItem radioUnitId = provider.Items[(int)dsdbm_items_main.DSDBM_MPT_D_RU_RADIO_UNIT];

            foreach (var assignmentRecord in assignmentsToChange)
            {
                zoneName = assignmentZoneNameField.get_ValueString(assignmentRecord);
                workgroupName = assignmentWorkgoupNameField.get_ValueString(assignmentRecord);
                assignmentName = assignmentNameField.get_ValueString(assignmentRecord);
                string nameToCheck;

                // A replace flag of 1 means radios see the assignment name, so that is the name
                // other fields store.
                if (assignments.Fields["DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME"].get_ValueLong(assignmentRecord) == 1)
                {
                    nameToCheck = assignmentName;
                }
                else
                {
                    nameToCheck = assignments.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"].get_ValueString(assignmentRecord);
                }

                // Subscription cleanup is delegated and may register its own actions on cleanup.
                TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.CleanupSubscriptionsForAssignmentTypeChange(provider, zoneName, nameToCheck, networkId, assignmentType, cleanup);

                // Set up predicate for whether a Startup Zone assignment should be reset
                Func<bool> predicateForReset = () => true;

                // A plain workgroup name can appear in several zones, so the startup entry is
                // reset only when its zone is the changed assignment's zone.
                if (workgroupName == nameToCheck)
                {
                    Func<bool> configuredInCurrentZone = () =>
                    {
                        // do not reset if startup zone is not the same as the changed zone
                        return (radioUnitId.Fields["DSDBM_DMR_STARTUP_ZONE_NAME"].get_ValueString(trunkedNetworkRecordNumber) == zoneName);
                    };
                    predicateForReset = configuredInCurrentZone;
                }

                // Check if the predicate is satisfied, startup workgroup matches, and assignment type isn't allowed for startup zone
                if (predicateForReset() &&
                    radioUnitId.Fields["DSDBM_DMR_STARTUP_WORKGROUP_NAME"].get_ValueString(trunkedNetworkRecordNumber) == nameToCheck &&
                    !AssignmentTypesAllowedForStartupZone().Contains(assignmentType))
                {
                    // The reset is registered on cleanup with a message and the network name
                    // instead of being applied here.
                    Action<int> zeroOutAssignmentsAction = record => TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.ResetStartup(radioUnitId, record);
                    cleanup.AddAction(radioUnitId.ItemID, trunkedNetworkRecordNumber, zeroOutAssignmentsAction, Resources.StartupAssignmentForTheFollowingWillBeReset, TierSupport.gobjLocalTier.TrunkedNetworks.GetNetworkName(provider, networkId));
                }

                // The home check always requires the zone to match, unlike the startup check.
                if (radioUnitId.Fields["DSDBM_DMR_HOME_ZONE_NAME"].get_ValueString(trunkedNetworkRecordNumber) == zoneName &&
                    radioUnitId.Fields["DSDBM_DMR_HOME_WORKGROUP_NAME"].get_ValueString(trunkedNetworkRecordNumber) == nameToCheck &&
                    !AssignmentTypesAllowedForHomeZone().Contains(assignmentType))
                {
                    Action<int> zeroOutAssignmentsAction = record => TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.ResetHome(radioUnitId, record, provider);
                    cleanup.AddAction(radioUnitId.ItemID, trunkedNetworkRecordNumber, zeroOutAssignmentsAction, Resources.HomeAssignmentForTheFollowingWillBeReset, TierSupport.gobjLocalTier.TrunkedNetworks.GetNetworkName(provider, networkId));
                }
            }
        }

        /// <summary>
        /// Returns a new set on each call, so callers may change it. The as-assigned mode allows
        /// all six receive, transmit and scanner types; any other mode allows only
        /// transmit-or-receive.
        /// </summary>
        public HashSet<uimpdm_matrixElementType_t> AssignmentTypesAllowedForZoneSubscriptions(dsdbm_mptGroupIsSubscribed_t subscriptionType)
        {
            var allowedAssignmentTypes = new HashSet<uimpdm_matrixElementType_t>();

            if (subscriptionType == dsdbm_mptGroupIsSubscribed_t.DSDBM_AS_ASSIGNED_IN_MATRIX)
            {
                allowedAssignmentTypes.Add(uimpdm_matrixElementType_t.PMDTYPE_RADIO_RECEIVE_ASSIGNMENT);
                allowedAssignmentTypes.Add(uimpdm_matrixElementType_t.PMDTYPE_RADIO_TRANSMIT_AND_RECEIVE_ASSIGNMENT);
                allowedAssignmentTypes.Add(uimpdm_matrixElementType_t.PMDTYPE_RADIO_TRANSMIT_OR_RECEIVE_ASSIGNMENT);
                allowedAssignmentTypes.Add(uimpdm_matrixElementType_t.PMDTYPE_SCANNER_ASSIGNMENT);
                allowedAssignmentTypes.Add(uimpdm_matrixElementType_t.PMDTYPE_RADIO_TRANSMIT_ASSIGNMENT);
                allowedAssignmentTypes.Add(uimpdm_matrixElementType_t.PMDTYPE_VOTING_SCAN_SCANNER_ASSIGNMENT);
            }
            else
            {
                allowedAssignmentTypes.Add(uimpdm_matrixElementType_t.PMDTYPE_RADIO_TRANSMIT_OR_RECEIVE_ASSIGNMENT);
            }

            return allowedAssignmentTypes;
        }

        /// <summary>
        /// Startup allows only the receive, transmit-or-receive and transmit types; the
        /// transmit-and-receive and the two scanner types are excluded, and OnChangeAssignmentType
        /// resets startup choices outside this set.
        /// </summary>
        public HashSet<uimpdm_matrixElementType_t> AssignmentTypesAllowedForStartupZone()
        {
            return new HashSet<uimpdm_matrixElementType_t>
            {
                uimpdm_matrixElementType_t.PMDTYPE_RADIO_RECEIVE_ASSIGNMENT,
                uimpdm_matrixElementType_t.PMDTYPE_RADIO_TRANSMIT_OR_RECEIVE_ASSIGNMENT,
                uimpdm_matrixElementType_t.PMDTYPE_RADIO_TRANSMIT_ASSIGNMENT
            };
        }

        /// <summary>
        /// Home allows the same six types as as-assigned subscriptions.
        /// </summary>
        public HashSet<uimpdm_matrixElementType_t> AssignmentTypesAllowedForHomeZone()
        {
            return new HashSet<uimpdm_matrixElementType_t>
            {
                uimpdm_matrixElementType_t.PMDTYPE_RADIO_RECEIVE_ASSIGNMENT,
                uimpdm_matrixElementType_t.PMDTYPE_RADIO_TRANSMIT_AND_RECEIVE_ASSIGNMENT,
                uimpdm_matrixElementType_t.PMDTYPE_RADIO_TRANSMIT_OR_RECEIVE_ASSIGNMENT,
                uimpdm_matrixElementType_t.PMDTYPE_SCANNER_ASSIGNMENT,
                uimpdm_matrixElementType_t.PMDTYPE_RADIO_TRANSMIT_ASSIGNMENT,
                uimpdm_matrixElementType_t.PMDTYPE_VOTING_SCAN_SCANNER_ASSIGNMENT
            };
        }
        /// <summary>
        /// GPS default allows only types that can transmit: transmit-or-receive and transmit. It is
        /// virtual, so a derived class can widen or narrow it.
        /// </summary>
        public virtual HashSet<uimpdm_matrixElementType_t> AssignmentTypesAllowedForGpsDefaultZone()
        {
            return new HashSet<uimpdm_matrixElementType_t>
            {
                uimpdm_matrixElementType_t.PMDTYPE_RADIO_TRANSMIT_OR_RECEIVE_ASSIGNMENT,
                uimpdm_matrixElementType_t.PMDTYPE_RADIO_TRANSMIT_ASSIGNMENT
            };
        }

        /// <summary>
        /// Renames a workgroup within one zone for the current network's radio-unit and
        /// data-parameter records and for that zone's subscriptions. Home and GPS default are
        /// updated when their zone matches or is the wildcard zone; startup only when its zone
        /// matches exactly.
        /// </summary>
        public void UpdateSubscriptionWorkgroupNames(Iprovider provider, string zoneName, string oldWorkgroupName, string newWorkgroupName)
        {
            Garteno.DataSchema.Torso.Torso torso = provider.Torso();
            // Record 1 of the global storage positions holds the current network id, which is used
            // directly as the record number.
            int trunkedNetworkRecordNumber = torso.DSDBM_GLOBAL_NAVIGATOR_STORAGE_POSITIONS[1].DSDBM_CURRENT_MPT_NETWORK_ID;
            var mptUnitRadioUnit = torso.DSDBM_MPT_D_RU_RADIO_UNIT;

            string currentRowStartupZoneName = mptUnitRadioUnit[trunkedNetworkRecordNumber].DSDBM_DMR_STARTUP_ZONE_NAME;

            if (currentRowStartupZoneName == zoneName)
            {
                UpdateWorkgroupField(mptUnitRadioUnit.DSDBM_DMR_STARTUP_WORKGROUP_NAME, oldWorkgroupName, newWorkgroupName, trunkedNetworkRecordNumber);
            }

            string currentRowHomeZoneName = mptUnitRadioUnit[trunkedNetworkRecordNumber].DSDBM_DMR_HOME_ZONE_NAME;

            if (currentRowHomeZoneName == zoneName || currentRowHomeZoneName == TierSupport.gobjLocalTier.DmrZones.DimensionNameRowZero(provider))
            {
                UpdateWorkgroupField(mptUnitRadioUnit.DSDBM_DMR_HOME_WORKGROUP_NAME, oldWorkgroupName, newWorkgroupName, trunkedNetworkRecordNumber);
            }

            var dataItem = torso.DSDBM_MPT_DATA_PARAMETERS;
            string currentRowGpsDefaultZoneName = dataItem[trunkedNetworkRecordNumber].DSDBM_GPS_DEFAULT_ZONE_NAME;

            if (currentRowGpsDefaultZoneName == zoneName || currentRowGpsDefaultZoneName == TierSupport.gobjLocalTier.DmrZones.DimensionNameRowZero(provider))
            {
                UpdateWorkgroupField(dataItem.DSDBM_GPS_DEFAULT_WORKGROUP_NAME, oldWorkgroupName, newWorkgroupName, trunkedNetworkRecordNumber);
            }

            var subscriptions = torso.DSDBM_DMR_ZONES_SUBSCRIPTIONS;
            // Subscriptions are filtered on both the old workgroup name and the zone, so rows in
            // other zones keep the old text.
            var subscriptionsToUpdate = from subscription in subscriptions
                                        let rowZone = subscription.DSDBM_GROUP_MEMBERSHIP_ZONE_NAME
                                        where subscription.DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME == oldWorkgroupName &&
                                              rowZone == zoneName
                                        select subscription;

            foreach (var subscription in subscriptionsToUpdate)
            {
                subscription.DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME = newWorkgroupName;
            }
        }

        /// <summary>
        /// Zone-independent rename, used by OnChangeWorkgroupName: startup, home, GPS default and
        /// every subscription holding the old name are updated whatever their zone.
        /// </summary>
        public void UpdateSubscriptionWorkgroupNames(Iprovider provider, string oldWorkgroupName, string newWorkgroupName)
        {
            Garteno.DataSchema.Torso.Torso torso = provider.Torso();
            int trunkedNetworkRecordNumber = torso.DSDBM_GLOBAL_NAVIGATOR_STORAGE_POSITIONS[1].DSDBM_CURRENT_MPT_NETWORK_ID;
            var mptUnitRadioUnit = torso.DSDBM_MPT_D_RU_RADIO_UNIT;

            UpdateWorkgroupField(mptUnitRadioUnit.DSDBM_DMR_STARTUP_WORKGROUP_NAME, oldWorkgroupName, newWorkgroupName, trunkedNetworkRecordNumber);
            UpdateWorkgroupField(mptUnitRadioUnit.DSDBM_DMR_HOME_WORKGROUP_NAME, oldWorkgroupName, newWorkgroupName, trunkedNetworkRecordNumber);

            var dataItem = torso.DSDBM_MPT_DATA_PARAMETERS;

            UpdateWorkgroupField(dataItem.DSDBM_GPS_DEFAULT_WORKGROUP_NAME, oldWorkgroupName, newWorkgroupName, trunkedNetworkRecordNumber);

            var zoneSubscriptions = provider.Items[(int)dsdbm_items_main.DSDBM_DMR_ZONES_SUBSCRIPTIONS];
            var subscriptionWorkgroup = zoneSubscriptions.Fields["DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME"];

            // The matching record numbers are collected with ToList before any write, because the
            // loop changes the very field the filter reads.
            var subscriptionsToUpdate =
                zoneSubscriptions.RecordNumbers.Where(
                    subscription => subscriptionWorkgroup.get_ValueString(subscription) == oldWorkgroupName).ToList();

            foreach (var subscription in subscriptionsToUpdate)
            {
                subscriptionWorkgroup.set_ValueString(subscription, newWorkgroupName);
            }
        }

        /// <summary>
        /// Writes the new name only when the record still holds the old one, so fields pointing at
        /// other workgroups stay untouched.
        /// </summary>
        private void UpdateWorkgroupField(IdbField workgroupField, string oldWorkgroupName, string newWorkgroupName, int trunkedNetworkRecordNumber)
        {
            string rowWorkgroupName = workgroupField.get_ValueString(trunkedNetworkRecordNumber);

            if (rowWorkgroupName == oldWorkgroupName)
            {
                workgroupField.set_ValueString(trunkedNetworkRecordNumber, newWorkgroupName);
            }
        }

        /// <summary>
        /// Returns the workgroup's name followed by the names of assignments that replace it, as an
        /// array so the repeated Contains calls and the GPS check do not run the query again.
        /// Example: workgroup A with replacing assignment A-East gives ["A", "A-East"].
        /// </summary>
        private IEnumerable<string> WorkgroupsToCheck(Iprovider provider, int workgroupRecordNumber)
        {
            // DimensionNameField reads the same name field that ValidateDeleteWorkgroup reads by
            // its literal name.
            string workgroupName = provider.Items[(int)VirtualItemNumber].Fields[DimensionNameField].get_ValueString(workgroupRecordNumber);

            var torso                                                           = provider.Torso();
            var assignments                                                     = torso.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT;
            
            var workgroupAssignments                                            =  new []{ workgroupName }.Concat(
                                                                                        assignments
                                                                                        .Where(assignmentRow =>
                                                                                            assignmentRow.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME == workgroupName && 
                                                                                            assignmentRow.DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME.ToBool())
                                                                                        .Select(assignmentRow => assignmentRow.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME));

            return workgroupAssignments.ToArray();

        }

        /// <summary>
        /// True if the current network's startup or home workgroup, or any zone subscription, holds
        /// one of the given names; zones are not compared here.
        /// </summary>
        private bool IsWorkgroupUsedByZoneSubscriptions(Iprovider provider, IEnumerable<string> workgroupAssignmentNames)
        {
            var mptRadioUnit = provider.Items[(int)dsdbm_items_main.DSDBM_MPT_D_RU_RADIO_UNIT];

            int trunkedNetworkRecordNumber = provider.get_Field("DSDBM_CURRENT_MPT_NETWORK_ID").get_ValueLong(1);

            // The startup and home checks come first and return early, so the subscriptions are
            // scanned only when neither matches.
            if (workgroupAssignmentNames.Contains(mptRadioUnit.Fields["DSDBM_DMR_STARTUP_WORKGROUP_NAME"].get_ValueString(trunkedNetworkRecordNumber)))
            {
                return true;
            }
                    
            if (workgroupAssignmentNames.Contains(mptRadioUnit.Fields["DSDBM_DMR_HOME_WORKGROUP_NAME"].get_ValueString(trunkedNetworkRecordNumber)))
            {
                return true;
            }

            var zoneSubscriptions = provider.Items[(int)dsdbm_items_main.DSDBM_DMR_ZONES_SUBSCRIPTIONS];

            var subscriptionRecords = from subscription in zoneSubscriptions.RecordNumbers
                                      where workgroupAssignmentNames.Contains(zoneSubscriptions.Fields["DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME"].get_ValueString(subscription))
                                      select subscription;

            return subscriptionRecords.Count() != 0;
        }

        /// <summary>
        /// Called when an assignment's replace-name flag changes, which switches the name radios
        /// see between the workgroup name and the assignment name. Enabling maps workgroupName to
        /// assignmentName, and disabling maps it back. Only fields whose zone equals zoneName are
        /// changed.
        /// </summary>
        public void UpdateWorkgroupNamesForChangeReplaceName(
            Iprovider provider,
            dsdbm_enable_t value,
            string zoneName,
            string workgroupName,
            string assignmentName)
        {
            var torso = provider.Torso();

            // Example: enabling the flag on assignment A-East of workgroup A turns a startup,
            // home, subscription or GPS entry "A" in that zone into "A-East"; disabling turns
            // "A-East" back into "A".
            var oldWorkgroupName = value == dsdbm_enable_t.DSDBM_ENABLE ? workgroupName : assignmentName;
            var newWorkgroupName = value == dsdbm_enable_t.DSDBM_ENABLE ? assignmentName : workgroupName;
            var trunkedNetworkRecordNumber = torso.DSDBM_GLOBAL_NAVIGATOR_STORAGE_POSITIONS[1].DSDBM_CURRENT_MPT_NETWORK_ID;

            var mptUnitRadioUnit = torso.DSDBM_MPT_D_RU_RADIO_UNIT;

            // Startup and home compare zone names exactly here; the wildcard zone gets no special
            // case.
            if (mptUnitRadioUnit[trunkedNetworkRecordNumber].DSDBM_DMR_STARTUP_ZONE_NAME == zoneName &&
                mptUnitRadioUnit[trunkedNetworkRecordNumber].DSDBM_DMR_STARTUP_WORKGROUP_NAME == oldWorkgroupName)
            {
                mptUnitRadioUnit[trunkedNetworkRecordNumber].DSDBM_DMR_STARTUP_WORKGROUP_NAME = newWorkgroupName;
            }

            if (mptUnitRadioUnit[trunkedNetworkRecordNumber].DSDBM_DMR_HOME_ZONE_NAME == zoneName &&
                mptUnitRadioUnit[trunkedNetworkRecordNumber].DSDBM_DMR_HOME_WORKGROUP_NAME == oldWorkgroupName)
            {
                mptUnitRadioUnit[trunkedNetworkRecordNumber].DSDBM_DMR_HOME_WORKGROUP_NAME = newWorkgroupName;
            }


            var workgroupSubscriptions =
                from subscriptionRow in torso.DSDBM_DMR_ZONES_SUBSCRIPTIONS
                where subscriptionRow.DSDBM_GROUP_MEMBERSHIP_ZONE_NAME == zoneName &&
                      subscriptionRow.DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME == oldWorkgroupName
                select subscriptionRow;

            foreach (var subscriptionRow in workgroupSubscriptions)
            {
                subscriptionRow.DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME = newWorkgroupName;
            }

            var row                                                             = torso.DSDBM_MPT_DATA_PARAMETERS[trunkedNetworkRecordNumber];
            if (row.DSDBM_GPS_DEFAULT_ZONE_NAME == zoneName &&
                row.DSDBM_GPS_DEFAULT_WORKGROUP_NAME == oldWorkgroupName)
            {
                row.DSDBM_GPS_DEFAULT_WORKGROUP_NAME = newWorkgroupName;
            }
        }

        /// <summary>
        /// Adds one to every workgroup reference in the zone-workgroup item and in workgroup alpha
        /// labels. Example: stored reference 4 becomes 5.
        /// </summary>
        protected override void BackwardsCompatibilityIncrementRecordPointers(Iprovider destprovider)
        {
            this.BackwardsCompatibilityIncrementAlphaLabelRecordPointers(destprovider, dsdbm_alphaLabelType_t.DSDBM_IO_WGP_LAB);

            IdbItem zoneWorkgroupItem = destprovider.Items[(int)dsdbm_items_main.DSDBM_MATRIX_ZONE_WORKGROUP];
            IdbField workgroupRefField = zoneWorkgroupItem.Fields["DSDBM_MATRIX_WORKGROUP_REF"];

            foreach (int record in zoneWorkgroupItem.RecordNumbers)
            {
                workgroupRefField.set_ValueLong(record, workgroupRefField.get_ValueLong(record) + 1);
            }

            // 16-way and 3-way pointers are adjusted only when the destination has a
            // keypad-positions item.
            if (destprovider.Items.Exists((int)dsdbm_items_main.DSDBM_PORTABLE_KEYPAD_POSITIONS))
            {
                this.BackwardsCompatibilityIncrement16WayPointers(destprovider);
                this.BackwardsCompatibilityIncrement3WayPointers(destprovider);
            }
        }

        /// <summary>
        /// First virtual current-network record whose name matches, or -1 when none does. Callers
        /// must check for -1 before using the result as a record number.
        /// </summary>
        private int GetWorkgroupRecordByName(Iprovider provider, string workgroupName)
        {
            var             workgroupsInCurrentNetworkItem                      = provider.Items[(int)dsdbm_items_main.DSDBM_VIRTUAL_DMR_WORKGROUPS_IN_CURRENT_NETWORK];
            var zoneRecordNumbers                                               = from recordNumber in workgroupsInCurrentNetworkItem.RecordNumbers
                                                                                  where workgroupsInCurrentNetworkItem.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].get_ValueString(recordNumber) == workgroupName
                                                                                  select recordNumber;

            if (zoneRecordNumbers.Any())
            {
                return zoneRecordNumbers.First();
            }

            return -1;
        }

        /// <summary>
        /// Like GetWorkgroupRecordByName, but searches the raw workgroups item and also requires
        /// the network id to match, because raw names repeat across networks.
        /// </summary>
        private int GetRawWorkgroupRecordByName(Iprovider provider, string workgroupName, int networkId)
        {
            var             workgroups                                          = provider.Items[(int)dsdbm_items_main.DSDBM_WORKGROUPS];
            var zoneRecordNumbers                                               = from recordNumber in workgroups.RecordNumbers
                                                                                  where workgroups.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].get_ValueString(recordNumber) == workgroupName
                                                                                  where workgroups.Fields["DSDBM_WORKGROUPS_NETWORK_ID"].get_ValueLong(recordNumber) == networkId
                                                                                  select recordNumber;

            if (zoneRecordNumbers.Any())
            {
                return zoneRecordNumbers.First();
            }

            return -1;
        }

        /// <summary>
        /// An unknown name gives false rather than an error; the hidden field must be exactly 1.
        /// </summary>
        public bool IsWorkgroupHidden(Iprovider provider, string workgroupName)
        {
            IdbItem rawWorkgroupItem = provider.Items[(int)dsdbm_items_main.DSDBM_VIRTUAL_DMR_WORKGROUPS_IN_CURRENT_NETWORK];
            int workgroupRecord = this.GetWorkgroupRecordByName(provider, workgroupName);
            IdbField hiddenField = rawWorkgroupItem.Fields["DSDBM_WORKGROUP_HIDDEN"];
            return ((workgroupRecord != -1) && (hiddenField.get_ValueLong(workgroupRecord) == 1));
        }

        /// <summary>
        /// Raw-item version of IsWorkgroupHidden for a given network, with the same rule that an
        /// unknown name is not hidden.
        /// </summary>
        public bool IsRawWorkgroupHidden(Iprovider provider, string workgroupName, int networkId)
        {
            IdbItem workgroupsItem                                              = provider.Items[(int)dsdbm_items_main.DSDBM_WORKGROUPS];
            int workgroupRecord = this.GetRawWorkgroupRecordByName(provider, workgroupName, networkId);
            IdbField hiddenField = workgroupsItem.Fields["DSDBM_WORKGROUP_HIDDEN"];
            return ((workgroupRecord != -1) && (hiddenField.get_ValueLong(workgroupRecord) == 1));
        }

        /// <summary>
        /// After reading, converts each data-parameter record's stored GPS default workgroup
        /// reference into the name shown in the UI.
        /// </summary>
        public void OnPostReadProcessing(Iprovider provider)
        {
            DSDBM_MPT_DATA_PARAMETERS mptDataParameters = provider.Torso().DSDBM_MPT_DATA_PARAMETERS;

            this.PopulateVirtualWorkgroupName<DSDBM_MPT_DATA_PARAMETERSRow>(
                                        provider,
                                        mptDataParameters,
                                        row => row.DSDBM_GPS_DEFAULT_WORKGROUP_REF,
                                        (row, workgroupName) => row.DSDBM_GPS_DEFAULT_WORKGROUP_NAME = workgroupName,
                                        row => row.DSDBM_GPS_DEFAULT_ZONE_NAME,
                                        row => row.DSDBM_MPT_DATA_PARAMS_NETWORK_ID);
        }

        /// <summary>
        /// For each row, takes the stored zero-based reference, reads the raw workgroup name at
        /// reference plus one, replaces it with a replacing assignment's name for the row's zone
        /// and network if there is one, and writes the result through setWorkgroupName. Example:
        /// reference 2 reads record 3, named A; an assignment A-East replacing A in that zone makes
        /// the field A-East.
        /// </summary>
        public void PopulateVirtualWorkgroupName<RowType>(
                                        Iprovider provider,
                                        DataSchemaItem<RowType> item ,
                                        Func<RowType,int> getRef,
                                        Action<RowType,string> setWorkgroupName,
                                        Func<RowType,string> getZoneName ,
                                        Func<RowType,int> getNetworkId
                                        )  where RowType : Row, new()
        {
            var                         torso                                   = provider.Torso();
            var                         workgroups                              = torso.DSDBM_WORKGROUPS;
            uint                        zoneRef;
            string                      workgroupName;

            foreach (RowType row in item)
            {
                // The reference is converted to a one-based record number; a negative reference
                // would wrap around when cast to uint.
                zoneRef                                                         = (uint)getRef(row) + 1;

                workgroupName                                                   = ReplaceWorkgroupNameIfRequired(
                                                                                            provider,
                                                                                            workgroups[(int)zoneRef].DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME,
                                                                                            getZoneName(row),
                                                                                            getNetworkId(row));

                setWorkgroupName(row, workgroupName);
            }
        }

        /// <summary>
        /// Returns the name of the first assignment in this network and zone that replaces
        /// workgroupName, or workgroupName itself when none does. Virtual, so a derived class can
        /// change how names are replaced.
        /// </summary>
        public virtual string ReplaceWorkgroupNameIfRequired(
                                                    Iprovider provider,
                                                    string workgroupName,
                                                    string zoneName,
                                                    int networkId
                                                    )
        {
            var matrixName                                                      = ((Torso)provider.Torso()).DSDBM_VIRTUAL_MATRIX_ASSIGNMENT;
            var assignmentsWithNameReplaceQuery                                 = from rows in matrixName
                                                                                  where rows.DSDBM_MATRIX_NETWORK_ID == networkId
                                                                                  where rows.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME == zoneName
                                                                                  where rows.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME ==
                                                                                        workgroupName
                                                                                  where rows.DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME.ToBool()
                                                                                  select rows;

            var replaceWorkgroupName = assignmentsWithNameReplaceQuery.ToArray();
            return (replaceWorkgroupName.Length != 0) ? replaceWorkgroupName[0].DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME : workgroupName;
        }

        /// <summary>
        /// Before writing, turns each data-parameter record's GPS default workgroup name back into
        /// a zero-based raw reference; the reverse of OnPostReadProcessing.
        /// </summary>
        public void OnPreWriteProcessing(Iprovider provider)
        {
            Torso torso                                                         = provider.Torso();

            this.PopulateRawWorkgroupRef(
                                        provider,
                                        torso.DSDBM_MPT_DATA_PARAMETERS,
                                        row => row.DSDBM_GPS_DEFAULT_WORKGROUP_NAME,
                                        row => row.DSDBM_MPT_DATA_PARAMS_NETWORK_ID,
                                        (row, workgroupRef) => row.DSDBM_GPS_DEFAULT_WORKGROUP_REF = workgroupRef);
        }

        /// <summary>
        /// For each row, turns a replacing assignment name back into its workgroup name, finds that
        /// workgroup's raw record in the row's network, and stores the record number minus one. The
        /// assignment lookup uses only the network and the name, not the zone.
        /// </summary>
        public void PopulateRawWorkgroupRef<RowType>(
                                                    Iprovider provider,
                                                    DataSchemaItem<RowType> item,
                                                    Func<RowType, string> getWorkgroupName,
                                                    Func<RowType, int> getNetworkId,
                                                    Action<RowType, int> setWorkgroupRef)
            where RowType : Row, new()
        {
            Torso torso                                                         = provider.Torso();
            var                         workgroups                              = torso.DSDBM_WORKGROUPS;

            foreach (RowType row in item)
            {
                string workgroupName = getWorkgroupName(row);
                int networkId = getNetworkId(row);

                var assignmentWorkgroupExists = this.GetAssignmentsWithNameReplace(provider, networkId, workgroupName);

                if (assignmentWorkgroupExists != null)
                {
                    workgroupName = assignmentWorkgroupExists.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME;
                }

                var workgroupRefQuery = from workgroupsRow in workgroups
                                        where workgroupsRow.DSDBM_WORKGROUPS_NETWORK_ID == networkId
                                        where workgroupsRow.DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME == workgroupName
                                        select workgroupsRow.RecordNumber;

                // FirstOrDefault gives 0 when no workgroup matches; that 0 is stored as reference
                // 0.
                int workgroupRef = workgroupRefQuery.FirstOrDefault();
                // Example: record 5 is stored as 4, and a missing name is stored as 0, the same as
                // record 1.
                int maybeZeroBasedWorkgroupRef = workgroupRef > 0 ? workgroupRef - 1 : 0;

                setWorkgroupRef(row, maybeZeroBasedWorkgroupRef);
            }
        }

        /// <summary>
        /// First row of the zone-workgroup item in this network whose replace flag is enabled and
        /// whose assignment name equals workgroupName, or null when there is none. It reads a
        /// different item from ReplaceWorkgroupNameIfRequired.
        /// </summary>
        public virtual DSDBM_MATRIX_ZONE_WORKGROUPRow GetAssignmentsWithNameReplace(
                                                                                    Iprovider provider,
                                                                                    int networkId,
                                                                                    string workgroupName
                                                                                    )
        {
            var assignmentZone                                                  = ((Torso)provider.Torso()).DSDBM_MATRIX_ZONE_WORKGROUP;
            var assignmentsWithNameReplaceQuery                                 = from rows in assignmentZone
                                                                                  where rows.DSDBM_MATRIX_NETWORK_ID == networkId
                                                                                  where rows.DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME == dsdbm_enable_t.DSDBM_ENABLE
                                                                                  where rows.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME ==
                                                                                        workgroupName
                                                                                  select rows;

            return assignmentsWithNameReplaceQuery.FirstOrDefault();
        }
    }
}
