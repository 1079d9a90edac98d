/*
 * Drives the Tools menu dialogs and the database window from the main window. Most tests open
 * TM8100.m8p, start a RadioStandIn with a model and, for the software features, a --feature entry
 * carrying Licence, and interrogate it so the tier follows the radio. Dialog work is queued
 * through Answers.Then in the order the dialogs open; steps that themselves open dialogs are
 * deferred with Later, or until a progress job ends with AfterJob, so they run from the dialog's
 * own message loop and the next queued answer can take each new dialog. Results are captured into
 * locals inside the answers and asserted after Command returns.
 */
using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using GartenoUpgradeApplicationFacade.Tests;
using Xunit;
using Resources = TerminalSupportSoftwareResources.Properties.Resources;

namespace UI.Tests
{
    /// <summary>
    /// The Tools menu's software features and trunking keys, the voice annunciations of the TM9400
    /// channels page and the database window, as a user drives them from the main window.
    /// </summary>
    public class FeatureTests : MainWindow
    {
        /// <summary>
        /// Licence code given to feature 1 of the radio; the first test reads it back from the
        /// TRUNKING row and compares it with this string.
        /// </summary>
        private const string Licence = "0123456789ABCDEF0123456789AB";

        /// <summary>
        /// Searches all nested controls of the dialog; Single throws if the name matches none or
        /// several, and the cast throws if the control is of another type.
        /// </summary>
        private static T Find<T>(Form dialog, string name) where T : Control
        {
            return (T)dialog.Controls.Find(name, true).Single();
        }

        /// <summary>
        /// Radio, Interrogate on the stand-in: its model becomes the window's tier. The progress
        /// dialog is closed once its job has ended, from a timer of its own, so that the dialogs
        /// the job opens meanwhile are answered in turn.
        /// </summary>
        private void Interrogate(GartenoUpgradeApplicationFacade.Tests.RadioStandIn radio)
        {
            // Saved before the command so that the interrogation talks to this radio's port.
            Transformer.SaveSetting("CommPort", radio.Port);
            // The answer does not block: AfterJob polls the worker thread from a timer, so the
            // answerer returns at once and dialogs the interrogation opens meanwhile can still be
            // answered.
            Answers.Then(progress => AfterJob(progress, () => progress.DialogResult = DialogResult.Cancel));
            Command(Resources.MainWindow_InterrogateRadio);
            // Waiting until no frmProgressInfo form is open makes sure the job has finished, and
            // the tier has been set, before the test goes on.
            Ui.WaitFor(() => !Application.OpenForms.Cast<Form>().Any(f => f.Name == "frmProgressInfo"));
        }

        /// <summary>
        /// Runs then on the dialog's thread once the radio job of a progress dialog has ended.
        /// </summary>
        private static void AfterJob(Form progress, Action then)
        {
            // A Windows Forms timer, so Tick runs on the thread of the running message loop;
            // checking every 100 ms leaves the loop free between checks.
            var timer = new Timer { Interval = 100 };
            timer.Tick += (s, e) =>
            {
                // Each tick reads the dialog's private _workerThread; while it is alive the timer
                // keeps running.
                if (!Ui.Field<System.Threading.Thread>(progress, "_workerThread").IsAlive)
                {
                    // Disposed before then runs, so the timer cannot tick again and call then a
                    // second time.
                    timer.Dispose();
                    then();
                }
            };
            timer.Start();
        }

        /// <summary>
        /// Runs a step of a dialog from its own message loop, outside the answerer's, so that the
        /// dialogs the step opens are answered in turn.
        /// </summary>
        private static void Later(Form dialog, Action step)
        {
            // BeginInvoke only posts the step and returns, so the answer that called Later
            // finishes first and the step runs when the dialog's loop next takes messages.
            dialog.BeginInvoke(step);
        }

        /// <summary>
        /// TMAB22-H601 gives the TM8200 tier. The key file's name begins with 12345678, the serial
        /// the radio reports, and is written where SfeDirectory is made to point.
        /// </summary>
        [Fact]
        public void TheRadiosFeaturesAreReadAndALicenceKeyFileIsRefused()
        {
            Open(InFolder("TM8100.m8p"));
            using (var radio = new GartenoUpgradeApplicationFacade.Tests.RadioStandIn("--his \"TMAB22-H601 0000\" --feature 1=" + Licence))
            {
                Interrogate(radio);
                Assert.Equal("TM8200", Transformer.TierName);
                File.WriteAllText(InFolder("12345678_1_1.key"), "ABCD EFGH IJKL MNOP QRST UV");
                var settings = typeof(frmMain).Assembly.GetType("UI.Properties.Settings");
                // Settings is reached by reflection on frmMain's assembly; the SfeDirectory
                // property of its Default instance is set to the test folder.
                settings.GetProperty("SfeDirectory").SetValue(settings.GetProperty("Default").GetValue(null, null), Folder, null);

                string[] features = null, states = null;
                string serial = null, trunkingLicence = null, refusal = null, feature = null;
                // Starts true so that Assert.False only passes if the value was really read from
                // the trunking row.
                bool trunkingEnabled = true;
                Answers.Then(sfe =>
                {
                    var grid = Find<DataGridView>(sfe, "_sfeGrid");
                    // The feature IDs are read before the radio is read, so features holds the
                    // rows the dialog lists on opening.
                    features = grid.Rows.Cast<DataGridViewRow>().Select(r => Convert.ToString(r.Cells["ID"].Value)).ToArray();
                    // Read Radio opens a progress dialog, so the rest runs through Later, leaving
                    // that dialog to the next queued answer.
                    Later(sfe, () =>
                    {
                        Find<Button>(sfe, "cmdReadRadio").PerformClick();
                        serial = Find<Label>(sfe, "lblRadioSerialFromRadio").Text;
                        states = grid.Rows.Cast<DataGridViewRow>().Select(r => Convert.ToString(r.Cells["EnabledText"].Value)).ToArray();
                        // Row 1 is TRUNKING in the list checked below; its bound
                        // SoftwareFeatureEnabler gives the licence code read from the radio and
                        // its Enabled flag.
                        var trunking = (Types.SoftwareFeatureEnabler)grid.Rows[1].DataBoundItem;
                        trunkingLicence = trunking.FeatureLicenceCodeBinary;
                        trunkingEnabled = trunking.Enabled;
                        grid.ClearSelection();
                        grid.Rows[1].Selected = true;
                        // With row 1 alone selected, looking for the licence file finds the key in
                        // SfeDirectory and refuses it with a message; lblFeature is left empty.
                        Find<Button>(sfe, "cmdFindLicenseFile").PerformClick();
                        feature = Find<Label>(sfe, "lblFeature").Text;
                        sfe.DialogResult = DialogResult.Cancel;
                    });
                });
                // Takes the progress dialog of Read Radio and does nothing, leaving it to close by
                // itself.
                Answers.Then(progress => { });
                Answers.Then(message =>
                {
                    // The message text is read from the box's private msgbox_text field before OK
                    // closes it.
                    refusal = Ui.Field<string>(message, "msgbox_text");
                    Dialogs.Press(message, DialogResult.OK);
                });
                Command(Resources.MainWindow_SoftwareFeatures);

                Assert.Equal(new[] { "THSD", "TRUNKING", "MDC1200" }, features);
                Assert.Equal("12345678", serial);
                Assert.Equal(Licence, trunkingLicence);
                Assert.False(trunkingEnabled);
                // Every row reads deactivated, the trunking one included, though the radio holds a
                // licence code for it.
                Assert.All(states, state => Assert.Equal(Resources.SFE_Deactivated, state));
                Assert.Contains(Resources.CannotOpenFileInvaildFilename, refusal);
                Assert.Equal(string.Empty, feature);
                Assert.True(Answers.AllAnswered);
                Assert.Empty(Answers.Unexpected);
            }
        }

        /// <summary>
        /// This key file's name does not begin with the serial, so a file dialog opens and is given
        /// the path; the refusal is the same as in the previous test.
        /// </summary>
        [Fact]
        public void ALicenceKeyFileOfAnotherNameIsPickedInTheFileDialogAndRefused()
        {
            Open(InFolder("TM8100.m8p"));
            using (var radio = new GartenoUpgradeApplicationFacade.Tests.RadioStandIn("--his \"TMAB22-H601 0000\" --feature 1=" + Licence))
            {
                Interrogate(radio);
                File.WriteAllText(InFolder("Trunking.key"), "ABCD EFGH IJKL MNOP QRST UV");
                var settings = typeof(frmMain).Assembly.GetType("UI.Properties.Settings");
                settings.GetProperty("SfeDirectory").SetValue(settings.GetProperty("Default").GetValue(null, null), Folder, null);

                string refusal = null;
                Answers.Then(sfe => Later(sfe, () =>
                {
                    Find<Button>(sfe, "cmdReadRadio").PerformClick();
                    var grid = Find<DataGridView>(sfe, "_sfeGrid");
                    grid.ClearSelection();
                    grid.Rows[1].Selected = true;
                    Find<Button>(sfe, "cmdFindLicenseFile").PerformClick();
                    sfe.DialogResult = DialogResult.Cancel;
                }));
                Answers.Then(progress => { });
                // Answers follow the order the dialogs open: the features dialog, Read Radio's
                // progress, the file dialog, then the refusal message.
                Answers.Then(files => Dialogs.Enter(files, InFolder("Trunking.key")));
                Answers.Then(message =>
                {
                    refusal = Ui.Field<string>(message, "msgbox_text");
                    Dialogs.Press(message, DialogResult.OK);
                });
                Command(Resources.MainWindow_SoftwareFeatures);

                Assert.Contains(Resources.CannotOpenFileInvaildFilename, refusal);
                Assert.True(Answers.AllAnswered);
                Assert.Empty(Answers.Unexpected);
            }
        }

        [Fact]
        public void AKeyTypedInTheBoxesIsRefusedByTheRadioAndTheDialogStaysUsable()
        {
            Open(InFolder("TM8100.m8p"));
            // No --feature entry this time, so the radio holds no licence for any feature.
            using (var radio = new GartenoUpgradeApplicationFacade.Tests.RadioStandIn("--his \"TMAB22-H601 0000\""))
            {
                Interrogate(radio);
                string refusal = null, state = null;
                bool usable = false;
                Answers.Then(sfe => Later(sfe, () =>
                {
                    var key = new[] { "ABCD", "EFGH", "IJKL", "MNOP", "QRST", "UV" };
                    // The box names are built from the index, txtKey_000 to txtKey_005 for the six
                    // groups.
                    for (int i = 0; i < key.Length; i++)
                    {
                        Find<TextBox>(sfe, "txtKey_00" + i).Text = key[i];
                    }
                    // The finally cancels the dialog even when a lookup throws, so Command returns
                    // and the test reaches its assertions.
                    try
                    {
                        Find<Button>(sfe, "cmdActivateFeature").PerformClick();
                        // Read after the click and the dialogs it opened were answered, to see the
                        // dialog enabled again and the first row still deactivated.
                        usable = sfe.Enabled;
                        state = Convert.ToString(Find<DataGridView>(sfe, "_sfeGrid").Rows[0].Cells["EnabledText"].Value);
                    }
                    finally
                    {
                        sfe.DialogResult = DialogResult.Cancel;
                    }
                }));
                // The radio's error is answered first, then the message whose _message text box
                // gives the refusal.
                Answers.Then(radioError => Dialogs.Press(radioError, DialogResult.OK));
                Answers.Then(message =>
                {
                    refusal = Ui.Field<TextBox>(message, "_message").Text;
                    Dialogs.Press(message, DialogResult.OK);
                });
                Command(Resources.MainWindow_SoftwareFeatures);

                Assert.Equal(Resources.SFE_UnknownError, refusal);
                Assert.True(usable);
                Assert.Equal(Resources.SFE_Deactivated, state);
                Assert.True(Answers.AllAnswered);
                Assert.Empty(Answers.Unexpected);
            }
        }

        [Fact]
        public void TheDatabaseWindowEditsAValueAndProgramsTheRadio()
        {
            Open(InFolder("TM8100.m8p"));
            // The port is saved without interrogating, and the database window reads and programs
            // the radio on it.
            using (var radio = new GartenoUpgradeApplicationFacade.Tests.RadioStandIn(string.Empty))
            {
                Transformer.SaveSetting("CommPort", radio.Port);
                string before = null, after = null;
                Answers.Then(database =>
                {
                    var items = Find<ComboBox>(database, "cboItem");
                    // The entry ending in ": DSDBM_CHANNELS" is chosen; Single fails if none or
                    // several entries end that way.
                    items.SelectedIndex = Enumerable.Range(0, items.Items.Count).Single(i => items.Items[i].ToString().EndsWith(": DSDBM_CHANNELS"));
                    var grid = Find<DataGridView>(database, "dgvItemData");
                    // Cell [2, 1] is column 2 of row 1; it reads "Channel 2" before the edit and
                    // matches record 2 of ChannelLabel checked later.
                    before = Convert.ToString(grid[2, 1].Value);
                    grid.CurrentCell = grid[2, 1];
                    // BeginEdit, setting the editing control's text and EndEdit commit the value
                    // as a user's typing does.
                    grid.BeginEdit(true);
                    grid.EditingControl.Text = "Depot";
                    grid.EndEdit();
                    // Program is pressed through Later so the dialog that opens next is taken by
                    // the second answer, which looks up the same controls again.
                    Later(database, () => Find<Button>(database, "cmdProgram").PerformClick());
                });
                Answers.Then(database =>
                {
                    var items = Find<ComboBox>(database, "cboItem");
                    items.SelectedIndex = Enumerable.Range(0, items.Items.Count).Single(i => items.Items[i].ToString().EndsWith(": DSDBM_CHANNELS"));
                    after = Convert.ToString(Find<DataGridView>(database, "dgvItemData")[2, 1].Value);
                    // OK closes the window and lets Command return.
                    Find<Button>(database, "cmdOK").PerformClick();
                });
                Command(Resources.MainWindow_Database);

                // No frmProcessing form may be left open once Command returns.
                Assert.DoesNotContain(Application.OpenForms.Cast<Form>(), f => f.Name == "frmProcessing");
                Assert.Equal("Channel 2", before);
                Assert.Equal("Depot", after);
                Assert.Equal("Depot", Convert.ToString(Transformer.GetValueByUIID("ChannelLabel", 2)));
                // TierHasChanges shows the edit is held in the data as an unsaved change.
                Assert.True(Transformer.TierHasChanges);

                // OK answers the dialog New opens while the data has changes; reading the radio
                // into the new data then gives Depot only if programming wrote it to the radio.
                Answers.Then(d => Press(d, "OK"));
                Command(Resources.MainWindow_New);
                Answers.Then(progress => { });
                Command(Resources.MainWindow_ReadRadio);
                Assert.Equal("Depot", Convert.ToString(Transformer.GetValueByUIID("ChannelLabel", 2)));
                Assert.True(Answers.AllAnswered);
                Assert.Empty(Answers.Unexpected);
            }
        }

        [Fact]
        public void ANumberTheDatabaseWindowRefusesIsToldInAMessageAndCancelShowsTheDataAgain()
        {
            Open(InFolder("TM8100.m8p"));
            ShowPage("usrctlChannels");
            // The channels page's grid is kept so an edit made in the database window can be seen
            // on the page at once.
            var channels = Dialogs.All<DataGridView>(Field<Control>("fldChannels9000")).Single();
            Form databaseWindow = null;
            Answers.Then(database =>
            {
                databaseWindow = database;
                var items = Find<ComboBox>(database, "cboItem");
                items.SelectedIndex = Enumerable.Range(0, items.Items.Count).Single(i => items.Items[i].ToString().EndsWith(": DSDBM_CHANNELS"));
                var grid = Find<DataGridView>(database, "dgvItemData");
                grid.CurrentCell = grid[2, 0];
                grid.BeginEdit(true);
                grid.EditingControl.Text = "Delta";
                grid.EndEdit();
                Assert.Equal("Delta", Convert.ToString(channels[0, 0].Value));
                // A number's cell, left with Enter as the user does.
                grid.CurrentCell = grid[1, 0];
                grid.BeginEdit(true);
                grid.EditingControl.Text = "abc";
                // Enter is posted as a key message, so the grid handles it as a user's key press;
                // refusing "abc" opens the box answered next.
                PressEnter(grid.EditingControl);
            });
            Answers.Then(box =>
            {
                // The box is closed through DialogResult, and Cancel is pressed through Later so
                // it runs from the database window's loop once the box has gone.
                box.DialogResult = DialogResult.OK;
                Later(databaseWindow, () => Find<Button>(databaseWindow, "cmdCancel").PerformClick());
            });
            Command(Resources.MainWindow_Database);

            // Errors empty and the main window enabled show the refusal left no error and no
            // dialog holding the window.
            Assert.Empty(Errors);
            Assert.True(Window.Enabled);
            ShowPage("usrctlChannels");
            // Both the page and record 1 of ChannelLabel read "Channel 1" again, so Cancel undid
            // the "Delta" the page had shown.
            Assert.Equal("Channel 1", Convert.ToString(Dialogs.All<DataGridView>(Field<Control>("fldChannels9000")).Single()[0, 0].Value));
            Assert.Equal("Channel 1", Convert.ToString(Transformer.GetValueByUIID("ChannelLabel", 1)));
            Assert.True(Answers.AllAnswered);
            Assert.Empty(Answers.Unexpected);
        }

        /// <summary>
        /// Enter as the keyboard gives it: a key message in the control's queue, which the message
        /// loop of its window takes (Mono's XplatUI.PostMessage; no window is active under Xvfb, so
        /// SendKeys reaches none).
        /// </summary>
        private static void PressEnter(Control control)
        {
            // Reflection reaches the non-public static XplatUI.PostMessage of the Windows Forms
            // assembly; the Msg type is looked up to pick that overload and to box the message
            // value as it.
            var forms = typeof(Control).Assembly;
            var message = forms.GetType("System.Windows.Forms.Msg");
            forms.GetType("System.Windows.Forms.XplatUI").GetMethod("PostMessage", System.Reflection.BindingFlags.Static | System.Reflection.BindingFlags.NonPublic,
                null, new[] { typeof(IntPtr), message, typeof(IntPtr), typeof(IntPtr) }, null)
                .Invoke(null, new object[] { control.Handle, Enum.ToObject(message, 0x100), (IntPtr)(int)Keys.Enter, IntPtr.Zero });
        }

        /// <summary>
        /// A wave file as the voice annunciations take it: PCM, mono, 8 kHz, 16 bits.
        /// </summary>
        private static void WriteWave(string path)
        {
            // 800 samples at 8000 a second make 0.1 s; at 2 bytes each the data is 1600 bytes and
            // the RIFF size 36 + 1600 = 1636.
            const int samples = 800;
            using (var writer = new BinaryWriter(File.Create(path)))
            {
                writer.Write(System.Text.Encoding.ASCII.GetBytes("RIFF"));
                writer.Write(36 + samples * 2);
                writer.Write(System.Text.Encoding.ASCII.GetBytes("WAVEfmt "));
                // Format chunk of 16 bytes: PCM format 1, one channel, 8000 samples a second.
                writer.Write(16);
                writer.Write((short)1);
                writer.Write((short)1);
                writer.Write(8000);
                // 16000 bytes a second is 8000 samples × 2 bytes, followed by 2 bytes a sample
                // frame and 16 bits a sample.
                writer.Write(16000);
                writer.Write((short)2);
                writer.Write((short)16);
                writer.Write(System.Text.Encoding.ASCII.GetBytes("data"));
                writer.Write(samples * 2);
                for (int i = 0; i < samples; i++)
                {
                    // A 440 Hz sine at amplitude 8000, well inside the range of a 16-bit sample.
                    writer.Write((short)(8000 * Math.Sin(2 * Math.PI * 440 * i / 8000)));
                }
            }
        }

        [Fact]
        public void AVoiceAnnunciationIsAddedToAChannelSavedInTheFileAndRemoved()
        {
            // The data file keeps the name of the wave file, in a field too short for the test's folder.
            var wave = Path.ChangeExtension(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()), ".wav");
            WriteWave(wave);
            // The finally deletes the wave file from the temp folder even when the test fails.
            try
            {
                using (var radio = new GartenoUpgradeApplicationFacade.Tests.RadioStandIn("--his \"TMBB12-H601 0000\""))
                {
                    // No file is opened first; interrogating the TMBB12-H601 model gives the
                    // TM9400 tier.
                    Interrogate(radio);
                    Assert.Equal("TM9400", Transformer.TierName);
                    ShowPage("usrctlUIPreferencesAPCO9400");
                    var enabled = Field<Control>("FldVoiceAnnunciationEnabled");
                    Dialogs.All<CheckBox>(enabled).Single().Checked = true;
                    // The box is checked and its ClickEventHandler called with a left click; focus
                    // then moves to Pages and DoEvents runs before the data is read.
                    Ui.Handle(enabled, "ClickEventHandler", new MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0));
                    Pages.Focus();
                    Application.DoEvents();
                    Assert.Equal("1", Convert.ToString(Transformer.GetValueByUIID("DSDBM_VOICE_ANNUNCIATION", 1)));

                    ShowPage("usrctlChannelsApco9400");
                    // The Advanced tab is selected so the page's file name box is on view.
                    var advanced = Field<TabPage>("TabPageAdvanced");
                    ((TabControl)advanced.Parent).SelectedTab = advanced;
                    var file = Dialogs.All<TextBox>(Field<Control>("DSDBM_CHANNEL_VA_FILENAME")).First();
                    Edit(file, wave);
                    // Entering the path adds one desired-slot record, and record 1 of the
                    // channel's slot number matches it.
                    Assert.Equal(1, Transformer.GetRecordCountByUIID("DSDBM_VOICE_ANNUNCIATION_DESIRED_SLOT_NUMBER"));
                    var slot = Convert.ToString(Transformer.GetValueByUIID("DSDBM_CHANNEL_VOICE_ANNUNCIATION_SLOT_NUMBER", 1));
                    Assert.Equal(Convert.ToString(Transformer.GetValueByUIID("DSDBM_VOICE_ANNUNCIATION_DESIRED_SLOT_NUMBER", 1)), slot);

                    var saved = InFolder("VA.m94p");
                    Answers.Then(d => Press(d, Resources.OK));
                    Answers.Then(d => Dialogs.Enter(d, string.Empty));
                    Answers.Then(d => Dialogs.Enter(d, saved));
                    Command(Resources.SaveAs);
                    // The saved file's text must name Voice Annunciations, so the annunciation
                    // went into the file.
                    Assert.Contains("Voice Annunciations", File.ReadAllText(saved));

                    // Clearing the name removes the record and sets the channel's slot number back
                    // to 0.
                    Edit(file, string.Empty);
                    Assert.Equal(0, Transformer.GetRecordCountByUIID("DSDBM_VOICE_ANNUNCIATION_DESIRED_SLOT_NUMBER"));
                    Assert.Equal("0", Convert.ToString(Transformer.GetValueByUIID("DSDBM_CHANNEL_VOICE_ANNUNCIATION_SLOT_NUMBER", 1)));
                    Assert.True(Answers.AllAnswered);
                    Assert.Empty(Answers.Unexpected);
                }
            }
            finally
            {
                File.Delete(wave);
            }
        }

        [Fact]
        public void TheTrunkingKeysDialogShowsThatNoKeyIsAttached()
        {
            Open(InFolder("TM8100.m8p"));
            // keys starts at -1 and info at null, so the checks for 0 and empty only pass if the
            // dialog was opened and read.
            int keys = -1;
            string info = null;
            Answers.Then(dialog =>
            {
                keys = Find<DataGridView>(dialog, "dgvKeys").RowCount;
                info = Find<Label>(dialog, "lblInfo").Text;
                dialog.DialogResult = DialogResult.Cancel;
            });
            Command(Resources.MainWindow_TrunkingKeys);

            Assert.Equal(0, keys);
            Assert.Equal(string.Empty, info);
            Assert.Empty(Answers.Unexpected);
        }
    }
}
