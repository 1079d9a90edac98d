/*
 * Runs the checks before a save. The temperature thresholds must pass before the calibration
 * values are set for writing. Then, if hardware revision, tier name and band are all present, the
 * connected radio must be supported, or a critical message is shown and false returned.
 */
using TerminalSupportSoftwareResources.Properties;
using Types;
using Microsoft.VisualBasic;

namespace Tiers.CalTmaTpa
{
    internal static class modvalFinalValidation
    {
        public static bool RunFinalValidation(ICalTier tier)
        {
            if (!modvalCalRawData.FinalValidateTemperatureThresholds(tier))
            {
                return false;
            }
            modCal.SetCalibrationValuesOnSaveWrite(tier);

            IRadioInfo connectedRadioId = tier.Messenger.GetLastDecodedConfigData();
            if (!string.IsNullOrEmpty(connectedRadioId.HardwareRevision) && !string.IsNullOrEmpty(connectedRadioId.TierName) && !string.IsNullOrEmpty(connectedRadioId.BandDescription))
            {
                if (!tier.CalParameters.IsConnectedRadioSupported(tier))
                {
                    tier.Messenger.MsgBox(Resources.Info_AttachedRadioUnsupported, MsgBoxStyle.Critical);
                    return false;
                }
            }
            return true;
        }
    }
}
