using ComVectorLib1;
using Microsoft.VisualBasic;
using System;
using TerminalSupportSoftwareResources.Properties;
using Types;
using XpaCore;

namespace Tiers.CalTmaTpa
{

    internal static class modvalCalRawData
    {
        // Index of the calibration database item within the provider.
        private const int CalsDbItemIndex = 41;

        //*********************************************************************
        // 
        // A routine to transfer the temperature thresholds from the GUI into the db
        // 
        //*********************************************************************
        public static void SetTempThresholds(Itier tier, Iprovider provider, int recordNumber)
        {
            string radioName = string.Empty;
            VLong temperatureThresholdVLong = new VLong
            {
                Capacity = 4
            };
            IdbItem db = provider.Items[CalsDbItemIndex];


            radioName = tier.Messenger.GetLastDecodedConfigData().TierName;
            // If the radio has not reported a tier name, the name of the tier that is open is used
            // instead.
            if (string.IsNullOrEmpty(radioName))
            {
                radioName = tier.CurrentTierInfo.TierName;
            }

            // Digital radios have their temp readings directly coded into an Integer 2's complement form
            // NOT having actual temps values in the radio.
            if (CommonGlobals.IsDigitalProduct(radioName))
            {
                temperatureThresholdVLong.Add(db["DB_TX_TEMP_THRESHOLDS_0"].get_ValueLong(recordNumber));
                temperatureThresholdVLong.Add(db["DB_TX_TEMP_THRESHOLDS_1"].get_ValueLong(recordNumber));
                temperatureThresholdVLong.Add(db["DB_TX_TEMP_THRESHOLDS_2"].get_ValueLong(recordNumber));
                temperatureThresholdVLong.Add(db["DB_TX_TEMP_THRESHOLDS_3"].get_ValueLong(recordNumber));
            }
            else if (radioName == "TPA")
            {
                // For TPA, raw = -2.37 × (GUI − 160). For example, a GUI value of 100 gives 142.2,
                // which rounds to 142. GetTempThresholds applies the inverse, GUI = raw / -2.37 +
                // 160.
                temperatureThresholdVLong.Add(System.Convert.ToInt32(-2.37 * (db["DB_TX_TEMP_THRESHOLDS_0"].get_ValueLong(recordNumber) - 160)));
                temperatureThresholdVLong.Add(System.Convert.ToInt32(-2.37 * (db["DB_TX_TEMP_THRESHOLDS_1"].get_ValueLong(recordNumber) - 160)));
                temperatureThresholdVLong.Add(System.Convert.ToInt32(-2.37 * (db["DB_TX_TEMP_THRESHOLDS_2"].get_ValueLong(recordNumber) - 160)));
                temperatureThresholdVLong.Add(System.Convert.ToInt32(-2.37 * (db["DB_TX_TEMP_THRESHOLDS_3"].get_ValueLong(recordNumber) - 160)));
            }
            else
            {
                // For other analogue tiers, raw = -1.98 × GUI + 455.4. For example, a GUI value of
                // 100 gives 257.4, which rounds to 257. The inverse is applied in
                // GetTempThresholds.
                temperatureThresholdVLong.Add(System.Convert.ToInt32((-1.98 * db["DB_TX_TEMP_THRESHOLDS_0"].get_ValueLong(recordNumber)) + 455.4));
                temperatureThresholdVLong.Add(System.Convert.ToInt32((-1.98 * db["DB_TX_TEMP_THRESHOLDS_1"].get_ValueLong(recordNumber)) + 455.4));
                temperatureThresholdVLong.Add(System.Convert.ToInt32((-1.98 * db["DB_TX_TEMP_THRESHOLDS_2"].get_ValueLong(recordNumber)) + 455.4));
                temperatureThresholdVLong.Add(System.Convert.ToInt32((-1.98 * db["DB_TX_TEMP_THRESHOLDS_3"].get_ValueLong(recordNumber)) + 455.4));
            }

            // Threshold setup
            db["DB_TX_TEMP_THRESHOLDS"].set_ValueNumList(recordNumber, temperatureThresholdVLong);
        }

        //*********************************************************************
        // 
        // This routine puts the File values into the Calibration panel.
        // 
        //*********************************************************************
        public static void GetTempThresholds(Types.ICalTier tier, Iprovider provider, int recordNumber)
        {
            VLong vlongThresholds = null;
            int value = 0;
            int index = 0;
            System.Collections.Generic.Dictionary<string, string> objTemps = null;
            int[] defaultValues = new int[4];

            objTemps = tier.CalParameters.GetTableForConnectedRadio(tier, "ctmpTemperature");
            // The ctmpTemperature table must exist and contain these four keys, or the lookup
            // throws. There is no null check here.
            defaultValues[0] = System.Convert.ToInt32(objTemps["HysteresisThreshold"]);
            defaultValues[1] = System.Convert.ToInt32(objTemps["ShutdownWarning"]);
            defaultValues[2] = System.Convert.ToInt32(objTemps["Shutdown"]);
            defaultValues[3] = System.Convert.ToInt32(objTemps["Shutoff"]);

            IdbItem db = provider.Items[CalsDbItemIndex];
            // The list must hold at least four entries for the loop below.
            vlongThresholds = db["DB_TX_TEMP_THRESHOLDS"].get_ValueNumList(recordNumber);
            for (index = 0; index <= 3; index++)
            {
                value = vlongThresholds[index];
                // Test to see if this is a valid value if zero we have not completed cal and
                // need to use defaults
                if (value != 0)
                {
                    // This check uses the open tier's name, whereas SetTempThresholds prefers the
                    // name decoded from the radio. The two can choose different formulas.
                    if (!CommonGlobals.IsDigitalProduct(tier.CurrentTierInfo.TierName))
                    {
                        if (tier.CurrentTierInfo.TierName == "TPA")
                        {
                            // Convert.ToInt32 rounds to even, so a value taken through to the
                            // radio and back can differ from the original by one.
                            value = System.Convert.ToInt32((value / -2.37) + 160);
                        }
                        else
                        {
                            value = System.Convert.ToInt32((value - 455.4) / -1.98);
                        }
                    }
                }
                else
                {
                    value = defaultValues[index];
                }
                db["DB_TX_TEMP_THRESHOLDS_" + index].set_ValueLong(recordNumber, value);
            }

            vlongThresholds = null;
        }

        /// <summary>
        /// 
        /// Validates each of the Temperature Threshold GUI fields. Ensures they are in ascending order and are no greater than 150.
        /// 
        /// </summary>
        /// <param name="tier">
        /// The tier in use
        /// </param>
        /// <returns>If passed true else otherwise false</returns>
        public static bool FinalValidateTemperatureThresholds(ICalTier tier)
        {
            Iprovider provider = tier.CurrentProvider;
            IdbItem db = provider.Items[CalsDbItemIndex];
            // 150 is the upper limit for the shutoff threshold. After each step it becomes the
            // limit for the next lower threshold.
            int defaultPreviousValue = 150;

            Func<string, string> searchForFieldLabel = uiid => tier.Messenger.GetFieldLabel(uiid);

            // Iterate the parameters in the reverse order to check each threshold against its parent. E.g. Hysteresis against shutdown warning.
            int value = 0;
            string dbField = "DB_TX_TEMP_THRESHOLDS_{0}";
            string previousField = string.Empty;

            string field = null;

            System.Collections.Generic.Dictionary<string, string> objTemps = null;
            // Load the default tx temp thresholds from the XML only when the radio reports a hardware id.
            if (string.IsNullOrEmpty(tier.Messenger.GetLastDecodedConfigData().HardwareIdString))
            {
                objTemps = null;
            }
            else
            {
                objTemps = tier.CalParameters.GetTableForConnectedRadio(tier, "ctmpTemperature");
            }

            // Working downward from shutoff (3) to hysteresis (0), each threshold must be less
            // than or equal to the one above it. Equal values pass.
            for (int index = 3; index >= 0; index += -1)
            {
                field = string.Format(dbField, index);
                value = db[field].get_ValueLong(1);

                // Only the first failure found is reported. Any lower thresholds are not checked
                // after it.
                if ((value > defaultPreviousValue))
                {
                    string tempPreviousField = null;
                    if (string.IsNullOrEmpty(previousField))
                    {
                        // For the shutoff threshold there is no field above it, so the message
                        // quotes the number 150 instead of a field label.
                        tempPreviousField = defaultPreviousValue.ToString();
                    }
                    else
                    {
                        tempPreviousField = searchForFieldLabel(previousField);
                    }

                    string message = null;
                    // If Factory Settings is NULL, display a message. Else reset the thresholds to defaults.
                    if (objTemps == null)
                    {
                        message = string.Format(Resources._Tk0_MustBeLessThanOrEqualTo_Tk1_, searchForFieldLabel(field), tempPreviousField);
                        tier.Messenger.MsgBox(message, Constants.vbExclamation);
                        return false;
                    }
                    else
                    {
                        message = string.Format(Resources._Tk0_MustBeLessThanEqualTo_Tk1__Tk2_TempThresholdsWillBeSetToDefaults, searchForFieldLabel(field), tempPreviousField, Environment.NewLine);

                        // Give the User a choice to set Thermo Settings to Default
                        if (tier.Messenger.MsgBox(message, Constants.vbOKCancel | Constants.vbCritical | Constants.vbQuestion) == MsgBoxResult.Cancel)
                        {
                            return false;
                        }
                        else
                        {
                            // When the user accepts, all four thresholds are replaced in record 1
                            // and true is returned without checking the defaults themselves.
                            db["DB_TX_TEMP_THRESHOLDS_0"].set_ValueLong(1, System.Convert.ToInt32(objTemps["HysteresisThreshold"]));
                            db["DB_TX_TEMP_THRESHOLDS_1"].set_ValueLong(1, System.Convert.ToInt32(objTemps["ShutdownWarning"]));
                            db["DB_TX_TEMP_THRESHOLDS_2"].set_ValueLong(1, System.Convert.ToInt32(objTemps["Shutdown"]));
                            db["DB_TX_TEMP_THRESHOLDS_3"].set_ValueLong(1, System.Convert.ToInt32(objTemps["Shutoff"]));
                            return true;
                        }
                    }
                }

                defaultPreviousValue = value;
                previousField = field;
            }

            return true;
        }
    }
}
