/*
 * Keeps the trunked 3-way and 16-way selector settings consistent across several provider items:
 * the per-network settings item (DsdbmTrunkedSelectorSettings), the raw items
 * (DsdbmTrunkedPortableRaw for 3-way, DsdbmPortableRaw for 16-way) and a 16-way working item
 * (DsdbmSixteenWaySelector) that holds one network's positions at a time. PostReadProcessing turns
 * the raw index values into the names shown in combos, and PreWriteProcessing turns those names
 * back into indices, each undoing the other's plus or minus one. Change handlers check a new
 * assignment type, asking through message boxes where needed, then fill every network's positions
 * from lists built by Get3WayComboItems or Get16WayComboItems. The assignment types stored in
 * settings record 1 are read as the global values and are written to every record when changed.
 * Settings record numbers are used as network record numbers throughout, so the two items must
 * stay aligned record for record.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics.CodeAnalysis;
using System.Linq;
using ComVectorLib1;
using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources.Properties;
using Types;
using XpaCore;
using XpaCore.CommonTier.MptDmrTrunking;

namespace TxDmr
{
    /// <summary>
    /// Holds no fields of its own; all state lives in the provider items passed in and in the
    /// TierSupport.gobjLocalTier helpers, so calls on different providers do not affect each other.
    /// </summary>
    public class TrunkedSelectors : SelectorsBase
    {
        /// <summary>
        /// Reads the 3-way assignment type for this record from item 2009 and delegates.
        /// recordNumber serves both as that settings record and, in the overload, as the network
        /// record whose id filters workgroups and zones.
        /// </summary>
        public void Get3WayComboItems(Iprovider provider, List<string> comboItems, int recordNumber)
        {
            var assignmentType = (iohp_portable3WayAssignment_t)provider.Items[2009].Fields[ui_dsdbm_main.DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED].get_ValueLong(recordNumber);

            Get3WayComboItems(provider, comboItems, recordNumber, assignmentType);
        }

        public void Get3WayComboItems(Iprovider provider, List<string> comboItems, int recordNumber, iohp_portable3WayAssignment_t threeWayAssignmentType)
        {
            // The list is cleared first, so the caller's list ends up holding only this selector's
            // entries, whatever it held before.
            comboItems.Clear();

            // The network id comes from the networks item at the same record number. This assumes
            // settings record N belongs to network record N, which is how OnPostTransferToPortable
            // builds the settings item: one record per network, in network order.
            var networkId = provider.Items[(int)dsdbm_items_main.DsdbmMptDmrNetworks].Fields[ui_dsdbm_main.DSDBM_MPT_NETWORK_IDTRACKER].get_ValueLong(recordNumber);
            switch (threeWayAssignmentType)
            {
                // Disabled and keypad lock have no selectable values, so the combo gets a single
                // blank entry rather than none.
                case iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_DISABLED:
                case iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_KEYPAD_LOCK:
                    comboItems.Add(string.Empty);
                    break;

                // The network choice lists every network's id as a string, not filtered by
                // networkId. These strings are what PreWriteProcess3WayNetworkAssignment later
                // parses back with int.Parse.
                case iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_NETWORKS:
                    var items = provider.Items[(int)dsdbm_items_main.DsdbmMptDmrNetworks];
                    // Records are 1-based, so the loop runs from 1 to RecordCount inclusive.
                    // Example: with 3 networks, records 1, 2 and 3 are read.
                    for (var i = 1; i <= items.RecordCount; i++)
                    {
                        comboItems.Add(items.Fields[ui_dsdbm_main.DSDBM_MPT_NETWORK_IDTRACKER].get_ValueLong(i).ToString());
                    }
                    break;

                case iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_WORKGROUPS:
                    // Lists only this network's workgroups, with the row-zero name and hidden
                    // workgroups left out by PopulateComboItems.
                    PopulateComboItems(provider, (int)dsdbm_items_main.DsdbmWorkgroups, networkId, "DSDBM_WORKGROUPS_NETWORK_ID", "DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME", comboItems);
                    break;

                case iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_ZONES:
                    // Lists this network's zones, leaving out the row-zero zone name.
                    PopulateComboItems(provider, (int)dsdbm_items_main.DsdbmMptDmrZones, networkId, "DSDBM_MPT_DMR_ZONES_NETWORK_ID", "DSDBM_VIRTUAL_MATRIX_ZONE_NAME", comboItems);
                    break;
            }
        }

        /// <summary>
        /// Builds the zone filter combo, used only by the zones-and-workgroups 16-way type; any
        /// other type gets one blank entry. The type is always read from record 1 of item 2009, so
        /// it is the global 16-way type.
        /// </summary>
        public void Get16WayFilterComboItems(Iprovider provider, List<string> comboItems)
        {
            var assignmentType = (iohp_portable16WayAssignment_t)provider.Items[2009].Fields[ui_dsdbm_main.DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED].get_ValueLong(1);

            comboItems.Clear();
            if (assignmentType == iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_ZONES_AND_WORKGROUPS)
            {
                // Passes false in the argument where Assign16WayTalkgroups passes useVirtualItems,
                // and uses the current network id rather than a record number.
                comboItems.AddRange(TierSupport.gobjLocalTier.Matrix.GetZonesWithAssignmentsForNetwork(provider,
                                                                                                       TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkId(provider), true, false, true));
            }
            else
            {
                comboItems.Add(string.Empty);
            }
        }

        /// <summary>
        /// Resolves the network record from the DSDBM_CURRENT_MPT_NETWORK_ID field and the global
        /// type from record 1, then delegates. recordNumber is the 16-way position record; only the
        /// zones-and-workgroups branch reads it.
        /// </summary>
        public void Get16WayComboItems(Iprovider provider, List<string> comboItems, int recordNumber, bool useVirtualItems=false)
        {
            var assignmentType = (iohp_portable16WayAssignment_t)provider.Items[2009].Fields[ui_dsdbm_main.DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED].get_ValueLong(1);

            Get16WayComboItems(provider, recordNumber, provider.get_Field(ui_dsdbm_main.DSDBM_CURRENT_MPT_NETWORK_ID).get_ValueLong(1), comboItems, assignmentType, useVirtualItems);
        }

        /// <summary>
        /// Fills comboItems with the values a 16-way position may take for one network.
        /// useVirtualItems switches presets, workgroups and zones to their virtual item
        /// counterparts through GetItemNumber.
        /// </summary>
        public void Get16WayComboItems(Iprovider provider, int recordNumber, int networkRecordNumber, List<string> comboItems, iohp_portable16WayAssignment_t sixteenWayAssignmentType, bool useVirtualItems = false)
        {

            comboItems.Clear();

            // networkRecordNumber is a record number in the networks item, turned here into the
            // network id that the filters compare against.
            var networkId = provider.Items[(int)dsdbm_items_main.DsdbmMptDmrNetworks].Fields[ui_dsdbm_main.DSDBM_MPT_NETWORK_IDTRACKER].get_ValueLong(networkRecordNumber);
            switch (sixteenWayAssignmentType)
            {
                case iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_DISABLED:
                    comboItems.Add(string.Empty);
                    break;

                // When GetItemNumber returns a virtual item number, the switch in
                // PopulateComboItems matches neither case, so no row-zero or hidden filter is
                // applied, only the network id filter.
                case iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_PRESETS:
                    PopulateComboItems(provider, GetItemNumber(useVirtualItems, dsdbm_items_main.DsdbmMptPresetCalls),
                                       networkId, "DSDBM_MPT_PRESET_CALL_NETWORK_ID",
                                       "DSDBM_MPT_PRESET_CALL_LABEL", comboItems);
                    break;

                case iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_WORKGROUPS:
                    PopulateComboItems(provider, GetItemNumber(useVirtualItems, dsdbm_items_main.DsdbmWorkgroups), networkId,
                                       "DSDBM_WORKGROUPS_NETWORK_ID", "DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME", comboItems);
                    break;

                case iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_ZONES:
                    PopulateComboItems(provider, GetItemNumber(useVirtualItems, dsdbm_items_main.DsdbmMptDmrZones), networkId,
                                       "DSDBM_MPT_DMR_ZONES_NETWORK_ID", "DSDBM_VIRTUAL_MATRIX_ZONE_NAME", comboItems);
                    break;

                // Each position has its own zone filter, so the workgroups offered depend on the
                // zone stored in the working item at recordNumber. The braces scope zoneName to
                // this case.
                case iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_ZONES_AND_WORKGROUPS:
                {
                    var zoneName = provider.Items[(int)dsdbm_items_main.DsdbmSixteenWaySelector].Fields[ui_dsdbm_main.DSDBM_16_WAY_OPTION_FILTER_TRUNKED].get_ValueString(recordNumber);

                    comboItems.AddRange(TierSupport.gobjLocalTier.Matrix.GetWorkgroupsWithAssignmentsForZone(
                        provider, networkId, zoneName, true, false, false));
                    
                    break;
                }
                // My-workgroups takes the ready-made combo list from the virtual 16-way field as
                // it is, with no network filter.
                case iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_MY_WORKGROUPS:
                  comboItems.AddRange(provider.Items[(int)dsdbm_items_main.dsdbm_items_virtual_SixteenWaySelector_16]
                                                    .Fields[ui_dsdbm_main.DSDBM_16_WAY_MY_WORKGROUPS_COMBO].ComboItemArray);
                  break;
            }
        }
        /// <summary>
        /// Appends the label of every record in the item whose network id field equals networkId
        /// and which passes a per-item predicate. Example: workgroups with network ids 5, 5, 6, 5
        /// where record 2 is hidden, with networkId 5, yield the labels of records 1 and 4, unless
        /// one of them equals the row-zero name.
        /// </summary>
        private void PopulateComboItems(Iprovider provider, int itemNumber, int networkId, string networkIdFieldName,
                                        string labelFieldName, List<string> comboItems)
        {
            var items = provider.Items[itemNumber];
            var labelField = items.Fields[labelFieldName];

            // The default predicate accepts every record; only zones and workgroups narrow it
            // below.
            Predicate<int> predicate = rec => true;
            switch ((dsdbm_items_main)itemNumber)
            {
                case dsdbm_items_main.DsdbmMptDmrZones:
                    // Rejects the zone whose label equals the row-zero dimension name.
                    // DimensionNameRowZero is called again for each record tested.
                    predicate = rec => labelField.get_ValueString(rec) != TierSupport.gobjLocalTier.DmrZones.DimensionNameRowZero(provider);
                    break;

                case dsdbm_items_main.DsdbmWorkgroups:
                    {
                        var workgroupHiddenField = items.Fields[ui_dsdbm_main.DSDBM_WORKGROUP_HIDDEN];
                        // Workgroups must also have the hidden field equal to DSDBM_DISABLED,
                        // meaning not hidden, to be listed.
                        predicate = rec => labelField.get_ValueString(rec) != TierSupport.gobjLocalTier.DmrWorkgroups.DimensionNameRowZero(provider) &&
                                         workgroupHiddenField.get_ValueLong(rec) == (int)dsdbm_enable_t.DSDBM_DISABLED;
                        break;
                    }
            }

            var networkIdField = items.Fields[networkIdFieldName];

            // The query is lazy: it runs when AddRange enumerates it, testing the network id
            // before the predicate and keeping the item's record order.
            var names = items.RecordNumbers.Where(record => networkIdField.get_ValueLong(record) == networkId && predicate(record)).
                          Select(record => labelField.get_ValueString(record));

            comboItems.AddRange(names);
        }

        /// <summary>
        /// Returns true only for networks, workgroups and zones, the types for which
        /// Get3WayComboItems produces real entries rather than a single blank; disabled and keypad
        /// lock return false.
        /// </summary>
        public bool CanAssignValueToPosition(Iprovider provider, int recordNumber)
        {
            var selectorType = (iohp_portable3WayAssignment_t)provider.Items[2009].Fields[ui_dsdbm_main.DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED].get_ValueLong(recordNumber);

            return selectorType == iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_NETWORKS ||
                   selectorType == iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_WORKGROUPS
                   || selectorType == iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_ZONES;
        }

        /// <summary>
        /// Rebuilds the 16-way working item for the new network first, then refreshes the grid
        /// bound to DSDBM_16_WAY_OPTION_TRUNKED, so the grid shows the freshly copied records.
        /// </summary>
        public virtual  void OnChangeTrunkedNetworkAndRefresh(Itier tier, int newNetworkId)
        {
            OnChangeTrunkedNetwork(tier.CurrentProvider, newNetworkId);

            tier.Messenger.RefreshGridByUIID("DSDBM_16_WAY_OPTION_TRUNKED");
        }

        /// <summary>
        /// Loads the 16-way working item with the raw 16-way records of one network. Because the
        /// item is emptied first, edits held only in the working item are lost unless
        /// Persist16WayToRaw ran before.
        /// </summary>
        public void OnChangeTrunkedNetwork(Iprovider provider, int newNetworkId)
        {
            var raw = provider.Items[(int)dsdbm_items_main.DsdbmPortableRaw];
            var sixteenWayitem = provider.Items[(int)dsdbm_items_main.DsdbmSixteenWaySelector];
            
            sixteenWayitem.EmptyItem(true);
            // Copies only raw records whose record type is trunked and whose network id equals
            // newNetworkId. The "_TRUNKED" suffix is the same one Persist16WayToRaw passes when it
            // copies back.
            raw.CopyToItemByFilter(sixteenWayitem, new[] { ui_dsdbm_main.DSDBM_16_WAY_RECORD_TYPE, ui_dsdbm_main.DSDBM_MPT_DMR_16_WAY_NETWORK_ID }, new object[] { XpaCore.iohp_portableSelectorSettings_t.DSDBM_SELECTOR_SETTINGS_MPT_OR_DMR_TRUNKED, newNetworkId }, "_TRUNKED");
        }

        /// <summary>
        /// Checks the global 3-way and 16-way types against each other and returns false at the
        /// first combination that is not allowed, after showing its message. Example: 3-way zones
        /// with 16-way zones-and-workgroups passes the first two checks, then fails the third.
        /// </summary>
        public bool OnFormValidation(Itier tier)
        {
            // Despite its name, portableRaw is the trunked settings item; both types are read from
            // its record 1.
            var portableRaw = tier.CurrentProvider.Items[(int)dsdbm_items_main.DsdbmTrunkedSelectorSettings];

            var assingment3WayField = portableRaw.Fields[ui_dsdbm_main.DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED];
            var threeWayAssingmentType = assingment3WayField.get_ValueLong(1);

            var assingment16WayField = portableRaw.Fields[ui_dsdbm_main.DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED];
            var sixteenWayAssignment = assingment16WayField.get_ValueLong(1);

            if (threeWayAssingmentType == (int)iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_WORKGROUPS && sixteenWayAssignment == (int)iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_WORKGROUPS)
            {
                tier.Messenger.MsgBox(Resources.BothSelectorsCannotBeSetToWorkgroups, MsgBoxStyle.Exclamation);
                return false;
            }

            if (threeWayAssingmentType == (int)iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_ZONES && sixteenWayAssignment == (int)iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_ZONES)
            {
                tier.Messenger.MsgBox(Resources.BothSelectorsCannotBeSetToZones, MsgBoxStyle.Exclamation);
                return false;
            }

            if ((threeWayAssingmentType == (int)iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_ZONES ||threeWayAssingmentType == (int)iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_WORKGROUPS) &&
                (sixteenWayAssignment == (int)iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_ZONES_AND_WORKGROUPS))
            {
                tier.Messenger.MsgBox(Resources.SixteenWaySelectorCannotBeZonesAndWorkgroupsIfThreeWaySelectorZonesOrWorkgroups, MsgBoxStyle.Exclamation);
                return false;
            }
            // The working item is written back only after every check passes, so a rejected form
            // leaves the raw 16-way records as they were.
            Persist16WayToRaw(tier.CurrentProvider);

            return true;
        }

        /// <summary>
        /// Replaces the current network's raw 16-way records with the working item's records. The
        /// working item must hold the records of the network GetCurrentNetworkId returns, because
        /// only that network's raw records are removed before the copy.
        /// </summary>
        public void Persist16WayToRaw(Iprovider provider)
        {
            var sixteenWayPortable = provider.Items[(int)dsdbm_items_main.DsdbmSixteenWaySelector];
            var raw = provider.Items[(int)dsdbm_items_main.DsdbmPortableRaw];
            var networkId = TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkId(provider);

            // Removes only trunked-type records of this network id, so other networks' positions
            // and records of other types stay in the raw item.
            raw.EmptyItemByFilter(new[] { ui_dsdbm_main.DSDBM_16_WAY_RECORD_TYPE, ui_dsdbm_main.DSDBM_MPT_DMR_16_WAY_NETWORK_ID }, new object[] { XpaCore.iohp_portableSelectorSettings_t.DSDBM_SELECTOR_SETTINGS_MPT_OR_DMR_TRUNKED, networkId });
            sixteenWayPortable.CopyToItem(raw, "_TRUNKED");
        }

        /// <summary>
        /// Sets up selector settings for a newly added network: it copies the global settings from
        /// record 1, fills the 3-way values, creates the raw 16-way records and then fills them.
        /// Creating the records must come before OnChange16WayAssignmentType, because
        /// Assign16WayValues finds them by network id.
        /// </summary>
        public void OnPostAddNetwork(Itier tier, int mptNetworkId)
        {
            var sourceItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.DsdbmTrunkedSelectorSettings];

            // Looks up the settings record whose network id matches; that record number is then
            // also used as the network record number in the called methods.
            var lastNetworkRecordNumber = sourceItem.FindMatch(ui_dsdbm_main.DSDBM_MPT_DMR_NETWORK_ID_TRUNKED, mptNetworkId, MatchType.mtFirst);

            // When the new network is in record 1, it is itself the source of the global values,
            // so there is nothing to copy.
            if (lastNetworkRecordNumber != 1)
            {
                // Copies the 3-way and 16-way assignment and operation values from record 1, so
                // the new network follows the global selector setup.
                sourceItem.Fields[ui_dsdbm_main.DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED].set_ValueLong(lastNetworkRecordNumber, sourceItem.Fields[ui_dsdbm_main.DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED].get_ValueLong(1));
                sourceItem.Fields[ui_dsdbm_main.DSDBM_3WAY_SELECTOR_OPERATION_TRUNKED].set_ValueLong(lastNetworkRecordNumber, sourceItem.Fields[ui_dsdbm_main.DSDBM_3WAY_SELECTOR_OPERATION_TRUNKED].get_ValueLong(1));
                sourceItem.Fields[ui_dsdbm_main.DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED].set_ValueLong(lastNetworkRecordNumber, sourceItem.Fields[ui_dsdbm_main.DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED].get_ValueLong(1));
                sourceItem.Fields[ui_dsdbm_main.DSDBM_16WAY_SELECTOR_OPERATION_TRUNKED].set_ValueLong(lastNetworkRecordNumber, sourceItem.Fields[ui_dsdbm_main.DSDBM_16WAY_SELECTOR_OPERATION_TRUNKED].get_ValueLong(1));
            }

            var assignment3WayType = (iohp_portable3WayAssignment_t)sourceItem.Fields[ui_dsdbm_main.DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED].get_ValueLong(lastNetworkRecordNumber);

            Update3WayAssignmentType(tier.CurrentProvider, lastNetworkRecordNumber, assignment3WayType);

            Create16WayRecordsForNetwork(tier, mptNetworkId);

            var assignment16WayType = (iohp_portable16WayAssignment_t) sourceItem.Fields[ui_dsdbm_main.DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED].get_ValueLong(lastNetworkRecordNumber);
            
            OnChange16WayAssignmentType(tier, lastNetworkRecordNumber, assignment16WayType);
        }

        /// <summary>
        /// Adds one raw 16-way record per working-item slot for the network, numbering positions
        /// from 1. Example: MaxRecords 16 adds 16 raw records with positions 1 to 16. The variable
        /// sixteenWayPortable holds DsdbmPortableRaw.
        /// </summary>
        private void Create16WayRecordsForNetwork(Itier tier, int mptNetworkId)
        {
            var sixteenWayPortable = tier.CurrentProvider.Items[(int)dsdbm_items_main.DsdbmPortableRaw];
            
            // MaxRecords of the working item sets how many positions each network gets, and
            // Assign16WayValues later loops over the same count.
            for (var i = 1; i <= tier.CurrentProvider.Items[(int)dsdbm_items_main.DsdbmSixteenWaySelector].MaxRecords; i++)
            {
                var recNr = sixteenWayPortable.AddRecord();
                sixteenWayPortable.Fields[ui_dsdbm_main.DSDBM_MPT_DMR_16_WAY_NETWORK_ID].set_ValueLong(recNr, mptNetworkId);
                sixteenWayPortable.Fields[ui_dsdbm_main.DSDBM_16_WAY_POSITION].set_ValueLong(recNr, i);
                sixteenWayPortable.Fields[ui_dsdbm_main.DSDBM_16_WAY_RECORD_TYPE].set_ValueLong(recNr, (int)XpaCore.iohp_portableSelectorSettings_t.DSDBM_SELECTOR_SETTINGS_MPT_OR_DMR_TRUNKED);
            }
        }

        /// <summary>
        /// Applies a new global 16-way type to every network after checks, and returns false
        /// without changing anything when a check fails. The checks run in order: UseWorkgroupUI
        /// rules, data for the new type on every network, then the optional confirmation.
        /// </summary>
        public bool OnChange16WayAssignmentType(Itier tier, iohp_portable16WayAssignment_t newAssignment, bool manuallyValidating)
        {
            var raw = tier.CurrentProvider.Items[(int)dsdbm_items_main.DsdbmTrunkedSelectorSettings];
            // Despite its name, virtualItem is the networks item; it is only iterated for the
            // network ids of the per-network checks.
            var virtualItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.DsdbmMptDmrNetworks];

            // Zone and workgroup based types need UseWorkgroupUI on, while presets need it off.
            // Disabled is in neither list, so these two checks never reject it.
            if (!TierSupport.gobjLocalTier.TrunkedUserInterface.UseWorkgroupUI(tier.CurrentProvider) && SixteenWaySelectorTypesRequiringUseWorkgroupUI.Contains(newAssignment))
            {
                tier.Messenger.MsgBox(Resources.UseWorkgroupUiRequiredFor16WaySelector, MsgBoxStyle.Exclamation);
                return false;
            }

            if (TierSupport.gobjLocalTier.TrunkedUserInterface.UseWorkgroupUI(tier.CurrentProvider) && SixteenWaySelectorTypesNotAllowedWithUseWorkgroupUI.Contains(newAssignment))
            {
                tier.Messenger.MsgBox(Resources.UseWorkgroupUiMustBeDisabledFor16WaySelector, MsgBoxStyle.Exclamation);
                return false;
            }

            switch (newAssignment)
            {
                case iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_PRESETS:
                  {
                      var pcItem = tier.CurrentProvider.Items[(int)XpaCore.dsdbm_items_main.DsdbmMptPresetCalls];
                      // Every network needs at least one preset call; the first network with none
                      // stops the change.
                      foreach (var record in virtualItem.RecordNumbers)
                      {
                          var rec = virtualItem.Fields[ui_dsdbm_main.DSDBM_MPT_NETWORK_IDTRACKER].get_ValueLong(record);
                          if (pcItem.CountMatchesLong(ui_dsdbm_main.DSDBM_MPT_PRESET_CALL_NETWORK_ID, rec) == 0)
                          {
                              tier.Messenger.MsgBox(Resources.CannotSet16WaySelectorToPresetCallAsAtLeastOneNetworkHasNoPresetCalls, MsgBoxStyle.Exclamation);
                              return false;
                          }
                      }
                  }
                    break;
                case iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_ZONES_AND_WORKGROUPS:
                    // Zones-and-workgroups needs matrix assignments on all networks, as judged by
                    // Matrix.DoAssignmentsExistOnAllNetworks.
                    if (!TierSupport.gobjLocalTier.Matrix.DoAssignmentsExistOnAllNetworks(tier.CurrentProvider))
                    {
                        tier.Messenger.MsgBox(Resources.CannotSet16WaySelectorToZonesAndWorkgroupsAsAtLeastOneNetworkHasNoAssignments, MsgBoxStyle.Exclamation);
                        return false;
                    }
                    break;
                case iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_WORKGROUPS:
                  {
                      var workgroups = tier.CurrentProvider.Items[(int)XpaCore.dsdbm_items_main.DsdbmWorkgroups];
                      foreach (var record in virtualItem.RecordNumbers)
                      {
                          var rec = virtualItem.Fields[ui_dsdbm_main.DSDBM_MPT_NETWORK_IDTRACKER].get_ValueLong(record);

                          // A network qualifies only if it has at least one workgroup whose hidden
                          // field is DSDBM_DISABLED, the same visibility rule PopulateComboItems
                          // uses.
                          if (!workgroups.FindMatches(new[] { ui_dsdbm_main.DSDBM_WORKGROUPS_NETWORK_ID, ui_dsdbm_main.DSDBM_WORKGROUP_HIDDEN }, new object[] { rec, dsdbm_enable_t.DSDBM_DISABLED }).Any())
                          {
                              tier.Messenger.MsgBox(Resources.CannotSet16WaySelectorToWorkgroupsAsAtLeastOneNetworkHasNoVisibleWorkgroups, MsgBoxStyle.Exclamation);
                              return false;
                          }
                      }
                  }
                    break;
            }

            // The zone/workgroup confirmation is asked only when manuallyValidating is true;
            // programmatic callers pass false to skip it.
            if (manuallyValidating && !OnChangeUsingZonesOrWorkgroups(tier, newAssignment))
            {
                return false;
            }

            // Each settings record number is passed as the network record number, then the new
            // type is stored in that record, so all records end with the same type.
            foreach (var recordNumber in raw.RecordNumbers)
            {
                OnChange16WayAssignmentType(tier, recordNumber, newAssignment);
                raw.Fields[ui_dsdbm_main.DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED].set_ValueLong(recordNumber, (int)newAssignment);
            }
            // Reloads the working item for the current network after the raw records were
            // rewritten, so the UI shows the new values.
            OnChangeTrunkedNetworkAndRefresh(tier,TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkId(tier.CurrentProvider));
            return true;
        }

        /// <summary>
        /// Convenience overload that fills positions from the non-virtual items.
        /// </summary>
        public virtual void OnChange16WayAssignmentType(Itier tier, int networkRecordNumber, iohp_portable16WayAssignment_t newAssignment)
        {
            OnChange16WayAssignmentType(tier, networkRecordNumber, newAssignment, false);
        }

        /// <summary>
        /// Works out whether zones and workgroups would be in use after this 16-way change, pairing
        /// the new 16-way type with the current global 3-way type.
        /// </summary>
        private bool OnChangeUsingZonesOrWorkgroups(Itier tier, iohp_portable16WayAssignment_t newAssignment)
        {
            var newUsingZones = UsingZones(Get3WayAssignmentType(tier.CurrentProvider), newAssignment);
            var newUsingWorkgroups = UsingWorkgroups(Get3WayAssignmentType(tier.CurrentProvider), newAssignment);

            return OnUsingZonesOrWorkgroupsChanging(tier, newUsingZones, newUsingWorkgroups);
        }

        /// <summary>
        /// Mirror of the 16-way version: pairs the new 3-way type with the current global 16-way
        /// type.
        /// </summary>
        private bool OnChangeUsingZonesOrWorkgroups(Itier tier, iohp_portable3WayAssignment_t newAssignment)
        {
            var newUsingZones = UsingZones(newAssignment, Get16WayAssignmentType(tier.CurrentProvider));
            var newUsingWorkgroups = UsingWorkgroups(newAssignment, Get16WayAssignmentType(tier.CurrentProvider));

            return OnUsingZonesOrWorkgroupsChanging(tier, newUsingZones, newUsingWorkgroups);
        }

        /// <summary>
        /// Asks for confirmation only when zones or workgroups are in use now and would no longer
        /// be. Example: 16-way zones changing to workgroups with 3-way disabled gives usingZones
        /// true, so the user is asked; No returns false. Starting to use either one never prompts.
        /// </summary>
        private bool OnUsingZonesOrWorkgroupsChanging(Itier tier, bool newUsingZones, bool newUsingWorkgroups)
        {
            var provider = tier.CurrentProvider;
            // UsingZones(provider) returns false when the DsdbmTrunkedPortableRaw item does not
            // exist, so no prompt is shown then.
            var usingZones = UsingZones(provider) && !newUsingZones;
            var usingWorkgroups = UsingWorkgroups(provider) && !newUsingWorkgroups;

            if (usingZones || usingWorkgroups)
            {
                var message = Resources.ThisChangeWillRequireYouToConfigureTheStartUpWorkgroupSubscriptions;
                if (tier.Messenger.MsgBox(message, MsgBoxStyle.YesNo | MsgBoxStyle.Question) ==
                    MsgBoxResult.No)
                {
                    return false;
                }

                return true;
            }

            return true;
        }

        /// <summary>
        /// Fills one network's raw 16-way positions for the given type and applies the side
        /// settings some types need. networkRecordNumber is a record in the networks item.
        /// </summary>
        public virtual void OnChange16WayAssignmentType(Itier tier, int networkRecordNumber, iohp_portable16WayAssignment_t newAssignment, bool useVirtualItems)
        {
            var comboItems = new List<string>();
            // Zones-and-workgroups is skipped here because that branch of Get16WayComboItems reads
            // a zone filter at the position record, and -1 is passed here; Assign16WayTalkgroups
            // builds those values instead.
            if (newAssignment != iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_ZONES_AND_WORKGROUPS)
            {
                Get16WayComboItems(tier.CurrentProvider, -1, networkRecordNumber, comboItems, newAssignment, useVirtualItems);
            }

            var networkId = tier.CurrentProvider.Items[(int)dsdbm_items_main.DsdbmMptDmrNetworks].Fields[ui_dsdbm_main.DSDBM_MPT_NETWORK_IDTRACKER].get_ValueLong(networkRecordNumber);

            switch (newAssignment)
            {
                // Null lists make Assign16WayValueFromCollection write an empty string into every
                // position's option and filter.
                case iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_DISABLED:
                    Assign16WayValues(tier.CurrentProvider, networkRecordNumber, null, null);
                    break;

                case iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_PRESETS:
                  // When the network has no preset call, one is added for it and its label,
                  // whatever AddRecord gave it, becomes the only combo entry, so all positions get
                  // that label.
                  if (comboItems.Count == 0)
                  {
                      var pcItem=tier.CurrentProvider.Items[(int)XpaCore.dsdbm_items_main.DsdbmMptPresetCalls];
                      var newRec = pcItem.AddRecord();
                      pcItem.Fields[ui_dsdbm_main.DSDBM_MPT_PRESET_CALL_NETWORK_ID].set_ValueLong(newRec,networkId);
                      comboItems.Add(pcItem.Fields[ui_dsdbm_main.DSDBM_MPT_PRESET_CALL_LABEL].get_ValueString(newRec));
                    tier.Messenger.MsgBox(Resources.APresetCallHasBeenAddedForTheNewNetwork, MsgBoxStyle.Information);
                  }

                    Assign16WayValues(tier.CurrentProvider, networkRecordNumber, null,  comboItems);
                    // Presets also set both PTT press call setup fields to enabled and the idle
                    // display to preset call mode.
                    ChangePttPressCallSetupValues(tier.CurrentProvider, dsdbm_enable_t.DSDBM_ENABLED);
                    ChangeIdleDisplayMode(tier.CurrentProvider, uichwm_mptIdleDisplay_t.uichwm_mptIdleDisplayPresetCall);
                    break;

                case iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_WORKGROUPS:
                case iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_ZONES:
                    // Workgroups and zones need no filter, so the filter fields are cleared by the
                    // null list.
                    Assign16WayValues(tier.CurrentProvider, networkRecordNumber, null, comboItems);
                    break;

                case iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_ZONES_AND_WORKGROUPS:
                {
                    // Fills both zone filters and workgroup options, then enables PTT press call
                    // setup; unlike presets, the idle display is left unchanged.
                    Assign16WayTalkgroups(tier, networkRecordNumber, networkId, useVirtualItems);
                    ChangePttPressCallSetupValues(tier.CurrentProvider, dsdbm_enable_t.DSDBM_ENABLED);
                    break;
                }
                case iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_MY_WORKGROUPS:
                    Assign16WayValues(tier.CurrentProvider, networkRecordNumber, null, comboItems);
                    break;
            }
        }
        
        /// <summary>
        /// Writes record 1 of the call control item, reaching both fields by their literal names.
        /// </summary>
        private void ChangePttPressCallSetupValues(Iprovider provider, dsdbm_enable_t newState)
        {
          provider.Items[(int)XpaCore.dsdbm_items_main.DsdbmCallControl].Fields["PTTPressCallSetup1"].set_ValueLong(1, (int) newState);
          provider.Items[(int)XpaCore.dsdbm_items_main.DsdbmCallControl].Fields["PTTPressCallSetup2"].set_ValueLong(1, (int)newState);
        }

        private void ChangeIdleDisplayMode(Iprovider provider, uichwm_mptIdleDisplay_t newVaue)
        {
            provider.Items[(int)XpaCore.dsdbm_items_main.DsdbmDisplayProperties].Fields[ui_dsdbm_main.DSDBM_MPT_IDLE_DISPLAY].set_ValueLong(1, (int)newVaue);
        }

        /// <summary>
        /// Picks the first zone with matrix assignments on the network and the workgroups assigned
        /// in it. Example: workgroups W1, W2 and W3 over 16 positions give W1 to W3 in positions 1
        /// to 3 and W3 in positions 4 to 16, each filtered to that zone.
        /// </summary>
        private void Assign16WayTalkgroups(Itier tier, int networkRecordNumber, int networkId, bool useVirtualItems)
        {
            var zoneNames = TierSupport.gobjLocalTier.Matrix.GetZonesWithAssignmentsForNetwork(tier.CurrentProvider, networkId, true, useVirtualItems, true);

            if (zoneNames.Any())
            {
                var zone = zoneNames.First();
                var workgroupNames = TierSupport.gobjLocalTier.Matrix.GetWorkgroupsWithAssignmentsForZone(
                    tier.CurrentProvider, networkId, zone, true, useVirtualItems, false).ToList();
                // A one-element zone list makes every position's filter the same zone, since
                // indices past the end fall back to the last value.
                Assign16WayValues(tier.CurrentProvider, networkRecordNumber, new[] { zone }.ToList(), workgroupNames);
            }
            else
            {
                // With no assigned zones, the last records of the workgroups and zones items are
                // used, since RecordCount is passed as the record number; these lookups are not
                // filtered by network.
                var workgroups = tier.CurrentProvider.Items[(int)dsdbm_items_main.DsdbmWorkgroups];
                var workgroup = workgroups.Fields[ui_dsdbm_main.DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME].get_ValueString(workgroups.RecordCount);

                var zones = tier.CurrentProvider.Items[(int)dsdbm_items_main.DsdbmMptDmrZones];
                var zone = zones.Fields[ui_dsdbm_main.DSDBM_VIRTUAL_MATRIX_ZONE_NAME].get_ValueString(zones.RecordCount);

                Assign16WayValues(tier.CurrentProvider, networkRecordNumber, new[] { zone }.ToList(), new[] { workgroup }.ToList());
            }
        }


        /// <summary>
        /// Writes option and zone filter values into one network's raw 16-way records, position by
        /// position. At least MaxRecords matching raw records must exist, as
        /// Create16WayRecordsForNetwork provides, because the records array is indexed up to
        /// MaxRecords - 1.
        /// </summary>
        public virtual void Assign16WayValues(Iprovider provider, int networkRecordNumber, List<string> zoneNameComboValues, List<string> optionComboValues)
        {
            var networkId = provider.Items[(int)dsdbm_items_main.DsdbmMptDmrNetworks].Fields[ui_dsdbm_main.DSDBM_MPT_NETWORK_IDTRACKER].get_ValueLong(networkRecordNumber);
            
            var raw = provider.Items[(int)dsdbm_items_main.DsdbmPortableRaw];

            var fieldCount = provider.Items[(int)dsdbm_items_main.DsdbmSixteenWaySelector].MaxRecords;

            // Matches trunked record type and network id; the array's order stands for position
            // order, which holds when the records were added in position order.
            var recordNumbers = raw.FindMatches(new[] { ui_dsdbm_main.DSDBM_16_WAY_RECORD_TYPE,
                                                        ui_dsdbm_main.DSDBM_MPT_DMR_16_WAY_NETWORK_ID },
                                                new object[] { iohp_portableSelectorSettings_t.DSDBM_SELECTOR_SETTINGS_MPT_OR_DMR_TRUNKED,
                                                               networkId });

             // i is a zero-based index into both the records array and the value lists.
             for (var i = 0; i <= fieldCount - 1; i++)
            {
                Assign16WayValueFromCollection(raw, ui_dsdbm_main.DSDBM_16_WAY_OPTION_TRUNKED, recordNumbers, i, optionComboValues);
                Assign16WayValueFromCollection(raw, ui_dsdbm_main.DSDBM_16_WAY_OPTION_FILTER_TRUNKED, recordNumbers, i, zoneNameComboValues);
            }
        }

        /// <summary>
        /// Chooses the value for position index: empty when the list is null or empty, the item at
        /// index when it exists, otherwise the last item. Example: with [A, B], index 0 gives A,
        /// index 1 gives B and index 5 gives B.
        /// </summary>
        private void Assign16WayValueFromCollection(IdbItem raw16WayItem, string fieldName, int[] recordNumbers, int index, List<string> comboValues)
        {
            if (comboValues == null || !comboValues.Any())
            {
                raw16WayItem.Fields[fieldName].set_ValueString(recordNumbers[index], string.Empty);
            }
            else
            {
                if (index >= comboValues.Count)
                {
                    // Not enough positions to fill selector - select last value
                    raw16WayItem.Fields[fieldName].set_ValueString(recordNumbers[index], comboValues.Last());
                }
                else
                {
                    raw16WayItem.Fields[fieldName].set_ValueString(recordNumbers[index], comboValues[index]);
                }
            }
        }

        /// <summary>
        /// Changes the global 3-way type after checks and confirmations, then fills every network's
        /// A/B/C values. It returns false with nothing applied when UseWorkgroupUI is off for a
        /// zone or workgroup type, when keypad lock cannot be used, or when the user answers No.
        /// </summary>
        public bool OnChange3WayAssignmentType(Itier tier, iohp_portable3WayAssignment_t newAssignment, bool manuallyValidating)
        {
            string message = null;
            
            var rawItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.DsdbmTrunkedPortableRaw];
            var portableItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.DsdbmTrunkedSelectorSettings];

            if (!TierSupport.gobjLocalTier.TrunkedUserInterface.UseWorkgroupUI(tier.CurrentProvider) && ThreeWaySelectorTypesRequiringUseWorkgroupUI.Contains(newAssignment))
            {
                tier.Messenger.MsgBox(Resources.UseWorkgroupUiRequiredFor3WaySelector, MsgBoxStyle.Exclamation);
                return false;
            }

            // The current type comes from settings record 1 and is compared with the new one to
            // detect a move into or out of keypad lock.
            var currentValue = (iohp_portable3WayAssignment_t) portableItem.Fields[ui_dsdbm_main.DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED].get_ValueLong(1);

            if (ChangingToKeypadLockAction(currentValue, newAssignment))
            {
                // A move to keypad lock is refused outright when KeySettings reports key lock on;
                // otherwise the user must confirm.
                if (TierSupport.gobjLocalTier.KeySettings.IsKeyLockOn(tier))
                {
                    message = Resources.CannotAssignThe3WaySelectorToKeypadLockAsTheLeftSelectionKeyIsSetToLockunlockKeypadOrKeypadLockViaRs;
                    tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation);
                    return false;
                }

                // The resource text takes Environment.NewLine as its format argument.
                message = string.Format(Resources.ThisWillForceConventional3WaySelectorToKeypadLock, Environment.NewLine);
                if (tier.Messenger.MsgBox(message, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.No)
                {
                    return false;
                }
            }

            if (ChangingFromKeypadLockAction(currentValue, newAssignment))
            {
                message = string.Format(Resources.ThisWillRemoveKeypadLockFromConventional3WaySelector, Environment.NewLine);
                if (tier.Messenger.MsgBox(message, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.No)
                {
                    return false;
                }
            }

            if (manuallyValidating && !OnChangeUsingZonesOrWorkgroups(tier, newAssignment))
            {
                return false;
            }

            // For keypad lock, the conventional assignment and its virtual copy in trunked raw
            // record 1 are both set to 2, and the 3-way key type field is set to 0.
            if (newAssignment == iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_KEYPAD_LOCK)
            {
              rawItem.Fields[ui_dsdbm_main.DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL].set_ValueLong(1, 2);
              rawItem.Fields[ui_dsdbm_main.DSDBM_3WAY_SELECTOR_ASSIGNMENT].set_ValueLong(1, 2);
              tier.CurrentProvider.get_Field(ui_dsdbm_main.DSDBM_3WAY_KEYTYPE).set_ValueLong(1, 0);
            }

            // This runs before Update3WayAssignmentTypes, so it reads the type being replaced, not
            // newAssignment; when that type equals 2, the two raw fields are reset to 0.
            if(portableItem.Fields[ui_dsdbm_main.DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED].get_ValueLong(1)== 2)
            {
              rawItem.Fields[ui_dsdbm_main.DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL].set_ValueLong(1,0);
              rawItem.Fields[ui_dsdbm_main.DSDBM_3WAY_SELECTOR_ASSIGNMENT].set_ValueLong(1, 0);
            }

            // Stores newAssignment in every settings record and fills each network's values.
            Update3WayAssignmentTypes(tier.CurrentProvider, newAssignment);
            
            return true;
        }

        /// <summary>
        /// Call after a 3-way change has been stored, passing the old type. The startup zone or
        /// workgroup subscriptions are updated when zones or workgroups are used either now or
        /// under the old type. Example: old 3-way zones, new networks and 16-way disabled update
        /// the startup zone only.
        /// </summary>
        public void UpdateStartupZoneAndWorkgroupAfter3WayChanged(Iprovider provider, iohp_portable3WayAssignment_t oldValue)
        {
            // Postread profile has not been called yet
            if (provider.Items.Exists((int)dsdbm_items_main.DsdbmTrunkedPortableRaw))
            {
                // Every trunked subscription record is passed, so each subscription's startup
                // values are rechecked.
                var recordNumbers = provider.Items[(int)dsdbm_items_main.DsdbmTrunkedSubscriptions].RecordNumbers;

                // UsingZones(provider) reads the stored types, so it reflects the new 3-way value
                // only if that was already written.
                var usingZones = UsingZones(provider);
                var oldTypeWasZones = UsingZones(oldValue, Get16WayAssignmentType(provider));
                if (usingZones || oldTypeWasZones)
                {
                    TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.UpdateStartupZone(provider, recordNumbers);
                }

                var usingWorkgroups = UsingWorkgroups(provider);
                var oldTypeWasWorkgroups = UsingWorkgroups(oldValue, Get16WayAssignmentType(provider));
                if (usingWorkgroups || oldTypeWasWorkgroups)
                {
                    TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.UpdateStartupWorkgroup(provider, recordNumbers);
                }
            }
        }

        /// <summary>
        /// Same as the 3-way version, but the old type is for the 16-way selector and is paired
        /// with the current 3-way type.
        /// </summary>
        public void UpdateStartupZoneAndWorkgroupAfter16WayChanged(Iprovider provider, iohp_portable16WayAssignment_t oldValue)
        {
            // Postread profile has not been called yet
            if (provider.Items.Exists((int)dsdbm_items_main.DsdbmTrunkedPortableRaw))
            {
                var recordNumbers = provider.Items[(int)dsdbm_items_main.DsdbmTrunkedSubscriptions].RecordNumbers;

                var usingZones = UsingZones(provider);
                var oldTypeWasZones = UsingZones(Get3WayAssignmentType(provider), oldValue);
                if (usingZones || oldTypeWasZones)
                {
                    TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.UpdateStartupZone(provider, recordNumbers);
                }

                var usingWorkgroups = UsingWorkgroups(provider);
                var oldTypeWasWorkgroups = UsingWorkgroups(Get3WayAssignmentType(provider), oldValue);
                if (usingWorkgroups || oldTypeWasWorkgroups)
                {
                    TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.UpdateStartupWorkgroup(provider, recordNumbers);
                }
            }
        }

        /// <summary>
        /// Loops over every settings record, filling values before storing the type. For networks,
        /// records other than 1 copy record 1's values, which relies on record 1 being visited
        /// before the others.
        /// </summary>
        public void Update3WayAssignmentTypes(Iprovider provider, iohp_portable3WayAssignment_t newAssignment)
        {
            var raw = provider.Items[(int)dsdbm_items_main.DsdbmTrunkedSelectorSettings];
            foreach (var recordNumber in raw.RecordNumbers)
            {
                Update3WayAssignmentType(provider, recordNumber, newAssignment);
                raw.Fields[ui_dsdbm_main.DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED].set_ValueLong(recordNumber, (int)newAssignment);
            }
        }

        /// <summary>
        /// Fills one record's A/B/C values for the given type from the combo list built for that
        /// record's network.
        /// </summary>
        public void Update3WayAssignmentType(Iprovider provider, int recordNumber, iohp_portable3WayAssignment_t newAssignment)
        {
            var comboItems = new List<string>();
            Get3WayComboItems(provider, comboItems, recordNumber, newAssignment);

            switch (newAssignment)
            {
                case iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_DISABLED:
                case iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_KEYPAD_LOCK:
                    Assign3WayValues(provider, recordNumber, string.Empty, string.Empty, string.Empty);
                    break;

                case iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_NETWORKS:
                    // Record 1 takes the first network ids from the list; every other record
                    // copies record 1, so all networks offer the same three networks.
                    if (recordNumber != 1)
                    {
                        var item = provider.Items[(int)dsdbm_items_main.DsdbmTrunkedSelectorSettings];
                        Assign3WayValues(provider, recordNumber,
                                         item.Fields[ui_dsdbm_main.DSDBM_3WAY_TRUNKED_VALUE_A].get_ValueString(1),
                                         item.Fields[ui_dsdbm_main.DSDBM_3WAY_TRUNKED_VALUE_B].get_ValueString(1),
                                         item.Fields[ui_dsdbm_main.DSDBM_3WAY_TRUNKED_VALUE_C].get_ValueString(1));
                    }
                    else
                    {
                        Assign3WayValues(provider, recordNumber, comboItems);
                    }
                    break;

                case iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_WORKGROUPS: 
                case iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_ZONES:
                    {
                        // Workgroups and zones come from each network's own list, so values differ
                        // per network.
                        Assign3WayValues(provider, recordNumber, comboItems);
                        break;
                    }
            }
        }

        /// <summary>
        /// Spreads a list over A/B/C: A is the first item, B the second if present and otherwise A,
        /// and C the third if present and otherwise B. Example: [X] gives X, X, X; [X, Y] gives X,
        /// Y, Y; [X, Y, Z, W] gives X, Y, Z. The list needs at least one item, as ElementAt(0)
        /// throws on an empty sequence.
        /// </summary>
        private void Assign3WayValues(Iprovider provider, int recordNumber, IEnumerable<string> values)
        {
            var defaultValue = values.ElementAt(0);

            var value1 = defaultValue;
            var value2 = defaultValue;
            if (values.Count() > 1)
            {
                value1 = value2 = values.ElementAt(1);
            }

            if (values.Count() > 2)
            {
                value2 = values.ElementAt(2);
            }
            Assign3WayValues(provider, recordNumber, defaultValue, value1, value2);
        }

        /// <summary>
        /// Writes the three values into the given settings record.
        /// </summary>
        private void Assign3WayValues(Iprovider provider, int recordNumber, string value1, string value2, string value3)
        {
            var item = provider.Items[(int)dsdbm_items_main.DsdbmTrunkedSelectorSettings];

            item.Fields[ui_dsdbm_main.DSDBM_3WAY_TRUNKED_VALUE_A].set_ValueString(recordNumber, value1);
            item.Fields[ui_dsdbm_main.DSDBM_3WAY_TRUNKED_VALUE_B].set_ValueString(recordNumber, value2);
            item.Fields[ui_dsdbm_main.DSDBM_3WAY_TRUNKED_VALUE_C].set_ValueString(recordNumber, value3);
        }

        /// <summary>
        /// When the record's 3-way type is networks, the edited field named by uiid is written to
        /// settings records 1 to the network count, so all networks keep the same network values.
        /// For other types nothing is written. The method always returns true.
        /// </summary>
        public bool On3WaySelectorChange(Iprovider provider, int recordNumber, string uiid, string value)
        {
            var raw = provider.Items[(int)dsdbm_items_main.DsdbmTrunkedSelectorSettings];
            var assignment = (iohp_portable3WayAssignment_t)raw.Fields[ui_dsdbm_main.DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED].get_ValueLong(recordNumber);

            if (assignment == iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_NETWORKS)
            {
                var networkItem = provider.Items[(int)dsdbm_items_main.DsdbmMptDmrNetworks];
                var portableRaw = provider.Items[(int)dsdbm_items_main.DsdbmTrunkedSelectorSettings];
                for (var i = 1; i <= networkItem.RecordCount; i++)
                {
                    portableRaw.Fields[uiid].set_ValueString(i, value);
                }
            }
            return true;
        }

        /// <summary>
        /// Converts freshly read raw data into the editable form: it shifts indices up by one,
        /// turns 3-way indices into names, rebuilds the settings item from the raw records, turns
        /// 16-way pointers into names, and loads the working item for the first network. It does
        /// nothing when the settings item is missing or no trunked network exists.
        /// </summary>
        public void PostReadProcessing(Iprovider provider)
        {
            if (!provider.Items.Exists((int) dsdbm_items_main.DsdbmTrunkedSelectorSettings) || !TierSupport.gobjLocalTier.TrunkedNetworks.TrunkedNetworkExists(provider))
            {
                return;
            }

            var raw = provider.Items[(int)dsdbm_items_main.DsdbmTrunkedSelectorSettings];
            var portableRaw = provider.Items[(int)dsdbm_items_main.DsdbmTrunkedPortableRaw];

            // Only trunked-type raw records are converted; the query is evaluated as the loop
            // runs.
            var netOnly = portableRaw.RecordNumbers.Where(record =>
                portableRaw.Fields[ui_dsdbm_main.DSDBM_SELECTOR_SETTINGS_TYPE].get_ValueLong(record) ==
                (int)iohp_portableSelectorSettings_t.DSDBM_SELECTOR_SETTINGS_MPT_OR_DMR_TRUNKED);

            foreach (var record in netOnly)
            {
                // The stored network id and the three switch values are each raised by one,
                // matching the decrements in PreWriteProcessing.
                portableRaw.Fields[ui_dsdbm_main.DSDBM_MPT_DMR_NETWORK_ID].set_ValueLong(record, portableRaw.Fields[ui_dsdbm_main.DSDBM_MPT_DMR_NETWORK_ID].get_ValueLong(record) + 1);

                var switchValues = portableRaw.Fields[ui_dsdbm_main.DSDBM_3WAY_SWITCH_VALUES].get_ValueNumList(record);
                switchValues[0]++;
                switchValues[1]++;
                switchValues[2]++;

                var value = (iohp_portable3WayAssignment_t)portableRaw.Fields[ui_dsdbm_main.DSDBM_3WAY_SELECTOR_ASSIGNMENT].get_ValueLong(record);
                if (value == iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_ZONES)
                {
                    PostReadProcess3WayZoneAssignment(provider, portableRaw, record);
                }
                else if (value == iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_WORKGROUPS)
                {
                    PostReadProcess3WayWorkgroupAssignment(provider, portableRaw, record);
                }
                else if (value == iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_NETWORKS)
                {
                    PostReadProcess3WayNetworkAssignment(provider, portableRaw, record);
                }
            }

            // The settings item is rebuilt from the trunked raw records only after their values
            // were converted above.
            raw.EmptyItem(true);
            portableRaw.CopyToItemByFilterLong(raw, ui_dsdbm_main.DSDBM_SELECTOR_SETTINGS_TYPE, (int)iohp_portableSelectorSettings_t.DSDBM_SELECTOR_SETTINGS_MPT_OR_DMR_TRUNKED, "_TRUNKED");

            // Must come after the settings item is refilled, because Get16WayAssignmentType reads
            // the type from its record 1.
            PostReadProcess16WayAssignments(provider);

            // The working item is loaded for the network in networks record 1.
            OnChangeTrunkedNetwork(provider, provider.Items[(int)dsdbm_items_main.DsdbmMptDmrNetworks].Fields[ui_dsdbm_main.DSDBM_MPT_NETWORK_IDTRACKER].get_ValueLong(1));
        }

        /// <summary>
        /// Uses the switch values as network record numbers and stores those networks' ids as
        /// strings. Example: entries 2, 1, 3 make A the id of network record 2, B that of record 1
        /// and C that of record 3.
        /// </summary>
        private void PostReadProcess3WayNetworkAssignment(Iprovider provider, IdbItem portableRaw, int recordNumber)
        {
            var switchValues = portableRaw.Fields[ui_dsdbm_main.DSDBM_3WAY_SWITCH_VALUES].get_ValueNumList(recordNumber);
            var networks = provider.Items[(int)dsdbm_items_main.DsdbmMptDmrNetworks];
            portableRaw.Fields[ui_dsdbm_main.DSDBM_3WAY_TRUNKED_VALUE_A].set_ValueString(recordNumber, networks.Fields[ui_dsdbm_main.DSDBM_MPT_NETWORK_IDTRACKER].get_ValueLong(switchValues[0]).ToString());
            portableRaw.Fields[ui_dsdbm_main.DSDBM_3WAY_TRUNKED_VALUE_B].set_ValueString(recordNumber, networks.Fields[ui_dsdbm_main.DSDBM_MPT_NETWORK_IDTRACKER].get_ValueLong(switchValues[1]).ToString());
            portableRaw.Fields[ui_dsdbm_main.DSDBM_3WAY_TRUNKED_VALUE_C].set_ValueString(recordNumber, networks.Fields[ui_dsdbm_main.DSDBM_MPT_NETWORK_IDTRACKER].get_ValueLong(switchValues[2]).ToString());
        }

        /// <summary>
        /// The switch values are record numbers across the whole workgroups item, not positions
        /// within one network's workgroups; PreWriteProcess3WayWorkgroupAssignment produces the
        /// same kind of number.
        /// </summary>
        private void PostReadProcess3WayWorkgroupAssignment(Iprovider provider, IdbItem portableRaw, int recordNumber)
        {
            var switchValues = portableRaw.Fields[ui_dsdbm_main.DSDBM_3WAY_SWITCH_VALUES].get_ValueNumList(recordNumber);
            var workgroups = provider.Items[(int)dsdbm_items_main.DsdbmWorkgroups];
            portableRaw.Fields[ui_dsdbm_main.DSDBM_3WAY_TRUNKED_VALUE_A].set_ValueString(recordNumber, workgroups.Fields[ui_dsdbm_main.DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME].get_ValueString(switchValues[0]));
            portableRaw.Fields[ui_dsdbm_main.DSDBM_3WAY_TRUNKED_VALUE_B].set_ValueString(recordNumber, workgroups.Fields[ui_dsdbm_main.DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME].get_ValueString(switchValues[1]));
            portableRaw.Fields[ui_dsdbm_main.DSDBM_3WAY_TRUNKED_VALUE_C].set_ValueString(recordNumber, workgroups.Fields[ui_dsdbm_main.DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME].get_ValueString(switchValues[2]));

        }

        /// <summary>
        /// Same as the workgroup form but for zone names; the special case below changes all three
        /// entries before the lookup.
        /// </summary>
        private void PostReadProcess3WayZoneAssignment(Iprovider provider, IdbItem portableRaw, int recordNumber)
        {
            var switchValues = portableRaw.Fields[ui_dsdbm_main.DSDBM_3WAY_SWITCH_VALUES].get_ValueNumList(recordNumber);
            var zones = provider.Items[(int)dsdbm_items_main.DsdbmMptDmrZones];

            // The Common Tier can support three zones in a selector but the PCAPPS Portable Tier Zone Selector only supports
            // 2 zones. As a result the 3rd Zone assignment (Which represents "All Zones") will show an invalid
            // amount of zones assigned. Hence when the 3rd zone is processed force to the 2nd Zone (1st Zone in raw data)
            // to prevent an "assignment out out bounds: <zone value>" error.
            if (recordNumber == 2 && (zones.RecordCount == 1))
            {
                // With exactly one zone, all three values become that zone's name.
                switchValues[0] = 1;
                switchValues[1] = 1;
                switchValues[2] = 1;
            }

            portableRaw.Fields[ui_dsdbm_main.DSDBM_3WAY_TRUNKED_VALUE_A].set_ValueString(recordNumber, zones.Fields[ui_dsdbm_main.DSDBM_VIRTUAL_MATRIX_ZONE_NAME].get_ValueString(switchValues[0]));
            portableRaw.Fields[ui_dsdbm_main.DSDBM_3WAY_TRUNKED_VALUE_B].set_ValueString(recordNumber, zones.Fields[ui_dsdbm_main.DSDBM_VIRTUAL_MATRIX_ZONE_NAME].get_ValueString(switchValues[1]));
            portableRaw.Fields[ui_dsdbm_main.DSDBM_3WAY_TRUNKED_VALUE_C].set_ValueString(recordNumber, zones.Fields[ui_dsdbm_main.DSDBM_VIRTUAL_MATRIX_ZONE_NAME].get_ValueString(switchValues[2]));
        }
        
        /// <summary>
        /// Turns each trunked raw 16-way record's pointers into the names shown in the working
        /// item. Pointers are stored one lower than record numbers. Example: for presets, pointer 0
        /// gives the label of preset record 1. Disabled leaves the option empty.
        /// </summary>
        private void PostReadProcess16WayAssignments(Iprovider provider)
        {
            var assignmentType = Get16WayAssignmentType(provider);

            var sixteenWayItem = provider.Items[(int) dsdbm_items_main.DsdbmPortableRaw];

            var netOnly = sixteenWayItem.RecordNumbers.Where(record =>
                sixteenWayItem.Fields[ui_dsdbm_main.DSDBM_16_WAY_RECORD_TYPE].get_ValueLong(record) ==
                (int)iohp_portableSelectorSettings_t.DSDBM_SELECTOR_SETTINGS_MPT_OR_DMR_TRUNKED);
            
            foreach (var record in netOnly)
            {
                var pointer1Value = sixteenWayItem.Fields[ui_dsdbm_main.DSDBM_16_WAY_POINTER_1].get_ValueLong(record);
                var optionValue = string.Empty;
                if (assignmentType == iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_PRESETS)
                {
                    // Preset, workgroup and zone lookups use record numbers across the whole item;
                    // PreWriteProcess16WayAssignments finds them again by network id and name.
                    optionValue = provider.Items[(int)dsdbm_items_main.DsdbmMptPresetCalls].Fields[ui_dsdbm_main.DSDBM_MPT_PRESET_CALL_LABEL].get_ValueString(pointer1Value+1);
                }
                else if (assignmentType == iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_WORKGROUPS)
                {
                    optionValue = provider.Items[(int)dsdbm_items_main.DsdbmWorkgroups].Fields[ui_dsdbm_main.DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME].get_ValueString(pointer1Value+1);
                }
                else if (assignmentType == iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_ZONES)
                {
                    optionValue = provider.Items[(int)dsdbm_items_main.DsdbmMptDmrZones].Fields[ui_dsdbm_main.DSDBM_VIRTUAL_MATRIX_ZONE_NAME].get_ValueString(pointer1Value+1);
                }
                else if (assignmentType == iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_ZONES_AND_WORKGROUPS)
                {
                    // Zones-and-workgroups fills both fields: pointer 1 selects the workgroup and
                    // pointer 2, plus one, the zone written into the filter field.
                    optionValue = provider.Items[(int)dsdbm_items_main.DsdbmWorkgroups].Fields[ui_dsdbm_main.DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME].get_ValueString(pointer1Value+1);

                    sixteenWayItem.Fields[ui_dsdbm_main.DSDBM_16_WAY_OPTION_FILTER_TRUNKED].set_ValueString(record,
                        provider.Items[(int)dsdbm_items_main.DsdbmMptDmrZones].Fields[ui_dsdbm_main.DSDBM_VIRTUAL_MATRIX_ZONE_NAME].get_ValueString(sixteenWayItem.Fields[ui_dsdbm_main.DSDBM_16_WAY_POINTER_2].get_ValueLong(record) + 1));
                }
                else if (assignmentType == iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_MY_WORKGROUPS)
                {
                    var comboItem = provider.Items[(int)dsdbm_items_main.dsdbm_items_virtual_SixteenWaySelector_16]
                                            .Fields[ui_dsdbm_main.DSDBM_16_WAY_MY_WORKGROUPS_COMBO];
                  // My-workgroups has no plus-one shift: pointer 1 is matched as text against
                  // ComboIndexArray, and the entry at the same index of ComboItemArray becomes the
                  // option.
                  var recordNumber = Array.IndexOf(comboItem.ComboIndexArray, pointer1Value.ToString());
                  optionValue = comboItem.ComboItemArray[recordNumber];
                }

                sixteenWayItem.Fields[ui_dsdbm_main.DSDBM_16_WAY_OPTION_TRUNKED].set_ValueString(record, optionValue);
            }
        }

        /// <summary>
        /// Converts the edited settings back into raw form before writing: it replaces the trunked
        /// raw records with the settings records, turns names into indices, lowers them by one,
        /// sorts, and converts 16-way names into pointers. It does nothing when the settings item
        /// is missing or no trunked network exists.
        /// </summary>
        public void PreWriteProcessing(Iprovider provider)
        {
            if (!provider.Items.Exists((int) dsdbm_items_main.DsdbmTrunkedSelectorSettings) || !TierSupport.gobjLocalTier.TrunkedNetworks.TrunkedNetworkExists(provider))
            {
                return;
            }

            var trunkedItem = provider.Items[(int)dsdbm_items_main.DsdbmTrunkedSelectorSettings];
            var portableRaw = provider.Items[(int)dsdbm_items_main.DsdbmTrunkedPortableRaw];

            // Copy from trunked to raw
            portableRaw.EmptyItemByFilterLong(ui_dsdbm_main.DSDBM_SELECTOR_SETTINGS_TYPE, (int) iohp_portableSelectorSettings_t.DSDBM_SELECTOR_SETTINGS_MPT_OR_DMR_TRUNKED, true);
            trunkedItem.CopyToItem(portableRaw, "_TRUNKED");

            var netOnly = portableRaw.RecordNumbers.Where(record =>
                portableRaw.Fields[ui_dsdbm_main.DSDBM_SELECTOR_SETTINGS_TYPE].get_ValueLong(record) ==
                (int)iohp_portableSelectorSettings_t.DSDBM_SELECTOR_SETTINGS_MPT_OR_DMR_TRUNKED);
            
            foreach (var record in netOnly)
            {
                // The record's network id limits the workgroup and zone lookups to that network.
                var networkId = portableRaw.Fields[ui_dsdbm_main.DSDBM_MPT_DMR_NETWORK_ID].get_ValueLong(record);

                var value = (iohp_portable3WayAssignment_t)portableRaw.Fields[ui_dsdbm_main.DSDBM_3WAY_SELECTOR_ASSIGNMENT].get_ValueLong(record);
                if (value == iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_ZONES)
                {
                    PreWriteProcess3WayZoneAssignment(provider, portableRaw, networkId, record);
                }
                else if (value == iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_WORKGROUPS)
                {
                    PreWriteProcess3WayWorkgroupAssignment(provider, portableRaw, networkId, record);
                }
                else if (value == iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_NETWORKS)
                {
                    PreWriteProcess3WayNetworkAssignment(provider, portableRaw, record);
                }

                // Read after the helpers above stored the new list, so the one-lower shift applies
                // to the freshly found indices.
                var switchValues = portableRaw.Fields[ui_dsdbm_main.DSDBM_3WAY_SWITCH_VALUES].get_ValueNumList(record);
                switchValues[0]--;
                switchValues[1]--;
                switchValues[2]--;
            }

            // Sorting by type and then network id keeps the records grouped for each network.
            portableRaw.SortValuesByField(new[] { ui_dsdbm_main.DSDBM_SELECTOR_SETTINGS_TYPE, ui_dsdbm_main.DSDBM_MPT_DMR_NETWORK_ID});

            PreWriteProcess16WayAssignments(provider);
        }

        /// <summary>
        /// Parses each value as a network id and stores the networks record whose
        /// DSDBM_MPT_NETWORKS_ID equals that id minus one. Example: A = "3" searches for 2. The
        /// values must be numeric, as int.Parse throws FormatException otherwise, for example on an
        /// empty string.
        /// </summary>
        private void PreWriteProcess3WayNetworkAssignment(Iprovider provider, IdbItem portableRaw, int recordNumber)
        {
            var networks = provider.Items[(int)dsdbm_items_main.DsdbmMptDmrNetworks];
            var switchValues = new VLong();
            switchValues.Add(networks.FindMatch(ui_dsdbm_main.DSDBM_MPT_NETWORKS_ID, int.Parse(portableRaw.Fields[ui_dsdbm_main.DSDBM_3WAY_TRUNKED_VALUE_A].get_ValueString(recordNumber)) - 1, MatchType.mtFirst));
            switchValues.Add(networks.FindMatch(ui_dsdbm_main.DSDBM_MPT_NETWORKS_ID, int.Parse(portableRaw.Fields[ui_dsdbm_main.DSDBM_3WAY_TRUNKED_VALUE_B].get_ValueString(recordNumber)) - 1, MatchType.mtFirst));
            switchValues.Add(networks.FindMatch(ui_dsdbm_main.DSDBM_MPT_NETWORKS_ID, int.Parse(portableRaw.Fields[ui_dsdbm_main.DSDBM_3WAY_TRUNKED_VALUE_C].get_ValueString(recordNumber)) - 1, MatchType.mtFirst));

            portableRaw.Fields[ui_dsdbm_main.DSDBM_3WAY_SWITCH_VALUES].set_ValueNumList(recordNumber, switchValues);
        }

        /// <summary>
        /// Finds each name among this network's workgroups by the pair of network id and name; the
        /// result is a record number across the whole workgroups item.
        /// </summary>
        private void PreWriteProcess3WayWorkgroupAssignment(Iprovider provider, IdbItem portableRaw, int networkId, int recordNumber)
        {
            var workgroups = provider.Items[(int)dsdbm_items_main.DsdbmWorkgroups];
            var switchValues = new VLong();
            switchValues.Add(workgroups.FindMatch(new[] { ui_dsdbm_main.DSDBM_WORKGROUPS_NETWORK_ID, ui_dsdbm_main.DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME }, new object[] { networkId, portableRaw.Fields[ui_dsdbm_main.DSDBM_3WAY_TRUNKED_VALUE_A].get_ValueString(recordNumber) }, MatchType.mtFirst));
            switchValues.Add(workgroups.FindMatch(new[] { ui_dsdbm_main.DSDBM_WORKGROUPS_NETWORK_ID, ui_dsdbm_main.DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME }, new object[] { networkId, portableRaw.Fields[ui_dsdbm_main.DSDBM_3WAY_TRUNKED_VALUE_B].get_ValueString(recordNumber) }, MatchType.mtFirst));
            switchValues.Add(workgroups.FindMatch(new[] { ui_dsdbm_main.DSDBM_WORKGROUPS_NETWORK_ID, ui_dsdbm_main.DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME }, new object[] { networkId, portableRaw.Fields[ui_dsdbm_main.DSDBM_3WAY_TRUNKED_VALUE_C].get_ValueString(recordNumber) }, MatchType.mtFirst));

            portableRaw.Fields[ui_dsdbm_main.DSDBM_3WAY_SWITCH_VALUES].set_ValueNumList(recordNumber, switchValues);
        }

        /// <summary>
        /// Zone version of the name-to-record lookup, matching on network id and zone name.
        /// </summary>
        private void PreWriteProcess3WayZoneAssignment(Iprovider provider, IdbItem portableRaw, int networkId, int recordNumber)
        {
            var zones = provider.Items[(int)dsdbm_items_main.DsdbmMptDmrZones];
            var switchValues = new VLong();
            switchValues.Add(zones.FindMatch(new[] { ui_dsdbm_main.DSDBM_MPT_DMR_ZONES_NETWORK_ID, ui_dsdbm_main.DSDBM_VIRTUAL_MATRIX_ZONE_NAME }, new object[] { networkId, portableRaw.Fields[ui_dsdbm_main.DSDBM_3WAY_TRUNKED_VALUE_A].get_ValueString(recordNumber) }, MatchType.mtFirst));
            switchValues.Add(zones.FindMatch(new[] { ui_dsdbm_main.DSDBM_MPT_DMR_ZONES_NETWORK_ID, ui_dsdbm_main.DSDBM_VIRTUAL_MATRIX_ZONE_NAME }, new object[] { networkId, portableRaw.Fields[ui_dsdbm_main.DSDBM_3WAY_TRUNKED_VALUE_B].get_ValueString(recordNumber) }, MatchType.mtFirst));
            switchValues.Add(zones.FindMatch(new[] { ui_dsdbm_main.DSDBM_MPT_DMR_ZONES_NETWORK_ID, ui_dsdbm_main.DSDBM_VIRTUAL_MATRIX_ZONE_NAME }, new object[] { networkId, portableRaw.Fields[ui_dsdbm_main.DSDBM_3WAY_TRUNKED_VALUE_C].get_ValueString(recordNumber) }, MatchType.mtFirst));

            portableRaw.Fields[ui_dsdbm_main.DSDBM_3WAY_SWITCH_VALUES].set_ValueNumList(recordNumber, switchValues);
        }
        
        /// <summary>
        /// Turns each trunked raw 16-way record's option (and filter, for zones-and-workgroups)
        /// into pointers by looking up records matching network id and name. Example: option at
        /// workgroup record 4 and filter zone at record 2 store pointers 3 and 1.
        /// </summary>
        private void PreWriteProcess16WayAssignments(Iprovider provider)
        {
            var assignmentType = Get16WayAssignmentType(provider);
            var sixteenWayItem = provider.Items[(int)dsdbm_items_main.DsdbmPortableRaw];
            var netOnly = sixteenWayItem.RecordNumbers.Where(record =>
                sixteenWayItem.Fields[ui_dsdbm_main.DSDBM_16_WAY_RECORD_TYPE].get_ValueLong(record) ==
                (int)iohp_portableSelectorSettings_t.DSDBM_SELECTOR_SETTINGS_MPT_OR_DMR_TRUNKED);

            foreach (var record in netOnly)
            {
                var networkId = sixteenWayItem.Fields[ui_dsdbm_main.DSDBM_MPT_DMR_16_WAY_NETWORK_ID].get_ValueLong(record);
                // Both pointers start at 1, so types that set neither, such as disabled, store 0
                // after the decrement, and pointer 2 stays 0 for every type except
                // zones-and-workgroups.
                var pointer1Value = 1;
                var pointer2Value = 1;
                var option = sixteenWayItem.Fields[ui_dsdbm_main.DSDBM_16_WAY_OPTION_TRUNKED].get_ValueString(record);

                if (assignmentType == iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_PRESETS)
                {
                    pointer1Value = provider.Items[(int)dsdbm_items_main.DsdbmMptPresetCalls].FindMatch(new[] { ui_dsdbm_main.DSDBM_MPT_PRESET_CALL_NETWORK_ID, ui_dsdbm_main.DSDBM_MPT_PRESET_CALL_LABEL }, new object[] { networkId, option }, default(MatchType));
                }
                else if (assignmentType == iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_WORKGROUPS)
                {
                    pointer1Value = provider.Items[(int)dsdbm_items_main.DsdbmWorkgroups].FindMatch(new[] { ui_dsdbm_main.DSDBM_WORKGROUPS_NETWORK_ID, ui_dsdbm_main.DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME }, new object[] { networkId, option }, default(MatchType));
                }
                else if (assignmentType == iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_ZONES)
                {
                    pointer1Value = provider.Items[(int)dsdbm_items_main.DsdbmMptDmrZones].FindMatch(new[] { ui_dsdbm_main.DSDBM_MPT_DMR_ZONES_NETWORK_ID, ui_dsdbm_main.DSDBM_VIRTUAL_MATRIX_ZONE_NAME }, new object[] { networkId, option }, default(MatchType));
                }
                else if (assignmentType == iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_ZONES_AND_WORKGROUPS)
                {
                    pointer1Value = provider.Items[(int)dsdbm_items_main.DsdbmWorkgroups].FindMatch(new[] { ui_dsdbm_main.DSDBM_WORKGROUPS_NETWORK_ID, ui_dsdbm_main.DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME }, new object[] { networkId, option }, default(MatchType));

                    var filter = sixteenWayItem.Fields[ui_dsdbm_main.DSDBM_16_WAY_OPTION_FILTER_TRUNKED].get_ValueString(record);
                    pointer2Value = provider.Items[(int)dsdbm_items_main.DsdbmMptDmrZones].FindMatch(new[] { ui_dsdbm_main.DSDBM_MPT_DMR_ZONES_NETWORK_ID, ui_dsdbm_main.DSDBM_VIRTUAL_MATRIX_ZONE_NAME }, new object[] { networkId, filter }, default(MatchType));
                }
                else if (assignmentType == iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_MY_WORKGROUPS)
                {
                  var comboItem = provider.Items[(int)dsdbm_items_main.dsdbm_items_virtual_SixteenWaySelector_16]
                                          .Fields[ui_dsdbm_main.DSDBM_16_WAY_MY_WORKGROUPS_COMBO];
                  // My-workgroups finds the option text in ComboItemArray and stores the matching
                  // ComboIndexArray entry as the pointer.
                  var recordNumber = Array.IndexOf(comboItem.ComboItemArray, option);
                  pointer1Value = int.Parse(comboItem.ComboIndexArray[recordNumber]);
                }

                // My-workgroups pointers are combo indices rather than record numbers, so they
                // skip the one-lower shift.
                if (assignmentType != iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_MY_WORKGROUPS)
                {
                  pointer1Value--;
                  pointer2Value--;
                }

                sixteenWayItem.Fields[ui_dsdbm_main.DSDBM_16_WAY_POINTER_1].set_ValueLong(record, pointer1Value);
                sixteenWayItem.Fields[ui_dsdbm_main.DSDBM_16_WAY_POINTER_2].set_ValueLong(record, pointer2Value);
            }
          sixteenWayItem.SortValuesByField(new[] {ui_dsdbm_main.DSDBM_16_WAY_RECORD_TYPE, ui_dsdbm_main.DSDBM_MPT_DMR_16_WAY_NETWORK_ID});
        }

        /// <summary>
        /// True when any settings record has the networks 3-way type and holds this network's id,
        /// as text, in A, B or C.
        /// </summary>
        public bool NetworkAssignedTo3WayPosition(Itier tier, int networkRecordNumber)
        {
            var selectorSettings = tier.CurrentProvider.Items[(int)dsdbm_items_main.DsdbmTrunkedSelectorSettings];
            var networkId = tier.CurrentProvider.Items[(int) dsdbm_items_main.DsdbmMptDmrNetworks].Fields[ui_dsdbm_main.DSDBM_MPT_NETWORK_IDTRACKER].get_ValueLong(networkRecordNumber);
            return selectorSettings.RecordNumbers.Where(recordNumber => 
                selectorSettings.Fields[ui_dsdbm_main.DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED].get_ValueLong(recordNumber) == (int)iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_NETWORKS &&
                IsValueAssignedToAny3WayPosition(selectorSettings, recordNumber, networkId.ToString())).Any();
        }

        /// <summary>
        /// Plain string equality against the three stored values, so network ids must be passed in
        /// the same text form Get3WayComboItems stores.
        /// </summary>
        public bool IsValueAssignedToAny3WayPosition(IdbItem trunkedSelectorSettingsItem, int recordNumber, string value)
        {
            var selectorSettings = trunkedSelectorSettingsItem;
            return selectorSettings.Fields[ui_dsdbm_main.DSDBM_3WAY_TRUNKED_VALUE_A].get_ValueString(recordNumber) == value ||
                   selectorSettings.Fields[ui_dsdbm_main.DSDBM_3WAY_TRUNKED_VALUE_B].get_ValueString(recordNumber) == value ||
                   selectorSettings.Fields[ui_dsdbm_main.DSDBM_3WAY_TRUNKED_VALUE_C].get_ValueString(recordNumber) == value;
        }

        public iohp_portable16WayAssignment_t Get16WayAssignmentType(Iprovider provider)
        {
            // Record 1 holds the global 16-way type, which the change handlers copy to every
            // record.
            return (iohp_portable16WayAssignment_t)provider.Items[(int)dsdbm_items_main.DsdbmTrunkedSelectorSettings].Fields[ui_dsdbm_main.DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED].get_ValueLong(1);
        }

        public iohp_portable3WayAssignment_t Get3WayAssignmentType(Iprovider provider)
        {
            return (iohp_portable3WayAssignment_t)provider.Items[(int)dsdbm_items_main.DsdbmTrunkedSelectorSettings].Fields[ui_dsdbm_main.DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED].get_ValueLong(1);
        }

        /// <summary>
        /// Searches only the working item, so only the currently loaded network is checked;
        /// FindString returning -1 means no match.
        /// </summary>
        public bool IsValueAssignedTo16WayPostionForCurrentNetwork(Iprovider provider, string value, string fieldName = ui_dsdbm_main.DSDBM_16_WAY_OPTION_TRUNKED)
        {
            var item = provider.Items[(int)dsdbm_items_main.DsdbmSixteenWaySelector];
            var index = item.Fields[fieldName].FindString(value);
            return index != -1;
        }

        /// <summary>
        /// Sets the option of working-item position recordNr to the first workgroup with
        /// assignments in the given zone on the current network. It returns false and leaves the
        /// option unchanged when the zone has none.
        /// </summary>
        public bool AssignFirstWorkgroup(Iprovider provider, string value, int recordNr)
        {
            var networkId = TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkId(provider);
            var workgroups = TierSupport.gobjLocalTier.Matrix.GetWorkgroupsWithAssignmentsForZone(provider, networkId, value, true, false, false);
            if (!workgroups.Any())
            {
                return false;
            }

            var item = provider.Items[(int)dsdbm_items_main.DsdbmSixteenWaySelector];
            item.Fields[ui_dsdbm_main.DSDBM_16_WAY_OPTION_TRUNKED].set_ValueString(recordNr, workgroups.First());
            return true;
        }

        /// <summary>
        /// Perform final validation since user may have changed their mind while on the third form (zone/workgroups)
        /// </summary>
        public bool FinalValidateMatrixAssignments(Itier tier)
        {
            // Checks only when the tier is portable, a trunked network exists and the global type
            // is zones-and-workgroups; every other case passes.
            if (CommonGlobals.IsPortable(tier) && TierSupport.gobjLocalTier.TrunkedNetworks.TrunkedNetworkExists(tier.CurrentProvider))
            {
                var typeSelect = TierSupport.gobjLocalTier.TrunkedSelectors.Get16WayAssignmentType(tier.CurrentProvider);
                if (typeSelect == iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_ZONES_AND_WORKGROUPS)
                {
                    
                    var virtualSixteenWay = tier.CurrentProvider.Items[(int)dsdbm_items_main.DsdbmVirtualMatrix];
                    var raw16WayItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.DsdbmPortableRaw];

                    var netOnly = raw16WayItem.RecordNumbers.Where(record =>
                        raw16WayItem.Fields[ui_dsdbm_main.DSDBM_16_WAY_RECORD_TYPE].get_ValueLong(record) ==
                        (int)iohp_portableSelectorSettings_t.DSDBM_SELECTOR_SETTINGS_MPT_OR_DMR_TRUNKED);
                    
                    foreach (var record in netOnly)
                    {
                        // Each trunked raw 16-way record, across all networks, needs a matrix row
                        // with the same network id, zone and workgroup; FindMatch returning 0
                        // means none exists.
                        if (virtualSixteenWay.FindMatch(new[]
                                                            {
                                                                ui_dsdbm_main.DSDBM_MATRIX_NETWORK_ID, 
                                                                ui_dsdbm_main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME, 
                                                                ui_dsdbm_main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME
                                                            },
                                                        new object[] 
                                                            {
                                                                raw16WayItem.Fields[ui_dsdbm_main.DSDBM_MPT_DMR_16_WAY_NETWORK_ID].get_ValueLong(record), 
                                                                raw16WayItem.Fields[ui_dsdbm_main.DSDBM_16_WAY_OPTION_FILTER_TRUNKED].get_ValueString(record), 
                                                                raw16WayItem.Fields[ui_dsdbm_main.DSDBM_16_WAY_OPTION_TRUNKED].get_ValueString(record) 
                                                            },
                                                        MatchType.mtFirst) == 0)
                        {
                            tier.Messenger.MsgBox(Resources.OneOrMore16WaySelectorAssignmentsHaveNoValueInTheMatrix, MsgBoxStyle.Exclamation);
                            return false;
                        }
                    }
                }
            }

            return true;
        }

        public void SetSelectorAssignmentMode(Iprovider provider, pcapps_chanListTypeSelect_t newValue)
        {
            // The current network field's value is used as a settings record number, so the mode
            // is stored per network.
            var networkNumber = provider.get_Field(ui_dsdbm_main.DSDBM_CURRENT_MPT_NETWORK_ID).get_ValueLong(1);

            provider.Items[(int)dsdbm_items_main.DsdbmTrunkedSelectorSettings].Fields[ui_dsdbm_main.DSDBM_MPT_DMR_16_WAY_SELECTOR_TYPE_TRUNKED].set_ValueLong(networkNumber, (int)newValue);
        }

        public pcapps_chanListTypeSelect_t GetSelectorAssignmentMode(Iprovider provider)
        {
            var networkNumber = provider.get_Field(ui_dsdbm_main.DSDBM_CURRENT_MPT_NETWORK_ID).get_ValueLong(1);

            return (pcapps_chanListTypeSelect_t)provider.Items[(int)dsdbm_items_main.DsdbmTrunkedSelectorSettings].Fields[ui_dsdbm_main.DSDBM_MPT_DMR_16_WAY_SELECTOR_TYPE_TRUNKED].get_ValueLong(networkNumber);
        }

        /// <summary>
        /// Refills the current network's 16-way positions from virtual items, but only outside
        /// mobile tiers, only in non-manual mode, and only when the stored global type equals
        /// assignmentType. It then reloads the working item.
        /// </summary>
        public void AssignNewComboValuesIfRequired(Itier tier, iohp_portable16WayAssignment_t assignmentType)
        {
            if (CommonGlobals.IsMobile(tier))
            {
                return;
            }

            var networkNumber = tier.CurrentProvider.get_Field(ui_dsdbm_main.DSDBM_CURRENT_MPT_NETWORK_ID).get_ValueLong(1);
            var item = tier.CurrentProvider.Items[(int) dsdbm_items_main.DsdbmTrunkedSelectorSettings];

            var mode = (pcapps_chanListTypeSelect_t) item.Fields[ui_dsdbm_main.DSDBM_MPT_DMR_16_WAY_SELECTOR_TYPE_TRUNKED].get_ValueLong(networkNumber);
            var assignment = Get16WayAssignmentType(tier.CurrentProvider);
            
            if ((mode == pcapps_chanListTypeSelect_t.PCAPPS_CHAN_LIST_MANUAL || assignment != assignmentType))
            {
                return;
            }

            // Passes true for useVirtualItems, so the lists come from the virtual presets,
            // workgroups and zones.
            OnChange16WayAssignmentType(tier, networkNumber, assignment, true);
            OnChangeTrunkedNetworkAndRefresh(tier, TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkId(tier.CurrentProvider));
        }

        /// <summary>
        /// Refills the current network's positions from the non-virtual items with no mode check,
        /// then reloads the working item.
        /// </summary>
        public void OnChangeToAutoAssignFirst16(Itier tier)
        {
            var networkNumber = tier.CurrentProvider.get_Field(ui_dsdbm_main.DSDBM_CURRENT_MPT_NETWORK_ID).get_ValueLong(1);
            var assignment = Get16WayAssignmentType(tier.CurrentProvider);

            OnChange16WayAssignmentType(tier, networkNumber, assignment);
            OnChangeTrunkedNetworkAndRefresh(tier, TierSupport.gobjLocalTier.TrunkedNetworks.GetCurrentNetworkId(tier.CurrentProvider));
        }

        /// <summary>
        /// Maps the four raw items to their virtual counterparts when useVirtualItems is true. Any
        /// other raw item with useVirtualItems true returns 0, since virtualItem keeps its initial
        /// value.
        /// </summary>
        internal int GetItemNumber(bool useVirtualItems, dsdbm_items_main rawItem)
        {
            dsdbm_items_main virtualItem = 0;

            switch (rawItem)
            {
                case dsdbm_items_main.DsdbmMptPresetCalls:
                    virtualItem = dsdbm_items_main.DsdbmVirtualMptPresetCalls;
                    break;

                case dsdbm_items_main.DsdbmWorkgroups:
                    virtualItem = dsdbm_items_main.DsdbmVirtualWorkgroups;
                    break;

                case dsdbm_items_main.DsdbmMptDmrZones:
                    virtualItem = dsdbm_items_main.DsdbmVirtualMptDmrZones;
                    break;

                case dsdbm_items_main.DsdbmVirtualMatrix:
                    virtualItem = dsdbm_items_main.DsdbmVirtualMatrixItem;
                    break;
            }

            return useVirtualItems ? (int)virtualItem : (int) rawItem;
        }

        /// <summary>
        /// Rebuilds all trunked selector settings from scratch: it empties the settings item and
        /// the trunked raw 16-way records, adds one settings record and a fresh set of raw 16-way
        /// records per network, then applies record 1's types to every network.
        /// </summary>
        public void OnPostTransferToPortable(Itier tier)
        {   
            var mptNetworksItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.DsdbmMptDmrNetworks];
            var selectorSettings = tier.CurrentProvider.Items[(int)dsdbm_items_main.DsdbmTrunkedSelectorSettings];

            selectorSettings.EmptyItem(true);
            tier.CurrentProvider.Items[(int)dsdbm_items_main.DsdbmPortableRaw].EmptyItemByFilterLong(
                ui_dsdbm_main.DSDBM_16_WAY_RECORD_TYPE,
                (int) iohp_portableSelectorSettings_t.DSDBM_SELECTOR_SETTINGS_MPT_OR_DMR_TRUNKED, true);

            foreach (var checkRecordNumber in mptNetworksItem.RecordNumbers)
            {
                var newRecord = selectorSettings.AddRecord();

                var networkId = mptNetworksItem.Fields[ui_dsdbm_main.DSDBM_MPT_NETWORK_IDTRACKER].get_ValueLong(checkRecordNumber);

                // Each new settings record gets record type 1 and its network's id; FindMatch in
                // OnPostAddNetwork and FindLong in IsWorkgroupUsedByThreeWaySelector look records
                // up by this id.
                selectorSettings.Fields[ui_dsdbm_main.DSDBM_SELECTOR_SETTINGS_TYPE_TRUNKED].set_ValueLong(newRecord, 1);
                selectorSettings.Fields[ui_dsdbm_main.DSDBM_MPT_DMR_NETWORK_ID_TRUNKED].set_ValueLong(newRecord, networkId);

                Create16WayRecordsForNetwork(tier, networkId);
            }

            // With no networks there are no settings records, so the type writes and handlers are
            // skipped.
            if (mptNetworksItem.RecordCount > 0)
            {
                selectorSettings.Fields[ui_dsdbm_main.DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED].set_ValueLong(1, 0);
                selectorSettings.Fields[ui_dsdbm_main.DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED].set_ValueLong(1, 0);
                // Both types in record 1 were just set to 0, and the handlers run with
                // manuallyValidating false, so the zone/workgroup prompt is skipped; the other
                // checks in the handlers still run.
                OnChange3WayAssignmentType(tier, (iohp_portable3WayAssignment_t)selectorSettings.Fields[ui_dsdbm_main.DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED].get_ValueLong(1), false);
                OnChange16WayAssignmentType(tier, (iohp_portable16WayAssignment_t)selectorSettings.Fields[ui_dsdbm_main.DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED].get_ValueLong(1), false);
            }
        }

        /// <summary>
        /// For portable tiers, reports whether the workgroup in this virtual workgroups record is
        /// one of the A/B/C values of its network's settings record while that record's 3-way type
        /// is workgroups. The message is shown only when it is not null or empty.
        /// </summary>
        public static bool IsWorkgroupUsedByThreeWaySelector(Itier tier, int workgroupRecordNumber, string message = null)
        {
            if (CommonGlobals.IsPortable(tier))
            {
                var networkId = tier.CurrentProvider.Items[(int)dsdbm_items_main.DsdbmVirtualWorkgroups].Fields[ui_dsdbm_main.DSDBM_WORKGROUPS_NETWORK_ID].get_ValueLong(workgroupRecordNumber);
                var workgroupName = tier.CurrentProvider.Items[(int)dsdbm_items_main.DsdbmVirtualWorkgroups].Fields[ui_dsdbm_main.DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME].get_ValueString(workgroupRecordNumber);

                var item = tier.CurrentProvider.Items[(int)dsdbm_items_main.DsdbmTrunkedSelectorSettings];

                // Finds the network's settings record by its id, so the 3-way type tested is that
                // network's own copy.
                var networkRecordNumber = item.Fields[ui_dsdbm_main.DSDBM_MPT_DMR_NETWORK_ID_TRUNKED].FindLong(networkId);
                if (item.Fields[ui_dsdbm_main.DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED].get_ValueLong(networkRecordNumber) == (int)iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_WORKGROUPS &&
                    TierSupport.gobjLocalTier.TrunkedSelectors.IsValueAssignedToAny3WayPosition(item, networkRecordNumber, workgroupName))
                {
                    if (!string.IsNullOrEmpty(message))
                    {
                        tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation);
                    }

                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// Counts a workgroup as used only in manual selector mode with a workgroups or
        /// zones-and-workgroups 16-way type, and only when its name appears in the working item,
        /// meaning the current network.
        /// </summary>
        public static bool IsWorkgroupUsedBySixteenWaySelector(Itier tier, int workgroupRecordNumber, string message = null)
        {
            if (CommonGlobals.IsPortable(tier))
            {
                var workgroupName = tier.CurrentProvider.Items[(int)dsdbm_items_main.DsdbmVirtualWorkgroups].Fields[ui_dsdbm_main.DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME].get_ValueString(workgroupRecordNumber);
                var typeAssignment = TierSupport.gobjLocalTier.TrunkedSelectors.Get16WayAssignmentType(tier.CurrentProvider);

                if (TierSupport.gobjLocalTier.TrunkedSelectors.GetSelectorAssignmentMode(tier.CurrentProvider) ==
                    pcapps_chanListTypeSelect_t.PCAPPS_CHAN_LIST_MANUAL)
                {
                    if ((typeAssignment == iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_ZONES_AND_WORKGROUPS ||
                        typeAssignment == iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_WORKGROUPS) &&
                        TierSupport.gobjLocalTier.TrunkedSelectors.IsValueAssignedTo16WayPostionForCurrentNetwork(tier.CurrentProvider, workgroupName))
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
        /// Returns the 16-way type of the first trunked-type raw record; First throws
        /// InvalidOperationException when no such record exists.
        /// </summary>
        public iohp_portable16WayAssignment_t GetTrunkedAssignmentTypeFromRaw(Iprovider sourceProvider)
        {
            var selectorAssignmentTypeOfFirstItem = sourceProvider.Items[(int)dsdbm_items_main.DsdbmTrunkedPortableRaw];
            var selectorTypeField = selectorAssignmentTypeOfFirstItem.Fields[ui_dsdbm_main.DSDBM_SELECTOR_SETTINGS_TYPE];
            var assignmentTypeField = selectorAssignmentTypeOfFirstItem.Fields[ui_dsdbm_main.DSDBM_16WAY_SELECTOR_ASSIGNMENT];
            var type = selectorAssignmentTypeOfFirstItem.RecordNumbers.Where(record => selectorTypeField.get_ValueLong(record) == (int)iohp_portableSelectorSettings_t.DSDBM_SELECTOR_SETTINGS_MPT_OR_DMR_TRUNKED).Select(record => (iohp_portable16WayAssignment_t)assignmentTypeField.get_ValueLong(record));
            return type.First();
        }

        /// <summary>
        /// Returns true when the raw item is absent; otherwise it refuses, with a message, when the
        /// source's 16-way type is my-workgroups.
        /// </summary>
        public bool Do16WaySelectorScanListBackwardsCompatabilityCheck(Iprovider sourceProvider, ITransMessage messenger)
        {
            if (!sourceProvider.Items.Exists((int)dsdbm_items_main.DsdbmTrunkedPortableRaw))
            {
                return true;
            }

            var type = GetTrunkedAssignmentTypeFromRaw(sourceProvider);

            if (type == iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_MY_WORKGROUPS)
            {
              messenger.MsgBox(Resources.MyWorkgroupsNotSupportedInTargetDb, MsgBoxStyle.Exclamation);
              return false;
            }

            return true;
        }

      /// <summary>
      /// Adds one record to the trunked raw item with the three switch values set to zero.
      /// </summary>
      public void BackWardsCompatibilityAddRecord(Iprovider destProvider)
      {
        var selectorAssignmentsOfFirstItem = destProvider.Items[(int)dsdbm_items_main.DsdbmTrunkedPortableRaw];
        var newRec = selectorAssignmentsOfFirstItem.AddRecord();
        var switchValues = new VLong { 0, 0, 0 };
        selectorAssignmentsOfFirstItem.Fields[ui_dsdbm_main.DSDBM_3WAY_SWITCH_VALUES].set_ValueNumList(newRec, switchValues);
      }

        /// <summary>
        /// A new array is built on each read, so callers cannot change the lists; they are only
        /// tested with Contains.
        /// </summary>
        public IEnumerable<iohp_portable16WayAssignment_t> SixteenWaySelectorTypesRequiringUseWorkgroupUI
        {
            get
            {
                return new[]
                           {
                               iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_ZONES,
                               iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_WORKGROUPS,
                               iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_ZONES_AND_WORKGROUPS,
                               iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_MY_WORKGROUPS
                           };
            }
        }

        public IEnumerable<iohp_portable16WayAssignment_t> SixteenWaySelectorTypesNotAllowedWithUseWorkgroupUI
        {
            get
            {
                return new[]
                           {
                               iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_PRESETS,
                           };
            }
        }

        public IEnumerable<iohp_portable3WayAssignment_t> ThreeWaySelectorTypesRequiringUseWorkgroupUI
        {
            get
            {
                return new[]
                           {
                               iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_ZONES,
                               iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_WORKGROUPS
                           };
            }
        }

        /// <summary>
        /// Moves a presets 16-way selector to disabled with no prompts. Disabled passes every check
        /// in the change handler, so the change always goes through.
        /// </summary>
        public void DisableAssignmentsNotAllowedWithUseWorkgroupUI(Itier tier)
        {
            var assignment16WayType = TierSupport.gobjLocalTier.TrunkedSelectors.Get16WayAssignmentType(tier.CurrentProvider);

            if (SixteenWaySelectorTypesNotAllowedWithUseWorkgroupUI.Contains(assignment16WayType))
            {
                OnChange16WayAssignmentType(tier, iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_DISABLED, false);

                tier.CurrentProvider.Items[(int)dsdbm_items_main.DsdbmTrunkedSelectorSettings].Fields[ui_dsdbm_main.DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED].set_ValueLong(1, (int)iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_DISABLED);
            }
        }

        /// <summary>
        /// Moves any 16-way and 3-way types that need UseWorkgroupUI to disabled with no prompts,
        /// 16-way first and then 3-way.
        /// </summary>
        public void DisableAssignmentsRequiringUseWorkgroupUI(Itier tier)
        {
            var assignment16WayType = TierSupport.gobjLocalTier.TrunkedSelectors.Get16WayAssignmentType(tier.CurrentProvider);

            if (SixteenWaySelectorTypesRequiringUseWorkgroupUI.Contains(assignment16WayType))
            {
                OnChange16WayAssignmentType(tier, iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_DISABLED, false);
                tier.CurrentProvider.Items[(int)dsdbm_items_main.DsdbmTrunkedSelectorSettings].Fields[ui_dsdbm_main.DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED].set_ValueLong(1, (int)iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_DISABLED);
            }

            var assignment3WayType = TierSupport.gobjLocalTier.TrunkedSelectors.Get3WayAssignmentType(tier.CurrentProvider);
            if (ThreeWaySelectorTypesRequiringUseWorkgroupUI.Contains(assignment3WayType))
            {
                OnChange3WayAssignmentType(tier, iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_DISABLED, false);
                tier.CurrentProvider.Items[(int)dsdbm_items_main.DsdbmTrunkedSelectorSettings].Fields[ui_dsdbm_main.DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED].set_ValueLong(1, (int)iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_DISABLED);
            }
        }

        /// <summary>
        /// When the destination's use-zone-workgroup-UI field is 0, disables the destination's
        /// 3-way and 16-way types wherever the source's types need that UI. The source's record
        /// number is written in the destination, so both must hold the record at the same number.
        /// </summary>
        public void BackwardsCompatibilityCorrectForWorkgroupUI(Iprovider sourceProvider, Iprovider destinationProvider)
        {
            var destDisplayProperties = destinationProvider.Items[(int) dsdbm_items_main.DsdbmDisplayProperties];
            var sourceSelectorSettings = sourceProvider.Items[(int) dsdbm_items_main.DsdbmTrunkedPortableRaw];
            var destSelectorSettings = destinationProvider.Items[(int) dsdbm_items_main.DsdbmTrunkedPortableRaw];

            var destUseWorkgroupField = destDisplayProperties.Fields[ui_dsdbm_main.DSDBM_MPT_USE_ZONE_WORKGROUP_UI];
            if (destUseWorkgroupField.get_ValueLong(1) == 0)
            {
                // Finds the first source raw record whose selector settings type is 1, the same
                // type value OnPostTransferToPortable writes.
                var recNr = sourceSelectorSettings.Fields[ui_dsdbm_main.DSDBM_SELECTOR_SETTINGS_TYPE].FindLong(1);

                var assignmentType3Way = (iohp_portable3WayAssignment_t)sourceSelectorSettings.Fields[ui_dsdbm_main.DSDBM_3WAY_SELECTOR_ASSIGNMENT].get_ValueLong(recNr);
                if (ThreeWaySelectorTypesRequiringUseWorkgroupUI.Contains(assignmentType3Way))
                {
                    destSelectorSettings.Fields[ui_dsdbm_main.DSDBM_3WAY_SELECTOR_ASSIGNMENT].set_ValueLong(recNr, (int) iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_DISABLED);
                }
                
                var assignmentType16way = (iohp_portable16WayAssignment_t)sourceSelectorSettings.Fields[ui_dsdbm_main.DSDBM_16WAY_SELECTOR_ASSIGNMENT].get_ValueLong(recNr);
                if (SixteenWaySelectorTypesRequiringUseWorkgroupUI.Contains(assignmentType16way))
                {
                    destSelectorSettings.Fields[ui_dsdbm_main.DSDBM_16WAY_SELECTOR_ASSIGNMENT].set_ValueLong(recNr, (int) iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_DISABLED);
                }
            }
        }
        /// <summary>
        /// Zones are in use when the 16-way type is zones or zones-and-workgroups, or the 3-way
        /// type is zones. Example: 3-way networks with 16-way zones-and-workgroups gives true.
        /// </summary>
        private bool UsingZones(iohp_portable3WayAssignment_t threeWayAssignmentType, iohp_portable16WayAssignment_t sixteenWayAssignmentType)
        {
            return sixteenWayAssignmentType == iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_ZONES ||
                sixteenWayAssignmentType == iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_ZONES_AND_WORKGROUPS ||
                threeWayAssignmentType == iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_ZONES;
        }

        /// <summary>
        /// Returns false when the DsdbmTrunkedPortableRaw item does not exist; otherwise it judges
        /// by the global types in settings record 1.
        /// </summary>
        public virtual bool UsingZones(Iprovider provider)
        {
            if (provider.Items.Exists((int)XpaCore.dsdbm_items_main.DsdbmTrunkedPortableRaw))
            {
                var sixteenWayAssignmentType = Get16WayAssignmentType(provider);
                var threeWayAssignmentType = Get3WayAssignmentType(provider);

                return UsingZones(threeWayAssignmentType, sixteenWayAssignmentType);
            }

            return false;
        }

        /// <summary>
        /// Workgroups are in use when the 16-way type is workgroups or zones-and-workgroups, or the
        /// 3-way type is workgroups.
        /// </summary>
        private bool UsingWorkgroups(iohp_portable3WayAssignment_t threeWayAssignmentType, iohp_portable16WayAssignment_t sixteenWayAssignmentType)
        {
            return sixteenWayAssignmentType == iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_WORKGROUPS ||
                sixteenWayAssignmentType == iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_ZONES_AND_WORKGROUPS ||
                threeWayAssignmentType == iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_WORKGROUPS;
        }

        /// <summary>
        /// Same existence check and record-1 types as UsingZones(provider).
        /// </summary>
        public virtual bool UsingWorkgroups(Iprovider provider)
        {
            if (provider.Items.Exists((int)XpaCore.dsdbm_items_main.DsdbmTrunkedPortableRaw))
            {
                var sixteenWayAssignmentType = Get16WayAssignmentType(provider);
                var threeWayAssignmentType = Get3WayAssignmentType(provider);

                return UsingWorkgroups(threeWayAssignmentType, sixteenWayAssignmentType);
            }

            return false;
        }

        /// <summary>
        /// When the destination has the use-zone-workgroup-UI field at 1 and a trunked raw item, a
        /// presets 16-way type in the first record of selector settings type 1 is changed to
        /// disabled, in line with SixteenWaySelectorTypesNotAllowedWithUseWorkgroupUI.
        /// </summary>
        public void BackwardsCompatibilityUpToVersion75FixInvalidSelector(Iprovider destProvider)
        {
            var destDisplayProperties = destProvider.Items[(int)dsdbm_items_main.DsdbmDisplayProperties];
            var destUseWorkgroup = destDisplayProperties.Fields[ui_dsdbm_main.DSDBM_MPT_USE_ZONE_WORKGROUP_UI];
            if (destUseWorkgroup.get_ValueLong(1) == 1)
            {
                if (destProvider.Items.Exists((int)dsdbm_items_main.DsdbmTrunkedPortableRaw))
                {
                    var destSelectorSettings = destProvider.Items[(int)dsdbm_items_main.DsdbmTrunkedPortableRaw];
                    var recordNumber = destSelectorSettings.Fields[ui_dsdbm_main.DSDBM_SELECTOR_SETTINGS_TYPE].FindLong(1);

                    var assignment16Way = destSelectorSettings.Fields[ui_dsdbm_main.DSDBM_16WAY_SELECTOR_ASSIGNMENT];
                    if (assignment16Way.get_ValueLong(recordNumber) == (int)iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_PRESETS)
                    {
                        assignment16Way.set_ValueLong(recordNumber, (int) iohp_portable16WayAssignment_t.DSDBM_16WAY_ASSIGN_DISABLED);
                    }
                }
            }
        }
    }
}
