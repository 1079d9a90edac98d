using Types;
using Xunit;

namespace TxDmr.Tests
{
    /// <summary>
    /// The TM9300 tier as the program starts it: created by the name the manifest registers,
    /// initialised and activated, the TM8200 tier (and through it TM8100) created by name as its
    /// delegates.
    /// </summary>
    public class TierTests
    {
        [Theory]
        [InlineData("TM9300")]
        [InlineData("TP9300")]
        public void Initialize_ActivatesOnItsSchemaWithTheTM8200ChainAsDelegates(string tierName)
        {
            var host = new Host();

            Itier tier = host.Start(tierName);

            Assert.IsType<clsTxDmrTier>(tier);
            Assert.Equal(tierName, tier.CurrentTierInfo.TierName);
            Assert.Same(tier, tier.TierByMappingID(1017));
            Assert.IsType<T8200.clsT8200Tier>(tier.TierByMappingID(650));
            Assert.IsType<T9000.clsT9000Tier>(tier.TierByMappingID(550));
            Assert.Equal("DMR network model", tier.UserInterface.GetLabelByUIID("DSDBM_DMR_MODEL"));
            Assert.Equal("16-way selector position", tier.UserInterface.GetLabelByUIID("DSDBM_16_WAY_OPTION_TRUNKED"));
        }
    }
}
