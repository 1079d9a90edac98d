/*
 * Holds one constant: a pipe-delimited list of thirteen two-character codes.
 */
#pragma warning disable
namespace Tiers.CalTmaTpa
{
   internal static class modProjectConstants
    {
      #region Other Constants
      public const string gcstrBandList = "A4|B1|C0|D1|G2|H5|H6|H7|K5|H4|L3|C2|HB";
      #endregion
   }
}
