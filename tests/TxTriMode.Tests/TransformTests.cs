using Types;
using Xunit;

namespace TxTriMode.Tests
{
    /// <summary>
    /// The provider owner's transforms between the stored fields and the fields the screens show;
    /// the tri-mode owner hands them down its delegate chain.
    /// </summary>
    public class TransformTests
    {
        [Fact]
        public void TransformToAndFromUI_ShowsTheCcdiServiceAccessPointInHexAndStoresItBack()
        {
            var host = new Host();
            var provider = new TriModeData()
                .Item(9, "DSDBM_DATA").Field("DSDBM_DATA_APCO_CAI_CCDI_SAP", 10).Text("DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX", mapping: 740)
                .Provider(host);
            var tier = TriMode.Tier(provider, host);
            var hex = provider.get_Field("DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX");

            Assert.True(tier.ProviderOwner.TransformToUI(provider, hex, 1));
            Assert.Equal("0A", hex.get_ValueString(1));

            hex.set_ValueString(1, "3F");
            Assert.True(tier.ProviderOwner.TransformFromUI(provider, hex, 1));
            Assert.Equal(63, provider.get_Field("DSDBM_DATA_APCO_CAI_CCDI_SAP").get_ValueLong(1));
        }
    }
}
