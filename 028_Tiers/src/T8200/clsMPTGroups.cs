using Microsoft.VisualBasic;
using System.Collections.Generic;
using System.Linq;
using TerminalSupportSoftwareResources.Properties;
using Types;

namespace Tiers.T8200
{
    /// <summary>
    /// Keeps MPT talk groups and scan group labels per network: IDs are stored one lower on file
    /// than in the UI, and an alias item holds only the selected network's records for display.
    /// </summary>
    internal class clsMPTGroups
    {
        #region Public Methods

        #region OnPreWrite

        /// <summary>
        /// Shifts every group's network ID down by one before writing, then sorts by network ID so
        /// each network's records are contiguous on file, e.g. UI ID 3 is written as 2.
        /// </summary>
        public void OnPreWrite(Itier tier)
        {
            Iprovider prov = tier.CurrentProvider;

            if (prov.Items.Exists("DSDBM_MPT_GROUPS"))
            {
                IdbItem mptGroups = prov.Items["DSDBM_MPT_GROUPS"];

                // MPT Network ID Field on DSDBM_MPT_GROUPS Item
                IdbField fldMPTGroupsNetworkID = mptGroups.Fields["DSDBM_MPT_GROUPS_NETWORK_ID"];
                // Every record is shifted, not just the alias view, so all networks stay
                // consistent with the read-side increment.
                for (int lngRec = 1; lngRec <= fldMPTGroupsNetworkID.RecordCount; lngRec++)
                {
                    fldMPTGroupsNetworkID.set_ValueLong(lngRec, (fldMPTGroupsNetworkID.get_ValueLong(lngRec) - 1));
                }

                mptGroups.SortValuesByField("DSDBM_MPT_GROUPS_NETWORK_ID");
            }
        }

        #endregion OnPreWrite

        #region OnPostRead

        /// <summary>
        /// Reverses the pre-write shift after a read and rebuilds the alias item for the tracked
        /// network; does nothing when no trunked network exists.
        /// </summary>
        public void OnPostRead(Itier tier)
        {
            Iprovider prov = tier.CurrentProvider;
            IdbItem mptGroups = prov.Items["DSDBM_MPT_GROUPS"];
            IdbItem mptAlias = prov.Items["DSDBM_MPT_GROUPS_ALIAS"];

            if (TierSupport.gobjLocalTier.MPT.TrunkedNetworkExists(prov) == false)
            {
                return;
            }

            // MPT Network ID Field on DSDBM_MPT_GROUPS Item
            IdbField fldMPTGroupsNetworkID = mptGroups.Fields["DSDBM_MPT_GROUPS_NETWORK_ID"];
            {
                for (int lngRec = 1; lngRec <= fldMPTGroupsNetworkID.RecordCount; lngRec++)
                {
                    // Stored ID 0 becomes UI ID 1; this must run before any filter on network ID
                    // below, since the tracker value is already in UI numbering.
                    fldMPTGroupsNetworkID.set_ValueLong(lngRec, (fldMPTGroupsNetworkID.get_ValueLong(lngRec) + 1));
                }
            }

            // Throw away all the records in the Alias item
            mptAlias.EmptyItem(true);


            // Check if we are dealing with a 9300, in which case the logic changes
            bool is9300 = true;
            // When the zone/workgroup flag field is absent, is9300 stays true and the alias is
            // always filled.
            IdbItem mptParams = prov.Items["DSDBM_MPT_PARAMETERS"];
            if (mptParams.Fields.Exists("DSDBM_MPT_USE_ZONE_WORKGROUP_UI"))
            {
                is9300 = mptParams.Fields["DSDBM_MPT_USE_ZONE_WORKGROUP_UI"].get_ValueLong(1) == 0;

                // See WTB-22 we need to populate the DSDBM_DMR_GROUP_SCAN_GROUP_NAME field
                if (mptGroups.Fields.Exists("DSDBM_DMR_GROUP_SCAN_GROUP_NAME"))
                {
                    // The network ID (already incremented) supplies the high bits and the raw scan
                    // group the low byte used to look up the scan group name.
                    foreach (int recNum in mptGroups.RecordNumbers)
                    {
                        int hibits = mptGroups.Fields["DSDBM_MPT_GROUPS_NETWORK_ID"].get_ValueLong(recNum);
                        int lowbyte = mptGroups.Fields["DSDBM_MPT_GROUP_SCAN_GROUP"].get_ValueLong(recNum);
                        string alpha = TierSupport.gobjLocalTier.ScanLabels.GetNameFromRaw(prov, hibits, lowbyte);
                        mptGroups.Fields["DSDBM_DMR_GROUP_SCAN_GROUP_NAME"].set_ValueString(recNum, alpha);
                    }
                }
            }

            // The alias is only populated when the zone/workgroup flag is zero or the flag field
            // is missing.
            if (is9300 == true)
            {
                int lngID;
                // Record 1 of the tracker gives the network shown after a read.
                lngID = prov.Items["DSDBM_MPT_Network_Tracker"].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(1);
                mptGroups.CopyToItemByFilterLong(mptAlias, "DSDBM_MPT_GROUPS_NETWORK_ID", lngID);
            }
        }

        #endregion OnPostRead

        #region OnChangeMPTNetwork

        /// <summary>
        /// Replaces the alias contents with the records of the newly selected network and refreshes
        /// the grids; mptNetworkRec is not used here.
        /// </summary>
        public void OnChangeMPTNetwork(Itier tier, int newMPTNetworkID, int mptNetworkRec)
        {
            IdbItem mptGroups = tier.CurrentProvider.Items["DSDBM_MPT_GROUPS"];
            IdbItem mptAlias = tier.CurrentProvider.Items["DSDBM_MPT_GROUPS_ALIAS"];

            // Throw away all the records in the Alias item
            mptAlias.EmptyItem(true);

            IdbItem mptParams = tier.CurrentProvider.Items["DSDBM_MPT_PARAMETERS"];
            if (mptParams.Fields.Exists("DSDBM_MPT_USE_ZONE_WORKGROUP_UI"))
            {
                // Only scatter into the UI Alias item if we're dealing with a 9300 network.
                if (mptParams.Fields["DSDBM_MPT_USE_ZONE_WORKGROUP_UI"].get_ValueLong(1) == 0)
                {
                    mptGroups.CopyToItemByFilterLong(mptAlias, "DSDBM_MPT_GROUPS_NETWORK_ID", newMPTNetworkID);
                }
            }
            else
            {
                mptGroups.CopyToItemByFilterLong(mptAlias, "DSDBM_MPT_GROUPS_NETWORK_ID", newMPTNetworkID);
            }

            // The group grid must be refreshed after the alias is refilled or it shows the
            // previous network's rows.
            tier.Messenger.RefreshGridByUIID("DSDBM_MPT_GROUP_NUMBER");

            // Scan Label Items
            mptGroups = tier.CurrentProvider.Items["DSDBM_MPT_GROUP_SCAN_LABELS"];
            // The same two variables are reused for the scan label pair; the group alias has
            // already been filled above.
            mptAlias = tier.CurrentProvider.Items["DSDBM_MPT_GROUP_SCAN_LABELS_ALIAS"];
            mptAlias.EmptyItem(true);

            mptGroups.CopyToItemByFilterLong(mptAlias, "DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID", newMPTNetworkID);

            tier.Messenger.RefreshGridByUIID("DSDBM_SCAN_GROUP_LABEL");
        }

        #endregion OnChangeMPTNetwork

        #region InitialiseScanGroupLabels

        /// <summary>
        /// Appends one scan label record per minimum scan group record for the given network,
        /// numbering scan values from 1.
        /// </summary>
        public void InitialiseScanGroupLabels(Itier tier, int lngMPTNetworkID)
        {
            // This routine is here to initialise the MPT Scan Labels when a new model is opened
            // by a user who is relatively new to the 8200 software. The aim is to ensure that the
            // user opens data containing the proper scan labels in the event that they
            // skip the sole offending Setup Point. (WTB-151)

            IdbItem scanLabels = tier.CurrentProvider.Items["DSDBM_MPT_GROUP_SCAN_LABELS"];
            int i;

            for (i = 1; i <= tier.CurrentProvider.Items["DSDBM_SCAN_GROUPS"].MinRecords; i++)
            {
                scanLabels.AddRecord();

                IdbField field = scanLabels.Fields["DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID"];
                // AddRecord appends, so RecordCount is the index of the record just added.
                field.set_ValueLong(field.RecordCount, lngMPTNetworkID);

                field = scanLabels.Fields["DSDBM_MPT_GROUP_SCAN_VALUE"];
                field.set_ValueLong(field.RecordCount, i);

                field = scanLabels.Fields["DSDBM_SCAN_GROUP_LABEL"];
                // Appends the scan value to any existing label text, e.g. scan value 2 gives the
                // default label followed by " 2".
                field.set_ValueString(field.RecordCount, field.get_ValueString(field.RecordCount) + " " +
                    scanLabels.Fields["DSDBM_MPT_GROUP_SCAN_VALUE"].get_ValueLong(field.RecordCount));
            }
        }

        #endregion InitialiseScanGroupLabels

        #region OnPreWriteMPTScanLabels

        /// <summary>
        /// Pre write routine to habdle the conversion of all the MPT Scan-specific labels to alpha labels.
        /// </summary>
        /// <param name="tier"></param>
        public void OnPreWriteMPTScanLabels(Itier tier)
        {
            // Shifts scan label network IDs down by one, then writes each label into the alpha
            // label table as circular linked lists, one list per run of records.
            Iprovider prov = tier.CurrentProvider;

            // Set up some internal fields
            IdbItem scanLabels = tier.CurrentProvider.Items["DSDBM_MPT_GROUP_SCAN_LABELS"];
            // MPT Network ID Field on DSDBM_MPT_GROUP_SCAN_LABELS Item
            IdbField fldMPTGroupsNetworkID = scanLabels.Fields["DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID"];
            {
                for (int lngRec = 1; lngRec <= fldMPTGroupsNetworkID.RecordCount; lngRec++)
                {
                    // Must happen before the sort and list build, since the run detection below
                    // compares these shifted IDs.
                    fldMPTGroupsNetworkID.set_ValueLong(lngRec, (fldMPTGroupsNetworkID.get_ValueLong(lngRec) - 1));
                }
            }

            // Re-Write the Alpha Labels
            IdbItem alphaLabelItem = prov.Items["DSDBM_ALPHA_LABEL"];
            IcolDbFields alphaFields = alphaLabelItem.Fields;

            // Source for the Alpha Labels
            IdbField srcLabel = scanLabels.Fields["DSDBM_SCAN_GROUP_LABEL"];
            IdbField srcRef = scanLabels.Fields["DSDBM_MPT_GROUP_SCAN_LABEL_REF"];
            IdbField srcNetworkID = scanLabels.Fields["DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID"];

            // Sorting them first is probably no too bad for the world in this case
            scanLabels.SortValuesByField("DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID");

            // Destination for hte Alpha Labels
            IdbField destLabel = alphaFields["DSDBM_ALPHA_LABEL_LABEL"];
            IdbField destNextItem = alphaFields["DSDBM_ALPHA_LABEL_NEXT_ITEM"];
            IdbField destPrevItem = alphaFields["DSDBM_ALPHA_LABEL_PREV_ITEM"];
            IdbField destType = alphaFields["DSDBM_ALPHA_LABEL_TYPE"];
            IdbField destRef = alphaFields["DSDBM_ALPHA_LABEL_REF_ITEM_ID"];

            // -1 means no open list; indices are the 1-based alpha label record numbers, while
            // stored links and refs are 0-based, hence the "- 1" on every link.
            int currentEntryIndex = -1;
            int startEntryForCurrentNetwork = -1;
            for (int i = 1; i<= srcLabel.RecordCount; i++)
            {
                int currentNetwork = srcNetworkID.get_ValueLong(i);
                srcNetworkID.set_ValueLong(i, currentNetwork);

                // Add an alpha label Item
                int newIndex = alphaLabelItem.AddRecord();

                if (startEntryForCurrentNetwork == -1)
                {
                    // This indicates that we are just starting a new Linked List, so we'll need the start of the list later.
                    startEntryForCurrentNetwork = newIndex;
                }


                // And Write
                destLabel.set_ValueString(newIndex, srcLabel.get_ValueString(i)); // Label
                // We need to now setup the data as per normal alpha labels
                // Link up the scan group label to the source record
                srcRef.set_ValueLong(i, newIndex-1);

                // The newly added alpha label refers to the (index in labels table) - 1, because the source table is 0-indexed
                destRef.set_ValueLong(newIndex, i-1);

                // Label type is always AlphaLabelType.ALPHA_LABEL_DM_SCAN_TYPE
                destType.set_ValueLong(newIndex, (int)Types.dbAlphaLabelTypes.ALPHA_LABEL_DM_SCAN_TYPE);

                // Link up the record to it's prev item
                if (currentEntryIndex != -1)
                {
                    // Points to the previous item
                    destPrevItem.set_ValueLong(newIndex, currentEntryIndex - 1);
                    // The previous item points to this item
                    destNextItem.set_ValueLong(currentEntryIndex, newIndex - 1);
                }

                // Handle the linked list that is set on a per Scan Group basis
                if (i == srcLabel.RecordCount)
                {
                    // Close the list to itself
                    destPrevItem.set_ValueLong(startEntryForCurrentNetwork, newIndex - 1);
                    // The last record always closes the current list: its next points to the list
                    // start and the start's prev points back to it.
                    destNextItem.set_ValueLong(newIndex, startEntryForCurrentNetwork - 1);
                }
                else
                {
                    // Figure out if this is the end of the group - When the network ID in the source label
                    // doesn't match the network ID from the record label
                    int nextNetwork = srcNetworkID.get_ValueLong(i + 1);
                    // A run continues only while the next record's network ID equals this one;
                    // any other value closes the list and resets the start marker.
                    if (nextNetwork != currentNetwork)
                    {
                        // Close the list to itself
                        destPrevItem.set_ValueLong(startEntryForCurrentNetwork, newIndex - 1);
                        destNextItem.set_ValueLong(newIndex, startEntryForCurrentNetwork - 1);

                        startEntryForCurrentNetwork = -1;
                        currentEntryIndex = -1;
                    }
                    else
                    {
                        // Else, this is the next piece of the linked list, set so that recursively,
                        // the previous item will hook up to this entry
                        currentEntryIndex = newIndex;
                    }
                }
            }
        }

        #endregion OnPreWriteMPTScanLabels

        #region OnPostReadMPTScanLabels

        /// <summary>
        /// After a read, restores scan label text from the alpha labels, increments network IDs,
        /// creates default labels if none were read, and fills the alias for the tracked network.
        /// </summary>
        public void OnPostReadMPTScanLabels(Itier tier)
        {
            if(TierSupport.gobjLocalTier.MPT.TrunkedNetworkExists(tier.CurrentProvider) == false)
            {
                return;
            }

            Iprovider prov = tier.CurrentProvider;
            IdbItem mptParams = prov.Items["DSDBM_MPT_NETWORK_TRACKER"];

            int lngID;
            lngID = mptParams.Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(1);

            IdbField srcLabel = prov.Items["DSDBM_ALPHA_LABEL"].Fields["DSDBM_ALPHA_LABEL_LABEL"];

            IdbItem scanLabels = prov.Items["DSDBM_MPT_GROUP_SCAN_LABELS"];
            IdbField scanRef = scanLabels.Fields["DSDBM_MPT_GROUP_SCAN_LABEL_REF"];
            IdbField scanLabel = scanLabels.Fields["DSDBM_SCAN_GROUP_LABEL"];
            IdbField scanNetworkID = scanLabels.Fields["DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID"];

            // Update the alpha labels and Increment the Network ID while we're at it
            for (int i = 1; i <= scanLabels.RecordCount; i++)
            {
                // scanRef is 0-based on file, so 1 is added to reach the 1-based alpha label
                // record.
                scanLabel.set_ValueString(i, srcLabel.get_ValueString(scanRef.get_ValueLong(i) + 1));
                scanNetworkID.set_ValueLong(i, scanNetworkID.get_ValueLong(i) + 1);
            }

            IdbItem alias = tier.CurrentProvider.Items["DSDBM_MPT_GROUP_SCAN_LABELS_ALIAS"];
            // If we have 0 records, initiaslise, as this means we're a new file with no Scan Labels
            if (scanLabels.RecordCount == 0)
            {
                // Rebuild the mess
                IdbItem searchItem = tier.CurrentProvider.Items["DSDBM_MPT_Network_Tracker"];

                for (int i = 1; i <= searchItem.RecordCount; i++)
                {
                    // In this instance we use the MPTNetworkID from the MPT Network Tracker Item
                    // Since we need to create a record for each network.
                    InitialiseScanGroupLabels(tier, searchItem.Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(i));
                }
            }

            // Now copy the data into the Alias Item.
            alias.EmptyItem(true);
            // Runs after the defaults are created so a new file also shows labels for the current
            // network.
            scanLabels.CopyToItemByFilterLong(alias, "DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID", lngID);
        }

        #endregion OnPostReadMPTScanLabels

        #region OnChangeMPTScanLabel

        public bool OnChangeMPTScanLabel(Itier tier, string strValue, int lngRec)
        {
            // Uniqueness is checked against the alias item, so the same label may be reused in
            // another network.
            if (TierSupport.gobjLocalTier.AlphaLabelUtil.IsLabelUnique(tier.CurrentProvider.Items["DSDBM_MPT_GROUP_SCAN_LABELS_ALIAS"], "DSDBM_SCAN_GROUP_LABEL", strValue, lngRec) == false)
            {
                string strMessage = Resources.TheScanGroupLabelMustBeUniqueWithinTheSetOfScanGroupLabelsForThisMptNetworkPleaseEnterADifferentLabe;
                tier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);

                return false;
            }

            return true;
        }

        #endregion OnChangeMPTScanLabel

        #endregion Public Methods
    }
}
