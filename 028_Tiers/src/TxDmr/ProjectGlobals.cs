/*
 * Checks a value chosen for one field against the maximum that another field allows, and tells the
 * user when the value is too high. A value above the maximum gives false, unless reset is true and
 * the user agrees to reset the field to its default, which gives true. Example: with
 * curMaximumValue 8, a selectedValue of 8 passes and 9 fails.
 */
using Tiers.CommonTierBase;
using Types;
using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources.Properties;

namespace Tiers.TxDmr
{
    static class ProjectGlobals
    {
        public static bool ValidateMaxValue(Itier tier, string dependentFieldName, string fieldId, string fieldName, int curMaximumValue, int selectedValue, string sourceDependentField, bool reset = false, int itemNum = -1, int recordNr = -1)
        {
            // The result starts as true, and only a value above the maximum changes it.
            bool retVal = true;
            string message = TerminalSupportSoftwareResources.Properties.Resources.The_Tk0_CannotBeGreaterThan_Tk1_ForTheChosen_Tk2_Value;
            string resetMessage = TerminalSupportSoftwareResources.Properties.Resources.The_Tk0_CannotBeGreaterThan_Tk1_ForTheChosen_Tk2_ValueDoYouWishToContinueAndResetThe_Tk0_ToItsDefaul;
            string[] args = null;

            // The test is strictly greater than, so a value equal to the maximum is accepted.
            if (selectedValue > curMaximumValue)
            {
                retVal = false;
                // A named source dependent field switches to wording that says this field cannot
                // change, with arguments in the order {source, field, max}; otherwise the order is
                // {field, max, dependent}.
                if (!string.IsNullOrEmpty(sourceDependentField))
                {
                    message = TerminalSupportSoftwareResources.Properties.Resources.The_Tk0_CannotBeChangedBecauseTheDependentField_Tk1_MustHaveValuesOf_Tk2_OrLower;
                    args = new string[] { sourceDependentField, fieldName, curMaximumValue.ToString() };
                }
                else
                {
                    args = new string[] { fieldName, curMaximumValue.ToString(), dependentFieldName };
                }

                if (reset)
                {
                    // The reset prompt takes its own arguments, the field's default last; itemNum
                    // and recordNr must be valid when reset is true, since the defaults of -1 are
                    // used as they are.
                    if (tier.Messenger.MsgBox(resetMessage, MsgBoxStyle.YesNo | MsgBoxStyle.Information, fieldName, curMaximumValue.ToString(), dependentFieldName, tier.CurrentProvider.Items[itemNum].Fields[fieldId].DefaultValueLong.ToString()) == MsgBoxResult.Yes)
                    {
                        // Once the field is reset, the value counts as valid and true is returned;
                        // a No answer falls through and returns false.
                        tier.CurrentProvider.Items[itemNum].Fields[fieldId].ResetToDefault(recordNr);
                        return true;
                    }
                }
                else
                {
                    // The exclamation message only informs the user, and retVal stays false.
                    tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation, args);
                }
            }

            return retVal;
        }
    }
}
