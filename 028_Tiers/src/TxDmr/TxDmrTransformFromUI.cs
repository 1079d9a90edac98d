/*
 * Handles a field value coming back from the UI, chosen by its mapping ID. IDs 1017 and 1100 run a
 * lone-worker or birdie handler first; the other listed IDs need no work; unlisted IDs return
 * false.
 */
using Tiers.CommonTierBase;
using Types;

namespace Tiers.TxDmr
{
	static class TxDmrTransformFromUI
	{
		public static bool TransformFromUI(Itier tier, Iprovider provider, IdbField field, int recordNumber)
		{
			switch (field.MappingID)
			{
				case 1017:
					TierSupport.gobjLocalTier.LoneWorker.TransformFromUi(provider, field.UIID, recordNumber);
					// The goto reaches the shared return true, so these IDs also count as handled.
					goto case 1013;
				case 1100:
					TierSupport.gobjLocalTier.Birdie.SetIsBirdieChannel(provider, recordNumber);
					goto case 1013;
				case 1013:
				case 1014:
				case 1015:
                case 1019:
                case 1200:
                    return true;
			}

			return false;
		}
	}
}
