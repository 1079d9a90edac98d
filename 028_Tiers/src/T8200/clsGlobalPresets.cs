/*
 * Manages address book entries that are stored as records of a global-presets item. It checks
 * edits made in the grid, fills the choices for combo cells, and keeps the editable "virtual"
 * columns (zone, channel or group number, status text, burst strings and the combined call
 * sequence) in step with the raw tables they come from. LoadVirtualFields turns fixed-format
 * selcall, DTMF patch and DTMF channel preset records into those columns, and
 * WriteVirtualValuesToRaw rebuilds the raw records from them. UpdateRecordNumbers,
 * PopulateNameAlphaLabels and PopulateCallerIdLookup then relink the label and caller ID tables
 * through zero-based references. The class keeps no state besides a constant, and its validators
 * ask the user through the tier's Messenger before resetting signalling to none or deleting
 * entries, clearing any function key that calls a deleted entry by name.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using ComVectorLib1;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using Tiers.T8100;
using Types;
using XpaCore;

namespace Tiers.T8200
{
	public class clsGlobalPresets
	{
		private const string cBURST_SEPARATOR = "-";

		/// <summary>
		/// Tiers that CommonGlobals.IsTriModeProgTier accepts use the tri-mode presets item, and
		/// other tiers use the TM item. The Iprovider and Itier overloads below come back to this
		/// one through the provider's TierName, so GetGlobalPresetsItem follows the same choice.
		/// </summary>
		public dsdbm_items_main GetGlobalPresetsItemNumber(string tierName)
		{
			if (XpaCore.CommonGlobals.IsTriModeProgTier(tierName)) {
				return dsdbm_items_main.D3_0_DSDBM_GLOBAL_PRESETS_TRI_MODE;
			}
			else {
				return dsdbm_items_main.D3_0_DSDBM_GLOBAL_PRESETS_TM;
			}
		}

		public dsdbm_items_main GetGlobalPresetsItemNumber(Iprovider provider)
		{
			return GetGlobalPresetsItemNumber(provider.TierName);
		}

		public dsdbm_items_main GetGlobalPresetsItemNumber(Itier tier)
		{
			return GetGlobalPresetsItemNumber(tier.CurrentProvider);
		}

		/// <summary>
		/// Casts the chosen enum value to the int index that the provider's Items collection takes.
		/// </summary>
		public IdbItem GetGlobalPresetsItem(Iprovider provider)
		{
			return provider.Items[(int)GetGlobalPresetsItemNumber(provider)];
		}

		public IdbItem GetGlobalPresetsItem(Itier tier)
		{
			return GetGlobalPresetsItem(tier.CurrentProvider);
		}

		/// <summary>
		/// Reads the stored number from a 1-based record as a long and casts it straight to the
		/// enum. C# does not range-check such a cast, so a stored number outside the enum reaches
		/// the default branch of the switches that test the result.
		/// </summary>
		public pscmgp_globalPresetsChannelType_t GetGlobalPresetChannelType(IdbItem item, int recordNumber)
		{
			return (pscmgp_globalPresetsChannelType_t)item.Fields["DSDBM_GLOBAL_PRESET_CHANNEL_TYPE"].get_ValueLong(recordNumber);
		}

		/// <summary>
		/// Works like the channel-type read: the signalling-type column at the 1-based record is
		/// cast to the enum, and callers compare the result with the CVGP_* members.
		/// </summary>
		public pscvgp_globalPresetsSignallingType_t GetGlobalPresetSignallingType(IdbItem item, int recordNumber)
		{
			return (pscvgp_globalPresetsSignallingType_t)(item.Fields["DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE"].get_ValueLong(recordNumber));
		}

		/// <summary>
		/// Returns false and shows a message when another record already carries strValue.
		/// Otherwise it renames the function-key references and returns true. lngRecordNr is the
		/// record being edited, and the uniqueness scan skips it.
		/// </summary>
		public bool ValidateNameLabel(Itier objTier, string strValue, int lngRecordNr)
		{
			IdbField strNameFld = GetGlobalPresetsItem(objTier).Fields["DSDBM_GLOBAL_PRESET_NAME"];

			// The binary comparison is case-sensitive, so "Base" and "base" count as different
			// names. Because the edited record is excluded, keeping a name unchanged passes.
			// Example: with names {1:"A", 2:"B"}, changing record 2 to "A" fails on record 1.
			for (int recordNumberLoop = 1; recordNumberLoop <= strNameFld.RecordCount; recordNumberLoop++) {
				if (Strings.StrComp((string)strNameFld.get_ValueString(recordNumberLoop), strValue, Microsoft.VisualBasic.CompareMethod.Binary) == 0 && recordNumberLoop != lngRecordNr) {
					string message = TerminalSupportSoftwareResources.Properties.Resources.TheNameMustBeUniqueWithinThisGrid;
					objTier.Messenger.MsgBox(message, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
					return false;
				}
			}

			// Function keys refer to the preset by its name, so keep them in step with the new name.
			foreach (Garteno.DataSchema.Torso.FunctionKeyAction action in Garteno.DataSchema.ProviderExtensions.Torso(objTier.CurrentProvider).DSDBM_FUNCTION_KEYS_UI.AllActions) {
				if (action.Action == pcapps_functionKey_t.AKA_CALL_GLOBAL_PRESET) {
					string presetName = action.Parameter1;
					// The field still holds the name from before the edit, so this validation must
					// run before the grid stores strValue; after the store, keys holding the old
					// name would no longer be found. Example: renaming "Depot" to "Yard" rewrites
					// every AKA_CALL_GLOBAL_PRESET key whose Parameter1 is "Depot".
					string oldValue = strNameFld.get_ValueString(lngRecordNr);
					if (presetName == oldValue) {
						action.Parameter1 = strValue;
					}
				}
			}

			return true;
		}

		/// <summary>
		/// Validates a new channel or group number for a record. If the entry has signalling, the
		/// user must agree to reset it before anything changes. UpdateNetworkId then looks up the
		/// channel for the stored zone plus lngValue and stores that channel's network id; its
		/// result is the return value.
		/// </summary>
		public bool ValidateChanGroup(Itier objTier, int lngValue, int lngRecordNumber)
		{
			bool blnRet = false;
			string message = string.Empty;
			IdbItem globalPresets = GetGlobalPresetsItem(objTier);
			pscmgp_globalPresetsChannelType_t channelType = GetGlobalPresetChannelType(globalPresets, lngRecordNumber);
			MsgBoxResult clickResult;

			// The prompt text depends on whether the entry points at a scan group or a channel,
			// but both prompts offer to reset signalling to none.
			if (EntryHasSignalling(globalPresets, lngRecordNumber)) {
				if (channelType == pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_SCAN_GROUP) {
					message = TerminalSupportSoftwareResources.Properties.Resources.ChangingGroupsWillResetSignallingForThisAddressBookEntryToNone_Tk0_DoYouWantToContinue;
				}
				else {
					message = TerminalSupportSoftwareResources.Properties.Resources.ChangingChannelsWillResetSignallingForThisAddressBookEntryToNone_Tk0_DoYouWantToContinue;
				}
				clickResult = objTier.Messenger.MsgBox(message, MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Information, System.Environment.NewLine);
				blnRet = (Microsoft.VisualBasic.MsgBoxResult)clickResult == Microsoft.VisualBasic.MsgBoxResult.Yes;
				if (blnRet) {
					// The reset happens before the network lookup, so signalling stays cleared
					// even if the lookup below returns false.
					ResetSignallingToNone(globalPresets, lngRecordNumber);
				}
				else {
					// Answering No returns false and leaves the record untouched.
					return blnRet;
				}
			}
			else {
				blnRet = true;
			}

			// The zone is not being edited here, so the stored zone is paired with the incoming
			// number lngValue for the lookup.
			int channelZone = globalPresets.Fields["DSDBM_GLOBAL_PRESET_ZONE"].get_ValueLong(lngRecordNumber);
			return UpdateNetworkId(objTier, channelZone, lngValue, channelType, globalPresets, lngRecordNumber);
		}

		/// <summary>
		/// Finds the channel behind a zone and a channel or group number, and writes that channel's
		/// network id into DSDBM_GLOBAL_PRESET_NETWORK_ID of lngRecordNr. It returns false and
		/// leaves the field alone when a channel-type entry has no matching channel, or when the
		/// type is not channel, current or scan group.
		/// </summary>
		public bool UpdateNetworkId(Itier objTier, int lngZoneId, int lngChanGroupNum, pscmgp_globalPresetsChannelType_t eChannelType, IdbItem globalPresets, int lngRecordNr)
		{
			int channelId = 0;
			IdbItem channelItems = objTier.CurrentProvider.Items[(int)dsdbm_items_main.D3_0_DSDBM_CHANNEL_TM];
			// Find channel

			int channelTableRecord;
			switch (eChannelType) {
				case pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_CHANNEL:
				case pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_CURRENT:
					// Channel and current types look up the zone and channel-number pair in
					// D3_0_DSDBM_CHANNEL_TM. A result of 0 is treated as no match; otherwise the
					// matching record's ChannelIDTracker becomes the channel id.
					channelTableRecord = channelItems.FindMatch(
						new[] { "ZoneID", "DSDBM_CHANNEL_CHANNEL_NUMBER" },
						new object[] { lngZoneId, lngChanGroupNum });
					if (channelTableRecord == 0) {
						return false;
					}
					channelId = channelItems.Fields["ChannelIDTracker"].get_ValueLong(channelTableRecord);
					break;
				case pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_SCAN_GROUP:
					// Scan groups resolve through ChannelIDForGroup. It returns either the group's
					// preset Tx channel or its first member's channel, and throws
					// ArgumentOutOfRangeException when the zone and group pair is in neither scan
					// group item.
					channelId = ChannelIDForGroup(objTier, lngChanGroupNum, lngZoneId);
					break;
				// Other channel types, tri-mode among them, have no channel to take a network id
				// from.
				default:
					return false;
			}
			// NetworkIdOfChannel maps the channel id to its network record and reads
			// NetworkIDTracker from that record.
			int netId = NetworkIdOfChannel(channelId, objTier);
			globalPresets.Fields["DSDBM_GLOBAL_PRESET_NETWORK_ID"].set_ValueLong(lngRecordNr, netId);
			return true;
		}

		/// <summary>
		/// Runs three passes over the presets and returns false as soon as the user declines or a
		/// blocking case is found. Pass one clears bad signalling, pass two deletes current-channel
		/// entries that lack both status and sequence, and pass three turns patch entries without a
		/// patch sequence into selcall entries. The grid is refreshed afterwards. Changes made in
		/// earlier passes remain when a later pass returns false.
		/// </summary>
		public bool FinalValidation(Itier objTier)
		{
			string message = string.Empty;
			IdbItem globalPresets = objTier.CurrentProvider.Items[(int)dsdbm_items_main.D3_0_DSDBM_GLOBAL_PRESETS_TM];
			bool signallingIncorrect = false;

			// Pass one runs forward because it only edits fields. The user is asked once, on the
			// first failing record; after a Yes, signallingIncorrect suppresses further prompts
			// and later failing records are reset without asking.
			for (int recordNr = 1; recordNr <= globalPresets.RecordCount; recordNr++) {
				if (!SignallingCorrect(globalPresets, recordNr, objTier)) {
					if (!signallingIncorrect) {
						message = TerminalSupportSoftwareResources.Properties.Resources.OneOrMoreAddressBookEntriesHaveASignallingTypeSetButNoNewStatusOrAnIncorrectSequence_Tk0_DoYouWantTo;
						if ((Microsoft.VisualBasic.MsgBoxResult)objTier.Messenger.MsgBox(message, MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Information, System.Environment.NewLine) != Microsoft.VisualBasic.MsgBoxResult.Yes)
							return false;
						signallingIncorrect = true;
					}
					// The reset sets the type to NONE and empties the call sequence and the
					// virtual status, so SignallingCorrect returns true for this record
					// afterwards. The burst fields are left as they are.
					globalPresets.Fields["DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE"].set_ValueLong(recordNr, (int)pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_NONE);
					globalPresets.Fields["DSDBM_GLOBAL_PRESET_CALL_SEQUENCE"].set_ValueString(recordNr, string.Empty);
					globalPresets.Fields["DSDBM_GLOBAL_PRESET_STATUS_VALUE_VIRTUAL"].set_ValueString(recordNr, string.Empty);
				}
			}

			signallingIncorrect = false;
			// Pass two counts down from the last record because DeleteRecord renumbers the records
			// after the deleted one; counting down keeps the indexes still to be visited valid.
			// signallingIncorrect is reused here as the asked-once flag.
			for (int recordNr = globalPresets.RecordCount; recordNr >= 1; recordNr -= 1) {
				if (!ChannelTypeCorrect(globalPresets, recordNr)) {
					if (!signallingIncorrect) {
						// When the D2_4_OPFLEET_GENERIC item exists, nothing is deleted here: the
						// user is told to correct the entries, and validation fails.
						if (objTier.CurrentProvider.Items.Exists((int)dsdbm_items_main.D2_4_OPFLEET_GENERIC)) {
							objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.OneOrMoreAddressBookEntriesHaveTheChannelTypeSetToCurrentButNoNewStatusOrSequencePleaseFix, MsgBoxStyle.Exclamation);
							return false;
						}
						else {
							message = TerminalSupportSoftwareResources.Properties.Resources.OneOrMoreAddressBookEntriesHaveTheChannelTypeSetToCurrentButNoNewStatusOrSequence_Tk0_DoYouWantToDel;
							if ((Microsoft.VisualBasic.MsgBoxResult)objTier.Messenger.MsgBox(message, MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Information, System.Environment.NewLine) != Microsoft.VisualBasic.MsgBoxResult.Yes)
								return false;
							signallingIncorrect = true;
						}
					}
					// Function keys are matched by the preset's name, which DeleteFKeysUsingGP
					// reads at this record number, so it must run before the record is deleted.
					DeleteFKeysUsingGP(objTier, recordNr);
					globalPresets.DeleteRecord(recordNr);
				}
			}

			signallingIncorrect = false;
			// Pass three also counts down. A patch entry with no patch sequence blocks validation
			// if it also has no status. If it has a status, it is switched to selcall after a
			// single confirmation.
			for (int recordNr = globalPresets.RecordCount; recordNr >= 1; recordNr -= 1) {
				if (!PatchCorrect(globalPresets, recordNr)) {
					if (string.IsNullOrEmpty(globalPresets.Fields["DSDBM_GLOBAL_PRESET_STATUS_VALUE_VIRTUAL"].get_ValueString(recordNr))) {
						objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.OneOrMoreAddressBookEntriesHaveTheSignallingTypeSetToPatchButNoSequence, MsgBoxStyle.Information);
						return false;
					}
					else {
						if (!signallingIncorrect) {
							message = TerminalSupportSoftwareResources.Properties.Resources.ThereIsAnErrorWithOneOrMoreAddressBookEntriesTheSignallingTypeMustBeSelcallIfThereIsAStatusSelectedA;
							if ((Microsoft.VisualBasic.MsgBoxResult)objTier.Messenger.MsgBox(message, MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Information) != Microsoft.VisualBasic.MsgBoxResult.Yes)
								return false;
							signallingIncorrect = true;
						}

						// Only the type changes here. The status is kept, so the entry becomes a
						// selcall entry carrying that status.
						globalPresets.Fields["DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE"].set_ValueLong(recordNr, (int)pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_SELCALL);
					}
				}
			}

			// This causes the OpFleet Address Book to update if it is visible.
			bool updateState = objTier.CurrentProvider.UpdateUIOnFieldChange;
			// The flag is forced on for the refresh and restored in finally, so even an exception
			// from RefreshGridByUIID leaves the provider's setting as the caller had it.
			try {
				objTier.CurrentProvider.UpdateUIOnFieldChange = true;
				objTier.Messenger.RefreshGridByUIID("DSDBM_GLOBAL_PRESET_NAME");
			}
			finally {
				objTier.CurrentProvider.UpdateUIOnFieldChange = updateState;
			}
			return true;
		}

		/// <summary>
		/// Detaches function keys from a preset before the preset is removed: each
		/// AKA_CALL_GLOBAL_PRESET action whose parameter equals the preset's name becomes AKA_NONE
		/// with parameter "0". The name is read through the provider's field lookup by UI id at
		/// lngGPRecordNr, so callers invoke this before DeleteRecord.
		/// </summary>
		private void DeleteFKeysUsingGP(Itier objTier, int lngGPRecordNr)
		{
			string oldValue = objTier.CurrentProvider.get_Field("DSDBM_GLOBAL_PRESET_NAME").get_ValueString(lngGPRecordNr);

			foreach (Garteno.DataSchema.Torso.FunctionKeyAction action in Garteno.DataSchema.ProviderExtensions.Torso(objTier.CurrentProvider).DSDBM_FUNCTION_KEYS_UI.AllActions) {
				if (action.Action == pcapps_functionKey_t.AKA_CALL_GLOBAL_PRESET && action.Parameter1 == oldValue) {
					action.Action = pcapps_functionKey_t.AKA_NONE;
					action.Parameter1 = "0";
				}
			}
		}

		/// <summary>
		/// An entry with signalling type NONE is correct. Any other type needs a status or a call
		/// sequence, and its bursts must then fit the signal system's format as judged by
		/// SequenceIncorrect. Example: a selcall entry with an empty status and an empty sequence
		/// returns false.
		/// </summary>
		public bool SignallingCorrect(IdbItem globalPresetsItem, int recordNumber, Itier tier)
		{
			if (globalPresetsItem.Fields["DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE"].get_ValueLong(recordNumber) == (int)pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_NONE) {
				return true;
			}

			string statusVirtual = globalPresetsItem.Fields["DSDBM_GLOBAL_PRESET_STATUS_VALUE_VIRTUAL"].get_ValueString(recordNumber);
			string callSequence = globalPresetsItem.Fields["DSDBM_GLOBAL_PRESET_CALL_SEQUENCE"].get_ValueString(recordNumber);
			if (string.IsNullOrEmpty(statusVirtual) && string.IsNullOrEmpty(callSequence)) {
				return false;
			}

			if (SequenceIncorrect(globalPresetsItem, recordNumber, tier)) {
				return false;
			}
			return true;
		}

		/// <summary>
		/// Returns true when a selcall entry's stored bursts do not match what the Tx format of its
		/// signal system requires. It returns false, meaning nothing to object to, for an empty
		/// call sequence, a non-selcall type, or a signal system missing from the table. The method
		/// is virtual, so a subclass can replace the rule.
		/// </summary>
		public virtual bool SequenceIncorrect(IdbItem objItemGlobalPresets, int lngGPRecordNr, Itier objTier)
		{
			bool rxRequired = false;
			bool callerIDRequired = false;

			// The binary comparison with "" means an empty call sequence leaves nothing to check.
			if (Strings.StrComp((string)objItemGlobalPresets.Fields["DSDBM_GLOBAL_PRESET_CALL_SEQUENCE"].get_ValueString(lngGPRecordNr), "", Microsoft.VisualBasic.CompareMethod.Binary) == 0) {
				return false;
			}

			pscvgp_globalPresetsSignallingType_t signallingType = GetGlobalPresetSignallingType(objItemGlobalPresets, lngGPRecordNr);
			if (signallingType != pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_SELCALL)
				return false;

			//Get the Txformat of the Signal System
			int signalSystemID = SigSysOfRecord(objItemGlobalPresets, lngGPRecordNr, objTier);
			// FindRecNumOfId searches SignalSystemId with 1-based numbering. A -1 result, which
			// this check treats as not found, makes the sequence count as acceptable.
			int sigSysRec = objTier.CurrentProvider.Items[(int)dsdbm_items_main.D3_0_DSDBM_SIGNAL_SYSTEMS_TM].FindRecNumOfId("SignalSystemId", signalSystemID, CVOptBase.optBaseOne);
			if (sigSysRec == -1) {
				return false;
			}

			// Get flags indicating which bursts should be used.
			string calcdTxformat = objTier.CurrentProvider.Items[(int)dsdbm_items_main.D3_0_DSDBM_SIGNAL_SYSTEMS_TM].Fields["DerivedTxFormat"].get_ValueString(sigSysRec);
			// Letters in the derived format mark bursts: B pairs with the repeater burst and C
			// with the caller ID burst, matching the letters SelcallSequence uses. An empty format
			// leaves both flags false, so both bursts must then be empty.
			if (!string.IsNullOrEmpty(calcdTxformat)) {
				// Rx burst required if there is a rx burst.
				rxRequired = !(Strings.InStr(1, calcdTxformat, "B", Microsoft.VisualBasic.CompareMethod.Binary) == 0);
				// Caller ID required unless there are zero caller IDs.
				callerIDRequired = !(Strings.InStr(1, calcdTxformat, "C", Microsoft.VisualBasic.CompareMethod.Binary) == 0);
			}

			//Get the Burst Sequence Fields
			string burstBeat1 = objItemGlobalPresets.Fields["RepeaterBurstSeq"].get_ValueString(lngGPRecordNr);
			string burstBeat2 = objItemGlobalPresets.Fields["TXCallBurstSeq"].get_ValueString(lngGPRecordNr);
			string burstBeat3 = objItemGlobalPresets.Fields["CallerIDBurstSeq"].get_ValueString(lngGPRecordNr);

			// Are the bursts as required? If there is a Rx burst, then it 
			// needs to be set. If it is not set, then it should be cleared.
			if (rxRequired) {
				// Each optional burst must be present exactly when its letter is in the format.
				// Example: format "B-R" with an empty RepeaterBurstSeq returns true at once, and
				// format "R" with a leftover CallerIDBurstSeq also returns true.
				if (string.IsNullOrEmpty(burstBeat1))
					return true;
			}
			else if (!string.IsNullOrEmpty(burstBeat1))
				return true;
			// Repeat the same logic for the Caller ID.
			if (callerIDRequired) {
				if (string.IsNullOrEmpty(burstBeat3))
					return true;
			}
			else if (!string.IsNullOrEmpty(burstBeat3))
				return true;

			// TxCall is required.
			if (string.IsNullOrEmpty(burstBeat2))
				return true;
			// Reaching this point means the repeater and caller ID bursts agree with the format
			// and a TX call burst is set.
			return false;
		}

		/// <summary>
		/// Flags an entry of channel type CURRENT whose virtual status and call sequence are both
		/// empty; entries of other types pass. FinalValidation deletes the records for which this
		/// returns false.
		/// </summary>
		private bool ChannelTypeCorrect(IdbItem objItemGlobalPresets, int lngRecordNr)
		{
			if (GetGlobalPresetChannelType(objItemGlobalPresets, lngRecordNr) == pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_CURRENT) {
				string strStatus = objItemGlobalPresets.Fields["DSDBM_GLOBAL_PRESET_STATUS_VALUE_VIRTUAL"].get_ValueString(lngRecordNr);
				string strSelcall = objItemGlobalPresets.Fields["DSDBM_GLOBAL_PRESET_CALL_SEQUENCE"].get_ValueString(lngRecordNr);
				// The non-short-circuit & evaluates both comparisons, but the result is the same
				// as with &&: both strings must be empty.
				if (Strings.StrComp(strStatus, "", Microsoft.VisualBasic.CompareMethod.Binary) == 0 & Strings.StrComp(strSelcall, "", Microsoft.VisualBasic.CompareMethod.Binary) == 0) {
					return false;
				}
			}
			return true;
		}

		/// <summary>
		/// A patch entry fails when DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE is empty. Line capture and
		/// line release are not checked, and other signalling types pass.
		/// </summary>
		private bool PatchCorrect(IdbItem objItemGlobalPresets, int lngRecordNr)
		{
			if (objItemGlobalPresets.Fields["DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE"].get_ValueLong(lngRecordNr) == (int)pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_PATCH) {
				string strSelcall = objItemGlobalPresets.Fields["DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE"].get_ValueString(lngRecordNr);
				if (string.IsNullOrEmpty(strSelcall)) {
					return false;
				}
			}
			return true;
		}

		/// <summary>
		/// Copies one alpha label's text into the name of the preset it refers to.
		/// DSDBM_ALPHA_LABEL_REF_ITEM_ID holds a zero-based preset number, so adding one gives the
		/// 1-based record: a reference of 4 writes into preset record 5.
		/// </summary>
		public void AddNameLabelToRaw(IdbItem objItemAlphaLabels, Iprovider objProvider, int lngSourceRecordNr)
		{
			//Initialise variables
			string strAlphaLabel = objItemAlphaLabels.Fields["DSDBM_ALPHA_LABEL_LABEL"].get_ValueString(lngSourceRecordNr);
			int globalPresetRef = objItemAlphaLabels.Fields["DSDBM_ALPHA_LABEL_REF_ITEM_ID"].get_ValueLong(lngSourceRecordNr) + 1;

			objProvider.Items[(int)dsdbm_items_main.D3_0_DSDBM_GLOBAL_PRESETS_TM].Fields["DSDBM_GLOBAL_PRESET_NAME"].set_ValueString(globalPresetRef, strAlphaLabel);
		}

		/// <summary>
		/// Gives the last preset record a default name. The record number is formatted into the
		/// Address_Tk0_ resource to make a starting label. AlphaLabelUtil.GetNewLabel receives that
		/// label, both resource strings and the name field, and its result is written as the name.
		/// The method returns true unconditionally.
		/// </summary>
		public bool SetName(Iprovider objProvider, Itier objTier)
		{
			IdbItem itemGlobalPresets = GetGlobalPresetsItem(objProvider);

			// Set default address book name
			string resultsentMessage = TerminalSupportSoftwareResources.Properties.Resources.Address_Tk0_;
			string labeltoMessage = TerminalSupportSoftwareResources.Properties.Resources.Add_Tk0_;
			// RecordCount serves as the new record's number, so this must be called after the
			// record has been appended: with 6 records, record 6 is named using 6.
			int newRecordNumber = itemGlobalPresets.RecordCount;

			string defaultLabel = string.Format(resultsentMessage, newRecordNumber);
			string candidateLabel = TierSupport.gobjLocalTier.AlphaLabelUtil.GetNewLabel(newRecordNumber, itemGlobalPresets, defaultLabel, "DSDBM_GLOBAL_PRESET_NAME", resultsentMessage, labeltoMessage, newRecordNumber);
			objProvider.get_Field("DSDBM_GLOBAL_PRESET_NAME").set_ValueString(newRecordNumber, candidateLabel);

			return true;
		}

		/// <summary>
		/// Rebuilds each preset's DSDBM_GLOBAL_PRESET_REF_ITEM_ID from the GlobalPresetRecord
		/// back-pointers kept in the raw selcall, patch and DTMF channel preset records. Because
		/// the selcall and DTMF references come from the raw record's position, they must be
		/// rebuilt whenever those records move.
		/// </summary>
		public void UpdateRecordNumbers(Itier objTier)
		{
			IdbItem itemGlobalPresets = objTier.CurrentProvider.Items[(int)dsdbm_items_main.D3_0_DSDBM_GLOBAL_PRESETS_TM];
			int[] itemsToUpdate = {
        (int)dsdbm_items_main.D3_0_DSDBM_FIXED_FORMAT_SELCALLS_TM,
        (int)dsdbm_items_main.D3_0_DSDBM_DTMF_PATCH_SEQUENCES_TM,
        (int)dsdbm_items_main.D3_0_DSDBM_DTMF_CHANNEL_PRESETS_TM
      };

			foreach (int loopvar_itemNumber in itemsToUpdate) {
				IdbItem rawItem = objTier.CurrentProvider.Items[loopvar_itemNumber];
				for (int rawRecord = 1; rawRecord <= rawItem.RecordCount; rawRecord++) {
					// GlobalPresetRecord holds the owning preset's 1-based record number. A value
					// of 0 marks a raw record that belongs to no preset, and it is skipped.
					int presetId = rawItem.Fields["GlobalPresetRecord"].get_ValueLong(rawRecord);
					if (presetId > 0) {
						if (loopvar_itemNumber == (int)dsdbm_items_main.D3_0_DSDBM_DTMF_PATCH_SEQUENCES_TM) {
							// Patch references do not depend on the patch record's position:
							// preset record 3 gets (3 - 1) + 121 = 123 wherever its patch record
							// sits.
							itemGlobalPresets.Fields["DSDBM_GLOBAL_PRESET_REF_ITEM_ID"].set_ValueLong(presetId, (presetId - 1) + 121);
						}
						else {
							// Selcall and DTMF channel preset references are the raw record's
							// zero-based position, so raw record 5 gives 4. When several raw
							// records point at one preset, the last one visited wins.
							itemGlobalPresets.Fields["DSDBM_GLOBAL_PRESET_REF_ITEM_ID"].set_ValueLong(presetId, rawRecord - 1);
						}
					}
				}
			}
		}

		/// <summary>
		/// Appends one alpha label per preset and links the labels into a circular, doubly linked
		/// list by zero-based label number. It then points each preset's selcall or patch record at
		/// its label. Nothing happens when the D2_4_OPFLEET_GENERIC item exists.
		/// </summary>
		public void PopulateNameAlphaLabels(Itier objTier)
		{
			Iprovider objProvider = objTier.CurrentProvider;
			IdbItem itemGlobalPresets = objTier.CurrentProvider.Items[(int)dsdbm_items_main.D3_0_DSDBM_GLOBAL_PRESETS_TM];
			IdbItem itemAlphaLabels = objProvider.Items[(int)dsdbm_items_main.D2_4_OPFLEET_ALPHA_LABELS];

			int lngFirstRecNum = -1;
			int lngPrevRecNum = -1;

			if (objTier.CurrentProvider.Items.Exists((int)dsdbm_items_main.D2_4_OPFLEET_GENERIC)) {
				return;
			}

			for (int recordNr = 1; recordNr <= itemGlobalPresets.RecordCount; recordNr++) {
				// AddRecord returns the 1-based number of the appended label; the stored id and
				// the links use that number minus one.
				int newAlphaRecord = itemAlphaLabels.AddRecord();
				if (lngFirstRecNum == -1) {
					lngFirstRecNum = newAlphaRecord;
					// The zero-based number of the first label added is written into record 8 of
					// DSDBM_GLOBAL_LIST_POINTER.
					objProvider.Items[(int)dsdbm_items_main.D2_4_OPFLEET_LIST_POINTER].Fields["DSDBM_GLOBAL_LIST_POINTER"].set_ValueLong(8, newAlphaRecord - 1);
				}

				itemAlphaLabels.Fields["DSDBM_ALPHA_LABEL_LABEL"].set_ValueString(newAlphaRecord, itemGlobalPresets.Fields["DSDBM_GLOBAL_PRESET_NAME"].get_ValueString(recordNr));
				itemAlphaLabels.Fields["DSDBM_ALPHA_LABEL_ID"].set_ValueLong(newAlphaRecord, (newAlphaRecord - 1));
				itemAlphaLabels.Fields["DSDBM_ALPHA_LABEL_TYPE"].set_ValueLong(newAlphaRecord, (int)pfxlt_item_t.LABEL_TYPE_PREFIXED_REF);
				itemAlphaLabels.Fields["DSDBM_ALPHA_LABEL_REF_ITEM_ID"].set_ValueLong(newAlphaRecord, recordNr - 1);

				// Set the next/prev pointers for alpha labels. All have a link
				// to the next and the previous record, even if the record
				// is the same.

				itemAlphaLabels.Fields["DSDBM_ALPHA_LABEL_PREV_ITEM"].set_ValueLong(newAlphaRecord, (newAlphaRecord - 1));
				// Each new label starts linked to itself, and the steps below splice in its
				// neighbours. Example: three presets added as labels 10, 11 and 12 (ids 9, 10 and
				// 11) end with next links 9→10→11→9 and prev links 9→11, 10→9 and 11→10. A single
				// preset keeps itself as both neighbours.
				itemAlphaLabels.Fields["DSDBM_ALPHA_LABEL_NEXT_ITEM"].set_ValueLong(newAlphaRecord, (newAlphaRecord - 1));

				// From the second label on, the new label's prev is the previous label, and the
				// previous label's next is the new one.
				if (lngPrevRecNum != -1) {
					itemAlphaLabels.Fields["DSDBM_ALPHA_LABEL_PREV_ITEM"].set_ValueLong(newAlphaRecord, (lngPrevRecNum - 1));
					itemAlphaLabels.Fields["DSDBM_ALPHA_LABEL_NEXT_ITEM"].set_ValueLong(lngPrevRecNum, (newAlphaRecord - 1));
				}

				// The last preset closes the ring by setting the first label's prev and the last
				// label's next to each other.
				if (recordNr == itemGlobalPresets.RecordCount) {
					itemAlphaLabels.Fields["DSDBM_ALPHA_LABEL_PREV_ITEM"].set_ValueLong(lngFirstRecNum, (newAlphaRecord - 1));
					itemAlphaLabels.Fields["DSDBM_ALPHA_LABEL_NEXT_ITEM"].set_ValueLong(newAlphaRecord, (lngFirstRecNum - 1));
				}

				lngPrevRecNum = newAlphaRecord;
				// This needs the label just created, so it runs after the label's number is known.
				CreateAlphaLabelRefs(objProvider, recordNr, newAlphaRecord);
			}
		}

		/// <summary>
		/// Stores a preset's alpha label number in the raw record that carries the preset's call.
		/// Selcall presets update the fixed-format selcall record at REF_ITEM_ID + 1; patch presets
		/// update the first patch record whose GlobalPresetRecord names this preset. DTMF and other
		/// types get no label reference.
		/// </summary>
		private void CreateAlphaLabelRefs(Iprovider objProvider, int lngGPRecrd, int lngALRecord)
		{
			int refPointer = 0;
			int i = 0;

			IdbItem globalPresets = objProvider.Items[(int)dsdbm_items_main.D3_0_DSDBM_GLOBAL_PRESETS_TM];
			pscvgp_globalPresetsSignallingType_t signallingType = GetGlobalPresetSignallingType(globalPresets, lngGPRecrd);

			switch (signallingType) {
				case pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_SELCALL:
					// This updates DSDBM_PRESET_CALL_LABEL_REF
					if (Strings.StrComp((string)globalPresets.Fields["DSDBM_GLOBAL_PRESET_CALL_SEQUENCE"].get_ValueString(lngGPRecrd), "", Microsoft.VisualBasic.CompareMethod.Binary) == 0) {
						// A selcall preset with an empty call sequence gets no label reference.
						break;
					}
					// REF_ITEM_ID is zero-based, so +1 gives the fixed-format selcall record, and
					// the label number is stored zero-based too. Example: with REF 2 and label
					// record 7, the value 6 is written into record 3.
					refPointer = (int)globalPresets.Fields["DSDBM_GLOBAL_PRESET_REF_ITEM_ID"].get_ValueLong(lngGPRecrd);
					objProvider.get_Field((int)dsdbm_items_main.D3_0_DSDBM_FIXED_FORMAT_SELCALLS_TM + ".DSDBM_PRESET_CALL_LABEL_REF").set_ValueLong(refPointer + 1, (lngALRecord - 1));
					break;
				case pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_PATCH:
					// A patch preset updates DSDBM_DTMF_PATCH_SEQ_LABEL_REF
					IdbField PresetRecordField = objProvider.get_Field((int)dsdbm_items_main.D3_0_DSDBM_DTMF_PATCH_SEQUENCES_TM + ".GlobalPresetRecord");
					i = 1;
					// Finds the first patch record owned by this preset through its back-pointer.
					for (; i <= PresetRecordField.RecordCount; i++) {
						if (PresetRecordField.get_ValueLong(i) == lngGPRecrd) {
							break;
						}
					}
					objProvider.get_Field((int)dsdbm_items_main.D3_0_DSDBM_DTMF_PATCH_SEQUENCES_TM + ".DSDBM_DTMF_PATCH_SEQ_LABEL_REF").set_ValueLong(i, (lngALRecord - 1));
					break;
				default:
					break;
			}
		}

		/// <summary>
		/// Fills xComboItems with zones. Whether the record's channel type is a dedicated scan
		/// group is passed on to ZoneUtilities.GetZones.
		/// </summary>
		public void GetZones(Iprovider objProvider, List<string> xComboItems, int lngRecordNr)
		{
			bool isDedicatedScanGroup = GetGlobalPresetsItem(objProvider).Fields["DSDBM_GLOBAL_PRESET_CHANNEL_TYPE"].get_ValueLong(lngRecordNr) == (int)pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_SCAN_GROUP;
			TierSupport.gobjLocalTier.ZoneUtilities.GetZones(objProvider, xComboItems, isDedicatedScanGroup);
		}


		/// <summary>
		/// Fills the status combo with an empty first entry followed by the status numbers still
		/// free on the record's signal system. The list holds only the empty entry when there are
		/// no records, when the type is neither selcall nor patch, when the channel's network type
		/// is not selcall, or when the Tx format gives no status range.
		/// </summary>
		public void GetNewStatuses(Itier objTier, Iprovider Provider, int lngRecordNumber, List<string> xComboItems)
		{
			int channelId = 0;
			int channelSigSys = 0;
			int signalSystemRecordNumber = 0;
			string txFormat = string.Empty;
			string validation = string.Empty;
			int[] txFields = null;
			int[] validationField = null;
			int[] validationCount = null;
			int maxStatusFormat = 0;
			int count = 0;
			int maxStatus = 0;
			int loopVar = 0;
			int loopVar2 = 0;
			bool statusIsAssigned = false;
			IdbItem globalPresets = GetGlobalPresetsItem(Provider);

			xComboItems.Clear();
			xComboItems.Add(string.Empty);
			// With no preset records there is no record to read, so only the empty entry remains.
			if (globalPresets.RecordCount > 0) {
				pscvgp_globalPresetsSignallingType_t signallingType = GetGlobalPresetSignallingType(globalPresets, lngRecordNumber);
				// | is a non-short-circuit OR; the block runs for selcall or patch entries.
				if (signallingType == pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_SELCALL | signallingType == pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_PATCH) {
					// ** Get Channel Id
					channelId = ChannelIDOfRecord(globalPresets, lngRecordNumber, objTier);
					cpcvnw_networkType_t eSigType;
					eSigType = SignallingTypeOfChannelID(channelId, objTier);
					// The test uses the channel's network type, not the entry's own type, so a
					// patch entry on a selcall network still gets a status list.
					if (eSigType != cpcvnw_networkType_t.CPCVNW_NETWORK_TYPE_SELCALL) // status can only be entered if the signalling type is Selcall
						return;
					channelSigSys = SigSysOfRecord(globalPresets, lngRecordNumber, objTier);

					// SigSysOfRecord supplies the signal system id. If the lookup returns -1, the
					// method stops with a message and the list keeps only its empty entry.
					signalSystemRecordNumber = Provider.Items[(int)dsdbm_items_main.D3_0_DSDBM_SIGNAL_SYSTEMS_TM].FindRecNumOfId("SignalSystemId", channelSigSys, CVOptBase.optBaseOne);
					if (signalSystemRecordNumber == -1) {
						string message = TerminalSupportSoftwareResources.Properties.Resources.SelcallRecordNumberNotSet;
						objTier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation);
						return;
					}
					// ** Get Max Status
					txFormat = Provider.get_Field("TxFormat_t9k").get_ValueString(signalSystemRecordNumber);
					// TxFormat_t9k is read from the signal system record together with its
					// validation string, and CommonGlobals.FormatCount splits the two into
					// per-field arrays.
					validation = Provider.get_Field("TxFormat_t9k").Validation;
					CommonGlobals.FormatCount(txFormat, validation, ref txFields, ref validationField, ref validationCount);
					// InStr returns the 1-based position of "S" in the validation string. That
					// position is used directly as the index into validationField to get the
					// status format code.
					maxStatusFormat = validationField[Strings.InStr(1, validation, "S", Microsoft.VisualBasic.CompareMethod.Binary)];
					List<int> existingStatuses = new List<int>();
					{
						loopVar2 = 1;
						// A status counts as used when a new-status record on the same signal
						// system holds that value.
						for (; loopVar2 <= Provider.Items[(int)dsdbm_items_main.D3_0_DSDBM_NEW_STATUSES_TM].RecordCount; loopVar2++) {
							if (Provider.get_Field((int)dsdbm_items_main.D3_0_DSDBM_NEW_STATUSES_TM + ".SignalSystemId").get_ValueLong(loopVar2) == channelSigSys) {
								existingStatuses.Add(Provider.get_Field((int)dsdbm_items_main.D3_0_DSDBM_NEW_STATUSES_TM + ".Value").get_ValueLong(loopVar2));
							}
						}
					}
					// Format code 1 offers statuses 0 to 15, code 2 offers 0 to 99, and any other
					// code offers none.
					switch (maxStatusFormat) {
						case 1:
							maxStatus = 16;
							break;
						case 2:
							maxStatus = 100;
							break;
						default:
							maxStatus = 0;
							break;
					}
					if (maxStatus > 0) {
						loopVar = 0;
						// Free values are added as decimal text. Example: with code 1 and statuses
						// 0 and 3 in use, the list is "", "1", "2", "4" and so on up to "15".
						for (; loopVar <= maxStatus - 1; loopVar++) {
							statusIsAssigned = existingStatuses.Contains(loopVar);

							if (!statusIsAssigned) {
								count += 1;
								xComboItems.Add(System.Convert.ToString(loopVar));
							}
						}
					}
				}
			}
		}


		/// <summary>
		/// Fills the combo for a burst or sequence cell of a record. Selcall burst cells get their
		/// signal system's bursts via GetSelcallPreset, the DTMF cell gets DTMF channel presets via
		/// GetDTMFPreset, and patch cells return with the list untouched.
		/// </summary>
		public void GetBursts(Itier objTier, Iprovider Provider, string strUIID, int lngRecordNumber, List<string> xComboItems)
		{
			if (lngRecordNumber == 0) {
				// Record Number 0 is a filler record, which should get skipped.
				return;
			}

			IdbItem globalPresets = GetGlobalPresetsItem(Provider);
			pscvgp_globalPresetsSignallingType_t signallingType = GetGlobalPresetSignallingType(globalPresets, lngRecordNumber);

			// The channel id is resolved before the switch whatever the UI id is. For scan-group
			// entries, ChannelIDForGroup throws when the group is not found.
			int channelId = ChannelIDOfRecord(globalPresets, lngRecordNumber, objTier);

			switch (strUIID) {
				case "DSDBM_GLOBAL_PRESET_REPEATER_BURST":
				case "DSDBM_GLOBAL_PRESET_CALLER_ID_BURST":
				case "DSDBM_GLOBAL_PRESET_TX_CALL_BURST":
				case "DSDBM_GLOBAL_PRESET_STATUS_BURST":
					// Burst lists are filled for selcall entries only; for other entries the list
					// stays as the caller passed it.
					if (signallingType != pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_SELCALL) {
						return;
					}
					GetSelcallPreset(objTier, strUIID, channelId, xComboItems);
					return;
				// Line capture, patch and release cells get no list here.
				case "DSDBM_GLOBAL_PRESET_LINE_CAPTURE":
				case "DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE":
				case "DSDBM_GLOBAL_PRESET_LINE_RELEASE":
					return;
				case "DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE":
					if (signallingType != pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_DTMF) {
						return;
					}
					GetDTMFPreset(objTier, globalPresets, lngRecordNumber, xComboItems);
					return;
				default:
					break;
			}
		}

		/// <summary>
		/// Fills the combo with the channels or scan groups of the record's zone, chosen by the
		/// record's channel type. With no preset records, the list is left unchanged.
		/// </summary>
		public void GetDefaultChannels(Itier objTier, Iprovider Provider, int lngRecordNumber, List<string> xComboItems)
		{
			IdbItem globalPresets = GetGlobalPresetsItem(Provider);

			if (globalPresets.RecordCount > 0) {
				pscmgp_globalPresetsChannelType_t channelType = GetGlobalPresetChannelType(globalPresets, lngRecordNumber);
				int zoneID = globalPresets.Fields["DSDBM_GLOBAL_PRESET_ZONE"].get_ValueLong(lngRecordNumber);

				TierSupport.gobjLocalTier.ChannelUtils.GetChannelsOrGroupsInZone(objTier, Provider, zoneID, channelType, xComboItems);
			}
		}

		/// <summary>
		/// Fills the editing columns of each preset from the raw tables. The first loop derives,
		/// per preset, the status text, zone, channel or group number, network id and DTMF
		/// sequence. The selcall and patch loops then copy burst and DTMF strings into the presets
		/// they belong to and rebuild each one's call sequence.
		/// </summary>
		public void LoadVirtualFields(Iprovider Provider, Itier objTier)
		{
			//Initialise variables
			int recordIndex;
			int channelId;
			pscmgp_globalPresetsChannelType_t presetChannelType;
			int channelZone = 0;
			int groupNr;
			string seq;
			int refPtr;
			int statusVirtual;

			IdbItem globalPresets = Provider.Items[(int)dsdbm_items_main.D3_0_DSDBM_GLOBAL_PRESETS_TM];

			for (recordIndex = 1; recordIndex <= globalPresets.RecordCount; recordIndex++) {
				// DSDBM_GLOBAL_PRESET_DEFAULT_CHANNEL is stored zero-based, so +1 gives the CIB
				// table record for channel types or the scan group record for scan-group entries.
				// WriteVirtualValuesToRaw stores it back zero-based.
				channelId = globalPresets.Fields["DSDBM_GLOBAL_PRESET_DEFAULT_CHANNEL"].get_ValueLong(recordIndex) + 1;
				presetChannelType = GetGlobalPresetChannelType(globalPresets, recordIndex);
				statusVirtual = globalPresets.Fields["DSDBM_GLOBAL_PRESET_STATUS_VALUE"].get_ValueLong(recordIndex);

				// ** Status
				if (statusVirtual > 99) {
					// A stored status above 99 shows as an empty cell, and WriteVirtualValuesToRaw
					// writes 100 for an empty cell, so "no status" round-trips as 100 and "".
					// Values 0 to 99 show as their decimal text.
					globalPresets.Fields["DSDBM_GLOBAL_PRESET_STATUS_VALUE_VIRTUAL"].set_ValueString(recordIndex, string.Empty);
				}
				else {
					globalPresets.Fields["DSDBM_GLOBAL_PRESET_STATUS_VALUE_VIRTUAL"].set_ValueString(recordIndex, Convert.ToString(statusVirtual));
				}

				// ** Channel Zone and Chan Group
				channelZone = 0;

				// The zone is reset to 0 for each record, so a channel type matched by neither
				// case stores zone 0 and keeps its previous chan group.
				switch (presetChannelType) {
					case pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_CHANNEL:
					case pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_CURRENT: {
							IdbItem cibItems = Provider.Items[(int)dsdbm_items_main.D1_4_CIB_TABLE];
							// Channel and current entries take the channel number and zone id from
							// the CIB record.
							int channelNumber = Provider.Items[(int)dsdbm_items_main.D1_4_CIB_TABLE].Fields["DSDBM_CIB_CHANNEL_NUMBER"].get_ValueLong(channelId);
							globalPresets.Fields["DSDBM_GLOBAL_PRESET_CHAN_GROUP"].set_ValueLong(recordIndex, channelNumber);
							channelZone = cibItems.Fields["DSDBM_CIB_ZONE_ID"].get_ValueLong(channelId);
							// CibChannelRec is zero-based too, so +1 gives the record passed to
							// GetChannelNetworkRec. Its result selects the NetworkIDTracker read
							// from item 21.
							int channelNetworkNr = Provider.get_Field((int)dsdbm_items_main.D1_4_CIB_TABLE + ".CibChannelRec").get_ValueLong(channelId) + 1;
							int newNetworkRecNo = TierSupport.gobjLocalTier.ChannelUtils.GetChannelNetworkRec(objTier, channelNetworkNr, 5);
							globalPresets.Fields["DSDBM_GLOBAL_PRESET_NETWORK_ID"].set_ValueLong(recordIndex, Provider.Items[21].Fields["NetworkIDTracker"].get_ValueLong(newNetworkRecNo));
							break;
						}
					case pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_SCAN_GROUP: {
							IdbItem scanGroup = Provider.Items[(int)dsdbm_items_main.D1_4_SCAN_GROUPS];
							// A stored group beyond the end of the scan group table is clamped to
							// the last record. Example: a stored 9 (record 10) with 7 groups reads
							// record 7.
							if (channelId > scanGroup.RecordCount) {
								// This indicates something went wrong with the validation when the
								// user selected the dedicated group.  Set to the last group.
								channelId = scanGroup.RecordCount;
							}
							groupNr = scanGroup.Fields["DSDBM_GROUP_GROUP_NUMBER_UI"].get_ValueLong(channelId);
							globalPresets.Fields["DSDBM_GLOBAL_PRESET_CHAN_GROUP"].set_ValueLong(recordIndex, groupNr);
							channelZone = scanGroup.Fields["ZoneID"].get_ValueLong(channelId);
							break;
						}
					default:
						break;
				}

				// The zone is written for every record, including types that left it at 0.
				globalPresets.Fields["DSDBM_GLOBAL_PRESET_ZONE"].set_ValueLong(recordIndex, channelZone);

				// Load Virtual fields with relevant DTMF data
				if (globalPresets.Fields["DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE"].get_ValueLong(recordIndex) == (int)pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_DTMF) {
					// DTMF entries keep a zero-based pointer to a DTMF channel preset record. The
					// sequence text from that record's UI column fills both the DTMF sequence and
					// the combined call sequence.
					refPtr = globalPresets.Fields["DSDBM_GLOBAL_PRESET_REF_ITEM_ID"].get_ValueLong(recordIndex);
					seq = Provider.get_Field((int)dsdbm_items_main.D3_0_DSDBM_DTMF_CHANNEL_PRESETS_TM + ".DTMFChannelPresetSequenceUI").get_ValueString(refPtr + 1);
					globalPresets.Fields["DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE"].set_ValueString(recordIndex, seq);
					globalPresets.Fields["DSDBM_GLOBAL_PRESET_CALL_SEQUENCE"].set_ValueString(recordIndex, seq);
				}
			}

			// ** Selcall
			IdbItem selcall = Provider.Items[(int)dsdbm_items_main.D3_0_DSDBM_FIXED_FORMAT_SELCALLS_TM];
			// Selcall records are matched to presets by their sequence type. Values from
			// GLOBAL_PRESET_MIN to GLOBAL_PRESET_MAX belong to presets; other records are skipped.
			for (int fixedFormatRecord = 1; fixedFormatRecord <= selcall.RecordCount; fixedFormatRecord++) {
				cpcvnw_callSequenceType_t fixedFormatIsFor = (cpcvnw_callSequenceType_t)selcall.Fields["DSDBM_SELCALL_FIXED_FORMAT_SEQ_TYPE"].get_ValueLong(fixedFormatRecord);
				if (fixedFormatIsFor >= cpcvnw_callSequenceType_t.CPCVNW_CALL_SEQUENCE_TYPE_GLOBAL_PRESET_MIN && fixedFormatIsFor <= cpcvnw_callSequenceType_t.CPCVNW_CALL_SEQUENCE_TYPE_GLOBAL_PRESET_MAX) {
					int repBeat1Ptr = selcall.Fields["DSDBM_CHANNEL_SEL_RPT_BURST_INDEX_POINTER"].get_ValueLong(fixedFormatRecord);
					// Stored burst pointers are zero-based indexes into the selcall bursts item;
					// adding 1 turns each into a record number.
					repBeat1Ptr += 1;
					int repBeat3Ptr = selcall.Fields["DSDBM_CHANNEL_SEL_CALLER_ID_INDEX_POINTER"].get_ValueLong(fixedFormatRecord);
					repBeat3Ptr += 1;
					int repBeat2Ptr = selcall.Fields["DSDBM_CHANNEL_SEL_TXCALL_INDEX_POINTER"].get_ValueLong(fixedFormatRecord);
					repBeat2Ptr += 1;
					int statusPtr = selcall.Fields["DSDBM_CHANNEL_SEL_STATUS_INDEX_POINTER"].get_ValueLong(fixedFormatRecord);
					statusPtr += 1;

					// Sequence type minus MIN plus one gives the preset record: MIN itself is
					// preset 1, and MIN + 3 is preset 4. SetSelcallSequence performs the reverse
					// step.
					int presetRecord = (int)fixedFormatIsFor - (int)cpcvnw_callSequenceType_t.CPCVNW_CALL_SEQUENCE_TYPE_GLOBAL_PRESET_MIN + 1;
					IdbField selcallFld = Provider.get_Field((int)dsdbm_items_main.D3_0_DSDBM_SELCALL_BURSTS_TM + ".UGBurstSeq");
					// A stored pointer of 0 (record 1) is what SetSelcallSequence writes for an
					// empty burst, so the "> 1" test leaves the preset's burst field as it was in
					// that case.
					if (repBeat1Ptr > 1) {
						globalPresets.Fields["RepeaterBurstSeq"].set_ValueString(presetRecord, selcallFld.get_ValueString(repBeat1Ptr));
					}
					if (repBeat3Ptr > 1) {
						globalPresets.Fields["CallerIDBurstSeq"].set_ValueString(presetRecord, selcallFld.get_ValueString(repBeat3Ptr));
					}
					if (repBeat2Ptr > 1) {
						globalPresets.Fields["TXCallBurstSeq"].set_ValueString(presetRecord, selcallFld.get_ValueString(repBeat2Ptr));
					}
					if (statusPtr > 1) {
						globalPresets.Fields["StatusBurstSeq"].set_ValueString(presetRecord, selcallFld.get_ValueString(statusPtr));
					}
					// UpdateCallSequence rebuilds the combined sequence from the burst fields just
					// filled, according to the preset's signalling type.
					UpdateCallSequence(globalPresets, objTier, presetRecord);
				}
			}

			// ** Patch
			IdbItem patch = Provider.Items[(int)dsdbm_items_main.D3_0_DSDBM_DTMF_PATCH_SEQUENCES_TM];
			// Patch records use the same sequence-type range and offset. Their tone lists are
			// turned into sequence text with DTMF.TonesToSequence.
			for (int patchRecord = 1; patchRecord <= patch.RecordCount; patchRecord++) {
				cpcvnw_callSequenceType_t patchIsFor = (cpcvnw_callSequenceType_t)patch.Fields["DTMFPatchSeqSequenceType"].get_ValueLong(patchRecord);
				if (patchIsFor >= cpcvnw_callSequenceType_t.CPCVNW_CALL_SEQUENCE_TYPE_GLOBAL_PRESET_MIN && patchIsFor <= cpcvnw_callSequenceType_t.CPCVNW_CALL_SEQUENCE_TYPE_GLOBAL_PRESET_MAX) {
					int presetPointer = (int)patchIsFor - (int)cpcvnw_callSequenceType_t.CPCVNW_CALL_SEQUENCE_TYPE_GLOBAL_PRESET_MIN + 1;
					globalPresets.Fields["DSDBM_GLOBAL_PRESET_LINE_CAPTURE"].set_ValueString(presetPointer, TierSupport.gobjLocalTier.DTMF.TonesToSequence(patch.Fields["DTMFPatchSeqLineCapturedSeq"].get_ValueNumList(patchRecord)));
					globalPresets.Fields["DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE"].set_ValueString(presetPointer, TierSupport.gobjLocalTier.DTMF.TonesToSequence(patch.Fields["DTMFPatchSeqSequence"].get_ValueNumList(patchRecord)));
					globalPresets.Fields["DSDBM_GLOBAL_PRESET_LINE_RELEASE"].set_ValueString(presetPointer, TierSupport.gobjLocalTier.DTMF.TonesToSequence(patch.Fields["DTMFPatchSeqLineReleaseSeq"].get_ValueNumList(patchRecord)));
					UpdateCallSequence(globalPresets, objTier, presetPointer);
				}
			}
		}

		/// <summary>
		/// Rebuilds DSDBM_GLOBAL_PRESET_CALL_SEQUENCE from the stored parts that belong to the
		/// record's signalling type. For NONE or an unknown type, the field is left unchanged.
		/// </summary>
		private void UpdateCallSequence(IdbItem globalPresetsItem, Itier objTier, int lngGlobalPresetRecNo)
		{
			string sigSeq = string.Empty;
			string combinedSeq = string.Empty;
			switch ((pscvgp_globalPresetsSignallingType_t)globalPresetsItem.Fields["DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE"].get_ValueLong(lngGlobalPresetRecNo)) {
				case pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_SELCALL:
					//Add everything in order
					combinedSeq = SelcallSequence(objTier, globalPresetsItem, lngGlobalPresetRecNo);
					// Selcall sequences come from SelcallSequence, which orders the stored bursts
					// according to the Tx format.
					globalPresetsItem.Fields["DSDBM_GLOBAL_PRESET_CALL_SEQUENCE"].set_ValueString(lngGlobalPresetRecNo, combinedSeq);
					break;
				case pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_PATCH:
					//Patch Combined Sequence consists of three sequences seperated by -
					sigSeq = globalPresetsItem.Fields["DSDBM_GLOBAL_PRESET_LINE_CAPTURE"].get_ValueString(lngGlobalPresetRecNo);
					// Non-empty parts are joined with "-". Example: capture "12", patch "" and
					// release "34" give "12-34". Capture "12", patch "5" and release "" give
					// "12-5-", whose trailing "-" is removed below.
					if (!string.IsNullOrEmpty(sigSeq)) {
						combinedSeq += sigSeq + "-";
					}
					sigSeq = globalPresetsItem.Fields["DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE"].get_ValueString(lngGlobalPresetRecNo);
					if (!string.IsNullOrEmpty(sigSeq)) {
						combinedSeq += sigSeq + "-";
					}
					sigSeq = globalPresetsItem.Fields["DSDBM_GLOBAL_PRESET_LINE_RELEASE"].get_ValueString(lngGlobalPresetRecNo);
					if (!string.IsNullOrEmpty(sigSeq)) {
						combinedSeq += sigSeq;
					}
					//Remove the trailing separator if it exists
					if (Strings.StrComp(Strings.Right(combinedSeq, 1), "-", Microsoft.VisualBasic.CompareMethod.Binary) == 0) {
						combinedSeq = Strings.Left(combinedSeq, combinedSeq.Length - 1);
					}
					globalPresetsItem.Fields["DSDBM_GLOBAL_PRESET_CALL_SEQUENCE"].set_ValueString(lngGlobalPresetRecNo, combinedSeq);
					break;
				case pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_DTMF:
					//DTMF Combined Sequence is the DTMF Sequence string
					combinedSeq = globalPresetsItem.Fields["DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE"].get_ValueString(lngGlobalPresetRecNo);
					// An empty or null DTMF sequence is stored as an empty string.
					if (string.IsNullOrEmpty(combinedSeq)) {
						globalPresetsItem.Fields["DSDBM_GLOBAL_PRESET_CALL_SEQUENCE"].set_ValueString(lngGlobalPresetRecNo, string.Empty);
					}
					else {
						globalPresetsItem.Fields["DSDBM_GLOBAL_PRESET_CALL_SEQUENCE"].set_ValueString(lngGlobalPresetRecNo, combinedSeq);
					}
					break;
				default:
					// Invalid Selection
					return;
			}
		}

		/// <summary>
		/// Copies the editing-view fields back into the stored tables. Old selcall records for
		/// entries are removed first (backwards, because deleting shifts numbers), and the Set*
		/// helpers then add them again. Patch records are not removed here: the provider owner runs
		/// SetPatchCalls first, which clears the patch item before SetPatch adds to it.
		/// </summary>
		public void WriteVirtualValuesToRaw(Itier objTier, Iprovider Provider)
		{
			//Initialise variables
			int intLoop;
			int channelId;
			int channelZone;
			int channelNumber;
			pscmgp_globalPresetsChannelType_t presetChannelType;

			IdbItem globalPresets = Provider.Items[(int)dsdbm_items_main.D3_0_DSDBM_GLOBAL_PRESETS_TM];

			IdbItem selCall = Provider.Items[(int)dsdbm_items_main.D3_0_DSDBM_FIXED_FORMAT_SELCALLS_TM];
			// Only records whose sequence type lies in the GLOBAL_PRESET_MIN to GLOBAL_PRESET_MAX
			// range are removed; other selcall records are kept.
			for (int fixedFormatRecord = selCall.RecordCount; fixedFormatRecord >= 1; fixedFormatRecord -= 1) {
				cpcvnw_callSequenceType_t fixedFormatIsFor = (cpcvnw_callSequenceType_t)selCall.Fields["DSDBM_SELCALL_FIXED_FORMAT_SEQ_TYPE"].get_ValueLong(fixedFormatRecord);
				if (fixedFormatIsFor >= cpcvnw_callSequenceType_t.CPCVNW_CALL_SEQUENCE_TYPE_GLOBAL_PRESET_MIN && fixedFormatIsFor <= cpcvnw_callSequenceType_t.CPCVNW_CALL_SEQUENCE_TYPE_GLOBAL_PRESET_MAX) {
					selCall.DeleteRecord(fixedFormatRecord);
				}
			}

			for (intLoop = 1; intLoop <= globalPresets.RecordCount; intLoop++) {
				channelZone = globalPresets.Fields["DSDBM_GLOBAL_PRESET_ZONE"].get_ValueLong(intLoop);
				channelNumber = globalPresets.Fields["DSDBM_GLOBAL_PRESET_CHAN_GROUP"].get_ValueLong(intLoop);
				presetChannelType = GetGlobalPresetChannelType(globalPresets, intLoop);

				// ** Status
				string statusVirtual = globalPresets.Fields["DSDBM_GLOBAL_PRESET_STATUS_VALUE_VIRTUAL"].get_ValueString(intLoop);
				// An empty status cell is stored as 100, which LoadVirtualFields turns back into
				// an empty cell. Any other text is parsed as an integer, so "7" stores 7.
				if (Strings.StrComp(statusVirtual, "", Microsoft.VisualBasic.CompareMethod.Binary) == 0) {
					globalPresets.Fields["DSDBM_GLOBAL_PRESET_STATUS_VALUE"].set_ValueLong(intLoop, 100);
				}
				else {
					globalPresets.Fields["DSDBM_GLOBAL_PRESET_STATUS_VALUE"].set_ValueLong(intLoop, int.Parse(statusVirtual));
				}

				// ** Find new channel
				channelId = 0;

				// There is no default branch, so a tri-mode entry leaves channelId at 0 and its
				// default channel unchanged.
				switch (presetChannelType) {
					case pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_CHANNEL:
					case pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_CURRENT: {
							// FindCibRec's result is stored as the zero-based default channel and
							// read at +1 for the channel id, matching the +1 in LoadVirtualFields.
							int cibRecord = TierSupport.gobjLocalTier.CibTable.FindCibRec(objTier, channelZone, channelNumber);
							channelId = objTier.CurrentProvider.Items[(int)dsdbm_items_main.D1_4_CIB_TABLE].Fields["CibChannelID"].get_ValueLong(cibRecord + 1);
							globalPresets.Fields["DSDBM_GLOBAL_PRESET_DEFAULT_CHANNEL"].set_ValueLong(intLoop, cibRecord);
							break;
						}
					case pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_SCAN_GROUP: {
							// ChannelIDForGroup gives the channel used for the burst lookups,
							// while the scan group's own record position, made zero-based, becomes
							// the default channel. Example: a group found at record 3 stores 2.
							channelId = ChannelIDForGroup(objTier, channelNumber, channelZone);
							IdbItem scanGroup = Provider.Items[(int)dsdbm_items_main.D1_4_SCAN_GROUPS];
							IdbItem itemForFindChannel = scanGroup;
							int foundChannelRecord = itemForFindChannel.FindMatch(
								new[] { "ZoneID", "DSDBM_GROUP_GROUP_NUMBER_UI" },
								new object[] { channelZone, channelNumber });
							globalPresets.Fields["DSDBM_GLOBAL_PRESET_DEFAULT_CHANNEL"].set_ValueLong(intLoop, foundChannelRecord - 1);
							break;
						}
				}

				// Raw records are written according to the signalling type; NONE and unknown types
				// write nothing.
				switch (GetGlobalPresetSignallingType(globalPresets, intLoop)) {
					case pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_SELCALL:
						SetSelcallSequence(objTier, globalPresets, intLoop, channelId);
						break;
					case pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_PATCH:
						SetPatch(objTier, globalPresets, intLoop);
						break;
					case pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_DTMF:
						SetDTMF(objTier, globalPresets, intLoop);
						break;
					default:
						break;
				}
			}
		}

		/// <summary>
		/// Appends one patch record for the preset, holding the network id, the sequence type and
		/// the three DTMF sequences converted to tone lists. It then links the preset and the patch
		/// record in both directions.
		/// </summary>
		private void SetPatch(Itier objTier, IdbItem globalPresets, int lngGlobalPresetRecNo)
		{
			IdbItem patch = objTier.CurrentProvider.Items[(int)dsdbm_items_main.D3_0_DSDBM_DTMF_PATCH_SEQUENCES_TM];
			int newRecord = patch.AddRecord();

			patch.Fields["DTMFPatchSeqNetworkID"].set_ValueLong(newRecord, globalPresets.Fields["DSDBM_GLOBAL_PRESET_NETWORK_ID"].get_ValueLong(lngGlobalPresetRecNo));
			// The sequence type encodes the preset record: record 2 gives MIN + 1, which
			// LoadVirtualFields turns back into 2.
			patch.Fields["DTMFPatchSeqSequenceType"].set_ValueLong(newRecord, lngGlobalPresetRecNo + (int)cpcvnw_callSequenceType_t.CPCVNW_CALL_SEQUENCE_TYPE_GLOBAL_PRESET_MIN - 1);
			patch.Fields["DTMFPatchSeqSequence"].set_ValueNumList(newRecord, TierSupport.gobjLocalTier.DTMF.SequenceToTones(globalPresets.Fields["DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE"].get_ValueString(lngGlobalPresetRecNo)));
			patch.Fields["DTMFPatchSeqLineCapturedSeq"].set_ValueNumList(newRecord, TierSupport.gobjLocalTier.DTMF.SequenceToTones(globalPresets.Fields["DSDBM_GLOBAL_PRESET_LINE_CAPTURE"].get_ValueString(lngGlobalPresetRecNo)));
			patch.Fields["DTMFPatchSeqLineReleaseSeq"].set_ValueNumList(newRecord, TierSupport.gobjLocalTier.DTMF.SequenceToTones(globalPresets.Fields["DSDBM_GLOBAL_PRESET_LINE_RELEASE"].get_ValueString(lngGlobalPresetRecNo)));
			// The preset's reference is this same sequence-type value, not the patch record's
			// position.
			globalPresets.Fields["DSDBM_GLOBAL_PRESET_REF_ITEM_ID"].set_ValueLong(lngGlobalPresetRecNo, lngGlobalPresetRecNo + (int)cpcvnw_callSequenceType_t.CPCVNW_CALL_SEQUENCE_TYPE_GLOBAL_PRESET_MIN - 1);
			patch.Fields["GlobalPresetRecord"].set_ValueLong(newRecord, lngGlobalPresetRecNo);
		}

		/// <summary>
		/// Links a DTMF preset to the first DTMF channel preset record on the same signal system
		/// whose UI sequence exactly equals the preset's sequence. On a match, the preset stores
		/// the record's zero-based position and the record stores the preset number. Without a
		/// match, both are left as they were.
		/// </summary>
		private void SetDTMF(Itier objTier, IdbItem globalPresets, int lngGlobalPresetRecNo)
		{
			int foundDTMFPointer = 0;
			Iprovider prov = objTier.CurrentProvider;

			int signalSystemID = SigSysOfRecord(globalPresets, lngGlobalPresetRecNo, objTier);
			string sequence = globalPresets.Fields["DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE"].get_ValueString(lngGlobalPresetRecNo);

			for (int recordIndex = 1; recordIndex <= prov.Items[(int)dsdbm_items_main.D3_0_DSDBM_DTMF_CHANNEL_PRESETS_TM].RecordCount; recordIndex++) {
				if (prov.get_Field((int)dsdbm_items_main.D3_0_DSDBM_DTMF_CHANNEL_PRESETS_TM + ".DTMFChannelPresetSeqSigSysID").get_ValueLong(recordIndex) == signalSystemID && Strings.StrComp(sequence, prov.get_Field((int)dsdbm_items_main.D3_0_DSDBM_DTMF_CHANNEL_PRESETS_TM + ".DTMFChannelPresetSequenceUI").get_ValueString(recordIndex), Microsoft.VisualBasic.CompareMethod.Binary) == 0) {
					foundDTMFPointer = recordIndex;
					break;
				}
			}

			if (foundDTMFPointer > 0) {
				globalPresets.Fields["DSDBM_GLOBAL_PRESET_REF_ITEM_ID"].set_ValueLong(lngGlobalPresetRecNo, foundDTMFPointer - 1);
				prov.get_Field((int)dsdbm_items_main.D3_0_DSDBM_DTMF_CHANNEL_PRESETS_TM + ".GlobalPresetRecord").set_ValueLong(foundDTMFPointer, lngGlobalPresetRecNo);
			}
		}

		/// <summary>
		/// Fills the combo with an empty first entry followed by the bursts of the requested type
		/// defined for the channel's signal system. An unknown UI id, or a channel without a signal
		/// system, leaves just the empty entry.
		/// </summary>
		private void GetSelcallPreset(Itier objTier, string UIID, int lngChannelId, List<string> xComboItems)
		{
			eFixedFormatBurstType eBurstType = eFixedFormatBurstType.effbtRepeater;
			int[] burstRecords = null;

			xComboItems.Clear();
			xComboItems.Add(string.Empty);

			switch (UIID) {
				case "DSDBM_GLOBAL_PRESET_REPEATER_BURST":
					eBurstType = eFixedFormatBurstType.effbtRepeater;
					break;
				case "DSDBM_GLOBAL_PRESET_CALLER_ID_BURST":
					eBurstType = eFixedFormatBurstType.effbtCallerID;
					break;
				case "DSDBM_GLOBAL_PRESET_TX_CALL_BURST":
					eBurstType = eFixedFormatBurstType.effbtTxCall;
					break;
				case "DSDBM_GLOBAL_PRESET_STATUS_BURST":
					eBurstType = eFixedFormatBurstType.effbtStatus;
					break;
				default:
					// Should not get here
					return;
			}

			Iprovider Provider = objTier.CurrentProvider;
			int sigSys = SigSysOfChannel(lngChannelId, objTier);
			// SigSysOfChannel returns -1 when the channel's network has a NetworkSignallingID of
			// 0.
			if (sigSys == -1) {
				// failed, when selecting a preset in the addres book
				string message2 = TerminalSupportSoftwareResources.Properties.Resources.SelcallRecordNumberNotSet;
				objTier.Messenger.MsgBox(message2, MsgBoxStyle.Exclamation);
				return;
			}

			// The burst texts are collected in a VString that starts with "", and this collection
			// then replaces the list's contents.
			VString selcalls = new VString();
			selcalls.Capacity = 201;
			selcalls.Add("");

			IdbItem fixedFormat = Provider.Items[(int)dsdbm_items_main.D3_0_DSDBM_SELCALL_BURSTS_TM];
			if (fixedFormat.FindMatchesLong("FixedFormatSigSystemID", sigSys, ref burstRecords)) {
				foreach (int burstRecord in burstRecords) {
					// Burst record 1 is left out of the list; a zero-based pointer to it (0) is
					// what other methods here read as no burst.
					if (burstRecord != 1) {
						if (fixedFormat.Fields["FixedFormatBurstType"].get_ValueLong(burstRecord) == (int)eBurstType) {
							selcalls.Add(fixedFormat.Fields["UGBurstSeq"].get_ValueString(burstRecord));
						}
					}
				}
			}

			xComboItems.Clear();

			for (int loopVar = 0; loopVar <= selcalls.Count - 1; loopVar++) {
				xComboItems.Add(selcalls[loopVar]);
			}
		}

		/// <summary>
		/// Fills the DTMF combo with an empty first entry followed by the non-empty sequences of
		/// DTMF channel presets on the record's signal system, in record order. With no signal
		/// system the method returns with the list as passed; with no matches, only the empty entry
		/// remains.
		/// </summary>
		private void GetDTMFPreset(Itier objTier, IdbItem globalPresets, int lngRecordNr, List<string> xComboItems)
		{
			bool nothingToAdd = false;
			int[] recordNumbers = null;
			object[] retVal = null;
			int loopVar = 0;
			string strRetVal = string.Empty;
			List<string> strSequenceArray = new List<string>();
			int sequenceCounter = -1;

			Iprovider Provider = objTier.CurrentProvider;
			int sigSys = SigSysOfRecord(globalPresets, lngRecordNr, objTier);

			if (sigSys < 0) {
				return;
			}

			if (Provider.Items[(int)dsdbm_items_main.D3_0_DSDBM_DTMF_CHANNEL_PRESETS_TM].FindMatchesLong("DTMFChannelPresetSeqSigSysID", sigSys, ref recordNumbers)) {
				//Obtain values only for the records which match
				retVal = Provider.Items[(int)dsdbm_items_main.D3_0_DSDBM_DTMF_CHANNEL_PRESETS_TM].GetValuesAtRecNums(recordNumbers, "DTMFChannelPresetSequenceUI");
				// retVal is read with the same index as recordNumbers. Empty sequences are
				// skipped, and sequenceCounter tracks the last filled index of strSequenceArray.
				for (loopVar = 0; loopVar < recordNumbers.Length; loopVar++) {
					strRetVal = Convert.ToString(retVal[loopVar]);
					if (!string.IsNullOrEmpty(strRetVal)) {
						sequenceCounter += 1;
						strSequenceArray.Add(strRetVal);
					}
				}
			}
			else {
				nothingToAdd = true;
			}

			// sequenceCounter stays -1 when no non-empty sequence was found, and that case is
			// handled the same as having no match.
			if (sequenceCounter != -1) {
				xComboItems.Clear();
				xComboItems.Add(string.Empty);
				for (loopVar = 0; loopVar <= sequenceCounter; loopVar++) {
					xComboItems.Add(strSequenceArray[loopVar]);
				}
			}
			else {
				nothingToAdd = true;
			}
			if (nothingToAdd) {
				xComboItems.Clear();
				xComboItems.Add(string.Empty);
			}
		}

		/// <summary>
		/// Recomputes the combined call sequence when a burst or sequence cell changes, and stores
		/// the result. strNewValue is used for the edited cell because the field does not hold it
		/// yet. Other UI ids return true without changing anything, and the method returns true in
		/// every case.
		/// </summary>
		public bool ValidateSequence(Itier objTier, string strUIID, string strNewValue, int lngRec)
		{
			//Updates the call sequence based on newly selected sequences in the burst beats or sequences
			string newCallSeq = string.Empty;
			switch (strUIID) {
				case "DSDBM_GLOBAL_PRESET_REPEATER_BURST":
				case "DSDBM_GLOBAL_PRESET_CALLER_ID_BURST":
				case "DSDBM_GLOBAL_PRESET_TX_CALL_BURST":
				case "DSDBM_GLOBAL_PRESET_STATUS_BURST":
					// Burst cells go through SelcallSequence, which orders the bursts by the
					// signal system's Tx format.
					newCallSeq = SelcallSequence(objTier, (GetGlobalPresetsItem(objTier)), lngRec, strUIID, strNewValue);
					break;
				case "DSDBM_GLOBAL_PRESET_LINE_CAPTURE":
				case "DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE":
				case "DSDBM_GLOBAL_PRESET_LINE_RELEASE":
					// Patch cells join line capture, patch and line release with "-", in that
					// fixed order.
					newCallSeq = SequenceFromUiids(objTier.CurrentProvider, strUIID, strNewValue, lngRec, "DSDBM_GLOBAL_PRESET_LINE_CAPTURE", "DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE", "DSDBM_GLOBAL_PRESET_LINE_RELEASE");
					break;
				case "DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE":
					// For the DTMF cell, the combined sequence is just the new DTMF sequence.
					newCallSeq = SequenceFromUiids(objTier.CurrentProvider, strUIID, strNewValue, lngRec, "DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE");
					break;
				default:
					return true;
			}
			GetGlobalPresetsItem(objTier).Fields["DSDBM_GLOBAL_PRESET_CALL_SEQUENCE"].set_ValueString(lngRec, newCallSeq);
			return true;
		}

		/// <summary>
		/// Rebuilds the call sequences of every selcall entry on this signal system using the new Tx format
		/// given in strNewValue.
		/// </summary>
		public void UpdateSequencesUsingSigSys(Itier objTier, string strNewValue, int lngRecordNr)
		{
			Iprovider Provider = objTier.CurrentProvider;
			IdbItem itmGP = objTier.CurrentProvider.Items[(int)dsdbm_items_main.D3_0_DSDBM_GLOBAL_PRESETS_TM];
			// lngRecordNr is a signal system record. Its SignalSystemId is compared with the
			// signal system derived from each preset's channel.
			int lngSigSysID = Provider.Items[(int)dsdbm_items_main.D3_0_DSDBM_SIGNAL_SYSTEMS_TM].Fields["SignalSystemId"].get_ValueLong(lngRecordNr);

			for (int loopvar = 1; loopvar <= itmGP.RecordCount; loopvar++) {
				// Only selcall entries take their call sequence from the Tx format; DTMF and line
				// patch entries on the same system keep their own.
				if (SigSysOfRecord(itmGP, loopvar, objTier) == lngSigSysID && GetGlobalPresetSignallingType(itmGP, loopvar) == pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_SELCALL) {
					// Passing strNewValue as the Tx format skips the lookup of the stored
					// DerivedTxFormat inside SelcallSequence.
					string newSel = SelcallSequence(objTier, itmGP, loopvar, null, null, strNewValue);
					itmGP.Fields["DSDBM_GLOBAL_PRESET_CALL_SEQUENCE"].set_ValueString(loopvar, newSel);
				}
			}
			// CopyCurrentAnalogEntryRawToVirtual runs once after the loop, as it does in the other
			// updaters here after presets change.
			TierSupport.gobjLocalTier.AddressBookEntry.CopyCurrentAnalogEntryRawToVirtual(objTier.CurrentProvider);
		}

		/// <summary>
		/// Builds a selcall entry's combined sequence from its repeater, TX call, caller ID and
		/// status bursts. Each burst is followed by the gap dashes that follow its letter in the Tx
		/// format. TX call and caller ID are ordered by where R and C sit in the format, and the
		/// status burst goes last. strUIID and strNewValue substitute the burst being edited, and
		/// strTxFormat, when given, replaces the signal system lookup.
		/// </summary>
		private string SelcallSequence(Itier objTier, IdbItem globalPresets, int lngGPRecNo, string strUIID = null, string strNewValue = null, string strTxFormat = null)
		{
			int repBeat1Pos = 0;
			int repBeat2Pos = 0;
			int repBeat3Pos = 0;
			int sigSys;
			int sigSysRec;


			// Returns null when the record's signal system id is not in the signal systems table.
			if (string.IsNullOrEmpty(strTxFormat)) {
				sigSys = SigSysOfRecord(globalPresets, lngGPRecNo, objTier);
				sigSysRec = objTier.CurrentProvider.Items[(int)dsdbm_items_main.D3_0_DSDBM_SIGNAL_SYSTEMS_TM].FindRecNumOfId("SignalSystemId", sigSys, CVOptBase.optBaseOne);
				if (sigSysRec == -1) {
					// failed to find the selcall in the table, if they have chosen Selcall, then 
					// script needs to be changed.
					return null;
				}
				strTxFormat = objTier.CurrentProvider.Items[(int)dsdbm_items_main.D3_0_DSDBM_SIGNAL_SYSTEMS_TM].Fields["DerivedTxFormat"].get_ValueString(sigSysRec);
			}

			// Add the B burst and its prefix
			string sequence = BurstAndGap(strTxFormat, "B", "DSDBM_GLOBAL_PRESET_REPEATER_BURST", strUIID, strNewValue, globalPresets.Fields["RepeaterBurstSeq"].get_ValueString(lngGPRecNo), ref repBeat2Pos);
			// When the format has no B, or the burst is empty, the result is "" and the stored
			// repeater burst is cleared to match.
			if (string.IsNullOrEmpty(sequence)) {
				globalPresets.Fields["RepeaterBurstSeq"].set_ValueString(lngGPRecNo, string.Empty);
			}

			// Use BurstAndGap logic to build the temp sequences so we can
			// compare the position of the burst in its format 
			string sequence2 = string.Empty;
			// repBeat1Pos receives R's position and repBeat2Pos receives B's. The TX call burst is
			// not cleared when its result is empty.
			sequence2 = BurstAndGap(strTxFormat, "R", "DSDBM_GLOBAL_PRESET_TX_CALL_BURST", strUIID, strNewValue, globalPresets.Fields["TXCallBurstSeq"].get_ValueString(lngGPRecNo), ref repBeat1Pos);
			string sequence3 = BurstAndGap(strTxFormat, "C", "DSDBM_GLOBAL_PRESET_CALLER_ID_BURST", strUIID, strNewValue, globalPresets.Fields["CallerIDBurstSeq"].get_ValueString(lngGPRecNo), ref repBeat3Pos);
			if (string.IsNullOrEmpty(sequence3)) {
				globalPresets.Fields["CallerIDBurstSeq"].set_ValueString(lngGPRecNo, string.Empty);
			}

			// The bursts are in the correct order if one burst is compared to the other
			if (repBeat1Pos < repBeat3Pos) {
				// Example: format "B-R--C" with bursts "11", "22" and "33" and no status gives
				// "11-" + "22--" + "33" = "11-22--33". If C comes before R in the format, the
				// caller ID part goes first. A format without C reports position 0 for it, so the
				// else branch appends the empty caller ID part before the TX call.
				sequence += sequence2;
				sequence += sequence3;
			}
			else {
				sequence += sequence3;
				sequence += sequence2;
			}

			// The status burst is always last if there is one so build this onto the end
			// of the sequence
			if (Strings.StrComp("DSDBM_GLOBAL_PRESET_STATUS_BURST", strUIID, Microsoft.VisualBasic.CompareMethod.Binary) == 0) {
				// When the status cell is the one being edited, its new value replaces the stored
				// one.
				sequence3 = strNewValue;
			}
			else {
				sequence3 = globalPresets.Fields["StatusBurstSeq"].get_ValueString(lngGPRecNo);
			}
			if (!string.IsNullOrEmpty(sequence3)) {
				sequence += sequence3;
			}
			else {
				// With no status, trailing gap dashes are trimmed; for example, with an empty
				// caller ID, "11-22--" becomes "11-22".
				while (Strings.Right(sequence, 1) == "-") {
					sequence = Strings.Left(sequence, sequence.Length - 1);
				}
				// If the whole result is empty, the stored status burst is cleared as well.
				if (string.IsNullOrEmpty(sequence)) {
					globalPresets.Fields["StatusBurstSeq"].set_ValueString(lngGPRecNo, string.Empty);
				}
			}
			return sequence;
		}

		/// <summary>
		/// Returns the burst text followed by the run of "-" that comes after the burst letter in
		/// the Tx format. It returns "" when the letter is absent or the burst is empty. lngPos
		/// receives the letter's 1-based position from InStrRev, which finds the last occurrence,
		/// or 0 when the letter is absent.
		/// </summary>
		private string BurstAndGap(string strTxFormat, string strBurstChar, string strUIIDBurst, string strUIIDNewBurst, string strNewValue, string strCurrentValue, ref int lngPos)
		{
			string sequence = string.Empty;
			int loopvar = 0;
			int count = 0;

			lngPos = Strings.InStrRev(strTxFormat, strBurstChar, -1, Microsoft.VisualBasic.CompareMethod.Binary);
			if (lngPos > 0) {
				//Check if the field being edited is for this burst char
				if (Strings.StrComp(strUIIDBurst, strUIIDNewBurst, Microsoft.VisualBasic.CompareMethod.Binary) == 0) {
					// The burst being edited comes from strNewValue, because its field still holds
					// the previous value.
					sequence = strNewValue;
				}
				else {
					sequence = strCurrentValue;
				}

				if (!string.IsNullOrEmpty(sequence)) {
					loopvar = lngPos + 1;
					// Mid reads one character at a time after the letter. Reading past the end
					// gives "", which ends the loop. Example: "B--R" at B yields two dashes.
					while (Strings.Mid(strTxFormat, loopvar, 1) == "-") {
						count += 1;
						loopvar += 1;
					}
					sequence += new string('-', count);
				}
				else {
					sequence = string.Empty;
				}
			}
			else {
				sequence = string.Empty;
			}
			return sequence;
		}

		/// <summary>
		/// Joins the fields named in strUIIDs, in the order given, with "-". The edited field takes
		/// strNewValue and the others are read by UI id from lngRec. Empty parts are skipped and
		/// one trailing "-" is removed. Example: "12", a new "" and "34" give "12-34".
		/// </summary>
		private string SequenceFromUiids(Iprovider objProvider, string strUIID, string strNewValue, int lngRec, params string[] strUIIDs)
		{
			string sequence = string.Empty;
			string section = string.Empty;

			foreach (string strUIIDloop in strUIIDs) {
				if (Strings.StrComp(strUIIDloop, strUIID, Microsoft.VisualBasic.CompareMethod.Binary) == 0) {
					section = strNewValue;
				}
				else {
					section = objProvider.get_Field(strUIIDloop).get_ValueString(lngRec);
				}
				if (!string.IsNullOrEmpty(section)) {
					sequence += section + "-";
				}
			}

			if (Strings.Right(sequence, 1) == "-") {
				sequence = Strings.Left(sequence, sequence.Length - 1);
			}

			return sequence;
		}

		/// <summary>
		/// Returns true for burst cells of selcall entries, for capture, patch and release cells of
		/// patch entries, and for the DTMF cell of DTMF entries. Every other combination returns
		/// false.
		/// </summary>
		public bool GetEnabledState(Itier objTier, string strUIID, int lngRecordNr)
		{
			IdbItem globalPresets = GetGlobalPresetsItem(objTier);
			pscvgp_globalPresetsSignallingType_t eParamType = GetGlobalPresetSignallingType(globalPresets, lngRecordNr);

			switch (eParamType) {
				case pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_SELCALL:
					if (strUIID == "DSDBM_GLOBAL_PRESET_REPEATER_BURST" || strUIID == "DSDBM_GLOBAL_PRESET_CALLER_ID_BURST" || strUIID == "DSDBM_GLOBAL_PRESET_TX_CALL_BURST" || strUIID == "DSDBM_GLOBAL_PRESET_STATUS_BURST") {
						return true;
					}
					break;
				case pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_PATCH:
					if (strUIID == "DSDBM_GLOBAL_PRESET_LINE_CAPTURE" || strUIID == "DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE" || strUIID == "DSDBM_GLOBAL_PRESET_LINE_RELEASE") {
						return true;
					}
					break;
				case pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_DTMF:
					if (Strings.StrComp("DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE", strUIID, Microsoft.VisualBasic.CompareMethod.Binary) == 0) {
						return true;
					}
					break;
			}
			return false;
		}

		/// <summary>
		/// Appends a fixed-format selcall record for a preset, with a zero-based burst pointer for
		/// each of the four burst fields. It then encodes the preset number in the sequence type
		/// and stores it as a back-pointer. lngChannelId selects the signal system in which the
		/// bursts are searched.
		/// </summary>
		private void SetSelcallSequence(Itier objTier, IdbItem globalPresets, int lngGPRecordNr, int lngChannelId)
		{
			int burstindex = 0;
			Iprovider Provider = objTier.CurrentProvider;
			IdbItem selcall = Provider.Items[(int)dsdbm_items_main.D3_0_DSDBM_FIXED_FORMAT_SELCALLS_TM];
			int newRecord = selcall.AddRecord();
			string burst = globalPresets.Fields["RepeaterBurstSeq"].get_ValueString(lngGPRecordNr);
			if (Strings.StrComp(burst, "", Microsoft.VisualBasic.CompareMethod.Binary) == 0) {
				burstindex = 0;
			}
			else {
				// An empty burst stores pointer 0. A non-empty burst is matched by signal system,
				// burst type and exact text.
				burstindex = GetBurstindexOf(burst, cpcvsl_fixedFormatBurstType_t.CVSL_FIXED_FORMAT_BURST_TYPE_REPEATER, lngChannelId, objTier);
			}
			selcall.Fields["DSDBM_CHANNEL_SEL_RPT_BURST_INDEX_POINTER"].set_ValueLong(newRecord, burstindex);
			burst = globalPresets.Fields["TXCallBurstSeq"].get_ValueString(lngGPRecordNr);
			if (Strings.StrComp(burst, "", Microsoft.VisualBasic.CompareMethod.Binary) == 0) {
				burstindex = 0;
			}
			else {
				burstindex = GetBurstindexOf(burst, cpcvsl_fixedFormatBurstType_t.CVSL_FIXED_FORMAT_BURST_TYPE_TX_CALL, lngChannelId, objTier);
			}
			selcall.Fields["DSDBM_CHANNEL_SEL_TXCALL_INDEX_POINTER"].set_ValueLong(newRecord, burstindex);
			burst = globalPresets.Fields["CallerIDBurstSeq"].get_ValueString(lngGPRecordNr);
			if (Strings.StrComp(burst, "", Microsoft.VisualBasic.CompareMethod.Binary) == 0) {
				burstindex = 0;
			}
			else {
				burstindex = GetBurstindexOf(burst, cpcvsl_fixedFormatBurstType_t.CVSL_FIXED_FORMAT_BURST_TYPE_CALLER_ID, lngChannelId, objTier);
			}
			selcall.Fields["DSDBM_CHANNEL_SEL_CALLER_ID_INDEX_POINTER"].set_ValueLong(newRecord, burstindex);
			burst = globalPresets.Fields["StatusBurstSeq"].get_ValueString(lngGPRecordNr);
			if (Strings.StrComp(burst, "", Microsoft.VisualBasic.CompareMethod.Binary) == 0) {
				burstindex = 0;
			}
			else {
				burstindex = GetBurstindexOf(burst, cpcvsl_fixedFormatBurstType_t.CVSL_FIXED_FORMAT_BURST_TYPE_STATUS, lngChannelId, objTier);
			}
			selcall.Fields["DSDBM_CHANNEL_SEL_STATUS_INDEX_POINTER"].set_ValueLong(newRecord, burstindex);
			// Preset record 1 gets sequence type MIN, and record 4 gets MIN + 3; LoadVirtualFields
			// reverses this.
			selcall.Fields["DSDBM_SELCALL_FIXED_FORMAT_SEQ_TYPE"].set_ValueLong(newRecord, lngGPRecordNr + (int)cpcvnw_callSequenceType_t.CPCVNW_CALL_SEQUENCE_TYPE_GLOBAL_PRESET_MIN - 1);
			selcall.Fields["GlobalPresetRecord"].set_ValueLong(newRecord, lngGPRecordNr);
		}

		/// <summary>
		/// Finds the burst record that matches signal system, type and text, and returns its
		/// zero-based position. No match and a match at record 1 both return 0, the same value that
		/// stands for no burst.
		/// </summary>
		private int GetBurstindexOf(string strBurst, cpcvsl_fixedFormatBurstType_t burstType, int lngChannelId, Itier tier)
		{
			int sigsys = SigSysOfChannel(lngChannelId, tier);
			IdbItem fixedFormatSelcalls = tier.CurrentProvider.Items[(int)dsdbm_items_main.D3_0_DSDBM_SELCALL_BURSTS_TM];
			int recNumber = fixedFormatSelcalls.FindMatch(
				new[] { "FixedFormatSigSystemID", "FixedFormatBurstType", "UGBurstSeq" },
				new object[] { sigsys, burstType, strBurst });
			if (recNumber <= 0) {
				return 0;
			}
			else {
				return recNumber - 1;
			}
		}

		/// <summary>
		/// Decides whether a record may switch to newValue. Tri-mode, and moves between channel and
		/// current, pass at once. Scan group requires dedicated scan groups, channel or current
		/// requires a visible channel, and an entry with signalling asks before continuing. Nothing
		/// is changed here; the resetting happens in ChannelTypeValidated.
		/// </summary>
		public bool ValidateChannelType(Itier tier, pscmgp_globalPresetsChannelType_t newValue, int recordNumber)
		{
			IdbItem globalPresets = GetGlobalPresetsItem(tier);
			if (newValue == pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_TRI_MODE) {
				return true;
			}

			pscmgp_globalPresetsChannelType_t currentValue = GetGlobalPresetChannelType(globalPresets, recordNumber);
			// In C#, | binds tighter than &&, so this reads (current type is channel or current)
			// && (new type is channel or current).
			if (currentValue == pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_CHANNEL | currentValue == pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_CURRENT && newValue == pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_CHANNEL | newValue == pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_CURRENT) {
				return true;
			}

			if (newValue == pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_SCAN_GROUP && tier.CurrentProvider.Items[(int)dsdbm_items_main.D1_4_SCAN_GROUPS_DEDICATED].RecordCount == 0) {
				string message = TerminalSupportSoftwareResources.Properties.Resources.ThereAreNoScanGroupsDefinedCreateAScanGroupOnTheScanGroupsFormBeforeSelectingADedicatedGroupInTheAdd;
				tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation);
				return false;
			}

			// With the same precedence, this reads (new type is channel or current) && (every
			// channel in D3_0_DSDBM_CHANNEL_TM is hidden).
			if (newValue == pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_CHANNEL | newValue == pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_CURRENT && AllChannelsAreHidden(tier.CurrentProvider)) {
				string message = TerminalSupportSoftwareResources.Properties.Resources.YouCannotSelectForChannelTypeWhenAllChannelsAreHiddenAtLeastOneChannelWithTheHideChannelCheckBo;
				tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation);
				return false;
			}

			if (EntryHasSignalling(globalPresets, recordNumber)) {
				string message = TerminalSupportSoftwareResources.Properties.Resources.ChangingChannelTypesWillResetSignallingForThisAddressBookEntryToNone + System.Environment.NewLine + TerminalSupportSoftwareResources.Properties.Resources.DoYouWantToContinue;
				if ((Microsoft.VisualBasic.MsgBoxResult)tier.Messenger.MsgBox(message, MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Information) != Microsoft.VisualBasic.MsgBoxResult.Yes) {
					return false;
				}
			}
			return true;
		}

		/// <summary>
		/// Handles a channel-type change on recordNumber; oldValue is the type before the change.
		/// Switching between channel and current keeps everything. Other changes reset signalling
		/// and point the entry at the first dedicated scan group or the first visible channel.
		/// </summary>
		public void ChannelTypeValidated(Iprovider provider, pscmgp_globalPresetsChannelType_t oldValue, int recordNumber)
		{
			IdbItem globalPresets = GetGlobalPresetsItem(provider);
			IdbItem scanItem = provider.Items[(int)dsdbm_items_main.D1_4_SCAN_GROUPS_DEDICATED];
			pscmgp_globalPresetsChannelType_t channelType = GetGlobalPresetChannelType(globalPresets, recordNumber);

			// The same operator precedence as in ValidateChannelType applies here.
			if (oldValue == pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_CHANNEL | oldValue == pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_CURRENT && channelType == pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_CHANNEL | channelType == pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_CURRENT) {
				return;
			}

			// Zone and group change below, so the signalling is cleared first.
			if (EntryHasSignalling(globalPresets, recordNumber)) {
				ResetSignallingToNone(globalPresets, recordNumber);
			}

			int candidateZone = 0;
			int candidateGroup = 0;
			// Scan-group entries take the zone and group number from record 1 of the dedicated
			// scan groups item; ValidateChannelType refuses the change when that item is empty.
			if (channelType == pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_SCAN_GROUP) {
				candidateZone = scanItem.Fields["ZoneID"].get_ValueLong(1);
				candidateGroup = scanItem.Fields["DSDBM_GROUP_GROUP_NUMBER_UI"].get_ValueLong(1);
			}

			// FirstVisibleChannel fills in the zone and channel number by reference. Other types,
			// such as tri-mode, keep 0 for both.
			if (channelType == pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_CHANNEL || channelType == pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_CURRENT) {
				TierSupport.gobjLocalTier.ZoneChannels.FirstVisibleChannel(provider, ref candidateZone, ref candidateGroup);
			}
			globalPresets.Fields["DSDBM_GLOBAL_PRESET_ZONE"].set_ValueLong(recordNumber, candidateZone);
			globalPresets.Fields["DSDBM_GLOBAL_PRESET_CHAN_GROUP"].set_ValueLong(recordNumber, candidateGroup);
		}

		/// <summary>
		/// Sets the type to NONE and blanks the status, the call sequence, and the selcall, patch
		/// and DTMF fields.
		/// </summary>
		private void ResetSignallingToNone(IdbItem objItemGlobalPresets, int lngRecordNr)
		{
			objItemGlobalPresets.Fields["DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE"].set_ValueLong(lngRecordNr, (int)pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_NONE);
			ResetStatusAndBurstsToNone(objItemGlobalPresets, lngRecordNr);
		}

		/// <summary>
		/// Blanks the status, call sequence, burst and sequence fields without touching the
		/// signalling type. ValidateSignallingType calls it directly when switching types.
		/// </summary>
		private void ResetStatusAndBurstsToNone(IdbItem globalPresets, int lngRecordNr)
		{
			globalPresets.Fields["DSDBM_GLOBAL_PRESET_STATUS_VALUE_VIRTUAL"].set_ValueString(lngRecordNr, string.Empty);
			globalPresets.Fields["DSDBM_GLOBAL_PRESET_CALL_SEQUENCE"].set_ValueString(lngRecordNr, string.Empty);
			//SELCALL
			globalPresets.Fields["RepeaterBurstSeq"].set_ValueString(lngRecordNr, string.Empty);
			globalPresets.Fields["CallerIDBurstSeq"].set_ValueString(lngRecordNr, string.Empty);
			globalPresets.Fields["TXCallBurstSeq"].set_ValueString(lngRecordNr, string.Empty);
			globalPresets.Fields["StatusBurstSeq"].set_ValueString(lngRecordNr, string.Empty);
			//PATCH
			globalPresets.Fields["DSDBM_GLOBAL_PRESET_LINE_CAPTURE"].set_ValueString(lngRecordNr, string.Empty);
			globalPresets.Fields["DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE"].set_ValueString(lngRecordNr, string.Empty);
			globalPresets.Fields["DSDBM_GLOBAL_PRESET_LINE_RELEASE"].set_ValueString(lngRecordNr, string.Empty);
			//DTMF
			globalPresets.Fields["DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE"].set_ValueString(lngRecordNr, string.Empty);
		}

		/// <summary>
		/// Validates moving a record to zone lngNewValue. The zone must contain a visible channel,
		/// and an entry with signalling asks first. If the change is accepted, the chan group
		/// becomes the first channel or dedicated scan group found in the new zone, signalling is
		/// reset, and UpdateNetworkId decides the result.
		/// </summary>
		public bool ValidateZone(Itier objTier, int lngNewValue, int lngRecordNr)
		{
			bool blnRet = false;
			string message = string.Empty;
			bool isSignalling = false;
			int scanGroup = 0;
			MsgBoxResult result = 0;
			IdbItem globalPresets = GetGlobalPresetsItem(objTier);

			// The message receives the zone number and the zone's label as arguments.
			if (!ThisZoneHasAVisibleChannel(objTier.CurrentProvider, lngNewValue)) {
				message = TerminalSupportSoftwareResources.Properties.Resources.AllChannelsInZone_AreHiddenYouCannotSelectThisZoneUnlessItContainsAtLeastOneChannelWithTheHideCh;
				objTier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation, lngNewValue.ToString(), TierSupport.gobjLocalTier.ZoneUtilities.GetZoneLabelForMessage(objTier, lngNewValue));
				return false;
			}

			if (EntryHasSignalling(globalPresets, lngRecordNr)) {
				message = TerminalSupportSoftwareResources.Properties.Resources.ChangingZonesWillResetSignallingForThisAddressBookEntryToNone;
				message = message + System.Environment.NewLine + TerminalSupportSoftwareResources.Properties.Resources.DoYouWantToContinue;
				result = objTier.Messenger.MsgBox(message, MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Information);
				blnRet = (Microsoft.VisualBasic.MsgBoxResult)result == Microsoft.VisualBasic.MsgBoxResult.Yes;
				isSignalling = true;
			}
			else {
				blnRet = true;
			}
			if (blnRet) {
				//Update the Zone and Group entry
				pscmgp_globalPresetsChannelType_t channelType = GetGlobalPresetChannelType(globalPresets, lngRecordNr);
				// Set the selected group in the table
				switch (channelType) {
					case pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_CHANNEL:
					case pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_CURRENT:
						IdbItem channelItem = objTier.CurrentProvider.Items[(int)dsdbm_items_main.D3_0_DSDBM_CHANNEL_TM];
						// Channels are searched in record order, so the first record in this zone
						// supplies the channel number, which need not be the lowest one. If no
						// record matches, the chan group keeps its previous value.
						for (int channelRecord = 1; channelRecord <= channelItem.RecordCount; channelRecord++) {
							if (channelItem.Fields["ZoneID"].get_ValueLong(channelRecord) == lngNewValue) {
								globalPresets.Fields["DSDBM_GLOBAL_PRESET_CHAN_GROUP"].set_ValueLong(lngRecordNr, channelItem.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(channelRecord));
								break; 
							}
						}
						break;
					case pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_SCAN_GROUP:
						IdbItem scanItem = objTier.CurrentProvider.Items[
							(int)dsdbm_items_main.D1_4_SCAN_GROUPS_DEDICATED];
						// Dedicated scan groups are searched the same way, in record order, and
						// the first group in the zone supplies the group number.
						for (int channelRecord = 1; channelRecord <= scanItem.RecordCount; channelRecord++) {
							if (scanItem.Fields["ZoneID"].get_ValueLong(channelRecord) == lngNewValue) {
								globalPresets.Fields["DSDBM_GLOBAL_PRESET_CHAN_GROUP"].set_ValueLong(lngRecordNr, scanItem.Fields["DSDBM_GROUP_GROUP_NUMBER_UI"].get_ValueLong(channelRecord));
								break; 
							}
						}
						break;
				}
				// Signalling is reset only when the user agreed to it, which isSignalling records.
				if (isSignalling) {
					ResetSignallingToNone(globalPresets, lngRecordNr);
				}
				// Sort out the NId now the group and zone are known.
				scanGroup = globalPresets.Fields["DSDBM_GLOBAL_PRESET_CHAN_GROUP"].get_ValueLong(lngRecordNr);
				// The new zone is passed in directly because the zone field itself is not written
				// here.
				return UpdateNetworkId(objTier, lngNewValue, scanGroup, channelType, globalPresets, lngRecordNr);
			}
			else {
				return blnRet;
			}
		}

		/// <summary>
		/// Checks whether signalling type lngNewValue suits the record's channel. None and patch
		/// are accepted, while selcall and DTMF require the channel's network type to match. On
		/// success the status and burst fields are cleared; on failure a message names the channel
		/// or group and the type.
		/// </summary>
		public bool ValidateSignallingType(Itier objTier, int lngNewValue, int lngRecordNr)
		{
			bool blnRet = false;
			// The incoming value is read as a network type, so the comparisons below use
			// cpcvnw_networkType_t values.
			cpcvnw_networkType_t eSelectedSigType = (cpcvnw_networkType_t)lngNewValue;
			int channelId = 0;
			string msgResult = string.Empty;
			IdbItem globalPresets = GetGlobalPresetsItem(objTier);
			// Get channel + signalling
			int channelZone = globalPresets.Fields["DSDBM_GLOBAL_PRESET_ZONE"].get_ValueLong(lngRecordNr);
			pscmgp_globalPresetsChannelType_t channelType = GetGlobalPresetChannelType(globalPresets, lngRecordNr);
			// The message prefix is built for channel and scan-group entries. Other channel types
			// leave channelId at 0 and the prefix empty.
			switch (channelType) {
				case pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_CHANNEL:
				case pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_CURRENT:
					channelId = ChannelIDOfRecord(globalPresets, lngRecordNr, objTier);
					int chanGroup = globalPresets.Fields["DSDBM_GLOBAL_PRESET_CHAN_GROUP"].get_ValueLong(lngRecordNr);
					string channelLabel2 = TierSupport.gobjLocalTier.ChannelUtils.GetChannelLabelForMessage(objTier.CurrentProvider, channelZone, chanGroup);
					msgResult = string.Format(TerminalSupportSoftwareResources.Properties.Resources.Channel_DoesNotSupport, chanGroup, channelLabel2);
					break;
				case pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_SCAN_GROUP:
					int scanGroup = globalPresets.Fields["DSDBM_GLOBAL_PRESET_CHAN_GROUP"].get_ValueLong(lngRecordNr);
					channelId = ChannelIDForGroup(objTier, scanGroup, channelZone);
					string scanGroupLabel = TierSupport.gobjLocalTier.ScanGroups.GetScanGroupLabelForMessage(objTier.CurrentProvider, channelZone, scanGroup);
					msgResult = string.Format(TerminalSupportSoftwareResources.Properties.Resources.ScanGroup_DoesNotSupport, scanGroup, scanGroupLabel);
					break;
			}
			// Get current signalling type
			cpcvnw_networkType_t eSigType = SignallingTypeOfChannelID(channelId, objTier);
			// SignallingTypeOfChannelID returns NONE when the channel has no network record, which
			// makes selcall or DTMF fail.
			switch (eSelectedSigType) {
				case cpcvnw_networkType_t.CPCVNW_NETWORK_TYPE_NONE:
					// None is allowed.
					blnRet = true;
					break;
				case cpcvnw_networkType_t.CPCVNW_NETWORK_TYPE_SELCALL:
					blnRet = eSigType == eSelectedSigType;
					msgResult += TerminalSupportSoftwareResources.Properties.Resources.Selcall;
					break;
				case cpcvnw_networkType_t.CPCVNW_NETWORK_TYPE_DTMF:
					blnRet = eSigType == eSelectedSigType;
					msgResult += TerminalSupportSoftwareResources.Properties.Resources.Dtmf;
					break;
				case cpcvnw_networkType_t.CPCVNW_NETWORK_TYPE_PATCH:
					// Patch doesn't rely on the network type in the same way.
					blnRet = true;
					break;
			}
			if (!blnRet) {
				objTier.Messenger.MsgBox(msgResult, MsgBoxStyle.Exclamation);
			}
			else {
				ResetStatusAndBurstsToNone(globalPresets, lngRecordNr);
			}
			return blnRet;
		}

		/// <summary>
		/// Goes from channel id to network record to signalling type via ChannelProfiles. A network
		/// record number of 0 or less is treated as no channel and gives NONE. The method is
		/// virtual so it can be overridden.
		/// </summary>
		public virtual cpcvnw_networkType_t SignallingTypeOfChannelID(int channelId, Itier tier)
		{
			int networkRecNo = NetworkRecNoOfChannel(channelId, tier);
			if (networkRecNo > 0) {
				return TierSupport.gobjLocalTier.ChannelProfiles.GetSignallingType(tier.CurrentProvider, networkRecNo);
			}
			else {
				//Channel doesn't exist.
				return cpcvnw_networkType_t.CPCVNW_NETWORK_TYPE_NONE;
			}
		}

		/// <summary>
		/// Checks whether channel lngChannelNr in zone lngZoneId may be deleted. The first preset
		/// found using it, scanning from the end, decides the outcome. With D2_4_OPFLEET_GENERIC
		/// present the deletion is refused; otherwise the user can delete the presets on that
		/// channel or cancel.
		/// </summary>
		public bool ChannelDeletion(Itier tier, int lngZoneId, int lngChannelNr)
		{
			bool isOk = true;
			IdbItem globalPresets = tier.CurrentProvider.Items[(int)dsdbm_items_main.D3_0_DSDBM_GLOBAL_PRESETS_TM];

			IdbField zoneFld = globalPresets.Fields["DSDBM_GLOBAL_PRESET_ZONE"];
			IdbField chanFld = globalPresets.Fields["DSDBM_GLOBAL_PRESET_CHAN_GROUP"];
			IdbField typeFld = globalPresets.Fields["DSDBM_GLOBAL_PRESET_CHANNEL_TYPE"];

			for (int gpItem = globalPresets.RecordCount; gpItem >= 1; gpItem -= 1) {
				// UsesThisChannel ignores scan-group entries, so presets that reach the channel
				// through a group are not counted.
				if (UsesThisChannel(tier, typeFld, zoneFld, chanFld, lngZoneId, lngChannelNr, gpItem)) {
					// This record uses the channel, so it needs to be dealt with.
					string chanLabel = TierSupport.gobjLocalTier.ChannelUtils.GetChannelLabelForMessage(tier.CurrentProvider, lngZoneId, lngChannelNr);
					if (tier.CurrentProvider.Items.Exists((int)dsdbm_items_main.D2_4_OPFLEET_GENERIC)) {
						string message = TerminalSupportSoftwareResources.Properties.Resources.ThisChannelIsBeingUsedByAnAddressBookEntryYouMustRemoveAllReferencesToThisChannelListBeforeItC;
						tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation, lngChannelNr.ToString(), chanLabel, lngZoneId.ToString(), TierSupport.gobjLocalTier.ZoneUtilities.GetZoneLabelForMessage(tier, lngZoneId));
						return false;
					}
					else {
						// Ask whether the user wants to continue
						string message = TerminalSupportSoftwareResources.Properties.Resources.Channel_InZone_IsUsedInTheAddressBook_DoYouWantToRemoveTheAddressBookEntriesThatUseThisC;
						MsgBoxResult result = tier.Messenger.MsgBox(message, MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Information, lngChannelNr.ToString(), chanLabel, lngZoneId.ToString(), TierSupport.gobjLocalTier.ZoneUtilities.GetZoneLabelForMessage(tier, lngZoneId), System.Environment.NewLine);
						if (result == Microsoft.VisualBasic.MsgBoxResult.Yes) {
							//First delete records if people say yes.
							int channelId = ChannelIDOfRecord(globalPresets, gpItem, tier);
							DeleteGPsForChannel(channelId, tier);
						}
						else {
							isOk = false;
						}
						// The method returns after the first match because the deletion above
						// already covered the remaining presets.
						return isOk;
					}
				}
			}

			// If we make it this far, we're OK.
			return isOk;
		}

		/// <summary>
		/// True for a non-scan-group entry whose zone and chan group equal the given pair. The
		/// &amp; evaluates both sides but gives the same result as &amp;&amp;.
		/// </summary>
		private bool UsesThisChannel(Itier objTier, IdbField objFldChanType, IdbField objFldZoneID, IdbField objFldChanGroupNr, int lngZoneId, int lngChannelNr, int lngRecordNr)
		{
			pscmgp_globalPresetsChannelType_t globalPresetsChannelType = (pscmgp_globalPresetsChannelType_t)objFldChanType.get_ValueLong(lngRecordNr);
			if (globalPresetsChannelType != pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_SCAN_GROUP) {
				int zoneID = objFldZoneID.get_ValueLong(lngRecordNr);
				int chanGroupNr = objFldChanGroupNr.get_ValueLong(lngRecordNr);
				if (zoneID == lngZoneId & chanGroupNr == lngChannelNr) {
					return true;
				}
			}
			return false;
		}

		/// <summary>
		/// Deletes, from the last record down, every preset in zone lngZoneId, detaching function
		/// keys first. Counting down keeps the unvisited record numbers valid after each delete.
		/// </summary>
		public void DeleteZone(Itier objTier, int lngZoneId)
		{
			IdbItem globalPresets = GetGlobalPresetsItem(objTier);
			for (int gpItem = globalPresets.RecordCount; gpItem >= 1; gpItem -= 1) {
				if (globalPresets.Fields["DSDBM_GLOBAL_PRESET_ZONE"].get_ValueLong(gpItem) == lngZoneId) {
					DeleteFKeysUsingGP(objTier, gpItem);
					globalPresets.DeleteRecord(gpItem);
				}
			}
		}

		/// <summary>
		/// Checks whether scan group record lngRecordNr may be deleted. The group's zone, number
		/// and label are read first, then presets using the group are searched from the end. With
		/// D2_4_OPFLEET_GENERIC present the deletion is refused; otherwise the user can delete the
		/// presets on the group or cancel.
		/// </summary>
		public bool CanDeleteGroup(Itier objTier, int lngRecordNr)
		{
			IdbItem globalPresets = objTier.CurrentProvider.Items[(int)dsdbm_items_main.D3_0_DSDBM_GLOBAL_PRESETS_TM];
			bool blnRet = true;
			IdbItem scanGroup = objTier.CurrentProvider.Items[(int)dsdbm_items_main.D1_4_SCAN_GROUPS];
			int zoneId = scanGroup.Fields["ZoneID"].get_ValueLong(lngRecordNr);
			int groupNr = scanGroup.Fields["DSDBM_GROUP_GROUP_NUMBER_UI"].get_ValueLong(lngRecordNr);
			string groupLabel = scanGroup.Fields["GroupLabel"].get_ValueString(lngRecordNr);

			for (int gpItem = globalPresets.RecordCount; gpItem >= 1; gpItem -= 1) {
				if (UsesThisGroup(globalPresets, zoneId, groupNr, gpItem)) {
					if (objTier.CurrentProvider.Items.Exists((int)dsdbm_items_main.D2_4_OPFLEET_GENERIC)) {
						string message = TerminalSupportSoftwareResources.Properties.Resources.ThisGroupIsBeingUsedByAnAddressBookEntryYouMustRemoveAllReferencesToThisGroupBeforeItC;
						objTier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation);
						return false;
					}
					else {
						// Ask whether the user wants to remove the entries that use this group
						string message = TerminalSupportSoftwareResources.Properties.Resources.Group_IsUsedInTheAddressBook + System.Environment.NewLine;
						message += TerminalSupportSoftwareResources.Properties.Resources.DoYouWantToRemoveTheAddressBookEntriesThatUseThisGroup;

						MsgBoxResult UserResponse = objTier.Messenger.MsgBox(message, MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Information, groupNr.ToString(), groupLabel);
						if (UserResponse == Microsoft.VisualBasic.MsgBoxResult.Yes) {
							DeleteFKeysUsingGP(objTier, gpItem);
							globalPresets.DeleteRecord(gpItem);
							// We deleted one item, delete the others that use this group too.
							for (int gpRecord = gpItem - 1; gpRecord >= 1; gpRecord -= 1) {
								// The outer scan started from the end, so gpItem was the highest
								// match and only lower records remain to check; counting down
								// keeps them valid during the deletes.
								if (UsesThisGroup(GetGlobalPresetsItem(objTier), zoneId, groupNr, gpRecord)) {
									DeleteFKeysUsingGP(objTier, gpRecord);
									globalPresets.DeleteRecord(gpRecord);
								}
							}
						}
						else {
							return false;
						}
						// We made it here by checking all the things.
						return blnRet;
					}
				}
			}

			// By Default.
			return blnRet;
		}

		/// <summary>
		/// True when a scan-group entry's zone and chan group equal the given pair; entries of
		/// other types give false.
		/// </summary>
		private bool UsesThisGroup(IdbItem objItemGlobalPresets, int lngZoneId, int lngGroupNr, int lngRec)
		{
			pscmgp_globalPresetsChannelType_t channelType = GetGlobalPresetChannelType(objItemGlobalPresets, lngRec);
			bool blnRet = false;
			if (channelType == pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_SCAN_GROUP) {
				int zoneID = objItemGlobalPresets.Fields["DSDBM_GLOBAL_PRESET_ZONE"].get_ValueLong(lngRec);
				int chanGroupNr = objItemGlobalPresets.Fields["DSDBM_GLOBAL_PRESET_CHAN_GROUP"].get_ValueLong(lngRec);
				return lngZoneId == zoneID & lngGroupNr == chanGroupNr;
			}
			return blnRet;
		}

		/// <summary>
		/// Checks whether scan group member lngRecordNr can be removed. Only a member whose channel
		/// equals the group's channel from ChannelIDForGroup matters. If a preset uses the group,
		/// WarningRemoveGPSignalling asks and resets the signalling.
		/// </summary>
		public bool CanRemoveGroupMember(Itier objTier, int lngRecordNr)
		{
			IdbItem globalPresets = objTier.CurrentProvider.Items[(int)dsdbm_items_main.D3_0_DSDBM_GLOBAL_PRESETS_TM];
			bool blnRet = true;
			// First we need to get what channel this was associated with to check for signalling, get group and zone
			int scanGroupMemberTracker = objTier.CurrentProvider.get_Field((int)dsdbm_items_main.D1_4_SCAN_GROUP_MEMBERS + ".GroupIDTracker").get_ValueLong(lngRecordNr);
			IdbItem scanGroup = objTier.CurrentProvider.Items[(int)dsdbm_items_main.D1_4_SCAN_GROUPS];
			// The member's GroupIDTracker is searched forward in the scan groups to find its group
			// record.
			int scanGroupRec = scanGroup.Fields["GroupIDTracker"].FindLong(scanGroupMemberTracker, CVSearchDirection.searchForward);
			int groupNr = scanGroup.Fields["DSDBM_GROUP_GROUP_NUMBER_UI"].get_ValueLong(scanGroupRec);
			int zoneID = scanGroup.Fields["ZoneID"].get_ValueLong(scanGroupRec);
			int groupChannel = objTier.CurrentProvider.get_Field((int)dsdbm_items_main.D1_4_SCAN_GROUP_MEMBERS + ".GroupChannelUI").get_ValueLong(lngRecordNr);
			int associatedChannelID = ChannelIDForGroup(objTier, groupNr, zoneID);
			if (groupChannel != associatedChannelID) {
				// This member isn't used in the Global Presets anyway.
				return blnRet;
			}
			for (int gpRecord = globalPresets.RecordCount; gpRecord >= 1; gpRecord -= 1) {
				if (UsesThisGroup(globalPresets, zoneID, groupNr, gpRecord)) {
					return WarningRemoveGPSignalling(objTier, globalPresets, zoneID, groupNr, lngRecordNr);
				}
			}
			// If none of the items are associated with a update then we're OK. 
			return blnRet;
		}

		/// <summary>
		/// Finds preset records whose strFieldName holds vntOldVal and whose signal system is
		/// lngSigSys, and returns them through lngRet. It returns false with lngRet untouched when
		/// nothing qualifies. An empty old value returns false with lngRet set to { -1 }.
		/// </summary>
		public bool GetListConfirmedHits(IdbItem globalPresets, Itier objTier, string strFieldName, object vntOldVal, int lngSigSys, ref int[] lngRet)
		{
			int[] matchedRecordNumbers = null;
			int i = 0;
			int invalidEntryCount = 0;

			//Check to see if there will be more than one entry in the control statuses
			if (!string.IsNullOrEmpty(vntOldVal.ToString())) {
				if (globalPresets.FindMatchesString(strFieldName, Convert.ToString(vntOldVal), ref matchedRecordNumbers)) {
					for (i = 0; i < matchedRecordNumbers.Length; i++) {
						// Records on another signal system are marked -1, counted, and left out
						// when lngRet is built. Example: matches {2, 5, 7} with record 5 on
						// another system give lngRet {2, 7}.
						if (SigSysOfRecord(globalPresets, matchedRecordNumbers[i], objTier) != lngSigSys) {
							invalidEntryCount += 1;
							matchedRecordNumbers[i] = -1;
						}
					}
					if (matchedRecordNumbers.Length - invalidEntryCount > 0) {
						lngRet = new int[matchedRecordNumbers.Length - invalidEntryCount];
						int j = 0;

						foreach (int matchedRecordNumber in matchedRecordNumbers) {
							if (matchedRecordNumber != -1) {
								lngRet[j] = matchedRecordNumber;
								j += 1;
							}
						}
						return true;
					}
					else {
						return false;
					}
				}
				else {
					//Nothing that will hit in the selcalls
					return false;
				}
			}
			else {
				//Extra entries to delete wont ever match any entries in the array, so can just consider that all the 
				//entries which hit are the extra entries.
				lngRet = new int[1];
				lngRet[0] = -1;
				return false;
			}
		}

		/// <summary>
		/// Writes vntNewVal into strFieldName of each hit record, as a number when blnNumeric is
		/// true and as text otherwise. It rebuilds each hit's call sequence, refreshes the entry
		/// copy, and returns true.
		/// </summary>
		public bool UpdateHits(IdbItem objItem, int[] lngHits, string strFieldName, object vntNewVal, Itier objTier, bool blnNumeric = false)
		{
			string strNewVal = string.Empty;
			int lngNewVal = 0;
			if (!blnNumeric) {
				strNewVal = Convert.ToString(vntNewVal);
			}
			else {
				lngNewVal = Convert.ToInt32(vntNewVal);
			}
			foreach (int hit in lngHits) {
				if (!blnNumeric) {
					objItem.Fields[strFieldName].set_ValueString(hit, strNewVal);
				}
				else {
					objItem.Fields[strFieldName].set_ValueLong(hit, lngNewVal);
				}
				// The combined sequence depends on the field just written, so it is rebuilt for
				// each hit.
				UpdateCallSequence(objItem, objTier, hit);
			}
			TierSupport.gobjLocalTier.AddressBookEntry.CopyCurrentAnalogEntryRawToVirtual(objTier.CurrentProvider);
			return true;
		}

		/// <summary>
		/// Resolves a preset's channel id: -1 for tri-mode, the group's channel for scan groups,
		/// and otherwise the ChannelIDTracker of the channel with the stored zone and number.
		/// </summary>
		private int ChannelIDOfRecord(IdbItem globalPresets, int lngRecordNr, Itier objTier)
		{
			int channelZone = globalPresets.Fields["DSDBM_GLOBAL_PRESET_ZONE"].get_ValueLong(lngRecordNr);
			pscmgp_globalPresetsChannelType_t channelType = GetGlobalPresetChannelType(globalPresets, lngRecordNr);
			int chanGroupNum = globalPresets.Fields["DSDBM_GLOBAL_PRESET_CHAN_GROUP"].get_ValueLong(lngRecordNr);
			if (channelType == pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_TRI_MODE) {
				return -1;
			}
			if (channelType == pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_SCAN_GROUP) {
				return ChannelIDForGroup(objTier, chanGroupNum, channelZone);
			}
			else {
				IdbItem channelItems = objTier.CurrentProvider.Items[(int)dsdbm_items_main.D3_0_DSDBM_CHANNEL_TM];
				// Where is lazy and the lambda captures channelItems itself. Reassigning
				// channelItems before the second query makes the fallback search D1_4_CHANNELS,
				// and makes the last line read the tracker from that item.
				var channels = channelItems.RecordNumbers.Where(chanRecordNumber =>
						 channelItems.Fields["ZoneID"].get_ValueLong(chanRecordNumber) == channelZone &&
						 channelItems.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(chanRecordNumber) == chanGroupNum);
				if (!channels.Any()) {
					channelItems = objTier.CurrentProvider.Items[(int)dsdbm_items_main.D1_4_CHANNELS];
					channels = channelItems.RecordNumbers.Where(chanRecordNumber =>
							 channelItems.Fields["ZoneID"].get_ValueLong(chanRecordNumber) == channelZone &&
							 channelItems.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(chanRecordNumber) == chanGroupNum);
				}
				// First throws InvalidOperationException when neither item holds the zone and
				// channel number.
				return channelItems.Fields["ChannelIDTracker"].get_ValueLong(channels.First());
			}
		}

		/// <summary>
		/// Returns -1 for tri-mode entries and otherwise the signal system of the resolved channel.
		/// </summary>
		private int SigSysOfRecord(IdbItem globalPresets, int lngRecordNr, Itier objTier)
		{
			if (globalPresets.Fields["DSDBM_GLOBAL_PRESET_CHANNEL_TYPE"].get_ValueLong(lngRecordNr) == (int)pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_TRI_MODE) {
				// Tri-Mode is always none.
				return -1;
			}
			int channelId = ChannelIDOfRecord(globalPresets, lngRecordNr, objTier);
			return SigSysOfChannel(channelId, objTier);
		}

		/// <summary>
		/// Maps a channel to its network's NetworkSignallingID, where 0 stands for no signalling
		/// and is returned as -1.
		/// </summary>
		private int SigSysOfChannel(int lngChannelId, Itier objTier)
		{
			int networkRecord = NetworkRecNoOfChannel(lngChannelId, objTier);
			int sigSysId = objTier.CurrentProvider.get_Field((int)dsdbm_items_main.D3_0_DSDBM_NETWORK_TM + ".NetworkSignallingID").get_ValueLong(networkRecord);
			if (sigSysId == 0) {
				//NONE
				return -1;
			}
			//Return the SignalSystemId from the PSCM otherwise
			return sigSysId;
		}

		/// <summary>
		/// Renumbers non-scan-group presets in the zone that point at lngCurrentChan;
		/// ChangeGroupNumber does the same for scan-group entries.
		/// </summary>
		public void ChangeChannelNumber(Itier objTier, int lngZoneId, int lngCurrentChan, int lngNewChannel)
		{
			IdbItem globalPresets = GetGlobalPresetsItem(objTier);
			for (int recordNr = 1; recordNr <= globalPresets.RecordCount; recordNr++) {
				if (globalPresets.Fields["DSDBM_GLOBAL_PRESET_CHANNEL_TYPE"].get_ValueLong(recordNr) != (int)pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_SCAN_GROUP) {
					if (globalPresets.Fields["DSDBM_GLOBAL_PRESET_ZONE"].get_ValueLong(recordNr) == lngZoneId && globalPresets.Fields["DSDBM_GLOBAL_PRESET_CHAN_GROUP"].get_ValueLong(recordNr) == lngCurrentChan) {
						globalPresets.Fields["DSDBM_GLOBAL_PRESET_CHAN_GROUP"].set_ValueLong(recordNr, lngNewChannel);
					}
				}
			}
		}

		/// <summary>
		/// Asks before the network of channel record lngRecordNr changes while its signalling is in
		/// use. Presets on the channel whose signalling type number equals the channel's network
		/// type number are checked first, and on Yes their signalling presets are deleted.
		/// Otherwise preset calls and DTMF sequences tied to the zone and channel are checked by
		/// network type, and a hit also asks the user.
		/// </summary>
		public bool OkToChangeChannelNetwork(Itier objTier, int lngRecordNr)
		{
			bool blnRet = false;
			int channelId = default(int);
			string message = TerminalSupportSoftwareResources.Properties.Resources.ThisChannelUsesTheSignallingSystemOfNetwork_Tk0_ForAtLeastOnePresetOrAddressBookEntryChangingThisCha;
			int userRet = 0;
			string[] fieldNames = new string[2];
			object[] fieldValues = new object[2];
			int[] retHits = null;
			fieldNames[0] = "DSDBM_PRESET_CALL_ZONE_REF";
			fieldNames[1] = "DSDBM_PRESET_CALL_CHANNEL_REF";

			IdbItem globalPresets = objTier.CurrentProvider.Items[(int)dsdbm_items_main.D3_0_DSDBM_GLOBAL_PRESETS_TM];
			Iprovider Provider = objTier.CurrentProvider;
			IdbItem channels = Provider.Items[(int)dsdbm_items_main.D1_4_CHANNELS];
			int channelIdTracker = channels.Fields["ChannelIDTracker"].get_ValueLong(lngRecordNr);
			int zoneId = channels.Fields["ZoneID"].get_ValueLong(lngRecordNr);
			int chanNr = channels.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(lngRecordNr);
			fieldValues[0] = zoneId;
			fieldValues[1] = chanNr;

			cpcvnw_networkType_t eSigType = SignallingTypeOfChannelID(channelIdTracker, objTier);
			for (int loopVar = 1; loopVar <= globalPresets.RecordCount; loopVar++) {
				channelId = ChannelIDOfRecord(globalPresets, loopVar, objTier);
				// The comparison uses the numeric values of the two enums.
				if (channelId == channelIdTracker && globalPresets.Fields["DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE"].get_ValueLong(loopVar) == (int)eSigType) {
					blnRet = objTier.Messenger.MsgBox(message, MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Information, userRet.ToString()) == Microsoft.VisualBasic.MsgBoxResult.Yes;
					if (blnRet) {
						// Passing true limits the deletion to DTMF and selcall presets on the
						// channel.
						DeleteGPsForChannel(channelIdTracker, objTier, true);
					}
					return blnRet;
				}
			}

			switch (eSigType) {
				case cpcvnw_networkType_t.CPCVNW_NETWORK_TYPE_SELCALL:
					// | does not short-circuit, so all three checks run. retHits is reused by each
					// search and its contents are not read.
					if (Provider.Items[(int)dsdbm_items_main.D3_0_DSDBM_FIXED_FORMAT_SELCALLS_TM].FindMatches(fieldNames, fieldValues, ref retHits) | Provider.Items[(int)dsdbm_items_main.D3_0_DSDBM_VARIABLE_FORMAT_SELCALLS_TM].FindMatches(fieldNames, fieldValues, ref retHits) 
						| TierSupport.gobjLocalTier.ChannelUtils.CheckChannelHasSignallingPreset(objTier, zoneId, chanNr)) {
						return objTier.Messenger.MsgBox(message, MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Information, userRet.ToString()) == Microsoft.VisualBasic.MsgBoxResult.Yes;

					} else {
						blnRet = true;
					}
					break;
				case cpcvnw_networkType_t.CPCVNW_NETWORK_TYPE_DTMF:
					if (Provider.Items[(int)dsdbm_items_main.D3_0_DSDBM_DTMF_SEQUENCES_TM].FindMatches(fieldNames, fieldValues, ref retHits) | Provider.Items[(int)dsdbm_items_main.D3_0_DSDBM_DTMF_PATCH_SEQUENCES_AUTO_TM].FindMatches(fieldNames, fieldValues, ref retHits) 
						| TierSupport.gobjLocalTier.ChannelUtils.CheckChannelHasSignallingPreset(objTier, zoneId, chanNr)) {
						return objTier.Messenger.MsgBox(message, MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Information, userRet.ToString()) == Microsoft.VisualBasic.MsgBoxResult.Yes;
					} else {
						blnRet = true;
					}
					break;
				default:
					blnRet = true;
					break;
			}
			return blnRet;
		}

		/// <summary>
		/// Renumbers scan-group presets in the zone that point at lngOldGroupNum.
		/// </summary>
		public void ChangeGroupNumber(Itier objTier, int lngZoneId, int lngOldGroupNum, int lngNewGroupNum)
		{
			IdbItem globalPresets = GetGlobalPresetsItem(objTier);
			for (int recordNr = 1; recordNr <= globalPresets.RecordCount; recordNr++) {
				if (globalPresets.Fields["DSDBM_GLOBAL_PRESET_CHANNEL_TYPE"].get_ValueLong(recordNr) == (int)pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_SCAN_GROUP) {
					if (globalPresets.Fields["DSDBM_GLOBAL_PRESET_ZONE"].get_ValueLong(recordNr) == lngZoneId && globalPresets.Fields["DSDBM_GLOBAL_PRESET_CHAN_GROUP"].get_ValueLong(recordNr) == lngOldGroupNum) {
						globalPresets.Fields["DSDBM_GLOBAL_PRESET_CHAN_GROUP"].set_ValueLong(recordNr, lngNewGroupNum);
					}
				}
			}
		}

		/// <summary>
		/// Handles an edit of a DTMF preset sequence cell. For the UI id "DTMFPRESETSEQUENCE",
		/// compared ignoring case, presets with DTMF signalling on the current DTMF signal system
		/// whose sequence equals the cell's old value take the new value. An empty new value is
		/// refused while such presets exist. Otherwise the entry copy is refreshed and true is
		/// returned.
		/// </summary>
		public bool UpdateDTMFSequence(Itier objTier, string strUIID, int lngRecordNr, object vntValue)
		{
			// Go through each of the Global Presets which use the selected DTMF
			// and update them with the new values.
			string newSequence = Convert.ToString(vntValue);
			IdbItem launchItem = objTier.CurrentProvider.Items[(int)dsdbm_items_main.D3_0_DSDBM_GLOBAL_PRESETS_TM];

			//Get the signaling system that the DTMF sequence is associated with
			if (CommonGlobals.EqualsIgnoreCaseInvariant(strUIID, "DTMFPRESETSEQUENCE")) {
				Iprovider Provider = objTier.CurrentProvider;
				// Record 1 of CURRENTDTMFNR holds the signal system id. The cell's stored value at
				// lngRecordNr is still the old sequence, and presets are matched against it.
				int currentDTMFSigSys = Provider.get_Field("CURRENTDTMFNR").get_ValueLong(1);
				string currentDTMFSequence = Provider.get_Field(strUIID).get_ValueString(lngRecordNr);
				for (int gpLoop = 1; gpLoop <= launchItem.RecordCount; gpLoop++) {
					int gpSigSys = SigSysOfRecord(launchItem, gpLoop, objTier);
					pscvgp_globalPresetsSignallingType_t gpSigType = GetGlobalPresetSignallingType(launchItem, gpLoop);
					if (gpSigSys == currentDTMFSigSys & gpSigType == pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_DTMF) {
						// ** Found. An empty sequence is no reference: an entry left without a
						// sequence is not given the new one.
						if (!string.IsNullOrEmpty(currentDTMFSequence) && Strings.StrComp(launchItem.Fields["DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE"].get_ValueString(gpLoop), currentDTMFSequence, Microsoft.VisualBasic.CompareMethod.Binary) == 0) {
							if (string.IsNullOrEmpty(newSequence)) {
								// This is being changed, so we cannot delete it. Return False and 
								// and leave to edit line to sort out what will happen as there is
								// no access to it here. We cannot do it in after delete, becuase 
								// it cancels the deletion of the DTMF entry due to referential 
								// integrity.
								string message = TerminalSupportSoftwareResources.Properties.Resources.ThisSequenceIsBeingUsedInOneOrMoreChannelPresetCallsOrAddressBookEntriesItCannotBeDeletedAtThisTime;
								objTier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation);
								return false;
							}
							else {
								// Change occurred, alter the Preset accordingly.
								launchItem.Fields["DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE"].set_ValueString(gpLoop, newSequence);
								// For DTMF entries the DTMF sequence is the whole call sequence,
								// as in UpdateCallSequence.
								launchItem.Fields["DSDBM_GLOBAL_PRESET_CALL_SEQUENCE"].set_ValueString(gpLoop, newSequence);
							}
						}
					}
				}
			}
			// This causes the OpFleet Address Book to update if it is visible.
			TierSupport.gobjLocalTier.AddressBookEntry.CopyCurrentAnalogEntryRawToVirtual(objTier.CurrentProvider);
			return true;
		}

		//Deletes the global presets with the channel id
		private void DeleteGPsForChannel(int lngChannelId, Itier objTier, bool blnOnlySignalling = false)
		{
			// blnSignalling stays true unless blnOnlySignalling requests the type test, so by
			// default every preset on the channel is deleted. The scan runs from the last record
			// down, and function keys are detached before each delete.
			bool blnSignalling = true;
			IdbItem globalPresets = GetGlobalPresetsItem(objTier);
			for (int loopVar = globalPresets.RecordCount; loopVar >= 1; loopVar -= 1) {
				if (ChannelIDOfRecord(globalPresets, loopVar, objTier) == lngChannelId) {
					if (blnOnlySignalling) {
						blnSignalling = UsesSignalling(globalPresets, loopVar);
					}
					if (blnSignalling) {
						DeleteFKeysUsingGP(objTier, loopVar);
						globalPresets.DeleteRecord(loopVar);
					}
				}
			}
		}

		/// <summary>
		/// DTMF and selcall count as signalling; patch and none do not.
		/// </summary>
		private bool UsesSignalling(IdbItem globalPresets, int lngRecordNr)
		{
			pscvgp_globalPresetsSignallingType_t eType = GetGlobalPresetSignallingType(globalPresets, lngRecordNr);
			if (eType == pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_DTMF | eType == pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_SELCALL) {
				return true;
			}
			return false;
		}

		/// <summary>
		/// Asks before control status lngValue is removed while presets carry it. On Yes those
		/// presets are deleted, scanning downward from the first hit; No returns false.
		/// </summary>
		public bool ValidateControlStatus(Itier objTier, int lngValue)
		{
			bool retVal = true;
			IdbItem globalPresets = objTier.CurrentProvider.Items[(int)dsdbm_items_main.D3_0_DSDBM_GLOBAL_PRESETS_TM];
			string currentValue = string.Empty;
			string message = string.Empty;

			for (int recordIndex = globalPresets.RecordCount; recordIndex >= 1; recordIndex -= 1) {
				currentValue = globalPresets.Fields["DSDBM_GLOBAL_PRESET_STATUS_VALUE_VIRTUAL"].get_ValueString(recordIndex);
				if (Strings.StrComp(currentValue, "", Microsoft.VisualBasic.CompareMethod.Binary) != 0) {
					// Convert.ToInt32 parses the status text, which GetNewStatuses offers as
					// decimal entries.
					if (Convert.ToInt32(currentValue) == lngValue) {
						//some presets have this signalling type, ask if it is ok to delete
						message = TerminalSupportSoftwareResources.Properties.Resources.ThereIsAtLeastOneAddressBookEntryAssociatedWithThisControlStatus_Tk0_DoYouWantToDeleteTheseEntries;
						if (objTier.Messenger.MsgBox(message, MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Information, System.Environment.NewLine) == Microsoft.VisualBasic.MsgBoxResult.Yes) {
							//delete this preset
							globalPresets.DeleteRecord(recordIndex);

							//delete any other presets which now have this status - could be more than one
							for (int loopVar2 = recordIndex - 1; loopVar2 >= 1; loopVar2 -= 1) {
								// Only records below the current one are checked, since the outer
								// loop has already passed the others. The outer loop then
								// continues over the remaining records.
								currentValue = globalPresets.Fields["DSDBM_GLOBAL_PRESET_STATUS_VALUE_VIRTUAL"].get_ValueString(loopVar2);
								if (Strings.StrComp(currentValue, "", Microsoft.VisualBasic.CompareMethod.Binary) != 0) {
									if (Convert.ToInt32(currentValue) == lngValue) {
										globalPresets.DeleteRecord(loopVar2);
									}
								}
							}
						}
						else {
							return false;
						}
					}
				}
			}

			return retVal;
		}

		/// <summary>
		/// Looks for presets that have a status or a call sequence and whose channel lies on
		/// network lngNetworkRec. Their signalling is reset when D2_4_OPFLEET_GENERIC exists, and
		/// otherwise they are deleted. The scan runs downward so deletes keep unvisited indexes
		/// valid.
		/// </summary>
		public void DeleteOrClearPresetsForNetwork(Itier objTier, int lngNetworkRec)
		{
			IdbItem globalPresets = objTier.CurrentProvider.Items[(int)dsdbm_items_main.D3_0_DSDBM_GLOBAL_PRESETS_TM];
			for (int lngLoop = globalPresets.RecordCount; lngLoop >= 1; lngLoop -= 1) {
				string strStatus = globalPresets.Fields["DSDBM_GLOBAL_PRESET_STATUS_VALUE_VIRTUAL"].get_ValueString(lngLoop);
				string strSelcall = globalPresets.Fields["DSDBM_GLOBAL_PRESET_CALL_SEQUENCE"].get_ValueString(lngLoop);
				// | evaluates both sides; a non-empty status or a non-empty sequence counts as
				// signalling in use.
				if (!(Strings.StrComp(strStatus, "", Microsoft.VisualBasic.CompareMethod.Binary) == 0) | !(Strings.StrComp(strSelcall, "", Microsoft.VisualBasic.CompareMethod.Binary) == 0)) {
					//Signalling is being used
					int channelId = ChannelIDOfRecord(globalPresets, lngLoop, objTier);
					if (channelId != -1) {
						int networkId = NetworkIdOfChannel(channelId, objTier);
						// lngNetworkRec is compared with the channel's NetworkIDTracker value.
						if (networkId == lngNetworkRec) {
							//found one remove the signalling
							if (objTier.CurrentProvider.Items.Exists((int)dsdbm_items_main.D2_4_OPFLEET_GENERIC)) {
								//have to remove signalling as address book is being viewed and cant delete
								ResetSignallingToNone(globalPresets, lngLoop);
							}
							else {
								DeleteFKeysUsingGP(objTier, lngLoop);
								globalPresets.DeleteRecord(lngLoop);
							}
						}
					}
				}
			}
			TierSupport.gobjLocalTier.AddressBookEntry.CopyCurrentAnalogEntryRawToVirtual(objTier.CurrentProvider);
		}

		/// <summary>
		/// Convenience overload that discards the user's answer.
		/// </summary>
		public bool ValidatePresetChannel(Itier objTier, int lngGroupID, string strMessage = null, string strMsgParam = null)
		{
			MsgBoxResult mbr = 0;
			return ValidatePresetChannel(objTier, lngGroupID, strMessage, strMsgParam, ref mbr);
		}

		/// <summary>
		/// Checks the presets on scan group lngGroupID, a GroupIDTracker value, that use selcall or
		/// DTMF signalling. The first such preset triggers a prompt with strMessage or a default
		/// text. Yes clears status and signalling on that preset and on later matches; No returns
		/// false. mbr reports the answer and stays No when no prompt was shown.
		/// </summary>
		public bool ValidatePresetChannel(Itier objTier, int lngGroupID, string strMessage, string strMsgParam, ref MsgBoxResult mbr)
		{
			IdbItem globalPresets = objTier.CurrentProvider.Items[(int)dsdbm_items_main.D3_0_DSDBM_GLOBAL_PRESETS_TM];
			mbr = MsgBoxResult.No;
			bool retVal = true;

			Iprovider Provider = objTier.CurrentProvider;
			IdbItem scanGroup = Provider.Items[(int)dsdbm_items_main.D1_4_SCAN_GROUPS];
			// FindLong's result is used directly as the scan group record.
			int rec = scanGroup.Fields["GroupIDTracker"].FindLong(lngGroupID);
			int groupNr = scanGroup.Fields["DSDBM_GROUP_GROUP_NUMBER_UI"].get_ValueLong(rec);
			int zoneId = scanGroup.Fields["ZoneID"].get_ValueLong(rec);

			for (int gpLoop = 1; gpLoop <= globalPresets.RecordCount; gpLoop++) {
				if (GroupSignallingUsed(zoneId, groupNr, gpLoop, globalPresets)) {
					//ask if it is ok to remove signalling
					if (string.IsNullOrEmpty(strMessage)) {
						strMessage = TerminalSupportSoftwareResources.Properties.Resources.OneOrMoreAddressBookEntriesUseThisPresetChannelIfYouContinueSignallingForThoseEntriesWillBeResetToNo;
					}
					mbr = objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Information, System.Environment.NewLine);
					if (mbr == Microsoft.VisualBasic.MsgBoxResult.Yes) {
						//remove signalling from this record

						//clear the control status, so that it is not revalidated in the raw to virtual copy.
						globalPresets.Fields["DSDBM_GLOBAL_PRESET_STATUS_VALUE_VIRTUAL"].set_ValueString(gpLoop, string.Empty);
						//Cache current signalling system
						pscvgp_globalPresetsSignallingType_t currentSigSys = GetGlobalPresetSignallingType(globalPresets, gpLoop);
						//Patches are not signalling, so don't reset them.
						if (currentSigSys != pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_PATCH) {
							ResetSignallingToNone(globalPresets, gpLoop);
						}
						//Check the rest of the presets
						for (int loopVar2 = gpLoop + 1; loopVar2 <= globalPresets.RecordCount; loopVar2++) {
							// Records before gpLoop were already checked without a match, so the
							// scan continues after it.
							if (GroupSignallingUsed(zoneId, groupNr, loopVar2, globalPresets)) {
								globalPresets.Fields["DSDBM_GLOBAL_PRESET_STATUS_VALUE_VIRTUAL"].set_ValueString(loopVar2, string.Empty);
								currentSigSys = GetGlobalPresetSignallingType(globalPresets, loopVar2);
								//Patches are not signalling, so don't reset them.
								if (currentSigSys != pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_PATCH) {
									ResetSignallingToNone(globalPresets, loopVar2);
								}
							}
						}
						// Returning here skips the CopyCurrentAnalogEntryRawToVirtual call below.
						return retVal;
					}
					else {
						//don't allow change
						return false;
					}
				}
			}

			// This causes the OpFleet Address Book to update if it is visible.
			TierSupport.gobjLocalTier.AddressBookEntry.CopyCurrentAnalogEntryRawToVirtual(objTier.CurrentProvider);

			return retVal;
		}

		/// <summary>
		/// True for scan-group entries on the given zone and group whose signalling type is neither
		/// patch nor none.
		/// </summary>
		private bool GroupSignallingUsed(int lngZone, int lngGroupNr, int lngGPRecordNr, IdbItem globalPresets)
		{
			bool boolRet = false;
			if (globalPresets.Fields["DSDBM_GLOBAL_PRESET_CHANNEL_TYPE"].get_ValueLong(lngGPRecordNr) == (int)pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_SCAN_GROUP && globalPresets.Fields["DSDBM_GLOBAL_PRESET_ZONE"].get_ValueLong(lngGPRecordNr) == lngZone && globalPresets.Fields["DSDBM_GLOBAL_PRESET_CHAN_GROUP"].get_ValueLong(lngGPRecordNr) == lngGroupNr) {
				pscvgp_globalPresetsSignallingType_t compareType = GetGlobalPresetSignallingType(globalPresets, lngGPRecordNr);
				boolRet = !(compareType == pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_PATCH) & !(compareType == pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_NONE);
			}
			return boolRet;
		}

		/// <summary>
		/// Validates changing a scan group's default Tx channel option from lngOldValue to
		/// lngNewValue. Leaving option 0, or moving to option 0, asks through ValidatePresetChannel
		/// with a matching message; the second message receives the old option's combo label. If
		/// accepted, and the new option is 2 on a group with ScanType 0, ScanGroupDisplayIndicator
		/// is set to 1.
		/// </summary>
		public bool ValidateScanDefault(Itier objTier, int lngOldValue, int lngNewValue, int lngRecordNr)
		{
			string strMsg = string.Empty;
			int groupID = objTier.CurrentProvider.get_Field("16.GroupIDTracker").get_ValueLong(lngRecordNr);

			bool boolRet = true;

			if (lngOldValue == 0) {
				strMsg = TerminalSupportSoftwareResources.Properties.Resources.OneOrMoreAddressBookEntriesUseThePresetChannelOfThisGroupIfYouContinueSignallingForThoseEntriesWillB + System.Environment.NewLine;
				strMsg += TerminalSupportSoftwareResources.Properties.Resources.DoYouWantToContinue;
				boolRet = ValidatePresetChannel(objTier, groupID, strMsg, null);
			}
			else if (lngNewValue == 0) {
				string[] scanDefault = objTier.CurrentProvider.Items[(int)dsdbm_items_main.D1_4_SCAN_GROUPS].Fields["ScanDefaultTxChannel"].ComboItemArray;
				// lngOldValue is used directly as an index into the field's combo items to get its
				// label.
				string scanDefaultLabel = scanDefault[lngOldValue];
				strMsg = TerminalSupportSoftwareResources.Properties.Resources.OneOrMoreAddressBookEntriesUseTheFirstChannelInThisGroupWhenTheInitiateCallChannelOptionIs_Tk0_IfYou;
				boolRet = ValidatePresetChannel(objTier, groupID, strMsg, scanDefaultLabel);
			}

			if (boolRet & lngNewValue == 2) {
				if (objTier.CurrentProvider.Items[(int)dsdbm_items_main.D1_4_SCAN_GROUPS].Fields["ScanType"].get_ValueLong(lngRecordNr) == 0) {
					objTier.CurrentProvider.Items[(int)dsdbm_items_main.D1_4_SCAN_GROUPS].Fields["ScanGroupDisplayIndicator"].set_ValueLong(lngRecordNr, 1);
				}
			}
			return boolRet;
		}

		/// <summary>
		/// Checks the removal of member record 1 of a scan group; other member records pass at
		/// once. The group is found by GroupIdTracker. Groups whose default Tx channel is the
		/// preset channel also pass. Otherwise ValidatePresetChannel asks, quoting the option's
		/// combo label.
		/// </summary>
		public bool ValidateGroupFirstChannel(Itier objTier, int lngRecordNr)
		{
			bool retval = true;
			int groupIDTracker = 0;

			if (lngRecordNr != 1) {
				return retval;
			}

			Iprovider Provider = objTier.CurrentProvider;
			groupIDTracker = Provider.get_Field("18.GroupIdTracker").get_ValueLong(lngRecordNr);
			int record = 1;
			for (; record <= Provider.Items[(int)dsdbm_items_main.D1_4_SCAN_GROUPS].RecordCount; record++) {
				if (Provider.get_Field("16.GroupIdTracker").get_ValueLong(record) == groupIDTracker) {
					break;
				}
			}

			uicm_groupDefaultTxChannel_t enumScanDefaultChannel = (uicm_groupDefaultTxChannel_t)Provider.get_Field("16.ScanDefaultTxChannel").get_ValueLong(record);
			if (enumScanDefaultChannel == uicm_groupDefaultTxChannel_t.UICM_GROUP_DEFAULT_TX_CHANNEL_PRESET_CHANNEL) {
				// First channel isn't relevant to these.
				return retval;
			}

			string[] scanDefault = objTier.CurrentProvider.Items[(int)dsdbm_items_main.D1_4_SCAN_GROUPS].Fields["ScanDefaultTxChannel"].ComboItemArray;
			// The enum value is used directly as the index of the combo label.
			string scanDefaultLabel = scanDefault[(int)enumScanDefaultChannel];
			string strMsg = TerminalSupportSoftwareResources.Properties.Resources.OneOrMoreAddressBookEntriesUseTheFirstChannelInThisGroupWhenTheInitiateCallChannelOptionIs_Tk0_IfYou;
			retval = ValidatePresetChannel(objTier, groupIDTracker, strMsg, scanDefaultLabel);

			return retval;
		}

		/// <summary>
		/// Returns the NetworkIDTracker of the network record that NetworkRecNoOfChannel finds for
		/// the channel.
		/// </summary>
		private int NetworkIdOfChannel(int lngChannelId, Itier objTier)
		{
			int networkRecNo = NetworkRecNoOfChannel(lngChannelId, objTier);
			return objTier.CurrentProvider.get_Field((int)dsdbm_items_main.D3_0_DSDBM_NETWORK_TM + ".NetworkIDTracker").get_ValueLong(networkRecNo);
		}

		/// <summary>
		/// Looks the channel id up in D1_4_CHANNELS first and then in D3_0_DSDBM_CHANNEL_TM,
		/// passing the found record and its item number to GetChannelNetworkRec. Returns -1 when
		/// neither item holds the id.
		/// </summary>
		private int NetworkRecNoOfChannel(int lngChannelId, Itier objTier)
		{
			int networkRecNo = 0;
			IdbField channelIdField = objTier.CurrentProvider.Items[(int)dsdbm_items_main.D1_4_CHANNELS].Fields["ChannelIDTracker"];
			int channelRecNo = channelIdField.FindLong(lngChannelId, CVSearchDirection.searchForward);

			if (channelRecNo >= 0) {
				networkRecNo = TierSupport.gobjLocalTier.ChannelUtils.GetChannelNetworkRec(objTier, channelRecNo, (int)dsdbm_items_main.D1_4_CHANNELS);
			}
			else {
				channelRecNo = objTier.CurrentProvider.Items[(int)dsdbm_items_main.D3_0_DSDBM_CHANNEL_TM].Fields["ChannelIDTracker"].FindLong(lngChannelId, 0);
				if (channelRecNo == -1) {
					networkRecNo = -1;
				}
				else {
					networkRecNo = TierSupport.gobjLocalTier.ChannelUtils.GetChannelNetworkRec(objTier, channelRecNo, (int)dsdbm_items_main.D3_0_DSDBM_CHANNEL_TM);
				}
			}
			return networkRecNo;
		}

		/// <summary>
		/// An entry can be added when some zone has a channel from GetChannelsInAZone or when a
		/// dedicated scan group exists; OnPostAdd uses the same two sources. Otherwise a message is
		/// shown and false is returned.
		/// </summary>
		public bool CanAddGlobalPreset(Itier objTier)
		{
			int zoneID = 0;
			int channelId = 0;

			// We can populate a zone and chan group if either there are
			// visible channels available, or there are scan groups available.
			zoneID = ZoneWithVisibleChannel(objTier, ref channelId);
			if (zoneID > 0) {
				return true;
			}

			IdbItem dedicatedItem = objTier.CurrentProvider.Items[(int)dsdbm_items_main.D1_4_SCAN_GROUPS_DEDICATED];
			if (dedicatedItem.RecordCount > 0) {
				return true;
			}

			string message = TerminalSupportSoftwareResources.Properties.Resources.AllChannelsAreHiddenAndThereAreNoScanGroupsDefinedYouCannotCreateAnAddressBookEntryUnlessThereIsACha;
			objTier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation, Convert.ToString(zoneID));
			return false;
		}

		/// <summary>
		/// Refuses the deletion while a function key calls this preset by name, comparing the names
		/// exactly with ==.
		/// </summary>
		public bool CanDeleteGPRecord(Itier tier, int recordNumber)
		{
			foreach (Garteno.DataSchema.Torso.FunctionKeyAction torso in Garteno.DataSchema.ProviderExtensions.Torso(tier.CurrentProvider).DSDBM_FUNCTION_KEYS_UI.AllActions) {
				if (torso.Action == pcapps_functionKey_t.AKA_CALL_GLOBAL_PRESET) {
					string presetLabel = torso.Parameter1;
					// The name is looked up inside the loop for each AKA_CALL_GLOBAL_PRESET
					// action.
					string name = GetGlobalPresetsItem(tier).Fields["DSDBM_GLOBAL_PRESET_NAME"].get_ValueString(recordNumber);
					if (presetLabel == name) {
						string message = TerminalSupportSoftwareResources.Properties.Resources.OneOrMoreFunctionKeysUseThisAddressBookEntryYouCannotDeleteThisEntryUntilThereAreNoFunctionKeysUsing;
						tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation);
						return false;
					}
				}
			}
			return true;
		}

		/// <summary>
		/// A channel with HiddenChannel 0 counts as visible; the method returns true at the first
		/// visible channel in the zone.
		/// </summary>
		private bool ThisZoneHasAVisibleChannel(Iprovider objProvider, int lngZoneId)
		{
			for (int recordNr = 1; recordNr <= objProvider.Items[(int)dsdbm_items_main.D3_0_DSDBM_CHANNEL_TM].RecordCount; recordNr++) {
				if (objProvider.Items[(int)dsdbm_items_main.D3_0_DSDBM_CHANNEL_TM].Fields["ZoneID"].get_ValueLong(recordNr) == lngZoneId && objProvider.Items[(int)dsdbm_items_main.D3_0_DSDBM_CHANNEL_TM].Fields["HiddenChannel"].get_ValueLong(recordNr) == 0) {
					return true;
				}
			}
			return false;
		}

		/// <summary>
		/// True when no channel has HiddenChannel 0, which includes an empty channel table.
		/// </summary>
		private bool AllChannelsAreHidden(Iprovider provider)
		{
			for (int recordNr = 1; recordNr <= provider.Items[(int)dsdbm_items_main.D3_0_DSDBM_CHANNEL_TM].RecordCount; recordNr++) {
				if (provider.Items[(int)dsdbm_items_main.D3_0_DSDBM_CHANNEL_TM].Fields["HiddenChannel"].get_ValueLong(recordNr) == 0) {
					return false;
				}
			}
			return true;
		}

		/// <summary>
		/// Returns the first zone, in zone table order, after whose GetChannelsInAZone call the
		/// list holds channels, and parses the list's first entry into lngChanId. Returns 0 when no
		/// zone qualifies.
		/// </summary>
		private int ZoneWithVisibleChannel(Itier objTier, ref int lngChanId)
		{
			List<string> validChannels = new List<string>();
			for (int zoneLoop = 1; zoneLoop <= objTier.CurrentProvider.Items[(int)dsdbm_items_main.D3_0_DSDBM_ZONE].RecordCount; zoneLoop++) {
				int zoneID = objTier.CurrentProvider.get_Field((int)dsdbm_items_main.D3_0_DSDBM_ZONE + ".ZoneID").get_ValueLong(zoneLoop);
				TierSupport.gobjLocalTier.ChannelUtils.GetChannelsInAZone(objTier.CurrentProvider, zoneID, validChannels);
				if (validChannels.Count != 0) {
					// Found one.
					lngChanId = Convert.ToInt32(validChannels[0]);
					return zoneID;
				}
			}
			return 0;
		}

		/// <summary>
		/// True for DTMF or selcall types, and for any entry with a virtual status, so a patch
		/// entry with a status counts as having signalling.
		/// </summary>
		private bool EntryHasSignalling(IdbItem globalPresets, int lngRecordNr)
		{
			pscvgp_globalPresetsSignallingType_t signallingType = GetGlobalPresetSignallingType(globalPresets, lngRecordNr);

			if (signallingType == pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_DTMF | signallingType == pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_SELCALL) {
				return true;
			}

			string strStatus = globalPresets.Fields["DSDBM_GLOBAL_PRESET_STATUS_VALUE_VIRTUAL"].get_ValueString(lngRecordNr);
			if (Strings.StrComp(strStatus, "", Microsoft.VisualBasic.CompareMethod.Binary) != 0) {
				return true;
			}

			if (signallingType == pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_DTMF | signallingType == pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_SELCALL) {
				string strSelcall = globalPresets.Fields["DSDBM_GLOBAL_PRESET_CALL_SEQUENCE"].get_ValueString(lngRecordNr);
				if (Strings.StrComp(strSelcall, "", Microsoft.VisualBasic.CompareMethod.Binary) != 0) {
					return true;
				}
			}

			return false;
		}

		/// <summary>
		/// Decides whether removing scan group member lngGroupMemberRecordNr requires resetting
		/// signalling on presets that use the group. The flag from ChannelIDForGroup is true when
		/// the group uses its preset Tx channel. In that case another member on the same channel
		/// means no prompt; otherwise the user is asked once and RemoveGPSignalling clears the
		/// group's entries. Without a preset Tx channel, the check runs only when
		/// lngGroupMemberRecordNr is 1.
		/// </summary>
		private bool WarningRemoveGPSignalling(Itier objTier, IdbItem globalPresets, int lngZoneId, int lngGroupNr, int lngGroupMemberRecordNr, string strMessage = null)
		{
			bool chanExists = false;
			bool blnRetVal = true;
			Iprovider Provider = objTier.CurrentProvider;
			int channelID = ChannelIDForGroup(objTier, lngGroupNr, lngZoneId, ref chanExists);
			if (chanExists) {
				//If this channel is used by any other groups - no need to get concerned
				IdbItem scanGroupMember = Provider.Items[(int)dsdbm_items_main.D1_4_SCAN_GROUP_MEMBERS];
				for (int recordNr = 1; recordNr <= scanGroupMember.RecordCount; recordNr++) {
					// The member being removed is skipped, so another member record on the same
					// channel is enough to return true.
					if (lngGroupMemberRecordNr != recordNr && scanGroupMember.Fields["GroupChannelUI"].get_ValueLong(recordNr) == channelID) {
						return blnRetVal;
					}
				}

				//Check to see if the group is already being used, prompt to continue
				for (int recordNr = 1; recordNr <= globalPresets.RecordCount; recordNr++) {
					if (GroupSignallingUsed(lngZoneId, lngGroupNr, recordNr, globalPresets)) {
						if (string.IsNullOrEmpty(strMessage)) {
							strMessage = TerminalSupportSoftwareResources.Properties.Resources.OneOrMoreAddressBookEntriesUseThisPresetChannelIfYouContinueSignallingForThoseEntriesWillBeResetToNo;
						}
						MsgBoxResult UserResponse = objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Information, System.Environment.NewLine);
						blnRetVal = UserResponse == Microsoft.VisualBasic.MsgBoxResult.Yes;
						if (!blnRetVal) {
							return blnRetVal;
						}
						// RemoveGPSignalling handles this record and the others with the same
						// group and type, so the loop stops after the first hit.
						RemoveGPSignalling(globalPresets, lngZoneId, lngGroupNr, recordNr);
						break;
					}
				}
			}
			else {
				// Here only lngGroupMemberRecordNr 1 leads to the check; other member records
				// return true.
				if (lngGroupMemberRecordNr == 1) {
					//if they are deleting the first member, and there is some signalling using the group then need to delete the signalling..
					for (int recordNr = 1; recordNr <= globalPresets.RecordCount; recordNr++) {
						if (GroupSignallingUsed(lngZoneId, lngGroupNr, recordNr, globalPresets)) {
							if (string.IsNullOrEmpty(strMessage)) {
								strMessage = TerminalSupportSoftwareResources.Properties.Resources.OneOrMoreAddressBookEntriesUseThisPresetChannelIfYouContinueSignallingForThoseEntriesWillBeResetToNo;
							}
							MsgBoxResult UserResponse = objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Information, System.Environment.NewLine);
							blnRetVal = UserResponse == Microsoft.VisualBasic.MsgBoxResult.Yes;
							if (!blnRetVal) {
								return blnRetVal;
							}
							RemoveGPSignalling(globalPresets, lngZoneId, lngGroupNr, recordNr);
							break;
						}
					}
				}
				else {
					return true;
				}
			}
			if (blnRetVal) {
				TierSupport.gobjLocalTier.AddressBookEntry.CopyCurrentAnalogEntryRawToVirtual(objTier.CurrentProvider);
			}
			return blnRetVal;
		}

		/// <summary>
		/// Clears the status on lngRecordNrStart and resets its signalling unless it is a patch
		/// entry. It then resets each scan-group entry on the same zone and group that has the type
		/// the start record had.
		/// </summary>
		private void RemoveGPSignalling(IdbItem globalPresents, int lngZone, int lngGroupNr, int lngRecordNrStart)
		{
			int[] Hits = null;
			globalPresents.Fields["DSDBM_GLOBAL_PRESET_STATUS_VALUE_VIRTUAL"].set_ValueString(lngRecordNrStart, string.Empty);
			// The type is read before ResetSignallingToNone sets it to NONE; reading it afterwards
			// would make FindMatches look for NONE entries instead.
			pscvgp_globalPresetsSignallingType_t compareType = GetGlobalPresetSignallingType(globalPresents, lngRecordNrStart);
			if (compareType != pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_PATCH) {
				ResetSignallingToNone(globalPresents, lngRecordNrStart);
			}
			if (globalPresents.FindMatches(
					new[] { "DSDBM_GLOBAL_PRESET_CHANNEL_TYPE", "DSDBM_GLOBAL_PRESET_ZONE", "DSDBM_GLOBAL_PRESET_CHAN_GROUP", "DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE" },
					new object[] { pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_SCAN_GROUP, lngZone, lngGroupNr, compareType },
					ref Hits)) {
				foreach (int Rec in Hits) {
					globalPresents.Fields["DSDBM_GLOBAL_PRESET_STATUS_VALUE_VIRTUAL"].set_ValueString(Rec, string.Empty);
					ResetSignallingToNone(globalPresents, Rec);
				}
			}
		}

		/// <summary>
		/// Rebuilds the caller ID lookup table from scratch. A selcall preset adds one row when its
		/// signal system is found, the count of R in its Tx format equals the count of C in the Rx
		/// format, and its TX call burst is set. The row holds the network id, the sequence text,
		/// the sequence as numbers via StringToNumarray, and the alpha label reference of its
		/// fixed-format selcall record. Rows are then sorted by network id and sequence.
		/// </summary>
		public bool PopulateCallerIdLookup(Itier objTier)
		{
			IdbItem callerID = objTier.CurrentProvider.Items[(int)dsdbm_items_main.D3_0_DSDBM_CALLER_ID_LOOKUP_TABLE];
			IdbItem sigSys = objTier.CurrentProvider.Items[(int)dsdbm_items_main.D3_0_DSDBM_SIGNAL_SYSTEMS_TM];
			IdbItem presetCalls = objTier.CurrentProvider.Items[(int)dsdbm_items_main.D3_0_DSDBM_FIXED_FORMAT_SELCALLS_TM];
			IdbItem thisPreset = objTier.CurrentProvider.Items[(int)dsdbm_items_main.D3_0_DSDBM_GLOBAL_PRESETS_TM];
			callerID.EmptyItem(false);
			for (int recordNumber = 1; recordNumber <= thisPreset.RecordCount; recordNumber++) {
				if (thisPreset.Fields["DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE"].get_ValueLong(recordNumber) == (int)pscvgp_globalPresetsSignallingType_t.CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_SELCALL) {
					int sigSysNo = SigSysOfRecord(thisPreset, recordNumber, objTier);
					int foundSigSys = sigSys.Fields["SignalSystemId"].FindLong(sigSysNo, 0);
					if (foundSigSys != -1) {
						string txFmt = sigSys.Fields["DerivedTxFormat"].get_ValueString(foundSigSys);
						string rxFmt = sigSys.Fields["DerivedRxFormat"].get_ValueString(foundSigSys);
						// Example: Tx "B-R" and Rx "C" both count 1 and qualify, while Tx "RR"
						// against Rx "C" is skipped.
						if (CommonGlobals.CharCount(txFmt, "R") == CommonGlobals.CharCount(rxFmt, "C")) {
							//OK, let's write it.
							string seq = thisPreset.Fields["TXCallBurstSeq"].get_ValueString(recordNumber);
							if (!string.IsNullOrEmpty(seq)) {
								int newRec = callerID.AddRecord();
								callerID.Fields["DSDBM_CONV_CALLER_ID_NETWORK_ID"].set_ValueLong(newRec, thisPreset.Fields["DSDBM_GLOBAL_PRESET_NETWORK_ID"].get_ValueLong(recordNumber));
								callerID.Fields["DSDBM_CONV_CALLER_ID_SORT_SEQUENCE"].set_ValueString(newRec, seq);
								callerID.Fields["DSDBM_CONV_CALLER_ID_SEQUENCE"].set_ValueNumList(newRec, TierSupport.gobjLocalTier.SelcallUtils.StringToNumarray(seq, txFmt));
								// REF_ITEM_ID is zero-based, so +1 gives the fixed-format selcall
								// record; the label reference read there is the one
								// CreateAlphaLabelRefs writes.
								int refPointer = thisPreset.Fields["DSDBM_GLOBAL_PRESET_REF_ITEM_ID"].get_ValueLong(recordNumber) + 1;
								callerID.Fields["DSDBM_CONV_CALLER_ID_ALPHA_LABEL_REF"].set_ValueLong(newRec, presetCalls.Fields["DSDBM_PRESET_CALL_LABEL_REF"].get_ValueLong(refPointer));
							}
						}
					}
				}
			}
			//Only sort if there is something to sort.
			if (callerID.RecordCount != 0) {
				callerID.SortValuesByField(new[] { "DSDBM_CONV_CALLER_ID_NETWORK_ID", "DSDBM_CONV_CALLER_ID_SORT_SEQUENCE" });
			}
			return true;
		}

		//Get Channel ID from scan group number
		private int ChannelIDForGroup(Itier objTier, int lngGroupNr, int lngZoneId)
		{
			// Convenience overload that discards the preset Tx flag.
			bool blnPresetTxUsed = false;
			return ChannelIDForGroup(objTier, lngGroupNr, lngZoneId, ref blnPresetTxUsed);
		}

		/// <summary>
		/// Finds the channel id a scan group transmits on. The group is looked up in
		/// D1_4_SCAN_GROUPS and then in the dedicated item, and ArgumentOutOfRangeException is
		/// thrown if it is in neither. With the preset Tx channel option, the group's channel
		/// number is mapped to a ChannelIDTracker through the channel tables. Otherwise the first
		/// dedicated member record with the group's tracker supplies GroupChannelUI.
		/// blnPresetTxUsed reports which path was taken.
		/// </summary>
		private int ChannelIDForGroup(Itier objTier, int lngGroupNr, int lngZoneId, ref bool blnPresetTxUsed)
		{
			int channelId = 0;
			int lngChanNr = 0;
			Iprovider Provider = objTier.CurrentProvider;
			IdbItem scanGroup = Provider.Items[(int)dsdbm_items_main.D1_4_SCAN_GROUPS];
			int recNumber = TierSupport.gobjLocalTier.ScanGroups.GetScanGroupRecord(objTier.CurrentProvider, dsdbm_items_main.D1_4_SCAN_GROUPS, lngZoneId, lngGroupNr);
			if (recNumber == 0) {
				scanGroup = Provider.Items[(int)dsdbm_items_main.D1_4_SCAN_GROUPS_DEDICATED];
				recNumber = TierSupport.gobjLocalTier.ScanGroups.GetScanGroupRecord(objTier.CurrentProvider, dsdbm_items_main.D1_4_SCAN_GROUPS_DEDICATED, lngZoneId, lngGroupNr);
				if (recNumber == 0) {
					throw new ArgumentOutOfRangeException("zone or group","Could not find the scan group matching the provided arguments.");
				}
			}
			int groupTracker = scanGroup.Fields["GroupIDTracker"].get_ValueLong(recNumber);
			if (scanGroup.Fields["ScanDefaultTxChannel"].get_ValueLong(recNumber) == (int)uicm_groupDefaultTxChannel_t.UICM_GROUP_DEFAULT_TX_CHANNEL_PRESET_CHANNEL) {
				lngChanNr = scanGroup.Fields["ScanPresetTxChannelUI"].get_ValueLong(recNumber);
				blnPresetTxUsed = true;
			}
			else {
				blnPresetTxUsed = false;
				// If no member record has the tracker, the id stays 0.
				IdbItem groupMembers = objTier.CurrentProvider.Items[(int)dsdbm_items_main.D1_4_SCAN_GROUP_MEMBERS_DEDICATED];
				for (int recordNr = 1; recordNr <= groupMembers.RecordCount; recordNr++) {
					if (groupMembers.Fields["GroupIDTracker"].get_ValueLong(recordNr) == groupTracker) {
						// Found the one with the correct group.
						channelId = groupMembers.Fields["GroupChannelUI"].get_ValueLong(recordNr);
						break;
					}
				}
			}
			if (blnPresetTxUsed) {
				// We need to find the channel which is equivalent to this number.
				IdbItem allChannels = Provider.Items[(int)dsdbm_items_main.D3_0_DSDBM_CHANNEL_TM];
				// FirstOrDefault yields 0 when no record matches. If the tracker read for the
				// result is 0, the search moves on to D1_4_CHANNELS, where First throws when
				// nothing matches.
				channelId = allChannels.RecordNumbers.Where(chanRecordNumber =>
								allChannels.Fields["ZoneID"].get_ValueLong(chanRecordNumber) == lngZoneId &&
								allChannels.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(chanRecordNumber) == lngChanNr).FirstOrDefault();
				channelId = allChannels.Fields["ChannelIDTracker"].get_ValueLong(channelId);
				if (channelId == 0) {
					// Couldn't find it in the non-dedicated channels, so look for it in the dedicated.
					IdbItem channels = Provider.Items[(int)dsdbm_items_main.D1_4_CHANNELS];
					channelId = channels.RecordNumbers.Where(chanRecordNumber =>
								channels.Fields["ZoneID"].get_ValueLong(chanRecordNumber) == lngZoneId &&
								channels.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(chanRecordNumber) == lngChanNr).First();
					channelId = channels.Fields["ChannelIDTracker"].get_ValueLong(channelId);
				}
			}
			return channelId;
		}

		/// <summary>
		/// Sets up the record just appended, which is the last one. If a visible channel exists,
		/// the record becomes a channel entry on that channel's zone and number; otherwise it
		/// becomes a scan-group entry on record 1 of the dedicated scan groups. Returns true.
		/// </summary>
		public bool OnPostAdd(Itier objTier)
		{
			int zoneId = 0;
			int groupNr = 0;
			IdbItem globalPresets = GetGlobalPresetsItem(objTier);
			int lngRec = globalPresets.RecordCount;
			if (TierSupport.gobjLocalTier.ZoneChannels.FirstVisibleChannel(objTier.CurrentProvider, ref zoneId, ref groupNr)) {
				globalPresets.Fields["DSDBM_GLOBAL_PRESET_CHANNEL_TYPE"].set_ValueLong(lngRec, (int)pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_CHANNEL);
			}
			else {
				globalPresets.Fields["DSDBM_GLOBAL_PRESET_CHANNEL_TYPE"].set_ValueLong(lngRec, (int)pscmgp_globalPresetsChannelType_t.CMGP_GLOBAL_PRESET_CHANNEL_TYPE_SCAN_GROUP);
				IdbItem dedicatedGroups = objTier.CurrentProvider.Items[(int)dsdbm_items_main.D1_4_SCAN_GROUPS_DEDICATED];
				// This branch runs when FirstVisibleChannel returns false; CanAddGlobalPreset
				// refuses new entries when neither a visible channel nor a dedicated group exists.
				zoneId = dedicatedGroups.Fields["ZoneId"].get_ValueLong(1);
				groupNr = dedicatedGroups.Fields["DSDBM_GROUP_GROUP_NUMBER"].get_ValueLong(1);
			}
			globalPresets.Fields["DSDBM_GLOBAL_PRESET_ZONE"].set_ValueLong(lngRec, zoneId);
			globalPresets.Fields["DSDBM_GLOBAL_PRESET_CHAN_GROUP"].set_ValueLong(lngRec, groupNr);
			return true;
		}
	}
}
