/*
 * Runs the whole-configuration checks for this tier in a fixed order and returns false at the
 * first one that fails. Each step is delegated to a component on the shared gobjLocalTier.
 * Portable radios first go through selector repair and the selector channel checks; every
 * remaining step applies to all radio types.
 */
using System.Diagnostics.CodeAnalysis;
using XpaCore;

namespace Tiers.TxDmr
{
    using XpaPublicInterface;

    using static TierSupport;

    internal static class TxDmrFinalValidation
    {
        /// <summary>
        /// Returns true only when every checked step passes. The result of the final custom
        /// function key label call is discarded, which the SuppressMessage attribute covers, so
        /// that call can never fail validation.
        /// </summary>
        [SuppressMessage("Microsoft.Correctness", "CA1806:DoNotIgnoreMethodResults")]
        public static bool RunFinalValidation(Types.Itier tier)
        {
            if (CommonGlobals.IsPortable(tier))
            {
                // Selector repair is given the messenger and runs before the selector channel
                // check, so that check sees any changes the repair made.
                if (!gobjLocalTier.TrunkedSelectors.FixCorruptedSelectorsOnFinalValidation(tier.CurrentProvider, tier.Messenger))
                {
                    return false;
                }

                if (!gobjLocalTier.Selectors.FinalValidateAllSelectorChannels(tier))
                {
                    return false;
                }
            }

            // Each failure returns at once, so later checks, such as encryption or serial port
            // link layer, are not reached while an earlier one fails.
            if (!gobjLocalTier.FleetIdentity.FinalValidateMpt1327FleetRanges(tier))
            {
                return false;
            }
            
            // Validation must follow FinalValidateMPT1327FleetRanges.
            if (!gobjLocalTier.FleetIdentity.FinalValidateWorkgroupAssignmentPrefixIndividualGroupId(tier))
            {
                return false;
            }

            if (!gobjLocalTier.RadioUnitId.FinalValidateMpt1327GroupNumbers(tier))
            {
                return false;
            }

            if (!gobjLocalTier.DmrWorkgroupSubscriptions.FinalValidateStartUpAndHomeAssignments(tier))
            {
                return false;
            }

            if (!gobjLocalTier.TrunkedPresetCalls.FinalValidatePresetCalls(tier))
            {
                return false;
            }

            if (!gobjLocalTier.TrunkedSelectors.FinalValidateMatrixAssignments(tier))
            {
                return false;
            }

            if (!gobjLocalTier.Type99.ValidateType99NetworksTonesets(tier))
            {
                return false;
            }

            if (!gobjLocalTier.LoneWorker.FinalValidateLoneWorkerDialStrings(tier))
            {
                return false;
            }

            if (!gobjLocalTier.TrunkedNetworks.FinalValidate(tier))
            {
                return false;
            }

            if (!gobjLocalTier.TrunkedChannels.FinalValidate(tier))
            {
                return false;
            }

            if (!gobjLocalTier.LoneWorker.FinalValidateLoneWorkerMenus(gobjLocalTier.Menu, tier))
            {
                return false;
            }

            if (!gobjLocalTier.RadioUnitId.ValidateSubscriptionCountForAllNetworks(tier))
            {
                return false;
            }

            if (!gobjLocalTier.DmrEncryption.FinalValidation(tier.CurrentProvider, tier.Messenger, gobjLocalTier.KeySettings, gobjLocalTier.Menu))
            {
                return false;
            }

            if (!gobjLocalTier.SerialPortSettings.FinalValidateRapLinkLayerType(tier))
            {
                return false;
            }

            // Reached only after every earlier check has passed; its outcome does not change the
            // returned true.
            gobjLocalTier.KeySettings.FinalValidateCustomFunctionKeyLabels(tier);

            return true;
        }
    }
}
