/*
 * Fills function key slot 1 with hush-button off and slot 0 with hush-button on, both as
 * control-head actions with the same label.
 */
using Garteno.DataSchema;

namespace XpaCore.CommonTier.UserInterface
{
    public class Hush
    {
        /// <summary>
        /// The label is the combo-label entry at uiAction; the array needs at least two elements.
        /// </summary>
        public virtual void GetRawFunctionKeyActionForHush(Types.IdbField functionKeyField, rdclcm_uiOpMode_t opMode, int uiAction, FunctionKeyRawData[] functionKeyData, FunctionKeys functionKey)
        {
            functionKeyData[1].actionType = rdclcm_proxyActionType_t.UICMPA_CONTROL_HEAD;
            functionKeyData[1].headAction = uicmpa_uiProgrammableActionType_t.UICMPA_HUSH_BUTTON_OFF;
            functionKeyData[1].Label = functionKey.FunctionKeyComboLabels(functionKeyField, opMode)[uiAction];

            functionKeyData[0].actionType = rdclcm_proxyActionType_t.UICMPA_CONTROL_HEAD;
            functionKeyData[0].headAction = uicmpa_uiProgrammableActionType_t.UICMPA_HUSH_BUTTON_ON;
            functionKeyData[0].Label = functionKey.FunctionKeyComboLabels(functionKeyField, opMode)[uiAction];
        }
    }
}
