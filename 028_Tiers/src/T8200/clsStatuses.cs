/*
 * Maintains status labels and control statuses for selcall signalling systems, all stored in
 * numbered items of the tier's current provider. Record numbers are 1-based, while links stored
 * between items are 0-based indexes. The generation methods build circular, doubly linked alpha
 * label lists in item 73. ConstructHomeStatuses moves digital output control statuses out of item
 * 77 into item 1132 and then calls UpdateFilteredHomeStatusLabels to fill the grid items 1130 and
 * 1131; SetFilteredHomeStatusLabels and GenerateHomeStatusTable write edits back into item 77. The
 * other public methods validate grid edits and additions, working out free values by starting from
 * a sorted list 0 to max-1 and removing those already in use.
 */
using System;
using Types;
using ComVectorLib1;
using Microsoft.VisualBasic;
using XpaCore;
using Garteno.DataSchema;
using System.Collections.Generic;
namespace Tiers.T8200
{
	/// <summary>
	/// Has no fields: every method reads and writes the items reachable through the passed tier's
	/// CurrentProvider, so calls affect each other only through that shared data.
	/// </summary>
	internal class clsStatuses
	{
		/// <summary>
		/// Rebuilds item 78 and appends one alpha label record to item 73 for each control status
		/// type from priorityCall through statusNone, in enum order. Each item 78 record holds the
		/// 0-based index of its item 73 record. The item 73 records form a circular doubly linked
		/// list whose head index is written to record 14 of item 79's DSDBM_GLOBAL_LIST_POINTER.
		/// Item 73 is not cleared here, so the new records follow any already present.
		/// </summary>
		public void GenerateStatusDefaultLabels(Itier objTier)
		{

			Iprovider objProvider = objTier.CurrentProvider;
			objProvider.ClearItemValues(78, false);
			IdbItem objSettingsTable = objProvider.Items[73];
			IdbItem objRomTable = objProvider.Items[78];
			// Holds the 1-based record of the priorityCall entry so the statusNone entry can link
			// back to it and close the ring.
			int lngHomeStatusSigSysRec = 0;

			// -1 means no entry has been added yet, so the first iteration creates no back link.
			int lngPrevRec = -1;
			// Visits every enum value between the two bounds inclusive; a value in that range
			// without a case in GetStatusConstString gets an empty label.
			for (rdclcm_controlType_t eStatus = rdclcm_controlType_t.rdclcm_controlType_priorityCall; eStatus <= rdclcm_controlType_t.rdclcm_controlType_statusNone; ++eStatus)
			{
				int lngRec = objSettingsTable.AddRecord();
				if (eStatus == rdclcm_controlType_t.rdclcm_controlType_priorityCall)
				{
					lngHomeStatusSigSysRec = lngRec;
					// Record numbers are 1-based but stored links are 0-based, hence lngRec - 1;
					// e.g. if the first status lands in record 41, the value 40 becomes the list
					// head in record 14 of item 79.
					objProvider.Items[79].Fields["DSDBM_GLOBAL_LIST_POINTER"].set_ValueLong(14, lngRec - 1);
				}
				// Create new entry in the Alpha Label "Const String" Table
				int lngConstStringRec = objRomTable.AddRecord();
				// Point to the new alpha string entry in the settings table
				objRomTable.Fields["DSDBM_STATUS_CONST_LABELS_ALPHA_REF"].set_ValueLong(lngConstStringRec, lngRec - 1);
				// Save the status type identifier in settings table
				objSettingsTable.Fields["DSDBM_ALPHA_LABEL_REF_ITEM_ID"].set_ValueLong(lngRec, (int)eStatus);
				// Get the constant status string from the resources
				string strStatus = GetStatusConstString(eStatus);
				// Store status string in settings table
				objSettingsTable.Fields["DSDBM_ALPHA_LABEL_LABEL"].set_ValueString(lngRec, strStatus);
				// Set the label type
				objSettingsTable.Fields["DSDBM_ALPHA_LABEL_TYPE"].set_ValueLong(lngRec, (int)dsdbm_alphaLabel_t.dsdbm_alphaLabel_control_status_label);
				// Each new entry points back to the previous one, and the previous entry's NEXT is
				// pointed forward, giving a chain in insertion order.
				if (lngPrevRec != -1)
				{
					// Make a link from this entry to the previous entry
					objSettingsTable.Fields["DSDBM_ALPHA_LABEL_PREV_ITEM"].set_ValueLong(lngRec, lngPrevRec - 1);
					objSettingsTable.Fields["DSDBM_ALPHA_LABEL_NEXT_ITEM"].set_ValueLong(lngPrevRec, lngRec - 1);
				}

				// if last entry, make a link to the first entry
				if (eStatus == rdclcm_controlType_t.rdclcm_controlType_statusNone)
				{
					// Closes the ring: statusNone's NEXT points to the priorityCall entry, and
					// that entry's PREV, never set on the first pass, now points to statusNone.
					objSettingsTable.Fields["DSDBM_ALPHA_LABEL_NEXT_ITEM"].set_ValueLong(lngRec, lngHomeStatusSigSysRec - 1);
					objSettingsTable.Fields["DSDBM_ALPHA_LABEL_PREV_ITEM"].set_ValueLong(lngHomeStatusSigSysRec, lngRec - 1);
				}

				lngPrevRec = lngRec;
			}
		}

		/// <summary>
		/// Maps a control status type to its display text from the resource strings; any type
		/// without a case returns string.Empty. It also supplies the labels for digital output rows
		/// added to item 1131.
		/// </summary>
		private string GetStatusConstString(rdclcm_controlType_t eStatus)
		{
			switch (eStatus)
			{
				case rdclcm_controlType_t.rdclcm_controlType_priorityCall:
					return TerminalSupportSoftwareResources.Properties.Resources.PriorityCall;
				case rdclcm_controlType_t.rdclcm_controlType_quietInterrog:
					return TerminalSupportSoftwareResources.Properties.Resources.QuietInterrog;
				case rdclcm_controlType_t.rdclcm_controlType_output1On:
					return TerminalSupportSoftwareResources.Properties.Resources.Output1On;
				case rdclcm_controlType_t.rdclcm_controlType_output2On:
					return TerminalSupportSoftwareResources.Properties.Resources.Output2On;
				case rdclcm_controlType_t.rdclcm_controlType_output3On:
					return TerminalSupportSoftwareResources.Properties.Resources.Output3On;
				case rdclcm_controlType_t.rdclcm_controlType_output1Off:
					return TerminalSupportSoftwareResources.Properties.Resources.Output1Off;
				case rdclcm_controlType_t.rdclcm_controlType_output2Off:
					return TerminalSupportSoftwareResources.Properties.Resources.Output2Off;
				case rdclcm_controlType_t.rdclcm_controlType_output3Off:
					return TerminalSupportSoftwareResources.Properties.Resources.Output3Off;
				case rdclcm_controlType_t.rdclcm_controlType_fullStun:
					return TerminalSupportSoftwareResources.Properties.Resources.FullStun;
				case rdclcm_controlType_t.rdclcm_controlType_transmitStun:
					return TerminalSupportSoftwareResources.Properties.Resources.TransmitStun;
				case rdclcm_controlType_t.rdclcm_controlType_revive:
					return TerminalSupportSoftwareResources.Properties.Resources.Revive;
				case rdclcm_controlType_t.rdclcm_controlType_emergency:
					return TerminalSupportSoftwareResources.Properties.Resources.Emergency;
				case rdclcm_controlType_t.rdclcm_controlType_callDiversion:
					return TerminalSupportSoftwareResources.Properties.Resources.CallDiversion;
				case rdclcm_controlType_t.rdclcm_controlType_status0:
					return TerminalSupportSoftwareResources.Properties.Resources.Status0;
				case rdclcm_controlType_t.rdclcm_controlType_statusNone:
					return TerminalSupportSoftwareResources.Properties.Resources.NoStatus;
				default:
					return string.Empty;
			}
		}

		/// <summary>
		/// Appends 101 alpha label records to item 73: a blank head entry with REF_ITEM_ID 100,
		/// then one entry for each home status value from 0 to 99, all linked into a circular
		/// doubly linked list. A value that already has a row in item 77 takes that row's label,
		/// and the row's ALPHA_REF is set to the new entry's 0-based index. Other values get an
		/// empty label.
		/// </summary>
		public void GenerateHomeSigSysStatusLabels(Itier objTier)
		{
			Iprovider objProvider = objTier.CurrentProvider;
			IdbItem objSettingsTable = objProvider.Items[73];
			IdbItem objStatusLabelsTable = objProvider.Items[77];

			// The sort runs before the lookups, so the item 77 record numbers that receive
			// ALPHA_REF below follow the sorted order.
			objStatusLabelsTable.SortValuesByField(new[] { "DSDBM_HOME_STATUS_LABELS_VALUE" });

			// First Entry is normally blank, but can be changed later
			int lngRec = objSettingsTable.AddRecord();
			objSettingsTable.Fields["DSDBM_ALPHA_LABEL_LABEL"].set_ValueString(lngRec, String.Empty);
			objSettingsTable.Fields["DSDBM_ALPHA_LABEL_TYPE"].set_ValueLong(lngRec, (int)dsdbm_alphaLabel_t.dsdbm_alphaLabel_home_sig_system_status_label);
			// 100 lies outside the values 0 to 99 given to the entries below, so it sets the head
			// entry apart.
			objSettingsTable.Fields["DSDBM_ALPHA_LABEL_REF_ITEM_ID"].set_ValueLong(lngRec, 100);
			// Writes the head's 0-based index into record 11 of item 79, alongside the record 14
			// used by the control status list.
			objProvider.Items[79].Fields["DSDBM_GLOBAL_LIST_POINTER"].set_ValueLong(11, lngRec - 1);
			int lngPrevRec = lngRec;
			// Kept separately so the value 99 entry can link back to the head and close the ring.
			int lngHomeSigSysFirstStatRec = lngPrevRec;

			// Inclusive bound: 100 iterations, one for each value from 0 to 99.
			for (int i = 0; i <= 99; ++i)
			{
				// Find using Value tracker
				lngRec = objSettingsTable.AddRecord();

				// -1 means no item 77 row carries value i.
				int lngStatusLabelsItemIndex = objStatusLabelsTable.FindRecNumOfId("DSDBM_HOME_STATUS_LABELS_VALUE", i);
				if (lngStatusLabelsItemIndex != -1)
				{
					// Exists in DB
					objSettingsTable.Fields["DSDBM_ALPHA_LABEL_LABEL"].set_ValueString(lngRec, objStatusLabelsTable.Fields["DSDBM_HOME_STATUS_LABELS_LABEL"].get_ValueString(lngStatusLabelsItemIndex));
					// Point back to the new entry
					objStatusLabelsTable.Fields["DSDBM_HOME_STATUS_LABELS_ALPHA_REF"].set_ValueLong(lngStatusLabelsItemIndex, lngRec - 1);
				}
				else
				{
					// Doesn't exist in DB, so it must be a new value (0-99)
					objSettingsTable.Fields["DSDBM_ALPHA_LABEL_LABEL"].set_ValueString(lngRec, String.Empty);
				}
				objSettingsTable.Fields["DSDBM_ALPHA_LABEL_TYPE"].set_ValueLong(lngRec, (int)dsdbm_alphaLabel_t.dsdbm_alphaLabel_home_sig_system_status_label);
				// Make a link from this entry to the previous entry
				objSettingsTable.Fields["DSDBM_ALPHA_LABEL_PREV_ITEM"].set_ValueLong(lngRec, lngPrevRec - 1);
				// On the first iteration lngPrevRec is the head record, so value 0 links directly
				// to the blank head entry.
				objSettingsTable.Fields["DSDBM_ALPHA_LABEL_NEXT_ITEM"].set_ValueLong(lngPrevRec, lngRec - 1);
				objSettingsTable.Fields["DSDBM_ALPHA_LABEL_REF_ITEM_ID"].set_ValueLong(lngRec, i);
				// if last entry, make a link to the first entry
				if (i == 99)
				{
					// Example: head in record 10 and value 99 in record 110 give value 99 a NEXT
					// of 9 and the head a PREV of 109, both 0-based.
					objSettingsTable.Fields["DSDBM_ALPHA_LABEL_NEXT_ITEM"].set_ValueLong(lngRec, lngHomeSigSysFirstStatRec - 1);
					objSettingsTable.Fields["DSDBM_ALPHA_LABEL_PREV_ITEM"].set_ValueLong(lngHomeSigSysFirstStatRec, lngRec - 1);
				}

				lngPrevRec = lngRec;
			}
		}

		// PRQA S 3240 2
		public bool UpdateFilteredHomeStatusLabels(Itier tier, int selcallRecordNumber)
		{
			// When the selcall row selcallRecordNumber of item 29 has use labels enabled, rebuilds
			// item 1130 from the item 77 labels whose values are not used by any control status in
			// item 1115. It also replaces item 1131 with a copy of item 1132. Both grids are
			// refreshed even when labels are disabled, and the result is always true.
			IdbItem homeSigSysStatLabelTable = tier.CurrentProvider.Items[77];
			IdbItem homeProgSourceSelcallStatTable = tier.CurrentProvider.Items[1130];
			Iprovider provider = tier.CurrentProvider;

			// if use labels is enabled 
			if (provider.Items[29].Fields["DSDBM_SELCALL_USE_STATUS_LABELS"].get_ValueLong(selcallRecordNumber) == (int)dsdbm_enable_t.dsdbm_enable_enabled)
			{
				// Both filtered items are emptied first because the loop below only appends rows.
				provider.ClearItemValues(1130, false);
				provider.ClearItemValues(1131, false);

				int lngRecCount = homeSigSysStatLabelTable.RecordCount;
				if (lngRecCount != 0)
				{
					for (int i = 1; i <= lngRecCount; ++i)
					{
						int lngStatusValue = homeSigSysStatLabelTable.Fields["DSDBM_HOME_STATUS_LABELS_VALUE"].get_ValueLong(i);
						// -1 means no control status in item 1115 has this value in ValueTracker,
						// so only values free of control statuses reach the filtered table.
						if (provider.Items[1115].FindRecNumOfId("ValueTracker", lngStatusValue) == -1)
						{
							// status can be added to the Filtered Table
							int lngRec = homeProgSourceSelcallStatTable.AddRecord();
							homeProgSourceSelcallStatTable.Fields["DSDBM_HOME_STATUS_VALUE"].set_ValueLong(lngRec, lngStatusValue);
							homeProgSourceSelcallStatTable.Fields["DSDBM_HOME_STATUS_LABEL"].set_ValueString(lngRec, homeSigSysStatLabelTable.Fields["DSDBM_HOME_STATUS_LABELS_LABEL"].get_ValueString(i));
						}
					}
				}

				// copy Labels to Grid
				provider.Items[1132].CopyToItem(provider.Items[1131]);
			}

			tier.Messenger.RefreshGridByUIID("DSDBM_HOME_STATUS_VALUE");
			tier.Messenger.RefreshGridByUIID("DSDBM_HOME_PROGIO_STATUS_VALUE");

			return true;
		}

		// PRQA S 3240 2
		public bool SetFilteredHomeStatusLabels(Itier objTier)
		{
			// Reverses UpdateFilteredHomeStatusLabels for the current selcall, taken from record 1
			// of CURRENTSELCALLNUMBER. When use labels is enabled, it replaces item 77 with the
			// value and label of each item 1130 row and replaces item 1132 with a copy of item
			// 1131. Only value and label are written to item 77, so no ALPHA_REF is set here.
			// Always returns true.
			Iprovider objProvider = objTier.CurrentProvider;
			int lngSelcallRec = objProvider.get_Field("CURRENTSELCALLNUMBER").get_ValueLong(1);

			// if we are enabled
			if (objProvider.Items[29].Fields["DSDBM_SELCALL_USE_STATUS_LABELS"].get_ValueLong(lngSelcallRec) == (int)dsdbm_enable_t.dsdbm_enable_enabled)
			{
				objProvider.ClearItemValues(77, false);
				objProvider.ClearItemValues(1132, false);

				IdbItem objSourceLabels = objProvider.Items[1130];
				IdbItem objDestLabels = objProvider.Items[77];
				// for all the alias's defined in the grid (hidden columns)
				int lngRecCount = objSourceLabels.RecordCount;
				if (lngRecCount != 0)
				{
					// make them into the settings table (Status Labels Table)
					for (int i = 1; i <= lngRecCount; ++i)
					{
						int lngRec = objDestLabels.AddRecord();
						objDestLabels.Fields["DSDBM_HOME_STATUS_LABELS_VALUE"].set_ValueLong(lngRec, objSourceLabels.Fields["DSDBM_HOME_STATUS_VALUE"].get_ValueLong(i));
						objDestLabels.Fields["DSDBM_HOME_STATUS_LABELS_LABEL"].set_ValueString(lngRec, objSourceLabels.Fields["DSDBM_HOME_STATUS_LABEL"].get_ValueString(i));
					}
				}

				objProvider.Items[1131].CopyToItem(objProvider.Items[1132]);
			}
			return true;
		}

		/// <summary>
		/// Merges item 1132 into item 77 by status value. A value already in item 77 has its label
		/// overwritten, and a new value gets a new row. Rows in item 77 that are absent from item
		/// 1132 are left unchanged.
		/// </summary>
		public void GenerateHomeStatusTable(Itier objTier)
		{
			Iprovider objProvider = objTier.CurrentProvider;
			IdbItem objProgSrcStatusLabelsTable = objProvider.Items[1132];
			IdbItem objStatusLabelsTable = objProvider.Items[77];
			// The sort runs before the lookups; rows added during the loop are appended after the
			// sorted rows.
			objStatusLabelsTable.SortValuesByField(new[] { "DSDBM_HOME_STATUS_LABELS_VALUE" });

			int lngRecCount = objProgSrcStatusLabelsTable.RecordCount;

			if (lngRecCount != 0)
			{
				for (int i = 1; i <= lngRecCount; ++i)
				{
					int lngStatusLabelRec = objStatusLabelsTable.FindRecNumOfId("DSDBM_HOME_STATUS_LABELS_VALUE", objProgSrcStatusLabelsTable.Fields["DSDBM_HOME_PROGIO_STATUS_VALUE"].get_ValueLong(i));
					if (lngStatusLabelRec == -1)
					{
						// point to a new record in the status labels table
						lngStatusLabelRec = objStatusLabelsTable.AddRecord();
					}
					// For an existing row this rewrites the same value; for a newly added row it
					// sets the value for the first time.
					objStatusLabelsTable.Fields["DSDBM_HOME_STATUS_LABELS_VALUE"].set_ValueLong(lngStatusLabelRec, objProgSrcStatusLabelsTable.Fields["DSDBM_HOME_PROGIO_STATUS_VALUE"].get_ValueLong(i));
					objStatusLabelsTable.Fields["DSDBM_HOME_STATUS_LABELS_LABEL"].set_ValueString(lngStatusLabelRec, objProgSrcStatusLabelsTable.Fields["DSDBM_HOME_PROGIO_STATUS_LABEL"].get_ValueString(i));
				}
			}
		}

		/// <summary>
		/// Works on the first selcall row in item 29 with use labels enabled, and returns without
		/// changes when none is enabled. It refreshes every item 77 label from item 73 through its
		/// ALPHA_REF. It then moves each digital output control status of that signalling system
		/// from item 77 into item 1132. Finally it rebuilds the filtered grid items through
		/// UpdateFilteredHomeStatusLabels.
		/// </summary>
		public void ConstructHomeStatuses(Itier objTier)
		{
			// Get the current selcall rec

			int[] matchedRecords = null;

			Iprovider objProvider = objTier.CurrentProvider;

			bool blnFoundCurrentSelcall = false;

			IdbField objEnableField = objProvider.Items[29].Fields["DSDBM_SELCALL_USE_STATUS_LABELS"];
			int lngCurRec, lngCurSel = 0;

			// Scans from record 1 and stops at the first enabled row, so if several rows are
			// enabled only the lowest record is used.
			for (lngCurRec = 1; lngCurRec <= objEnableField.RecordCount; ++lngCurRec)
			{
				if (objEnableField.get_ValueLong(lngCurRec) == (int)dsdbm_enable_t.dsdbm_enable_enabled)
				{
					lngCurSel = lngCurRec;
					blnFoundCurrentSelcall = true;
					break; // Normally there is only one true value 
				}
			}

			if (!blnFoundCurrentSelcall)
			{
				return;
			}

			int lngSigSysID = objProvider.Items[29].Fields["SignalSystemId"].get_ValueLong(lngCurSel);

			IdbItem objStatusLabelsTable = objProvider.Items[77];
			IdbItem objAlphaLabelsTable = objProvider.Items[73];
			IdbItem objControlStatusesTable = objProvider.Items[32];
			IdbItem objProgSrcStatusLabelsTable = objProvider.Items[1132];

			if (objProgSrcStatusLabelsTable.RecordCount != 0) // clear any possible previous selcall select
			{
				objProgSrcStatusLabelsTable.EmptyItem(true); // forces recalc
			}

			// update the status labels table with new alpha ref


			int cntRec;
			// ALPHA_REF is stored 0-based, so 1 is added to reach the item 73 record; e.g. a ref
			// of 55 reads the label from record 56.
			for (cntRec = 1; cntRec <= objStatusLabelsTable.RecordCount; ++cntRec)
			{
				objStatusLabelsTable.Fields["DSDBM_HOME_STATUS_LABELS_LABEL"].set_ValueString(cntRec,
					objAlphaLabelsTable.Fields["DSDBM_ALPHA_LABEL_LABEL"].get_ValueString(
						objStatusLabelsTable.Fields["DSDBM_HOME_STATUS_LABELS_ALPHA_REF"].get_ValueLong(cntRec) + 1));
			}

			// FindMatchesLong fills matchedRecords with the item 32 records whose SignalSystemId
			// matches the selected system; the loop runs only when it reports a match.
			if (objControlStatusesTable.FindMatchesLong("SignalSystemId", lngSigSysID, ref matchedRecords))
			{
				foreach (int lngMatchingControlStatusItem in matchedRecords)
				{
					rdclcm_controlType_t eType = (rdclcm_controlType_t)objControlStatusesTable.Fields["Type"].get_ValueLong(lngMatchingControlStatusItem);

					// Check for Digital Output control statuses only
					if (IsDigitalOutputControlStatus(eType))
					{
						// The matching item 77 row is looked up afresh for each control status, so
						// record numbers shifted by an earlier DeleteRecord in this loop do not
						// affect later lookups.
						int lngValue = objControlStatusesTable.Fields["Value"].get_ValueLong(lngMatchingControlStatusItem);
						// Find the index of the equiv status label in the label table
						int lngHomeStatLabel = objStatusLabelsTable.FindRecNumOfId("DSDBM_HOME_STATUS_LABELS_VALUE", lngValue);

						// A control status value with no label row in item 77 adds nothing to item
						// 1132 and deletes nothing.
						if (lngHomeStatLabel != -1)
						{
							// Retrieve the address of the pointer
							int lngAlphaLabelRecNum = objStatusLabelsTable.Fields["DSDBM_HOME_STATUS_LABELS_ALPHA_REF"].get_ValueLong(lngHomeStatLabel);
							// Converts the stored 0-based ref to the 1-based record number read
							// below.
							lngAlphaLabelRecNum++;

							int lngNewRec = objProgSrcStatusLabelsTable.AddRecord();
							objProgSrcStatusLabelsTable.Fields["DSDBM_HOME_PROGIO_STATUS_VALUE"].set_ValueLong(lngNewRec, lngValue);

							// Retrieve the pointed to status label
							objProgSrcStatusLabelsTable.Fields["DSDBM_HOME_PROGIO_STATUS_LABEL"].set_ValueString(lngNewRec, objAlphaLabelsTable.Fields["DSDBM_ALPHA_LABEL_LABEL"].get_ValueString(lngAlphaLabelRecNum));

							// Store the control status in the pseudo-constant field
							objProgSrcStatusLabelsTable.Fields["DSDBM_SELCALL_CTRL_STATUS_TYPE"].set_ValueLong(lngNewRec, (int)eType);

							// Clear the control status values from the main status table
							objStatusLabelsTable.DeleteRecord(lngHomeStatLabel);
						}
					}
				}
			}

			// The items are not visible until the use labels is enabled, but there may be some left over
			// (This is particularly important for upgrading old terminals)
			UpdateFilteredHomeStatusLabels(objTier, lngCurSel);
		}

		/// <summary>
		/// Fills xComboItems with the status values still free for the current selcall, as decimal
		/// strings in the list's sorted order. It starts from 0 to MaxStatuses-1 and lets
		/// FilterAvailableControlStatuses remove used values; e.g. with a one-S Tx format and
		/// values 0 and 3 taken, the list holds 1, 2 and 4 up to 15. Always returns true.
		/// </summary>
		public bool GetListAvailableStatuses(Itier objTier, List<string> xComboItems, string strUIID, int lngRec)
		{
			Iprovider objProvider = objTier.CurrentProvider;
			int lngSelectedSelcallRec = objProvider.get_Field("CURRENTSELCALLNUMBER").get_ValueLong(1);

			VLong tempSort = InitialiseStatusList(MaxStatuses(objTier, lngSelectedSelcallRec));

			// Stays 0 unless the caller is the ControlStatusValue column; then the Tx setting of
			// row lngRec in item 1115 decides whether fixed-format burst values in item 1104 are
			// also removed.
			dsdbm_enable_t IsEnabled = 0;
			if ((Strings.StrComp(strUIID, "ControlStatusValue", CompareMethod.Binary) == 0) &&
				CommonGlobals.IsNumeric(objProvider.Items[1115].Fields["Tx"].get_ValueLong(lngRec)))
			{
				IsEnabled = (dsdbm_enable_t)objProvider.Items[1115].Fields["Tx"].get_ValueLong(lngRec);
			}

			FilterAvailableControlStatuses(objTier, tempSort, strUIID, IsEnabled);

			// The list is cleared even when no values remain, so the caller then receives an empty
			// list.
			xComboItems.Clear();

			if (tempSort.Count != 0)
			{
				for (int cntOffset = 0; cntOffset <= tempSort.Count - 1; ++cntOffset)
				{
					xComboItems.Add(tempSort[cntOffset].ToString());
				}
			}

			return true;
		}

		/// <summary>
		/// Applies a type change to row lngRec of item 1115 while keeping types unique. If another
		/// row already has newType, the user is offered a swap: that row takes lngRec's old type,
		/// and the matching digital output rows in item 1131 are adjusted. Declining returns false
		/// at that point. Otherwise, item 1131 is brought in step with digital output types and
		/// true is returned.
		/// </summary>
		public bool ValidateChangedControlStatusType(Itier objTier, rdclcm_controlType_t newType, int lngRec)
		{
			// PRQA S 524 L1
			bool blnNoDuplicateControlStatus = false;

			Iprovider objProvider = objTier.CurrentProvider;

			IdbItem objControlStatusesTable = objProvider.Items[1115];
			IdbItem objProgSrcStatusLabelsTable = objProvider.Items[1131];

			for (int index = 1; index <= objControlStatusesTable.RecordCount; ++index)
			{
				// The edited row is skipped so it never conflicts with itself.
				if (index == lngRec)
				{
					continue;
				}

				if ((int)newType == objControlStatusesTable.Fields["Type"].get_ValueLong(index))
				{
					// The selected type is already in use
					string msg = TerminalSupportSoftwareResources.Properties.Resources.TheControlStatusTypeMustBeUniqueThisTypeHasBeenUsedByControlStatusValue_Tk0__Tk1_DoYouWantToSwapThem;
					// The conflicting row's value becomes the first token of the message.
					string tk0 = "" + objControlStatusesTable.Fields["ValueTracker"].get_ValueLong(index);
					if (objTier.Messenger.MsgBox(msg, MsgBoxStyle.YesNo | MsgBoxStyle.Information, tk0, Environment.NewLine) == MsgBoxResult.Yes)
					{
						// Row lngRec still holds its previous type here; it is overwritten after
						// the label rows are adjusted.
						rdclcm_controlType_t oldType = (rdclcm_controlType_t)objControlStatusesTable.Fields["Type"].get_ValueLong(lngRec);
						// Item 1131 holds rows only for digital output types, so its rows need
						// adjusting only when either side of the swap is one.
						if (IsDigitalOutputControlStatus(oldType) | IsDigitalOutputControlStatus(newType))
						{
							int lngOldRec = -1;
							int lngNewRec = -1;

							// If several item 1131 rows share a type, the last one found is used.
							for (int i = 1; i <= objProgSrcStatusLabelsTable.RecordCount; ++i)
							{
								int lngType = objProgSrcStatusLabelsTable.Fields["DSDBM_SELCALL_CTRL_STATUS_TYPE"].get_ValueLong(i);
								if (lngType == (int)newType)
								{
									lngNewRec = i;
								}
								if (lngType == (int)oldType)
								{
									lngOldRec = i;
								}
							}
							// if they are BOTH defined i.e. diftype = 0 and vice versa
							if ((lngOldRec != -1) & (lngNewRec != -1))
							{
								// Swapping values keeps each label row on the value that now
								// carries its type. Example: lngRec is Output1On at value 5,
								// another row is Output2On at 8, and lngRec changes to Output2On.
								// The Output1On label row then shows 8 and the Output2On row shows
								// 5.
								IdbField objFld = objProgSrcStatusLabelsTable.Fields["DSDBM_HOME_PROGIO_STATUS_VALUE"];
								int lngTmp = objFld.get_ValueLong(lngOldRec);
								objFld.set_ValueLong(lngOldRec, objFld.get_ValueLong(lngNewRec));
								objFld.set_ValueLong(lngNewRec, lngTmp);
								blnNoDuplicateControlStatus = true;
							}
							else
							{
								// When only one side has a label row, it takes the value of the
								// row that will hold its type after the swap.
								if (lngOldRec != -1)
								{
									objProgSrcStatusLabelsTable.Fields["DSDBM_HOME_PROGIO_STATUS_VALUE"].set_ValueLong(lngOldRec, objControlStatusesTable.Fields["ValueTracker"].get_ValueLong(index));
								} // assign the old rec this value so the new rec can be assigned later
								if (lngNewRec != -1)
								{
									objProgSrcStatusLabelsTable.Fields["DSDBM_HOME_PROGIO_STATUS_VALUE"].set_ValueLong(lngNewRec, objControlStatusesTable.Fields["ValueTracker"].get_ValueLong(lngRec));
								}
								// Old Rec doesn't exist, the new one might
								// if new rec doesn't exist, old one still does
								// If new rec exists but old one doesn't, nothing left to do
							}
						}

						// Update the Control Status Type
						objControlStatusesTable.Fields["Type"].set_ValueLong(lngRec, (int)newType);

						// The change dirty flag is not set after a column command has made the changes automatically.
						// (Despite it being set in the Set Control Status Type custom column action)
						// Need to ensure the status Databus gets updated
						objControlStatusesTable.Fields["Type"].set_ValueLong(index, (int)oldType);

						objTier.Messenger.RefreshGridByUIID("ControlStatusType");
					}
					else
					{
						return false;
					}
				}
			}

			// Runs unless both label rows were swapped above. When a swap was accepted, row lngRec
			// already holds newType, so the type read next is newType rather than the previous
			// one.
			if (!blnNoDuplicateControlStatus)
			{
				rdclcm_controlType_t eOldType = (rdclcm_controlType_t)objControlStatusesTable.Fields["Type"].get_ValueLong(lngRec);
				// Item 1131 rows of the type just read are deleted before a fresh row is added for
				// newType, if newType is a digital output.
				if (IsDigitalOutputControlStatus(eOldType))
				{
					for (int i = 1; i <= objProgSrcStatusLabelsTable.RecordCount; ++i)
					{
						if (objProgSrcStatusLabelsTable.Fields["DSDBM_SELCALL_CTRL_STATUS_TYPE"].get_ValueLong(i) == (int)eOldType)
						{
							objProgSrcStatusLabelsTable.DeleteRecord(i);
						}
					}
				}
				if (IsDigitalOutputControlStatus(newType))
				{
					// The new row takes lngRec's current ValueTracker and the constant label for
					// newType.
					int lngNewRec = objProgSrcStatusLabelsTable.AddRecord();
					objProgSrcStatusLabelsTable.Fields["DSDBM_HOME_PROGIO_STATUS_VALUE"].set_ValueLong(lngNewRec, objControlStatusesTable.Fields["ValueTracker"].get_ValueLong(lngRec));
					objProgSrcStatusLabelsTable.Fields["DSDBM_SELCALL_CTRL_STATUS_TYPE"].set_ValueLong(lngNewRec, (int)newType);
					objProgSrcStatusLabelsTable.Fields["DSDBM_HOME_PROGIO_STATUS_LABEL"].set_ValueString(lngNewRec, GetStatusConstString(newType));
				}
			}
			// Now need to check the progIO labels are in plce for new status constants
			// Delete all progIO that match the old status constant - UNLESS a new record exists that is of the same type
			// (It would be better, although harder, to try to swap values of the progIO)
			// Add the new type to the Progio labels
			// Not worried if more than the maximum of 14 progios are defined temporarily

			return true;
		}

		/// <summary>
		/// Checks a new value for row lngRec of item 1115 against burst sequences with
		/// CheckControlStatusConflicts. If it passes, every item 1131 row showing the old
		/// ValueTracker value is moved to the new value and true is returned. If it fails, false is
		/// returned after the conflict message. The row's own ValueTracker is not written here.
		/// </summary>
		public bool ValidateChangedControlStatusValue(Itier objTier, int lngNewValue, int lngRec)
		{
			// PRQA S 524 L1
			bool blnNoDuplicateControlStatus = false;
			Iprovider objProvider = objTier.CurrentProvider;

			IdbItem objControlStatusesTable = objProvider.Items[1115];
			IdbItem objProgSrcStatusLabelsTable = objProvider.Items[1131];

			int lngOldVal = objControlStatusesTable.Fields["ValueTracker"].get_ValueLong(lngRec);
			// The row's Tx setting decides whether fixed-format bursts in item 1104 also count as
			// conflicts.
			dsdbm_enable_t txEnabled = (dsdbm_enable_t)objControlStatusesTable.Fields["Tx"].get_ValueLong(lngRec);

			if (CheckControlStatusConflicts(objTier, lngNewValue, txEnabled))
			{
				IdbField fldHomeProgValue = objProgSrcStatusLabelsTable.Fields["DSDBM_HOME_PROGIO_STATUS_VALUE"];
				for (int index = 1; index <= fldHomeProgValue.RecordCount; ++index)
				{
					if (fldHomeProgValue.get_ValueLong(index) == lngOldVal)
					{
						fldHomeProgValue.set_ValueLong(index, lngNewValue);
					}
				}
				blnNoDuplicateControlStatus = true;
			}

			return blnNoDuplicateControlStatus;
		}

		/// <summary>
		/// Fills in defaults for the row just appended to item 1115, which is taken to be its last
		/// record. It sets the selcall ID, the first free status value and the first type number
		/// from 0 to 12 that no other row uses. For the home system, a digital output type also
		/// gets a matching label row in item 1131. Always returns true.
		/// </summary>
		public bool CheckAddedControlStatus(Itier objTier)
		{
			Iprovider objProvider = objTier.CurrentProvider;
			IdbItem objControlStatusesTable = objProvider.Items[1115];
			IdbItem objProgSrcStatusLabelsTable = objProvider.Items[1131];

			int lngSelectedRec = objProvider.get_Field("CURRENTSELCALLNUMBER").get_ValueLong(1);
			// The value read is item 29's SelcallID field, and it is written to the new row's
			// SelcallID field below.
			int lngSigSysId = objProvider.Items[29].Fields["SelcallID"].get_ValueLong(lngSelectedRec);

			VLong tempSort = new VLong();
			VLong tempSortVals = new VLong();
			tempSort.Capacity = 12;
			tempSort.Sorted = true;

			// Candidate types are the integers 0 to 12 inclusive, 13 in all.
			for (int index = 0; index <= 12; ++index)
			{
				tempSort.Add(index);
			}

			tempSortVals = InitialiseStatusList(MaxStatuses(objTier, lngSelectedRec));

			// The newest row is the last record, so its own type and value are excluded from the
			// removals below.
			int lngSelCompRecNum = objControlStatusesTable.RecordCount;

			// remove the types that are still in use for the current Selcall
			for (int index = 1; index <= objControlStatusesTable.RecordCount; ++index)
			{
				if (lngSelCompRecNum != index)
				{
					// Example: if the other rows use types 0 and 1, those two are removed and 11
					// candidates remain.
					int removeDupeKeyValue = tempSort.Find(objControlStatusesTable.Fields["Type"].get_ValueLong(index));
					if (removeDupeKeyValue != -1)
					{
						tempSort.Remove(removeDupeKeyValue);
					}
				}
			}


			// Tx is treated as disabled here, so values used by fixed-format bursts in item 1104
			// are also withheld from the new row.
			FilterAvailableControlStatuses(objTier, tempSortVals, "ControlStatusValue", dsdbm_enable_t.dsdbm_enable_disabled, lngSelCompRecNum);

			objControlStatusesTable.Fields["SelcallID"].set_ValueLong(lngSelCompRecNum, lngSigSysId);
			// Takes the first remaining entry of the sorted value list.
			objControlStatusesTable.Fields["ValueTracker"].set_ValueLong(lngSelCompRecNum, tempSortVals[0]);

			objControlStatusesTable.Fields["Type"].set_ValueLong(lngSelCompRecNum, tempSort[0]);

			// Label rows in item 1131 are added only when the current selcall is the home system.
			if (TierSupport.gobjLocalTier.SelcallUtils.IsCurrentSystemHomeSystem(objTier))
			{
				rdclcm_controlType_t eType = (rdclcm_controlType_t)objControlStatusesTable.Fields["Type"].get_ValueLong(lngSelCompRecNum);

				if (IsDigitalOutputControlStatus(eType))
				{
					int lngNewRec = objProgSrcStatusLabelsTable.AddRecord();
					objProgSrcStatusLabelsTable.Fields["DSDBM_HOME_PROGIO_STATUS_VALUE"].set_ValueLong(lngNewRec, objControlStatusesTable.Fields["ValueTracker"].get_ValueLong(lngSelCompRecNum));
					objProgSrcStatusLabelsTable.Fields["DSDBM_SELCALL_CTRL_STATUS_TYPE"].set_ValueLong(lngNewRec, objControlStatusesTable.Fields["Type"].get_ValueLong(lngSelCompRecNum));
					objProgSrcStatusLabelsTable.Fields["DSDBM_HOME_PROGIO_STATUS_LABEL"].set_ValueString(lngNewRec, GetStatusConstString(eType));
				}
			}

			return true;
		}

		/// <summary>
		/// Fills the last row of item 1130, taken to be the one just added. It gets the first
		/// status value not used by any control status in item 1115 or by the other label rows, and
		/// a label formatted from that number. The range comes from MaxStatuses for the current
		/// selcall. Always returns true.
		/// </summary>
		public bool AddStatusLabel(Itier objTier)
		{
			VLong vlStatusVal = InitialiseStatusList(MaxStatuses(objTier));

			Iprovider objProvider = objTier.CurrentProvider;
			IdbItem objHomeSigSysLabelsTable = objProvider.Items[1130];
			int lngRecCount = objHomeSigSysLabelsTable.RecordCount;

			IdbField fldControlStatusTracker = objProvider.Items[1115].Fields["ValueTracker"];
			int lngPos;
			for (int index = 1; index <= fldControlStatusTracker.RecordCount; ++index)
			{
				lngPos = vlStatusVal.Find(fldControlStatusTracker.get_ValueLong(index));
				if (lngPos != -1)
				{
					vlStatusVal.Remove(lngPos);
				}
			}

			IdbField fldHomeStatusValue = objHomeSigSysLabelsTable.Fields["DSDBM_HOME_STATUS_VALUE"];
			// Stops at lngRecCount - 1 so the new row's own placeholder value is not removed; e.g.
			// with 4 rows, only rows 1 to 3 are considered.
			for (int index = 1; index <= lngRecCount - 1; ++index)
			{
				lngPos = vlStatusVal.Find(fldHomeStatusValue.get_ValueLong(index));
				if (lngPos != -1)
				{
					vlStatusVal.Remove(lngPos);
				}
			}

			int lngNewNum = vlStatusVal[0];
			fldHomeStatusValue.set_ValueLong(lngRecCount, lngNewNum);
			objHomeSigSysLabelsTable.Fields["DSDBM_HOME_STATUS_LABEL"].set_ValueString(lngRecCount, string.Format(TerminalSupportSoftwareResources.Properties.Resources.Status__Tk0_, lngNewNum));

			return true;
		}

		/// <summary>
		/// Copies Value into ValueTracker for record lngRec of item 32, so edits work on
		/// ValueTracker; SetControlStatusValue copies it back.
		/// </summary>
		public void GetControlStatusValue(Itier objTier, string strDerivedFieldID, int lngRec)
		{
			IdbItem objControlStatusesTable = objTier.CurrentProvider.Items[32];
			// Triggered when the local database changes.  Should not be triggered to the data bus side
			objControlStatusesTable.Fields["ValueTracker"].set_ValueLong(lngRec, objControlStatusesTable.Fields["Value"].get_ValueLong(lngRec));
		}

		/// <summary>
		/// Writes ValueTracker back into Value for record lngRec of item 32, the reverse of
		/// GetControlStatusValue.
		/// </summary>
		public void SetControlStatusValue(Itier objTier, string strDerivedFieldID, int lngRec)
		{
			Iprovider objProvider = objTier.CurrentProvider;
			IdbItem objControlStatusesTable = objProvider.Items[32];
			objControlStatusesTable.Fields["Value"].set_ValueLong(lngRec, objControlStatusesTable.Fields["ValueTracker"].get_ValueLong(lngRec));
		}

		/// <summary>
		/// Returns a sorted VLong holding every integer from 0 to lngMax - 1; e.g. lngMax 16 gives
		/// 0 to 15. Callers then remove used values to find those still free.
		/// </summary>
		private VLong InitialiseStatusList(int lngMax = 100)
		{
			VLong addKeyValue = new VLong();
			addKeyValue.Capacity = lngMax;
			addKeyValue.Sorted = true;
			for (int index = 0; index <= lngMax - 1; ++index)
			{
				addKeyValue.Add(index);
			}
			return addKeyValue;
		}

		/// <summary>
		/// Decides whether a new control status (blnControlStatus true) or a new status label row
		/// may be added for the current selcall, and shows a message when it may not. A control
		/// status needs at least one free value; a label needs use labels enabled on that selcall.
		/// In both cases the combined row count of items 1115 and 1130 must stay below the limit
		/// set by the S count of DerivedTxFormat.
		/// </summary>
		public bool CanAddStatusRecord(Itier objTier, bool blnControlStatus)
		{
			// PRQA S 3204 3
			bool blnReturn = false;
			int intMax = 0;
			bool blnEnabled = false;
			string strDisplayText = string.Empty;

			Iprovider objProvider = objTier.CurrentProvider;
			int lngSelcallRec = objProvider.get_Field("CURRENTSELCALLNUMBER").get_ValueLong(1);
			IdbItem objSelcallTable = objProvider.Items[29];


			if (!blnControlStatus)
			{
				blnEnabled = (objSelcallTable.Fields["DSDBM_SELCALL_USE_STATUS_LABELS"].get_ValueLong(lngSelcallRec) == (int)dsdbm_enable_t.dsdbm_enable_enabled);
			}

			string Format = objSelcallTable.Fields["DerivedTxFormat"].get_ValueString(lngSelcallRec);
			if (blnControlStatus)
			{
				VLong tempSort = InitialiseStatusList(MaxStatuses(objTier, lngSelcallRec));

				FilterAvailableControlStatuses(objTier, tempSort, "ControlStatusValue", dsdbm_enable_t.dsdbm_enable_disabled);

				blnReturn = (tempSort.Count > 0);
				if (!blnReturn)
				{
					strDisplayText = TerminalSupportSoftwareResources.Properties.Resources.CannotAddAControlStatusAllPossibleStatusValuesAreInUsePleaseRemoveOneOrMoreAutoacknowledgeAniFixedFo;
					objTier.Messenger.MsgBox(strDisplayText, MsgBoxStyle.Exclamation);

					return blnReturn;
				}
			}
			else
			{
				if (!blnEnabled)
				{
					strDisplayText = TerminalSupportSoftwareResources.Properties.Resources.OnlyTheSignallingSystemThatHasUseLabelsEnabledMayDefineStatusLabelsStatusLabelsCannotBeAddedToThisSi;
					objTier.Messenger.MsgBox(strDisplayText, MsgBoxStyle.Exclamation);
					return false;
				}
			}
			// One S allows 16 statuses and two allow 100. Any other count gives 0, which no row
			// count can be below, so the add is refused.
			switch (CommonGlobals.CharCount(Format, "S"))
			{
				case 1:
					{
						intMax = 16;
						break;
					}
				case 2:
					{
						intMax = 100;
						break;
					} // Looks like an exception here. If the value is some out of range
				default:
					{
						intMax = 0;
						break;
					} // value this method should not have been called. Behavioud will correct
																		 // itself when user corrects the rx format value.
			}
			// but it still add a new line, so we might need to do additional error handling
			// in terminal comms route

			if (objProvider.Items[1115].RecordCount + objProvider.Items[1130].RecordCount < intMax)
			{
				// Example: a one-S format with 10 control statuses and 5 labels gives 15, which is
				// below 16, so one more row fits; at 16 the message is shown instead.
				blnReturn = true;
			}
			else
			{
				strDisplayText = TerminalSupportSoftwareResources.Properties.Resources.ATotalOf_Tk0_StatusesMayBeDefinedForThisSignallingSystemBasedOnTheNumberOfSCharactersInTheTxFormat_T;
				objTier.Messenger.MsgBox(strDisplayText, MsgBoxStyle.Exclamation, intMax.ToString(), Format);
				blnReturn = false;
			}
			return blnReturn;
		}

		/// <summary>
		/// Removes the first item 1131 label row whose value equals the ValueTracker of row lngRec
		/// in item 1115. Because it reads that row, it has to run before the control status row
		/// itself is removed. Always returns true.
		/// </summary>
		public bool DeleteControlStatus(Itier objTier, int lngRec)
		{
			Iprovider objProvider = objTier.CurrentProvider;
			IdbItem objProgSrcStatusLabelsTable = objProvider.Items[1131];
			IdbItem objControlStatusesTable = objProvider.Items[1115];

			// This is do-able b/c the record number matches that of the Program I/O Labels Item
			int lngTrackingVar = objControlStatusesTable.Fields["ValueTracker"].get_ValueLong(lngRec);
			int lngItems = objProgSrcStatusLabelsTable.RecordCount;
			for (int i = 1; i <= lngItems; ++i)
			{
				if (objProgSrcStatusLabelsTable.Fields["DSDBM_HOME_PROGIO_STATUS_VALUE"].get_ValueLong(i) == lngTrackingVar)
				{
					objProgSrcStatusLabelsTable.DeleteRecord(i);
					break;
				}
			}

			return true;
		}

		// This is required since the UIID id not embedded in the response (request)
		// It also will need to be updated when the control is returned to Filtered mode on it's own
		public void CopyControlStatusesToFilteredGrid(Itier objTier)
		{
			// Appends an item 1131 row for each digital output control status in item 1115,
			// holding its ValueTracker value, its type and its constant label. Item 1131 is not
			// cleared first, so existing rows remain.
			Iprovider objProvider = objTier.CurrentProvider;
			IdbItem objControlStatusesTable = objProvider.Items[1115];
			IdbItem objProgSrcStatusesTable = objProvider.Items[1131];

			int lngItems = objControlStatusesTable.RecordCount;

			for (int i = 1; i <= lngItems; ++i)
			{
				rdclcm_controlType_t eType = (rdclcm_controlType_t)objControlStatusesTable.Fields["Type"].get_ValueLong(i);

				if (IsDigitalOutputControlStatus(eType))
				{
					int lngNewRec = objProgSrcStatusesTable.AddRecord();
					objProgSrcStatusesTable.Fields["DSDBM_HOME_PROGIO_STATUS_VALUE"].set_ValueLong(lngNewRec, objControlStatusesTable.Fields["ValueTracker"].get_ValueLong(i));
					objProgSrcStatusesTable.Fields["DSDBM_SELCALL_CTRL_STATUS_TYPE"].set_ValueLong(lngNewRec, objControlStatusesTable.Fields["Type"].get_ValueLong(i));
					objProgSrcStatusesTable.Fields["DSDBM_HOME_PROGIO_STATUS_LABEL"].set_ValueString(lngNewRec, GetStatusConstString(eType));
				}
			}
		}

		/// <summary>
		/// True only for the six on and off types of outputs 1 to 3; these are the control statuses
		/// that get label rows in items 1131 and 1132.
		/// </summary>
		private bool IsDigitalOutputControlStatus(rdclcm_controlType_t eCtrlStatType)
		{
			switch (eCtrlStatType)
			{
				case rdclcm_controlType_t.rdclcm_controlType_output1On:
				case rdclcm_controlType_t.rdclcm_controlType_output2On:
				case rdclcm_controlType_t.rdclcm_controlType_output3On:
				case rdclcm_controlType_t.rdclcm_controlType_output1Off:
				case rdclcm_controlType_t.rdclcm_controlType_output2Off:
				case rdclcm_controlType_t.rdclcm_controlType_output3Off:
					return true;
				default:
					return false;
			}
		}

		/// <summary>
		/// Gives the number of status values for a selcall row from the count of S characters in
		/// its DerivedTxFormat. One S gives 16, and two or any other count give 100. Passing -1,
		/// the default, uses the current selcall record.
		/// </summary>
		private int MaxStatuses(Itier objTier, int lngSelcallRec = -1)
		{
			int lngRet = 0;

			Iprovider objProvider = objTier.CurrentProvider;

			if (lngSelcallRec == -1)
			{
				lngSelcallRec = objProvider.get_Field("CURRENTSELCALLNUMBER").get_ValueLong(1);
			}
			string Format = objProvider.Items[29].Fields["DerivedTxFormat"].get_ValueString(lngSelcallRec);
			switch (CommonGlobals.CharCount(Format, "S"))
			{
				case 1:
					{
						lngRet = 16;
						break;
					}
				case 2:
					{
						lngRet = 100;
						break;
					}
				default:
					{
						lngRet = 100;
						break;
					} // This shoudl be an exception but instead send back the maximum instead
			}

			return lngRet;
		}

		/// <summary>
		/// Empties items 1132, 1131, 1130 and 77.
		/// </summary>
		public void ResetStatusLabels(Itier objTier)
		{
			Iprovider objProvider = objTier.CurrentProvider;
			objProvider.ClearItemValues(1132, false); // forces recalc
			objProvider.ClearItemValues(1131, false); // forces recalc
			objProvider.ClearItemValues(1130, false); // forces recalc
			objProvider.ClearItemValues(77, false);
		}

		/// <summary>
		/// Returns false, after a message naming the value, when lngStatusVal is already used as a
		/// free-form status burst in item 1080 or 1078. Unless Tx is enabled, a fixed-format burst
		/// sequence in item 1104 also counts. The value is matched as its plain decimal text, e.g.
		/// 7 as "7", with no zero padding.
		/// </summary>
		private bool CheckControlStatusConflicts(Itier objTier, int lngStatusVal, dsdbm_enable_t eTxEnabled)
		{
			Iprovider objProvider = objTier.CurrentProvider;
			// check the autoack preset list
			if (objProvider.Items[1080].CountMatchesString("DSDBM_SELCALL_FREE_FORM_STATUS_BURST", Convert.ToString(lngStatusVal)) != 0)
			{
				objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheStatusValue_Tk0_CannotBeUsedAsAControlStatusItIsInUseAsAStatusBurstForAnAutoacknowledgementPresetS, MsgBoxStyle.Exclamation, lngStatusVal.ToString());
				return false;
			}
			// check the ani preset list
			if (objProvider.Items[1078].CountMatchesString("DSDBM_SELCALL_FREE_FORM_STATUS_BURST", Convert.ToString(lngStatusVal)) != 0)
			{
				objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheStatusValue_Tk0_CannotBeUsedAsAControlStatusItIsInUseAsAStatusBurstForAnAniPresetSequencePleaseSel, MsgBoxStyle.Exclamation, lngStatusVal.ToString());
				return false;
			}

			// Yes this does repeat the whole search :-( not sure there is a way around this with this scope of tool
			if (eTxEnabled != dsdbm_enable_t.dsdbm_enable_enabled)
			{
				if (objProvider.Items[1104].CountMatchesString("BurstSequence", Convert.ToString(lngStatusVal)) != 0)
				{
					objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheStatusValue_Tk0_CannotBeUsedAsAControlStatusItIsInUseAsAStatusBurstForFixedFormatBurstsAndTheContr, MsgBoxStyle.Exclamation, lngStatusVal.ToString());
					return false;
				}
			}
			return true;
		}

		/// <summary>
		/// Removes every value already in use from vlSort, in place. That covers ValueTracker
		/// values of item 1115 rows other than ctrlStatRec and status label values in item 1130.
		/// For the ControlStatusValue column only, it also covers burst values from items 1080 and
		/// 1078, and from item 1104 when Tx is not enabled. Always returns true.
		/// </summary>
		private bool FilterAvailableControlStatuses(Itier tier, VLong vlSort, string uiid, dsdbm_enable_t eTxEnabled, int ctrlStatRec = -1)
		{
			int lngPos = 0;
			int lngParse = 0;

			Iprovider objProvider = tier.CurrentProvider;

			// remove the ones that are already assigned
			IdbItem objControlStatusesTable = objProvider.Items[1115];
			for (int index = 1; index <= objControlStatusesTable.RecordCount; ++index)
			{
				// -1 means no row is excluded; otherwise that row's own value stays in the list,
				// so a row being edited can keep its value.
				if (ctrlStatRec != -1)
				{
					if (index != ctrlStatRec)
					{
						lngPos = vlSort.Find(objControlStatusesTable.Fields["ValueTracker"].get_ValueLong(index));
						if (lngPos != -1)
						{
							vlSort.Remove(lngPos);
						}
					}
				}
				else
				{
					lngPos = vlSort.Find(objControlStatusesTable.Fields["ValueTracker"].get_ValueLong(index));
					if (lngPos != -1)
					{
						vlSort.Remove(lngPos);
					}
				}
			}

			if (Strings.StrComp(uiid, "ControlStatusValue", CompareMethod.Binary) == 0)
			{
				// remove the free form burst

				IdbItem objAutoackBurstSequencesTable = objProvider.Items[1080];
				for (int index = 1; index <= objAutoackBurstSequencesTable.RecordCount; ++index)
				{
					// Burst fields are text: entries that do not parse as an integer are skipped,
					// and "03" parses to 3.
					if (int.TryParse(objAutoackBurstSequencesTable.Fields["DSDBM_SELCALL_FREE_FORM_STATUS_BURST"].get_ValueString(index), out lngParse))
					{

						lngPos = vlSort.Find(lngParse);
						if (lngPos != -1)
						{
							vlSort.Remove(lngPos);
						}
					}
				}

				// remove the ANI free form burst

				IdbItem objANIBurstSequencesTable = objProvider.Items[1078];
				for (int index = 1; index <= objANIBurstSequencesTable.RecordCount; ++index)
				{
					if (int.TryParse(objANIBurstSequencesTable.Fields["DSDBM_SELCALL_FREE_FORM_STATUS_BURST"].get_ValueString(index), out lngParse))
					{
						lngPos = vlSort.Find(lngParse);
						if (lngPos != -1)
						{
							vlSort.Remove(lngPos);
						}
					}
				}

				if (eTxEnabled != dsdbm_enable_t.dsdbm_enable_enabled)
				{
					IdbItem objSelcallBurstFormatTable = objProvider.Items[1104];
					for (int index = 1; index <= objSelcallBurstFormatTable.RecordCount; ++index)
					{
						if (int.TryParse(objSelcallBurstFormatTable.Fields["BurstSequence"].get_ValueString(index), out lngParse))
						{
							lngPos = vlSort.Find(lngParse);
							if (lngPos != -1)
							{
								vlSort.Remove(lngPos);
							}
						}
					}
				}
			}

			// Label values are removed whatever the UIID, so a value taken by a status label is
			// not offered here.
			IdbField fldHomeStatValue = objProvider.Items[1130].Fields["DSDBM_HOME_STATUS_VALUE"];
			for (int index = 1; index <= fldHomeStatValue.RecordCount; ++index)
			{
				lngPos = vlSort.Find(fldHomeStatValue.get_ValueLong(index));
				if (lngPos != -1)
				{
					vlSort.Remove(lngPos);
				}
			}

			return true;
		}

		/// <summary>
		/// Checks each row of item 32 against the selcall row with the same SignalSystemId, using
		/// CheckRange. A value with Rx enabled must fit the S count of DerivedRxFormat, and a value
		/// with Tx enabled that of DerivedTxFormat. The first failure shows a message naming the
		/// signalling system and returns false; an empty item 29 passes.
		/// </summary>
		public bool FinalValidateControlStatus(Itier objTier)
		{
			Iprovider objProvider = objTier.CurrentProvider;

			IdbItem objSelcallTable = objProvider.Items[29];
			// the item has no records, if it is loaded with a legacy file
			int lngCompRecord = objSelcallTable.RecordCount;
			if (lngCompRecord == 0)
			{
				return true;
			}
			// SigSys, Tx S count, Rx S count
			int[,] selcallFormatValues = new int[lngCompRecord,3]; // PRQA S 4600 
			for (int selcallIndex = 1; selcallIndex <= lngCompRecord; ++selcallIndex)
			{
				selcallFormatValues[selcallIndex - 1, 0] = objSelcallTable.Fields["SignalSystemId"].get_ValueLong(selcallIndex);
				selcallFormatValues[selcallIndex - 1, 1] = CommonGlobals.CharCount(objSelcallTable.Fields["DerivedTxFormat"].get_ValueString(selcallIndex), "S");
				selcallFormatValues[selcallIndex - 1, 2] = CommonGlobals.CharCount(objSelcallTable.Fields["DerivedRxFormat"].get_ValueString(selcallIndex), "S");
			}
			// 1-based cursor into that table. It is searched again only when a row's
			// SignalSystemId differs from the one it points to, and keeps its position if no
			// selcall row matches.
			int selcallValCnt = 1; // for the grid
			IdbItem objCatStatusTable = objProvider.Items[32];
			for (int catStatIndex = 1; catStatIndex <= objCatStatusTable.RecordCount; ++catStatIndex)
			{
				int lngVal = objCatStatusTable.Fields["SignalSystemId"].get_ValueLong(catStatIndex);
				if (lngVal != selcallFormatValues[selcallValCnt - 1, 0])
				{
					// Lets start closer to the start, may save cycles
					for (int tempIndex = 1; tempIndex <= lngCompRecord; ++tempIndex)
					{
						if (lngVal == selcallFormatValues[tempIndex - 1, 0])
						{
							selcallValCnt = tempIndex;
							break;
						} // we've found it. now set the search to start here
					}
				}

				int lngStatVal = objCatStatusTable.Fields["ValueTracker"].get_ValueLong(catStatIndex);
				if (objCatStatusTable.Fields["Rx"].get_ValueLong(catStatIndex) == (int)dsdbm_enable_t.dsdbm_enable_enabled)
				{
					// Example: an Rx format with one S and a value of 20 fails, since CheckRange
					// allows only 0 to 15.
					if (!CheckRange(lngStatVal, selcallFormatValues[selcallValCnt - 1, 2]))
					{
						string strMsg = TerminalSupportSoftwareResources.Properties.Resources.OneOrMoreControlStatusValuesForSelcallSystem_Tk0_AreOutsideOfTheAllowedRangeTheseMustBeUpdatedBefore;
						objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, Convert.ToString(selcallFormatValues[selcallValCnt - 1, 0]));
						return false;
					}
				}
				if (objCatStatusTable.Fields["Tx"].get_ValueLong(catStatIndex) == (int)dsdbm_enable_t.dsdbm_enable_enabled)
				{
					if (!CheckRange(lngStatVal, selcallFormatValues[selcallValCnt - 1, 1]))
					{
						string strMsg = TerminalSupportSoftwareResources.Properties.Resources.OneOrMoreControlStatusValuesForSelcallSystem_Tk0_AreOutsideOfTheAllowedRangeTheseMustBeUpdatedBefore;
						objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, Convert.ToString(selcallFormatValues[selcallValCnt - 1, 0]));
						return false;
					}
				}
			}
			return true;
		}

		/// <summary>
		/// No S accepts any value, one S allows 0 to 15, two allow 0 to 99, and any other count
		/// rejects every value; e.g. a value of 100 with a count of 2 gives false.
		/// </summary>
		private bool CheckRange(int lngVal, int lngCntS)
		{
			switch (lngCntS)
			{
				case 0:
					{
						return true;
					}
				case 1:
					{
						return ((lngVal >= 0) & (lngVal <= 15));
					}
				case 2:
					{
						return ((lngVal >= 0) & (lngVal <= 99));
					}
				default:
					{
						return false;
					}
			}
		}

		/// <summary>
		/// Setting Tx processing to Yes is always allowed. Any other setting is refused, with a
		/// message, when row lngRec's value appears in item 1104's BurstSequence.
		/// </summary>
		public bool ValidateTxProcessing(Itier objTier, pcapps_controlStatus_t value, int lngRec)
		{
			string strTen = string.Empty;

			if (value == pcapps_controlStatus_t.pcapps_controlStatus_tx_Yes)
			{
				return true;
			}

			Iprovider objProvider = objTier.CurrentProvider;
			IdbItem objControlStatusesTable = objProvider.Items[1115];
			IdbItem objStatusBurstTable = objProvider.Items[1104];

			int lngVal = objControlStatusesTable.Fields["ValueTracker"].get_ValueLong(lngRec);

			// Do as String Compare here as comparing 3 and 03 will not pass.
			if (Convert.ToString(lngVal).Length < 2)
			{
				// A single-digit value is also searched in two-digit form, e.g. 3 is checked as
				// both "3" and "03".
				strTen = ("0" + Convert.ToString(lngVal));
			}

			if ((objStatusBurstTable.CountMatchesString("BurstSequence", Convert.ToString(lngVal)) != 0) || (objStatusBurstTable.CountMatchesString("BurstSequence", strTen) != 0))
			{
				string strText = TerminalSupportSoftwareResources.Properties.Resources.TxProcessingMustBeYesForThisControlStatusValue_Tk0_AsThereIsAFixedFormatStatusBurstThatUsesThatValue;
				string tk0 = Convert.ToString(lngVal);
				objTier.Messenger.MsgBox(strText, MsgBoxStyle.Exclamation, tk0);
				return false;
			}

			return true;
		}

		/// <summary>
		/// Checks that the status label values in item 1130 fit the range implied by strFormat, but
		/// only when selcall row lngRec has use labels enabled. With blnFinal, a value out of range
		/// shows a message and returns false. Otherwise the user is asked: Yes returns true and No
		/// returns false.
		/// </summary>
		public bool ValidateChangedTxFormat(Itier objTier, string strFormat, int lngRec, bool blnFinal = false)
		{
			int intMax = 0;
			int intMin = 0;

			bool blnStandardToLegacy = false;

			Iprovider objProvider = objTier.CurrentProvider;

			if (objProvider.Items[29].Fields["DSDBM_SELCALL_USE_STATUS_LABELS"].get_ValueLong(lngRec) == ((int)dsdbm_enable_t.dsdbm_enable_enabled))
			{
				int lngCharCount = CommonGlobals.CharCount(strFormat, "S");
				// One S gives 0 to 15 and two give 0 to 99; any other count leaves both bounds at
				// 0, so every nonzero value counts as out of range.
				switch (lngCharCount)
				{
					case 1:
						{
							intMax = 15;
							intMin = 0;
							break;
						}
					case 2:
						{
							intMin = 0;
							intMax = 99;
							break;
						}
				}

				IdbItem objProgSrcStatLabelTable = objProvider.Items[1130];
				for (int index = 1; index <= objProgSrcStatLabelTable.RecordCount; ++index)
				{
					int lngVal = objProgSrcStatLabelTable.Fields["DSDBM_HOME_STATUS_VALUE"].get_ValueLong(index);
					// Example: with one S, a label value of 20 is above 15, sets the flag and ends
					// the scan.
					if ((lngVal > intMax) || (lngVal < intMin))
					{
						blnStandardToLegacy = true; // opposite if passed a legacy file, be careful
						break;
					}
				}
			}
			
			if (blnStandardToLegacy)
			{
				if (blnFinal == true)
				{
					string strMsg = TerminalSupportSoftwareResources.Properties.Resources.OneOrMoreStatusValuesForStatusLabelsAreOutsideOfTheAllowedRangeTheseMustBeUpdatedBeforeSavingToFileO;
					objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation);
				}
				else
				{
					string strMsg = TerminalSupportSoftwareResources.Properties.Resources.OneOrMoreStatusValuesForStatusLabelsAreOutsideOfTheAllowedRangeTheseMustBeUpdatedBeforeSavingToFileO;
					MsgBoxResult msgBoxRes = objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo | MsgBoxStyle.Information);
					if (msgBoxRes == MsgBoxResult.Yes)
					{
						return true;
					}
				}
				return false;
			}
			return true;
		}

		/// <summary>
		/// Runs ValidateChangedTxFormat in final mode for each selcall row in order and returns
		/// false at the first failure; with no rows it returns true.
		/// </summary>
		public bool FinalValidate(Itier objTier)
		{
			bool blnReturn = true;
			Iprovider objProvider = objTier.CurrentProvider;
			IdbItem objSelcallTable = objProvider.Items[29];
			for (int index = 1; index <= objSelcallTable.RecordCount; ++index)
			{
				blnReturn = ValidateChangedTxFormat(objTier, objSelcallTable.Fields["DerivedTxFormat"].get_ValueString(index), index, (true));
				if (!blnReturn)
				{
					break;
				}
			}

			return blnReturn;
		}

		/// <summary>
		/// Rejects strLabel, with a message, when a forward FindString finds it already in use as a
		/// digital output label in item 1131 or as a status label in item 1130.
		/// </summary>
		public bool ValidateStatusLabel(Itier objTier, string strUIID, string strLabel, int lngRec)
		{
			Iprovider objProvider = objTier.CurrentProvider;
			if ((objProvider.Items[1131].Fields["DSDBM_HOME_PROGIO_STATUS_LABEL"].FindString(strLabel, CVSearchDirection.searchForward) != -1) || (objProvider.Items[1130].Fields["DSDBM_HOME_STATUS_LABEL"].FindString(strLabel, CVSearchDirection.searchForward) != -1))
			{
				string strText = TerminalSupportSoftwareResources.Properties.Resources.TheLabel_Tk0_HasBeenUsedAsAStatusLabelOrADigitalOutputControlStatusLabelPleaseEnterAUniqueLabelForTh;
				objTier.Messenger.MsgBox(strText, MsgBoxStyle.Exclamation, strLabel);
				return false;
			}
			return true;
		}

		/// <summary>
		/// True when row lngRec is the first row of item 29 with use labels enabled, or when no row
		/// has it enabled; e.g. with row 3 enabled, row 3 gives true and row 2 gives false.
		/// </summary>
		public bool EnabledStateUseLabels(Itier objTier, int lngRec)
		{
			Iprovider objProvider = objTier.CurrentProvider;
			int lngEnableFlag = objProvider.Items[29].Fields["DSDBM_SELCALL_USE_STATUS_LABELS"].FindLong((int)dsdbm_enable_t.dsdbm_enable_enabled, CVSearchDirection.searchForward);
			return ((lngEnableFlag == lngRec) | (lngEnableFlag == -1));
		}
	}
}
