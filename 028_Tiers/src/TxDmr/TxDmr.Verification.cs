/*
 * Runs the pre-program checks for the TxDmr tier and works out which software feature licences the
 * current provider's configuration needs. RunPreProgramValidation fails on zone and workgroup
 * faults when the zone/workgroup UI is on. It then returns true at once for tri-mode programming
 * tiers, otherwise checks Brazil compliance and finally returns the inherited
 * ValidateFeaturesAreLicensed result. GetRequiredFeatures walks FeatureCodes and, for each code,
 * inspects provider records and key, menu and network settings through TierSupport.gobjLocalTier.
 * It decides from these whether the configuration uses that feature, and pairs each feature found
 * with a message telling the user what to remove or disable.
 */
using System;
using System.Collections.Generic;
using System.Linq;

using Garteno.DataSchema;
using Garteno.DataSchema.Torso;
using Garteno.XpaPublicInterface;
using TerminalSupportSoftwareResources.Properties;
using Tiers.DmrCommon;
using Tiers.T8200;
using Types;
using XpaCore;

namespace Tiers.TxDmr
{ 
    public class TxDmrPreProgramValidation : T8200PreProgramValidation
    {
        /// <summary>
        /// Holds the sixteen codes that GetRequiredFeatures checks, in the order they are checked
        /// and reported; each one has its own case in that method's switch. The AES-256 code is not
        /// listed here and appears only as an accepted alternative for DES.
        /// </summary>
        private static readonly feature_code[] Features = new[] {
            feature_code.dsdbm_sfe_feature_mpt_1327_trunked_protocol,
            feature_code.dsdbm_sfe_feature_dmr_tier_III_trunked_protocol,
            feature_code.dsdbm_sfe_feature_gps,
            feature_code.dsdbm_sfe_feature_gps_engine_sony_cxd2951,
            feature_code.dsdbm_sfe_feature_bluetooth,
            feature_code.dsdbm_sfe_feature_channel_bandwidth_narrowing,
            feature_code.dsdbm_sfe_feature_wi_fi,
            feature_code.dsdbm_sfe_feature_voice_annunciation,
            feature_code.dsdbm_sfe_feature_dmr_only_networks_data_calls,
            feature_code.dsdbm_sfe_feature_des_encryption,
            feature_code.dsdbm_sfe_feature_dmr_conventional_protocol,
            feature_code.dsdbm_sfe_feature_arc4_encryption,
            feature_code.dsdbm_sfe_feature_debug_logging,
            feature_code.dsdbm_sfe_feature_mpt_alpha_numeric_id,
            feature_code.dsdbm_sfe_feature_mpt_1327_ip_hunting,
            feature_code.dsdbm_sfe_feature_dmr_ip_data
        };

        /// <summary>
        /// GetRequiredFeatures loops over this property rather than the field, so a derived class
        /// that overrides it changes which codes are checked.
        /// </summary>
        public override IEnumerable<feature_code> FeatureCodes
        {
            get { return Features; }
        }

        public override bool RunPreProgramValidation(Itier tier, IRadioInfo targetRadioInfo)
        {
            var torso = tier.CurrentProvider.Torso();
            // Reads the zone/workgroup UI flag from entry [1] of the idle display behaviour
            // records, matching the index 1 used for single-record fields in GetRequiredFeatures.
            var useZoneWorkgroupUi = torso.DSDBM_MPT_COMMON_IDLE_DISPLAY_BEHAVIOUR[1].DSDBM_MPT_USE_ZONE_WORKGROUP_UI;
            if (useZoneWorkgroupUi.ToBool())
            {
                // Any one of three faults blocks programming: an empty dimensional member, a
                // network whose workgroups are all hidden, or a network without a valid startup
                // zone and workgroup.
                if (TierSupport.gobjLocalTier.Matrix.DoesEmptyDimensionalMemberExist(tier) ||
                    TierSupport.gobjLocalTier.Matrix.DoesNetworkHaveAllWorkGroupsHidden(tier) ||
                    !TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.DoAllNetworksHaveAValidStartupZoneAndWorkgroup(tier))
                {
                    return false;
                }
            }
            // Tri-mode programming tiers skip the Brazil compliance and licence checks below, but
            // only after the zone/workgroup checks above have passed.
            if (CommonGlobals.IsTriModeProgTier(tier.CurrentTierInfo.TierName))
            {
                return true;
            }

            // A Brazil compliance failure returns false before any licence check is made.
            if (!TierSupport.gobjLocalTier.Compliance.PreProgramValidateBrazilCompliance(tier, targetRadioInfo))
            {
                return false;
            }

            return ValidateFeaturesAreLicensed(tier, targetRadioInfo);
        }

        public override IEnumerable<IFeature> GetRequiredFeatures(Itier tier, IRadioInfo radioInfo)
        {
            // Every case that can set featureRequired also assigns message, so an ExactFeature
            // never carries the text left over from an earlier code.
            string message = null;
            var requiredFeatures = new List<IFeature>();
            // Results are added in FeatureCodes order, and each code adds at most one entry.
            foreach (var feature in FeatureCodes)
            {
                // Reset for each code, so a true result from one case never carries into the next.
                bool featureRequired = false;
                switch (feature)
                {
                    // Any MPT trunked network in the provider requires the MPT 1327 licence.
                    case feature_code.dsdbm_sfe_feature_mpt_1327_trunked_protocol:
                        if (TierSupport.gobjLocalTier.TrunkedNetworks.MPTNetworkExists(tier.CurrentProvider))
                        {
                            featureRequired = true;
                            message = Resources.RemoveMPTAndDualModeTrunkedNetworks;
                        }
                        break;
                    case feature_code.dsdbm_sfe_feature_dmr_tier_III_trunked_protocol:
                        if (TierSupport.gobjLocalTier.TrunkedNetworks.DmrNetworkExists(tier.CurrentProvider))
                        {
                            featureRequired = true;
                            message = Resources.RemoveDMRAndDualModeTrunkedNetworks;
                        }
                        break;
                    // GPS is required in either of two ways. The first applies only when
                    // transducer peripheral records exist: AdHocCell or SendPosition sits on an
                    // MPT/DMR trunked key, or the UTM action is in the MPT main menu. The second
                    // is any one of the data, serial port, UTM, key or conventional menu
                    // conditions tested further down.
                    case feature_code.dsdbm_sfe_feature_gps:
                        {
                            var partition = tier.CurrentProvider.HeadPartition;
                            // The UTM parameters come from the head partition, not from the main
                            // item list used for the other lookups here.
                            var itemUtm = partition.Items[(int)dsdbm_items_head.DSDBM_MPT_UTM_PARAMETERS];
                            var items = tier.CurrentProvider.Items;
                            var idleDisplay = items[(int)dsdbm_items_main.DSDBM_MPT_COMMON_IDLE_DISPLAY_BEHAVIOUR];
                            var dataParameters = items[(int)dsdbm_items_main.DSDBM_MPT_DATA_PARAMETERS];

                            if (items[(int)dsdbm_items_main.DSDBM_MPT_IDLE_TRANSDUCER_PERIPHERALS].RecordCount > 0)
                            {
                                if (TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToMptOrDmrTrunkedKey(tier.CurrentProvider, pcapps_functionKey_t.pcapps_functionKey_AdHocCell)
                                    || TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToMptOrDmrTrunkedKey(tier.CurrentProvider, pcapps_functionKey_t.pcapps_functionKey_SendPosition)
                                    || TierSupport.gobjLocalTier.Menu.IsMenuActionEnabled(tier.CurrentProvider, dsdbm_items_head.DSDBM_MPT_IDLE_PARAMETERS, 2, uichwm_menuActionId_t.uichwm_menuActionId_mpt_main_menu, uichwm_menuActionId_t.uichwm_menuActionId_utm))
                                {
                                    featureRequired = true;
                                }
                            }

                            // The Any call checks every data parameters record. For example, a
                            // record with trigger profile 0 and all three AVL poll flags at 0 does
                            // not count, but a record with DSDBM_MPT_AVL_NPD_POLL set to 1 makes
                            // GPS required.
                            if ((idleDisplay.Fields["DSDBM_GPS_SERIAL_PORT_ENABLED"].get_ValueLong(1) == 1) ||
                                 dataParameters.RecordNumbers.Any(r =>
                                                                  dataParameters.Fields[
                                                                      "DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID"].
                                                                                                         get_ValueLong(r)
                                                                  != 0 || dataParameters.Fields["DSDBM_MPT_AVL_STATUS_POLL"].get_ValueLong(r) == 1 || dataParameters.Fields["DSDBM_MPT_AVL_NPD_POLL"].get_ValueLong(r) == 1 || dataParameters.Fields["DSDBM_MPT_AVL_SDM_POLL"].get_ValueLong(r) == 1)
                                 || (itemUtm.Fields["DSDBM_UTM_ENABLED"].get_ValueLong(1) == 1)
                                 || (TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider, pcapps_functionKey_t.pcapps_functionKey_AdHocCell)) 
                                 || (TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider, pcapps_functionKey_t.pcapps_functionKey_GpsMenuDisplay))
                                 ||
                                 (TierSupport.gobjLocalTier.Menu.IsMenuActionEnabled(tier.CurrentProvider,
                                                                         dsdbm_items_head.DSDBM_CONV_IDLE_PARAMETERS, 1,
                                                                         uichwm_menuActionId_t.uichwm_menuActionId_conv_main_menu,
                                                                         uichwm_menuActionId_t.uichwm_menuActionId_utm)))
                            {
                                featureRequired = true;
                            }

                            // The message is set whether or not GPS turned out to be required; it
                            // is only used when featureRequired is true.
                            message = Resources.DisableGPSConfigurationMenusAndFunctionKeys;
                            break;
                        }
                    case feature_code.dsdbm_sfe_feature_gps_engine_sony_cxd2951:
                        // The enhanced GPS engine licence depends only on the Gps helper's verdict
                        // for this provider.
                        if (TierSupport.gobjLocalTier.Gps.IsEnhancedLocationReportingSfeRequired(tier.CurrentProvider))
                        {
                            featureRequired = true;
                            message = Resources.GpsFieldsRequireEnhancedGpsSfe;
                        }
                        break;
                    case feature_code.dsdbm_sfe_feature_wi_fi:
                        // Any Wi-Fi general record at all requires the Wi-Fi licence.
                        if (tier.CurrentProvider.Items[(int) dsdbm_items_main.DSDBM_WIFI_GENERAL_FOR_UNIT].RecordCount > 0)
                        {
                            featureRequired = true;
                            message = Resources.DisableWifi;
                        }
                        break;
                    case feature_code.dsdbm_sfe_feature_bluetooth:
                        // The headset audio routing action is looked up in both the conventional
                        // main menu (head record 1) and the MPT main menu (head record 2).
                        var isFgSciMenuEnabled = TierSupport.gobjLocalTier.Menu.IsMenuActionEnabled(tier.CurrentProvider, dsdbm_items_head.DSDBM_CONV_IDLE_PARAMETERS, 1, uichwm_menuActionId_t.uichwm_menuActionId_conv_main_menu, uichwm_menuActionId_t.uichwm_menuActionId_transducer_headset_audio_routing);
                        var isMenuEnabled = TierSupport.gobjLocalTier.Menu.IsMenuActionEnabled(tier.CurrentProvider, dsdbm_items_head.DSDBM_MPT_IDLE_PARAMETERS, 2, uichwm_menuActionId_t.uichwm_menuActionId_mpt_main_menu, uichwm_menuActionId_t.uichwm_menuActionId_transducer_headset_audio_routing);
                        var isTriggeredCtlEnabled = TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToConventionalOrP25Key(tier.CurrentProvider, pcapps_functionKey_t.pcapps_functionKey_AlertHealthAllDisplay) ||
                                                    TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToConventionalOrP25Key(tier.CurrentProvider,
                                                                                                                       pcapps_functionKey_t.pcapps_functionKey_AlertHealthMyDisplay);
                        var isAnFunctionKeyEnabled = TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToMptOrDmrTrunkedKey(tier.CurrentProvider, pcapps_functionKey_t.pcapps_functionKey_AlertHealthAllDisplay) ||
                                                     TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToMptOrDmrTrunkedKey(tier.CurrentProvider,
                                                                                                                      pcapps_functionKey_t.pcapps_functionKey_AlertHealthMyDisplay);
                        var transducerPeripheralEnabled = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_MPT_IDLE_TRANSDUCER_PERIPHERALS]
                                                            .RecordCount > 0;
                        // Bluetooth is required by any of the following: the conventional-menu
                        // headset routing action, or an alert-health display function on a
                        // conventional or P25 key. It is also required when Bluetooth itself is
                        // enabled, or when transducer peripherals exist and the MPT menu action or
                        // an MPT/DMR trunked alert-health key is set; without peripherals those
                        // two MPT settings do not count.
                        if (isFgSciMenuEnabled ||
                            isTriggeredCtlEnabled ||
                            (transducerPeripheralEnabled &&
                             (isMenuEnabled || isAnFunctionKeyEnabled)) || TierSupport.gobjLocalTier.Bluetooth.IsBluetoothEnabled(tier.CurrentProvider))
                        {
                            featureRequired = true;
                            message = Resources.DisableBluetooth;
                        }
                        break;
                    case feature_code.dsdbm_sfe_feature_channel_bandwidth_narrowing:
                        // Compares the provider's channels against the configuration data last
                        // decoded by tier.Messenger, so the result depends on what the messenger
                        // most recently decoded.
                        featureRequired = AreMidAndWideBandFrequenciesInUse(tier.CurrentProvider,
                                                                            tier.Messenger.GetLastDecodedConfigData());
                        message = Resources.EnsureChannelsMeetFccNarrowbandingRestrictionsConventionalAndTrunked;
                        break;
                    case feature_code.dsdbm_sfe_feature_voice_annunciation:
                        featureRequired = TierSupport.gobjLocalTier.VoiceAnnunciation.IsVoiceAnnunciationEnabled(tier.CurrentProvider);
                        // The voice annunciation message names the conventional UI preferences
                        // form, where the field is cleared.
                        message = String.Format(Resources.DisableVoiceAnnunciationByClearingTheVoiceAnnunciationFieldOnThe_Form,
                                                  Resources.FormName_usrctlUIPreferencesConv);
                        break;
                    case feature_code.dsdbm_sfe_feature_dmr_only_networks_data_calls:
                        featureRequired = TierSupport.gobjLocalTier.TrunkedNetworks.DmrOnlyNetworkWithDataCallsEnabledExists(tier.CurrentProvider);
                        message = Resources.DisableDmrOnlyNetworksWithDataCallsEnabled;
                        break;
                    case feature_code.dsdbm_sfe_feature_des_encryption:
                        // A DES key is satisfied by either a DES or an AES-256 licence, so an
                        // AnyFeature is added directly. featureRequired stays false, so no
                        // ExactFeature is added for DES as well.
                        if (TierSupport.gobjLocalTier.DmrEncryption.IsDesKeyRequired(tier.CurrentProvider))
                        {
                            requiredFeatures.Add(new AnyFeature(Resources.DmrDesKeyRequired, new[]
                                        {
                                            (int)feature_code.dsdbm_sfe_feature_des_encryption,
                                            (int)feature_code.dsdbm_sfe_feature_aes256_encryption
                                        }));
                        }
                        break;
                    case feature_code.dsdbm_sfe_feature_dmr_conventional_protocol:
                        featureRequired = TierSupport.gobjLocalTier.DmrConventionalProfiles.IsAnyNetworkTypeDmrConventional(tier.CurrentProvider);
                        message = Resources.RemoveAnyDmrConventionalNetworks;
                        break;
                    case feature_code.dsdbm_sfe_feature_arc4_encryption:
                        featureRequired = TierSupport.gobjLocalTier.DmrEncryption.IsArc4KeyRequired(tier.CurrentProvider);
                        message = Resources.DmrArc4KeyRequired;
                        break;
                    case feature_code.dsdbm_sfe_feature_debug_logging:
                        featureRequired = TierSupport.gobjLocalTier.SerialPortSettings.IsRadioLoggingConfigured(tier.CurrentProvider);
                        message = Resources.DisableRadioLogging;
                        break;
                    case feature_code.dsdbm_sfe_feature_mpt_alpha_numeric_id:
                        // One radio unit row with a non-empty alias is enough to require the
                        // alphanumeric ID licence.
                        featureRequired = ProviderExtensions.Torso(tier.CurrentProvider)
                                .DSDBM_MPT_D_RU_RADIO_UNIT.Any(r => !string.IsNullOrEmpty(r.DSDBM_MPT_ALIAS));
                        message = Resources.DisableMptDmrAlphanumericIdByClearingTheAliasField;
                        break;
                    case feature_code.dsdbm_sfe_feature_mpt_1327_ip_hunting:
                        featureRequired = TierSupport.gobjLocalTier.HuntingParameters.RequiresExtendedHuntListCapacity(tier.CurrentProvider);
                        message = Resources.ExtendedHuntListSfeRequired;
                        break;
                    case feature_code.dsdbm_sfe_feature_dmr_ip_data:
                        featureRequired = TierSupport.gobjLocalTier.DmrIPData.IsNatListAssigned(tier.CurrentProvider);
                        message = Resources.DisableUserIpDataBySettingAllNetworksNatListAssi;
                        break;
                }

                // Only codes whose case set featureRequired get an ExactFeature; the DES case has
                // already added its own entry.
                if (featureRequired)
                    requiredFeatures.Add(new ExactFeature((int)feature, message));
            }

            // The list is empty when nothing in the configuration needs a licensed feature.
            return requiredFeatures;
        }
    }
}
