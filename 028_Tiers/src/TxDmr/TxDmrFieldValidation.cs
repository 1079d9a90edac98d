/*
 * Checks one edited field value for a DMR/MPT trunking tier before it is accepted. The field's
 * UIID decides whether the check goes to a Wifi validator, to a component of
 * TierSupport.gobjLocalTier, to the delegate tier's own validator, or to a chain of these. Some
 * cases also run follow-up updates, but only after their checks pass. Two private helpers refuse
 * values missing from a field's combo list and show a warning naming the value and the field.
 * Every path returns true to accept the value or false to reject it.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Garteno.DataSchema;
using TerminalSupportSoftware;
using TerminalSupportSoftwareResources.Properties;
using Types;

namespace Tiers.TxDmr
{
    /// <summary>
    /// Static dispatcher holding no state of its own; each call depends only on its arguments and
    /// on TierSupport.gobjLocalTier.
    /// </summary>
    internal static class TxDmrFieldValidation
    {
        /// <summary>
        /// Returns true to accept the value. The value is passed by ref so delegateTier.Validator
        /// can replace it; later steps in the same case then see the replaced value. Any UIID not
        /// listed below goes to the delegate tier's validator.
        /// </summary>
        public static Boolean ValidatingByUIID(String uiid, ref Object value, Int32 recordNr, Itier tier, Itier delegateTier)
        {
            // Used only by the conventional-zone case, to hold the converted value passed on to
            // OnChangeConventionalZone.
            Int32 iValue;
            // This test is case-sensitive and runs before the upper-casing below, so only UIIDs
            // containing "_WIFI_" in upper case go to the Wifi validator. Those UIIDs never reach
            // the switch or its default delegate.
            if (uiid.Contains("_WIFI_"))
                return TierSupport.gobjLocalTier.Wifi.ValidateByUIID(tier, uiid, recordNr, value);

            // The switch matches on the upper-cased UIID, but each callee gets uiid in its
            // original casing.
            switch (uiid.ToUpperInvariant())
            {
                // The delegate validator runs first. The network change is announced only if the
                // delegate accepts. On rejection the break leads to the final return false.
                case "DSDBM_CURRENT_MPT_NETWORK_ID":
                    if (delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr))
                    {
                        TierSupport.gobjLocalTier.TrunkedNetworks.OnChangeTrunkedNetwork(tier, Convert.ToInt32(value));
                        return true;
                    }
                    break;
                // Works like the current-network case, but also passes recordNr so the change
                // applies to one network record.
                case "DSDBM_MPT_NETWORK_IDTRACKER":
                    if (delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr))
                    {
                        TierSupport.gobjLocalTier.TrunkedNetworks.OnChangeTrunkedNetworkId(tier, Convert.ToInt32(value), recordNr);
                        return true;
                    }
                    break;
                // The start edit fills the stop slot with -1 and the stop edit fills the start
                // slot with -1. For example, a new start channel of 10 calls
                // ValidateStopFrequencies(tier, recordNr, 10, -1).
                case "DSDBM_MPT_TRK_START_CHANNEL_UI":
                    return TierSupport.gobjLocalTier.TrunkedChannels.ValidateStopFrequencies(tier, recordNr, Convert.ToInt32(value), -1);
                case "DSDBM_MPT_TRK_STOP_CHANNEL_UI":
                    return TierSupport.gobjLocalTier.TrunkedChannels.ValidateStopFrequencies(tier, recordNr, -1, Convert.ToInt32(value));
                case "DSDBM_MPT_DIAGNOSTICS_PAI":
                    return delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr);
                case "DSDBM_DMR_MODEL":
                    return TierSupport.gobjLocalTier.NetworkIdentity.ValidateNetworkModel(tier, uiid, Convert.ToInt32(value), recordNr);
                case "DSDBM_DMR_LA":
                    return TierSupport.gobjLocalTier.NetworkIdentity.ValidateNetworkLA(tier, uiid, Convert.ToInt32(value), recordNr);
                case "DSDBM_DMR_NETWORK_IDENTITY_CODE":
                    return TierSupport.gobjLocalTier.NetworkIdentity.ValidateNetworkIdentityCode(tier, uiid, Convert.ToInt32(value), recordNr);
                case "DSDBM_CURRENT_DMR_NIC_ID":
                    return TierSupport.gobjLocalTier.Acquisition.OnChangeNetworkIdentityCode(tier, Convert.ToInt32(value));
                // The two trailing -1 arguments, and the empty strings in the cases below, are
                // fixed call arguments. Only value and recordNr come from the edit.
                case "DSDBM_DMR_ACQ_AUTH_TYPE":
                    return TierSupport.gobjLocalTier.Acquisition.ValidateAcquisitionAuthType(tier, Convert.ToInt32(value), recordNr, -1, -1);
                case "DSDBM_DMR_ACQ_AUTH_CODE":
                    return TierSupport.gobjLocalTier.Acquisition.ValidateAcquisitionAuthCode(tier, uiid, Convert.ToInt32(value), recordNr, -1, -1, "");
                case "DSDBM_DMR_SITE_PREF_FIELD_LENGTH":
                    return TierSupport.gobjLocalTier.Acquisition.ValidateSitePreferenceFieldLength(tier, uiid, Convert.ToInt32(value), recordNr, -1, "");
                case "DSDBM_DMR_SITE_PREF_VALUE":
                    return TierSupport.gobjLocalTier.Acquisition.ValidateSitePreferenceValue(tier, uiid, Convert.ToInt32(value), recordNr, -1, "");
                // The stored profile name and its _UI counterpart use different components. The
                // _UI case also passes the raw object instead of a converted string.
                case "DSDBM_MPT_TRK_PROFILE_NAME":
                    return TierSupport.gobjLocalTier.TrunkedChannelProfiles.OnChangeProfileLabel(tier, Convert.ToString(value), recordNr);
                case "DSDBM_MPT_TRK_PROFILE_NAME_UI":
                    return TierSupport.gobjLocalTier.TrunkedChannels.OnChangeTrunkedProfile(tier, value, recordNr);
                case "DSDBM_MPT_FLEET_NUMBER_PREFIX":
                    return TierSupport.gobjLocalTier.FleetIdentity.ValidateFleetPrefixNum(tier, Convert.ToInt32(value), recordNr);
                // Short-circuit order: the workgroup-assignment check runs before the delegate.
                // OnChangeFleetDiallingScheme runs only if both accept, and it converts value
                // after the delegate has had the chance to rewrite it through ref.
                case "DSDBM_MPT_DIALLING_SCHEME":
                    if (TierSupport.gobjLocalTier.FleetIdentity.ValidateDiallingSchemeForWorkGroupAssignments(tier, Convert.ToInt32(value)) &&
                        delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr))
                    {
                        return TierSupport.gobjLocalTier.FleetIdentity.OnChangeFleetDiallingScheme(tier, Convert.ToInt32(value), recordNr);
                    }
                    else
                    {
                        return false;
                    }
                case "DSDBM_MPT1327_PREFIX_START":
                    return TierSupport.gobjLocalTier.FleetIdentity.ValidateMPT1327PrefixStart(tier, Convert.ToInt32(value), recordNr);
                case "DSDBM_MPT1327_PREFIX_STOP":
                    return TierSupport.gobjLocalTier.FleetIdentity.ValidateMPT1327PrefixStop(tier, Convert.ToInt32(value), recordNr);
                // Both ends of the individual range share one validator, which gets uiid to tell
                // which end changed. The group ranges below do the same but pass the value as a
                // string.
                case "DSDBM_MPT1327_IND_LOW":
                case "DSDBM_MPT1327_IND_HIGH":
                    return TierSupport.gobjLocalTier.FleetIdentity.ValidateMPT1327FleetRangeIndividualValues(tier, uiid, recordNr, Convert.ToInt32(value));
                case "DSDBM_VIRTUAL_MPT1327_GRP_LOW":
                case "DSDBM_VIRTUAL_MPT1327_GRP_HIGH":
                case "DSDBM_VIRTUAL_MPT1327_BC_GRP_LOW":
                case "DSDBM_VIRTUAL_MPT1327_BC_GRP_HIGH":
                    return TierSupport.gobjLocalTier.FleetIdentity.ValidateMPT1327FleetRangeGroupValues(tier, uiid, recordNr, Convert.ToString(value));
                // Each call limit passes the UIID of its opposite bound as a partner. Editing
                // MIN_UI names MAX_UI and the reverse, so the pair can be checked together.
                case "DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI":
                    return TierSupport.gobjLocalTier.RadioUnitId.ValidateIndividualCallLimit(tier, delegateTier, uiid, "DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI", Convert.ToInt32(value), recordNr);
                case "DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI":
                    return TierSupport.gobjLocalTier.RadioUnitId.ValidateIndividualCallLimit(tier, delegateTier, uiid, "DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI", Convert.ToInt32(value), recordNr);
                case "DSDBM_MPT_GROUP_CALL_MIN_UI":
                    return TierSupport.gobjLocalTier.RadioUnitId.ValidateGroupCallLimit(tier, delegateTier, uiid, "DSDBM_MPT_GROUP_CALL_MAX_UI", Convert.ToInt32(value), recordNr);
                case "DSDBM_MPT_GROUP_CALL_MAX_UI":
                    return TierSupport.gobjLocalTier.RadioUnitId.ValidateGroupCallLimit(tier, delegateTier, uiid, "DSDBM_MPT_GROUP_CALL_MIN_UI", Convert.ToInt32(value), recordNr);
                case "DSDBM_MPT_GROUP_PREFIX_UI":
                    return TierSupport.gobjLocalTier.RadioUnitId.ValidateMpt1327GroupPrefix(tier, delegateTier, uiid, value, recordNr);
                case "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME":
                    return TierSupport.gobjLocalTier.Matrix.OnAssignmentNameSelected(tier, recordNr, Convert.ToString(value));
                // Only private-call assignments have their dial string validated. Every other
                // assignment type accepts any string here.
                case "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING":
                    if (TierSupport.gobjLocalTier.DmrAssignments.GetAssignmentType(tier.CurrentProvider, recordNr) == uimpdm_matrixElementType_t.MATRIX_ELEMENT_TYPE_PRIVATE_CALL)
                    {
                        return TierSupport.gobjLocalTier.DialStrings.Validate(tier.Messenger, Convert.ToString(value), false, false);
                    }
                    return true;
                // The alarm and man-down dial strings pass true as the first flag, where the
                // matrix private-call string passes false.
                case "DSDBM_PPP_ALARM_DIAL_STRING":
                    return TierSupport.gobjLocalTier.DialStrings.Validate(tier.Messenger, Convert.ToString(value), true, false);
                // The prefix is validated first. The matrix is told about the change only when
                // validation succeeds, and the value is converted separately for each call.
                case "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX":
                    if (TierSupport.gobjLocalTier.DmrAssignments.ValidationPrefix(tier, Convert.ToInt32(value), recordNr))
                    {
                        TierSupport.gobjLocalTier.Matrix.IndividualTalkgroupPrefixFieldChanged(tier.CurrentProvider, Convert.ToInt32(value), recordNr);
                        return true;
                    }
                    return false;
                case "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT":
                    if (TierSupport.gobjLocalTier.DmrAssignments.ValidationIdent(tier, Convert.ToInt32(value), recordNr))    
                    {
                        TierSupport.gobjLocalTier.Matrix.IndividualTalkgroupIdentFieldChanged(tier, Convert.ToInt32(value), recordNr);
                        return true;
                    }
                    return false;
                case "DSDBM_MATRIX_ELEMENT_TYPE":
                    // Reads the element-type field definition from item 2005 of the current
                    // provider. The provider must implement IPartitionReader for the cast to
                    // succeed.
                    IdbField comboBox = ((IPartitionReader)tier.CurrentProvider).Items[2005].Fields["DSDBM_MATRIX_ELEMENT_TYPE"];
                    // A number missing from the combo list is refused with a warning before
                    // OnAssignmentTypeChanged can run. The later direct cast needs value to be a
                    // boxed enum or Int32, not a string.
                    if (ValidateComboValue(tier, comboBox, Convert.ToInt32(value)))
                    {
                        return TierSupport.gobjLocalTier.Matrix.OnAssignmentTypeChanged(tier, (uimpdm_matrixElementType_t)value, recordNr);
                    }
                    return false;
                case "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE":
                    // Only digital cross-mapping assignments restrict the zone to the ID-tracker
                    // combo items. Other assignment types accept the value without a check.
                    if (TierSupport.gobjLocalTier.DmrAssignments.GetAssignmentType(tier.CurrentProvider, recordNr) == uimpdm_matrixElementType_t.MATRIX_ELEMENT_TYPE_DIGITAL_CROSS_MAPPING_CALL)
                    {
                        if (!ValidateIdTrackerValue(tier, uiid, value, recordNr))
                            return false;
                    }
                    return true;
                case "DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME":
                    return TierSupport.gobjLocalTier.DmrWorkgroups.OnChangeWorkgroupName(tier, recordNr, Convert.ToString(value));
                case "DSDBM_VIRTUAL_MATRIX_ZONE_NAME":
                    return TierSupport.gobjLocalTier.DmrZones.OnChangeZoneName(tier, recordNr, Convert.ToString(value));
                case "DSDBM_WORKGROUP_HIDDEN":
                    return TierSupport.gobjLocalTier.Matrix.ValidateHiddenAttributeChange(tier, (dsdbm_enable_t)value, recordNr);
                case "DSDBM_WORKGROUP_BROADCAST":
                    return TierSupport.gobjLocalTier.Matrix.ValidateWorkgroupBroadcastAttributeChange(tier, recordNr);
                case "DSDBM_WORKGROUP_RECEIVE_ONLY":
                    return TierSupport.gobjLocalTier.Matrix.ValidateWorkgroupReceiveOnlyAttributeChange(tier, recordNr);
                case "DSDBM_CONV_MENU_ENABLED":
                case "DSDBM_TRUNKED_MENU_ENABLED":
                    return TierSupport.gobjLocalTier.Menu.ValidateMenuItem(tier, uiid, recordNr, (dsdbm_enable_t)value);

                // The braces scope assignmentType to this case. Digital-call and dynamic-regroup
                // assignments must pick a listed zone, and only they trigger
                // OnChangeConventionalZone. Every other type falls through to return true with no
                // update.
                case "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE":
                    {
                        uimpdm_matrixElementType_t assignmentType;
                        assignmentType = TierSupport.gobjLocalTier.DmrAssignments.GetAssignmentType(tier.CurrentProvider, recordNr);
                        if (assignmentType == uimpdm_matrixElementType_t.MATRIX_ELEMENT_TYPE_DIGITAL_CALL ||
                            assignmentType == uimpdm_matrixElementType_t.MATRIX_ELEMENT_TYPE_DYNAMIC_REGROUP)
                        {
                            if (!ValidateIdTrackerValue(tier, uiid, value, recordNr))
                                return false;
                            iValue = Convert.ToInt32(value);
                            TierSupport.gobjLocalTier.Matrix.OnChangeConventionalZone(tier.CurrentProvider, recordNr, assignmentType, iValue);
                        }
                    }
                    return true;

                // The trunked selectors pass true as the last argument. The virtual 16-way
                // selector goes to a method that validates and also persists.
                case "DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED":
                    return TierSupport.gobjLocalTier.TrunkedSelectors.OnChange16WayAssignmentType(tier, (iohp_portable16WayAssignment_t)value, true);
                case "DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED":
                    return TierSupport.gobjLocalTier.TrunkedSelectors.OnChange3WayAssignmentType(tier, (iohp_portable3WayAssignment_t)value, true);
                case "DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL":
                    return TierSupport.gobjLocalTier.ConventionalSelectors.ValidateAndPersist16WaySelector(tier, delegateTier, value, recordNr);
                case "DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL":
                    return TierSupport.gobjLocalTier.ConventionalSelectors.ValidateConventional3WaySelector(tier, delegateTier, Convert.ToInt32(value), recordNr);
                // Only enabling these diagnostics asks a yes/no question, and answering No rejects
                // the edit. Disabling is accepted without a prompt.
                case "DSDBM_MPT_DIAGNOSTICS_GPS_SIM":
                case "DSDBM_MPT_DIAGNOSTICS_TTO":
                    if ((dsdbm_enable_t)value == dsdbm_enable_t.DSDBM_ENABLE)
                    {
                        return (tier.Messenger.MsgBox(Resources.ThisFeatureMayCauseTheRadioNotToFunctionDoYouWantToProceed,
                            Microsoft.VisualBasic.MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Information) ==
                                Microsoft.VisualBasic.MsgBoxResult.Yes);

                    }
                    return true;
                case "DSDBM_SPECS_STARTUP_MODE":
                    return TierSupport.gobjLocalTier.Startup.ValidateStartupMode(tier, recordNr, value);
                // The startup option is checked only after the delegate accepts, using the value
                // as the delegate may have rewritten it.
                case "DSDBM_STARTUP_ON_CHANNEL_OR_GROUP":
                    if (delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr))
                    {
                        return TierSupport.gobjLocalTier.Startup.ValidateStartupOption(tier, value);                        
                    }
                    return false;
                case "DSDBM_MPT_PRESET_CALL_LABEL":
                    // After the delegate accepts, reads the string stored for this same field at
                    // recordNr in item 1227. It passes that string with the new label so the
                    // preset call labels can be updated.
                    if (delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr))
                    {
                        String presetCallNumberUiid = ((IPartitionReader)tier.CurrentProvider).Items[1227].Fields[uiid].get_ValueString(recordNr);
                        TierSupport.gobjLocalTier.TrunkedPresetCalls.UpdatePresetCallLabels(tier.CurrentProvider, presetCallNumberUiid, Convert.ToString(value));
                        return true;
                    }
                    return false;
                // Any value is accepted here, and the selector assignment mode is always set to
                // select-by-name.
                case "DSDBM_16_WAY_OPTION_TRUNKED":
                    TierSupport.gobjLocalTier.TrunkedSelectors.SetSelectorAssignmentMode(tier.CurrentProvider, pcapps_chanListTypeSelect_t.PCAPPS_CHANLIST_TYPE_SELECT_NAME);
                    return true;
                case "DSDBM_16_WAY_OPTION_FILTER_TRUNKED":
                    // The mode is switched to select-by-name only when a first workgroup could be
                    // assigned for the given filter. Otherwise the edit is rejected and the mode
                    // is left alone.
                    if (TierSupport.gobjLocalTier.TrunkedSelectors.AssignFirstWorkgroup(tier.CurrentProvider, Convert.ToString(value), recordNr))
                    {
                        TierSupport.gobjLocalTier.TrunkedSelectors.SetSelectorAssignmentMode(tier.CurrentProvider, pcapps_chanListTypeSelect_t.PCAPPS_CHANLIST_TYPE_SELECT_NAME);
                        return true;
                    }
                    return false;
                // Only a change to AUTO triggers automatic assignment of the first 16 entries.
                // Every other selector type is accepted with no action.
                case "DSDBM_MPT_DMR_16_WAY_SELECTOR_TYPE_TRUNKED":
                    if ((pcapps_chanListTypeSelect_t)value == pcapps_chanListTypeSelect_t.PCAPPS_CHANLIST_TYPE_SELECT_AUTO)
                        TierSupport.gobjLocalTier.TrunkedSelectors.OnChangeToAutoAssignFirst16(tier);
                    return true;
                case "DSDBM_CONV_LSK_ACCESS_MENU":
                    return TierSupport.gobjLocalTier.KeySettings.ValidateLeftSelectionKey(tier, (uichwm_convLskAccessMenu_t)value);
                case "DSDBM_MPT_LSK_ACCESS_MENU":
                    return TierSupport.gobjLocalTier.KeySettings.ValidateTrunkedLeftSelectionKey(tier, (uichwm_mptLskAccessMenu_t)value);
                // The startup, home, GPS default and subscription zone names all go to DmrZones
                // with the provider instead of the tier.
                case "DSDBM_DMR_STARTUP_ZONE_NAME":                                   
                    return TierSupport.gobjLocalTier.DmrZones.OnChangeStartupZone(tier.CurrentProvider, Convert.ToString(value), recordNr);
                case "DSDBM_DMR_HOME_ZONE_NAME":
                    return TierSupport.gobjLocalTier.DmrZones.OnChangeHomeZone(tier.CurrentProvider, Convert.ToString(value), recordNr);
                case "DSDBM_GPS_DEFAULT_ZONE_NAME":
                    return TierSupport.gobjLocalTier.DmrZones.OnChangeGpsDefaultZoneName(tier.CurrentProvider, Convert.ToString(value), recordNr);
                case "DSDBM_GROUP_MEMBERSHIP_ZONE_NAME":
                    return TierSupport.gobjLocalTier.DmrZones.OnChangeSubscriptionZone(tier.CurrentProvider, Convert.ToString(value), recordNr);
                case "DSDBM_MPT_USE_ZONE_WORKGROUP_UI":
                    return TierSupport.gobjLocalTier.TrunkedUserInterface.OnChangeUseWorkgroupUI(tier, Convert.ToInt32(value));
                case "DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME":
                    return TierSupport.gobjLocalTier.DmrAssignments.OnChangeReplaceWorkgroupName(tier, (dsdbm_enable_t)value, recordNr);
                // The scan label is updated only after the delegate accepts, so a rejected label
                // leaves the subscriptions untouched.
                case "DSDBM_SCAN_GROUP_LABEL":
                    if (!delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr))
                    {
                        return false;
                    }
                    TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.UpdateScanLabel(tier, Convert.ToString(value), recordNr);
                    return true;
                case "DSDBM_GROUP_MEMBERSHIP_GROUP_SELECT_ATTRIBUTES":
                    return TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.OnGroupSelectAttributesChanged(tier, (dsdbm_groupSelect_t)value, recordNr);
                // A zero skips both validation and the dependency update. A non-zero number must
                // pass Validate1343Number before its dependencies are updated.
                case "DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER":
                    {
                        // Value of zero is valid for a matrix element in exclusion mode, but invalid
                        // in any other mode (shared by non-blocking and blocking modes).
                        if (Convert.ToInt32(value) != 0)
                        {
                            if (!TierSupport.gobjLocalTier.DmrAssignments.Validate1343Number(tier, Convert.ToInt32(value), recordNr))
                                return false;
                            TierSupport.gobjLocalTier.DmrAssignments.UpdateMpt1343NumberDependencies(tier, Convert.ToInt32(value), recordNr);
                        }
                    }
                    return true;
                // Network and workgroup cross-mapping fields are limited to ID-tracker combo items
                // only for digital cross-mapping assignments. The other types accept any value.
                case "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK":
                case "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP":
                    if (TierSupport.gobjLocalTier.DmrAssignments.GetAssignmentType(tier.CurrentProvider, recordNr) == uimpdm_matrixElementType_t.MATRIX_ELEMENT_TYPE_DIGITAL_CROSS_MAPPING_CALL)
                    {
                        return ValidateIdTrackerValue(tier, uiid, value, recordNr);
                    }
                    return true;
                // Unlike the conventional-zone case, this one only checks the value and starts no
                // follow-up update.
                case "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP":
                    uimpdm_matrixElementType_t assignmentType2;
                    assignmentType2 = TierSupport.gobjLocalTier.DmrAssignments.GetAssignmentType(tier.CurrentProvider, recordNr);
                    if (assignmentType2 == uimpdm_matrixElementType_t.MATRIX_ELEMENT_TYPE_DIGITAL_CALL ||
                        assignmentType2 == uimpdm_matrixElementType_t.MATRIX_ELEMENT_TYPE_DYNAMIC_REGROUP)
                    {
                        return ValidateIdTrackerValue(tier, uiid, value, recordNr);
                    }
                    return true;
                // Two checks must both pass: the subscribed state itself, then whether the group's
                // subscription may change.
                case "DSDBM_MPT_GROUP_IS_SUBSCRIBED":
                    if (!TierSupport.gobjLocalTier.RadioUnitId.ValidateSubscribedState(tier, recordNr, Convert.ToInt32(value)))
                        return false;
                    return TierSupport.gobjLocalTier.RadioUnitId.ValidateChangeGroupSubscriptionState(tier,recordNr,Convert.ToInt32(value));
                // Startup and home subscription share one validator, told apart by the third
                // argument: true for startup and false for home.
                case "DSDBM_DMR_STARTUP_GROUP_SUBSCRIBED":
                    return TierSupport.gobjLocalTier.RadioUnitId.ValidateChangeSubscriptionState(tier,recordNr,true,Convert.ToInt32(value));
                case "DSDBM_DMR_HOME_GROUP_SUBSCRIBED":
                    return TierSupport.gobjLocalTier.RadioUnitId.ValidateChangeSubscriptionState(tier,recordNr,false, Convert.ToInt32(value));
                case "DSDBM_MPT_PTT_LAST_DIALLED_CALL":
                case "DSDBM_MPT_PTT_LAST_INCOMING_CALL":
                    return TierSupport.gobjLocalTier.TrunkedUserInterface.ValidatePttLastCallField(tier, (dsdbm_enable_t)value);

                case "DSDBM_3WAY_TRUNKED_VALUE_A":                
                case "DSDBM_3WAY_TRUNKED_VALUE_B":
                case "DSDBM_3WAY_TRUNKED_VALUE_C":
                    return TierSupport.gobjLocalTier.TrunkedSelectors.On3WaySelectorChange(tier.CurrentProvider, recordNr, uiid, Convert.ToString(value));

                // Both group-select fields are accepted without any check, and they also skip the
                // delegate validator.
                case "DSDBM_MPT_USER_GROUP_SELECT":
                case "DSDBM_MPT_GROUP_SELECT":  // PTT Pressed Call Setup Select
                    return true;
                case "DSDBM_MPT_IDLE_DISPLAY":
                    return TierSupport.gobjLocalTier.TrunkedUserInterface.ValidateMptIdleDisplay(tier, (uichwm_mptIdleDisplay_t)value);
                case "DSDBM_MPT_QUICK_ACCESS_MENU":
                    return TierSupport.gobjLocalTier.KeySettings.ValidateScrollKey(tier, (uichwm_mptQuickAccessMenu_t)value);
               
                // The checkbox must first pass the trunking requirement check. Only then is the
                // PTT call setup change applied, for whichever of the three fields uiid names.
                case "PTTPRESSCALLSETUP1_T9K":
                case "PTTPRESSCALLSETUP2_T9K":
                case "PTTPRESSCALLSETUP3_T9K":
                    if (TierSupport.gobjLocalTier.CallOptions.ValidateCheckboxFieldRequiredByTransmissionTrunking(tier.CurrentProvider, tier.Messenger, (dsdbm_enable_t)value))
                        return TierSupport.gobjLocalTier.TrunkedUserInterface.OnChangePttPressCallSetup(tier,uiid,(dsdbm_enable_t)value);
                    return false;

                case "DSDBM_MPT_MANDOWN_DIAL_STRING":
                    return TierSupport.gobjLocalTier.DialStrings.Validate(tier.Messenger, Convert.ToString(value), true, false);
                case "DSDBM_BLUETOOTH_DEVICE_NAME_UI":
                    return TierSupport.gobjLocalTier.Bluetooth.ValidateDeviceName(tier, Convert.ToString(value), recordNr);
                case "DSDBM_BLUETOOTH_DEVICE_PASSCODE_UI":
                    return TierSupport.gobjLocalTier.Bluetooth.ValidatePassCode(tier, Convert.ToString(value));
                case "DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI":
                    return TierSupport.gobjLocalTier.Bluetooth.ValidatingMultiDeviceUi(tier, (dsdbm_enable_t)value);
                case "DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION":
                    return TierSupport.gobjLocalTier.Bluetooth.ValidatingHeadsetPowerOnAction(tier, (dsdbm_bluetoothPowerOnAction_t)value);

                // The preset SDM string is checked against the current network ID. The
                // trunked-networks component is cast to its MPT/DMR type, and the check is tied to
                // the network ID tracker field.
                case "DSDBM_MPT_PRESET_SDM_STRING":
                    Int32 networkId = Convert.ToInt32(TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkId(tier.CurrentProvider));
                    return TierSupport.gobjLocalTier.DataParams.ValidatePresetSdm(tier, Convert.ToString(value),
                        (XpaCore.CommonTier.MptDmrTrunking.MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks, networkId, "DSDBM_MPT_NETWORK_IDTRACKER");

                case "DSDBM_TRUNKED_NETWORK_TYPE":
                    // Three checks run in order, and the first rejection stops the chain: preset
                    // SDM compatibility, the encryption settings, then the delegate validator.
                    dsdbm_dmrNetworkType_t networkType = (dsdbm_dmrNetworkType_t)value; //the value to be set on this field

                    if (!TierSupport.gobjLocalTier.DataParams.ValidatePresetSdmOnNetworkChange(tier, networkType,
                        (XpaCore.CommonTier.MptDmrTrunking.MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks))
                        return false;

                    if (!TierSupport.gobjLocalTier.DmrEncryption.ValidateNetworkTypeChange(tier.CurrentProvider, tier.Messenger,
                        recordNr, networkType))
                        return false;

                    return delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr);

                case "DSDBM_OUTGOING_TEXT_FORMAT":                    
                    // Here the network type is read from the provider, because only the text
                    // format is changing.
                    dsdbm_dmrNetworkType_t currentNetworkType1 = TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkType(tier.CurrentProvider);
                    return TierSupport.gobjLocalTier.DataParams.ValidatePresetSdmOnNetworkOrTextTypeChange(tier, (dsdbm_dmrTextType_t)value, currentNetworkType1);

                // Writes the value into item 1107's ANI list set ID with first argument 1. It then
                // re-enters this method for that UIID, which has no case of its own and so goes to
                // the delegate. That result is not used, and this case returns true either way.
                case "DSDBM_CURRENT_MDC1200_NR":
                    ((IPartitionReader)tier.CurrentProvider).Items[1107].Fields["DSDBM_CURRENT_MDC_ANILIST_SET_ID"].set_ValueLong(1, Convert.ToInt32(value));
                    ValidatingByUIID("DSDBM_CURRENT_MDC_ANILIST_SET_ID", ref value, recordNr, tier, delegateTier);
                    return true;
                case "DSDBM_MPT_SINGLE_PRESS_PTT_CALL1":
                case "DSDBM_MPT_SINGLE_PRESS_PTT_CALL2":
                case "DSDBM_MPT_SINGLE_PRESS_PTT_CALL3":
                    return TierSupport.gobjLocalTier.CallOptions.ValidateCheckboxFieldRequiredByTransmissionTrunking(tier.CurrentProvider, tier.Messenger, (dsdbm_enable_t)value);

                // A channel may be hidden only if the assignments allow it. The delegate validator
                // then has the final say.
                case "HIDDENCHANNEL":
                    if (!TierSupport.gobjLocalTier.DmrAssignments.ValidateChangeChannelToHidden(tier, recordNr))
                        return false;
                    return delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr);
                case "DSDBM_PRIMARY_ACTION":
                case "DSDBM_LONGPRESS_ACTION":
                    return TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeys(tier, delegateTier, uiid, (pcapps_functionKey_t)value, recordNr);
                case "DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL":
                    return TierSupport.gobjLocalTier.TrunkedUserInterface.ValidateDisplayLastDialledCall(tier, (dsdbm_displayLastDialledCall_t)value);
                case "RXBUSYDETECTTYPE":
                    return TierSupport.gobjLocalTier.Networks.ValidateSquelchDetectType(tier, recordNr, (cpcmbd_busyDetectType_t)value);
                case "SIGNALLINGTYPE":
                    // The conventional profile must accept the new network type before the
                    // delegate validator is asked.
                    if (TierSupport.gobjLocalTier.DmrConventionalProfiles.ValidateNetworkType(tier.CurrentProvider, tier.Messenger, (cpcvnw_networkType_t)value, recordNr))
                        return delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr);
                    else
                        return false;
                case "TXINHIBIT_T9K":
                    // Passes the conventional-profiles component cast to ChannelProfile, so that
                    // component must be of that type.
                    return TierSupport.gobjLocalTier.DmrConventionalChannels.ValidateTxInhibitSelection(tier, (cpcmch_txInhibit_t)value, recordNr, (XpaCore.CommonTier.ChannelProfile)TierSupport.gobjLocalTier.DmrConventionalProfiles);

                // Both crypto-enable fields share one validator. The last argument is true only
                // for the T2 field.
                case "DSDBM_DMR_CRYPTO_ENABLE":
                    return TierSupport.gobjLocalTier.DmrEncryption.ValidateEnableEncryption(tier, (dsdbm_enable_t)value, false);
                case "DSDBM_DMR_T2_CRYPTO_ENABLE":
                    return TierSupport.gobjLocalTier.DmrEncryption.ValidateEnableEncryption(tier, (dsdbm_enable_t)value, true);
                case "DSDBM_DMR_CRYPTO_KEY_ID":                
                    // These use direct casts rather than Convert, so value must already be a boxed
                    // Int32 or string. Any other type throws InvalidCastException.
                    return TierSupport.gobjLocalTier.DmrEncryption.ValidateKeyIdIsUnique(tier, recordNr, (int)value);
                case "DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL":
                    return TierSupport.gobjLocalTier.DmrEncryption.ValidateEncryptionKeyData(tier, recordNr, (string)value);
                case "DSDBM_DMR_CRYPTO_KEY_TYPE":                
                    return TierSupport.gobjLocalTier.DmrEncryption.ValidateNewKeyType(tier, recordNr, (cpdmcr_cryptoKeyType_t)value);
                case "DSDBM_MPT_USER_EMERGENCY_DIAL_SEQUENCE":
                    return TierSupport.gobjLocalTier.Emergency.ValidateUserEmergencyDialSequence(tier.Messenger,Convert.ToString(value));
                case "DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT":
                    // The emergency ident is checked first, and the delegate validator runs only
                    // if it passes.
                    if (!TierSupport.gobjLocalTier.FleetParameters.ValidateEmergencyIdent(tier, (int)value))
                        return false;
                    return delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr);
                case "DSDBM_NETWORK_GPS_REPORTING_FORMAT":
                    return TierSupport.gobjLocalTier.DmrConventionalProfiles.ValidateReportingFormat(tier, (locrep_gpsReportingFormat_t)value, recordNr);
                // The digital I/O direction must be compatible with the PA speaker before the
                // delegate validator runs.
                case "DIGITALIODIRECTION":
                    if (!TierSupport.gobjLocalTier.ProgrammableIO.ValidateDigitalIODirectionForPASpeaker(tier, recordNr))
                        return false;
                    return delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr);
                case "IOPCTS":
                case "IOPRTS":
                    // The value is used as a GPIO line ID. Its pin name is looked up and checked
                    // with it for PA speaker use before the delegate runs.
                    iogpio_sysLineId_t outputPinNumber = (iogpio_sysLineId_t)value;
                    String remotePinName = TierSupport.gobjLocalTier.ProgrammableIO.GetDigitalIOPinName(outputPinNumber);
                    if (!TierSupport.gobjLocalTier.ProgrammableIO.ValidateCtsRtsForPASpeaker(tier, outputPinNumber, remotePinName))
                        return false;
                    return delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr);

                // Only the first octet of the air-interface address has its own check, which
                // reports through tier.Messenger.
                case "DSDBM_DMR_AIR_INTERFACE_IP_ADDRESS_NUM1":
                        return TierSupport.gobjLocalTier.DmrIPData.ValidateAirInterfaceIPAddressFirstOctet(tier.CurrentProvider, recordNr, (int)value,tier.Messenger);

                case "DSDBM_GLOBAL_ALLOW_AUTO_MODE":
                    return TierSupport.gobjLocalTier.AutoManualMode.ValidateAllowAutoMode(tier.CurrentProvider, tier.Messenger, tier.ProgIODefinitions, (dsdbm_enable_t)value);

                // Every UIID without its own case goes to the delegate tier's validator.
                default:
                    return delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr);
            }
            // Reached only through the break in the two trunked-network cases, when their delegate
            // rejects the value.
            return false;
        }

        /// <summary>
        /// Fetches the field's current combo items for this record and accepts only a value whose
        /// string form matches one of them. For example, 3 must appear as "3". The value must be
        /// non-null, since ToString is called on it.
        /// </summary>
        private static Boolean ValidateIdTrackerValue(Itier tier, String uiid, Object value, Int32 recordNumber)
        {
            List<string> idTrackerItems = new List<String>();

            // The item list is filled by GetComboItemsByUIID for this provider and record, so the
            // allowed set can differ from one record to the next.
            tier.ProviderOwner.GetComboItemsByUIID(tier.CurrentProvider, uiid, recordNumber, idTrackerItems);
            if (!idTrackerItems.Contains(value.ToString()))
            {
                // The warning shows the rejected value and the label the messenger gives for this
                // UIID.
                tier.Messenger.MsgBox(Resources.ValueNoValidForField, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, value.ToString(), tier.Messenger.GetFieldLabel(uiid));
                return false;
            }
            return (true);
        }

        /// <summary>
        /// Checks a numeric value against the field's combo index strings. Any value that is not
        /// listed is refused with a warning that shows the value and the field name.
        /// </summary>
        private static Boolean ValidateComboValue(Itier tier, IdbField field, Int32 value)
        {
            // The comparison is done on strings: the integer is turned into its decimal text and
            // looked up in ComboIndexArray.
            if (!field.ComboIndexArray.Contains(value.ToString()))
            {
                tier.Messenger.MsgBox(Resources.ValueNoValidForField, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, value.ToString(), field.FieldName);
                return false;
            }
            return true;
        }
    }
}
