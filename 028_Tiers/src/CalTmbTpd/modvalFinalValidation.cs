/*
 * Runs the delegate tier's final validation first and stops if it fails. Then, only when the last
 * decoded radio data has its hardware revision, tier name and band all filled in, it rejects an
 * unsupported connected radio with a critical message.
 */
using System.Windows.Forms;
using Microsoft.VisualBasic;

using Tiers;
using Types;
using TerminalSupportSoftwareResources.Properties;

namespace Tiers.CalTmbTpd
{
    static class modvalFinalValidation
    {
        public static bool RunFinalValidation(ICalTier tier, ICalTier delegateTier)
        {
            if (!delegateTier.Validator.RunFinalValidation())
                return false;

			IRadioInfo RadioInfo = tier.Messenger.GetLastDecodedConfigData();
			// If any of the three is empty, the support check is skipped and validation passes.
			if (!string.IsNullOrEmpty( RadioInfo.HardwareRevision) && !string.IsNullOrEmpty(RadioInfo.TierName) && !string.IsNullOrEmpty(RadioInfo.BandDescription))
				if (!tier.CalParameters.IsConnectedRadioSupported(tier))
				{
					tier.Messenger.MsgBox(Resources.Info_AttachedRadioUnsupported, MsgBoxStyle.Critical);
					return false;
				}

			return true;
        }
    }
}
