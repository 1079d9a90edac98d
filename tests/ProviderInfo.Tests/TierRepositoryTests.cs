/*
 * Tests TierRepository, which reads a tab-separated manifest.dat holding a tiers table and a block
 * for each tier. One test reads the manifest shipped with the program. The others write a small
 * manifest to a temporary folder through Manifest, call ReadProviders, and then query tiers,
 * versions, parameter files and default hardware ids, or check that malformed manifests are
 * refused.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Garteno.XpaPublicInterface;
using Types;
using Xunit;

namespace ProviderInfo.Tests
{
    public class TierRepositoryTests
    {
        /// <summary>
        /// A repository over a manifest written by the test (lines joined by CRLF, as the reader
        /// splits them). A block that ends without a CATEGORIES table is followed by two blank
        /// lines, as the reader steps over one line after each block.
        /// </summary>
        private static TierRepository Manifest(params string[] lines)
        {
            string folder = Path.Combine(Path.GetTempPath(), "manifest-" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(folder);
            File.WriteAllText(Path.Combine(folder, "manifest.dat"), string.Join("\r\n", lines) + "\r\n");
            return new TierRepository { SourceDatPath = folder };
        }

        /// <summary>
        /// Two tiers: TMA_STD, whose versions are listed out of order as 3, 10, 7 and which has one
        /// parameter file, and TM8200, which has only version 1. The tests look TMA_STD up by the
        /// name TMA STD, with a space.
        /// </summary>
        private static readonly string[] TwoTiers =
        {
            "PRODUCT KEY", "Test",
            "TIERS TABLE", "NAME\tDESCRIPTION\tEXTENSION\tSCHEMANAME",
            "TMA_STD\tStandard\ttmac\tTMA", "TM8200\tMobile\tm82p\tTM8200", "",
            "TIER:TMA_STD", "VERSIONS", "VERSION\tNEXT", "3\t", "10\t", "7\t", "",
            "PARAMETERS", "NAME", "TMA_params.xml", "", "",
            "TIER:TM8200", "VERSIONS", "VERSION\tNEXT", "1\t", "",
        };

        [Fact]
        public void TheShippedManifestListsTheTiersWithTheirVersionsFeaturesAndForms()
        {
            var repository = new TierRepository();
            Assert.True(repository.ReadProviders());

            Assert.Equal("CmdLineAll", repository.ProductKey);
            // Twenty-one tier names, sorted ordinally here so the check does not depend on their
            // order in the manifest.
            Assert.Equal(new[] { "TM8100", "TM8200", "TM9000", "TM9300", "TM9400", "TM9480", "TMA HP", "TMA HP TB", "TMA STD", "TMA TB", "TMB", "TMB HP", "TMB TB",
                "TP9000", "TP9300", "TP9400", "TP9480", "TPA", "TPD", "TPD IS 01", "TPD IS 02" }, repository.Select(t => t.TierName).OrderBy(n => n, StringComparer.Ordinal));
            Assert.Equal(new[] { "0001" }, repository.GetDBVersionPathForTier("TM8200"));

            ItierInfo tm8200 = repository.get_TierInfo("TM8200");
            Assert.Equal("m82p", tm8200.Extension);
            Assert.Same(tm8200, repository.TierInfoBySchemaName("TM8200"));
            // The schema file path joins the program folder, Data, and the tier's schema name with
            // its version.
            Assert.Equal(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", "TM8200_0001.dat"), tm8200.CurrentVersion.SchemaFile);
            Assert.Contains(tm8200.SoftwareFeatures, f => f.FeatureCode == 1 && f.ID == "TRUNKING");
            Assert.Equal("Channels", tm8200.FormsCollection["usrctlChannels"].MenuItem);
            Assert.Equal("Global Features", tm8200.FormCategoryTooltips["Global Features"]);
        }

        [Fact]
        public void VersionsAreOrderedAsNumbersAndARangeFollowsTheRequestedDirection()
        {
            var repository = Manifest(TwoTiers);
            repository.ReadProviders();

            // Numeric order, highest first; sorted as text, the order would be 7, 3, 10.
            Assert.Equal(new[] { "10", "7", "3" }, repository.GetDBVersionPathForTier("TMA STD"));
            // A range runs from the first version to the second, ascending or descending as given,
            // and includes both ends.
            Assert.Equal(new[] { "3", "7" }, repository.GetDBVersionPathForTier("TMA STD", "3", "7"));
            Assert.Equal(new[] { "10", "7", "3" }, repository.GetDBVersionPathForTier("TMA STD", "10", "3"));
            Assert.Equal(new[] { "7" }, repository.GetDBVersionPathForTier("TMA STD", "7", "7"));
            // Versions are matched by their exact text, so 07 is unknown even though it equals 7
            // as a number.
            Assert.Throws<ArgumentException>(() => repository.GetDBVersionPathForTier("TMA STD", "07", "10"));

            ItierInfo tier = repository.get_TierInfo("TMA STD");
            // The current version is the highest number, 10, not the last one listed.
            Assert.Equal("10", tier.CurrentVersion.Version);
            Assert.Equal("7", tier.get_Version("7").Version);
            Assert.Throws<UnsupportedDBVersionException>(() => tier.get_Version("07"));
            Assert.Equal(new[] { "TMA_params.xml" }, tier.ParameterFiles);
        }

        [Fact]
        public void AnUnknownTierIsNotRecognised()
        {
            var repository = Manifest(TwoTiers);
            repository.ReadProviders();

            // Each lookup fails in its own way for an unknown tier: with a tier exception, with a
            // dictionary miss, or with null when looked up by schema name.
            Assert.Throws<TierNotRecognisedException>(() => repository.get_TierInfo("TM9999"));
            Assert.Throws<KeyNotFoundException>(() => repository.GetDBVersionPathForTier("TM9999"));
            Assert.Null(repository.TierInfoBySchemaName("TM9999"));
        }

        [Fact]
        public void ACalibrationTierKnowsItsDefaultHardwareAndAProgrammingTierHasNone()
        {
            var repository = Manifest(TwoTiers);
            repository.ReadProviders();

            Assert.Equal("TMAB32", ((TierInfo)repository.get_TierInfo("TMA STD")).GetDefaultHardwareId());
            Assert.Equal(string.Empty, ((TierInfo)repository.get_TierInfo("TM8200")).GetDefaultHardwareId());
        }

        [Fact]
        public void AMalformedManifestIsRefused()
        {
            // Without the PRODUCT KEY heading, even reading ProductKey fails, before ReadProviders
            // is ever called.
            Assert.Throws<NotSupportedException>(() => Manifest("TIERS TABLE", "NAME", "TM8200", "").ProductKey);
            Assert.Throws<FormatException>(() => Manifest("PRODUCT KEY", "Test", "NAME", "TM8200", "").ReadProviders());
            // A TIER block naming a tier that is missing from the tiers table.
            Assert.Throws<FormatException>(() => Manifest(
                "PRODUCT KEY", "Test", "TIERS TABLE", "NAME", "TM8200", "",
                "TIER:TM8100", "VERSIONS", "VERSION", "1", "").ReadProviders());
            // A FORMS table whose header has only a TEXT column.
            Assert.Throws<FormatException>(() => Manifest(
                "PRODUCT KEY", "Test", "TIERS TABLE", "NAME", "TM8200", "",
                "TIER:TM8200", "FORMS", "TEXT", "Channels", "").ReadProviders());
        }
    }
}
