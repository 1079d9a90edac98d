using System;
using TerminalSupport;
using GlobalDefines = Types.GlobalDefines;
namespace Tiers.Tx9400
{
  /// <summary>
  /// Scan group rules that keep each group's threshold in step with the global scanning threshold.
  /// </summary>
  public class ScanGroups : Tiers.Tx9100.ScanGroups
  {
    /// <summary>
    /// Callback for handling State Change validation of a checkbox linked to a Field.
    /// </summary>
    /// <returns>Should the state change be allowed?</returns>
    /// <remarks>
    /// If the UseGlobalSetting checkbox is checked, the group's threshold is set to the global threshold.
    /// </remarks>
    public bool HandleUseGlobalIndicatorStateChange(Types.Itier tier, bool state, int recordNumber)
    {
      // Only the checked state copies the value. Unchecking leaves the group's current threshold
      // in place so it can be edited.
      if (state)
      {
        ((Types.IPartitionReader)tier.CurrentProvider).Items[(int)GlobalDefines.dsdbm_ITEM_t.DSDBM_SCANNING_GROUPS].Fields[GlobalDefines.dsdbm_DSD_FIELD_t.DSDBM_SCANNING_THRESHOLD.ToString()].set_ValueLong(recordNumber, ((Types.IPartitionReader)tier.CurrentProvider).Items[(int)GlobalDefines.dsdbm_ITEM_t.DSDBM_GLOBAL_SCANNING_SETTINGS].Fields[GlobalDefines.dsdbm_DSD_FIELD_t.DSDBM_GLOBAL_SCANNING_THRESHOLD.ToString()].get_ValueLong(1));
      }

      // This always allows the checkbox change.
      return true;
    }

    /// <summary>
    /// Applies a new threshold to all Scanning Groups that have
    /// 'Use Global Scanning Threshold' checked.
    /// </summary>
    /// <returns>Was the setting applied successfully?</returns>
    public bool ApplyGlobalScanningThresholdToSubscribers(Types.Itier tier, object newValue)
    {
      int value;
      // A value that is not numeric is rejected before anything is written, so the global and
      // group thresholds stay unchanged.
      if (!int.TryParse(Convert.ToString(newValue), out value))
      {
        return false;
      }

      ((Types.IPartitionReader)tier.CurrentProvider).Items[(int)GlobalDefines.dsdbm_ITEM_t.DSDBM_GLOBAL_SCANNING_SETTINGS].Fields[GlobalDefines.dsdbm_DSD_FIELD_t.DSDBM_GLOBAL_SCANNING_THRESHOLD.ToString()].set_ValueLong(1, value);

      // Both the scanning group table and the tree view copy are updated, so the two views stay
      // consistent.
      SetScanningThreshold(((Types.IPartitionReader)tier.CurrentProvider).Items[(int)GlobalDefines.dsdbm_ITEM_t.DSDBM_SCANNING_GROUPS], value);
      SetScanningThreshold(((Types.IPartitionReader)tier.CurrentProvider).Items[(int)GlobalDefines.dsdbm_ITEM_t.DSDBM_TREE_VIEW_SCANNING_GROUPS], value);

      return true;
    }

    /// <summary>
    /// Sets the Scanning Threshold on a Scanning Group X record if it has 'Use Global Scanning Threshold' checked.
    /// </summary>
    private void SetScanningThreshold(Types.IdbItem item, int value)
    {
      // Records are 1-based, so the loop runs from 1 through RecordCount inclusive.
      for (int i = 1; i <= item.Fields[GlobalDefines.dsdbm_DSD_FIELD_t.DSDBM_SCANNING_THRESHOLD.ToString()].RecordCount; ++i)
      {
        if (item.Fields[GlobalDefines.dsdbm_DSD_FIELD_t.DSDBM_SCANNING_THRESHOLD_USE_GLOBAL.ToString()].get_ValueLong(i) == (int)XpaCore.CommonTier.CptEnum_ec.enum_ec_true)
        {
          item.Fields[GlobalDefines.dsdbm_DSD_FIELD_t.DSDBM_SCANNING_THRESHOLD.ToString()].set_ValueLong(i, value);
        }
      }
    }
  }
}
