namespace Tiers.Tx9400
{
  /// <summary>
  /// Tx9400 hook for building combo lists dynamically.
  /// </summary>
  internal static class Tx9400ComboItems
  {
    /// <summary>
    /// Populate combo items dynamically for the specific UIID, terminal, and/or record number.
    /// </summary>
    /// <remarks>
    /// Only consulted if the field's Mapping_ID is set to VB6ComboItems.
    /// </remarks>
    /// <param name="tier">Tier of the control requesting the combo items</param>
    /// <param name="provider">The provider</param>
    /// <param name="uiid">UIID of the control requesting the combo items</param>
    /// <param name="recordNumber">Record number of the control requesting the combo items</param>
    public static bool GetComboItemsByUIID(Types.Itier tier, Types.Iprovider provider, string uiid, int recordNumber, object comboItems)
    {
      // No UIID is handled here. Returning false means the default combo items are used.
      string mappingID = provider.get_Field(uiid).MappingID;
      return false;
    }
  }
}
