/*
 * Handles a field value going to the UI, chosen by its mapping ID. Only 1017 runs a handler; the
 * other listed IDs, 1100 included, return true with no work, and unlisted IDs return false.
 */
using Tiers.CommonTierBase;
using Types;

namespace Tiers.TxDmr
{
	static class TxDmrTransformToUI
	{
		public static bool TransformToUI(Itier tier, Iprovider provider, IdbField field, int recordNumber)
		{
			switch (field.MappingID)
			{
				case 1017:
					TierSupport.gobjLocalTier.LoneWorker.TransformToUi(provider, field.UIID, recordNumber);
					goto case 1013;
				case 1013:
				case 1014:
                case 1015:
				case 1019:
                case 1100:
                case 1200:
					return true;
			}

			return false;
		}
	}
}
