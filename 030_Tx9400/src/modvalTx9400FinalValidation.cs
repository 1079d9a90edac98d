/*
 * Final validation for this tier accepts every configuration, because RunFinalValidation always
 * returns true.
 */
using Types;
using XpaCore.CommonTier;
using XpaCore;


namespace Tx9400
{
    static class modvalTx9400FinalValidation
    {
        public static bool RunFinalValidation(Itier tier)
        {
            return true;
        }

    }
}
