using System;
using System.Collections.Generic;
using System.Linq;
using System.Timers;

using Microsoft.VisualBasic;
using Types;
using TerminalSupportSoftwareResources;

namespace Tiers.CalTmbTpd
{
    /// <summary>
    /// Code used with the HPM Clamp Power form. This is in its own module to simplify my life.
    /// </summary>
    public class clsClampPower
    {
        /// <summary>
        /// 0 means no slider is selected; 1 to 5 map to TXDRIVERBIAS0 to TXDRIVERBIAS4 and index
        /// the F0 to F4 fields as slider minus 1.
        /// </summary>
        private int _currentSlider;
        /// <summary>
        /// True after a remote-control command has put the radio back in receive; cleared once
        /// reverse power is being measured.
        /// </summary>
        private bool _receiveMode;
        private bool _finalBias2Present;

        /// <summary>
        /// Display warning if other tests (tx driver bias, final bias1, final bias2) have not been performed.
        /// </summary>
        /// <param name="tier"></param>
        private void DisplayOpeningWarning(ICalTier tier)
        {
            // The warning reads only record 1. A zero in any listed field is taken to mean that
            // the prerequisite test has not run.
            IdbItem clampPowerItem = tier.CurrentProvider.Items[(int)eItemNumber.CalTMBTPD_HPM_Clamp_Power];

            if (_finalBias2Present)
            {
                if (System.Convert.ToInt32(clampPowerItem["DB_FINAL_BIAS1a"].get_ValueLong(1)) == 0 ||
                    System.Convert.ToInt32(clampPowerItem["DB_FINAL_BIAS1d"].get_ValueLong(1)) == 0 ||
                    System.Convert.ToInt32(clampPowerItem["DB_FINAL_BIAS2a"].get_ValueLong(1)) == 0 ||
                    System.Convert.ToInt32(clampPowerItem["DB_FINAL_BIAS2d"].get_ValueLong(1)) == 0 ||
                    System.Convert.ToInt32(clampPowerItem["DB_TX_DRIVER_BIAS_LIMIT_MAX"].get_ValueLong(1)) == 0)
                {
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TxDriverBiasFinalBias1AndFinalBias2TestsMustBePerformedPriorToTheClampPowerTest, MsgBoxStyle.Exclamation);
                }
            }
            else
            {
                if (System.Convert.ToInt32(clampPowerItem["DB_FINAL_BIAS1a"].get_ValueLong(1)) == 0 ||
                    System.Convert.ToInt32(clampPowerItem["DB_FINAL_BIAS1d"].get_ValueLong(1)) == 0 ||
                    System.Convert.ToInt32(clampPowerItem["DB_TX_DRIVER_BIAS_LIMIT_MAX"].get_ValueLong(1)) == 0)
                {
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TxDriverBiasAndFinalBias1TestsMustBePerformedPriorToTheClampPowerTest, MsgBoxStyle.Exclamation);
                }
            }
        }

        /// <summary>
        /// Used to initialise the HPM Clamp Power test.
        /// Most of the work is done by the supporting XPA form.
        /// </summary>
        public void TestInitialisation(ICalTier tier)
        {
            Dictionary<string, string> fBias2Required = tier.CalParameters.GetTableForConnectedRadio(tier, "FinalBias2Required");
            // bool.Parse throws if the table lacks "IsRequired" or holds anything other than true
            // or false.
            _finalBias2Present = bool.Parse(fBias2Required["IsRequired"]);

            DisplayOpeningWarning(tier);

            Dictionary<string, string> targetFreq = tier.CalParameters.GetTableForConnectedRadio(tier, "cplTxPowerControlTargets");

            Iprovider provider = tier.CurrentProvider;

            // Pre-load the structures so later stuff works
            for (int i = 1; i <= 5; i++)
            {
                provider.get_Field("DB_TX_DRIVER_BIAS_LIMIT_F" + (i - 1) + "_CUR_VAL").set_ValueLong(1, Convert.ToInt32(provider.get_Field("DB_TX_DRIVER_BIAS_LIMIT_F" + (i - 1)).get_ValueLong(1)));
                provider.get_Field("TxDriverBias" + (i - 1)).set_ValueLong(1, Convert.ToInt32(tier.CurrentProvider.get_Field("DB_TX_DRIVER_BIAS_LIMIT_F" + (i - 1)).get_ValueLong(1)));
                provider.get_Field("HPM_CLAMP_TARGET_POWER_F" + (i - 1)).set_ValueString(1, targetFreq["MaxPowerLevelF" + (i - 1)] + " W");
            }

            _receiveMode = true;

            // A null reply aborts the rest of setup. The remaining steps are skipped,
            // _currentSlider keeps its earlier value, and no message is shown here.
            if (tier.Messenger.PhoenixCommand((int)PhoenixCommands.TMBTPD_REMOTE_CONTROL, "") == null)
            {
                return;
            }

            // Configure the TELEM MUX to imitate the standard TxDriverBias command.
            // Done by a tweak in the supporting test software, from 306 to 326.

            if (tier.Messenger.PhoenixCommand((int)PhoenixCommands.TMBTPD_TX_DRIVER_BIAS_LIMIT_TEST_MUX_CONFIG, "1") == null)
            {
                return;
            }

            // Turn off Tx, just in case it wind up on without the specific slider.
            if (tier.Messenger.PhoenixCommand((int)PhoenixCommands.TMBTPD_SET_L036_RADIO_POWER, "0") == null)
            {
                return;
            }

            Int32 bias1TargetLevel = provider.get_Field("DB_FINAL_BIAS1e").get_ValueLong(1);
            if (tier.Messenger.PhoenixCommand((int)PhoenixCommands.TMBTPD_SET_FINAL_BIAS1_TARGET_LEVEL, bias1TargetLevel.ToString()) == null)
            {
                return;
            }

            if (_finalBias2Present)
            {
                Int32 bias2TargetLevel = provider.get_Field("DB_FINAL_BIAS2e").get_ValueLong(1);
                if (tier.Messenger.PhoenixCommand((int)PhoenixCommands.TMBTPD_SET_FINAL_BIAS2_TARGET_LEVEL, bias2TargetLevel.ToString()) == null)
                {
                    return;
                }
            }

            // Reached only when every command succeeded. Zero makes the first SendDACToRadio
            // select a slider before it writes.
            _currentSlider = 0;
        }

        /// <summary>
        /// Used to shut down the radio at the end of the test.
        /// 
        /// Returns false on error. A message will already have been shown to the user. 
        /// </summary>
        /// <returns></returns>
        public bool TestShutdown(ICalTier tier)
        {
            tier.Messenger.EndPhoenixSlider(null);
            if (tier.Messenger.PhoenixCommand((int)PhoenixCommands.TMBTPD_REMOTE_CONTROL, "") == null)
                return false;

            _receiveMode = true;
            _currentSlider = 0;

            return true;
        }

        /// <summary>
        /// Call to check if it is okay to send a new DAC value. 
        /// This will send a new value to the radio via the slider.
        /// </summary>
        /// <param name="value">ByRef allows capping.</param>
        /// <returns></returns>
        public bool SendDACToRadio(ICalTier tier, ref object value, String fieldUIID)
        {
            int maxValue = tier.CurrentProvider.Items[(int)eItemNumber.CalTMBTPD_HPM_Clamp_Power][fieldUIID].get_ValueLong(1);

            // Cap to the maximum value
            int maxOverall = tier.CurrentProvider.Items[(int)eItemNumber.CalTMBTPD_HPM_Clamp_Power].Fields["DB_TX_DRIVER_BIAS_LIMIT_MAX"].get_ValueLong(1);

            // Capped whenever the value exceeds the overall maximum, and it is capped to the
            // overall maximum. For example, with a field value of
            // 800, an overall maximum of 900 and a request of 950, the result is 900.
            if (Convert.ToInt32(value) > maxOverall)
            {
                value = maxOverall;
            }

            // Initial setup, or another slider moved: the radio is retuned to that slider.
            if (!string.Equals(fieldUIID, "TxDriverBias" + (_currentSlider - 1), StringComparison.OrdinalIgnoreCase))
            {
                // Selecting a slider sets _currentSlider to 1 to 5. Without it, the write below
                // would target field F-1.
                if (!SelectClampPowerSlider(tier, fieldUIID, value.ToString()))
                    return false;
            }

            // Stores the value before any radio command, so the field holds it even if a later
            // command fails.
            tier.CurrentProvider.get_Field("DB_TX_DRIVER_BIAS_LIMIT_F" + (_currentSlider - 1)).set_ValueLong(1, Convert.ToInt32(value));

            // Exit receive mode to prevent latency problems.
            if (_receiveMode)
            {
                // Sent at most once per entry to transmit; later values skip it while _receiveMode
                // stays false.
                if (tier.Messenger.PhoenixCommand((int)PhoenixCommands.TMBTPD_MEASURE_L036_REVERSE_POWER, "") == null)
                    return false;

                _receiveMode = false;
            }

            // Via tweaks, this will indirectly invoke local calculations in the supporting code. This command is usually used
            // by DBM.
            if (tier.Messenger.PhoenixCommand((int)PhoenixCommands.TMBTPD_SET_L036_RADIO_POWER, value.ToString()) == null)
                return false;

            return true;
        }

        /// <summary>
        /// Call to set the radio back into receive mode when the output power value
        /// is not being controlled by the user.
        /// </summary>
        /// <returns></returns>
        public bool ExitHPMClampPowerSlider(ICalTier tier)
        {
            if (tier.Messenger.PhoenixCommand((int)PhoenixCommands.TMBTPD_REMOTE_CONTROL, "") == null)
                return false;

            _receiveMode = true;
            return true;
        }

        // fieldID = e.g. TXDRIVERBIAS0

        /// <summary>
        /// Select a particular slider and return to transmit mode.
        /// </summary>
        /// <param name="fieldUIID"></param>
        /// <returns></returns>
        public bool SelectClampPowerSlider(ICalTier tier, string fieldUIID, string value)
        {
            int slider = 0;

            // UIIDs are matched case-insensitively; any other ID throws before any radio command
            // is sent.
            switch (fieldUIID.ToUpperInvariant())
            {
                case "TXDRIVERBIAS0":
                    slider = 1;
                    break;
                case "TXDRIVERBIAS1":
                    slider = 2;
                    break;
                case "TXDRIVERBIAS2":
                    slider = 3;
                    break;
                case "TXDRIVERBIAS3":
                    slider = 4;
                    break;
                case "TXDRIVERBIAS4":
                    slider = 5;
                    break;
                default:
                    throw new System.ArgumentException("Unknown slider " + fieldUIID + ". Initialisation not set.");
            }

            // Returns to receive before the frequency change, so that the frequencies are set
            // while the radio is not transmitting.
            if (!_receiveMode)
            {
                if (tier.Messenger.PhoenixCommand((int)PhoenixCommands.TMBTPD_REMOTE_CONTROL, "") == null)
                    return false;

                _receiveMode = true;
            }

            // The receive frequency is always F0; only the transmit frequency follows the slider.
            string rxFreq   = tier.CalParameters.GetTableForConnectedRadio(tier, "ctfRxTestFreqs")["F0"];
            string txFreq   = tier.CalParameters.GetTableForConnectedRadio(tier, "ctfTxTestFreqs")["F" + (slider - 1)];

            PhoenixCommands cmds = new PhoenixCommands();

            // The aim here is to be sure that both the receive and TX freqs follow the high side rule. 
            cmds.Add((int)PhoenixCommands.TMBTPD_SET_TX_FREQUENCY, txFreq + " " + rxFreq + " 0");         // Default for zero SP Split is a couple of Hertz low side
            cmds.Add((int)PhoenixCommands.TMBTPD_SET_TX_DEVIATION, "1023");                              // Matching the DBM behaviour
            cmds.Add((int)PhoenixCommands.TMBTPD_SET_L036_RADIO_POWER, value);                           // Don't set via the auto power control loop.

            // The frequency, deviation and power commands go in one batch. On failure the method
            // returns false and the slider is not marked selected.
            if (!tier.Messenger.MultiplePhoenixCommands(cmds))
                return false;

            if (tier.Messenger.PhoenixCommand((int)PhoenixCommands.TMBTPD_MEASURE_L036_REVERSE_POWER, "") == null)
                return false;

            // Set only after reverse-power measurement starts, so the state matches the radio's
            // transmit mode.
            _receiveMode = false;   
            _currentSlider = slider;

            return true;
        }
    }
}
