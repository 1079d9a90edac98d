/*
 * Drives the PA speaker feature from three sources: a function key, the trunked (MPT) menu item
 * and the APCO menu item. The shared enable/disable path runs only when no other source already
 * keeps the feature on. Assigning or clearing the PA toggle on one mode's function key copies the
 * same action onto the peer key of the other mode. A separate adjustable-PA flag in the audio info
 * item is cleared whenever the PA speaker is disabled, and ProgIO then clears or configures its
 * pins.
 */
namespace TxTriMode
{
  using Microsoft.VisualBasic;
  using Microsoft.VisualBasic.CompilerServices;
  using System.Runtime.CompilerServices;
  using Types;
  using Garteno.Utilities;
  using XpaCore;
  using Garteno.DataSchema;
  using XpaCore.CommonTier;
  using Resources = TerminalSupportSoftwareResources.Properties.Resources;

  public class PASpeaker : TM9000.PASpeaker
  {
    /// <summary>
    /// Reads the enabled state of the PA speaker select action inside the trunked menu structure,
    /// through the local tier's Menu.
    /// </summary>
    public virtual bool IsPASpeakerMptMenuEnabled(Iprovider provider)
    {
      return ((Menu) TierSupport.gobjLocalTier.Menu).IsMenuItemEnabled(provider, dsdbm_items_head.DSDBM_MENU_STRUCTURE_TRUNKED, uichwm_menuActionId_t.UICMPA_ACTIONS_MENU_PA_SPEAKER_SELECT);
    }

    public override bool IsPASpeakerMenuEnabled(Iprovider provider)
    {
      // The feature counts as menu-enabled if the trunked item is on or the base check reports
      // enabled.
      return IsPASpeakerMptMenuEnabled(provider) || base.IsPASpeakerMenuEnabled(provider);
    }

    public bool ValidateChangePASpeakerApcoMenuState(Itier tier, dsdbm_enable_t newState)
    {
      // Short-circuit order matters: a new state other than enabled, an assigned function key or
      // an already-enabled MPT item returns true without running ValidateEnablePASpeaker. So the
      // full check runs only when the APCO item would be the first source to switch the feature
      // on. For example, with the MPT item on, enabling APCO returns true at once.
      return IsPASpeakerFunctionKeyAssigned(tier.CurrentProvider) || IsPASpeakerMptMenuEnabled(tier.CurrentProvider) || newState != dsdbm_enable_t.DSDBM_ENABLED || ValidateEnablePASpeaker(tier);
    }

    public bool ValidateChangePASpeakerMptMenuState(Itier tier, dsdbm_enable_t newState)
    {
      // Mirror of the APCO check, with the APCO menu item as the other source.
      return IsPASpeakerFunctionKeyAssigned(tier.CurrentProvider) || IsPASpeakerApcoMenuEnabled(tier.CurrentProvider) || newState != dsdbm_enable_t.DSDBM_ENABLED || ValidateEnablePASpeaker(tier);
    }

    public void OnPASpeakerApcoMenuValidated(Iprovider provider, dsdbm_enable_t newState)
    {
      // If the key or the MPT item still holds the feature, this menu change toggles nothing.
      // Disabling APCO while the key is assigned leaves the PA speaker on.
      if (IsPASpeakerFunctionKeyAssigned(provider) || IsPASpeakerMptMenuEnabled(provider)) return;
      if (newState == dsdbm_enable_t.DSDBM_ENABLED) OnPASpeakerEnabled(provider);
      else OnPASpeakerDisabled(provider);
    }

    public void OnPASpeakerMptMenuValidated(Iprovider provider, dsdbm_enable_t newState)
    {
      // Mirror of the APCO handler, with the APCO menu item as the other source.
      if (IsPASpeakerFunctionKeyAssigned(provider) || IsPASpeakerApcoMenuEnabled(provider)) return;
      if (newState == dsdbm_enable_t.DSDBM_ENABLED) OnPASpeakerEnabled(provider);
      else OnPASpeakerDisabled(provider);
    }

    public override bool ValidateEnablePASpeakerFunctionKey(Itier tier, string functionKeyUiid)
    {
      string sideAFunctionKey = tier.Messenger.GetFieldLabel(functionKeyUiid);
      string sideBFunctionKey = ((FunctionKeys) TierSupport.gobjLocalTier.KeySettings).GetFunctionKeyLabel(tier.CurrentProvider, pcapps_functionKey_t.PCAPPS_FK_PA_SPEAKER_TOGGLE);
      // A conventional/P25 key warns that the trunked key will be forced, and any other key warns
      // about the conventional/P25 key.
      string promptText = TierSupport.gobjLocalTier.KeySettings.IsConventionalOrP25FunctionKey(functionKeyUiid) ?
        Resources.AssigningAction_ToKey_WillForceTheTrunkedKeyToSameAction :
        Resources.AssigningAction_ToKey_WillForceTheConventionalP25KeyToSameAction;
      // Any answer but Yes returns false without calling the base validation.
      if (tier.Messenger.MsgBox(promptText, MsgBoxStyle.Information | MsgBoxStyle.YesNo, sideBFunctionKey, sideAFunctionKey) != MsgBoxResult.Yes) return false;
      return base.ValidateEnablePASpeakerFunctionKey(tier, functionKeyUiid);
    }

    public override void OnPASpeakerFunctionKeyEnabled(Iprovider provider, string functionKeyUiid)
    {
      // An APCO key maps to its MPT peer, otherwise the MPT key maps to its APCO peer. Record 1 of
      // the peer field then gets the PA toggle action before base handling.
      string peerFunctionKeyUiid = TierSupport.gobjLocalTier.KeySettings.IsConventionalOrP25FunctionKey(functionKeyUiid) ? 
        TierSupport.gobjLocalTier.KeySettings.MapApcoToMptFunctionKeyUiid(functionKeyUiid) : 
        TierSupport.gobjLocalTier.KeySettings.MapMptToApcoFunctionKeyUiid(functionKeyUiid);
      provider.get_Field(peerFunctionKeyUiid).set_ValueLong(1, (int) pcapps_functionKey_t.PCAPPS_FK_PA_SPEAKER_TOGGLE);
      base.OnPASpeakerFunctionKeyEnabled(provider, functionKeyUiid);
    }

    public override void OnPASpeakerFunctionKeyDisabled(Iprovider provider, string functionKeyUiid)
    {
      string peerFunctionKeyUiid = TierSupport.gobjLocalTier.KeySettings.IsConventionalOrP25FunctionKey(functionKeyUiid) ?
        TierSupport.gobjLocalTier.KeySettings.MapApcoToMptFunctionKeyUiid(functionKeyUiid) :
        TierSupport.gobjLocalTier.KeySettings.MapMptToApcoFunctionKeyUiid(functionKeyUiid);
      // The peer key is reset to no action, so neither mode keeps a stray PA toggle.
      provider.get_Field(peerFunctionKeyUiid).set_ValueLong(1, (int) pcapps_functionKey_t.PCAPPS_FK_NONE);
      base.OnPASpeakerFunctionKeyDisabled(provider, functionKeyUiid);
    }

    /// <summary>
    /// When enabled, ProgIO configures the adjustable-PA pins. Otherwise the UCH_PROG_ADJUSTABLEPA
    /// item is disabled in both the trunked and APCO menu structures before the pins are cleared.
    /// </summary>
    public virtual void OnAdjustablePAValidated(Iprovider provider)
    {
      if (IsAdjustablePAEnabled(provider))
      {
        TierSupport.gobjLocalTier.ProgIO.OnAdjustablePAEnabled(provider);
      }
      else
      {
        ((Menu) TierSupport.gobjLocalTier.Menu).ChangeMenuItemState(provider.HeadPartition.Items[(int) dsdbm_items_head.DSDBM_MENU_STRUCTURE_TRUNKED], uichwm_menuActionId_t.UCH_PROG_ADJUSTABLEPA, dsdbm_enable_t.DSDBM_DISABLED);
        ((Menu) TierSupport.gobjLocalTier.Menu).ChangeMenuItemState(provider.HeadPartition.Items[(int) dsdbm_items_head.DSDBM_MENU_STRUCTURE_APCO], uichwm_menuActionId_t.UCH_PROG_ADJUSTABLEPA, dsdbm_enable_t.DSDBM_DISABLED);
        TierSupport.gobjLocalTier.ProgIO.OnAdjustablePADisabled(provider);
      }
    }

    public virtual void DisableAdjustablePA(Iprovider provider)
    {
      IdbItem optionsItem = provider.Items[(int) Garteno.DataSchema.dsdbm_items_main.DSDBM_AUDIO_INFO];
      // Writing disabled first makes the following OnAdjustablePAValidated call take its disabled
      // branch.
      optionsItem.Fields["DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA"].set_ValueLong(1, (int) dsdbm_enable_t.DSDBM_DISABLED);
      OnAdjustablePAValidated(provider);
    }

    public virtual bool IsAdjustablePAEnabled(Iprovider provider)
    {
      IdbItem optionsItem = provider.Items[(int) Garteno.DataSchema.dsdbm_items_main.DSDBM_AUDIO_INFO];
      // Only the enabled value counts, so any other stored value reads as disabled.
      return optionsItem.Fields["DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA"].get_ValueLong(1) == (short) dsdbm_enable_t.DSDBM_ENABLED;
    }

    public override void OnPASpeakerDisabled(Iprovider provider)
    {
      // Adjustable PA is torn down before the base disable runs.
      DisableAdjustablePA(provider);
      base.OnPASpeakerDisabled(provider);
    }

    public bool ValidateChangePAVolumeMenuState(Itier tier, dsdbm_enable_t newValue)
    {
      // Disabling the PA volume menu item is always allowed. Enabling it needs adjustable PA,
      // otherwise the user sees a message and gets false.
      if ((newValue == dsdbm_enable_t.DSDBM_DISABLED) || IsAdjustablePAEnabled(tier.CurrentProvider)) return true;
      tier.Messenger.MsgBox(Resources.EnablePASpeakerIsIndependentlyAdjustableToUseThisMenuItem, MsgBoxStyle.Exclamation);
      return false;
    }

    public virtual void BackwardsCompatibilityUpgradeAdjustablePA(Iprovider provider)
    {
      if (IsAdjustablePAEnabled(provider))
      {
        IdbItem dItem = provider.Items[(int) XpaCore.dsdbm_items_main.DSDBM_ITEM_NUM_DIGITALIO_CONFIG]; // Digital I/O Control item;
        // Only when adjustable PA is on: every digital I/O config record whose input pin is GPIO5
        // gets its active state set to E_HI, and the others are left unchanged.
        foreach (int rec in dItem.RecordNumbers)
        {
          if (dItem["DigitalIOInputPinID"].get_ValueLong(rec) == (int) iogpio_sysLineId_t.IOGPIO_SYS_TORSO_IOP_GPIO5)
          {
            dItem["DigitalIOInputActiveState"].set_ValueLong(rec, (int) dsdbm_DigitalIOInputActiveState_t.DSDBM_DIGITALIOINACTIVESTATE_E_HI);
          }
        }
      }
    }
  }
}
