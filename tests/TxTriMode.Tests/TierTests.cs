using Types;
using Xunit;

namespace TxTriMode.Tests
{
    /// <summary>
    /// The tri-mode tier as the program starts it: created by the name the manifest registers,
    /// initialised and activated on the tier repository, its delegates created by name through the
    /// messenger, its configuration read by the data provider from the tier's shipped schema.
    /// </summary>
    public class TierTests
    {
        [Fact]
        public void Initialize_ActivatesOnTheShippedSchemaWithTheTriModeDelegateChain()
        {
            var host = new Host();
            var repository = new ProviderInfo.TierRepository();
            Itier tier = Host.CreateTier("TM9480");

            Assert.True(tier.Initialize("TM9480", null, host.Messenger, repository, false, "TM9480"));
            var provider = new DataProvider.clsProvider { TierKey = "TM9480.0001" };
            provider.Initialise(host.Messenger);
            Assert.True(provider.ReadFile(tier.CurrentTierInfo.CurrentVersion, string.Empty, "en", string.Empty));
            tier.CurrentTierInfo.CurrentVersion.Provider = provider;

            Assert.IsType<TxTriModeTier>(tier);
            Assert.True(provider.DoesFieldExist("DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX"));
            Assert.IsType<Tx9400.clsTx9400Tier>(tier.TierByMappingID(1750));
            Assert.IsType<TM9000.clsTM9000Tier>(tier.TierByMappingID(750));
            Assert.IsType<TxDmr.clsTxDmrTier>(tier.TierByMappingID(1250));
            Assert.IsType<T8200.clsT8200Tier>(tier.TierByMappingID(650));
            Assert.IsType<T9000.clsT9000Tier>(tier.TierByMappingID(550));
        }

        /// <summary>
        /// File New: the default configuration through the whole chain's post-read processing.
        /// </summary>
        [Theory]
        [InlineData("TM9480")]
        [InlineData("TP9480")]
        public void PostReadProcessing_ADefaultFileNeedsNoRepair(string tierName)
        {
            var host = new Host();
            Itier tier = Host.CreateTier(tierName);
            Assert.True(tier.Initialize(tierName, null, host.Messenger, new ProviderInfo.TierRepository(), false, tierName));
            var provider = new DataProvider.clsProvider { TierKey = tierName + ".0001" };
            provider.Initialise(host.Messenger);
            Assert.True(provider.ReadFile(tier.CurrentTierInfo.CurrentVersion, string.Empty, "en", string.Empty));
            tier.CurrentTierInfo.CurrentVersion.Provider = provider;

            tier.ProviderOwner.PostReadProcessing(provider, tierName);

            Assert.Empty(host.TodoLists);
            Assert.Empty(host.Prompts);
        }
    }
}
