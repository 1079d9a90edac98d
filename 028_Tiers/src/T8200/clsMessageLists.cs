/*
 * Manages message lists and the message IDs that belong to them in the current data provider,
 * supplying ListBase with the item and field names it needs and handling add, delete, change,
 * navigate, validate, read and write events. The members of the list at the current position are
 * copied into a virtual message-ID table for grid display. Edits to that table are mirrored onto
 * membership records, which are located by list set ID and message ID together. Several methods
 * switch off the provider's UpdateUIOnFieldChange during bulk edits and restore the saved value
 * afterwards. The current list position is read from record 1 of the current-message-list field,
 * and record numbers in every loop start at 1.
 */
using System;
using System.Linq;
using Garteno.COMVectorClass1;
using Garteno.DataSchema;
using Microsoft.VisualBasic;
using Types;
using TerminalSupportSoftwareResources.Properties;

namespace Tiers.T8200
{
  /// <summary>
  /// Methods relating to the DSDBM_APCO_MESSAGELIST_SET_RECORD data object
  /// </summary>
  public class clsMessageLists : ListBase
  {
    /// <summary>
    /// Names the field whose record 1 holds the position of the currently shown list; the handlers
    /// below read it by the same name through get_Field.
    /// </summary>
    protected override string NavigatorField
    {
      get
      {
        return "DSDBM_APCO_CURRENT_MESSAGELIST_SET_RECORD";
      }
    }

    /// <summary>
    /// Item with one record per message list; OnPrewriteProcessing sorts it by ListIdField before
    /// writing.
    /// </summary>
    protected override dsdbm_items_main ListItem
    {
      get
      {
        return dsdbm_items_main.DSDBM_APCO_MESSAGELIST_SET_RECORD;
      }
    }

    /// <summary>
    /// Set ID of a list; membership records point back at their list by storing this same value in
    /// MemberListIdField.
    /// </summary>
    protected override string ListIdField
    {
      get
      {
        return "DSDBM_APCO_MESSAGELIST_SET_ID";
      }
    }

    protected override string ListLabelField
    {
      get
      {
        return "DSDBM_APCO_MESSAGE_LIST_VFIELD_LABEL";
      }
    }

    protected override string ListLabelPointerField
    {
      get
      {
        return "DSDBM_APCO_MESSAGELIST_SET_LABEL_POINTER";
      }
    }

    protected override dsdbm_alphaLabelType_t ListLabelType
    {
      get
      {
        return dsdbm_alphaLabelType_t.DSDBM_APCO_MESSAGE_LIST_SET_LIST_LABEL_CONFIGURATION_OPTION_0000;
      }
    }

    /// <summary>
    /// Membership item: one record per list set ID and message ID pair, across all lists at once.
    /// </summary>
    protected override dsdbm_items_main MembersItem
    {
      get
      {
        return dsdbm_items_main.DSDBM_APCO_MESSAGEID_MEMBER_SET_RECORD;
      }
    }

    /// <summary>
    /// Virtual item holding a working copy of the members of the current list only, shown in the
    /// DSDBM_APCO_VIRTUAL_MESSAGE_ID grid.
    /// </summary>
    protected override dsdbm_items_main MembersItemVirtual
    {
      get
      {
        return dsdbm_items_main.DSDBM_APCO_VIRTUAL_MESSAGE_ID_RECORD;
      }
    }

    protected override string MemberListIdField
    {
      get
      {
        return "DSDBM_APCO_MESSAGEID_MEMBER_SET_ID";
      }
    }

    protected override string MemberIdField
    {
      get
      {
        return "DSDBM_APCO_MESSAGE_ID";
      }
    }

    protected override string MemberLabelField
    {
      get
      {
        return "DSDBM_APCO_MESSAGEID_VFIELD_LABEL";
      }
    }

    protected override string MemberLabelPointerField
    {
      get
      {
        return "DSDBM_APCO_MESSAGEID_LABEL_POINTER";
      }
    }

    protected override dsdbm_alphaLabelType_t MemberLabelType
    {
      get
      {
        return dsdbm_alphaLabelType_t.DSDBM_APCO_MESSAGE_ID_MEMBER_SET_LIST_LABEL_CONFIGURATION_OPTION_0000;
      }
    }

    /// <summary>
    /// Network records name the list they use through this field; OnValidateDeleteMessageList
    /// refuses to delete a list while any network record carries its ID.
    /// </summary>
    protected override string NetworkListIdField
    {
      get
      {
        return "DSDBM_NETWORK_APCO_MESSAGEID_SET_ID";
      }
    }

    protected override string NetworkListPointerField
    {
      get
      {
        return "DSDBM_NETWORK_APCO_MESSAGEID_SET_POINTER";
      }
    }


    /// <summary>
    /// newValue is the record number of the list being moved to, not its ID. Because
    /// GetVirtualMessageIDView returns true on every path, this method refreshes the grid and
    /// returns true whenever it completes.
    /// </summary>
    public bool OnNavigateMessageLists(Itier objTier, int newValue)
    {
      dsdbm_items_main eDBM_ITEM;
      int lngMessageListSetID;
      bool OnNavigateMessageLists = false;
      IdbItem objItem;

      eDBM_ITEM = dsdbm_items_main.DSDBM_APCO_MESSAGELIST_SET_RECORD;
      objItem = objTier.CurrentProvider.Items[(int)eDBM_ITEM];
      lngMessageListSetID = System.Convert.ToInt32(objItem.Fields["DSDBM_APCO_MESSAGELIST_SET_ID"].get_ValueLong(newValue));


      // Get corresponding messageID members into Virtual Table
      if (GetVirtualMessageIDView(objTier, lngMessageListSetID))
      {
        objTier.Messenger.RefreshGridByUIID("DSDBM_APCO_VIRTUAL_MESSAGE_ID");
        OnNavigateMessageLists = true;
      }

      return OnNavigateMessageLists;
    }

    /// <summary>
    /// Runs after a new list record has been appended. It first writes the virtual table back into
    /// membership for the list still marked current. It then gives the new list a free ID and a
    /// unique label, adds one virtual row, and lets ProcessNewMessageID turn that row into the
    /// list's first member. The result is ProcessNewMessageID's result.
    /// </summary>
    public bool PostAddProcessingMessageList(Itier objTier, Iprovider provider, string GridID)
    {
      bool UniqueFlag = false;
      bool lngSavUF = false;
      bool Status = false;

      try
      {
        IdbItem objListMemberItem, objListItem;
        objListMemberItem = provider.Items[(int)dsdbm_items_main.DSDBM_APCO_VIRTUAL_MESSAGE_ID_RECORD];
        objListItem = provider.Items[(int)dsdbm_items_main.DSDBM_APCO_MESSAGELIST_SET_RECORD];

        lngSavUF = provider.UpdateUIOnFieldChange;
        // Status is set only after the flag has been saved, so the finally block restores a value
        // that was actually read.
        Status = true;
        provider.UpdateUIOnFieldChange = false;

        // Empty the message membership sets view if at all populated
        SetVirtualMessageListView(objTier);

        // Add new entry
        int lngRecordNr = objListItem.RecordCount;

        // Get a unique ID across the message lists
        int lngNewListID = objListItem.Fields["DSDBM_APCO_MESSAGELIST_SET_ID"].GetNextAvailableId(lngRecordNr);
        // The new list is taken to be the last record, so this relies on the add having appended
        // it at RecordCount.
        objListItem.Fields["DSDBM_APCO_MESSAGELIST_SET_ID"].set_ValueLong(lngRecordNr, lngNewListID);

        // Default the label to message count + adding testcount to ensure it does not exist
        string msg = Resources.MessageList_Tk0_;
        // The first candidate label formats only the ID. For example, with ID 4, if another list
        // already uses that label, count becomes 2 and the two-argument format of ID 4 and count 2
        // is tried next.
        string message = string.Format(msg, lngNewListID);
        int count = 1;

        // Each collision raises count, reformats the label and restarts the whole scan. The loop
        // ends after a pass finds no other record with the label; the new record itself is
        // skipped.
        do
        {
          UniqueFlag = false;
          for (int i = 1; i <= objListItem.RecordCount; i++)
          {
            if (i != lngRecordNr)
            {
              if (message == objListItem.Fields["DSDBM_APCO_MESSAGE_LIST_VFIELD_LABEL"].get_ValueString(i))
              {
                count += 1;

                msg = Resources.MessageList_Tk0__Tk1_;
                message = string.Format(msg, lngNewListID, count);
                UniqueFlag = true;
                break;
              }
            }
          }
        } while ((UniqueFlag == true));
        objListItem.Fields["DSDBM_APCO_MESSAGE_LIST_VFIELD_LABEL"].set_ValueString(lngRecordNr, message);

        // Add a corresponding member to the membership set
        int recordNum_New = objListMemberItem.AddRecord();

        // The virtual record number returned by AddRecord becomes the row that ProcessNewMessageID
        // fills in. The method returns false when no free member ID was available.
        return ProcessNewMessageID(provider, lngNewListID, recordNum_New, objTier);

      }
      finally
      {
        if (Status)
        {
          objTier.CurrentProvider.UpdateUIOnFieldChange = lngSavUF;
        }
      }
    }

    /// <summary>
    /// Runs after a virtual member row has been added. The last record of the item read through
    /// index 1202 is treated as the new row. recordNumber holds the current list's set ID, not a
    /// record number.
    /// </summary>
    public bool PostAddProcessingMessageID(Itier objTier, Iprovider Provider, string GridID)
    {
      int lngRecordNr = Provider.get_Field("DSDBM_APCO_CURRENT_MESSAGELIST_SET_RECORD").get_ValueLong(1);
      int recordNumber = Provider.Items[205].Fields["DSDBM_APCO_MESSAGELIST_SET_ID"].get_ValueLong(lngRecordNr);

      int newRecordNr = Provider.Items[1202].RecordCount;

      return ProcessNewMessageID(Provider, recordNumber, newRecordNr, objTier);
    }

    /// <summary>
    /// A new list needs room for both its own record and the first member that
    /// PostAddProcessingMessageList gives it, so both limits are checked. For example, with a list
    /// maximum of 16 and 16 lists already present, the second message is shown with "16" and the
    /// method returns false.
    /// </summary>
    public bool OnValidateAddMessageList(Itier objTier)
    {
      // Maximum number of records to be added
      string UnableToAddAnotherMessage;

      int lngMaxLim;

      // If number of records currently in message membership set is equal to or greater than the maximum number
      // allowed, abort the operation
      if ((objTier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_APCO_MESSAGEID_MEMBER_SET_RECORD].RecordCount >= objTier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_APCO_MESSAGEID_MEMBER_SET_RECORD].MaxRecords))
      {
        UnableToAddAnotherMessage = Resources.UnableToAddAnotherMessageListMaximumAcrossAllListsReached;
        // The maximum is passed as the message argument so the text can show it.
        objTier.Messenger.MsgBox(UnableToAddAnotherMessage, MsgBoxStyle.Exclamation, new[] {objTier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_APCO_MESSAGEID_MEMBER_SET_RECORD].MaxRecords.ToString()});
        return false;
      }

      // If number of messages is greater than number of lists
      lngMaxLim = objTier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_APCO_MESSAGELIST_SET_RECORD].MaxRecords;
      // The list count here is the set ID field's RecordCount, compared against the list item's
      // MaxRecords.
      if ((objTier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_APCO_MESSAGELIST_SET_RECORD].Fields["DSDBM_APCO_MESSAGELIST_SET_ID"].RecordCount >= lngMaxLim))
      {
        UnableToAddAnotherMessage = Resources.UnableToAddAnotherMessageListtheMaximumNumberOfMessageListsAllowedIs_Tk0_1;
        objTier.Messenger.MsgBox(UnableToAddAnotherMessage, MsgBoxStyle.Exclamation, new[] {lngMaxLim.ToString()});
        return false;
      }

      return true;
    }

    /// <summary>
    /// Blocks adding a member only when the membership count exactly equals its maximum. The
    /// maximum is shared by all lists, which the message reflects by naming members and lists.
    /// </summary>
    public bool OnValidateAddMessageID(Itier objTier)
    {
      Iprovider objProvider;
      objProvider = objTier.CurrentProvider;

      if ((objProvider.Items[(int)dsdbm_items_main.DSDBM_APCO_MESSAGEID_MEMBER_SET_RECORD].RecordCount == objProvider.Items[(int)dsdbm_items_main.DSDBM_APCO_MESSAGEID_MEMBER_SET_RECORD].MaxRecords))
      {
        String msg = string.Format(Resources.Info_MaximumNumber_Tk0_AllowedOverAll_Tk1_Is_Tk2_, Resources.MessageListMembers, Resources.MessageLists, Convert.ToString(objProvider.Items[(int)dsdbm_items_main.DSDBM_APCO_MESSAGEID_MEMBER_SET_RECORD].MaxRecords));
        objTier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation);
        return false;
      }
      return true;
    }

    /// <summary>
    /// Refuses when any network record uses the list's set ID. Otherwise it deletes all of the
    /// list's membership records, moves the view to a neighbouring list and reloads the virtual
    /// table from it. The list record itself is not deleted here; true reports that the deletion
    /// may proceed.
    /// </summary>
    public bool OnValidateDeleteMessageList(int lngRecordNr, Itier objTier)
    {
      int[] lngrecordNumberList = null;
      bool listUnusedFlag = true;
      bool retval = false;

      Iprovider objProvider;
      IdbItem objItem, objETSItem;

      // Get current set id
      objProvider = objTier.CurrentProvider;
      bool initialUpdateUIOnFieldChangeStatus = objProvider.UpdateUIOnFieldChange;
      objProvider.UpdateUIOnFieldChange = false;

      int lngSetID = objProvider.Items[(int)dsdbm_items_main.DSDBM_APCO_MESSAGELIST_SET_RECORD].Fields["DSDBM_APCO_MESSAGELIST_SET_ID"].get_ValueLong(lngRecordNr);

      objETSItem = objProvider.Items[(int)dsdbm_items_main.DSDBM_NETWORK_APCO];

      for (int i = 1; i <= objETSItem.RecordCount; i++)
      {
        // The flag is reassigned on every pass, but the loop breaks on the first match, so a used
        // list leaves it false.
        listUnusedFlag = (lngSetID != Convert.ToInt32(objETSItem.Fields["DSDBM_NETWORK_APCO_MESSAGEID_SET_ID"].get_ValueLong(i)));
        if (!listUnusedFlag)
        {
          objTier.Messenger.MsgBox(Resources.ThisMessageListIsBeingUsedByOneOrMoreChannelsYouMustRemoveAllReferencesToThisMessageListBeforeItCanBe, MsgBoxStyle.Exclamation);
          break;
        }
      }

      objItem = objProvider.Items[(int)dsdbm_items_main.DSDBM_APCO_MESSAGEID_MEMBER_SET_RECORD];
      // A list is deleted only if no network record points at its ID, so with zero network records
      // the flag stays true and the list is deleted.
      if (listUnusedFlag)
      {
        if (objItem.FindMatchesLong("DSDBM_APCO_MESSAGEID_MEMBER_SET_ID", lngSetID, ref lngrecordNumberList))
        {
          // Deleting from the highest record number down means no deletion can shift a number that
          // is still waiting in the list.
          foreach (int i in lngrecordNumberList.Reverse())
          {
            objItem.DeleteRecord(i);
          }
        }

          // Set the layout view to the next position
          int lngMessgeListSetCurrPos = Convert.ToInt32(objProvider.get_Field("1107.DSDBM_APCO_CURRENT_MESSAGELIST_SET_RECORD").get_ValueLong(1));
          // The list being deleted is still counted. For example, with 3 lists and position 3 the
          // view moves to 2, and with position 1 it moves to 2. The neighbour's ID is read before
          // the record is gone.
          int subRecordCount = objProvider.Items[(int)dsdbm_items_main.DSDBM_APCO_MESSAGELIST_SET_RECORD].RecordCount;
          if (lngMessgeListSetCurrPos == subRecordCount)
          {
            lngMessgeListSetCurrPos--;
          }
          else
          {
            lngMessgeListSetCurrPos++;
          }

          lngSetID = objProvider.Items[(int)dsdbm_items_main.DSDBM_APCO_MESSAGELIST_SET_RECORD].Fields["DSDBM_APCO_MESSAGELIST_SET_ID"].get_ValueLong(lngMessgeListSetCurrPos);

          GetVirtualMessageIDView(objTier, lngSetID);
          retval = true;
      }

      // The saved flag is restored whether or not the deletion was allowed.
      objProvider.UpdateUIOnFieldChange = initialUpdateUIOnFieldChangeStatus;
      return retval;

    }

    /// <summary>
    /// Removes the membership record that pairs the current list's ID with the message ID of
    /// virtual row lngRecordNr. It stops at the first match and returns true even when nothing
    /// matched.
    /// </summary>
    public bool OnValidateDeleteMessageID(int lngRecordNr, Itier objTier)
    {
      Iprovider objProvider;
      int lngMessageListSetID, lngMessageID;

      // Get corresponding record numbers
      // Get current message set list and message id
      objProvider = objTier.CurrentProvider;

      int lngMessageListSetPosition = Convert.ToInt32(objProvider.get_Field("DSDBM_APCO_CURRENT_MESSAGELIST_SET_RECORD").get_ValueLong(1));
      lngMessageListSetID = Convert.ToInt32(objProvider.get_Field("205.DSDBM_APCO_MESSAGELIST_SET_ID").get_ValueLong(lngMessageListSetPosition));
      lngMessageID = Convert.ToInt32(objProvider.get_Field("1202.DSDBM_APCO_VIRTUAL_MESSAGE_ID").get_ValueLong(lngRecordNr));

      // Loop through the message member set to get corresponding record nr of deleted record - Delete it
      for (int i = 1; i <= objProvider.Items[(int)dsdbm_items_main.DSDBM_APCO_MESSAGEID_MEMBER_SET_RECORD].RecordCount; i++)
      {
        // Both fields are read for every record, and a record matches only when both the list ID
        // and the message ID agree.
        int memberListId = Convert.ToInt32(objProvider.get_Field("206.DSDBM_APCO_MESSAGEID_MEMBER_SET_ID").get_ValueLong(i));
        int MessageId = Convert.ToInt32(objProvider.get_Field("206.DSDBM_APCO_MESSAGE_ID").get_ValueLong(i));
        if (lngMessageListSetID == memberListId && lngMessageID == MessageId)
        {
          objProvider.Items[(int)dsdbm_items_main.DSDBM_APCO_MESSAGEID_MEMBER_SET_RECORD].DeleteRecord(i);
          break;
        }
      }

      return true;
    }
    
    /// <summary>
    /// Sorts membership by list ID and then message ID, and rebuilds the virtual table so the grid
    /// shows the current list's members in that order. It always returns true.
    /// </summary>
    public bool OnValidateForm(Itier objTier)
    {
      Iprovider objProvider;

      // Get corresponding set ID
      objProvider = objTier.CurrentProvider;

      // Sort by set and message ID
      objProvider.Items[(int)dsdbm_items_main.DSDBM_APCO_MESSAGEID_MEMBER_SET_RECORD].SortValuesByField("DSDBM_APCO_MESSAGEID_MEMBER_SET_ID", "DSDBM_APCO_MESSAGE_ID");

      // Get new current layout view
      int lngMessageListSetPosition = Convert.ToInt32(objProvider.get_Field("1107.DSDBM_APCO_CURRENT_MESSAGELIST_SET_RECORD").get_ValueLong(1));
      int MessageListSetId = Convert.ToInt32(objProvider.Items[(int)dsdbm_items_main.DSDBM_APCO_MESSAGELIST_SET_RECORD].Fields["DSDBM_APCO_MESSAGELIST_SET_ID"].get_ValueLong(lngMessageListSetPosition));
      GetVirtualMessageIDView(objTier, MessageListSetId);

      return true;
    }

    // Procedures
    public void OnPrewriteProcessing(Itier tier)
    {
      // Sort records by Id to ensure they are all in the right place in the partition
      tier.CurrentProvider.Items[(int)this.ListItem].SortValuesByField(ListIdField);

      // Set corresponding labels
      SetListAndMemberLabels(tier);
    }

    /// <summary>
    /// Writes the virtual table back. When it has rows and the current list ID exists, all
    /// membership records of that list are replaced by the virtual rows, resorted, and then the
    /// virtual table is cleared. An empty virtual table leaves membership untouched. The grid is
    /// refreshed in both cases.
    /// </summary>
    private void SetVirtualMessageListView(Itier objTier)
    {
      bool initialUpdateUIOnFieldChangeStatus = objTier.CurrentProvider.UpdateUIOnFieldChange;
      objTier.CurrentProvider.UpdateUIOnFieldChange = false;

      Iprovider objProvider;
      objProvider = objTier.CurrentProvider;

      // Get current message set and message ID
      int lngMessageListSetPosition = Convert.ToInt32(objProvider.get_Field("1107.DSDBM_APCO_CURRENT_MESSAGELIST_SET_RECORD").get_ValueLong(1));
      int lngMessageListSetID = Convert.ToInt32(objProvider.get_Field("205.DSDBM_APCO_MESSAGELIST_SET_ID").get_ValueLong(lngMessageListSetPosition));

      // Add to the membership set  from the virtual record if not empty
      if (objProvider.Items[(int)dsdbm_items_main.DSDBM_APCO_VIRTUAL_MESSAGE_ID_RECORD].RecordCount > 0)
      {
        // Delete the existing membership list
        if (GetMessageListRecordByID(objTier.CurrentProvider, lngMessageListSetID) != -1)
        {
          objProvider.Items[(int)dsdbm_items_main.DSDBM_APCO_MESSAGEID_MEMBER_SET_RECORD].EmptyItemByFilterLong("DSDBM_APCO_MESSAGEID_MEMBER_SET_ID", lngMessageListSetID, true);

          // Add to the membership list
          for (int i = 1; i <= objProvider.Items[(int)dsdbm_items_main.DSDBM_APCO_VIRTUAL_MESSAGE_ID_RECORD].RecordCount; i++)
          {
            // Each virtual row becomes one new membership record carrying its message ID, the
            // current list ID and its label.
            int lngNewRecordNr = objProvider.Items[(int)dsdbm_items_main.DSDBM_APCO_MESSAGEID_MEMBER_SET_RECORD].AddRecordWithoutDefaults();
            objProvider.get_Field("206.DSDBM_APCO_MESSAGE_ID").set_ValueLong(lngNewRecordNr, objProvider.get_Field("1202.DSDBM_APCO_VIRTUAL_MESSAGE_ID").get_ValueLong(i));
            objProvider.get_Field("206.DSDBM_APCO_MESSAGEID_MEMBER_SET_ID").set_ValueLong(lngNewRecordNr, lngMessageListSetID);
            objProvider.get_Field("206.DSDBM_APCO_MESSAGEID_VFIELD_LABEL").set_ValueString(lngNewRecordNr, objProvider.get_Field("1202.DSDBM_APCO_VIRTUAL_MESSAGEID_LABEL").get_ValueString(i));
          }

          // Resorting keeps each list's members grouped by set ID and in message ID order.
          objProvider.Items[(int)dsdbm_items_main.DSDBM_APCO_MESSAGEID_MEMBER_SET_RECORD].SortValuesByField("DSDBM_APCO_MESSAGEID_MEMBER_SET_ID", "DSDBM_APCO_MESSAGE_ID");
        }
        // The virtual rows are cleared whenever there were any, including when the list ID was not
        // found among the lists.
        objProvider.ClearItemValues((int)dsdbm_items_main.DSDBM_APCO_VIRTUAL_MESSAGE_ID_RECORD, true);
      }

      objTier.CurrentProvider.UpdateUIOnFieldChange = initialUpdateUIOnFieldChangeStatus;
      objTier.Messenger.RefreshGridByUIID("DSDBM_APCO_VIRTUAL_MESSAGE_ID");
    }

    /// <summary>
    /// Clears the virtual table, then copies the message ID and label of every membership record
    /// with the given set ID, in membership order. An ID with no members leaves the table empty. It
    /// always returns true.
    /// </summary>
    private bool GetVirtualMessageIDView(Itier objTier, int lngMessageListSetID)
    {
      int[] lngrecordNumberList = null;
      bool initialUpdateUIOnFieldChangeStatus = objTier.CurrentProvider.UpdateUIOnFieldChange;
      objTier.CurrentProvider.UpdateUIOnFieldChange = false;
      Iprovider objProvider;
      objProvider = objTier.CurrentProvider;
      objTier.CurrentProvider.ClearItemValues((int) dsdbm_items_main.DSDBM_APCO_VIRTUAL_MESSAGE_ID_RECORD, true);
      // Link to the message membership set

      if (objProvider.Items[(int)dsdbm_items_main.DSDBM_APCO_MESSAGEID_MEMBER_SET_RECORD].FindMatchesLong("DSDBM_APCO_MESSAGEID_MEMBER_SET_ID", lngMessageListSetID, ref lngrecordNumberList))
      {
        foreach (int lngRecordNr in lngrecordNumberList)
        {

          int lngNewRecordNr = objProvider.Items[(int)dsdbm_items_main.DSDBM_APCO_VIRTUAL_MESSAGE_ID_RECORD].AddRecordWithoutDefaults();
          objProvider.get_Field("1202.DSDBM_APCO_VIRTUAL_MESSAGE_ID").set_ValueLong(lngNewRecordNr, objProvider.get_Field("206.DSDBM_APCO_MESSAGE_ID").get_ValueLong(lngRecordNr));
          objProvider.get_Field("1202.DSDBM_APCO_VIRTUAL_MESSAGEID_LABEL").set_ValueString(lngNewRecordNr, objProvider.get_Field("206.DSDBM_APCO_MESSAGEID_VFIELD_LABEL").get_ValueString(lngRecordNr));
        }
      }

      // The flag is forced on for the refresh and then set back to the value saved on entry.
      objTier.CurrentProvider.UpdateUIOnFieldChange = true;
      objTier.Messenger.RefreshGridByUIID("DSDBM_APCO_VIRTUAL_MESSAGE_ID");
      objTier.CurrentProvider.UpdateUIOnFieldChange = initialUpdateUIOnFieldChangeStatus;
      return true;
    }

    /// <summary>
    /// Rejects a label equal to any other list's label once leading and trailing spaces are
    /// trimmed; the comparison is case-sensitive. The edited record is skipped so it can keep its
    /// own label.
    /// </summary>
    public bool OnChangeMessageListLabel(Itier objTier, string value, int lngRecordNr)
    {
      Iprovider objProvider;
      IdbItem objListItem;

      objProvider = objTier.CurrentProvider;
      objListItem = objProvider.Items[(int)dsdbm_items_main.DSDBM_APCO_MESSAGELIST_SET_RECORD];

      for (int i = 1; i <= objListItem.RecordCount; i++)
      {
        if (i != lngRecordNr)
        {
          if (Strings.Trim(value) == Strings.Trim(objListItem.Fields["DSDBM_APCO_MESSAGE_LIST_VFIELD_LABEL"].get_ValueString(i)))
          {
            objTier.Messenger.MsgBox(Resources.ThisLabelAlreadyExistsForAMessageListChooseAnotherLabel, MsgBoxStyle.Exclamation);
            return false;
          }
        }
      }
      return true;
    }

    // Abstract method order of sorting by messages members label value
    internal override bool ShouldSortMembersByLabel(Iprovider provider)
    {
      IdbItem eConfigItem;
      int eConfigSortOption;

      eConfigItem = provider.Items[(int)dsdbm_items_main.DSDBM_GLOBAL];
      // The sort option is read from record 1 of the global item.
      eConfigSortOption = Convert.ToInt32(eConfigItem["DSDBM_GLOBAL_MESSAGE_LIST_SORT_BY_ID"].get_ValueLong(1));

      // Members are sorted by label only when the global sort option is the label option.
      if (eConfigSortOption == (int)eDSDBM_ALIST_SORT_OPT.eEnhanced_el_Label)
      {
        return true;
      }
      else
      {
        return false;
      }
    }

    /// <summary>
    /// An unchanged ID is accepted at once. Otherwise the change is rejected if the current list
    /// already has a member with the new ID. If not, the membership record holding the old ID is
    /// given the new one and membership is resorted. The virtual row itself is not written here.
    /// </summary>
    public bool OnChangeMessageID(Itier objTier, int value, int lngRecordNr)
    {
      bool retval = false;

      int lngMessageID = Convert.ToInt32(value);
      int currMessageID = Convert.ToInt32(objTier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_APCO_VIRTUAL_MESSAGE_ID_RECORD].Fields["DSDBM_APCO_VIRTUAL_MESSAGE_ID"].get_ValueLong(lngRecordNr));

      if (lngMessageID == currMessageID)
      {
        retval = true;
      }
      else
      {

        // Check if member exists already
        Iprovider objProvider;
        IdbItem objMessageMemberItem, objMessageListItem;

        objProvider = objTier.CurrentProvider;
        objMessageMemberItem = objProvider.Items[(int)dsdbm_items_main.DSDBM_APCO_MESSAGEID_MEMBER_SET_RECORD];
        objMessageListItem = objProvider.Items[(int)dsdbm_items_main.DSDBM_APCO_MESSAGELIST_SET_RECORD];

        int lngMessageListSetPosition = Convert.ToInt32(objProvider.get_Field("DSDBM_APCO_CURRENT_MESSAGELIST_SET_RECORD").get_ValueLong(1));
        int lngMessageListSetID = Convert.ToInt32(objMessageListItem.Fields["DSDBM_APCO_MESSAGELIST_SET_ID"].get_ValueLong(lngMessageListSetPosition));

        bool dupFlagExist = false;
        for (int i = 1; i <= objMessageMemberItem.RecordCount; i++)
        {
          // Uses the non-short-circuit & on two bools, which gives the same result as &&. The scan
          // continues to the end instead of stopping at the first duplicate.
          if ((lngMessageListSetID == objMessageMemberItem.Fields["DSDBM_APCO_MESSAGEID_MEMBER_SET_ID"].get_ValueLong(i)) & (lngMessageID == objMessageMemberItem.Fields["DSDBM_APCO_MESSAGE_ID"].get_ValueLong(i)))
          {
            dupFlagExist = true;
          }
        }

        if (dupFlagExist)
        {
          objTier.Messenger.MsgBox(Resources.ThisIdAlreadyExistsForAMessageListMemberPleaseChooseAnotherId, MsgBoxStyle.Exclamation);
        }
        else
        {
          // Change entry matching the last value (message record number)
          int newRecordNr = GetMessageRecordByID(objTier.CurrentProvider, lngMessageListSetID, currMessageID);

          objMessageMemberItem.Fields["DSDBM_APCO_MESSAGE_ID"].set_ValueLong(newRecordNr, lngMessageID);

          // Need to find corresponding record from current list set id
          objProvider.Items[(int)dsdbm_items_main.DSDBM_APCO_MESSAGEID_MEMBER_SET_RECORD].SortValuesByField("DSDBM_APCO_MESSAGEID_MEMBER_SET_ID", "DSDBM_APCO_MESSAGE_ID");
          retval = true;
        }
      }

      return retval;
    }

    /// <summary>
    /// Label uniqueness is checked only among the virtual rows, which hold the current list, so two
    /// lists may share a member label. The accepted label is then copied to the matching membership
    /// record.
    /// </summary>
    public bool OnChangeMessageIDLabel(Itier objTier, string value, int lngRecordNr)
    {

      // Check if label already exists, if same as current record return
      Iprovider objProvider;

      objProvider = objTier.CurrentProvider;
      int i;
      for (i = 1; i <= objProvider.Items[(int)dsdbm_items_main.DSDBM_APCO_VIRTUAL_MESSAGE_ID_RECORD].RecordCount; i++)
      {
        if (i != lngRecordNr)
        {
          if (Strings.Trim(value) == Strings.Trim(objProvider.get_Field("1202.DSDBM_APCO_VIRTUAL_MESSAGEID_LABEL").get_ValueString(i)))
          {
            objTier.Messenger.MsgBox(Resources.ThisLabelAlreadyExistsWithinThisMessageListChooseAnotherLabel, MsgBoxStyle.Exclamation);
            return false;
          }
        }
      }

      int lngMessageListSetPosition = Convert.ToInt32(objProvider.get_Field("1107.DSDBM_APCO_CURRENT_MESSAGELIST_SET_RECORD").get_ValueLong(1));
      int lngMessageListSetID = Convert.ToInt32(objProvider.get_Field("205.DSDBM_APCO_MESSAGELIST_SET_ID").get_ValueLong(lngMessageListSetPosition));
      int lngMessageID = Convert.ToInt32(objProvider.get_Field("1202.DSDBM_APCO_VIRTUAL_MESSAGE_ID").get_ValueLong(lngRecordNr));

      // Need to find corresponding record from current list set id
      int newRecordNr = GetMessageRecordByID(objTier.CurrentProvider, lngMessageListSetID, lngMessageID);

      objProvider.get_Field("206.DSDBM_APCO_MESSAGEID_VFIELD_LABEL").set_ValueString(newRecordNr, value);
      return true;
    }

    /// <summary>
    /// Gives virtual row lngRecordNr a free message ID and a unique "Message" label, then adds a
    /// matching membership record for the given list and resorts membership. It returns false and
    /// writes nothing when GetNextAvailableId returns a negative value.
    /// </summary>
    private bool ProcessNewMessageID(Iprovider provider, int lngMessageListSetID, int lngRecordNr, Itier objTier)
    {
      bool UniqueFlag = false;
      bool Status = false;
      IdbItem lngListMemberItem;
      IdbItem lngListMemberItemAssoc;

      lngListMemberItem = provider.Items[(int)dsdbm_items_main.DSDBM_APCO_VIRTUAL_MESSAGE_ID_RECORD];
      lngListMemberItemAssoc = provider.Items[(int)dsdbm_items_main.DSDBM_APCO_MESSAGEID_MEMBER_SET_RECORD];

      // Add a new member, get a unique ID across this list
      int lngNewMessageListMemberID = lngListMemberItem.Fields["DSDBM_APCO_VIRTUAL_MESSAGE_ID"].GetNextAvailableId(lngRecordNr);

      if ((lngNewMessageListMemberID > -1))
      {
        // Label
        string msg = Resources.Message_Tk0_;
        string message = string.Format(msg, lngNewMessageListMemberID);

        // Check gives max aggregate of message label count + list label count
        int count = 1;

        do
        {
          UniqueFlag = false;
          // Uniqueness is checked only against the virtual rows, with the same
          // restart-on-collision scheme and count numbering as the list labels in
          // PostAddProcessingMessageList.
          for (int i = 1; i <= provider.Items[(int)dsdbm_items_main.DSDBM_APCO_VIRTUAL_MESSAGE_ID_RECORD].RecordCount; i++)
          {
            if (i != lngRecordNr)
            {
              if (message == lngListMemberItem.Fields["DSDBM_APCO_VIRTUAL_MESSAGEID_LABEL"].get_ValueString(i))
              {
                count += 1;

                msg = Resources.Message_Tk0__Tk1_;
                message = string.Format(msg, lngNewMessageListMemberID, count);
                UniqueFlag = true;
                break;
              }
            }
          }
        } while ((UniqueFlag == true));

        // Update item with new data
        lngListMemberItem.Fields["DSDBM_APCO_VIRTUAL_MESSAGE_ID"].set_ValueLong(lngRecordNr, lngNewMessageListMemberID);
        lngListMemberItem.Fields["DSDBM_APCO_VIRTUAL_MESSAGEID_LABEL"].set_ValueString(lngRecordNr, message);

        // Add to membership set as well
        int lngNewRecordNr = lngListMemberItemAssoc.AddRecord();

        lngListMemberItemAssoc.Fields["DSDBM_APCO_MESSAGE_ID"].set_ValueLong(lngNewRecordNr, lngNewMessageListMemberID);
        lngListMemberItemAssoc.Fields["DSDBM_APCO_MESSAGEID_MEMBER_SET_ID"].set_ValueLong(lngNewRecordNr, lngMessageListSetID);
        lngListMemberItemAssoc.Fields["DSDBM_APCO_MESSAGEID_VFIELD_LABEL"].set_ValueString(lngNewRecordNr, message);
        // The new member's label pointer starts at -1.
        lngListMemberItemAssoc.Fields["DSDBM_APCO_MESSAGEID_LABEL_POINTER"].set_ValueLong(lngNewRecordNr, -1);
        provider.Items[(int)dsdbm_items_main.DSDBM_APCO_MESSAGEID_MEMBER_SET_RECORD].SortValuesByField("DSDBM_APCO_MESSAGEID_MEMBER_SET_ID", "DSDBM_APCO_MESSAGE_ID");
        Status = true;
      }
      return Status;
    }

    /// <summary>
    /// Linear search that returns the first list record number with the given set ID, or -1 when
    /// none matches.
    /// </summary>
    private int GetMessageListRecordByID(Iprovider provider, int lngMessageListSetID)
    {
      IdbItem objListItem;

      objListItem = provider.Items[(int)dsdbm_items_main.DSDBM_APCO_MESSAGELIST_SET_RECORD];
      for (int lngRecordNr = 1; lngRecordNr <= objListItem.RecordCount; lngRecordNr++) 
      {
        if (lngMessageListSetID == objListItem.Fields["DSDBM_APCO_MESSAGELIST_SET_ID"].get_ValueLong(lngRecordNr))
        {
          return lngRecordNr;
        }
      }
      return -1;
    }

    /// <summary>
    /// Returns the first membership record number matching both the list ID and the message ID, or
    /// -1 when none matches.
    /// </summary>
    private int GetMessageRecordByID(Iprovider provider, int lngMessageListSetID, int lngMessageID)
    {
      IdbItem objItem;

      objItem = provider.Items[(int)dsdbm_items_main.DSDBM_APCO_MESSAGEID_MEMBER_SET_RECORD];

      for (int lngRecordNr = 1; lngRecordNr <= objItem.RecordCount; lngRecordNr++)
      {
        if ((lngMessageListSetID == objItem.Fields["DSDBM_APCO_MESSAGEID_MEMBER_SET_ID"].get_ValueLong(lngRecordNr)) & (lngMessageID == objItem.Fields["DSDBM_APCO_MESSAGE_ID"].get_ValueLong(lngRecordNr)))
        {
          return lngRecordNr;
        }
      }
      return -1;
    }

    /// <summary>
    /// After reading, the list and member labels are loaded first, then the virtual table is filled
    /// with the members of the list in record 1.
    /// </summary>
    public void OnPostReadProcessing(Itier objTier)
    {
     // Get list and member labels
     GetListAndMemberLabels(objTier.CurrentProvider);

     //Link to the message membership set
     GetVirtualMessageIDView(objTier, Convert.ToInt32(objTier.CurrentProvider.get_Field("205.DSDBM_APCO_MESSAGELIST_SET_ID").get_ValueLong(1)));
    }
  }
}
