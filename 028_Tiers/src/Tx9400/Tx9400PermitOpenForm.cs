/*
 * Grants permission to open every form; the form name is not examined.
 */
using Types;

namespace Tiers.Tx9400
{
    internal static class Tx9400PermitOpenForm
    {
        public static bool PermissionToOpenFormByFormName(string formName)
        {
            return true;
        }
    }
}
