/*
 * Keeps one LocalTierSupport, created on first read and shared through static access. Reset drops
 * it so the next read builds a fresh one.
 */
using XpaCore;

namespace Tiers.TxDmr
{
    internal static class TierSupport
    {
        private static LocalTierSupport _obj;
        public static LocalTierSupport gobjLocalTier
        {
            get
            {
                if (_obj == null)
                    _obj = new LocalTierSupport();
                return _obj;
            }
        }
        public static void ResetLocalTierSupport()
        {
            _obj = null;
        }
    }
}
