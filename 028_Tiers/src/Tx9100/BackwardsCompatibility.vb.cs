/*
 * Converts configuration data between two database layouts by reading one provider and writing
 * another in place. MenuFromBlue reads menu label ids from the source head partition and turns
 * them into menu strings through the collection that PopulateTranslationCollectionIDIdx fills. It
 * then rewrites window ids and entry points in the destination head partition. The two
 * MapEditableScanGroups routines copy one long field per record, one in each direction.
 * PopulateTranslationCollectionNodeIdx and MenuMassage are standalone lookups built from fixed
 * tables. Every routine that walks records starts at record 1 and pairs source and destination
 * rows by record number, so both sides must list their records in the same order.
 */
using System;

namespace Tiers.Tx9100 {
    
    
    internal static partial class BackwardsCompatibility {
        
        /// <summary>
        /// Works in four ordered stages: translate label ids into destination menu strings, adjust
        /// entry-point values, shift a range of window-id values, then overwrite window ids for
        /// specific labels. The last stage must stay after the shift loop, or the shift could move
        /// the values it writes. Both providers must implement IProviderReader&lt;IdbPartition&gt;,
        /// and each head partition must implement IPartitionReader; otherwise the explicit casts
        /// throw InvalidCastException before anything is written.
        /// </summary>
        static void MenuFromBlue(Types.Iprovider srcProvider, Types.Iprovider destProvider) {
            // Only the head partition of each provider is used; every field this method touches
            // comes from its items 4 and 5.
            Types.IdbPartition srcHeadPtn = ((Types.IProviderReader<Types.IdbPartition>)(srcProvider)).HeadPartition;
            Types.IdbPartition destHeadPtn = ((Types.IProviderReader<Types.IdbPartition>)(destProvider)).HeadPartition;
            // Map Menu Strings from Blue to Mr Blue using the Menu String Name table
            Types.IdbField destternalString;
            {
                // The destination window-id field on item 5 is the target of both the shift loop
                // and the label-driven overrides further down.
                Types.IPartitionReader tempVar = ((Types.IPartitionReader)(destHeadPtn));
                Types.IdbItem tempVar2 = tempVar.Items[5];
                destternalString = tempVar2.Fields["DSDBM_MENU_WINDOW_ID"];
            }
            Types.IdbField srcternalString;
            {
                // The source label-id field, also on item 5, is the only thing read from the
                // source provider; every destination write is keyed off its values or record
                // numbers.
                Types.IPartitionReader tempVar3 = ((Types.IPartitionReader)(srcHeadPtn));
                Types.IdbItem tempVar4 = tempVar3.Items[5];
                srcternalString = tempVar4.Fields["DSDBM_MENU_LABEL_ID"];
            }
            // Starts empty and is filled by PopulateTranslationCollectionIDIdx, which appends to
            // the collection it is given. Each item is display text, keyed by the string form of a
            // label id.
            Types.clsCol translationCol_MenuLabelId = new Types.clsCol();
            PopulateTranslationCollectionIDIdx(translationCol_MenuLabelId);
            {
                // Items 4 and 5 come from the same destination reader. Item 4 supplies the
                // entry-point field and item 5 the menu-string field that the translation loop
                // writes.
                Types.IPartitionReader tempVar5 = ((Types.IPartitionReader)(destHeadPtn));
                Types.IdbItem tempVar6 = tempVar5.Items[4];
                Types.IdbField win_eps_context_menu;
                win_eps_context_menu = tempVar6.Fields["DSDBM_MENU_ENTRY_POINT_ID"];
                Types.IdbItem tempVar7 = tempVar5.Items[5];
                Types.IdbField menu_strings_string;
                menu_strings_string = tempVar7.Fields["DSDBM_MENU_STRING"];
                // Map Menu Strings from Blue to Mr Blue using the Menu String Name dictionary
                for (int recIdx = 1; (recIdx <= tempVar7.RecordCount); recIdx = (recIdx + 1)) {
                    // The loop runs up to the destination item's RecordCount but reads the label
                    // id at the same record number in the source field. Record n of the source
                    // therefore decides the string written to record n of the destination.
                    int MenuLabelId = srcternalString.get_ValueLong(recIdx);
                    // The lookup key is the label id's decimal text. Exists is checked first so
                    // the indexer is only used on a key that is present; when the key is absent,
                    // the destination string for that record keeps its current value.
                    if (translationCol_MenuLabelId.Exists(Convert.ToString(MenuLabelId))) {
                        // The stored collection item is converted back to a string before it is
                        // written, so the destination receives the display text added by
                        // PopulateTranslationCollectionIDIdx.
                        menu_strings_string.set_ValueString(recIdx, Convert.ToString(translationCol_MenuLabelId[Convert.ToString(MenuLabelId)]));
                    }
                }
                // Menu Entry Points
                win_eps_context_menu.ReplaceLong(107, 104); // Diagnostics Rx BER Test
                // The pairs run upward, so each replacement value is recIdx minus 3. Because that
                // value is always below every source value still to come, a value written by one
                // step is never picked up again by a later step. For example, 78 becomes 75, and
                // when 81 becomes 78 the step for 78 has already passed.
                for (int recIdx = 78; (recIdx <= 123); recIdx = (recIdx + 1)) {
                    // Worked range: the first call pairs 78 with 75 and the last pairs 123 with
                    // 120. Each step makes one ReplaceLong call on the destination window-id
                    // field.
                    destternalString.ReplaceLong(recIdx, (recIdx - 3));
                }
                // Unlike the ReplaceLong call above, this writes record 2 directly, whatever value
                // that record currently holds.
                win_eps_context_menu.set_ValueLong(2, 104); // This Window is on the UIC menu currently.
                                                                   // -- find instances of specific menu labels, map to correct window
                int tmpRetVal_set = 0;
                // Each block searches the source label field forward for one label id and uses the
                // returned record number in the destination window-id field. Only a result above 0
                // counts as a hit; otherwise the destination is left alone. Example: if label 145
                // is found at record 9, record 9 of the destination gets window id 106. Only that
                // one returned record changes, even if the label appears on several records.
                tmpRetVal_set = srcternalString.FindLong(145, ComVectorLib1.CVSearchDirection.searchForward); // Services
                if ((tmpRetVal_set > 0)) {
                    destternalString.set_ValueLong(tmpRetVal_set, 106);
                }
                
                // The same variable is reused for every search. Each FindLong call overwrites it,
                // so a failed search cannot carry a previous hit forward.
                tmpRetVal_set = srcternalString.FindLong(157, ComVectorLib1.CVSearchDirection.searchForward); // Security
                if ((tmpRetVal_set > 0)) {
                    destternalString.set_ValueLong(tmpRetVal_set, 107);
                }
                
                // Label 161 is stored as "Advanced" in the translation table. It gets its own
                // window id, separate from its parent label 157.
                tmpRetVal_set = srcternalString.FindLong(161, ComVectorLib1.CVSearchDirection.searchForward); // Security/Advanced
                if ((tmpRetVal_set > 0)) {
                    destternalString.set_ValueLong(tmpRetVal_set, 108);
                }
                
                // The window ids written here (106, 107, 108, 111, 118, 112 and so on) follow no
                // arithmetic pattern from the label ids, unlike the minus-3 shift, so each pair
                // must be edited on its own line.
                tmpRetVal_set = srcternalString.FindLong(164, ComVectorLib1.CVSearchDirection.searchForward); // Radio Settings/Extra Features
                if ((tmpRetVal_set > 0)) {
                    destternalString.set_ValueLong(tmpRetVal_set, 111);
                }
                
                // These overrides run after the shift loop. A record matched here keeps the value
                // written here, even if its window id was also in the shifted range 78 to 123.
                tmpRetVal_set = srcternalString.FindLong(26, ComVectorLib1.CVSearchDirection.searchForward); // Radio Settings/Alert Settings
                if ((tmpRetVal_set > 0)) {
                    destternalString.set_ValueLong(tmpRetVal_set, 118);
                }
                
                tmpRetVal_set = srcternalString.FindLong(32, ComVectorLib1.CVSearchDirection.searchForward); // Radio Settings/Display Settings
                if ((tmpRetVal_set > 0)) {
                    destternalString.set_ValueLong(tmpRetVal_set, 112);
                }
                
                tmpRetVal_set = srcternalString.FindLong(36, ComVectorLib1.CVSearchDirection.searchForward); // Radio Settings/Radio Info
                if ((tmpRetVal_set > 0)) {
                    destternalString.set_ValueLong(tmpRetVal_set, 113);
                }
                
                // Labels 36 and 37 are nested entries; each gets its own window id, 113 and 114,
                // rather than sharing the parent's value.
                tmpRetVal_set = srcternalString.FindLong(37, ComVectorLib1.CVSearchDirection.searchForward); // Radio Settings/Radio Info/Key Settings
                if ((tmpRetVal_set > 0)) {
                    destternalString.set_ValueLong(tmpRetVal_set, 114);
                }
                
                tmpRetVal_set = srcternalString.FindLong(42, ComVectorLib1.CVSearchDirection.searchForward); // Radio Setting/Radio Info/Version Info
                if ((tmpRetVal_set > 0)) {
                    destternalString.set_ValueLong(tmpRetVal_set, 115);
                }
                
                // After this last search, any record whose label id is not among the ten searched
                // keeps its shifted or untouched window id.
                tmpRetVal_set = srcternalString.FindLong(178, ComVectorLib1.CVSearchDirection.searchForward); // Diagnostics
                if ((tmpRetVal_set > 0)) {
                    destternalString.set_ValueLong(tmpRetVal_set, 117);
                }
            }
        }
        
        /// <summary>
        /// Builds and returns a new collection on each call. Each item is a label id cast to the
        /// schema's label-id enum type, keyed by a node path string that ends in an underscore and
        /// a number. For example, key "MAIN MENU_SERVICES_109" holds label 145. This is the reverse
        /// orientation of PopulateTranslationCollectionIDIdx, which keys by label id and stores
        /// text.
        /// </summary>
        static Types.clsCol PopulateTranslationCollectionNodeIdx() {
            Types.clsCol col = new Types.clsCol();
            // The first entry pairs label 0 with key "_0", which has no path text before the
            // underscore.
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(0)), "_0", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(143)), "MAIN MENU_107", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(2)), "GROUP SELECT_33", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(4)), "MAIN MENU_CHANNELS_12", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(5)), "MAIN MENU_ZONES_73", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(144)), "MAIN MENU_TALKGROUPS_80", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(145)), "MAIN MENU_SERVICES_109", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(146)), "MAIN MENU_SERVICES_MESSAGES_81", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(147)), "MAIN MENU_SERVICES_STATUS UPDATE_82", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(148)), "MAIN MENU_SERVICES_STATUS REQUEST_83", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(149)), "MAIN MENU_SERVICES_SEND CALL ALERT_84", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(150)), "MAIN MENU_SERVICES_RADIO CHECK_85", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(151)), "MAIN MENU_SERVICES_RADIO MONITOR_86", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(152)), "MAIN MENU_SERVICES_RADIO INHIBIT_87", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(153)), "MAIN MENU_SERVICES_RADIO UNINHIBIT_88", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(154)), "MAIN MENU_INDIVIDUAL CALL_89", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(155)), "MAIN MENU_PRIORITY CALL_90", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(156)), "MAIN MENU_RECENT CALLS_91", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(157)), "MAIN MENU_SECURITY_110", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(158)), "MAIN MENU_SECURITY_ENCRYPTION_93", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(159)), "MAIN MENU_SECURITY_CHANGE ALL_94", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(160)), "MAIN MENU_SECURITY_PRESET KEYS_95", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(161)), "MAIN MENU_SECURITY_ADVANCED_111", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(162)), "MAIN MENU_SECURITY_ADVANCED_ZEROIZE KEY_96", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(163)), "MAIN MENU_SECURITY_ADVANCED_ZEROIZE ALL_97", null, null);
            // Entries are added in call order, not sorted by label id. Here the ids drop from 163
            // back to 12, so anything relying on insertion order sees this sequence.
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(12)), "MAIN MENU_RADIO SETTINGS_112", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(13)), "MAIN MENU_RADIO SETTINGS_FUNCTIONS_113", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(16)), "MAIN MENU_RADIO SETTINGS_FUNCTIONS_LOW POWER TX_32", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(17)), "MAIN MENU_RADIO SETTINGS_FUNCTIONS_MONITOR_34", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(15)), "MAIN MENU_RADIO SETTINGS_FUNCTIONS_LOCK RADIO_31", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(19)), "MAIN MENU_RADIO SETTINGS_FUNCTIONS_SQUELCH_66", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(164)), "MAIN MENU_RADIO SETTINGS_EXTRA FEATURES_114", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(165)), "MAIN MENU_RADIO SETTINGS_EXTRA FEATURES_LONEWORKER_98", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(26)), "MAIN MENU_RADIO SETTINGS_ALERT SETTINGS_121", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(27)), "MAIN MENU_RADIO SETTINGS_ALERT SETTINGS_INDICATOR LEVEL_3", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(29)), "MAIN MENU_RADIO SETTINGS_ALERT SETTINGS_KEYPRESS TONES_29", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(30)), "MAIN MENU_RADIO SETTINGS_ALERT SETTINGS_QUIET OPERATION_61", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(31)), "MAIN MENU_RADIO SETTINGS_ALERT SETTINGS_SILENT OPERATION_65", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(32)), "MAIN MENU_RADIO SETTINGS_DISPLAY SETTINGS_115", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(34)), "MAIN MENU_RADIO SETTINGS_DISPLAY SETTINGS_BACKLIGHTING_5", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(33)), "MAIN MENU_RADIO SETTINGS_DISPLAY SETTINGS_BACKLIGHT LEVEL_4", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(35)), "MAIN MENU_RADIO SETTINGS_DISPLAY SETTINGS_CONTRAST ADJUST_13", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(167)), "MAIN MENU_RADIO SETTINGS_DISPLAY SETTINGS_TALK PARTY ID_99", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(141)), "MAIN MENU_RADIO SETTINGS_DISPLAY SETTINGS_RSSI_108", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(36)), "MAIN MENU_RADIO SETTINGS_RADIO INFO_116", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(37)), "MAIN MENU_RADIO SETTINGS_RADIO INFO_KEY SETTINGS_117", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(38)), "MAIN MENU_RADIO SETTINGS_RADIO INFO_KEY SETTINGS_FUNCTION KEY 1_18", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(39)), "MAIN MENU_RADIO SETTINGS_RADIO INFO_KEY SETTINGS_FUNCTION KEY 2_19", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(40)), "MAIN MENU_RADIO SETTINGS_RADIO INFO_KEY SETTINGS_FUNCTION KEY 3_20", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(41)), "MAIN MENU_RADIO SETTINGS_RADIO INFO_KEY SETTINGS_FUNCTION KEY 4_21", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(168)), "MAIN MENU_RADIO SETTINGS_RADIO INFO_KEY SETTINGS_FUNCTION KEY 5_100", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(169)), "MAIN MENU_RADIO SETTINGS_RADIO INFO_KEY SETTINGS_FUNCTION KEY 6_101", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(42)), "MAIN MENU_RADIO SETTINGS_RADIO INFO_VERSION INFO_118", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(43)), "MAIN MENU_RADIO SETTINGS_RADIO INFO_VERSION INFO_RADIO FW_69", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(44)), "MAIN MENU_RADIO SETTINGS_RADIO INFO_VERSION INFO_RADIO HW_70", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(47)), "MAIN MENU_RADIO SETTINGS_RADIO INFO_VERSION INFO_HEAD FW_26", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(48)), "MAIN MENU_RADIO SETTINGS_RADIO INFO_VERSION INFO_HEAD HW_27", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(170)), "MAIN MENU_RADIO SETTINGS_RADIO INFO_BATTERY INFO_78", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(171)), "MAIN MENU_RADIO SETTINGS_RADIO INFO_RADIO ID_79", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(53)), "MAIN MENU_RADIO SETTINGS_FUNCTIONS_SET SCAN KEY_62", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(178)), "MAIN MENU_DIAGNOSTICS_120", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(172)), "MAIN MENU_DIAGNOSTICS_TX 1011_122", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(173)), "MAIN MENU_DIAGNOSTICS_RX 1011_103", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(174)), "MAIN MENU_DIAGNOSTICS_DISPLAY FREQ_104", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(175)), "MAIN MENU_DIAGNOSTICS_QOS_105", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(176)), "MAIN MENU_DIAGNOSTICS_RSSI_106", null, null);
            // The GROUP SELECT paths form a second root beside MAIN MENU. After this block the
            // calls return to MAIN MENU paths, so paths with a shared prefix are not always
            // consecutive.
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(125)), "GROUP SELECT_GROUP MEMBERSHIP_63", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(126)), "GROUP SELECT_ADD CHANNEL_2", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(127)), "GROUP SELECT_DELETE CHANNEL_15", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(128)), "GROUP SELECT_CHANGE TRANSMIT CHAN_11", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(129)), "GROUP SELECT_CHANGE PRIORITY 1_8", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(130)), "GROUP SELECT_CHANGE PRIORITY 2_9", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(177)), "MAIN MENU_DIAGNOSTICS_TX CAL_102", null, null);
            // The last three entries add labels 179 to 181 under the security path. Their trailing
            // numbers, 125 to 127, are the highest in the table.
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(179)), "MAIN MENU_SECURITY_CHANGE KEYSET_125", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(180)), "MAIN MENU_SECURITY_OTAR_126", null, null);
            col.Add(((Garteno.DataSchema.uichwm_menuLabelId_t)(181)), "MAIN MENU_SECURITY_OTAR_REKEY REQUEST_127", null, null);
            return col;
        }
        
        /// <summary>
        /// Matches the input case-insensitively by upper-casing it with the invariant culture, then
        /// compares it against fixed upper-case keys. Unmatched input is returned exactly as passed
        /// in, with its original casing. Example: "Radio Information" becomes "RADIO INFORMATION",
        /// which maps to "Radio info". A null argument throws NullReferenceException at
        /// ToUpperInvariant.
        /// </summary>
        static string MenuMassage(string strMenuString) {
            switch (strMenuString.ToUpperInvariant()) {
                case "TRANSMIT 1011 TEST TO":
                    return "Tx 1011";
                case "RECEIVE BER":
                    return "Rx 1011";
                // The match is exact after upper-casing, so only input that spells this key letter
                // for letter is shortened; any other spelling falls through to the default.
                case "DISPLAT FREQUENCY":
                    return "Display Freq";
                case "FUNCTION SETTINGS":
                    return "Functions";
                case "LOW POWER TRANSMIT":
                    return "Low power Tx";
                case "SQUELCH OVERRIDE":
                    return "Squelch";
                case "SPECIAL FEATURES":
                    return "Extra features";
                case "INDICATOR VOLUME":
                    return "Indicator level";
                case "BACKLIGHTING LEVEL":
                    return "Backlight level";
                // Several outputs, such as "Talk Party ID", "Radio info" and "Battery info", are
                // the same strings stored as display text by PopulateTranslationCollectionIDIdx.
                case "TALKING PARTY ID":
                    return "Talk Party ID";
                case "RADIO INFORMATION":
                    return "Radio info";
                case "VERSION INFORMATION":
                    return "Version info";
                case "BATTERY INFORMATION":
                    return "Battery info";
                // The external keys map to function keys 5 and 6, not 1 and 2. "EXTERNAL KEY 1"
                // becomes "Function key 5".
                case "EXTERNAL KEY 1":
                    return "Function key 5";
                case "EXTERNAL KEY 2":
                    return "Function key 6";
                case "SCAN KEY SCANS":
                    return "Set scan key";
                // Because the default returns the argument itself, calling this on an already
                // shortened string returns that string unchanged.
                default:
                    return strMenuString;
            }
        }
        
        /// <summary>
        /// Appends to the caller's collection and never clears it, so calling it twice on one
        /// collection adds every key again. Each item is display text; the key is Convert.ToString
        /// of the label id cast to the schema's enum type. It covers the same label ids, in the
        /// same order, as PopulateTranslationCollectionNodeIdx.
        /// </summary>
        static void PopulateTranslationCollectionIDIdx(Types.clsCol col) {
            // Label 0 maps to empty text, so a source record with label 0 gets an empty
            // destination menu string whenever its key is found.
            col.Add("", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(0))), null, null);
            col.Add("Main menu", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(143))), null, null);
            col.Add("Group select", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(2))), null, null);
            col.Add("Channels", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(4))), null, null);
            col.Add("Zones", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(5))), null, null);
            col.Add("Talkgroups", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(144))), null, null);
            col.Add("Services", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(145))), null, null);
            col.Add("Messages", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(146))), null, null);
            col.Add("Status update", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(147))), null, null);
            col.Add("Status request", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(148))), null, null);
            col.Add("Send call alert", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(149))), null, null);
            col.Add("Radio check", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(150))), null, null);
            col.Add("Radio monitor", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(151))), null, null);
            col.Add("Radio inhibit", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(152))), null, null);
            col.Add("Radio uninhibit", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(153))), null, null);
            col.Add("Individual call", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(154))), null, null);
            col.Add("Priority call", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(155))), null, null);
            col.Add("Recent calls", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(156))), null, null);
            col.Add("Security", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(157))), null, null);
            col.Add("Encryption", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(158))), null, null);
            col.Add("Change all", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(159))), null, null);
            col.Add("Preset keys", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(160))), null, null);
            col.Add("Advanced", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(161))), null, null);
            col.Add("Zeroize key", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(162))), null, null);
            col.Add("Zeroize all", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(163))), null, null);
            col.Add("Radio settings", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(12))), null, null);
            col.Add("Functions", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(13))), null, null);
            col.Add("Low power Tx", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(16))), null, null);
            col.Add("Monitor", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(17))), null, null);
            col.Add("Lock radio", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(15))), null, null);
            col.Add("Squelch", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(19))), null, null);
            col.Add("Extra features", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(164))), null, null);
            col.Add("Loneworker", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(165))), null, null);
            col.Add("Alert settings", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(26))), null, null);
            col.Add("Indicator level", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(27))), null, null);
            col.Add("Keypress tones", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(29))), null, null);
            col.Add("Quiet operation", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(30))), null, null);
            col.Add("Silent operation", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(31))), null, null);
            col.Add("Display settings", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(32))), null, null);
            col.Add("Backlighting", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(34))), null, null);
            col.Add("Backlight level", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(33))), null, null);
            col.Add("Contrast adjust", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(35))), null, null);
            col.Add("Talk Party ID", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(167))), null, null);
            // Two different label ids, 141 here and 176 further down, both store "RSSI". The text
            // alone does not identify the label, though their keys still differ.
            col.Add("RSSI", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(141))), null, null);
            col.Add("Radio info", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(36))), null, null);
            col.Add("Key settings", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(37))), null, null);
            col.Add("Function key 1", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(38))), null, null);
            col.Add("Function key 2", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(39))), null, null);
            col.Add("Function key 3", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(40))), null, null);
            col.Add("Function key 4", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(41))), null, null);
            col.Add("Function key 5", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(168))), null, null);
            col.Add("Function key 6", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(169))), null, null);
            col.Add("Version info", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(42))), null, null);
            col.Add("Radio FW", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(43))), null, null);
            col.Add("Radio HW", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(44))), null, null);
            col.Add("Head FW", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(47))), null, null);
            col.Add("Head HW", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(48))), null, null);
            col.Add("Battery info", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(170))), null, null);
            col.Add("Radio ID", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(171))), null, null);
            col.Add("Set scan key", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(53))), null, null);
            // Label 178 is also one of the ids MenuFromBlue searches for directly to override a
            // window id.
            col.Add("Diagnostics", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(178))), null, null);
            col.Add("Tx 1011", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(172))), null, null);
            col.Add("Rx 1011", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(173))), null, null);
            col.Add("Display freq", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(174))), null, null);
            col.Add("QoS", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(175))), null, null);
            col.Add("RSSI", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(176))), null, null);
            col.Add("Group membership", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(125))), null, null);
            col.Add("Add channel", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(126))), null, null);
            col.Add("Delete channel", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(127))), null, null);
            col.Add("Change transmit chan", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(128))), null, null);
            col.Add("Change priority 1", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(129))), null, null);
            col.Add("Change priority 2", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(130))), null, null);
            col.Add("Tx Cal", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(177))), null, null);
            col.Add("Change Keyset", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(179))), null, null);
            col.Add("OTAR", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(180))), null, null);
            // The collection is filled in place and not returned; MenuFromBlue reads it right
            // after this call.
            col.Add("Rekey Request", Convert.ToString(((Garteno.DataSchema.uichwm_menuLabelId_t)(181))), null, null);
        }

        /// <summary>
        /// Casts each provider straight to IPartitionReader and uses item 16 on both, unlike
        /// MenuFromBlue, which goes through the head partition. The record count comes from the
        /// source item. Each destination record from 1 to that count receives the source value at
        /// the same record number. The destination's own record count is not consulted.
        /// </summary>
        static void MapEditableScanGroupsToMrBlue(Types.Iprovider objSrcProvider, Types.Iprovider objDestProvider) {
            int rec_idx;
            Types.IdbItem tempVar;
            tempVar = ((Types.IPartitionReader)(objSrcProvider)).Items[16];
            int recordCount = tempVar.RecordCount;
            Types.IdbItem tempVar2;
            tempVar2 = ((Types.IPartitionReader)(objSrcProvider)).Items[16];
            Types.IdbField EditableScanGroup;
            // The source field name differs from the destination field name below, so each side is
            // looked up by its own name on the same item index.
            EditableScanGroup = tempVar2.Fields["EditableScanGroup"];
            Types.IdbItem tempVar3;
            tempVar3 = ((Types.IPartitionReader)(objDestProvider)).Items[16];
            Types.IdbField DSDBM_GROUP_EDITABLE_SCAN_GROUP;
            DSDBM_GROUP_EDITABLE_SCAN_GROUP = tempVar3.Fields["DSDBM_GROUP_EDITABLE_SCAN_GROUP"];
            // For Each row in Edit Table, copy field from B4030 to M9100
            for (rec_idx = 1; (rec_idx <= recordCount); rec_idx = (rec_idx + 1)) {
                // Example: with a source RecordCount of 3, records 1, 2 and 3 are copied, and any
                // destination records above 3 keep their current values.
                DSDBM_GROUP_EDITABLE_SCAN_GROUP.set_ValueLong(rec_idx, EditableScanGroup.get_ValueLong(rec_idx));
            }
        }

        /// <summary>
        /// Mirrors MapEditableScanGroupsToMrBlue with the field names swapped. It reads
        /// DSDBM_GROUP_EDITABLE_SCAN_GROUP from the source and writes EditableScanGroup in the
        /// destination, both on item 16. The loop bound again comes from the source item's
        /// RecordCount.
        /// </summary>
        static void MapEditableScanGroupsFromMrBlue(Types.Iprovider objSrcProvider, Types.Iprovider objDestProvider) {
            int rec_idx;
            Types.IdbItem tempVar4;
            tempVar4 = ((Types.IPartitionReader)(objSrcProvider)).Items[16];
            int recordCount = tempVar4.RecordCount;
            Types.IdbField DSDBM_GROUP_EDITABLE_SCAN_GROUP;
            Types.IdbItem tempVar5;
            tempVar5 = ((Types.IPartitionReader)(objSrcProvider)).Items[16];
            DSDBM_GROUP_EDITABLE_SCAN_GROUP = tempVar5.Fields["DSDBM_GROUP_EDITABLE_SCAN_GROUP"];
            Types.IdbField EditableScanGroup;
            Types.IdbItem tempVar6;
            tempVar6 = ((Types.IPartitionReader)(objDestProvider)).Items[16];
            // Only this field is touched on the destination item; its other fields and its record
            // count stay as they were.
            EditableScanGroup = tempVar6.Fields["EditableScanGroup"];
            // For Each row in Edit Table, copy field from M9100 to B4030
            for (rec_idx = 1; (rec_idx <= recordCount); rec_idx = (rec_idx + 1)) {
                // Copies one long per record, in ascending record order starting at 1. If the
                // source has zero records, the loop body never runs and the destination is
                // unchanged.
                EditableScanGroup.set_ValueLong(rec_idx, DSDBM_GROUP_EDITABLE_SCAN_GROUP.get_ValueLong(rec_idx));
            }
        }
    }
}
