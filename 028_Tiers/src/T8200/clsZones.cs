/*
 * Builds combo-box lists and keeps channel fields in step for zones held in provider items: zone
 * records in item 1119, channels-in-zone rows in item 1123 and scan groups in item 1016, each
 * addressed by record numbers from 1 to RecordCount. GetZones filters zones by visible channels
 * and by scan groups, and DoesZoneHaveScanGroups does the scan-group test. UpdateChannels and
 * UpdateChannelID map a zone or channel-number field name to its paired channel fields, then write
 * values taken from a matching row of item 1123. UpdateChannelID finds that row through
 * GetChannelID. CommitChannelsForCurrentZone replaces the item 1123 rows for the zone held in item
 * 5 with item 5's own rows.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Types;
using Garteno.XpaPublicInterface;
using Garteno.Utility;

namespace Tiers.T8200
{
    public class clsZones
    {
        /// <summary>
        /// Fills comboItems with zone IDs as strings, in zone record order. It puts the InZone
        /// resource text first when that flag is set and an in-zone scan group exists. For example,
        /// with mustHaveVisibleChannels set, a zone whose channel rows all have a nonzero
        /// HiddenChannel is left out.
        /// </summary>
        public void GetZones(Types.Iprovider provider, List<string> comboItems, bool mustHaveGroups = false,
                             bool excludeInZoneGroups = false, bool includeInZoneTextItem = false, bool mustHaveVisibleChannels = false)
        {
            var zones = provider.Items[1119];
            var channelsInZoneItem = provider.Items[1123];

            // The list is cleared before filling, so earlier entries are lost even when no zone
            // qualifies.
            comboItems.Clear();

            if (includeInZoneTextItem && TierSupport.gobjLocalTier.ScanGroups.InZoneScanGroupExists(provider))
            {
                comboItems.Add(TerminalSupportSoftwareResources.Properties.Resources.InZone);
            }

            // Record numbers start at 1, so the loop runs through RecordCount inclusive.
            for (int i = 1; i <= zones.RecordCount; i++)
            {
                bool validZone = true;

                int zoneId = zones.Fields["ZoneID"].ValueLong[i];

                if (mustHaveVisibleChannels)
                {
                    // The query is deferred, and Any below stops at the first visible channel of
                    // the zone.
                    var zoneChannels =
                        from recordNumber in channelsInZoneItem.RecordNumbers
                        where (channelsInZoneItem.Fields["ZoneID"].ValueLong[recordNumber] == zoneId) &&
                              (channelsInZoneItem.Fields["HiddenChannel"].ValueLong[recordNumber] == 0)
                        select recordNumber;

                    if (!zoneChannels.Any())
                    {
                        validZone = false;
                    }
                }

                if (validZone)
                {
                    // The scan-group test runs only for zones that passed the channel test.
                    if (mustHaveGroups)
                    {
                        validZone = DoesZoneHaveScanGroups(provider, zoneId, excludeInZoneGroups);
                    }
                }

                if (validZone)
                {
                    comboItems.Add(Convert.ToString(zones.Fields["ZoneID"].ValueLong[i]));
                }
            }
        }

        /// <summary>
        /// Returns true at the first scan group whose ZoneID matches. With excludeInZoneGroups set,
        /// rows of the InZone scan type are passed over, so a zone whose only groups are InZone
        /// gives false.
        /// </summary>
        public bool DoesZoneHaveScanGroups(Types.Iprovider provider, int zoneId, bool excludeInZoneGroups = false) 
        {
            var scanGroups = provider.Items[1016];

            for (int i = 1; i <= scanGroups.RecordCount; i++)
            {
                if (scanGroups.Fields["ZoneID"].ValueLong[i] == zoneId)
                {
                    if(excludeInZoneGroups)
                    {
                        if (scanGroups.Fields["ScanType"].ValueLong[i] != (long)Enums.clsTerminalSupportSoftwareT8200.eScanTypes.InZone)
                        {
                            return true;    
                        }
                    }
                    else
                    {
                        return true;    
                    }            
                }
            }

            return false;
        }

        /// <summary>
        /// The list is cleared and refilled only when FindMatchesLong reports matches. Otherwise it
        /// keeps its earlier contents. Each entry in aryMatches is used as a record number into
        /// item 1123.
        /// </summary>
        public void GetChannelsInZone(Iprovider objProvider, int lngZoneId, int lngRecNr, List<string> xComboItems)
        {
            IdbItem objChannelsInZone;
            int[] aryMatches = null;

            //get a reference to the channels in zone
            objChannelsInZone = objProvider.Items[1123];

            if (objChannelsInZone.FindMatchesLong("ZoneID", lngZoneId, ref aryMatches))
            {
                xComboItems.Clear();

                foreach (int i in aryMatches)
                {
                    xComboItems.Add(Convert.ToString(objChannelsInZone.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].ValueLong[i]));
                }
            }
        }

        /// <summary>
        /// Reads the new zone ID from the changed field, and the switch picks the paired
        /// channel-number field and channel-ID field. For example, setting DSDBM_HOME_ZONE_ID to 3
        /// copies the first item 1123 row with ZoneID 3 into DSDBM_HOME_CHANNEL_NR and
        /// ActionParamHomeChannel.
        /// </summary>
        public void UpdateChannels(Itier tier, string uiid, int recordNumber)
        {
            string uiidChannel = string.Empty;
            string uiidChannelId = string.Empty;

            int zoneId = tier.CurrentProvider.Field[uiid].ValueLong[recordNumber];

            switch (uiid)
            {
                case "DSDBM_PRESET_ZONE_ID":
                    uiidChannel = "DSDBM_PRESET_CHANNEL_NR";
                    uiidChannelId = "ActionParamPresetChannel";
                    break;

                case "DSDBM_HOME_ZONE_ID":
                    uiidChannel = "DSDBM_HOME_CHANNEL_NR";
                    uiidChannelId = "ActionParamHomeChannel";
                    break;

                case "DSDBM_GPSPOLL_RESPONSE_ZONE_ID":
                    uiidChannel = "DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR";
                    uiidChannelId = "GPSPollResponseChannel";
                    break;
            }

            //update the channel assigned to the new zone
            var channelsInZoneItem = tier.CurrentProvider.Items[1123];

            for (int i = 1; i <= channelsInZoneItem.RecordCount; i++)
            {
                if (channelsInZoneItem.Fields["ZoneID"].ValueLong[i] == zoneId)
                {
                    //set the number and id
                    tier.CurrentProvider.Field[uiidChannel].ValueLong[recordNumber] =
                        channelsInZoneItem.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].ValueLong[i];

                    if (uiidChannelId != string.Empty)
                    {
                        tier.CurrentProvider.Field[uiidChannelId].ValueLong[recordNumber] =
                            channelsInZoneItem.Fields["ChannelIDTracker"].ValueLong[i];
                    }

                    // Only the zone's first channel row in record order is used. If the zone has
                    // no channel rows, nothing is written and the earlier channel values stay.
                    return;
                }
            }
        }

        /// <summary>
        /// Uses the changed channel-number field to choose the channel-ID field to write and the
        /// zone to look in, normally read from the same record. The result is always true.
        /// </summary>
        public bool UpdateChannelID(Itier tier, string uiid, int channelNumber, int recordNumber)
        {
            string uiidChannelId = string.Empty;
            int zoneId = 0;
            Iprovider provider = tier.CurrentProvider;

            switch (uiid)
            {
                case "DSDBM_PRESET_CHANNEL_NR":
                    uiidChannelId = "ActionParamPresetChannel";
                    zoneId = provider.Field["DSDBM_PRESET_ZONE_ID"].ValueLong[recordNumber];
                    break;

                case "DSDBM_HOME_CHANNEL_NR":
                    uiidChannelId = "ActionParamHomeChannel";
                    zoneId = provider.Field["DSDBM_HOME_ZONE_ID"].ValueLong[recordNumber];
                    break;

                case "DSDBM_53_CHANNEL_NUMBER":
                    uiidChannelId = "EmChannel";
                    zoneId = provider.Field["DSDBM_53_ZONE_ID"].ValueLong[recordNumber];
                    break;

                case "DSDBM_GROUP_CHANNEL_NR":
                    uiidChannelId = "GroupChannelUI_t9k";
                    // For group channels, the zone comes from CurrentZoneNr in record 1 of item
                    // 1107, used as a record number into 1119. For example, CurrentZoneNr 2 gives
                    // the ZoneID of zone record 2.
                    int currentZoneNr = provider.Field["1107.CurrentZoneNr"].ValueLong[1];
                    zoneId = provider.Field["1119.ZoneID"].ValueLong[currentZoneNr];
                    break;
                case "DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR":
                    uiidChannelId = "GPSPollResponseChannel";
                    zoneId = provider.Field["DSDBM_GPSPOLL_RESPONSE_ZONE_ID"].ValueLong[recordNumber];
                    break;
            }

            // GetChannelID gives 0 when no row matches, so the ID field is then set to 0.
            int channelId = GetChannelID(tier, zoneId, channelNumber);

            tier.CurrentProvider.Field[uiidChannelId].ValueLong[recordNumber] = channelId;
            return true;
        }

        /// <summary>
        /// Looks up the row matching both ZoneID and channel number. Any result outside 1 to
        /// RecordCount counts as not found and gives 0, not a ChannelIDTracker value.
        /// </summary>
        internal int GetChannelID(Itier tier, int zoneId, int channelNumber) 
        {
            var channelsInZoneItem = tier.CurrentProvider.Items[1123];

            int recNoTemp = channelsInZoneItem.FindMatch(new string[] { "ZoneID", "DSDBM_CHANNEL_CHANNEL_NUMBER" },
                new object[] { zoneId, channelNumber });

            int channelId = 0;
            if (recNoTemp >= 1 && recNoTemp <= channelsInZoneItem.RecordCount)
            {
                channelId = channelsInZoneItem.Fields["ChannelIDTracker"].ValueLong[recNoTemp];
            }
            
            return channelId;
        }

        public string GetZoneLabelForMessage(Itier tier, int zoneId)
        {
            // Passes the tier's current provider to the provider overload.
            return GetZoneLabelForMessage(tier.CurrentProvider, zoneId);
        }

        /// <summary>
        /// Returns the ZoneLabel of the first zone record whose ZoneID matches. When none matches,
        /// FirstOrDefault gives null.
        /// </summary>
        public virtual string GetZoneLabelForMessage(Iprovider provider, int zoneId)
        {
            string zoneLabel = null;
            var zones = provider.Items[1119];

            zoneLabel =
                (from recordNumber in zones.RecordNumbers
                           where zones.Fields["ZoneID"].ValueLong[recordNumber] == zoneId
                           select zones.Fields["ZoneLabel"].ValueString[recordNumber]).FirstOrDefault();

            return zoneLabel;
        }

        /// <summary>
        /// Rewrites the channels-in-zone rows for the current zone. Field-change UI updates are off
        /// during the work and are restored in the finally block, even if a step throws.
        /// </summary>
        public bool CommitChannelsForCurrentZone(Itier tier)
        {
            var provider = tier.CurrentProvider;

            var zonesItem = provider.Items[1119];
            var currentZoneItem = provider.Items[5];
            bool origUpdateUIOnFieldChange = provider.UpdateUIOnFieldChange;
            var channelsInZoneItem = provider.Items[1123];

            try
            {
                provider.UpdateUIOnFieldChange = false;
                int zoneId = currentZoneItem.Fields["ZoneID"].ValueLong[1];

                // With more than one zone record, only this zone's rows are removed. With one or
                // no zone records, the whole item is emptied.
                if(zonesItem.RecordCount > 1)
                {
                   channelsInZoneItem.EmptyItemByFilterLong("ZoneID", zoneId, true);    
                }
                else
                {
                    channelsInZoneItem.EmptyItem(true);
                }

                // The old rows are removed before the copy, so they are gone before the current
                // zone's rows are written into item 1123.
                currentZoneItem.CopyToItem(channelsInZoneItem);
            }
            finally
            {
                provider.UpdateUIOnFieldChange = origUpdateUIOnFieldChange;
            }

            return true;
        }
    }
}
