using System;
using Microsoft.VisualBasic;
using Garteno.Utilities;
using System.Collections.Generic;

using Types;

namespace Tiers.CalTmaTpa
{
	internal static class modvalCalFinalBias
	{
		private const string UIID_DB_BIAS = "DB_FINAL_BIAS";

		public static void TestInitialisation(ICalTier objTier)
		{
			// TestShutdown later sends 331, 332 and 334 again with different values.
			var commands = new PhoenixCommands();

			commands.Add(334, "0");  
			commands.Add(335, "0");  
			commands.Add(331, "1");  
			commands.Add(332, "1");  
			commands.Add(304, "1");  
			commands.Add(383, "");  
			commands.Add(31, "");

			//' Send these Phoenix commands
			objTier.Messenger.MultiplePhoenixCommands(commands);
		}

		//'*************************************************************************************************
		//'Routine: InitialiseDAC
		//'
		//'Inputs: strUIIDSlider - the UIID of the slider
		//'Outputs: Changed values within the current provider
		//'
		//'Description: Initialises the DAC sliders by performing the following steps:
		//' * Copy the stored bias level into the current value field of the slider
		//' * Copy the stored bias level into the slider field
		//'*************************************************************************************************
		public static void InitialiseDAC(ICalTier objTier, string strUIIDSlider)
		{
			string strUIID1 = string.Empty;
			string strUIID3 = string.Empty;
			// The slider UIID is decoded by position. Character 5 is the bias number and the last
			// character is the level letter. For a fifth character of "1" and a last character of
			// "A", it reads DB_FINAL_BIAS1a and writes Bias1CurrentValueA.
			string strVal1 = Strings.Right(strUIIDSlider, 1).ToUpperInvariant();
			string strVal2 = Strings.Mid(strUIIDSlider, 5, 1);
			int intBiasLevel;

			strUIID1 = "Bias" + strVal2 + "CurrentValue" + strVal1;
			strUIID3 = UIID_DB_BIAS + strVal2 + strVal1.ToLowerInvariant();

			var objTierDb = objTier.CurrentProvider;
			
			intBiasLevel = objTierDb.get_Field(strUIID3).get_ValueLong(1);
			objTierDb.get_Field(strUIID1).set_ValueLong(1, intBiasLevel);

			objTierDb.get_Field(strUIIDSlider).set_ValueLong(1, intBiasLevel);
		}


		//    '*************************************************************************************************
		//    'Routine: SetStandbyCurrent
		//    '
		//    'Inputs: intBiasNum As short
		//    'Outputs: target current fields of the bias
		//    '
		//    'Description: Adds the power level offsets of the connected radio to the standby current
		//    '*************************************************************************************************


		public static void SetStandbyCurrent(ICalTier tier, short intBiasNum)
		{
			var intSetValue = tier.CurrentProvider.get_Field("Bias" + Convert.ToString(intBiasNum) + "StandbyCurrent").get_ValueLong(1);
			Dictionary<string, string> filterOffsets = null;

			// When the connected radio has no offset table, the target currents are left
			// unchanged. A table missing any of the four keys throws on lookup.
			filterOffsets = tier.CalParameters.GetTableForConnectedRadio(tier, "cfbFinalBiasOffsets");

			if (filterOffsets != null)
			{
				tier.CurrentProvider.get_Field("Bias" + Convert.ToString(intBiasNum) + "TargetCurrentA").set_ValueLong(1, intSetValue + Convert.ToInt32(filterOffsets["VeryLoPowerOffset"]));
				tier.CurrentProvider.get_Field("Bias" + Convert.ToString(intBiasNum) + "TargetCurrentB").set_ValueLong(1, intSetValue + Convert.ToInt32(filterOffsets["LoPowerOffset"]));
				tier.CurrentProvider.get_Field("Bias" + Convert.ToString(intBiasNum) + "TargetCurrentC").set_ValueLong(1, intSetValue + Convert.ToInt32(filterOffsets["MedPowerOffset"]));
				tier.CurrentProvider.get_Field("Bias" + Convert.ToString(intBiasNum) + "TargetCurrentD").set_ValueLong(1, intSetValue + Convert.ToInt32(filterOffsets["HiPowerOffset"]));
			}
		}

		//'*************************************************************************************************
		//'Routine: SendDACToRadio

		//'Inputs: strUIIDSlider - the UIID of the slider
		//'        Value - the new DAC value
		//'Outputs: bias fields within the current provider
		//'         contact with the radio
		//'
		//'Description: Stores the DAC value and sends it to the radio
		//'*************************************************************************************************
		public static void SendDACToRadio(ICalTier objTier, string strUIIDSlider, object Value)
		{
			Iprovider objTierDb = objTier.CurrentProvider;
			string strVal2;
			string strUIID2;
			string strUIID3;
			short intCardiffOption = 0;


			//' Store value in database
			strVal2 = Strings.Mid(strUIIDSlider, 5, 1);
			// The level letter is lowercased to match the stored DB_FINAL_BIAS names built in
			// InitialiseDAC.
			strUIID2 = Strings.Right(strUIIDSlider, 1).ToLowerInvariant();
			strUIID3 = UIID_DB_BIAS + strVal2 + strUIID2;
			objTierDb.get_Field(strUIID3).set_ValueLong(1, Convert.ToInt32(Value));

			// Level a also sets b and c, and level d also sets e. A later edit of b, c or e
			// overwrites only that one value.
			if (strUIID2 == "a")
			{
				objTierDb.get_Field(UIID_DB_BIAS + strVal2 + "b").set_ValueLong(1, Convert.ToInt32(Value));
				objTierDb.get_Field(UIID_DB_BIAS + strVal2 + "c").set_ValueLong(1, Convert.ToInt32(Value));
			}
			else if (strUIID2 == "d")
			{
				{
					objTierDb.get_Field(UIID_DB_BIAS + strVal2 + "e").set_ValueLong(1, Convert.ToInt32(Value));
				}
			}


			// Bias number "1" uses command 331. Any other bias number uses 332.
			if (strVal2 == "1")
			{
				intCardiffOption = 331;
			}
			else
			{
				intCardiffOption = 332;
			}


			// This reads the slider field, which this method does not change. When it is 0, a zero
			// is sent before the new value.
			if (objTierDb.get_Field(strUIIDSlider).get_ValueLong(1) == 0)
			{
				objTier.Messenger.PhoenixSliderCommand(strUIIDSlider, intCardiffOption, "0");
			}

			objTier.Messenger.PhoenixSliderCommand(strUIIDSlider, intCardiffOption, Convert.ToString(Value));
		}

		//'*************************************************************************************************
		//'Routine: TestShutdown


		//'Inputs: no parameters
		//'Outputs: settings within the radio for the bias values
		//'
		//'Description: Ends the slider and restores the radio settings
		//'*************************************************************************************************
		public static bool TestShutdown(ICalTier tier)
		{
			// The slider is ended before the restore batch is sent.
			tier.Messenger.EndPhoenixSlider();

			var commands = new PhoenixCommands();
			commands.Add(331, "1");  
			commands.Add(332, "1");  
			commands.Add(30, "");
			commands.Add(334, "1");
			commands.Add(384, "");  

			//' Send these Phoenix commands
			return tier.Messenger.MultiplePhoenixCommands(commands);
		}
	}
}
