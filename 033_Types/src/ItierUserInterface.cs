/*
 * Declares per-field UI lookups keyed by UIID string, such as label, units, help id, width, access
 * level and visibility. Most return a bool and deliver the value through a ref parameter, while
 * label and units come back directly as strings.
 */
using System.Windows.Forms;

namespace Types
{
    public interface ItierUserInterface
    {
        bool GetCustAccessLevelByUIID(string uiid, ref short CustAccessLevel);
        bool InitialiseUserInterface(Itier tier);
        bool GetNavLabelByUIID(string uiid, ref string NavLabel);
        bool GetHelpIdByUIID(string uiid, ref int HelpID);
        bool GetUIWidthByUIID(string uiid, ref int UIWidth);
        string GetLabelByUIID(string uiid);
        string GetUnitsByUIID(string uiid, Iprovider provider);
        bool GetFactoryVisible(string uiid, ref short FactoryVisible);
        bool GetCustVisInFact(string uiid, ref bool CustVisInFact);
        bool GetDecimalSymbolByUIID(string uiid, ref bool DecimalSymbol);
        bool GetHideBoundsByUIID(string uiid, ref bool blnHideBounds);
    }
}
