/*
 * Validates and maintains MPT1327 fleet ranges and dialling-scheme settings of trunked networks,
 * reading and writing database items through a tier's current provider. Fleet ranges live in two
 * items: one holds records for every network, tagged by network id, and a working copy holds the
 * current network's records for the form to edit. PostReadProcessing fills the string-valued
 * virtual group fields and loads the working copy, PreWriteProcessing turns those strings back
 * into numbers, and CopyMPT1327RangesFromVirtualToRaw writes the working copy back. Form-level
 * checks read the working copy, while final checks scan the all-network item.
 * GetDmrIpAddressFromMPT1327 combines a record's scheme-dependent prefix and ident into three
 * address bytes.
 */
using System;
using System.Linq;
using System.Text;
using Types;
using Garteno.DataSchema;
using ComVectorLib1;
using Garteno.DataSchema.Torso;
using System.Windows.Forms;
using Microsoft.VisualBasic;

namespace Tiers.TxDmr
{
    using Properties = TerminalSupportSoftwareResources.Properties;

    /// <summary>
    /// Extends the base fleet identity class, whose GetIntegerStartStopValue and GetDiallingScheme
    /// helpers are used below; besides constants it keeps no state, so each method works only on
    /// the provider or tier passed in and on the shared TierSupport.gobjLocalTier object.
    /// </summary>
    public class FleetIdentity : T8200.clsFleetIdentity
    {

        /// <summary>
        /// Highest prefix a fleet range may use: it bounds the last range's start in
        /// ValidateMPT1327PrefixStart and blocks RequestAddMPT1327FleetRange once the last range
        /// stops at or above it.
        /// </summary>
        private const int MaxMPT1327Prefix = 127;

        /// <summary>
        /// Multiplier for the prefix in GetDmrIpAddressFromMPT1327, placing the prefix above the
        /// individual ident in one combined number before it is split into bytes.
        /// </summary>
        private const int DmrPrefixNumOffset = 8192;

        /// <summary>
        /// Item number of the fleet range item holding records of all networks, each tagged with
        /// DSDBM_MPT1327_FLEET_NETWORK_ID; the final checks and the read/write conversions work on
        /// it.
        /// </summary>
        private const int Mpt1327FleetNetworkItemNumber = 157;

        /// <summary>
        /// Item number of the working copy of the current network's fleet ranges that the form
        /// edits; PostReadProcessing fills it and CopyMPT1327RangesFromVirtualToRaw copies it back
        /// to the all-network item.
        /// </summary>
        private const int Mpt1327FleetNetworkTierItemNumber = 1157;

        /// <summary>
        /// Item number of the matrix element item scanned for workgroup assignments by both
        /// workgroup assignment checks.
        /// </summary>
        private const int MatrixElementItemNumber = 171;

        /// <summary>
        /// Item number of the matrix element item read through IPartitionReader when a dialling
        /// scheme change may delete assignments.
        /// </summary>
        private const int MatrixElementTierItemNumber = 2005;

        #region Dialling Scheme Event Handler Methods

        /// <summary>
        /// Clear the Prefix on a value of DMR IP Address (MPT1327)
        /// </summary>
        public bool OnChangeFleetDiallingScheme(Itier tier, int value, int recordNr)
        {
            // see _TerminalSupportSoftware.dsdbm_MPT_Dialing_Scheme_t
            if (value == 5) /* DMR Tx IPAddress (MPT1327) */
            {
                // The record number is the fleet identity record being edited; only that record's
                // prefix is reset to 0, any other value leaves the data as it is, and the change
                // is never refused.
                tier.CurrentProvider.Items[(int)(DatabaseItemNumbers.dsdbm_MPT_FLEET_IDENTITY)].Fields["DSDBM_MPT_FLEET_NUMBER_PREFIX"].set_ValueLong(recordNr, 0);
            }

            return true;
        }
        #endregion

        #region MPT1327 Fleet Range Methods
        /// <summary>
        /// Validates the group, broadcast group and individual values of each MPT1327 Fleet range.
        /// </summary>
        public bool FormValidateMpt1327FleetRanges(Itier tier)
        {
            // Holds the first failure's message; each check breaks out of the loop, so at most one
            // problem is reported per call.
            string strErrorMessage = null;

            // Declared outside the loop so that after a break it still holds the prefix start of
            // the failing record, which the final message names.
            int intPrefixStart = 0;

            var dsdbm_MPT1327_FLEET_NETWORKItem = tier.CurrentProvider.Items[Mpt1327FleetNetworkTierItemNumber];
            // Records are 1-based; the working copy holds the current network's ranges as loaded
            // by PostReadProcessing, so no network filter is applied here.
            for (int intIndex = 1; intIndex <= dsdbm_MPT1327_FLEET_NETWORKItem.RecordCount; intIndex++)
            {
                intPrefixStart = dsdbm_MPT1327_FLEET_NETWORKItem.Fields["DSDBM_MPT1327_PREFIX_START"].get_ValueLong(intIndex);

                int intIndLow = dsdbm_MPT1327_FLEET_NETWORKItem.Fields["DSDBM_MPT1327_IND_LOW"].get_ValueLong(intIndex);
                int intIndHigh = dsdbm_MPT1327_FLEET_NETWORKItem.Fields["DSDBM_MPT1327_IND_HIGH"].get_ValueLong(intIndex);

                // Group ends come from the string-valued virtual fields through the base helper; a
                // result of 0 is treated below as not specified.
                int intGrpLow = this.GetIntegerStartStopValue(dsdbm_MPT1327_FLEET_NETWORKItem.Fields["DSDBM_VIRTUAL_MPT1327_GRP_LOW"].get_ValueString(intIndex));
                int intGrpHigh = this.GetIntegerStartStopValue(dsdbm_MPT1327_FLEET_NETWORKItem.Fields["DSDBM_VIRTUAL_MPT1327_GRP_HIGH"].get_ValueString(intIndex));

                int intBcGrpLow = this.GetIntegerStartStopValue(dsdbm_MPT1327_FLEET_NETWORKItem.Fields["DSDBM_VIRTUAL_MPT1327_BC_GRP_LOW"].get_ValueString(intIndex));
                int intBcGrpHigh = this.GetIntegerStartStopValue(dsdbm_MPT1327_FLEET_NETWORKItem.Fields["DSDBM_VIRTUAL_MPT1327_BC_GRP_HIGH"].get_ValueString(intIndex));

                string strGrpLowLabel = tier.Messenger.GetFieldLabel("DSDBM_VIRTUAL_MPT1327_GRP_LOW");
                string strGrpHighLabel = tier.Messenger.GetFieldLabel("DSDBM_VIRTUAL_MPT1327_GRP_HIGH");

                string strBcGrpLowLabel = tier.Messenger.GetFieldLabel("DSDBM_VIRTUAL_MPT1327_BC_GRP_LOW");
                string strBcGrpHighLabel = tier.Messenger.GetFieldLabel("DSDBM_VIRTUAL_MPT1327_BC_GRP_HIGH");

                // Group checks run only when either end is given: both ends must then be set, and
                // the group range must lie wholly below or wholly above the individual range.
                if (intGrpLow > 0 | intGrpHigh > 0)
                {
                    if (intGrpLow == 0)
                    {
                        strErrorMessage = string.Format(Properties.Resources.IfSpecifyingAValueFor_Tk0_MustAlsoSpecifyValueFor_Tk2,
                                                        strGrpHighLabel, strGrpLowLabel);
                        break;
                    }
                    else if (intGrpHigh == 0)
                    {
                        strErrorMessage = string.Format(Properties.Resources.IfSpecifyingAValueFor_Tk0_MustAlsoSpecifyValueFor_Tk2,
                                                        strGrpLowLabel, strGrpHighLabel);
                        break;
                    }

                    // Example: individual 1..100 with group 200..300 passes because both group
                    // ends exceed 100; group 50..150 fails because neither both-below nor
                    // both-above holds.
                    if (!((intGrpLow < intIndLow & intGrpHigh < intIndLow) | (intGrpLow > intIndHigh & intGrpHigh > intIndHigh)))
                    {
                        strErrorMessage = string.Format(Properties.Resources.TheGroupAndIndividualRangesCannotOverlap);
                        break;
                    }

                }

                // A broadcast group range needs a complete group range first, then both of its own
                // ends, and finally it must sit inside the group range.
                if (intBcGrpLow > 0 | intBcGrpHigh > 0)
                {
                    if (intGrpLow == 0 | intGrpHigh == 0)
                    {
                        strErrorMessage = string.Format(Properties.Resources.YouCannotSpecifyABroadcastGroupRangeWithoutSpecifyingAGroupRange);
                        break;
                    }
                    if (intBcGrpLow == 0)
                    {
                        strErrorMessage = string.Format(Properties.Resources.IfSpecifyingAValueFor_Tk0_MustAlsoSpecifyValueFor_Tk2,
                                                        strBcGrpHighLabel, strBcGrpLowLabel);
                        break;
                    }
                    else if (intBcGrpHigh== 0)
                    {
                        strErrorMessage = string.Format(Properties.Resources.IfSpecifyingAValueFor_Tk0_MustAlsoSpecifyValueFor_Tk2,
                                                        strBcGrpLowLabel, strBcGrpHighLabel);
                        break;
                    }

                    // Endpoints are inclusive: with group 10..20, broadcast 10..20 or 12..15
                    // passes, while 9..15 or 12..21 fails.
                    if (!(intBcGrpLow >= intGrpLow & intBcGrpHigh <= intGrpHigh))
                    {
                        strErrorMessage = string.Format(Properties.Resources.TheBroadcastGroupRangeMustLieWithinTheGroupRange);
                        break;
                    }
                }

            }

            // The prefix label and value head the message so the user can find the failing range;
            // returning false stops the form action.
            if (!string.IsNullOrEmpty(strErrorMessage))
            {
                StringBuilder sbFullMessage = new StringBuilder();
                sbFullMessage.AppendLine(string.Format(Properties.Resources.ErrorForFleetRangeWith_Tk0_SetTo_Tk1, tier.Messenger.GetFieldLabel("DSDBM_MPT1327_PREFIX_START"), intPrefixStart));
                sbFullMessage.AppendLine();
                sbFullMessage.AppendLine(strErrorMessage);
                tier.Messenger.MsgBox(sbFullMessage.ToString(), MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Final check across all networks: every fleet identity record using the DMR (MPT1327)
        /// scheme needs a fleet range on its network whose prefix span and individual span contain
        /// that record's prefix and radio unit id. The same index selects the fleet identity row
        /// and the radio unit row, so the two items are read in parallel.
        /// </summary>
        public bool FinalValidateMpt1327FleetRanges(Itier tier)
        {
            var provider = tier.CurrentProvider;

            int[] intMptIdents = provider.Items[(int)DatabaseItemNumbers.dsdbm_MPT_FLEET_IDENTITY].Fields["DSDBM_MPT_DIALLING_SCHEME"].FindMatchesLong((int)dsdbm_diallingScheme_t.DMRMPT);
            foreach (int intIdx in intMptIdents)
            {
                int fleetNetworkId = provider.Items[(int)DatabaseItemNumbers.dsdbm_MPT_FLEET_IDENTITY].Fields["DSDBM_MPT_FLEET_ID_NETWORK_ID"].get_ValueLong(intIdx);
                int prefix = provider.Items[(int)DatabaseItemNumbers.dsdbm_MPT_FLEET_IDENTITY].Fields["DSDBM_MPT_FLEET_NUMBER_PREFIX"].get_ValueLong(intIdx);
                int unitId = provider.Items[(int)DatabaseItemNumbers.dsdbm_MPT_RADIO_UNIT].Fields["DSDBM_MPT_RADIO_UNIT_ID_UI"].get_ValueLong(intIdx);

                var fleetIdentItem = provider.Items[Mpt1327FleetNetworkItemNumber];
                // Ranges are taken from the all-network item and narrowed to this record's network
                // by its network id; when none match, the record fails.
                var idents = fleetIdentItem.Fields["DSDBM_MPT1327_FLEET_NETWORK_ID"].FindMatchesLong(fleetNetworkId);

                var hasValidFleetIdRange = false;
                foreach (var idx in idents)
                {
                    // All four bounds are inclusive. Example: a range with prefixes 0..9 and
                    // individuals 1..500 accepts prefix 9 with unit 500 but not prefix 10.
                    if (fleetIdentItem.Fields["DSDBM_MPT1327_PREFIX_START"].get_ValueLong(idx) <= prefix &&
                        fleetIdentItem.Fields["DSDBM_MPT1327_PREFIX_STOP"].get_ValueLong(idx) >= prefix &&
                        fleetIdentItem.Fields["DSDBM_MPT1327_IND_LOW"].get_ValueLong(idx) <= unitId &&
                        fleetIdentItem.Fields["DSDBM_MPT1327_IND_HIGH"].get_ValueLong(idx) >= unitId)
                    {
                        hasValidFleetIdRange = true;
                        break;
                    }
                }
                
                // The first record without a covering range yields a message with network, prefix
                // and unit id and ends the check with false; later records are not examined.
                if (!hasValidFleetIdRange)
                {
                    tier.Messenger.MsgBox(string.Format(Properties.Resources.TrunkedNetwork_Tk0_InvalidDiallingSchemeConfigurationNoFleetRangeExists, fleetNetworkId, Environment.NewLine, prefix, unitId), MsgBoxStyle.Exclamation);
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Changing the Dialling Scheme to DMR (MPT1327) will delete any workgroup assignments set in this current trunked network. This may require a confirmation first.
        /// </summary>
        public bool ValidateDiallingSchemeForWorkGroupAssignments(Itier tier, int diallingSchemeValue)
        {
            // setup variables
            bool blnUseWorkgroupUi = false;
            // Only DMR MPT1327 talkgroup and individual matrix elements count as assignments that
            // a scheme change may delete.
            int[] elementTypes = { (int)uimpdm_matrixElementType_t.DMR_MPT1327_TALKGROUP, (int)uimpdm_matrixElementType_t.DMR_MPT1327_INDIVIDUAL };

            Iprovider provider = tier.CurrentProvider;
            // The first record of the current-network item holds the record number of the network
            // being edited; that number then indexes the per-network fields read below.
            var currentMptNetworkIdRecordNumber = provider.Items[(int)DatabaseItemNumbers.dsdbm_CUR_MPT].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);

            // determine if the "useWorkgroupUi" value is True. We only perform validation if it is already enabled
            if (provider.Items[(int)DatabaseItemNumbers.dsdbm_MPT_IDENTITY].Fields.Exists("DSDBM_MPT_USE_ZONE_WORKGROUP_UI") &&
                provider.Items[(int)DatabaseItemNumbers.dsdbm_MPT_IDENTITY].Fields["DSDBM_MPT_USE_ZONE_WORKGROUP_UI"].get_ValueLong(1) == (int)SharedSupport.gclsSharedSupport.Enum_TrueFalse.True)
            {
                blnUseWorkgroupUi = true;
            }      
            
            // When the workgroup UI flag is off, or its field does not exist in this database, no
            // assignment check is needed and any scheme is accepted.
            if (!blnUseWorkgroupUi)
                return true;

            // With the workgroup UI on, the MPT scheme is refused outright and the user is told to
            // turn the UI off first.
            if (diallingSchemeValue == (int)dsdbm_diallingScheme_t.MPT & blnUseWorkgroupUi)
            {
                tier.Messenger.MsgBox(Properties.Resources.YouMustDisableUseWorkgroupUiBeforeThisDiallingSchemeCanBeUsed, MsgBoxStyle.Exclamation);
                return false;
            }

            // If already set to MPT1327 as the dialling scheme and we are changing to TxIpAddress then there won't be any MPT_1327 
            // assignments to remove so we just continue.
            if (provider.get_Field("DSDBM_MPT_DIALLING_SCHEME").get_ValueLong(currentMptNetworkIdRecordNumber) == (int)dsdbm_diallingScheme_t.DMRMPT && diallingSchemeValue == (int)dsdbm_diallingScheme_t.MPT1327)
            {
                return true;
            }

            // The Where query is deferred, so the element types are read again each time
            // recordNumbers is enumerated, here by Any and later by the delete routine.
            var matrixElementItem = ((IPartitionReader)tier.CurrentProvider).Items[MatrixElementTierItemNumber];
            var assignmentTypeField = matrixElementItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"];
            var recordNumbers = matrixElementItem.RecordNumbers.Where(record => elementTypes.Contains(assignmentTypeField.get_ValueLong(record)));

            if (recordNumbers.Any())
            {
                var dialingScheme = (dsdbm_diallingScheme_t)provider.get_Field("DSDBM_MPT_DIALLING_SCHEME").get_ValueLong(currentMptNetworkIdRecordNumber);
                // Only a move from MPT1327 to DMR (MPT1327) asks for confirmation and deletion;
                // other combinations pass with the assignments kept. When
                // ValidateConfirmAndDeleteAssignments returns false, the scheme change is refused.
                if (dialingScheme == dsdbm_diallingScheme_t.MPT1327 && diallingSchemeValue == (int)dsdbm_diallingScheme_t.DMRMPT)
                {
                    string message = null;
                    message = string.Format(Properties.Resources.ChangingDiallingSchemeWillDeleteAnyIndividualOrGroupAssignments, Environment.NewLine);

                    if (!TierSupport.gobjLocalTier.Matrix.ValidateConfirmAndDeleteAssignments(tier, recordNumbers, message, true))
                        return false;
                }
            }

            return true;
        }

        /// <summary>
        /// When changing the DMR IP Address Individual (MPT1327) and/or DMR IP Address Talkgroup (MPT1327) atttributes from Raw to Virtual (on the Fleet Identity form) display
        /// a warning if this workgroup assignment also exists in the matrix.
        /// </summary>
        public bool FormValidateWorkgroupAssignmentsForFleetIdentity(Itier tier)
        {
            var provider = tier.CurrentProvider;

            // Ranges come from the working copy, which PostReadProcessing fills with the current
            // network's records, so the range test below has no network filter.
            var fleetStructure = provider.Items[Mpt1327FleetNetworkTierItemNumber];

            var matrixElementItem = provider.Items[MatrixElementItemNumber];
            var currentMptNetworkIdRecordNumber = provider.Items[(int)DatabaseItemNumbers.dsdbm_CUR_MPT].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
            // Matrix elements are matched against this network id, whereas the record number read
            // above indexes the per-network fields.
            var mptNetworkId = provider.Items[(int)DatabaseItemNumbers.dsdbm_MPT_NET].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(currentMptNetworkIdRecordNumber);

            var diallingSchemeField = provider.Items[(int)DatabaseItemNumbers.dsdbm_MPT_FLEET_IDENTITY].Fields["DSDBM_MPT_DIALLING_SCHEME"];
            // Assignments are checked only when the current network uses the DMR (MPT1327) scheme;
            // otherwise the method accepts at once.
            if (diallingSchemeField.get_ValueLong(currentMptNetworkIdRecordNumber) != (int)dsdbm_diallingScheme_t.DMRMPT)
            {
                return true;
            }

            var prefixStartField = fleetStructure["DSDBM_MPT1327_PREFIX_START"];
            var prefixStopField = fleetStructure["DSDBM_MPT1327_PREFIX_STOP"];
            var individualLowField = fleetStructure["DSDBM_MPT1327_IND_LOW"];
            var individualHighField = fleetStructure["DSDBM_MPT1327_IND_HIGH"];
            var groupLowField = fleetStructure["DSDBM_VIRTUAL_MPT1327_GRP_LOW"];
            var groupHighField = fleetStructure["DSDBM_VIRTUAL_MPT1327_GRP_HIGH"];

            var matrixNetworkIdField = matrixElementItem["DSDBM_MATRIX_NETWORK_ID"];
            var matrixElementTypeField = matrixElementItem["DSDBM_MATRIX_ELEMENT_TYPE"];
            var assignmentPrefixField = matrixElementItem["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX"];
            var assignmentIdentField = matrixElementItem["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT"];
            var assignmentZoneNameField = matrixElementItem["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"];
            var assignmentWorkgroupNameField = matrixElementItem["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"];

            var assignmentTypes = new uimpdm_matrixElementType_t[] { uimpdm_matrixElementType_t.DMR_MPT1327_TALKGROUP , uimpdm_matrixElementType_t.DMR_MPT1327_INDIVIDUAL };
        
            // A talkgroup or individual assignment on this network is invalid when no range covers
            // both its prefix and its ident: talkgroups are tested against the group span,
            // individuals against the individual span. Example: a range with prefixes 0..9 and
            // groups 100..200 covers a talkgroup with prefix 3 and ident 150; one with ident 250
            // becomes a message line.
            var invalidAssignments = from matrixElementRecord in matrixElementItem.RecordNumbers
                                        let assignmentType = (uimpdm_matrixElementType_t)matrixElementTypeField.get_ValueLong(matrixElementRecord)
                                        where matrixNetworkIdField.get_ValueLong(matrixElementRecord) == mptNetworkId
                                        where assignmentTypes.Contains(assignmentType)
                                        let assignmentPrefix = assignmentPrefixField.get_ValueLong(matrixElementRecord)
                                        let assignmentIdent = assignmentIdentField.get_ValueLong(matrixElementRecord)
                                        where !fleetStructure.RecordNumbers.Where(fleetStructureRecord =>
                                                {
                                                    string groupHighText = groupHighField.get_ValueString(fleetStructureRecord);
                                                    // Blank group text becomes 0, so a range without a
                                                    // group span covers a talkgroup only when its ident
                                                    // is 0.
                                                    int groupHigh = Convert.ToInt32(string.IsNullOrEmpty(groupHighText) ? "0" : groupHighText);
                                                    string groupLowText = groupLowField.get_ValueString(fleetStructureRecord);
                                                    int groupLow = Convert.ToInt32(string.IsNullOrEmpty(groupLowText) ? "0" : groupLowText);
                                                    return assignmentPrefix >= prefixStartField.get_ValueLong(fleetStructureRecord) &&
                                                           assignmentPrefix <= prefixStopField.get_ValueLong(fleetStructureRecord) &&
                                                           (assignmentType == uimpdm_matrixElementType_t.DMR_MPT1327_TALKGROUP && assignmentIdent >= groupLow && assignmentIdent <= groupHigh ||
                                                            assignmentType == uimpdm_matrixElementType_t.DMR_MPT1327_INDIVIDUAL && (assignmentIdent >= individualLowField.get_ValueLong(fleetStructureRecord) && assignmentIdent <= individualHighField.get_ValueLong(fleetStructureRecord)));
                                                }).Any()
                                        select string.Format(Properties.Resources.TrunkedNetwork_InvalidDiallingSchemeConfigurationNoFleetRangeExistsForWorkgroupAssignment,
                                                                assignmentWorkgroupNameField.get_ValueString(matrixElementRecord),
                                                                assignmentZoneNameField.get_ValueString(matrixElementRecord),
                                                                mptNetworkId,
                                                                assignmentPrefix,
                                                                assignmentIdent,
                                                                Environment.NewLine);


            // The query is deferred: Any evaluates it once and ShowTodoList enumerates it again.
            // Invalid assignments are only reported; the method still returns true so the form
            // change goes through.
            if (invalidAssignments.Any())
            {
                // Display a todo list
                tier.Messenger.ShowTodoList(Properties.Resources.OneOrMoreWorkgroupAssignmentsAreInvalid, invalidAssignments);

                // also display a message box
                tier.Messenger.MsgBox(Properties.Resources.OneOrMoreWorkgroupAssignmentsAreInvalid, MsgBoxStyle.Information);
            }

            return true;
        }

        /// <summary>
        /// The Workgroup Assignment Prefix/IndivdualGroupId in the Matrix Assignment Entry form log may become invalid if the user deletes a DMR Individual(MPT1327) or
        /// DMR Talkgroup(MPT1327) range from the Fleet Identity Form. This method validates that the workgroup asesignment entries are still valid else 
        /// a Todo list and warning is output.
        /// </summary>
        public bool FinalValidateWorkgroupAssignmentPrefixIndividualGroupId(Itier tier)
        {
            var provider = tier.CurrentProvider;

            var mptFleetIdentity = provider.Items[(int)DatabaseItemNumbers.dsdbm_MPT_FLEET_IDENTITY];
            // Uses the all-network range item, so each range must also match the assignment's
            // network id inside the lambda.
            var fleetStructure = provider.Items[Mpt1327FleetNetworkItemNumber];

            var matrixElementItem = provider.Items[MatrixElementItemNumber];

            var diallingSchemeField = mptFleetIdentity["DSDBM_MPT_DIALLING_SCHEME"];
            var fleetIdNetworkIdField = mptFleetIdentity["DSDBM_MPT_FLEET_ID_NETWORK_ID"];

            var fleetStructureNetworkIdField = fleetStructure["DSDBM_MPT1327_FLEET_NETWORK_ID"];
            var prefixStartField = fleetStructure["DSDBM_MPT1327_PREFIX_START"];
            var prefixStopField = fleetStructure["DSDBM_MPT1327_PREFIX_STOP"];
            var individualLowField = fleetStructure["DSDBM_MPT1327_IND_LOW"];
            var individualHighField = fleetStructure["DSDBM_MPT1327_IND_HIGH"];
            var groupLowField = fleetStructure["DSDBM_VIRTUAL_MPT1327_GRP_LOW"];
            var groupHighField = fleetStructure["DSDBM_VIRTUAL_MPT1327_GRP_HIGH"];

            var matrixNetworkIdField = matrixElementItem["DSDBM_MATRIX_NETWORK_ID"];
            var matrixElementTypeField = matrixElementItem["DSDBM_MATRIX_ELEMENT_TYPE"];
            var assignmentPrefixField = matrixElementItem["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX"];
            var assignmentIdentField = matrixElementItem["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT"];
            var assignmentZoneNameField = matrixElementItem["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"];
            var assignmentWorkgroupNameField = matrixElementItem["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"];
            
            var assignmentTypes = new uimpdm_matrixElementType_t[] { uimpdm_matrixElementType_t.DMR_MPT1327_TALKGROUP, uimpdm_matrixElementType_t.DMR_MPT1327_INDIVIDUAL };

            // The join pairs each fleet identity record with every matrix element carrying the
            // same network id; only pairs whose fleet record uses DMR (MPT1327) and whose element
            // is a talkgroup or individual are checked. An assignment whose network id is shared
            // by several fleet records is listed once per such record.
            var invalidAssignments = from fleetRecord in mptFleetIdentity.RecordNumbers
                                        join matrixElementRecord in matrixElementItem.RecordNumbers
                                            on fleetIdNetworkIdField.get_ValueLong(fleetRecord) equals matrixNetworkIdField.get_ValueLong(matrixElementRecord)
                                        let fleetNetworkId = fleetIdNetworkIdField.get_ValueLong(fleetRecord)
                                        let assignmentType = (uimpdm_matrixElementType_t)matrixElementTypeField.get_ValueLong(matrixElementRecord)
                                        where diallingSchemeField.get_ValueLong(fleetRecord) == (int)dsdbm_diallingScheme_t.DMRMPT
                                        where assignmentTypes.Contains(assignmentType)
                                        let assignmentPrefix = assignmentPrefixField.get_ValueLong(matrixElementRecord)
                                        let assignmentIdent = assignmentIdentField.get_ValueLong(matrixElementRecord)
                                        where !fleetStructure.RecordNumbers.Where(fleetStructureRecord =>
                                                {
                                                    string groupHighText = groupHighField.get_ValueString(fleetStructureRecord);
                                                    int groupHigh = Convert.ToInt32(string.IsNullOrEmpty(groupHighText) ? "0" : groupHighText);
                                                    string groupLowText = groupLowField.get_ValueString(fleetStructureRecord);
                                                    int groupLow = Convert.ToInt32(string.IsNullOrEmpty(groupLowText) ? "0" : groupLowText);
                                                    // Network id is tested first, then the inclusive
                                                    // prefix bounds, then the group or individual span
                                                    // chosen by the assignment type; blank group text
                                                    // counts as 0.
                                                    return fleetStructureNetworkIdField.get_ValueLong(fleetStructureRecord) == fleetNetworkId &&
                                                           assignmentPrefix >= prefixStartField.get_ValueLong(fleetStructureRecord) &&
                                                           assignmentPrefix <= prefixStopField.get_ValueLong(fleetStructureRecord) &&
                                                           ((assignmentType == uimpdm_matrixElementType_t.DMR_MPT1327_TALKGROUP && assignmentIdent >= groupLow && assignmentIdent <= groupHigh) ||
                                                            (assignmentType == uimpdm_matrixElementType_t.DMR_MPT1327_INDIVIDUAL && (assignmentIdent >= individualLowField.get_ValueLong(fleetStructureRecord) && assignmentIdent <= individualHighField.get_ValueLong(fleetStructureRecord))));
                                                }).Any()
                                        select string.Format(Properties.Resources.TrunkedNetwork_InvalidDiallingSchemeConfigurationNoFleetRangeExistsForWorkgroupAssignment,
                                                                assignmentWorkgroupNameField.get_ValueString(matrixElementRecord),
                                                                assignmentZoneNameField.get_ValueString(matrixElementRecord),
                                                                fleetNetworkId,
                                                                assignmentPrefix,
                                                                assignmentIdent,
                                                                Environment.NewLine);


            if (invalidAssignments.Any())
            {
                // Display a todo list
                tier.Messenger.ShowTodoList(Properties.Resources.OneOrMoreWorkgroupAssignmentsAreInvalid, invalidAssignments);

                // also display a warning
                tier.Messenger.MsgBox(Properties.Resources.OneOrMoreWorkgroupAssignmentsAreInvalid, MsgBoxStyle.Exclamation);

                return false;
            }

            return true;
        }
        #endregion

        #region Data Presenters

        /// <summary>
        /// Wraps the base method to perform the bulk copy tasks for various data-aware controls
        /// </summary>
        public void PostReadProcessing(Iprovider provider)
        {
            int intMptNetworkId = 0;

            // Tx DMR requires the MptNetwork table - this may not exist. So we gracefully exit.
            if (!TierSupport.gobjLocalTier.TrunkedNetworks.TrunkedNetworkExists(provider))
            {
                return;
            }

            // The network id is taken from the current network record.
            var currentMptNetworkIdRecordNumber = provider.Items[(int)DatabaseItemNumbers.dsdbm_CUR_MPT].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
            // The current network's id decides which ranges are copied into the working copy at
            // the end.
            intMptNetworkId = provider.Items[(int)DatabaseItemNumbers.dsdbm_MPT_NET].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(currentMptNetworkIdRecordNumber);

            var mptFleetNetworkItem = provider.Items[Mpt1327FleetNetworkItemNumber];
            var mptFleetNetworkRawItem = provider.Items[Mpt1327FleetNetworkTierItemNumber];
            // Every record of the all-network item gets its virtual group strings from the numeric
            // fields, not just the current network's, so the later copy carries ready strings.
            for (int index = 1; index <= mptFleetNetworkItem.RecordCount; index++)
            {
                mptFleetNetworkItem.Fields["DSDBM_VIRTUAL_MPT1327_GRP_LOW"].set_ValueString(index, ConvertGroupValueToVirtual(mptFleetNetworkItem.Fields["DSDBM_MPT1327_GRP_LOW"].get_ValueLong(index)));
                mptFleetNetworkItem.Fields["DSDBM_VIRTUAL_MPT1327_GRP_HIGH"].set_ValueString(index, ConvertGroupValueToVirtual(mptFleetNetworkItem.Fields["DSDBM_MPT1327_GRP_HIGH"].get_ValueLong(index)));
                mptFleetNetworkItem.Fields["DSDBM_VIRTUAL_MPT1327_BC_GRP_LOW"].set_ValueString(index, ConvertGroupValueToVirtual(mptFleetNetworkItem.Fields["DSDBM_MPT1327_BC_GRP_LOW"].get_ValueLong(index)));
                mptFleetNetworkItem.Fields["DSDBM_VIRTUAL_MPT1327_BC_GRP_HIGH"].set_ValueString(index, ConvertGroupValueToVirtual(mptFleetNetworkItem.Fields["DSDBM_MPT1327_BC_GRP_HIGH"].get_ValueLong(index)));
            }

            // The working copy is cleared first so that ranges of a previously shown network do
            // not remain, and the copy then takes only records with a matching network id. The
            // virtual fields must be filled before this, as the copy reads them from the
            // all-network item.
            mptFleetNetworkRawItem.EmptyItem(true);
            mptFleetNetworkItem.CopyToItemByFilterLong(mptFleetNetworkRawItem, "DSDBM_MPT1327_FLEET_NETWORK_ID", intMptNetworkId);
        }

        /// <summary>
        /// Turns a stored group number into display text, showing 0 as blank: 0 gives an empty
        /// string and 42 gives "42". ConvertGroupValueToRaw reverses it.
        /// </summary>
        private string ConvertGroupValueToVirtual(int input)
        {
            if (input == 0)
                return string.Empty;

            return input.ToString();
        }

        /// <summary>
        /// Reverses PostReadProcessing's conversion over every record of the all-network item, so
        /// the numeric group fields match the virtual strings before writing.
        /// </summary>
        public void PreWriteProcessing(Iprovider provider)
        {
            // initialize variables
            var mptFleetNetworkItem = provider.Items[Mpt1327FleetNetworkItemNumber];
            for (int index = 1; index <= mptFleetNetworkItem.RecordCount; index++)
            {
                mptFleetNetworkItem.Fields["DSDBM_MPT1327_GRP_LOW"].set_ValueLong(index, ConvertGroupValueToRaw(mptFleetNetworkItem.Fields["DSDBM_VIRTUAL_MPT1327_GRP_LOW"].get_ValueString(index)));
                mptFleetNetworkItem.Fields["DSDBM_MPT1327_GRP_HIGH"].set_ValueLong(index, ConvertGroupValueToRaw(mptFleetNetworkItem.Fields["DSDBM_VIRTUAL_MPT1327_GRP_HIGH"].get_ValueString(index)));
                mptFleetNetworkItem.Fields["DSDBM_MPT1327_BC_GRP_LOW"].set_ValueLong(index, ConvertGroupValueToRaw(mptFleetNetworkItem.Fields["DSDBM_VIRTUAL_MPT1327_BC_GRP_LOW"].get_ValueString(index)));
                mptFleetNetworkItem.Fields["DSDBM_MPT1327_BC_GRP_HIGH"].set_ValueLong(index, ConvertGroupValueToRaw(mptFleetNetworkItem.Fields["DSDBM_VIRTUAL_MPT1327_BC_GRP_HIGH"].get_ValueString(index)));
            }
        }
        /// <summary>
        /// Blank text maps back to 0; other text goes through int.Parse, which throws
        /// FormatException or OverflowException on text that is not a valid Int32.
        /// </summary>
        private int ConvertGroupValueToRaw(string input)
        {
            if (String.IsNullOrEmpty(input))
                return 0;

            return int.Parse(input);
        }
        #endregion

        #region Data Presenters for Fleet Network

        /// <summary>
        /// Copies the MPT1327 Fleet Ranges from the _Virtual to the _Raw dataset to be used in the rest of database (not exposed to XPA tier)
        /// </summary>
        public void CopyMPT1327RangesFromVirtualToRaw(Itier tier)
        {
            // initialize variables
            var provider = tier.CurrentProvider;

            // Get a handle to the items
            var virtualMptFleetNetworkItem = provider.Items[Mpt1327FleetNetworkTierItemNumber];
            var rawMptFleetNetworkItem = provider.Items[Mpt1327FleetNetworkItemNumber];

            // get the system id
            var currentMptNetworkIdRecordNumber = provider.Items[(int)DatabaseItemNumbers.dsdbm_CUR_MPT].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
            var networkId = provider.Items[(int)DatabaseItemNumbers.dsdbm_MPT_NET].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(currentMptNetworkIdRecordNumber);

            // copy virtual MPT1327FleetNetwork to Raw 
            rawMptFleetNetworkItem.EmptyItemByFilterLong("DSDBM_MPT1327_FLEET_NETWORK_ID", networkId, true);
            // Removing the network's old records first keeps the all-network item from holding old
            // and new copies together; other networks' records are untouched because both steps
            // filter on the same network id.
            virtualMptFleetNetworkItem.CopyToItemByFilterLong(rawMptFleetNetworkItem, "DSDBM_MPT1327_FLEET_NETWORK_ID", networkId);
        }

        /// <summary>
        /// Checks a new start prefix for a working-copy range, keeping neighbouring ranges apart by
        /// moving their stops where it can rather than refusing.
        /// </summary>
        public bool ValidateMPT1327PrefixStart(Itier tier, int newStartPrefix, int recordNumber)
        {
            // Initialize Variables
            var tierMpt1327FleetRangeItem = tier.CurrentProvider.Items[Mpt1327FleetNetworkTierItemNumber];

            // Allowed window for the new start: one above the previous record's start up to one
            // below the next record's start, with 0 and MaxMPT1327Prefix at the ends. Example:
            // with starts 0, 10, 20, record 2 may take 1..19.
            int prefixStartLower = 0;
            int prefixStopHigher = 0;

            if (recordNumber > 1)
            {
                prefixStartLower = tierMpt1327FleetRangeItem.Fields["DSDBM_MPT1327_PREFIX_START"].get_ValueLong(recordNumber - 1) + 1;
            }
            else
            {
                prefixStartLower = 0;
            }

            if (recordNumber == tierMpt1327FleetRangeItem.RecordCount)
            {
                prefixStopHigher = MaxMPT1327Prefix;
            }
            else
            {
                prefixStopHigher = tierMpt1327FleetRangeItem.Fields["DSDBM_MPT1327_PREFIX_START"].get_ValueLong(recordNumber + 1) - 1;
            }

            // A start outside the window is refused without a message.
            if (newStartPrefix < prefixStartLower | newStartPrefix > prefixStopHigher)
            {
                return false;
            }

            // If the new start reaches into the previous range, that range's stop is pulled back;
            // e.g. previous stop 12 and new start 8 give previous stop 7.
            if (recordNumber > 1 && newStartPrefix <= tierMpt1327FleetRangeItem.Fields["DSDBM_MPT1327_PREFIX_STOP"].get_ValueLong(recordNumber - 1))
            {
                tierMpt1327FleetRangeItem.Fields["DSDBM_MPT1327_PREFIX_STOP"].set_ValueLong(recordNumber - 1, newStartPrefix - 1);
            }

            // A start at or past this record's own stop raises the stop to equal it, keeping start
            // <= stop; e.g. range 10..12 with new start 15 becomes 15..15.
            if (newStartPrefix >= tierMpt1327FleetRangeItem.Fields["DSDBM_MPT1327_PREFIX_STOP"].get_ValueLong(recordNumber))
            {
                tierMpt1327FleetRangeItem.Fields["DSDBM_MPT1327_PREFIX_STOP"].set_ValueLong(recordNumber, newStartPrefix);
            }

            return true;
        }

        /// <summary>
        /// Checks a new stop prefix for a working-copy range, refusing stops below its own start or
        /// reaching the next range's stop, and shifting the next range's start otherwise.
        /// </summary>
        public bool ValidateMPT1327PrefixStop(Itier tier, int newPrefixStop, int lngRecordNr)
        {
            // Initialize Variables
            var tierMpt1327FleetRangeItem = tier.CurrentProvider.Items[Mpt1327FleetNetworkTierItemNumber];

            // tk0 is the edited range's start and tk0a its field label, both used in the refusal
            // message.
            int tk0 = tierMpt1327FleetRangeItem.Fields["DSDBM_MPT1327_PREFIX_START"].get_ValueLong(lngRecordNr);
            string tk0a = string.Empty;
            tk0a = tier.Messenger.GetFieldLabel("DSDBM_MPT1327_PREFIX_START");

            if (newPrefixStop < tk0)
            {
                string strMessage = string.Format(Properties.Resources.TheValueCanNotBeLessThan_Tk0__Tk1_, tk0a, tk0);
                tier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);
                return false;
            }

            // A stop at or beyond the next record's stop is refused silently, while a stop
            // reaching only into that record's start pushes the start up. Example: ranges 0..9 and
            // 10..19: new stop 14 gives the next range 15..19; new stop 19 is refused. The last
            // record has no successor, so only the start check applies to it.
            if (lngRecordNr < tierMpt1327FleetRangeItem.RecordCount && newPrefixStop >= tierMpt1327FleetRangeItem.Fields["DSDBM_MPT1327_PREFIX_STOP"].get_ValueLong(lngRecordNr + 1))
            {
                return false;
            }
            if (lngRecordNr < tierMpt1327FleetRangeItem.RecordCount && newPrefixStop >= tierMpt1327FleetRangeItem.Fields["DSDBM_MPT1327_PREFIX_START"].get_ValueLong(lngRecordNr + 1))
            {
                tierMpt1327FleetRangeItem.Fields["DSDBM_MPT1327_PREFIX_START"].set_ValueLong(lngRecordNr + 1, newPrefixStop + 1);
            }
            return true;
        }

        public bool RequestAddMPT1327FleetRange(Itier tier)
        {
            bool blnAllowAdd = true;

            int intPrefix = 0;
            string strErrorMsg = string.Empty;

            var provider = tier.CurrentProvider;
            var currentMptNetworkIdRecordNumber = tier.CurrentProvider.Items[(int)DatabaseItemNumbers.dsdbm_CUR_MPT].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
            // Ranges may be added only when the current network's scheme is DMR (MPT1327); any
            // other scheme gives a message and refusal.
            dsdbm_diallingScheme_t diallingScheme = this.GetDiallingScheme(provider, currentMptNetworkIdRecordNumber);
            if (diallingScheme == dsdbm_diallingScheme_t.DMRMPT)
            {
                // Each network can have multiple fleet # ranges defined, which constitute the 'prefix'. The users can add more ranges, but only up to 
                // the max 'prefix' spec vaue
                int intExistingRecords = provider.get_Field("DSDBM_MPT1327_PREFIX_STOP").RecordCount;
                if (intExistingRecords > 0)
                {
                    intPrefix = provider.get_Field("DSDBM_MPT1327_PREFIX_STOP").get_ValueLong(intExistingRecords);
                }
                else
                {
                    // set -1 to allow a range to start at 0
                    intPrefix = -1;
                }

                // The last record's stop is compared with the maximum. Example: a last stop of 127
                // blocks the add, while 126 allows one more range, which
                // OnPostAddMPT1327FleetRange starts at 127.
                if (intPrefix >= MaxMPT1327Prefix)
                {
                    strErrorMsg = string.Format(Properties.Resources.YouMayNotAddAnotherFleetStructureAsTheMaximumPrefixValue_Tk0_HasBeenReached, MaxMPT1327Prefix);
                }
            }
            else
            {
                strErrorMsg = Properties.Resources.MayNotAddFleetRangeUnlessMPT1327;
            }

            if (!String.IsNullOrEmpty(strErrorMsg))
            {
                tier.Messenger.MsgBox(strErrorMsg, MsgBoxStyle.Exclamation);
                blnAllowAdd = false;
            }

            return blnAllowAdd;
        }

        public bool RequestDeleteMPT1327FleetRange(Itier tier)
        {
            // At least one range must remain in the working copy, so deleting while exactly one
            // record exists is refused with a message; any other count is allowed.
            if (tier.CurrentProvider.Items[Mpt1327FleetNetworkTierItemNumber].RecordCount == 1)
            {
                string strErrorMsg = Properties.Resources.CannotDeleteOnlyRecordInFleetRangeTable;
                tier.Messenger.MsgBox(strErrorMsg, MsgBoxStyle.Exclamation);
                return false;
            }
            else
            {
                return true;
            }
        }

        public void OnPostAddMPT1327FleetRange(Itier tier, Iprovider provider)
        {
            // Initialize Variables

            int intPreviousPrefixStop = 0;
            var dsdbm_MPT1327_FLEET_NETWORKItem = tier.CurrentProvider.Items[Mpt1327FleetNetworkTierItemNumber];
            var currentMptNetworkIdRecordNumber = tier.CurrentProvider.Items[(int)DatabaseItemNumbers.dsdbm_CUR_MPT].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
            // The new record is already last, so the previous range sits at RecordCount - 1; with
            // no earlier range, -1 makes the first range begin at prefix 0.
            if (dsdbm_MPT1327_FLEET_NETWORKItem.RecordCount > 1)
            {
                intPreviousPrefixStop = dsdbm_MPT1327_FLEET_NETWORKItem.Fields["DSDBM_MPT1327_PREFIX_STOP"].get_ValueLong(dsdbm_MPT1327_FLEET_NETWORKItem.RecordCount - 1);
            }
            else
            {
                // all allow ranges to start at 0
                intPreviousPrefixStop = -1;
            }

            // Set the default Starting Prefix as the previously added range Stop Prefix
            // plus one. Users can edit these values.
            dsdbm_MPT1327_FLEET_NETWORKItem.Fields["DSDBM_MPT1327_PREFIX_START"].set_ValueLong(dsdbm_MPT1327_FLEET_NETWORKItem.RecordCount, intPreviousPrefixStop + 1);
            // Example: a previous stop of 9 gives the new range 10..10, and a first range gets
            // 0..0.
            dsdbm_MPT1327_FLEET_NETWORKItem.Fields["DSDBM_MPT1327_PREFIX_STOP"].set_ValueLong(dsdbm_MPT1327_FLEET_NETWORKItem.RecordCount, intPreviousPrefixStop + 1);

            // assign the fleet network id to the new range from MPT_Network so that we don't run into the issue of 
            // inadvertently assigning network Id to the total number of MPT networks in the project
            int networkId = tier.CurrentProvider.Items[(int)DatabaseItemNumbers.dsdbm_MPT_NET].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(currentMptNetworkIdRecordNumber);
            var fleetNetworkId = dsdbm_MPT1327_FLEET_NETWORKItem.Fields["DSDBM_MPT1327_FLEET_NETWORK_ID"];
            // Tagging the new record with the current network's id lets
            // CopyMPT1327RangesFromVirtualToRaw and the final checks find it under that network.
            fleetNetworkId.set_ValueLong(fleetNetworkId.RecordCount, networkId);

        }

        public bool ValidateMPT1327FleetRangeGroupValues(Itier tier, string uiid, int recordNumber, string value)
        {
            string message = string.Empty;

            // Blank means the group end is not set and is accepted here; the form-level range
            // check later demands both ends together.
            if (string.IsNullOrEmpty(value))
                return true;

            int intData = 0;
            string strUiidLabel = tier.Messenger.GetFieldLabel(uiid);
            if (!int.TryParse(value, out intData))
            {
                tier.Messenger.MsgBox(string.Format(Properties.Resources._Tk0_MustBeNumericOrBlank, strUiidLabel), MsgBoxStyle.Exclamation);
                return false;
            }

            // Numeric values must lie in 1..8100 inclusive; failures here return false, unlike the
            // ordering conflicts below.
            if (intData < 1 | intData > 8100)
            {
                tier.Messenger.MsgBox(string.Format(Properties.Resources._Tk0_MustBeBlankOrInTheRange_Tk1_To_Tk2_, strUiidLabel, 1, 8100), MsgBoxStyle.Exclamation);
                return false;
            }

            string otherGroupUiid = null;
            // Each low field is paired with its high field and vice versa, so the value can be
            // compared with its partner in the same record.
            switch (uiid)
            {
                case "DSDBM_VIRTUAL_MPT1327_GRP_LOW":
                    otherGroupUiid = "DSDBM_VIRTUAL_MPT1327_GRP_HIGH";
                    break;
                case "DSDBM_VIRTUAL_MPT1327_GRP_HIGH":
                    otherGroupUiid = "DSDBM_VIRTUAL_MPT1327_GRP_LOW";
                    break;
                case "DSDBM_VIRTUAL_MPT1327_BC_GRP_LOW":
                    otherGroupUiid = "DSDBM_VIRTUAL_MPT1327_BC_GRP_HIGH";
                    break;
                case "DSDBM_VIRTUAL_MPT1327_BC_GRP_HIGH":
                    otherGroupUiid = "DSDBM_VIRTUAL_MPT1327_BC_GRP_LOW";
                    break;
            }

            string strOtherGroupUiidLabel = tier.Messenger.GetFieldLabel(otherGroupUiid);
            string strOtherGroupValue = tier.CurrentProvider.Items[Mpt1327FleetNetworkTierItemNumber].Fields[otherGroupUiid].get_ValueString(recordNumber);
            int intOtherGroupValue = 0;

            // A blank or non-numeric partner leaves nothing to compare, so the value is accepted.
            if (string.IsNullOrEmpty(strOtherGroupValue))
                return true;

            if (!int.TryParse(strOtherGroupValue, out intOtherGroupValue))
                return true;

            switch (uiid)
            {
                case "DSDBM_VIRTUAL_MPT1327_GRP_LOW":
                case "DSDBM_VIRTUAL_MPT1327_BC_GRP_LOW":
                    // A low above its high, or a high below its low, is reported.
                    if (intData > intOtherGroupValue)
                    {
                        message = string.Format(Properties.Resources._Tk0_MustBeLessThanOrEqualTo_Tk1_, strUiidLabel, strOtherGroupUiidLabel);
                    }
                    break;
                case "DSDBM_VIRTUAL_MPT1327_GRP_HIGH":
                case "DSDBM_VIRTUAL_MPT1327_BC_GRP_HIGH":
                    if (intData < intOtherGroupValue)
                    {
                        message = string.Format(Properties.Resources._Tk0_MustBeGreaterThanOrEqualTo_Tk1_, strUiidLabel, strOtherGroupUiidLabel);
                    }
                    break;
            }

            // After the message the partner field is given the same value, so the pair ends up
            // equal; e.g. group low 50 against high 40 leaves 50..50. True is still returned,
            // keeping the entered value.
            if (!string.IsNullOrEmpty(message))
            {
                tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation);

                // Reset the other group UIID to its previous value
                // if code drops into here, then the message box is displayed once only. If this line is not
                // executed, then the previous function causes for multiple msgboxes to be displayed.
                tier.CurrentProvider.Items[Mpt1327FleetNetworkTierItemNumber].Fields[otherGroupUiid].set_ValueString(recordNumber, value);
            }
          

            return true;

        }
        public bool ValidateMPT1327FleetRangeIndividualValues(Itier tier, string uiid, int recordNumber, int value)
        {
            // Initialize Variables
            var dsdbm_MPT1327_FLEET_NETWORKItem = tier.CurrentProvider.Items[Mpt1327FleetNetworkTierItemNumber];
            // Same pattern as the group check but on numeric individual fields; field ids other
            // than the two handled pass unchecked.
            string message = string.Empty;
            string matchingFieldName = string.Empty;
            // Validate that the Ind_Low is always <= Ind_High. May need to modify the other field if required
            switch (uiid)
            {
                case "DSDBM_MPT1327_IND_LOW":
                    if (value > dsdbm_MPT1327_FLEET_NETWORKItem.Fields["DSDBM_MPT1327_IND_HIGH"].get_ValueLong(recordNumber))
                    {
                        message = string.Format(Properties.Resources._Tk0_MustBeLessThanOrEqualTo_Tk1_, tier.Messenger.GetFieldLabel("DSDBM_MPT1327_IND_LOW"), tier.Messenger.GetFieldLabel("DSDBM_MPT1327_IND_HIGH"));
                        matchingFieldName = "DSDBM_MPT1327_IND_HIGH";
                    }
                    break;
                case "DSDBM_MPT1327_IND_HIGH":
                    if (value < dsdbm_MPT1327_FLEET_NETWORKItem.Fields["DSDBM_MPT1327_IND_LOW"].get_ValueLong(recordNumber))
                    {
                        message = string.Format(Properties.Resources._Tk0_MustBeGreaterThanOrEqualTo_Tk1_, tier.Messenger.GetFieldLabel("DSDBM_MPT1327_IND_HIGH"), tier.Messenger.GetFieldLabel("DSDBM_MPT1327_IND_LOW"));
                        matchingFieldName = "DSDBM_MPT1327_IND_LOW";
                    }
                    break;
                default:
                    break;
            }
            
            // The partner field is overwritten with the entered value, e.g. low 600 against high
            // 500 leaves both at 600, and true is returned either way.
            if (!string.IsNullOrEmpty(message))
            {
                // display message
                tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation);

                // Reset the other value
                // if code drops into here, then the message box is displayed once only. If this line is not
                // executed, then the previous function causes for multiple msgboxes to be displayed.
                dsdbm_MPT1327_FLEET_NETWORKItem.Fields[matchingFieldName].set_ValueLong(recordNumber, value);
            }

            return true;
        }
        #endregion

        #region Public/Protected/Private

        public bool DiallingSchemeInUse(Iprovider provider, dsdbm_diallingScheme_t diallingScheme)
        {
            // True when any fleet identity record, across all networks, uses the given scheme; an
            // empty item gives false.
            var recordNumbers = provider.Items[(int)DatabaseItemNumbers.dsdbm_MPT_FLEET_IDENTITY].RecordNumbers.Where(recordNumber => GetDiallingScheme(provider, recordNumber) == diallingScheme);

            return recordNumbers.Any();
        }

        public void MigrateDynamicRegroupValue(Iprovider sourceProvider, Iprovider destProvider)
        {
            // Records are matched by position: record i of the source sets record i of the
            // destination, so the destination needs a record at each source index.
            var source = sourceProvider.Items[(int)DatabaseItemNumbers.dsdbm_MPT_FLEET_IDENTITY];
            var dest = destProvider.Items[(int)DatabaseItemNumbers.dsdbm_MPT_FLEET_IDENTITY];

            for (int i = 1; i <= source.RecordCount; i++)
            {
                // Only the enabled state is carried over, translated from the source enum to the
                // destination enum; other source values leave the destination field unchanged.
                // Dynamic and basic regroup are both compared against the same source enabled
                // value.
                if (source.Fields["DSDBM_MPT_DYNAMIC_REGROUP"].get_ValueLong(i) == (int)EVCH_supports_Tx_DMR_TX_RADIO_DYNAMIC_REGROUP_ENABLED.RADIO_DYNAMIC_REGROUP_ENABLED)
                {
                    dest.Fields["DSDBM_MPT_DYNAMIC_REGROUP"].set_ValueLong(i, (int)dsdbm_DYNAMIC_REGROUP_ENABLED_t.DYNAMIC_REGROUP_ENABLED);
                }

                if (source.Fields["DSDBM_MPT_BASIC_REGROUP"].get_ValueLong(i) == (int)EVCH_supports_Tx_DMR_TX_RADIO_DYNAMIC_REGROUP_ENABLED.RADIO_DYNAMIC_REGROUP_ENABLED)
                {
                    dest.Fields["DSDBM_MPT_BASIC_REGROUP"].set_ValueLong(i, (int)dsdbm_DYNAMIC_REGROUP_ENABLED_t.DYNAMIC_REGROUP_ENABLED);
                }
            }
        }

        public virtual VLong GetDmrIpAddressFromMPT1327(Itier tier, int recordNumber)
        {
            VLong ipAddress = new VLong();

            // Prefix and ident are derived according to the record's dialling scheme, so the same
            // record yields different numbers under MPT, MPT1327 or DMR (MPT1327).
            var dsdbm_dialingScheme = GetDiallingScheme(tier.CurrentProvider, recordNumber);
            var prefix = GetMpt1327PrefixFromDialingScheme(tier.CurrentProvider, dsdbm_dialingScheme, recordNumber);
            var indIdent = GetMpt1327IdentFromDiallingScheme(tier, dsdbm_dialingScheme, recordNumber);

            // compute the actual prefix and indiv id before encoding
            var realMprefix = prefix * DmrPrefixNumOffset + indIdent;

            // The combined number is split into three bytes, high to low, keeping only its low 24
            // bits. Example: prefix 2 and ident 5 give 2 * 8192 + 5 = 16389, added as 0, 64, 5.
            ipAddress.Add(realMprefix >> 16 & 255);

            ipAddress.Add(realMprefix >> 8 & 255);
            ipAddress.Add(realMprefix & 255);
            
            return ipAddress;
        }

        private int GetMpt1327PrefixFromDialingScheme(Iprovider provider, dsdbm_diallingScheme_t diallingScheme, int recordNumber)
        {
            // The stored fleet prefix is read through the typed Torso rows and returned unchanged
            // for DMR (MPT1327) and any other scheme not matched below.
            var mptPrefix = provider.Torso().DSDBM_MPT_FLEET_IDENTITY[recordNumber].DSDBM_MPT_FLEET_NUMBER_PREFIX;
            if (diallingScheme == dsdbm_diallingScheme_t.MPT1327)
            {
                // For MPT1327 the stored prefix is passed through the trunked networks' PFIX1327
                // conversion.
                return TierSupport.gobjLocalTier.TrunkedNetworks.PFIX1327(mptPrefix);
            }
            else if (diallingScheme == dsdbm_diallingScheme_t.MPT)
            {
                // For MPT the prefix comes from the radio unit row's ANN prefix text at the same
                // record number, not from the fleet identity row.
                var ann_record = provider.Torso().DSDBM_MPT_D_RU_RADIO_UNIT[recordNumber];

                // In case of an empty prefix, use default - converting ANN string representation (string) into int
                return this.ConvertAnnFieldToMpt(ann_record.DSDBM_ANN_PREFIX);
            }
            else
            {
                return mptPrefix;
            }
        }

        private int GetMpt1327IdentFromDiallingScheme(Itier tier, dsdbm_diallingScheme_t diallingScheme, int recordNumber)
        {
            var torso = tier.CurrentProvider.Torso();

            var fleetIdentRow = torso.DSDBM_MPT_FLEET_IDENTITY[recordNumber];
            // Both rows are read at the same record number, pairing each fleet identity with its
            // radio unit.
            var radioIdentRow = torso.DSDBM_MPT_D_RU_RADIO_UNIT[recordNumber];
            if (diallingScheme == dsdbm_diallingScheme_t.MPT1327)
            {
                // MPT1327 combines the unit id with an individual base ident derived from the
                // fleet's individual number.
                var mptIbi = TierSupport.gobjLocalTier.TrunkedNetworks.IndividualBaseIdent(fleetIdentRow.DSDBM_MPT_FLEET_INDIVIDUAL_NUM);
                var mptUnitId = radioIdentRow.DSDBM_MPT_RADIO_UNIT_ID_UI;
                return TierSupport.gobjLocalTier.TrunkedNetworks.IDENTfromUNandIBI(mptUnitId, mptIbi);
            }
            else if (diallingScheme == dsdbm_diallingScheme_t.DMRMPT) // DMR (MPT1327) Trunked, Fixed service
            {
                // The radio unit id is used unchanged as the ident.
                return radioIdentRow.DSDBM_MPT_RADIO_UNIT_ID_UI;
            }
            else // original TxMpt 
            {
                var lead_char = radioIdentRow.DSDBM_ANN_LEAD;
                var prefix = this.ConvertAnnFieldToMpt(radioIdentRow.DSDBM_ANN_PREFIX);
                var fleet = this.ConvertAnnFieldToMpt(radioIdentRow.DSDBM_ANN_FLEET);
                var uiid = radioIdentRow.DSDBM_ANN_UIID;
                // The ANN lead, prefix, fleet and UIID fields go to the Ann converter; prefix and
                // fleet text that is not numeric becomes 0 first.
                return TierSupport.gobjLocalTier.Ann.ConvertANNToMPT1327Ident(tier, lead_char, prefix, fleet, uiid, recordNumber, true);
            }
        }

        private int ConvertAnnFieldToMpt(string annString)
        {
            // Text that IsNumeric rejects gives 0 rather than reaching Convert.ToInt32; e.g. "12"
            // gives 12.
            int result = 0;
            if (XpaCore.CommonGlobals.IsNumeric(annString))
                result = Convert.ToInt32(annString);

            return result;
        }
        #endregion

    }
}
