/*
 * Lets every form be opened: the form name is never examined, and the answer is always true.
 */
namespace Tiers.T8200
{
    using Types;
    using Garteno.DataSchema;
    using XpaCore;
    using TierSupport = global::Tiers.T8200.TierSupport;
    using File = global::Garteno.DataSchema.File;


    internal static class modvalT8200PermitOpenForm
    {
        public static bool PermissionToOpenFormByFormName(string formName)
        {
            return true;
        }
    }
}
