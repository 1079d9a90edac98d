/*
 * Checks the selcall settings of one record in the tier's current provider. ValidateRmrBurst
 * compares a newly entered RMR burst or receive decode sequence with its stored counterpart, and
 * asks the user to confirm when they match. The two tone-change handlers rewrite the dialling
 * burst strings when a repeat or group tone changes. All methods work on record lngRec of
 * partition items 29 and 31, read through objTier.CurrentProvider. The tone handlers take the
 * stored tone as the old value, so they only change anything when called before the new tone is
 * written.
 */
using System;
using Garteno.XpaPublicInterface;
using Types;
using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources.Properties;

namespace Tiers.T8200
{

class clsSelcallIdentity
{


    //---
    // description:
    //   When a burst changes, validate it to check if it's the same of one
    //   of the time sequence. if true, you should inform the user.
    // parameters:
    //   vntValue - new value provided by the field.
    //
    public bool ValidateRmrBurst(Itier objTier, string strUIID, int lngRec,
            object vntValue)
    {

        // Each switch case fills only the values it needs, and the rest keep their initial empty
        // value.
        string vntRMRBurstValue = string.Empty;
        string vntRxDecode1BurstValue = string.Empty;
        string vntRxDecode2BurstValue = string.Empty;
        string vntRxSequenceLabel = string.Empty;
        string vntRxSequenceLabel2 = string.Empty;

        string vntMessageToShow = Resources
                .TheValueOf_Tk0_IsTheSameAsTheValueOf_Tk1_SoYouWillNeverReceiveTheRmrCallYouShouldChangeOneOfTheseSeq;
        string[] vntRxSeq = null;

        string vntRMRBurstLabel = objTier.Messenger.GetFieldLabel("RMRBurst_t9k");

        Types.IdbItem objDBM_TASK_TYPE_AUDIO_CONFIG =
            ((Types.IPartitionReader)objTier.CurrentProvider).Items[29];

        // The field being edited supplies its new value from vntValue, while the other side of
        // each comparison is read, trimmed, from the stored derived fields of record lngRec.
        switch (strUIID)
        {
            // Only this case fills vntRxDecode2BurstValue and the second label, so only an RMR
            // burst edit is checked against both decode sequences.
            case "RMRBurst_t9k":

                vntRMRBurstValue =
                    Strings.Trim(Convert.ToString(vntValue));
                vntRxDecode1BurstValue =
                    Strings.Trim(objDBM_TASK_TYPE_AUDIO_CONFIG.Fields["DerivedRxDecode1"].get_ValueString(lngRec));
                vntRxSequenceLabel =
                    objTier.Messenger.GetFieldLabel("RxDecodeSeq1_t9k");
                vntRxSequenceLabel2 = objTier.Messenger.GetFieldLabel("RxDecodeSeq2_t9k");
                vntRxDecode2BurstValue =
                    Strings.Trim(objDBM_TASK_TYPE_AUDIO_CONFIG.Fields["DerivedRxDecode2"].get_ValueString(lngRec));
                break;

            case "RxDecodeSeq1_t9k":
                vntRMRBurstValue = Strings.Trim(objDBM_TASK_TYPE_AUDIO_CONFIG.Fields["DerivedRMRBurst"].get_ValueString(lngRec));
                vntRxDecode1BurstValue = Strings.Trim(Convert.ToString(vntValue));
                vntRxSequenceLabel = objTier.Messenger.GetFieldLabel("RxDecodeSeq1_t9k");
                break;

            // The new value goes into vntRxDecode1BurstValue and the Seq2 label into
            // vntRxSequenceLabel, so the first comparison below checks it against the RMR burst.
            case "RxDecodeSeq2_t9k":

                vntRMRBurstValue = Strings.Trim(objDBM_TASK_TYPE_AUDIO_CONFIG.Fields["DerivedRMRBurst"].get_ValueString(lngRec));
                vntRxDecode1BurstValue =
                    Strings.Trim(Convert.ToString(vntValue));
                vntRxSequenceLabel = objTier.Messenger.GetFieldLabel("RxDecodeSeq2_t9k");
                break;
        }

        // Compare the burst value with RxDecodeSeq1
        if (Strings.StrComp(vntRMRBurstValue, vntRxDecode1BurstValue,
                CompareMethod.Binary) == 0)
        {

            // The two labels are passed to MsgBox as the message arguments, RMR burst label first.
            vntRxSeq = new string[] {vntRMRBurstLabel, vntRxSequenceLabel};

        }
        // Compare the burst value with RxDecodeSeq2
        if (vntRxSeq == null && !(string.IsNullOrEmpty(vntRxDecode2BurstValue)) &&
            Strings.StrComp(vntRMRBurstValue, vntRxDecode2BurstValue,
                CompareMethod.Binary) == 0)
        {

            // This runs only when decode 1 did not match, so a match on decode 1 takes priority.
            vntRxSeq = new string[] {vntRMRBurstLabel, vntRxSequenceLabel2};
        }
        if (vntRxSeq != null)
        {
            // Show a Yes/No mensagem asking if he is sure he wants to do this.
            if (objTier.Messenger.MsgBox(vntMessageToShow, MsgBoxStyle.Information | MsgBoxStyle.YesNo, vntRxSeq) ==
                MsgBoxResult.No)
            {
                // False is returned only when the user answers No; every other path returns true
                // and the change stands.
                return false;
            }
        }
        return true;
    }

    public bool OnChangeRepeatTone(Itier objTier, int lngTone, int lngRec)
    {
        // The tone still stored for the record is taken as the old tone; if it already equals
        // lngTone, the replacement changes nothing.
        int existingTone = ((Types.IPartitionReader)objTier.CurrentProvider).Items[31].Fields["RepeatTone"].get_ValueLong(lngRec);
        this.ReplaceToneCallDialling(objTier, existingTone, lngTone, lngRec);
        // Always returns true, whatever the burst fields contained.
        return true;
    }

    public bool OnChangeGroupTone(Itier objTier, int lngTone, int lngRec)
    {
        int existingTone = ((Types.IPartitionReader)objTier.CurrentProvider).Items[31].Fields["GroupTone"].get_ValueLong(lngRec);
        this.ReplaceToneCallDialling(objTier, existingTone, lngTone, lngRec);
        return true;
    }

    /// <summary>
    /// The tone sequences in the Dialling items uses chars instead of the ints so...
    /// Replace the string using the mapped value.
    /// </summary>
    private void ReplaceToneCallDialling(Itier objTier, int lngOldTone, int lngNewTone, int lngRec)
    {
        // Burst fields hold tone characters, not numbers, so both tones are mapped first; if the
        // old tone maps to "A" and the new one to "B", a burst "1A2A" becomes "1B2B".
        string newTone = TierSupport.gobjLocalTier.SelcallUtils.ToneToChar(lngNewTone);
        string oldTone = TierSupport.gobjLocalTier.SelcallUtils.ToneToChar(lngOldTone);
        Types.IdbItem selcallDiallingTable = ((Types.IPartitionReader)objTier.CurrentProvider).Items[29];

        Types.IdbField repeaterBurstField = selcallDiallingTable.Fields["DSDBM_SELCALL_DIALLING_REPEATER_BURST"];
        // A start of 1 and a count of -1 replace every occurrence of the old character with a
        // case-sensitive match, and the same rewrite is applied to the caller ID and TX call
        // bursts below.
        repeaterBurstField.set_ValueString(lngRec, Strings.Replace(repeaterBurstField.get_ValueString(lngRec), oldTone, newTone, 1, -1, CompareMethod.Binary));

        Types.IdbField callerIdBurstField = selcallDiallingTable.Fields["DSDBM_SELCALL_DIALLING_CALLER_ID_BURST"];
        callerIdBurstField.set_ValueString(lngRec, Strings.Replace(callerIdBurstField.get_ValueString(lngRec), oldTone, newTone, 1, -1, CompareMethod.Binary));

        Types.IdbField txCallBurstField = selcallDiallingTable.Fields["DSDBM_SELCALL_DIALLING_TX_CALL_BURST"];
        txCallBurstField.set_ValueString(lngRec, Strings.Replace(txCallBurstField.get_ValueString(lngRec), oldTone, newTone, 1, -1, CompareMethod.Binary));
    }
}

}
