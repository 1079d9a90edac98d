/*
 * Finds every function key whose action code is one of the two constants, builds a readable list
 * of those keys and asks the user whether to reset them. On Yes, each collected key's action is
 * set to 0 and the result is true. On No, nothing changes and the result is false. When no key
 * matches, no prompt is shown and the result is true.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using TerminalSupportSoftwareResources;
using Types;
using XpaCore;
using Garteno.DataSchema;
using Microsoft.VisualBasic;
using System.Linq;

namespace Tiers.T8100
{
    static class modvalUIPreference
    {
        private const int FunctionKeySignallingAction = 204;
        private const int FunctionKeyTalkgroupAction = 207;

        public static bool ValidateFuncKey(Itier objTier)
        {
            bool blnValid = false;
            string tmpMesg = string.Empty;
            // Message string
            string Netname = string.Empty;
            MsgBoxResult Response = 0x0;
            string itemSty1 = string.Empty;
            // The string Full or Abb type
            string itemSty3 = string.Empty;
            // The string [MPT] / [Conventional]
            string itemSty4 = string.Empty;
            // The string all 3 together
            List<Garteno.DataSchema.Torso.FunctionKeyAction> lstFunKeytoSet = new List<Garteno.DataSchema.Torso.FunctionKeyAction>();
            blnValid = true;
            // Check that function keys are valid
            Garteno.DataSchema.Torso.DSDBM_FUNCTION_KEYS_UI dbiFuncKey = objTier.CurrentProvider.Torso().DSDBM_FUNCTION_KEYS_UI;
            foreach (Garteno.DataSchema.Torso.FunctionKeyAction funKey in dbiFuncKey.AllActions)
            {
                Garteno.DataSchema.Torso.DSDBM_FUNCTION_KEYS_UIRow drFuncKey = funKey.Row;
                if ((int)funKey.Action == FunctionKeySignallingAction || (int)funKey.Action == FunctionKeyTalkgroupAction)
                {
                    itemSty1 = dbiFuncKey.DSDBM_KEY_ID.GetEnumString((int)drFuncKey.DSDBM_KEY_ID);
                    // Conventional/P25 is tested before MPT/DMR trunked, so a key matching both
                    // gets the [Conventional] prefix.
                    if (drFuncKey.IsConventionalOrP25)
                        itemSty1 = "[Conventional] Function " + itemSty1;
                    else if (drFuncKey.IsMptOrDmrTrunked)
                        itemSty1 = "[MPT] Function " + itemSty1;
                    else
                        itemSty1 = "Function " + itemSty1;

                    // Every label is prefixed with " and ", so the list starts with a separator
                    // that is trimmed when the prompt is built.
                    Netname = Netname + " and " + itemSty1;
                    lstFunKeytoSet.Add(funKey);
                }
            }
            if (lstFunKeytoSet.Count() != 0)
            {
                tmpMesg = Properties.Resources.ChangingThisValueWillSet_Tk0_BackToNone_Tk1_DoYouStillWantToContinue;
                // Mid from position 5 removes the leading " and" but keeps its trailing space,
                // e.g. " and Function 1 and Function 2" becomes " Function 1 and Function 2". A
                // carriage return fills the second placeholder.
                Response = objTier.Messenger.MsgBox(tmpMesg, MsgBoxStyle.YesNo | MsgBoxStyle.Information, Strings.Mid(Netname, 5), '\r'.ToString());
                if (Response == MsgBoxResult.Yes)
                {
                    // Only the keys collected above are reset, and only after a Yes answer.
                    lstFunKeytoSet.ForEach(f => f.Action = 0);
                }
                else
                {
                    blnValid = false;
                }
            }
            return blnValid;
        }
    }
}
