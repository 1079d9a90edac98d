/*
 * Checks -T between pairs of tiers by using three runs for each pair: the first makes a new source
 * file with channel 1 relabelled, the second loads it, transfers it and saves it, and the third
 * reads the label back.
 */
using Xunit;

namespace CommandLineInterface.Tests
{
    /// <summary>
    /// Transfer to another model (-T) through each tier's transfer steps: a new file of the source
    /// model with channel 1 labelled Alpha is transferred, saved, and read back.
    /// </summary>
    public class TransferTests : CommandLine
    {
        private void AssertTransferKeepsChannelOne(string source, string destination)
        {
            var sourceFile = InFolder(source + ".f");
            // The name joins both tiers, so the saved files of the pairs in one test do not
            // overwrite each other.
            var saved = InFolder(source + "-" + destination + ".f");
            Assert.Equal(0, Run("-A", source, "-SETTAG", "ChannelLabel", "Alpha", "1", "-S", sourceFile));
            Assert.Equal(0, Run("-L", sourceFile, "-T", destination, "-S", saved));
            Assert.Equal(0, Run("-L", saved, "-GETTAG", "ChannelLabel", "1"));
            Assert.Contains("Value:Alpha", Output);
        }

        [Fact]
        public void TransferToDmrModelKeepsChannelOne()
        {
            // The second pair starts from a fresh new file of its source tier, not from the first
            // pair's output.
            AssertTransferKeepsChannelOne("TM8200", "TM9300");
            AssertTransferKeepsChannelOne("TM9300", "TP9300");
        }

        [Fact]
        public void TransferToApcoModelKeepsChannelOne()
        {
            AssertTransferKeepsChannelOne("TM8100", "TM9000");
            AssertTransferKeepsChannelOne("TM9000", "TP9000");
            AssertTransferKeepsChannelOne("TP9000", "TM9000");
        }

        [Fact]
        public void TransferTo9400AndTriModeModelsKeepsChannelOne()
        {
            AssertTransferKeepsChannelOne("TM9000", "TM9400");
            AssertTransferKeepsChannelOne("TM9480", "TP9480");
        }
    }
}
