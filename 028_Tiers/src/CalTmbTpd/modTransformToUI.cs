using Tiers;
using Tiers.Types;

using Garteno.DataSchema;

namespace Tiers.CalTmbTpd
{
    static class modTransformToUI
    {
        /// <summary>
        /// No mapping IDs are handled, so this always returns false and the caller does normal data
        /// handling.
        /// </summary>
        public static bool TransformToUI(Tiers.Types.Itier tier, Tiers.Types.Iprovider provider, Tiers.Types.IdbField field, int recordNumber)
        {
            switch (field.MappingID)
            {
                default:
                    return false;
            };

        }
    }
}
