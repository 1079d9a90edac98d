/*
 * Checks an edited preset SDM label against the other labels in DSDBM_MPT_PRESET_SDM_LABEL. A
 * duplicate shows an exclamation box and returns false to reject the value; any other label
 * returns true.
 */
using Microsoft.VisualBasic;
using Tiers.XpaCore.CommonTier;
using TerminalSupportSoftwareResources.Properties;
using Types;

namespace Tiers.T8200
{
    /// <summary>
    /// Summary description for clsMPTDataParams.
    /// </summary>
    public class clsMPTDataParams : DataParams
    {
        #region On Change Callbacks

        public bool OnChangeStatusMsg(Itier tier, string newValue, int recordNumber)
        {
            if (TierSupport.gobjLocalTier.AlphaLabelUtil.IsLabelUnique(tier.CurrentProvider.Items["DSDBM_MPT_PRESET_SDM_LABEL"], "DSDBM_MPT_PRESET_SDM_LABEL", newValue, recordNumber) == false)
            {
                string strMessage = Resources.ThePresetSdmLabelMustBeUniqueWithinTheSetOfPresetSdmLabelsForThisMptNetworkPleaseEnterADifferentMess;
                // The message is shown before returning, so the user learns why the value was
                // refused.
                tier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);

                return false;
            }

            return true;
        }

        #endregion  On Change Callbacks
    }
}
