/*
 * Inspects and rewrites programmable input and output action fields held in provider items 55 and
 * 56. A lookup helper reports whether an input activation action is configured. The user status
 * check uses that helper to warn and reject when any of four status actions is set. The reset path
 * uses one shared replace helper to turn every take-this-space input activation, input
 * deactivation and output action into its matching no-action value, and it shows a single notice
 * if anything changed.
 */
using System.Collections.Generic;
using System.Linq;
using TerminalSupportSoftwareResources;
using T8200;
using XpaCore;
using Microsoft.VisualBasic;

namespace TxDmr
{
    public class ProgrammableIO : clsProgIOBase
    {
        public bool IsInputActionSetInRaw(Types.Iprovider provider, uiprio_inputTriggeredActions_t inputAction)
        {
            // FindMatchesLong fills this array with the matching records, but only its boolean
            // result is used here.
            int[] indices = { };
            // Only care if present, discard records
            return (provider.Items[55]).Fields["DigitalIOInputActivationAction"].FindMatchesLong((int)inputAction, ref indices);
        }

         public bool CheckForUserStatusAction(Types.Iprovider sourceProvider, Types.ITransMessage messenger)
        {
            // Only allow action to remain if button(s) is configured
            if (IsInputActionSetInRaw(sourceProvider, uiprio_inputTriggeredActions_t.uiprio_inputTrigActStatus1) ||
                IsInputActionSetInRaw(sourceProvider, uiprio_inputTriggeredActions_t.uiprio_inputTrigActStatus2) ||
                IsInputActionSetInRaw(sourceProvider, uiprio_inputTriggeredActions_t.uiprio_inputTrigActStatus3) ||
                IsInputActionSetInRaw(sourceProvider, uiprio_inputTriggeredActions_t.uiprio_inputTrigActStatus4))
            {
                messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheUserStatusInputProgrammableInputActionsNotSupported, MsgBoxStyle.Exclamation);
                return false;
            }
            return true;
        }

        public void ResetThsdActions(Types.Iprovider provider, Types.ITransMessage messenger)
        {
            Types.IdbItem item55 = provider.Items[55];
            Types.IdbItem item56 = provider.Items[56];

            // The non-short-circuit | makes all three fields get cleared even after an earlier one
            // reports a change; with || the later fields would be skipped once one returned true.
            if (ClearAction(item55.Fields["DigitalIOInputActivationAction"], (int)uiprio_inputTriggeredActions_t.uiprio_inputTrigActTakeThisSpace, (int)uiprio_inputTriggeredActions_t.uiprio_inputTrigNoAction) |
                ClearAction(item55.Fields["DigitalIOInputDeactivationAction"], (int)uiprio_inputTriggeredActions_t.uiprio_inputTrigActTakeThisSpace, (int)uiprio_inputTriggeredActions_t.uiprio_inputTrigNoAction) |
                ClearAction(item56.Fields["DigitalIOOutputAction"], (int)uiprio_outputTriggeredActions_t.uiprio_outputTrigActTakeOutputSpace, (int)uiprio_outputTriggeredActions_t.uiprio_outputTrigNoOutputAction))
            {
                messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThsdProgrammableIoActionsHaveBeenReset, MsgBoxStyle.Information);
            }
        }
        private bool ClearAction(Types.IdbField field, int actionToFind, int actionToReplace)
        {
            bool bStatus = false;
            // Deferred query: each value is tested as the loop reaches its record. Example: values
            // [TakeThisSpace, 7, TakeThisSpace] become [replacement, 7, replacement] and the
            // method returns true; with no match nothing is written and it returns false.
            IEnumerable<int> entireInactiveList = field.RecordNumbers.Where(record => field.get_ValueLong(record) == actionToFind);

            foreach (int record in entireInactiveList)
            {
                bStatus = true;
                field.set_ValueLong(record, actionToReplace);
            }
            return bStatus;
        }

    }
}
