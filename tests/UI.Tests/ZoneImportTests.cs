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

            var workbook = InFolder("Zones.xml");
            File.WriteAllText(workbook, Workbook(
                Sheet(Resources.Version, new[] { "Channel table version" }),
                Sheet(Resources.Zones, new[] { "Zone label" }, new[] { "North" }, new[] { "South" }),
                Sheet(Resources.Channels, new[] { "Zone", "Channel label" }, new[] { "North", "Depot" }, new[] { "North", "Yard" }, new[] { "South", "Harbour" }),
                Sheet(Resources.ScanGroups, new[] { "Zone", "Scan group label" }, new[] { "North", "All north" }),
                Sheet(Resources.ScanGroupMembers, new[] { "Group" }),
                Sheet(Resources.ScanGroupsDependent, new[] { "Zone ID", "Scan group label" }),
                Sheet(Resources.NetworkDependencies, new[] { "Channel profile name" }),
                Sheet(Resources.OtherDependencies, new[] { "Startup zone" })));
            Answers.Then(d => Dialogs.Enter(d, workbook));
            // A zone's first scan group is its in-zone group (scan type 2, the schema's default for
            // the first record), whose members the channels give: the tier refuses the member that a
            // new group is given.
            Answers.Then(d => Dialogs.Press(d, DialogResult.OK));
            Field<Button>("_importButton").PerformClick();
            Application.DoEvents();

            Assert.Equal(new[] { "North", "South" }, Values("ZoneLabel", 2));
            Assert.Equal(2, Dialogs.All<DataGridView>(Field<Control>("fldGridZones")).Single().RowCount);
            // The page's zone (the first) shows its channels and its scan group.
            Assert.Equal(new[] { "Depot", "Yard" }, Values("ChannelLabel", 2));
            Assert.Equal(new[] { "All north" }, Values("GroupLabel", 1));
            Assert.True(Answers.AllAnswered);
            Assert.Empty(Answers.Unexpected);
        }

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
