/*
 * Converts MPT network fields between the stored form and the form the UI edits, and vets user
 * edits to network settings. Convert pairs work on one record of one item. SetTLMinutesAndSeconds
 * and SetSYNCSequence fill the combined field from the split or hex fields. GetTLMinutesAndSeconds
 * and GetSYNCSequence go the other way. Most validators find the current network's type through
 * record 1 of item 1107 and apply national or regional limits. When a check fails, the user sees a
 * message through objTier.Messenger and the method returns false. Two validators also call
 * ResetAcquisitionData, and its result can veto the edit.
 */
using System;
using Types;
using Microsoft.VisualBasic;
using Tiers;
namespace Tiers.T8200
{
	/// <summary>
	/// Holds no state of its own, so methods may be called in any order; every read and write goes
	/// through the provider or tier passed in.
	/// </summary>
	internal class clsTrunkedNetwork
	{
		//the MPT networks table stores the TL in minutes & seconds in different fields whereas the UI
//displays the TL in total seconds. So we need to convert this.

public void SetTLMinutesAndSeconds(Types.Iprovider Provider, int RecordNr)
{
			int lngMins = 0;
			int lngSecs = 0;
			int lngValue = 0;
			Types.IdbItem objItem = Provider.Items[105];
			
			lngMins = objItem.Fields["DSDBM_MPT_TL_MINS"].get_ValueLong(RecordNr);
			lngSecs = objItem.Fields["DSDBM_MPT_TL_SECS"].get_ValueLong(RecordNr);
			
			// Folds the split fields into total seconds, e.g. 2 minutes and 30 seconds gives (2 *
			// 60) + 30 = 150.
			lngValue = (lngMins * 60) + lngSecs;
			objItem.Fields["DSDBM_MPT_TL"].set_ValueLong(RecordNr, lngValue);
}
		
		public void GetTLMinutesAndSeconds(Types.Iprovider Provider, int RecordNr)
{
			int lngValue = 0;
			int lngMins = 0;
			int lngSecs = 0;
			Types.IdbItem objItem = Provider.Items[105];
			
			lngValue = objItem.Fields["DSDBM_MPT_TL"].get_ValueLong(RecordNr);
			
			// Integer division and remainder undo the Set conversion, e.g. 150 gives 2 minutes and
			// 30 seconds, and 59 gives 0 minutes and 59 seconds.
			lngMins = lngValue / 60;
			lngSecs = lngValue % 60;
			
			objItem.Fields["DSDBM_MPT_TL_MINS"].set_ValueLong(RecordNr, lngMins);
			objItem.Fields["DSDBM_MPT_TL_SECS"].set_ValueLong(RecordNr, lngSecs);
}
		
		//the MPT networks table stores the synchronisation sequence in hex and numeric fields.
//the hex field is displayed in the UI as a text field and needs to be mapped to the ui field
public void SetSYNCSequence(Types.Iprovider Provider, int RecordNr)
{
			int lngValue = 0;
			string strValue = null;
			Types.IdbItem objItem = Provider.Items[103];
			
			strValue = objItem.Fields["DSDBM_MPT_NETWORK_SYNC_SEQUENCE_HEX"].get_ValueString(RecordNr);
			// Parses the text as base 16, e.g. "1A2B" gives 6699. There is no exception handling
			// here, so text that IsSYNCSequenceInRange would reject throws instead.
			lngValue = Convert.ToInt32(strValue, 16);
			
			objItem.Fields["DSDBM_MPT_NETWORK_SYNC_SEQUENCE"].set_ValueLong(RecordNr, lngValue);
}
		
		//the MPT networks table stores the synchronisation sequence in hex and numeric fields.
//the hex field is displayed in the UI as a text field and needs to be mapped to the ui field
public void GetSYNCSequence(Types.Iprovider Provider, int RecordNr)
{
			int lngValue = 0;
			string strValue = null;
			Types.IdbItem objItem = Provider.Items[103];
			
			lngValue = objItem.Fields["DSDBM_MPT_NETWORK_SYNC_SEQUENCE"].get_ValueLong(RecordNr);
			// Conversion.Hex writes upper-case digits with no leading zeros, e.g. 6699 gives
			// "1A2B" and 15 gives "F". A hex string that goes through Set and then Get can
			// therefore come back in a different spelling.
			strValue = Conversion.Hex(lngValue);
			
			objItem.Fields["DSDBM_MPT_NETWORK_SYNC_SEQUENCE_HEX"].set_ValueString(RecordNr, strValue);
}
		
		public bool ValidateNIC(Types.Itier objTier, int lngValue, int lngRecordNr)
{
			bool ValidateNICRet = default(bool);
			Types.Iprovider objProvider = objTier.CurrentProvider;
			int lngNetworkID = 0;
			int lngType = 0;
			
			
			// Record 1 of item 1107 holds the current network's ID. That ID is then used as the
			// record number into the network type field, so the limits follow the network being
			// edited.
			lngNetworkID = objProvider.Items[1107].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
			lngType = objProvider.get_Field("DSDBM_MPT_NETWORK_TYPE").get_ValueLong(lngNetworkID);
			
			//national networks can only have a network identity code between 0 and 3, while regional networks can have 0 through 127
			if (lngType == (int) Garteno.DataSchema.dsdbm_networkType_t.DSDBM_NTWK_TYPE_NATIONAL)
			{
				//[NOTE] Hard-coded the value to '3' as the dataschema constant is not displaying the expected value of '3' (currently '127' - see bug5473 for the EMEA fix)
				if (lngValue > 3)
				{
					objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.EachNetworkIdentityCodeMustBeAValueBetween0And3ForNationalNetworks, MsgBoxStyle.Information, new string[0]);
					ValidateNICRet = false;
					return ValidateNICRet;
				}
				
			}
			else if (lngValue > 127)
			{
				// Every type other than national falls here and gets the wider 127 limit.
				objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.EachNetworkIdentityCodeMustBeAValueBetween0And127ForRegionalNetworks, MsgBoxStyle.Information, new string[0]);
				ValidateNICRet = false;
				return ValidateNICRet;
				
			}
			// Only upper bounds are checked, so any value up to the limit passes, including
			// negative ones.
			ValidateNICRet = true;
			return ValidateNICRet;
}
		
		/// <summary>
		/// Lets the user change signalling type only if the dependent data can be made to fit, and
		/// gets consent before any field is clamped or reset. Any other signalling value is
		/// accepted unchanged.
		/// </summary>
		public bool ValidateNetworkType(Types.Itier objTier, Garteno.DataSchema.dsdbm_networkSignalling_t lngValue, string strUIID, int lngRecordNr)
{
			bool ValidateNetworkTypeRet = default(bool);
			string strMsg = "";
			MsgBoxResult lngResult = 0;
			int lngCount = 0;
			
			if (lngValue == Garteno.DataSchema.dsdbm_networkSignalling_t.DSDBM_NTWK_SIGNALLING_SYNCHRONOUS)
			{
				//regional network can have upto 7 digits, while national networks can have up to 6 digits
				//must ensure that user changes their field lengths to 4 or less
				strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheMaximumAreaZoneAndSilFieldLengthsInARegionalNetworkAre_Tk0_IfYouProceedTheseFieldsAndAcquisitionD;
				// Retry stands for "not yet asked". The first field over 4 raises the prompt.
				// After a Yes, later fields are clamped without asking again. E.g. LA = 6 and LZ =
				// 5 give one prompt, and a Yes sets both to 4.
				lngResult = MsgBoxResult.Retry;
				
				if (objTier.CurrentProvider.get_Field("DSDBM_MPT_LA").get_ValueLong(lngRecordNr) > 4)
				{
					if (lngResult != MsgBoxResult.Yes)
					{
						// The "4" fills the message's {0} token.
						lngResult = objTier.Messenger.MsgBox(strMsg, (MsgBoxStyle.YesNo | MsgBoxStyle.Information), new string[] { "4" });
					}
					
					if (lngResult != MsgBoxResult.Yes)
					{
						ValidateNetworkTypeRet = false;
						return ValidateNetworkTypeRet;
					}
					
					// The field is clamped only after the user answers Yes; a No returns above
					// with nothing written.
					objTier.CurrentProvider.get_Field("DSDBM_MPT_LA").set_ValueLong(lngRecordNr, 4);
				}
				if (objTier.CurrentProvider.get_Field("DSDBM_MPT_LSIL").get_ValueLong(lngRecordNr) > 4)
				{
					if (lngResult != MsgBoxResult.Yes)
					{
						lngResult = objTier.Messenger.MsgBox(strMsg, (MsgBoxStyle.YesNo | MsgBoxStyle.Information), new string[] { "4" });
					}
					
					if (lngResult != MsgBoxResult.Yes)
					{
						ValidateNetworkTypeRet = false;
						return ValidateNetworkTypeRet;
					}
					
					objTier.CurrentProvider.get_Field("DSDBM_MPT_LSIL").set_ValueLong(lngRecordNr, 4);
				}
				if (objTier.CurrentProvider.get_Field("DSDBM_MPT_LZ").get_ValueLong(lngRecordNr) > 4)
				{
					if (lngResult != MsgBoxResult.Yes)
					{
						lngResult = objTier.Messenger.MsgBox(strMsg, (MsgBoxStyle.YesNo | MsgBoxStyle.Information), new string[] { "4" });
					}
					
					if (lngResult != MsgBoxResult.Yes)
					{
						ValidateNetworkTypeRet = false;
						return ValidateNetworkTypeRet;
					}
					
					objTier.CurrentProvider.get_Field("DSDBM_MPT_LZ").set_ValueLong(lngRecordNr, 4);
				}
				
				// The second argument is true only when no prompt was answered Yes, i.e. no field
				// was over 4. If the reset reports failure, the signalling change is rejected.
				if (!TierSupport.gobjLocalTier.Acquisition.ResetAcquisitionData(objTier, lngResult != MsgBoxResult.Yes, strUIID, (int) lngValue))
				{
					ValidateNetworkTypeRet = false;
					return ValidateNetworkTypeRet;
				}
				
			}
			else if (lngValue == Garteno.DataSchema.dsdbm_networkSignalling_t.DSDBM_NTWK_SIGNALLING_ASYNCHRONOUS)
			{
				// Asynchronous networks allow only one identity code, so extra records must be
				// removed by hand before the check below can apply.
				if (objTier.CurrentProvider.get_Field("DSDBM_MPT_NETWORK_IDENTITY_CODE").RecordCount > 1)
				{
					strMsg = TerminalSupportSoftwareResources.Properties.Resources.NationalNetworksMayHaveOnlyASingleNetworkIdentityCodePleaseRemoveAnyExcessCodesFirst;
					objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, new string[0]);
					ValidateNetworkTypeRet = false;
					return ValidateNetworkTypeRet;
					
				}
				// Abort plays the same "not yet asked" role as Retry above.
				lngResult = MsgBoxResult.Abort;
				// Records are numbered from 1. The guard above limits the count to one, so this
				// runs at most once.
				for (lngCount = 1; lngCount <= objTier.CurrentProvider.get_Field("DSDBM_MPT_NETWORK_IDENTITY_CODE").RecordCount; lngCount++)
				{
					if (objTier.CurrentProvider.get_Field("DSDBM_MPT_NETWORK_IDENTITY_CODE").get_ValueLong(lngCount) > 3)
					{
						if (lngResult != MsgBoxResult.Yes)
						{
							//[NOTE] Hard-coded the value to '3' as the dataschema constant is not displaying the expected value of '3' (currently '127' - see bug5473 for the EMEA fix)
							strMsg = TerminalSupportSoftwareResources.Properties.Resources.AllNetworkIdentityCodesMustBeWithinTheRange0And3ForANationalNetworkIfYouProceedAllInvalidCodesWillBe;
							// The message's token shows the field's default value, which is what
							// invalid codes become.
							lngResult = objTier.Messenger.MsgBox(strMsg, (MsgBoxStyle.YesNo | MsgBoxStyle.Information), new string[] { objTier.CurrentProvider.get_Field("DSDBM_MPT_NETWORK_IDENTITY_CODE").DefaultValueLong.ToString() });
						}
						
						if (lngResult == MsgBoxResult.Yes)
						{
							//reset the nic to it's default value
							objTier.CurrentProvider.get_Field("DSDBM_MPT_NETWORK_IDENTITY_CODE").ResetToDefault(lngCount);
						}
						else
						{
							ValidateNetworkTypeRet = false;
							return ValidateNetworkTypeRet;
						}
					}
				}
				
			}
			
			ValidateNetworkTypeRet = true;
			return ValidateNetworkTypeRet;
}
		
		/// <summary>
		/// Limits the area, zone and SIL field lengths to 9 on national networks and 4 on others.
		/// Message text exists only for those three UIIDs, but an over-long value for any UIID sets
		/// the failure result.
		/// </summary>
		public bool ValidateFieldLength(Types.Itier objTier, int lngValue, string strUIID, int lngRecordNr)
{
			bool ValidateFieldLengthRet = default(bool);
			string strMsg = "";
			bool blnReturn = true;
			Types.Iprovider objProvider = objTier.CurrentProvider;
			int lngNetworkID = 0;
			int lngNetworkType = 0;
			
			lngNetworkID = objProvider.Items[1107].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
			lngNetworkType = objProvider.get_Field("DSDBM_MPT_NETWORK_TYPE").get_ValueLong(lngNetworkID);
			
			if (lngNetworkType == (int) Garteno.DataSchema.dsdbm_networkType_t.DSDBM_NTWK_TYPE_NATIONAL)
			{
				if (lngValue > 9)
				{
					// A null UIID becomes "" and takes the default branch, so no message is shown.
					switch (strUIID ?? "")
					{
						case "DSDBM_MPT_LA":
							strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheMaximumAreaFieldLengthInANationalNetworkIs9;
							objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, new string[0]);
							break;
						case "DSDBM_MPT_LZ":
							strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheMaximumZoneFieldLengthInANationalNetworkIs9;
							objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, new string[0]);
							break;
						case "DSDBM_MPT_LSIL":
							strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheMaximumSilFieldLengthInANationalNetworkIs9;
							objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, new string[0]);
							break;
							
						default:
							break;
					}
					// The result is only recorded here, not returned. The acquisition reset below
					// still runs for rejected values.
					blnReturn = false;
				}
			}
			else if (lngValue > 4)
			{
				switch (strUIID ?? "")
				{
					case "DSDBM_MPT_LA":
						strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheMaximumAreaFieldLengthInARegionalNetworkIs_Tk0_;
						objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, new string[] { "4" });
						break;
					case "DSDBM_MPT_LZ":
						strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheMaximumZoneFieldLengthInARegionalNetworkIs_Tk0_;
						objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, new string[] { "4" });
						break;
					case "DSDBM_MPT_LSIL":
						strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheMaximumSilFieldLengthInARegionalNetworkIs_Tk0_;
						objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, new string[] { "4" });
						break;
						
					default:
						break;
				}
				blnReturn = false;
			}
			
			// Every UIID except SIL triggers an acquisition reset, even when the length was just
			// rejected. E.g. regional LA = 5 shows the message, resets, then returns false.
			if (strUIID != "DSDBM_MPT_LSIL")
			{
				if (!TierSupport.gobjLocalTier.Acquisition.ResetAcquisitionData(objTier, true, strUIID, lngValue))
				{
					ValidateFieldLengthRet = false;
					return ValidateFieldLengthRet;
				}
			}
			
			// Returns the length result, unless the reset already returned false.
			ValidateFieldLengthRet = blnReturn;
			return ValidateFieldLengthRet;
}
		
		/// <summary>
		/// lngRecordCount is the number of identity code records already present. On a national
		/// network a new record is allowed only when it is 0.
		/// </summary>
		public bool ValidateAddNICRecord(Types.Itier objTier, int lngRecordCount)
{
			bool ValidateAddNICRecordRet = default(bool);
			Types.Iprovider objProvider = objTier.CurrentProvider;
			int lngNetworkID = 0;
			int lngType = 0;

			
			lngNetworkID = objProvider.Items[1107].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
			lngType = objProvider.get_Field("DSDBM_MPT_NETWORK_TYPE").get_ValueLong(lngNetworkID);
			
			//national networks can have only one NIC
			if (lngType == (int) Garteno.DataSchema.dsdbm_networkType_t.DSDBM_NTWK_TYPE_NATIONAL & lngRecordCount != 0)
			{
				// Rejects the add without changing any records.
				objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.YouMayHaveOnlyASingleNetworkIdentityCodeForNationalNetworks, MsgBoxStyle.Exclamation, new string[0]);
				ValidateAddNICRecordRet = false;
				return ValidateAddNICRecordRet;
			}
			
			ValidateAddNICRecordRet = true;
			return ValidateAddNICRecordRet;
}
		
		public bool ValidateSYNCSequence(Types.Itier objTier, string strSYNCSequenceHex, int lngRecordNr)
{
			bool ValidateSYNCSequenceRet = default(bool);
			// Rejects empty text before parsing, so the helper only ever sees non-empty strings
			// from this caller.
			if (string.IsNullOrEmpty(strSYNCSequenceHex) || !IsSYNCSequenceInRange(strSYNCSequenceHex))
			{
				objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheSyncSequenceMustBeAHexValueWithin0ToFfff, MsgBoxStyle.Exclamation, new string[0]);
				ValidateSYNCSequenceRet = false;
				return ValidateSYNCSequenceRet;
			}
			// Compares the text as typed, not the parsed values. "0FF" and "FF" count as
			// different, and so do "ff" and "FF".
			if (strSYNCSequenceHex == objTier.CurrentProvider.get_Field("DSDBM_MPT_NETWORK_SYND_SEQUENCE_HEX").get_ValueString(lngRecordNr))
			{
				objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheSyncSequenceMustBeDifferentToSyndSequenceOnMptDataParametersForm, MsgBoxStyle.Exclamation, new string[0]);
				ValidateSYNCSequenceRet = false;
				return ValidateSYNCSequenceRet;
			}
			
			ValidateSYNCSequenceRet = true;
			return ValidateSYNCSequenceRet;
}
		
		private static bool IsSYNCSequenceInRange(string strHex)
{
			try
			{
				int lngParsed = Convert.ToInt32(strHex, 16);
				// Base-16 parsing treats 8-digit values above 7FFFFFFF as negative, e.g.
				// "FFFFFFFF" gives -1. The lower bound rejects those, so only 0 to FFFF passes.
				return lngParsed >= 0 && lngParsed <= 0xFFFF;
			}
			catch (FormatException)
			{
				// Raised for characters that are not hex digits.
				return false;
			}
			catch (OverflowException)
			{
				// Raised for more digits than fit in 32 bits.
				return false;
			}
			catch (ArgumentException)
			{
				// Catching ArgumentException also covers its derived exception types, so any such
				// argument failure during parsing reports the text as out of range instead of
				// throwing.
				return false;
			}
}
	}
}
