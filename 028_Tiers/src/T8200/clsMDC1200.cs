using System;
using System.Collections.Generic;
using ComVectorLib1;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Garteno.DataSchema;
using Garteno.Utilities;
using Garteno.XpaPublicInterface;
using TerminalSupportSoftwareResources.Properties;
using Tiers;
using Types;
using XpaCore;

namespace Tiers.T8200 {
	class clsMDC1200 {
		#region Event Handling

		/// <summary>
		/// Performs the form load processing that is common to all modes (add, copy, modify & view).
		/// </summary>
		/// <param name="objTier">a reference to the main routine calling this.</param>
		public void SetSequences(Itier objTier) {
			/* 
			 * Structure of sequences is perhaps a bit unusual but it was decided to 
			 * treat sequences as one entity which belongs to the network. Until Pre-sequences
			 * of MDC1200 is considered the flags at the moment are constructed with this
			 * convention in mind.
			 */
			string[] xStrSequenceType = new string[] { "DSDBM_MDC1200_ANI_SEQUENCE_HEX", "DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX" };
			int[] lngSequenceType = new int[] { 101, 106 };	//see enum cpcvnw_callSequenceType_t

			Iprovider oProvider = objTier.CurrentProvider;
			IdbItem pItem = oProvider.Items[147];
			IdbItem pNetworkItem = oProvider.Items[146];
			IdbField pSignallingIdField = pNetworkItem.Fields["DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID"];
			IdbField pItemNetworkIdField = pItem.Fields["DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID"];
			IdbField pItemSeqTypeField = pItem.Fields["DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE"];
			IdbField pItemSeqField = pItem.Fields["DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE"];
			//Emtpy the item
			pItem.EmptyItem(true); //There should always be at least one record
			//There should be atleast one record in this table
			pItem.AddRecord();
			//Go through each network in the current 
			//partition and determine which preset sequences
			//should be entered under the network. 
			//This will then give the GetSequences 
			//a basis for which sequences to run.
			for (int iNetworkIndex = 1; iNetworkIndex <= pNetworkItem.RecordCount; iNetworkIndex++) {
				//Construct the Hex to integer
				pNetworkItem.Fields["DSDBM_MDC1200_RADIO_ID"].set_ValueLong(iNetworkIndex, CommonGlobals.ConvertHexToNumericInteger(pNetworkItem.Fields["DSDBM_MDC1200_RADIO_ID_HEX"].get_ValueString(iNetworkIndex)));
				//the ani sequence of the current record and each of the emergency sequences 
				for (int j = 0; j < xStrSequenceType.Length; j++) {
					string xSequenceHex = pNetworkItem.Fields[xStrSequenceType[j]].get_ValueString(iNetworkIndex);
					// Only sequences that have a value get a preset record, so a blank ANI or
					// emergency entry leaves no row.
					if (!string.IsNullOrEmpty(xSequenceHex)) {
						int iTargetIndex = pItem.AddRecord();
						pItemNetworkIdField.set_ValueLong(iTargetIndex, pSignallingIdField.get_ValueLong(iNetworkIndex));
						// lngSequenceType is indexed in step with xStrSequenceType, so the two
						// arrays must stay the same length and order.
						pItemSeqTypeField.set_ValueLong(iTargetIndex, lngSequenceType[j]);
						pItemSeqField.set_ValueLong(iTargetIndex, CommonGlobals.ConvertHexToNumericInteger(xSequenceHex));
					}
				}
			}
		}

		/// <summary>
		/// Find out what network sequences have been assigned 
		/// to a particular network.
		/// </summary>
		public bool GetSequences(Itier objTier) {
			/*
			 * Get the preset sequences that are assigned to this network. 
			 */
			int[] lngItem = null;
			Iprovider pProvider = objTier.CurrentProvider;
			IdbItem pItem = pProvider.Items[147];
			IdbItem pNetworkItem = pProvider.Items[146];

			for (int i = 1; i <= pNetworkItem.RecordCount; i++) {
				// The hex fields are rebuilt from the numeric values and padded to four digits.
				// The sequence fields are cleared first, so a network with no presets shows
				// blanks.
				pNetworkItem.Fields["DSDBM_MDC1200_RADIO_ID_HEX"].set_ValueString(i, CommonGlobals.ConvertNumericToHex(pNetworkItem.Fields["DSDBM_MDC1200_RADIO_ID"].get_ValueLong(i), true).PadLeft(4,'0'));
				pNetworkItem.Fields["DSDBM_MDC1200_ANI_SEQUENCE_HEX"].set_ValueString(i, String.Empty);
				pNetworkItem.Fields["DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX"].set_ValueString(i, String.Empty);
				if (pItem.FindMatchesLong("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID", pNetworkItem.Fields["DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID"].get_ValueLong(i), ref lngItem)) {
					// If more than one preset of the same type belongs to a network, the last one
					// found is the one shown.
					foreach (int item in lngItem){
						switch ((cpcvnw_callSequenceType_t)pItem.Fields["DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE"].get_ValueLong(item)) {
							case cpcvnw_callSequenceType_t.cpcvnw_callSequenceType_ani:
								pNetworkItem.Fields["DSDBM_MDC1200_ANI_SEQUENCE_HEX"].set_ValueString(i, 
									CommonGlobals.ConvertNumericToHex(
										pItem.Fields["DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE"].get_ValueLong(item)
									, true).PadLeft(4,'0'));
								break;
							case cpcvnw_callSequenceType_t.cpcvnw_callSequenceType_emergency:
								pNetworkItem.Fields["DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX"].set_ValueString(i,
									CommonGlobals.ConvertNumericToHex(
										pItem.Fields["DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE"].get_ValueLong(item)
									, true).PadLeft(4, '0'));
								break;
						}
					}
				}
			}
			return true;
		}

		/// <summary>
		/// When the form loads this will add a signalling system id for the MDC1200 based network record. 
		/// </summary>
		public bool OnPostAddProcessing(Itier objTier) {
			//Find out what the next available NetworkSignalling Id will be. 
			int lngLatest = 1;
			VLong xAvailableNumbers = new VLong();
			xAvailableNumbers.Sorted = true;
			xAvailableNumbers.OptionBase = (CVOptBase)1; 
			//Go through the existing records and determine the next
			//record that should be available.
			Iprovider pProvider = objTier.CurrentProvider;
			IdbItem pItem = pProvider.Items[146];
			// The record just added is the last one and has no id yet, so it is left out of the
			// list of ids in use.
			xAvailableNumbers.Capacity = pItem.RecordCount - 1;
			for (int i = 1; i <= pItem.RecordCount - 1; i++) {
				xAvailableNumbers.Add(pItem.Fields["DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID"].get_ValueLong(i));
			}
			// The list is sorted ascending and 1-based. lngLatest moves up only while it equals
			// the next value, so it ends at the lowest unused id. For example, ids 1, 2, 4 give 3,
			// and duplicates are passed over.
			for (int j = 1; j <= xAvailableNumbers.Count; j++) {
				if (xAvailableNumbers[j] == lngLatest) {
					lngLatest++;
				}
			}
			// The new id is written to the last record, which is the one being added.
			pItem.Fields["DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID"].set_ValueLong(pItem.RecordCount, lngLatest);
			return true;
		}

		#endregion		

		#region Public Support Routines

		/// <summary>
		/// Determines whether the current MDC1200 can be deleted. An MDC1200 MUST 
		/// should not be deleted if it is being used in any networks. 
		/// </summary>
		public bool DeleteMDC1200(Itier objTier, int RecordNr) {
			Iprovider xProvider = objTier.CurrentProvider;
			// Deletion is refused as soon as any MDC1200 network refers to this system's
			// signalling id.
			for (int i = 1; i <= xProvider.get_Field("NetworkID").RecordCount; i++) {
				if (xProvider.get_Field("21.SignallingType").get_ValueLong(i) == (int)cpcvnw_networkSignallingType_t.NST_MDC1200) {
					if (xProvider.get_Field("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").get_ValueLong(RecordNr) == xProvider.get_Field("NetworkSignallingID").get_ValueLong(i)) {
						objTier.Messenger.MsgBox(Resources.ThisMdc1200SystemIsBeingUsedOnOneOrMoreNetworksAndCanNotBeDeleted, MsgBoxStyle.Exclamation);
						return false;
					}
				}
			}
			return true;
		}

		public bool ValidateMDC1200ANISequence(Itier objTier, int RecordNr, ref object Value) {
			/*Owing to the fact that when sequences get deleted in
			 * a channel object (all -1,UI="" etc) the network
			 * option seemed unnecessary at first**/
			string xSeq = Convert.ToString(Value);
			Iprovider xProvider = objTier.CurrentProvider;
			int lngNetworkSigSysId = xProvider.get_Field("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").get_ValueLong(RecordNr);
			// A blank ANI sequence is allowed unless a network on this system has emergency ANI
			// set to MDC1200.
			if (string.IsNullOrEmpty(xSeq)) {
				for (int i = 1; i <= xProvider.get_Field("NetworkID").RecordCount; i++) {
					if ((xProvider.get_Field("SignallingType").get_ValueLong(i) == (int)cpcvnw_networkSignallingType_t.NST_MDC1200) &&
							xProvider.get_Field("NetworkSignallingID").get_ValueLong(i) == lngNetworkSigSysId) {
						//If found and the emergency ANI is set to CPC_CAD_SIGNALLING_MDC1200
						if (xProvider.get_Field("EmCyclingANI").get_ValueLong(i) == (int)GartenoEnums.CPC_CAD_SIGNALLING.CPC_CAD_SIGNALLING_MDC1200) {
							string xMsg = Resources.IfYouWishToHaveAnEmptyAniSequenceYouMustFirstDisableEmergencyAni;
							objTier.Messenger.MsgBox(xMsg, MsgBoxStyle.Exclamation);
							return false; //go back and enter an ani sequence
						}
					}
				}

			}
			// A short entry is zero-padded to four digits, so "12" becomes "0012". Value is
			// written back so the screen shows the padded form.
			xSeq = xSeq.PadLeft(4, '0');
			//Update the screen
			Value = xSeq;
			return UpdateChangedSequence(objTier,"DSDBM_MDC1200_ANI_SEQUENCE_HEX",RecordNr, xSeq);
		}

		public bool ValidateMDC1200EmergencySequence(Itier objTier, int RecordNr, ref object Value) {
			/*Owing to the fact that when sequences get deleted in
			 * a channel object (all -1,UI="" etc) the network
			 * option seemed unnecessary at first**/
			string xSeq = Convert.ToString(Value);
			Iprovider xProvider = objTier.CurrentProvider;
			int lngNetworkSigSysId = xProvider.get_Field("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").get_ValueLong(RecordNr);
			// A blank emergency sequence is allowed unless a network on this system has an
			// emergency callout type other than none.
			if (string.IsNullOrEmpty(xSeq)) {
				for (int i = 1; i <= xProvider.get_Field("NetworkID").RecordCount; i++) {
					if ((xProvider.get_Field("SignallingType").get_ValueLong(i) == (int)cpcvnw_networkSignallingType_t.NST_MDC1200) &&
							xProvider.get_Field("NetworkSignallingID").get_ValueLong(i) == lngNetworkSigSysId) {
						//If found and an emergency callout type is set
						if (xProvider.get_Field("EmCalloutType").get_ValueLong(i) != (int)user_emergencyCalloutType_t.user_emergencyCalloutType_none) {
							string xMsg = Resources.IfYouWishToHaveAnEmptyEmergencySequenceYouMustFirstDisableEmergencyCalloutType;
							objTier.Messenger.MsgBox(xMsg, MsgBoxStyle.Exclamation);
							return false; //go back and enter an Em sequence
						}
					}
				}

			}
			// Zero-padded to four digits, the same as the ANI sequence, before references are
			// updated.
			xSeq = xSeq.PadLeft(4, '0');
			//Update the screen
			Value = xSeq;
			return UpdateChangedSequence(objTier, "DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX", RecordNr, xSeq);

		}

		public int FindMDC1200NetworkSequence(Itier objTier, string strSequence, int lngSigSysId, int lngEnum) {
			/*
			 * Types are weird on the enum side, conversions nec.
			 */
			cpcvnw_callSequenceType_t lngSequenceTypeMin = 0;
			cpcvnw_callSequenceType_t lngSequenceTypeMax = 0;
			int lngIndex = 0;
			int[] lngMatches = null;

			// An empty sequence never points at a preset, so callers get -1.
			if (string.IsNullOrEmpty(strSequence)) {
				return -1;
			} else if (StringType.StrCmp(strSequence, "", false) == 0) {
				return -1;
			}

			lngSequenceTypeMin = (cpcvnw_callSequenceType_t)lngEnum;
			// Picks the upper end of the type range searched for each call kind. Any other lngEnum
			// leaves the upper bound at 0.
			switch (lngSequenceTypeMin) {
				case cpcvnw_callSequenceType_t.cpcvnw_callSequenceType_ani:
					lngSequenceTypeMax = (cpcvnw_callSequenceType_t)105;
					break;
				case cpcvnw_callSequenceType_t.cpcvnw_callSequenceType_emergencyAck:
					lngSequenceTypeMax = (cpcvnw_callSequenceType_t)120;
					break;
				case cpcvnw_callSequenceType_t.cpcvnw_callSequenceType_emergency:
					lngSequenceTypeMax = (cpcvnw_callSequenceType_t)110;
					break;
			}
			Iprovider xProvider = objTier.CurrentProvider;
			IdbItem xItem = xProvider.Items[147];
			// The matching records carry type values between the requested call type and the upper
			// bound set above. With the ani type at 101 (as in SetSequences), the range is 101 to
			// 105.
			if (xItem.GetMatchingRecordsRangeLong("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE", (int)lngSequenceTypeMin, (int)lngSequenceTypeMax, ref lngMatches)) {
				foreach (int item in lngMatches) {
					lngIndex = item;
					if (xItem.Fields["DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID"].get_ValueLong(lngIndex) == lngSigSysId) {
						int lngSequenceDecimal = xItem.Fields["DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE"].get_ValueLong(lngIndex);
						if (CommonGlobals.ConvertHexToNumericInteger(strSequence) == lngSequenceDecimal) {
							//We have found the match, leave
							break;
						}
					}
					// Reset after every record that does not break out, so only a record that
					// matched both the system id and the sequence keeps its index; if the loop
					// ends without a match the result is -1.
					lngIndex = -1;
				}
			}
			// Turns the 1-based record number into the 0-based pointer that channels store; a
			// match in record 3 gives pointer 2. Not-found stays -1.
			if (lngIndex != -1) {
				lngIndex--;
			}
			return lngIndex;
		}

		public void UpdateChannelPresetSequencesPointers(Itier objTier) {
			Iprovider pProvider = objTier.CurrentProvider;
			IdbItem pChannelItem = pProvider.Items[5];
			IdbItem pNetworkItem = pProvider.Items[21];
			for (int i = 1; i <= pChannelItem.RecordCount; i++) {
				//First check if this is an MDC1200 channel
				int lngNetworkRec = pChannelItem.Fields["ChannelNetworkId"].get_ValueLong(i) + 1;
				if (pNetworkItem.Fields["SignallingType"].get_ValueLong(lngNetworkRec) == (int)cpcvnw_networkSignallingType_t.NST_MDC1200) {
					int lngNetworkSigSysId = pNetworkItem.Fields["NetworkSignallingID"].get_ValueLong(lngNetworkRec);
					// The signalling id is looked up to find the record number into the MDC1200
					// sequence fields.
					int lngNetworkSigSysRec = pProvider.get_Field("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").FindLong(lngNetworkSigSysId);
					string xSequenceHex = pProvider.get_Field("DSDBM_MDC1200_ANI_SEQUENCE_HEX").get_ValueString(lngNetworkSigSysRec);
					// When a sequence is blank, the channel's pointer is left as it was.
					if (!string.IsNullOrEmpty(xSequenceHex)) {
						pChannelItem.Fields["DSDBM_CHANNEL_ANI_CALL_POINTER"].set_ValueLong(i, FindMDC1200NetworkSequence(objTier, xSequenceHex, lngNetworkSigSysId, (int)cpcvnw_callSequenceType_t.cpcvnw_callSequenceType_ani));
					}
					xSequenceHex = pProvider.get_Field("DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX").get_ValueString(lngNetworkSigSysRec);
					if (!string.IsNullOrEmpty(xSequenceHex)) {
						pChannelItem.Fields["DSDBM_CHANNEL_EMERGENCY_CALL_POINTER"].set_ValueLong(i, FindMDC1200NetworkSequence(objTier, xSequenceHex, lngNetworkSigSysId, (int)cpcvnw_callSequenceType_t.cpcvnw_callSequenceType_emergency));
					}
				}
			}
		}

		/// <summary>
		/// Channel sequences are drop down boxes. They changed to show only items that 
		/// are relevant to the selected network. In addition blanks are inserted.
		/// </summary>
		public void GetSequencesComboItems(Itier objTier, string strUIID, int lngRec, List<string> xComboItems) {
			int lngNetworkSigSysId = TierSupport.gobjLocalTier.ChannelUtils.GetChannelSigSysId(objTier, lngRec, 5);
			//Which field is it?
			string xRequiredField = string.Empty;
			switch (strUIID.ToUpperInvariant()) {
				case "DSDBM_CHANNEL_ANI_SEQUENCE":
					xRequiredField = "DSDBM_MDC1200_ANI_SEQUENCE_HEX";
					break;
				case "DSDBM_CHANNEL_EMERGENCY_SEQUENCE":
					xRequiredField = "DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX";
					break;
			}
			Iprovider pProvider = objTier.CurrentProvider;
			//Find the network id
			int lngNetworkSigSysIdRec = pProvider.get_Field("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").FindLong(lngNetworkSigSysId);
			string xMdc1200Identifier = pProvider.get_Field("DSDBM_MDC1200_RADIO_ID_HEX").get_ValueString(lngNetworkSigSysIdRec);
			// Entries are added only when the channel has a signalling system. Entry 0 is then
			// blanked, which needs the list to hold at least one item already.
			if (lngNetworkSigSysId > 0) {
				string xSequence = pProvider.get_Field(xRequiredField).get_ValueString(lngNetworkSigSysIdRec);
				if (!string.IsNullOrEmpty(xSequence)) {
					xComboItems.Add(xSequence + xMdc1200Identifier);
				}
				xComboItems[0] = String.Empty;
			}
		}

		/// <summary>
		/// Checks whether the sequence was changed and if it was 
		/// and was used previously a message will be brought up 
		/// to inform the user that all refences will be changed.
		/// </summary>
		/// <param name="strUIID">
		/// The field name of the sequence enum
		/// </param>
		/// <param name="lngRec">
		/// The record nr being edited 
		/// </param>
		/// <param name="strNewVal">
		/// The new sequence hex
		/// </param>
		public bool UpdateChangedSequence(Itier objTier, string strUIID, int lngRec, string strNewVal) {
			string strOldSeqHex = String.Empty;
			int[] lngMatchesChannel = null;
			int[] lngMatchesDig2=null;
			//CheckChanged
			int lngCurrentMDC1200ID = objTier.CurrentProvider.get_Field("DSDBM_CURRENT_MDC1200_NR").get_ValueLong(1);
			string txtMDC1200_RADIO_ID_HEX = objTier.CurrentProvider.get_Field("DSDBM_MDC1200_RADIO_ID_HEX").get_ValueString(lngRec);
			string xOrigVal = objTier.CurrentProvider.get_Field(strUIID).get_ValueString(lngRec);
			//Calculate to Hex what the new value should be
			if (string.IsNullOrEmpty(xOrigVal)) {
				xOrigVal = "0000";
			}
			if (string.IsNullOrEmpty(strNewVal)) {
				strNewVal = "0000";
			}
			if (StringType.StrCmp(xOrigVal, strNewVal, false) != 0) {
				switch (strUIID) {
					case "DSDBM_MDC1200_ANI_SEQUENCE_HEX":
						strOldSeqHex = "DSDBM_CHANNEL_ANI_SEQUENCE";
						break;
					case "DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX":
						strOldSeqHex = "DSDBM_CHANNEL_EMERGENCY_SEQUENCE";
						break;
				}
				bool blnUserHasConfirmed = false;
				Iprovider xProvider = objTier.CurrentProvider;
				xOrigVal = xOrigVal + txtMDC1200_RADIO_ID_HEX;
				strNewVal = strNewVal + txtMDC1200_RADIO_ID_HEX;
				// Channel sequence values are the sequence hex followed by the unit identifier
				// hex. For example, "0012" + "00A1" is stored as "001200A1", so both the old and
				// new values are built the same way before searching.
				bool blnChannelFound = xProvider.Items[5].FindMatchesString(strOldSeqHex, xOrigVal, ref lngMatchesChannel);
				bool blnDig2Found = xProvider.Items[1123].FindMatchesString(strOldSeqHex, xOrigVal, ref lngMatchesDig2);
				if (blnChannelFound) {
					// blnUserHasConfirmed is shared by both tables, so the user is asked at most
					// once. A refusal on the channel table returns before the second table is
					// touched.
					if (!UpdateChannelSequences(objTier, xProvider.Items[5].Fields[strOldSeqHex], lngMatchesChannel, strNewVal, lngCurrentMDC1200ID, ref blnUserHasConfirmed, xOrigVal)) {
						return false;
					}
				}
				if (blnDig2Found) {
					if (!UpdateChannelSequences(objTier, xProvider.Items[1123].Fields[strOldSeqHex], lngMatchesDig2, strNewVal, lngCurrentMDC1200ID, ref blnUserHasConfirmed, xOrigVal)) {
						return false;
					}
				}
			}
			return true;
		}

		private bool UpdateChannelSequences(Itier objTier, IdbField objField, int[] lngMatches, string strNewVal, int lngCurrentMDC1200ID, ref bool blnUserHasConfirmed, string strOldVal) {
			bool blnOutcome = true;
			foreach (int item in lngMatches) {
				int lngSearchMode = 0;
				int lngValue = TierSupport.gobjLocalTier.ChannelUtils.GetChannelSigSysId(objTier, item, objField.ItemID, ref lngSearchMode);
				// Only entries whose channel resolves to the MDC1200 system being edited, found
				// through its signalling id, are rewritten. Channels on other systems that carry
				// the same string are left alone.
				if (lngValue == lngCurrentMDC1200ID && lngSearchMode==(int)NetworkSearchMode_t.eNetworkSearchSignalling) {
					if (!string.IsNullOrEmpty(strOldVal)) {
						//We want to inform the user that this was previously assigned to another entity
						if (!blnUserHasConfirmed) {
							string strMsg = Resources.UpdatingThisSequenceWillAlsoUpdateAllReferencesToThisSequenceDoYouWishToContinue;
							blnUserHasConfirmed = (objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.Yes);
						}
						if (!blnUserHasConfirmed) {
							blnOutcome = false;
							break;
						} else {
							objField.set_ValueString(item, strNewVal);
						}
					} else {
						objField.set_ValueString(item, strNewVal);
					}	
				}
			}
			return blnOutcome;
		}

		public bool DeletePresetsForNetwork(Itier objTier, int lngNetworkRec) {
			int[] lngMatches = null;
			// Both the channel table and table 1123 hold sequence references and are cleared for
			// the network.
			int[] lngItems ={ 5, 1123 }; //Items to search
			Iprovider xProvider = objTier.CurrentProvider;
			int lngNetworkId = xProvider.Items[21].Fields["NetworkIDTracker"].get_ValueLong(lngNetworkRec);
			foreach(int item in lngItems){
				IdbItem pItem = xProvider.Items[item];
				if (pItem.FindMatchesLong("ChannelNetworkIdUI", lngNetworkId, ref lngMatches)) {
					foreach (int match in lngMatches) {
						//Delete it
						pItem.Fields["DSDBM_CHANNEL_ANI_SEQUENCE"].set_ValueString(match, string.Empty);
						pItem.Fields["DSDBM_CHANNEL_EMERGENCY_SEQUENCE"].set_ValueString(match, string.Empty);
					}
				}
			}
			return true;
		}

		public bool OnChangeMDC1200RadioUnitId(Itier objTier, int RecordNr, ref object Value) {
			
			int[] lngMatchesChannel = null;
			int[] lngMatchesCadd2 = null;
			//Check that it has a value
			if (string.IsNullOrEmpty((string)Value)) {
				string xMsg = Resources.The_Tk0_MustHaveAValue;
				string xTitle = objTier.Messenger.GetFieldLabel("DSDBM_MDC1200_RADIO_ID_HEX");
				objTier.Messenger.MsgBox(xMsg, MsgBoxStyle.Exclamation, xTitle);
				return false;
			}
			
			//Check if it has actually changed
			string strNewVal = Convert.ToString(Value).PadLeft(4, '0');
			string xMDC1200_RADIO_ID_HEX_OLD = objTier.CurrentProvider.get_Field("DSDBM_MDC1200_RADIO_ID_HEX").get_ValueString(RecordNr);
			if (StringType.StrCmp(xMDC1200_RADIO_ID_HEX_OLD, strNewVal, false) != 0) {
				//Update any sequences for the corresponding signalling system that used the old one 
				Iprovider xProvider = objTier.CurrentProvider;
				int lngCurrentMDC1200ID = xProvider.get_Field("DSDBM_CURRENT_MDC1200_NR").get_ValueLong(1);
				string xANI_Seq = xProvider.get_Field("DSDBM_MDC1200_ANI_SEQUENCE_HEX").get_ValueString(RecordNr);
				// References are found by the old sequence plus the old identifier. Only those on
				// the current system get the new identifier appended.
				string xSearchANISeq = xANI_Seq + xMDC1200_RADIO_ID_HEX_OLD;
				bool blnChannelFound = xProvider.Items[5].FindMatchesString("DSDBM_CHANNEL_ANI_SEQUENCE", xSearchANISeq, ref lngMatchesChannel);
				bool blnCadd2Found = xProvider.Items[1123].FindMatchesString("DSDBM_CHANNEL_ANI_SEQUENCE", xSearchANISeq, ref lngMatchesCadd2);
				//Change both channel and Cadd2 sequences
				if (blnChannelFound) {
					foreach (int item in lngMatchesChannel) {
						int lngSigSysId = TierSupport.gobjLocalTier.ChannelUtils.GetChannelSigSysId(objTier, item, 5);
						if (lngCurrentMDC1200ID == lngSigSysId) {
							xProvider.Items[5].Fields["DSDBM_CHANNEL_ANI_SEQUENCE"].set_ValueString(item, xANI_Seq + Convert.ToString(Value).PadLeft(4, '0'));
						}
					}
				}
				if (blnCadd2Found) {
					foreach (int item in lngMatchesCadd2) {
						int lngSigSysId = TierSupport.gobjLocalTier.ChannelUtils.GetChannelSigSysId(objTier, item, 1123);
						if (lngCurrentMDC1200ID == lngSigSysId) {
							xProvider.Items[1123].Fields["DSDBM_CHANNEL_ANI_SEQUENCE"].set_ValueString(item, xANI_Seq + strNewVal);
						}
					}
				}
				//Change emergency too
				string xEmergencyHex = xProvider.get_Field("DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX").get_ValueString(RecordNr);
				//search emergency
				xSearchANISeq = xEmergencyHex + xMDC1200_RADIO_ID_HEX_OLD;
				blnChannelFound = xProvider.Items[5].FindMatchesString("DSDBM_CHANNEL_EMERGENCY_SEQUENCE", xSearchANISeq, ref lngMatchesChannel);
				blnCadd2Found = xProvider.Items[1123].FindMatchesString("DSDBM_CHANNEL_EMERGENCY_SEQUENCE", xSearchANISeq, ref lngMatchesCadd2);
				//Change both channel and Dig2 sequences
				if (blnChannelFound) {
					foreach (int item in lngMatchesChannel) {
						int lngSigSysId = TierSupport.gobjLocalTier.ChannelUtils.GetChannelSigSysId(objTier, item, 5);
						if (lngCurrentMDC1200ID == lngSigSysId) {
							xProvider.Items[5].Fields["DSDBM_CHANNEL_EMERGENCY_SEQUENCE"].set_ValueString(item, xEmergencyHex + Convert.ToString(Value).PadLeft(4, '0'));
						}
					}
				}
				if (blnCadd2Found) {
					foreach (int item in lngMatchesCadd2) {
						int lngSigSysId = TierSupport.gobjLocalTier.ChannelUtils.GetChannelSigSysId(objTier, item, 1123);
						if (lngCurrentMDC1200ID == lngSigSysId) {
							xProvider.Items[1123].Fields["DSDBM_CHANNEL_EMERGENCY_SEQUENCE"].set_ValueString(item, xEmergencyHex + strNewVal);
						}
					}
				}
			}
			// The padded identifier is written back to the field.
			Value = strNewVal;
			return true;
		}

		#endregion		
	}
}
