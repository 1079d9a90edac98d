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
            var workbook = Path.Combine(Path.GetTempPath(), "ZoneImportTests.xml");
            File.WriteAllText(workbook, Workbook(
                Sheet(Resources.Version, new[] { "Version" }),
                Sheet("Zones", new[] { "Zone label", "Zone ID" }, new[] { "North", "1" }, new[] { "South", "2" }),
                Sheet(Resources.Channels, new[] { "Zone", "Zone ID", "Channel label" },
                    new[] { "1", "1", "Depot" }, new[] { "1", "1", "Yard" }, new[] { "2", "2", "Harbour" }),
                Sheet(Resources.ScanGroups, new[] { "Zone", "Zone ID", "Scan group number", "Scan group label" }, new[] { "1", "1", "1", "All north" }),
                Sheet(Resources.ScanGroupMembers, new[] { "Group" }),
                Sheet(Resources.ScanGroupsDependent, new[] { "Zone ID", "Scan group label" }),
                Sheet(Resources.NetworkDependencies, new[] { "Network name" }),
                Sheet(Resources.OtherDependencies, new[] { "Startup zone" })));

            var memory = new MemoryProvider("TM8200");
            var settings = memory.Add(0, "Settings", "DSDBM_ZONE_CHANNEL_GROUP_IMPORT_FILENAME");
            settings.AddRecord();
            settings.Item["DSDBM_ZONE_CHANNEL_GROUP_IMPORT_FILENAME"].set_ValueString(1, workbook);
            var zones = memory.Add(1119, "Zones", "ZoneLabel", "ZoneID");
            zones.AddRecord();
            zones.Item["ZoneLabel"].set_ValueString(1, "Old zone");
            memory.Add(5, "Channels", "ChannelZoneID", "ZoneID", "ChannelLabel");
            var channels = memory.Add(1123, "Channels in zones", "ChannelZoneID", "ZoneID", "ChannelLabel");
            memory.Add(16, "Scan groups", "GroupZoneID", "ZoneID", "DSDBM_GROUP_GROUP_NUMBER_UI", "GroupLabel", "GroupIDTracker");
            var groups = memory.Add(1016, "Scan groups in zones", "GroupZoneID", "ZoneID", "DSDBM_GROUP_GROUP_NUMBER_UI", "GroupLabel", "GroupIDTracker");
            memory.Add(18, "Scan group members", "MemberGroupId", "GroupIdTracker");
            memory.Add(1018, "Scan group members in zones", "MemberGroupId", "GroupIdTracker");
            memory.Add(1019, "Scan group members of the zone", "MemberGroupId", "GroupIdTracker");
            memory.Add(21, "Networks", "DSDBM_NETWORK_NAME_FOR_SERVICE_KIT");
            memory.Add(1107, "Current", "CurrentZoneNr", "CurrentScanGroup").AddRecord();
            var labels = new Dictionary<string, string>
            {
                { "ZoneLabel", "Zone label" }, { "ZoneID", "Zone ID" }, { "ChannelZoneID", "Zone" }, { "ChannelLabel", "Channel label" },
                { "GroupZoneID", "Zone" }, { "DSDBM_GROUP_GROUP_NUMBER_UI", "Scan group number" }, { "GroupLabel", "Scan group label" },
                { "MemberGroupId", "Group" }, { "DSDBM_NETWORK_NAME_FOR_SERVICE_KIT", "Network name" },
            };
            var grids = new Dictionary<string, int> { { "Zones", 1119 }, { "Channels9000", 5 }, { "ScanGroups", 16 }, { "GroupMembership", 18 } };
            var messenger = new MemoryMessenger(memory, labels, grids);

            Assert.True(new ZoneImport().ImportZones(Fake.Of<Itier>(new Tier(memory, messenger))), string.Join(" | ", messenger.Messages));

            Assert.True(memory.Committed);
            Assert.Equal(new[] { "North", "South" }, zones.Item.RecordNumbers.Select(r => zones.Item["ZoneLabel"].get_ValueString(r)));
            Assert.Equal(new[] { "Depot", "Yard", "Harbour" }, channels.Item.RecordNumbers.Select(r => channels.Item["ChannelLabel"].get_ValueString(r)));
            Assert.Equal(new[] { 1, 1, 2 }, channels.Item.RecordNumbers.Select(r => channels.Item["ZoneID"].get_ValueLong(r)));
            Assert.Equal("All north", groups.Item["GroupLabel"].get_ValueString(1));
        }

        private static string Workbook(params string[] sheets)
        {
            return "<?xml version=\"1.0\"?><Workbook xmlns=\"urn:schemas-microsoft-com:office:spreadsheet\" "
                + "xmlns:ss=\"urn:schemas-microsoft-com:office:spreadsheet\">" + string.Concat(sheets) + "</Workbook>";
        }

        private static string Sheet(string name, params string[][] rows)
        {
            var xml = new StringBuilder("<Worksheet ss:Name=\"" + name + "\"><Table>");
            foreach (var row in rows)
            {
                xml.Append("<Row>").Append(string.Concat(row.Select(c => "<Cell><Data ss:Type=\"String\">" + c + "</Data></Cell>"))).Append("</Row>");
            }
            return xml.Append("</Table></Worksheet>").ToString();
        }
    }
}
