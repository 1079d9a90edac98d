/*
 * Declares the read-write UI settings for one UIID: factory and customer access levels,
 * visibility, width, units, help id, labels and display flags.
 */
using System.Windows.Forms;

namespace Types
{
  // interface for field in the tier ui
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
