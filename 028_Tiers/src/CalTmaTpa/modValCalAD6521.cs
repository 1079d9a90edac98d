/*
 * Calibrates the AD6521 voltage reference by measuring the radio at two offsets and then storing a
 * computed offset. CalibrateAD6521VoltageRef sets offsets with command 45 and reads voltages back
 * with command 46. From the change between the two readings it derives the offset that should
 * reach the target, checks that offset, and stores it in CAL_AD6521_TX_AF_DATA. TestInitialisation
 * sets the expected-voltage field read at the start of CalibrateAD6521VoltageRef.
 */
using System;
using Microsoft.VisualBasic;
using Garteno.DataSchema.Calibration;
using Garteno.Utilities;
using TerminalSupportSoftwareResources.Properties;
using Types;

namespace Tiers.CalTmaTpa
{
	internal static class modValCalAD6521
	{
		//************************************************************************************************************************************
		// Routine: CalibrateAD6521VoltageRef
		// Description: Calibrates the AD6521 voltage reference in the Transmit section

		// Inputs: AD6521_Vsupply_ref - the expected supply reference voltage

		// Outputs: CAL_AD6521_VOLTAGE_REFERENCE_OFFSET and a message reporting success or failure
		//************************************************************************************************************************************
		public static void CalibrateAD6521VoltageRef(Itier tier)
		{
			double dblExpectedVoltage = 0;
			double dblStepSize = 0;
			int intInitialAD6521Voltage = 0;
			int intAD6521RefCalOffset = 0;
			int intOffset = 0;
			int intFinalAD6521Voltage = 0;
			double dblTolerance = 0;


			const string UIID_CAL_AD6521_VOLTAGE_REFERENCE_OFFSET = "CAL_AD6521_VOLTAGE_REFERENCE_OFFSET";
			const string UIID_FRMCARDIFF_TXT_AD6521_VSUPPLY_REF = "AD6521_Vsupply_ref";

			dblExpectedVoltage = Convert.ToDouble(tier.CurrentProvider.get_Field(UIID_FRMCARDIFF_TXT_AD6521_VSUPPLY_REF).get_ValueString(1));

			// A null reply from any command ends the routine with no message and nothing stored.
			var retMessages = tier.Messenger.PhoenixCommand(45, Convert.ToString(0), "");
			if (retMessages == null)
				return;
			
			retMessages = tier.Messenger.PhoenixCommand(46, "", "");
			if (retMessages == null)
				return;

			// This is the reading at offset 0, compared against the expected voltage times 1000.
			intInitialAD6521Voltage = Convert.ToInt32(retMessages[0]);

			// Moves 16 steps towards the target. With an expected voltage of 13.8 the target is
			// 13800, so a reading of 13500 sends +16.
			if (intInitialAD6521Voltage <= dblExpectedVoltage * 1000)
			{
				retMessages = tier.Messenger.PhoenixCommand(45, Convert.ToString(16), "");
			}
			else
			{
				retMessages = tier.Messenger.PhoenixCommand(45, Convert.ToString(- 16), "");
			}

			if (retMessages == null)
				return;

			retMessages = tier.Messenger.PhoenixCommand(46, "", "");
			if (retMessages == null)
				return;

			intFinalAD6521Voltage = Convert.ToInt32(retMessages[0]);

			//'Calculate step size to determine the number of steps that the calibration registers 
			//'should be adjusted by to center the AD6521 voltage measurement
			dblStepSize = Math.Abs(intInitialAD6521Voltage - intFinalAD6521Voltage)/16d;

			// A zero difference would make the offset division below meaningless, so the failure
			// is reported instead.
			if (dblStepSize == 0)
			{
				tier.Messenger.MsgBox(Resources.cal_Command46FailureDuringAd6521VoltageReferenceCalibrationTest, MsgBoxStyle.Critical);
				return;
			}

			// Worked example: initial 13500, 13820 after +16, so the step is 20 and (13800 -
			// 13500) / 20 = 15. Conversion.Int rounds down, so -2.5 becomes -3.
			intAD6521RefCalOffset = Convert.ToInt32(Conversion.Int((dblExpectedVoltage*1000 - Convert.ToDouble(intInitialAD6521Voltage))/dblStepSize));

			// Offsets outside -24 to 25 are rejected before any value is stored.
			if (intAD6521RefCalOffset < - 24 | intAD6521RefCalOffset > 25)
			{
				tier.Messenger.MsgBox(Resources.cal_Ad6521VoltageReferenceCalibrationFailedBecauseOfAnOutOfRangeReferenceCalibrationRegisterValueThe, Microsoft.VisualBasic.MsgBoxStyle.Critical);
				return;
			}

			//' Set the CAL offset
			if (tier.Messenger.PhoenixCommand(45, Convert.ToString(intAD6521RefCalOffset), "") == null)
				return;
			retMessages = tier.Messenger.PhoenixCommand(46, "", "");
			if (retMessages == null)
				return;
			intOffset = Convert.ToInt32(retMessages[0]);


			//'Check the internal voltage measurement
			dblTolerance = dblExpectedVoltage*1000*0.01; //' 1% tolerance
			// Accepts readings within 1% of the target; for 13800 that is 13662 to 13938.
			if (intOffset < dblExpectedVoltage*1000 - dblTolerance | intOffset > dblExpectedVoltage*1000 + dblTolerance)
			{
				tier.Messenger.MsgBox(Resources.cal_Ad6521VoltageReferenceCalibrationFailedBecauseTheInternalVoltageMeasurementWasNotCloseToTheEnter, Microsoft.VisualBasic.MsgBoxStyle.Critical);
				return;
			}

			// Stored in record 1, and only after every check passes.
			tier.CurrentProvider.Items[(int) dsdbm_items.CAL_AD6521_TX_AF_DATA][UIID_CAL_AD6521_VOLTAGE_REFERENCE_OFFSET].set_ValueLong(1, intAD6521RefCalOffset);
			
			//' Print message showing success
			tier.Messenger.MsgBox(Resources.cal_Ad6521VoltageReferenceCalibrationComplete, MsgBoxStyle.Information);
		}

		public static void TestInitialisation(Itier tier)
		{
			const string UIID_FRMCARDIFF_TXT_AD6521_VSUPPLY_REF = "AD6521_Vsupply_ref";

			// Tier "TPA" gets 7.5 and every other tier gets 13.8.
			string defVal = tier.CurrentTierInfo.TierName == "TPA" ? "7.5" : "13.8";
			tier.CurrentProvider.get_Field(UIID_FRMCARDIFF_TXT_AD6521_VSUPPLY_REF).set_ValueString(1, defVal);
		}
	}
}
