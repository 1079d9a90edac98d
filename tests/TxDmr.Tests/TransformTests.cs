using Types;
using Xunit;

namespace TxDmr.Tests
{
    /// <summary>
    /// The provider owner's transforms between the stored fields and the fields the screens show.
    /// </summary>
    public class TransformTests
    {
        [Fact]
        public void TransformToAndFromUI_ShowsTheTrunkedLoneWorkerEmergencyTypeAndStoresItBack()
        {
            var host = new Host();
            Itier tier = host.Start("TM9300");
            // The lone worker item holds a conventional record and a trunked one.
            IdbItem loneWorker = tier.CurrentProvider.Items[223];
            loneWorker.AddRecord();
            loneWorker.AddRecord();
            loneWorker.Fields["DSDBM_MANDOWN_CONVENTIONAL_OR_TRUNKED"].set_ValueLong(2, 1);
            loneWorker.Fields["DSDBM_LONEWORKER_EMERGENCY_TYPE"].set_ValueLong(2, 3);
            IdbField shown = loneWorker.Fields["DSDBM_LONEWORKER_EMERGENCY_TYPE_TRUNKED"];

            Assert.True(tier.ProviderOwner.TransformToUI(tier.CurrentProvider, shown, 2));
            Assert.Equal(3, shown.get_ValueLong(2));

            shown.set_ValueLong(2, 1);
            Assert.True(tier.ProviderOwner.TransformFromUI(tier.CurrentProvider, shown, 2));
            Assert.Equal(1, loneWorker.Fields["DSDBM_LONEWORKER_EMERGENCY_TYPE"].get_ValueLong(2));
        }
    }
}
