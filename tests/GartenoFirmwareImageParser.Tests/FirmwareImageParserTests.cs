/*
 * Tests the firmware image parser on S-record text and zip archives built by helpers in a
 * temporary folder that is made for each test and deleted afterwards. FirmwareArchive reads a
 * manifest, which is checked against a schema, and the S-record entries of a zip.
 * FirmwareComponentFactory splits an S-record stream into components with their memory-device,
 * data-width and network-id header lines. The tests also check progress reporting, contiguous data
 * blocks, how bad input is refused, and the round trips of a component and of a component manifest
 * through files.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using System.Xml.Schema;
using Garteno.FirmwareImageParser;
using Garteno.FirmwareImageParser.SRecords;
using Ionic.Zip;
using Xunit;

namespace GartenoFirmwareImageParser.Tests
{
    public class FirmwareImageParserTests : IDisposable
    {
        /// <summary>
        /// xUnit makes a new instance for each test, so each test gets a fresh folder. Dispose
        /// deletes it together with its contents.
        /// </summary>
        private readonly string _dir = Path.Combine(Path.GetTempPath(), "fip-" + Guid.NewGuid().ToString("N"));

        public FirmwareImageParserTests()
        {
            Directory.CreateDirectory(_dir);
        }

        public void Dispose()
        {
            Directory.Delete(_dir, true);
        }

        // An S-record line: type, count, the hex of address and data, then the checksum that makes
        // count + bytes + checksum add up to 0xFF.
        private static string Rec(string type, string hex, int checksumError = 0)
        {
            var bytes = Enumerable.Range(0, hex.Length / 2).Select(i => Convert.ToByte(hex.Substring(2 * i, 2), 16)).ToArray();
            var count = bytes.Length + 1;
            // Worked example for Rec("S8", "000000"): three zero bytes give count 4, the sum is 4
            // and the checksum is 0xFF − 4 = 0xFB, so the line is "S804000000FB". A non-zero
            // checksumError flips bits to give a wrong checksum on purpose, for example 0xFA with
            // 0x01.
            var checksum = (0xFF - ((count + bytes.Sum(b => b)) & 0xFF)) ^ checksumError;
            return string.Format("{0}{1:X2}{2}{3:X2}\r\n", type, count, hex, checksum);
        }

        private static string Hex(string text)
        {
            return string.Concat(Encoding.ASCII.GetBytes(text).Select(b => b.ToString("X2")));
        }

        // One component: the MD, DW and NTId header lines, an S0 naming it, S2 data records and
        // an S8 terminator.
        private static string Component(string id, int dataWidth, string data = "00001001020304")
        {
            // Each data record starts with a 3-byte address: 0x10 with bytes 01–04, 0x12 with
            // 06–09, and 0x20 with three bytes. The block and serialization tests rely on these
            // addresses.
            return "// component " + id + "\r\n"
                + "MD, \"FLASH\", 0\r\n"
                + "MD, \"EEPROM\", 1\r\n"
                + "DW, " + dataWidth + "\r\n"
                + "NTId ; 3\r\n"
                + Rec("S0", "0000" + Hex(id))
                + Rec("S2", data)
                + Rec("S2", "00001206070809")
                + Rec("S2", "00002000112233")
                + Rec("S8", "000000");
        }

        /// <summary>
        /// The second feature has no id element, so its Id is expected to be empty.
        /// </summary>
        private const string Manifest =
            "<?xml version=\"1.0\" encoding=\"utf-8\"?>\r\n" +
            "<firmwareApplication id=\"TMA2_1.02\">\r\n" +
            "  <programmingDatabaseVersion>14</programmingDatabaseVersion>\r\n" +
            "  <calibrationDatabaseVersion>7</calibrationDatabaseVersion>\r\n" +
            "  <features>\r\n" +
            "    <feature><code>12</code><description>Trunking</description><id>TRK</id></feature>\r\n" +
            "    <feature><code>40</code><description>Encryption</description></feature>\r\n" +
            "  </features>\r\n" +
            "</firmwareApplication>\r\n";

        /// <summary>
        /// A null manifest leaves manifest.xml out of the zip. The remaining arguments are pairs of
        /// entry name and entry text.
        /// </summary>
        private string Archive(string manifest, params string[] srecNamesAndTexts)
        {
            var path = Path.Combine(_dir, "firmware.zip");
            using (var zip = new ZipFile())
            {
                if (manifest != null) zip.AddEntry("manifest.xml", Encoding.ASCII.GetBytes(manifest));
                for (int i = 0; i < srecNamesAndTexts.Length; i += 2)
                {
                    zip.AddEntry(srecNamesAndTexts[i], Encoding.ASCII.GetBytes(srecNamesAndTexts[i + 1]));
                }
                zip.Save(path);
            }
            return path;
        }

        private static IList<IFirmwareComponent> Build(string text, FirmwareComponentFactory factory = null)
        {
            var bytes = Encoding.ASCII.GetBytes(text);
            // The factory returns null when the stream cannot be built into components. Callers
            // test that result directly.
            var result = (factory ?? new FirmwareComponentFactory()).Build(new MemoryStream(bytes), bytes.Length);
            return result == null ? null : result.ToList();
        }

        [Fact]
        public void ArchiveGivesIdDatabaseVersionsFeaturesAndComponents()
        {
            // One entry holds two components, the second name ends in upper-case ".SREC", and
            // readme.txt is there as well. Exactly three components are expected, so the text file
            // adds none.
            var path = Archive(Manifest,
                "images/Q1234_5.srec", Component("Q1234_5", 16) + "\r\n" + Component("Q1240_2", 16),
                "images/Q9000_1.SREC", Component("Q9000_1", 8),
                "readme.txt", "not firmware");

            var archive = new FirmwareArchive(path);

            Assert.Equal("TMA2_1.02", archive.Id);
            Assert.Equal(14, archive.ProgrammingDatabaseVersion);
            Assert.Equal(7, archive.CalibrationDatabaseVersion);
            Assert.Equal(new[] { "12 Trunking TRK", "40 Encryption " },
                archive.Features.Select(f => f.Code + " " + f.Description + " " + f.Id));
            // Components are sorted before comparing, so their order in the archive is not part of
            // the expectation.
            Assert.Equal(new[] { "Q1234_5", "Q1240_2", "Q9000_1" }, archive.Components.Select(c => c.Id).OrderBy(id => id));
            var first = archive.Components.Single(c => c.Id == "Q1234_5");
            // The id "Q1234_5" is split at the underscore into the Q code and the version. Network
            // id 3 comes from the "NTId ; 3" line.
            Assert.Equal("Q1234", first.QCode);
            Assert.Equal("5", first.Version);
            Assert.Equal(3, first.TargetNetworkId);
            Assert.Equal(new[] { "EEPROM 1", "FLASH 0" }, first.MemoryDevices.Select(d => d.HardwareType + " " + d.Id).OrderBy(s => s));
        }

        [Theory]
        [InlineData("<programmingDatabaseVersion>14</programmingDatabaseVersion>", "")]
        [InlineData("<calibrationDatabaseVersion>7</calibrationDatabaseVersion>", "<calibrationDatabaseVersion>seven</calibrationDatabaseVersion>")]
        [InlineData(" id=\"TMA2_1.02\"", "")]
        [InlineData("<code>12</code>", "")]
        [InlineData("<description>Trunking</description>", "<description>Trunking</description><description>again</description>")]
        [InlineData("<features>", "<features><colour>red</colour>")]
        [InlineData("firmwareApplication", "firmwareArchive")]
        public void ManifestThatDoesNotFitTheSchemaIsRefused(string part, string replacement)
        {
            // Each case removes or changes one part of an otherwise valid manifest, and every
            // variant must fail schema validation.
            var path = Archive(Manifest.Replace(part, replacement), "Q1234_5.srec", Component("Q1234_5", 16));

            Assert.Throws<XmlSchemaValidationException>(() => new FirmwareArchive(path));
        }

        [Fact]
        public void ArchiveWithoutManifestOrFileOrGoodSRecordsIsRefused()
        {
            var missing = Path.Combine(_dir, "missing.zip");
            // The message of the missing-file error includes the path that was asked for.
            Assert.Contains(missing, Assert.Throws<FileNotFoundException>(() => new FirmwareArchive(missing)).Message);

            using (var stream = File.OpenRead(Archive(null, "Q1234_5.srec", Component("Q1234_5", 16))))
            {
                Assert.Throws<FormatException>(() => new FirmwareArchive(stream));
            }

            // Only the first data record's checksum is spoiled, and the error names the entry it
            // came from.
            var badPath = Archive(Manifest, "images/bad.srec", Component("Q1234_5", 16).Replace(Rec("S2", "00001001020304"), Rec("S2", "00001001020304", 0x01)));
            Assert.Contains("images/bad.srec", Assert.Throws<FormatException>(() => new FirmwareArchive(badPath)).Message);
        }

        [Fact]
        public void FactoryBuildsComponentsFromAnSRecordStreamAndReportsProgress()
        {
            var factory = new FirmwareComponentFactory();
            var progress = new List<int>();
            factory.LoadFileProgress += (sender, args) => progress.Add(args.PercentageWorkDone);

            // The second component has an S0 record but no MD, DW or NTId lines before it.
            var components = Build(Component("Q1234_5", 16) + "\r\n" + Rec("S0", "0000" + Hex("Q1240_2")) + Rec("S2", "00003000AA") + Rec("S8", "000000"), factory);

            Assert.Equal(2, components.Count);
            var first = components[0];
            Assert.Equal(16, first.DataWidth);
            Assert.Equal(new[] { "S0", "S2", "S2", "S2", "S8" }, first.SRecords.Select(r => r.Type.Value));
            var blocks = new ContiguousDataBlockFactory().Build(first.SRecords.DataRecords, first.DataWidth).ToList();
            // With data width 16 the expected ranges fit two bytes per address. Four bytes at 0x10
            // end at 0x11, the next four at 0x12 end at 0x13, so the two join into 10–13. Three
            // bytes at 0x20 end at 0x21.
            Assert.Equal(new[] { "10-13", "20-21" }, blocks.Select(b => b.StartAddress.ToString("X") + "-" + b.EndAddress.ToString("X")));
            Assert.Equal(new byte[] { 0x01, 0x02, 0x03, 0x04 }, first.SRecords.DataRecords.First().DataPayload);
            // Serializing gives back exactly the text the component was built from, including its
            // comment and header lines.
            Assert.Equal(Component("Q1234_5", 16), Encoding.ASCII.GetString(first.SerializeAsS2Format()));
            // The second component has no MD lines of its own and takes those of the first.
            Assert.Equal("Q1240_2", components[1].Id);
            Assert.Equal(2, components[1].MemoryDevices.Count());
            Assert.Equal(FirmwareComponent.NoTargetNetworkId, components[1].TargetNetworkId);
            Assert.Equal(100, progress.Last());
            // Progress never goes down and ends at 100.
            Assert.Equal(progress.OrderBy(p => p), progress);
        }

        [Fact]
        public void HeaderNamedHdrTakesTheIdFromTheTaggedDataRecord()
        {
            // Each character of the id is written as two bytes, a zero byte and its ASCII code,
            // and the id ends with two zero bytes. It follows the tag in a data record at address
            // 0x100.
            var id = string.Concat("Q77_3".Select(c => "00" + Hex(c.ToString()))) + "0000";
            var components = Build(Rec("S0", "0000" + Hex("HDR")) + Rec("S2", "000100" + Hex("*/iBbbEl/*") + id) + Rec("S8", "000000"));

            Assert.Equal("Q77_3", components.Single().Id);
        }

        [Fact]
        public void NetworkIdInHexadecimalIsReadAsHexadecimal()
        {
            // "0x1F" is read as hexadecimal, 31, not as a decimal number.
            Assert.Equal(0x1F, Build(Component("Q1234_5", 16).Replace("NTId ; 3", "NTId ; 0x1F")).Single().TargetNetworkId);
        }

        [Fact]
        public void FactoryRefusesABadRecordOrUnfinishedComponent()
        {
            var good = Component("Q1234_5", 16);

            // A bad checksum, a data width of 300 or a missing S8 terminator each give null.
            Assert.Null(Build(good.Replace(Rec("S2", "00001206070809"), Rec("S2", "00001206070809", 0x01))));
            Assert.Null(Build(good.Replace("DW, 16", "DW, 300")));
            Assert.Null(Build(good.Replace(Rec("S8", "000000"), "")));
            // An unknown line before the first component throws instead of returning null.
            Assert.Throws<FormatException>(() => Build("XX something\r\n" + good));
        }

        [Fact]
        public void ComponentSerializedToAFileDeserializesToTheSameComponent()
        {
            var component = Build(Component("Q9000_1", 8)).Single();
            var path = Path.Combine(_dir, "Q9000_1.bin");

            component.Serialize(path);
            var back = FirmwareComponent.Deserialize(path);

            Assert.Equal("Q9000_1", back.Id);
            Assert.Equal(8, back.DataWidth);
            Assert.Equal(component.SRecords.Select(r => r.ToString()), back.SRecords.Select(r => r.ToString()));
            Assert.Equal(component.MemoryDevices.Select(d => d.ToString()).OrderBy(s => s), back.MemoryDevices.Select(d => d.ToString()).OrderBy(s => s));
            // Serialize with no path returns the same bytes it writes to the file.
            Assert.Equal(component.Serialize(), File.ReadAllBytes(path));

            File.WriteAllBytes(path, new byte[] { 1, 2, 3, 4, 5 });
            // Five bytes that are not a serialized component are refused with a format error.
            Assert.Throws<FormatException>(() => FirmwareComponent.Deserialize(path));
        }

        [Fact]
        public void ManifestSerializedToAFileDeserializesWithPathsUnderTheFirmwareFolder()
        {
            // The two components are built from text joined without a blank line between them.
            var manifest = new FirmwareComponentManifest(Build(Component("Q1234_5", 16) + Component("Q1240_2", 16)));
            var path = Path.Combine(_dir, "components.man");

            manifest.Serialize(path);
            var back = FirmwareComponentManifest.Deserialize(path, "firmware").AvailableComponents.ToList();

            Assert.Equal(new[] { "Q1234", "Q1240" }, back.Select(c => c.QCode));
            // Each deserialized path is the given folder joined with the component id and ".srec".
            Assert.Equal(Path.Combine("firmware", "Q1234_5.srec"), back[0].Path);
            Assert.Equal("5", back[0].Version);
            // Memory devices print in the same MD line form in which they were read.
            Assert.Equal(new[] { "MD, \"EEPROM\", 1", "MD, \"FLASH\", 0" }, back[1].MemoryDevices.Select(d => d.ToString()).OrderBy(s => s));
        }
    }
}
