/*
 * Exercises TierUI against the model data file TM8200_UI_U.dat in the test output's Data folder.
 * It covers label, help-id and navigation-label lookups by UI id, and unit lookups that depend on
 * the radio's measurement setting and model.
 */
using System;
using System.IO;
using Types;
using Xunit;

namespace XpaCore.Tests
{
    public class TierUITests
    {
        /// <summary>
        /// Gives Fake.Of&lt;Itier&gt; just the list of user-interface data files to load.
        /// </summary>
        private sealed class Tier
        {
            public string[] get_UserInterfaceDatFiles() { return new[] { "TM8200_UI_U.dat" }; }
        }

        [Fact]
        public void LoadsTheModelsDataFileAndAnswersLabelsHelpAndUnits()
        {
            var ui = new TierUI(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data"));

            Assert.True(ui.InitialiseUserInterface(Fake.Of<Itier>(new Tier())));

            // The lowercase id still finds its label, while an unknown id gives an empty string
            // rather than failing.
            Assert.Equal("Transmit frequency", ui.GetLabelByUIID("channeltxfrequi"));
            Assert.Equal(string.Empty, ui.GetLabelByUIID("NoSuchField"));
            int helpId = 0;
            Assert.True(ui.GetHelpIdByUIID("ZoneLabel", ref helpId));
            Assert.Equal(1001, helpId);
            string navLabel = null;
            Assert.True(ui.GetNavLabelByUIID("ZoneLabel", ref navLabel));
            Assert.Equal("Zones", navLabel);
        }

        [Fact]
        public void ProgrammingTiersTakeSpeedUnitsFromTheRadiosMeasurementSetting()
        {
            var ui = new TierUI(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data"));
            ui.InitialiseUserInterface(Fake.Of<Itier>(new Tier()));
            var memory = new MemoryProvider("TM8200");
            var settings = memory.Add((int)dsdbm_items_main.DSDBM_ITEM_UI, "UI", "DSDBM_UI_MEASUREMENT_UNITS");
            settings.AddRecord();

            // A fresh settings record gives metric speed units. After the setting is set to 1,
            // distance fields give imperial units.
            Assert.Equal(TerminalSupportSoftwareResources.Properties.Resources.MetricSpeedUnits, ui.GetUnitsByUIID("DSDBM_GPS_SPEED_THRESHOLD", memory.Provider));
            settings.Item["DSDBM_UI_MEASUREMENT_UNITS"].set_ValueLong(1, 1);
            Assert.Equal(TerminalSupportSoftwareResources.Properties.Resources.ImperialDistanceUnits, ui.GetUnitsByUIID("DSDBM_GPS_DISTANCE_THRESHOLD", memory.Provider));
            Assert.Equal("MHz", ui.GetUnitsByUIID("ChannelTxFreqUI", memory.Provider));
            // A provider for an unrecognised model is rejected with ArgumentException, even for
            // the transmit frequency whose units are MHz for TM8200.
            Assert.Throws<ArgumentException>(() => ui.GetUnitsByUIID("ChannelTxFreqUI", new MemoryProvider("XYZ").Provider));
        }
    }
}
