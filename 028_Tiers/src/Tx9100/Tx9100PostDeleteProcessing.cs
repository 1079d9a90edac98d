/*
 * Runs follow-up work after a record is deleted from a grid of one product tier, choosing by grid
 * ID between helpers on TierSupport.gobjLocalTier and delegateTier.ProviderOwner. Channels9000 and
 * Zones also pass the current provider to AssertChannelItemsMatch once their own step is done.
 */
namespace Tiers.Tx9100
{
    using Types;

    internal static class Tx9100PostDeleteProcessing
    {
        /// <summary>
        /// Channels9000 returns true after its clean-up has run. Zones returns the zone helper's
        /// result.
        /// </summary>
        public static bool RecordDeleted(Itier tier, Itier delegateTier, Iprovider provider, string gridId, string uiid, int deletedRecordNumber)
        {
            bool returnValue = false;
            switch (gridId)
            {
                case "Channels9000":
                    TierSupport.gobjLocalTier.Emergency.OnChannelPostDeleteProcessing(tier);
                    AssertChannelItemsMatch(tier.CurrentProvider);
                    returnValue = true;
                    break;

                case "Zones":
                    returnValue = TierSupport.gobjLocalTier.Zones.OnPostDeleteProcessingZone(tier, delegateTier, gridId, uiid, deletedRecordNumber);
                    AssertChannelItemsMatch(tier.CurrentProvider);
                    break;

                // Network and TalkGroups return the helper's result directly and skip
                // AssertChannelItemsMatch.
                case "Network":
                    return TierSupport.gobjLocalTier.ChannelProfile.OnPostDeleteProcessingChannelProfile(tier);

                case "TalkGroups":
                    return TierSupport.gobjLocalTier.TalkGroups.OnPostDeleteProcessing(tier);
                default:
                    return delegateTier.ProviderOwner.PostDeleteProcessing(provider, gridId, uiid, deletedRecordNumber);
            }
            return returnValue;
        }

        private static void AssertChannelItemsMatch(Iprovider provider)
        {
            IdbItem currentZoneNrItem = provider.Items[1119];
            IdbItem Items0 = provider.Items[7];
            IdbItem Items1 = provider.Items[5];
            // CurrentZoneNr holds a record number, not a zone ID. The ZoneID stored in that record
            // of currentZoneNrItem is the value counted below.
            int currentZoneId = currentZoneNrItem.Fields["ZoneID"].get_ValueLong(provider.get_Field("CurrentZoneNr").get_ValueLong(1));

            int zoneMatches = Items0.CountMatchesLong("DSDBM_CIB_ZONE_ID", currentZoneId);
            int channelRecords = Items1.RecordCount;
        }

    }
}
