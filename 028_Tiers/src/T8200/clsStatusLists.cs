/*
 * Manages status lists and their member status ids in a provider's item tables: list set records,
 * one item that holds the members of every list, a working view that holds the members of one
 * list, and networks that refer to a list by its id. Navigating to a list, or reading data,
 * refills the working view by copying the matching members out of the all-lists item. A member
 * added in the view is written into both items, and form validation copies the view back over that
 * list's records in the all-lists item. Add, change and delete handlers check record limits,
 * unique labels and ids, network references and lone worker use; they show a message box and
 * return false to refuse. Bulk edits switch UpdateUIOnFieldChange off and put the earlier value
 * back afterwards.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using ComVectorLib1;
using Garteno.DataSchema;
using Garteno.Utilities;
using TerminalSupportSoftwareResources.Properties;
using Types;
using MsgBoxStyle = Microsoft.VisualBasic.MsgBoxStyle;
using Strings = Microsoft.VisualBasic.Strings;
using Torso = Garteno.DataSchema.Torso;

namespace Tiers.T8200
{
    /// <summary>
    /// Status list handling built on ListBase; the property overrides give the base class this list
    /// kind's item numbers, field names and label types, and the public methods are the event
    /// handlers for the status list screens.
    /// </summary>
    public class clsStatusLists : ListBase
    {
        #region Properties

        /// <summary>
        /// Each override below returns a fixed name or item number; several of the same names also
        /// appear as string literals in the methods further down, so a rename has to be made in
        /// both places.
        /// </summary>
        protected override string NavigatorField
        {
            get { return "DSDBM_CURRENT_STATUSLIST_SET_RECORD"; }
        }

        protected override dsdbm_items_main ListItem
        {
            get { return dsdbm_items_main.STATUS_LIST_SET; }
        }

        protected override string ListIdField
        {
            get { return "DSDBM_STATUSLIST_SET_ID"; }
        }

        protected override string ListLabelField
        {
            get { return "DSDBM_STATUS_LIST_VFIELD_LABEL"; }
        }

        protected override string ListLabelPointerField
        {
            get { return "DSDBM_STATUSLIST_SET_LABEL_POINTER"; }
        }

        protected override dsdbm_alphaLabelType_t ListLabelType
        {
            get { return dsdbm_alphaLabelType_t.dsdbm_statuslist_set_label; }
        }

        protected override dsdbm_items_main MembersItem
        {
            get { return dsdbm_items_main.STATUS_ID; }
        }

        /// <summary>
        /// The per-list working view of members, as opposed to MembersItem, which holds the members
        /// of every list; SetVirtualStatusListView copies the first back into the second.
        /// </summary>
        protected override dsdbm_items_main MembersItemVirtual
        {
            get { return dsdbm_items_main.memberStatusId; }
        }

        protected override string MemberListIdField
        {
            get { return "DSDBM_STATUSID_MEMBER_SET_ID"; }
        }

        protected override string MemberIdField
        {
            get { return "DSDBM_STATUS_ID"; }
        }

        protected override string MemberLabelField
        {
            get { return "DSDBM_STATUSID_VFIELD_LABEL"; }
        }

        protected override string MemberLabelPointerField
        {
            get { return "DSDBM_STATUSID_LABEL_POINTER"; }
        }

        protected override dsdbm_alphaLabelType_t MemberLabelType
        {
            get { return dsdbm_alphaLabelType_t.dsdbm_statuslist_set_member_label; }
        }

        protected override string NetworkListIdField
        {
            get { return "DSDBM_NETWORK_STATUSID_SET_ID"; }
        }

        protected override string NetworkListPointerField
        {
            get { return "DSDBM_NETWORK_STATUSID_SET_POINTER"; }
        }

        protected override dsdbm_items_main NetworkItem
        {
            get { return dsdbm_items_main.NETWORK; }
        }

        #endregion

        /// <summary>
        /// Gets the status list set id of the channel's network, or -1 when the channel's network
        /// id has no matching profile record.
        /// </summary>
        public int GetStatusListSetIDForChannel(Itier objTier, int lngChannelRecordNr, bool blnAllZones)
        {
            // If all zones is true uses the "All Channels" table itemnumber
            // otherwise uses the "Current Zone Channels" tableitem number
            int tablenum = blnAllZones
                               ? (int) dsdbm_items_main.CHANNEL_ALL
                               : (int) dsdbm_items_main.CHANNEL_SINGLE;

            // The channel record only holds a network id, so it is resolved to a network record
            // number before the network's list id can be read.
            int networkid = objTier.CurrentProvider.Items[tablenum].Fields["ChannelNetworkIdUI"].
                ValueLong[lngChannelRecordNr];

            int networkRec =
                TierSupport.gobjLocalTier.ChannelProfiles.GetProfileRecordNrByID(objTier.CurrentProvider, networkid);
            if (networkRec != -1)
            {
                // Reads the list id from the network record that was found, not from the channel
                // record.
                return objTier.CurrentProvider.Field("DSDBM_NETWORK_STATUSID_SET_ID").ValueLong[networkRec];
            }

            return -1;
        }

        /// <summary>
        /// varValue is the record number of the list navigated to, not its id; the id is read from
        /// that record and the member view is rebuilt for it.
        /// </summary>
        public void OnNavigateStatusLists(Itier objTier, object varValue)
        {
            int lngListRecNum = Convert.ToInt32(varValue);

            int statusListSetID =
                objTier.CurrentProvider.Items[(int) dsdbm_items_main.STATUS_LIST_SET].
                    Fields["DSDBM_STATUSLIST_SET_ID"].ValueLong[lngListRecNum];

            //// Update the status ids to only display ids for this list
            GetVirtualStatusIDView(objTier, statusListSetID);
        }

        /// <summary>
        /// Runs after a list record has been added: gives the newest list record a free id and a
        /// unique label, and adds one member record in the all-lists item that carries the new id.
        /// Always returns true unless an exception is thrown.
        /// </summary>
        public bool PostAddProcessingStatusList(Itier objTier, Iprovider provider, string GridID)
        {
            bool updateUI = false;
            bool restoreUpdate = false;

            try
            {
                // Get a copy of the 'set member' item array and the list (parent) array
                IdbItem memberItem = provider.Items[(int) dsdbm_items_main.STATUS_ID];
                IdbItem listItem = provider.Items[(int) dsdbm_items_main.STATUS_LIST_SET];
                // The previous UI update setting is captured before restoreUpdate becomes true, so
                // the finally block only writes back a value that was actually read.
                updateUI = provider.UpdateUIOnFieldChange;
                restoreUpdate = true;
                provider.UpdateUIOnFieldChange = false;
                int freeID;
                // The newly added list is taken to be the last record, so its record number equals
                // the record count.
                int new_id = listItem.RecordCount;
                // The free id is searched for relative to the new record, which is excluded from
                // the search.
                freeID = listItem["DSDBM_STATUSLIST_SET_ID"].GetNextAvailableId(new_id, -1, null);
                listItem.Fields["DSDBM_STATUSLIST_SET_ID"].ValueLong[new_id] = freeID;

                // Add an ID onto the end of the label so that it is unique        
                string label = Resources.StatusList_Tk0_;
                // Starts with the one-placeholder label that holds the id. If that text is already
                // used, count goes to 2 and the two-placeholder form is filled with the id and 2.
                // If that is taken as well, count goes to 3, and so on, until no other record
                // matches.
                string newLabel = string.Format(label, freeID);
                int count = 1;
                bool restart;
                //make sure the label is not a duplicate
                do
                {
                    restart = false;
                    // The scan restarts from record 1 after each rename, because a new candidate
                    // label may match a record that was already checked.
                    for (int i = 1; i <= listItem.RecordCount; i++)
                    {
                        if (i == new_id) continue;
                        if (newLabel != listItem.Fields["DSDBM_STATUS_LIST_VFIELD_LABEL"].ValueString[i]) continue;

                        //it is a duplicate so make a new label and restart check
                        count++;
                        label = Resources.StatusList_Tk0__Tk1_;
                        newLabel = string.Format(label, freeID, count);
                        restart = true;
                        break;
                    }
                } while (restart);
                listItem.Fields["DSDBM_STATUS_LIST_VFIELD_LABEL"].ValueString[new_id] = newLabel;

                // Add the set number into the new set member item record
                int rec_nr = memberItem.AddRecord();
                memberItem.Fields["DSDBM_STATUSID_MEMBER_SET_ID"].ValueLong[rec_nr] = freeID;
                return true;
            }
            finally
            {
                if (restoreUpdate)
                {
                    // Restores the setting on objTier.CurrentProvider, not on the provider
                    // parameter that was changed above.
                    objTier.CurrentProvider.UpdateUIOnFieldChange = updateUI;
                }
            }
        }

        /// <summary>
        /// Runs after a row has been added to the member view: takes the list shown by the
        /// navigator and the last view record, and hands both to ProcessNewStatusID, whose result
        /// it returns.
        /// </summary>
        public bool PostAddProcessingStatusID(Itier objTier, Iprovider Provider, string GridID)
        {
            // The current list record number is stored in record 1 of the navigator field.
            int lngPrimaryRec = Provider.Field("DSDBM_CURRENT_STATUSLIST_SET_RECORD").ValueLong[1];

            var statusListSetId =
                Provider.Items[(int) dsdbm_items_main.STATUS_LIST_SET].Fields["DSDBM_STATUSLIST_SET_ID"].
                    ValueLong[lngPrimaryRec];

            int addedRecordNumber = Provider.Items[(int) dsdbm_items_main.memberStatusId].RecordCount;

            return ProcessNewStatusID(Provider, statusListSetId, addedRecordNumber, objTier);
        }

        /// <summary>
        /// Refuses a new list when the all-lists member item is full, because each new list also
        /// adds a member record there. It also refuses when the list item has reached its maximum.
        /// Either message is filled with the maximum that was hit.
        /// </summary>
        public bool OnValidateAddStatusList(Itier tier)
        {
            // Ensure that the maximum spec record number has not been reached
            if (tier.CurrentProvider.Items[(int) dsdbm_items_main.STATUS_ID].RecordCount >=
                tier.CurrentProvider.Items[(int) dsdbm_items_main.STATUS_ID].MaxRecords)
            {
                string msgStr = Resources.UnableToAddAnotherStatusListMaximumAcrossAllListsReached;
                tier.Messenger.MsgBox(msgStr, MsgBoxStyle.Exclamation,
                                      tier.CurrentProvider.Items[(int) dsdbm_items_main.STATUS_ID].MaxRecords.
                                          ToString());
                return false;
            }

            int maxNum = tier.CurrentProvider.Items[(int) dsdbm_items_main.STATUS_LIST_SET].MaxRecords;
            if (tier.CurrentProvider.Items[(int) dsdbm_items_main.STATUS_LIST_SET].
                Fields["DSDBM_STATUSLIST_SET_ID"].RecordCount >= maxNum)
            {
                string msgStr =
                    Resources.
                        UnableToAddAnotherStatusListtheMaximumNumberOfStatusListsAllowedIs_Tk0_1;
                tier.Messenger.MsgBox(msgStr, MsgBoxStyle.Exclamation, Convert.ToString(maxNum));

                return false;
            }
            return true;
        }

        /// <summary>
        /// Refuses a new member when the member count across all lists equals the member item's
        /// maximum.
        /// </summary>
        public bool OnValidateAddStatusID(Itier objTier)
        {
            Iprovider provider = objTier.CurrentProvider;

            // Determine whether the max record number of Status id has been reached
            if (provider.Items[(int) dsdbm_items_main.STATUS_ID].RecordCount ==
                provider.Items[(int) dsdbm_items_main.STATUS_ID].MaxRecords)
            {
                string maxIdReachedMsg;
                maxIdReachedMsg = string.Format(Resources.Info_MaximumNumber_Tk0_AllowedOverAll_Tk1_Is_Tk2_,
                                                       Resources.StatusListMembers,
                                                       Resources.StatusLists,
                                                       Convert.ToString(
                                                           provider.Items[(int) dsdbm_items_main.STATUS_ID].MaxRecords));

                objTier.Messenger.MsgBox(maxIdReachedMsg, MsgBoxStyle.Exclamation);
                return false;
            }
            return true;
        }

        /// <summary>
        /// Returns true, letting the list be deleted, only when the scan of networks ends with
        /// sameSetNum true. In that case the list's members are purged and the member view is
        /// rebuilt for a neighbouring list first.
        /// </summary>
        public bool OnValidateDeleteStatusList(int lngRecordNr, Itier objTier)
        {
            bool sameSetNum = false;
            bool doDelete = false;

            Iprovider provider = objTier.CurrentProvider;
            bool lastUpdate = provider.UpdateUIOnFieldChange;
            provider.UpdateUIOnFieldChange = false;

            // Find out what set number the user is deleting
            int statusListSetId =
                provider.Items[(int) dsdbm_items_main.STATUS_LIST_SET].Fields["DSDBM_STATUSLIST_SET_ID"].ValueLong[
                    lngRecordNr];

            IdbItem networks = provider.Items[(int) dsdbm_items_main.NETWORK];

            // Loop through all networks to see if any are referencing the status list
            for (int i = 1; i <= networks.RecordCount; i++)
            {
                // sameSetNum is true when this network points at a different list; the first
                // network that points at the list being deleted stops the scan with a message and
                // leaves sameSetNum false.
                sameSetNum = statusListSetId != networks.Fields["DSDBM_NETWORK_STATUSID_SET_ID"].ValueLong[i];

                if (!sameSetNum)
                {
                    objTier.Messenger.MsgBox(Resources.ThisStatusListIsBeingUsedByOneOrMoreChannelsYouMustRemoveAllReferencesToThisStatusListBeforeItCanBeDe,
                                             MsgBoxStyle.Exclamation);

                    break;
                }
            }

            // If not found in a channel name then find it in the member set, if found then purge it
            if (sameSetNum)
            {
                // Removes every member record of the deleted list from the all-lists item.
                provider.Items[(int) dsdbm_items_main.STATUS_ID].EmptyItemByFilterLong(
                    "DSDBM_STATUSID_MEMBER_SET_ID",
                    statusListSetId, true);

                int newCur = provider.Field("1107.DSDBM_CURRENT_STATUSLIST_SET_RECORD").ValueLong[1];

                // Picks the neighbouring list to display: if the current list is the last record,
                // the one before it (for example record 4 of 4 gives 3); otherwise the one after
                // it (record 2 of 4 gives 3).
                if (newCur == provider.Items[(int) dsdbm_items_main.STATUS_LIST_SET].RecordCount)
                {
                    newCur -= 1;
                }
                else
                {
                    newCur += 1;
                }

                statusListSetId = provider.Items[(int) dsdbm_items_main.STATUS_LIST_SET].Fields["DSDBM_STATUSLIST_SET_ID"].ValueLong[
                    newCur];

                GetVirtualStatusIDView(objTier, statusListSetId);

                doDelete = true;
            }
            // Puts back the UI update setting on both the refuse path and the delete path.
            provider.UpdateUIOnFieldChange = lastUpdate;
            return doDelete;
        }

        /// <summary>
        /// Deletes a member from the current list unless a network using this list has it as an
        /// available lone worker status. Networks that use it as their lone worker status are reset
        /// to the first status id, and the list's sublist size is reduced to the new member count
        /// when needed.
        /// </summary>
        public bool OnValidateDeleteStatusID(int recordNumber, Itier tier)
        {
            var provider = tier.CurrentProvider;
            var currentRecordNumber = provider.Field("DSDBM_CURRENT_STATUSLIST_SET_RECORD").ValueLong[1];
            var statusListId = provider.Field("207.DSDBM_STATUSLIST_SET_ID").ValueLong[currentRecordNumber];

            var statusId = provider.Field("1203.DSDBM_STATUS_ID").ValueLong[recordNumber];

            var networks = provider.Torso().DSDBM_NETWORKS;
            var apcoNetworks = provider.Torso().DSDBM_APCO_NETWORK;

            // Stays empty when the lone worker item does not exist, so the reset loop below does
            // nothing.
            var loneWorkerNetworkRecords = new int[0];

            if (apcoNetworks.Exists())
            {
                // Network records that use the current list and whose lone worker status equals
                // the member being deleted; the lone worker value is read at the same record
                // number as the network.
                loneWorkerNetworkRecords = networks
                    .Where(n => n.DSDBM_NETWORK_STATUSID_SET_ID == statusListId
                                && apcoNetworks[n.RecordNumber].DSDBM_NETWORK_APCO_LONEWORKER_STATUS == statusId)
                    .Select(n => n.RecordNumber).ToArray();

                // Only refuses when the lone worker status is available on at least one of those
                // networks; otherwise deletion continues and those networks are reset below.
                if (loneWorkerNetworkRecords.Any(r => TierSupport.gobjLocalTier.LoneWorker.IsLoneworkerStatusAvailable(provider, r)))
                {
                    tier.Messenger.MsgBox(Resources.ThisStatusIdIsBeingUsedAsALoneWorkerStatus, MsgBoxStyle.Exclamation);
                    return false;
                }
            }

            var statusIds = provider.Items[(int) dsdbm_items_main.STATUS_ID];
            // Deletes only the first all-lists record whose list id and status id both match this
            // member.
            for (var index = 1; index <= statusIds.RecordCount; index++)
            {
                if (statusListId != provider.
                                        Field("208.DSDBM_STATUSID_MEMBER_SET_ID").ValueLong[index]) continue;
                if (statusId != provider.
                                 Field("208.DSDBM_STATUS_ID").ValueLong[index]) continue;
                statusIds.DeleteRecord(index);
                break;
            }

            foreach (int nwkRecord in loneWorkerNetworkRecords)
            {
                TierSupport.gobjLocalTier.StatusSendOptions.SetLoneWorkerStatusToFirstStatusId(provider, nwkRecord);
            }

            // Counted after the delete, so it is the number of members left. For example, a list
            // of 4 with sublist size 4 drops to 3 members, and the sublist size is set to 3.
            var listSize = GetStatusListSize(tier, statusListId);
            var sublist = provider.Items[(int)dsdbm_items_main.STATUS_LIST_SET]
                .Fields["DSDBM_STATUSLIST_SET_SUBLIST_SIZE"].ValueLong[currentRecordNumber];
            if (sublist > listSize)
            {
                provider.Items[(int)dsdbm_items_main.STATUS_LIST_SET]
                    .Fields["DSDBM_STATUSLIST_SET_SUBLIST_SIZE"].ValueLong[currentRecordNumber] = listSize;
            }

            return true;
        }

        /// <summary>
        /// Copies the edited member view back into the all-lists item before the form is accepted;
        /// never refuses.
        /// </summary>
        public bool OnValidateForm(Itier objTier)
        {
            SetVirtualStatusListView(objTier);
            return true;
        }

        /// <summary>
        /// Sorts the list records by list id and then writes the labels through the base class, in
        /// that order.
        /// </summary>
        public void OnPrewriteProcessing(Itier tier)
        {
            tier.CurrentProvider.Items[(int) ListItem].SortValuesByField(ListIdField);
            SetListAndMemberLabels(tier);
        }

        /// <summary>
        /// Builds the label strings of one list's members for output. The first sublist-size
        /// members, in ascending status id order, come first. The rest follow, sorted by text
        /// unless the global sort-by-id value is 1, in which case they keep ascending id order.
        /// </summary>
        internal override VString GetSortedMemberLabels(Iprovider provider, int listId)
        {
            IdbItem defaults = provider.Items[(int) dsdbm_items_main.GLOBAL_DEFAULTS];

            //// Get a copy of the items id field
            VLong memberSetIds = new VLong();
            //// Get the parent list for the member label
            IdbItem statusIds = provider.Items[(int) dsdbm_items_main.STATUS_ID];

            // A sorted vector, so the member ids are in ascending order and memberSetIds[0] is the
            // lowest id.
            memberSetIds.Sorted = true;
            for (int j = 1; j <= statusIds.RecordCount; j++)
            {
                if (statusIds.Fields["DSDBM_STATUSID_MEMBER_SET_ID"].ValueLong[j] == listId)
                {
                    memberSetIds.Add(statusIds.Fields["DSDBM_STATUS_ID"].ValueLong[j]);
                }
            }
            IdbItem items = provider.Items[(int) dsdbm_items_main.STATUS_LIST_SET];
            // Gets the list's record number from its id, so that its sublist size can be read.
            int lngRecordNumberFromID = items.FindRecNumOfId("DSDBM_STATUSLIST_SET_ID", listId, CVOptBase.optBaseOne);
            int lngSubListSize =
                items.Fields["DSDBM_STATUSLIST_SET_SUBLIST_SIZE"].ValueLong[lngRecordNumberFromID];

            VString networkList = new VString{OptionBase = CVOptBase.optBaseOne};
            // Indexes memberSetIds from 0: a sublist size of 2 takes the two lowest ids, whatever
            // the remaining order setting.
            for (int k = 0; k <= lngSubListSize - 1; k++)
            {
                AddListMember(provider.Items[(int) dsdbm_items_main.STATUS_ID], networkList, memberSetIds[k],
                              listId);
            }

            VString remainingChannels = new VString();

            int sortByIdEnabled =
                defaults["DSDBM_GLOBAL_STATUS_LIST_SORT_BY_ID"].ValueLong[1];
            // When sorting is on, each entry starts with its upper-case label, so the remaining
            // members are ordered by label, and equal labels by the record number that follows.
            remainingChannels.Sorted = (sortByIdEnabled == 1) ? false : true;

            for (int k = lngSubListSize; k <= memberSetIds.Count - 1; k++)
            {
                AddListMember(provider.Items[(int) dsdbm_items_main.STATUS_ID], remainingChannels, memberSetIds[k],
                              listId);
            }

            // The remaining members are appended after the sublist, so the sublist always stays at
            // the front.
            for (int k = 0; k <= remainingChannels.Count - 1; k++)
            {
                networkList.Add(remainingChannels[k]);
            }

            //note the list is not sorted we sorted it above.
            return networkList;
        }

        /// <summary>
        /// Appends one member's entry: its label in upper case, followed by its record number
        /// right-aligned in 10 characters.
        /// </summary>
        private void AddListMember(IdbItem objItem208, VString objVector, int lngListMemberId, int listId)
        {
            IdbItem statusIds = objItem208;

            // Finds the member record with both this status id and this list id, since the same
            // status id can occur in several lists.
            int recordNumber =
                statusIds.FindMatch(
                    new[]
                    {
                        "DSDBM_STATUS_ID", "DSDBM_STATUSID_MEMBER_SET_ID"
                    }, new object[]
                           {
                               lngListMemberId,
                               listId,
                           },
                                            MatchType.mtExactMatch);
            string objString =
                objItem208.Fields["DSDBM_STATUSID_VFIELD_LABEL"].ValueString[recordNumber].ToUpper();

            // Pads the record number on the left to a width of 10; for example, label "a" at
            // record 7 gives "A" followed by nine characters of which the last is 7.
            objString += Strings.Right((Strings.Space(10)) + recordNumber, 10);
            objVector.Add(objString);
        }

        /// <summary>
        /// Writes the member view of the navigator's current list back into the all-lists item. It
        /// does this by removing that list's records, appending the view's records and sorting by
        /// list id and then status id. It is skipped when the view is empty or the list id has no
        /// list record.
        /// </summary>
        private void SetVirtualStatusListView(Itier objTier)
        {
            bool blnUpDate;

            blnUpDate = objTier.CurrentProvider.UpdateUIOnFieldChange;
            objTier.CurrentProvider.UpdateUIOnFieldChange = false;
            int navRecordNumber = objTier.CurrentProvider.Field("1107.DSDBM_CURRENT_STATUSLIST_SET_RECORD").ValueLong[1];
            int statusListSetId =
                objTier.CurrentProvider.Field("207.DSDBM_STATUSLIST_SET_ID").
                    ValueLong[navRecordNumber];

            // Get the different items in this table
            IdbItem item = objTier.CurrentProvider.Items[(int) MembersItem];
            IdbItem virtualItem = objTier.CurrentProvider.Items[(int) MembersItemVirtual];

            if (virtualItem.RecordCount > 0 &&
                GetStatusListRecordByID(objTier.CurrentProvider, statusListSetId) != -1)
            {
                ////Delete the set id from the item sourced from the Status Id Table
                item.EmptyItemByFilterLong("DSDBM_STATUSID_MEMBER_SET_ID", statusListSetId, true);

                virtualItem.CopyToItem(item);

                item.SortValuesByField("DSDBM_STATUSID_MEMBER_SET_ID", "DSDBM_STATUS_ID");
            }

            objTier.CurrentProvider.UpdateUIOnFieldChange = blnUpDate;
            // The grid is refreshed after the UI update setting has been restored, whether or not
            // the copy ran.
            objTier.Messenger.RefreshGridByUIID("DSDBM_STATUS_ID");
        }

        /// <summary>
        /// Rebuilds the member view so that it holds only the all-lists records whose list id
        /// matches; the view is emptied first.
        /// </summary>
        private void GetVirtualStatusIDView(Itier objTier, int lngStatusListSetID)
        {
            var blnUpDate = objTier.CurrentProvider.UpdateUIOnFieldChange;
            objTier.CurrentProvider.UpdateUIOnFieldChange = false;
            var provider = objTier.CurrentProvider;

            // get the different items in this table
            var statusIds = provider.Items[(int) dsdbm_items_main.memberStatusId];
            var allStatusIds = provider.Items[(int) dsdbm_items_main.STATUS_ID];

            // Delete all records from the spec Items first
            statusIds.EmptyItem(true);

            allStatusIds.CopyToItemByFilterLong(statusIds, "DSDBM_STATUSID_MEMBER_SET_ID", lngStatusListSetID);

            // Updates are switched on only around the grid refresh, and the value from before the
            // call is put back afterwards.
            provider.UpdateUIOnFieldChange = true;
            objTier.Messenger.RefreshGridByUIID("DSDBM_STATUS_ID");
            provider.UpdateUIOnFieldChange = blnUpDate;
        }

        /// <summary>
        /// Refuses a list label that, after trimming, equals the label of any other list record;
        /// the record being edited is skipped so it can keep its own label.
        /// </summary>
        public bool OnChangeStatusListLabel(Itier objTier, string value, int recordNumber)
        {
            Iprovider provider = objTier.CurrentProvider;
            IdbItem statusLists = provider.Items[(int) dsdbm_items_main.STATUS_LIST_SET];

            for (int i = 1; i <= statusLists.RecordCount; i++)
            {
                if (i != recordNumber &&
                    Strings.Trim(value) == Strings.Trim(statusLists.Fields["DSDBM_STATUS_LIST_VFIELD_LABEL"].
                                                            ValueString[i]))
                {
                    string msgStr = Resources.ThisLabelAlreadyExistsForAStatusListChooseAnotherLabel;
                    objTier.Messenger.MsgBox(msgStr, MsgBoxStyle.Exclamation);
                    //Label is not unique, so exit the function
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Accepts an unchanged id at once. A new id is refused when it already exists in the
        /// member view, so ids only have to be unique within the current list. An accepted change
        /// also moves the lone worker status of networks that use this list from the old id to the
        /// new one.
        /// </summary>
        public bool OnChangeStatusID(Itier objTier, int lngNewID, int recordNumber)
        {
            bool returnVal = false;

            int oldId = objTier.CurrentProvider.Items[(int) dsdbm_items_main.memberStatusId].Fields["DSDBM_STATUS_ID"].ValueLong[recordNumber];
            if (lngNewID == oldId)
            {
                returnVal = true;
            }
            else
            {
                Iprovider provider = objTier.CurrentProvider;

                var memberStatusId = provider.Items[(int) dsdbm_items_main.memberStatusId];
                var statusListSet = provider.Items[(int) dsdbm_items_main.STATUS_LIST_SET];

                int lngCurrRecordNumber =
                    provider.Field("DSDBM_CURRENT_STATUSLIST_SET_RECORD").ValueLong[1];
                int lngStatusListSetID =
                    statusListSet.Fields["DSDBM_STATUSLIST_SET_ID"].ValueLong[lngCurrRecordNumber];

                bool blnFound = false;

                // The scan does not skip the edited record, but that record still holds the old
                // id, which differs from the new id on this path.
                for (int i = 1; i <= memberStatusId.RecordCount; i++)
                {
                    if (lngNewID == memberStatusId.Fields["DSDBM_STATUS_ID"].ValueLong[i])
                    {
                        blnFound = true;
                    }
                }

                if (blnFound)
                {
                    string msg =
                        Resources.ThisIdAlreadyExistsForAStatusListMemberPleaseChooseAnotherId;
                    objTier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation);
                }
                else
                {
                    // The lone worker step runs only when that field exists in the provider.
                    if (provider.DoesFieldExist("DSDBM_NETWORK_APCO_LONEWORKER_STATUS"))
                    {
                        int[] matchedNwkRecords = null;
                        // FindMatchesLong fills matchedNwkRecords with the network records that
                        // point at the current list; the loop runs only when it reports a match.
                        if (provider.Items[(int) dsdbm_items_main.NETWORK].FindMatchesLong("DSDBM_NETWORK_STATUSID_SET_ID",
                            lngStatusListSetID, ref matchedNwkRecords))
                        {
                            foreach (int nwkRecord in matchedNwkRecords)
                            {
                                int value = provider.Field("DSDBM_NETWORK_APCO_LONEWORKER_STATUS").ValueLong[nwkRecord];
                                if (value != oldId) continue;
                                provider.Field("DSDBM_NETWORK_APCO_LONEWORKER_STATUS").ValueLong[nwkRecord] = lngNewID;
                            }
                        }
                    }
                    returnVal = true;
                }
            }
            return returnVal;
        }

        /// <summary>
        /// Refuses a member label that, after trimming, equals another record's label in the member
        /// view; labels only have to be unique within the current list.
        /// </summary>
        public bool OnChangeStatusIDLabel(Itier objTier, string value, int lngRecordNr)
        {
            Iprovider provider = objTier.CurrentProvider;
            IdbItem memberStatusId = provider.Items[(int) dsdbm_items_main.memberStatusId];
            for (int i = 1; i <= memberStatusId.RecordCount; i++)
            {
                if (i != lngRecordNr &&
                    Strings.Trim(value) ==
                    Strings.Trim(memberStatusId.Fields["DSDBM_STATUSID_VFIELD_LABEL"].ValueString[i]))
                {
                    string msgStr =
                        Resources.ThisLabelAlreadyExistsWithinThisStatusListChooseAnotherLabel;
                    objTier.Messenger.MsgBox(msgStr, MsgBoxStyle.Exclamation);
                    //Label is not unique, so exit the function
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Gives the new view row a free id within the list, a unique label and the list id, and
        /// then copies the row into the all-lists item. Returns false, leaving the row unset, when
        /// no free id is found (-1).
        /// </summary>
        private bool ProcessNewStatusID(Iprovider provider, int lngStatusListSetID, int lngRecordNr, Itier objTier)
        {
            bool functionReturnValue = false;

            IdbItem memberStatusId = provider.Items[(int) dsdbm_items_main.memberStatusId];
            IdbItem allStatusIds = provider.Items[(int) dsdbm_items_main.STATUS_ID];

            int freeID = memberStatusId["DSDBM_STATUS_ID"].GetNextAvailableId(lngRecordNr, -1, null);
            if (freeID > -1)
            {
                //// Add an ID onto the end of the label so that it is unique        
                string label = Resources.Status_Tk0_;
                // Same labelling scheme as for new lists: the one-placeholder label with the id
                // first, then the two-placeholder form with the id and a count of 2, 3 and so on
                // while another view record uses that text.
                string newLabel = string.Format(label, freeID);
                int count = 1;
                bool restart;
                //make sure the label is not a duplicate
                do
                {
                    restart = false;
                    for (int i = 1; i <= provider.Items[(int) dsdbm_items_main.memberStatusId].RecordCount; i++)
                    {
                        if (i == lngRecordNr) continue;
                        if (newLabel != memberStatusId.Fields["DSDBM_STATUSID_VFIELD_LABEL"].ValueString[
                            i]) continue;

                        //it is a duplicate so make a new label and restart check
                        count++;
                        label = Resources.Status_Tk0__Tk1_;
                        newLabel = string.Format(label, freeID, count);
                        restart = true;
                        break;
                    }
                } while (restart);

                // Modify the new row to match the current parent slot number and determine a unique ID
                memberStatusId.Fields["DSDBM_STATUS_ID"].ValueLong[lngRecordNr] = freeID;
                memberStatusId.Fields["DSDBM_STATUSID_VFIELD_LABEL"].ValueString[lngRecordNr] = newLabel;
                // The list id has to be set before the copy below, so that the copied record is
                // found later when the view is rebuilt.
                memberStatusId.Fields["DSDBM_STATUSID_MEMBER_SET_ID"].ValueLong[lngRecordNr] = lngStatusListSetID;

                // Copy the contents of the new row into the item holding all status ids
                int lngCopyRecordNumber = allStatusIds.AddRecord();
                memberStatusId.CopyRecordToItem(lngRecordNr, allStatusIds,
                                                              lngCopyRecordNumber);
                functionReturnValue = true;
            }
            return functionReturnValue;
        }

        /// <summary>
        /// Returns the record number of the list with the given id by a linear scan from record 1,
        /// or -1 when no list has that id.
        /// </summary>
        private int GetStatusListRecordByID(Iprovider provider, int lngStatusListSetID)
        {
            IdbItem items = provider.Items[(int) dsdbm_items_main.STATUS_LIST_SET];

            for (int i = 1; i <= items.RecordCount; i++)
            {
                if (lngStatusListSetID == items.Fields["DSDBM_STATUSLIST_SET_ID"].ValueLong[i])
                {
                    return i;
                }
            }
            return -1;
        }

        /// <summary>
        /// After reading, assigns the labels, shows the members of the list in record 1 and places
        /// the navigator.
        /// </summary>
        public void OnPostReadProcessing(Itier objTier)
        {
            // Assign the labels to the lists and the rest of the items
            GetListAndMemberLabels(objTier.CurrentProvider);

            // must assign the virtual items
            GetVirtualStatusIDView(objTier,
                                   objTier.CurrentProvider.Field("207.DSDBM_STATUSLIST_SET_ID").
                                       ValueLong[1]);

            SetInitialNavigatorPosition(objTier.CurrentProvider);
        }

        /// <summary>
        /// Refuses a sublist size above the number of members the list has in the all-lists item;
        /// for example, 5 is refused for a list of 4, while 4 is accepted.
        /// </summary>
        public bool ValidateStatusListSubListSizeValid(Itier objTier, int lngSublistSize, int lngRecordNr)
        {
            Iprovider provider = objTier.CurrentProvider;
            IdbItem statusLists = provider.Items[(int) dsdbm_items_main.STATUS_LIST_SET];
            int lngListID = statusLists.Fields["DSDBM_STATUSLIST_SET_ID"].ValueLong[lngRecordNr];

            int statusListSize = GetStatusListSize(objTier, lngListID);
            if (lngSublistSize > statusListSize)
            {
                string msgStr =
                    Resources.TheStatusListSublistSizeCanNotBeLargerThenTheNumberOfItemsInTheStatusList;
                objTier.Messenger.MsgBox(msgStr, MsgBoxStyle.Exclamation);
                return false;
            }
            return true;
        }

        /// <summary>
        /// Counts the records in the all-lists member item that carry this list id.
        /// </summary>
        public int GetStatusListSize(Itier objTier, int lngListId)
        {
            return objTier.CurrentProvider.Items[(int) dsdbm_items_main.STATUS_ID].
                CountMatchesLong("DSDBM_STATUSID_MEMBER_SET_ID", lngListId);
        }

        /// <summary>
        /// For each list, deletes members whose status id is above 239 and reduces the sublist size
        /// to the remaining count. A list left with no members gets one new member record carrying
        /// only its list id. One message at the end reports whether anything was removed.
        /// </summary>
        public virtual void BackwardsCompatibilityRemoveInvalidStatusIds (Iprovider destProvider, ITransMessage messenger)
        {
            var statusLists = destProvider.Items[(int)dsdbm_items_main.STATUS_LIST_SET];
            var statusIds = destProvider.Items[(int)dsdbm_items_main.STATUS_ID];
            var statusIdsChanged = false;
            
            foreach (var index in  statusLists.RecordNumbers)
            {
                // The member record numbers are fetched again for each list, after earlier lists'
                // deletions, so they match the current record positions.
                var statusMemberChannels = GetMemberRecordsForList(destProvider,index).ToArray();
                Func<int, bool> predicate = record => statusIds.Fields[MemberIdField].ValueLong[record] > 239;
                var idsToDelete = statusMemberChannels.Where(predicate).ToArray();
                if (idsToDelete.Any())
                {
                    statusIdsChanged = true;
                    statusIds.DeleteRecords(idsToDelete);
                }

                var currentSublistSize = statusLists.Fields["DSDBM_STATUSLIST_SET_SUBLIST_SIZE"].ValueLong[index];
                // Remaining members after the delete; for example, 5 members with 2 above 239
                // leave 3, and a sublist size of 4 becomes 3.
                var listSize = statusMemberChannels.Count() - idsToDelete.Count();

                if (currentSublistSize > listSize)
                {
                    statusLists.Fields["DSDBM_STATUSLIST_SET_SUBLIST_SIZE"].ValueLong[index] =
                        listSize;
                }

                if (listSize == 0)
                {
                    // An empty list is given a member record that holds only the list id, so the
                    // list keeps at least one member.
                    var recordNumber = statusIds.AddRecord();
                    statusIds.Fields[MemberListIdField].ValueLong[recordNumber] = statusLists.Fields[ListIdField].ValueLong[index];
                }
            }

            if (statusIdsChanged)
            {
                messenger.MsgBox(
                Resources.StatusIdsWithValueAbove239HaveBeenRemovedPleaseReview,
                MsgBoxStyle.Information);
            }
   }

        /// <summary>
        /// True when the control status type of the given record in the member view is nonzero.
        /// </summary>
        public bool IsControlStatusTypeSet (Iprovider provider, int recordNumber)
        {
            var field = provider.Items[(int)MembersItemVirtual]["DSDBM_STATUSID_CTRL_STATUS_TYPE"];
            return field.ValueLong[recordNumber] != 0;
        }
     }
}
