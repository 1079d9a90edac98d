using System;
using System.Collections.Generic;
using System.Linq;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using XpaCore;
using Resources = TerminalSupportSoftwareResources.Properties.Resources;

namespace Tiers.Tx9100
{
    /// <summary>
    /// Control channel list handling.
    /// </summary>
    public class ControlChannelLists : Tiers.T8200.ListBase
    {
        #region ListBase abstract implementation

        /// <summary>
        /// Gets the list navigator field.
        /// </summary>
        /// <value>The list navigator field.</value>
        protected override string NavigatorField
        {
            get { return "DSDBM_CURRENT_CONTROL_CHANNEL_LIST_RECORD"; }
        }

        /// <summary>
        /// Gets the list item.
        /// </summary>
        /// <value>The list item.</value>
        protected override Garteno.DataSchema.dsdbm_items_main ListItem
        {
            get { return Garteno.DataSchema.dsdbm_items_main.dsdbi_APCO_CONTROL_CHANNEL_LIST_MAIN; }
        }

        /// <summary>
        /// Gets the list id field.
        /// </summary>
        /// <value>The list id field.</value>
        protected override string ListIdField
        {
            get { return "DSDBM_APCO_CONTROL_CHANNEL_LIST_ID"; }
        }

        /// <summary>
        /// Gets the list label field.
        /// </summary>
        /// <value>The list label field.</value>
        protected override string ListLabelField
        {
            get { return "DSDBM_CONTROL_CHANNEL_LIST_VFIELD_LABEL"; }
        }

        /// <summary>
        /// Gets the list label pointer field.
        /// </summary>
        /// <value>The list label pointer field.</value>
        protected override string ListLabelPointerField
        {
            get { return "DSDBM_APCO_CONTROL_CHANNEL_LIST_LABEL_POINTER"; }
        }

        /// <summary>
        /// Gets the list label type.
        /// </summary>
        /// <value>The list label type.</value>
        protected override Garteno.DataSchema.dsdbm_alphaLabelType_t ListLabelType
        {
            get { return Garteno.DataSchema.dsdbm_alphaLabelType_t.dsdbi_APCO_CONTROL_CHANNEL_LIST; }
        }

        /// <summary>
        /// Gets the members item.
        /// </summary>
        /// <value>The members item.</value>
        protected override Garteno.DataSchema.dsdbm_items_main MembersItem
        {
            get { return Garteno.DataSchema.dsdbm_items_main.dsdbi_APCO_CC_CHANNEL_MAIN; }
        }

        /// <summary>
        /// Gets the members item virtual.
        /// </summary>
        /// <value>The members item virtual.</value>
        protected override Garteno.DataSchema.dsdbm_items_main MembersItemVirtual
        {
            get { return Garteno.DataSchema.dsdbm_items_main.dsdbi_APCO_VIRTUAL_CC_CHANNEL; }
        }

        /// <summary>
        /// Gets the member list id field.
        /// </summary>
        /// <value>The member list id field.</value>
        protected override string MemberListIdField
        {
            get { return "DSDBM_CC_CHANNEL_LIST_ID"; }
        }

        /// <summary>
        /// Gets the member id field.
        /// </summary>
        /// <value>The member id field.</value>
        protected override string MemberIdField
        {
            // Member ids are not used for control channels; channels are tied to their list only
            // through the list id field, so reading this property throws.
            get { throw new NotSupportedException(); }
        }

        /// <summary>
        /// Gets the member label field.
        /// </summary>
        /// <value>The member label field.</value>
        protected override string MemberLabelField
        {
            get { return "DSDBM_APCO_CC_VFIELD_LABEL"; }
        }

        /// <summary>
        /// Gets the member label pointer field.
        /// </summary>
        /// <value>The member label pointer field.</value>
        protected override string MemberLabelPointerField
        {
            get { return "DSDBM_APCO_TRUNKED_CC_LABEL_POINTER"; }
        }

        /// <summary>
        /// Gets the type of the member label.
        /// </summary>
        /// <value>The type of the member label.</value>
        protected override Garteno.DataSchema.dsdbm_alphaLabelType_t MemberLabelType
        {
            get { return Garteno.DataSchema.dsdbm_alphaLabelType_t.dsdbi_APCO_CC_CHANNEL; }
        }

        /// <summary>
        /// Gets the network list id field.
        /// </summary>
        /// <value>The network list id field.</value>
        protected override string NetworkListIdField
        {
            get { return "DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID"; }
        }

        /// <summary>
        /// Gets the network list pointer field.
        /// </summary>
        /// <value>The network list pointer field.</value>
        protected override string NetworkListPointerField
        {
            // Profiles refer to a control channel list by id alone, so there is no pointer field
            // and reading this property throws.
            get { throw new NotSupportedException(); }
        }

        /// <summary>
        /// Gets the network item.
        /// </summary>
        /// <value>The network item.</value>
        protected override Garteno.DataSchema.dsdbm_items_main NetworkItem
        {
            get { return Garteno.DataSchema.dsdbm_items_main.dsdbi_APCO_TRUNKED_NETWORK_MAIN; }
        }

        #endregion

        #region Channel editing

        /// <summary>
        /// Gets the id of the control channel list at the given record.
        /// </summary>
        /// <param name="provider">The provider.</param>
        /// <param name="listRecord">The list record.</param>
        /// <returns>The list id.</returns>
        private int GetListId(Types.Iprovider provider, int listRecord)
        {
            // Record numbers and ids differ: records are positions in the item, while the id is
            // the stored key that channels and profiles refer to.
            var lists = provider.Items[(int)dsdbm_items_main.dsdbi_APCO_CONTROL_CHANNEL_LIST_MAIN];
            return lists.Fields["DSDBM_APCO_CONTROL_CHANNEL_LIST_ID"].get_ValueLong(listRecord);
        }

        /// <summary>
        /// Copies the stored control channel frequencies and type into the UI fields.
        /// </summary>
        /// <param name="provider">The provider.</param>
        /// <param name="recordNumber">The record number.</param>
        public void GetControlChannelFrequencies(Types.Iprovider provider, int recordNumber)
        {
            // Copies the stored Hz values into the MHz text fields the grid edits;
            // SetControlChannelFrequencies does the reverse.
            var channels = provider.Items[(int)dsdbm_items_main.dsdbi_APCO_CC_CHANNEL_MAIN];
            long rxFrequency = channels.Fields["DSDBM_APCO_TRUNKED_CC_RX_FREQUENCY"].get_ValueLong(recordNumber);
            channels.Fields["DSDBM_APCO_CC_RX_FREQ_UI"].set_ValueString(recordNumber, CommonGlobals.ConvertHzToMHz(rxFrequency));
            long txFrequency = channels.Fields["DSDBM_APCO_TRUNKED_CC_TX_FREQUENCY"].get_ValueLong(recordNumber);
            channels.Fields["DSDBM_APCO_CC_TX_FREQ_UI"].set_ValueString(recordNumber, CommonGlobals.ConvertHzToMHz(txFrequency));
            int channelType = channels.Fields["DSDBM_APCO_TRUNKED_CC_CHANNEL_TYPE"].get_ValueLong(recordNumber);
            channels.Fields["DSDBM_APCO_CC_CHANNEL_TYPE_UI"].set_ValueLong(recordNumber, channelType);
        }

        /// <summary>
        /// Copies the control channel frequencies and type from the UI fields into storage.
        /// </summary>
        /// <param name="provider">The provider.</param>
        /// <param name="recordNumber">The record number.</param>
        public void SetControlChannelFrequencies(Types.Iprovider provider, int recordNumber)
        {
            // The UI strings are converted back to Hz here, so whatever ConvertMHzToHz returns for
            // malformed text is what gets stored.
            var channels = provider.Items[(int)dsdbm_items_main.dsdbi_APCO_CC_CHANNEL_MAIN];
            string rxFrequency = channels.Fields["DSDBM_APCO_CC_RX_FREQ_UI"].get_ValueString(recordNumber);
            channels.Fields["DSDBM_APCO_TRUNKED_CC_RX_FREQUENCY"].set_ValueLong(recordNumber, CommonGlobals.ConvertMHzToHz(rxFrequency));
            string txFrequency = channels.Fields["DSDBM_APCO_CC_TX_FREQ_UI"].get_ValueString(recordNumber);
            channels.Fields["DSDBM_APCO_TRUNKED_CC_TX_FREQUENCY"].set_ValueLong(recordNumber, CommonGlobals.ConvertMHzToHz(txFrequency));
            int channelType = channels.Fields["DSDBM_APCO_CC_CHANNEL_TYPE_UI"].get_ValueLong(recordNumber);
            channels.Fields["DSDBM_APCO_TRUNKED_CC_CHANNEL_TYPE"].set_ValueLong(recordNumber, channelType);
        }

        /// <summary>
        /// Initialises a newly added control channel list and gives it one control channel.
        /// </summary>
        /// <param name="tier">The tier.</param>
        /// <returns><c>true</c> always.</returns>
        public bool AddTrunkControlChannelList(Types.Itier tier)
        {
            var lists = tier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbi_APCO_CONTROL_CHANNEL_LIST_MAIN];
            // The new list is expected to be the last record, so its record number equals the
            // current record count.
            int newRecord = lists.RecordCount;
            // Takes the next id not already used by another list, so channels and profiles can
            // point at this list by id.
            int listId = lists.Fields["DSDBM_APCO_CONTROL_CHANNEL_LIST_ID"].GetNextAvailableId(newRecord, -1, (IEnumerable<int>)null);
            lists.Fields["DSDBM_APCO_CONTROL_CHANNEL_LIST_ID"].set_ValueLong(newRecord, listId);

            // The default label is built from the id, and GetNewLabel is given the same prefix to
            // keep labels unique across lists.
            string label = TierSupport.gobjLocalTier.AlphaLabelUtil.GetNewLabel(
                newRecord,
                lists,
                string.Format(Resources.List_, listId),
                "DSDBM_CONTROL_CHANNEL_LIST_VFIELD_LABEL",
                Resources.List_,
                Resources.List_,
                newRecord);
            lists.Fields["DSDBM_CONTROL_CHANNEL_LIST_VFIELD_LABEL"].set_ValueString(newRecord, label);

            // Every list gets one control channel at creation, because FinalValidation rejects
            // lists with no channels.
            var channels = tier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbi_APCO_CC_CHANNEL_MAIN];
            int channelRecord = channels.AddRecord();
            channels.Fields["DSDBM_CC_CHANNEL_LIST_ID"].set_ValueLong(channelRecord, listId);
            return true;
        }

        /// <summary>
        /// Adds a control channel to the currently selected list.
        /// </summary>
        /// <param name="objTier">The tier.</param>
        /// <returns><c>true</c> always.</returns>
        public bool AddTrunkControlChannel(Types.Itier objTier)
        {
            var provider = objTier.CurrentProvider;
            var virtualChannels = provider.Items[(int)dsdbm_items_main.dsdbi_APCO_VIRTUAL_CC_CHANNEL];
            // The new virtual row is taken to be the last record, so its number equals the record
            // count once the grid has added it.
            int virtualRecord = virtualChannels.RecordCount;
            // The navigator holds a single record, which stores the record of the list currently
            // on screen.
            int listRecord = provider.Items[(int)dsdbm_items_main.dsdbi_NAVIGATOR_MAIN]
                .Fields["DSDBM_CURRENT_CONTROL_CHANNEL_LIST_RECORD"].get_ValueLong(1);
            int listId = GetListId(provider, listRecord);
            virtualChannels.Fields["DSDBM_CC_CHANNEL_LIST_ID"].set_ValueLong(virtualRecord, listId);

            var channels = provider.Items[(int)dsdbm_items_main.dsdbi_APCO_CC_CHANNEL_MAIN];
            // The stored copy goes into a fresh record at the end of the main item, so it is
            // tagged with the same list id as the virtual row.
            channels.AddRecord();
            virtualChannels.CopyRecordToItem(virtualRecord, channels, channels.RecordCount);
            return true;
        }

        /// <summary>
        /// Prepares the control channels and their labels before writing.
        /// </summary>
        /// <param name="provider">The provider.</param>
        public void OnPreWrite(Types.Iprovider provider)
        {
            // Channels are sorted by list id so that each list's channels are contiguous; the
            // first and last channel indexes written for each profile depend on this order.
            provider.Items[(int)dsdbm_items_main.dsdbi_APCO_CC_CHANNEL_MAIN].SortValuesByField(new[] { "DSDBM_CC_CHANNEL_LIST_ID" });
            // Runs after the sort because the label pointers and channel ranges it writes are
            // record positions.
            OnPreWriteTrunkedControlChannelLabels(provider);
        }

        /// <summary>
        /// Loads the labels and shows the first list after reading.
        /// </summary>
        /// <param name="tier">The tier.</param>
        public void OnPostRead(Types.Itier tier)
        {
            GetListAndMemberLabels(tier.CurrentProvider);
            // After a read, the first list is shown, so at least one list record is assumed to
            // exist.
            OnControlChannelListChanged(tier, 1);
        }

        /// <summary>
        /// Shows the control channels of the currently selected list.
        /// </summary>
        /// <param name="tier">The tier.</param>
        public void OnControlChannelListChanged(Types.Itier tier)
        {
            int currentRecord = tier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbi_NAVIGATOR_MAIN]
                .Fields["DSDBM_CURRENT_CONTROL_CHANNEL_LIST_RECORD"].get_ValueLong(1);
            OnControlChannelListChanged(tier, currentRecord);
        }

        /// <summary>
        /// Fills the virtual control channel item with the channels of the given list.
        /// </summary>
        /// <param name="objTier">The tier.</param>
        /// <param name="newRecord">The list record.</param>
        private void OnControlChannelListChanged(Types.Itier objTier, int newRecord)
        {
            var channels = objTier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbi_APCO_CC_CHANNEL_MAIN];
            var virtualChannels = objTier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbi_APCO_VIRTUAL_CC_CHANNEL];
            int listId = GetListId(objTier.CurrentProvider, newRecord);
            // The virtual item holds only the channels of one list; it is cleared before the
            // chosen list's channels are copied in.
            virtualChannels.EmptyItem(true);
            channels.CopyToItemByFilterLong(virtualChannels, "DSDBM_CC_CHANNEL_LIST_ID", listId);
            // Refreshes the grid that shows the channel frequencies so it shows the new contents
            // of the virtual item.
            objTier.Messenger.RefreshGridByUIID("DSDBM_APCO_CC_RX_FREQ_UI");
        }

        #endregion

        #region Validation

        /// <summary>
        /// Validates the displayed list and stores its control channels.
        /// </summary>
        /// <param name="tier">The tier.</param>
        /// <returns><c>true</c> if the list is valid.</returns>
        public bool FormValidation(Types.Itier tier)
        {
            // Label errors stop the save before anything is written back to the main item.
            if (!ValidateCrossbandControlChannelLabels(tier))
            {
                return false;
            }

            var channels = tier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbi_APCO_CC_CHANNEL_MAIN];
            var virtualChannels = tier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbi_APCO_VIRTUAL_CC_CHANNEL];
            // All virtual rows belong to one list, so the first row's list id stands for the whole
            // grid.
            int listId = virtualChannels.Fields["DSDBM_CC_CHANNEL_LIST_ID"].get_ValueLong(1);
            // The list's stored channels are replaced as a block: the old ones are removed, then
            // the edited virtual rows are copied back.
            channels.EmptyItemByFilterLong("DSDBM_CC_CHANNEL_LIST_ID", listId, false);
            virtualChannels.CopyToItem(channels);
            return true;
        }

        /// <summary>
        /// Checks that no control channel list is empty.
        /// </summary>
        /// <param name="tier">The tier.</param>
        /// <returns><c>true</c> if every list has a control channel.</returns>
        public bool FinalValidation(Types.Itier tier)
        {
            var lists = tier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbi_APCO_CONTROL_CHANNEL_LIST_MAIN];
            // Stops at the first empty list and shows one message, whatever the number of empty
            // lists.
            foreach (int listRecord in lists.RecordNumbers)
            {
                if (!GetControlChannelsForList(tier.CurrentProvider, listRecord).Any())
                {
                    tier.Messenger.MsgBox(Resources.EmptyControlChannelList, MsgBoxStyle.Exclamation, new string[0]);
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Checks that another control channel can be added.
        /// </summary>
        /// <param name="tier">The tier.</param>
        /// <returns><c>true</c> if the maximum has not been reached.</returns>
        public virtual bool ValidateMaxControlChannels(Types.Itier tier)
        {
            var channels = tier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbi_APCO_CC_CHANNEL_MAIN];
            // The limit counts channels across all lists because they share one main item.
            if (channels.RecordCount >= channels.MaxRecords)
            {
                tier.Messenger.MsgBox(
                    Resources.CanNotExceed_Tk0_ControlChannelsAccrossAllLists,
                    MsgBoxStyle.Exclamation,
                    new[] { channels.MaxRecords.ToString() });
                return false;
            }

            return true;
        }

        /// <summary>
        /// Removes a stored control channel of the list that a virtual channel belongs to.
        /// </summary>
        /// <param name="provider">The provider.</param>
        /// <param name="virtualRecordNumber">The virtual record number.</param>
        public void OnDeleteVirtualControlChannel(Types.Iprovider provider, int virtualRecordNumber)
        {
            var virtualChannels = provider.Items[(int)dsdbm_items_main.dsdbi_APCO_VIRTUAL_CC_CHANNEL];
            var channels = provider.Items[(int)dsdbm_items_main.dsdbi_APCO_CC_CHANNEL_MAIN];
            // Only the list id is used to find the stored row, so FindLong returns the first
            // stored channel of that list, which may not be the one matching the deleted virtual
            // row.
            int listId = virtualChannels.Fields["DSDBM_CC_CHANNEL_LIST_ID"].get_ValueLong(virtualRecordNumber);
            int channelRecord = channels.Fields["DSDBM_CC_CHANNEL_LIST_ID"].FindLong(listId);
            channels.DeleteRecord(channelRecord);
        }

        /// <summary>
        /// Checks whether a control channel list may be deleted and removes its control channels.
        /// </summary>
        /// <param name="tier">The tier.</param>
        /// <param name="record">The list record.</param>
        /// <returns><c>true</c> if the list is not in use.</returns>
        public bool ValidateDeleteControlChannelList(Types.Itier tier, int record)
        {
            var lists = tier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbi_APCO_CONTROL_CHANNEL_LIST_MAIN];
            int listId = lists.Fields["DSDBM_APCO_CONTROL_CHANNEL_LIST_ID"].get_ValueLong(record);
            // A list that any trunked profile refers to cannot be deleted.
            if (GetTrunkedProfilesUsingList(tier.CurrentProvider, listId).Any())
            {
                tier.Messenger.MsgBox(Resources.ControlChannelListInUse, MsgBoxStyle.Exclamation, new string[0]);
                return false;
            }

            // The list's stored channels are removed here, before the list record itself is
            // deleted.
            tier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbi_APCO_CC_CHANNEL_MAIN]
                .EmptyItemByFilterLong("DSDBM_CC_CHANNEL_LIST_ID", listId, false);

            // Picks a neighbouring list to show: the one before it if the deleted list is the last
            // record, otherwise the one after it. For example, deleting record 3 of 3 shows record
            // 2, and deleting record 1 of 3 shows record 2.
            int nextRecord = record;
            if (nextRecord == lists.RecordCount)
            {
                nextRecord--;
            }
            else
            {
                nextRecord++;
            }

            OnControlChannelListChanged(tier, nextRecord);
            return true;
        }

        /// <summary>
        /// Gets whether the label of a control channel can be edited.
        /// </summary>
        /// <param name="tier">The tier.</param>
        /// <param name="recordNumber">The record number.</param>
        /// <returns><c>true</c> for crossband control channels.</returns>
        public bool GetControlChannelLabelEnabled(Types.Itier tier, int recordNumber)
        {
            var virtualChannels = tier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbi_APCO_VIRTUAL_CC_CHANNEL];
            // Only crossband channels carry a label, so the label cell is editable only for that
            // type.
            return virtualChannels.Fields["DSDBM_APCO_CC_CHANNEL_TYPE_UI"].get_ValueLong(recordNumber)
                   == (int)pscvcc_controlChannelType_t.pscvcc_CROSSBAND;
        }

        /// <summary>
        /// Clears the label of a control channel that is no longer crossband.
        /// </summary>
        /// <param name="tier">The tier.</param>
        /// <param name="recordNumber">The record number.</param>
        public void OnControlChannelTypeChanged(Types.Itier tier, int recordNumber)
        {
            // Labels are kept only for crossband channels, so a channel changed to any other type
            // loses its label.
            if (!GetControlChannelLabelEnabled(tier, recordNumber))
            {
                tier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbi_APCO_VIRTUAL_CC_CHANNEL]
                    .Fields["DSDBM_APCO_CC_VFIELD_LABEL"].set_ValueString(recordNumber, string.Empty);
            }
        }

        /// <summary>
        /// Validates the labels of the displayed crossband control channels.
        /// </summary>
        /// <param name="tier">The tier.</param>
        /// <returns><c>true</c> if the labels are valid.</returns>
        public bool ValidateCrossbandControlChannelLabels(Types.Itier tier)
        {
            var virtualChannels = tier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbi_APCO_VIRTUAL_CC_CHANNEL];
            int[] crossbandRecords = null;
            var fields = new[] { "DSDBM_APCO_CC_CHANNEL_TYPE_UI" };
            var values = new object[] { pscvcc_controlChannelType_t.pscvcc_CROSSBAND };
            // FindMatches fills crossbandRecords only when it returns true; when nothing matches,
            // there is nothing to check.
            if (virtualChannels.FindMatches(fields, values, ref crossbandRecords))
            {
                return ValidateLabelUniqueness(tier, dsdbm_items_main.dsdbi_APCO_VIRTUAL_CC_CHANNEL, crossbandRecords);
            }

            return true;
        }

        /// <summary>
        /// Checks that the given channels have unique, non-blank labels.
        /// </summary>
        /// <param name="tier">The tier.</param>
        /// <param name="itemId">The item holding the channels.</param>
        /// <param name="crossbandChannels">The crossband channel records.</param>
        /// <returns><c>true</c> if the labels are unique and non-blank.</returns>
        private bool ValidateLabelUniqueness(Types.Itier tier, dsdbm_items_main itemId, IEnumerable<int> crossbandChannels)
        {
            var usedLabels = new HashSet<string>();
            foreach (int channelRecord in crossbandChannels)
            {
                string label = tier.CurrentProvider.Items[(int)itemId].Fields["DSDBM_APCO_CC_VFIELD_LABEL"].get_ValueString(channelRecord);
                // Comparison is exact and case-sensitive. Whitespace-only labels count as blank.
                if (string.IsNullOrWhiteSpace(label) || usedLabels.Contains(label))
                {
                    tier.Messenger.MsgBox(
                        Resources.AllP25TrunkedRepeaterControlChannelsMustHaveUniqueNonBlankLabels,
                        MsgBoxStyle.Exclamation,
                        new string[0]);
                    return false;
                }

                usedLabels.Add(label);
            }

            return true;
        }

        #endregion

        #region Labels

        /// <summary>
        /// Writes the list labels and the control channel ranges and labels of the trunked profiles.
        /// </summary>
        /// <param name="provider">The provider.</param>
        private void OnPreWriteTrunkedControlChannelLabels(Types.Iprovider provider)
        {
            // Channel indexes and label pointers in the written data are zero-based, so every
            // record number below has 1 subtracted.
            var lists = provider.Items[(int)dsdbm_items_main.dsdbi_APCO_CONTROL_CHANNEL_LIST_MAIN];
            var networks = provider.Items[(int)dsdbm_items_main.dsdbi_APCO_TRUNKED_NETWORK_MAIN];
            var controlChannelLabel = provider.Items[(int)dsdbm_items_main.dsdbi_APCO_CC_CHANNEL_MAIN].Fields["DSDBM_APCO_CC_VFIELD_LABEL"];

            // List labels are written to the alpha label item first, so that the crossband channel
            // labels added below come after them.
            TierSupport.gobjLocalTier.AlphaLabelUtil.CopyLabelsToAlphaLabelItem(
                provider,
                provider.Items[(int)dsdbm_items_main.dsdbi_APCO_CONTROL_CHANNEL_LIST_MAIN],
                "DSDBM_CONTROL_CHANNEL_LIST_VFIELD_LABEL",
                "DSDBM_APCO_CONTROL_CHANNEL_LIST_LABEL_POINTER",
                dsdbm_alphaLabelType_t.dsdbi_APCO_CONTROL_CHANNEL_LIST);

            Func<int, string> getLabel = r => controlChannelLabel.get_ValueString(r);
            foreach (int listRecord in lists.RecordNumbers)
            {
                int listId = GetListId(provider, listRecord);
                IEnumerable<int> profileRecords = GetTrunkedProfilesUsingList(provider, listId);
                IEnumerable<int> channelRecords = GetControlChannelsForList(provider, listRecord);
                foreach (int profileRecord in profileRecords)
                {
                    // The channel range depends on the sort in OnPreWrite. For example, if a
                    // list's channels are records 4 to 6, profiles get a first index of 3 and a
                    // last index of 5. First() throws if the list has no channels, and
                    // FinalValidation is what rules that out.
                    networks.Fields["DSDBM_APCO_TRUNKED_FIRST_CONTROL_CHANNEL"].set_ValueLong(profileRecord, channelRecords.First() - 1);
                    networks.Fields["DSDBM_APCO_TRUNKED_LAST_CONTROL_CHANNEL"].set_ValueLong(profileRecord, channelRecords.Last() - 1);
                }

                // Each list adds its own ring of labels, and every profile using the list points
                // at that ring.
                IEnumerable<int> crossbandChannels = FilterForCrossbandChannels(provider, channelRecords);
                CreateLabelsForControlChannels(provider, getLabel, profileRecords, crossbandChannels);
            }
        }

        /// <summary>
        /// Creates a ring of alpha labels, sorted by label, for the crossband control channels
        /// and points the profiles at its first entry.
        /// </summary>
        /// <param name="provider">The provider.</param>
        /// <param name="getLabel">Gets the label of a control channel record.</param>
        /// <param name="profileRecords">The profile records.</param>
        /// <param name="crossbandControlChannels">The crossband control channel records.</param>
        private void CreateLabelsForControlChannels(
            Types.Iprovider provider,
            Func<int, string> getLabel,
            IEnumerable<int> profileRecords,
            IEnumerable<int> crossbandControlChannels)
        {
            var networks = provider.Items[(int)dsdbm_items_main.dsdbi_APCO_TRUNKED_NETWORK_MAIN];
            var alphaLabels = provider.Items[(int)dsdbm_items_main.dsdbi_ALPHA_LABEL_MAIN];
            var labelPointer = provider.Items[(int)dsdbm_items_main.dsdbi_APCO_CC_CHANNEL_MAIN].Fields["DSDBM_APCO_TRUNKED_CC_LABEL_POINTER"];

            // With no crossband channels there is no ring, and a profile's label pointer of 0
            // marks that it has none.
            if (!crossbandControlChannels.Any())
            {
                foreach (int profileRecord in profileRecords)
                {
                    networks.Fields["DSDBM_APCO_TRUNKED_FIRST_CC_LABEL_POINTER"].set_ValueLong(profileRecord, 0);
                }

                return;
            }

            // SortedDictionary orders the ring by label. Add throws on a duplicate label, so
            // labels must already be unique, which ValidateLabelUniqueness checks.
            var sortedLabels = new SortedDictionary<string, int>();
            foreach (int channelRecord in crossbandControlChannels)
            {
                sortedLabels.Add(getLabel(channelRecord), channelRecord);
            }

            int labelRecord = 0;
            int firstLabelRecord = -1;
            int previousLabelRecord = -1;
            foreach (string label in sortedLabels.Keys)
            {
                labelRecord = alphaLabels.AddRecord();
                int channelRecord = sortedLabels[label];
                // The first label in sorted order becomes the entry point that the profiles point
                // at.
                if (firstLabelRecord == -1)
                {
                    firstLabelRecord = labelRecord;
                    foreach (int profileRecord in profileRecords)
                    {
                        networks.Fields["DSDBM_APCO_TRUNKED_FIRST_CC_LABEL_POINTER"].set_ValueLong(profileRecord, labelRecord - 1);
                    }
                }

                labelPointer.set_ValueLong(channelRecord, labelRecord - 1);
                alphaLabels.Fields["DSDBM_ALPHA_LABEL_LABEL"].set_ValueString(labelRecord, label);
                // The label points back at its channel and the channel points at the label, both
                // as zero-based record indexes.
                alphaLabels.Fields["DSDBM_ALPHA_LABEL_REF_ITEM_ID"].set_ValueLong(labelRecord, channelRecord - 1);
                alphaLabels.Fields["DSDBM_ALPHA_LABEL_TYPE"].set_ValueLong(labelRecord, (int)dsdbm_alphaLabelType_t.dsdbi_APCO_CC_CHANNEL);
                if (previousLabelRecord != -1)
                {
                    // Links each label with the one before it. The two ends are closed after the
                    // loop.
                    alphaLabels.Fields["DSDBM_ALPHA_LABEL_PREV_ITEM"].set_ValueLong(labelRecord, previousLabelRecord - 1);
                    alphaLabels.Fields["DSDBM_ALPHA_LABEL_NEXT_ITEM"].set_ValueLong(previousLabelRecord, labelRecord - 1);
                }

                previousLabelRecord = labelRecord;
            }

            // Closes the ring: the first label's previous is the last one, and the last label's
            // next is the first. A single label points to itself both ways.
            alphaLabels.Fields["DSDBM_ALPHA_LABEL_PREV_ITEM"].set_ValueLong(firstLabelRecord, labelRecord - 1);
            alphaLabels.Fields["DSDBM_ALPHA_LABEL_NEXT_ITEM"].set_ValueLong(labelRecord, firstLabelRecord - 1);
        }

        /// <summary>
        /// Gets the control channel records belonging to a list.
        /// </summary>
        /// <param name="provider">The provider.</param>
        /// <param name="listRecord">The list record.</param>
        /// <returns>The control channel records.</returns>
        private IEnumerable<int> GetControlChannelsForList(Types.Iprovider provider, int listRecord)
        {
            int listId = GetListId(provider, listRecord);
            var trunkedControlChannels = provider.Items[(int)dsdbm_items_main.dsdbi_APCO_CC_CHANNEL_MAIN];
            return trunkedControlChannels.RecordNumbers.Where(
                recordNumber => trunkedControlChannels.Fields["DSDBM_CC_CHANNEL_LIST_ID"].get_ValueLong(recordNumber) == listId);
        }

        /// <summary>
        /// Keeps only the crossband control channels.
        /// </summary>
        /// <param name="provider">The provider.</param>
        /// <param name="channelList">The control channel records.</param>
        /// <returns>The crossband control channel records.</returns>
        private IEnumerable<int> FilterForCrossbandChannels(Types.Iprovider provider, IEnumerable<int> channelList)
        {
            var channelType = provider.Items[(int)dsdbm_items_main.dsdbi_APCO_CC_CHANNEL_MAIN].Fields["DSDBM_APCO_TRUNKED_CC_CHANNEL_TYPE"];
            return channelList.Where(r => channelType.get_ValueLong(r) == (int)pscvcc_controlChannelType_t.pscvcc_CROSSBAND);
        }

        /// <summary>
        /// Gives the crossband control channels of every list numbered default labels.
        /// </summary>
        /// <param name="provider">The provider.</param>
        public virtual void GenerateCrossbandControlChannelLabels(Types.Iprovider provider)
        {
            var lists = provider.Items[(int)dsdbm_items_main.dsdbi_APCO_CONTROL_CHANNEL_LIST_MAIN];
            foreach (int listRecord in lists.RecordNumbers)
            {
                int[] crossbandChannels = FilterForCrossbandChannels(provider, GetControlChannelsForList(provider, listRecord)).ToArray();
                for (int index = 0; index < crossbandChannels.Length; index++)
                {
                    provider.Items[(int)dsdbm_items_main.dsdbi_APCO_CC_CHANNEL_MAIN].Fields["DSDBM_APCO_CC_VFIELD_LABEL"]
                        .set_ValueString(crossbandChannels[index], string.Format(Resources.Repeater_Tk0_, index + 1));
                }
            }
        }

        #endregion

        #region Conversion

        /// <summary>
        /// Converts control channels stored per profile into control channel lists.
        /// </summary>
        /// <param name="src">The source provider.</param>
        /// <param name="dest">The destination provider.</param>
        public virtual void ConvertProfileListsToControlChannelLists(Types.Iprovider src, Types.Iprovider dest)
        {
            // This conversion turns per-profile channel storage into lists: each trunked profile
            // becomes a list whose id is the profile's pointer value.
            var modulationType = src.Items[(int)dsdbm_items_main.dsdbi_NETWORK_MAIN].Fields["DSDBM_NETWORK_MODULATION_TYPE"];
            var alphaLabels = dest.Items[(int)dsdbm_items_main.dsdbi_ALPHA_LABEL_MAIN];
            var networkPointer = dest.Items[(int)dsdbm_items_main.dsdbi_NETWORK_POINTERS].Fields["NetworkPointer"];
            bool trunkedNetworkFound = false;

            var lists = dest.Items[(int)dsdbm_items_main.dsdbi_APCO_CONTROL_CHANNEL_LIST_MAIN];
            // Lists are rebuilt from scratch, and any lists in the destination are discarded.
            lists.EmptyItem(true);

            foreach (int channelRecord in src.Items[(int)MembersItem].RecordNumbers)
            {
                int profileId = src.Items[(int)MembersItem].Fields["DSDBM_CC_CHANNEL_PROFILE_ID"].get_ValueLong(channelRecord);
                // Channels keep their record position, and their owning profile id is reused as
                // the list id.
                dest.Items[(int)MembersItem].Fields["DSDBM_CC_CHANNEL_LIST_ID"].set_ValueLong(channelRecord, profileId);
            }

            foreach (int networkRecord in modulationType.RecordNumbers)
            {
                int listId = networkPointer.get_ValueLong(networkRecord);
                // A modulation type of 3 marks a trunked profile, and only those keep their
                // control channels.
                if (modulationType.get_ValueLong(networkRecord) == 3)
                {
                    trunkedNetworkFound = true;
                    int listRecord = lists.AddRecord();
                    lists.Fields["DSDBM_APCO_CONTROL_CHANNEL_LIST_ID"].set_ValueLong(listRecord, listId);
                    dest.Items[(int)NetworkItem].Fields["DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID"].set_ValueLong(networkRecord, listId);

                    int labelRecord = alphaLabels.AddRecord();
                    alphaLabels.Fields["DSDBM_ALPHA_LABEL_LABEL"].set_ValueString(labelRecord, string.Format(Resources.List_, listId));
                    alphaLabels.Fields["DSDBM_ALPHA_LABEL_TYPE"].set_ValueLong(labelRecord, (int)dsdbm_alphaLabelType_t.dsdbi_APCO_CONTROL_CHANNEL_LIST);
                    // The list label pointer is zero-based, as with the other alpha label
                    // pointers.
                    lists.Fields["DSDBM_APCO_CONTROL_CHANNEL_LIST_LABEL_POINTER"].set_ValueLong(listRecord, labelRecord - 1);
                }
                else
                {
                    // Channels of profiles that are not trunked are removed, since they have no
                    // list to belong to.
                    dest.Items[(int)MembersItem].EmptyItemByFilterLong("DSDBM_CC_CHANNEL_LIST_ID", listId, true);
                }
            }

            // With no trunked profile, one empty list and one channel are added so that at least
            // one list exists. The list gets no id or label here.
            if (!trunkedNetworkFound)
            {
                lists.AddRecord();
                dest.Items[(int)dsdbm_items_main.dsdbi_APCO_CC_CHANNEL_MAIN].AddRecord();
            }
        }

        /// <summary>
        /// Copies the control channels of a list to a profile.
        /// </summary>
        /// <param name="src">The source provider.</param>
        /// <param name="dest">The destination provider.</param>
        /// <param name="listId">The list id.</param>
        /// <param name="profileId">The profile id.</param>
        /// <param name="profileRecord">The profile record.</param>
        /// <param name="firstProfile">if set to <c>true</c> the profile is the first using the list.</param>
        /// <returns><c>false</c> if the destination has no room for the channels.</returns>
        private bool CreateControlChannelsForProfile(
            Types.Iprovider src,
            Types.Iprovider dest,
            int listId,
            int profileId,
            int profileRecord,
            bool firstProfile)
        {
            var srcChannels = src.Items[(int)MembersItem];
            var destChannels = dest.Items[(int)MembersItem];
            var channelLabelLookup = new Dictionary<int, int>();

            foreach (int srcRecord in srcChannels.RecordNumbers)
            {
                if (srcChannels.Fields["DSDBM_CC_CHANNEL_LIST_ID"].get_ValueLong(srcRecord) != listId)
                {
                    continue;
                }

                // Stops when the destination is full. Channels already copied for this profile
                // stay in place.
                if (destChannels.RecordCount == destChannels.MaxRecords)
                {
                    return false;
                }

                int destRecord = destChannels.AddRecord();
                destChannels.Fields["DSDBM_APCO_TRUNKED_CC_RX_FREQUENCY"].set_ValueLong(
                    destRecord, srcChannels.Fields["DSDBM_APCO_TRUNKED_CC_RX_FREQUENCY"].get_ValueLong(srcRecord));
                destChannels.Fields["DSDBM_APCO_TRUNKED_CC_TX_FREQUENCY"].set_ValueLong(
                    destRecord, srcChannels.Fields["DSDBM_APCO_TRUNKED_CC_TX_FREQUENCY"].get_ValueLong(srcRecord));
                destChannels.Fields["DSDBM_APCO_TRUNKED_CC_CHANNEL_TYPE"].set_ValueLong(
                    destRecord, srcChannels.Fields["DSDBM_APCO_TRUNKED_CC_CHANNEL_TYPE"].get_ValueLong(srcRecord));

                int labelPointer = srcChannels.Fields["DSDBM_APCO_TRUNKED_CC_LABEL_POINTER"].get_ValueLong(srcRecord);
                // The first profile using a list keeps the source label pointers unchanged. Later
                // profiles get copies of the channels and need their own label ring.
                if (firstProfile)
                {
                    destChannels.Fields["DSDBM_APCO_TRUNKED_CC_LABEL_POINTER"].set_ValueLong(destRecord, labelPointer);
                }
                else
                {
                    // Label pointers are zero-based, so 1 is added to turn each one into the alpha
                    // label record number that holds the text.
                    channelLabelLookup.Add(destRecord, labelPointer + 1);
                }

                destChannels.Fields["DSDBM_CC_CHANNEL_PROFILE_ID"].set_ValueLong(destRecord, profileId);
            }

            if (!firstProfile)
            {
                // The new ring for this profile is built from the label text of the source labels
                // that the first profile's copies still point at.
                IEnumerable<int> crossbandChannels = FilterForCrossbandChannels(dest, channelLabelLookup.Keys);
                var alphaLabelField = dest.Items[(int)dsdbm_items_main.dsdbi_ALPHA_LABEL_MAIN]["DSDBM_ALPHA_LABEL_LABEL"];
                CreateLabelsForControlChannels(
                    dest,
                    r => alphaLabelField.get_ValueString(channelLabelLookup[r]),
                    new[] { profileRecord },
                    crossbandChannels);

                // Channels that are not crossband carry no label, and 0 marks that.
                foreach (int destRecord in channelLabelLookup.Keys.Except(crossbandChannels))
                {
                    destChannels.Fields["DSDBM_APCO_TRUNKED_CC_LABEL_POINTER"].set_ValueLong(destRecord, 0);
                }
            }

            return true;
        }

        /// <summary>
        /// Converts control channel lists into control channels stored per profile.
        /// </summary>
        /// <param name="src">The source provider.</param>
        /// <param name="dest">The destination provider.</param>
        /// <param name="messenger">The messenger.</param>
        /// <returns><c>false</c> if there are too many control channels for the destination.</returns>
        public virtual bool ConvertControlChannelListsToProfileLists(Types.Iprovider src, Types.Iprovider dest, Types.ITransMessage messenger)
        {
            var lists = src.Items[(int)dsdbm_items_main.dsdbi_APCO_CONTROL_CHANNEL_LIST_MAIN];
            var destChannels = dest.Items[(int)dsdbm_items_main.dsdbi_APCO_CC_CHANNEL_MAIN];
            var networkPointer = dest.Items[(int)dsdbm_items_main.dsdbi_NETWORK_POINTERS].Fields["NetworkPointer"];
            // The per-profile channels are rebuilt from scratch from the lists.
            destChannels.EmptyItem(true);

            foreach (int listRecord in lists.RecordNumbers)
            {
                int listId = lists.Fields["DSDBM_APCO_CONTROL_CHANNEL_LIST_ID"].get_ValueLong(listRecord);
                bool firstProfile = true;
                // Each profile using a list gets its own copy of the list's channels.
                foreach (int profileRecord in GetTrunkedProfilesUsingList(src, listId))
                {
                    int profileId = networkPointer.get_ValueLong(profileRecord);
                    if (!CreateControlChannelsForProfile(src, dest, listId, profileId, profileRecord, firstProfile))
                    {
                        messenger.MsgBox(Resources.TooManyControlChannelsForDatabaseVersion, MsgBoxStyle.Exclamation, new string[0]);
                        return false;
                    }

                    firstProfile = false;
                }
            }

            // Apco phase 1 tiers also get one blank channel for each profile that is not trunked,
            // with type 3 meaning trunked as in the reverse conversion.
            if (CommonGlobals.IsApcoPhase1Tier(dest.TierName))
            {
                var modulationType = src.Items[(int)dsdbm_items_main.dsdbi_NETWORK_MAIN].Fields["DSDBM_NETWORK_MODULATION_TYPE"];
                foreach (int networkRecord in modulationType.RecordNumbers)
                {
                    if (modulationType.get_ValueLong(networkRecord) != 3)
                    {
                        int channelRecord = dest.Items[(int)MembersItem].AddRecord();
                        dest.Items[(int)MembersItem].Fields["DSDBM_CC_CHANNEL_PROFILE_ID"]
                            .set_ValueLong(channelRecord, networkPointer.get_ValueLong(networkRecord));
                    }
                }
            }

            return true;
        }

        #endregion
    }
}
