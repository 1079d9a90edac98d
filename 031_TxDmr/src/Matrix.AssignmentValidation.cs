/*
 * Validates matrix assignment cells and applies changes to their assignment type, working on
 * records of the virtual matrix assignment item, its raw counterpart and the general
 * configuration, all reached through the tier's current provider and the global local tier. The
 * popup validation runs a type-specific check, shows any failure to the user and only then copies
 * the cell to records with a matching name and updates the selectors. A type change first runs the
 * checks that can refuse it, then collects messages and deferred actions in one DependencyCleanup.
 * It asks the user to confirm when there are messages, and only after that executes the actions.
 * Cross-network helpers pick allowed zone and workgroup values and find other records that point
 * at a cell.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources.Properties;
using Garteno.Utilities;
using Types;
using XpaCore;
using XpaCore.CommonTier;
using XpaCore.CommonTier.MptDmrTrunking;

namespace TxDmr
{
    /// <summary>
    /// This class provides a virtual item with all the cells in the human view 
    /// of zone/workgroup/selector assignment matrix.
    /// </summary>
    /// <remarks>
    /// Each cell is actually just a record in an IDB item.
    /// </remarks>
    public partial class Matrix
    {
        #region Matrix Assignment
        /// <summary>
        /// This returns an enumerable of int, which are the scan group numbers for
        /// each scan group in a given conventional zone.
        /// 
        /// <param name="provider"> This is a provider for the current configuration.</param>
        /// <param name="zoneId"> This is the Zone ID of the current zone.</param>
        /// <returns>
        /// Returns an IEnumerable of int representing the scan group numbers
        /// for each of the scan groups in the zone.
        /// </returns>
        /// </summary>
        private IEnumerable<int> GetScanGroupsInConventionalZoneForAssignment(Iprovider provider,
                                                                              int zoneId)
        {
            // Each record of this item is filtered on its zone field and projected to its scan
            // group number field.
            IdbItem scanGroupsInZoneItem = provider.Items[(int)dsdbm_items_main.dsdbm_dmr_scan_groups_in_zone];

            // The inner query keeps records whose zone equals zoneId and the outer one sorts them
            // ascending. Duplicates are kept, and no match yields an empty sequence. For example,
            // records for zone 3 with numbers 5 and 2 yield 2 then 5. The query is deferred, so
            // the item is read each time the result is enumerated.
            return from c in
                       (from recordNumber in scanGroupsInZoneItem.RecordNumbers
                        where ((int)scanGroupsInZoneItem.Fields[dsdbm_dmr_scan_groups_in_zone_fields_t.DSDBM_DMR_ZONE_SCAN_GROUP_ZONE].get_ValueLong(recordNumber) == zoneId)
                        select new
                        {
                            scanGroupNumber = (int)scanGroupsInZoneItem.Fields[dsdbm_dmr_scan_groups_in_zone_fields_t.DSDBM_DMR_ZONE_SCAN_GROUP_ZONE_SCAN_GROUP_NUMBER].get_ValueLong(recordNumber)
                        })
                   orderby c.scanGroupNumber
                   select c.scanGroupNumber;
        }

        /// <summary>
        /// Dispatches on the record's element type to at most one type-specific validator. A
        /// failure is shown as an exclamation box and turned into false, so callers only receive a
        /// bool.
        /// </summary>
        private bool IsAssignmentValid(Itier tier,
                                       int recordNumber)
        {
            IdbItem assignmentItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbm_virtual_matrix_assignment];
            uimpdm_matrixElementType_t assignmentType = (uimpdm_matrixElementType_t)assignmentItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(recordNumber);
            // Starts as success, so element types not matched below pass unchanged.
            ValidationResult validationResult = ValidationResult.Success();
            if (assignmentType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_DIAL_STRING)
            {
                validationResult = ValidateDialStringAssignment(assignmentItem, recordNumber);
            }

            if (assignmentType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_INDIVIDUAL)
            {
                validationResult = ValidateIndividualAssignment(tier, recordNumber);
            }

            if (assignmentType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_GROUP)
            {
                validationResult = ValidateGroupAssignment(tier, recordNumber);
            }

            if (!validationResult.Successful)
            {
                tier.Messenger.MsgBox(validationResult.ErrorMessage, MsgBoxStyle.Exclamation);
                return false;
            }

            // Every path that reaches this line yields true, whatever the element type.
            return (assignmentType != uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_NETWORK) || true;
        }

        /// <summary>
        /// Applies only under the MPT1343 dialling scheme, and any other scheme accepts the cell
        /// unchecked. Under MPT1343 the prefix and ident stored on the record must belong to the
        /// MPT1327 fleet of the current network.
        /// </summary>
        private ValidationResult ValidateIndividualAssignment(Itier tier,
                                                              int recordNumber)
        {
            if (TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentDiallingScheme(tier.CurrentProvider) != dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_MPT1343)
            {
                return ValidationResult.Success();
            }

            IdbItem assignmentItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbm_virtual_matrix_assignment];
            int prefix = (int)assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX"].get_ValueLong(recordNumber);
            int ident = (int)assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT"].get_ValueLong(recordNumber);
            int networkId = ((MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks).GetCurrentNetworkId(tier.CurrentProvider);

            if (((FleetIdentity)TierSupport.gobjLocalTier.FleetIdentity).IsIndividualPrefixAndIdentInMPT1327Fleet(tier.CurrentProvider, networkId, prefix, ident) == false)
            {
                return ValidationResult.Failure(Resources.IndividualAssignmentInvaliid);
            }

            return ValidationResult.Success();
        }

        /// <summary>
        /// Uses the same scheme gate as the individual check, then applies two rules in order. An
        /// ident of 0 fails outright before any fleet lookup runs. Otherwise the prefix and ident
        /// must form a group in the MPT1327 fleet of the current network.
        /// </summary>
        private ValidationResult ValidateGroupAssignment(Itier tier,
                                                         int recordNumber)
        {
            if (TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentDiallingScheme(tier.CurrentProvider) != dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_MPT1343)
            {
                return ValidationResult.Success();
            }

            IdbItem assignmentItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbm_virtual_matrix_assignment];
            // Reads the same prefix and ident fields that the individual check reads.
            int prefix = (int)assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX"].get_ValueLong(recordNumber);
            int ident = (int)assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT"].get_ValueLong(recordNumber);
            int networkId = ((MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks).GetCurrentNetworkId(tier.CurrentProvider);

            if (ident == 0)
            {
                return ValidationResult.Failure(Resources.GroupIdentCannotBeZero);
            }
            // The fleet lookup is given the matrix assignment item and the current network id
            // along with the prefix and ident.
            if (!((FleetIdentity)TierSupport.gobjLocalTier.FleetIdentity).IsGroupPrefixAndIdentInMPT1327Fleet(tier.CurrentProvider, dsdbm_items_main.dsdbm_matrix_assignment, networkId, prefix, ident, false))
            {
                return ValidationResult.Failure(Resources.GroupAssignmentInvaliid);
            }

            return ValidationResult.Success();
        }

        /// <summary>
        /// A dial-string cell fails only when its dial string is null or empty; the content itself
        /// is not checked.
        /// </summary>
        private ValidationResult ValidateDialStringAssignment(IdbItem assignmentItem,
                                                              int recordNumber)
        {
            if (string.IsNullOrEmpty(assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING"].get_ValueString(recordNumber)))
            {
                return ValidationResult.Failure(Resources.PleaseSpecifyDialString);
            }

            return ValidationResult.Success();
        }

        /// <summary>
        /// This function looks up the assignment record of the current workgroup and validates it.
        /// </summary>
        /// <param name="tier"> This is a tier for the provider containing the data we need</param>
        /// <returns>return Whether the current record is valid or not.</returns>
        internal bool OnFormValidateAssignmentPopup(Itier tier)
        {
            // The first record of the current workgroup item holds the assignment record number,
            // which the overload below validates.
            int assignmentRecordNumber = tier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbm_dmr_current_workgroup].Fields["DSDBM_DMR_CURRENT_WORKGROUP_MATRIX_ASSIGNMENT"].get_ValueLong(1);
            return OnFormValidateAssignmentPopup(tier, assignmentRecordNumber);
        }

        /// <summary>
        /// This function validates the assignment and copies it to the records with a matching name.
        /// </summary>
        /// <param name="tier">This is a tier for the provider containing the data we need</param>
        /// <param name="recordNumber">Number of current record number we are handling</param>
        /// <returns>return True/False depending on success or failure </returns>
        internal bool OnFormValidateAssignmentPopup(Itier tier,
                                                    int recordNumber)
        {
            // Validation runs first, so an invalid cell is never copied to other records; each
            // failing step stops the chain with false.
            if (IsAssignmentValid(tier, recordNumber) == false)
            {
                return false;
            }

            // Copying to records that share the name happens only after the cell is valid, and a
            // failed copy also aborts before the selector update.
            if (CopyAssignmentToRecordsWithMatchingName(tier, recordNumber) == false)
            {
                return false;
            }

            // Some T8200-specific cleanup
            TierSupport.gobjLocalTier.TrunkedSelectors.AssignNewComboValuesIfRequired(tier, iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_ZONES_AND_WORKGROUPS);

            return true;
        }

        /// <summary>
        /// Runs the checks that can refuse a type change, then queues messages and actions on one
        /// DependencyCleanup, asks for confirmation and executes the actions last. Every early
        /// return of false leaves the queued actions unexecuted, so a refused change writes nothing
        /// through the cleanup.
        /// </summary>
        public bool OnAssignmentTypeChanged(Itier tier,
                                            uimpdm_matrixElementType_t assignmentType,
                                            int recordNumber)
        {
            // The text passed here is the question put to the user when dependent changes are
            // listed.
            DependencyCleanup cleanup = new DependencyCleanup(Resources.ChangingAssignmentTypeWillAffectOtherDataDoYouWishToContinue);

            IdbItem assignmentsItem = tier.CurrentProvider.Items[(int)TierSupport.gobjLocalTier.DmrAssignments.VirtualItemNumber];

            // A hidden workgroup may only hold group assignments, so any other requested type is
            // refused before the remaining checks.
            string workgroupName = assignmentsItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"].get_ValueString(recordNumber);
            if (assignmentType != uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_GROUP
                && TierSupport.gobjLocalTier.DmrWorkgroups.IsWorkgroupHidden(tier.CurrentProvider, workgroupName))
            {
                tier.Messenger.MsgBox(Resources.HiddenWorkgroupCannotHaveAssignmentTypeOtherThanGroup, MsgBoxStyle.Exclamation);
                return false;
            }

            // Refuses the change when the startup zone or workgroup configuration depends on this
            // cell, as tested in that method.
            if (ValidateAssignmentTypeChangeForSelectorStartup(tier, assignmentType, recordNumber) == false)
            {
                return false;
            }

            // The workgroup helper receives the same cleanup object before the type-specific steps
            // below add their own entries.
            TierSupport.gobjLocalTier.DmrWorkgroups.OnChangeAssignmentType(tier, assignmentType, recordNumber, cleanup);

            // Each of the three type-specific helpers either refuses the change or queues its
            // configuration action on the cleanup.
            if (assignmentType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_CHANNEL
                && ValidateAssignmentTypeChangedToConventionalChannel(tier, recordNumber, cleanup) == false)
            {
                return false;
            }

            if (assignmentType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_GROUP
                && ValidateAssignmentTypeChangedToConventionalGroup(tier, recordNumber, cleanup) == false)
            {
                return false;
            }

            if (assignmentType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_NETWORK
                && OnAssignmentTypeChangedToCrossNetwork(tier, recordNumber, cleanup) == false)
            {
                return false;
            }

            // Switching to group or individual queues a reset of this record's MPT1343 number
            // field to 0.
            if (assignmentType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_GROUP
                || assignmentType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_INDIVIDUAL)
            {
                IdbItem assignmentItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbm_virtual_matrix_assignment];
                Action<int> clearValuesWhenNewAssignmentTypeIsGroupOrIndividual = record =>
                {
                    assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER"].set_ValueLong(record, 0);
                };

                cleanup.AddAction((int)dsdbm_items_main.dsdbm_virtual_matrix_assignment, recordNumber, clearValuesWhenNewAssignmentTypeIsGroupOrIndividual);
            }

            // When the stored type is network and the requested type is not, the cross-mapping
            // fields are queued for a reset to their defaults.
            if (assignmentType != uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_NETWORK
                && assignmentsItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(recordNumber) == (int)uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_NETWORK)
            {
                Action<int> revertCrossNetworkAssignmentValuesToDefaults = record =>
                {
                    RevertCrossNetworkAssignmentToDefaultValues(assignmentsItem, recordNumber);
                };

                cleanup.AddAction(assignmentsItem.ItemID, recordNumber, revertCrossNetworkAssignmentValuesToDefaults);
            }

            // Confirmation is asked only when a message was added. If the user declines, the
            // method returns false and skips every queued action.
            if (cleanup.HasMessages && !tier.Messenger.ConfirmDependentChanges(cleanup.ConfirmationQuestion, cleanup.GetMessages()))
            {
                return false;
            }

            // Actions run only here, after every check and the confirmation have passed.
            if (cleanup.HasWorkTodo)
            {
                cleanup.ExecuteCleanupActions();
            }

            return true;
        }

        /// <summary>
        /// Refuses the change when the conventional channel zone combo would be empty; otherwise it
        /// queues an action that configures the record from those zones.
        /// </summary>
        public bool ValidateAssignmentTypeChangedToConventionalChannel(Itier tier,
                                                                       int recordNumber,
                                                                       DependencyCleanup cleanup)
        {
            IEnumerable<string> zones = GetConventionalZoneComboItems(tier.CurrentProvider, uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_CHANNEL);
            if (!zones.Any())
            {
                tier.Messenger.MsgBox(Resources.CannotChangeAssignmentTypeToConvChannelMustHaveVisibleChannel, MsgBoxStyle.Exclamation);
                return false;
            }

            // The zone sequence is turned into a list only when the action runs. The per-zone
            // channel lookup is passed as a delegate so one shared helper can serve both
            // conventional types.
            Action<int> configureCodeplugForConventionalChannelAssignment = record =>
            {
                OnAssignmentTypeChangedToConventionalChannelOrGroup(tier,
                                                    record,
                                                    zones.ToList(),
                                                    (provider, zoneId) => GetChannelsInConventionalZoneForAssignment(provider, zoneId));
            };

            cleanup.AddAction((int)dsdbm_items_main.dsdbm_virtual_matrix_assignment,
                              recordNumber,
                              configureCodeplugForConventionalChannelAssignment);
            return true;
        }

        /// <summary>
        /// Mirrors the channel variant: it requires at least one zone in the conventional group
        /// combo and queues the shared helper with the scan-group lookup defined at the top of this
        /// file.
        /// </summary>
        public bool ValidateAssignmentTypeChangedToConventionalGroup(Itier tier,
                                                                     int recordNumber,
                                                                     DependencyCleanup cleanup)
        {
            IEnumerable<string> zones = GetConventionalZoneComboItems(tier.CurrentProvider, uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_GROUP);
            if (!zones.Any())
            {
                tier.Messenger.MsgBox(Resources.CannotChangeAssignmentTypeToConvGroupMustHaveAScanGroup, MsgBoxStyle.Exclamation);
                return false;
            }

            Action<int> configureCodeplugForConventionalGroupAssignment = record =>
            {
                OnAssignmentTypeChangedToConventionalChannelOrGroup(tier,
                                                    record,
                                                    zones.ToList(),
                                                    (provider, zoneId) => GetScanGroupsInConventionalZoneForAssignment(provider, zoneId));
            };


            cleanup.AddAction((int)dsdbm_items_main.dsdbm_virtual_matrix_assignment,
                              recordNumber,
                              configureCodeplugForConventionalGroupAssignment);

            return true;
        }

        /// <summary>
        /// Puts the network, workgroup and zone cross-mapping fields of the record back to each
        /// field's default value.
        /// </summary>
        private void RevertCrossNetworkAssignmentToDefaultValues(IdbItem assignmentsItem,
                                                        int recordNumber)
        {
            assignmentsItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK"].set_ValueLong(recordNumber, assignmentsItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK"].DefaultValueLong);
            assignmentsItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP"].set_ValueString(recordNumber, assignmentsItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP"].DefaultValueString);
            assignmentsItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE"].set_ValueString(recordNumber, assignmentsItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE"].DefaultValueString);
        }

        /// <summary>
        /// Decides whether the requested type may be given to the edited cell and to every record
        /// that shares its identity. For each matching record of a conventional channel,
        /// conventional group or network change, the startup zone and workgroup settings are
        /// compared with the record. The change is refused with a message when the startup-matching
        /// cells of allowed types on this network satisfy HasOnlyOneElement.
        /// </summary>
        private bool ValidateAssignmentTypeChangeForSelectorStartup(Itier tier,
                                                                    uimpdm_matrixElementType_t assignmentType,
                                                                    int recordNumber)
        {
            Iprovider provider = tier.CurrentProvider;

            IdbItem assignmentsItem = provider.Items[(int)TierSupport.gobjLocalTier.DmrAssignments.VirtualItemNumber];
            IdbField assignmentZoneNameField = assignmentsItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"];
            String zoneName = assignmentZoneNameField.get_ValueString(recordNumber);
            IdbField assignmentNameField = assignmentsItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME"];
            IdbField assignmentWorkgoupNameField = assignmentsItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"];
            String workgroupName = assignmentWorkgoupNameField.get_ValueString(recordNumber);
            string assignmentName = assignmentNameField.get_ValueString(recordNumber);
            // The network is read from the edited record and used for every matched record below.
            int network = assignmentsItem.Fields["DSDBM_MATRIX_NETWORK_ID"].get_ValueLong(recordNumber);

            // By default a record matches when both its zone name and its workgroup name equal
            // those of the edited record.
            Func<int, bool> assignmentsPredicate =
                            r => assignmentZoneNameField.get_ValueString(r) == zoneName
                                 && assignmentWorkgoupNameField.get_ValueString(r) == workgroupName;

            // A non-empty assignment name replaces the zone and workgroup match rather than
            // narrowing it.
            if (!string.IsNullOrEmpty(assignmentName))
            {
                assignmentsPredicate = r => assignmentNameField.get_ValueString(r) == assignmentName;
            }

            IEnumerable<int> recordNumbersForAssignment = assignmentsItem.RecordNumbers.Where(assignmentRecord => assignmentsPredicate(assignmentRecord));

            // The first record of the current MPT network id field supplies the record number used
            // to read the startup names from the general configuration item.
            int startupNetworkRecordNumber = (int)provider.get_Field("DSDBM_CURRENT_MPT_NETWORK_ID").get_ValueLong(1);

            IdbItem generalConfigurationItem = provider.Items[120];

            // Materialised before the loop because the predicate closes over zoneName,
            // workgroupName and assignmentName, which the loop reassigns. A deferred Where would
            // otherwise match on values that change as the loop runs.
            int[] applicableAssignmentsRecordNumbers = recordNumbersForAssignment.ToArray();
            foreach (int _id in applicableAssignmentsRecordNumbers)
            {
                // These locals now describe the matched record, both for the startup comparison
                // and for the message text.
                zoneName = assignmentZoneNameField.get_ValueString(_id);
                workgroupName = assignmentWorkgoupNameField.get_ValueString(_id);
                assignmentName = assignmentNameField.get_ValueString(_id);

                // This test depends only on the requested type. For any other type no record is
                // checked and the method returns true.
                if (assignmentType != uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_CHANNEL
                    && assignmentType != uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_GROUP
                    && assignmentType != uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_NETWORK)
                    continue;
                string activeStartupZone = generalConfigurationItem.Fields["DSDBM_DMR_STARTUP_ZONE_NAME"].get_ValueString(startupNetworkRecordNumber);
                String startupWorkgroup = generalConfigurationItem.Fields["DSDBM_DMR_STARTUP_WORKGROUP_NAME"].get_ValueString(startupNetworkRecordNumber);
                // Applies only when one side of the startup setting names this cell and the other
                // side is the selector placeholder. Because && binds tighter than ||, this reads
                // as two complete alternatives.
                if (activeStartupZone == zoneName && startupWorkgroup == Resources.FromSelector ||
                                            activeStartupZone == Resources.FromSelector && startupWorkgroup == workgroupName)
                {
                    var allowedAssignmentTypes = TierSupport.gobjLocalTier.DmrWorkgroups.AssignmentTypesAllowedForStartupZone();

                    // Collects cells on the same network whose type is in the allowed startup set
                    // and whose zone and workgroup fit the startup setting, with the placeholder
                    // acting as a wildcard. For example, startup zone Z1 with the workgroup from
                    // the selector matches every allowed-type cell in Z1 on this network.
                    IEnumerable<int> assignmentsMatchingChange = from assignmentRecord in assignmentsItem.RecordNumbers
                                                                 let assignmentTypeForCell = (uimpdm_matrixElementType_t)assignmentsItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(assignmentRecord)
                                                                 let networkNum = (int)assignmentsItem.Fields["DSDBM_MATRIX_NETWORK_ID"].get_ValueLong(assignmentRecord)
                                                                 let zone = assignmentZoneNameField.get_ValueString(assignmentRecord)
                                                                 let workgroup = assignmentWorkgoupNameField.get_ValueString(assignmentRecord)
                                                                 where activeStartupZone == Resources.FromSelector || zone == activeStartupZone
                                                                 where startupWorkgroup == Resources.FromSelector || workgroup == startupWorkgroup
                                                                 where networkNum == network && allowedAssignmentTypes.Contains(assignmentTypeForCell)
                                                                 select assignmentRecord;

                    // The message format is chosen by which side of the startup setting holds the
                    // placeholder, and both formats receive the matched record's workgroup and
                    // zone names.
                    if (assignmentsMatchingChange.HasOnlyOneElement())
                    {
                        String message = null;

                        if (activeStartupZone == Resources.FromSelector)
                        {
                            message = String.Format(Resources.AssignmentType_Change_Not_Allowed_Workgroup_Referenced_by_Startup_Workgroup, workgroupName, zoneName);
                        }
                        else
                        {
                            message = String.Format(Resources.AssignmentType_Change_Not_Allowed_Zone_Referenced_by_Startup_Zone, zoneName, workgroupName);
                        }
                        tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation);

                        return false;
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// Finds raw assignment records whose cross-mapping network, workgroup and zone equal this
        /// record's network, workgroup and zone. For each one it adds a removal message naming that
        /// record and reports its deletion through the cleanup, so the user sees these records
        /// before confirming.
        /// </summary>
        private void CleanupAnyCrossNetworkAssignmentsPointingAtAssignment(Itier tier,
                                                                           int recordNumber,
                                                                           DependencyCleanup cleanup)
        {
            Iprovider provider = tier.CurrentProvider;

            IdbItem rawAssignmentItem = provider.Items[(int)dsdbm_items_main.dsdbm_virtual_matrix_assignment_raw];
            IdbItem assignmentItem = provider.Items[(int)dsdbm_items_main.dsdbm_virtual_matrix_assignment];

            int networkId = (int)assignmentItem.Fields["DSDBM_MATRIX_NETWORK_ID"].get_ValueLong(recordNumber);
            String workgroupName = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"].get_ValueString(recordNumber);
            String zoneName = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"].get_ValueString(recordNumber);

            // The query is deferred, so it is evaluated by Any and again by the loop.
            IEnumerable<int> crossNetworkAssignmentsPointingAtOneToRemove = rawAssignmentItem.RecordNumbers.Where(
                rawAssignmentRecordNumber =>
                rawAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK"].get_ValueLong(rawAssignmentRecordNumber) == networkId
                && rawAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP"].get_ValueString(rawAssignmentRecordNumber) == workgroupName
                && rawAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE"].get_ValueString(rawAssignmentRecordNumber) == zoneName);

            if (crossNetworkAssignmentsPointingAtOneToRemove.Any())
            {
                foreach (int crossNetworkRecordToDelete in crossNetworkAssignmentsPointingAtOneToRemove)
                {
                    cleanup.AddMessage(rawAssignmentItem.ItemID,
                                       Resources.TheFollowingCrossNetworkAssignmentsWillBeRemoved,
                                       FormatNetworkWorkgroupZone(tier.CurrentProvider, rawAssignmentItem, crossNetworkRecordToDelete));
                    ReportRecordsAndActionsForDeleteRecord(tier, crossNetworkRecordToDelete, cleanup, false, true, false);
                }
            }
        }

        /// <summary>
        /// Records pointing at this cell are reported first, and then the change is refused if no
        /// non-cross-network assignment exists on another network. On refusal the caller returns
        /// before confirmation, so those reports are dropped along with the cleanup.
        /// </summary>
        private bool OnAssignmentTypeChangedToCrossNetwork(Itier tier,
                                                           int recordNumber,
                                                           DependencyCleanup cleanup)
        {
            CleanupAnyCrossNetworkAssignmentsPointingAtAssignment(tier, recordNumber, cleanup);

            if (!DoNonCrossNetworkAssignmentsExistOnOtherNetworks(tier.CurrentProvider, recordNumber))
            {
                tier.Messenger.MsgBox(Resources.CrossNetworkRequiresAssignmentOnAnotherNetwork, MsgBoxStyle.Exclamation);

                return false;
            }

            IdbItem assignmentItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbm_virtual_matrix_assignment];


            // The queued action updates the cross-mapping zone before the workgroup, on whichever
            // record it is run for.
            Action<int> configureWorkgroupAndZoneForCrossNetwork = cleanRecord =>
                                                                       {
                                                                           UpdateCrossNetworkZoneValue(tier.CurrentProvider,
                                                                                                     cleanRecord);


                                                                           UpdateCrossNetworkWorkgroupValue(
                                                                               tier.CurrentProvider,
                                                                               cleanRecord);
                                                                       };

            cleanup.AddAction(assignmentItem.ItemID,
                              recordNumber,
                              configureWorkgroupAndZoneForCrossNetwork);

            return true;
        }

        /// <summary>
        /// Keeps the current cross-mapping zone if it is among the allowed zones and otherwise
        /// writes the first allowed zone. With no allowed zones the field is left as it is. For
        /// example, current Z9 with allowed Z1 and Z2 becomes Z1.
        /// </summary>
        public void UpdateCrossNetworkZoneValue(Iprovider provider,
                                                int assignmentRecordNumber)
        {
            IdbItem assignmentItem = provider.Items[(int)dsdbm_items_main.dsdbm_virtual_matrix_assignment];
            IdbField networkTieZoneField = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE"];
            String currentZone = networkTieZoneField.get_ValueString(assignmentRecordNumber);

            IEnumerable<string> allowedZones = GetAllowedZonesForCrossNetworkAssignment(provider, assignmentRecordNumber);

            if (!allowedZones.Contains(currentZone) && allowedZones.Any())
            {
                networkTieZoneField.set_ValueString(assignmentRecordNumber, allowedZones.First());
            }
        }

        /// <summary>
        /// Applies the same rule as the zone update to the cross-mapping workgroup: keep it if
        /// allowed, otherwise take the first allowed value, and leave it unchanged when none are
        /// allowed.
        /// </summary>
        public void UpdateCrossNetworkWorkgroupValue(Iprovider provider,
                                                     int assignmentRecordNumber)
        {
            IdbItem assignmentItem = provider.Items[(int)dsdbm_items_main.dsdbm_virtual_matrix_assignment];
            IdbField networkTieWorkgroupField = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP"];
            String currentWorkgroup = networkTieWorkgroupField.get_ValueString(assignmentRecordNumber);

            IEnumerable<string> allowedWorkgroups = GetAllowedWorkgroupsForCrossNetworkAssignment(provider, assignmentRecordNumber);
            if (!allowedWorkgroups.Contains(currentWorkgroup.ToString()) && allowedWorkgroups.Any())
            {
                networkTieWorkgroupField.set_ValueString(assignmentRecordNumber, allowedWorkgroups.First());
            }
        }

        /// <summary>
        /// Returns false at the first network record whose id has no raw assignment records, and
        /// true when every network has at least one; an empty network item also gives true.
        /// </summary>
        public virtual bool DoAssignmentsExistOnAllNetworks(Iprovider provider)
        {
            IdbItem networksItem = provider.Items[(int)dsdbm_items_main.dsdbm_mpt_network_id];
            foreach (int networkRecord in networksItem.RecordNumbers)
            {
                int networkId = (int)networksItem.Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(networkRecord);

                IdbItem rawAssignmentItem = provider.Items[(int)dsdbm_items_main.dsdbm_virtual_matrix_assignment_raw];

                // The projection to 1 only serves the existence test below, so the record values
                // themselves are never used.
                IEnumerable<int> zonesOnThisNetwkork = rawAssignmentItem.RecordNumbers.Where(
                    rawRecordNumber => rawAssignmentItem.Fields["DSDBM_MATRIX_NETWORK_ID"].get_ValueLong(rawRecordNumber) == networkId)
                    .Select(rawRecordNumber => 1);
                if (!zonesOnThisNetwkork.Any())
                {
                    return false;
                }
            }
            return true;
        }
        #endregion
    }
}
