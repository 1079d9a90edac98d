/*
 * Keeps a parent list item, its member item and the shared alpha-label item in step, with
 * subclasses naming the items and fields through the abstract properties. SetListAndMemberLabels
 * rebuilds the label records in sorted order, links them into rings, and writes the pointers back
 * into list, member and network records. Records are addressed one-based, while every stored ID
 * and pointer is the record number minus one. The remaining methods answer usage queries against
 * address book, network and trunking configuration items. IsListUsedByProtectedTrunkNetwork first
 * takes the trunked profiles from GetTrunkedProfilesUsingList and then checks trunking keys
 * through the tier's messenger.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using ComVectorLib1;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using Types;

namespace Tiers.T8200
{
    /// <summary>
    /// This class has a number of methods to deal with ListAndMembers relationship. A ListBase class types will be the parent records. A MemberBase 
    /// class type will be the children records.
    ///  
    /// A MemberBase can exist with or without a ListBase. Its ListId and ListPointer field starts from 0.
    /// 
    /// A ListBase has to have a at least one member. The ListId of ListBase will start from 1 whereas ListPointer field starts from 0  
    /// </summary>
    public abstract class ListBase
    {
        #region Methods that need to be changed / implemented for subclasses

        /// <summary>
        /// GetTrunkedProfilesUsingList filters the records of this item, but it always reads the
        /// modulation type from the main network item at the same record number.
        /// </summary>
        protected virtual dsdbm_items_main NetworkItem { get { return dsdbm_items_main.dsdbm_item_network_t; } }
        protected abstract string NavigatorField { get; }
        protected abstract dsdbm_items_main ListItem { get; }
        protected abstract string ListIdField { get; }
        protected abstract string ListLabelField { get; }
        protected abstract string ListLabelPointerField { get; }
        protected abstract dsdbm_alphaLabelType_t ListLabelType { get; }
        protected abstract dsdbm_items_main MembersItem { get; }
        protected abstract dsdbm_items_main MembersItemVirtual { get; }
        protected abstract string MemberListIdField { get; }
        protected abstract string MemberIdField { get; }
        protected abstract string MemberLabelField { get; }
        protected abstract string MemberLabelPointerField { get; }
        protected abstract dsdbm_alphaLabelType_t MemberLabelType { get; }
        protected abstract string NetworkListIdField { get; }
        protected abstract string NetworkListPointerField { get; }

        #endregion

        /// <summary>
        /// Runs the same alpha-label copy twice, once for the list item and once for the member
        /// item, each time with that item's own label and label pointer field names.
        /// </summary>
        protected void GetListAndMemberLabels(Iprovider provider)
        {
            TierSupport.gobjLocalTier.AlphaLabelUtil.CopyLabelsFromAlphaLabelItem(provider, provider.Items[(int)ListItem], ListLabelField, ListLabelPointerField);
            TierSupport.gobjLocalTier.AlphaLabelUtil.CopyLabelsFromAlphaLabelItem(provider, provider.Items[(int)MembersItem], MemberLabelField, MemberLabelPointerField);
        }

        /// <summary>
        /// Only when at least one list record exists does record 1 of the navigator field get the
        /// value 1; with no lists the navigator is left as it was.
        /// </summary>
        protected void SetInitialNavigatorPosition(Iprovider provider)
        {
            if(ListExists(provider))
                provider.Items[(int)dsdbm_items_main.dsdbm_item_guiNavigator_t].Fields[NavigatorField].set_ValueLong(1, 1);
        }

        /// <summary>
        /// ListExists must be used in functions instead of Items.Count to ensure that a call to the function does not add items within other function calls. 
        /// E.g.: provider.Items[str item].AddRecord() within a IsValidDial function would add e.g. PTT_ID items. ListExists ensures,
        /// that no items are added in the db by this function. 
        /// </summary>
        public virtual bool ListExists(Iprovider provider)
        {
            return provider.Items[(int)ListItem].RecordCount > 0;
        }

        /// <summary>
        /// Appends one label record per list, each followed by the label records of that list's
        /// members. The list labels are joined in one next/prev ring and each list's member labels
        /// in their own ring. A list label's reference points at its first member label.
        /// </summary>
        protected void SetListAndMemberLabels(Itier tier)
        {
            int nMemberRecord = 0;
            int nLabelRecord = 0;

            // Each entry is the uppercased label followed by its record number right-aligned in 10
            // characters, so sorting ignores case and the record can be read back from the last 10
            // characters. For example, label "Alpha" at record 3 becomes "ALPHA" plus nine spaces
            // and "3", and the last 10 characters convert back to 3.
            var vCV = new VString();

            IdbItem labelItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbm_item_alphaLabels_t];
            IdbItem networkItem = tier.CurrentProvider.Items[(int)NetworkItem];
            IdbItem listItem = tier.CurrentProvider.Items[(int)ListItem];
            IdbItem membersItem = tier.CurrentProvider.Items[(int)MembersItem];

            vCV.Sorted = true;
            vCV.OptionBase = CVOptBase.optBaseOne;

            for (int i = 1; i <= listItem.RecordCount; i++)
            {
                string strLabel;
                strLabel = listItem.Fields[ListLabelField].get_ValueString(i).ToUpper();
                strLabel += i.ToString().PadLeft(10);
                vCV.Add(strLabel);
            }

            // Zero means "none yet", because record numbers start at 1; the first and last list
            // label records are kept so the ring can be closed after the loop.
            int lastLabelRecord = 0;
            int firstLabelRecord = 0;

            for (int sortedIndex = 1; sortedIndex <= vCV.Count; sortedIndex++)
            {
                var listRecord = Convert.ToInt32(Strings.Right(vCV[sortedIndex], 10));
                int listId = listItem.Fields[ListIdField].get_ValueLong(listRecord);
                // Each list label is added before its members' labels, so in the label item a
                // list's label is directly followed by its member labels.
                nLabelRecord = labelItem.AddRecord();

                if (firstLabelRecord == 0)
                    firstLabelRecord = nLabelRecord;

                // The label ID is the zero-based position of the record, which is the same value
                // that the pointer fields store.
                labelItem.Fields["DSDBM_ALPHA_LABEL_ID"].set_ValueLong(nLabelRecord, nLabelRecord - 1);
                labelItem.Fields["DSDBM_ALPHA_LABEL_LABEL"].set_ValueString(nLabelRecord, listItem.Fields[ListLabelField].get_ValueString(listRecord));
                labelItem.Fields["DSDBM_ALPHA_LABEL_TYPE"].set_ValueLong(nLabelRecord, (int)ListLabelType);

                // The list record's pointer field receives the zero-based index of its new label
                // record.
                listItem.Fields[ListLabelPointerField].set_ValueLong(listRecord, nLabelRecord - 1);

                int lastMemberLabelRecord = 0;
                int firstMemberLabelRecord = 0;

                // Members are selected by list ID, not by list record; whether they come back
                // sorted by label depends on ShouldSortMembersByLabel.
                var memberRecords = GetSortedMemberLabels(tier.CurrentProvider, listId);

                for (int sortedMembersIndex = 1; sortedMembersIndex <= memberRecords.Count; sortedMembersIndex++)
                {
                    var member = Convert.ToInt32(Strings.Right(memberRecords[sortedMembersIndex], 10));
                    nMemberRecord = labelItem.AddRecord();

                    if (firstMemberLabelRecord == 0)
                        firstMemberLabelRecord = nMemberRecord;

                    labelItem.Fields["DSDBM_ALPHA_LABEL_ID"].set_ValueLong(nMemberRecord, nMemberRecord - 1);
                    labelItem.Fields["DSDBM_ALPHA_LABEL_LABEL"].set_ValueString(nMemberRecord, membersItem.Fields[MemberLabelField].get_ValueString(member));
                    labelItem.Fields["DSDBM_ALPHA_LABEL_TYPE"].set_ValueLong(nMemberRecord, (int)MemberLabelType);
                    // Links the member label back to its member record, zero-based, while the
                    // member record's pointer field points forward to the label.
                    labelItem.Fields["DSDBM_ALPHA_LABEL_REF_ITEM_ID"].set_ValueLong(nMemberRecord, member - 1);
                    membersItem.Fields[MemberLabelPointerField].set_ValueLong(member, nMemberRecord - 1);

                    // The first member has no predecessor yet, so linking starts from the second
                    // member.
                    if (lastMemberLabelRecord != 0)
                    {
                        labelItem.Fields["DSDBM_ALPHA_LABEL_NEXT_ITEM"].set_ValueLong(lastMemberLabelRecord, nMemberRecord - 1);
                        labelItem.Fields["DSDBM_ALPHA_LABEL_PREV_ITEM"].set_ValueLong(nMemberRecord, lastMemberLabelRecord - 1);
                    }
                    lastMemberLabelRecord = nMemberRecord;
                }

                // Closes the member ring. Here nMemberRecord is the last member label of this
                // list, because a non-zero first record means the inner loop ran. For example,
                // members at label records 2 and 3 give record 2 next 2 and prev 2, and record 3
                // next 1 and prev 1. A single member points to itself.
                if (firstMemberLabelRecord != 0)
                {
                    labelItem.Fields["DSDBM_ALPHA_LABEL_NEXT_ITEM"].set_ValueLong(nMemberRecord, firstMemberLabelRecord - 1);
                    labelItem.Fields["DSDBM_ALPHA_LABEL_PREV_ITEM"].set_ValueLong(firstMemberLabelRecord, nMemberRecord - 1);
                }
                // For a list without members, firstMemberLabelRecord stays 0, so the reference
                // stored is -1.
                labelItem.Fields["DSDBM_ALPHA_LABEL_REF_ITEM_ID"].set_ValueLong(nLabelRecord, firstMemberLabelRecord - 1);

                if (lastLabelRecord != 0)
                {
                    labelItem.Fields["DSDBM_ALPHA_LABEL_NEXT_ITEM"].set_ValueLong(lastLabelRecord, nLabelRecord - 1);
                    labelItem.Fields["DSDBM_ALPHA_LABEL_PREV_ITEM"].set_ValueLong(nLabelRecord, lastLabelRecord - 1);
                }
                lastLabelRecord = nLabelRecord;
            }

            // Network records with list ID 0 are skipped; each other network record gets the
            // zero-based record of the list whose ID matches.
            for (int networkRecord = 1; networkRecord <= networkItem.RecordCount; networkRecord++)
            {
                int listId = networkItem.Fields[NetworkListIdField].get_ValueLong(networkRecord);
                if (listId != 0)
                {
                    var listRecord = GetListRecordById(tier.CurrentProvider, listId);
                    networkItem.Fields[NetworkListPointerField].set_ValueLong(networkRecord, listRecord - 1);
                }
            }

            // After the loop nLabelRecord holds the last list label. For example, list labels at
            // records 1, 4 and 6 give record 6 next 0 and record 1 prev 5, closing the ring.
            if (firstLabelRecord != 0)
            {
                labelItem.Fields["DSDBM_ALPHA_LABEL_NEXT_ITEM"].set_ValueLong(nLabelRecord, firstLabelRecord - 1);
                labelItem.Fields["DSDBM_ALPHA_LABEL_PREV_ITEM"].set_ValueLong(firstLabelRecord, nLabelRecord - 1);
            }
        }

        /// <summary>
        /// This methods will return a virtual vector of sorted labels. This virtual vector of labels will contain a sorted list of labels but the actual 
        /// recird number for each label. While sorting, it will assume that the labels are placed in a sequential order.
        /// </summary>
        internal virtual VString GetSortedMemberLabels(Iprovider provider, int listId)
        {
            IdbItem memberItem = provider.Items[(int)MembersItem];
            var vCV = new VString();

            vCV.Sorted = ShouldSortMembersByLabel(provider);
            vCV.OptionBase = CVOptBase.optBaseOne;

            for (int member = 1; member <= memberItem.RecordCount; member++)
            {
                if (listId == memberItem.Fields[MemberListIdField].get_ValueLong(member))
                {
                    string strLabel;
                    strLabel = memberItem.Fields[MemberLabelField].get_ValueString(member).ToUpper();
                    strLabel += member.ToString().PadLeft(10);
                    vCV.Add(strLabel);
                }
            }
            return vCV;
        }

        /// <summary>
        /// The default for this internal virtual method should always remain true and overriden by subclasses
        /// </summary>
        internal virtual bool ShouldSortMembersByLabel(Iprovider provider)
        {
            // Members are sorted by label unless a subclass overrides this to return false, in
            // which case they stay in record order.
            return true;
        }

        /// <summary>
        /// Returns record number of the set searched by Id.
        /// Or it can mean, it returns the record number whose ID matches with setId.
        /// </summary>
        protected int GetListRecordById(Iprovider provider, int setId)
        {
            // The one-based record found here is stored by SetListAndMemberLabels as a network
            // pointer after subtracting one.
            return provider.Items[(int)ListItem].Fields[ListIdField].FindLong(setId);
        }

        /// <summary>
        /// Returns all the children/member's records of a parent/list record.
        /// </summary>
        protected IEnumerable<int> GetMemberRecordsForList(Iprovider provider, int listRecord)
        {
            // The list record is first turned into its list ID, because member records refer to
            // lists by ID and not by record number.
            int listId = provider.Items[(int)ListItem].Fields[ListIdField].get_ValueLong(listRecord);

            IdbItem members = provider.Items[(int)MembersItem];

            //Returns all the member records whose member Id matches with list ID.
            return members.RecordNumbers.Where(recordNumber => members.Fields[MemberListIdField].get_ValueLong(recordNumber) == listId);
        }

        /// <summary>
        /// Returns false when the provider has no address book item. Otherwise an entry counts only
        /// when the caller-named list field, the caller-named member field and the entry type all
        /// match, and Any stops at the first match.
        /// </summary>
        public bool IsMemberUsedByAddressBookEntries(Itier tier, string memberUiid, string listUiid, dsdbm_p25AddressBookEntry_t entryType, int memberId, int listId)
        {
            if (!tier.CurrentProvider.Items.Exists((int)dsdbm_items_main.dsdbm_item_addressBook_t))
                return false;

            IdbItem itemAddressBook = tier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbm_item_addressBook_t];

            var addressBookEntryNumbers = itemAddressBook.RecordNumbers.Where(addressBookEntryNumber =>
                itemAddressBook.Fields[listUiid].get_ValueLong(addressBookEntryNumber) == listId &&
                itemAddressBook.Fields[memberUiid].get_ValueLong(addressBookEntryNumber) == memberId &&
                itemAddressBook.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE"].get_ValueLong(addressBookEntryNumber) == (int)entryType);

            if (addressBookEntryNumbers.Any())
                return true;

            return false;
        }

        /// <summary>
        /// Works like IsMemberUsedByAddressBookEntries, but matches on list ID and entry type only,
        /// so any member of the list counts.
        /// </summary>
        public bool IsListUsedByAddressBookEntries(Itier tier, string listUiid, dsdbm_p25AddressBookEntry_t entryType, int listId)
        {
            if (!tier.CurrentProvider.Items.Exists((int)dsdbm_items_main.dsdbm_item_addressBook_t))
                return false;

            IdbItem itemAddressBook = tier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbm_item_addressBook_t];

            var addressBookEntryNumbers = itemAddressBook.RecordNumbers.Where(addressBookEntryNumber =>
                itemAddressBook.Fields[listUiid].get_ValueLong(addressBookEntryNumber) == listId &&
                itemAddressBook.Fields["DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE"].get_ValueLong(addressBookEntryNumber) == (int)entryType);

            if (addressBookEntryNumbers.Any())
                return true;

            return false;
        }

        /// <summary>
        /// Returns the network records whose modulation is trunked and whose list field equals
        /// listId.
        /// </summary>
        public IEnumerable<int> GetTrunkedProfilesUsingList(Iprovider provider, int listId)
        {
            var networks = provider.Items[(int)NetworkItem];
            var modulationType = provider.Items[(int)dsdbm_items_main.dsdbm_item_network_t].Fields[nameof(dsdbm_network_t.DSDBM_NETWORK_MODULATION_TYPE)];

            var profilesUsingList = networks.RecordNumbers
                .Where(recordNumber => modulationType.get_ValueLong(recordNumber) == (int)dsdbm_modulationType_t.dsdbm_trunked_modulationType_c
                                       && networks.Fields[NetworkListIdField].get_ValueLong(recordNumber) == listId);

            // ToArray runs the query once, so the caller's Count and foreach do not scan the
            // networks again.
            return profilesUsingList.ToArray();
        }

        /// <summary>
        /// This method interogates a provider and it returns all the invalid labels associated with members 
        /// </summary>
        public virtual IEnumerable<string> BackwardsCompatibilityGetInvalidMemberLabels(Iprovider destProvider, int maxLength)
        {
            IdbItem memberItem = destProvider.Items[(int)MembersItem];
            IdbItem alphaLabelItem = destProvider.Items[(int)dsdbm_items_main.dsdbm_item_alphaLabels_t];
            var invalidLabels = new List<string>();

            foreach (int memberNumber in memberItem.RecordNumbers)
            {
                // Label pointers are stored zero-based, which is why the label record read below
                // is the pointer plus one.
                int labelRecordNumber = memberItem[MemberLabelPointerField].get_ValueLong(memberNumber);
                var labelString = alphaLabelItem["DSDBM_ALPHA_LABEL_LABEL"].get_ValueString(labelRecordNumber + 1);
                if (labelString.Length > maxLength)
                {
                    int listId = memberItem[MemberListIdField].get_ValueLong(memberNumber);
                    int memberId = memberItem[MemberIdField].get_ValueLong(memberNumber);
                    // Each message is built from the member's list ID, member ID and the over-long
                    // label text; members whose labels fit produce nothing.
                    invalidLabels.Add(string.Format(TerminalSupportSoftwareResources.Properties.Resources.BackwardsCompatibilityListMemberLabelTooLong, listId, memberId, labelString));
                }
            }

            return invalidLabels;
        }

        public bool IsListMemberUsedByProtectedTrunkNetwork(Itier tier, int memberRecord)
        {
            // Reads the list ID from the virtual members item at memberRecord and answers for that
            // whole list.
            var listId = tier.CurrentProvider.Items[(int)MembersItemVirtual].Fields[MemberListIdField].get_ValueLong(memberRecord);
            return IsListUsedByProtectedTrunkNetwork(tier, listId);
        }

        public bool IsListUsedByProtectedTrunkNetwork(Itier tier, int listId)
        {
            // Without a manual trunking configuration item, no list counts as used by a protected
            // network.
            if (!tier.CurrentProvider.Items.Exists((int) dsdbm_items_main.dsdbm_item_p25_trunked_manualConfig_t))
                return false;

            var profilesUsingList = GetTrunkedProfilesUsingList(tier.CurrentProvider, listId);

            // Only EPK profiles add an entry here; a true entry means that no valid key is
            // connected for that profile.
            var validProfiles = new List<bool>(profilesUsingList.Count());

            var trunkingInfo = tier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbm_item_p25_trunked_manualConfig_t];
            foreach (int networkRecord in profilesUsingList)
            {
                // The trunking configuration is read at the network record number, so its records
                // are indexed in step with the network records.
                string currentHomeSystemId = trunkingInfo.Fields[nameof(dsdbm_p25_trunked_manualConfig_t.DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX)].get_ValueString(networkRecord);
                string currentHomeWacnId = trunkingInfo.Fields[nameof(dsdbm_p25_trunked_manualConfig_t.DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX)].get_ValueString(networkRecord);
                var currentTrunkingKeyType = (dsdbm_trunkingKey_t)trunkingInfo.Fields[nameof(dsdbm_p25_trunked_manualConfig_t.DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE)].get_ValueLong(networkRecord);
                // if keyType is EPK then skip the anti cloning validation
                // and only verify against EPK setting
                if (currentTrunkingKeyType == dsdbm_trunkingKey_t.dsdbm_trunkingKey_epkPrimary_c)
                    validProfiles.Add(!tier.Messenger.IsValidTrunkingKeyConnected(currentHomeSystemId, currentHomeWacnId, (int)currentTrunkingKeyType));
                else
                {
                    // For a non-EPK profile, the method returns true at once when anti-cloning is
                    // enabled and no valid key is connected; otherwise the profile does not count.
                    if (trunkingInfo.Fields[nameof(dsdbm_p25_trunked_manualConfig_t.DSDBM_ANTI_CLONING_ENABLED)].get_ValueLong(networkRecord) == (int)dsdbm_yesNo_t.dsdbm_yesNo_yes_c
                        && !tier.Messenger.IsValidTrunkingKeyConnected(currentHomeSystemId, currentHomeWacnId))
                        return true;
                }
            }
            // Any EPK profile without a connected key makes the result true. For example, one EPK
            // profile with its key connected plus one profile with anti-cloning off gives false.
            return validProfiles != null && validProfiles.Any(r => r);
        }
    }
}
