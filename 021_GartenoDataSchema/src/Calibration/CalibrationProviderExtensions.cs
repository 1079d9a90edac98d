/*
 * Lazily builds one Calibration per provider from its CalibrationPartition and keeps it in a
 * shared static dictionary, so repeated calls return the same instance until
 * ProviderExtensions.ClearLookup empties it.
 */
using System.Collections.Generic;
using Types;

namespace Garteno.DataSchema.Calibration
{
   public static class CalibrationProviderExtensions
   {
      internal static Dictionary<Iprovider, Calibration> CalibrationLookup = new Dictionary<Iprovider, Calibration>();
      public static Calibration Calibration(this Iprovider provider)
      {
         Calibration ret;
         if (!CalibrationLookup.TryGetValue(provider, out ret))
         {
            ret = new Calibration(provider.CalibrationPartition);
            CalibrationLookup.Add(provider, ret);
         }

         return ret;
      }
   }
}
