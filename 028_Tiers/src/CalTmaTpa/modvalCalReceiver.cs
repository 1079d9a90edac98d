/*
 * Runs a stepwise receiver calibration on the connected radio, keeping its progress in one static
 * step counter that every method here shares. TestInitialisation sends a batch of setup commands
 * and resets the step to 0. SetReceiverFrequencies fills the frequency labels and ticks F0. Each
 * call to CalibrateReceiver then does one measurement: either the front-end and RSSI work for the
 * ticked frequency, or one AGC power level. It writes the results into radio database items and
 * moves the check boxes and the step on. TestShutdown sends the closing commands, and
 * ChangeReceiverTestFreq clears the other boxes when one is ticked.
 */
using System;
using System.Collections.Generic;
using TerminalSupportSoftwareResources.Properties;
using Types;

namespace Tiers.CalTmaTpa
{
    /// <summary>
    /// All state is the static step counter, so only one calibration sequence is tracked per
    /// process. A step of 0, 4 or 5 sends the next CalibrateReceiver call into the front-end/RSSI
    /// branch; steps 1 to 3 send it into the AGC branch for power levels P0 to P2.
    /// </summary>
    internal static class modvalCalReceiver
    {
        /// <summary>
        /// Used instead of radio state machine for receiver calibration
        /// It indicates what step in the F0 calibration we are at to know
        /// which F0 calibration sig level to use and which fields in the DB
        /// to set
        /// </summary>
        private static short mintF0SigLevelStep;

        /// <summary>
        /// Must run before the first CalibrateReceiver call, because it puts the step back to 0 so
        /// the sequence starts with the RSSI pass.
        /// </summary>
        public static void TestInitialisation(ICalTier objTier)
        {
            PhoenixCommands objCommands = new PhoenixCommands();

            // The version string is parsed with Convert.ToInt16, so a non-numeric value throws. A
            // null or empty value just skips the gated commands; for example "82" skips them and
            // "83" adds both 402 commands.
            string tempGetCalDbVer = ((Itier)objTier).Messenger.GetLastDecodedConfigData().CalibrationDatabaseVersion;
            if (!string.IsNullOrEmpty(tempGetCalDbVer) &&
                Convert.ToInt16(tempGetCalDbVer) >= 83)
            {
                objCommands.Add(402, "1");
                objCommands.Add(402, "3");
            }

            // Command 388 always carries this fixed list of eight values, whatever the calibration
            // database version.
            objCommands.Add(388, "1400 2000 2200 2500 0 0 0 0");
            objCommands.Add(0x0154, "");
            objCommands.Add(0x0155, "");
            objCommands.Add(84, "");
            objCommands.Add(21, "");
            // Send all commands together
            ((Itier)objTier).Messenger.MultiplePhoenixCommands(objCommands);

            // The step is reset even though the result of the batch send above is not checked.
            mintF0SigLevelStep = 0;
        }

        /// <summary>
        /// Command 26 is always queued first, and the 402 "0" command uses the same version gate as
        /// TestInitialisation. The whole batch goes out in one call, and its result is returned.
        /// </summary>
        public static bool TestShutdown(ICalTier tier)
        {
            PhoenixCommands objCommands = new PhoenixCommands();
            objCommands.Add(26, "");
            string tempGetCalDbVer = ((Itier)tier).Messenger.GetLastDecodedConfigData().CalibrationDatabaseVersion;
            if (!string.IsNullOrEmpty(tempGetCalDbVer) &&
                Convert.ToInt16(tempGetCalDbVer) >= 83)
            {
                objCommands.Add(402, "0");
            }
            return ((Itier)tier).Messenger.MultiplePhoenixCommands(objCommands);
        }

        /// <summary>
        /// Runs the receiver front end / RSSI calibration for the selected test frequency,
        /// or the next AGC power level step after the lowest frequency has been calibrated.
        /// </summary>
        public static void CalibrateReceiver(ICalTier tier)
        {
            // Every early return below leaves the step counter and the check boxes unchanged and
            // shows no completion message, so the next call repeats the same measurement.
            Iprovider Radio = ((Itier)tier).CurrentProvider;
            string[] arrCalPoints;
            string[] arrSigInputLvl;
            string[] arrCalMeasurements;
            string[] arrSetCalSigLevelResponse;
            int intRxTestFrequency = 0;
            int bpfSettings = 0;
            int intSigLevel = 0;
            int intRxGain = 0;
            int intFactoryRssiReading = 0;
            double dblRssiReceiverGainFactor = 0;
            int intRssiMeasurementAtF0 = 0;
            int intCurrentRssiMeasurement = 0;
            double dblDeltaGain = 0;
            int intFactorySigLevel = 0;
            int intMeasuredSigLevel = 0;
            double dblAgcDeltaGain = 0;
            int intCheckBoxNumber = 0;

            Dictionary<string, string> dicTableCalFrequencies = null;
            Dictionary<string, string> dicTableTxFrequencies = null;
            Dictionary<string, string> dicCurrentSigLevelArray = null;
            Dictionary<string, string> dicCurrentCalPoints = null;
            Dictionary<string, string> dicCurrentPowerLevelArray = null;
            Dictionary<string, string> dicTableDefaultFETuningBPFSettings = null;

            // Only the cal-points table is checked for null before use; the other tables are
            // indexed directly, so a missing table or key throws.
            dicTableCalFrequencies = tier.CalParameters.GetTableForConnectedRadio(tier, "ctfRxTestFreqs");
            dicCurrentSigLevelArray = tier.CalParameters.GetTableForConnectedRadio(tier, "cfesFETuneSigInputLevel");
            dicCurrentCalPoints = tier.CalParameters.GetTableForConnectedRadio(tier, "cfecFETuneCorrections");
            dicCurrentPowerLevelArray = tier.CalParameters.GetTableForConnectedRadio(tier, "capAGCTestPoints");
            dicTableTxFrequencies = tier.CalParameters.GetTableForConnectedRadio(tier, "ctfTxTestFreqs");
            dicTableDefaultFETuningBPFSettings = tier.CalParameters.GetTableForConnectedRadio(tier, "DefaultFETuningBPFSettings");

            // Picks the first ticked box from F0 to F4 and takes its frequency, its BPF correction
            // and the base signal level. If no box is ticked, the loop ends with intCheckBoxNumber
            // at 5 and those three values stay 0.
            for (intCheckBoxNumber = 0; intCheckBoxNumber <= 4; intCheckBoxNumber++)
            {
                if (Radio.get_Field("ReceiverTestFreqCheckBoxF" + Convert.ToString(intCheckBoxNumber)).get_ValueLong(1) == 1)
                {
                    if (dicCurrentCalPoints != null)
                    {
                        intRxTestFrequency = Convert.ToInt32(dicTableCalFrequencies["F" + Convert.ToString(intCheckBoxNumber)]);
                        bpfSettings = Convert.ToInt32(dicCurrentCalPoints["F" + Convert.ToString(intCheckBoxNumber) + "correction"]);
                        intSigLevel = Convert.ToInt32(dicCurrentSigLevelArray["SigInputLevel"]);
                        break;
                    }
                }
            }
            //RSSI
            if (mintF0SigLevelStep <= 0 || mintF0SigLevelStep >= 4)
            {
                // When the bypass flag is 1, the measured gain is replaced by that box's default
                // from the table. Command 0x65 is still sent with the F0 transmit frequency, the
                // receive test frequency and 0, and a null reply aborts the call.
                if (Convert.ToInt32(dicTableDefaultFETuningBPFSettings["BypassTestAndUseDefaults"]) == 1)
                {
                    intRxGain = Convert.ToInt32(dicTableDefaultFETuningBPFSettings["F" + Convert.ToString(intCheckBoxNumber) + "Default"]);
                    if (((Itier)tier).Messenger.PhoenixCommand(0x65, dicTableTxFrequencies["F0"] + " " + Convert.ToString(intRxTestFrequency) + " " + "0", "") == null)
                    {
                        return;
                    }
                }
                else
                {

                    // Asks for a measurement with two extra "10" arguments first, then retries
                    // with the frequency alone if the reply is null. Element 0 of the reply is
                    // taken as the gain and element 1 as a level check.
                    arrCalPoints = ((Itier)tier).Messenger.PhoenixCommand(0x75, Convert.ToString(intRxTestFrequency) + " " + "10" + " " + "10", "");
                    if (arrCalPoints == null)
                    {
                        arrCalPoints = ((Itier)tier).Messenger.PhoenixCommand(0x75, Convert.ToString(intRxTestFrequency), "");
                        if (arrCalPoints == null)
                        {
                            return;
                        }
                    }
                    intRxGain = Convert.ToInt32(arrCalPoints[0]);
                    // A reply level below 100000 means too little RF input, so the user is warned
                    // and nothing is written to the radio.
                    if (Convert.ToInt32(arrCalPoints[1]) < 100000)
                    {
                        ((Itier)tier).Messenger.MsgBox(Resources.cal_LowRfLevelDetectedCheckSignalGeneratorFrequencyAndAmplitudeAndClickCalibrateAgain, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                        return;
                    }
                }
                // Scales gain plus BPF correction from a 0–255 range to 0–3000. For example, 100 +
                // 27 = 127 gives 127 / 255.0 * 3000 = 1494.1, which Convert.ToInt32 rounds to
                // 1494.
                intCurrentRssiMeasurement = Convert.ToInt32(((intRxGain + bpfSettings) / 255.0) * 3000);
                // Command 376 is sent with the scaled value, and a null reply aborts before
                // anything is measured.
                arrSetCalSigLevelResponse = ((Itier)tier).Messenger.PhoenixCommand(376, intCurrentRssiMeasurement.ToString(),
                    Resources.cal_SignalStrengthMayBeTooLowCheckTheRfSignalLineOrIncreaseThePowerBy10To15Dbm);
                if (arrSetCalSigLevelResponse == null)
                {
                    return;
                }
                // Command 63 returns the reading; element 0 is used as the RSSI value in tenths of
                // a dBm.
                arrCalMeasurements = ((Itier)tier).Messenger.PhoenixCommand(63, "", Resources.cal_SignalStrengthMayBeTooLowCheckTheRfSignalLineOrIncreaseThePowerBy10To15Dbm);
                if (arrCalMeasurements == null)
                {
                    return;
                }

                intFactoryRssiReading = Convert.ToInt32(arrCalMeasurements[0]); //in 10th dBm units

                // The boxes are tested again in F0 to F4 order, so the first ticked box wins, as
                // it did in the loop above. Box Fn writes record n+1 of the BPF and delta-gain
                // tables.
                if (Radio.get_Field("ReceiverTestFreqCheckBoxF0").get_ValueLong(1) == 1)
                {
                    Radio.Items[1091]["CAL_RX_FE_TUNE_BPFSETTINGS"].set_ValueLong(1, bpfSettings + intRxGain);
                    // The gain factor is the reading minus the expected input, in dB. For example,
                    // a reading of -450 and a signal level of -50 dBm give (-450 + 500) / 10 =
                    // 5.0. The AGC branch adds this factor back to its readings.
                    dblRssiReceiverGainFactor = ((intFactoryRssiReading - intSigLevel * 10) / 10.0);
                    Radio.Items[42]["RSSIReceiverGainFactor"].set_ValueString(1, dblRssiReceiverGainFactor.ToString());
                    Radio.Items[1093]["CAL_RSSI_DELTA_GAIN_VALUES"].set_ValueString(1, "0"); //Usually zero
                    // Kept as the reference for the later frequencies; they treat -1 here as "F0
                    // not calibrated yet".
                    Radio.Items[42]["RSSIMeasurementAtF0"].set_ValueLong(1, intFactoryRssiReading);
                    Radio.get_Field("ReceiverSigInputLvl").set_ValueString(1, dicCurrentPowerLevelArray["P0"] + " dBm");
                    // Step 1 sends the next call into the AGC branch at power level P0 rather than
                    // to another frequency.
                    mintF0SigLevelStep = 1;
                }
                else if (Radio.get_Field("ReceiverTestFreqCheckBoxF1").get_ValueLong(1) == 1)
                {
                    // Adds records until record 2 exists, so the write to index 2 below has a
                    // target.
                    while (Radio.Items[1091]["CAL_RX_FE_TUNE_BPFSETTINGS"].RecordCount < 2)
                    {
                        Radio.Items[1091].AddRecord();
                    }
                    while (Radio.Items[1093]["CAL_RSSI_DELTA_GAIN_VALUES"].RecordCount < 2)
                    {
                        Radio.Items[1093].AddRecord();
                    }
                    Radio.Items[1091]["CAL_RX_FE_TUNE_BPFSETTINGS"].set_ValueLong(2, bpfSettings + intRxGain);
                    // The delta gain is this reading minus the F0 reading, in dB. For example, 430
                    // against 450 gives -2.0. Only on success does the tick move on to the next
                    // frequency. Without the F0 reference the user is warned, but the BPF value
                    // and the step are still written.
                    if (Radio.Items[42]["RSSIMeasurementAtF0"].get_ValueLong(1) != -1)
                    {
                        intRssiMeasurementAtF0 = Radio.Items[42]["RSSIMeasurementAtF0"].get_ValueLong(1);
                        dblDeltaGain = ((intFactoryRssiReading - intRssiMeasurementAtF0) / 10.0);
                        Radio.Items[1093]["CAL_RSSI_DELTA_GAIN_VALUES"].set_ValueString(2, dblDeltaGain.ToString());
                        Radio.get_Field("ReceiverTestFreqCheckBoxF1").set_ValueLong(1, 0);
                        Radio.get_Field("ReceiverTestFreqCheckBoxF2").set_ValueLong(1, 1);
                    }
                    else
                    {
                        ((Itier)tier).Messenger.MsgBox(Resources.cal_PleaseCalibrateAtLowestFrequencyInBandFirstDeltaGainValuesHaveNotBeenSet, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                    }
                    // Step 5 keeps later calls in the RSSI branch and selects the receiver-done
                    // message.
                    mintF0SigLevelStep = 5;
                }
                else if (Radio.get_Field("ReceiverTestFreqCheckBoxF2").get_ValueLong(1) == 1)
                {
                    // Same as the F1 branch, using record 3 and then moving the tick to F3.
                    while (Radio.Items[1091]["CAL_RX_FE_TUNE_BPFSETTINGS"].RecordCount < 3)
                    {
                        Radio.Items[1091].AddRecord();
                    }
                    while (Radio.Items[1093]["CAL_RSSI_DELTA_GAIN_VALUES"].RecordCount < 3)
                    {
                        Radio.Items[1093].AddRecord();
                    }
                    Radio.Items[1091]["CAL_RX_FE_TUNE_BPFSETTINGS"].set_ValueLong(3, bpfSettings + intRxGain);
                    if (Radio.Items[42]["RSSIMeasurementAtF0"].get_ValueLong(1) != -1)
                    {
                        intRssiMeasurementAtF0 = Radio.Items[42]["RSSIMeasurementAtF0"].get_ValueLong(1);
                        dblDeltaGain = ((intFactoryRssiReading - intRssiMeasurementAtF0) / 10.0);
                        Radio.Items[1093]["CAL_RSSI_DELTA_GAIN_VALUES"].set_ValueString(3, dblDeltaGain.ToString());
                        Radio.get_Field("ReceiverTestFreqCheckBoxF2").set_ValueLong(1, 0);
                        Radio.get_Field("ReceiverTestFreqCheckBoxF3").set_ValueLong(1, 1);
                    }
                    else
                    {
                        ((Itier)tier).Messenger.MsgBox(Resources.cal_PleaseCalibrateAtLowestFrequencyInBandFirstDeltaGainValuesHaveNotBeenSet, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                    }
                    mintF0SigLevelStep = 5;
                }
                else if (Radio.get_Field("ReceiverTestFreqCheckBoxF3").get_ValueLong(1) == 1)
                {
                    // Same pattern for F3, using record 4 and then ticking F4.
                    while (Radio.Items[1091]["CAL_RX_FE_TUNE_BPFSETTINGS"].RecordCount < 4)
                    {
                        Radio.Items[1091].AddRecord();
                    }
                    while (Radio.Items[1093]["CAL_RSSI_DELTA_GAIN_VALUES"].RecordCount < 4)
                    {
                        Radio.Items[1093].AddRecord();
                    }
                    Radio.Items[1091]["CAL_RX_FE_TUNE_BPFSETTINGS"].set_ValueLong(4, bpfSettings + intRxGain);
                    if (Radio.Items[42]["RSSIMeasurementAtF0"].get_ValueLong(1) != -1)
                    {
                        intRssiMeasurementAtF0 = Radio.Items[42]["RSSIMeasurementAtF0"].get_ValueLong(1);
                        dblDeltaGain = ((intFactoryRssiReading - intRssiMeasurementAtF0) / 10.0);
                        Radio.Items[1093]["CAL_RSSI_DELTA_GAIN_VALUES"].set_ValueString(4, dblDeltaGain.ToString());
                        Radio.get_Field("ReceiverTestFreqCheckBoxF3").set_ValueLong(1, 0);
                        Radio.get_Field("ReceiverTestFreqCheckBoxF4").set_ValueLong(1, 1);
                    }
                    else
                    {
                        ((Itier)tier).Messenger.MsgBox(Resources.cal_PleaseCalibrateAtLowestFrequencyInBandFirstDeltaGainValuesHaveNotBeenSet, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                    }
                    mintF0SigLevelStep = 5;
                }
                else if (Radio.get_Field("ReceiverTestFreqCheckBoxF4").get_ValueLong(1) == 1)
                {
                    // F4 is the last frequency, so no next box is ticked; it writes record 5.
                    while (Radio.Items[1091]["CAL_RX_FE_TUNE_BPFSETTINGS"].RecordCount < 5)
                    {
                        Radio.Items[1091].AddRecord();
                    }
                    while (Radio.Items[1093]["CAL_RSSI_DELTA_GAIN_VALUES"].RecordCount < 5)
                    {
                        Radio.Items[1093].AddRecord();
                    }
                    Radio.Items[1091]["CAL_RX_FE_TUNE_BPFSETTINGS"].set_ValueLong(5, bpfSettings + intRxGain);
                    if (Radio.Items[42]["RSSIMeasurementAtF0"].get_ValueLong(1) != -1)
                    {
                        intRssiMeasurementAtF0 = Radio.Items[42]["RSSIMeasurementAtF0"].get_ValueLong(1);
                        dblDeltaGain = ((intFactoryRssiReading - intRssiMeasurementAtF0) / 10.0);
                        Radio.Items[1093]["CAL_RSSI_DELTA_GAIN_VALUES"].set_ValueString(5, dblDeltaGain.ToString());
                    }
                    else
                    {
                        ((Itier)tier).Messenger.MsgBox(Resources.cal_PleaseCalibrateAtLowestFrequencyInBandFirstDeltaGainValuesHaveNotBeenSet, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                    }
                    // Step 0 ends the sequence, so a later call starts again in the RSSI branch.
                    mintF0SigLevelStep = 0;
                }
                // All five calibration frequencies are written to both frequency tables on every
                // RSSI pass, whichever box was measured.
                Radio.Items[1090]["CAL_RX_FE_TUNE_CAL_FREQ_PTS"].set_ValueLong(1, Convert.ToInt32(dicTableCalFrequencies["F0"]));
                Radio.Items[1092]["CAL_RSSI_CAL_FREQUENCY_PTS"].set_ValueLong(1, Convert.ToInt32(dicTableCalFrequencies["F0"]));
                Radio.Items[1090]["CAL_RX_FE_TUNE_CAL_FREQ_PTS"].set_ValueLong(2, Convert.ToInt32(dicTableCalFrequencies["F1"]));
                Radio.Items[1092]["CAL_RSSI_CAL_FREQUENCY_PTS"].set_ValueLong(2, Convert.ToInt32(dicTableCalFrequencies["F1"]));
                Radio.Items[1090]["CAL_RX_FE_TUNE_CAL_FREQ_PTS"].set_ValueLong(3, Convert.ToInt32(dicTableCalFrequencies["F2"]));
                Radio.Items[1092]["CAL_RSSI_CAL_FREQUENCY_PTS"].set_ValueLong(3, Convert.ToInt32(dicTableCalFrequencies["F2"]));
                Radio.Items[1090]["CAL_RX_FE_TUNE_CAL_FREQ_PTS"].set_ValueLong(4, Convert.ToInt32(dicTableCalFrequencies["F3"]));
                Radio.Items[1092]["CAL_RSSI_CAL_FREQUENCY_PTS"].set_ValueLong(4, Convert.ToInt32(dicTableCalFrequencies["F3"]));
                Radio.Items[1090]["CAL_RX_FE_TUNE_CAL_FREQ_PTS"].set_ValueLong(5, Convert.ToInt32(dicTableCalFrequencies["F4"]));
                Radio.Items[1092]["CAL_RSSI_CAL_FREQUENCY_PTS"].set_ValueLong(5, Convert.ToInt32(dicTableCalFrequencies["F4"]));
            }
            else
            {
                //AGC
                switch (mintF0SigLevelStep)
                {
                    // Steps 1 to 3 choose power levels P0 to P2; for example, step 2 reads "P1".
                    // Any other step keeps the base signal level from the loop.
                    case 1:
                    case 2:
                    case 3:
                        intSigLevel = Convert.ToInt32(dicCurrentPowerLevelArray["P" + Convert.ToString(mintF0SigLevelStep - 1)]);
                        break;
                }
                // The level is sent in tenths of a dBm; for example, -60 dBm becomes "-600".
                arrSigInputLvl = ((Itier)tier).Messenger.PhoenixCommand(313, Convert.ToString(intSigLevel * 10), "");
                if (arrSigInputLvl == null)
                {
                    return;
                }
                // Element 0 is stored as the AGC voltage point, and element 1 is the level the
                // radio reports, in tenths of a dBm.
                intMeasuredSigLevel = Convert.ToInt32(arrSigInputLvl[0]);
                intFactorySigLevel = Convert.ToInt32(arrSigInputLvl[1]); //in 10th dBm

                intFactorySigLevel = Convert.ToInt32((Convert.ToDouble(Radio.Items[42]["RSSIReceiverGainFactor"].get_ValueString(1)) * 10) + intFactorySigLevel);
                dblAgcDeltaGain = intFactorySigLevel / 10.0;

                // Both AGC tables need four records, because record 4 is always the fixed point
                // 2500 with delta "0".
                while (Radio.Items[1096]["CAL_AGC_VOLTAGE_CAL_PTS"].RecordCount < 4)
                {

                    Radio.Items[1096].AddRecord();
                }
                while (Radio.Items[1094]["CAL_AGC_DELTA_GAIN_VALUES"].RecordCount < 4)
                {
                    Radio.Items[1094].AddRecord();
                }

                Radio.Items[1096]["CAL_AGC_VOLTAGE_CAL_PTS"].set_ValueLong(4, 2500);
                Radio.Items[1094]["CAL_AGC_DELTA_GAIN_VALUES"].set_ValueString(4, "0");
                // The points are filled in reverse order: step 1 writes record 3, step 2 writes
                // record 2 and step 3 writes record 1. Each step then shows the next power level
                // to set on the generator.
                switch (mintF0SigLevelStep)
                {
                    case 1:
                        Radio.Items[1096]["CAL_AGC_VOLTAGE_CAL_PTS"].set_ValueLong(3, intMeasuredSigLevel);
                        Radio.Items[1094]["CAL_AGC_DELTA_GAIN_VALUES"].set_ValueString(3, dblAgcDeltaGain.ToString());
                        Radio.get_Field("ReceiverSigInputLvl").set_ValueString(1, dicCurrentPowerLevelArray["P1"] + " dBm");
                        mintF0SigLevelStep = 2;
                        break;
                    case 2:
                        Radio.Items[1096]["CAL_AGC_VOLTAGE_CAL_PTS"].set_ValueLong(2, intMeasuredSigLevel);
                        Radio.Items[1094]["CAL_AGC_DELTA_GAIN_VALUES"].set_ValueString(2, dblAgcDeltaGain.ToString());
                        Radio.get_Field("ReceiverSigInputLvl").set_ValueString(1, dicCurrentPowerLevelArray["P2"] + " dBm");
                        mintF0SigLevelStep = 3;
                        break;
                    case 3:
                        Radio.Items[1096]["CAL_AGC_VOLTAGE_CAL_PTS"].set_ValueLong(1, intMeasuredSigLevel);
                        Radio.Items[1094]["CAL_AGC_DELTA_GAIN_VALUES"].set_ValueString(1, dblAgcDeltaGain.ToString());
                        Radio.get_Field("ReceiverSigInputLvl").set_ValueString(1, dicCurrentSigLevelArray["SigInputLevel"] + " dBm");
                        // Step 4 ends the AGC passes, and moving the tick from F0 to F1 makes the
                        // next call measure delta gain at F1.
                        mintF0SigLevelStep = 4;
                        Radio.get_Field("ReceiverTestFreqCheckBoxF0").set_ValueLong(1, 0);
                        Radio.get_Field("ReceiverTestFreqCheckBoxF1").set_ValueLong(1, 1);
                        break;
                }
            }

            // Steps 0, 1 and 5 follow an RSSI pass, and steps 2 to 4 follow an AGC pass. The
            // message is chosen from the updated step.
            if (mintF0SigLevelStep <= 1 || mintF0SigLevelStep >= 5)
                ((Itier)tier).Messenger.MsgBox(Resources.cal_ReceiverCalibrationForCurrentFrequencyDone, Microsoft.VisualBasic.MsgBoxStyle.Information);
            else
                ((Itier)tier).Messenger.MsgBox(Resources.cal_AgcCalibrationForCurrentPowerLevelDone, Microsoft.VisualBasic.MsgBoxStyle.Information);


        }


        /// <summary>
        /// The tier name is read only for the error message shown when the signal-level table is
        /// missing.
        /// </summary>
        public static void SetReceiverSigInputLvl(ICalTier tier)
        {
            string strTierName = string.Empty;
            IRadioInfo objRadioInfo = ((Itier)tier).Messenger.GetLastDecodedConfigData();
            strTierName = objRadioInfo.TierName;

            Dictionary<string, string> dicCurrentSigLevelArray = tier.CalParameters.GetTableForConnectedRadio(tier, "cfesFETuneSigInputLevel");
            // Shows the base signal level with a " dBm" suffix; a missing table gives a critical
            // message instead.
            if (dicCurrentSigLevelArray != null)
                ((Itier)tier).CurrentProvider.get_Field("ReceiverSigInputLvl").set_ValueString(1, dicCurrentSigLevelArray["SigInputLevel"] + " dBm");
            else
                ((Itier)tier).Messenger.MsgBox(string.Format(Resources.cal_SigLevelFor_Tk0_NotFound, strTierName), Microsoft.VisualBasic.MsgBoxStyle.Critical);
        }

        /// <summary>
        /// Makes F0 the only ticked box, so the calibration always starts at the lowest frequency,
        /// as the delta-gain branches require. If the table is missing, nothing changes.
        /// </summary>
        public static void SetReceiverFrequencies(ICalTier tier)
        {
            Iprovider Radio = ((Itier)tier).CurrentProvider;
            Dictionary<string, string> dicCurrentCalFrequencies = tier.CalParameters.GetTableForConnectedRadio(tier, "ctfRxTestFreqs");
            if (dicCurrentCalFrequencies != null)
            {
                // Table values are converted from Hz to MHz for display only; CalibrateReceiver
                // reads the Hz values from the table itself.
                Radio.get_Field("Receiverf0").set_ValueString(1, XpaCore.CommonGlobals.ConvertHzToMHz(dicCurrentCalFrequencies["F0"]) + " MHz");
                Radio.get_Field("Receiverf1").set_ValueString(1, XpaCore.CommonGlobals.ConvertHzToMHz(dicCurrentCalFrequencies["F1"]) + " MHz");
                Radio.get_Field("Receiverf2").set_ValueString(1, XpaCore.CommonGlobals.ConvertHzToMHz(dicCurrentCalFrequencies["F2"]) + " MHz");
                Radio.get_Field("Receiverf3").set_ValueString(1, XpaCore.CommonGlobals.ConvertHzToMHz(dicCurrentCalFrequencies["F3"]) + " MHz");
                Radio.get_Field("Receiverf4").set_ValueString(1, XpaCore.CommonGlobals.ConvertHzToMHz(dicCurrentCalFrequencies["F4"]) + " MHz");

                Radio.get_Field("ReceiverTestFreqCheckBoxF0").set_ValueLong(1, 1);
                Radio.get_Field("ReceiverTestFreqCheckBoxF1").set_ValueLong(1, 0);
                Radio.get_Field("ReceiverTestFreqCheckBoxF2").set_ValueLong(1, 0);
                Radio.get_Field("ReceiverTestFreqCheckBoxF3").set_ValueLong(1, 0);
                Radio.get_Field("ReceiverTestFreqCheckBoxF4").set_ValueLong(1, 0);
            }
        }

        /// <summary>
        /// Clearing a box returns false and touches nothing. Ticking one clears the other four and
        /// returns true. The chosen box is not written here, and a number outside 0 to 4 clears
        /// nothing but still returns true.
        /// </summary>
        public static bool ChangeReceiverTestFreq(ICalTier objTier, short intCheckBoxNumber, object varValue)
        {
            Iprovider Radio = ((Itier)objTier).CurrentProvider;
            // Convert.ToInt32 throws if varValue is not numeric.
            if (Convert.ToInt32(varValue) == 0)
                return false;
            switch (intCheckBoxNumber)
            {
                case 0:
                    Radio.get_Field("ReceiverTestFreqCheckBoxF1").set_ValueLong(1, 0);
                    Radio.get_Field("ReceiverTestFreqCheckBoxF2").set_ValueLong(1, 0);
                    Radio.get_Field("ReceiverTestFreqCheckBoxF3").set_ValueLong(1, 0);
                    Radio.get_Field("ReceiverTestFreqCheckBoxF4").set_ValueLong(1, 0);
                    break;

                case 1:
                    Radio.get_Field("ReceiverTestFreqCheckBoxF0").set_ValueLong(1, 0);
                    Radio.get_Field("ReceiverTestFreqCheckBoxF2").set_ValueLong(1, 0);
                    Radio.get_Field("ReceiverTestFreqCheckBoxF3").set_ValueLong(1, 0);
                    Radio.get_Field("ReceiverTestFreqCheckBoxF4").set_ValueLong(1, 0);
                    break;

                case 2:
                    Radio.get_Field("ReceiverTestFreqCheckBoxF0").set_ValueLong(1, 0);
                    Radio.get_Field("ReceiverTestFreqCheckBoxF1").set_ValueLong(1, 0);
                    Radio.get_Field("ReceiverTestFreqCheckBoxF3").set_ValueLong(1, 0);
                    Radio.get_Field("ReceiverTestFreqCheckBoxF4").set_ValueLong(1, 0);
                    break;

                case 3:
                    Radio.get_Field("ReceiverTestFreqCheckBoxF0").set_ValueLong(1, 0);
                    Radio.get_Field("ReceiverTestFreqCheckBoxF1").set_ValueLong(1, 0);
                    Radio.get_Field("ReceiverTestFreqCheckBoxF2").set_ValueLong(1, 0);
                    Radio.get_Field("ReceiverTestFreqCheckBoxF4").set_ValueLong(1, 0);
                    break;

                case 4:
                    Radio.get_Field("ReceiverTestFreqCheckBoxF0").set_ValueLong(1, 0);
                    Radio.get_Field("ReceiverTestFreqCheckBoxF1").set_ValueLong(1, 0);
                    Radio.get_Field("ReceiverTestFreqCheckBoxF2").set_ValueLong(1, 0);
                    Radio.get_Field("ReceiverTestFreqCheckBoxF3").set_ValueLong(1, 0);
                    break;
            }
            return true;
        }
    }
}
