using System;
using Types;
using TierSupport;

namespace Tiers.Tx9100
{
	///<Summary>
	/// Tx9100Trigger is the class containing all the triggers which are triggered by name.
	///</Summary>
	internal static class Tx9100Trigger
	{
		///<summary>
		/// This function acts as a filter, checks if the trigger exists in the tiers repertoire.
		/// Passes the trigger to the parent if not.
		///</summary>
        public static bool ExecuteByTriggerID(string triggerId, int recordNumber, Itier tier, Itier delegateTier, params object[] arguments)
		{
			// Only the copy-to-all-profiles trigger is handled here, and it always reports
			// success. Every other trigger, along with its arguments, goes to the delegate.
			switch(triggerId.ToUpperInvariant())
			{
				case "COPYTOALLPROFILESTRIGGER":
				{
					gobjLocalTier.ChannelProfile.OnCopyIdToAllProfiles(tier,recordNumber);
					return true;
				}
				default:
				{
                    return delegateTier.Validator.ExecuteByTriggerID(triggerId, recordNumber, arguments);
				}
			}
		}
	}
}
