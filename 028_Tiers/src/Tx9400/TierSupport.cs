/*
 * Lazily creates and holds the one LocalTierSupport instance through which this tier's helpers and
 * their stored state are reached.
 */
namespace Tiers.Tx9400
{
    static internal class TierSupport
    {
        private static Tiers.Tx9400.LocalTierSupport _obj = null;

        public static Tiers.Tx9400.LocalTierSupport gobjLocalTier
        {
            get
            {
                if (_obj == null)
                {
                    _obj = new Tiers.Tx9400.LocalTierSupport();
                }
                return _obj;
            }
        }

        public static void ResetLocalTierSupport()
        {
            // The next read of gobjLocalTier creates a fresh instance, dropping any state the old
            // one held.
            _obj = null;
        }
    }
}
