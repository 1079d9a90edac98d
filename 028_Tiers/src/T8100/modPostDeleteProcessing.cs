    
/*
 * Holds this tier's post-delete hook. RecordDeleted ignores every argument and always returns
 * true, without touching the provider.
 */
namespace Tiers.T8100
{
    using Tiers.T8100;
    //grid specific deletion processes
    using TerminalSupportSoftwareResources.Properties;
    using XpaCore;
    using Garteno.CalibrationParametersReader;
    using Garteno.Utilities;
    using Garteno.DataSchema;
    using Tiers;

    internal static class modPostDeleteProcessing
    {
        public static bool RecordDeleted(global::Types.Itier tier, global::Types.Iprovider provider, string gridId, string uiid, int deletedRecordNumber)
        {
            return true;
        }
    }
    
}
