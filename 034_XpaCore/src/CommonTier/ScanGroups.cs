/*
 * Reads and converts scan group data held in the DSDBM tables. It builds a zone-filtered
 * foreign-key relationship and looks up scan group records. It converts thresholds between the
 * system-parameter squelch offset fields and the default scan group threshold fields, in both
 * directions, and gathers the group numbers in use outside the current zone. Both conversions work
 * on record 1 of each item and rely on the old and new field arrays being paired index by index.
 */
using System;
using System.Collections.Generic;
using System.Linq;

using Garteno.DataSchema;
using Garteno.DataSchema.Torso;

using Types;

namespace XpaCore.CommonTier
{
    public class ScanGroups
    {
        /// <summary>
        /// Paired with _oldFields by index: entry i here is the destination of entry i there in the
        /// forward conversion and its source in the backward one, so both arrays must keep the same
        /// length and order.
        /// </summary>
        private string[] _newFields = new string[] { dsdbm_scan_groups_all.DSDBM_SCAN_THRESHOLD_HARD, dsdbm_scan_groups_all.DSDBM_SCAN_THRESHOLD_CITY, dsdbm_scan_groups_all.DSDBM_SCAN_THRESHOLD_COUNTRY };
        private string[] _oldFields = new string[] { dsdbm_system_parameters.DSDBM_MIXED_MODE_SQUELCH_OFFSET_HARD, dsdbm_system_parameters.DSDBM_MIXED_MODE_SQUELCH_OFFSET_CITY, dsdbm_system_parameters.DSDBM_MIXED_MODE_SQUELCH_OFFSET_COUNTRY };
       
        public ForeignKeyRelationship GetScanGroupsInZoneRelationship(int zoneId)
        {
            // The filter captures zoneId, so the relationship only offers scan group records whose
            // zone ID equals it.
            Func<Iprovider, int, bool> filter = (providerParam, recordNumber) => providerParam.Items[(int)dsdbm_items_main.DSDBM_SCAN_GROUPS_ALL].Fields[dsdbm_scan_groups_all.DSDBM_ZONE_ID].get_ValueLong(recordNumber) == zoneId;
            return new ForeignKeyRelationship((int)dsdbm_items_main.DSDBM_SCAN_GROUPS_ALL, dsdbm_scan_groups_all.DSDBM_GROUP_GROUP_NUMBER_UI, dsdbm_group.DSDBM_GROUP_LABEL, true, filter);
        }

        /// <summary>
        /// Returns the first record in the given item that matches both zone and group number, or 0
        /// when none matches, since FirstOrDefault on int yields 0.
        /// </summary>
        public virtual int GetScanGroupRecord(Iprovider provider, dsdbm_items_main item, int zoneId, int groupNumber)
        {
            var scanGroupsItem = provider.Items[(int) item];

            return scanGroupsItem.RecordNumbers.Where(
                        groupRecordNumber => scanGroupsItem.Fields[dsdbm_scan_groups_all.DSDBM_ZONE_ID].get_ValueLong(groupRecordNumber) == zoneId &&
                                             scanGroupsItem.Fields[dsdbm_group.DSDBM_GROUP_GROUP_NUMBER_UI].get_ValueLong(groupRecordNumber) == groupNumber
                        ).FirstOrDefault();
        }

        public virtual bool IsOffHookScanningEnabled(Iprovider provider, int recordNumber)
        {
            // Only a stored value of exactly 1 counts as enabled; any other value returns false.
            return provider.Items[(int) dsdbm_items_main.DSDBM_GENERAL][
                                   dsdbm_general.DSDBM_OFF_HOOK_SCAN_RESTORE].get_ValueLong(recordNumber) == 1;
        }

        public virtual void ConvertScanGroupThresholdsForwards(Iprovider sourceProvider, Iprovider destinationProvider)
        {
            //intentional - user configured dsdbm_system_parameters.DSDBM_MIXED_MODE_SQUELCH_OFFSET_* from
            //cc_app_config_v3 is converted to dsdbm_scan_threshold_* plus an overide flag dsdbm_override_cal_scan_thresholds
            for (int i = 0; i < _oldFields.Length; ++i)
            {
                int oldMixedModeThreshold = sourceProvider.Items[(int)dsdbm_items_main.DSDBM_SYSTEM_PARAMETERS][_oldFields[i]].get_ValueLong(1);
                // Each new threshold is the destination field's default plus the old offset.
                // Example: a default of 10 and an offset of 3 give 13.
                destinationProvider.Items[(int)dsdbm_items_main.DSDBM_SCAN_GROUPS_DEFAULT][_newFields[i]]
                    .set_ValueLong(1, destinationProvider.Items[(int)dsdbm_items_main.DSDBM_SCAN_GROUPS_DEFAULT][_newFields[i]].DefaultValueLong + oldMixedModeThreshold);
                // Any non-zero offset sets the override flag; the flag is never cleared here, so
                // if all offsets are 0 it keeps its previous value.
                if (oldMixedModeThreshold != 0)
                {
                    destinationProvider.Items[(int)dsdbm_items_main.DSDBM_SCAN_GROUPS_DEFAULT][dsdbm_scan_groups_default.DSDBM_OVERRIDE_CAL_SCAN_THRESHOLDS].set_ValueLong(1, 1);
                }
            }
        }

        /// <summary>
        /// Runs only when the source's override flag is 1; otherwise the destination offsets are
        /// left unchanged.
        /// </summary>
        public virtual void ConvertScanGroupThresholdsBackwards(Iprovider sourceProvider, Iprovider destinationProvider)
        {
            //intentional - user configured dsdbm_scan_threshold_* is calculated back to
            //cc_app_config_v3:dsdbm_system_parameters.DSDBM_MIXED_MODE_SQUELCH_OFFSET_* plus overide flag dsdbm_override_cal_scan_thresholds
            if (sourceProvider.Items[(int)dsdbm_items_main.DSDBM_SCAN_GROUPS_DEFAULT][dsdbm_scan_groups_default.DSDBM_OVERRIDE_CAL_SCAN_THRESHOLDS].get_ValueLong(1) == 1)
            {
                for (int i = 0; i < _oldFields.Length; ++i)
                {
                    // The offset is the threshold's distance from its default, clamped to the
                    // destination field's Max and then its Min. Example: threshold 13 with default
                    // 10 gives 3, and a Max of 2 stores 2. Because Min is applied last, it wins if
                    // Min exceeds Max.
                    int diffScanThreshold = sourceProvider.Items[(int)dsdbm_items_main.DSDBM_SCAN_GROUPS_DEFAULT][_newFields[i]].get_ValueLong(1)
                        - sourceProvider.Items[(int)dsdbm_items_main.DSDBM_SCAN_GROUPS_DEFAULT][_newFields[i]].DefaultValueLong;
                    diffScanThreshold = Math.Min(diffScanThreshold, (int)destinationProvider.Items[(int)dsdbm_items_main.DSDBM_SYSTEM_PARAMETERS][_oldFields[i]].Max);
                    diffScanThreshold = Math.Max(diffScanThreshold, (int)destinationProvider.Items[(int)dsdbm_items_main.DSDBM_SYSTEM_PARAMETERS][_oldFields[i]].Min);
                    destinationProvider.Items[(int)dsdbm_items_main.DSDBM_SYSTEM_PARAMETERS][_oldFields[i]].set_ValueLong(1, diffScanThreshold);
                }
            }
        }

        /// <summary>
        /// Returns a sorted, de-duplicated set of group numbers, taken from scan groups outside the
        /// current zone and from all groups, skipping -1 entries. The current zone is read from
        /// entry 1 of the global navigator storage positions.
        /// </summary>
        public SortedSet<int> GetCurrentInUseScanGroupNumbers(Iprovider provider)
        {
            // tracks current in use scan groups
            var scanGroupNumbers = new SortedSet<int>();

            // load torsos to find where this scan group number is being used
            int currentZoneNumber = provider.Torso().DSDBM_GLOBAL_NAVIGATOR_STORAGE_POSITIONS[1].DSDBM_CURRENT_ZONE_NR;
            DSDBM_SCAN_GROUPS_ALL scanGroupsAll = provider.Torso().DSDBM_SCAN_GROUPS_ALL;
            DSDBM_GROUP groups = provider.Torso().DSDBM_GROUP;

            // iterate all programmed scan groups
            foreach (var scanGroup in scanGroupsAll)
            {
                // exclude current zone scan groups because they hold on to this scan group number till changes are saved.
                // they may ask to changed their scan group to new scan group which may not exisit. so exclude them always
                if (scanGroup.DSDBM_ZONE_ID != currentZoneNumber && scanGroup.DSDBM_GROUP_GROUP_NUMBER_UI != -1) 
                {
                    scanGroupNumbers.Add(scanGroup.DSDBM_GROUP_GROUP_NUMBER_UI);
                }                       
            }

            // iterate all programmed groups
            foreach (var group in groups)
            {
                if (group.DSDBM_GROUP_GROUP_NUMBER_UI != -1)
                {
                    // Group numbers are added regardless of zone; a number already collected from
                    // the scan groups collapses into one entry in the set.
                    scanGroupNumbers.Add(group.DSDBM_GROUP_GROUP_NUMBER_UI);
                }
            }

            // return the entries for scan group numbers used system wide
            return scanGroupNumbers;
        }
    }
}
