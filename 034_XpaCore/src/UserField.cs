/*
 * Holds one row of field metadata as plain settable properties; UserFields creates one per
 * data-file line and serves it through IuiField.
 */
using Types;

class UserField : IuiField
{
    /// <summary>
    /// Starts the four text properties as empty strings rather than null; UIID is not set here.
    /// </summary>
    internal UserField()
    {
        this.Label = string.Empty;
        this.Units = string.Empty;
        this.SpclRestrictions = string.Empty;
        this.NavLabel = string.Empty;
    }

    #region IuiField Members
    public short FactAccessLevel { get; set; }
    public bool FactButCustVis { get; set; }
    public short CustAccessLevel { get; set; }
    public bool HideBounds { get; set; }
    public string SpclRestrictions { get; set; }
    public int UIWidth { get; set; }
    public string Units { get; set; }
    public int HelpID { get; set; }
    public string Label { get; set; }
    public string NavLabel { get; set; }
    public string UIID { get; set; }
    public bool DecimalSymbol { get; set; }
    #endregion
}
