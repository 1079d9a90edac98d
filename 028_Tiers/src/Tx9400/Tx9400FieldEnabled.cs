using System.Linq;
using GlobalDefines = Types.GlobalDefines;
using TerminalSupport.Engines;
using TerminalSupport;
using DataSchemaDef = Types.DataSchemaDef;

namespace Tiers.Tx9400
{
  internal static class Tx9400FieldEnabled
  {
    /// <summary>
    /// Applies the logic to determine if UI controls should be enabled and disabled
    /// </summary>
    /// <example>The callbacks are keyed by UIID and processed by Tx9100Validator.GetEnabledStateByUIID(uiid, recordNumber)</example>
    public static bool GetEnabledStateByUIID(Types.Itier tier, Types.Itier delegateTier, string uiid, int recordNumber = 1)
    {
      // If Synchronize Database Mode is LOGICAL ALL PARTITIONS, be able to see all record. Usually 0 for invalid index which is never used in Logical Db Sync
      if (recordNumber == 0)
      {
        // Record 0 is never a valid record index, so the control is shown as disabled.
        return false;
      }

      // Any UIID containing "_WIFI_" goes to the Wifi rules before the switch, so WiFi UIIDs
      // cannot be overridden there.
      if (uiid.Contains("_WIFI_"))
        return TierSupport.gobjLocalTier.Wifi.GetEnabledStateByUIID(tier, uiid, recordNumber);

      switch (uiid.ToUpperInvariant())
      {
        case "DSDBM_SCANNING_THRESHOLD":
          // The group's threshold can only be edited while "use global" is off. Otherwise the
          // global value drives it.
          return tier.CurrentProvider.Items[(int) GlobalDefines.dsdbm_ITEM_t.DSDBM_SCANNING_GROUPS].Fields[GlobalDefines.dsdbm_DSD_FIELD_t.DSDBM_SCANNING_THRESHOLD_USE_GLOBAL.ToString()].get_ValueLong(recordNumber) == (int) XpaCore.CommonTier.CptEnum_ec.enum_ec_false;
        case "DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING":
          return TierSupport.gobjLocalTier.Bluetooth.ShouldConfirmBeforeConnectingBeEnabled(tier.CurrentProvider, recordNumber);
        case "DSDBM_BLUETOOTH_ALLOW_ONLY_NAMED_DEVICES":
          return TierSupport.gobjLocalTier.Bluetooth.HasDevices(tier.CurrentProvider);
        case "DSDBM_APCO_TRUNKED_CHANNEL_TYPE":
          // The channel type belongs to a control channel record, so phase 2 is looked up on the
          // current network's profile, not on recordNumber.
          int networkNumber = tier.CurrentProvider.Items[(int)DataSchemaDef.dsdbm_ITEM_t.CurrentNetworkNr.ITEM].Fields[DataSchemaDef.dsdbm_DSD_FIELD_t.CurrentNetworkNr.FIELD].get_ValueLong(1);
          if (TierSupport.gobjLocalTier.TrunkedNetwork.IsPhase2OperationEnabled(tier.CurrentProvider, networkNumber))
          {
            return TierSupport.gobjLocalTier.TrunkedNetwork.ValidateForTrunkingKey(tier);
          }
          return false;
        case "DSDBM_APCO_TRUNKED_PHASE2_OPERATION":
          return TierSupport.gobjLocalTier.TrunkedNetwork.ValidateForTrunkingKey(tier);
        case "DSDBM_APCO_TRUNKED_PHASE2_INVALID_SACCH_BURST_LIMIT":
          // In this case recordNumber is the profile record, so phase 2 is looked up on the
          // profile itself.
          if (TierSupport.gobjLocalTier.TrunkedNetwork.IsPhase2OperationEnabled(tier.CurrentProvider, recordNumber))
          {
            return TierSupport.gobjLocalTier.TrunkedNetwork.ValidateForTrunkingKey(tier);
          }
          return false;
      }

      // Any UIID not handled above falls back to the delegate tier's validator.
      return delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNumber);
    }
  }
}
