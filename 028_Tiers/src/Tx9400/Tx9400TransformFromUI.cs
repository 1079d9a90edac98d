using System.Linq;
using System.Linq.Expressions;
using Garteno.DataSchema;
using Types;
using XpaCore;

namespace Tiers.Tx9400
{
    /// <summary>
    /// Handle transformation from UI specific to Tx9400
    /// </summary>
    static class Tx9400TransformFromUI
    {
        /// <summary>
        /// Handles transformations from UI specific to Tx9400.
        /// </summary>
        public static bool TransformFromUI(Types.Itier tier, Iprovider provider, IdbField field, int recordNumber)
        {
            // Returns true when this model handled the field, and false to leave the conversion to
            // other rules.
            var mappingId = field.MappingID;
            switch (mappingId)
            {
                case dsdbm_ui_main.DSDBM_USE_BIRDIE_CHANNEL:
                    // The birdie-channel state is written from the record number, not from the
                    // field's value.
                    TierSupport.gobjLocalTier.Birdie.SetIsBirdieChannel(provider, recordNumber);
                    return true;
            }
            return false;
        }
    }
}
