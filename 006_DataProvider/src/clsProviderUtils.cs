using Microsoft.VisualBasic;
using XpaCore;


namespace DataProvider
{
	internal class clsProviderUtils
	{
		/// <summary>
		/// Splits an id such as "12.Name" at its first '.' into item id "12" and field name "Name";
		/// it counts as a field id only when the part before the dot is numeric.
		/// </summary>
		public bool IsFieldId(string strId, ref string strItemId, ref string strFieldName)
		{
			int dblMarker = 0;
			
			//Finding a decimal point within strID means strID is a field ID
			dblMarker = Strings.InStr(1, strId, ".", CompareMethod.Binary);
			
			if(dblMarker != 0)
			{
				strItemId = Strings.Mid(strId, 1, dblMarker - 1);
				strFieldName = Strings.Mid(strId, dblMarker + 1);
				return CommonGlobals.IsNumeric(strItemId);
			}
			return false;
		}
	}
}
