/*
 * Runs the Tx driver bias limit test. TestInitialisation sends commands 326, 33 with the F0 Tx
 * test frequency, and 114 at 1023 as one batch. SendDACToRadio then streams slider values through
 * command 304. TestShutdown ends the slider and sends 304 and 114 as zero, then 32 and 335.
 * SetStandbyCurrent and InitialiseCurrentValue only fill display fields from stored values.
 */
using System;
using System.Globalization;
using TerminalSupportSoftwareResources;
using Types;
using XpaCore;

namespace Tiers.CalTmbTpd
{
	public class clsTxDriverBiasLimit
	{
		public void TestInitialisation(ICalTier tier)
		{
			PhoenixCommands cmdRadio = new PhoenixCommands();

			cmdRadio.Add(326, "1 ");
			// The argument is "1" followed by the F0 Hz value from ctfTxTestFreqs, formatted with
			// the invariant culture so the number carries no culture-specific separators.
			cmdRadio.Add(33, string.Format(CultureInfo.InvariantCulture, "1 {0}", tier.CalParameters.GetTableForConnectedRadio(tier, "ctfTxTestFreqs")["F0"]));
			cmdRadio.Add(114, "1023");
			tier.Messenger.MultiplePhoenixCommands(cmdRadio);
		}

		public bool TestShutdown(ICalTier tier)
		{
			tier.Messenger.EndPhoenixSlider(null);

			PhoenixCommands cmdRadio = new PhoenixCommands();
			cmdRadio.Add(304, "0");
			cmdRadio.Add(114, "0");
			cmdRadio.Add(32, "");
			cmdRadio.Add(335, "1");

			return (tier.Messenger.MultiplePhoenixCommands(cmdRadio));

		}

		public void SetStandbyCurrent(ICalTier tier)
		{
			int intStandbyCurrent = 0;
			intStandbyCurrent = ((IPartitionReader)tier.CurrentProvider).get_Field("TxDriverBiasStandbyCurrent").get_ValueLong(1);
			System.Collections.Generic.Dictionary<string, string> dctCalParameters = tier.CalParameters.GetTableForConnectedRadio(tier, "cdbTxDriverBiasLimitOffset");
			((IPartitionReader)tier.CurrentProvider).get_Field("TxDriverBiasTargetCurrent").set_ValueLong(1, intStandbyCurrent + Convert.ToInt32(dctCalParameters["TxDriverOffset"]));
		}

		public void InitialiseCurrentValue(Itier tier)
		{
			int intCurrentValue = 0;
			IdbItem cpiDbLimit = ((IPartitionReader)tier.CurrentProvider).Items[41];

			// High-power products start from the MAX limit and all others from F0; both display
			// fields receive the same starting value.
			if (CommonGlobals.IsHighPowerProduct(tier.CurrentProvider.TierKey))
			{
				intCurrentValue = cpiDbLimit["DB_TX_DRIVER_BIAS_LIMIT_MAX"].get_ValueLong(1);
			}
			else
			{
				intCurrentValue = cpiDbLimit["DB_TX_DRIVER_BIAS_LIMIT_F0"].get_ValueLong(1);
			}

			cpiDbLimit["TxDriverBiasCurrentValue"].set_ValueLong(1, intCurrentValue);
			cpiDbLimit["TxDriverBias"].set_ValueLong(1, intCurrentValue);

		}

		public void SendDACToRadio(Itier tier, int value, string uiid)
		{
			//Reset the radio to 0 Watts for a second and start the Tx DACS with a new zero setting
			if (((IPartitionReader)tier.CurrentProvider).get_Field("TxDriverBias").get_ValueLong(1) == 0)
			{
				tier.Messenger.PhoenixSliderCommand(uiid, 304, "0");
			}

			tier.Messenger.PhoenixSliderCommand(uiid, 304, Convert.ToString(value, CultureInfo.InvariantCulture));

			//For DSP HT's set all the frequencies, so they are all the same (which they should be anyway)
			IdbItem cpiDbLimit = ((IPartitionReader)tier.CurrentProvider).Items[41];
			if (CommonGlobals.IsDigitalProduct(tier.CurrentProvider.TierKey))
			{
				cpiDbLimit["DB_TX_DRIVER_BIAS_LIMIT_MAX"].set_ValueLong(1, value);
				// The loop runs from 1 to 5 and subtracts one, so it writes the fields F0 through
				// F4.
				for (int intLoop = 1; intLoop <= 5; intLoop++)
				{
					cpiDbLimit["DB_TX_DRIVER_BIAS_LIMIT_F" + Convert.ToString(intLoop - 1, CultureInfo.InvariantCulture)].set_ValueLong(1, value);
				}
			}
		}
	}
}
