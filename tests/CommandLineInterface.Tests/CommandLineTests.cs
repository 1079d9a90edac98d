/*
 * Runs each command-line job through the inherited Run helper, which returns the exit code and
 * keeps everything written in Output. Each test works in a fresh temporary folder that holds a
 * copy of the data file, and InFolder builds paths inside it. Options in one argument list are
 * carried out in the order given, so a single run can load, set and save. A second run then reads
 * the saved file back, proving the change reached the disk rather than staying in memory.
 */
using System.IO;
using System.Linq;
using Xunit;

namespace CommandLineInterface.Tests
{
    /// <summary>
    /// Each job of the command line, run as Program.Main runs it, over the engine (036) and the
    /// TM8100 data and schema files beside it.
    /// </summary>
    public class CommandLineTests : CommandLine
    {
        /// <summary>
        /// This UIID names a grid field with one value per channel record, so it takes a record
        /// number after it.
        /// </summary>
        private const string Label = "ChannelLabel";

        [Fact]
        public void HelpABadOptionAMissingPortAndAnUnknownTierGiveTheirExitCodes()
        {
            // These are the exit codes the cases give: 0 for help, 5 for the unknown -X and for -F
            // with no screen name (the message names that option), 1 for a radio read with no -C
            // port, and 7 for a tier name the engine lacks.
            Assert.Equal(0, Run("-?"));
            Assert.Contains("-GETTAG uiid record", Output);
            Assert.Equal(5, Run("-X"));
            Assert.Equal(5, Run("-F"));
            Assert.Contains("'F - Form validation'", Output);
            Assert.Equal(1, Run("-R"));
            Assert.Contains("no COM port specified (-C)", Output);
            Assert.Equal(7, Run("-A", "TM0000"));
        }

        [Fact]
        public void ATagSetInALoadedFileIsSavedAtADatabaseVersionAndReadBack()
        {
            var saved = InFolder("saved.m8p");
            // The trailing "1" after the -S path is the database version to save at, which shows
            // up as the DBVer line of the saved file.
            Assert.Equal(0, Run("-L", InFolder("TM8100.m8p"), "-SETTAG", Label, "Depot", "2", "-S", saved, "1"));
            Assert.Contains("DBVer=0001", File.ReadAllLines(saved));

            Assert.Equal(0, Run("-L", saved, "-GETTAG", Label, "2"));
            Assert.Contains("UIID:" + Label + " Record Number:2 Value:Depot", Output);
            // A UIID that the loaded file lacks gives exit code 6 rather than an empty value.
            Assert.Equal(6, Run("-L", saved, "-GETTAG", "NoSuchField", "1"));
        }

        [Fact]
        public void ATagValueStartingWithADashIsSetAndSavedToAFileInTheCurrentFolder()
        {
            var current = Directory.GetCurrentDirectory();
            // The relative load and save names resolve against the current folder. It is restored
            // in finally so later tests keep the original folder even when the run throws.
            Directory.SetCurrentDirectory(Folder);
            try
            {
                // "-Depot" comes right after the UIID, so it is taken as the value to set rather
                // than as an option.
                Assert.Equal(0, Run("-L", "TM8100.m8p", "-SETTAG", Label, "-Depot", "2", "-S", "dash.m8p"));
            }
            finally
            {
                Directory.SetCurrentDirectory(current);
            }

            Assert.Equal(0, Run("-L", InFolder("dash.m8p"), "-GETTAG", Label, "2"));
            Assert.Contains("UIID:" + Label + " Record Number:2 Value:-Depot", Output);
        }

        [Fact]
        public void APasswordProtectedFileLoadsOnlyWithItsPassword()
        {
            var saved = InFolder("protected.m8p");
            // An empty path with a tier name makes a new file, which is saved with the password
            // "secret". The facade is disposed before the command line opens that file.
            using (var facade = new TransformerFacade(string.Empty, "TM8100"))
            {
                Assert.True(facade.TransformerInterface.SaveFile(saved, string.Empty, facade.TransformerInterface.TierVersion, "secret", false, false));
            }

            Assert.Equal(2, Run("-L", saved));
            Assert.Contains("File is password protected but no password has been provided", Output);
            // The password is the argument right after the file path. Without it, loading fails
            // with exit code 2.
            Assert.Equal(0, Run("-L", saved, "secret", "-GETTAG", Label, "1"));
        }

        [Fact]
        public void ARecordAddedToAGridIsCounted()
        {
            // -RC runs both before and after -AR in the same run, so the count moves from 2 to 3.
            // Only the UIID lines are compared because Output also holds other text, and splitting
            // on both \r and \n leaves empty lines that the filter drops.
            Assert.Equal(0, Run("-L", InFolder("TM8100.m8p"), "-RC", Label, "-AR", Label, "Channels9000", "-RC", Label));
            Assert.Equal(new[] { "UIID:" + Label + " Record Count:2", "UIID:" + Label + " Record Count:3" },
                         Output.Split('\r', '\n').Where(l => l.StartsWith("UIID:")));
        }

        [Theory]
        [InlineData("TM9400", "m94p")]
        [InlineData("TP9400", "p94p")]
        [InlineData("TM8200", "m82p")]
        [InlineData("TM9300", "m93p")]
        [InlineData("TP9300", "p93p")]
        public void AZoneAddedToANewFileIsKeptOnReopen(string tier, string extension)
        {
            // Each tier makes a new file with -A, which is saved, reopened, given one more zone,
            // and saved again. The reopened file must hold two zones, the new zone's ID of 2, and
            // the single channel that a new file starts with.
            string created = InFolder("new." + extension), saved = InFolder("zones." + extension);
            Assert.Equal(0, Run("-A", tier, "-S", created));
            Assert.Equal(0, Run("-L", created, "-AR", "ZoneLabel", "Zones", "-S", saved));

            Assert.Equal(0, Run("-L", saved, "-RC", "ZoneLabel", "-GETTAG", "ZoneID", "2", "-RC", "ChannelLabel"));
            Assert.Equal(new[] { "UIID:ZoneLabel Record Count:2", "UIID:ZoneID Record Number:2 Value:2", "UIID:ChannelLabel Record Count:1" },
                         Output.Split('\r', '\n').Where(l => l.StartsWith("UIID:")));
        }

        [Fact]
        public void UpgradeSavesEveryDataFileOfAFolderAgainLeavingTheExcludedOnes()
        {
            const string Dated = "Date=2000-01-01 00:00:00";
            var file = InFolder("TM8100.m8p");
            // The Date line is overwritten with a fixed stamp, so a file that -U saves again loses
            // the stamp. A copy placed under the "old" folder, which the exclusions file lists,
            // must keep it.
            File.WriteAllLines(file, File.ReadAllLines(file).Select(l => l.StartsWith("Date=") ? Dated : l));
            var excluded = Path.Combine(Directory.CreateDirectory(InFolder("old")).FullName, "TM8100.m8p");
            File.Copy(file, excluded);
            File.WriteAllLines(InFolder("exclusions.txt"), new[] { "old" });

            Assert.Equal(0, Run("-U", Folder, InFolder("exclusions.txt")));
            Assert.DoesNotContain(Dated, File.ReadAllLines(file));
            Assert.Contains(Dated, File.ReadAllLines(excluded));
        }

        [Fact]
        public void TransferTakesTheDataToAnotherTier()
        {
            var saved = InFolder("TM8200.m82p");
            // -T comes after the -SETTAG steps and before -S, so the changed values are carried
            // into the other tier. The saved file records the new tier.
            Assert.Equal(0, Run("-L", InFolder("TM8100.m8p"), "-SETTAG", Label, "Depot", "1", "-SETTAG", "RxFreq_t9k", "451.5", "1", "-T", "TM8200", "-S", saved));
            Assert.Contains("Tier=TM8200", File.ReadAllLines(saved));

            Assert.Equal(0, Run("-L", saved, "-GETTAG", Label, "1", "-GETTAG", "RxFreq_t9k", "1", "-GETTAG", Label, "2"));
            Assert.Contains("Value:Depot", Output);
            // The frequency is read back with six decimals. Record 2 was never set, so it keeps
            // its default label through the transfer.
            Assert.Contains("Value:451.500000", Output);
            Assert.Contains("Record Number:2 Value:Channel 2", Output);
        }

        [Fact]
        public void FormValidationRunsTheScreensChecks()
        {
            Assert.Equal(0, Run("-L", InFolder("TM8100.m8p"), "-F", "usrctlChannels", "-V"));
            Assert.Contains("Running form validation for usrctlChannels.", Output);
        }

        [Fact]
        public void CalibrationParametersAreValidatedBuiltAndComparedWithTheDataFolders()
        {
            var manifest = InFolder("cal.xml");
            // This manifest lists one supported hardware pattern, with a wildcard, and one
            // parameter value. -VCP with "build" writes a copy under the given folder.
            File.WriteAllText(manifest,
                "<CalibrationParameters><SupportedHardware><Hardware Id='TMAB32-*' VersionStart='0' VersionStop='9999'/></SupportedHardware>" +
                "<Table Name='BandLimits'><Parameter Name='FreqMin'><Hardware Id='TMAB32-*' VersionStart='0' VersionStop='9999' Value='400000000'/>" +
                "</Parameter></Table></CalibrationParameters>");
            Assert.Equal(0, Run("-VCP", manifest, "build", InFolder("built")));
            Assert.True(File.Exists(InFolder("built/cal.xml")));

            // -D names the data folder for -CCP to compare against. Each difference line holds two
            // tabs, the hardware id padded to 25, the INI value padded to 15, then the XML value.
            Assert.Equal(0, Run("-D", DataFolder, "-CCP", manifest, InFolder("differences.txt")));
            var differences = File.ReadAllLines(InFolder("differences.txt"));
            Assert.Equal("Table: 'BandLimits'", differences[0]);
            Assert.Contains("\t\t" + "TMAB32-B100".PadRight(25) + " INI = " + "136000000".PadRight(15) + " XML = 400000000", differences);
            Assert.DoesNotContain(differences, l => l.Contains("TMAB32-H600"));

            // This manifest has no SupportedHardware list, so its hardware id is rejected and
            // validation exits with 6.
            File.WriteAllText(manifest, "<CalibrationParameters><Table Name='BandLimits'><Parameter Name='FreqMin'><Hardware Id='TMAB12' VersionStart='0' VersionStop='9' Value='1'/></Parameter></Table></CalibrationParameters>");
            Assert.Equal(6, Run("-VCP", manifest));
            Assert.Contains("BandLimits.FreqMin: (TMAB12) is not a valid hardware id", Output);
        }
    }
}
