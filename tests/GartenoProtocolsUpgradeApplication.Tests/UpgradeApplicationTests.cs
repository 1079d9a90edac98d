/*
 * Runs the upgrade commander, the login commander and the S-record loader end to end against
 * RadioStandIn processes. Each test starts its own radios and commanders and registers them in
 * _started, which Dispose empties after the test. Commanders are inserted at the front, so they
 * are disposed before any radio process is killed. Results are read through the events the
 * commander raises during its calls. Report depends on ReportConfigurationResult being raised
 * before ReportConfiguration returns. Test images are built with Images in a temporary folder for
 * each test.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.IO.Ports;
using System.Linq;
using System.Text;
using System.Threading;
using Garteno.FirmwareImageParser;
using Garteno.Protocols;
using Garteno.Protocols.UpgradeApplication;
using Garteno.Protocols.UpgradeApplication.Products;
using Garteno.Terminals.LoginManager;
using Garteno.Utilities;
using Garteno.Utilities.IO.Serial;
using Ionic.Zip;
using Xunit;

namespace GartenoProtocolsUpgradeApplication.Tests
{
    /// <summary>
    /// The upgrade application against the radio stand-in (stubs/RadioStandIn) on a pseudo-terminal.
    /// The test host needs the modem-line shim (stubs/ptyshim/bin/libptyshim.so) in LD_PRELOAD.
    /// </summary>
    public class UpgradeApplicationTests : IDisposable
    {
        /// <summary>
        /// Bytes 1 to 16. Hex(Key) gives "0102030405060708090A0B0C0D0E0F10" for the radio's --key
        /// option.
        /// </summary>
        private static readonly byte[] Key = Enumerable.Range(1, 16).Select(i => (byte) i).ToArray();
        /// <summary>
        /// xUnit builds a new instance for each test, so every test gets its own random temporary
        /// folder.
        /// </summary>
        private readonly string _folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
        private readonly List<IDisposable> _started = new List<IDisposable>();

        public UpgradeApplicationTests()
        {
            Directory.CreateDirectory(_folder);
        }

        public void Dispose()
        {
            // Commanders come first in the list, so each is disposed while its radio is still
            // running.
            _started.ForEach(d => d.Dispose());
            Directory.Delete(_folder, true);
        }

        [Fact]
        public void ReportConfigurationListsTheRadiosImagesWithFactoryAndTableInformation()
        {
            var commander = Commander(StartRadio());
            IEnumerable<IDevice> devices = null;
            commander.ReportConfigurationResult += (s, e) => devices = e.Data;

            // The result arrives through ReportConfigurationResult during this call.
            commander.ReportConfiguration(true, true);

            // Ids flattens in device order, then in each device's configuration order.
            Assert.Equal(new[] { "QMA2B_1.0.0.0", "TMAB2_1.0", "QMA2A_1.0.0.0", "SCT_1.0", "QMA2F_1.0.0.0" }, Ids(devices));
            var main = devices.Single(d => d.Id == 0);
            Assert.Equal("TMAB2_1.0", main.HardwareId);
            Assert.Equal("524144494F000000", main.FlashIdString);
            Assert.Equal(0x13800u, main.SystemConfigurationTableIdentity.StartAddress);
            // Device 1 reports no table identity.
            Assert.Null(devices.Single(d => d.Id == 1).SystemConfigurationTableIdentity);
        }

        [Fact]
        public void UploadOfAnSRecordFileWritesItAndALaterReportShowsIt()
        {
            var commander = Commander(StartRadio());
            var progress = new List<string>();
            commander.UploadProgressUpdate += (s, e) => progress.Add(e.Task);

            // 0x900 words is 0x1200 bytes, which makes 144 S2 records of 32 bytes.
            commander.Upload(SRecordFile("QMA2A_1.0.0.1", 0x10000, 0x900));

            // Records the Task text of each progress update.
            Assert.Contains("Writing data", progress);
            Assert.Contains("QMA2A_1.0.0.1", Report(commander));
            // The new version takes the old one's place rather than sitting beside it.
            Assert.DoesNotContain("QMA2A_1.0.0.0", Report(commander));
        }

        [Fact]
        public void UploadOfAFirmwareArchiveWritesItsImagesIntoTheirMemoryDevices()
        {
            var commander = Commander(StartRadio());
            var archive = Path.Combine(_folder, "firmware.zip");
            using (var zip = new ZipFile())
            {
                zip.AddEntry("manifest.xml", "<firmwareApplication id=\"QMA2A_1.0.0.2\"><programmingDatabaseVersion>1</programmingDatabaseVersion>" +
                                             "<calibrationDatabaseVersion>1</calibrationDatabaseVersion><features /></firmwareApplication>");
                // The image entry has one extra line ahead of its S-records.
                zip.AddEntry("QMA2A_1.0.0.2.srec", Encoding.ASCII.GetBytes("MD \"TMAB2\" 0\r\n" + SRecords("QMA2A_1.0.0.2", 0x10000, 0x100)));
                zip.Save(archive);
            }

            commander.Upload(new[] { archive });

            Assert.Contains("QMA2A_1.0.0.2", Report(commander));
        }

        [Fact]
        public void EraseImagesErasesTheReportedImage()
        {
            var commander = Commander(StartRadio());
            IEnumerable<IDevice> devices = null;
            commander.ReportConfigurationResult += (s, e) => devices = e.Data;
            commander.ReportConfiguration();
            var main = devices.Single(d => d.Id == 0);
            var images = new ErasableConfigurationCollection();
            // Selects the QMA2A component of device 0 as the only image to erase.
            images.Add(new Pair<IDevice, IProductFirmwareComponent>(main, main.Configuration.Single(c => c.QCode == "QMA2A")));

            commander.EraseImages(images);

            // The other four images remain, in their reported order.
            Assert.Equal(new[] { "QMA2B_1.0.0.0", "TMAB2_1.0", "SCT_1.0", "QMA2F_1.0.0.0" }, Report(commander));
        }

        [Fact]
        public void ResetIfRequiredResetsARadioLeftInUpgradeMode()
        {
            var radio = StartRadio();
            var commander = Commander(radio);
            commander.ReportConfiguration();
            // LeaveInUpgradeMode is set by Commander, so the radio is still in upgrade mode after
            // the report.
            Assert.True(IsInUpgradeMode(radio));

            commander.LeaveInUpgradeMode = false;
            // With LeaveInUpgradeMode now false, ResetIfRequired takes the radio out of upgrade
            // mode.
            commander.ResetIfRequired();

            Assert.False(IsInUpgradeMode(radio));
        }

        [Fact]
        public void LoginCommanderLogsTheRadioIntoUpgradeModeAndResetsIt()
        {
            var radio = StartRadio();
            var rates = new List<int>();
            // Opens its own SerialPort on the radio at 19200 baud. The login is disposed when the
            // block ends.
            using (var login = new LoginCommander(new LoginFactory(), new SerialWrapper(new SerialPort(radio.Port, 19200))))
            {
                login.BaudRateChanged += (s, e) => rates.Add(e.Data);

                Assert.True(login.LoginInUpgradeMode());
                Assert.True(IsInUpgradeMode(radio));
                Assert.False(login.ConnectedToTP8100);
                // rates collects each rate reported by BaudRateChanged.
                Assert.Contains(19200, rates);

                Assert.True(login.ResetRadio());
                Assert.False(IsInUpgradeMode(radio));
            }
        }

        [Fact]
        public void SRecordFileLoaderLoadsAFolderOfSRecordFilesAndRefusesOthers()
        {
            // A loader with the component factory and a delegate that opens an archive by path.
            var loader = new SRecordFileLoader(new FirmwareComponentFactory(), path => new FirmwareArchive(path));
            SRecordFile("QMA2A_1.0.0.3", 0x10000, 0x10);
            SRecordFile("QMA2F_1.0.0.3", 0, 0x10);

            // Sorted by Id, so the result does not depend on the order in which the directory is
            // listed.
            var components = loader.LoadFiles(_folder).OrderBy(c => c.Id).ToArray();

            Assert.Equal(new[] { "QMA2A_1.0.0.3", "QMA2F_1.0.0.3" }, components.Select(c => c.Id));
            Assert.All(components, c => Assert.True(c.CameFromFile));
            var empty = Directory.CreateDirectory(Path.Combine(_folder, "empty")).FullName;
            // A folder with no images raises FileNotFoundException.
            Assert.Throws<FileNotFoundException>(() => loader.LoadFiles(empty));
            var notAnImage = Path.Combine(_folder, "notes.srec");
            File.WriteAllText(notAnImage, "not an S-record\r\n");
            // Written after the folder was loaded, and given by path: a .srec file without records
            // raises FormatException.
            Assert.Throws<FormatException>(() => loader.LoadFiles(notAnImage));
        }

        [Fact]
        public void OnlyTheRadiosOwnKeyUnlocksAProtectedRadio()
        {
            // Key reversed, so it has the right length but the wrong bytes.
            var wrongKey = Key.Reverse().ToArray();
            var commander = Commander(StartRadio("--group", "47525031", "--key", Hex(Key)));
            var groups = new List<string>();
            var key = wrongKey;
            // The handler records each requested group id and answers with the current value of
            // key. Changing key later changes the next answer.
            commander.RequestEncryptionKey += (s, e) =>
            {
                groups.Add(e.GroupId);
                e.EncryptionKey = key;
            };
            var image = SRecordFile("QMA2A_1.0.0.1", 0x10000, 0x100);

            // With the wrong key the upload fails, the key is requested once, and the old image
            // stays.
            Assert.Throws<ComponentLockedException>(() => commander.Upload(image));
            Assert.Equal("GRP1", groups.Single());
            Assert.Contains("QMA2A_1.0.0.0", Report(commander));

            key = Key;
            // The same commander, now answering with the radio's key.
            commander.Upload(image);
            Assert.Contains("QMA2A_1.0.0.1", Report(commander));

            // A radio started without a key accepts none.
            var keyless = Commander(StartRadio("--group", "47525031"));
            keyless.RequestEncryptionKey += (s, e) => e.EncryptionKey = Key;
            Assert.Throws<ComponentLockedException>(() => keyless.Upload(image));
        }

        [Fact]
        public void ImagesOfAProtectedRadioCannotBeErased()
        {
            var commander = Commander(StartRadio("--group", "47525031", "--key", Hex(Key)));
            IEnumerable<IDevice> devices = null;
            commander.ReportConfigurationResult += (s, e) => devices = e.Data;
            commander.ReportConfiguration();
            var main = devices.Single(d => d.Id == 0);
            var images = new ErasableConfigurationCollection();
            images.Add(new Pair<IDevice, IProductFirmwareComponent>(main, main.Configuration.Single(c => c.QCode == "QMA2A")));

            // Erasing is refused on a radio started with a group and key, and the image stays.
            Assert.Throws<ConfigurationItemLockedException>(() => commander.EraseImages(images));
            Assert.Contains("QMA2A_1.0.0.0", Report(commander));
        }

        [Fact]
        public void BootCodeIsLoadedOnlyInUnprotectedUpgradeModeAfterAPowerCycle()
        {
            var radio = StartRadio();
            var commander = Commander(radio);
            var bootCode = SRecordFile("QMA2B_1.0.0.1", 0, 0x100);

            // Outside unprotected upgrade mode, the boot image upload throws
            // UpgradeProtectedException and changes nothing.
            Assert.Throws<UpgradeProtectedException>(() => commander.Upload(bootCode));
            Assert.Contains("QMA2B_1.0.0.0", Report(commander));

            commander.UseUnprotectedUpgradeMode = true;
            // The commander asks for the power cycle through this event, and the handler does it
            // by telling the radio process.
            commander.PowerCycleRequired += (s, e) => radio.PowerCycle();
            commander.Upload(bootCode);

            Assert.Contains("QMA2B_1.0.0.1", Report(commander));
        }

        [Fact]
        public void AfterACancelledPowerCycleTheNextOneWaitsForTheRadioToRestart()
        {
            var radio = StartRadio();
            var commander = Commander(radio);
            var bootCode = SRecordFile("QMA2B_1.0.0.1", 0, 0x100);
            commander.UseUnprotectedUpgradeMode = true;
            var attempts = 0;
            var powerCycled = false;
            bool? resetAfterPowerCycle = null;
            commander.PowerCycleRequired += (s, e) =>
            {
                Thread.Sleep(200);
                // Only the first request is cancelled, so the first Upload returns without loading
                // and the second goes ahead.
                if (attempts++ == 0)
                {
                    e.Data.Cancel();
                    return;
                }
                // Records whether the radio reset was reported only after powerCycled was set. It
                // stays null if no reset is reported, which fails the assertion.
                e.Data.RadioResetOccured += (s2, e2) => resetAfterPowerCycle = powerCycled;
                // The delay means a reset reported before the real power cycle would record false.
                Thread.Sleep(1000);
                powerCycled = true;
                radio.PowerCycle();
            };

            commander.Upload(bootCode);
            commander.Upload(bootCode);

            Assert.True(resetAfterPowerCycle);
            Assert.Contains("QMA2B_1.0.0.1", Report(commander));
        }

        [Fact]
        public void AnFpgaImageIsNotLoadedUnlessTheUserConfirms()
        {
            var commander = Commander(StartRadio());
            var asked = 0;
            // The handler only counts and never confirms, so the image must not be loaded.
            commander.ConfirmUpgrade += (s, e) => asked++;

            commander.Upload(SRecordFile("QMA2F_1.0.0.1", 0, 0x100));

            Assert.Equal(1, asked);
            Assert.Contains("QMA2F_1.0.0.0", Report(commander));
        }

        [Fact]
        public void ImagesAlreadyLoadedOrNotAuthorisedAreReportedAsSkipped()
        {
            var commander = Commander(StartRadio());
            // With Replace false, an image whose id is already on the radio is skipped.
            commander.Replace = false;
            ReportSkippedComponentsEventArgs skipped = null;
            var reported = new ManualResetEvent(false);
            commander.ReportSkippedComponents += (s, e) =>
            {
                skipped = e;
                reported.Set();
            };

            commander.Upload(new[] { SRecordFile("QMA2A_1.0.0.0", 0x10000, 0x100), SRecordFile("QXY1A_1.0.0.0", 0x10000, 0x100) });

            // Waits up to 5 s, since the event need not be raised before Upload returns.
            Assert.True(reported.WaitOne(5000));
            Assert.Equal(new[] { "QMA2A_1.0.0.0" }, skipped.AlreadyLoaded);
            // QXY1A is not among the radio's images and is reported as unauthorised.
            Assert.Equal(new[] { "QXY1A_1.0.0.0" }, skipped.Unauthorised);
        }

        [Fact]
        public void AnUploadGoesToItsOwnRadioWhenASecondCommanderWasBuiltLater()
        {
            var first = Commander(StartRadio());
            var second = Commander(StartRadio());

            // Only the first radio changes, even though the second commander was built after the
            // first.
            first.Upload(SRecordFile("QMA2A_1.0.0.1", 0x10000, 0x100));

            Assert.Contains("QMA2A_1.0.0.1", Report(first));
            Assert.Contains("QMA2A_1.0.0.0", Report(second));
        }

        private RadioStandIn StartRadio(params string[] options)
        {
            // The constructor returns only after the process has printed its port.
            var radio = new RadioStandIn(options);
            _started.Add(radio);
            return radio;
        }

        /// <summary>
        /// A commander on the radio's port, as the upgrade programs build it. It leaves the radio in
        /// upgrade mode after each action, so the next login is quick.
        /// </summary>
        private IUpgradeApplicationCommander Commander(RadioStandIn radio)
        {
            var commander = new UpgradeApplicationCommanderFactory().Build(radio.Port);
            commander.LeaveInUpgradeMode = true;
            // Put at the front so it is disposed before the radio it uses.
            _started.Insert(0, commander);
            return commander;
        }

        private static string[] Report(IUpgradeApplicationCommander commander)
        {
            IEnumerable<IDevice> devices = null;
            EventHandler<ReportConfigurationEventArgs> handler = (s, e) => devices = e.Data;
            commander.ReportConfigurationResult += handler;
            commander.ReportConfiguration();
            // Removed so later reports on the same commander do not write into this local.
            commander.ReportConfigurationResult -= handler;
            return Ids(devices);
        }

        private static string[] Ids(IEnumerable<IDevice> devices)
        {
            return devices.SelectMany(d => d.Configuration).Select(c => c.Id).ToArray();
        }

        /// <summary>
        /// A radio in upgrade mode answers a Confirm Ready packet with Radio Ready.
        /// </summary>
        private static bool IsInUpgradeMode(RadioStandIn radio)
        {
            using (var port = new SerialPort(radio.Port, 19200) { ReadTimeout = 1000 })
            {
                port.Open();
                // The same four bytes as the null command in LoginTests.
                port.Write(new byte[] { 0x38, 0x00, 0xC7, 0xFF }, 0, 4);
                try
                {
                    // Both bytes must be 0xAF; any other first byte returns false without a second
                    // read.
                    return port.ReadByte() == 0xAF && port.ReadByte() == 0xAF;
                }
                catch (TimeoutException)
                {
                    // No answer within the 1000 ms ReadTimeout means the radio is not in upgrade
                    // mode.
                    return false;
                }
            }
        }

        private string SRecordFile(string id, uint address, int words)
        {
            return Images.SRecordFile(_folder, id, address, words);
        }

        private static string SRecords(string id, uint address, int words)
        {
            return Images.SRecords(id, address, words);
        }

        private static string Hex(IEnumerable<byte> bytes)
        {
            // Two uppercase hex digits per byte, with no separators.
            return string.Concat(bytes.Select(b => b.ToString("X2")).ToArray());
        }

        /// <summary>The radio stand-in, started for one test on its own pseudo-terminal.</summary>
        private sealed class RadioStandIn : IDisposable
        {
            private readonly Process _process;

            public RadioStandIn(string[] options)
            {
                var program = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "RadioStandIn.exe");
                // Runs RadioStandIn.exe from the test output folder under mono. The program path
                // is quoted, but the options are joined with plain spaces, so each option must
                // contain no spaces.
                _process = Process.Start(new ProcessStartInfo("mono", "\"" + program + "\" " + string.Join(" ", options))
                {
                    UseShellExecute = false,
                    RedirectStandardInput = true,
                    RedirectStandardOutput = true
                });
                // The first line the process prints is its port. ReadLine blocks until it comes.
                Port = _process.StandardOutput.ReadLine();
            }

            public string Port { get; private set; }

            public void PowerCycle()
            {
                // The process power-cycles the radio when it reads this line on its standard
                // input.
                _process.StandardInput.WriteLine("power");
                // Flushes so the command reaches the process now rather than staying buffered.
                _process.StandardInput.Flush();
            }

            public void Dispose()
            {
                // Waits for the process to exit after killing it, so its port is gone before the
                // next test.
                _process.Kill();
                _process.WaitForExit();
                _process.Dispose();
            }
        }
    }
}
