/*
 * Decides whether a UI field is enabled, based on its UIID and record number. Record 0 and Wi-Fi
 * fields are dealt with before the switch. Listed fields follow tier-specific rules based on voice
 * annunciation, scan-group, Bluetooth and trunking settings. Any other UIID is answered by the
 * delegate tier's validator.
 */
using System;
using System.Linq;
using Types;
using XpaCore.CommonTier;
using XpaCore;
using Garteno.DataSchema;
using dsdbm_items_main = XpaCore.dsdbm_items_main;

namespace Tx9400
{
    static class modvalTx9400FieldEnabled
    {
        public static bool GetEnabledStateByUIID(Itier tier, Itier delegateTier, string uiid, int recordNumber = 1)
        {
            // Ensure that our base implementation doesn't blow with an invalid record number.
            // Invalid record numbers are general in empty grids, so we just need to return false
            if (recordNumber == 0)
            {
                return false;
            }

            // Special case for adaptive WIFI tabs
            if (uiid.Contains("_WIFI_"))
            {
                return TierSupport.gobjLocalTier.Wifi.GetEnabledStateByUIID(tier, uiid, recordNumber);
            }

            // Upper-casing lets the case labels match whatever case the caller used.
            switch (uiid.ToUpper())
            {
                case "DSDBM_ANNUNCIATE_CHANNEL_ON_STARTUP":
                case "DSDBM_ANNUNCIATE_BATTERY_ON_STARTUP":
                case "DSDBM_VOICE_ANNUNCIATION_INITIAL_STATE":
                case "DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE":
                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT":
                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW":
                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD":
                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL":
                case "DSDBM_CHANNEL_VA_FILENAME":
                    // These fields follow the global voice annunciation switch, read from record
                    // 1. They are enabled only when it equals the enabled value.
                    return tier.CurrentProvider.get_Field("DSDBM_VOICE_ANNUNCIATION").get_ValueLong(1) == (int)dsdbm_enable_t.DSDBM_ENABLED;
                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT_PLAY":
                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW_PLAY":
                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD_PLAY":
                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL_PLAY":
                case "DSDBM_CHANNEL_VA_FILENAME_PLAY":
					// Play buttons are enabled only when the annunciation for that field and
					// record exists.
					return TierSupport.gobjLocalTier.VoiceAnnunciation.AnnunciationExists(tier, uiid, recordNumber);
                case "DSDBM_SCANNING_THRESHOLD":
                    // The per-group threshold can be edited only when the group is set not to use
                    // the global threshold.
                    return tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_SCAN_GROUP_SCAN_GROUP].Fields["DSDBM_SCANNING_THRESHOLD_USE_GLOBAL"].get_ValueLong(recordNumber) == (int)dsdbm_enable_t.DSDBM_DISABLED;
                case "DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING":
                    return TierSupport.gobjLocalTier.Bluetooth.ShouldConfirmBeforeConnectingBeEnabled(tier.CurrentProvider, recordNumber);
                case "DSDBM_APCO_TRUNKED_CHANNEL_TYPE":
                    // The network number comes from record 1 of the current-channel item, not from
                    // recordNumber. If Phase 2 is off on that network, the break leads to the
                    // final false.
                    int currentNetwork = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_NETWORK_CURRENT_CHANNEL].Fields["CurrentNetworkNr"].get_ValueLong(1);
                    if (TierSupport.gobjLocalTier.TrunkedNetwork.IsPhase2OperationEnabled(tier.CurrentProvider, currentNetwork))
                        return TierSupport.gobjLocalTier.TrunkedNetwork.ValidateForTrunkingKey(tier, false);
                    break;
                case "DSDBM_APCO_TRUNKED_PHASE2_OPERATION":
                    return TierSupport.gobjLocalTier.TrunkedNetwork.ValidateForTrunkingKey(tier, false);
                case "DSDBM_APCO_TRUNKED_PHASE2_INVALID_SACCH_BURST_LIMIT":
                    // Here recordNumber itself is passed as the network number.
                    if (TierSupport.gobjLocalTier.TrunkedNetwork.IsPhase2OperationEnabled(tier.CurrentProvider, recordNumber))
                        return TierSupport.gobjLocalTier.TrunkedNetwork.ValidateForTrunkingKey(tier, false);
                    break;
                default:
                    return delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNumber);
            }
            return false;
        }
    }
}
