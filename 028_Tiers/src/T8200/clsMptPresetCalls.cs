namespace Tiers.T8200 {
	using System;
    using System.Collections.Generic;
    using System.Linq;
	using Tiers;
	using Types;
	using ComVectorLib1;
	using XpaCore;
	using Microsoft.VisualBasic;
	using Properties = TerminalSupportSoftwareResources.Properties;

	/// <summary>
	/// Converts preset calls and their alpha-label chains between the stored format and the
	/// per-network editing list held in item 1227.
	/// </summary>
	internal class clsMptPresetCalls {

		/// <summary>
		/// This extension is to return the new Preset Call string value.
		/// </summary>
		/// <param name="objProvider">[IN]	Provider object.</param>
		/// <param name="lngRec">[IN]	The record number being updated by the active user.</param>
		/// <param name="xComboItems">[IN,OUT]	A list for the activxex control to load</param>
		/// <remarks>
		/// USED BY 'CBO_PRESET_CALL_NUMBERS' ACTIVEX CONTROL
		/// </remarks>
		public void GetPresetIDs(Iprovider objProvider, int lngRec, List<string> xComboItems) {
            const int mptPresetCalls = 1227;
            var unusedIds = objProvider.Items[mptPresetCalls].Fields["DSDBM_MPT_PRESET_CALL_ID"].UnusedIDs;
            // The combo is offered the preset call IDs still unused. When none are left, it holds
            // a single empty entry, so the user cannot pick an ID.
            if (unusedIds.Count > 0) {
				xComboItems.Clear();
				for (int lng = 0; lng <= unusedIds.Count - 1; lng++) {
					xComboItems.Add(unusedIds[lng].ToString());
				}
				return;
			}

			xComboItems.Clear();
			xComboItems.Add(string.Empty);
		}

		/// <summary>
		/// This extension is to check the newly changed Preset Call is unique.
		/// </summary>
		/// <param name="objTier">[IN]	The running instance of Tiers.</param>
		/// <remarks>
		/// This call back is currently configured as an 'OnValidateField' call back.
		/// </remarks>
		public bool OnChangePresetLabel(Itier objTier, string strValue, int lngRec) {
            const int mptPresetCallsMptPresetCallsItem = 1227;
            
            var presetCallItem = objTier.CurrentProvider.Items[mptPresetCallsMptPresetCallsItem];

			if (
				!TierSupport.gobjLocalTier.AlphaLabelUtil.IsLabelUnique(presetCallItem, "DSDBM_MPT_PRESET_CALL_LABEL", strValue, lngRec)
			) {
				objTier.Messenger.MsgBox(Properties.Resources.ThePresetCallLabelMustBeUniqueWithinTheSetOfPresetCallLabelsForThisMptNetworkPleaseEnterADifferentLa, MsgBoxStyle.Exclamation);
				return false;
			}
			return true;
		}

		/// <summary>
		/// This extension is to set network ID value.
		/// </summary>
		/// <param name="objTier">[IN]	The running instance of Tiers.</param>
		/// <remarks>
		/// This call back is currently configured as an 'OnValidate' call back.
		/// </remarks>
		public bool OnFormValidate(Itier objTier) {
            const int mptConfigCalls = 127;
            const int mptPresetCallItem = 1227;
            const int mptSelectedNetwork = 1107;
            const int mptNetworkItem = 106;
            int[] matches = null;
			Iprovider objProvider = objTier.CurrentProvider;
			IdbItem mptConfigCallsItem = objProvider.Items[mptConfigCalls];
			IdbItem tempMptConfigCallsItem = objProvider.Items[mptPresetCallItem];
			//Verify that all Preset are valid
			if (tempMptConfigCallsItem.FindMatchesString("DSDBM_MPT_PRESET_CALL_STRING", null, ref matches)) {
				string strMsg = Properties.Resources.OneOrMorePresetCallsHaveNoCallStringDefined;
				objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation);
				return false;
			}

			IdbItem itmMptSelectedNetwork = objProvider.Items[mptSelectedNetwork];
			IdbItem itmMptNetworks = objProvider.Items[mptNetworkItem];
			IdbField fld = itmMptSelectedNetwork.Fields["DSDBM_CURRENT_MPT_NETWORK_ID"];
			int lngTmpNetworkId = fld.get_ValueLong(1);
			IdbField fld2 = itmMptNetworks.Fields["DSDBM_MPT_NETWORK_IDTRACKER"];
			int lngCurNetworkId = fld2.get_ValueLong(lngTmpNetworkId);

			// The stored preset calls of the current network are replaced by the edited list.
			// Other networks' calls are kept.
			mptConfigCallsItem.EmptyItemByFilterLong("DSDBM_MPT_PRESET_CALL_NETWORK_ID", lngCurNetworkId, true);
			tempMptConfigCallsItem.CopyToItem(mptConfigCallsItem);
			return true;
		}
		
		/// <summary>
		/// This extension is to set Network ID value.
		/// </summary>
		/// <param name="objTier">[IN]	The running instance of Tiers.</param>
		/// <remarks>
		/// This call back is currently configured as an 'OnAddRecord' call back.
		/// </remarks>
		public void OnPostAddPresetCall(Itier objTier) {
			IdbItem mptPresetCallsToBeAdded = objTier.CurrentProvider.Items[1227]; // Mpt Preset Calls to be added
			
			// Update the Network ID
			Iprovider objProvider = objTier.CurrentProvider;
			int lngTmpNetworkId = objProvider.Items[1107].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
			int networkId = objProvider.Items[106].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(lngTmpNetworkId);  // Mpt Network
			// The new record is assumed to be the last one, so its index is the record count.
			int recordIndex = mptPresetCallsToBeAdded.RecordCount;
			var networkIdField = mptPresetCallsToBeAdded.Fields["DSDBM_MPT_PRESET_CALL_NETWORK_ID"];
			networkIdField.set_ValueLong(recordIndex, networkId);
            
            // Update preset call id
            var presetCallIdField = mptPresetCallsToBeAdded.Fields["DSDBM_MPT_PRESET_CALL_ID"];
		    var presetCallId = objTier.CurrentProvider.get_Field("DSDBM_MPT_PRESET_CALL_ID").GetNextAvailableId();
            presetCallIdField.set_ValueLong(recordIndex, presetCallId);
            
            // Update preset call label
		    var defaultPresetCallString = Properties.Resources.PresetCall_Tk0_;
		    var defaultPresetCallStringShortened = Properties.Resources.Pre_Tk0_;
		    // The default label is built from the record index, and GetNewLabel receives the full
		    // and shortened templates to derive a label from them.
		    var defaultLabelString = string.Format(defaultPresetCallString, recordIndex);
            var labelString = TierSupport.gobjLocalTier.AlphaLabelUtil.GetNewLabel(recordIndex, mptPresetCallsToBeAdded, defaultLabelString, "DSDBM_MPT_PRESET_CALL_LABEL",
                defaultPresetCallString, defaultPresetCallStringShortened, recordIndex);
		    var labelField = mptPresetCallsToBeAdded.Fields["DSDBM_MPT_PRESET_CALL_LABEL"];
			labelField.set_ValueString(recordIndex, labelString);
		}

		/// <summary>
		/// This extension is to map back the items to their 30.80 Counterpart.
		/// </summary>
		/// <param name="objTier">[IN]	The running instance of Tiers.</param>
		/// <remarks>
		/// This call back is currently configured as an 'OnPostRead' call back.
		/// 
		/// Shift Items to match 30.80 data structure:
		/// </remarks>
		public void OnPostRead(Itier objTier) {
			if (!TierSupport.gobjLocalTier.MPT.TrunkedNetworkExists(objTier.CurrentProvider)) {
				return;
			}
			
			// Get Network ID Tracker value
			Iprovider objProvider = objTier.CurrentProvider;
			int lngTempNetworkId = objProvider.Items[106].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(1);
    		IdbItem itmPresetCallToAdd = objProvider.Items[1227]; //Preset call to add
    		IdbItem itmPresetCalls = objProvider.Items[127]; // Preset Calls
    		IdbField fld = objProvider.Items[73].Fields["DSDBM_ALPHA_LABEL_LABEL"];
		    var presetCalls = objProvider.Items[127]; // Preset Calls
            IdbField fldPresetCallLabelRef = presetCalls.Fields["DSDBM_MPT_PRESET_CALL_LABEL_REF"];
			IdbField fldPresetCallLabel = presetCalls.Fields["DSDBM_MPT_PRESET_CALL_LABEL"];
			IdbField fldPresetCallsNetworkID = presetCalls.Fields["DSDBM_MPT_PRESET_CALL_NETWORK_ID"];
			// Network IDs become one-based. Each label reference is zero-based, so the label is
			// read from alpha record ref + 1.
			for (int lng = 1; lng <= presetCalls.RecordCount; lng++) {
				fldPresetCallsNetworkID.set_ValueLong(lng, fldPresetCallsNetworkID.get_ValueLong(lng) + 1);
				fldPresetCallLabel.set_ValueString(lng, fld.get_ValueString(fldPresetCallLabelRef.get_ValueLong(lng) + 1));
			}

			// The record-number-to-preset-ID map is captured before sorting. 16-way selector
			// pointers still refer to the unsorted record numbers, and this map is what lets them
			// be remapped after the sort.
			var prePresetCallsPresetIdDictionary = presetCalls.RecordNumbers.Select(record => new {record, id = presetCalls.Fields["DSDBM_MPT_PRESET_CALL_ID"].get_ValueLong(record)})
				.Select(a => new KeyValuePair<int, int>(a.record, a.id));
			var preSortedPresetsLookupByRecordNumberDictionary = new Dictionary<int, int>();
			foreach (var presetCallToPreSort in prePresetCallsPresetIdDictionary) {
				preSortedPresetsLookupByRecordNumberDictionary.Add(presetCallToPreSort.Key, presetCallToPreSort.Value);
			}
            
			// Sorting moves records, which is why the 16-way pointers must be remapped after it.
			presetCalls.SortValuesByField("DSDBM_MPT_PRESET_CALL_NETWORK_ID", "DSDBM_MPT_PRESET_CALL_LABEL_REF");
            
			var items = objTier.CurrentProvider.Items;
			// The 16-way selectors (item 220) exist only in some files.
			if (items.Exists(220)) {
				Update16WayReferences(objTier.CurrentProvider, preSortedPresetsLookupByRecordNumberDictionary);
			}

			itmPresetCallToAdd.EmptyItem(true);
			itmPresetCalls.CopyToItemByFilterLong(itmPresetCallToAdd, "DSDBM_MPT_PRESET_CALL_NETWORK_ID", lngTempNetworkId);
		}
        
        // When the user selects Map Preset Call in a 16 Way key, it sets an Assignment of 2
        // to that key, as well as sets a Selector for which given preset call record in
        // the 16 Way Selector list is asssociated with that assignment.  Prior to the
        // reordering of preset calls done in the Post Read above, it had the record number
        // of the Preset Call that was at that position (with the record index starting at
        // 0 for Order 0) but now that record number is the wrong one.
        private void Update16WayReferences(Iprovider provider, Dictionary<int, int> presetsLookupByRecordNumberDictionary) {
            const int mptPresetCall = 127;
            const int mpt16WaySelectorIdx = 218;
            const int mpt16WaySelectors = 220;
            var selectorsItem = provider.Items[mpt16WaySelectors];
            var assignmentTypeField = selectorsItem.Fields["DSDBM_16WAY_SELECTOR_ASSIGNMENT"];
            var recordsWithPresetAssignments =
                selectorsItem.RecordNumbers.Where(record => assignmentTypeField.get_ValueLong(record) == 2);
            if (!recordsWithPresetAssignments.Any()) {
                return;
            }
            var idxItem = provider.Items[mpt16WaySelectorIdx];
            var networkIdField = idxItem.Fields["DSDBM_MPT_DMR_16_WAY_NETWORK_ID"];
            var selectorsItemPointerField = idxItem.Fields["DSDBM_16_WAY_POINTER_1"];
            var recordTypeField = idxItem.Fields["DSDBM_16_WAY_RECORD_TYPE"];
            foreach (var record in idxItem.RecordNumbers) {
                if (recordTypeField.get_ValueLong(record) == (int)RecordTypes.Selector) {
                    var networkId = networkIdField.get_ValueLong(record);
                    // The stored pointer is zero-based, so +1 gives the pre-sort record number.
                    // The name says zero-based, but the value here is one-based.
                    var zeroBasedSelectorPointer = selectorsItemPointerField.get_ValueLong(record) + 1;
                    // A pointer with no entry in the map throws KeyNotFoundException.
                    var presetId = presetsLookupByRecordNumberDictionary[zeroBasedSelectorPointer];
                    var presetCallsItem = provider.Items[mptPresetCall];
                    var presetCallNetworkIdField = presetCallsItem.Fields["DSDBM_MPT_PRESET_CALL_NETWORK_ID"];
                    var presetCallIdField = presetCallsItem.Fields["DSDBM_MPT_PRESET_CALL_ID"];
                    var presetCallRecords = presetCallsItem.RecordNumbers.Where(
                        presetRecord => presetCallNetworkIdField.get_ValueLong(presetRecord) == networkId + 1 && presetCallIdField.get_ValueLong(presetRecord) == presetId);
                    // This stores the new record number minus one. First() throws if no preset
                    // call has the same network and ID.
                    selectorsItemPointerField.set_ValueLong(record, presetCallRecords.First() - 1);
                }
            }
        }

		/// <summary>
		/// This extension is to map back the items to their 30.80 Counterpart.
		/// </summary>
		/// <param name="tier">[IN]	The running instance of Tiers.</param>
		/// <remarks>
		/// This call back is currently configured as an 'OnPreWrite' call back.
		///
		/// Shift Items to match 40.30/40.50 data structure:
		/// </remarks>
		public void OnPreWrite(Itier tier) {
			//search the first PreAlias item that has matched NetworkId and PresetCallId with current record item.

			Iprovider objTerminal = tier.CurrentProvider;

			IdbItem itmPresetCalls = objTerminal.Items[127];
			IdbField fldPresetCallsLabel = itmPresetCalls.Fields["DSDBM_MPT_PRESET_CALL_LABEL"];
			IdbField fldPresetCallsLabelRef = itmPresetCalls.Fields["DSDBM_MPT_PRESET_CALL_LABEL_REF"];
			IdbField fldPresetCallsNetworkID = itmPresetCalls.Fields["DSDBM_MPT_PRESET_CALL_NETWORK_ID"];

			List<string> preSortPresetNetworkIdPresetId = new List<string>();

			// The "network-presetId" pairs are recorded in pre-sort order, so labels are chained
			// in the order the user saw. For example, "2-5" means network 2, preset 5.
			for (int record = 1; record <= itmPresetCalls.RecordCount; record++) {
				preSortPresetNetworkIdPresetId.Add(fldPresetCallsNetworkID.get_ValueLong(record)
					+ "-"
					+ itmPresetCalls.Fields["DSDBM_MPT_PRESET_CALL_ID"].get_ValueLong(record));
			}

			IdbItem itmNetworks = objTerminal.Items[106];
			IdbField fldNetworksAliasLabelRef = itmNetworks.Fields["DSDBM_MPT_NETWORKS_PRESET_CALL_LABEL_REF"];
			IdbField fldNetworksId = itmNetworks.Fields["DSDBM_MPT_NETWORKS_ID"];

			//Resort PresetCall items based on actual Preset Call id
			itmPresetCalls.SortValuesByField("DSDBM_MPT_PRESET_CALL_NETWORK_ID", "DSDBM_MPT_PRESET_CALL_STRING", "DSDBM_MPT_PRESET_CALL_ID");

			IdbItem itmAlphaLabel = objTerminal.Items[73];
            IcolDbFields flds = itmAlphaLabel.Fields;
			IdbField fldAlphaLabel = flds["DSDBM_ALPHA_LABEL_LABEL"];
			IdbField fldAlphaNextLabel = flds["DSDBM_ALPHA_LABEL_NEXT_ITEM"];
			IdbField fldAlphaPrevLabel = flds["DSDBM_ALPHA_LABEL_PREV_ITEM"];
			IdbField fldAlphaType = flds["DSDBM_ALPHA_LABEL_TYPE"];
			IdbField fldAlphaRefItemId = flds["DSDBM_ALPHA_LABEL_REF_ITEM_ID"];

			//Reset PreAlias of each network to 0
			for (int record = 1; record <= fldNetworksAliasLabelRef.RecordCount; record++) {
				fldNetworksAliasLabelRef.set_ValueLong(record, 0);
			}

			//preset call label sequence must be sorted by NetworkId and PresetCallId. 
			int lngPreLabelRecNr = -1;
			int lngFirstLabelRecNr = -1;

			for (int record = 1; record <= fldPresetCallsLabel.RecordCount; record++) {

				string strComboItem = preSortPresetNetworkIdPresetId[record - 1];
				string[] strTokens = CommonGlobals.SplitString(strComboItem, "-", -1, CompareMethod.Binary);

                IdbItem itmPresetCall = itmPresetCalls;
                int recordOfPresetCallInNewList = itmPresetCall.FindMatch(new[] { "DSDBM_MPT_PRESET_CALL_NETWORK_ID", "DSDBM_MPT_PRESET_CALL_ID" },
                    new object[] { strTokens[0], strTokens[1] });

				/// <summary>
				/// Each matched record is visited once, so its network ID is decremented exactly
				/// once back to zero-based form.
				/// </summary>
				int intNetworkIndex = fldPresetCallsNetworkID.get_ValueLong(recordOfPresetCallInNewList) - 1;
				fldPresetCallsNetworkID.set_ValueLong(recordOfPresetCallInNewList, intNetworkIndex);

				//Add Labels
				int lngLabelRecNr = itmAlphaLabel.AddRecord();
				/// <summary>
				/// The first label of each network run starts a new ring, and the network's preset
				/// label reference points at it.
				/// </summary>
				if (lngFirstLabelRecNr == -1) {
					lngFirstLabelRecNr = lngLabelRecNr;
					//Set network label ref
					int lngMptNetworkIdRecNr = fldNetworksId.FindLong(intNetworkIndex);
					if (lngMptNetworkIdRecNr != -1) {
						fldNetworksAliasLabelRef.set_ValueLong(lngMptNetworkIdRecNr, lngLabelRecNr - 1);
					}
				}

				fldPresetCallsLabelRef.set_ValueLong(recordOfPresetCallInNewList, lngLabelRecNr - 1);
				fldAlphaLabel.set_ValueString(lngLabelRecNr, fldPresetCallsLabel.get_ValueString(recordOfPresetCallInNewList));
				fldAlphaRefItemId.set_ValueLong(lngLabelRecNr, recordOfPresetCallInNewList - 1);
				/// <summary>
				/// Type 18 marks preset call labels. Database40To38MptPresetCallListChanges rejects
				/// labels of any other type.
				/// </summary>
				fldAlphaType.set_ValueLong(lngLabelRecNr, 18);

				if (lngPreLabelRecNr != -1) {
					fldAlphaPrevLabel.set_ValueLong(lngLabelRecNr, lngPreLabelRecNr - 1);
					fldAlphaNextLabel.set_ValueLong(lngPreLabelRecNr, lngLabelRecNr - 1);
				}

				//Return to Fisrt Label
				if (record == fldPresetCallsLabel.RecordCount) {
					fldAlphaPrevLabel.set_ValueLong(lngFirstLabelRecNr, lngLabelRecNr - 1);
					fldAlphaNextLabel.set_ValueLong(lngLabelRecNr, lngFirstLabelRecNr - 1);
				} else {
					string strRecord = preSortPresetNetworkIdPresetId[record];
					string[] strTemGroup = CommonGlobals.SplitString(strRecord, "-", -1, CompareMethod.Binary);
					int lngTempNetworkID = Convert.ToInt32(strTemGroup[0]);
					// The next pair's network ID is still one-based, while intNetworkIndex is
					// already decremented, hence the + 1.
					if (lngTempNetworkID != intNetworkIndex + 1) {
						fldAlphaPrevLabel.set_ValueLong(lngFirstLabelRecNr, lngLabelRecNr - 1);
						fldAlphaNextLabel.set_ValueLong(lngLabelRecNr, lngFirstLabelRecNr - 1);
						lngFirstLabelRecNr = -1;
						lngPreLabelRecNr = -1;
					} else {
						lngPreLabelRecNr = lngLabelRecNr;
					}
				} // End if
			}
		}

		/// <summary>
		/// This extension is to update Network ID value when the record changed.
		/// </summary>
		/// <param name="objTier">[IN]	The running instance of Tiers.</param>
		/// <param name="lngNewMPTNetworkID">[IN]	The new MPT Network ID Value after NICActivationGrid.</param>
		/// <remarks>
		/// This call back is currently configured as an 'OnChangeMPTNetwork' call back.
		/// </remarks>
		public void OnChangeMPTNetwork(Itier objTier, int lngNewMPTNetworkID) {
			IdbItem itmMptConfigCalls = objTier.CurrentProvider.Items[127];
			IdbItem itmMPTTmpPresetCalls = objTier.CurrentProvider.Items[1227];
			// The editing list is rebuilt with only the newly selected network's preset calls.
			itmMPTTmpPresetCalls.EmptyItem(true);
			itmMptConfigCalls.CopyToItemByFilterLong(itmMPTTmpPresetCalls, "DSDBM_MPT_PRESET_CALL_NETWORK_ID", lngNewMPTNetworkID);

			objTier.Messenger.RefreshGridByUIID("DSDBM_MPT_PRESET_CALL_ID");
		}

		/// <summary>
		/// This extension is to filter Calling Parties
		/// </summary>
		/// <param name="objDb38Provider">[IN]	The database.</param>
		/// <remarks>
		/// This call back is currently configured as an 'OnBeforeDB40To38DataMove' call back.
		/// </remarks>
		public void Database40To38MptPresetCallListChanges(Iprovider objDb38Provider) {
            const int dmdbMptConfigCallsItem = 127;
            const int dmdbTrunkAlphaLabel = 73;
            
            int lngTempval = 0;
			string strTemp = string.Empty;
			bool blnReqFlag = false;

			IdbItem itmMptConfigCallItem = objDb38Provider.Items[dmdbMptConfigCallsItem];
			IdbItem itmMptTrunkAlphaLabel = objDb38Provider.Items[dmdbTrunkAlphaLabel];
			IdbItem itmMptPresetCallLookupsItem = objDb38Provider.Items[(int)DB38Items.MPT_Preset_Call_Lookup];

			IdbField fldMptConfigCallLabelRef = itmMptConfigCallItem.Fields["DSDBM_MPT_PRESET_CALL_LABEL_REF"];
			IdbField fldMptConfigCallNetworkIdRef = itmMptConfigCallItem.Fields["DSDBM_MPT_PRESET_CALL_NETWORK_ID"];

			// Calls are sorted by network and then preset ID, so lookup references (lngRecNr - 1)
			// point at their final positions.
			itmMptConfigCallItem.SortValuesByField("DSDBM_MPT_PRESET_CALL_NETWORK_ID", "DSDBM_MPT_PRESET_CALL_ID");
            
			IcolDbFields fids = itmMptTrunkAlphaLabel.Fields;
			IdbField fldAlphaAliasLabelType = fids["DSDBM_ALPHA_LABEL_TYPE"];
			IdbField fldAlphaAliasLabelRefItemId = fids["DSDBM_ALPHA_LABEL_REF_ITEM_ID"];

			IcolDbFields fids2 = itmMptPresetCallLookupsItem.Fields;
			IdbField fldMptConfigCallLookUpCallPartyNumber = fids2["DSDBM_MPT_CALLING_PARTY_NUMBER"];
			IdbField fldMptConfigCallLookUpCallIdRef = fids2["DSDBM_MPT_PRESET_CALL_ID_REC"];
			IdbField fldMptConfigCallLookUpNetworkIdRef = fids2["DSDBM_MPT_PRESET_CALL_LOOKUP_NETWORK_ID"];
            
			// The lookup list is rebuilt in full on every move.
			itmMptPresetCallLookupsItem.EmptyItem(true);
            
			for (int lngRecNr = 1; lngRecNr <= itmMptConfigCallItem.RecordCount; lngRecNr++) {
				int network_id = fldMptConfigCallNetworkIdRef.get_ValueLong(lngRecNr);
				int lngLabelRecNr = fldMptConfigCallLabelRef.get_ValueLong(lngRecNr) + 1;

				// Each preset call must reference a preset-call label (type 18). Any other type
				// aborts the move with ArgumentException.
				if (fldAlphaAliasLabelType.get_ValueLong(lngLabelRecNr) != 18) {
					throw new ArgumentException(Properties.Resources.cal_ThisFileMayBeCorruptPleaseTryAgainWithAFreshBackupFile);
				}

				fldAlphaAliasLabelRefItemId.set_ValueLong(lngLabelRecNr, lngRecNr - 1);

				//Transfor Calling Pary to Label Lookup...
				blnReqFlag = false;
				// strTemp holds the preset call's label, which may be a calling-party number.
				strTemp = fids["DSDBM_ALPHA_LABEL_LABEL"].get_ValueString(lngLabelRecNr);
				if (XpaCore.CommonGlobals.IsNumeric( strTemp)) {
					blnReqFlag = true;
				}

				int lngStrTemLen = strTemp.Length;
				// Only 2-digit numbers from 20 to 89, or 3-digit numbers from 200 to 899, become
				// calling-party lookups. For example, "45" and "300" qualify, while "9" and "950"
				// do not.
				if (blnReqFlag & lngStrTemLen <= 3) {
					lngTempval = int.Parse(strTemp);
					switch (lngStrTemLen) {
						case 2:
                            blnReqFlag = lngTempval >= 20 & lngTempval <= 89;
							break;
						case 3:
                            blnReqFlag = lngTempval >= 200 & lngTempval <= 899;
							break;
						default:
							blnReqFlag = false;
							break;
					}
				} else {
					blnReqFlag = false;
				}

				if (blnReqFlag) {
					lngLabelRecNr = itmMptPresetCallLookupsItem.AddRecord();
					fldMptConfigCallLookUpCallPartyNumber.set_ValueLong(lngLabelRecNr, lngTempval);
					fldMptConfigCallLookUpCallIdRef.set_ValueLong(lngLabelRecNr, lngRecNr - 1);
					fldMptConfigCallLookUpNetworkIdRef.set_ValueLong(lngLabelRecNr, network_id); // Network Id is 0-based. No increment required.
				}
			}
			if (itmMptPresetCallLookupsItem.RecordCount > 0){
				// Lookups are ordered by network and then calling-party number. An empty list is
				// not sorted.
				itmMptPresetCallLookupsItem.SortValuesByField("DSDBM_MPT_PRESET_CALL_LOOKUP_NETWORK_ID", "DSDBM_MPT_CALLING_PARTY_NUMBER");
			}
		}

        private enum DB38Items {
            MPT_Preset_Call_Lookup = 107,
		}
	}
}
