/*
 * Rewrites stored digital IO actions in two provider items. In the locals item, any input
 * activation or deactivation action equal to the radio-check value becomes undefined. In the SIO
 * item, any output action equal to the THSD indication value becomes RSSI. ResetThsdActions calls
 * ClearAction once per field and shows a single information message if at least one record was
 * rewritten.
 */
using System.Linq;
using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources;
using Types;

namespace Tiers.TxDmr
{
    public class ProgrammableIO : T8200.clsProgIOBase
    {
        public void ResetThsdActions(Iprovider provider, ITransMessage messenger)
        {
            var localItems = provider.Items[(int)ItemNo.DSDBM_LOCALS];
            var sioItems = provider.Items[(int)ItemNo.DSDBM_SIO];

            // Because | does not short-circuit, every field is cleared in this call even when an
            // earlier field reports a reset.
            if (ClearAction(localItems.Fields["DigitalIOInputActivationAction"], (int)uicm_digitalInputAction_t.UICM_DIGITAL_INPUT_ACTION_RADIO_CHECK, (int)uicm_digitalInputAction_t.UICM_DIGITAL_INPUT_ACTION_UNDEFINED) |
                ClearAction(localItems.Fields["DigitalIOInputDeactivationAction"], (int)uicm_digitalInputAction_t.UICM_DIGITAL_INPUT_ACTION_RADIO_CHECK, (int)uicm_digitalInputAction_t.UICM_DIGITAL_INPUT_ACTION_UNDEFINED) |
                ClearAction(sioItems.Fields["DigitalIOOutputAction"], (int)itsp_mobileOutputAction_t.IOHP_MOBILE_DIGITAL_OUTPUT_ACTION_THSD_INDICATION, (int)itsp_mobileOutputAction_t.IOHP_MOBILE_DIGITAL_OUTPUT_ACTION_RSSI))
            {
                messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThsdProgrammableIoActionsHaveBeenReset, MsgBoxStyle.Information);
            }
        }

        /// <summary>
        /// Walks every record number of the field and overwrites each value equal to actionToFind
        /// with actionToReplace. It returns true if at least one record was rewritten. A field with
        /// no records, or with no matching value, is left unchanged and returns false.
        /// </summary>
        private bool ClearAction(IdbField field, int actionToFind, int actionToReplace)
        {
            var actionReset = false;
            var recordNumbers = field.RecordNumbers.Where(record => field.get_ValueLong(record) == actionToFind);

            foreach (var recordNumber in recordNumbers)
            {
                actionReset = true;
                field.set_ValueLong(recordNumber, actionToReplace);
            }

            return actionReset;
        }
    }
}
