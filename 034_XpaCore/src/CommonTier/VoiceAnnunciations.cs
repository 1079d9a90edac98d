/*
 * Manages the voice annunciation settings of a radio database held by a tier's current provider:
 * turning the feature on or off, assigning and clearing annunciation files on channel and battery
 * level records, and checking or playing them. Channel and battery level records store only a
 * numeric slot id. The provider maps files to slots, and after each change this class copies the
 * slot's file name into separate display fields: a channel file name field and a single-record
 * virtual battery level item. An old slot is removed from the provider only once a search of all
 * three slot fields finds no record still holding it. Many entry points first check that the
 * database has the voice annunciation desired field, and return early or false when it is absent.
 * Disabling the feature also resets function keys and the menu entry through the FunctionKeys and
 * Menu objects given to the constructor.
 */
using System;
using System.Collections.Generic;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using Garteno.VoiceAnnunciation;
using Types;
using TerminalSupportSoftwareResources.Properties;

namespace XpaCore.CommonTier
{
    /// <summary>
    /// Provides actions for all the Voice Annunciation fields in the Uiid tree and function keys.
    /// </summary>
    public class VoiceAnnunciations
    {
        /// <summary>
        /// Returned by AddAnnunciation when the provider rejects a file; AssignAnnunciationToField
        /// compares against it to report failure.
        /// </summary>
        private const int InvalidAnnunciationId = -1;
        /// <summary>
        /// Slot value that IsSlotIDUsed treats as unset: for it, the search is skipped and the slot
        /// is reported as unused.
        /// </summary>
        private const int AnnunciationSlotNotSet = -1;

        /// <summary>
        /// Used only when disabling the feature, to reset the function key actions listed in
        /// VoiceAnnunciationFunctionKeyActions.
        /// </summary>
        private FunctionKeys _functionKeys;
        /// <summary>
        /// Used only when disabling the feature, to turn off the voice annunciation menu entry.
        /// </summary>
        private Menu _menu;

        public VoiceAnnunciations(FunctionKeys functionKeys,Menu menu)
        {
            _functionKeys = functionKeys;
            _menu = menu;
        }

        #region enable/disable voice annunciation and clear/restore default annunciations
        /// <summary>
        /// Updates the state for whether or not voice annunciations are enabled in the database.
        /// When set to false (disabled), after confirmation, all voice annunciation fields, function keys
        /// and menu items in the database are cleared.
        /// When set to true (enabled), default annunciation files are assigned to the existing channels
        /// and, for portables, to the battery levels.
        /// </summary>
        public bool ValidateVoiceAnnunciationEnabled(object value, Itier tier)
        {
            // Without the voice annunciation desired field the database has no such feature, so
            // the change is refused.
            if (!DoesVoiceAnnunciationExist(tier.CurrentProvider))
            {
                return false;
            }

            // value is cast to the enable enum, so it must hold a dsdbm_enable_t; any value other
            // than disabled takes the enabling path below.
            if ((dsdbm_enable_t) value == dsdbm_enable_t.DSDBM_DISABLED)
            {
                // Answering No returns false before anything is cleared; any other answer clears
                // everything and accepts the change.
                if (tier.Messenger.MsgBox(Resources.ActionWillClearVoiceAnnunciationFieldsContinueQuery,
                                          MsgBoxStyle.YesNo | MsgBoxStyle.Critical | MsgBoxStyle.Question) == MsgBoxResult.No)
                {
                    return false;
                }

                ClearAllVoiceAnnunciations(tier);
                return true;
            }

            // only affect the battery level voice annunciations if we are actually programming a portable
            if (CommonGlobals.IsPortableTier(tier.CurrentTierInfo.TierName))
            {
                // Battery defaults are assigned before channel defaults, and neither step shows
                // missing-file messages because both pass showErrorMessages as false.
                AssignDefaultBatteryLevelAnnunciationFiles(tier);
            }

            AssignDefaultChannelAnnunciationFilesToExistingChannels(tier);

            return true;
        }

        /// <summary>
        /// Registers a file with the provider and returns its slot id. It returns
        /// InvalidAnnunciationId when the provider throws FormatException or FileNotFoundException;
        /// other exceptions propagate to the caller.
        /// </summary>
        private int AddAnnunciation(Itier tier, string fileName, bool showFileErrors)
        {
            int volatileAnnunciationId;
            string errorMessage = string.Empty;

            try
            {
                volatileAnnunciationId = tier.CurrentProvider.AddAnnunciation(fileName);
            }
            catch (FormatException exFormat)
            {
                volatileAnnunciationId = InvalidAnnunciationId;
                errorMessage = exFormat.Message;
            }
            catch (System.IO.FileNotFoundException exNotFound)
            {
                volatileAnnunciationId = InvalidAnnunciationId;
                errorMessage = exNotFound.Message;
            }

            // The caught exception's message serves as a format string with the file name as
            // argument {0}, and is shown only when the caller asks for errors.
            if (showFileErrors & !string.IsNullOrEmpty(errorMessage))
            {
                errorMessage = string.Format(errorMessage, fileName);
                tier.Messenger.MsgBox(errorMessage, MsgBoxStyle.Exclamation);
            }

            return volatileAnnunciationId;
        }

        /// <summary>
        /// Tries the localized word for channel plus the number, then the English word CHANNEL. For
        /// channel 12 the parts are (Channel, 12) and then (CHANNEL, 12), and
        /// AnnunciationFileFinder picks the best matching path for each try.
        /// </summary>
        public void AssignDefaultAnnunciationFileToChannel(Itier tier, int itemNumber, int channelNumber, int recordNumber)
        {
            if (!DoesVoiceAnnunciationExist(tier.CurrentProvider))
            {
                return;
            }

            var fileNameParts = new Queue<string>();
            fileNameParts.Enqueue(Resources.Channel);
            fileNameParts.Enqueue(Convert.ToString(channelNumber));

            var fileName = AnnunciationFileFinder.GetPathOfBestMatchingFile(fileNameParts);
            // Short-circuiting keeps an empty result away from AssignAnnunciationToField, where an
            // empty name would clear the slot instead of assigning one.
            var defaultAnnunciationAssigned = !string.IsNullOrEmpty(fileName) &&
                                              AssignAnnunciationToChannel(tier, itemNumber, recordNumber, fileName, false);

            // The English fallback also runs when a file was found but the provider failed to add
            // it.
            if (!defaultAnnunciationAssigned)
            {
                fileNameParts = new Queue<string>();
                fileNameParts.Enqueue("CHANNEL"); // fall back to the English file name
                fileNameParts.Enqueue(Convert.ToString(channelNumber));

                fileName = AnnunciationFileFinder.GetPathOfBestMatchingFile(fileNameParts);
                defaultAnnunciationAssigned = !string.IsNullOrEmpty(fileName) &&
                                              AssignAnnunciationToChannel(tier, itemNumber, recordNumber, fileName, false);
            }


            // The display file name is refreshed only on success, so an unmatched channel keeps
            // its existing slot and name.
            if (defaultAnnunciationAssigned)
            {
                UpdateChannelVAFileName(tier, itemNumber, recordNumber);
            }
        }

        /// <summary>
        /// Assigns any found default annunciations to existing basic and advanced channels
        /// </summary>
        private void AssignDefaultChannelAnnunciationFilesToExistingChannels(Itier tier)
        {
            // Record numbers are 1-based. Flexible channels are processed before basic channels,
            // and each record's own channel number drives the file lookup.
            IdbItem channelsItem = tier.CurrentProvider.Items[(int) dsdbm_items_main.DSDBM_ITEMS_CHANNELFLEXIBLE];
            for (int i = 1; i <= channelsItem.RecordCount; i++)
            {
                int channelNumber = channelsItem.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(i);
                AssignDefaultAnnunciationFileToChannel(tier, (int) dsdbm_items_main.DSDBM_ITEMS_CHANNELFLEXIBLE, channelNumber, i);
            }
            channelsItem = tier.CurrentProvider.Items[(int) dsdbm_items_main.DSDBM_ITEMS_CHANNEL];
            for (int i = 1; i <= channelsItem.RecordCount; i++)
            {
                int channelNumber = channelsItem.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].get_ValueLong(i);
                AssignDefaultAnnunciationFileToChannel(tier, (int) dsdbm_items_main.DSDBM_ITEMS_CHANNEL, channelNumber, i);
            }
        }

        /// <summary>
        /// Assigns any found default battery level annunciation files to the database.
        /// </summary>
        private void AssignDefaultBatteryLevelAnnunciationFiles(Itier tier)
        {
            // Each localized level name is matched back to its invariant name and enum value by
            // string comparison; a name that matches none of the three checks stays FLAT.
            string[] foundLevels = {
                                       Resources.BatteryLevelFlat,
                                       Resources.BatteryLevelLow,
                                       Resources.BatteryLevelGood,
                                       Resources.BatteryLevelFull
                                   };
            string levelInInvariantCulture;
            dsdbm_batteryLevel_t batteryLevelEnumValue;

            foreach (string level in foundLevels)
            {
                // default to flat
                levelInInvariantCulture = "FLAT";
                batteryLevelEnumValue = dsdbm_batteryLevel_t.DSDBM_BATTERY_LEVEL_FLAT;

                if (level == Resources.BatteryLevelLow)
                {
                    levelInInvariantCulture = "LOW";
                    batteryLevelEnumValue = dsdbm_batteryLevel_t.DSDBM_BATTERY_LEVEL_LOW;
                }
                else if (level == Resources.BatteryLevelGood)
                {
                    levelInInvariantCulture = "GOOD";
                    batteryLevelEnumValue = dsdbm_batteryLevel_t.DSDBM_BATTERY_LEVEL_GOOD;
                }
                else if (level == Resources.BatteryLevelFull)
                {
                    levelInInvariantCulture = "FULL";
                    batteryLevelEnumValue = dsdbm_batteryLevel_t.DSDBM_BATTERY_LEVEL_FULL;
                }

                var fileNameParts = new Queue<string>();
                fileNameParts.Enqueue(Resources.Battery);
                fileNameParts.Enqueue(Resources.Level);
                fileNameParts.Enqueue(level);

                var filename = AnnunciationFileFinder.GetPathOfBestMatchingFile(fileNameParts);
                // Null, empty or whitespace results all count as no match here.
                if (string.IsNullOrWhiteSpace(filename))
                {
                    // try again with the English file name
                    fileNameParts = new Queue<string>();
                    fileNameParts.Enqueue("BATTERY");
                    fileNameParts.Enqueue("LEVEL");
                    fileNameParts.Enqueue(levelInInvariantCulture);

                    filename = AnnunciationFileFinder.GetPathOfBestMatchingFile(fileNameParts);
                }

                // A file the provider rejects leaves the level unchanged and shows no message.
                if (!string.IsNullOrWhiteSpace(filename))
                {
                    if (AssignAnnunciationToBatteryLevel(tier, batteryLevelEnumValue, filename, false))
                    {
                        UpdateBatteryLevelVAFileName(tier, batteryLevelEnumValue);
                    }
                }
            }
        }

        /// <summary>
        /// After a database is read, copies each assigned slot's file name into the display fields,
        /// which are filled from slot numbers and not read with them. Slot ids of zero or less are
        /// skipped.
        /// </summary>
        public void PostReadProcessing(Iprovider provider)
        {
            if (!DoesVoiceAnnunciationExist(provider))
            {
                return;
            }

            // do battery levels
            int slotId;
            // Battery level record n corresponds to enum value n - 1, so record 1 goes to the
            // level whose enum value is 0. The virtual item holds every level's name in its single
            // record 1.
            for (int record = 1; record <= provider.Items[(int) dsdbm_items_main.DSDBM_ITEMS_BLEVELVOICEANNUNCIATION].RecordCount; record++)
            {
                slotId = provider.Items[(int) dsdbm_items_main.DSDBM_ITEMS_BLEVELVOICEANNUNCIATION].Fields
                    ["DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION_SLOT_NUMBER"].get_ValueLong(record);

                if (slotId > 0)
                {
                    provider.Items[(int) dsdbm_items_main.DSDBM_ITEMS_VIRTUAL_BATTERY_LEVEL].Fields[
                        MapBatteryLevelToVirtualUiid((dsdbm_batteryLevel_t) (record - 1))].set_ValueString(1,
                                                                                                          provider.GetVoiceAnnunciationFileName(slotId));
                }
            }

            // This loop covers the DSDBM_ITEMS_CHANNEL records.
            for (int record = 1; record <= provider.Items[(int) dsdbm_items_main.DSDBM_ITEMS_CHANNEL].RecordCount; record++)
            {
                slotId =
                    provider.Items[(int) dsdbm_items_main.DSDBM_ITEMS_CHANNEL].Fields["DSDBM_CHANNEL_VOICE_ANNUNCIATION_SLOT_NUMBER"].
                        get_ValueLong(record);

                if (slotId > 0)
                {
                    provider.Items[(int) dsdbm_items_main.DSDBM_ITEMS_CHANNEL].Fields["DSDBM_CHANNEL_VOICE_ANNUNCIATION_SLOT_NUMBER"].
                        set_ValueLong(record, slotId);
                    provider.Items[(int) dsdbm_items_main.DSDBM_ITEMS_CHANNEL].Fields["DSDBM_CHANNEL_VA_FILENAME"].set_ValueString(
                        record, provider.GetVoiceAnnunciationFileName(slotId));
                }
            }
        }

        /// <summary>
        /// Feature test used as a guard across the class: the database supports voice annunciation
        /// only when this torso field exists.
        /// </summary>
        private bool DoesVoiceAnnunciationExist(Iprovider provider)
        {
            return provider.Torso().DSDBM_VOICE_ANNUNCIATION_DESIRED.Exists();
        }
        #endregion

        #region Update the file name fields in the uiid tree because its not in a U path
        /// <summary>
        /// Updates the channel's file name field in the uiid tree from its annunciation slot number.
        /// </summary>
        public void UpdateChannelVAFileName(Itier tier, int itemNumber, int recordNumber)
        {
            if (!DoesVoiceAnnunciationExist(tier.CurrentProvider))
            {
                return;
            }

            Iprovider provider = tier.CurrentProvider;
            // The slot number is passed to the provider as stored, including 0 after a clear, so
            // the shown name follows whatever slot the record currently holds.
            int index = provider.Items[itemNumber].Fields["DSDBM_CHANNEL_VOICE_ANNUNCIATION_SLOT_NUMBER"].get_ValueLong(recordNumber);
            provider.Items[itemNumber].Fields["DSDBM_CHANNEL_VA_FILENAME"].set_ValueString(recordNumber,
                                                                                           provider.GetVoiceAnnunciationFileName(
                                                                                               index));
        }

        /// <summary>
        /// Accepts the virtual uiid in any case, with or without the _PLAY suffix; an unrecognised
        /// uiid is treated as FULL.
        /// </summary>
        public void UpdateBatteryLevelVAFileName(Itier tier, string uiid)
        {
            if (!DoesVoiceAnnunciationExist(tier.CurrentProvider))
            {
                return;
            }

            UpdateBatteryLevelVAFileName(tier, MapVirtualUiidToBatteryLevel(uiid));
        }

        public void UpdateBatteryLevelVAFileName(Itier tier, dsdbm_batteryLevel_t batteryLevel)
        {
            if (!DoesVoiceAnnunciationExist(tier.CurrentProvider))
            {
                return;
            }

            Iprovider provider = tier.CurrentProvider;
            // Battery level slots sit at record enum value + 1 of the battery item, while the
            // virtual item stores each level's name as its own field in record 1.
            int index = provider.Items[(int) dsdbm_items_main.DSDBM_ITEMS_BLEVELVOICEANNUNCIATION].Fields
                ["DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION_SLOT_NUMBER"].get_ValueLong((int) batteryLevel + 1);
            provider.Items[(int) dsdbm_items_main.DSDBM_ITEMS_VIRTUAL_BATTERY_LEVEL].Fields[MapBatteryLevelToVirtualUiid(batteryLevel)].set_ValueString(
                1, provider.GetVoiceAnnunciationFileName(index));
        }
        #endregion

        #region convert uiids

        /// <summary>
        /// Returns the virtual battery level field name for a level, or null for any value outside
        /// the four known levels.
        /// </summary>
        private string MapBatteryLevelToVirtualUiid(dsdbm_batteryLevel_t level)
        {
            switch (level)
            {
                case dsdbm_batteryLevel_t.DSDBM_BATTERY_LEVEL_FLAT:
                    return "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT";
                case dsdbm_batteryLevel_t.DSDBM_BATTERY_LEVEL_LOW:
                    return "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW";
                case dsdbm_batteryLevel_t.DSDBM_BATTERY_LEVEL_GOOD:
                    return "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD";
                case dsdbm_batteryLevel_t.DSDBM_BATTERY_LEVEL_FULL:
                    return "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL";
                default:
                    return null;
            }
        }

        /// <summary>
        /// Matching is case-insensitive through ToUpperInvariant, and a null uiid throws. The _PLAY
        /// variants map to the same level, and any other string falls to FULL, so such a uiid reads
        /// or writes the FULL record.
        /// </summary>
        private dsdbm_batteryLevel_t MapVirtualUiidToBatteryLevel(string uiid)
        {
            switch (uiid.ToUpperInvariant())
            {
                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT_PLAY":
                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT":
                    return dsdbm_batteryLevel_t.DSDBM_BATTERY_LEVEL_FLAT;
                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW_PLAY":
                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW":
                    return dsdbm_batteryLevel_t.DSDBM_BATTERY_LEVEL_LOW;
                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD_PLAY":
                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD":
                    return dsdbm_batteryLevel_t.DSDBM_BATTERY_LEVEL_GOOD;
                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL_PLAY":
                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL":
                    return dsdbm_batteryLevel_t.DSDBM_BATTERY_LEVEL_FULL;
                default:
                    return dsdbm_batteryLevel_t.DSDBM_BATTERY_LEVEL_FULL;
            }
        }
        #endregion

        /// <summary>
        /// Reports whether any channel, flexible channel or battery level record still holds
        /// slotId, treating a FindLong result of -1 as not found. Callers use it to decide whether
        /// a slot can be removed from the provider.
        /// </summary>
        private bool IsSlotIDUsed(Itier tier, int slotId)
        {
            bool slotIDisUsed = false;
            if (slotId != AnnunciationSlotNotSet)
            {
                var aProvider = tier.CurrentProvider;
                slotIDisUsed = ((aProvider.Items[(int) dsdbm_items_main.DSDBM_ITEMS_CHANNEL].Fields[
                    "DSDBM_CHANNEL_VOICE_ANNUNCIATION_SLOT_NUMBER"].FindLong(slotId) != -1) ||
                               (aProvider.Items[(int)dsdbm_items_main.DSDBM_ITEMS_CHANNELFLEXIBLE].Fields[
                    "DSDBM_CHANNEL_VOICE_ANNUNCIATION_SLOT_NUMBER"].FindLong(slotId) != -1) ||
                               (aProvider.Items[(int)dsdbm_items_main.DSDBM_ITEMS_BLEVELVOICEANNUNCIATION].Fields[
                                   "DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION_SLOT_NUMBER"].FindLong(slotId) != -1));
            }
            return slotIDisUsed;
        }

        #region assign annunciations
        /// <summary>
        /// Targets the slot number field of a channel or flexible channel record, selected by
        /// itemNumber.
        /// </summary>
        private bool AssignAnnunciationToChannel(Itier tier, int itemNumber, int recordNumber, string fileName, bool showErrorMessages)
        {
            return AssignAnnunciationToField(tier,
                                             tier.CurrentProvider.Items[itemNumber].Fields[
                                                 "DSDBM_CHANNEL_VOICE_ANNUNCIATION_SLOT_NUMBER"],
                                             recordNumber, fileName, showErrorMessages);
        }

        /// <summary>
        /// Overload that shows file errors to the user.
        /// </summary>
        private bool AssignAnnunciationToBatteryLevel(Itier tier, dsdbm_batteryLevel_t enumValue, string fileName)
        {
            return AssignAnnunciationToBatteryLevel(tier, enumValue, fileName, true);
        }

        private bool AssignAnnunciationToBatteryLevel(Itier tier, dsdbm_batteryLevel_t enumValue, string fileName, bool showErrorMessages)
        {
            // Enum value + 1 gives the 1-based battery level record.
            return AssignAnnunciationToField(tier,
                                                    tier.CurrentProvider.Items[(int) dsdbm_items_main.DSDBM_ITEMS_BLEVELVOICEANNUNCIATION].Fields[
                                                        "DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION_SLOT_NUMBER"],
                                                    ((int) enumValue + 1), fileName, showErrorMessages);
        }

        /// <summary>
        /// Points the record's slot field at fileName, or clears it when fileName is null or empty,
        /// and returns false only when the provider could not add the file. The field is written
        /// before IsSlotIDUsed runs, so this record no longer counts as a user of its old slot.
        /// Example: the record holds 5 and the new file gets 7; the field becomes 7, and slot 5 is
        /// removed unless another record still has 5.
        /// </summary>
        private bool AssignAnnunciationToField(Itier tier, IdbField field, int recordNumber, string fileName, bool showErrorMessages)
        {
            bool success = true;
            int oldVolatileAnnunciationId = field.get_ValueLong(recordNumber);

            if (string.IsNullOrEmpty(fileName))
            {
                // Clearing writes 0. Because this field now contains 0, IsSlotIDUsed finds 0, so
                // an old value of 0 is never passed to RemoveAnnunciation.
                field.set_ValueLong(recordNumber, 0);
                if (!IsSlotIDUsed(tier, oldVolatileAnnunciationId))
                {
                    tier.CurrentProvider.RemoveAnnunciation(oldVolatileAnnunciationId);
                }
            }
            else
            {
                int newVolatileAnnunciationId = AddAnnunciation(tier, fileName, showErrorMessages);

                // On failure the field keeps its old slot and nothing is removed.
                if (newVolatileAnnunciationId == InvalidAnnunciationId)
                {
                    success = false;
                }
                else if (oldVolatileAnnunciationId != newVolatileAnnunciationId)
                {
                    field.set_ValueLong(recordNumber, newVolatileAnnunciationId);
                    if (!IsSlotIDUsed(tier, oldVolatileAnnunciationId))
                    {
                        tier.CurrentProvider.RemoveAnnunciation(oldVolatileAnnunciationId);
                    }
                }
            }

            return success;
        }
        #endregion

        private void ClearAllVoiceAnnunciations(Itier tier)
        {
            // Order of clearing: preferences, then function keys, then menu items, then channel
            // file names.
            ClearVoiceAnnunciationUIPreferences(tier);
            ClearVoiceAnnunciationFunctionKeyActions(tier);
            ClearVoiceAnnunciationMenuItems(tier);
            ClearChannelsVoiceAnnunciationFilenames(tier);
        }

        #region Clear out the voice annunciations
        /// <summary>
        /// Turns off startup annunciation and resets initial and persist state to their defaults.
        /// It then clears all four battery levels by passing an empty file name; the channel item
        /// argument is unused on the battery path.
        /// </summary>
        private void ClearVoiceAnnunciationUIPreferences(Itier tier)
        {
            tier.CurrentProvider.get_Field("DSDBM_ANNUNCIATE_CHANNEL_ON_STARTUP").set_ValueLong(1, (int)dsdbm_enable_t.DSDBM_DISABLED);
            tier.CurrentProvider.get_Field("DSDBM_ANNUNCIATE_BATTERY_ON_STARTUP").set_ValueLong(1, (int) dsdbm_enable_t.DSDBM_DISABLED);
            tier.CurrentProvider.get_Field("DSDBM_VOICE_ANNUNCIATION_INITIAL_STATE").ResetToDefault(1);
            tier.CurrentProvider.get_Field("DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE").ResetToDefault(1);
            ValidateVoiceAnnunciationFileChange(tier, "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT", string.Empty, 1, dsdbm_items_main.DSDBM_ITEMS_CHANNEL);
            ValidateVoiceAnnunciationFileChange(tier, "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW", string.Empty, 1, dsdbm_items_main.DSDBM_ITEMS_CHANNEL);
            ValidateVoiceAnnunciationFileChange(tier, "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD", string.Empty, 1, dsdbm_items_main.DSDBM_ITEMS_CHANNEL);
            ValidateVoiceAnnunciationFileChange(tier, "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL", string.Empty, 1, dsdbm_items_main.DSDBM_ITEMS_CHANNEL);
        }

        /// <summary>
        /// Checks whether an annunciation is assigned to the field with the given uiid and record.
        /// </summary>
        public bool AnnunciationExists(Itier tier, string uiid, int recordNumber)
        {
            // recordNumber matters only for channel uiids; an unknown uiid gives slot 0, which is
            // passed to the provider as is.
            return tier.CurrentProvider.AnnunciationExists(GetSlotIdByUiid(uiid, recordNumber, tier.CurrentProvider));
        }

        public bool PlayAnnunciation(Itier tier, string uiid, int recordNumber)
        {
            // The result is true whatever the provider does with the slot.
            tier.CurrentProvider.PlayAnnunciation(GetSlotIdByUiid(uiid, recordNumber, tier.CurrentProvider));
            return true;
        }

        /// <param name="uiid">The uiid of the item in which the slot ID was assigned</param>
        private int GetSlotIdByUiid(string uiid, int recordNumber, Iprovider provider)
        {
            int slotId = 0;
            switch (uiid.ToUpperInvariant())
            {
                case "DSDBM_CHANNEL_VA_FILENAME_PLAY":
                case "DSDBM_CHANNEL_VA_FILENAME":
                    slotId = provider.Items[(int)dsdbm_items_main.DSDBM_ITEMS_CHANNEL].Fields["DSDBM_CHANNEL_VOICE_ANNUNCIATION_SLOT_NUMBER"].get_ValueLong
                             (recordNumber);
                    break;
                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT_PLAY":
                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW_PLAY":
                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD_PLAY":
                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL_PLAY":
                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT":
                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW":
                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD":
                case "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL":
                    slotId =
                        provider.Items[(int) dsdbm_items_main.DSDBM_ITEMS_BLEVELVOICEANNUNCIATION].Fields[
                            "DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION_SLOT_NUMBER"].get_ValueLong(((int) MapVirtualUiidToBatteryLevel(
                                                                                                     uiid) + 1));
                    break;
            }
            return slotId;
        }

        /// <summary>
        /// Clears every record of both channel items through ValidateVoiceAnnunciationFileChange,
        /// which also removes slots no longer referenced and refreshes each display name.
        /// </summary>
        private void ClearChannelsVoiceAnnunciationFilenames(Itier tier)
        {
            dsdbm_items_main[] itemsToClear = {dsdbm_items_main.DSDBM_ITEMS_CHANNEL, dsdbm_items_main.DSDBM_ITEMS_CHANNELFLEXIBLE};
            foreach (var item in itemsToClear)
            {
                foreach (int record in tier.CurrentProvider.Items[(int) item].RecordNumbers)
                {
                    ValidateVoiceAnnunciationFileChange(tier, "DSDBM_CHANNEL_VA_FILENAME", string.Empty, record, item);
                }
            }
        }

        private void ClearVoiceAnnunciationFunctionKeyActions(Itier tier)
        {
            // Hands FunctionKeys the full list of voice annunciation actions for this provider.
            _functionKeys.ResetFunctionKeysToNone(tier.CurrentProvider, VoiceAnnunciationFunctionKeyActions);
        }

        private void ClearVoiceAnnunciationMenuItems(Itier tier)
        {
            // APCO tiers keep their menu under a different head item than conventional tiers, so
            // the tier name picks which structure is changed.
            dsdbm_items_head headItem = CommonGlobals.IsApcoProgTier(tier.CurrentTierInfo.TierName) ? dsdbm_items_head.DSDBM_MENU_STRUCTURE_APCO : dsdbm_items_head.DSDBM_MENU_STRUCTURE_CONVENTIONAL;
            _menu.SetMenuItemState(tier.CurrentProvider, (int)uichwm_menuActionId_t.menuvoiceannun_index_uichwm, dsdbm_enable_t.DSDBM_DISABLED, headItem);
        }
        #endregion

        #region UIID and functionkey white lists
        public bool IsVoiceAnnunciationFunctionKeyAction(pcapps_functionKey_t action)
        {
            // Membership test against a fresh copy of the action list.
            return new List<pcapps_functionKey_t>(VoiceAnnunciationFunctionKeyActions).Contains(action);
        }

        /// <summary>
        /// These are the possible function key actions where annunciation files are configured
        /// </summary>
        public static pcapps_functionKey_t[] VoiceAnnunciationFunctionKeyActions
        {
            get
            {
                // A new array is built on each read, so a caller that changes the result does not
                // affect other callers.
                return new[]
                           {
                               VirtualFunctionKeys.pcapps_functionKey_annunciateCyclePartition,
                               pcapps_functionKey_t.PCAPPS_FK_VOICE_ANNUNCIATE_CURRENT_CHANNEL,
                               pcapps_functionKey_t.PCAPPS_FK_VOICE_ANNUNCIATE_BATTERY_LEVEL
                           };
            }
        }

        public bool IsVoiceAnnunciationMenuItem(uichwm_menuActionId_t item)
        {
            // Only the voice annunciation menu action counts.
            switch (item)
            {
                case uichwm_menuActionId_t.menuvoiceannun_index_uichwm:
                    return true;
            }
            return false;
        }
        #endregion

        #region UI tree feature enabled tests - overloaded for Itier and Iprovider
        public virtual bool IsVoiceAnnunciationEnabled(Iprovider provider)
        {
            // Returns false when the feature is absent; otherwise returns the flag in UI record 1
            // of the head partition.
            if (!DoesVoiceAnnunciationExist(provider))
            {
                return false;
            }

            return provider.Head().DSDBM_UI[1].DSDBM_VOICE_ANNUNCIATION.ToBool();
        }

        public virtual bool IsVoiceAnnunciationInitialStateEnabled(Iprovider provider)
        {
            // Same guard and UI record 1 lookup as IsVoiceAnnunciationEnabled, for the initial
            // state flag.
            if (!DoesVoiceAnnunciationExist(provider))
            {
                return false;
            }

            return provider.Head().DSDBM_UI[1].DSDBM_VOICE_ANNUNCIATION_INITIAL_STATE.ToBool();
        }

        public virtual bool IsVoiceAnnunciationPersistentStateEnabled(Iprovider provider)
        {
            // Same guard and UI record 1 lookup as IsVoiceAnnunciationEnabled, for the persist
            // state flag.
            if (!DoesVoiceAnnunciationExist(provider))
            {
                return false;
            }

            return provider.Head().DSDBM_UI[1].DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE.ToBool();
        }
        #endregion

        #region This is a normalise function which lets the UI just pass in all voice annunciation file changes
        /// <summary>
        /// This function can be called for all existing and new voice annunciation fields by the UI. It will work out what action
        /// needs to happen. Returns false if the annunciation could not be found or added.
        /// </summary>
        /// <param name="uiid">The uiid of either virtual battery level field or channel field</param>
        /// <param name="recordNr">The record number for the field being changed</param>
        /// <param name="itemNumber">One of ITEMS_CHANNEL or ITEMS_CHANNELFLEXIBLE for channel fields</param>
        public bool ValidateVoiceAnnunciationFileChange(Itier tier, string uiid, string fileName, int recordNr, dsdbm_items_main itemNumber = dsdbm_items_main.DSDBM_ITEMS_CHANNEL)
        {
            if (!DoesVoiceAnnunciationExist(tier.CurrentProvider))
            {
                return false;
            }

            bool activeAnnunciationExists;
            // Only the exact, case-sensitive channel uiid takes the channel path. Every other
            // uiid, including DSDBM_CHANNEL_VA_FILENAME_PLAY and lower-case forms, is handled as a
            // battery level uiid.
            if (uiid == "DSDBM_CHANNEL_VA_FILENAME")
            {
                activeAnnunciationExists = AssignAnnunciationToChannel(tier, (int) itemNumber, recordNr, fileName, true);
                // The display name is refreshed even when assignment failed, so it keeps matching
                // whichever slot the record holds.
                UpdateChannelVAFileName(tier, (int) itemNumber, recordNr);
            }
            else
            {
                // Uses the overload that shows file errors; an empty fileName clears the level and
                // returns true.
                activeAnnunciationExists = AssignAnnunciationToBatteryLevel(tier, MapVirtualUiidToBatteryLevel(uiid), fileName);
                UpdateBatteryLevelVAFileName(tier, uiid);
            }

            return activeAnnunciationExists;
        }

        #endregion

        #region Backwards compatability
        /// <summary>
        /// Checks the source provider for any feature that is only found in later radios.
        /// </summary>
        /// <returns>True of the provider is valid for backwards compatibility.</returns>
        public virtual bool BackwardsCompatibilityEnsureVoiceAnnunciationDisabled(Iprovider sourceProvider, ITransMessage messenger)
        {
            // Goes through IsVoiceAnnunciationEnabled, so a source without the feature field
            // passes.
            if (IsVoiceAnnunciationEnabled(sourceProvider))
            {
                messenger.MsgBox(Resources.VoiceAnnunciationNotSupportedInThisDatabase, MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }
        
        public virtual void BackwardsCompatibilityRemoveUnusedVoiceAnnunciation(Iprovider destProvider)
        {
            // Unused annunciations are removed only when the destination has the feature.
            if (DoesVoiceAnnunciationExist(destProvider))
            {
                destProvider.RemoveUnusedAnnunciations();
            }
        }

        public virtual void BackwardsCompatibilityUpgradePersistFlags(Iprovider destProvider)
        {
            var uiConfigItem = destProvider.HeadPartition.Items[(int) dsdbm_items_head.DSDBM_UI];
            // When initial and persist state are both enabled, initial state is turned off; every
            // other combination is left as is.
            if (uiConfigItem["DSDBM_VOICE_ANNUNCIATION_INITIAL_STATE"].get_ValueLong(1) == (int) dsdbm_enable_t.DSDBM_ENABLED
                && uiConfigItem["DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE"].get_ValueLong(1) == (int) dsdbm_enable_t.DSDBM_ENABLED)
            {
                uiConfigItem["DSDBM_VOICE_ANNUNCIATION_INITIAL_STATE"].set_ValueLong(1, (int) dsdbm_enable_t.DSDBM_DISABLED);
            }
        }
        #endregion
    }
}
