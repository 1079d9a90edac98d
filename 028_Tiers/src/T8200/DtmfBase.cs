//########################################################################
//---  DTMF Sequence Management Code                                   ---
//---  This is only included in Tiers with DTMF functionality          ---
using Microsoft.VisualBasic;
using System;
using System.Windows.Forms;
using Garteno.DataSchema;
using Types;
using XpaCore;
namespace Tiers.T8200
{
	/// <summary>
	/// Saves edits to DTMF sequences and carries the new text into every channel and preset call
	/// that uses the old one.
	/// </summary>
	public class DtmfBase
	{
		#region Value Validation
		/// <summary>
		/// Returns false to reject the edit, either because the user declined the reference update
		/// or because deleting a preset sequence that is still in use is blocked.
		/// </summary>
		public virtual bool UpdateChangedSequence(Itier objTier, string strUIID, int lngRec, object vntValue)
		{
			//objTier : the tier passed from field software so holds the current provider to
			//use for common globals and provider

			string strId = Convert.ToString(vntValue);
			string strMatchedDtmfField = string.Empty;
			int lngDtmfAssignedChanSigSystemsRowId = 0;
			int[] lngMatches = null;
			int[] lngChMatches = null;
			Iprovider objProv = objTier.CurrentProvider;
			int lngCurrentDtmfId = objProv.get_Field("CURRENTDTMFNR").get_ValueLong();
			int lngRecPcaTabRowNr = 0;

			// Check if something has actually changed, we return as there
			// is nothing to do if nothing has changed.
			string strCurrValue = objProv.get_Field(strUIID).get_ValueString(lngRec);
			// Exact, case-sensitive comparison; an unchanged value skips all reference updates and
			// prompts.
			if (Strings.StrComp(strCurrValue, strId, CompareMethod.Binary) == 0)
				return true;

			// Row id 5 marks the ANI/emergency path below; any other id, including 0 for an
			// unmatched UIID, takes the preset path.
			switch (strUIID.ToUpperInvariant()) {
                case "DTMFANISEQUENCE8200":
			//---  TM8200 specific code                                         ---
                    {
					lngDtmfAssignedChanSigSystemsRowId = 5;
					strMatchedDtmfField = "DSDBM_CHANNEL_ANI_SEQUENCE";
					lngRecPcaTabRowNr = 1127;
					break;
				    }
				case "DTMFEMERGENCYSEQUENCE":
				{
					lngDtmfAssignedChanSigSystemsRowId = 5;
					strMatchedDtmfField = "DSDBM_CHANNEL_EMERGENCY_SEQUENCE";
					lngRecPcaTabRowNr = 1128;
					break;
				}
				case "DTMFPRESETSEQUENCE":
				{
					lngDtmfAssignedChanSigSystemsRowId = 1129;
					strMatchedDtmfField = "DSDBM_DTMF_CHANNEL_PRESET_SEQ_SEQUENCE_UI";
					// Preset sequences have no PCA table row; -1 is never used because that path
					// does not read it.
					lngRecPcaTabRowNr = -1;
					break;
				}
				case "DTMFNETWORKPRESETCALLSEQUENCE":
				{
					// We don't care if this sequence is deleted
					return true;
				}
			}

			// Check for ANI, Emerg.
			var blnUserHasConfirmed = false;
			if ((lngDtmfAssignedChanSigSystemsRowId == 5)) {
				int[] tempRef_lngMatches = null;

				// The update-channels flag on record 1 with an empty old value forces the empty
				// string as the search key, so channels left blank are found too.
				if (objProv.Items[lngRecPcaTabRowNr].Fields["DSDBM_PCA_UPDATE_CHANNELS_FLAG"].get_ValueLong() == 1 & lngRec == 1 && string.IsNullOrEmpty(strCurrValue)) {
					strCurrValue = string.Empty;
				}

				// FIND ALL CHANNELS WHICH REFERENCE THIS ANI/EMERGENCY SEQUENCE, SIMPLE STRING MATCH AS WE DON'T HAVE AN ID
				var blnFieldRef = objProv.Items[lngDtmfAssignedChanSigSystemsRowId].FindMatchesString(strMatchedDtmfField, strCurrValue, ref tempRef_lngMatches);
				lngMatches = tempRef_lngMatches;
				// Item 1123 is searched with the same field, so channels held there are updated as
				// well as item 5.
				var blnFieldRefIpsc = objProv.Items[1123].FindMatchesString(strMatchedDtmfField, strCurrValue, ref lngChMatches);
				if (blnFieldRef && !UpdateChannelSequences(objTier, objProv.Items[lngDtmfAssignedChanSigSystemsRowId].Fields[strMatchedDtmfField], lngMatches, strId, lngCurrentDtmfId, ref blnUserHasConfirmed, strCurrValue))
					return false;

				if (blnFieldRefIpsc && !UpdateChannelSequences(objTier, objProv.Items[1123].Fields[strMatchedDtmfField], lngChMatches, strId, lngCurrentDtmfId, ref blnUserHasConfirmed, strCurrValue))
					return false;

				// Reset the flag so that we know to load same if UIIDMan is loaded
				IdbField tempRef_objFld = objTier.CurrentProvider.Items[lngRecPcaTabRowNr].Fields["DSDBM_PCA_UPDATE_CHANNELS_FLAG"];
				// Clearing the flag after the update stops the empty-value matching from applying
				// again on the next save.
				if (tempRef_objFld.get_ValueLong() == 1)
					tempRef_objFld.set_ValueLong(1, (int)dsdbm_enable_t.DSDBM_DISABLED);
			} else {
				// This might be a preset call seq
				// FIND ALL CHANNELS WHICH REFERENCE THIS CUSTOM PRESET CALL SEQUENCE, SIMPLE STRING MATCH AS WE DON'T HAVE AN ID
				var blnFieldRef = objProv.Items[lngDtmfAssignedChanSigSystemsRowId].FindMatchesString(strMatchedDtmfField, strCurrValue, ref lngMatches);
				if (blnFieldRef) {
					// If this is a DELETE operation then we must error the user
					if (string.IsNullOrEmpty(strId)) {
						string tempRef_msg = TerminalSupportSoftwareResources.Properties.Resources.ThisSequenceIsReferencedByAtLeastOneChannelPresetCallItCannotBeDeletedAtThisTime;
						objTier.Messenger.MsgBox(tempRef_msg, MsgBoxStyle.Exclamation);
						return false;
					}

					if (!UpdateChannelPresetSequences(objTier, objProv.Items[lngDtmfAssignedChanSigSystemsRowId].Fields[strMatchedDtmfField], lngMatches, strId, lngCurrentDtmfId, lngDtmfAssignedChanSigSystemsRowId, ref blnUserHasConfirmed, strCurrValue))
						return false;
				}

				// ALSO NEED TO CHECK IF THIS PRESET CALL SEQUENCE HAS ANY CHAINED SEQUENCE RELATIONSHIPS. QUERY THE CHAINED PRESET TABLE
				lngDtmfAssignedChanSigSystemsRowId = 1125;
				// The chained-preset table 1125 is checked the same way, since a sequence
				// referenced only there must also be protected or renamed.
				blnFieldRef = objProv.Items[lngDtmfAssignedChanSigSystemsRowId].FindMatchesString(strMatchedDtmfField, strCurrValue, ref lngMatches);
				if (blnFieldRef) {
					// If this is a DELETE operation then we must error the user
					if (string.IsNullOrEmpty(strId)) {
						string tempRef_msg2 = TerminalSupportSoftwareResources.Properties.Resources.ThisSequenceIsReferencedByAtLeastOneChannelPresetCallItCannotBeDeletedAtThisTime;
						objTier.Messenger.MsgBox(tempRef_msg2, MsgBoxStyle.Exclamation);
						return false;
					}

					if (!UpdateChannelPresetSequences(objTier, objProv.Items[lngDtmfAssignedChanSigSystemsRowId].Fields[strMatchedDtmfField], lngMatches, strId, lngCurrentDtmfId, lngDtmfAssignedChanSigSystemsRowId, ref blnUserHasConfirmed, strCurrValue))
						return false;
				}
			}
			return true;
		}

		/// <summary>
		/// Matches come from a plain text comparison, so each channel is also checked for the
		/// custom signalling system before it is rewritten.
		/// </summary>
		private bool UpdateChannelSequences(Itier objTier, IdbField objField, int[] lngMatches, string strNewVal, int lngCurrentDtmfId, ref bool blnUserHasConfirmed, string strOldVal)
		{
			//- Common Routine for TM8200 Ani/Emergency Channel/Dynamic Updates
			var lngPcaTabRecNr = 0;

			switch (objField.FieldName) {
                case "DSDBM_CHANNEL_ANI_SEQUENCE":
				{
					lngPcaTabRecNr = 1127;
					break;
				}
				case "DSDBM_CHANNEL_EMERGENCY_SEQUENCE":
				{
					lngPcaTabRecNr = 1128;
					break;
				}
			}

			// lngMatches is enumerated directly, so the caller must pass a non-null array whenever
			// a match was reported.
			foreach (int i in lngMatches) {
				int lngSigSys = 0;
				int lngWhichConvTab = 0;
				lngSigSys = TierSupport.gobjLocalTier.ChannelUtils.GetChannelSigSysId(objTier, i, objField.ItemID, ref lngWhichConvTab);
				// cause same items are in both conv tabs, it means the same thing, and so return same value for both
				// 2 refers to CID2, ie the CUSTOM otion (ie not HARDCODED)
				if ((lngSigSys == lngCurrentDtmfId) & lngWhichConvTab == 2) {
					// With a non-empty old value the user is asked once; the shared ref flag stops
					// repeated prompts across both items.
					if (!string.IsNullOrEmpty(strOldVal)) {
						if (!blnUserHasConfirmed) {
							string tempRef_msg = TerminalSupportSoftwareResources.Properties.Resources.UpdatingThisSequenceWillAlsoUpdateAllReferencesToThisSequenceDoYouWishToContinue;
							blnUserHasConfirmed = objTier.Messenger.MsgBox(tempRef_msg, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.Yes;
						}
						if (!blnUserHasConfirmed)
							return false;

						objField.set_ValueString(i, strNewVal);
					} else {
						IdbItem objItm = objTier.CurrentProvider.Items[lngPcaTabRecNr];
						// An empty old value is written over only when the PCA table has one
						// record and its update flag is set.
						if (objItm.RecordCount == 1 && objItm.Fields["DSDBM_PCA_UPDATE_CHANNELS_FLAG"].get_ValueLong() == 1) {
							objField.set_ValueString(i, strNewVal);
						}
					}
				}
			}
			return true;
		}

		/// <summary>
		/// Preset rows point to channels by zone and channel number; each referenced channel is
		/// looked up and checked for the custom DTMF signalling system.
		/// </summary>
		private bool UpdateChannelPresetSequences(Itier objTier, IdbField objField, int[] lngMatches, string strNewVal, int lngCurrentDtmfId, int lngItemNr, ref bool blnUserHasConfirmed, string strOldVal)
		{
			//- Common Routine for TM8200 Preset Channel and calls

			string[] strFieldNames = {
			"ZoneID",
			"DSDBM_CHANNEL_CHANNEL_NUMBER"
		};
			Iprovider objProv = objTier.CurrentProvider;
			// rather than looping the old way, we'll build a 2d array of just the data we need, and match on that
			object[,] objValues = null;
			
			// Zone and channel references for all matched preset rows are read in one call; row i
			// here lines up with lngMatches[i].
			var tempRef_objValues = objProv.Items[lngItemNr].GetValuesAtRecNums(lngMatches, new string[] { "DSDBM_PRESET_CALL_ZONE_REF", "DSDBM_PRESET_CALL_CHANNEL_REF" });
			objValues = tempRef_objValues;
			for (int i = 0; i < lngMatches.Length; i++)
			{
				int lngPresetChnlItmNr = 1123;
				//; here we find a single channel record instead of looping round for each record
				int lngMatchRec = 0;
				var tempRef_objProv = objProv;
				int tempRef_lngPresetChnlItmNr = lngPresetChnlItmNr;
				var temp_Array = new object[] { objValues[i, 0], objValues[i, 1] };
				lngMatchRec = tempRef_objProv.Items[tempRef_lngPresetChnlItmNr].FindMatchBinary(strFieldNames, temp_Array);
				// A return above 0 means a channel record was found; otherwise the preset row is
				// skipped and left unchanged.
				if (lngMatchRec > 0) //found a match
				{
					//---  Check that the record is actually set to use a custom DTMF sequence ---
					int lngWhichConvTab = 0;
					//The channel preset is referenced to the TM8200 Standard Preset 1 so we need this check
					int lngSigSys = TierSupport.gobjLocalTier.ChannelUtils.GetChannelSigSysId(objTier, lngMatchRec, lngPresetChnlItmNr, ref lngWhichConvTab);
					// cause same items are in both conv tabs, it means the same thing,
					// and so return TM8200_TM_DTMF2 for both. This means the value is ambiguous
					// from the tab file alone. Hence the lngWhichConvTab value of 2 is needed to disambiguate this.
					if ((lngSigSys == lngCurrentDtmfId) & lngWhichConvTab == 2) // 2 refers to CID2, ie the CUSTOM otion (ie not HARDCODED)
					{

						//---  This preset were looking at is set to use the custom sequence that we are changing ---

						//--- Check if the user has confirmed the sequence update ---
						if (!string.IsNullOrEmpty(strOldVal))
						{
							// The confirmation is shared with the other tables through the ref
							// flag, so one Yes covers every reference.
							if (!blnUserHasConfirmed)
							{
								string msg = TerminalSupportSoftwareResources.Properties.Resources.UpdatingThisSequenceWillAlsoUpdateAllReferencesToThisSequenceDoYouWishToContinue;
								blnUserHasConfirmed = objTier.Messenger.MsgBox(msg, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.Yes;
							}
							if (!blnUserHasConfirmed)
								return false;

							//--- Update all references to this item with the new sequence ---
							// An empty old value is no reference: a preset call left without a
							// sequence is not given the new one.
							objField.set_ValueString(lngMatches[i], strNewVal);
						}

					}
				}
			}
			return true;
		}
		#endregion
	}
	////END DTMF CODE
}
