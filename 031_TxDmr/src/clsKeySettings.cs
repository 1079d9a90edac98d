/*
 * Converts radio function-key settings between one stored virtual key value per record and the raw
 * programmable actions held for the head and torso, and checks left selection key, scroll key and
 * function key choices against the workgroup UI setting. GetFKActionsFromVirtual turns a virtual
 * key into four raw action slots. GetHeadFnKeyCombo and GetTorsoFnKeyCombo go the other way,
 * deriving a virtual key from the raw short-press, long-press and up actions. OnPostReadProcessing
 * and OnPreWriteProcessing pair the base class's head/torso generation or writing with custom
 * label handling, and both use the raw label pairs from DmrCustomLabelPairsRaw. TierSupport keeps
 * one lazily created clsLocalTierSupport that is shared by every call through which Bluetooth,
 * PTT, trunked UI and key settings are reached.
 */
using System;
using System.Collections.Generic;
using Microsoft.VisualBasic;
using Types;
using XpaCore.CommonTier;
using XpaCore;
using System.Linq;

namespace TxDmr {
  public class clsKeySettings : T8200.clsKeySettingsBase {
	

    // Called only by GetFKActionsVirtual to get set of unique function keys assigned to head. These are the
    // items for which we will call GetFKActionsFromVirtual.
    protected override IEnumerable<int> UniqueFunctionKeyActions {
      // The array holds four entries, two of each of the PTT keys, external PTT 1 and programmable
      // PTT; a new array is built on every read.
      get { return new[]{ 
		(int) pcapps_mptFunctionKey_t.PCAPPS_MPT_FK_EXTERNAL_PTT_1,
        (int) pcapps_mptFunctionKey_t.PCAPPS_MPT_FK_PROGRAMMABLE_PTT,
        (int) pcapps_mptFunctionKey_t.PCAPPS_MPT_FK_EXTERNAL_PTT_1,
        (int) pcapps_mptFunctionKey_t.PCAPPS_MPT_FK_PROGRAMMABLE_PTT,

      };}
    }

    // Virtual function keys. This sets the raw function key actions from the virtual function key.
    public override FunctionKeyRawData[] GetFKActionsFromVirtual(Itier tier, Iprovider provider, IdbField functionKeyField, IdbField param1Field, IdbField param2Field,
      IdbItem annnunciatorsItem, int recordNumber, rdclcm_uiOpMode_t opMode
    ) {
      // Four raw action slots are built for the one virtual key; the cases handled here write only
      // slots 2 and 3, and the Bluetooth and PTT helpers get the whole array to fill.
      var rawVirt = new FunctionKeyRawData[4];

      var lngFunctionKey = functionKeyField.get_ValueLong(1);

      // Every slot starts as a null action, so a key value with no matching case, such as NONE,
      // comes back as four null actions rather than null array entries.
      for (var i = 0; i <= 3; i++) {
        rawVirt[i] = nullRawAction();
      }

      int recording = (recordNumber - 1) % 4;
      // The stored long is cast straight to the enum; a number that matches no case falls through
      // the switch and leaves the null actions in place.
      var fk = (pcapps_mptFunctionKey_t) lngFunctionKey;

      switch(fk) {
        case pcapps_mptFunctionKey_t.PCAPPS_MPT_FK_CALL_QUEUE:
          rawVirt[2].actionType = rdclcm_proxyActionType_t.defaultTrigger_actionType;
          rawVirt[2].headAction = uicmpa_uiProgrammableActionType_t.UICMPA_CALL_QUEUE;
          // The label comes from the combo label collection indexed by the key value itself, so
          // that value must be a valid index there for the current operating mode.
          rawVirt[2].Label = FunctionKeyComboLabels(functionKeyField, opMode)[lngFunctionKey];
          break;
        // Matching this case leaves all four slots as null actions.
        case SchemaValues.PCAPPS_MPT_FUNCTION_KEY_ANALOG_PTT: // Not active
          break;
        // MCD Bluetooth Toggle begin
        case pcapps_mptFunctionKey_t.PCAPPS_MPT_FK_TOGGLE_BLUETOOTH: // 74
          // The shared tier's Bluetooth object fills rawVirt in place and is passed this instance;
          // its return value is not used, so its results must be written into the array.
          TierSupport.gobjLocalTier.Bluetooth.GetFunctionKeyActionsFromVirtual(functionKeyField, opMode, lngFunctionKey, rawVirt, this);
          break;
        // MCD Bluetooth Toggle end
        // MCD MNT 8985 Press To Talk (86) Begin
        case pcapps_mptFunctionKey_t.PCAPPS_MPT_FK_EXTERNAL_PTT_1: // 86
          // As with Bluetooth, the PTT helper writes external PTT 1 actions into the passed array
          // in place.
          TierSupport.gobjLocalTier.Ptt.GetRawFunctionKeyActionForExternalPTT1(functionKeyField, opMode, lngFunctionKey, rawVirt, this);
          break;
        // MCD 8985 End
        // MCD MNT 9394 Press To Talk - PPTT Button (92) Begin
        case pcapps_mptFunctionKey_t.PCAPPS_MPT_FK_PROGRAMMABLE_PTT: // 92
          // The programmable PTT actions are filled in place by the same shared PTT object.
          TierSupport.gobjLocalTier.Ptt.GetRawFunctionKeyActionForProgrammablePtt(functionKeyField, opMode, lngFunctionKey, rawVirt, this);
          break;
        // MCD 9394 End

        // these impacted by call available 80-83 BEGIN
        case pcapps_mptFunctionKey_t.PCAPPS_MPT_FK_DECREMENT_ZONE:
          rawVirt[2].actionType = rdclcm_proxyActionType_t.defaultTrigger_actionType;
          rawVirt[2].headAction = uicmpa_uiProgrammableActionType_t.UICMPA_MPT_DMR_ZONES_DECREMENT; // 35
          rawVirt[2].Label = FunctionKeyComboLabels(functionKeyField, opMode)[lngFunctionKey];
          break;
        case pcapps_mptFunctionKey_t.PCAPPS_MPT_FK_INCREMENT_ZONE:
          rawVirt[2].actionType = rdclcm_proxyActionType_t.defaultTrigger_actionType;
          rawVirt[2].headAction = uicmpa_uiProgrammableActionType_t.UICMPA_MPT_DMR_ZONES_INCREMENT; // 36
          rawVirt[2].Label = FunctionKeyComboLabels(functionKeyField, opMode)[lngFunctionKey];
          break;
        case pcapps_mptFunctionKey_t.PCAPPS_MPT_FK_HOMEGROUP_TOGGLE:
          rawVirt[2].actionType = rdclcm_proxyActionType_t.defaultTrigger_actionType;
          rawVirt[2].headAction = uicmpa_uiProgrammableActionType_t.UICMPA_MPT_HOMEGROUP_TOGGLE; // 37
          rawVirt[2].Label = FunctionKeyComboLabels(functionKeyField, opMode)[lngFunctionKey];
          break;
        // The combined key needs two slots: slot 2 holds the homegroup toggle and slot 3 the
        // set-homegroup action, and both get the same label. GetHeadFnKeyCombo recognises the pair
        // again from a long-press SET_HOMEGROUP.
        case pcapps_mptFunctionKey_t.PCAPPS_MPT_FK_HOMEGROUP_TOGGLE_SET_HOMEGROUP:
          rawVirt[2].actionType = rdclcm_proxyActionType_t.defaultTrigger_actionType;
          rawVirt[2].headAction = uicmpa_uiProgrammableActionType_t.UICMPA_MPT_HOMEGROUP_TOGGLE; // 37
          rawVirt[2].Label = FunctionKeyComboLabels(functionKeyField, opMode)[lngFunctionKey];
          rawVirt[3].actionType = rdclcm_proxyActionType_t.defaultTrigger_actionType;
          rawVirt[3].headAction = uicmpa_uiProgrammableActionType_t.UICMPA_MPT_SET_HOMEGROUP; // 38
          rawVirt[3].Label = FunctionKeyComboLabels(functionKeyField, opMode)[lngFunctionKey];
          break;
        case pcapps_mptFunctionKey_t.PCAPPS_MPT_FK_SCANNING_TOGGLE: // New Scan Toggle new feature for 7210 & 2.15
          rawVirt[2].actionType = rdclcm_proxyActionType_t.defaultTrigger_actionType;
          rawVirt[2].headAction = uicmpa_uiProgrammableActionType_t.UICMPA_MPT_SCANNING_TOGGLE; // New Scan Toggle new
          rawVirt[2].Label = FunctionKeyComboLabels(functionKeyField, opMode)[lngFunctionKey];
          break;
        // these impacted by call available 80-83 END

      }
      return rawVirt;
    }


    /// <summary>
    /// Each press pointer is resolved to a raw head action with GetHeadActionFromPointer. The
    /// short-press action picks the virtual key and the long press can then override it. The up,
    /// down and record arguments are not read.
    /// </summary>
    public override FunctionKeyComboData GetHeadFnKeyCombo(IdbItem functionKeyProxyItem, IdbItem programmableActionItem, int shortPress, int longPress, int up,
      int down, int recordNumber, int mode
    ) {
      // these are all defaults
      var headFnCombo = new FunctionKeyComboData() {
        fkcFunctionKeyCombo = (int) pcapps_mptFunctionKey_t.PCAPPS_MPT_FK_NONE, 
        strParam1 = "0",
        lngParam2 = 0
      };

      FunctionKeyRawData shortPressRawActionData = GetHeadActionFromPointer(functionKeyProxyItem, programmableActionItem, shortPress, mode);
      FunctionKeyRawData longPressRawActionData = GetHeadActionFromPointer(functionKeyProxyItem, programmableActionItem, longPress, mode);

      // the short press decides the function key
      switch (shortPressRawActionData.headAction) {
        case uicmpa_uiProgrammableActionType_t.UICMPA_MPT_DMR_ZONES_DECREMENT:
          headFnCombo.fkcFunctionKeyCombo = (int) pcapps_mptFunctionKey_t.PCAPPS_MPT_FK_DECREMENT_ZONE;
          break;
        case uicmpa_uiProgrammableActionType_t.UICMPA_MPT_DMR_ZONES_INCREMENT:
          headFnCombo.fkcFunctionKeyCombo = (int) pcapps_mptFunctionKey_t.PCAPPS_MPT_FK_INCREMENT_ZONE;
          break;
        case uicmpa_uiProgrammableActionType_t.UICMPA_MPT_HOMEGROUP_TOGGLE:
          headFnCombo.fkcFunctionKeyCombo = (int) pcapps_mptFunctionKey_t.PCAPPS_MPT_FK_HOMEGROUP_TOGGLE;
          break;
        case uicmpa_uiProgrammableActionType_t.UICMPA_MPT_SCANNING_TOGGLE: // new action added for 7210
          headFnCombo.fkcFunctionKeyCombo = (int) pcapps_mptFunctionKey_t.PCAPPS_MPT_FK_SCANNING_TOGGLE;
          break;
        case uicmpa_uiProgrammableActionType_t.UICMPA_CALL_QUEUE:
          headFnCombo.fkcFunctionKeyCombo = (int) pcapps_mptFunctionKey_t.PCAPPS_MPT_FK_CALL_QUEUE;
          break;
        // A SET_HOMEGROUP short press leaves the key at NONE; only a long press with that action
        // produces a key, through the check below.
        case uicmpa_uiProgrammableActionType_t.UICMPA_MPT_SET_HOMEGROUP:
          break;
      }

      // a long press on previous default peer makes it the previous default peer key
      if (longPressRawActionData.headAction == uicmpa_uiProgrammableActionType_t.UICMPA_MPT_SET_HOMEGROUP) {
        headFnCombo.fkcFunctionKeyCombo = (int) pcapps_mptFunctionKey_t.PCAPPS_MPT_FK_HOMEGROUP_TOGGLE_SET_HOMEGROUP;
      }
      return headFnCombo;
    }

    /// <summary>
    /// Only the short-press and up pointers are resolved to torso actions. The short press can
    /// yield the Bluetooth toggle, and the up action can yield a PTT key.
    /// </summary>
    public override FunctionKeyComboData GetTorsoFnKeyCombo(Itier objTier, IdbPartition objTorsoPart, IdbItem tblHeadFnProxy, IdbItem tblTorsoFnProxy,
      int lngShortPress, int lngLongPress, int lngUp, int lngDown, int lngRec, int lngMode
    ) {
      // these are all defaults unless changed below
      var torsoFnCombo = new FunctionKeyComboData() {
        fkcFunctionKeyCombo = (int) pcapps_mptFunctionKey_t.PCAPPS_MPT_FK_NONE, // default
        strParam1 = "0",
        lngParam2 = 0
      };

      var torsoShortAction = GetTorsoActionFromPointer(tblHeadFnProxy, tblTorsoFnProxy, lngShortPress, lngMode);
      var torsoUpAction = GetTorsoActionFromPointer(tblHeadFnProxy, tblTorsoFnProxy, lngUp, lngMode);

      switch (torsoShortAction.torsoAction) {
        // MCD Bluetooth Toggle begin
        case uicmpa_radioProgrammableActionType_t.UICMPA_BLUETOOTH_CONNECT:
          // Both mode branches assign the same key, so a Bluetooth connect short press maps to the
          // Bluetooth toggle whatever the mode.
          if (lngMode == (int) rdclcm_uiOpMode_t.rdclcm_uiOpMode_trunkedMode || lngMode == (int) rdclcm_uiOpMode_t.rdclcm_uiOpMode_rampOpMode) {
            // trunk or ramp:
            torsoFnCombo.fkcFunctionKeyCombo = (int) pcapps_mptFunctionKey_t.PCAPPS_MPT_FK_TOGGLE_BLUETOOTH;
          } else {
            // conv:
            //convert short press function key action to header function key value:
            torsoFnCombo.fkcFunctionKeyCombo = (int) pcapps_mptFunctionKey_t.PCAPPS_MPT_FK_TOGGLE_BLUETOOTH;
          } 
          break;
        // MCD Bluetooth Toggle end
      }

      // and check for the external PTTs assigned to a button in the torso
      switch (torsoUpAction.torsoAction) {
        case uicmpa_radioProgrammableActionType_t.UICMPA_EXTERNAL_PTT_1_UP:
          torsoFnCombo.fkcFunctionKeyCombo = (int) pcapps_mptFunctionKey_t.PCAPPS_MPT_FK_EXTERNAL_PTT_1;
          break;
        case uicmpa_radioProgrammableActionType_t.UICMPA_PROGRAMMABLE_PTT_UP:
          torsoFnCombo.fkcFunctionKeyCombo = (int) pcapps_mptFunctionKey_t.PCAPPS_MPT_FK_PROGRAMMABLE_PTT;
          break;
      }

      return torsoFnCombo;
    }

    /// <summary>
    /// Function keys are generated from head and torso data before the custom labels are read back.
    /// This always returns true.
    /// </summary>
    public bool OnPostReadProcessing(Itier tier) {
      GenerateFunctionKeysFromHeadAndTorso(tier, false);

      OnPostReadCustomFunctionKeyLabels(tier);
      return true;
    }

	/// <summary>
	/// Checks a new conventional left selection key value against the trunked one. Choosing
	/// CLEAR_WACS writes KEYPAD_LOCK into the trunked field after a Yes. Leaving a stored
	/// CLEAR_WACS writes NONE there after a Yes. A No returns false, and these writes happen before
	/// the caller stores newValue.
	/// </summary>
	protected override bool ValidateTierSpecificLeftSelectionKey(Itier tier, int newValue) {

      // Only CLEAR_WACS triggers this prompt; record 1 of the trunked field is the one
      // overwritten.
      if ( newValue == (int) pcapps_mptLskAccessMenu_t.PCAPPS_MPT_LSK_ACCESS_MENU_CLEAR_WACS ) {
        string msg = string.Format(TerminalSupportSoftwareResources.Properties.Resources.ThisWillForceTrunkedSettingsToUseLeftSelectionKeyForKeypadLock, Environment.NewLine);
        if (tier.Messenger.MsgBox(msg, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.No) {
          return false;
        } else {
          // force the trunked lsk to keypad lock
          tier.CurrentProvider.get_Field("DSDBM_MPT_LSK_ACCESS_MENU").set_ValueLong(1, (int) uichwm_mptLskAccessMenu_t.PCAPPS_MPT_LSK_ACCESS_MENU_KEYPAD_LOCK);
        }
      }

      // This checks the stored conventional value. If that value is CLEAR_WACS and another value
      // is picked, the user is asked, and a Yes unassigns the trunked key.
      if ( newValue != (int) pcapps_mptLskAccessMenu_t.PCAPPS_MPT_LSK_ACCESS_MENU_CLEAR_WACS && tier.CurrentProvider.get_Field("DSDBM_CONV_LSK_ACCESS_MENU").get_ValueLong(1) == (int) pcapps_mptLskAccessMenu_t.PCAPPS_MPT_LSK_ACCESS_MENU_CLEAR_WACS ) {
        string msg = string.Format(TerminalSupportSoftwareResources.Properties.Resources.ThisWillForceTrunkedLSKToBeUnassigned, Environment.NewLine);
        if (tier.Messenger.MsgBox(msg, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.No) {
          return false;
        } else {
          // unassign the trunked lsk
          tier.CurrentProvider.get_Field("DSDBM_MPT_LSK_ACCESS_MENU").set_ValueLong(1, (int) pcapps_mptLskAccessMenu_t.PCAPPS_MPT_LSK_ACCESS_MENU_NONE);
        }
      
      }

      return true;
    }

    /// <summary>
    /// The order of checks matters. With workgroup UI off, NETWORK_TYPE and TALKGROUP_PAK are
    /// refused; with it on, ZONE is refused. Either refusal shows a message and writes nothing
    /// before the keypad-lock steps run.
    /// </summary>
    public bool ValidateTrunkedLeftSelectionKey(Itier tier, uichwm_mptLskAccessMenu_t newValue) {
      string msg = null;

      if ( !TierSupport.gobjLocalTier.TrunkedUserInterface.UseWorkgroupUI(tier.CurrentProvider) && LeftSelectorItemsRequiringUseWorkgroupUI.Contains(newValue) ) {
        tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.UseWorkgroupUiRequiredForLsk, MsgBoxStyle.Exclamation);
        return false;
      }

      if ( TierSupport.gobjLocalTier.TrunkedUserInterface.UseWorkgroupUI(tier.CurrentProvider) && newValue == uichwm_mptLskAccessMenu_t.PCAPPS_MPT_LSK_ACCESS_MENU_ZONE ) {
        tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.UseWorkgroupUiRequiredUnsetForLsk, MsgBoxStyle.Exclamation);
        return false;
      }

      // KEYPAD_LOCK must first pass the shared KeySettings check and then a Yes/No confirmation;
      // only after both is the conventional field written.
      if ( newValue == uichwm_mptLskAccessMenu_t.PCAPPS_MPT_LSK_ACCESS_MENU_KEYPAD_LOCK ) {
        if ( !TierSupport.gobjLocalTier.KeySettings.ValidateLSKSetToKeypadLock(tier) ) {
          return false;
        }
        msg = string.Format(TerminalSupportSoftwareResources.Properties.Resources.ThisWillForceConventionalSettingsToUseLeftSelectionKeyForKeypadLock, Environment.NewLine);
        if (tier.Messenger.MsgBox(msg, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.No) {
          return false;
        }
        // force the conv lsk to keypad lock
        tier.CurrentProvider.get_Field("DSDBM_CONV_LSK_ACCESS_MENU").set_ValueLong(1, (int) pcapps_mptLskAccessMenu_t.PCAPPS_MPT_LSK_ACCESS_MENU_CLEAR_WACS);
      }

      // This compares against the trunked value still stored, so it fires only when moving away
      // from KEYPAD_LOCK. Choosing KEYPAD_LOCK again skips it.
      if ( newValue != uichwm_mptLskAccessMenu_t.PCAPPS_MPT_LSK_ACCESS_MENU_KEYPAD_LOCK && tier.CurrentProvider.get_Field("DSDBM_MPT_LSK_ACCESS_MENU").get_ValueLong(1) == (int) uichwm_mptLskAccessMenu_t.PCAPPS_MPT_LSK_ACCESS_MENU_KEYPAD_LOCK ) {
        msg = string.Format(TerminalSupportSoftwareResources.Properties.Resources.ThisWillForceConventionalLSKToBeUnassigned, Environment.NewLine);
        if (tier.Messenger.MsgBox(msg, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.No) {
          return false;
        }
        // unassign the conv lsk
        tier.CurrentProvider.get_Field("DSDBM_CONV_LSK_ACCESS_MENU").set_ValueLong(1, (int) pcapps_mptLskAccessMenu_t.PCAPPS_MPT_LSK_ACCESS_MENU_NONE);
      }

      return true;
    }

    //*+*+**+**+**+**+**+**+**+**+**+**+**+**+*
    //
    // Quick Access Menu related methods:
    //

    // Using the WorkgroupUI option is required for some of the quick access menu items.
    // So here we disallow use of the scroll key functionality for those if workgroup ui is turned off.

    public bool IsFunctionAssignedToScrollKey(Itier objTier, uichwm_mptQuickAccessMenu_t keyFunction) {
      // The scroll key assignment is read from record 1 of field DSDBM_MPT_QUICK_ACCESS_MENU in
      // item 100 of the head partition, and compared by its numeric value.
      IdbPartition objHmiPartition = objTier.CurrentProvider.HeadPartition;

      return objHmiPartition.Items[100].Fields["DSDBM_MPT_QUICK_ACCESS_MENU"].get_ValueLong(1) == (int) keyFunction;
    }

    public bool IsScanningEnableableViaFunctionKey(Iprovider provider) {
        // The cast converts the trunked scanning-toggle key to pcapps_functionKey_t by its number.
        // The shared KeySettings object then checks whether any trunked key carries it.
        return TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToMptOrDmrTrunkedKey(provider, (pcapps_functionKey_t)pcapps_mptFunctionKey_t.PCAPPS_MPT_FK_SCANNING_TOGGLE);
    }

    // set that are dependent upon the WorkgroupUI:
    public IEnumerable<uichwm_mptQuickAccessMenu_t> QuickAccessMenuItemsRequiringUseWorkgroupUI {
      get {
        // ValidateScrollKey uses this list; a new array is returned on each read.
        return new[]{ 
          uichwm_mptQuickAccessMenu_t.PCAPPS_MPT_QUICK_ACCESS_MENU_MENU,
          uichwm_mptQuickAccessMenu_t.PCAPPS_MPT_QUICK_ACCESS_MENU_NETWORK_TYPE,
          uichwm_mptQuickAccessMenu_t.PCAPPS_MPT_QUICK_ACCESS_MENU_SCAN_EXIT,
          uichwm_mptQuickAccessMenu_t.PCAPPS_MPT_QUICK_ACCESS_MENU_TALKGROUP_PAK
      };
      }
    }

    /// <summary>
    /// When workgroup UI is on, any scroll key is accepted. When it is off, the four quick access
    /// items listed above are refused with a message, and all others pass.
    /// </summary>
    public bool ValidateScrollKey(Itier tier, uichwm_mptQuickAccessMenu_t scrollKey) {
      if ( TierSupport.gobjLocalTier.TrunkedUserInterface.UseWorkgroupUI(tier.CurrentProvider) ) {
        return true;
      } else {
        if ( !QuickAccessMenuItemsRequiringUseWorkgroupUI.Contains(scrollKey)) {
          return true;
        } else {
          tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.UseWorkgroupUiRequiredForScrollKey, MsgBoxStyle.Exclamation);
          return false;
        }
      }
    }

    public IEnumerable<uichwm_mptLskAccessMenu_t> LeftSelectorItemsRequiringUseWorkgroupUI {
      get {
        // ValidateTrunkedLeftSelectionKey checks this list only when workgroup UI is off.
        return new[]{ 
          uichwm_mptLskAccessMenu_t.PCAPPS_MPT_LSK_ACCESS_MENU_NETWORK_TYPE,
          uichwm_mptLskAccessMenu_t.PCAPPS_MPT_LSK_ACCESS_MENU_TALKGROUP_PAK
      };
      }
    }

    public IEnumerable<uicmpa_uiProgrammableActionType_t> RawFunctionKeysRequiringUseWorkgroupUI {
      get {
        // These four raw head actions are the ones that rely on workgroup UI; the zone and
        // homegroup cases of GetFKActionsFromVirtual produce them.
        return new[]{ 
          uicmpa_uiProgrammableActionType_t.UICMPA_MPT_DMR_ZONES_DECREMENT,
          uicmpa_uiProgrammableActionType_t.UICMPA_MPT_DMR_ZONES_INCREMENT,
          uicmpa_uiProgrammableActionType_t.UICMPA_MPT_HOMEGROUP_TOGGLE,
          uicmpa_uiProgrammableActionType_t.UICMPA_MPT_SET_HOMEGROUP
      };
      }
    }

    // Custom labels are used so we need to set these.

    // Called by OnPreWriteProcessing

    public void OnPreWriteCustomFunctionKeyLabels(Itier tier) {
      // The label fields come from item 24 of the head partition. The action type, default label
      // and custom-defined flag fields are passed to the base implementation together with the raw
      // label pairs.
      var headItem = tier.CurrentProvider.HeadPartition.Items[24];
      var labelField = headItem.Fields["ProgrammableActionType"];
      var defLabelField = headItem.Fields["DSDBM_UI_PROG_ACTION_LABEL"];
      var customLabelField = headItem.Fields["DSDBM_CUSTOM_UI_PROG_ACTION_LABEL_DEFINED"];

      OnPreWriteCustomFunctionKeyLabelsImpl(tier, DmrCustomLabelPairsRaw(tier.CurrentProvider), labelField, defLabelField, customLabelField);
    }

    /// <summary>
    /// The custom label field of each raw head action (ProgrammableActionType) that has one: the
    /// zone decrement and increment actions.
    /// </summary>
    private IEnumerable<CustomLabelCombination> DmrCustomLabelPairsRaw(Iprovider provider) {
      // Each call looks up the provider fields again, so the pairs always refer to the current
      // provider.
      return new[] {
        new CustomLabelCombination { Field = provider.get_Field("DSDBM_CUSTOM_DECREMENT_ZONE_KEY_LABEL"), EnumValue = (int) uicmpa_uiProgrammableActionType_t.UICMPA_MPT_DMR_ZONES_DECREMENT },
        new CustomLabelCombination { Field = provider.get_Field("DSDBM_CUSTOM_INCREMENT_ZONE_KEY_LABEL"), EnumValue = (int) uicmpa_uiProgrammableActionType_t.UICMPA_MPT_DMR_ZONES_INCREMENT }
      };
    }

    public void FinalValidateCustomFunctionKeyLabels(Itier tier) {
      // Final validation works on the pairs from DmrCustomLabelPairsVirtual, while the read and
      // write hooks use DmrCustomLabelPairsRaw.
      FinalValidateCustomFunctionKeyLabelsImpl(tier, DmrCustomLabelPairsVirtual(tier.CurrentProvider));
    }

    // Called by OnPostReadProcessing
    public void OnPostReadCustomFunctionKeyLabels(Itier tier) {
      var headItem = tier.CurrentProvider.HeadPartition.Items[24];
      var labelField = headItem.Fields["ProgrammableActionType"];
      var defLabelField = headItem.Fields["DSDBM_UI_PROG_ACTION_LABEL"];
      var customLabelField = headItem.Fields["DSDBM_CUSTOM_UI_PROG_ACTION_LABEL_DEFINED"];

      OnPostReadCustomFunctionKeyLabelsImpl(tier, DmrCustomLabelPairsRaw(tier.CurrentProvider), labelField, defLabelField, customLabelField);
    }

    public void OnPreWriteProcessing(Itier tier) {
      // Function keys are written into head and torso data before the custom label pre-write step,
      // which reads the same item 24 fields.
      SetFunctionKeysToHeadAndTorso(tier, false);

      OnPreWriteCustomFunctionKeyLabels(tier);
    }

      /// <summary>
      /// The checks run in order and the first failure returns false. ValidatingByUIID takes the
      /// boxed value by ref, but the later checks use the original newValue.
      /// </summary>
      public bool ValidateFunctionKeys(Itier tier, Itier delegateTier, string uiid, int newValue, int recordNumber) {
        object obj = newValue;

        if (!delegateTier.Validator.ValidatingByUIID(uiid, ref obj, recordNumber)) {
          return false;
        }

        if (!base.ValidateMultipleKeyRules(tier.Messenger, tier.CurrentProvider, uiid, newValue)) {
          return false;
        }

        if (!ValidateFunctionKey(tier, newValue)) {
          return false;
        }

        return true;

      }

      public bool ValidateFunctionKey(Itier tier, int actionId) {

        var provider = tier.CurrentProvider;
        // ucm2 is true only when record 1 of DSDBM_MPT_USE_ZONE_WORKGROUP_UI in item 148 equals 1;
        // any other value counts as off.
        bool ucm2 = provider.Items[148].Fields["DSDBM_MPT_USE_ZONE_WORKGROUP_UI"].get_ValueLong(1) == 1;
        // Only the scanning toggle is restricted here; every other action id passes.
        if (actionId == (int) pcapps_mptFunctionKey_t.PCAPPS_MPT_FK_SCANNING_TOGGLE) {
          if ( !ucm2 ) {
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.UseWorkgroupUiRequiredForFunctionKeyOption, MsgBoxStyle.Exclamation);
            return false;
          }
        } 

        return true;
      } 


  } // class



  /// <summary>
  /// The first read of gobjLocalTier creates the instance, and every caller in this file then
  /// shares it until ResetLocalTierSupport clears it.
  /// </summary>
  internal static class TierSupport {
    private static clsLocalTierSupport _obj;
    public static clsLocalTierSupport gobjLocalTier {
      get {
        if ( _obj == null ) {
          _obj = new clsLocalTierSupport();
        }
        return _obj;
      }
    }

    /// <summary>
    /// After a reset, the next read of gobjLocalTier builds a fresh instance; references already
    /// taken from the old one keep pointing at it.
    /// </summary>
    public static void ResetLocalTierSupport() {
      _obj = null;
    }
  }


}
