/*
 * Runs a final gate bias calibration through Phoenix commands to the radio and through fields on
 * the tier's current provider. TestInitialisation sends the test frequency, then powers and keys
 * the final module, and stops at the first command that returns null. InitialiseDAC,
 * SetStandbyCurrent and SendDACToRadio share state only through provider fields whose names are
 * built from a bias digit and a mode letter taken from the slider name. TestShutdown closes the
 * slider session and ends the transmit that TestInitialisation started.
 */
using System;
using System.Collections.Generic;
using Microsoft.VisualBasic;
using Tiers.CalTmaTpa;
using Types;
using XpaCore;
using static TerminalSupportSoftwareResources.Properties.Resources;

namespace Tiers.CalTmaTpa
{
    static class modvalPorCalFinalBias
    {
        /// <summary>
        /// Prefix of the stored bias fields; a bias digit and a lower-case mode letter are
        /// appended, e.g. DB_FINAL_BIAS1a.
        /// </summary>
        private const string UIID_DB_BIAS = "DB_FINAL_BIAS";
        public static void TestInitialisation(ICalTier tier)
        {
            // Stays empty when the connected radio has no cttTCXOTestFreq table, and the method
            // then returns before sending anything.
            string tfTestFreqs = string.Empty;
            var txTestFreqs = tier.CalParameters.GetTableForConnectedRadio(tier, "cttTCXOTestFreq");

            if (txTestFreqs != null)
            {
                // Scales the table value by 1,000,000, so "12.8" becomes "12800000", which is then
                // sent as both frequencies followed by 0.
                tfTestFreqs = Convert.ToString(Convert.ToDouble(txTestFreqs["TCXOTestFreq"]) * 1000000);
            }

            if (string.IsNullOrEmpty(tfTestFreqs))
            {
                return;
            }

            //Send Receive frequencies as 2 freqs therefore TscPLL2 can also be calibrated
            if (tier.Messenger.PhoenixCommand(101, tfTestFreqs + " " + tfTestFreqs + " 0") == null) return;  // Set receive freqs
            // Each step runs only if the previous command returned a reply; because the method
            // returns nothing, a null reply ends initialisation silently.
            if (tier.Messenger.PhoenixCommand(326, "1") == null) return;       // do frequency load, corrected for TxTCXOFreq
            if (!RunTxSetup(tier)) return;
            if (tier.Messenger.PhoenixCommand(33) == null) return;            // Calibration of final module current needed final module to be running to read back currents
            // The second transmit setup's result is ignored because nothing follows it.
            if (CommonGlobals.IsRepeatTxSetupRequired(tier))
            {
                RunTxSetup(tier);
            }
        }

        /// <summary>
        /// Returns false as soon as either command gets a null reply, so the caller skips command
        /// 33.
        /// </summary>
        private static bool RunTxSetup(ICalTier tier)
        {
            if (tier.Messenger.PhoenixCommand(331, "1") == null) return false;      // pwr on final module,
            if (tier.Messenger.PhoenixCommand(114, "0") == null) return false;      // TX_on @ VC, full, -LOBIAS
            return true;
        }

        public static void InitialiseDAC(ICalTier objTier, string strUIIDSlider)
        {
            string strDBCurrentFieldUIID = string.Empty;
            string strDBBiasFieldUIID = string.Empty;
            // For "BIAS1DACSLIDERA" the mode is "A" (last character) and the bias digit is "1"
            // (fifth character, since Mid counts from 1), giving fields Bias1CurrentValueA and
            // DB_FINAL_BIAS1a.
            string strCalMode = Strings.Right(strUIIDSlider, 1).ToUpperInvariant();
            string strBiasNum = Strings.Mid(strUIIDSlider, 5, 1);
            int intFieldValue = 0;

            strDBCurrentFieldUIID = "Bias" + strBiasNum + "CurrentValue" + strCalMode;
            strDBBiasFieldUIID = UIID_DB_BIAS + strBiasNum + strCalMode.ToLowerInvariant();

            // Copies the stored bias value into both the current-value field and the slider field,
            // so the slider starts at the saved DAC setting.
            intFieldValue = objTier.CurrentProvider.get_Field(strDBBiasFieldUIID).get_ValueLong(1);
            objTier.CurrentProvider.get_Field(strDBCurrentFieldUIID).set_ValueLong(1, intFieldValue);
            objTier.CurrentProvider.get_Field(strUIIDSlider).set_ValueLong(1, intFieldValue);
        }

        public static void SetStandbyCurrent(ICalTier tier, Int16 intBiasNum)
        {
            // Each target is the standby current plus an offset from cfbFinalBiasOffsets: standby
            // 100 and VeryLoPowerOffset 20 give TargetCurrentA 120.
            int intBias1StandbyCurrentA = tier.CurrentProvider.get_Field("Bias" + Convert.ToString(intBiasNum) + "StandbyCurrent").get_ValueLong(1);
            Dictionary<string, string> calOffsets = null;
            calOffsets = tier.CalParameters.GetTableForConnectedRadio(tier, "cfbFinalBiasOffsets");
            // Without the offsets table no target changes; only targets A, C and D are written
            // here.
            if (calOffsets != null)
            {
                tier.CurrentProvider.get_Field("Bias" + Convert.ToString(intBiasNum) + "TargetCurrentA").set_ValueLong(1, intBias1StandbyCurrentA + Convert.ToInt32(calOffsets["VeryLoPowerOffset"]));
                tier.CurrentProvider.get_Field("Bias" + Convert.ToString(intBiasNum) + "TargetCurrentC").set_ValueLong(1, intBias1StandbyCurrentA + Convert.ToInt32(calOffsets["MedPowerOffset"]));
                tier.CurrentProvider.get_Field("Bias" + Convert.ToString(intBiasNum) + "TargetCurrentD").set_ValueLong(1, intBias1StandbyCurrentA + Convert.ToInt32(calOffsets["HiPowerOffset"]));
            }
        }

        public static void SendDACToRadio(ref ICalTier objTier, string strUIIDSlider, ref object Value)
        {
            string strBiasNum = string.Empty;
            string strCalMode = string.Empty;
            string UIID_DB_BIAS_A = string.Empty;
            Int16 intRadioCalMode = 0;

            strBiasNum = Strings.Mid(strUIIDSlider, 5, 1);
            strCalMode = Strings.Right(strUIIDSlider, 1).ToLowerInvariant();
            UIID_DB_BIAS_A = UIID_DB_BIAS + strBiasNum + strCalMode;

            objTier.CurrentProvider.get_Field(UIID_DB_BIAS_A).set_ValueLong(1, Convert.ToInt32(Value));

            // Mode c also stores the value in mode b's field and mode d in mode e's, so each
            // paired field holds the same DAC value.
            switch (strCalMode)
            {
                case "c":
                    objTier.CurrentProvider.get_Field(UIID_DB_BIAS + strBiasNum + "b").set_ValueLong(1, Convert.ToInt32(Value));
                    break;
                case "d":
                    objTier.CurrentProvider.get_Field(UIID_DB_BIAS + strBiasNum + "e").set_ValueLong(1, Convert.ToInt32(Value));
                    break;
            }

            if (strBiasNum == "1")
            {
                intRadioCalMode = 331; // Sets Current for DAC 1
            }
            else
            {
                intRadioCalMode = 332; // Sets Current for DAC 2
            }

            // The slider field itself is not written here; when it reads 0, the radio gets "0"
            // first and then the new value.
            if (objTier.CurrentProvider.get_Field(strUIIDSlider).get_ValueLong(1) == 0)
            {
                //If slider moves for the first time then step from zero to initial value
                objTier.Messenger.PhoenixSliderCommand(strUIIDSlider, intRadioCalMode, "0");
            }
            objTier.Messenger.PhoenixSliderCommand(strUIIDSlider, intRadioCalMode, Convert.ToString(Value));   // updates slider value CAL_BIAS1 to CAL_BIAS4
        }

        /// <summary>
        /// Returns false only when the end-ptt command gets a null reply.
        /// </summary>
        public static bool TestShutdown(ref ICalTier objTier)
        {
            objTier.Messenger.EndPhoenixSlider(null);
            if (objTier.Messenger.PhoenixCommand(32) == null) return false;   // end ptt
            return true;

        }
    }
}
