/*
 * Grants permission to open every form without looking at formName.
 */
namespace Tiers.TxDmr
{
    internal static class TxDmrPermitOpenForm
    {
        public static bool PermissionToOpenFormByFormName(string formName)
        {
            return true;
        }
    }
}
