/*
 * Manages call lists and the call IDs that belong to them. Each member row links to its list by
 * DSDBM_CALLID_MEMBER_SET_ID matching the list's DSDBM_CALLLIST_SET_ID. Editing happens in a
 * virtual member table that holds only the members of the list selected in the navigator.
 * GetVirtualCallIDView copies one list's members into that table, and SetVirtualCallListView
 * writes the virtual rows back into the member table before the table is cleared. The add handlers
 * give each new list or call ID the next available ID and a unique label, while the validate
 * handlers block changes when the member table is full or a network or address book entry uses the
 * list or ID. Most handlers switch off UpdateUIOnFieldChange during bulk edits and restore its
 * entry value in a finally block.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Garteno.DataSchema;
using Garteno.XpaPublicInterface;
using Types;
using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources;

namespace Tiers.T8200
{
	/// <summary>
	/// The property overrides below only return constant item IDs and field names. The base class
	/// reads them, and the helpers this class calls (GetListRecordById, SetListAndMemberLabels,
	/// GetListAndMemberLabels, SetInitialNavigatorPosition and the address book checks) work
	/// against those names.
	/// </summary>
	public class clsCallLists : ListBase
	{
		protected override string NavigatorField
		{
			get
			{
				return "DSDBM_CURRENT_CALLLIST_SET_RECORD";
			}
		}

		protected override dsdbm_items_main ListItem
		{
			get
			{
				return dsdbm_items_main.dsdbm_item_call_list;
			}
		}

		protected override string ListIdField
		{
			get
			{
				return "DSDBM_CALLLIST_SET_ID";
			}
		}

		protected override string ListLabelField
		{
			get
			{
				return "DSDBM_CALL_LIST_VFIELD_LABEL";
			}
		}

		protected override string ListLabelPointerField
		{
			get
			{
				return "DSDBM_CALLLIST_SET_LABEL_POINTER";
			}
		}

		protected override dsdbm_alphaLabelType_t ListLabelType
		{
			get
			{
				return (dsdbm_alphaLabelType_t)32;
			}
		}

		protected override dsdbm_items_main MembersItem
		{
			get
			{
				return dsdbm_items_main.dsdbm_item_call_list_member;
			}
		}

		protected override dsdbm_items_main MembersItemVirtual
		{
			get
			{
				return dsdbm_items_main.dsdbm_item_call_list_member_virtual;
			}
		}

		protected override string MemberListIdField
		{
			get
			{
				return "DSDBM_CALLID_MEMBER_SET_ID";
			}
		}

		protected override string MemberIdField
		{
			get
			{
				return "DSDBM_CALL_ID";
			}
		}

		protected override string MemberLabelField
		{
			get
			{
				return "DSDBM_CALLID_VFIELD_LABEL";
			}
		}

		protected override string MemberLabelPointerField
		{
			get
			{
				return "DSDBM_CALLID_LABEL_POINTER";
			}
		}

		protected override dsdbm_alphaLabelType_t MemberLabelType
		{
			get
			{
				return (dsdbm_alphaLabelType_t)33;
			}
		}

		/// <summary>
		/// Trunk network rows refer to a call list through this set ID field.
		/// OnValidateDeleteCallList and OnChangeChannelProfileCallList search the same field when
		/// deciding whether a list is in use.
		/// </summary>
		protected override string NetworkListIdField
		{
			get
			{
				return "DSDBM_NETWORK_CALLID_SET_ID";
			}
		}

		protected override string NetworkListPointerField
		{
			get
			{
				return "DSDBM_NETWORK_CALLID_SET_POINTER";
			}
		}

		protected override dsdbm_items_main NetworkItem
		{
			get
			{
				return dsdbm_items_main.dsdbm_item_trunk_network_table;
			}
		}
		
		/// <summary>
		/// newValue is the record number of the list just selected in the navigator, not its set
		/// ID. The set ID is read from that record, and the virtual member table is rebuilt for it.
		/// This always returns true.
		/// </summary>
		public bool OnNavigateCallLists(Itier objTier, int newValue)
		{
			int lngCallListSetID = objTier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbm_item_call_list].Fields["DSDBM_CALLLIST_SET_ID"].get_ValueLong(newValue);
			GetVirtualCallIDView(objTier, lngCallListSetID);
			objTier.Messenger.RefreshGridByUIID("DSDBM_VIRTUAL_CALL_ID");
			return true;
		}

		/// <summary>
		/// Runs after a new list record has been added. It first flushes the virtual rows of the
		/// previously selected list back into the member table. It then gives the new list an ID
		/// and a unique label and creates one default member through ProcessNewCallID, whose result
		/// it returns.
		/// </summary>
		public bool PostAddProcessingCallList(Itier objTier, Iprovider provider, string GridID)
		{
			bool functionReturnValue = false;
			int newCallListRecordNumber = 0;
			int newCallRecordNumber = 0;
			int availableID = 0;
			IdbItem dbmCallListItem = null;
			IdbItem dbmCallListMemberVirtualItem = null;
			string label = string.Empty;
			int i = 0;
			int counter = 0;
			bool incrementCounter = false;
			bool blnFirstRun = false;
			bool blnUIUpdate = false;


			try
			{

				// Both table references are taken from the provider passed in. The finally block,
				// however, restores the flag on objTier.CurrentProvider.
				dbmCallListMemberVirtualItem = provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list_member_virtual];
				dbmCallListItem = provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list];

				blnUIUpdate = provider.UpdateUIOnFieldChange;
				blnFirstRun = true;

				/// Normally, this would be set to false on entry and restored to True on exit.
				/// Perform these updates here before restoring UpdateUIOnFieldChange to it's entry state
				provider.UpdateUIOnFieldChange = false;

				// New Call Id list must be fully populated. Existing record value should not be in list. Record
				// must be refreshed on exit.
				SetVirtualCallListView(objTier);

				// Set up new Call List Set Id record values, and save new recnr
				newCallListRecordNumber = dbmCallListItem.RecordCount;
				// The new list record is taken to be the last one, so RecordCount is its record
				// number. Its ID comes from GetNextAvailableId, called for that record.
				availableID = (int)dbmCallListItem.Fields["DSDBM_CALLLIST_SET_ID"].GetNextAvailableId(newCallListRecordNumber);
				dbmCallListItem.Fields["DSDBM_CALLLIST_SET_ID"].set_ValueLong(newCallListRecordNumber, availableID);
				label = string.Format(Properties.Resources.CallList_Tk0_, availableID);

				/// Ensure label name doesn't exist.
				counter = 1;
				// Repeats full passes over every other list record until a pass finds no equal
				// label. For example, if ID 3 gives a label already held by another list, counter
				// becomes 2 and the label is rebuilt from (3, 2). The whole scan then restarts,
				// because the new label may also clash.
				do
				{
					incrementCounter = false;
					for (i = 1; i <= dbmCallListItem.RecordCount; i++)
					{
						// Skips the new record itself, which already holds the initial ID but not
						// the final label.
						if (i != newCallListRecordNumber)
						{
							if (label == dbmCallListItem.Fields["DSDBM_CALL_LIST_VFIELD_LABEL"].get_ValueString(i))
							{
								counter = counter + 1;
                                label = string.Format(Properties.Resources.CallList_Tk0__Tk1_, availableID, counter);
								incrementCounter = true;
								break;
							}
						}
					}
				} while (incrementCounter);
                dbmCallListItem.Fields["DSDBM_CALL_LIST_VFIELD_LABEL"].set_ValueString(newCallListRecordNumber, label);

				// Add any default (new) Call List Member records, and further process
				newCallRecordNumber = dbmCallListMemberVirtualItem.AddRecord();

				// AddRecord returns the number of the new virtual row. ProcessNewCallID fills that
				// row and adds the matching member row. It returns false and writes nothing if no
				// ID is available.
				functionReturnValue = ProcessNewCallID(provider, availableID, newCallRecordNumber, objTier);

				// Refresh any updated fields
				provider.UpdateUIOnFieldChange = blnUIUpdate;
				// Clearing the flag stops the finally block from restoring the UI flag a second
				// time. If an exception is thrown before this point, the finally block restores it
				// instead.
				blnFirstRun = false;

				dbmCallListItem = null;
				dbmCallListMemberVirtualItem = null;

				return functionReturnValue;
			}
			finally
			{
				if (blnFirstRun)
				{
					objTier.CurrentProvider.UpdateUIOnFieldChange = blnUIUpdate;
				}
			}
		}

		/// <summary>
		/// Runs after a virtual member row has been added to the current list. That row is taken to
		/// be the last one, so RecordCount is its record number. The list's set ID comes from the
		/// record the navigator points at.
		/// </summary>
		public bool PostAddProcessingCallID(Itier objTier, Iprovider Provider, string GridID)
		{
			// The navigator item keeps the current list's record number in its first record.
			int lngListRecordNr = Provider.get_Field("DSDBM_CURRENT_CALLLIST_SET_RECORD").get_ValueLong(1);
			int lngListID = Provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list].Fields["DSDBM_CALLLIST_SET_ID"].get_ValueLong(lngListRecordNr);
			int lngCallRecordNr = Provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list_member_virtual].RecordCount;			
			return ProcessNewCallID(Provider, lngListID, lngCallRecordNr, objTier);
		}

		/// <summary>
		/// A new list always gets one default member (see PostAddProcessingCallList), so adding a
		/// list is refused once the member table already holds MaxRecords rows. The maximum is
		/// passed to the message as its format argument.
		/// </summary>
		public bool OnValidateAddCallList(Itier objTier)
		{
			int lngMaxNumberOfCallListMembers = objTier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbm_item_call_list_member].MaxRecords;
			if (objTier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbm_item_call_list_member].Fields["DSDBM_CALLID_MEMBER_SET_ID"].RecordCount >= lngMaxNumberOfCallListMembers)
			{
                string strMsg = Properties.Resources.UnableToAddAnotherCallListAsTheNumberOfAssignedRadioIdsIsAlreadyAtTheMaximumOf_Tk0_;
				objTier.Messenger.MsgBox(strMsg,
					MsgBoxStyle.Exclamation,
					new string[] { Convert.ToString(lngMaxNumberOfCallListMembers) });
				return false;
			}
			return true;
		}

		/// <summary>
		/// Applies two checks in order: the member table must not be full, and the current list
		/// must not be used by a protected trunking network. The first failed check shows its
		/// message and returns false.
		/// </summary>
		public bool OnValidateAddCallID(Itier objTier)
		{
			string strMsg = string.Empty;
			int recordNr = objTier.CurrentProvider.get_Field("DSDBM_CURRENT_CALLLIST_SET_RECORD").get_ValueLong(1);
			Iprovider provider = objTier.CurrentProvider;

			if (provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list_member].Fields["DSDBM_CALLID_MEMBER_SET_ID"].RecordCount >= provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list_member].MaxRecords)
			{
				strMsg = Properties.Resources.TheMaximumNumberOfRadioIdsAllowedInCallListsIs_Tk0_;
				objTier.Messenger.MsgBox(strMsg,
					MsgBoxStyle.Exclamation,
					new string[] { Convert.ToString(provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list_member].MaxRecords) });
				return false;
			}


			if (IsListUsedByProtectedTrunkNetwork(objTier, recordNr))
			{
				strMsg = Properties.Resources.ThisCallListIsBeingUsedByAProtectedTrunkingNetworkyouNeedAValidTrunkingKeyToAddANewUnitIdInThisLis;
				objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation);
				return false;
			}
			return true;
		}

		/// <summary>
		/// Refuses deletion if any trunk network row or address book entry refers to the list's set
		/// ID. Otherwise it removes every member row of that list and moves the address book
		/// disabled-list fields onto a neighbouring list. It then rebuilds the virtual view for
		/// that neighbour.
		/// </summary>
		public bool OnValidateDeleteCallList(int recordNumber, Itier tier)
		{
			int recordCounter = 0;
			int lngCallListSetID = 0;
			bool blnCurrentStatus = false;
			int recNum = 0;
			try
			{
				Iprovider provider = tier.CurrentProvider;
				blnCurrentStatus = provider.UpdateUIOnFieldChange;
				provider.UpdateUIOnFieldChange = false;

				// The set ID is read from recordNumber, while the neighbour below is chosen from
				// the navigator's current record.
				lngCallListSetID = provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list].Fields["DSDBM_CALLLIST_SET_ID"].get_ValueLong(recordNumber);
				for (recordCounter = 1; recordCounter <= provider.Items[(int)dsdbm_items_main.dsdbm_item_trunk_network_table].RecordCount; recordCounter++)
				{
					if (lngCallListSetID == provider.Items[(int)dsdbm_items_main.dsdbm_item_trunk_network_table].Fields["DSDBM_NETWORK_CALLID_SET_ID"].get_ValueLong(recordCounter))
					{
                        tier.Messenger.MsgBox(Properties.Resources.ThisCallListIsBeingUsedByOneOrMoreNetworksYouMustRemoveAllReferencesToThisCallListBeforeItCanBeDelete,
						    MsgBoxStyle.Exclamation);
						return false;
					}
				}

                if (IsCallListSetIdUsedByAddressBookEntries(tier, lngCallListSetID))
                {
                    tier.Messenger.MsgBox(Properties.Resources.ThisCallListIsBeingUsedByAnAddressBookEntryYouMustRemoveAllReferencesToThisCallListBeforeItC, 
                    MsgBoxStyle.Exclamation);
                    return false;
                }

				// All members of the list are removed by filtering on the set ID, before the
				// neighbour list is looked up.
				provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list_member].EmptyItemByFilterLong("DSDBM_CALLID_MEMBER_SET_ID", lngCallListSetID);
				recNum = provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list_navigator].Fields["DSDBM_CURRENT_CALLLIST_SET_RECORD"].get_ValueLong(1);
				// The neighbour is the previous list when the current one is last, and the next
				// one otherwise. For example, with 3 lists, current record 3 gives 2 and current
				// record 1 gives 2.
				if (recNum == provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list].RecordCount)
				{
					recNum--;
				}
				else
				{
					recNum++;
				}
				int currCallListSetId = provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list].Fields["DSDBM_CALLLIST_SET_ID"].get_ValueLong(recNum);
				TierSupport.gobjLocalTier.AddressBookEntry.UpdateAddressBookDisabledCallListSetIdFields(tier.CurrentProvider, lngCallListSetID, currCallListSetId);

				GetVirtualCallIDView(tier, currCallListSetId);
				return true;
			}
			finally
			{
				// Restores the entry value on every exit path, including the early returns for
				// lists that are in use.
				tier.CurrentProvider.UpdateUIOnFieldChange = blnCurrentStatus;
			}
		}

		/// <summary>
		/// recordNumber is a row in the virtual table, and its call ID is read from there. The
		/// matching member row is found by the pair (current list set ID, call ID). The method
		/// returns true even when no member row matches, in which case nothing is deleted.
		/// </summary>
		public bool OnValidateDeleteCallID(int recordNumber, Itier tier)
		{
			int i = 0;
			string strMsg = string.Empty;

			Iprovider provider = tier.CurrentProvider;

			int recordNr = provider.get_Field("DSDBM_CURRENT_CALLLIST_SET_RECORD").get_ValueLong(1);
			int lngListID = provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list].Fields["DSDBM_CALLLIST_SET_ID"].get_ValueLong(recordNr);
			int lngCallID = provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list_member_virtual].Fields["DSDBM_VIRTUAL_CALL_ID"].get_ValueLong(recordNumber);

			// Here the check receives the list's set ID. OnValidateAddCallID passes the navigator
			// record number instead.
			if (IsListUsedByProtectedTrunkNetwork(tier, lngListID))
			{
                strMsg = Properties.Resources.ThisCallListIsBeingUsedByAProtectedTrunkingNetworkyouNeedAValidTrunkingKeyToDeleteAUnitIdInThisLi;
				tier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation);
				return false;
			}

			if (IsCallIdUsedByAddressBookEntry(tier, lngCallID, lngListID))
			{
				strMsg = Properties.Resources.ThisCallIdIsBeingUsedByAnAddressBookEntryYouMustRemoveAllReferencesToThisCallIdBeforeItCanBeDelete;
				tier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation);
				return false;
			}

			// Only the first member row that matches both the set ID and the call ID is deleted.
			// The address book disabled call-ID fields are updated right after it.
			for (i = 1; i <= provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list_member].RecordCount; i++)
			{
				if ((lngListID == provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list_member].Fields["DSDBM_CALLID_MEMBER_SET_ID"].get_ValueLong(i)) && (lngCallID == provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list_member].Fields["DSDBM_CALL_ID"].get_ValueLong(i)))
				{
                    provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list_member].DeleteRecord(i);
					TierSupport.gobjLocalTier.AddressBookEntry.UpdateAddressBookDisabledCallIdFields(tier.CurrentProvider, lngCallID, lngListID, recordNumber);
					break;
				}
			}
			return true;
		}

		/// <summary>
		/// Always returns true, whatever the value of blnClosingForm.
		/// </summary>
		public bool OnValidateForm(Itier objTier, bool blnClosingForm = true)
		{
			return true;
		}

		public void OnPrewriteProcessing(Itier tier)
		{
			// The list records are sorted by list ID before SetListAndMemberLabels runs, so the
			// labels are handled in ID order.
			tier.CurrentProvider.Items[(int)ListItem].SortValuesByField(new string[] { ListIdField });
			SetListAndMemberLabels(tier);
		}

		// Retirve records from Call List View and populate Call List Append View with them
		private void SetVirtualCallListView(Itier objTier)
		{
			int newItemID = 0;
			int CallListSetID = 0;
			int recNum = 0;
			bool blnUIUpdate = objTier.CurrentProvider.UpdateUIOnFieldChange;
			try
			{
				objTier.CurrentProvider.UpdateUIOnFieldChange = false;

				Iprovider provider = objTier.CurrentProvider;

				// These field names carry a numeric item prefix and are looked up through the
				// provider directly rather than through Items.
				recNum = provider.get_Field("1107.DSDBM_CURRENT_CALLLIST_SET_RECORD").get_ValueLong(1);
				CallListSetID = provider.get_Field("203.DSDBM_CALLLIST_SET_ID").get_ValueLong(recNum);

				// Handle a scenario where the call list view contains data. This might occur
				// on a single entry to the form, when we have first loaded data from the database.
				if (provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list_member_virtual].RecordCount > 0)
				{
					// Determine if this is an existing Call List, rather than a new one
					if (GetListRecordById(objTier.CurrentProvider, CallListSetID) != -1)
					{
						// Empty the call member items of old members that might be there
						provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list_member].EmptyItemByFilterLong("DSDBM_CALLID_MEMBER_SET_ID", CallListSetID);
						// AddRecordWithoutDefaults returns the new member record number. That row
						// then receives the virtual row's call ID and label, plus the current set
						// ID.
						for (int i = 1; i <= provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list_member_virtual].RecordCount; i++)
						{
							newItemID = (int)provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list_member].AddRecordWithoutDefaults();
							provider.get_Field("204.DSDBM_CALL_ID").set_ValueLong(newItemID, provider.get_Field("1201.DSDBM_VIRTUAL_CALL_ID").get_ValueLong(i));
							provider.get_Field("204.DSDBM_CALLID_MEMBER_SET_ID").set_ValueLong(newItemID, CallListSetID);
							provider.get_Field("204.DSDBM_CALLID_VFIELD_LABEL").set_ValueString(newItemID, provider.get_Field("1201.DSDBM_VIRTUAL_CALLID_LABEL").get_ValueString(i));
						}
						// Keeps the member table ordered by set ID and then call ID, the same
						// order ProcessNewCallID and OnChangeCallID restore after their edits.
						provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list_member].SortValuesByField(new string[] { "DSDBM_CALLID_MEMBER_SET_ID", "DSDBM_CALL_ID" });
					}

					// Empty the virtual member call id items
					provider.ClearItemValues((int)dsdbm_items_main.dsdbm_item_call_list_member_virtual, true);
				}

				// Set grid to point to virtual table rows
				objTier.Messenger.RefreshGridByUIID("DSDBM_VIRTUAL_CALL_ID");

			}
			finally
			{
				objTier.CurrentProvider.UpdateUIOnFieldChange = blnUIUpdate;
			}
		}

		/// <summary>
		/// Clears the virtual table and adds one virtual row for each member row whose set ID
		/// equals lngCallListSetID, in the order FindMatchesLong returns them. If nothing matches,
		/// the virtual table stays empty, and the grid is refreshed to show it.
		/// </summary>
		private void GetVirtualCallIDView(Itier objTier, int lngCallListSetID)
		{
			// Populate virtual member call id table from Call List Member View (DSDBM_ITEM_CALL_LIST_MEMBER)
			// values.

			int[] vSearchResult = null;
			int newItemID = 0;
			bool blnUIUpdate = objTier.CurrentProvider.UpdateUIOnFieldChange;
			try
			{
				/// Disable field updating
				objTier.CurrentProvider.UpdateUIOnFieldChange = false;
				Iprovider provider = objTier.CurrentProvider;
				/// Delete any records in the virtual view
				provider.ClearItemValues((int)dsdbm_items_main.dsdbm_item_call_list_member_virtual, true);

				// FindMatchesLong fills vSearchResult with the matching member record numbers. The
				// loop only runs when it reports a match.
				if (provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list_member].FindMatchesLong("DSDBM_CALLID_MEMBER_SET_ID", lngCallListSetID, ref vSearchResult))
				{
					foreach (int currRecordId in vSearchResult)
					{
						newItemID = (int)provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list_member_virtual].AddRecordWithoutDefaults();
						provider.get_Field("1201.DSDBM_VIRTUAL_CALL_ID").set_ValueLong(newItemID, provider.get_Field("204.DSDBM_CALL_ID").get_ValueLong(currRecordId));
						provider.get_Field("1201.DSDBM_VIRTUAL_CALLID_LABEL").set_ValueString(newItemID, provider.get_Field("204.DSDBM_CALLID_VFIELD_LABEL").get_ValueString(currRecordId));
					}
				}

				/// Resume updating fields, needed for navigator refresh
				objTier.CurrentProvider.UpdateUIOnFieldChange = true;

				/// Force grid to point to (new) virtual table rows
				objTier.Messenger.RefreshGridByUIID("DSDBM_VIRTUAL_CALL_ID");

			}
			finally
			{
				// The flag was forced to true for the grid refresh and is now set back to its
				// entry value, whatever that was.
				objTier.CurrentProvider.UpdateUIOnFieldChange = blnUIUpdate;
			}
		}
		
		/// <summary>
		/// Only validates: a clash with any other list's trimmed label shows a message and returns
		/// false. The method does not write the new label itself. lngRecordNr is the edited list
		/// record and is skipped in the scan.
		/// </summary>
		public bool OnChangeCallListLabel(Itier objTier, string value, int lngRecordNr)
		{
			// Label is a String field so XpaCore will maintain current
			// field length (of 40 incl NULL) when assigning a value
			// to it. As a result, we must determine if the two labels
			// are equal using Trim on both of them.
			int i = 0;

			Iprovider provider = objTier.CurrentProvider;
			IdbItem item = provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list];

			//make sure that there no other record exists with same label
			for (i = 1; i <= item.RecordCount; i++)
			{
				if (i != lngRecordNr)
				{
                    if (Strings.Trim(value) == Strings.Trim(item.Fields["DSDBM_CALL_LIST_VFIELD_LABEL"].get_ValueString(i)))
					{
						objTier.Messenger.MsgBox(Properties.Resources.ThisLabelAlreadyExistsForACallListChooseAnotherLabel,
						MsgBoxStyle.Exclamation);
						return false;
					}
				}
			}
			return true;
		}

		/// <summary>
		/// value is the new call ID and lngRecordNr the edited virtual row. An unchanged ID returns
		/// true at once. Otherwise the current list's member rows are searched for the new ID. A
		/// duplicate shows a message and returns false. Without a duplicate, the member row holding
		/// the old ID gets the new ID, and the member table is re-sorted.
		/// </summary>
		public bool OnChangeCallID(Itier objTier, string strUIID, int value, int lngRecordNr)
		{
			bool functionReturnValue = false; //set the return value to failure by default
			int newValue = value;
			int callID = objTier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbm_item_call_list_member_virtual].Fields["DSDBM_VIRTUAL_CALL_ID"].get_ValueLong(lngRecordNr);
			int i = 0;
			int recNum = 0;
			int lngCallListSetID = 0;
			bool modifyTheValue = false;
			IdbItem dbmCallListMemberItem = null;
			IdbItem dbmCallListItem = null;

			if (newValue == callID)
			{
				functionReturnValue = true;
			}
			else
			{
				Iprovider provider = objTier.CurrentProvider;
				dbmCallListMemberItem = provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list_member];
				dbmCallListItem = provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list];

				recNum = provider.get_Field("DSDBM_CURRENT_CALLLIST_SET_RECORD").get_ValueLong(1);
				lngCallListSetID = dbmCallListItem.Fields["DSDBM_CALLLIST_SET_ID"].get_ValueLong(recNum);

				modifyTheValue = false;
				for (i = 1; i <= dbmCallListMemberItem.RecordCount; i++)
				{
					// The whole table is scanned without breaking out of the loop. The flag simply
					// stays true once any row of the same list already holds the new ID.
					if ((lngCallListSetID == dbmCallListMemberItem.Fields["DSDBM_CALLID_MEMBER_SET_ID"].get_ValueLong(i)) & (newValue == dbmCallListMemberItem.Fields["DSDBM_CALL_ID"].get_ValueLong(i)))
					{
						modifyTheValue = true;
					}

				}
				if (modifyTheValue)
				{
					objTier.Messenger.MsgBox(Properties.Resources.ThisIdAlreadyExistsForACallListMemberPleaseChooseAnotherId,
                    MsgBoxStyle.Exclamation);
				}
				else
				{
					// The member row is found by the old ID read from the virtual row before the
					// change. That row must be located before the new ID is written.
					recNum = GetCallRecordByID(objTier.CurrentProvider, lngCallListSetID, callID);
                    dbmCallListMemberItem.Fields["DSDBM_CALL_ID"].set_ValueLong(recNum, newValue);
					provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list_member].SortValuesByField(new string[] { "DSDBM_CALLID_MEMBER_SET_ID", "DSDBM_CALL_ID" });
					functionReturnValue = true;
				}
			}
			return functionReturnValue;
		}

		//This function checks for valid call label and updates it in DSDBM_CALLID_MEMBER_SET_ID
		public bool OnChangeCallIDLabel(Itier objTier, string strUIID, string value, int lngRecordNr)
		{
			int i = 0;
			int recNum = 0;
			int lngCallListSetID = 0;
			int newValue = 0;
			int callID = 0;

			Iprovider provider = objTier.CurrentProvider;

			//Check for same label existance
			for (i = 1; i <= provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list_member_virtual].RecordCount; i++)
			{
				if (i != lngRecordNr)
				{
					if (Strings.Trim(value) == Strings.Trim(provider.get_Field("1201.DSDBM_VIRTUAL_CALLID_LABEL").get_ValueString(i)))
					{
						objTier.Messenger.MsgBox(Properties.Resources.ThisLabelAlreadyExistsWithinThisCallListChooseAnotherLabel,
						MsgBoxStyle.Exclamation);
						return false;
					}
				}
			}

			recNum = provider.get_Field("1107.DSDBM_CURRENT_CALLLIST_SET_RECORD").get_ValueLong(1);
			lngCallListSetID = provider.get_Field("203.DSDBM_CALLLIST_SET_ID").get_ValueLong(recNum);
			newValue = provider.get_Field("1201.DSDBM_VIRTUAL_CALL_ID").get_ValueLong(lngRecordNr);
			// callID here holds the member record number returned by GetCallRecordByID, not a call
			// ID.
			callID = GetCallRecordByID(objTier.CurrentProvider, lngCallListSetID, newValue);
			provider.get_Field("204.DSDBM_CALLID_VFIELD_LABEL").set_ValueString(callID, value);			
			return true;
		}

		/// <summary>
		/// Returns true without any check when the calibration config profile item does not exist.
		/// It returns false when newValue matches no list's set ID. Otherwise the outcome depends
		/// on DSDBM_ANTI_CLONING_ENABLED for record lngRecordNr, and the list's label is used in
		/// the messages.
		/// </summary>
		public bool OnChangeChannelProfileCallList(Itier objTier, string strUIID, int newValue, int lngRecordNr)
		{
			int[] result = null;
			int intCallListSetNumber = newValue;
			int intVirtualProtectedID = 0;
			int intVRtProtectedTrunkedProfileId = 0;
			string strMsg = string.Empty;
			
			if (!objTier.CurrentProvider.Items.Exists((int)dsdbm_items_main.dsdbm_item_calibration_config_profile))
			{
				return true;
			}

			Iprovider provider = objTier.CurrentProvider;

			if (provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list].FindMatchesLong("DSDBM_CALLLIST_SET_ID", intCallListSetNumber, ref result))
			{
				string strLabel = provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list].Fields["DSDBM_CALL_LIST_VFIELD_LABEL"].get_ValueString(result[0]);
				//1330 dsdbm_item_proprietary_protected_call_list_virtual for Radio Calibration Parameters CPS.
				intVirtualProtectedID = provider.Items[(int)dsdbm_items_main.dsdbm_item_proprietary_protected_call_list_virtual].Fields["DSDBM_APCO_VIRTUAL_PROTECTED_CALL_LIST_ID"].FindLong(intCallListSetNumber);
				// When that field is 0, a list found in the protected call list virtual table is
				// refused. The message names the protected trunked profile read from that row.
				if (provider.Items[(int)dsdbm_items_main.dsdbm_item_calibration_config_profile].Fields["DSDBM_ANTI_CLONING_ENABLED"].get_ValueLong(lngRecordNr) == 0)
				{
					if (intVirtualProtectedID != -1)
					{
						intVRtProtectedTrunkedProfileId = provider.Items[(int)dsdbm_items_main.dsdbm_item_proprietary_protected_call_list_virtual].Fields["DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKED_PROFILE_ID"].get_ValueLong(intVirtualProtectedID);
						strMsg = Properties.Resources.CallList_Tk0_IsBeingUsedByAProtectedTrunkingProfile_Tk1_CannotSelectThisCallList;
						objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, strLabel, intVRtProtectedTrunkedProfileId.ToString());
						return false;
					}
				}
				else
				{
					/// Is Call List Id used by a Talk Group in a trunk network
					if (provider.Items[(int)dsdbm_items_main.dsdbm_item_trunk_network_table].Fields["DSDBM_NETWORK_CALLID_SET_ID"].FindLong(intCallListSetNumber) != -1)
					{
						// When that field is not 0, a list that any trunk network row uses is
						// refused. If no network uses it but it appears in the protected virtual
						// table, that row's list ID field is written with the selected set ID.
						strMsg = Properties.Resources.CallList_Tk0_IsBeingUsedByOtherProfileCannotSelectThisCallListForAProtectedTrunkingProfile;
						objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, strLabel);
						return false;
					}
					else if (intVirtualProtectedID != -1)
					{
						provider.Items[(int)dsdbm_items_main.dsdbm_item_proprietary_protected_call_list_virtual].Fields["DSDBM_APCO_VIRTUAL_PROTECTED_CALL_LIST_ID"].set_ValueLong(intVirtualProtectedID, intCallListSetNumber);
					}
				}
				return true;
			}
			return false;
		}


		/// <summary>
		/// Fills virtual row lngRecordNr with the next available call ID and a unique label. It
		/// then adds a member row with the same ID and label, linked to lngCallListSetID, and
		/// re-sorts the member table. It returns true only when an ID was obtained.
		/// </summary>
		private bool ProcessNewCallID(Iprovider provider, int lngCallListSetID, int lngRecordNr, Itier objTier)
		{
			bool functionReturnValue = false;
			int newCallRecordNumber = 0;
			int nextAvailableID = 0;
			IdbItem dbmCallListMemberVirtualItem = null;
			IdbItem dbmCallListMemberItem = null;
			string label = string.Empty;
			int i = 0;
			int counter = 0;
			bool incrementCounter = false;

			dbmCallListMemberVirtualItem = provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list_member_virtual];
			dbmCallListMemberItem = provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list_member];

			// Get the next value in the used range.
			
			nextAvailableID = (int)dbmCallListMemberVirtualItem.Fields["DSDBM_VIRTUAL_CALL_ID"].GetNextAvailableId(lngRecordNr);
			// A negative ID leaves both tables unchanged and returns false.
			if (nextAvailableID > -1) // value < 0, something went wrong, don't proceed or do any updating
			{
                label = string.Format(Properties.Resources.Call_Tk0_, nextAvailableID);
				counter = 1;
				// Same retry scheme as for list labels. If ID 5 gives a label another virtual row
				// already has, the label is rebuilt from (5, 2), then (5, 3), and so on. Each new
				// candidate is checked against all rows again, skipping row lngRecordNr.
				do
				{
					incrementCounter = false;
					for (i = 1; i <= (int)provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list_member_virtual].RecordCount; i++)
					{
						if ((i != lngRecordNr) && (label == dbmCallListMemberVirtualItem.Fields["DSDBM_VIRTUAL_CALLID_LABEL"].get_ValueString(i)))
						{
							counter = counter + 1;
                            label = string.Format(Properties.Resources.Call_Tk0__Tk1_, nextAvailableID, counter);
							incrementCounter = true;
							break;
						}
					}
				} while (incrementCounter);
                // Virtual table - no longLookup so must assign Id here as well
                dbmCallListMemberVirtualItem.Fields["DSDBM_VIRTUAL_CALL_ID"].set_ValueLong(lngRecordNr, nextAvailableID);
				// The label is written to the virtual row and to the new member row below, so both
				// tables hold the same text.
				dbmCallListMemberVirtualItem.Fields["DSDBM_VIRTUAL_CALLID_LABEL"].set_ValueString(lngRecordNr, label);


				// The member row is created with AddRecord and then given all of its fields
				// explicitly, including a label pointer of -1.
				newCallRecordNumber = dbmCallListMemberItem.AddRecord();
				dbmCallListMemberItem.Fields["DSDBM_CALL_ID"].set_ValueLong(newCallRecordNumber, nextAvailableID);
				dbmCallListMemberItem.Fields["DSDBM_CALLID_MEMBER_SET_ID"].set_ValueLong(newCallRecordNumber, lngCallListSetID);
				dbmCallListMemberItem.Fields["DSDBM_CALLID_VFIELD_LABEL"].set_ValueString(newCallRecordNumber, label);
				dbmCallListMemberItem.Fields["DSDBM_CALLID_LABEL_POINTER"].set_ValueLong(newCallRecordNumber, -1);

				provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list_member].SortValuesByField(new string[] { "DSDBM_CALLID_MEMBER_SET_ID", "DSDBM_CALL_ID" });
				functionReturnValue = true;
			}
			return functionReturnValue;

		}

		/// <summary>
		/// Linear scan of the member table that returns the first record number matching both the
		/// set ID and the call ID, or -1 if none does. Record numbers start at 1.
		/// </summary>
		private int GetCallRecordByID(Iprovider provider, int lngCallListSetID, int lngCallID)
		{
			int functionReturnValue = -1;
			int i = 0;
			IdbItem dbmCallListMemberItem = null;

			dbmCallListMemberItem = provider.Items[(int)dsdbm_items_main.dsdbm_item_call_list_member];

			for (i = 1; i <= dbmCallListMemberItem.RecordCount; i++)
			{
				if ((lngCallListSetID == dbmCallListMemberItem.Fields["DSDBM_CALLID_MEMBER_SET_ID"].get_ValueLong(i)) & (lngCallID == dbmCallListMemberItem.Fields["DSDBM_CALL_ID"].get_ValueLong(i)))
				{
					functionReturnValue = i;
					break;
				}
			}
			return functionReturnValue;

		}

		/// <summary>
		/// The order matters: labels are loaded first, then the virtual view is built for the set
		/// ID in the first list record, and the navigator is positioned last.
		/// </summary>
		public void OnPostReadProcessing(Itier objTier)
		{
			GetListAndMemberLabels(objTier.CurrentProvider);
			GetVirtualCallIDView(objTier, (int)objTier.CurrentProvider.get_Field("203.DSDBM_CALLLIST_SET_ID").get_ValueLong(1));
			SetInitialNavigatorPosition(objTier.CurrentProvider);
		}
        /// <summary>
        /// Combines the list-entry and conventional-entry address book flags with a bitwise OR. It
        /// then asks the base-class check whether any such entry uses this call ID within this call
        /// list set.
        /// </summary>
        public bool IsCallIdUsedByAddressBookEntry(Itier tier, int callID, int callListSetID)
        {
            dsdbm_p25AddressBookEntry_t addressBookEntry = dsdbm_p25AddressBookEntry_t.dsdbm_address_book_p25_list_entry
                                                         | dsdbm_p25AddressBookEntry_t.dsdbm_address_book_p25_conv_entry;
            return IsMemberUsedByAddressBookEntries(tier, "DSDBM_ADDRESS_BOOK_P25_AND_CONV_UNIT_ID",
                                                        "DSDBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID",
                                                        addressBookEntry, callID, callListSetID);
        }

        /// <summary>
        /// Uses the same two entry-type flags, but checks only the call-list set ID field, so any
        /// entry referring to the list counts as a use.
        /// </summary>
        public bool IsCallListSetIdUsedByAddressBookEntries(Itier tier, int callListSetID)
        {
           dsdbm_p25AddressBookEntry_t addressBookEntry = dsdbm_p25AddressBookEntry_t.dsdbm_address_book_p25_list_entry
                                                        | dsdbm_p25AddressBookEntry_t.dsdbm_address_book_p25_conv_entry;
           return IsListUsedByAddressBookEntries(tier, "DSDBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID", 
                                                       addressBookEntry, callListSetID);
        }

        /// <summary>
        /// True only when the network record's individual call TX enable field equals exactly 1.
        /// Any other value, including 0, gives false. The method is virtual, so a derived tier can
        /// replace the test.
        /// </summary>
        public virtual bool IsIndividualCallTxEnabled(Iprovider provider, int recordNumber)
        {
            IdbItem dbmTrunkNetworkItem = default(IdbItem);

            dbmTrunkNetworkItem = provider.Items[(int)dsdbm_items_main.dsdbm_item_trunk_network_table];

            return (dbmTrunkNetworkItem.Fields["DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE"].get_ValueLong(recordNumber) == 1);
        }
    }

}
