/*
 * Starts a TM9400 or TP9400 tier through Host.Start, so every record holds its schema default. It
 * then runs the provider owner's post-read processing, and separately saves the file and reads it
 * into a second provider. Besides field values, the tests check the to-do lists the host recorded.
 */
using System.IO;
using Types;
using Xunit;

namespace Tx9400.Tests
{
    /// <summary>
    /// A default file as File New makes it (the schema's records, then the tier chain's post-read
    /// processing), and its save and read.
    /// </summary>
    public class FileTests
    {
        [Fact]
        public void PostReadProcessing_ADefaultFileKeepsItsZonesScanGroupAndNeedsNoRepair()
        {
            var host = new Host();
            Itier tier = host.Start("TM9400");

            tier.ProviderOwner.PostReadProcessing(tier.CurrentProvider, "TM9400");

            Assert.Equal(1, tier.CurrentProvider.Items[16].RecordCount);
            Assert.Empty(host.TodoLists);
        }

        [Theory]
        [InlineData("TM9400")]
        [InlineData("TP9400")]
        public void SaveFile_TheHeadsValuesAreReadBack(string tierName)
        {
            var host = new Host();
            Itier tier = host.Start(tierName);
            var provider = (DataProvider.clsProvider)tier.CurrentProvider;
            IversionInfo version = tier.CurrentTierInfo.CurrentVersion;
            provider.HeadPartition.Items[38].Fields["DSDBM_CONTRAST_LEVEL"].set_ValueLong(1, 5);
            // GetTempFileName creates the file, and the finally deletes it whether or not an
            // assertion fails.
            string file = Path.GetTempFileName();
            try
            {
                Assert.True(provider.SaveFile(file, tierName, version.Version, string.Empty, string.Empty, string.Empty, string.Empty, string.Empty));

                // A second provider with the same TierKey is initialised with the messenger before
                // reading, as Host.Start does, but it reads the saved file instead of the empty
                // path.
                var read = new DataProvider.clsProvider { TierKey = provider.TierKey };
                read.Initialise(host.Messenger);
                Assert.True(read.ReadFile(version, file, "en", string.Empty));
                Assert.Equal(5, read.HeadPartition.Items[38].Fields["DSDBM_CONTRAST_LEVEL"].get_ValueLong(1));
            }
            finally
            {
                File.Delete(file);
            }
        }
    }
}
