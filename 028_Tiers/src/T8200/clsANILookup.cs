/*
 * Maintains ANI decode entries for the network configuration. Every network's rows are kept in
 * item 143, and a working copy of the current network's rows is kept in item 1143. The two are
 * linked by DSDBM_CONV_ANI_DECODE_NETWORK_ID, which holds a network's NetworkIdTracker value.
 * After a read, OnPostReadProcessing turns stored tone lists and label refs into display strings
 * and loads the first network's rows into 1143, where edits then happen. Navigation, form
 * validation and Commit write the working rows back into 143 over that network's old rows, Commit
 * converts display sequences back to tone lists, and CreateLabels adds an alpha label record in
 * item 73 per stored row.
 */
#pragma warning disable 1591

namespace Tiers.T8200
{
	
	
	public class clsANILookup
	{
		
		/// <summary>
		/// Returns true only when another entry may be added to the current network, which needs
		/// SignallingType 1 and a NetworkSignallingId found in item 29; when the limit is hit the
		/// user is also shown a message.
		/// </summary>
		public bool OnAddANILookupEntry(Types.Itier objTier)
		{
			bool functionReturnValue = false;
			int lngEntries = 0;
			int lngCurrNet = 0;
			int lngNetSignID = 0;
			int lngNetId = 0;
			int lngSignIndex = 0;
			
			Types.Iprovider objConfig = objTier.CurrentProvider;
			lngCurrNet = objConfig.get_Field("CurrentNetworkNr").get_ValueLong(1);
			Types.IdbItem objNetworks = objConfig.Items[21];
			if (objNetworks.Fields["SignallingType"].get_ValueLong(lngCurrNet) != 1)
			{
				return false;
			}
			lngNetSignID = objNetworks.Fields["NetworkSignallingId"].get_ValueLong(lngCurrNet);
			lngNetId = objNetworks.Fields["NetworkIDTracker"].get_ValueLong(lngCurrNet);
			Types.IdbItem objSignIds = objConfig.Items[29];
			lngSignIndex = objSignIds.Fields["SignalSystemId"].FindLong(lngNetSignID, (ComVectorLib1.CVSearchDirection) 0);
			if (lngSignIndex == -1)
			{
				return false;
			}
			// The total is the working rows plus the stored rows of other networks, so the current
			// network is not counted twice. Example: 10 working rows and 295 stored rows, 10 of
			// them for this network, give 10 + 285 = 295, which is under 300, so the add is
			// allowed.
			lngEntries = objConfig.Items[1143].RecordCount;
			Types.IdbItem objANILookup = objConfig.Items[143];
			lngEntries += objANILookup.RecordCount - objANILookup.CountMatchesLong("DSDBM_CONV_ANI_DECODE_NETWORK_ID", lngNetId);
			functionReturnValue = lngEntries < 300;
			if ((functionReturnValue == false))
			{
				string strMessage = TerminalSupportSoftwareResources.Properties.Resources.AMaximumOf300AniDecodeEntriesAreAllowedAcrossAllNetworksNoFurtherAniDecodeEntriesCanBeAddedAtThisTim;
				objTier.Messenger.MsgBox(strMessage, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
			}
			
			return functionReturnValue;
		}
		
		/// <summary>
		/// Runs after a row has been added to the working copy and fills in its default label and
		/// its network id; when item 1143 does not exist it does nothing and still returns true.
		/// </summary>
		public bool OnPostAddProcessing(Types.Itier objTier)
		{
			int lngNextANI = 0;
			int lngCurNetID = 0;
			int lngNetID = 0;
			string strTextTemplate = string.Empty;
			string strScriptTemplate = string.Empty;
			string strText = string.Empty;
			
			Types.Iprovider objConfig = objTier.CurrentProvider;
			if (objConfig.Items.Exists(1143))
			{
				lngCurNetID = objConfig.get_Field("CurrentNetworkNr").get_ValueLong(1);
				lngNetID = objConfig.Items[21].Fields["NetworkIDTracker"].get_ValueLong(lngCurNetID);
				Types.IdbItem objANIConv = objConfig.Items[1143];
				// Records are numbered from 1, so RecordCount is the index of the row just added
				// and also the number put into the label template.
				lngNextANI = objANIConv.RecordCount;
				strTextTemplate = TerminalSupportSoftwareResources.Properties.Resources.Ani_Tk0_;
				strScriptTemplate = TerminalSupportSoftwareResources.Properties.Resources.Ani_Tk0_;
				strText = string.Format(strTextTemplate, lngNextANI);
				// The label comes from the shared label utility, which is given the working item,
				// its label column, the formatted text and both templates.
				objANIConv.Fields["DSDBM_CONV_ANI_DECODE_LABEL"].set_ValueString(lngNextANI, TierSupport.gobjLocalTier.AlphaLabelUtil.GetNewLabel(lngNextANI, objANIConv, strText, "DSDBM_CONV_ANI_DECODE_LABEL", strTextTemplate, strScriptTemplate, lngNextANI));
				// Tagging the new row with the current network's tracker id is what lets it be
				// filtered back out of item 143 later.
				objANIConv.Fields["DSDBM_CONV_ANI_DECODE_NETWORK_ID"].set_ValueLong(lngNextANI, lngNetID);
			}
			
			return true;
		}
		
		/// <summary>
		/// Rejects a label that already appears in any row of the working copy; FindString returns
		/// -1 when there is no match.
		/// </summary>
		public bool OnChangeLabel(Types.Itier objTier, string strVal, int lngRec)
		{
			if (objTier.CurrentProvider.Items[1143].Fields["DSDBM_CONV_ANI_DECODE_LABEL"].FindString(strVal, (ComVectorLib1.CVSearchDirection) 0) != -1)
			{
				objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.PleaseEnterAUniqueLabel, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
				return false;
			}
			return true;
		}
		
		/// <summary>
		/// Checks a typed ANI decode sequence against the current network's signalling system,
		/// first for the repeat tone and then for its length.
		/// </summary>
		public bool OnChangeSequence(Types.Itier objTier, string strVal, int lngRec)
		{
			bool functionReturnValue = false;
			int lngCurrNet = 0;
			int lngNetSignID = 0;
			int lngNetSignIndex = 0;
			string strRxFormat = string.Empty;
			int lngRxChars = 0;
			string strMessage = string.Empty;
			int eptone = 0;
			string strPrincRepTone = string.Empty;

            Types.Iprovider objConfig = (Types.Iprovider) objTier.CurrentProvider;
			lngCurrNet = objConfig.get_Field("CurrentNetworkNr").get_ValueLong(1);
			lngNetSignID = objConfig.Items[21].Fields["NetworkSignallingID"].get_ValueLong(lngCurrNet);
			Types.IdbItem objSignIds = objConfig.Items[29];
			// The signalling system's record in item 29 is found by its SignalSystemId, and that
			// record index is also used to read RepeatTone from item 31.
			lngNetSignIndex = objSignIds.Fields["SignalSystemId"].FindLong(lngNetSignID, (ComVectorLib1.CVSearchDirection) 0);
			strRxFormat = objSignIds.Fields["DerivedRxFormat"].get_ValueString(lngNetSignIndex);
			eptone = objConfig.Items[31].Fields["RepeatTone"].get_ValueLong(lngNetSignIndex);
			strPrincRepTone = TierSupport.gobjLocalTier.SelcallUtils.ToneToChar(eptone);
			// InStr returns 0 when the repeat tone character does not occur, so any other result
			// rejects the sequence.
			if ((Microsoft.VisualBasic.Strings.InStr(strVal, strPrincRepTone, Microsoft.VisualBasic.CompareMethod.Binary) != 0))
			{
				strMessage = TerminalSupportSoftwareResources.Properties.Resources.YouMustNotUseTheRepeatTone_Tk0_InThisSequence;
				objTier.Messenger.MsgBox(strMessage, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, strPrincRepTone);
				return false;
			}
			// The sequence must have one tone per 'R' in the derived Rx format. Example: a format
			// containing 4 'R' characters accepts only a 4-character sequence, and the required
			// count is shown in the message.
			lngRxChars = XpaCore.CommonGlobals.CharCount(strRxFormat, "R");
			functionReturnValue = (strVal.Length == lngRxChars);
			if ((functionReturnValue == false))
			{
				strMessage = TerminalSupportSoftwareResources.Properties.Resources.TheRxFormatForThisNetworkHas_Tk0_TonesInTheTxCallBurstTheAniDecodeSequenceMustContain_Tk0_Tones;
				objTier.Messenger.MsgBox(strMessage, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, System.Convert.ToString(lngRxChars));
			}
			
			return functionReturnValue;
		}
		
		/// <summary>
		/// Confirms a signalling type change before it is applied. Returning false rejects it. The
		/// rows themselves are cleared afterwards by OnSignallingTypeChanged.
		/// </summary>
		public bool OnChangeSignallingType(Types.Itier objTier, int newValue, int recordNumber)
		{
			// If the signalling type is set to standard, ANI decodes are not available
			// so offer to clean out any existing entries.
			if ((newValue == 1))
			{
				return true;
			}
			
			if (objTier.CurrentProvider.Items.Exists(1143))
			{
				// The user is only asked when the working copy holds rows; an empty or absent item
				// 1143 lets the change through.
				if (objTier.CurrentProvider.Items[1143].RecordCount != 0)
				{
					string strMsg = TerminalSupportSoftwareResources.Properties.Resources.ChangingTheSignallingTypeOfThisNetworkWillAlsoDeleteTheAniDecodeSequencesThatHaveBeenDefinedDoYouWis;
					if (objTier.Messenger.MsgBox(strMsg, Microsoft.VisualBasic.MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Information) != Microsoft.VisualBasic.MsgBoxResult.Yes)
					{
						return false;
					}
				}
			}
			return true;
		}
		
		/// <summary>
		/// Runs after the change. Unless the network now reports the selcall type, it clears both
		/// the working copy and this network's stored rows.
		/// </summary>
		public virtual void OnSignallingTypeChanged(Types.Iprovider provider, int recordNumber)
		{
			// If the network is standard, it can't have ANI decodes, so make sure we
			// don't record any.
			if (TierSupport.gobjLocalTier.ChannelProfiles.GetSignallingType(provider, recordNumber) == Garteno.DataSchema.cpcvnw_networkType_t.cpcvnw_networkType_selcall)
			{
				return;
			}
			
			if (provider.Items.Exists(1143))
			{
				// Remove all the entries for this network
				int lngCurrNet = provider.get_Field("CurrentNetworkNr").get_ValueLong(1);
				int lngNetId = provider.Items[21].Fields["NetworkIdTracker"].get_ValueLong(lngCurrNet);
				
				// The working copy is emptied as a whole because it only ever holds the current
				// network's rows.
				provider.Items[1143].EmptyItem(false);
				provider.Items[143].EmptyItemByFilterLong("DSDBM_CONV_ANI_DECODE_NETWORK_ID", lngNetId, false);
			}
		}
		
		/// <summary>
		/// Confirms a signalling id change when working rows exist, then removes this network's
		/// stored rows from item 143.
		/// </summary>
		public bool OnChangeSignallingId(Types.Itier objTier, int lngVal, int lngRec)
		{
			Types.Iprovider objConfig = objTier.CurrentProvider;
			if (objConfig.Items.Exists(1143))
			{
				Types.IdbItem objANIConv = objConfig.Items[1143];
				if (objANIConv.RecordCount != 0)
				{
					string strMsg = TerminalSupportSoftwareResources.Properties.Resources.ChangingTheSignallingIdOfThisNetworkWillAlsoDeleteTheAniDecodeSequencesThatHaveBeenDefinedDoYouWishT;
					if (objTier.Messenger.MsgBox(strMsg, Microsoft.VisualBasic.MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Information) == Microsoft.VisualBasic.MsgBoxResult.Yes)
					{
						// Only the working copy is emptied here; the stored rows for the same
						// network are removed after the if block, so they go even when the working
						// copy was already empty.
						objANIConv.EmptyItem(false);
					} 
					else 
					{
						return false;
					}
				}
				int lngCurrNet = objConfig.get_Field("CurrentNetworkNr").get_ValueLong(1);
				int lngNetId = objConfig.Items[21].Fields["NetworkIdTracker"].get_ValueLong(lngCurrNet);
				objConfig.Items[143].EmptyItemByFilterLong("DSDBM_CONV_ANI_DECODE_NETWORK_ID", lngNetId, false);
			}
			
			return true;
		}
		
		/// <summary>
		/// lngRec is a signalling system record. Its SignalSystemId picks the networks whose
		/// sequences are rewritten, and the tone still stored in item 31 at that record serves as
		/// the old tone.
		/// </summary>
		public bool OnChangeRepeatTone(Types.Itier objTier, int lngVal, int lngRec)
		{
			Types.Iprovider objConfig = objTier.CurrentProvider;
			Types.IdbItem objNetIDs = objConfig.Items[21];
			Types.IdbItem objANILookup = objConfig.Items[143];
			Types.IdbItem objANIConv = objConfig.Items[1143];
			int lngCurNet = objConfig.get_Field("CurrentNetworkNr").get_ValueLong(1);
			int lngNetId = objNetIDs.Fields["NetworkIdTracker"].get_ValueLong(lngCurNet);
			int lngNetSignalling = objConfig.Items[29].Fields["SignalSystemId"].get_ValueLong(lngRec);
			int oldRT = objConfig.Items[31].Fields["RepeatTone"].get_ValueLong(lngRec);
			int[] netRecs = null;
			string strRptTone = TierSupport.gobjLocalTier.SelcallUtils.ToneToChar(lngVal);
			string strOldRptTone = TierSupport.gobjLocalTier.SelcallUtils.ToneToChar(oldRT);
			int recNetId = 0;
			// Each network sharing this signalling system has its stored rows rewritten. The
			// current network's working rows are rewritten as well, since 1143 is a separate copy
			// that a later save would otherwise write back unchanged.
			if (objNetIDs.FindMatchesLong("NetworkSignallingId", lngNetSignalling, ref netRecs))
			{
				foreach (int recn in netRecs)
				{
					recNetId = objNetIDs.Fields["NetworkIdTracker"].get_ValueLong(recn);
					UpdateRepeatToneInAniDecodeSequences(objANILookup, recNetId, strOldRptTone, strRptTone);
					if (recNetId == lngNetId)
					{
						UpdateRepeatToneInAniDecodeSequences(objANIConv, recNetId, strOldRptTone, strRptTone);
					}
				}
			}
			return true;
		}
		
		/// <summary>
		/// Rewrites the display sequence of each row in objItem tagged with lngNetId, passing both
		/// tone characters to a binary, case-sensitive Replace over the whole string.
		/// </summary>
		private void UpdateRepeatToneInAniDecodeSequences(Types.IdbItem objItem, int lngNetId, string strOldRptTone, string strRptTone)
		{
			int[] anirecs = null;
			int recn = 0;
			string strSeq = string.Empty;
			
			if (objItem.FindMatchesLong("DSDBM_CONV_ANI_DECODE_NETWORK_ID", lngNetId, ref anirecs))
			{
				foreach (int recno in anirecs)
				{
					recn = recno;
					strSeq = objItem.Fields["DSDBM_CONV_ANI_DECODE_SEQUENCE_UI"].get_ValueString(recn);
					objItem.Fields["DSDBM_CONV_ANI_DECODE_SEQUENCE_UI"].set_ValueString(recn, Microsoft.VisualBasic.Strings.Replace(strSeq, strRptTone, strOldRptTone, 1, -1, Microsoft.VisualBasic.CompareMethod.Binary));
				}
			}
		}
		
		/// <summary>
		/// Validates a new Rx format for signalling system record lngRec. It returns false if the
		/// user declines either prompt, and may clear caller-ID display or ANI decode rows.
		/// </summary>
		public bool OnChangeRxFormat(Types.Itier objTier, string strVal, int lngRec)
		{
			bool functionReturnValue = true;
			string strOldVal = string.Empty;
			int lngSignIndex = 0;
			int[] arrNets = null;
			bool blnClear = false;
			string strMessage = string.Empty;
			int lngNetId = 0;
			int lngCurNet = 0;
			int lngCurNetId = 0;
			
			Types.Iprovider objConfig = (Types.Iprovider) objTier.CurrentProvider;
			Types.IdbItem objSigIds = objConfig.Items[29];
			lngSignIndex = objSigIds.Fields["SignalSystemId"].get_ValueLong(lngRec);
			strOldVal = objSigIds.Fields["DerivedRxFormat"].get_ValueString(lngRec);
			int[] arrMess = null;
			int[] arrTx = null;
			int[] arrRepeats = null;
			int lngCount = 0;
			// The 'C' tone's position in the field's validation string, from 1-based InStr,
			// indexes arrRepeats to find how many C bursts the new format has.
			string strCTone = ((Types.IPartitionReader) objTier.CurrentProvider).get_Field("RxFormat_t9k").Validation;
			XpaCore.CommonGlobals.FormatCount(strVal, strCTone, ref arrMess, ref arrRepeats, ref arrTx);
			string CRepeatCount = "";
			lngCount = arrRepeats[Microsoft.VisualBasic.Strings.InStr(1, strCTone, "C", Microsoft.VisualBasic.CompareMethod.Binary)];
			// With no C burst left and caller-ID display on, the user must agree to switch the
			// caller-ID display flag off or the format change is rejected.
			if (lngCount == 0 & ((Types.IPartitionReader) objTier.CurrentProvider).get_Field("21.DSDBM_NETWORK_DISPLAY_CALLER_ID").get_ValueLong(lngRec) == 1)
			{
				CRepeatCount = objTier.Messenger.GetFieldLabel("DSDBM_NETWORK_DISPLAY_CALLER_ID");
				strMessage = TerminalSupportSoftwareResources.Properties.Resources.RemovingCallerIdCBurstFromTheRxFormatWillDisable_Tk0_InNetworkFeatures_Tk1_DoYouWishToContinue;
				if (objTier.Messenger.MsgBox(strMessage, Microsoft.VisualBasic.MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Information, CRepeatCount, System.Environment.NewLine) == Microsoft.VisualBasic.MsgBoxResult.Yes)
				{
					((Types.IPartitionReader) objTier.CurrentProvider).get_Field("21.DSDBM_NETWORK_DISPLAY_CALLER_ID").set_ValueLong(lngRec, 0);
				}
				else
				{
					return false;
				}
			}
			// ANI decode rows are only put at risk when the number of 'C' characters differs
			// between the old and new format.
			if (XpaCore.CommonGlobals.CharCount(strOldVal, "C") != XpaCore.CommonGlobals.CharCount(strVal, "C"))
			{
				if (objConfig.Items[21].FindMatchesLong("NetworkSignallingId", lngSignIndex, ref arrNets))
				{
					lngCurNet = objConfig.get_Field("CurrentNetworkNr").get_ValueLong(1);
					lngCurNetId = objConfig.Items[21].Fields["NetworkIdTracker"].get_ValueLong(lngCurNet);
					blnClear = false;
					// The user is asked at most once: the first network with SignallingType 1 that
					// has stored rows triggers the prompt, and a yes clears that network and every
					// later one that matches.
					foreach (int rec in arrNets)
					{
						// Get the network records for this network type and test to see if they
						// are standard networks. If so, do nothing.
						if (objConfig.Items[21].Fields["SignallingType"].get_ValueLong(rec) == 1)
						{
							// Test to see if there are any ANI Decodes set for these networks
							if (objConfig.Items[143].CountMatchesLong("DSDBM_CONV_ANI_DECODE_NETWORK_ID", objConfig.Items[21].Fields["NetworkIdTracker"].get_ValueLong(rec)) != 0)
							{
								if (blnClear == false)
								{
									// Show a warning message and ask whether to proceed or cancel.
									strMessage = TerminalSupportSoftwareResources.Properties.Resources.ChangingTheNumberOfCCharactersInTheRxFormatWillInvalidateAniDecodeEntriesForAtLeastOneNetworkContinu;
									if (objTier.Messenger.MsgBox(strMessage, Microsoft.VisualBasic.MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Information) == Microsoft.VisualBasic.MsgBoxResult.Yes)
									{
										blnClear = true;
									}
									else
									{
										// Answering no stops the loop and rejects the change; rows
										// cleared before the prompt cannot occur, since the prompt
										// comes first.
										functionReturnValue = false;
										break;
									}
								}
								if (blnClear == true)
								{
									lngNetId = objConfig.Items[21].Fields["NetworkIdTracker"].get_ValueLong(rec);
									objConfig.Items[143].EmptyItemByFilterLong("DSDBM_CONV_ANI_DECODE_NETWORK_ID", lngNetId, false);
									// If the network cleared is the one being edited, its working
									// copy is emptied too so stale rows are not saved back.
									if (lngNetId == lngCurNetId)
									{
										objConfig.Items[1143].EmptyItem(false);
									}
								}
							}
						}
					}
				}
			}
			
			return functionReturnValue;
		}
		
		/// <summary>
		/// Saves the working rows of the network being left into item 143, then loads the
		/// destination network's rows into item 1143 and refreshes the label grid.
		/// </summary>
		public void OnChangeNetworkNavigator(Types.Itier objTier, int destinationNetworkRecord)
		{
			if (!objTier.CurrentProvider.Items.Exists(1143))
			{
				return ;
			}
			
			Types.IdbItem objANIConv = objTier.CurrentProvider.Items[1143];
			Types.IdbItem objANILookup = objTier.CurrentProvider.Items[143];
			if (objANIConv.RecordCount > 0)
			{
				// All working rows carry the same network id, so row 1 identifies which stored
				// rows the working copy replaces.
				int lngNetId = objANIConv.Fields["DSDBM_CONV_ANI_DECODE_NETWORK_ID"].get_ValueLong(1);
				objANILookup.EmptyItemByFilterLong("DSDBM_CONV_ANI_DECODE_NETWORK_ID", lngNetId, false);
				objANIConv.CopyToItem(objANILookup);
			}
			else
			{
				// With every row deleted from 1143, the network being left still has its old rows
				// in 143; they are removed by the tracker of the current network, not yet moved.
				int lngCurNet = objTier.CurrentProvider.get_Field("CurrentNetworkNr").get_ValueLong(1);
				objANILookup.EmptyItemByFilterLong("DSDBM_CONV_ANI_DECODE_NETWORK_ID", objTier.CurrentProvider.Items[21].Fields["NetworkIdTracker"].get_ValueLong(lngCurNet), false);
			}
			Types.IdbItem objNetIDs = objTier.CurrentProvider.Items[21];
			int lngProfileId = objNetIDs.Fields["NetworkIdTracker"].get_ValueLong(destinationNetworkRecord);
			// Emptying the working copy must come after the save above; the other order would
			// discard unsaved edits.
			objANIConv.EmptyItem(false);
			objANILookup.CopyToItemByFilterLong(objANIConv, "DSDBM_CONV_ANI_DECODE_NETWORK_ID", lngProfileId);
			objTier.Messenger.RefreshGridByUIID("DSDBM_CONV_ANI_DECODE_LABEL");
		}
		
		/// <summary>
		/// Used when a network is repeated: the source id in the working rows is replaced by the
		/// new network's id, and the rows are then copied into item 143 under it.
		/// </summary>
		public void OnRepeatNetwork(Types.Iprovider provider, int newProfileId, int sourceProfileId)
		{
			Types.IdbItem objANIConv = provider.Items[1143];
			Types.IdbItem objANILookup = provider.Items[143];
			objANIConv.Fields["DSDBM_CONV_ANI_DECODE_NETWORK_ID"].ReplaceLong(sourceProfileId, newProfileId);
			objANIConv.CopyToItem(objANILookup);
		}
		
		/// <summary>
		/// Writes the working copy back into item 143, first deleting any rows whose sequence is
		/// blank once the user agrees.
		/// </summary>
		public bool OnFormValidate(Types.Itier objTier)
		{
			Types.Iprovider objConfig = objTier.CurrentProvider;
			int curNetwork = objConfig.get_Field("CurrentNetworkNr").get_ValueLong(1);
			int curNetId = objConfig.Items[21].Fields["NetworkIdTracker"].get_ValueLong(curNetwork);
			Types.IdbItem objANILookup = objConfig.Items[143];
			Types.IdbItem objANIConv = objConfig.Items[1143];
			// The current network's stored rows are cleared first, so with no working rows the
			// network simply ends up with no stored rows.
			objANILookup.EmptyItemByFilterLong("DSDBM_CONV_ANI_DECODE_NETWORK_ID", curNetId, false);
			
			if (objANIConv.RecordCount != 0)
			{
				bool blnDelete = false;
				// Looping from the last record down keeps the indexes of rows not yet visited
				// valid when a row is deleted.
				for (int rec = objANIConv.RecordCount; rec >= 1; rec += -1)
				{
					string str = objANIConv.Fields["DSDBM_CONV_ANI_DECODE_SEQUENCE_UI"].get_ValueString(rec);
					if (string.IsNullOrEmpty(str))
					{
						if (blnDelete == false)
						{
							// The prompt is shown only for the first blank row; a yes applies to
							// all blank rows, and a no returns false and keeps every row.
							string strMsg = TerminalSupportSoftwareResources.Properties.Resources.OneOrMoreAniDecodeSequencesAreBlankOrSetToNoneIfYouContinueTheseEntriesWillBeDeletedDoYouWishToConti;
							if (objTier.Messenger.MsgBox(strMsg, Microsoft.VisualBasic.MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Information) == Microsoft.VisualBasic.MsgBoxResult.Yes)
							{
								blnDelete = true;
							}
							else
							{
								return false;
							}
						}
						if (blnDelete)
						{
							objANIConv.DeleteRecord(rec);
						}
					}
				}
				objANIConv.CopyToItem(objANILookup);
			}
			return true;
		}
		
		/// <summary>
		/// True when the given network, or the current one if lngForceNet is -1, has SignallingType
		/// 1 and its NetworkSignallingId is not -1.
		/// </summary>
		public bool GetEnabledState(Types.Itier objTier, string strUIID, int lngRec, int lngForceNet = -1)
		{
			int lngSignID = 0;
			int lngNetwork = 0;
			
			Types.Iprovider objConfig = objTier.CurrentProvider;
			if (lngForceNet == -1)
			{
				lngNetwork = objConfig.get_Field("CurrentNetworkNr").get_ValueLong(1);
			}
			else
			{
				lngNetwork = lngForceNet;
			}
			lngSignID = -1;
			Types.IdbItem objNetworks = objConfig.Items[21];
			if (objNetworks.Fields["SignallingType"].get_ValueLong(lngNetwork) == 1)
			{
				lngSignID = objNetworks.Fields["NetworkSignallingId"].get_ValueLong(lngNetwork);
			}
			return lngSignID != -1;
		}
		
		/// <summary>
		/// Loads a neighbouring network's rows into the working copy and drops the stored rows of
		/// network lngRec.
		/// </summary>
		public bool OnDeleteNetwork(Types.Itier objTier, int lngRec)
		{
			int lngCurrNetId = 0;
			int lngNewNetRec = 0;
			int lngNewNetId = 0;
			
			Types.Iprovider objConfig = objTier.CurrentProvider;
			if (objConfig.Items.Exists(1143))
			{
				Types.IdbItem objNetIds = objConfig.Items[21];
				// The last network hands over to the one before it; any other network hands over
				// to the one after. Example: with 5 networks, deleting record 5 loads record 4,
				// and deleting record 2 loads record 3.
				if (lngRec == objNetIds.RecordCount)
				{
					lngNewNetRec = lngRec - 1;
				}
				else
				{
					lngNewNetRec = lngRec + 1;
				}
				lngNewNetId = objNetIds.Fields["NetworkIdTracker"].get_ValueLong(lngNewNetRec);
				objConfig.Items[1143].EmptyItem(false);
				// lngCurrNetId is the id of the network being deleted, so its stored rows are
				// removed.
				lngCurrNetId = objNetIds.Fields["NetworkIdTracker"].get_ValueLong(lngRec);
				objConfig.Items[143].EmptyItemByFilterLong("DSDBM_CONV_ANI_DECODE_NETWORK_ID", lngCurrNetId, false);
				objConfig.Items[143].CopyToItemByFilterLong(objConfig.Items[1143], "DSDBM_CONV_ANI_DECODE_NETWORK_ID", lngNewNetId);
			}
			
			return true;
		}
		
		/// <summary>
		/// Runs after reading. It builds display strings for every stored row and loads network
		/// record 1's rows as the first working copy.
		/// </summary>
		public bool OnPostReadProcessing(Types.Itier objTier)
		{
			Types.Iprovider objConfig = objTier.CurrentProvider;
			if (objConfig.Items.Exists(1143))
			{
				int lngNetId = objConfig.Items[21].Fields["NetworkIdTracker"].get_ValueLong(1);
				Types.IdbItem objLabel = objConfig.Items[73];
				Types.IdbItem objANIConv = objConfig.Items[1143];
				Types.IdbItem objANILookup = objConfig.Items[143];
				for (int rec = 1; rec <= objANILookup.RecordCount; rec++)
				{
					// Each stored tone list becomes the editable DSDBM_CONV_ANI_DECODE_SEQUENCE_UI
					// string, which Commit turns back into a tone list.
					objANILookup.Fields["DSDBM_CONV_ANI_DECODE_SEQUENCE_UI"].set_ValueString(rec, TierSupport.gobjLocalTier.SelcallUtils.NumarrayToString(objANILookup.Fields["DSDBM_CONV_ANI_DECODE_SEQUENCE"].get_ValueNumList(rec)));
					// Any blank or unknown (eg repeat network) label refs will get set to -1
					// when passed through the TierProvider. If -1, then the result is zero,
					// which won't be in the array of labels when this UIField
					// is set up, so it will show up as blank (which is what we want when it's
					// blank).
					objANILookup.Fields["DSDBM_CONV_ANI_DECODE_LABEL"].set_ValueString(rec, objLabel.Fields["DSDBM_ALPHA_LABEL_LABEL"].get_ValueString(objANILookup.Fields["DSDBM_CONV_ANI_DECODE_ALPHA_LABEL_REF"].get_ValueLong(rec) + 1));
				}
				objANILookup.CopyToItemByFilterLong(objANIConv, "DSDBM_CONV_ANI_DECODE_NETWORK_ID", lngNetId);
			}
			return true;
		}
		
		/// <summary>
		/// Saves the working rows into item 143 over their network's old rows, then rebuilds every
		/// stored tone list from its display string.
		/// </summary>
		public bool Commit(Types.Itier objTier)
		{
			Types.Iprovider objConfig = objTier.CurrentProvider;
			Types.IdbItem objANILookup = objConfig.Items[143];
			Types.IdbItem objANIConv = objConfig.Items[1143];
			if (objANIConv.RecordCount != 0)
			{
				int lngNetId = objANIConv.Fields["DSDBM_CONV_ANI_DECODE_NETWORK_ID"].get_ValueLong(1);
				objANILookup.EmptyItemByFilterLong("DSDBM_CONV_ANI_DECODE_NETWORK_ID", lngNetId, false);
				objANIConv.CopyToItem(objANILookup);
			}
			for (int rec = 1; rec <= objANILookup.RecordCount; rec++)
			{
				objANILookup.Fields["DSDBM_CONV_ANI_DECODE_SEQUENCE"].set_ValueNumList(rec, TierSupport.gobjLocalTier.SelcallUtils.StringToNumarray(objANILookup.Fields["DSDBM_CONV_ANI_DECODE_SEQUENCE_UI"].get_ValueString(rec), null));
			}
			return true;
		}
		
		/// <summary>
		/// Adds one record to item 73 for every stored row and links the two through zero-based
		/// references.
		/// </summary>
		public bool CreateLabels(Types.Itier objTier)
		{
			Types.Iprovider objConfig = objTier.CurrentProvider;
			Types.IdbItem objLabel = objConfig.Items[73];
			Types.IdbItem objANILookup = objConfig.Items[143];
			for (int rec = 1; rec <= objANILookup.RecordCount; rec++)
			{
				int newLabel = objLabel.AddRecord();
				// Both references are zero-based. Example: if stored row 1 gets label record 7,
				// the row's ref is 6 and the label's ref item id is 0.
				objANILookup.Fields["DSDBM_CONV_ANI_DECODE_ALPHA_LABEL_REF"].set_ValueLong(rec, newLabel - 1);
				objLabel.Fields["DSDBM_ALPHA_LABEL_LABEL"].set_ValueString(newLabel, objANILookup.Fields["DSDBM_CONV_ANI_DECODE_LABEL"].get_ValueString(rec));
				objLabel.Fields["DSDBM_ALPHA_LABEL_TYPE"].set_ValueLong(newLabel, 22);
				objLabel.Fields["DSDBM_ALPHA_LABEL_REF_ITEM_ID"].set_ValueLong(newLabel, rec - 1);
			}
			return true;
		}
		
		public clsANILookup()
		{
		}
	}
}
#pragma warning restore 1591
