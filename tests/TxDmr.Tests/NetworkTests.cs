using Types;
using Xunit;

namespace TxDmr.Tests
{
    /// <summary>
    /// Adding a trunked network on the Trunked networks page: the engine appends the networks record,
    /// then the tier's post-add processing gives it a tracker and a record in each per-network table.
    /// </summary>
    public class NetworkTests
    {
        [Theory]
        [InlineData("TM9300")]
        [InlineData("TP9300")]
        public void PostAddProcessing_GivesASecondTrunkedNetworkItsOwnRecords(string tierName)
        {
            var host = new Host();
            Itier tier = host.Start(tierName);
            Iprovider provider = tier.CurrentProvider;

            Assert.True(provider.AddRecordByUIID("DSDBM_MPT_NETWORK_LABEL"));
            Assert.True(tier.ProviderOwner.PostAddProcessing(provider, "Trunked Networks"));

            Assert.Equal(2, provider.Items[106].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(2));
            Assert.Equal("12.500", provider.Items[1144].Fields["DSDBM_MPT_TRK_RX_CHAN_SPACE_UI"].get_ValueString(1));
            Assert.Equal(2, provider.Items[163].Fields["DSDBM_DMR_NIC_NETWORK_ID"].get_ValueLong(2));
            if (tierName == "TP9300")
            {
                // The portable's selector settings: one record per network, the new one a copy of the first.
                Assert.Equal(2, provider.Items[20335].Fields["DSDBM_MPT_DMR_NETWORK_ID_TRUNKED"].get_ValueLong(2));
            }
            Assert.Empty(host.Prompts);
        }
    }
}
