/*
 * Calibrates the portable's motion sensing by taking ten readings each of accelerometer X,
 * accelerometer Y and the PA die temperature ADC. It then writes one value for each into the
 * calibration partition and reports completion. A reading with no response ends the test with
 * false before any field is written.
 */
using System;
using Microsoft.VisualBasic;
using Types;
using XpaCore;
using ComVectorLib1;
using TerminalSupportSoftwareResources;

namespace Tiers.CalTmaTpa
{
    /// <summary>  
    /// Validation routines for the MOTA Calibration
    /// </summary>
    static class modvalCalMoveSense
    {
        /// <summary>
        /// Perform the Move sense test.
        /// </summary>
        /// <param name="objTier">The object representing the radio being calibrated.</param>
        public static bool PerformPortableMoveSenseTest(Itier objTier)
        {
            string[] objDecodedAccelerometerData = null;
            string[] objDecodedPADieTempData = null;
            string[] objSplitPaDieTempBuffer = null;

            int byrefCounter;

            VLong objAccelerometerXData = new VLong();
            VLong objAccelerometerYData = new VLong();
            VLong objPADieTempADCData = new VLong();

            // Each list is sized for the ten readings and marked Sorted. The writes below use only
            // elements 0 and 9.
            objAccelerometerXData.Capacity = 10;
            objAccelerometerXData.Sorted = true;

            objAccelerometerYData.Capacity = 10;
            objAccelerometerYData.Sorted = true;

            objPADieTempADCData.Capacity = 10;
            objPADieTempADCData.Sorted = true;


            // Every pass sends both read commands, so a full test issues twenty radio commands.
            for (byrefCounter = 1; byrefCounter <= 10; byrefCounter++)
            {
                objDecodedAccelerometerData = objTier.Messenger.PhoenixCommand(EnDecodeCommand.DCD_READ_ACCELEROMETER_DATA, "");

                if (objDecodedAccelerometerData == null)
                {
                    return false;
                }

                // Elements 0 and 1 of the decoded accelerometer reply are taken as X and Y and
                // must parse as integers.
                objAccelerometerXData.Add(Convert.ToInt32(objDecodedAccelerometerData[0]));  //X axis is %0
                objAccelerometerYData.Add(Convert.ToInt32(objDecodedAccelerometerData[1]));  //Y axis is %1
                
                objDecodedPADieTempData = objTier.Messenger.PhoenixCommand(EnDecodeCommand.DCD_READ_PA_DIE_TEMPERATURE, "");
                
                if (objDecodedPADieTempData == null)
                {
                    return false;
                }

                // The first element of the temperature reply is split on single spaces, and its
                // eighth token, at index 7, is the ADC value.
                objSplitPaDieTempBuffer = CommonGlobals.SplitString(objDecodedPADieTempData[0], " ", -1, CompareMethod.Binary);
                objPADieTempADCData.Add(Convert.ToInt32(objSplitPaDieTempBuffer[7])); //PA Die Temp is %7
            }

            IPartitionReader calProvider = (IPartitionReader)objTier.CurrentProvider;
            // Each field gets the midpoint of elements 0 and 9; for example, stored values of 500
            // and 510 give 505.
            calProvider.get_Field("DSDBM_ACCELEROMETER_X_DACVALUE").set_ValueLong(1, Convert.ToInt32((objAccelerometerXData[0] + objAccelerometerXData[9]) / 2));
            calProvider.get_Field("DSDBM_ACCELEROMETER_Y_DACVALUE").set_ValueLong(1, Convert.ToInt32((objAccelerometerYData[0] + objAccelerometerYData[9]) / 2));
            calProvider.get_Field("DSDBM_PA_TEMP_ADCVALUE").set_ValueLong(1, Convert.ToInt32((objPADieTempADCData[0] + objPADieTempADCData[9]) / 2));

            // The success message is shown only after all three fields are written.
            objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.Info_MoveSenseCalibrationComplete, Microsoft.VisualBasic.MsgBoxStyle.Information);
            return true;
        }
    }
}
