/*
 * Drives the TX driver bias limit calibration form. TestInitialisation puts the radio into a
 * transmit setup through batches of Phoenix commands. SendDACToRadio streams the bias value
 * through a slider command and copies it into the bias limit items of the PPOPTQUAD_CAL partition.
 * TestShutdown ends the slider and sends the idle batch. InitialiseCurrentValue and
 * SetStandbyCurrent seed the current fields, using the single MAX limit for high power products
 * and the F0 limit otherwise.
 */
using System;
using TerminalSupportSoftwareResources.Properties;
using Types;
using XpaCore;

namespace Tiers.CalTmaTpa
{
    internal static class modvalCalTxDriverBiasLimit
    {
        public static void TestInitialisation(ICalTier tier)
        {
            // The first batch sends 32, then 326 with 1, then 101 using the first RX test
            // frequency for both frequencies, e.g. "450 450 0". If that batch fails, nothing after
            // it runs.
            var requiredCommands = new PhoenixCommands();

            requiredCommands.Add(32, "");
            requiredCommands.Add(326, "1");

            // Read the test frequency to use
            string char_testFreq = tier.CalParameters.GetTableForConnectedRadio(tier, "ctfRxTestFreqs")["F0"];
            requiredCommands.Add(101, char_testFreq + " " + char_testFreq + " 0");

            if (!tier.Messenger.MultiplePhoenixCommands(requiredCommands))
            {
                return;
            }

            if (!RunTxSetup(tier))
            {
                return;
            }

            // The follow-up commands run only when 33 replies. A null reply ends the method with
            // no message from this code.
            if (!(tier.Messenger.PhoenixCommand(33, "", "") is null))
            {
                // For some bands the radio wont transmit the first time tx setup is performed,
                // so keying the PTT has been added.
                if (CommonGlobals.IsRepeatTxSetupRequired(tier))
                {
                    if (!RunTxSetup(tier))
                    {
                        return;
                    }
                }
                // The batch object is reused after clearing, so only 334 and 335 are sent, and
                // their result is not checked.
                requiredCommands.Clear();
                requiredCommands.Add(334, "0");
                requiredCommands.Add(335, "0");
                tier.Messenger.MultiplePhoenixCommands(requiredCommands);
            }
        }

        /// <summary>
        /// Sends 331, 332 and 304 with 1 and 114 with 1023 as one batch, and returns whether the
        /// batch succeeded.
        /// </summary>
        private static bool RunTxSetup(Itier objTier)
        {
            var requiredCommands = new PhoenixCommands();
            requiredCommands.Add(331, "1");
            requiredCommands.Add(332, "1");
            requiredCommands.Add(304, "1");
            requiredCommands.Add(114, "1023");
            return objTier.Messenger.MultiplePhoenixCommands(requiredCommands);
        }

        /// <summary>
        /// The slider is ended before the idle batch of 304 with 0, 334 with 1 and 32. The method
        /// returns that batch's result.
        /// </summary>
        public static bool TestShutdown(ICalTier objTier)
        {
            // Stop the slider command
            objTier.Messenger.EndPhoenixSlider();

            // Set the devices back into idle
            var requiredCommands = new PhoenixCommands();
            requiredCommands.Add(304, "0");
            requiredCommands.Add(334, "1");
            requiredCommands.Add(32, "");
            return objTier.Messenger.MultiplePhoenixCommands(requiredCommands);
        }

        public static void SetStandbyCurrent(ICalTier tier)
        {
            int biasCurrent = 0;
            biasCurrent = tier.CurrentProvider.get_Field("TxDriverBiasStandbyCurrent").get_ValueLong(1);
            var calParamList = tier.CalParameters.GetTableForConnectedRadio(tier, "cdbTxDriverBiasLimitOffset");
            // The target current is the standby reading plus TxDriverOffset, e.g. 120 plus 15
            // gives 135.
            tier.CurrentProvider.get_Field("TxDriverBiasTargetCurrent").set_ValueLong(1, biasCurrent + Convert.ToInt32(calParamList["TxDriverOffset"]));
        }

        public static void InitialiseCurrentValue(ICalTier objTier)
        {
            int biasLimit = 0;
            var item = objTier.CurrentProvider.Items[CpsPartitions.PPOPTQUAD_CAL];
            if (CommonGlobals.IsHighPowerProduct(objTier.CurrentProvider.TierKey))
            {
                biasLimit = item["DB_TX_DRIVER_BIAS_LIMIT_MAX"].get_ValueLong(1);
            }
            else
            {
                biasLimit = item["DB_TX_DRIVER_BIAS_LIMIT_F0"].get_ValueLong(1);
            }
            // The same limit seeds both the displayed current value and the TxDriverBias item.
            item["TxDriverBiasCurrentValue"].set_ValueLong(1, biasLimit);
            item["TxDriverBias"].set_ValueLong(1, biasLimit);
        }

        public static void SendDACToRadio(ICalTier objTier, object Value, string strUIID)
        {
            // If the value is zero, then complement the Bias PA
            short i = 0;
            // When the TxDriverBias field currently reads 0, a 304 with 0 is sent before the new
            // value.
            if (Convert.ToInt32(objTier.CurrentProvider.get_Field("TxDriverBias").get_ValueLong(1)) == 0)
            {
                objTier.Messenger.PhoenixSliderCommand(strUIID, 304, "0");
            }

            objTier.Messenger.PhoenixSliderCommand(strUIID, 304, Convert.ToString(Value));

            // Save the value in to a variable so it can be restored after the test
            var item = objTier.CurrentProvider.Items[CpsPartitions.PPOPTQUAD_CAL];
            // High power products keep a single MAX limit. Others write the same value into all
            // five limits F0 to F4, since i runs from 1 to 5 and the suffix is i - 1.
            if (CommonGlobals.IsHighPowerProduct(objTier.CurrentProvider.TierKey))
            {
                item["DB_TX_DRIVER_BIAS_LIMIT_MAX"].set_ValueLong(1, Convert.ToInt32(Value));
            }
            else
            {
                for (i = 1; i <= 5; i++)
                {
                    item["DB_TX_DRIVER_BIAS_LIMIT_F" + Convert.ToString(i - 1)].set_ValueLong(1, Convert.ToInt32(Value));
                }
            }
        }
    }
}
