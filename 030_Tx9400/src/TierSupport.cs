/*
 * Lazily creates one shared clsLocalTierSupport on first access; ResetLocalTierSupport drops it so
 * the next access builds another.
 */
namespace Tx9400
{
    internal static class TierSupport
    {
        private static clsLocalTierSupport _obj;

        public static clsLocalTierSupport gobjLocalTier
        {
            get { return _obj ?? (_obj = new clsLocalTierSupport()); }
        }
        
        public static void ResetLocalTierSupport()
        {
            _obj = null;
        }
    }
}
