/*
 * Holds the display and access attributes of one UI field, keyed by UIID, which ItierUserInterface
 * looks up by uiid.
 */
namespace Types
{
    public interface IuiField
    {
        string UIID { get; set; }

        short FactAccessLevel { get; set; }

        bool FactButCustVis { get; set; }

        short CustAccessLevel { get; set; }

        string SpclRestrictions { get; set; }

        int UIWidth { get; set; }

        string Units { get; set; }

        int HelpID { get; set; }

        string Label { get; set; }

        string NavLabel { get; set; }

        bool DecimalSymbol { get; set; }

        bool HideBounds { get; set; }
    }
}
