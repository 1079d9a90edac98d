/*
 * Reads and writes fields of the APCO trunked profile record and the network records through an
 * Iprovider. The alternate NAC is held twice, as a raw number and as hex text:
 * ReadAlternateNacFromRaw fills the text from the number for every profile record, and
 * WriteAlternateNacToRaw converts the text back. CheckForDiallingMismatch scans every network
 * record and rejects any network that has both DTMF dialling with PTT and APCO phone-call overdial
 * turned on.
 */
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using TerminalSupportSoftwareResources.Properties;
using Types;

namespace XpaCore.CommonTier
{
  /// <summary>
  /// A single instance of the P25 trunked profile item
  /// </summary>
  public class P25Trunked : ChannelProfile
  {
    /// <summary>
    /// Determine whether the alternate NAC field should be enabled
    /// </summary>
    /// <returns>true if the alternate NAC field should be visible</returns>
    public virtual bool AllowAlternateNac(Iprovider provider, int recordNumber)
    {
      var item = provider.Items[(int) dsdbm_items_main.DSDBM_APCO_TRUNKED_PROFILE_RECORD];
      // The stored number is cast to dsdbm_enable_t, so any value other than DSDBM_ENABLED,
      // including unknown ones, gives false.
      var allowAlternateNac = (dsdbm_enable_t) item.Fields["DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC"].get_ValueLong(recordNumber);
      return allowAlternateNac == dsdbm_enable_t.DSDBM_ENABLED;
    }

    public virtual void ReadAlternateNacFromRaw(Iprovider provider)
    {
      var item = provider.Items[(int) dsdbm_items_main.DSDBM_APCO_TRUNKED_PROFILE_RECORD];
      foreach (var recordNumber in item.RecordNumbers)
      {
        var rawValue = item.Fields["DSDBM_APCO_TRUNKED_ALTERNATE_NAC"].get_ValueLong(recordNumber);
        // The "X" format gives uppercase hex with no leading zeros, so a raw value of 755 is
        // stored as "2F3".
        item.Fields["DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX"].set_ValueString(recordNumber, rawValue.ToString("X"));
      }
    }

    public virtual void WriteAlternateNacToRaw(Iprovider provider)
    {
      var item = provider.Items[(int) dsdbm_items_main.DSDBM_APCO_TRUNKED_PROFILE_RECORD];
      foreach (var recordNumber in item.RecordNumbers)
      {
        var hexValue = item.Fields["DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX"].get_ValueString(recordNumber);
        // This is the reverse of the read step, so edits made to the hex text reach the raw field
        // only once this has run.
        item.Fields["DSDBM_APCO_TRUNKED_ALTERNATE_NAC"].set_ValueLong(recordNumber, CommonGlobals.ConvertHexToNumericInteger(hexValue));
      }
    }

    public virtual dsdbm_trunkingKey_t GetTrunkingKeyType(Iprovider provider, int recordNumber)
    {
      var item = provider.Items[(int) dsdbm_items_main.DSDBM_APCO_TRUNKED_PROFILE_RECORD];
      var field = item.Fields["DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE"];

      // The stored number is cast straight to the enum, with no range check.
      return (dsdbm_trunkingKey_t) field.get_ValueLong(recordNumber);
    }

    public virtual bool CheckForDiallingMismatch(Iprovider provider, ITransMessage messenger)
    {
      // The same record number is used to index three different items, so their record numbering
      // has to line up.
      foreach (var portConfigurationRecordNumber in provider.Items[(int) dsdbm_items_main.DSDBM_NETWORK_RECORD].RecordNumbers)
      {
        // Each flag counts as set only when its stored value is exactly 1.
        var transmitWhileDialling = provider.Items[(int) dsdbm_items_main.DSDBM_DTMF_PATCH_CALL_DIALLING_WITH_PTT_ENABLED]["DSDBM_DTMF_PATCH_CALL_DIALLING_WITH_PTT_ENABLED"].get_ValueLong(portConfigurationRecordNumber) == 1;
        var overDialModifyParams = provider.Items[(int) dsdbm_items_main.DSDBM_NETWORK_APCO_RECORD]["DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE"].get_ValueLong(portConfigurationRecordNumber) == 1;
        if (transmitWhileDialling && overDialModifyParams)
        {
          var networkName = provider.Items[(int) dsdbm_items_main.DSDBM_NETWORK_RECORD]["DSDBM_NETWORK_NAME_FOR_SERVICE_KIT"].get_ValueString(portConfigurationRecordNumber);
          // The warning names the first network that conflicts, and the scan stops there with
          // false.
          messenger.MsgBox(Resources.CannotHaveDtmfOverdialAndTiaOverdial, MsgBoxStyle.Exclamation, networkName);
          return false;
        }
      }

      // This is reached only when no network record has both flags set.
      return true;
    }
  }
}
