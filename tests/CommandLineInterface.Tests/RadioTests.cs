/*
 * Drives the radio tasks against a radio process that the class fixture starts once and shares by
 * its port name across this class's tests. The tests check exit codes and output for
 * interrogation, programming, reading and features, as well as the failure on a port with nothing
 * behind it.
 */
using System.IO;
using System.Linq;
using Xunit;
using Resources = TerminalSupportSoftwareResources.Properties.Resources;

namespace CommandLineInterface.Tests
{
    /// <summary>
    /// The radio tasks of the command line against one radio stand-in (a TM8100). -N leaves the
    /// radio logged in for the next run, which spares a reset and a login.
    /// </summary>
    public class RadioTests : CommandLine, IClassFixture<RadioStandIn>
    {
        private const string Label = "ChannelLabel";
        /// <summary>
        /// The port name comes from the fixture's process and is the same for every test in the
        /// class.
        /// </summary>
        private readonly string _port;

        public RadioTests(RadioStandIn radio)
        {
            _port = radio.Port;
        }

        [Fact]
        public void TheRadioIsInterrogatedProgrammedReadAndGivesItsTier()
        {
            Assert.Equal(0, Run("-C", _port, "-I"));
            Assert.Contains("Radio Model: TM8100", Output);

            // This programs the radio with a changed label on channel 2, which the read further
            // down checks.
            Assert.Equal(0, Run("-L", InFolder("TM8100.m8p"), "-SETTAG", Label, "Depot", "2", "-C", _port, "-P", "-N"));

            var saved = InFolder("radio.m8p");
            // The new file is made for another tier, yet the saved file names the radio's tier, so
            // -LD replaces it with what the radio reports.
            Assert.Equal(0, Run("-A", "TM8200", "-C", _port, "-LD", "-N", "-S", saved));
            Assert.Contains("Tier=TM8100", File.ReadAllLines(saved));

            Assert.Equal(0, Run("-A", "TM8100", "-C", _port, "-R", "-GETTAG", Label, "2"));
            Assert.Contains("Value:Depot", Output);
        }

        [Fact]
        public void APortWithNoRadioIsNamedAndTheInterrogationFails()
        {
            // A path in the empty test folder serves as the port. Opening it fails with exit code
            // 2, and the message is the resource text filled with the port and the system's error
            // text.
            var port = InFolder("pts");
            Assert.Equal(2, Run("-C", port, "-I"));
            Assert.Contains(string.Format(Resources.Info_CommPortInUseError, port, "No such file or directory"), Output);
        }

        [Fact]
        public void TheRadioReportsNoFeaturesAndALicenceKeyIsRefused()
        {
            Assert.Equal(0, Run("-A", "TM8200", "-C", _port, "-RF"));
            // Only the header line is written, so the radio reports no enabled features.
            Assert.Equal(new[] { "Enabled features (ID-FeatureCode-SequenceNumber-Description):" }, Output.Split('\r', '\n').Where(l => l.Length > 0));

            var key = InFolder("feature.key");
            File.WriteAllText(key, "0123456789ABCDEF0123456789AB");
            // The key is refused with exit code 6, and the message names the key file.
            Assert.Equal(6, Run("-A", "TM8200", "-C", _port, "-EF", key));
            Assert.Contains("feature.key", Output);
        }
    }
}
