/*
 * Drives the window program through its private event handlers, invoked by name with Ui.Handle,
 * against a locked radio. The facade's report and completion events bump counters, and Report and
 * WaitForCompletion pump messages until a counter rises. Dialogs answers, in order, the modal
 * dialogs a handler opens, using answers queued with Then before the handler runs. Exceptions
 * caught on the UI thread and dialogs that had no answer are gathered and asserted empty at the
 * end.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Garteno.ComponentModel;
using Garteno.UpgradeApplication.UserInterface;
using Garteno.UpgradeApplication.UserInterface.Facade;
using GartenoProtocolsUpgradeApplication.Tests;
using Xunit;

namespace GartenoUpgradeApplicationFacade.Tests
{
    /// <summary>
    /// The window program (022) as its Main joins it: a MainForm over a new UpgradeApplicationFacade,
    /// driven through its own event handlers, against the radio stand-in (run under Xvfb).
    /// </summary>
    public class WindowTests : IDisposable
    {
        private readonly string _folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
        /// <summary>
        /// A locked radio; it is started before the settings are written because its port name is
        /// needed there.
        /// </summary>
        private readonly RadioStandIn _radio;
        private readonly UpgradeApplicationFacade _facade = new UpgradeApplicationFacade();
        /// <summary>
        /// This Forms timer ticks only while the test thread pumps messages, through WaitFor,
        /// DoEvents or a modal dialog's own loop, and that is when queued answers get applied.
        /// </summary>
        private readonly Dialogs _dialogs = new Dialogs();
        private readonly MainForm _window;
        /// <summary>
        /// Counts of facade events; helpers compare a count taken before an action with the count
        /// afterwards.
        /// </summary>
        private int _reports;
        private int _completed;
        /// <summary>
        /// Handler exceptions on the UI thread come here through Application.ThreadException
        /// instead of ending the test run.
        /// </summary>
        private readonly List<Exception> _errors = new List<Exception>();

        public WindowTests()
        {
            Directory.CreateDirectory(_folder);
            Application.ThreadException += Application_ThreadException;
            _radio = new RadioStandIn(true);
            // The port the user last chose is listed even where the system does not list it.
            var settings = typeof(MainForm).Assembly.GetType("Garteno.UpgradeApplication.UserInterface.Properties.Settings");
            // Settings is reached by reflection and its port set before the window is created or
            // shown; the test then expects that port to be selected.
            var defaultSettings = settings.GetProperty("Default").GetValue(null, null);
            settings.GetProperty("ComPort").SetValue(defaultSettings, _radio.Port, null);
            _facade.ReportConfigurationResult += (s, e) => _reports++;
            _facade.UpgradeCompleted += (s, e) => _completed++;
            // MainForm's constructor is not public, so it is invoked by reflection with the facade
            // and an empty string.
            _window = (MainForm) Activator.CreateInstance(typeof(MainForm), BindingFlags.Instance | BindingFlags.NonPublic, null,
                                                          new object[] { _facade, string.Empty }, null);
            _window.Show();
            // Lets the shown window process its pending messages before any test step runs.
            Application.DoEvents();
        }

        private void Application_ThreadException(object sender, System.Threading.ThreadExceptionEventArgs e)
        {
            _errors.Add(e.Exception);
        }

        public void Dispose()
        {
            // ThreadException is static, so it must be unsubscribed; otherwise later tests would
            // add their errors to this instance's list.
            Application.ThreadException -= Application_ThreadException;
            _window.Dispose();
            _dialogs.Dispose();
            _radio.Dispose();
            Directory.Delete(_folder, true);
        }

        [Fact]
        public void TheWindowReportsUpgradesErasesSavesLocksAndUnlocks()
        {
            var ports = Ui.Field<ComboBox>(_window, "_comboBoxPort");
            Assert.Contains(_radio.Port, ports.Items.Cast<Garteno.Utilities.CommPort>().Select(p => p.PortName));
            Assert.Equal(_radio.Port, ports.SelectedValue);
            var protection = Ui.Field<Label>(_window, "_labelReadWriteProtectionState");

            Report();
            Assert.Equal(new[] { "QMA2B_1.0.0.0", "TMAB2_1.0", "QMA2A_1.0.0.0", "SCT_1.0", "QMA2F_1.0.0.0" }, Shown());
            // The radio starts locked with GRP1, and a report shows that.
            Assert.Equal("Enabled (key GRP1)", protection.Text);

            // The unlock handler opens a password dialog; the answer is queued first so the timer
            // can fill it in from inside that dialog's loop.
            _dialogs.Then(d => Dialogs.Enter(d, RadioStandIn.Password));
            Ui.Handle(_window, "MenuDeviceConfigurationUnlockTerminal_Click");
            // After unlocking, the label reads "Out of date" until a fresh report shows Disabled.
            Ui.WaitFor(() => protection.Text.StartsWith("Out of date"));
            Report();
            Assert.Equal("Disabled", protection.Text);

            var image = Images.SRecordFile(_folder, "QMA2A_1.0.0.1", 0x10000, 0x100);
            // Dropping a file is simulated with a FileDrop data object holding the image path.
            Ui.Handle(_window, "MainForm_DragDrop", new DragEventArgs(new DataObject(DataFormats.FileDrop, new[] { image }),
                                                                      0, 0, 0, DragDropEffects.Link, DragDropEffects.Link));
            WaitForCompletion();
            Assert.Contains("QMA2A_1.0.0.1", Shown());

            var grid = Ui.Field<DataGridView>(_window, "_dataGridViewConfig");
            // Erase works on the selected grid row, so the row of the uploaded image is selected
            // first.
            grid.Rows.Cast<DataGridViewRow>().Single(r => ((ConfigBindingSource) r.DataBoundItem).CodeAndVersion == "QMA2A_1.0.0.1").Selected = true;
            Ui.Handle(_window, "ButtonEraseConfiguration_Click");
            WaitForCompletion();
            Assert.DoesNotContain("QMA2A_1.0.0.1", Shown());

            var csv = Path.Combine(_folder, "details.csv");
            // The save handler runs its file dialog modally and writes the file before it returns,
            // so the CSV can be read right after.
            _dialogs.Then(d => Dialogs.Enter(d, csv));
            Ui.Handle(_window, "ButtonSaveDetails_Click");
            Assert.Equal("Type,Image,Status,Hardware,NTId,Operation Mode", File.ReadAllLines(csv)[0]);
            Assert.Contains("Hardware ID,TMAB2_1.0,OK,TMAB2,0,Active", File.ReadAllLines(csv));

            // Locking asks for confirmation, answered Yes; a later report shows the key again.
            _dialogs.Then(d => Dialogs.Press(d, DialogResult.Yes));
            Ui.Handle(_window, "MenuDeviceConfigurationLockTerminal_Click");
            WaitForCompletion();
            Report();
            Assert.Equal("Enabled (key GRP1)", protection.Text);
            Assert.Empty(_dialogs.Unexpected);
            Assert.Empty(_errors);
        }

        [Fact]
        public void TheDeviceConfigurationWindowSavesOpensReportsAndDownloads()
        {
            Ui.Handle(_window, "MenuDeviceConfigurationAdvanced_Click");
            var window = Ui.Field<Form>(_window, "_deviceConfigurationForm");
            // Devices is re-read on every call because a report or an opened file replaces the
            // rows.
            Func<BindingListView<MultiDeviceConfigBindingSource>> rows = () => (BindingListView<MultiDeviceConfigBindingSource>) window.GetType()
                .GetProperty("Devices", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(window, null);

            Ui.Handle(window, "newToolStripMenuItem_Click");
            Ui.Handle(window, "addDeviceToolStripMenuItem_Click");
            Ui.Handle(window, "addDeviceToolStripMenuItem_Click");
            // A new file followed by two added devices gives network ids 0 and 1.
            Assert.Equal(new[] { 0, 1 }, rows().Select(d => d.NetworkId));
            var file = Path.Combine(_folder, "linked.dcf");
            _dialogs.Then(d => Dialogs.Enter(d, file));
            Ui.Handle(window, "saveConfigAsToolStripMenuItem_Click");
            Assert.True(File.Exists(file));

            // Report replaces the rows with the radios found: one TMA mobile on network 0.
            Ui.Handle(window, "mnuRadioReportConfiguration_Click");
            // The test waits for both the report event and the rows being replaced by the single
            // radio found.
            Ui.WaitFor(() => _reports > 0 && rows().Count == 1);
            Assert.Equal(DeviceType.TMA, rows().Single().DeviceType);

            _dialogs.Then(d => Dialogs.Enter(d, file));
            Ui.Handle(window, "openToolStripMenuItem_Click");
            // Reopening the saved file brings back both rows.
            Assert.Equal(new[] { 0, 1 }, rows().Select(d => d.NetworkId));

            // The locked radio's key is asked for first; the connected radio then becomes the second
            // row, and the table written moves it to network 1.
            _dialogs.Then(d => Dialogs.Enter(d, RadioStandIn.Password));
            _dialogs.Then(d =>
            {
                // The second dialog lists the rows; index 1 picks the second, and Enter with an
                // empty string just presses the accept button.
                Dialogs.All<ListBox>(d).Single().SelectedIndex = 1;
                Dialogs.Enter(d, string.Empty);
            });
            Ui.Handle(window, "DownloadConfigurationToolStripMenuItem_Click");
            Ui.WaitFor(() => rows()[1].WrittenToDevice);
            Assert.False(rows()[0].WrittenToDevice);
            // After the write, every entry in the facade's configuration report carries network id
            // 1.
            Assert.All(_facade.ConfigurationReport, c => Assert.Equal(1, c.NetworkId));
            Assert.Empty(_dialogs.Unexpected);
            Assert.Empty(_errors);
        }

        [Fact]
        public void TheDeviceConfigurationWindowAsksToSaveADeletedRowAfterAWrite()
        {
            Ui.Handle(_window, "MenuDeviceConfigurationAdvanced_Click");
            var window = Ui.Field<Form>(_window, "_deviceConfigurationForm");
            Func<BindingListView<MultiDeviceConfigBindingSource>> rows = () => (BindingListView<MultiDeviceConfigBindingSource>) window.GetType()
                .GetProperty("Devices", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(window, null);
            Ui.Handle(window, "newToolStripMenuItem_Click");
            Ui.Handle(window, "addDeviceToolStripMenuItem_Click");
            Ui.Handle(window, "addDeviceToolStripMenuItem_Click");
            var file = Path.Combine(_folder, "two.dcf");
            _dialogs.Then(d => Dialogs.Enter(d, file));
            Ui.Handle(window, "saveConfigAsToolStripMenuItem_Click");

            // A row deleted, then the remaining one written to its radio: opening a file asks first.
            var grid = Ui.Field<DataGridView>(window, "_dataGridViewMultiDeviceConfig");
            // The current cell is set to the first visible cell of row 1 so the delete removes
            // that row.
            grid.CurrentCell = grid.Rows[1].Cells.Cast<DataGridViewCell>().First(c => c.Visible);
            Ui.Handle(window, "deleteDeviceToolStripMenuItem_Click");
            // The facade's written-to-device event is raised by calling its handler directly with
            // the one remaining row; the radio is not involved.
            Ui.Handle(window, "UpgradeFacade_WrittenToDevice", new Garteno.Utilities.EventArgs<MultiDeviceConfigBindingSource>(rows().Single()));
            // Opening a file first asks whether to save, answered No, and then shows the file
            // dialog.
            _dialogs.Then(d => Dialogs.Press(d, DialogResult.No));
            _dialogs.Then(d => Dialogs.Enter(d, file));
            Ui.Handle(window, "openToolStripMenuItem_Click");
            Assert.Equal(2, rows().Count);
            // AllAnswered proves that both expected dialogs did appear.
            Assert.True(_dialogs.AllAnswered);
            Assert.Empty(_dialogs.Unexpected);
        }

        private void Report()
        {
            // The count is taken before the click so that only a report finishing after it counts;
            // DoEvents then lets the grid and label update.
            var reports = _reports;
            Ui.Handle(_window, "ButtonReportConfiguration_Click");
            Ui.WaitFor(() => _reports > reports);
            Application.DoEvents();
        }

        private void WaitForCompletion()
        {
            // Same pattern as Report, for the facade's upgrade-completed event.
            var completed = _completed;
            Ui.WaitFor(() => _completed > completed);
            Application.DoEvents();
        }

        private string[] Shown()
        {
            // Lists CodeAndVersion of each grid row in display order, as bound to the
            // configuration report.
            return Ui.Field<DataGridView>(_window, "_dataGridViewConfig").Rows.Cast<DataGridViewRow>()
                .Select(r => ((ConfigBindingSource) r.DataBoundItem).CodeAndVersion).ToArray();
        }
    }
}
