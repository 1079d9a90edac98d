using Types;
using Xunit;

namespace Tx9400.Tests
{
    /// <summary>
    /// The TM9400 tier as the program starts it: created by the name the manifest registers,
    /// initialised and activated, the TM9000 tier (and through it TM8200 and TM8100) created by name
    /// as its delegates.
    /// </summary>
    public class TierTests
    {
        [Theory]
        [InlineData("TM9400")]
        [InlineData("TP9400")]
        public void Initialize_ActivatesOnItsSchemaWithTheTM9000ChainAsDelegates(string tierName)
        {
            var host = new Host();

            Itier tier = host.Start(tierName);

            Assert.IsType<clsTx9400Tier>(tier);
            Assert.Equal(tierName, tier.CurrentTierInfo.TierName);
            Assert.Same(tier, tier.TierByMappingID(1501));
            Assert.IsType<TM9000.clsTM9000Tier>(tier.TierByMappingID(750));
            Assert.IsType<T8200.clsT8200Tier>(tier.TierByMappingID(650));
            Assert.IsType<T9000.clsT9000Tier>(tier.TierByMappingID(550));
            Assert.Equal("Enhanced terminal", tier.UserInterface.GetLabelByUIID("DSDBM_ENHANCED_TERMINAL"));
            Assert.Equal("Battery flat annunciation", tier.UserInterface.GetLabelByUIID("DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT"));
        }
    }
}
