/*
 * Opens the database dialog modally on a provider and drives it from a timer whose ticks run
 * inside the dialog's message loop. When the dialog closes, the test checks the returned flags and
 * that the edit survives a rollback.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using Xunit;

namespace DataProvider.Tests
{
    public class DatabaseFormTests
    {
        [Fact]
        public void OpensOnAProviderEditsACellAndOkCommits()
        {
            var messenger = new Messenger();
            var provider = TM8100.Provider(messenger, TM8100.DataFile);
            // An assertion thrown inside the tick handler would surface in the dialog's loop, so
            // it is stored here and checked after the dialog returns.
            Exception failure = null;
            using (var timer = new Timer { Interval = 200 })
            {
                // Runs in the dialog's message loop: picks the channels item, types a label into
                // the second channel's cell and presses OK.
                timer.Tick += (sender, e) =>
                {
                    var form = Application.OpenForms.Cast<Form>().FirstOrDefault(f => f.Name == "frmDatabase" && f.Visible);
                    // The timer keeps ticking until the dialog is shown and visible.
                    if (form == null)
                    {
                        return;
                    }
                    // Stopping the timer first makes the handler act only once.
                    timer.Stop();
                    try
                    {
                        var items = (ComboBox)form.Controls.Find("cboItem", true).Single();
                        items.SelectedIndex = Enumerable.Range(0, items.Items.Count).Single(i => items.Items[i].ToString().EndsWith(": DSDBM_CHANNELS"));
                        var grid = (DataGridView)form.Controls.Find("dgvItemData", true).Single();
                        // Column 2, row 1 of the grid is the label cell of the second channel.
                        Assert.Equal("Channel 2", grid[2, 1].Value);
                        grid.CurrentCell = grid[2, 1];
                        grid.BeginEdit(true);
                        grid.EditingControl.Text = "Depot";
                        grid.EndEdit();
                    }
                    catch (Exception ex)
                    {
                        failure = ex;
                    }
                    ((Button)form.Controls.Find("cmdOK", true).Single()).PerformClick();
                };
                timer.Start();
                // Both flags start as true, so asserting false shows the dialog itself cleared
                // them.
                bool cancelled = true, reopen = true;
                provider.ShowDatabaseForm(null, ref cancelled, ref reopen);
                Assert.Null(failure);
                Assert.False(cancelled);
                Assert.False(reopen);
            }
            // The edit still holds after Rollback, which shows that OK committed it.
            provider.Rollback();
            Assert.Equal("Depot", provider.get_Field("ChannelLabel").get_ValueString(2));
        }
    }
}
