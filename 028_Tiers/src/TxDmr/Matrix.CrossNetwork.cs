/*
 * Checks and applies changes to virtual matrix assignment records, in particular changes of
 * assignment type and the cross-network mapping that a cross-network assignment carries. The popup
 * validation path runs a type-specific check, then copies the record to same-named records, then
 * refreshes selector combo values. The type-change path runs several refusal checks that show a
 * message box and return false, then gathers messages and deferred actions in one
 * DependencyCleanup. Nothing is written until the user confirms those messages, and only then are
 * the queued actions run. Record data is read through the current provider's items and fields,
 * indexed by record number.
 */
using System;
using System.Diagnostics.CodeAnalysis;
using System.Linq;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using Garteno.DataSchema.Torso;
using Garteno.Utilities;
using Types;
using TerminalSupportSoftwareResources.Properties;
using XpaCore;

namespace Tiers.TxDmr
{
    public partial class Matrix
    {
        /// <summary>
        /// Reads the element type stored in the record and runs at most one validator for it: dial
        /// string, individual call or group call. Any other type counts as valid, because the
        /// result starts as success. On failure the validator's message is shown and false is
        /// returned.
        /// </summary>
        private bool IsAssignmentValid(Itier tier, int recordNumber)
        {
            var assignmentItem = tier.CurrentProvider.Items[DsdbmItems.Main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT];
            var matrixElementType = (uimpdm_matrixElementType_t) assignmentItem.Fields[DsdbmFields.Main.DSDBM_MATRIX_ELEMENT_TYPE].get_ValueLong(recordNumber);

            var validationResult = ValidationResult.Success();

            if (matrixElementType == uimpdm_matrixElementType_t.kMatrixElementDialString)
            {
                validationResult = ValidateDialStringAssignment(assignmentItem, recordNumber);
            }

            if (matrixElementType == uimpdm_matrixElementType_t.kMatrixElementIndivCall)
            {
                validationResult = ValidateIndividualAssignment(tier, recordNumber);
            }

            if (matrixElementType == uimpdm_matrixElementType_t.kMatrixElementGroupCall)
            {
                validationResult = ValidateGroupAssignment(tier, recordNumber);
            }

            if (!validationResult.Successful)
            {
                tier.Messenger.MsgBox(validationResult.ErrorMessage , MsgBoxStyle.Exclamation);
                return false;
            }
            
            return true;
        }

        /// <summary>
        /// Applies only under the master-stepped dialling scheme; under any other scheme it returns
        /// success without reading the record.
        /// </summary>
        private ValidationResult ValidateIndividualAssignment(Itier tier, int recordNumber)
        {
            if (TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentDiallingScheme(tier.CurrentProvider) != dsdbm_diallingScheme_t.kDiallingSchemeMasterStepped)
            {
                // This does not apply unless we are in master stepped dial scheme
                return ValidationResult.Success();
            }

            var assignmentItem = tier.CurrentProvider.Items[DsdbmItems.Main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT];
            int individualCallPrefix = assignmentItem.Fields[DsdbmFields.Main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX].get_ValueLong(recordNumber);
            int individualCallIdent = assignmentItem.Fields[DsdbmFields.Main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT].get_ValueLong(recordNumber);

            var currentNetwork = TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkId(tier.CurrentProvider);
            
            // The prefix and ident must lie in the MPT1327 fleet of the provider's current
            // network, or the assignment fails with a resource message.
            if (!TierSupport.gobjLocalTier.FleetIdentity.IsIndividualPrefixAndIdentInMPT1327Fleet(tier.CurrentProvider , currentNetwork, individualCallPrefix, individualCallIdent))
            {
                return ValidationResult.Failure(Resources.IndividualAssignmentInvaliid);
            }

            return ValidationResult.Success();
        }

        /// <summary>
        /// Same dialling-scheme gate as the individual check, and it reads the same
        /// talkgroup/individual prefix and ident fields of the record.
        /// </summary>
        private ValidationResult ValidateGroupAssignment(Itier tier, int recordNumber)
        {
            if (TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentDiallingScheme(tier.CurrentProvider) != dsdbm_diallingScheme_t.kDiallingSchemeMasterStepped)
            {
                // This does not apply unless we are in master stepped dial scheme
                return ValidationResult.Success();
            }

            var assignmentItem = tier.CurrentProvider.Items[DsdbmItems.Main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT];
            int groupCallPrefix = assignmentItem.Fields[DsdbmFields.Main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX].get_ValueLong(recordNumber);
            int groupCallIdent = assignmentItem.Fields[DsdbmFields.Main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT].get_ValueLong(recordNumber);

            var currentNetwork = TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkId(tier.CurrentProvider);

            // An ident of zero is rejected before the fleet lookup, so for example prefix 5 with
            // ident 0 fails here whatever the fleet holds.
            if (groupCallIdent == 0)
            {
                return ValidationResult.Failure(Resources.GroupIdentCannotBeZero);
            }

            // The lookup is made against the local talkgroup item on the current network, with a
            // final false argument.
            if (!TierSupport.gobjLocalTier.FleetIdentity.IsGroupPrefixAndIdentInMPT1327Fleet(tier.CurrentProvider, DsdbmItems.Main.DSDBM_LOCAL_TALKGROUP, currentNetwork, groupCallPrefix, groupCallIdent, false))
            {
                return ValidationResult.Failure(Resources.GroupAssignmentInvaliid);
            }

            return ValidationResult.Success();
        }

        /// <summary>
        /// A null or empty dial string fails; any non-empty text passes, since no format check is
        /// made here.
        /// </summary>
        private ValidationResult ValidateDialStringAssignment(IdbItem assignmentItem, int recordNumber)
        {
            if ( string.IsNullOrEmpty(assignmentItem.Fields[DsdbmFields.Main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING].get_ValueString(recordNumber))  )
            {
                return ValidationResult.Failure(Resources.PleaseSpecifyDialString);
            }

            return ValidationResult.Success();
        }

        /// <summary>
        /// Finds which assignment record the popup edits by reading a record number from record 1
        /// of the current-workgroup assignment item, then validates that record.
        /// </summary>
        internal bool OnFormValidateAssignmentPopup(Itier tier)
        {
            var currentAssignmentItem = tier.CurrentProvider.Items[DsdbmItems.Main.DSDBM_DMR_CURRENT_WORKGROUP_MATRIX_ASSIGNMENT];
            int currentWorkgroupAssignmentRecord = currentAssignmentItem.Fields[DsdbmFields.Main.DSDBM_DMR_CURRENT_WORKGROUP_MATRIX_ASSIGNMENT].get_ValueLong(1);
            return OnFormValidateAssignmentPopup(tier, currentWorkgroupAssignmentRecord);
        }

        internal bool OnFormValidateAssignmentPopup(Itier tier, int recordNumber)
        {
            // Validation comes first, so an invalid record is never copied to other records.
            if (!IsAssignmentValid(tier, recordNumber))
            {
                return false;
            }

            // Copying to records with the same name happens only after the record is valid; if the
            // copy reports false, the combo refresh is skipped.
            if (!CopyAssignmentToRecordsWithMatchingName(tier, recordNumber))
            {
                return false;
            }

            // Runs last so the selector combo values reflect the copied assignments, for the
            // dial-string 16-way portable assignment kind.
            TierSupport.gobjLocalTier.TrunkedSelectors.AssignNewComboValuesIfRequired(tier, iohp_portable16WayAssignment_t.kPort16WayDialString);

            return true;
        }

        // Called after PIC06 (assignment type changed) to deal with dependencies caused by the change.
        // Returns true if the user accepts the cleanup or there is no cleanup to do, false if the user rejects.
        public bool OnAssignmentTypeChanged(Itier tier, uimpdm_matrixElementType_t assignmentType, int recordNumber)
        {
            // One cleanup object gathers every message and deferred action from the checks below,
            // so the user confirms them all at once.
            var cleanup = new DependencyCleanup(Resources.ChangingAssignmentTypeWillAffectOtherDataDoYouWishToContinue);

            var assignmentsItem = tier.CurrentProvider.Items[(int) TierSupport.gobjLocalTier.DmrAssignments.VirtualItemNumber];
            var workgroupName = assignmentsItem.Fields[DsdbmFields.Main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME].get_ValueString(recordNumber);

            // A hidden workgroup can only carry a group call assignment; any other requested type
            // is refused at once, before any cleanup is queued.
            if (assignmentType != uimpdm_matrixElementType_t.kMatrixElementGroupCall && TierSupport.gobjLocalTier.DmrWorkgroups.IsWorkgroupHidden(tier.CurrentProvider, workgroupName))
            {
                tier.Messenger.MsgBox(Resources.HiddenWorkgroupCannotHaveAssignmentTypeOtherThanGroup, MsgBoxStyle.Exclamation);
                return false;
            }

            // Refuses the change when it would remove the only assignment that the network's
            // startup zone or workgroup selection relies on.
            if (!ValidateAssignmentTypeChangeForSelectorStartup(tier, assignmentType, recordNumber))
            {
                return false;
            }

            // Refuses the change when the record is the network's GPS default zone and workgroup
            // and the new type is not allowed there.
            if (!ValidateGpsDefaultZoneAndWorkgroupOnAssignmentTypeChange(tier.CurrentProvider, tier.Messenger, recordNumber, assignmentType))
            {
                return false;
            }

            // The workgroup handling receives the shared cleanup, so whatever it adds is confirmed
            // and executed together with the actions queued here.
            TierSupport.gobjLocalTier.DmrWorkgroups.OnChangeAssignmentType(tier, assignmentType, recordNumber, cleanup);

            // Each target type has its own check; a failed check returns false before
            // confirmation, so the actions already queued never run.
            if (assignmentType == uimpdm_matrixElementType_t.kMatrixElementConvChannel)
            {
                if (!ValidateAssignmentTypeChangedToConventionalChannel(tier, recordNumber, cleanup))
                {
                    return false;
                }
            }

            if (assignmentType == uimpdm_matrixElementType_t.kMatrixElementConvGroup)
            {
                if (!ValidateAssignmentTypeChangedToConventionalGroup(tier, recordNumber, cleanup))
                {
                    return false;
                }
            }

            if (assignmentType == uimpdm_matrixElementType_t.kMatrixElementCrossNetwork)
            {
                if (!OnAssignmentTypeChangedToCrossNetwork(tier, recordNumber, cleanup))
                {
                    return false;
                }
            }
            
            // For group and individual calls a reset of the MPT1343 number to 0 is queued rather
            // than done now, so it only happens if the user confirms.
            if (assignmentType  == uimpdm_matrixElementType_t.kMatrixElementGroupCall || assignmentType == uimpdm_matrixElementType_t.kMatrixElementIndivCall)
            {
                // Explicitly set the MPT1343 value back to zero, as it should not be used for any assignment type other than a Garteno Talkgroup
                var item = tier.CurrentProvider.Items[DsdbmItems.Main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT];
                
                // ReSharper disable once ImplicitlyCapturedClosure
                Action<int> resetMPT1343ToDefaultValue = record => item.Fields[DsdbmFields.Main.DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER].set_ValueLong(record, 0);
                cleanup.AddAction(DsdbmItems.Main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT, recordNumber, resetMPT1343ToDefaultValue);
            }

            // When the record's stored element type is cross network but the requested type is
            // not, the cross-mapping network, workgroup and zone are queued to revert to their
            // defaults for this record.
            if (assignmentType != uimpdm_matrixElementType_t.kMatrixElementCrossNetwork)
            {
                bool currentMatrixElementTypeIsCrossNetwork = assignmentsItem.Fields[DsdbmFields.Main.DSDBM_MATRIX_ELEMENT_TYPE].get_ValueLong(recordNumber) == (int)uimpdm_matrixElementType_t.kMatrixElementCrossNetwork;
                if (currentMatrixElementTypeIsCrossNetwork)
                {
                    // ReSharper disable once ImplicitlyCapturedClosure
                    Action<int> resetMatrixElementToDefaultValue = record => RevertCrossNetworkAssignmentToDefaultValues(assignmentsItem, recordNumber);
                    cleanup.AddAction(assignmentsItem.ItemID, recordNumber, resetMatrixElementToDefaultValue);
                }
            }
            
            // The confirmation dialog is only raised when there are messages; if the user
            // declines, false is returned and no queued action has run.
            if ( cleanup.HasMessages && ! tier.Messenger.RaiseConfirmDependentChanges(cleanup.ConfirmationQuestion, cleanup.GetMessages()) )
            {
                return false; // User rejected the cleanup messages
            }

            // Actions run only after the confirmation step, which keeps every record unchanged
            // when any check or the user refuses.
            if (cleanup.HasWorkTodo)
            {
                cleanup.ExecuteCleanupActions();
            }

            return true;
        }

        /// <summary>
        /// Returns true at once when the new type is in the list allowed for the GPS default zone.
        /// Otherwise it refuses only when the record's zone and workgroup both equal the GPS
        /// default zone and workgroup of the current network's parameters record.
        /// </summary>
        [SuppressMessage("ReSharper", "UseObjectOrCollectionInitializer")]
        public virtual bool ValidateGpsDefaultZoneAndWorkgroupOnAssignmentTypeChange(Iprovider provider, ITransMessage messenger, int assignmentRecordNumber, uimpdm_matrixElementType_t newAssignmentType)
        {
            var assignmentTypesAllowedForGpsDefaultZone = TierSupport.gobjLocalTier.DmrWorkgroups.AssignmentTypesAllowedForGpsDefaultZone();
            if (assignmentTypesAllowedForGpsDefaultZone.Contains(newAssignmentType))
            {
                return true;
            }

            var torso = provider.Torso();
            var assignmentItem = torso.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT;
            var assignmentRow = assignmentItem[assignmentRecordNumber];
            string assignmentZoneName = assignmentRow.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME;

            
            var network = torso.DSDBM_MPT_DATA_PARAMETERS;
            int networkRecordNumber = TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkRecordNumber(provider);
            var networkRow = network[networkRecordNumber];

            if ( networkRow.DSDBM_GPS_DEFAULT_ZONE_NAME != assignmentZoneName)
            {
                return true; // GPS default zone not being deleted 
            }

            // With the replace-workgroup-name flag set, the record's own assignment name is
            // compared instead of its workgroup name, so for example a record named "North" with
            // the flag set must match a default workgroup of "North".
            string assignmentWorkgroupName = assignmentRow.DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME.ToBool() ? assignmentRow.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME : assignmentRow.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME;
            if (networkRow.DSDBM_GPS_DEFAULT_WORKGROUP_NAME != assignmentWorkgroupName)
            {
                return true; // GPS default workgroup not being deleted
            }

            var matrixElementTypeField = provider.Torso().DSDBM_VIRTUAL_MATRIX_ASSIGNMENT.DSDBM_MATRIX_ELEMENT_TYPE;
            // Turns each allowed type into its display string from the element type field's enum
            // strings, for the message.
            var allowedAssignmentTypes = assignmentTypesAllowedForGpsDefaultZone.Select(assignmentType => matrixElementTypeField.GetEnumString((int)assignmentType));
            var newLine = Environment.NewLine;
            // Starts with a newline so the list begins under the message text; allowed types A and
            // B give "\nA\nB".
            var joinedTypes = newLine + string.Join(newLine, allowedAssignmentTypes);

            messenger.MsgBox(Resources.AssignmentUsedInDefaultGps, MsgBoxStyle.Exclamation, joinedTypes);
            return false;
        }
        
        /// <summary>
        /// Refuses when no conventional zone offers a channel for this type. Otherwise it queues an
        /// action that later, with the zone list, reassigns the record using the channels in each
        /// zone.
        /// </summary>
        public bool ValidateAssignmentTypeChangedToConventionalChannel(Itier tier, int recordNumber, DependencyCleanup cleanup)
        {
            var zones = GetConventionalZoneComboItems(tier.CurrentProvider, uimpdm_matrixElementType_t.kMatrixElementConvChannel);
            if (!zones.Any())
            {
                tier.Messenger.MsgBox(Resources.CannotChangeAssignmentTypeToConvChannelMustHaveVisibleChannel, MsgBoxStyle.Exclamation);
                return false;
            }

            // The zone sequence is turned into a list only when the action runs, not when it is
            // queued.
            void restoreChannels(int record) => OnAssignmentTypeChangedToConventionalChannelOrGroup(tier, record, zones.ToList(), (provider, zone) => GetChannelsInConventionalZoneForAssignment(provider, zone));
            cleanup.AddAction(DsdbmItems.Main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT, recordNumber, restoreChannels);
            return true;
        }

        /// <summary>
        /// Same shape as the conventional channel check, but zones must offer a scan group, and the
        /// queued action uses scan groups per zone.
        /// </summary>
        public bool ValidateAssignmentTypeChangedToConventionalGroup(Itier tier, int recordNumber, DependencyCleanup cleanup)
        {
            var zones = GetConventionalZoneComboItems(tier.CurrentProvider, uimpdm_matrixElementType_t.kMatrixElementConvGroup);
            if (!zones.Any())
            {
                tier.Messenger.MsgBox(Resources.CannotChangeAssignmentTypeToConvGroupMustHaveAScanGroup, MsgBoxStyle.Exclamation);
                return false;
            }

            void restoreScanGroups(int record) => OnAssignmentTypeChangedToConventionalChannelOrGroup(tier, record, zones.ToList(), (provider, zone) => GetScanGroupsInConventionalZoneForAssignment(provider, zone));
            cleanup.AddAction(DsdbmItems.Main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT, recordNumber, restoreScanGroups);
            return true;
        }
        
        /// <summary>
        /// Puts the cross-mapping network, workgroup and zone of one record back to each field's
        /// default value.
        /// </summary>
        private void RevertCrossNetworkAssignmentToDefaultValues(IdbItem assignmentsItem, int recordNumber)
        {
            assignmentsItem.Fields[DsdbmFields.Main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK].set_ValueLong(recordNumber, assignmentsItem.Fields[DsdbmFields.Main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK].DefaultValueLong);
            assignmentsItem.Fields[DsdbmFields.Main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP].set_ValueString(recordNumber, assignmentsItem.Fields[DsdbmFields.Main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP].DefaultValueString);
            assignmentsItem.Fields[DsdbmFields.Main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE].set_ValueString(recordNumber, assignmentsItem.Fields[DsdbmFields.Main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE].DefaultValueString);
        }

        /// <summary>
        /// Collects the records that share this assignment: those with the same zone and workgroup,
        /// or, when the assignment has a name, every record with that name. For each, it checks
        /// whether the startup settings of the current network refer to it.
        /// </summary>
        private bool ValidateAssignmentTypeChangeForSelectorStartup(Itier tier, uimpdm_matrixElementType_t assignmentType, int recordNumber)
        {
            var provider = tier.CurrentProvider;
            var assignmentsItem = provider.Items[(int) TierSupport.gobjLocalTier.DmrAssignments.VirtualItemNumber];

            var assignmentZoneNameField = assignmentsItem.Fields[DsdbmFields.Main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME];
            string zoneName = assignmentZoneNameField.get_ValueString(recordNumber);
            var assignmentNameField = assignmentsItem.Fields[DsdbmFields.Main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME];
            var assignmentWorkgoupNameField = assignmentsItem.Fields[DsdbmFields.Main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME];
            string workgroupName = assignmentWorkgoupNameField.get_ValueString(recordNumber);
            string assignmentName = assignmentNameField.get_ValueString(recordNumber);

            // The network comes from the changed record and stays fixed, even though the loop
            // below may visit records with the same name.
            int network = assignmentsItem.Fields[DsdbmFields.Main.DSDBM_MATRIX_NETWORK_ID].get_ValueLong(recordNumber);
            
            Func<int, bool> assignmentsPredicate = (r) => assignmentZoneNameField.get_ValueString(r) == zoneName 
                && assignmentWorkgoupNameField.get_ValueString(r) == workgroupName;

            if (!string.IsNullOrEmpty(assignmentName))
            {
                // A non-empty name replaces the zone/workgroup match, so records are matched by
                // name alone.
                assignmentsPredicate = (r) => assignmentNameField.get_ValueString(r) == assignmentName; // unique in a network, so allow for that
            }

            var assignmentRecords = assignmentsItem.RecordNumbers.Where(assignmentRecord => assignmentsPredicate(assignmentRecord));
            int currentNetworkId = provider.get_Field(DsdbmFields.Main.DSDBM_CURRENT_MPT_NETWORK_ID).get_ValueLong(DsdbmWorkingRecords.CURRENT);
            var startupItem = provider.Items[DsdbmItems.Main.DSDBM_DMR_STARTUP];
            
            // The matches are put into an array before the loop, and zoneName, workgroupName and
            // assignmentName are overwritten with each visited record's values, which the message
            // then uses.
            foreach (var assignmentRecord in assignmentRecords.ToArray())
            {
                zoneName = assignmentZoneNameField.get_ValueString(assignmentRecord);
                workgroupName = assignmentWorkgoupNameField.get_ValueString(assignmentRecord);
                assignmentName = assignmentNameField.get_ValueString(assignmentRecord);

                switch (assignmentType)
                {
                    // Only a change to conventional channel, conventional group or cross network
                    // is checked; any other target type passes this method.
                    case uimpdm_matrixElementType_t.kMatrixElementConvChannel:
                    case uimpdm_matrixElementType_t.kMatrixElementConvGroup:
                    case uimpdm_matrixElementType_t.kMatrixElementCrossNetwork:
                        // Startup zone and workgroup are read with the current network id used as
                        // the record number of the startup item.
                        string startupZone = startupItem.Fields[DsdbmFields.Main.DSDBM_DMR_STARTUP_ZONE_NAME].get_ValueString(currentNetworkId);
                        string startupWorkgroup = startupItem.Fields[DsdbmFields.Main.DSDBM_DMR_STARTUP_WORKGROUP_NAME].get_ValueString(currentNetworkId);

                        // The startup refers to this record when it names the record's zone with
                        // the workgroup taken from the selector, or names its workgroup with the
                        // zone taken from the selector.
                        if (startupZone == zoneName && startupWorkgroup == Resources.FromSelector || 
                            startupZone == Resources.FromSelector && startupWorkgroup == workgroupName)
                        {
                            var allowedAssignmentTypes = TierSupport.gobjLocalTier.DmrWorkgroups.AssignmentTypesAllowedForStartupZone();

                            // Builds, for every assignment record, its element type, network, zone
                            // and workgroup, so the filters below can narrow them.
                            var records = assignmentsItem.RecordNumbers
                                .Select((record) => new { record = record, matrixElement = assignmentsItem.Fields[DsdbmFields.Main.DSDBM_MATRIX_ELEMENT_TYPE] })
                                .Select((a) => new { a.record, a.matrixElement, assignmentTypeForCell = a.matrixElement.get_ValueLong(a.record) })
                                .Select((a) => new { a.record, a.matrixElement, a.assignmentTypeForCell, networkNum = assignmentsItem.Fields[DsdbmFields.Main.DSDBM_MATRIX_NETWORK_ID].get_ValueLong(a.record) })
                                .Select((a) => new { a.record, a.matrixElement, a.assignmentTypeForCell, a.networkNum, zone = assignmentZoneNameField.get_ValueString(a.record) })
                                .Select((a) => new { a.record, a.matrixElement, a.assignmentTypeForCell, a.networkNum, a.zone, workgroup = assignmentWorkgoupNameField.get_ValueString(a.record) });

                            // A fixed startup zone or workgroup narrows the candidates; a value
                            // taken from the selector leaves that part open. For example, startup
                            // zone "Z1" with the workgroup from the selector keeps only records in
                            // "Z1".
                            if (startupZone != Resources.FromSelector)
                            {
                                records = records.Where(a => a.zone == startupZone);
                            }

                            if (startupWorkgroup != Resources.FromSelector)
                            {
                                records = records.Where(a => a.workgroup == startupWorkgroup);
                            }

                            // The conflicting records are those on the changed record's network
                            // whose type is allowed for a startup zone.
                            var conflictingRecords =
                                records.Where(a => a.networkNum == network && allowedAssignmentTypes.Contains((uimpdm_matrixElementType_t) a.assignmentTypeForCell))
                                        .Select(a => a.record);

                            // When exactly one record qualifies, the change is refused, and the
                            // message names the workgroup or the zone depending on which startup
                            // part comes from the selector.
                            if (conflictingRecords.HasOnlyOneElement())
                            {
                                string messageToDisplay = null;
                                if (startupZone == Resources.FromSelector)
                                {
                                    messageToDisplay = string.Format(Resources.AssignmentType_Change_Not_Allowed_Workgroup_Referenced_by_Startup_Workgroup, workgroupName, zoneName);
                                }
                                else
                                {
                                    messageToDisplay = string.Format(Resources.AssignmentType_Change_Not_Allowed_Zone_Referenced_by_Startup_Zone, zoneName, workgroupName);
                                }

                                tier.Messenger.MsgBox(messageToDisplay, MsgBoxStyle.Exclamation);
                                return false;
                            }
                        }

                        break;
                    default:
                        break;
                }
            }

            return true;
        }

        /// <summary>
        /// Finds raw assignment records whose cross mapping points at this record's network,
        /// workgroup and zone, all three matching. For each, it adds a removal message and reports
        /// the delete dependencies of that record into the same cleanup.
        /// </summary>
        private void CleanupAnyCrossNetworkAssignmentsPointingAtAssignment(Itier tier , int recordNumber, DependencyCleanup cleanup)
        {
            var provider = tier.CurrentProvider;
            var rawAssignmentItem = provider.Items[DsdbmItems.Main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_RAW];
            var assignmentsItem = provider.Items[DsdbmItems.Main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT];
            var networkId = assignmentsItem.Fields[DsdbmFields.Main.DSDBM_MATRIX_NETWORK_ID].get_ValueLong(recordNumber);

            var workgroupName = assignmentsItem.Fields[DsdbmFields.Main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME].get_ValueString(recordNumber);
            var zoneName = assignmentsItem.Fields[DsdbmFields.Main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME].get_ValueString(recordNumber);

            var crossNetworkRecords = rawAssignmentItem.RecordNumbers
                .Where(rawAssignmentRecordNumber => rawAssignmentItem.Fields[DsdbmFields.Main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK].get_ValueLong(rawAssignmentRecordNumber) == networkId)
                .Where(rawAssignmentRecordNumber => rawAssignmentItem.Fields[DsdbmFields.Main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP].get_ValueString(rawAssignmentRecordNumber) == workgroupName)
                .Where(rawAssignmentRecordNumber => rawAssignmentItem.Fields[DsdbmFields.Main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE].get_ValueString(rawAssignmentRecordNumber) == zoneName);

            if (crossNetworkRecords.Any())
            {
                foreach (var crossNetworkRecord in crossNetworkRecords)
                {
                    cleanup.AddMessage(rawAssignmentItem.ItemID, Resources.TheFollowingCrossNetworkAssignmentsWillBeRemoved, FormatNetworkWorkgroupZone(tier.CurrentProvider, rawAssignmentItem, crossNetworkRecord));
                    // The named flags pass true for doNotPointOuttModuleId and false for
                    // doClearSearchingAssignmentRecords, along with a plain false, to the shared
                    // delete-reporting routine.
                    ReportRecordsAndActionsForDeleteRecord(tier, crossNetworkRecord, cleanup, false, doNotPointOuttModuleId: true, doClearSearchingAssignmentRecords: false);
                }
            }
        }
        
        /// <summary>
        /// Other cross-network assignments that point at this record are queued for removal first,
        /// since a cross-network record cannot be their target.
        /// </summary>
        private bool OnAssignmentTypeChangedToCrossNetwork(Itier tier, int recordNumber, DependencyCleanup cleanup)
        {
            CleanupAnyCrossNetworkAssignmentsPointingAtAssignment(tier, recordNumber, cleanup);

            // A cross-network assignment needs some non-cross-network assignment on another
            // network to map to; without one the change is refused.
            if (!DoNonCrossNetworkAssignmentsExistOnOtherNetworks(tier.CurrentProvider, recordNumber))
            {
                tier.Messenger.MsgBox(Resources.CrossNetworkRequiresAssignmentOnAnotherNetwork , MsgBoxStyle.Exclamation);
                return false;
            }

            var assignmentItem = tier.CurrentProvider.Items[DsdbmItems.Main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT];

            // ReSharper disable once ImplicitlyCapturedClosure
            Action<int> revertToDefaultZone = record => UpdateCrossNetworkZoneValue(tier.CurrentProvider, recordNumber);
            // The zone check is deferred so it runs after the confirmed type change, not while the
            // record still holds its earlier values.
            cleanup.AddAction(assignmentItem.ItemID, recordNumber, revertToDefaultZone);
            
            return true;
        }

        /// <summary>
        /// Keeps the record's cross-mapping zone if it is allowed. Otherwise it sets the zone to
        /// the first allowed zone, for example "B" when the current zone is "X" and the allowed
        /// zones are "B" and "C".
        /// </summary>
        public void UpdateCrossNetworkZoneValue(Iprovider provider, int assignmentRecordNumber)
        {
            // Ensure that selected zone is suitable
            var selectedZoneField = provider.Items[DsdbmItems.Main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT].Fields[DsdbmFields.Main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE];
            var currentZone = selectedZoneField.get_ValueString(assignmentRecordNumber);
            
            var allowedZones = GetAllowedZonesForCrossNetworkAssignment(provider, assignmentRecordNumber);

            // With no allowed zones the current value is left unchanged, because First would have
            // nothing to return.
            if (!allowedZones.Contains(currentZone) && allowedZones.Any())
            {
                selectedZoneField.set_ValueString(assignmentRecordNumber, allowedZones.First());
            }
        }
    }
}
