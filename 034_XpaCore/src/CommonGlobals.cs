using System;
using System.Collections.Generic;
using System.Configuration;
using System.Diagnostics;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using System.Threading;
using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources;
using Types;

namespace XpaCore
{
    /// <summary>
    /// Helpers shared by every tier and by the data provider, the validator and the user interface:
    /// which product a tier name stands for, frequency and hex conversions, string helpers, the data
    /// path, and the selcall tone sets. The tier lists follow the TM9000/T9000 modCommonGlobals modules.
    /// </summary>
    public static class CommonGlobals
    {
        /// <summary>
        /// The tier key prefix of the TM9000 family; its length is the length of a terminal type.
        /// </summary>
        public const string TM9000_TYPE = "TM9000";

        /// <summary>
        /// Channel types of a 16-way selector position (DSDBM_16_WAY_CHANNEL_TYPE).
        /// </summary>
        public enum channelType_t
        {
            Conventional = 0,
            Group = 1,
        }

        /// <summary>
        /// Item numbers that the backwards compatibility mappings name.
        /// </summary>
        public static class ItemTypes
        {
            public const int ChannelScanEditableGroups = 16;
            public const int Networks = 21;
            public const int AllNetworks = 21;
            public const int ChannelUnit = 38;
            public const int AlphaLabels = 73;
            public const int BasicNetwork = 200;
            public const int ApcoInhibitUninhibit = 209;
            public const int SelectorModeZoneLabels = 219;
            public const int Selectors = 220;
        }

        /// <summary>
        /// Set while the program edits a fleet configuration (FleetPro), so fields offer adding to and
        /// removing from it.
        /// </summary>
        public static bool IsFleetProInContext { get; set; }

        #region Product type identification

        private static readonly string[] CalTiers = { "TPA", "TMA STD", "TMA HP", "TMA TB", "TMA HP TB", "TMB", "TPD", "TMB HP", "TMB TB", "TPD IS 01", "TPD IS 02" };
        private static readonly string[] ProgTiers = { "TM8100", "TM8200", "TM9300", "TP9300", "TB7100 Rx", "TB7100 Tx", "TM9000", "TP9000", "TM9400", "TP9400", "TM9480", "TP9480" };

        /// <summary>
        /// True when name is one of trueNames; false for any other known tier; an unknown name throws.
        /// A tier key ("TMA HP.0001", as callers pass provider.TierKey) stands for its tier's name.
        /// </summary>
        private static bool TierIn(string name, params string[] trueNames)
        {
            if (name != null && name.IndexOf('.') > 0)
            {
                name = name.Substring(0, name.IndexOf('.'));
            }
            if (trueNames.Contains(name))
            {
                return true;
            }
            if (CalTiers.Contains(name) || ProgTiers.Contains(name))
            {
                return false;
            }
            throw new ArgumentException(NotTranslated.Exception_ValueNotRecognised, "tierName");
        }

        /// <summary>
        /// True for a programming tier, false for a calibration tier; other names throw.
        /// </summary>
        public static bool IsProgTier(string tierName)
        {
            return TierIn(tierName, ProgTiers);
        }

        /// <summary>
        /// True for a product with a mobile transmitter; names outside the mobile and portable lists throw.
        /// </summary>
        public static bool IsMobileTier(string tierName)
        {
            switch (tierName)
            {
                case "TPA": case "TPD": case "TPD IS 01": case "TPD IS 02": case "TP9300": case "TP9000": case "TP9400": case "TP9480":
                    return false;
                case "TMA STD": case "TMA HP": case "TMA TB": case "TMA HP TB": case "TMB": case "TMB HP": case "TMB TB":
                case "TM8200": case "TM9000": case "TM9300": case "TM9400": case "TM9480":
                    return true;
                default:
                    throw new ArgumentException(NotTranslated.Exception_ValueNotRecognised, "tierName");
            }
        }

        /// <summary>
        /// Portable is not mobile, so IsMobileTier's lists decide, and unknown names throw.
        /// </summary>
        public static bool IsPortableTier(string tierName)
        {
            return !IsMobileTier(tierName);
        }

        /// <summary>
        /// Whether the data of this provider is a mobile's.
        /// </summary>
        public static bool IsMobile(Iprovider provider)
        {
            return IsMobileTier(provider.TierName);
        }

        /// <summary>
        /// Whether the data that this tier edits is a mobile's (a delegate tier answers for its
        /// primary tier's data).
        /// </summary>
        public static bool IsMobile(Itier tier)
        {
            return IsMobile(tier.CurrentProvider);
        }

        public static bool IsPortable(Iprovider provider)
        {
            return !IsMobile(provider);
        }

        public static bool IsPortable(Itier tier)
        {
            return !IsMobile(tier);
        }

        /// <summary>
        /// True for a portable calibration tier (TPA, TPD).
        /// </summary>
        public static bool IsPortableCalTier(Itier tier)
        {
            return IsPortableTier(tier.TierName);
        }

        /// <summary>
        /// APCO P25 capable, phase 1 or 2: the union of IsApcoPhase1Tier and IsApcoPhase2Tier.
        /// </summary>
        public static bool IsApcoProgTier(string tierName)
        {
            return TierIn(tierName, "TM9000", "TP9000", "TM9400", "TP9400", "TM9480", "TP9480");
        }

        public static bool IsApcoPhase1Tier(string tierName)
        {
            return TierIn(tierName, "TM9000", "TP9000");
        }

        public static bool IsApcoPhase2Tier(string tierName)
        {
            return TierIn(tierName, "TM9400", "TP9400", "TM9480", "TP9480");
        }

        /// <summary>
        /// DMR capable; the tri-mode tiers are DMR and APCO phase 2 both.
        /// </summary>
        public static bool IsDMRTier(string tierName)
        {
            return TierIn(tierName, "TM9300", "TP9300", "TM9480", "TP9480");
        }

        /// <summary>
        /// A DMR programming tier, tri-mode included (callers single it out with IsTriModeProgTier).
        /// </summary>
        public static bool IsDmrProgTier(string tierName)
        {
            return IsDMRTier(tierName);
        }

        /// <summary>
        /// The DMR-only tiers, without the tri-mode ones.
        /// </summary>
        public static bool IsDmr9300Tier(string tierName)
        {
            return TierIn(tierName, "TM9300", "TP9300");
        }

        /// <summary>
        /// The tri-mode (analogue, APCO P25 and DMR) tiers.
        /// </summary>
        public static bool IsTriModeProgTier(string tierName)
        {
            return TierIn(tierName, "TM9480", "TP9480");
        }

        public static bool Is8200ProgTier(string tierName)
        {
            return TierIn(tierName, "TM8200");
        }

        /// <summary>
        /// The digital (DSP) calibration products, TMB and TPD; TMA and TPA are analogue.
        /// </summary>
        public static bool IsDigitalProduct(string tierName)
        {
            return TierIn(tierName, "TMB", "TMB HP", "TMB TB", "TPD", "TPD IS 01", "TPD IS 02");
        }

        /// <summary>
        /// The high-power calibration products.
        /// </summary>
        public static bool IsHighPowerProduct(string tierName)
        {
            return TierIn(tierName, "TMA HP", "TMA HP TB", "TMB HP");
        }

        /// <summary>
        /// High-power products need the transmit setup sent again once they transmit.
        /// </summary>
        public static bool IsRepeatTxSetupRequired(Itier tier)
        {
            return IsHighPowerProduct(tier.CurrentProvider.TierKey);
        }

        #endregion

        #region Frequencies

        /// <summary>
        /// The decimal symbol of the user's number format.
        /// </summary>
        public static string DecimalSymbol()
        {
            return CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator;
        }

        /// <summary>
        /// Puts the user's decimal symbol in place of the '.' of an invariant number, mask or range.
        /// </summary>
        public static string LocalizeString(string text)
        {
            return text == null ? null : text.Replace(".", DecimalSymbol());
        }

        /// <summary>
        /// Reads a number written with the user's decimal symbol.
        /// </summary>
        public static double CDblLocal(string value)
        {
            return double.Parse(value, NumberStyles.Float, CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// MHz as "xxx.xxxxxx" (six decimals, to the Hz), with the user's decimal symbol.
        /// </summary>
        public static string FormatMHz(double megahertz)
        {
            return megahertz.ToString("0.000000", CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// kHz with three decimals (to the Hz), with the user's decimal symbol.
        /// </summary>
        public static string FormatkHz(double kilohertz)
        {
            return kilohertz.ToString("0.000", CultureInfo.CurrentCulture);
        }

        public static string ConvertHzToMHz(double hertz)
        {
            return FormatMHz(hertz / 1000000);
        }

        /// <summary>
        /// Hz given as text written with '.' (a parameter file's value).
        /// </summary>
        public static string ConvertHzToMHz(string hertz)
        {
            return ConvertHzToMHz(double.Parse(hertz, CultureInfo.InvariantCulture));
        }

        /// <summary>
        /// MHz with as many decimals as it needs.
        /// </summary>
        public static string ConvertHzToMHzNoFormat(double hertz)
        {
            return (hertz / 1000000).ToString(CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// MHz written with the user's decimal symbol to whole Hz.
        /// </summary>
        public static int ConvertMHzToHz(string megahertz)
        {
            return Convert.ToInt32(Math.Round(CDblLocal(megahertz) * 1000000));
        }

        public static string ConvertHzTokHz(double hertz)
        {
            return FormatkHz(hertz / 1000);
        }

        /// <summary>
        /// Hz given as text written with '.'.
        /// </summary>
        public static string ConvertHzTokHz(string hertz)
        {
            return ConvertHzTokHz(double.Parse(hertz, CultureInfo.InvariantCulture));
        }

        /// <summary>
        /// kHz written with the user's decimal symbol to whole Hz.
        /// </summary>
        public static int ConvertkHzToHz(string kilohertz)
        {
            return Convert.ToInt32(Math.Round(CDblLocal(kilohertz) * 1000));
        }

        #endregion

        #region Numbers and hex

        /// <summary>
        /// Rounds to lngDecimals places: only the first digit past them decides, and halves go away
        /// from zero (Round(2.5) is 3, Round(-2.5) is -3, Round(1.26, 1) is 1.3).
        /// </summary>
        public static double Round(double v, int lngDecimals = 0)
        {
            if (v == 0)
            {
                return 0;
            }
            double multiplier = Math.Pow(10, lngDecimals);
            double scaled = multiplier == 1 ? v : v * (double)(decimal)multiplier;
            double result = Math.Truncate(scaled);
            if (Math.Abs(Math.Truncate(10 * (scaled - result))) > 4)
            {
                result += Math.Sign(scaled);
            }
            return multiplier == 1 ? result : result / multiplier;
        }

        /// <summary>
        /// True for a value that reads as a number, as Visual Basic's IsNumeric.
        /// </summary>
        public static bool IsNumeric(object value)
        {
            return Information.IsNumeric(value);
        }

        public static string ConvertNumericToHex(double num, bool pad = true)
        {
            return ConvertNumericToHex(num.ToString(), pad);
        }

        public static string ConvertNumericToHex(int num, bool pad = true)
        {
            return ConvertNumericToHex(num.ToString(), pad);
        }

        /// <summary>
        /// Upper-case hex of a decimal number given as text ("255" gives "FF"); an empty text is 0.
        /// With pad an odd number of digits gets a leading zero ("10" gives "0A").
        /// </summary>
        public static string ConvertNumericToHex(string strNum, bool pad = true)
        {
            string ret = strNum.Length == 0 ? "0" : Strings.RTrim(Conversion.Hex(strNum));
            if (pad && ret.Length % 2 == 1)
            {
                ret = "0" + ret;
            }
            return ret;
        }

        /// <summary>
        /// The decimal text of a hex number; empty or blank hex is 0.
        /// </summary>
        public static string ConvertHexToNumeric(string strHex)
        {
            return ConvertHexToNumericInteger(strHex).ToString();
        }

        /// <summary>
        /// A hex number of up to 32 bits ("FFFFFFFF" gives -1); empty or blank hex is 0.
        /// </summary>
        public static int ConvertHexToNumericInteger(string strHex)
        {
            if (string.IsNullOrWhiteSpace(strHex))
            {
                return 0;
            }
            return Convert.ToInt32(strHex, 16);
        }

        /// <summary>
        /// The text whose character codes the hex pairs give ("4142" gives "AB").
        /// </summary>
        public static string ConvertHexToString(string hex)
        {
            var text = new StringBuilder();
            for (int i = 0; i + 1 < hex.Length; i += 2)
            {
                text.Append((char)Convert.ToByte(hex.Substring(i, 2), 16));
            }
            return text.ToString();
        }

        /// <summary>
        /// A decimal number sent as hex-coded ASCII text ("3132" gives 12).
        /// </summary>
        public static int ConvertAsciiHexDecimalStringToInteger(string asciiHex)
        {
            return int.Parse(ConvertHexToString(asciiHex), CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// A hex number sent as hex-coded ASCII text ("3146" gives 0x1F).
        /// </summary>
        public static int ConvertAsciiHexStringToInteger(string asciiHex)
        {
            return ConvertHexToNumericInteger(ConvertHexToString(asciiHex));
        }

        #endregion

        #region Strings

        /// <summary>
        /// Splits expression at delimiter as Visual Basic's Split does; an empty or null expression
        /// gives no pieces (not one empty piece).
        /// </summary>
        public static string[] SplitString(string expression, string delimiter = " ", int limit = -1, CompareMethod compare = CompareMethod.Binary)
        {
            if (string.IsNullOrEmpty(expression))
            {
                return new string[] { };
            }
            return Strings.Split(expression, delimiter, limit, compare);
        }

        public static string[] SplitString(string expression, char delimiter)
        {
            return SplitString(expression, delimiter.ToString());
        }

        /// <summary>
        /// How often strChar stands in strString, letters compared without case.
        /// </summary>
        public static int CharCount(string strString, string strChar)
        {
            int count = 0;
            for (int i = 1; i <= strString.Length; i++)
            {
                if (Strings.StrComp(Strings.Mid(strString, i, 1), strChar, CompareMethod.Text) == 0)
                {
                    count++;
                }
            }
            return count;
        }

        /// <summary>
        /// Counts the runs of each character of strFormat in strText. Index n of each array is the nth
        /// character of strFormat (from 1), index 0 the characters not in it: burstCount the number of
        /// runs, burstLenMax the longest run, burstPosMax where (from 1) the last run started.
        /// </summary>
        public static void FormatCount(string strText, string strFormat, ref int[] burstCount, ref int[] burstLenMax, ref int[] burstPosMax)
        {
            burstCount = new int[strFormat.Length + 1];
            burstLenMax = new int[strFormat.Length + 1];
            burstPosMax = new int[strFormat.Length + 1];
            if (string.IsNullOrEmpty(strText))
            {
                return;
            }
            string previous = string.Empty;
            int length = 0;
            int previousPos = 0;
            for (int i = 1; i <= strText.Length; i++)
            {
                string current = Strings.Mid(strText, i, 1);
                int pos = Strings.InStr(1, strFormat, current, CompareMethod.Binary);
                if (previous != current)
                {
                    burstPosMax[pos] = i;
                    if (burstLenMax[previousPos] < length)
                    {
                        burstLenMax[previousPos] = length;
                    }
                    burstCount[pos]++;
                    previous = current;
                    length = 1;
                }
                else
                {
                    length++;
                }
                previousPos = pos;
            }
            if (burstLenMax[previousPos] < length)
            {
                burstLenMax[previousPos] = length;
            }
        }

        public static bool EqualsIgnoreCase(string a, string b)
        {
            return string.Equals(a, b, StringComparison.CurrentCultureIgnoreCase);
        }

        public static bool EqualsIgnoreCaseInvariant(string a, string b)
        {
            return string.Equals(a, b, StringComparison.InvariantCultureIgnoreCase);
        }

        public static bool ContainsIgnoreCase(string text, string value)
        {
            return text.IndexOf(value, StringComparison.CurrentCultureIgnoreCase) >= 0;
        }

        public static bool ContainsIgnoreCaseInvariant(string text, string value)
        {
            return text.IndexOf(value, StringComparison.InvariantCultureIgnoreCase) >= 0;
        }

        public static bool Contains(string text, char value)
        {
            return text.IndexOf(value) >= 0;
        }

        /// <summary>
        /// True for null, empty, or "Undefined" (the entry of a field with no value list).
        /// </summary>
        public static bool IsNullOrEmptyOrUndefined(string value)
        {
            return string.IsNullOrEmpty(value) || string.Equals(value, "Undefined", StringComparison.OrdinalIgnoreCase);
        }

        /// <summary>
        /// Sorts the entries by their numeric value; entries that are no number follow in text order.
        /// </summary>
        public static void SortStringsAsNumbers(List<string> items)
        {
            var sorted = items.OrderBy(s => IsNumeric(s) ? 0 : 1)
                .ThenBy(s => IsNumeric(s) ? Conversion.Val(s) : 0)
                .ThenBy(s => s, StringComparer.Ordinal).ToList();
            items.Clear();
            items.AddRange(sorted);
        }

        #endregion

        #region Files and environment

        /// <summary>
        /// The full path of a data file: in sourceDatPath, or where none is given, in the Data folder
        /// beside the program. Without a file name, the folder itself.
        /// </summary>
        public static string GetDataPath(string sourceDatPath, string fileName = "")
        {
            string folder = string.IsNullOrEmpty(sourceDatPath)
                ? Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data")
                : sourceDatPath;
            return Path.Combine(folder, fileName ?? string.Empty);
        }

        /// <summary>
        /// The whole text of a file.
        /// </summary>
        public static string ReadTextFile(string fileName)
        {
            return File.ReadAllText(fileName);
        }

        /// <summary>
        /// Saves the settings, trying again a few times while the settings file is in use.
        /// </summary>
        public static void SaveWithRetry(ApplicationSettingsBase settings)
        {
            for (int attempt = 1; ; attempt++)
            {
                try
                {
                    settings.Save();
                    return;
                }
                catch (ConfigurationErrorsException) when (attempt < 5)
                {
                    Thread.Sleep(100);
                }
                catch (IOException) when (attempt < 5)
                {
                    Thread.Sleep(100);
                }
            }
        }

        /// <summary>
        /// True while a debugger runs the program (diagnostics are then shown).
        /// </summary>
        public static bool IsExecutingFromIDE()
        {
            return Debugger.IsAttached;
        }

        /// <summary>
        /// The screen's resolution against the 96 dots per inch that the forms are laid out at.
        /// </summary>
        public static float ScreenDpiFactor
        {
            get
            {
                using (var screen = Graphics.FromHwnd(IntPtr.Zero))
                {
                    return screen.DpiX / 96f;
                }
            }
        }

        /// <summary>
        /// Twips (1/1440 inch) to screen pixels.
        /// </summary>
        public static int ConvertTwipsToPixels(int twips)
        {
            return Convert.ToInt32(twips * ScreenDpiFactor * 96 / 1440);
        }

        #endregion

        #region Selcall tone sets

        /// <summary>
        /// The tone frequencies (Hz) of tones 0 to F of the standard tone sets, in the order of
        /// cpcvsl_toneset_t (CCIR, EIA, EEA, ZVEI I, ZVEI II, ZVEI III, PZVEI, NATEL, DZVEI); the custom
        /// set starts from CCIR.
        /// </summary>
        private static readonly int[][] ToneSets =
        {
            new[] { 1981, 1124, 1197, 1275, 1358, 1446, 1540, 1640, 1747, 1860, 2400, 930, 2247, 991, 2110, 1055 },
            new[] { 600, 741, 882, 1023, 1164, 1305, 1446, 1587, 1728, 1869, 2151, 2433, 2010, 2292, 459, 1091 },
            new[] { 1981, 1124, 1197, 1275, 1358, 1446, 1540, 1640, 1747, 1860, 1055, 930, 2400, 991, 2110, 2247 },
            new[] { 2400, 1060, 1160, 1270, 1400, 1530, 1670, 1830, 2000, 2200, 2800, 810, 970, 885, 2600, 680 },
            new[] { 2400, 1060, 1160, 1270, 1400, 1530, 1670, 1830, 2000, 2200, 885, 810, 740, 680, 970, 2600 },
            new[] { 2200, 970, 1060, 1160, 1270, 1400, 1530, 1670, 1830, 2000, 2800, 810, 740, 680, 2600, 885 },
            new[] { 2400, 1060, 1160, 1270, 1400, 1530, 1670, 1830, 2000, 2200, 2800, 810, 970, 885, 2600, 680 },
            new[] { 1633, 631, 697, 770, 852, 941, 1040, 1209, 1336, 1477, 1995, 2280, 1805, 2175, 1600, 1700 },
            new[] { 2200, 970, 1060, 1160, 1270, 1400, 1530, 1670, 1830, 2000, 825, 886, 2600, 856, 2400, 710 },
        };

        /// <summary>
        /// A tone (0 to 15) as its hex digit, 12 giving "C"; other numbers raise error 5.
        /// </summary>
        public static string ConvertToneToString(int tone)
        {
            if (tone > 15 || tone < 0)
            {
                Information.Err().Raise(5);
            }
            return Conversion.Hex(tone);
        }

        /// <summary>
        /// A tone's hex digit (upper case) as its number; text of two or more characters is read as
        /// decimal, so "12" and "C" both give 12. Other digits raise error 5.
        /// </summary>
        public static int ConvertToneToNumber(string tone)
        {
            if (tone.Length > 1)
            {
                return int.Parse(tone);
            }
            if (Strings.InStr(1, "0123456789ABCDEF", tone, CompareMethod.Binary) == 0)
            {
                Information.Err().Raise(5);
            }
            return Convert.ToInt32(tone, 16);
        }

        private static int[] TonesOf(int toneSet)
        {
            return toneSet >= 0 && toneSet < ToneSets.Length ? ToneSets[toneSet] : ToneSets[0];
        }

        /// <summary>
        /// The frequencies of a tone set: with inToneOrder by tone (0 to F), else from low to high.
        /// </summary>
        public static int[] FrequenciesOfToneset(cpcvsl_toneset_t toneSet, bool inToneOrder)
        {
            var tones = TonesOf((int)toneSet);
            return inToneOrder ? tones.ToArray() : tones.OrderBy(f => f).ToArray();
        }

        /// <summary>
        /// A tone set as rows "frequency,tone,rank" in hex, one per tone, then a last row that lists
        /// the row numbers from the lowest frequency to the highest.
        /// </summary>
        public static string[] ToneSetData(cpcvsl_toneset_t toneSet)
        {
            return ToneSetData((int)toneSet);
        }

        public static string[] ToneSetData(int toneSet)
        {
            var tones = TonesOf(toneSet);
            var byFrequency = Enumerable.Range(0, tones.Length).OrderBy(i => tones[i]).ToList();
            var rows = Enumerable.Range(0, tones.Length)
                .Select(i => string.Format("{0:X},{1:X},{2:X}", tones[i], i, byFrequency.IndexOf(i))).ToList();
            rows.Add(string.Join(",", byFrequency));
            return rows.ToArray();
        }

        #endregion
    }
}
