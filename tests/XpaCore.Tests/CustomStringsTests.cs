/*
 * Checks that CustomStrings.CustomLegacyInfoStringValidated writes no custom string when an
 * in-memory TM9300 database holds a legacy string but only one info-string record.
 */
using Garteno.DataSchema;
using XpaCore.CommonTier;
using Xunit;

namespace XpaCore.Tests
{
    public class CustomStringsTests
    {
        /// <summary>
        /// An older database's info-string list can end before the string of an edited legacy
        /// field; the edit then changes no record.
        /// </summary>
        [Fact]
        public void ALegacyStringEditWithoutItsInfoStringRecordIsIgnored()
        {
            var memory = new MemoryProvider("TM9300");
            var infoStrings = memory.Add((int)dsdbm_items_head.DSDBM_INFO_STRINGS, "Info strings",
                "DSDBM_INFO_STRING_ID", "DSDBM_INFO_STRINGS_STRING", "DSDBM_INFO_STRINGS_CUSTOM_STRING");
            // One record only, holding a standard string and no custom one.
            infoStrings.AddRecord();
            infoStrings.Item["DSDBM_INFO_STRINGS_STRING"].set_ValueString(1, "Now in zone");
            var legacy = memory.Add(20000, "Legacy strings", "DSDBM_CUSTOM_BAND_SELECTED_INFO_STRING");
            legacy.AddRecord();
            legacy.Item["DSDBM_CUSTOM_BAND_SELECTED_INFO_STRING"].set_ValueString(1, "Band");

            new CustomStrings().CustomLegacyInfoStringValidated(memory.Provider, "DSDBM_CUSTOM_BAND_SELECTED_INFO_STRING");

            // A value never set reads back as an empty string from the in-memory field, so this
            // shows the custom string was not written.
            Assert.Equal(string.Empty, infoStrings.Item["DSDBM_INFO_STRINGS_CUSTOM_STRING"].get_ValueString(1));
        }
    }
}
