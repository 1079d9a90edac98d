/*
 * Adds APCO P25 phase 2 checks on top of the Tx9100 trunked network logic. It reads the phase 2
 * flag of the APCO trunked profile table and the channel types of its control channel table. The
 * per-record reader feeds the any-profile check, and the backwards compatibility validation uses
 * that check. Each failed validation shows a warning and returns false.
 */
using System.Linq;
using Tiers.Tx9100;
using CommonDataSchema = Types.GlobalDefines;

namespace Tiers.Tx9400
{
  public class P25Trunked : Tx9100.P25Trunked
  {
     /// <summary>
     /// True only when the stored flag equals the enabled enum value; any other stored value counts
     /// as disabled.
     /// </summary>
     public virtual bool IsPhase2OperationEnabled(Types.Iprovider provider, int recordNumber)
     {
       Types.IdbItem profileTable = provider.Items[(int)CommonDataSchema.dsdbm_ITEM_t.DSDBM_NETWORK_APCO_TRUNKED];
       return profileTable.Fields[CommonDataSchema.dsdbm_DSD_FIELD_t.DSDBM_APCO_TRUNKED_PHASE2_OPERATION.ToString()].get_ValueLong(recordNumber) == (int)XpaCore.CommonTier.dsdbm_enable_t.true_;
     }

     public virtual bool Phase2OperationIsEnabledOnAtLeastOneProfile(Types.Iprovider provider)
     {
       Types.IdbItem profileTable = provider.Items[(int)CommonDataSchema.dsdbm_ITEM_t.DSDBM_NETWORK_APCO_TRUNKED];
       // Only profiles that IsProfileTrunked accepts are counted. Any stops at the first match,
       // and an empty table yields false.
       return profileTable.RecordNumbers.Where(record => IsProfileTrunked(provider, record) && IsPhase2OperationEnabled(provider, record)).Any();
     }

     public virtual bool ValidatePhase2Operation(Types.Iprovider provider, Types.ITransMessage messenger, Garteno.DataSchema.dsdbm_enable_t value, int recordNumber)
     {
       Types.IdbItem controlChannelTable = provider.Items[(int)CommonDataSchema.dsdbm_ITEM_t.DSDBM_NETWORK_APCO_TRUNKED_CONTROL];
       Types.IdbField channelTypeField = controlChannelTable.Fields[CommonDataSchema.dsdbm_DSD_FIELD_t.DSDBM_APCO_TRUNKED_CHANNEL_TYPE.ToString()];

       // Only switching phase 2 off is checked, and turning it on always passes. Switching off is
       // refused while Phase2ChannelsExist finds a control channel whose type equals enum_ec_true.
       if (value == Garteno.DataSchema.dsdbm_enable_t.false_ && Phase2ChannelsExist(channelTypeField))
       {
           string type = controlChannelTable.Fields[CommonDataSchema.dsdbm_DSD_FIELD_t.DSDBM_APCO_TRUNKED_CHANNEL_TYPE.ToString()].GetEnumString(1);
           messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotDisableP25Phase2OperationBecauseThereAreChannelsOfType_, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, type);
           return false;
       }
       return true;
     }

    public virtual bool Phase2ChannelsExist(Types.IdbField channelTypeField)
    {
      // Scans every record of the channel type field and returns true as soon as one holds
      // enum_ec_true; an empty field yields false.
      return channelTypeField.RecordNumbers.Where(record => channelTypeField.get_ValueLong(record) == (int) XpaCore.CommonTier.CptEnum_ec.enum_ec_true).Any();
    }

    public virtual bool BackwardsCompatibilityValidatePhase2OperationNotEnabled(Types.Iprovider provider, Types.ITransMessage messenger)
    {
      // Any trunked profile with phase 2 enabled blocks the target database version, and the
      // warning names the field by its form label and points to the 9400 trunked form.
      if (Phase2OperationIsEnabledOnAtLeastOneProfile(provider))
      {
        string v = messenger.GetFieldLabel(Garteno.DataSchema.dsdbm_DSD_FIELD_t.DSDBM_APCO_TRUNKED_PHASE2_OPERATION.ToString());
        messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources._NotSupportedInTheTargetDatabaseVersionPleaseReviewEachProfileOnThe_Form, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, v, TerminalSupportSoftwareResources.Properties.Resources.FormName_usrctlAPCOP25Trunked9400);
        return false;
      }
      return true;
    }

    public virtual bool BackwardsCompatibilityValidatePhase2ProfileConfiguration(Types.Iprovider provider, Types.ITransMessage messenger)
    {
      // The provider is cast to IPartitionReader so each table can be indexed by field name
      // directly.
      var profileTable = ((Types.IPartitionReader)provider).Items[(int)CommonDataSchema.dsdbm_ITEM_t.DSDBM_NETWORK_APCO_TRUNKED];
      var phase2Operation = profileTable[CommonDataSchema.dsdbm_DSD_FIELD_t.DSDBM_APCO_TRUNKED_PHASE2_OPERATION.ToString()];
      var individualCalls = ((Types.IPartitionReader)provider).Items[(int)XpaCore.dsdbm_items_main.DSDBM_NETWORK_CMN_ACTIVE_NETWORKS][CommonDataSchema.dsdbm_DSD_FIELD_t.DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE.ToString()];
      var phoneCalls = ((Types.IPartitionReader)provider).Items[(int)CommonDataSchema.dsdbm_ITEM_t.DSDBM_NETWORK_APCO][CommonDataSchema.dsdbm_DSD_FIELD_t.DSDBM_NETWORK_APCO_PHONE_CALL.ToString()];
      // One record number r indexes all three tables. This assumes that the APCO trunked, network
      // and APCO tables line up record by record.
      if (phase2Operation.RecordNumbers.Any(r => phase2Operation.get_ValueLong(r) == (int) XpaCore.CommonTier.dsdbm_enable_t.true_ &&
        (individualCalls.get_ValueLong(r) == (int)XpaCore.CommonTier.dsdbm_enable_t.true_ || phoneCalls.get_ValueLong(r) != (int)XpaCore.CommonTier.networkAPCOPhoneCall_ec.networkAPCOPhoneCall_notallowed)))
      {
        // Example: a record with phase 2 enabled and individual call TX disabled still fails here
        // if its phone call setting is anything other than not allowed.
        messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.IndividualCallsAndPhoneCallsOnPhase2ProfilesAreNotSupportedInTheTargetDatabaseVersion, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
        return false;
      }
      return true;
    }
  }
}
