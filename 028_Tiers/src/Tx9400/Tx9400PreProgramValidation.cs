/*
 * Checks, before a radio is programmed, that each 9400 feature in use is licensed. The check
 * itself is the T8200 base class's ValidateFeaturesAreLicensed. This class overrides FeatureCodes,
 * the codes to consider, and GetRequiredFeatures, which of those the current configuration
 * actually uses. Each feature found in use becomes an ExactFeature, carrying a resource message
 * that tells the user how to turn the feature off.
 */
using System;
using System.Collections.Generic;
using Garteno.DataSchema;
using Garteno.XpaPublicInterface;
using TerminalSupportSoftwareResources.Properties;
using Types;

namespace Tiers.Tx9400
{
    public class Tx9400PreProgramValidation : T8200.T8200PreProgramValidation
    {
        public override bool RunPreProgramValidation(Itier tier, IRadioInfo targetRadioInfo)
        {
            return ValidateFeaturesAreLicensed(tier, targetRadioInfo);
        }

        /// <summary>
        /// Returns the same static array on every call; the array order sets the order of the
        /// required-feature list.
        /// </summary>
        public override IEnumerable<feature_code> FeatureCodes { get { return Features; } }

        /// <summary>
        /// Holds six codes, each matched by one case in GetRequiredFeatures. A code added here
        /// without a matching case is never reported.
        /// </summary>
        private static readonly feature_code[] Features = new feature_code[]
        {
            feature_code.DISABLE_VOICE_ANNUNCIATION,
            feature_code.DISABLE_BLUETOOTH,
            feature_code.DISABLE_RADIO_LOGGING,
            feature_code.DISABLE_ENHANCED_TERMINAL,
            feature_code.DISABLE_PHASE_2_OPERATION,
            feature_code.DISABLE_SELCALL
        };

        /// <summary>
        /// Walks FeatureCodes and adds one entry for each feature that is switched on in the
        /// current provider. An empty list means no feature needs a licence.
        /// </summary>
        public override IEnumerable<IFeature> GetRequiredFeatures(Itier tier, IRadioInfo radioInfo)
        {
            var requiredLicences = new List<IFeature>();
            foreach (feature_code featureCode in FeatureCodes)
                switch (featureCode)
                {
                    case feature_code.DISABLE_VOICE_ANNUNCIATION:
                        // The message is formatted with the UI preferences form name, which shows
                        // the user where voice annunciation is cleared.
                        if (TierSupport.gobjLocalTier.VoiceAnnunciation.IsVoiceAnnunciationEnabled(tier.CurrentProvider))
                            requiredLicences.Add(new ExactFeature((int) feature_code.DISABLE_VOICE_ANNUNCIATION,
                                String.Format(Resources.DisableVoiceAnnunciationByClearingTheVoiceAnnunciationFieldOnThe_Form
                                , Resources.FormName_usrctlUIPreferencesAPCO9400)));
                        break;
                    case feature_code.DISABLE_BLUETOOTH:
                        // Bluetooth counts as in use if the menu offers the connect or disconnect
                        // headset action, if either action is assigned to a key, or if Bluetooth
                        // is enabled. Any one of these is enough.
                        if (TierSupport.gobjLocalTier.Menu.IsMenuActionEnabled(tier.CurrentProvider, dsdbm_items_head.DSDBM_MISCELLANEOUS_INFORMATION_H, (int)dsdbm_miscellaneousInformationHFields.DSDBM_MISC_MENU, uichwm_menuActionId_t.CONNECT_BLUETOOTH_HEADSET, uichwm_menuActionId_t.DISCONNECT_BLUETOOTH_HEADSET)
                            || TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider, pcapps_functionKey_t.CONNECT_BLUETOOTH_HEADSET)
                            || TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider, pcapps_functionKey_t.DISCONNECT_BLUETOOTH_HEADSET)
                            || TierSupport.gobjLocalTier.Bluetooth.IsBluetoothEnabled(tier.CurrentProvider))
                            requiredLicences.Add(new ExactFeature((int) feature_code.DISABLE_BLUETOOTH, Resources.DisableBluetoothApco));

                        break;
                    case feature_code.DISABLE_ENHANCED_TERMINAL:
                        // Reads the enhanced-terminal field directly from the UI main item and
                        // compares it with the enabled enum value.
                        if (tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_UI_MAIN].Fields["DSDBM_ENHANCED_TERMINAL"].get_ValueLong() == (int)dsdbm_enable_t.DSDBM_ENABLED_EN)
                            requiredLicences.Add(new ExactFeature((int)feature_code.DISABLE_ENHANCED_TERMINAL, Resources.DisableEnhancedTerminal));
                        break;
                    case feature_code.DISABLE_PHASE_2_OPERATION:
                        if(TierSupport.gobjLocalTier.TrunkedNetwork.Phase2OperationIsEnabledOnAtLeastOneProfile(tier.CurrentProvider))
                            requiredLicences.Add(new ExactFeature((int)feature_code.DISABLE_PHASE_2_OPERATION, Resources.DisablePhase2OperationByClearingThePhase2OperationCheckbox));
                        break;
                    case feature_code.DISABLE_SELCALL:
                        // Selcall is reported only for tiers that are not tri-mode programming
                        // tiers and that have at least one selcall system record.
                        if (!XpaCore.CommonGlobals.IsTriModeProgTier(tier.CurrentTierInfo.TierName) && tier.CurrentProvider.Items[(int) dsdbm_items_main.DSDBM_SELCALL_SYSTEMS].RecordCount > 0)
                            requiredLicences.Add(new ExactFeature((int) feature_code.DISABLE_SELCALL,
                                Resources.DisableSelcallByRemovingAllSelcallSystems));
                        break;
                    case feature_code.DISABLE_RADIO_LOGGING:
                        // This case passes the loop variable as the code; here it equals
                        // DISABLE_RADIO_LOGGING.
                        if (TierSupport.gobjLocalTier.SerialPortSettings.IsRadioLoggingConfigured(tier.CurrentProvider))
                            requiredLicences.Add(
                                new ExactFeature((int) featureCode,
                                    Resources.DisableRadioLogging));
                        break;
                }

            return requiredLicences;
        }
    }
}
