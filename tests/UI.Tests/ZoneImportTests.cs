using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using GartenoUpgradeApplicationFacade.Tests;
using Xunit;
using Resources = TerminalSupportSoftwareResources.Properties.Resources;

namespace UI.Tests
{
    /// <summary>
    /// The Zones APCO page of the tri-mode tiers imports a zone workbook (XML Spreadsheet 2003).
    /// </summary>
    public class ZoneImportTests : MainWindow
    {
        [Fact]
        public void AWorkbookImportedOnTheZonesPageReplacesTheZonesChannelsAndScanGroups()
        {
            // A TM9480 file, made by the engine as the command line makes one, opened; then File New.
            OpenNew("TM9480", "m9480p");
            Command(Resources.MainWindow_New);
            ShowPage("usrctlZonesApco");

            // Two zones, each with two channels and a scan group of both (a standard group is saved with
            // two members or more), and a dependent row for each group.
            var workbook = InFolder("Zones.xml");
            File.WriteAllText(workbook, Workbook(
                Sheet(Resources.Version, new[] { "Channel table version" }),
                Sheet(Resources.Zones, new[] { "Zone label" }, new[] { "North" }, new[] { "South" }),
                Sheet(Resources.Channels, new[] { "Zone", "Channel label" }, new[] { "North", "Depot" }, new[] { "North", "Yard" }, new[] { "South", "Harbour" }, new[] { "South", "Quay" }),
                Sheet(Resources.ScanGroups, new[] { "Zone", "Scan group label", "Scan group number" }, new[] { "North", "All north", "5" }, new[] { "South", "All south", "5" }),
                Sheet(Resources.ScanGroupMembers, new[] { "Group", "Group channel (GroupChannelUI_t9k)" }, new[] { "5 - All north", "1" }, new[] { "5 - All north", "2" }, new[] { "5 - All south", "1" }, new[] { "5 - All south", "2" }),
                Sheet(Resources.ScanGroupsDependent, new[] { "Zone ID", "Scan group label", Priority1 }, new[] { "North", "5 - All north", "2" }, new[] { "South", "5 - All south", "2" }),
                Sheet(Resources.NetworkDependencies, new[] { "Channel profile name" }),
                Sheet(Resources.OtherDependencies, new[] { "Startup zone" })));
            Answers.Then(d => Dialogs.Enter(d, workbook));
            Field<Button>("_importButton").PerformClick();
            Application.DoEvents();

            Assert.Equal(new[] { "North", "South" }, Values("ZoneLabel", 2));
            Assert.Equal(2, Dialogs.All<DataGridView>(Field<Control>("fldGridZones")).Single().RowCount);
            // The page's zone (the first) shows its channels and its scan group.
            Assert.Equal(new[] { "Depot", "Yard" }, Values("ChannelLabel", 2));
            Assert.Equal(new[] { "All north" }, Values("GroupLabel", 1));

            // Every zone's channels and groups, each of the default scan type (standard: the import
            // asked nothing about in-zone members) and with its dependent setting.
            SaveAndOpen("Imported.m9480p");
            Assert.Equal(new[] { "Depot", "Yard", "Harbour", "Quay" }, Values("1123.ChannelLabel", 4));
            // Each zone's channels are numbered from 1, as the members name them.
            Assert.Equal(new[] { "1", "2", "1", "2" }, Values("1123.DSDBM_CHANNEL_CHANNEL_NUMBER", 4));
            Assert.Equal(new[] { "All north@1", "All south@2" }, Values("1016.GroupLabel", 2).Zip(Values("1016.ZoneID", 2), (l, z) => l + "@" + z));
            Assert.Equal(new[] { "0", "0" }, Values("1016.ScanType", 2));
            Assert.Equal(new[] { "2", "2" }, Values("1016.Priority1ChannelUI", 2));
            // Each member is the channel its row names in its group's zone, as the page shows the first
            // group's members.
            Assert.Equal(new[] { "1:1", "1:2", "2:1", "2:2" }, Values("1018.DSDBM_GROUP_CHANNEL_ZONE_ID", 4).Zip(Values("1018.DSDBM_GROUP_CHANNEL_NR", 4), (z, c) => z + ":" + c));
            Assert.Equal(new[] { "1", "2" }, Values("DSDBM_GROUP_CHANNEL_NR", 2));
            // The Scan Groups page on the second zone shows that zone's group's members.
            ShowPage("usrctlScanGroupsTriMode");
            Dialogs.All<Button>(Field<Control>("fldPageNavigator2")).Single(b => b.Name == "cmdForward").PerformClick();
            Assert.Equal(new[] { "2:1", "2:2" }, Values("DSDBM_GROUP_CHANNEL_ZONE_ID", 2).Zip(Values("DSDBM_GROUP_CHANNEL_NR", 2), (z, c) => z + ":" + c));
            Assert.True(Answers.AllAnswered);
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void AWorkbookWithoutDependentRowsKeepsItsScanGroupsAndMembers()
        {
            OpenNew("TM9480", "m9480p");
            Command(Resources.MainWindow_New);
            ShowPage("usrctlZonesApco");

            // Two zones, each with a scan group of two members; the dependent sheet has only its
            // header, as the settings to change are optional.
            var workbook = InFolder("Zones.xml");
            File.WriteAllText(workbook, Workbook(
                Sheet(Resources.Version, new[] { "Channel table version" }),
                Sheet(Resources.Zones, new[] { "Zone label" }, new[] { "North" }, new[] { "South" }),
                Sheet(Resources.Channels, new[] { "Zone", "Channel label" }, new[] { "North", "Depot" }, new[] { "North", "Yard" }, new[] { "South", "Harbour" }, new[] { "South", "Quay" }),
                Sheet(Resources.ScanGroups, new[] { "Zone", "Scan group label", "Scan group number" }, new[] { "North", "All north", "5" }, new[] { "South", "All south", "6" }),
                Sheet(Resources.ScanGroupMembers, new[] { "Group", "Group channel (GroupChannelUI_t9k)" }, new[] { "5 - All north", "1" }, new[] { "5 - All north", "2" }, new[] { "6 - All south", "1" }, new[] { "6 - All south", "2" }),
                Sheet(Resources.ScanGroupsDependent, new[] { "Zone ID", "Scan group label", Priority1 }),
                Sheet(Resources.NetworkDependencies, new[] { "Channel profile name" }),
                Sheet(Resources.OtherDependencies, new[] { "Startup zone" })));
            Answers.Then(d => Dialogs.Enter(d, workbook));
            Field<Button>("_importButton").PerformClick();
            Application.DoEvents();
            Assert.Equal(new[] { "All north" }, Values("GroupLabel", 1));

            SaveAndOpen("Imported.m9480p");
            Assert.Equal(new[] { "All north@1", "All south@2" }, Values("1016.GroupLabel", 2).Zip(Values("1016.ZoneID", 2), (l, z) => l + "@" + z));
            // Each group keeps its two members.
            var groups = Values("1016.GroupIDTracker", 2);
            Assert.Equal(new[] { groups[0], groups[0], groups[1], groups[1] }, Values("1018.GroupIdTracker", 4));
            Assert.True(Answers.AllAnswered);
            Assert.Empty(Answers.Unexpected);
        }

        /// <summary>
        /// The label of the first priority channel, a group's setting that depends on its zone's channels.
        /// </summary>
        private const string Priority1 = "Priority1 channel (Priority1ChannelUI)";

        private string[] Values(string uiid, int count)
        {
            Assert.Equal(count, Transformer.GetRecordCountByUIID(uiid));
            return Enumerable.Range(1, count).Select(r => System.Convert.ToString(Transformer.GetValueByUIID(uiid, r))).ToArray();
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
