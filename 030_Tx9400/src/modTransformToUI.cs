/*
 * Reports the birdie-channel field as handled, without changing it, when data is shown in the UI.
 * Every other mapping ID returns false.
 */
using Types;
using XpaCore;

namespace Tx9400
{
    static class modTransformToUI
    {
        public static bool TransformToUI(Itier tier, Iprovider provider, IdbField field, int recordNr)
        {
            switch (field.MappingID)
            {
                case (int)dsdbm_fields_main.DSDBM_DEFAULT_CHANNEL_IS_BIRDIE_CHANNEL:
                    {
                        return true;
                    }
                default:
                    {
                        return false;
                    }
            }
        }
    }
}
