/*
 * Adjusts a provider after data is transferred from one tier to another.
 * PreparePostTransferProcessing initialises APCO channel-profile network records when the source
 * is a 9000 tier. PostProcessTransferredTier resets the database version and the schema name, then
 * applies fixes chosen by the pair of source and destination tier names.
 */
using System.Text.RegularExpressions;
using Types;
using Garteno.DataSchema;
using Tiers.T8100;

namespace Tiers.Tx9400
{
    internal static class Tx9400PostTransferProcessing
    {
        public static bool PostProcessTransferredTier(ItierInfo sourceTierInfo, ItierInfo destTierInfo, Itier destTier)
        {
            Iprovider sourceProvider = sourceTierInfo.CurrentVersion.Provider;
            Iprovider destProvider = destTierInfo.CurrentVersion.Provider;
            IdbPartition destMainPartition = destProvider.HeadPartition;
            // The version field is reset both in the provider's items and in its head partition's
            // items, so both copies hold the default.
            destProvider.Items[(int)dsdbm_items_main.DSDBM_MISCELLANEOUS_INFORMATION].Fields["Databaseversion"].ResetToDefault(1);

            destMainPartition.Items[(int)dsdbm_items_main.DSDBM_MISCELLANEOUS_INFORMATION].Fields["Databaseversion"].ResetToDefault(1);

            XpaCore.CommonTier.PostTransferProcessing.ResetSchemaName(destProvider);

            // The key joins the two tier names; for example, source "TM9400" and destination
            // "TP9400" give "TM9400->TP9400". Matching is exact and case-sensitive.
            switch (sourceTierInfo.TierName + "->" + destTierInfo.TierName)
            {
                case "TM9000->TP9400":
                case "TM9000->TP9480":
                    // These transfers replace stealth lone-worker emergency types with non-stealth
                    // ones and make the serial baud rate valid for portable GPS.
                    TierSupport.gobjLocalTier.LoneWorker.ReplaceStealthLoneWorkerEmergencyTypeToNonStealth(destProvider);
                    TierSupport.gobjLocalTier.SerialPortSettings.EnsureBaudRateValidForPortableGps(destProvider);
                    return true;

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
                    // These transfers first notify that internal-option PTT is not available, then
                    // make the same lone-worker and baud-rate changes.
                    TierSupport.gobjLocalTier.Ptt.NotifyInternalOptionPttNotAvailable(destTier, sourceProvider, destProvider);
                    TierSupport.gobjLocalTier.LoneWorker.ReplaceStealthLoneWorkerEmergencyTypeToNonStealth(destProvider);
                    TierSupport.gobjLocalTier.SerialPortSettings.EnsureBaudRateValidForPortableGps(destProvider);
                    return true;

                case "TP9400->TM9400":
                case "TP9480->TM9480":
                case "TP9400->TM9480":
                    // These transfers notify that Bluetooth PTT is not available and reset all
                    // Bluetooth options.
                    TierSupport.gobjLocalTier.Ptt.NotifyBlueToothPttNotAvailable(destTier, sourceProvider, destProvider);
                    TierSupport.gobjLocalTier.Bluetooth.ResetAllBluetoothOptions(destProvider);
                    return true;

                case "TM9300->TM9480":
                case "TM9300->TP9480":
                case "TP9300->TM9480":
                case "TP9300->TP9480":
                    return true;

                // Every pair, listed or not, returns true; the pairs listed without calls need
                // nothing beyond the resets above.
                default:
                    return true;
            }
        }

        public static void PreparePostTransferProcessing(ItierInfo sourceTierInfo, ItierInfo destTierInfo)
        {
            Iprovider destProvider = destTierInfo.CurrentVersion.Provider;
            // The pattern is unanchored, so it matches "TM9000" or "TP9000" anywhere in the source
            // name.
            if (Regex.IsMatch(sourceTierInfo.TierName, "T[MP]9000"))
                TierSupport.gobjLocalTier.ChannelProfiles.InitialiseNetworkRecordsForNewItem(destProvider, dsdbm_items_main.DSDBM_CHANNEL_PROFILE_APCO);
        }
    }
}
