using System.Windows.Forms;
using XpaCore;
using Types;
using Garteno.DataSchema;

namespace Tiers.T8100
{
    /// <summary>
    /// The band exists as a single value, so record 1 is always used and RecordNr is ignored.
    /// </summary>
    internal static class modSpecifications
    {
        #region GetBand

        // -------------------------------------------------------------------------------------
        // Description:    Derived field OBJECT API, Get the Band  
        // Arguments/Returns:   nothing
        // Picture:  
        // Business rules: 
        // Called from:  GetEventHandling
        // Calls:  nothing
        // Algorithm: 
        // -------------------------------------------------------------------------------------
        public static void GetBand(Iprovider provider, string DerivedFieldID, int RecordNr)
        {
            int lngValue = 0;

            lngValue = provider.get_Field("34.Band").get_ValueLong(1);
            provider.get_Field(DerivedFieldID).set_ValueLong(1, lngValue);
        }

        #endregion GetBand

        #region SetBand

        // -------------------------------------------------------------------------------------
        // Description:    Standard OBJECT API, Set the Band 
        // Arguments/Returns:   nothing
        // Picture:  
        // Business rules: 
        // Called from:  SetEventHandling
        // Calls:  nothing
        // Algorithm: 
        // -------------------------------------------------------------------------------------
        public static void SetBand(Iprovider provider, string DerivedFieldID, int RecordNr)
        {
            int lngValue = 0;

            lngValue = provider.get_Field(DerivedFieldID).get_ValueLong(1);
            provider.get_Field("34.Band").set_ValueLong(1, lngValue);
        }

        #endregion SetBand
    }
}
