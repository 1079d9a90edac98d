/*
 * Lazily creates one shared LocalTierSupport; ResetLocalTierSupport discards it so the next access
 * builds a new one.
 */
namespace Tiers.Tx9100
{
    internal static class TierSupport
    {
        private static Tiers.Tx9100.LocalTierSupport _obj;
        public static Tiers.Tx9100.LocalTierSupport gobjLocalTier
        {
            get { return _obj ?? (_obj = new LocalTierSupport()); }
        }
        public static void ResetLocalTierSupport()
        {
            _obj = null;
        }
    }
}
