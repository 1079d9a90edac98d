using Garteno.DataSchema;
using Xunit;

namespace TxTriMode.Tests
{
    /// <summary>
    /// The PA speaker is held on by a function key, the APCO menu item or the MPT menu item.
    /// </summary>
    public class PASpeakerTests
    {
        [Fact]
        public void IsPASpeakerMptMenuEnabled_ReadsThePASpeakerItemOfTheMptMenu()
        {
            // The MPT menu's PA speaker item, as the menu's validation knows it, is enabled.
            var host = new Host();
            var provider = new TriModeData()
                .HeadItem(1002, "DSDBM_TRUNKED_MENU")
                .Field("DSDBM_TRUNKED_MENU_WINDOW_ID", (int)uichwm_menuActionId_t.UICMPA_ACTIONS_MENU_PA_SPEAKER_SELECT)
                .Field("DSDBM_TRUNKED_MENU_ENABLED", 1)
                .Item(34, "DSDBM_SPECS").Field("Band")
                .Provider(host);

            Assert.True(new PASpeaker().IsPASpeakerMptMenuEnabled(provider));
        }
    }
}
