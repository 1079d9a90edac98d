/*
 * Calibrates the ADC voltage reference. It reads the radio's voltage with a zero value loaded,
 * derives an offset from the entered supply voltage, checks that offset against the field's range,
 * then loads it, reads again, and stores it in DSDBM_ADC_OFFSET only when the new reading lies
 * within 1% of the reference. Instructions supplies the operator steps shown alongside.
 */
using System;
using System.Collections.Generic;
using Microsoft.VisualBasic;
using Types;
using XpaCore;
using static TerminalSupportSoftwareResources.Properties.Resources;

namespace Tiers.CalTmbTpd
{
    class clsCalADC
    {
        public void CalibrateADC(ICalTier tier)
        {
            int intRadioVReading = 0;
            string[] strResponse = null;
            int intADCCalValue = 0;
            int intCheckRadioVReading = 0;
            double CheckDelta = 0d;

            // Load Reference Voltage Calibration Value
            var fieldToCal = tier.CurrentProvider.Items[MDBMReaderId.PcaField]["DSDBM_ADC_OFFSET"];
            var vSupplyRef = Convert.ToDouble(tier.CurrentProvider.Items[MDBMReaderId.PcaField]["DSDBM_PCA_FIELD_ADC_VSUPPLY_REF"].get_ValueString(1));
            // Command 44 is sent 0 here and the computed value later, so this first reading from
            // command 46 is taken with a zero value; only the first token of the reply is parsed.
            if (tier.Messenger.PhoenixCommand(44, "0") == null) return;
            strResponse = tier.Messenger.PhoenixCommand(46);
            if (strResponse == null) return;
            intRadioVReading = int.Parse(strResponse[0]);

            //Calculate ADC Voltage Calibration Value
            intADCCalValue = Convert.ToInt32((vSupplyRef * 1000) - Convert.ToDouble(intRadioVReading));

            // The offset is the reference in thousandths minus the reading: reference "13.8" and
            // reading 13650 give 13800 - 13650 = 150, which must lie within the field's Min and
            // Max.
            if ((intADCCalValue < fieldToCal.Min) | (intADCCalValue > fieldToCal.Max))
            {
                tier.Messenger.MsgBox(cal_AdcVoltageReferenceCalibrationFailedBecauseOfAnOutOfRangeReferenceCalibrationRegisterValueTheCa, MsgBoxStyle.Critical);
                return;
            }
            // Check Calculated Value 
            if (tier.Messenger.PhoenixCommand(44, intADCCalValue.ToString()) == null) return;
            strResponse = tier.Messenger.PhoenixCommand(46);
            if (strResponse == null) return;
            intCheckRadioVReading = int.Parse(strResponse[0]);
            // The tolerance is 1% of the reference, so 13800 accepts readings from 13662 to 13938.
            CheckDelta = (vSupplyRef * 1000) * 0.01;

            if ((intCheckRadioVReading < (vSupplyRef * 1000) - CheckDelta) | (intCheckRadioVReading > (vSupplyRef * 1000) + CheckDelta))
            {
                tier.Messenger.MsgBox(cal_AdcVoltageReferenceCalibrationFailedBecauseTheInternalVoltageMeasurementWasNotCloseToTheEntered, MsgBoxStyle.Critical);
                return;
            }

            // The field is written only after both checks pass; every failure path returns before
            // this line.
            fieldToCal.set_ValueLong(1, intADCCalValue);
            tier.Messenger.MsgBox(cal_AdcVoltageReferenceCalibrationComplete, MsgBoxStyle.Information);

        }
        public IEnumerable<string> Instructions(ICalTier tier)
        {
            var moduleSupplyVoltage = tier.CurrentProvider.Items[MDBMReaderId.PcaField].Fields["DSDBM_PCA_FIELD_ADC_VSUPPLY_REF"].get_ValueString(1);
            return new string[] { string.Format(cal_EnsureTheVoltageSupplyToTheRadioIsNear_Tk0_V10PercentMeasureTheExactVoltageAtTheRadioTerminalsWi, moduleSupplyVoltage, CommonGlobals.DecimalSymbol()), cal_ClickTheSetButton, cal_FromTheToolbarClickAcceptGreenTickButtonToSaveChangesOrRejectRedArrowToCancel };
        }
    }
}
