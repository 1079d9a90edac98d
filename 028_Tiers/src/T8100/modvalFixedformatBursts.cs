/*
 * Keeps six burst-sequence grids (repeater, caller ID, TX call, status, repeater access tone,
 * lead-in tone) in step with one fixed-format item that stores selcall systems' sequences as
 * records tagged with system ID, burst type and grid row. UpdateFilteredGrids saves what the grids
 * hold for the current system into that item and then refills the grids from the records of the
 * chosen system. CommitCurrentFixedFormat does only the save, and OnDeleteSelcallSystem does only
 * the reload. Record 1 of the fixed-format item is kept as a placeholder with system ID 1, and
 * both loaders skip it. ValidateBurstSequence checks an edited grid cell against the current
 * system's TxFormat, repeat tone and group format. It also offers to carry the change, or a clear,
 * over to channels whose preset field holds the cell's stored sequence.
 */
using System;
using System.Linq;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using TerminalSupportSoftwareResources.Properties;
using Types;
using XpaCore;
using static Microsoft.VisualBasic.Interaction;
using static Microsoft.VisualBasic.Conversion;

namespace Tiers.T8100
{
	static class modvalFixedformatBursts
	{
        /// <summary>
        /// Item IDs used to look up entries in the provider's Items collection. The six grid items
        /// 1101 to 1106 must stay consecutive, because the blanking loop in UpdateFilteredGrids
        /// walks them by incrementing the ID.
        /// </summary>
        private static class ModvalIdBursts
        {
            public const int SelcallSystem = 29;
            public const int FixedFormAdditionalParam = 30;
            /// <summary>
            /// RepeaterBursts through LeadInToneBurst are the six grid items. Each has a
            /// BurstSequence field whose row number is the burst's position in its grid.
            /// </summary>
            public const int RepeaterBursts = 1101;
            public const int CallerIdBursts = 1102;
            public const int TXCallBurst = 1103;
            public const int StatusBurst = 1104;
            public const int RepeaterAccessTone = 1105;
            public const int LeadInToneBurst = 1106;
        }

        /// <summary>
        /// Reloads the six burst grids for the selcall system at recordNumber. Before that, it
        /// stores into the fixed-format item what the grids hold for the system named by
        /// CURRENTSELCALLNUMBER, which this method only reads. It always returns true, and
        /// recordNumber is expected to be a valid row of the selcall system item.
        /// </summary>
        public static bool UpdateFilteredGrids(Iprovider provider, ITransMessage messenger, int recordNumber)
        {
            // Holds one running row counter per burst type value, indexed directly by the stored
            // type. Each counter starts at 0, so the first sequence of a type lands in grid row 1,
            // the next in row 2, and so on.
            int[] nextFixedIndexes = new int[7];
            string burstSequenceForGrid = string.Empty;
            int fixedFormatBurstType = 0;
            eFixedFormatBurstType tempBurstType = eFixedFormatBurstType.effbtRepeater;
            int[] matches = null;

            var repeaterItem = provider.Items[ModvalIdBursts.RepeaterBursts];
            var callerIdItem = provider.Items[ModvalIdBursts.CallerIdBursts];
            var txCallItem = provider.Items[ModvalIdBursts.TXCallBurst];
            var statusItem = provider.Items[ModvalIdBursts.StatusBurst];
            var repeaterAccessItem = provider.Items[ModvalIdBursts.RepeaterAccessTone];
            var leadInItem = provider.Items[ModvalIdBursts.LeadInToneBurst];
            var fixedFormItem = provider.Items[ModvalIdBursts.FixedFormAdditionalParam];
            // Selcall system ID of the row being switched to.
            int recordSelcall = provider.Items[ModvalIdBursts.SelcallSystem].Fields["SignalSystemId"].ValueLong[recordNumber];
            // System ID of the row named in row 1 of CURRENTSELCALLNUMBER. The grids' current
            // content is saved under this ID further down.
            int currSelcallID = provider.Items[ModvalIdBursts.SelcallSystem].Fields["SignalSystemId"].ValueLong[provider.Field["CURRENTSELCALLNUMBER"].ValueLong[1]];

            if ((currSelcallID != 0) & (currSelcallID != recordSelcall))
            {
                // Runs before the grids are copied back under currSelcallID, so that system's
                // entries are rebuilt from what the grids show. A zero current ID, or reloading
                // the same system, skips this step.
                fixedFormItem.EmptyItemByFilterLong("FixedFormatSigSystemID", currSelcallID, false);
            }

            //ensure that there is one frecod for this currentselcall
            if (fixedFormItem.RecordCount == 0)
            {
                // An empty item gets the placeholder record: system ID 1, repeater type, null
                // sequence and burst ID 0.
                AddFixedFormRecord(fixedFormItem, 1, cpcvsl_fixedFormatBurstType_t.cpcvsl_fixedFormatBurstType_RepeaterBurstSeq, null, 0);
            }
            //need this entry to be the first one 
            else if (fixedFormItem.Fields["FixedFormatSigSystemID"].ValueLong[1] > 1)
            {
                // When record 1 holds a real system's entry (ID above 1), a new placeholder is
                // inserted in front of it. Without this, the m != 1 test below would skip that
                // real entry.
                fixedFormItem.InsertRecord(1);
                fixedFormItem.Fields["FixedFormatSigSystemID"].ValueLong[1] = 1;
            }

            // UI updates on field change are switched off while many grid cells are rewritten. The
            // caller's setting is put back at the end.
            var allowUpdateonEvent = provider.UpdateUIOnFieldChange;
            provider.UpdateUIOnFieldChange = false;

            // Before loading another system's sequences, whatever the grids currently show for the
            // current selcall system is saved into the fixed form item and blanked in the grids.
            // Without this, edits made under the previous selection would be lost, and leftover
            // rows would show under the new one.
            if (currSelcallID != recordSelcall)
            {
                CopyFixedFormRecordsToUnFiltered(fixedFormItem, repeaterItem, currSelcallID, true);
                CopyFixedFormRecordsToUnFiltered(fixedFormItem, callerIdItem, currSelcallID, true);
                CopyFixedFormRecordsToUnFiltered(fixedFormItem, txCallItem, currSelcallID, true);
                CopyFixedFormRecordsToUnFiltered(fixedFormItem, statusItem, currSelcallID, true);
                CopyFixedFormRecordsToUnFiltered(fixedFormItem, repeaterAccessItem, currSelcallID, true);
                CopyFixedFormRecordsToUnFiltered(fixedFormItem, leadInItem, currSelcallID, true);
            }
            
            // matches receives the record numbers whose FixedFormatSigSystemID equals the target
            // system. When nothing matches, no grid row is written here.
            if (fixedFormItem.FindMatchesLong("FixedFormatSigSystemID", recordSelcall, ref matches))
                foreach (int m in matches)
                {
                    // Record 1 is the placeholder and never goes into a grid.
                    if (m != 1)
                    {
                        burstSequenceForGrid = fixedFormItem.Fields["UGBurstSeq"].ValueString[m];
                        // A stored "Undefined" counts as no sequence, so the test below skips that
                        // record.
                        if (burstSequenceForGrid == "Undefined") burstSequenceForGrid = null;
                        fixedFormatBurstType = fixedFormItem.Fields["FixedFormatBurstType"].ValueLong[m];
                        
                        // Only types below the undef value that carry a real sequence are placed.
                        // Example: three CallerID records holding "12", "34" and "56" fill caller
                        // ID rows 1, 2 and 3, in the order FindMatchesLong returned them.
                        if (fixedFormatBurstType < (int)cpcvsl_fixedFormatBurstType_t.cpcvsl_fixedFormatBurstType_undef && !string.IsNullOrEmpty(burstSequenceForGrid))
                        {
                            nextFixedIndexes[fixedFormatBurstType]++;
                            // The stored value is cast across to eFixedFormatBurstType, so this
                            // switch relies on the two enums numbering the burst types the same
                            // way.
                            tempBurstType = (eFixedFormatBurstType)fixedFormatBurstType;

                            //Add the data to the un-filtered rows using the next available index in the array
                            switch (tempBurstType)
                            {
                                case eFixedFormatBurstType.effbtRepeater:
                                    repeaterItem.Fields["BurstSequence"].ValueString[nextFixedIndexes[fixedFormatBurstType]] = burstSequenceForGrid;
                                    break;

                                case eFixedFormatBurstType.effbtCallerID:
                                    callerIdItem.Fields["BurstSequence"].ValueString[nextFixedIndexes[fixedFormatBurstType]] = burstSequenceForGrid;
                                    break;

                                case eFixedFormatBurstType.effbtTxCall:
                                    txCallItem.Fields["BurstSequence"].ValueString[nextFixedIndexes[fixedFormatBurstType]] = burstSequenceForGrid;
                                    break;

                                case eFixedFormatBurstType.effbtStatus:
                                    statusItem.Fields["BurstSequence"].ValueString[nextFixedIndexes[fixedFormatBurstType]] = burstSequenceForGrid;
                                    break;

                                case eFixedFormatBurstType.effbtRepeaterAccessTones:
                                    repeaterAccessItem.Fields["BurstSequence"].ValueString[nextFixedIndexes[fixedFormatBurstType]] = burstSequenceForGrid;
                                    break;

                                case eFixedFormatBurstType.effbtLeadInTones:
                                    leadInItem.Fields["BurstSequence"].ValueString[nextFixedIndexes[fixedFormatBurstType]] = burstSequenceForGrid;
                                    break;

                                default:
                                    break;
                            }
                        }
                    }

                }

            //set the blanks
            for (int i = ModvalIdBursts.RepeaterBursts; i <= ModvalIdBursts.LeadInToneBurst; i++)
            {
                // Item IDs 1101 to 1106 are walked by number. Any cell still holding "Undefined"
                // (case-sensitive match) becomes null, so the grid shows a blank.
                IdbField field = provider.Items[i].Fields["BurstSequence"];
                for (int j = 1; j <= field.RecordCount; j++)
                {
                    if (Strings.StrComp(field.ValueString[j], "Undefined", CompareMethod.Binary) == 0)
                    {
                        field.ValueString[j] = null;
                    }
                }
            }

            // Updates are turned on for the refreshes of the six grids. Their UI IDs,
            // BurstSequence0_t9k to BurstSequence5_t9k, are the same ones ValidateBurstSequence
            // switches on.
            provider.UpdateUIOnFieldChange = true;
            messenger.RefreshGridByUIID("BurstSequence0_t9k");
            messenger.RefreshGridByUIID("BurstSequence1_t9k");
            messenger.RefreshGridByUIID("BurstSequence2_t9k");
            messenger.RefreshGridByUIID("BurstSequence3_t9k");
            messenger.RefreshGridByUIID("BurstSequence4_t9k");
            messenger.RefreshGridByUIID("BurstSequence5_t9k");

            provider.UpdateUIOnFieldChange = allowUpdateonEvent;

            return true;
        }
        /// <summary>
        /// Copies the burst sequences of a burst grid into the fixed form item
        ///  only occurs if the sequence is not null/undefined/empty string
        /// </summary>
        /// <param name="objFixed">The fixed form item the records are added to</param>
        /// <param name="objItem">the burst grid item whose sequences are copied</param>
        /// <param name="lngSelcallId">the current selcall record</param>
        /// <param name="blnBlank">whether the copied sequences should be left as is or blanked in the grid</param>
	    static void CopyFixedFormRecordsToUnFiltered(IdbItem objFixed, IdbItem objItem, int lngSelcallId, bool blnBlank = false)
          {
              int recordCount = 0;
              string sequenceToUse = string.Empty;
              cpcvsl_fixedFormatBurstType_t fixedFormatBurstType=cpcvsl_fixedFormatBurstType_t.cpcvsl_fixedFormatBurstType_RepeaterBurstSeq;

              // Maps the grid item ID to the burst type stored with each copied row. An ID outside
              // the six grid items keeps the repeater type set above.
              switch (objItem.ItemID)
              {
                  case ModvalIdBursts.RepeaterBursts:
                      fixedFormatBurstType = cpcvsl_fixedFormatBurstType_t.cpcvsl_fixedFormatBurstType_RepeaterBurstSeq;
                      break;
                  case ModvalIdBursts.CallerIdBursts:
                      fixedFormatBurstType = cpcvsl_fixedFormatBurstType_t.cpcvsl_fixedFormatBurstType_CallerIDBurstSeq;
                      break;
                  case ModvalIdBursts.TXCallBurst:
                      fixedFormatBurstType = cpcvsl_fixedFormatBurstType_t.cpcvsl_fixedFormatBurstType_TXCallBurstSeq;
                      break;
                  case ModvalIdBursts.StatusBurst:
                      fixedFormatBurstType = cpcvsl_fixedFormatBurstType_t.cpcvsl_fixedFormatBurstType_StatusBurstSeq;
                      break;
                  case ModvalIdBursts.RepeaterAccessTone:
                      fixedFormatBurstType = cpcvsl_fixedFormatBurstType_t.cpcvsl_fixedFormatBurstType_RepeaterAccessToneSeq;
                      break;
                  case ModvalIdBursts.LeadInToneBurst:
                      fixedFormatBurstType = cpcvsl_fixedFormatBurstType_t.cpcvsl_fixedFormatBurstType_LeadInToneSeq;
                      break;
              }

              // Each grid row with a real sequence becomes one new fixed-format record whose burst
              // ID is the grid row number. Example: a caller ID grid with "12" in row 1 and a
              // blank row 2 adds one record (system, CallerID type, "12", 1).
              IdbField field = objItem.Fields["BurstSequence"];
              for (recordCount = 1; recordCount <= field.RecordCount; recordCount++)
              {
                  sequenceToUse = field.ValueString[recordCount];
                  if (!string.IsNullOrEmpty(sequenceToUse) && Strings.StrComp(sequenceToUse, "Undefined", CompareMethod.Binary) != 0 && Strings.StrComp(sequenceToUse, "", CompareMethod.Binary) != 0)
                  {
                      AddFixedFormRecord(objFixed, lngSelcallId, fixedFormatBurstType, sequenceToUse, recordCount);
                      //clear out the data as we don;t want to save it in the un filterd grid
                      if(blnBlank) field.ValueString[recordCount] = null;

                  }

              }

          }

		  /// <summary>
		  /// Appends one record to the fixed-format item and fills its four fields. AddRecord
		  /// supplies the new record number, and every write below targets it.
		  /// </summary>
		  static void AddFixedFormRecord(IdbItem objFixed, int lngSecallId, cpcvsl_fixedFormatBurstType_t burstType, string strSequence, int lngBurstID)
		  {
              int lngRecord = objFixed.AddRecord();
              var objFlds = objFixed.Fields;
              objFlds["FixedFormatSigSystemID"].ValueLong[lngRecord] = lngSecallId;
              objFlds["FixedFormatBurstType"].ValueLong[lngRecord] = (int)burstType;
              objFlds["UGBurstSeq"].ValueString[lngRecord] = strSequence;
              objFlds["DSDBM_SELCALL_FIXED_FORMAT_BURST_ID"].ValueLong[lngRecord] = lngBurstID;
          }

        /// <summary>
        /// Validation for an edit of a burst grid cell: UIID names the grid, RecordNr the row and
        /// Value the proposed text. Returns false to reject. On success Value may come back
        /// changed, because status values are collapsed or padded and the first three grids go
        /// through the G-tone swap. Accepting may also rewrite or clear channel preset fields after
        /// a Yes/No prompt.
        /// </summary>
        public static bool ValidateBurstSequence(Itier objTier, string UIID, ref string Value, int RecordNr)
        	{
        		bool returnValue = false;
        		string msg = string.Empty;
        		string strPresetSelcallFieldId = string.Empty;
        		string txFormat = string.Empty;
        		string strErrorMessage = string.Empty;
        		short intRs = 0;
        		short intCs = 0;
        		short intBs = 0;
        		short intSs = 0;
        		int lngCurrentSigRecordNumber = 0;
        		string strGToneHex = string.Empty;
        		string strGTone = string.Empty;
        		
        		Iprovider provider = objTier.CurrentProvider;
        		
        		
        		// Row 1 of CURRENTSELCALLNUMBER holds the selcall record number that indexes every
        		// per-system field below.
        		lngCurrentSigRecordNumber = provider.Field["CURRENTSELCALLNUMBER"].ValueLong[1];

                //confirm that the burstformat validates
                IdbField burstTxFormatField = provider.Field["TxFormat_t9k"];
        		txFormat = burstTxFormatField.ValueString[lngCurrentSigRecordNumber];
        		// The TxFormat field's validation text is passed to GetBurstCharCounts as the list
        		// of allowed TxFormat characters.
        		strErrorMessage = burstTxFormatField.Validation;
                // A bad TxFormat rejects any burst edit, since the counts below are taken from it.
                if (!modvalSelcall.ValidateTxFormat(objTier,"TxFormat_t9k", txFormat, lngCurrentSigRecordNumber, false)) return false;

        		
        		// A blank or whitespace-only value is a clear. It is accepted unless channels of
        		// this system hold the cell's stored sequence and the user answers No to clearing
        		// them.
        		if (string.IsNullOrEmpty(Strings.Trim(Value)))
        		{
        			strPresetSelcallFieldId =  GetBurstDetail(UIID);
        			if (IsBurstInUseOnChannel(objTier, lngCurrentSigRecordNumber, strPresetSelcallFieldId, UIID, RecordNr)) return false;
                    return true;
        		}
        		
        		
        		
        		// The counts of R, B, C and S in the TxFormat set the allowed length of each
        		// grid's sequence. Example: a TxFormat with 4 Bs accepts a repeater burst of
        		// exactly 4 characters. Lengths are checked on Value before the G-tone swap.
        		GetBurstCharCounts(txFormat,strErrorMessage, ref intRs, ref intBs, ref intCs, ref intSs);
        		returnValue = true;
        		strPresetSelcallFieldId = null;
        		switch(UIID)
        		{
        			// The repeater grid needs at least one B and a value as long as the B count.
        			// Each message gets a newline, the system record number and the TxFormat as
        			// arguments.
        			case "BurstSequence0_t9k":
        				strPresetSelcallFieldId = "5.RepeaterBurstSeq";
        				if (intBs == 0)
        				{
        					msg = Resources.ARepeaterValueIsValidOnlyIfYouHaveARepeaterBBurstInTheTxFormat_Tk0_TheTxFormatForSystem_Tk1_Is_Tk2_;
        					objTier.Messenger.MsgBox(msg,MsgBoxStyle.Exclamation, new string[] { Environment.NewLine, lngCurrentSigRecordNumber.ToString(), provider.Field["TxFormat_t9k"].ValueString[lngCurrentSigRecordNumber] });
        					return false;
        				}
        				if (intBs != Value.Length)
        				{
        					msg = Resources.TheLengthOfTheBurstIsDifferentToTheNumberOfBsInTheTxFormat_Tk0_TheTxFormatForSystem_Tk1_Is_Tk2_;
                            objTier.Messenger.MsgBox(msg,MsgBoxStyle.Exclamation, new string[] { Environment.NewLine, lngCurrentSigRecordNumber.ToString(), provider.Field["TxFormat_t9k"].ValueString[lngCurrentSigRecordNumber] });
        					return false;
        				}
        				break;
        			// Same rule as the repeater grid, applied to the count of Cs.
        			case "BurstSequence1_t9k":
        				strPresetSelcallFieldId = "5.CallerIDBurstSeq";
        				if (intCs == 0)
        				{
        					msg = Resources.ACallerIdIsOnlyValidIfYouHaveACallerIdCBurstInTheTxFormat_Tk0_TheTxFormatForSystem_Tk1_Is_Tk2_;
                            objTier.Messenger.MsgBox(msg,MsgBoxStyle.Exclamation, new string[] { Environment.NewLine, lngCurrentSigRecordNumber.ToString(), provider.Field["TxFormat_t9k"].ValueString[lngCurrentSigRecordNumber] });
        					return false;
        				}
        				if (intCs != Value.Length)
        				{
        					msg = Resources.TheLengthOfTheBurstIsDifferentToTheNumberOfCsInTheTxFormat_Tk0_TheTxFormatForSystem_Tk1_Is_Tk2_;
                            objTier.Messenger.MsgBox(msg,MsgBoxStyle.Exclamation, new string[] { Environment.NewLine, lngCurrentSigRecordNumber.ToString(), provider.Field["TxFormat_t9k"].ValueString[lngCurrentSigRecordNumber] });
        					return false;
        				}
        				break;
        			case "BurstSequence2_t9k":
        				strPresetSelcallFieldId = "5.TXCallBurstSeq";
        				// The TX call grid checks length only, so a TxFormat with no R rejects any
        				// non-blank value.
        				if (intRs != Value.Length)
        				{
        					msg = Resources.TheLengthOfTheBurstIsDifferentToTheNumberOfRsInTheTxFormat_Tk0_TheTxFormatForSystem_Tk1_Is_Tk2_;
                            objTier.Messenger.MsgBox(msg,MsgBoxStyle.Exclamation, new string[] { Environment.NewLine, lngCurrentSigRecordNumber.ToString(), provider.Field["TxFormat_t9k"].ValueString[lngCurrentSigRecordNumber] });
        					return false;
        				}
        				break;
        			case "BurstSequence3_t9k":
        				strPresetSelcallFieldId = "5.StatusBurstSeq";
        				// Value is non-blank at this point, so a TxFormat without an S rejects
        				// every status entry.
        				if (intSs == 0 && !string.IsNullOrEmpty(Value))
        				{
        					msg = Resources.ThereIsNoSBurstInTheTxFormatSoYouMayNotSpecifyAStatusBurst_Tk0_TheTxFormatForSystem_Tk1_Is_Tk2_;
                            objTier.Messenger.MsgBox(msg,MsgBoxStyle.Exclamation, new string[] { Environment.NewLine, lngCurrentSigRecordNumber.ToString(), provider.Field["TxFormat_t9k"].ValueString[lngCurrentSigRecordNumber] });
        					return false;
        				}
        				// May rewrite Value, for example "VV" to "V" or "7" to "07".
        				returnValue = ValidateStatusBurst(objTier, intSs, ref Value,lngCurrentSigRecordNumber);
        				if(!returnValue) return returnValue;
        				break;
        			// The repeater access and lead-in grids have no length rule; only the checks
        			// that follow apply to them.
        			case "BurstSequence4_t9k":
        				strPresetSelcallFieldId ="5.RepeaterAccessToneSeq";
        				break;
        			case "BurstSequence5_t9k":
                        strPresetSelcallFieldId = "5.Lead-In-ToneSeq";
        				break;
        		}
        		
        		// Null only for a UIID outside the six grids, which then skips the tone check and
        		// the channel update.
        		if(!string.IsNullOrEmpty(strPresetSelcallFieldId))
        		{
        			if (UIID != "BurstSequence3_t9k")
                    {   //because we have different burst sequences for different burst types, then we need to defer to the firware for validation of the SBurst seq
        			    // The repeat tone number is written in hex and must not appear anywhere in
        			    // the value. Example: RepeatTone 14 gives "E", so "12E4" is refused.
        			    strGToneHex = Hex(provider.Field["RepeatTone"].ValueLong[lngCurrentSigRecordNumber]);
        			    if (Strings.InStr(Value,strGToneHex,Microsoft.VisualBasic.CompareMethod.Binary) > 0)
        			    {
        				    msg = Resources.YouMustNotUseTheRepeatTone_Tk0_InThisSequence;
        				    objTier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, new string[] { strGToneHex });
        				    return false;
        			    }
        			   
        		    }
        			
        			// This runs before the G-tone swap below, so the channels are given the value
        			// with the same swap applied, matching what the grid keeps.
        			returnValue = UpdateChannelBurstReferences(objTier, UIID, RecordNr, (UIID == "BurstSequence0_t9k" || UIID == "BurstSequence1_t9k" || UIID == "BurstSequence2_t9k") ? modvalSelcall.SwapTone1WithTone2(Value, CommonGlobals.ConvertToneToString(provider.Field["GroupTone"].ValueLong[lngCurrentSigRecordNumber]), "G") : Value,strPresetSelcallFieldId);
        			// If the user declines to update the channels that use this sequence, the edit
        			// is rejected.
        			if(!returnValue) return returnValue;
        		}
        		
        		// For the repeater, caller ID and TX call grids, the group tone in character form
        		// is passed with "G" to SwapTone1WithTone2, and the result is returned through
        		// Value.
        		strGTone = CommonGlobals.ConvertToneToString(provider.Field["GroupTone"].ValueLong[lngCurrentSigRecordNumber]);
        		switch (UIID)
        		{
        			case "BurstSequence0_t9k":
        			case "BurstSequence1_t9k":
        			case "BurstSequence2_t9k":
        				Value = modvalSelcall.SwapTone1WithTone2(Value, strGTone, "G");
        				break;
        		}
        		
        		// With group format 0, every G must sit in one run at the end. InStr is 1-based,
        		// so a trailing run holds Length − first + 1 characters. "12GG" gives 4−3+1 = 2,
        		// matching its 2 Gs, while "1G2G" gives 3 against 2 and shows the message. The
        		// message is informational only, and the value is still accepted.
        		if (provider.Field["GroupFormat"].ValueLong[lngCurrentSigRecordNumber] == 0)
        		{
        			if (Strings.InStr(Value, "G", Microsoft.VisualBasic.CompareMethod.Binary) > 0 &&
						CommonGlobals.CharCount(Value, "G") !=  Value.Length - Strings.InStr(Value, "G", Microsoft.VisualBasic.CompareMethod.Binary) + 1)
					{
                            msg = Resources.ThisIsAnInvalidGToneSequenceForTheSigtecGroupFormatYouMustCorrectThisBurstByPlacingAllGsAtTheEndOfTh;
                            objTier.Messenger.MsgBox(msg,MsgBoxStyle.Information, new string[0]);
					}
        		}
        		return true;
        	}

		/// <summary>
		/// Maps a grid UI ID to the channel preset field that holds that grid's sequences; any
		/// other UI ID gives null. The switch in ValidateBurstSequence repeats this mapping, so the
		/// two must change together.
		/// </summary>
		static  string GetBurstDetail(string UIID)
		{
									string strPresetSelcallFieldId = null;
			switch(UIID)
			{
					case "BurstSequence0_t9k":
						strPresetSelcallFieldId = "5.RepeaterBurstSeq";
						break;
					case "BurstSequence1_t9k":
						strPresetSelcallFieldId = "5.CallerIDBurstSeq";
						break;
					case "BurstSequence2_t9k":
						strPresetSelcallFieldId = "5.TXCallBurstSeq";
						break;
					case "BurstSequence3_t9k":
						strPresetSelcallFieldId = "5.StatusBurstSeq";
						break;
					case "BurstSequence4_t9k":
						strPresetSelcallFieldId ="5.RepeaterAccessToneSeq";
						break;
					case "BurstSequence5_t9k":
						strPresetSelcallFieldId ="5.Lead-In-ToneSeq";
						break;
			}
			  return strPresetSelcallFieldId;
		}
		/// <summary>
		/// checks if the burst is in use for any invalid way
		/// The validation has a confirmation message
		/// </summary>
		private static bool IsBurstInUseOnChannel(Itier objTier, int lngTxFormatRecord, string strPresetSelcallFieldId, string UIID, int RecordNr)
		{
					bool returnValue = false;
					MsgBoxResult response = 0;
			int lngRecordCount = 0;
			int xtmp = 0;
			int lngChannelSignallingRecordNr = 0;
			string msg = string.Empty;
			
			// Returns true only when the user refuses to clear channel references, which makes the
			// caller reject the blank. lngTxFormatRecord is the current selcall record and is
			// compared with each channel's signalling record.
			returnValue = false;
			Iprovider provider = objTier.CurrentProvider;
			// Anything but Yes makes the first matching channel prompt. After a Yes, the answer
			// stays Yes and later matches are cleared without asking.
			response = MsgBoxResult.Retry;
			for (lngRecordCount = 1; lngRecordCount <= provider.Field["ChannelID_t9k"].RecordCount; lngRecordCount++)
			{
				xtmp = modvalChannels.FindChannelsNetworkRecordNr(objTier, lngRecordCount);
				if (provider.Field["SignallingType"].ValueLong[xtmp] == (int)eSignallingType.eSigTypeSelcall)
				{
					lngChannelSignallingRecordNr = modvalChannels.FindChannelsSignallingRecordNr(objTier, lngRecordCount);
					if (lngChannelSignallingRecordNr == lngTxFormatRecord)
					{
						// A channel matches when its preset field equals the sequence currently
						// stored in the grid row being cleared.
						if (provider.Field[strPresetSelcallFieldId].ValueString[lngRecordCount] ==  provider.Field[UIID].ValueString[RecordNr])
						{
							if (response != MsgBoxResult.Yes)
							{
									msg = Resources.ThisSequenceIsBeingUsedByOneOrMoreChannelsRemovingThisSequenceWillAffectAllOfThoseChannelsUsingItDoY;
									response = objTier.Messenger.MsgBox(msg,MsgBoxStyle.YesNo | MsgBoxStyle.Information, new string[0]);
									if (response != MsgBoxResult.Yes) return true;
							}
							provider.Field[strPresetSelcallFieldId].ValueString[lngRecordCount] = string.Empty;
						}
					}
				}
			}
			return returnValue;
		}
		

		/// <summary>
		/// Converts the User Defined TXFormat Sequence into Rs, Bs, Cs and Ss
		/// </summary>
		/// <param name="TxFormatSequence">A TxFormat corresponding with a deffined Rs, Bs, Cs and Ss V value</param>
		/// <param name="TxFormatChars">The valid Characters that can be used within the TxFormat </param>
		/// <param name="intRs">The number of Rs in the TxFormat</param>
		/// <param name="intBs">The number of Bs in the TxFormat</param>
		/// <param name="intCs">The number of Cs in the TxFormat</param>
		/// <param name="intSs">The number of Ss in the TxFormat</param>
		static void GetBurstCharCounts(string TxFormatSequence, string TxFormatChars, ref short intRs, ref short intBs, ref short intCs, ref short intSs)
		{
					int[] TxFormatCounts = null;
			int[] TxFormatLengths =null;
			int [] TxFormatHistogram = null;
			
			// FormatCount fills the arrays, and TxFormatLengths is read at the 1-based position of
			// each letter in TxFormatChars, as InStr returns it. A letter missing from
			// TxFormatChars gives position 0, so that count is read from element 0.
			// Convert.ToInt16 throws if the stored number exceeds the short range.
			CommonGlobals.FormatCount( TxFormatSequence,  TxFormatChars, ref TxFormatCounts, ref TxFormatLengths, ref TxFormatHistogram);
			intRs = Convert.ToInt16(TxFormatLengths[Strings.InStr(1, TxFormatChars, "R", CompareMethod.Binary)]);
			intBs = Convert.ToInt16(TxFormatLengths[Strings.InStr(1, TxFormatChars, "B", CompareMethod.Binary)]);
			intCs = Convert.ToInt16(TxFormatLengths[Strings.InStr(1, TxFormatChars, "C", CompareMethod.Binary)]);
			intSs = Convert.ToInt16(TxFormatLengths[Strings.InStr(1, TxFormatChars, "S", CompareMethod.Binary)]);
		}
		
		/// <summary>
		/// Validates the Status burst and its associated Value (as some TxFormats have a single S and there for allow a single character)
		/// </summary>
		/// <returns>whether the value is valid</returns>
		static bool ValidateStatusBurst(Itier tier, short intSs, ref string Value, int currentSigRecordNumber)
		{
					string msg = string.Empty;
			int StatusCode = 0;
			bool bIsCorrectCode = false;
			bool IsNumeric = false;
			string[] columns = null;

            // A doubled V or Q is collapsed to one character before the checks, using a
            // case-sensitive comparison.
            if(Strings.StrComp(Value, "VV", CompareMethod.Binary) == 0) Value = "V"; 
			if(Strings.StrComp(Value, "QQ", CompareMethod.Binary) == 0) Value = "Q"; 
			Iprovider provider = tier.CurrentProvider;
			// Only S counts of 1 and 2 are checked. Any other count, including 0 and 3 or more,
			// passes unchanged.
			switch (intSs)
			{
				// One S: V, Q, or a number no greater than 15 (0xF) is accepted. Example: "12"
				// passes, while "16" and "X" show the message with the allowed letters taken from
				// the status grid's validation text.
				case 1:
					if (Strings.StrComp(Value, "V", CompareMethod.Binary) != 0
						&& Strings.StrComp(Value, "Q", CompareMethod.Binary) != 0
						&& (!double.TryParse(Value, out double status) || status > 0xF))
					{
						msg = Resources.ThereIsOnly1SInTheTxFormatSoTheStatusValueMustBe015OrOneOfTheFollowingCharacters_Tk0_;
						columns = new string[]{ GetAllowedChar(provider.Items[ModvalIdBursts.StatusBurst].Fields["BurstSequence"].Validation)};
						tier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, columns);
						return false;
					}
					break;
				case 2:
					StatusCode = 0;
                    // Two S: an integer from 0 to 99, or V or Q.
                    bIsCorrectCode = int.TryParse(Value, out StatusCode);
                    IsNumeric = bIsCorrectCode ? StatusCode >= 0 && StatusCode <= 99 : false;

					
					if(!IsNumeric && Strings.StrComp(Value, "V", CompareMethod.Binary) != 0 && Strings.StrComp(Value, "Q", CompareMethod.Binary) != 0)
					{
							msg = Resources.ThereAre2SsInTheTxFormatSoTheValueMustBeBetween0And99OrOneOfTheFollowingCharacters_Tk3__Tk0_TheTxFor;
							columns = new string[]{ Environment.NewLine, Convert.ToString(currentSigRecordNumber), provider.Field["TxFormat_t9k"].ValueString[currentSigRecordNumber], GetAllowedChar(provider.Items[ModvalIdBursts.StatusBurst].Fields["BurstSequence"].Validation)};
							tier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, columns);
							return false;
					}
					
					// A single digit is padded to two characters, so "7" becomes "07"; V and Q are
					// left alone.
					if ((Strings.Len(Value) == 1) && (Strings.StrComp(Value, "V", CompareMethod.Binary) != 0)
						&& (Strings.StrComp(Value, "Q", CompareMethod.Binary) != 0))
					{
						Value = '0' + Value;
					}
					break;
			}
			return true;
		}
		
		/// <summary>
		/// On Change of a burst sequence, the validation should check all of the channels that used the burst sequence, and update them all 
		/// if required
		/// </summary>
		/// <param name="objTier">the tier</param>
		/// <param name="strPresetSelcallFieldId">the selcall field to update</param>
		private static bool UpdateChannelBurstReferences(Itier objTier, string UIID, int RecordNr, string Value, string strPresetSelcallFieldId)
			{
			MsgBoxResult response = 0;
			int lngRecordCount = 0;
			int xtmp = 0;
			int lngCurrentSigRecordNumber = 0;
			string strCurrentSelCall = string.Empty;
			string msg = string.Empty;
			
			Iprovider provider = objTier.CurrentProvider;
			
				// Starts at Ignore so the first matching channel prompts. After a Yes, the answer
				// stays Yes and later matches are updated without asking.
				response = MsgBoxResult.Ignore;
			for (lngRecordCount = 1; lngRecordCount <= provider.Field["ChannelID_t9k"].RecordCount; lngRecordCount++)
			{
				xtmp = modvalChannels.FindChannelsNetworkRecordNr(objTier, lngRecordCount);
				if (provider.Field["SignallingType"].ValueLong[xtmp] == (int)eSignallingType.eSigTypeSelcall)
				{
					// Only channels on selcall networks whose signalling ID equals the current
					// selcall record take part.
					lngCurrentSigRecordNumber = provider.Field["NetworkSignallingID"].ValueLong[xtmp];
					if (lngCurrentSigRecordNumber == provider.Field["CURRENTSELCALLNUMBER"].ValueLong[1])
					{
						// Channels are compared against the grid row's stored sequence. Value is
						// the replacement written into each matching channel.
						strCurrentSelCall = provider.Field[UIID].ValueString[RecordNr];
						if (provider.Field[strPresetSelcallFieldId].ValueString[lngRecordCount] == strCurrentSelCall)
						{
							if (response != MsgBoxResult.Yes)
							{
									msg = Resources.OneOrMoreChannelsUseThisSequenceChangingThisSequenceWill_Tk0_UpdateAllOfThoseChannelsUsingItDoYouSti;
									response = objTier.Messenger.MsgBox(msg,MsgBoxStyle.YesNo | MsgBoxStyle.Information, new string[] { Environment.NewLine });
							}
							if (response == MsgBoxResult.Yes)
							{
								provider.Field[strPresetSelcallFieldId].ValueString[lngRecordCount] = Value;
							}
							else
							{
								// The prompt comes at the first match, so a No returns before any
								// channel has been written and leaves every channel as it was.
								return false;
							}
						}
					}
				}
			}
			return true;
		}
		
		/// <summary>
		/// gets the characters of the validation
		/// </summary>
		/// <returns>the string of remaining burst characters</returns>
		static string GetAllowedChar(string validation)
		{
					string charCount = null;
			string charsResult = string.Empty;
			// Walks the validation text one character at a time and keeps each character that
			// CommonGlobals.IsNumeric rejects, separated by ", ". Example: "0123456789VQ" would
			// give "V, Q" in that case.
			for(int i = 1; i <= validation.Length; i++)
			{
				charCount = Strings.Mid(validation, i, 1);
				if(!CommonGlobals.IsNumeric(charCount))
				{
					if(charsResult.Length > 0) charsResult += ", ";
					charsResult += charCount;
				}
			}
			return charsResult;
		}
		
		/// <summary>
		/// Commits the current burst grid selections to the fixed format item
		/// </summary>
		public static bool CommitCurrentFixedFormat(Itier objTier)
		{
			var itemFixed = objTier.CurrentProvider.Items[ModvalIdBursts.FixedFormAdditionalParam];
			int currSelcallID = objTier.CurrentProvider.Items[ModvalIdBursts.SelcallSystem].Fields["SignalSystemId"].ValueLong[objTier.CurrentProvider.Field["CURRENTSELCALLNUMBER"].ValueLong[1]];
			// Replaces the current system's entries with what the six grids hold now, leaving the
			// grid cells untouched because blanking is off. Always returns true.
			itemFixed.EmptyItemByFilterLong("FixedFormatSigSystemID", currSelcallID, false);
			//ensure that there is one record for this currentselcall
			if (itemFixed.RecordCount == 0)
			{
				AddFixedFormRecord(itemFixed, 1, cpcvsl_fixedFormatBurstType_t.cpcvsl_fixedFormatBurstType_RepeaterBurstSeq, null, 0);
			}
			//need this entry to be the first one 
			else if (itemFixed.Fields["FixedFormatSigSystemID"].ValueLong[1] != 1)
			{
				// Here any record-1 ID other than 1 gets a placeholder in front, whereas
				// UpdateFilteredGrids inserts one only for IDs above 1.
				itemFixed.InsertRecord(1);
				itemFixed.Fields["FixedFormatSigSystemID"].ValueLong[1] = 1;
			}

			CopyFixedFormRecordsToUnFiltered(itemFixed, objTier.CurrentProvider.Items[ModvalIdBursts.RepeaterBursts], currSelcallID, false);
			CopyFixedFormRecordsToUnFiltered(itemFixed, objTier.CurrentProvider.Items[ModvalIdBursts.CallerIdBursts], currSelcallID, false);
			CopyFixedFormRecordsToUnFiltered(itemFixed, objTier.CurrentProvider.Items[ModvalIdBursts.TXCallBurst], currSelcallID, false);
			CopyFixedFormRecordsToUnFiltered(itemFixed, objTier.CurrentProvider.Items[ModvalIdBursts.StatusBurst], currSelcallID, false);
			CopyFixedFormRecordsToUnFiltered(itemFixed, objTier.CurrentProvider.Items[ModvalIdBursts.RepeaterAccessTone], currSelcallID, false);
			CopyFixedFormRecordsToUnFiltered(itemFixed, objTier.CurrentProvider.Items[ModvalIdBursts.LeadInToneBurst], currSelcallID, false);
			return true;
		}

        public static bool OnDeleteSelcallSystem(Itier objTier, int lngRec)
        {
            // Refills the six burst grids from the fixed-format item after a selcall system row is
            // deleted. Always returns true.
            var items = objTier.CurrentProvider.Items;
            var signalField = items[ModvalIdBursts.SelcallSystem].Fields["SignalSystemId"];
            // The grids are reloaded for a neighbour of the deleted row lngRec: the previous row
            // when it is the last, otherwise the next. Example: with 3 systems, deleting row 3 or
            // row 1 both load row 2's ID.
            int lngSelcallId = lngRec == signalField.RecordCount ? signalField.ValueLong[lngRec - 1] : signalField.ValueLong[lngRec + 1];
            
            IdbItem unfilteredItem = items[ModvalIdBursts.FixedFormAdditionalParam];
            IdbField unfilteredBurstSequence = unfilteredItem.Fields["UGBurstSeq"];
            // Pairs each grid item ID with the burst type stored for its rows in the fixed-format
            // item.
            Tuple<int, cpcvsl_fixedFormatBurstType_t>[] burstItemToburstType = new[]
                {
                new Tuple<int, cpcvsl_fixedFormatBurstType_t>(ModvalIdBursts.RepeaterBursts, cpcvsl_fixedFormatBurstType_t.cpcvsl_fixedFormatBurstType_RepeaterBurstSeq),
                new Tuple<int, cpcvsl_fixedFormatBurstType_t>(ModvalIdBursts.CallerIdBursts, cpcvsl_fixedFormatBurstType_t.cpcvsl_fixedFormatBurstType_CallerIDBurstSeq),
                new Tuple<int, cpcvsl_fixedFormatBurstType_t>(ModvalIdBursts.TXCallBurst, cpcvsl_fixedFormatBurstType_t.cpcvsl_fixedFormatBurstType_TXCallBurstSeq),
                new Tuple<int, cpcvsl_fixedFormatBurstType_t>(ModvalIdBursts.StatusBurst, cpcvsl_fixedFormatBurstType_t.cpcvsl_fixedFormatBurstType_StatusBurstSeq),
                new Tuple<int, cpcvsl_fixedFormatBurstType_t>(ModvalIdBursts.RepeaterAccessTone, cpcvsl_fixedFormatBurstType_t.cpcvsl_fixedFormatBurstType_RepeaterAccessToneSeq),
                new Tuple<int, cpcvsl_fixedFormatBurstType_t>(ModvalIdBursts.LeadInToneBurst, cpcvsl_fixedFormatBurstType_t.cpcvsl_fixedFormatBurstType_LeadInToneSeq),
                };

            var signallingIdField = unfilteredItem.Fields["FixedFormatSigSystemID"];
            var burstTypeField = unfilteredItem.Fields["FixedFormatBurstType"];

            // Makes record 1 the placeholder when it isn't, so the record != 1 filter below skips
            // only the placeholder.
            if (signallingIdField.ValueLong[1] != 1)
            {
                unfilteredItem.InsertRecord(1);
                unfilteredItem.Fields["FixedFormatSigSystemID"].ValueLong[1] = 1;
            }

            foreach (var itemAndType in burstItemToburstType)
            {
                // The query is lazy and runs after the insert above, so it sees the current record
                // numbering. Any and ToArray each enumerate it.
                var itemRecords = unfilteredItem.RecordNumbers.Where(record => record != 1 && signallingIdField.ValueLong[record] == lngSelcallId && burstTypeField.ValueLong[record] == (int)itemAndType.Item2);
                var item = items[itemAndType.Item1];
                var itemField = item.Fields["BurstSequence"];

                //clear the records
                for (int i = 1; i <= item.RecordCount; i++)
                    itemField.ValueString[i] = null;


                // Matching sequences are written to rows 1, 2, and so on in record order, after
                // every row was nulled. They are copied as stored, without the "Undefined" to null
                // mapping that UpdateFilteredGrids applies.
                if (itemRecords.Any())
                {
                    int[] itemRecordsArray = itemRecords.ToArray();
                    for (int i = 0; i <= itemRecordsArray.Length - 1; i++)
                        itemField.ValueString[i + 1] = unfilteredBurstSequence.ValueString[itemRecordsArray[i]];
                }

            }

            return true;
        }
    }
}
