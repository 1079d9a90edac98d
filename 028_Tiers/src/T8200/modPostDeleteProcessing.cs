/*
 * After a grid row is deleted, runs follow-up work chosen by the grid ID. Zone deletes update
 * selectors, correct zone order and refresh the zone label grid. The other listed grids each hand
 * off to one handler on gobjLocalTier.
 */
using Tiers;
using Tiers.T8100;
using TierSupport;
using Types;
using XpaCore;

namespace Tiers.T8200
{
	internal static class modPostDeleteProcessing
	{
		public static bool RecordDeleted(Types.Itier tier, Types.Itier delegateTier, Types.Iprovider provider, string gridId, string uiid, int deletedRecordNumber)
		{
			bool recordDeleted = false;
			bool supported = false;
			string grdName = gridId;

				switch (grdName)
				{
					case "Zones":

						// Selector updates need item 220 in the current provider's partition; the
						// zone order correction below runs either way.
						if (((IPartitionReader)tier.CurrentProvider).Items.Exists(220))
						{
							gobjLocalTier.Selectors.OnPostDeleteZoneProcessing(tier);
							gobjLocalTier.ThreeWaySelector.OnPostDeleteZone(tier);
						}

                        gobjLocalTier.ZoneIdInvariant.CorrectSortOrderAndSequence(provider);

						tier.Messenger.RefreshGridByUIID("ZoneLabel");
						break;
					case "TrunkChannelBlocks" :
						supported = true;
						recordDeleted = gobjLocalTier.TrunkedChannelBlocks.AfterDeleteTrunkedChannelBlock(tier, deletedRecordNumber);
						break;
					case "grdNATLists":
						gobjLocalTier.NetworkAddressTranslation.OnNATListChanged(tier);
						return true;

					case "TalkGroups":
						return gobjLocalTier.Talkgroups.OnPostDeleteProcessing(tier);

                    case "ReportTriggers":
                        return gobjLocalTier.GPS.PostDeleteProfile(tier.CurrentProvider, tier.Messenger);

				}

			// Zones and unknown grids leave supported false, so they also get the delegate tier's
			// default handling.
			if (!supported)
				return delegateTier.ProviderOwner.PostDeleteProcessing(provider, gridId, uiid, deletedRecordNumber);
			else
				return recordDeleted;
		}
	}
}
