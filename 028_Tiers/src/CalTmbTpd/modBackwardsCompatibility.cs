/*
 * Converts calibration database content between schema versions 0006 and 0007 for the TMB, TMB HP
 * and TPD keys. BackwardsCompatibility first stamps the destination's DatabaseVersion from
 * destKey, then picks a converter by the source-to-destination key pair. Each converter reads the
 * four transmit temperature thresholds from item 41 of the source, rescales the nonzero ones and
 * writes them to item 41 of the destination. The two rescalings are inverses of each other, up to
 * integer rounding.
 */
using System;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using Types;

using ComVectorLib1;

namespace Tiers.CalTmbTpd
{
    static class modBackwardsCompatibility
    {
        public static bool BackwardsCompatibility(Types.Itier tier, string sourceKey, Types.Iprovider sourceProvider, string destKey, Types.Iprovider destProvider, bool lastBackwardsCompatibilityCall)
        {
            bool returnValue = true;
            // Takes the last four characters of destKey as the version number: "TMB.0007" gives 7.
            // A key whose tail is not numeric makes Convert.ToInt32 throw.
            destProvider.Items[47]["DatabaseVersion"].set_ValueLong(1, System.Convert.ToInt32(Strings.Right(destKey, 4)));
            // Key pairs not listed fall through with no conversion, and the method still returns
            // true.
            switch (sourceKey + "->" + destKey)
            {
                case "TMB.0006->TMB.0007":
                case "TMB HP.0006->TMB HP.0007":
                case "TPD.0006->TPD.0007":
                    Database0006To0007(sourceProvider, destProvider);
                    break;
                case "TMB.0007->TMB.0006":
                case "TMB HP.0007->TMB HP.0006":
                case "TPD.0007->TPD.0006":
                    Database0007To0006(sourceProvider, destProvider);
                    break;
            }
            return returnValue;
        }

        static void Database0006To0007(Types.Iprovider sourceProvider, Types.Iprovider destProvider)
        {
            VLong TempVect = null;

            Types.IdbItem PCAPPS_PARAMETERS = sourceProvider.Items[41];
            TempVect = PCAPPS_PARAMETERS["DB_TX_TEMP_THRESHOLDS"].get_ValueNumList(1);
            // Only indices 0 to 3 are converted, so the vector must hold at least four entries.
            for (int index = 0; index <= 3; index++)
            {
                // Zero entries are kept as zero rather than being rescaled.
                if (TempVect[index] != 0)
                {
                    // Example: 257 becomes (257 - 455.4) / -1.98 = 100.2, which rounds to 100.
                    TempVect[index] = System.Convert.ToInt32((TempVect[index] - 455.4) / -1.98);
                }
            }

            destProvider.Items[41]["DB_TX_TEMP_THRESHOLDS"].set_ValueNumList(1, TempVect);

            TempVect = null;
        }

        static void Database0007To0006(Types.Iprovider sourceProvider, Types.Iprovider destProvider)
        {
            VLong TempVect = null;

            Types.IdbItem PCAPPS_PARAMETERS = sourceProvider.Items[41];
            TempVect = PCAPPS_PARAMETERS["DB_TX_TEMP_THRESHOLDS"].get_ValueNumList(1);
            for (int index = 0; index <= 3; index++)
            {
                if (TempVect[index] != 0)
                {
                    // Example: 100 becomes -1.98 * 100 + 455.4 = 257.4, which rounds to 257 and
                    // reverses the forward conversion.
                    TempVect[index] = System.Convert.ToInt32(-1.98 * TempVect[index] + 455.4);
                }
            }

            destProvider.Items[41]["DB_TX_TEMP_THRESHOLDS"].set_ValueNumList(1, TempVect);

            TempVect = null;
        }

    }
}
