/*
 * Converts between the flat label records in item 73 and the per-zone tables: item 1119 with
 * ZoneID and ZoneLabel, channels in item 5, groups in item 16 and the CIB records in item 7. The
 * rest keeps those tables consistent when zones are deleted, channel numbers change, channels are
 * hidden or the band changes. DeconstructAlphaLabels reads item 73 in record order and rebuilds
 * zones and labels, stripping the radio-name prefix. ConstructAlphaLabels rebuilds item 73 from
 * scratch, storing next/prev links as zero-based record numbers. During editing, item 1123 holds
 * the channels of every zone and item 5 holds the one zone being shown, with UI updates on field
 * change switched off while records move between them. The validators show a message box and
 * return false to reject an edit.
 */
using ComVectorLib1;
using System;
using Garteno.DataSchema;
using Garteno.Utilities;
using Tiers.T8100;
using Types;
using XpaCore;

namespace Tiers.T8200
{
    /// <summary>
    /// Declares no fields; every method reads and writes the current provider's items or calls the
    /// shared TierSupport.gobjLocalTier helpers, so results depend on the state earlier calls left
    /// in those items.
    /// </summary>
    public class clsZoneChannels
    {
        /// <summary>
        /// Rebuilds zones, channel labels and group labels from item 73 by walking its records from
        /// 1 upward and dispatching on each record's type. Zone records must come before the
        /// channel and group records that refer to them. Scan groups find their zone through the
        /// zone references gathered so far, and channels look up ZoneID in item 1119 by the record
        /// numbers AddZoneToRaw created. Item 7 is sorted by block record first, so label
        /// references resolve to the intended CIB records. At the end it is re-sorted by zone.
        /// </summary>
        public void DeconstructAlphaLabels(Itier objTier, Iprovider objProvider)
        {
            var prefix = string.Empty;
            IdbItem objCib = objTier.CurrentProvider.Items[7];
            // WriteZonesRecords sorts item 7 by these same two fields before writing each label's
            // DSDBM_ALPHA_LABEL_REF_ITEM_ID as a zero-based CIB position. Repeating the sort here
            // lets AddChannelLabelToRaw use that value plus one to reach the same CIB record.
            objCib.SortValuesByField("CibChannelBlockRec", "DSDBM_CIB_CHANNEL_NUMBER");
            // Collects the DSDBM_ALPHA_LABEL_REF_ITEM_ID of each zone label in ascending order.
            // FindZoneId later counts how many of these lie at or before a group's record to get
            // the group's zone position.
            VLong lngSrc = new VLong();
            lngSrc.Capacity = 26;
            lngSrc.Sorted = true;

            IdbItem objAlpha = objProvider.Items[73];
            var objSpecs = objProvider.Items[34];
            // The prefix is the torso name plus ":" when the field exists and is not empty, for
            // example "R1" becomes "R1:". Otherwise it stays empty, and the add methods then strip
            // nothing.
            if (objSpecs.Fields.Exists("DSDBM_SPECS_TORSO_NAME"))
            {
                prefix = objSpecs.Fields["DSDBM_SPECS_TORSO_NAME"].get_ValueString();
                if (!String.IsNullOrEmpty(prefix))
                {
                    prefix += ":";
                }
            }
            // With no records in item 73, item 1119 is left as it was and only the two sorts of
            // item 7 run.
            if (objAlpha.RecordCount > 0)
            {

                // Clears item 1119 before AddZoneToRaw adds one record per zone label. Each zone's
                // ZoneID is set from its new record number.
                objTier.CurrentProvider.ClearItemValues(1119, true);
                if (objAlpha != null && objAlpha.RecordCount != 0)
                {
                    var fldType = objAlpha.Fields["DSDBM_ALPHA_LABEL_TYPE"];
                    var fldRef = objAlpha.Fields["DSDBM_ALPHA_LABEL_REF_ITEM_ID"];
                    // Records are 1-based. The loop position i is passed on as the source record,
                    // so the add methods read fields of this same record.
                    for (var i = 1; i <= objAlpha.RecordCount; i++)
                    {

                        // Record types outside the listed cases fall through to default and are
                        // ignored.
                        dsdbm_alphaLabelType_t lngType = (dsdbm_alphaLabelType_t)fldType.get_ValueLong(i);
                        switch (lngType)
                        {
                            case dsdbm_alphaLabelType_t.aon_cibZone:
                                // For a zone, we have to add a zone to the zone list...
                                AddZoneToRaw(objAlpha, objProvider, i);
                                // followed by a record to the sorting vector...
                                lngSrc.Add(fldRef.get_ValueLong(i));
                                break;
                            case dsdbm_alphaLabelType_t.aon_cibChannel:
                                // For a conventional channel, point the new channel list 
                                // at the zone, and the CIB at the new channel.
                                AddChannelLabelToRaw(objAlpha, objProvider, i, prefix);
                                break;
                            // Preset-name labels are handed to the GlobalPresets helper with the
                            // same record number.
                            case dsdbm_alphaLabelType_t.alt_presetName:
                                TierSupport.gobjLocalTier.GlobalPresets.AddNameLabelToRaw(objAlpha, objProvider, i);
                                break;
                            // All four group-related types take the same path. The zone references
                            // collected so far in lngSrc decide which zone the group belongs to.
                            case dsdbm_alphaLabelType_t.aon_cibScanGroup:
                            case dsdbm_alphaLabelType_t.aon_cibScanGroupPriority1:
                            case dsdbm_alphaLabelType_t.aon_cibScanGroupPriority2:
                            case dsdbm_alphaLabelType_t.aon_cibScanPresetTx:
                                AddScanGroupLabelToRaw(objAlpha, objProvider, i, lngSrc, prefix);
                                break;
                            default:
                                // Do nothing
                                break;
                        }
                    }
                }
            }
            // AddChannelLabelToRaw has now filled DSDBM_CIB_ZONE_ID, so this re-sort orders item 7
            // by zone, then channel number.
            objCib.SortValuesByField("DSDBM_CIB_ZONE_ID", "DSDBM_CIB_CHANNEL_NUMBER");
        }



        /// <summary>
        /// Order matters. WriteNullLabel empties item 73 and adds the placeholder record first, so
        /// zone labels start after it. WriteZonesRecords must then run before the channel and group
        /// entries are added, because those entries need the zone-to-record map it builds.
        /// </summary>
        public void ConstructAlphaLabels(Itier objTier, Iprovider objProvider)
        {
            WriteNullLabel(objTier, objProvider);
            WriteZonesRecords(objTier, objProvider);
        }
        /// <summary>
        /// Splits the channel grid for editing. Every channel in item 5 is copied into a freshly
        /// emptied item 1123, then item 5 is emptied and refilled with the zone 1 records only.
        /// lngZone is fixed at 1, so editing always starts on ZoneID 1. The caller's
        /// UpdateUIOnFieldChange setting is restored before the selcall presets are prepared.
        /// </summary>
        public void GenerateFilteredChannels(Itier tier)
        {
            Iprovider provider = tier.CurrentProvider;
            IdbItem objChannels = provider.Items[5];
            IdbItem objSelected = provider.Items[1123];
            bool bToggle = provider.UpdateUIOnFieldChange;
            int lngZone = 1;
            // Item 1123 is emptied first, so after the next copy it holds exactly what item 5
            // held.
            objSelected.EmptyItem();
            // UI updates are suppressed only around the bulk copies and are restored from bToggle
            // on the next step but one.
            provider.UpdateUIOnFieldChange = false;
            objChannels.CopyToItem(objSelected);
            objChannels.EmptyItem();
            objSelected.CopyToItemByFilterLong(objChannels, "ZoneID", lngZone);
            provider.UpdateUIOnFieldChange = bToggle;
            TierSupport.gobjLocalTier.SelcallChannelPresets.PrepareFilteredChannelPresets(tier);
        }
        /// <summary>
        /// Switches item 5 to the zone at position lngZoneNr in item 1119. It works out which zone
        /// item 5 currently holds, replaces that zone's copies in item 1123 with item 5's edited
        /// records, then loads the new zone's records from item 1123. Afterwards it resets the
        /// current channel to record 1 and refreshes presets and the grid. Returns true only when
        /// all steps complete. If a step throws, the finally block still restores
        /// UpdateUIOnFieldChange.
        /// </summary>
        public Boolean UpdateFilteredChannels(Itier objTier, int lngZoneNr, Boolean blnRefreshGroups = true)
        {
            Boolean blnOk = false;
            int lngTestZoneNr = 0;
            int lngCurrentZone = 0;
            bool bToggle = false;
            var restoreToggleState = false;

            try
            {
                Iprovider objProvider = objTier.CurrentProvider;
                IdbItem objChannels = objProvider.Items[5];
                IdbItem objSelected = objProvider.Items[1123];

                // A CurrentZoneNr of 0 is treated as position 1. For example 0 becomes position 1,
                // and the zone is read from item 1119 record 1.
                int lngZoneNrCorrection = objProvider.Items[1107].Fields["CurrentZoneNr"].get_ValueLong();

                if (lngZoneNrCorrection == 0)
                {
                    lngTestZoneNr = 1;
                }
                else
                {
                    lngTestZoneNr = lngZoneNrCorrection;
                }

                if (lngTestZoneNr != 0)
                {
                    // A position beyond the end of item 1119 leaves lngCurrentZone at 0.
                    if (lngTestZoneNr <= objProvider.Items[1119].RecordCount)
                    {
                        lngCurrentZone = objProvider.Items[1119].Fields["ZoneID"].get_ValueLong(lngTestZoneNr);
                    }
                }

                // When item 5 has records, the ZoneID of its current record wins, because those
                // are the records about to be pushed down. For example, if CurrentZoneNr points at
                // zone 3 but item 5 holds zone 2, zone 2's old copies are removed at the filter
                // below.
                if (objChannels.RecordCount != 0)
                {
                    if (objChannels.Fields["ZoneID"].get_ValueLong() != lngCurrentZone)
                    {
                        lngCurrentZone = objChannels.Fields["ZoneID"].get_ValueLong();
                    }
                }

                // The target zone ID is looked up by position in item 1119, so lngZoneNr is a
                // 1-based record number there, not a ZoneID.
                int lngRealZone = objProvider.Items[1119].Fields["ZoneID"].get_ValueLong(lngZoneNr);
                bToggle = objProvider.UpdateUIOnFieldChange;
                objProvider.UpdateUIOnFieldChange = false;
                // Marks that the finally block must restore bToggle if anything below throws.
                restoreToggleState = true;
                // Removes the old copies of the current zone from item 1123 before item 5 is
                // copied back. Otherwise item 1123 would end up with the zone's records twice.
                objSelected.EmptyItemByFilterLong("ZoneID", lngCurrentZone);

                // Push the existing edits in the current zone down...
                objChannels.CopyToItem(objSelected);
                // ... then clear the grid...
                objChannels.EmptyItem();

               

                // Scan groups are refreshed for the new position before the new zone's channels
                // are copied into item 5.
                if (blnRefreshGroups)
                {
                    TierSupport.gobjLocalTier.ScanGroups.UpdateFilteredGroups(objTier, lngZoneNr, true);
                }
                // ... and push the new zone down
                objSelected.CopyToItemByFilterLong(objChannels, "ZoneID", lngRealZone);

                // Keeps item 1123 ordered by zone and then channel number after the append.
                objSelected.SortValuesByField("ZoneID", "DSDBM_CHANNEL_CHANNEL_NUMBER");
                // Set these back to normal
                objProvider.UpdateUIOnFieldChange = true;

                // Reset the current record to 1, to make sure the correct record
                // is displayed
                int lngCurrentChannel = objProvider.get_Field("CurrentChannelNr").get_ValueLong();
                // Record 1 of CurrentChannelNr is set to 1 only when it holds another value.
                if (lngCurrentChannel != 1)
                {
                    objProvider.get_Field("CurrentChannelNr").set_ValueLong(1, 1);
                }
                // Update the preset channel information
                TierSupport.gobjLocalTier.SelcallChannelPresets.UpdateFilteredFixedFormatCalls(objTier);

                // The DTMF presets are refreshed with a fixed 1 as the last argument.
                TierSupport.gobjLocalTier.DTMF.UpdateFilteredChannelPresets(objTier, 1);

                // And refresh the grids
                objTier.Messenger.RefreshGridByUIID("DSDBM_CHANNEL_CHANNEL_NUMBER");
                // The saved UI setting is restored and the flag cleared, so the finally block does
                // not restore it a second time.
                objProvider.UpdateUIOnFieldChange = bToggle;
                restoreToggleState = false;
                blnOk = true;
            }
            finally
            {
                if (restoreToggleState)
                {
                    objTier.CurrentProvider.UpdateUIOnFieldChange = bToggle;
                }
            }
           
            return blnOk;
        }
        /// <summary>
        /// Merges the other zones back into item 5 after editing. The current zone is taken from
        /// item 5's current record. That zone's stale copies are removed from item 1123, then the
        /// remaining records of item 1123 are copied into item 5, so item 5 holds every zone's
        /// channels sorted by zone and channel number. Every DSDBM_CHANNEL_PRESET_CALL_POINTER is
        /// then set to 0. Returns true on every path shown.
        /// </summary>
        public bool SetFilteredChannels(Itier objTier, Iprovider objProvider)
        {
            var objChannels = objProvider.Items[5];
            var objSelected = objProvider.Items[1123];

            // Item 5's edited records replace the copies of this zone, so they are the only copies
            // that remain after the merge.
            int lngZoneId = objChannels.Fields["ZoneID"].get_ValueLong();
            // Filter the existing edits in the current zone down...
            objSelected.EmptyItemByFilterLong("ZoneID", lngZoneId);
            // ... then push the new zone back up
            objSelected.CopyToItem(objChannels);

            // Sort the channels back up the right order.
            objChannels.SortValuesByField("ZoneID", "DSDBM_CHANNEL_CHANNEL_NUMBER");

            // Reset the current preset call back to 0
            IdbField field = objChannels.Fields["DSDBM_CHANNEL_PRESET_CALL_POINTER"];
            // The loop runs over every record of the field, across all zones now in item 5,
            // writing 0 into each.
            for (var lngField = 1; lngField <= field.RecordCount; lngField++)
            {
                field.set_ValueLong(lngField, 0);
            }
            return true;

        }
        /// <summary>
        /// Rejects a label that already appears as any channel label in item 5 or group label in
        /// item 16, then checks the label's length against the prefix. A duplicate is accepted only
        /// when DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE exists in item 83 of the head partition
        /// and is nonzero. CountMatchesString counts every matching record, including the record
        /// being edited if it already holds the value.
        /// </summary>
        public virtual bool ValidateChannelOrGroupLabel(Itier tier, string newValue)
        {
            Iprovider provider = tier.CurrentProvider;
            bool lngFoundChan = provider.Items[5].Fields["ChannelLabel"].CountMatchesString(newValue) != 0;
            bool lngFoundGroup = provider.Items[16].Fields["GroupLabel"].CountMatchesString(newValue) != 0;
            if (lngFoundChan || lngFoundGroup)
            {
                IdbItem display = tier.CurrentProvider.HeadPartition.Items[83];
                // When item 83 lacks the field, a duplicate is always rejected, with the short
                // message.
                if (!display.Fields.Exists("DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE"))
                {
                    string pleaseCorrectStr = TerminalSupportSoftwareResources.Properties.Resources.LabelsMustBeUniqueForGroupsAndChannelsWithinAZonePleaseEnterAUniqueLabel;
                    tier.Messenger.MsgBox(pleaseCorrectStr, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                    return false;
                }
                // When the field exists but is 0, the longer message is shown. It names the
                // field's label and the preferences form, which differs for APCO tiers.
                if (display.Fields["DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE"].get_ValueLong() == 0)
                {
                    string uiPreferenceArea = CommonGlobals.IsApcoProgTier(tier.CurrentTierInfo.TierName) ? TerminalSupportSoftwareResources.Properties.Resources.FormName_usrctlUIPreferences : TerminalSupportSoftwareResources.Properties.Resources.FormName_usrctlUIPreferencesConv;
                    string pleaseMakeUniqueStr = TerminalSupportSoftwareResources.Properties.Resources.LabelsMustBeUniqueForGroupsAndChannelsWithinAZoneWhen_IsUncheckedPleaseEnterAUniqueLabelOrEnable_;
                    tier.Messenger.MsgBox(pleaseMakeUniqueStr, Microsoft.VisualBasic.MsgBoxStyle.Exclamation,
                        tier.Messenger.GetFieldLabel("DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE"),
                        uiPreferenceArea);
                    return false;
                }
            }

            // This prefix is the raw torso name, without the ":" that DeconstructAlphaLabels and
            // WriteChannelGroupLabels add.
            IdbItem specs = provider.Items[34];
            string prefix = string.Empty;
            if (specs.Fields.Exists("DSDBM_SPECS_TORSO_NAME"))
            {
                prefix = specs.Fields["DSDBM_SPECS_TORSO_NAME"].get_ValueString();
            }

            if (!String.IsNullOrEmpty(prefix))
            {
                int lngMaxLength = Convert.ToInt32(provider.Items[73].Fields["DSDBM_ALPHA_LABEL_LABEL"].Max);
                // Combined lengths equal to or above the label field's Max are rejected. With Max
                // 16 and torso name "ABCD", a 12-character label gives 16 and is refused, while 11
                // characters give 15 and pass. Adding the ":" then makes a stored label of 4 + 1 +
                // 11 = 16 characters.
                if (prefix.Length + newValue.Length >= lngMaxLength)
                {
                    string nameUseLabelTooLongStr = TerminalSupportSoftwareResources.Properties.Resources.WhereARadioNameIsUsedTheCombinedLengthOfTheRadioNameAndChannelOrGroupLabelMustBeLessThan_Tk0_Charact;
                    tier.Messenger.MsgBox(nameUseLabelTooLongStr, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, Convert.ToString(lngMaxLength));
                    return false;
                }
            }
            return true;
        }
        /// <summary>
        /// Delegates the uniqueness test on ZoneLabel in item 1119 to AlphaLabelUtil.IsLabelUnique,
        /// passing lngRec with the label. On failure it shows the message and returns false.
        /// </summary>
        public bool ValidateZoneLabel(Itier objTier, string strZoneLabel, int lngRec)
        {
            IdbItem tblZones = objTier.CurrentProvider.Items[1119];
            if (!TierSupport.gobjLocalTier.AlphaLabelUtil.IsLabelUnique(tblZones, "ZoneLabel", strZoneLabel, lngRec))
            {
                string invalidMessage = TerminalSupportSoftwareResources.Properties.Resources.ZoneLabelsMustBeUniquePleaseEnterAUniqueZoneLabel;
                objTier.Messenger.MsgBox(invalidMessage, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                return false;
            }
            return true;
        }

        /// <summary>
        /// Deletes every channel of zone lngZoneId. First, item 1123 is synced with item 5's edits.
        /// Then the zone's records in item 5 are deleted through delegateTier's validator, walking
        /// backward. The cleanup after that loop runs only when every deletion was accepted. It
        /// removes the zone from item 1123, loads the next zone, moves home and preset channel
        /// references when they pointed into the deleted zone, clears preset-call tables, resets
        /// the startup choice and removes the zone's CIB records. Returns false when the validator
        /// refuses a record.
        /// </summary>
        public bool DeleteZoneChannels(Itier objTier, Itier delegateTier, int lngZoneNr, int lngZoneId)
        {
            Iprovider objProvider = objTier.CurrentProvider;
            int lngHomeZone = 0;
            int lngChannelNr = 0;
            int lngZone = 0;
            int lngChan = 0;
            bool returnValue = true;

            IdbItem objChannels = objProvider.Items[5];

            IdbItem objStartup = objProvider.Items[145];
            IdbField fldGroupUI = objStartup.Fields["DSDBM_STARTUP_GROUP_UI"];
            IdbField fldStartup = objStartup.Fields["DSDBM_STARTUP_ON_CHANNEL_OR_GROUP"];
            IdbField fldStartupZone = objStartup.Fields["DSDBM_STARTUP_ZONE_ID"];
            // lngHomeZone stays 0 unless DSDBM_STARTUP_ON_CHANNEL_OR_GROUP is 1. Otherwise it is
            // the startup zone, which is compared with lngZoneId below.
            if (fldStartup.get_ValueLong() == 1)
            {
                lngHomeZone = fldStartupZone.get_ValueLong();
            }
            // The zone and channel number of item 5's current channel are captured before any
            // deletion. They later filter the records removed from items 76 and 1129.
            if (objChannels.RecordCount != 0)
            {
                lngChannelNr = objProvider.get_Field("CurrentChannelNr").get_ValueLong();
                lngZone = objChannels.Fields["ZoneID"].get_ValueLong(lngChannelNr);
                lngChan = objChannels.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(lngChannelNr);
            }
            // Same push-down as in UpdateFilteredChannels: the stale copies of the zone go first,
            // then item 5's records are copied into item 1123.
            objProvider.Items[1123].EmptyItemByFilterLong("ZoneId", lngZoneId);
            objProvider.Items[5].CopyToItem(objProvider.Items[1123]);

            IcolDbFields objFields = objProvider.Items[0].Fields;
            int lngHomeChannel = objFields["HomeChannel"].get_ValueLong();
            bool homeChannelInZone = false;
            int lngPresetChannel = objFields["PresetChannel"].get_ValueLong();
            bool presetChannelInZone = false;
            IdbField fldZoneId = objChannels.Fields["ZoneID"];
            IdbField fldChanidtr = objTier.CurrentProvider.Items[5].Fields["ChannelIdTracker"];
            // Walking from the last record backward means deleting record x does not shift the
            // records still to be visited.
            for (var x = fldZoneId.RecordCount; x >= 1; x += -1)
            {
                if (fldZoneId.get_ValueLong(x) == lngZoneId)
                {
                    // Each flag is set at most once. It records whether the HomeChannel or
                    // PresetChannel tracker ID belongs to the zone being deleted.
                    if (!homeChannelInZone && fldChanidtr.get_ValueLong(x) == lngHomeChannel)
                    {
                        homeChannelInZone = true;
                    }
                    if (!presetChannelInZone && fldChanidtr.get_ValueLong(x) == lngPresetChannel)
                    {
                        presetChannelInZone = true;
                    }
                    // lngZoneId is compared with the startup zone ID here, as in the check below.
                    if (lngZoneId == lngHomeZone)
                    {
                        // Startup settings fall back to their defaults when the startup zone is
                        // the one being deleted. This repeats for each matching record.
                        fldStartup.set_ValueLong(1, 0);
                        fldStartupZone.set_ValueLong(1, fldStartupZone.DefaultValueLong);
                        fldGroupUI.set_ValueString(1, fldGroupUI.DefaultValueString);
                    }
                    // A single refusal stops the loop. Records already deleted before it stay
                    // deleted, and every later step is skipped.
                    if (!delegateTier.Validator.DeleteRecords(5, new int[] { x }))
                    {
                        returnValue = false;
                        break;
                    }
                }
            }
            if (returnValue)
            {
                // The second backward pass handles records that still carry the zone ID. It
                // notifies ProgIO with the channel number, then deletes the record by the
                // ChannelId_t9k UI ID.
                for (var x = fldZoneId.RecordCount; x >= 1; x += -1)
                {
                    if (fldZoneId.get_ValueLong(x) == lngZoneId)
                    {
                        TierSupport.gobjLocalTier.ProgIO.OnDeleteChannel(objTier, lngZoneId,
                            objChannels.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(x), true);
                        objProvider.DeleteRecordsByUIID("ChannelId_t9k", new int[] { x });
                    }
                }
            }
            if (returnValue)
            {
                // The zone's copies in item 1123 are removed as well, so the next zone switch
                // cannot bring them back.
                objChannels = objProvider.Items[1123];
                objChannels.EmptyItemByFilterLong("ZoneID", lngZoneId);
                // When item 1119 has at least lngZoneNr records, the zone at position lngZoneNr +
                // 1 is loaded into item 5. For example, deleting the zone at position 2 of 3 loads
                // position 3.
                if (objProvider.Items[1119].RecordCount >= lngZoneNr)
                {
                    UpdateFilteredChannels(objTier, lngZoneNr + 1);
                    objChannels = objProvider.Items[5];
                    // Update the channel references
                    if (homeChannelInZone)
                    {
                        // UpdateFilteredChannels has reset CurrentChannelNr to 1, so the home
                        // channel moves to the first channel of the newly loaded zone. The
                        // ActionParamHomeChannel zone and channel fields are then refreshed to
                        // match.
                        objFields["HomeChannel"].set_ValueLong(1, objChannels.Fields["ChannelIDTracker"].get_ValueLong());
                        TierSupport.gobjLocalTier.ChannelUtils.UpdateZoneIDandChannelNr(objTier.CurrentProvider, "ActionParamHomeChannel"
                            , "DSDBM_HOME_ZONE_ID", "DSDBM_HOME_CHANNEL_NR", 1);
                    }
                    if (presetChannelInZone)
                    {
                        objFields["PresetChannel"].set_ValueLong(1, objChannels.Fields["ChannelIDTracker"].get_ValueLong());

                        TierSupport.gobjLocalTier.ChannelUtils.UpdateZoneIDandChannelNr(objTier.CurrentProvider, "ActionParamPresetChannel"
                            , "DSDBM_PRESET_ZONE_ID", "DSDBM_PRESET_CHANNEL_NR", 1);
                    }
                    // Items 1074 and 1125 are emptied completely. Items 76 and 1129 lose only the
                    // records that match the captured zone and channel pair.
                    objProvider.Items[1074].EmptyItem(false);
                    objProvider.Items[76].EmptyItemByFilter(
                        new string[] { "DSDBM_PRESET_CALL_ZONE_REF", "DSDBM_PRESET_CALL_CHANNEL_REF" },
                        new object[] { lngZone, lngChan });
                    objProvider.Items[1125].EmptyItem(false);
                    objProvider.Items[1129].EmptyItemByFilter(
                        new string[] { "DSDBM_PRESET_CALL_ZONE_REF", "DSDBM_PRESET_CALL_CHANNEL_REF" }, 
                        new object[] { lngZone, lngChan });
                    TierSupport.gobjLocalTier.SelcallChannelPresets.UpdateFilteredFixedFormatCalls(objTier);
                    TierSupport.gobjLocalTier.DTMF.UpdateFilteredChannelPresets(objTier, 1);
                }
                // The startup choice is cleared again here, with an empty group UI string rather
                // than the field default.
                if (lngHomeZone == lngZoneId)
                {
                    fldStartup.set_ValueLong(1, 0);
                    fldGroupUI.set_ValueString(1, string.Empty);
                }

                TierSupport.gobjLocalTier.CibTable.RemoveZoneRecords(objTier, lngZoneId);
            }
            return returnValue;
        }
        /// <summary>
        /// Adds one record to item 1119 for a zone label. Its ZoneID is the new record number and
        /// its label is copied over. That record number is written back into the label's
        /// DSDBM_ALPHA_LABEL_ID. For example, the third zone label read becomes record 3 with
        /// ZoneID 3, after item 1119 was cleared.
        /// </summary>
        private void AddZoneToRaw(IdbItem objItem73, Iprovider objProvider, int lngSourceRecordNr)
        {
            string strZoneLabel = objItem73.Fields["DSDBM_ALPHA_LABEL_LABEL"].get_ValueString(lngSourceRecordNr);
            IdbItem objZones = objProvider.Items[1119];
            int lngZoneRec = objZones.AddRecord();
            objZones.Fields["ZoneID"].set_ValueLong(lngZoneRec, lngZoneRec);
            objZones.Fields["ZoneLabel"].set_ValueString(lngZoneRec, strZoneLabel);
            objItem73.Fields["DSDBM_ALPHA_LABEL_ID"].set_ValueLong(lngSourceRecordNr, lngZoneRec);
        }
        /// <summary>
        /// Restores one channel's label and zone from a label record. DSDBM_ALPHA_LABEL_REF_ITEM_ID
        /// is a zero-based position in item 7, hence the +1. CibChannelBlockRec is then used as a
        /// 1-based record of item 1119. For example, the first zone label sits at record 2 after
        /// the placeholder, so its channels carry block record 1. That reads ZoneID 1 from the
        /// first record AddZoneToRaw created.
        /// </summary>
        private void AddChannelLabelToRaw(IdbItem objItem73, Iprovider objProvider,
            int lngSourceRecordNr, string strPrefix)
        {
            IcolDbFields objFields = objItem73.Fields;
            string strLabel = objFields["DSDBM_ALPHA_LABEL_LABEL"].get_ValueString(lngSourceRecordNr);
            int lngSrc = objFields["DSDBM_ALPHA_LABEL_REF_ITEM_ID"].get_ValueLong(lngSourceRecordNr) + 1;
            IcolDbFields objFieldsCib = objProvider.Items[7].Fields;
            int lngCib81Rec = objFieldsCib["CibChannelBlockRec"].get_ValueLong(lngSrc);
            // CibChannelRec holds the zero-based item 5 record that SetCibRecNums stored, so +1
            // gives the channel record.
            int lngChn = objFieldsCib["CibChannelRec"].get_ValueLong(lngSrc) + 1;
            int lngZone = objProvider.Items[1119].Fields["ZoneID"].get_ValueLong(lngCib81Rec);
            objFieldsCib["DSDBM_CIB_ZONE_ID"].set_ValueLong(lngSrc, lngZone);

            IdbItem objChannels = objProvider.Items[5];
            int lngLen = strPrefix.Length;
            // The prefix is removed only when the label starts with it exactly, compared
            // case-sensitively. With prefix "R1:", the label "R1:Base" becomes "Base", while
            // "Base" is kept as is. Mid is 1-based, hence lngLen + 1.
            if (lngLen != 0 && Microsoft.VisualBasic.Strings.StrComp(Microsoft.VisualBasic.Strings.Left(strLabel, lngLen), strPrefix, Microsoft.VisualBasic.CompareMethod.Binary) == 0)
            {
                strLabel = Microsoft.VisualBasic.Strings.Mid(strLabel, lngLen + 1);
            }
            objChannels.Fields["ChannelLabel"].set_ValueString(lngChn, strLabel);
            objChannels.Fields["ZoneId"].set_ValueLong(lngChn, lngZone);
        }
        /// <summary>
        /// Restores one scan group's label and zone from a label record. The +1 turns the stored
        /// zero-based group position into the item 16 record. The zone comes from FindZoneId over
        /// the zone references collected so far, which is why zone labels must be read first. A
        /// nonzero DSDBM_GROUP_ZONE_LABEL_REF overrides the computed zone.
        /// </summary>
        private void AddScanGroupLabelToRaw(IdbItem objItem73, Iprovider objProvider, 
            int lngSourceRecordNr, VLong vlSort, string strPrefix)
        {
            IcolDbFields objFields = objItem73.Fields;
            string strLabel = objFields["DSDBM_ALPHA_LABEL_LABEL"].get_ValueString(lngSourceRecordNr);
            // Record pointer to the list item.
            int lngSrc = objFields["DSDBM_ALPHA_LABEL_REF_ITEM_ID"].get_ValueLong(lngSourceRecordNr) + 1;
            // set up the new scan group record.
            IdbItem objGroups = objProvider.Items[16];
            // trim the specs name from the label
            int lngLen = strPrefix.Length;
            if (lngLen != 0 && Microsoft.VisualBasic.Strings.StrComp(Microsoft.VisualBasic.Strings.Left(strLabel, lngLen), strPrefix, Microsoft.VisualBasic.CompareMethod.Binary) == 0)
            {
                strLabel = Microsoft.VisualBasic.Strings.Mid(strLabel, lngLen + 1);
            }
            // Populate the Scan Group record
            objGroups.Fields["GroupLabel"].set_ValueString(lngSrc, strLabel);
            // The source record is passed zero-based, to match the zero-based references in
            // vlSort.
            int lngZone = FindZoneId(vlSort, lngSourceRecordNr - 1);
            objGroups.Fields["ZoneID"].set_ValueLong(lngSrc, lngZone);
            // A group without a stored zone reference takes the computed zone and stores it.
            // Otherwise the stored value replaces lngZone and is written to ZoneID below.
            if (objGroups.Fields["DSDBM_GROUP_ZONE_LABEL_REF"].get_ValueLong(lngSrc) == 0)
            {
                objGroups.Fields["DSDBM_GROUP_ZONE_LABEL_REF"].set_ValueLong(lngSrc, lngZone);
            }
            else
            {
                lngZone = objGroups.Fields["DSDBM_GROUP_ZONE_LABEL_REF"].get_ValueLong(lngSrc);
            }
            objGroups.Fields["ZoneID"].set_ValueLong(lngSrc, lngZone);

        }

        /// <summary>
        /// Writes one label record per zone in item 1119 order, with type aon_cibZone and
        /// DSDBM_ALPHA_LABEL_ID set to the record number minus one. The zone records are linked
        /// into a ring through NEXT/PREV. With three zones at records 2, 3 and 4, NEXT is 2, 3, 1
        /// and PREV is 3, 1, 2. A single zone points to itself. The zone ID to record map in
        /// lngZones feeds WriteChannelGroupLabels. Finally, each CIB's label gets its zero-based
        /// position in the re-sorted item 7.
        /// </summary>
        private void WriteZonesRecords(Itier objTier, Iprovider objProvider)
        {
            int lngAlphaLabelNrTop = 0;
            int lngAlphaLabelNrPrev = 0;
            IdbItem objAlphaLabel = objProvider.Items[73];
            IdbItem objZones = objProvider.Items[1119];

            IdbField[] objNewTrans = { null };
            objNewTrans[0] = objZones.Fields["ZoneId"];
            // Array to store pointers to alpha labels for each zone
            int[,] lngZones = new int[objZones.RecordCount, 2];

            IcolDbFields objAlphaLabelFields = objAlphaLabel.Fields;
            IdbField fldLabel = objAlphaLabelFields["DSDBM_ALPHA_LABEL_LABEL"];
            IdbField fldRef = objAlphaLabelFields["DSDBM_ALPHA_LABEL_ID"];
            IdbField fldType = objAlphaLabelFields["DSDBM_ALPHA_LABEL_TYPE"];
            IdbField fldNxtIdx = objAlphaLabelFields["DSDBM_ALPHA_LABEL_NEXT_ITEM"];
            IdbField fldPrvIdx = objAlphaLabelFields["DSDBM_ALPHA_LABEL_PREV_ITEM"];

            for (var lngSrc = 1; lngSrc <= objZones.RecordCount; lngSrc++)
            {
                int lngAlphaLabelRec = objAlphaLabel.AddRecord();
                lngZones[(lngSrc - 1), 0] = objZones.Fields["ZoneId"].get_ValueLong(lngSrc);
                lngZones[(lngSrc - 1), 1] = lngAlphaLabelRec;
                if (lngSrc == 1)
                {
                    lngAlphaLabelNrTop = lngAlphaLabelRec;
                    // Record 2 of DSDBM_GLOBAL_LIST_POINTER in item 79 receives the zero-based
                    // record of the first zone label, for example 1 when that label is record 2.
                    objTier.CurrentProvider.Items[79].Fields["DSDBM_GLOBAL_LIST_POINTER"].set_ValueLong(2, lngAlphaLabelRec - 1);
                }
                fldRef.set_ValueLong(lngAlphaLabelRec, (lngAlphaLabelRec - 1));
                fldLabel.set_ValueString(lngAlphaLabelRec, objZones.Fields["ZoneLabel"].get_ValueString(lngSrc));
                fldType.set_ValueLong(lngAlphaLabelRec, (int)dsdbm_alphaLabelType_t.aon_cibZone);
                if (lngSrc != 1)
                {
                    // The previous zone's NEXT is linked forward to this record, and this record's
                    // PREV back to the previous one, both zero-based.
                    fldNxtIdx.set_ValueLong(lngAlphaLabelNrPrev, (lngAlphaLabelRec - 1));
                    fldPrvIdx.set_ValueLong(lngAlphaLabelRec, fldRef.get_ValueLong(lngAlphaLabelNrPrev));
                }
                lngAlphaLabelNrPrev = lngAlphaLabelRec;
                if (lngSrc == objZones.RecordCount)
                {

                    // The last zone closes the ring: its NEXT points to the first zone and the
                    // first zone's PREV points to it. With no zones the loop never runs and no
                    // pointer is written.
                    fldNxtIdx.set_ValueLong(lngAlphaLabelRec, fldRef.get_ValueLong(lngAlphaLabelNrTop));
                    fldPrvIdx.set_ValueLong(lngAlphaLabelNrTop, (lngAlphaLabelRec - 1));
                }
            }
            // Now channels and groups need to be written out
            if (WriteChannelGroupLabels(objTier, ref lngZones))
            {
                // The three scan lists are refreshed only when WriteChannelGroupLabels wrote
                // entries. It returns false for an empty sorted list.
                TierSupport.gobjLocalTier.ScanGroups.UpdateScanList(objTier, pscvcs_scanType_t.pscvcs_scanType_priority1);
                TierSupport.gobjLocalTier.ScanGroups.UpdateScanList(objTier, pscvcs_scanType_t.pscvcs_scanType_priority2);
                TierSupport.gobjLocalTier.ScanGroups.UpdateScanList(objTier, pscvcs_scanType_t.pscvcs_scanType_background);
            }
            var cib = objTier.CurrentProvider.Items[7];
            // Same sort as the start of DeconstructAlphaLabels. The zero-based position written
            // here is what that method later adds one to.
            cib.SortValuesByField("CibChannelBlockRec", "DSDBM_CIB_CHANNEL_NUMBER");
            var alpha = objTier.CurrentProvider.Items[73];
            for (var index1 = 1; index1 <= cib.RecordCount; index1++)
            {
                var lngRef = cib.Fields["DSDBM_CIB_LABEL_REF"].get_ValueLong(index1);
                // DSDBM_CIB_LABEL_REF is zero-based, so lngRef + 1 is the label record that
                // receives this CIB's position. For example, a CIB at position 3 whose label ref
                // is 9 writes 2 into record 10.
                alpha.Fields["DSDBM_ALPHA_LABEL_REF_ITEM_ID"].set_ValueLong((lngRef + 1), (index1 - 1));
            }
        }
        /// <summary>
        /// Fills a derived field for the channel behind CIB record lngRecordNr. The CIB's channel
        /// number is written into record CibChannelRec + 1 of strDerivedFieldID, since that value
        /// is zero-based.
        /// </summary>
        public void GetChannelNumber(Itier objTier, string strDerivedFieldID, int lngRecordNr)
        {
            IdbItem objCib = objTier.CurrentProvider.Items[7];
            int lngChan = objCib.Fields["DSDBM_CIB_CHANNEL_NUMBER"].get_ValueLong(lngRecordNr);
            int lngRec = objCib.Fields["CibChannelRec"].get_ValueLong(lngRecordNr) + 1;
            objTier.CurrentProvider.get_Field(strDerivedFieldID).set_ValueLong(lngRec, lngChan);
        }
        /// <summary>
        /// Same lookup as GetChannelNumber, but copies CibChannelID instead of the channel number.
        /// </summary>
        public void GetChannelID(Iprovider Provider, string DerivedFieldID, int RecordNr)
        {
            IdbItem objCib = Provider.Items[7];
            int lngChan = objCib.Fields["CibChannelID"].get_ValueLong(RecordNr);
            int lngRec = objCib.Fields["CibChannelRec"].get_ValueLong(RecordNr) + 1;
            Provider.get_Field(DerivedFieldID).set_ValueLong(lngRec, lngChan);

        }

        /// <summary>
        /// Renumbers the channel at lngRecordNr and cascades the new number into every table that
        /// refers to it by zone and number. Nothing happens unless BinarySearch on UnusedIDs
        /// returns something other than -1 for the new number. The preset-call tables are updated
        /// before the CibTable result is checked. Everything after that runs only when
        /// CibTable.UpdateCibRecord reports the change, and the method returns that result.
        /// </summary>
        public bool ChangeChannelNumber(Itier objTier, int lngChannelNumber, int lngRecordNr)
        {
            int lngZone = 0;
            int lngOldChanNr = 0;
            int[] lngRecs = null;
            bool cascadingChange = false;
            var objProvider = objTier.CurrentProvider;
            var objChannels = objProvider.Items[5];

            var objPtc = objProvider.Items[76];
            var objDtmf = objProvider.Items[1074];
            var objMcp = objProvider.Items[1125];
            var objMcpff = objProvider.Items[1129];

            // The selcall, DTMF, etc tables has to be changed first 
            // because the channel reference is to the channel ID.
            if (objChannels.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].UnusedIDs.BinarySearch(lngChannelNumber) != -1)
            {
                lngOldChanNr = objChannels.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(lngRecordNr);
                lngZone = objChannels.Fields["ZoneID"].get_ValueLong(lngRecordNr);
                cascadingChange = TierSupport.gobjLocalTier.CibTable.UpdateCibRecord(objTier, lngZone, lngOldChanNr, lngChannelNumber);

                string[] strFlds = { "DSDBM_PRESET_CALL_ZONE_REF", "DSDBM_PRESET_CALL_CHANNEL_REF" }; 
                // Items 1125 and 1074 are matched on channel number alone. Items 1129 and 76 are
                // matched on the zone and channel pair.
                if (objMcp.FindMatchesLong("DSDBM_PRESET_CALL_CHANNEL_REF", lngOldChanNr, ref lngRecs))
                {
                    objMcp.UpdateRecordsLong("DSDBM_PRESET_CALL_CHANNEL_REF", lngRecs, lngChannelNumber);
                }
                if (objMcpff.FindMatches(strFlds, new object[] { lngZone, lngOldChanNr }, ref lngRecs))
                {
                    objMcpff.UpdateRecordsLong("DSDBM_PRESET_CALL_CHANNEL_REF", lngRecs, lngChannelNumber);
                }
                if (objDtmf.FindMatchesLong("DSDBM_PRESET_CALL_CHANNEL_REF", lngOldChanNr, ref lngRecs))
                {
                    objDtmf.UpdateRecordsLong("DSDBM_PRESET_CALL_CHANNEL_REF", lngRecs, lngChannelNumber);
                }
                if (objPtc.FindMatches(strFlds, new object[] { lngZone, lngOldChanNr }, ref lngRecs))
                {
                    objPtc.UpdateRecordsLong("DSDBM_PRESET_CALL_CHANNEL_REF", lngRecs, lngChannelNumber);
                }
            }
            // False here means either the new number failed the UnusedIDs test or the CIB update
            // declined. The tables below are then left unchanged.
            if (!cascadingChange)
            {
                return cascadingChange;
            }

            // The old zone and number pair is shared by the two-field searches on items 53 and 69.
            var os = new object[] { lngZone, lngOldChanNr };
            var objCibEntry = objProvider.Items[53];
            if (objCibEntry.FindMatches(new string[] { "DSDBM_53_ZONE_ID", "DSDBM_53_CHANNEL_NUMBER" }, 
                os, ref lngRecs))
            {
                objCibEntry.UpdateRecordsLong("DSDBM_53_CHANNEL_NUMBER", lngRecs, lngChannelNumber);
            }
            var objGpsPoll = objProvider.Items[69];
            if (objGpsPoll.FindMatches(new string[] { "DSDBM_GPSPOLL_RESPONSE_ZONE_ID", "DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR" }, 
                os, ref lngRecs))
            {
                objGpsPoll.UpdateRecordsLong("DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR", lngRecs, lngChannelNumber);
            }

            var objGroups = objProvider.Items[16];
            // In item 16, each of the three channel reference fields is matched on the old number
            // alone, without a zone test.
            if (objGroups.FindMatchesLong("Priority1ChannelUI", lngOldChanNr, ref lngRecs))
            {
                objGroups.UpdateRecordsLong("Priority1ChannelUI", lngRecs, lngChannelNumber);
            }
            if (objGroups.FindMatchesLong("Priority2ChannelUI", lngOldChanNr, ref lngRecs))
            {
                objGroups.UpdateRecordsLong("Priority2ChannelUI", lngRecs, lngChannelNumber);
            }
            if (objGroups.FindMatchesLong("ScanPresetTxChannelUI", lngOldChanNr, ref lngRecs))
            {
                objGroups.UpdateRecordsLong("ScanPresetTxChannelUI", lngRecs, lngChannelNumber);
            }

            var objAdvancedChannelRx = objProvider.Items[18];
            if (objAdvancedChannelRx.FindMatchesLong("DSDBM_GROUP_CHANNEL_NR", lngOldChanNr, ref lngRecs))
            {
                objAdvancedChannelRx.UpdateRecordsLong("DSDBM_GROUP_CHANNEL_NR", lngRecs, lngChannelNumber);
            }
            var objFilteredGroups = objProvider.Items[1019];
            if (objFilteredGroups.FindMatchesLong("DSDBM_GROUP_CHANNEL_NR", lngOldChanNr, ref lngRecs))
            {
                objFilteredGroups.UpdateRecordsLong("DSDBM_GROUP_CHANNEL_NR", lngRecs, lngChannelNumber);
            }
            var objStartup = objProvider.Items[145];
            if (objStartup.Fields["DSDBM_STARTUP_ON_CHANNEL_OR_GROUP"].get_ValueLong() == 1)
            {
                if (objStartup.Fields["DSDBM_STARTUP_ZONE_ID"].get_ValueLong() == lngZone)
                {
                    // The startup channel is stored as text. For example, with old number 12 the
                    // value "12" is replaced by the new number's string form, and only when
                    // startup mode is 1 and the zone matches.
                    if (objStartup.Fields["DSDBM_STARTUP_GROUP_UI"].get_ValueString() == System.Convert.ToString(lngOldChanNr))
                    {
                        objStartup.Fields["DSDBM_STARTUP_GROUP_UI"].set_ValueString(1, System.Convert.ToString(lngChannelNumber));
                    }
                }
            }
            // Function keys with the preset-channel action hold the zone in Parameter1 and the
            // channel in Parameter2. Only keys matching both the zone and the old number are
            // renumbered.
            var objFunctKeys = ProviderExtensions.Torso(objProvider).DSDBM_FUNCTION_KEYS_UI;
            foreach (var action in objFunctKeys.AllActions)
            {
                if (action.Action == pcapps_functionKey_t.pcapps_functionKey_tPRESETCHANNEL)
                {
                    if ((System.Convert.ToInt32(action.Parameter1) == lngZone) && (action.Parameter2 == lngOldChanNr))
                    {
                        action.Parameter2 = lngChannelNumber;
                    }
                }
            }
            // The helper tables are told about the change last, after this class has updated its
            // own references.
            TierSupport.gobjLocalTier.GlobalPresets.ChangeChannelNumber(objTier, lngZone, lngOldChanNr,
                lngChannelNumber);
            TierSupport.gobjLocalTier.MPTConventionalChannels.OnChangeChannelNumber(objTier, lngZone, lngOldChanNr,
                lngChannelNumber);
            TierSupport.gobjLocalTier.ProgIO.OnChangeChannelNumber(objTier, lngZone, lngOldChanNr,
                lngChannelNumber);
            return cascadingChange;
        }
        /// <summary>
        /// Empties item 73 and writes the placeholder record, labelled "INVALID" with every numeric
        /// field 0. Placing it first means every record added later has a zero-based number of at
        /// least 1.
        /// </summary>
        private void WriteNullLabel(Itier objTier, Iprovider objProvider)
        {
            IdbItem objItem73 = objProvider.Items[73];
            objItem73.EmptyItem();
            int idx = objItem73.AddRecord();
            objItem73.Fields["DSDBM_ALPHA_LABEL_ID"].set_ValueLong(idx, 0);
            objItem73.Fields["DSDBM_ALPHA_LABEL_LABEL"].set_ValueString(idx, "INVALID");
            objItem73.Fields["DSDBM_ALPHA_LABEL_TYPE"].set_ValueLong(idx, 0);
            objItem73.Fields["DSDBM_ALPHA_LABEL_REF_ITEM_ID"].set_ValueLong(idx, 0);
            objItem73.Fields["DSDBM_ALPHA_LABEL_NEXT_ITEM"].set_ValueLong(idx, 0);
            objItem73.Fields["DSDBM_ALPHA_LABEL_PREV_ITEM"].set_ValueLong(idx, 0);
        }
        /// <summary>
        /// Returns a channel or group label that fits beside the radio name and is not used
        /// elsewhere. A label that is too long is replaced by strAbbreviatedNative formatted with
        /// lngAutoNumber, and then by the bare number. A match in the other label field always
        /// counts as a duplicate. A match in the same field as fldLabel counts only at a record
        /// other than lngRec. On a duplicate it retries with lngAutoNumber + 1 formatted into
        /// strFullNative. For example, "Channel 3" in use leads to testing "Channel 4".
        /// </summary>
        public string GetNewGroupChannelLabel(Iprovider objProvider, IdbField fldLabel, int lngRec, string strSuggested,
            Itier objTier, string strAbbreviatedNative, string strFullNative, int lngAutoNumber, bool blnOverride = false)
        {
            IdbField[] flds = { null, null };
            int[] lngRecs = null;
            if (!DoesSharedLabelFit(objProvider, strSuggested))
            {
                // The format strings must take lngAutoNumber as placeholder {0}.
                strSuggested = String.Format(strAbbreviatedNative, lngAutoNumber);
                if (!DoesSharedLabelFit(objProvider, strSuggested))
                {
                    strSuggested = System.Convert.ToString(lngAutoNumber);
                }
            }

            bool blnDuplicate = false;
            // With blnOverride set, no duplicate search runs, so the label is returned after the
            // length check alone.
            if (!blnOverride)
            {
                flds[0] = objProvider.Items[5].Fields["ChannelLabel"];
                flds[1] = objProvider.Items[16].Fields["GroupLabel"];
                for (int lngIndex = 0; lngIndex <= 1; lngIndex++)
                {
                    if (flds[lngIndex].FindMatchesString(strSuggested, ref lngRecs))
                    {
                        // FieldName equality decides whether a match may be the record being
                        // edited, at lngRec, or belongs to the other table.
                        if (Microsoft.VisualBasic.Strings.StrComp(fldLabel.FieldName, flds[lngIndex].FieldName, Microsoft.VisualBasic.CompareMethod.Binary) == 0)
                        {
                            foreach (int lngFoundRec in lngRecs)
                            {
                                if (lngRec != lngFoundRec)
                                {
                                    blnDuplicate = true;
                                    break;
                                }
                            }
                        }
                        else
                        {
                            blnDuplicate = true;
                        }
                    }
                    if (blnDuplicate)
                        break;

                }
            }
            if (blnDuplicate)
            {
                lngAutoNumber = lngAutoNumber + 1;
                strSuggested = String.Format(strFullNative, lngAutoNumber);
                // Each recursion passes the raised number on. The depth therefore grows with the
                // count of consecutive taken numbers, and the new candidate goes through the
                // length fallback again.
                return GetNewGroupChannelLabel(objProvider, fldLabel, lngRec, strSuggested, objTier, strAbbreviatedNative, strFullNative, lngAutoNumber, blnOverride);
            }
            else
            {
                return strSuggested;
            }
        }
        /// <summary>
        /// Same length rule as ValidateChannelOrGroupLabel: torso name length plus label length
        /// must be below the label field's Max. When the torso name field does not exist, any label
        /// fits.
        /// </summary>
        private bool DoesSharedLabelFit(Iprovider objProvider, string strLabel)
        {
            IdbItem objSpecs = objProvider.Items[34];
            if (objSpecs.Fields.Exists("DSDBM_SPECS_TORSO_NAME"))
            {
                int lngLen = objSpecs.Fields["DSDBM_SPECS_TORSO_NAME"].get_ValueString().Length;
                int lngMaxLength = System.Convert.ToInt32(objProvider.Items[73].Fields["DSDBM_ALPHA_LABEL_LABEL"].Max);
                if (lngLen + strLabel.Length >= lngMaxLength)
                {
                    return false;
                }
            }
            return true;
        }
        /// <summary>
        /// Works out the Tx and Rx signalling values as they will be after the edit. The field
        /// named by strUIID takes vntValue, and the other is read from item 5 at lngRec. If either
        /// is nonzero, ChannelSIBTEnabled is cleared for that record. For example, setting
        /// TxSignalling_t9k to 2 while Rx is 0 clears it. Returns true on every path shown.
        /// </summary>
        public Boolean ValidateSibtSignalling(Itier objTier, string strUIID, Object vntValue, int lngRec)
        {
            int lngTx = 0;
            int lngRx = 0;

            IdbItem tblChannels = objTier.CurrentProvider.Items[5];

            if (Microsoft.VisualBasic.Strings.StrComp(strUIID, "TxSignalling_t9k", Microsoft.VisualBasic.CompareMethod.Binary) != 0)
            {
                lngTx = tblChannels.Fields["TxSignallingUI"].get_ValueLong(lngRec);
            }
            else
            {
                lngTx = System.Convert.ToInt32(vntValue);
            }
            if (Microsoft.VisualBasic.Strings.StrComp(strUIID, "RxSignalling_t9k", Microsoft.VisualBasic.CompareMethod.Binary) != 0)
            {
                lngRx = tblChannels.Fields["RxSignallingUI"].get_ValueLong(lngRec);
            }
            else
            {
                lngRx = System.Convert.ToInt32(vntValue);
            }
            if (lngRx != 0 | lngTx != 0)
            {
                tblChannels.Fields["ChannelSIBTEnabled"].set_ValueLong(lngRec, 0);
            }
            return true;
        }
        /// <summary>
        /// Only an empty new value is checked. The ANI sequence is refused when CyclingANI is 1 on
        /// the channel's network row and EmChannelType there is nonzero. The emergency sequence is
        /// refused when CalloutType is not 0. Either refusal also needs item 53 to contain a record
        /// with this channel's ChannelIDTracker. A non-empty value returns true at once.
        /// </summary>
        public Boolean ValidateChannelSequence(Itier objTier, string strUIID, object vntValue, int lngRec)
        {

            string strNewValue = System.Convert.ToString(vntValue);
            string strMsg = string.Empty;
            string strGrid = string.Empty;
            int lngDefVal = 0;
            Boolean blnNoClear = false;
            Boolean blnFail = false;
            if (Microsoft.VisualBasic.Strings.StrComp(strNewValue, "", Microsoft.VisualBasic.CompareMethod.Binary) == 0)
            {
                switch (strUIID)
                {
                    case "DSDBM_CHANNEL_ANI_SEQUENCE":
                        strGrid = "CyclingANI";
                        lngDefVal = 1;
                        blnNoClear = true;
                        strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheAniSequenceForThisChannelCannotBeSetToNoneAtThisTimeTheChannelIsOnANetworkThatSpecifiesEmergencyC;
                        break;
                    case "DSDBM_CHANNEL_EMERGENCY_SEQUENCE":
                        strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheEmergencySequenceForThisChannelCannotBeSetToNoneAtThisTimeTheChannelIsOnANetworkThatSpecifiesEmer;
                        strGrid = "CalloutType";
                        lngDefVal = 0;
                        break;
                    default:
                        break;
                }
                Iprovider provider = objTier.CurrentProvider;
                // The channel's ChannelIDTracker is the value looked for in item 53's
                // ChannelIDTracker below.
                int lngNetwork = provider.Items[5].Fields["ChannelIDTracker"].get_ValueLong(lngRec);
                IdbItem calloutRows = provider.Items[53];
                // The network row comes from ChannelUtils.GetChannelNetworkRec and indexes both
                // the item 53 field and EmChannelType.
                int lngCalloutRow = TierSupport.gobjLocalTier.ChannelUtils.GetChannelNetworkRec(objTier, lngRec);
               
                if (blnNoClear)
                {
                    blnFail = calloutRows.Fields[strGrid].get_ValueLong(lngCalloutRow) == lngDefVal && (provider.get_Field("EmChannelType").get_ValueLong(lngCalloutRow) != 0);

                }
                else
                {
                    blnFail = calloutRows.Fields[strGrid].get_ValueLong(lngCalloutRow) != lngDefVal;
                }
                if (blnFail)
                {
                    // The failing value alone is not enough. The message and false return also
                    // need at least one item 53 record that matches the channel's tracker.
                    if (calloutRows.CountMatchesLong("ChannelIDTracker", lngNetwork) != 0)
                    {
                        objTier.Messenger.MsgBox(strMsg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                        return false;
                    }
                }
            }

            return true;
        }

        private void UpdateCibRecord(IdbItem objCib, int lngZoneRec, int lngLabelRef, int lngCibRec)
        {
            objCib.Fields["CibChannelBlockRec"].set_ValueLong(lngCibRec, lngZoneRec - 1);
            objCib.Fields["DSDBM_CIB_LABEL_REF"].set_ValueLong(lngCibRec, lngLabelRef - 1);
        }

        /// <summary>
        /// Counts how many leading entries of the sorted list are at or below lngSrcRec. With the
        /// default 1-based option that count is the zone position. For example, with entries 4 and
        /// 9, record 6 gives 1 and record 11 gives 2. The zero-based option subtracts one, and an
        /// empty list gives 0, or -1 with that option.
        /// </summary>
        private int FindZoneId(VLong vlSort, int lngSrcRec, CVOptBase eBase = CVOptBase.optBaseOne)
        {
            var a = 0;
            for (a = 0; a <= vlSort.Count - 1; a++)
            {
                int i = vlSort[a];
                if (i > lngSrcRec)
                {
                    break;
                }
            }
            if (eBase == CVOptBase.optBaseZero)
            {
                a--;
            }
            return a;
        }


        /// <summary>
        /// A maritime hit only shows a notice, once, and the scan goes on. Later channels are
        /// still checked for beacon frequencies.
        /// </summary>
        public bool FinalValidateDistressFrequencies(Itier objTier)
        {
            // Item 1123 holds every zone's channels, so channels outside the zone shown in item 5
            // are checked too. Only the Tx frequency is read, converted to Hz for each check.
            IdbItem channels = objTier.CurrentProvider.Items[1123];
            bool maritimeShown = false;
            for (var x = 1; x <= channels.RecordCount; x++)
            {
                string maritimeMsg = GetMaritimeFrequencyWarning(
                    CommonGlobals.ConvertMHzToHz(channels.Fields["ChannelTxFreqUI"].get_ValueString(x)));

                if (!maritimeShown && !string.IsNullOrEmpty(maritimeMsg))
                {
                    objTier.Messenger.MsgBox(maritimeMsg, Microsoft.VisualBasic.MsgBoxStyle.Information);
                    maritimeShown = true;
                }

                string errorMsg =
                    GetDistressBeaconFrequencyError(
                        CommonGlobals.ConvertMHzToHz(channels.Fields["ChannelTxFreqUI"].get_ValueString(x)));

                // The beacon test for a record runs after its maritime test, so a channel that
                // matches both shows the notice first and then the error.
                if (!string.IsNullOrEmpty(errorMsg))
                {
                    objTier.Messenger.MsgBox(errorMsg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                    return false;
                }
            }
            return true;
        }
        /// <summary>
        /// Runs extra checks only when hiding is being enabled. It refuses to hide the last visible
        /// channel unless the scan groups allow it. It also refuses when an address book entry, an
        /// MPT conventional preset, a function key or the startup setting uses this zone and
        /// channel. A channel in no item 1018 group asks for confirmation. Every path that is not
        /// refused ends in Selectors.ValidateHiddenChannel, which is also the only check when value
        /// is not en_enable.
        /// </summary>
        public bool ValidateHiddenChannel(Itier objTier, dsdbm_enable_t value, int lngRecordNr)
        {
            string strMsg = string.Empty;
            if (value == dsdbm_enable_t.en_enable)
            {
                var objProvider = objTier.CurrentProvider;
                var allVisible = true;
                var fldHidden = objProvider.Items[5].Fields["HiddenChannel"];
                // allVisible stays true only when every other record in item 5 has HiddenChannel
                // 1. The record being changed is skipped.
                for (var lngRec = 1; lngRec <= fldHidden.RecordCount; lngRec++)
                {
                    //Fix for TID_1146 when all channels are hidden and if we try to enable hidden channel,it allows to 
                    //enable hidden channel without displaying Couldnot find a channel to select.
                    if (lngRec != lngRecordNr && fldHidden.get_ValueLong(lngRec) != 1) 
                    {
                        allVisible = false;
                        break;
                    }

                }
                var fldGrp = objTier.CurrentProvider.Items[16];
                var intTotal = fldGrp.RecordCount;
                var intTypeZero = fldGrp.CountMatchesLong("ScanType", 0);
                var intNotTypeZero = (intTotal - intTypeZero);
                // Hiding the last channel is refused when there are no ScanType 0 groups or when
                // any other group type exists. With no groups at all, the first message is shown.
                // With two groups both of type 0, hiding is allowed. With a mix, the second
                // message is shown.
                if (allVisible & (intTypeZero == 0 | !(intNotTypeZero == 0)))
                {
                    if (intNotTypeZero == 0)
                    {
                        strMsg = TerminalSupportSoftwareResources.Properties.Resources.WithinAZoneAtLeastOneVisibleScanGroupMustBeDefinedWhenAllChannelsAreHiddenThisChannelCannotBeHiddenU;
                    }
                    else
                    {
                        strMsg = TerminalSupportSoftwareResources.Properties.Resources.AllChannelsInAZoneCannotBeHiddenIfThereAreOneOrMoreBackgroundScanGroupsInTheZoneThisChannelCannotBeH;
                    }
                    objTier.Messenger.MsgBox(strMsg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                    return false;
                }
                var lngZone = objProvider.Items[5].Fields["ZoneID"]
                    .get_ValueLong(lngRecordNr);
                var lngChannelNumber = objProvider.Items[5].Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"]
                    .get_ValueLong(lngRecordNr);
                var strChannelName = objProvider.Items[5].Fields["ChannelLabel"]
                    .get_ValueString(lngRecordNr);
                var objAddressBook = objTier.CurrentProvider.Items[80];
                for (var lngRec = 1; lngRec <= objAddressBook.RecordCount; lngRec++)
                {
                    var lngType =
                        (pscmgp_globalPresetsChannelType_t)
                            objAddressBook.Fields["DSDBM_GLOBAL_PRESET_CHANNEL_TYPE"].get_ValueLong(lngRec);
                    // Address book entries of the assigned channel type are skipped. The others
                    // are refused when both their zone and their channel or group number match.
                    if (lngType != pscmgp_globalPresetsChannelType_t.pscmgp_globalPresetsChannelType_assigned)
                    {
                        if (
                            objAddressBook.Fields["DSDBM_GLOBAL_PRESET_ZONE"].get_ValueLong(lngRec) == lngZone
                            &
                            objAddressBook.Fields["DSDBM_GLOBAL_PRESET_CHAN_GROUP"].get_ValueLong(lngRec) ==
                            lngChannelNumber)
                        {
                            strMsg =
                                TerminalSupportSoftwareResources.Properties.Resources.OneOrMoreAddressBookEntriesUseChannel_YouCannotHideChannel_WhenItIsUsedByAnAddressBookEntry;
                            objTier.Messenger.MsgBox(strMsg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation,
                                lngChannelNumber.ToString(), strChannelName);
                            return false;
                        }
                    }
                }
                // Item 135 is optional, so its presets are checked only when the provider has it.
                if (objProvider.Items.Exists(135))
                {
                    var objMPT = objProvider.Items[135];
                    for (var lngRec = 1; lngRec <= objMPT.RecordCount; lngRec++)
                    {
                        var lngType =
                            (pscmgp_globalPresetsChannelType_t)
                                objMPT.Fields["DSDBM_MPT_CONVENTIONAL_CHANNEL_TYPE"].get_ValueLong(lngRec);
                        if (lngType != pscmgp_globalPresetsChannelType_t.pscmgp_globalPresetsChannelType_assigned)
                        {
                            if (
                                objMPT.Fields["DSDBM_MPT_CONV_CHAN_ZONE_ID"].get_ValueLong(lngRec) == lngZone
                                &
                                objMPT.Fields["DSDBM_MPT_CONV_CHAN_CHANNEL_OR_GROUP_ID"].get_ValueLong(lngRec) ==
                                lngChannelNumber)
                            {
                                strMsg =
                                    TerminalSupportSoftwareResources.Properties.Resources.OneOrMoreMptConventionalModePresetsUseChannel_YouCannotHideChannel_UnlessYouChangeOrDeleteTh;
                                objTier.Messenger.MsgBox(strMsg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation,
                                    lngChannelNumber.ToString(), strChannelName);
                                return false;
                            }
                        }
                    }
                }


                //The following checks functionkeys that uses current channel and if it uses, then it prevents from 
                //making it as hideen channel.
                foreach (var action in ProviderExtensions.Torso(objProvider).DSDBM_FUNCTION_KEYS_UI.AllActions)
                {
                    if (action.Action == pcapps_functionKey_t.pcapps_functionKey_tPRESETCHANNEL
                        && action.Parameter2 == lngChannelNumber && System.Convert.ToInt32(action.Parameter1) == lngZone)
                    {
                        strMsg =
                            TerminalSupportSoftwareResources.Properties.Resources.ThisChannel_IsInUseAsAPresetChannelToBeAccessedFromAFunctionKey_TheChannelCannotBeHiddenUnle;
                        objTier.Messenger.MsgBox(strMsg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation,
                            lngChannelNumber.ToString(), strChannelName, System.Convert.ToString(((Garteno.DataSchema.Row)action.Row).RecordNumber));
                        return false;
                    }
                }
                if(objProvider.Items.Exists(145))
                {
                    var objStartupItem = objProvider.Items[145];
                    // The startup channel text is converted to an int only after mode 1 and a
                    // matching zone are confirmed, because && stops early.
                    if (objStartupItem.Fields["DSDBM_STARTUP_ON_CHANNEL_OR_GROUP"].get_ValueLong() == 1
                        && objStartupItem.Fields["DSDBM_STARTUP_ZONE_ID"].get_ValueLong() == lngZone
                        && System.Convert.ToInt32(objStartupItem.Fields["DSDBM_STARTUP_GROUP_UI"].get_ValueString()) == lngChannelNumber)
                    {
                        strMsg =
                                TerminalSupportSoftwareResources.Properties.Resources.ThisChannel_IsInUseAsTheStartupChannelTheChannelCannotBeHiddenUnlessTheSettingsForStartupChannel;
                        objTier.Messenger.MsgBox(strMsg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation,
                            lngChannelNumber.ToString(), strChannelName);
                        return false;
                    }
                }

                // Item 1018 is matched on the channel number alone. A "No" answer refuses, and
                // "Yes" goes on to the Selectors check.
                if (objProvider.Items[1018].CountMatchesLong("DSDBM_GROUP_CHANNEL_NR", lngChannelNumber) == 0)
                {
                    strMsg =
                        TerminalSupportSoftwareResources.Properties.Resources.ThisChannelIsNotAMemberOfAnyScanGroupBySettingTheChannelToHiddenYouWillMakeTheChannelInaccessibleThr;
                    if (objTier.Messenger.MsgBox(strMsg, Microsoft.VisualBasic.MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Information) == Microsoft.VisualBasic.MsgBoxResult.No)
                    {
                        return false;
                    }
                }
            }
            return TierSupport.gobjLocalTier.Selectors.ValidateHiddenChannel(objTier, value, lngRecordNr);

        }
        /// <summary>
        /// Warns before a RAT or LIT sequence that channels use is changed. strMsg holds the
        /// channel field name, picked from the UI ID. The current value stored under strUIID at
        /// lngRecordNr is searched for in both item 5 and item 1123. On "Yes", every matching
        /// channel is moved to the new value. On "No" the edit is refused. With no matches it
        /// returns true without asking.
        /// </summary>
        public bool ValidateRatOrLit(Itier objTier, string strUIID, object vntValue, int lngRecordNr)
        {
            int[] channelFields = null;
            int[] selectedChannelZonFields = null;
            string strMsg = string.Empty;
            if (Microsoft.VisualBasic.Strings.StrComp(strUIID, "BurstSequence4_t9k", Microsoft.VisualBasic.CompareMethod.Binary) == 0)
            {
                strMsg = "RepeaterAccessToneSeq";
            }
            else
            {
                strMsg = "Lead-In-ToneSeq";
            }
            var objprovider = objTier.CurrentProvider;
            string lngSeqNumber = objprovider.get_Field(strUIID).get_ValueString(lngRecordNr);
            var objChannelTable = objprovider.Items[5];
            var objSelectedChannelZon= objprovider.Items[1123];
            bool blnFound = objChannelTable.FindMatchesString(strMsg, lngSeqNumber, ref channelFields);
            bool blnFound2 = objSelectedChannelZon.FindMatchesString(strMsg, lngSeqNumber, ref selectedChannelZonFields);
            if (blnFound | blnFound2)
            {

                string strChange =
                    TerminalSupportSoftwareResources.Properties.Resources.OneOrMoreChannelsUseThisSequenceChangingThisSequenceWillUpdateAllOfThoseChannelsUsingItDoYouStillWan;
                if (objTier.Messenger.MsgBox(strChange, Microsoft.VisualBasic.MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Information) ==
                    Microsoft.VisualBasic.MsgBoxResult.Yes)
                {
                    // Put in an empty string if the RAT / LIT sequence isnt defined
                    if (String.IsNullOrEmpty(Microsoft.VisualBasic.Strings.Trim(System.Convert.ToString(vntValue))))
                    {
                        // A value that is only spaces is stored as an empty string on the matching
                        // channels.
                        vntValue = string.Empty;
                    }
                    // If there are records that use the existing RAT / LIT sequence that is being changed
                    if (blnFound)
                    {
                        objChannelTable.UpdateRecordsString(strMsg, channelFields, System.Convert.ToString(vntValue));
                    }
                    // If there are records that use the existing RAT / LIT sequence that is being changed
                    if (blnFound2)
                    {
                        objSelectedChannelZon.UpdateRecordsString(strMsg, selectedChannelZonFields, System.Convert.ToString(vntValue));
                    }
                }
                else
                {
                    return false;
                }
            }
            
            return true;
        }
        /// <summary>
        /// Orders item 1123 by zone and then channel number, the same order UpdateFilteredChannels
        /// restores.
        /// </summary>
        public void SortZones(Itier objTier)
        {
            IdbItem objChannels = objTier.CurrentProvider.Items[1123];
            objChannels.SortValuesByField("ZoneID", "DSDBM_CHANNEL_CHANNEL_NUMBER");
        }
        /// <summary>
        /// Checks channel frequencies against the new band. The records checked are every record in
        /// item 5 plus the item 1123 records outside the current zone, whose copies are in item 5.
        /// Frequencies are parsed as MHz and multiplied by 1000000 to get Hz. A zero frequency is
        /// never out of band. blnConfirmed is shared with the caller, so once it is true the
        /// question is not asked again and out-of-band values are cleared. Returns false only when
        /// the user answers "No".
        /// </summary>
        public bool OnChangeBand(Itier objTier, int lngBand, int lngRec, ref bool blnConfirmed)
        {

            string strMsg = string.Empty;
            Boolean blnFirst = false;
            ChanBandLimits typBandLimits = mod9000BandLimits.GetBandLimitsByBandEnum(lngBand).Clone();
            // The tolerance band around FreqMin and FreqMax is taken from the first Tx sub-band's
            // minimum tolerance.
            int lngSubBand = System.Convert.ToInt32(typBandLimits.TxSubBands[0].SubBandMinTolerance);
            int[] intMap = { 5, 1123 };
            var objProvider = objTier.CurrentProvider;
            int lngCurZone = objProvider.Items[1119].Fields["ZoneID"]
                .get_ValueLong(objProvider.get_Field("CurrentZoneNr").get_ValueLong());
            foreach (var mapIdx in intMap)
            {
                var tblChannels = objProvider.Items[mapIdx];
                for (var lngTblRec = 1; lngTblRec <= tblChannels.RecordCount; lngTblRec++)
                {
                    // The current zone's records in item 1123 are skipped because item 5 already
                    // holds its edited copies.
                    if (!(mapIdx == 1123) || !(tblChannels.Fields["ZoneID"].get_ValueLong(lngTblRec) == lngCurZone))
                    {
                        int lngTx = System.Convert.ToInt32(
                            double.Parse(tblChannels.Fields["ChannelTxFreqUI"].get_ValueString(lngTblRec))*
                            1000000);
                        int lngRx = System.Convert.ToInt32(
                            double.Parse(tblChannels.Fields["ChannelRxFreqUI"].get_ValueString(lngTblRec))*
                            1000000);
                        if (((lngTx != 0) && ((lngTx > typBandLimits.FreqMax) || (lngTx < typBandLimits.FreqMin))) ||
                            ((lngRx != 0) && ((lngRx > typBandLimits.FreqMax) || (lngRx < typBandLimits.FreqMin))))
                        {
                            // Out-of-band values inside the tolerance only inform, and only once.
                            // For example, with a maximum of 174000000 Hz and a tolerance of
                            // 500000, a Tx of 174.3 MHz passes this test, provided the Rx is
                            // inside the tolerance too. A zero Rx fails the lower bound here, so
                            // that record goes to the confirm-and-clear path.
                            if (lngTx <= (typBandLimits.FreqMax + lngSubBand)
                                && lngTx >= (typBandLimits.FreqMin - lngSubBand)
                                && lngRx <= (typBandLimits.FreqMax + lngSubBand)
                                && lngRx >= (typBandLimits.FreqMin - lngSubBand))
                            {
                                if (!blnFirst)
                                {
                                    // This is within range tolerance, don't check for abort...
                                    strMsg =
                                        TerminalSupportSoftwareResources.Properties.Resources.YouHaveOneOrMoreChannelsWithFrequenciesFallingOutsideTheAllowableRangeForThisBand_Tk0__Tk1_ButFallsW;
                                    objTier.Messenger.MsgBox(strMsg, Microsoft.VisualBasic.MsgBoxStyle.Information,
                                        CommonGlobals.ConvertHzToMHz(typBandLimits.FreqMin),
                                        CommonGlobals.ConvertHzToMHz(typBandLimits.FreqMax));
                                    blnFirst = true;
                                }
                            }
                            else
                            {
                                strMsg =
                                    TerminalSupportSoftwareResources.Properties.Resources.YouHaveOneOrMoreChannelsOrTrunkedChannelBlocksWithFrequenciesFallingOutsideTheRangeDefinedByTheNewBa;
                                if (CommonGlobals.IsApcoProgTier(objTier.CurrentTierInfo.TierName) && !CommonGlobals.IsTriModeProgTier(objTier.CurrentTierInfo.TierName))
                                {
                                    strMsg =
                                        TerminalSupportSoftwareResources.Properties.Resources.YouHaveOneOrMoreChannelsWithFrequenciesFallingOutsideTheRangeDefinedByTheNewBandIfYouProceedTheseWil;
                                }

                                if (!blnConfirmed)
                                {
                                    if (
                                        objTier.Messenger.MsgBox(strMsg,
                                            Microsoft.VisualBasic.MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Information) ==
                                        Microsoft.VisualBasic.MsgBoxResult.No)
                                    {
                                        return false;
                                    }
                                    blnConfirmed = true;
                                }
                                // Only the frequency that is actually outside the exact band is
                                // reset to "000.000000"; the other is kept.
                                if (blnConfirmed)
                                {
                                    if ((lngTx != 0) && ((lngTx > typBandLimits.FreqMax) || (lngTx < typBandLimits.FreqMin)))
                                    {
                                        tblChannels.Fields["ChannelTxFreqUI"].set_ValueString(lngTblRec, "000.000000");
                                    }
                                    if ((lngRx != 0) && ((lngRx > typBandLimits.FreqMax) || (lngRx < typBandLimits.FreqMin)))
                                    {
                                        tblChannels.Fields["ChannelRxFreqUI"].set_ValueString(lngTblRec, "000.000000");
                                    }
                                }
                            }
                        }
                        // NoiseBlanker is set to 0 for every checked record when the band is not
                        // VHF, UHF or 900 supplementary, whether or not its frequencies were out
                        // of band.
                        switch (typBandLimits.BandType)
                        {
                            case pcapps_radiobands_t.pcapps_radiobands_tVHF:
                            case pcapps_radiobands_t.pcapps_radiobands_tUHF:
                            case pcapps_radiobands_t.pcapps_radiobands_t900_supplementary:
                                break;
                            default:
                                tblChannels.Fields["NoiseBlanker"].set_ValueLong(lngTblRec, 0);
                                break;
                        }
                    }
                }
            }
            return true;
        }
        /// <summary>
        /// The frequency is in Hz, as ConvertMHzToHz gives at the call site, and both bounds are
        /// inclusive. Outside the range the empty string tells FinalValidateDistressFrequencies
        /// there is nothing to show.
        /// </summary>
        public string GetMaritimeFrequencyWarning(int lngFrequency)
        {

            if ((lngFrequency >= 156425000) && (lngFrequency <= 157175000))
            {
                return
                    TerminalSupportSoftwareResources.Properties.Resources.DistressAndSafetyFrequencies +
                    System.Environment.NewLine +
                    System.Environment.NewLine +
                    TerminalSupportSoftwareResources.Properties.Resources.TheFrequencyRange1568Mhz375KhzAreReservedWorldwideForUseAsMaritimeDistressFrequenciesDoNotProgramTran;
            }
            else
            {
                return string.Empty;
            }
        }
        /// <summary>
        /// Two inclusive ranges in Hz are tested. A hit returns the error text, and
        /// FinalValidateDistressFrequencies turns that into a refusal.
        /// </summary>
        public string GetDistressBeaconFrequencyError(int lngFrequency)
        {
            if (((lngFrequency >= 242995000) && (lngFrequency <= 243005000))
                || (lngFrequency >= 406000000 && lngFrequency <= 406100000))
            {
                return
                    TerminalSupportSoftwareResources.Properties.Resources.DistressAndSafetyFrequencies +
                    System.Environment.NewLine +
                    System.Environment.NewLine +
                    TerminalSupportSoftwareResources.Properties.Resources.TheFrequencyRanges243Mhz5KhzAnd4060To4061MhzAreReservedWorldwideForUseByDistressBeaconsYouCannotProgr;
            }
            else
            {
                return string.Empty;
            }

        }


        /// <summary>
        /// Linear search of the map built in WriteZonesRecords. A zone ID that is not in item 1119,
        /// such as one found on a CIB or group record, throws ArgumentOutOfRangeException.
        /// </summary>
        private int GetAlphaRecordNrForZoneId(int[,] lngZones, int zoneId)
        {
            for (int a = 0; a < lngZones.GetLength(0); a++)
            {
                if (lngZones[a, 0] == zoneId)
                {
                    return lngZones[a, 1];
                }
            }
            throw new ArgumentOutOfRangeException("zoneId");
        }

        /// <summary>
        /// Adds one label record per channel and group, in the order of the sorted keys, and links
        /// each zone's entries into their own ring. Visible entries link to each other. Hidden
        /// channels keep PREV and NEXT pointing at the last and next visible entries. The zone's
        /// label gets the zero-based record of its first visible entry. Priority and preset-TX
        /// groups get labels but are not linked. Returns false, writing nothing, when the list is
        /// empty.
        /// </summary>
        private bool WriteChannelGroupLabels(Itier objTier, ref int[,] lngZones)
        {

            VString vlSort = ZoneChannelGroupSortedList(objTier);
            int lngLastRec = 0;
            int lngFirstRec = 0;
            int lngAlphaLabelNrPrev = 0;
            int lngAlphaRecordNrForZone = 0;
            int lngOldZoneNr = 0;
            dsdbm_alphaLabelType_t eAlphaLabelType = dsdbm_alphaLabelType_t.alt_none;
            bool blnHiddenChannel = false;
            string strPrefix = string.Empty;
            if ((vlSort == null) |  vlSort.Count== 0)
            {
                return false;
            }
            var objProvider = objTier.CurrentProvider;
            var objAlphaLabel = objProvider.Items[73];
            var objAlphaLabelFields = objAlphaLabel.Fields;
            var fldLabel = objAlphaLabelFields["DSDBM_ALPHA_LABEL_LABEL"];

            var fldType = objAlphaLabelFields["DSDBM_ALPHA_LABEL_TYPE"];
            var fldNxtIdx = objAlphaLabelFields["DSDBM_ALPHA_LABEL_NEXT_ITEM"];
            var fldPrvIdx = objAlphaLabelFields["DSDBM_ALPHA_LABEL_PREV_ITEM"];
            var fldRef = objAlphaLabelFields["DSDBM_ALPHA_LABEL_REF_ITEM_ID"];

            var objChannelsFields = objProvider.Items[5].Fields;
            var fldZoneId = objChannelsFields["ZoneID"];
            var fldChanNr = objChannelsFields["DSDBM_CHANNEL_CHANNEL_NUMBER"];
            var fldHidden = objChannelsFields["HiddenChannel"];
            var fldChlabel = objChannelsFields["ChannelLabel"];
            var objGroupsFields = objProvider.Items[16].Fields;
            var fldGrpRef = objGroupsFields["DSDBM_GROUP_LABEL_REF"];
            var fldScType = objGroupsFields["ScanType"];
            var fldGrpLabel = objGroupsFields["GroupLabel"];

            var objCib = objProvider.Items[7];
            var objCibFields = objCib.Fields;
            var fldCibChanRec = objCibFields["CibChannelRec"];
            var fldCibLabRef = objCibFields["DSDBM_CIB_LABEL_REF"];
            if (objProvider.Items[34].Fields.Exists("DSDBM_SPECS_TORSO_NAME"))
            {
                strPrefix = objProvider.Items[34].Fields["DSDBM_SPECS_TORSO_NAME"].get_ValueString();
                if (!String.IsNullOrEmpty(strPrefix))
                {
                    strPrefix = strPrefix + ":";
                }
            }
            // Must run before the loop, because AddChannelEntry reads CibChannelRec to reach each
            // channel's record in item 5.
            SetCibRecNums(objTier, fldZoneId, fldChanNr, fldCibChanRec);

            int lngCurZone = -1;
            int lngLastZone = -1;
            // Somewhere to store the top and bottom of the alpha list inside each zone.
            // Use list record pointer as a root position
            for (var x = 0; x <= (vlSort.Count - 1); x++)
            {
                blnHiddenChannel = false;
                string vsStr = vlSort[x];
                // The key splits into v[0] zone ID, v[1] channel or group number, v[2] label type
                // and v[3] source record in item 7 or item 16.
                string[] v = CommonGlobals.SplitString(vsStr, "-");
                // A new zone resets the per-zone markers to -1 and looks up that zone's label
                // record in lngZones.
                if (lngCurZone != System.Convert.ToInt32(v[0]))
                {
                    // Start a new zone list
                    lngCurZone = System.Convert.ToInt32(v[0]);
                    lngLastZone++;
                    lngAlphaRecordNrForZone = GetAlphaRecordNrForZoneId(lngZones, lngCurZone);
                    lngFirstRec = -1;
                    lngLastRec = -1;
                    lngOldZoneNr = -1;
                    lngAlphaLabelNrPrev = -1;
                }
                // Add a new Alpha record, with index to the new zone list
                int lngLblRec = objAlphaLabel.AddRecord();
                // Keys carry only the channel or plain group type. A default here would leave
                // eAlphaLabelType at its previous value.
                switch (System.Convert.ToInt32(v[2]))
                {
                    case (int)dsdbm_alphaLabelType_t.aon_cibChannel:
                        // Make the lookup so we can get the label
                        int lngCibRec = System.Convert.ToInt32(v[3]);
                        // CibChannelRec is zero-based, as SetCibRecNums set it, so +1 gives the
                        // item 5 record for the label and hidden flag.
                        int lngChanRec = fldCibChanRec.get_ValueLong(lngCibRec) + 1;
                        AddChannelEntry(objCib: objCib,
                            fldAltRef: fldRef,
                            fldAltLabel: fldLabel,
                            fldCibLabelRef: fldCibLabRef,
                            fldChanLabel: fldChlabel,
                            lngChanRec: lngChanRec, lngCibRec: lngCibRec, lngLblRec: lngLblRec, lngZoneRec: lngAlphaRecordNrForZone, strPrefix: strPrefix);
                        eAlphaLabelType = dsdbm_alphaLabelType_t.aon_cibChannel;
                        blnHiddenChannel = (fldHidden.get_ValueLong(lngChanRec) == 1);
                        break;
                    case (int)dsdbm_alphaLabelType_t.aon_cibScanGroup:
                        blnHiddenChannel = false;
                        int lngGrpRec = System.Convert.ToInt32(v[3]);
                        AddScanGroupEntry(fldGrpRef,
                            fldGrpLabel, fldRef, fldLabel,
                            lngGrpRec, lngLblRec, strPrefix);
                        // Priority 1, priority 2 and background scan types get their own label
                        // types. Those three are then left out of the zone's linked list below.
                        if (fldScType.get_ValueLong(lngGrpRec) == (int)pscvcs_scanType_t.pscvcs_scanType_priority1)
                        {
                            eAlphaLabelType = dsdbm_alphaLabelType_t.aon_cibScanGroupPriority1;
                        }
                        else if (fldScType.get_ValueLong(lngGrpRec) == (int)pscvcs_scanType_t.pscvcs_scanType_priority2)
                        {
                            eAlphaLabelType = dsdbm_alphaLabelType_t.aon_cibScanGroupPriority2;
                        }
                        else if (fldScType.get_ValueLong(lngGrpRec) == (int)pscvcs_scanType_t.pscvcs_scanType_background)
                        {
                            eAlphaLabelType = dsdbm_alphaLabelType_t.aon_cibScanPresetTx;
                        }
                        else
                        {
                            eAlphaLabelType = dsdbm_alphaLabelType_t.aon_cibScanGroup;
                        }
                        break;
                    default:
                        break;
                }
                fldType.set_ValueLong(lngLblRec, (int)eAlphaLabelType);
                // In this block lngLastRec is the zone's first linked record, lngAlphaLabelNrPrev
                // its last visible one and lngOldZoneNr its last linked one, visible or not.
                if ((eAlphaLabelType != dsdbm_alphaLabelType_t.aon_cibScanGroupPriority1)
                    & (eAlphaLabelType != dsdbm_alphaLabelType_t.aon_cibScanGroupPriority2) &
                    (eAlphaLabelType != dsdbm_alphaLabelType_t.aon_cibScanPresetTx))
                {
                    if (lngLastRec == -1)
                    {
                        lngLastRec = lngLblRec;
                    }
                    if (lngAlphaLabelNrPrev != -1)
                    {
                        fldPrvIdx.set_ValueLong(lngLblRec, (lngAlphaLabelNrPrev - 1));
                    }
                    if (!blnHiddenChannel)
                    {
                        if (lngFirstRec == -1)
                        {
                            lngFirstRec = lngLblRec;
                            // Hidden entries before the first visible one get NEXT pointing at it.
                            // The zone label's DSDBM_ALPHA_LABEL_REF_ITEM_ID also points at it.
                            if (lngLastRec != lngFirstRec)
                            {
                                for (int r = lngLastRec; r <= (lngFirstRec - 1); r++)
                                {
                                    fldNxtIdx.set_ValueLong(r, (lngLblRec - 1));
                                }
                            }
                            fldRef.set_ValueLong(lngAlphaRecordNrForZone, (lngLblRec - 1));
                        }
                        if ((lngLblRec != lngFirstRec))
                        {
                            // Hidden entries between the previous visible entry and this one get
                            // NEXT pointing here, and so does the previous visible entry.
                            if (lngOldZoneNr != lngAlphaLabelNrPrev)
                            {
                                for (int r = (lngAlphaLabelNrPrev + 1); r <= lngOldZoneNr; r++)
                                {
                                    fldNxtIdx.set_ValueLong(r, (lngLblRec - 1));
                                }
                            }
                            fldNxtIdx.set_ValueLong(lngAlphaLabelNrPrev, (lngLblRec - 1));
                        }
                        lngAlphaLabelNrPrev = lngLblRec;
                    }
                    lngOldZoneNr = lngLblRec;
                }
                // The ring is closed again after every entry, so it is correct after whichever
                // entry ends the zone. Example: records 10 hidden, 11 and 12 visible, 13 hidden
                // give zero-based NEXT 10, 11, 10, 10 and PREV 11, 11, 10, 11. The zone reference
                // is 10.
                if ((lngAlphaLabelNrPrev != 0) & (lngFirstRec != -1))
                {
                    if (lngOldZoneNr != lngAlphaLabelNrPrev)
                    {
                        fldNxtIdx.set_ValueLong(lngOldZoneNr, (lngFirstRec - 1));
                    }
                    fldNxtIdx.set_ValueLong(lngAlphaLabelNrPrev, (lngFirstRec - 1));
                    fldPrvIdx.set_ValueLong(lngFirstRec, (lngAlphaLabelNrPrev - 1));
                    if (lngOldZoneNr < lngAlphaLabelNrPrev)
                    {
                        lngOldZoneNr = lngAlphaLabelNrPrev;
                    }
                    if (lngLastRec != lngFirstRec)
                    {
                        for (int r = lngLastRec; r <= (lngFirstRec - 1); r++)
                        {
                            fldPrvIdx.set_ValueLong(r,  (lngAlphaLabelNrPrev - 1));
                        }
                    }
                }
            }
            return true;
        }
        /// <summary>
        /// For each channel in item 5, finds its CIB record by zone and channel number and stores
        /// the zero-based item 5 record in CibChannelRec. Channels without a CIB record, where -1
        /// is returned, are skipped.
        /// </summary>
        private void SetCibRecNums(Itier objTier, IdbField fldZoneId, IdbField fldChanNum, IdbField fldCibChanRec)
        {
            for (int c = 1; c <= fldZoneId.RecordCount; c++)
            {
                int cibRec = TierSupport.gobjLocalTier.CibTable.FindCibRec(objTier, fldZoneId.get_ValueLong(c),
                    fldChanNum.get_ValueLong(c));
                if (cibRec != -1)
                {
                    fldCibChanRec.set_ValueLong(cibRec, (c - 1));
                }
            }
        }
        /// <summary>
        /// Builds sortable keys "zone-number-type-record", zero-padded so text order follows
        /// numeric order within the padded widths. For example, zone 2, channel 15 at CIB record 7
        /// gives "02-0015-&lt;type&gt;-0007". Groups use DSDBM_GROUP_GROUP_NUMBER_UI as their
        /// number, so channels and groups interleave by number within a zone. Where they tie, the
        /// type value decides the order.
        /// </summary>
        private VString ZoneChannelGroupSortedList(Itier objTier)
        {
            var vsList = new VString();
            vsList.Capacity = 1800;
            vsList.Sorted = true;
            var items = objTier.CurrentProvider.Items;
            var groups = items[16];
            IdbItem objCibEntry = items[7];
            IdbField fldChanNum;
            IdbField fldZoneId;
            int x;

            fldChanNum = objCibEntry.Fields["DSDBM_CIB_CHANNEL_NUMBER"];
            fldZoneId = objCibEntry.Fields["DSDBM_CIB_ZONE_ID"];
            for (x = 1; x <= fldChanNum.RecordCount; x++)
            {
                string stringToAdd = fldZoneId.get_ValueLong(x).ToString("00") + "-" +
                    fldChanNum.get_ValueLong(x).ToString("0000") + "-" +
                    ((int)dsdbm_alphaLabelType_t.aon_cibChannel) + "-" + x.ToString("0000");
                vsList.Add(stringToAdd); 
            }
            fldChanNum = groups.Fields["DSDBM_GROUP_GROUP_NUMBER_UI"];
            fldZoneId = groups.Fields["ZoneID"];
            for (x = 1; x <= fldChanNum.RecordCount; x++)
            {
                vsList.Add(
                    fldZoneId.get_ValueLong(x).ToString("00") + "-" + fldChanNum.get_ValueLong(x).ToString("0000") + "-" +
                    ((int)dsdbm_alphaLabelType_t.aon_cibScanGroup) + "-" + x.ToString("0000"));
            }
            return vsList;
        }
        /// <summary>
        /// Links a label record and a CIB record both ways with zero-based numbers. The label
        /// stores the CIB position, and the CIB stores the label position. The label text is the
        /// prefix followed by the channel label. UpdateCibRecord then points the CIB at the zone's
        /// label record.
        /// </summary>
        private void AddChannelEntry(IdbItem objCib, IdbField fldAltRef, IdbField fldAltLabel, IdbField fldCibLabelRef,
            IdbField fldChanLabel,
            int lngChanRec, int lngCibRec, int lngLblRec, int lngZoneRec, string strPrefix)
        {
            fldAltRef.set_ValueLong(lngLblRec, (lngCibRec - 1));
            fldCibLabelRef.set_ValueLong(lngCibRec, (lngLblRec - 1));
            fldAltLabel.set_ValueString(lngLblRec, strPrefix +  fldChanLabel.get_ValueString(lngChanRec));
            UpdateCibRecord(objCib, lngZoneRec, lngLblRec, lngCibRec);
        }

        /// <summary>
        /// Links a group and its label record both ways with zero-based numbers.
        /// AddScanGroupLabelToRaw later adds one to the stored group position to find the group
        /// again.
        /// </summary>
        private void AddScanGroupEntry(IdbField fldGroupLabelRef, IdbField fldGroupLabel, IdbField fldAltRef, IdbField fldAltLabel, int lngGroupRec, int lngLblRec, string strPrefix)
        {
            fldGroupLabelRef.set_ValueLong(lngGroupRec, (lngLblRec - 1));
            // Add the prefix back in when the label is displayed
            fldAltLabel.set_ValueString(lngLblRec, strPrefix + fldGroupLabel.get_ValueString(lngGroupRec));
            fldAltRef.set_ValueLong(lngLblRec, (lngGroupRec - 1));
        }


        /// <summary>
        /// Refuses when item 1123 has records, all of them are hidden and CountActiveScanGroups
        /// finds none in item 16. The `&amp;` evaluates the group count even when some channel is
        /// visible.
        /// </summary>
        public bool OnFormValidateHiddenChannels(Itier objTier)
        {
            var objChannels = objTier.CurrentProvider.Items[1123];
            if ((objChannels.RecordCount > 0) && (AllChannelsHidden(objChannels)
                & TierSupport.gobjLocalTier.ScanGroups.CountActiveScanGroups(objTier.CurrentProvider.Items[16]) == 0))
            {
                string strMsg =
                    TerminalSupportSoftwareResources.Properties.Resources.InTheCurrentZoneAllChannelsAreHiddenAndThereAreNoVisibleScanGroupsDefinedPleaseDeselectHideChannelFo;
                objTier.Messenger.MsgBox(strMsg, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                return false;
            }
            return true;
        }
        /// <summary>
        /// FindMatch returning 0 means no record has HiddenChannel set to en_disable, which is read
        /// here as every channel being hidden.
        /// </summary>
        public bool AllChannelsHidden(IdbItem tblChannels)
        {
            // Find all unhidden channels...
            return tblChannels.FindMatch("HiddenChannel", dsdbm_enable_t.en_disable, Types.MatchType.Exact) == 0;
        }

        /// <summary>
        /// Walks item 7 in its current sort order and returns the first CIB entry whose zone and
        /// channel pair is in item 1123 with HiddenChannel 0. On success the two ref values hold
        /// that pair. When none qualifies they end at -1, or stay untouched if item 7 is empty, and
        /// false is returned.
        /// </summary>
        public bool FirstVisibleChannel(Iprovider provider, ref int lngZone, ref int lngChannelNumber)
        {
            var channelZones = provider.Items[7];
            var channels = provider.Items[1123];

            for (int x = 1; x <= channelZones.RecordCount; x++)
            {
                lngZone = channelZones.Fields["DSDBM_CIB_ZONE_ID"].get_ValueLong(x);
                lngChannelNumber = channelZones.Fields["DSDBM_CIB_CHANNEL_NUMBER"].get_ValueLong(x);
                int result = channels.FindMatch(new string[] { "ZoneId", "DSDBM_CHANNEL_CHANNEL_NUMBER" }, new object[] { lngZone, lngChannelNumber },
                            Types.MatchType.Exact);
                if (result != 0)
                {
                    if (channels.Fields["HiddenChannel"].get_ValueLong(result) == 0)
                    {
                        return true;
                    }
                }
                lngZone = -1;
                lngChannelNumber = -1;
            }
            return false;
        }
    }
}
