/*
 * Holds helpers for the tier's encryption and selector settings. PatchKeys decides, for each
 * record, whether dynamic and supergroup patch encryption settings are enabled. Its conditions are
 * chained: a key label needs its keys enabled, and dynamic keys need the supergroup conditions as
 * well. ReassessPatchKeySettings resets each field whose condition no longer holds. SessionKey is
 * a read-only pair of key serial and profile record. ThreeWaySelector builds foreign key
 * relationships whose filter delegates limit which zones and scan groups can be offered.
 */
using System;
using Types;
using System.Linq;
using TierSupport;
using TerminalSupportSoftwareResources.Properties;

using Garteno.DataSchema;

namespace Tiers.Tx9100
{
    public class PatchKeys
    {
        // N.B.: This function is marked internal, which allows it's visibility from outside this
        // class, but will not allow it to be seen from outside the tier itself.
        internal bool GetDynamicPatchKeysEnabledState(Itier tier, int recordNumber, bool ignoreTrunkingKeyRequirement)
        {
            // The supergroup conditions come first. Dynamic keys additionally need a resolvable
            // zone and channel selection.
            if (!GetSuperGroupPatchKeysEnabledState(tier, recordNumber, ignoreTrunkingKeyRequirement))
                return false;

            var networkItem = tier.CurrentProvider.Items[230]; //SW-6272
            var channelItem = tier.CurrentProvider.Items[1123];

            // Both values are read as text. Null, empty, or equal to Resources.None means no
            // selection, and the result is false.
            var zoneText = networkItem.Fields["DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE"].get_ValueString(recordNumber);
            var channelText = networkItem.Fields["DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL"].get_ValueString(recordNumber);
            if (!string.IsNullOrEmpty(zoneText) &&
                !string.IsNullOrEmpty(channelText) &&
                zoneText != Resources.None &&
                channelText != Resources.None)
            {
                // Convert.ToInt32 throws on any other text that is not a number.
                int zoneNumber = Convert.ToInt32(zoneText);
                int channelNumber = Convert.ToInt32(channelText);

                // The field names are paired in order with the values. The record number itself is
                // matched against ChannelNetworkIdUI; for example, zone "2" and channel "7" in
                // record 3 need a channel record with zone 2, number 7 and network 3.
                if (channelItem.FindMatches(
                    new[] { "ZoneID", "DSDBM_CHANNEL_CHANNEL_NUMBER", "ChannelNetworkIdUI" },
                    zoneNumber, channelNumber, recordNumber).Any())
                {
                    return true;
                }
            }

            return false;
        }
        internal bool GetSuperGroupPatchKeysEnabledState(Itier tier, int recordNumber, bool ignoreTrunkingKeyRequirement)
        {
            var networkApco = tier.CurrentProvider.Items[200];
            // When ignoreTrunkingKeyRequirement is true, the || skips the trunking key check, so
            // only the encryption flag in item 200 for the same record number decides. The flag
            // must equal 1.
            return ((ignoreTrunkingKeyRequirement || gobjLocalTier.TrunkedNetwork.ValidateForTrunkingKey(tier, false)) &&
                networkApco.Fields["DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION"].get_ValueLong(recordNumber) == 1);
        }
        internal bool GetDynamicPatchKeyLabelEnabledState(Itier tier, int recordNumber, bool ignoreTrunkingKeyRequirement)
        {
            var apcoTrunkedPatchItem = tier.CurrentProvider.Items[230]; //SW-6272
            // A dynamic key label is enabled only when dynamic keys are enabled and the dynamic
            // encrypt mode is not 0.
            return (GetDynamicPatchKeysEnabledState(tier, recordNumber, ignoreTrunkingKeyRequirement) &&
                apcoTrunkedPatchItem.Fields["DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE"].get_ValueLong(recordNumber) != 0);
        }
        internal bool GetSuperGroupPatchKeyLabelEnabledState(Itier tier, int recordNumber, bool ignoreTrunkingKeyRequirement)
        {
            var apcoTrunkedPatchItem = tier.CurrentProvider.Items[230]; //SW-6272
            return (GetSuperGroupPatchKeysEnabledState(tier, recordNumber, ignoreTrunkingKeyRequirement) &&
                apcoTrunkedPatchItem.Fields["DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODE"].get_ValueLong(recordNumber) != 0);
        }
        // N.B.: This function is marked public, which allows it's visitiblilty from outside this tier
        // but will not allow it to be seen from outside the PCT.
        public void ReassessPatchKeySettings(Itier tier)
        {
            var apcoTrunkedPatchItem = tier.CurrentProvider.Items[230]; //SW-6272
            // Passes true so that the trunking key is never required here. The modes are reset
            // before the label checks read them, so a mode just reset feeds into whether its key
            // reference is reset too.
            foreach (var record in apcoTrunkedPatchItem.RecordNumbers)
            {
                if (!GetDynamicPatchKeysEnabledState(tier, record, true))
                {
                    apcoTrunkedPatchItem.Fields["DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE"].ResetToDefault(record);
                }
                if (!GetSuperGroupPatchKeysEnabledState(tier, record, true))
                {
                    apcoTrunkedPatchItem.Fields["DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODE"].ResetToDefault(record);
                }
                if (!GetDynamicPatchKeyLabelEnabledState(tier, record, true))
                {
                    apcoTrunkedPatchItem.Fields["DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_KEY_REFERENCE"].ResetToDefault(record);
                }
                if (!GetSuperGroupPatchKeyLabelEnabledState(tier, record, true))
                {
                    apcoTrunkedPatchItem.Fields["DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_KEY_REFERENCE"].ResetToDefault(record);
                }
            }
        }
    }

    public class SessionKey
    {
        /// <summary>
        /// Both fields are set only by the constructor and exposed through getter-only properties.
        /// </summary>
        private uint _keySerial;
        private int _profileRecord;

        public SessionKey(uint keySerial, int profileRecord)
        {
            _keySerial = keySerial;
            _profileRecord = profileRecord;
        }

        public uint KeySerial
        {
            get { return _keySerial; }
        }

        public int ProfileRecord
        {
            get { return _profileRecord; }
        }
    }

    public class ThreeWaySelector : Tiers.T8200.cls3WaySelector
    {
        public ForeignKeyRelationship GetThreeWayScanningZoneRelationship()
        {
            Func<Iprovider, int, bool> zoneFilter = IsZoneWithScanGroups;
            // Zones in item 1119 are keyed by ZoneId and shown by ZoneLabel, and the filter drops
            // zones without scan groups.
            return new ForeignKeyRelationship(1119, "ZoneId", "ZoneLabel", true, zoneFilter);
        }

        public ForeignKeyRelationship GetThreeWayScanningGroupRelationship()
        {
            Func<Iprovider, int, bool> groupFilter = IsScanGroupInThreeWayScanningZone;
            return new ForeignKeyRelationship(1016, "DSDBM_GROUP_GROUP_NUMBER_UI", "GroupLabel", true, groupFilter);
        }

        private static bool IsZoneWithScanGroups(Iprovider providerParam, int zoneRecordNumber)
        {
            // The filter receives a record number and turns it into a zone ID before asking the
            // zone component.
            int zoneId = providerParam.Items[1119].Fields["ZoneId"].get_ValueLong(zoneRecordNumber);
            return gobjLocalTier.Zones.DoesZoneHaveScanGroups(providerParam, zoneId, true);
        }

        private static bool IsScanGroupInThreeWayScanningZone(Iprovider providerParam, int recordNumber)
        {
            // The scanning zone is read from record 1 of item 220 on every call, so the group list
            // follows the current selection.
            int scanningZoneId = providerParam.Items[220].Fields["DSDBM_3WAY_SCANNING_ZONEID"].get_ValueLong(1);
            IdbItem groupItem = providerParam.Items[1016];
            int zoneId = groupItem.Fields["ZoneId"].get_ValueLong(recordNumber);
            int scanType = groupItem.Fields["ScanType"].get_ValueLong(recordNumber);
            // A group must sit in the selected zone and must not have ScanType 2; for example, a
            // group in that zone with scan type 2 is excluded.
            return zoneId == scanningZoneId && scanType != 2;
        }
    }
}
