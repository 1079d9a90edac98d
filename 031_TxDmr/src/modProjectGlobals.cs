/*
 * Checks a selected value against a current maximum and tells the user when it is exceeded, either
 * with a plain message or with a yes/no offer to reset the field to its default.
 */
namespace TxDmr
{
    /// <summary>
    /// Shared helper class with no state.
    /// </summary>
    static class modProjectGlobals
    {
        /// <summary>
        /// Validations for dependent item and field for value settings
        /// </summary>
        /// <param name="dependentFieldName">The dependent field name.</param>
        /// <param name="fieldId">The field id.</param>
        /// <param name="fieldName">The field name.</param>
        /// <param name="curMaximumValue">The cur maximum value.</param>
        /// <param name="selectedValue">The selected value.</param>
        /// <param name="sourceDependentField">The source dependent field.</param>
        /// <param name="reset">if set to <c>true</c> [reset].</param>
        /// <param name="itemNum">The inum.</param>
        /// <param name="recordNr">The record nr.</param>
        /// <returns></returns>
        public static bool ValidateMaxValue(Types.Itier tier,string dependentFieldName, string fieldId, string fieldName, int curMaximumValue, int selectedValue, string sourceDependentField, bool reset = false, int itemNum=-1, int recordNr=-1)
        {
            string messageText;
            // Check the Value
            bool isValidValue = true;

            // The check is strictly greater-than. With a maximum of 8, a value of 8 passes and 10
            // fails.
            if (selectedValue > curMaximumValue)
            {
                isValidValue = false;
                // With no source dependent field, the message says the value cannot exceed the
                // maximum for the chosen dependent field. Otherwise it says the value cannot
                // change because the source field limits it.
                if (string.IsNullOrEmpty(sourceDependentField))
                {
                    messageText =
                        TerminalSupportSoftwareResources.Properties.Resources.
                            The_Tk0_CannotBeGreaterThan_Tk1_ForTheChosen_Tk2_Value;
                }
                else
                {
                    messageText =
                        TerminalSupportSoftwareResources.Properties.Resources.
                        The_Tk0_CannotBeChangedBecauseTheDependentField_Tk1_MustHaveValuesOf_Tk2_OrLower;
                }
                string[] braInfoMessageArgs;

                // The token order follows the message chosen above. The source-field message takes
                // source field, field name, maximum; the other takes field name, maximum,
                // dependent field name.
                if (!string.IsNullOrEmpty(sourceDependentField))
                {
                    braInfoMessageArgs = new[] { sourceDependentField, fieldName, curMaximumValue.ToString() };
                }
                else
                {
                    braInfoMessageArgs = new[] { fieldName, curMaximumValue.ToString(), dependentFieldName };
                }

                // In reset mode the prepared message and arguments go unused. The reset path reads
                // Items[itemNum] and resets recordNr, so callers who set reset must pass real
                // values for both instead of the -1 defaults.
                if (reset)
                {
                    var response = tier.Messenger.MsgBox(
                        TerminalSupportSoftwareResources.Properties.Resources.
                            The_Tk0_CannotBeGreaterThan_Tk1_ForTheChosen_Tk2_ValueDoYouWishToContinueAndResetThe_Tk0_ToItsDefaul,
                        Microsoft.VisualBasic.MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Information,
                        new[] { fieldName, curMaximumValue.ToString(), dependentFieldName, ((Types.IPartitionReader)tier.CurrentProvider).Items[itemNum].Fields[fieldId].DefaultValueLong.ToString() });
               
                    // A Yes resets the field to its default and returns true, so the caller treats
                    // the value as now valid. A No falls through and returns false.
                    if (response == Microsoft.VisualBasic.MsgBoxResult.Yes)
                    {
                        ((Types.IPartitionReader)tier.CurrentProvider).Items[itemNum].Fields[fieldId].ResetToDefault(recordNr);
                        return true;
                    }
                }
                else
                {
                    // Non-reset path: only warns, changes nothing, and the method returns false.
                    tier.Messenger.MsgBox(messageText, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, braInfoMessageArgs);
                }
            }

            // True only when the value was within the maximum, or after an accepted reset, which
            // returns early.
            return isValidValue;
        }
    }
}
