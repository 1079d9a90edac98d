/*
 * Runs 9400-specific work after a record is added or inserted in a grid, chosen by grid id. A true
 * result marks the grid as handled here. A false result makes the provider owner go on to the
 * delegate tier's own post-add or post-insert processing.
 */
using Garteno.DataSchema;
using Types;

namespace Tiers.Tx9400
{
    internal static class Tx9400PostAddProcessing
    {
        public static bool CheckAddedRecord(Itier tier, Itier delegateTier, Iprovider provider, string gridId)
        {
            var result = true;
            switch (gridId)
            {
                // Wi-Fi profile adds need no extra work but still return true, so the provider
                // owner does not call the delegate for them.
                case "WifiProfiles":
                    break;

                case "ScanGroups":
                    // The delegate's own scan-group processing runs first, and the threshold is
                    // copied only if it succeeds.
                    result = delegateTier.ProviderOwner.PostAddProcessing(provider, gridId);
                    if (result)
                    {
                        IdbItem globalScanningThresholdItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_GLOBAL_SCANNING_THRESHOLD];
                        // Copies the global threshold from the miscellaneous-information record
                        // into the scanning-threshold field. The record index used is the global
                        // scanning threshold item's RecordCount.
                        globalScanningThresholdItem.Fields[dsd_dsdbm.DSDBM_SCANNING_THRESHOLD].set_ValueLong(globalScanningThresholdItem.RecordCount, tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_MISCELLANEOUS_INFORMATION_R].Fields[dsd_dsdbm.DSDBM_GLOBAL_SCANNING_THRESHOLD].get_ValueLong());
                    }

                    break;

                case "OtapProfiles":
                    TierSupport.gobjLocalTier.Otap.OnAddProfile(tier);
                    break;

                case "WirelessHeadsetDevices":
                    // Bluetooth device adds return the Bluetooth handler's own result directly.
                    return TierSupport.gobjLocalTier.Bluetooth.PostAddProcessingBluetoothDevice(provider, tier.Messenger);

                default:
                {
                    // Any other grid returns false, so the caller defers to the delegate.
                    result = false;
                    break;
                }
            }

            return result;
        }

        public static bool CheckInsertedRecord(Itier tier, Itier delegateTier, Iprovider Provider, string gridId, int recordNumber)
        {
            // The UI-update flag is saved so that the finally block restores it even if the switch
            // throws.
            bool origUpdateUIOnFieldChange = tier.CurrentProvider.UpdateUIOnFieldChange;
            bool retStatus;
            try
            {
                // UI updates on field changes are switched off while the insert is handled.
                tier.CurrentProvider.UpdateUIOnFieldChange = false;
                switch (gridId)
                {
                    case "WifiProfiles":
                        retStatus = true;
                        break;
                    default:
                        retStatus = false;
                        break;
                }
            }
            finally
            {
                tier.CurrentProvider.UpdateUIOnFieldChange = origUpdateUIOnFieldChange;
            }

            return retStatus;
        }
    }
}
