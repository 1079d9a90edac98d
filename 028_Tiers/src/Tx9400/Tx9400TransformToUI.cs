using System.Linq.Expressions;
using Garteno.DataSchema;
using Types;
using XpaCore;

namespace Tiers.Tx9400
{
    /// <summary>
    /// Handle transformation to UI specific to Tx9400
    /// </summary>
    static class Tx9400TransformToUI
    {
        /// <summary>
        /// Handles transformations to UI specific to Tx9400.
        /// </summary>
        public static bool TransformToUI(Types.Itier tier, Iprovider provider, IdbField field, int recordNumber)
        {
            // Returning true marks the birdie-channel field as handled, so nothing is written to
            // the UI for it here.
            var mappingId = field.MappingID;
            switch (mappingId)
            {
                case dsdbm_ui_main.DSDBM_USE_BIRDIE_CHANNEL:
                    return true;
            }

            return false;
        }
    }
}
