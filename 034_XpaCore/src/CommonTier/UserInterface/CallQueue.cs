using Garteno.DataSchema;
using Types;

namespace XpaCore.CommonTier.UserInterface
{
  /// <summary>
  /// Common operations relating to the call queue

  /// </summary>
  public class CallQueue
  {
    /// <summary>
    /// Maps a function key to the control head's call queue action on its short press (slot 2 of
    /// functionKeyData, which needs at least 3 entries).
    /// </summary>
    public virtual void GetRawFunctionKeyActionForCallQueue(IdbField functionKeyField, rdclcm_uiOpMode_t opMode, int uiAction, FunctionKeyRawData[] functionKeyData, FunctionKeys functionKey)
    {
      functionKeyData[2].actionType = rdclcm_proxyActionType_t.UICMPA_CONTROL_HEAD;
      functionKeyData[2].headAction = uicmpa_uiProgrammableActionType_t.UICMPA_CALL_QUEUE;
      functionKeyData[2].Label = functionKey.FunctionKeyComboLabels(functionKeyField, opMode)[uiAction];
    }

    /// <summary>
    /// Updates the idle display call queue flags
    /// </summary>
    public virtual void UpdateIdleDisplayCallQueueFlags(Iprovider provider, FunctionKeys functionKeys, Menu menu)
    {
      // The conventional/P25 idle entry is tied to the call queue menu item. The MPT/DMR trunked
      // idle entry is tied to the call disposition list menu item.
      UpdateIdleDisplayCallQueueFlag(provider, functionKeys, menu, dsdbm_items_head.DSDBM_IDLE_DISPLAY_BEHAVIOUR, "DSDBM_IDLE_DISPLAY_CALL_QUEUE", 
        functionKeys.IsFunctionAssignedToConventionalOrP25Key(provider, pcapps_functionKey_t.PCAPPS_FK_CALL_QUEUE), dsdbm_items_head.DSDBM_MENU_STRUCTURE_CONVENTIONAL);
      UpdateIdleDisplayCallQueueFlag(provider, functionKeys, menu, dsdbm_items_head.DSDBM_MPT_IDLE_DISPLAY_BEHAVIOUR, "DSDBM_MPT_IDLE_DISPLAY_CALL_QUEUE", 
        functionKeys.IsFunctionAssignedToMptOrDmrTrunkedKey(provider, pcapps_functionKey_t.PCAPPS_FK_CALL_QUEUE), dsdbm_items_head.DSDBM_MENU_STRUCTURE_TRUNKED);
    }

    private void UpdateIdleDisplayCallQueueFlag(Iprovider provider, FunctionKeys functionKeys, Menu menu, dsdbm_items_head idleItem, string idleUiid, bool isAssignedToFunctionKey, dsdbm_items_head menuItem)
    {
      // In 9.1.1.0 callqueue accessibility was split into the idle context item menu item and the menu item.  However 
      // the loading of the menu item didn't take place due to not downloading changes in PCTT.  This code remains to cope
      // with the situation that PCTT wasn't downloaded with the new code.
      var idleContextItemEnabled = dsdbm_enable_t.DSDBM_ENABLED;
      var headItem = provider.HeadPartition.Items[(int) idleItem];

      // The idle context entry is turned off when the call queue can be reached through a function
      // key or an enabled menu item. Otherwise it stays enabled.
      if (isAssignedToFunctionKey ||
          menu.IsMenuItemEnabled(provider, menuItem, uichwm_menuActionId_t.uichwm_actionId_noAssociatedAction))
      {
        idleContextItemEnabled = dsdbm_enable_t.DSDBM_DISABLED;
      }

      // The flag is always written to record 1, so an earlier disabled value goes back to enabled
      // when neither condition holds.
      headItem.Fields[idleUiid].set_ValueLong(1, (int) idleContextItemEnabled);
    }
  }
}
