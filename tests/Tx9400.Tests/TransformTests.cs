/*
 * Each test starts the TM9400 tier with default records, runs the provider owner's transforms on
 * record 1 of a UI field, then reads the mapped field they write.
 */
using Types;
using Xunit;

namespace Tx9400.Tests
{
    /// <summary>
    /// The provider owner's transforms of this tier's own mapped fields (1500 to 1999).
    /// </summary>
    public class TransformTests
    {
        [Fact]
        public void TransformFromUI_TheBirdieToggleMarksTheChannelAsABirdieChannel()
        {
            var host = new Host();
            Itier tier = host.Start("TM9400");
            Iprovider provider = tier.CurrentProvider;
            IdbField toggle = provider.get_Field("DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL");

            Assert.True(tier.ProviderOwner.TransformToUI(provider, toggle, 1));
            Assert.Equal(0, provider.Items[5].Fields["IsBirdieChannel"].get_ValueLong(1));

            // Only after the toggle is set to 1 does TransformFromUI carry it into item 5's
            // IsBirdieChannel.
            toggle.set_ValueLong(1, 1);
            Assert.True(tier.ProviderOwner.TransformFromUI(provider, toggle, 1));
            Assert.Equal(1, provider.Items[5].Fields["IsBirdieChannel"].get_ValueLong(1));
        }
    }
}
