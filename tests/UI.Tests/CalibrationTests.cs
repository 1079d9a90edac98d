/*
 * Drives the calibration pages of the main window from start to finish. Each test opens a new TMA
 * STD calibration file, starts a RadioStandIn whose model comes from its --his argument,
 * interrogates it so the engine takes that radio's tier, then opens a page by name and presses its
 * calibrate or set button. Dialogs the pages open are answered through Answers.Then, queued before
 * the action that shows them, and each test ends by checking that every queued answer was used and
 * none was unexpected. Values are checked both in the engine's data through
 * Transformer.GetValueByUIID and in the page's text box, and some tests save the file and open it
 * again to see the values come back.
 */
using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using GartenoUpgradeApplicationFacade.Tests;
using Types;
using Xunit;
using Resources = TerminalSupportSoftwareResources.Properties.Resources;

namespace UI.Tests
{
    /// <summary>
    /// The calibration pages, from a calibration file opened in the main window, on the radio
    /// stand-in as a calibration model.
    /// </summary>
    public class CalibrationTests : MainWindow
    {
        /// <summary>
        /// A new TMA STD calibration file, saved by the engine as the command line makes one, opened
        /// with File, Open.
        /// </summary>
        private void OpenCalibrationFile()
        {
            // Each test calls this first, before any radio exists, so the file is open before
            // Interrogate replaces its tier with the radio's.
            OpenNew("TMA STD", "tmac");
        }

        /// <summary>
        /// Radio, Interrogate on the radio: the engine moves to the radio's calibration tier.
        /// </summary>
        private void Interrogate(GartenoUpgradeApplicationFacade.Tests.RadioStandIn radio)
        {
            // Saved before the command so that the interrogation talks to this radio's port; the
            // last test saves a port with no radio behind it instead.
            Transformer.SaveSetting("CommPort", radio.Port);
            // Queued before Command because the progress dialog appears while the command runs;
            // the answer waits on the dialog's private _workerThread until the radio job has
            // ended, then cancels the dialog to close it.
            Answers.Then(progress =>
            {
                Ui.WaitFor(() => !Ui.Field<System.Threading.Thread>(progress, "_workerThread").IsAlive);
                progress.DialogResult = DialogResult.Cancel;
            });
            Command(Resources.MainWindow_InterrogateRadio);
        }

        /// <summary>
        /// The radio back in its normal mode, as leaving the calibration pages puts it (the radio
        /// state is the program's, kept for the next radio).
        /// </summary>
        private void LeaveTestMode(GartenoUpgradeApplicationFacade.Tests.RadioStandIn radio)
        {
            // The engine is asked to return the radio on radio.Port to ePhoenix_Radio_Ready;
            // Assert.True makes the test fail if the change is refused, so a following test does
            // not start in CCTM state.
            Assert.True(((ITransMessage)Engine).ChangePhoenixRadioState(ePhoenix_Radio_State.ePhoenix_Radio_Ready, radio.Port, true));
        }

        /// <summary>
        /// A TMBB12 model gives the TMB tier; opening the ADC page puts the radio in CCTM state and
        /// numbers its first instruction "1) ".
        /// </summary>
        [Fact]
        public void ACalibrationPageOpensTheRadioInTestModeShowsItsInstructionsAndStoresWhatItsTriggerMeasures()
        {
            OpenCalibrationFile();
            using (var radio = new GartenoUpgradeApplicationFacade.Tests.RadioStandIn("--his \"TMBB12-H500 0000\""))
            {
                Interrogate(radio);
                Assert.Equal("TMB", Transformer.TierName);

                ShowPage("usrctlDigitalCalADC");
                Assert.Equal(ePhoenix_Radio_State.ePhoenix_Radio_CCTM, ((ITransMessage)Engine).PhoenixRadioState);
                // Single throws if the instruction field holds no text box or more than one, so
                // the check also pins the field's layout.
                var instructions = Dialogs.All<TextBox>(Field<Control>("FldCalInstructions1")).Single();
                Assert.Equal("1) " + Transformer.GetInstructions("DSDBM_PCA_FIELD_ADC_INSTRUCTIONS").First(), instructions.Text);

                // The radio reads 13.57 V of the bench's 13.8 V supply until it is given the offset.
                Edit(Dialogs.All<TextBox>(Field<Control>("DSDBM_PCA_FIELD_ADC_VSUPPLY_REF")).Single(), "13.8");
                // The OK answer is queued before the click because the click opens a dialog that
                // must be answered before PerformClick returns.
                Answers.Then(d => Press(d, "OK"));
                Dialogs.All<Button>(Field<Control>("CalibrateAdcReference")).Single().PerformClick();
                // DoEvents lets the messages the calibration posted reach the page before its text
                // box is read.
                Application.DoEvents();
                // Checked in record 1 of the data and in the page's text box, so a value stored
                // but not shown, or shown but not stored, fails either way.
                Assert.Equal("230", Convert.ToString(Transformer.GetValueByUIID("DSDBM_ADC_OFFSET", 1)));
                Assert.Equal("230", Dialogs.All<TextBox>(Field<Control>("DSDBM_ADC_OFFSET")).Single().Text);
                // AllAnswered fails if the expected dialog never opened; Unexpected is non-empty
                // if a dialog opened with no answer queued for it.
                Assert.True(Answers.AllAnswered);
                Assert.Empty(Answers.Unexpected);
                LeaveTestMode(radio);
            }
        }

        /// <summary>
        /// The same TMBB12 model as the first test, on a page the test's name gives to the TMA
        /// tier; the radio still enters CCTM state first.
        /// </summary>
        [Fact]
        public void ATMBPageThatTheTMBTierDoesNotHandleIsCalibratedByTheTMATier()
        {
            OpenCalibrationFile();
            using (var radio = new GartenoUpgradeApplicationFacade.Tests.RadioStandIn("--his \"TMBB12-H500 0000\""))
            {
                Interrogate(radio);
                ShowPage("usrctlCalTCXO");
                Assert.Equal(ePhoenix_Radio_State.ePhoenix_Radio_CCTM, ((ITransMessage)Engine).PhoenixRadioState);

                Answers.Then(d => Press(d, "OK"));
                Dialogs.All<Button>(Field<Control>("CalibrateTCXO")).Single().PerformClick();
                Application.DoEvents();
                // The stand-in's TCXO is 5 steps of its correction off.
                Assert.Equal("5", Convert.ToString(Transformer.GetValueByUIID("CAL_TX_TCXO", 1)));
                Assert.Equal("5", Dialogs.All<TextBox>(Field<Control>("CAL_TX_TCXO")).Single().Text);
                Assert.True(Answers.AllAnswered);
                Assert.Empty(Answers.Unexpected);
                LeaveTestMode(radio);
            }
        }

        /// <summary>
        /// Runs once for a TMAB32 and once for a TMBB12 model, so the save and reopen path is
        /// checked for both.
        /// </summary>
        [Theory]
        [InlineData("TMAB32-H500 0000")]
        [InlineData("TMBB12-H500 0000")]
        public void WhatTheTCXOPageCalibratesIsSavedAndShownWhenTheFileIsOpenedAgain(string model)
        {
            OpenCalibrationFile();
            using (var radio = new GartenoUpgradeApplicationFacade.Tests.RadioStandIn("--his \"" + model + "\""))
            {
                Interrogate(radio);
                ShowPage("usrctlCalTCXO");
                Answers.Then(d => Press(d, "OK"));
                Dialogs.All<Button>(Field<Control>("CalibrateTCXO")).Single().PerformClick();
                Application.DoEvents();
                // Both TCXO fields are read after calibrating; DoesNotContain needs neither to be
                // left at "0", which shows the calibration wrote both.
                var calibrated = new[] { "CAL_TX_TCXO", "CAL_RX_TCXO" }.Select(f => Dialogs.All<TextBox>(Field<Control>(f)).Single().Text).ToArray();
                Assert.DoesNotContain("0", calibrated);
                // The extension comes from the current tier, so the name matches what Save As
                // writes for either model.
                var file = InFolder("Calibrated." + Transformer.DataFileExtension());
                // Save As is answered in the order it opens its dialogs: OK on a message, an empty
                // entry in the next dialog, then the file path.
                Answers.Then(d => Press(d, Resources.OK));
                Answers.Then(d => Dialogs.Enter(d, string.Empty));
                Answers.Then(d => Dialogs.Enter(d, file));
                Command(Resources.SaveAs);

                // Reopening the saved file means the values compared next come back from the file
                // the test just wrote.
                Open(file);
                // Assert.Equal compares the two sequences element by element, so each field must
                // come back to the same value in the same order.
                Assert.Equal(calibrated, new[] { "CAL_TX_TCXO", "CAL_RX_TCXO" }.Select(f => Convert.ToString(Transformer.GetValueByUIID(f, 1))));
                // The page is shown again so its text boxes are filled from the reopened data.
                ShowPage("usrctlCalTCXO");
                Assert.Equal(calibrated, new[] { "CAL_TX_TCXO", "CAL_RX_TCXO" }.Select(f => Dialogs.All<TextBox>(Field<Control>(f)).Single().Text));
                Assert.True(Answers.AllAnswered);
                Assert.Empty(Answers.Unexpected);
                LeaveTestMode(radio);
            }
        }

        [Fact]
        public void TheMutePageCalibratesFromTheNoiseTheRadioMeasures()
        {
            OpenCalibrationFile();
            using (var radio = new GartenoUpgradeApplicationFacade.Tests.RadioStandIn("--his \"TMAB32-H500 0000\""))
            {
                Interrogate(radio);
                ShowPage("usrctlCalMute");
                Answers.Then(d => Press(d, "OK"));
                Dialogs.All<Button>(Field<Control>("CalibrateMute")).Single().PerformClick();
                Application.DoEvents();
                // The noise calibration point and the narrow band hysteresis both show 20 on the
                // page after calibrating.
                Assert.Equal("20", Dialogs.All<TextBox>(Field<Control>("DB_MUTE_NOISE_CAL_PTS_b")).Single().Text);
                Assert.Equal("20", Dialogs.All<TextBox>(Field<Control>("CAL_SQUELCH_HISTERESIS_NARROW_BAND")).Single().Text);
                // The stand-in's noise floor of -121.1 dBm gives the narrow band's 8 dB level.
                Assert.Equal("339", Convert.ToString(Transformer.GetValueByUIID("CAL_MUTE_NOISE_READINGS", 1)));

                // Each band's hystereses at 8, 12 and 20 dB are saved and read again.
                var bands = new[] { "CAL_SQUELCH_HISTERESIS_NARROW_BAND", "CAL_SQUELCH_HISTERESIS_MEDIUM_BAND", "CAL_SQUELCH_HISTERESIS_WIDE_BAND" };
                // Saved and reopened as in the TCXO test, with the same three answers to Save As
                // in the same order.
                var file = InFolder("Calibrated." + Transformer.DataFileExtension());
                Answers.Then(d => Press(d, Resources.OK));
                Answers.Then(d => Dialogs.Enter(d, string.Empty));
                Answers.Then(d => Dialogs.Enter(d, file));
                Command(Resources.SaveAs);
                Open(file);
                // Records 1 to 3 of each band field must read 20, 30 and 40 after reopening; the
                // page's text box then shows the first record, 20, for every band.
                Assert.All(bands, band => Assert.Equal(new[] { "20", "30", "40" }, Enumerable.Range(1, 3).Select(r => Convert.ToString(Transformer.GetValueByUIID(band, r)))));
                ShowPage("usrctlCalMute");
                Assert.All(bands, band => Assert.Equal("20", Dialogs.All<TextBox>(Field<Control>(band)).Single().Text));
                Assert.True(Answers.AllAnswered);
                Assert.Empty(Answers.Unexpected);
                LeaveTestMode(radio);
            }
        }

        /// <summary>
        /// Entering 250 as the standby current and pressing Set gives target currents A of 270 and
        /// D of 330, that is 20 and 80 above it; no dialog is expected, so no answer is queued.
        /// </summary>
        [Fact]
        public void TheFinalGateBiasPageSetsItsTargetCurrentsFromTheStandbyCurrent()
        {
            OpenCalibrationFile();
            using (var radio = new GartenoUpgradeApplicationFacade.Tests.RadioStandIn("--his \"TMAB32-H500 0000\""))
            {
                Interrogate(radio);
                ShowPage("usrctlCalFinalGateBias1");
                // The control type is checked first, so a page that failed to open fails here
                // rather than in the field lookups below.
                Assert.Equal("usrctlCalFinalGateBias1", Window.LoadedUsrControl.GetType().Name);
                Edit(Dialogs.All<TextBox>(Field<Control>("Bias1StandbyCurrent")).Single(), "250");
                var set = Dialogs.All<Button>(Field<Control>("cmdSetBias1StandbyCurrent")).Single();
                // The button's text is checked so the test clicks the Set button a user sees.
                Assert.Equal("Set", set.Text);
                set.PerformClick();
                Application.DoEvents();
                Assert.Equal("270", Dialogs.All<TextBox>(Field<Control>("Bias1TargetCurrentA")).Single().Text);
                Assert.Equal("330", Dialogs.All<TextBox>(Field<Control>("Bias1TargetCurrentD")).Single().Text);
                Assert.Empty(Answers.Unexpected);
                LeaveTestMode(radio);
            }
        }

        /// <summary>
        /// LayoutTests.Misplaced lists the controls it finds out of place; both the whole page and
        /// its instruction field must have none.
        /// </summary>
        [Fact]
        public void ACalibrationPageShowsItsInstructionsAndTheirStepButtonsWithinThePage()
        {
            OpenCalibrationFile();
            using (var radio = new GartenoUpgradeApplicationFacade.Tests.RadioStandIn("--his \"TMAB32-H500 0000\""))
            {
                Interrogate(radio);
                ShowPage("usrctlCalTCXO");
                Assert.Empty(LayoutTests.Misplaced(Window.LoadedUsrControl));
                Assert.Empty(LayoutTests.Misplaced(Field<Control>("FldCalInstructions1")));
                LeaveTestMode(radio);
            }
        }

        /// <summary>
        /// The OK answer is queued before ShowPage because the warning appears while the page is
        /// being opened.
        /// </summary>
        [Fact]
        public void TheTMBPowerControlPageReadsWhetherTheRadioHasASecondFinalBias()
        {
            OpenCalibrationFile();
            using (var radio = new GartenoUpgradeApplicationFacade.Tests.RadioStandIn("--his \"TMBB12-H500 0000\""))
            {
                Interrogate(radio);
                // A radio with a second final bias: the page first warns that its bias steps come first.
                Answers.Then(d => Press(d, "OK"));
                ShowPage("usrctlCalTxPowerControl");
                Assert.Equal("usrctlCalTxPowerControl", Window.LoadedUsrControl.GetType().Name);
                Assert.True(Answers.AllAnswered);
                Assert.Empty(Answers.Unexpected);
                LeaveTestMode(radio);
            }
        }

        /// <summary>
        /// No RadioStandIn is started; the port setting names a path in the test folder with no
        /// radio behind it. The queued OK takes the message shown instead of the page, and
        /// LoadedUsrControl stays null.
        /// </summary>
        [Fact]
        public void ACalibrationPageDoesNotOpenWhenTheRadioDoesNotAnswer()
        {
            OpenCalibrationFile();
            Transformer.SaveSetting("CommPort", InFolder("NoRadio"));
            Answers.Then(d => Press(d, "OK"));
            ShowPage("usrctlCalTCXO");

            Assert.Null(Window.LoadedUsrControl);
            Assert.True(Answers.AllAnswered);
            Assert.Empty(Answers.Unexpected);
        }
    }
}
