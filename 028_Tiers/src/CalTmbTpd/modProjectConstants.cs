/*
 * Holds the same pipe-delimited code list with three more codes appended.
 */
#pragma warning disable
namespace Tiers.CalTmbTpd
{
   internal static class modProjectConstants
    {
      #region Other Constants
      public const string gcstrBandList = "A4|B1|C0|D1|G2|H5|H6|H7|K5|H4|L3|C2|HB|K7|H1|G1";
      #endregion
   }
}
