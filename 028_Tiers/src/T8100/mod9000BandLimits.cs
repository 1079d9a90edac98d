/*
 * Holds a table of sixteen radio band definitions. Each entry has overall frequency limits in Hz,
 * a display string, a divisor list, two base step values, and separate receive and transmit
 * sub-band ranges with tolerances. The table lives in one static array that GetBandLimits builds
 * on first lookup, or InitBandLimits builds directly, and DisposeBandLimits drops so that the next
 * lookup rebuilds it. Callers fetch an entry by its numeric band type through
 * GetBandLimitsByBandEnum, which returns a Clone of the stored entry. UpdateBandLimits rewrites
 * one field of the B1 entry for a given tier name, and IsBirdieChannel9000 uses an entry's two
 * base steps to flag receive frequencies lying within 75 ppm of a multiple of either step.
 */
using System;
using Garteno.DataSchema;
using TerminalSupportSoftwareResources.Properties;
using XpaCore;

namespace Tiers.T8100
{
    /// <summary>
    /// Entries are found by BandType, so their order in the array matters only to UpdateBandLimits,
    /// which reaches B1 through the fixed index 1.
    /// </summary>
    public static class mod9000BandLimits
    {
        // Band descriptions
        public const string cA4_DESC = "A4 (66-88 MHz)";
        /// <summary>
        /// Each description repeats the band's FreqMin and FreqMax in MHz, so changing a band's
        /// limits in InitBandLimits needs the matching text change here.
        /// </summary>
        public const string cB1_DESC = "B1 (136-174 MHz)";
        public const string cC0_DESC = "C0 (174-225 MHz)";
        public const string cC2_DESC = "C2 (193-225 MHz)";
        public const string cD1_DESC = "D1 (216-266 MHz)";
        public const string cG2_DESC = "G2 (350-400 MHz)";
        public const string cH1_DESC = "H1 (400-440 MHz)";
        public const string cH4_DESC = "H4 (380-420 MHz)";
        public const string cH5_DESC = "H5 (400-470 MHz)";
        public const string cH6_DESC = "H6 (450-530 MHz)";
        public const string cH7_DESC = "H7 (450-520 MHz)";
        public const string cHB_DESC = "HB (380-470 MHz)";
        public const string cK5_DESC = "K5 (762-870 MHz)";
        public const string cK7_DESC = "K7 (806-870 MHz)";
        public const string cL3_DESC = "L3 (896-941 MHz)";
        public const string cG1_DESC = "G1 (320-370 MHz)";

        // Number of radio bands
        public const int cNumBands = 16;

        // Band Limits
        private static ChanBandLimits[] _bandLimits;

        /// <summary>
        /// Get the band limits
        /// </summary>
        /// <returns>The band limits</returns>
        private static ChanBandLimits[] GetBandLimits()
        {
            // A null array means the table was never built or was cleared by DisposeBandLimits;
            // either way it is rebuilt from the fixed values, which also discards any change made
            // by UpdateBandLimits.
            if (_bandLimits == null)
            {
                InitBandLimits();
            }
            // Returns the shared array itself rather than a copy; only code inside this class gets
            // it, and GetBandLimitsByBandEnum hands out a Clone of the entry it picks.
            return _bandLimits;
        }

    /// <summary>
        /// Get the band limits copy given band
        /// </summary>
        /// <param name="lngEnum">The band</param>
        /// <returns>The band limit</returns>
        public static ChanBandLimits GetBandLimitsByBandEnum(int lngEnum)
        {
            // Going through GetBandLimits makes sure the table exists before the search starts.
            var bandLimits = GetBandLimits();

            // The linear scan is bounded by cNumBands, which relies on InitBandLimits having sized
            // and filled the array to exactly that count.
            for (var i = 0; i <= (cNumBands - 1); i++)
            {
                // BandType is cast to int so callers can pass the enum's numeric value. The
                // sixteen entries carry distinct band types, so at most one matches; passing the
                // integer of e136_174MHz stops at index 1, the B1 entry.
                if ((int) bandLimits[i].BandType == lngEnum)
                {
                    // A Clone is returned so callers work on their own value and not on the entry
                    // held in the shared table.
                    return bandLimits[i].Clone();
                }
            }

	        // Should not get here
            throw new ArgumentException(Resources.cal_TheSelectedBandIsNotSupported);
        }

        /// <summary>
        /// Sets B1's second base step by tier name: "TP9000" gets 0.256, the same as its first
        /// step, while any other name, including null, gets 0.048, the value InitBandLimits
        /// assigns. The table must already be built, because this indexes _bandLimits directly and
        /// does not go through GetBandLimits. A later DisposeBandLimits followed by a lookup
        /// restores 0.048.
        /// </summary>
        public static void UpdateBandLimits(string strTierName)
        {
            if (strTierName == "TP9000")
            {
                // With both steps at 0.256, the A and B checks in IsBirdieChannel9000 give the
                // same result for B1.
                _bandLimits[1].BaseProcessFreqB = 0.256;
            }
            else
            {
                // Index 1 is B1 only because InitBandLimits fills B1 into slot 1; reordering that
                // method would make this write land on a different band.
                _bandLimits[1].BaseProcessFreqB = 0.048;
            }
        }

        /// <summary>
        /// Init band limits
        /// </summary>
        public static void InitBandLimits()
        {
            // Define band limits
            _bandLimits = new ChanBandLimits[cNumBands];

            // A4
            _bandLimits[0].BandType = pcapps_radiobands_t.e66_88MHz;
            // Frequency limits are in whole hertz: 88000000 is 88 MHz, matching cA4_DESC.
            _bandLimits[0].FreqMax = 88000000;
            _bandLimits[0].FreqMin = 66000000;
            _bandLimits[0].Display = cA4_DESC;
            // Pipe-separated list, identical for all sixteen bands.
            _bandLimits[0].Divisor = "6250|5000|3125|2500"; // "6250|5000|3125|2500"
            // Base steps are in MHz, since IsBirdieChannel9000 divides a frequency in MHz by them:
            // 2.56E-1 is 0.256 MHz and 4.8E-2 is 0.048 MHz. A4, B1 and C2 start with 0.048 as the
            // second step, and every other band uses 0.256 for both.
            _bandLimits[0].BaseProcessFreqA = 2.56E-1;
            _bandLimits[0].BaseProcessFreqB = 4.8E-2;

            // Sub band definitions for A4--Rx
            _bandLimits[0].RxSubBands = new ChanSubBands[1];
            // The count field is set alongside the array and must equal its length; here a single
            // sub-band covers the whole band.
            _bandLimits[0].lngRxNumberSubBands = 1;

            _bandLimits[0].RxSubBands[0].SubBandMinFreq = 66000000;
            _bandLimits[0].RxSubBands[0].SubBandMaxFreq = 88000000;
            // Tolerances use the same scale as the frequencies, so 5000000 is 5 MHz on each side
            // of the sub-band; A4 uses 5 MHz where most other bands use 10 MHz.
            _bandLimits[0].RxSubBands[0].SubBandMinTolerance = 5000000;
            _bandLimits[0].RxSubBands[0].SubBandMaxTolerance = 5000000;

            // Sub band definitions for A4 -- Tx
            _bandLimits[0].TxSubBands = new ChanSubBands[1];
            _bandLimits[0].lngTxNumberSubBands = 1;

            // Transmit ranges are stored apart from receive ranges even where, as here, they are
            // identical.
            _bandLimits[0].TxSubBands[0].SubBandMinFreq = 66000000;
            _bandLimits[0].TxSubBands[0].SubBandMaxFreq = 88000000;
            _bandLimits[0].TxSubBands[0].SubBandMinTolerance = 5000000;
            _bandLimits[0].TxSubBands[0].SubBandMaxTolerance = 5000000;

            // B1
            _bandLimits[1].BandType = pcapps_radiobands_t.e136_174MHz;
            // B1 fills index 1, the slot UpdateBandLimits writes to; otherwise it follows the A4
            // pattern, but with 10 MHz tolerances.
            _bandLimits[1].FreqMax = 174000000;
            _bandLimits[1].FreqMin = 136000000;
            _bandLimits[1].Display = cB1_DESC;
            _bandLimits[1].Divisor = "6250|5000|3125|2500"; // "6250|5000|3125|2500"
            _bandLimits[1].BaseProcessFreqA = 2.56E-1;
            // Starting value that UpdateBandLimits may replace with 0.256 for the TP9000 tier.
            _bandLimits[1].BaseProcessFreqB = 4.8E-2;

            // Sub band definitions for B1--Rx
            _bandLimits[1].RxSubBands = new ChanSubBands[1];
            _bandLimits[1].lngRxNumberSubBands = 1;

            _bandLimits[1].RxSubBands[0].SubBandMinFreq = 136000000;
            _bandLimits[1].RxSubBands[0].SubBandMaxFreq = 174000000;
            _bandLimits[1].RxSubBands[0].SubBandMinTolerance = 10000000;
            _bandLimits[1].RxSubBands[0].SubBandMaxTolerance = 10000000;

            // Sub band definitions for B1 -- Tx
            _bandLimits[1].TxSubBands = new ChanSubBands[1];
            _bandLimits[1].lngTxNumberSubBands = 1;

            _bandLimits[1].TxSubBands[0].SubBandMinFreq = 136000000;
            _bandLimits[1].TxSubBands[0].SubBandMaxFreq = 174000000;
            _bandLimits[1].TxSubBands[0].SubBandMinTolerance = 10000000;
            _bandLimits[1].TxSubBands[0].SubBandMaxTolerance = 10000000;

            // C0
            _bandLimits[2].BandType = pcapps_radiobands_t.e174_225MHz;
            _bandLimits[2].FreqMax = 225000000;
            _bandLimits[2].FreqMin = 174000000;
            _bandLimits[2].Display = cC0_DESC;
            _bandLimits[2].Divisor = "6250|5000|3125|2500"; // "6250|5000|3125|2500"
            _bandLimits[2].BaseProcessFreqA = 2.56E-1;
            // From C0 onward, except C2, both base steps are 0.256 MHz, so the A and B checks in
            // IsBirdieChannel9000 coincide for those bands.
            _bandLimits[2].BaseProcessFreqB = 2.56E-1;

            // Sub band definitions for C0--Rx
            _bandLimits[2].RxSubBands = new ChanSubBands[1];
            _bandLimits[2].lngRxNumberSubBands = 1;

            _bandLimits[2].RxSubBands[0].SubBandMinFreq = 174000000;
            _bandLimits[2].RxSubBands[0].SubBandMaxFreq = 225000000;
            _bandLimits[2].RxSubBands[0].SubBandMinTolerance = 10000000;
            _bandLimits[2].RxSubBands[0].SubBandMaxTolerance = 10000000;

            // Sub band definitions for C0 -- Tx
            _bandLimits[2].TxSubBands = new ChanSubBands[1];
            _bandLimits[2].lngTxNumberSubBands = 1;

            _bandLimits[2].TxSubBands[0].SubBandMinFreq = 174000000;
            _bandLimits[2].TxSubBands[0].SubBandMaxFreq = 225000000;
            _bandLimits[2].TxSubBands[0].SubBandMinTolerance = 10000000;
            _bandLimits[2].TxSubBands[0].SubBandMaxTolerance = 10000000;

            // D1
            _bandLimits[3].BandType = pcapps_radiobands_t.e216_266MHz;
            _bandLimits[3].FreqMax = 266000000;
            _bandLimits[3].FreqMin = 216000000;
            _bandLimits[3].Display = cD1_DESC;
            _bandLimits[3].Divisor = "6250|5000|3125|2500"; // "6250|5000|3125|2500"
            _bandLimits[3].BaseProcessFreqA = 2.56E-1;
            _bandLimits[3].BaseProcessFreqB = 2.56E-1;

            // Sub band definitions for D1--Rx
            _bandLimits[3].RxSubBands = new ChanSubBands[1];
            _bandLimits[3].lngRxNumberSubBands = 1;

            _bandLimits[3].RxSubBands[0].SubBandMinFreq = 216000000;
            _bandLimits[3].RxSubBands[0].SubBandMaxFreq = 266000000;
            _bandLimits[3].RxSubBands[0].SubBandMinTolerance = 10000000;
            _bandLimits[3].RxSubBands[0].SubBandMaxTolerance = 10000000;

            // Sub band definitions for D1 -- Tx
            _bandLimits[3].TxSubBands = new ChanSubBands[1];
            _bandLimits[3].lngTxNumberSubBands = 1;

            _bandLimits[3].TxSubBands[0].SubBandMinFreq = 216000000;
            _bandLimits[3].TxSubBands[0].SubBandMaxFreq = 266000000;
            _bandLimits[3].TxSubBands[0].SubBandMinTolerance = 10000000;
            _bandLimits[3].TxSubBands[0].SubBandMaxTolerance = 10000000;

            // G2
            _bandLimits[4].BandType = pcapps_radiobands_t.e350_400MHz;
            _bandLimits[4].FreqMax = 400000000;
            _bandLimits[4].FreqMin = 350000000;
            _bandLimits[4].Display = cG2_DESC;
            _bandLimits[4].Divisor = "6250|5000|3125|2500"; // "6250|5000|3125|2500"
            _bandLimits[4].BaseProcessFreqA = 2.56E-1;
            _bandLimits[4].BaseProcessFreqB = 2.56E-1;

            // Sub band definitions for G2--Rx
            _bandLimits[4].RxSubBands = new ChanSubBands[1];
            _bandLimits[4].lngRxNumberSubBands = 1;

            _bandLimits[4].RxSubBands[0].SubBandMinFreq = 350000000;
            _bandLimits[4].RxSubBands[0].SubBandMaxFreq = 400000000;
            _bandLimits[4].RxSubBands[0].SubBandMinTolerance = 10000000;
            _bandLimits[4].RxSubBands[0].SubBandMaxTolerance = 10000000;

            // Sub band definitions for G2 -- Tx
            _bandLimits[4].TxSubBands = new ChanSubBands[1];
            _bandLimits[4].lngTxNumberSubBands = 1;

            _bandLimits[4].TxSubBands[0].SubBandMinFreq = 350000000;
            _bandLimits[4].TxSubBands[0].SubBandMaxFreq = 400000000;
            _bandLimits[4].TxSubBands[0].SubBandMinTolerance = 10000000;
            _bandLimits[4].TxSubBands[0].SubBandMaxTolerance = 10000000;

            // H5
            _bandLimits[5].BandType = pcapps_radiobands_t.e400_470MHz;
            _bandLimits[5].FreqMax = 470000000;
            _bandLimits[5].FreqMin = 400000000;
            _bandLimits[5].Display = cH5_DESC;
            _bandLimits[5].Divisor = "6250|5000|3125|2500"; // "6250|5000|3125|2500"
            _bandLimits[5].BaseProcessFreqA = 2.56E-1;
            _bandLimits[5].BaseProcessFreqB = 2.56E-1;

            // Sub band definitions for H5--Rx
            _bandLimits[5].RxSubBands = new ChanSubBands[1];
            _bandLimits[5].lngRxNumberSubBands = 1;

            _bandLimits[5].RxSubBands[0].SubBandMinFreq = 400000000;
            _bandLimits[5].RxSubBands[0].SubBandMaxFreq = 470000000;
            _bandLimits[5].RxSubBands[0].SubBandMinTolerance = 10000000;
            _bandLimits[5].RxSubBands[0].SubBandMaxTolerance = 10000000;

            // Sub band definitions for H5 -- Tx
            _bandLimits[5].TxSubBands = new ChanSubBands[1];
            _bandLimits[5].lngTxNumberSubBands = 1;

            _bandLimits[5].TxSubBands[0].SubBandMinFreq = 400000000;
            _bandLimits[5].TxSubBands[0].SubBandMaxFreq = 470000000;
            _bandLimits[5].TxSubBands[0].SubBandMinTolerance = 10000000;
            _bandLimits[5].TxSubBands[0].SubBandMaxTolerance = 10000000;

            // H6
            _bandLimits[6].BandType = pcapps_radiobands_t.e450_530MHz;
            _bandLimits[6].FreqMax = 530000000;
            _bandLimits[6].FreqMin = 450000000;
            _bandLimits[6].Display = cH6_DESC;
            _bandLimits[6].Divisor = "6250|5000|3125|2500"; // "6250|5000|3125|2500"
            _bandLimits[6].BaseProcessFreqA = 2.56E-1;
            _bandLimits[6].BaseProcessFreqB = 2.56E-1;

            // Sub band definitions for H6--Rx
            _bandLimits[6].RxSubBands = new ChanSubBands[1];
            _bandLimits[6].lngRxNumberSubBands = 1;

            _bandLimits[6].RxSubBands[0].SubBandMinFreq = 450000000;
            _bandLimits[6].RxSubBands[0].SubBandMaxFreq = 530000000;
            _bandLimits[6].RxSubBands[0].SubBandMinTolerance = 10000000;
            _bandLimits[6].RxSubBands[0].SubBandMaxTolerance = 10000000;

            // Sub band definitions for H6 -- Tx
            _bandLimits[6].TxSubBands = new ChanSubBands[1];
            _bandLimits[6].lngTxNumberSubBands = 1;

            _bandLimits[6].TxSubBands[0].SubBandMinFreq = 450000000;
            _bandLimits[6].TxSubBands[0].SubBandMaxFreq = 530000000;
            _bandLimits[6].TxSubBands[0].SubBandMinTolerance = 10000000;
            _bandLimits[6].TxSubBands[0].SubBandMaxTolerance = 10000000;

            // H7
            _bandLimits[7].BandType = pcapps_radiobands_t.e450_520MHz;
            // Bands may overlap, as H6 and H7 share 450-520 MHz; nothing here maps a frequency to
            // a band, and entries are chosen only by BandType.
            _bandLimits[7].FreqMax = 520000000;
            _bandLimits[7].FreqMin = 450000000;
            _bandLimits[7].Display = cH7_DESC;
            _bandLimits[7].Divisor = "6250|5000|3125|2500"; // "6250|5000|3125|2500"
            _bandLimits[7].BaseProcessFreqA = 2.56E-1;
            _bandLimits[7].BaseProcessFreqB = 2.56E-1;

            // Sub band definitions for H7--Rx
            _bandLimits[7].RxSubBands = new ChanSubBands[1];
            _bandLimits[7].lngRxNumberSubBands = 1;

            _bandLimits[7].RxSubBands[0].SubBandMinFreq = 450000000;
            _bandLimits[7].RxSubBands[0].SubBandMaxFreq = 520000000;
            _bandLimits[7].RxSubBands[0].SubBandMinTolerance = 10000000;
            _bandLimits[7].RxSubBands[0].SubBandMaxTolerance = 10000000;

            // Sub band definitions for H7 -- Tx
            _bandLimits[7].TxSubBands = new ChanSubBands[1];
            _bandLimits[7].lngTxNumberSubBands = 1;

            _bandLimits[7].TxSubBands[0].SubBandMinFreq = 450000000;
            _bandLimits[7].TxSubBands[0].SubBandMaxFreq = 520000000;
            _bandLimits[7].TxSubBands[0].SubBandMinTolerance = 10000000;
            _bandLimits[7].TxSubBands[0].SubBandMaxTolerance = 10000000;

            // K5
            _bandLimits[8].BandType = pcapps_radiobands_t.e762_870MHz;
            _bandLimits[8].FreqMax = 870000000;
            _bandLimits[8].FreqMin = 762000000;
            _bandLimits[8].Display = cK5_DESC;
            _bandLimits[8].Divisor = "6250|5000|3125|2500"; // "6250|5000|3125|2500"
            _bandLimits[8].BaseProcessFreqA = 2.56E-1;
            _bandLimits[8].BaseProcessFreqB = 2.56E-1;

            // Sub band definitions for K5--Rx
            _bandLimits[8].RxSubBands = new ChanSubBands[2];
            // K5 receive splits into two sub-bands, 762-776 MHz and 850-870 MHz, which leaves
            // 776-850 MHz outside every receive range; the count 2 matches the array length.
            _bandLimits[8].lngRxNumberSubBands = 2;

            _bandLimits[8].RxSubBands[0].SubBandMinFreq = 762000000;
            _bandLimits[8].RxSubBands[0].SubBandMaxFreq = 776000000;
            _bandLimits[8].RxSubBands[0].SubBandMinTolerance = 10000000;
            // Tolerances here are asymmetric: 10 MHz below the lower sub-band but 5 MHz above it,
            // and the reverse for the upper sub-band.
            _bandLimits[8].RxSubBands[0].SubBandMaxTolerance = 5000000;

            _bandLimits[8].RxSubBands[1].SubBandMinFreq = 850000000;
            _bandLimits[8].RxSubBands[1].SubBandMaxFreq = 870000000;
            _bandLimits[8].RxSubBands[1].SubBandMinTolerance = 5000000;
            _bandLimits[8].RxSubBands[1].SubBandMaxTolerance = 10000000;

            // Sub band definitions for K5 -- Tx
            _bandLimits[8].TxSubBands = new ChanSubBands[3];
            // Transmit adds a third range, 792-825 MHz, between the two receive ranges, and all
            // three use 10 MHz tolerances on both sides.
            _bandLimits[8].lngTxNumberSubBands = 3;

            _bandLimits[8].TxSubBands[0].SubBandMinFreq = 762000000;
            _bandLimits[8].TxSubBands[0].SubBandMaxFreq = 776000000;
            _bandLimits[8].TxSubBands[0].SubBandMinTolerance = 10000000;
            _bandLimits[8].TxSubBands[0].SubBandMaxTolerance = 10000000;

            _bandLimits[8].TxSubBands[1].SubBandMinFreq = 792000000;
            _bandLimits[8].TxSubBands[1].SubBandMaxFreq = 825000000;
            _bandLimits[8].TxSubBands[1].SubBandMinTolerance = 10000000;
            _bandLimits[8].TxSubBands[1].SubBandMaxTolerance = 10000000;

            _bandLimits[8].TxSubBands[2].SubBandMinFreq = 850000000;
            _bandLimits[8].TxSubBands[2].SubBandMaxFreq = 870000000;
            _bandLimits[8].TxSubBands[2].SubBandMinTolerance = 10000000;
            _bandLimits[8].TxSubBands[2].SubBandMaxTolerance = 10000000;

            // H4
            _bandLimits[9].BandType = pcapps_radiobands_t.e380_420MHz;
            _bandLimits[9].FreqMax = 420000000;
            _bandLimits[9].FreqMin = 380000000;
            _bandLimits[9].Display = cH4_DESC;
            _bandLimits[9].Divisor = "6250|5000|3125|2500"; // "6250|5000|3125|2500"
            _bandLimits[9].BaseProcessFreqA = 2.56E-1;
            _bandLimits[9].BaseProcessFreqB = 2.56E-1;

            // Sub band definitions for H4--Rx
            _bandLimits[9].RxSubBands = new ChanSubBands[1];
            _bandLimits[9].lngRxNumberSubBands = 1;

            _bandLimits[9].RxSubBands[0].SubBandMinFreq = 380000000;
            _bandLimits[9].RxSubBands[0].SubBandMaxFreq = 420000000;
            _bandLimits[9].RxSubBands[0].SubBandMinTolerance = 10000000;
            _bandLimits[9].RxSubBands[0].SubBandMaxTolerance = 10000000;

            // Sub band definitions for H4 -- Tx
            _bandLimits[9].TxSubBands = new ChanSubBands[1];
            _bandLimits[9].lngTxNumberSubBands = 1;

            _bandLimits[9].TxSubBands[0].SubBandMinFreq = 380000000;
            _bandLimits[9].TxSubBands[0].SubBandMaxFreq = 420000000;
            _bandLimits[9].TxSubBands[0].SubBandMinTolerance = 10000000;
            _bandLimits[9].TxSubBands[0].SubBandMaxTolerance = 10000000;

            // L3
            _bandLimits[10].BandType = pcapps_radiobands_t.e896_941MHz;
            _bandLimits[10].FreqMax = 941000000;
            _bandLimits[10].FreqMin = 896000000;
            _bandLimits[10].Display = cL3_DESC;
            _bandLimits[10].Divisor = "6250|5000|3125|2500"; // "6250|5000|3125|2500"
            _bandLimits[10].BaseProcessFreqA = 2.56E-1;
            _bandLimits[10].BaseProcessFreqB = 2.56E-1;

            // Sub band definitions for L3--Rx
            _bandLimits[10].RxSubBands = new ChanSubBands[1];
            _bandLimits[10].lngRxNumberSubBands = 1;

            // L3 receive covers only 935-941 MHz, the top of the 896-941 MHz band, while transmit
            // below covers the whole band; both use 1 MHz tolerances.
            _bandLimits[10].RxSubBands[0].SubBandMinFreq = 935000000;
            _bandLimits[10].RxSubBands[0].SubBandMaxFreq = 941000000;
            _bandLimits[10].RxSubBands[0].SubBandMinTolerance = 1000000;
            _bandLimits[10].RxSubBands[0].SubBandMaxTolerance = 1000000;

            // Sub band definitions for L3 -- Tx
            _bandLimits[10].TxSubBands = new ChanSubBands[1];
            _bandLimits[10].lngTxNumberSubBands = 1;

            _bandLimits[10].TxSubBands[0].SubBandMinFreq = 896000000;
            _bandLimits[10].TxSubBands[0].SubBandMaxFreq = 941000000;
            _bandLimits[10].TxSubBands[0].SubBandMinTolerance = 1000000;
            _bandLimits[10].TxSubBands[0].SubBandMaxTolerance = 1000000;

            // C2
            _bandLimits[11].BandType = pcapps_radiobands_t.e193_225MHz;
            // C2 lies inside C0's 174-225 MHz range but is a separate entry with its own band
            // type.
            _bandLimits[11].FreqMax = 225000000;
            _bandLimits[11].FreqMin = 193000000;
            _bandLimits[11].Display = cC2_DESC;
            _bandLimits[11].Divisor = "6250|5000|3125|2500"; // "6250|5000|3125|2500"
            _bandLimits[11].BaseProcessFreqA = 2.56E-1;
            // C2 keeps 0.048 MHz as its second step for every tier, because UpdateBandLimits
            // changes only index 1.
            _bandLimits[11].BaseProcessFreqB = 4.8E-2;

            // Sub band definitions for C2--Rx
            _bandLimits[11].RxSubBands = new ChanSubBands[1];
            _bandLimits[11].lngRxNumberSubBands = 1;

            _bandLimits[11].RxSubBands[0].SubBandMinFreq = 193000000;
            _bandLimits[11].RxSubBands[0].SubBandMaxFreq = 225000000;
            _bandLimits[11].RxSubBands[0].SubBandMinTolerance = 10000000;
            _bandLimits[11].RxSubBands[0].SubBandMaxTolerance = 10000000;

            // Sub band definitions for C2 -- Tx
            _bandLimits[11].TxSubBands = new ChanSubBands[1];
            _bandLimits[11].lngTxNumberSubBands = 1;

            _bandLimits[11].TxSubBands[0].SubBandMinFreq = 193000000;
            _bandLimits[11].TxSubBands[0].SubBandMaxFreq = 225000000;
            _bandLimits[11].TxSubBands[0].SubBandMinTolerance = 10000000;
            _bandLimits[11].TxSubBands[0].SubBandMaxTolerance = 10000000;

            // HB
            _bandLimits[12].BandType = pcapps_radiobands_t.e380_470MHz;
            // HB spans 380-470 MHz, covering the H4 and H5 ranges as one wider band with its own
            // type.
            _bandLimits[12].FreqMax = 470000000;
            _bandLimits[12].FreqMin = 380000000;
            _bandLimits[12].Display = cHB_DESC;
            _bandLimits[12].Divisor = "6250|5000|3125|2500"; // "6250|5000|3125|2500"
            _bandLimits[12].BaseProcessFreqA = 2.56E-1;
            _bandLimits[12].BaseProcessFreqB = 2.56E-1;

            // Sub band definitions for HB--Rx
            _bandLimits[12].RxSubBands = new ChanSubBands[1];
            _bandLimits[12].lngRxNumberSubBands = 1;

            _bandLimits[12].RxSubBands[0].SubBandMinFreq = 380000000;
            _bandLimits[12].RxSubBands[0].SubBandMaxFreq = 470000000;
            _bandLimits[12].RxSubBands[0].SubBandMinTolerance = 10000000;
            _bandLimits[12].RxSubBands[0].SubBandMaxTolerance = 10000000;

            // Sub band definitions for HB -- Tx
            _bandLimits[12].TxSubBands = new ChanSubBands[1];
            _bandLimits[12].lngTxNumberSubBands = 1;

            _bandLimits[12].TxSubBands[0].SubBandMinFreq = 380000000;
            _bandLimits[12].TxSubBands[0].SubBandMaxFreq = 470000000;
            _bandLimits[12].TxSubBands[0].SubBandMinTolerance = 10000000;
            _bandLimits[12].TxSubBands[0].SubBandMaxTolerance = 10000000;

            // K7
            _bandLimits[13].BandType = pcapps_radiobands_t.e806_870MHz;
            _bandLimits[13].FreqMax = 870000000;
            _bandLimits[13].FreqMin = 806000000;
            _bandLimits[13].Display = cK7_DESC;
            _bandLimits[13].Divisor = "6250|5000|3125|2500"; // "6250|5000|3125|2500"
            _bandLimits[13].BaseProcessFreqA = 2.56E-1;
            _bandLimits[13].BaseProcessFreqB = 2.56E-1;

            // Sub band definitions for K7--Rx
            _bandLimits[13].RxSubBands = new ChanSubBands[1];
            _bandLimits[13].lngRxNumberSubBands = 1;

            // K7 receive uses only 850-870 MHz, with 5 MHz tolerance below and none above 870 MHz.
            _bandLimits[13].RxSubBands[0].SubBandMinFreq = 850000000;
            _bandLimits[13].RxSubBands[0].SubBandMaxFreq = 870000000;
            _bandLimits[13].RxSubBands[0].SubBandMinTolerance = 5000000;
            _bandLimits[13].RxSubBands[0].SubBandMaxTolerance = 0;

            // Sub band definitions for K7 -- Tx
            _bandLimits[13].TxSubBands = new ChanSubBands[2];
            _bandLimits[13].lngTxNumberSubBands = 2;

            // Transmit zero tolerances sit on the outer band edges, none below 806 MHz and none
            // above 870 MHz, with 10 MHz on the inner side of each range.
            _bandLimits[13].TxSubBands[0].SubBandMinFreq = 806000000;
            _bandLimits[13].TxSubBands[0].SubBandMaxFreq = 825000000;
            _bandLimits[13].TxSubBands[0].SubBandMinTolerance = 0;
            _bandLimits[13].TxSubBands[0].SubBandMaxTolerance = 10000000;

            _bandLimits[13].TxSubBands[1].SubBandMinFreq = 850000000;
            _bandLimits[13].TxSubBands[1].SubBandMaxFreq = 870000000;
            _bandLimits[13].TxSubBands[1].SubBandMinTolerance = 10000000;
            _bandLimits[13].TxSubBands[1].SubBandMaxTolerance = 0;

            // H1
            _bandLimits[14].BandType = pcapps_radiobands_t.e400_440MHz;
            _bandLimits[14].FreqMax = 440000000;
            _bandLimits[14].FreqMin = 400000000;
            _bandLimits[14].Display = cH1_DESC;
            _bandLimits[14].Divisor = "6250|5000|3125|2500"; // "6250|5000|3125|2500"
            _bandLimits[14].BaseProcessFreqA = 2.56E-1;
            _bandLimits[14].BaseProcessFreqB = 2.56E-1;

            // Sub band definitions for H1--Rx
            _bandLimits[14].RxSubBands = new ChanSubBands[1];
            _bandLimits[14].lngRxNumberSubBands = 1;

            // H1 sets every tolerance to 0, so its sub-bands allow nothing beyond 400-440 MHz.
            _bandLimits[14].RxSubBands[0].SubBandMinFreq = 400000000;
            _bandLimits[14].RxSubBands[0].SubBandMaxFreq = 440000000;
            _bandLimits[14].RxSubBands[0].SubBandMinTolerance = 0;
            _bandLimits[14].RxSubBands[0].SubBandMaxTolerance = 0;

            // Sub band definitions for H1 -- Tx
            _bandLimits[14].TxSubBands = new ChanSubBands[1];
            _bandLimits[14].lngTxNumberSubBands = 1;

            _bandLimits[14].TxSubBands[0].SubBandMinFreq = 400000000;
            _bandLimits[14].TxSubBands[0].SubBandMaxFreq = 440000000;
            _bandLimits[14].TxSubBands[0].SubBandMinTolerance = 0;
            _bandLimits[14].TxSubBands[0].SubBandMaxTolerance = 0;

            // G1
            _bandLimits[15].BandType = pcapps_radiobands_t.e320_370MHz;
            // G1 fills the last slot, index 15, so the table holds exactly cNumBands entries,
            // which the lookup loop relies on.
            _bandLimits[15].FreqMax = 370000000;
            _bandLimits[15].FreqMin = 320000000;
            _bandLimits[15].Display = cG1_DESC;
            _bandLimits[15].Divisor = "6250|5000|3125|2500"; // "6250|5000|3125|2500"
            _bandLimits[15].BaseProcessFreqA = 2.56E-1;
            _bandLimits[15].BaseProcessFreqB = 2.56E-1;

            // Sub band definitions for G1--Rx
            _bandLimits[15].RxSubBands = new ChanSubBands[1];
            _bandLimits[15].lngRxNumberSubBands = 1;

            _bandLimits[15].RxSubBands[0].SubBandMinFreq = 320000000;
            _bandLimits[15].RxSubBands[0].SubBandMaxFreq = 370000000;
            _bandLimits[15].RxSubBands[0].SubBandMinTolerance = 10000000;
            _bandLimits[15].RxSubBands[0].SubBandMaxTolerance = 10000000;

            // Sub band definitions for G1 -- Tx
            _bandLimits[15].TxSubBands = new ChanSubBands[1];
            _bandLimits[15].lngTxNumberSubBands = 1;

            _bandLimits[15].TxSubBands[0].SubBandMinFreq = 320000000;
            _bandLimits[15].TxSubBands[0].SubBandMaxFreq = 370000000;
            _bandLimits[15].TxSubBands[0].SubBandMinTolerance = 10000000;
            _bandLimits[15].TxSubBands[0].SubBandMaxTolerance = 10000000;
        }

        /// <summary>
		/// Detects if a receive frequency for TP9000 is a birdie frequency.
		/// </summary>
		/// <param name="rxFreqInMHz">The receive frequency to check, in MHz</param>
		/// <param name="band">The band of the radio</param>
		/// <returns>True if it is a birdie frequency, false if otherwise.</returns>
		/// <remarks>This method detects if a receive frequency for TP9000 is a birdie frequency. 
        /// It takes rounding into consideration.</remarks>
		public static bool IsBirdieChannel9000(double rxFreqInMHz, int band)
        {
            // A zero frequency returns false before the ppm calculation, which divides by
            // rxFreqInMHz.
            if (rxFreqInMHz == 0)
            {
                return false;
            }

            // An unknown band throws ArgumentException inside GetBandLimitsByBandEnum before any
            // arithmetic. For each step, the frequency is divided by the step, rounded to a whole
            // count with CommonGlobals.Round, and multiplied back to get the nearest multiple; the
            // gap is then expressed in parts per million of the frequency. For B1 at 150 MHz: 150
            // / 0.256 = 585.9375, which rounds to 586 and gives 150.016, about 106.7 ppm away, so
            // step A does not match. 150 / 0.048 = 3125 exactly, so diffB is 0 and the result is
            // true.
            var bandLimits = GetBandLimitsByBandEnum(band).Clone();

            // Type A channel step
            var baseFreqTypeA = bandLimits.BaseProcessFreqA;

            // Type B channel step
		    var baseFreqTypeB = bandLimits.BaseProcessFreqB;

            // Calculate the fundamental
            var fundamental = baseFreqTypeA * CommonGlobals.Round(rxFreqInMHz / baseFreqTypeA, 0);

            // Calculate the difference
            var diff = (fundamental - rxFreqInMHz) / rxFreqInMHz * 1e6;

            // Calculate the fundamental
            var fundamentalB = baseFreqTypeB*CommonGlobals.Round(rxFreqInMHz/baseFreqTypeB, 0);

            // Calculate the difference
            var diffB = (fundamentalB - rxFreqInMHz)/rxFreqInMHz*1e6;

            // Birdie freq detected if any of the differences < 75 ppm
            return (Math.Abs(diff) < 75 || Math.Abs(diffB) < 75);
        }

        /// <summary>
        /// Clearing the field makes the next GetBandLimits call rebuild the table from its fixed
        /// values and drops any UpdateBandLimits change. UpdateBandLimits needs the table rebuilt
        /// first, since it does not rebuild it itself.
        /// </summary>
        public static void DisposeBandLimits()
        {
            _bandLimits = null;
        }
    }
}
