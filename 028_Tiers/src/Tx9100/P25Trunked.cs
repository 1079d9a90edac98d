/*
 * Converts P25 trunked profile data held in a provider's numbered items between stored numbers and
 * the text fields the user edits, validates edits, and keeps the derived records consistent. On
 * read, OnPostReadProcessing checks each APCO network's encrypted tamper string against the
 * provider serial number, resets trunked records when a check fails, and turns stored indexes into
 * display zone, channel and hex strings. On write, OnPrewriteProcessing reverses those conversions
 * and re-encrypts the tamper string. Channel identifier entries are stored in item 231 and edited
 * through a per-profile copy in item 1331, which GetVirtualTrunkedChannelIDListView loads and
 * CopyTrunkedChannelIDListToRaw writes back during ValidateForm. Profiles with anti-cloning
 * enabled get records in item 1330, and several checks refuse to let them share talkgroup, call or
 * site lists. Items 200, 230 and 21 are indexed with the same record number, so their records are
 * expected to line up one to one.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Tiers.CommonStrings;
using XpaCore;
using XpaCore.PageBuilder.Components;
using Garteno.DataSchema;
using XpaPublicInterface;
using System.Data;
using Garteno.Utilities;

namespace Tiers.Tx9100
{
    /// <summary>
    /// The class declares no fields of its own. All state lives in the provider items passed in or
    /// reached through the tier, and in the shared TierSupport.gobjLocalTier helpers.
    /// </summary>
    public class P25Trunked: P25TrunkedBase
    {
        /// <summary>
        /// Fills the display fields of one item-231 record from its stored numbers. The label
        /// becomes "CID " plus the identifier, so identifier 12 gives "CID 12". Base frequency,
        /// spacing and TX offset are converted from Hz for display, and SetChannelIDListFrequencies
        /// performs the reverse conversions.
        /// </summary>
        public void GetChannelIDListFrequencies(Types.Iprovider provider, int recordNumber)
        {
            var items = provider.Items[231];
            var id = items.Fields["DSDBM_APCO_TRUNKED_CHANNEL_IDENTIFIER"].ValueLong[recordNumber];

            items.Fields["DSDBM_APCO_TRUNKED_CHANNEL_LABEL"].ValueString[recordNumber] = "CID " + id;

            double freqHz = (double)items.Fields["DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQUENCY"].ValueDouble[recordNumber];

            // Only record 1 with a zero base frequency shows the band default from GetDefaultValue
            // instead of 0. Any other record, or record 1 with a non-zero value, shows its own
            // stored frequency.
            if (recordNumber == 1 && freqHz == 0)
            {
                items.Fields["DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI"].ValueString[recordNumber] = CommonGlobals.ConvertHzToMHz(GetDefaultValue(provider, "DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI"));
            }
            else
            {
                items.Fields["DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI"].ValueString[recordNumber] = CommonGlobals.ConvertHzToMHz(freqHz);
            }

            // Spacing is shown in kHz. The TX offset uses the unformatted MHz conversion, unlike
            // the formatted one used for the base frequency.
            items.Fields["DSDBM_APCO_TRUNKED_CHANNEL_SPACING_UI"].ValueString[recordNumber] = CommonGlobals.ConvertHzTokHz(items.Fields["DSDBM_APCO_TRUNKED_CHANNEL_SPACING"].ValueLong[recordNumber]);
            items.Fields["DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET_UI"].ValueString[recordNumber] = CommonGlobals.ConvertHzToMHzNoFormat(items.Fields["DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET"].ValueLong[recordNumber]);
        }

        /// <summary>
        /// Reverse of GetChannelIDListFrequencies: parses the three display strings of one item-231
        /// record back into their Hz fields. The label and identifier are left as they are.
        /// </summary>
        public void SetChannelIDListFrequencies(Types.Iprovider provider, int recordNumber)
        {
            var items = provider.Items[231];
            var fields = items.Fields;

            fields["DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQUENCY"].ValueLong[recordNumber] = CommonGlobals.ConvertMHzToHz(fields["DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI"].ValueString[recordNumber]);
            fields["DSDBM_APCO_TRUNKED_CHANNEL_SPACING"].ValueLong[recordNumber] = CommonGlobals.ConvertkHzToHz(fields["DSDBM_APCO_TRUNKED_CHANNEL_SPACING_UI"].ValueString[recordNumber]);
            fields["DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET"].ValueLong[recordNumber] = CommonGlobals.ConvertMHzToHz(fields["DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET_UI"].ValueString[recordNumber]);
        }

        /// <summary>
        /// Shows the home system id and WACN id of one item-230 record as upper-case hex text,
        /// left-padded with zeros to 3 and 5 digits. For example, a system id of 26 gives "1A" and
        /// then "01A". PadLeft never shortens, so wider values keep all their digits.
        /// </summary>
        public void DisplayVirtualFields(Types.Iprovider provider, int recordNumber)
        {
            var items = provider.Items[230];
            var fields = items.Fields;

            string hex = Microsoft.VisualBasic.Conversion.Hex(fields["DSDBM_APCO_TRUNKED_HOME_SYS_ID"].ValueLong[recordNumber]);
            hex = hex.PadLeft(3, '0');
            fields["DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX"].ValueString[recordNumber] = hex;

            hex = Microsoft.VisualBasic.Conversion.Hex(fields["DSDBM_APCO_TRUNKED_HOME_WACN_ID"].ValueLong[recordNumber]);
            hex = hex.PadLeft(5, '0');
            fields["DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX"].ValueString[recordNumber] = hex;
        }

        /// <summary>
        /// Parses the hex strings produced by DisplayVirtualFields, or typed by the user, back into
        /// the numeric system id and WACN id of the same record.
        /// </summary>
        public void SaveVirtualFields(Types.Iprovider provider, int recordNumber)
        {
            var items = provider.Items[230];
            var fields = items.Fields;

            fields["DSDBM_APCO_TRUNKED_HOME_SYS_ID"].ValueLong[recordNumber] = CommonGlobals.ConvertHexToNumericInteger(fields["DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX"].ValueString[recordNumber]);
            fields["DSDBM_APCO_TRUNKED_HOME_WACN_ID"].ValueLong[recordNumber] = CommonGlobals.ConvertHexToNumericInteger(fields["DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX"].ValueString[recordNumber]);
        }

        /// <summary>
        /// Returns a default value for the named field, chosen by the band stored in record 1 of
        /// item 34. Any field id other than the two handled cases yields 0.
        /// </summary>
        public int GetDefaultValue(Types.Iprovider provider, string uiid)
        {
            Tiers.T8100.ChanBandLimits objBand;

            var objChanBandLimits = Tiers.T8100.mod9000BandLimits.GetBandLimitsByBandEnum(provider.Items[34].Fields["Band"].ValueLong[1]);
            objBand = objChanBandLimits.Clone();

            switch (uiid)
            {
                case "DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI":
                    // The non-short-circuit | evaluates both comparisons, with the same result as
                    // ||. These two band types get a fixed base frequency. Every other band gets
                    // its FreqMin plus 30000000, so a FreqMin of 100000000 would give 130000000.
                    if (objBand.BandType == pcapps_radiobands_t.pas800 | objBand.BandType == pcapps_radiobands_t.pas800ex)
                    {
                        return 851006250;
                    }
                    else
                    {
                        return objBand.FreqMin + 30000000;
                    }
                case "DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET_UI":
                    // The TX offset default is -45 for the same two band types and -1 otherwise.
                    // AddTrunkChannel writes this number into the display field as plain text,
                    // with no unit conversion.
                    if (objBand.BandType == pcapps_radiobands_t.pas800 | objBand.BandType == pcapps_radiobands_t.pas800ex)
                    {
                        return -45;
                    }
                    else
                    {
                        return -1;
                    }
            }

            return 0;
        }

        /// <summary>
        /// Runs after data has been read into the tier's current provider. It checks the
        /// anti-cloning data of every APCO network, then warns and resets trunked records if any
        /// check failed, and then derives display fields for every item-230 record. Last, it
        /// refreshes the control channel lists and loads the channel id view for the current
        /// network.
        /// </summary>
        public void OnPostReadProcessing(Types.Itier tier)
        {
            var currentProvider = tier.CurrentProvider;
            var serialNumberString = currentProvider.SerialNumber.ToString();
            var virtualTrunkedProfileItem = currentProvider.Items[1330];
            var networkItem = currentProvider.Items[200];
            var trunkedItem = currentProvider.Items[230];
            // Ends false only when some APCO network fails the tamper check. With no APCO network,
            // or an empty serial number string, the else branch below sets it true.
            bool antiCloningValid = false;

            int[] matches = null;

            // FindMatchesLong fills matches with the item-200 record numbers whose modulation is
            // APCO. The same array is filled again further down when clearing data.
            if (networkItem.FindMatchesLong("DSDBM_NETWORK_MODULATION_TYPE", (int)dsdbm_modulation_t.ModulationAPCO, ref matches) && !String.IsNullOrEmpty(serialNumberString))
            {
                foreach (var networkRecord in matches)
                {
                    // OnPrewriteProcessing writes this string as the encryption of the
                    // anti-cloning value, then the serial number, then the profile key type, so
                    // the decrypted text is parsed here in that same layout.
                    var dataTamperCheckString = trunkedItem.Fields["DSDBM_DATA_TAMPER_CHECK"].ValueString[networkRecord];

                    var dataTamperCheckDecrypted = tier.Messenger.TEADecryptString(dataTamperCheckString, "", true);

                    int profileType;

                    // The record passes this first step in two cases: the stored string is the
                    // literal "A", or the last character of the decrypted text is a digit equal to
                    // the record's profile key type. For example, decrypted text ending in "2"
                    // passes only when the key type is 2.
                    var hasProfileType = dataTamperCheckString == "A" // "A" is the value if no data check was entered previously (config compatibility workaround)
                        || (Int32.TryParse(dataTamperCheckDecrypted.Substring(dataTamperCheckDecrypted.Length - 1, 1), out profileType)
                        && profileType == trunkedItem.Fields["DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE"].ValueLong[networkRecord]);

                    if (hasProfileType)
                    {
                        // Mid is 1-based, so this takes the first character of the decrypted text,
                        // the anti-cloning flag written at save time.
                        var clonedString = Microsoft.VisualBasic.Strings.Mid(dataTamperCheckDecrypted, 1, 1);

                        // A flag of "1" requires the serial check and the stored anti-cloning
                        // field to print as "1" before the profile is recorded in item 1330. A
                        // first character other than "1" means no anti-cloning check applies, and
                        // the record counts as valid.
                        if (clonedString == Convert.ToString(1))
                        {
                            // Characters 2 to 9 of the decrypted text are taken as the serial
                            // number, so the comparison can only succeed when the provider serial
                            // number prints as exactly eight characters.
                            var profileSerialNr = dataTamperCheckDecrypted.Substring(1, 8);

                            if (profileSerialNr == serialNumberString)
                            {
                                if (clonedString == trunkedItem.Fields["DSDBM_ANTI_CLONING_ENABLED"].ValueLong[networkRecord].ToString())
                                {
                                    antiCloningValid = true;

                                    // AddRecord returns the new record's number in item 1330. That
                                    // record receives this profile's id, its talkgroup and call
                                    // list ids from item 21, and its site list id, matching what
                                    // OnChangeAntiCloningField adds when anti-cloning is switched
                                    // on.
                                    var protectedTrunkedProfileCount = virtualTrunkedProfileItem.AddRecord();

                                    virtualTrunkedProfileItem.Fields["DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKED_PROFILE_ID"].ValueLong[protectedTrunkedProfileCount] = trunkedItem.Fields["DSDBM_APCO_TRUNKED_PROFILE_ID"].ValueLong[networkRecord];
                                    virtualTrunkedProfileItem.Fields["DSDBM_APCO_VIRTUAL_PROTECTED_TALKGROUP_LIST_ID"].ValueLong[protectedTrunkedProfileCount] = currentProvider.Items[21].Fields["DSDBM_NETWORK_TALKGROUP_SET_ID"].ValueLong[networkRecord];
                                    virtualTrunkedProfileItem.Fields["DSDBM_APCO_VIRTUAL_PROTECTED_CALL_LIST_ID"].ValueLong[protectedTrunkedProfileCount] = currentProvider.Items[21].Fields["DSDBM_NETWORK_CALLID_SET_ID"].ValueLong[networkRecord];
                                    virtualTrunkedProfileItem.Fields["DSDBM_APCO_VIRTUAL_PROTECTED_SITE_LIST_ID"].ValueLong[protectedTrunkedProfileCount] = trunkedItem.Fields["DSDBM_APCO_TRUNKED_SITE_LIST_ID"].ValueLong[networkRecord];
                                }
                                else
                                {
                                    antiCloningValid = false;
                                }
                            }
                            else
                            {
                                antiCloningValid = false;
                            }
                        }
                        else
                        {
                            antiCloningValid = true;
                        }
                    }
                    else
                    {
                        antiCloningValid = false;
                    }

                    // The first failing APCO network stops the loop. Any item-1330 records already
                    // added for earlier networks in this pass stay in place.
                    if (!antiCloningValid)
                    {
                        break;
                    }
                }
            }
            else
            {
                // Without any APCO network there is nothing to check, so the data counts as valid.
                antiCloningValid = true;
            }

            // Clear all of the data if anti-cloning information is invalid or corrupt
            {
                var w = tier.CurrentProvider;

                // On failure every APCO network is reset, not only the failing one. Its records in
                // items 231, 230 and, when present, 229 are removed by profile id and replaced
                // with one new record that carries only that id.
                if (!antiCloningValid)
                {
                    // The warning is shown before any data is changed.
                    var message = TerminalSupportSoftwareResources.Properties.Resources.AnticloningInformationIsNotValidOrCorrupttheLoadedDataShallNotBehaveAsExpected;
                    tier.Messenger.MsgBox(message, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);

                    int rIdx, nIdx;
                    if (w.Items[200].FindMatchesLong("DSDBM_NETWORK_MODULATION_TYPE", (int)dsdbm_modulation_t.ModulationAPCO, ref matches))
                    {
                        foreach (var networkIdx in matches)
                        {
                            // nIdx is the network's tracker id from item 21, the value stored as
                            // profile id in the trunked items.
                            nIdx = w.Items[21].Fields["NetworkIdTracker"].ValueLong[networkIdx];
                            w.Items[231].EmptyItemByFilterLong("DSDBM_CHANNEL_PROFILE_ID", nIdx, true);
                            rIdx = w.Items[231].AddRecord();
                            w.Items[231].Fields["DSDBM_CHANNEL_PROFILE_ID"].ValueLong[rIdx] = nIdx;

                            w.Items[230].EmptyItemByFilterLong("DSDBM_APCO_TRUNKED_PROFILE_ID", nIdx, true);
                            rIdx = w.Items[230].AddRecord();
                            w.Items[230].Fields["DSDBM_APCO_TRUNKED_PROFILE_ID"].ValueLong[rIdx] = nIdx;

                            if (w.Items.Exists(229))
                            {
                                w.Items[229].EmptyItemByFilterLong("DSDBM_APCO_TRUNKED_PHASE2_PROFILE_ID", nIdx, true);
                                rIdx = w.Items[229].AddRecord();
                                w.Items[229].Fields["DSDBM_APCO_TRUNKED_PHASE2_PROFILE_ID"].ValueLong[rIdx] = nIdx;
                            }
                        }

                        // Sorting by profile id after the loop places each freshly added record
                        // among the remaining ones. Item 229 is sorted only when it exists, as in
                        // the loop.
                        w.Items[230].SortValuesByField(new string[] { "DSDBM_APCO_TRUNKED_PROFILE_ID" });

                        if (w.Items.Exists(229))
                        {
                            w.Items[229].SortValuesByField(new string[] { "DSDBM_APCO_TRUNKED_PHASE2_PROFILE_ID" });
                        }

                        w.Items[231].SortValuesByField(new string[] { "DSDBM_CHANNEL_PROFILE_ID" });
                    }
                }
            }

            // Converts stored values of every item-230 record into its virtual display fields.
            // OnPrewriteProcessing performs the reverse conversions before writing.
            for (int i = 1; i <= currentProvider.Items[230].RecordCount; i++)
            {
                if (currentProvider.Items[230].Fields["DSDBM_APCO_TRUNKED_DYNAMIC_REGROUPING_ENABLE"].ValueLong[i] == (int)dsdbm_enable_t.Enable)
                {
                    // The stored regrouping channel is a zero-based index, so adding 1 gives the
                    // record number in item 1123. For example, a stored 4 reads the zone and
                    // channel number from record 5. OnPrewriteProcessing stores the FindMatch
                    // result minus 1 to match.
                    var temp = currentProvider.Items[230].Fields["DSDBM_APCO_TRUNKED_DYN_REGROUPING_CHANNEL"].ValueLong[i] + 1;

                    currentProvider.Items[230].Fields["DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE"].ValueString[i] = currentProvider.Items[1123].Fields["ZoneId"].ValueLong[temp].ToString();
                    currentProvider.Items[230].Fields["DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL"].ValueString[i] = currentProvider.Items[1123].Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].ValueLong[temp].ToString();
                }

                var announcementGroup = currentProvider.Items[230].Fields["DSDBM_APCO_TRUNKED_ANNOUNCEMENT_GROUP_ID"].ValueLong[i];
                // The announcement group id is shown as hex padded to four digits, except that 0
                // is shown as an empty string. OnPrewriteProcessing turns an empty string back
                // into 0.
                currentProvider.Items[230].Fields["DSDBM_APCO_TRUNKED_ANNOUNCEMENT_GROUP_ID_HEX"].ValueString[i] = CommonGlobals.ConvertNumericToHex((int)announcementGroup, true).PadLeft(4, '0');

                if (announcementGroup == 0)
                {
                    currentProvider.Items[230].Fields["DSDBM_APCO_TRUNKED_ANNOUNCEMENT_GROUP_ID_HEX"].ValueString[i] = "";
                }
            }

            // The control channel lists get their own post-read step. OnPrewriteProcessing calls
            // the matching OnPreWrite.
            TierSupport.gobjLocalTier.ControlChannelLists.OnPostRead(tier);

            // The current network number in record 1 selects a record whose NetworkId is the
            // profile id used to load that network's channel id entries into item 1331.
            var currentNetworkRecord = currentProvider.get_Field("CurrentNetworkNr").get_ValueLong(1);
            var currentNetworkId = currentProvider.get_Field("NetworkId").get_ValueLong(currentNetworkRecord);

            GetVirtualTrunkedChannelIDListView(tier, currentNetworkId);
        }

        /// <summary>
        /// Reloads the editable channel id copy in item 1331 for the newly selected profile. The
        /// argument is a record number, and that record's NetworkId is used as the profile id.
        /// </summary>
        public void OnChangeChannelProfile(Types.Itier tier, int newProfileRecordNumber)
        {
            var networkId = tier.CurrentProvider.get_Field("NetworkId").get_ValueLong(newProfileRecordNumber);
            GetVirtualTrunkedChannelIDListView(tier, networkId);
        }

        /// <summary>
        /// Validates an entered TX offset and returns false at the first failing rule, after
        /// showing a message. The value must be numeric, non-zero, between -70 and 70, and convert
        /// to a whole multiple of 6250 Hz. If the conversion yields 500000 Hz, the remainder is 0
        /// and the value is accepted; 510000 Hz leaves 3750 and is refused.
        /// </summary>
        public Boolean OnChangeChannelOffset(Types.Itier tier, object newValue)
        {
            if (!CommonGlobals.IsNumeric(newValue))
            {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.OffsetMustBeANumericValue, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                return false;
            }

            if (Convert.ToDouble(newValue) == 0)
            {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ValueOf0IsNotAllowedForOffset, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                return false;
            }

            // The & evaluates both comparisons, which together require -70 <= value <= 70. The
            // bounds -70 and 70 themselves are allowed.
            if (!(-70 <= (Convert.ToDouble(newValue)) & (Convert.ToDouble(newValue) <= 70)))
            {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.OffsetCanHaveAValueBetween_Tk0_And_Tk1_Mhz, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, ((short)(-70)).ToString(), ((short)(70)).ToString());
                return false;
            }

            // The multiple check shows its message with the Information style, but a value that
            // fails it still returns false.
            var isSameOrPositive = CommonGlobals.ConvertMHzToHz(Convert.ToString(newValue)) % 6250 == 0;
            if (!isSameOrPositive)
            {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheOffsetValueMustBeAMultipleOf625Khz, Microsoft.VisualBasic.MsgBoxStyle.Information);
            }

            return isSameOrPositive;
        }

        /// <summary>
        /// Removes a channel profile's trunked data. Channel id entries with the profile id go from
        /// both the editing copy (item 1331) and the stored list (item 231). The item-230 record,
        /// and the item-229 record if that item exists, go by record number. Both arguments are
        /// used as given, so they must refer to the same profile. Always returns true.
        /// </summary>
        public Boolean OnDeleteChannelProfile(Types.Itier tier, int recordNumber, int profileId)
        {
            var provider = tier.CurrentProvider;

            provider.Items[1331].EmptyItemByFilterLong("DSDBM_CHANNEL_PROFILE_ID", profileId, true);
            provider.Items[231].EmptyItemByFilterLong("DSDBM_CHANNEL_PROFILE_ID", profileId, true);
            provider.Items[230].DeleteRecord(recordNumber);
            if (provider.Items.Exists(229))
            {
                provider.Items[229].DeleteRecord(recordNumber);
            }
            
            return true;
        }

        /// <summary>
        /// Prepares trunked data for writing. For each item-200 record it re-encrypts the tamper
        /// check string, turns edited hex and display fields back into stored numbers, and sets the
        /// KMF profile fields. It then hands the control channel lists their pre-write step,
        /// reversing the conversions in OnPostReadProcessing.
        /// </summary>
        public void OnPrewriteProcessing(Types.Itier tier)
        {
            string loadRange = "";
            int recordNumber = 0;
            string zoneId = "";
            string channel = "";
            int zoneChanIdx = 0;
            string serialNumberString = "";

            var currentProvider = tier.CurrentProvider;
            var networkItem = currentProvider.Items[200];
            var trunkedItem = currentProvider.Items[230];

            serialNumberString = currentProvider.SerialNumber.ToString();

            for (recordNumber = 1; recordNumber <= networkItem.RecordCount; recordNumber++)
            {
                if (networkItem.Fields["DSDBM_NETWORK_MODULATION_TYPE"].ValueLong[recordNumber] == (int)dsdbm_modulation_t.ModulationAPCO)
                {
                    // Convert.ToString of the stored long gives the flag text that
                    // OnPostReadProcessing reads back as the first decrypted character. A stored 1
                    // becomes "1".
                    string antiCloning = Convert.ToString(trunkedItem.Fields["DSDBM_ANTI_CLONING_ENABLED"].ValueLong[recordNumber]);

                    {
                        // The plain text is the flag, the serial number and the key type joined
                        // with no separators. For flag 1, serial 12345678 and key type 2 it is
                        // "1123456782". OnPostReadProcessing depends on this exact order and on
                        // the serial number filling eight characters.
                        string dataTamper = antiCloning
                            + serialNumberString
                            + trunkedItem.Fields["DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE"].ValueLong[recordNumber];
                        
                        trunkedItem.Fields["DSDBM_DATA_TAMPER_CHECK"].ValueString[recordNumber] = tier.Messenger.TEAEncryptString(dataTamper, "", true);
                    }

                    loadRange = trunkedItem.Fields["DSDBM_APCO_TRUNKED_ANNOUNCEMENT_GROUP_ID_HEX"].ValueString[recordNumber];
                    // An empty hex field, as produced on read for a group id of 0, stores 0.
                    // Otherwise the hex text is parsed.
                    if (String.IsNullOrEmpty(loadRange))
                    {
                        trunkedItem.Fields["DSDBM_APCO_TRUNKED_ANNOUNCEMENT_GROUP_ID"].ValueLong[recordNumber] = 0;
                    }
                    else
                    {
                        trunkedItem.Fields["DSDBM_APCO_TRUNKED_ANNOUNCEMENT_GROUP_ID"].ValueLong[recordNumber] = CommonGlobals.ConvertHexToNumericInteger(loadRange);
                    }

                    zoneId = trunkedItem.Fields["DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE"].ValueString[recordNumber];
                    // An empty zone turns dynamic regrouping off and zeroes the channel index.
                    // With a zone but no channel, neither field is changed here.
                    if (String.IsNullOrEmpty(zoneId))
                    {
                        trunkedItem.Fields["DSDBM_APCO_TRUNKED_DYNAMIC_REGROUPING_ENABLE"].ValueLong[recordNumber] = 0;
                        trunkedItem.Fields["DSDBM_APCO_TRUNKED_DYN_REGROUPING_CHANNEL"].ValueLong[recordNumber] = 0;
                    }
                    else
                    {
                        channel = trunkedItem.Fields["DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL"].ValueString[recordNumber];
                        if (!String.IsNullOrEmpty(channel))
                        {
                            trunkedItem.Fields["DSDBM_APCO_TRUNKED_DYNAMIC_REGROUPING_ENABLE"].ValueLong[recordNumber] = (int)dsdbm_enable_t.Enable;
                            var i = tier.CurrentProvider.Items[(int)dsdbm_items_user.Channels];
                            // FindMatch returns the record number of the channel with this zone id
                            // and channel number. One less is stored, giving the zero-based index
                            // that OnPostReadProcessing adds 1 back to.
                            zoneChanIdx = i.FindMatch(new string[2] { "ZoneId", "DSDBM_CHANNEL_CHANNEL_NUMBER" }, new object[2] { Convert.ToInt32(zoneId), Convert.ToInt32(channel) });
                            trunkedItem.Fields["DSDBM_APCO_TRUNKED_DYN_REGROUPING_CHANNEL"].ValueLong[recordNumber] = zoneChanIdx - 1;
                        }
                    }

                    // An invalid IP address ends the whole method after ValidateIPAddress has
                    // shown its message. Later records are not processed, and the control channel
                    // lists' OnPreWrite is not called.
                    var ipValid = ValidateIPAddress(tier, recordNumber);
                    if (!ipValid)
                    {
                        return;
                    }
                }
                else
                {
                    //Not a trunked network so disable dynamic regrouping
                    trunkedItem.Fields["DSDBM_APCO_TRUNKED_DYNAMIC_REGROUPING_ENABLE"].ValueLong[recordNumber] = (int)dsdbm_enable_t.Disable;
                    trunkedItem.Fields["DSDBM_APCO_TRUNKED_DYN_REGROUPING_CHANNEL"].ValueLong[recordNumber] = 0;
                }

                // The virtual KMF field holds a profile id as text. An empty field means no KMF
                // profile, so the stored index becomes 0 and OTAR is disabled.
                string serialNumber = networkItem.Fields["DSDBM_VIRTUAL_KMF_PROFILE_ID"].ValueString[recordNumber];
                if (String.IsNullOrEmpty(serialNumber))
                {
                    networkItem.Fields["DSDBM_NETWORK_APCO_KMF_PROFILE_ID"].ValueLong[recordNumber] = 0;
                    networkItem.Fields["DSDBM_NETWORK_APCO_OTAR_ENABLE"].ValueLong[recordNumber] = (int)dsdbm_enable_t.Disable;
                }
                else
                {
                    // FindLong returns the item-233 record holding that profile id, and one less
                    // is stored; GetKMFProfileID adds the 1 back. For example, id "7" found in
                    // record 3 stores 2, and record 3 is read again for display.
                    var serial = currentProvider.Items[233].Fields["DSDBM_APCO_KMF_PROFILE_ID"].FindLong(Convert.ToInt32(serialNumber));

                    networkItem.Fields["DSDBM_NETWORK_APCO_KMF_PROFILE_ID"].ValueLong[recordNumber] = (serial - 1);
                    networkItem.Fields["DSDBM_NETWORK_APCO_OTAR_ENABLE"].ValueLong[recordNumber] = (int)dsdbm_enable_t.Enable;
                }
            }

            // Write the appropriate data back to the control channel list from the cache
            TierSupport.gobjLocalTier.ControlChannelLists.OnPreWrite(tier.CurrentProvider);
        }

        /// <summary>
        /// Checks a numeric entry against a maximum and a step, naming the field by its label in
        /// any message; there is no minimum check. Fix truncates toward zero. With step 2.5, the
        /// value 12.5 gives Fix(5) = 5 and remainder 0, so it is accepted. The value 13 gives
        /// Fix(5.2) = 5 and remainder 0.5, so it is rejected. The double remainder must be exactly
        /// 0.
        /// </summary>
        public Boolean ValidateFieldForStepSize(Types.Itier objTier, double value, string strUIID, double dblMax, double dblStep)
        {
            string strMsg = objTier.Messenger.GetFieldLabel(strUIID);

            if (value > dblMax)
            {
                objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.MaximumAllowedValueFor_Tk0_Is_Tk1_, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, strMsg, dblMax.ToString());
                return false;
            }

            if ((value - dblStep * Microsoft.VisualBasic.Conversion.Fix(value / dblStep)) != 0)
            {
                objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.Tk0_MustHaveValuesInStepOf_Tk1_, Microsoft.VisualBasic.MsgBoxStyle.Exclamation, strMsg, dblStep.ToString());
                return false;
            }

            return true;
        }
        
        /// <summary>
        /// Validates the current network's trunked page and, if everything passes, commits it. A
        /// patch encryption mode other than 0 needs its key label, and the IP address must be
        /// valid. The dynamic regroup zone and channel are then copied to profiles of the same
        /// system, and the item-1331 edits are written back to item 231.
        /// </summary>
        public Boolean ValidateForm(Types.Itier objTier)
        {
            // This record number comes from the provider-level CURRENTNETWORKNR field. The IP
            // check below takes its record number from item 1107. Both are read from record 1.
            int lngRecordNr = (int)objTier.CurrentProvider.get_Field("CURRENTNETWORKNR").get_ValueLong(1);
            var objTrunked = objTier.CurrentProvider.Items[230];

            if (objTrunked.Fields["DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE"].get_ValueLong(lngRecordNr) != 0 & String.IsNullOrEmpty(objTrunked.Fields["DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL"].get_ValueString(lngRecordNr)))
            {
                objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.EncryptionKeyNotSetForPatchKey, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                return false;
            }

            if (objTrunked.Fields["DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODE"].get_ValueLong(lngRecordNr) != 0 & String.IsNullOrEmpty(objTrunked.Fields["DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL"].get_ValueString(lngRecordNr)))
            {
                objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.EncryptionKeyNotSetForPatchKey, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                return false;
            }

            // Validate IP Address
            lngRecordNr = (int)objTier.CurrentProvider.Items[1107].Fields["CurrentNetworkNr"].ValueLong[1];
            var lngNewProfileId = (int)objTier.CurrentProvider.get_Field("NetworkId").get_ValueLong(lngRecordNr);

            var ipValid = ValidateIPAddress(objTier, lngRecordNr);
            if (!ipValid)
            {
                return false;
            }

            // Runs only after all checks pass, so a rejected form neither spreads its zone and
            // channel to other profiles nor touches item 231. The return value is always true and
            // is ignored here.
            UpdateDynamicRegroupZoneChannelForMatchingSystems(objTier.CurrentProvider, lngRecordNr);
            
            // Copy the temp table back to the real one ..
            CopyTrunkedChannelIDListToRaw(objTier, lngNewProfileId);

            return true;
        }
        
        /// <summary>
        /// When a profile moves to another system id/WACN pair, it takes the dynamic regroup zone
        /// and channel of any other profile already on the new pair; with no such profile, both
        /// reset to their defaults. If the old zone and channel named a channel owned by this
        /// profile, the other profiles on the old pair are reset to defaults too.
        /// </summary>
        public void OnChangeSystemIdOrWacn(Types.Itier tier, string newSystemId, string newWacn,
            string oldSystemId, string oldWacn, int recordNr)
        {
            var trunkedItem = tier.CurrentProvider.Items[(int)dsdbm_items_user.TrunkedSetup];
            // The old zone and channel are read before the code below overwrites them, because the
            // ownership check at the end needs the old values.
            var oldZoneId = trunkedItem.Fields["DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE"].ValueString[recordNr];
            var oldChannel = trunkedItem.Fields["DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL"].ValueString[recordNr];

            // Take the zone & channel from another record with the new system id / wacn
            var matchesNewSystemIdAndWacn = trunkedItem.FindMatches(
                new[] { "DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX", "DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX" },
                new[] { newSystemId, newWacn })
                .Where(r => r != recordNr);
            // Count() runs the deferred query and First() runs it again, taking the first record
            // in the order FindMatches returned.
            if (matchesNewSystemIdAndWacn.Count() > 0)
            {
                var otherRecordNr = matchesNewSystemIdAndWacn.First();
                trunkedItem.Fields["DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE"].ValueString[recordNr] = trunkedItem.Fields["DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE"].ValueString[otherRecordNr];
                trunkedItem.Fields["DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL"].ValueString[recordNr] = trunkedItem.Fields["DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL"].ValueString[otherRecordNr];
            }
            else
            {
                trunkedItem.Fields["DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE"].ResetToDefault(recordNr);
                trunkedItem.Fields["DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL"].ResetToDefault(recordNr);
            }

            // This query is deferred and runs only in the foreach. It filters on system id and
            // WACN, which the resets do not change, so its result is unaffected by them.
            var matchesOldSystemIdAndWacn = trunkedItem.FindMatches(
                new[] { "DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX", "DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX" },
                new[] { oldSystemId, oldWacn })
                .Where(r => r != recordNr);

            var clear = DynamicRegroupChannelInProfile(tier, recordNr, oldZoneId, oldChannel);
            if (clear)
            {
                // The old zone & channel belong to this profile so clear them for the profiles of the old system
                foreach (var r in matchesOldSystemIdAndWacn)
                {
                    trunkedItem.Fields["DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE"].ResetToDefault(r);
                    trunkedItem.Fields["DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL"].ResetToDefault(r);
                }
            }
        }

        /// <summary>
        /// Tells whether a zone/channel pair names a channel owned by the profile at
        /// profileRecordNumber. The channel found by zone id and channel number in the master
        /// channel item must carry that profile's NetworkIDTracker as its ChannelNetworkIdUI. Blank
        /// inputs, or a pair with no matching channel, return false. Convert.ToInt32 needs both
        /// strings to be numeric.
        /// </summary>
        private bool DynamicRegroupChannelInProfile(Types.Itier tier, int profileRecordNumber, string zone, string channel)
        {
            if (string.IsNullOrWhiteSpace(zone) || string.IsNullOrWhiteSpace(channel))
            {
                return false;
            }

            var channels = tier.CurrentProvider.Items[(int)dsdbm_items_master.Channels];
            var index = channels.FindMatch(
                new[] { "ZoneId", "DSDBM_CHANNEL_CHANNEL_NUMBER" },
                new object[] { Convert.ToInt32(zone), Convert.ToInt32(channel) });

            if (index == -1)
            {
                // Zone chan can't be found
                return false;
            }

            var provider = tier.CurrentProvider;
            var id = provider.Items[(int)dsdbm_items_user.Network].Fields["NetworkIDTracker"].ValueLong[profileRecordNumber];
            var zoneChanId = provider.Items[(int)dsdbm_items_master.Channels].Fields["ChannelNetworkIdUI"].ValueLong[index];

            return zoneChanId == id;
        }

        /// <summary>
        /// Tells whether the channel at recordNumber in the user channel item is the dynamic
        /// regroup target of its own profile. Zone id and channel number are compared as strings
        /// with the profile's virtual fields, so "5" matches only "5", not "05".
        /// </summary>
        public virtual bool IsDynamicRegroupChannel(Types.Iprovider provider, int recordNumber)
        {
            var channelItem = provider.Items[(int)dsdbm_items_user.Channels];
            var trunkedItem = provider.Items[(int)dsdbm_items_user.TrunkedSetup];

            var zoneId = channelItem.Fields["ZoneId"].ValueLong[recordNumber].ToString();
            var chanlNumber = channelItem.Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].ValueLong[recordNumber].ToString();

            var profileRecordNumber = TierSupport.gobjLocalTier.Channels.GetChannelProfileRecord(provider, recordNumber, dsdbm_items_main.Channels);

            return trunkedItem.Fields["DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE"].ValueString[profileRecordNumber] == zoneId
                && trunkedItem.Fields["DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL"].ValueString[profileRecordNumber] == chanlNumber;
        }

        /// <summary>
        /// Copies the zone and channel of RecordNr to every other item-230 record with the same
        /// system id and WACN hex strings, so all profiles of one system share one dynamic regroup
        /// target. When FindMatches finds nothing, nothing changes. Always returns true.
        /// </summary>
        private Boolean UpdateDynamicRegroupZoneChannelForMatchingSystems(Types.Iprovider provider, int RecordNr)
        {
            int[] matches = null;
            var trunkedItem = provider.Items[(int)dsdbm_items_user.TrunkedSetup];
            var systemId = trunkedItem.Fields["DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX"].ValueString[RecordNr];
            var wacn = trunkedItem.Fields["DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX"].ValueString[RecordNr];
            var zone = trunkedItem.Fields["DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE"].ValueString[RecordNr];
            var channel = trunkedItem.Fields["DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL"].ValueString[RecordNr];

            if (trunkedItem.FindMatches(new[] { "DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX", "DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX" },
                new[] { systemId, wacn }, ref matches))
            {
                for (int i = 0; i <= matches.Length - 1; i++)
                {
                    if (matches[i] != RecordNr)
                    {
                        trunkedItem.Fields["DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE"].ValueString[matches[i]] = zone;
                        trunkedItem.Fields["DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL"].ValueString[matches[i]] = channel;
                    }
                }
            }

            return true;
        }

        /// <summary>
        /// Fills in the last existing record of item 1331 as a new channel id entry; it does not
        /// add a record itself. The entry gets the current network's profile id, the identifier
        /// from GetNextAvailableId, the label "CID " plus that id, and the band defaults from
        /// GetDefaultValue. The base frequency is converted from Hz, while the TX offset is written
        /// as its plain number. Always returns true.
        /// </summary>
        public bool AddTrunkChannel(Types.Iprovider objProvider)
        {
            var objItem = objProvider.Items[1331];
            var lngRecordNr = (int)objItem.RecordCount;

            int recordNr = (int)objProvider.Items[1107].Fields["CurrentNetworkNr"].ValueLong[1];
            int networkId = (int)objProvider.get_Field("NetworkId").get_ValueLong(recordNr);
            objItem.Fields["DSDBM_CHANNEL_PROFILE_ID"].ValueLong[lngRecordNr] = networkId;

            int newId = (int)objItem.Fields["DSDBM_APCO_TRUNKED_CHANNEL_IDENTIFIER"].GetNextAvailableId(lngRecordNr);
            objItem.Fields["DSDBM_APCO_TRUNKED_CHANNEL_IDENTIFIER"].ValueLong[lngRecordNr] = newId;

            objItem.Fields["DSDBM_APCO_TRUNKED_CHANNEL_LABEL"].ValueString[lngRecordNr] = "CID " + newId;

            objItem.Fields["DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI"].ValueString[lngRecordNr] = CommonGlobals.ConvertHzToMHz(GetDefaultValue(objProvider, "DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI").ToString());
            objItem.Fields["DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET_UI"].ValueString[lngRecordNr] = GetDefaultValue(objProvider, "DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET_UI").ToString();

            return true;
        }
        
        /// <summary>
        /// Replaces the whole content of item 1331 with copies of the item-231 records whose
        /// profile id is lngProfileId, then refreshes the grid shown for that field id. Edits are
        /// made on this copy and reach item 231 only through CopyTrunkedChannelIDListToRaw.
        /// </summary>
        public void GetVirtualTrunkedChannelIDListView(Types.Itier objTier, int lngProfileId)
        {
            var fromItem = objTier.CurrentProvider.Items[231];
            var toItem = objTier.CurrentProvider.Items[1331];

            toItem.EmptyItem(true);

            fromItem.CopyToItemByFilterLong(toItem, "DSDBM_CHANNEL_PROFILE_ID", lngProfileId);

            objTier.Messenger.RefreshGridByUIID("DSDBM_APCO_TRUNKED_CHANNEL_LABEL");
        }

        /// <summary>
        /// Writes the edited copy back. The profile id is read from record 1 of item 1331 and all
        /// item-231 records with that id are removed. The copy is then appended to item 231, and
        /// item 1331 is emptied and reloaded for lngNewProfileId. For example, after editing
        /// profile 3 with 5 passed in, item 231 holds 3's new entries and item 1331 holds 5's.
        /// </summary>
        private void CopyTrunkedChannelIDListToRaw(Types.Itier objTier, int lngNewProfileId)
        {
            var objMainTable = objTier.CurrentProvider.Items[231];
            var objTempTable = objTier.CurrentProvider.Items[1331];

            // Only record 1 is read, so every record in the copy is taken to share its profile id,
            // as GetVirtualTrunkedChannelIDListView and AddTrunkChannel set it.
            var lngTemp = objTempTable.Fields["DSDBM_CHANNEL_PROFILE_ID"].ValueLong[1];

            objMainTable.EmptyItemByFilterLong("DSDBM_CHANNEL_PROFILE_ID", lngTemp, false);

            objTempTable.CopyToItem(objMainTable);
            objTempTable.EmptyItem(true);

            objMainTable.CopyToItemByFilterLong(objTempTable, "DSDBM_CHANNEL_PROFILE_ID", lngNewProfileId);
        }

        /// <summary>
        /// Checks that a matching trunking key is connected. With checkForCloning, every APCO
        /// network with anti-cloning enabled is checked in turn, and the first failure returns
        /// false. Otherwise one record is checked: networkToValidate, or the current network when
        /// that is 0.
        /// </summary>
        public virtual Boolean ValidateForTrunkingKey(Types.Itier tier, Boolean checkForCloning = false, int networkToValidate = 0)
        {
            String systemId = String.Empty;
            Boolean result = false;
            int recordNumber = 0;
            String trunkingKeyWacnOrNAC = String.Empty;

            if (checkForCloning)
            {
                for (recordNumber = 1; recordNumber <= tier.CurrentProvider.Items[(int)dsdbm_items_user.Network].RecordCount; recordNumber++)
                {
                    if ((tier.CurrentProvider.Items[(int)dsdbm_items_user.Networks].Fields["DSDBM_NETWORK_MODULATION_TYPE"].ValueLong[recordNumber] == (int)dsdbm_modulation_t.ModulationAPCO)
                        & (tier.CurrentProvider.Items[(int)dsdbm_items_user.TrunkedSetup].Fields["DSDBM_ANTI_CLONING_ENABLED"].ValueLong[recordNumber] == (int)dsdbm_enable_t.Enable))
                    {
                        systemId = tier.CurrentProvider.Items[(int)dsdbm_items_user.TrunkedSetup].Fields["DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX"].ValueString[recordNumber];
                        trunkingKeyWacnOrNAC = tier.CurrentProvider.Items[(int)dsdbm_items_user.TrunkedSetup].Fields["DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX"].ValueString[recordNumber];

                        // A record with an empty system id skips the key check, so result keeps
                        // the value left by the previous protected record. Such a record fails
                        // only if no earlier protected record passed.
                        if (!String.IsNullOrEmpty(systemId))
                        {
                            result = tier.Messenger.IsValidTrunkingKeyConnected(systemId, trunkingKeyWacnOrNAC);
                        }

                        if (!result)
                        {
                            return false;
                        }
                    }
                }

                // Reached when no protected record failed, including when there are none.
                result = true;
            }
            else
            {
                int recordNr = networkToValidate == 0 ? ((int)tier.CurrentProvider.get_Field("CurrentNetworkNr").get_ValueLong(1)) : networkToValidate;

                systemId = tier.CurrentProvider.Items[(int)dsdbm_items_user.TrunkedSetup].Fields["DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX"].ValueString[recordNr];
                trunkingKeyWacnOrNAC = tier.CurrentProvider.Items[(int)dsdbm_items_user.TrunkedSetup].Fields["DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX"].ValueString[recordNr];

                // A profile with both hex fields empty has no system assigned, so it passes
                // without asking the messenger.
                result = String.IsNullOrEmpty(systemId) && String.IsNullOrEmpty(trunkingKeyWacnOrNAC);

                if (!result)
                {
                    // Profiles whose key type is KeyEncrypted ask for a key of that type. All
                    // other key types use the overload without a type.
                    if (tier.CurrentProvider.Items[(int)dsdbm_items_user.TrunkedSetup].Fields["DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE"].ValueLong[recordNr] == (int)dsdbm_trunkingKey_t.KeyEncrypted)
                    {
                        result = tier.Messenger.IsValidTrunkingKeyConnected(systemId, trunkingKeyWacnOrNAC, (int)dsdbm_trunkingKey_t.KeyEncrypted);
                    }
                    else
                    {
                        result = tier.Messenger.IsValidTrunkingKeyConnected(systemId, trunkingKeyWacnOrNAC);
                    }
                }
            }

            return result;
        }

        /// <summary>
        /// Runs the anti-cloning key check only when some item-200 record has APCO modulation. A
        /// FindLong result of 0 or less is taken as none, and the method returns true.
        /// </summary>
        public Boolean ValidateForAntiCloning(Types.Itier objTier)
        {
            if (objTier.CurrentProvider.Items[200].Fields["DSDBM_NETWORK_MODULATION_TYPE"].FindLong((int)dsdbm_modulation_t.ModulationAPCO) <= 0)
            {
                return true;
            }
            return ValidateForTrunkingKey(objTier, true);
        }

        /// <summary>
        /// Walks every item-230 record and replaces a home system id of 4095 with 4094. Every other
        /// value is left as it is.
        /// </summary>
        public void SystemIDBackCompat254to253(Types.Iprovider objDestProvider)
        {
            var objDSDBM_APCO_TRUNKED_SETUP_Fields = objDestProvider.Items[230].Fields;

            for (int recordNr = 1; recordNr <= objDestProvider.Items[230].RecordCount; recordNr++)
            {
                if (objDSDBM_APCO_TRUNKED_SETUP_Fields["DSDBM_APCO_TRUNKED_HOME_SYS_ID"].ValueLong[recordNr] == 4095)
                {
                    objDSDBM_APCO_TRUNKED_SETUP_Fields["DSDBM_APCO_TRUNKED_HOME_SYS_ID"].ValueLong[recordNr] = 4094; // 0xFFE
                }
            }
        }

        // Displays the KMF profile id assigned to the network record
        public void GetKMFProfileID(Types.Itier objTier, int lngRecordNr)
        {
            // The stored value is a zero-based index into item 233, set by OnPrewriteProcessing.
            // The profile id shown is read from record index + 1.
            int lngIndex = 0;
            var objDSDBM_NETWORK_APCO_Fields = objTier.CurrentProvider.Items[(int)dsdbm_items_user.Networks];

            lngIndex = objDSDBM_NETWORK_APCO_Fields.Fields["DSDBM_NETWORK_APCO_KMF_PROFILE_ID"].ValueLong[lngRecordNr];
            
            //No KMF profile assigned
            if (lngIndex == 0 &  objDSDBM_NETWORK_APCO_Fields.Fields["DSDBM_NETWORK_APCO_OTAR_ENABLE"].ValueLong[lngRecordNr] == (int)dsdbm_enable_t.Disable)
            {
                // Index 0 with OTAR disabled is what OnPrewriteProcessing stores for an empty KMF
                // field, so the field is shown empty again. Index 0 with OTAR enabled still shows
                // record 1.
                objDSDBM_NETWORK_APCO_Fields.Fields["DSDBM_VIRTUAL_KMF_PROFILE_ID"].ValueString[lngRecordNr] = "";
                return;
            }

            //Display KMF profile id
            objDSDBM_NETWORK_APCO_Fields.Fields["DSDBM_VIRTUAL_KMF_PROFILE_ID"].ValueString[lngRecordNr] = objTier.CurrentProvider.Items[233].Fields["DSDBM_APCO_KMF_PROFILE_ID"].ValueLong[lngIndex + 1].ToString();
        }

        /// <summary>
        /// Builds the lookup used to choose a dynamic regroup zone: master zones by ZoneId and
        /// ZoneLabel. The filter keeps only zones holding a channel of a trunked profile on the
        /// same system id and WACN as foreignRecordNumber.
        /// </summary>
        public Types.ForeignKeyRelationship GetDynamicZonesRelationship(Types.Iprovider provider, int foreignRecordNumber)
        {
            // The profile id list is built once as an array and captured by the filter, so it
            // reflects the data at the moment the relationship is created.
            var trunkedProfileIdsOfSameSystem = GetTrunkedProfileIdsMatchingSystem(provider, foreignRecordNumber);

            Func<Types.Iprovider, int, bool> filter = (providerParam, recordNumber) =>
            {
                var zoneId = providerParam.Items[(int)dsdbm_items_master.Zones].Fields["ZoneId"].ValueLong[recordNumber];
                return TierSupport.gobjLocalTier.Zones.HasChannelForProfiles(providerParam, zoneId, trunkedProfileIdsOfSameSystem);
            };

            return new Types.ForeignKeyRelationship((int)dsdbm_items_master.Zones, "ZoneId", "ZoneLabel", true, filter);
        }

        /// <summary>
        /// Builds the lookup for the dynamic regroup channel: master channels by channel number and
        /// label. A channel is kept only when its zone id, as text, equals the zone chosen in item
        /// 230 for foreignRecordNumber, and its ChannelNetworkIdUI is one of the same-system
        /// profile ids.
        /// </summary>
        public Types.ForeignKeyRelationship GetDynamicChannelsRelationship(Types.Iprovider provider, int foreignRecordNumber)
        {
            var trunkedProfileIdsOfSameSystem = GetTrunkedProfileIdsMatchingSystem(provider, foreignRecordNumber);

            // The chosen zone is read once here and captured, so each zone change needs a new
            // relationship, as OnDynamicRegroupingZoneChanged builds.
            var zoneId = provider.Items[230].Fields["DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE"].ValueString[foreignRecordNumber];

            Func<Types.Iprovider, int, bool> filter = (providerParam, recordNumber) =>
            {
                var apcoChannels = providerParam.Items[(int)dsdbm_items_master.Channels];
                return apcoChannels.Fields["ZoneId"].ValueLong[recordNumber].ToString() == zoneId
                    && trunkedProfileIdsOfSameSystem.Contains(apcoChannels.Fields["ChannelNetworkIdUI"].ValueLong[recordNumber]);
            };

            return new Types.ForeignKeyRelationship((int)dsdbm_items_master.Channels, "DSDBM_CHANNEL_CHANNEL_NUMBER", "ChannelLabel", true, filter);
        }

        /// <summary>
        /// After the zone changes, sets the channel to the first entry the channel relationship
        /// offers for the new zone. When the zone was cleared, the channel is set to an empty
        /// string. First() needs the relationship to offer at least one channel.
        /// </summary>
        public void OnDynamicRegroupingZoneChanged(Types.Itier tier, string oldZone, int recordNumber)
        {
            var trunkedProfileItem = tier.CurrentProvider.Items[(int)dsdbm_items_user.TrunkedSetup];

            var newZone = trunkedProfileItem.Fields["DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE"].ValueString[recordNumber];
            var newValue = "";
            if (!String.IsNullOrEmpty(newZone))
            {
                //Just set it to the first value in the relationship
                newValue = GetDynamicChannelsRelationship(tier.CurrentProvider, recordNumber).GetItems(tier.CurrentProvider).First().Key.ToString();
                
            }
            
            trunkedProfileItem.Fields["DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL"].ValueString[recordNumber] = newValue;
        }

        public Boolean ValidateIPAddress(Types.Itier objTier, int lngProfileRecNr)
        {
            bool valid = true;
            var errorMessage = String.Empty;
            var objNetworks = objTier.CurrentProvider.Items[(int)dsdbm_items_user.Networks];

            //Check for 0.0.0.0
            if (objNetworks.Fields["DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM1"].ValueLong[lngProfileRecNr] == 0 &&
                objNetworks.Fields["DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM2"].ValueLong[lngProfileRecNr] == 0 &&
                objNetworks.Fields["DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM3"].ValueLong[lngProfileRecNr] == 0 &&
                objNetworks.Fields["DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM4"].ValueLong[lngProfileRecNr] == 0)
            {
                errorMessage = TerminalSupportSoftwareResources.Properties.Resources.IpAddress0000IsInvalid;
                valid = false;
            }
            //Check for 255.255.255.255
            else if (objNetworks.Fields["DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM1"].ValueLong[lngProfileRecNr] == 255 &&
                objNetworks.Fields["DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM2"].ValueLong[lngProfileRecNr] == 255 &&
                objNetworks.Fields["DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM3"].ValueLong[lngProfileRecNr] == 255 &&
                objNetworks.Fields["DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM4"].ValueLong[lngProfileRecNr] == 255)
            {
                errorMessage = TerminalSupportSoftwareResources.Properties.Resources.IpAddress255255255255IsInvalid;
                valid = false;
            }
            //Check for Multicast addresses
            else if (objNetworks.Fields["DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM1"].ValueLong[lngProfileRecNr] >= 224 &&
                objNetworks.Fields["DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM1"].ValueLong[lngProfileRecNr] <= 239)
            {
                errorMessage = TerminalSupportSoftwareResources.Properties.Resources.TheFirstPartOfTheIpAddressShouldNotBeInTheRangeOf224239Inclusive;
                valid = false;
            }

            if (!valid)
            {
                objTier.Messenger.MsgBox(errorMessage, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
            }

            return valid;
        }
        
        /// <summary>
        /// A control channel list id of 0 is taken as no list assigned.
        /// </summary>
        private Boolean ValidateControlChannelListAssigned(Types.Itier tier, int profileRecord)
        {
            if (tier.CurrentProvider.Items[(int)dsdbm_items_user.TrunkedSetup].Fields["DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID"].ValueLong[profileRecord] == 0)
            {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TrunkedProfileIsMissingControlChannelList, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Last check before the data is accepted, returning false at the first failure after its
        /// message. It checks each trunked profile's IP address and control channel list, then
        /// shared lists of anti-cloning profiles, then phone call settings.
        /// </summary>
        public Boolean FinalValidation(Types.Itier tier)
        {
            var items = tier.CurrentProvider.Items;
            var networkItem = items[(int)dsdbm_items_user.Network];
            var networksItem = items[(int)dsdbm_items_user.Networks];
            var apcoTrunked = items[(int)dsdbm_items_user.TrunkedSetup];

            //Validate all Trunked Profiles
            for (int profileRecord = 1; profileRecord <= networksItem.RecordCount; profileRecord++)
            {
                if (IsProfileTrunked(tier.CurrentProvider, profileRecord))
                {
                    // FinalValidateTrunkedProfile joins its checks with &&, so a bad IP address
                    // stops before the control channel list check, and only one message is shown.
                    var validProfile = FinalValidateTrunkedProfile(tier, profileRecord);
                    if (!validProfile)
                    {
                        return false;
                    }
                }
            }

            //Validate protected profiles don't have shared resources
            var protectedRecordNumbers = apcoTrunked.RecordNumbers
                .Where(recordNumber => apcoTrunked.Fields["DSDBM_ANTI_CLONING_ENABLED"].ValueLong[recordNumber] == (int)dsdbm_enable_t.Enable);

            // For each anti-cloning record, talkgroup and call lists are compared with every other
            // non-FM network. The site list is compared only with other APCO networks.
            foreach (var protectedRecord in protectedRecordNumbers)
            {
                if (ValueInUseByOtherP25Profile(networksItem, networkItem, "DSDBM_NETWORK_TALKGROUP_SET_ID", protectedRecord))
                {
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.OneOfTheProtectedP25TrunkingProfilesIsAssignedASharedTalkgroupList,
                        Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                    return false;
                }

                if (ValueInUseByOtherP25Profile(networksItem, networkItem, "DSDBM_NETWORK_CALLID_SET_ID", protectedRecord))
                {
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.OneOfTheProtectedP25TrunkingProfilesIsAssignedASharedCallList,
                        Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                    return false;
                }

                if (ValueInUseByOtherP25TrunkedProfile(networksItem, apcoTrunked, "DSDBM_APCO_TRUNKED_SITE_LIST_ID", protectedRecord))
                {
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.OneOfTheProtectedP25TrunkingProfilesIsAssignedASharedSiteList,
                        Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                    return false;
                }
            }
            
            // Record 1 of head partition item 83 holds the quick-access and LSK menu settings
            // checked below.
            var headItem = tier.CurrentProvider.HeadPartition.Items[83];

            // Phone call may be reached from keys, the head menu, the quick-access menu or the LSK
            // menu only while at least one trunked profile has phone call enabled.
            if (!IsTrunkedPhoneCallEnabled(tier))
            {
                // Check if keys are set to trunked or phone call
                // And if menus are set to trunked or phone call
                if (TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToConventionalOrP25Key(tier.CurrentProvider, pcapps_functionKey_t.PS_FIN_PHONE)
                    || TierSupport.gobjLocalTier.Menu.IsMenuActionEnabled(tier.CurrentProvider, dsdbm_items_head.HeadMenu, 1, uichwm_menuActionId_t.UICHWM_MAID_TRUNKED, uichwm_menuActionId_t.UICHWM_MAID_PHONE)
                    || headItem.Fields["DSDBM_CONV_QUICK_ACCESS_MENU"].ValueLong[1] == (int)dsdbm_conv_keypadMenu_t.ConvQamPhoneCall
                    || headItem.Fields["DSDBM_CONV_LSK_ACCESS_MENU"].ValueLong[1] == (int)dsdbm_conv_lskMenu_t.ConvLmPhoneCall)
                {
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheMenuAndFunctionKeysCannotBeSetToPhoneCallUnlessOneTrunkedNetworkHasPhoneCallSet,
                        Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                    return false;
                }
            }
            
            return true;
        }

        /// <summary>
        /// Returns true as soon as a trunked profile has its phone call field at any value other
        /// than Disable. Returns false when there is no such profile.
        /// </summary>
        public virtual Boolean IsTrunkedPhoneCallEnabled(Types.Itier tier)
        {
            var networkItem = tier.CurrentProvider.Items[(int)dsdbm_items_user.Networks];

            for (int networkRecord = 1; networkRecord <= networkItem.RecordCount; networkRecord++)
            {
                if (IsProfileTrunked(tier.CurrentProvider, networkRecord))
                {
                    if (networkItem.Fields["DSDBM_NETWORK_APCO_PHONE_CALL"].ValueLong[networkRecord] != (int)dsdbm_enable_t.Disable)
                    {
                        return true;
                    }
                }
            }

            return false;
        }
        
        private bool FinalValidateTrunkedProfile(Types.Itier tier, int profileRecord)
        {
            return ValidateIPAddress(tier, profileRecord) && ValidateControlChannelListAssigned(tier, profileRecord);
        }

        /// <summary>
        /// Keeps item 1330 in step with a profile's anti-cloning setting. Disabling removes the
        /// profile's record there and always succeeds. Enabling first refuses, with a message, a
        /// profile whose talkgroup, call or site list is used by another profile. It then adds a
        /// record with the profile id and the three list ids.
        /// </summary>
        public bool OnChangeAntiCloningField(Types.Itier tier, dsdbm_enable_t newValue, int recordNumber)
        {
            string messageString = String.Empty;
            var protectedProfileItem = tier.CurrentProvider.Items[1330];
            var networkItem = tier.CurrentProvider.Items[(int)dsdbm_items_user.Network];
            var networksItem = tier.CurrentProvider.Items[(int)dsdbm_items_user.Networks];
            var apcoTrunkedItem = tier.CurrentProvider.Items[(int)dsdbm_items_user.TrunkedSetup];
            var profileId = apcoTrunkedItem.Fields["DSDBM_APCO_TRUNKED_PROFILE_ID"].ValueLong[recordNumber];

            if (newValue == dsdbm_enable_t.Disable)
            {
                //If Anti Cloning changed to Disabled remove the profile from the protected profiles
                protectedProfileItem.EmptyItemByFilterLong("DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKED_PROFILE_ID", profileId, true);
            }
            else
            {
                //Validate that the lists assigned to this profile are not shared with other profiles
                if (ValueInUseByOtherP25Profile(networksItem, networkItem, "DSDBM_NETWORK_TALKGROUP_SET_ID", recordNumber))
                {
                    messageString = TerminalSupportSoftwareResources.Properties.Resources.CannotAnticloneThisProfileAsTheTalkgroupListAssignedToThisProfileIsAlreadyBeingUsedByAnotherProfile;
                    tier.Messenger.MsgBox(messageString, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                    return false;
                }

                if (ValueInUseByOtherP25Profile(networksItem, networkItem, "DSDBM_NETWORK_CALLID_SET_ID", recordNumber))
                {
                    messageString = TerminalSupportSoftwareResources.Properties.Resources.CannotAnticloneThisProfileAsTheCallListAssignedToThisProfileIsAlreadyBeingUsedByAnotherProfile;
                    tier.Messenger.MsgBox(messageString, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                    return false;
                }

                if (ValueInUseByOtherP25TrunkedProfile(networksItem, apcoTrunkedItem, "DSDBM_APCO_TRUNKED_SITE_LIST_ID", recordNumber))
                {
                    messageString = TerminalSupportSoftwareResources.Properties.Resources.CannotAnticloneThisProfileAsTheSiteListAssignedToThisProfileIsAlreadyBeingUsedByAnotherProfile;
                    tier.Messenger.MsgBox(messageString, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                    return false;
                }

                //Add the id and associated lists to the protected profiles
                int recordNr = protectedProfileItem.AddRecord();
                protectedProfileItem.Fields["DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKED_PROFILE_ID"].ValueLong[recordNr] = profileId;
                protectedProfileItem.Fields["DSDBM_APCO_VIRTUAL_PROTECTED_TALKGROUP_LIST_ID"].ValueLong[recordNr] = networkItem.Fields["DSDBM_NETWORK_TALKGROUP_SET_ID"].ValueLong[recordNumber];
                protectedProfileItem.Fields["DSDBM_APCO_VIRTUAL_PROTECTED_CALL_LIST_ID"].ValueLong[recordNr] = networkItem.Fields["DSDBM_NETWORK_CALLID_SET_ID"].ValueLong[recordNumber];
                protectedProfileItem.Fields["DSDBM_APCO_VIRTUAL_PROTECTED_SITE_LIST_ID"].ValueLong[recordNr] = apcoTrunkedItem.Fields["DSDBM_APCO_TRUNKED_SITE_LIST_ID"].ValueLong[recordNumber];
            }

            return true;
        }

        /// <summary>
        /// Counts every other network whose modulation is not FM, so both trunked and other non-FM
        /// profiles take part in the comparison.
        /// </summary>
        private bool ValueInUseByOtherP25Profile(Types.IdbItem apcoNetwork, Types.IdbItem item, string field, int currentRecord)
        {
            return ValueInUseByOtherProfile(item, field, currentRecord,
                r => apcoNetwork.Fields["DSDBM_NETWORK_MODULATION_TYPE"].ValueLong[r] != (int)dsdbm_modulation_t.ModulationFM);
        }

        /// <summary>
        /// Counts only other networks with APCO modulation.
        /// </summary>
        private bool ValueInUseByOtherP25TrunkedProfile(Types.IdbItem apcoNetwork, Types.IdbItem item, string field, int currentRecord)
        {
            return ValueInUseByOtherProfile(item, field, currentRecord,
                r => apcoNetwork.Fields["DSDBM_NETWORK_MODULATION_TYPE"].ValueLong[r] == (int)dsdbm_modulation_t.ModulationAPCO);
        }

        /// <summary>
        /// Compares only with other records that have anti-cloning enabled. The same record number
        /// indexes both apcoTrunked and item.
        /// </summary>
        public bool ValueInUseByAntiCloningProfile(Types.IdbItem apcoTrunked, Types.IdbItem item, string field, int currentRecord)
        {
            return ValueInUseByOtherProfile(item, field, currentRecord,
                r => apcoTrunked.Fields["DSDBM_ANTI_CLONING_ENABLED"].ValueLong[r] == (int)dsdbm_enable_t.Enable);
        }

        /// <summary>
        /// Returns true when any record other than currentRecord passes extraFilter and holds the
        /// same value in field. For example, with talkgroup set ids 4, 4 and 7 in records 1 to 3
        /// and currentRecord 1, record 2 matches if it passes the filter. The filter reads another
        /// item by the same record number, so those records must line up.
        /// </summary>
        private bool ValueInUseByOtherProfile(Types.IdbItem item, string field, int currentRecord, Func<int, bool> extraFilter)
        {
            var currentValue = item.Fields[field].ValueLong[currentRecord];

            //Gets all record numbers which satisfy the extra filter delegate and are not the current record
            //Then sees if another one has an identical value as the current record
            return item.RecordNumbers.Except(new[] { currentRecord })
                .Where(recordNumber => extraFilter(recordNumber))
                .Where(recordNumber => item.Fields[field].ValueLong[recordNumber] == currentValue)
                .Any();
        }

        /// <summary>
        /// Returns, as an array, the item-200 record numbers with APCO modulation.
        /// </summary>
        public IEnumerable<int> GetTrunkedNetworkRecords(Types.Iprovider provider)
        {
            var apcoNetworks = provider.Items[200];
            return apcoNetworks.RecordNumbers.Where(recordNumber => apcoNetworks.Fields["DSDBM_NETWORK_MODULATION_TYPE"].ValueLong[recordNumber]
                == (int)dsdbm_modulation_t.ModulationAPCO).ToArray();
        }

        /// <summary>
        /// Maps each trunked record to its NetworkIDTracker in item 21. The Select is deferred, so
        /// the ids are read when the result is enumerated.
        /// </summary>
        public virtual IEnumerable<int> GetTrunkedProfileIds(Types.Iprovider provider)
        {
            return GetTrunkedNetworkRecords(provider).Select(recordNumber => provider.Items[21].Fields["NetworkIDTracker"].ValueLong[recordNumber]);
        }

        /// <summary>
        /// Returns the profile ids of all APCO networks whose system id and WACN hex strings equal
        /// those of profileRecordNumber, including that record itself when it is APCO. The strings
        /// are compared exactly, so "01A" and "1A" differ.
        /// </summary>
        private IEnumerable<int> GetTrunkedProfileIdsMatchingSystem(Types.Iprovider provider, int profileRecordNumber)
        {
            var systemIdField = provider.Items[230].Fields["DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX"];
            var wacnField = provider.Items[230].Fields["DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX"];
            var systemId = systemIdField.ValueString[profileRecordNumber];
            var wacn = wacnField.ValueString[profileRecordNumber];

            return GetTrunkedNetworkRecords(provider)
                .Where(recordNumber => systemIdField.ValueString[recordNumber] == systemId)
                .Where(recordNumber => wacnField.ValueString[recordNumber] == wacn)
                .Select(recordNumber => provider.Items[21].Fields["NetworkIDTracker"].ValueLong[recordNumber]).ToArray();
        }

        public string GetSystemIDByRecordNumber(Types.Itier tier, int recordNumber)
        {
            return tier.CurrentProvider.Items[(int)dsdbm_items_user.TrunkedSetup].Fields["DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX"]
                .ValueString[recordNumber];
        }

        public string GetWacnIDByRecordNumber(Types.Itier tier, int recordNumber)
        {
            return tier.CurrentProvider.Items[(int)dsdbm_items_user.TrunkedSetup].Fields["DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX"]
                .ValueString[recordNumber];
        }

        /// <summary>
        /// Replaces the list's content with the system ids the messenger reports and returns
        /// whether there is at least one.
        /// </summary>
        public bool GetSysIdComboItems(Types.Itier tier, List<string> comboItems)
        {
            comboItems.Clear();

            comboItems.AddRange(tier.Messenger.GetTrunkedSystemIds());

            return comboItems.Any();
        }

        /// <summary>
        /// Fills the list with the WACNs the messenger reports for systemId. With no systemId
        /// given, the current network's hex system id is used. Always returns true, even when only
        /// the empty placeholder was added.
        /// </summary>
        public bool GetWacnIdComboItems(Types.Itier tier, List<string> comboItems, string systemId = "")
        {
            if (string.IsNullOrEmpty(systemId))
            {
                var profileNumber = tier.CurrentProvider.get_Field("CurrentNetworkNr").get_ValueLong(1);
                systemId = tier.CurrentProvider.Items[(int)dsdbm_items_user.TrunkedSetup].Fields["DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX"]
                    .ValueString[profileNumber];
            }

            comboItems.Clear();

            comboItems.AddRange(tier.Messenger.GetTrunkedWacns(systemId));

            if (!comboItems.Any())
            {
                // list is bound to combobox items, if list is empty items won't be updated so add an
                // empty string
                comboItems.Add(string.Empty);
            }

            return true;
        }

        /// <summary>
        /// Checks a profile against the trunking restriction ranges of a system/WACN pair. The
        /// talkgroup check runs first, and a failure there returns false at once.
        /// </summary>
        internal bool ValidateRestrictionRanges(Types.Itier tier, string systemId, string wacn, int profileRecordNumber)
        {
            if (!TierSupport.gobjLocalTier.TalkGroups.ValidateTalkgroupIdRestriction(tier, systemId, wacn, profileRecordNumber))
            {
                return false;
            }

            var allowedUnitIds = tier.Messenger.GetValuesInRestrictedRange("DSDBM_NETWORK_APCO_UNIT_ID", systemId, wacn);
            // An empty restricted range puts no limit on the unit id. Otherwise a unit id outside
            // the allowed values leads to validating the first allowed value for this field and
            // record. If that validation fails, the method returns false; otherwise the user is
            // told about the change.
            if (!allowedUnitIds.IsEmpty())
            {
                var networkItem = tier.CurrentProvider.Items[(int)dsdbm_items_user.Networks];
                var profileUnitId = networkItem.Fields["DSDBM_NETWORK_APCO_UNIT_ID"].ValueLong[profileRecordNumber];

                if (!tier.Messenger.IsValueAllowedByTrunkingRestrictions("DSDBM_NETWORK_APCO_UNIT_ID", profileUnitId, systemId, wacn))
                {
                    object value = allowedUnitIds.First();
                    if (!tier.Validator.ValidatingByUIID("DSDBM_NETWORK_APCO_UNIT_ID", ref value, profileRecordNumber))
                    {
                        return false;
                    }

                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.UnitIdHasBeenUpdatedToFirstValueInRestrictionRange, Microsoft.VisualBasic.MsgBoxStyle.Information);
                }
            }

            return true;
        }

        /// <summary>
        /// A clear key needs no further checks. For other key types, the profile's talkgroup set
        /// must not be used by a profile under a different key, and the restriction ranges must
        /// pass. Each failure returns false.
        /// </summary>
        public bool ValidateTrunkingKeyChange(Types.Itier tier, string systemId, string wacn, int recordNumber)
        {
            var keyType = (dsdbm_trunkingKey_t)tier.Messenger.GetTypeOfMatchingTrunkingKey(systemId, wacn);

            if (keyType == dsdbm_trunkingKey_t.KeyClear)
            {
                return true;
            }

            var talkGroupSetId = tier.CurrentProvider.Items[(int)dsdbm_items_user.Network].Fields["DSDBM_NETWORK_TALKGROUP_SET_ID"].ValueLong[recordNumber];
            if (TierSupport.gobjLocalTier.TalkGroups.IsTalkgroupSetUsedByAnotherTaskProfile(tier, systemId, wacn, talkGroupSetId, recordNumber))
            {
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheTalkgroupListAssignedToThisProfileIsInUseByAnotherTrunkedProfileManagedByDifferentTaskKey, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                return false;
            }

            if (!TierSupport.gobjLocalTier.TrunkedNetwork.ValidateRestrictionRanges(tier, systemId, wacn, recordNumber))
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// Checks every talkgroup or callsign scan group: all of its trunked members must sit on
        /// one system id/WACN pair. The result is false if any group breaks this, but only the
        /// first collected message is shown.
        /// </summary>
        public virtual bool ValidateTalkGroupScanGroupForDifferentTrunkingChannels(Types.Itier tier)
        {
            var torso = tier.CurrentProvider.Torso();
            var groupItem = torso.DSDBM_SCAN_GROUPS_ALL;
            var apcoTrunked = torso.DSDBM_APCO_TRUNKED_SETUP;
            var membersInZone = torso.DSDBM_SCAN_GROUP_MEMBERS_IN_ZONE;
            var zones = torso.DSDBM_ZONES;
            var trunkedProfileIds = GetTrunkedProfileIds(tier.CurrentProvider);

            var dependencies = new DependencyCleanup("");

            // Looks up a zone's label by id for the message text, using the first zone with that
            // id.
            var zoneIdToZoneLabel = new Func<int, string>(zoneId => zones
                .Where(zone => zone.DSDBM_1119_ZONE_ID == zoneId)
                .FirstOrDefault().DSDBM_ZONE_LABEL);

            foreach (var talkGroup in groupItem.Where(s => s.DSDBM_SCAN_TYPE == pscvcs_scanType_t.ScanTalkgroups || s.DSDBM_SCAN_TYPE == pscvcs_scanType_t.ScanCallsigns))
            {
                var allMemberChannelIds = GetTrunkedChannelRecordsForGroup(tier.CurrentProvider, talkGroup.DSDBM_GROUP_IDTRACKER, trunkedProfileIds, membersInZone);

                var allSystems = allMemberChannelIds.Select(recordNumber => new { 
                    SystemId = apcoTrunked[recordNumber].DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX,
                    WacnId = apcoTrunked[recordNumber].DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX
                });

                // The first member's system is the reference. When a group has no trunked members,
                // allSystems is empty, so the comparison lambda never runs and profile is never
                // read.
                var profile = allSystems.FirstOrDefault();

                //Are there any members on different trunked systems?
                var differentSystems = allSystems.Where(t => t.SystemId != profile.SystemId || t.WacnId != profile.WacnId);

                if (differentSystems.Any())
                {
                    dependencies.AddAction(1, talkGroup.DSDBM_GROUP_IDTRACKER, null,
                        TerminalSupportSoftwareResources.Properties.Resources.TalkGroupInZoneScanGroupMembersHaveDifferentTrunkingChannels,
                        zoneIdToZoneLabel(talkGroup.DSDBM_ZONE_ID) + ", " + talkGroup.DSDBM_GROUP_GROUP_NUMBER_UI + " - " + talkGroup.DSDBM_GROUP_LABEL);
                }
            }

            if (dependencies.HasMessages)
            {
                tier.Messenger.MsgBox(dependencies.GetMessages().First(), Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Returns the record numbers of a scan group's members that are trunked profiles.
        /// Intersect yields each profile id once, so a profile shared by several members counts
        /// once, and each id is mapped to a record number through GetProfileRecordNrByID.
        /// </summary>
        private IEnumerable<int> GetTrunkedChannelRecordsForGroup(Types.Iprovider provider, int groupId,
            IEnumerable<int> trunkedProfileIds, Garteno.DataSchema.Torso.DSDBM_SCAN_GROUP_MEMBERS_IN_ZONE groupMembersInZone)
        {
            //Get any channel ids included in the scan group
            var memberChannelIds = groupMembersInZone.Where(groupMember => groupMember.DSDBM_GROUP_ID_TRACKER == groupId)
                .Select(groupMember => groupMember.DSDBM_GROUP_MEMBER_CHANNELPROFILE_ID);
            
            //Filter the member ids by only trunked ones
            var allTrunkedProfileData = memberChannelIds.Intersect(trunkedProfileIds);

            //Get their record numbers in the provider (need to do after to keep filtering as db entity)
            return allTrunkedProfileData.Select(profileId => GetProfileRecordNrByID(provider, profileId));
        }
    }
}
