/*
 * Returns false for record 0. For any other record it defers every UIID to the delegate tier's
 * validator, since the switch has only a default branch.
 */
using Tiers;
using Types;

namespace Tiers.CalTmbTpd
{
    static class modvalFieldEnabled
    {
        public static bool GetEnabledStateByUIID(Itier tier, Itier delegateTier, string uiid, int recordNumber = 1)
        {
            if (recordNumber == 0)
                return false;

            switch (uiid.ToUpperInvariant())
            {
                default:
                    return delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNumber);
            }
        }
    }
}
