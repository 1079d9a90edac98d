using System;
using System.Linq;
using System.Collections.Generic;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using Garteno.Utilities;
using Types;

namespace XpaCore.CommonTier
{
    /// <summary>
    /// Provides cross platform modules for handling Channels in a Common Set.
    /// </summary>
    public class ChannelsBase
    {
        /// <summary>
        /// Function which gets the Channel Label of the Channel with the given zoneId and channelNumber.
        /// As different tables are used for P25 and Impres channels a function is provided for each
        /// using the appropriate table.
        /// </summary>
        /// <param name="provider"></param>
        /// <param name="zoneId"></param>
        /// <param name="channelNumber"></param>
        /// <returns>Label of the Channel if found, else channel number</returns>
        public virtual string GetChannelLabelForMessage(Iprovider provider, int zoneId, int channelNumber)
        {
            // Both tables are searched in this order, so a matching channel in GSCM_CHANNELS wins
            // over one in PROG_TRANSMIT_CHANNELS.
            var tables = new[] { dsdbm_items_main.GSCM_CHANNELS, dsdbm_items_main.PROG_TRANSMIT_CHANNELS };
            foreach (var table in tables)
            {
                var channelsItem = provider.Items[(int)table];
                var recordNumber = channelsItem.RecordNumbers.Where(record => channelsItem.Fields["ZoneID"].get_ValueLong(record) == zoneId)
                                                              .Where(record => channelsItem.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(record) == channelNumber)
                                                              .FirstOrDefault();

                // FirstOrDefault yields 0 when nothing matches, so record number 0 counts as "not
                // found" and the next table is tried.
                if (recordNumber > 0)
                {
                    // The first match is returned; if several records share the zone and channel
                    // number, the later ones are never read.
                    return channelsItem.Fields["ChannelLabel"].get_ValueString(recordNumber);
                }
            }

            // if we get here we didn't find it
            return channelNumber.ToString();
        }

        /// <summary>
        /// Builds a ForeignKeyRelationship for a Channel within the Current Zone.
        /// </summary>
        /// <param name="provider"></param>
        /// <param name="foreignKeyZoneField">The Zone field to base the relationship on</param>
        /// <param name="foreignRecordNumber"></param>
        /// <param name="allowHidden"></param>
        /// <returns>A usable ForeignKeyRelationship object filtering Channels to within the Selected Zone</returns>
        public ForeignKeyRelationship GetChannelInCurrentZoneRelationship(Iprovider provider, string foreignKeyZoneField, int foreignRecordNumber, bool allowHidden)
        {
            var value = provider.get_Field(foreignKeyZoneField).get_ValueLong(foreignRecordNumber);
            return GetChannelInZoneRelationship(value, allowHidden);
        }

        /// <summary>
        /// Builds a String ForeignKeyRelationship for a Channel within the Current Zone.
        /// </summary>
        /// <param name="provider"></param>
        /// <param name="foreignKeyZoneField">The Zone field to base the relationship on</param>
        /// <param name="foreignRecordNumber">The Zone field to base the relationship on</param>
        /// <param name="allowHidden"></param>
        /// <returns>A usable ForeignKeyRelationship object filtering Channels to within the Selected Zone</returns>
        public ForeignKeyRelationship GetChannelInCurrentZoneStringRelationship(Iprovider provider, string foreignKeyZoneField, int foreignRecordNumber, bool allowHidden)
        {
            // The zone is stored as text here, so it is parsed before building the zone filter.
            var valueStr = provider.get_Field(foreignKeyZoneField).get_ValueString(foreignRecordNumber);

            int value;
            // An empty or non-numeric zone value gets a relationship whose filter rejects every
            // record, so no channel can be picked.
            if (string.IsNullOrEmpty(valueStr) || !int.TryParse(valueStr, out value))
            {
                return new ForeignKeyRelationship((int)(dsdbm_items_main.PROG_TRANSMIT_CHANNELS), "DSDBM_CHANNEL_CHANNEL_NUMBER", "ChannelLabel", true, (p, r) => false);
            }
            return GetChannelInZoneRelationship(value, allowHidden);
        }

        /// <summary>
        /// Builds a ForeignKeyRelationship for a Channel within the given Zone
        /// </summary>
        /// <param name="zoneId"></param>
        /// <param name="allowHidden"></param>
        /// <returns>A usable ForeignKeyRelationship object filtering Channels to within the Selected Zone</returns>
        public ForeignKeyRelationship GetChannelInZoneRelationship(int zoneId, bool allowHidden)
        {
            // The filter captures zoneId and allowHidden, so the returned relationship keeps
            // filtering on the zone current at build time, not on later edits.
            Func<Iprovider, int, bool> filter = (providerParam, recordNumber) =>
                {
                    var channel = providerParam.Items[(int)dsdbm_items_main.PROG_TRANSMIT_CHANNELS];
                    // Hidden channels are let through only when allowHidden is set; otherwise just
                    // HHIDDEN_VISIBLE passes.
                    return channel.Fields["ZoneId"].get_ValueLong(recordNumber) == zoneId &&
                            (allowHidden || channel.Fields["HiddenChannel"].get_ValueLong(recordNumber) == (int)cpcmch_hHidden_t.HHIDDEN_VISIBLE);
                };

            return new ForeignKeyRelationship((int)(dsdbm_items_main.PROG_TRANSMIT_CHANNELS), "DSDBM_CHANNEL_CHANNEL_NUMBER", "ChannelLabel", true, filter);
        }

        /// <summary>
        /// Validator for the Show Channel Group Number of the User Interface Preference Screen
        /// The validator fails if Show Channel Group Number is enabled,
        /// as it is not supported in the Target Database version.
        /// </summary>        
        public virtual bool ValidateShowChannelGroupNumberNotEnabled(Itier tier)
        {
            var item = tier.CurrentProvider.HeadPartition.Items[(int)dsdbm_items_main.RF_USER_PREFERENCES];
            // User preferences are read from record 1 of the head partition, treated as a
            // single-record table.
            var enableFlag = item.Fields["DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE"].get_ValueLong(1);
            if (enableFlag == (int)prfDumbNumberEnable_t.prfDumbNumberEnable_Show)
            {
                var locationName = CommonGlobals.IsApcoProgTier(tier.CurrentTierInfo.TierName) ? TerminalSupportSoftwareResources.Properties.Resources.FormName_usrctlUIPreferences : TerminalSupportSoftwareResources.Properties.Resources.FormName_usrctlUIPreferencesConv;

                var s = TerminalSupportSoftwareResources.Properties.Resources.ShowChannelGroupNumberNotSupportedInTheTargetDatabaseVersion;
                tier.Messenger.MsgBox(s, MsgBoxStyle.Exclamation, tier.Messenger.GetFieldLabel("DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE"), locationName);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Validator function used prior to exporting database or closing the application.
        /// If the Channels and/or Groups list all with the same "Zone",
        /// all the "Channel Group Labels" must be unique within that "Zone".
        /// </summary>
        /// <returns>
        /// Returns true if no duplicated Channel Group Labels exist within a Zone.
        /// </returns>
        public virtual bool ValidateUniqueChannelAndGroupLabelsInEachZone(Itier tier)
        {
            var zoneItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.PROG_ZONES];
            var zoneMap = new Dictionary<int, string>();
            foreach (int record in zoneItem.RecordNumbers)
            {
                var zoneId = zoneItem.Fields["ZoneID"].get_ValueLong(record);
                var zoneLabel = zoneItem.Fields["ZoneLabel"].get_ValueString(record);

                // Dictionary.Add throws if two zones share a ZoneID, so zone IDs are assumed
                // unique.
                zoneMap.Add(zoneId, zoneLabel);
            }

            var channelItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.PROG_TRANSMIT_CHANNELS];
            var groupItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.PROG_GROUPS];

            // A list of all the dependencies to be displayed in the Validator Dialog
            var problemsDependency = new List<string>();

            // A map that accommodates all the Zones
            var zoneLabelMap = new Dictionary<int, HashSet<string>>();

            // Iterate for Channels
            foreach (int record in channelItem.RecordNumbers)
            {
                var zoneId = channelItem.Fields["ZoneID"].get_ValueLong(record);

                // Channels and groups share one label set per zone, so a group labelled like a
                // channel in the same zone is reported as a duplicate.
                if (!zoneLabelMap.ContainsKey(zoneId))
                {
                    zoneLabelMap.Add(zoneId, new HashSet<string>());
                }

                var channelLabel = channelItem.Fields["ChannelLabel"].get_ValueString(record);
                // HashSet.Add returns false on a repeat, so only the second and later holders of a
                // label are listed, never the first.
                if (!zoneLabelMap[zoneId].Add(channelLabel))
                {
                    var channelNumber = channelItem.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(record);
                    // zoneMap[zoneId] throws KeyNotFoundException if a channel's zone is not in
                    // PROG_ZONES.
                    problemsDependency.Add(string.Format(TerminalSupportSoftwareResources.Properties.Resources.Channel_InZone_, channelNumber, channelLabel, zoneId, zoneMap[zoneId]));
                }
            }

            // Iterate for Groups
            foreach (int record in groupItem.RecordNumbers)
            {
                var zoneId = groupItem.Fields["ZoneID"].get_ValueLong(record);

                if (!zoneLabelMap.ContainsKey(zoneId))
                {
                    zoneLabelMap.Add(zoneId, new HashSet<string>());
                }

                var groupLabel = groupItem.Fields["GroupLabel"].get_ValueString(record);
                if (!zoneLabelMap[zoneId].Add(groupLabel))
                {
                    var groupNumber = groupItem.Fields["DSDBM_GROUP_GROUP_NUMBER_UI"].get_ValueLong(record);
                    problemsDependency.Add(string.Format(TerminalSupportSoftwareResources.Properties.Resources.Group_InZone_, groupNumber, groupLabel, zoneId, zoneMap[zoneId]));
                }
            }

            // Show the Validation Message Box
            if (problemsDependency.Any())
            {
                var showChannelGroupFieldLabel = tier.Messenger.GetFieldLabel("DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE");
                tier.Messenger.ShowTodoList(string.Format(TerminalSupportSoftwareResources.Properties.Resources.ShowChannelGroupNumberDependencies, showChannelGroupFieldLabel), problemsDependency);
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ShowChannelGroupNumberIsRequiredForDuplicatChannelGroupLabels, MsgBoxStyle.Exclamation, showChannelGroupFieldLabel);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Maps a channel record to its network profile record. With useRaw the stored
        /// ChannelNetworkId is taken as zero-based and shifted by one, e.g. id 2 gives record 3;
        /// otherwise the UI id is looked up through the profile.
        /// </summary>
        public virtual int GetChannelProfileRecord(Iprovider provider, IdbItem channels, int record, ChannelProfile channelProfile, bool useRaw = false)
        {
            if (useRaw)
            {
                return channels.Fields["ChannelNetworkId"].get_ValueLong(record) + 1;
            }

            int networkProfileId = channels.Fields["ChannelNetworkIdUI"].get_ValueLong(record);
            return channelProfile.GetProfileRecordNrByID(provider, networkProfileId);
        }

        public virtual bool IsNetworkTypeDmrConventional(Iprovider provider, int recordNumber, ChannelProfile channelProfile)
        {
            var recordNr = GetChannelProfileRecord(provider, provider.Items[(int)dsdbm_items_main.GSCM_CHANNELS], recordNumber, channelProfile);

            return channelProfile.IsNetworkTypeDmrConventional(provider, recordNr);
        }

        public virtual bool IsAnalogTx(Iprovider provider, dsdbm_items_main item, int recordNumber, ChannelProfile channelProfile)
        {
            var recordNr = GetChannelProfileRecord(provider, provider.Items[(int)item], recordNumber, channelProfile);

            return channelProfile.IsAnalogTx(provider, recordNr);
        }

        /// <summary>
        /// Autocorrects Frequency, if it misses decimal symbol
        /// </summary>
        /// <param name="frequency">frequency in string</param>
        /// <returns>corrected frequency</returns>
        public string AutoCorrectFrequency(string frequency)
        {
            // Only strings longer than three characters with no decimal symbol are changed, e.g.
            // "451125" becomes "451.125" with "." as the symbol; "451" stays as it is.
            if (frequency.Length > 3 && !frequency.Contains(CommonGlobals.DecimalSymbol()))
            {
                frequency = frequency.Insert(3, CommonGlobals.DecimalSymbol());
            }

            return frequency;
        }

        public void FormatFrequencykHz(Iprovider provider, string uiid, int recordNumber)
        {
            var field = provider.get_Field(uiid);
            // double.Parse throws on empty or non-numeric text, so the field must already hold a
            // valid number.
            field.set_ValueString(recordNumber, CommonGlobals.FormatkHz(double.Parse(field.get_ValueString(recordNumber))));
        }
    }
}
