/*
 * Both tests start a TM9300 tier with default records and plant the records an upgrade step acts
 * on. They call RunBackwardsCompatibility with the same provider as source and target, and version
 * keys one step apart. Then they check which records survive and that the host recorded exactly
 * one prompt, worded from the resources.
 */
using System.Linq;
using Garteno.DataSchema;
using TerminalSupportSoftwareResources.Properties;
using Types;
using Xunit;

namespace TxDmr.Tests
{
    /// <summary>
    /// Bringing a TM9300 database up a version through the provider owner, as the engine does on
    /// opening an older file.
    /// </summary>
    public class BackwardsCompatibilityTests
    {
        [Fact]
        public void Upgrade57To59_RemovesOnlyTheNonGroupAssignmentsOfHiddenWorkgroups()
        {
            var host = new Host();
            Itier tier = host.Start("TM9300");
            Iprovider provider = tier.CurrentProvider;
            IdbItem workgroups = provider.Items[170];
            // Two workgroups on network 1, one with the hidden flag enabled and one with it
            // disabled.
            AddWorkgroup(workgroups, "Hidden", dsdbm_enable_t.DSDBM_ENABLED);
            AddWorkgroup(workgroups, "Shown", dsdbm_enable_t.DSDBM_DISABLED);
            IdbItem assignments = provider.Items[171];
            // Each workgroup gets one assignment on network 1 whose element type is individual,
            // that is, a non-group assignment.
            foreach (string workgroup in new[] { "Hidden", "Shown" })
            {
                int record = assignments.AddRecord();
                assignments.Fields["DSDBM_MATRIX_NETWORK_ID"].set_ValueLong(record, 1);
                assignments.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"].set_ValueString(record, workgroup);
                assignments.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].set_ValueLong(record, (int)uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_INDIVIDUAL);
            }

            Assert.True(tier.ProviderOwner.RunBackwardsCompatibility(tier, "TM9300.0057", provider, "TM9300.0059", provider, false));

            // Only the assignment of the shown workgroup remains, read back in record order.
            Assert.Equal(new[] { "Shown" }, assignments.RecordNumbers.Select(r => assignments.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"].get_ValueString(r)));
            Assert.Equal(Resources.NonGroupAssignmentsWouldBeDeletedInHiddenWorkgroup, Assert.Single(host.Prompts));
        }

        [Fact]
        public void Upgrade52To53_ChecksTheFirstUserSubscriptionWhenTheStartupRecordIsNotSubscribed()
        {
            var host = new Host();
            Itier tier = host.Start("TM9300");
            Iprovider provider = tier.CurrentProvider;
            // Network 0 uses zone subscriptions; its stored records are startup (not subscribed),
            // home and one user subscription, and no group assignment exists for any of them.
            IdbItem radioUnitIds = provider.Items[20133];
            int network = radioUnitIds.AddRecord();
            radioUnitIds.Fields["DSDBM_MPT_USE_ZONE_SUBSCRIPTIONS"].set_ValueLong(network, 1);
            IdbItem subscriptions = provider.Items[20132];
            // The values are appended in this order, so the startup record is the first of the
            // three.
            foreach (int subscribed in new[] { 0, 2, 2 })
            {
                int record = subscriptions.AddRecord();
                subscriptions.Fields["DSDBM_MPT_GROUP_IS_SUBSCRIBED"].set_ValueLong(record, subscribed);
            }

            Assert.True(tier.ProviderOwner.RunBackwardsCompatibility(tier, "TM9300.0052", provider, "TM9300.0053", provider, false));

            // The item ends with two records, and the single prompt names network "1" through the
            // resource's format string.
            Assert.Equal(2, subscriptions.RecordCount);
            Assert.Equal(string.Format(Resources.InvalidWorkgroupSubscriptionsDeletedInNetwork_Tk0, "1"), Assert.Single(host.Prompts));
        }

        /// <summary>
        /// Appends one workgroup record on network 1 with the given name and hidden flag; the enum
        /// value is stored as its integer.
        /// </summary>
        private static void AddWorkgroup(IdbItem workgroups, string name, dsdbm_enable_t hidden)
        {
            int record = workgroups.AddRecord();
            workgroups.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].set_ValueString(record, name);
            workgroups.Fields["DSDBM_WORKGROUPS_NETWORK_ID"].set_ValueLong(record, 1);
            workgroups.Fields["DSDBM_WORKGROUP_HIDDEN"].set_ValueLong(record, (int)hidden);
        }
    }
}
