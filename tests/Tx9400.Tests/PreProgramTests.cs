using System.Linq;
using TerminalSupportSoftwareResources.Properties;
using Types;
using Xunit;

namespace Tx9400.Tests
{
    /// <summary>
    /// The check the program runs before it writes to the radio: each feature the configuration
    /// uses must be licensed in the radio, as the feature licence codes read through the messenger
    /// say.
    /// </summary>
    public class PreProgramTests
    {
        [Fact]
        public void RunPreProgramValidation_RefusesVoiceAnnunciationTheRadioHasNoLicenceFor()
        {
            var host = new Host { FlcList = "1,0000,0" };
            Itier tier = host.Start("TM9400");
            // An analog profile, so that the delegate tiers' checks find no feature in use.
            tier.CurrentProvider.get_Field("DSDBM_NETWORK_MODULATION_TYPE").set_ValueLong(1, (int)XpaCore.cpapcv_networkModulationType_t.DSDBM_ANALOG_NETWORK);
            // Every zone's channel on that network, as a new file has it (the schema's defaults leave it 0).
            tier.CurrentProvider.get_Field("1123.ChannelNetworkIdUI").set_ValueLong(1, 1);
            tier.CurrentProvider.get_Field("DSDBM_VOICE_ANNUNCIATION").set_ValueLong(1, 1);
            Assert.Equal(new[] { Resources.DisableVoiceAnnunciationByClearingTheVoiceAnnunciationField }, tier.Validator.GetRequiredFeatures().Select(f => f.Hint));

            Assert.False(tier.Validator.RunPreProgramValidation(tier.CurrentProvider, host.Radio));

            Assert.Equal(Resources.TheCurrentConfigurationContainsOneOrMoreUnlicensedFeatures + ": " + Resources.DisableVoiceAnnunciationByClearingTheVoiceAnnunciationField, Assert.Single(host.TodoLists));
        }
    }
}
