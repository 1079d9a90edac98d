using System;
using Microsoft.VisualBasic;
using static XpaCore.CommonGlobals;

namespace Tiers.T8100
{
	/// <summary>
	/// Keeps control-status values in three item layers: a raw variant keyed by signal system id,
	/// an intermediate item keyed by selcall record number, and a display item filtered to one
	/// selcall system for the grid.
	/// </summary>
	static class modvalControlStatus
	{
		
		/// <summary>
		/// Always returns true; its only work is pushing the current grid edits through the sort
		/// round trip.
		/// </summary>
		public static bool ValidateControlStatusForm(Types.Itier objTier)
		{
			SortControlStatus(objTier);
			
			return true;
		}
		
		/// <summary>
		/// Saves the grid rows of the currently selected selcall system into the intermediate item,
		/// then loads the rows of NewSelcallRecordNr into the grid. The order matters: loading
		/// first would clear the grid before its edits were saved.
		/// </summary>
		public static bool UpdateFilteredGrids(Types.Itier objTier, int NewSelcallRecordNr)
		{
			bool UpdateFilteredGrids = false;
			int lngAlarmToneCurrentRecordNr = 0;
			var TempUpdateUIOnFieldChange = objTier.CurrentProvider.UpdateUIOnFieldChange;
			
			UpdateFilteredGrids = true;
			try
			{
				
				// UI updates are suppressed while the items are rebuilt, and the finally block
				// restores the caller's setting even if a copy throws.
				objTier.CurrentProvider.UpdateUIOnFieldChange = false;
				//get current selcall system id
				lngAlarmToneCurrentRecordNr = objTier.CurrentProvider.get_Field("CURRENTSELCALLNUMBER").get_ValueLong(1);
				
				//copy filtered grids values and place them in the raw variant
				CopyFromControlUI(objTier, lngAlarmToneCurrentRecordNr);
				
				//copy raw variant values into filtered grid for sig sys
				CopyToControlUI(objTier, NewSelcallRecordNr);
			}
			finally
			{
				objTier.CurrentProvider.UpdateUIOnFieldChange = TempUpdateUIOnFieldChange;
			}
			// The refresh runs only after the flag has been restored, so the grid is redrawn once
			// from the finished data.
			objTier.Messenger.RefreshGridByUIID("ControlStatusValue");
			return UpdateFilteredGrids;
		}
		
		/// <summary>
		/// Rebuilds the raw variant from the intermediate item. The outer loop runs over selcall
		/// records in order, so raw rows come out grouped by selcall record position. Each
		/// SelcallId is turned back into the SignalSystemId stored at that selcall position.
		/// </summary>
		public static void CopyFromIntermediateToRaw(Types.Itier objTier)
		{
			int lngNrOfRecords = 0;
			int lngCntr1 = 0;
			int lngCntr2 = 0;
			Types.Iprovider provider = objTier.CurrentProvider;
			
			//first clear value variant
			provider.ClearItemValues(ProviderItem.ControlStatusVarient, true);
			
			//now chnage selcall index to selcall ids for
			for (lngCntr1 = 1; lngCntr1 <= provider.Items[ProviderItem.SelcallVarient].RecordCount; lngCntr1++)
			{
				// Intermediate rows whose SelcallId is outside 1..selcall RecordCount never match
				// and are dropped from the raw variant.
				for (lngCntr2 = 1; lngCntr2 <= provider.Items[ProviderItem.ControlStatusIntermediate].Fields["ValueTracker"].RecordCount; lngCntr2++)
				{
					if (provider.Items[ProviderItem.ControlStatusIntermediate].Fields["SelcallId"].get_ValueLong(lngCntr2) == lngCntr1)
					{
						//add new record to value variant
						provider.Items[ProviderItem.ControlStatusVarient].AddRecordWithoutDefaults();
						lngNrOfRecords = provider.Items[ProviderItem.ControlStatusVarient].Fields["SignalSystemId"].RecordCount;
						
						//now copy fields to value variant item
						provider.Items[ProviderItem.ControlStatusVarient].Fields["SignalSystemId"].set_ValueLong(lngNrOfRecords, provider.Items[ProviderItem.SelcallVarient].Fields["SignalSystemId"].get_ValueLong(lngCntr1));
						provider.Items[ProviderItem.ControlStatusVarient].Fields["ValueTracker"].set_ValueLong(lngNrOfRecords, provider.Items[ProviderItem.ControlStatusIntermediate].Fields["ValueTracker"].get_ValueLong(lngCntr2));
						// Value is filled from ValueTracker as well, so the two fields hold the
						// same number in every raw row.
						provider.Items[ProviderItem.ControlStatusVarient].Fields["Value"].set_ValueLong(lngNrOfRecords, provider.Items[ProviderItem.ControlStatusIntermediate].Fields["ValueTracker"].get_ValueLong(lngCntr2));
						provider.Items[ProviderItem.ControlStatusVarient].Fields["Type"].set_ValueLong(lngNrOfRecords, provider.Items[ProviderItem.ControlStatusIntermediate].Fields["Type"].get_ValueLong(lngCntr2));
						provider.Items[ProviderItem.ControlStatusVarient].Fields["Rx"].set_ValueLong(lngNrOfRecords, provider.Items[ProviderItem.ControlStatusIntermediate].Fields["Rx"].get_ValueLong(lngCntr2));
						provider.Items[ProviderItem.ControlStatusVarient].Fields["Tx"].set_ValueLong(lngNrOfRecords, provider.Items[ProviderItem.ControlStatusIntermediate].Fields["Tx"].get_ValueLong(lngCntr2));
					}
				}
			}
		}
		
		/// <summary>
		/// Reverse of CopyFromIntermediateToRaw: each raw SignalSystemId is mapped back to the
		/// selcall record number that holds it.
		/// </summary>
		public static void CopyToIntermediateFromRaw(Types.Itier objTier)
		{
			int lngLastSystemSigId = -1;
			int lngCurrentSelcallItemRecordNr = 0;
			int lngCntr2 = 0;
			int lngCurrentSigSysId = 0;
			int lngNewRecordNr = 0;
			Types.Iprovider provider = objTier.CurrentProvider;
			
			//first clear interim variant
			provider.ClearItemValues(ProviderItem.ControlStatusIntermediate, true);
			
			for (lngCntr2 = 1; lngCntr2 <= provider.Items[ProviderItem.ControlStatusVarient].Fields["SignalSystemId"].RecordCount; lngCntr2++)
			{
				lngCurrentSigSysId = provider.Items[ProviderItem.ControlStatusVarient].Fields["SignalSystemId"].get_ValueLong(lngCntr2);
				// Raw rows are sorted by SignalSystemId, so the linear search only reruns when the
				// id changes. For ids 5,5,7 it runs twice.
				if (lngLastSystemSigId != lngCurrentSigSysId)
				{
					//find current index for item using signal system ids
					for (lngCurrentSelcallItemRecordNr = 1;  (provider.get_Field("SignalSystemId_t9k").get_ValueLong(lngCurrentSelcallItemRecordNr) != lngCurrentSigSysId);  lngCurrentSelcallItemRecordNr++)
					{}
					lngLastSystemSigId = lngCurrentSigSysId;
				}
				
				//add new record with the index
				lngNewRecordNr = provider.Items[ProviderItem.ControlStatusIntermediate].AddRecordWithoutDefaults();
				provider.Items[ProviderItem.ControlStatusIntermediate].Fields["SelcallId"].set_ValueLong(lngNewRecordNr, lngCurrentSelcallItemRecordNr);
				provider.Items[ProviderItem.ControlStatusIntermediate].Fields["ValueTracker"].set_ValueLong(lngNewRecordNr, provider.get_Field("32.ValueTracker").get_ValueLong(lngCntr2));
				provider.Items[ProviderItem.ControlStatusIntermediate].Fields["Type"].set_ValueLong(lngNewRecordNr, provider.get_Field("32.Type").get_ValueLong(lngCntr2));
				provider.Items[ProviderItem.ControlStatusIntermediate].Fields["Rx"].set_ValueLong(lngNewRecordNr, provider.get_Field("32.Rx").get_ValueLong(lngCntr2));
				provider.Items[ProviderItem.ControlStatusIntermediate].Fields["Tx"].set_ValueLong(lngNewRecordNr, provider.get_Field("32.Tx").get_ValueLong(lngCntr2));
				
			}
			
		}
		
		/// <summary>
		/// Fills the display item with only those intermediate rows whose SelcallId equals
		/// RecordNr. It reads rows 1..n of the intermediate ValueTracker field.
		/// </summary>
		public static void CopyToControlUI(Types.Itier objTier, int RecordNr)
		{
			int lngCntr1 = 0;
			int lngNewRecordNr = 0;
			Types.Iprovider provider = objTier.CurrentProvider;
			
			//clear filtered grid first
			provider.ClearItemValues(ProviderItem.ControlStatusDisplay, true);
			
			for (lngCntr1 = 1; lngCntr1 <= provider.get_Field("1111.ValueTracker").RecordCount; lngCntr1++)
			{
				
				if (provider.get_Field("1111.SelcallId").get_ValueLong(lngCntr1) == RecordNr)
				{
					lngNewRecordNr = provider.Items[ProviderItem.ControlStatusDisplay].AddRecord();
					provider.get_Field("1115.SelcallID").set_ValueLong(lngNewRecordNr, provider.get_Field("1111.SelcallID").get_ValueLong(lngCntr1));
					provider.get_Field("ControlStatusValue").set_ValueLong(lngNewRecordNr, provider.get_Field("1111.ValueTracker").get_ValueLong(lngCntr1));
					provider.get_Field("1115.Type").set_ValueLong(lngNewRecordNr, provider.get_Field("1111.Type").get_ValueLong(lngCntr1));
					provider.get_Field("1115.Rx").set_ValueLong(lngNewRecordNr, provider.get_Field("1111.Rx").get_ValueLong(lngCntr1));
					provider.get_Field("1115.Tx").set_ValueLong(lngNewRecordNr, provider.get_Field("1111.Tx").get_ValueLong(lngCntr1));
				}
			}
		}
		
		/// <summary>
		/// Replaces the intermediate rows for RecordNr with the current display rows. The old rows
		/// are deleted before the add loop, so saving the same grid twice does not duplicate rows.
		/// </summary>
		public static void CopyFromControlUI(Types.Itier objTier, int RecordNr)
		{
			int lngCntr1 = 0;
			int lngNewRecordNr = 0;
			Types.Iprovider provider = objTier.CurrentProvider;
			
			//delete intermediate records with matching grid record numbers which are the same as current system number
			for (lngCntr1 = provider.Items[ProviderItem.ControlStatusIntermediate].RecordCount; lngCntr1 >= 1; lngCntr1 += -1)
			{
				if (provider.get_Field("1111.SelcallId").get_ValueLong(lngCntr1) == RecordNr)
				{
					provider.Items[ProviderItem.ControlStatusIntermediate].DeleteRecord(lngCntr1);
				}
			}
			
			//copy records from UI item
			for (lngCntr1 = 1; lngCntr1 <= provider.get_Field("1115.ValueTracker").RecordCount; lngCntr1++)
			{
				lngNewRecordNr = provider.Items[ProviderItem.ControlStatusIntermediate].AddRecord();
				provider.Items[ProviderItem.ControlStatusIntermediate].Fields["SelcallID"].set_ValueLong(lngNewRecordNr, RecordNr);
				provider.Items[ProviderItem.ControlStatusIntermediate].Fields["ValueTracker"].set_ValueLong(lngNewRecordNr, provider.get_Field("1115.ValueTracker").get_ValueLong(lngCntr1));
				provider.Items[ProviderItem.ControlStatusIntermediate].Fields["Type"].set_ValueLong(lngNewRecordNr, provider.get_Field("1115.Type").get_ValueLong(lngCntr1));
				provider.Items[ProviderItem.ControlStatusIntermediate].Fields["Rx"].set_ValueLong(lngNewRecordNr, provider.get_Field("1115.Rx").get_ValueLong(lngCntr1));
				provider.Items[ProviderItem.ControlStatusIntermediate].Fields["Tx"].set_ValueLong(lngNewRecordNr, provider.get_Field("1115.Tx").get_ValueLong(lngCntr1));
			}
		}
		
		/// <summary>
		/// Control status Type must be unique within the field. If Value is already used by another
		/// row, the user may swap the two rows' types; declining rejects the edit.
		/// </summary>
		public static bool ValidateControlStatusType(Types.Itier objTier, string strUIID, object Value, int RecordNr)
		{
			string strMessage = string.Empty;
			int lngCntr = 0;
			int lngTemp = 0;
			Microsoft.VisualBasic.MsgBoxResult eMsg = 0;
			int lngControlStatusValue = 0;
			Types.IdbField field = null;
			var _with1 = objTier.CurrentProvider;
			field = _with1.get_Field(strUIID);
			
			for (lngCntr = 1; lngCntr <= field.RecordCount; lngCntr++)
			{
				// The row being edited is skipped, so re-entering its own value is not reported as
				// a clash.
				if (lngCntr != RecordNr)
				{
					//dont need to check if they are the same record number
					if (System.Convert.ToInt32(Value) == field.get_ValueLong(lngCntr))
					{
						strMessage = TerminalSupportSoftwareResources.Properties.Resources.TheControlStatusTypeMustBeUniqueThisTypeHasBeenUsedByControlStatusValue_Tk0__Tk1_DoYouWantToSwapThem;
						
						lngControlStatusValue = _with1.get_Field("1115.ValueTracker").get_ValueLong(lngCntr);
						eMsg = objTier.Messenger.MsgBox(strMessage, Microsoft.VisualBasic.Constants.vbYesNo | Microsoft.VisualBasic.Constants.vbInformation, lngControlStatusValue.ToString(), Environment.NewLine);
						if (eMsg == Microsoft.VisualBasic.MsgBoxResult.Yes)
						{
							//swapping control status Type values
							
							//swap control status ids
							lngTemp = field.get_ValueLong(RecordNr);
							// Writes Value into the edited row and the old value into the clashing
							// row, so each type still appears once.
							field.set_ValueLong(RecordNr, System.Convert.ToInt32(Value));
							field.set_ValueLong(lngCntr, lngTemp);
							
							objTier.Messenger.RefreshGridByUIID(strUIID);
							return true;
						}
						else
						{
							return false;
						}
					}
				}
			}
			field = null;
			
			return true;
		}
		
		/// <summary>
		/// Called after a selcall record is removed. Rows of the deleted id are dropped, and higher
		/// SelcallIds are shifted down by one so they still point at the same selcall after the
		/// list closes up.
		/// </summary>
		public static void DeletedSelcallRecord(Types.Iprovider provider, int selcallRecordNumber, int deletedSelcallId)
		{
			int lngCntr1 = 0;
			int lngItemSelcallId = 0;
			int lngNewRecordNr = 0;
			Types.IdbItem itemInterm = provider.Items[ProviderItem.ControlStatusIntermediate];
			Types.IdbItem itemDisplay = provider.Items[ProviderItem.ControlStatusDisplay];
			
			//loop through delete all matching and update ids lower than current selcall record number
			for (lngCntr1 = itemInterm.RecordCount; lngCntr1 >= 1; lngCntr1 += -1)
			{
				lngItemSelcallId = itemInterm.Fields["SelcallId"].get_ValueLong(lngCntr1);
				
				if (lngItemSelcallId == deletedSelcallId)
				{
					itemInterm.DeleteRecord(lngCntr1);
				}
				else if (lngItemSelcallId > selcallRecordNumber)
				{
					//change the selcall id records higher than current one to account for dropping of record
					itemInterm.Fields["SelcallId"].set_ValueLong(lngCntr1, lngItemSelcallId - 1);
				}
			}
			
			//refresh display items
			provider.ClearItemValues(ProviderItem.ControlStatusDisplay, true);
			
			// The display is rebuilt from the intermediate rows of the selcall current after the
			// delete: the one moving into this record, or the one before when the last record goes,
			// as DeleteSelcall then sets CURRENTSELCALLNUMBER.
			if (selcallRecordNumber == provider.Items[ProviderItem.SelcallVarient].RecordCount && selcallRecordNumber > 1) selcallRecordNumber--;
			for (lngCntr1 = 1; lngCntr1 <= itemInterm.Fields["ValueTracker"].RecordCount; lngCntr1++)
			{
				if (itemInterm.Fields["SelcallId"].get_ValueLong(lngCntr1) == selcallRecordNumber)
				{
					lngNewRecordNr = itemDisplay.AddRecordWithoutDefaults();
					itemDisplay.Fields["SelcallID"].set_ValueLong(lngNewRecordNr, selcallRecordNumber);
					itemDisplay.Fields["ValueTracker"].set_ValueLong(lngNewRecordNr, itemInterm.Fields["ValueTracker"].get_ValueLong(lngCntr1));
					itemDisplay.Fields["Type"].set_ValueLong(lngNewRecordNr, itemInterm.Fields["Type"].get_ValueLong(lngCntr1));
					itemDisplay.Fields["Rx"].set_ValueLong(lngNewRecordNr, itemInterm.Fields["Rx"].get_ValueLong(lngCntr1));
					itemDisplay.Fields["Tx"].set_ValueLong(lngNewRecordNr, itemInterm.Fields["Tx"].get_ValueLong(lngCntr1));
				}
			}
		}
		
		/// <summary>
		/// Passes false to ClearItemValues, unlike the other clears in this class, which pass true.
		/// </summary>
		public static void DeleteCurrentSystemControlStatuses(Types.Itier objTier)
		{
			objTier.CurrentProvider.ClearItemValues(ProviderItem.ControlStatusDisplay, false);
		}
		
		/// <summary>
		/// Sorts the current system's grid rows. It does this by saving the grid, expanding into
		/// the raw variant, sorting by SignalSystemId then ValueTracker, and rebuilding both the
		/// intermediate item and the grid. Each step depends on the one before it.
		/// </summary>
		public static void SortControlStatus(Types.Itier objTier)
		{
			int lngCurrentSigSysNumber = 0;
			Types.Iprovider provider = objTier.CurrentProvider;
			var TempUpdateUIOnFieldChange = provider.UpdateUIOnFieldChange;
			
			try
			{
				
				provider.UpdateUIOnFieldChange = false;
				//get current signal system number - pointer to record number of signal sys item record not his ID
				lngCurrentSigSysNumber = provider.get_Field("CURRENTSELCALLNUMBER").get_ValueLong(1);
				
				//copy filtered grids values and place them in the raw variant
				CopyFromControlUI(objTier, lngCurrentSigSysNumber);
				
				//copy from intermediate over to raw
				CopyFromIntermediateToRaw(objTier);
				
				//sort control status value var by selcall id (sig system), then type id
				objTier.CurrentProvider.Items[ProviderItem.ControlStatusVarient].SortValuesByField("SignalSystemId", "ValueTracker");
				
				//move back from raw over to intermediate
				CopyToIntermediateFromRaw(objTier);
				
				//copy raw variant values into filtered grid
				CopyToControlUI(objTier, lngCurrentSigSysNumber);
				
				// This sets the flag to true for the refresh, whatever it was before; the finally
				// block then puts back the caller's value.
				provider.UpdateUIOnFieldChange = true;
				
				objTier.Messenger.RefreshGridByUIID("ControlStatusValue");
			}
			finally
			{
				provider.UpdateUIOnFieldChange = TempUpdateUIOnFieldChange;
			}
			
		}
		
		//This function sees to passed through values are with in range based on its format
		//Its given the Format, and founds the count of s in the the format
		public static bool ValidateControlStatusTones(Types.Itier objTier, string strFormat = null, int lngCurrentSigSysRcrd = -1, bool blnFinal = false)
		{
			bool ValidateControlStatusTones = false;
			int lngCntrSigSys = 0;
			int lngSigSysRecCount = 0;
			
			Types.Iprovider provider = objTier.CurrentProvider;
			
			// Both arguments are needed for the single-system path; a format without a record
			// falls through to the check over all systems.
			if (!string.IsNullOrEmpty(strFormat) && lngCurrentSigSysRcrd != -1)
			{
				//When used from UI Validation
				ValidateControlStatusTones = ValidateCtrlStatusTonesBySigSys(objTier, -1, strFormat, lngCurrentSigSysRcrd, blnFinal);
			}
			else
			{
				lngSigSysRecCount = provider.get_Field("29.SignalSystemId").RecordCount;
				for (lngCntrSigSys = 1; lngCntrSigSys <= lngSigSysRecCount; lngCntrSigSys++)
				{
					if (! ValidateCtrlStatusTonesBySigSys(objTier, provider.get_Field("29.SignalSystemId").get_ValueLong(lngCntrSigSys), strFormat, lngCurrentSigSysRcrd, blnFinal))
					{
						return false;
					}
				}
				
				//If all passed
				ValidateControlStatusTones = true;
			}
			return ValidateControlStatusTones;
		}
		
		/// <summary>
		///This function sees to passed through values are with in range based on its format
		/// Its given the Format, and founds the count of s in the the format
		/// This is used for the 3 different tone types, with the tone type to be validated being passed in
		/// Will also validate against all tones in a system, all calls will be checked with all scenarios.
		/// So Common tones which come under common calls will be checked fully against all sub calls against sub calls
		/// </summary>
		/// <param name="blnFinal">Used on import or new</param>
		public static bool ValidateCtrlStatusTonesBySigSys(Types.Itier objTier, int lngSigSysId, string strFormat = null, int lngCurrentSigSysRcrd = -1, bool blnFinal = false)
		{
			bool ValidateCtrlStatusTonesBySigSys = false;
			string strMessage = string.Empty;
			int lngToneCntr1 = 0;
			int lngControlRT = 0;
			int lngControlRT_dbl = 0;
			int lngSigSysRecCount = 0;
			object vntRx = null;
			object vntTx = null;
			object vntSignallingRx = null;
			object vntSignallingTx = null;
			
			int lngRecordNr = 0;
			int lngRX_Rt_dbl = 0;
			int lngSelcallNr = 0;
			string strSrc = "1115";
			bool blnReportOutOfRange = false;
			bool blnOutOfRange = false;
			
			// Row index is the tone type. Column 0 holds the format and column 1 holds the check
			// flag or value; only rows whose column 1 equals "1" are range-checked.
			string[,] arrTones = new string[3, 2]; //One   first and two for each tone type
			Types.Iprovider provider = objTier.CurrentProvider;
			
			//Load Tones
			//arrTones tone allocations
			// 0 = Call Other Tones
			// 1 = Rx Other Tones
			// 2 = Tx Other Tones
			
			//If tone format and record is passed through its from a Control status when edited
			if (lngCurrentSigSysRcrd != -1 && !string.IsNullOrEmpty(strFormat))
			{
				lngRecordNr = lngCurrentSigSysRcrd;
			}
			else
			{
				//Load Sig Sys so can check all
				lngSigSysRecCount = provider.get_Field("29.SignalSystemId").RecordCount;
				for (lngRecordNr = 1; lngRecordNr <= lngSigSysRecCount; lngRecordNr++)
				{
					if (provider.get_Field("29.SignalSystemId").get_ValueLong(lngRecordNr) == lngSigSysId)
					{
						//If 'From GP UI' Done, Get Only the passed through system
						if (!string.IsNullOrEmpty(strFormat))
						{
							// On the format path the derived Rx/Tx formats are not loaded, so only
							// row 0 can be checked.
							break;
						}
						
						vntSignallingRx = provider.get_Field("29.DerivedRxFormat").get_ValueString(lngRecordNr);
						vntSignallingTx = provider.get_Field("29.DerivedTxFormat").get_ValueString(lngRecordNr);
						
						break;
					}
				}
			}
			
			arrTones[0, 0] = strFormat;
			// A supplied format flags row 0 for checking; otherwise row 0 is skipped.
			arrTones[0, 1] = (! string.IsNullOrEmpty(strFormat)) ? "1" : "0";
			arrTones[1, 0] = System.Convert.ToString(vntSignallingRx);
			arrTones[2, 0] = System.Convert.ToString(vntSignallingTx);
			
			if (lngSigSysId != -1)
			{
				//check the stored rows of every selcall, current grid edits included
				CopyFromControlUI(objTier, provider.get_Field("CURRENTSELCALLNUMBER").get_ValueLong(1));
				strSrc = "1111";
			}
			lngControlRT_dbl = provider.get_Field(strSrc + ".ValueTracker").RecordCount;
			//Count of Control Statuss
			for (lngToneCntr1 = 1; lngToneCntr1 <= lngControlRT_dbl; lngToneCntr1++)
			{
				if (lngSigSysId != -1)
				{
					lngSelcallNr = provider.get_Field("1111.SelcallId").get_ValueLong(lngToneCntr1);
					if (lngSelcallNr < 1 || lngSelcallNr > provider.Items[ProviderItem.SelcallVarient].RecordCount || provider.Items[ProviderItem.SelcallVarient].Fields["SignalSystemId"].get_ValueLong(lngSelcallNr) != lngSigSysId)
					{
						continue;
					}
				}
				lngControlRT = provider.get_Field(strSrc + ".ValueTracker").get_ValueLong(lngToneCntr1);
				//Get RX and Tx Values
				vntRx = provider.get_Field(strSrc + ".Rx").get_ValueLong(lngToneCntr1);
				vntTx = provider.get_Field(strSrc + ".Tx").get_ValueLong(lngToneCntr1);
				
				//Load If Valid for Range Checking
				arrTones[1, 1] = (! string.IsNullOrEmpty(arrTones[1, 0])) ? System.Convert.ToString(vntRx) : "0";
				arrTones[2, 1] = (! string.IsNullOrEmpty(arrTones[2, 0])) ? System.Convert.ToString(vntTx) : "0";
				
				for (lngRecordNr = 0; lngRecordNr <= 2; lngRecordNr++)
				{
					//Only Check if Valid tones found for type if not returns 0 and passes validation
					if (arrTones[lngRecordNr, 1] == "1")
					{
						lngRX_Rt_dbl = XpaCore.CommonGlobals.CharCount(arrTones[lngRecordNr, 0], "S"); //Get the Count of S or Zreo for decimal
						//Validate Tone Range ( 0 or 9 digits in format 99S)
						blnOutOfRange = !ValidateRange(lngRX_Rt_dbl, System.Convert.ToString(lngControlRT));
						if (blnOutOfRange)
						{
							blnReportOutOfRange = true;
						}
					}
				}
			}
			
			// All rows are checked before reporting, so a single message covers every out-of-range
			// value.
			if (blnReportOutOfRange)
			{
				//One or more tones are out of range
				strMessage = TerminalSupportSoftwareResources.Properties.Resources.OneOrMoreControlStatusValuesAreOutsideOfTheAllowedRangeTheseMustBeUpdatedBeforeSavingToFileOrProgram;
				
				//Only Print final message on save
				if (blnFinal)
				{
					objTier.Messenger.MsgBox(strMessage, Microsoft.VisualBasic.Constants.vbExclamation);
					ValidateCtrlStatusTonesBySigSys = false;
				}
				else
				{
					strMessage = strMessage + TerminalSupportSoftwareResources.Properties.Resources.DoYouWishToContinue;
					if (objTier.Messenger.MsgBox(strMessage, Microsoft.VisualBasic.Constants.vbYesNo | Microsoft.VisualBasic.Constants.vbInformation) == Microsoft.VisualBasic.MsgBoxResult.Yes)
					{
						ValidateCtrlStatusTonesBySigSys = true;
					}
				}
			}
			else
			{
				ValidateCtrlStatusTonesBySigSys = true;
			}
			
			//Function Out
			return ValidateCtrlStatusTonesBySigSys;
		}
		
		/// <summary>
		/// The number of 'S' characters in the format picks the limit: 2 allows 0..99 and 1 allows
		/// 0..15, parsed as hex when not numeric ("F" gives 15). Any other count always passes.
		/// </summary>
		private static bool ValidateRange(int lngCountS, string strVal)
		{
			int lngTemp = 0;
			bool blnReturn = true; //Ok by default
			
			switch (lngCountS)
			{
				case 2 :  //012S, 02 or 00
					// Abs makes the lower-bound test unreachable; -5 is checked as 5.
					lngTemp = System.Math.Abs((IsNumeric(strVal)) ? System.Convert.ToInt32(strVal) : ConvertToneToNumber(strVal));
					//Range check
					if (lngTemp < 0 | lngTemp > 99)
					{
						blnReturn = false;
					}
					break;
				case 1 :  //4S
					lngTemp = System.Math.Abs((IsNumeric(strVal)) ? int.Parse(strVal) : int.Parse(strVal, System.Globalization.NumberStyles.HexNumber));
					//Range check
					if (lngTemp < 0 | lngTemp > 15)
					{
						blnReturn = false;
					}
					break;
			}
			
			return blnReturn;
		}
	}
}
