using System.Linq;
using Garteno.DataSchema;
using GlobalDefines = Types.GlobalDefines;
using DataSchemaDef = Types.DataSchemaDef;

namespace Tiers.Tx9400
{
  /// <summary>
  /// Tx9400 menu rules layered over the Tx9100 menu behaviour.
  /// </summary>
  public class Menu : Tiers.Tx9100.Menu
  {
    /// <summary>
    /// List of menu items which are unsupported for this tier
    /// </summary>
    private Garteno.DataSchema.uichwm_menuActionId_t[] _unsupportedMenuItems = new Garteno.DataSchema.uichwm_menuActionId_t[]
      {
        uichwm_menuActionId_t.BACKLIGHTS,
        uichwm_menuActionId_t.BACKLIGHT_GROUP1,
        uichwm_menuActionId_t.NETWORKSELECT,
        (uichwm_menuActionId_t)GlobalDefines.uichwm_menuActionId_t.UICHWM_MAID_BETA_CALL_QUEUING
      };

    /// <summary>
    /// Validates changes to the Enabled state of a menu item.
    /// </summary>
    /// <remarks>
    /// Only consulted for the record number of a menu item whose Field is bound to a Control on the TransForm itself.
    /// </remarks>
    public bool ValidateMenuItemByRecordNumber(Types.Itier tier, int recordNumber, Garteno.DataSchema.dsdbm_enable_t newValue)
    {
      // This reads the menu structure from the head partition, not from the current provider's
      // item list.
      var menuStructure = tier.CurrentProvider.HeadPartition.Items[(int)DataSchemaDef.dsdbm_ITEM_t.DSDBM_MENU_STRUCTURE_TABLE];
      Garteno.DataSchema.uichwm_menuActionId_t menuId = (Garteno.DataSchema.uichwm_menuActionId_t)GetMenuId(menuStructure, recordNumber);

      // Enabled maps to true only for dsdbm_enable_t.true_. Every other enum value is treated as a
      // request to disable.
      return ValidateMenuItemStateChange(tier, menuStructure, menuId, (newValue == dsdbm_enable_t.true_));
    }
    /// <summary>
    /// Validates changes to the Enabled state of a menu item.
    /// </summary>
    /// <remarks>
    /// Consulted for all calls to Partition(2).Tiers.Menu.SetEnabled()
    /// </remarks>
    public override bool ValidateMenuItemStateChange(Types.Itier tier, Types.IdbItem menuStructure, Garteno.DataSchema.uichwm_menuActionId_t menuId, bool newStateEnabled)
    {
      // Release-specific feature disabling. Menu items will be disabled and prevented from being enabled in 9400.
      if (!tier.Messenger.IsAlphaBuild && !XpaCore.CommonGlobals.IsTriModeProgTier(tier.CurrentTierInfo.TierName) && _unsupportedMenuItems.Contains(menuId))
      {
        // Disabling an unsupported item is always allowed, so a database can be brought back into
        // line. Only attempts to enable one are refused.
        if (newStateEnabled)
        {
          tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.FeatureNotCurrentlySupported, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
          return false;
        }
      }

      // This check always runs, even for unsupported items that were just disabled above, so the
      // Bluetooth rules can still veto the change.
      if (!TierSupport.gobjLocalTier.Bluetooth.ValidateEnableBluetoothMenu(tier.Messenger, tier.CurrentTierInfo.TierName, newStateEnabled, menuId))
      {
        return false;
      }

      return true;
    }

    /// <summary>
    /// The GENERAL_SETTINGS root record is the place where the normal and beta call queuing menu
    /// ids are exchanged during a database version change.
    /// </summary>
    public void SwapCallQueuingMenuIds(Types.Iprovider destProvider, bool upgrading)
    {
      int recordNumber = GetRootRecord(destProvider, Garteno.DataSchema.uichwm_menuActionId_t.GENERAL_SETTINGS);
      // The upgrading flag sets the direction of the swap between the normal and beta id and label
      // pairs.
      SwapMenuIdsOnBackwardsCompatibility(destProvider, recordNumber, upgrading, (Garteno.DataSchema.uichwm_menuActionId_t)GlobalDefines.uichwm_menuActionId_t.UICHWM_MAID_CALL_QUEUING, (Garteno.DataSchema.uichwm_menuActionId_t)GlobalDefines.uichwm_menuActionId_t.UICHWM_MAID_BETA_CALL_QUEUING, (Garteno.DataSchema.uichwm_menuLabelId_t)GlobalDefines.uichwm_menuLabelId_t.UICHWM_MLID_TXT_CALLQUEUEING, (Garteno.DataSchema.uichwm_menuLabelId_t)GlobalDefines.uichwm_menuLabelId_t.UICHWM_MLID_TXT_BETA_CALL_QUEUING);
    }
  }
}
