using System.Linq;
using Types;
using Xunit;

namespace TxDmr.Tests
{
    /// <summary>
    /// Adding records on the TM9300/TP9300 pages as the engine joins it: the tier's validator is
    /// asked for the item of the page's field, the record is appended, the tier's post-add
    /// processing fills it in and leaving the page writes it back to the file's items.
    /// </summary>
    public class RecordTests
    {
        [Theory]
        [InlineData("TM9300")]
        [InlineData("TP9300")]
        public void AddingATrunkedChannelProfile_LeavesItInTheFilesProfilesOnLeavingThePage(string tierName)
        {
            var host = new Host();
            Itier tier = host.Start(tierName);
            Iprovider provider = tier.CurrentProvider;
            int item = provider.get_Field("DSDBM_MPT_TRK_PROFILE_NAME").ItemID;

            for (int added = 0; added < 2; added++)
            {
                Assert.True(tier.Validator.AddRecord(item, provider.Items[item].RecordCount));
                Assert.True(provider.AddRecordByUIID("DSDBM_MPT_TRK_PROFILE_NAME"));
                Assert.True(tier.ProviderOwner.PostAddProcessing(provider, "TrunkedChannelProfiles"));
            }
            Assert.True(tier.Validator.FormValidationByFormName("USRCTLTRUNKEDCHANNELPROFILES", true, false));

            // The profiles the file holds (item 155) are written from the page's copy (item 1155).
            IdbItem profiles = provider.Items[155];
            Assert.Equal(new[] { "Profile 1", "Profile 2" }, profiles.RecordNumbers.Select(r => profiles.Fields["DSDBM_MPT_TRK_PROFILE_NAME"].get_ValueString(r)));
            Assert.Equal(2, profiles.Fields["DSDBM_MPT_TRK_PROFILE_ID"].get_ValueLong(2));
            Assert.Empty(host.Prompts);
        }
    }
}
