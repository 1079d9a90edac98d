/*
 * Converts selcall settings between the numeric lists stored in the data and the text shown in
 * derived fields. The Get methods read a stored list for one record and turn it into text, using
 * either the format letter table or NumarrayToString, and then write that text to the derived
 * field. The Set methods read the derived text, turn it back into a list with the reverse table or
 * StringToNumarray, and store it. Status bursts also pass through MapStatusBurstToUI or
 * MapStatusBurstFromUI, whose result depends on how many 'S' characters the owner record's
 * TxFormat_t9k text holds, and fixed-format bursts also pass through MapBurstToUI. Each call is
 * keyed by a field ID and a record number, and all reads and writes go through the provider passed
 * in.
 */
using System;
using System.Windows.Forms;
using XpaCore;
using ComVectorLib1;
using Types;
using Garteno.DataSchema;
using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources;

namespace Tiers.T8100
{
    /// <summary>
    /// Holds no fields, so no state carries from one call to the next.
    /// </summary>
    static class modSelcallSetup
    {
        #region GetSelcallFormat

        // -------------------------------------------------------------------------------------
        // Description:   Derived field OBJECT API
        // Arguments/Returns:  nothing
        // Picture:  
        // Business rules: 
        // Called from:  GetEventHandling
        // Calls:  nothing
        // Algorithm:  
        // -------------------------------------------------------------------------------------
        public static void GetSelcallFormat(Iprovider provider, string DerivedFieldID, int RecordNr)
        {
            VLong vlSelcallFormat = null;
            int intPos = 0;
            string strTxSelcallFormat = string.Empty;

            // Only the two talk group format fields are mapped. Both read the TALK_GROUP_INFO item
            // and differ only in the source field.
            switch (DerivedFieldID)
            {
                case "29.DerivedTxFormat":
                    vlSelcallFormat = provider.Items[(int)dsdbm_items_main.TALK_GROUP_INFO].Fields["TxFormat"].get_ValueNumList(RecordNr);
                    break;
                case "29.DerivedRxFormat":
                    vlSelcallFormat = provider.Items[(int)dsdbm_items_main.TALK_GROUP_INFO].Fields["RxFormat"].get_ValueNumList(RecordNr);
                    break;
                default:
                    // Throwing here also stops the null list from reaching the Count check below,
                    // so an unknown ID writes nothing.
                    throw new ArgumentException("Field " + DerivedFieldID + " not found during GetSelcallFormat mapping");
            }

            // The text is built fresh for each call, so nothing from an earlier record can leak
            // into this one.
            strTxSelcallFormat = string.Empty;

            // An empty list skips the loop and stores an empty string, so a record with no format
            // values shows as blank.
            if (vlSelcallFormat.Count != 0)
            {
                for (intPos = 0; intPos <= vlSelcallFormat.Count - 1; intPos++)
                {
                    // Each stored value becomes one letter, so [0, 3, 2] gives "R-S".
                    // SetSelcallFormat uses the same table in reverse. A value outside 0 to 4
                    // throws partway through, and the derived field is left as it was.
                    switch (vlSelcallFormat[intPos])
                    {
                        case 0:
                            strTxSelcallFormat += "R";
                            break;
                        case 1:
                            strTxSelcallFormat += "C";
                            break;
                        case 2:
                            strTxSelcallFormat += "S";
                            break;
                        case 3:
                            strTxSelcallFormat += "-";
                            break;
                        case 4:
                            strTxSelcallFormat += "B";
                            break;
                        default:
                            throw new ArgumentException("Invalid Selcall format " + vlSelcallFormat[intPos]);
                    }
                }
            }

            // Writes only the derived field, so the Get direction never changes the stored lists.
            provider.get_Field(DerivedFieldID).set_ValueString(RecordNr, strTxSelcallFormat);
        }

        #endregion GetSelcallFormat

        #region GetSelcallTone

        // -------------------------------------------------------------------------------------
        // Description:  Derived field OBJECT API
        // Arguments/Returns:  nothing
        // Picture:  
        // Business rules: 
        // Called from:  GetEventHandling
        // Calls:  NumarrayToString, MapStatusBurstToUI, MapBurstToUI
        // Algorithm:
        // -------------------------------------------------------------------------------------
        public static void GetSelcallTone(Iprovider provider, string DerivedFieldID, int RecordNr)
        {
            VLong vlSelcallToneArray = null;
            string strSelcallTone = string.Empty;
            string UGField = string.Empty;
            int intOwnerRecNr = 0;
            int lngBurstType = 0;

            // An ID that matches no case falls through without writing anything and without
            // throwing, unlike GetSelcallFormat.
            switch (DerivedFieldID)
            {
                // The three 29.* cases are plain copies. The stored list is turned into tone text
                // with no status mapping and no group tone swap.
                case "29.DerivedRxDecode1":
                    vlSelcallToneArray = provider.get_Field("29.RxSeqOne").get_ValueNumList(RecordNr);
                    strSelcallTone = NumarrayToString(vlSelcallToneArray);
                    provider.get_Field(DerivedFieldID).set_ValueString(RecordNr, strSelcallTone);
                    break;
                case "29.DerivedRxDecode2":
                    vlSelcallToneArray = provider.get_Field("29.RxSeqTwo").get_ValueNumList(RecordNr);
                    strSelcallTone = NumarrayToString(vlSelcallToneArray);
                    provider.get_Field(DerivedFieldID).set_ValueString(RecordNr, strSelcallTone);
                    break;
                case "29.DerivedRMRBurst":
                    vlSelcallToneArray = provider.get_Field("29.RMRBurst").get_ValueNumList(RecordNr);
                    strSelcallTone = NumarrayToString(vlSelcallToneArray);
                    provider.get_Field(DerivedFieldID).set_ValueString(RecordNr, strSelcallTone);
                    break;
                // A fixed-format burst needs the owner record's TxFormat_t9k text and group tone,
                // so the owner record number is looked up before any mapping.
                case "30.UGBurstSeq":
                    vlSelcallToneArray = provider.get_Field("30.FixedFormatBurstSeq").get_ValueNumList(RecordNr);
                    strSelcallTone = NumarrayToString(vlSelcallToneArray);

                    // To map the UG Burst field, we need the owner selcall TX format
                    // So get the owner sig sys record and the burst type
                    intOwnerRecNr = modFixedFormatBursts.GetSigSysRecNrForFixedFormBurst(provider, RecordNr);
                    // The derived field is written only when the owner record number does not
                    // exceed the TALK_GROUP_INFO record count. Otherwise the field keeps whatever
                    // it held before.
                    if (provider.Items[(int)dsdbm_items_main.TALK_GROUP_INFO].RecordCount >= intOwnerRecNr)
                    {
                        lngBurstType = provider.Items[(int)dsdbm_items_main.FIXED_FORMAT_BURSTS].Fields["FixedFormatBurstType"].get_ValueLong(RecordNr);
                        // Status mapping runs first on the plain tone text. MapBurstToUI then
                        // swaps the group tone's hex text for "G" when the burst type is below 3.
                        // It returns an empty string when the owner record number is 0 or there
                        // are no tone records.
                        strSelcallTone = MapStatusBurstToUI(strSelcallTone, provider.get_Field("TxFormat_t9k").get_ValueString(intOwnerRecNr), (eFixedFormatBurstType)lngBurstType);
                        strSelcallTone = MapBurstToUI(provider, intOwnerRecNr, strSelcallTone, lngBurstType);
                        provider.get_Field(DerivedFieldID).set_ValueString(RecordNr, strSelcallTone);
                    }
                    break;
                case "49.FreeFormBurstB_UI":
                case "49.FreeFormBurstR1_UI":
                case "49.FreeFormBurstR2_UI":
                case "49.FreeFormBurstR3_UI":
                case "49.FreeFormStatus_UI":
                    // Stripping "_UI" gives the stored field ID, so "49.FreeFormBurstB_UI" reads
                    // its list from "49.FreeFormBurstB".
                    UGField = Strings.Replace(DerivedFieldID, "_UI", "", 1, -1, CompareMethod.Binary);
                    vlSelcallToneArray = provider.get_Field(UGField).get_ValueNumList(RecordNr);
                    strSelcallTone = NumarrayToString(vlSelcallToneArray);

                    intOwnerRecNr = modFreeFormat.GetSelcallRecordFromFreeFormatRecord(RecordNr);
                    // Only the status field gets the status mapping. The four burst fields are
                    // shown as the plain tone text.
                    if (DerivedFieldID == "49.FreeFormStatus_UI")
                    {
                        strSelcallTone = MapStatusBurstToUI(strSelcallTone, provider.get_Field("TxFormat_t9k").get_ValueString(intOwnerRecNr), eFixedFormatBurstType.effbtStatus);
                    }

                    provider.get_Field(DerivedFieldID).set_ValueString(RecordNr, strSelcallTone);
                    break;
            }
        }

        #endregion GetSelcallTone

        #region SetSelcallFormat

        // ===================================================================== *
        // Description:    Mapping for host to UI 
        // Arguments/Returns:   
        // Picture:  
        // Business rules: 
        // Called from:  SetEventHandling
        // Calls:  nothing
        // Algorithm: 
        // ===================================================================== *
        public static void SetSelcallFormat(Iprovider provider, string DerivedFieldID, int RecordNr)
        {
            VLong vlSelcallFormat = new VLong();
            int intFormatValue = 0;
            // Text entered for the derived format, such as "R-S", read from the same record that
            // will receive the list.
            string strTxSelcallFormat = provider.get_Field(DerivedFieldID).get_ValueString(RecordNr);

            vlSelcallFormat.Capacity = 62;

            // Characters other than R, C, S, '-' and B map to -1 and are dropped without an error,
            // so "RxC" stores [0, 1]. The matching is case-sensitive, so 'r' is dropped too.
            foreach (char sglFormat in strTxSelcallFormat)
            {
                switch (sglFormat)
                {
                    case 'R':
                        intFormatValue = 0;
                        break;
                    case 'C':
                        intFormatValue = 1;
                        break;
                    case 'S':
                        intFormatValue = 2;
                        break;
                    case '-':
                        intFormatValue = 3;
                        break;
                    case 'B':
                        intFormatValue = 4;
                        break;
                    default:
                        intFormatValue = -1;
                        break;
                }

                if (intFormatValue != -1)
                {
                    vlSelcallFormat.Add(intFormatValue);
                }
            }

            // The same ID is checked again here to pick the target list. An unknown ID throws only
            // after the loop, and nothing is written.
            switch (DerivedFieldID)
            {
                case "29.DerivedTxFormat":
                    provider.get_Field("29.TxFormat").set_ValueNumList(RecordNr, vlSelcallFormat);
                    break;
                case "29.DerivedRxFormat":
                    provider.get_Field("29.RxFormat").set_ValueNumList(RecordNr, vlSelcallFormat);
                    break;
                default:
                    throw new ArgumentException("Field " + DerivedFieldID + " not found during SetSelcallFormat mapping");
            }
        }

        #endregion SetSelcallFormat

        #region SetSelcallTone

        // -------------------------------------------------------------------------------------
        // Description:  Standard OBJECT API
        // Arguments/Returns:   
        // Picture:  
        // Business rules: 
        // Called from:  SetEventHandling
        // Calls:  StringToNumarray, MapStatusBurstFromUI
        // Algorithm: 
        // -------------------------------------------------------------------------------------
        public static void SetSelcallTone(Iprovider provider, IdbField objField, int RecordNr)
        {
            VLong vlSelcallToneArray = null;
            // Text of the edited field. Its characters must fit StringToNumarray's table, or that
            // call throws before anything is stored.
            string strSelcallTone = objField.get_ValueString(RecordNr);
            string strUGField = string.Empty;
            int intOwnerRecNr = 0;

            // The word "Undefined", in any letter case, becomes an empty string, which
            // StringToNumarray turns into an empty list.
            if (CommonGlobals.EqualsIgnoreCaseInvariant(strSelcallTone, "Undefined"))
            {
                strSelcallTone = string.Empty;
            }

            // Matches on FieldName, which has no item prefix, while the Get side matches full IDs
            // such as "29.DerivedRxDecode1". Any other name writes nothing.
            switch (objField.FieldName)
            {
                case "DerivedRxDecode1":
                    vlSelcallToneArray = StringToNumarray(strSelcallTone);
                    provider.get_Field("29.RxSeqOne").set_ValueNumList(RecordNr, vlSelcallToneArray);
                    break;
                case "DerivedRxDecode2":
                    vlSelcallToneArray = StringToNumarray(strSelcallTone);
                    provider.get_Field("29.RxSeqTwo").set_ValueNumList(RecordNr, vlSelcallToneArray);
                    break;
                case "DerivedRMRBurst":
                    vlSelcallToneArray = StringToNumarray(strSelcallTone);
                    provider.get_Field("29.RMRBurst").set_ValueNumList(RecordNr, vlSelcallToneArray);
                    break;
                case "UGBurstSeq":
                    // To map the UG Burst field, we need the TX format

                    // First get the owner sigsys record and the burst type
                    intOwnerRecNr = modFixedFormatBursts.GetSigSysRecNrForFixedFormBurst(provider, RecordNr);
                    // Status mapping must run before StringToNumarray, because it may replace the
                    // text with hex digits, clear it, or double a V or Q. The burst type read from
                    // the record decides whether any mapping applies.
                    strSelcallTone = MapStatusBurstFromUI(strSelcallTone, provider.get_Field("TxFormat_t9k").get_ValueString(intOwnerRecNr),
                        (eFixedFormatBurstType)provider.Items[(int)dsdbm_items_main.FIXED_FORMAT_BURSTS].Fields["FixedFormatBurstType"].get_ValueLong(RecordNr));

                    vlSelcallToneArray = StringToNumarray(strSelcallTone);
                    provider.get_Field("30.FixedFormatBurstSeq").set_ValueNumList(RecordNr, vlSelcallToneArray);
                    break;
                // A free-format status always counts as a status burst and uses the TxFormat_t9k
                // text of its owner selcall record.
                case "FreeFormStatus_UI":
                    intOwnerRecNr = modFreeFormat.GetSelcallRecordFromFreeFormatRecord(RecordNr);
                    strSelcallTone = MapStatusBurstFromUI(strSelcallTone, provider.get_Field("TxFormat_t9k").get_ValueString(intOwnerRecNr), eFixedFormatBurstType.effbtStatus);

                    vlSelcallToneArray = StringToNumarray(strSelcallTone);
                    // Removing "_UI" from "FreeFormStatus_UI" gives "FreeFormStatus", which is
                    // looked up inside the FREE_FORMAT item.
                    strUGField = Strings.Replace(objField.FieldName, "_UI", "", 1, -1, CompareMethod.Binary);
                    provider.Items[(int)dsdbm_items_main.FREE_FORMAT].Fields[strUGField].set_ValueNumList(RecordNr, vlSelcallToneArray);
                    break;
                case "FreeFormBurstB_UI":
                case "FreeFormBurstR1_UI":
                case "FreeFormBurstR2_UI":
                case "FreeFormBurstR3_UI":
                    vlSelcallToneArray = StringToNumarray(strSelcallTone);
                    
                    // fieldID without _UI
                    strUGField = Strings.Replace(objField.FieldName, "_UI", "", 1, -1, CompareMethod.Binary);
                    provider.Items[(int)dsdbm_items_main.FREE_FORMAT].Fields[strUGField].set_ValueNumList(RecordNr, vlSelcallToneArray);
                    break;
            }
        }

        #endregion SetSelcallTone

        #region StringToNumarray

        // ===================================================================== *
        // Description:    Convert string to numeric vector of selcall data 
        // Arguments/Returns:   
        // Picture:  
        // Business rules: 
        // Called from:  see above
        // Calls:  nothing
        // Algorithm:  
        // ===================================================================== *
        public static ComVectorLib1.VLong StringToNumarray(string strSelcallTone)
        {
            int intStringPos = 0;
            int intNumericValue = 0;
            ComVectorLib1.VLong vlToneArray = new ComVectorLib1.VLong();
            // An empty string gives an empty list, and the loop below never runs.
            int intStringLen = strSelcallTone.Length;
            string strSelcallToneChar = string.Empty;

            vlToneArray.Capacity = intStringLen;

            // Strings.Mid counts from 1, so the loop runs from 1 up to and including the length.
            for (intStringPos = 1; intStringPos <= intStringLen; intStringPos++)
            {
                strSelcallToneChar = Strings.Mid(strSelcallTone, intStringPos, 1);

                // The letters in the table and '-' map to 10 to 20. Any other character is parsed
                // as a decimal digit, so "1A-" gives [1, 10, 16]. A character that is neither,
                // such as 'Z' or a lowercase 'a', makes Convert.ToInt32 throw a FormatException.
                switch (Strings.Asc(strSelcallToneChar))
                {
                    case 'A':
                        intNumericValue = 10;
                        break;
                    case 'B':
                        intNumericValue = 11;
                        break;
                    case 'C':
                        intNumericValue = 12;
                        break;
                    case 'D':
                        intNumericValue = 13;
                        break;
                    case 'E':
                        intNumericValue = 14;
                        break;
                    case 'F':
                        intNumericValue = 15;
                        break;
                    case '-':
                        intNumericValue = 16;
                        break;
                    case 'G':
                        intNumericValue = 17;
                        break;
                    case 'V':
                        intNumericValue = 18;
                        break;
                    case 'Q':
                        intNumericValue = 19;
                        break;
                    case 'X':
                        intNumericValue = 20;
                        break;
                    default:
                        // All the rest are numeric
                        intNumericValue = System.Convert.ToInt32(strSelcallToneChar);
                        break;
                }

                // One value is added per character, so the list length always equals the string
                // length.
                vlToneArray.Add(intNumericValue);
            }

            return vlToneArray;
        }

        #endregion StringToNumarray

        #region NumarrayToString

        // ===================================================================== *
        // Description:    Convert numeric array to Hex/Dec string
        // Arguments/Returns:   
        // Picture:  
        // Business rules: 
        // Called from:  see above
        // Calls:  nothing
        // Algorithm: 
        // ===================================================================== *
        public static string NumarrayToString(ComVectorLib1.VLong vlToneArray)
        {
 
            string strReturn = null;
            // Reverse of StringToNumarray: turns each value back into the character that
            // StringToNumarray reads.
            int count = vlToneArray.Count;
            int intPos = 1;
            int i = 0;

            strReturn = string.Empty;

            // Check there are tones in the list
            if (count != 0)
            {
                for (intPos = 0; intPos <= count - 1; intPos++)
                {
                    i = vlToneArray[intPos];
                    // The values 10 to 20 become the letters in the table, and any other value
                    // becomes its decimal text. So [1, 10, 16] gives "1A-", which StringToNumarray
                    // turns back into the same list.
                    switch (i)
                    {
                        case 10: strReturn += "A"; break;
                        case 11: strReturn += "B"; break;
                        case 12: strReturn += "C"; break;
                        case 13: strReturn += "D"; break;
                        case 14: strReturn += "E"; break;
                        case 15: strReturn += "F"; break;
                        case 16: strReturn += "-"; break;
                        case 17: strReturn += "G"; break;
                        case 18: strReturn += "V"; break;
                        case 19: strReturn += "Q"; break;
                        case 20: strReturn += "X"; break;
                        default: strReturn += System.Convert.ToString(i);
                            break;
                    }
                }
            }

            // An empty list returns an empty string, never null.
            return strReturn;
        }

        #endregion NumarrayToString

        #region MapStatusBurstToUI

        // ===================================================================== *
        // Description:    Converts the hex representation of a status burst to a numeric representation 
        // Arguments/Returns:   
        // Picture:  
        // Business rules: 
        // Called from: GetSelcallTone  
        // Calls:
        // Algorithm: 
        // ===================================================================== *
        public static string MapStatusBurstToUI(string strSelcallTone, string strTxFormat, eFixedFormatBurstType eBurstType = eFixedFormatBurstType.effbtStatus)
        {
            // Any burst type other than status returns the text unchanged.
            if (eBurstType == eFixedFormatBurstType.effbtStatus)
            {
                // Check for voice first, V and Q have a doubled representation
                if (Strings.StrComp(strSelcallTone, "VV", CompareMethod.Binary) == 0)
                {
                    strSelcallTone = "V";
                }
                else if (Strings.StrComp(strSelcallTone, "QQ", CompareMethod.Binary) == 0)
                {
                    strSelcallTone = "Q";
                }

                // handle the skip voice for voice handshake case 
                if (!(Strings.StrComp(strSelcallTone, "V", CompareMethod.Binary) == 0) & !(Strings.StrComp(strSelcallTone, "Q", CompareMethod.Binary) == 0))
                {
                    // The number of 'S' characters in the TxFormat text picks the mapping. With
                    // exactly one, a non-empty tone other than V or Q goes through
                    // ConvertHexToNumeric. With none, with two, or with any other count, the text
                    // is returned as it is.
                    switch (XpaCore.CommonGlobals.CharCount(strTxFormat, "S"))
                    {
                        case 0:
                            // no status handshake
                            break;
                        case 1:
                            // Empty text stays empty, and the conversion is not called.
                            if (!string.IsNullOrEmpty(strSelcallTone))
                            {
                                strSelcallTone = XpaCore.CommonGlobals.ConvertHexToNumeric(strSelcallTone);
                            }
                            break;
                        case 2:
                            break;
                    }
                }
            }

            return strSelcallTone;
        }

        #endregion MapStatusBurstToUI

        #region MapStatusBurstFromUI

        // ===================================================================== *
        // Description:    Map the status burst back to the host from the UI  
        // Arguments/Returns:   
        // Picture:  
        // Business rules: 
        // Called from: SetSelcallTone  
        // Calls:
        // Algorithm: 
        // ===================================================================== *
        public static string MapStatusBurstFromUI(string strSelcallTone, string strTxFormat, eFixedFormatBurstType eBurstType = eFixedFormatBurstType.effbtStatus)
        {
            if (eBurstType == eFixedFormatBurstType.effbtStatus)
            {
                // Reverses MapStatusBurstToUI, keyed on the same 'S' count. None clears the tone,
                // one converts numeric text to hex, and two doubles a lone V or Q, so "V" becomes
                // "VV" and MapStatusBurstToUI turns it back into "V". Any other count leaves the
                // text unchanged.
                switch (XpaCore.CommonGlobals.CharCount(strTxFormat, "S"))
                {
                    case 0:
                        // With no 'S' in the format, whatever was entered is discarded and an
                        // empty list is stored.
                        strSelcallTone = string.Empty;
                        break;
                    case 1:

                        // Empty text, "V" and "Q" are kept as typed, and only other text is
                        // converted to hex.
                        if (!(string.IsNullOrEmpty(strSelcallTone) | (Strings.StrComp(strSelcallTone, "V", CompareMethod.Binary) == 0) | (Strings.StrComp(strSelcallTone, "Q", CompareMethod.Binary) == 0)))
                        {
                            strSelcallTone = XpaCore.CommonGlobals.ConvertNumericToHex(strSelcallTone, false);
                        }
                        break;
                    case 2:
                        // Check for voice then double up the V or Q
                        if (Strings.StrComp(strSelcallTone, "V", CompareMethod.Binary) == 0)
                        {
                            strSelcallTone = "VV";
                        }

                        // Runs after the V check, but "VV" never equals "Q", so at most one of the
                        // two replacements applies.
                        if (Strings.StrComp(strSelcallTone, "Q", CompareMethod.Binary) == 0)
                        {
                            strSelcallTone = "QQ";
                        }
                        break;
                }
            }

            return strSelcallTone;
        }

        #endregion MapStatusBurstFromUI

        #region MapBurstToUI

        // ===================================================================== *
        // Description:    map the test tone burst to the format for the UI, converting tone to "G" 
        // Arguments/Returns:   
        // Picture:  
        // Business rules: 
        // Called from:  GetSelcallTone  
        // Calls:
        // Algorithm: 
        // ===================================================================== *
        public static string MapBurstToUI(Iprovider objProvider, int selcallNr, string burst, int burstType)
        {
            string strGroupHex = null;
            string result = string.Empty;
            // if there are no selcall records, return nothing
            if (selcallNr == 0)
            {
                // Returns an empty string rather than the burst, so the caller writes a blank
                // derived field.
                return result;
            }

            // Burst types 3 and above skip the group tone swap and come back unchanged.
            if (burstType >= 3)
            {
                return burst;
            }

            var item = objProvider.Items[(int)dsdbm_items_main.SELCALL_TONES];

            // With no SELCALL_TONES records, the result stays empty, so the burst is blanked
            // instead of passed through.
            if (item.RecordCount != 0)
            {
                // Conversion.Hex gives uppercase hex with no prefix. With GroupTone 10 it gives
                // "A", so the burst "12A4" becomes "12G4". Every occurrence is replaced, and a hex
                // value with more than one digit replaces only matching runs of characters.
                strGroupHex = Conversion.Hex(item.Fields["GroupTone"].get_ValueLong(selcallNr));
                result = burst.Replace(strGroupHex, "G");
            }

            return result;
        }

        #endregion MapBurstToUI
    }
}
