using System.Linq;
using TerminalSupportSoftwareResources.Properties;
using Types;
using Xunit;

namespace TxTriMode.Tests
{
    /// <summary>
    /// The check the host runs before it programs the radio: each feature the configuration uses
    /// must be licensed in the radio, as the radio's feature licence codes (read through the
    /// messenger) say.
    /// </summary>
    public class PreProgramTests
    {
        [Fact]
        public void RunPreProgramValidation_RefusesMptTrunkingTheRadioHasNoLicenceFor()
        {
            // One MPT trunked network; the radio reports no feature licence.
            var host = new Host();
            var provider = new TriModeData()
                .Item(34, "DSDBM_SPECS").Field("SerialNumber").Field("DSDBM_ENABLE_110W_BOOSTER")
                .Item(106, "DSDBM_MPT_NETWORKS").Field("DSDBM_MPT_NETWORK_IDTRACKER")
                .Item(224, "DSDBM_TASK_PROGRAMMING", initial: 0).Field("DSDBM_TASK_PROGRAMMING_SESSION_KEY")
                .Item(243, "DSDBM_BLUETOOTH").Field("DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION").Field("DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI").Field("DSDBM_BLUETOOTH_ATTEMPT_AUTO_RECONNECT").Field("DSDBM_BLUETOOTH_ALLOW_ONLY_NAMED_DEVICES")
                .Item(247, "DSDBM_BLUETOOTH_DEVICE", initial: 0).Field("DSDBM_BLUETOOTH_DEVICE_ID")
                .Provider(host);
            var tier = TriMode.Tier(provider, host);

            Assert.False(tier.Validator.RunPreProgramValidation(provider, host.Radio));

            Assert.Equal(Resources.RemoveMPTTrunkedNetworks, Assert.Single(host.Hints));
            Assert.Equal(Resources.TheCurrentConfigurationContainsOneOrMoreUnlicensedFeatures, Assert.Single(host.Prompts));
        }
    }
}
