using System;
using System.Collections.Generic;
using System.Linq;
using Garteno.DataSchema;
using Garteno.DataSchema.Torso;
using Types;
using TerminalSupportSoftwareResources.Properties;

namespace XpaCore.CommonTier
{
    /// <summary>
    /// Class to enforce the changing ZoneId invariant.
    /// </summary>
    public class ZoneIdInvariant
    {
        /// <summary>
        /// The function key actions that have ZoneId as parameter 1.
        /// </summary>
        private static pcapps_functionKey_t[] _functionKeyActionsThatHaveZoneIdAsParameter1 = new[] { VirtualFunctionKeys.FUNCTION_CHANNEL_OR_ZONE_CHANGE_ASSIGNED_CHANNEL, VirtualFunctionKeys.FUNCTION_CHANNEL_OR_ZONE_CHANGE_ASSIGNED_ZONE };

        /// <summary>
        /// struct that holds both the recordNumber and the ZoneId of a record.
        /// For use in LINQ queries between programs.
        /// </summary>
        private struct ZoneIdAndRecordNumber
        {
            public int ZoneId { get; set; }
            public int RecordNumber { get; set; }
        }

        /// <summary>
        /// Check Sort Order And Sequence. Throws InvalidOperationException if zones don't meet the ZoneId = RecordNumber invariant.
        /// </summary>
        /// <param name="zonesItem">The zones item table.</param>
        public virtual void CheckSortOrderAndSequence(IdbItem zonesItem)
        {
            // The query is deferred, so Any() reads the ZoneID values as they stand when it runs.
            // An empty zone table yields no mismatches and passes.
            IEnumerable<ZoneIdAndRecordNumber> recordsThatDontMatch = RecordsThatDoNotMatch(zonesItem);

            if (recordsThatDontMatch.Any())
            {
                // Throws with no message when any record's ZoneID differs from its record number.
                // Callers only learn that the invariant failed, not which zone failed it.
                throw new InvalidOperationException();
            }
        }

        /// <summary>
        /// Corrects the sort order and sequence of zones.
        /// </summary>
        /// <param name="provider">The provider.</param>
        public virtual void CorrectSortOrderAndSequence(Iprovider provider)
        {
            var items = provider.Items[(int)dsdbm_items_main.DSDBM_ZONES];
            // This query is also deferred. The foreach below reads each record's current ZoneID
            // before swapping, so it sees values that earlier SwapZoneIds calls have already changed.
            IEnumerable<ZoneIdAndRecordNumber> recordsThatDontMatch = RecordsThatDoNotMatch(items);

            if (recordsThatDontMatch.Any())
            {
                foreach (var record in recordsThatDontMatch.ToList())
                {
                    int currentZoneId = items.Fields["ZoneID"].get_ValueLong(record.RecordNumber);
                    if (currentZoneId == record.RecordNumber)
                    {
                        continue;
                    }

                    // Each mismatch swaps its ZoneID with its record number everywhere. For
                    // example, if record 2 holds ZoneID 5, every reference to 5 becomes 2 and
                    // every reference to 2 becomes 5.
                    SwapZoneIds(provider, currentZoneId, record.RecordNumber);
                }
            }

            // should have corrected the table, if everything goes ok the next CheckSortOrderAndSequence shouldn't
            // throw an InvalidOperationException exception. if it does that is because something has gone wrong and
            // we need to look at it again.
            CheckSortOrderAndSequence(provider.Items[(int)dsdbm_items_main.DSDBM_ZONES]);
        }

        /// <summary>
        /// Records that do not match the ZoneId == RecordNumber invariant.
        /// </summary>
        /// <param name="zonesItem">The zones item.</param>
        /// <returns>IEnumerable of ZoneIdAndRecordNumber.</returns>
        private IEnumerable<ZoneIdAndRecordNumber> RecordsThatDoNotMatch(IdbItem zonesItem)
        {
            // Both argument checks run only when the returned sequence is first enumerated, not
            // when this method is called.
            if (zonesItem == null)
            {
                throw new ArgumentNullException("zonesItem", "zonesItem is null.");
            }

            if (zonesItem.ItemID != (int)dsdbm_items_main.DSDBM_ZONES)
            {
                throw new ArgumentException("zonesItem", "zonesItem is not dsdbm_items_main.DSDBM_ZONES");
            }

            // The field is looked up once here and then read for every record while the query
            // enumerates.
            IdbField zoneIdField = zonesItem.Fields["ZoneID"];

            var zones = from zoneRecord in zonesItem.RecordNumbers
                        select new { record = zoneRecord, zoneId = zoneIdField.get_ValueLong(zoneRecord) };
            // Only mismatched records are kept, ordered by record number, so swaps are applied
            // from the lowest record upward.
            var sortedZones = from zone in zones
                              where zone.zoneId != zone.record
                              orderby zone.record
                              select new ZoneIdAndRecordNumber { RecordNumber = zone.record, ZoneId = zone.zoneId };

            return sortedZones;
        }
    
        /// <summary>
        /// Swaps the zone ids.
        /// </summary>
        /// <param name="provider">The provider.</param>
        /// <param name="zoneIdA">The zone id A.</param>
        /// <param name="zoneIdB">The zone id B.</param>
        public virtual void SwapZoneIds(Iprovider provider, int zoneIdA, int zoneIdB)
        {
            // Each call swaps values A and B within one field of one table. A table or field that
            // is absent is skipped without error, so this list can name tables that some
            // configurations lack.
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_ZONES, "ZoneID", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_CONFIGURATION, "DSDBM_STARTUP_ZONE_ID", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_GLOBAL_PRESETS_UI, "ZoneID", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_CORRESPONDING_CHANNELS_UI, "ZoneID", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_QUICK_TXRX_UI, "ZoneID", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_TGRP_HOME_CHANNELS_UI, "ZoneID", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_CHANNELS, "ZoneID", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_ITEM_CHANNELS_IN_ZONE, "ZoneID", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_GROUP, "ZoneID", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_SCAN_GROUPS_ALL, "ZoneID", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_GROUP_MEMBER, "DSDBM_GROUP_CHANNEL_ZONE_ID", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.dsdbm_temp_group_member_rec_vote, "DSDBM_GROUP_CHANNEL_ZONE_ID", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.dsdbm_temp_group_member_rec_delete, "DSDBM_GROUP_CHANNEL_ZONE_ID", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_CMBD_UI, "DSDBM_GROUP_CHANNEL_ZONE_ID", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_CMBD_TCS_UI, "DSDBM_GROUP_CHANNEL_ZONE_ID", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_CMBD_UTRR_UI, "DSDBM_GROUP_CHANNEL_ZONE_ID", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_EDITABLE_GLOBAL_PRESETS_UI, "DSDBM_GLOBAL_PRESET_ZONE", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_GLOBAL_SCANNING_PRESETS_UI, "DSDBM_GLOBAL_PRESET_ZONE", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_ADDRESS_BOOK_UI, "DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_SCAN_LIST_PRESET_ADD_CHANNELS_LIST_VIEW, "DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_MPT_CONVENTIONAL_ADDRESS_BOOK_UI, "DSDBM_MPT_CONV_CHAN_ZONE_ID", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_SCAN_MPT_CONVENTIONAL_ADDRESS_BOOK_UI, "DSDBM_MPT_CONV_CHAN_ZONE_ID", zoneIdA, zoneIdB);
            // String-valued zone fields are matched by the decimal text of the ids, so a stored
            // value with other formatting is left unchanged.
            SwapFieldValuesStringIfExists(provider, dsdbm_items_main.DSDBM_GPS_ALIAS_TABLE_UI, "DSDBM_BCD_ZONE", zoneIdA.ToString(), zoneIdB.ToString());
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_GPS_UI, "DSDBM_GPSPOLL_RESPONSE_ZONE_ID", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_PRESET_UI, "DSDBM_PRESET_ZONE_ID", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_PRESET_LIST_UI, "DSDBM_HOME_ZONE_ID", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_53_WAY_PRESET_UI, "DSDBM_53_ZONE_ID", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_16_WAY_PRESET_UI, "DSDBM_16_WAY_ZONE_ID", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_16_WAY_PRESET_UI_READONLY, "DSDBM_16_WAY_ZONE_ID", zoneIdA, zoneIdB);
            // The switch values are swapped only when the selector is manually assigned. The
            // scanning zone field of the same table is swapped unconditionally further down.
            UpdateThreeWaySelectorIfManual(provider, zoneIdA, zoneIdB);
            // Function keys store parameter 1 as text and carry zone ids only for certain actions,
            // so they need the filtered swap rather than a plain field swap.
            SwapFunctionKeyParameterIfExistsAndFunctionSetToValue(provider, "DSDBM_PRIMARY_ACTION", "DSDBM_PRIMARY_ACTION_PARAMETER_1", zoneIdA, zoneIdB);
            SwapFunctionKeyParameterIfExistsAndFunctionSetToValue(provider, "DSDBM_LONGPRESS_ACTION", "DSDBM_LONGPRESS_ACTION_PARAMETER_1", zoneIdA, zoneIdB);
            // This runs the swap and then re-sorts the table, so the channel-in-block rows end up
            // ordered by their new zone ids.
            UpdateChannelInBlockTable(provider, zoneIdA, zoneIdB);
            SwapFieldValuesStringIfExists(provider, dsdbm_items_main.DSDBM_APCO_TALKGROUP_UI, "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE", zoneIdA.ToString(), zoneIdB.ToString());
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_QUICK_TXRX_UI, "DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_QUICK_TXRX_UI, "DSDBM_PRIORITY_1CHANNEL_ZONE_ID", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_QUICK_TXRX_UI, "DSDBM_PRIORITY_2CHANNEL_ZONE_ID", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_TGRP_HOME_CHANNELS_UI, "DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_TGRP_HOME_CHANNELS_UI, "DSDBM_PRIORITY_1CHANNEL_ZONE_ID", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_TGRP_HOME_CHANNELS_UI, "DSDBM_PRIORITY_2CHANNEL_ZONE_ID", zoneIdA, zoneIdB);
            SwapFieldValuesStringIfExists(provider, dsdbm_items_main.DSDBM_VIRTUAL_TG_FAILSOFT_UI, "DSDBM_VIRTUAL_TG_FAILSOFT_ZONE", zoneIdA.ToString(), zoneIdB.ToString());
            SwapFieldValuesStringIfExists(provider, dsdbm_items_main.DSDBM_MATRIX_IMPORTED_OBJECTS_UI, "DSDBM_VIRTUAL_TG_FAILSOFT_ZONE", zoneIdA.ToString(), zoneIdB.ToString());
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_UI, "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_VIRUTAL_MATRIX_ASSIGNMENT_BUTTON_OPTIONS, "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_MANUAL_3WAY_SELECTOR_UI, "DSDBM_3WAY_SCANNING_ZONEID", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_PRESET_CONTROL_UI, "DSDBM_PRESET_CALL_ZONE_REF", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_MPT_CONTROL_UI, "DSDBM_PRESET_CALL_ZONE_REF", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_MPT_SCan_CONTROL_UI, "DSDBM_PRESET_CALL_ZONE_REF", zoneIdA, zoneIdB);
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_PRESET_SCAN_CONTROL_UI, "DSDBM_PRESET_CALL_ZONE_REF", zoneIdA, zoneIdB);
        }

        private void UpdateChannelInBlockTable(Iprovider provider, int zoneIdA, int zoneIdB)
        {
            // swap the Zone ID fields
            SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_CIB_UI, "DSDBM_CIB_ZONE_ID", zoneIdA, zoneIdB);

            // sort it so the xpa will load the Channle In List 
            provider.Items[(int)dsdbm_items_main.DSDBM_CIB_UI].SortValuesByField(new[] { "DSDBM_CIB_ZONE_ID", "DSDBM_CIB_CHANNEL_NUMBER" });
        }

        private void UpdateThreeWaySelectorIfManual(Iprovider provider, int zoneIdA, int zoneIdB)
        {
            if (provider.Items.Exists(220))
            {
                // Only record 1 of this field decides whether the selector is manual.
                var selectorZoneAssignment = provider.Items[(int)dsdbm_items_main.DSDBM_MANUAL_3WAY_SELECTOR_UI].Fields["DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT"];

                // if it is manually assigned then go through and replace zones in dsdbm_3way_selector_zone_assigment
                if (selectorZoneAssignment.get_ValueLong(1) == (int)pcapps_3wayZoneSelectorAssignment_t.PcAppsZoneSelectorAssignment_Manual)
                {
                    // All three switch positions are swapped, so a zone referenced at any position
                    // keeps pointing at the same zone after renumbering.
                    SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_MANUAL_3WAY_SELECTOR_UI, "DSDBM_3WAY_SWITCH_VALUE_A", zoneIdA, zoneIdB);
                    SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_MANUAL_3WAY_SELECTOR_UI, "DSDBM_3WAY_SWITCH_VALUE_B", zoneIdA, zoneIdB);
                    SwapFieldValuesIntegerIfExists(provider, dsdbm_items_main.DSDBM_MANUAL_3WAY_SELECTOR_UI, "DSDBM_3WAY_SWITCH_VALUE_C", zoneIdA, zoneIdB);
                }
            }
        }

        /// <summary>
        /// Swaps the field values integer if exists.
        /// </summary>
        /// <param name="provider">The provider.</param>
        /// <param name="itemId">The item id.</param>
        /// <param name="fieldName">Name of the field.</param>
        /// <param name="valueA">The value A.</param>
        /// <param name="valueB">The value B.</param>
        private void SwapFieldValuesIntegerIfExists(Iprovider provider, dsdbm_items_main itemId, string fieldName, int valueA, int valueB)
        {
            // A missing table or field is skipped without error, so a swap can silently do
            // nothing.
            if (provider.Items.Exists((int)itemId))
            {
                var item = provider.Items[(int)itemId];

                if (item.Fields.Exists(fieldName))
                {
                    // SwapValuesLong takes the two ids to swap, not record numbers.
                    item.Fields[fieldName].SwapValuesLong(valueA, valueB);
                }
            }
        }

        /// <summary>
        /// Swaps the field values string.
        /// </summary>
        /// <param name="provider">The provider.</param>
        /// <param name="itemId">The item id.</param>
        /// <param name="fieldName">Name of the field.</param>
        /// <param name="valueA">The value A.</param>
        /// <param name="valueB">The value B.</param>
        private void SwapFieldValuesStringIfExists(Iprovider provider, dsdbm_items_main itemId, string fieldName, string valueA, string valueB)
        {
            if (provider.Items.Exists((int)itemId))
            {
                var item = provider.Items[(int)itemId];

                if (item.Fields.Exists(fieldName))
                {
                    // The values are compared as strings, so callers must pass the ids in the same
                    // text form the field stores.
                    item.Fields[fieldName].SwapValuesString(valueA, valueB);
                }
            }
        }

        /// <summary>
        /// Swaps the function key parameter if exists and function set to value.
        /// </summary>
        /// <param name="provider">The provider.</param>
        /// <param name="filterFieldName">Name of the filter field.</param>
        /// <param name="fieldName">Name of the field.</param>
        /// <param name="valueA">The value A.</param>
        /// <param name="valueB">The value B.</param>
        private void SwapFunctionKeyParameterIfExistsAndFunctionSetToValue(Iprovider provider, string filterFieldName, string fieldName, int valueA, int valueB)
        {
            if (provider.Items.Exists(1099))
            {
                DSDBM_FUNCTION_KEYS_UI table = provider.Torso().DSDBM_FUNCTION_KEYS_UI;
                IdbItem item = table.DbItem;

                foreach(DSDBM_FUNCTION_KEYS_UIRow row in table)
                {
                    // we don't want the MPT\DMR trunked radio function keys
                    if (!row.IsMptOrDmrTrunked)
                    {
                        int recordNumber = row.RecordNumber;
                        // The action is read from filterFieldName, primary or long press, and the
                        // parameter is then taken from the matching parameter field.
                        pcapps_functionKey_t functionAction = (pcapps_functionKey_t)item.Fields[filterFieldName].get_ValueLong(recordNumber);

                        // if it is a zone change or channel change then we need to continue to swap them over.
                        if (_functionKeyActionsThatHaveZoneIdAsParameter1.Contains(functionAction))
                        {
                            IdbField field = item.Fields[fieldName];
                            string parameterValueString = field.get_ValueString(recordNumber);

                            // ignore this one as it isn't set to a zone, and it is zero which will break the int.parse.
                            if (parameterValueString == Resources.InZone)
                            {
                                continue;
                            }

                            // parameterValue captures the original value before either write
                            // below, which keeps the two checks independent.
                            int parameterValue = int.Parse(parameterValueString);

                            // if the parameter 1 is the old zone id then swap it with the new zone id
                            if (parameterValue == valueA)
                            {
                                field.set_ValueString(recordNumber, valueB.ToString());
                            }

                            // if the parameter 1 is the new zone id then swap it with the old zone id
                            if (parameterValue == valueB)
                            {
                                field.set_ValueString(recordNumber, valueA.ToString());
                            }
                        }
                    }
                }
            }
        }
    }
}
