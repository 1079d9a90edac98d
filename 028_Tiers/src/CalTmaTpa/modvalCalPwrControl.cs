using ComVectorLib1;
using System.Collections.Generic;
using System;
using XpaCore;
using System.Windows.Forms;
using TerminalSupportSoftwareResources;
using TerminalSupportSoftwareResources.Properties;
using Microsoft.VisualBasic;
using Types;
using Garteno.DataSchema.Calibration;

namespace Tiers.CalTmaTpa
{
    // 
    //  Business logic for the Forward Power Control and Power Control Frequency Setup sections of the
    //  TMA\STD\Tiers\Cal tier.
    // 
    static class modvalCalPwrControl
    {
        #region "clscalTmaPwrControl Members"

        //  Index of the calibration database item within the provider.
        private const int CalsDbItemIndex = 41;

        //  Holds the index of the control point that has the focus. This value is used when saving the
        //  current value of the point to the database.
        private static short mintCurrentSlider;
        //  Holds the index of the power control test frequency that is in use.
        private static short mintCurrentFrequency;
        //  Flag indicating if the power control test frequency is in the process of being changed.
        private static bool mblnChangingPowerControl;
        //  Flag indicating if the radio is currently in receive or transmit mode.
        private static bool mblnReceiveMode;
        //  Flag indicating that the forward power control points have been set. The value is used to determine if a particular
        //  DAC setting should be send to the radio or just stored in the database for the next time the radio is put into test mode.
        private static bool mblnFwdPowerControlPointsSet;
        //  Holds the current settings in Hz of the power control test frequencies.
        private static string[] mastrFreqHz = new string[5];

        /// <summary>
        /// True from TestInitialisation until SelectPowerLevelSlider has driven a slider, and true
        /// again once SetFwdPowerControlPoints has stored its points. While true, SendDACToRadio
        /// only records DAC values and sends nothing to the radio.
        /// </summary>
        public static bool ControlPointsSet
        {
            get
            {
                return mblnFwdPowerControlPointsSet;
            }
        }

        /// <summary>
        /// This routine checks to see if the final bias 1 and final bias 2 tests have been preformed. If they have not,
        /// a warning is displayed.
        /// </summary>
        public static void DisplayOpeningWarning(Types.Itier objTier)
        {
            // Every final bias value below is read from record 1 of this item. A zero there is
            // taken to mean that the bias test has not been run.
            IdbItem db = objTier.CurrentProvider.Items[CalsDbItemIndex];

            // Check to see if Final Bias is set for all channels
            if (objTier.Messenger.GetLastDecodedConfigData().TierName == "TPA")
            {
                // TPA radios check only final bias 1 (points a, c and d), because they have no
                // second final bias.
                if (db["DB_FINAL_BIAS1a"].get_ValueLong(1) == 0 || db["DB_FINAL_BIAS1c"].get_ValueLong(1) == 0 || db["DB_FINAL_BIAS1d"].get_ValueLong(1) == 0)
                {
                    objTier.Messenger.MsgBox(Resources.cal_ThePortablesFinalBiasTestMustBePerformedPriorToThePowerControlTest, MsgBoxStyle.Exclamation);
                }
            }
            else
            {
                if (db["DB_FINAL_BIAS1a"].get_ValueLong(1) == 0 ||
                    db["DB_FINAL_BIAS1d"].get_ValueLong(1) == 0 ||
                    db["DB_FINAL_BIAS2a"].get_ValueLong(1) == 0 ||
                    db["DB_FINAL_BIAS2d"].get_ValueLong(1) == 0 ||
                    db["DB_TX_DRIVER_BIAS_LIMIT_F0"].get_ValueLong(1) == 0)
                {
                    // This branch covers every tier except "TPA". Any name other than "TMA STD"
                    // gets the message that includes the clamp power test.
                    if (objTier.Messenger.GetLastDecodedConfigData().TierName == "TMA STD")
                    {
                        objTier.Messenger.MsgBox(Resources.cal_FinalBias1FinalBias2AndTxDriverBiasLimitTestsMustBePerformedPriorToPowerControlTest, MsgBoxStyle.Exclamation);
                    }
                    else // tier is "TMA HYBRID"
                    {
                        objTier.Messenger.MsgBox(Resources.cal_FinalBias1FinalBias2TxDriverBiasLimitAndClampPowerTestsMustBePerformedPriorToPowerControlTest, MsgBoxStyle.Exclamation);
                    }
                }
            }
        }

        //  ********************************************************************
        // 
        //  Adjust Power Control Test Setup for Freq Test Start
        // 
        //  ********************************************************************
        public static void TestInitialisation(Types.ICalTier tier)
        {
            // The warning is only advice. Initialisation carries on whether or not the bias tests
            // have been done.
            DisplayOpeningWarning(tier);

            // 
            // Initialise phones inc slider UIs
            // 
            mblnReceiveMode = true;
            // Commands 326, 114 and 101 go to the radio together as one sequence. Command 101 is
            // given the F0 TX frequency, the F0 RX frequency and "0", the same three-part form
            // that ChangePwrControlTestFreq uses.
            PhoenixCommands multipleCommands = new PhoenixCommands();
            multipleCommands.Add(326, "1");
            multipleCommands.Add(114, "0");
            multipleCommands.Add(101, string.Format("{0} {1} {2}", tier.CalParameters.GetTableForConnectedRadio(tier, "ctfTxTestFreqs")["F0"],
                                              tier.CalParameters.GetTableForConnectedRadio(tier, "ctfRxTestFreqs")["F0"], "0"));
            tier.Messenger.MultiplePhoenixCommands(multipleCommands);

            // Slider 0 means no power level is active, so TestShutdown will not save any forward
            // power points.
            mintCurrentSlider = 0;
            // Setting this true stops the slider change events raised while the panel loads from
            // sending DAC values to the radio. SendDACToRadio only sends when the flag is false.
            mblnFwdPowerControlPointsSet = true;
        }


        //  ********************************************************************
        // 
        //  Adjust Power Control Test Setup for Freq Test End
        // 
        //  ********************************************************************
        public static bool TestShutdown(Types.Itier objTier)
        {
            string strUIID = string.Empty;
            // The slider session is ended before any points are saved, so that no further slider
            // commands reach the radio during shutdown.
            objTier.Messenger.EndPhoenixSlider(null);

            // Set the forward power control points if they have not been set
            if (mintCurrentSlider != 0)
            {
                // Slider numbers 1 to 4 are the ones set by SelectPowerLevelSlider, for VL, L, M
                // and H. Any other non-zero value throws.
                switch (mintCurrentSlider)
                {
                    case 1:
                        strUIID = "TXPWRDACSLIDERVL";
                        SetFwdPowerControlPoints(objTier, strUIID);
                        break;
                    case 2:
                        strUIID = "TXPWRDACSLIDERL";
                        SetFwdPowerControlPoints(objTier, strUIID);
                        break;
                    case 3:
                        strUIID = "TXPWRDACSLIDERM";
                        SetFwdPowerControlPoints(objTier, strUIID);
                        break;
                    case 4:
                        strUIID = "TXPWRDACSLIDERH";
                        SetFwdPowerControlPoints(objTier, strUIID);
                        break;
                    default:
                        throw new ArgumentException(NotTranslated.cal_UnknownSlider);
                }
            }

            // Return the phone to receive mode
            if (!mblnReceiveMode)
            {
                // Command 32 puts the radio back into receive mode, and a null reply counts as
                // failure. On failure the receive flag and the slider index are left as they were,
                // and false is returned.
                if (objTier.Messenger.PhoenixCommand(32, "", "") == null)
                {
                    return false;
                }
                else
                {
                    // Flag set indicating that the radio is in receive mode
                    mblnReceiveMode = true;
                    // Reset the current slider index to zero
                    mintCurrentSlider = 0;
                }
            }
            return true;
        }

        //  ********************************************************************
        // 
        //  Sets up the screen with calibration values
        // 
        //  Must be done after the provider has been initialized
        // 
        //  ********************************************************************
        public static void SetPwrControlFrequencies(Types.ICalTier tier)
        {
            Iprovider objProvider = tier.CurrentProvider;
            int intCounter = 0;
            Dictionary<string, string> objDictionary = null;
            int lngValue = 0;

            // Setup the power control test frequencies
            objDictionary = tier.CalParameters.GetTableForConnectedRadio(tier, "ctfTxTestFreqs");
            if (objDictionary != null)
            {
                // The on-screen labels show MHz, but mastrFreqHz and the
                // DB_SET_OF_FREQUENCY_CAL_PTS fields keep the raw Hz strings from the same table.
                objProvider.get_Field("TxPwrf0").set_ValueString(1, CommonGlobals.ConvertHzToMHz(objDictionary["F0"]) + " MHz");
                objProvider.get_Field("TxPwrf1").set_ValueString(1, CommonGlobals.ConvertHzToMHz(objDictionary["F1"]) + " MHz");
                objProvider.get_Field("TxPwrf2").set_ValueString(1, CommonGlobals.ConvertHzToMHz(objDictionary["F2"]) + " MHz");
                objProvider.get_Field("TxPwrf3").set_ValueString(1, CommonGlobals.ConvertHzToMHz(objDictionary["F3"]) + " MHz");
                objProvider.get_Field("TxPwrf4").set_ValueString(1, CommonGlobals.ConvertHzToMHz(objDictionary["F4"]) + " MHz");
                // F0 always starts as the only checked frequency. SendDACToRadio and
                // SetFwdPowerControlPoints find the current frequency by scanning for the checked
                // box.
                objProvider.get_Field("TxPwrCheckBoxF0").set_ValueLong(1, 1);
                objProvider.get_Field("TxPwrCheckBoxF1").set_ValueLong(1, 0);
                objProvider.get_Field("TxPwrCheckBoxF2").set_ValueLong(1, 0);
                objProvider.get_Field("TxPwrCheckBoxF3").set_ValueLong(1, 0);
                objProvider.get_Field("TxPwrCheckBoxF4").set_ValueLong(1, 0);

                // Store the power control test frequencies
                for (intCounter = 0; intCounter <= 4; intCounter++)
                {
                    // The table must contain keys F0 to F4, or the lookup throws. These strings
                    // are sent unchanged in command 101 when the frequency is changed.
                    mastrFreqHz[intCounter] = objDictionary["F" + Convert.ToString(intCounter)];
                }

                // Now alter the Set of Freq Cal point fields to reflect the current
                // power control test frequency setting (without this step, the setFrequency command  
                // will use the value from when the cal was done which is incorrect if the multiple
                // frequency points are set in the test freq table)
                objProvider.get_Field("DB_SET_OF_FREQUENCY_CAL_PTSa").set_ValueLong(1, Convert.ToInt32(objDictionary["F0"]));
                // Convert.ToInt32 throws if a frequency string is not an integer, or if it is too
                // large for Int32.
                objProvider.get_Field("DB_SET_OF_FREQUENCY_CAL_PTSb").set_ValueLong(1, Convert.ToInt32(objDictionary["F1"]));
                objProvider.get_Field("DB_SET_OF_FREQUENCY_CAL_PTSc").set_ValueLong(1, Convert.ToInt32(objDictionary["F2"]));
                objProvider.get_Field("DB_SET_OF_FREQUENCY_CAL_PTSd").set_ValueLong(1, Convert.ToInt32(objDictionary["F3"]));
                objProvider.get_Field("DB_SET_OF_FREQUENCY_CAL_PTSe").set_ValueLong(1, Convert.ToInt32(objDictionary["F4"]));
            }
            // Else no TestFrequency info so leave settings as is

            // Get the table of Power Control Target info
            objDictionary = tier.CalParameters.GetTableForConnectedRadio(tier, "cplTxPowerControlTargets");
            if (objDictionary != null)
            {
                // And give the labels the right target values (using power levels for F0)
                objProvider.get_Field("TxPwrTargetPwrVL").set_ValueString(1, objDictionary["VeryLoPowerLevelF0"] + " W");
                objProvider.get_Field("TxPwrTargetPwrL").set_ValueString(1, objDictionary["LoPowerLevelF0"] + " W");
                objProvider.get_Field("TxPwrTargetPwrM").set_ValueString(1, objDictionary["MedPowerLevelF0"] + " W");
                objProvider.get_Field("TxPwrTargetPwrH").set_ValueString(1, objDictionary["HiPowerLevelF0"] + " W");

                // .. and sliders
                lngValue = objProvider.get_Field("DB_TX_POWER_CONTROL_VS_FREQ_0").get_ValueLong(1);
                objProvider.get_Field("TxPwrDACSliderVL").set_ValueLong(1, lngValue);
                objProvider.get_Field("TxPwrCurrentValVL").set_ValueLong(1, lngValue);

                lngValue = objProvider.get_Field("DB_TX_POWER_CONTROL_VS_FREQ_0").get_ValueLong(2);
                objProvider.get_Field("TxPwrDACSliderL").set_ValueLong(1, lngValue);
                objProvider.get_Field("TxPwrCurrentValL").set_ValueLong(1, lngValue);

                lngValue = objProvider.get_Field("DB_TX_POWER_CONTROL_VS_FREQ_0").get_ValueLong(3);
                objProvider.get_Field("TxPwrDACSliderM").set_ValueLong(1, lngValue);
                objProvider.get_Field("TxPwrCurrentValM").set_ValueLong(1, lngValue);

                lngValue = objProvider.get_Field("DB_TX_POWER_CONTROL_VS_FREQ_0").get_ValueLong(4);
                objProvider.get_Field("TxPwrDACSliderH").set_ValueLong(1, lngValue);
                objProvider.get_Field("TxPwrCurrentValH").set_ValueLong(1, lngValue);
            }
            // No else because if no data then we've already displayed a warning telling the user to do F.P.B1 and F.P.B2
        }

        //  ********************************************************************
        // 
        //  Change to a different power control test freq, and all the other power control fields
        // 
        //  ********************************************************************
        public static bool ChangePwrControlTestFreq(Types.ICalTier tier, short intCheckBoxNumber)
        {
            Iprovider objProvider = tier.CurrentProvider;
            string strFrequency = string.Empty;
            int intValue = 0;
            short intIndex = 0;

            Dictionary<string, string> objTargets = null;

            // This guard stops a second change from starting while one is still running, for
            // example when the checkbox updates below raise change events again. Every return path
            // further down must clear the flag.
            if (mblnChangingPowerControl)
            {
                return false;
            }
            // else
            mblnChangingPowerControl = true;

            // Radio should always be in Receive mode except during a set command, if so, return to receive mode
            if (!mblnReceiveMode)
            {
                if (tier.Messenger.PhoenixCommand(32, "", "") == null)
                {
                    mblnChangingPowerControl = false;
                    return false;
                }
                mblnReceiveMode = true;
            }

            // Deal with the relationship between Hybrid and STD power test frequency checkboxes
            if (objProvider.get_Field("TxPwrCheckBoxF" + Convert.ToString(intCheckBoxNumber)).get_ValueLong(1) == 1)
            {
                // If the radio button was already checked then don't uncheck it, just check the next one
                // This makes sure that all groups of controls are relative to one checked box (at the start of the list)
                intCheckBoxNumber = Convert.ToInt16((intCheckBoxNumber + 1) % 5);
            }
            // SelectPowerLevelSlider reads this index to choose the TX driver bias limit field.
            mintCurrentFrequency = intCheckBoxNumber;

            // Physically change the checkboxes
            for (intIndex = 0; intIndex <= 4; intIndex++)
            {
                objProvider.get_Field("TxPwrCheckBoxF" + Convert.ToString(intIndex)).set_ValueLong(1, Convert.ToInt32((intCheckBoxNumber == intIndex) ? Garteno.DataSchema.dsdbm_enable_t.DSDBM_ENABLED : Garteno.DataSchema.dsdbm_enable_t.DSDBM_DISABLED));
            }

            // Update the fields (edit/select) that are tied to the power control test frequency table
            objTargets = tier.CalParameters.GetTableForConnectedRadio(tier, "cplTxPowerControlTargets");
            if (objTargets != null)
            {
                objProvider.get_Field("TxPwrTargetPwrVL").set_ValueString(1, objTargets["VeryLoPowerLevelF" + intCheckBoxNumber] + " W");
                objProvider.get_Field("TxPwrTargetPwrL").set_ValueString(1, objTargets["LoPowerLevelF" + intCheckBoxNumber] + " W");
                objProvider.get_Field("TxPwrTargetPwrM").set_ValueString(1, objTargets["MedPowerLevelF" + intCheckBoxNumber] + " W");
                objProvider.get_Field("TxPwrTargetPwrH").set_ValueString(1, objTargets["HiPowerLevelF" + intCheckBoxNumber] + " W");
            }
            // No else because if no data then we've already displayed a warning telling the user to do F.P.B1 and F.P.B2

            // .. and sliders (and update the 'current' edit fields to match) with the DAC value for the chosen frequency
            intValue = objProvider.get_Field("DB_TX_POWER_CONTROL_VS_FREQ_" + Convert.ToString(intCheckBoxNumber)).get_ValueLong(1);
            objProvider.get_Field("TxPwrDACSliderVL").set_ValueLong(1, intValue);
            objProvider.get_Field("TxPwrCurrentValVL").set_ValueLong(1, intValue);

            intValue = objProvider.get_Field("DB_TX_POWER_CONTROL_VS_FREQ_" + Convert.ToString(intCheckBoxNumber)).get_ValueLong(2);
            objProvider.get_Field("TxPwrDACSliderL").set_ValueLong(1, intValue);
            objProvider.get_Field("TxPwrCurrentValL").set_ValueLong(1, intValue);

            intValue = objProvider.get_Field("DB_TX_POWER_CONTROL_VS_FREQ_" + Convert.ToString(intCheckBoxNumber)).get_ValueLong(3);
            objProvider.get_Field("TxPwrDACSliderM").set_ValueLong(1, intValue);
            objProvider.get_Field("TxPwrCurrentValM").set_ValueLong(1, intValue);

            intValue = objProvider.get_Field("DB_TX_POWER_CONTROL_VS_FREQ_" + Convert.ToString(intCheckBoxNumber)).get_ValueLong(4);
            objProvider.get_Field("TxPwrDACSliderH").set_ValueLong(1, intValue);
            objProvider.get_Field("TxPwrCurrentValH").set_ValueLong(1, intValue);

            // Set the test frequency
            strFrequency = mastrFreqHz[intCheckBoxNumber];
            // Set the frequency
            PhoenixCommands multipleCommands = new PhoenixCommands();
            // The TX frequency changes, but the RX frequency is always F0.
            multipleCommands.Add(101, strFrequency + " " + tier.CalParameters.GetTableForConnectedRadio(tier, "ctfRxTestFreqs")["F0"] + " 0");

            // Get the Final Bias 1 and Final Bias 2 values for the frequency ranked index selected
            multipleCommands.Add(331, Convert.ToString(objProvider.get_Field("DB_FINAL_BIAS1a").get_ValueLong(1)));
            if (!(tier.Messenger.GetLastDecodedConfigData().TierName == "TPA"))
            {
                multipleCommands.Add(332, Convert.ToString(objProvider.get_Field("DB_FINAL_BIAS2a").get_ValueLong(1)));
            }
            multipleCommands.Add(304, Convert.ToString(objProvider.get_Field("DB_TX_DRIVER_BIAS_LIMIT_F" + Convert.ToString(mintCurrentFrequency)).get_ValueLong(1)));

            if (!tier.Messenger.MultiplePhoenixCommands(multipleCommands))
            {
                mblnChangingPowerControl = false;
                return false;
            }
            // else
            mblnChangingPowerControl = false;
            return true;
        }

        //  ********************************************************************
        // 
        //  Change Target Power Level from Cal Panel
        //  Want to do this when the value changes rather than when the form is started
        // 
        //  ********************************************************************
        public static void SendDACToRadio(Types.Itier objTier, ref object Value, string strUIID)
        {
            int intIndex = 0;
            Iprovider objProvider = objTier.CurrentProvider;

            // Find out test frequency
            for (intIndex = 0; intIndex <= 5; intIndex++)
            {
                if (objProvider.get_Field("TxPwrCheckBoxF" + Convert.ToString(intIndex)).get_ValueLong(1) == 1)
                {
                    break;
                }
            }

            // The first change on a slider sets up the radio for that power level.
            // SelectPowerLevelSlider then sets mintCurrentSlider to 1–4 and clears
            // mblnFwdPowerControlPointsSet.
            if (mintCurrentSlider == 0)
            {
                SelectPowerLevelSlider(objTier, strUIID, Value.ToString());
            }

            // mintCurrentSlider is used as the record number here, so the value goes into the VL,
            // L, M or H record of the current frequency. If the setup above failed, it is still 0.
            objProvider.get_Field("DB_TX_POWER_CONTROL_VS_FREQ_" + Convert.ToString(intIndex)).set_ValueLong(mintCurrentSlider, Convert.ToInt32(Value));

            // Send control point to radio immediately
            if (!mblnFwdPowerControlPointsSet)
            {
                if (mblnReceiveMode)
                {
                    // Command 33 switches the radio to transmit. The DAC value is only applied
                    // once the radio is transmitting.
                    if (objTier.Messenger.PhoenixCommand(33, "", "") == null)
                    {
                        return;
                    }
                    mblnReceiveMode = false;
                }
                objTier.Messenger.PhoenixSliderCommand(strUIID, 114, System.Convert.ToString(Value), null);
                // This short pause spaces out consecutive slider commands while the slider is
                // being dragged.
                System.Threading.Thread.Sleep(50);
            }
        }

        /// <summary>
        /// This routine reads the forward power meter for the very low and high power sliders and stores the
        /// forward power calibration points, then returns the radio to receive mode.
        /// </summary>
        public static void SetFwdPowerControlPoints(Types.Itier objTier, string strUIID)
        {
            Iprovider objProvider = objTier.CurrentProvider;
            string strFrequencyIndex = string.Empty;
            string[] strGetValues = null;
            int intIndex = 0;

            // Switch based on the current slider UIID
            switch (strUIID.ToUpperInvariant())
            {
                // Do VL and H together
                case "TXPWRDACSLIDERVL":
                // Forward power points are read only for the VL and H sliders. Leaving L or M only
                // returns the radio to receive mode and marks the points as set.
                case "TXPWRDACSLIDERH":
                    break;
                case "TXPWRDACSLIDERL":
                case "TXPWRDACSLIDERM":
                    if (objTier.Messenger.PhoenixCommand(32, "", "") == null)
                    {
                        return;
                    }
                    mblnReceiveMode = true;
                    mblnFwdPowerControlPointsSet = true;
                    mintCurrentSlider = 0;
                    return; // don't care about the others =)
                default:
                    // The flag is set before the throw, so that after an unknown slider id,
                    // SendDACToRadio goes back to storing values only.
                    mblnFwdPowerControlPointsSet = true;
                    throw new System.ArgumentException(string.Format(NotTranslated.cal_Slider_Tk0_NotHandledInWhenSettingForwardPowerControlPoints, strUIID));
            }

            // Get the current frequency index
            for (intIndex = 0; intIndex <= 4; intIndex++)
            {
                strFrequencyIndex = Convert.ToString(intIndex);
                if (objProvider.get_Field("TxPwrCheckBoxF" + strFrequencyIndex).get_ValueLong(1) == 1)
                {
                    break;
                }
            }

            // For TPA no meter reading is taken. The method only returns the radio to receive
            // mode.
            if (!(objTier.Messenger.GetLastDecodedConfigData().TierName == "TPA"))
            {
                // Put the radio in transmit mode
                if (mblnReceiveMode)
                {
                    if (objTier.Messenger.PhoenixCommand(33, "", "") == null)
                    {
                        return;
                    }
                    mblnReceiveMode = false;
                }

                // Get FWD Meter (for mult lowband & high band)
                strGetValues = objTier.Messenger.PhoenixCommand(318, "", "");
                if (strGetValues == null)
                {
                    if (objTier.Messenger.PhoenixCommand(32, "", "") != null)
                    {
                        mblnReceiveMode = true;
                    }
                    return;
                }

                switch (strUIID.ToUpperInvariant())
                {
                    case "TXPWRDACSLIDERVL":
                        // Points are stored only at frequency indexes 0 and 4: F0 fills points 1
                        // (VL) and 0 (H), and F4 fills points 3 (VL) and 2 (H). Readings taken at
                        // F1 to F3 are discarded.
                        if (strFrequencyIndex == "0")
                        {
                            objProvider.get_Field("DB_FORWARD_POWER_CAL_PTS_1").set_ValueLong(1, System.Convert.ToInt32(strGetValues[0]));
                        }
                        else if (strFrequencyIndex == "4")
                        {
                            objProvider.get_Field("DB_FORWARD_POWER_CAL_PTS_3").set_ValueLong(1, System.Convert.ToInt32(strGetValues[0]));
                        }
                        break;
                    case "TXPWRDACSLIDERH":
                        if (strFrequencyIndex == "0")
                        {
                            objProvider.get_Field("DB_FORWARD_POWER_CAL_PTS_0").set_ValueLong(1, System.Convert.ToInt32(strGetValues[0]));
                        }
                        else if (strFrequencyIndex == "4")
                        {
                            objProvider.get_Field("DB_FORWARD_POWER_CAL_PTS_2").set_ValueLong(1, System.Convert.ToInt32(strGetValues[0]));
                        }
                        break;
                    default:
                        throw new System.ArgumentException(string.Format(NotTranslated.cal_Slider_Tk0_NotHandledInWhenSettingForwardPowerControlPoints, strUIID));
                }
            }

            // Return to receive mode
            if (objTier.Messenger.PhoenixCommand(32, "", "") == null)
            {
                // If switching back to receive fails, mblnFwdPowerControlPointsSet stays false and
                // mintCurrentSlider is kept, so TestShutdown will try to save the points again.
                return;
            }
            // else
            mblnReceiveMode = true;
            mblnFwdPowerControlPointsSet = true;
            mintCurrentSlider = 0;
        }

        //  ********************************************************
        // 
        //  This will put the radio setup to Low, med, or Hi power incase
        //  cal has been done on another radio if the value of a slider is changed on the CalPanel.
        //  These current matching points must be done first before the receiver
        //  adjustment can be done.
        // 
        //  ********************************************************
        public static void SelectPowerLevelSlider(Types.Itier objTier, string strUIID, string strValue)
        {
            // Pre-operation checks ...
            //  Only run this code if the slider control points have been set. The slider controls reside on the 'Cal' panel of the Cal tier and
            //  the various step navigation (calibration points, cal validation etc.) derive from the panel class. The problem is that all of
            //  the derived classes share the same GUI, therefore the slider controls are hidden on some step navigation panels. The NET GUI
            //  functionality allows hidden controls to ignore UI handling (like value changed events). However, the the loading of GUI (languages)
            //  sets all visibility property of the slider GUI into the visible state. This has the effect of forcing ALL slider GUI controls to
            //  trip their change event handling method thus causing the code in this method to execute. At this point, the Provider contains
            //  no data and uninitialised values for the Phoenix commands would be written to the Phoenix radio. To stop this code from being
            //  executed a flag is used to indicate if the Phoenix slider hardware has been fully initialised which is only the case when the
            //  normal dial-in process is being executed.
            
            if (!mblnFwdPowerControlPointsSet)
            {
                return;
            }

            string strFinalBias1 = string.Empty;
            string strFinalBias2 = string.Empty;
            string strTxDriverBiasLimit = string.Empty;
            // Slider numbers 1 to 4 double as the DAC record numbers used in SendDACToRadio and in
            // DB_TX_POWER_CONTROL_VS_FREQ_n.
            short iSlider = 0;

            Iprovider objProvider = objTier.CurrentProvider;

            // Look at the current slider, and get appropriate Cal Value for it
            switch (strUIID.ToUpperInvariant())
            {
                case "TXPWRDACSLIDERVL":
                    // Each power level takes its own bias point: VL uses a, L uses b, M uses c and
                    // H uses d. Bias 2 is read for TPA as well, but RunTxSetup never sends it for
                    // TPA.
                    strFinalBias1 = Convert.ToString(objProvider.get_Field("DB_FINAL_BIAS1a").get_ValueLong(1));
                    strFinalBias2 = Convert.ToString(objProvider.get_Field("DB_FINAL_BIAS2a").get_ValueLong(1));
                    iSlider = 1;
                    break;
                case "TXPWRDACSLIDERL":
                    strFinalBias1 = Convert.ToString(objProvider.get_Field("DB_FINAL_BIAS1b").get_ValueLong(1));
                    strFinalBias2 = Convert.ToString(objProvider.get_Field("DB_FINAL_BIAS2b").get_ValueLong(1));
                    iSlider = 2;
                    break;
                case "TXPWRDACSLIDERM":
                    strFinalBias1 = Convert.ToString(objProvider.get_Field("DB_FINAL_BIAS1c").get_ValueLong(1));
                    strFinalBias2 = Convert.ToString(objProvider.get_Field("DB_FINAL_BIAS2c").get_ValueLong(1));
                    iSlider = 3;
                    break;
                case "TXPWRDACSLIDERH":
                    strFinalBias1 = Convert.ToString(objProvider.get_Field("DB_FINAL_BIAS1d").get_ValueLong(1));
                    strFinalBias2 = Convert.ToString(objProvider.get_Field("DB_FINAL_BIAS2d").get_ValueLong(1));
                    iSlider = 4;
                    break;
                default:
                    throw new ArgumentException(string.Format("Unknown slider {0}. Initialisation not set.", strUIID));
            }

            // Get any specialised cal points
            strTxDriverBiasLimit = Convert.ToString(objProvider.get_Field("DB_TX_DRIVER_BIAS_LIMIT_F" + Convert.ToString(mintCurrentFrequency)).get_ValueLong(1));

            // Put in receive mode (required to change these values) if not already in receive mode
            if (!mblnReceiveMode)
            {
                if (objTier.Messenger.PhoenixCommand(32, "", "") == null)
                {
                    return;
                }
                mblnReceiveMode = true;
            }

            // The bias values are sent while the radio is in receive mode, before it is switched
            // to transmit.
            if (!RunTxSetup(objTier, strFinalBias1, strFinalBias2, strTxDriverBiasLimit))
            {
                return;
            }

            // Put the radio in transmit mode for the actual setting
            if (objTier.Messenger.PhoenixCommand(33, "", "") == null)
            {
                return;
            }
            mblnReceiveMode = false;

            // Repeat the txsetup commands if the sequence commands were sent as separate commands
            // instead of a sequence using the multi-command
            if (CommonGlobals.IsRepeatTxSetupRequired(objTier) && !RunTxSetup(objTier, strFinalBias1, strFinalBias2, strTxDriverBiasLimit))
            {
                return;
            }

            // At last! get down to actually setting the power level ...
            if (objTier.Messenger.PhoenixCommand(114, strValue, "") == null)
            {
                return;
            }

            mintCurrentSlider = iSlider;

            // Since we are now sure that the point has been set to its minimum power, we can clear this
            // flag and allow the routine SendDACToRadio to write to the radio when the values in the
            // Fwd Power Cal panel are changed.
            mblnFwdPowerControlPointsSet = false;
        }

        /// <summary>
        /// Sends the final bias 1/2 and TX driver bias limit commands to the radio
        /// </summary>
        private static bool RunTxSetup(Itier objTier, string strFinalBias1, string strFinalBias2, string strTxDriverBiasLimit)
        {
            // Command 331 is final bias 1, 332 is final bias 2 (not sent for TPA), and 304 is the
            // TX driver bias limit. They are sent as one multi-command, and the result is false if
            // it fails.
            var setupTxCommands = new PhoenixCommands();
            setupTxCommands.Add(331, strFinalBias1);
            if (!(objTier.Messenger.GetLastDecodedConfigData().TierName == "TPA"))
            {
                setupTxCommands.Add(332, strFinalBias2);
            }
            setupTxCommands.Add(304, strTxDriverBiasLimit);
            return objTier.Messenger.MultiplePhoenixCommands(setupTxCommands);
        }
        #endregion
    }
}
