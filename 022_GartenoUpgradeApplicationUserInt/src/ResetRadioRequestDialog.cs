/*
 * Shows a fixed-size modal wait that ends with OK when the power-cycle manager reports a restart,
 * either through its event or through the wait started once the form is shown. The form subscribes
 * to the manager in its constructor and unsubscribes in Dispose, so a disposed dialog stops
 * reacting to it.
 */
using System;
using System.Windows.Forms;
using Garteno.Protocols.UpgradeApplication;
using Resources = UpgradeApplicationResources.Properties.Resources;

namespace Garteno.UpgradeApplication.UserInterface
{
    /// <summary>
    /// Asks the user to power cycle the radio, and closes (OK) when the radio has restarted; Cancel
    /// gives up the wait.
    /// </summary>
    public class ResetRadioRequestDialog : Form
    {
        private readonly ManualPowerCycleManager _powerCycleManager;

        public ResetRadioRequestDialog(ManualPowerCycleManager powerCycleManager)
        {
            _powerCycleManager = powerCycleManager;
            Text = Resources.ResetRadioRequestDialogTitle;
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterParent;
            MinimizeBox = false;
            MaximizeBox = false;
            ClientSize = new System.Drawing.Size(360, 110);

            // WaitForUpgradeMode gets its own text; any other type gets the power-cycle text with
            // a line break put in at its {0}.
            var message = powerCycleManager.PowerCycleType == ManualPowerCycleType.WaitForUpgradeMode
                ? Resources.ResetRadioRequestDialogUpgradeMode
                : string.Format(Resources.ResetRadioRequestDialogPowerCycle, Environment.NewLine);
            var label = new Label { Text = message, Left = 12, Top = 12, Width = 336, Height = 50 };
            var cancel = new Button { Text = Resources.Cancel, DialogResult = DialogResult.Cancel, Left = 273, Top = 72 };
            Controls.AddRange(new Control[] { label, cancel });
            CancelButton = cancel;

            _powerCycleManager.RadioResetOccured += PowerCycleManager_RadioResetOccured;
            Shown += (s, e) =>
            {
                // Running in Shown means the window is visible before WaitForAction(0) is called;
                // a true result closes the dialog with OK at once.
                if (_powerCycleManager.WaitForAction(0))
                {
                    DialogResult = DialogResult.OK;
                }
            };
        }

        private void PowerCycleManager_RadioResetOccured(object sender, EventArgs e)
        {
            if (IsHandleCreated)
            {
                // BeginInvoke sets the result on the form's own thread and needs a window handle,
                // so an event that comes before the handle exists is dropped.
                BeginInvoke((Action) (() => DialogResult = DialogResult.OK));
            }
        }

        protected override void Dispose(bool disposing)
        {
            _powerCycleManager.RadioResetOccured -= PowerCycleManager_RadioResetOccured;
            base.Dispose(disposing);
        }
    }
}
