using System;
using System.Linq;
using System.Windows.Forms;
using GartenoUpgradeApplicationFacade.Tests;
using Transformer;
using Xunit;
using Resources = TerminalSupportSoftwareResources.Properties.Resources;

namespace UI.Tests
{
    /// <summary>
    /// The main window's jobs, through its menus, tree, pages and dialogs as a user drives them.
    /// </summary>
    public class WindowTests : MainWindow
    {
        [Fact]
        public void TheTreeOfTheTM8100FileListsItsPagesAndAPageShowsItsValues()
        {
            Open(InFolder("TM8100.m8p"));

            Assert.Equal(InFolder("TM8100.m8p"), Transformer.TierDataFile);
            var pages = Pages.Nodes.Cast<TreeNode>().SelectMany(c => c.Nodes.Cast<TreeNode>()).Select(n => n.Name);
            Assert.Equal(Transformer.FormsCollection.Keys, pages);
            Assert.Equal("usrctlSpecifications", Window.LoadedUsrControl.GetType().Name);
            var band = Field<Transformer.Ifield>("Band_t9k");
            Assert.Equal(Convert.ToString(Transformer.GetValueByUIID("Band_t9k", 1)), Convert.ToString(band.GetValue()));

            Command(Resources.MainWindow_NextPage);
            Assert.Equal("usrctlStartupMobile", Window.LoadedUsrControl.GetType().Name);
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void TheTM8100ChannelsPageShowsEachChannelOfTheFileAndAddsOne()
        {
            Open(InFolder("TM8100.m8p"));
            // Leaving the PTT page runs its check: the file's three PTT priorities differ.
            ShowPage("usrctlPTT");
            ShowPage("usrctlChannels");

            Assert.Equal("usrctlChannels", Window.LoadedUsrControl.GetType().Name);
            var grid = Dialogs.All<DataGridView>(Field<Control>("fldChannels9000")).Single();
            Assert.Equal(new[] { "Channel 1", "Channel 2" }, grid.Rows.Cast<DataGridViewRow>().Select(r => Convert.ToString(r.Cells[0].Value)));
            Assert.Equal(new[] { "Channel label", "Rx frequency", "Tx frequency", "Channel number", "Channel network ID" }, grid.Columns.Cast<DataGridViewColumn>().Select(c => c.HeaderText));
            Assert.Equal(new[] { "1", "2" }, grid.Rows.Cast<DataGridViewRow>().Select(r => Convert.ToString(r.Cells[3].Value)));
            Assert.Equal(new[] { 1, 2 }, new[] { 1, 2 }.Select(r => Convert.ToInt32(Transformer.GetValueByUIID("ChannelID_t9k", r))));
            Assert.Equal("Off", Dialogs.All<ComboBox>(Field<Control>("TxPower_t9k")).Single().Text);
            Dialogs.All<Button>(Field<Control>("fldPageNavigator1")).Single(b => b.Name == "cmdForward").PerformClick();
            Assert.Equal("Channel 2", Dialogs.All<TextBox>(Field<Control>("fldTextField1")).Single().Text);

            Command(Resources.MainWindow_Add);
            Assert.Equal(3, Transformer.GetRecordCountByUIID("ChannelLabel"));
            Assert.Equal(3, grid.RowCount);
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void TheChannelShownIsDeletedAndTheGridLosesItsRow()
        {
            Open(InFolder("TM8100.m8p"));
            ShowPage("usrctlChannels");
            var navigator = Field<Control>("fldPageNavigator1");
            Dialogs.All<Button>(navigator).Single(b => b.Name == "cmdForward").PerformClick();

            // The channel's fields showed channel 2, which is gone when the navigator moves back.
            Dialogs.All<Button>(navigator).Single(b => b.Name == "cmdDelete").PerformClick();
            Assert.Equal(1, Transformer.GetRecordCountByUIID("ChannelLabel"));
            var grid = Dialogs.All<DataGridView>(Field<Control>("fldChannels9000")).Single();
            Assert.Equal(new[] { "Channel 1" }, grid.Rows.Cast<DataGridViewRow>().Select(r => Convert.ToString(r.Cells[0].Value)));
            Assert.Equal("Channel 1", Dialogs.All<TextBox>(Field<Control>("fldTextField1")).Single().Text);
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void RevertPutsTheChannelBackAndTheGridKeepsItsColumns()
        {
            Open(InFolder("TM8100.m8p"));
            ShowPage("usrctlChannels");
            // A label typed into the grid, which keeps the focus.
            var grid = Dialogs.All<DataGridView>(Field<Control>("fldChannels9000")).Single();
            int columns = grid.ColumnCount;
            grid.Focus();
            grid.CurrentCell = grid[0, 0];
            grid.BeginEdit(true);
            grid.EditingControl.Text = "Oscar";
            grid.EndEdit();
            Assert.Equal("Oscar", Convert.ToString(Transformer.GetValueByUIID("ChannelLabel", 1)));

            Answers.Then(d => Dialogs.Press(d, DialogResult.OK));
            Command(Resources.Revert);
            Assert.Equal("Channel 1", Convert.ToString(Transformer.GetValueByUIID("ChannelLabel", 1)));
            grid = Dialogs.All<DataGridView>(Field<Control>("fldChannels9000")).Single();
            Assert.Equal(columns, grid.ColumnCount);
            Assert.Equal("Channel 1", Convert.ToString(grid.Rows[0].Cells[0].Value));
            Assert.True(Answers.AllAnswered);
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void AChannelsFlagSetOnChannel2IsThereWhenTheSavedFileIsOpenedAgain()
        {
            Open(InFolder("TM8100.m8p"));
            ShowPage("usrctlChannels");
            Dialogs.All<Button>(Field<Control>("fldPageNavigator1")).Single(b => b.Name == "cmdForward").PerformClick();
            // A mouse click on the check box: it toggles, then the field reports the click.
            var flag = Dialogs.All<CheckBox>(Field<Control>("NoiseBlanker_t9k")).Single();
            flag.Checked = true;
            typeof(Control).GetMethod("OnMouseClick", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance)
                .Invoke(flag, new object[] { new MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0) });
            Application.DoEvents();
            SaveAndOpen("Flag.m8p");
            Assert.Equal(new[] { "0", "1" }, new[] { 1, 2 }.Select(r => Convert.ToString(Transformer.GetValueByUIID("NoiseBlanker_t9k", r))));
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void ASignallingSystemAddedOnTheSelcallSetupPageShowsItsOwnFlags()
        {
            Open(InFolder("TM8100.m8p"));
            ShowPage("usrctlSelcallSetup");

            Dialogs.All<Button>(Field<Control>("fldPageNavigator1")).Single(b => b.Name == "cmdAdd").PerformClick();
            Assert.Equal(2, Transformer.GetRecordCountByUIID("SignalSystemId_t9k"));
            Assert.Equal(2, Transformer.GetRecordCountByUIID("DSDBM_SELCALL_USE_STATUS_LABELS"));
            Assert.Equal(2, ((Transformer.Inavigator)Field<Control>("fldPageNavigator1")).Position);
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void ATDMAChannelAddedKeepsItsFlagAndTheScanGroupsPageOfAnAddedZoneOpens()
        {
            OpenNew("TM8200", "m82p");
            ShowPage("usrctlTDMAChannels");
            Command(Resources.MainWindow_Add);
            var flag = Dialogs.All<CheckBox>(Field<Control>("DSDBM_TDMA_FEC")).Single();
            flag.Checked = true;
            typeof(Control).GetMethod("OnMouseClick", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance)
                .Invoke(flag, new object[] { new MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0) });
            Application.DoEvents();
            // The new zone has its in-zone scan group: its page shows it.
            ShowPage("usrctlZones");
            Dialogs.All<Button>(Field<Control>("fldNavZone")).Single(b => b.Name == "cmdAdd").PerformClick();
            ShowPage("usrctlScanGroups");
            Assert.Equal(1, ((fldPageNavigator)Field<Control>("fldPageNavigator1")).NumberRecords);
            SaveAndOpen("Tdma.m82p");
            Assert.Equal("1", Convert.ToString(Transformer.GetValueByUIID("DSDBM_TDMA_FEC", 1)));
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void AChangeSavedWithAPasswordIsThereWhenTheFileIsOpenedAgain()
        {
            Open(InFolder("TM8100.m8p"));
            ShowPage("usrctlUIPreferences");
            Edit(Dialogs.All<TextBox>(Field<Control>("fldBacklightDuration")).Single(), "9");
            var file = InFolder("Protected.m8p");
            Answers.Then(d => Press(d, Resources.OK));
            Answers.Then(d => Dialogs.Enter(d, "secret"));
            Answers.Then(d => Dialogs.Enter(d, "secret"));
            Answers.Then(d => Dialogs.Enter(d, file));
            Command(Resources.SaveAs);

            string name = null, tier = null, version = null, calibration = null, schema = null, error = null;
            bool protectedFile = false;
            Assert.True(Transformer.GetFileHeader(file, ref name, ref tier, ref version, ref calibration, ref schema, ref error, ref protectedFile, true));
            Assert.True(protectedFile);
            Assert.Equal(file, Transformer.TierDataFile);

            Command(Resources.MainWindow_New);
            Assert.Equal(string.Empty, Transformer.TierDataFile);
            Assert.Equal("TM8100", Transformer.TierName);

            Open(file, d => Dialogs.Enter(d, "secret"));
            Assert.Equal(file, Transformer.TierDataFile);
            Assert.Equal("9", Convert.ToString(Transformer.GetValueByUIID("BacklightDuration", 1)));
            Assert.True(Answers.AllAnswered);
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void ClosingThePasswordPromptOfSaveAsSavesNothing()
        {
            Open(InFolder("TM8100.m8p"));
            Answers.Then(d => Press(d, Resources.OK));
            Answers.Then(d => d.Close());
            Command(Resources.SaveAs);
            Assert.True(Answers.AllAnswered);
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void ANewTM8200FileIsSavedAndOpensAgain()
        {
            // A TM8200 file, made by the engine as the command line makes one, opened; then File New,
            // whose default data the final validation before Save As passes.
            OpenNew("TM8200", "m82p");
            Command(Resources.MainWindow_New);
            SaveAndOpen("Saved.m82p");
            Assert.Equal("TM8200", Transformer.TierName);
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void AFieldEditedOnAPageReachesTheEngineAndARefusedValueIsNot()
        {
            Open(InFolder("TM8100.m8p"));
            ShowPage("usrctlUIPreferences");
            var duration = Dialogs.All<TextBox>(Field<Control>("fldBacklightDuration")).Single();

            Edit(duration, "5");
            Assert.Equal("5", Convert.ToString(Transformer.GetValueByUIID("BacklightDuration", 1)));

            Window.SilentMode = true;
            Edit(duration, "70000");
            Assert.Equal("5", Convert.ToString(Transformer.GetValueByUIID("BacklightDuration", 1)));
        }

        [Fact]
        public void AListPickedAfterThePageFailedToSetUpItsNavigatorReachesTheEngine()
        {
            Open(InFolder("TM8100.m8p"));
            ShowPage("usrctlChannels");
            // The engine answers "Undefined" for the navigator's position field, which stops the set-up with an error.
            ((fldPageNavigator)Field<Control>("fldPageNavigator1")).PositionStorageUIID = "NoSuchField";
            Assert.ThrowsAny<Exception>(() => ((Transformer.Iusrfrm)Window.LoadedUsrControl).Enabler().InitialiseFields());

            var tab = Field<TabPage>("TabPage2");
            ((TabControl)tab.Parent).SelectedTab = tab;
            var list = Dialogs.All<ComboBox>(Field<Control>("TxPower_t9k")).Single();
            list.Focus();
            list.SelectedIndex = list.Items.Count - 1;
            Pages.Focus();
            Application.DoEvents();
            Assert.Equal(Convert.ToString(Field<Transformer.Ifield>("TxPower_t9k").GetValue()), Convert.ToString(Transformer.GetValueByUIID("TxPower_t9k", 1)));
            Assert.NotEqual("Off", list.Text);
        }

        [Fact]
        public void AListWithNoItemPickedGivesItsEmptyTextAsItsText()
        {
            Open(InFolder("TM8100.m8p"));
            ShowPage("usrctlChannels");
            Dialogs.All<ComboBox>(Field<Control>("TxPower_t9k")).Single().SelectedIndex = -1;
            Assert.Equal(string.Empty, Field<Transformer.Ifield>("TxPower_t9k").GetTextValue());
        }

        [Fact]
        public void AValueRefusedOnTabbingToTheNextFieldIsRefusedOnceAndItsCorrectionIsKept()
        {
            Open(InFolder("TM8100.m8p"));
            ShowPage("usrctlStartupMobile");
            var line1 = Dialogs.All<TextBox>(Field<Control>("txtDSDBM_POWERUP_MESSAGE_LINE1")).Single();

            foreach (var text in new[] { "Hello", "12" })
            {
                line1.Focus();
                line1.Text = text;
                Window.LoadedUsrControl.SelectNextControl(line1, true, true, true, false);
                Application.DoEvents();
            }
            Assert.Equal("12", Convert.ToString(Transformer.GetValueByUIID("DSDBM_POWERUP_MESSAGE_LINE1", 1)));
            Assert.Single(Answers.Unexpected);
        }

        [Fact]
        public void AGridRecordIsAddedAndDeleted()
        {
            Open(InFolder("TM8100.m8p"));
            ShowPage("usrctlControlStatus");
            int records = Transformer.GetRecordCountByUIID("ControlStatusValue");
            var grid = Dialogs.All<DataGridView>(Field<Control>("ControlStatusGrid")).Single();

            Command(Resources.MainWindow_Add);
            Assert.Equal(records + 1, Transformer.GetRecordCountByUIID("ControlStatusValue"));
            Assert.Equal(records + 1, grid.RowCount);

            grid.ClearSelection();
            grid.Rows[records].Selected = true;
            Window.SilentMode = true;
            Command(Resources.Navigation_Delete, Resources.MainWindow_Records);
            Assert.Equal(records, Transformer.GetRecordCountByUIID("ControlStatusValue"));
            Assert.Equal(records, grid.RowCount);
        }

        [Fact]
        public void AltAAndAltDAddAndDeleteAGridRecord()
        {
            Open(InFolder("TM8100.m8p"));
            ShowPage("usrctlControlStatus");
            int records = Transformer.GetRecordCountByUIID("ControlStatusValue");
            var grid = Dialogs.All<DataGridView>(Field<Control>("ControlStatusGrid")).Single();
            var keyDown = typeof(Control).GetMethod("OnKeyDown", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance);

            keyDown.Invoke(grid, new object[] { new KeyEventArgs(Keys.Alt | Keys.A) });
            Assert.Equal(records + 1, Transformer.GetRecordCountByUIID("ControlStatusValue"));

            grid.ClearSelection();
            grid.Rows[records].Selected = true;
            Window.SilentMode = true;
            keyDown.Invoke(grid, new object[] { new KeyEventArgs(Keys.Alt | Keys.D) });
            Assert.Equal(records, Transformer.GetRecordCountByUIID("ControlStatusValue"));
        }

        [Theory]
        [InlineData("TM9300", "m93p", "usrctlChannelsDmr", "usrctlScanGroupsDmr", "fldPageNavigator1", "GroupLabel", "fldGridField1", new[] { 0, 1 })]
        [InlineData("TM9480", "m9480p", "usrctlChannelsTriMode", "usrctlScanGroupsTriMode", "fldPageNavigator1", "GroupLabel", "grdMembership", new[] { 1 })]
        public void AScanGroupOrStatusListIsAddedTwice(string tier, string extension, string channelsPage, string page, string navigator, string uiid, string members, int[] asking)
        {
            OpenNew(tier, extension);
            ShowPage(channelsPage);
            for (int i = 0; i < 3; i++)
            {
                Command(Resources.MainWindow_Add);
            }
            int channels = Transformer.GetRecordCountByUIID("ChannelLabel");
            ShowPage(page);
            int records = Transformer.GetRecordCountByUIID(uiid);
            for (int i = 0; i < 2; i++)
            {
                Dialogs.All<Button>(Field<Control>(navigator)).Single(b => b.Name == "cmdAdd").PerformClick();
                Application.DoEvents();
                // A group comes with one member; a standard group is saved with two or more. The
                // grid's own button, focused by the click, adds to it (not to the groups' grid).
                if (members != null)
                {
                    var add = Dialogs.All<Button>(Field<Control>(members)).Single(b => b.Name == "cmdAdd");
                    add.Focus();
                    add.PerformClick();
                    Application.DoEvents();
                    // Each member's channel is picked from the list of the file's channels.
                    var grid = Dialogs.All<DataGridView>(Field<Control>(members)).Single();
                    foreach (var member in new[] { 0, 1 })
                    {
                        if (asking.Contains(member))
                        {
                            // A member on the group's preset Tx or priority channel asks to change that
                            // too (TM9300: each; TM9480: the last member left on it).
                            Answers.Then(d => Dialogs.Press(d, DialogResult.Yes));
                        }
                        PickCell(grid["DSDBM_GROUP_CHANNEL_NR", member], member == 0 ? "3" : "2", channels);
                    }
                    Pages.Focus();
                }
            }
            Assert.Equal(records + 2, Transformer.GetRecordCountByUIID(uiid));
            SaveAndOpen("Added." + extension);
            Assert.Equal(records + 2, Transformer.GetRecordCountByUIID(uiid));
            if (members != null)
            {
                // Each added group's members, shown when the navigator moves to it.
                ShowPage(page);
                for (int i = 0; i < 2; i++)
                {
                    Dialogs.All<Button>(Field<Control>(navigator)).Single(b => b.Name == "cmdForward").PerformClick();
                    Application.DoEvents();
                    Assert.Equal(new[] { "3", "2" }, new[] { 1, 2 }.Select(r => Convert.ToString(Transformer.GetValueByUIID("DSDBM_GROUP_CHANNEL_NR", r))));
                }
                Assert.Equal(channels, Transformer.GetRecordCountByUIID("ChannelLabel"));
            }
            Assert.Empty(Answers.Unexpected);
        }

        [Theory]
        [InlineData("TM9000", "m91p", "usrctlChannelsApco", "usrctlScanGroupsApco")]
        [InlineData("TM9400", "m94p", "usrctlChannelsApco9400", "usrctlScanGroupsApco9400")]
        public void ScanGroupsWithLabelsAndMembersPickedFromTheChannelsAreSavedAndOpenAgain(string tier, string extension, string channelsPage, string page)
        {
            // The member grid adds to item 18, as the tiers read it (the TM9400 tier adds its own
            // step to a new group); its channel list is the zone's channels (mapping 601). Moving
            // to another group keeps the members' channels (item 1019), and Save links each
            // group's members (16.FirstGroupMember, 18.GroupNextMemberRecordNum).
            OpenNew(tier, extension);
            ShowPage(channelsPage);
            Command(Resources.MainWindow_Add);
            Command(Resources.MainWindow_Add);
            Pages.Focus();
            int channels = Transformer.GetRecordCountByUIID("ChannelLabel");
            ShowPage(page);
            var groups = Dialogs.All<DataGridView>(Field<Control>("grdGroups")).Single();
            var members = Dialogs.All<DataGridView>(Field<Control>("grdMembership")).Single();
            var picks = new[] { new[] { "1", "2" }, new[] { "2", "3" } };
            foreach (var pick in picks)
            {
                // Each Add button is focused by its click, as a user's click focuses it.
                var addGroup = Dialogs.All<Button>(Field<Control>("fldPageNavigator1")).Single(b => b.Name == "cmdAdd");
                addGroup.Focus();
                addGroup.PerformClick();
                Application.DoEvents();
                EditCell(groups, groups.RowCount - 1, "Scan " + pick[0], 1);
                var add = Dialogs.All<Button>(Field<Control>("grdMembership")).Single(b => b.Name == "cmdAdd");
                add.Focus();
                add.PerformClick();
                Application.DoEvents();
                // The last pick is in the first row: the next group's members rebind the grid with
                // fewer rows, and Mono leaves a current cell of a dropped row in no column.
                for (int row = pick.Length - 1; row >= 0; row--)
                {
                    if (row == 0 && pick[row] != "1")
                    {
                        // The first member, channel 1, is the group's preset Tx channel: its change asks to change that too.
                        Answers.Then(d => Dialogs.Press(d, DialogResult.Yes));
                    }
                    // The list offers the zone's channels (item 5), not the row's own value.
                    PickCell(members[1, row], pick[row], channels);
                }
                Pages.Focus();
                Application.DoEvents();
            }
            Assert.Equal(channels, Transformer.GetRecordCountByUIID("ChannelLabel"));
            SaveAndOpen("Scan." + extension);
            Assert.Equal(channels, Transformer.GetRecordCountByUIID("ChannelLabel"));
            ShowPage(page);
            for (int group = 0; group < picks.Length; group++)
            {
                Dialogs.All<Button>(Field<Control>("fldPageNavigator1")).Single(b => b.Name == "cmdForward").PerformClick();
                Application.DoEvents();
                Assert.Equal("Scan " + picks[group][0], Convert.ToString(Transformer.GetValueByUIID("GroupLabel", group + 2)));
                Assert.Equal(picks[group], Enumerable.Range(1, Transformer.GetRecordCountByUIID("DSDBM_GROUP_CHANNEL_NR")).Select(r => Convert.ToString(Transformer.GetValueByUIID("DSDBM_GROUP_CHANNEL_NR", r))));
            }
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void ScanGroupsAddedToAReopenedTM9000FileAndAfterItsSaveTakeNumbersNoGroupHas()
        {
            // A new group takes the first free number of the channel numbers' ID tracker (item 5),
            // which a read, and the data put back after a save, build from the fields that name it:
            // the group numbers on show among them.
            Action addGroup = () =>
            {
                Dialogs.All<Button>(Field<Control>("fldPageNavigator1")).Single(b => b.Name == "cmdAdd").PerformClick();
                Application.DoEvents();
                // A group is saved with two members or more; the member grid's button, focused by its click, adds one.
                var addMember = Dialogs.All<Button>(Field<Control>("grdMembership")).Single(b => b.Name == "cmdAdd");
                addMember.Focus();
                addMember.PerformClick();
                Pages.Focus();
            };
            OpenNew("TM9000", "m91p");
            ShowPage("usrctlScanGroupsApco");
            addGroup();
            SaveAndOpen("Reopened.m91p");
            ShowPage("usrctlScanGroupsApco");
            addGroup();
            Answers.Then(d => Dialogs.Press(d, DialogResult.Yes));
            Command(Resources.Save);
            addGroup();
            var numbers = Enumerable.Range(1, Transformer.GetRecordCountByUIID("GroupLabel")).Select(r => Convert.ToInt32(Transformer.GetValueByUIID("DSDBM_GROUP_GROUP_NUMBER_UI", r))).ToList();
            Assert.Equal(4, numbers.Count);
            Assert.Equal(numbers.Count, numbers.Distinct().Count());
            Assert.True(Answers.AllAnswered);
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void ATM9000ScanGroupsTypePickedFromItsListRunsTheTiersRuleForThatType()
        {
            // The tier names the list's values (Standard, Background, Inzone, Talkgroup: 0 to 3) in
            // its checks: a talkgroup group needs a trunked channel, which a new file lacks, while
            // a background group is kept.
            OpenNew("TM9000", "m91p");
            ShowPage("usrctlScanGroupsApco");
            var addGroup = Dialogs.All<Button>(Field<Control>("fldPageNavigator1")).Single(b => b.Name == "cmdAdd");
            addGroup.Focus();
            addGroup.PerformClick();
            Application.DoEvents();
            int group = Convert.ToInt32(Transformer.GetValueByUIID("CurrentScanGroup", 1));
            var list = Dialogs.All<ComboBox>(Field<Control>("cboScanType")).Single();
            var tab = (TabPage)Field<Control>("cboScanType").Parent.Parent;
            ((TabControl)tab.Parent).SelectedTab = tab;
            string said = null;
            Answers.Then(d => { said = Ui.Field<string>(d, "msgbox_text"); Dialogs.Press(d, DialogResult.OK); });
            foreach (var type in new[] { "Talkgroup", "Background" })
            {
                list.Focus();
                list.SelectedIndex = list.FindStringExact(type);
                Pages.Focus();
                Application.DoEvents();
            }
            Assert.Contains(Resources.YouMustHaveAtLeastOneTrunkingChannelToSelectTalkgroupForTheScanType, said);
            Assert.Equal("Background", list.Text);
            Assert.Equal(1, Convert.ToInt32(Transformer.GetValueByUIID("ScanType_t9k", group)));
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void ATM9000ScanGroupsTypeIsTheTypeTheTierStoresAndIsKeptThroughSave()
        {
            // The zone's first group is the tier's in-zone group (stored type 2); a type picked for
            // another group goes into the field every zone's groups keep, so Save keeps it.
            OpenNew("TM9000", "m91p");
            ShowPage("usrctlScanGroupsApco");
            Assert.Equal("Inzone", Dialogs.All<ComboBox>(Field<Control>("cboScanType")).Single().Text);
            var addGroup = Dialogs.All<Button>(Field<Control>("fldPageNavigator1")).Single(b => b.Name == "cmdAdd");
            addGroup.Focus();
            addGroup.PerformClick();
            Application.DoEvents();
            var list = Dialogs.All<ComboBox>(Field<Control>("cboScanType")).Single();
            var tab = (TabPage)Field<Control>("cboScanType").Parent.Parent;
            ((TabControl)tab.Parent).SelectedTab = tab;
            list.Focus();
            list.SelectedIndex = list.FindStringExact("Background");
            Pages.Focus();
            Application.DoEvents();
            SaveAndOpen("ScanType.m91p");
            ShowPage("usrctlScanGroupsApco");
            Dialogs.All<Button>(Field<Control>("fldPageNavigator1")).Single(b => b.Name == "cmdForward").PerformClick();
            Application.DoEvents();
            Assert.Equal("Background", Dialogs.All<ComboBox>(Field<Control>("cboScanType")).Single().Text);
            Assert.Equal(new[] { 2, 1 }, new[] { 1, 2 }.Select(r => Convert.ToInt32(Transformer.GetValueByUIID("ScanType_t9k", r))));
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void ATM9000ScanTypeListLeftUnchangedAsksNothingAndARefusedChangeAsksOnce()
        {
            // A list sets its value again each time it is left: the engine runs no check for a
            // value as it already stands, so the in-zone group's own type is not "already there".
            OpenNew("TM9000", "m91p");
            ShowPage("usrctlScanGroupsApco");
            var list = Dialogs.All<ComboBox>(Field<Control>("cboScanType")).Single();
            var tab = (TabPage)Field<Control>("cboScanType").Parent.Parent;
            ((TabControl)tab.Parent).SelectedTab = tab;
            list.Focus();
            Pages.Focus();
            Application.DoEvents();
            Assert.Empty(Answers.Unexpected);

            // A pick, as the mouse makes it, asks whether to remove the in-zone groups; No, and
            // leaving the list asks nothing more.
            Answers.Then(d => Dialogs.Press(d, DialogResult.No));
            list.Focus();
            list.SelectedIndex = list.FindStringExact("Background");
            typeof(ComboBox).GetMethod("OnSelectionChangeCommitted", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance)
                .Invoke(list, new object[] { EventArgs.Empty });
            Pages.Focus();
            Application.DoEvents();
            Assert.True(Answers.AllAnswered);
            Assert.Equal("Inzone", list.Text);
            Assert.Equal(2, Convert.ToInt32(Transformer.GetValueByUIID("ScanType_t9k", 1)));
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void ATM9000InZoneGroupSetToStandardWithYesKeepsTheGroupAndIsSaved()
        {
            // Yes removes the zones' in-zone groups from the items of every zone's groups and
            // members (1016, 1018), not the shown group from the zone's (16); a standard group is
            // saved with a second member.
            OpenNew("TM9000", "m91p");
            ShowPage("usrctlScanGroupsApco");
            var list = Dialogs.All<ComboBox>(Field<Control>("cboScanType")).Single();
            var tab = (TabPage)Field<Control>("cboScanType").Parent.Parent;
            ((TabControl)tab.Parent).SelectedTab = tab;
            Answers.Then(d => Dialogs.Press(d, DialogResult.Yes));
            list.Focus();
            list.SelectedIndex = list.FindStringExact("Standard");
            Pages.Focus();
            Application.DoEvents();
            Assert.Equal("Standard", list.Text);
            Assert.Equal(1, Transformer.GetRecordCountByUIID("GroupLabel"));
            ((TabControl)tab.Parent).SelectedIndex = 0;
            var addMember = Dialogs.All<Button>(Field<Control>("grdMembership")).Single(b => b.Name == "cmdAdd");
            addMember.Focus();
            addMember.PerformClick();
            Pages.Focus();
            SaveAndOpen("Standard.m91p");
            Assert.Equal(0, Convert.ToInt32(Transformer.GetValueByUIID("ScanType_t9k", 1)));
            Assert.Equal(2, Transformer.GetRecordCountByUIID("DSDBM_GROUP_CHANNEL_NR"));
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void ScanGroupsAddedToTwoZonesOfATM9480FileTakeTheirOwnTrackersAndAreSaved()
        {
            // Showing another zone empties the zone's groups (16), which frees their trackers while
            // item 1016 keeps every zone's groups: a group added then takes a tracker that no
            // group of any zone holds, as Save keys every group by its tracker.
            OpenNew("TM9480", "m9480p");
            ShowPage("usrctlZonesApco");
            Command(Resources.MainWindow_Add);
            ShowPage("usrctlScanGroupsTriMode");
            foreach (var zone in new[] { "cmdBack", "cmdForward" })
            {
                Dialogs.All<Button>(Field<Control>("fldPageNavigator2")).Single(b => b.Name == zone).PerformClick();
                Application.DoEvents();
                Dialogs.All<Button>(Field<Control>("fldPageNavigator1")).Single(b => b.Name == "cmdAdd").PerformClick();
                Application.DoEvents();
                // A standard group is saved with two members or more.
                var addMember = Dialogs.All<Button>(Field<Control>("grdMembership")).Single(b => b.Name == "cmdAdd");
                addMember.Focus();
                addMember.PerformClick();
                Pages.Focus();
            }
            SaveAndOpen("TwoZones.m9480p");
            var groups = Enumerable.Range(1, Transformer.GetRecordCountByUIID("1016.ZoneID")).Select(r => Convert.ToInt32(Transformer.GetValueByUIID("1016.ZoneID", r))).ToList();
            Assert.Equal(new[] { 1, 1, 2, 2 }, groups.OrderBy(z => z));
            Assert.True(Answers.AllAnswered);
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void TwoScanGroupsOfATM8200FileGetLabelsAndTwoMembersEach()
        {
            // The groups' members are item 18's records (DSDBM_GROUP_CHANNEL_NR, GroupChannelUI_t9k),
            // not the groups' or the channels'; every field of the page follows the group. Save links
            // each group's members (16.FirstGroupMember, 18.GroupNextMemberRecordNum) and a read follows the links.
            OpenNew("TM8200", "m82p");
            ShowPage("usrctlChannels");
            for (int i = 0; i < 3; i++)
            {
                Command(Resources.MainWindow_Add);
            }
            int channels = Transformer.GetRecordCountByUIID("ChannelLabel");
            ShowPage("usrctlScanGroups");
            int groups = Transformer.GetRecordCountByUIID("GroupLabel");
            var labels = new[] { "Alpha", "Bravo" };
            foreach (var label in labels)
            {
                Dialogs.All<Button>(Field<Control>("fldPageNavigator1")).Single(b => b.Name == "cmdAdd").PerformClick();
                Application.DoEvents();
                var grid = Dialogs.All<DataGridView>(Field<Control>("fldGridField2")).Single();
                EditCell(grid, grid.RowCount - 1, label, 1);
                // A group comes with one member; the member grid's own button adds the second.
                var add = Dialogs.All<Button>(Field<Control>("fldGridField1")).Single(b => b.Name == "cmdAdd");
                add.Focus();
                add.PerformClick();
                Application.DoEvents();
                var members = Dialogs.All<DataGridView>(Field<Control>("fldGridField1")).Single();
                foreach (var member in new[] { 0, 1 })
                {
                    // The first member is the group's preset Tx channel and the second the channel 1 of
                    // its priority channel: each change asks to change that too.
                    Answers.Then(d => Dialogs.Press(d, DialogResult.Yes));
                    // The list offers the zone's channels (item 5), not the row's own value; the pick
                    // is made as a mouse makes it.
                    PickCell(members[0, member], member == 0 ? "2" : "3", channels, true);
                }
            }
            Pages.Focus();
            Assert.Equal(channels, Transformer.GetRecordCountByUIID("ChannelLabel"));
            Answers.Then(d => Dialogs.Press(d, DialogResult.Yes));
            Command(Resources.Save);
            // The member grid shows the engine's members after the save, as it did before.
            Assert.Equal(new[] { "2", "3" }, Dialogs.All<DataGridView>(Field<Control>("fldGridField1")).Single().Rows.Cast<DataGridViewRow>().Select(r => Convert.ToString(r.Cells[0].Value)));
            SaveAndOpen("Scan.m82p");
            Assert.Equal(channels, Transformer.GetRecordCountByUIID("ChannelLabel"));
            ShowPage("usrctlScanGroups");
            foreach (var label in labels)
            {
                Dialogs.All<Button>(Field<Control>("fldPageNavigator1")).Single(b => b.Name == "cmdForward").PerformClick();
                Application.DoEvents();
                Assert.Equal(label, Convert.ToString(Transformer.GetValueByUIID("GroupLabel", Convert.ToInt32(Transformer.GetValueByUIID("CurrentScanGroup", 1)))));
                Assert.Equal(new[] { "2", "3" }, new[] { 1, 2 }.Select(r => Convert.ToString(Transformer.GetValueByUIID("DSDBM_GROUP_CHANNEL_NR", r))));
            }
            ShowPage("usrctlChannels");
            Assert.Equal(groups + 2, Transformer.GetRecordCountByUIID("GroupLabel"));
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void TheTM8100ScanGroupIsLabelledAndGivenMembersThatAreSavedAndOpenAgain()
        {
            // The TM8100 tier adds no scan group: its one group is labelled and given members.
            OpenNew("TM8100", "m8p");
            ShowPage("usrctlChannels");
            Command(Resources.MainWindow_Add);
            int channels = Transformer.GetRecordCountByUIID("ChannelLabel");
            ShowPage("usrctlScanGroups");
            var groups = Dialogs.All<DataGridView>(Field<Control>("fldGridField2")).Single();
            EditCell(groups, 0, "Bravo", 1);
            Answers.Then(d => Dialogs.Press(d, DialogResult.OK));
            Dialogs.All<Button>(Field<Control>("fldPageNavigator1")).Single(b => b.Name == "cmdAdd").PerformClick();
            var add = Dialogs.All<Button>(Field<Control>("fldGridField1")).Single(b => b.Name == "cmdAdd");
            add.Focus();
            add.PerformClick();
            Application.DoEvents();
            var members = Dialogs.All<DataGridView>(Field<Control>("fldGridField1")).Single();
            PickCell(members[0, 0], "2");
            PickCell(members[0, 1], "1");
            // A Background scan makes the tier set the initiate call channel, which the page shows at once.
            var tab = (TabPage)Field<Control>("fraScan").Parent;
            ((TabControl)tab.Parent).SelectedTab = tab;
            var type = Dialogs.All<ComboBox>(Field<Control>("cboScanType")).Single();
            type.Focus();
            type.SelectedIndex = type.FindStringExact("Background");
            Pages.Focus();
            Application.DoEvents();
            Assert.Equal("Selected", Dialogs.All<ComboBox>(Field<Control>("cboScanDefaultTxChannel")).Single().Text);
            SaveAndOpen("ScanGroup.m8p");
            Assert.Equal(1, Transformer.GetRecordCountByUIID("GroupLabel"));
            Assert.Equal("Bravo", Convert.ToString(Transformer.GetValueByUIID("GroupLabel", 1)));
            Assert.Equal(new[] { "2", "1" }, new[] { 1, 2 }.Select(r => Convert.ToString(Transformer.GetValueByUIID("DSDBM_GROUP_CHANNEL_NR", r))));
            Assert.Equal(2, Transformer.GetRecordCountByUIID("DSDBM_GROUP_CHANNEL_NR"));
            Assert.Equal(channels, Transformer.GetRecordCountByUIID("ChannelLabel"));
            Assert.True(Answers.AllAnswered);
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void AControlStatusTypePickedFromItsGridListIsSavedAndOpensAgain()
        {
            Open(InFolder("TM8100.m8p"));
            ShowPage("usrctlControlStatus");
            Func<DataGridViewCell> type = () => Dialogs.All<DataGridView>(Field<Control>("ControlStatusGrid")).Single()["ControlStatusType", 0];
            PickCell(type(), "Transmit stun", 15);
            Pages.Focus();
            SaveAndOpen("ControlStatus.m8p");
            Assert.Equal("10", Convert.ToString(Transformer.GetValueByUIID("ControlStatusType", 1)));
            // The cell read again shows its label, and its list opened and closed with no pick keeps it.
            ShowPage("usrctlControlStatus");
            Assert.Equal("Transmit stun", type().FormattedValue);
            PickCell(type(), null, closeList: true);
            Pages.Focus();
            Assert.Equal("10", Convert.ToString(Transformer.GetValueByUIID("ControlStatusType", 1)));
            Assert.Empty(Answers.Unexpected);
        }

        [Theory]
        [InlineData("TM8100", "m8p")]
        [InlineData("TM8200", "m82p")]
        public void AnActionPickedForAPinOnTheProgIOPageIsSavedAndOpensAgain(string tier, string extension)
        {
            // A row per pin; the fourth, AUX_GPIO4, is offered its actions once it is an input.
            // A pin that sends the channel preset call asks for the call's number, which is kept.
            OpenNew(tier, extension);
            ShowPage("usrctlProgIO");
            var grid = Dialogs.All<DataGridView>(Field<Control>("fldDigitalIO")).Single();
            Assert.Equal(15, grid.RowCount);
            PickCell(grid["DigitalIODirection", 3], Resources.Info_Input, 3);
            PickCell(grid["DigitalIOAction", 3], Resources.SendChannelPresetCall);
            Pages.Focus();
            var number = Dialogs.All<ComboBox>(Field<Control>("cboDSDBM_CHANNEL_PRESET_CALL_NR")).Single();
            number.Focus();
            number.SelectedIndex = number.FindStringExact("2");
            Pages.Focus();
            SaveAndOpen("ProgIO." + extension);
            Assert.Equal(2, Convert.ToInt32(Transformer.GetValueByUIID("DSDBM_CHANNEL_PRESET_CALL_NR", 1)));
            Assert.Equal("3", Convert.ToString(Transformer.GetValueByUIID("DigitalIOInputActivationAction", 4)));
            Assert.Equal(Resources.SendChannelPresetCall, Transformer.GetValueByUIID("DigitalIOAction", 4));
            ShowPage("usrctlProgIO");
            Assert.True(Field<Control>("cboDSDBM_CHANNEL_PRESET_CALL_NR").Enabled);
            Assert.Equal("2", Dialogs.All<ComboBox>(Field<Control>("cboDSDBM_CHANNEL_PRESET_CALL_NR")).Single().Text);
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void AGlobalPresetAddedOnTheTM8200PageKeepsItsStatusThroughSaveAndOpen()
        {
            // The page's grid is the address book: Add adds an entry on the zone's first channel and names it.
            OpenNew("TM8200", "m82p");
            ShowPage("usrctlGlobalPreset");
            var grid = Dialogs.All<DataGridView>(Field<Control>("fldGridField1")).Single();
            int entries = grid.RowCount;
            Dialogs.All<Button>(Field<Control>("fldGridField1")).Single(b => b.Name == "cmdAdd").PerformClick();
            Application.DoEvents();
            Assert.Equal(entries + 1, grid.RowCount);
            EditCell(grid, entries, "42", grid.Columns["DSDBM_GLOBAL_PRESET_STATUS_VALUE"].Index);
            SaveAndOpen("GlobalPreset.m82p");
            Assert.Equal(entries + 1, Transformer.GetRecordCountByUIID("DSDBM_GLOBAL_PRESET_NAME"));
            Assert.Equal(1, Transformer.GetRecordCountByUIID("ChannelLabel"));
            Assert.Equal("4", Convert.ToString(Transformer.GetValueByUIID("DSDBM_GLOBAL_PRESET_CHANNEL_TYPE", entries + 1)));
            Assert.Equal("42", Convert.ToString(Transformer.GetValueByUIID("DSDBM_GLOBAL_PRESET_STATUS_VALUE", entries + 1)));
            // Details opens the entry's sub-form.
            ShowPage("usrctlGlobalPreset");
            var details = false;
            // The dialog shows the whole control, its group boxes and its OK button.
            Answers.Then(d =>
            {
                Func<Control, bool> shown = c => d.ClientRectangle.Contains(d.RectangleToClient(c.RectangleToScreen(c.ClientRectangle)));
                details = Dialogs.All<Control>(d).Single(c => c.Name == "usrctlGlobalPresetSeq").Controls.Cast<Control>().All(shown) && shown(Dialogs.All<Button>(d).Single(b => b.Name == "OKButton"));
                Dialogs.Press(d, DialogResult.Cancel);
            });
            Dialogs.All<Button>(Field<Control>("fldSubFormCallUp1")).Single().PerformClick();
            Assert.True(details);
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void TwoStatusListsOfATM9300FileKeepTheirOwnEntries()
        {
            OpenNew("TM9300", "m93p");
            ShowPage("usrctlStatusLists");
            var labels = new[] { "Yard", "Depot" };
            foreach (var label in labels)
            {
                Dialogs.All<Button>(Field<Control>("currentStatusListNavigator")).Single(b => b.Name == "cmdAdd").PerformClick();
                Application.DoEvents();
                var lists = Dialogs.All<DataGridView>(Field<Control>("grdStatusLists")).Single();
                EditCell(lists, lists.RowCount - 1, label);
                // A list comes with one entry; the entries' own button, focused by the click, adds the second.
                var add = Dialogs.All<Button>(Field<Control>("grdStatusIDs")).Single(b => b.Name == "cmdAdd");
                add.Focus();
                add.PerformClick();
                Application.DoEvents();
                EditCell(Dialogs.All<DataGridView>(Field<Control>("grdStatusIDs")).Single(), 1, label + " busy", 1);
            }
            SaveAndOpen("Lists.m93p");
            ShowPage("usrctlStatusLists");
            foreach (var label in labels)
            {
                Dialogs.All<Button>(Field<Control>("currentStatusListNavigator")).Single(b => b.Name == "cmdForward").PerformClick();
                Application.DoEvents();
                var entries = Dialogs.All<DataGridView>(Field<Control>("grdStatusIDs")).Single();
                Assert.Equal(new[] { "Status 1", label + " busy" }, entries.Rows.Cast<DataGridViewRow>().Select(r => Convert.ToString(r.Cells[1].Value)));
            }
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void TrunkedChannelBlocksTypedInTheGridOfATM9300FileAreSavedAndOpenAgain()
        {
            // The blocks are kept in item 100, from which the page's own item is built on opening.
            OpenNew("TM9300", "m93p");
            ShowPage("usrctlTrunkedChannels");
            var grid = Dialogs.All<DataGridView>(Field<Control>("grdTrunkedChannels")).Single();
            int records = grid.RowCount;
            var blocks = new[] { new[] { "1", "5", "450", "455" }, new[] { "6", "8", "451", "456" } };
            foreach (var block in blocks)
            {
                Dialogs.All<Button>(Field<Control>("grdTrunkedChannels")).Single(b => b.Name == "cmdAdd").PerformClick();
                Application.DoEvents();
                for (int column = 0; column < block.Length; column++)
                {
                    EditCell(grid, grid.RowCount - 1, block[column], column);
                }
            }
            SaveAndOpen("Trunked.m93p");
            ShowPage("usrctlTrunkedChannels");
            Assert.Equal(records + 2, Transformer.GetRecordCountByUIID("DSDBM_MPT_TRK_START_CHANNEL_UI"));
            Assert.Equal("6", Convert.ToString(Transformer.GetValueByUIID("DSDBM_MPT_TRK_START_CHANNEL_UI", records + 2)));
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void ATrunkedChannelsProfilePickedInTheGridOfATM9300FileKeepsItsNameThroughSave()
        {
            // The column holds the profile's name, which the tier lists from the profiles' records.
            OpenNew("TM9300", "m93p");
            ShowPage("usrctlTrunkedChannelProfiles");
            for (int i = 0; i < 2; i++)
            {
                Dialogs.All<Button>(Field<Control>("fldPageNavigator2")).Single(b => b.Name == "cmdAdd").PerformClick();
                Application.DoEvents();
            }
            ShowPage("usrctlTrunkedChannels");
            var grid = Dialogs.All<DataGridView>(Field<Control>("grdTrunkedChannels")).Single();
            Dialogs.All<Button>(Field<Control>("grdTrunkedChannels")).Single(b => b.Name == "cmdAdd").PerformClick();
            Application.DoEvents();
            EditCell(grid, 0, "450", 2);
            PickCell(grid["DSDBM_MPT_TRK_PROFILE_NAME_UI", 0], "Profile 2", 2);
            Assert.Equal("Profile 2", Convert.ToString(Transformer.GetValueByUIID("DSDBM_MPT_TRK_PROFILE_NAME_UI", 1)));
            SaveAndOpen("Profile.m93p");
            Assert.Equal("Profile 2", Convert.ToString(Transformer.GetValueByUIID("DSDBM_MPT_TRK_PROFILE_NAME_UI", 1)));
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void TheAddressBookPageOfATM9480FileShowsItsEntries()
        {
            OpenNew("TM9480", "m9480p");
            ShowPage("usrctlAddressBook");
            var grid = Dialogs.All<DataGridView>(Field<Control>("_addressBookLabelsGrid")).Single();
            Assert.Equal(Transformer.GetRecordCountByUIID("DSDBM_ADDRESS_BOOK_LABEL_VIRTUAL"), grid.RowCount);
            Assert.NotEqual(0, grid.RowCount);
            Assert.Empty(Answers.Unexpected);
        }

        [Theory]
        [InlineData("TM8100", "m8p")]
        [InlineData("TM8200", "m82p")]
        public void Type99RecordsAreAddedWithTheirTonesAndSaved(string tier, string extension)
        {
            // The form check before an add passes a record whose tone set is valid (tone B, the
            // file's format): each record gets one before the next is added.
            if (tier == "TM8100") { Open(InFolder("TM8100.m8p")); } else { OpenNew(tier, extension); }
            ShowPage("usrctlType99");
            Field<TabControl>("TabControl1").SelectedIndex = 1;
            var tones = new[] { "330.5", "339.6", "349.0" };
            for (int i = 0; i < tones.Length; i++)
            {
                if (i > 0)
                {
                    Dialogs.All<Button>(Field<Control>("fldPageNavigator1")).Single(b => b.Name == "cmdAdd").PerformClick();
                    Application.DoEvents();
                }
                Edit(Dialogs.All<TextBox>(Field<Control>("T99ToneB_t9k")).Single(), tones[i]);
            }
            SaveAndOpen("Type99." + extension);
            Assert.Equal(tones, Enumerable.Range(1, Transformer.GetRecordCountByUIID("T99NetworkID_t9k")).Select(r => Convert.ToString(Transformer.GetValueByUIID("T99ToneB_t9k", r))));
            Assert.Empty(Answers.Unexpected);
        }

        [Theory]
        [InlineData("TM9000", "m91p", "usrctlEmergencyAPCO")]
        [InlineData("TM8200", "m82p", "usrctlKeySettings")]
        [InlineData("TP9400", "p94p", "usrctlPttApcoPortable9400")]
        [InlineData("TP9480", "p9480p", "usrctlKeySettingsTriModeTrunked")]
        [InlineData("TM8100", "m8p", "usrctlDTMF")]
        [InlineData("TM8100", "m8p", "usrctlType99")]
        [InlineData("TM8200", "m82p", "usrctlType99")]
        [InlineData("TM8200", "m82p", "usrctlNetworkFeatures")]
        [InlineData("TM9400", "m94p", "usrctlAPCOAnalog9400")]
        [InlineData("TP9400", "p94p", "usrctlAPCOAnalog9400")]
        [InlineData("TM8200", "m82p", "usrctlDTMF")]
        [InlineData("TM9000", "m91p", "usrctlLocationReportFormats")]
        [InlineData("TP9000", "p91p", "usrctlLocationReportFormats")]
        public void APageOfANewFileOpensAndIsLeft(string tier, string extension, string page)
        {
            // The per-network emergency flag (item 21), the function keys a save rebuilds from the
            // head's item 15 (TM8200, and TP9480, whose trunked keys TM8200 checks), and two portable
            // PTT priorities that differ; a new file holds no blank DTMF preset or ANI decode sequence
            // and a Type 99 tone set the check accepts, and sends an NMEA payload, so leaving asks nothing.
            OpenNew(tier, extension);
            ShowPage(page);
            Assert.Equal(page, Window.LoadedUsrControl.GetType().Name);

            string first = Transformer.FormsCollection.Keys.Cast<string>().First();
            ShowPage(first);
            Assert.Equal(first, Window.LoadedUsrControl.GetType().Name);
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void SaveWithTheFocusInAChannelsListOfATM9480FileWorks()
        {
            // The list of Rx busy detect takes its choices from the schema (it had none).
            OpenNew("TM9480", "m9480p");
            ShowPage("usrctlChannelsTriMode");
            var busy = Dialogs.All<ComboBox>(Field<Control>("RxBusyDetect_t9k")).Single();
            var tab = (TabPage)Field<Control>("RxBusyDetect_t9k").Parent.Parent;
            ((TabControl)tab.Parent).SelectedTab = tab;
            busy.Focus();
            Application.DoEvents();
            Assert.Equal("Off", busy.Text);

            Answers.Then(d => Dialogs.Press(d, DialogResult.Yes));
            Command(Resources.Save);
            Assert.True(Answers.AllAnswered);
            Assert.Empty(Answers.Unexpected);
        }

        [Theory]
        [InlineData("TM9400", "usrctlSpecificationsAPCO9400", "fldComboField1", false)]
        [InlineData("TM8100", "usrctlStartupMobile", "fldDSDBM_SECURITY_PIN1", false)]
        [InlineData("TM9400", "usrctlChannelsApco9400", "RxBusyDetect_t9k", true)]
        [InlineData("TM9480", "usrctlMPTUIPreferencesTriMode", null, false)]
        public void FileExitClosesTheWindowFromAPage(string tier, string page, string focused, bool addChannel)
        {
            // Closing validates the active field, as on the framework, not every field of the page
            // (Mono's close): the band (whose check reads the talkgroups' failsoft frequencies), the
            // security PIN lists, a new channel's Rx busy detect, and no MPT field of a file without
            // MPT records.
            if (tier == "TM8100")
            {
                Open(InFolder("TM8100.m8p"));
            }
            else
            {
                OpenNew(tier, "m94p");
            }
            ShowPage(page);
            if (addChannel)
            {
                Dialogs.All<Button>(Field<Control>("fldPageNavigator1")).Single(b => b.Name == "cmdAdd").PerformClick();
            }
            if (focused != null)
            {
                var list = Dialogs.All<ComboBox>(Field<Control>(focused)).Single();
                var tab = list.Parent;
                while (tab != null && !(tab is TabPage))
                {
                    tab = tab.Parent;
                }
                if (tab != null)
                {
                    ((TabControl)tab.Parent).SelectedTab = (TabPage)tab;
                }
                list.Focus();
                Application.DoEvents();
            }

            Answers.Then(d => Dialogs.Press(d, DialogResult.Yes));
            Command(Resources.MainWindow_Exit);
            Assert.True(Window.IsDisposed);
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void SaveWithTheFocusInAListTheSchemaGivesNoChoicesThenExitAsksNothing()
        {
            // The list offers the value its record holds; Save, then Exit, closes without a question.
            Open(InFolder("TM8100.m8p"));
            ShowPage("usrctlSerialProtocol");
            var list = Dialogs.All<ComboBox>(Field<Control>("cboDSDBM_MAP27_LINK_LAYER_TYPE")).Single();
            list.Focus();
            Application.DoEvents();
            Assert.Equal(Convert.ToString(Transformer.GetValueByUIID("DSDBM_MAP27_LINK_LAYER_TYPE", 1)), list.Text);

            Answers.Then(replace => Dialogs.Press(replace, DialogResult.Yes));
            Command(Resources.Save);
            Command(Resources.MainWindow_Exit);
            Assert.True(Window.IsDisposed);
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void TheTxChannelListOfAScanGroupAddedToATM9480FileCanBeEntered()
        {
            // The engine offers no choices for the added group's Tx channel; the list keeps what it shows.
            OpenNew("TM9480", "m9480p");
            ShowPage("usrctlScanGroupsTriMode");
            Dialogs.All<Button>(Field<Control>("fldPageNavigator1")).Single(b => b.Name == "cmdAdd").PerformClick();
            Application.DoEvents();
            var list = Dialogs.All<ComboBox>(Field<Control>("ScanPresetTxChannel_t9k")).Single();
            var tab = (TabPage)Field<Control>("ScanPresetTxChannel_t9k").Parent.Parent;
            ((TabControl)tab.Parent).SelectedTab = tab;
            string shown = list.Text;
            list.Focus();
            Application.DoEvents();
            Assert.True(list.Focused);
            Assert.Equal(shown, list.Text);
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void SaveWithTheFocusInTheStartupListOfANewTM8200FileWorks()
        {
            // A data start-up (0) has no start-up group; channel start-up is 1, as the tier reads it.
            OpenNew("TM8200", "m82p");
            ShowPage("usrctlStartupMobile");
            var list = Dialogs.All<ComboBox>(Field<Control>("DSDBM_STARTUP_ON_CHANNEL_OR_GROUP")).Single();
            list.Focus();
            Application.DoEvents();

            Answers.Then(d => Dialogs.Press(d, DialogResult.Yes));
            Command(Resources.Save);
            Assert.True(Answers.AllAnswered);
            Assert.Empty(Answers.Unexpected);
        }

        [Theory]
        [InlineData("TM8100", "m8p")]
        [InlineData("TM8200", "m82p")]
        [InlineData("TM9000", "m91p")]
        [InlineData("TP9000", "p91p")]
        [InlineData("TM9400", "m94p")]
        [InlineData("TP9400", "p94p")]
        [InlineData("TM9300", "m93p")]
        [InlineData("TP9300", "p93p")]
        [InlineData("TM9480", "m9480p")]
        [InlineData("TP9480", "p9480p")]
        public void EveryEnabledListOnTheModelsPagesOffersAChoice(string tier, string extension)
        {
            // A list field or a grid's list column that can be changed offers more than the value it
            // holds (the schema's or the tier's choices); the link layer is UDP only, and no code names
            // a NAT entry's type; a tier's list of a grid's row offers what the row allows (a pin with
            // no direction: no action).
            OpenNew(tier, extension);
            var single = new System.Collections.Generic.List<string>();
            foreach (string page in Transformer.FormsCollection.Keys)
            {
                ShowPage(page);
                foreach (var field in Dialogs.All<Control>(Window.LoadedUsrControl).Where(c => c.GetType().Name == "fldComboField"))
                {
                    var list = Dialogs.All<ComboBox>(field).Single();
                    string uiid = ((Transformer.Ifield)field).GetUIID();
                    if (list.Enabled && list.Items.Count < 2 && !uiid.EndsWith("_LINK_LAYER_TYPE"))
                    {
                        single.Add(page + " " + uiid);
                    }
                }
                foreach (var grid in Dialogs.All<DataGridView>(Window.LoadedUsrControl).Where(g => g.Enabled && g.RowCount > 0))
                {
                    foreach (var column in grid.Columns.OfType<DataGridViewComboBoxColumn>().Where(c => c.GetType().Name == "XpaDataGridViewComboBoxColumn" && !c.ReadOnly))
                    {
                        var items = (((DataGridViewComboBoxCell)grid.Rows[0].Cells[column.Index]).DataSource ?? column.DataSource) as System.Collections.IList;
                        var made = new Types.ComboItems();
                        var type = ComboItemsType.items;
                        if ((items == null || items.Count < 2) && column.Name != "DSDBM_NAT_ENTRY_TYPE" &&
                            !(Transformer.GetComboItemsByUIID(column.Name, 1, ref made, ref type) && type == ComboItemsType.Transform))
                        {
                            single.Add(page + " " + column.Name);
                        }
                    }
                }
            }
            Assert.Empty(single);
        }

        [Theory]
        [InlineData("TM9400", "m94p", "usrctlNetworksApco9400")]
        [InlineData("TM9400", "m94p", "usrctlChannelsApco9400")]
        [InlineData("TM8100", "m8p", "usrctlScanGroups")]
        [InlineData("TM8100", null, "usrctlChannels")]
        public void ExitAfterOnlyViewingARecordPageAsksNothing(string tier, string extension, string page)
        {
            // Showing the page stores its navigators' first records, which a new or the shipped
            // file holds already: no change.
            if (extension == null) { Open(InFolder("TM8100.m8p")); } else { OpenNew(tier, extension); }
            ShowPage(page);

            Command(Resources.MainWindow_Exit);
            Assert.True(Window.IsDisposed);
            Assert.Empty(Answers.Unexpected);
        }

        [Fact]
        public void ChannelsProgrammedStayOnThePageAndAreSavedAndReadBack()
        {
            Open(InFolder("TM8100.m8p"));
            ShowPage("usrctlChannels");
            EditCell(ChannelsGrid(), 0, "Alpha");
            EditCell(ChannelsGrid(), 1, "Bravo");
            using (var radio = new GartenoUpgradeApplicationFacade.Tests.RadioStandIn(false))
            {
                Transformer.SaveSetting("CommPort", radio.Port);
                Answers.Then(progress => { });
                Command(Resources.ProgramRadio);
                // The radio's data, read before programming, reaches neither the page nor the file.
                Assert.Equal(new[] { "Alpha", "Bravo" }, ChannelsGrid().Rows.Cast<DataGridViewRow>().Select(r => Convert.ToString(r.Cells[0].Value)));
                Answers.Then(d => Dialogs.Press(d, DialogResult.Yes));
                Command(Resources.Save);

                Command(Resources.MainWindow_New);
                Answers.Then(progress => { });
                Command(Resources.MainWindow_ReadRadio);
                Assert.Equal(new[] { "Alpha", "Bravo" }, Labels());
                Open(InFolder("TM8100.m8p"));
                Assert.Equal(new[] { "Alpha", "Bravo" }, Labels());
                Assert.True(Answers.AllAnswered);
                Assert.Empty(Answers.Unexpected);
            }
        }

        [Fact]
        public void TheLoadedFileOpenedAgainShowsItsOwnData()
        {
            Open(InFolder("TM8100.m8p"));
            ShowPage("usrctlChannels");
            EditCell(ChannelsGrid(), 0, "Zulu");
            Answers.Then(d => Dialogs.Press(d, DialogResult.Yes));
            Open(InFolder("TM8100.m8p"));
            ShowPage("usrctlChannels");
            Assert.Equal("Channel 1", Convert.ToString(ChannelsGrid()[0, 0].Value));
            Assert.True(Answers.AllAnswered);
            Assert.Empty(Answers.Unexpected);
        }

        private DataGridView ChannelsGrid()
        {
            return Dialogs.All<DataGridView>(Field<Control>("fldChannels9000")).Single();
        }

        /// <summary>
        /// Types a channel's label into the grid's first column and leaves the grid.
        /// </summary>
        private void EditCell(DataGridView grid, int row, string text, int column = 0)
        {
            grid.Focus();
            grid.CurrentCell = grid[column, row];
            grid.BeginEdit(true);
            grid.EditingControl.Text = text;
            grid.EndEdit();
            Pages.Focus();
            Application.DoEvents();
        }

        /// <summary>
        /// Picks a value in the cell's drop-down list, where the list offers this many choices (any,
        /// where null), or none (a null value); a mouse's pick (closeList) closes the list, which
        /// stores the pick while the cell is still edited.
        /// </summary>
        private static void PickCell(DataGridViewCell cell, string value, int? offered = null, bool closeList = false)
        {
            var grid = cell.DataGridView;
            grid.Focus();
            grid.CurrentCell = cell;
            grid.BeginEdit(true);
            var list = (ComboBox)grid.EditingControl;
            if (offered != null)
            {
                Assert.Equal(offered, list.Items.Count);
            }
            if (value != null)
            {
                list.SelectedIndex = list.FindStringExact(value);
            }
            if (closeList)
            {
                typeof(ComboBox).GetMethod("OnDropDownClosed", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).Invoke(list, new object[] { EventArgs.Empty });
            }
            grid.EndEdit();
        }

        private string[] Labels()
        {
            return new[] { 1, 2 }.Select(r => Convert.ToString(Transformer.GetValueByUIID("ChannelLabel", r))).ToArray();
        }
    }
}
