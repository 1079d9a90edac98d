using System;
using Microsoft.VisualBasic;

namespace Tiers.T8100
{
	/// <summary>
	/// Keeps the DTMF preset grid in step with the DtmfPresets records of the selected DTMF system.
	/// Preset records 0 and 1 are reserved and never filtered or deleted.
	/// </summary>
	static  class modvalDTMF
	{
		/// <summary>
		/// Networks whose SignallingType equals this value reference a DTMF system through
		/// NetworkSignallingID.
		/// </summary>
		private const int DtmfSignallingType = 2;
		
		/// <summary>
		/// Writes the filtered grid back into DtmfPresets for the current DTMF system. It returns
		/// false when the user refuses to drop blank or "Undefined" sequences.
		/// </summary>
		public static bool SetPresetFilteredGrid(Types.Itier objTier)
		{
			bool SetPresetFilteredGrid = false;
			int lngRecordNr = 0;
			int lngCntr = 0;
			int lngDTMFSigSysID = 0;
			
			string strDTMFUserText = string.Empty;
			
			int lngFilteredRecordNr = 0;
			int lngInsertRecordNr = 0;
			
			Types.IdbItem itmFilteredDTMFPresetRecord = null;
			Types.IdbItem itmFilteredDTMFPresetSequence = null;
			string strTemp = string.Empty;
			
			bool blnStatusUndefined = false;
			
			SetPresetFilteredGrid = true;
			
			//Write Back Into Item
			Types.Iprovider provider = objTier.CurrentProvider;
			itmFilteredDTMFPresetRecord = provider.Items[ProviderItem.DtmfPresets];
			itmFilteredDTMFPresetSequence = provider.Items[ProviderItem.DtmfPresetsFiltered];
			
			//Get the current DTMF System
			lngRecordNr = provider.get_Field("CURRENTDTMFNR").get_ValueLong(1);
			
			//Dont do if 0, probably the first system
			if (lngRecordNr > 0 & lngRecordNr <= provider.get_Field("DTMFNetworkSigSystemID").RecordCount)
			{
				//Get Signalling System ID -This system to users data
				lngDTMFSigSysID = provider.get_Field("DTMFNetworkSigSystemID").get_ValueLong(lngRecordNr);
				
				//Ask about blank or 'Undefined' sequences before any raw preset is cleared
				for (lngCntr = itmFilteredDTMFPresetSequence.RecordCount; lngCntr >= 1 && !blnStatusUndefined; lngCntr += -1)
				{
					strTemp = itmFilteredDTMFPresetSequence.Fields["DTMFPresetSequence"].get_ValueString(lngCntr);
					if (String.IsNullOrEmpty(strTemp) | Strings.StrComp(strTemp, "Undefined", CompareMethod.Binary) == 0)
					{
						strDTMFUserText = TerminalSupportSoftwareResources.Properties.Resources.ThereIsAtLeastOneBlankOrUndefinedPresetSequenceContinuingWillDeleteAnyBlankOrUndefinedSequencesDoYou;
						blnStatusUndefined = (objTier.Messenger.MsgBox(strDTMFUserText, Microsoft.VisualBasic.Constants.vbYesNo | Microsoft.VisualBasic.Constants.vbInformation) == Microsoft.VisualBasic.MsgBoxResult.Yes);
						if (! blnStatusUndefined)
						{
							return false;
						}
					}
				}
				
				//Clear any old records from filtered list (2 is because liberty has two system index 0 and 1)
				for (lngFilteredRecordNr = itmFilteredDTMFPresetRecord.RecordCount; lngFilteredRecordNr >= 2; lngFilteredRecordNr += -1)
				{
					if (itmFilteredDTMFPresetRecord.Fields["DTMFChannelPresetSeqSigSysID"].get_ValueLong(lngFilteredRecordNr) == lngDTMFSigSysID)
					{
						itmFilteredDTMFPresetRecord.DeleteRecord(lngFilteredRecordNr);
					}
				}
				
				//Get DTMF Preset Data and write to raw preset system; the loop runs backwards, so each
				//sequence is inserted ahead of those already written to keep the grid's order
				lngInsertRecordNr = itmFilteredDTMFPresetRecord.RecordCount + 1;
				for (lngCntr = itmFilteredDTMFPresetSequence.RecordCount; lngCntr >= 1; lngCntr += -1)
				{
					//Get string from list
					strTemp = itmFilteredDTMFPresetSequence.Fields["DTMFPresetSequence"].get_ValueString(lngCntr); //Get Sorted UserList
					
					//Dont set 'Undefined' or blank data as many be in grid on Import
					if (! (String.IsNullOrEmpty(strTemp) | Strings.StrComp(strTemp, "Undefined", CompareMethod.Binary) == 0))
					{
						itmFilteredDTMFPresetRecord.InsertRecord(lngInsertRecordNr);
						lngFilteredRecordNr = lngInsertRecordNr;
						itmFilteredDTMFPresetRecord.Fields["DTMFChannelPresetSequenceUI"].set_ValueString(lngFilteredRecordNr, itmFilteredDTMFPresetSequence.Fields["DTMFPresetSequence"].get_ValueString(lngCntr));
						itmFilteredDTMFPresetRecord.Fields["DTMFChannelPresetSeqSigSysID"].set_ValueLong(lngFilteredRecordNr, lngDTMFSigSysID);
					}
					else
					{
						//Only show message for the first one that has Undefined or a blank preset    Show Message
						if (!blnStatusUndefined)
						{
							strDTMFUserText = TerminalSupportSoftwareResources.Properties.Resources.ThereIsAtLeastOneBlankOrUndefinedPresetSequenceContinuingWillDeleteAnyBlankOrUndefinedSequencesDoYou;
							// The prompt is asked once. A Yes sets the flag so later blank rows
							// are deleted silently.
							blnStatusUndefined = (objTier.Messenger.MsgBox(strDTMFUserText, Microsoft.VisualBasic.Constants.vbYesNo | Microsoft.VisualBasic.Constants.vbInformation) == Microsoft.VisualBasic.MsgBoxResult.Yes);
						}
						
						//If user has said no to using blank or undefined sequences exit form still on form and let him fix the data
						//This can happen on a    off DTMF import
						if (! blnStatusUndefined)
						{
							SetPresetFilteredGrid = false;
							// The grid is checked before the raw presets are cleared, so a No
							// returns earlier and does not reach here.
							break;
						}
						itmFilteredDTMFPresetSequence.DeleteRecord(lngCntr);
					}
					
				}
				
			}
			return SetPresetFilteredGrid;
		}
		
		/// <summary>
		/// Rebuilds the filtered grid from DtmfPresets records (2 onward) that belong to lngDTMFID.
		/// </summary>
		public static bool GetPresetFilteredGrid(Types.Itier objTier, int lngDTMFID)
		{
			bool GetPresetFilteredGrid = false;
			int lngCntr2 = 0;
			string strDTMFUserTextList = string.Empty;
			bool blnUpdate = false;
			
			GetPresetFilteredGrid = true;
			
			Types.Iprovider provider = objTier.CurrentProvider;
			blnUpdate = provider.UpdateUIOnFieldChange;
			
			try
			{
				provider.UpdateUIOnFieldChange = false;
				
				//To avoid duplicating data into the display list we clear it before we write the data to it, the item is not
				//cleared if the UpdateUIOnFieldChange flag is not disabled
				provider.ClearItemValues(ProviderItem.DtmfPresetsFiltered, true);
				
				//First two records are for operator and customer only so user cant see the others
				for (lngCntr2 = 2; lngCntr2 <= provider.Items[ProviderItem.DtmfPresets].RecordCount; lngCntr2++)
				{
					strDTMFUserTextList = provider.get_Field("65.DTMFChannelPresetSequenceUI").get_ValueString(lngCntr2);
					if (provider.get_Field("65.DTMFChannelPresetSeqSigSysID").get_ValueLong(lngCntr2) == lngDTMFID)
					{
						provider.Items[ProviderItem.DtmfPresetsFiltered].AddRecord();
						provider.get_Field("1098.DTMFPresetSequence").set_ValueString(provider.Items[ProviderItem.DtmfPresetsFiltered].RecordCount, strDTMFUserTextList);
					}
				}
			}
			finally
			{
				objTier.CurrentProvider.UpdateUIOnFieldChange = blnUpdate;
			}
			objTier.Messenger.RefreshGridByUIID("DTMFPresetSequence");
			
			return GetPresetFilteredGrid;
		}
		
		/// <summary>
		/// Refuses to delete a DTMF system still referenced by a DTMF network. Otherwise it removes
		/// that system's presets and refills the grid with a neighbouring system.
		/// </summary>
		public static bool DeleteDTMF(Types.Itier objTier, int RecordNr)
		{
			int lngCntr = 0;
			string strMessage = string.Empty;
			int lngDTMFSigSysID = 0;
			int lngCntr2 = 0;
			bool blnUpdate = false;
			
			bool DeleteDTMF = true;
			
			Types.Iprovider provider = objTier.CurrentProvider;
			blnUpdate = provider.UpdateUIOnFieldChange;
			
			try
			{
				provider.UpdateUIOnFieldChange = false;
				
				//Get the Current DTMF SigSys ID
				lngDTMFSigSysID = provider.get_Field("DTMFNetworkSigSystemID").get_ValueLong(RecordNr);
				
				//Check if it is being used by a network
				for (lngCntr = 1; lngCntr <= provider.get_Field("NetworkID").RecordCount; lngCntr++)
				{
					if (provider.get_Field("21.SignallingType").get_ValueLong(lngCntr) == DtmfSignallingType) //ACC-D
					{
						if (provider.get_Field("DTMFNetworkSigSystemID").get_ValueLong(RecordNr) == provider.get_Field("NetworkSignallingID").get_ValueLong(lngCntr))
						{
							strMessage = TerminalSupportSoftwareResources.Properties.Resources.ThisDtmfSystemIsBeingUsedOnOneOrMoreNetworksAndCanNotBeDeleted;
							objTier.Messenger.MsgBox(strMessage, Microsoft.VisualBasic.Constants.vbExclamation);
							
							provider.UpdateUIOnFieldChange = blnUpdate;
							return false;
						}
					}
				}
				
				//Clear DTMF Preset Entries for the current DTMF SigSysID
				lngCntr2 = 2; //First two records are reserved so start at record 2
				// The index is advanced only when nothing is deleted, because a deletion moves the
				// next record into the current slot.
				while (lngCntr2 <= provider.Items[ProviderItem.DtmfPresets].RecordCount)
				{
					if (provider.get_Field("65.DTMFChannelPresetSeqSigSysID").get_ValueLong(lngCntr2) == lngDTMFSigSysID)
					{
						provider.Items[ProviderItem.DtmfPresets].DeleteRecord(lngCntr2);
					}
					else
					{
						lngCntr2++;
					}
				}
				
				if (DeleteDTMF)
				{
					//Get another System for Filteration.... SigSysId in position 1 will always exist
					if (RecordNr < provider.Items[ProviderItem.DtmfPresetAssistants].RecordCount)
					{
						lngDTMFSigSysID = provider.get_Field("DTMFNetworkSigSystemID").get_ValueLong(RecordNr + 1);
					}
					else if (RecordNr == 1)
					{
						//DTMF Network ID can be  or not found
						lngDTMFSigSysID = 0;
					}
					else
					{
						lngDTMFSigSysID = provider.get_Field("DTMFNetworkSigSystemID").get_ValueLong(RecordNr - 1);
					}
					
					//Display Callers via Filter ( at  its may be 0 )
					GetPresetFilteredGrid(objTier, lngDTMFSigSysID);
				}
			}
			finally
			{
				//set back
				provider.UpdateUIOnFieldChange = blnUpdate;
			}
			return DeleteDTMF;
		}
		
		public static bool ValidateDTMFForm(Types.Itier objTier)
		{
			bool ValidateDTMFForm = false;
			
			ValidateDTMFForm = true;
			
			//Copy from filtered preset user name and sequenxce list into raw database
			if (SetPresetFilteredGrid(objTier))
			{
				//Sort
				int failedIndex = 0;
				// Sorting runs only after a successful write-back, so a refused write leaves the
				// order as it was.
				objTier.CurrentProvider.SortByUIID("DTMFNetworkSigSystemID", ref failedIndex);
			}
			else
			{
				ValidateDTMFForm = false;
			}
			
			//Update Grids
			objTier.Messenger.RefreshGridByUIID("DTMFPresetSequence");
			objTier.Messenger.RefreshGridByUIID("DTMFNetworkSigSystemID");
			
			return ValidateDTMFForm;
		}
	}
	
}
