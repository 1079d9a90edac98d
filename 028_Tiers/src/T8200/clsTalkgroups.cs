namespace Tiers.T8200
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using Microsoft.VisualBasic;
    using Garteno.DataSchema;
    using Types;
    using XpaCore;
    using XpaCore.CommonTier.ForeignKeyRelationships;
    using TierSupport = XpaCore.TierSupport;

    /// <summary>
    /// Common operations for talkgroups shared between different partitions/software configurations
    /// </summary>
    public class clsTalkgroups : ListBase
    {
        protected override string NavigatorField { get { return "DSDBM_CURRENT_TALKGROUP_SET_RECORD"; } }

        protected override dsdbm_items_main ListItem
        {
            get { return dsdbm_items_main.b201_talkgroup_set_list; }
        }

        protected override string ListIdField
        {
            get { return "DSDBM_TALKGROUP_SET_ID"; }
        }

        protected override string ListLabelField
        {
            get { return "DSDBM_TALKGROUP_SET_VFIELD_LABEL"; }
        }

        protected override string ListLabelPointerField
        {
            get { return "DSDBM_TALKGROUP_SET_LABEL_POINTER"; }
        }

        protected override dsdbm_alphaLabelType_t ListLabelType
        {
            get { return dsdbm_alphaLabelType_t.dsdbm_alphaLabelType_talkgroupSetId; }
        }

        protected override dsdbm_items_main MembersItem
        {
            get { return dsdbm_items_main.b202_talkgroup_member_list; }
        }

        protected override dsdbm_items_main MembersItemVirtual
        {
            get { return dsdbm_items_main.b1200_virtual_talkgroup_member_list; }
        }

        protected override string MemberListIdField
        {
            get { return "DSDBM_TALKGROUP_MEMBER_SET_ID"; }
        }

        protected override string MemberIdField
        {
            get { return "DSDBM_TALKGROUP_ID"; }
        }

        protected override string MemberLabelField
        {
            get { return "DSDBM_VIRTUAL_TALKGROUP_LABEL"; }
        }

        protected override string MemberLabelPointerField
        {
            get { return "DSDBM_TALKGROUP_LABEL_POINTER"; }
        }

        protected override dsdbm_alphaLabelType_t MemberLabelType
        {
            get { return dsdbm_alphaLabelType_t.dsdbm_alphaLabelType_talkgroupId; }
        }

        protected override string NetworkListIdField
        {
            get { return "DSDBM_NETWORK_TALKGROUP_SET_ID"; }
        }

        protected override string NetworkListPointerField
        {
            get { return "DSDBM_NETWORK_TALKGROUP_SET_POINTER"; }
        }

        protected override dsdbm_items_main NetworkItem
        {
            get { return dsdbm_items_main.b21_network; }
        }

        public string GetTalkgroupListLabel(Iprovider provider, int listId)
        {
            IdbItem talkgroupListItem = ((IPartitionReader)provider).Items[Convert.ToInt32(dsdbm_items_main.b201_talkgroup_set_list)];
            return talkgroupListItem.RecordNumbers.Where(record => talkgroupListItem.Fields["DSDBM_TALKGROUP_SET_ID"].get_ValueLong(record) == listId).Select(record => talkgroupListItem.Fields["DSDBM_TALKGROUP_SET_VFIELD_LABEL"].get_ValueString(record)).FirstOrDefault();
        }

        /// <summary>
        /// Callback for the writedown navigator (on change).
        /// </summary>
        /// <param name="tier">The tier.</param>
        /// <param name="uiid">The navigator uiid.</param>
        /// <param name="value">The new value.</param>
        /// <param name="recordNumber">The current record number for the grid.</param>
        /// <returns>Whether the operation succeeded, or not. True if the list does not exist.</returns>
        public bool OnNavigateTalkgroupSet(Itier tier, string uiid, object value, int recordNumber)
        {
            var currentTalkgroupSetRecord = Convert.ToInt32(value);
            var currentTalkgroupSetId = ((IPartitionReader)tier.CurrentProvider).Items[Convert.ToInt32(dsdbm_items_main.b201_talkgroup_set_list)].Fields["DSDBM_TALKGROUP_SET_ID"].get_ValueLong(currentTalkgroupSetRecord);

            GetVirtualTalkgroupsView(tier, currentTalkgroupSetId);

            return true;
        }

        /// <summary>
        /// Processing after the user has pressed the add button..
        /// </summary>
        /// <param name="tier">The tier.</param>
        /// <param name="provider">The temporary provider used by the tier..</param>
        /// <returns>true on success, or false on failures.</returns>
        public virtual bool PostAddProcessingTalkgroupSet(Itier tier, Iprovider provider)
        {
            var addSuccessful = false;
            bool updateField = false;

            try
            {
                var currentTalkgroupsItem = ((IPartitionReader)provider).Items[Convert.ToInt32(dsdbm_items_main.b1200_virtual_talkgroup_member_list)];
                var currentTalkgroupSetItem = ((IPartitionReader)provider).Items[Convert.ToInt32(dsdbm_items_main.b201_talkgroup_set_list)];
                // UI refresh on field change is turned off during the bulk edits and restored in
                // finally, even when an exception escapes.
                updateField = provider.UpdateUIOnFieldChange;
                provider.UpdateUIOnFieldChange = false;
                // The new list is assumed to be the last record, so its record number equals the
                // record count.
                var currentTalkgroupSetRecordNumber = currentTalkgroupSetItem.RecordCount;
                var nextAvailableID = currentTalkgroupSetItem["DSDBM_TALKGROUP_SET_ID"].GetNextAvailableId(currentTalkgroupSetRecordNumber, -1);
                currentTalkgroupSetItem.Fields["DSDBM_TALKGROUP_SET_ID"].set_ValueLong(currentTalkgroupSetRecordNumber, nextAvailableID);

                // get unique label
                var proposedLabel = TerminalSupportSoftwareResources.Properties.Resources.GroupList_Tk0_;
                var proposedString = string.Format(proposedLabel, nextAvailableID);
                var count = 1;
                bool match;
                // Label search: on each clash the counter grows and the scan restarts from the
                // first record; the new record itself is skipped so it cannot clash with its own
                // placeholder.
                do 
                {
                    match = false;
                    for (var i = 1; i <= currentTalkgroupSetItem.RecordCount; i++)
                    {
                        if (i != currentTalkgroupSetRecordNumber)
                        {
                            if (proposedString == currentTalkgroupSetItem.Fields["DSDBM_TALKGROUP_SET_VFIELD_LABEL"].get_ValueString(i))
                            {
                                count++;
                                proposedLabel = TerminalSupportSoftwareResources.Properties.Resources.GroupList_Tk0__Tk1_;
                                proposedString = string.Format(proposedLabel, nextAvailableID, count);
                                match = true;
                                break;
                            }
                        } 
                    }
                }
                while (match);

                currentTalkgroupSetItem.Fields["DSDBM_TALKGROUP_SET_VFIELD_LABEL"].set_ValueString(currentTalkgroupSetRecordNumber, proposedString);  

                // unpopulated virtual talkgroup id list for this new talkgroup set
                currentTalkgroupsItem.EmptyItem();

                // add the first talkgroup to the unpopulated virtual talkgroup id list
                var currentVirtualTalkgroupListRecord = currentTalkgroupsItem.AddRecord();
                addSuccessful = ProcessNewTalkgroup(tier, provider, nextAvailableID, currentVirtualTalkgroupListRecord);

                // populate virtual talkgroup id list with this new talkgroup set
                GetVirtualTalkgroupsView(tier, nextAvailableID);                

                provider.UpdateUIOnFieldChange = true;

                return addSuccessful;
            }
            finally
            {
                // Restores the flag on tier.CurrentProvider, not on the provider argument whose
                // flag was cleared above.
                tier.CurrentProvider.UpdateUIOnFieldChange = updateField;
            }
        }

        /// <summary>
        /// Processing after the user has pressed the add button..
        /// </summary>
        /// <param name="tier">The tier.</param>
        /// <param name="provider">The temporary provider used by the tier..</param>
        /// <returns>true on success, or false on failures.</returns>
        public virtual bool PostAddProcessingTalkgroup(Itier tier, Iprovider provider)
        {
            int currentTalkgroupSetRecordNumber = ((IPartitionReader)provider).get_Field("DSDBM_CURRENT_TALKGROUP_SET_RECORD").get_ValueLong(1);
            int talkgroupSetId = ((IPartitionReader)provider).Items[Convert.ToInt32(dsdbm_items_main.b201_talkgroup_set_list)].Fields["DSDBM_TALKGROUP_SET_ID"].get_ValueLong(currentTalkgroupSetRecordNumber);
            int currentVirtualTalkgroupListRecord = ((IPartitionReader)provider).Items[Convert.ToInt32(dsdbm_items_main.b1200_virtual_talkgroup_member_list)].RecordCount;

            return ProcessNewTalkgroup(tier, provider, talkgroupSetId, currentVirtualTalkgroupListRecord);
        }

        /// <summary>
        /// Verifies the add operation can't proceed if the maximum number of talkgroup lists exists..
        /// </summary>
        /// <param name="tier">The tier.</param>
        /// <returns>True to continue with the operation, or false to terminate the operation..</returns>
        public bool OnValidateAddTalkgroupSet(Itier tier)
        {
            // The limit is the total number of talkgroups across all lists, so a new list, which
            // always gets one member, cannot be added once that total is reached.
            int maxRecords = ((IPartitionReader)tier.CurrentProvider).Items[Convert.ToInt32(dsdbm_items_main.b202_talkgroup_member_list)].MaxRecords;
            if (((IPartitionReader)tier.CurrentProvider).Items[Convert.ToInt32(dsdbm_items_main.b202_talkgroup_member_list)].RecordCount  == maxRecords)
            {
                string msg = TerminalSupportSoftwareResources.Properties.Resources.YouCannotAddANewTalkgroupListAsTheMaximumTalkgroupLimitOf_Tk0_AcrossAllTalkgroupListsHasBeenReached;
                tier.Messenger.MsgBox(msg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, new[] { Convert.ToString(maxRecords) });

                return false;
            }

            return true;
        }

        /// <summary>
        /// Verifies the add operation can't proceed if the maximum number of talkgroups in this talkgroup list exists..
        /// </summary>
        /// <param name="tier">The tier.</param>
        /// <returns>True to continue with the operation, or false to terminate the operation..</returns>
        public bool OnValidateAddTalkgroup(Itier tier, int currentRecordCount)
        {
            int currentTalkgroupSetRecordNumber = ((IPartitionReader)tier.CurrentProvider).get_Field("DSDBM_CURRENT_TALKGROUP_SET_RECORD").get_ValueLong(1);
            int maxSystemTalkgroups = ((IPartitionReader)tier.CurrentProvider).Items[Convert.ToInt32(dsdbm_items_main.b202_talkgroup_member_list)].MaxRecords;
            if (((IPartitionReader)tier.CurrentProvider).Items[Convert.ToInt32(dsdbm_items_main.b202_talkgroup_member_list)].RecordCount == maxSystemTalkgroups)
            {
                string proposedMessage = TerminalSupportSoftwareResources.Properties.Resources.YouCannotAddATalkgroupAsTheMaximumTalkgroupLimitOf_Tk0_AcrossAllTalkgroupListsHasBeenReached;
                tier.Messenger.MsgBox(proposedMessage, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, new[] { Convert.ToString(maxSystemTalkgroups) });
                return false;
            }
            else if (IsListUsedByProtectedTrunkNetwork(tier, currentTalkgroupSetRecordNumber))
            {
                string msg = TerminalSupportSoftwareResources.Properties.Resources.ThisTalkgroupListIsBeingUsedByAProtectedTrunkingNetworkyouNeedAValidTrunkingKeyToAddATalkgroupIdIn;
                tier.Messenger.MsgBox(msg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                return false;
            }

            if (((IPartitionReader)tier.CurrentProvider).Items.Exists(Convert.ToInt32(dsdbm_items_main.b230_apco_trunked_profile_list)))
            {
                var talkgroupListProfiles = GetTrunkedProfilesUsingList(tier.CurrentProvider, currentTalkgroupSetRecordNumber);
                IdbItem profileItem = ((IPartitionReader)tier.CurrentProvider).Items[Convert.ToInt32(dsdbm_items_main.b230_apco_trunked_profile_list)];

                foreach (int record in talkgroupListProfiles)
                {
                    // Only profiles with key type 2 are checked; when the restricted range for the
                    // profile's home system and WACN is full, no free ID is left for a new
                    // talkgroup.
                    if (profileItem.Fields["DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE"].get_ValueLong(record) == 2)   // Only check PKI profiles
                    {
                        string systemId = profileItem.Fields["DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX"].get_ValueString(record);         // Grab all the restricted talkgroups this profile can use then check the count
                        string networkId = profileItem.Fields["DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX"].get_ValueString(record);
                        int validTalkgroupsInRestriction = tier.Messenger.GetValuesInRestrictedRange("DSDBM_TALKGROUP_ID", systemId, networkId).Count();
                        // A count of 0 means no restriction applies, so it never blocks the add.
                        if (validTalkgroupsInRestriction != 0 && validTalkgroupsInRestriction == currentRecordCount)
                        {
                            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotAddTalkgroupDueToNoFreeIdsInRestriction, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                            return false;
                        }
                    }
                }
            }

            return true;
        }

        /// <summary>
        /// Callback for verifying delete operations for talkgroup lists.
        /// </summary>
        /// <param name="recordNumber">The targeted record number for deletion.</param>
        /// <param name="tier">The tier.</param>
        /// <returns>Whether the delete operation should proceed, or not..</returns>
        public bool OnValidateDeleteTalkgroupSet(int recordNumber, Itier tier)
        {
            var updateFieldOldState = false;

            try
            {
                // get provider
                var provider = tier.CurrentProvider;
                updateFieldOldState = provider.UpdateUIOnFieldChange;
                provider.UpdateUIOnFieldChange = false;

                int currentTalkgroupSetId = ((IPartitionReader)provider).Items[Convert.ToInt32(dsdbm_items_main.b201_talkgroup_set_list)].Fields["DSDBM_TALKGROUP_SET_ID"].get_ValueLong(recordNumber);
                if (((IPartitionReader)tier.CurrentProvider).Items[Convert.ToInt32(dsdbm_items_main.b21_network)].Fields["DSDBM_NETWORK_TALKGROUP_SET_ID"].FindLong(currentTalkgroupSetId) != -1)
                {
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisTalkgroupListIsBeingUsedByOneOrMoreProfilesYouMustRemoveAllReferencesToThisTalkgroupListBeforeItC, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                    return false;
                }
                else if (IsTalkgroupSetUsedByAddressBookEntries(tier, currentTalkgroupSetId))
                {
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisTalkgroupListIsBeingUsedByAnAddressBookEntryYouMustRemoveAllReferencesToThisTalkgroupListBeforeItC, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                    return false;
                }

                // Delete the list's members.
                ((IPartitionReader)provider).Items[(int)MembersItem].EmptyItemByFilterLong(MemberListIdField, currentTalkgroupSetId);

                int currentTalkgroupSetRecord = ((IPartitionReader)provider).Items[(int)dsdbm_items_main.b1107_current_talkgroup_set_list].Fields["DSDBM_CURRENT_TALKGROUP_SET_RECORD"].get_ValueLong(1);
                // When the deleted list is the last record the neighbour is the previous one,
                // otherwise the next; with only one list this can step to record 0.
                if (currentTalkgroupSetRecord == ((IPartitionReader)provider).Items[Convert.ToInt32(dsdbm_items_main.b201_talkgroup_set_list)].RecordCount)
                {
                    currentTalkgroupSetRecord--;
                }
                else
                {
                    currentTalkgroupSetRecord++;
                }

                int nextTalkgroupSetId = ((IPartitionReader)provider).Items[Convert.ToInt32(dsdbm_items_main.b201_talkgroup_set_list)].Fields["DSDBM_TALKGROUP_SET_ID"].get_ValueLong(currentTalkgroupSetRecord);

                // Update any users who are using this talkgroup list within their address book entries
                TierSupport.gobjLocalTier.AddressBookEntry.UpdateAddressBookDisabledTalkgroupSetIdFields(tier.CurrentProvider, currentTalkgroupSetId, nextTalkgroupSetId);
                GetVirtualTalkgroupsView(tier, nextTalkgroupSetId);

                return true;
            }
            finally
            {
                tier.CurrentProvider.UpdateUIOnFieldChange = updateFieldOldState;
            }
        }

        /// <summary>
        /// Callback for verifying delete operations for talkgroups.
        /// </summary>
        /// <param name="recordNumber">The targeted record number for deletion.</param>
        /// <param name="tier">The tier.</param>
        /// <returns>Whether the delete operation should proceed, or not..</returns>
        public bool OnValidateDeleteTalkgroup(int recordNumber, Itier tier)
        {
            var provider = tier.CurrentProvider;
            int currentTalkgroupSetRecordNumber = ((IPartitionReader)provider).get_Field("DSDBM_CURRENT_TALKGROUP_SET_RECORD").get_ValueLong(1);
            int currentTalkgroupSetId = ((IPartitionReader)provider).Items[Convert.ToInt32(dsdbm_items_main.b201_talkgroup_set_list)].Fields["DSDBM_TALKGROUP_SET_ID"].get_ValueLong(currentTalkgroupSetRecordNumber);
            int virtualTalkgroupId = ((IPartitionReader)provider).Items[Convert.ToInt32(dsdbm_items_main.b1200_virtual_talkgroup_member_list)].Fields["DSDBM_VIRTUAL_TALKGROUP_ID"].get_ValueLong(recordNumber);

            if (IsListUsedByProtectedTrunkNetwork(tier, currentTalkgroupSetId))
            {
                string msg = TerminalSupportSoftwareResources.Properties.Resources.ThisTalkgroupListIsBeingUsedByAProtectedTrunkingNetworkyouNeedAValidTrunkingKeyToDeleteATalkgroupIdIn;
                tier.Messenger.MsgBox(msg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                return false;
            }
            else if (IsTalkgroupUsedByAddressBookEntries(tier, virtualTalkgroupId, currentTalkgroupSetId))
            {
                string msg = TerminalSupportSoftwareResources.Properties.Resources.ThisTalkgroupIsBeingUsedByAnAddressBookEntryYouMustRemoveAllReferencesToThisTalkgroupBeforeItCanBeDele;
                tier.Messenger.MsgBox(msg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                return false;
            }

            for (int channelRecordNumber = 1; channelRecordNumber <= ((IPartitionReader)provider).Items[Convert.ToInt32(dsdbm_items_main.b1123_channels)].RecordCount; channelRecordNumber++)
            {
                // determine whether specified talkgroup is currently assigned to any channel            
                if ((currentTalkgroupSetId == this.GetTalkgroupSetIDForChannel(tier.CurrentProvider, channelRecordNumber, true)) &&
                    (virtualTalkgroupId == ((IPartitionReader)provider).get_Field("1123.DSDBM_CHANNEL_TALKGROUP_ID").get_ValueLong(channelRecordNumber)))
                {
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisTalkgroupIsBeingUsedByOneOrMoreChannelsYouMustRemoveAllReferencesToThisTalkgroupBeforeItCanBeDele, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                    return false;
                }
            }

            IdbItem talkGroupItem = ((IPartitionReader)provider).Items[Convert.ToInt32(dsdbm_items_main.b202_talkgroup_member_list)];

            for (int recordIdx = 1; recordIdx <= talkGroupItem.RecordCount; recordIdx++)
            {
                if ((currentTalkgroupSetId == talkGroupItem.Fields["DSDBM_TALKGROUP_MEMBER_SET_ID"].get_ValueLong(recordIdx))
                    && (virtualTalkgroupId == talkGroupItem.Fields["DSDBM_TALKGROUP_ID"].get_ValueLong(recordIdx)))
                {
                    // delete physical talkgroup
                    talkGroupItem.DeleteRecord(recordIdx);
                    TierSupport.gobjLocalTier.AddressBookEntry.UpdateAddressBookDisabledTalkgroupIdFields(tier.CurrentProvider, virtualTalkgroupId, currentTalkgroupSetId, recordNumber);
                    // Only the first match is deleted; IDs are unique within a list.
                    break;
                }
            }

            return true;
        }

        /// <summary>
        /// Callback that defines additional validation for the current form..
        /// </summary>
        /// <param name="tier">The tier.</param>
        /// <returns>True to proceed, or false to fail.</returns>
        public virtual bool OnValidateForm(Itier tier, bool closingForm = true)
        {
            // get current talkgroup set within new nav partition
            int newNavTalkgroupSetRecord = ((IPartitionReader)tier.CurrentProvider).Items[(int)dsdbm_items_main.b1107_current_talkgroup_set_list]
                                       .Fields["DSDBM_CURRENT_TALKGROUP_SET_RECORD"].get_ValueLong(1);
            int newNavTalkgroupSetId = ((IPartitionReader)tier.CurrentProvider).Items[Convert.ToInt32(dsdbm_items_main.b201_talkgroup_set_list)].
                                   Fields["DSDBM_TALKGROUP_SET_ID"].get_ValueLong(newNavTalkgroupSetRecord);

            SetVirtualTalkgroupsView(tier, newNavTalkgroupSetId);

            return true;
        }

        /// <summary>
        /// Processing just before a write operations.
        /// </summary>
        /// <param name="tier">The tier.</param>
        public virtual void OnPrewriteProcessing(Itier tier)
        {
            OnTransformFromUI(tier);
            IdbItem talkgroupListItem = ((IPartitionReader)tier.CurrentProvider).Items[(int)ListItem];
            talkgroupListItem.SortValuesByField(ListIdField);
            SetListAndMemberLabels(tier);

            IdbItem channelItem = ((IPartitionReader)tier.CurrentProvider).Items[(int)dsdbm_items_main.b5_channels];

            // update all talkgroup list/member pointers in all channel records
            for (int channelRecord = 1; channelRecord <= channelItem.RecordCount; channelRecord++)
            {
                // determine current talkgroup list ID for this channel
                int currentListId = GetTalkgroupSetIDForChannel(tier.CurrentProvider, channelRecord, false);
                // Channels whose profile was not found (-1) or has no list (0) keep their existing
                // pointers.
                if (currentListId > 0)
                {
                    int currentListRecord = GetListRecordById(tier.CurrentProvider, currentListId);
                    int talkgroupId = channelItem.Fields["DSDBM_CHANNEL_TALKGROUP_ID"].get_ValueLong(channelRecord);

                    // update talkgroup list pointer in this channel record
                    if (channelItem.Fields.Exists("DSDBM_CHANNEL_APCO_TALKGROUP_SET_POINTER"))
                    {
                        // Pointers are zero-based while record numbers start at 1; a list in
                        // record 3 gives pointer 2. A missing talkgroup gives -2.
                        channelItem.Fields["DSDBM_CHANNEL_APCO_TALKGROUP_SET_POINTER"].set_ValueLong(channelRecord, currentListRecord - 1);
                    }

                    // get the talkgroup member list record ID for the current talkgroup list ID
                    int talkgroupRecord = GetTalkgroupRecordByID(tier.CurrentProvider, currentListId, talkgroupId);

                    // update talkgroup member list pointer in this channel record
                    channelItem.Fields["DSDBM_CHANNEL_TALKGROUP_POINTER"].set_ValueLong(channelRecord, talkgroupRecord - 1);
                }
            }
        }

        /// <summary>
        /// Update virtual talkgroup view.
        /// </summary>
        /// <param name="tier">The tier.</param>
        /// <param name="newTalkgroupSetId">Unique talkgroup set id.</param>
        private void SetVirtualTalkgroupsView(Itier tier, int newTalkgroupSetId)
        {
            bool currentUpdateState = tier.CurrentProvider.UpdateUIOnFieldChange;
            int[] array = null;

            try
            {
                tier.CurrentProvider.UpdateUIOnFieldChange = false;
                IdbItem currentPhysicalItem = ((IPartitionReader)tier.CurrentProvider).Items[Convert.ToInt32(dsdbm_items_main.b202_talkgroup_member_list)];                
                IdbItem newVirtualItem = ((IPartitionReader)tier.CurrentProvider).Items[Convert.ToInt32(dsdbm_items_main.b1200_virtual_talkgroup_member_list)];

                // If we have any talkgroups with this talkgroup set id, we update the virtual list, assuming we are not changing talkgroup sets
                if (newVirtualItem.FindMatchesLong("DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID", newTalkgroupSetId, ref array))
                {
                    // Update our physical item to contain the structure of the new selected talkgroup set, but with the values of our virtual list of talkgroups.
                    // e.g Changing from talkgroup set 1 - 2 will update the physical item to only contain the structure of talkgroup 2 and also populate the record values with the values from virtual.
                    currentPhysicalItem.EmptyItemByFilterLong("DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID", newTalkgroupSetId, false);
                    newVirtualItem.CopyToItem(currentPhysicalItem);

                    // Update our phsyical talkgroup IDs to their new values.
                    OnTransformFromUI(tier);

                    // Clear out our virtual item, then we copy over that structure from the newly updated physical item, since the values match.
                    newVirtualItem.EmptyItem();
                    currentPhysicalItem.CopyToItemByFilterLong(newVirtualItem, "DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID", newTalkgroupSetId);
                } 
            }
            finally
            {
                tier.CurrentProvider.UpdateUIOnFieldChange = currentUpdateState;
            }
        }

        /// <summary>
        /// Populate the virtual talkgroup view from the physical item.
        /// </summary>
        /// <param name="tier">The tier.</param>
        /// <param name="talkgroupSetId">The ID of the talkgroup set that the talkgroup in question is in.</param>
        public void GetVirtualTalkgroupsView(Itier tier, int talkgroupSetId)
        {                        
            IdbItem currentPhysicalItem = ((IPartitionReader)tier.CurrentProvider).Items[Convert.ToInt32(dsdbm_items_main.b202_talkgroup_member_list)];
            IdbItem newVirtualItem = ((IPartitionReader)tier.CurrentProvider).Items[Convert.ToInt32(dsdbm_items_main.b1200_virtual_talkgroup_member_list)];
            bool currentUpdateState = tier.CurrentProvider.UpdateUIOnFieldChange;
            
            // Clear out the virtual item then populate it with the talkgroups currently selected via the talkgroup set navigator
            newVirtualItem.EmptyItem();
            currentPhysicalItem.CopyToItemByFilterLong(newVirtualItem, "DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID", talkgroupSetId);

            tier.CurrentProvider.UpdateUIOnFieldChange = true;
            tier.Messenger.RefreshGridByUIID("DSDBM_VIRTUAL_TALKGROUP_ID");
            tier.CurrentProvider.UpdateUIOnFieldChange = currentUpdateState;
        }

        /// <summary>
        /// Update channel talkgroup list when channel profile changed.
        /// </summary>
        /// <param name="provider">The current tier provider.</param>
        /// <param name="uiid">The uiid of the channel profile item.</param>
        /// <param name="recordNumber">The record number of talkgroup to update.</param>
        public void OnChannelProfileChanged(Iprovider provider, string uiid, int recordNumber)
        {
            int channelProfileId = ((IPartitionReader)provider).get_Field(uiid).get_ValueLong(recordNumber);
            int profileRecordNumber = TierSupport.gobjLocalTier.ChannelProfiles.GetProfileRecordNrByID(provider, channelProfileId);

            // update first talkgroup if necessary
            AssignFirstTalkgroup(provider, profileRecordNumber, recordNumber);
        }

        /// <summary>
        /// Assign the first talkgroup number of the newly selected list to the channel.
        /// </summary>
        /// <param name="provider">The current tier provider.</param>
        /// <param name="channelProfileRecordNumber">The record number of channel profile (network).</param>
        /// <param name="channelRecordNumber">The record number of channel.</param>
        public void AssignFirstTalkgroup(Iprovider provider, int channelProfileRecordNumber, int channelRecordNumber)
        {
            if (!((IPartitionReader)provider).Items.Exists(Convert.ToInt32(dsdbm_items_main.b202_talkgroup_member_list)))
            {
                return;
            }

            int talkgroupSetId = ((IPartitionReader)provider).get_Field("DSDBM_NETWORK_TALKGROUP_SET_ID").get_ValueLong(channelProfileRecordNumber);

            if (talkgroupSetId == 0)
            {
                ((IPartitionReader)provider).get_Field("DSDBM_CHANNEL_TALKGROUP_ID").set_ValueLong(channelRecordNumber, 0);
                return;
            }

            // get first talkgroup of the newly selected list
            int firstRecord = 0;
            // The member list is sorted by list ID, so the first match is the list's lowest
            // talkgroup ID.
            for (firstRecord = 1; firstRecord <= ((IPartitionReader)provider).Items[Convert.ToInt32(dsdbm_items_main.b202_talkgroup_member_list)].RecordCount; firstRecord++)
            {
                if (((IPartitionReader)provider).get_Field("DSDBM_TALKGROUP_MEMBER_SET_ID").get_ValueLong(firstRecord) == talkgroupSetId)
                {
                    break;
                }
            }

            if (firstRecord > ((IPartitionReader)provider).Items[Convert.ToInt32(dsdbm_items_main.b202_talkgroup_member_list)].RecordCount)
            {
                throw new InvalidOperationException("First talkgroup not found for talkgroup set " + talkgroupSetId);
            }

            ((IPartitionReader)provider).get_Field("DSDBM_CHANNEL_TALKGROUP_ID").set_ValueLong(
                channelRecordNumber,
                ((IPartitionReader)provider).Items[Convert.ToInt32(dsdbm_items_main.b202_talkgroup_member_list)].Fields["DSDBM_TALKGROUP_ID"].get_ValueLong(firstRecord));
        }

        /// <summary>
        /// Callback for the user changing talkgroup list label.
        /// </summary>
        /// <param name="tier">The tier.</param>
        /// <param name="uiid">The uiid of talkgroup list label item.</param>
        /// <param name="value">The new value.</param>
        /// <param name="recordNumber">The record number of talkgroup list label to update.</param>
        /// <returns>Whether the value of this field should be changed, or not..</returns>
        public bool OnChangeTalkgroupSetLabel(Itier tier, string uiid, string value, int recordNumber)
        {
            var provider = tier.CurrentProvider;
            var list = ((IPartitionReader)provider).Items[Convert.ToInt32(dsdbm_items_main.b201_talkgroup_set_list)];
            int listCount = list.RecordCount;

            // check for duplicate labels
            for (int i = 1; i <= listCount; i++)
            {
                if (i != recordNumber)
                {
                    if (Strings.Trim(value) == Strings.Trim(list.Fields["DSDBM_TALKGROUP_SET_VFIELD_LABEL"].get_ValueString(i)))
                    {
                        tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisLabelAlreadyExistsForATalkgroupListChooseAnotherLabel, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                        return false;
                    }
                }
            }

            return true;
        }

        /// <summary>
        /// Callback for the user changing talkgroup ID.
        /// </summary>
        /// <param name="tier">The tier.</param>
        /// <param name="uiid">The uiid of talkgroup ID item.</param>
        /// <param name="value">The new value.</param>
        /// <param name="recordNumber">The record number of talkgroup member list record to update.</param>
        /// <param name="itemNumber">The item number - 1200 by default.</param>
        /// <returns>Whether the value of this field can be changed, or not..</returns>
        public virtual bool OnChangeTalkgroupID(Itier tier, string uiid, ref object value, int recordNumber, dsdbm_items_main itemNumber = dsdbm_items_main.b1200_virtual_talkgroup_member_list)
        {
            int newVal = 0;
            string temp = Convert.ToString(value);
            // The hex column is padded to the current mode's width and parsed as hex; any other
            // uiid is treated as a decimal value.
            if (uiid == "DSDBM_VIRTUAL_TALKGROUP_ID_HEX")
            {
                value = temp.PadLeft(GetPadLength(tier.CurrentProvider), '0');
                newVal = CommonGlobals.ConvertHexToNumericInteger(temp);
            }
            else
            {
                newVal = Convert.ToInt32(value);
            }

            var provider = tier.CurrentProvider;
            IdbItem currentVirtualItem = ((IPartitionReader)provider).Items[Convert.ToInt32(dsdbm_items_main.b1200_virtual_talkgroup_member_list)];
            IdbItem targetListItem = ((IPartitionReader)provider).Items[Convert.ToInt32(dsdbm_items_main.b202_talkgroup_member_list)];

            // get original value from record
            int currentValue = ((IPartitionReader)provider).Items[(int)itemNumber].Fields["DSDBM_VIRTUAL_TALKGROUP_ID"].get_ValueLong(recordNumber);
            int setId = ((IPartitionReader)provider).Items[(int)itemNumber].Fields["DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID"].get_ValueLong(recordNumber);     

            // validate the new value is within the talkgroup field's range
            if (IsTalkGroupIdInRange(tier, newVal, setId) == false)
            {
                return false;
            }

            // quit if the value hasn't changed
            if (newVal == currentValue)
            {
                // add the leading 0 back, make sure before uiid differs
                if (Strings.Left(temp, 1) == "0" & uiid != "DSDBM_VIRTUAL_TALKGROUP_ID_HEX")
                {
                    value = newVal;
                }

                return true;
            }

            // validate the new value does not exist in the talkgroup member list
            for (int recordIdx = 1; recordIdx <= targetListItem.RecordCount; recordIdx++)
            {            
                int listId = targetListItem.Fields["DSDBM_TALKGROUP_MEMBER_SET_ID"].get_ValueLong(recordIdx);
                int listValue = targetListItem.Fields["DSDBM_TALKGROUP_ID"].get_ValueLong(recordIdx);

                if (setId == listId && newVal == listValue)
                {
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisIDAlreadyExistsForATalkgroupMemberPleaseChooseAnotherID, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                    return false;
                }
            }

            string hexValue = FormatTalkgroupIdAsHex(tier.CurrentProvider, newVal);

            // get record number of corresponding talkgroup member list entry (if one exists)
            int targetListRecordNumber = GetTalkgroupRecordByID(tier.CurrentProvider, setId, currentValue);

            // update the target talkgroup member list entry
            targetListItem.Fields["DSDBM_TALKGROUP_ID"].set_ValueLong(targetListRecordNumber, newVal);
            targetListItem.Fields["DSDBM_VIRTUAL_TALKGROUP_ID"].set_ValueLong(targetListRecordNumber, newVal);
            targetListItem.Fields["DSDBM_VIRTUAL_TALKGROUP_ID_HEX"].set_ValueString(targetListRecordNumber, hexValue);

            // update the virtual talkgroup member list entry
            if (itemNumber == dsdbm_items_main.b1200_virtual_talkgroup_member_list)
            {
                currentVirtualItem.Fields["DSDBM_VIRTUAL_TALKGROUP_ID"].set_ValueLong(recordNumber, newVal);
                currentVirtualItem.Fields["DSDBM_VIRTUAL_TALKGROUP_ID_HEX"].set_ValueString(recordNumber, hexValue);
            }

            // update channel talkgroup list id values, replacing the old idValue with the new idValue
            UpdateChannelTalkgroupIds(tier, setId, currentValue, newVal);

            // reorder talkgroup member list
            ((IPartitionReader)provider).Items[Convert.ToInt32(MembersItem)].SortValuesByField(MemberListIdField, MemberIdField);         

            // add the leading 0 back, make sure before uiid differs
            if (value.ToString().Substring(0, 1) == "0" & uiid != "DSDBM_VIRTUAL_TALKGROUP_ID_HEX")
            {
                value = newVal;
            }
            
            return true;
        }
        
        /// <summary>
        /// Talkgroup ID is in range.
        /// </summary>
        /// <param name="tier">The current tier.</param>
        /// <param name="newValue">The new talkgroup ID value.</param>
        /// <param name="talkgroupSetId">The ID of the talkgroup set that the talkgroup in question is in.</param>
        /// <returns>A boolean indicating if the supplied talkgroup ID is within the valid range.</returns>
        public virtual bool IsTalkGroupIdInRange(Itier tier, int newValue, int talkgroupSetId = -1)
        {
            // validate the new value is within the fields range            
            if (((newValue >= 1) && (newValue <= 16776415)) || (newValue == 16777215))
            {
                // Value is within range
                return true;
            }

            // value is outside range
            string fieldLabel = tier.Messenger.GetFieldLabel("DSDBM_VIRTUAL_TALKGROUP_ID");
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.The_MustBeAValueWithinTheRange_To_OrExactly_, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, new[] { fieldLabel, Convert.ToString(1), Convert.ToString(16776415), Convert.ToString(16777215) });
            
            return false;
        }

        /// <summary>
        /// Callback for the user changing talkgroup label.
        /// </summary>
        /// <param name="tier">The tier.</param>
        /// <param name="uiid">The uiid of talkgroup label item.</param>
        /// <param name="value">The new value.</param>
        /// <param name="recordNumber">The record number of talkgroup member label to update.</param>
        /// <returns>Whether the value of this field should be changed, or not..</returns>
        public bool OnChangeTalkgroupLabel(Itier tier, string uiid, string value, int recordNumber)
        {
            var provider = tier.CurrentProvider;
            IdbItem virtualItem = ((IPartitionReader)provider).Items[Convert.ToInt32(dsdbm_items_main.b1200_virtual_talkgroup_member_list)];
            IdbItem physicalItem = ((IPartitionReader)provider).Items[Convert.ToInt32(dsdbm_items_main.b202_talkgroup_member_list)];

            // check for duplicate labels
            for (int i = 1; i <= virtualItem.RecordCount; i++)
            {                
                if (i != recordNumber)
                {
                    if (Strings.Trim(value) == Strings.Trim(((IPartitionReader)provider).get_Field("1200.DSDBM_VIRTUAL_TALKGROUP_LABEL").get_ValueString(i)))
                    {
                        tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisLabelAlreadyExistsWithinThisTalkgroupListChooseAnotherLabel, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                        return false;
                    }
                }
            }

            int currentTalkgroupSetRecordNumber = ((IPartitionReader)provider).get_Field("1107.DSDBM_CURRENT_TALKGROUP_SET_RECORD").get_ValueLong(1);
            int currentTalkgroupSetId = ((IPartitionReader)provider).get_Field("201.DSDBM_TALKGROUP_SET_ID").get_ValueLong(currentTalkgroupSetRecordNumber);
            int talkgroupId = ((IPartitionReader)provider).get_Field("1200.DSDBM_VIRTUAL_TALKGROUP_ID").get_ValueLong(recordNumber);
            int physicalTalkgroupRecordNumber = GetTalkgroupRecordByID(tier.CurrentProvider, currentTalkgroupSetId, talkgroupId);

            // update the physical talkgroup member list entry
            physicalItem.Fields["DSDBM_VIRTUAL_TALKGROUP_LABEL"].set_ValueString(physicalTalkgroupRecordNumber, value);

            return true;
        }

        /// <summary>
        /// Callback for the user changing the network's talkgroup list.
        /// </summary>
        /// <param name="tier">The tier.</param>
        /// <param name="newValue">The new value.</param>
        /// <param name="recordNumber">The record number of network to update.</param>
        /// <returns>Whether the new network talkgroup list ID should be applied, or not..</returns>
        public virtual bool OnChangeNetworkTalkgroupSet(Itier tier, int newValue, int recordNumber)
        {
            int[] channelProfilesArray = null;

            var provider = tier.CurrentProvider;
            IdbItem currentConvChannelsItem = ((IPartitionReader)provider).Items[Convert.ToInt32(dsdbm_items_main.b1123_channels)];
            int channelNetworkIdUI = ((IPartitionReader)provider).get_Field("NetworkID").get_ValueLong(recordNumber);
            bool profilesFound = currentConvChannelsItem.FindMatchesLong("ChannelNetworkIdUI", channelNetworkIdUI, ref channelProfilesArray);

            // display a notification if channels are already associated with the network, and ask for confirmation
            if (profilesFound)
            {
                if (tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThereAreChannelsAssignedToThisChannelProfileThatAreUsingThisTalkgroupList, Microsoft.VisualBasic.MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Information) != Microsoft.VisualBasic.MsgBoxResult.Yes)
                {
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Behaviour for changing network talkgroup set.
        /// </summary>
        /// <param name="provider">The provider.</param>
        /// <param name="recordNumber">The record number.</param>
        public virtual void OnNetworkTalkgroupSetChanged(Iprovider provider, int recordNumber)
        {
            int[] array = null;
            IdbItem conventionalChannelItem = ((IPartitionReader)provider).Items[Convert.ToInt32(dsdbm_items_main.b5_channels)];
            IdbItem currentConvChannelsItem = ((IPartitionReader)provider).Items[Convert.ToInt32(dsdbm_items_main.b1123_channels)];
            int channelNetworkIdUI = ((IPartitionReader)provider).get_Field("NetworkID").get_ValueLong(recordNumber);
            int newTalkgroupSetId = ((IPartitionReader)provider).Items[Convert.ToInt32(dsdbm_items_main.b21_network)].Fields["DSDBM_NETWORK_TALKGROUP_SET_ID"].get_ValueLong(recordNumber);
            IdbItem talkItem = ((IPartitionReader)provider).Items[Convert.ToInt32(dsdbm_items_main.b202_talkgroup_member_list)];
            int newTalkgroupId = 0;
            for (int i = 1; i <= talkItem.RecordCount; i++)
            {
                if (talkItem.Fields["DSDBM_TALKGROUP_MEMBER_SET_ID"].get_ValueLong(i) == newTalkgroupSetId)
                {
                    newTalkgroupId = talkItem.Fields["DSDBM_TALKGROUP_ID"].get_ValueLong(i);
                    break;
                }
            }

            // fix any channels that are currently pointed at this network
            if (currentConvChannelsItem.FindMatchesLong("ChannelNetworkIdUI", channelNetworkIdUI, ref array))
            {
                foreach (int record in array)
                {
                    currentConvChannelsItem.Fields["DSDBM_CHANNEL_TALKGROUP_ID"].set_ValueLong(record, newTalkgroupId);
                }

                // Fix any stored channels that are currently pointed at this network
                if (conventionalChannelItem.FindMatchesLong("ChannelNetworkIdUI", channelNetworkIdUI, ref array))
                {
                    foreach (int record in array)
                    {
                        conventionalChannelItem.Fields["DSDBM_CHANNEL_TALKGROUP_ID"].set_ValueLong(record, newTalkgroupId);
                    }
                }
            }
        }

        /// <summary>
        /// Behaviour for processing a newly added physical talkgroup.
        /// </summary>
        /// <param name="tier">The tier.</param>
        /// <param name="provider">The provider.</param>
        /// <param name="talkgroupSetId">The talkgroup set id to which this new talkgroup ID is associated.</param>
        /// <param name="recordNumber">The record number.</param>
        private bool ProcessNewTalkgroup(Itier tier, Iprovider provider, int talkgroupSetId, int recordNumber)
        {
            var addSuccessful = false;
            
            IdbItem currentVirtualItem = ((IPartitionReader)provider).Items[Convert.ToInt32(dsdbm_items_main.b1200_virtual_talkgroup_member_list)];
            IdbItem currenttPhysicalItem = ((IPartitionReader)provider).Items[Convert.ToInt32(dsdbm_items_main.b202_talkgroup_member_list)];
            
            // The virtual talkgroup ID field
            IdbField virtualIdField = currentVirtualItem["DSDBM_VIRTUAL_TALKGROUP_ID"];

            // A next available ID of -1 means none is free; the free-ID search is limited by
            // GetValidValuesForTalkgroupId, which here returns null and may be narrowed by
            // subclasses.
            int nextAvailableVirtualId = virtualIdField.GetNextAvailableId(recordNumber, 0, GetValidValuesForTalkgroupId(tier, talkgroupSetId));
            // The first proposed label uses the one-argument format; on a clash the two-argument
            // format adds a counter starting at 2, and the scan restarts until no other virtual
            // record holds the label.
            string proposedLabel = string.Format(TerminalSupportSoftwareResources.Properties.Resources.Group_TK0_1, nextAvailableVirtualId);
            if (nextAvailableVirtualId > -1)
            {
                // We start with the label we want then loop though to find a label that doesnt match any existing talkgroup,
                var count = 1;
                // Loop over to see if we match this label again.
                bool matching;
                do 
                {
                    // We're always assuming we don't match the proposed label
                    matching = false;
                    // Labels are compared only against the virtual grid, which holds the current
                    // list, so duplicates are prevented within a list and not across lists.
                    for (var i = 1; i <= currentVirtualItem.RecordCount; i++)
                    {
                        // Check if the label we're checking against isnt our new record, by comparing the record number outside of the for-loop with the current record.
                        if (i != recordNumber)
                        {
                            // If our proposed label is the same as a record that currently exists
                            if (proposedLabel == currentVirtualItem.Fields["DSDBM_VIRTUAL_TALKGROUP_LABEL"].get_ValueString(i))
                            {
                                // increase the iterator and update our proposed label to add a count to it.
                                count++;
                                proposedLabel = string.Format(TerminalSupportSoftwareResources.Properties.Resources.Group_Tk0__Tk1_, nextAvailableVirtualId, count);
                                // Loop to see if we match this label again
                                matching = true;
                                // Break from the for-loop, but we still continue with iterating over the full do-while loop until we find a label that doesnt match
                                break;
                            }
                        }
                    }
                }
                // The do-while loop will iterate until we no longer find any talkgroups with the same label
                while (matching);

                // update virtual item
                currentVirtualItem.Fields["DSDBM_VIRTUAL_TALKGROUP_ID"].set_ValueLong(recordNumber, nextAvailableVirtualId);
                currentVirtualItem.Fields["DSDBM_VIRTUAL_TALKGROUP_ID_HEX"].set_ValueString(recordNumber, FormatTalkgroupIdAsHex(provider, nextAvailableVirtualId));
                currentVirtualItem.Fields["DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID"].set_ValueLong(recordNumber, talkgroupSetId);
                currentVirtualItem.Fields["DSDBM_VIRTUAL_TALKGROUP_LABEL"].set_ValueString(recordNumber, proposedLabel);

                // update physical item
                int addedRecord = currenttPhysicalItem.AddRecord();
                currenttPhysicalItem.Fields["DSDBM_TALKGROUP_ID"].set_ValueLong(addedRecord, nextAvailableVirtualId);
                currenttPhysicalItem.Fields["DSDBM_TALKGROUP_MEMBER_SET_ID"].set_ValueLong(addedRecord, talkgroupSetId);
                currenttPhysicalItem.Fields["DSDBM_VIRTUAL_TALKGROUP_LABEL"].set_ValueString(addedRecord, proposedLabel);
                // A label pointer of -1 marks the record as not yet linked to a label entry.
                currenttPhysicalItem.Fields["DSDBM_TALKGROUP_LABEL_POINTER"].set_ValueLong(addedRecord, -1);
                currenttPhysicalItem.Fields["DSDBM_VIRTUAL_TALKGROUP_ID"].set_ValueLong(addedRecord, nextAvailableVirtualId);
                currenttPhysicalItem.Fields["DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID"].set_ValueLong(addedRecord, talkgroupSetId);
                // Keeps the member list ordered by list ID then talkgroup ID, which the zero-based
                // channel pointers written before a write rely on.
                currenttPhysicalItem.SortValuesByField("DSDBM_TALKGROUP_MEMBER_SET_ID", "DSDBM_TALKGROUP_ID");
                addSuccessful = true;
            }

            return addSuccessful;
        }

        /// <summary>
        /// Gets the talkgroup set ID associated with the specified channel (automatically synches network and profile records).
        /// </summary>
        /// <param name="provider">The current provider.</param>
        /// <param name="channelRecordNumber">The channel record number.</param>
        /// <param name="allZones"> boolean for whether to search only the current zone or all zones </param>
        /// <returns> talkgroup set id </returns>
        public int GetTalkgroupSetIDForChannel(Iprovider provider, int channelRecordNumber, bool allZones)
        {
            dsdbm_items_main item = allZones ? dsdbm_items_main.b1123_channels : dsdbm_items_main.b5_channels;
            var channels = ((IPartitionReader)provider).Items[(int)item];
            int channelProfileID = channels.Fields["ChannelNetworkIdUI"].get_ValueLong(channelRecordNumber);
            int profileRecordNumber = TierSupport.gobjLocalTier.ChannelProfiles.GetProfileRecordNrByID(provider, channelProfileID);

            if (profileRecordNumber != -1)
            {
                return ((IPartitionReader)provider).get_Field("DSDBM_NETWORK_TALKGROUP_SET_ID").get_ValueLong(profileRecordNumber);
            }

            return -1;
        }

        /// <summary>
        /// Gets the record number for the talkgroup ID (if it matches) in the specified talkgroup set.
        /// </summary>
        /// <param name="provider">The current provider.</param>
        /// <param name="talkgroupSetId">The talkgroup set ID.</param>
        /// <param name="talkgroupId">The talkgroup ID.</param>
        /// <returns> The talkgroup id record. </returns>
        private int GetTalkgroupRecordByID(Iprovider provider, int talkgroupSetId, int talkgroupId)
        {
            IdbItem physicalItem = ((IPartitionReader)provider).Items[Convert.ToInt32(dsdbm_items_main.b202_talkgroup_member_list)];

            // get record number of corresponding talkgroup member list entry (if one exists)
            for (int recordIdx = 1; recordIdx <= physicalItem.RecordCount; recordIdx++)
            {
                if (talkgroupSetId == physicalItem.Fields["DSDBM_TALKGROUP_MEMBER_SET_ID"].get_ValueLong(recordIdx) &&
                    talkgroupId == physicalItem.Fields["DSDBM_TALKGROUP_ID"].get_ValueLong(recordIdx))
                {
                    return recordIdx;
                }
            }

            return -1;
        }
        
        /// <summary>
        /// Processing after any database read operations.
        /// </summary>
        /// <param name="tier">The tier.</param>
        public virtual void OnPostReadProcessing(Itier tier)
        {
            // Order matters: virtual fields are filled before labels are read and the grid is
            // populated with the list in record 1.
            this.OnTransformToUI(tier.CurrentProvider);
            GetListAndMemberLabels(tier.CurrentProvider);
            GetVirtualTalkgroupsView(tier, ((IPartitionReader)tier.CurrentProvider).get_Field("201.DSDBM_TALKGROUP_SET_ID").get_ValueLong(1));
            SetInitialNavigatorPosition(tier.CurrentProvider);
        }

        /// <summary>
        /// Replace talkgroup ID pointed to by channels from the specified talkgroup set with a new value.
        /// </summary>
        /// <param name="tier">The tier.</param>
        /// <param name="talkgroupSetId">The talkgroup set ID.</param>
        /// <param name="oldValue">The old talkgroup ID.</param>
        /// <param name="newValue">The new talkgroup ID.</param>
        public void UpdateChannelTalkgroupIds(Itier tier, int talkgroupSetId, int oldValue, int newValue)
        {
            this.UpdateChannelTalkgroupIds(tier, dsdbm_items_main.b5_channels, talkgroupSetId, oldValue, newValue);
            this.UpdateChannelTalkgroupIds(tier, dsdbm_items_main.b1123_channels, talkgroupSetId, oldValue, newValue);
        }
        
        private void UpdateChannelTalkgroupIds(Itier tier, dsdbm_items_main itemNumber, int talkgroupSetId, int oldValue, int newValue)
        {
            int[] arr = null;
            Iprovider provider = tier.CurrentProvider;
            // Channels are found by old ID first and then filtered by their profile's list, so the
            // same ID in other lists is left alone.
            if (((IPartitionReader)provider).Items[(int)itemNumber].FindMatchesLong("DSDBM_CHANNEL_TALKGROUP_ID", oldValue, ref arr))
            {
                foreach (int item in arr)
                {
                    int channelProfileRecordNumber = ((IPartitionReader)provider).Items[(int)itemNumber].Fields["ChannelNetworkIdUI"].get_ValueLong(item);
                    int netProfileRecord = TierSupport.gobjLocalTier.ChannelProfiles.GetProfileRecordNrByID(tier.CurrentProvider, channelProfileRecordNumber);
                    int currentTalkgroupSet = ((IPartitionReader)provider).Items[Convert.ToInt32(dsdbm_items_main.b21_network)].Fields["DSDBM_NETWORK_TALKGROUP_SET_ID"].get_ValueLong(netProfileRecord);
                    if (currentTalkgroupSet == talkgroupSetId)
                    {
                        ((IPartitionReader)provider).Items[(int)itemNumber].Fields["DSDBM_CHANNEL_TALKGROUP_ID"].set_ValueLong(item, newValue);
                    }
                }
            }
        }

        /// <summary>
        /// Processing after deletion operations.
        /// </summary>
        /// <param name="tier">The tier.</param>
        /// <returns>Whether the operation has succeeded, or not..</returns>
        public virtual bool OnPostDeleteProcessing(Itier tier)
        {
            OnDeleteTalkGroup(tier);

            // get current talkgroup set within new nav partition
            int currentTalkgroupSetRecordNumber = ((IPartitionReader)tier.CurrentProvider).Items[(int)dsdbm_items_main.b1107_current_talkgroup_set_list]
                                      .Fields["DSDBM_CURRENT_TALKGROUP_SET_RECORD"].get_ValueLong(1);
            int currentTalkgroupSetId = ((IPartitionReader)tier.CurrentProvider).Items[Convert.ToInt32(dsdbm_items_main.b201_talkgroup_set_list)].
                                          Fields["DSDBM_TALKGROUP_SET_ID"].get_ValueLong(currentTalkgroupSetRecordNumber);

            // display currently highlighted list
            SetVirtualTalkgroupsView(tier, currentTalkgroupSetId);

            return true;
        }

        /// <summary>
        /// Resets the talkgroup access menu selections to their defaults.
        /// </summary>
        /// <param name="tier">The tier.</param>
        public void OnDeleteTalkGroup(Itier tier)
        {
            // get provider
            var provider = tier.CurrentProvider;
            int numOfAllRecord = ((IPartitionReader)provider).Items[Convert.ToInt32(dsdbm_items_main.b201_talkgroup_set_list)].RecordCount;
            int recordNum = ((IPartitionReader)provider).Items[Convert.ToInt32(dsdbm_items_main.b202_talkgroup_member_list)].RecordCount;

            if (numOfAllRecord == recordNum)
            {
                // quick access menu
                int selectedUserValue = ((IPartitionReader)provider).get_Field("83.DSDBM_CONV_QUICK_ACCESS_MENU").get_ValueLong(1);
                if (selectedUserValue == 9)
                {
                    ((IPartitionReader)provider).get_Field("83.DSDBM_CONV_QUICK_ACCESS_MENU").set_ValueLong(1, ((IPartitionReader)provider).get_Field("83.DSDBM_CONV_QUICK_ACCESS_MENU").DefaultValueLong);
                }

                // soft key access menu
                selectedUserValue = ((IPartitionReader)provider).get_Field("83.DSDBM_CONV_LSK_ACCESS_MENU").get_ValueLong(1);
                if (selectedUserValue == 7)
                {
                    ((IPartitionReader)provider).get_Field("83.DSDBM_CONV_LSK_ACCESS_MENU").set_ValueLong(1, ((IPartitionReader)provider).get_Field("83.DSDBM_CONV_LSK_ACCESS_MENU").DefaultValueLong);
                }
            }
        }

        /// <summary>
        /// Transform the item data to UI string.
        /// </summary>
        /// <param name="provider">The provider.</param>
        public virtual void OnTransformToUI(Iprovider provider)
        {
            IdbItem memberList = ((IPartitionReader)provider).Items[Convert.ToInt32(dsdbm_items_main.b202_talkgroup_member_list)];
            for (int talkgroupRecordIdx = 1; talkgroupRecordIdx <= memberList.RecordCount; talkgroupRecordIdx++)
            {
                memberList.Fields["DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID"].set_ValueLong(talkgroupRecordIdx, memberList.Fields["DSDBM_TALKGROUP_MEMBER_SET_ID"].get_ValueLong(talkgroupRecordIdx));
                memberList.Fields["DSDBM_VIRTUAL_TALKGROUP_ID"].set_ValueLong(talkgroupRecordIdx, memberList.Fields["DSDBM_TALKGROUP_ID"].get_ValueLong(talkgroupRecordIdx));
                memberList.Fields["DSDBM_VIRTUAL_TALKGROUP_ID_HEX"].set_ValueString(talkgroupRecordIdx, FormatTalkgroupIdAsHex(provider, memberList.Fields["DSDBM_TALKGROUP_ID"].get_ValueLong(talkgroupRecordIdx)));
            }
        }

        /// <summary>
        /// Transform the data before writing.
        /// </summary>
        /// <param name="tier">The tier.</param>
        public virtual void OnTransformFromUI(Itier tier)
        {
            var provider = tier.CurrentProvider;
            IdbItem viritualList = ((IPartitionReader)provider).Items[Convert.ToInt32(dsdbm_items_main.b202_talkgroup_member_list)];
            for (int talkgroupRecordIdx = 1; talkgroupRecordIdx <= viritualList.RecordCount; talkgroupRecordIdx++)
            {
                viritualList.Fields["DSDBM_TALKGROUP_MEMBER_SET_ID"].set_ValueLong(talkgroupRecordIdx, viritualList.Fields["DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID"].get_ValueLong(talkgroupRecordIdx));
                viritualList.Fields["DSDBM_TALKGROUP_ID"].set_ValueLong(talkgroupRecordIdx, viritualList.Fields["DSDBM_VIRTUAL_TALKGROUP_ID"].get_ValueLong(talkgroupRecordIdx));
            }

            // sort the talkgroup member list
            ((IPartitionReader)provider).Items[Convert.ToInt32(dsdbm_items_main.b202_talkgroup_member_list)].SortValuesByField(MemberListIdField, MemberIdField);
        }

        /// <summary>
        /// Get a filter of values not in range for a given talkgroup set.
        /// </summary>
        /// <param name="tier">The tier.</param>
        /// <param name="talkgroupSetId">The ID of the talkgroup set in question.</param>
        /// <returns> An enumereable collection of talkgroup ids.</returns>
        protected virtual IEnumerable<int> GetValidValuesForTalkgroupId(Itier tier, int talkgroupSetId)
        {
            return null;
        }
        
        /// <summary>
        /// Checks to see if talkgroup is being used by Address Book Entries.
        /// </summary>
        /// <param name="tier">The tier.</param>
        /// <param name="talkgroupId">The talkgroupId.</param>
        /// <param name="talkgroupSetId">The talkgroup set that the supplied talkgroup id belongs to.</param>
        /// <returns>True if is being used by Address Book Entries, false otherwise.</returns>
        public bool IsTalkgroupUsedByAddressBookEntries(Itier tier, int talkgroupId, int talkgroupSetId)
        {
            return IsMemberUsedByAddressBookEntries(tier, "DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP", "DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID", dsdbm_p25AddressBookEntry_t.dsdbm_p25AddressBookEntry_talkgroup, talkgroupId, talkgroupSetId);
        }

        /// <summary>
        /// Checks to see if talkgroup list is being used by Address Book Entries.
        /// </summary>
        /// <param name="tier">The tier.</param>
        /// <param name="talkgroupSetId">The ID of the talkgroup set in question.</param>
        /// <returns>True if is being used by Address Book Entries, false otherwise.</returns>
        public bool IsTalkgroupSetUsedByAddressBookEntries(Itier tier, int talkgroupSetId)
        {
            return IsListUsedByAddressBookEntries(tier, "DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID", dsdbm_p25AddressBookEntry_t.dsdbm_p25AddressBookEntry_talkgroup, talkgroupSetId);
        }

        /// <summary>
        /// Gets the relationship on talkgroups.
        /// </summary>
        /// <param name="provider">The provider.</param>
        /// <param name="foreignKeyRecordNumber">Foreign Key Record Number.</param>
        /// <returns>Returns the relationship on talkgroups.</returns>
        public IForeignKeyRelationship GetChannelTalkgroupRelationship(Iprovider provider, int foreignKeyRecordNumber)
        {
            int currentListId = GetTalkgroupSetIDForChannel(provider, foreignKeyRecordNumber, false);
            TalkgroupForeignKeyRelationship talkgroupRelationship = new TalkgroupForeignKeyRelationship() { IncludeKeyInChild = false };
            return talkgroupRelationship.GetChildRelationship(currentListId);
        }

        /// <summary>
        /// Formats the talkgroup ID as hex.
        /// </summary>
        /// <param name="provider">The provider.</param>
        /// <param name="value">The talkgroup ID value.</param>
        /// <returns>The formatted talkgroup ID value.</returns>
        private string FormatTalkgroupIdAsHex(Iprovider provider, int value)
        {
            // For example, 255 is written as "0000FF" in six-digit mode and "00FF" in four-digit
            // mode; longer values are not truncated.
            return Conversion.Hex(value).PadLeft(GetPadLength(provider), '0');
        }

        /// <summary>
        /// Gets the pad length for the current software mode
        /// </summary>
        /// <param name="provider">The provider.</param>
        /// <returns>The pad length for the current software mode.</returns>
        private int GetPadLength(Iprovider provider)
        {
            // Four hex digits are used in the APCO programming tier, six in all others.
            if (CommonGlobals.IsApcoProgTier(provider.TierName))
            {
                return 4;
            }
            return 6;
        }
    }
}
