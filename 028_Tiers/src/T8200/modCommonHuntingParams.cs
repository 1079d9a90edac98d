using Types;
using ComVectorLib1;

namespace Tiers.T8200
{
    /// <summary>
    /// This module contains routines that are common to more than one panel, such as Scanning, that have a need for
    /// hunting fields.
    /// </summary>
    public static class modCommonHuntingParams
    {
        public static void CopyVirtualHuntingItemToRaw(Itier tier)
        {
            Iprovider provider = tier.CurrentProvider;
            // The current network ID is read from record 1 and used as a record number into item
            // 106 to get the tracker index that filters the hunt records.
            int networkID = provider.Items[1107].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
            int mptTrackerIndex = provider.Items[106].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(networkID);
            // since this whole item will refer to the same network, empty it, and refill the normal hunt channel list item record(s) with the appropriate records from the hunt params
            IdbItem normHuntItem = provider.Items[109];
            IdbItem hcResultsItem = provider.Items[1209];
            // Only the records of this network are emptied before the working copy is appended, so
            // records of other networks stay and the copy cannot duplicate this network.
            normHuntItem.EmptyItemByFilterLong("DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID", mptTrackerIndex, true);
            hcResultsItem.CopyToItem(normHuntItem);
            // Non-applicable channels are copied only when both items exist; & evaluates both
            // checks either way.
            if (provider.Items.Exists(110) & provider.Items.Exists(1210))
            {
                IdbItem norchansItem = provider.Items[110];
                IdbItem hcNonAppChansItem = provider.Items[1210];
                norchansItem.EmptyItemByFilterLong("DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID", mptTrackerIndex, true);
                hcNonAppChansItem.CopyToItem(norchansItem);
            }
        }

    }
}
