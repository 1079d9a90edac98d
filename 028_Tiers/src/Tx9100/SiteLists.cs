/*
 * Keeps each site list's member sites in two forms: member rows that belong to every list, and a
 * per-list working copy held in a virtual member item that the grid edits. The record number of
 * the selected list sits in record 1 of DSDBM_APCO_CURRENT_SITELIST_SET_RECORD.
 * GetVirtualSiteIDView fills the virtual item from the member rows that carry that list's id, and
 * SetVirtualSiteListView writes the virtual rows back as member rows. Each change handler for site
 * id, RFSS id, label or preference updates the virtual row, then finds the paired member row by
 * list id, site id and RFSS id and writes the same change there. Validation handlers enforce
 * record caps, unique labels, unique site and RFSS pairs within a list, and protection by trunked
 * networks before adds, deletes and edits. Bulk edits switch off UpdateUIOnFieldChange and put the
 * caller's setting back in a finally block.
 */
using System;
using System.Linq;
using TerminalSupportSoftwareResources;
using Types;
using XpaCore;

namespace Tiers.Tx9100
{
    /// <summary>
    /// Supplies the list base class with the item and field names for site lists and their members,
    /// and adds the handlers that keep the virtual member rows and the stored member rows in step.
    /// </summary>
    internal class SiteLists : Tiers.T8200.ListBase
    {
        /// <summary>
        /// Each override below returns a constant name or enum value. Together they tell the base
        /// class which item holds the lists, which holds their members, which field links a member
        /// to its list, which fields carry labels and label pointers, and which trunked network
        /// field refers to a list.
        /// </summary>
        protected override string NavigatorField
        {
            get
            {
                return "DSDBM_APCO_CURRENT_SITELIST_SET_RECORD";
            }
        }

        protected override Garteno.DataSchema.dsdbm_items_main ListItem
        {
            get
            {
                return Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_sitelist_set;
            }
        }

        protected override string ListIdField
        {
            get
            {
                return "DSDBM_APCO_SITELIST_SET_ID";
            }
        }

        protected override string ListLabelField
        {
            get
            {
                return "DSDBM_APCO_SITE_LIST_VFIELD_LABEL";
            }
        }

        protected override string ListLabelPointerField
        {
            get
            {
                return "DSDBM_APCO_SITE_SET_LABEL_POINTER";
            }
        }

        protected override Garteno.DataSchema.dsdbm_alphaLabelType_t ListLabelType
        {
            get
            {
                return Garteno.DataSchema.dsdbm_alphaLabelType_t.dsdbm_shorty_apco_sitelist_set_label;
            }
        }

        protected override Garteno.DataSchema.dsdbm_items_main MembersItem
        {
            get
            {
                return Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_site_as_member;
            }
        }

        /// <summary>
        /// The virtual member item is the per-list working copy shown in the grid; the rest of this
        /// class fills it from MembersItem and writes it back.
        /// </summary>
        protected override Garteno.DataSchema.dsdbm_items_main MembersItemVirtual
        {
            get
            {
                return Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_virtual_site_as_member;
            }
        }

        protected override string MemberListIdField
        {
            get
            {
                return "DSDBM_APCO_SITE_LIST_ID";
            }
        }

        protected override string MemberIdField
        {
            get
            {
                return "DSDBM_APCO_SITE_ID";
            }
        }

        protected override string MemberLabelField
        {
            get
            {
                return "DSDBM_APCO_SITEID_VFIELD_LABEL";
            }
        }

        protected override string MemberLabelPointerField
        {
            get
            {
                return "DSDBM_APCO_SITEID_LABEL_POINTER";
            }
        }

        protected override Garteno.DataSchema.dsdbm_alphaLabelType_t MemberLabelType
        {
            get
            {
                return Garteno.DataSchema.dsdbm_alphaLabelType_t.dsdbm_shorty_apco_site_label;
            }
        }

        /// <summary>
        /// A trunked network record names a site list both by id and by a pointer field;
        /// RepairSiteListAssignment treats the pointer as a 1-based record number in the site list
        /// item.
        /// </summary>
        protected override string NetworkListIdField
        {
            get
            {
                return "DSDBM_APCO_TRUNKED_SITE_LIST_ID";
            }
        }

        protected override string NetworkListPointerField
        {
            get
            {
                return "DSDBM_APCO_TRUNKED_SITE_LIST_ID_POINTER";
            }
        }

        protected override Garteno.DataSchema.dsdbm_items_main NetworkItem
        {
            get
            {
                return Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_trunked;
            }
        }

        public bool OnNavigateSiteLists(Itier objTier, int newRecord)
        {
            // newRecord is the 1-based record number of the list being moved to, and its id
            // selects which member rows are copied into the virtual item.
            var siteListSetID = objTier.CurrentProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_sitelist_set].Fields["DSDBM_APCO_SITELIST_SET_ID"].get_ValueLong(newRecord);

            bool retValue = false;

            // GetVirtualSiteIDView returns true whenever it completes, so the extra grid refresh
            // and a true result follow unless it throws.
            if (this.GetVirtualSiteIDView(objTier, siteListSetID))
            {
                objTier.Messenger.RefreshGridByUIID("DSDBM_APCO_VIRTUAL_SITE_ID");
                retValue = true;
            }

            return retValue;
        }

        /// <summary>
        /// Completes the addition of a site list that is already the last record of the site list
        /// item: it gives the list a fresh id and a unique label, then adds a first member site
        /// through ProcessNewSiteID, whose result it returns.
        /// </summary>
        public bool PostAddProcessingSiteList(Itier tier, Iprovider provider, string gridId)
        {
            var newRecordNo = 0;
            var retRec = 0;
            var siteListSetId = 0;
            IdbItem virtualSite = null;
            IdbItem siteList = null;
            var label = string.Empty;
            var count = 0;
            var append = 0;
            var doUpdate = false;
            var oldReadonly = false;
            var restoreUpdate = false;
            bool retValue = false;
            var labelString = string.Empty;

            try
            {
                virtualSite = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_virtual_site_as_member];
                siteList = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_sitelist_set];
                // The flag is read and restoreUpdate is set before updates are switched off, so
                // the finally block only puts back a value that was actually saved.
                oldReadonly = provider.UpdateUIOnFieldChange;
                restoreUpdate = true;
                provider.UpdateUIOnFieldChange = false;

                // Writes the shown list's virtual rows back into the member item and empties the
                // virtual item, so the new list starts with an empty working copy.
                this.SetVirtualSiteListView(tier);

                // The new list is taken to be the last site list record; that record number is
                // also the one skipped in the label check below.
                newRecordNo = siteList.RecordCount;
                siteListSetId = siteList["DSDBM_APCO_SITELIST_SET_ID"].GetNextAvailableId(newRecordNo, -1, null);
                siteList.Fields["DSDBM_APCO_SITELIST_SET_ID"].set_ValueLong(newRecordNo, siteListSetId);
                labelString = TerminalSupportSoftwareResources.Properties.Resources.SiteList_Tk0_;
                label = string.Format(labelString, siteListSetId);
                // Label loop: the first candidate fills the SiteList_Tk0_ resource with the id.
                // Each clash with another list raises append and fills the two-placeholder
                // resource instead. The scan then restarts from record 1, because the new text may
                // clash with a record already passed. For id 4 with one clash, the second
                // candidate is formatted from 4 and 2.
                append = 1;
                do
                {
                    doUpdate = false;
                    for (count = 1; count <= siteList.RecordCount; count++)
                    {
                        if (count != newRecordNo)
                        {
                            if (label == siteList.Fields["DSDBM_APCO_SITE_LIST_VFIELD_LABEL"].get_ValueString(count))
                            {
                                append++;
                                labelString = TerminalSupportSoftwareResources.Properties.Resources.SiteList_Tk0__Tk1_;
                                label = string.Format(labelString, siteListSetId, append);
                                doUpdate = true;
                                break;
                            }
                        }
                    }
                }
                while (doUpdate);

                // Only the label is written here; the id was set on the same record just above.
                siteList.Fields["DSDBM_APCO_SITE_LIST_VFIELD_LABEL"].set_ValueString(newRecordNo, label);

                // Adds the first row of the now empty virtual item. ProcessNewSiteID gives it a
                // site id and label and adds the paired member row tied to siteListSetId.
                retRec = virtualSite.AddRecord();

                retValue = this.ProcessNewSiteID(provider, siteListSetId, retRec, tier);
            }
            finally
            {
                // The saved flag is put back on tier.CurrentProvider even when an exception left
                // the method early.
                if (restoreUpdate)
                {
                    tier.CurrentProvider.UpdateUIOnFieldChange = oldReadonly;
                }
            }

            return retValue;
        }

        /// <summary>
        /// In this method we have been called with the newly added site at the current record for dsdbm_item_apco_virtual_site_as_member
        /// </summary>
        public bool PostAddProcessingSiteID(Itier objTier, Iprovider Provider, string GridID)
        {
            // The selected list's record number is read from record 1 of the navigator field, and
            // the list id is read from that record.
            var SiteListRecordNo = Provider.get_Field("DSDBM_APCO_CURRENT_SITELIST_SET_RECORD").get_ValueLong(1);
            var NewRecordNo = 0;
            var siteListSetId = Provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_sitelist_set].Fields["DSDBM_APCO_SITELIST_SET_ID"].get_ValueLong(SiteListRecordNo);

            // The newly added virtual row is taken to be the last record of the virtual item.
            NewRecordNo = Provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_virtual_site_as_member].RecordCount;

            return this.ProcessNewSiteID(Provider, siteListSetId, NewRecordNo, objTier);
        }

        /// <summary>
        /// Checks two caps in order: the total of member rows across every list against the member
        /// item's MaxRecords, then the number of lists against the site list item's MaxRecords.
        /// Either failure shows a message with the cap filled in and refuses the add.
        /// </summary>
        public bool OnValidateAddSiteList(Itier objTier)
        {
            string postString;

            // The member cap is checked here as well, because adding a list also adds one member
            // row for it in PostAddProcessingSiteList.
            if (objTier.CurrentProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_site_as_member].RecordCount >=
                objTier.CurrentProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_site_as_member].MaxRecords)
            {
                postString = TerminalSupportSoftwareResources.Properties.Resources.YouCanNotHaveMoreThen_Tk0_SitesAccrosAllSiteLists;
                objTier.Messenger.MsgBox(postString, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, new[] { objTier.CurrentProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_site_as_member].MaxRecords.ToString() });
                return false;
            }

            int maxRec;
            maxRec = objTier.CurrentProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_sitelist_set].MaxRecords;

            if (objTier.CurrentProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_sitelist_set].Fields["DSDBM_APCO_SITELIST_SET_ID"].RecordCount >= maxRec)
            {
                postString = TerminalSupportSoftwareResources.Properties.Resources.UnableToAddAnotherSiteListtheMaximumNumberOfSiteListsAllowedIs_Tk0_;
                objTier.Messenger.MsgBox(postString, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, new[] { maxRec.ToString() });
                return false;
            }

            return true;
        }

        /// <summary>
        /// Refuses a new site when the shared member item is full or when the selected list is in
        /// use by a protected trunking network.
        /// </summary>
        public bool OnValidateAddSiteID(Itier tier)
        {
            var SiteListRecordNo = tier.CurrentProvider.get_Field("DSDBM_APCO_CURRENT_SITELIST_SET_RECORD").get_ValueLong(1);
            var siteListSetId = tier.CurrentProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_sitelist_set].Fields["DSDBM_APCO_SITELIST_SET_ID"].get_ValueLong(SiteListRecordNo);

            var provider = tier.CurrentProvider;

            // Member rows are shared by every list, so the cap applies to their total and not to
            // the selected list alone.
            if (provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_site_as_member].RecordCount >= provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_site_as_member].MaxRecords)
            {
                string postString = TerminalSupportSoftwareResources.Properties.Resources.TheMaximumNumberOfSiteIdsAllowedInSiteListsIs_Tk0_;
                tier.Messenger.MsgBox(postString, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, new[] { Convert.ToString(provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_site_as_member].MaxRecords) });
                return false;
            }

            // When IsListUsedByProtectedTrunkNetwork reports the selected list as in use, the add
            // is refused with a message and nothing is changed.
            if (this.IsListUsedByProtectedTrunkNetwork(tier, siteListSetId))
            {
                string message = TerminalSupportSoftwareResources.Properties.Resources.ThisSiteListIsBeingUsedByAProtectedTrunkingNetworkyouNeedAValidTrunkingKeyToAddSiteIdInThisList;
                tier.Messenger.MsgBox(message, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Refuses the delete while a trunked network with trunked modulation names the list.
        /// Otherwise it removes the list's member rows, shows a neighbouring list, and repoints the
        /// remaining networks to that list.
        /// </summary>
        public bool OnValidateDeleteSiteList(int siteListRecordNumber, Itier tier)
        {
            var doUpdate = false;
            var provider = tier.CurrentProvider;

            try
            {
                doUpdate = provider.UpdateUIOnFieldChange;
                provider.UpdateUIOnFieldChange = false;

                var apcoNetwork = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco];
                var apcoTrunked = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_trunked];
                var siteLists = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_sitelist_set];

                var siteListSetId = siteLists.Fields["DSDBM_APCO_SITELIST_SET_ID"].get_ValueLong(siteListRecordNumber);
                // Collects the trunked network records whose site list id equals the id of the
                // list being deleted.
                var networkRecordNumbers = apcoTrunked.RecordNumbers.Where(recordNumber => apcoTrunked.Fields["DSDBM_APCO_TRUNKED_SITE_LIST_ID"].get_ValueLong(recordNumber) == siteListSetId).ToArray();

                // Of those records, the ones whose modulation type field equals trunked modulation
                // block the delete. That field is read from the dsdbm_item_apco item at the same
                // record number.
                var unavailableNetworkRecordNumbers = networkRecordNumbers.Where(recordNumber => apcoNetwork.Fields["DSDBM_NETWORK_MODULATION_TYPE"].get_ValueLong(recordNumber) == (long)Garteno.DataSchema.dsdbm_apco_modulation_type_t.dsdbm_trunked_modulation).ToArray();

                if (unavailableNetworkRecordNumbers.Any())
                {
                    var message = TerminalSupportSoftwareResources.Properties.Resources.ThisSiteListIsBeingUsedByOneOrMoreNetworksYouMustRemoveAllReferencesToThisSiteListBeforeItCanBeDelete;
                    tier.Messenger.MsgBox(message, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                    return false;
                }

                // Removes every member row of the deleted list. The site list record itself is not
                // removed here.
                provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_site_as_member].EmptyItemByFilterLong("DSDBM_APCO_SITE_LIST_ID", siteListSetId, true);

                // Picks a neighbouring list to show after the delete: the previous record when the
                // deleted one is last, otherwise the next one. With three lists, deleting record 3
                // selects record 2, and deleting record 1 also selects record 2.
                int selectedSiteListRecordNumber = siteListRecordNumber;

                if (selectedSiteListRecordNumber == siteLists.RecordCount)
                {
                    selectedSiteListRecordNumber = selectedSiteListRecordNumber - 1;
                }
                else
                {
                    selectedSiteListRecordNumber = selectedSiteListRecordNumber + 1;
                }

                // siteListSetId is reused here and now holds the neighbour's id, which both the
                // view reload and the network repointing below use.
                siteListSetId = siteLists.Fields["DSDBM_APCO_SITELIST_SET_ID"].get_ValueLong(selectedSiteListRecordNumber);
                this.GetVirtualSiteIDView(tier, siteListSetId);

                // Any blocking record has already returned false, so the unavailable set is empty
                // at this point. Every network record that named the deleted list is therefore
                // repointed to the neighbour's id.
                var toBeUpdatedRecordNumbers = networkRecordNumbers.Except(unavailableNetworkRecordNumbers);
                
                foreach(var recordNumber in toBeUpdatedRecordNumbers)
                {
                    apcoTrunked.Fields["DSDBM_APCO_TRUNKED_SITE_LIST_ID"].set_ValueLong(recordNumber, siteListSetId);
                }

                return true;
            }
            finally
            {
                // The caller's UI update setting is restored on both the refusal path and the
                // success path.
                provider.UpdateUIOnFieldChange = doUpdate;
            }
        }

        /// <summary>
        /// Removes the member rows that pair with the virtual row being deleted, unless the
        /// selected list is protected by a trunking network.
        /// </summary>
        public bool OnValidateDeleteSiteID(int lngItemNr, int lngRecordNr, Itier objTier)
        {
            var EmptyRecs = new int[0];
            var SiteListSetId = 0;
            var siteId = 0;
            var rfss = 0;
            var provider = objTier.CurrentProvider;
            // The member rows are identified by the selected list's id plus the site id and RFSS
            // id of the virtual row at lngRecordNr.
            var SiteListRecordNo = provider.get_Field("DSDBM_APCO_CURRENT_SITELIST_SET_RECORD").get_ValueLong(1);


            SiteListSetId = provider.get_Field("213.DSDBM_APCO_SITELIST_SET_ID").get_ValueLong(SiteListRecordNo);
            siteId = provider.get_Field("1313.DSDBM_APCO_VIRTUAL_SITE_ID").get_ValueLong(lngRecordNr);
            // RFSS ids are kept as hex text in the virtual rows and are parsed back here, so "1F"
            // becomes 31 for the member lookup.
            rfss = int.Parse(provider.get_Field("1313.DSDBM_APCO_VIRTUAL_RFSS_ID_HEX").get_ValueString(lngRecordNr), System.Globalization.NumberStyles.HexNumber);

            // A protected list refuses the delete before any member row is touched.
            if (this.IsListUsedByProtectedTrunkNetwork(objTier, SiteListSetId))
            {
                string message = TerminalSupportSoftwareResources.Properties.Resources.ThisSiteListIsBeingUsedByAProtectedTrunkingNetworkyouNeedAValidTrunkingKeyToDeleteSiteIdInThisList;
                objTier.Messenger.MsgBox(message, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                return false;
            }

            var siteList = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_site_as_member];

            var fields = new[] { "DSDBM_APCO_SITE_LIST_ID", "DSDBM_APCO_SITE_ID", "DSDBM_APCO_RFSS_ID" };
            // FindMatches fills EmptyRecs with every member row that matches all three values.
            if (siteList.FindMatches(fields, new object[] { SiteListSetId, siteId, rfss }, ref EmptyRecs))
            {
                // Deleting from the highest record number down means that, if a deletion renumbers
                // later records, the numbers still waiting to be deleted point at the same rows.
                foreach (var entry in EmptyRecs.Reverse())
                {
                    provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_site_as_member].DeleteRecord(entry);
                }
            }

            // Returns true even when no member row matched.
            return true;
        }

        /// <summary>
        /// Sorts the member rows again and rebuilds the selected list's virtual rows from them, so
        /// the grid shows the sorted order.
        /// </summary>
        public bool OnValidateForm(Itier objTier, bool blnClosingForm = true)
        {
            var provider = objTier.CurrentProvider;

            provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_site_as_member].SortValuesByField(new[] { "DSDBM_APCO_SITE_LIST_ID", "DSDBM_APCO_SITE_ID" });		// Just incase the user has physically changed the db restore records to sequential order

            // The list id comes from the record named by the navigator field, read from record 1.
            var SiteListRecordNo = provider.get_Field("1107.DSDBM_APCO_CURRENT_SITELIST_SET_RECORD").get_ValueLong(1);
            var siteListSetId = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_sitelist_set].Fields["DSDBM_APCO_SITELIST_SET_ID"].get_ValueLong(SiteListRecordNo);
            GetVirtualSiteIDView(objTier, siteListSetId);

            return true;
        }

        /// <summary>
        /// Before writing, lists are ordered by id and members by list id, site id and RFSS id,
        /// using the names supplied by the overrides. SetListAndMemberLabels from the base class
        /// then runs on the sorted records.
        /// </summary>
        public void OnPrewriteProcessing(Itier tier)
        {
            tier.CurrentProvider.Items[(int)this.ListItem].SortValuesByField(new[] { this.ListIdField });
            tier.CurrentProvider.Items[(int)this.MembersItem].SortValuesByField(new[] { this.MemberListIdField, this.MemberIdField, "DSDBM_APCO_RFSS_ID" });

            SetListAndMemberLabels(tier);
        }

        /// <summary>
        /// Writes the virtual rows back as member rows of the selected list. The list's existing
        /// member rows are deleted, one member row is added per virtual row, the member item is
        /// sorted again, and the virtual item is cleared.
        /// </summary>
        private bool SetVirtualSiteListView(Itier objTier)
        {
            int lngCount = 0;
            int[] existingRecs = null;
            int lngRecno = 0;
            int lngSiteListSetID = 0;
            int lngSiteListRecordNo = 0;
            // The variable holds the caller's UI update flag, which the finally block puts back.
            var readOnly = objTier.CurrentProvider.UpdateUIOnFieldChange;

            try
            {
                objTier.CurrentProvider.UpdateUIOnFieldChange = false;

                Iprovider provider = objTier.CurrentProvider;

                // Get the selected site list id
                lngSiteListRecordNo = provider.get_Field("1107.DSDBM_APCO_CURRENT_SITELIST_SET_RECORD").get_ValueLong(1);
                // The selected list id comes from the record number stored in record 1 of the
                // navigator field.
                lngSiteListSetID = provider.get_Field("213.DSDBM_APCO_SITELIST_SET_ID").get_ValueLong(lngSiteListRecordNo);

                // With no virtual rows, nothing is written back or cleared, so an empty working
                // copy leaves the list's stored members as they were.
                if (provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_virtual_site_as_member].RecordCount > 0)
                {
                    // When the selected id is not found among the site list records (-1), the
                    // virtual rows are not copied back, but they are still cleared below.
                    if (GetSiteListRecordByID(objTier.CurrentProvider, lngSiteListSetID) != -1)
                    {
                        // delete existing records
                        if (provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_site_as_member].FindMatchesLong("DSDBM_APCO_SITE_LIST_ID", lngSiteListSetID, ref existingRecs))
                        {
                            // Deletes from the last match backwards, so earlier record numbers in
                            // existingRecs stay valid if a deletion shifts later records.
                            for (lngCount = existingRecs.Length - 1; lngCount >= 0; lngCount += -1)
                            {
                                provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_site_as_member].DeleteRecord(existingRecs[lngCount]);
                            }
                        }

                        // Virtual rows run from 1 to RecordCount. Each becomes a new member row
                        // added without defaults, copying site id, label and preferences, with the
                        // RFSS id parsed from its hex text.
                        for (lngCount = 1; lngCount <= provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_virtual_site_as_member].RecordCount; lngCount++)
                        {
                            lngRecno = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_site_as_member].AddRecordWithoutDefaults();

                            provider.get_Field("214.DSDBM_APCO_SITE_ID").set_ValueLong(lngRecno, provider.get_Field("1313.DSDBM_APCO_VIRTUAL_SITE_ID").get_ValueLong(lngCount));
                            provider.get_Field("214.DSDBM_APCO_SITE_LIST_ID").set_ValueLong(lngRecno, lngSiteListSetID);
                            provider.get_Field("214.DSDBM_APCO_SITEID_VFIELD_LABEL").set_ValueString(lngRecno, provider.get_Field("1313.DSDBM_APCO_VIRTUAL_SITEID_LABEL").get_ValueString(lngCount));
                            provider.get_Field("214.DSDBM_APCO_SITE_PREFERENCES").set_ValueLong(lngRecno, provider.get_Field("1313.DSDBM_APCO_VIRTUAL_SITE_PREFERENCES").get_ValueLong(lngCount));
                            provider.get_Field("214.DSDBM_APCO_RFSS_ID").set_ValueLong(lngRecno, int.Parse(provider.get_Field("1313.DSDBM_APCO_VIRTUAL_RFSS_ID_HEX").get_ValueString(lngCount), System.Globalization.NumberStyles.HexNumber));
                        } // loop

                        // Sorting by list id, site id and RFSS id puts the rebuilt rows among the
                        // other lists' rows in key order.
                        provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_site_as_member].SortValuesByField(new[] { "DSDBM_APCO_SITE_LIST_ID", "DSDBM_APCO_SITE_ID", "DSDBM_APCO_RFSS_ID" });
                    }

                    // Clear the memory
                    provider.ClearItemValues((int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_virtual_site_as_member, true);
                } // end no record

                // The grid is refreshed even when there were no virtual rows to write back.
                objTier.Messenger.RefreshGridByUIID("DSDBM_APCO_VIRTUAL_SITE_ID");

                return true;
            }
            finally
            {
                objTier.CurrentProvider.UpdateUIOnFieldChange = readOnly;
            }
        }

        /// <summary>
        /// Valid only for SiteList Set Members
        /// </summary>
        private bool GetVirtualSiteIDView(Itier tier, int siteListSetId)
        {
            // Rebuilds the virtual item from the member rows whose list id equals siteListSetId,
            // then refreshes the grid.
            int[] existingRecs = null;
            int lngRecno = 0;
            var readOnly = tier.CurrentProvider.UpdateUIOnFieldChange;



            try
            {
                tier.CurrentProvider.UpdateUIOnFieldChange = false;

                var provider = tier.CurrentProvider;

                // Initialise the virtual site id
                // Clear the memory
                provider.ClearItemValues((int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_virtual_site_as_member, true);

                // The virtual item is emptied first, so a list with no member rows shows an empty
                // grid. Matching member rows are copied in the order FindMatchesLong returns them,
                // one new virtual row each.
                if (provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_site_as_member].FindMatchesLong("DSDBM_APCO_SITE_LIST_ID", siteListSetId, ref existingRecs))
                {
                    // load existing records
                    foreach (var entry in existingRecs)
                    {
                        lngRecno = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_virtual_site_as_member].AddRecordWithoutDefaults();

                        provider.get_Field("1313.DSDBM_APCO_VIRTUAL_SITE_ID").set_ValueLong(lngRecno, provider.get_Field("214.DSDBM_APCO_SITE_ID").get_ValueLong(entry));
                        // The site id is also stored as hex text padded with zeros to three
                        // characters, so a hex string "1A" is stored as "01A".
                        provider.get_Field("1313.DSDBM_APCO_VIRTUAL_SITE_ID_HEX").set_ValueString(lngRecno, CommonGlobals.ConvertNumericToHex(provider.get_Field("214.DSDBM_APCO_SITE_ID").get_ValueLong(entry), true).PadLeft(3, '0'));
                        provider.get_Field("1313.DSDBM_APCO_VIRTUAL_SITEID_LABEL").set_ValueString(lngRecno, provider.get_Field("214.DSDBM_APCO_SITEID_VFIELD_LABEL").get_ValueString(entry));
                        // The RFSS id is stored as hex text without padding; the handlers parse
                        // this text back to a number when they look up member rows.
                        provider.get_Field("1313.DSDBM_APCO_VIRTUAL_RFSS_ID_HEX").set_ValueString(lngRecno, CommonGlobals.ConvertNumericToHex(provider.get_Field("214.DSDBM_APCO_RFSS_ID").get_ValueLong(entry), true));
                        provider.get_Field("1313.DSDBM_APCO_VIRTUAL_SITE_PREFERENCES").set_ValueLong(lngRecno, provider.get_Field("214.DSDBM_APCO_SITE_PREFERENCES").get_ValueLong(entry));
                    }
                }

                // UI updates are switched on only for the grid refresh, and the finally block then
                // puts back the caller's setting.
                tier.CurrentProvider.UpdateUIOnFieldChange = true;

                tier.Messenger.RefreshGridByUIID("DSDBM_APCO_VIRTUAL_SITE_ID");
            }
            finally
            {
                tier.CurrentProvider.UpdateUIOnFieldChange = readOnly;
            }

            // There is no false path; the method returns true whenever it finishes.
            return true;
        }

        /// <summary>
        /// Refuses a site list label that matches another list's label. The text is compared after
        /// trimming, so "North " clashes with "North". The record being edited is skipped, and the
        /// label itself is not written here.
        /// </summary>
        public bool OnChangeSiteListLabel(Itier tier, string varValue, int recordNr)
        {
            var siteList = tier.CurrentProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_sitelist_set];

            for (int i = 1; i <= siteList.RecordCount; i++)
            {
                if (i != recordNr)
                {
                    if (Microsoft.VisualBasic.Strings.Trim(varValue) == Microsoft.VisualBasic.Strings.Trim(siteList.Fields["DSDBM_APCO_SITE_LIST_VFIELD_LABEL"].get_ValueString(i)))
                    {
                        tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisLabelAlreadyExistsForASiteListChooseAnotherLabel, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                        return false;
                    }
                }
            }

            return true;
        }

        /// <summary>
        /// Handles an edit of a virtual row's site id, entered either as hex text or as a decimal
        /// number, and mirrors the change onto the paired member row.
        /// </summary>
        public bool OnChangeSiteID(Itier tier, string strUIID, ref object varValue, int recordNr)
        {
            bool retValue = false;
            int siteId = 0;
            int oldSiteId = 0;
            // The maximum is read from the virtual site id field's Max and converted to int.
            int maxSiteId = Convert.ToInt32(tier.CurrentProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_virtual_site_as_member].Fields["DSDBM_APCO_VIRTUAL_SITE_ID"].Max);		// not going to change

            // A hex edit is converted to a number and checked against the maximum. The message
            // shows the field's minimum and maximum as hex text.
            if (strUIID == "DSDBM_APCO_VIRTUAL_SITE_ID_HEX")
            {
                siteId = CommonGlobals.ConvertHexToNumericInteger(Convert.ToString(varValue));
                if (siteId > maxSiteId)
                {
                    var minSiteId = CommonGlobals.ConvertNumericToHex(tier.CurrentProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_virtual_site_as_member].Fields["DSDBM_APCO_VIRTUAL_SITE_ID"].Min, true);
                    var maxSiteIdString = CommonGlobals.ConvertNumericToHex(maxSiteId, true);
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.SiteIdHexExceedsMaxValue, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, new[] { Microsoft.VisualBasic.Strings.Right("000" + minSiteId, 3), maxSiteIdString.Substring(1, 3) });
                    return false;
                }

                // The old id of a hex edit is taken from the row's hex field; the old id of a
                // decimal edit is taken from its decimal field.
                oldSiteId = CommonGlobals.ConvertHexToNumericInteger(tier.CurrentProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_virtual_site_as_member].Fields["DSDBM_APCO_VIRTUAL_SITE_ID_HEX"].get_ValueString(recordNr));
            }
            else if (strUIID == "DSDBM_APCO_VIRTUAL_SITE_ID")
            {
                siteId = Convert.ToInt32(varValue);
                oldSiteId = tier.CurrentProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_virtual_site_as_member].Fields["DSDBM_APCO_VIRTUAL_SITE_ID"].get_ValueLong(recordNr);
            }

            // The RFSS id is part of the member key, so it is read from the row's hex text for
            // both edit kinds.
            int rfssId = CommonGlobals.ConvertHexToNumericInteger(tier.CurrentProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_virtual_site_as_member].Fields["DSDBM_APCO_VIRTUAL_RFSS_ID_HEX"].get_ValueString(recordNr));

            // An unchanged id is accepted without touching any record.
            if (siteId == oldSiteId)
            {
                retValue = true;
            }
            else
            {
                var provider = tier.CurrentProvider;
                var apcoVirtual = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_virtual_site_as_member];
                var siteListMembers = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_site_as_member];
                var siteLists = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_sitelist_set];
                var SiteListRecordNo = provider.get_Field("DSDBM_APCO_CURRENT_SITELIST_SET_RECORD").get_ValueLong(1);
                var siteListSetId = siteLists.Fields["DSDBM_APCO_SITELIST_SET_ID"].get_ValueLong(SiteListRecordNo);

                var fields = new[] { "DSDBM_APCO_SITE_LIST_ID", "DSDBM_APCO_SITE_ID", "DSDBM_APCO_RFSS_ID" };
                // FindMatch returns a record number above 0 when a member row of this list already
                // holds the new site id with the same RFSS id. That case shows a message and
                // leaves retValue false.
                if (siteListMembers.FindMatch(fields, new object[] { siteListSetId, siteId, rfssId }) > 0)
                {
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisCombinationOfSiteIdAndRfssIdAlreadyExistsForASiteListMemberPleaseChooseAnotherId, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                }
                else
                {
                    // change the site list member/site list record.
                    var oldRecordNo = this.GetSiteRecordByID(tier.CurrentProvider, siteListSetId, oldSiteId, rfssId);
                    // The member row is looked up by the old site id, because that is the value it
                    // still holds before this write.
                    siteListMembers.Fields["DSDBM_APCO_SITE_ID"].set_ValueLong(oldRecordNo, siteId);

                    // Only the companion field of the virtual row is written: a hex edit sets the
                    // decimal field, and a decimal edit sets the hex field. For a hex edit, the
                    // value handed back through varValue is padded to three characters.
                    if (strUIID == "DSDBM_APCO_VIRTUAL_SITE_ID_HEX")
                    {
                        varValue = Convert.ToString(varValue).PadLeft(3, '0');

                        // Change the actual site id record
                        apcoVirtual.Fields["DSDBM_APCO_VIRTUAL_SITE_ID"].set_ValueLong(recordNr, siteId);
                    }
                    else
                    {
                        if (strUIID == "DSDBM_APCO_VIRTUAL_SITE_ID")
                        {
                            apcoVirtual.Fields["DSDBM_APCO_VIRTUAL_SITE_ID_HEX"].set_ValueString(recordNr, CommonGlobals.ConvertNumericToHex(Convert.ToString(varValue), true).PadLeft(3, '0'));
                        }
                    }

                    retValue = true;
                }
            }

            return retValue;
        }

        /// <summary>
        /// Refuses a site label already used in the selected list, otherwise writes the label to
        /// the paired member row.
        /// </summary>
        public bool OnChangeSiteIDLabel(Itier objTier, string varValue, int lngRecordNr)
        {  // UIID already validated
            int lngCount;
            int lngSiteListSetID = 0;
            int lngSiteListRecordNo = 0;
            int lngSiteID = 0;
            int lngRecNo = 0;
            int lngRFSSId = 0;
            var nProvider = objTier.CurrentProvider;

            // Validation for record and top level item
            for (lngCount = 1; lngCount <= nProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_virtual_site_as_member].RecordCount; lngCount++)
            {
                // The virtual rows hold only the selected list's members, so labels need to be
                // unique only within that list. Both sides are trimmed before comparing.
                if (lngCount != lngRecordNr)
                {
                    if (Microsoft.VisualBasic.Strings.Trim(varValue) == Microsoft.VisualBasic.Strings.Trim(nProvider.get_Field("1313.DSDBM_APCO_VIRTUAL_SITEID_LABEL").get_ValueString(lngCount)))
                    {
                        objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisLabelAlreadyExistsWithinThisSiteListChooseAnotherLabel, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                        return false;
                    }
                }
            }

            // Get the selected site list id
            lngSiteListRecordNo = nProvider.get_Field("1107.DSDBM_APCO_CURRENT_SITELIST_SET_RECORD").get_ValueLong(1);
            // The list id is read from the record number stored in the navigator field.
            lngSiteListSetID = nProvider.get_Field("213.DSDBM_APCO_SITELIST_SET_ID").get_ValueLong(lngSiteListRecordNo);

            // Site Id and RFSS ID
            lngSiteID = nProvider.get_Field("1313.DSDBM_APCO_VIRTUAL_SITE_ID").get_ValueLong(lngRecordNr);
            lngRFSSId = int.Parse(nProvider.get_Field("1313.DSDBM_APCO_VIRTUAL_RFSS_ID_HEX").get_ValueString(lngRecordNr), System.Globalization.NumberStyles.HexNumber);

            // The paired member row, found by list id, site id and RFSS id, receives the new
            // label. The virtual row's own label is not written here.
            lngRecNo = this.GetSiteRecordByID(objTier.CurrentProvider, lngSiteListSetID, lngSiteID, lngRFSSId);
            nProvider.get_Field("214.DSDBM_APCO_SITEID_VFIELD_LABEL").set_ValueString(lngRecNo, varValue);

            return true;

        }

        /// <summary>
        /// Handles an edit of a virtual row's RFSS id entered as hex text, and mirrors the change
        /// onto the paired member row.
        /// </summary>
        public bool OnChangeRFSSID(Itier tier, ref object varValue, int lngRecordNr)
        {
            bool retValue = false;
            var rfss = CommonGlobals.ConvertHexToNumericInteger(Convert.ToString(varValue));
            var oldRfss = CommonGlobals.ConvertHexToNumericInteger(tier.CurrentProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_virtual_site_as_member].Fields["DSDBM_APCO_VIRTUAL_RFSS_ID_HEX"].get_ValueString(lngRecordNr));

            // 0 and 255 (hex FF) are refused before any lookup, and the entered text is shown in
            // the message.
            if (rfss == 0 || rfss == 255)
            {
                string message = TerminalSupportSoftwareResources.Properties.Resources.RfssIdCannotHaveAValueOf_Tk0_;
                tier.Messenger.MsgBox(message, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, new[] { Convert.ToString(varValue) });
                return false;
            }

            // An unchanged RFSS id is accepted without touching any record.
            if (rfss == oldRfss)
            {
                retValue = true;
            }
            else
            {
                var provider = tier.CurrentProvider;
                var siteListMembers = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_site_as_member];
                var siteLists = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_sitelist_set];

                var SiteListRecordNo = provider.get_Field("DSDBM_APCO_CURRENT_SITELIST_SET_RECORD").get_ValueLong(1);
                var siteListSetId = siteLists.Fields["DSDBM_APCO_SITELIST_SET_ID"].get_ValueLong(SiteListRecordNo);

                int siteId = tier.CurrentProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_virtual_site_as_member].Fields["DSDBM_APCO_VIRTUAL_SITE_ID"].get_ValueLong(lngRecordNr);

                var fields = new[] { "DSDBM_APCO_SITE_LIST_ID", "DSDBM_APCO_SITE_ID", "DSDBM_APCO_RFSS_ID" };
                // The new RFSS id must not form a site and RFSS pair that another member of this
                // list already has.
                if (siteListMembers.FindMatch(fields, new object[] { siteListSetId, siteId, rfss }) > 0)
                {
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisCombinationOfSiteIdAndRfssIdAlreadyExistsForASiteListMemberPleaseChooseAnotherId, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                }
                else
                {
                    // change the site list member/site list record.
                    var recordNo = this.GetSiteRecordByID(tier.CurrentProvider, siteListSetId, siteId, oldRfss);
                    // The member row is found with the old RFSS id, which it still holds, and then
                    // updated.
                    siteListMembers.Fields["DSDBM_APCO_RFSS_ID"].set_ValueLong(recordNo, rfss);

                    retValue = true;
                }
            }

            // Runs on every path after the range check, including the duplicate case, so a
            // single-digit entry such as "A" is handed back as "0A".
            varValue = Convert.ToString(varValue).PadLeft(2, '0');

            return retValue;
        }

        /// <summary>
        /// Copies a preference edit from a virtual row onto its paired member row.
        /// </summary>
        public bool OnChangeSitePreference(Itier tier, object varValue, int recordNr)
        {
            var provider = tier.CurrentProvider;
            var siteListMembers = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_site_as_member];
            var siteLists = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_sitelist_set];
            var SiteListRecordNo = provider.get_Field("DSDBM_APCO_CURRENT_SITELIST_SET_RECORD").get_ValueLong(1);
            var siteListSetId = siteLists.Fields["DSDBM_APCO_SITELIST_SET_ID"].get_ValueLong(SiteListRecordNo);
            int siteId = tier.CurrentProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_virtual_site_as_member].Fields["DSDBM_APCO_VIRTUAL_SITE_ID"].get_ValueLong(recordNr);
            // The RFSS hex text is parsed so that the member row can be found by list, site and
            // RFSS id.
            int rfss = int.Parse(tier.CurrentProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_virtual_site_as_member].Fields["DSDBM_APCO_VIRTUAL_RFSS_ID_HEX"].get_ValueString(recordNr), System.Globalization.NumberStyles.HexNumber);
            var recordNo = this.GetSiteRecordByID(tier.CurrentProvider, siteListSetId, siteId, rfss);
            // (int)varValue unboxes the value, so varValue must hold a boxed int or the cast
            // throws.
            siteListMembers.Fields["DSDBM_APCO_SITE_PREFERENCES"].set_ValueLong(recordNo, (int)varValue);
            return true;
        }

        /// <summary>
        /// Checks whether the trunked record at recordNumber may switch to another site list, and
        /// keeps the protected list entry in step when it may.
        /// </summary>
        public bool OnChangeChannelProfileSiteList(Itier objTier, int newValue, int recordNumber)
        {
            var existingRecs = new int[0];
            // newValue is a site list id, not a record number, and it is matched against the list
            // ids.
            var siteListRecord = (int)newValue;
            var nProvider = objTier.CurrentProvider;
            string message = string.Empty;
            int protectedListRecord = 0;
            int protectProfileId = 0;

            // When no list has that id, the method returns false without a message.
            if (nProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_sitelist_set].FindMatchesLong("DSDBM_APCO_SITELIST_SET_ID", siteListRecord, ref existingRecs))
            {
                var siteListLabel = nProvider.get_Field("DSDBM_APCO_SITE_LIST_VFIELD_LABEL").get_ValueString(existingRecs[0]);

                // protectedListRecord is the virtual protected site list row that holds this id,
                // or -1 when there is none.
                protectedListRecord = (int)nProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_virtual_protected_site_list].Fields["DSDBM_APCO_VIRTUAL_PROTECTED_SITE_LIST_ID"].FindLong(siteListRecord);

                // When anti-cloning is off on the trunked record, a list already tied to a
                // protected profile cannot be chosen; the message names the list's label and the
                // profile id.
                if (nProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_trunked].Fields["DSDBM_ANTI_CLONING_ENABLED"].get_ValueLong(recordNumber) == 0)
                {
                    if (protectedListRecord != -1)
                    {
                        protectProfileId = (int)nProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_virtual_protected_site_list].Fields["DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKED_PROFILE_ID"].get_ValueLong(protectedListRecord);

                        message = TerminalSupportSoftwareResources.Properties.Resources.SiteList_Tk0_IsBeingUsedByAProtectedTrunkingProfile_Tk1_CannotSelectThisSiteList;
                        objTier.Messenger.MsgBox(message, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, new[] { siteListLabel.ToString(), protectProfileId.ToString() });
                        return false;
                    }
                }
                else
                {
                    // When anti-cloning is on, the list must not be named by any trunked record,
                    // including the one being changed if it already uses it.
                    if (nProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_trunked].Fields["DSDBM_APCO_TRUNKED_SITE_LIST_ID"].FindLong(siteListRecord) != -1)
                    {
                        message = TerminalSupportSoftwareResources.Properties.Resources.SiteList_Tk0_IsBeingUsedByOtherProfileCannotSelectThisSiteListForAProtectedTrunkingProfile;
                        objTier.Messenger.MsgBox(message, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, new[] { siteListLabel.ToString() });
                        return false;
                    }
                    else
                    {
                        // The protected row of the record's current list, when there is one, is
                        // repointed to the new list id.
                        protectedListRecord = (int)nProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_virtual_protected_site_list].Fields["DSDBM_APCO_VIRTUAL_PROTECTED_SITE_LIST_ID"].FindLong(nProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_trunked].Fields["DSDBM_APCO_TRUNKED_SITE_LIST_ID"].get_ValueLong(recordNumber));
                        if (protectedListRecord != -1)
                        {
                            nProvider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_virtual_protected_site_list].Fields["DSDBM_APCO_VIRTUAL_PROTECTED_SITE_LIST_ID"].set_ValueLong(protectedListRecord, siteListRecord);
                        }
                    }
                }

                return true;
            }

            return false;
        }

        /// <summary>
        /// Gives the virtual row at lngRecordNr a free site id, a unique label and default RFSS id
        /// and preferences, then adds a paired member row for lngSiteListsetID.
        /// </summary>
        private bool ProcessNewSiteID(Iprovider provider, int lngSiteListsetID, int lngRecordNr, Itier objTier)
        {
            bool retValue = false;
            int lngRecord = 0;
            string strNewLabel = string.Empty;
            int lngCount = 0;
            int lngAppend = 0;
            bool doUpdate = false;
            string labelString = string.Empty;

            IdbItem apcoSiteAsVirtualMember = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_virtual_site_as_member];
            IdbItem apcoSiteAsMember = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_site_as_member];

            // A result of -1 or below means no id was available; then nothing is written and false
            // is returned.
            int siteId = apcoSiteAsVirtualMember["DSDBM_APCO_VIRTUAL_SITE_ID"].GetNextAvailableId(lngRecordNr, 0, null);

            // Site is valid
            if (siteId > -1)
            {
                // The hex form is padded with zeros to three characters, matching the virtual rows
                // built by GetVirtualSiteIDView.
                var siteIdHex = CommonGlobals.ConvertNumericToHex(siteId, true).PadLeft(3, '0');

                // Same uniqueness loop as for list labels: Site_Tk0_ is filled with the id, then
                // the two-placeholder form is used with a rising counter. Every virtual row except
                // lngRecordNr is rescanned after each change.
                labelString = TerminalSupportSoftwareResources.Properties.Resources.Site_Tk0_;
                strNewLabel = string.Format(labelString, siteId);
                lngAppend = 1;
                do
                {
                    doUpdate = false;
                    for (lngCount = 1; lngCount <= provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_virtual_site_as_member].RecordCount; lngCount++)
                    {
                        if (lngCount != lngRecordNr)
                        {
                            if (strNewLabel == apcoSiteAsVirtualMember.Fields["DSDBM_APCO_VIRTUAL_SITEID_LABEL"].get_ValueString(lngCount))
                            {
                                lngAppend++;
                                labelString = TerminalSupportSoftwareResources.Properties.Resources.Site_Tk0__Tk1_;
                                strNewLabel = string.Format(labelString, siteId, lngAppend);
                                doUpdate = true;
                                break;
                            }
                        }
                    }
                }
                while (doUpdate);

                // The site id and label are written only after the loop, so the new row's own
                // earlier label takes no part in the check.
                apcoSiteAsVirtualMember.Fields["DSDBM_APCO_VIRTUAL_SITE_ID"].set_ValueLong(lngRecordNr, siteId);
                apcoSiteAsVirtualMember.Fields["DSDBM_APCO_VIRTUAL_SITE_ID_HEX"].set_ValueString(lngRecordNr, siteIdHex);
                apcoSiteAsVirtualMember.Fields["DSDBM_APCO_VIRTUAL_SITEID_LABEL"].set_ValueString(lngRecordNr, strNewLabel);
                // The RFSS id and preferences take field defaults on both the virtual row and the
                // member row, so the pair still matches on RFSS id.
                apcoSiteAsVirtualMember.Fields["DSDBM_APCO_VIRTUAL_RFSS_ID_HEX"].ResetToDefault(lngRecordNr);
                apcoSiteAsVirtualMember.Fields["DSDBM_APCO_VIRTUAL_SITE_PREFERENCES"].ResetToDefault(lngRecordNr);


                // The member row carries the same site id and label as the virtual row. Its label
                // pointer is set to -1.
                lngRecord = apcoSiteAsMember.AddRecord();
                apcoSiteAsMember.Fields["DSDBM_APCO_SITE_ID"].set_ValueLong(lngRecord, siteId);
                apcoSiteAsMember.Fields["DSDBM_APCO_SITE_LIST_ID"].set_ValueLong(lngRecord, lngSiteListsetID);
                apcoSiteAsMember.Fields["DSDBM_APCO_RFSS_ID"].ResetToDefault(lngRecord);
                apcoSiteAsMember.Fields["DSDBM_APCO_SITEID_VFIELD_LABEL"].set_ValueString(lngRecord, strNewLabel);
                apcoSiteAsMember.Fields["DSDBM_APCO_SITEID_LABEL_POINTER"].set_ValueLong(lngRecord, -1);
                apcoSiteAsMember.Fields["DSDBM_APCO_SITE_PREFERENCES"].ResetToDefault(lngRecord);

                // Keeps member rows ordered by list id and then site id after the append.
                provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_site_as_member].SortValuesByField(new[] { "DSDBM_APCO_SITE_LIST_ID", "DSDBM_APCO_SITE_ID" });
                retValue = true;
            }

            return retValue;
        }

        /// <summary>
        /// Linear scan that returns the first 1-based site list record whose id matches, or -1.
        /// </summary>
        private int GetSiteListRecordByID(Iprovider provider, int lngSiteListsetID)
        {
            int lngCount;

            IdbItem siteLists = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_sitelist_set];

            for (lngCount = 1; lngCount <= siteLists.RecordCount; lngCount++)
            {
                if (lngSiteListsetID == siteLists.Fields["DSDBM_APCO_SITELIST_SET_ID"].get_ValueLong(lngCount))
                {
                    return lngCount;
                }
            }

            return -1;
        }

        /// <summary>
        /// Returns the first member row that matches list id, site id and RFSS id, or -1 when no
        /// row matches.
        /// </summary>
        private int GetSiteRecordByID(Iprovider provider, int lngSiteListsetID, int lngSiteID, int lngRFSSId)
        {
            int lngCount;
            IdbItem siteListMembers = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_site_as_member];

            for (lngCount = 1; lngCount <= siteListMembers.RecordCount; lngCount++)
            {
                // The non-short-circuit & evaluates all three field reads on every row before the
                // result is tested.
                if ((lngSiteListsetID == siteListMembers.Fields["DSDBM_APCO_SITE_LIST_ID"].get_ValueLong(lngCount))
                    & (lngSiteID == siteListMembers.Fields["DSDBM_APCO_SITE_ID"].get_ValueLong(lngCount))
                    & (lngRFSSId == siteListMembers.Fields["DSDBM_APCO_RFSS_ID"].get_ValueLong(lngCount)))
                {
                    return lngCount;
                }
            }

            return -1;
        }

        /// <summary>
        /// After a read, the base class loads labels first, then the virtual view is filled for the
        /// list in record 1 of the site list item.
        /// </summary>
        public void OnPostReadProcessing(Itier objTier)
        {
            GetListAndMemberLabels(objTier.CurrentProvider);

            // The list is taken from record 1 and not from the record stored in the navigator
            // field.
            GetVirtualSiteIDView(objTier, objTier.CurrentProvider.get_Field("213.DSDBM_APCO_SITELIST_SET_ID").get_ValueLong(1));
        }

        /// <summary>
        /// Counts each list's member rows by list id. The first list with more than 50 members
        /// stops the check with a message and false.
        /// </summary>
        public bool CheckSiteListLimitsForDb403(Itier tier, Iprovider objSrcProvider)
        {
            var provider = tier.CurrentProvider;

            //Check for 50 member site list limit

            for (int i = 1; i <= provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_sitelist_set].RecordCount; i++)
            {

                int siteListSetId = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_sitelist_set].Fields["DSDBM_APCO_SITELIST_SET_ID"].get_ValueLong(i);
                // CountMatchesLong counts the member rows whose list id equals this list's id.
                int siteListMemberCount = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_site_as_member].Fields["DSDBM_APCO_SITE_LIST_ID"].CountMatchesLong(siteListSetId);

                if (siteListMemberCount > 50)
                {
                    string message = TerminalSupportSoftwareResources.Properties.Resources.TargetDatabaseIsLimitedTo50SiteListMembersPerSiteListPleaseDeleteSomeSiteListMembersAndTryAgain;
                    tier.Messenger.MsgBox(message, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                    return false;
                }
            }


            return true;
        }

        /// <summary>
        /// Repairs site list assignment for all trunked network records, which are referring to an invalid site list and no longer exists.
        /// </summary>
        public void RepairSiteListAssignment(Iprovider provider)
        {
            var apcoTrunked = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_trunked];
            var siteLists = provider.Items[(int)Garteno.DataSchema.dsdbm_items_main.dsdbm_item_apco_sitelist_set];
            
            // A pointer above the number of site list records cannot name an existing list. With 3
            // lists, a pointer of 5 qualifies and is reset to 1, and the id is copied from list
            // record 1.
            var recordNumbers = apcoTrunked.RecordNumbers.Where(recordNumber => apcoTrunked.Fields["DSDBM_APCO_TRUNKED_SITE_LIST_ID_POINTER"].get_ValueLong(recordNumber) > siteLists.RecordCount);

            foreach(var recordNumber in recordNumbers)
            {
                apcoTrunked.Fields["DSDBM_APCO_TRUNKED_SITE_LIST_ID"].set_ValueLong(recordNumber, siteLists.Fields["DSDBM_APCO_SITELIST_SET_ID"].get_ValueLong(1));
                apcoTrunked.Fields["DSDBM_APCO_TRUNKED_SITE_LIST_ID_POINTER"].set_ValueLong(recordNumber, 1);
            }
        }
    }
}
