using Microsoft.VisualBasic;
using System;
using System.Linq;
using System.Text;
using TerminalSupportSoftwareResources.Properties;
using XpaCore;
using Types;

namespace Tiers.T8100
{
    // Namespace: Tiers.T8100
    // File: modvalSelcall.cs
    // Path: Product_Source/MDTProgrammingSoftware/Tiers/T8100/modvalSelcall.cs
    // Description: Contains routines specific to validation of the T8100 Selcall Signalling System
    internal static class modvalSelcall
    {
        public static bool DeleteSelcall(Itier tier, int recordNumber)
        {
            var provider = tier.CurrentProvider;
            var SelcallTable = provider.Items[29];
            var SignallingTable = provider.Items[21];
            var CurrentSelcallNumber = provider.get_Field("CURRENTSELCALLNUMBER");
			// check that we are not trying to delete a selcall system that is currently being used on a system
			// get the selcall system sig sys id
			int lngSigSysID = SelcallTable.Fields["SignalSystemId"].get_ValueLong(recordNumber);
            // Deletion is refused while any network uses this system, and nothing has been removed
            // at that point.
            for (int i = 1; i <= SignallingTable.RecordCount; i++)
            {
                if (SignallingTable.Fields["SignallingType"].get_ValueLong(i) == (int)eSIGTYPLNG.sgtSelcall && lngSigSysID == SignallingTable.Fields["NetworkSignallingID"].get_ValueLong(i))
                {
                    string message = Resources.ThisSelcallSystemIsBeingUsedOnOneOrMoreNetworksAndCanNotBeDeleted;					
					tier.Messenger.MsgBox(message, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
					return false;
                }
            }
			// delete linked records
            provider.Items[31].DeleteRecord(recordNumber);
            provider.Items[48].DeleteRecord(recordNumber);
            // remove any links in the fixed format burst table for this Selcall system
			provider.Items[30].EmptyItemByFilterLong("FixedFormatSigSystemID", lngSigSysID, false);
			
            modvalFixedformatBursts.OnDeleteSelcallSystem(tier, recordNumber);
			// clean up control status from NetNav channels; its rows are keyed by record number
			modvalControlStatus.DeletedSelcallRecord(tier.CurrentProvider, recordNumber, recordNumber);
			// clean up free format bursts that use this signalling system
			provider.Items[49].EmptyItemByFilterLong("FreeFormSigSysID", lngSigSysID, true);
			// if we just deleted the current signalling system then sort them out
			if ((CurrentSelcallNumber.get_ValueLong(1) == SelcallTable.RecordCount) && CurrentSelcallNumber.get_ValueLong(1) > 1)
			{
                CurrentSelcallNumber.set_ValueLong(1, SelcallTable.RecordCount - 1);
			}
			return true;
		}
		
        //********************************************************************
        //
        // Purpose      : Contains validation routines for the SelCall form
        //********************************************************************
        public static bool ValidateSelcallForm(Itier tier)
        {
            int LCount = 0;
            int RCount = 0;
            string strMsg = string.Empty;
            int lngCurrSigSys = 0;
            string strRxFormat = string.Empty;
            bool blnSecOrThirdErr = false;  // set when a secondary or third tone Rx sequences is too long
			
            var provider = tier.CurrentProvider;
            // if no selcall systems defined then return true as no vals to check
            if (provider.get_Field("RxFormat_t9k").RecordCount == 0)
            {
                return true;
            }
            // get the currently displayed selcall system
            lngCurrSigSys = provider.get_Field("CURRENTSELCALLNUMBER").get_ValueLong(1);
            strRxFormat = provider.get_Field("RxFormat_t9k").get_ValueString(lngCurrSigSys);
            // check the sequence lengths match the R bursts in the format sequence                    
            RxSequencesValid(tier, strRxFormat, lngCurrSigSys, ref blnSecOrThirdErr);
            // Only RxSequencesValid can set this flag, which it does when an enabled decode or RMR
            // sequence length differs from the number of Rs. That overload also shows the message.
            if (blnSecOrThirdErr)
            {
                return false;
            }
            // warn if tx and rx Format not same length - except is sequence is missing
            LCount = CommonGlobals.CharCount(provider.get_Field("TxFormat_t9k").get_ValueString(lngCurrSigSys), "S");
            RCount = CommonGlobals.CharCount(provider.get_Field("RxFormat_t9k").get_ValueString(lngCurrSigSys), "S");
            // A missing S burst on either side is allowed; the check fails only when both formats
            // have an S burst of different lengths.
            if (!(LCount == 0) & !(RCount == 0) & !(LCount == RCount))
            {
                strMsg = Resources.TheRxFormatAndTxFormatSBurstAreNotTheSameLengthInSelcall_Tk0_;
                tier.Messenger.MsgBox(strMsg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, provider.get_Field("SignalSystemId_t9k").get_ValueLong(lngCurrSigSys).ToString());
                return false;
            }
            // sort Selcall system stuff in case the user changed SignalSystemIDs
            SortSelcall(tier);
            // if we get here selcall validates sound
            return true;
        }
        private static void SortSelcall(Itier tier)
        {
            // sort Selcall system stuff in case the user changed SignalSystemIDs
            var provider = tier.CurrentProvider;
            bool blnState = false;
            blnState = provider.UpdateUIOnFieldChange;
            // UI updates are forced on for the duration of the sorts, and the finally block
            // restores the caller's setting even when a sort throws.
            try
            {
                provider.UpdateUIOnFieldChange = true;
				provider.Items.GetItemByUiid("SignalSystemId_t9k").SortValuesByField("SignalSystemId");
				provider.Items.GetItemByUiid("ToneSigSystemID").SortValuesByField("SelcallToneSignalSystemId");
				provider.Items[49].SortValuesByField("FreeFormSigSysID", "FreeFormSeqID");
                modvalControlStatus.SortControlStatus(tier);                
				provider.Items[30].SortValuesByField("FixedFormatSigSystemID", "FixedFormatBurstType", "DSDBM_SELCALL_FIXED_FORMAT_BURST_ID");
				// refresh the ui
                tier.Messenger.RefreshGridByUIID("SignalSystemId_t9k");
            }
            finally
            {
                // reset the provider state
                provider.UpdateUIOnFieldChange = blnState;
            }
        }
        
        public static bool ValidateRxFormat(Itier objTier, string UIID, object Value, int lngRecordNr)
        {
            string msg = string.Empty;
            int lngRC = 0;
            int numS = 0;
            string strVal = string.Empty;
            string lblTxt = string.Empty;
            string strFormat = string.Empty;
            int[] burstCount = null;
            int[] burstLenMax = null;
            int[] burstPosMax = null;
            string strRxSeq = string.Empty;
            var provider = objTier.CurrentProvider;
            
            IdbField objField = provider.get_Field(UIID);

            // Check that passed value is valid selcall format string
            strVal = Convert.ToString(Value);
            lblTxt = objTier.Messenger.GetFieldLabel(UIID);
            strFormat = objField.Validation;
            if (!ValidateSelcallFormat(objTier, strVal, lblTxt, strFormat))
            {
                return false;
            }
            // Count the number of each character type
            FormatCount(strVal, strFormat, out burstCount, out burstLenMax, out burstPosMax);
            // there needs to be at least one repeat burst in the format
            lngRC = burstCount[Strings.InStr(1, strFormat, "R", CompareMethod.Binary)];
            numS = burstLenMax[Strings.InStr(1, strFormat, "S", CompareMethod.Binary)];
            if (lngRC < 1)
            {
                msg = Resources.YouMustHaveAtLeastOneBurstOfTypeRInTheRxFormat;
                objTier.Messenger.MsgBox(msg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                    return false;
            }
            // warn if we are going to reset third tone because the Rx sequence is too short
            if (provider.get_Field("ThirdToneReset_t9k").get_ValueLong(lngRecordNr) == 1 && !ThirdToneResetValid(objTier, lngRecordNr, strVal))
            {
                msg = Resources.ThirdToneMonitorResetRequiresAtLeast4RsInTheRxFormatThirdToneMonitorResetWillNowBeUnchecked;
                provider.get_Field("ThirdToneReset_t9k").set_ValueLong(lngRecordNr, 0);
                objTier.Messenger.MsgBox(msg, Microsoft.VisualBasic.MsgBoxStyle.Information);
            }
            // check that the current Rx sequences are of equal or less length than the Rx Format
            RxSequencesValid(objTier, Convert.ToString(Value));
            // warn if this is going to cause a cleanup of the Control Status tables
            if (numS == 0 && (provider.get_Field("1115.ValueTracker").RecordCount > 0))
            {
                msg = Resources.RemovingTheSBurstWillCauseAllControlStatusValuesForThisSignallingSystemToBeDeletedDoYouWishToContinu;
                if(objTier.Messenger.MsgBox(msg, MsgBoxStyle.YesNo | MsgBoxStyle.Information, "\r\n") == MsgBoxResult.Yes)
                {
                    modvalControlStatus.DeleteCurrentSystemControlStatuses(objTier);
                }
                else
                {
                    return false;
                }
            }
            // When the Rx format has no S burst, the control status tones are checked against the
            // Tx format of the current selcall system instead.
            strRxSeq = strVal;
            if (Strings.InStr(strRxSeq, "S", CompareMethod.Binary) == 0)
            {
                strRxSeq = provider.get_Field("TxFormat_t9k").get_ValueString(provider.get_Field("CURRENTSELCALLNUMBER").get_ValueLong(1));
            }
            if (!modvalControlStatus.ValidateControlStatusTones(objTier, strRxSeq, provider.get_Field("CURRENTSELCALLNUMBER").get_ValueLong(1), false))
            {
                return false;
            }
            return true;
        }

        public static bool ValidateTxFormat(Itier objTier, string UIID, object Value, int lngRecordNr, bool blnValidateTxSequence = true)
        {
            int lngRC = 0;
            int[] burstCount = null;
            int[] burstLenMax = null;
            int[] burstPosMax = null;
            string msg = string.Empty;
            string strVal = string.Empty;
            string strTxFrmt = string.Empty;
            string strRxFrmt = string.Empty;
            string lblTxt = String.Empty;
            var provider = objTier.CurrentProvider;
            
            // Check that passed value is valid selcall format string
            strVal = Convert.ToString(Value);
            lblTxt = objTier.Messenger.GetFieldLabel("TxFormat_t9k");
            strTxFrmt = provider.get_Field("TxFormat_t9k").Validation;
            if (!ValidateSelcallFormat(objTier, strVal, lblTxt, strTxFrmt))
            {
                return false;
            }
            // Count the number of each character type
            FormatCount(strVal, strTxFrmt, out burstCount, out burstLenMax, out burstPosMax);
            lngRC = Strings.InStr(1, strTxFrmt, "R", CompareMethod.Binary);
            // there needs to be at least one repeat burst in the format
            if (burstCount[lngRC] == 0)
            {
                msg = Resources.YouMustHaveAtLeastOneBurstOfTypeRInTheTxFormat;
                objTier.Messenger.MsgBox(msg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                return false;
            }
            // check that the current Tx sequences are of equal or less length than the Tx Format
            if (blnValidateTxSequence && !TxSequencesValid(objTier, Convert.ToString(Value)))
            {
                return false;
            }
            // Check the tone definitions against Selcall control status tones in format
            strRxFrmt = strVal;
            if (Strings.InStr(strRxFrmt, "S", CompareMethod.Binary) == 0)
            {
                strRxFrmt = provider.get_Field("RxFormat_t9k").get_ValueString(provider.get_Field("CURRENTSELCALLNUMBER").get_ValueLong(1));
            }
            if (!modvalControlStatus.ValidateControlStatusTones(objTier, strRxFrmt, provider.get_Field("CURRENTSELCALLNUMBER").get_ValueLong(1), false))
            {
                return false;
            }
            return true;
        }

        public static bool ValidateSelcallFormat(Itier objTier, string FormatSequence, string FormatLabel, string FormatChars, short intStatusDigits = 2)
        {
            string msg = string.Empty;
            string strBurstChar = string.Empty;
            int i = 0;
            int n = 0;
            int[] burstCount = null;
            int[] burstLenMax = null;
            int[] burstPosMax = null;
            FormatCount(FormatSequence, FormatChars, out burstCount, out burstLenMax, out burstPosMax);

            // Tx & Rx Formats can only have one each, max, of B,C,R,S 
            for (i = 1; i <= FormatChars.Length; i++)
            {
                if (Strings.Mid(FormatChars, i, 1) != "-" & burstCount[i] > 1)
                {
                    msg = Resources.YouCanOnlyHaveOneBurstOfType_Tk0_InTheTxOrRxFormat;
                    objTier.Messenger.MsgBox(msg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, Strings.Mid(FormatChars, i, 1));
                    return false;
                }
            }

            // Tx & Rx Format bursts can be only be specified up to 12 Characters: Any string of 13 or more chars must have a "-" 
            i = 0;
            // The loop walks from one gap to the next; i holds the 1-based position of the last
            // "-" found, or 0 at the start. A run of 13 or more characters before the next gap, or
            // before the end of the string, fails the check. For "RRRRRRRRRRRRR-S", the first "-"
            // is at 14 and 0 + 13 < 14, so it fails.
            do
            {
                if (Strings.InStr(i + 1, FormatSequence, "-", CompareMethod.Binary) > 0)
                {
                    if (i + 13 < Strings.InStr(i + 1, FormatSequence, "-", CompareMethod.Binary))
                    {
                        msg = Resources.ABurstInTheTxOrRxFormatMustBeNoLongerThan12Characters;
                        objTier.Messenger.MsgBox(msg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                        return false;
                    }
                }
                else if (i + 12 < FormatSequence.Length)
                {
                    msg = Resources.ABurstInTheTxOrRxFormatMustBeNoLongerThan12Characters;
                    objTier.Messenger.MsgBox(msg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                    return false;
                }
                // InStr returns 0 once no further "-" exists, and that ends the loop after the
                // tail has been checked.
                i = Strings.InStr(i + 1, FormatSequence, "-", CompareMethod.Binary);
            }
            while (i != 0);


            // Check Individual format types for sequence length
            for (i = 1; i <= FormatChars.Length; i++)
            {
                strBurstChar = Strings.Mid(FormatChars, i, 1);
                // The status limit comes from intStatusDigits, which defaults to 2, while the
                // message argument carries the actual limit. The general 12-character check below
                // still applies to every type, including S.
                if (strBurstChar == "S" & burstLenMax[i] > intStatusDigits)
                {
                    msg = Resources.TheMaximumLengthAllowedForABurstOfSInTheTxOrRxFormatIs2Characters;
                    objTier.Messenger.MsgBox(msg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, FormatLabel, intStatusDigits.ToString());
                    return false;
                }
                if (strBurstChar == "-" & burstLenMax[i] > 8)
                {
                    msg = Resources.TheMaximumLengthAllowedForAGapInTheTxOrRxFormatIs8Characters;
                    objTier.Messenger.MsgBox(msg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                    return false;
                }
                if (burstLenMax[i] > 12)
                {
                    msg = Resources.TheMaximumLengthAllowedForABurstOf_Tk0_InTheTxOrRxFormatIs12Characters;
                    objTier.Messenger.MsgBox(msg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, strBurstChar, FormatLabel, "12");
                    return false;
                }
            }

            // Check if Tx or Rx formats are begining with B or ending with S when defined
            n = Strings.InStr(1, FormatChars, "B", CompareMethod.Binary);
            if (burstCount[n] > 0 && Strings.Left(FormatSequence, 1) != "B")
            {
                msg = Resources.TheRepeaterBBurstMustBeAtTheBeginningOfTheFormat;
                objTier.Messenger.MsgBox(msg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, FormatLabel);
                return false;
            }
            n = Strings.InStr(1, FormatChars, "S", CompareMethod.Binary);
            if (burstCount[n] > 0 && Strings.Right(FormatSequence, 1) != "S")
            {
                msg = Resources.TheStatusSBurstMustBeAtTheEndOfTheFormat;
                objTier.Messenger.MsgBox(msg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, FormatLabel);
                return false;
            }

            // Check that right or left hand characters are not - gaps
            if (Strings.Right(FormatSequence, 1) == "-" | Strings.Left(FormatSequence, 1) == "-")
            {
                msg = Resources.TheFormatMustNotStartOrEndWithAGap;
                objTier.Messenger.MsgBox(msg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, FormatLabel);
                return false;
            }

            return true;
        }


		//********************************************************************
		//
		// Parameters   : vntValue = Null if we are checking whether Em Cycling Selcall is enabled 
		//********************************************************************
        public static bool ValidateANISequence(Itier objTier, string strUIID, object vntValue, int lngRecordNr)
        {
            bool functionReturnValue = false;
            int lngRC = 0;
            string msg = string.Empty;
            int lngCurrSigSysId = 0;
            var provider = objTier.CurrentProvider;
            
            functionReturnValue = true;
            lngCurrSigSysId = provider.Items[29].Fields["SignalSystemId"].get_ValueLong(lngRecordNr);

            // we need to check if emergency ani is enabled and if so restore the existing value
            if ((vntValue == null))
            {
                for (lngRC = 1; lngRC <= provider.get_Field("NetworkID").RecordCount; lngRC++)
                {
                    if (provider.get_Field("SignallingType").get_ValueLong(lngRC) == (int)eSIGTYPLNG.sgtSelcall && provider.get_Field("NetworkSignallingID").get_ValueLong(lngRC) == lngCurrSigSysId && provider.get_Field("EmCyclingANI").get_ValueLong(lngRC) == 1)
                    {
                        msg = Resources.IfYouWishToHaveAnEmptyAniSequenceYouMustFirstDisableEmergencyAni;
                        objTier.Messenger.MsgBox(msg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                        functionReturnValue = false;
                        break;
                    }
                }
            }

            return functionReturnValue;
        }


        //********************************************************************
        //
        // Purpose      : This returns the count and length of each burst in the format sequence
        // Parameters   : 
        //              : burstLenMax  Maximum length of each burst
        //              : burstPosMax  Last position each burst occured in the sequence
        //********************************************************************
        private static void FormatCount(string FieldSequence, string FieldChars, out int[] burstCount, out int[] burstLenMax, out int[] burstPosMax)
        {
            // The arrays are sized one past the burst character set because InStr is 1-based;
            // index 0 collects any character not found in FieldChars, and also receives the
            // zero-length flush for the first character, since charN_old starts at 0.
            burstCount = new int[FieldChars.Length + 1];
            burstLenMax = new int[FieldChars.Length + 1];
            burstPosMax = new int[FieldChars.Length + 1];
            int i = 0;
            int n = 0;
            int charN_old = 0;
            string charOld = string.Empty;
            string charNew = string.Empty;
            int charLength = 0;            
            // On a null or empty sequence all three arrays stay zero, so callers see no bursts of
            // any type.
            if (!string.IsNullOrEmpty(FieldSequence))
            {
                charOld = string.Empty;
                charLength = 0;
                charN_old = 0;
                for (i = 1; i <= FieldSequence.Length; i++)
                {
                    charNew = Strings.Mid(FieldSequence, i, 1);
                    n = Strings.InStr(1, FieldChars, charNew, CompareMethod.Binary);
                    // A burst is a run of one repeated character; each change of character opens a
                    // new burst, records its start position and flushes the length of the run just
                    // ended. For "RRR-SS" with chars "BCRS-", R gets count 1 and length 3, "-"
                    // gets count 1 and length 1, and S gets count 1 and length 2.
                    if (charOld != charNew)
                    {
                        burstPosMax[n] = i;
                        if (burstLenMax[charN_old] < charLength)
                        {
                            burstLenMax[charN_old] = charLength;
                        }
                        burstCount[n]++;
                        charOld = charNew;
                        charLength = 1;
                    }
                    else
                    {
                        charLength++;
                    }
                    charN_old = n;
                }
                // The final run has no following change of character, so its length is flushed
                // here after the loop.
                if (burstLenMax[charN_old] < charLength)
                {
                    burstLenMax[charN_old] = charLength;
                }
            }
        }

        
        //********************************************************************
        //
        // Purpose      : This validates the 9000 and Special signaling RMR tone
        // Parameters   : Value   --selcall sequence
        // Returns      : boolean
        //********************************************************************
        public static bool ValidateRxDecodeRMRSeq9000(Itier objTier, string UIID, object Value, int lngRec)
        {
            string strFormat = string.Empty;
            int lngRmrTone = 0;
            string strRmrTone = string.Empty;
            string msg = string.Empty;
            var provider = objTier.CurrentProvider;
            
            // populate vars
            strFormat = provider.Items[29].Fields["DerivedRxFormat"].get_ValueString(lngRec);
            lngRmrTone = provider.Items[31].Fields["RepeatTone"].get_ValueLong(lngRec);
            // The repeat tone is compared as its hex digit text, so a value of 14 is searched as
            // "E".
            strRmrTone = Conversion.Hex(lngRmrTone);
            // length of the sequence must equal len of "R"s in format
            if (Convert.ToString(Value).Length != CommonGlobals.CharCount(strFormat, "R"))
            {
                msg = Resources.TheSequenceLengthIsDifferentFromTheNumberOfRsSpecifiedInTheRxFormat_Tk0_TheRxFormatIs_Tk1_;
                objTier.Messenger.MsgBox(msg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, System.Environment.NewLine, strFormat);
                return false;
            }
            // it must not contain repeat tone
            if (Strings.InStr(1, Convert.ToString(Value), strRmrTone, CompareMethod.Binary) != 0)
            {
                msg = Resources.YouMustNotUseTheRepeatTone_Tk0_InThisSequence;                
                objTier.Messenger.MsgBox(msg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, strRmrTone);
                return false;
            }
            return true;
        }
        
        //********************************************************************
        //
        // Purpose      : Used to swap tone occurences in a string
        // Parameters   : strValue    --string that may contain occurences of tone 1
        // Returns      : string
        //********************************************************************
        public static string SwapTone1WithTone2(string strValue, string strTone1, string strTone2)
        {
            // A null or empty input returns string.Empty, never null.
            if (string.IsNullOrEmpty(strValue))
            {
                return string.Empty;
            }
            return strValue.Replace(strTone1, strTone2);
        }
        
        //********************************************************************
        //
        // Purpose      : checks the secondary and third tone decoder sequence
        //              : does passed value  equal the number of 'R's in the Rx fmt
        // Parameters   : strRxFormat -- string value of the Rx format to check
        //              : lngSigSys -- signalling system to check
        //********************************************************************
        private static void RxSequencesValid(Itier objTier, string strRxFormat)
        {
            bool blnErr = false;

            RxSequencesValid(objTier, strRxFormat, -1, ref blnErr);
        }

        private static void RxSequencesValid(Itier objTier, string strRxFormat, int lngSigSys, ref bool blnErr)
        {
            string strMsg = String.Empty;
            int lngRxLen = 0;
            int i = 0;
            string[,] strArr = new string[3,3];
            string strLabels = String.Empty;
            Types.Iprovider objProvider = null;
            string strHolder = String.Empty;

            objProvider = objTier.CurrentProvider;
            // init values
            strMsg = Resources.TheLengthOfThe_Tk0_SequencesIsDifferentFromTheNumberOfRsSpecifiedInTheRxFormatTheRxFormatIs_Tk1_;
            // A value of -1 means the current selcall system is used.
            if (lngSigSys == -1)
            {
                lngSigSys = objProvider.get_Field("CurrentSelcallNumber").get_ValueLong(1);
            }
            strArr[0,0] = objProvider.get_Field("RxDecodeSeq1_t9k").get_ValueString(lngSigSys);
            // Column 1 flags whether the sequence is set, as "1" or "0"; empty sequences are
            // skipped by the length check below.
            strArr[0,1] = Convert.ToString((String.IsNullOrEmpty(strArr[0,0]) || String.IsNullOrEmpty(strArr[0,0])) ? 0 : 1);
            strHolder = objTier.Messenger.GetFieldLabel("RxDecodeSeq1_t9k");
            strArr[0,2] = strHolder;
            strArr[1,0] = objProvider.get_Field("RxDecodeSeq2_t9k").get_ValueString(lngSigSys);
            strArr[1,1] = Convert.ToString((String.IsNullOrEmpty(strArr[1,0]) || String.IsNullOrEmpty(strArr[1,0])) ? 0 : 1);
            strHolder = objTier.Messenger.GetFieldLabel("RxDecodeSeq2_t9k");
            strArr[1,2] = strHolder;
            strArr[2,0] = objProvider.get_Field("RMRBurst_t9k").get_ValueString(lngSigSys);
            strArr[2,1] = Convert.ToString((String.IsNullOrEmpty(strArr[2,0]) || String.IsNullOrEmpty(strArr[2,0])) ? 0 : 1);
            strHolder = objTier.Messenger.GetFieldLabel("RMRBurst_t9k");
            strArr[2,2] = strHolder;
            // get the number of Rx postions in the Rx format
            lngRxLen = CommonGlobals.CharCount(strRxFormat, "R");

            // check each in turn
            blnErr = false;
            bool blnFirst = true;
            StringBuilder strBuilder = new StringBuilder();
            // All mismatching labels are gathered into a single comma-separated list, so the user
            // sees one message instead of one per sequence.
            for (i = 0; i <= 2; i++)
            {
                if (strArr[i,1] == "1" && strArr[i,0].Length != lngRxLen)
                {
                    blnErr = true;
                    if (blnFirst == false)
                        strBuilder.Append(", ");
                    blnFirst = false;
                    strBuilder.Append(strArr[i,2]);
                }
            }
            strLabels = strBuilder.ToString();
            if (blnErr)
            {
                objTier.Messenger.MsgBox(strMsg, Microsoft.VisualBasic.MsgBoxStyle.Information, strLabels, strRxFormat);
            }
        }

        //********************************************************************
        //
        // Purpose      : checks the tx format to make sure that the tx sequences
        //              : do not exceed the burst sequence of the tx format
        // Arguments    : strTxFormat - tx format to test
        // Parameters   : blnfinal - do a final check to prevent saving
        //********************************************************************
        private static bool TxSequencesValid(Itier objTier, string strTxFormat, int lngSigSysRcrd = -1, bool blnFinal = false)
        {
            string msg = string.Empty;
            int lngItems = 0;
            int i = 0;
            int lngTxFormatId = 0;
            int lngSigSys = 0;
            eFixedFormatBurstType eTxBurstType = eFixedFormatBurstType.effbtRepeater;
            string strTempBurstSeq = String.Empty;
            bool blnErr = false;
            bool blnCleanUpErr = false;
            int j = 0;
            int lngSigSysId = 0;
            string strValue = string.Empty;            
            BurstDescriptor[] arrBurstDesc = new BurstDescriptor[4];
            
            Types.Iprovider objProvider = objTier.CurrentProvider;
            
            // get the burst descripors
            GetCharCountsAndLabels(objTier, arrBurstDesc, strTxFormat);
            // if no index was passed in then get the current sys id record number
            
            if (lngSigSysRcrd == -1)
            {
                lngSigSys = objProvider.get_Field("CurrentSelcallNumber").get_ValueLong(1);
            }
            else
            {
                lngSigSys = lngSigSysRcrd;
            }
            
            lngSigSysId = objProvider.get_Field("SignalSystemId_t9k").get_ValueLong(lngSigSys);

            // The fixed-format table is scanned for rows that belong to this system ID, not this
            // record number.
            lngItems = objProvider.get_Field("30.FixedFormatSigSystemID").RecordCount;
            blnErr = false;

            blnCleanUpErr = false;
            
            for (i = 1; i <= lngItems; i++)
            {
                lngTxFormatId = objProvider.get_Field("30.FixedFormatSigSystemID").get_ValueLong(i);
                if (lngTxFormatId == lngSigSysId)
                {
                    // check UG Burst Seq
                    strTempBurstSeq = objProvider.get_Field("UGBurstSeq").get_ValueString(i);
                    if (strTempBurstSeq != "Undefined")
                    {
                        strTempBurstSeq = strTempBurstSeq.Replace("|", "");
                        eTxBurstType = (eFixedFormatBurstType)objProvider.get_Field("UGBurstType").get_ValueLong(i);
                        // Only burst types 0 to 3 have a descriptor, because the array is filled
                        // for B, C, R and S in that order.
                        if ((int)eTxBurstType <= 3)
                            ValidateBurst(ref arrBurstDesc[(int)eTxBurstType], eTxBurstType, strTempBurstSeq, ref blnErr, ref blnCleanUpErr);
						// The loop stops at the first length error. With blnFinal the message is
						// an exclamation and the method returns false at the end; otherwise it is
						// only informational and the method returns true.
						if (blnErr)
						{
                            msg = Resources.TheLengthOfOneOrMore_Tk0_ForSignallingSystem_Tk1_IsDifferentFromTheNumberOf_Tk2_SSpecifiedInTheTxFor;
                            if (blnFinal)
                            {
                                objTier.Messenger.MsgBox(msg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, arrBurstDesc[(int)eTxBurstType].BurstLabel, lngSigSysId.ToString(), arrBurstDesc[(int)eTxBurstType].BurstCharacter, strTxFormat);
							    break;
						    }
						    else
						    {
                                objTier.Messenger.MsgBox(msg, Microsoft.VisualBasic.MsgBoxStyle.Information, arrBurstDesc[(int)eTxBurstType].BurstLabel, lngSigSysId.ToString(), arrBurstDesc[(int)eTxBurstType].BurstCharacter, strTxFormat);
							    break;
						    }
						}
						else if(blnCleanUpErr)
                        {
						    msg = Resources.ThereAreOneOrMore_Tk0_ForSignallingSystem_Tk1_TheFormat_Tk2_DoesNotContainAny_Tk0_ContinuingWillClea;
                            // Declining the cleanup rejects the format at once, so any later
                            // records are not examined.
                            if(objTier.Messenger.MsgBox(msg, MsgBoxStyle.YesNo | MsgBoxStyle.Information, arrBurstDesc[(int)eTxBurstType].BurstLabel, lngSigSysId.ToString(), strTxFormat) == Microsoft.VisualBasic.MsgBoxResult.Yes)
                            {
                                CleanupRemovedBurstType(objTier, eTxBurstType, lngSigSysId);
                                blnCleanUpErr=false;
                            }
                            else
                            {
                                return false;
                            }
						}
                    }
                }
            }
            // now check the free format burst for the signalling system
            lngItems = objProvider.Items[49].RecordCount;
            for (i = 1; i <= lngItems; i++)
            {
                if(lngSigSysId == objProvider.Items[49].Fields["FreeFormSigSysID"].get_ValueLong(i))
                {
                    j = i;
                    strValue = objProvider.get_Field("49.FreeFormStatus_UI").get_ValueString(j);
                    if(!string.IsNullOrEmpty(strValue))
                    {
                        msg = Resources.ThereAreOneOrMoreFreeFormatStatusBurstsForSignallingSystem_Tk0_ThatFallOutsideTheTxFormat_Tk1_Contin;
                    	// check the status burst
                        ValidateFreeFormStatusBurst(arrBurstDesc[3].BurstLength, strValue, ref blnCleanUpErr);
                        if(blnCleanUpErr)
                        {
                            // report
                            if(objTier.Messenger.MsgBox(msg, MsgBoxStyle.YesNo | MsgBoxStyle.Information, lngSigSysId.ToString(), strTxFormat) == Microsoft.VisualBasic.MsgBoxResult.Yes)
	                            {
                                // j and i always hold the same value here; they are passed as the
                                // burst record number and the sequence suffix.
                                CleanUpFreeFormBurst(objTier, j, i, lngSigSys);
                                blnCleanUpErr = false;
                            }
                            else
                            {
                                return false;
                            }
                        }
                    }
                }
            }            
            // if we are finally validating tx format and rx sequencies equals false then don't save
            if (blnFinal && blnErr == true)
            {
                return false;
            }
            return true;
        }
        //********************************************************************
        //
        // Purpose      : Checks that there are at least 4 Rs in the format
        //              : so that third tone reset can be enabled
        // Notes        : if format is not supplied then the value at lngrecordnr is checked
        //********************************************************************
        public static bool ThirdToneResetValid(Itier objTier, int lngRecordNr, string strFormat = null)
        {
            string strFrmt = string.Empty;
            if(!string.IsNullOrEmpty(strFormat))
            {
                strFrmt = strFormat;
            }
            else
            {
                strFrmt = objTier.CurrentProvider.get_Field("RxFormat_t9k").get_ValueString(lngRecordNr);
            }
            // Third tone reset needs at least four R positions; "RRR" fails and "RRRR" passes.
            return CommonGlobals.CharCount( strFrmt , "R" ) >= 4;
        }
        
        //********************************************************************
        //
        // Purpose      : this deletes any reference to un-used burst types
        // Parameters   : objtier - reference to the tier
        //              : efftBurstType - which type was removed
        //              : lngSigSysId - which signalling system to do
        // Returns      : void
        //********************************************************************
        private static void CleanupRemovedBurstType(Itier objTier, eFixedFormatBurstType efftBurstType, int lngSigSysId)
        {
            int lngItems =0;
            int i =0;
            int lngNetID = 0;
            int lngNetRecord = 0;
            int lngSigSys = 0;
            string eFieldName;
            IdbItem objTxStuff = default(IdbItem);
            var provider = objTier.CurrentProvider;
            switch( efftBurstType )
            {
                case eFixedFormatBurstType.effbtRepeater:
                    eFieldName = "5.RepeaterBurstSeq";
                    objTxStuff = provider.Items[1101];
                    break;
                case eFixedFormatBurstType.effbtTxCall:
                    eFieldName = "5.TxCallBurstSeq";
                    objTxStuff = provider.Items[1103];
                    break;
                    
                case eFixedFormatBurstType.effbtCallerID:
                    eFieldName = "5.CallerIDBurstSeq";
                    objTxStuff = provider.Items[1102];
                    break;
                case eFixedFormatBurstType.effbtStatus:
                    eFieldName = "5.StatusBurstSeq";
                    objTxStuff = provider.Items[1104];
                    break;
                default:
                    eFieldName = null;
                    break;
            }
            // clear down the Burst table
            lngItems = objTxStuff.RecordCount;
            // Every record in the Tx burst item is cleared, not just those that belong to this
            // system.
            for (i = 1; i <= lngItems; i++)
            {
                objTxStuff.Fields["BurstSequence"].set_ValueString(i, null);
            }
            // clear down the selcall sys table
            lngItems = provider.get_Field("30.FixedFormatSigSystemID").RecordCount;
            lngNetID = 0;
            lngSigSys = 0;

            for (i = 1; i <= lngItems; i++)
            {
                if(provider.get_Field("30.FixedFormatSigSystemID").get_ValueLong(i) == lngSigSysId && provider.get_Field("UGBurstType").get_ValueLong(i) == (int)efftBurstType)
                {                    
                    provider.get_Field("UGBurstSeq").set_ValueString(i, null);
                }
            }
            
            // clear down the signalling system table
            lngItems = provider.get_Field("ChannelID_t9k").RecordCount;
            
            // Channel burst fields are cleared only for channels whose network uses selcall with
            // this system ID. The default case leaves eFieldName null, so no channel field is
            // written.
            for (i = 1; i <= lngItems; i++)
            {
                lngNetID = provider.get_Field("ChannelNetworkId_t9k").get_ValueLong(i);
                // A return of -1 means the channel's network was not found, and that channel is
                // skipped.
                lngNetRecord = provider.get_Field("NetworkId").FindLong(lngNetID);
                if (lngNetRecord != -1)
                {
                    if (provider.get_Field("21.SignallingType").get_ValueLong(lngNetRecord) == (int)eSIGTYPLNG.sgtSelcall)
                    {
                        lngSigSys = provider.get_Field("21.NetworkSignallingId").get_ValueLong(lngNetRecord);
                        if (lngSigSys == lngSigSysId && !string.IsNullOrEmpty(eFieldName))
                        {
                            provider.get_Field(eFieldName).set_ValueString(i, "");
                        }
                    }
                }
            }
        }




        //********************************************************************
        //
        // Purpose      : this gets the count, label and char associated with a burst
        // Parameters   : arrBurstTypes - the array of burst descriptor
        // Returns      : void
        //********************************************************************
        private static void GetCharCountsAndLabels(Itier objTier, BurstDescriptor[] arrBurstTypes, string strTxFormat)
        {
            string strItem = String.Empty;
            arrBurstTypes[0].BurstCharacter = "B";
            arrBurstTypes[0].BurstLength = CommonGlobals.CharCount(strTxFormat, arrBurstTypes[0].BurstCharacter);
            strItem = objTier.Messenger.GetFieldLabel("BurstSequence0_t9k");
            arrBurstTypes[0].BurstLabel = strItem;
            arrBurstTypes[1].BurstCharacter = "C";
            arrBurstTypes[1].BurstLength = CommonGlobals.CharCount(strTxFormat, arrBurstTypes[1].BurstCharacter);
            strItem = objTier.Messenger.GetFieldLabel("BurstSequence1_t9k");
            arrBurstTypes[1].BurstLabel = strItem;
            arrBurstTypes[2].BurstCharacter = "R";
            arrBurstTypes[2].BurstLength = CommonGlobals.CharCount(strTxFormat, arrBurstTypes[2].BurstCharacter);
            strItem = objTier.Messenger.GetFieldLabel("BurstSequence2_t9k");
            arrBurstTypes[2].BurstLabel = strItem;
            arrBurstTypes[3].BurstCharacter = "S";
            arrBurstTypes[3].BurstLength = CommonGlobals.CharCount(strTxFormat, arrBurstTypes[3].BurstCharacter);
            strItem = objTier.Messenger.GetFieldLabel("BurstSequence3_t9k");
            arrBurstTypes[3].BurstLabel = strItem;
        }

        //********************************************************************
        //
        // Purpose      : Validates defined bursts - iterates errors which may be
        //              : for mandatory bursts needed but missing etc
        // Returns      : void, but updates parameters
        //********************************************************************
        private static void ValidateBurst(ref BurstDescriptor udtBurst, eFixedFormatBurstType eBurstType, string strBurstSeq, ref bool blnErr, ref bool blnCleanUpErr)
        {
            // set blnerr true  to TRUE when error has occured
            if (udtBurst.BurstLength > 0 && !string.IsNullOrEmpty(strBurstSeq) && strBurstSeq != "Undefined")
            {
                if(eBurstType != eFixedFormatBurstType.effbtStatus)
                {
                    // For B, C and R the stored sequence must match the format's character count
                    // exactly. For "RRR" with sequence "12" this gives blnErr = true.
                    blnErr = !(strBurstSeq.Length == udtBurst.BurstLength);
                }
                // four "special" cases for variable length status bursts where the hex has no impact
                else if (!(Strings.StrComp(strBurstSeq, "V", CompareMethod.Binary) == 0) & !(Strings.StrComp(strBurstSeq, "VV", CompareMethod.Binary) == 0) & !(Strings.StrComp(strBurstSeq, "Q", CompareMethod.Binary) == 0) & !(Strings.StrComp(strBurstSeq, "QQ", CompareMethod.Binary) == 0))
                {
                    blnErr = !(Conversion.Hex(strBurstSeq).Length == 1) & udtBurst.BurstLength == 1;
                }
            }
            // cleanup needed when burst length is zero and the burst value(s) are defined in the database
            if (udtBurst.BurstLength == 0 && !string.IsNullOrEmpty(strBurstSeq) && strBurstSeq != "Undefined")
            {
                blnCleanUpErr = true;
            }
        }
        
        private static void ValidateFreeFormStatusBurst(int lngStatusBurstLen, string strStatusBurst, ref bool blnCleanUpErr)
        {
            switch (lngStatusBurstLen)
            {
                // if TX format has no status burst then cleanup if free format one is defined
                case 0:
                    if (!string.IsNullOrEmpty(strStatusBurst))
                    {
                        blnCleanUpErr = true;
                    }
                    break;
                // cleanup if constraints are violated for single character
                case 1:
                    if (!(Strings.StrComp(strStatusBurst, "V", CompareMethod.Binary) == 0) & !(Strings.StrComp(strStatusBurst, "Q", CompareMethod.Binary) == 0))
                    {
                        // A single status digit above 15 triggers cleanup; V and Q are accepted as
                        // they are.
                        if (!Information.IsNumeric(strStatusBurst) || Convert.ToInt32(strStatusBurst) > 15)
                        {
                            blnCleanUpErr = true;
                        }
                    }
                    break;
                // cleanup unless free format status burst is two characters or has Quite or Variable value
                case 2:
                    // With a two-character status burst, anything other than two characters, V or
                    // Q is flagged for cleanup.
                    blnCleanUpErr = !(strStatusBurst.Length == 2) & !(Strings.StrComp(strStatusBurst, "V", CompareMethod.Binary) == 0)
                                    & !(Strings.StrComp(strStatusBurst, "Q", CompareMethod.Binary) == 0);
                    break;
            }
        }
        
        private static void CleanUpFreeFormBurst(Itier objTier, int lngCurrentBurstRecordNr, int lngCurrentFormatSequenceRecordNr, int lngSigSys)
        {
            int i = 0;
            string strFormatSequence = string.Empty;
            
            Types.Iprovider objProvider = objTier.CurrentProvider;
            // set the data in Free Format definition
            objProvider.get_Field("49.FreeFormStatus_UI").set_ValueString(lngCurrentBurstRecordNr, string.Empty);
            
            // Trailing gaps are cleared from gap 4 downward until the rebuilt sequence no longer
            // ends in "-".
            i = 4;
            strFormatSequence = modvalFreeFormat.GetFreeFormatSequenceFromBursts(objTier, lngCurrentBurstRecordNr);
            while(Strings.Right(strFormatSequence, 1) == "-")
            {
                objProvider.get_Field("49.FreeFormGap" + i).set_ValueLong(lngCurrentBurstRecordNr, 0);
                strFormatSequence = modvalFreeFormat.GetFreeFormatSequenceFromBursts(objTier, lngCurrentBurstRecordNr);
                i -= 1;
            }
            
            objProvider.get_Field("49.FreeFormSequence").set_ValueString(lngCurrentBurstRecordNr, strFormatSequence);
            // write back to selcall sig sys
            objProvider.get_Field("29.FreeFormSequence" + lngCurrentFormatSequenceRecordNr).set_ValueString(lngSigSys, strFormatSequence);
        }

        //Structure BurstDescriptor
        internal struct BurstDescriptor
        {
            //burst length
            public int BurstLength;
            //burst character
            public string BurstCharacter;
            //burst label
            public string BurstLabel;
        }
    }
}
