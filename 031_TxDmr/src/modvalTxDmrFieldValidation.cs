/*
 * Validates one edited field of the DMR/MPT tier, identified by its UI id, record number and new
 * value, and answers true to accept the value or false to reject it. ValidatingByUIID first sends
 * Wi-Fi ids to the Wi-Fi validator. It then matches the upper-cased id in one large switch, where
 * each case calls a validator or change handler on the shared TierSupport.gobjLocalTier, hands the
 * value to delegateTier's validator, or chains both. Ids with no case go to the delegate
 * validator. The value travels by reference, so whatever the delegate writes back is what later
 * handlers in the same case receive. Two private helpers check a value against a field's combo
 * list and show a message box when it is missing.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Microsoft.VisualBasic;
using Types;
using XpaCore;
using XpaCore.CommonTier;
using XpaCore.CommonTier.MptDmrTrunking;

namespace TxDmr
{
   /// <summary>
   /// Holds no fields of its own; all state it touches lives in the tier objects passed in and in
   /// the objects reached through TierSupport.gobjLocalTier.
   /// </summary>
   internal static class modvalTxDmrFieldValidation
   {
      /// <summary>
      /// Cases either return a result directly or break; every break falls through to the final
      /// return false, so a break means some check in that case rejected the value. The original
      /// uiid, not its upper-cased form, is what gets forwarded to handlers and the delegate.
      /// </summary>
      public static bool ValidatingByUIID(string uiid, ref object value, int recordNr, Itier tier, Itier delegateTier)
      {
         // The Contains test is case-sensitive and runs before upper-casing, so only ids holding
         // "_WIFI_" in exactly that case take this route; a lower-case variant falls into the
         // switch and, matching nothing, reaches the delegate.
         if (uiid.Contains("_WIFI_"))
         {
            return TierSupport.gobjLocalTier.Wifi.ValidateByUIID(tier, uiid, recordNr, value);
         }
         // Upper-casing lets the case labels match whatever casing the caller used. Where a case
         // uses Convert.ToInt32, a null value converts to 0 and a non-numeric string throws
         // FormatException.
         switch (uiid.ToUpper())
         {
            // The delegate validates the id first; the trunked network is switched only when it
            // accepts, and a rejection breaks to return false.
            case "DSDBM_CURRENT_MPT_NETWORK_ID":
               if (delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr))
               {
                  //update the network type based on the selected ID        
                  TierSupport.gobjLocalTier.TrunkedNetworks.OnChangeTrunkedNetwork(tier, Convert.ToInt32(value));
                  return true;
               }
               break;
            // Same delegate-then-handler order as the current network id, but the change handler
            // also gets the record number so it can update that particular tracker row.
            case "DSDBM_MPT_NETWORK_IDTRACKER":
               if (delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr))
               {
                  TierSupport.gobjLocalTier.TrunkedNetworks.OnChangeTrunkedNetworkId(tier, Convert.ToInt32(value), recordNr);
                  return true;
               }
               break;

            // Start and stop channel share one validator; each case passes its own new value in
            // its own slot and -1 in the slot of the bound not being edited, e.g. a start of 120
            // gives (tier, recordNr, 120, -1).
            case "DSDBM_MPT_TRK_START_CHANNEL_UI":
               return TierSupport.gobjLocalTier.TrunkedChannels.ValidateStopFrequencies(tier, recordNr, Convert.ToInt32(value), -1);
            case "DSDBM_MPT_TRK_STOP_CHANNEL_UI":
               return TierSupport.gobjLocalTier.TrunkedChannels.ValidateStopFrequencies(tier, recordNr, -1, Convert.ToInt32(value));

            // Goes straight to the delegate, the same way the default branch does.
            case "DSDBM_MPT_DIAGNOSTICS_PAI":
               return delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr);
            // Model, LA and identity code each get the uiid as well, so the network identity
            // validator knows which of its fields is being checked.
            case "DSDBM_DMR_MODEL":
               return TierSupport.gobjLocalTier.NetworkIdentity.ValidateNetworkModel(tier, uiid, Convert.ToInt32(value), recordNr);
            case "DSDBM_DMR_LA":
               return TierSupport.gobjLocalTier.NetworkIdentity.ValidateNetworkLA(tier, uiid, Convert.ToInt32(value), recordNr);
            case "DSDBM_DMR_NETWORK_IDENTITY_CODE":
               return TierSupport.gobjLocalTier.NetworkIdentity.ValidateNetworkIdentityCode(tier, uiid, Convert.ToInt32(value), recordNr);
            case "DSDBM_CURRENT_DMR_NIC_ID":
               // No record number is passed here, unlike the neighbouring acquisition cases.
               return TierSupport.gobjLocalTier.Acquisition.OnChangeNetworkIdentityCode(tier, Convert.ToInt32(value));
            case "DSDBM_DMR_ACQ_AUTH_TYPE":
               return TierSupport.gobjLocalTier.Acquisition.ValidateAcquisitionAuthType(tier, Convert.ToInt32(value), recordNr);
            case "DSDBM_DMR_ACQ_AUTH_CODE":
               return TierSupport.gobjLocalTier.Acquisition.ValidateAcquisitionAuthCode(tier, uiid, Convert.ToInt32(value), recordNr);
            case "DSDBM_DMR_SITE_PREF_FIELD_LENGTH":
               return TierSupport.gobjLocalTier.Acquisition.ValidateSitePreferenceFieldLength(tier, uiid, Convert.ToInt32(value), recordNr);
            case "DSDBM_DMR_SITE_PREF_VALUE":
               return TierSupport.gobjLocalTier.Acquisition.ValidateSitePreferenceValue(tier, uiid, Convert.ToInt32(value), recordNr);

            case "DSDBM_MPT_TRK_PROFILE_NAME":
               //Rename the channel profile dropdown lists on the channel record
               return TierSupport.gobjLocalTier.TrunkedChannelProfiles.OnChangeProfileLabel(tier, Convert.ToString(value), recordNr);
            // The raw value object is passed on without conversion.
            case "DSDBM_MPT_TRK_PROFILE_NAME_UI":
               //The profile a channel uses has changed, disable all signalling that mpt/dmr doesn't support
               return TierSupport.gobjLocalTier.TrunkedChannels.OnChangeTrunkedProfile(tier, value, recordNr);
            case "DSDBM_MPT_FLEET_NUMBER_PREFIX":
               // FleetIdentity is cast to the concrete FleetIdentity class to reach
               // ValidateFleetPrefixNum; any other implementation behind that property would throw
               // InvalidCastException here.
               return ((FleetIdentity)TierSupport.gobjLocalTier.FleetIdentity).ValidateFleetPrefixNum(tier, Convert.ToInt32(value), recordNr);
            case "DSDBM_MPT_DIALLING_SCHEME":
               {
                  // The && short-circuits: the delegate is not consulted when the work-group
                  // assignment check fails. The scheme change handler runs only after both accept,
                  // and its own result becomes the answer.
                  if (TierSupport.gobjLocalTier.FleetIdentity.ValidateDiallingSchemeForWorkGroupAssignments(tier, Convert.ToInt32(value)) &&
                      delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr))
                  {
                     return TierSupport.gobjLocalTier.FleetIdentity.OnChangeFleetDiallingScheme(tier, Convert.ToInt32(value), recordNr);
                  }
                  break;
               }
            case "DSDBM_MPT1327_PREFIX_START":
               return TierSupport.gobjLocalTier.FleetIdentity.ValidateMPT1327PrefixStart(tier, Convert.ToInt32(value), recordNr);
            case "DSDBM_MPT1327_PREFIX_STOP":
               return TierSupport.gobjLocalTier.FleetIdentity.ValidateMPT1327PrefixStop(tier, Convert.ToInt32(value), recordNr);
            // Low and high individual bounds share a validator, with uiid telling it which bound
            // changed.
            case "DSDBM_MPT1327_IND_LOW":
            case "DSDBM_MPT1327_IND_HIGH":
               return TierSupport.gobjLocalTier.FleetIdentity.ValidateMPT1327FleetRangeIndividualValues(tier, uiid, recordNr, Convert.ToInt32(value));
            // The four group and broadcast-group range bounds are passed as strings rather than
            // integers.
            case "DSDBM_VIRTUAL_MPT1327_GRP_LOW":
            case "DSDBM_VIRTUAL_MPT1327_GRP_HIGH":
            case "DSDBM_VIRTUAL_MPT1327_BC_GRP_LOW":
            case "DSDBM_VIRTUAL_MPT1327_BC_GRP_HIGH":
               return TierSupport.gobjLocalTier.FleetIdentity.ValidateMPT1327FleetRangeGroupValues(tier, uiid, recordNr, Convert.ToString(value));

            // Each min/max case passes its partner's id, so the validator can compare against the
            // opposite limit; editing the individual minimum names
            // "DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI", and the reverse for the maximum.
            case "DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI":
               return TierSupport.gobjLocalTier.RadioUnitId.ValidateIndividualCallLimit(tier, delegateTier, uiid, "DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI", Convert.ToInt32(value), recordNr);
            case "DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI": 
               return TierSupport.gobjLocalTier.RadioUnitId.ValidateIndividualCallLimit(tier, delegateTier,uiid, "DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI", Convert.ToInt32(value), recordNr);
            case "DSDBM_MPT_GROUP_CALL_MIN_UI":
               return TierSupport.gobjLocalTier.RadioUnitId.ValidateGroupCallLimit(tier,delegateTier, uiid, "DSDBM_MPT_GROUP_CALL_MAX_UI", Convert.ToInt32(value), recordNr);
            case "DSDBM_MPT_GROUP_CALL_MAX_UI":
               return TierSupport.gobjLocalTier.RadioUnitId.ValidateGroupCallLimit(tier, delegateTier, uiid, "DSDBM_MPT_GROUP_CALL_MIN_UI", Convert.ToInt32(value), recordNr);
            case "DSDBM_MPT_GROUP_PREFIX_UI":
               return TierSupport.gobjLocalTier.RadioUnitId.ValidateMpt1327GroupPrefix(tier, delegateTier, uiid, value, recordNr);
            case "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME":
               return TierSupport.gobjLocalTier.Matrix.OnAssignmentNameSelected(tier, recordNr, Convert.ToString(value));

            case "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING":
               // The dial string is only syntax-checked when this record's assignment type is dial
               // string; for any other type the field is accepted as is.
               if (TierSupport.gobjLocalTier.DmrAssignments.GetAssignmentType(tier.CurrentProvider, recordNr) == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_DIAL_STRING)
               {
                  return TierSupport.gobjLocalTier.DialStrings.Validate(tier.Messenger, Convert.ToString(value), false, false);
               }
               return true;

            case "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX":
               // The prefix is validated first, and only an accepted prefix is pushed into the
               // matrix. The matrix call receives the provider here but the whole tier in the
               // ident case below.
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
            {
               // Reads the element-type field definition from item 2005 of the provider's
               // partition; the new value must be among that field's combo indexes before it is
               // cast to the enum and the matrix is told the assignment type changed.
               var assignmentDataGuid = ((IPartitionReader)tier.CurrentProvider).Items[2005]
                                                              .Fields["DSDBM_MATRIX_ELEMENT_TYPE"];
               if (!ValidateComboValue(tier, assignmentDataGuid, Convert.ToInt32(value)))
                  return false;
               return TierSupport.gobjLocalTier.Matrix.OnAssignmentTypeChanged(tier, (uimpdm_matrixElementType_t)value, recordNr);
            }

            case "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE":
               // The zone is checked against its combo list only for network assignments; for
               // every other assignment type it is accepted unchecked.
               if (TierSupport.gobjLocalTier.DmrAssignments.GetAssignmentType(tier.CurrentProvider, recordNr) == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_NETWORK)
               {
                  if (!ValidateIdTrackerValue( tier,  uiid,  value,  recordNr)) return false;
               }
               return true;

            case "DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME":
               return TierSupport.gobjLocalTier.DmrWorkgroups.OnChangeWorkgroupName(tier, recordNr, Convert.ToString(value));
            case "DSDBM_VIRTUAL_MATRIX_ZONE_NAME":
               return TierSupport.gobjLocalTier.DmrZones.OnChangeZoneName(tier, recordNr, Convert.ToString(value));
            case "DSDBM_WORKGROUP_HIDDEN":
               // The hidden flag is passed cast to dsdbm_enable_t, while the broadcast and
               // receive-only cases below pass only the record.
               return TierSupport.gobjLocalTier.Matrix.ValidateHiddenAttributeChange(tier, (dsdbm_enable_t)value, recordNr);
            case "DSDBM_WORKGROUP_BROADCAST":
               return TierSupport.gobjLocalTier.Matrix.ValidateWorkgroupBroadcastAttributeChange(tier, recordNr);
            case "DSDBM_WORKGROUP_RECEIVE_ONLY":
               return TierSupport.gobjLocalTier.Matrix.ValidateWorkgroupReceiveOnlyAttributeChange(tier, recordNr);
            
            case "DSDBM_CONV_MENU_ENABLED":
            // Conventional and trunked menu flags share one validator, which receives the uiid to
            // tell them apart.
            case "DSDBM_TRUNKED_MENU_ENABLED":
               return TierSupport.gobjLocalTier.MenuEdit.ValidateMenuItem(tier, uiid, recordNr, (dsdbm_enable_t)value);

            case "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE":
                {
                   // The assignment type is read once and reused both for the branch choice and
                   // for the matrix update.
                   var assignmentDataType =  TierSupport.gobjLocalTier.DmrAssignments.GetAssignmentType(tier.CurrentProvider, recordNr);
                   switch (assignmentDataType)
                   {
                         case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_CHANNEL:
                        case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_GROUP:
                        // For conventional channel or group assignments the zone must be in the
                        // combo list, and only then is the matrix told of the new zone. Other
                        // types skip both steps; the inner break leaves only the inner switch, so
                        // they still return true.
                        if (!ValidateIdTrackerValue(tier, uiid, value, recordNr)) return false;

                        TierSupport.gobjLocalTier.Matrix.OnChangeConventionalZone(tier.CurrentProvider, recordNr, assignmentDataType, Convert.ToInt32(value));
                        break;
                   }
                   return true;
                }

            case "DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED":
               // The trunked 16-way and 3-way cases cast the value to their own assignment enums
               // and pass a fixed true.
               return TierSupport.gobjLocalTier.TrunkedSelectors.OnChange16WayAssignmentType(tier, (iohp_portable16WayAssignment_t)value, true);
            case "DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED":
               return TierSupport.gobjLocalTier.TrunkedSelectors.OnChange3WayAssignmentType(tier, (iohp_portable3WayAssignment_t)value, true);
            
            case "DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL":
               // The virtual 16-way selector passes the raw value, while the 3-way form converts
               // it to an integer first.
               return TierSupport.gobjLocalTier.ConventionalSelectors.ValidateAndPersist16WaySelector(tier, delegateTier, value, recordNr);
            case "DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL":
               return TierSupport.gobjLocalTier.ConventionalSelectors.ValidateConventional3WaySelector(tier, delegateTier, Convert.ToInt32(value), recordNr);

            case "DSDBM_MPT_DIAGNOSTICS_GPS_SIM":
            case "DSDBM_MPT_DIAGNOSTICS_TTO":
               // Turning either diagnostic on asks the user for confirmation and is accepted only
               // on Yes; turning it off is accepted without a prompt.
               if ((dsdbm_enable_t)value == dsdbm_enable_t.DSDBM_ENABLED)
               {
                  return tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisFeatureMayCauseTheRadioNotToFunctionDoYouWantToProceed, MsgBoxStyle.Information | MsgBoxStyle.YesNo) == MsgBoxResult.Yes;
               }
               return true;
            case "DSDBM_SPECS_STARTUP_MODE":
               return TierSupport.gobjLocalTier.Startup.ValidateStartupMode(tier, recordNr, value);

            case "DSDBM_STARTUP_ON_CHANNEL_OR_GROUP":
               {
                  // The startup option handler sees the value only after the delegate accepts it,
                  // possibly rewritten through the reference.
                  if (delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr))
                  {
                     return TierSupport.gobjLocalTier.Startup.ValidateStartupOption(tier, value);
                  }
                  break;
               }
            case "DSDBM_MPT_PRESET_CALL_LABEL":
               {
                  if (delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr))
                  {
                     // After the delegate accepts, this reads the string currently stored in the
                     // same field for this record from item 1227 of the partition. That stored
                     // string and the new label are then passed to UpdatePresetCallLabels.
                     var callIdGuid = ((IPartitionReader)tier.CurrentProvider).Items[1227].Fields[uiid];
                     var callId = callIdGuid.get_ValueString(recordNr);

                     TierSupport.gobjLocalTier.TrunkedPresetCalls.UpdatePresetCallLabels(tier.CurrentProvider, callId, Convert.ToString(value));

                     return true;
                  }
                  break;
               }
            case "DSDBM_16_WAY_OPTION_TRUNKED":
               // Any edit of this option switches the trunked selector to manual assignment; the
               // value itself is not inspected.
               TierSupport.gobjLocalTier.TrunkedSelectors.SetSelectorAssignmentMode(tier.CurrentProvider, pcapps_chanListTypeSelect_t.PCAPPS_CHAN_LIST_MANUAL);
               return true;
            case "DSDBM_16_WAY_OPTION_FILTER_TRUNKED":
               // The selector is moved to manual mode only if a first work group could be assigned
               // from the filter value; otherwise the case breaks to false.
               if (TierSupport.gobjLocalTier.TrunkedSelectors.AssignFirstWorkgroup(tier.CurrentProvider, Convert.ToString(value), recordNr))
               {
                  TierSupport.gobjLocalTier.TrunkedSelectors.SetSelectorAssignmentMode(tier.CurrentProvider, pcapps_chanListTypeSelect_t.PCAPPS_CHAN_LIST_MANUAL);
                  return true;
               }
               break;
            case "DSDBM_MPT_DMR_16_WAY_SELECTOR_TYPE_TRUNKED":
               // Every selector type is accepted, and only auto-first-16 triggers extra work to
               // fill the selector.
               if ((pcapps_chanListTypeSelect_t)value == pcapps_chanListTypeSelect_t.PCAPPS_CHAN_LIST_AUTO_FIRST_16)
               {
                  TierSupport.gobjLocalTier.TrunkedSelectors.OnChangeToAutoAssignFirst16(tier);
               }
               return true;
            case "DSDBM_CONV_LSK_ACCESS_MENU":
               // The conventional key passes an integer, while the trunked key below passes the
               // value cast to its menu enum.
               return TierSupport.gobjLocalTier.KeySettings.ValidateLeftSelectionKey(tier, Convert.ToInt32(value));

            case "DSDBM_MPT_LSK_ACCESS_MENU":
               return TierSupport.gobjLocalTier.KeySettings.ValidateTrunkedLeftSelectionKey(tier, (uichwm_mptLskAccessMenu_t)value);

            case "DSDBM_DMR_STARTUP_ZONE_NAME":
               // Startup, home and subscription zone changes each pass the provider, the new zone
               // name and the record to the zone handler.
               return TierSupport.gobjLocalTier.DmrZones.OnChangeStartupZone( tier.CurrentProvider, Convert.ToString(value), recordNr);

            case "DSDBM_DMR_HOME_ZONE_NAME":
               return TierSupport.gobjLocalTier.DmrZones.OnChangeHomeZone(tier.CurrentProvider, Convert.ToString(value), recordNr);

            case "DSDBM_GROUP_MEMBERSHIP_ZONE_NAME":
               return TierSupport.gobjLocalTier.DmrZones.OnChangeSubscriptionZone(tier.CurrentProvider, Convert.ToString(value), recordNr);

            case "DSDBM_MPT_USE_ZONE_WORKGROUP_UI":
               return TierSupport.gobjLocalTier.TrunkedUserInterface.OnChangeUseWorkgroupUI(tier, Convert.ToInt32(value));
            case "DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME":
               return TierSupport.gobjLocalTier.DmrAssignments.OnChangeReplaceWorkgroupName(tier, (dsdbm_enable_t)value, recordNr);

            case "DSDBM_SCAN_GROUP_LABEL":
            {
               // Validate the user input
               if (delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr))
               {
                  TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.UpdateScanLabel(tier, Convert.ToString(value), recordNr);
               }
               else
               {
                  return false;
               }
               return true;
            }

            case "DSDBM_GROUP_MEMBERSHIP_GROUP_SELECT_ATTRIBUTES":
               // The value is cast directly to the group-select enum.
               return TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.OnGroupSelectAttributesChanged( tier, 
                  (dsdbm_groupSelect_t)value, recordNr);
            case "DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER":
               {
                  // Zero is accepted without validation or any dependency update. Any other number
                  // must pass Validate1343Number, after which the fields that depend on it are
                  // updated.
                  if (Convert.ToInt32(value) != 0)
                  {
                     if (!TierSupport.gobjLocalTier.DmrAssignments.Validate1343Number(tier, Convert.ToInt32(value), recordNr))
                     {
                        return false;
                     }
                     TierSupport.gobjLocalTier.DmrAssignments.UpdateMpt1343NumberDependencies(tier, Convert.ToInt32(value), recordNr);
                     return true;
                  }
                  return true;
               }
            case "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK":
            case "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP":
            {
                 // Network and work-group cross-mapping values are checked against their combo
                 // lists only for network assignments; other assignment types accept them
                 // unchecked.
                 if (TierSupport.gobjLocalTier.DmrAssignments.GetAssignmentType(tier.CurrentProvider, recordNr) == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_NETWORK)
                 {
                    return ValidateIdTrackerValue(tier, uiid, value, recordNr);
                 }
                 return true;
              }         
             case "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP":
                 // Only conventional channel or group assignments are checked against the combo
                 // list; every other type falls out of the inner switch and returns true.
                 switch (TierSupport.gobjLocalTier.DmrAssignments.GetAssignmentType(tier.CurrentProvider, recordNr))
                 {
                        case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_CHANNEL:
                        case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_GROUP:
                        return ValidateIdTrackerValue(tier, uiid, value, recordNr);
                 }
                 return true;
            case "DSDBM_MPT_GROUP_IS_SUBSCRIBED":
               // The subscribed state must pass two validators in turn; a failure of the first
               // breaks to false.
               if (TierSupport.gobjLocalTier.RadioUnitId.ValidateSubscribedState(tier, recordNr,Convert.ToInt32(value)))
               {
                  return TierSupport.gobjLocalTier.RadioUnitId.ValidateChangeGroupSubscriptionState(tier, recordNr, Convert.ToInt32(value));
               }
               break;
            case "DSDBM_DMR_STARTUP_GROUP_SUBSCRIBED":
               // Startup and home subscriptions share one validator; the boolean is true for the
               // startup group and false for the home group.
               return TierSupport.gobjLocalTier.RadioUnitId.ValidateChangeSubscriptionState(tier, recordNr, true,
                  Convert.ToInt32(value));
            case "DSDBM_DMR_HOME_GROUP_SUBSCRIBED":
               return TierSupport.gobjLocalTier.RadioUnitId.ValidateChangeSubscriptionState(tier, recordNr, false, Convert.ToInt32(value));

            case "DSDBM_MPT_PTT_LAST_DIALLED_CALL":
            case "DSDBM_MPT_PTT_LAST_INCOMING_CALL":
               // Last-dialled and last-incoming PTT flags share one validator.
               return TierSupport.gobjLocalTier.TrunkedUserInterface.ValidatePttLastCallField(tier, (dsdbm_enable_t)value);
            
            case "DSDBM_3WAY_TRUNKED_VALUE_A":
            case "DSDBM_3WAY_TRUNKED_VALUE_B":
            case "DSDBM_3WAY_TRUNKED_VALUE_C":
               // All three 3-way trunked values share one handler, which receives the uiid and the
               // value as a string.
               return TierSupport.gobjLocalTier.TrunkedSelectors.On3WaySelectorChange(tier.CurrentProvider, recordNr, uiid, Convert.ToString(value));
            // Both group-select fields are accepted with no check.
            case "DSDBM_MPT_USER_GROUP_SELECT":
            case "DSDBM_MPT_GROUP_SELECT":
               return true;
            case "DSDBM_MPT_IDLE_DISPLAY":
               // Unlike most enum cases here, the value goes through Convert.ToInt32 before the
               // enum cast.
               return TierSupport.gobjLocalTier.TrunkedUserInterface.ValidateMptIdleDisplay(tier, (uichwm_mptIdleDisplay_t)Convert.ToInt32(value));

            case "DSDBM_MPT_QUICK_ACCESS_MENU":
               return TierSupport.gobjLocalTier.KeySettings.ValidateScrollKey(tier, (uichwm_mptQuickAccessMenu_t)value);
            case "PTTPRESSCALLSETUP1_T9K":
            case "PTTPRESSCALLSETUP2_T9K":
            case "PTTPRESSCALLSETUP3_T9K":
               // The transmission-trunking checkbox check comes first; the PTT call setup handler
               // runs only if it passes, and otherwise the value is rejected.
               if (TierSupport.gobjLocalTier.CallOptions.ValidateCheckboxFieldRequiredByTransmissionTrunking(tier.CurrentProvider , tier.Messenger,(dsdbm_enable_t) value))
               {
                  return TierSupport.gobjLocalTier.TrunkedUserInterface.OnChangePttPressCallSetup(tier, uiid, (dsdbm_enable_t)value);
               }
               return false;
            case "DSDBM_MPT_MANDOWN_DIAL_STRING":
               // Validated with the first flag true, where the matrix dial string case passes
               // false, false.
               return TierSupport.gobjLocalTier.DialStrings.Validate(tier.Messenger, Convert.ToString(value),true,false);
            case "DSDBM_BLUETOOTH_DEVICE_NAME_UI":
               // The device name check gets the record number; the passcode check does not.
               return TierSupport.gobjLocalTier.Bluetooth.ValidateDeviceName(tier, Convert.ToString(value), recordNr);
            case "DSDBM_BLUETOOTH_DEVICE_PASSCODE_UI":
               return TierSupport.gobjLocalTier.Bluetooth.ValidatePassCode(tier, Convert.ToString(value));
            case "DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI":
               return TierSupport.gobjLocalTier.Bluetooth.ValidatingMultiDeviceUi(tier,(dsdbm_enable_t) value);
            case "DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION":
               return TierSupport.gobjLocalTier.Bluetooth.ValidatingHeadsetPowerOnAction(tier,(dsdbm_bluetoothPowerOnAction_t) value);

            case "DSDBM_MPT_PRESET_SDM_STRING":
               // Looks up the current network id through the concrete MptDmrTrunkedNetworks type,
               // then passes it to the SDM check together with the network id-tracker field name.
               var networkId = ((MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks).GetCurrentNetworkId(tier.CurrentProvider);
               return TierSupport.gobjLocalTier.DataParams.ValidatePresetSdm(tier, Convert.ToString(value), ((MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks), networkId, "DSDBM_MPT_NETWORK_IDTRACKER");

            case "DSDBM_TRUNKED_NETWORK_TYPE":
               // A network type change must pass the preset SDM check and the encryption check, in
               // that order, and then the delegate; all three must accept.
               if (TierSupport.gobjLocalTier.DataParams.ValidatePresetSdmOnNetworkChange(tier, (dsdbm_dmrNetworkType_t)value,(MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks)
                  && TierSupport.gobjLocalTier.DmrEncryption.ValidateNetworkTypeChange(tier.CurrentProvider, tier.Messenger, recordNr, (dsdbm_dmrNetworkType_t)value))
               {
                  return delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr);
               }
               break;

            case "DSDBM_OUTGOING_TEXT_FORMAT":
               // The text-format check needs the current network type, read first from the trunked
               // networks.
               var networkType = ((MptDmrTrunkedNetworks)TierSupport.gobjLocalTier.TrunkedNetworks).GetCurrentNetworkType(tier.CurrentProvider);
               return TierSupport.gobjLocalTier.DataParams.ValidatePresetSdmOnNetworkOrTextTypeChange(tier, (dsdbm_dmrTextType_t)value,
                                                                                                      networkType);
            case "DSDBM_CURRENT_MDC1200_NR":
            {
               // Writes the new number into record 1 of the ANI list set id field in partition
               // item 1107, not into recordNr.
               var anilistIdField = ((IPartitionReader)tier.CurrentProvider).Items[1107]
                                                             .Fields["DSDBM_CURRENT_MDC_ANILIST_SET_ID"];

               anilistIdField.set_ValueLong(1, Convert.ToInt32(value));
               // Validates the set id through this same method. That id has no case of its own and
               // holds no "_WIFI_", so it reaches the delegate. Its result does not change the
               // answer, and since value is passed by reference the delegate may rewrite it.
               ValidatingByUIID("DSDBM_CURRENT_MDC_ANILIST_SET_ID", ref value, recordNr, tier, delegateTier);
               return true;
            }
            case "DSDBM_MPT_SINGLE_PRESS_PTT_CALL1":
            case "DSDBM_MPT_SINGLE_PRESS_PTT_CALL2":
            case "DSDBM_MPT_SINGLE_PRESS_PTT_CALL3":
               // The three single-press PTT calls only need the transmission-trunking checkbox
               // check.
               return TierSupport.gobjLocalTier.CallOptions.ValidateCheckboxFieldRequiredByTransmissionTrunking(tier.CurrentProvider, tier.Messenger, (dsdbm_enable_t)value);
            case "HIDDENCHANNEL":
                //If the Assignment is changed to be hidden, validate that its able to be hidden. 
               if (TierSupport.gobjLocalTier.DmrAssignments.ValidateChangeChannelToHidden(tier, recordNr))
               {
                  return delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr);
               }
               return false;
            case "FUNCTIONKEY1":
            case "FUNCTIONKEY2":
            case "FUNCTIONKEY3":
            case "FUNCTIONKEY4":
            case "FUNCTIONKEY5":
            case "FUNCTIONKEY6":
            case "FUNCTIONKEY7":
            case "FUNCTIONKEY8":
            case "FUNCTIONKEY9":
            case "FUNCTIONKEY10":
            case "FUNCTIONKEY11":
            case "FUNCTIONKEY12":
               // All twelve function keys share one validator, which receives the uiid and the
               // delegate tier.
               return TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeys(tier, delegateTier, uiid,Convert.ToInt32(value), recordNr);

            case "DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL":
               // The value is cast directly to the display enum.
               return TierSupport.gobjLocalTier.TrunkedUserInterface.ValidateDisplayLastDialledCall(tier,(dsdbm_displayLastDialledCall_t) value);

            case "RXBUSYDETECTTYPE":
               // The squelch detect check is reached by casting Networks to ChannelProfile.
               return ((ChannelProfile)TierSupport.gobjLocalTier.Networks).ValidateSquelchDetectType(tier, recordNr, (cpcmbd_busyDetectType_t)value);
            case "SIGNALLINGTYPE":
               // The network type of the conventional profile is checked first, then the delegate;
               // a failure breaks to false.
               if (TierSupport.gobjLocalTier.DmrConventionalProfiles.ValidateNetworkType(tier.CurrentProvider, tier.Messenger,(cpcvnw_networkType_t) value, recordNr))
               {
                  return delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr);
               }
               break;
            case "TXINHIBIT_T9K":
               // The conventional profiles object is cast to ChannelProfile and handed in so the
               // channel validator can consult profile data.
               return TierSupport.gobjLocalTier.DmrConventionalChannels.ValidateTxInhibitSelection(tier, (cpcmch_txInhibit_t)value, recordNr, ((ChannelProfile)TierSupport.gobjLocalTier.DmrConventionalProfiles));
            case "DSDBM_DMR_CRYPTO_ENABLE":
               return TierSupport.gobjLocalTier.DmrEncryption.ValidateEnableEncryption(tier, (dsdbm_enable_t)value);
            case "DSDBM_DMR_CRYPTO_KEY_ID":
               // Uses direct casts rather than Convert, so the key id must arrive as a boxed int
               // and the key data as a string.
               return TierSupport.gobjLocalTier.DmrEncryption.ValidateKeyIdIsUnique(tier, recordNr, (int)value);
            case "DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL":
               return TierSupport.gobjLocalTier.DmrEncryption.ValidateEncryptionKeyData(tier, recordNr, (string)value);
               
            default:
               // Any id without its own case is left entirely to the delegate tier's validator.
               return delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr);
         }
         // Reached only from cases that broke after a check rejected the value.
         return false;
      }

      /// <summary>
      /// Check the passed in dial string, or other id tracker value, is one of the values on the combo for the selected guid
      /// </summary>
      /// <param name="tier"></param>
      /// <param name="uiid"></param>
      /// <param name="value"></param>
      /// <param name="recordNumber"></param>
      /// <returns>True if valid</returns>
      private static bool ValidateIdTrackerValue(Itier tier, string uiid, object value, int recordNumber)
      {
         // Collects the allowed combo strings for this field and record from the provider owner,
         // then looks for value.ToString() among them; the match is exact and case-sensitive, so a
         // value of 7 must appear as "7". A null value throws at ToString.
         var comboItems = new List<string>();
         tier.ProviderOwner.GetComboItemsByUIID(tier.CurrentProvider, uiid, recordNumber, comboItems);
         if (!comboItems.Contains(value.ToString()))
         {
            // On a miss the warning shows the value and the field's display label, then the value
            // is rejected.
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ValueNoValidForField, MsgBoxStyle.Exclamation, new[] { value.ToString(), tier.Messenger.GetFieldLabel(uiid) });
            return false;
         }
         return true;
      }

      /// <summary>
      /// Check the passed in value is an enum value defined in the combo for the passed guid
      /// </summary>
      /// <param name="tier"></param>
      /// <param name="field">The combo field containing the allowed enum values</param>
      /// <param name="value">enum value to check</param>
      /// <returns>True if valid</returns>
      private static bool ValidateComboValue(Itier tier, IdbField field, int value)
      {
         // Compares the value's decimal text against the field's combo index entries, e.g. 3 must
         // appear as "3". The warning shows the field's FieldName rather than a display label.
         if (!field.ComboIndexArray.Contains(value.ToString()))
         {
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ValueNoValidForField, MsgBoxStyle.Exclamation, new[] { value.ToString(), field.FieldName });
            return false;
         }
         return true;
      }
   }
}
