using System;
using System.Linq;
using System.Windows.Forms;
using GartenoUpgradeApplicationFacade.Tests;
using Xunit;
using Resources = TerminalSupportSoftwareResources.Properties.Resources;

namespace UI.Tests
{
    /// <summary>
    /// A zone tier shows one zone's channels and scan groups at a time and keeps every zone's apart.
    /// </summary>
    public class ZoneChannelTests : MainWindow
    {
        [Fact]
        public void EachZonesChannelIsSavedAndOpensAgainAndTheShownZoneStays()
        {
            OpenNew("TM8200", "m82p");
            Command(Resources.MainWindow_New);
            ShowPage("usrctlZones");
            Dialogs.All<Button>(Field<Control>("fldNavZone")).Single(b => b.Name == "cmdAdd").PerformClick();
            ShowPage("usrctlChannels");
            // The page opens on the zone added (the Zones page's choice). Each zone's first channel
            // gets its own label (as the page's label field sets it), the zone navigator moving
            // between them.
            Assert.True(Transformer.SetValueByUIID("ChannelLabel", "Two", 1));
            Dialogs.All<Button>(Field<Control>("fldNavZone")).Single(b => b.Name == "cmdBack").PerformClick();
            Assert.True(Transformer.SetValueByUIID("ChannelLabel", "One", 1));
            var file = InFolder("Zones.m82p");
            Answers.Then(d => Press(d, Resources.OK));
            Answers.Then(d => Dialogs.Enter(d, string.Empty));
            Answers.Then(d => Dialogs.Enter(d, file));
            Command(Resources.SaveAs);
            Assert.Equal(file, Transformer.TierDataFile);
            Assert.Equal(new object[] { "One" }, Labels("ChannelLabel"));

            Command(Resources.MainWindow_New);
            Open(file);
            // Every zone's channels, by label and zone.
            Assert.Equal(new[] { "One@1", "Two@2" }, Labels("1123.ChannelLabel").Zip(Labels("1123.ZoneID"), (l, z) => l + "@" + z).Where(s => !s.StartsWith("Channel")));
            // Zone 1's scan group and the in-zone group zone 2 was given when it was added (as the
            // tier gives a new zone a copy of the shown zone's), written while zone 2 was shown.
            Assert.Equal(new object[] { 1, 2 }, Labels("1016.ZoneID"));
            Assert.True(Answers.AllAnswered);
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void DeletingTheFirstTM8200ZoneMakesTheOtherZoneOneWithItsChannelAndGroup()
        {
            OpenNew("TM8200", "m82p");
            ShowPage("usrctlZones");
            var navigator = Field<Control>("fldNavZone");
            Dialogs.All<Button>(navigator).Single(b => b.Name == "cmdAdd").PerformClick();
            var grid = Dialogs.All<DataGridView>(Field<Control>("fldGridZones")).Single();
            grid.CurrentCell = grid[0, 0];
            Answers.Then(d => Dialogs.Press(d, DialogResult.Yes));
            Dialogs.All<Button>(navigator).Single(b => b.Name == "cmdDelete").PerformClick();
            Assert.Equal(new[] { "Channel@1" }, Labels("1123.ChannelLabel").Zip(Labels("1123.ZoneID"), (l, z) => l + "@" + z));
            Assert.Equal(new object[] { 1 }, Labels("1016.ZoneID"));
            Assert.Equal("1", Convert.ToString(grid[0, 0].Value));
            SaveAndOpen("Deleted.m82p");
            Assert.Equal(new object[] { "Zone 2" }, Labels("ZoneLabel"));
            Assert.Equal(new object[] { "Channel" }, Labels("ChannelLabel"));
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void AMovedTM9480ZoneTakesItsChannelsGroupsAndMembers()
        {
            OpenNew("TM9480", "m9480p");
            ShowPage("usrctlZonesApco");
            Command(Resources.MainWindow_Add);
            var zones = Field<fldGridField>("fldGridZones");
            var grid = Dialogs.All<DataGridView>(zones).Single();
            grid.CurrentCell = grid[0, 0];
            Dialogs.All<Button>(zones).Single(b => b.Text == Resources.MoveDown).PerformClick();
            Assert.Equal(new object[] { "Zone 2", "Zone1" }, Labels("ZoneLabel"));
            Assert.Equal(new[] { "Channel@1", "Channel1@2" }, Labels("1123.ChannelLabel").Zip(Labels("1123.ZoneID"), (l, z) => l + "@" + z));
            // The added zone's in-zone scan group and its member, the zone's channel.
            Assert.Equal(new[] { "In-Zone@1", "@2" }, Labels("1016.GroupLabel").Zip(Labels("1016.ZoneID"), (l, z) => l + "@" + z));
            var inZone = Labels("1016.GroupIDTracker")[Array.IndexOf(Labels("1016.GroupLabel"), "In-Zone")];
            Assert.Equal(new object[] { 1 }, Labels("1018.GroupIDTracker").Zip(Labels("1018.DSDBM_GROUP_CHANNEL_ZONE_ID"), Tuple.Create).Where(m => Equals(m.Item1, inZone)).Select(m => m.Item2));
            SaveAndOpen("Moved.m9480p");
            Assert.Equal(new[] { "Channel@1", "Channel1@2" }, Labels("1123.ChannelLabel").Zip(Labels("1123.ZoneID"), (l, z) => l + "@" + z));
            // The channel information block has the added zone's channel (by its ID) in zone 1 too.
            Assert.Contains(Labels("1123.ChannelIDTracker")[0] + "@1", Labels("7.CibChannelID").Zip(Labels("7.DSDBM_CIB_ZONE_ID"), (i, z) => i + "@" + z));
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void DeletingTheMiddleOfThreeTM9000ZonesKeepsTheOtherZonesChannels()
        {
            OpenNew("TM9000", "m91p");
            ShowPage("usrctlZonesApco");
            Command(Resources.MainWindow_Add);
            Command(Resources.MainWindow_Add);
            var grid = Dialogs.All<DataGridView>(Field<fldGridField>("fldGridZones")).Single();
            grid.CurrentCell = grid[0, 1];
            Answers.Then(d => Dialogs.Press(d, DialogResult.Yes));
            Dialogs.All<Button>(Field<Control>("fldNavZone")).Single(b => b.Name == "cmdDelete").PerformClick();
            Assert.Empty(Answers.Unexpected);
            Assert.Equal(new object[] { "Zone1", "Zone 3" }, Labels("ZoneLabel"));
            Assert.Equal(new[] { "Channel1@1", "Channel@2" }, Labels("1123.ChannelLabel").Zip(Labels("1123.ZoneID"), (l, z) => l + "@" + z));
        }

        [Fact]
        public void AZoneIsAddedOnATM8200FileOpenedFromDisk()
        {
            OpenNew("TM8200", "m82p");
            ShowPage("usrctlZones");
            Dialogs.All<Button>(Field<Control>("fldNavZone")).Single(b => b.Name == "cmdAdd").PerformClick();
            Assert.Equal(new object[] { 1, 2 }, Labels("ZoneID"));
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void TheTM9000ChannelsGridShowsTheChannelsLabelAndAChannelAddedThereIsSaved()
        {
            OpenNew("TM9000", "m91p");
            ShowPage("usrctlChannelsApco");
            var grid = Dialogs.All<DataGridView>(Field<Control>("fldChannels9000")).Single();
            Assert.Equal(new[] { "Channel1" }, Column(grid));

            Command(Resources.MainWindow_Add);
            Assert.Equal(Labels("ChannelLabel").Select(v => Convert.ToString(v)), Column(grid));
            SaveAndOpen("Added.m91p");
            Assert.Equal(2, Transformer.GetRecordCountByUIID("ChannelLabel"));
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void ChannelsAddedToAnOpenedTM8200FileAroundASaveTakeIdsNoChannelHas()
        {
            // A channel's ID comes from the tracker of every zone's channels (1123), which counts
            // neither the channels added to the zone shown (item 5) since it was shown nor, once
            // the file is opened, the first channel (a deleted patch call record held its ID).
            OpenNew("TM8200", "m82p");
            ShowPage("usrctlChannels");
            Action add = () => Dialogs.All<Button>(Field<Control>("fldPageNavigator1")).Single(b => b.Name == "cmdAdd").PerformClick();
            add();
            Answers.Then(d => Dialogs.Press(d, DialogResult.Yes));
            Command(Resources.Save);
            add();
            var ids = Labels("ChannelID_t9k");
            Assert.Equal(3, ids.Length);
            Assert.Equal(ids.Length, ids.Distinct().Count());
            Assert.True(Answers.AllAnswered);
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void TwoOfFourTM9400ChannelsAreDeletedAndThePageShowsTheGridsCurrentChannel()
        {
            OpenNew("TM9400", "m94p");
            ShowPage("usrctlChannelsApco9400");
            var navigator = Field<Control>("fldPageNavigator1");
            for (int added = 0; added < 3; added++)
            {
                Dialogs.All<Button>(navigator).Single(b => b.Name == "cmdAdd").PerformClick();
            }
            var grid = Dialogs.All<DataGridView>(Field<Control>("fldChannels9000")).Single();
            // Rows picked by their headers: the current row stays where it was.
            foreach (var row in new[] { 2, 0 })
            {
                grid.ClearSelection();
                grid.Rows[row].Selected = true;
                Dialogs.All<Button>(navigator).Single(b => b.Name == "cmdDelete").PerformClick();
                Assert.Equal(Convert.ToString(grid.CurrentRow.Cells[0].Value), Dialogs.All<TextBox>(Field<Control>("fldTextField1")).Single().Text);
            }
            Assert.Equal(new object[] { "Channel 2", "Channel 4" }, Labels("ChannelLabel"));
            // The new file's scan group has no members, so no channel was refused as one.
            SaveAndOpen("Deleted.m94p");
            Assert.Equal(new object[] { "Channel 2", "Channel 4" }, Labels("ChannelLabel"));
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void FileNewWhileAnAddedTM9400ChannelHasTheFocusGivesTheNewFilesChannel()
        {
            OpenNew("TM9400", "m94p");
            ShowPage("usrctlChannelsApco9400");
            // The grid takes the focus on its new row.
            Dialogs.All<Button>(Field<Control>("fldPageNavigator1")).Single(b => b.Name == "cmdAdd").PerformClick();
            Answers.Then(d => Dialogs.Press(d, DialogResult.OK));
            Command(Resources.MainWindow_New);
            Assert.Equal(new object[] { "Channel1" }, Labels("ChannelLabel"));
            Assert.True(Answers.AllAnswered);
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void TheScanGroupsPageOfANewTM9400FileOpensWithoutAskingToChangeItsScanType()
        {
            OpenNew("TM9400", "m94p");
            ShowPage("usrctlScanGroupsApco9400");
            Assert.Equal(2, Convert.ToInt32(Transformer.GetValueByUIID("ScanType_t9k", 1)));
            Assert.Empty(Answers.Unexpected);
        }

        [Theory]
        [InlineData("TM9480", "m9480p")]
        [InlineData("TP9480", "p9480p")]
        public void TriModeChannelsAddedInTwoZonesKeepTheirZoneAndLabel(string tier, string extension)
        {
            OpenNew(tier, extension);
            ShowPage("usrctlChannelsTriMode");
            AddChannels("A", "B");
            ShowPage("usrctlZonesApco");
            Command(Resources.MainWindow_Add);
            // The page opens on the zone its zone list shows, in its grid too.
            ShowPage("usrctlChannelsTriMode");
            var grid = Dialogs.All<DataGridView>(Field<Control>("fldChannels9000")).Single();
            var zones = (fldPageNavigator)Field<Control>("fldNavZone");
            Assert.Equal(Convert.ToInt32(Transformer.GetValueByUIID("CurrentZoneNr", 1)), zones.Position);
            Assert.Equal(Labels("ChannelLabel").Select(v => Convert.ToString(v)), Column(grid));
            AddChannels("C", "D");
            foreach (var button in new[] { "cmdBack", "cmdForward" })
            {
                Dialogs.All<Button>(zones).Single(b => b.Name == button).PerformClick();
                Assert.Equal(Labels("ChannelLabel").Select(v => Convert.ToString(v)), Column(grid));
            }
            SaveAndOpen("Zones." + extension);
            Assert.Equal(new[] { "A@1", "B@1", "C@2", "D@2" }, Labels("1123.ChannelLabel").Zip(Labels("1123.ZoneID"), (l, z) => l + "@" + z).Where(s => !s.StartsWith("Channel")));
            Assert.Empty(Answers.Unexpected);
        }

        [Theory]
        [InlineData("TM9480", "m9480p", "usrctlKeySettingsTriModeMobile")]
        [InlineData("TP9480", "p9480p", "usrctlKeySettingsTriModePortable")]
        public void TriModeFunctionKeysPickedOnBothKeyPagesAreKept(string tier, string extension, string globalPage)
        {
            // The global page's first key is FunctionKey1, the trunked page's is FunctionKey7.
            OpenNew(tier, extension);
            foreach (var page in new[] { globalPage, "usrctlKeySettingsTriModeTrunked" })
            {
                ShowPage(page);
                var list = Dialogs.All<ComboBox>(Field<Control>("FunctionKey1")).Single();
                list.Focus();
                list.SelectedIndex = list.FindStringExact("Call cleardown");
                Pages.Focus();
                Application.DoEvents();
            }
            SaveAndOpen("Keys." + extension);
            Assert.Equal(new[] { 6, 6 }, new[] { "FunctionKey1", "FunctionKey7" }.Select(k => Convert.ToInt32(Transformer.GetValueByUIID(k, 1))));
            ShowPage("usrctlKeySettingsTriModeTrunked");
            Assert.Equal("Call cleardown", Dialogs.All<ComboBox>(Field<Control>("FunctionKey1")).Single().Text);
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void ANewZonesChannelsAreNumberedFromOne()
        {
            OpenNew("TM9480", "m9480p");
            ShowPage("usrctlChannelsTriMode");
            AddChannels("A", "B");
            ShowPage("usrctlZonesApco");
            Command(Resources.MainWindow_Add);
            // A save builds the pool again from the fields that name it.
            Answers.Then(d => Dialogs.Press(d, DialogResult.Yes));
            Command(Resources.Save);
            ShowPage("usrctlChannelsTriMode");
            Dialogs.All<Button>(Field<Control>("fldPageNavigator1")).Single(b => b.Name == "cmdAdd").PerformClick();
            // The zone's in-zone scan group takes 2, the next number of the pool the zone's channels and
            // groups share; the first zone's channels (1 to 3) are not in it.
            Assert.Equal(new object[] { 1, 3 }, Labels("DSDBM_CHANNEL_CHANNEL_NUMBER"));
            Assert.True(Answers.AllAnswered);
            Assert.Empty(Answers.Unexpected);
        }

        /// <summary>
        /// Adds a channel per label on the Channels page and types its label into the grid's new row.
        /// </summary>
        private void AddChannels(params string[] labels)
        {
            var grid = Dialogs.All<DataGridView>(Field<Control>("fldChannels9000")).Single();
            foreach (var label in labels)
            {
                Dialogs.All<Button>(Field<Control>("fldPageNavigator1")).Single(b => b.Name == "cmdAdd").PerformClick();
                grid.CurrentCell = grid[0, grid.RowCount - 1];
                grid.BeginEdit(true);
                grid.EditingControl.Text = label;
                grid.EndEdit();
                Application.DoEvents();
            }
        }

        private static string[] Column(DataGridView grid)
        {
            return grid.Rows.Cast<DataGridViewRow>().Select(r => Convert.ToString(r.Cells[0].Value)).ToArray();
        }

        /// <summary>
        /// The values of the field's records.
        /// </summary>
        private object[] Labels(string uiid)
        {
            return Enumerable.Range(1, Transformer.GetRecordCountByUIID(uiid)).Select(r => Transformer.GetValueByUIID(uiid, r)).ToArray();
        }
    }
}
