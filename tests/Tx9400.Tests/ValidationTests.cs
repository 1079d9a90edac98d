/*
 * Each test starts the TM9400 tier with default records and builds the state a rule guards. It
 * then asks the validator and expects a refusal with exactly one prompt, worded from the
 * resources.
 */
using TerminalSupportSoftwareResources.Properties;
using Types;
using Xunit;

namespace Tx9400.Tests
{
    /// <summary>
    /// The tier validator's field rules.
    /// </summary>
    public class ValidationTests
    {
        [Fact]
        public void ValidatingByUIID_RefusesToTurnPhase2OffWhileAPhase2TrunkedChannelRemains()
        {
            var host = new Host();
            Itier tier = host.Start("TM9400");
            IdbItem channelIds = tier.CurrentProvider.Items[1331];
            int record = channelIds.AddRecord();
            channelIds.Fields["DSDBM_APCO_TRUNKED_CHANNEL_TYPE"].set_ValueLong(record, 1);
            // ValidatingByUIID takes the proposed value by reference as object, so 0 is boxed into
            // a local.
            object off = 0;

            Assert.False(tier.Validator.ValidatingByUIID("DSDBM_APCO_TRUNKED_PHASE2_OPERATION", ref off, 1));

            Assert.Equal(string.Format(Resources.CannotDisableP25Phase2OperationBecauseThereAreChannelsOfType_, "CPAPCV_TRUNKED_CHANNEL_TYPE_TDMA_2SLOT"), Assert.Single(host.Prompts));
        }

        [Fact]
        public void AddRecord_AStandardTerminalTakesNoMoreThanFiftyCallLists()
        {
            var host = new Host();
            Itier tier = host.Start("TM9400");
            IdbItem callLists = tier.CurrentProvider.Items[(int)XpaGlobals.XpaPublicTable.DSDBM_TALKGROUP_LISTS];
            // Fifty records are appended to the call lists, then the validator is asked whether
            // one more may be added at the item's resulting count.
            for (int record = 1; record <= 50; record++)
            {
                callLists.AddRecord();
            }

            Assert.False(tier.Validator.AddRecord(callLists.ItemID, callLists.RecordCount));

            Assert.Equal(string.Format(Resources.Info_MaximumNumberAllowedForStandardIs, Resources.CallLists, "TM9400 mobile radio", 50, System.Environment.NewLine), Assert.Single(host.Prompts));
        }
    }
}
