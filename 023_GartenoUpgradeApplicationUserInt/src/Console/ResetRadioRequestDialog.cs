/*
 * Blocking console prompt shown while a manual power cycle is awaited. The constructor subscribes
 * to the manager's reset event and prints an instruction chosen by the power-cycle type. It then
 * polls every 100 ms until the event fires or a key is pressed, and records in CancelAction
 * whether the user gave up first.
 */
using System;
using System.Threading;
using Garteno.Protocols.UpgradeApplication;

namespace Garteno.UpgradeApplication.UserInterface.Console
{
    public class ResetRadioRequestDialog
    {
        public bool CancelAction { get; private set; }

        public ResetRadioRequestDialog(ManualPowerCycleManager powerCycleManager)
        {
            CancelAction = false;
            powerCycleManager.RadioResetOccured += PowerCycleRequiredEventArgs_RadioReset;

            switch (powerCycleManager.PowerCycleType)
            {
                case ManualPowerCycleType.WaitForLoginPrompt:
                    System.Console.WriteLine(string.Format(UpgradeApplicationResources.Properties.Resources.ResetRadioRequestDialogPowerCycle, Environment.NewLine));
                    break;
                case ManualPowerCycleType.WaitForUpgradeMode:
                    System.Console.WriteLine(UpgradeApplicationResources.Properties.Resources.ResetRadioRequestDialogUpgradeMode);
                    break;
            }
            System.Console.WriteLine("Press a key to cancel...");

            // The reset event can be raised on another thread, so the flag it sets is volatile and
            // re-read on each pass.
            while (!_radioHasBeenReset && !System.Console.KeyAvailable)
            {
                Thread.Sleep(100);
            }

            // If the reset and a keypress both arrive, the reset wins and the action is not
            // cancelled.
            CancelAction = !_radioHasBeenReset;
            // Consumes the pending key so it does not stay in the input buffer for later reads.
            if (System.Console.KeyAvailable)
            {
                System.Console.ReadKey();
            }
        }

        /// <summary>
        /// Written only by the reset handler and read by the polling loop in the constructor.
        /// </summary>
        private volatile bool _radioHasBeenReset = false;

        private void PowerCycleRequiredEventArgs_RadioReset(object sender, EventArgs e)
        {
            _radioHasBeenReset = true;
        }
    }
} 
