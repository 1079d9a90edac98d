using System.Linq;
using TerminalSupportSoftwareResources.Properties;
using Garteno.DataSchema;
using Types;
using Xunit;

namespace TxDmr.Tests
{
    /// <summary>
    /// The check the host runs before it programs the radio: each feature the configuration uses
    /// must be licensed in the radio, whose feature licence codes are read through the messenger.
    /// </summary>
    public class PreProgramTests
    {
        [Fact]
        public void RunPreProgramValidation_RefusesADmrTrunkedNetworkTheRadioHasNoLicenceFor()
        {
            var host = new Host();
            Itier tier = host.Start("TM9300");
            tier.CurrentProvider.Items[106].Fields["DSDBM_TRUNKED_NETWORK_TYPE"].set_ValueLong(1, (int)dsdbm_dmrNetworkType_t.DSDBM_DMR_TRUNKED);
            Assert.Equal(new[] { Resources.RemoveDMRAndDualModeTrunkedNetworks }, tier.Validator.GetRequiredFeatures().Select(f => f.Hint));

            Assert.False(tier.Validator.RunPreProgramValidation(tier.CurrentProvider, null));

            Assert.Equal(Resources.TheCurrentConfigurationContainsOneOrMoreUnlicensedFeatures + ": " + Resources.RemoveDMRAndDualModeTrunkedNetworks, Assert.Single(host.TodoLists));
            Assert.Equal(Resources.TheCurrentConfigurationContainsOneOrMoreUnlicensedFeatures, Assert.Single(host.Prompts));
        }
    }
}
