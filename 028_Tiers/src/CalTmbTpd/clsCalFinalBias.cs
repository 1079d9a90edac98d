/*
 * Runs final gate bias calibration through instance methods that share state only through
 * current-provider fields keyed by slider names. TestInitialisation loads frequencies and sends
 * command 33 with the F0 entry of ctfTxTestFreqs. InitialiseDAC seeds a slider from its stored
 * bias value, and SendDACToRadio stores slider moves and sends them to the matching DAC.
 * SetStandbyCurrent derives four target currents. TestShutdown ends transmit and resets the DACs
 * in one batch.
 */
using System;
using System.Collections.Generic;
using Types;
using static TerminalSupportSoftwareResources.Properties.Resources;

namespace Tiers.CalTmbTpd
{
    public class clsCalFinalBias
    {
        private const string UIID_DB_BIAS = "DB_FINAL_BIAS";

        public void TestInitialisation(ICalTier tier)
        {
            if (tier.Messenger.PhoenixCommand(326, "1") == null) return;  // Set receive freqs run calibration @ 1mW power level
            // The reply to command 33 is not checked; its argument is "1" followed by the F0
            // entry, so F0 "400" gives "1 400".
            tier.Messenger.PhoenixCommand(33, $"1 {tier.CalParameters.GetTableForConnectedRadio(tier, "ctfTxTestFreqs")["F0"]}");
        }

        public void InitialiseDAC(ICalTier tier, string sliderUIID)
        {
            string strDBCurrentFieldUIID = null;
            string strDBBiasFieldUIID = null;

            string strCalMode = sliderUIID.Substring(sliderUIID.Length - 1).ToUpperInvariant();
            // Substring(4, 1) counts from 0, so it picks the fifth character, the bias digit in
            // names such as "BIAS2DACSLIDERD".
            string strBiasNum = sliderUIID.Substring(4, 1);
            int intFieldValue = 0;

            strDBCurrentFieldUIID = "Bias" + strBiasNum + "CurrentValue" + strCalMode;
            strDBBiasFieldUIID = UIID_DB_BIAS + strBiasNum + strCalMode.ToLowerInvariant();

            var tierProvider = tier.CurrentProvider;
            // Slider BIAS2DACSLIDERD reads DB_FINAL_BIAS2d and writes that value to
            // Bias2CurrentValueD and to the slider itself.
            intFieldValue = tierProvider.get_Field(strDBBiasFieldUIID).get_ValueLong(1);
            tierProvider.get_Field(strDBCurrentFieldUIID).set_ValueLong(1, intFieldValue);
            tierProvider.get_Field(sliderUIID).set_ValueLong(1, intFieldValue);
        }
        public void SetStandbyCurrent(ICalTier tier, int biasNum)
        {
            var tierProvider = tier.CurrentProvider;
            // All four targets A to D are set, each as standby plus its offset: standby 80 and
            // HiPowerOffset 40 give TargetCurrentD 120; int.Parse throws on an offset that is not
            // an integer.
            int bias1StandbyCurrentA = tierProvider.get_Field("Bias" + biasNum.ToString() + "StandbyCurrent").get_ValueLong(1);
            var calOffsets = tier.CalParameters.GetTableForConnectedRadio(tier, "cfbFinalBiasOffsets");
            tierProvider.get_Field("Bias" + biasNum +"TargetCurrentA").set_ValueLong(1, bias1StandbyCurrentA + int.Parse(calOffsets["VeryLoPowerOffset"]));
            tierProvider.get_Field("Bias" + biasNum +"TargetCurrentB").set_ValueLong(1, bias1StandbyCurrentA + int.Parse(calOffsets["LoPowerOffset"]));
            tierProvider.get_Field("Bias" + biasNum +"TargetCurrentC").set_ValueLong(1, bias1StandbyCurrentA + int.Parse(calOffsets["MedPowerOffset"]));
            tierProvider.get_Field("Bias" + biasNum +"TargetCurrentD").set_ValueLong(1, bias1StandbyCurrentA + int.Parse(calOffsets["HiPowerOffset"]));
        }
        public void SendDACToRadio(ICalTier tier, string sliderUIID, object value)
        {
            string strBiasNum = null;
            string strCalMode = null;
            string UIID_DB_BIAS_A = null;
            int intRadioCalMode = 0;

            strBiasNum = sliderUIID.Substring(4, 1);
            strCalMode = sliderUIID.Substring(sliderUIID.Length - 1).ToLowerInvariant();
            UIID_DB_BIAS_A = UIID_DB_BIAS + strBiasNum + strCalMode;

            var tierProvider = tier.CurrentProvider;
            tierProvider.get_Field(UIID_DB_BIAS_A).set_ValueLong(1, Convert.ToInt32(value));

            // Mode a also fills the b and c fields, and mode d fills e, so each of those stored
            // fields follows the slider that drives it.
            if (strCalMode == "a")
            {
                tierProvider.get_Field(UIID_DB_BIAS + strBiasNum + "b").set_ValueLong(1, Convert.ToInt32(value));
                tierProvider.get_Field(UIID_DB_BIAS + strBiasNum + "c").set_ValueLong(1, Convert.ToInt32(value));
            }
            else if (strCalMode == "d")
            {
                tierProvider.get_Field(UIID_DB_BIAS + strBiasNum + "e").set_ValueLong(1, Convert.ToInt32(value));
            }

            if (strBiasNum == "1")
            {
                intRadioCalMode = 331; // Sets Current for DAC 1
            }
            else
            {
                intRadioCalMode = 332; // Sets Current for DAC 2
            }

            // When the slider field still reads 0 (this method never writes it), the radio gets
            // "0" first and then the new value.
            if (tierProvider.get_Field(sliderUIID).get_ValueLong(1) == 0)
            {
                //If slider moves for the first time then step from zero to initial value
                tier.Messenger.PhoenixSliderCommand(sliderUIID, intRadioCalMode, "0");
            }
            tier.Messenger.PhoenixSliderCommand(sliderUIID, intRadioCalMode, Convert.ToString(value));   // updates slider value CAL_BIAS1 to CAL_BIAS4
        }

        public bool TestShutdown(ICalTier tier)
        {
            tier.Messenger.EndPhoenixSlider(null);
            // The batch ends transmit, sets both DACs to 0 and restores the clock; the method
            // returns whatever MultiplePhoenixCommands reports for the batch.
            var testPorts = new PhoenixCommands
            {
                { 32, "" },  // end ptt
                { 331, "0" },  // Done to ensure all DAC Sliders are set back to zero
                { 332, "0" },
                { 335, "1" }   // returns CPU Clock from 7.2MHz to 13.2MHz
            };
            return tier.Messenger.MultiplePhoenixCommands(testPorts);
        }

        public IEnumerable<string> FinalBiasInstructions(ICalTier tier)
        {
            // The CurrentLimit entry of cfbFinalBiasOffsets fills the first of the four
            // instruction lines.
            var calParams = tier.CalParameters.GetTableForConnectedRadio(tier, "cfbFinalBiasOffsets");
            var calLimit = calParams["CurrentLimit"];
            return new string[] { string.Format(cal_AdjustDigitalPowerSupplyToCurrentLimitAt_Tk0_A, calLimit), cal_ReadTheCurrentInMaDrawnByTheRadioFromTheDigitalPowerSupplysAmmeterEnterThisNumberInFieldLabelled, cal_IncreaseTheLevelOnEachDacSliderSlowlyUntilTheTargetCurrentLevelIsReadingOnTheDigitalPowerSupplys, cal_FromTheToolbarClickAcceptGreenTickButtonToSaveChangesOrRejectRedArrowToCancel };
        }
    }
}
