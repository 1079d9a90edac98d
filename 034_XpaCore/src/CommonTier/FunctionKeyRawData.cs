using Garteno.DataSchema;

using Types;

namespace XpaCore.CommonTier
{
    /// <summary>
    /// Virtualization data for the Function Key field set
    /// There are multiple such structures throughout the platform. Fields are added as and when required, and there is no
    /// formal specification here
    /// </summary>
	public struct FunctionKeyRawData
	{
		public rdclcm_proxyActionType_t actionType;
        public uicmpa_uiProgrammableActionType_t headAction;
        public uicmpa_radioProgrammableActionType_t torsoAction;
        public int param1;
		public int param2;
		public string Label;
		public bool IsCustomLabel;
        /// <summary>
        /// The head action wins whenever it is non-zero; the torso action is used only when the
        /// head action is zero.
        /// </summary>
        public pcapps_functionKey_t GetVirtualAction()
        {
            // Only one action should be active at any given point in time
            if (headAction != 0) // uicmpa_uiProgrammableActionType_t.NONE
            {
                return FunctionKeys.ToVirtualFunctionKey(headAction);
            }
            else
            {
                // The torso action is returned as it stands, with no mapping, unlike the head
                // action.
                return (pcapps_functionKey_t)torsoAction;
            }
        }
	}
}
