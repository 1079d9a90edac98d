/*
 * Validates a desired configuration against the connected radio before programming, then uses up
 * key program counts and logs the session. RunPreProgramValidation drives the sequence in this
 * order: RunPreProgramValidationChecks (anti-cloning serials, 110 W booster, Brazil compliance
 * and, for portables, lone-worker hardware), then ValidateFeaturesAreLicensed, then
 * TryDecrementRemainingProgramCount. Only when all of them succeed are the session keys and a task
 * entry written to the database log. Each stage ends the sequence at its first failure.
 * GetRequiredFeatures lists the licensed features the desired configuration uses, each paired with
 * a hint on how to remove that use, and shared services are reached through
 * TierSupport.gobjLocalTier.
 */
namespace Tiers.Tx9100
{
   using System;
   using System.Collections.Generic;
   using System.Linq;
   using System.Text;
   using System.Text.RegularExpressions;
   using CommonInterface;
   using TerminalSupportSoftwareResources.Properties;
   using Tiers.T8200;
   using Garteno.DataSchema;
   using Garteno.Utilities;
   using Garteno.XpaPublicInterface;
   using Types;
   using XpaCore;
   using Microsoft.VisualBasic;

   /// <summary>
   /// Specialises the T8200 validation for this tier family: GetRequiredFeatures overrides the base
   /// list, and the two internal virtual checks at the end can be overridden in turn.
   /// </summary>
   public class Tx9100PreProgramValidation : T8200PreProgramValidation
   {
      /// <summary>
      /// Only mobile tiers are checked, and any other tier returns success at once. When the
      /// desired configuration enables the booster, the radio must report band "B1" and a matching
      /// product code. When it does not, the radio's current booster field is compared, so a radio
      /// already set up as booster-enabled cannot be switched back by clearing the option.
      /// </summary>
      private ValidationResult Validate110WBooster(ItierInfo selectedTierInfo, Iprovider desiredProvider, IRadioInfo radioTierInfo,
                                                   IProviderReader<IPartitionReader> radioProvider)
      {
         if(CommonGlobals.IsMobileTier(selectedTierInfo.TierName))
         {
            // The field is compared as a number against BooleanState.True, so any other stored
            // value, not just False, takes the else branch.
            if(((IPartitionReader) desiredProvider).Field("DSDBM_ENABLE_110W_BOOSTER").ValueLong() == ((uint) BooleanState.True))
            {
               if(radioTierInfo.BandDescription != "B1")
               {
                  return ValidationResult.Failure(Resources.WarningThisRadioDoesNotSupportConfigurationAsA110WMobileBecauseItIsOnTheWrongBandTheProgramOperation);
               }
               // IsMatch is unanchored, so a product code passes if it contains "TMAB32" or
               // "TMAB33" anywhere: "TMAB33" and "XTMAB32Y" both pass, while "TMAB34" fails.
               if(!Regex.IsMatch(radioTierInfo.ProductCode, "TMAB3[23]"))
               {
                  return ValidationResult.Failure(Resources.WarningThisRadioDoesNotSupportConfigurationAsA110WMobileBecauseItHasTheWrongTransmitPowerLevelThePro);
               }
            }
            else
            {
               var desiredValue = ((IPartitionReader) desiredProvider).Field("DSDBM_ENABLE_110W_BOOSTER").ValueLong();
               // This field is read from the radio's own data rather than the desired
               // configuration, and it may be absent; a null result skips the check and the method
               // succeeds.
               var radioValue = ((IPartitionReader)radioProvider).Field("DSDBM_ENABLE_110W_BOOSTER");
               if (radioValue != null)
               {
                  var value = radioValue.ValueLong();
                  // Only the exact pair of radio True and desired False fails; a desired value
                  // that is neither True nor False passes.
                  if (value == (uint)BooleanState.True && desiredValue == (uint)BooleanState.False)
                  {
                     return ValidationResult.Failure(Resources.WarningThisRadioIsConfiguredAsA110WMobileAndCanNotBeUnconfiguredByUncheckingTheConfigureAs110WRadioF);
                  }
               }
            }
         }
         return ValidationResult.Success();
      }

      /// <summary>
      /// Runs four checks in a fixed order and returns the first failed result unchanged, so the
      /// caller gets one error message per attempt. Success means every check passed. The portable
      /// branch can also change desiredProvider in place, so after a successful call the desired
      /// configuration may differ from what was passed in.
      /// </summary>
      public ValidationResult RunPreProgramValidationChecks(ItierInfo currentTierInfo, Iprovider desiredProvider, IRadioInfo targetRadioInfo,
                                                            IProviderReader<IPartitionReader> radioProvider)
      {
         // Anti-cloning profiles are checked first, against the target radio's information.
         var result = TierSupport.gobjLocalTier.ChannelProfile.PreProgramValidateAntiCloningProfilesHaveMatchingSerialNumber(desiredProvider, targetRadioInfo);
         if(!result.Successful)
         {
            return result;
         }

         // The booster check needs the radio's own data (radioProvider) as well as the desired
         // configuration.
         result = Validate110WBooster(currentTierInfo, desiredProvider, targetRadioInfo, radioProvider);
         if(!result.Successful)
         {
            return result;
         }

         // Brazil compliance is reached only after the booster check has passed.
         result = TierSupport.gobjLocalTier.Compliance.PreProgramValidateBrazilCompliance(desiredProvider, targetRadioInfo);

         if(!result.Successful)
         {
            return result;
         }

         // Both remaining steps apply to portable tiers only; mobile tiers go straight to success.
         if(CommonGlobals.IsPortableTier(currentTierInfo.TierName))
         {
         // A false result from IsLoneWorkerMotionHWSupported, which includes an empty hardware
         // revision, cancels programming.
         if ((!this.IsLoneWorkerMotionHWSupported(currentTierInfo, desiredProvider, targetRadioInfo)))
         {
            return ValidationResult.Failure(Resources.WarningThisPortableDoesNotHaveLoneworkerMotiontiltCapabilityTheProgramOperationWillBeCancelled);
            }
         // The product code comparison is exact and case-sensitive. For every portable other than
         // "TPAB13", the erase-on-battery-disconnect field in the desired configuration is forced
         // to false before success is returned. This write happens only after the lone-worker
         // check has passed.
         if (targetRadioInfo.ProductCode != "TPAB13")
         {
            desiredProvider.Items[DBM_ITEMS_HEAD.DSDBM_ITEM_6887_TORSO_SERIES_SECURITY].Fields["DSDBM_APCO_ENCRYPT_ERASE_ON_BATTERY_DISCONNECT"].set_ValueLong(1, (int)BooleanState.False);
            }
         }

         return ValidationResult.Success();
      }

        /// <summary>
        /// Returns true only when validation, licensing and the key-count decrement all succeed,
        /// and only then writes the session keys and a task log entry. tier.CurrentProvider
        /// supplies the desired configuration and targetProvider supplies the radio's data. Because
        /// licensing is checked before counts are decremented, a rejected license costs no program
        /// count, and because logging comes last, a failed decrement leaves no log entry.
        /// </summary>
        public bool RunPreProgramValidation(Itier tier, IProviderReader<IPartitionReader> targetProvider, IRadioInfo targetRadioInfo)
      {
            var validationResult = RunPreProgramValidationChecks(tier.CurrentTierInfo, tier.CurrentProvider, targetRadioInfo, targetProvider);

            if (!validationResult.Successful)
            {
                // Only validation failures are shown here; TryDecrementRemainingProgramCount shows
                // its own message before it returns false.
                tier.Messenger.MsgBox(validationResult.ErrorMessage, MsgBoxStyle.Exclamation);
                return false;
            }

            if (!ValidateFeaturesAreLicensed(tier, targetRadioInfo))
            {
               return false;
            }

         if (!TryDecrementRemainingProgramCount(tier))
         {
            return false;
         }

         // The session keys are saved before the task entry is added, and both happen only after
         // the decrement has succeeded.
         TierSupport.gobjLocalTier.DatabaseLog.SetLastSessionKeysToDatabase(tier);
         TierSupport.gobjLocalTier.DatabaseLog.AddTaskLogEntry(tier);

            return true;
        }

      /// <summary>
      /// Asks the messenger to decrement the counts of the keys the database log names for this
      /// tier, then optionally warns about keys that are running low. It returns false only when
      /// the decrement itself fails. The low-key warning is advisory: once the method gets past the
      /// decrement it returns true whether or not the warning is shown.
      /// </summary>
      private bool TryDecrementRemainingProgramCount(Itier tier)
      {
         var messenger = tier.Messenger;

         var serialsToDecrement = TierSupport.gobjLocalTier.DatabaseLog.GetKeysToDecrement(tier);
         // A null or empty key list skips the decrement entirely and moves on to the warning step.
         if (serialsToDecrement != null && serialsToDecrement.Count() > 0)
         {
            string errorMessage = String.Empty;
            // The error text comes back through the ref parameter and is shown unchanged if the
            // decrement fails.
            bool success = messenger.TryDecrementKeyCounts(serialsToDecrement, ref errorMessage);

            if (!success)
            {
               messenger.MsgBox(errorMessage, MsgBoxStyle.Exclamation);
               return false;
            }
         }

         // The setting is compared as text and must be exactly "True"; values such as "true" or
         // "1" leave the warning off.
         if (tier.Messenger.GetSetting("WarnIfKeyIsNearExpiryOrLowOnRemaining") == "True")
         {
            // The serials are materialised once because they are passed to two separate lookups
            // below.
            var allSerials = TierSupport.gobjLocalTier.DatabaseLog.GetCurrentSessionKeySerials(tier).ToArray();

            if (allSerials.Any())
            {
               var errorMessage = new StringBuilder();
               bool addCaution = false;
               foreach (KeyValuePair<string, int> keyName in messenger.GetKeyNamesAndRemainingPrograms(allSerials))
               {
                  // Warns when 1 to 10 programs remain: 10 warns, 11 does not, and 0 does not
                  // either.
                  if (keyName.Value > 0 && keyName.Value <= 10)
                  {
                     errorMessage.AppendLine(string.Format(Resources.TheKey_Tk0_HasOnly_Tk1_ProgramsRemaining, keyName.Key, keyName.Value.ToString()));
                     addCaution = true;
                  }
               }

               foreach (KeyValuePair<string, int> keyName in messenger.GetKeyNamesAndRemainingDays(allSerials))
               {
                  // Warns when 0 to 14 days remain, inclusive: 0 and 14 warn, while 15 and
                  // negative values do not.
                  if (keyName.Value >= 0 && keyName.Value <= 14)
                  {
                     errorMessage.AppendLine(string.Format(Resources.TheKey_Tk0_HasOnly_Tk1_DaysBeforeItExpires, keyName.Key, keyName.Value.ToString()));
                     addCaution = true;
                  }
               }

               // Both kinds of warning are gathered into a single message box that is shown once.
               if (addCaution)
               {
                  messenger.MsgBox(errorMessage.ToString(), MsgBoxStyle.Exclamation);
               }
         }
         }

         return true;
      }

      /// <summary>
      /// Walks a fixed list of feature codes. For each code the desired configuration
      /// (tier.CurrentProvider) actually uses, it adds a feature requirement carrying a hint on how
      /// to stop using it. Inside the switch, continue moves to the next code just as break does,
      /// because nothing follows the switch. Most entries are ExactFeature with one code, while the
      /// lone worker and enhanced encryption cases build AnyFeature with a list of codes.
      /// </summary>
      public override IEnumerable<IFeature> GetRequiredFeatures(Itier tier, IRadioInfo radioInfo)
      {
         // Reassigned in each case just before it is used, so its initial empty value is never
         // added.
         var errorMessage = string.Empty;
         var sensitiveFeatures = new[]
                       {
                           feature_code.eFEATURE_CODE_GPS_DISPLAY,
                           feature_code.eFEATURE_CODE_GPS_TRANSMISSION,
                           feature_code.eFEATURE_CODE_MULTI_TORSO,
                           feature_code.eFEATURE_CODE_P25_COMMON_AIR_INTERFACE,
                           feature_code.eFEATURE_CODE_P25_ADVANCED_ADMIN_SERVICE,
                           feature_code.eFEATURE_CODE_WEBAPI,
                           feature_code.eFEATURE_CODE_P25_TRUNKING,
                           feature_code.eFEATURE_CODE_USER_IP_DATA,
                           feature_code.eFEATURE_CODE_ENHANCED_ENCRYPTION,
                           feature_code.eFEATURE_CODE_MDC1200_LSM,
                           feature_code.eFEATURE_CODE_DATA_CCDI,
                           feature_code.eFEATURE_CODE_TONE99SPECIAL_LSM,
                           feature_code.eFEATURE_CODE_P25_OTAR,
                           feature_code.eFEATURE_CODE_P25_OTAR_DLI,
                           feature_code.eFEATURE_CODE_GPS_LOGGING,
                           feature_code.eFEATURE_CODE_ALPHA_NUMERIC_ID,
                           feature_code.eFEATURE_CODE_EMERGENCY_ACK,
                           feature_code.eFEATURE_CODE_REPEATER_OPERATION,
                           feature_code.eFEATURE_CODE_PHONECALL,
                           feature_code.eFEATURE_CODE_DCA_MODE,
                           feature_code.eFEATURE_CODE_P25_CONVENTIONAL_PHASE_1_WIDEBAND,
                           feature_code.eFEATURE_CODE_ENHANCED_LOCATION_REPORTING,
                           feature_code.eFEATURE_CODE_SEND_NMEA_OVER_UDP_IP,
                           feature_code.eFEATURE_CODE_LONEWORKER
                       };
         // This is tier.CurrentProvider, the desired configuration, not the radio's data;
         // radioInfo is used only by the lone worker case.
         var torsoPartition = tier.CurrentProvider;
         var enabledFeatures = new List<IFeature>();
         // The signalling definitions item is read once and searched by the MDC1200 and Tone 99
         // cases.
         var signallingDefinitions = torsoPartition.Items[DBM_ITEMS_HEAD.DSDBM_ITEM_6763_SIGDEF];

         foreach (var eachFeature in sensitiveFeatures)
         {
            switch (eachFeature)
            {
               case feature_code.eFEATURE_CODE_LONEWORKER:
                  // Lone worker is considered only when radio information is given. int.Parse
                  // throws if DatabaseVersion is not numeric text.
                  if (radioInfo != null)
                  {
                     var radioDatabaseVersionValue = int.Parse(radioInfo.DatabaseVersion);

                     // All three must hold: an APCO Phase 1 tier, a radio database version below
                     // 492, and no scan group with a trunked member. Only then is the radio's own
                     // license record read.
                     if (CommonGlobals.IsApcoPhase1Tier(tier.CurrentTierInfo.TierName) && radioDatabaseVersionValue < 492
                        && !TierSupport.gobjLocalTier.ScanGroups.ValidateAtLeastOneTrunkedMember(tier, false))
                     {
                        // The feature code is passed as its decimal integer text.
                        var flcData = tier.Messenger.ReadFLC((Convert.ToString((int) eachFeature)), true, true);
                        // The requirement is added only when the radio reports the feature as not
                        // licensed; any other response adds nothing.
                        if (flcData.ResponseStatus == (uint) flcResponse_t.eFLC_RESPONSE_NOT_LICENSED)
                        {
                           errorMessage = Resources.RadioNotCapableOfMixedModeWithNoTrunkedChannels;
                           enabledFeatures.Add(new AnyFeature(errorMessage, new[] {(int) eachFeature}));
                        }
                     }
                  }
                  break;

               case feature_code.eFEATURE_CODE_MDC1200_LSM:
                     // Added only when FindLong for the MDC1200 type in SignallingType returns a
                     // positive value; zero or less skips to the next code.
                     if (signallingDefinitions.Fields["SignallingType"].FindLong((int)signalling_type_t.eSTYPE_MDC1200) <= 0)
                     {
                        continue;
                     }
                  errorMessage =
                     Resources.RemoveMdc1200SignallingTypeAssignedToAnyNetworkAndProgramTheRadioWithTheNewSettings;

                     enabledFeatures.Add(new ExactFeature((int) eachFeature, errorMessage));
                     break;
                  case feature_code.eFEATURE_CODE_TONE99SPECIAL_LSM:
                     // Uses the same test as the MDC1200 case, applied to the Tone 99 signalling
                     // type.
                     if (signallingDefinitions.Fields["SignallingType"].FindLong((int)signalling_type_t.eSTYPE_TONE99) <= 0)
                     {
                        continue;
                     }
                     errorMessage =
                     Resources.Remove2Tonetype99SignallingTypeAssignedToAnyProfileAndProgramTheRadioWithTheNewSettings;

                     enabledFeatures.Add(new ExactFeature((int)eachFeature, errorMessage));
                     break;

               case feature_code.eFEATURE_CODE_ENHANCED_ENCRYPTION:
                  // Any stored encryption key record counts as use. The requirement lists the
                  // enhanced, AES and AES admin codes together.
                  if (tier.CurrentProvider.Items[DBM_ITEMS_HEAD.DSDBM_ITEM_6895_ENCRYPT_KEY].RecordCount > 0)
                  {
                     errorMessage = Resources.RemoveAllEncryptionKeys;

                     enabledFeatures.Add(new AnyFeature(errorMessage, new[]
                     {
                        (int)feature_code.eFEATURE_CODE_ENHANCED_ENCRYPTION,
                        (int)feature_code.eFEATURE_CODE_AES_ENCRYPTION,
                        (int)feature_code.eFEATURE_CODE_AES_ADMIN_SUPPORT
                     }));
                  }
                  break;

               case feature_code.eFEATURE_CODE_P25_ADVANCED_ADMIN_SERVICE:
                  // Only the exact True value counts as the admin service being in use.
                  if (((IPartitionReader)torsoPartition).Field("DSDBM_APCO_ADVANCED_ADMIN_SERVICE").ValueLong() !=
                      (uint)BooleanState.True)
                  {
                     continue;
                  }

                  errorMessage =
                  Resources.DisableP25AdminServiceFeaturesByClearingThePermitAdminServicesCheckBoxOnTheP25DigitalAdvancedForm;

                  enabledFeatures.Add(new ExactFeature((int)eachFeature, errorMessage));
                  break;

               case feature_code.eFEATURE_CODE_ENHANCED_LOCATION_REPORTING:
                    // The GPS module decides from the desired configuration whether enhanced
                    // location reporting is needed.
                    if (!TierSupport.gobjLocalTier.GPS.IsEnhancedLocationReportingSfeRequired(torsoPartition))
                  {
                     continue;
                  }
                  errorMessage = Resources.GpsFieldsRequireEnhancedGpsSfe;

                  enabledFeatures.Add(new ExactFeature((int)eachFeature, errorMessage));
                  break;

               case feature_code.eFEATURE_CODE_MULTI_TORSO:
                  // Shared by the three FindMatchesLong calls; only their boolean results are
                  // used, never the rows they find.
                  int[] rowMatches = null;
                  // Multi-torso is required if any one of these holds: the advanced-encrypt menu
                  // action, a tone start or volume compressor key assignment, or a digital IO
                  // channel action matching the listed values. The OR chain stops at the first
                  // true test.
                  if (!(TierSupport.gobjLocalTier.Menu.IsMenuActionEnabled(
                           torsoPartition,
                           DBM_ITEMS_HEAD.DSDBM_ITEM_5580_MENU_ITEM_ASSIGNMENTS,
                           DBM_ITEM_5580_MENU_ITEM_ASSIGNMENTS.eDBM_ITEM_5580_DEFAULT_4_KEY_MENU_ITEM_INDEX,
                           uichwm_menuActionId_t.eMENU_ACTION_ADVANCED,
                           uichwm_menuActionId_t.eMENU_ACTION_ADVANCED_ENCRYPT) ||
                      TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToKey(torsoPartition, pcapps_functionKey_t.eFK_T1_START_TONE) ||
                      TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToKey(torsoPartition, pcapps_functionKey_t.eFK_T2_START_TONE) ||
                      TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToKey(torsoPartition, pcapps_functionKey_t.eFK_T1_OR_T2_START_TONE) ||
                      TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToKey(torsoPartition, pcapps_functionKey_t.eFK_VOLUME_COMPRESSOR) ||
                      torsoPartition.Items[DBM_ITEMS_HEAD.DSDBM_ITEM_6881_NETWORK_6_CHANNEL].Fields["DigitalIOInputActivationAction"].FindMatchesLong((uint)dbmDigitalIOAction_t.eDIO_T1_START, ref rowMatches) ||
                      torsoPartition.Items[DBM_ITEMS_HEAD.DSDBM_ITEM_6881_NETWORK_6_CHANNEL].Fields["DigitalIOInputDeactivationAction"].FindMatchesLong((uint)dbmDigitalIOAction_t.eDIO_T1_START, ref rowMatches) ||
                      torsoPartition.Items[DBM_ITEMS_HEAD.DSDBM_ITEM_6882_NETWORK_6_CHANNEL_ADV].Fields["DigitalIOOutputAction"].FindMatchesLong((uint)dbmDigitalIOAction_t.eDIO_1_uP_FIRST_START, ref rowMatches)))
                  {
                     continue;
                  }

                  errorMessage = Resources.MultiTorsoSupportSfeHint;

                  enabledFeatures.Add(new ExactFeature((int)eachFeature, errorMessage));
                  break;

               case feature_code.eFEATURE_CODE_GPS_DISPLAY:
                  // Skipped only when all three are absent: the GPS info menu action, a GPS
                  // display key, and a True UTM flag in head partition item 102.
                  if (!TierSupport.gobjLocalTier.Menu.IsMenuActionEnabled(
                           torsoPartition,
                           DBM_ITEMS_HEAD.DSDBM_ITEM_5580_MENU_ITEM_ASSIGNMENTS,
                           DBM_ITEM_5580_MENU_ITEM_ASSIGNMENTS.eDBM_ITEM_5580_DEFAULT_4_KEY_MENU_ITEM_INDEX,
                           uichwm_menuActionId_t.eMENU_ACTION_ADVANCED,
                           uichwm_menuActionId_t.eMENU_ACTION_GPS_INFO) &&
                      !TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToKey(torsoPartition, pcapps_functionKey_t.eFK_GPS_DISPLAY) &&
                      ((IPartitionReader)torsoPartition.HeadPartition).Items[102].Fields["DSDBM_UTM_ENABLED"].ValueLong() != (uint)BooleanState.True)
                  {
                     continue;
                  }

                  errorMessage = Resources.DisableGpsDisplayByClearingTheGpsInfoItemOnTheMenuFormClearingAnyFunctionKeysAssignedToGpsDisplayAnd;

                  enabledFeatures.Add(new ExactFeature((int)eachFeature, errorMessage));
                  break;

               case feature_code.eFEATURE_CODE_GPS_TRANSMISSION:
                  // Only the exact True value in GPSEnabled counts as GPS transmission in use.
                  if (((IPartitionReader)torsoPartition).Field("GPSEnabled").ValueLong() != (uint)BooleanState.True)
                  {
                     continue;
                  }

                  errorMessage = Resources.DisableGpsTransmissionByClearingTheLocationReportingSettings;

                  enabledFeatures.Add(new ExactFeature((int)eachFeature, errorMessage));
                  break;

               case feature_code.eFEATURE_CODE_GPS_LOGGING:
                  // Either of the two GPS logging menu actions makes the feature required.
                  if (!TierSupport.gobjLocalTier.Menu.IsMenuActionEnabled(
                           torsoPartition,
                           DBM_ITEMS_HEAD.DSDBM_ITEM_5580_MENU_ITEM_ASSIGNMENTS,
                           DBM_ITEM_5580_MENU_ITEM_ASSIGNMENTS.eDBM_ITEM_5580_DEFAULT_4_KEY_MENU_ITEM_INDEX,
                           uichwm_menuActionId_t.eMENU_ACTION_ADVANCED,
                           uichwm_menuActionId_t.eMENU_ACTION_GPS_LOGGING_ON) &&
                      !TierSupport.gobjLocalTier.Menu.IsMenuActionEnabled(
                           torsoPartition,
                           DBM_ITEMS_HEAD.DSDBM_ITEM_5580_MENU_ITEM_ASSIGNMENTS,
                           DBM_ITEM_5580_MENU_ITEM_ASSIGNMENTS.eDBM_ITEM_5580_DEFAULT_4_KEY_MENU_ITEM_INDEX,
                           uichwm_menuActionId_t.eMENU_ACTION_ADVANCED,
                           uichwm_menuActionId_t.eMENU_ACTION_GPS_LOGGING))
                  {
                     continue;
                  }

                  errorMessage = Resources.DisableGpsLoggingByClearingTheMenuOptions;

                  enabledFeatures.Add(new ExactFeature((int)eachFeature, errorMessage));
                  break;

               case feature_code.eFEATURE_CODE_ALPHA_NUMERIC_ID:
                  // Required if the alias menu action is enabled or any row of the dynamic alias
                  // field holds 1; a FindLong result of -1 means no such row.
                  if (!TierSupport.gobjLocalTier.Menu.IsMenuActionEnabled(
                           torsoPartition,
                           DBM_ITEMS_HEAD.DSDBM_ITEM_5580_MENU_ITEM_ASSIGNMENTS,
                           DBM_ITEM_5580_MENU_ITEM_ASSIGNMENTS.eDBM_ITEM_5580_DEFAULT_4_KEY_MENU_ITEM_INDEX,
                           uichwm_menuActionId_t.eMENU_ACTION_ADVANCED,
                           uichwm_menuActionId_t.eMENU_ACTION_RADIO_INFO_ALIAS) &&
                      ((IPartitionReader)torsoPartition).Items[200].Fields["DSDBM_NETWORK_APCO_DYNAMIC_ALIAS_ENABLE"].FindLong(1) == -1)
                  {
                     continue;
                  }

                  errorMessage = Resources.DisableAlphanumericIdByClearingTheRadioSettingsradioInfoaliasMenuOptionUncheckingTheDynamicAliasEnab;

                  enabledFeatures.Add(new ExactFeature((int)eachFeature, errorMessage));
                  break;

               case feature_code.eFEATURE_CODE_EMERGENCY_ACK:
                  if (!TierSupport.gobjLocalTier.Menu.IsMenuActionEnabled(
                           torsoPartition,
                           DBM_ITEMS_HEAD.DSDBM_ITEM_5580_MENU_ITEM_ASSIGNMENTS,
                           DBM_ITEM_5580_MENU_ITEM_ASSIGNMENTS.eDBM_ITEM_5580_DEFAULT_4_KEY_MENU_ITEM_INDEX,
                           uichwm_menuActionId_t.eMENU_ACTION_ADVANCED,
                           uichwm_menuActionId_t.eMENU_ACTION_EMERGENCY_ACKNOWLEDGE))
                  {
                     continue;
                  }

                  errorMessage = Resources.DisableEmergencyAckByClearingTheEmergencyacknowledgeMenuOptionAndProgramTheRadioWithNewSettings;

                  enabledFeatures.Add(new ExactFeature((int)eachFeature, errorMessage));
                  break;

               case feature_code.eFEATURE_CODE_P25_COMMON_AIR_INTERFACE:
                  // Any digital channel, as counted by DigitalChannelCount, requires the common
                  // air interface feature.
                  if (TierSupport.gobjLocalTier.Channels.DigitalChannelCount(tier) <= 0)
                  {
                     continue;
                  }

                  errorMessage = Resources.DisableP25CommonAirInterfaceFeaturesByRemovingAllDigitalAndDualModeChannels;

                  enabledFeatures.Add(new ExactFeature((int)eachFeature, errorMessage));
                  break;

               case feature_code.eFEATURE_CODE_P25_TRUNKING:
                  if (!TierSupport.gobjLocalTier.ChannelProfile.ContainsTrunkingProfile(tier))
                  {
                     continue;
                  }

                  errorMessage = Resources.DisableP25TrunkingServicesByRemovingAnyP25TrunkingProfiles;

                  enabledFeatures.Add(new ExactFeature((int)eachFeature, errorMessage));
                  break;

               case feature_code.eFEATURE_CODE_DATA_CCDI:
                  if (((IPartitionReader)torsoPartition).Items[9].Fields["DSDBM_DATA_CCDI_ENABLED"].ValueLong() != (uint)BooleanState.True)
                  {
                     continue;
                  }

                  errorMessage = Resources.UncheckCcdiEnabledOnGartenoRadioApiForm;

                  enabledFeatures.Add(new ExactFeature((int)eachFeature, errorMessage));
                  break;

               case feature_code.eFEATURE_CODE_P25_OTAR:
                  // Required if the OTAR rekey request appears under the encryption top-level menu
                  // item, or if IsKMFProfileAssigned reports true.
                  if (!(TierSupport.gobjLocalTier.Menu.IsMenuActionEnabled(
                           torsoPartition,
                           DBM_ITEMS_HEAD.DSDBM_ITEM_5577_MENU_TOP_LEVEL,
                           DBM_ITEM_5580_MENU_ITEM_ASSIGNMENTS.eDBM_ITEM_5580_DEFAULT_4_KEY_MENU_ITEM_INDEX,
                           uichwm_menuActionId_t.eMENU_ACTION_ENCRYPTION,
                           uichwm_menuActionId_t.eMENU_ACTION_OTAR_REKEY_REQUEST) ||
                      TierSupport.gobjLocalTier.ChannelProfile.IsKMFProfileAssigned(tier)))
                  {
                     continue;
                  }

                  errorMessage = Resources.DisableOtarBySettingTheKmfProfileIdToNoneInP25CommonFormAndThenProgramTheRadioWithNewSettings;

                  enabledFeatures.Add(new ExactFeature((int)eachFeature, errorMessage));
                  break;

               case feature_code.eFEATURE_CODE_P25_OTAR_DLI:
                  if (!TierSupport.gobjLocalTier.ChannelProfile.IsDLIOTAREnabled(tier))
                  {
                     continue;
                  }

                  errorMessage = Resources.DisableDliOtarByUncheckingTheDliOtarOptionInKmfProfileFormAndThenProgramTheRadioWithNewSettings;

                  enabledFeatures.Add(new ExactFeature((int)eachFeature, errorMessage));
                  break;

               case feature_code.eFEATURE_CODE_USER_IP_DATA:
                  if (!TierSupport.gobjLocalTier.ChannelProfile.IsNATListSelected(tier))
                  {
                     continue;
                  }

                  errorMessage = Resources.DisableUserIpDataBySettingAllNetworksNatListAssi;

                  enabledFeatures.Add(new ExactFeature((int)eachFeature, errorMessage));
                  break;

               case feature_code.eFEATURE_CODE_REPEATER_OPERATION:
                  // Only the exact True value in the permit-repeater field counts as repeater
                  // operation in use.
                  if (((IPartitionReader)torsoPartition).Items[34].Fields["DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS"].ValueLong() != (uint)BooleanState.True)
                  {
                     continue;
                  }

                  errorMessage = Resources.VmrSfeRepeaterOptionsEnabled;

                  enabledFeatures.Add(new ExactFeature((int)eachFeature, errorMessage));
                  break;

               case feature_code.eFEATURE_CODE_PHONECALL:
                  if (!TierSupport.gobjLocalTier.TrunkedNetwork.IsTrunkedPhoneCallEnabled(tier))
                  {
                     continue;
                  }

                  errorMessage = Resources.SetThePhoneCallFieldOnAllTrunkedProfilesToDisableAndProgramTheRadioWithTheNewSettings;

                  enabledFeatures.Add(new ExactFeature((int)eachFeature, errorMessage));
                  break;

               case feature_code.eFEATURE_CODE_DCA_MODE:
                  if (!TierSupport.gobjLocalTier.RepeaterNetwork.DcaModeEnabledOnAnyProfile(torsoPartition))
                  {
                     continue;
                  }

                  errorMessage = Resources.UncheckDcaModeEnabledOnAllTerminalRepeaterProfiles;

                  enabledFeatures.Add(new ExactFeature((int)eachFeature, errorMessage));
                  break;

               case feature_code.eFEATURE_CODE_P25_CONVENTIONAL_PHASE_1_WIDEBAND:
                  // Decided by IsWidebandSfeRequired, using the radio data the messenger last
                  // decoded rather than radioInfo.
                  if (!IsWidebandSfeRequired(tier.CurrentTierInfo.TierName, tier.CurrentProvider, tier.Messenger.GetLastDecodedConfigData()))
                  {
                     continue;
                  }

                  errorMessage = Resources.EnsureChannelsMeetFccNarrowbandingRestrictions;

                  enabledFeatures.Add(new ExactFeature((int)eachFeature, errorMessage));
                  break;

               case feature_code.eFEATURE_CODE_SEND_NMEA_OVER_UDP_IP:
                  if (!TierSupport.gobjLocalTier.GPS.IsNmeaOverUdpIpEnabled(torsoPartition))
                  {
                     continue;
                  }

                  errorMessage = Resources.SendNmeaOverUdpIpRequiresTrunkedGpsTransmission;

                  enabledFeatures.Add(new ExactFeature((int)eachFeature, errorMessage));
                  break;

               // Any code without a case of its own lands here and adds nothing.
               default:
                  continue;
            }
         }

         return enabledFeatures;
      }

      /// <summary>
      /// A null or empty hardware revision returns false, which fails the portable check in
      /// RunPreProgramValidationChecks. A revision of 104 or more, or any tier other than exactly
      /// "TP9000", returns true. Below 104 on TP9000, it returns true only if lone-worker startup
      /// is disabled or the monitor type is motion; for example, revision "103" with startup
      /// enabled and another monitor type returns false. Convert.ToInt32 throws on non-numeric
      /// text.
      /// </summary>
      internal virtual bool IsLoneWorkerMotionHWSupported(ItierInfo currentTierInfo, Iprovider desiredProvider, IRadioInfo targetRadioInfo)
      {
         var torsoPartion = desiredProvider.TorsoPartition;
         if (!string.IsNullOrEmpty(targetRadioInfo.HardwareRevision))
            {
                if (Convert.ToInt32(targetRadioInfo.HardwareRevision) < 104 && currentTierInfo.TierName == "TP9000")
                {
                    var monitorType = (uichlw_loneworkerSensorType_t)torsoPartion.Items[DBM_ITEMS_HEAD.DSDBM_ITEM_6903_PORTABLE_LONE_WORKER]
                        .Fields["DSDBM_LONEWORKER_MONITOR_TYPE"].ValueLong();
                    var startup = (uichlw_loneworkerStartup_t)torsoPartion.Items[DBM_ITEMS_HEAD.DSDBM_ITEM_6903_PORTABLE_LONE_WORKER]
                        .Fields["DSDBM_LONEWORKER_STARTUP"].ValueLong();
                    if (startup == uichlw_loneworkerStartup_t.eLW_DISABLED || monitorType == uichlw_loneworkerSensorType_t.eLW_USE_MOTION)
                    {
                        return true;
                    }
                }
                else
                {
                    return true;
                }
            }

            return false;
        }

      /// <summary>
      /// For APCO Phase 1 tiers, a decoded configuration with no build date means no wideband
      /// requirement. Otherwise, and for every other tier, the answer is whether any conventional
      /// channel in provider falls under the FCC narrowbanding restriction.
      /// </summary>
      internal virtual bool IsWidebandSfeRequired(string tierName, Iprovider provider, IRadioInfo lastDecoded)
      {
         if(CommonGlobals.IsApcoPhase1Tier(tierName))
         {
            if (!lastDecoded.BuildDate.HasValue)
               return false;
         }

         return TierSupport.gobjLocalTier.FccRestrictedConventionalChannels.AreAnyConventionalChannelsRestricted(provider, TierSupport.gobjLocalTier.FccNarrowbanding);
      }
   }
}
