/*
 * Tests the calibration tiers: creating them by name through Host, and the ADC reference
 * calibration run against RadioStandIn with and without test mode. Other tests cover the
 * instructions the screens give and the parameter files they read. CalibrationParametersReader
 * reads cal.xml, which lists supported hardware and values for each hardware id with exceptions.
 * clsCalibrationParameters reads .dat sections chosen by band, model, hardware version range and
 * radio options.
 */
using System;
using System.IO;
using System.Linq;
using Tiers.CalTmaTpa;
using Tiers.CalTmbTpd;
using Types;
using Xunit;
using Resources = TerminalSupportSoftwareResources.Properties.Resources;

namespace Tiers.Tests
{
    public class CalibrationTests
    {
        [Fact]
        public void ACalibrationTierIsCreatedByItsNameWithTheTmaTpaTierItDelegatesTo()
        {
            var tier = new Host().Tier("TPD IS 01");

            Assert.IsType<clsCalTmbTpdTier>(tier);
            Assert.IsType<clsCalTmaTpaTier>(tier.TierByMappingID(850));
            // The band of the data (H5, the schema's default) and the model the tier name tells.
            Assert.Equal("TPDB12-H501", tier.GetDefaultHardwareId());
        }

        [Fact]
        public void OpeningTheAdcScreenPutsTheRadioInTestModeAndItsTriggerStoresTheOffsetMeasured()
        {
            using (var radio = new RadioStandIn("--his \"TMBB12-H500 0000\""))
            {
                var host = radio.Host();
                var tier = host.Tier("TMB");
                // Sets the supply voltage reference that the calibration compares against, on
                // record 1.
                tier.CurrentProvider.get_Field("DSDBM_PCA_FIELD_ADC_VSUPPLY_REF").set_ValueString(1, "13.8");

                // The host's messages are the failure text, so a refusal shows why the screen
                // could not open.
                Assert.True(tier.Validator.PermissionToOpenFormByFormName("usrctlDigitalCalADC"), string.Join("; ", host.Messages));
                Assert.Equal(ePhoenix_Radio_State.ePhoenix_Radio_CCTM, host.Messenger.PhoenixRadioState);
                // The trigger stores the offset in item 81: 13.8 V minus the 13.57 V read is 0.23
                // V, which the test expects as 230.
                Assert.True(tier.Validator.ExecuteByTriggerID("CALIBRATEADCREFERENCE", 1));

                // The radio read 13.57 V of the 13.8 V supply until it was given the offset.
                Assert.Equal(230, tier.CurrentProvider.Items[81]["DSDBM_ADC_OFFSET"].get_ValueLong(1));
                Assert.Equal(Resources.cal_AdcVoltageReferenceCalibrationComplete, host.Messages.Last());
            }
        }

        [Fact]
        public void WithTheRadioNotInTestModeATriggerStopsAtItsFirstStepAndStoresNothing()
        {
            using (var radio = new RadioStandIn("--his \"TMBB12-H500 0000\""))
            {
                var host = radio.Host();
                var tier = host.Tier("TMB");
                tier.CurrentProvider.get_Field("DSDBM_PCA_FIELD_ADC_VSUPPLY_REF").set_ValueString(1, "13.8");

                // The trigger still reports true here, but the offset stays 0 and no completion
                // message is shown.
                Assert.True(tier.Validator.ExecuteByTriggerID("CALIBRATEADCREFERENCE", 1));

                Assert.Equal(0, tier.CurrentProvider.Items[81]["DSDBM_ADC_OFFSET"].get_ValueLong(1));
                Assert.DoesNotContain(Resources.cal_AdcVoltageReferenceCalibrationComplete, host.Messages);
            }
        }

        [Fact]
        public void AScreensInstructionsNameTheSupplyOfTheTiersRadio()
        {
            var validator = (ICalTierValidator)new Host().Tier("TPA").Validator;

            // 7.5 is the supply voltage that the instructions name for the TPA radio.
            Assert.Contains("7.5", validator.GetInstructions("AD6521_INSTRUCTIONS").First());
        }

        [Fact]
        public void ATmbTpdScreenTheTierDoesNotHandleFallsThroughToTheTmaTpaTier()
        {
            var validator = (ICalTierValidator)new Host().Tier("TMB HP").Validator;

            // TCXO_INSTRUCTIONS is answered by the TMA/TPA tier; its second line is the
            // click-the-calibrate-button text.
            Assert.Equal(Resources.cal_ClickTheCalibrateButton, validator.GetInstructions("TCXO_INSTRUCTIONS").ElementAt(1));
        }

        [Fact]
        public void TheParametersOfAHardwareIdComeFromItsEntryInTheManifestBesideTheDataFile()
        {
            // H5 radios take 350000000, except hardware versions 0 to 2, which take 351000000; H6
            // radios take 400000000.
            var reader = new CalibrationParametersReader(Manifest(
                "<Hardware Id='TMAB32-H5*' VersionStart='0' VersionStop='9999' Value='350000000'>" +
                "<Except Id='TMAB32-H5*' VersionStart='0' VersionStop='2' Value='351000000'/></Hardware>" +
                "<Hardware Id='TMAB32-H6*' VersionStart='0' VersionStop='9999' Value='400000000'/>"), "cal.dat", true);

            Assert.Equal("350000000", reader.GetTable("H5", "TMAB32", 5, "BandLimits", "Default")["FreqMin"]);
            // Version 1 lies in the exception's range of 0 to 2, while version 5 in the line above
            // does not.
            Assert.Equal("351000000", reader.GetTable("H5", "TMAB32", 1, "BandLimits", "Default")["FreqMin"]);
            // With no band given, the full hardware id still picks the H6 entry.
            Assert.Equal("400000000", reader.GetTable(null, "TMAB32-H601 0004", 4, "BandLimits", "01")["FreqMin"]);
            // A reader built from the XML manifest reports its version as [XML].
            Assert.Equal("[XML]", reader.Version);
        }

        [Fact]
        public void AManifestWithAParameterMissingForASupportedHardwareIsRefused()
        {
            string folder = Manifest("<Hardware Id='TMAB32-H5*' VersionStart='0' VersionStop='9999' Value='350000000'/>");

            // Only H5 has a value, so the H6 hardware in the supported list has none, and the
            // error names that entry with its version range.
            var error = Assert.Throws<ApplicationException>(() => new CalibrationParametersReader(folder, "cal.dat", true));
            Assert.Contains("TMAB32-H6*:0-9999", error.Message);
        }

        [Fact]
        public void ASectionWithoutRadioOptionsSuitsEveryRadioWhateverTheSectionBeforeIt()
        {
            string folder = Path.Combine(Path.GetTempPath(), "Tiers.Tests", Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(folder);
            File.WriteAllText(Path.Combine(folder, "cal.dat"), string.Join("\r\n",
                "[ctfRxTestFreqs]", "Bands=Default", "Models=Default", "HWversStart=0", "HWversStop=9999", "RadioOptions=01", "F0=400000000",
                "[ctfTxTestFreqs]", "Bands=Default", "Models=Default", "HWversStart=0", "HWversStop=9999", "F0=410000000"));

            var parameters = new clsCalibrationParameters(folder, new[] { "cal" });

            // The Tx section has no RadioOptions line, so it matches the option Default even
            // though the Rx section before it set 01.
            Assert.Equal("410000000", parameters.GetTable("H5", "TMAB32-H500", 0, "ctfTxTestFreqs", "Default")["F0"]);
        }

        [Fact]
        public void AParameterGivenAlikeInTwoParameterFilesIsTakenFromTheFirst()
        {
            string folder = Path.Combine(Path.GetTempPath(), "Tiers.Tests", Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(folder);
            foreach (var file in new[] { "cal", "cal_digital" })
            {
                File.WriteAllText(Path.Combine(folder, file + ".dat"), string.Join("\r\n",
                    "[ctfTxTestFreqs]", "Bands=Default", "Models=Default", "HWversStart=0", "HWversStop=9999", "F0=" + (file == "cal" ? "410000000" : "420000000")));
            }

            var parameters = new clsCalibrationParameters(folder, new[] { "cal", "cal_digital" });

            // Both files match the same key; the value from cal, first in the list, wins over the
            // 420000000 from cal_digital.
            Assert.Equal("410000000", parameters.GetTable("H5", "TMAB32-H500", 0, "ctfTxTestFreqs", "Default")["F0"]);
        }

        /// <summary>
        /// A folder holding cal.xml: the TMA STD radios of bands H5 and H6 and the FreqMin of their
        /// band limits, given by values.
        /// </summary>
        private static string Manifest(string values)
        {
            string folder = Path.Combine(Path.GetTempPath(), "Tiers.Tests", Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(folder);
            // The values go inside the single FreqMin Parameter element as Hardware entries, each
            // of which may hold Except entries.
            File.WriteAllText(Path.Combine(folder, "cal.xml"),
                "<CalibrationParameters><SupportedHardware>" +
                "<Hardware Id='TMAB32-H5*' VersionStart='0' VersionStop='9999'/><Hardware Id='TMAB32-H6*' VersionStart='0' VersionStop='9999'/>" +
                "</SupportedHardware><Table Name='BandLimits'><Parameter Name='FreqMin'>" + values + "</Parameter></Table></CalibrationParameters>");
            return folder;
        }
    }
}
