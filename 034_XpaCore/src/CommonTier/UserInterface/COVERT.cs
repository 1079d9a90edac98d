/*
 * Fills function key slots 2 and 3 with control-head actions for covert-mode illumination and
 * covert-mode toggle, and gives both the same label.
 */
using Garteno.DataSchema;

namespace XpaCore.CommonTier.UserInterface
{
    public class Covert
    {
        /// <summary>
        /// The label is the combo-label entry at uiAction for this field and mode; the array needs
        /// at least four elements.
        /// </summary>
        public virtual void GetRawFunctionKeyActionForCovert(Types.IdbField functionKeyField, rdclcm_uiOpMode_t opMode, int uiAction, FunctionKeyRawData[] functionKeyData, FunctionKeys functionKey)
        {
            functionKeyData[2].actionType = rdclcm_proxyActionType_t.UICMPA_CONTROL_HEAD;
            functionKeyData[2].headAction = uicmpa_uiProgrammableActionType_t.UICMPA_COVERT_MODE_ILLUMINATE;
            functionKeyData[2].Label = functionKey.FunctionKeyComboLabels(functionKeyField, opMode)[uiAction];

            functionKeyData[3].actionType = rdclcm_proxyActionType_t.UICMPA_CONTROL_HEAD;
            functionKeyData[3].headAction = uicmpa_uiProgrammableActionType_t.UICMPA_COVERT_MODE_TOGGLE;
            functionKeyData[3].Label = functionKey.FunctionKeyComboLabels(functionKeyField, opMode)[uiAction];
        }
    }
}
