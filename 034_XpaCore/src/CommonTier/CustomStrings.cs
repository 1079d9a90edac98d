/*
 * Moves custom user strings between raw string tables in the head partition and single-record
 * fields of the item at index 20000, in both directions. OnPostRead pulls flagged soft-key and
 * menu-title strings into those fields, then moves each flagged info string into a separate
 * custom-string field and resets the raw string to its default. OnPreWrite reverses this: it
 * writes field values back and sets each record's custom flag, so the two hooks pair up around a
 * read and a write. The Rebuild methods empty a raw string item and restore only the records whose
 * custom flag was 1. Two validation callbacks keep info-string records and the fields named in
 * LegacyCustomStringFields in step.
 */
using System.Collections.Generic;
using System.Linq;
using Types;
using XpaCore;
using Garteno.DataSchema;

namespace XpaCore.CommonTier
{
    public class CustomStrings
    {
        // these strings must ALL be defined and cannot match data added to the StringPool (in case string allocator)
        internal virtual Dictionary<uichwm_infoStringId_t, string> LegacyCustomStringFields
        {
            // A new dictionary is built on every get, so each ContainsKey or indexer call below
            // works on a fresh copy. Its values are field names on the item at index 20000, keyed
            // by info-string id.
            get
            {
                return new Dictionary<uichwm_infoStringId_t, string>()
                {
                    { uichwm_infoStringId_t.UICHWM_INFO_STRING_MSG_NOW_IN_ZONE,"DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL" },
                    { uichwm_infoStringId_t.UICHWM_INFO_STRING_NEW_ZONE_WORKGROUP_SELECTED,"DSDBM_CUSTOM_NEW_ZONE_WORKGROUP_SELECTED_INFO_STRING" },
                    { uichwm_infoStringId_t.UICHWM_INFO_STRING_MSG_IN_CURRENT_ZONE,"DSDBM_CUSTOM_IN_CURRENT_ZONE_INFO_STRING" },
                    { uichwm_infoStringId_t.UICHWM_INFO_STRING_MSG_NOT_IN_CURRENT_ZONE,"DSDBM_CUSTOM_NOT_IN_CURRENT_ZONE_INFO_STRING" },
                    { uichwm_infoStringId_t.UICHWM_INFO_STRING_MSG_WORKGROUP_IS_RECEIVE_ONLY,"DSDBM_CUSTOM_WORKGROUP_RECEIVE_ONLY_INFO_STRING" },
                    { uichwm_infoStringId_t.UICHWM_INFO_STRING_WORKGROUP_SELECTED,"DSDBM_CUSTOM_WORKGROUP_SELECTED_INFO_STRING" },
                    { uichwm_infoStringId_t.UICHWM_INFO_STRING_SCROLL_WORKGROUP_MENU_LABEL,"DSDBM_CUSTOM_SCROLL_WORKGROUP_MENU_LABEL" },
                    { uichwm_infoStringId_t.UICHWM_INFO_STRING_SCROLL_ZONE_MENU_LABEL,"DSDBM_CUSTOM_SCROLL_ZONE_MENU_LABEL" },
                    { uichwm_infoStringId_t.UICHWM_INFO_STRING_SCROLL_WORKGROUP_LABEL,"DSDBM_CUSTOM_SCROLL_WORKGROUP_LABEL" },
                    { uichwm_infoStringId_t.UICHWM_INFO_STRING_SCROLL_ZONE_LABEL,"DSDBM_CUSTOM_SCROLL_ZONE_LABEL" },
                    { uichwm_infoStringId_t.UICHWM_INFO_STRING_REPEATER_ACTIVATED,"DSDBM_CUSTOM_REPEATER_ACTIVATED_INFO_STRING" },
                    { uichwm_infoStringId_t.UICHWM_INFO_STRING_REPEATER_DEACTIVATED,"DSDBM_CUSTOM_REPEATER_DEACTIVATED_INFO_STRING" },
                    { uichwm_infoStringId_t.UICHWM_INFO_STRING_MSG_REPEATER_ONLY,"DSDBM_CUSTOM_REPEATER_ONLY_INFO_STRING" },
                    { uichwm_infoStringId_t.UICHWM_INFO_STRING_MSG_REPEATER_DENIED,"DSDBM_CUSTOM_REPEATER_DENIED_INFO_STRING" },
                    { uichwm_infoStringId_t.UICHWM_INFO_STRING_MSG_NETWORK_ONLY,"DSDBM_CUSTOM_NETWORK_ONLY_INFO_STRING" },
                    { uichwm_infoStringId_t.UICHWM_INFO_STRING_REPEATER_LABEL,"DSDBM_CUSTOM_REPEATER_LABEL" },
                    { uichwm_infoStringId_t.UICHWM_INFO_STRING_REPEATER_DETECTED,"DSDBM_CUSTOM_REPEATER_DETECTED_INFO_STRING" },
                    { uichwm_infoStringId_t.UICHWM_INFO_STRING_REPEATER_STANDBY,"DSDBM_CUSTOM_REPEATER_STANDBY_INFO_STRING" },
                    { uichwm_infoStringId_t.UICHWM_INFO_STRING_BAND_SELECTED,"DSDBM_CUSTOM_BAND_SELECTED_INFO_STRING" }
                };
            }
        }

        /// <summary>
        /// Saves the string of every record whose custom-flag field equals 1, keyed by record
        /// number. It then empties the item, pads it back to MinRecords, and writes the saved
        /// strings and a flag of 1 back at their old numbers. Unflagged records keep whatever
        /// EmptyItem and AddRecord give them. For example, suppose records 3 and 7 of a ten-record
        /// item are flagged and MinRecords is 5. Only record 3 is restored, and record 7 is dropped
        /// because it lies beyond the new RecordCount.
        /// </summary>
        void RebuildStringItem(Iprovider provider,dsdbm_items_head itemId,string rawField,string rawCustomField) 
        {
            Dictionary<int, string> customStrings = new Dictionary<int, string>();
            IdbItem item = provider.HeadPartition.Items[(int)itemId];
            // 1st obtain all strings with custom field =1
            for (int recordNumber = 1; recordNumber <= item.RecordCount; recordNumber++)
            {
                // Only a flag of exactly 1 counts, so any other value lets the record be reset.
                if (item.Fields[rawCustomField].get_ValueLong(recordNumber) == 1)
                {
                    customStrings.Add(recordNumber, item.Fields[rawField].get_ValueString(recordNumber));
                }
            }
            // Note this step needed to support variant lists which may be shorter than the format.
            item.EmptyItem(true);
            // This adds nothing when the count is already at or above MinRecords, so saved records
            // numbered above the resulting count have no row to return to.
            while (item.RecordCount < item.MinRecords) { item.AddRecord(); }

            // Now write out then back to the record
            if (customStrings.Count > 0)
            {
                foreach (KeyValuePair<int, string> id in customStrings)
                {
                    int recordNumber = id.Key;
                    // Skips saved numbers that no longer exist after the reset.
                    if (recordNumber > 0 && recordNumber <= item.RecordCount)
                    {
                        item.Fields[rawField].set_ValueString(recordNumber, id.Value);
                        item.Fields[rawCustomField].set_ValueLong(recordNumber, 1);
                    }
                }
            }
        }

        /// <summary>
        /// Runs RebuildStringItem on the menu-title item, using its string and custom-flag field
        /// names.
        /// </summary>
        public virtual void RebuildMenuTitleStringsItem(Iprovider provider)
        {
            RebuildStringItem(provider,
                dsdbm_items_head.DSDBM_MENU_TITLE_STRINGS,
                "DSDBM_MENU_TITLE_STRINGS_STRING",
                "DSDBM_CUSTOM_MENU_TITLE_STRING_DEFINED");
        }

        /// <summary>
        /// Copies flagged raw menu-title strings into their fields on the item at index 20000.
        /// </summary>
        public virtual void GetAllMenuTitleStrings(Iprovider provider)
        {
            CopyAllMenuTitleStrings(provider, CopyDirection.GetDirection);
        }

        /// <summary>
        /// Writes the menu-title fields back into the raw item and recomputes each record's custom
        /// flag.
        /// </summary>
        public virtual void SetAllMenuTitleStrings(Iprovider provider)
        {
            CopyAllMenuTitleStrings(provider, CopyDirection.SetDirection);
        }

        /// <summary>
        /// The two repeater ids share DSDBM_CUSTOM_REPEATER_LABEL. On set, both records receive the
        /// same text. On get, the REPEATER_ACCESS call runs last and overwrites the field whenever
        /// its record is flagged. The same field name also appears in LegacyCustomStringFields, so
        /// info-string validation writes to it too.
        /// </summary>
        private void CopyAllMenuTitleStrings(Iprovider provider, CopyDirection direction)
        {
            IdbPartition headPartition = provider.HeadPartition;
            GetSetMenuTitleString(headPartition, direction,
                "DSDBM_CUSTOM_ZONES_MENU_TITLE",
                uichwm_menuTitleStringId_t.UICHWM_MENU_TITLE_STRING_ZONE);
            GetSetMenuTitleString(headPartition, direction,
                 "DSDBM_CUSTOM_WORKGROUPS_MENU_TITLE",
                 uichwm_menuTitleStringId_t.UICHWM_MENU_TITLE_STRING_WORKGROUP);
            GetSetMenuTitleString(headPartition, direction,
                 "DSDBM_CUSTOM_ZONE_TYPE_MENU_TITLE",
                 uichwm_menuTitleStringId_t.UICHWM_MENU_TITLE_STRING_ZONE_TYPE);
            GetSetMenuTitleString(headPartition, direction,
                 "DSDBM_CUSTOM_HOME_ZONE_TYPE_MENU_TITLE",
                 uichwm_menuTitleStringId_t.UICHWM_MENU_TITLE_STRING_HOME_ZONE_TYPE);
            GetSetMenuTitleString(headPartition, direction,
                "DSDBM_CUSTOM_REPEATER_LABEL",
                uichwm_menuTitleStringId_t.UICHWM_MENU_TITLE_STRING_REPEATER);
            GetSetMenuTitleString(headPartition, direction,
                "DSDBM_CUSTOM_REPEATER_LABEL",
                uichwm_menuTitleStringId_t.UICHWM_MENU_TITLE_STRING_REPEATER_ACCESS);
        }

        /// <summary>
        /// Binds the menu-title item and its two field names, and passes the enum value as the
        /// zero-based string id.
        /// </summary>
        private void GetSetMenuTitleString(IdbPartition headPartition,CopyDirection direction, string virtualField, uichwm_menuTitleStringId_t infoStringId)
        {
            GetSetCustomString(headPartition, direction,
                dsdbm_items_head.DSDBM_MENU_TITLE_STRINGS,
                "DSDBM_MENU_TITLE_STRINGS_STRING",
                "DSDBM_CUSTOM_MENU_TITLE_STRING_DEFINED",
                virtualField,
                (int)(infoStringId));
        }

        /// <summary>
        /// Runs RebuildStringItem on the info-string item.
        /// </summary>
        public virtual void RebuildInfoStringItem(Iprovider provider)
        {
            RebuildStringItem(provider,
                dsdbm_items_head.DSDBM_INFO_STRINGS,
                "DSDBM_INFO_STRINGS_STRING",
                "DSDBM_CUSTOM_INFO_STRING_DEFINED");
        }

        /// <summary>
        /// Runs RebuildStringItem on the soft-key item.
        /// </summary>
        public virtual void RebuildLSKStringItem(Iprovider provider)
        {
            RebuildStringItem(provider,
                dsdbm_items_head.DSDBM_SOFTKEY_STRINGS,
                "DSDBM_SOFTKEY_STRINGS_STRING",
                "DSDBM_CUSTOM_SOFTKEY_STRING_DEFINED");
        }

        public virtual void GetAllCustomLSKStrings(Iprovider provider)
        {
            CopyAllCustomLSKStrings(provider, CopyDirection.GetDirection);
        }

        public virtual void SetAllCustomLSKStrings(Iprovider provider)
        {
            CopyAllCustomLSKStrings(provider, CopyDirection.SetDirection);
        }

        /// <summary>
        /// Follows the same pattern as CopyAllMenuTitleStrings, for four soft-key ids, each with
        /// its own field.
        /// </summary>
        private void CopyAllCustomLSKStrings(Iprovider provider, CopyDirection direction)
        {
            IdbPartition headPartition = provider.HeadPartition;

            GetSetCustomLSKString(headPartition, direction,
                "DSDBM_CUSTOM_ZONES_LSK_LABEL",
                uichwm_softKeyStringId_t.UICHWM_SOFTKEY_STRING_ZONES);
            GetSetCustomLSKString(headPartition, direction,
                "DSDBM_CUSTOM_TRUNKED_ZONES_SOFT_KEY_LABEL",
                uichwm_softKeyStringId_t.UICHWM_SOFTKEY_STRING_TRUNKED_ZONES);
            GetSetCustomLSKString(headPartition, direction,
                "DSDBM_CUSTOM_WORKGROUP_SOFT_KEY_LABEL",
                uichwm_softKeyStringId_t.UICHWM_SOFTKEY_STRING_WORKGROUP);
            GetSetCustomLSKString(headPartition, direction,
                "DSDBM_CUSTOM_REPEATER_SOFT_KEY_LABEL",
                uichwm_softKeyStringId_t.UICHWM_SOFTKEY_STRING_REPEATER);
        }

        private void GetSetCustomLSKString(IdbPartition headPartition, CopyDirection direction, string virtualField, uichwm_softKeyStringId_t softkeyStringId)
        {
            GetSetCustomString(headPartition, direction,
                dsdbm_items_head.DSDBM_SOFTKEY_STRINGS,
                "DSDBM_SOFTKEY_STRINGS_STRING",
                "DSDBM_CUSTOM_SOFTKEY_STRING_DEFINED",
                virtualField,
                (int)(softkeyStringId));
        }

        /// <summary>
        /// Set writes field values into a raw item, and Get reads raw values into the fields.
        /// </summary>
        internal enum CopyDirection
        {
            SetDirection,
            GetDirection
        }

        /// <summary>
        /// Copies one string between record 1 of virtualField on the item at index 20000 and one
        /// record of the raw item. On set, the raw string is always written, and the custom flag
        /// becomes 0 when the value equals the field's DefaultValueString, otherwise 1. On get, the
        /// field is written only when the raw flag is 1, so an unflagged record leaves the field
        /// unchanged.
        /// </summary>
        internal virtual void GetSetCustomString(IdbPartition headPartition,CopyDirection direction,
            dsdbm_items_head rawItemId,string rawStringField,string rawCustomFlagField, string virtualField,int stringId)
        {
            IdbItem virtualItem = headPartition.Items[(int)((dsdbm_items_head)20000)];
            IdbItem rawItem = headPartition.Items[(int)(rawItemId)];
            // Ids are zero-based and records one-based, so id 4 reads record 5. A negative id, or
            // one past the last record, falls outside 1..RecordCount and neither direction does
            // anything.
            int record = stringId + 1;
            // because the info string record may not exist, we need to ignore this case
            if (record < 1 || record > rawItem.RecordCount)
            {
            }
            else
            {
                if (direction== CopyDirection.SetDirection)
                {
                    rawItem.Fields[rawStringField].set_ValueString(record, virtualItem.Fields[virtualField].get_ValueString(1));
                    // String == compares by value, so a value retyped to equal the default still
                    // clears the flag.
                    if (virtualItem.Fields[virtualField].get_ValueString(1)
                        == virtualItem.Fields[virtualField].DefaultValueString)
                    {
                        rawItem.Fields[rawCustomFlagField].set_ValueLong(record, 0);
                    }
                    else
                    {
                        rawItem.Fields[rawCustomFlagField].set_ValueLong(record, 1);
                    }
                }
                else
                {
                    if (rawItem.Fields[rawCustomFlagField].get_ValueLong(record) == 1)
                    {
                        virtualItem.Fields[virtualField].set_ValueString(1, rawItem.Fields[rawStringField].get_ValueString(record));
                    }
                }
            }
        }

        /// <summary>
        /// Order matters. CopyCustomStringsToVirtual saves flagged raw strings and then resets
        /// every raw string to its default, so the sort that follows sees default strings, not
        /// custom ones.
        /// </summary>
        public virtual void OnPostRead(Iprovider provider)
        {
            GetAllCustomLSKStrings(provider);
            GetAllMenuTitleStrings(provider);
            CopyCustomStringsToVirtual(provider);
            // Sort by the "significant" string field in case the EXE writes it out in a different sort order - 
            provider.HeadPartition.Items[(int)(dsdbm_items_head.DSDBM_INFO_STRINGS)]
                .SortValuesByField(new string[] { "DSDBM_INFO_STRINGS_STRING", "DSDBM_INFO_STRING_ID" });
        }

        /// <summary>
        /// Soft-key and menu-title fields go into the raw items first. CopyCustomStringsToRaw then
        /// overwrites raw info strings that have a non-empty custom string, and only after that is
        /// the item re-sorted by id alone.
        /// </summary>
        public virtual void OnPreWrite(Iprovider provider)
        {
            SetAllCustomLSKStrings(provider);
            SetAllMenuTitleStrings(provider);
            CopyCustomStringsToRaw(provider);
            // Sort by the data in case the EXE writes it out in a different sort order - 
            provider.HeadPartition.Items[(int)(dsdbm_items_head.DSDBM_INFO_STRINGS)]
                .SortValuesByField(new string[] {"DSDBM_INFO_STRING_ID"});
        }

        /// <summary>
        /// Mirrors one info-string record into its legacy field on the item at index 20000, using
        /// the custom string if it is non-empty and the raw string otherwise. Ids missing from
        /// LegacyCustomStringFields return without writing. For example, a
        /// UICHWM_INFO_STRING_BAND_SELECTED record with an empty custom string copies its raw
        /// string into DSDBM_CUSTOM_BAND_SELECTED_INFO_STRING.
        /// </summary>
        public virtual void CustomInfoStringValidated(Iprovider provider,int recordNumber)
        {
            IdbItem infoStrings = provider.HeadPartition.Items[(int)(dsdbm_items_head.DSDBM_INFO_STRINGS)];
            IdbItem virtualItem = provider.HeadPartition.Items[(int)((dsdbm_items_head)20000)];
            string customString = infoStrings.Fields["DSDBM_INFO_STRINGS_CUSTOM_STRING"].get_ValueString(recordNumber);
            if (string.IsNullOrEmpty(customString))
            {
                customString = infoStrings.Fields["DSDBM_INFO_STRINGS_STRING"].get_ValueString(recordNumber);
            }
            uichwm_infoStringId_t id = (uichwm_infoStringId_t)(infoStrings.Fields["DSDBM_INFO_STRING_ID"].get_ValueLong(recordNumber));
            if (!LegacyCustomStringFields.ContainsKey(id)) return;  // not a legacy string - expected for most cases
            string uiid = LegacyCustomStringFields[id];
            virtualItem.Fields[uiid].set_ValueString(1, customString);
        }

        /// <summary>
        /// Does the reverse of CustomInfoStringValidated. It takes the edited value of legacy field
        /// uiid and stores it as the custom string of the first info-string record whose id maps to
        /// that field name. If no record maps to it, nothing is written. Storing an empty value
        /// when the text equals the raw string means CopyCustomStringsToRaw later sets that
        /// record's flag to 0.
        /// </summary>
        public virtual void CustomLegacyInfoStringValidated(Iprovider provider,string uiid)
        {
            IdbItem infoStrings = provider.HeadPartition.Items[(int)(dsdbm_items_head.DSDBM_INFO_STRINGS)];
            IdbItem virtualItem = provider.HeadPartition.Items[(int)((dsdbm_items_head)20000)];
            string newValue = virtualItem.Fields[uiid].get_ValueString(1);
            // Try and find a matching label.
            int recordNumber = infoStrings.RecordNumbers
                .Select(record => new { record=record, id=(uichwm_infoStringId_t)(infoStrings.Fields["DSDBM_INFO_STRING_ID"].get_ValueLong(record)) })
                .Where(c=>LegacyCustomStringFields.ContainsKey(c.id))
                .Where(c => LegacyCustomStringFields[c.id] == uiid)
                .Select(c=>c.record)
                .FirstOrDefault();
            // Record numbers are one-based, so 0 means the info string record does not exist.
            if (recordNumber == 0) return;
            if (newValue == infoStrings.Fields["DSDBM_INFO_STRINGS_STRING"].get_ValueString(recordNumber))
            {
                // the new value matches the base -so blank the custom string
                newValue = string.Empty;
            }
            infoStrings.Fields["DSDBM_INFO_STRINGS_CUSTOM_STRING"].set_ValueString(recordNumber,newValue);
        }

        /// <summary>
        /// A non-empty custom string replaces the raw string and sets the flag to 1. An empty or
        /// null one sets the flag to 0 and leaves the raw string as it is, which is the default
        /// that CopyCustomStringsToVirtual set on read unless it changed since.
        /// </summary>
        internal virtual void CopyCustomStringsToRaw(Iprovider provider)
        {
            IdbItem infoStringsItem = provider.HeadPartition.Items[(int)(dsdbm_items_head.DSDBM_INFO_STRINGS)];
            IdbField customFlag = infoStringsItem.Fields["DSDBM_CUSTOM_INFO_STRING_DEFINED"];
            IdbField rawString = infoStringsItem.Fields["DSDBM_INFO_STRINGS_STRING"];
            IdbField customString = infoStringsItem.Fields["DSDBM_INFO_STRINGS_CUSTOM_STRING"];
            foreach (int rNumber in infoStringsItem.RecordNumbers)
            {
                string sValue = customString.get_ValueString(rNumber);
                if (!string.IsNullOrEmpty(sValue))
                {
                    rawString.set_ValueString(rNumber, sValue);
                    customFlag.set_ValueLong(rNumber, 1);
                }
                else
                {
                    customFlag.set_ValueLong(rNumber, 0);
                }
            }
        }

        /// <summary>
        /// Moves each flagged raw string into the custom-string field, resets every raw string to
        /// its per-record default, and mirrors legacy ids into their fields. A record with flag 0
        /// keeps whatever custom string it already had.
        /// </summary>
        internal virtual void CopyCustomStringsToVirtual(Iprovider provider)
        {
            IdbItem infoStringsItem = provider.HeadPartition.Items[(int)(dsdbm_items_head.DSDBM_INFO_STRINGS)];
            IdbField customFlag = infoStringsItem.Fields["DSDBM_CUSTOM_INFO_STRING_DEFINED"];
            IdbField rawString = infoStringsItem.Fields["DSDBM_INFO_STRINGS_STRING"];
            IdbField customString = infoStringsItem.Fields["DSDBM_INFO_STRINGS_CUSTOM_STRING"];
            foreach (int rNumber in infoStringsItem.RecordNumbers)
            {
                if (customFlag.get_ValueLong(rNumber) == 1)
                {
                    customString.set_ValueString(rNumber, rawString.get_ValueString(rNumber));
                }
                // This must follow the copy above, or the flagged value would be overwritten
                // before it is saved.
                rawString.set_ValueString(rNumber, rawString.get_DefaultRecordValue(rNumber));
                // Runs after the reset, so an unflagged legacy record mirrors its default string
                // unless a leftover custom string is present.
                CustomInfoStringValidated(provider,rNumber);
            }
        }
    }
}
