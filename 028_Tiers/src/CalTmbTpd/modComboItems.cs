/*
 * Replaces any supplied combo list with the single entry "Undefined". It then returns true only
 * when the field named by uiid has MappingID -1, and false otherwise.
 */
using System.Collections.Generic;

using Tiers;
using Types;

namespace Tiers.CalTmbTpd
{
    static class modComboItems
    {
        public static bool GetComboItemsByUIID(Itier tier, Iprovider provider, string uiid, int recordNumber, List<string> comboItems)
        {            
            if (comboItems != null)
            {
                comboItems.Clear();
                comboItems.Add("Undefined");

            }

            int value = provider.get_Field(uiid).MappingID;
            if (value != -1)
                return false;

            return true;
        }
    }
}
