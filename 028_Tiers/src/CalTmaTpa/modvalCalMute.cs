/*
 * Runs the receiver mute calibration in three steps called in order. TestInitialisation picks a
 * single test frequency, shows it, silences tone output and tunes both synthesiser frequencies to
 * it. CalibrateMute averages 100 mute noise readings and checks the average against limits from
 * the SquelchCalibrationAlgorithm table. It then derives noise thresholds at points 8 and 20 for
 * the narrow, medium and wide bands and writes them, with per-band hysteresis values, into the
 * calibration partition. TestShutdown sends one tone output command and reports whether it was
 * answered.
 */
using System;
using System.Collections.Generic;
using Microsoft.VisualBasic;
using Types;
using XpaCore;

namespace Tiers.CalTmaTpa
{
    /// <summary>  
    /// Validation routines for the Mute Calibration.
    /// </summary>
    static class modvalCalMute
    {
        /// <summary>
        /// Digital products take the frequency from RxTestFreqPtr of the squelch algorithm table.
        /// Other products use the receive test frequency table: F2 for band descriptions K5 and K7,
        /// and F0 for any other band.
        /// </summary>
        public static void TestInitialisation(ICalTier tier)
        {
            string testFreq = null;
            Dictionary<string, string> freqs = null;

            if (CommonGlobals.IsDigitalProduct(tier.CurrentTierInfo.TierName))
            {
                freqs = tier.CalParameters.GetTableForConnectedRadio(tier,
                                                                     "SquelchCalibrationAlgorithm");
                if (freqs != null)
                {
                    testFreq = freqs["RxTestFreqPtr"];
                }
            }
            else
            {
                freqs = tier.CalParameters.GetTableForConnectedRadio(tier,
                                                                      "ctfRxTestFreqs");
                // The | operator does not short-circuit, so both band checks are evaluated, and
                // each asks for the last decoded configuration again.
                if (tier.Messenger.GetLastDecodedConfigData().BandDescription == "K5" |
                    tier.Messenger.GetLastDecodedConfigData().BandDescription == "K7")
                {
                    if (freqs != null)
                    {
                        testFreq = freqs["F2"];
                    }
                }
                else
                {
                    if (freqs != null)
                    {
                        testFreq = freqs["F0"];
                    }
                }
            }

            // A missing table leaves testFreq null, which the string concatenation in the
            // synthesiser command treats as empty.
            IPartitionReader dspP446Data = (IPartitionReader)tier.CurrentProvider;

            dspP446Data.get_Field("MuteTestFreq").set_ValueString(1, CommonGlobals.ConvertHzToMHz(testFreq) + " MHz");

            // The batch turns off tone outputs 1 and 3, sends the synthesiser power and RSSI
            // offset commands with empty arguments, and turns off the squelch tone. It then sets
            // both synthesiser frequencies to the test frequency, using the same transmit,
            // receive, 0 argument form as the clamp power test.
            PhoenixCommands commands = new PhoenixCommands();
            commands.Add(EnDecodeCommand.DCD_DISABLE_TONE_OUTPUT,"1");
            commands.Add(EnDecodeCommand.DCD_DISABLE_TONE_OUTPUT,"3");
            commands.Add(EnDecodeCommand.DCD_RELAY_SYNTHESIZER_POWER, "");
            commands.Add(EnDecodeCommand.DCD_SET_RSSI_OFFSET, "");
            commands.Add(EnDecodeCommand.DCD_ENABLE_SQUELCH_TONE, "0");
            commands.Add(EnDecodeCommand.DCD_SET_DUAL_SYNTH_FREQ, testFreq + " " + testFreq + " 0");
            tier.Messenger.MultiplePhoenixCommands(commands);
        }

        /// <summary>
        /// Perform the Mute calibration.
        /// </summary>
        /// <param name="tier">The application tier.</param>
        public static void CalibrateMute(ICalTier tier)
        {
            // The method aborts on a failed read or a missing algorithm table, and shows a warning
            // and returns when the average falls outside AvgNoiseMin to AvgNoiseMax. In each of
            // these cases, no field is written.
            IPartitionReader dspP446Provider = (IPartitionReader)tier.CurrentProvider;
            int intCounter = 0;
            string[] arrBuffer = null;
            int intAggregateRSSIReading = 0;
            double dblAverageRSSIReading = 0;
            double Offset = 0;
            double dblNoiseLevel8dB = 0;
            double dblNoiseLevel20dB = 0;
            double dblNoise2Level8dB = 0;
            double dblNoise2Level20dB = 0;
            double dblNoise3Level8dB = 0;
            double dblNoise3Level20dB = 0;

            double AvgNoiseMin = 0;
            double AvgNoiseMax = 0;

            double OffsetMult = 0;
            double OffsetAdd = 0;
            double N2Mult = 0;
            double NMult = 0;

            double MediumOffsetMult = 0;
            double MediumOffsetAdd = 0;
            double MediumN2Mult = 0;
            double MediumNMult = 0;

            double WideOffsetMult = 0;
            double WideOffsetAdd = 0;
            double WideN2Mult = 0;
            double WideNMult = 0;

            int RssiOffsetHystLowWordLoopHysteresis1 = 0;
            int RssiOffsetHystLowWordLoopHysteresis2 = 0;
            int RssiOffsetHystLowWordLoopHysteresis3 = 0;

            int RssiOffsetHystHighWordLoopHysteresis1 = 0;
            int RssiOffsetHystHighWordLoopHysteresis2 = 0;
            int RssiOffsetHystHighWordLoopHysteresis3 = 0;

            int RssiOffsetHystLowWordLoopHysteresis1a = 0;
            int RssiOffsetHystLowWordLoopHysteresis2a = 0;
            int RssiOffsetHystLowWordLoopHysteresis3a = 0;

            Dictionary<string, string> muteCalAlgorithms = null;

            // Perform 100 reads of the Mute noise
            for (intCounter = 1; intCounter <= 100; intCounter++)
            {
                // Any read without a response ends the calibration at once, discarding the
                // readings taken so far.
                arrBuffer = tier.Messenger.PhoenixCommand(EnDecodeCommand.DCD_GET_MUTE_NOISE_LEVEL, "");

                if (arrBuffer == null)
                {
                    return;
                }

                // Only the first element of each reply is summed. After the loop the sum is
                // divided by 100.0, so a total of 4523 gives an average of 45.23 rather than a
                // truncated integer.
                intAggregateRSSIReading += Convert.ToInt32(arrBuffer[0]);
            }

            // obtain the average noise level reading
            dblAverageRSSIReading = intAggregateRSSIReading / 100.0;

            // find the specific algorithms for this tier
            // and store the noise level min and max for later use
            muteCalAlgorithms = tier.CalParameters.GetTableForConnectedRadio(tier,
                                                                     "SquelchCalibrationAlgorithm");
            // Without a table, the calibration is aborted and writes no fields.
            if (muteCalAlgorithms == null)
            {
                return;
            }
            if (muteCalAlgorithms != null)
            {
                // Every key below must be present and parse as a number. The twelve band
                // coefficients feed the thresholds, and the nine Hyst values become hysteresis
                // entries.
                AvgNoiseMin = Convert.ToDouble(muteCalAlgorithms["AvgNoiseMin"]);
                AvgNoiseMax = Convert.ToDouble(muteCalAlgorithms["AvgNoiseMax"]);

                OffsetMult = Convert.ToDouble(muteCalAlgorithms["NarrowOffsetMultiplicand"]);
                OffsetAdd = Convert.ToDouble(muteCalAlgorithms["NarrowOffsetAddend"]);
                N2Mult = Convert.ToDouble(muteCalAlgorithms["NarrowN2Multiplicand"]);
                NMult = Convert.ToDouble(muteCalAlgorithms["NarrowNMultiplicand"]);

                MediumOffsetMult = Convert.ToDouble(muteCalAlgorithms["MediumOffsetMultiplicand"]);
                MediumOffsetAdd = Convert.ToDouble(muteCalAlgorithms["MediumOffsetAddend"]);
                MediumN2Mult = Convert.ToDouble(muteCalAlgorithms["MediumN2Multiplicand"]);
                MediumNMult = Convert.ToDouble(muteCalAlgorithms["MediumNMultiplicand"]);

                WideOffsetMult = Convert.ToDouble(muteCalAlgorithms["WideOffsetMultiplicand"]);
                WideOffsetAdd = Convert.ToDouble(muteCalAlgorithms["WideOffsetAddend"]);
                WideN2Mult = Convert.ToDouble(muteCalAlgorithms["WideN2Multiplicand"]);
                WideNMult = Convert.ToDouble(muteCalAlgorithms["WideNMultiplicand"]);

                RssiOffsetHystLowWordLoopHysteresis1 = Convert.ToInt32(muteCalAlgorithms["HystNB8dB"]);
                RssiOffsetHystLowWordLoopHysteresis2 = Convert.ToInt32(muteCalAlgorithms["HystNB12dB"]);
                RssiOffsetHystLowWordLoopHysteresis3 = Convert.ToInt32(muteCalAlgorithms["HystNB20dB"]);

                RssiOffsetHystHighWordLoopHysteresis1 = Convert.ToInt32(muteCalAlgorithms["HystMB8dB"]);
                RssiOffsetHystHighWordLoopHysteresis2 = Convert.ToInt32(muteCalAlgorithms["HystMB12dB"]);
                RssiOffsetHystHighWordLoopHysteresis3 = Convert.ToInt32(muteCalAlgorithms["HystMB20dB"]);

                RssiOffsetHystLowWordLoopHysteresis1a = Convert.ToInt32(muteCalAlgorithms["HystWB8dB"]);
                RssiOffsetHystLowWordLoopHysteresis2a = Convert.ToInt32(muteCalAlgorithms["HystWB12dB"]);
                RssiOffsetHystLowWordLoopHysteresis3a = Convert.ToInt32(muteCalAlgorithms["HystWB20dB"]);

                // ensure the average noise level is within the min and max range
                if (dblAverageRSSIReading < AvgNoiseMin | dblAverageRSSIReading > AvgNoiseMax)
                {
                    // Outside the limits, the user is warned and the method returns before
                    // computing or storing anything.
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.Info_MeasuredNoiseOutOfRange, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                    return;
                }
                // Each band fits a quadratic in the point x: threshold = N2 × x squared + N × x +
                // Offset, where Offset = average × OffsetMult + OffsetAdd. It is evaluated at x =
                // 8, since 64 is 8 squared, and at x = 20, since 400 is 20 squared.
                Offset = (dblAverageRSSIReading * OffsetMult) + OffsetAdd;
                // Example: an average of 45.23 with OffsetMult 1 and OffsetAdd -5 gives Offset
                // 40.23. With N2Mult 0.5 and NMult 2, the 8 point is 32 + 16 + 40.23 = 88.23 and
                // the 20 point is 200 + 40 + 40.23 = 280.23.
                dblNoiseLevel8dB = (64 * N2Mult) + (8 * NMult) + Offset;
                dblNoiseLevel20dB = (400 * N2Mult) + (20 * NMult) + Offset;

                // The medium and wide bands repeat the formula with their own four coefficients.
                // Offset is reused for each band, so a band's pair must be computed before the
                // next band overwrites it.
                Offset = (dblAverageRSSIReading * MediumOffsetMult) + MediumOffsetAdd;
                dblNoise2Level8dB = (64 * MediumN2Mult) + (8 * MediumNMult) + Offset;
                dblNoise2Level20dB = (400 * MediumN2Mult) + (20 * MediumNMult) + Offset;

                Offset = (dblAverageRSSIReading * WideOffsetMult) + WideOffsetAdd;
                dblNoise3Level8dB = (64 * WideN2Mult) + (8 * WideNMult) + Offset;
                dblNoise3Level20dB = (400 * WideN2Mult) + (20 * WideNMult) + Offset;

                // Slots 1 to 3 of each band's hysteresis field take that band's 8dB, 12dB and 20dB
                // entries: narrow in item 1097, medium in 1098 and wide in 1099.
                dspP446Provider.Items[1097]["CAL_SQUELCH_HISTERESIS_NARROW_BAND"].set_ValueLong(1, RssiOffsetHystLowWordLoopHysteresis1);
                dspP446Provider.Items[1097]["CAL_SQUELCH_HISTERESIS_NARROW_BAND"].set_ValueLong(2, RssiOffsetHystLowWordLoopHysteresis2);
                dspP446Provider.Items[1097]["CAL_SQUELCH_HISTERESIS_NARROW_BAND"].set_ValueLong(3, RssiOffsetHystLowWordLoopHysteresis3);

                dspP446Provider.Items[1098]["CAL_SQUELCH_HISTERESIS_MEDIUM_BAND"].set_ValueLong(1, RssiOffsetHystHighWordLoopHysteresis1);
                dspP446Provider.Items[1098]["CAL_SQUELCH_HISTERESIS_MEDIUM_BAND"].set_ValueLong(2, RssiOffsetHystHighWordLoopHysteresis2);
                dspP446Provider.Items[1098]["CAL_SQUELCH_HISTERESIS_MEDIUM_BAND"].set_ValueLong(3, RssiOffsetHystHighWordLoopHysteresis3);

                dspP446Provider.Items[1099]["CAL_SQUELCH_HISTERESIS_WIDE_BAND"].set_ValueLong(1, RssiOffsetHystLowWordLoopHysteresis1a);
                dspP446Provider.Items[1099]["CAL_SQUELCH_HISTERESIS_WIDE_BAND"].set_ValueLong(2, RssiOffsetHystLowWordLoopHysteresis2a);
                dspP446Provider.Items[1099]["CAL_SQUELCH_HISTERESIS_WIDE_BAND"].set_ValueLong(3, RssiOffsetHystLowWordLoopHysteresis3a);
            }

            // ensure none of the calculated values are negative
            if (dblNoise2Level8dB < 0)
            {
                // Any of the six thresholds that came out negative is stored as 0, and positive
                // values pass unchanged.
                dblNoise2Level8dB = 0;
            }
            if (dblNoise2Level20dB < 0)
            {
                dblNoise2Level20dB = 0;
            }
            if (dblNoise3Level8dB < 0)
            {
                dblNoise3Level8dB = 0;
            }
            if (dblNoise3Level20dB < 0)
            {
                dblNoise3Level20dB = 0;
            }
            if (dblNoiseLevel8dB < 0)
            {
                dblNoiseLevel8dB = 0;
            }
            if (dblNoiseLevel20dB < 0)
            {
                dblNoiseLevel20dB = 0;
            }

            // Only non-digital products also record the points the thresholds were evaluated at,
            // as pairs of 8 and 20 for the three bands in item 42.
            if (!XpaCore.CommonGlobals.IsDigitalProduct(tier.CurrentTierInfo.TierName))
            {
                dspP446Provider.Items[42]["DB_MUTE_NOISE_CAL_PTS_a"].set_ValueLong(1, 8);
                dspP446Provider.Items[42]["DB_MUTE_NOISE_CAL_PTS_b"].set_ValueLong(1, 20);

                dspP446Provider.Items[42]["DB_MUTE_NOISE_CAL_PTS_c"].set_ValueLong(1, 8);
                dspP446Provider.Items[42]["DB_MUTE_NOISE_CAL_PTS_d"].set_ValueLong(1, 20);

                dspP446Provider.Items[42]["DB_MUTE_NOISE_CAL_PTS_e"].set_ValueLong(1, 8);
                dspP446Provider.Items[42]["DB_MUTE_NOISE_CAL_PTS_f"].set_ValueLong(1, 20);
            }

            // The six thresholds are rounded to whole numbers and stored in the order narrow 8,
            // narrow 20, medium 8, medium 20, wide 8, wide 20. The example above would store 88
            // and 280 in slots 1 and 2.
            dspP446Provider.Items[1095]["CAL_MUTE_NOISE_READINGS"].set_ValueLong(1, Convert.ToInt32(XpaCore.CommonGlobals.Round(dblNoiseLevel8dB, 0)));
            dspP446Provider.Items[1095]["CAL_MUTE_NOISE_READINGS"].set_ValueLong(2, Convert.ToInt32(XpaCore.CommonGlobals.Round(dblNoiseLevel20dB, 0)));
            dspP446Provider.Items[1095]["CAL_MUTE_NOISE_READINGS"].set_ValueLong(3, Convert.ToInt32(XpaCore.CommonGlobals.Round(dblNoise2Level8dB, 0)));
            dspP446Provider.Items[1095]["CAL_MUTE_NOISE_READINGS"].set_ValueLong(4, Convert.ToInt32(XpaCore.CommonGlobals.Round(dblNoise2Level20dB, 0)));
            dspP446Provider.Items[1095]["CAL_MUTE_NOISE_READINGS"].set_ValueLong(5, Convert.ToInt32(XpaCore.CommonGlobals.Round(dblNoise3Level8dB, 0)));
            dspP446Provider.Items[1095]["CAL_MUTE_NOISE_READINGS"].set_ValueLong(6, Convert.ToInt32(XpaCore.CommonGlobals.Round(dblNoise3Level20dB, 0)));

            // The completion message comes before the final radio command, whose result is not
            // checked.
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.Info_MuteCalibrationComplete, Microsoft.VisualBasic.MsgBoxStyle.Information);

            tier.Messenger.PhoenixCommand(EnDecodeCommand.DCD_SET_MUTE_NOISE_LEVEL, "");
        }

        /// <summary>
        /// End the TestMuteCalibration test.
        /// </summary>
        /// <param name="objTier">The application tier.</param>
        public static bool TestShutdown(ICalTier objTier)
        {
            // Returns false only when the tone output command gets no response.
            if (objTier.Messenger.PhoenixCommand(EnDecodeCommand.DCD_DISABLE_TONE_OUTPUT, "0") == null)
                return false;
            return true;
        }
    }
}
