/*
 * Imports a zone workbook written as SpreadsheetML into an in-memory tier and checks what
 * ZoneImport.ImportZones leaves behind. The Import fixture writes the workbook to a temp file and
 * puts its path in a settings item. It also creates the zone, channel, scan-group, member, network
 * and current-selection items, with the field labels and grid numbers the import is given. Each
 * test varies only the scan-group settings sheet or the version sheet, then runs the import once.
 * The messenger's collected messages become the failure text.
 */
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using TerminalSupportSoftwareResources.Properties;
using Types;
using XpaCore.CommonTier;
using Xunit;

namespace XpaCore.Tests
{
    public class ZoneImportTests
    {
        /// <summary>
        /// Hands Fake.Of&lt;Itier&gt; the provider and messenger that an Import instance shares
        /// with the assertions.
        /// </summary>
        private sealed class Tier
        {
            private readonly MemoryProvider _provider;
            private readonly MemoryMessenger _messenger;

            public Tier(MemoryProvider provider, MemoryMessenger messenger)
            {
                _provider = provider;
                _messenger = messenger;
            }

            public Iprovider get_CurrentProvider() { return _provider.Provider; }
            public ITransMessage get_Messenger() { return _messenger.Messenger; }
        }

        [Fact]
        public void AZoneWorkbookReplacesTheZonesChannelsAndScanGroups()
        {
            // A dependent sheet holding only its heading row leaves the group with the label 'All
            // north' from the scan-groups sheet.
            var import = new Import(Sheet(Resources.ScanGroupsDependent, new[] { "Zone ID", "Scan group label" }));

            Assert.True(import.Run(), string.Join(" | ", import.Messenger.Messages));

            // The single 'Old zone' record is gone. Two zones remain in workbook order, and three
            // channels keep the zone ids 1, 1, 2 from the channels sheet.
            Assert.True(import.Memory.Committed);
            Assert.Equal(new[] { "North", "South" }, import.Zones.Item.RecordNumbers.Select(r => import.Zones.Item["ZoneLabel"].get_ValueString(r)));
            Assert.Equal(new[] { "Depot", "Yard", "Harbour" }, import.Channels.Item.RecordNumbers.Select(r => import.Channels.Item["ChannelLabel"].get_ValueString(r)));
            Assert.Equal(new[] { 1, 1, 2 }, import.Channels.Item.RecordNumbers.Select(r => import.Channels.Item["ZoneID"].get_ValueLong(r)));
            Assert.Equal("All north", import.Groups.Item["GroupLabel"].get_ValueString(1));
        }

        [Fact]
        public void TheDependentSheetFindsAScanGroupByItsZoneAndItsNumberDashLabel()
        {
            // The row names zone North and '1 - All north', that is scan group number 1 with its
            // current label, and the group's label becomes 'Everything north'.
            var import = new Import(Sheet(Resources.ScanGroupsDependent, new[] { "Zone ID", "Scan group label", "Scan group label" },
                new[] { "North", "1 - All north", "Everything north" }));

            Assert.True(import.Run(), string.Join(" | ", import.Messenger.Messages));

            Assert.Equal("Everything north", import.Groups.Item["GroupLabel"].get_ValueString(1));
        }

        [Fact]
        public void ABlankVersionSheetIsIgnored()
        {
            // The version sheet has no rows at all, not even a heading, and a customer-data item
            // with one record exists, yet the import must still succeed.
            var import = new Import(Sheet(Resources.ScanGroupsDependent, new[] { "Zone ID", "Scan group label" }), Sheet(Resources.Version));
            import.Memory.Add(1035, "Customer data", "DSDBM_CUSTOMER_DATA_VIRTUAL_CHANNEL_TABLE_VERSION").AddRecord();

            Assert.True(import.Run(), string.Join(" | ", import.Messenger.Messages));
        }

        /// <summary>
        /// A workbook of two zones (three channels, one scan group in the first) with the given
        /// scan-group settings sheet, and a memory tier with the items, labels and grids the
        /// import reads.
        /// </summary>
        private sealed class Import
        {
            public readonly MemoryProvider Memory = new MemoryProvider("TM8200");
            public readonly MemoryMessenger Messenger;
            public readonly MemoryItem Zones;
            public readonly MemoryItem Channels;
            public readonly MemoryItem Groups;

            /// <summary>
            /// With no version sheet given, one holding just a 'Version' heading row is used. Every
            /// sheet except Zones takes its name from the same Resources strings.
            /// </summary>
            public Import(string dependentSheet, string versionSheet = null)
            {
                var workbook = Path.Combine(Path.GetTempPath(), "ZoneImportTests.xml");
                File.WriteAllText(workbook, Workbook(
                    versionSheet ?? Sheet(Resources.Version, new[] { "Version" }),
                    Sheet("Zones", new[] { "Zone label", "Zone ID" }, new[] { "North", "1" }, new[] { "South", "2" }),
                    Sheet(Resources.Channels, new[] { "Zone", "Zone ID", "Channel label" },
                        new[] { "1", "1", "Depot" }, new[] { "1", "1", "Yard" }, new[] { "2", "2", "Harbour" }),
                    Sheet(Resources.ScanGroups, new[] { "Zone", "Zone ID", "Scan group number", "Scan group label" }, new[] { "1", "1", "1", "All north" }),
                    Sheet(Resources.ScanGroupMembers, new[] { "Group" }),
                    dependentSheet,
                    Sheet(Resources.NetworkDependencies, new[] { "Network name" }),
                    Sheet(Resources.OtherDependencies, new[] { "Startup zone" })));

                // Record 1 of this settings item holds the workbook path.
                var settings = Memory.Add(0, "Settings", "DSDBM_ZONE_CHANNEL_GROUP_IMPORT_FILENAME");
                settings.AddRecord();
                settings.Item["DSDBM_ZONE_CHANNEL_GROUP_IMPORT_FILENAME"].set_ValueString(1, workbook);
                // One existing zone shows whether the import replaces the zones or appends to
                // them.
                Zones = Memory.Add(1119, "Zones", "ZoneLabel", "ZoneID");
                Zones.AddRecord();
                Zones.Item["ZoneLabel"].set_ValueString(1, "Old zone");
                // Channels, scan groups and members each get a plain item plus zone items with the
                // same fields. The tests read the zone items held in Channels and Groups.
                Memory.Add(5, "Channels", "ChannelZoneID", "ZoneID", "ChannelLabel");
                Channels = Memory.Add(1123, "Channels in zones", "ChannelZoneID", "ZoneID", "ChannelLabel");
                Memory.Add(16, "Scan groups", "GroupZoneID", "ZoneID", "DSDBM_GROUP_GROUP_NUMBER_UI", "GroupLabel", "GroupIDTracker");
                Groups = Memory.Add(1016, "Scan groups in zones", "GroupZoneID", "ZoneID", "DSDBM_GROUP_GROUP_NUMBER_UI", "GroupLabel", "GroupIDTracker");
                Memory.Add(18, "Scan group members", "MemberGroupId", "GroupIdTracker");
                Memory.Add(1018, "Scan group members in zones", "MemberGroupId", "GroupIdTracker");
                Memory.Add(1019, "Scan group members of the zone", "MemberGroupId", "GroupIdTracker");
                Memory.Add(21, "Networks", "DSDBM_NETWORK_NAME_FOR_SERVICE_KIT");
                Memory.Add(1107, "Current", "CurrentZoneNr", "CurrentScanGroup").AddRecord();
                // Maps field names to the column headings used in the sheets, for example
                // GroupLabel to 'Scan group label'.
                var labels = new Dictionary<string, string>
                {
                    { "ZoneLabel", "Zone label" }, { "ZoneID", "Zone ID" }, { "ChannelZoneID", "Zone" }, { "ChannelLabel", "Channel label" },
                    { "GroupZoneID", "Zone" }, { "DSDBM_GROUP_GROUP_NUMBER_UI", "Scan group number" }, { "GroupLabel", "Scan group label" },
                    { "MemberGroupId", "Group" }, { "DSDBM_NETWORK_NAME_FOR_SERVICE_KIT", "Network name" },
                };
                var grids = new Dictionary<string, int> { { "Zones", 1119 }, { "Channels9000", 5 }, { "ScanGroups", 16 }, { "GroupMembership", 18 } };
                Messenger = new MemoryMessenger(Memory, labels, grids);
            }

            public bool Run()
            {
                // Each run builds a new ZoneImport and tier wrapper over the same memory and
                // messenger, so results stay visible on this instance.
                return new ZoneImport().ImportZones(Fake.Of<Itier>(new Tier(Memory, Messenger)));
            }
        }

        private static string Workbook(params string[] sheets)
        {
            // Both the default namespace and the ss prefix are bound to the spreadsheet namespace,
            // so the ss:Name and ss:Type attributes resolve.
            return "<?xml version=\"1.0\"?><Workbook xmlns=\"urn:schemas-microsoft-com:office:spreadsheet\" "
                + "xmlns:ss=\"urn:schemas-microsoft-com:office:spreadsheet\">" + string.Concat(sheets) + "</Workbook>";
        }

        private static string Sheet(string name, params string[][] rows)
        {
            // The first row passed is the heading row. Each cell becomes a String data cell, and a
            // sheet given no rows is an empty table.
            var xml = new StringBuilder("<Worksheet ss:Name=\"" + name + "\"><Table>");
            foreach (var row in rows)
            {
                xml.Append("<Row>").Append(string.Concat(row.Select(c => "<Cell><Data ss:Type=\"String\">" + c + "</Data></Cell>"))).Append("</Row>");
            }
            return xml.Append("</Table></Worksheet>").ToString();
        }
    }
}
