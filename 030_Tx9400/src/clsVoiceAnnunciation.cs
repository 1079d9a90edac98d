/*
 * Manages voice annunciation audio for channel and battery-level records. Each record stores a
 * slot number, the provider holds the audio for each slot, and a separate filename field is filled
 * from the provider for display. Switching the feature on assigns default files found by
 * AnnunciationFileFinder, and battery levels get them only on portable tiers; switching it off,
 * once the user confirms, clears the preferences, function keys, menu item and channel slots.
 * Every assignment goes through AssignAnnunciationToField, which adds the file, stores the
 * returned slot and removes the old slot only when no channel, portable channel or battery record
 * still refers to it. Battery levels use their enum value plus one as the record number, and
 * virtual UIIDs, with or without _PLAY, map back to a level.
 */
using System;
using System.Collections.Generic;
using TM9000;
using T8200;
using XpaCore.CommonTier;
using XpaCore;
using Garteno.DataSchema;
using dsdbm_items_main = XpaCore.dsdbm_items_main;
using Types;
using TerminalSupportSoftwareResources.Properties;
using TerminalSupportSoftwareResources;
using System.IO;
using System.Windows.Forms;
using System.Diagnostics.Contracts;
using Microsoft.VisualBasic;
using Garteno.VoiceAnnunciation;

namespace Tx9400
{
    public class clsVoiceAnnunciation
    {
        /// <summary>
        /// value must unbox as dsdbm_enable_t. Any value other than disabled is treated as
        /// switching on and assigns defaults; the method returns false only when the user declines
        /// the clearing.
        /// </summary>
        public bool ValidateVoiceAnnunciationEnabled(object value, Itier tier)
        {
            if ((dsdbm_enable_t)value == dsdbm_enable_t.DSDBM_DISABLED)
            {
                // Answering No leaves the setting and all annunciation data unchanged, while Yes
                // clears everything before the change is accepted.
                if (tier.Messenger.MsgBox(
                                 Resources.ActionWillClearVoiceAnnunciationFieldsContinueQuery,
                                 (MsgBoxStyle.YesNo | MsgBoxStyle.Critical | MsgBoxStyle.Question)) == MsgBoxResult.No)
                {
                    return false;
                }

                ClearAllVoiceAnnunciations(tier);
                return true;
            }

            // Battery-level defaults are assigned only for portable tiers, while channel defaults
            // are assigned for every tier.
            if (CommonGlobals.IsPortableTier(tier.CurrentTierInfo.TierName))
            {
                AssignDefaultBatteryLevelAnnunciationFiles(tier);
            }

            AssignDefaultChannelAnnunciationFilesToExistingChannels(tier);
            return true;
        }

        /// <summary>
        /// Returns the provider's slot id, or -1 when the provider throws FormatException or
        /// FileNotFoundException; any other exception reaches the caller.
        /// </summary>
        private int AddAnnunciation(Itier tier, string fileName, bool showFileErrors)
        {
            int slotId;
            string message = string.Empty;

            try
            {
                slotId = tier.CurrentProvider.AddAnnunciation(fileName);
            }
            catch (FormatException ex)
            {
                slotId = -1;
                message = ex.Message;
            }
            catch (FileNotFoundException ex)
            {
                slotId = -1;
                message = ex.Message;
            }

            // The exception text is formatted with the file name and shown only when the caller
            // asks for errors; default assignment passes false, so a missing file there stays
            // silent.
            if (showFileErrors && !string.IsNullOrEmpty(message))
            {
                message = string.Format(message, fileName);
                tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation);
            }

            return slotId;
        }

        /// <summary>
        /// For channel 12, the search first uses the tags [localized "Channel", "12"] and then
        /// ["CHANNEL", "12"]; the first successful assignment stops the search.
        /// </summary>
        internal void AssignDefaultAnnunciationFileToChannel(Itier tier, int itemNumber, int channelNumber, int recordNumber)
        {
            Queue<string> tagsToMatch = new Queue<string>();
            tagsToMatch.Enqueue(Resources.Channel);
            tagsToMatch.Enqueue(Convert.ToString(channelNumber));

            // A null or empty path from the finder counts as no file found, so the English
            // fallback is tried.
            string fileName = AnnunciationFileFinder.GetPathOfBestMatchingFile(tagsToMatch);
            bool result = !String.IsNullOrEmpty(fileName) && AssignAnnunciationToChannel(tier, itemNumber, recordNumber, fileName, false);

            // If no file found eg. due to localization, try an English text default
            if (!result)
            {
                tagsToMatch = new Queue<string>();
                tagsToMatch.Enqueue("CHANNEL");
                tagsToMatch.Enqueue(Convert.ToString(channelNumber));

                fileName = AnnunciationFileFinder.GetPathOfBestMatchingFile(tagsToMatch);
                result = !String.IsNullOrEmpty(fileName) && AssignAnnunciationToChannel(tier, itemNumber, recordNumber, fileName, false);
            }

            // The filename field is rewritten only after a successful assignment. A failed search
            // or add leaves the record's existing slot and filename untouched.
            if (result)
            {
                UpdateChannelVAFileName(tier, itemNumber, recordNumber);
            }
            
        }

        /// <summary>
        /// Covers every record of the portable P25 channel item first and then the DSDBM_CHANNEL
        /// item, using each record's own channel number as the search tag.
        /// </summary>
        private void AssignDefaultChannelAnnunciationFilesToExistingChannels(Itier tier)
        {
            Contract.Requires(tier != null);

            // Portable
            IdbItem channelItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_CHANNEL_P25_PORTABLE];

            int recordCount = channelItem.RecordCount;

            // Record numbers are 1-based and run up to RecordCount inclusive.
            for (int recordNumber = 1; recordNumber <= recordCount; recordNumber++)
            {
                int channelNumber = channelItem.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(recordNumber);
                AssignDefaultAnnunciationFileToChannel(tier, (int)dsdbm_items_main.DSDBM_CHANNEL_P25_PORTABLE, channelNumber, recordNumber);
            }

            // Trunked
            channelItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_CHANNEL];

            recordCount = channelItem.RecordCount;

            for (int recordNumber = 1; recordNumber <= recordCount; recordNumber++)
            {
                int channelNumber = channelItem.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(recordNumber);
                AssignDefaultAnnunciationFileToChannel(tier, (int)dsdbm_items_main.DSDBM_CHANNEL, channelNumber, recordNumber);
            }

        }

        /// <summary>
        ///     Assigns default battery level annunciations :
        /// 
        ///         1) Flat         battery_level_flat
        ///         2) Low          battery_level_low
        ///         3) Good         battery_level_good
        ///         4) Full         battery_level_full
        /// 
        /// </summary>
        /// <param name="tier"></param>
        private void AssignDefaultBatteryLevelAnnunciationFiles(Itier tier)
        {
            Contract.Requires(tier != null);

            string[] batteryLevels = new string[]
            {
                Resources.BatteryLevelFlat,
                Resources.BatteryLevelLow,
                Resources.BatteryLevelGood,
                Resources.BatteryLevelFull
            };

            // Each localized level text is matched by string comparison to an English tag and a
            // level enum; text that matches none of the later branches keeps the FLAT defaults.
            foreach (string textItem in batteryLevels)
            {
                string enumItem = "FLAT";
                dsdbm_batteryLevel_t slotIndex = dsdbm_batteryLevel_t.DSDBM_BATTERY_LEVEL_FLAT;

                if (textItem == Resources.BatteryLevelLow)
                {
                    enumItem = "LOW";
                    slotIndex = dsdbm_batteryLevel_t.DSDBM_BATTERY_LEVEL_LOW;
                }
                else if (textItem == Resources.BatteryLevelGood)
                {
                    enumItem = "GOOD";
                    slotIndex = dsdbm_batteryLevel_t.DSDBM_BATTERY_LEVEL_GOOD;
                }
                else if (textItem == Resources.BatteryLevelFull)
                {
                    enumItem = "FULL";
                    slotIndex = dsdbm_batteryLevel_t.DSDBM_BATTERY_LEVEL_FULL;
                }

                Queue<string> tagsToMatch = new Queue<string>();
                tagsToMatch.Enqueue(Resources.Battery);
                tagsToMatch.Enqueue(Resources.Level);
                tagsToMatch.Enqueue(textItem);

                string filename = AnnunciationFileFinder.GetPathOfBestMatchingFile(tagsToMatch);

                // When the localized tags find nothing, the English tags are tried, for example
                // BATTERY, LEVEL and LOW for the low level.
                if (String.IsNullOrWhiteSpace(filename))
                {
                    // Try English version
                    tagsToMatch = new Queue<string>();
                    tagsToMatch.Enqueue("BATTERY");
                    tagsToMatch.Enqueue("LEVEL");
                    tagsToMatch.Enqueue(enumItem);

                    filename = AnnunciationFileFinder.GetPathOfBestMatchingFile(tagsToMatch);
                }

                // Levels with no file from either search are skipped without a message, and the
                // display name is refreshed only after a successful assignment.
                if (!String.IsNullOrWhiteSpace(filename))
                {
                    var result = AssignAnnunciationToBatteryLevel(tier, slotIndex, filename, false);
                    if (result)
                    {
                        UpdateBatteryLevelVAFileName(tier, slotIndex);
                    }
                }
            }
        }

        /// <summary>
        /// File Name is not populated for Voice Annunciation Slot Number when memory is read. This method is used
        /// to populate the File Name
        /// </summary>
        /// <param name="provider">data provider</param>
        public void PostReadProcessing(Iprovider provider)
        {
            // Battery record n corresponds to the level whose enum value is n - 1, the inverse of
            // the +1 used when writing battery slots. The virtual battery fields each use record
            // 1.
            int voiceAnnunciationSlotNumber;
            
           //  Populate File Name for Battery Level Voice Annunciation
           
            for (int itemRecordNumbers = 1; itemRecordNumbers <= provider.Items[(int)dsdbm_items_main.DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION].RecordCount; itemRecordNumbers++)
            {
                voiceAnnunciationSlotNumber = provider.Items[(int)dsdbm_items_main.DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION].Fields["DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION_SLOT_NUMBER"].get_ValueLong(itemRecordNumbers);

                // A slot number of 0 or below means no annunciation, so that record's filename
                // field is left as it is.
                if (voiceAnnunciationSlotNumber > 0)
                {
                    provider.Items[(int)dsdbm_items_main.DSDBM_VIRTUAL_BATTERY_LEVEL].Fields[MapBatteryLevelToVirtualUiid((dsdbm_batteryLevel_t)(itemRecordNumbers - 1))].set_ValueString(1, provider.GetVoiceAnnunciationFileName(voiceAnnunciationSlotNumber));
                }
            }

            //  Populate File Name for Channel Voice Annunciation

            for (int itemRecordNumbers = 1; itemRecordNumbers <= provider.Items[(int)dsdbm_items_main.DSDBM_CHANNEL].RecordCount; itemRecordNumbers++)
            {
                // This loop covers only the DSDBM_CHANNEL item, so portable channel filenames are
                // not populated here.
                voiceAnnunciationSlotNumber = provider.Items[(int)dsdbm_items_main.DSDBM_CHANNEL].Fields["DSDBM_CHANNEL_VOICE_ANNUNCIATION_SLOT_NUMBER"].get_ValueLong(itemRecordNumbers);

                if (voiceAnnunciationSlotNumber > 0)
                {
                    provider.Items[(int)dsdbm_items_main.DSDBM_CHANNEL].Fields["DSDBM_CHANNEL_VOICE_ANNUNCIATION_SLOT_NUMBER"].set_ValueLong(itemRecordNumbers, voiceAnnunciationSlotNumber);
                    provider.Items[(int)dsdbm_items_main.DSDBM_CHANNEL].Fields["DSDBM_CHANNEL_VA_FILENAME"].set_ValueString(itemRecordNumbers, provider.GetVoiceAnnunciationFileName(voiceAnnunciationSlotNumber));
                }
            }
        }

        /// <summary>
        /// Refreshes the display filename of every DSDBM_CHANNEL record from its current slot.
        /// </summary>
        public void UpdateChannelVAFileNames(Itier tier)
        {
            for (int recordNumber = 1; recordNumber <= tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_CHANNEL].RecordCount; recordNumber++)
            {
                UpdateChannelVAFileName(tier, (int)dsdbm_items_main.DSDBM_CHANNEL, recordNumber);
            }
        }

        /// <summary>
        /// itemNumber must name an item that has both the slot-number field and the VA filename
        /// field, such as DSDBM_CHANNEL or the portable P25 channel item. The filename comes from
        /// whatever the provider returns for the stored slot, including slot 0.
        /// </summary>
        public void UpdateChannelVAFileName(Itier tier, int itemNumber, int recordNumber)
        {
            Iprovider provider = tier.CurrentProvider;
            var slotId = provider.Items[itemNumber].Fields["DSDBM_CHANNEL_VOICE_ANNUNCIATION_SLOT_NUMBER"].get_ValueLong(recordNumber);
            provider.Items[itemNumber].Fields["DSDBM_CHANNEL_VA_FILENAME"].set_ValueString(recordNumber, provider.GetVoiceAnnunciationFileName(slotId));
        }

        /// <summary>
        /// The UIID may be the plain or the _PLAY form. Unrecognised UIIDs resolve to FULL, so they
        /// refresh the FULL entry.
        /// </summary>
        public void UpdateBatteryLevelVAFileName(Itier tier, string uiid)
        {
            UpdateBatteryLevelVAFileName(tier, MapVirtualUiidToBatteryLevel(uiid));
        }

        public void UpdateBatteryLevelVAFileName(Itier tier, dsdbm_batteryLevel_t batteryLevel)
        {
            Iprovider provider = tier.CurrentProvider;

            // The battery-level record is the level's enum value plus one, which matches
            // AssignAnnunciationToBatteryLevel.
            var slotId = provider.Items[(int)dsdbm_items_main.DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION].Fields["DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION_SLOT_NUMBER"].get_ValueLong((int)batteryLevel + 1);
            provider.Items[(int)dsdbm_items_main.DSDBM_VIRTUAL_BATTERY_LEVEL].Fields[MapBatteryLevelToVirtualUiid(batteryLevel)].set_ValueString(1, provider.GetVoiceAnnunciationFileName(slotId));
        }

        private string MapBatteryLevelToVirtualUiid(dsdbm_batteryLevel_t level)
        {
            // Maps a level to its virtual field UIID, the base form without _PLAY; values outside
            // the four levels give null.
            switch (level)
            {
                case dsdbm_batteryLevel_t.DSDBM_BATTERY_LEVEL_FLAT:
                    return "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT";

                case dsdbm_batteryLevel_t.DSDBM_BATTERY_LEVEL_LOW:
                    return "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW";

                case dsdbm_batteryLevel_t.DSDBM_BATTERY_LEVEL_GOOD:
                    return "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD";

                case dsdbm_batteryLevel_t.DSDBM_BATTERY_LEVEL_FULL:
                    return "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL";

                default:
                    return null;
            }
        }

        private dsdbm_batteryLevel_t MapVirtualUiidToBatteryLevel(string uiid)
        {
            // The match ignores case because of Strings.UCase, and both the plain and the _PLAY
            // UIID give the same level.
            switch (Strings.UCase(uiid))
            {
                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT_PLAY":
                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT":
                    return dsdbm_batteryLevel_t.DSDBM_BATTERY_LEVEL_FLAT;

                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW_PLAY":
                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW":
                    return dsdbm_batteryLevel_t.DSDBM_BATTERY_LEVEL_LOW;

                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD_PLAY":
                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD":
                    return dsdbm_batteryLevel_t.DSDBM_BATTERY_LEVEL_GOOD;

                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL_PLAY":
                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL":
                    return dsdbm_batteryLevel_t.DSDBM_BATTERY_LEVEL_FULL;

                default:
                    return dsdbm_batteryLevel_t.DSDBM_BATTERY_LEVEL_FULL;
            }
        }

        /// <summary>
        /// A slot counts as used if any record in the channel, portable channel or battery-level
        /// slot fields holds it, and FindLong returns -1 when nothing matches. A slot id of -1 is
        /// never looked up.
        /// </summary>
        private Boolean IsSlotIDUsed(Itier tier, int slotId)
        {
            var slotIDUsed = false;

            if (slotId != -1)
            {
                var provider = tier.CurrentProvider;

                slotIDUsed = provider.Items[(int)dsdbm_items_main.DSDBM_CHANNEL].
                                      Fields["DSDBM_CHANNEL_VOICE_ANNUNCIATION_SLOT_NUMBER"].
                                      FindLong(slotId) != -1 ||

                             provider.Items[(int)dsdbm_items_main.DSDBM_CHANNEL_P25_PORTABLE].
                                      Fields["DSDBM_CHANNEL_VOICE_ANNUNCIATION_SLOT_NUMBER"].
                                      FindLong(slotId) != -1 ||

                             provider.Items[(int)dsdbm_items_main.DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION].
                                      Fields["DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION_SLOT_NUMBER"].
                                      FindLong(slotId) != -1;
            }

            return slotIDUsed;
        }

        /// <summary>
        /// Assigns an announcement to the specific channel
        /// </summary>
        /// <param name="tier">the tier</param>
        /// <param name="itemNumber">the item being assigned</param>
        /// <param name="recordNumber">the record number being assigned</param>
        /// <param name="fileName">the file name that is being assigned</param>
        /// <param name="showErrorMessages">True if an error message should be displayed, false otherwise.</param>
        /// <returns>True if the assignment was successful, false otherwise.</returns>
        private bool AssignAnnunciationToChannel(Itier tier, int itemNumber, int recordNumber, string fileName, bool showErrorMessages)
        {
            return AssignAnnunciationToField(tier, tier.CurrentProvider.Items[itemNumber].Fields["DSDBM_CHANNEL_VOICE_ANNUNCIATION_SLOT_NUMBER"], recordNumber, fileName, showErrorMessages);
        }

        private bool AssignAnnunciationToBatteryLevel(Itier tier, dsdbm_batteryLevel_t enumValue, string fileName)
        {
            // This overload always shows file errors, which suits user-initiated changes.
            return AssignAnnunciationToBatteryLevel(tier, enumValue, fileName, true);
        }
        /// <summary>
        /// Assigns an announcement to the specific battery level
        /// </summary>
        /// <param name="tier">the tier</param>
        /// <param name="enumValue">the battery level being assigned</param>
        /// <param name="fileName">the file name that is being assigned</param>
        /// <param name="showErrorMessages">True if an error message should be displayed, false otherwise.</param>
        /// <returns>True if the assignment was successful, false otherwise.</returns>
        private bool AssignAnnunciationToBatteryLevel(Itier tier, dsdbm_batteryLevel_t enumValue, string fileName, bool showErrorMessages)
        {
            return AssignAnnunciationToField(tier, tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION].Fields["DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION_SLOT_NUMBER"], (int)enumValue + 1, fileName, showErrorMessages);
        }

        /// <summary>
        /// Assigns an announcement to the specific field record
        /// </summary>
        /// <param name="tier">the tier</param>
        /// <param name="field">the field that is being assigned</param>
        /// <param name="recordNumber">the record number being assigned</param>
        /// <param name="fileName">the file name that is being assigned</param>
        /// <param name="showErrorMessages">True if an error message should be displayed, false otherwise.</param>
        /// <returns>True if the assignment was successful, false otherwise.</returns>
        private bool AssignAnnunciationToField(Itier tier, IdbField field, int recordNumber, string fileName, bool showErrorMessages)
        {
            var success = true;

            var currentSlotId = field.get_ValueLong(recordNumber);

            if (String.IsNullOrEmpty(fileName))
            {
                // The field is cleared before the usage check so that this record's own reference
                // does not keep the old slot alive.
                field.set_ValueLong(recordNumber, 0);

                if (!IsSlotIDUsed(tier, currentSlotId))
                {
                    tier.CurrentProvider.RemoveAnnunciation(currentSlotId);
                }
            }
            else
            {
                var newSlotId = AddAnnunciation(tier, fileName, showErrorMessages);

                // A failed add reports false and leaves both the field and the old slot untouched.
                if (newSlotId == -1)
                {
                    success = false;
                }
                else if (currentSlotId != newSlotId)
                {
                    // As in the clearing branch, the field is overwritten before IsSlotIDUsed
                    // runs, so only other records can keep the previous slot in use.
                    field.set_ValueLong(recordNumber, newSlotId);
                    
                    if (!IsSlotIDUsed(tier, currentSlotId))
                    {
                        tier.CurrentProvider.RemoveAnnunciation(currentSlotId);
                    }
                }
            }

            return success;
        }

        private void ClearAllVoiceAnnunciations(Itier tier)
        {
            // Clearing the UI preferences also releases all four battery-level slots before the
            // function keys, the menu item and the channel slots are cleared.
            ClearVoiceAnnunciationUIPreferences(tier);
            ClearVoiceAnnunciationFunctionKeyActions(tier);
            ClearVoiceAnnunciationMenuItems(tier);
            ClearChannelsVoiceAnnunciationFilenames(tier);
        }

        private void ClearVoiceAnnunciationUIPreferences(Itier tier)
        {
            // The startup announce flags are forced to 0, and the initial and persist state fields
            // return to their schema defaults.
            tier.CurrentProvider.get_Field(("DSDBM_ANNUNCIATE_CHANNEL_ON_STARTUP")).set_ValueLong(1, 0);
            tier.CurrentProvider.get_Field(("DSDBM_ANNUNCIATE_BATTERY_ON_STARTUP")).set_ValueLong(1, 0);
            tier.CurrentProvider.get_Field(("DSDBM_VOICE_ANNUNCIATION_INITIAL_STATE")).ResetToDefault(1);
            tier.CurrentProvider.get_Field(("DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE")).ResetToDefault(1);

            // Battery Level
            ValidateVoiceAnnunciationFileChange(tier, "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT", String.Empty, 1, dsdbm_items_main.DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION);
            ValidateVoiceAnnunciationFileChange(tier, "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW", String.Empty, 1, dsdbm_items_main.DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION);
            ValidateVoiceAnnunciationFileChange(tier, "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD", String.Empty, 1, dsdbm_items_main.DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION);
            ValidateVoiceAnnunciationFileChange(tier, "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL", String.Empty, 1, dsdbm_items_main.DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION);
        }

        public bool AnnunciationExists(Itier tier, string uiid, int recordNumber)
        {
            // The slot is resolved from the UIID, and an unrecognised UIID resolves to slot 0.
            return tier.CurrentProvider.AnnunciationExists(GetSlotIdByUiid(uiid, recordNumber, tier.CurrentProvider));
        }

        public bool PlayAnnunciation(Itier tier, string uiid, int recordNumber)
        {
            tier.CurrentProvider.PlayAnnunciation(GetSlotIdByUiid(uiid, recordNumber, tier.CurrentProvider));
            // Returns true whatever the provider does with the slot.
            return true;
        }

        private int GetSlotIdByUiid(string uiid, int recordNumber, Iprovider provider)
        {
            int slotId = 0;

            // Channel UIIDs read only the DSDBM_CHANNEL item at recordNumber, battery UIIDs ignore
            // recordNumber and use level plus one, and any other UIID leaves the slot at 0.
            switch (Strings.UCase(uiid))
            {
                case "DSDBM_CHANNEL_VA_FILENAME_PLAY":
                case "DSDBM_CHANNEL_VA_FILENAME":
                    slotId = provider.Items[(int)dsdbm_items_main.DSDBM_CHANNEL].Fields["DSDBM_CHANNEL_VOICE_ANNUNCIATION_SLOT_NUMBER"].get_ValueLong(recordNumber);
                    break;

                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT_PLAY":
                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW_PLAY":
                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD_PLAY":
                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL_PLAY":
                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT":
                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW":
                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD":
                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL":
                    slotId = provider.Items[(int)dsdbm_items_main.DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION].Fields["DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION_SLOT_NUMBER"].get_ValueLong((int)MapVirtualUiidToBatteryLevel(uiid) + 1);
                    break;
            }

            return slotId;
        }

        private void ClearChannelsVoiceAnnunciationFilenames(Itier tier)
        {
            dsdbm_items_main[] items = {dsdbm_items_main.DSDBM_CHANNEL, dsdbm_items_main.DSDBM_CHANNEL_P25_PORTABLE };
            
            // Clear all channel announcements
            foreach (var item in items)
            {
                // Every existing record of both channel items is cleared. With an empty file name
                // no file is added, so no error message can appear even though errors are enabled.
                foreach (var recordNumber in tier.CurrentProvider.Items[(int)item].RecordNumbers)
                {
                    ValidateVoiceAnnunciationFileChange(tier, "DSDBM_CHANNEL_VA_FILENAME", String.Empty, recordNumber, item);
                }
            }
        }

        private void ClearVoiceAnnunciationFunctionKeyActions(Itier tier)
        {
            ((FunctionKeys)TierSupport.gobjLocalTier.KeySettings).ResetFunctionKeysToNone(tier.CurrentProvider, Array.FindAll((pcapps_functionKey_t[])Enum.GetValues(typeof(pcapps_functionKey_t)), IsVoiceAnnunciationFunctionKeyAction));
        }

        private void ClearVoiceAnnunciationMenuItems(Itier tier)
        {
            ((clsMenuBase)TierSupport.gobjLocalTier.Menu).SetMenuItemState(tier.CurrentProvider, (int)uichwm_menuActionId_t.uichwm_menuAction_VoiceAnnunciation, dsdbm_enable_t.DSDBM_DISABLED, dsdbm_items_head.DSDBM_MENU_STRUCTURE_APCO);
        }

        public Boolean IsVoiceAnnunciationFunctionKeyAction(pcapps_functionKey_t action)
        {
            // Exactly three function key actions count as voice annunciation actions.
            switch (action)
            {
                case pcapps_functionKey_t.PCAPPS_FK_VOICE_ANNUNCIATE_BATTERY_LEVEL:
                case pcapps_functionKey_t.PCAPPS_FK_VOICE_ANNUNCIATE_CURRENT_CHANNEL:
                case pcapps_functionKey_t.pcapps_functionKey_voiceAnnun_time:
                    return true;

                default:
                    return false;
            }
        }

        public Boolean IsVoiceAnnunciationMenuItem(uichwm_menuActionId_t item)
        {
            switch (item)
            {
                case uichwm_menuActionId_t.uichwm_menuAction_VoiceAnnunciation:
                    return true;
                default:
                    return false;
            }
        }

        public Boolean IsVoiceAnnunciatioEnabled(Iprovider provider)
        {
            // Reads record 1 of the DSDBM_VOICE_ANNUNCIATION field in the head partition's UI
            // item.
            return provider.HeadPartition.Items[(int)dsdbm_items_head.DSDBM_UI].Fields["DSDBM_VOICE_ANNUNCIATION"].get_ValueLong(1) == (int)dsdbm_enable_t.DSDBM_ENABLED;
        }

        /// <summary>
        /// Validate Voice Anouncement
        /// </summary>
        /// <param name="tier">An instance of Itier object</param>
        /// <param name="uiid">UIID of either a Channel or Battery Level Voice Announcement</param>
        /// <param name="fileName">File Name of new Annunciation</param>
        /// <param name="recordNr">Record number of item being edited, this is only relevant to channel voice announcements</param>
        /// <returns>Success of the verification</returns>
        public Boolean ValidateVoiceAnnunciationFileChange(Itier tier, string uiid, string fileName, int recordNr, dsdbm_items_main itemNumber = dsdbm_items_main.DSDBM_CHANNEL)
        {
            Boolean result;

            // The UIID is compared exactly and with case. Any other UIID, including the channel
            // _PLAY form, takes the battery path, where unrecognised UIIDs map to FULL.
            if (uiid == "DSDBM_CHANNEL_VA_FILENAME")
            {
                result = AssignAnnunciationToChannel(tier, (int)itemNumber, recordNr, fileName, true);
                // The display filename is refreshed even when the assignment fails, so it always
                // shows the slot the record actually holds.
                UpdateChannelVAFileName(tier, (int)itemNumber, recordNr);
            }
            else
            {
                result = AssignAnnunciationToBatteryLevel(tier, MapVirtualUiidToBatteryLevel(uiid), fileName);
                UpdateBatteryLevelVAFileName(tier, uiid);
            }

            return result;
        }
    }
}
