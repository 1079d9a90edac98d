/*
 * Handles Bluetooth device deletions locally, running the Bluetooth post-delete step and returning
 * true without the delegate. Every other grid goes to the delegate tier's post-delete processing.
 */
using Types;

namespace Tiers.Tx9400
{
    internal static class Tx9400PostDeleteProcessing
    {
        public static bool RecordDeleted(Itier tier, Itier delegateTier, Iprovider provider, string gridId, string uiid, int deletedRecordNumber)
        {
            switch (gridId)
            {
                case "WirelessHeadsetDevices":
                    TierSupport.gobjLocalTier.Bluetooth.PostDeleteProcessing(provider);
                    return true;
            }

            return delegateTier.ProviderOwner.PostDeleteProcessing(provider, gridId, uiid, deletedRecordNumber);
        }
    }
}
