/*
 * Works out which optional features the current configuration uses, so that the licensing check
 * inherited from the base validator can compare them with what is licensed. GetRequiredFeatures
 * walks the feature codes. For each feature that the current provider's data shows as switched on,
 * it adds an ExactFeature holding the code and a resource text telling the user how to turn that
 * feature off. RunPreProgramValidation passes the whole check to the base class's
 * ValidateFeaturesAreLicensed.
 */
using System.Collections.Generic;
using T8200;
using Types;
using XpaCore;
using Garteno.DataSchema;
using dsdbm_items_main = XpaCore.dsdbm_items_main;
using XpaCore.CommonTier;
using System.Collections;
using TerminalSupportSoftwareResources.Properties;
using Garteno.XpaPublicInterface;

namespace Tx9400
{
    public class Tx9400PreProgramValidation : T8200PreProgramValidation
    {
        const int Bluetooth = 52;
        const int EnhancedTerminal = 56;
        const int VoiceAnnunciation = 57;
        const int P25Phase2Trunking = 61;
        const int Selcall = 62;
        /// <summary>
        /// The order of this array sets the order of the returned list, so voice annunciation is
        /// reported first even though its code is not the lowest.
        /// </summary>
        static readonly int[] Features = { VoiceAnnunciation, Bluetooth, EnhancedTerminal, P25Phase2Trunking, Selcall};

        public override bool RunPreProgramValidation(Itier tier)
        {
            return ValidateFeaturesAreLicensed(tier);
        }

        public override IEnumerable<int> FeatureCodes { get { return Features; }}

        public override IEnumerable<IFeature> GetRequiredFeatures(Itier tier)
        {
            List<IFeature> featureDescriptions = new List<IFeature>();
            // The loop reads the FeatureCodes property rather than the array, so a subclass that
            // overrides that property changes which features are checked.
            foreach (var featureCode in FeatureCodes)
            {
                switch (featureCode)
                {
                    case VoiceAnnunciation:
                        if (TierSupport.gobjLocalTier.VoiceAnnunciation.IsVoiceAnnunciatioEnabled(tier.CurrentProvider))
                            featureDescriptions.Add(new ExactFeature(VoiceAnnunciation, Resources.DisableVoiceAnnunciationByClearingTheVoiceAnnunciationField));
                        break;
                    case Bluetooth:
                        // Bluetooth counts as in use if any one of three things holds: a Bluetooth
                        // menu action is enabled, a key is assigned the Bluetooth toggle, or
                        // Bluetooth itself is enabled. The || operator short-circuits, so the
                        // later checks are skipped once one is true.
                        if (TierSupport.gobjLocalTier.Menu.IsMenuActionEnabled(tier.CurrentProvider, dsdbm_items_head.DSDBM_MENU_STRUCTURE_APCO, 1, uichwm_menuActionId_t.UICHWM_SHOW_BLUETOOTH_UTILITY, uichwm_menuActionId_t.UICHWM_SHOW_BLUETOOTH_MANAGE_DEVICES)
                        || TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider, pcapps_functionKey_t.PCAPPS_FK_TOGGLE_BLUETOOTH)
                        || TierSupport.gobjLocalTier.Bluetooth.IsBluetoothEnabled(tier.CurrentProvider))
                            featureDescriptions.Add(new ExactFeature(Bluetooth, Resources.DisableBluetoothApco));
                        break;
                    case EnhancedTerminal:
                        // Only record 1 of the general system settings is read, and the feature is
                        // required only when the stored value is exactly 1.
                        if (tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_GENERAL_SYSTEM_SETTINGS].Fields["DSDBM_ENHANCED_TERMINAL"].get_ValueLong(1) == 1)
                            featureDescriptions.Add(new ExactFeature(EnhancedTerminal, Resources.DisableEnhancedTerminal));
                        break;
                    case P25Phase2Trunking:
                        if (TierSupport.gobjLocalTier.TrunkedNetwork.Phase2OperationIsEnabledOnAtLeastOneProfile(tier.CurrentProvider))
                            featureDescriptions.Add(new ExactFeature(P25Phase2Trunking, Resources.DisablePhase2OperationByClearingThePhase2OperationCheckbox));
                        break;
                    case Selcall:
                        // Selcall is never reported for tri-mode programming tiers. For other
                        // tiers it is required as soon as the item at index 29 holds at least one
                        // record.
                        if (!CommonGlobals.IsTriModeProgTier(tier.CurrentTierInfo.TierName) && tier.CurrentProvider.Items[29].RecordCount > 0)
                            featureDescriptions.Add(new ExactFeature(Selcall, Resources.DisableSelcallByRemovingAllSelcallSystems));
                        break;
                }
            }
            // The list is empty when none of the checks matched.
            return featureDescriptions;
        }
    }
}
