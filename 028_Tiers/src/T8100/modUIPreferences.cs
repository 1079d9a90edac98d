using System;
using Types;
namespace Tiers.T8100
{
	static class modUIPreferences
	{
		/// <summary>
		/// Gets the PA timer.
		/// </summary>
		/// <param name="provider">The provider.</param>
		public static void GetPATimer(Iprovider provider)
		{
			// The raw value is in seconds and the display value in minutes; integer division drops
			// the remainder, so 150 s shows as 2.
			provider.get_Field("34.PATimer").set_ValueLong(1, Convert.ToInt32(provider.get_Field("34.PATimerRaw").get_ValueLong(1) / 60));
		}

		/// <summary>
		/// Sets the PA timer.
		/// </summary>
		/// <param name="provider">The provider.</param>
		public static void SetPATimer(Iprovider provider)
		{
			// Minutes become seconds, e.g. 2 gives 120. Record 1 is always used for both fields.
			provider.get_Field("34.PATimerRaw").set_ValueLong(1, provider.get_Field("34.PATimer").get_ValueLong(1) * 60);
		}
	}
}
