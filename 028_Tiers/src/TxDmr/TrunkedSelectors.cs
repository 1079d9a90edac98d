/*
 * Manages the trunked 3-way and 16-way selector assignments kept in provider items: it builds
 * combo lists of candidate values, validates and applies assignment changes, and converts between
 * stored and editable forms. Item 2009 holds one settings row per trunked network, filled from the
 * settings-type-1 rows of item 220 with the "_TRUNKED" suffix. Item 2008 is a working copy of one
 * network's 16-way rows taken from item 218. PostReadProcessing turns stored zero-based indexes
 * into labels and fills items 2009 and 2008; PreWriteProcessing turns labels back into indexes and
 * writes items 220 and 218. Assignment changes go through OnChange3WayAssignmentType or
 * OnChange16WayAssignmentType, which check preconditions, may ask the user to confirm, and then
 * write the new type and values to every settings row. Several methods use the same record number
 * for item 2009 and item 106, so both must keep their network rows in the same order.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Types;
using ComVectorLib1;
using Garteno.DataSchema;
using Garteno.Utilities;
using Garteno.DataSchema.Torso;
using TerminalSupportSoftwareResources.Properties;
using Microsoft.VisualBasic;

namespace Tiers.TxDmr
{
    /// <summary>
    /// Derives from SelectorsBase, whose keypad-lock helpers are used by
    /// OnChange3WayAssignmentType. Most methods take the provider explicitly, but many also go
    /// through TierSupport.gobjLocalTier for the current network ID, matrix queries, key settings
    /// and the workgroup-UI flag. Their results therefore depend on that shared tier state as well
    /// as on the provider passed in.
    /// </summary>
    public class TrunkedSelectors : SelectorsBase
    {
        #region 3 Way Stuff

        /// <summary>
        /// Reads this row's stored 3-way type from item 2009 and delegates. The list therefore
        /// reflects what the row holds now, not a type that is only being proposed.
        /// </summary>
        public void Get3WayComboItems(Iprovider provider, List<string> comboItems, int recordNumber)
        {
            var threeWayAssignmentType = (iohp_portable3WayAssignment_t)provider.Items[2009].Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED"].ValueLong[recordNumber];
            Get3WayComboItems(provider, comboItems, recordNumber, threeWayAssignmentType);
        }

        /// <summary>
        /// Clears comboItems and refills it with the candidates for the given 3-way type. The
        /// network ID comes from item 106 at the same recordNumber, so the item 2009 row and the
        /// item 106 row of one network must share a record number. An unhandled type returns with
        /// the list left empty.
        /// </summary>
        public void Get3WayComboItems(Iprovider provider, List<string> comboItems, int recordNumber,
            iohp_portable3WayAssignment_t threeWayAssignmentType)
        {
            comboItems.Clear();
            var networkId = provider.Items[106].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].ValueLong[recordNumber];
            switch (threeWayAssignmentType)
            {
                // EMPTY and KEYPAD_LOCK have no values to offer, so one blank entry keeps the
                // combo from being empty. Update3WayAssignmentType writes blanks for these types
                // and does not read this list.
                case iohp_portable3WayAssignment_t.EMPTY:
                case iohp_portable3WayAssignment_t.KEYPAD_LOCK:
                    comboItems.Add(string.Empty);
                    break;
                // Offers the tracker of every network, records 1 to RecordCount of item 106,
                // whatever recordNumber is. For example, networks with trackers 1, 2 and 5 give
                // "1", "2" and "5". Here the row's own networkId plays no part.
                case iohp_portable3WayAssignment_t.TRUNKED_NETWORK:
                    var mptNetworksItem = provider.Items[106];
                    for (var i = 1; i <= mptNetworksItem.RecordCount; i++)
                        comboItems.Add(mptNetworksItem.Fields["DSDBM_MPT_NETWORK_IDTRACKER"].ValueLong[i].ToString());
                    break;
                // Workgroups and zones are limited to the row's own network by PopulateComboItems.
                // That method also drops hidden workgroups and the row-zero dimension name.
                case iohp_portable3WayAssignment_t.WORKGROUP:
                    PopulateComboItems(provider, (int)dsdbm_items_main.dsdbm_trunked_workgroup_table_update, networkId,
                        "DSDBM_WORKGROUPS_NETWORK_ID", "DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME", comboItems);
                    break;
                case iohp_portable3WayAssignment_t.ZONE:
                    PopulateComboItems(provider, (int)dsdbm_items_main.rcg_dmr_zones, networkId,
                        "DSDBM_MPT_DMR_ZONES_NETWORK_ID", "DSDBM_VIRTUAL_MATRIX_ZONE_NAME", comboItems);
                    break;
                default:
                    return;
            }
        }

        #endregion

        #region 16 Way Stuff

        /// <summary>
        /// Fills the zone filter list for the 16-way grid. Only the filtered-list assignment uses a
        /// zone filter. For any other type the list holds one blank entry, so the column still has
        /// a value to show. The type comes from record 1 of item 2009, which the change methods
        /// keep equal across rows.
        /// </summary>
        public void Get16WayFilterComboItems(Iprovider provider, List<string> comboItems)
        {
            var sixteenWayAssignmentType =
                provider.Items[2009].Fields["DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED"].ValueLong[1];
            comboItems.Clear();
            if (sixteenWayAssignmentType == (int)iohp_portable16WayAssignment_t.DMR_16WAY_FILTERED_LIST)
            {
                // Zones come from the matrix query for the current network ID as reported by
                // TrunkedNetworks, not for any particular row.
                comboItems.AddRange(TierSupport.gobjLocalTier.Matrix.GetZonesWithAssignmentsForNetwork(provider,
                    TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkId(provider), true, false, true));
            }
            else
            {
                comboItems.Add(string.Empty);
            }
        }

        /// <summary>
        /// Grid overload. It takes the 16-way type from record 1 of item 2009. It passes the value
        /// of DSDBM_CURRENT_MPT_NETWORK_ID straight through as the record number into item 106, so
        /// that value must be a valid record number there.
        /// </summary>
        public void Get16WayComboItems(Iprovider provider, List<string> comboItems, int recordNumber,
            bool useVirtualItems = false)
        {
            var sixteenWayAssignmentType = (iohp_portable16WayAssignment_t)
                provider.Items[2009].Fields["DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED"].ValueLong[1];
            Get16WayComboItems(provider, recordNumber, provider.Field("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong[1],
                comboItems, sixteenWayAssignmentType, useVirtualItems);
        }

        /// <summary>
        /// Clears comboItems and fills it with the labels the given 16-way type allows for the
        /// network at networkRecordNumber in item 106. recordNumber is read only for the filtered
        /// list, where it picks that row's zone filter in item 2008. useVirtualItems swaps each
        /// source table for its counterpart through GetItemNumber.
        /// </summary>
        public void Get16WayComboItems(Iprovider provider, int recordNumber, int networkRecordNumber,
            List<string> comboItems,
            iohp_portable16WayAssignment_t sixteenWayAssignmentType, bool useVirtualItems = false)
        {
            comboItems.Clear();
            // networkRecordNumber is a record number in item 106, not a network ID. The ID used
            // for matching is read from that record's tracker field.
            var networkId = provider.Items[106].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].ValueLong[networkRecordNumber];
            switch (sixteenWayAssignmentType)
            {
                case iohp_portable16WayAssignment_t.EMPTY:
                    comboItems.Add(string.Empty);
                    break;
                // Preset calls are matched on their network ID and listed by label. Unlike
                // workgroups and zones, no extra filter drops any of them.
                case iohp_portable16WayAssignment_t.PRESET_CALL:
                    PopulateComboItems(provider,
                        GetItemNumber(useVirtualItems, dsdbm_items_main.dsdbm_trunked_preset_calls), networkId,
                        "DSDBM_MPT_PRESET_CALL_NETWORK_ID", "DSDBM_MPT_PRESET_CALL_LABEL", comboItems);
                    break;
                case iohp_portable16WayAssignment_t.DMR_WORKGROUPS:
                    PopulateComboItems(provider,
                        GetItemNumber(useVirtualItems, dsdbm_items_main.dsdbm_trunked_workgroup_table_update), networkId,
                        "DSDBM_WORKGROUPS_NETWORK_ID", "DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME", comboItems);
                    break;
                case iohp_portable16WayAssignment_t.DMR_ZONES:
                    PopulateComboItems(provider, GetItemNumber(useVirtualItems, dsdbm_items_main.rcg_dmr_zones), networkId,
                        "DSDBM_MPT_DMR_ZONES_NETWORK_ID", "DSDBM_VIRTUAL_MATRIX_ZONE_NAME", comboItems);
                    break;
                // The choices depend on the zone picked in the same row's filter column: only
                // workgroups that the matrix assigns to that zone on this network are listed.
                case iohp_portable16WayAssignment_t.DMR_16WAY_FILTERED_LIST:
                    var zoneLabel =
                        provider.Items[2008].Fields["DSDBM_16_WAY_OPTION_FILTER_TRUNKED"].ValueString[recordNumber];
                    comboItems.AddRange(TierSupport.gobjLocalTier.Matrix.GetWorkgroupsWithAssignmentsForZone(provider,
                        networkId, zoneLabel, true, false, false));
                    break;
                // The list is taken unchanged from item 1205's combo field. It is not filtered by
                // network.
                case iohp_portable16WayAssignment_t.DMR_MY_WORKGROUPS_LIST:
                    comboItems.AddRange(provider.Items[1205].Fields["DSDBM_16_WAY_MY_WORKGROUPS_COMBO"].ComboItemArray);
                    break;
                // Any other type leaves the list empty after the Clear above.
                default:
                    return;
            }
        }

        /// <summary>
        /// Appends, in record order, the label of each record of itemNumber whose
        /// networkIdFieldName value equals networkId and which passes a per-table predicate. The
        /// predicate is chosen from the raw item number. A virtual item number from GetItemNumber
        /// therefore matches no case and keeps every record of the network.
        /// </summary>
        private void PopulateComboItems(Iprovider provider, int itemNumber, int networkId, string networkIdFieldName,
            string labelFieldName, List<string> comboItems)
        {
            var rawItem = provider.Items[itemNumber];
            var labelField = rawItem.Fields[labelFieldName];
            // The default accepts every record. Only the raw zones and workgroups tables replace
            // it below.
            var predicate = new Predicate<int>(rec => true);
            switch ((dsdbm_items_main)itemNumber)
            {
                case dsdbm_items_main.rcg_dmr_zones:
                    // Drops the zone whose label equals the row-zero dimension name reported by
                    // DmrZones. That name is fetched again for each record tested.
                    predicate = rec => labelField.ValueString[rec] != TierSupport.gobjLocalTier.DmrZones.DimensionNameRowZero(provider);
                    break;
                case dsdbm_items_main.dsdbm_trunked_workgroup_table_update:
                    var workgroupHiddenField = rawItem.Fields["DSDBM_WORKGROUP_HIDDEN"];
                    // A workgroup is kept only when its label differs from the DmrWorkgroups
                    // row-zero name and DSDBM_WORKGROUP_HIDDEN is 0. Any non-zero hidden value
                    // excludes it.
                    predicate = rec =>
                        labelField.ValueString[rec] != TierSupport.gobjLocalTier.DmrWorkgroups.DimensionNameRowZero(provider)
                        && workgroupHiddenField.ValueLong[rec] == 0;
                    break;
            }
            var networkIdField = rawItem.Fields[networkIdFieldName];
            // The query is lazy and runs inside AddRange. By then labelField, networkIdField and
            // the predicate are all bound to this item.
            var labels = from record in rawItem.RecordNumbers
                         where networkIdField.ValueLong[record] == networkId && predicate(record)
                         select labelField.ValueString[record];
            comboItems.AddRange(labels);
        }
        #endregion

        #region Logic

        /// <summary>
        /// True when the row's 3-way type takes per-position values: workgroup, zone or trunked
        /// network. EMPTY, KEYPAD_LOCK and any other value give false.
        /// </summary>
        public bool CanAssignValueToPosition(Iprovider provider, int recordNumber)
        {
            var threeWayAssignmentType =
                (iohp_portable3WayAssignment_t)
                provider.Items[2009].Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED"].ValueLong[recordNumber];
            return threeWayAssignmentType == iohp_portable3WayAssignment_t.WORKGROUP ||
                   threeWayAssignmentType == iohp_portable3WayAssignment_t.ZONE ||
                   threeWayAssignmentType == iohp_portable3WayAssignment_t.TRUNKED_NETWORK;
        }

        /// <summary>
        /// Reloads item 2008 for newNetworkId and then refreshes the grid with UIID
        /// DSDBM_16_WAY_OPTION_TRUNKED, so the grid shows the reloaded rows. The method is virtual
        /// and can be overridden.
        /// </summary>
        public virtual void OnChangeTrunkedNetworkAndRefresh(Itier tier, int newNetworkId)
        {
            OnChangeTrunkedNetwork(tier.CurrentProvider, newNetworkId);
            tier.Messenger.RefreshGridByUIID("DSDBM_16_WAY_OPTION_TRUNKED");
        }

        /// <summary>
        /// Replaces the whole content of item 2008 with the item 218 rows whose record type is
        /// TRUNKED and whose network ID is newNetworkId, passing the "_TRUNKED" suffix to the copy.
        /// Edits made in item 2008 and not yet saved with Persist16WayToRaw are discarded by the
        /// EmptyItem call.
        /// </summary>
        public void OnChangeTrunkedNetwork(Iprovider provider, int newNetworkId)
        {
            var portableRaw = provider.Items[218];
            var sixteenWayItem = provider.Items[2008];
            sixteenWayItem.EmptyItem(true);
            portableRaw.CopyToItemByFilter(sixteenWayItem, new[] { "DSDBM_16_WAY_RECORD_TYPE", "DSDBM_MPT_DMR_16_WAY_NETWORK_ID" },
                new object[] { iohp_portableSelectorSettings_t.TRUNKED, newNetworkId }, "_TRUNKED");
        }

        /// <summary>
        /// Runs when the selector form is confirmed. It rejects three combinations, each with its
        /// own message: both selectors on workgroups, both on zones, and the 16-way filtered list
        /// with the 3-way on zones or workgroups. Only when all three checks pass does it save item
        /// 2008 back to item 218 and return true. Record 1 of item 2009 stands for every network
        /// here.
        /// </summary>
        public bool OnFormValidation(Itier tier)
        {
            var trunkedSelectorSettings = tier.CurrentProvider.Items[2009];
            int threewayAssignment = trunkedSelectorSettings.Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED"].ValueLong[1];
            int sixteenwayAssignment = trunkedSelectorSettings.Fields["DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED"].ValueLong[1];

            if (threewayAssignment == (int)iohp_portable3WayAssignment_t.WORKGROUP &&
                sixteenwayAssignment == (int)iohp_portable16WayAssignment_t.DMR_WORKGROUPS)
            {
                tier.Messenger.MsgBox(Resources.BothSelectorsCannotBeSetToWorkgroups, MsgBoxStyle.Exclamation);
                return false;
            }

            if (threewayAssignment == (int)iohp_portable3WayAssignment_t.ZONE &&
                sixteenwayAssignment == (int)iohp_portable16WayAssignment_t.DMR_ZONES)
            {
                tier.Messenger.MsgBox(Resources.BothSelectorsCannotBeSetToZones, MsgBoxStyle.Exclamation);
                return false;
            }

            // The filtered list counts as using both zones and workgroups (see UsingZones and
            // UsingWorkgroups), so it clashes with either 3-way choice.
            if ((threewayAssignment == (int)iohp_portable3WayAssignment_t.ZONE ||
                 threewayAssignment == (int)iohp_portable3WayAssignment_t.WORKGROUP) &&
                sixteenwayAssignment == (int)iohp_portable16WayAssignment_t.DMR_16WAY_FILTERED_LIST)
            {
                tier.Messenger.MsgBox(Resources.SixteenWaySelectorCannotBeZonesAndWorkgroupsIfThreeWaySelectorZonesOrWorkgroups, MsgBoxStyle.Exclamation);
                return false;
            }

            // Saving comes after every check, so a rejected form leaves item 218 as it was.
            Persist16WayToRaw(tier.CurrentProvider);
            return true;
        }

        /// <summary>
        /// Saves the working copy. It deletes item 218's TRUNKED rows for the current network, then
        /// copies every row of item 2008 back in. The network ID comes from TrunkedNetworks, so it
        /// must be the network that item 2008 was last loaded for by OnChangeTrunkedNetwork.
        /// Otherwise the rows of a different network would be replaced.
        /// </summary>
        public void Persist16WayToRaw(Iprovider provider)
        {
            var sixteenWayItem = provider.Items[2008];
            var portableRaw = provider.Items[218];
            int selectedNetworkId = TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkId(provider);
            portableRaw.EmptyItemByFilter(new[] { "DSDBM_16_WAY_RECORD_TYPE", "DSDBM_MPT_DMR_16_WAY_NETWORK_ID" },
                new object[] { iohp_portableSelectorSettings_t.TRUNKED, selectedNetworkId });
            sixteenWayItem.CopyToItem(portableRaw, "_TRUNKED");
        }

        /// <summary>
        /// Sets up selectors for a network that has just been added. It finds the network's row in
        /// item 2009 by DSDBM_MPT_DMR_NETWORK_ID_TRUNKED. If that is not row 1, the row takes row
        /// 1's assignment types and operations, so every network shares them. It then fills the
        /// row's 3-way values, adds the network's 16-way rows to item 218, and applies the 16-way
        /// type to them.
        /// </summary>
        public void OnPostAddNetwork(Itier tier, int mptNetworkId)
        {
            var trunkedSelectorSettings = tier.CurrentProvider.Items[2009];
            int position =
                trunkedSelectorSettings.FindMatch("DSDBM_MPT_DMR_NETWORK_ID_TRUNKED", mptNetworkId);

            if (position != 1)
            {
                trunkedSelectorSettings.Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED"].ValueLong[position] =
                    trunkedSelectorSettings.Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED"].ValueLong[1];
                trunkedSelectorSettings.Fields["DSDBM_3WAY_SELECTOR_OPERATION_TRUNKED"].ValueLong[position] =
                    trunkedSelectorSettings.Fields["DSDBM_3WAY_SELECTOR_OPERATION_TRUNKED"].ValueLong[1];
                trunkedSelectorSettings.Fields["DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED"].ValueLong[position] =
                    trunkedSelectorSettings.Fields["DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED"].ValueLong[1];
                trunkedSelectorSettings.Fields["DSDBM_16WAY_SELECTOR_OPERATION_TRUNKED"].ValueLong[position] =
                    trunkedSelectorSettings.Fields["DSDBM_16WAY_SELECTOR_OPERATION_TRUNKED"].ValueLong[1];
            }

            var threeWayAssignmentType =
                (iohp_portable3WayAssignment_t)
                trunkedSelectorSettings.Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED"].ValueLong[position];

            // position is used as the record number in Update3WayAssignmentType, which reads the
            // network ID from item 106 at that record. Item 106 must therefore hold the new
            // network at the same record.
            Update3WayAssignmentType(tier.CurrentProvider, position, threeWayAssignmentType);
            // The 16-way rows must exist before OnChange16WayAssignmentType runs, because
            // Assign16WayValues writes into the rows it finds for this network.
            Create16WayRecordsForNetwork(tier, mptNetworkId);
            var sixteenWayAssignmentType =
                (iohp_portable16WayAssignment_t)
                trunkedSelectorSettings.Fields["DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED"].ValueLong[position];
            OnChange16WayAssignmentType(tier, position, sixteenWayAssignmentType);
        }

        /// <summary>
        /// Appends one item 218 record per 16-way position, numbered 1 up to item 2008's
        /// MaxRecords, each with record type 1 and the given network ID. With MaxRecords 16 it adds
        /// positions 1 to 16. Option values are left for the assignment methods to fill.
        /// </summary>
        private void Create16WayRecordsForNetwork(Itier tier, int mptNetworkId)
        {
            var portableRaw = tier.CurrentProvider.Items[218];
            for (var i = 1; i <= tier.CurrentProvider.Items[2008].MaxRecords; i++)
            {
                var position = portableRaw.AddRecord();
                portableRaw.Fields["DSDBM_MPT_DMR_16_WAY_NETWORK_ID"].ValueLong[position] = mptNetworkId;
                portableRaw.Fields["DSDBM_16_WAY_POSITION"].ValueLong[position] = i;
                portableRaw.Fields["DSDBM_16_WAY_RECORD_TYPE"].ValueLong[position] = 1;
            }
        }

        /// <summary>
        /// Validates a new 16-way type and applies it to all networks. Checks run in order:
        /// workgroup-UI compatibility, the data each type needs on every network, then, when
        /// manuallyValidating, confirmation if zones or workgroups stop being used. A failure shows
        /// a message, or a refused confirmation, and returns false before anything is written. On
        /// success each item 2009 row gets new values and the new type, and item 2008 is reloaded
        /// for the current network.
        /// </summary>
        public bool OnChange16WayAssignmentType(Itier tier, iohp_portable16WayAssignment_t newAssignment,
            bool manuallyValidating)
        {
            var selectorSettings = tier.CurrentProvider.Items[2009];
            var networks = tier.CurrentProvider.Items[106];

            // Zones, workgroups, the filtered list and my-workgroups need the workgroup UI turned
            // on. Preset calls need it turned off. See the type lists near the end of the class.
            if (!TierSupport.gobjLocalTier.TrunkedUserInterface.UseWorkgroupUI(tier.CurrentProvider) && this.SixteenWaySelectorTypesRequiringUseWorkgroupUI.Contains(newAssignment))
            {
                tier.Messenger.MsgBox(Resources.UseWorkgroupUiRequiredFor16WaySelector, MsgBoxStyle.Exclamation);
                return false;
            }

            if (TierSupport.gobjLocalTier.TrunkedUserInterface.UseWorkgroupUI(tier.CurrentProvider) && this.SixteenWaySelectorTypesNotAllowedWithUseWorkgroupUI.Contains(newAssignment))
            {
                tier.Messenger.MsgBox(Resources.UseWorkgroupUiMustBeDisabledFor16WaySelector, MsgBoxStyle.Exclamation);
                return false;
            }

            switch (newAssignment)
            {
                case iohp_portable16WayAssignment_t.PRESET_CALL:
                    {
                        var dsdbm127 = tier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbm_trunked_preset_calls];
                        // Every network in item 106 needs at least one preset call carrying its
                        // ID. One network without any blocks the change for all of them.
                        foreach (var networkRow in networks.RecordNumbers)
                        {
                            int networkId =
                                networks.Fields["DSDBM_MPT_NETWORK_IDTRACKER"].ValueLong[networkRow];
                            if (dsdbm127.CountMatchesLong("DSDBM_MPT_PRESET_CALL_NETWORK_ID", networkId) == 0)
                            {
                                tier.Messenger.MsgBox(Resources.CannotSet16WaySelectorToPresetCallAsAtLeastOneNetworkHasNoPresetCalls, MsgBoxStyle.Exclamation);
                                return false;
                            }
                        }
                        break;
                    }
                case iohp_portable16WayAssignment_t.DMR_16WAY_FILTERED_LIST:
                    {
                        // The matrix must report assignments on every network. Otherwise the
                        // filtered list would have nothing to offer on some network.
                        bool allHaveZonesPlusWorkgroups =
                            TierSupport.gobjLocalTier.Matrix.DoAssignmentsExistOnAllNetworks(tier.CurrentProvider);

                        if (!allHaveZonesPlusWorkgroups)
                        {
                            tier.Messenger.MsgBox(Resources.CannotSet16WaySelectorToZonesAndWorkgroupsAsAtLeastOneNetworkHasNoAssignments, MsgBoxStyle.Exclamation);
                            return false;
                        }
                        break;
                    }
                case iohp_portable16WayAssignment_t.DMR_WORKGROUPS:
                    {
                        var workgroups = tier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbm_trunked_workgroup_table_update];
                        foreach (var networkRow in networks.RecordNumbers)
                        {
                            int networkId =
                                networks.Fields["DSDBM_MPT_NETWORK_IDTRACKER"].ValueLong[networkRow];
                            // A network passes when some workgroup row has its network ID and
                            // DSDBM_WORKGROUP_HIDDEN equal to DISABLED. The first network failing
                            // this stops the change.
                            if (!workgroups.FindMatches(new[] { "DSDBM_WORKGROUPS_NETWORK_ID", "DSDBM_WORKGROUP_HIDDEN" }, new object[] { networkId, dsdbm_enable_t.DISABLED }).Any())
                            {
                                tier.Messenger.MsgBox(Resources.CannotSet16WaySelectorToWorkgroupsAsAtLeastOneNetworkHasNoVisibleWorkgroups, MsgBoxStyle.Exclamation);
                                return false;
                            }
                        }
                        break;
                    }
            }

            // Confirmation comes after the data checks, so the user is asked only about a change
            // that can actually be applied.
            if (manuallyValidating && !OnChangeUsingZonesOrWorkgroups(tier, newAssignment))
            {
                return false;
            }

            // Each item 2009 record number is also used as the network's record number in item
            // 106. The values are written first, then the type field of the same row.
            foreach (var recordNumber in selectorSettings.RecordNumbers)
            {
                this.OnChange16WayAssignmentType(tier, recordNumber, newAssignment);
                selectorSettings.Fields["DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED"].ValueLong[recordNumber] =
                    (int)newAssignment;
            }

            // Reloading item 2008 for the current network makes the grid show the values just
            // written to item 218. Without it, the working copy would still hold the old values.
            OnChangeTrunkedNetworkAndRefresh(tier,
                TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkId(tier.CurrentProvider));
            return true;
        }

        /// <summary>
        /// Applies a type to one network using the raw tables, with useVirtualItems false.
        /// OnPostAddNetwork, OnChangeToAutoAssignFirst16 and the loop above all call it.
        /// </summary>
        public virtual void OnChange16WayAssignmentType(Itier tier, int networkRecordNumber,
            iohp_portable16WayAssignment_t newAssignment)
        {
            OnChange16WayAssignmentType(tier, networkRecordNumber, newAssignment, false);
        }

        /// <summary>
        /// Predicts zone and workgroup use after the 16-way change by pairing newAssignment with
        /// the current 3-way type from record 1. OnUsingZonesOrWorkgroupsChanging then decides
        /// whether to go ahead.
        /// </summary>
        private bool OnChangeUsingZonesOrWorkgroups(Itier tier, iohp_portable16WayAssignment_t newAssignment)
        {
            bool willUseZones = this.UsingZones(this.Get3WayAssignmentType(tier.CurrentProvider), newAssignment);
            bool willUseWorkgroups = this.UsingWorkgroups(this.Get3WayAssignmentType(tier.CurrentProvider), newAssignment);
            return this.OnUsingZonesOrWorkgroupsChanging(tier, willUseZones, willUseWorkgroups);
        }

        /// <summary>
        /// Mirror of the 16-way overload: pairs the new 3-way type with the current 16-way type.
        /// </summary>
        private bool OnChangeUsingZonesOrWorkgroups(Itier tier, iohp_portable3WayAssignment_t newAssignment)
        {
            bool willUseZones = this.UsingZones(newAssignment, this.Get16WayAssignmentType(tier.CurrentProvider));
            bool willUseWorkgroups = this.UsingWorkgroups(newAssignment, this.Get16WayAssignmentType(tier.CurrentProvider));
            return this.OnUsingZonesOrWorkgroupsChanging(tier, willUseZones, willUseWorkgroups);
        }

        /// <summary>
        /// Returns false only when the change stops using zones or workgroups and the user answers
        /// No. Starting to use them, or keeping the same use, needs no confirmation. Example: 3-way
        /// ZONE with 16-way EMPTY uses zones now. Changing the 3-way to EMPTY gives newUsingZones
        /// false, so isStopUsingZones is true and the user is asked about start-up workgroup
        /// subscriptions.
        /// </summary>
        private bool OnUsingZonesOrWorkgroupsChanging(Itier tier, bool newUsingZones, bool newUsingWorkgroups)
        {
            Iprovider provider = tier.CurrentProvider;
            bool isStopUsingZones = this.UsingZones(provider) && !newUsingZones;
            bool isStopUsingWorkgroups = this.UsingWorkgroups(provider) && !newUsingWorkgroups;
            if (isStopUsingZones || isStopUsingWorkgroups)
            {
                string message = Resources.ThisChangeWillRequireYouToConfigureTheStartUpWorkgroupSubscriptions;
                if (tier.Messenger.MsgBox(message, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.No)
                {
                    return false;
                }
                else
                {
                    return true;
                }
            }
            return true;
        }

        /// <summary>
        /// Builds and writes the 16-way values of one network. The candidate list is built first,
        /// except for the filtered list, which Assign16WayTalkgroups builds itself. EMPTY blanks
        /// both columns. The list types fill the option column and blank the zone filter. Preset
        /// calls and the filtered list also enable both PTT press call setup fields, and preset
        /// calls set the idle display to preset calls.
        /// </summary>
        public virtual void OnChange16WayAssignmentType(Itier tier, int networkRecordNumber,
            iohp_portable16WayAssignment_t newAssignment, bool useVirtualItems)
        {
            List<string> comboItems = new List<string>();
            if (newAssignment != iohp_portable16WayAssignment_t.DMR_16WAY_FILTERED_LIST)
            {
                // recordNumber is -1 here. Only the filtered-list case reads it, and that case is
                // excluded by the test above.
                this.Get16WayComboItems(tier.CurrentProvider, -1, networkRecordNumber, comboItems, newAssignment, useVirtualItems);
            }
            int networkId = tier.CurrentProvider.Items[106].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].ValueLong[networkRecordNumber];
            switch (newAssignment)
            {
                case iohp_portable16WayAssignment_t.EMPTY:
                    this.Assign16WayValues(tier.CurrentProvider, networkRecordNumber, null, null);
                    break;
                case iohp_portable16WayAssignment_t.PRESET_CALL:
                    // A network with no preset calls gets a new preset call record carrying this
                    // network's ID. Its label, as AddRecord leaves it, becomes the only candidate,
                    // and the user is told that a preset call was added.
                    if (comboItems.Count == 0)
                    {
                        var dsdbm127 = tier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbm_trunked_preset_calls];
                        var newRow = dsdbm127.AddRecord();                    
                        dsdbm127.Fields["DSDBM_MPT_PRESET_CALL_NETWORK_ID"].ValueLong[newRow] = networkId;
                        comboItems.Add(dsdbm127.Fields["DSDBM_MPT_PRESET_CALL_LABEL"].ValueString[newRow]);
                        tier.Messenger.MsgBox(Resources.APresetCallHasBeenAddedForTheNewNetwork, MsgBoxStyle.Information);
                    }
                    // With a null zone list, Assign16WayValueFromCollection writes an empty zone
                    // filter for every position.
                    this.Assign16WayValues(tier.CurrentProvider, networkRecordNumber, null, comboItems);
                    this.ChangePttPressCallSetupValues(tier.CurrentProvider, dsdbm_enable_t.ENABLED);
                    this.ChangeIdleDisplayMode(tier.CurrentProvider,
                        uichwm_mptIdleDisplay_t.PRESET_CALLS);
                    break;
                case iohp_portable16WayAssignment_t.DMR_WORKGROUPS:
                case iohp_portable16WayAssignment_t.DMR_ZONES:
                    this.Assign16WayValues(tier.CurrentProvider, networkRecordNumber, null, comboItems);
                    break;
                case iohp_portable16WayAssignment_t.DMR_16WAY_FILTERED_LIST:
                    this.Assign16WayTalkgroups(tier, networkRecordNumber, networkId, useVirtualItems);
                    this.ChangePttPressCallSetupValues(tier.CurrentProvider, dsdbm_enable_t.ENABLED);
                    break;
                case iohp_portable16WayAssignment_t.DMR_MY_WORKGROUPS_LIST:
                    this.Assign16WayValues(tier.CurrentProvider, networkRecordNumber, null, comboItems);
                    break;
            }
        }

        private void ChangePttPressCallSetupValues(Iprovider provider, dsdbm_enable_t newState)
        {
            provider.Items[(int)dsdbm_items_main.dsdbm_portable_ui_config_data].Fields["PTTPressCallSetup1"].
                                        ValueLong[1] = (int)newState;
            provider.Items[(int)dsdbm_items_main.dsdbm_portable_ui_config_data].Fields["PTTPressCallSetup2"].
                ValueLong[1] = (int)newState;
        }

        private void ChangeIdleDisplayMode(Iprovider provider, uichwm_mptIdleDisplay_t newVaue)
        {
            provider.Items[(int)dsdbm_items_main.dsdbm_mpt_display_mode].Fields["DSDBM_MPT_IDLE_DISPLAY"].
                ValueLong[1] = (int)newVaue;
        }

        /// <summary>
        /// Fills one network's 16-way rows for the filtered list. When the matrix has zones, every
        /// position's filter is the first zone and the options are that zone's workgroups in order.
        /// Example: zones [North, South] with North holding [W1, W2] give filter North everywhere
        /// and options W1, W2, W2 and so on. With no zones, the last record of the workgroup table
        /// and of the zones table are used, whatever their network.
        /// </summary>
        private void Assign16WayTalkgroups(Itier tier, int networkRecordNumber, int networkId, bool useVirtualItems)
        {
            var zoneNames =
                TierSupport.gobjLocalTier.Matrix.GetZonesWithAssignmentsForNetwork(tier.CurrentProvider, networkId, true,
                    useVirtualItems, true);
            if (zoneNames.Any())
            {
                var firstZoneName = zoneNames.First();
                var workgroups =
                    TierSupport.gobjLocalTier.Matrix.GetWorkgroupsWithAssignmentsForZone(tier.CurrentProvider, networkId,
                        firstZoneName, true, useVirtualItems, false).ToList();
                this.Assign16WayValues(tier.CurrentProvider, networkRecordNumber, new List<string> { firstZoneName }, workgroups);
            }
            else
            {
                var vwkItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbm_trunked_workgroup_table_update];
                // RecordCount is used as a record number, so this reads the last workgroup record.
                // The zone lookup below does the same.
                var workgroupName = vwkItem.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].ValueString[vwkItem.RecordCount];
                var vzeItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.rcg_dmr_zones];
                var zoneName = vzeItem.Fields["DSDBM_VIRTUAL_MATRIX_ZONE_NAME"].ValueString[vzeItem.RecordCount];
                this.Assign16WayValues(tier.CurrentProvider, networkRecordNumber, new List<string> { zoneName },
                    new List<string> { workgroupName });
            }
        }

        /// <summary>
        /// Writes option and zone filter values into item 218 for every 16-way position of one
        /// network. It finds the network's TRUNKED rows in item 218 and walks indexes 0 to item
        /// 2008's MaxRecords minus 1. The network must already have at least that many rows, as
        /// Create16WayRecordsForNetwork makes. Index i pairs the i-th row returned by FindMatches
        /// with list item i.
        /// </summary>
        public virtual void Assign16WayValues(Iprovider provider, int networkRecordNumber,
            List<string> zoneNameComboValues, List<string> optionComboValues)
        {
            var networks = provider.Items[106];
            var networkId = networks.Fields["DSDBM_MPT_NETWORK_IDTRACKER"].ValueLong[networkRecordNumber];
            var sixteenWayItem = provider.Items[218];
            var recordNumbers =
                sixteenWayItem.FindMatches(new[] { "DSDBM_16_WAY_RECORD_TYPE", "DSDBM_MPT_DMR_16_WAY_NETWORK_ID" },
                    new object[] { iohp_portableSelectorSettings_t.TRUNKED, networkId });

            for (int networkIndex = 0;
                networkIndex <= provider.Items[2008].MaxRecords - 1;
                networkIndex++)
            {
                Assign16WayValueFromCollection(sixteenWayItem, "DSDBM_16_WAY_OPTION_TRUNKED", recordNumbers, networkIndex,
                    optionComboValues);
                Assign16WayValueFromCollection(sixteenWayItem, "DSDBM_16_WAY_OPTION_FILTER_TRUNKED", recordNumbers, networkIndex,
                    zoneNameComboValues);
            }
        }

        /// <summary>
        /// Picks the value for one position. A null or empty list writes an empty string. An index
        /// past the end repeats the last value. Otherwise the value at that index is used. Example:
        /// values [A, B, C] over 16 positions give A, B and C, then C for positions 4 to 16.
        /// </summary>
        private void Assign16WayValueFromCollection(IdbItem raw16WayItem, string fieldName, int[] recordNumbers, int index, List<string> comboValues)
        {
            if (comboValues == null || !comboValues.Any())
            {
                raw16WayItem.Fields[fieldName].ValueString[recordNumbers[index]] = string.Empty;
            }
            else if (index >= comboValues.Count)
            {
                raw16WayItem.Fields[fieldName].ValueString[recordNumbers[index]] = comboValues.Last();
            }
            else
            {
                raw16WayItem.Fields[fieldName].ValueString[recordNumbers[index]] = comboValues[index];
            }
        }

        /// <summary>
        /// Validates a new 3-way type and applies it to every network. The workgroup-UI check comes
        /// first, then the confirmations for moving to or from keypad lock, then, when
        /// manuallyValidating, the zone and workgroup confirmation. Any refusal returns false
        /// before anything is written. Keypad lock is mirrored into the conventional selector
        /// settings (sw225) before the new type reaches item 2009.
        /// </summary>
        public bool OnChange3WayAssignmentType(Itier tier, iohp_portable3WayAssignment_t newAssignment,
            bool manuallyValidating)
        {
            string confirmation = null;
            var sw225 = tier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbm_portable_selector_settings_for_trunked];
            var trunkedSelectorSettings = tier.CurrentProvider.Items[2009];

            if (!TierSupport.gobjLocalTier.TrunkedUserInterface.UseWorkgroupUI(tier.CurrentProvider) && this.ThreeWaySelectorTypesRequiringUseWorkgroupUI.Contains(newAssignment))
            {
                tier.Messenger.MsgBox(Resources.UseWorkgroupUiRequiredFor3WaySelector, MsgBoxStyle.Exclamation);
                return false;
            }

            // The old type comes from record 1 of item 2009, which the change methods keep equal
            // across rows.
            iohp_portable3WayAssignment_t oldAssignment =
                (iohp_portable3WayAssignment_t)
                    trunkedSelectorSettings.Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED"].ValueLong[1];

            if (this.ChangingToKeypadLockAction(oldAssignment, newAssignment))
            {
                // Keypad lock cannot be assigned while KeySettings reports the key lock as on. The
                // user is told why and nothing changes.
                if (TierSupport.gobjLocalTier.KeySettings.IsKeyLockOn(tier))
                {
                    confirmation =
                        Resources
                            .CannotAssignThe3WaySelectorToKeypadLockAsTheLeftSelectionKeyIsSetToLockunlockKeypadOrKeypadLockViaRs;
                    tier.Messenger.MsgBox(confirmation, MsgBoxStyle.Exclamation);
                    return false;
                }
                else
                {
                    // Environment.NewLine is passed as the format argument, so the resource text
                    // controls where the line breaks go.
                    confirmation = string.Format(
                        Resources.ThisWillForceConventional3WaySelectorToKeypadLock,
                        Environment.NewLine);
                    if (tier.Messenger.MsgBox(confirmation, MsgBoxStyle.YesNo | MsgBoxStyle.Information) ==
                        MsgBoxResult.No)
                    {
                        return false;
                    }
                }
            }

            if (this.ChangingFromKeypadLockAction(oldAssignment, newAssignment))
            {
                confirmation = string.Format(
                    Resources.ThisWillRemoveKeypadLockFromConventional3WaySelector,
                    Environment.NewLine);
                if (tier.Messenger.MsgBox(confirmation, MsgBoxStyle.YesNo | MsgBoxStyle.Information) ==
                    MsgBoxResult.No)
                {
                    return false;
                }
            }

            if (manuallyValidating && !OnChangeUsingZonesOrWorkgroups(tier, newAssignment))
            {
                return false;
            }

            // Choosing keypad lock sets both the plain and the _VIRTUAL conventional 3-way
            // assignment to KEYPAD_LOCK, and sets the 3-way key type to CONVENTIONAL.
            if (newAssignment == iohp_portable3WayAssignment_t.KEYPAD_LOCK)
            {
                sw225.Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL"].ValueLong[1] =
                    (int)iohp_portable3WayAssignment_t.KEYPAD_LOCK;
                sw225.Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT"].ValueLong[1] =
                    (int)iohp_portable3WayAssignment_t.KEYPAD_LOCK;
                tier.CurrentProvider.Field("DSDBM_3WAY_KEYTYPE").ValueLong[1] =
                    (int)dsdbm_3WayKeyType_t.CONVENTIONAL;
            }

            // This runs before Update3WayAssignmentTypes writes the new type, so it still reads
            // the old type. When keypad lock is being left, the conventional 3-way fields are
            // reset to EMPTY. Moving this after the update would make it test the new type
            // instead.
            if (trunkedSelectorSettings.Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED"].ValueLong[1] ==
                (int)iohp_portable3WayAssignment_t.KEYPAD_LOCK)
            {
                sw225.Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL"].ValueLong[1] =
                    (int)iohp_portable3WayAssignment_t.EMPTY;
                sw225.Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT"].ValueLong[1] =
                    (int)iohp_portable3WayAssignment_t.EMPTY;
            }

            // Only at this point are the new values and type written to every item 2009 row.
            Update3WayAssignmentTypes(tier.CurrentProvider, newAssignment);
            return true;
        }

        /// <summary>
        /// Copies the operation just set on recordNumber to every row of item 2009, so all networks
        /// share one 3-way operation.
        /// </summary>
        public void On3WaySelectorOperationChanged(Iprovider provider, int recordNumber)
        {
            var trunkedSelectorSettings = provider.Items[2009];
            var operationField = trunkedSelectorSettings.Fields["DSDBM_3WAY_SELECTOR_OPERATION_TRUNKED"];
            var changedOperation = (iohp_portableSelectorOperation_t)operationField.ValueLong[recordNumber];
            foreach (var rowNumber in trunkedSelectorSettings.RecordNumbers)
            {
                operationField.ValueLong[rowNumber] = (int)changedOperation;
            }
        }

        /// <summary>
        /// Same as the 3-way version, for the 16-way operation field.
        /// </summary>
        public void On16WaySelectorOperationChanged(Iprovider provider, int recordNumber)
        {
            var trunkedSelectorSettings = provider.Items[2009];
            var operationField = trunkedSelectorSettings.Fields["DSDBM_16WAY_SELECTOR_OPERATION_TRUNKED"];
            var changedOperation = (iohp_portableSelectorOperation_t)operationField.ValueLong[recordNumber];
            foreach (var rowNumber in trunkedSelectorSettings.RecordNumbers)
            {
                operationField.ValueLong[rowNumber] = (int)changedOperation;
            }
        }

        /// <summary>
        /// For older data, takes the rows of the trunked selector settings item whose settings type
        /// is TRUNKED and copies the first row's 16-way and 3-way operations to the rest. With no
        /// such rows it returns at once. With one row, nothing is copied.
        /// </summary>
        public void MakeSelectorOperationTheSameAcrossNetworksOnBackwardsCompatibility(Iprovider destProvider)
        {
            var trunkedSelectorSettings = destProvider.Items[(int)dsdbm_items_main.dsdbm_portable_selector_settings_for_trunked];

            var sixteenWaySelectorOperation = trunkedSelectorSettings.Fields["DSDBM_16WAY_SELECTOR_OPERATION"];
            var threeWaySelectorOperation = trunkedSelectorSettings.Fields["DSDBM_3WAY_SELECTOR_OPERATION"];
            var settingsTypeField = trunkedSelectorSettings.Fields["DSDBM_SELECTOR_SETTINGS_TYPE"];

            var trunkedSelectorSettingRows = from record in trunkedSelectorSettings.RecordNumbers
                                             select new
                                             {
                                                 record,
                                                 settingsType = (iohp_portableSelectorSettings_t)settingsTypeField.ValueLong[record]
                                             };

            // trunkedRows is a deferred query, so Any, First and Skip each evaluate it again. The
            // loop writes only operation fields, so the set of rows it selects does not change in
            // the meantime.
            var trunkedRows = from a in trunkedSelectorSettingRows
                              where a.settingsType == iohp_portableSelectorSettings_t.TRUNKED
                              select a.record;
            if (!trunkedRows.Any())
            {
                return;
            }

            var firstTrunkedRow = trunkedRows.First();
            iohp_portableSelectorOperation_t masterOperation = (iohp_portableSelectorOperation_t)sixteenWaySelectorOperation.ValueLong[firstTrunkedRow];
            iohp_portableSelectorOperation_t masterThreeWayOperation = (iohp_portableSelectorOperation_t)threeWaySelectorOperation.ValueLong[firstTrunkedRow];
            foreach (int row in trunkedRows.Skip(1))
            {
                sixteenWaySelectorOperation.ValueLong[row] = (int)masterOperation;
                threeWaySelectorOperation.ValueLong[row] = (int)masterThreeWayOperation;
            }
        }

        /// <summary>
        /// Called after the 3-way type has changed, with oldValue as its previous type. If zones
        /// are used now, or were used with oldValue and the current 16-way type, the start-up zone
        /// is updated for the rows of item 120. Workgroups are checked and updated separately in
        /// the same way. Nothing happens unless item 220 exists.
        /// </summary>
        public void UpdateStartupZoneAndWorkgroupAfter3WayChanged(Iprovider provider,
            iohp_portable3WayAssignment_t oldValue)
        {
            if (provider.Items.Exists(220))
            {
                var trunkedNetworks = provider.Items[120];
                var trunkedNetworkRows = trunkedNetworks.RecordNumbers;
                bool isUsingZones = this.UsingZones(provider);
                bool isUsedToUseZones = this.UsingZones(oldValue, Get16WayAssignmentType(provider));
                if (isUsingZones || isUsedToUseZones)
                {
                    TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.UpdateStartupZone(provider, trunkedNetworkRows);
                }

                bool isUsingWorkgroups = this.UsingWorkgroups(provider);
                bool isUsedToUseWorkgroups = this.UsingWorkgroups(oldValue, Get16WayAssignmentType(provider));
                if (isUsingWorkgroups || isUsedToUseWorkgroups)
                {
                    TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.UpdateStartupWorkgroup(provider, trunkedNetworkRows);
                }
            }

        }

        /// <summary>
        /// Counterpart for a 16-way change. Here oldValue is paired with the current 3-way type to
        /// tell whether zones or workgroups were in use before.
        /// </summary>
        public void UpdateStartupZoneAndWorkgroupAfter16WayChanged(Iprovider provider,
            iohp_portable16WayAssignment_t oldValue)
        {
            if (provider.Items.Exists(220))
            {
                var trunkedNetworks = provider.Items[120];
                var trunkedNetworkRows = trunkedNetworks.RecordNumbers;
                bool isUsingZones = this.UsingZones(provider);
                bool isUsedToUseZones = this.UsingZones(this.Get3WayAssignmentType(provider), oldValue);
                if (isUsingZones || isUsedToUseZones)
                {
                    TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.UpdateStartupZone(provider, trunkedNetworkRows);
                }

                bool isUsingWorkgroups = this.UsingWorkgroups(provider);
                bool isUsedToUseWorkgroups = this.UsingWorkgroups(this.Get3WayAssignmentType(provider), oldValue);
                if (isUsingWorkgroups || isUsedToUseWorkgroups)
                {
                    TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.UpdateStartupWorkgroup(provider, trunkedNetworkRows);
                }
            }
            
        }

        /// <summary>
        /// Applies one 3-way type to every item 2009 row, writing the row's values first and then
        /// its type field. For TRUNKED_NETWORK, rows other than 1 copy row 1's values. Row 1 must
        /// therefore be handled before them for the copies to carry the new values.
        /// </summary>
        public void Update3WayAssignmentTypes(Iprovider provider, iohp_portable3WayAssignment_t newAssignment)
        {
            var trunkedSelectorSettings = provider.Items[2009];
            foreach (var recordNumber in trunkedSelectorSettings.RecordNumbers)
            {
                this.Update3WayAssignmentType(provider, recordNumber, newAssignment);
                trunkedSelectorSettings.Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED"].ValueLong[recordNumber] =
                    (int)newAssignment;
            }
        }

        /// <summary>
        /// Fills one row's three 3-way values for newAssignment, without writing the type field.
        /// EMPTY and KEYPAD_LOCK blank all three. Zones and workgroups take the first three
        /// candidates of the row's network. For TRUNKED_NETWORK, row 1 takes the first three
        /// networks and every other row copies row 1, so all networks switch among the same three.
        /// Any other type writes nothing.
        /// </summary>
        public void Update3WayAssignmentType(Iprovider provider, int recordNumber,
            iohp_portable3WayAssignment_t newAssignment)
        {
            List<string> comboItems = new List<string>();
            Get3WayComboItems(provider, comboItems, recordNumber, newAssignment);
            switch (newAssignment)
            {
                case iohp_portable3WayAssignment_t.EMPTY:
                    this.Assign3WayValues(provider, recordNumber, string.Empty, string.Empty, string.Empty);
                    break;
                case iohp_portable3WayAssignment_t.KEYPAD_LOCK:
                    this.Assign3WayValues(provider, recordNumber, string.Empty, string.Empty, string.Empty);
                    break;
                case iohp_portable3WayAssignment_t.ZONE:
                case iohp_portable3WayAssignment_t.WORKGROUP:
                    this.Assign3WayValues(provider, recordNumber, comboItems);
                    break;
                case iohp_portable3WayAssignment_t.TRUNKED_NETWORK:
                    if (recordNumber == 1)
                    {
                        this.Assign3WayValues(provider, recordNumber, comboItems);
                    }
                    else
                    {
                        var trunkedSelectorSettings = provider.Items[2009];
                        Assign3WayValues(provider, recordNumber,
                            trunkedSelectorSettings.Fields["DSDBM_3WAY_TRUNKED_VALUE_A"].ValueString[1],
                            trunkedSelectorSettings.Fields["DSDBM_3WAY_TRUNKED_VALUE_B"].ValueString[1],
                            trunkedSelectorSettings.Fields["DSDBM_3WAY_TRUNKED_VALUE_C"].ValueString[1]);
                    }
                    break;
                default:
                    return;
            }
        }

        /// <summary>
        /// Spreads a list over the three positions and repeats the last value when fewer than three
        /// are given: [X] gives X, X, X; [X, Y] gives X, Y, Y; [X, Y, Z, W] gives X, Y, Z. At least
        /// one value must be supplied, because ElementAt(0) throws on an empty sequence.
        /// </summary>
        private void Assign3WayValues(Iprovider provider, int recordNumber, IEnumerable<string> values)
        {
            string value = values.ElementAt(0);
            string value2 = value; string value3 = value;
            if (values.Count() > 1)
            {
                value2 = value3 = values.ElementAt(1);
            }
            if (values.Count() > 2)
            {
                value3 = values.ElementAt(2);
            }
            Assign3WayValues(provider, recordNumber, value, value2, value3);
        }

        /// <summary>
        /// Writes the three values to the A, B and C fields of the given item 2009 row.
        /// </summary>
        private void Assign3WayValues(Iprovider provider, int recordNumber, string value1, string value2, string value3)
        {
            var trunkedSelectorSettings = provider.Items[2009];
            trunkedSelectorSettings.Fields["DSDBM_3WAY_TRUNKED_VALUE_A"].ValueString[recordNumber] = value1;
            trunkedSelectorSettings.Fields["DSDBM_3WAY_TRUNKED_VALUE_B"].ValueString[recordNumber] = value2;
            trunkedSelectorSettings.Fields["DSDBM_3WAY_TRUNKED_VALUE_C"].ValueString[recordNumber] = value3;
        }

        /// <summary>
        /// Runs when one 3-way value cell, the field named by uiid, is edited. For TRUNKED_NETWORK
        /// the new value goes into that field in rows 1 to item 106's RecordCount, so every
        /// network's row stays the same. Other types keep the edit on its own row. The method
        /// always returns true.
        /// </summary>
        public bool On3WaySelectorChange(Iprovider provider, int recordNumber, string uiid, string value)
        {
            var trunkedSelectorSettings = provider.Items[2009];
            var assignmentType =
                (iohp_portable3WayAssignment_t)
                trunkedSelectorSettings.Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED"].ValueLong[recordNumber];
            if (assignmentType == iohp_portable3WayAssignment_t.TRUNKED_NETWORK)
            {
                var mptNetworks = provider.Items[106];
                for (var i = 1; i <= mptNetworks.RecordCount; i++)
                    trunkedSelectorSettings.Fields[uiid].ValueString[i] = value;
            }
            return true;
        }

        /// <summary>
        /// Converts freshly read selector data into editable form. For each settings-type-1 row of
        /// item 220 it adds 1 to the network ID and to each of the three switch values, because the
        /// lookups treat those values as record numbers; a stored 0 becomes record 1. The values
        /// are then replaced by labels according to the 3-way type. Item 2009 is refilled from
        /// those rows, 16-way labels are resolved, and item 2008 is loaded. Nothing happens without
        /// item 2009 or a trunked network.
        /// </summary>
        public void PostReadProcessing(Iprovider provider)
        {
            if (!provider.Items.Exists(2009) || !TierSupport.gobjLocalTier.TrunkedNetworks.TrunkedNetworkExists(provider))
            {
                return;
            }

            var trunkedSelectorSettings = provider.Items[2009];
            var portableRaw = provider.Items[220];

            var settingRows = from record in portableRaw.RecordNumbers
                              where portableRaw.Fields["DSDBM_SELECTOR_SETTINGS_TYPE"].ValueLong[record] == 1
                              select record;

            foreach (var record in settingRows)
            {
                // No value here can be zero
                portableRaw.Fields["DSDBM_MPT_DMR_NETWORK_ID"].ValueLong[record] =
                    portableRaw.Fields["DSDBM_MPT_DMR_NETWORK_ID"].ValueLong[record] + 1;
                var switchValues = portableRaw.Fields["DSDBM_3WAY_SWITCH_VALUES"].ValueNumList[record];
                switchValues[0] = switchValues[0] + 1;
                switchValues[1] = switchValues[1] + 1;
                switchValues[2] = switchValues[2] + 1;

                // Keypad lock and EMPTY rows keep their switch values and get no labels here.
                var assignment = (iohp_portable3WayAssignment_t)portableRaw.Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT"].ValueLong[record];
                if (assignment == iohp_portable3WayAssignment_t.ZONE)
                {
                    PostReadProcess3WayZoneAssignment(provider, portableRaw, record);
                }
                else if (assignment == iohp_portable3WayAssignment_t.WORKGROUP)
                {
                    PostReadProcess3WayWorkgroupAssignment(provider, portableRaw, record);
                }
                else if (assignment == iohp_portable3WayAssignment_t.TRUNKED_NETWORK)
                {
                    PostReadProcess3WayNetworkAssignment(provider, portableRaw, record);
                }
            }

            // Item 2009 is emptied and refilled only from settings-type-1 rows, so it ends up with
            // one row per such row of item 220.
            trunkedSelectorSettings.EmptyItem(true);
            portableRaw.CopyToItemByFilterLong(trunkedSelectorSettings, "DSDBM_SELECTOR_SETTINGS_TYPE", 1, "_TRUNKED");

            // 16-way labels depend on the assignment type that Get16WayAssignmentType reads from
            // item 2009, so they are resolved only after item 2009 has been refilled.
            PostReadProcess16WayAssignments(provider);
            // Loads item 2008 for the network whose tracker is on record 1, so the 16-way grid
            // starts on the first network.
            OnChangeTrunkedNetwork(provider, provider.Items[(int)dsdbm_items_main.rcg_MPT_networks].Fields["DSDBM_MPT_NETWORK_IDTRACKER"].ValueLong[1]);
        }

        /// <summary>
        /// Turns switch values, used as record numbers in item 106, into those networks' trackers
        /// as strings. For example, switch values 1, 3, 3 give the trackers of network records 1, 3
        /// and 3.
        /// </summary>
        private void PostReadProcess3WayNetworkAssignment(Iprovider provider, IdbItem portableRaw, int recordNumber)
        {
            var switchValues = portableRaw.Fields["DSDBM_3WAY_SWITCH_VALUES"].ValueNumList[recordNumber];
            var networks = provider.Items[106];
            portableRaw.Fields["DSDBM_3WAY_TRUNKED_VALUE_A"].ValueString[recordNumber] =
                networks.Fields["DSDBM_MPT_NETWORK_IDTRACKER"].ValueLong[switchValues[0]].ToString();
            portableRaw.Fields["DSDBM_3WAY_TRUNKED_VALUE_B"].ValueString[recordNumber] =
                networks.Fields["DSDBM_MPT_NETWORK_IDTRACKER"].ValueLong[switchValues[1]].ToString();
            portableRaw.Fields["DSDBM_3WAY_TRUNKED_VALUE_C"].ValueString[recordNumber] =
                networks.Fields["DSDBM_MPT_NETWORK_IDTRACKER"].ValueLong[switchValues[2]].ToString();
        }

        /// <summary>
        /// Replaces each switch value with the workgroup name at that record of the workgroup
        /// table. The record's network is not compared with the row's network.
        /// </summary>
        private void PostReadProcess3WayWorkgroupAssignment(Iprovider provider, IdbItem portableRaw, int recordNumber)
        {
            var switchValues = portableRaw.Fields["DSDBM_3WAY_SWITCH_VALUES"].ValueNumList[recordNumber];
            var tworks = provider.Items[(int)dsdbm_items_main.dsdbm_trunked_workgroup_table_update];
            portableRaw.Fields["DSDBM_3WAY_TRUNKED_VALUE_A"].ValueString[recordNumber] =
                tworks.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].ValueString[switchValues[0]];
            portableRaw.Fields["DSDBM_3WAY_TRUNKED_VALUE_B"].ValueString[recordNumber] =
                tworks.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].ValueString[switchValues[1]];
            portableRaw.Fields["DSDBM_3WAY_TRUNKED_VALUE_C"].ValueString[recordNumber] =
                tworks.Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].ValueString[switchValues[2]];
        }

        /// <summary>
        /// Same for zones, read from item 156. For row 2 when item 156 has a single record, all
        /// three indexes are forced to 1 before the lookup, so every position shows that one
        /// record's zone name.
        /// </summary>
        private void PostReadProcess3WayZoneAssignment(Iprovider provider, IdbItem portableRaw, int recordNumber)
        {
            var switchValues = portableRaw.Fields["DSDBM_3WAY_SWITCH_VALUES"].ValueNumList[recordNumber];
            var rczones = provider.Items[156];
            if (recordNumber == 2 && rczones.RecordCount == 1)
            {
                switchValues[0] = 1;
                switchValues[1] = 1;
                switchValues[2] = 1;
            }
            portableRaw.Fields["DSDBM_3WAY_TRUNKED_VALUE_A"].ValueString[recordNumber] =
                rczones.Fields["DSDBM_VIRTUAL_MATRIX_ZONE_NAME"].ValueString[switchValues[0]];
            portableRaw.Fields["DSDBM_3WAY_TRUNKED_VALUE_B"].ValueString[recordNumber] =
                rczones.Fields["DSDBM_VIRTUAL_MATRIX_ZONE_NAME"].ValueString[switchValues[1]];
            portableRaw.Fields["DSDBM_3WAY_TRUNKED_VALUE_C"].ValueString[recordNumber] =
                rczones.Fields["DSDBM_VIRTUAL_MATRIX_ZONE_NAME"].ValueString[switchValues[2]];
        }

        /// <summary>
        /// Sets the option label of each record-type-1 row of item 218 from its stored pointers.
        /// For preset calls, workgroups, zones and the filtered list, DSDBM_16_WAY_POINTER_1 is
        /// zero-based, so record pointer + 1 is read; pointer 0 gives record 1. The filtered list
        /// also sets the zone filter from DSDBM_16_WAY_POINTER_2 the same way. Any other type,
        /// EMPTY included, writes an empty label.
        /// </summary>
        private void PostReadProcess16WayAssignments(Iprovider provider)
        {
            var assignmentType = Get16WayAssignmentType(provider);
            var sixteenWayItem = provider.Items[218];
            var rawRecords = from record in sixteenWayItem.RecordNumbers
                             where sixteenWayItem.Fields["DSDBM_16_WAY_RECORD_TYPE"].ValueLong[record] == 1
                             select record;

            foreach (var record in rawRecords)
            {
                int workgroupId = sixteenWayItem.Fields["DSDBM_16_WAY_POINTER_1"].ValueLong[record];
                string combo = string.Empty;
                if (assignmentType == iohp_portable16WayAssignment_t.PRESET_CALL)
                {
                    combo = provider.Items[(int)dsdbm_items_main.dsdbm_trunked_preset_calls].Fields["DSDBM_MPT_PRESET_CALL_LABEL"].ValueString[
                        workgroupId + 1];
                }
                else if (assignmentType == iohp_portable16WayAssignment_t.DMR_WORKGROUPS)
                {
                    combo =
                        provider.Items[(int)dsdbm_items_main.dsdbm_trunked_workgroup_table_update].Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].ValueString[
                            workgroupId + 1];
                }
                else if (assignmentType == iohp_portable16WayAssignment_t.DMR_ZONES)
                {
                    combo =
                        provider.Items[(int)dsdbm_items_main.rcg_dmr_zones].Fields["DSDBM_VIRTUAL_MATRIX_ZONE_NAME"].ValueString[
                            workgroupId + 1];
                }
                else if (assignmentType == iohp_portable16WayAssignment_t.DMR_16WAY_FILTERED_LIST)
                {
                    combo =
                        provider.Items[(int)dsdbm_items_main.dsdbm_trunked_workgroup_table_update].Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].ValueString[
                            workgroupId + 1];
                    sixteenWayItem.Fields["DSDBM_16_WAY_OPTION_FILTER_TRUNKED"].ValueString[record] =
                        provider.Items[(int)dsdbm_items_main.rcg_dmr_zones].Fields["DSDBM_VIRTUAL_MATRIX_ZONE_NAME"].ValueString[
                            sixteenWayItem.Fields["DSDBM_16_WAY_POINTER_2"].ValueLong[record] + 1];
                }
                else if (assignmentType == iohp_portable16WayAssignment_t.DMR_MY_WORKGROUPS_LIST)
                {
                    var comboRaw = provider.Items[1205].Fields["DSDBM_16_WAY_MY_WORKGROUPS_COMBO"];
                    // The pointer is compared as text with the combo's index strings, so it must
                    // match one exactly; 7 matches "7" but not "07". The label at the same
                    // position in the item array is used.
                    int index = Array.IndexOf(comboRaw.ComboIndexArray, workgroupId.ToString());
                    combo = comboRaw.ComboItemArray[index];
                }

                sixteenWayItem.Fields["DSDBM_16_WAY_OPTION_TRUNKED"].ValueString[record] = combo;
            }
        }

        /// <summary>
        /// Converts editable selector data back to stored form, reversing PostReadProcessing. The
        /// settings-type-1 rows of item 220 are removed and replaced by a copy of item 2009. Each
        /// row's labels become record numbers according to its 3-way type and are then lowered by 1
        /// to zero-based values. Item 220 is sorted, and the 16-way pointers are written last.
        /// </summary>
        public void PreWriteProcessing(Iprovider provider)
        {
            if (!provider.Items.Exists(2009) || !TierSupport.gobjLocalTier.TrunkedNetworks.TrunkedNetworkExists(provider))
            {
                return;
            }

            var trunkedSelectorSettings = provider.Items[2009];
            var portableRaw = provider.Items[220];
            portableRaw.EmptyItemByFilterLong("DSDBM_SELECTOR_SETTINGS_TYPE", 1, true);
            trunkedSelectorSettings.CopyToItem(portableRaw, "_TRUNKED");
            var settingRows = from record in portableRaw.RecordNumbers
                              where portableRaw.Fields["DSDBM_SELECTOR_SETTINGS_TYPE"].ValueLong[record] == 1
                              select record;
            foreach (var record in settingRows)
            {
                // The row's network ID limits the zone and workgroup lookups to that network's
                // records.
                var mptDmrNetworkId =
                    portableRaw.Fields["DSDBM_MPT_DMR_NETWORK_ID"].ValueLong[record];
                var assignment = (iohp_portable3WayAssignment_t)portableRaw.Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT"].ValueLong[record];
                if (assignment == iohp_portable3WayAssignment_t.ZONE)
                {
                    PreWriteProcess3WayZoneAssignment(provider, portableRaw, mptDmrNetworkId, record);
                }
                else if (assignment == iohp_portable3WayAssignment_t.WORKGROUP)
                {
                    PreWriteProcess3WayWorkgroupAssignment(provider, portableRaw, mptDmrNetworkId, record);
                }
                else if (assignment == iohp_portable3WayAssignment_t.TRUNKED_NETWORK)
                {
                    PreWriteProcess3WayNetworkAssignment(provider, portableRaw, record);
                }
                // No value here can be zero
                var switchValues = portableRaw.Fields["DSDBM_3WAY_SWITCH_VALUES"].ValueNumList[record];
                // Subtracted after the lookups above, which produce record numbers. For example, a
                // zone found at record 3 is stored as 2, and PostReadProcessing turns it back into
                // 3. The decrement applies to every type-1 row, whatever its 3-way type.
                switchValues[0] = switchValues[0] - 1;
                switchValues[1] = switchValues[1] - 1;
                switchValues[2] = switchValues[2] - 1;
            }
            // Groups the rows by settings type and, within a type, orders them by network ID.
            portableRaw.SortValuesByField(new[] { "DSDBM_SELECTOR_SETTINGS_TYPE", "DSDBM_MPT_DMR_NETWORK_ID" });


            this.PreWriteProcess16WayAssignments(provider);
        }

        /// <summary>
        /// Parses each of the three tracker strings, subtracts 1 and finds the item 106 record
        /// whose DSDBM_MPT_NETWORKS_ID equals the result; "4" looks up ID 3. The three record
        /// numbers replace the row's switch values. int.Parse throws if a value is blank or not a
        /// number.
        /// </summary>
        private void PreWriteProcess3WayNetworkAssignment(Iprovider provider, IdbItem portableRaw, int recordNumber)
        {
            var networks = provider.Items[106];
            var switchValues = new VLong();
            switchValues.Add(
                networks.FindMatch("DSDBM_MPT_NETWORKS_ID",
                    int.Parse(portableRaw.Fields["DSDBM_3WAY_TRUNKED_VALUE_A"].ValueString[recordNumber]) - 1));
            switchValues.Add(
                networks.FindMatch("DSDBM_MPT_NETWORKS_ID",
                    int.Parse(portableRaw.Fields["DSDBM_3WAY_TRUNKED_VALUE_B"].ValueString[recordNumber]) - 1));
            switchValues.Add(
                networks.FindMatch("DSDBM_MPT_NETWORKS_ID",
                    int.Parse(portableRaw.Fields["DSDBM_3WAY_TRUNKED_VALUE_C"].ValueString[recordNumber]) - 1));
            portableRaw.Fields["DSDBM_3WAY_SWITCH_VALUES"].ValueNumList[recordNumber] = switchValues;
        }

        /// <summary>
        /// Finds each of the three workgroup names among the workgroup table's records for
        /// networkId and stores the record numbers found as the row's new switch values.
        /// </summary>
        private void PreWriteProcess3WayWorkgroupAssignment(Iprovider provider, IdbItem portableRaw, int networkId,
            int recordNumber)
        {
            var tworks = provider.Items[(int)dsdbm_items_main.dsdbm_trunked_workgroup_table_update];
            var switchValues = new VLong();
            switchValues.Add(
                tworks.FindMatch(new[] { "DSDBM_WORKGROUPS_NETWORK_ID", "DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME" },
                    new object[] { networkId, portableRaw.Fields["DSDBM_3WAY_TRUNKED_VALUE_A"].ValueString[recordNumber] })
                    );
            switchValues.Add(
                tworks.FindMatch(new[] { "DSDBM_WORKGROUPS_NETWORK_ID", "DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME" },
                    new object[] { networkId, portableRaw.Fields["DSDBM_3WAY_TRUNKED_VALUE_B"].ValueString[recordNumber] })
                    );
            switchValues.Add(
                tworks.FindMatch(new[] { "DSDBM_WORKGROUPS_NETWORK_ID", "DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME" },
                    new object[] { networkId, portableRaw.Fields["DSDBM_3WAY_TRUNKED_VALUE_C"].ValueString[recordNumber] })
                    );
            portableRaw.Fields["DSDBM_3WAY_SWITCH_VALUES"].ValueNumList[recordNumber] = switchValues;
        }

        /// <summary>
        /// Same for zones, matching DSDBM_MPT_DMR_ZONES_NETWORK_ID and the zone name in the DMR
        /// zones table.
        /// </summary>
        private void PreWriteProcess3WayZoneAssignment(Iprovider provider, IdbItem portableRaw, int networkId,
            int recordNumber)
        {
            var tworks = provider.Items[(int)dsdbm_items_main.rcg_dmr_zones];
            var switchValues = new VLong();
            switchValues.Add(
                tworks.FindMatch(new[] { "DSDBM_MPT_DMR_ZONES_NETWORK_ID", "DSDBM_VIRTUAL_MATRIX_ZONE_NAME" },
                    new object[] { networkId, portableRaw.Fields["DSDBM_3WAY_TRUNKED_VALUE_A"].ValueString[recordNumber] })
                    );
            switchValues.Add(
                tworks.FindMatch(new[] { "DSDBM_MPT_DMR_ZONES_NETWORK_ID", "DSDBM_VIRTUAL_MATRIX_ZONE_NAME" },
                    new object[] { networkId, portableRaw.Fields["DSDBM_3WAY_TRUNKED_VALUE_B"].ValueString[recordNumber] })
                    );
            switchValues.Add(
                tworks.FindMatch(new[] { "DSDBM_MPT_DMR_ZONES_NETWORK_ID", "DSDBM_VIRTUAL_MATRIX_ZONE_NAME" },
                    new object[] { networkId, portableRaw.Fields["DSDBM_3WAY_TRUNKED_VALUE_C"].ValueString[recordNumber] })
                    );

            portableRaw.Fields["DSDBM_3WAY_SWITCH_VALUES"].ValueNumList[recordNumber] = switchValues;
        }
        
        /// <summary>
        /// Writes the stored pointers of each record-type-1 row of item 218 from its labels,
        /// reversing PostReadProcess16WayAssignments. The option label is looked up with an exact
        /// match among the records of the type's table that belong to the row's network. The
        /// filtered list also looks up the zone filter in the zones table. Record numbers are then
        /// lowered by 1, so a workgroup at record 5 is stored as 4.
        /// </summary>
        private void PreWriteProcess16WayAssignments(Iprovider provider)
        {
            var assignmentType = Get16WayAssignmentType(provider);
            var sixteenWayItem = provider.Items[218];
            var rawRecords = from record in sixteenWayItem.RecordNumbers
                             where sixteenWayItem.Fields["DSDBM_16_WAY_RECORD_TYPE"].ValueLong[record] == 1
                             select record;
            foreach (var record in rawRecords)
            {
                var networkId = (sixteenWayItem.Fields["DSDBM_MPT_DMR_16_WAY_NETWORK_ID"].ValueLong[record]);
                // Both pointers start at 1. A type that sets neither ends with 0 after the
                // decrement. POINTER_2 is 0 for every type except the filtered list, which stores
                // the zone index, and my-workgroups, where it stays 1 because no decrement
                // applies.
                int position = 1;
                int position2 = 1;
                string value = sixteenWayItem.Fields["DSDBM_16_WAY_OPTION_TRUNKED"].ValueString[record];
                if (assignmentType == iohp_portable16WayAssignment_t.PRESET_CALL)
                {
                    var dsdbm127 =
                        provider.Items[(int)dsdbm_items_main.dsdbm_trunked_preset_calls];
                    position = dsdbm127.FindMatch(new[] { "DSDBM_MPT_PRESET_CALL_NETWORK_ID", "DSDBM_MPT_PRESET_CALL_LABEL" },
                        new object[] { networkId, value },
                        MatchType.Exact);
                }
                else if (assignmentType == iohp_portable16WayAssignment_t.DMR_WORKGROUPS)
                {
                    var trunkedWorkgroups = provider.Items[(int)dsdbm_items_main.dsdbm_trunked_workgroup_table_update];
                    position =
                        trunkedWorkgroups.FindMatch(new[] { "DSDBM_WORKGROUPS_NETWORK_ID", "DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME" },
                            new object[] { networkId, value },
                            MatchType.Exact);
                }
                else if (assignmentType == iohp_portable16WayAssignment_t.DMR_ZONES)
                {
                    var zonesTable = provider.Items[(int)dsdbm_items_main.rcg_dmr_zones];
                    position = zonesTable.FindMatch(new[] { "DSDBM_MPT_DMR_ZONES_NETWORK_ID", "DSDBM_VIRTUAL_MATRIX_ZONE_NAME" },
                        new object[] { networkId, value },
                        MatchType.Exact);
                }
                else if (assignmentType == iohp_portable16WayAssignment_t.DMR_16WAY_FILTERED_LIST)
                {
                    var workgroupTable = provider.Items[(int)dsdbm_items_main.dsdbm_trunked_workgroup_table_update];
                    position =
                        workgroupTable.FindMatch(new[] { "DSDBM_WORKGROUPS_NETWORK_ID", "DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME" },
                            new object[] {networkId, value },
                            MatchType.Exact);
                    var filterValue = sixteenWayItem.Fields["DSDBM_16_WAY_OPTION_FILTER_TRUNKED"].ValueString[record];
                    var zonesTable = provider.Items[(int)dsdbm_items_main.rcg_dmr_zones];
                    position2 =
                                    zonesTable.FindMatch(new[] { "DSDBM_MPT_DMR_ZONES_NETWORK_ID", "DSDBM_VIRTUAL_MATRIX_ZONE_NAME" },
                                        new object[] { networkId, filterValue },
                                        MatchType.Exact);
                }
                else if (assignmentType == iohp_portable16WayAssignment_t.DMR_MY_WORKGROUPS_LIST)
                {
                    // My-workgroups stores the combo index string rather than a record number. The
                    // label is located in the item array, and the index array entry at the same
                    // position is parsed; a label at position 2 whose index is "9" stores 9.
                    var comboRaw = provider.Items[1205].Fields["DSDBM_16_WAY_MY_WORKGROUPS_COMBO"];
                    int index = Array.IndexOf(comboRaw.ComboItemArray, value);
                    position = int.Parse(comboRaw.ComboIndexArray[index]);
                }

                // Only record numbers are shifted to zero-based. Combo indexes are stored as they
                // are.
                if (assignmentType != iohp_portable16WayAssignment_t.DMR_MY_WORKGROUPS_LIST)
                {
                    position--;
                    position2--;
                }

                sixteenWayItem.Fields["DSDBM_16_WAY_POINTER_1"].ValueLong[record] = position;
                sixteenWayItem.Fields["DSDBM_16_WAY_POINTER_2"].ValueLong[record] = position2;
            }

            // Sorts item 218 by record type, then network ID, as item 220 is sorted above.
            sixteenWayItem.SortValuesByField(new[] { "DSDBM_16_WAY_RECORD_TYPE", "DSDBM_MPT_DMR_16_WAY_NETWORK_ID" });
        }

        /// <summary>
        /// True when any item 2009 row with a TRUNKED_NETWORK assignment holds this network's
        /// tracker, as text, in one of its three positions.
        /// </summary>
        public bool NetworkAssignedTo3WayPosition(Itier tier, int networkRecordNumber)
        {
            var selectorSettings = tier.CurrentProvider.Items[2009];
            var networkId =
                tier.CurrentProvider.Items[(int)dsdbm_items_main.rcg_MPT_networks].Fields["DSDBM_MPT_NETWORK_IDTRACKER"]
                    .ValueLong[networkRecordNumber];
            return selectorSettings.RecordNumbers
                .Where(
                    recordNumber =>
                        selectorSettings.Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED"].ValueLong
                            [recordNumber] == (int)iohp_portable3WayAssignment_t.TRUNKED_NETWORK &&
                        IsValueAssignedToAny3WayPosition(selectorSettings, recordNumber, networkId.ToString()))
                .Any();
        }

        /// <summary>
        /// Exact string comparison against the A, B and C values of one row. An empty value matches
        /// any row with a blank position.
        /// </summary>
        public bool IsValueAssignedToAny3WayPosition(IdbItem trunkedSelectorSettings, int recordNumber, string value)
        {
            return trunkedSelectorSettings.Fields["DSDBM_3WAY_TRUNKED_VALUE_A"].ValueString[recordNumber] == value ||
                   trunkedSelectorSettings.Fields["DSDBM_3WAY_TRUNKED_VALUE_B"].ValueString[recordNumber] == value ||
                   trunkedSelectorSettings.Fields["DSDBM_3WAY_TRUNKED_VALUE_C"].ValueString[recordNumber] == value;
        }

        /// <summary>
        /// Reads the 16-way type from record 1 only. The change methods write the same type to
        /// every row, so record 1 stands for all of them.
        /// </summary>
        public iohp_portable16WayAssignment_t Get16WayAssignmentType(Iprovider provider)
        {
            var selectorSettings = provider.Items[2009];
            return (iohp_portable16WayAssignment_t)
                   selectorSettings.Fields["DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED"].ValueLong[1];
        }

        /// <summary>
        /// Reads the 3-way type from record 1, on the same basis as Get16WayAssignmentType.
        /// </summary>
        public iohp_portable3WayAssignment_t Get3WayAssignmentType(Iprovider provider)
        {
            var selectorSettings = provider.Items[2009];
            return (iohp_portable3WayAssignment_t)
                selectorSettings.Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED"].ValueLong[1];
        }

        /// <summary>
        /// Searches the named field across item 2008, which holds only the network last loaded by
        /// OnChangeTrunkedNetwork. A result of -1 is treated as not found.
        /// </summary>
        public bool IsValueAssignedTo16WayPostionForCurrentNetwork(Iprovider provider, string value, string fieldName = "DSDBM_16_WAY_OPTION_TRUNKED")
        {
            var sixteenWayItem = provider.Items[2008];
            return sixteenWayItem.Fields[fieldName].FindString(value) != -1;
        }

        /// <summary>
        /// For the current network, sets the option of row recordNr in item 2008 to the first
        /// workgroup that the matrix assigns to zone value. When that zone has no workgroups it
        /// returns false and leaves the row unchanged.
        /// </summary>
        public bool AssignFirstWorkgroup(Iprovider provider, string value, int recordNr)
        {
            int networkId = TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkId(provider);
            var workgroups = TierSupport.gobjLocalTier.Matrix.GetWorkgroupsWithAssignmentsForZone(provider, networkId, value, true, false, false);
            if (!workgroups.Any())
            {
                return false;
            }
            provider.Items[2008].Fields["DSDBM_16_WAY_OPTION_TRUNKED"].ValueString[
                recordNr] = workgroups.First();
            return true;
        }

        /// <summary>
        /// Final check for the filtered list on a portable with trunked networks. Each
        /// record-type-1 row of the 16-way item must name a network, zone and workgroup combination
        /// present in the workgroup matrix. A FindMatch result of 0 means absent, and the first
        /// such row ends the check with a message and false. Every other configuration passes.
        /// </summary>
        public bool FinalValidateMatrixAssignments(Itier tier)
        {
            if (XpaCore.CommonGlobals.IsPortable(tier) && TierSupport.gobjLocalTier.TrunkedNetworks.TrunkedNetworkExists(tier.CurrentProvider))
            {
                if (TierSupport.gobjLocalTier.TrunkedSelectors.Get16WayAssignmentType(tier.CurrentProvider) ==
                    iohp_portable16WayAssignment_t.DMR_16WAY_FILTERED_LIST)
                {
                    var matrixAssignments = tier.CurrentProvider.Items[(int)dsdbm_items_main.rcg_dmr_work_group_matrix];
                    var raw16WayItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbm_16_way];
                    var networkRecords = from record in raw16WayItem.RecordNumbers
                                         where raw16WayItem.Fields["DSDBM_16_WAY_RECORD_TYPE"].ValueLong[record] == 1
                                         select record;
                    foreach (var record in networkRecords)
                    {
                        if (matrixAssignments.FindMatch(new[] { "DSDBM_MATRIX_NETWORK_ID", "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME", "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME" },
                            new object[] { raw16WayItem.Fields["DSDBM_MPT_DMR_16_WAY_NETWORK_ID"].ValueLong[record], raw16WayItem.Fields["DSDBM_16_WAY_OPTION_FILTER_TRUNKED"].ValueString[record], raw16WayItem.Fields["DSDBM_16_WAY_OPTION_TRUNKED"].ValueString[record] }) == 0)
                        {
                            tier.Messenger.MsgBox(Resources.OneOrMore16WaySelectorAssignmentsHaveNoValueInTheMatrix, MsgBoxStyle.Exclamation);
                            return false;
                        }
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// Stores the 16-way selector type in item 2009, using the value of
        /// DSDBM_CURRENT_MPT_NETWORK_ID as the record number rather than searching by network ID.
        /// GetSelectorAssignmentMode reads the same row.
        /// </summary>
        public void SetSelectorAssignmentMode(Iprovider provider, pcapps_chanListTypeSelect_t newValue)
        {
            int currentNetworkId = provider.Field("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong[1];
            provider.Items[2009].
                Fields["DSDBM_MPT_DMR_16_WAY_SELECTOR_TYPE_TRUNKED"].
                ValueLong[currentNetworkId] = (int)newValue;
        }

        public pcapps_chanListTypeSelect_t GetSelectorAssignmentMode(Iprovider provider)
        {
            int currentNetworkId = provider.Field("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong[1];
            return (pcapps_chanListTypeSelect_t)
                provider.Items[2009].
                Fields["DSDBM_MPT_DMR_16_WAY_SELECTOR_TYPE_TRUNKED"].ValueLong[currentNetworkId];
        }

        /// <summary>
        /// Re-applies the 16-way assignment for the current network from the virtual tables, then
        /// reloads item 2008 and refreshes the grid. This happens only when the stored selector
        /// type is not USER and assignmentType equals the current type. Mobiles are skipped, and in
        /// USER mode the chosen values are left alone.
        /// </summary>
        public void AssignNewComboValuesIfRequired(Itier tier, iohp_portable16WayAssignment_t assignmentType)
        {
            if (XpaCore.CommonGlobals.IsMobile(tier))
            {
                return;
            }
            int currentNetworkId = tier.CurrentProvider.Field("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong[1];
            var selectorSettings = tier.CurrentProvider.Items[2009];
            var proposedSelectorType = (pcapps_chanListTypeSelect_t)
                selectorSettings.Fields["DSDBM_MPT_DMR_16_WAY_SELECTOR_TYPE_TRUNKED"].ValueLong[currentNetworkId];
            var currentAssignmentType = Get16WayAssignmentType(tier.CurrentProvider);
            if (proposedSelectorType == pcapps_chanListTypeSelect_t.USER || currentAssignmentType != assignmentType)
            {
                return;
            }
            // DSDBM_CURRENT_MPT_NETWORK_ID is passed as the network record number into item 106.
            this.OnChange16WayAssignmentType(tier, currentNetworkId, currentAssignmentType, true);
            OnChangeTrunkedNetworkAndRefresh(tier, TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkId(tier.CurrentProvider));
        }

        /// <summary>
        /// Rewrites the current network's 16-way values from the raw tables for the current type,
        /// with no mode check, then reloads item 2008 and refreshes the grid.
        /// </summary>
        public void OnChangeToAutoAssignFirst16(Itier tier)
        {
            int networkId = tier.CurrentProvider.Field("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong[1];
            iohp_portable16WayAssignment_t newAssignment = Get16WayAssignmentType(tier.CurrentProvider);
            this.OnChange16WayAssignmentType(tier, networkId, newAssignment);
            OnChangeTrunkedNetworkAndRefresh(tier, TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkId(tier.CurrentProvider));
        }

        /// <summary>
        /// With useVirtualItems set, maps preset calls, workgroups, zones and the workgroup matrix
        /// to their update counterparts. Without the flag the raw item number is returned
        /// unchanged. Any other item with the flag set leaves virtualItem at 0, so 0 is returned.
        /// </summary>
        internal int GetItemNumber(bool useVirtualItems, dsdbm_items_main rawItem)
        {
            dsdbm_items_main virtualItem = 0;
            switch (rawItem)
            {
                case dsdbm_items_main.dsdbm_trunked_preset_calls:
                    virtualItem = dsdbm_items_main.dsdbm_mpt_preset_calls_update;
                    break;
                case dsdbm_items_main.dsdbm_trunked_workgroup_table_update:
                    virtualItem = dsdbm_items_main.dsdbm_dmr_workgroups_update;
                    break;
                case dsdbm_items_main.rcg_dmr_zones:
                    virtualItem = dsdbm_items_main.dsdbm_dmr_zones_update;
                    break;
                case dsdbm_items_main.rcg_dmr_work_group_matrix:
                    virtualItem = dsdbm_items_main.dsdbm_dmr_workgroup_matrix_update;
                    break;
            }

            return useVirtualItems ? (int)virtualItem : (int)rawItem;
        }

        /// <summary>
        /// Rebuilds trunked selector data after a transfer. Item 2009 and the record-type-1 rows of
        /// the 16-way item are emptied. Each network then gets a settings row, with type 1 and its
        /// tracker as network ID, plus a full set of 16-way rows in network record order.
        /// </summary>
        public void OnPostTransferToPortable(Itier tier)
        {
            var networks = tier.CurrentProvider.Items[(int)dsdbm_items_main.rcg_MPT_networks];
            var selectorSettings =
                tier.CurrentProvider.Items[2009];
            selectorSettings.EmptyItem(true);
            tier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbm_16_way].
                EmptyItemByFilterLong("DSDBM_16_WAY_RECORD_TYPE", 1, true);
            foreach (var networkRow in networks.RecordNumbers)
            {
                var newSelectorRow = selectorSettings.AddRecord();
                var mptNetworkId = networks.Fields["DSDBM_MPT_NETWORK_IDTRACKER"].ValueLong[networkRow];
                selectorSettings.Fields["DSDBM_SELECTOR_SETTINGS_TYPE_TRUNKED"].ValueLong[newSelectorRow] = 1;
                selectorSettings.Fields["DSDBM_MPT_DMR_NETWORK_ID_TRUNKED"].ValueLong[newSelectorRow] = mptNetworkId;
                this.Create16WayRecordsForNetwork(tier, mptNetworkId);
            }

            // Without networks no row was added, so record 1 of item 2009 would not exist.
            if (networks.RecordCount > 0)
            {
                selectorSettings.Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED"].ValueLong[1] =
                    (int)iohp_portable3WayAssignment_t.EMPTY;
                selectorSettings.Fields["DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED"].ValueLong[1] =
                    (int)iohp_portable16WayAssignment_t.EMPTY;
                // Both types were just set to EMPTY in record 1, so these calls apply EMPTY and
                // blank every value. Passing false skips the zone and workgroup confirmation.
                OnChange3WayAssignmentType(tier,
                    (iohp_portable3WayAssignment_t)
                        selectorSettings.Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED"].ValueLong[1], false);
                OnChange16WayAssignmentType(tier,
                    (iohp_portable16WayAssignment_t)
                        selectorSettings.Fields["DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED"].ValueLong[1], false);
            }
        }

        /// <summary>
        /// Ask tier if this workgroup being deleted by Portable User or MPT User
        /// is referenced for 3 way selector
        /// </summary>
        public static bool IsWorkgroupUsedByThreeWaySelector(Itier tier, int workgroupRecordNumber, string message = null)
        {
            // Only portables are checked; any other tier returns false at once.
            if (!XpaCore.CommonGlobals.IsPortable(tier))
            {
                return false;
            }

            // workgroupRecordNumber is a record number in the workgroups update table, not in the
            // raw workgroup table.
            int networkIdOfWorkgroup =
                tier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbm_dmr_workgroups_update].
                    Fields["DSDBM_WORKGROUPS_NETWORK_ID"].ValueLong[workgroupRecordNumber];
            string workgroupLabel =
                tier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbm_dmr_workgroups_update].
                    Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].ValueString[workgroupRecordNumber];

            var rawSelectorSettings = tier.CurrentProvider.Items[2009];
            // Finds the item 2009 row for the workgroup's network through
            // DSDBM_MPT_DMR_NETWORK_ID_TRUNKED.
            var networkRawRow =
                rawSelectorSettings.Fields["DSDBM_MPT_DMR_NETWORK_ID_TRUNKED"].FindLong(networkIdOfWorkgroup);
            // The workgroup counts as in use when that row is assigned to workgroups and one of
            // its three positions holds the label exactly. A non-empty message is shown before
            // true is returned.
            if ((int)iohp_portable3WayAssignment_t.WORKGROUP ==
                rawSelectorSettings.Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED"].ValueLong[
                    networkRawRow] &&
                TierSupport.gobjLocalTier.TrunkedSelectors.IsValueAssignedToAny3WayPosition(rawSelectorSettings,
                    networkRawRow, workgroupLabel))
            {
                if (!string.IsNullOrEmpty(message))
                {
                    tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation);
                }
                return true;
            }
            return false;
        }

        /// <summary>
        /// Ask tier if this workgroup being deleted by Portable User or MPT User
        /// is referenced for 16way selector
        /// </summary>
        public static bool IsWorkgroupUsedBySixteenWaySelector(Itier tier, int workgroupRecordNumber, string message = null)
        {
            if (!XpaCore.CommonGlobals.IsPortable(tier))
            {
                return false;
            }

            string workgroupLabel =
                tier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbm_dmr_workgroups_update].
                    Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].ValueString[workgroupRecordNumber];

            var sixteenWaySelectorAssignmentType = TierSupport.gobjLocalTier.TrunkedSelectors
                .Get16WayAssignmentType(tier.CurrentProvider);
            // Only USER mode with workgroups or the filtered list is checked. The label is then
            // searched for in item 2008's option field, which covers only the network currently
            // loaded there.
            if (TierSupport.gobjLocalTier.TrunkedSelectors.GetSelectorAssignmentMode(tier.CurrentProvider) ==
                pcapps_chanListTypeSelect_t.USER)
            {
                if (sixteenWaySelectorAssignmentType == iohp_portable16WayAssignment_t.DMR_WORKGROUPS ||
                    sixteenWaySelectorAssignmentType == iohp_portable16WayAssignment_t.DMR_16WAY_FILTERED_LIST)
                {
                    if (TierSupport.gobjLocalTier.TrunkedSelectors.IsValueAssignedTo16WayPostionForCurrentNetwork(
                        tier.CurrentProvider, workgroupLabel))
                    {
                        if (!string.IsNullOrEmpty(message))
                        {
                            tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation);
                        }
                        return true;
                    }
                }
            }
            return false;
        }

        /// <summary>
        /// For older data, adds one settings row per network to the trunked selector settings item,
        /// with type 1, the network's DSDBM_MPT_NETWORKS_ID and switch values 0, 0, 0.
        /// PostReadProcessing turns those zero-based values into 1, 1, 1, which is record 1 for
        /// every position.
        /// </summary>
        public void BackWardsCompatibilityAddRecord(Iprovider destProvider)
        {
            var networks = destProvider.Items[(int)dsdbm_items_main.rcg_MPT_networks];
            var selectorSettings =
                destProvider.Items[(int)dsdbm_items_main.dsdbm_portable_selector_settings_for_trunked];
            foreach (var networkRow in networks.RecordNumbers)
            {
                var newSelectorRow = selectorSettings.AddRecord();
                selectorSettings["DSDBM_SELECTOR_SETTINGS_TYPE"].ValueLong[newSelectorRow] = 1;
                var mptNetworkId = networks["DSDBM_MPT_NETWORKS_ID"].ValueLong[networkRow];
                selectorSettings["DSDBM_MPT_DMR_NETWORK_ID"].ValueLong[newSelectorRow] = mptNetworkId;
                var switchValues = new VLong();
                switchValues.Add(0);
                switchValues.Add(0);
                switchValues.Add(0);
                selectorSettings.Fields["DSDBM_3WAY_SWITCH_VALUES"].ValueNumList[newSelectorRow] = switchValues;
            }
        }

        /// <summary>
        /// Returns a new array on each call. These 16-way types need the workgroup UI.
        /// OnChange16WayAssignmentType checks them, and DisableAssignmentsRequiringUseWorkgroupUI
        /// and BackwardsCompatibilityCorrectForWorkgroupUI reset them.
        /// </summary>
        public IEnumerable<iohp_portable16WayAssignment_t> SixteenWaySelectorTypesRequiringUseWorkgroupUI
        {
            get
            {
                return new[] { iohp_portable16WayAssignment_t.DMR_ZONES, iohp_portable16WayAssignment_t.DMR_WORKGROUPS,
                    iohp_portable16WayAssignment_t.DMR_16WAY_FILTERED_LIST, iohp_portable16WayAssignment_t.DMR_MY_WORKGROUPS_LIST };
            }
        }

        /// <summary>
        /// Preset calls are the only 16-way type refused while the workgroup UI is on.
        /// </summary>
        public IEnumerable<iohp_portable16WayAssignment_t> SixteenWaySelectorTypesNotAllowedWithUseWorkgroupUI
        {
            get
            {
                return new[] { iohp_portable16WayAssignment_t.PRESET_CALL };
            }
        }

        /// <summary>
        /// 3-way zone and workgroup assignments need the workgroup UI.
        /// </summary>
        public IEnumerable<iohp_portable3WayAssignment_t> ThreeWaySelectorTypesRequiringUseWorkgroupUI
        {
            get
            {
                return new[] { iohp_portable3WayAssignment_t.ZONE, iohp_portable3WayAssignment_t.WORKGROUP };
            }
        }

        /// <summary>
        /// If the 16-way type is one refused with the workgroup UI, resets it to EMPTY on every
        /// network without confirmation. EMPTY is in neither UI list, so the change method accepts
        /// it.
        /// </summary>
        public void DisableAssignmentsNotAllowedWithUseWorkgroupUI(Itier tier)
        {
            var sixteenWayAssignmentType = TierSupport.gobjLocalTier.TrunkedSelectors.Get16WayAssignmentType(tier.CurrentProvider);
            if (this.SixteenWaySelectorTypesNotAllowedWithUseWorkgroupUI.Contains(sixteenWayAssignmentType))
            {
                this.OnChange16WayAssignmentType(tier, iohp_portable16WayAssignment_t.EMPTY, false);
                tier.CurrentProvider.Items[2009].Fields["DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED"].ValueLong[1] = (int)iohp_portable16WayAssignment_t.EMPTY;
            }
        }

        /// <summary>
        /// Resets to EMPTY, without confirmation, any 16-way or 3-way type that needs the workgroup
        /// UI. Each selector is checked and reset on its own, and record 1 is written directly
        /// afterwards.
        /// </summary>
        public void DisableAssignmentsRequiringUseWorkgroupUI(Itier tier)
        {
            var sixteenWayAssignmentType = TierSupport.gobjLocalTier.TrunkedSelectors.Get16WayAssignmentType(tier.CurrentProvider);
            if (this.SixteenWaySelectorTypesRequiringUseWorkgroupUI.Contains(sixteenWayAssignmentType))
            {
                this.OnChange16WayAssignmentType(tier, iohp_portable16WayAssignment_t.EMPTY, false);
                tier.CurrentProvider.Items[2009].Fields["DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED"].ValueLong[1] = (int)iohp_portable16WayAssignment_t.EMPTY;
            }

            var threeWayAssignmentType = TierSupport.gobjLocalTier.TrunkedSelectors.Get3WayAssignmentType(tier.CurrentProvider);
            if (this.ThreeWaySelectorTypesRequiringUseWorkgroupUI.Contains(threeWayAssignmentType))
            {
                this.OnChange3WayAssignmentType(tier, iohp_portable3WayAssignment_t.EMPTY, false);
                tier.CurrentProvider.Items[2009].Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED"].ValueLong[1] = (int)iohp_portable3WayAssignment_t.EMPTY;
            }
        }

        /// <summary>
        /// When the destination display mode's DSDBM_MPT_USE_ZONE_WORKGROUP_UI is CONVENTIONAL,
        /// blanks assignments that need the workgroup UI. Only the first settings-type-1 row of the
        /// destination is changed. The source is read at that same record number, so both items
        /// must have matching row layouts.
        /// </summary>
        public void BackwardsCompatibilityCorrectForWorkgroupUI(Iprovider sourceProvider, Iprovider destinationProvider)
        {
            var rawProvider148 = destinationProvider.Items[(int)dsdbm_items_main.dsdbm_mpt_display_mode];
            var rawIn220 = sourceProvider.Items[(int)dsdbm_items_main.dsdbm_portable_selector_settings_for_trunked];
            var rawOut220 = destinationProvider.Items[(int)dsdbm_items_main.dsdbm_portable_selector_settings_for_trunked];
            var useZoneWorkgroupUIField = rawProvider148.Fields["DSDBM_MPT_USE_ZONE_WORKGROUP_UI"];

            if (useZoneWorkgroupUIField.ValueLong[1] == (int)dsdbm_MPT_USE_ZONE_WORKGROUP_UI_t.CONVENTIONAL)
            {
                int networkRow = rawOut220.Fields["DSDBM_SELECTOR_SETTINGS_TYPE"].FindLong(1);

                var portable3WayAssignment = (iohp_portable3WayAssignment_t)rawIn220.Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT"].ValueLong[networkRow];
                if (this.ThreeWaySelectorTypesRequiringUseWorkgroupUI.Contains(portable3WayAssignment))
                {
                    rawOut220.Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT"].ValueLong[networkRow] =
                        (int)iohp_portable3WayAssignment_t.EMPTY;
                } 

                var portable16WayAssignment = (iohp_portable16WayAssignment_t)rawIn220.Fields["DSDBM_16WAY_SELECTOR_ASSIGNMENT"].ValueLong[networkRow];
                if (this.SixteenWaySelectorTypesRequiringUseWorkgroupUI.Contains(portable16WayAssignment))
                {
                    rawOut220.Fields["DSDBM_16WAY_SELECTOR_ASSIGNMENT"].ValueLong[networkRow] =
                        (int)iohp_portable16WayAssignment_t.EMPTY;
                }
            }
          
        }

        /// <summary>
        /// A 16-way zones or filtered-list assignment, or a 3-way zone assignment, counts as using
        /// zones.
        /// </summary>
        private bool UsingZones(iohp_portable3WayAssignment_t threeWayAssignmentType, iohp_portable16WayAssignment_t sixteenWayAssignmentType)
        {
            return sixteenWayAssignmentType == iohp_portable16WayAssignment_t.DMR_ZONES
                || sixteenWayAssignmentType == iohp_portable16WayAssignment_t.DMR_16WAY_FILTERED_LIST
                || threeWayAssignmentType == iohp_portable3WayAssignment_t.ZONE;
        }

        /// <summary>
        /// False when the trunked selector settings item is absent. Otherwise the answer comes from
        /// record 1's 3-way and 16-way types.
        /// </summary>
        public virtual bool UsingZones(Iprovider provider)
        {
            if (provider.Items.Exists((int)dsdbm_items_main.dsdbm_portable_selector_settings_for_trunked))
            {
                var sixteenWayAssignmentType = Get16WayAssignmentType(provider);
                var threeWayAssignmentType = Get3WayAssignmentType(provider);
                return this.UsingZones(threeWayAssignmentType, sixteenWayAssignmentType);
            }
            return false;
        }

        /// <summary>
        /// A 16-way workgroups or filtered-list assignment, or a 3-way workgroup assignment, counts
        /// as using workgroups.
        /// </summary>
        private bool UsingWorkgroups(iohp_portable3WayAssignment_t threeWayAssignmentType, iohp_portable16WayAssignment_t sixteenWayAssignmentType)
        {
            return sixteenWayAssignmentType == iohp_portable16WayAssignment_t.DMR_WORKGROUPS
                || sixteenWayAssignmentType == iohp_portable16WayAssignment_t.DMR_16WAY_FILTERED_LIST
                || threeWayAssignmentType == iohp_portable3WayAssignment_t.WORKGROUP;

        }

        /// <summary>
        /// False when the trunked selector settings item is absent. Otherwise the answer comes from
        /// record 1's types.
        /// </summary>
        public virtual bool UsingWorkgroups(Iprovider provider)
        {
            if (provider.Items.Exists((int)dsdbm_items_main.dsdbm_portable_selector_settings_for_trunked))
            {
                var sixteenWayAssignmentType = Get16WayAssignmentType(provider);
                var threeWayAssignmentType = Get3WayAssignmentType(provider);
                return this.UsingWorkgroups(threeWayAssignmentType, sixteenWayAssignmentType);
            }
            return false;
        }

        /// <summary>
        /// Corrects selector rows through the typed Torso view. If more than one row has settings
        /// type EMPTY, the first is kept and the rest become TRUNKED with an EMPTY 16-way
        /// assignment; three such rows leave one. Then network record n is matched to the n-th
        /// TRUNKED row, whose network ID is set to the network's DSDBM_MPT_NETWORKS_ID if they
        /// differ. A message is shown when anything changed.
        /// </summary>
        public void FixCorruptedSelectorsInRaw(Iprovider provider, ITransMessage messenger)
        {
            bool showMessage = false;
            Torso torso = provider.Torso();
            var torsoSelectors = torso.DSDBM_PORTABLE;
            if (!torsoSelectors.Exists())
            {
                return;
            }
            // any value other than one for the settings type causes serious problems.  
            int trunkedRowCount = torsoSelectors.Count(row => row.DSDBM_SELECTOR_SETTINGS_TYPE == iohp_portableSelectorSettings_t.EMPTY);
            if (trunkedRowCount > 1)
            {
                var rowsToBeModified = torsoSelectors.Where(row => row.DSDBM_SELECTOR_SETTINGS_TYPE == iohp_portableSelectorSettings_t.EMPTY).Skip(1);
                foreach (var row in rowsToBeModified)
                {
                    row.DSDBM_SELECTOR_SETTINGS_TYPE = iohp_portableSelectorSettings_t.TRUNKED;
                    row.DSDBM_16WAY_SELECTOR_ASSIGNMENT = iohp_portable16WayAssignment_t.EMPTY;
                }
                showMessage = true;
            }
            var rows = from row in torsoSelectors
                       where row.DSDBM_SELECTOR_SETTINGS_TYPE == iohp_portableSelectorSettings_t.TRUNKED
                       select row;
            // Materialised after the first pass, so rows just turned into TRUNKED are included.
            var selectorRows = rows.ToArray();
            var networkRows = torso.DSDBM_MPT_NETWORKS;
            foreach (var network in networkRows)
            {
                // RecordNumber starts at 1 and the array at 0, hence the minus 1.
                var selectorRow = selectorRows[network.RecordNumber - 1];
                if (network.DSDBM_MPT_NETWORKS_ID != selectorRow.DSDBM_MPT_DMR_NETWORK_ID)
                {
                    selectorRow.DSDBM_MPT_DMR_NETWORK_ID = network.DSDBM_MPT_NETWORKS_ID;
                    showMessage = true;
                }
            }
            if (showMessage)
            {
                messenger.MsgBox(Resources.SelectorCorruptionResolved, MsgBoxStyle.Exclamation);
            }
        }

        #endregion

        /// <summary>
        /// Corrections made at final validation. Extra EMPTY-type rows after the first become
        /// TRUNKED, keeping their 16-way assignment. Every network then gets a row in the virtual
        /// trunked network item at its own record number, and that row's network ID is set to the
        /// network's tracker. Returns false after the message if anything changed. Returns true
        /// when nothing changed or no selector rows exist.
        /// </summary>
        public bool FixCorruptedSelectorsOnFinalValidation(Iprovider provider, ITransMessage messenger)
        {
            Torso torso = provider.Torso();
            bool showMessage = false;
            var torsoSelectors = torso.DSDBM_PORTABLE;
            if (!torsoSelectors.Exists())
            {
                return true;
            }
            // any value other than one for the settings type causes serious problems.  
            var rows = from row in torsoSelectors
                       where row.DSDBM_SELECTOR_SETTINGS_TYPE == iohp_portableSelectorSettings_t.EMPTY
                       select row;
            var selectorRows = rows.ToArray();
            if (selectorRows.Length > 1)
            {
                var rowsToBeModified = selectorRows.Skip(1);
                foreach (var row in rowsToBeModified)
                {
                    row.DSDBM_SELECTOR_SETTINGS_TYPE = iohp_portableSelectorSettings_t.TRUNKED;
                }
                showMessage = true;
            }

            var virtualRows = torso.DSDBM_VIRTUAL_PORTABLE_NETWORK_TRUNKED;
            var networkRows = torso.DSDBM_MPT_NETWORKS;
            foreach (var network in networkRows)
            {
                DSDBM_VIRTUAL_PORTABLE_NETWORK_TRUNKEDRow virtualRow = null;
                // Read again for each network, so rows added for earlier networks are counted.
                // With three networks and one virtual row, network 2 adds row 2 and network 3 adds
                // row 3, both copied from row 1.
                int virtualRowCount = virtualRows.DbItem.RecordCount;
                // virtual rows are not backwards compatible with older data
                // in those cases where bigger that virtual rows is bigger than the raw rows,
                // split the then exiting virtual row and fill in selector settings with spares
                if (network.RecordNumber > virtualRowCount)
                {
                    virtualRow = virtualRows.Add();
                    if (virtualRowCount >= 1)
                    {
                        virtualRows.DbItem.CopyRecordToItem(1, virtualRows.DbItem, virtualRow.RecordNumber);
                    }
                    else
                    {
                        // With no row to copy, the new row gets only an EMPTY 16-way assignment.
                        virtualRow.DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED = iohp_portable16WayAssignment_t.EMPTY;
                    }
                    showMessage = true;
                }
                else
                {
                    virtualRow = virtualRows[network.RecordNumber];
                }
                // Checked for existing and newly added rows alike, so a copied row takes its own
                // network's tracker.
                if (network.DSDBM_MPT_NETWORK_IDTRACKER != virtualRow.DSDBM_MPT_DMR_NETWORK_ID_TRUNKED)
                {
                    virtualRow.DSDBM_MPT_DMR_NETWORK_ID_TRUNKED = network.DSDBM_MPT_NETWORK_IDTRACKER;
                    showMessage = true;
                }
            }

            if (showMessage)
            {
                messenger.MsgBox(Resources.SelectorCorruptionResolved, MsgBoxStyle.Exclamation);
                return false;
            }
            return true;
        }


        /// <summary>
        /// Appends a TRUNKED settings row carrying DSDBM_MPT_NETWORKS_ID for each network, in
        /// network order, after any rows already present.
        /// </summary>
        public void PreparePostTransferProcessingTrunkedSelectors(Iprovider provider)
        {
            Torso torso = provider.Torso();
            var torsoSelectors = torso.DSDBM_PORTABLE;
            var networkRows = torso.DSDBM_MPT_NETWORKS;
            foreach (var network in networkRows)
            {
                var row = torsoSelectors.Add();
                row.DSDBM_SELECTOR_SETTINGS_TYPE = iohp_portableSelectorSettings_t.TRUNKED;
                row.DSDBM_MPT_DMR_NETWORK_ID = network.DSDBM_MPT_NETWORKS_ID;
            }
        }
    }
}
