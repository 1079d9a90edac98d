/*
 * Keeps the StartupChannelGroup table (record 1) consistent with the chosen startup type, zone and
 * channel or scan group. The startup type decides whether a zone's items are channels or scan
 * groups. The foreign-key relationships built from that type supply the UI lists and filter zones
 * by whether the relationship for that type returns any items. MapStartupChannelOrGroupToUi turns
 * the stored zero-based channel or group index into a zone id and a displayed number, and
 * MapStartupChannelOrGroupFromUi converts them back. The validation methods show message boxes and
 * return false to reject a change.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Types;
using Garteno.DataSchema;
using TerminalSupportSoftwareResources.Properties;
using Utilities;
using XpaCore;
using Microsoft.VisualBasic;
using ComVectorLib1;

namespace Tiers.T8200
{
    public class Startup : XpaCore.CommonTier.UserInterface.StartupShutdown
    {
        /// <summary>
        /// After the startup type changes, this selects the first offered zone and its first item.
        /// If no zone qualifies, the stored zone and group are left as they were.
        /// </summary>
        public void StartupChanged(Itier tier)
        {
            IdbItem aTable = tier.CurrentProvider.Items[(int) Itable.StartupChannelGroup];

            IEnumerable<KeyValuePair<int, string>> validZones = GetStartUpZoneRelationship(tier.CurrentProvider).GetItems(tier.CurrentProvider);
            if (validZones.Any())
            {
                int firstZone = validZones.First().Key;
                // The zone filter in GetStartUpZoneRelationship checks for a non-empty item list
                // using the same stored type, so a zone taken from validZones is expected to have
                // a first item.
                int firstGroup = GetStartUpGroupRelationship(tier.CurrentProvider, firstZone).GetItems(tier.CurrentProvider).First().Key;
                aTable.Fields["DSDBM_STARTUP_ZONE_ID"].ValueLong(1, firstZone);
                aTable.Fields["DSDBM_STARTUP_GROUP_UI"].ValueString(1, firstGroup.ToString());
            }            
        }

        /// <summary>
        /// Precondition: the zone must hold at least one item of the current type, or First()
        /// throws.
        /// </summary>
        public void StartupZoneValidated(Itier tier, int recordNumber)
        {
            IdbItem aTable = tier.CurrentProvider.Items[(int)Itable.StartupChannelGroup];

            int zoneId = aTable.Fields["DSDBM_STARTUP_ZONE_ID"].ValueLong(recordNumber);
            int firstGroup = GetStartUpGroupRelationship(tier.CurrentProvider, zoneId).GetItems(tier.CurrentProvider).First().Key;
            aTable.Fields["DSDBM_STARTUP_GROUP_UI"].ValueString(recordNumber, firstGroup.ToString());
        }

        /// <summary>
        /// The Channel and Group types are rejected when no zone has any item of that type.
        /// MarSubScreen clears the group text for the record and is accepted, as is any other
        /// value.
        /// </summary>
        public bool ValidateStartupType(Itier tier, pscvcs_startupOnChannelOrGroup_t newValue, int recordNumber)
        {
            string message = string.Empty;

            //We need the zone relationship for the given type rather than the value contained in startupType
            //because that value may not be set yet.
            IEnumerable<KeyValuePair<int, string>> validZones = GetStartUpZoneRelationship(newValue).GetItems(tier.CurrentProvider);

            switch (newValue)
            {
                case pscvcs_startupOnChannelOrGroup_t.pscvcs_startupOnMarSubScreen:
                    tier.CurrentProvider.Items[(int)Itable.StartupChannelGroup].Fields["DSDBM_STARTUP_GROUP_UI"].ValueString(recordNumber, string.Empty);
                    break;
                case pscvcs_startupOnChannelOrGroup_t.pscvcs_startupOnChannel:
                    if (!validZones.Any())
                    {
                        message = Resources.ThereAreNoVisibleChannelsPleaseCreateAtLeastOneVisibleChannelBeforeAttemptingToSetTheRadioToStartOnA;
                        tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation);
                        return false;
                    }
                    break;
                case pscvcs_startupOnChannelOrGroup_t.pscvcs_startupOnGroup:
                    if (!validZones.Any())
                    {
                        message = Resources.ThereAreNoScanGroupsPleaseCreateAtLeastOneScanGroupBeforeAttemptingToSetTheRadioToStartOnASpecificSc;
                        tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation);
                        return false;
                    }
                    break;

            }
            return true;
        }

        /// <summary>
        /// Cross-checks the DataPowerupState and DSDBM_STARTUP_ON_CHANNEL_OR_GROUP fields. The
        /// field being edited supplies its new value, and the other field's stored record-1 value
        /// is read. The user is asked to confirm only when both equal 2. Any other UI id accepts
        /// the change without a prompt.
        /// </summary>
        internal bool ValidateStartup(Itier objTier, string strUIID, int newValue)
        {
            var message = string.Empty;
            Boolean isChannOrGroup = false,
                    isDataPowerup = false;
            
            // Case: Data Powerup was manually set and Startup Channel was then checked.
            if (Strings.StrComp(strUIID, "DataPowerupState", CompareMethod.Binary) == 0)
            {
                // Here message temporarily holds the other field's name, used for the lookup on
                // the next line, before it is replaced with prompt text.
                message = "DSDBM_STARTUP_ON_CHANNEL_OR_GROUP";
                isDataPowerup = (newValue == 2);
                isChannOrGroup = (objTier.CurrentProvider.get_Field(message).ValueLong(1) == 2);
            }

            // Case: Startup Channel was selected and then Datapowerup was manually set.
            if (Strings.StrComp(strUIID, "DSDBM_STARTUP_ON_CHANNEL_OR_GROUP", CompareMethod.Binary) == 0)
            {
                message = "DataPowerupState";
                isChannOrGroup = (newValue == 2);
                isDataPowerup = (objTier.CurrentProvider.get_Field(message).ValueLong(1) == 2);
            }

            // Both Channel or Groups has been selected and Datapowerup has been manually set.
            if (isDataPowerup && isChannOrGroup)
            {
                /* If the user selects the SCAN button for a Tier that has Channel Selected on Startup
                 * and Data Power Up is DISABLED, then it is possible to see both Channel number and "SCAN ACTIVE"
                 * at the Channel Select Screen. This this Channel Startup becomes another Scan-In Point.
                 */
                message = Resources.YouHaveSetThePowerupStateDataFormToThsdAndSelectedToStartTheRadioInScanningModeNoteThatGroupActivity;
                // Answering No rejects the change; Yes keeps it.
                if (objTier.Messenger.MsgBox(message, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.No)
                {
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Uses the stored startup type, which may lag behind a value that is still being
        /// validated.
        /// </summary>
        public ForeignKeyRelationship GetStartUpZoneRelationship(Iprovider provider)
        {            
            int startupType = provider.Items[(int)Itable.StartupChannelGroup].Fields["DSDBM_STARTUP_ON_CHANNEL_OR_GROUP"].ValueLong(1);
            return GetStartUpZoneRelationship((pscvcs_startupOnChannelOrGroup_t)startupType);
        }

        /// <summary>
        /// Offers Zone records (key ZoneId, label ZoneLabel). The lambda captures startupType, so
        /// each zone is kept only if the group relationship for that type returns at least one item
        /// in the zone.
        /// </summary>
        public ForeignKeyRelationship GetStartUpZoneRelationship(pscvcs_startupOnChannelOrGroup_t startupType)
        {
            return new ForeignKeyRelationship((int)Itable.Zone, "ZoneId", "ZoneLabel", true,
                (providerParam, recordNumber) =>
                {
                    int zoneId = providerParam.Items[(int) Itable.Zone].Fields["ZoneId"].ValueLong(recordNumber);
                    return GetStartUpGroupRelationship(zoneId, startupType).GetItems(providerParam).Any();
                });      
        }

        public ForeignKeyRelationship GetStartUpGroupRelationship(Iprovider provider)
        {            
            int zoneId = provider.get_Field("DSDBM_STARTUP_ZONE_ID").ValueLong(1);
            return GetStartUpGroupRelationship(provider, zoneId);
        }

        public ForeignKeyRelationship GetStartUpGroupRelationship(Iprovider provider, int zoneId)
        {
            int startupType = provider.Items[(int)Itable.StartupChannelGroup].Fields["DSDBM_STARTUP_ON_CHANNEL_OR_GROUP"].ValueLong(1);
            return GetStartUpGroupRelationship(zoneId, (pscvcs_startupOnChannelOrGroup_t)startupType);
        }

        /// <summary>
        /// Only the Group type lists scan groups; every other type, MarSubScreen included, lists
        /// channels in the zone.
        /// </summary>
        public ForeignKeyRelationship GetStartUpGroupRelationship(int zoneId, pscvcs_startupOnChannelOrGroup_t startupType)
        {
            if (startupType == pscvcs_startupOnChannelOrGroup_t.pscvcs_startupOnGroup)
            {
                return TierSupport.gobjLocalTier.ScanGroups.GetScanGroupsInZoneRelationship(zoneId);
            }
            return TierSupport.gobjLocalTier.ChannelUtils.GetChannelInZoneRelationship(zoneId, false);
        }

        /// <summary>
        /// The stored channel or group value is a zero-based index, so 1 is added to get the record
        /// number. For example, a stored channel value of 4 reads record 5 of the channel block for
        /// its zone and channel number. Types other than Channel and Group write nothing.
        /// </summary>
        internal void MapStartupChannelOrGroupToUi(Itier tier)
        {
            var startupValues = tier.CurrentProvider.Items[(int)Itable.StartupChannelGroup];
            var channelBlock = tier.CurrentProvider.Items[(int)Itable.CibChannelBlock];
            var scanGroup = tier.CurrentProvider.Items[(int)Itable.Group];
            var recordNumber = 0;

            switch (startupValues.Fields["DSDBM_STARTUP_ON_CHANNEL_OR_GROUP"].ValueLong(1))
            {
                case (int)pscvcs_startupOnChannelOrGroup_t.pscvcs_startupOnChannel:
                    {
                        recordNumber = startupValues.Fields["DSDBM_STARTUP_CHANNEL"].ValueLong(1) + 1;
                        var zoneId = channelBlock.Fields["CibChannelBlockRec"].ValueLong(recordNumber);
                        startupValues.Fields["DSDBM_STARTUP_ZONE_ID"].ValueLong(1, zoneId);
                        startupValues.Fields["DSDBM_STARTUP_GROUP_UI"].ValueString(1, Convert.ToString(channelBlock.Fields["DSDBM_CIB_CHANNEL_NUMBER"].ValueLong(recordNumber)));
                        break;
                    }
                case (int)pscvcs_startupOnChannelOrGroup_t.pscvcs_startupOnGroup:
                    {
                        recordNumber = startupValues.Fields["DSDBM_STARTUP_GROUP"].ValueLong(1) + 1;
                        startupValues.Fields["DSDBM_STARTUP_ZONE_ID"].ValueLong(1, scanGroup.Fields["ZoneID"].ValueLong(recordNumber));
                        startupValues.Fields["DSDBM_STARTUP_GROUP_UI"].ValueString(1, Convert.ToString(scanGroup.Fields["DSDBM_GROUP_GROUP_NUMBER"].ValueLong(
                                                                               recordNumber)));
                        break;
                    }
            }
        }

        /// <summary>
        /// Reverses MapStartupChannelOrGroupToUi: a found record number 5 is stored as index 4. If
        /// no match is found, the stored index is left unchanged.
        /// </summary>
        internal void MapStartupChannelOrGroupFromUi(Itier tier)
        {
            var startupValues = tier.CurrentProvider.Items[(int)Itable.StartupChannelGroup];
            var scanGroup = tier.CurrentProvider.Items[(int)Itable.Group];
            var recordNumber = 0;
            var zoneId = startupValues.Fields["DSDBM_STARTUP_ZONE_ID"].ValueLong(1);
            var groupNumberUi = startupValues.Fields["DSDBM_STARTUP_GROUP_UI"].ValueString(1);
            var startupType = (pscvcs_startupOnChannelOrGroup_t)startupValues.Fields["DSDBM_STARTUP_ON_CHANNEL_OR_GROUP"].ValueLong(1);

            switch (startupType)
            {
                case pscvcs_startupOnChannelOrGroup_t.pscvcs_startupOnChannel:
                    {
                        // For channels, the group text must parse as an integer, and FindCibRec
                        // returns -1 when the zone and number match no record.
                        recordNumber = TierSupport.gobjLocalTier.CibTable.FindCibRec(tier, zoneId, Convert.ToInt32(groupNumberUi), CVOptBase.optBaseOne);
                        if (recordNumber != -1)
                        {
                            startupValues.Fields["DSDBM_STARTUP_CHANNEL"].ValueLong(1, (recordNumber - 1));
                        }
                        break;
                    }
                case pscvcs_startupOnChannelOrGroup_t.pscvcs_startupOnGroup:
                    {
                        // Scan groups are matched on ZoneID and the UI group-number field as text,
                        // and any record number above zero is accepted.
                        recordNumber = scanGroup.FindMatch(new[] { "ZoneID", "DSDBM_GROUP_GROUP_NUMBER_UI" }, new object[] { zoneId, groupNumberUi });
                        if (recordNumber > 0)
                        {
                            startupValues.Fields["DSDBM_STARTUP_GROUP"].ValueLong(1, (recordNumber - 1));
                        }
                        break;
                    }
            }
        }
    }
}
