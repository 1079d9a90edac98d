/*
 * Handles post-delete work by grid ID. Deleting a wireless headset device returns true with no
 * further work. Every other grid passes the provider, IDs and deleted record number to the
 * delegate tier's provider owner and returns its result.
 */
using Types;
using XpaCore;

namespace Tx9400
{
    static class modPostDeleteProcessing
    {
        public static bool RecordDeleted(Itier tier, Itier delegateTier, ref Iprovider objProvider, string strGridID, string strUIID, int lngDeletedRecordNr)
        {
            switch (strGridID)
            {
                case "WirelessHeadsetDevices":
                    {
                        return true;
                    }
                default:
                    {
                        return delegateTier.ProviderOwner.PostDeleteProcessing(objProvider, strGridID, strUIID, lngDeletedRecordNr);
                    }
            }

        }
    }
}
