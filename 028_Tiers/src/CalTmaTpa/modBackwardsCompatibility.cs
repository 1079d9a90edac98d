/*
 * Converts calibration data between database versions of one radio type when a source key is
 * mapped onto a destination key. Each key ends in a four-character version, and the destination's
 * version is written into its DatabaseVersion field before anything else. The combined
 * "source->dest" text selects the case. The listed pairs that need no change only break, while
 * moves between versions 0084 and 0086 reshape the TX driver bias limit field between a single
 * value and a five-point list. The method returns true for every key pair, including pairs that
 * match no case.
 */
using System;
using ComVectorLib1;
using Microsoft.VisualBasic;
using Types;

namespace Tiers.CalTmaTpa
{
    static class modBackwardsCompatibility
    {

        /// <summary>
        /// DestKey must end in four digits; a non-numeric ending makes Convert.ToInt32 throw
        /// FormatException before any conversion runs.
        /// </summary>
        public static bool BackwardsCompatibility(Itier objTier, string SourceKey, Iprovider SourceProvider, string DestKey, Iprovider DestProvider, bool blnLastBackwardsCompatibilityCall)
        {
            bool BackwardsCompatibility = false;
            int i;
            int lngTemp;
            // A capacity of 5 matches the five points built in the 0084 to 0086 upgrade.
            VLong lngArray = new VLong();
            lngArray.Capacity = 5;

            // Set true before any case is tested and never changed, so the result does not report
            // whether a case matched.
            BackwardsCompatibility = true;

            // For example DestKey "TPA.0086" gives "0086", stored as 86 in record 1.
            DestProvider.Items[47]["DatabaseVersion"].set_ValueLong(1, Convert.ToInt32(Strings.Right(DestKey, 4)));       // need to keep track of what version we are working on

            // For example SourceKey "TMA HP.0084" and DestKey "TMA HP.0086" build "TMA
            // HP.0084->TMA HP.0086"; matching is exact and case-sensitive, so pairs that change
            // radio type or skip versions fall through untouched.
            switch (SourceKey + "->" + DestKey)
            {

                case "TMA STD." + "0082" + "->" + "TMA STD." + "0083":
                case "TMA HP." + "0082" + "->" + "TMA HP." + "0083":
                case "TPA." + "0082" + "->" + "TPA." + "0083":
                case "TMA TB." + "0082" + "->" + "TMA TB." + "0083":
                case "TMA HP TB." + "0082" + "->" + "TMA HP TB." + "0083":

                case "TMA STD." + "0083" + "->" + "TMA STD." + "0082":
                case "TMA HP." + "0083" + "->" + "TMA HP." + "0082":
                case "TPA." + "0083" + "->" + "TPA." + "0082":
                case "TMA TB." + "0083" + "->" + "TMA TB." + "0082":
                case "TMA HP TB." + "0083" + "->" + "TMA HP TB." + "0082":

                case "TMA STD." + "0083" + "->" + "TMA STD." + "0084":
                case "TMA HP." + "0083" + "->" + "TMA HP." + "0084":
                case "TPA." + "0083" + "->" + "TPA." + "0084":
                case "TMA TB." + "0083" + "->" + "TMA TB." + "0084":
                case "TMA HP TB." + "0083" + "->" + "TMA HP TB." + "0084":

                case "TMA STD." + "0084" + "->" + "TMA STD." + "0083":
                case "TMA HP." + "0084" + "->" + "TMA HP." + "0083":
                case "TPA." + "0084" + "->" + "TPA." + "0083":
                case "TMA TB." + "0084" + "->" + "TMA TB." + "0083":
                case "TMA HP TB." + "0084" + "->" + "TMA HP TB." + "0083":

                case "TMA STD." + "0086" + "->" + "TMA STD." + "0186":
                case "TMA HP." + "0086" + "->" + "TMA HP." + "0186":
                case "TPA." + "0086" + "->" + "TPA." + "0186":
                case "TMA TB." + "0086" + "->" + "TMA TB." + "0186":
                case "TMA HP TB." + "0086" + "->" + "TMA HP TB." + "0186":

                case "TMA STD." + "0186" + "->" + "TMA STD." + "0086":
                case "TMA HP." + "0186" + "->" + "TMA HP." + "0086":
                case "TPA." + "0186" + "->" + "TPA." + "0086":
                case "TMA TB." + "0186" + "->" + "TMA TB." + "0086":
                case "TMA HP TB." + "0186" + "->" + "TMA HP TB." + "0086":

                    // These pairs need no field change beyond the version stamp.
                    break;

                case "TMA STD." + "0084" + "->" + "TMA STD." + "0086":
                case "TMA HP." + "0084" + "->" + "TMA HP." + "0086":
                case "TPA." + "0084" + "->" + "TPA." + "0086":
                case "TMA TB." + "0084" + "->" + "TMA TB." + "0086":
                case "TMA HP TB." + "0084" + "->" + "TMA HP TB." + "0086":

                    // Record 1's single value is repeated into all five points; for example 37
                    // becomes 37, 37, 37, 37, 37.
                    for (i = 0; i <= 4; i++)
                    {
                        lngArray.Add(SourceProvider.get_Field("41.DB_TX_DRIVER_BIAS_LIMIT_5_POINTS").get_ValueLong(1));
                    }
                    DestProvider.get_Field("41.DB_TX_DRIVER_BIAS_LIMIT_5_POINTS").set_ValueNumList(1, lngArray);
                    lngArray = null;
                    break;

                case "TMA STD." + "0086" + "->" + "TMA STD." + "0084":
                case "TMA HP." + "0086" + "->" + "TMA HP." + "0084":
                case "TPA." + "0086" + "->" + "TPA." + "0084":
                case "TMA TB." + "0086" + "->" + "TMA TB." + "0084":
                case "TMA HP TB." + "0086" + "->" + "TMA HP TB." + "0084":

                    // The downgrade collapses the five points into their largest value; for
                    // example 12, 40, 25, 40, 7 stores 40.
                    lngArray = SourceProvider.get_Field("41.DB_TX_DRIVER_BIAS_LIMIT_5_POINTS").get_ValueNumList(1);
                    // Because the search starts at 0, a list whose points are all negative stores
                    // 0 rather than its largest point.
                    lngTemp = 0;
                    for (i = 0; i <= 4; i++)
                    {
                        if (lngArray[i] > lngTemp)
                            lngTemp = lngArray[i];
                    }
                    DestProvider.get_Field("41.DB_TX_DRIVER_BIAS_LIMIT_5_POINTS").set_ValueLong(1, lngTemp);
             
                    break;

            }

            return BackwardsCompatibility;
        }
    }
}
