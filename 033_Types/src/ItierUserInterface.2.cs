/*
 * Looks up a field's UI display attributes by its uiid. Most getters return a bool and pass the
 * value back through a ref parameter, while the label and units come back as strings.
 */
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
