/*
 * Holds the frequency limits of each band a tier supports and looks a band up by its code, by an
 * exact frequency range or by its index. The constructor only stores a hardware id and a
 * '|'-separated band list. InitBandLimits must then be called with a parameters source. It fills
 * one ChanBandLimits per listed band, in list order, from each band's "BandLimits" table. Every
 * lookup reads that array, so a lookup called before InitBandLimits fails on the null array.
 */
using System;
using XpaCore;
using Types;
using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources;
using Properties = TerminalSupportSoftwareResources.Properties;

namespace Tiers.CalTmaTpa
{
    public class BandLimits : IBandLimits
    {
        string _defaultHardwareId;
        string _supportedBands;
        /// <summary>
        /// One entry per band in _supportedBands, in the same order; null until InitBandLimits
        /// runs.
        /// </summary>
        ChanBandLimits[] m_BandLimits;


        public BandLimits(string defaultHardwareId, string supportedBands)
        {
            _defaultHardwareId = defaultHardwareId;
            _supportedBands = supportedBands;
        }


        public ChanBandLimits GetBandLimitsByBandDesc(string strRadioBandDesc)
        {
            // The split is used only for its length, which equals the array length as long as the
            // band list is the one InitBandLimits used. Only the first two characters of the
            // description are compared with Code, e.g. a description starting "B1..." matches the
            // band whose Code is "B1".
            var SupportedBands = CommonGlobals.SplitString(_supportedBands, "|");
            for (var i = 0; i < SupportedBands.Length; i++)
            {
                if (m_BandLimits[i].Code == Strings.Left(strRadioBandDesc, 2))
                {
                    return m_BandLimits[i];
                }
            }
            // Reached when no band's Code equals the first two characters of the description.
            throw new ArgumentException(Properties.Resources.cal_TheSelectedBandIsNotSupported);
        }


        public ChanBandLimits GetBandLimitsByFreqRange(int lngMin, int lngMax)
        {
            // Starts with no current band; the search below does not depend on it.
            var CurrentBand = default(ChanBandLimits);
            string[] Supported_bands = null;
            Supported_bands = CommonGlobals.SplitString(_supportedBands, "|");
            for (var i = 0; i < Supported_bands.Length; i++)
            {
                // Both ends must be equal; a range that overlaps or lies inside a band's range is
                // not accepted.
                if (m_BandLimits[i].FreqMax == lngMax & m_BandLimits[i].FreqMin == lngMin)
                {
                    return m_BandLimits[i];
                }
            }
            throw new ArgumentException(Properties.Resources.cal_TheSpecifiedFrequencyRangesDoNotCorrespondToAnyKnownBandTheDefaultBandWillBeUsed);
        }

        public ChanBandLimits GetBandLimitsByComboBoxPosition(int lngPositionInComboBox)
        {
            // The index is the band's position in the supported-bands list; an index outside the
            // array throws IndexOutOfRangeException.
            return m_BandLimits[lngPositionInComboBox];
        }


        private void InitialiseBand(IcalParameters parameters, string strBandCode, ref ChanBandLimits recBandLimit)
        {
            // Reads the "BandLimits" table for this band code with hardware version 0 and the
            // "Default" radio option. The table must hold all six keys below, and BandType,
            // FreqMax and FreqMin must parse as integers.
            var table = parameters.GetTable(strBandCode, _defaultHardwareId, 0, "BandLimits", "Default");
            recBandLimit.BandType = Convert.ToInt32(table["BandType"]);
            recBandLimit.FreqMax = Convert.ToInt32(table["FreqMax"]);
            recBandLimit.FreqMin = Convert.ToInt32(table["FreqMin"]);
            recBandLimit.Display = table["Display"];
            recBandLimit.Code = table["Code"];
            recBandLimit.Divisor = table["Divisor"];
        }

        public void InitBandLimits(IcalParameters parameters)
        {
            string[] Supported_bands = null;
            Supported_bands = CommonGlobals.SplitString(_supportedBands, "|");
            // number of supported bands

            m_BandLimits = new ChanBandLimits[Supported_bands.Length];

            for (var i = 0; i < Supported_bands.Length; i++)
            {
                // Passing the element by ref lets InitialiseBand set its fields inside the array
                // itself.
                InitialiseBand(parameters, Supported_bands[i], ref m_BandLimits[i]);
            }
        }


        // PS50980 uses 2500Hz, PS71713 uses 4000Hz and 5000 Hz PSD normalisers
        public int[] PSDNormaliser()
        {
            int[] arrPSDNorm = null;
            // Nine slots: index 0 keeps the default 0, indices 1 to 3 get non-zero values and 4 to
            // 8 are set to zero.
            arrPSDNorm = new int[9];
            arrPSDNorm[1] = 2500;       // PS50980
            arrPSDNorm[2] = 4000;       // PS71713
            arrPSDNorm[3] = 5000;
            arrPSDNorm[4] = 0;
            arrPSDNorm[5] = 0;
            arrPSDNorm[6] = 0;
            arrPSDNorm[7] = 0;
            arrPSDNorm[8] = 0;
            return arrPSDNorm;
        }

        // PS50980 uses 2500Hz, PS71713 uses 4000Hz and 5000 Hz PSD normalisers
        public int[] PSDScaler()
        {
            int[] arrPSDScaler = null;
            // Each call builds a new array with the same contents as PSDNormaliser.
            arrPSDScaler = new int[9];
            arrPSDScaler[1] = 2500;       // PS50980
            arrPSDScaler[2] = 4000;       // PS71713
            arrPSDScaler[3] = 5000;
            arrPSDScaler[4] = 0;
            arrPSDScaler[5] = 0;
            arrPSDScaler[6] = 0;
            arrPSDScaler[7] = 0;
            arrPSDScaler[8] = 0;
            return arrPSDScaler;
        }
    }
}
