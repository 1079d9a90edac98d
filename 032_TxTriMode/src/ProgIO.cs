/*
 * Keeps digital I/O pin rows from being edited while the PA speaker or adjustable PA feature
 * reserves them. A row is matched by comparing its Pin string in item 1108 with
 * GetDigitalIOPinName for each reserved line: GPIO1 and GPIO7 for the PA speaker, and PA speaker,
 * PA inhibit and GPIO5 for adjustable PA. GetEnabledStateByUIID greys out the row's fields, and
 * ValidateDigitalIODirection rejects a change with a message. PASpeaker calls the two
 * adjustable-PA handlers to set up or clear those three pins.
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

  public class ProgIO : TM9000.clsProgIO
  {
    public override bool GetEnabledStateByUIID(Itier tier, string uiid, int recordNumber)
    {
      // Upper-casing makes the match case-insensitive, and UIIDs not listed fall through to true.
      switch (Strings.UCase(uiid))
      {
      case "DIGITALIOACTION":
      case "DIGITALIOACTIVESTATE":
      case "DIGITALIODEBOUNCETIME":
      case "DIGITALIOSIGNALTYPE":
      case "DIGITALIOMIRROREDTO":
        // The row's pin name is read from the Pin field of item 1108 at the given record.
        string pinName = tier.CurrentProvider.Items[1108].Fields["Pin"].get_ValueString(recordNumber);
        if (TierSupport.gobjLocalTier.PASpeaker.IsPASpeakerEnabled(tier.CurrentProvider))
        {  // Note that if Apco PA speaker menu item enabled the Apco PA speaker function key could still be assigned (and thus the underlying feature enabled) without the pin being locked
          // Returns false to lock the row while the PA speaker feature is enabled.
          if ((pinName == GetDigitalIOPinName((int) iogpio_sysLineId_t.IOGPIO_SYS_TORSO_IOP_GPIO1)) || (pinName == GetDigitalIOPinName((int) iogpio_sysLineId_t.IOGPIO_SYS_TORSO_IOP_GPIO7))) return false;
        }
        if (TierSupport.gobjLocalTier.PASpeaker.IsAdjustablePAEnabled(tier.CurrentProvider))
        {
          // Adjustable PA reserves three pins, which stay locked even when the PA speaker check
          // passed.
          if (pinName == GetDigitalIOPinName((int) iogpio_sysLineId_t.IOGPIO_PIN_SU_PA_SPEAKER) ||
              pinName == GetDigitalIOPinName((int) iogpio_sysLineId_t.IOGPIO_PIN_SU_PA_INHIBIT)  ||
              pinName == GetDigitalIOPinName((int) iogpio_sysLineId_t.IOGPIO_SYS_TORSO_IOP_GPIO5)) return false;
        }
        // Reaching here means no reserved pin matched, so the field stays editable.
        break;
      }
      return true;
    }

    public override bool ValidateDigitalIODirection(Itier tier, string strUIID, string Value, int lngRecordNr)
    {
      IdbItem tempIDBItem = tier.CurrentProvider.Items[1108];
      string pinName = tempIDBItem.Fields["Pin"].get_ValueString(lngRecordNr);
      if (TierSupport.gobjLocalTier.PASpeaker.IsPASpeakerEnabled(tier.CurrentProvider))
      {  // Note that if Apco PA speaker menu item enabled the Apco PA speaker function key could still be assigned (and thus the underlying feature enabled) without the pin being locked
        // Checked first, so a pin reserved by both features only shows the PA speaker message.
        if ((pinName == GetDigitalIOPinName((int) iogpio_sysLineId_t.IOGPIO_SYS_TORSO_IOP_GPIO1)) || (pinName == GetDigitalIOPinName((int) iogpio_sysLineId_t.IOGPIO_SYS_TORSO_IOP_GPIO7)))
        {
          string promptText = Resources.ThisIoPinIsRequiredByThePaSpeakerFeatureDisableThatFeatureFunctionKeyActionAndMenuItemToClearThisIoP;
          tier.Messenger.MsgBox(promptText, MsgBoxStyle.Exclamation);
          return false;
        }
      }
      
      // Reached only when the PA speaker check let the pin through.
      if (TierSupport.gobjLocalTier.PASpeaker.IsAdjustablePAEnabled(tier.CurrentProvider))
      {
        if (pinName == GetDigitalIOPinName((int) iogpio_sysLineId_t.IOGPIO_PIN_SU_PA_SPEAKER) ||
            pinName == GetDigitalIOPinName((int) iogpio_sysLineId_t.IOGPIO_PIN_SU_PA_INHIBIT)  ||
            pinName == GetDigitalIOPinName((int) iogpio_sysLineId_t.IOGPIO_SYS_TORSO_IOP_GPIO5))
        {
          string promptText = Resources.ThisPinIsRequiredByAdjustablePaSpeakerDisableTheFeatureToClearThisPin;
          tier.Messenger.MsgBox(promptText, MsgBoxStyle.Exclamation);
          return false;
        }
      }
      
      return true;
    }

    public virtual void OnAdjustablePADisabled(Iprovider provider)
    {
      // The same three pins configured by OnAdjustablePAEnabled are cleared.
      ClearPin(provider, GetDigitalIOPinName((int) iogpio_sysLineId_t.IOGPIO_PIN_SU_PA_SPEAKER));
      ClearPin(provider, GetDigitalIOPinName((int) iogpio_sysLineId_t.IOGPIO_PIN_SU_PA_INHIBIT));
      ClearPin(provider, GetDigitalIOPinName((int) iogpio_sysLineId_t.IOGPIO_SYS_TORSO_IOP_GPIO5));
    }

    public virtual void OnAdjustablePAEnabled(Iprovider provider)
    {
      // All three pins are set to Output with the Speaker value. The PA speaker pin gets Low,
      // while PA inhibit and GPIO5 get High.
      SetPinParameters(provider,
        iogpio_sysLineId_t.IOGPIO_PIN_SU_PA_SPEAKER,
        Resources.Output, Resources.Speaker,
        Resources.Low, Resources.None);
      SetPinParameters(provider,
        iogpio_sysLineId_t.IOGPIO_PIN_SU_PA_INHIBIT,
        Resources.Output, Resources.Speaker,
        Resources.High, Resources.None);
      SetPinParameters(provider,
        iogpio_sysLineId_t.IOGPIO_SYS_TORSO_IOP_GPIO5,
        Resources.Output, Resources.Speaker,
        Resources.High, Resources.None);
    }
  }
}
