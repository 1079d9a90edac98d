using System;
using System.Collections.Generic;
using System.Globalization;
using System.Threading;
using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources;
using Types;
using XpaCore;

namespace Tiers.CalTmbTpd
{
	/// <summary>
	/// Class that handles the settings for the Power Control sliders
	/// </summary>
	/// <remarks></remarks>
	internal class clsPowerControl
	{
		/// <summary>
		/// This store holds the frequencies being transmitted on
		/// </summary>
		/// <remarks></remarks>
		private string[] mastrFreqHz = new string[5];

		/// <summary>
		/// Indicates the index of the current frequency
		/// </summary>
		/// <remarks></remarks>
		private short mintCurrentSlider;
		/// <summary>
		/// Index 0-4 of the frequency that is checked in the UI; it selects the
		/// DB_TX_DRIVER_BIAS_LIMIT_F field sent with command 304.
		/// </summary>
		private short mintCurrentFrequency;
		/// <summary>
		/// Set while ChangePwrControlTestFreq runs, so a second call made before the first finishes
		/// returns false at once.
		/// </summary>
		private bool mblnChangingPowerControl;
		/// <summary>
		/// Tracks whether the radio was last put into receive (command 32) or transmit (command
		/// 33), so each switch is only sent when the state has to change.
		/// </summary>
		private bool mblnReceiveMode;

		/// <summary>
		/// Flag to show that the control points have been set.
		/// </summary>
		/// <remarks></remarks>
		private bool mblnFwdPowerControlPointsSet;
		/// <summary>
		/// Taken from the FinalBias2Required table; when false, no command 332 is sent and the
		/// Final Bias 2 fields are not checked.
		/// </summary>
		private bool mblnFinalBias2Present;

		public bool ControlPointsSet
		{
			get { return (this.mblnFwdPowerControlPointsSet); }
		}


		/// <summary>
		/// Displays the warning at the beginning of the Power Control Test if the final biases are not
		/// set.
		/// </summary>
		/// <remarks></remarks>
		private void DisplayOpeningWarning(Itier tier)
		{
			string strMessage = string.Empty;
			IdbItem cpiFinalBias12TxLimits = ((IPartitionReader)tier.CurrentProvider).Items[41];

			if (this.mblnFinalBias2Present)
			{
				// A value of zero in any of these fields is read as that calibration step not
				// having been done yet.
				if (cpiFinalBias12TxLimits["DB_FINAL_BIAS1a"].get_ValueLong(1) == 0 || cpiFinalBias12TxLimits["DB_FINAL_BIAS1d"].get_ValueLong(1) == 0 || cpiFinalBias12TxLimits["DB_FINAL_BIAS2a"].get_ValueLong(1) == 0 || cpiFinalBias12TxLimits["DB_FINAL_BIAS2d"].get_ValueLong(1) == 0 || cpiFinalBias12TxLimits["DB_TX_DRIVER_BIAS_LIMIT_F0"].get_ValueLong(1) == 0)
				{
					strMessage = TerminalSupportSoftwareResources.Properties.Resources.FinalBias1FinalBias2TxDriverBiasLimitAndClampPowerTestsMustBePerformedPriorToPowerControlTest;
					tier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);
					// This only warns; the test still goes on after the message box.
					return;
				}
			}
			else
			{
				if (cpiFinalBias12TxLimits["DB_FINAL_BIAS1a"].get_ValueLong(1) == 0 || cpiFinalBias12TxLimits["DB_FINAL_BIAS1d"].get_ValueLong(1) == 0 || cpiFinalBias12TxLimits["DB_TX_DRIVER_BIAS_LIMIT_F0"].get_ValueLong(1) == 0)
				{
					strMessage = TerminalSupportSoftwareResources.Properties.Resources.FinalBias1TxDriverBiasLimitAndClampPowerTestsMustBePerformedPriorToPowerControlTest;
					tier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);
				}
			}
		}

		#region "TestInitialisation"

		/// <summary>
		/// Initialises the test
		/// </summary>
		/// <remarks></remarks>
		public void TestInitialisation(ICalTier tier)
		{
			Dictionary<string, string> dctCalParameters = null;
			// Starts on F0, to match the single F0 checkbox that SetPwrControlFrequencies ticks.
			this.mintCurrentFrequency = 0;

			dctCalParameters = tier.CalParameters.GetTableForConnectedRadio(tier, "FinalBias2Required");
			if (bool.Parse(dctCalParameters["IsRequired"]))
			{
				this.mblnFinalBias2Present = true;
			}
			else
			{
				this.mblnFinalBias2Present = false;
			}

			// Runs after mblnFinalBias2Present is set, because that flag decides which fields are
			// checked.
			this.DisplayOpeningWarning(tier);

			this.mblnReceiveMode = true;

			//Get into receive mode
			if (tier.Messenger.PhoenixCommand(326, "1", "") == null) return;
			if (tier.Messenger.PhoenixCommand(114, "0", "") == null) return;
			//Set the test frequency to the F0 receive frequency(Since last calibrated on F0)
			dctCalParameters = tier.CalParameters.GetTableForConnectedRadio(tier, "ctfRxTestFreqs");
			// Uses mastrFreqHz[0], so SetPwrControlFrequencies must have filled the array first;
			// otherwise the first value sent is null.
			if (tier.Messenger.PhoenixCommand(101, this.mastrFreqHz[0] + " " + dctCalParameters["F0"] + " 0", "") == null) return;

			this.mintCurrentSlider = 0;

			// Clearing mintCurrentSlider and setting this flag together mean the next slider
			// movement goes through SelectPowerLevelSlider.
			this.mblnFwdPowerControlPointsSet = true;
		}

		public bool TestShutdown(Itier tier)
		{
			string strUIID = string.Empty;

			// The slider stream is ended before any control points are stored, so no slider value
			// arrives in the middle of the shutdown commands.
			tier.Messenger.EndPhoenixSlider(null);

			// A non-zero slider means a power level is still transmitting and its forward-power
			// points have not been recorded yet.
			if (this.mintCurrentSlider != 0)
			{
				switch (this.mintCurrentSlider)
				{
					case 1:
						strUIID = "TXPWRDACSLIDERVL";
						this.SetFwdPowerControlPoints(tier, strUIID);
						break;
					case 2:
						strUIID = "TXPWRDACSLIDERL";
						this.SetFwdPowerControlPoints(tier, strUIID);
						break;
					case 3:
						strUIID = "TXPWRDACSLIDERM";
						this.SetFwdPowerControlPoints(tier, strUIID);
						break;
					case 4:
						strUIID = "TXPWRDACSLIDERH";
						this.SetFwdPowerControlPoints(tier, strUIID);
						break;
					default:
						throw new ArgumentException(NotTranslated.cal_UnknownSlider);
				}
			}
			//Set radio back into receive mode
			if (this.mblnReceiveMode == false)
			{
				// If this command fails, the method returns false and mblnReceiveMode stays false.
				if (tier.Messenger.PhoenixCommand(32, "", "") == null) return (false);
				this.mblnReceiveMode = true;
				this.mintCurrentSlider = 0;
			}
			return (true);
		}
		#endregion

		public void SetPwrControlFrequencies(ICalTier tier)
		{
			int intLoop = 0;
			Dictionary<string, string> dctCalParameters = null;
			int intValue = 0;
			Iprovider cpiProvider = tier.CurrentProvider;

			//Get the centre frequencies of each of the 5 Tx frequencies
			dctCalParameters = tier.CalParameters.GetTableForConnectedRadio(tier, "ctfTxTestFreqs");
			((IPartitionReader)cpiProvider).get_Field("TxPwrf0").set_ValueString(1, CommonGlobals.ConvertHzToMHz(dctCalParameters["F0"]) + " MHz");
			((IPartitionReader)cpiProvider).get_Field("TxPwrf1").set_ValueString(1, CommonGlobals.ConvertHzToMHz(dctCalParameters["F1"]) + " MHz");
			((IPartitionReader)cpiProvider).get_Field("TxPwrf2").set_ValueString(1, CommonGlobals.ConvertHzToMHz(dctCalParameters["F2"]) + " MHz");
			((IPartitionReader)cpiProvider).get_Field("TxPwrf3").set_ValueString(1, CommonGlobals.ConvertHzToMHz(dctCalParameters["F3"]) + " MHz");
			((IPartitionReader)cpiProvider).get_Field("TxPwrf4").set_ValueString(1, CommonGlobals.ConvertHzToMHz(dctCalParameters["F4"]) + " MHz");

			//Setup the check boxes, so that the F0-F4 frequency is checked
			((IPartitionReader)cpiProvider).get_Field("TxPwrCheckBoxF0").set_ValueLong(1, 1);
			((IPartitionReader)cpiProvider).get_Field("TxPwrCheckBoxF1").set_ValueLong(1, 0);
			((IPartitionReader)cpiProvider).get_Field("TxPwrCheckBoxF2").set_ValueLong(1, 0);
			((IPartitionReader)cpiProvider).get_Field("TxPwrCheckBoxF3").set_ValueLong(1, 0);
			((IPartitionReader)cpiProvider).get_Field("TxPwrCheckBoxF4").set_ValueLong(1, 0);

			//Store these in an accessible array
			for (intLoop = 0; intLoop <= 4; intLoop++)
			{
				// Keeps the raw Hz strings for the commands that change frequency; the fields
				// above hold only the MHz text shown to the user.
				this.mastrFreqHz[intLoop] = dctCalParameters["F" + Convert.ToString(intLoop, CultureInfo.InvariantCulture)];
			}

			//store the above frequencies
			((IPartitionReader)cpiProvider).get_Field("DB_SET_OF_FREQUENCY_CAL_PTSa").set_ValueLong(1, Convert.ToInt32(dctCalParameters["F0"], CultureInfo.InvariantCulture));
			((IPartitionReader)cpiProvider).get_Field("DB_SET_OF_FREQUENCY_CAL_PTSb").set_ValueLong(1, Convert.ToInt32(dctCalParameters["F1"], CultureInfo.InvariantCulture));
			((IPartitionReader)cpiProvider).get_Field("DB_SET_OF_FREQUENCY_CAL_PTSc").set_ValueLong(1, Convert.ToInt32(dctCalParameters["F2"], CultureInfo.InvariantCulture));
			((IPartitionReader)cpiProvider).get_Field("DB_SET_OF_FREQUENCY_CAL_PTSd").set_ValueLong(1, Convert.ToInt32(dctCalParameters["F3"], CultureInfo.InvariantCulture));
			((IPartitionReader)cpiProvider).get_Field("DB_SET_OF_FREQUENCY_CAL_PTSe").set_ValueLong(1, Convert.ToInt32(dctCalParameters["F4"], CultureInfo.InvariantCulture));

			//Get the target powers for the power levels
			dctCalParameters = tier.CalParameters.GetTableForConnectedRadio(tier, "cplTxPowerControlTargets");
			((IPartitionReader)cpiProvider).get_Field("TxPwrTargetPwrVL").set_ValueString(1, dctCalParameters["VeryLoPowerLevelF0"] + " W");
			((IPartitionReader)cpiProvider).get_Field("TxPwrTargetPwrL").set_ValueString(1, dctCalParameters["LoPowerLevelF0"] + " W");
			((IPartitionReader)cpiProvider).get_Field("TxPwrTargetPwrM").set_ValueString(1, dctCalParameters["MedPowerLevelF0"] + " W");
			((IPartitionReader)cpiProvider).get_Field("TxPwrTargetPwrH").set_ValueString(1, dctCalParameters["HiPowerLevelF0"] + " W");

			//Set the data to the sliders, on the user interface display
			intValue = ((IPartitionReader)cpiProvider).get_Field("DB_TX_POWER_CONTROL_VS_FREQ_0").get_ValueLong(1);
			((IPartitionReader)cpiProvider).get_Field("TxPwrDACSliderVL").set_ValueLong(1, intValue);
			((IPartitionReader)cpiProvider).get_Field("TxPwrCurrentValVL").set_ValueLong(1, intValue);
			// Value positions 1-4 of DB_TX_POWER_CONTROL_VS_FREQ_n hold the VL, L, M and H DAC
			// values, matching the slider indexes 1-4.
			intValue = ((IPartitionReader)cpiProvider).get_Field("DB_TX_POWER_CONTROL_VS_FREQ_0").get_ValueLong(2);
			((IPartitionReader)cpiProvider).get_Field("TxPwrDACSliderL").set_ValueLong(1, intValue);
			((IPartitionReader)cpiProvider).get_Field("TxPwrCurrentValL").set_ValueLong(1, intValue);
			intValue = ((IPartitionReader)cpiProvider).get_Field("DB_TX_POWER_CONTROL_VS_FREQ_0").get_ValueLong(3);
			((IPartitionReader)cpiProvider).get_Field("TxPwrDACSliderM").set_ValueLong(1, intValue);
			((IPartitionReader)cpiProvider).get_Field("TxPwrCurrentValM").set_ValueLong(1, intValue);
			intValue = ((IPartitionReader)cpiProvider).get_Field("DB_TX_POWER_CONTROL_VS_FREQ_0").get_ValueLong(4);
			((IPartitionReader)cpiProvider).get_Field("TxPwrDACSliderH").set_ValueLong(1, intValue);
			((IPartitionReader)cpiProvider).get_Field("TxPwrCurrentValH").set_ValueLong(1, intValue);
		}

		public bool ChangePwrControlTestFreq(ICalTier tier, short intCheckBoxNumber)
		{
			bool blnFuncSucceeded = false;
			short intLoop = 0;
			string strFrequencyHz = string.Empty;
			PhoenixCommands cmdCommands = new PhoenixCommands();
			Dictionary<string, string> dctCalParameters = null;
			int intValue = 0;

			blnFuncSucceeded = false;

			//Prevent re-entrant problems
			if (this.mblnChangingPowerControl) return (blnFuncSucceeded);
			this.mblnChangingPowerControl = true;

			//Set the radio back into receive mode
			if (this.mblnReceiveMode == false)
			{
				if (tier.Messenger.PhoenixCommand(32, "", "") == null)
				{
					this.mblnChangingPowerControl = false;
					return (blnFuncSucceeded);
				}
				this.mblnReceiveMode = true;
			}

			Iprovider cpiProvider = tier.CurrentProvider;
			//If the checkbox is already checked, the selection is not allowed to change
			if (((IPartitionReader)cpiProvider).get_Field("TxPwrCheckBoxF" + Convert.ToString(intCheckBoxNumber, CultureInfo.InvariantCulture)).get_ValueLong(1) == 1)
			{
                // Clicking a frequency that is already checked moves on to the next one instead,
                // wrapping round. For example, 4 becomes (4+1)%5 = 0.
                intCheckBoxNumber = Convert.ToInt16((intCheckBoxNumber + 1) % 5, CultureInfo.InvariantCulture);
			}

			// Must be set before command 304 is built below, because that command reads the limit
			// for mintCurrentFrequency.
			this.mintCurrentFrequency = intCheckBoxNumber;

			//Indicate to the UI, which of the checkboxes to check
			for (intLoop = 0; intLoop <= 4; intLoop++)
			{
				((IPartitionReader)cpiProvider).get_Field("TxPwrCheckBoxF" + Convert.ToString(intLoop, CultureInfo.InvariantCulture)).set_ValueLong(1, intCheckBoxNumber == intLoop ? 1 : 0);
			}

			dctCalParameters = tier.CalParameters.GetTableForConnectedRadio(tier, "cplTxPowerControlTargets");
			((IPartitionReader)cpiProvider).get_Field("TxPwrTargetPwrVL").set_ValueString(1, dctCalParameters["VeryLoPowerLevelF" + intCheckBoxNumber] + " W");
			((IPartitionReader)cpiProvider).get_Field("TxPwrTargetPwrL").set_ValueString(1, dctCalParameters["LoPowerLevelF" + intCheckBoxNumber] + " W");
			((IPartitionReader)cpiProvider).get_Field("TxPwrTargetPwrM").set_ValueString(1, dctCalParameters["MedPowerLevelF" + intCheckBoxNumber] + " W");
			((IPartitionReader)cpiProvider).get_Field("TxPwrTargetPwrH").set_ValueString(1, dctCalParameters["HiPowerLevelF" + intCheckBoxNumber] + " W");

			//Set the data to the sliders, on the user interface display
			intValue = ((IPartitionReader)cpiProvider).get_Field("DB_TX_POWER_CONTROL_VS_FREQ_" + Convert.ToString(intCheckBoxNumber, CultureInfo.InvariantCulture)).get_ValueLong(1);
			((IPartitionReader)cpiProvider).get_Field("TxPwrDACSliderVL").set_ValueLong(1, intValue);
			((IPartitionReader)cpiProvider).get_Field("TxPwrCurrentValVL").set_ValueLong(1, intValue);
			intValue = ((IPartitionReader)cpiProvider).get_Field("DB_TX_POWER_CONTROL_VS_FREQ_" + Convert.ToString(intCheckBoxNumber, CultureInfo.InvariantCulture)).get_ValueLong(2);
			((IPartitionReader)cpiProvider).get_Field("TxPwrDACSliderL").set_ValueLong(1, intValue);
			((IPartitionReader)cpiProvider).get_Field("TxPwrCurrentValL").set_ValueLong(1, intValue);
			intValue = ((IPartitionReader)cpiProvider).get_Field("DB_TX_POWER_CONTROL_VS_FREQ_" + Convert.ToString(intCheckBoxNumber, CultureInfo.InvariantCulture)).get_ValueLong(3);
			((IPartitionReader)cpiProvider).get_Field("TxPwrDACSliderM").set_ValueLong(1, intValue);
			((IPartitionReader)cpiProvider).get_Field("TxPwrCurrentValM").set_ValueLong(1, intValue);
			intValue = ((IPartitionReader)cpiProvider).get_Field("DB_TX_POWER_CONTROL_VS_FREQ_" + Convert.ToString(intCheckBoxNumber, CultureInfo.InvariantCulture)).get_ValueLong(4);
			((IPartitionReader)cpiProvider).get_Field("TxPwrDACSliderH").set_ValueLong(1, intValue);
			((IPartitionReader)cpiProvider).get_Field("TxPwrCurrentValH").set_ValueLong(1, intValue);

			//Get the frequency to change to
			strFrequencyHz = this.mastrFreqHz[intCheckBoxNumber];

			//Set the radio onto the test frequency
			cmdCommands.Add(101, strFrequencyHz + " " + tier.CalParameters.GetTableForConnectedRadio(tier, "ctfRxTestFreqs")["F" + intCheckBoxNumber] + " 0");

			//Set the Final Bias Values to start off with
			intValue = ((IPartitionReader)cpiProvider).get_Field("DB_FINAL_BIAS1a").get_ValueLong(1);
			// Bias point "a" (the VL level) is sent here as the starting value;
			// SelectPowerLevelSlider later sends the point that belongs to the chosen slider.
			cmdCommands.Add(331, Convert.ToString(intValue, CultureInfo.InvariantCulture));

			if (this.mblnFinalBias2Present)
			{
				cmdCommands.Add(332, Convert.ToString(((IPartitionReader)cpiProvider).get_Field("DB_FINAL_BIAS2a").get_ValueLong(1), CultureInfo.InvariantCulture));
			}

			//Set the Driver Bias Limit
			cmdCommands.Add(304, Convert.ToString(((IPartitionReader)cpiProvider).get_Field("DB_TX_DRIVER_BIAS_LIMIT_F" + Convert.ToString(this.mintCurrentFrequency, CultureInfo.InvariantCulture)).get_ValueLong(1), CultureInfo.InvariantCulture));

			// Cleared before the commands are sent, so a failure in MultiplePhoenixCommands does
			// not leave the guard stuck on.
			this.mblnChangingPowerControl = false;

			return (tier.Messenger.MultiplePhoenixCommands(cmdCommands));
		}

		public void SendDACToRadio(Itier tier, object value, string uiid)
		{

			int intLoop = 0;

			//Find out which checkbox is checked
			for (intLoop = 0; intLoop <= 5; intLoop++)
			{
				// After the loop, intLoop is the index of the first checked box. If no box is
				// checked, it ends at 6.
				if (((IPartitionReader)tier.CurrentProvider).get_Field("TxPwrCheckBoxF" + Convert.ToString(intLoop, CultureInfo.InvariantCulture)).get_ValueLong(1) == 1) break;
			}

			//If none of the sliders are marked as being selected, default to the first power level slider
			if (this.mintCurrentSlider == 0)
			{
				// The first slider movement only sets up the power level; nothing is stored in
				// that case.
				this.SelectPowerLevelSlider(tier, uiid, value.ToString());
			}
			else
			{
				//Store the reading from the sliders
				((IPartitionReader)tier.CurrentProvider).get_Field("DB_TX_POWER_CONTROL_VS_FREQ_" + Convert.ToString(intLoop, CultureInfo.InvariantCulture)).set_ValueLong(this.mintCurrentSlider, Convert.ToInt32(value, CultureInfo.InvariantCulture));
			}

			//If this is the first time into this loop, then get ready to transmit
			if (this.mblnFwdPowerControlPointsSet == false)
			{
				//Set radio into transmit mode
				if (this.mblnReceiveMode == true)
				{
					if (tier.Messenger.PhoenixCommand(33, "", "") == null) return;
					this.mblnReceiveMode = false;
				}

				//Values sent to the radio have changed, re send the new values
				tier.Messenger.PhoenixSliderCommand(uiid, 114, Convert.ToString(value, CultureInfo.InvariantCulture));
				// A short pause between slider commands to the radio.
				Thread.Sleep(50);
			}
		}

		public void SetFwdPowerControlPoints(Itier tier, string uiid)
		{
			string strCheckboxNumber = string.Empty;
			string[] strIFRelayResist = null;
			int intLoop = 0;

			// Only the VL and H sliders produce forward-power points. L and M just return to receive
			// and mark the points as set, so the next slider can be selected.
			switch (uiid.ToUpperInvariant())
			{
				case "TXPWRDACSLIDERVL":
				case "TXPWRDACSLIDERH":
					break;
				case "TXPWRDACSLIDERL":
				case "TXPWRDACSLIDERM":
					if (tier.Messenger.PhoenixCommand(32, "", "") == null) return;
					this.mblnReceiveMode = true;
					this.mblnFwdPowerControlPointsSet = true;
					this.mintCurrentSlider = 0;
					return;
				default:
					//Don't know which DAC slider this is, inform the developer
					this.mblnFwdPowerControlPointsSet = true;
					// The flag is set before throwing, so later slider selections are not blocked.
					throw new ArgumentException(string.Format(CultureInfo.InvariantCulture, NotTranslated.cal_Slider_Tk0_NotHandledInWhenSettingForwardPowerControlPoints, uiid));
			}

			//Get the check box number
			for (intLoop = 0; intLoop <= 4; intLoop++)
			{
				strCheckboxNumber = Convert.ToString(intLoop, CultureInfo.InvariantCulture);
				if (((IPartitionReader)tier.CurrentProvider).get_Field("TxPwrCheckBoxF" + strCheckboxNumber).get_ValueLong(1) == 1) break;
			}

			if (this.mblnFinalBias2Present)
			{
				//Set the radio into transmit mode
				if (this.mblnReceiveMode)
				{
					strIFRelayResist = tier.Messenger.PhoenixCommand(33, "", "");
					if (strIFRelayResist == null) return;
					this.mblnReceiveMode = false;
				}
				//Retrieve the information from the gui indicating the two variable parameters to be transmit with
				//Final Bias 1 will be transmitted at first, the Final Bias 2 values will be a hidden variable.
				strIFRelayResist = tier.Messenger.PhoenixCommand(318, "", "");
				if (strIFRelayResist == null)
				{
					//If command timed out set receive mode
					if (tier.Messenger.PhoenixCommand(32, "", "") != null)
					{
						this.mblnReceiveMode = true;
					}
					//Give up
					return;
				}
				switch (uiid.ToUpperInvariant())
				{
					//Find out which Slider this is
					case "TXPWRDACSLIDERVL":
						// Points are only recorded on F0 and F4. F0 gives points 1 (VL) and 0 (H);
						// F4 gives points 3 (VL) and 2 (H). Other frequencies record nothing.
						if (strCheckboxNumber == "0")
						{
							((IPartitionReader)tier.CurrentProvider).get_Field("DB_FORWARD_POWER_CAL_PTS_1").set_ValueLong(1, Convert.ToInt32(strIFRelayResist[0], CultureInfo.InvariantCulture));
						}
						else if (strCheckboxNumber == "4")
						{
							((IPartitionReader)tier.CurrentProvider).get_Field("DB_FORWARD_POWER_CAL_PTS_3").set_ValueLong(1, Convert.ToInt32(strIFRelayResist[0], CultureInfo.InvariantCulture));
						}
						break;
					case "TXPWRDACSLIDERH":
						if (strCheckboxNumber == "0")
						{
							((IPartitionReader)tier.CurrentProvider).get_Field("DB_FORWARD_POWER_CAL_PTS_0").set_ValueLong(1, Convert.ToInt32(strIFRelayResist[0], CultureInfo.InvariantCulture));
						}
						else if (strCheckboxNumber == "4")
						{
							((IPartitionReader)tier.CurrentProvider).get_Field("DB_FORWARD_POWER_CAL_PTS_2").set_ValueLong(1, Convert.ToInt32(strIFRelayResist[0], CultureInfo.InvariantCulture));
						}
						break;
					default:
						//Don't know which DAC slider this is, inform the developer
						throw new ArgumentException(string.Format(CultureInfo.InvariantCulture, NotTranslated.cal_Slider_Tk0_NotHandledInWhenSettingForwardPowerControlPoints, uiid));
				}
			}

			//Set the radio back into receive mode
			if (tier.Messenger.PhoenixCommand(32, "", "") == null) return;
			this.mblnReceiveMode = true;

			//Ready for the next test
			this.mblnFwdPowerControlPointsSet = true;

			//No longer valid
			this.mintCurrentSlider = 0;
		}

		/// <summary>
		/// Finds out what Power Level slider has been selected and sets up the correct
		/// values to send one power control on
		/// </summary>
		/// <param name="value">The value being sent to the radio, as thereq 
		/// is sends combined with the test points on this specific power level to 
		/// produce the correct value</param>
		public void SelectPowerLevelSlider(Itier tier, string uiid, string value)
		{
			string strFinalBias1 = string.Empty;
			string strFinalBias2 = string.Empty;
			string strTxDriveBiasLimit = string.Empty;
			Int16 intSliderIndex = 0;

			// While a power level is active, this returns early, until SetFwdPowerControlPoints
			// has recorded its points.
			if (this.mblnFwdPowerControlPointsSet == false) return;

			Iprovider cpiProvider = tier.CurrentProvider;

			switch (uiid.ToUpperInvariant())
			{
				case "TXPWRDACSLIDERVL":
					strFinalBias1 = Convert.ToString(((IPartitionReader)cpiProvider).get_Field("DB_FINAL_BIAS1a").get_ValueLong(1), CultureInfo.InvariantCulture);
					strFinalBias2 = Convert.ToString(((IPartitionReader)cpiProvider).get_Field("DB_FINAL_BIAS2a").get_ValueLong(1), CultureInfo.InvariantCulture);
					intSliderIndex = 1;
					break;
				case "TXPWRDACSLIDERL":
					strFinalBias1 = Convert.ToString(((IPartitionReader)cpiProvider).get_Field("DB_FINAL_BIAS1b").get_ValueLong(1), CultureInfo.InvariantCulture);
					strFinalBias2 = Convert.ToString(((IPartitionReader)cpiProvider).get_Field("DB_FINAL_BIAS2b").get_ValueLong(1), CultureInfo.InvariantCulture);
					intSliderIndex = 2;
					break;
				case "TXPWRDACSLIDERM":
					strFinalBias1 = Convert.ToString(((IPartitionReader)cpiProvider).get_Field("DB_FINAL_BIAS1c").get_ValueLong(1), CultureInfo.InvariantCulture);
					strFinalBias2 = Convert.ToString(((IPartitionReader)cpiProvider).get_Field("DB_FINAL_BIAS2c").get_ValueLong(1), CultureInfo.InvariantCulture);
					intSliderIndex = 3;
					break;
				case "TXPWRDACSLIDERH":
					strFinalBias1 = Convert.ToString(((IPartitionReader)cpiProvider).get_Field("DB_FINAL_BIAS1d").get_ValueLong(1), CultureInfo.InvariantCulture);
					strFinalBias2 = Convert.ToString(((IPartitionReader)cpiProvider).get_Field("DB_FINAL_BIAS2d").get_ValueLong(1), CultureInfo.InvariantCulture);
					intSliderIndex = 4;
					break;
				default:
					//Don't know which DAC slider this is, inform the developer
					throw new ArgumentException(string.Format(CultureInfo.InvariantCulture, NotTranslated.cal_UnknownSlider_Tk0_InitialisationNotSet, uiid));

			}

			strTxDriveBiasLimit = Convert.ToString(((IPartitionReader)cpiProvider).get_Field("DB_TX_DRIVER_BIAS_LIMIT_F" + Convert.ToString(this.mintCurrentFrequency, CultureInfo.InvariantCulture)).get_ValueLong(1), CultureInfo.InvariantCulture);

			// Bias values are loaded while in receive mode; transmit is only keyed (command 33)
			// after they have been sent.
			if (this.mblnReceiveMode == false)
			{
				if (tier.Messenger.PhoenixCommand(32, "", "") == null) return;
				this.mblnReceiveMode = true;
			}

			if (tier.Messenger.PhoenixCommand(331, strFinalBias1, "") == null) return;
			if (this.mblnFinalBias2Present)
			{
				if (tier.Messenger.PhoenixCommand(332, strFinalBias2, "") == null) return;
			}
			if (tier.Messenger.PhoenixCommand(304, strTxDriveBiasLimit, "") == null) return;
			if (tier.Messenger.PhoenixCommand(33, "", "") == null) return;
			this.mblnReceiveMode = false;

			if (tier.Messenger.PhoenixCommand(114, value, "") == null) return;

			// These are only updated once every command has succeeded. An early return leaves the
			// previous slider state unchanged.
			this.mintCurrentSlider = intSliderIndex;
			this.mblnFwdPowerControlPointsSet = false;
		}
	}
}
