/*
 * Maps UI values back into stored data for this tier. Only the birdie-channel field is handled, by
 * having the birdie support set the flag for the given record. Any other mapping ID returns false.
 */
using Types;
using XpaCore;

namespace Tx9400
{
    static class modTransformFromUI
    {
        public static bool TransformFromUI(Itier tier, Iprovider provider, IdbField field, int recordNr)
        {           
            switch (field.MappingID)
            {
                case (int)dsdbm_fields_main.DSDBM_DEFAULT_CHANNEL_IS_BIRDIE_CHANNEL:
                    TierSupport.gobjLocalTier.Birdie.SetIsBirdieChannel(provider, recordNr);
                    return true;
                default:
                    return false;
            }
        }
    }
}
