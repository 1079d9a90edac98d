/*
 * Allows every form to open; the form name is never examined.
 */
namespace TxDmr
{
    internal static class modvalTxDmrPermitOpenForm
    {
        public static bool PermissionToOpenFormByFormName(string strFormName)
        {
            // No form prevention.
            return true;
        }
    }
}
