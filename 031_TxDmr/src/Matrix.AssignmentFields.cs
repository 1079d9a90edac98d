/*
 * Supports editing of virtual-matrix assignment records in item 2005. It fills the combo-box lists
 * for names, talkgroup prefixes and idents, dial strings, and conventional zones, channels and
 * groups, and it reacts when the user changes one of those fields. Values the user types are added
 * to lookup items 173 and 172, so they are offered again later. Assignments that share a name are
 * kept the same: OnAssignmentNameSelected copies an existing namesake onto the edited record, and
 * CopyAssignmentToRecordsWithMatchingName pushes an edited record onto its namesakes after a
 * Yes/No prompt. Both use CopyAssignment, which writes fields through SetAssignmentFieldValue so
 * that the tier validator can veto or change them.
 */
using Microsoft.VisualBasic;
using System;
using System.Collections.Generic;
using System.Linq;
using Garteno.Utilities;
using Garteno.XpaPublicInterface;
using TerminalSupportSoftwareResources.Properties;
using Types;
using XpaCore;
using TerminalSupportSoftwareResources;
using XpaCore.CommonTier.MptDmrTrunking;

namespace TxDmr
{
    public partial class Matrix
    {
        //
        // Methods
        //
        private int GetConventionalChannelRecordNumber(Iprovider provider, int indexInVirtual)
        {
            // Reads the zone and number stored at position indexInVirtual of item 171. The same
            // field holds a channel or a group number, so GetConventionalGroupRecordNumber reads
            // it as well.
            int zoneId = provider.Items[171].Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE"].get_ValueLong(indexInVirtual);
            int channel = provider.Items[171].Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP"].get_ValueLong(indexInVirtual);
            // fieldIdList and values are parallel arrays: each field name is matched against the
            // value at the same index, so both must keep the same order and length.
            string[] fieldIdList = new string[]
            {
                "DSDBM_CIB_ZONE_ID",
                "DSDBM_CIB_CHANNEL_NUMBER"
            };
            object[] values = new object[]
            {
                zoneId,
                channel
            };
            IdbItem itemNumber = provider.Items[7];
            // FindMatch with mtFirst returns the first record of item 7 whose zone and channel
            // both equal the pair. A result below 1 means no such record exists, for example when
            // the channel was removed after the assignment referred to it.
            int recordNumber = itemNumber.FindMatch(fieldIdList, values, MatchType.mtFirst);
            if (recordNumber < 1)
            {
                throw new ApplicationException(Resources.ConventionalChannelNoLongerExists);
            }
            return recordNumber;
        }
        private int GetConventionalGroupRecordNumber(Iprovider provider, int indexInVirtual)
        {
            // Same lookup as for channels, but the pair is searched in a different item and under
            // different field names.
            int zoneId = provider.Items[171].Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE"].get_ValueLong(indexInVirtual);
            int group = provider.Items[171].Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP"].get_ValueLong(indexInVirtual);
            string[] fieldIdList = new string[]
            {
                "ZoneID",
                "DSDBM_GROUP_GROUP_NUMBER_UI"
            };
            object[] values = new object[]
            {
                zoneId,
                group
            };

            // Group records are searched in item 1016, where the zone is held under the field
            // ZoneID.
            IdbItem itemNumber = provider.Items[1016];
            int recordNumber = itemNumber.FindMatch(fieldIdList, values, MatchType.mtFirst);
            if (recordNumber < 1)
            {
                throw new ApplicationException(Resources.ConventionalGroupNoLongerExists);
            }
            return recordNumber;
        }
        private int GetCrossNetworkMappingRecordNumber(Iprovider provider, int indexInVirtual)
        {
            /* Because network IDs start at 1, but table is zero-based, need to offset by 1 */
            int referencedNetworkId = provider.Items[171].Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK"].get_ValueLong(indexInVirtual) - 1;
            // Workgroup and zone are compared as strings. Any difference in the stored name makes
            // the lookup fail, in the same way as a deleted target.
            string workgroupId = provider.Items[171].Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP"].get_ValueString(indexInVirtual);
            string zoneId = provider.Items[171].Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE"].get_ValueString(indexInVirtual);
            // Example: a stored network 3 is searched as DSDBM_MATRIX_NETWORK_ID 2, together with
            // the exact workgroup and zone names. The order of these values must match fieldIdList
            // below.
            object[] values = new object[]
            {
                referencedNetworkId,
                workgroupId,
                zoneId
            };
            string[] fieldIdList = new string[]
            {
                "DSDBM_MATRIX_NETWORK_ID",
                "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME",
                "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"
            };
            // The search runs in item 171, the same item the reference was read from, and the
            // first record that matches all three fields is returned.
            IdbItem itemNumber = provider.Items[171];
            int recordNumber = itemNumber.FindMatch(fieldIdList, values, MatchType.mtFirst);
            if (recordNumber < 1)
            {
                throw new ApplicationException(Resources.AssignmentFromAnotherNetowkrNoLongerExists);
            }
            return recordNumber;
        }
        public void PostInsertProcessingNewZone(Iprovider provider, int newZoneRecordNumber)
        {
            // Fills a zone record that was just inserted into item 2006 with the next default name
            // for the ZONE dimension, and tags it with the current trunked network's id. The
            // explicit cast throws InvalidCastException if the local tier's TrunkedNetworks is of
            // another type.
            IdbItem matrixZonesItem = provider.Items[2006];
            String defaultZoneName = GetNextDimensionalMemberDefaultName(provider, MatrixDimension.ZONE);
            matrixZonesItem.Fields["DSDBM_VIRTUAL_MATRIX_ZONE_NAME"].set_ValueString(newZoneRecordNumber, defaultZoneName);
            matrixZonesItem.Fields["DSDBM_MPT_DMR_ZONES_NETWORK_ID"].set_ValueLong(newZoneRecordNumber, ((MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks).GetCurrentNetworkId(provider));
        }
        public void PostInsertProcessingNewWorkgroup(Iprovider provider, int newWorkgroupRecordNumber)
        {
            // Same post-insert step for a workgroup record in item 2007: it gets the next default
            // WORKGROUP name and the current network id.
            IdbItem mptWorkgroupsItem = provider.Items[2007];
            String defaultWorkgroupName = GetNextDimensionalMemberDefaultName(provider, MatrixDimension.WORKGROUP);
            mptWorkgroupsItem.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].set_ValueString(newWorkgroupRecordNumber, defaultWorkgroupName);
            mptWorkgroupsItem.Fields["DSDBM_WORKGROUPS_NETWORK_ID"].set_ValueLong(newWorkgroupRecordNumber, ((MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks).GetCurrentNetworkId(provider));
        }
        /// <summary>
        /// Constructs a list of valid names for a new assignment
        /// </summary>
        /// <param name="provider">The database iprovider</param>
        /// <param name="assignmentNames">The list to populate</param>
        /// <param name="newAssignmentRecordNumber">The record number of the new assignment</param>
        public void GetWorkgroupAssignmentNamesForCurrentNetwork(Iprovider provider, List<string> assignmentNames, int newAssignmentRecordNumber)
        {
            //
            // The first name is empty, because an unnamed assignment is also a valid assignment
            //
            assignmentNames.Clear();
            assignmentNames.Add(string.Empty);

            // The zone of the new record decides which names are left out. The record's own name
            // is among that zone's names, so it is never offered back to it.
            IdbItem matrixAssignmentItem = provider.Items[2005];

            string newAssignment_zoneName = matrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"]
                                            .get_ValueString(newAssignmentRecordNumber);

            // Deferred query over the names of every assignment in all zones, empty names
            // included. It is evaluated only when Except runs.
            IEnumerable<string> allAssignmentNames =
                from recordNumber in matrixAssignmentItem.RecordNumbers
                select matrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME"].get_ValueString(recordNumber);

            // Names already used in the zone of the new record, compared case-sensitively with ==.
            // Except then yields each remaining name once. Example: name A in zone Z1, A and B in
            // Z2, and a new unnamed record in Z1 give the list: empty entry, B.
            string[] allZoneAssignmentNames =
                (from recordNumber in matrixAssignmentItem.RecordNumbers
                 where matrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"].get_ValueString(recordNumber) == newAssignment_zoneName
                 select matrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME"].get_ValueString(recordNumber))
                 .ToArray();

            /*
             * The names in the current zone shouldn't be offered as valid options, because such an
             * assigment would conflict with the name-matching rule. Therefore, remove all such names
             * from the allAssignmentNames collection and add the remainder to assignmentNames collection.
             */
            assignmentNames.AddRange(allAssignmentNames.Except(allZoneAssignmentNames));
        }
        public bool OnAssignmentNameSelected(Itier tier, int recordNumber, string name)
        {
            // The method returns false when the name is rejected or when copying from a namesake
            // fails. Otherwise it trims, validates, copies from the first record that already has
            // the name, turns off replace-workgroup for an empty name, and renames subscriptions.
            IdbItem assignmentItem = tier.CurrentProvider.Items[2005];

            //
            // Trim name
            //
            name = name.Trim();
            //
            // Check if name is valid
            //
            if (!TierSupport.gobjLocalTier.DmrAssignments.IsAssignmentNameValid(tier, name, recordNumber))
            {
                // Nothing has been written yet, so a rejected name leaves the record unchanged.
                return false;
            }
            //
            // Update this record from another record if the name matches
            //
            int matchingRecord = assignmentItem.FindMatchIgnoreCase("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME", name, MatchType.mtFirst);
            // The old name and replace-workgroup flag are read before CopyAssignment, because
            // copying from matchingRecord overwrites both on this record. They are needed below to
            // find the workgroup name the subscriptions currently carry.
            string oldName = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME"].get_ValueString(recordNumber);
            dsdbm_enable_t oldReplaceWorkgroup = (dsdbm_enable_t)assignmentItem.Fields["DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME"].get_ValueLong(recordNumber);
            // A namesake, found ignoring case, is copied onto this record with
            // selectingAssignmentName true. Its name is therefore written without validation, and
            // the stored name takes the namesake's spelling. An empty name skips the copy. If
            // matchingRecord equals recordNumber, CopyAssignment does nothing.
            if (matchingRecord > 0 && !string.IsNullOrEmpty(name) && !CopyAssignment(tier, assignmentItem, matchingRecord, recordNumber, true))
            {
                return false;
            }
            //
            // Automatically switch off replace workgroup if user erases name
            //
            dsdbm_enable_t newReplaceWorkgroup = (dsdbm_enable_t)assignmentItem.Fields["DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME"].get_ValueLong(recordNumber);
            // The flag is read again after the copy, since the namesake may have brought a
            // different value.
            if (string.IsNullOrEmpty(name) && newReplaceWorkgroup == dsdbm_enable_t.DSDBM_ENABLED)
            {
                newReplaceWorkgroup = dsdbm_enable_t.DSDBM_DISABLED;
                assignmentItem.Fields["DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME"].set_ValueLong(recordNumber, (int)newReplaceWorkgroup);
            }
            //
            // Update matching subscriptions
            //
            string zoneName = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"].get_ValueString(recordNumber);
            string workgroupName = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"].get_ValueString(recordNumber);
            // Subscriptions see the assignment name when replace-workgroup is on and the real
            // workgroup name otherwise. Example: the flag was on with old name Alpha in workgroup
            // WG1, and the user clears the name. The flag goes off, so subscriptions are renamed
            // from Alpha to WG1.
            string newWorkgroupName = (newReplaceWorkgroup == dsdbm_enable_t.DSDBM_ENABLED) ? name : workgroupName;
            string oldTransientWorkgroupName = (oldReplaceWorkgroup == dsdbm_enable_t.DSDBM_ENABLED) ? oldName : workgroupName;
            // Called for every accepted name, including when the old and new names are equal.
            TierSupport.gobjLocalTier.DmrWorkgroups.UpdateSubscriptionWorkgroupNames(tier.CurrentProvider, zoneName, oldTransientWorkgroupName, newWorkgroupName);
            return true;
        }
        public bool CopyAssignmentToRecordsWithMatchingName(Itier tier, int updatedRecordNumber)
        {
            IdbItem assignmentItem = tier.CurrentProvider.Items[2005];
            // Copies the fields of updatedRecordNumber to every other assignment with exactly the
            // same name (compared with ==) that differs from it in at least one copied field.
            // Returns false if the user answers No or a copy fails, and true otherwise.
            string assignmentName = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME"].get_ValueString(updatedRecordNumber);
            //
            // Empty name means no matching required
            //
            if (string.IsNullOrEmpty(assignmentName))
            {
                return true;
            }
            // Field handles are fetched once and reused by the query below for both sides of each
            // comparison. Zone and workgroup names are neither compared nor copied, so each
            // namesake keeps its own zone and workgroup.
            IdbField assignmentNameField = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME"];
            IdbField zoneNameField = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"];
            IdbField workgroupNameField = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"];
            IdbField replaceWorkgroupNameField = assignmentItem.Fields["DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME"];
            IdbField elementTypeField = assignmentItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"];
            IdbField prefixField = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX"];
            IdbField identField = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT"];
            IdbField dialStringField = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING"];
            IdbField conventionalZoneField = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE"];
            IdbField conventionalChannelOrGroupField = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP"];
            IdbField crossMappingNetworkField = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK"];
            IdbField crossMappingWorkgroupField = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP"];
            IdbField crossMappingZoneField = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE"];
            IdbField mpt1343NumberField = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER"];
            //
            // find all records with matching name
            // if other records have matching name, but other fields are not the same - copy them
            //
            IEnumerable<int> matchingRecords =
                from recordNumber in assignmentItem.RecordNumbers
                where recordNumber != updatedRecordNumber && assignmentNameField.get_ValueString(recordNumber) == assignmentName 
                    && (replaceWorkgroupNameField.get_ValueLong(recordNumber) != replaceWorkgroupNameField.get_ValueLong(updatedRecordNumber)
                        || elementTypeField.get_ValueLong(recordNumber) != elementTypeField.get_ValueLong(updatedRecordNumber)
                        || prefixField.get_ValueLong(recordNumber) != prefixField.get_ValueLong(updatedRecordNumber)
                        || identField.get_ValueLong(recordNumber) != identField.get_ValueLong(updatedRecordNumber)
                        || dialStringField.get_ValueString(recordNumber) != dialStringField.get_ValueString(updatedRecordNumber)
                        || conventionalZoneField.get_ValueLong(recordNumber) != conventionalZoneField.get_ValueLong(updatedRecordNumber)
                        || conventionalChannelOrGroupField.get_ValueLong(recordNumber) != conventionalChannelOrGroupField.get_ValueLong(updatedRecordNumber)
                        || crossMappingNetworkField.get_ValueLong(recordNumber) != crossMappingNetworkField.get_ValueLong(updatedRecordNumber)
                        || crossMappingZoneField.get_ValueString(recordNumber) != crossMappingZoneField.get_ValueString(updatedRecordNumber)
                        || crossMappingWorkgroupField.get_ValueString(recordNumber) != crossMappingWorkgroupField.get_ValueString(updatedRecordNumber)
                        || mpt1343NumberField.get_ValueLong(recordNumber) != mpt1343NumberField.get_ValueLong(updatedRecordNumber))
                   select recordNumber;
            // matchingRecords is a deferred LINQ query, so Any and each foreach below run it again
            // against the current field values. Namesakes that already equal the updated record
            // are left out, so when no namesake differs, no prompt is shown.
            if (matchingRecords.Any())
            {
                // One line per affected record, built before the prompt, so the later notification
                // lists the records as they were found.
                List<string> todoListRecordNumberSelectionStrings = new List<string>();
                foreach (int matchingRecordNumber in matchingRecords)
                {
                    string matchingZoneName = zoneNameField.get_ValueString(matchingRecordNumber);
                    string matchingWorkgroupName = assignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"].get_ValueString(matchingRecordNumber);
                    todoListRecordNumberSelectionStrings.Add(String.Format(Resources.AssignmentForZone_Tk0_AndWorkgroup_Tk1_, matchingZoneName, matchingWorkgroupName));
                }
                string areYouSureYouWishToContinuePrompt = String.Format(Resources.UpdatingThisAssignmentWillAlsoUpdateOtherAssignments_Tk0_DoYouWishToContinue, Environment.NewLine);
                // An answer of No returns before any record has been changed.
                MsgBoxResult areYouSureYouWishToContinueResponse = tier.Messenger.MsgBox(areYouSureYouWishToContinuePrompt, MsgBoxStyle.YesNo | MsgBoxStyle.Question, new string[0]);
                if (areYouSureYouWishToContinueResponse == MsgBoxResult.No)
                {
                    return false;
                }
                //
                // Copy the record
                //
                foreach (int matchingRecordNumber in matchingRecords)
                {
                    // Copies with selectingAssignmentName false, so every field, the name
                    // included, goes through validation. A rejected value stops the loop, and
                    // records copied before it keep their new values.
                    if (!CopyAssignment(tier, assignmentItem, updatedRecordNumber, matchingRecordNumber, false))
                    {
                        return false;
                    }
                }
                //
                // User notification
                //
                string zoneName = zoneNameField.get_ValueString(updatedRecordNumber);
                string workgroupName = workgroupNameField.get_ValueString(updatedRecordNumber);
                string notificationMessage = string.Format(Resources.UpdatingAssignmentForZone_Tk0_AndWorkgroup_Tk1_HasAlsoUpdatedTheFollowingAssignments, zoneName, workgroupName);
                tier.Messenger.ShowTodoList(notificationMessage, todoListRecordNumberSelectionStrings);
            }
            return true;
        }
        public bool CopyAssignment(Itier tier, IdbItem matrixAssignmentItem, int fromRecordNumber, int toRecordNumber, bool selectingAssignmentName = false)
        {
            // Copies twelve assignment fields from one record to another. Zone and workgroup names
            // are not among them, so the target keeps its place in the matrix. Equal record
            // numbers return true without writing anything.
            if (fromRecordNumber == toRecordNumber)
            {
                return true;
            }
            // Values are read up front as boxed int or string, which are the two types
            // SetAssignmentFieldValue accepts. They are written in array order, element type first
            // and replace-workgroup last.
            Pair<string, object>[] fieldValues = new Pair<string, object>[]
            {
                new Pair<string, object>("DSDBM_MATRIX_ELEMENT_TYPE", matrixAssignmentItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(fromRecordNumber)),
                new Pair<string, object>("DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER", matrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER"].get_ValueLong(fromRecordNumber)),
                new Pair<string, object>("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX", matrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX"].get_ValueLong(fromRecordNumber)),
                new Pair<string, object>("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT", matrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT"].get_ValueLong(fromRecordNumber)),
                new Pair<string, object>("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING", matrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING"].get_ValueString(fromRecordNumber)),
                new Pair<string, object>("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE", matrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE"].get_ValueLong(fromRecordNumber)),
                new Pair<string, object>("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP", matrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP"].get_ValueLong(fromRecordNumber)),
                new Pair<string, object>("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK", matrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK"].get_ValueLong(fromRecordNumber)),
                new Pair<string, object>("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP", matrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP"].get_ValueString(fromRecordNumber)),
                new Pair<string, object>("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE",                   matrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE"].get_ValueString(fromRecordNumber)),
                new Pair<string, object>("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME",                    matrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME"].get_ValueString(fromRecordNumber)),
                new Pair<string, object>("DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME",               matrixAssignmentItem.Fields["DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME"].get_ValueLong(fromRecordNumber))
            };
            foreach (Pair<string, object> pair in fieldValues)
            {
                // When a name is being selected, the name is written directly and is not passed
                // through the validator.
                if (selectingAssignmentName && pair.First == "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME")
                {
                    matrixAssignmentItem.Fields[pair.First].set_ValueString(toRecordNumber, Convert.ToString(pair.Second));
                }
                else if (!SetAssignmentFieldValue(tier, matrixAssignmentItem.Fields[pair.First], pair.Second, toRecordNumber))
                {
                    // Stops at the first rejected field, and fields written earlier in the loop
                    // stay written.
                    return false;
                }
            }
            return true;
        }
        /// <summary>
        /// A generic method that updates the specified field using the specified value
        /// and passes the value through field's validation procedure before saving
        /// </summary>
        /// <param name="tier"></param>
        /// <param name="matrixAssignmentField">The field value is set on</param>
        /// <param name="value">New field value, must be either Int32 or String</param>
        /// <param name="recordNumber">Database record number</param>
        /// <returns>
        /// True if the value was saved successfully, false otherwise
        /// </returns>
        public bool SetAssignmentFieldValue(Itier tier, IdbField matrixAssignmentField, object value, int recordNumber)
        {
            // The validator receives value by ref and may replace it, so the type test below
            // applies to the value it hands back.
            if (tier.Validator.ValidatingByUIID(matrixAssignmentField.UIID, ref value, recordNumber))
            {
                // Only string and int are written. Any other type, including a null returned by
                // the validator, throws ArgumentException even though validation passed.
                if (value is string)
                {
                    matrixAssignmentField.set_ValueString(recordNumber, Convert.ToString(value));
                }
                else if (value is int)
                {
                    matrixAssignmentField.set_ValueLong(recordNumber, Convert.ToInt32(value));
                }
                else
                {
                    throw new ArgumentException("Parameter has invalid type", "value");
                }
                return true;
            }
            // False means the validator refused the value, and the field is left untouched.
            return false;
        }
        public void GetIndividualTalkgroupPrefixComboItems(Iprovider provider, List<string> items)
        {
            items.Clear();
            IdbItem matrixTalkgroupIndividualPrefixesItem = provider.Items[173];
            // Lists the prefix of every record in item 173 as text, in record order from 1 to
            // RecordCount. A prefix stored in several records appears several times.
            for (int record = 1; record <= matrixTalkgroupIndividualPrefixesItem.RecordCount; record++)
            {
                items.Add(matrixTalkgroupIndividualPrefixesItem.Fields["DSDBM_TALKGROUP_INDIVIDUAL_PREFIX"].get_ValueLong(record).ToString());
            }
        }
        public void IndividualTalkgroupPrefixFieldChanged(Iprovider provider, int prefix, int recordNumber)
        {
            IdbItem matrixTalkgroupIndividualPrefixesItem = provider.Items[173];
            IdbField prefixField = matrixTalkgroupIndividualPrefixesItem.Fields["DSDBM_TALKGROUP_INDIVIDUAL_PREFIX"];
            IdbField identField = matrixTalkgroupIndividualPrefixesItem.Fields["DSDBM_TALKGROUP_INDIVIDUAL_IDENT"];
            IdbItem matrixAssignmentItem = provider.Items[2005];
            IdbField targetIdentField = matrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT"];
            // When the assignment already has a nonzero ident, the code looks for records in item
            // 173 that have the new prefix and a nonzero ident. If it finds one, it writes the
            // first such ident to the assignment and stops. Otherwise it adds a record with the
            // new prefix and the assignment's current ident.
            if (targetIdentField.get_ValueLong(recordNumber) != 0)
            {
                // The query yields ident values, not record numbers. Example: with prefix 200, and
                // item 173 holding (200, 0) and (200, 15), ident 15 is written to the assignment.
                IEnumerable<int> prefixRecordNumbers =
                    from record in matrixTalkgroupIndividualPrefixesItem.RecordNumbers
                    where prefixField.get_ValueLong(record) == prefix && identField.get_ValueLong(record) != 0
                    select identField.get_ValueLong(record);
                if (prefixRecordNumbers.Any())
                {
                    targetIdentField.set_ValueLong(recordNumber, prefixRecordNumbers.First());
                    return;
                }
            }
            // Also reached when the assignment's ident is 0, so the new record may hold ident 0. A
            // new record is added every time this point is reached.
            int newRecordNumber = matrixTalkgroupIndividualPrefixesItem.AddRecord();
            prefixField.set_ValueLong(newRecordNumber, prefix);
            identField.set_ValueLong(newRecordNumber, targetIdentField.get_ValueLong(recordNumber));
        }
        public void GetIndividualTalkgroupIdentComboItems(Iprovider provider, List<string> combo, int recordNumber)
        {
            IdbItem matrixAssignmentItem = provider.Items[2005];
            IdbField mpt1343NumberField = matrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER"];
            // A nonzero MPT1343 number gives an empty ident list. Otherwise the list holds the
            // ident of every item 173 record whose prefix equals the assignment's prefix, in the
            // order FindMatches returns them.
            if (mpt1343NumberField.get_ValueLong(recordNumber) != 0)
            {
                combo.Clear();
            }
            else
            {
                int prefix = matrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX"].get_ValueLong(recordNumber);
                IdbItem matrixTalkgroupIndividualPrefixesItem = provider.Items[173];
                int[] matchingRecords = matrixTalkgroupIndividualPrefixesItem.FindMatches(new string[]
                {
                    "DSDBM_TALKGROUP_INDIVIDUAL_PREFIX"
                }, new object[]
                {
                    prefix
                });
                combo.Clear();
                int[] array = matchingRecords;
                for (int i = 0; i < array.Length; i++)
                {
                    int matrixRecord = array[i];
                    combo.Add(matrixTalkgroupIndividualPrefixesItem.Fields["DSDBM_TALKGROUP_INDIVIDUAL_IDENT"].get_ValueLong(matrixRecord).ToString());
                }
            }
        }
        public void IndividualTalkgroupIdentFieldChanged(Itier tier, int ident, int recordNumber)
        {
            IdbItem matrixAssignmentItem = tier.CurrentProvider.Items[2005];
            // The prefix comes from the assignment record, not from the caller. The prefix/ident
            // pair is added to item 173 only if no record holds both values, so
            // GetIndividualTalkgroupIdentComboItems offers it next time.
            int prefix = matrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX"].get_ValueLong(recordNumber);
            IdbItem matrixTalkgroupIndividualPrefixesItem = tier.CurrentProvider.Items[173];
            int matchingIdentRecord = matrixTalkgroupIndividualPrefixesItem.FindMatchIgnoreCase(new string[]
            {
                "DSDBM_TALKGROUP_INDIVIDUAL_PREFIX",
                "DSDBM_TALKGROUP_INDIVIDUAL_IDENT"
            }, new object[]
            {
                prefix,
                ident
            }, MatchType.mtFirst);
            if (matchingIdentRecord > 0)
            {
                return;
            }
            // AddRecord returns the new record's number, which the two writes below use.
            int newIdentRecord = matrixTalkgroupIndividualPrefixesItem.AddRecord();
            matrixTalkgroupIndividualPrefixesItem.Fields["DSDBM_TALKGROUP_INDIVIDUAL_PREFIX"].set_ValueLong(newIdentRecord, prefix);
            matrixTalkgroupIndividualPrefixesItem.Fields["DSDBM_TALKGROUP_INDIVIDUAL_IDENT"].set_ValueLong(newIdentRecord, ident);
        }
        public void GetDialStrings(Iprovider provider, List<string> items)
        {
            // One entry per record of item 172, in record order.
            items.Clear();
            IdbItem dialStringItem = provider.Items[172];
            for (int record = 1; record <= dialStringItem.RecordCount; record++)
            {
                items.Add(dialStringItem.Fields["DSDBM_DIAL_STRING"].get_ValueString(record));
            }
        }
        public void DialStringChanged(Iprovider provider, int recordNumber)
        {
            IdbItem matrixAssignmentItem = provider.Items[2005];
            // Reads the dial string already stored on the assignment and appends it to item 172
            // only when FindString returns -1, so each string is stored there once.
            string dialString = matrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING"].get_ValueString(recordNumber);
            IdbItem dialStringsItem = provider.Items[172];
            IdbField dialStringField = dialStringsItem.Fields["DSDBM_DIAL_STRING"];
            if (dialStringField.FindString(dialString) != -1)
            {
                return;
            }
            int newRecordNumber = dialStringsItem.AddRecord();
            dialStringField.set_ValueString(newRecordNumber, dialString);
        }
        public void GetConventionalChannelOrGroupComboItems(Iprovider provider, List<string> items, int recordNumber)
        {
            IdbItem matrixAssignmentItem = provider.Items[2005];
            // Zone and element type both come from the assignment record, and the private overload
            // chooses between channels and groups by the type.
            int zoneId = matrixAssignmentItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE"].get_ValueLong(recordNumber);
            uimpdm_matrixElementType_t elementType = (uimpdm_matrixElementType_t)matrixAssignmentItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(recordNumber);
            items.Clear();
            items.AddRange(GetConventionalChannelOrGroupComboItems(provider, elementType, zoneId));
        }

        private IEnumerable<string> GetConventionalChannelOrGroupComboItems(Iprovider provider, uimpdm_matrixElementType_t assignmentType, int zoneId)
        {
            // This method is not an iterator, so the type check runs when it is called, while the
            // returned sequences are deferred.
            if (assignmentType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_CHANNEL)
            {
                return from c in GetChannelsInConventionalZoneForAssignment(provider, zoneId)
                       select c.ToString();
            }
            if (assignmentType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_GROUP)
            {
                return from g in GetScanGroupsInConventionalZoneForAssignment(provider, zoneId)
                       select g.ToString();
            }
            // Reached for any element type other than conventional channel or conventional group.
            throw new Exception(string.Format(NotTranslated.InvalidValue_ForArgument_, assignmentType, "assignmentType"));
        }

        public void GetConventionalZoneComboItems(Iprovider provider, List<string> items, int record)
        {
            IdbItem matrixAssignmentItem = provider.Items[2005];
            // AddRange enumerates the zone query at once. An element type that is neither
            // conventional channel nor conventional group therefore throws here, as soon as item
            // 1119 has at least one zone.
            uimpdm_matrixElementType_t elementType = (uimpdm_matrixElementType_t)matrixAssignmentItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(record);
            items.Clear();
            items.AddRange(GetConventionalZoneComboItems(provider, elementType));
        }
        public IEnumerable<string> GetConventionalZoneComboItems(Iprovider provider, uimpdm_matrixElementType_t assignmentType)
        {
            // Offers only the zones of item 1119 that contain at least one channel or group of the
            // given type, as text sorted by numeric zone id. Example: zones 3, 1 and 2, where only
            // 1 and 3 have channels, give 1 and 3 for a channel assignment.
            IdbItem zonesItem = provider.Items[1119];
            return from recordNumber in zonesItem.RecordNumbers
                   select new
                   {
                       recordNumber,
                       zoneId = Convert.ToInt32(zonesItem.Fields["DSDBM_ZONES_ID"].get_ValueLong(recordNumber))
                   } into zone
                   where GetConventionalChannelOrGroupComboItems(provider, assignmentType, zone.zoneId).Any()
                   orderby zone.zoneId
                   select zone.zoneId.ToString();
        }
        private IEnumerable<int> GetChannelsInConventionalZoneForAssignment(Iprovider provider, int zoneId)
        {
            // Channels of item 1123 in the given zone, with channel number 0 left out, sorted in
            // ascending order. Example: numbers 5, 0 and 2 in the zone give 2 and 5. Duplicate
            // channel numbers are kept.
            IdbItem channelsInZoneItem = provider.Items[1123];

            return from recordNumber in (from record in channelsInZoneItem.RecordNumbers
                                         where channelsInZoneItem.Fields["DSDBM_CONVENTIONAL_CHANNELS_ZONE_ID"].get_ValueLong(record) == zoneId
                                         select record)
                   where channelsInZoneItem.Fields["DSDBM_CONVENTIONAL_CHANNEL_NUMBER"].get_ValueLong(recordNumber) != 0
                   select new
                   {
                       recordNumber,
                       channelNumber = channelsInZoneItem.Fields["DSDBM_CONVENTIONAL_CHANNEL_NUMBER"].get_ValueLong(recordNumber)
                   } into c
                   orderby c.channelNumber
                   select c.channelNumber;
        }
    }
}
