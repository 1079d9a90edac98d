/*
 * Decides whether a field is enabled. Record number 0 disables it, the listed mode-specific
 * calibration UIIDs follow the provider's factory mode, and every other UIID is enabled.
 */
using System;
using Types;
using Microsoft.VisualBasic;

namespace Tiers.CalTmaTpa
{
    internal static class modvalFieldEnabled
    {
        /// <summary>
        /// Gets the enabled state of the specified field.
        /// </summary>
        public static bool GetEnabledStatebyUIID(Itier tier, string uiid, int recordNumber = 1)
        {
            // Nested records are disabled if their record number is 0.
            if (recordNumber == 0)
            {
                return false;
            }

            // Matching is case-insensitive. A null uiid throws NullReferenceException before any
            // case is tested, but only for record numbers other than 0.
            switch (uiid.ToUpperInvariant())
            {
                // Mode Specific Calibration values
                case "CAL_RX_FE_TUNE_BPFSETTINGS":
                case "CAL_RSSI_DELTA_GAIN_VALUES":
                case "CAL_AGC_VOLTAGE_CAL_PTS":
                case "CAL_AGC_DELTA_GAIN_VALUES":
                case "CAL_MUTE_NOISE_READINGS":
                case "DB_TX_POWER_CONTROL_VS_FREQ_0":
                case "DB_TX_POWER_CONTROL_VS_FREQ_1":
                case "DB_TX_POWER_CONTROL_VS_FREQ_2":
                case "DB_TX_POWER_CONTROL_VS_FREQ_3":
                case "DB_TX_POWER_CONTROL_VS_FREQ_4":
                case "CAL_RX_FE_TUNE_CAL_FREQ_PTS":
                case "DB_TX_TEMP_THRESHOLDS_0":
                case "DB_TX_TEMP_THRESHOLDS_1":
                case "DB_TX_TEMP_THRESHOLDS_2":
                case "DB_TX_TEMP_THRESHOLDS_3":
                case "DB_REVERSE_POWER_VSWR":
                    {
                        // These fields are enabled only when GetFactoryMode returns true and are
                        // disabled outside factory mode.
                        return tier.CurrentProvider.GetFactoryMode();
                    }
            }
            return true;
        }
    }
}
