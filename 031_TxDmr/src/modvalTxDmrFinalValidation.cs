/*
 * Runs the whole-configuration checks for this tier in a fixed order and stops at the first one
 * that returns false, so later checks run only after earlier ones have passed. No message is shown
 * here; a failure just returns false.
 */
using T8200;
using Types;
using TerminalSupportSoftwareResources;
using Microsoft.VisualBasic;
using XpaCore;


namespace TxDmr
{
    internal static class modvalTxDmrFinalValidation
    {
        public static bool RunFinalValidation(Types.Itier tier)
        {
            // The && makes non-portable radios skip the selector channel check entirely.
            if (CommonGlobals.IsPortable(tier) && !TierSupport.gobjLocalTier.Selectors.FinalValidateAllSelectorChannels(tier))
                return (bool)false;

            if (!TierSupport.gobjLocalTier.FleetIdentity.FinalValidateMpt1327FleetRanges(tier))
                return (bool)false;

            if (!TierSupport.gobjLocalTier.FleetIdentity.FinalValidateWorkgroupAssignmentPrefixIndividualGroupId(tier))
                return (bool)false;

            if (!TierSupport.gobjLocalTier.RadioUnitId.FinalValidateMpt1327GroupNumbers(tier))
                return (bool)false;

            if (!TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.FinalValidateStartUpAndHomeAssignments(tier))
                return (bool)false;

            if (!TierSupport.gobjLocalTier.TrunkedPresetCalls.FinalValidatePresetCalls(tier))
                return (bool)false;

            if (!TierSupport.gobjLocalTier.TrunkedSelectors.FinalValidateMatrixAssignments(tier))
                return (bool)false;

            if (!TierSupport.gobjLocalTier.Type99.ValidateType99NetworksTonesets(tier))
                return (bool)false;

            if (!TierSupport.gobjLocalTier.LoneWorker.FinalValidateLoneWorkerDialStrings(tier))
                return (bool)false;

            if (!TierSupport.gobjLocalTier.TrunkedNetworks.FinalValidate(tier))
                return (bool)false;

            if (!TierSupport.gobjLocalTier.TrunkedChannels.FinalValidate(tier))
                return (bool)false;

            if (!TierSupport.gobjLocalTier.LoneWorker.FinalValidateLoneWorkerMenus((XpaCore.CommonTier.Menu)TierSupport.gobjLocalTier.MenuEdit, tier))
                return (bool)false;

            if (!TierSupport.gobjLocalTier.RadioUnitId.ValidateSubscriptionCountForAllNetworks(tier))
                return (bool)false;

            // Encryption is checked against the function key and menu settings, which are passed
            // in cast to their common-tier types.
            if (!TierSupport.gobjLocalTier.DmrEncryption.FinalValidation(tier.CurrentProvider, tier.Messenger, (XpaCore.CommonTier.FunctionKeys)TierSupport.gobjLocalTier.KeySettings, (XpaCore.CommonTier.Menu)TierSupport.gobjLocalTier.MenuEdit))
                return (bool)false;

            // This runs only after every check above has passed; its result does not change the
            // outcome, which is true from here on.
            TierSupport.gobjLocalTier.KeySettings.FinalValidateCustomFunctionKeyLabels(tier);

            return (bool)true;
        }
    }
}
