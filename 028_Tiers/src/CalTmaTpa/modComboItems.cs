/*
 * Resets an optional list to the single entry "Undefined", then returns true only when the field
 * named by uiid has MappingID -1.
 */
using System.Collections.Generic;
using Types;


namespace Tiers.CalTmaTpa
{
	internal static class modComboItems
	{
		public static bool GetComboItemsByUIID(Itier tier, Iprovider provider, string uiid, int recordNumber, List<string> comboItems)
		{
			if (comboItems != null)
			{
				comboItems.Clear();
				comboItems.Add("Undefined");
			}

			var mappingId = provider.get_Field(uiid).MappingID;

			if (mappingId != -1)
			{
				return false;
			}

			return true;
		}
	}
}
