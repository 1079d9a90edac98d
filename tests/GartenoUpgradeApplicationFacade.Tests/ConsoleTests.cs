/*
 * Runs the command line program end to end: each Run builds a CommandLineInterface over a fresh
 * UpgradeApplicationFacade and sends both Console streams into one StringWriter, which Output
 * reads. Tests start radios through StartRadio, which registers each one so Dispose can end it,
 * after restoring the console writers and deleting the per-test folder. Assertions check exit
 * codes, printed text and files written into that folder. One test drives the facade directly to
 * follow its password prompts and its exception event.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using Garteno.UpgradeApplication.UserInterface;
using Garteno.UpgradeApplication.UserInterface.Facade;
using Garteno.Utilities;
using Ionic.Zip;
using GartenoProtocolsUpgradeApplication.Tests;
using Xunit;

namespace GartenoUpgradeApplicationFacade.Tests
{
    /// <summary>
    /// The console program (023) as Program.Main joins it: a CommandLineInterface over a new
    /// UpgradeApplicationFacade, against the radio stand-in. The test host needs the modem-line
    /// shim (stubs/ptyshim/bin/libptyshim.so) in LD_PRELOAD.
    /// </summary>
    public class ConsoleTests : IDisposable
    {
        /// <summary>
        /// xUnit builds a new instance for each test, so every test gets its own folder, which
        /// Dispose deletes recursively.
        /// </summary>
        private readonly string _folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
        private readonly List<IDisposable> _started = new List<IDisposable>();
        /// <summary>
        /// Replaced by every Run, so Output holds only the latest run's text.
        /// </summary>
        private StringWriter _writer = new StringWriter();
        /// <summary>
        /// The real writers are captured at construction so Dispose can put them back; otherwise
        /// later output would go into a discarded StringWriter.
        /// </summary>
        private readonly TextWriter _standardOutput = Console.Out;
        private readonly TextWriter _standardError = Console.Error;

        public ConsoleTests()
        {
            Directory.CreateDirectory(_folder);
        }

        public void Dispose()
        {
            Console.SetOut(_standardOutput);
            Console.SetError(_standardError);
            _started.ForEach(d => d.Dispose());
            Directory.Delete(_folder, true);
        }

        [Fact]
        public void HelpAndVersionShowTheUsageAndWithoutAPortItExitsWithOne()
        {
            // Both help and version end with exit code 1, since no port is given.
            Assert.Equal(1, Run("-?"));
            Assert.Contains("-LS hw ntid prio [group]", Output);

            Assert.Equal(1, Run("-V"));
            Assert.Contains("command line version 1.0.0.0", Output);
            Assert.Contains("no comport specified (-C)", Output);
        }

        [Fact]
        public void ReportPrintsTheConfigurationAndWritesItAsCsv()
        {
            var radio = StartRadio(false);
            var csv = Path.Combine(_folder, "report.csv");

            // The report goes both to the screen, as padded columns, and to the CSV, as a header
            // plus one line per image in the radio's order.
            Assert.Equal(0, Run("-C", radio.Port, "-R", csv, "-V"));

            Assert.Contains("Application         QMA2A_1.0.0.0", Output);
            Assert.Equal(new[]
            {
                "Type,Image,Status,Hardware,NTId,Operation Mode",
                "Boot code,QMA2B_1.0.0.0,OK,TMAB2,0,Active",
                "Hardware ID,TMAB2_1.0,OK,TMAB2,0,Active",
                "Application,QMA2A_1.0.0.0,OK,TMAB2,0,Active",
                "Configuration table,SCT_1.0,OK,TMAB2,0,Active",
                "FPGA,QMA2F_1.0.0.0,OK,TMAB2,0,Active"
            }, File.ReadAllLines(csv));
        }

        [Fact]
        public void ImagesAreUploadedWithProgressAndReplacedOnlyWhenForced()
        {
            var radio = StartRadio(false);
            var archive = Path.Combine(_folder, "firmware.zip");
            using (var zip = new ZipFile())
            {
                zip.AddEntry("manifest.xml", "<firmwareApplication id=\"QMA2A_1.0.0.2\"><programmingDatabaseVersion>1</programmingDatabaseVersion>" +
                                             "<calibrationDatabaseVersion>1</calibrationDatabaseVersion><features /></firmwareApplication>");
                zip.AddEntry("QMA2A_1.0.0.2.srec", Encoding.ASCII.GetBytes("MD \"TMAB2\" 0\r\n" + Images.SRecords("QMA2A_1.0.0.2", 0x10000, 0x100)));
                zip.Save(archive);
            }
            var image = Images.SRecordFile(_folder, "QMA2A_1.0.0.1", 0x10000, 0x900);

            Assert.Equal(0, Run("-C", radio.Port, "-I", image, "-V"));
            Assert.Contains("Writing data QMA2A_1.0.0.1.", Output);
            Assert.Equal(0, Run("-C", radio.Port, "-I", archive, "-V"));
            Assert.Contains("Writing data QMA2A_1.0.0.2.", Output);
            Assert.Equal(0, Run("-C", radio.Port, "-R", "-V"));
            // The later upload has replaced the earlier application.
            Assert.Contains("Application         QMA2A_1.0.0.2", Output);

            // Without -FR an image the radio has is skipped and said so; -N leaves the radio in
            // upgrade mode.
            Assert.Equal(0, Run("-C", radio.Port, "-I", archive, "-N", "-V"));
            // The "already loaded" notice can arrive from events after Run returns, so the test
            // pumps messages for up to 5 seconds until it shows.
            Ui.WaitFor(() => Output.Contains("already loaded"), 5);
            Assert.DoesNotContain("Writing data", Output);
            Assert.True(radio.IsInUpgradeMode());
            // -FR rewrites the image although the radio already has it, and the finished upload
            // takes the radio out of upgrade mode.
            Assert.Equal(0, Run("-C", radio.Port, "-I", archive, "-FR", "-V"));
            Assert.Contains("Writing data QMA2A_1.0.0.2.", Output);
            Assert.False(radio.IsInUpgradeMode());
        }

        [Fact]
        public void EraseTableLockAndUnlockWorkOnTheRadio()
        {
            var radio = StartRadio(false);
            var image = Images.SRecordFile(_folder, "QMA2A_1.0.0.1", 0x10000, 0x100);

            Assert.Equal(0, Run("-C", radio.Port, "-E", "QMA2A", "-V"));
            // Only the text after the last "Type" heading is checked, which is the final listing
            // rather than earlier lines that name the erased image.
            Assert.DoesNotContain("QMA2A", Output.Substring(Output.LastIndexOf("Type")));

            // A table with a group locks the radio: writing to it then needs the key's password.
            Assert.Equal(0, Run("-C", radio.Port, "-LS", "TMAB2", "5", "1", "GRP1"));
            // Once the radio is locked, an upload with no -A stops with NoPassword.
            Assert.Equal((int) ExitCode.NoPassword, Run("-C", radio.Port, "-I", image));
            Assert.Equal((int) ExitCode.WrongPassword, Run("-C", radio.Port, "-D", "-A", "wrong"));
            Assert.Equal(0, Run("-C", radio.Port, "-D", "-A", RadioStandIn.Password, "-R", "-V"));
            Assert.Contains("Configuration table SCT_1.0                       OK        TMAB2     5", Output);

            // Unlocked, the radio is locked again without a password.
            Assert.Equal(0, Run("-C", radio.Port, "-W", "GRP2"));
            Assert.Equal((int) ExitCode.NoPassword, Run("-C", radio.Port, "-I", image, "-FR"));
        }

        [Fact]
        public void RequestsTheRadioCannotTakeEndWithTheirExitCodes()
        {
            var radio = StartRadio(false);

            // "QMA2" is a prefix of QMA2B, QMA2A and QMA2F in the report, so erasing by it is
            // refused as ambiguous.
            Assert.Equal((int) ExitCode.SpecifiedQCodeNotUnique, Run("-C", radio.Port, "-E", "QMA2"));
            Assert.Contains("matches multiple images", Output);
            // The radio reports only TMAB2 hardware, so a table for TMBB1 has no device to go to.
            Assert.Equal((int) ExitCode.DeviceConfigurationError, Run("-C", radio.Port, "-LS", "TMBB1", "1", "1"));
            Assert.Contains("No device with hardware ID TMBB1", Output);
            Assert.Equal((int) ExitCode.DeviceConfigurationError, Run("-C", radio.Port, "-W", "GROUP1"));
            Assert.Equal((int) ExitCode.DeviceConfigurationError, Run("-C", radio.Port, "-W"));
        }

        [Fact]
        public void PasswordsRefusedThreeTimesLockTheKeyOut()
        {
            // A locked radio answers the unlock with password prompts. The handler answers "wrong"
            // each time, and after the third refusal the facade gives up.
            var radio = StartRadio(true);
            var facade = new UpgradeApplicationFacade { CurrentCommPort = radio.Port };
            var prompts = new List<string>();
            Exception failure = null;
            facade.PasswordRequired += (s, e) =>
            {
                prompts.Add(e.Prompt);
                e.Response = "wrong";
            };
            // The facade reports the failure through this event instead of throwing, so it is
            // captured here and asserted after UnlockTerminal returns.
            facade.ExceptionOccurred += (s, e) => failure = e.Data;

            facade.UnlockTerminal();

            Assert.IsType<KeyLockedOutException>(failure);
            Assert.Equal(3, prompts.Count);
            // The first prompt names the key group the radio was locked with.
            Assert.Contains("GRP1", prompts[0]);
        }

        [Fact]
        public void AFileThatIsNotADeviceConfigurationIsRefused()
        {
            var file = Path.Combine(_folder, "notes.dcf");
            File.WriteAllText(file, "not a configuration");

            // Text that is not a device configuration makes FromFile throw FileFormatException.
            Assert.Throws<FileFormatException>(() => new DeviceConfigFileManager().FromFile(file));
        }

        private RadioStandIn StartRadio(bool locked)
        {
            var radio = new RadioStandIn(locked);
            _started.Add(radio);
            return radio;
        }

        /// <summary>
        /// Runs the program with the arguments. What it writes (errors too, and what its late events
        /// write after it returns) is Output, until the next run.
        /// </summary>
        private int Run(params string[] args)
        {
            // Out and Error share one writer, so error text and normal text come out interleaved
            // in Output.
            _writer = new StringWriter();
            Console.SetOut(_writer);
            Console.SetError(_writer);
            // A new facade for every run, as Main builds it; Execute's return value is the exit
            // code.
            return new CommandLineInterface(args, new UpgradeApplicationFacade()).Execute();
        }

        private string Output
        {
            // Reads the current writer, so text that late events write after Run returns still
            // appears until the next Run swaps the writer.
            get { return _writer.ToString(); }
        }
    }
}
