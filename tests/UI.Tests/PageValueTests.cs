/*
 * Round-trips one field value per case. OpenNew makes and opens a file of the tier, the listed
 * prerequisites are ticked or given a record, and Set drives the field's control as a user would.
 * SaveAndOpen then saves under a new name and reopens it. The engine's value at record 1 is
 * compared with the expected number, and the page is shown again to check that the control shows
 * the same entry or tick. PageField finds the control by its ID property or by a grid column name.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using GartenoUpgradeApplicationFacade.Tests;
using Xunit;
using Resources = TerminalSupportSoftwareResources.Properties.Resources;

namespace UI.Tests
{
    /// <summary>
    /// Values set on a page of a new file are saved, read back and shown on reopen.
    /// </summary>
    public class PageValueTests : MainWindow
    {
        /// <summary>
        /// A list field stores the index behind its text rather than the text, so "Medium" is
        /// expected as 3 and "25 kHz" as 2; null text means a check box, expected as 1.
        /// </summary>
        [Theory]
        [InlineData("TM8200", "m82p", "usrctlStartupMobile", "DSDBM_SECURITY_PIN1", "3", 3)]
        [InlineData("TM8200", "m82p", "usrctlChannels", "TxPower_t9k", "Medium", 3)]
        [InlineData("TM9000", "m91p", "usrctlChannelsApco", "ChannelBandwidth_t9k", "25 kHz", 2)]
        [InlineData("TM9000", "m91p", "usrctlNetworksApco", "DTMFAniSequence8200", "123", 123)]
        [InlineData("TP9000", "p91p", "usrctlUIPreferencesApcoPortable", "DSDBM_CHANNEL_FREED_INDIC", null, 1)]
        [InlineData("TP9000", "p91p", "usrctl16WaySelectorApco", "DSDBM_16_WAY_SELECTOR_TYPE", "Linear", 1)]
        [InlineData("TP9000", "p91p", "usrctl16WaySelectorApco", "DSDBM_16_WAY_POINTER_1", "2", 2, "usrctlChannelsApco", null)]
        [InlineData("TM9400", "m94p", "usrctlChannelsApco9400", "RxBusyDetect_t9k", "1", 1)]
        [InlineData("TM9300", "m93p", "usrctlStartupDmrMobile", "DSDBM_SECURITY_PIN4", "7", 7)]
        [InlineData("TM9000", "m91p", "usrctlLocationReportFormats", "DSDBM_GPS_NMEA_PAYLOAD_GGA_DATA", null, 1, "usrctlLocationReportTriggers", "GPSEnabled")]
        public void AValueSetOnThePageIsKeptThroughSave(string tier, string extension, string page, string uiid, string text, int stored, params string[] enabledBy)
        {
            // text is the list entry picked or typed (in a grid, in its first row); a check box (no text) is
            // ticked. enabledBy are what the field needs first, each a page and its box, ticked there, or a page
            // where a record is added (no box).
            OpenNew(tier, extension);
            // enabledBy is read in pairs (page, then box or null), so it needs an even length; an
            // odd one would index past its end at i + 1.
            for (var i = 0; i < enabledBy.Length; i += 2)
            {
                ShowPage(enabledBy[i]);
                if (enabledBy[i + 1] == null)
                {
                    Command(Resources.MainWindow_Add);
                    continue;
                }
                // Null text makes Set tick the prerequisite's check box.
                Set(PageField(enabledBy[i + 1]), null);
            }
            ShowPage(page);
            Set(PageField(uiid), text);
            SaveAndOpen("Kept." + extension);
            // Convert.ToInt32 accepts whatever numeric or numeric-text value the engine returns,
            // so the comparison is by number.
            Assert.Equal(stored, Convert.ToInt32(Transformer.GetValueByUIID(uiid, 1)));
            ShowPage(page);
            var field = PageField(uiid);
            // The expected text is the entry itself, or "True" for a check box. The shown value
            // comes from the check box, the grid's list cell as formatted, the first combo box, or
            // else the single text box, in that order.
            Assert.Equal(text ?? bool.TrueString, text == null ? Dialogs.All<CheckBox>(field).Single().Checked.ToString() : field is DataGridView ? Convert.ToString(ListCell(field).FormattedValue) : (Dialogs.All<ComboBox>(field).FirstOrDefault() ?? (Control)Dialogs.All<TextBox>(field).Single()).Text);
            Assert.Empty(Answers.Unexpected);
        }

        private Control PageField(string uiid)
        {
            // Any control type with a string ID property can match by reflection, as can a grid
            // holding a column of that name; Single fails on no match or on two.
            return Dialogs.All<Control>(Window.LoadedUsrControl).Single(c => (c.GetType().GetProperty("ID")?.GetValue(c, null) as string) == uiid || (c as DataGridView)?.Columns.Contains(uiid) == true);
        }

        private static DataGridViewCell ListCell(Control grid)
        {
            // The first row must hold exactly one combo box cell.
            return ((DataGridView)grid).Rows[0].Cells.OfType<DataGridViewComboBoxCell>().Single();
        }

        private void Set(Control field, string text)
        {
            // The field's tab is shown first, as the user does.
            for (var parent = field.Parent; parent != null; parent = parent.Parent)
            {
                var tab = parent as TabPage;
                if (tab != null)
                {
                    ((TabControl)tab.Parent).SelectedTab = tab;
                }
            }
            // A prerequisite left unset fails here instead of the value being silently refused.
            Assert.True(field.Enabled);
            if (text == null)
            {
                var box = Dialogs.All<CheckBox>(field).Single();
                box.Focus();
                box.Checked = true;
            }
            else if (field is DataGridView)
            {
                // A 16-way pointer picked while the selector type is automatic asks to make it manual.
                Answers.Then(d => Dialogs.Press(d, DialogResult.Yes));
                var grid = (DataGridView)field;
                grid.Focus();
                // Making the list cell current and beginning the edit creates the grid's editing
                // combo box; the pick goes through it, and EndEdit commits it to the cell.
                grid.CurrentCell = ListCell(grid);
                grid.BeginEdit(true);
                var list = (ComboBox)grid.EditingControl;
                // FindStringExact gives -1 for text that is no entry, which leaves nothing
                // selected.
                list.SelectedIndex = list.FindStringExact(text);
                grid.EndEdit();
            }
            else if (Dialogs.All<ComboBox>(field).Any())
            {
                var list = Dialogs.All<ComboBox>(field).Single();
                list.Focus();
                list.SelectedIndex = list.FindStringExact(text);
            }
            else
            {
                var box = Dialogs.All<TextBox>(field).Single();
                box.Focus();
                box.Text = text;
            }
            // Moving focus to the page tree leaves the field, and DoEvents lets its leave handling
            // run before the caller saves or reads.
            Pages.Focus();
            Application.DoEvents();
        }
    }
}
