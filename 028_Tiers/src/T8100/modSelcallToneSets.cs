using System;
using System.Globalization;
using System.Windows.Forms;
using XpaCore;
using ComVectorLib1;
using TerminalSupportSoftwareResources;
using Types;
using Garteno.DataSchema;
using Microsoft.VisualBasic;

namespace Tiers.T8100
{
    /// <summary>
    /// Converts between the tone-set choice shown on screen and the stored tone set, bandwidth,
    /// mixing frequency and custom frequency tables.
    /// </summary>
    static class modSelcallToneSets
    {
        #region SetToneSet

        // -------------------------------------------------------------------------------------
        // Description:  Standard OBJECT API
        // Arguments/Returns:  nothing
        // Picture:  
        // Business rules: 
        // Called from:  SetEventHandling
        // Calls:  SetTonesetDetails
        // Algorithm:  
        // -------------------------------------------------------------------------------------
        public static void SetToneSet(Iprovider provider, string derivedFieldID, int recordNumber)
        {
            int enuToneSets = provider.get_Field(derivedFieldID).get_ValueLong(recordNumber);

            SetTonesetDetails(provider, dsdbm_items_main.ONITEMS_OPERATING_PARAMETERS, (cpcvsl_toneset_t)enuToneSets, recordNumber);

            // Set the Tone set pointer to point to the Tone set record
            provider.Items[(int)dsdbm_items_main.SELCALL_TONES].Fields["ToneSetPointer"].set_ValueLong(recordNumber, recordNumber - 1);
        }

        #endregion SetToneSet

        #region SetTonesetDetails

        // -------------------------------------------------------------------------------------
        // Description:  Store the tone set, its bandwidth and its mixing frequency
        // Arguments/Returns:  nothing
        // Picture:  
        // Business rules: 
        // Called from:  SetToneSet
        // Calls:  nothing
        // Algorithm:  
        // -------------------------------------------------------------------------------------
        private static void SetTonesetDetails(Iprovider provider,
            dsdbm_items_main itemNumber, cpcvsl_toneset_t toneSetType, int recordNumber)
        {
            spsl_bandwidth_t objBandwidth = spsl_bandwidth_t.scpsl_high_bw;
            int MixingFrequency = 0;

            switch (toneSetType)
            {
                case cpcvsl_toneset_t.scpsl_d_Non_CCIR:
                    objBandwidth = spsl_bandwidth_t.scpsl_low_bw;
                    MixingFrequency = 1694;
                    break;
                case cpcvsl_toneset_t.scpsl_d_CCIR:
                    MixingFrequency = 1516;
                    break;
                case cpcvsl_toneset_t.scpsl_d_Modified_CCIR:
                    objBandwidth = spsl_bandwidth_t.scpsl_low_bw;
                    MixingFrequency = 1694;
                    break;
                case cpcvsl_toneset_t.scpsl_d_W_code:
                    MixingFrequency = 1750;
                    break;
                case cpcvsl_toneset_t.scpsl_d_Dual_S_CCIR:
                    MixingFrequency = 1600;
                    break;
                case cpcvsl_toneset_t.scpsl_d_Dual_S_W_code:
                    MixingFrequency = 1750;
                    break;
                case cpcvsl_toneset_t.scpsl_d_South_Afr_W_code:
                    MixingFrequency = 1750;
                    break;
                case cpcvsl_toneset_t.scpsl_d_Group_3_ID:
                    MixingFrequency = 1720;
                    break;
                case cpcvsl_toneset_t.scpsl_d_South_Afr_Standard:
                    MixingFrequency = 1600;
                    break;
                // For Custom, the stored tone set becomes the set it was based on, and the mixing
                // frequency is fixed at 1600.
                case cpcvsl_toneset_t.escpcvsl_d_Custom:
                    toneSetType = (cpcvsl_toneset_t)provider.Items[(int)itemNumber].Fields["BasedOnToneSet"].get_ValueLong(recordNumber);
                    MixingFrequency = 1600;
                    break;
                default:
                    throw new ArgumentException(TerminalSupportSoftwareResources.NotTranslated.cal_ToneSetIdNotHandled);
            }

            provider.Items[(int)itemNumber].Fields["SelcallToneSet"].set_ValueLong(recordNumber, (int)toneSetType);
            provider.Items[(int)itemNumber].Fields["ToneSetBandwidth"].set_ValueLong(recordNumber, (int)objBandwidth);
            provider.Items[(int)itemNumber].Fields["ToneSetMixingFrequency"].set_ValueLong(recordNumber, MixingFrequency);
        }

        #endregion SetTonesetDetails 

        #region SetCustomFrequencies

        // ===================================================================== * 
        // Description:    Convert frequencies to Garteno Selcall  
        // Arguments/Returns:   
        // Picture:  
        // Business rules: 
        // Called from:   Custom outputs
        // Calls:  GetToneSetDataFor, FindPosOfFreq
        // Algorithm: 
        // The toneset record holds the Low and High frequency, we want to map them in 
        // the same sequence as the DerivedCustomFrequency fields on the toneset form
        // i.e. identify the tone positions and then use those positions to order the LowFrequency
        // and HighFrequency arrays.
        // ===================================================================== *
        public static void SetCustomFrequencies(Iprovider provider, string derivedFieldID, int recordNumber)
        {
            IdbItem objItem = provider.Items[(int)dsdbm_items_main.ONITEMS_OPERATING_PARAMETERS];
            cpcvsl_toneset_t intToneSetID = (cpcvsl_toneset_t)objItem.Fields["BasedOnToneSet"].get_ValueLong(recordNumber);

            string strDelimFieldID = "DerivedCustomFrequencies";
            string strFieldId = string.Empty;
            int ii = 0;
            int intHexEq = 0;
            int intSortValue = 0;
            string strHex = string.Empty;
            int[,] arrToneSetData = null;
            var vlLowFrequency = new VLong();
            var vlRemapTable = new VLong();
            var vlFrequencyArray = new VLong();
            VString vlSelcallPairs = new VString();
            var vlHighFrequency = new VLong();
            int intOriginalPos = 0;
            int intToneSetObjCount = 0;
            string strReturn = String.Empty;

            arrToneSetData = GetToneSetDataFor(intToneSetID);
            // Sorting is done on the text. Each key is a five-digit frequency, then a three-digit
            // tone-set position, then "--" and a three-digit slot, so the text order is ascending
            // frequency. A frequency that is not found gives position -1, which makes the key one
            // character longer.
            vlSelcallPairs.Sorted = true;

            vlSelcallPairs.Capacity = 16;
            for (ii = 0; ii <= 15; ii++)
            {
                strHex = Conversion.Hex(ii);
                strFieldId = strDelimFieldID + strHex;
                intSortValue = objItem.Fields[strFieldId].get_ValueLong(recordNumber);
                intOriginalPos = FindPosOfFreq(arrToneSetData, intSortValue);

                // XA_19059623 Custom frequencies - toneset inputs should be ordered by hex
                vlSelcallPairs.Add(intSortValue.ToString("00000") + intOriginalPos.ToString("000") + "--" + ii.ToString("000"));

                vlFrequencyArray.Add(intSortValue);
            }

            for (ii = 0; ii <= 15; ii++)
            {
                // After the five-digit frequency the text holds the position, "--" and the slot, for example
                // "003--012" gives row 3 and slot 12, and "-001--012" gives position -1.
                strReturn = Strings.Mid(vlSelcallPairs[ii], 6);
                intToneSetObjCount = System.Convert.ToInt32(Strings.Left(strReturn, strReturn.Length - 5));
                intHexEq = System.Convert.ToInt32(Strings.Right(strReturn, 3));
                vlRemapTable.Add(intHexEq);
                // Column 2 holds the high frequency and column 1 the low frequency; a frequency
                // that is not in the tone set has neither and gets 0.
                vlHighFrequency.Add(intToneSetObjCount < 0 ? 0 : arrToneSetData[intToneSetObjCount,2]);
                vlLowFrequency.Add(intToneSetObjCount < 0 ? 0 : arrToneSetData[intToneSetObjCount, 1]);
            }

            //    ' XA_19104160 Set the mapping before the high and low frequencies as the firmware
            //    ' tests for them in a particular recovery order "low frequency tone set" change.
            objItem.Fields["CustomFrequencies"].set_ValueNumList(recordNumber, vlFrequencyArray);
            objItem.Fields["ToneSetRemapTable"].set_ValueNumList(recordNumber, vlRemapTable);
            objItem.Fields["ToneSetLowFreq"].set_ValueNumList(recordNumber, vlLowFrequency);
            objItem.Fields["ToneSetHighFreq"].set_ValueNumList(recordNumber, vlHighFrequency);
        }

        #endregion SetCustomFrequencies 

        #region FindPosOfFreq

        // -------------------------------------------------------------------------------------
        // Description:  
        // Arguments/Returns:  the position in the ToneSet array the specified number appears 
        // Picture:  
        // Business rules: 
        // Called from:  SetCustomFrequencies 
        // Calls:  nothing
        // Algorithm:  
        // -------------------------------------------------------------------------------------
        private static int FindPosOfFreq(int[,] arrToneSetData, int lngFreq)
        {
            int ii = 0;
            int lngPos = -1;

            for (ii = 0; ii < arrToneSetData.GetLength(0); ii++)
            {
                if (arrToneSetData[ii, 0] == lngFreq)
                {
                    lngPos = ii;
                    break;
                }
            }

            return lngPos;
        }

        #endregion FindPosOfFreq

        #region GetToneSetDataFor

        // ===================================================================== *
        // Description:    Extract tonedata  
        // Arguments/Returns:   
        // Picture:  
        // Business rules: 
        // Called from: SetCustomFrequencies, GetToneSet
        // Calls:  nothing
        // Algorithm: 
        // ===================================================================== *

        public static int[,] GetToneSetDataFor(cpcvsl_toneset_t stsToneSet)
        {
            int[,] result = null;
            string[] arrSelcallToneSetDataSource = null;
            string[] arrH2SortedArray = null;
            string[] arrH1SelcallData = null;

            arrSelcallToneSetDataSource = CommonGlobals.ToneSetData(stsToneSet);
            int intDataCount = arrSelcallToneSetDataSource.Length - 1;
            result = new int[intDataCount, 4];

            // sorted array, split up the SELCALL:strings to sort them in ascending freq order
            arrH2SortedArray = CommonGlobals.SplitString(arrSelcallToneSetDataSource[intDataCount], ",", -1, CompareMethod.Binary);
            for (int i = 0; i < intDataCount; i++)
            {
                arrH1SelcallData = CommonGlobals.SplitString(arrSelcallToneSetDataSource[System.Convert.ToInt32(arrH2SortedArray[i])], ",", -1, CompareMethod.Binary);

                result[i, 0] = int.Parse(arrH1SelcallData[0], System.Globalization.NumberStyles.HexNumber);
                result[i, 1] = int.Parse(arrH1SelcallData[1], System.Globalization.NumberStyles.HexNumber);
                result[i, 2] = int.Parse(arrH1SelcallData[2] , System.Globalization.NumberStyles.HexNumber);
                result[i, 3] = i;
            }

            return result;
        }

        #endregion GetToneSetDataFor

        #region GetToneSet 

        // ===================================================================== *
        // Description:    Extract the tone set from the record  
        // Arguments/Returns:   
        // Picture:  
        // Business rules: 
        // Called from:  GetSelcallToneSet  
        // Calls:  GetToneSetDataFor
        // Algorithm: 
        // ===================================================================== *
        public static void GetToneSet(Iprovider provider, string derivedFieldID, int recordNumber)
        {
            cpcvsl_toneset_t toneSet = cpcvsl_toneset_t.scpsl_d_Non_CCIR;
            bool blnIsCustomToneSet = false;
            VLong vlCustomFrequencies = null;
            int[,] arrToneSetData = null;

            int jj = 0;
            IdbItem objItemToneSet = provider.Items[(int)dsdbm_items_main.ONITEMS_OPERATING_PARAMETERS];
            IdbItem objItemInfo = provider.Items[(int)dsdbm_items_main.SELCALL_TONES];

            // Get tone set
            toneSet = (cpcvsl_toneset_t)objItemToneSet.Fields["SelcallToneSet"].get_ValueLong(recordNumber);

            // Store the tone set thats been selected in the preset, and set the tone set to custom if any of the 
            // "standard" tone sets are in the record, unless the user has selected custom.
            objItemToneSet.Fields["BasedOnToneSet"].set_ValueLong(recordNumber, (int)toneSet);

            if (toneSet != (cpcvsl_toneset_t)10)
            {
                blnIsCustomToneSet = false;

                vlCustomFrequencies = objItemToneSet.Fields["CustomFrequencies"].get_ValueNumList(recordNumber);

                arrToneSetData = GetToneSetDataFor(toneSet);

                // Check the first freq. against the expected array to see if its a custom set.
                if (vlCustomFrequencies[0] != (int)ecpc_selcall_tone_value.ecpcst_Undefined1)
                {
                    // This assumes at least 16 frequencies and 16 tone-set rows.
                    for (jj = 0; jj <= 15; jj++)
                    {
                        if (vlCustomFrequencies[jj] != arrToneSetData[jj,0])
                        {
                            blnIsCustomToneSet = true;
                            break;
                        }
                    }
                }

                // Now check the remaining values Group tone for custom
                if (objItemInfo.Fields["GroupTone"].get_ValueLong(recordNumber) != (int)ecpc_selcall_tone_value.ecpcst_A_Tone)
                {
                    blnIsCustomToneSet = true;
                }

                // Now check and compare the repeat tone
                if (objItemInfo.Fields["RepeatTone"].get_ValueLong(recordNumber) != (int)ecpc_selcall_tone_value.ecpcst_E_Tone)
                {
                    blnIsCustomToneSet = true;
                }

                if (blnIsCustomToneSet == true)
                {
                    toneSet = cpcvsl_toneset_t.escpcvsl_d_Custom;
                }
            }

            provider.get_Field(derivedFieldID).set_ValueLong(recordNumber, (int)toneSet);
        }

        #endregion GetToneSet 

        #region GetCustomFrequencies

        // ===================================================================== *
        // Description:    Get the Garteno selcall frequencies 
        // Arguments/Returns:   
        // Picture:  
        // Business rules: 
        // Called from:  GetEventHandling 
        // Calls:  nothing
        // Algorithm: 
        // ===================================================================== *
        public static void GetCustomFrequencies(Iprovider provider, string derivedFieldID, int recordNumber)
        {
            IdbItem objItem = provider.Items[(int)dsdbm_items_main.ONITEMS_OPERATING_PARAMETERS];
            ComVectorLib1.VLong vlCustomFrequencies = objItem.Fields["CustomFrequencies"].get_ValueNumList(recordNumber);

            for (int ii = 0; ii <= 15; ii++)
            {
                int intFrequency = vlCustomFrequencies[ii];
                string _fieldId = "DerivedCustomFrequencies" + Conversion.Hex(ii);
                objItem.Fields[_fieldId].set_ValueLong(recordNumber, intFrequency);
            }
        }

        #endregion GetCustomFrequencies 
    }
}
