using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using T8200;
using Types;
using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources;
using XpaCore.CommonTier;
using XpaCore;
using XpaCore.CommonTier.MptDmrTrunking;
using Properties = TerminalSupportSoftwareResources.Properties;
    
namespace TxDmr
{
    /// <summary>
    /// TxDmr version of clsFleetIdentity class that handles events for the DMR FLEET IDENTITY grid on the DMR ANSH Identities display.
    /// </summary>
    public class clsFleetIdentity : T8200.clsFleetIdentity
    {
        /// <summary>
        /// Fleet prefixes run from 0 up to and including this value.
        /// </summary>
        private const int MaxMPT1327Prefix = 127;

        /// <summary>
        /// Occurs when user selects a dialling scheme.
        /// </summary>
        /// <param name="tier"></param>
        /// <param name="value">An <see cref="Int32"/> containing the selected dialling scheme.</param>
        /// <param name="recordNr">An <see cref="Int32"/> containing the record number.</param>
        public bool OnChangeFleetDiallingScheme(Itier tier, Int32 value, Int32 recordNr)
        {

            // Check if scheme is set to MPT1327, if it is we always need to empty the prefix 
            if (value == (int)dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_MPT1327)
            {
                
                // Selecting MPT1327 always clears this network's fleet number prefix to 0. Other
                // schemes leave it unchanged.
                tier.CurrentProvider.Items[115].Fields["DSDBM_MPT_FLEET_NUMBER_PREFIX"].set_ValueLong(recordNr, 0);
            }

            // The scheme change is never refused here.
            return true;
        }


        
        /// <summary>
        /// Validates the start and stop values for each fleet number structure, the prefix have
        /// individual and group ranges for starts and stops.
        /// This is a strict validation with no corrections occuring.
        /// </summary>
        /// <param name="tier">An <see cref="Itier"/> containing the tier.</param>
        /// <returns>A <see cref="Boolean"/> value indicating whether the form validates.</returns>
        public bool FormValidateMpt1327FleetRanges(Itier tier)
        {

            string strToDoListError = null;
            Int32 lngPrefixStart = 0;

            IdbItem dbItemFleetStructure = tier.CurrentProvider.Items[1157];

            // Each fleet structure table record needs to be checked that the numbers are valid in relation to one another
            //
            for (Int32 recNr = 1; recNr <= dbItemFleetStructure.RecordCount; recNr++)
            {

                // Retrieve values of fields automatically
                //
                lngPrefixStart = dbItemFleetStructure.Fields["DSDBM_MPT1327_PREFIX_START"].get_ValueLong(recNr);
                Int32 individualLow = dbItemFleetStructure.Fields["DSDBM_MPT1327_IND_LOW"].get_ValueLong(recNr);
                Int32 individualHigh = dbItemFleetStructure.Fields["DSDBM_MPT1327_IND_HIGH"].get_ValueLong(recNr);

                // Retrieve any group or broadcast group ranges from the UIGrid directly.
                //
                Int32 groupLow = GetIntegerStartStopValue(dbItemFleetStructure.Fields["DSDBM_VIRTUAL_MPT1327_GRP_LOW"].get_ValueString(recNr));
                Int32 groupHigh = GetIntegerStartStopValue(dbItemFleetStructure.Fields["DSDBM_VIRTUAL_MPT1327_GRP_HIGH"].get_ValueString(recNr));
                Int32 groupBcastLow = GetIntegerStartStopValue(dbItemFleetStructure.Fields["DSDBM_VIRTUAL_MPT1327_BC_GRP_LOW"].get_ValueString(recNr));
                Int32 groupBcastHigh = GetIntegerStartStopValue(dbItemFleetStructure.Fields["DSDBM_VIRTUAL_MPT1327_BC_GRP_HIGH"].get_ValueString(recNr));

                string strLabelGroupLow = tier.Messenger.GetFieldLabel("DSDBM_VIRTUAL_MPT1327_GRP_LOW");
                string strLabelGroupHigh = tier.Messenger.GetFieldLabel("DSDBM_VIRTUAL_MPT1327_GRP_HIGH");
                string strLabelGroupBcastLow = tier.Messenger.GetFieldLabel("DSDBM_VIRTUAL_MPT1327_BC_GRP_LOW");
                string strLabelGroupBcastHigh = tier.Messenger.GetFieldLabel("DSDBM_VIRTUAL_MPT1327_BC_GRP_HIGH");

                // Validate group range values.
                //
                // Bug TS# 53938
                // Some new conditions have been added to handle incomplete group ranges - i.e. one value has been specified without the other.
                //
                // Error conditions are:
                //      You tried to specify a Broadcast Group Range, but did not specify a Group Range.
                //      You specified a Group Range, but did not specify a value for either High or Low.
                //      You specified a Broadcast Group Range, but did not specify both Low and High values.
                //      You specified a Group Range, but did not specify both High and Low values.
                //
                // Also modified for FLN 56365
                if (groupLow > 0 | groupHigh > 0)
                {
                    if (groupLow == 0)
                    {
                        // Low value has not been specified
                        strToDoListError = string.Format(Properties.Resources.IfSpecifyingAValueFor_Tk0_MustAlsoSpecifyValueFor_Tk2, strLabelGroupHigh, strLabelGroupLow);
                        // Each break ends the scan at the first failing record, so only one error
                        // is ever reported per validation.
                        break;
                    }
                    else if (groupHigh == 0)
                    {
                        // High value has not been specified
                        strToDoListError = string.Format(Properties.Resources.IfSpecifyingAValueFor_Tk0_MustAlsoSpecifyValueFor_Tk2, strLabelGroupLow, strLabelGroupHigh);
                        break;
                    }

                    // A group range passes only when both ends lie below the individual low or
                    // both lie above the individual high. With individuals 100 to 200, a group of
                    // 50 to 99 passes and a group of 150 to 250 fails. In C#, & binds tighter than
                    // |, so this reads as (both below) or (both above). The operators are
                    // non-short-circuit, so every comparison is evaluated.
                    if (!(groupLow < individualLow & groupHigh < individualLow | groupLow > individualHigh & groupHigh > individualHigh))
                    {

                        strToDoListError = string.Format(Properties.Resources.TheGroupAndIndividualRangesCannotOverlap);
                        break;
                    }
                }

                if (groupBcastLow > 0 | groupBcastHigh > 0)
                {

                    // Sanity checks first, for FLN 56365.
                    // Did user try to specify a Broadcast Group Range, but not a Group Range?
                    if (groupLow == 0 | groupHigh == 0)
                    {

                        strToDoListError = string.Format(Properties.Resources.YouCannotSpecifyABroadcastGroupRangeWithoutSpecifyingAGroupRange);
                        break;
                    }
                    else
                    {
                        if (groupBcastLow == 0)
                        {
                            // Low value has not been specified
                            strToDoListError = string.Format(Properties.Resources.IfSpecifyingAValueFor_Tk0_MustAlsoSpecifyValueFor_Tk2, strLabelGroupBcastHigh, strLabelGroupBcastLow);
                            break;
                        }
                        else if (groupBcastHigh == 0)
                        {
                            // High value has not been specified
                            strToDoListError = string.Format(Properties.Resources.IfSpecifyingAValueFor_Tk0_MustAlsoSpecifyValueFor_Tk2, strLabelGroupBcastLow, strLabelGroupBcastHigh);
                            break;
                        }
                    }

                    // The Broadcast Group Range must lie within the Group Range, otherwise we're in the same situation as if the Broadcast Group Range was specified without a Group Range.
                    if ((groupLow <= groupBcastLow & groupHigh >= groupBcastHigh) == false)
                    {

                        strToDoListError = string.Format(Properties.Resources.TheBroadcastGroupRangeMustLieWithinTheGroupRange);
                        break;
                    }
                }
            }

            if (!string.IsNullOrEmpty(strToDoListError))
            {

                StringBuilder sb = new StringBuilder();
                // lngPrefixStart still holds the prefix start of the record where the loop
                // stopped, so the message names the failing fleet range.
                sb.AppendLine(string.Format(Properties.Resources.ErrorForFleetRangeWith_Tk0_SetTo_Tk1, tier.Messenger.GetFieldLabel("DSDBM_MPT1327_PREFIX_START"), lngPrefixStart));
                sb.AppendLine();
                sb.AppendLine(strToDoListError);
                tier.Messenger.MsgBox(sb.ToString(), MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Validates that the fleet prefix and radio unit id of each MPT1327 network fit inside a fleet range.
        /// This should be done on Event 118 ValidateFinal.
        /// </summary>
        /// <param name="tier">An <see cref="Itier"/> containing the tier.</param>
        /// <returns>A <see cref="Boolean"/> value indicating whether the form validates.</returns>
        public bool FinalValidateMpt1327FleetRanges(Itier tier)
        {

            Iprovider currentProvider = tier.CurrentProvider;
            IdbItem dbItemMptNetwork = currentProvider.Items[115];

            // Find the networks that use the MPT1327 dialling scheme.
            //
            int[] diallingSchemeIndexes = dbItemMptNetwork.Fields["DSDBM_MPT_DIALLING_SCHEME"].FindMatchesLong((int)dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_MPT1327);

            // Using values from the fleet tables verify that each network's fleet
            // works inside the fleet structure.
            // If there is a problem with a network in a dialling scheme state fleet, then show a message with networkID displayed, and return a failed validation
            // to stop database saving.
            foreach (int networkRecordIndex in diallingSchemeIndexes)
            {
                // Grab the network Id and all the fleet id's associated with it.
                //
                int networkId = dbItemMptNetwork.Fields["DSDBM_MPT_FLEET_ID_NETWORK_ID"].get_ValueLong(networkRecordIndex);
                int fleetNumber = dbItemMptNetwork.Fields["DSDBM_MPT_FLEET_NUMBER_PREFIX"].get_ValueLong(networkRecordIndex);
                // The radio unit ID is read from a different item, using the same record index as
                // the network record.
                int radioUnitIdUi = currentProvider.Items[120].Fields["DSDBM_MPT_RADIO_UNIT_ID_UI"].get_ValueLong(networkRecordIndex);
                IdbItem dbItemFleetStructure = currentProvider.Items[157];
                int[] fleetStructureIndexes = dbItemFleetStructure.Fields["DSDBM_MPT1327_FLEET_NETWORK_ID"].FindMatchesLong(networkId);
                bool afleetRangeFound = false;

                // Because the Prefix and Individual have valid ranges, loop through the fleet structure and determine if the fleetId's prefix/individual
                // fall within any ranges available in the fleet structure.
                //
                foreach (int fleetStructureIndex in fleetStructureIndexes)
                {

                    // A network passes when one fleet range contains both its prefix and its radio
                    // unit ID, with inclusive bounds at both ends.
                    if (dbItemFleetStructure.Fields["DSDBM_MPT1327_PREFIX_START"].get_ValueLong(fleetStructureIndex) <= fleetNumber && dbItemFleetStructure.Fields["DSDBM_MPT1327_PREFIX_STOP"].get_ValueLong(fleetStructureIndex) >= fleetNumber && dbItemFleetStructure.Fields["DSDBM_MPT1327_IND_LOW"].get_ValueLong(fleetStructureIndex) <= radioUnitIdUi && dbItemFleetStructure.Fields["DSDBM_MPT1327_IND_HIGH"].get_ValueLong(fleetStructureIndex) >= radioUnitIdUi)
                    {
                        afleetRangeFound = true;
                        break;
                    }
                }

                if (!afleetRangeFound)
                {
                    tier.Messenger.MsgBox(string.Format(Properties.Resources.TrunkedNetwork_Tk0_InvalidDiallingSchemeConfigurationNoFleetRangeExists, networkId, Environment.NewLine, fleetNumber, radioUnitIdUi), MsgBoxStyle.Exclamation);
                    // Validation stops at the first network without a matching range and reports
                    // only that one.
                    return false;
                }
            }

            return true;
        }


        /// <summary>
        /// Validates dialling scheme selection for assignments where individual and talkgroup workgroup assignments exist.
        /// Hourglass is not yet needed for this operation.
        /// </summary>
        /// <param name="tier">An <see cref="Itier"/> containing the tier.</param>
        /// <returns>A <see cref="Boolean"/> value indicating whether the operation can continue.</returns>
        public bool ValidateDiallingSchemeForWorkGroupAssignments(Itier tier, int diallingSchemeValue)
        {
            bool useWorkgroup = false;
            int[] elementTypes = { (int)uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_GROUP, (int)uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_INDIVIDUAL };
            Iprovider provider = tier.CurrentProvider;

            // Retrieve current network
            //
            int iNetworkRecordNr = provider.Items[1107].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);

            // If the workgroup field is not present, the network is treated as not using
            // workgroups and every scheme is accepted.
            if (provider.Items[148].Fields.Exists("DSDBM_MPT_USE_ZONE_WORKGROUP_UI"))
            {
                if (provider.Items[148].Fields["DSDBM_MPT_USE_ZONE_WORKGROUP_UI"].get_ValueLong(1) == 1)
                {
                    useWorkgroup = true;
                }
            }

            // If not using workgroup then we do not need to check the following code.
            if (!useWorkgroup)
            {
                return true;
            }


            // ETSI is refused outright while workgroups are in use.
            if (diallingSchemeValue == (int)dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_CPSX & useWorkgroup)
            {
                tier.Messenger.MsgBox(Properties.Resources.YouMustDisableUseWorkgroupUiBeforeThisDiallingSchemeCanBeUsed, MsgBoxStyle.Exclamation);
                return false;
            }

            //************************************************************************************
            // Don't pop up message if currently MPT1327 and selection passed in is none
            //************************************************************************************

            if ((provider.get_Field("DSDBM_MPT_DIALLING_SCHEME").get_ValueLong(iNetworkRecordNr) == (int)dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_MPT1327) && (diallingSchemeValue == (int)dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_PRESETS))
            {
                return true;
            }

            IdbItem matrixItem = tier.CurrentProvider.Items[2005];
            IdbField assignmentTypeField = matrixItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"];
            // This is a deferred query over all matrix records, regardless of network. It is
            // passed on as-is to the delete confirmation.
            var matrixElementRecords = from record in matrixItem.RecordNumbers
                                       where elementTypes.Contains(assignmentTypeField.get_ValueLong(record)) // Individual or Talkgroup assignments
                                       select record;

            if (matrixElementRecords.Any())
            {
                // check that changing dialling scheme when individual/group assignments already exist

                var existingDiallingScheme = (dsdbm_diallingScheme_t)provider.get_Field("DSDBM_MPT_DIALLING_SCHEME").get_ValueLong(iNetworkRecordNr);

                // Only a change from no scheme to MPT1327 asks to delete existing talkgroup and
                // individual assignments. Any other change passes.
                if (existingDiallingScheme == dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_PRESETS && diallingSchemeValue == (int)dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_MPT1327)
                {
                    string additionalMessage = null;
                    additionalMessage = string.Format(Properties.Resources.ChangingDiallingSchemeWillDeleteAnyIndividualOrGroupAssignments, Environment.NewLine);

                    if (TierSupport.gobjLocalTier.Matrix.ValidateConfirmAndDeleteAssignments(tier, matrixElementRecords, additionalMessage, true) == false)
                    {
                        return false;
                    }
                }
            }

            return true;
        }

        /// <summary>
        /// Performs form validation of the Workgroup Association UIGrid for Fleet and Group/Individual assignments.
        /// </summary>
        /// <param name="tier">An <see cref="Itier"/> containing the tier.</param>
        /// <returns>A <see cref="Boolean"/> value indicating whether the operation can continue by pressing OK on the form.</returns>
        public bool FormValidateWorkgroupAssignmentsForFleetIdentity(Itier tier)
        {

            // This event marks a check that all in the table is relevant and valid
            // Standard validation routines will exist here.

            // We need to interrogate the fleet data, and data in the view matrix for each workgroup assignment to determine whether we need to 
            // show a todo list of invalid selections/workgroup assignments.
            IdbItem dbItemMatrix = null;
            int networkIndex = 0;
            int thisMPTNetId = 0;

            Iprovider provider = tier.CurrentProvider;
            IdbItem fleetStructure = provider.Items[1157]; // Fleet range
            dbItemMatrix = tier.CurrentProvider.Items[171];
            networkIndex = provider.Items[1107].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
            thisMPTNetId = provider.Items[106].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(networkIndex);

            // Get the dialling scheme of the current network

            IdbField diallingSchemeField = provider.Items[115].Fields["DSDBM_MPT_DIALLING_SCHEME"];

            // Is dialling scheme mpt1327?
            if (diallingSchemeField.get_ValueLong(networkIndex) != (int)dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_MPT1327)
            {
                return true; // No todo lists....Phew
            }

            IdbField prefixStartField = fleetStructure["DSDBM_MPT1327_PREFIX_START"];
            IdbField prefixStopField = fleetStructure["DSDBM_MPT1327_PREFIX_STOP"];
            IdbField individualLowField = fleetStructure["DSDBM_MPT1327_IND_LOW"];
            IdbField individualHighField = fleetStructure["DSDBM_MPT1327_IND_HIGH"];
            IdbField groupLowField = fleetStructure["DSDBM_VIRTUAL_MPT1327_GRP_LOW"];
            IdbField groupHighField = fleetStructure["DSDBM_VIRTUAL_MPT1327_GRP_HIGH"];

            IdbField matrixNetworkIdField = dbItemMatrix["DSDBM_MATRIX_NETWORK_ID"];
            IdbField matrixElementTypeField = dbItemMatrix["DSDBM_MATRIX_ELEMENT_TYPE"];
            IdbField assignmentPrefixField = dbItemMatrix["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX"];
            IdbField assignmentIdentField = dbItemMatrix["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT"];
            IdbField assignmentZoneNameField = dbItemMatrix["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"];
            IdbField assignmentWorkgroupNameField = dbItemMatrix["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"];

            // We only want to check workgroup assignments for individual and talkgroup types

            uimpdm_matrixElementType_t[] assignmentTypes = new[] { uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_GROUP, uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_INDIVIDUAL };

            var invalidMatrixRecords = from matrixElementRecord in dbItemMatrix.RecordNumbers
                                       let assignmentType = (uimpdm_matrixElementType_t)matrixElementTypeField.get_ValueLong(matrixElementRecord)
                                       let assignmentPrefix = assignmentPrefixField.get_ValueLong(matrixElementRecord)
                                       let assignmentIdent = assignmentIdentField.get_ValueLong(matrixElementRecord)
                                       where matrixNetworkIdField.get_ValueLong(matrixElementRecord) == thisMPTNetId
                                            & assignmentTypes.Contains(assignmentType)
                                            & !fleetStructure.RecordNumbers.Where(sr => assignmentPrefix >= prefixStartField.get_ValueLong(sr)
                                                & assignmentPrefix <= prefixStopField.get_ValueLong(sr)
                                                & (assignmentType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_GROUP & assignmentIdent >= Convert.ToInt32(string.IsNullOrEmpty(groupLowField.get_ValueString(sr)) ? "0" : groupLowField.get_ValueString(sr)) & assignmentIdent <= Convert.ToInt32(string.IsNullOrEmpty(groupHighField.get_ValueString(sr)) ? "0" : groupHighField.get_ValueString(sr)) | assignmentType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_INDIVIDUAL & (assignmentIdent >= individualLowField.get_ValueLong(sr) & assignmentIdent <= individualHighField.get_ValueLong(sr)))).Any()
                                       select string.Format(Properties.Resources.TrunkedNetwork_InvalidDiallingSchemeConfigurationNoFleetRangeExistsForWorkgroupAssignment, assignmentWorkgroupNameField.get_ValueString(matrixElementRecord), assignmentZoneNameField.get_ValueString(matrixElementRecord), thisMPTNetId, assignmentPrefix, assignmentIdent, Environment.NewLine);

            if (invalidMatrixRecords.Any())
            {
                // todo list the problems
                tier.Messenger.ShowTodoList(Properties.Resources.OneOrMoreWorkgroupAssignmentsAreInvalid, invalidMatrixRecords);
                tier.Messenger.MsgBox(Properties.Resources.OneOrMoreWorkgroupAssignmentsAreInvalid, MsgBoxStyle.Information);
                // Invalid assignments are reported here but do not block the form. The method
                // returns true either way, and the blocking check happens in
                // FinalValidateWorkgroupAssignmentPrefixIndividualGroupId.
                return true;
            }

            return true;
        }

        /// <summary>
        /// Validates the Fleet/Assignment combinations for MPT1327 when pressing OK on the DMR ANSH Assignments or Workgroups forms, before saving.
        /// </summary>
        /// <param name="tier">An <see cref="Itier"/> containing the tier.</param>
        /// <returns>A <see cref="Boolean"/> value indicating whether the form validates correctly.</returns>
        public bool FinalValidateWorkgroupAssignmentPrefixIndividualGroupId(Itier tier)
        {

            // This event is to validate individuals and groups assignments in workgroups assignments against the fleet structures.


            // We need to interrogate the fleet data, and data in the view matrix for each workgroup assignment to determine whether we need to 
            // show a todo list of invalid selections/workgroup assignments.
            IdbItem dbItemFleetIdentity = null;
            IdbItem fleetStructure = null;
            IdbItem dbItemMatrix = null;

            Iprovider provider = tier.CurrentProvider;
            dbItemFleetIdentity = provider.Items[115]; // Fleet identities
            fleetStructure = provider.Items[157]; // Fleet range
            dbItemMatrix = provider.Items[171];

            IdbField diallingSchemeField = dbItemFleetIdentity["DSDBM_MPT_DIALLING_SCHEME"];
            IdbField fleetIdNetworkIdField = dbItemFleetIdentity["DSDBM_MPT_FLEET_ID_NETWORK_ID"];


            IdbField fleetStructureNetworkIdField = fleetStructure["DSDBM_MPT1327_FLEET_NETWORK_ID"];
            IdbField prefixStartField = fleetStructure["DSDBM_MPT1327_PREFIX_START"];
            IdbField prefixStopField = fleetStructure["DSDBM_MPT1327_PREFIX_STOP"];
            IdbField individualLowField = fleetStructure["DSDBM_MPT1327_IND_LOW"];
            IdbField individualHighField = fleetStructure["DSDBM_MPT1327_IND_HIGH"];
            IdbField groupLowField = fleetStructure["DSDBM_VIRTUAL_MPT1327_GRP_LOW"];
            IdbField groupHighField = fleetStructure["DSDBM_VIRTUAL_MPT1327_GRP_HIGH"];

            IdbField matrixNetworkIdField = dbItemMatrix["DSDBM_MATRIX_NETWORK_ID"];
            IdbField matrixElementTypeField = dbItemMatrix["DSDBM_MATRIX_ELEMENT_TYPE"];
            IdbField assignmentPrefixField = dbItemMatrix["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX"];
            IdbField assignmentIdentField = dbItemMatrix["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT"];
            IdbField assignmentZoneNameField = dbItemMatrix["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"];
            IdbField assignmentWorkgroupNameField = dbItemMatrix["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"];

            // We only want to check workgroup assignments for individual and talkgroup types

            uimpdm_matrixElementType_t[] assignmentTypes = new[] { uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_GROUP, uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_INDIVIDUAL };



            // The join pairs every fleet identity record with every matrix record on the same
            // network ID. Only fleet records whose dialling scheme is MPT1327 are kept. The fleet
            // range lookup is also restricted to that network.
            var invalidMatrixRecords = from fleetRecord in dbItemFleetIdentity.RecordNumbers
                                       join matrixElementRecord in dbItemMatrix.RecordNumbers
                                       on fleetIdNetworkIdField.get_ValueLong(fleetRecord) equals matrixNetworkIdField.get_ValueLong(matrixElementRecord)
                                       let fleetNetworkId = fleetIdNetworkIdField.get_ValueLong(fleetRecord)
                                       let assignmentType = (uimpdm_matrixElementType_t)matrixElementTypeField.get_ValueLong(matrixElementRecord)
                                       let assignmentPrefix = assignmentPrefixField.get_ValueLong(matrixElementRecord)
                                       let assignmentIdent = assignmentIdentField.get_ValueLong(matrixElementRecord)
                                       where diallingSchemeField.get_ValueLong(fleetRecord) == (int)dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_MPT1327
                                            & assignmentTypes.Contains(assignmentType)
                                            & !fleetStructure.RecordNumbers.Where(sr => fleetStructureNetworkIdField.get_ValueLong(sr) == fleetNetworkId
                                               & assignmentPrefix >= prefixStartField.get_ValueLong(sr)
                                                & assignmentPrefix <= prefixStopField.get_ValueLong(sr)
                                                & (assignmentType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_GROUP & assignmentIdent >= Convert.ToInt32(string.IsNullOrEmpty(groupLowField.get_ValueString(sr)) ? "0" : groupLowField.get_ValueString(sr)) & assignmentIdent <= Convert.ToInt32(string.IsNullOrEmpty(groupHighField.get_ValueString(sr)) ? "0" : groupHighField.get_ValueString(sr)) | assignmentType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_INDIVIDUAL & (assignmentIdent >= individualLowField.get_ValueLong(sr) & assignmentIdent <= individualHighField.get_ValueLong(sr)))).Any()
                                       select string.Format(Properties.Resources.TrunkedNetwork_InvalidDiallingSchemeConfigurationNoFleetRangeExistsForWorkgroupAssignment, assignmentWorkgroupNameField.get_ValueString(matrixElementRecord), assignmentZoneNameField.get_ValueString(matrixElementRecord), fleetNetworkId, assignmentPrefix, assignmentIdent, Environment.NewLine);


            // If any items fail the test, todo list the problems

            if (invalidMatrixRecords.Any())
            {

                tier.Messenger.ShowTodoList(Properties.Resources.OneOrMoreWorkgroupAssignmentsAreInvalid, invalidMatrixRecords);
                tier.Messenger.MsgBox(Properties.Resources.OneOrMoreWorkgroupAssignmentsAreInvalid, MsgBoxStyle.Exclamation);
                // Returning false here stops the save while any assignment lies outside every
                // fleet range of its network.
                return false;
            }
            return true;
        }

        /// <summary>
        /// Check to see if any individual or talkgroup assignments already exist,
        /// if individual or talkgroup assignments exists, then user must remove/amend these
        /// entries
        /// </summary>
        /// <param name="CurrentProvider"></param>
        /// <returns></returns>
        public bool AreTalkGroupsAndIndividualsBackwardsCompatible(Iprovider CurrentProvider)
        {
            int[] assignmentTypes = { (int)uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_GROUP, (int)uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_INDIVIDUAL };
            foreach (int type in assignmentTypes)
            {

                var castProvider = CurrentProvider;

                var matches = castProvider.Items[171].Fields["DSDBM_MATRIX_ELEMENT_TYPE"].FindMatchesLong(type);
                IEnumerable<int> numbers = matches;

                foreach (int number in numbers)
                {
                    var networkId = castProvider.Items[171].Fields["DSDBM_MATRIX_NETWORK_ID"].get_ValueLong(number);
                    var networkMatches = castProvider.Items[115].Fields["DSDBM_MPT_FLEET_ID_NETWORK_ID"].FindMatchesLong(networkId);
                    // First() throws when no fleet identity record carries the network ID. The
                    // scheme of the first matching record decides the result for that network.
                    switch ((dsdbm_diallingScheme_t)(castProvider.Items[115].Fields["DSDBM_MPT_DIALLING_SCHEME"].get_ValueLong(networkMatches.First())))
                    {
                        case dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_PRESETS:
                            // A single talkgroup or individual assignment on a network with no
                            // dialling scheme makes the whole check fail at once.
                            return false;
                    }
                }
            }

            return true;

        }

        /// <summary>
        /// Runs after setting current provider.  We reference the hidden fleet IDs in the fleet structure table to determine
        /// what MPT networks are associated with the mptfleetstructure table.
        /// </summary>
        public void PostReadProcessing(Iprovider provider)
        {
            Int32 thisMPTNetId = 0;

            if (!((XpaCore.CommonTier.MptDmrTrunking.MptDmrTrunkedNetworks)(TierSupport.gobjLocalTier.TrunkedNetworks)).TrunkedNetworkExists(provider))
            {
                return;
            }

            var castProvider = provider;
            thisMPTNetId = castProvider.Items[106].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(castProvider.Items[1107].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1));
            IdbItem fleetIdentitiesItem = castProvider.Items[157];
            IdbItem fleetsItem = castProvider.Items[1157];

            for (int fleetRecordIndex = 1; fleetRecordIndex <= fleetIdentitiesItem.RecordCount; fleetRecordIndex++)
            {
                // A stored 0 is shown as a blank display value. PreWriteProcessing turns blanks
                // back into 0.
                fleetIdentitiesItem.Fields["DSDBM_VIRTUAL_MPT1327_GRP_LOW"].set_ValueString(fleetRecordIndex, ConvertGroupValueToVirtual(fleetIdentitiesItem.Fields["DSDBM_MPT1327_GRP_LOW"].get_ValueLong(fleetRecordIndex)));
                fleetIdentitiesItem.Fields["DSDBM_VIRTUAL_MPT1327_GRP_HIGH"].set_ValueString(fleetRecordIndex, ConvertGroupValueToVirtual(fleetIdentitiesItem.Fields["DSDBM_MPT1327_GRP_HIGH"].get_ValueLong(fleetRecordIndex)));
                fleetIdentitiesItem.Fields["DSDBM_VIRTUAL_MPT1327_BC_GRP_LOW"].set_ValueString(fleetRecordIndex, ConvertGroupValueToVirtual(fleetIdentitiesItem.Fields["DSDBM_MPT1327_BC_GRP_LOW"].get_ValueLong(fleetRecordIndex)));
                fleetIdentitiesItem.Fields["DSDBM_VIRTUAL_MPT1327_BC_GRP_HIGH"].set_ValueString(fleetRecordIndex, ConvertGroupValueToVirtual(fleetIdentitiesItem.Fields["DSDBM_MPT1327_BC_GRP_HIGH"].get_ValueLong(fleetRecordIndex)));
            }

            // empty out the 1157 table

            fleetsItem.EmptyItem(true);
            // The table is emptied first, so after the copy it holds only the fleet ranges of the
            // current network. Without the empty step, rows from earlier reads would stay
            // alongside the new ones.
            fleetIdentitiesItem.CopyToItemByFilterLong(fleetsItem, "DSDBM_MPT1327_FLEET_NETWORK_ID", thisMPTNetId);
        }


        private string ConvertGroupValueToVirtual(int input)
        {
            if (input == 0)
            {
                return string.Empty;
            }

            return input.ToString();
        }

        /// <summary>
        /// Runs before writing the show.  Copies the virtual group range values
        /// back into the raw fleet structure fields.
        /// </summary>
        public void PreWriteProcessing(Iprovider provider)
        {
            IdbItem fleetIdentitiesItem = provider.Items[157];
            for (int fleetRecordIndex = 1; fleetRecordIndex <= fleetIdentitiesItem.RecordCount; fleetRecordIndex++)
            {
                // This is the reverse of the conversion on read. A blank becomes 0 and "25"
                // becomes 25, so a value of 0 round-trips as blank and back to 0. int.Parse throws
                // on text that is not a number.
                fleetIdentitiesItem.Fields["DSDBM_MPT1327_GRP_LOW"].set_ValueLong(fleetRecordIndex, ConvertGroupValueToRaw(fleetIdentitiesItem.Fields["DSDBM_VIRTUAL_MPT1327_GRP_LOW"].get_ValueString(fleetRecordIndex)));
                fleetIdentitiesItem.Fields["DSDBM_MPT1327_GRP_HIGH"].set_ValueLong(fleetRecordIndex, ConvertGroupValueToRaw(fleetIdentitiesItem.Fields["DSDBM_VIRTUAL_MPT1327_GRP_HIGH"].get_ValueString(fleetRecordIndex)));
                fleetIdentitiesItem.Fields["DSDBM_MPT1327_BC_GRP_LOW"].set_ValueLong(fleetRecordIndex, ConvertGroupValueToRaw(fleetIdentitiesItem.Fields["DSDBM_VIRTUAL_MPT1327_BC_GRP_LOW"].get_ValueString(fleetRecordIndex)));
                fleetIdentitiesItem.Fields["DSDBM_MPT1327_BC_GRP_HIGH"].set_ValueLong(fleetRecordIndex, ConvertGroupValueToRaw(fleetIdentitiesItem.Fields["DSDBM_VIRTUAL_MPT1327_BC_GRP_HIGH"].get_ValueString(fleetRecordIndex)));
            }

        }

        private int ConvertGroupValueToRaw(string input)
        {
            if (string.IsNullOrEmpty(input))
            {
                return 0;
            }

            return int.Parse(input);
        }

        /// <summary>
        /// Copies the fleet ranges of the current network from the virtual fleet structure item to the raw fleet item.
        /// </summary>
        /// <param name="tier">An <see cref="Itier"/> containing the tier.</param>
        public void CopyMPT1327RangesFromVirtualToRaw(Itier tier)
        {
            var castProvider = tier.CurrentProvider;


            IdbItem fleetsItem = castProvider.Items[157];
            IdbItem fleetStructureItem = castProvider.Items[1157];


            Int32 networkIndex = castProvider.Items[1107].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
            Int32 mptNetworkId = castProvider.Items[106].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(networkIndex);

            // Only the current network's rows are removed before copying, so other networks'
            // ranges stay in place and the current network's rows are not duplicated.
            fleetsItem.EmptyItemByFilterLong("DSDBM_MPT1327_FLEET_NETWORK_ID", mptNetworkId, true);
            fleetStructureItem.CopyToItemByFilterLong(fleetsItem, "DSDBM_MPT1327_FLEET_NETWORK_ID", mptNetworkId);

        }

        /// <summary>
        /// Validate the prefixstart value on each prefix for MPT1327 fleetrange table.
        /// </summary>
        /// <param name="tier">An <see cref="Itier"/> object.</param>
        /// <param name="newStartPrefix">An integer type containing the new selection.</param>
        /// <returns>A <see cref="Boolean"/> value indicating whether the new value can be accepted.</returns>
        public bool ValidateMPT1327PrefixStart(Itier tier, Int32 newStartPrefix, Int32 recordNumber)
        {

            IdbItem fleetStructureItem = tier.CurrentProvider.Items[1157];
            Int32 minStart = 0;
            Int32 maxStart = 0;

            if (recordNumber > 1)
            {
                // The new start must lie strictly between its neighbours' starts. For example, if
                // the previous start is 10 and the next start is 40, the allowed range is 11 to
                // 39. The first record may start at 0, and the last record may go up to
                // MaxMPT1327Prefix.
                minStart = fleetStructureItem.Fields["DSDBM_MPT1327_PREFIX_START"].get_ValueLong(recordNumber - 1) + 1;
            }
            else
            {
                minStart = 0;
            }

            if (recordNumber == fleetStructureItem.RecordCount)
            {
                maxStart = MaxMPT1327Prefix;
            }
            else
            {
                maxStart = fleetStructureItem.Fields["DSDBM_MPT1327_PREFIX_START"].get_ValueLong(recordNumber + 1) - 1;
            }

            if (newStartPrefix < minStart | newStartPrefix > maxStart)
                return false;

            //  - Automatically move round other records affected by the new value
            if (recordNumber > 1 && newStartPrefix <= fleetStructureItem.Fields["DSDBM_MPT1327_PREFIX_STOP"].get_ValueLong(recordNumber - 1))
            {
                // The previous record's stop is pulled back to one below the new start, so the two
                // ranges no longer overlap. For example, a previous stop of 30 with a new start of
                // 25 becomes 24.
                fleetStructureItem.Fields["DSDBM_MPT1327_PREFIX_STOP"].set_ValueLong(recordNumber - 1, newStartPrefix - 1);
            }
            if (newStartPrefix >= fleetStructureItem.Fields["DSDBM_MPT1327_PREFIX_STOP"].get_ValueLong(recordNumber))
            {
                // If the new start reaches or passes this record's own stop, the stop is raised to
                // equal it, keeping start <= stop.
                fleetStructureItem.Fields["DSDBM_MPT1327_PREFIX_STOP"].set_ValueLong(recordNumber, newStartPrefix);
            }

            return true;

        }



        /// <summary>
        /// Validate the prefixstop value going into each prefix for MPT1327 fleetrange.
        /// This will validate that users cannot cause an overlap in the fleet structure start and stop
        /// </summary>
        /// <param name="newPrefixStop">An integer type containing the new selection.</param>
        /// <returns>A <see cref="Boolean"/> value indicating whether the new value validates.</returns>
        public bool ValidateMPT1327PrefixStop(Itier tier, Int32 newPrefixStop, Int32 lngRecordNr)
        {

            IdbItem fleetStructureItem = tier.CurrentProvider.Items[1157];
            Int32 minStop = 0;

            minStop = fleetStructureItem.Fields["DSDBM_MPT1327_PREFIX_START"].get_ValueLong(lngRecordNr);
            string startLabel = string.Empty;
            startLabel = tier.Messenger.GetFieldLabel("DSDBM_MPT1327_PREFIX_START");

            // The stop may equal the start, which gives a one-prefix range, but it may not be
            // below it.
            if (newPrefixStop < minStop)
            {
                string stopShowsAheadMessage = string.Format(Properties.Resources.TheValueCanNotBeLessThan_Tk0__Tk1_, startLabel, minStop);
                tier.Messenger.MsgBox(stopShowsAheadMessage, MsgBoxStyle.Exclamation);
                return false;
            }


            if ((lngRecordNr < fleetStructureItem.RecordCount) && ((newPrefixStop >= MaxMPT1327Prefix) || (newPrefixStop >= fleetStructureItem.Fields["DSDBM_MPT1327_PREFIX_STOP"].get_ValueLong(lngRecordNr + 1))))
            {
                return false;
            }

            if ((lngRecordNr < fleetStructureItem.RecordCount) && (newPrefixStop >= fleetStructureItem.Fields["DSDBM_MPT1327_PREFIX_START"].get_ValueLong(lngRecordNr + 1)))
            {
                // If the new stop reaches the next record's start, that start is pushed to one
                // past it. For example, a stop of 45 with a next start of 40 moves the next start
                // to 46. The next record's stop is not adjusted here.
                fleetStructureItem.Fields["DSDBM_MPT1327_PREFIX_START"].set_ValueLong(lngRecordNr + 1, newPrefixStop + 1);
            }

            return true;
        }

        /// <summary>
        /// Checks the relevant network uses the MPT1327 dialling scheme to validate adding an MPT1327 fleet structure.
        /// </summary>
        /// <param name="tier">An <see cref="Itier"/> object.</param>
        /// <returns>A <see cref="Boolean"/> value indicating whether adding a MPT1327 fleet structure is permitted.</returns>
        public bool RequestAddMPT1327FleetRange(Itier tier)

        // If ADD is pressed, we need to check that the network's dialling scheme is MPT1327.
        {
            bool allowAdding = true;

            string thisErrorMessage = string.Empty;
            Int32 lastPrefixStop = 0;

            Iprovider provider = tier.CurrentProvider;
            int networkIndex = provider.Items[1107].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
            var diallingScheme = GetDiallingScheme(provider, networkIndex);

            if ((diallingScheme == dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_MPT1327))
            {
                int numberOfItems = provider.get_Field("DSDBM_MPT1327_PREFIX_STOP").RecordCount;

                if (numberOfItems > 0)
                {
                    lastPrefixStop = provider.get_Field("DSDBM_MPT1327_PREFIX_STOP").get_ValueLong(numberOfItems);
                }
                else
                {
                    // A value of -1 lets an empty table accept a first range that starts at prefix
                    // 0.
                    lastPrefixStop = -1;
                }

                // Once the last stop reaches MaxMPT1327Prefix, there is no prefix left for a new
                // range.
                if ((lastPrefixStop >= MaxMPT1327Prefix))
                {
                    thisErrorMessage = string.Format(Properties.Resources.YouMayNotAddAnotherFleetStructureAsTheMaximumPrefixValue_Tk0_HasBeenReached, MaxMPT1327Prefix);
                }
            }
            else
            {
                thisErrorMessage = Properties.Resources.MayNotAddFleetRangeUnlessMPT1327;
            }

            if (!string.IsNullOrEmpty(thisErrorMessage))
            {
                tier.Messenger.MsgBox(thisErrorMessage, MsgBoxStyle.Exclamation);
                allowAdding = false;
            }

            return allowAdding;
        }

        /// <summary>
        /// Checks whether an MPT1327 fleet structure may be deleted; the last remaining record cannot be deleted.
        /// </summary>
        /// <param name="tier">An <see cref="Itier"/> object.</param>
        /// <returns>A <see cref="Boolean"/> value indicating whether deleting the MPT1327 fleet structure is permitted.</returns>
        public bool RequestDeleteMPT1327FleetRange(Itier tier)
        {
            // Cannot delete table row if its the last one... system needs at least 1 fleet record.
            //
            Iprovider provider = tier.CurrentProvider;

            // Cannot delete the last fleet number structure, so get the number of records in the fleet structure
            // and if its 1 dont allow deletion.

            if (provider.Items[1157].RecordCount == 1)
            {
                var todoListError = Properties.Resources.CannotDeleteOnlyRecordInFleetRangeTable;
                tier.Messenger.MsgBox(todoListError, MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        /// <summary>
        /// When adding an MPT1327 fleet, update the PrefixStart and PrefixStop to have an incremental value by 1
        /// from the last one, this will stop TS error causing validation error messages from being thrown on the next
        /// tier write "START prefix cannot be less than stop prefix"
        /// </summary>
        /// <param name="tier">An <see cref="Itier"/> object.</param>
        /// <param name="provider">An and <see cref="Iprovider"/> object containing the current provider.</param>
        public void OnPostAddMPT1327FleetRange(Itier tier, Iprovider provider)
        {
            int lngHighestStopPrefix = 0;

            IdbItem fleetStructureItem = tier.CurrentProvider.Items[1157];
            int thisNetworkIndex = tier.CurrentProvider.Items[1107].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);

            IdbItem item = fleetStructureItem;
            if ((item.RecordCount > 1))
            {
                // The new record has already been appended, so RecordCount - 1 is the previous
                // last record. For example, if the previous stop is 20, the new record gets start
                // 21 and stop 21.
                lngHighestStopPrefix = item.Fields["DSDBM_MPT1327_PREFIX_STOP"].get_ValueLong(item.RecordCount - 1);
            }
            else
            {
                // With only the new record present, start and stop both become 0.
                lngHighestStopPrefix = -1;
            }
            item.Fields["DSDBM_MPT1327_PREFIX_START"].set_ValueLong(item.RecordCount, lngHighestStopPrefix + 1);
            item.Fields["DSDBM_MPT1327_PREFIX_STOP"].set_ValueLong(item.RecordCount, lngHighestStopPrefix + 1);
            int thisMPTNetId = tier.CurrentProvider.Items[106].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(thisNetworkIndex);

            var dbField = item.Fields["DSDBM_MPT1327_FLEET_NETWORK_ID"];
            // The network ID is written to the last record, which is the one just added, so that
            // CopyMPT1327RangesFromVirtualToRaw picks it up for this network.
            dbField.set_ValueLong(dbField.RecordCount, thisMPTNetId);
        }

        /// <summary>
        /// Validates the MPT1327 group ranges raw values, also makes sure 'overlapping' problems between 
        /// ranges are solved.
        /// </summary>
        /// <param name="tier">An <see cref="Itier"/> object.</param>
        /// <param name="uiid">A string value containing the ui id value.</param>
        /// <param name="recordNumber">An integer value containign the record number.</param>
        /// <param name="value">A string object containing the fleet range value.</param>
        /// <returns>A <see cref="Boolean"/> value returned from BeginProcessingValidate method.</returns>
        public bool ValidateMPT1327FleetRangeGroupValues(Itier tier, string uiid, Int32 recordNumber, string value)
        {
            string localMessage = string.Empty;
            Int32 comparativeFieldValueInt;

            if (string.IsNullOrEmpty(value))
            {
                return true;
            }

            int iValue = 0;

            string thisChangedFieldName = tier.Messenger.GetFieldLabel(uiid);

            if (int.TryParse(value, out iValue) == false)
            {
                tier.Messenger.MsgBox(string.Format(Properties.Resources._Tk0_MustBeNumericOrBlank, thisChangedFieldName), MsgBoxStyle.Exclamation);
                return false;
            }

            // Group values must be blank or within 1 to 8100. The range checks treat blank as not
            // specified.
            if (iValue < 1 | iValue > 8100)
            {
                tier.Messenger.MsgBox(string.Format(Properties.Resources._Tk0_MustBeBlankOrInTheRange_Tk1_To_Tk2_, thisChangedFieldName, 1, 8100), MsgBoxStyle.Exclamation);
                return false;
            }

            // Do the actual validatation against other fields in the same row as this one.
            string thisOtherFieldName = null;
            switch (uiid)
            {
                case "DSDBM_VIRTUAL_MPT1327_GRP_LOW":
                    thisOtherFieldName = "DSDBM_VIRTUAL_MPT1327_GRP_HIGH";
                    break;
                case "DSDBM_VIRTUAL_MPT1327_GRP_HIGH":
                    thisOtherFieldName = "DSDBM_VIRTUAL_MPT1327_GRP_LOW";
                    break;
                case "DSDBM_VIRTUAL_MPT1327_BC_GRP_LOW":
                    thisOtherFieldName = "DSDBM_VIRTUAL_MPT1327_BC_GRP_HIGH";
                    break;
                case "DSDBM_VIRTUAL_MPT1327_BC_GRP_HIGH":
                    thisOtherFieldName = "DSDBM_VIRTUAL_MPT1327_BC_GRP_LOW";
                    break;
            }
            string otherChangedFieldName = tier.Messenger.GetFieldLabel(thisOtherFieldName);
            string otherValue = tier.CurrentProvider.Items[1157].Fields[thisOtherFieldName].get_ValueString(recordNumber);
            // A blank or non-numeric partner field means there is nothing to compare against yet,
            // so the value is accepted.
            if (string.IsNullOrEmpty(otherValue) || !Int32.TryParse(otherValue, out comparativeFieldValueInt))
            {
                // Bug 12398
                // There is no comparision to be made if we dont have a number of the otherfield
                // so return a pass - nothing can be wrong yet as one of the fields has no inital value
                return true;
            }

            switch (uiid)
            {
                case "DSDBM_VIRTUAL_MPT1327_GRP_LOW":
                case "DSDBM_VIRTUAL_MPT1327_BC_GRP_LOW":
                    if (iValue > comparativeFieldValueInt)
                    {
                        localMessage = string.Format(Properties.Resources._Tk0_MustBeLessThanOrEqualTo_Tk1_, thisChangedFieldName, otherChangedFieldName);
                    }
                    break;
                case "DSDBM_VIRTUAL_MPT1327_BC_GRP_HIGH":
                case "DSDBM_VIRTUAL_MPT1327_GRP_HIGH":
                    if (iValue < comparativeFieldValueInt)
                    {
                        localMessage = string.Format(Properties.Resources._Tk0_MustBeGreaterThanOrEqualTo_Tk1_, thisChangedFieldName, otherChangedFieldName);
                    }
                    break;
            }

            if (!string.IsNullOrEmpty(localMessage))
            {
                tier.Messenger.MsgBox(localMessage, MsgBoxStyle.Exclamation);
                // When low and high conflict, the partner field is overwritten with the new value,
                // which collapses the range to a single value. For example, setting low to 60
                // while high is 50 makes high 60. The method still returns true, so the edit is
                // kept.
                tier.CurrentProvider.Items[1157].Fields[thisOtherFieldName].set_ValueString(recordNumber, value);
            }

            return true;
        }

        /// <summary>
        /// Validates the MPT1327 raw individual ranges, also makes sure 'overlapping' problems between 
        /// ranges are solved.
        /// </summary>
        /// <param name="tier">An <see cref="Itier"/> object.</param>
        /// <param name="uiid">A string value containing the ui id value.</param>
        /// <param name="recordNumber">An integer value containing the record number.</param>
        /// <param name="value">An integer containing the individual range value.</param>
        /// <returns>A <see cref="Boolean"/> value returned from BeginProcessingValidate method.</returns>
        public bool ValidateMPT1327FleetRangeIndividualValues(Itier tier, string uiid, Int32 recordNumber, Int32 value)
        {
            string localMessage = string.Empty;
            string comparativeField = string.Empty;
            Int32 comparativeFieldValue;

            IdbItem dbitemFleetStructure = tier.CurrentProvider.Items[1157];
            switch (uiid)
            {
                case "DSDBM_MPT1327_IND_LOW":
                    comparativeFieldValue = dbitemFleetStructure.Fields["DSDBM_MPT1327_IND_HIGH"].get_ValueLong(recordNumber);
                    if (value > comparativeFieldValue)
                    {
                        localMessage = string.Format(Properties.Resources._Tk0_MustBeLessThanOrEqualTo_Tk1_, tier.Messenger.GetFieldLabel("DSDBM_MPT1327_IND_LOW"), tier.Messenger.GetFieldLabel("DSDBM_MPT1327_IND_HIGH"));
                        comparativeField = "DSDBM_MPT1327_IND_HIGH";
                    }
                    break;
                case "DSDBM_MPT1327_IND_HIGH":
                    comparativeFieldValue = dbitemFleetStructure.Fields["DSDBM_MPT1327_IND_LOW"].get_ValueLong(recordNumber);
                    if (value < comparativeFieldValue)
                    {
                        localMessage = string.Format(Properties.Resources._Tk0_MustBeGreaterThanOrEqualTo_Tk1_, tier.Messenger.GetFieldLabel("DSDBM_MPT1327_IND_HIGH"), tier.Messenger.GetFieldLabel("DSDBM_MPT1327_IND_LOW"));
                        comparativeField = "DSDBM_MPT1327_IND_LOW";
                    }
                    break;
            }

            if (!string.IsNullOrEmpty(localMessage))
            {
                tier.Messenger.MsgBox(localMessage, MsgBoxStyle.Exclamation);
                // Same as for groups: the opposite bound is set to the new value, so the range
                // becomes a single ident and the edit is accepted.
                dbitemFleetStructure.Fields[comparativeField].set_ValueLong(recordNumber, value);
            }

            return true;

        }

        /// <summary>
        /// Checks whether the given dialling scheme is in use in the provider.
        /// </summary>
        /// <param name="provider">An <see cref="Iprovider"/> object.</param>
        /// <param name="diallingScheme">A <see cref="dsdbm_diallingScheme_t"/> object containing the dialling scheme.</param>
        /// <returns>A <see cref="Boolean"/> value indicating whether the specified dialling scheme is in use.</returns>
        public bool DiallingSchemeInUse(Iprovider provider, dsdbm_diallingScheme_t diallingScheme)
        {

            // Each network record number is passed to GetDiallingScheme as the network index.
            var mptNetworks = from recordNumber in provider.Items[115].RecordNumbers
                              where GetDiallingScheme(provider, recordNumber) == diallingScheme
                              select recordNumber;

            return mptNetworks.Any();
        }

        /// <summary>
        /// Replaces the dynamic regroup value 2 (ETSI no dynamic regroup) that has been cached across a tier redrive.
        /// This constant (=2) would cause data to flow to the TS and is invalid for MPT 1327.
        /// </summary>
        /// <param name="sourceProvider">An <see cref="Iprovider"/> object containing the source provider.</param>
        /// <param name="destProvider">An <see cref="Iprovider"/> object containing the destination provider.</param>
        public void MigrateDynamicRegroupValue(Iprovider sourceProvider, Iprovider destProvider)
        {
            IdbItem sourceItem = sourceProvider.Items[115];
            IdbItem destItem = destProvider.Items[115];

            for (int i = 1; i <= sourceItem.RecordCount; i++)
            {
                // Values are read from the source and written to the destination at the same
                // record number, so both providers must hold their network records in the same
                // order and count.
                if (sourceItem.Fields["DSDBM_MPT_DYNAMIC_REGROUP"].get_ValueLong(i) == 2)
                {
                    // reset to MPT 1327 (no dynamic = 1)
                    destItem.Fields["DSDBM_MPT_DYNAMIC_REGROUP"].set_ValueLong(i, 1);
                }

                if (sourceItem.Fields["DSDBM_MPT_BASIC_REGROUP"].get_ValueLong(i) == 2)
                {
                    // reset to MPT 1327 (no dynamic = 1)
                    destItem.Fields["DSDBM_MPT_BASIC_REGROUP"].set_ValueLong(i, 1);
                }
            }
        }
    }


}
