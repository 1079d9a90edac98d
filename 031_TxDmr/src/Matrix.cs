/*
 * Matrix assignment handling, in which each record of item 171 ties a network, a workgroup and a
 * zone to one element: a talkgroup or individual, a dial string, a conventional channel or group,
 * or a cross-network mapping. After a read, the stored 0-based references are resolved into
 * readable virtual fields. Before a write, those virtual fields are turned back into references,
 * and dial strings or talkgroup/individual records are created when no match exists. The talkgroup
 * lookup table is then rebuilt. On a trunked network change, form validation, read and write,
 * workgroups, zones and assignments are copied between raw and virtual storage for one network id,
 * always in the order workgroups, zones, assignments.
 */
namespace TxDmr
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using TerminalSupportSoftwareResources;
    using Types;
    using XpaCore.CommonTier.MptDmrTrunking;
    using XpaCore;

    public partial class Matrix
    {
        #region Network Workgroup Zone
        /// <summary>
        /// Builds the display text for one record of the given item. The stored network id is
        /// turned into a network name, and the workgroup and zone names come from the record's
        /// virtual assignment fields.
        /// </summary>
        internal string FormatNetworkWorkgroupZone(Iprovider provider, IdbItem item, int recordNumber)
        {
            int networkId = item.Fields["DSDBM_MATRIX_NETWORK_ID"].get_ValueLong(recordNumber);

            // The network name is resolved through the trunked network list, so the text shows a
            // name rather than the numeric id.
            string networkName = TierSupport.gobjLocalTier.TrunkedNetworks.GetNetworkName(provider, networkId);
            string workgroupName = item.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"].get_ValueString(recordNumber);
            string zoneName = item.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"].get_ValueString(recordNumber);

            return FormatNetworkWorkgroupZone(networkName, workgroupName, zoneName);
        }

        /// <summary>
        /// Lets callers that already hold the three names use the same resource format string as
        /// the record-based overload, so both produce identical text.
        /// </summary>
        internal string FormatNetworkWorkgroupZone(string networkName, string workgroupName, string zoneName)
        {
            // The resource string receives the network, workgroup and zone names as placeholders
            // 0, 1 and 2, in that order.
            return string.Format(TerminalSupportSoftwareResources.Properties.Resources.Tk0_Dash_Tk1_Dash_Tk2, networkName, workgroupName, zoneName);
        }

        #endregion

        /// <summary>
        /// call when the trunked network dropdown is changed (and also indirectly on changed stations)
        /// This triggers a copying of all the workgroups and zones appropriate for that trunked network
        /// </summary>
        internal void OnChangeTrunkedNetwork(Iprovider provider, int newNetworkId)
        {
            // The same network id is passed to all three copies, so the virtual workgroups, zones
            // and assignments always describe one network. OnPostReadProcessing also calls this
            // method as its last step.
            TierSupport.gobjLocalTier.DmrWorkgroups.CopyRawToVirtual(provider, newNetworkId);
            TierSupport.gobjLocalTier.DmrZones.CopyRawToVirtual(provider, newNetworkId);
            TierSupport.gobjLocalTier.DmrAssignments.CopyRawToVirtual(provider, newNetworkId);
        }

        #region Conventional channel and group change

        /// <summary>
        /// The zone field is passed with zoneId and the channel-or-group field with the old and new
        /// numbers, so a renumbering is tied to the zone of the record that changed.
        /// </summary>
        private void ChangeConventionalChannelOrGroupNumberInItem(IdbItem item, int zoneId, int oldNumber, int newNumber)
        {
            item.ChangeFieldValues("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE", zoneId, "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP", oldNumber, newNumber);
        }

        /// <summary>
        /// Reads the channel's new number and its zone from record recordNumber of item 5. The
        /// caller supplies the number the channel had before the edit.
        /// </summary>
        public virtual void OnChangeConventionalChannelNumber(Iprovider provider, int oldChannelNumber, int recordNumber)
        {
            int newChannelNumber = provider.Items[5].Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(recordNumber);
            int cibZoneId = provider.Items[5].Fields["ZoneID"].get_ValueLong(recordNumber);

            // Items 171 and 2005 both hold the conventional channel-or-group field, so both get
            // the same renumbering. If one were skipped, it would keep pointing at the old number.
            ChangeConventionalChannelOrGroupNumberInItem(provider.Items[171], cibZoneId, oldChannelNumber, newChannelNumber);
            ChangeConventionalChannelOrGroupNumberInItem(provider.Items[2005], cibZoneId, oldChannelNumber, newChannelNumber);
        }

        /// <summary>
        /// Same flow as OnChangeConventionalChannelNumber, but the new number and zone are read
        /// from item 16's group fields.
        /// </summary>
        public virtual void OnChangeConventionalGroupNumber(Iprovider provider, int oldScanGroupNumber, int recordNumber)
        {
            int newScanGroupNumber = provider.Items[16].Fields["DSDBM_GROUP_GROUP_NUMBER_UI"].get_ValueLong(recordNumber);
            int groupZoneId = provider.Items[16].Fields["ZoneID"].get_ValueLong(recordNumber);

            ChangeConventionalChannelOrGroupNumberInItem(provider.Items[171], groupZoneId, oldScanGroupNumber, newScanGroupNumber);
            ChangeConventionalChannelOrGroupNumberInItem(provider.Items[2005], groupZoneId, oldScanGroupNumber, newScanGroupNumber);
        }

        #endregion

        #region Form Validate

        /// <summary>
        /// The write-side counterpart of OnChangeTrunkedNetwork. Virtual edits are copied back into
        /// raw storage only for the network the provider reports as current.
        /// </summary>
        internal void OnFormValidate(Iprovider provider)
        {
            MptDmrTrunkedNetworks mptTrunkedNetworks = TierSupport.gobjLocalTier.TrunkedNetworks;
            int currentNetworkId = mptTrunkedNetworks.GetCurrentNetworkId(provider);
            // Same three-step order as the raw-to-virtual copy: workgroups, then zones, then
            // assignments.
            TierSupport.gobjLocalTier.DmrWorkgroups.CopyVirtualToRaw(provider, currentNetworkId);
            TierSupport.gobjLocalTier.DmrZones.CopyVirtualToRaw(provider, currentNetworkId);
            TierSupport.gobjLocalTier.DmrAssignments.CopyVirtualToRaw(provider, currentNetworkId);
        }

        #endregion

        #region Post read processing

        /// <summary>
        /// Prepares the virtual data after a read, and does nothing when no trunked network exists.
        /// </summary>
        internal void OnPostReadProcessing(Iprovider provider)
        {
            // bail out if no trunked networks exist
            if (!TierSupport.gobjLocalTier.TrunkedNetworks.TrunkedNetworkExists(provider)) { return; }

            // copy the workgroup and zone labels onto the virtual items
            TierSupport.gobjLocalTier.AlphaLabelUtil.CopyLabelsFromAlphaLabelItem(provider, provider.Items[170], "DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME", "DSDBM_WORKGROUPS_LABEL_REF");
            // Workgroup and zone labels must be in place before PostReadProcessingMatrixAssignment
            // runs, because that step copies names out of items 170 and 156 using the stored
            // references.
            TierSupport.gobjLocalTier.AlphaLabelUtil.CopyLabelsFromAlphaLabelItem(provider, provider.Items[156], "DSDBM_VIRTUAL_MATRIX_ZONE_NAME", "DSDBM_MPT_DMR_ZONES_LABEL_REF");

            // copy the default labels over the first records
            provider.Items[170]["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].set_ValueString(1, provider.Items[170]["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].get_DefaultRecordValue(1));
            // Record 1 of the workgroup and zone items then takes its default value, replacing any
            // label copied into it just above.
            provider.Items[156]["DSDBM_VIRTUAL_MATRIX_ZONE_NAME"].set_ValueString(1, provider.Items[156]["DSDBM_VIRTUAL_MATRIX_ZONE_NAME"].get_DefaultRecordValue(1));

            // The assignment names are copied from the alpha label item in the same way, using the
            // element label reference field.
            TierSupport.gobjLocalTier.AlphaLabelUtil.CopyLabelsFromAlphaLabelItem(provider, provider.Items[171], "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME", "DSDBM_MATRIX_ELEMENT_LABEL");

            // populate all the virtual fields of the assignments
            PostReadProcessingMatrixAssignment(provider);

            // now do the common processing to sync up things after a network change
            int currentNetworkIndexinMphtNetworks = provider.get_Field("DSDBM_CURRENT_MPT_NETWORK_ID").get_ValueLong(1);
            // DSDBM_CURRENT_MPT_NETWORK_ID (record 1) is used as a record number into item 106.
            // The tracker value stored there is the network id given to OnChangeTrunkedNetwork.
            OnChangeTrunkedNetwork(provider, provider.Items[106].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].get_ValueLong(currentNetworkIndexinMphtNetworks));
        }

        #endregion

        #region Pre write processing

        /// <summary>
        /// Runs before a write. It cleans up, copies the edited labels back into the alpha label
        /// item, and then resolves the assignments into stored references.
        /// </summary>
        internal void OnPreWriteProcessing(Iprovider provider)
        {
            // Both cleanups run before the labels are copied and before
            // PreWriteProcessingMatrixAssignment looks up or adds dial strings and
            // talkgroup/individual records.
            CleanupUnusedDialStrings(provider);
            CleanupUnusedGroupIndividual(provider);

            // This is the reverse of the label copy in OnPostReadProcessing. Each call also passes
            // the alpha label type that the copied labels are stored under.
            TierSupport.gobjLocalTier.AlphaLabelUtil.CopyLabelsToAlphaLabelItem(provider, provider.Items[170], "DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME", "DSDBM_WORKGROUPS_LABEL_REF", dsdbm_alphaLabelType_t.DSDBM_ALT_WORKGROUPS);
            TierSupport.gobjLocalTier.AlphaLabelUtil.CopyLabelsToAlphaLabelItem(provider, provider.Items[156], "DSDBM_VIRTUAL_MATRIX_ZONE_NAME", "DSDBM_MPT_DMR_ZONES_LABEL_REF", dsdbm_alphaLabelType_t.DSDBM_ALT_MPT_DMR_ZONES);
            TierSupport.gobjLocalTier.AlphaLabelUtil.CopyUniqueWorkgroupAssignmentLabelsToAlphaLabelItem(provider, provider.Items[171], "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME", "DSDBM_MATRIX_ELEMENT_LABEL", dsdbm_alphaLabelType_t.DSDBM_ALT_MATRIX_ELEMENT);

            // Runs last, after the workgroup and zone names have been written back to their label
            // references.
            PreWriteProcessingMatrixAssignment(provider);
        }

        /// <summary>
        /// For each assignment record, finds or creates the element record that matches its virtual
        /// fields. It then stores 0-based workgroup, zone and element references, sorts the
        /// assignments, and rebuilds the lookup table.
        /// </summary>
        internal void PreWriteProcessingMatrixAssignment(Iprovider provider)
        {
            IdbItem itemTalkGrpIndv = provider.Items[173];
            // Item 173 is sorted by identifier, then by prefix, before any element reference is
            // taken. References set in the loop therefore point at post-sort positions. Records
            // added during the loop are given their own index by AddRecord.
            itemTalkGrpIndv.SortValuesByField(new string[] { "DSDBM_TALKGROUP_INDIVIDUAL_IDENT", "DSDBM_TALKGROUP_INDIVIDUAL_PREFIX" });

            IdbItem zoneWkGrpRxTxItem = provider.Items[171];
            int foundRecord = 0;

            for (int currentRecord = 1; currentRecord <= zoneWkGrpRxTxItem.RecordCount; currentRecord++)
            {
                // -1 marks an element type with no handler. Such a record is left without new
                // references.
                foundRecord = -1;

                // Each element type is looked up in its own item. Group and individual share the
                // talkgroup/individual item.
                switch ((uimpdm_matrixElementType_t)zoneWkGrpRxTxItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(currentRecord))
                {
                    case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_GROUP:
                    case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_INDIVIDUAL:
                        foundRecord = GetTalkgroupIndividualRecordNumber(provider, currentRecord);
                        break;

                    case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_DIAL_STRING:
                        foundRecord = GetDialStringRecordNumber(provider, currentRecord);
                        break;

                    case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_CHANNEL:
                        foundRecord = GetConventionalChannelRecordNumber(provider, currentRecord);
                        break;

                    case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_GROUP:
                        foundRecord = GetConventionalGroupRecordNumber(provider, currentRecord);
                        break;

                    case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_NETWORK:
                        foundRecord = GetCrossNetworkMappingRecordNumber(provider, currentRecord);
                        break;

                    default:
                        break;
                }

                // Lookups that add a missing record return its new index, so a valid record number
                // reaches this point even when nothing matched.
                if (foundRecord != -1)
                {
                    PreWriteProcessSingleMatrixAssignment(provider, foundRecord, currentRecord);
                }
            }

            // sorting of zone work and TX/RX assignments
            zoneWkGrpRxTxItem.SortValuesByField(new string[] { "DSDBM_MATRIX_NETWORK_ID",
                                                "DSDBM_MATRIX_WORKGROUP_REF",
                                                "DSDBM_MATRIX_ZONE_REF" });

            // The lookup table stores assignment record positions, so it has to be built after the
            // sort of item 171 above. Building it earlier would leave its pointers aimed at
            // pre-sort positions.
            ConstructTalkgroupLookUpTable(provider);
        }

        /// <summary>
        /// Construct the TalkGroupLookupTable
        /// </summary>
        public void ConstructTalkgroupLookUpTable(Iprovider provider)
        {
            // use these to make this less verbose
            IdbItem itemTalkGrpIndv = provider.Items[173];
            // The lookup table is cleared and refilled from scratch on every call, so earlier
            // entries never remain.
            IdbItem itemLookup = provider.Items[174];
            IdbItem zoneWkGrpRxTxItem = provider.Items[171];
            IdbField elementType = zoneWkGrpRxTxItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"];
            IdbField elementRef = zoneWkGrpRxTxItem.Fields["DSDBM_MATRIX_ELEMENT_REF"];

            // Because the item is emptied first, lookup record numbers are assigned in order. Each
            // talkgroup's entries form one contiguous run.
            itemLookup.EmptyItem(true);

            //foreach talk group element in 'ListOfMPT1327Groups'
            for (int talkGroupIndividualRecord = 1; talkGroupIndividualRecord <= itemTalkGrpIndv.RecordCount; talkGroupIndividualRecord++)
            {
                // Element references are stored 0-based, so talkgroup record N is matched by a
                // reference of N - 1.
                int checkTalkGroupElementRefenceRef = talkGroupIndividualRecord - 1;

                // Selects the group and individual assignment records whose element reference
                // points at this talkgroup, in ascending record order. The query is deferred, so
                // Any, First and Count each run it again against the same unchanged data.
                IEnumerable<int> assignments = from record in zoneWkGrpRxTxItem.RecordNumbers
                                                where // criteria
                                                (elementType.get_ValueLong(record) == (int)uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_GROUP
                                                || elementType.get_ValueLong(record) == (int)uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_INDIVIDUAL)
                                                && elementRef.get_ValueLong(record) == checkTalkGroupElementRefenceRef
                                                orderby record ascending
                                                select record;

                //has assigments?
                if (assignments.Any())
                {
                    // make all the lookup records first
                    foreach (int assignment in assignments)
                    {
                        // One lookup record is appended per matching assignment. For example, if
                        // assignments 4 and 9 point at talkgroup 3, two records are added with
                        // pointers 3 and 8.
                        int newLinkListId = itemLookup.AddRecord();
                        // The pointer is stored 0-based, matching the other references in these
                        // items.
                        itemLookup.Fields["DSDBM_ASSIGNMENT_POINTER"].set_ValueLong(newLinkListId, (assignment - 1));

                        // With ascending order and distinct record numbers, only the first loop
                        // pass matches. That pass records the 0-based index of the talkgroup's
                        // first lookup entry.
                        if (assignment == assignments.First())
                        {
                            // A talkgroup with no assignments never reaches this line or the count
                            // below, so its first-assignment and count fields are not written in
                            // this method.
                            itemTalkGrpIndv.Fields["DSDBM_FIRST_ASSIGNMENT"].set_ValueLong(talkGroupIndividualRecord, (newLinkListId - 1));
                        }
                    }

                    // total count
                    itemTalkGrpIndv.Fields["DSDBM_ASSIGNMENT_COUNTS"].set_ValueLong(talkGroupIndividualRecord, assignments.Count());
                }
            }
        }

        #endregion

        #region Individual Matrix Assignments

        /// <summary>
        /// Resolves every assignment record into its virtual fields. In OnPostReadProcessing this
        /// runs after the workgroup and zone labels are copied.
        /// </summary>
        internal void PostReadProcessingMatrixAssignment(Iprovider provider)
        {
            IdbItem zoneWkGrpRxTxItem = provider.Items[171];

            for (int recordNumber = 1; recordNumber <= zoneWkGrpRxTxItem.RecordCount; recordNumber++)
            {
                PostReadProcessSingleMatrixAssignment(provider, recordNumber);
            }
        }

        /// <summary>
        /// Returns the first candidate workgroup or zone label not already used by any record of
        /// the matching item.
        /// </summary>
        private string GetNextDimensionalMemberDefaultName(Iprovider provider, MatrixDimension dimension)
        {
            // WORKGROUP selects item 2007 and its workgroup name field. Every other dimension
            // selects item 2006 and the zone name field.
            int itemIndex = (dimension == MatrixDimension.WORKGROUP ? 2007 : 2006);
            string fieldName = (dimension == MatrixDimension.WORKGROUP ? "DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME" : "DSDBM_VIRTUAL_MATRIX_ZONE_NAME");

            List<string> listOfLabels = new List<string>();
            // The candidates are copied into a new list, so the label list field itself is never
            // changed.
            listOfLabels.AddRange(dimension == MatrixDimension.WORKGROUP ? _listOfWorkgroupLabels : _listOfZoneLabels);

            var labelField = provider.Items[itemIndex].Fields[fieldName];

            // Collects every label currently stored in the chosen field, one per record.
            IEnumerable<string> lables = from record in labelField.RecordNumbers
                                        select labelField.get_ValueString(record);

            // Except removes used labels with ordinary case-sensitive comparison and drops
            // duplicate candidates. For example, candidates A, B, C with A and C in use give B. If
            // every candidate is in use, First throws InvalidOperationException.
            return listOfLabels.Except(lables).First();
        }

        /// <summary>
        /// Called when updating assign dialog with assignment type selected.
        /// Tells the UI (via uiid) when to enable or disable UI fields in popup.
        /// </summary>
        public bool ShouldAssignmentPopupFieldBeEnabled(Iprovider provider, int recordNumber, string uiid)
        {
            // The assignment type is read from item 2005, not item 171, at the record being edited
            // in the popup.
            IdbItem itemTemp = provider.Items[2005];

            uimpdm_matrixElementType_t assignmentType = (uimpdm_matrixElementType_t)itemTemp.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(recordNumber);

            // The workgroup and zone name fields are disabled for every assignment type.
            if (uiid == "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME" || uiid == "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME") { return false; }

            if (uiid == "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX" || uiid == "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT")
            {
                return (assignmentType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_GROUP || assignmentType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_INDIVIDUAL);
            }

            // Only group and individual assignments can enable the MPT1343 number field, and only
            // when the current network's dialling scheme is 0.
            if (uiid == "DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER")
            {
                Int32 currentNetworkIndex = 0;
                // DSDBM_CURRENT_MPT_NETWORK_ID (record 1 of item 1107) is used as the record
                // number for the dialling scheme and fleet group fields.
                currentNetworkIndex = provider.Items[1107].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);

                // For an individual, the field is also disabled when the fleet group number is 0.
                // A group needs only the dialling scheme check below.
                if (assignmentType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_INDIVIDUAL && provider.get_Field("DSDBM_MPT_DIALLING_SCHEME").get_ValueLong(currentNetworkIndex) == 0)
                {
                    return (provider.get_Field("DSDBM_MPT_FLEET_GROUP_NUMBER").get_ValueLong(currentNetworkIndex) != 0);
                }

                if (assignmentType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_GROUP && provider.get_Field("DSDBM_MPT_DIALLING_SCHEME").get_ValueLong(currentNetworkIndex) == 0)
                {
                    return true;
                }

                return (false);
            }

            if (uiid == "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING")
            {
                return (assignmentType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_DIAL_STRING);
            }

            if (uiid == "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE" || uiid == "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP")
            {
                return (assignmentType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_CHANNEL || assignmentType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_GROUP);
            }

            if (uiid == "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK" || uiid == "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP" || uiid == "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE")
            {
                return (assignmentType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_NETWORK);
            }

            // Any uiid not handled above throws, so a new popup field has to be added here before
            // the dialog can ask about it.
            throw new ArgumentOutOfRangeException("uiid", string.Format("uiid {0} is not a recognized assignment popup field", uiid));
        }

        /// <summary>
        /// Turns one assignment's workgroup and zone names back into 0-based references. The
        /// element's record number, chosen by the caller, becomes the element reference.
        /// </summary>
        private void PreWriteProcessSingleMatrixAssignment(Iprovider provider, int valueRecordNumber, int recordNumber)
        {
            IdbItem zoneWkGrpRxTxItem = provider.Items[171];
            int networkId = zoneWkGrpRxTxItem.Fields["DSDBM_MATRIX_NETWORK_ID"].get_ValueLong(recordNumber);

            IdbItem itemZoneWorkGroups = provider.Items[170];
            // Workgroups are matched on network id plus a case-insensitive name. The same name may
            // therefore exist on different networks without conflict.
            int workGroupRecordNumber = itemZoneWorkGroups.FindMatchIgnoreCase(new string[] { "DSDBM_WORKGROUPS_NETWORK_ID", "DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME" },
                                new object[] { networkId, zoneWkGrpRxTxItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"].get_ValueString(recordNumber) },
                                MatchType.mtFirst);

            IdbItem itemZones = provider.Items[156];
            int zoneRecordNumber = itemZones.FindMatchIgnoreCase(new string[] { "DSDBM_MPT_DMR_ZONES_NETWORK_ID", "DSDBM_VIRTUAL_MATRIX_ZONE_NAME" },
                                    new object[] { networkId, zoneWkGrpRxTxItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"].get_ValueString(recordNumber) },
                                    MatchType.mtFirst);
            // References are written only when both the workgroup and the zone are found.
            // Otherwise the record keeps whatever references it already had, including the element
            // reference.
            if (workGroupRecordNumber > 0 && zoneRecordNumber > 0)
            {
                // Record numbers are 1-based, while stored references are 0-based. For example,
                // workgroup record 1 is stored as 0.
                zoneWkGrpRxTxItem.Fields["DSDBM_MATRIX_WORKGROUP_REF"].set_ValueLong(recordNumber, workGroupRecordNumber - 1);
                zoneWkGrpRxTxItem.Fields["DSDBM_MATRIX_ZONE_REF"].set_ValueLong(recordNumber, zoneRecordNumber - 1);
                zoneWkGrpRxTxItem.Fields["DSDBM_MATRIX_ELEMENT_REF"].set_ValueLong(recordNumber, valueRecordNumber - 1);
            }
        }

        /// <summary>
        /// The reverse of PreWriteProcessSingleMatrixAssignment. The stored 0-based references are
        /// read and the referenced names and values are copied into the record's virtual fields.
        /// </summary>
        private void PostReadProcessSingleMatrixAssignment(Iprovider provider, int recordNumber)
        {
            IdbItem zoneWkGrpRxTxItem = provider.Items[171];

            // A workgroup reference of 0 reads record 1 of item 170, so a reference is always
            // offset by +1 before use.
            zoneWkGrpRxTxItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"].set_ValueString(recordNumber,
                provider.Items[170].Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].get_ValueString(zoneWkGrpRxTxItem.Fields["DSDBM_MATRIX_WORKGROUP_REF"].get_ValueLong(recordNumber) + 1));

            zoneWkGrpRxTxItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"].set_ValueString(recordNumber,
                provider.Items[156].Fields["DSDBM_VIRTUAL_MATRIX_ZONE_NAME"].get_ValueString(zoneWkGrpRxTxItem.Fields["DSDBM_MATRIX_ZONE_REF"].get_ValueLong(recordNumber) + 1));

            // elementRef is already 1-based here and indexes the element's own item. Which item
            // that is depends on the element type below.
            int elementRef = zoneWkGrpRxTxItem.Fields["DSDBM_MATRIX_ELEMENT_REF"].get_ValueLong(recordNumber) + 1;
            uimpdm_matrixElementType_t elementType = (uimpdm_matrixElementType_t)zoneWkGrpRxTxItem.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(recordNumber);
            // Each case fills only the virtual fields that belong to its type, and other fields
            // are left untouched. ShouldAssignmentPopupFieldBeEnabled uses the same grouping of
            // types.
            switch (elementType)
            {
                case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_GROUP:
                case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_INDIVIDUAL:
                    // determine whether the group element uses a prefix and identifier or an MPT1343 number
                    if (zoneWkGrpRxTxItem.Fields["DSDBM_MATRIX_ELEMENT_GROUP_USES_PREFIX_IDENT"].get_ValueLong(recordNumber) == 1)
                    {
                        zoneWkGrpRxTxItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX"].set_ValueLong(recordNumber,
                            provider.Items[173].Fields["DSDBM_TALKGROUP_INDIVIDUAL_PREFIX"].get_ValueLong(elementRef));

                        zoneWkGrpRxTxItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT"].set_ValueLong(recordNumber,
                            provider.Items[173].Fields["DSDBM_TALKGROUP_INDIVIDUAL_IDENT"].get_ValueLong(elementRef));
                    }
                    else
                    {
                        // Finds the network's record in item 106 through its tracker id. That
                        // record index is passed to the number conversion.
                        int networkIdentTracker = zoneWkGrpRxTxItem.Fields["DSDBM_MATRIX_NETWORK_ID"].get_ValueLong(recordNumber);
                        int networkIndex = provider.Items[106].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].FindLong(networkIdentTracker);
                        int identifier = provider.Items[173].Fields["DSDBM_TALKGROUP_INDIVIDUAL_IDENT"].get_ValueLong(elementRef);
                        // Stays 0 if the element type is neither group nor individual. Since the
                        // case only admits those two types, one branch always runs.
                        int groupIndividualNumber = 0;
                        if (elementType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_INDIVIDUAL)
                        {
                            groupIndividualNumber = TierSupport.gobjLocalTier.TrunkedNetworks.GetGroupNumFromGroupIdentBasedOnNumberOfDigits(provider, identifier, networkIndex);
                        }
                        else if (elementType == uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_GROUP)
                        {
                            groupIndividualNumber = TierSupport.gobjLocalTier.TrunkedNetworks.GetIndividualNumFromMPT1327IdentBasedOnNumberOfDigits(provider, identifier, networkIndex);
                        }

                        zoneWkGrpRxTxItem.Fields["DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER"].set_ValueLong(recordNumber, groupIndividualNumber);
                    }
                    break;

                // The dial string is copied from item 172 using the 1-based element reference.
                case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_DIAL_STRING:
                    zoneWkGrpRxTxItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING"].set_ValueString(recordNumber,
                        provider.Items[172].Fields["DSDBM_DIAL_STRING"].get_ValueString(elementRef));
                    break;

                case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_CHANNEL:
                    // A conventional channel takes its zone and channel number from item 7. A
                    // conventional group, in the next case, takes them from item 1016.
                    zoneWkGrpRxTxItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE"].set_ValueLong(recordNumber,
                        provider.Items[7].Fields["DSDBM_CIB_ZONE_ID"].get_ValueLong(elementRef));
                    zoneWkGrpRxTxItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP"].set_ValueLong(recordNumber,
                        provider.Items[7].Fields["DSDBM_CIB_CHANNEL_NUMBER"].get_ValueLong(elementRef));
                    break;

                case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_GROUP:
                    zoneWkGrpRxTxItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE"].set_ValueLong(recordNumber,
                        provider.Items[1016].Fields["ZoneID"].get_ValueLong(elementRef));
                    zoneWkGrpRxTxItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP"].set_ValueLong(recordNumber,
                        provider.Items[1016].Fields["DSDBM_GROUP_GROUP_NUMBER_UI"].get_ValueLong(elementRef));
                    break;

                // A cross-network mapping references another record of item 171 itself. That
                // record's network id and its workgroup and zone names are copied.
                case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_NETWORK:
                    zoneWkGrpRxTxItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK"].set_ValueLong(recordNumber,
                        zoneWkGrpRxTxItem.Fields["DSDBM_MATRIX_NETWORK_ID"].get_ValueLong(elementRef));
                    zoneWkGrpRxTxItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP"].set_ValueString(recordNumber,
                        provider.Items[170].Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].get_ValueString(zoneWkGrpRxTxItem.Fields["DSDBM_MATRIX_WORKGROUP_REF"].get_ValueLong(elementRef) + 1));
                    zoneWkGrpRxTxItem.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE"].set_ValueString(recordNumber,
                        provider.Items[156].Fields["DSDBM_VIRTUAL_MATRIX_ZONE_NAME"].get_ValueString(zoneWkGrpRxTxItem.Fields["DSDBM_MATRIX_ZONE_REF"].get_ValueLong(elementRef) + 1));
                    break;
                default:
                    break;
            }
        }

        /// <summary>
        /// Finds or adds the talkgroup/individual record for one assignment and returns its 1-based
        /// record number. It also records which input form the assignment used, so
        /// PostReadProcessSingleMatrixAssignment can fill the matching fields.
        /// </summary>
        private int GetTalkgroupIndividualRecordNumber(Iprovider provider, int matrixZoneWorkgroupRecordNumber)
        {
            IdbItem itemZoneWorkgroupMatrix = provider.Items[171];
            // An MPT1343 number of 0 means the prefix and identifier were entered directly. Any
            // other value is converted into a prefix and identifier.
            int identifierType = itemZoneWorkgroupMatrix.Fields["DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER"].get_ValueLong(matrixZoneWorkgroupRecordNumber);
            int prefix = 0;
            int identifier = 0;
            if (identifierType == 0)
            {
                prefix = itemZoneWorkgroupMatrix.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX"].get_ValueLong(matrixZoneWorkgroupRecordNumber);
                identifier = itemZoneWorkgroupMatrix.Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT"].get_ValueLong(matrixZoneWorkgroupRecordNumber);
                // Flag 1 tells post-read processing to restore the prefix and identifier fields
                // instead of an MPT1343 number.
                itemZoneWorkgroupMatrix.Fields["DSDBM_MATRIX_ELEMENT_GROUP_USES_PREFIX_IDENT"].set_ValueLong(matrixZoneWorkgroupRecordNumber, 1);
            }
            else
            {
                // The network record is found by the DSDBM_MPT_NETWORKS_ID field. The prefix and
                // identifier then come from that network and the element type.
                int currentMPTNetworkIdentTracker = itemZoneWorkgroupMatrix.Fields["DSDBM_MATRIX_NETWORK_ID"].get_ValueLong(matrixZoneWorkgroupRecordNumber);
                int mptNetworkRowId = provider.Items[106].Fields["DSDBM_MPT_NETWORKS_ID"].FindLong(currentMPTNetworkIdentTracker);
                prefix = TierSupport.gobjLocalTier.TrunkedNetworks.GetMPT1327PrefixForMPT1343Network(provider, mptNetworkRowId);
                uimpdm_matrixElementType_t matrixElementType = (uimpdm_matrixElementType_t)itemZoneWorkgroupMatrix.Fields["DSDBM_MATRIX_ELEMENT_TYPE"].get_ValueLong(matrixZoneWorkgroupRecordNumber);
                identifier = TierSupport.gobjLocalTier.Matrix.GetMpt1327Ident(provider, identifierType, mptNetworkRowId, matrixElementType);
                // Flag 0 makes post-read processing rebuild the MPT1343 number from the stored
                // identifier.
                itemZoneWorkgroupMatrix.Fields["DSDBM_MATRIX_ELEMENT_GROUP_USES_PREFIX_IDENT"].set_ValueLong(matrixZoneWorkgroupRecordNumber, 0);
            }

            // A result below 1 is treated as no match, and a new record is appended. Assignments
            // with the same prefix and identifier therefore share one record.
            int foundIndex = provider.Items[173].FindMatchIgnoreCase(new string[] { "DSDBM_TALKGROUP_INDIVIDUAL_PREFIX", "DSDBM_TALKGROUP_INDIVIDUAL_IDENT" },
                                                new object[] { prefix, identifier },
                                                MatchType.mtFirst);

            if (foundIndex < 1)
            {
                IdbItem itemTalkGroupIndividual = provider.Items[173];
                foundIndex = itemTalkGroupIndividual.AddRecord();

                itemTalkGroupIndividual.Fields["DSDBM_TALKGROUP_INDIVIDUAL_PREFIX"].set_ValueLong(foundIndex, prefix);
                itemTalkGroupIndividual.Fields["DSDBM_TALKGROUP_INDIVIDUAL_IDENT"].set_ValueLong(foundIndex, identifier);
            }

            return (foundIndex);
        }

        /// <summary>
        /// Finds or adds the dial string record for one assignment and returns its 1-based record
        /// number.
        /// </summary>
        private int GetDialStringRecordNumber(Iprovider provider, int indexInVirtual)
        {
            string dialString = provider.Items[171].Fields["DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING"].get_ValueString(indexInVirtual);

            IdbItem itemDialString = provider.Items[172];
            // The match ignores case, so "ABC" and "abc" resolve to the same record. The stored
            // text is whichever spelling was added first.
            int foundIndex = itemDialString.FindMatchIgnoreCase(new string[] { "DSDBM_DIAL_STRING" },
                                                   new string[] { dialString },
                                                   MatchType.mtFirst);

            // A result below 1 means no match. The string is appended as a new record, and later
            // assignments with the same string reuse it.
            if (foundIndex < 1)
            {
                foundIndex = provider.Items[172].AddRecord();
                provider.Items[172].Fields["DSDBM_DIAL_STRING"].set_ValueString(foundIndex, dialString);
            }

            return foundIndex;
        }

        #endregion
    }
}
