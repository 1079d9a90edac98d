/*
 * Reads and changes the enabled state of menu records stored in a database item, where the
 * conventional, trunked, popup, generic and APCO menu structures each keep the same logical fields
 * under their own field names. Nearly every method first turns a generic field name into the
 * structure's own name through MapFieldName, keyed by the item's ItemID, and then finds records by
 * window id or label id. Records form a tree through parent, child and next fields, and only
 * values above zero are followed as links. Enabling a record can switch its ancestors on, and
 * disabling one can switch ancestors off once no enabled child remains.
 */
using System.Linq;
using Garteno.DataSchema;
using Types;

namespace XpaCore.CommonTier
{
    /// <summary>
    /// Holds no state of its own; every method works on the IdbItem or provider passed in, and most
    /// are virtual so a subclass can replace them.
    /// </summary>
    public class Menu
    {
        /// <summary>
        /// Picks the structure from the head partition by using the enum value as an index, then
        /// defers to the IdbItem overload.
        /// </summary>
        public virtual bool IsMenuItemEnabled(Iprovider provider, dsdbm_items_head menuItem, uichwm_menuActionId_t menuId)
        {
            return IsMenuItemEnabled(provider.HeadPartition.Items[(int)menuItem], menuId);
        }

        /// <summary>
        /// Returns false both when no record has this window id and when the first match is not
        /// enabled, so a caller cannot tell the two apart.
        /// </summary>
        public virtual bool IsMenuItemEnabled(IdbItem menuStructure, uichwm_menuActionId_t menuId)
        {
            bool Found = false;
            int[] RecordNumbers = null;

            // FindMatchesLong fills RecordNumbers with the matching records; only the first of
            // them is read below.
            Found = menuStructure.FindMatchesLong(
                MapFieldName("DSDBM_MENU_WINDOW_ID", menuStructure.ItemID),
                (int)menuId, ref RecordNumbers);
            if (Found)
            {
                // Enabled here means the stored value is exactly 1; any other value reads as
                // false.
                Found = menuStructure.Fields[MapFieldName("DSDBM_MENU_ENABLED", menuStructure.ItemID)]. get_ValueLong(RecordNumbers[0]) == 1;
            }
            return Found;
        }

        /// <summary>
        /// Translates a generic field mnemonic into the one used by the structure whose ItemID is
        /// given, e.g. ("DSDBM_MENU_PARENT", 1002) gives "DSDBM_TRUNKED_MENU_PARENT". An unknown
        /// ItemID or an unlisted name falls through to null, and callers pass the result straight
        /// to Fields.
        /// </summary>
        protected string MapFieldName(string fieldName, int itemId)
        {
            const int convMenuItemId = 1001;
            const int trunkedMenuItemId = 1002;
            const int popupMenuItemId = 1003;
            const int genericCftMenuItemId = 5;
            const int apcoMenuItemId = 1004;

            switch (itemId)
            {
                case convMenuItemId:
                    switch (fieldName)
                    {
                        case "DSDBM_MENU_WINDOW_ID":                return "DSDBM_CONV_MENU_WINDOW_ID";
                        case "DSDBM_MENU_PARENT":                   return "DSDBM_CONV_MENU_PARENT";
                        case "DSDBM_MENU_NEXT":                     return "DSDBM_CONV_MENU_NEXT";
                        case "DSDBM_MENU_PREVIOUS":                 return "DSDBM_CONV_MENU_PREVIOUS";
                        case "DSDBM_MENU_CHILD":                    return "DSDBM_CONV_MENU_CHILD";
                        case "DSDBM_MENU_STRING":                   return "DSDBM_CONV_MENU_STRING";
                        case "DSDBM_MENU_LABEL_ID":                 return "DSDBM_CONV_MENU_LABEL_ID";
                        case "DSDBM_MENU_CHILD_COUNT":              return "DSDBM_CONV_MENU_CHILD_COUNT";
                        case "DSDBM_MENU_ENABLED":                  return "DSDBM_CONV_MENU_ENABLED";
                        // null is returned for the conventional structure's custom label field as
                        // well.
                        case "DSDBM_CUSTOM_MENU_LABEL_DEFINED":     return null;    // Not used in conv so return null
                    }
                    break;
                case trunkedMenuItemId:
                    switch (fieldName)
                    {
                        case "DSDBM_MENU_WINDOW_ID":                return "DSDBM_TRUNKED_MENU_WINDOW_ID";
                        case "DSDBM_MENU_PARENT":                   return "DSDBM_TRUNKED_MENU_PARENT";
                        case "DSDBM_MENU_NEXT":                     return "DSDBM_TRUNKED_MENU_NEXT";
                        case "DSDBM_MENU_PREVIOUS":                 return "DSDBM_TRUNKED_MENU_PREVIOUS";
                        case "DSDBM_MENU_CHILD":                    return "DSDBM_TRUNKED_MENU_CHILD";
                        case "DSDBM_MENU_STRING":                   return "DSDBM_TRUNKED_MENU_STRING";
                        case "DSDBM_MENU_LABEL_ID":                 return "DSDBM_TRUNKED_MENU_LABEL_ID";
                        case "DSDBM_MENU_CHILD_COUNT":              return "DSDBM_TRUNKED_MENU_CHILD_COUNT";
                        case "DSDBM_MENU_ENABLED":                  return "DSDBM_TRUNKED_MENU_ENABLED";
                        case "DSDBM_CUSTOM_MENU_LABEL_DEFINED":     return "DSDBM_TRUNKED_CUSTOM_MENU_LABEL_DEFINED";
                    }
                    break;
                case popupMenuItemId:
                    switch (fieldName)
                    {
                        case "DSDBM_MENU_WINDOW_ID": return "DSDBM_POPUP_MENU_WINDOW_ID";
                        case "DSDBM_MENU_PARENT": return "DSDBM_POPUP_MENU_PARENT";
                        case "DSDBM_MENU_NEXT": return "DSDBM_POPUP_MENU_NEXT";
                        case "DSDBM_MENU_PREVIOUS": return "DSDBM_POPUP_MENU_PREVIOUS";
                        case "DSDBM_MENU_CHILD": return "DSDBM_POPUP_MENU_CHILD";
                        case "DSDBM_MENU_STRING": return "DSDBM_POPUP_MENU_STRING";
                        case "DSDBM_MENU_LABEL_ID": return "DSDBM_POPUP_MENU_LABEL_ID";
                        case "DSDBM_MENU_CHILD_COUNT": return "DSDBM_POPUP_MENU_CHILD_COUNT";
                        case "DSDBM_MENU_ENABLED": return "DSDBM_POPUP_MENU_ENABLED";
                        case "DSDBM_CUSTOM_MENU_LABEL_DEFINED": return "DSDBM_POPUP_CUSTOM_MENU_LABEL_DEFINED";
                    }
                    break;
                // The generic structure maps the other way: the plain name or any prefixed form is
                // accepted and the plain name is returned, e.g. "DSDBM_POPUP_MENU_NEXT" gives
                // "DSDBM_MENU_NEXT".
                case genericCftMenuItemId:
                    switch (fieldName)
                    {
                        case "DSDBM_MENU_WINDOW_ID":
                        case "DSDBM_CONV_MENU_WINDOW_ID":
                        case "DSDBM_TRUNKED_MENU_WINDOW_ID":
                        case "DSDBM_POPUP_MENU_WINDOW_ID":
                            return "DSDBM_MENU_WINDOW_ID";
                        case "DSDBM_MENU_PARENT":
                        case "DSDBM_CONV_MENU_PARENT":
                        case "DSDBM_TRUNKED_MENU_PARENT":
                        case "DSDBM_POPUP_MENU_PARENT":
                            return "DSDBM_MENU_PARENT";
                        case "DSDBM_MENU_NEXT":
                        case "DSDBM_CONV_MENU_NEXT":
                        case "DSDBM_TRUNKED_MENU_NEXT":
                        case "DSDBM_POPUP_MENU_NEXT":
                            return "DSDBM_MENU_NEXT";
                        case "DSDBM_MENU_PREVIOUS":
                        case "DSDBM_CONV_MENU_PREVIOUS":
                        case "DSDBM_TRUNKED_MENU_PREVIOUS":
                        case "DSDBM_POPUP_MENU_PREVIOUS":
                            return "DSDBM_MENU_PREVIOUS";
                        case "DSDBM_MENU_CHILD":
                        case "DSDBM_CONV_MENU_CHILD":
                        case "DSDBM_TRUNKED_MENU_CHILD":
                        case "DSDBM_POPUP_MENU_CHILD":
                            return "DSDBM_MENU_CHILD";
                        case "DSDBM_MENU_STRING":
                        case "DSDBM_CONV_MENU_STRING":
                        case "DSDBM_TRUNKED_MENU_STRING":
                        case "DSDBM_POPUP_MENU_STRING":
                            return "DSDBM_MENU_STRING";
                        case "DSDBM_MENU_LABEL_ID":
                        case "DSDBM_CONV_MENU_LABEL_ID":
                        case "DSDBM_TRUNKED_MENU_LABEL_ID":
                        case "DSDBM_POPUP_MENU_LABEL_ID":
                            return "DSDBM_MENU_LABEL_ID";
                        case "DSDBM_MENU_CHILD_COUNT":
                        case "DSDBM_CONV_MENU_CHILD_COUNT":
                        case "DSDBM_TRUNKED_MENU_CHILD_COUNT":
                        case "DSDBM_POPUP_MENU_CHILD_COUNT":
                            return "DSDBM_MENU_CHILD_COUNT";
                        case "DSDBM_MENU_ENABLED":
                        case "DSDBM_CONV_MENU_ENABLED":
                        case "DSDBM_TRUNKED_MENU_ENABLED":
                        case "DSDBM_POPUP_MENU_ENABLED":
                            return null;    // only child menu's can have their enabled status set
                        // Only the APCO-prefixed custom label name is listed, so the plain custom
                        // label name falls through to null for this structure.
                        case "DSDBM_APCO_CUSTOM_MENU_LABEL_DEFINED":
                            return "DSDBM_CUSTOM_MENU_LABEL_DEFINED";
                    }
                    break;
                case apcoMenuItemId:
                    switch (fieldName)
                    {
                        case "DSDBM_MENU_WINDOW_ID": return "DSDBM_APCO_MENU_WINDOW_ID";
                        case "DSDBM_MENU_PARENT": return "DSDBM_APCO_MENU_PARENT";
                        case "DSDBM_MENU_NEXT": return "DSDBM_APCO_MENU_NEXT";
                        case "DSDBM_MENU_PREVIOUS": return "DSDBM_APCO_MENU_PREVIOUS";
                        case "DSDBM_MENU_CHILD": return "DSDBM_APCO_MENU_CHILD";
                        case "DSDBM_MENU_STRING": return "DSDBM_APCO_MENU_STRING";
                        case "DSDBM_MENU_LABEL_ID": return "DSDBM_APCO_MENU_LABEL_ID";
                        case "DSDBM_MENU_CHILD_COUNT": return "DSDBM_APCO_MENU_CHILD_COUNT";
                        case "DSDBM_MENU_ENABLED": return "DSDBM_APCO_MENU_ENABLED";
                        case "DSDBM_CUSTOM_MENU_LABEL_DEFINED": return "DSDBM_APCO_CUSTOM_MENU_LABEL_DEFINED";
                    }
                    break;
            }
            // Reached when the ItemID or the field name matches no case.
            return null;
        }

        /// <summary>
        /// Scans every record for the first one whose window id equals the action id and returns
        /// its menu string; First throws InvalidOperationException when no record matches.
        /// </summary>
        public virtual string GetMenuLabel(IdbItem menuStructure, uichwm_menuActionId_t menuActionId)
        {
            string menuWindowField = MapFieldName("DSDBM_MENU_WINDOW_ID", menuStructure.ItemID);
            string menuStringField = MapFieldName("DSDBM_MENU_STRING", menuStructure.ItemID);

            int menuItem = menuStructure.RecordNumbers.Where(record => menuStructure.Fields[menuWindowField].get_ValueLong(record) == (int)menuActionId).First();
            return menuStructure.Fields[menuStringField].get_ValueString(menuItem);
        }

        /// <summary>
        /// Returns true only when the stored enabled value actually changed. It returns false when
        /// the menu id is absent or when the record already held the requested state. No parent or
        /// child records are touched.
        /// </summary>
        public virtual bool ChangeMenuItemState(IdbItem menuStructure, uichwm_menuActionId_t menuId, dsdbm_enable_t enabledState)
        {
            int[] recordNumbers = null;

            if (!menuStructure.FindMatchesLong(MapFieldName("DSDBM_MENU_WINDOW_ID", menuStructure.ItemID), (int)menuId, ref recordNumbers))
            {
                return false; // menuID not in menuStructure
            }

            // Read before the write below, so the return value compares the old value with the new
            // one.
            int initialEnabledState = menuStructure.Fields[MapFieldName("DSDBM_MENU_ENABLED", menuStructure.ItemID)].get_ValueLong(recordNumbers[0]);

            menuStructure.Fields[MapFieldName("DSDBM_MENU_ENABLED", menuStructure.ItemID)].set_ValueLong(recordNumbers[0], (int)enabledState);

            return initialEnabledState != (int)enabledState;
        }

        /// <summary>
        /// The uiid only selects which structure to return; just the three listed mnemonics are
        /// accepted, and any other string, including a popup one, throws ArgumentException.
        /// </summary>
        public IdbItem GetMenuStructureItem(Iprovider provider, string uiid)
        {
            switch (uiid)
            {
                case "DSDBM_CONV_MENU_ENABLED": // any random mnemonic in the CONV menu structure
                    return provider.HeadPartition.Items[(int)dsdbm_items_head.DSDBM_MENU_STRUCTURE_CONVENTIONAL];
                case "DSDBM_TRUNKED_MENU_ENABLED": // any random mnemonic in the trunked menu structure
                    return provider.HeadPartition.Items[(int)dsdbm_items_head.DSDBM_MENU_STRUCTURE_TRUNKED];
                case "DSDBM_APCO_MENU_ENABLED": // any random mnemonic in the APCO menu structure
                    return provider.HeadPartition.Items[(int)dsdbm_items_head.DSDBM_MENU_STRUCTURE_APCO];
                default:
                    throw new System.ArgumentException();
            }
        }

        /// <summary>
        /// Gives callers the structure-specific window id field name without exposing MapFieldName.
        /// </summary>
        public string GetMenuWindowFieldId(IdbItem menuStructure)
        {
            return MapFieldName("DSDBM_MENU_WINDOW_ID", menuStructure.ItemID);
        }

        /// <summary>
        /// Resolves the structure from the uiid, then reads the window id at the given record and
        /// casts it to an action id; recordNumber must belong to that structure.
        /// </summary>
        public virtual uichwm_menuActionId_t GetActionId(Iprovider provider, string uiid, int recordNumber)
        {
            IdbItem MenuStructure = GetMenuStructureItem(provider, uiid);
            string MenuWindowField = GetMenuWindowFieldId(MenuStructure);
            return (uichwm_menuActionId_t)MenuStructure.Fields[MenuWindowField].get_ValueLong(recordNumber);
        }

        /// <summary>
        /// Walks up the parent links starting from this record's parent and enables each one; the
        /// record itself is left as it is. E.g. record 7 with parent 3, whose parent is 1 with
        /// parent 0, enables 3 and 1 and then stops.
        /// </summary>
        public virtual void EnableAllAncestors(IdbItem menuItem, int recordNumber)
        {
            IdbField parentField = menuItem.Fields[MapFieldName("DSDBM_MENU_PARENT", menuItem.ItemID)];
            IdbField enabledField = menuItem.Fields[MapFieldName("DSDBM_MENU_ENABLED", menuItem.ItemID)];

            int parentRecord = parentField.get_ValueLong(recordNumber);

            while (parentRecord > 0)
            {
                enabledField.set_ValueLong(parentRecord, (int)dsdbm_enable_t.DSDBM_ENABLED);
                parentRecord = parentField.get_ValueLong(parentRecord);
            }
        }

        /// <summary>
        /// Disables this record's parent when none of the parent's children is enabled, then
        /// repeats the check one level higher. The record itself counts among the children, so its
        /// own state must already be written before this is called.
        /// </summary>
        public virtual void DisableParentIfItHasNoChildren(IdbItem menuItem, int recordNumber)
        {
            IdbField parentField = menuItem.Fields[MapFieldName("DSDBM_MENU_PARENT", menuItem.ItemID)];
            IdbField enabledField = menuItem.Fields[MapFieldName("DSDBM_MENU_ENABLED", menuItem.ItemID)];

            int parentRecordNumber = parentField.get_ValueLong(recordNumber);

            // A parent value below DSDBM_VALUE_ONE means there is no parent to update, which also
            // ends the recursion at the root.
            if (parentRecordNumber < (int)dsdbm_value.DSDBM_VALUE_ONE)
            {
                return;
            }

            // Finds children by scanning all records for a matching parent field rather than
            // following child and next links; Any stops at the first enabled one found.
            var enabledSiblings = menuItem.RecordNumbers
                .Where(itemRecord => parentField.get_ValueLong(itemRecord) == parentRecordNumber)
                .Where(itemRecord => enabledField.get_ValueLong(itemRecord) == (int)dsdbm_enable_t.DSDBM_ENABLED);
            var someSiblingsAreEnabled = enabledSiblings.Any();
            if (someSiblingsAreEnabled)
            {
                return;
            }

            enabledField.set_ValueLong(parentRecordNumber, (int)dsdbm_enable_t.DSDBM_DISABLED);

            // Disabling the parent may leave the grandparent with no enabled child, so the same
            // check runs one level up.
            DisableParentIfItHasNoChildren(menuItem, parentRecordNumber);
        }

        /// <summary>
        /// Copies enabled states from the source structure to the destination by matching label
        /// ids, one destination record at a time, in RecordNumbers order. Each record's cascade
        /// runs before the next, so an ancestor disabled early on can be enabled again by a later
        /// child.
        /// </summary>
        public virtual void TransferCommonVirtualMenuItems(IdbItem sourceMenuItem, IdbItem destMenuItem, Itier destTier)
        {
            IdbField labelIdField = destMenuItem.Fields[MapFieldName("DSDBM_MENU_LABEL_ID", destMenuItem.ItemID)];

            foreach (int destRecordNumber in destMenuItem.RecordNumbers)
            {
                uichwm_menuLabelId_t labelId = (uichwm_menuLabelId_t) labelIdField.get_ValueLong(destRecordNumber);

                // A label missing from the source yields a disabled state, so destination records
                // without a counterpart end up disabled.
                var sourceState = GetEnabledState(sourceMenuItem, labelId);

                SetEnabledStateAndUpdateParents(destTier, destMenuItem, destRecordNumber, sourceState);
            }
        }

        /// <summary>
        /// Looks up a record by label id and returns its enabled state; record numbers below
        /// DSDBM_VALUE_ONE are reported as disabled.
        /// </summary>
        public virtual dsdbm_enable_t GetEnabledState(IdbItem menuItem, uichwm_menuLabelId_t labelId)
        {
            var labelIdField = menuItem.Fields[MapFieldName("DSDBM_MENU_LABEL_ID", menuItem.ItemID)];
            var enabledField = menuItem.Fields[MapFieldName("DSDBM_MENU_ENABLED", menuItem.ItemID)];

            // FirstOrDefault yields 0 when no record carries the label, and the check below then
            // treats that as not found.
            int sourceRecordNumber = menuItem.RecordNumbers
                .Where(record => labelIdField.get_ValueLong(record) == (int)labelId)
                .FirstOrDefault();
            if (sourceRecordNumber < (int)dsdbm_value.DSDBM_VALUE_ONE)
            {
                return dsdbm_enable_t.DSDBM_DISABLED;
            }

            return (dsdbm_enable_t)enabledField.get_ValueLong(sourceRecordNumber);
        }

        /// <summary>
        /// Writes a record's enabled state and then updates its ancestors. Only an enable request
        /// that the tier's validator accepts is written as enabled; a rejected enable is written as
        /// disabled. Messenger output is turned off during validation and restored afterwards.
        /// </summary>
        internal virtual void SetEnabledStateAndUpdateParents(Itier tier, IdbItem menuItem, int recordNumber, dsdbm_enable_t state)
        {
            var field = MapFieldName("DSDBM_MENU_ENABLED", menuItem.ItemID);
            var enabledField = menuItem.Fields[field];

            // Boxed because ValidatingByUIID takes the value by ref as an object; whatever it
            // writes back there is not read, since the constant is written.
            object objectState = state;
            bool oldDisplayMessages = tier.Messenger.DisplayMessages;
            // The previous setting is saved first so the finally block can restore it even if
            // validation throws.
            tier.Messenger.DisplayMessages = false;
            try
            {
                // Short-circuit: the validator is only run for enable requests.
                if (state == dsdbm_enable_t.DSDBM_ENABLED && tier.Validator.ValidatingByUIID(field, ref objectState, recordNumber))
                {
                    enabledField.set_ValueLong(recordNumber, (int)dsdbm_enable_t.DSDBM_ENABLED);
                    EnableAllAncestors(menuItem, recordNumber);
                }
                else
                {
                    enabledField.set_ValueLong(recordNumber, (int)dsdbm_enable_t.DSDBM_DISABLED);
                    DisableParentIfItHasNoChildren(menuItem, recordNumber);
                }
            }
            finally
            {
                tier.Messenger.DisplayMessages = oldDisplayMessages;
            }
        }

        /// <summary>
        /// True if the radio logging action is enabled in the APCO, conventional or trunked
        /// structure, checked in that order and stopping at the first true.
        /// </summary>
        public virtual bool IsRadioLoggingMenuEnabled(Iprovider provider)
        {
            return IsMenuItemEnabled(provider, dsdbm_items_head.DSDBM_MENU_STRUCTURE_APCO, uichwm_menuActionId_t.UICHWM_RADIO_LOGGING_MENU_ACTION_ID)
                   || IsMenuItemEnabled(provider, dsdbm_items_head.DSDBM_MENU_STRUCTURE_CONVENTIONAL, uichwm_menuActionId_t.UICHWM_RADIO_LOGGING_MENU_ACTION_ID)
                   || IsMenuItemEnabled(provider, dsdbm_items_head.DSDBM_MENU_STRUCTURE_TRUNKED, uichwm_menuActionId_t.UICHWM_RADIO_LOGGING_MENU_ACTION_ID);
        }
        /// <summary>
        /// Sets a record and its whole subtree to the given state, then recomputes each ancestor
        /// from its children, without any validator. The field names are mapped with the enum value
        /// of itemId rather than the item's ItemID, so fields resolve only when that value is one
        /// MapFieldName recognises.
        /// </summary>
        public virtual void SetMenuItemState(Iprovider provider, int menuId, dsdbm_enable_t state, dsdbm_items_head itemId)
        {
            IdbPartition Partition = provider.HeadPartition;
            int[] RecordNumbers = null;

            IdbItem item = Partition.Items[(int)itemId];

            bool recordNumbersNotNull = item.FindMatchesLong(MapFieldName("DSDBM_MENU_WINDOW_ID", (int)itemId), menuId, ref RecordNumbers);

            if (recordNumbersNotNull)
            {
                // Only the first record with this window id is changed.
                int recordId = RecordNumbers[0];

                RecursiveStateChange(item, recordId, (int)itemId, state);
                UpdateParent(item, recordId, (int)itemId);
            }
        }

        /// <summary>
        /// Writes the state on this record, then recurses depth-first into each child. The child
        /// field gives the first child and next links its siblings. The loop stops on a
        /// non-positive next value or on returning to the first child.
        /// </summary>
        private void RecursiveStateChange(IdbItem menuStructure, int recordId, int itemId, dsdbm_enable_t state)
        {
            menuStructure.Fields[MapFieldName("DSDBM_MENU_ENABLED", itemId)].set_ValueLong(recordId, System.Convert.ToInt32(state));

            int childId = menuStructure.Fields[MapFieldName("DSDBM_MENU_CHILD", itemId)].get_ValueLong(recordId);
            int firstChildId = childId;

            while (childId > 0)
            {
                RecursiveStateChange(menuStructure, childId, itemId, state);
                childId = menuStructure.Fields[MapFieldName("DSDBM_MENU_NEXT", itemId)].get_ValueLong(childId);
                // Guards against sibling lists that wrap around to their first entry, which would
                // otherwise loop forever.
                if (childId == firstChildId)
                {
                    return;
                }
            }
        }

        /// <summary>
        /// Sets the parent enabled if any of its children is enabled and to 0 otherwise, then does
        /// the same for each ancestor up to the root. Unlike DisableParentIfItHasNoChildren, it can
        /// switch a parent on as well as off, and it finds children by following child and next
        /// links.
        /// </summary>
        private void UpdateParent(IdbItem menuStructure, int recordId, int itemId)
        {
            int parentId = menuStructure.Fields[MapFieldName("DSDBM_MENU_PARENT", itemId)].get_ValueLong(recordId);
            if (parentId > 0)
            {
                int childId = menuStructure.Fields[MapFieldName("DSDBM_MENU_CHILD", itemId)].get_ValueLong(parentId);
                int firstId = childId;
                // Stays 0 unless an enabled child is found, and 0 is what gets written to the
                // parent in that case.
                int parentMenuState = 0;

                while (childId > 0)
                {
                    if (menuStructure.Fields[MapFieldName("DSDBM_MENU_ENABLED", itemId)].get_ValueLong(childId) == (int)dsdbm_enable_t.DSDBM_ENABLED)
                    {
                        parentMenuState = (int)dsdbm_enable_t.DSDBM_ENABLED;
                        break;
                    }
                    childId = menuStructure.Fields[MapFieldName("DSDBM_MENU_NEXT", itemId)].get_ValueLong(childId);
                    if (childId == firstId)
                    {
                        break;
                    }
                }

                menuStructure.Fields[MapFieldName("DSDBM_MENU_ENABLED", itemId)].set_ValueLong(parentId, parentMenuState);
                // Recurses with the parent as the new record so the grandparent is recomputed from
                // its own children.
                UpdateParent(menuStructure, parentId, itemId);
            }
        }
    }
}
