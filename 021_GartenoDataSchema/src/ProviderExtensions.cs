/*
 * Gives each provider lazily created, cached Torso and Head objects, built from its TorsoPartition
 * and HeadPartition, so every call for the same provider returns one shared instance. ClearLookup
 * resets these caches together with the calibration cache, after which the next call builds new
 * objects.
 */
using System.Collections.Generic;
using Garteno.DataSchema.Calibration;
using Garteno.DataSchema.Head;
using Garteno.DataSchema.Torso;
using Types;

namespace Garteno.DataSchema
{
   public static class ProviderExtensions
   {
      /// <summary>
      /// Objects already handed out stay with their holders; only lookups made after this call get
      /// fresh instances.
      /// </summary>
      public static void ClearLookup()
      {
         _torsoLookup.Clear();
         _headLookup.Clear();
         CalibrationProviderExtensions.CalibrationLookup.Clear();
      }

      private static Dictionary<Iprovider, Torso.Torso> _torsoLookup = new Dictionary<Iprovider, Torso.Torso>();
      public static Torso.Torso Torso(this Iprovider provider)
      {
         Torso.Torso ret;
         if (!_torsoLookup.TryGetValue(provider, out ret))
         {
            ret = new Torso.Torso(provider.TorsoPartition);
            _torsoLookup.Add(provider, ret);
         }

         return ret;
      }

      private static Dictionary<Iprovider, Head.Head> _headLookup = new Dictionary<Iprovider, Head.Head>();
      public static Head.Head Head(this Iprovider provider)
      {
         Head.Head ret;
         if (!_headLookup.TryGetValue(provider, out ret))
         {
            ret = new Head.Head(provider.HeadPartition);
            _headLookup.Add(provider, ret);
         }

         return ret;
      }
   }
}
