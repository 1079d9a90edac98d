/*
 * Runs the phone call list screen on top of ListBase. A list table holds one row per phone call
 * list, and a member table holds every list's call IDs, labels and call strings, keyed by list set
 * ID. The grid shows only the selected list's members, through a virtual table.
 * GetVirtualPhoneCallIDView copies those member rows into it, each edit to a virtual row is copied
 * into the member row found by set ID and call ID, and SetVirtualPhoneCallListView writes the
 * whole virtual table back and clears it. The selection is a 1-based record index held at record 1
 * of the navigator field, and handlers turn it into a set ID through the list table. Most editing
 * steps turn off the provider's UpdateUIOnFieldChange and put back the earlier value in a finally
 * block.
 */
using System;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
namespace Tiers.Tx9100
{

/// <summary>
/// Gives ListBase the item and field names for phone call lists through the overridden properties
/// below. It also adds the handlers that keep the virtual member view and the member table in step.
/// </summary>
internal class PhoneCallLists : T8200.ListBase
{

	/// <summary>
	/// The value of this field at record 1 is the 1-based index of the selected row in the list
	/// table. The handlers below read it directly and turn it into a set ID.
	/// </summary>
	protected override string NavigatorField {
		get { return "DSDBM_APCO_CURRENT_PHONE_CALLLIST_SET_ID"; }
	}

	protected override dsdbm_items_main ListItem {
		get { return dsdbm_items_main.dsdbm_items_APCOPhoneCallListScreen1_t; }
	}

	protected override string ListIdField {
		get { return "DSDBM_APCO_PHONE_CALLLIST_SET_ID"; }
	}

	protected override string ListLabelField {
		get { return "DSDBM_APCO_PHONE_CALL_LIST_VFIELD_LABEL"; }
	}

	protected override string ListLabelPointerField {
		get { return "DSDBM_APCO_PHONE_CALLLIST_SET_LABEL_POINTER"; }
	}

	protected override dsdbm_alphaLabelType_t ListLabelType {
		get { return dsdbm_alphaLabelType_t.dsdbm_alphaLabelPhoneCallList_t; }
	}

	/// <summary>
	/// Every handler here uses this item as the member table. Each row belongs to a list through
	/// DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID and is identified within that list by
	/// DSDBM_APCO_PHONE_CALL_STRING_ID.
	/// </summary>
	protected override dsdbm_items_main MembersItem {
		get { return dsdbm_items_main.dsdbm_items_ZoneList_Zone_t; }
	}

	/// <summary>
	/// The table behind the members grid. It holds copies of the selected list's member rows only.
	/// </summary>
	protected override dsdbm_items_main MembersItemVirtual {
		get { return dsdbm_items_main.dsdbm_items_VirtualPhoneCallIdTable_t; }
	}

	protected override string MemberListIdField {
		get { return "DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID"; }
	}

	protected override string MemberIdField {
		get { return "DSDBM_APCO_PHONE_CALL_STRING_ID"; }
	}

	protected override string MemberLabelField {
		get { return "DSDBM_APCO_PHONE_CALLID_VFIELD_LABEL"; }
	}

	protected override string MemberLabelPointerField {
		get { return "DSDBM_APCO_PHONE_CALL_STRING_LABEL_POINTER"; }
	}

	protected override dsdbm_alphaLabelType_t MemberLabelType {
		get { return dsdbm_alphaLabelType_t.dsdbm_alphaLabelPhoneCallId_t; }
	}

	/// <summary>
	/// OnValidateDeletePhoneCallList reads this same set ID field straight from the network table,
	/// to refuse deleting a list that a network still uses.
	/// </summary>
	protected override string NetworkListIdField {
		get { return "DSDBM_NETWORK_APCO_PHONE_CALLID_SET_ID"; }
	}

	protected override string NetworkListPointerField {
		get { return "DSDBM_NETWORK_APCO_PHONE_CALLID_SET_POINTER"; }
	}

//-----------------------------------------------------

	public bool OnNavigatePhoneCallLists(Types.Itier objTier, string UIID, object varValue, int RecordNr)
	{

		int i = 0;
		int lngPhoneCallListSetID = 0;
	
		// varValue is the record index chosen in the navigator, not a set ID. It is turned into
		// the set ID whose members get loaded. Example: choosing record 3, whose set ID is 7,
		// loads every member row with member set ID 7.
		i = System.Convert.ToInt32(varValue);
		lngPhoneCallListSetID = objTier.CurrentProvider.Items[((int)Garteno.DataSchema.dsdbm_items_main.dsdbm_items_APCOPhoneCallListScreen1_t)].Fields["DSDBM_APCO_PHONE_CALLLIST_SET_ID"].get_ValueLong(i);

		// GetVirtualPhoneCallIDView returns true whenever it completes, so the grid is refreshed
		// and true is returned unless it throws.
		if (GetVirtualPhoneCallIDView(objTier, lngPhoneCallListSetID)) {
			objTier.Messenger.RefreshGridByUIID("DSDBM_APCO_VIRTUAL_PHONE_CALL_ID");
			return true;
		}

		return false;
	}

//-----------------------------------------------------

	public bool PostAddProcessingPhoneCallList(Types.Itier tier, Types.Iprovider provider, string gridId)
	{
		bool retVal = false;


		int intRecordNr = 0;
		int lngRecordNr = 0;
		int lngPhoneCallListSetID = 0;
		Types.IdbItem objItemVirtCall = null;
		Types.IdbItem objItemDataCallList = null;
		string postAddProcessingPhoneCallList = string.Empty;
		int intLoop = 0;
		int intUniqueSuffixCounter = 0;
		bool blnDuplicateLabelFound = false;
		string resourceFormatString = string.Empty;

		// The virtual view table and the list table. The new list row is taken to be the last
		// record of the list table.
		objItemVirtCall = provider.Items[((int)dsdbm_items_main.dsdbm_items_VirtualPhoneCallIdTable_t)];
		objItemDataCallList = provider.Items[((int)dsdbm_items_main.dsdbm_items_APCOPhoneCallListScreen1_t)];

		// Get any changes made by the auto onscreen schema
		bool originalUpdatepropertyValue = provider.UpdateUIOnFieldChange;
		// Field-change UI updates stay off for the whole add, and finally puts back the earlier
		// value even on an exception. The next step writes the virtual view into the list that is
		// still selected and clears the view before the new list is set up.
		try {
			provider.UpdateUIOnFieldChange = false;
			// temporarily set this to false while the UI is being updated and sent individually to the UI 
		SetVirtualPhoneCallListView(tier);

		// UU-303
		lngRecordNr = objItemDataCallList.RecordCount;
		// The new row is the last record (index = RecordCount). It gets the next free set ID for
		// that row.
		lngPhoneCallListSetID = objItemDataCallList.Fields["DSDBM_APCO_PHONE_CALLLIST_SET_ID"].GetNextAvailableId(lngRecordNr, -1, null);
		objItemDataCallList.Fields["DSDBM_APCO_PHONE_CALLLIST_SET_ID"].set_ValueLong(lngRecordNr, lngPhoneCallListSetID);

		// The default label comes from a resource format, with the new set ID as argument 0.
		postAddProcessingPhoneCallList = TerminalSupportSoftwareResources.Properties.Resources.PhoneList_Tk0_;
		resourceFormatString = postAddProcessingPhoneCallList;
		postAddProcessingPhoneCallList = string.Format(resourceFormatString, lngPhoneCallListSetID);


		// Each pass scans every other list row. On an exact match the counter goes up, the label
		// is rebuilt with the two-argument format (set ID, counter), and the scan starts again
		// from record 1. The loop ends after a full pass with no match. Example: set ID 4 whose
		// one-argument label already exists becomes format (4, 2); if that also exists, (4, 3).
		intUniqueSuffixCounter = 1;
		do {
			blnDuplicateLabelFound = false;
			for (intLoop = 1; intLoop <= objItemDataCallList.RecordCount; intLoop++) {
				if (intLoop != lngRecordNr && postAddProcessingPhoneCallList == objItemDataCallList.Fields["DSDBM_APCO_PHONE_CALL_LIST_VFIELD_LABEL"].get_ValueString(intLoop)) {

					intUniqueSuffixCounter += 1;

					postAddProcessingPhoneCallList = TerminalSupportSoftwareResources.Properties.Resources.PhoneList_Tk0__Tk1_;
					resourceFormatString = postAddProcessingPhoneCallList;
					postAddProcessingPhoneCallList = string.Format(resourceFormatString, lngPhoneCallListSetID, intUniqueSuffixCounter);
					blnDuplicateLabelFound = true;
					break;
				}
			}
		} while (blnDuplicateLabelFound);
		objItemDataCallList.Fields["DSDBM_APCO_PHONE_CALL_LIST_VFIELD_LABEL"].set_ValueString(lngRecordNr, postAddProcessingPhoneCallList);

		// Add a new virtual phone call ID to the virtual view and a new row to the phone call defined members table using the one new record
		intRecordNr = objItemVirtCall.AddRecord();
		// The virtual table is empty at this point, so the added record gives the new list its
		// first member. ProcessNewPhoneCallID fills it and adds the matching member row. Its
		// result, which is false when no call ID is free, becomes the return value.
		retVal = ProcessNewPhoneCallID(provider, lngPhoneCallListSetID, intRecordNr, tier);
		} finally {
			provider.UpdateUIOnFieldChange = originalUpdatepropertyValue;
		}

		return retVal;
	}

	public bool PostAddProcessingPhoneCallID(Types.Itier objTier, Types.Iprovider Provider, string GridID)
	{
		int i = 0;
		int lngListRecordNr = 0;
		int lngAddedRecordNr = 0;

		// Get the selected list set id for the phone call
		i = Provider.get_Field("DSDBM_APCO_CURRENT_PHONE_CALLLIST_SET_ID").get_ValueLong(1);
		// Despite its name, lngListRecordNr holds the selected list's set ID. It is worked out
		// from the navigator index read at record 1.
		lngListRecordNr = Provider.Items[((int)dsdbm_items_main.dsdbm_items_APCOPhoneCallListScreen1_t)].Fields["DSDBM_APCO_PHONE_CALLLIST_SET_ID"].get_ValueLong(i);

		// Get the virtual id recently added
		lngAddedRecordNr = Provider.Items[((int)dsdbm_items_main.dsdbm_items_VirtualPhoneCallIdTable_t)].RecordCount;

		// The record just added to the virtual table is taken to be its last one, so RecordCount
		// is passed as its record number.
		return ProcessNewPhoneCallID(Provider, lngListRecordNr, lngAddedRecordNr, objTier);
	}

	public bool OnValidateAddPhoneCallList(Types.Itier tier)
	{
		int maxMembers = tier.CurrentProvider.Items[((int)dsdbm_items_main.dsdbm_items_ZoneList_Zone_t)].MaxRecords;
		// Refuses when the member table's count for the member set ID field has reached the member
		// table's MaxRecords, because a new list also gets one member row from
		// ProcessNewPhoneCallID. The message gets the maximum as its argument.
		if (tier.CurrentProvider.Items[((int)dsdbm_items_main.dsdbm_items_ZoneList_Zone_t)].Fields["DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID"].RecordCount >= maxMembers) {
			string resourceFormatString = TerminalSupportSoftwareResources.Properties.Resources.UnableToAddAnotherPhoneCallListAsTheNumberOfMembersIsAlreadyAtTheMaximumOf_Tk0_;
			tier.Messenger.MsgBox(resourceFormatString, MsgBoxStyle.Exclamation, Convert.ToString(maxMembers));
			return false;
		}
		return true;
	}

	public bool OnValidateAddPhoneCallID(Types.Itier objTier)
	{

		Types.Iprovider provider = objTier.CurrentProvider;

		// NOTE: THIS VALIDATION RESOURCENAME IS CORRECT

		int maxMembers = provider.Items[((int)dsdbm_items_main.dsdbm_items_ZoneList_Zone_t)].MaxRecords;
		// Same test against the same member table as OnValidateAddPhoneCallList; only the message
		// resource differs.
		if ((provider.Items[((int)dsdbm_items_main.dsdbm_items_ZoneList_Zone_t)].Fields["DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID"].RecordCount >= maxMembers)) {
			string resourceFormatString = TerminalSupportSoftwareResources.Properties.Resources.TheMaximumNumberOfNumbersAllowedInPhoneCallListsIs_Tk0_;
			objTier.Messenger.MsgBox(resourceFormatString, MsgBoxStyle.Exclamation, Convert.ToString(maxMembers));
			return false;
		}

		return true;
	}

//-----------------------------------------------------

	public bool OnValidateDeletePhoneCallList(int lngRecordNr, Types.Itier objTier)
	{
		int lngNewSelectionIndex = 0;
		int lngPhoneCallListSetID = 0;
		Types.Iprovider Provider = objTier.CurrentProvider;

		// Get any changes made by the auto onscreen schema
		bool originalUpdatepropertyValue = Provider.UpdateUIOnFieldChange;
		// UpdateUIOnFieldChange stays off for the whole check and clean-up. Every return, refusals
		// included, passes through finally, which puts it back.
		try {
			Provider.UpdateUIOnFieldChange = false;
			// temporarily set this to false while the UI is being updated and sent individually to the UI 

		lngPhoneCallListSetID = Provider.Items[((int)dsdbm_items_main.dsdbm_items_APCOPhoneCallListScreen1_t)].Fields["DSDBM_APCO_PHONE_CALLLIST_SET_ID"].get_ValueLong(lngRecordNr);

		int i = 0;
		// Refuses if any network row refers to this list's set ID.
		for (i = 1; i <= Provider.Items[((int)dsdbm_items_main.dsdbm_items_p25DynamicSystemProperties2_NetworkTable_t)].RecordCount; i++) {
			if (lngPhoneCallListSetID == Provider.Items[((int)dsdbm_items_main.dsdbm_items_p25DynamicSystemProperties2_NetworkTable_t)].Fields["DSDBM_NETWORK_APCO_PHONE_CALLID_SET_ID"].get_ValueLong(i)) {
				objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisPhoneCallListIsBeingUsedByOneOrMoreNetworksYouMustRemoveAllReferencesToThisPhoneCallListBeforeItC, MsgBoxStyle.Exclamation);
				return false;
			}
		}

		// Then refuses if any address book entry uses the list.
		if (IsPhoneCallListIdUsedByAddressBookEntries(objTier, lngPhoneCallListSetID)) {
			objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisPhoneCallListIsBeingUsedByAnAddressBookEntryYouMustRemoveAllReferencesToThisPhoneCallListBeforeItC, MsgBoxStyle.Exclamation);
			return false;
		}

		// No networks using this list - delete the member rows first, then the list row
		Provider.Items[((int)dsdbm_items_main.dsdbm_items_ZoneList_Zone_t)].EmptyItemByFilterLong("DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID", lngPhoneCallListSetID, true);

		// If the list currently selected is being deleted, the selection should change - select the previous or the next in the list
		lngNewSelectionIndex = Provider.Items[((int)dsdbm_items_main.dsdbm_items_APCONavCurrentPhoneCallList_t)].Fields["DSDBM_APCO_CURRENT_PHONE_CALLLIST_SET_ID"].get_ValueLong(1);
		// Picks a neighbour of the deleted row from the navigator index N; the list row is still
		// present, so the indexes count it. If the last row is selected, use N-1, or deleted+1 if
		// N-1 is the deleted row. Otherwise use N+1, or deleted-1 if N+1 is the deleted row.
		// Example with 5 lists: N=5 deleting 3 gives 4; N=2 deleting 3 gives 3, which is the
		// deleted row, so 2.
		if (lngNewSelectionIndex == Provider.Items[((int)dsdbm_items_main.dsdbm_items_APCOPhoneCallListScreen1_t)].RecordCount) {
			lngNewSelectionIndex = (lngNewSelectionIndex - 1);
			if (lngNewSelectionIndex == lngRecordNr) lngNewSelectionIndex = lngRecordNr + 1;
		} else {
			lngNewSelectionIndex = (lngNewSelectionIndex + 1);
			if (lngNewSelectionIndex == lngRecordNr) lngNewSelectionIndex = lngRecordNr - 1;
		}

		// Fixup all the address book phone call screen's phone call sets that match the phone call list being deleted
		int lngNewPcSetID = 0;
		// A result below 1 means there is no neighbour, for example one list with N=1 gives 0.
		// Then lngNewPcSetID stays 0, the address book is not touched, and the view below is
		// loaded for set ID 0.
		if (lngNewSelectionIndex >= 1) {
			lngNewPcSetID = Provider.Items[((int)dsdbm_items_main.dsdbm_items_APCOPhoneCallListScreen1_t)].Fields["DSDBM_APCO_PHONE_CALLLIST_SET_ID"].get_ValueLong(lngNewSelectionIndex);
			// Passes the deleted set ID and the neighbour's set ID to the address book updater.
			TierSupport.gobjLocalTier.AddressBookEntry.UpdateAddressBookDisabledPhoneCallListIdFields(objTier.CurrentProvider, lngPhoneCallListSetID, lngNewPcSetID);
		}

		// Reloads the virtual view with the neighbour list's members.
		GetVirtualPhoneCallIDView(objTier, lngNewPcSetID);

		return true;
		} finally {
			Provider.UpdateUIOnFieldChange = originalUpdatepropertyValue;
		}
	}

	public bool OnValidateDeletePhoneCallID(int lngRecordNr, Types.Itier objTier)
	{
		int lngCurrentSelection = 0;
		int lngPhoneCallSetID = 0;
		int lngPhoneCallID = 0;
		Types.Iprovider Provider = objTier.CurrentProvider;

		// The navigator index at record 1 is turned into the selected set ID through the list
		// table. lngRecordNr is the virtual view row, and its call ID identifies the member.
		lngCurrentSelection = Provider.get_Field("DSDBM_APCO_CURRENT_PHONE_CALLLIST_SET_ID").get_ValueLong(1);
		lngPhoneCallSetID = Provider.Items[((int)dsdbm_items_main.dsdbm_items_APCOPhoneCallListScreen1_t)].Fields["DSDBM_APCO_PHONE_CALLLIST_SET_ID"].get_ValueLong(lngCurrentSelection);
		lngPhoneCallID = Provider.Items[((int)dsdbm_items_main.dsdbm_items_VirtualPhoneCallIdTable_t)].Fields["DSDBM_APCO_VIRTUAL_PHONE_CALL_ID"].get_ValueLong(lngRecordNr);

		// Refused when an address book entry uses this call ID within this list.
		if (IsPhoneCallIdUsedByAddressBookEntry(objTier, lngPhoneCallID, lngPhoneCallSetID)) {
			string resourceFormatString = TerminalSupportSoftwareResources.Properties.Resources.ThisPhoneCallIdIsBeingUsedByAnAddressBookEntryYouMustRemoveAllReferencesToThisPhoneCallIdBeforeItCanBeDelete;
			objTier.Messenger.MsgBox(resourceFormatString, MsgBoxStyle.Exclamation);
			return false;
		}

		int i = 0;
		// Removes only the first member row that matches both the set ID and the call ID, then
		// stops.
		for (i = 1; i <= Provider.Items[((int)dsdbm_items_main.dsdbm_items_ZoneList_Zone_t)].RecordCount; i++) {
			if ((lngPhoneCallSetID == Provider.Items[((int)dsdbm_items_main.dsdbm_items_ZoneList_Zone_t)].Fields["DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID"].get_ValueLong(i) && lngPhoneCallID == Provider.Items[((int)dsdbm_items_main.dsdbm_items_ZoneList_Zone_t)].Fields["DSDBM_APCO_PHONE_CALL_STRING_ID"].get_ValueLong(i))) {
				Provider.Items[((int)dsdbm_items_main.dsdbm_items_ZoneList_Zone_t)].DeleteRecord(i);
				// Fixup all the address book phone call screen's phone call sets that match the phone call list being deleted
				TierSupport.gobjLocalTier.AddressBookEntry.UpdateAddressBookDisabledPhoneCallIdFields(objTier.CurrentProvider, lngPhoneCallID, lngPhoneCallSetID, lngRecordNr);
				break;
			}
		}

		// Returns true even when no member row matched. The virtual row itself is not removed
		// here.
		return true;
	}

	public bool OnValidateForm(Types.Itier objTier)
	{
		int[] matchingRecords = null;
		Types.IdbItem item = objTier.CurrentProvider.Items[((int)dsdbm_items_main.dsdbm_items_VirtualPhoneCallIdTable_t)];

		// FindMatchesString is given a null value. When it reports matches, the form is rejected
		// unless exactly one record matched and that record is 1. Example: matches {1} pass; {2}
		// or {1, 3} fail.
		if (item.FindMatchesString("DSDBM_APCO_VIRTUAL_PHONE_CALL_STRING", null, ref matchingRecords)) {
			if (matchingRecords.Length != 1) {
				objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.Validation_PhoneCallMissingPhoneNumber, MsgBoxStyle.Information);
				return false;
			} else if (matchingRecords.Length == 1 & matchingRecords[0] != 1) {
				objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.Validation_PhoneCallMissingPhoneNumber, MsgBoxStyle.Information);
				return false;
			}
		}
		return true;
	}

	public void OnPrewriteProcessing(Types.Itier tier)
	{
		// TASK ELEMENT 2: Sort the lists by set id and the phone call strings by the set id and call string.
		tier.CurrentProvider.Items[((int)ListItem)].SortValuesByField(new string[]{ListIdField});
		// Lists are ordered by set ID, and members by set ID and then call string.
		tier.CurrentProvider.Items[((int)MembersItem)].SortValuesByField(new string[]{MemberListIdField, "DSDBM_APCO_PHONE_CALL_STRING"});
		// The base-class label step runs after both sorts.
		SetListAndMemberLabels(tier);
	}


	private bool SetVirtualPhoneCallListView(Types.Itier objTier)
	{

		int i = 0;
		int[] matchRecords = null;
		int i1 = 0;
		int lngRecordNr = 0;
		int lngPhoneCallListNavigatorFieldvalue = 0;
		int lngCallListRecordNr = 0;

		// TASK ELEMENT 1: This function stores the virtual view back into the navigation selected phone call list. The virtual view is then discarded.

		// Get any changes made by the auto onscreen schema
		bool originalUpdatepropertyValue = objTier.CurrentProvider.UpdateUIOnFieldChange;
		// UpdateUIOnFieldChange is off while rows are deleted and copied, and finally puts back
		// the value saved on entry.
		try {
			objTier.CurrentProvider.UpdateUIOnFieldChange = false;
			// temporarily set this to false while the UI is being updated and sent individually to the UI 
		Types.Iprovider Provider = objTier.CurrentProvider;

		lngPhoneCallListNavigatorFieldvalue = Provider.get_Field("1107.DSDBM_APCO_CURRENT_PHONE_CALLLIST_SET_ID").get_ValueLong(1);
		// Despite its name, lngCallListRecordNr holds the selected list's set ID, worked out from
		// the navigator index at record 1.
		lngCallListRecordNr = Provider.get_Field("234.DSDBM_APCO_PHONE_CALLLIST_SET_ID").get_ValueLong(lngPhoneCallListNavigatorFieldvalue);

		// Nothing happens when the view is empty, so an empty view never erases the members stored
		// for the list.
		if (Provider.Items[((int)dsdbm_items_main.dsdbm_items_VirtualPhoneCallIdTable_t)].RecordCount > 0) {
			// Members are replaced only when that set ID still has a list row. Otherwise the view
			// is cleared without being written back.
			if (GetPhoneCallListRecordByID(objTier.CurrentProvider, lngCallListRecordNr) != -1) {
				// discard the old contents using the ID value
				if (Provider.Items[((int)dsdbm_items_main.dsdbm_items_ZoneList_Zone_t)].FindMatchesLong("DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID", lngCallListRecordNr, ref matchRecords)) {

					// Deletes from the end of matchRecords. If the matches are ascending, for
					// example {3, 5, 8}, the order is 8, 5, 3, so no deletion comes before one at
					// a lower index.
					for (i = matchRecords.Length - 1; i >= 0; i += -1) {
						lngRecordNr = matchRecords[i];
						Provider.Items[((int)dsdbm_items_main.dsdbm_items_ZoneList_Zone_t)].DeleteRecord(lngRecordNr);
					}
				}

				// Copy the virtual call string table to the master
				for (i = 1; i <= Provider.Items[((int)dsdbm_items_main.dsdbm_items_VirtualPhoneCallIdTable_t)].RecordCount; i++) {
					// Create a common call ID field value between the two views 
					i1 = Provider.Items[((int)dsdbm_items_main.dsdbm_items_ZoneList_Zone_t)].AddRecordWithoutDefaults();

					// Each view row becomes a new member row, created without defaults, that
					// carries the view's call ID, the selected set ID, the label and the call
					// string, appended in view order.
					Provider.get_Field("235.DSDBM_APCO_PHONE_CALL_STRING_ID").set_ValueLong(i1, Provider.get_Field("1235.DSDBM_APCO_VIRTUAL_PHONE_CALL_ID").get_ValueLong(i));
					Provider.get_Field("235.DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID").set_ValueLong(i1, lngCallListRecordNr);

					// Move All the strings over
					Provider.get_Field("235.DSDBM_APCO_PHONE_CALLID_VFIELD_LABEL").set_ValueString(i1, Provider.get_Field("1235.DSDBM_APCO_VIRTUAL_PHONE_CALLID_LABEL").get_ValueString(i));

					Provider.get_Field("235.DSDBM_APCO_PHONE_CALL_STRING").set_ValueString(i1, Provider.get_Field("1235.DSDBM_APCO_VIRTUAL_PHONE_CALL_STRING").get_ValueString(i));
				}
			}

			// The view is cleared whenever it had rows, whether or not they were written back.
			Provider.ClearItemValues(((int)dsdbm_items_main.dsdbm_items_VirtualPhoneCallIdTable_t), true);
		}
		} finally {
			objTier.CurrentProvider.UpdateUIOnFieldChange = originalUpdatepropertyValue;
		}
		// The grid refresh runs after the flag is put back.
		objTier.Messenger.RefreshGridByUIID("DSDBM_APCO_VIRTUAL_PHONE_CALL_ID");
		return true;
	}

	private bool GetVirtualPhoneCallIDView(Types.Itier objTier, int lngPhoneCallListSetID)
	{

		int[] matchingIndexes = null;
		int lngNewRecordNr = 0;

		// Get any changes made by the auto onscreen schema
		bool originalUpdatepropertyValue = objTier.CurrentProvider.UpdateUIOnFieldChange;
		try {
			objTier.CurrentProvider.UpdateUIOnFieldChange = false;

		Types.Iprovider Provider = objTier.CurrentProvider;
		// Clearing first makes the view hold only the requested list's members. A set ID with no
		// member rows leaves it empty, for example set ID 0 after the last list is deleted.
		Provider.ClearItemValues(((int)dsdbm_items_main.dsdbm_items_VirtualPhoneCallIdTable_t), true);

		if (Provider.Items[((int)dsdbm_items_main.dsdbm_items_ZoneList_Zone_t)].FindMatchesLong("DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID", lngPhoneCallListSetID, ref matchingIndexes)) {

			// UU-10710
			foreach (int lngCallStringRecordIndex in matchingIndexes) {
				// Copies the call ID, label and string of each matching member row into a new view
				// row, created without defaults, in the order FindMatchesLong returns them.
				lngNewRecordNr = Provider.Items[((int)dsdbm_items_main.dsdbm_items_VirtualPhoneCallIdTable_t)].AddRecordWithoutDefaults();
				Provider.get_Field("1235.DSDBM_APCO_VIRTUAL_PHONE_CALL_ID").set_ValueLong(lngNewRecordNr, Provider.get_Field("235.DSDBM_APCO_PHONE_CALL_STRING_ID").get_ValueLong(lngCallStringRecordIndex));
				Provider.get_Field("1235.DSDBM_APCO_VIRTUAL_PHONE_CALLID_LABEL").set_ValueString(lngNewRecordNr, Provider.get_Field("235.DSDBM_APCO_PHONE_CALLID_VFIELD_LABEL").get_ValueString(lngCallStringRecordIndex));
				Provider.get_Field("1235.DSDBM_APCO_VIRTUAL_PHONE_CALL_STRING").set_ValueString(lngNewRecordNr, Provider.get_Field("235.DSDBM_APCO_PHONE_CALL_STRING").get_ValueString(lngCallStringRecordIndex));
			}
		}

		// The flag is set to true just before the refresh. Finally then puts back the value saved
		// on entry, so a caller that had it off finds it off again.
		objTier.CurrentProvider.UpdateUIOnFieldChange = true;
		// TU Call Back Changes
		objTier.Messenger.RefreshGridByUIID("DSDBM_APCO_VIRTUAL_PHONE_CALL_ID");
		} finally {
			objTier.CurrentProvider.UpdateUIOnFieldChange = originalUpdatepropertyValue;
		}
		return true;
	}

	public bool OnChangePhoneCallListLabel(Types.Itier objTier, string strUIID, string varValue, int lngRecordNr)
	{

		int i = 0;

		// TASK ELEMENT 2: Check that the phone call label name is unique

		Types.Iprovider Provider = objTier.CurrentProvider;
		for (i = 1; i <= Provider.Items[((int)dsdbm_items_main.dsdbm_items_APCOPhoneCallListScreen1_t)].RecordCount; i++) {
			// Compares trimmed text, case-sensitively, with every other list's label and skips the
			// edited row. So "A " clashes with "A", but "a" does not.
			if (i != lngRecordNr && Strings.Trim(varValue) == Strings.Trim(Provider.Items[((int)dsdbm_items_main.dsdbm_items_APCOPhoneCallListScreen1_t)].Fields["DSDBM_APCO_PHONE_CALL_LIST_VFIELD_LABEL"].get_ValueString(i))) {
				objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisLabelAlreadyExistsForAPhoneCallListChooseAnotherLabel, MsgBoxStyle.Exclamation);
				return false;
			}
		}
		return true;
	}

	public bool OnChangePhoneCallID(Types.Itier objTier, string strUIID, int lngNewID, int lngRecordNr)
	{
		bool OnChangePhoneCallID = false;
		bool blnIDFound = false;
		// The view row's call ID is read before anything is written. It is the key used to find
		// the member row to update.
		int lngOldID = objTier.CurrentProvider.Items[((int)dsdbm_items_main.dsdbm_items_VirtualPhoneCallIdTable_t)].Fields["DSDBM_APCO_VIRTUAL_PHONE_CALL_ID"].get_ValueLong(lngRecordNr);
		int i = 0;
		int lngCurrentSelection = 0;
		int lngCurrentPhoneCallListSetID = 0;

		Types.Iprovider provider = objTier.CurrentProvider;
		Types.IdbItem objCallStrings = provider.Items[((int)dsdbm_items_main.dsdbm_items_ZoneList_Zone_t)];
		Types.IdbItem objCallLists = provider.Items[((int)dsdbm_items_main.dsdbm_items_APCOPhoneCallListScreen1_t)];

		lngCurrentSelection = provider.get_Field("DSDBM_APCO_CURRENT_PHONE_CALLLIST_SET_ID").get_ValueLong(1);
		// The navigator index at record 1 is turned into the selected list's set ID.
		lngCurrentPhoneCallListSetID = objCallLists.Fields["DSDBM_APCO_PHONE_CALLLIST_SET_ID"].get_ValueLong(lngCurrentSelection);

		blnIDFound = false;
		// TASK ELEMENT 3: Check that the id is unique in the set
		for (i = 1; i <= objCallStrings.RecordCount; i++) {
			// The & makes both comparisons run on every row. The scan has no break and only
			// records whether some member row of this list already has lngNewID.
			if ((lngCurrentPhoneCallListSetID == objCallStrings.Fields["DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID"].get_ValueLong(i) & lngNewID == objCallStrings.Fields["DSDBM_APCO_PHONE_CALL_STRING_ID"].get_ValueLong(i))) {
				blnIDFound = true;
			}
		}

		if (blnIDFound) {
			objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisIdAlreadyExistsForAPhoneCallListMemberPleaseChooseAnotherId, MsgBoxStyle.Exclamation);

		} else {
			// TASK ELEMENT 3: Update the call string table for the master view
			i = GetPhoneCallRecordByID(objTier.CurrentProvider, lngCurrentPhoneCallListSetID, lngOldID);
			// i is the member row found by set ID and old call ID; GetPhoneCallRecordByID returns
			// -1 when none matches.
			objCallStrings.Fields["DSDBM_APCO_PHONE_CALL_STRING_ID"].set_ValueLong(i, lngNewID);
			// TASK ELEMENT 4: Sort according to call set, then call id
			provider.Items[((int)dsdbm_items_main.dsdbm_items_ZoneList_Zone_t)].SortValuesByField(new string[]{"235.DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID", "235.DSDBM_APCO_PHONE_CALL_STRING_ID"});
			// Re-sorting by set ID and then call ID gives the same member order that
			// ProcessNewPhoneCallID produces. The result is false when the ID was taken and true
			// after the update.
			OnChangePhoneCallID = true;
		}

		return OnChangePhoneCallID;
	}

	public bool OnChangePhoneCallIDLabel(Types.Itier objTier, string strUIID, string varValue, int lngRecordNr)
	{

		int i = 0;
		int lngCurrentSelection = 0;
		int lngCurrentPhoneCallListSetID = 0;
		int lngCurrentPhoneCallID = 0;

		// TASK ELEMENT 3: Check that the phone call ID label name is unique within the phone call list

		Types.Iprovider provider = objTier.CurrentProvider;

		// Uniqueness is checked only within the view, that is, among the selected list's members.
		// The same label may exist in other lists.
		for (i = 1; i <= provider.Items[((int)dsdbm_items_main.dsdbm_items_VirtualPhoneCallIdTable_t)].RecordCount; i++) {
			if (i != lngRecordNr && Strings.Trim(varValue) == Strings.Trim(provider.get_Field("1235.DSDBM_APCO_VIRTUAL_PHONE_CALLID_LABEL").get_ValueString(i))) {
				objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisLabelAlreadyExistsWithinThisPhoneCallListChooseAnotherLabel, MsgBoxStyle.Exclamation);
				return false;
			}
		}


		// TASK ELEMENT 4: Update the master table phone call ID label for the selected phone call list ID
		// and for the selected phone call ID
		lngCurrentSelection = provider.get_Field("1107.DSDBM_APCO_CURRENT_PHONE_CALLLIST_SET_ID").get_ValueLong(1);
		// Turns the navigator index into the selected set ID.
		lngCurrentPhoneCallListSetID = provider.get_Field("234.DSDBM_APCO_PHONE_CALLLIST_SET_ID").get_ValueLong(lngCurrentSelection);
		lngCurrentPhoneCallID = provider.get_Field("1235.DSDBM_APCO_VIRTUAL_PHONE_CALL_ID").get_ValueLong(lngRecordNr);
		// lngRecordNr is reused: it goes from the view row number to the member row number found
		// by set ID and call ID.
		lngRecordNr = GetPhoneCallRecordByID(objTier.CurrentProvider, lngCurrentPhoneCallListSetID, lngCurrentPhoneCallID);

		// Stores varValue untrimmed, although the check above compared trimmed text.
		provider.get_Field("235.DSDBM_APCO_PHONE_CALLID_VFIELD_LABEL").set_ValueString(lngRecordNr, varValue);


		return true;
	}


	public bool OnChangePhoneCallString(Types.Itier objTier, string strUIID, ref object varValue, int lngRecordNr)
	{

		int lngCurrentSelection = 0;
		int lngCurrentPhoneCallListSetID = 0;
		int lngCurrentPhoneCallID = 0;

		// TASK ELEMENT 3: Check the last character is not '#'. Remove it if it is too.
		Types.Iprovider provider = objTier.CurrentProvider;
		// strNewPhoneCallString is the text of varValue.
		string strNewPhoneCallString = (string)varValue;

		// The comparison is binary, so only the '#' character matches. An empty string has no last
		// character and goes through unchanged.
		if (Strings.StrComp(Strings.Right(strNewPhoneCallString, 1), "#", Microsoft.VisualBasic.CompareMethod.Binary) == 0) {
			string resourceFormatString = TerminalSupportSoftwareResources.Properties.Resources.TheCallStringCannotEndInTheTrailingCharactersWillBeRemoved;
			objTier.Messenger.MsgBox(resourceFormatString, MsgBoxStyle.Exclamation);

			// Strips every trailing '#', not just one, after a single message. "123##" becomes
			// "123". "##" becomes empty, and the loop then ends because Right of an empty string
			// is empty.
			while (Strings.StrComp(Strings.Right(strNewPhoneCallString, 1), "#", Microsoft.VisualBasic.CompareMethod.Binary) == 0) {
				strNewPhoneCallString = Strings.Left(strNewPhoneCallString, strNewPhoneCallString.Length - 1);
			}
			// varValue is passed by ref, so the caller gets the stripped string.
			varValue = strNewPhoneCallString;
		}



		// TASK ELEMENT 4: Update the master table phone call string for the selected phone call list ID
		// and for the selected phone call ID
		lngCurrentSelection = provider.get_Field("1107.DSDBM_APCO_CURRENT_PHONE_CALLLIST_SET_ID").get_ValueLong(1);
		lngCurrentPhoneCallListSetID = provider.get_Field("234.DSDBM_APCO_PHONE_CALLLIST_SET_ID").get_ValueLong(lngCurrentSelection);
		lngCurrentPhoneCallID = provider.get_Field("1235.DSDBM_APCO_VIRTUAL_PHONE_CALL_ID").get_ValueLong(lngRecordNr);
		// lngRecordNr is reused as the member row found by the selected set ID and the view row's
		// call ID.
		lngRecordNr = GetPhoneCallRecordByID(objTier.CurrentProvider, lngCurrentPhoneCallListSetID, lngCurrentPhoneCallID);

		// Writes the string, stripped if needed, into that member row.
		provider.get_Field("235.DSDBM_APCO_PHONE_CALL_STRING").set_ValueString(lngRecordNr, varValue.ToString());


		return true;
	}

	private bool ProcessNewPhoneCallID(Types.Iprovider provider, int lngPhoneCallListSetID, int lngRecordNr, Types.Itier tier)
	{

		// TASK ELEMENT 3: Add a phone call ID to the virtual view, and create a default entry in
		// the master phone call ID table for the selected phone call list

		Types.IdbItem objCallStrings = provider.Items[((int)dsdbm_items_main.dsdbm_items_VirtualPhoneCallIdTable_t)];
		// Despite their names, objCallStrings is the virtual view table and objVirtualCallStrings
		// is the member table.
		Types.IdbItem objVirtualCallStrings = provider.Items[((int)dsdbm_items_main.dsdbm_items_ZoneList_Zone_t)];

		// Gets the next free call ID for view row lngRecordNr. If it is -1, nothing is written and
		// the method returns false.
		int i = objCallStrings.Fields["DSDBM_APCO_VIRTUAL_PHONE_CALL_ID"].GetNextAvailableId(lngRecordNr, -1, null);


		if (i > -1) {

			string strPhoneLabel = TerminalSupportSoftwareResources.Properties.Resources.PhoneCall_Tk0_;
			string resourceFormatString = strPhoneLabel;
			strPhoneLabel = string.Format(resourceFormatString, i);


			// Same retry loop as for list labels, run over view rows other than lngRecordNr.
			// Example: call ID 2 whose default label is taken becomes format (2, 2), then (2, 3),
			// until a full pass finds no match.
			int intUniqueSuffixCounter = 1;
			bool blnDuplicateLabelFound = false;
			int intLoop = 0;
			do {
				blnDuplicateLabelFound = false;
				for (intLoop = 1; intLoop <= provider.Items[((int)dsdbm_items_main.dsdbm_items_VirtualPhoneCallIdTable_t)].RecordCount; intLoop++) {
					if (intLoop != lngRecordNr && strPhoneLabel == objCallStrings.Fields["DSDBM_APCO_VIRTUAL_PHONE_CALLID_LABEL"].get_ValueString(
						intLoop)) {
						intUniqueSuffixCounter += 1;

						strPhoneLabel = TerminalSupportSoftwareResources.Properties.Resources.PhoneCall_Tk0__Tk1_;
						resourceFormatString = strPhoneLabel;
						strPhoneLabel = string.Format(resourceFormatString, i, intUniqueSuffixCounter);
						blnDuplicateLabelFound = true;
						break;
					}
				}
			} while (blnDuplicateLabelFound);

			// The view row gets the ID, the unique label and an empty call string.
			objCallStrings.Fields["DSDBM_APCO_VIRTUAL_PHONE_CALL_ID"].set_ValueLong(lngRecordNr, i);
			objCallStrings.Fields["DSDBM_APCO_VIRTUAL_PHONE_CALLID_LABEL"].set_ValueString(lngRecordNr, strPhoneLabel);
			objCallStrings.Fields["DSDBM_APCO_VIRTUAL_PHONE_CALL_STRING"].set_ValueString(lngRecordNr, string.Empty);

			// Add a new row to the master call ID list using the virtual one just added
			int lngNewRecordNr = objVirtualCallStrings.AddRecord();
			// Move the new ID value across
			objVirtualCallStrings.Fields["DSDBM_APCO_PHONE_CALL_STRING_ID"].set_ValueLong(lngNewRecordNr, i);
			// The new member row gets the same call ID and label plus the owning set ID. That is
			// why GetPhoneCallRecordByID can later find it from the view row.
			objVirtualCallStrings.Fields["DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID"].set_ValueLong(lngNewRecordNr, lngPhoneCallListSetID);
			// Move All the strings over
			objVirtualCallStrings.Fields["DSDBM_APCO_PHONE_CALLID_VFIELD_LABEL"].set_ValueString(lngNewRecordNr, strPhoneLabel);
			objVirtualCallStrings.Fields["DSDBM_APCO_PHONE_CALL_STRING"].set_ValueString(lngNewRecordNr, string.Empty);

			// Sort the entire member list by phone call list id, then the phone call id
			provider.Items[((int)dsdbm_items_main.dsdbm_items_ZoneList_Zone_t)].SortValuesByField(new string[]{"DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID", "DSDBM_APCO_PHONE_CALL_STRING_ID"});
			// True once both rows exist and the member table has been re-sorted.
			return true;
		}

		return false;
	}

	/// <summary>
	/// Scans the list table from record 1 and returns the first record whose set ID equals the
	/// argument, or -1. SetVirtualPhoneCallListView uses it only to check that the list exists.
	/// </summary>
	private int GetPhoneCallListRecordByID(Types.Iprovider provider, int lngPhoneCallListSetID)
	{

		int i = 0;
		Types.IdbItem objItem = provider.Items[((int)dsdbm_items_main.dsdbm_items_APCOPhoneCallListScreen1_t)];
		for (i = 1; i <= objItem.RecordCount; i++) {
			if (lngPhoneCallListSetID == objItem.Fields["DSDBM_APCO_PHONE_CALLLIST_SET_ID"].get_ValueLong(i)) {
				return i;
			}
		}

		return -1;
	}

	/// <summary>
	/// Scans the member table from record 1 and returns the first row matching both set ID and call
	/// ID, or -1. The change handlers write to whatever row number it returns.
	/// </summary>
	private int GetPhoneCallRecordByID(Types.Iprovider provider, int lngCallListSetID, int lngCallID)
	{

		int i = 0;
		Types.IdbItem objItem = provider.Items[((int)dsdbm_items_main.dsdbm_items_ZoneList_Zone_t)];

		for (i = 1; i <= objItem.RecordCount; i++) {
			if (lngCallListSetID == objItem.Fields["DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID"].get_ValueLong(i) && lngCallID == objItem.Fields["DSDBM_APCO_PHONE_CALL_STRING_ID"].get_ValueLong(i)) {
				return i;
			}
		}

		return -1;
	}


    public void OnPostReadProcessing(Types.Itier objTier)
    {
        // Labels are loaded by the base step before sorting, because the sort's second key is the
        // label field. After the sort, the view is loaded for the set ID of list record 1,
        // whatever the navigator holds.
        GetListAndMemberLabels(objTier.CurrentProvider);

        // Sort the entire member list by phone call list id, then the phone call label
        objTier.CurrentProvider.Items[((int)dsdbm_items_main.dsdbm_items_ZoneList_Zone_t)].SortValuesByField(new string[]{"DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID", "DSDBM_APCO_PHONE_CALLID_VFIELD_LABEL"});

        // TASK ELEMENT 1: On startup, create a virutal view on the first list

        GetVirtualPhoneCallIDView(objTier, objTier.CurrentProvider.get_Field("234.DSDBM_APCO_PHONE_CALLLIST_SET_ID").get_ValueLong(1));
    }

	/// <summary>
	/// Hands the address book's phone call ID and set ID field names and the phone call entry type
	/// to the base member check.
	/// </summary>
	public bool IsPhoneCallIdUsedByAddressBookEntry(Types.Itier tier, int phoneCallId, int phoneCallListId)
	{
		return IsMemberUsedByAddressBookEntries(tier, "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_ID", "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID", dsdbm_p25AddressBookEntry_t.dsdbm_abPhoneCallEntry_t, phoneCallId, phoneCallListId);
	}

	public bool IsPhoneCallListIdUsedByAddressBookEntries(Types.Itier tier, int phoneCallListId)
	{
		// Hands the address book's phone call set ID field name and the phone call entry type to
		// the base list check.
		return IsListUsedByAddressBookEntries(tier, "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID", dsdbm_p25AddressBookEntry_t.dsdbm_abPhoneCallEntry_t, phoneCallListId);
	}



}
}
