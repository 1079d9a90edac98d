/*
 * Declares class-level static state for BackwardsCompatibility: two part constants, temporary item
 * and provider references, a flag and an optional integer setting, all kept between calls.
 */
using System.Runtime.CompilerServices;
using Types;

namespace Tiers.Tx9100
{
	internal static partial class BackwardsCompatibility
	{
		/// <summary>
		/// The torso and head part codes differ, 0 and 1.
		/// </summary>
		private const short cTORSO_PART = 0;
		private const short cHEAD_PART = 1;
		private static IdbItem static_BackwardsCompatibility_objTempSiteMembers;
		private static Iprovider static_BackwardsCompatibility_objTempDb;
		private static IdbItem static_BackwardsCompatibility_objTempControlChannels;
		private static IdbItem static_BackwardsCompatibility_objTempTrunkingParametersItem230;
		private static bool _generateCrossbandControlChannelLabels;
		/// <summary>
		/// This starts as null until something assigns it, so null means no value yet.
		/// </summary>
		private static int? _DSDBM_APCO_ENHANCED_LSM_ADJACENT_CHANNEL_FILTER;
	}
}
