/*
 * Tests the typed table classes over a provider's torso partition, using fakes from Fake.cs. Each
 * table reads one item, chosen by its number, record by record through its named fields. The tests
 * check that rows follow the item's records even when the item changes outside the table, that
 * several rows are deleted from the highest record number down, and that the ANI bursts table
 * reads its own item.
 */
using System.Collections.Generic;
using System.Linq;
using Garteno.DataSchema.Torso;
using Xunit;

namespace Garteno.DataSchema.Tests
{
    public class DataSchemaTests
    {
        private static Dictionary<string, List<object>> MessageIds() => new Dictionary<string, List<object>>
        {
            ["DSDBM_APCO_VIRTUAL_MESSAGE_ID"] = new List<object> { 11, 12, 13, 14, 15 },
            ["DSDBM_APCO_VIRTUAL_MESSAGEID_LABEL"] = new List<object> { "One", "Two", "Three", "Four", "Five" },
        };

        [Fact]
        public void RowsFollowTheRecordsAndAreRemovedFromTheHighestDown()
        {
            var fields = MessageIds();
            var deleted = new List<int>();
            var provider = Fake.Provider(new Dictionary<int, Types.IdbItem> { [1202] = Fake.Item(fields, deleted) });
            var table = new DSDBM_APCO_VIRTUAL_MESSAGEID(provider.TorsoPartition);

            // Message ids 12 and 14 are the even ones, and they sit in records 2 and 4.
            var rows = table.Where(r => r.DSDBM_APCO_VIRTUAL_MESSAGE_ID % 2 == 0).ToList();
            Assert.Equal(new[] { 2, 4 }, rows.Select(r => r.RecordNumber));

            // Deleting record 2 first would move record 4 to 3; the higher one goes first.
            table.RemoveRows(rows);
            Assert.Equal(new[] { 4, 2 }, deleted);
            // Records 2 and 4 are gone, so the labels of records 1, 3 and 5 remain.
            Assert.Equal(new[] { "One", "Three", "Five" }, table.Select(r => r.DSDBM_APCO_VIRTUAL_MESSAGEID_LABEL));

            // Records added outside the table, without an event, are picked up on the next pass.
            fields["DSDBM_APCO_VIRTUAL_MESSAGE_ID"].Add(16);
            fields["DSDBM_APCO_VIRTUAL_MESSAGEID_LABEL"].Add("Six");
            // Three records remained, and one value was added to each list, so the next pass
            // counts four records.
            Assert.Equal(new[] { 1, 2, 3, 4 }, table.Select(r => r.RecordNumber));
        }

        [Fact]
        public void AniBurstsAreReadFromTheirOwnTableNotTheCurrentOne()
        {
            // Item 1077 holds ids 1 and 2, and item 1078 holds 7. The bursts table has to show
            // 1077's ids.
            var provider = Fake.Provider(new Dictionary<int, Types.IdbItem>
            {
                [1077] = Fake.Item(new Dictionary<string, List<object>> { ["DSDBM_SELCALL_ANI_ID"] = new List<object> { 1, 2 } }),
                [1078] = Fake.Item(new Dictionary<string, List<object>> { ["DSDBM_SELCALL_ANI_ID"] = new List<object> { 7 } }),
            });

            var table = new DSDBM_SELCALL_ANI_BURSTS(provider.TorsoPartition);

            Assert.Equal(new[] { 1, 2 }, table.Select(r => r.DSDBM_SELCALL_ANI_ID));
        }
    }
}
