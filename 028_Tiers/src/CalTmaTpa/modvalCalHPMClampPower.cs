/*
 * Drives the HPM clamp power calibration, in which five sliders each set a transmit driver bias
 * DAC value for one transmit test frequency. TestInitialisation warns when earlier bias results
 * are missing, loads the stored limits and target powers into the UI fields, and puts the radio in
 * receive with the driver bias zeroed. Each slider move goes to SendDACToRadio. It clamps the
 * value and calls SelectHPMClampPowerSlider to retune and key the radio when a different slider is
 * moved, then stores and sends the value. The two static fields carry the selected slider and the
 * receive or transmit mode between these calls, and TestShutdown returns the radio to receive and
 * clears both.
 */
using System;
using System.Collections.Generic;
using Types;
using XpaCore;
using TerminalSupportSoftwareResources;
using Microsoft.VisualBasic;

namespace Tiers.CalTmaTpa
{
    /// <summary>
    /// Validation routines for the HPM Clamp Power tier.
    /// </summary>
    static class modvalCalHPMClampPower
    {
        /// <summary>
        /// Selected slider as 1 to 5, or 0 for none. Field names use this value minus one, so
        /// slider 3 maps to the F2 fields. It changes only when SelectHPMClampPowerSlider succeeds,
        /// and initialisation and shutdown reset it to 0.
        /// </summary>
        static short mintCurrentSlider;
        /// <summary>
        /// Set true when receive is requested and false once transmit is acknowledged, so each
        /// routine sends a mode change only when the radio is in the other mode.
        /// </summary>
        static bool mblnReceiveMode;

        /// <summary>
        /// Shows an exclamation message when any of the four final bias values or the driver bias
        /// maximum in partition item 41 is zero. It only warns, and the test carries on.
        /// </summary>
        static void DisplayOpeningWarning(ICalTier tier)
        {
            IdbItem dbItem = ((IPartitionReader)tier.CurrentProvider).Items[41];

            if ((dbItem["DB_FINAL_BIAS1a"].get_ValueLong(1) == 0) 
            | (dbItem["DB_FINAL_BIAS1d"].get_ValueLong(1) == 0)
            | (dbItem["DB_FINAL_BIAS2a"].get_ValueLong(1) == 0)
            | (dbItem["DB_FINAL_BIAS2d"].get_ValueLong(1) == 0)
            | (dbItem["DB_TX_DRIVER_BIAS_LIMIT_MAX"].get_ValueLong(1) == 0))
            {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.Info_BiasTestPerformedBeforeClampPowerTest, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
            }
        }

        /// <summary>
        /// Must run before any slider is moved, because it sets the receive state and clears the
        /// selected slider that SendDACToRadio depends on.
        /// </summary>
        public static void TestInitialisation(ICalTier tier)
        {
            Dictionary<string, string> powerTargets = null;
            short sliderNumber = 0;
            var provider = (IPartitionReader)tier.CurrentProvider;
            DisplayOpeningWarning(tier);

            powerTargets = tier.CalParameters.GetTableForConnectedRadio(tier, "cplTxPowerControlTargets");

            for (sliderNumber = 1; sliderNumber <= 5; sliderNumber++)
            {
                // For each slider n from 1 to 5, the stored limit DB_TX_DRIVER_BIAS_LIMIT_F(n-1)
                // is copied into its _CUR_VAL field and, on the next line, into the matching
                // TxDriverBias slider field, so both start at the saved value.
                provider.get_Field("DB_TX_DRIVER_BIAS_LIMIT_F" + Convert.ToString(sliderNumber - 1) + "_CUR_VAL").set_ValueLong(1, provider.get_Field("DB_TX_DRIVER_BIAS_LIMIT_F" + Convert.ToString(sliderNumber - 1)).get_ValueLong(1));
                provider.get_Field("TxDriverBias" + Convert.ToString(sliderNumber - 1)).set_ValueLong(1, provider.get_Field("DB_TX_DRIVER_BIAS_LIMIT_F" + Convert.ToString(sliderNumber - 1)).get_ValueLong(1));
                
                if (powerTargets != null)
                {
                    // The target shown beside slider n is the MaxPowerLevelF(n-1) entry of the
                    // power targets table with " W" appended. Without a table, the target fields
                    // are left as they are.
                    provider.get_Field("HPM_CLAMP_TARGET_POWER_F" + Convert.ToString(sliderNumber - 1)).set_ValueString(1, powerTargets["MaxPowerLevelF" + Convert.ToString(sliderNumber - 1)] + " W");
                }
            }

            // The flag is set before the batch is sent and does not depend on the batch's outcome.
            mblnReceiveMode = true;

            // The batch puts the radio in receive, zeroes the driver bias and loads both site peak
            // biases from DB_FINAL_BIAS1e and DB_FINAL_BIAS2e, sent as decimal strings.
            PhoenixCommands commands = new PhoenixCommands();
            commands.Add(EnDecodeCommand.DCD_SET_RECEIVE, "");
            commands.Add(EnDecodeCommand.DCD_SEND_PEAK_DEVIATION, "1");
            commands.Add(EnDecodeCommand.DCD_SET_TX_DRIVER_BIAS, "0");
            commands.Add(EnDecodeCommand.DCD_SET_TX_DRIVER_BIAS_SITE1PEAK, Convert.ToString(provider.get_Field("DB_FINAL_BIAS1e").get_ValueLong(1)));
            commands.Add(EnDecodeCommand.DCD_SET_TX_DRIVER_BIAS_SITE2PEAK, Convert.ToString(provider.get_Field("DB_FINAL_BIAS2e").get_ValueLong(1)));
            tier.Messenger.MultiplePhoenixCommands(commands);
            
            // Zero means no slider is selected, so the first slider move always goes through
            // SelectHPMClampPowerSlider and retunes the radio.
            mintCurrentSlider = 0;
        }

        public static bool TestShutdown(ICalTier objTier)
        {
            objTier.Messenger.EndPhoenixSlider();

            // If the receive command gets no response, the method returns false and leaves both
            // static fields unchanged.
            if (objTier.Messenger.PhoenixCommand(EnDecodeCommand.DCD_SET_RECEIVE, "") == null)
            {
                return false;
            }

            mblnReceiveMode = true;
            mintCurrentSlider = 0;

            return true;
        }

        /// <summary>
        /// vntValue is passed by reference, so a clamped value is handed back to the caller as well
        /// as sent. The method returns false as soon as any radio command gets no response.
        /// </summary>
        public static bool SendDACToRadio(ICalTier tier, ref object vntValue, string strUIID)
        {
            bool previousSetting = false;
            int value = Convert.ToInt32(vntValue);
            int maxValue = ((IPartitionReader)tier.CurrentProvider).Items[41].Fields[strUIID].get_ValueLong(1);
            int maxDacFromDb = ((IPartitionReader)tier.CurrentProvider).Items[41].Fields["DB_TX_DRIVER_BIAS_LIMIT_MAX"].get_ValueLong(1);
            
            // The value is clamped whenever it exceeds the database maximum.
            if (value > maxDacFromDb)
            {
                vntValue = maxDacFromDb;
            }

            // The UI update setting is saved here and restored after the field write. In the check
            // below, a current slider of 0 builds the name TxDriverBias-1, which matches no
            // slider, so the first move always selects. Moving TxDriverBias2 while slider 3 is
            // current compares equal and skips retuning.
            previousSetting = tier.CurrentProvider.UpdateUIOnFieldChange;

            // A slider is selected when none is active yet or when a different slider is moved,
            // so the radio is retuned to that slider's frequency.
            if (!string.Equals(strUIID, "TxDriverBias" + Convert.ToString(mintCurrentSlider - 1), StringComparison.OrdinalIgnoreCase) && !SelectHPMClampPowerSlider(tier, strUIID, vntValue.ToString()))
            {
                return false;
            }

            ((IPartitionReader)tier.CurrentProvider).get_Field("DB_TX_DRIVER_BIAS_LIMIT_F" + Convert.ToString(mintCurrentSlider - 1)).set_ValueLong(1, Convert.ToInt32(vntValue));
            // The clamped value has just been stored in the selected slider's limit field, for
            // example DB_TX_DRIVER_BIAS_LIMIT_F2 for TxDriverBias2.
            tier.CurrentProvider.UpdateUIOnFieldChange = previousSetting;

            // Transmit is requested only while the flag still shows receive, so repeated moves of
            // the same slider send just the bias command.
            if (mblnReceiveMode)
            {
                if (tier.Messenger.PhoenixCommand(EnDecodeCommand.DCD_SET_TRANSMIT, "") == null)
                {
                    return false;
                }

                mblnReceiveMode = false;
            }

            // The bias goes out as the decimal form of the possibly clamped value.
            if (tier.Messenger.PhoenixCommand(EnDecodeCommand.DCD_SET_TX_DRIVER_BIAS, Convert.ToString(vntValue)) == null)
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// Retunes for the slider named by strUIID and keys the transmitter at strValue. It returns
        /// false at the first radio command without a response and leaves mintCurrentSlider
        /// unchanged, so the next move of that slider retries the selection.
        /// </summary>
        public static bool SelectHPMClampPowerSlider(ICalTier tier, string strUIID, string strValue)
        {
            Dictionary<string, string> freqs = null;
            short f = 0;
            string rxCalFreq = string.Empty;
            string txCalFreq = string.Empty;

            // Matching is case-insensitive because the name is upper-cased first. TxDriverBias0 to
            // TxDriverBias4 give f from 1 to 5.
            switch (strUIID.ToUpperInvariant())
            {
                case "TXDRIVERBIAS0":
                    f = 1;
                    break;

                case "TXDRIVERBIAS1":
                    f = 2;
                    break;

                case "TXDRIVERBIAS2":
                    f = 3;
                    break;

                case "TXDRIVERBIAS3":
                    f = 4;
                    break;

                case "TXDRIVERBIAS4":
                    f = 5;
                    break;

                // Any other name throws ArgumentException with the name formatted into the
                // message, rather than returning false.
                default:
                    throw new ArgumentException(String.Format(NotTranslated.cal_UnknownSlider_Tk0_InitialisationNotSet, strUIID));                    
            }

            // A radio left transmitting on the previous slider is switched back to receive before
            // the synthesiser is retuned.
            if (!mblnReceiveMode)
            {
                if (tier.Messenger.PhoenixCommand(EnDecodeCommand.DCD_SET_RECEIVE, "") == null)
                {
                    return false;
                }

                mblnReceiveMode = true;
            }

            // The receive frequency is always F0 of the receive table, while the transmit
            // frequency follows the slider: f of 3 reads F2 of the transmit table. A missing table
            // leaves that frequency as an empty string in the command.
            freqs = tier.CalParameters.GetTableForConnectedRadio(tier, "ctfRxTestFreqs");
            
            if (freqs != null) 
            {
                rxCalFreq = freqs["F0"];
            }

            freqs = tier.CalParameters.GetTableForConnectedRadio(tier, "ctfTxTestFreqs");
            
            if (freqs != null)
            {
                txCalFreq = freqs["F" + Convert.ToString(f - 1)];
            }

            // The argument is the transmit frequency, the receive frequency and 0, separated by
            // spaces.
            if (tier.Messenger.PhoenixCommand(EnDecodeCommand.DCD_SET_DUAL_SYNTH_FREQ, txCalFreq + " " + rxCalFreq + " 0") == null)
            {
                return false;
            }

            if (!RunTxSetup(tier))
            {
                return false;
            }

            // Transmit is keyed only after the TX setup has succeeded at the new frequency.
            if (tier.Messenger.PhoenixCommand(EnDecodeCommand.DCD_SET_TRANSMIT, "") == null)
            {
                return false;
            }

            // The flag flips as soon as transmit is acknowledged, so a later failure still leaves
            // it matching the radio.
            mblnReceiveMode = false;

            // A second TX setup runs, now while transmitting, only when
            // CommonGlobals.IsRepeatTxSetupRequired reports that the tier needs it.
            if (CommonGlobals.IsRepeatTxSetupRequired(tier) && !RunTxSetup(tier))
            {
                return false;
            }

            if (tier.Messenger.PhoenixCommand(EnDecodeCommand.DCD_SET_TX_DRIVER_BIAS, strValue) == null)
            {
                return false;
            }

            // Recorded last, so the slider counts as selected only after every command succeeded.
            mintCurrentSlider = f;
            return true;
        }

        /// <summary>
        /// Perform a TX setup.
        /// </summary>
        /// <param name="tier">The Tier.</param>
        /// <returns><c>True</c> if successful, else <c>false</c>.</returns>
        private static bool RunTxSetup(Itier tier)
        {
            // Sends DCD_SET_TX_SETUP with the value held in maxIterations as its argument. A false
            // result means the command got no response.
            string maxIterations = "1023";

            if (tier.Messenger.PhoenixCommand(EnDecodeCommand.DCD_SET_TX_SETUP, maxIterations) == null)
            {   
                return false;
            }

            return true;
        }
    }
}
