/*
 * Looks up the mapping ID of the named field on the provider, then returns false for every UIID
 * and leaves comboItems untouched.
 */
using Types;
using XpaCore;

namespace Tx9400
{
    static class modComboItems
    {
        public static bool GetComboItemsByUIID(Itier tier, Iprovider provider, string uiid, int recordNumber,
            object comboItems)
        {
            int mappingID = provider.get_Field(uiid).MappingID;

            return false;
        }
    }
}
