/*
 * Runs the 9400 tier's last validation step, which checks and updates Phase 2 operation on
 * matching channel profiles, and returns that result.
 */
using Types;

namespace Tiers.Tx9400
{
    internal static class Tx9400FinalValidation
    {
        public static bool RunFinalValidation(Itier tier)
        {
            return TierSupport.gobjLocalTier.ChannelProfiles.ValidateAndUpdatePhase2OperationOnMatchingProfiles(tier.CurrentProvider, tier.Messenger);
        }
    }
}
