/*
 * Performs no database-to-UI transform: the switch has only a default branch, so it always returns
 * false and the caller keeps normal data handling.
 */
using Tiers;
using Types;

using Garteno.DataSchema;

namespace Tiers.CalTmbTpd
{
    static class modTransformToUI
    {
        public static bool TransformToUI(Types.Itier tier, Types.Iprovider provider, Types.IdbField field, int recordNumber)
        {
            switch (field.MappingID)
            {
                default:
                    return false;
            };

        }
    }
}
