/*
 * Grants permission to open a form for every form name, without looking at the name.
 */
using Types;
using XpaCore.CommonTier;
using XpaCore;

namespace Tx9400
{
    static class modvalTx9400PermitOpenForm
    {
        public static bool PermissionToOpenFormByFormName(string formName)
        {
     
            return true;
        }
    }
}
