/*
 * Adjusts a configuration after it has been moved from one tier to another.
 * PreparePostTransferProcessing sets up network records on the destination when the source tier
 * name matches a pattern. PostProcessTransferredTier resets the destination's database version and
 * schema name, then applies conversions chosen by the pair of source and destination tier names.
 * Every path through PostProcessTransferredTier returns true.
 */
using System.Linq;
using Types;
using XpaCore.CommonTier;
using XpaCore;
using Garteno.XpaPublicInterface;

namespace Tx9400
{
    internal static class modPostTransferProcessing
    {
        public static bool PostProcessTransferredTier(ItierInfo sourceTierInfo, ItierInfo destTierInfo, Itier destTier)
        {
            Iprovider sourceProvider = sourceTierInfo.CurrentVersion.Provider;
            Iprovider destProvider = destTierInfo.CurrentVersion.Provider;

            IdbPartition destMainPartition = destProvider.HeadPartition;

            // Force the schema name to the current version.
            destProvider.Items[(int)dsdbm_items_main.DSDBM_VERSION].Fields["Databaseversion"].ResetToDefault(1);
            // The version field is reset at record 1 in both the provider's own items and its head
            // partition.
            destMainPartition.Items[(int)dsdbm_items_main.DSDBM_VERSION].Fields["Databaseversion"].ResetToDefault(1);
            PostTransferProcessing.ResetSchemaName(destProvider);
            // The switch key joins the two tier names with "->". A pair that matches no case
            // returns true with no conversion, like the listed pairs that need no work.
            switch (sourceTierInfo.TierName + "->" + destTierInfo.TierName)
            {
                case "TM9000->TP9400":
                case "TM9000->TP9480":
                    {
                        /* ITER(0) Req 219970 When transferring a TM9000 (or 9100) profile
                         * to a handheld TP9400 in APCO25, the Emergency type stealth, MDC Stealth, 
                         * will be replaced by Emergency Alarm, non-stealth
                         */
                        TierSupport.gobjLocalTier.LoneWorker.ReplaceStealthLoneWorkerEmergencyTypeToNonStealth(destProvider);
                        /* ITER(0) Req 219970 When downgrading from a mobile to handheld, the gps baud rate should not be 'Automatic' */
                        TierSupport.gobjLocalTier.SerialPortSettings.EnsureBaudRateValidForPortableGps(destProvider);
                        return true;
                    }
                case "TP9000->TM9400":
                case "TP9000->TM9480":
                    return true;
                case "TM9000->TM9400":
                case "TP9000->TP9400":
                case "TM9000->TM9480":
                case "TM9400->TM9480":
                case "TP9000->TP9480":
                case "TP9400->TP9480":
                    return true;
                case "TM9400->TP9400":
                case "TM9480->TP9480":
                case "TM9400->TP9480":
                    {
                        // These pairs run the same lone-worker and GPS baud-rate conversions as
                        // the first group. Before those, they send a notice about the internal PTT
                        // option, which is given both the source and the destination provider.
                        TierSupport.gobjLocalTier.Ptt.NotifyInternalOptionPttNotAvailable(destTier, sourceProvider, destProvider);
                        TierSupport.gobjLocalTier.LoneWorker.ReplaceStealthLoneWorkerEmergencyTypeToNonStealth(destProvider);
                        TierSupport.gobjLocalTier.SerialPortSettings.EnsureBaudRateValidForPortableGps(destProvider);
                        return true;
                    }
                case "TP9400->TM9400":
                case "TP9480->TM9480":
                case "TP9400->TM9480":
                    // For these pairs, the destination's Bluetooth options are reset after a
                    // Bluetooth PTT notice that is given both providers.
                    TierSupport.gobjLocalTier.Ptt.NotifyBlueToothPttNotAvailable(destTier, sourceProvider, destProvider);
                    TierSupport.gobjLocalTier.Bluetooth.ResetAllBluetoothOptions(destProvider);
                    return true;
                case "TM9300->TM9480":
                case "TM9300->TP9480":
                case "TP9300->TM9480":
                case "TP9300->TP9480":
                    return true;
                default:
                    return true;
            }
        }

        /// <summary>
        /// Prepare for post transfer processing.
        /// </summary>
        public static void PreparePostTransferProcessing(ItierInfo sourceTierInfo, ItierInfo destTierInfo)
        {
            Iprovider destProvider = destTierInfo.CurrentVersion.Provider;

            // Init network parameters only when transferring from a 9000 series tier
            if (System.Text.RegularExpressions.Regex.IsMatch(sourceTierInfo.TierName, "T[MP]9000"))
            {
                TierSupport.gobjLocalTier.ChannelProfiles.InitialiseNetworkRecordsForNewItem(destProvider, dsdbm_items_main.DSDBM_NETWORK_RADIO_SYSTEM);
            }
        }
    }
}
