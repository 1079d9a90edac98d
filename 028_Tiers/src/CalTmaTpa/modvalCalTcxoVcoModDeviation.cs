/*
 * Runs the TCXO and VCO/mod deviation calibration steps: each step reads test frequencies and
 * limits from the calibration parameter tables for the connected radio, sends numbered Phoenix
 * commands through the tier's messenger, and writes results into the BAND_T9K_CAL partition of the
 * current provider. CalibrateTCXO sends the test frequency in Hz and needs a reply of at least
 * eight values. It turns that reply into RX and TX offsets with one of two calculators, chosen by
 * IsDigitalProduct, stores them and sends them back to the radio. TestInitialisation prepares the
 * radio before the tests. It and TestShutdown gate command 402 by the same digital-or-version-83
 * rule.
 */
using System;
using System.Collections.Generic;
using ComVectorLib1;
using TerminalSupportSoftwareResources.Properties;
using Types;
using XpaCore;
using Microsoft.VisualBasic;

namespace Tiers.CalTmaTpa
{
    internal static class modvalCalTcxoVcoModDeviation
    {
        /// <summary>
        /// Runs the TCXO calibration in order: one measurement command, an offset calculation,
        /// storage in the provider, then two commands that send the offsets to the radio. A message
        /// box reports success or the step that failed.
        /// </summary>
        public static void CalibrateTCXO(ICalTier tier)
        {
            string strframeRate = tier.CalParameters.GetTableForConnectedRadio(tier, "cttTCXOTestFreq")["TCXOTestFreq"];
            strframeRate = (Convert.ToDouble(strframeRate) * 1e6).ToString();

            // Command 299 measures for non-digital products and 297 for digital ones. The chosen
            // number is also quoted in the short-reply error message below.
            int intPhoenixCommand = 299;
            if (CommonGlobals.IsDigitalProduct(tier.TierName))
            {
                intPhoenixCommand = 297;
            }

            string[] strCctmTCXOResult = tier.Messenger.PhoenixCommand(intPhoenixCommand, strframeRate, Resources.cal_TcxoTestFailedRssiSignalStrengthTooLowCheckTheRfSignalLineOrIncreaseThePowerBy10To15Dbm);
            // A null reply skips everything below, so nothing is stored or sent and this method
            // shows no message box of its own.
            if (strCctmTCXOResult is object)
            {
                // Both calculators read reply indices up to 7. A reply with fewer than eight
                // values is reported with the command number and the count received.
                if (strCctmTCXOResult.Length >= 8)
                {
                    RxTxResult calculatedResult = null;
                    if (CommonGlobals.IsDigitalProduct(tier.TierName))
                    {
                        // Reply value 5 is scaled by 10275/32767000 before use, e.g. 32767 gives
                        // 10.275.
                        double f4Value = Convert.ToDouble(strCctmTCXOResult[5]) * 10275d / 32767000d;
                        // The digital calculator also needs the formula name and the DDS flag from
                        // the test-frequency table, plus FCLFreq from BandLimits.
                        Dictionary<string, string> calParamList = tier.CalParameters.GetTableForConnectedRadio(tier, "cttTCXOTestFreq");
                        string digitalFormula = calParamList["DigitalFormula"];
                        bool hasDds = Convert.ToBoolean(calParamList["HasDDS"]);
                        double fclFrequency = Convert.ToDouble(tier.CalParameters.GetTableForConnectedRadio(tier, "BandLimits")["FCLFreq"]);
                        calculatedResult = CalculateTCXOCalOffsetsTmbTpd(strCctmTCXOResult, f4Value, digitalFormula, hasDds, fclFrequency);
                    }
                    else
                    {
                        // Non-digital products take their scaling constants from ctcTCXOConstants
                        // instead.
                        Dictionary<string, string> calParamList = tier.CalParameters.GetTableForConnectedRadio(tier, "ctcTCXOConstants");
                        double bitsFreqErrorRange = Convert.ToDouble(calParamList["BitsFreqErrorRange"]);
                        double numSamples = Convert.ToDouble(calParamList["NumSamples"]);
                        double hzFreqErrorRange = Convert.ToDouble(calParamList["HzFreqErrorRange"]);
                        calculatedResult = CalculateTCXOCalOffsetsTmaTpa(strCctmTCXOResult, bitsFreqErrorRange, numSamples, hzFreqErrorRange);
                    }
                    // The offsets are written to the provider before any command is sent, so they
                    // stay in CAL_RX_TCXO and CAL_TX_TCXO even when a later command fails.
                    tier.CurrentProvider.Items[CpsPartitions.BAND_T9K_CAL]["CAL_RX_TCXO"].set_ValueLong(1, calculatedResult.RxValue);
                    tier.CurrentProvider.Items[CpsPartitions.BAND_T9K_CAL]["CAL_TX_TCXO"].set_ValueLong(1, calculatedResult.TxValue);

                    // Command 300 carries only the RX offset. A null reply stops here, without
                    // sending command 371 and without the completion message.
                    if (tier.Messenger.PhoenixCommand(300, calculatedResult.RxValue.ToString(), Resources.cal_TcxoCalibrationOffsetNotConfirmedOrRssiSignalStrengthTooLowCheckTheRfSignalLineOrIncreaseThePowe) is null)
                    {
                        return;
                    }

                    // Command 371 carries RX then TX separated by a space, e.g. "-12 -12". An
                    // empty failure text is passed to the command, so its failure gets its own
                    // critical message here.
                    if (tier.Messenger.PhoenixCommand(371, calculatedResult.RxValue.ToString() + " " + calculatedResult.TxValue.ToString(), "") is null)
                    {
                        tier.Messenger.MsgBox(Resources.cal_TcxoCalibrationFailedFailureToAssignAccurateVolatileRxAndTxTcxoCalOffsetsToRadioWith371Command, MsgBoxStyle.Critical);
                        return;
                    }
                    tier.Messenger.MsgBox(Resources.cal_TcxoCalibrationComplete, MsgBoxStyle.Information);
                }
                else
                {
                    tier.Messenger.MsgBox(Resources.cal_TcxoCalibrationFailed_Tk0_RespondedWithOnly_Tk1_Values, MsgBoxStyle.Critical, intPhoenixCommand.ToString(), strCctmTCXOResult.Length.ToString());
                    return;
                }
            }
        }

        /// <summary>
        /// Writes the VCO and VCXO frequency points into BAND_T9K_CAL, and for digital products
        /// also the KVCO sanity values. It then runs command 298 and stores the calibrated M3
        /// numerator, taken from the reply or, on failure, from the band default.
        /// </summary>
        public static void CalibrateVCOModDeviation(ICalTier tier)
        {
            Iprovider obj = tier.CurrentProvider;
            // Nine points, F0 to F8, fill DB_VCO_FREQ_CAL_PTS_0 to _8. A missing key throws
            // KeyNotFoundException and non-integer text throws FormatException, and any points
            // written before that stay written.
            Dictionary<string, string> calParamList = tier.CalParameters.GetTableForConnectedRadio(tier, "ctfVCOTestFreqs");
            obj.Items[CpsPartitions.BAND_T9K_CAL]["DB_VCO_FREQ_CAL_PTS_0"].set_ValueLong(1, Convert.ToInt32(calParamList["F0"]));
            obj.Items[CpsPartitions.BAND_T9K_CAL]["DB_VCO_FREQ_CAL_PTS_1"].set_ValueLong(1, Convert.ToInt32(calParamList["F1"]));
            obj.Items[CpsPartitions.BAND_T9K_CAL]["DB_VCO_FREQ_CAL_PTS_2"].set_ValueLong(1, Convert.ToInt32(calParamList["F2"]));
            obj.Items[CpsPartitions.BAND_T9K_CAL]["DB_VCO_FREQ_CAL_PTS_3"].set_ValueLong(1, Convert.ToInt32(calParamList["F3"]));
            obj.Items[CpsPartitions.BAND_T9K_CAL]["DB_VCO_FREQ_CAL_PTS_4"].set_ValueLong(1, Convert.ToInt32(calParamList["F4"]));
            obj.Items[CpsPartitions.BAND_T9K_CAL]["DB_VCO_FREQ_CAL_PTS_5"].set_ValueLong(1, Convert.ToInt32(calParamList["F5"]));
            obj.Items[CpsPartitions.BAND_T9K_CAL]["DB_VCO_FREQ_CAL_PTS_6"].set_ValueLong(1, Convert.ToInt32(calParamList["F6"]));
            obj.Items[CpsPartitions.BAND_T9K_CAL]["DB_VCO_FREQ_CAL_PTS_7"].set_ValueLong(1, Convert.ToInt32(calParamList["F7"]));
            obj.Items[CpsPartitions.BAND_T9K_CAL]["DB_VCO_FREQ_CAL_PTS_8"].set_ValueLong(1, Convert.ToInt32(calParamList["F8"]));

            // The VCXO table supplies five points, F0 to F4.
            calParamList = tier.CalParameters.GetTableForConnectedRadio(tier, "ctfVCXOTestFreqs");
            obj.Items[CpsPartitions.BAND_T9K_CAL]["DB_VCXO_OFFSET_CAL_PTS_0"].set_ValueLong(1, Convert.ToInt32(calParamList["F0"]));
            obj.Items[CpsPartitions.BAND_T9K_CAL]["DB_VCXO_OFFSET_CAL_PTS_1"].set_ValueLong(1, Convert.ToInt32(calParamList["F1"]));
            obj.Items[CpsPartitions.BAND_T9K_CAL]["DB_VCXO_OFFSET_CAL_PTS_2"].set_ValueLong(1, Convert.ToInt32(calParamList["F2"]));
            obj.Items[CpsPartitions.BAND_T9K_CAL]["DB_VCXO_OFFSET_CAL_PTS_3"].set_ValueLong(1, Convert.ToInt32(calParamList["F3"]));
            obj.Items[CpsPartitions.BAND_T9K_CAL]["DB_VCXO_OFFSET_CAL_PTS_4"].set_ValueLong(1, Convert.ToInt32(calParamList["F4"]));

            if (CommonGlobals.IsDigitalProduct(tier.TierName))
            {
                // Item names are numbered one higher than the table keys: SanityCheck0 goes to
                // DB_KVCO_SANITY_CHECK_VALS_1 and SanityCheck7 to _8.
                calParamList = tier.CalParameters.GetTableForConnectedRadio(tier, "cvCscVCOSanityCheckVals");
                obj.Items[CpsPartitions.BAND_T9K_CAL]["DB_KVCO_SANITY_CHECK_VALS_1"].set_ValueLong(1, Convert.ToInt32(calParamList["SanityCheck0"]));
                obj.Items[CpsPartitions.BAND_T9K_CAL]["DB_KVCO_SANITY_CHECK_VALS_2"].set_ValueLong(1, Convert.ToInt32(calParamList["SanityCheck1"]));
                obj.Items[CpsPartitions.BAND_T9K_CAL]["DB_KVCO_SANITY_CHECK_VALS_3"].set_ValueLong(1, Convert.ToInt32(calParamList["SanityCheck2"]));
                obj.Items[CpsPartitions.BAND_T9K_CAL]["DB_KVCO_SANITY_CHECK_VALS_4"].set_ValueLong(1, Convert.ToInt32(calParamList["SanityCheck3"]));
                obj.Items[CpsPartitions.BAND_T9K_CAL]["DB_KVCO_SANITY_CHECK_VALS_5"].set_ValueLong(1, Convert.ToInt32(calParamList["SanityCheck4"]));
                obj.Items[CpsPartitions.BAND_T9K_CAL]["DB_KVCO_SANITY_CHECK_VALS_6"].set_ValueLong(1, Convert.ToInt32(calParamList["SanityCheck5"]));
                obj.Items[CpsPartitions.BAND_T9K_CAL]["DB_KVCO_SANITY_CHECK_VALS_7"].set_ValueLong(1, Convert.ToInt32(calParamList["SanityCheck6"]));
                obj.Items[CpsPartitions.BAND_T9K_CAL]["DB_KVCO_SANITY_CHECK_VALS_8"].set_ValueLong(1, Convert.ToInt32(calParamList["SanityCheck7"]));
            }

            // Same MHz-to-Hz conversion as in CalibrateTCXO, using the TCXO test frequency.
            string strframeRate = tier.CalParameters.GetTableForConnectedRadio(tier, "cttTCXOTestFreq")["TCXOTestFreq"];
            strframeRate = (Convert.ToDouble(strframeRate) * 1e6).ToString();

            string[] strCctmCalResult = tier.Messenger.PhoenixCommand(298, strframeRate.ToString(), Resources.cal_VcoTestFailedSignalStrengthMayBeTooLowTheVcoLockCheckFailedOrVerificationOfResultFailed);
            // On a null reply the M3_Numerator from BandLimits is stored instead, so the field
            // still gets a value, and the user is told that the default was written.
            if (strCctmCalResult is null)
            {
                int BandM3Numerator = Convert.ToInt32(tier.CalParameters.GetTableForConnectedRadio(tier, "BandLimits")["M3_Numerator"]);
                obj.Items[CpsPartitions.BAND_T9K_CAL]["DB_CALIBRATED_M3_NUMERATOR"].set_ValueLong(1, BandM3Numerator);
                tier.Messenger.MsgBox(string.Format(Resources.cal_VcoCalibrationFailedM3NumeratorBeingWrittenAsDefault_Tk0_, BandM3Numerator), MsgBoxStyle.Information);
                return;
            }
            // Only the first reply value is used, and it must parse as an Int32.
            obj.Items[CpsPartitions.BAND_T9K_CAL]["DB_CALIBRATED_M3_NUMERATOR"].set_ValueLong(1, Convert.ToInt32(strCctmCalResult[0]));
            tier.Messenger.MsgBox(Resources.cal_VcoModDeviationCalibrationComplete, MsgBoxStyle.Information);
        }

        /// <summary>
        /// Non-digital offset calculation. Reply indices map as follows: 0 is the net mix count, 1
        /// the net ref count, 2 the fractional numerator, 3 the fractional denominator, 4 the
        /// initial mixer numerator, 5 the clamped mod count, 6 the master 19MHz count and 7 the
        /// mixer divider.
        /// </summary>
        internal static RxTxResult CalculateTCXOCalOffsetsTmaTpa(string[] cctmTCXOResult, double bitsFreqErrorRange, double numSamples,
                                                              double hzFreqErrorRange)
        {
            double netRefCount = Convert.ToDouble(cctmTCXOResult[1]);
            double netMixCount = Convert.ToDouble(cctmTCXOResult[0]);
            double fractionalNumerator = Convert.ToDouble(cctmTCXOResult[2]);
            double fractionalDenominator = Convert.ToDouble(cctmTCXOResult[3]);
            double initialMixerNumerator = Convert.ToDouble(cctmTCXOResult[4]);
            double clampedModCount = Convert.ToDouble(cctmTCXOResult[5]);
            double master19MHzCount = Convert.ToDouble(cctmTCXOResult[6]);
            double mixerDividerValue = Convert.ToDouble(cctmTCXOResult[7]);

            // The clamped count becomes a frequency offset through the ratio of the Hz range to
            // samples times bit range. For example, count 100, Hz range 2000, 10 samples and bit
            // range 200 give 100*2000/(10*200) = 100.
            double freqOffset = (clampedModCount * hzFreqErrorRange) / (numSamples * bitsFreqErrorRange);

            // Recomputes the mixer numerator from the measured counts. Its difference from the
            // initial numerator, plus the frequency offset, is the net change to be split between
            // TX and RX.
            double calculatedTotalMixNum = (fractionalDenominator / (2 * (netRefCount)) * mixerDividerValue) - 64000 + ((fractionalNumerator / netMixCount) * (mixerDividerValue + 12000 + master19MHzCount));
            double netChange = freqOffset + (calculatedTotalMixNum - initialMixerNumerator);

            // The TX change is the net change divided by fd/(2*ref) + fn/mix. The RX change scales
            // that by 1 + fd*mix/(2*ref*fn).
            double computedTXNumeratorChange = netChange / (fractionalDenominator / (2 * netRefCount) + (fractionalNumerator) / netMixCount);
            double computedRXNumeratorChange = computedTXNumeratorChange * (1 + fractionalDenominator * netMixCount / (2 * (netRefCount) * fractionalNumerator));

            // Both changes are rounded to whole numbers by CommonGlobals.Round before conversion
            // to Int32. RX is passed first to RxTxResult.
            return new RxTxResult(Convert.ToInt32(CommonGlobals.Round(computedRXNumeratorChange, 0)), Convert.ToInt32(CommonGlobals.Round(computedTXNumeratorChange, 0)));
        }

        /// <summary>
        /// Calculates the RX and TX TCXO calibration offset values
        /// </summary>
        internal static RxTxResult CalculateTCXOCalOffsetsTmbTpd(string[] cctmTCXOResult, double iF4Value, string digitalFormula, bool hasDds, double fclFrequency)
        {
            // Reads reply indices 0 to 4 and 7. Index 5 arrives already scaled as iF4Value from
            // the caller.
            double md = Convert.ToDouble(cctmTCXOResult[0]);
            double cm = Convert.ToDouble(cctmTCXOResult[1]);
            // fn is an integer, but fn / fd divides by a double, so the fraction is kept: cm 100,
            // fn 1 and fd 4 give cmfn 100.25.
            int fn = Convert.ToInt32(cctmTCXOResult[2]);
            double fd = Convert.ToDouble(cctmTCXOResult[3]);
            double im = Convert.ToDouble(cctmTCXOResult[4]);
            double do_class = Convert.ToDouble(cctmTCXOResult[7]);

            double txVcoChange = 0;


            double cmfn = cm + fn / fd;

            double nc = 0;
            // With DDS, nc is FCLFreq divided by reply value 7. Without DDS it is a fixed
            // expression whose base is 0.25 for ABand and VHF and 1.25 for every other formula.
            if (hasDds)
            {
                nc = fclFrequency / do_class;
            }
            else if (digitalFormula == "ABand" | digitalFormula == "VHF")
            {
                nc = 0.25d + 256d / (270 + 0.8333384197515793d) * 0.00048828125d;
            }
            else
            {
                nc = 1.25d + 256d / (270 + 0.8333384197515793d) * 0.00048828125d;
            }

            double scar = 0d;

            double opp11 = 0;
            // ABand and VHF share the same constant term, but both the measured difference and the
            // nc term have opposite signs between them. UHF uses a different constant term.
            if (digitalFormula == "ABand")
            {
                scar = -iF4Value + im;
                opp11 = 256d / (270 + 0.8333384197515793d) * (42069 / 262144d - 1.03125d) + nc * (cmfn / md);
                txVcoChange = scar / opp11;
            }

            if (digitalFormula == "VHF")
            {
                scar = iF4Value - im;
                opp11 = 256d / (270 + 0.8333384197515793d) * (42069 / 262144d - 1.03125d) - nc * (cmfn / md);
                txVcoChange = scar / opp11;
            }

            // For UHF, the sign of iF4Value depends on the DDS flag, while im is added in both
            // cases.
            if (digitalFormula == "UHF")
            {
                if (hasDds)
                {
                    // For UHF, negate DDS bias
                    scar = -iF4Value + im;
                }
                else
                {
                    // For UHF, add meter bias
                    scar = iF4Value + im;
                }

                opp11 = 256d / (270 + 0.8333384197515793d) * (1.96875d - 35029d / 262144d) + nc * (cmfn / md);
                txVcoChange = scar / opp11;
            }

            // A formula name other than ABand, VHF or UHF leaves txVcoChange at 0. The result is
            // then just reply value 7 rounded, e.g. 37 gives rxVcoChange -37 and a result of 37.
            double rxVcoChange = txVcoChange - do_class;
            // The negated RX change is rounded and used for both the RX and the TX offset.
            int result = Convert.ToInt32(CommonGlobals.Round(-rxVcoChange, 0));

            return new RxTxResult(result, result);
        }

        /// <summary>
        /// Prepares the radio before the TCXO and VCO tests. It shows the test frequency, enters
        /// FSK mode, activates the radio, and when the 402 rule holds sends 402 with 1 and then 3.
        /// A null reply to any command before the last one ends the method early.
        /// </summary>
        public static void TestInitialisation(ICalTier tier)
        {
            // Set up the TCXO test frequency display
            tier.CurrentProvider.get_Field("TCXOFrequency").set_ValueString(1, tier.CalParameters.GetTableForConnectedRadio(tier, "cttTCXOTestFreq")["TCXOTestFreq"] + " MHz");

            // Get the first RX and TX test frequency for 3103/fsk turn on to use during the initialisation
            string RxTestFreq = tier.CalParameters.GetTableForConnectedRadio(tier, "ctfRxTestFreqs")["F0"];
            // Command 101 below sends TX before RX, then 0, e.g. "450 451 0" for TX 450 and RX
            // 451.
            string TxTestFreq = tier.CalParameters.GetTableForConnectedRadio(tier, "ctfTxTestFreqs")["F0"];

            // Put radio into FSK mode
            if (tier.Messenger.PhoenixCommand(101, TxTestFreq + " " + RxTestFreq + " 0", "") is null)
            {
                return;
            }

            // First set the radio into the active state
            if (tier.Messenger.PhoenixCommand(70, "0", "") is null)
            {
                return;
            }

            // An empty calibration database version skips the 402 commands entirely. Otherwise
            // digital products always get them, and other products only from version 83; because
            // || short-circuits, the version is parsed only for non-digital products.
            string calDBVersion = tier.Messenger.GetLastDecodedConfigData().CalibrationDatabaseVersion;
            if (!string.IsNullOrEmpty(calDBVersion))
            {
                if (CommonGlobals.IsDigitalProduct(tier.TierName) || Convert.ToInt32(calDBVersion) >= 83)
                {
                    if (tier.Messenger.PhoenixCommand(402, "1", "") is null)
                    {
                        return;
                    }
                    // The reply to 402 with 3 is not checked, so the method ends the same way
                    // whether or not it succeeds.
                    tier.Messenger.PhoenixCommand(402, "3", "");
                }
            }
        }

        /// <summary>
        /// Returns false only when the gated 402 command with 0 gets a null reply. An empty
        /// version, or a non-digital product below version 83, returns true without sending
        /// anything.
        /// </summary>
        public static bool TestShutdown(ICalTier tier)
        {
            // Clear the low level interrupt registers and take FSK device out of Rx state
            string calDBVersion = tier.Messenger.GetLastDecodedConfigData().CalibrationDatabaseVersion;
            if (!string.IsNullOrEmpty(calDBVersion))
            {
                if (CommonGlobals.IsDigitalProduct(tier.TierName) || Convert.ToInt32(calDBVersion) >= 83)
                {
                    if (tier.Messenger.PhoenixCommand(402, "0", "") is null)
                    {
                        return false;
                    }
                }
            }

            return true;
        }

        /// <summary>
        /// For band B1 portable tiers whose serial number is below 21098274, overwrites the first
        /// four entries of the DB_KVCXO_SANITY_CHECK_VALS list with SanityCheck0 to SanityCheck3.
        /// </summary>
        public static void SetVCXOSanityValue(ICalTier tier)
        {
            Iprovider obj = tier.CurrentProvider;
            string bandDescription = tier.Messenger.GetLastDecodedConfigData().BandDescription;
            int modelNumber = tier.Messenger.GetLastDecodedConfigData().SerialNumber;
            Dictionary<string, string> calParamList = tier.CalParameters.GetTableForConnectedRadio(tier, "cvXscVCXOSanityCheckVals");
            // The & operators do not short-circuit, so IsPortableCalTier is called even when the
            // band is not B1. The table has already been read before this check in every case.
            if (bandDescription == "B1" & CommonGlobals.IsPortableCalTier(tier) & modelNumber < 21098274)
            {
                // The list is cast to Vector<int> for the indexed writes, and entries past index 3
                // are left as they are.
                VLong sanityCheckValues = obj.Items[CpsPartitions.BAND_T9K_CAL]["DB_KVCXO_SANITY_CHECK_VALS"].get_ValueNumList(1);
                ((Vector<int>)sanityCheckValues)[0] = Convert.ToInt32(calParamList["SanityCheck0"]);
                ((Vector<int>)sanityCheckValues)[1] = Convert.ToInt32(calParamList["SanityCheck1"]);
                ((Vector<int>)sanityCheckValues)[2] = Convert.ToInt32(calParamList["SanityCheck2"]);
                ((Vector<int>)sanityCheckValues)[3] = Convert.ToInt32(calParamList["SanityCheck3"]);
            }
        }
    }
}
