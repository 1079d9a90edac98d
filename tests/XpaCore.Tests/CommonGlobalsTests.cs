/*
 * Checks CommonGlobals' static helpers directly with literal input: tier-family tests by name,
 * splitting and counting, hex and frequency conversion, rounding and FormatCount's arrays.
 */
using System;
using Microsoft.VisualBasic;
using Xunit;

namespace XpaCore.Tests
{
    public class CommonGlobalsTests
    {
        [Fact]
        public void TiersAreSortedIntoFamiliesAndDataIsSplitConvertedAndRoundedAsTheTiersNeed()
        {
            Assert.True(CommonGlobals.IsProgTier("TM9400"));
            Assert.False(CommonGlobals.IsProgTier("TMA HP"));
            Assert.True(CommonGlobals.IsPortableTier("TP9480"));
            Assert.True(CommonGlobals.IsTriModeProgTier("TM9480") && CommonGlobals.IsDmrProgTier("TM9480") && CommonGlobals.IsApcoPhase2Tier("TM9480"));
            Assert.False(CommonGlobals.IsDmr9300Tier("TM9480"));
            Assert.True(CommonGlobals.IsHighPowerProduct("TMB HP") && CommonGlobals.IsDigitalProduct("TMB HP"));
            Assert.False(CommonGlobals.IsDigitalProduct("TMA STD"));
            // A tier name the family checks do not know throws ArgumentException rather than
            // returning false.
            Assert.Throws<ArgumentException>(() => CommonGlobals.IsProgTier("TM1234"));
            Assert.Throws<ArgumentException>(() => CommonGlobals.IsMobileTier("TM8100"));

            Assert.Empty(CommonGlobals.SplitString(string.Empty, "\t"));
            Assert.Equal(new[] { "a", "", "b" }, CommonGlobals.SplitString("a\t\tb", '\t'));
            // Adjacent separators keep an empty field between them, and a limit of 2 leaves the
            // rest, "2|3", unsplit.
            Assert.Equal(new[] { "1", "2|3" }, CommonGlobals.SplitString("1|2|3", "|", 2, CompareMethod.Binary));
            Assert.Equal(2, CommonGlobals.CharCount("aAb", "a"));
            Assert.Equal("0A", CommonGlobals.ConvertNumericToHex(10));
            // FFFFFFFF reads as -1, the 32-bit signed value, and a blank string as 0.
            Assert.Equal(-1, CommonGlobals.ConvertHexToNumericInteger("FFFFFFFF"));
            Assert.Equal(0, CommonGlobals.ConvertHexToNumericInteger(" "));
            Assert.Equal("TM9300", CommonGlobals.ConvertHexToString("544D39333030"));
            Assert.Equal(12, CommonGlobals.ConvertAsciiHexDecimalStringToInteger("3132"));
            // Halves round away from zero: 2.5 to 3 and -2.5 to -3.
            Assert.Equal(3, CommonGlobals.Round(2.5));
            Assert.Equal(-3, CommonGlobals.Round(-2.5));
            Assert.Equal(1.3, CommonGlobals.Round(1.26, 1), 10);
            Assert.Equal(CommonGlobals.LocalizeString("450.125000"), CommonGlobals.ConvertHzToMHz(450125000));
            Assert.Equal(450125000, CommonGlobals.ConvertMHzToHz(CommonGlobals.FormatMHz(450.125)));
            Assert.Equal(12500, CommonGlobals.ConvertkHzToHz(CommonGlobals.ConvertHzTokHz(12500)));

            int[] count = null, length = null, position = null;
            CommonGlobals.FormatCount("AAB", "AB", ref count, ref length, ref position);
            // Index 0 of each array stays 0; from index 1, "AAB" gives a run starting at 1
            // spanning 2 and one starting at 3 spanning 1.
            Assert.Equal(new[] { 0, 1, 1 }, count);
            Assert.Equal(new[] { 0, 2, 1 }, length);
            Assert.Equal(new[] { 0, 1, 3 }, position);
        }
    }
}
