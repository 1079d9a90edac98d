using System;
using System.Linq;
using ComVectorLib1;
using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources.Properties;
using Garteno.DataSchema;
using Garteno.DataSchema.Head;
using Types;
using CommonTier = XpaCore.CommonTier;
using CommonGlobals = XpaCore.CommonGlobals;

namespace Tiers.T8200
{
    /// <summary>
    /// Abstract base for menu tiers; it declares no state of its own beyond the two action lists
    /// read by ValidateMenuItemStateChange, and every method works on items passed in or taken from
    /// the provider's head partition.
    /// </summary>
    public abstract class MenuBase : CommonTier.Menu
    {
        /// <summary>
        /// Depth cap for parent-chain walks: BacktrackPath and BacktrackPathMenuIDs contribute an
        /// empty string at depth 50, IsNodeDisabled reports disabled at that depth, and
        /// IsRawMenuItemEnabled returns 0 beyond 50 steps, so a cycle in the PARENT links cannot
        /// recurse or loop without end.
        /// </summary>
        protected const short MENU_RECURSION_WATCHDOG = 50;

        #region SwapFirstRecord

        /// <summary>
        /// Used by AddHiddenItem when a hidden node must lead a top-level ring of a virtual item:
        /// the content of destination record 1 is moved into the freshly added record lngDestRec,
        /// so that record 1 is free for the hidden node, which the caller copies into it next.
        /// Every read and write here is on objDest, and the returned 1 is the record number the
        /// caller must fill.
        /// </summary>
        protected int SwapFirstRecord(IdbItem objSrc, IdbItem objDest, int lngDestItemId, int lngDestRec)
        {
            int[] alngIndicies = null;

            // WINDOW_ID, STRING and CHILD_COUNT of record 1 are copied to the new record, using
            // field names mapped for the destination item's id.
            var objField = objDest.Fields[MapFieldName("DSDBM_MENU_WINDOW_ID", lngDestItemId)];

            objField.set_ValueLong(lngDestRec, objField.get_ValueLong(1));

            objField = objDest.Fields[MapFieldName("DSDBM_MENU_STRING", lngDestItemId)];

            objField.set_ValueString(lngDestRec, objField.get_ValueString(1));

            objField = objDest.Fields[MapFieldName("DSDBM_MENU_CHILD_COUNT", lngDestItemId)];

            objField.set_ValueLong(lngDestRec, objField.get_ValueLong(1));

            objField = objDest.Fields[MapFieldName("DSDBM_MENU_PARENT", lngDestItemId)];

            // Every record whose PARENT is record 1 is re-parented to the new record, because the
            // children follow record 1's content to its new place; virtual items store parents as
            // plain record numbers, so the value 1 here means record 1 itself.
            if (objField.FindMatchesLong(1, ref alngIndicies))
            {
                foreach (var lngRec in alngIndicies)
                {
                    objField.set_ValueLong(lngRec, lngDestRec);
                }
            }

            // After its children are moved, the new record takes over record 1's own parent.
            objField.set_ValueLong(lngDestRec, objField.get_ValueLong(1));

            objField = objDest.Fields[MapFieldName("DSDBM_MENU_NEXT", lngDestItemId)];

            // The new record is linked right after record 1: it inherits record 1's NEXT, record 1
            // now points at it, and its PREVIOUS is set to 1 below. For example, with record 1
            // pointing at 4 and a new record 9, the result is 1→9→4.
            objField.set_ValueLong(lngDestRec, objField.get_ValueLong(1));
            objField.set_ValueLong(1, lngDestRec);

            objField = objDest.Fields[MapFieldName("DSDBM_MENU_PREVIOUS", lngDestItemId)];

            objField.set_ValueLong(lngDestRec, 1);

            objField = objDest.Fields[MapFieldName("DSDBM_MENU_CHILD", lngDestItemId)];

            // The child list moves with the content and record 1 is left childless, ready to
            // receive the hidden node's details.
            objField.set_ValueLong(lngDestRec, objField.get_ValueLong(1));
            objField.set_ValueLong(1, 0);

            objField = objDest.Fields[MapFieldName("DSDBM_MENU_ENABLED", lngDestItemId)];

            objField.set_ValueLong(lngDestRec, objField.get_ValueLong(1));

            objField = objDest.Fields[MapFieldName("DSDBM_MENU_LABEL_ID", lngDestItemId)];

            objField.set_ValueLong(lngDestRec, objField.get_ValueLong(1));

            // The custom-label flag exists only in some item layouts, so it is copied only when
            // the destination has the field.
            if (objDest.Fields.Exists(MapFieldName("DSDBM_CUSTOM_MENU_LABEL_DEFINED", lngDestItemId)))
            {
                var objCustomMenuLabelDefinedField = objDest.Fields[MapFieldName("DSDBM_CUSTOM_MENU_LABEL_DEFINED", lngDestItemId)];
                objCustomMenuLabelDefinedField.set_ValueLong(lngDestRec, objCustomMenuLabelDefinedField.get_ValueLong(1));
            }

            return 1;
        }

        #endregion

        #region CopyDetails

        /// <summary>
        /// Copies one node's payload (window id, string, label id, custom-label flag and, for
        /// virtual destinations, child count) from lngSrcRec to lngDestRec, leaving every link
        /// field to the caller. The direction follows the destination's item id: a virtual
        /// destination reads plain raw field names from objSrc and writes mapped names, while a raw
        /// destination reads names mapped for objSrc's item id and writes plain names. Any other
        /// destination id copies nothing.
        /// </summary>
        protected void CopyDetails(IdbItem objSrc, IdbItem objDest, int lngSrcRec, int lngDestRec)
        {
            int id = objDest.ItemID;

            switch ((dsdbm_items_head) id)
            {
                case dsdbm_items_head.DSDBM_MENU_BOTTOM_POPUP_STRUCTURE:
                case dsdbm_items_head.DSDBM_MENU_STRUCTURE_APCO:
                case dsdbm_items_head.DSDBM_MENU_STRUCTURE_TRUNKED:
                case dsdbm_items_head.DSDBM_MENU_STRUCTURE_CONVENTIONAL:
                    objDest.Fields[MapFieldName("DSDBM_MENU_WINDOW_ID", id)].set_ValueLong(lngDestRec, objSrc.Fields["DSDBM_MENU_WINDOW_ID"].get_ValueLong(lngSrcRec));
                    objDest.Fields[MapFieldName("DSDBM_MENU_STRING", id)].set_ValueString(lngDestRec, objSrc.Fields["DSDBM_MENU_STRING"].get_ValueString(lngSrcRec));
                    // The label id is copied only when the raw source carries that field.
                    if (objSrc.Fields.Exists("DSDBM_MENU_LABEL_ID"))
                    {
                        objDest.Fields[MapFieldName("DSDBM_MENU_LABEL_ID", id)].set_ValueLong(lngDestRec, objSrc.Fields["DSDBM_MENU_LABEL_ID"].get_ValueLong(lngSrcRec));
                    }
                    // Raw CHILD_COUNT counts enabled children only (WriteListToRaw,
                    // AppendChildEntry and RebuildMenuEntriesChildren keep it that way), so a
                    // virtual node starts from that count and AddHiddenItem raises it for each
                    // hidden child it attaches.
                    objDest.Fields[MapFieldName("DSDBM_MENU_CHILD_COUNT", id)].set_ValueLong(lngDestRec, objSrc.Fields["DSDBM_MENU_CHILD_COUNT"].get_ValueLong(lngSrcRec));
                    // The non-short-circuit & evaluates both Exists checks; the flag is copied
                    // only when both items carry it.
                    if (objSrc.Fields.Exists("DSDBM_CUSTOM_MENU_LABEL_DEFINED") & objDest.Fields.Exists(MapFieldName("DSDBM_CUSTOM_MENU_LABEL_DEFINED", id)))
                    {
                        objDest.Fields[MapFieldName("DSDBM_CUSTOM_MENU_LABEL_DEFINED", id)].set_ValueLong(lngDestRec, objSrc.Fields["DSDBM_CUSTOM_MENU_LABEL_DEFINED"].get_ValueLong(lngSrcRec));
                    }
                    break;
                // Raw destination: CHILD_COUNT is not copied here, because WriteListToRaw and
                // WriteDeadTree write the count themselves after walking the ring.
                case dsdbm_items_head.DSDBM_MENU_STRUCTURE_RAW:
                    int srcId = objSrc.ItemID;
                    objDest.Fields["DSDBM_MENU_WINDOW_ID"].set_ValueLong(lngDestRec, objSrc.Fields[MapFieldName("DSDBM_MENU_WINDOW_ID", srcId)].get_ValueLong(lngSrcRec));
                    objDest.Fields["DSDBM_MENU_STRING"].set_ValueString(lngDestRec, objSrc.Fields[MapFieldName("DSDBM_MENU_STRING", srcId)].get_ValueString(lngSrcRec));
                    if (objDest.Fields.Exists("DSDBM_MENU_LABEL_ID"))
                    {
                        objDest.Fields["DSDBM_MENU_LABEL_ID"].set_ValueLong(lngDestRec, objSrc.Fields[MapFieldName("DSDBM_MENU_LABEL_ID", srcId)].get_ValueLong(lngSrcRec));
                    }

                    // A raw destination that has the flag always receives a value: the source's
                    // flag when the source has one, otherwise 0.
                    if (objDest.Fields.Exists("DSDBM_CUSTOM_MENU_LABEL_DEFINED"))
                    {
                        if (objSrc.Fields.Exists(MapFieldName("DSDBM_CUSTOM_MENU_LABEL_DEFINED", srcId)))
                        {
                            objDest.Fields["DSDBM_CUSTOM_MENU_LABEL_DEFINED"].set_ValueLong(lngDestRec, objSrc.Fields[MapFieldName("DSDBM_CUSTOM_MENU_LABEL_DEFINED", srcId)].get_ValueLong(lngSrcRec));
                        }
                        else
                        {
                            objDest.Fields["DSDBM_CUSTOM_MENU_LABEL_DEFINED"].set_ValueLong(lngDestRec, 0);
                        }
                    }

                    break;
            }
        }

        #endregion

        /// <summary>
        /// Reports every checkbox as enabled, whatever tier, UI id or record is passed.
        /// </summary>
        public bool CheckBoxEnabled(Itier objTier, string strUIID, int lngRec)
        {
            return true;
        }


        /// <summary>
        /// Reports label editing as unavailable for every tier, UI id and record.
        /// </summary>
        public bool LabelEditEnabled(Itier objTier, string strUIID, int lngRec)
        {
            return false;
        }

        /// <summary>
        /// Returns every raw node without a custom label to the language default string for its
        /// label id, then, when the raw item carries the custom-label flag, pushes the current
        /// strings to the zone and workgroup custom fields through SetZonesMenuStringCustomField.
        /// The defaults come from the pipe-delimited RecordDefaults of the LABEL_ID and STRING
        /// fields, paired by position.
        /// </summary>
        public void ResetMenuStringLanguageOnPostRead(Itier objTier)
        {
            var dictLabelToStringMap = new System.Collections.Generic.Dictionary<string, string>();

            var headPartition = objTier.CurrentProvider.HeadPartition;
            var objMenuStructure = headPartition.Items[(int)dsdbm_items_head.DSDBM_MENU_STRUCTURE_RAW];

            string[] vstrMenuLabelId = CommonGlobals.SplitString(objMenuStructure.Fields["DSDBM_MENU_LABEL_ID"].RecordDefaults, "|", -1, CompareMethod.Binary); // meaning supplied by language table
            string[] vstrMenuString = CommonGlobals.SplitString(objMenuStructure.Fields["DSDBM_MENU_STRING"].RecordDefaults, "|", -1, CompareMethod.Binary); // the default window string

            // The two default lists are paired by position; for example, label defaults "5|7" with
            // string defaults "Alpha|Beta" give 5→Alpha and 7→Beta. A repeated label id makes
            // Dictionary.Add throw, and a string list shorter than the label list makes ElementAt
            // throw.
            for (var intIndex = 0; intIndex < vstrMenuLabelId.Length; intIndex++)
            {
                dictLabelToStringMap.Add(vstrMenuLabelId.ElementAt(intIndex), vstrMenuString.ElementAt(intIndex));
            }

            // N.b. fields in these items are 1-indexed
            var countOfMenuStructureRecords = objMenuStructure.RecordCount;
            for (var intIndex = 1; intIndex <= countOfMenuStructureRecords; intIndex++)
            {
                // Only records flagged 0 are reset, and when the flag field is missing nothing is
                // reset at all. The label id is looked up as decimal text, so a label id absent
                // from the defaults throws KeyNotFoundException.
                if (objMenuStructure.Fields.Exists("DSDBM_CUSTOM_MENU_LABEL_DEFINED") && (objMenuStructure.Fields["DSDBM_CUSTOM_MENU_LABEL_DEFINED"].get_ValueLong(intIndex) == 0))
                {
                    objMenuStructure.Fields["DSDBM_MENU_STRING"].set_ValueString(intIndex, dictLabelToStringMap[Convert.ToString(objMenuStructure.Fields["DSDBM_MENU_LABEL_ID"].get_ValueLong(intIndex))]);
                }
            }

            // SetZonesMenuStringCustomField reads the flag field without checking that it exists,
            // hence this guard.
            if (objMenuStructure.Fields.Exists("DSDBM_CUSTOM_MENU_LABEL_DEFINED"))
            {
                SetZonesMenuStringCustomField(objTier);
            }
        }
        
        /// <summary>
        /// Copies each raw node's current string into the provider-level custom field that matches
        /// its label id, so those fields mirror the menu. Workgroup and repeater-toggle labels go
        /// through SetCustomMenuString instead, which can also pull a stored custom string into the
        /// menu; the two workgroup cases run only when the MPT item's zone-workgroup flag is 1.
        /// </summary>
        public void SetZonesMenuStringCustomField(Itier objTier)
        {
            var provider = objTier.CurrentProvider;
            var objMenuStructure = provider.HeadPartition.Items[(int)dsdbm_items_head.DSDBM_MENU_STRUCTURE_RAW];

            var menuLabelIdField = objMenuStructure.Fields["DSDBM_MENU_LABEL_ID"];
            var menuStringField = objMenuStructure.Fields["DSDBM_MENU_STRING"];
            var customMenuDefinedField = objMenuStructure.Fields["DSDBM_CUSTOM_MENU_LABEL_DEFINED"];

            // Stays false when the MPT item or its flag field is absent, which skips both
            // workgroup labels.
            var usesPerWorkgroupZones = false;
            if (provider.Items.Exists((int) dsdbm_items_head.DSDBM_MPT)) {
                var mptItem = provider.Items[(int) dsdbm_items_head.DSDBM_MPT];
                if (mptItem.Fields.Exists("DSDBM_MPT_USE_ZONE_WORKGROUP_UI"))
                {
                    var dsdbm_mpt_use_zone_workgroup_ui = mptItem.Fields["DSDBM_MPT_USE_ZONE_WORKGROUP_UI"];
                    usesPerWorkgroupZones = dsdbm_mpt_use_zone_workgroup_ui.get_ValueLong(1) == 1;
                }
            }

            // N.b. fields in these items are 1-indexed
            var countOfMenuStructureRecords = objMenuStructure.RecordCount;
            // Each matching record overwrites the single value at record 1 of its target field, so
            // when label ids repeat, the last matching record wins.
            for (var intIndex = 1; intIndex <= countOfMenuStructureRecords; intIndex++)
            {
                var uichwm_menuLabelId = (uichwm_menuLabelId_t)menuLabelIdField.get_ValueLong(intIndex);
                switch (uichwm_menuLabelId)
                {
                    case uichwm_menuLabelId_t.uichwm_ZONES:
                        provider.get_Field("DSDBM_CUSTOM_ZONES_MENU_LABEL").set_ValueString(1, menuStringField.get_ValueString(intIndex));
                        break;
                    case uichwm_menuLabelId_t.uichwm_WORKGROUPS:
                        if (usesPerWorkgroupZones) { SetCustomMenuString(provider, menuStringField, customMenuDefinedField, intIndex, uichwm_menuLabelId_t.uichwm_WORKGROUPS, "DSDBM_CUSTOM_WORKGROUPS_MENU_LABEL_WORKGROUP_SETUP"); }
                        break;
                    case uichwm_menuLabelId_t.uichwm_MY_WORKGROUPS:
                        if (usesPerWorkgroupZones) { SetCustomMenuString(provider, menuStringField, customMenuDefinedField, intIndex, uichwm_menuLabelId_t.uichwm_MY_WORKGROUPS, "DSDBM_CUSTOM_WORKGROUPS_MENU_LABEL_MY_WORKGROUPS"); }
                        break;
                    case uichwm_menuLabelId_t.uichwm_CHANGE_ZONE:
                        provider.get_Field("DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL").set_ValueString(1, menuStringField.get_ValueString(intIndex));
                        break;
                    case uichwm_menuLabelId_t.uichwm_SET_ZONE:
                        provider.get_Field("DSDBM_CUSTOM_SET_ZONE_MENU_LABEL").set_ValueString(1, menuStringField.get_ValueString(intIndex));
                        break;
                    case uichwm_menuLabelId_t.uichwm_SET_WORKGROUP:
                        provider.get_Field("DSDBM_CUSTOM_SET_WORKGROUP_MENU_LABEL").set_ValueString(1, menuStringField.get_ValueString(intIndex));
                        break;
                    case uichwm_menuLabelId_t.uichwm_SEND_TO_WORKGROUP:
                        provider.get_Field("DSDBM_CUSTOM_SEND_TO_WORKGROUP_MENU_LABEL").set_ValueString(1, menuStringField.get_ValueString(intIndex));
                        break;
                    case uichwm_menuLabelId_t.uichwm_RPT_TOG_CALL_MODE:
                        SetCustomMenuString(provider, menuStringField, customMenuDefinedField, intIndex, uichwm_menuLabelId_t.uichwm_RPT_TOG_CALL_MODE, "DSDBM_CUSTOM_REPEATER_TOGGLE_MENU_LABEL");
                        break;
                }
            }
        }

        /// <summary>
        /// Keeps a raw menu string and its stored custom string in the DSDBM_USS item in step. If
        /// the menu string still equals the language default for labelId, the stored custom string
        /// replaces it and the record is flagged custom; in every case the resulting menu string is
        /// then written back to the stored field. Nothing happens when the USS item lacks
        /// customStringFieldUiid.
        /// </summary>
        private void SetCustomMenuString(Iprovider provider, IdbField menuStringField, IdbField customMenuDefinedField, int currentMenuRecord, uichwm_menuLabelId_t labelId, string customStringFieldUiid)
        {
            var dsdbm_uss = provider.HeadPartition.Items[(int)dsdbm_items_head.DSDBM_USS];
            if (dsdbm_uss.Fields.Exists(customStringFieldUiid))
            {
                var customStringField = dsdbm_uss.Fields[customStringFieldUiid];
                // For example, with default "Workgroups" and stored "Teams", a menu string
                // "Workgroups" becomes "Teams" with flag 1, while a menu string already edited to
                // "Crews" overwrites the stored value with "Crews".
                if (menuStringField.get_ValueString(currentMenuRecord) == GetDefaultStringForLabelId(provider, labelId))
                {
                    customMenuDefinedField.set_ValueLong(currentMenuRecord, 1);
                    menuStringField.set_ValueString(currentMenuRecord, customStringField.get_ValueString(1));
                }
                customStringField.set_ValueString(1, menuStringField.get_ValueString(currentMenuRecord));
            }
        }

        #region OnPostRead

        /// <summary>
        /// Rebuilds the conventional, trunked, bottom-popup and, when present, APCO virtual items
        /// from the raw tree. For each entry point it picks a destination item, records where the
        /// branch will start in that item, copies the root's string and labels into the entry
        /// record, and writes the root's child ring as enabled nodes. Raw records that no branch
        /// reached are then added as hidden nodes. arrlngRecHandled maps raw records to destination
        /// records and is shared with every helper called from here.
        /// </summary>
        public void OnPostRead(Itier objTier)
        {
            var headPartition = objTier.CurrentProvider.HeadPartition;

            var convMenu = headPartition.Items[(int) dsdbm_items_head.DSDBM_MENU_STRUCTURE_CONVENTIONAL];
            var mptMenu = headPartition.Items[(int) dsdbm_items_head.DSDBM_MENU_STRUCTURE_TRUNKED];
            var popupMenu = headPartition.Items[(int) dsdbm_items_head.DSDBM_MENU_BOTTOM_POPUP_STRUCTURE];
	        var objMenuStructureRaw = headPartition.Items[(int) dsdbm_items_head.DSDBM_MENU_STRUCTURE_RAW];
            var apcoMenu = headPartition.Items.Exists((int) dsdbm_items_head.DSDBM_MENU_STRUCTURE_APCO) ? headPartition.Items[(int) dsdbm_items_head.DSDBM_MENU_STRUCTURE_APCO] : null;
            // All virtual items are emptied first, so everything below appends from record 1
            // upward.
            apcoMenu?.EmptyItem(true);

            convMenu.EmptyItem(true);
            mptMenu.EmptyItem(true);
            popupMenu.EmptyItem(true);
           
            if (objMenuStructureRaw.RecordCount > 0)
            {
                // One slot per raw record, indexed by record number minus one: 0 means not yet
                // placed, -1 means consumed or skipped, and any other value is the destination
                // record that received it. Raw record 1 is marked consumed up front, so it is
                // never copied.
                var arrlngRecHandled = new int[objMenuStructureRaw.RecordCount];
                arrlngRecHandled[0] = -1;

                var entriesItem = headPartition.Items[(int)dsdbm_items_head.DSDBM_MENU_STRUCTURE_ENTRIES];

                int countOfEntriesItems = entriesItem.RecordCount;
                // Entry points are handled in record order; each written branch grows its
                // destination, so later entry points sharing a destination get higher virtual
                // positions.
                for (int entriesRecord = 1; entriesRecord <= countOfEntriesItems; entriesRecord++)
                {
                    int lngEntryPos = -1;
                    var currentMenuEntryPointID = (uichwm_menuActionId_t)(entriesItem.Fields["DSDBM_MENU_ENTRY_POINT_ID"].get_ValueLong(entriesRecord));
                    int entryPointMode;
                    IdbItem destinationItem;

                    // The three main menus have set modes and destinations; every other entry
                    // point uses the mode stored in its own record and goes to the popup item.
                    switch (currentMenuEntryPointID)
                    {
                        case uichwm_menuActionId_t.uichwm_CONVENTIONAL_MAIN_MENU:
                            entryPointMode = 1;
                            destinationItem = convMenu;
                            break;
                        case uichwm_menuActionId_t.uichwm_TRUNKED_MAIN_MENU:
                            entryPointMode = 2;
                            destinationItem = mptMenu;
                            break;
                        case uichwm_menuActionId_t.uichwm_MENU_OPTIONS_MENU:
                            entryPointMode = 1;
                            destinationItem = apcoMenu;
                            break;
                        default:
                            entryPointMode = entriesItem.Fields["DSDBM_MENU_ENTRY_POINT_MODE"].get_ValueLong(entriesRecord);
                            destinationItem = popupMenu;
                            break;
                    }

                    // A mode of -1 leaves lngEntryPos at -1, so the entry is skipped. Otherwise
                    // the entry record is looked up by mode and id, and the record found, not
                    // entriesRecord itself, is the one updated below.
                    if (entryPointMode != -1)
                    {
                        lngEntryPos = entriesItem.FindMatch(new[] { "DSDBM_MENU_ENTRY_POINT_MODE", "DSDBM_MENU_ENTRY_POINT_ID" }, new object[] { entryPointMode, currentMenuEntryPointID }, MatchType.EdbAnd);
                    }

                    if (lngEntryPos > 0)
                    {
                        // The branch's first node will be the next record added to the
                        // destination, so its position is RecordCount + 1; for example, a
                        // destination holding 12 records gets 13. IsMenuActionEnabled later starts
                        // its search there.
                        entriesItem.Fields["DSDBM_MENU_ENTRY_POINT_VIRTUAL"].set_ValueLong(lngEntryPos, destinationItem.RecordCount + 1);

                        // ENTRY_POINT holds the root's raw record number minus one.
                        int rootSourceBranchIndex = entriesItem.Fields["DSDBM_MENU_ENTRY_POINT"].get_ValueLong(lngEntryPos) + 1;

                        // Just skip writing the branch, we know what it is and it is in the right place.
                        // If the record pointed at by a menu entry point does not match the type expected
                        //  it must be written again as a record now exists in this area that shouldn't be here
                        if (objMenuStructureRaw.Fields["DSDBM_MENU_WINDOW_ID"].get_ValueLong(rootSourceBranchIndex) == (int)(currentMenuEntryPointID))
                        {
                            entriesItem.Fields["DSDBM_MENU_STRING"].set_ValueString(lngEntryPos, objMenuStructureRaw.Fields["DSDBM_MENU_STRING"].get_ValueString(rootSourceBranchIndex));

                            if (entriesItem.Fields.Exists("DSDBM_MENU_LABEL_ID"))
                            {
                                entriesItem.Fields["DSDBM_MENU_LABEL_ID"].set_ValueLong(lngEntryPos, objMenuStructureRaw.Fields["DSDBM_MENU_LABEL_ID"].get_ValueLong(rootSourceBranchIndex));
                            }
                            if (entriesItem.Fields.Exists("DSDBM_CUSTOM_MENU_LABEL_DEFINED") & objMenuStructureRaw.Fields.Exists("DSDBM_CUSTOM_MENU_LABEL_DEFINED"))
                            {
                                entriesItem.Fields["DSDBM_CUSTOM_MENU_LABEL_DEFINED"].set_ValueLong(lngEntryPos, objMenuStructureRaw.Fields["DSDBM_CUSTOM_MENU_LABEL_DEFINED"].get_ValueLong(rootSourceBranchIndex));
                            }

                            // We will be hiding any items that are unskippable
                            arrlngRecHandled[rootSourceBranchIndex - 1] = -1;

                            // The branch written starts at the root's first child (CHILD + 1). The
                            // root itself stays out of the virtual item and only lends its string
                            // and labels to the entry record.
                            rootSourceBranchIndex = objMenuStructureRaw.Fields["DSDBM_MENU_CHILD"].get_ValueLong(rootSourceBranchIndex) + 1;
                        }
                        else
                        {
                            // Find example, because we expected to find one
                            int lngExampleLocation = objMenuStructureRaw.Fields["DSDBM_MENU_WINDOW_ID"].FindLong((int)(currentMenuEntryPointID));
                            // The string and labels come from the first raw record with the
                            // expected window id. A root index of 0 then skips the branch write,
                            // so this entry adds no enabled nodes.
                            entriesItem.Fields["DSDBM_MENU_STRING"].set_ValueString(lngEntryPos, objMenuStructureRaw.Fields["DSDBM_MENU_STRING"].get_ValueString(lngExampleLocation));
                            entriesItem.Fields["DSDBM_MENU_LABEL_ID"].set_ValueLong(lngEntryPos, objMenuStructureRaw.Fields["DSDBM_MENU_LABEL_ID"].get_ValueLong(lngExampleLocation));
                            if (entriesItem.Fields.Exists("DSDBM_CUSTOM_MENU_LABEL_DEFINED") & objMenuStructureRaw.Fields.Exists("DSDBM_CUSTOM_MENU_LABEL_DEFINED"))
                            {
                                entriesItem.Fields["DSDBM_CUSTOM_MENU_LABEL_DEFINED"].set_ValueLong(lngEntryPos, objMenuStructureRaw.Fields["DSDBM_CUSTOM_MENU_LABEL_DEFINED"].get_ValueLong(lngExampleLocation));
                            }
                            rootSourceBranchIndex = 0;
                        }
                        if (rootSourceBranchIndex != 0)
                        {
                            WriteEntriesToVirtualTable(ref arrlngRecHandled, objMenuStructureRaw, destinationItem, rootSourceBranchIndex);
                        }
                    }
                }
                // AddHiddenMenuItems treats raw records numbered up to entries RecordCount + 1 as
                // root records and the rest as ordinary nodes.
                AddHiddenMenuItems(objMenuStructureRaw, convMenu, mptMenu, popupMenu, apcoMenu, ref arrlngRecHandled, entriesItem.RecordCount + 1);
            }
        }
        #endregion

        #region WriteEntriesToVirtualTable

        /// <summary>
        /// Copies one raw sibling ring, starting at record lngSrcStart, into objDest as enabled
        /// nodes under lngDestParent (0 for top level), recursing into each copied node's children.
        /// Raw links are read as value + 1, destination links are written as plain record numbers,
        /// and the copied ring is closed at the end. Returns true when the walk came back to
        /// lngSrcStart and false when it stopped on the watchdog.
        /// </summary>
        private bool WriteEntriesToVirtualTable(ref int[] arrlngRecHandled, IdbItem objSrc, IdbItem objDest, int lngSrcStart, int lngDestParent = 0)
        {
            int lngDest = 0;
            int lngFirstDest = 0;

            int lngDestItemId = objDest.ItemID;
            int lngPrevious = -1;
            int lngSrc = lngSrcStart;
            int lngWatchdog = 0;
            // At most one step per raw record, so a ring that never returns to lngSrcStart still
            // ends.
            int lngWatchdogLimit = objSrc.RecordCount;

            var dsdbm_menu_window_idField = objSrc.Fields["DSDBM_MENU_WINDOW_ID"];
            
            var destDsdbmMenuNextField = objDest.Fields[MapFieldName("DSDBM_MENU_NEXT", lngDestItemId)];


            do
            {
                // Records with a window id of 316 or more are passed over: they get no destination
                // record and no mapping entry, and their children are not visited.
                if (dsdbm_menu_window_idField.get_ValueLong(lngSrc) < 316)
                {

                    lngDest = objDest.AddRecord();
                    arrlngRecHandled[lngSrc - 1] = lngDest;
                    var destDsdbmMenuPreviousField = objDest.Fields[MapFieldName("DSDBM_MENU_PREVIOUS", lngDestItemId)];
                    // The first copied sibling becomes the parent's CHILD; each later one is
                    // linked after lngPrevious in both directions.
                    if (lngPrevious == -1)
                    {
                        if (lngDestParent != 0)
                        {
                            objDest.Fields[MapFieldName("DSDBM_MENU_CHILD", lngDestItemId)].set_ValueLong(lngDestParent, lngDest);
                        }
                        lngFirstDest = lngDest;
                    }
                    else
                    {
                        destDsdbmMenuNextField.set_ValueLong(lngPrevious, lngDest);
                        destDsdbmMenuPreviousField.set_ValueLong(lngDest, lngPrevious);
                    }
                    CopyDetails(objSrc, objDest, lngSrc, lngDest);

                    objDest.Fields[MapFieldName("DSDBM_MENU_PARENT", lngDestItemId)].set_ValueLong(lngDest, lngDestParent);
                    objDest.Fields[MapFieldName("DSDBM_MENU_ENABLED", lngDestItemId)].set_ValueLong(lngDest, 1);

	                // N.b. fields in these items are 1-indexed
                    if (objSrc.Fields["DSDBM_MENU_CHILD_COUNT"].get_ValueLong(lngSrc) != 0)
                    {
                        // Recursion happens only for raw nodes with a nonzero child count; the
                        // children start at CHILD + 1, and their parent is the record just added.
                        int lngNewDestParent = objSrc.Fields["DSDBM_MENU_CHILD"].get_ValueLong(lngSrc) + 1;
                        WriteEntriesToVirtualTable(ref arrlngRecHandled, objSrc, objDest, lngNewDestParent, lngDest);
                    }
                    lngPrevious = lngDest;
                }
                // Raw NEXT is a record number minus one. For example, NEXT values 5, 6 and 4 on
                // records 5, 6 and 7 walk 5→6→7→5, and the loop ends back at the start.
                lngSrc = objSrc.Fields["DSDBM_MENU_NEXT"].get_ValueLong(lngSrc) + 1;
	            lngWatchdog++;
            } while (!(lngSrc == lngSrcStart || lngWatchdog >= lngWatchdogLimit));

            // Closes the destination ring: the last copied node points forward to the first, and
            // the first points back to the last.
            destDsdbmMenuNextField.set_ValueLong(lngPrevious, lngFirstDest);
            objDest.Fields[MapFieldName("DSDBM_MENU_PREVIOUS", lngDestItemId)].set_ValueLong(lngFirstDest, lngPrevious);

            return lngSrc == lngSrcStart;
        }
        #endregion

        #region RebuildMenu
        /// <summary>
        /// Resets the raw menu and entry-point items to their default records while keeping the
        /// user's choices. Before the reset, each raw record from 2 upward is keyed by its label-id
        /// path from BacktrackPathMenuIDs, together with its enabled state and any custom label.
        /// After the reset, records whose path key still exists get their old enabled state, custom
        /// labels are reapplied by label id, and each main menu's states are corrected and its
        /// child rings rebuilt. A main menu whose root ends up disabled gets ENTRY_POINT 0.
        /// </summary>
        public void RebuildMenu(Iprovider objProvider) 
        {
    	    int lngCorrectLabellingNow = 0;
    	    int lngPositionInBeforeLabels = 0;
    	    int[] alngEnabledStates = null ;

            bool blnPrimaryConvIterationExpired = false;
            bool blnPrimaryMPTIterationExpired = false;
            bool blnPrimaryApcoIterationExpired = false;

    	    var entriesItem = objProvider.HeadPartition.Items[(int) dsdbm_items_head.DSDBM_MENU_STRUCTURE_ENTRIES];
    	    var objMenu4 = objProvider.HeadPartition.Items[(int) dsdbm_items_head.DSDBM_MENU_STRUCTURE_RAW];

	        int countOfEntriesItemRecords = entriesItem.RecordCount;
            // An ENTRY_POINT of 0 already marks that main menu as off (IsNodeDisabled reads it the
            // same way), so its flag starts true and CorrectRawDataEnabledStates will enable every
            // node beneath it.
            for (var lngRec = 1; lngRec <= countOfEntriesItemRecords; lngRec++)
            {
                if (entriesItem.Fields["DSDBM_MENU_ENTRY_POINT_ID"].get_ValueLong(lngRec) == (int)uichwm_menuActionId_t.uichwm_CONVENTIONAL_MAIN_MENU && entriesItem.Fields["DSDBM_MENU_ENTRY_POINT"].get_ValueLong(lngRec) == 0)
                {
                    blnPrimaryConvIterationExpired = true;
                }
                else if (entriesItem.Fields["DSDBM_MENU_ENTRY_POINT_ID"].get_ValueLong(lngRec) == (int)uichwm_menuActionId_t.uichwm_TRUNKED_MAIN_MENU && entriesItem.Fields["DSDBM_MENU_ENTRY_POINT"].get_ValueLong(lngRec) == 0)
                {
                    blnPrimaryMPTIterationExpired = true;
                }
                else if (entriesItem.Fields["DSDBM_MENU_ENTRY_POINT_ID"].get_ValueLong(lngRec) == (int)uichwm_menuActionId_t.uichwm_MENU_OPTIONS_MENU && entriesItem.Fields["DSDBM_MENU_ENTRY_POINT"].get_ValueLong(lngRec) == 0)
                {
                    blnPrimaryApcoIterationExpired = true;
                }
            }


            var strPathsAt4 = new VString();
            var lngWasEnabled = new VLong();
            var lngCustomLabelIds = new VLong();
            var strCustomLabeledStrings = new VString();

            var capacity = objMenu4.RecordCount;
            strPathsAt4.Capacity = capacity;
            lngWasEnabled.Capacity = capacity;
            lngCustomLabelIds.Capacity = capacity;
            strCustomLabeledStrings.Capacity = capacity;
            // Record 1 is not captured. The path and enabled lists are filled in step, so one
            // index into strPathsAt4 also addresses lngWasEnabled; the custom-label lists are
            // filled only for flagged records and are indexed on their own.
            for (var lngBranch = 2; lngBranch <= capacity; lngBranch++)
            {
                strPathsAt4.Add(BacktrackPathMenuIDs(objProvider.HeadPartition, lngBranch));
                lngWasEnabled.Add(IsRawMenuItemEnabled(objMenu4, lngBranch));

                if (objMenu4.Fields.Exists("DSDBM_CUSTOM_MENU_LABEL_DEFINED") && objMenu4.Fields["DSDBM_CUSTOM_MENU_LABEL_DEFINED"].get_ValueLong(lngBranch) == 1)
                {
                    lngCustomLabelIds.Add(objMenu4.Fields["DSDBM_MENU_LABEL_ID"].get_ValueLong(lngBranch));
                    strCustomLabeledStrings.Add(objMenu4.Fields["DSDBM_MENU_STRING"].get_ValueString(lngBranch));
                }
            }

            // Everything read from objMenu4 after this call describes the default structure, not
            // the one captured above.
            RestoreRawMenuItemsToDefaults(entriesItem, objMenu4);

            // Indexed by raw record number, so slot 0 is unused; every record starts disabled, and
            // only a path match or the correction below switches it on.
            alngEnabledStates = new int[objMenu4.RecordCount + 1];
            for (var lngLeaf = 1; lngLeaf <= objMenu4.RecordCount; lngLeaf++)
            {
                alngEnabledStates[lngLeaf] = 0;
            }

            for (var lngBranch = 2; lngBranch <= objMenu4.RecordCount; lngBranch++)
            {
                // A result of -1 means no captured path matched, which leaves the record disabled.
                // For example, a default record whose path key is "1_20_35" takes the state
                // captured for the old record with that key.
                lngPositionInBeforeLabels = strPathsAt4.Find(BacktrackPathMenuIDs(objProvider.HeadPartition, lngBranch));

                if (lngPositionInBeforeLabels > -1)
                {
                    alngEnabledStates[lngBranch] = lngWasEnabled[lngPositionInBeforeLabels];
                }
                if (objMenu4.Fields.Exists("DSDBM_CUSTOM_MENU_LABEL_DEFINED"))
                {
                    // Custom labels are matched on label id alone, so every default record with a
                    // captured label id receives the captured string at the index Find returns.
                    lngCorrectLabellingNow = lngCustomLabelIds.Find(objMenu4.Fields["DSDBM_MENU_LABEL_ID"].get_ValueLong(lngBranch));
                    if (lngCorrectLabellingNow != -1)
                    {
                        objMenu4.Fields["DSDBM_CUSTOM_MENU_LABEL_DEFINED"].set_ValueLong(lngBranch, 1);
                        objMenu4.Fields["DSDBM_MENU_STRING"].set_ValueString(lngBranch, strCustomLabeledStrings[lngCorrectLabellingNow]);
                    }
                }
            }

            for (var lngRec = 1; lngRec <= entriesItem.RecordCount; lngRec++)
            {
                if (entriesItem.Fields["DSDBM_MENU_ENTRY_POINT_ID"].get_ValueLong(lngRec) == (int)uichwm_menuActionId_t.uichwm_CONVENTIONAL_MAIN_MENU)
                {
                   // The entry's root is ENTRY_POINT + 1. If correction leaves the root disabled,
                   // the menu's flag turns true; the flag then applies to later entries of the
                   // same kind and to zeroing ENTRY_POINT at the end.
                   CorrectRawDataEnabledStates(objMenu4, ref alngEnabledStates, entriesItem.Fields["DSDBM_MENU_ENTRY_POINT"].get_ValueLong(lngRec) + 1, blnPrimaryConvIterationExpired);
                    if (alngEnabledStates[entriesItem.Fields["DSDBM_MENU_ENTRY_POINT"].get_ValueLong(lngRec) + 1] == 0)
                    {
                        blnPrimaryConvIterationExpired = true;
                    }
                }
                else if (entriesItem.Fields["DSDBM_MENU_ENTRY_POINT_ID"].get_ValueLong(lngRec) == (int)uichwm_menuActionId_t.uichwm_TRUNKED_MAIN_MENU)
                {
                    CorrectRawDataEnabledStates(objMenu4, ref alngEnabledStates, entriesItem.Fields["DSDBM_MENU_ENTRY_POINT"].get_ValueLong(lngRec) + 1, blnPrimaryMPTIterationExpired);
                    if (alngEnabledStates[entriesItem.Fields["DSDBM_MENU_ENTRY_POINT"].get_ValueLong(lngRec) + 1] == 0)
                    {
                        blnPrimaryMPTIterationExpired = true;
                    }
                }
                else if (entriesItem.Fields["DSDBM_MENU_ENTRY_POINT_ID"].get_ValueLong(lngRec) == (int)uichwm_menuActionId_t.uichwm_MENU_OPTIONS_MENU)
                {
                    CorrectRawDataEnabledStates(objMenu4, ref alngEnabledStates, entriesItem.Fields["DSDBM_MENU_ENTRY_POINT"].get_ValueLong(lngRec) + 1, blnPrimaryApcoIterationExpired);
                    if (alngEnabledStates[entriesItem.Fields["DSDBM_MENU_ENTRY_POINT"].get_ValueLong(lngRec) + 1] == 0)
                    {
                        blnPrimaryApcoIterationExpired = true;
                    }
                }
            }

            for (var lngRec = 1; lngRec <= entriesItem.RecordCount; lngRec++)
            {
                if ((entriesItem.Fields["DSDBM_MENU_ENTRY_POINT_ID"].get_ValueLong(lngRec) == (int)uichwm_menuActionId_t.uichwm_CONVENTIONAL_MAIN_MENU) | (entriesItem.Fields["DSDBM_MENU_ENTRY_POINT_ID"].get_ValueLong(lngRec) == (int)uichwm_menuActionId_t.uichwm_TRUNKED_MAIN_MENU) | (entriesItem.Fields["DSDBM_MENU_ENTRY_POINT_ID"].get_ValueLong(lngRec) == (int)uichwm_menuActionId_t.uichwm_MENU_OPTIONS_MENU))
                {
                    // Relinks each main-menu root's child rings so that only nodes enabled in
                    // alngEnabledStates remain in them.
                    RebuildMenuEntriesChildren(objMenu4, alngEnabledStates, entriesItem.Fields["DSDBM_MENU_ENTRY_POINT"].get_ValueLong(lngRec) + 1);
                }
            }

            // Only the three main menus are zeroed; popup entry points keep their ENTRY_POINT.
            for (var lngRec = 1; lngRec <= entriesItem.RecordCount; lngRec++)
            {
                if (entriesItem.Fields["DSDBM_MENU_ENTRY_POINT_ID"].get_ValueLong(lngRec) == (int)uichwm_menuActionId_t.uichwm_CONVENTIONAL_MAIN_MENU & blnPrimaryConvIterationExpired)
                {
                    entriesItem.Fields["DSDBM_MENU_ENTRY_POINT"].set_ValueLong(lngRec, 0);
                }
                else if (entriesItem.Fields["DSDBM_MENU_ENTRY_POINT_ID"].get_ValueLong(lngRec) == (int) uichwm_menuActionId_t.uichwm_TRUNKED_MAIN_MENU & blnPrimaryMPTIterationExpired)
                {
                    entriesItem.Fields["DSDBM_MENU_ENTRY_POINT"].set_ValueLong(lngRec, 0);
                }
                else if (entriesItem.Fields["DSDBM_MENU_ENTRY_POINT_ID"].get_ValueLong(lngRec) == (int)uichwm_menuActionId_t.uichwm_MENU_OPTIONS_MENU & blnPrimaryApcoIterationExpired)
                {
                    entriesItem.Fields["DSDBM_MENU_ENTRY_POINT"].set_ValueLong(lngRec, 0);
                }
            }
        }
        #endregion


        #region BacktrackPath
        /// <summary>
        /// Builds a readable path for raw record current by climbing PARENT links and joining the
        /// upper-cased STRING values with underscores, top first. For example, a record "Zones"
        /// whose parent (PARENT 7, so record 8) is a top-level record "Settings" gives
        /// "SETTINGS_ZONES". Top-level records titled exactly "Main menu" are named by window id
        /// instead.
        /// </summary>
        public string BacktrackPath(IdbPartition src, int current, int recursionCount = 1)
        {
            var result = String.Empty;

            if (recursionCount < MENU_RECURSION_WATCHDOG)
            {
                var objMenuStructure = src.Items[(int)dsdbm_items_head.DSDBM_MENU_STRUCTURE_RAW];

                var lngParent = objMenuStructure.Fields["DSDBM_MENU_PARENT"].get_ValueLong(current);
                if (lngParent != 0)
                {
                    result = BacktrackPath(src, lngParent + 1, recursionCount + 1) + "_" + objMenuStructure.Fields["DSDBM_MENU_STRING"].get_ValueString(current).ToUpper();
                }
                else
                {
                    if (objMenuStructure.Fields["DSDBM_MENU_STRING"].get_ValueString(current) == "Main menu")
                    {
                        switch (objMenuStructure.Fields["DSDBM_MENU_WINDOW_ID"].get_ValueLong(current))
                        {
                            // Window id 104 and the options menu give "MAIN MENU"; any other id
                            // gives "CONVENTIONAL" below 30 and "TRUNKED" otherwise.
                            case 104:
                            case (int)uichwm_menuActionId_t.uichwm_MENU_OPTIONS_MENU:
                                result = "MAIN MENU";
                                break;
                            default:
                                if (objMenuStructure.Fields["DSDBM_MENU_WINDOW_ID"].get_ValueLong(current) < 30)
                                {
                                    result = "CONVENTIONAL";
                                }
                                else
                                {
                                    result = "TRUNKED";
                                }
                                break;
                        }
                    }
                    else
                    {
                        result = objMenuStructure.Fields["DSDBM_MENU_STRING"].get_ValueString(current).ToUpper();
                    }
                }
            }

            return result;
        }
        #endregion

        #region BacktrackPathMenuIDs
        /// <summary>
        /// Same climb as BacktrackPath, but joins LABEL_ID numbers instead; for example, a node
        /// labelled 35 under a node labelled 20 under a top-level node labelled 1 gives "1_20_35".
        /// RebuildMenu compares these keys before and after resetting the raw item, since the key
        /// depends on labels rather than on record numbers.
        /// </summary>
        public string BacktrackPathMenuIDs(IdbPartition src, int current, int recursionCount = 1)
        {
            string strResult = string.Empty;

            if (recursionCount < MENU_RECURSION_WATCHDOG)
            {
                var objMenuStructure = src.Items[(int) dsdbm_items_head.DSDBM_MENU_STRUCTURE_RAW];

                var lngParent = objMenuStructure.Fields["DSDBM_MENU_PARENT"].get_ValueLong(current);
                if (lngParent != 0)
                {
                    strResult = BacktrackPathMenuIDs(src, lngParent + 1, recursionCount + 1) + "_" +  Convert.ToString(objMenuStructure.Fields["DSDBM_MENU_LABEL_ID"].get_ValueLong(current));
                }
                else
                {
                    // Every branch of this chain yields the top-level label id as decimal text.
                    if (objMenuStructure.Fields["DSDBM_MENU_LABEL_ID"].get_ValueLong(current) == 1)
                    {
                        strResult = "1";
                    }
                    else if (objMenuStructure.Fields["DSDBM_MENU_LABEL_ID"].get_ValueLong(current) == 3)
                    {
                        strResult = "3";
                    }
                    else if (objMenuStructure.Fields["DSDBM_MENU_LABEL_ID"].get_ValueLong(current) == 143)
                    {
                        strResult = "143";
                    }
                    else
                    {
                        strResult = Convert.ToString(objMenuStructure.Fields["DSDBM_MENU_LABEL_ID"].get_ValueLong(current));
                    }
                }
            }

            return strResult;

        }
        #endregion

        #region ValidateMenuItemStateChange
        /// <summary>
        /// Decides whether a menu action may be switched on, showing a message box and returning
        /// false when it may not; switching off always passes. The checks run in order: unsupported
        /// actions outside alpha builds, mobile-only actions on portable units, four actions with
        /// their own validators, and finally voice-annunciation actions while voice annunciation is
        /// disabled.
        /// </summary>
        public virtual bool ValidateMenuItemStateChange(Itier tier, IdbItem menuStructure, uichwm_menuActionId_t menuAction, bool newStateEnabled)
        {
            if (!newStateEnabled)
            {
                return true; // no validation required if turning off
            }

            // Unsupported actions are let through in alpha builds.
            if (!tier.Messenger.IsAlphaBuild && _unsupportedMenuItems.Contains(menuAction))
            {
                tier.Messenger.MsgBox(Resources.FeatureNotCurrentlySupported, MsgBoxStyle.Exclamation);
                return false;
            }

			// Mobile-only actions are refused only when the tier is portable.
			if (CommonGlobals.IsPortable(tier) && _mobileOnlyMenuItems.Contains(menuAction))
			{
				tier.Messenger.MsgBox(Resources.MobileOnlyMenuSelectedForPortable, MsgBoxStyle.Exclamation);
				return false;
			}

            int recordNumber;
            switch (menuAction)
            {
                case uichwm_menuActionId_t.uichwm_SET_LONE_WORKER:
                    // The lone-worker record depends on whether the structure being edited is the
                    // trunked one.
                    recordNumber = TierSupport.gobjLocalTier.LoneWorker.GetRecordNumber(tier.CurrentProvider, menuStructure.ItemID == (int)dsdbm_items_head.DSDBM_MENU_STRUCTURE_TRUNKED);
                    return TierSupport.gobjLocalTier.LoneWorker.ValidateLoneWorkerIsSelectable(tier, recordNumber);

                case uichwm_menuActionId_t.uichwm_ASSIGN_TONES_KEYPRESS:
                    return TierSupport.gobjLocalTier.Tones.OnAssignKeypressToneMenu(tier.CurrentProvider, menuStructure, this, tier.Messenger);

                case uichwm_menuActionId_t.uichwm_CHANGE_PA_SPEAKER_STATE_MENU_ID:
                    return TierSupport.gobjLocalTier.PASpeaker.ValidateChangePASpeakerMenuState(tier, newStateEnabled);

                case uichwm_menuActionId_t.uichwm_PA_VOLUME:
                    return TierSupport.gobjLocalTier.PASpeaker.ValidateChangePAVolumeMenuState(tier, newStateEnabled);

                default:
                    // Actions not listed above pass, unless voice annunciation is disabled and the
                    // action is one of its menu items.
                    if (tier.CurrentProvider.get_Field("DSDBM_VOICE_ANNUNCIATION").get_ValueLong(1) == (int)dsdbm_enable_t.dsdbm_DISABLED)
                    {
                        if (newStateEnabled && TierSupport.gobjLocalTier.VoiceAnnunciation.IsVoiceAnnunciationMenuItem(menuAction))
                        {
                            tier.Messenger.MsgBox(Resources.OptionCannotBeSelectedEnableVoiceAnnunciationsTryAgain, MsgBoxStyle.Exclamation);
                            return false;
                        }
                    }
                    return true;
            }
        }
        #endregion

        #region MenuItemValidated
        /// <summary>
        /// Resolves the menu action stored at recordNumber in the structure item behind uiid, then
        /// hands it to MenuItemValidatedByWindowId.
        /// </summary>
        public virtual void MenuItemValidated(Itier tier, string uiid, int recordNumber, dsdbm_enable_t oldState)
        {
            var menuStructureItem = GetMenuStructureItem(tier.CurrentProvider, uiid);
            string menuWindowFieldId = GetMenuWindowFieldId(menuStructureItem);
            var menuAction = (uichwm_menuActionId_t)menuStructureItem.Fields[menuWindowFieldId].get_ValueLong(recordNumber);
            MenuItemValidatedByWindowId(tier, uiid, menuAction, oldState);
        }
        #endregion

        #region MenuItemValidatedByWindowId

        /// <summary>
        /// Runs side effects after a menu item's state change has been accepted. oldState is the
        /// state before the change, so the new state is its opposite: DISABLED becomes ENABLED, and
        /// any other value becomes DISABLED. Only the three secure-comms actions and the PA speaker
        /// action trigger anything.
        /// </summary>
        public virtual void MenuItemValidatedByWindowId(Itier tier, string uiid, uichwm_menuActionId_t windowId, dsdbm_enable_t oldState)
        {
            var newState = oldState == dsdbm_enable_t.dsdbm_DISABLED ? dsdbm_enable_t.dsdbm_ENABLED : dsdbm_enable_t.dsdbm_DISABLED;

            switch (windowId)
            {
                case uichwm_menuActionId_t.uichwm_SECURE_COMMS_SCRAMBLER_MENU:
                case uichwm_menuActionId_t.uichwm_SECURE_COMMS_VOICE_PRIVACY_MENU:
                case uichwm_menuActionId_t.uichwm_SECURE_COMMS_ENCRYPTION_MENU:
                    TierSupport.gobjLocalTier.Clock.OnFunctionKeyOrMenuItemEnabled(tier.CurrentProvider, tier.Messenger);
                    break;
                case uichwm_menuActionId_t.uichwm_CHANGE_PA_SPEAKER_STATE_MENU_ID:
                    TierSupport.gobjLocalTier.PASpeaker.OnPASpeakerMenuValidated(tier.CurrentProvider, uiid, newState);
                    break;
            }
        }

        #endregion

        #region AddHiddenMenuItems
        /// <summary>
        /// Places each raw record that OnPostRead left unplaced (slot 0) into a virtual item as a
        /// disabled node. Records beyond lngHeaderLength are single nodes routed by the window id
        /// of their top ancestor; records within it are roots whose whole child ring is added as a
        /// top-level hidden branch. A call made for one record can fill the slots of later records,
        /// which the slot check then skips.
        /// </summary>
        private void AddHiddenMenuItems(IdbItem objSrc, IdbItem objDestConv, IdbItem objDestMpt, IdbItem objDestPopup, IdbItem objDestApco, ref int[] arrlngRecHandled, int lngHeaderLength)
        {
            var lngRootParent = uichwm_menuActionId_t.uichwm_NONE;

            for (var lngRec = 1; lngRec <= arrlngRecHandled.Length; lngRec++)
            {
                if (arrlngRecHandled[lngRec - 1] == 0)
                {
                    int lngSrcStart;
                    // The first lngHeaderLength raw records are taken to be roots; OnPostRead
                    // passes the entry-point count plus one.
                    if (lngRec > lngHeaderLength)
                    {
                        lngRootParent = RootActionId(objSrc, lngRec);
                        switch (lngRootParent)
                        {
                            case uichwm_menuActionId_t.uichwm_CONVENTIONAL_MAIN_MENU:
                                AddHiddenItem(objSrc, objDestConv, ref arrlngRecHandled, lngRec);
                                break;
                            case uichwm_menuActionId_t.uichwm_MENU_OPTIONS_MENU:
                                AddHiddenItem(objSrc, objDestApco, ref arrlngRecHandled, lngRec);
                                break;
                            case uichwm_menuActionId_t.uichwm_TRUNKED_MAIN_MENU:
                                AddHiddenItem(objSrc, objDestMpt, ref arrlngRecHandled, lngRec);
                                break;
                            // Any top ancestor other than the three main menus sends the node to
                            // the popup item.
                            default:
                                AddHiddenItem(objSrc, objDestPopup, ref arrlngRecHandled, lngRec);
                                break;
                        }
                    }
                    else
                    {
                        // A leftover root: its children start at CHILD + 1 and go in at top level;
                        // roots with any other window id are not added.
                        lngSrcStart = objSrc.Fields["DSDBM_MENU_CHILD"].get_ValueLong(lngRec) + 1;
                        lngRootParent = (uichwm_menuActionId_t) objSrc.Fields["DSDBM_MENU_WINDOW_ID"].get_ValueLong(lngRec);
                        switch (lngRootParent)
                        {
                            case uichwm_menuActionId_t.uichwm_CONVENTIONAL_MAIN_MENU:
                                AddHiddenBranch(objSrc, objDestConv, ref arrlngRecHandled, lngSrcStart, 0);
                                break;
                            case uichwm_menuActionId_t.uichwm_MENU_OPTIONS_MENU:
                                AddHiddenBranch(objSrc, objDestApco, ref arrlngRecHandled, lngSrcStart, 0);
                                break;
                            case uichwm_menuActionId_t.uichwm_MAIN_MENU:
                                AddHiddenBranch(objSrc, objDestPopup, ref arrlngRecHandled, lngSrcStart, 0);
                                break;
                            case uichwm_menuActionId_t.uichwm_TRUNKED_MAIN_MENU:
                                AddHiddenBranch(objSrc, objDestMpt, ref arrlngRecHandled, lngSrcStart, 0);
                                break;
                        }
                    }
                    

                }
            }
        }
        #endregion



        #region RootActionId
        /// <summary>
        /// Climbs PARENT links from lngRec and returns the window id of the record where the climb
        /// stops. The climb stops once a PARENT value below 2 has been read (after first moving to
        /// record 2 when that value is 1), or after RecordCount steps. For example, record 40 with
        /// PARENT 11 moves to record 12; if record 12 has PARENT 3, the climb moves to record 4;
        /// and if record 4 has PARENT 0, the result is record 4's window id.
        /// </summary>
        private uichwm_menuActionId_t RootActionId(IdbItem objSrc, int lngRec)
        {
            var lngRootParent = uichwm_menuActionId_t.uichwm_NONE;

            var lngParent = 0;
            var lngSrcStart = lngRec;
            var lngRecordCount = objSrc.RecordCount;
            int lngWatchdog = 0;

            do
            {
                lngParent = objSrc.Fields["DSDBM_MENU_PARENT"].get_ValueLong(lngSrcStart);
                if (lngParent != 0)
                {
                    lngSrcStart = lngParent + 1;
                }
                lngWatchdog++;
            }
            while (!(lngParent < 2 | lngWatchdog >= lngRecordCount));

            if (lngSrcStart != 0)
            {
                return (uichwm_menuActionId_t) objSrc.Fields["DSDBM_MENU_WINDOW_ID"].get_ValueLong(lngSrcStart);
            }
            
            return lngRootParent;
        }

        #endregion

        #region AddHiddenItem

        /// <summary>
        /// Adds one raw record to objDest as a disabled node, placed beside the destination copies
        /// of its raw neighbours, then adds its children as a hidden branch. A raw record with a
        /// NEXT link goes in front of its next sibling's copy. One with only a PREVIOUS link goes
        /// after its previous sibling's copy, which is placed first by recursion when needed.
        /// Records with a window id of 316 or more, or with neither link, are only marked -1.
        /// </summary>
        private void AddHiddenItem(IdbItem objSrc, IdbItem objDest, ref int[] arrlngRecHandled, int lngSrcRec) 
        {
            int lngNewDest = 0;
            int lngSibling = 0;
            int lngPrevious = 0;

            if (objSrc.Fields["DSDBM_MENU_WINDOW_ID"].get_ValueLong(lngSrcRec) >= 316)
            {
                arrlngRecHandled[lngSrcRec - 1] = -1;
                return;
            }

            int lngDestItemId = objDest.ItemID;
            // Normal menu structure in raw scope
            int lngNext = objSrc.Fields["DSDBM_MENU_NEXT"].get_ValueLong(lngSrcRec);
            int lngSrcPrevious = objSrc.Fields["DSDBM_MENU_PREVIOUS"].get_ValueLong(lngSrcRec);
            
            var writeNext = -1;

            // With neither link set the record has no position to take, so it is marked handled
            // and dropped.
            if (lngNext == 0 & lngSrcPrevious == 0)
            {
                arrlngRecHandled[lngSrcRec - 1] = -1;
                return;
            }

            // Places the node in front of the copy of the raw next sibling: lngSibling is that
            // copy, and lngPrevious is its current predecessor in objDest.
            if (lngNext != 0)
            {
                lngNext = lngNext + 1;
                lngSibling = arrlngRecHandled[lngNext - 1];
                lngPrevious = objDest.Fields[MapFieldName("DSDBM_MENU_PREVIOUS", lngDestItemId)].get_ValueLong(lngSibling);
            }
            else
            {
                // Places the node after the copy of the raw previous sibling; lngSibling becomes
                // that copy's current successor.
                lngSrcPrevious = lngSrcPrevious + 1;
                lngPrevious = arrlngRecHandled[lngSrcPrevious - 1];

                if (lngPrevious == 0)
                {
                    AddHiddenItem(objSrc, objDest, ref arrlngRecHandled, lngSrcPrevious);
                    lngPrevious = arrlngRecHandled[lngSrcPrevious - 1];
                    //at present the top branch can only follow the HBN_MENU_OPT branch so this fix is valid,
                    //but it would be better utilising the MENU_ENTRIES
                }
                lngSibling = objDest.Fields[MapFieldName("DSDBM_MENU_NEXT", lngDestItemId)].get_ValueLong(lngPrevious);
                lngNext = objSrc.Fields["DSDBM_MENU_NEXT"].get_ValueLong(lngSrcPrevious) + 1;
            }

            // The new node shares the destination parent of its neighbour; writeNext stays -1 when
            // both neighbours are 0, and becomes 0 when the neighbour is at top level.
            if (writeNext == -1)
            {
                if (lngSibling != 0)
                {
                    writeNext = objDest.Fields[MapFieldName("DSDBM_MENU_PARENT", lngDestItemId)].get_ValueLong(lngSibling);
                }
                else if (lngPrevious != 0)
                {
                    writeNext = objDest.Fields[MapFieldName("DSDBM_MENU_PARENT", lngDestItemId)].get_ValueLong(lngPrevious);
                }
            }

            lngNewDest = objDest.AddRecord();
            arrlngRecHandled[lngSrcRec - 1] = lngNewDest;
            
            // When the raw record has a NEXT link and a parent was found, the new node becomes
            // that parent's CHILD.
            if ((objSrc.Fields["DSDBM_MENU_NEXT"].get_ValueLong(lngSrcRec) != 0 && (writeNext > 0)))
            {
                objDest.Fields[MapFieldName("DSDBM_MENU_CHILD", lngDestItemId)].set_ValueLong(writeNext, lngNewDest);
            }

            // Each hidden child raises its parent's CHILD_COUNT, so virtual counts include hidden
            // nodes.
            if (writeNext > 0)
            {
                int childCount = (int) objDest.Fields[MapFieldName("DSDBM_MENU_CHILD_COUNT", lngDestItemId)].get_ValueLong(writeNext);

                objDest.Fields[MapFieldName("DSDBM_MENU_CHILD_COUNT", lngDestItemId)].set_ValueLong(writeNext, childCount + 1);

                objDest.Fields[MapFieldName("DSDBM_MENU_PARENT", lngDestItemId)].set_ValueLong(lngNewDest, writeNext);
            }

	        // N.b. fields in these items are 1-indexed
            if (!(objSrc.Fields["DSDBM_MENU_NEXT"].get_ValueLong(lngSrcRec) == 0) & writeNext <= 0)
            {
                // A top-level node with a NEXT link is not spliced in. Instead, SwapFirstRecord
                // moves record 1's content into the new record and returns 1, so this node is
                // written into record 1. The raw next sibling is taken to be the node that was in
                // record 1 and is remapped to the new record, and this record's slot is set to 1.
                arrlngRecHandled[lngNext - 1] = lngNewDest;
                arrlngRecHandled[lngSrcRec - 1] = 1;
                lngNewDest = SwapFirstRecord(objSrc, objDest, lngDestItemId, lngNewDest);
            }
            else
            {
                // Otherwise the new node is spliced between lngPrevious and lngSibling in both
                // directions; for example, with 7 followed by 8, a new record 15 gives 7→15→8, and
                // 8's PREVIOUS becomes 15.
                objDest.Fields[MapFieldName("DSDBM_MENU_NEXT", lngDestItemId)].set_ValueLong(lngPrevious, lngNewDest);
                objDest.Fields[MapFieldName("DSDBM_MENU_PREVIOUS", lngDestItemId)].set_ValueLong(lngNewDest, lngPrevious);
                objDest.Fields[MapFieldName("DSDBM_MENU_PREVIOUS", lngDestItemId)].set_ValueLong(lngSibling, lngNewDest);
                objDest.Fields[MapFieldName("DSDBM_MENU_NEXT", lngDestItemId)].set_ValueLong(lngNewDest, lngSibling);
            }

            // Details go into lngNewDest, which is record 1 after a swap, and the node is then
            // marked disabled.
            CopyDetails(objSrc, objDest, lngSrcRec, lngNewDest);

            objDest.Fields[MapFieldName("DSDBM_MENU_ENABLED", lngDestItemId)].set_ValueLong(lngNewDest, 0);
    		
            // Raw CHILD is a record number minus one, hence the + 1 for the branch start.
            int lngWasChild = objSrc.Fields["DSDBM_MENU_CHILD"].get_ValueLong(lngSrcRec);
            if (lngWasChild != 0)
            {
                AddHiddenBranch(objSrc, objDest, ref arrlngRecHandled, lngWasChild + 1, lngNewDest);
            }


        }
        #endregion


        #region AddHiddenBranch
        /// <summary>
        /// Copies one raw sibling ring, starting at lngSrcStart, into objDest as disabled nodes
        /// under lngParent (0 for top level), recursing into every node with a nonzero CHILD, and
        /// closes the new ring at the end. It uses the same walk, 316 window-id cut and watchdog as
        /// WriteEntriesToVirtualTable, but recurses on CHILD rather than on CHILD_COUNT and writes
        /// ENABLED 0.
        /// </summary>
        public void AddHiddenBranch(IdbItem objSrc, IdbItem objDest, ref int[] arrlngRecHandled, int lngSrcStart, int lngParent)
        {
            int lngNewDest = 0;
            int lngFirstNewDest = 0;

            int lngDestItemId = objDest.ItemID;
            int lngPrevious = -1;
            int lngSrc = lngSrcStart;
            int lngWatchdog = 0;
            int lngWatchdogLimit = objSrc.RecordCount;

            var dsdbm_menu_window_idField = objSrc.Fields["DSDBM_MENU_WINDOW_ID"];

            var destDsdbmMenuNextField = objDest.Fields[MapFieldName("DSDBM_MENU_NEXT", lngDestItemId)];

            do
            {
                if (dsdbm_menu_window_idField.get_ValueLong(lngSrc) < 316)
                {
                    lngNewDest = objDest.AddRecord();
                    arrlngRecHandled[lngSrc - 1] = lngNewDest;
                    CopyDetails(objSrc, objDest, lngSrc, lngNewDest);

                    var destDsdbmMenuParentField = objDest.Fields[MapFieldName("DSDBM_MENU_PARENT", lngDestItemId)];
                    destDsdbmMenuParentField.set_ValueLong(lngNewDest, lngParent);

                    
                    var destDsdbmMenuPreviousField = objDest.Fields[MapFieldName("DSDBM_MENU_PREVIOUS", lngDestItemId)];
                    if (lngPrevious == -1)
                    {
                        lngFirstNewDest = lngNewDest;
                        if (lngParent != 0)
                        {
                            objDest.Fields[MapFieldName("DSDBM_MENU_CHILD", lngDestItemId)].set_ValueLong(lngParent, lngNewDest);
                        }
                    }
                    else
                    {
                        destDsdbmMenuNextField.set_ValueLong(lngPrevious, lngNewDest);
                        destDsdbmMenuPreviousField.set_ValueLong(lngNewDest, lngPrevious);
                    }
                    
                    objDest.Fields[MapFieldName("DSDBM_MENU_ENABLED", lngDestItemId)].set_ValueLong(lngNewDest, 0);

                    int lngWasChild = objSrc.Fields["DSDBM_MENU_CHILD"].get_ValueLong(lngSrc);

                    if (lngWasChild != 0)
                    {
                        AddHiddenBranch(objSrc, objDest, ref arrlngRecHandled, lngWasChild + 1, lngNewDest);
                    }
                    lngPrevious = lngNewDest;

                }
                lngSrc = objSrc.Fields["DSDBM_MENU_NEXT"].get_ValueLong(lngSrc) + 1;
                lngWatchdog++;
            }
            while (!(lngSrc == lngSrcStart || lngWatchdog >= lngWatchdogLimit));

            destDsdbmMenuNextField.set_ValueLong(lngPrevious, lngFirstNewDest);

            objDest.Fields[MapFieldName("DSDBM_MENU_PREVIOUS", lngDestItemId)].set_ValueLong(lngFirstNewDest, lngPrevious);

        }
        #endregion

        #region WriteListToRaw
        /// <summary>
        /// Writes one virtual sibling ring, starting at lngSrcStart, into the raw item objDest and
        /// recurses into children. Every source node gets a raw record, but only ENABLED nodes join
        /// the new raw ring and count toward the parent's CHILD_COUNT. A disabled node keeps a
        /// single link instead: NEXT to the first enabled node when it leads the run, otherwise
        /// PREVIOUS to the record written just before it; its children go through WriteDeadTree.
        /// Source links are read as plain record numbers, raw links are written as record number
        /// minus one, and lngParent is a raw record number (-1 for none).
        /// </summary>
        protected void WriteListToRaw(IdbItem objSrc, IdbItem objDest, int lngSrcStart, int lngParent = -1)
        {
            int lngDest;
            int lngPrev = -1;
            int lngLastAdded = -1;
            int lngFirstDest = -1;
            int lngLastDest = -1;
            int lngExport;

            int lngSrc = lngSrcStart;
            int lngCount = 0;

            int lngWatchdog = 0;

            int lngWatchdogLimit = objSrc.RecordCount;

            int objMenuStructureItemId = objSrc.ItemID;

            do
            {
                lngDest = objDest.AddRecordWithoutDefaults();
                if (lngParent != -1)
                {
                    objDest.Fields["DSDBM_MENU_PARENT"].set_ValueLong(lngDest, lngParent - 1);
                }
                lngExport = objSrc.Fields[MapFieldName("DSDBM_MENU_CHILD", objMenuStructureItemId)].get_ValueLong(lngSrc);
                if (objSrc.Fields[MapFieldName("DSDBM_MENU_ENABLED", objMenuStructureItemId)].get_ValueLong(lngSrc) == 1)
                {
                    lngCount++;
                    // The first enabled node becomes the parent's CHILD; if a disabled node was
                    // written first in this run, that leading node's NEXT points here.
                    if (lngFirstDest == -1)
                    {
                        lngFirstDest = lngDest;
                        if (lngParent != -1)
                        {
                            objDest.Fields["DSDBM_MENU_CHILD"].set_ValueLong(lngParent, lngFirstDest - 1);
                        }
                        if (lngPrev != -1)
                        {
                            objDest.Fields["DSDBM_MENU_NEXT"].set_ValueLong(lngPrev, lngFirstDest - 1);
                        }
                    }
                    else
                    {
                        // For example, source nodes A (enabled), B (disabled) and C (enabled)
                        // written to raw records 20, 21 and 22 give A.NEXT 21, C.PREVIOUS 19 and
                        // B.PREVIOUS 19. After the loop, C.NEXT 19 and A.PREVIOUS 21 close the
                        // ring, and the parent's count is 2.
                        objDest.Fields["DSDBM_MENU_NEXT"].set_ValueLong(lngLastDest, lngDest - 1);
                        objDest.Fields["DSDBM_MENU_PREVIOUS"].set_ValueLong(lngDest, lngLastDest - 1);
                    }
                    if (lngExport != 0)
                    {
                        WriteListToRaw(objSrc, objDest, lngExport, lngDest);
                    }

                    lngLastDest = lngDest;
                }
                else
                {
                    if (lngLastAdded != -1)
                    {
                        objDest.Fields["DSDBM_MENU_PREVIOUS"].set_ValueLong(lngDest, lngLastAdded - 1);
                    }
                    if (lngExport != 0)
                    {
                        WriteDeadTree(objSrc, objDest, lngExport, lngDest);
                    }
                }
                if (lngPrev == -1)
                {
                    lngPrev = lngDest;
                }
                lngLastAdded = lngDest;

                CopyDetails(objSrc, objDest, lngSrc, lngDest);
                // Source NEXT is followed as a plain record number, with no + 1.
                lngSrc = objSrc.Fields[MapFieldName("DSDBM_MENU_NEXT", objMenuStructureItemId)].get_ValueLong(lngSrc);
                lngWatchdog++;
            }
            while (!(lngSrc == lngSrcStart || lngWatchdog >= lngWatchdogLimit));

            // Only enabled children are counted, and the ring is closed only when at least one
            // enabled node was written.
            if (lngParent != -1)
            {
                objDest.Fields["DSDBM_MENU_CHILD_COUNT"].set_ValueLong(lngParent, lngCount);
            }
            if (lngLastDest != -1)
            {
                objDest.Fields["DSDBM_MENU_PREVIOUS"].set_ValueLong(lngFirstDest, lngLastDest - 1);
                objDest.Fields["DSDBM_MENU_NEXT"].set_ValueLong(lngLastDest, lngFirstDest - 1);
            }
        }
        #endregion

        #region WriteDeadTree


        /// <summary>
        /// Writes a virtual sibling ring that sits below a disabled node into raw form, keeping
        /// every node. All records are chained into a closed ring, counted in the parent's
        /// CHILD_COUNT, given the raw parent and recursed into, whatever their ENABLED values;
        /// links are written as record number minus one, as in WriteListToRaw.
        /// </summary>
        protected void WriteDeadTree(IdbItem objSrc, IdbItem objDest, int lngSrcStart, int lngParent = -1)
        {
            int lngDest = 0;
            int lngFirstDest = -1;
            int lngLastDest = -1;

            int lngSrc = lngSrcStart;
            int lngCount = 0;

            int lngWatchdog = 0;
            int lngWatchdogLimit = objSrc.RecordCount;

            int objMenuStructureItemId = objSrc.ItemID;

            do
            {
                lngCount++;
                lngDest = objDest.AddRecordWithoutDefaults();
                if (lngFirstDest == -1)
                {
                    lngFirstDest = lngDest;
                    if (lngParent != -1)
                    {
                        objDest.Fields["DSDBM_MENU_CHILD"].set_ValueLong(lngParent, lngDest - 1);
                    }
                }
                else
                {
                    objDest.Fields["DSDBM_MENU_PREVIOUS"].set_ValueLong(lngDest, lngLastDest - 1);
                    objDest.Fields["DSDBM_MENU_NEXT"].set_ValueLong(lngLastDest, lngDest - 1);
                }
                CopyDetails(objSrc, objDest, lngSrc, lngDest);
                if (lngParent != -1)
                {
                    objDest.Fields["DSDBM_MENU_PARENT"].set_ValueLong(lngDest, lngParent - 1);
                }

                int lngExport = objSrc.Fields[MapFieldName("DSDBM_MENU_CHILD", objMenuStructureItemId)].get_ValueLong(lngSrc);
                if (lngExport != 0)
                {
                    WriteDeadTree(objSrc, objDest, lngExport, lngDest);
                }

                lngLastDest = lngDest;
                lngSrc = objSrc.Fields[MapFieldName("DSDBM_MENU_NEXT", objMenuStructureItemId)].get_ValueLong(lngSrc);
                lngWatchdog++;
            }
            while (!(lngSrc == lngSrcStart || lngWatchdog >= lngWatchdogLimit));

            if (lngLastDest != -1)
            {
                objDest.Fields["DSDBM_MENU_PREVIOUS"].set_ValueLong(lngFirstDest, lngLastDest - 1);
                objDest.Fields["DSDBM_MENU_NEXT"].set_ValueLong(lngLastDest, lngFirstDest - 1);
            }
            if (lngParent != -1)
            {
                objDest.Fields["DSDBM_MENU_CHILD_COUNT"].set_ValueLong(lngParent, lngCount);
            }
        }
        #endregion

        #region EnabledCount
        /// <summary>
        /// Counts ENABLED nodes in a virtual sibling ring from lngFirstSibling, following NEXT as
        /// plain record numbers. It returns -1 as soon as a NEXT of 0 is met, since the ring is
        /// then open, and stops after at most as many steps as the field has records. For example,
        /// a ring 4→5→6→4 with record 5 disabled gives 2.
        /// </summary>
        protected int EnabledCount(IdbItem objTable, int lngFirstSibling)
        {
            int objMenuStructureItemId = objTable.ItemID;
            var objEnabledField = objTable.Fields[MapFieldName("DSDBM_MENU_ENABLED", objMenuStructureItemId)];
            var objNextField = objTable.Fields[MapFieldName("DSDBM_MENU_NEXT", objMenuStructureItemId)];

            int lngSrc = lngFirstSibling;
            int lngCount = 0;
            int lngWatchdogLimit = objEnabledField.RecordCount;
            int lngWatchdog = 0;

	        // N.b. fields in these items are 1-indexed
            do
            {
                if (objEnabledField.get_ValueLong(lngSrc) == 1)
                {
                    lngCount++;
                }
                lngSrc = objNextField.get_ValueLong(lngSrc);
                if (lngSrc == 0)
                {
                    lngCount = -1;
                    break;
                }
                lngWatchdog++;
            }
            while (!(lngSrc == lngFirstSibling || lngWatchdog >= lngWatchdogLimit));

            return lngCount;

        }
        #endregion

        #region AddSendToMenu
        /// <summary>
        /// Appends a fresh "Send To" branch to the raw menu: a top-level record with three children
        /// (dispatcher call, send to preset, send to dialled) linked as a closed ring under it, and
        /// points the Send To entry point at that record. The entry point with mode
        /// VEM_TX_ONLY_WITH_MESSAGE and id SEND_TO is reused when present, otherwise created. All
        /// links are written as record number minus one.
        /// </summary>
        protected void AddSendToMenu(IdbItem tblEntryPoints, IdbItem tblMenu)
        {
            var lngEntryPoint = tblEntryPoints.FindMatch(
                                    new[] { "DSDBM_MENU_ENTRY_POINT_MODE", "DSDBM_MENU_ENTRY_POINT_ID" },
                                    new object[] { (int) dsdbm_menu_entry_point_mode_t.dsdbm_VEM_TX_ONLY_WITH_MESSAGE, uichwm_menuActionId_t.uichwm_SEND_TO }, MatchType.EdbAnd);

            var lngSibling = 0;
            var lngSiblings = new int[3];

            if (lngEntryPoint == 0) {
                lngEntryPoint = tblEntryPoints.AddRecordWithoutDefaults();
                tblEntryPoints.Fields["DSDBM_MENU_ENTRY_POINT_MODE"].set_ValueLong(lngEntryPoint, (int)dsdbm_menu_entry_point_mode_t.dsdbm_VEM_TX_ONLY_WITH_MESSAGE);
                tblEntryPoints.Fields["DSDBM_MENU_ENTRY_POINT_ID"].set_ValueLong(lngEntryPoint, (int)uichwm_menuActionId_t.uichwm_SEND_TO);
            }

            // The branch root has no parent and no siblings; 0 in NEXT and PREVIOUS is what the
            // rest of this code reads as no link.
            lngSibling = tblMenu.AddRecordWithoutDefaults();
            tblMenu.Fields["DSDBM_MENU_WINDOW_ID"].set_ValueLong(lngSibling, (int)uichwm_menuActionId_t.uichwm_SEND_TO);
            tblMenu.Fields["DSDBM_MENU_STRING"].set_ValueString(lngSibling, "Send To");
            tblMenu.Fields["DSDBM_MENU_CHILD_COUNT"].set_ValueLong(lngSibling, 3);
            tblMenu.Fields["DSDBM_MENU_PARENT"].set_ValueLong(lngSibling, 0);
            tblMenu.Fields["DSDBM_MENU_NEXT"].set_ValueLong(lngSibling, 0);
            tblMenu.Fields["DSDBM_MENU_PREVIOUS"].set_ValueLong(lngSibling, 0);
            // The entry point stores the new root as record number minus one.
            tblEntryPoints.Fields["DSDBM_MENU_ENTRY_POINT"].set_ValueLong(lngEntryPoint, lngSibling - 1);

            
            lngSiblings[0] = tblMenu.AddRecordWithoutDefaults();
            lngSiblings[1] = tblMenu.AddRecordWithoutDefaults();
            lngSiblings[2] = tblMenu.AddRecordWithoutDefaults();
            // The three child records follow the root, so CHILD points at the first of them.
            tblMenu.Fields["DSDBM_MENU_CHILD"].set_ValueLong(lngSibling, lngSiblings[0] - 1);
            {
                var withBlock = tblMenu.Fields["DSDBM_MENU_CHILD"];

                for (var i = 0; i <= 2; i++)
                {
                    withBlock.set_ValueLong(lngSiblings[i], 0);

                }

            }


            {
                var withBlock = tblMenu.Fields["DSDBM_MENU_CHILD_COUNT"];

                for (var i = 0; i <= 2; i++)
                {
                    withBlock.set_ValueLong(lngSiblings[i], 0);

                }

            }


            {
                var withBlock = tblMenu.Fields["DSDBM_MENU_PARENT"];

                for (var i = 0; i <= 2; i++)
                {
                    withBlock.set_ValueLong(lngSiblings[i], lngSibling - 1);

                }

            }


            {
                var withBlock = tblMenu.Fields["DSDBM_MENU_NEXT"];
                // The children ring runs first → second → third → first forward, and the reverse
                // way backward.
                withBlock.set_ValueLong(lngSiblings[0], lngSiblings[1] - 1);
                withBlock.set_ValueLong(lngSiblings[1], lngSiblings[2] - 1);
                withBlock.set_ValueLong(lngSiblings[2], lngSiblings[0] - 1);
            }


            {
                var withBlock = tblMenu.Fields["DSDBM_MENU_PREVIOUS"];
                withBlock.set_ValueLong(lngSiblings[0], lngSiblings[2] - 1);
                withBlock.set_ValueLong(lngSiblings[1], lngSiblings[0] - 1);
                withBlock.set_ValueLong(lngSiblings[2], lngSiblings[1] - 1);
            }

            {
                var withBlock = tblMenu.Fields["DSDBM_MENU_WINDOW_ID"];
                withBlock.set_ValueLong(lngSiblings[0], (int)uichwm_menuActionId_t.uichwm_DISPATCHER_CALL);
                withBlock.set_ValueLong(lngSiblings[1], (int)uichwm_menuActionId_t.uichwm_SEND_TO_PRESET);
                withBlock.set_ValueLong(lngSiblings[2], (int)uichwm_menuActionId_t.uichwm_SEND_TO_DIALLED);
            }


            {
                var withBlock = tblMenu.Fields["DSDBM_MENU_STRING"];

                withBlock.set_ValueString(lngSiblings[0], "Dispatcher call");
                withBlock.set_ValueString(lngSiblings[1], "Send to preset");
                withBlock.set_ValueString(lngSiblings[2], "Send to dialled");
            }


        }
        #endregion

        #region FindMenuAction
        /// <summary>
        /// Depth-first search of a virtual item for a node with window id item, starting at
        /// lngStart, going around its sibling ring and entering each node's CHILD ring before
        /// moving to the next sibling. Links are followed as plain record numbers. The sibling walk
        /// ends on a match, on returning to lngStart, on reaching record 1, or after RecordCount
        /// steps; the result is the record found, or 0.
        /// </summary>
        protected int FindMenuAction(IdbItem tblTree, uichwm_menuActionId_t item, int lngStart)
        {
            bool blnFound = false;
            int lngResult = 0;
            int lngSrc = lngStart;
            int lngWatchdog = 0;
            int lngWatchdogLimit = tblTree.RecordCount;
        
            do
            {
                blnFound = (tblTree.Fields[MapFieldName("DSDBM_MENU_WINDOW_ID", tblTree.ItemID)].get_ValueLong(lngSrc) == (int)item);
                if (blnFound)
                {
                    lngResult = lngSrc;
                }
                else
                {
                    // Virtual items store plain record numbers, so CHILD is passed on without + 1.
                    int lngChild = tblTree.Fields[MapFieldName("DSDBM_MENU_CHILD", tblTree.ItemID)].get_ValueLong(lngSrc);
                    if (lngChild != 0)
                    {
                        lngResult = FindMenuAction(tblTree, item, lngChild);
                        blnFound = (lngResult != 0);
                    }
                }
                lngSrc = tblTree.Fields[MapFieldName("DSDBM_MENU_NEXT", tblTree.ItemID)].get_ValueLong(lngSrc);
                lngWatchdog++;
            }
            while (!blnFound & !(lngSrc == lngStart) & !(lngSrc == 1) & lngWatchdog < lngWatchdogLimit);
            
            return blnFound ? lngResult : 0;
        }
        #endregion

        #region V16MenuCleanup
        /// <summary>
        /// Adds a new Send To branch when the last SEND_TO entry point no longer points at a raw
        /// record whose window id is SEND_TO; nothing is done when FindLong finds no SEND_TO entry
        /// point.
        /// </summary>
        public void V16MenuCleanup(Itier objTier, Iprovider objProvider) {
            var headPartition = objProvider.HeadPartition;
            var tblMenuEntryPoints = headPartition.Items[(int) dsdbm_items_head.DSDBM_MENU_STRUCTURE_ENTRIES];
            var tblMenu = headPartition.Items[(int) dsdbm_items_head.DSDBM_MENU_STRUCTURE_RAW];

            // Searching in reverse picks the last SEND_TO entry point.
            int lngSendToBranch = tblMenuEntryPoints.Fields["DSDBM_MENU_ENTRY_POINT_ID"].FindLong((int)uichwm_menuActionId_t.uichwm_SEND_TO, CVSearchDirection.searchReverse);
            
            if (lngSendToBranch > 0)
            {
                // ENTRY_POINT is a raw record number minus one.
                lngSendToBranch = tblMenuEntryPoints.Fields["DSDBM_MENU_ENTRY_POINT"].get_ValueLong(lngSendToBranch) + 1;
                if (tblMenu.Fields["DSDBM_MENU_WINDOW_ID"].get_ValueLong(lngSendToBranch) != (int) uichwm_menuActionId_t.uichwm_SEND_TO)
                {
                    AddSendToMenu(tblMenuEntryPoints, tblMenu);
                }
            }
        }

        #endregion

        #region AppendChildEntry
        /// <summary>
        /// Adds a new raw record as the last child of lngParent and returns its record number. An
        /// enabled record is spliced into the parent's ring between the tail and the first child
        /// and counted in CHILD_COUNT. A disabled one is not counted and keeps a single link:
        /// PREVIOUS to the tail, or, when the parent had no children, NEXT to itself. Links are
        /// written as record number minus one.
        /// </summary>
        protected internal virtual int AppendChildEntry(IdbItem tblTree, IdbItem tblEntryPoints, int lngParent, string strLabel, uichwm_menuActionId_t menuId, bool blnEnabled = true, uichwm_menuLabelId_t labelId = 0, bool blnCustomMenuLabelDefined = false)
        {

            var lngSibling = 0;
            var lngPrev = 0;
            var lngNewSibling = 0;

            // A false blnEnabled is replaced by IsNodeDisabled's result for the parent.
            if (!blnEnabled)
            {
                blnEnabled = IsNodeDisabled(tblTree, tblEntryPoints, lngParent, 1);
            }

            var lngFirstSibling = tblTree.Fields["DSDBM_MENU_CHILD"].get_ValueLong(lngParent) + 1;
            var lngCount = tblTree.Fields["DSDBM_MENU_CHILD_COUNT"].get_ValueLong(lngParent);
            lngNewSibling = tblTree.AddRecord();

            // A CHILD of 0 gives lngFirstSibling 1, which here means no children yet; the new
            // record then forms a ring of one.
            if (lngFirstSibling == 1)
            {
                lngSibling = lngNewSibling; // loop on
                lngPrev = lngNewSibling;
            }
            else
            {
                // Otherwise the new record goes at the tail, between the first child's predecessor
                // (its PREVIOUS + 1) and the first child.
                lngSibling = lngFirstSibling;
                lngPrev = tblTree.Fields["DSDBM_MENU_PREVIOUS"].get_ValueLong(lngFirstSibling) + 1;
            }

            tblTree.Fields["DSDBM_MENU_WINDOW_ID"].set_ValueLong(lngNewSibling, (int)menuId);
            if (labelId != 0)
            {
                tblTree.Fields["DSDBM_MENU_LABEL_ID"].set_ValueLong(lngNewSibling, (int)labelId);
            }
            
            tblTree.Fields["DSDBM_MENU_CHILD_COUNT"].set_ValueLong(lngNewSibling, 0);
            tblTree.Fields["DSDBM_MENU_CHILD"].set_ValueLong(lngNewSibling, 0);
            tblTree.Fields["DSDBM_MENU_PARENT"].set_ValueLong(lngNewSibling, lngParent - 1);
            tblTree.Fields["DSDBM_MENU_STRING"].set_ValueString(lngNewSibling, strLabel);

            if (tblTree.Fields.Exists("DSDBM_CUSTOM_MENU_LABEL_DEFINED"))
            {
                tblTree.Fields["DSDBM_CUSTOM_MENU_LABEL_DEFINED"].set_ValueLong(lngNewSibling, Convert.ToInt16(blnCustomMenuLabelDefined));
            }

            // New node being appended to chain
            if (blnEnabled || lngFirstSibling == 1)
            {
                tblTree.Fields["DSDBM_MENU_NEXT"].set_ValueLong(lngNewSibling, lngSibling - 1);
            }
            else
            {
                tblTree.Fields["DSDBM_MENU_NEXT"].set_ValueLong(lngNewSibling, 0);
            }

            if ((lngFirstSibling != 1 && !blnEnabled) || blnEnabled)
            {
                tblTree.Fields["DSDBM_MENU_PREVIOUS"].set_ValueLong(lngNewSibling, lngPrev - 1);
            }
            else
            {
                tblTree.Fields["DSDBM_MENU_PREVIOUS"].set_ValueLong(lngNewSibling, 0);
            }

            // For example, with parent CHILD 14 (first child record 15) whose PREVIOUS is 16 (tail
            // record 17), a new enabled record 30 gets NEXT 14 and PREVIOUS 16, record 17 gets
            // NEXT 29, and record 15 gets PREVIOUS 29.
            if (blnEnabled)
            {
                if (lngNewSibling != lngSibling)
                {
                    tblTree.Fields["DSDBM_MENU_NEXT"].set_ValueLong(lngPrev, lngNewSibling - 1);
                    tblTree.Fields["DSDBM_MENU_PREVIOUS"].set_ValueLong(lngSibling, lngNewSibling - 1);
                }

                tblTree.Fields["DSDBM_MENU_CHILD_COUNT"].set_ValueLong(lngParent, lngCount + 1);
                // Only a parent that had no children gets its CHILD pointed at the new record.
                if (lngFirstSibling <= 1)
                {
                    tblTree.Fields["DSDBM_MENU_CHILD"].set_ValueLong(lngParent, lngNewSibling - 1);
                }
            }

            return lngNewSibling;

        }
        #endregion

        #region InsertSiblingEntry
        /// <summary>
        /// Adds a new raw record in front of lngBefore in its sibling ring, under lngBefore's
        /// parent, and returns its record number, or -1 when lngBefore has neither link. When
        /// lngBefore is itself detached (one link 0), the insertion point is the ring gap it hangs
        /// from. An enabled record is spliced in and counted in the parent's CHILD_COUNT; a
        /// disabled one keeps only one link.
        /// </summary>
        protected int InsertSiblingEntry(IdbItem tblTree, IdbItem tblEntryPoints, int lngBefore, string strLabel, uichwm_menuActionId_t menuId, bool blnEnabled = true, uichwm_menuLabelId_t labelId = 0, bool blnCustomMenuLabelDefined = false)
        {

            var lngPrevSibling = 0;
            var lngSibling = 0;
            // lngNext and lngAfterInsertPosition are stored link values (record number minus one),
            // while lngParent is converted to a record number.
            var lngNext = tblTree.Fields["DSDBM_MENU_NEXT"].get_ValueLong(lngBefore);
            var lngAfterInsertPosition = tblTree.Fields["DSDBM_MENU_PREVIOUS"].get_ValueLong(lngBefore);
            var lngNewSibling = -1;
            var lngParent = tblTree.Fields["DSDBM_MENU_PARENT"].get_ValueLong(lngBefore) + 1;

            if (!blnEnabled)
            {
                blnEnabled = IsNodeDisabled(tblTree, tblEntryPoints, lngParent, 1);
            }

            // lngFirst is the parent's first child as a record number; it decides which detached
            // form a disabled insert takes.
            var lngFirst = tblTree.Fields["DSDBM_MENU_CHILD"].get_ValueLong(lngParent) + 1;

	        // N.b. fields in these items are 1-indexed
            if (lngAfterInsertPosition == 0 & lngNext == 0)
            {
                return lngNewSibling;
            }

            // When lngBefore leads detached (PREVIOUS 0), the insert goes between its next sibling
            // and that sibling's predecessor.
            if (lngAfterInsertPosition == 0 & lngNext != 0)
            {
                lngPrevSibling = tblTree.Fields["DSDBM_MENU_PREVIOUS"].get_ValueLong(lngNext + 1) + 1;
                lngSibling = lngNext + 1;
            }
            else if (lngAfterInsertPosition != 0 & lngNext == 0)
            {
                // When lngBefore trails detached (NEXT 0), the insert goes between its previous
                // sibling and that sibling's successor.
                lngPrevSibling = lngAfterInsertPosition + 1;
                lngSibling = tblTree.Fields["DSDBM_MENU_NEXT"].get_ValueLong(lngAfterInsertPosition + 1) + 1;
            }
            else
            {
                // When lngBefore is in the ring, the insert goes between it and its predecessor.
                lngPrevSibling = tblTree.Fields["DSDBM_MENU_PREVIOUS"].get_ValueLong(lngBefore) + 1;
                lngSibling = lngBefore;
            }

            lngNewSibling = tblTree.AddRecord();
            tblTree.Fields["DSDBM_MENU_WINDOW_ID"].set_ValueLong(lngNewSibling, (int)menuId);
            if (labelId != 0)
            {
                tblTree.Fields["DSDBM_MENU_LABEL_ID"].set_ValueLong(lngNewSibling, (int)labelId);
            }
            tblTree.Fields["DSDBM_MENU_CHILD_COUNT"].set_ValueLong(lngNewSibling, 0);
            tblTree.Fields["DSDBM_MENU_CHILD"].set_ValueLong(lngNewSibling, 0);
            tblTree.Fields["DSDBM_MENU_PARENT"].set_ValueLong(lngNewSibling, lngParent - 1);
            tblTree.Fields["DSDBM_MENU_STRING"].set_ValueString(lngNewSibling, strLabel);
            if (tblTree.Fields.Exists("DSDBM_CUSTOM_MENU_LABEL_DEFINED"))
            {
                tblTree.Fields["DSDBM_CUSTOM_MENU_LABEL_DEFINED"].set_ValueLong(lngNewSibling, Convert.ToInt16(blnCustomMenuLabelDefined));
            }
          
            if (blnEnabled)
            {
                // A trailing detached lngBefore is re-hung from the new record.
                if (lngNext == 0)
                {
                    tblTree.Fields["DSDBM_MENU_PREVIOUS"].set_ValueLong(lngBefore, lngNewSibling - 1);
                }
                tblTree.Fields["DSDBM_MENU_NEXT"].set_ValueLong(lngPrevSibling, lngNewSibling - 1);
                tblTree.Fields["DSDBM_MENU_PREVIOUS"].set_ValueLong(lngSibling, lngNewSibling - 1);
                int lngCount = tblTree.Fields["DSDBM_MENU_CHILD_COUNT"].get_ValueLong(lngParent);
                tblTree.Fields["DSDBM_MENU_CHILD_COUNT"].set_ValueLong(lngParent, lngCount + 1);
                
                tblTree.Fields["DSDBM_MENU_NEXT"].set_ValueLong(lngNewSibling, lngSibling - 1);
                tblTree.Fields["DSDBM_MENU_PREVIOUS"].set_ValueLong(lngNewSibling, lngPrevSibling - 1);
            }
            else
            {
                // A disabled insert keeps only NEXT when it lands in front of the first child, and
                // only PREVIOUS elsewhere, matching the detached forms that
                // RebuildMenuEntriesChildren produces.
                if (lngSibling == lngFirst)
                {
                    tblTree.Fields["DSDBM_MENU_NEXT"].set_ValueLong(lngNewSibling, lngSibling - 1);
                    tblTree.Fields["DSDBM_MENU_PREVIOUS"].set_ValueLong(lngNewSibling, 0);
                }
                else
                {
                    tblTree.Fields["DSDBM_MENU_NEXT"].set_ValueLong(lngNewSibling, 0);
                    tblTree.Fields["DSDBM_MENU_PREVIOUS"].set_ValueLong(lngNewSibling, lngPrevSibling - 1);
                }
            }

            return lngNewSibling;
        }
        #endregion

        #region FindEnabledMenuIdInRaw
        /// <summary>
        /// Depth-first search of the raw item for window id menuId from lngStart, following CHILD
        /// and NEXT read as value + 1; detached disabled nodes, which no NEXT or CHILD link points
        /// at, are not visited. The search stops on a match, on returning to lngStart, on reaching
        /// record 1, or after RecordCount steps per ring, and returns the record found or 0.
        /// </summary>
        protected int FindEnabledMenuIdInRaw(IdbItem tblTree, uichwm_menuActionId_t menuId, int lngStart)
        {
            int lngResult = 0;
            int lngSrc = lngStart;
            int lngWatchdog = 0;
            int lngWatchdogLimit = tblTree.RecordCount;

            do
            {
                if (tblTree.Fields["DSDBM_MENU_WINDOW_ID"].get_ValueLong(lngSrc) == (int) menuId)
                {
                    lngResult = lngSrc;
                    break;
                }

                int lngChild = tblTree.Fields["DSDBM_MENU_CHILD"].get_ValueLong(lngSrc);
                if (lngChild != 0)
                {
                    // Raw CHILD is stored minus one, hence the + 1.
                    lngResult = FindEnabledMenuIdInRaw(tblTree, menuId, lngChild + 1);
                    if (lngResult != 0)
                    {
                        break;
                    }
                }
                lngSrc = tblTree.Fields[MapFieldName("DSDBM_MENU_NEXT", tblTree.ItemID)].get_ValueLong(lngSrc) + 1;
                lngWatchdog++;
            }
            while (!(lngSrc == lngStart) & !(lngSrc == 1) & lngWatchdog < lngWatchdogLimit);

            return lngResult;
        }
        #endregion

        #region RemoveMenuItem
        /// <summary>
        /// Unlinks raw record lngRec from its parent and siblings and blanks its WINDOW_ID, PARENT,
        /// NEXT and PREVIOUS; the record stays in the item and its children are left as they are.
        /// Links are stored as record number minus one, so each value computed here is 1 when the
        /// stored link is 0.
        /// </summary>
        public void RemoveMenuItem(IdbItem tblMenu, int lngRec)
        {
            int lngDestParent = tblMenu.Fields["DSDBM_MENU_PARENT"].get_ValueLong(lngRec) + 1;
            int lngDestNext = tblMenu.Fields["DSDBM_MENU_NEXT"].get_ValueLong(lngRec) + 1;
            int lngDestPrevious = tblMenu.Fields["DSDBM_MENU_PREVIOUS"].get_ValueLong(lngRec) + 1;

            // Only a fully linked node with a parent is uncounted: the parent's CHILD_COUNT drops
            // by one, and if the node was the parent's CHILD, CHILD moves to the next sibling, or
            // to 0 when this was the only one.
            if (!(lngDestPrevious == 1) & !(lngDestNext == 1) & !(lngDestParent == 1))
            {
                int lngCount = tblMenu.Fields["DSDBM_MENU_CHILD_COUNT"].get_ValueLong(lngDestParent);
                tblMenu.Fields["DSDBM_MENU_CHILD_COUNT"].set_ValueLong(lngDestParent, lngCount - 1);
                if (tblMenu.Fields["DSDBM_MENU_CHILD"].get_ValueLong(lngDestParent) == lngRec - 1)
                {
                    if (lngCount > 1)
                    {
                        tblMenu.Fields["DSDBM_MENU_CHILD"].set_ValueLong(lngDestParent, lngDestNext - 1);
                    }
                    else
                    {
                        tblMenu.Fields["DSDBM_MENU_CHILD"].set_ValueLong(lngDestParent, 0);
                    }
                }
            }

            // Every other record that links to lngRec is repointed past it, which covers ring
            // neighbours and detached nodes hanging from it alike; for example, a ring 3→5→8 with
            // lngRec 5 becomes 3→8.
            if (lngRec != 1)
            {
		        // N.b. fields in these items are 1-indexed
                for (int i = 1; i <= tblMenu.RecordCount; i++)
                {
                    if (i != lngRec)
                    {
                        if (tblMenu.Fields["DSDBM_MENU_PREVIOUS"].get_ValueLong(i) + 1 == lngRec)
                        {
                            tblMenu.Fields["DSDBM_MENU_PREVIOUS"].set_ValueLong(i, lngDestPrevious - 1);
                        }
                        if (tblMenu.Fields["DSDBM_MENU_NEXT"].get_ValueLong(i) + 1 == lngRec)
                        {
                            tblMenu.Fields["DSDBM_MENU_NEXT"].set_ValueLong(i, lngDestNext - 1);
                        }
                    }
                }
            }

	        // N.b. fields in these items are 1-indexed
            tblMenu.Fields["DSDBM_MENU_WINDOW_ID"].set_ValueLong(lngRec, 0);
            tblMenu.Fields["DSDBM_MENU_PARENT"].set_ValueLong(lngRec, 0);
            tblMenu.Fields["DSDBM_MENU_NEXT"].set_ValueLong(lngRec, 0);
            tblMenu.Fields["DSDBM_MENU_PREVIOUS"].set_ValueLong(lngRec, 0);
        }
        #endregion

        #region FindDescendantMenuId

        /// <summary>
        /// Returns the first record with window id menuId, in FindMatchesLong order, whose chain of
        /// PARENT links reaches lngAncestor, or 0 when none does. Each chain is followed as PARENT
        /// + 1 until it hits lngAncestor or record 1.
        /// </summary>
        public virtual int FindDescendantMenuId(IdbItem tblTree, uichwm_menuActionId_t menuId, int lngAncestor)
        {
            int lngResult = 0;
            int[] lngMatches = null;

            if (tblTree.Fields["DSDBM_MENU_WINDOW_ID"].FindMatchesLong((int)menuId, ref lngMatches))
            {
                int lngAnc;
                int lngRec;
                foreach (var lngIndex in lngMatches)
                {
                    lngAnc = 0;
                    lngRec = lngIndex;
                    do
                    {
                        // A stored PARENT of 0 yields record 1, which ends the climb.
                        lngAnc = tblTree.Fields["DSDBM_MENU_PARENT"].get_ValueLong(lngRec) + 1;
                        if (lngAnc == lngAncestor)
                        {
                            lngResult = lngIndex;
                            break;
                        }

                        lngRec = lngAnc;
                    }
                    while (!(lngAnc == 1));

                    if (lngResult != 0)
                    {
                        break;
                    }
                }
            }

            return lngResult;
        }

        #endregion

        #region IsNodeDisabled

        /// <summary>
        /// Reports whether a raw node is disabled. Record 0, the depth cap, and a node with either
        /// sibling link at 0 all count as disabled. Otherwise the check climbs to the parent while
        /// the parent lies beyond the entry-point header (record number above entries RecordCount +
        /// 1). Once the parent is a header root, the node is disabled only if an entry point with
        /// that root's window id exists and has ENTRY_POINT 0.
        /// </summary>
        internal virtual bool IsNodeDisabled(IdbItem tblTree, IdbItem tblMenuEntryPoints, int lngRecord, int lngWatchdog)
        {
            if (lngRecord == 0)
            {
                return true;
            }

            if (lngWatchdog >= MENU_RECURSION_WATCHDOG)
            {
                return true;
            }

            // A node detached from its ring is disabled whatever its ancestors are.
            if (tblTree.Fields["DSDBM_MENU_PREVIOUS"].get_ValueLong(lngRecord) == 0 | tblTree.Fields["DSDBM_MENU_NEXT"].get_ValueLong(lngRecord) == 0)
            {
                return true;
            }

            var parentRecordNumber = tblTree.Fields["DSDBM_MENU_PARENT"].get_ValueLong(lngRecord) + 1;

            // For example, with 4 entry points, a parent at record 6 or higher is an ordinary node
            // and is checked in turn, while a parent at records 1 to 5 is a root.
            if (parentRecordNumber > tblMenuEntryPoints.RecordCount + 1)
            {
                // Go to the tree
                return IsNodeDisabled(tblTree, tblMenuEntryPoints, parentRecordNumber, lngWatchdog + 1);
            }


            // Within the header, the parent's window id names the entry point that decides the
            // state.
            var parentWindowId = tblTree.Fields["DSDBM_MENU_WINDOW_ID"].get_ValueLong(parentRecordNumber);
            var recordNr = tblMenuEntryPoints.Fields["DSDBM_MENU_ENTRY_POINT_ID"].FindLong(parentWindowId);

            return recordNr > 0 && tblMenuEntryPoints.Fields["DSDBM_MENU_ENTRY_POINT"].get_ValueLong(recordNr) == 0;

        }

        #endregion

        #region CorrectRawDataEnabledStates
        /// <summary>
        /// Adjusts alngEnabledStates for the subtree under raw record lngCurrentEntry, deepest
        /// levels first. With blnEnableAllNodes every child is enabled. Otherwise, a node whose
        /// children are all disabled gets all of them enabled and is itself disabled, while a node
        /// with at least one enabled child is left as it is; nodes without children are never
        /// changed here.
        /// </summary>
        protected void CorrectRawDataEnabledStates(IdbItem itmMenu5, ref int[] alngEnabledStates, int lngCurrentEntry, bool blnEnableAllNodes = false)
        {
            int[] alngParentsOfMenuEntry = null;
        
            // Children are found by PARENT equal to lngCurrentEntry - 1, and the matches are used
            // directly as record numbers.
            if (itmMenu5.Fields["DSDBM_MENU_PARENT"].FindMatchesLong(lngCurrentEntry - 1, ref alngParentsOfMenuEntry))
            {
                int lngDependants = alngParentsOfMenuEntry.Length;
                int i;
                for (i = 0; i < lngDependants; i++)
                {
                    CorrectRawDataEnabledStates(itmMenu5, ref alngEnabledStates, alngParentsOfMenuEntry[i], blnEnableAllNodes);
                }
                
                if (blnEnableAllNodes)
                {
                    for (i = 0; i < lngDependants; i++)
                    {
                        alngEnabledStates[alngParentsOfMenuEntry[i]] = 1;
                    }
                }
                else
                {
                    for (i = 0; i < lngDependants; i++)
                    {
                        if (alngEnabledStates[alngParentsOfMenuEntry[i]] == 1)
                        {
                            return;
                        }
                    }
                    // For example, children 11 and 12 of record 10 that are both 0 become 1, and
                    // record 10 becomes 0.
                    for (i = 0; i < lngDependants; i++)
                    {
                        alngEnabledStates[alngParentsOfMenuEntry[i]] = 1;
                    }

                    alngEnabledStates[lngCurrentEntry] = 0;
                }

                
            }
        }
        #endregion

        #region RebuildMenuEntriesChildren
        /// <summary>
        /// Relinks the children of raw record lngParentMenuEntry, and recursively their children,
        /// from alngEnabledStates. It first splices every detached sibling back into the ring, so
        /// the ring holds all lngMatches children. It then walks the ring again and cuts out each
        /// child whose state is 0, leaving that child with one link (NEXT 0 behind its predecessor,
        /// or PREVIOUS 0 if it was the first child) and lowering CHILD_COUNT. Links are record
        /// number minus one.
        /// </summary>
        protected void RebuildMenuEntriesChildren(IdbItem itmMenu5, int[] alngEnabledStates, int lngParentMenuEntry)
        {
            int[] lngParents = null;
        

            int lngCurrentPos;
            int lngPointsIn;
        

            var objField = itmMenu5.Fields["DSDBM_MENU_NEXT"];
            var objPreviousField = itmMenu5.Fields["DSDBM_MENU_PREVIOUS"];
            var objChildField = itmMenu5.Fields["DSDBM_MENU_CHILD"];
            var objChildCountField = itmMenu5.Fields["DSDBM_MENU_CHILD_COUNT"];
            var objParentField = itmMenu5.Fields["DSDBM_MENU_PARENT"];

            if (objParentField.FindMatchesLong(lngParentMenuEntry - 1, ref lngParents))
            {
                int lngMatches = lngParents.Length;

                var lngParentPos = objChildField.get_ValueLong(lngParentMenuEntry) + 1;
                // A detached node whose NEXT points at the current first child and whose PREVIOUS
                // is 0 becomes the new first child, inserted between the ring's tail and the old
                // first child.
                lngPointsIn = DisabledMenuEntryPointingIntoCurrentMenuEntry(itmMenu5, lngParentPos, false);
                if (lngPointsIn != 0)
                {
                    lngParentPos = lngPointsIn;
                    objChildField.set_ValueLong(lngParentMenuEntry, lngParentPos - 1);
                    objPreviousField.set_ValueLong(lngParentPos, objPreviousField.get_ValueLong(objField.get_ValueLong(lngParentPos) + 1));
                    objField.set_ValueLong(objPreviousField.get_ValueLong(lngParentPos) + 1, lngParentPos - 1);
                    objPreviousField.set_ValueLong(objField.get_ValueLong(lngParentPos) + 1, lngParentPos - 1);
                }

                for (var i = 1; i <= lngMatches; i++)
                {
                    if (objChildCountField.get_ValueLong(lngParentPos) > 0)
                    {
                        RebuildMenuEntriesChildren(itmMenu5, alngEnabledStates, lngParentPos);
                    }

                    // A detached node whose PREVIOUS points at this child and whose NEXT is 0 is
                    // spliced in right after it, and the walk visits it next.
                    lngPointsIn = DisabledMenuEntryPointingIntoCurrentMenuEntry(itmMenu5, lngParentPos, true);
                    if (lngPointsIn != 0)
                    {
                        objField.set_ValueLong(lngPointsIn, objField.get_ValueLong(lngParentPos));
                        objPreviousField.set_ValueLong(objField.get_ValueLong(lngPointsIn) + 1, lngPointsIn - 1);
                        objField.set_ValueLong(lngParentPos, lngPointsIn - 1);
                    }

                    lngParentPos = objField.get_ValueLong(lngParentPos) + 1;
                }

                // Every child is now in the ring, so the count is set to all matches before
                // pruning.
                objChildCountField.set_ValueLong(lngParentMenuEntry, lngMatches);

                lngParentPos = objChildField.get_ValueLong(lngParentMenuEntry) + 1;

                lngCurrentPos = objField.get_ValueLong(lngParentPos) + 1;
                // Pruning pass over the children after the first; for example, a ring A→B→C with B
                // at 0 becomes A→C, with B keeping PREVIOUS A and getting NEXT 0, and the count
                // drops from 3 to 2.
                for (var i = 1; i <= lngMatches - 1; i++)
                {
                    if (alngEnabledStates[lngCurrentPos] == 1)
                    {
                        objPreviousField.set_ValueLong(lngCurrentPos, lngParentPos - 1);
                        lngParentPos = lngCurrentPos;
                        lngCurrentPos = objField.get_ValueLong(lngCurrentPos) + 1;
                    }
                    else
                    {
                        objField.set_ValueLong(lngParentPos, objField.get_ValueLong(lngCurrentPos));
                        objField.set_ValueLong(lngCurrentPos, 0);
                        objChildCountField.set_ValueLong(lngParentMenuEntry, objChildCountField.get_ValueLong(lngParentMenuEntry) - 1);
                        lngCurrentPos = objField.get_ValueLong(lngParentPos) + 1;
                    }
                }
                // lngCurrentPos has wrapped round to the first child, whose PREVIOUS is set to the
                // last kept child.
                objPreviousField.set_ValueLong(lngCurrentPos, lngParentPos - 1);

                // A disabled first child is cut last: the parent's CHILD moves to its next
                // sibling, the ring closes past it, and it keeps its NEXT with PREVIOUS 0.
                if (alngEnabledStates[objChildField.get_ValueLong(lngParentMenuEntry) + 1] == 0)
                {
                    objChildField.set_ValueLong(lngParentMenuEntry, objField.get_ValueLong(lngCurrentPos));
                    objChildCountField.set_ValueLong(lngParentMenuEntry, objChildCountField.get_ValueLong(lngParentMenuEntry) - 1);
                    objField.set_ValueLong(lngParentPos, objField.get_ValueLong(lngCurrentPos));
                    objPreviousField.set_ValueLong(objField.get_ValueLong(lngCurrentPos) + 1, lngParentPos - 1);
                    objPreviousField.set_ValueLong(lngCurrentPos, 0);
                }
            }

        }
        #endregion

        #region DisabledMenuEntryPointingIntoCurrentMenuEntry
        /// <summary>
        /// Finds a detached raw node hanging from lngMenuEntry. With blnPreviousPointingIn, it
        /// looks for a node whose PREVIOUS points at lngMenuEntry and whose NEXT is 0; otherwise,
        /// for one whose NEXT points at it and whose PREVIOUS is 0. Returns the first such record
        /// in FindMatchesLong order, or 0.
        /// </summary>
        protected int DisabledMenuEntryPointingIntoCurrentMenuEntry(IdbItem itmMenu5, int lngMenuEntry, bool blnPreviousPointingIn)
        {
	        int lngMenuEntryPointingToCurrentMenuEntry = 0;
            int[] lngMatches = null;

            if (blnPreviousPointingIn)
            {
                if (itmMenu5.Fields["DSDBM_MENU_PREVIOUS"].FindMatchesLong(lngMenuEntry - 1, ref lngMatches))
                {
                    foreach (int lngRec in lngMatches)
                    {
                        if (itmMenu5.Fields["DSDBM_MENU_NEXT"].get_ValueLong(lngRec) == 0)
                        {
                            lngMenuEntryPointingToCurrentMenuEntry = lngRec;
	                        break;
                        }
                    }
                }
            }
            else
            {
                if (itmMenu5.Fields["DSDBM_MENU_NEXT"].FindMatchesLong(lngMenuEntry - 1, ref lngMatches))
                {
                    foreach( int lngRec in lngMatches)
                    {
                        if (itmMenu5.Fields["DSDBM_MENU_PREVIOUS"].get_ValueLong(lngRec) == 0)
                        {
                            lngMenuEntryPointingToCurrentMenuEntry = lngRec;
	                        break;
                        }
                    }
                }
            }

            return lngMenuEntryPointingToCurrentMenuEntry;
        }
        #endregion

        #region Copy All Dynamic Menu Titles
        /// <summary>
        /// Refreshes the zones and change-to-zone title strings from the current raw menu strings.
        /// </summary>
        public virtual void CopyAllCustomMenuTitles(Iprovider provider)
        {
            CopyMenuStringToMenuTitle(provider, uichwm_menuLabelId_t.uichwm_ZONES, uichwm_menuTitleStringId_t.uichwm_ZONES_TITLE);
            CopyMenuStringToMenuTitle(provider, uichwm_menuLabelId_t.uichwm_CHANGE_ZONE, uichwm_menuTitleStringId_t.uichwm_CHANGE_TO_ZONE_TITLE);
        }

        /// <summary>
        /// Copies the STRING of the first raw record with the given label id into the title-strings
        /// item at index title id + 1, since that item's records start at 1; nothing changes when
        /// no record has the label.
        /// </summary>
        private void CopyMenuStringToMenuTitle(Iprovider provider, uichwm_menuLabelId_t enmMenuLabelId, uichwm_menuTitleStringId_t enmMenuTitleString)
        {
            int i = 0;
            var partition = provider.HeadPartition;
            var objMenuStructure = partition.Items[(int)dsdbm_items_head.DSDBM_MENU_STRUCTURE_RAW];

            // N.b. fields in these items are 1-indexed
            var countOfMenuStructureRecords = objMenuStructure.RecordCount;
            for (i = 1; i <= countOfMenuStructureRecords; i++)
            {
                if (objMenuStructure.Fields["DSDBM_MENU_LABEL_ID"].get_ValueLong(i) == (int)enmMenuLabelId)
                {
                    partition.Items[(int)dsdbm_items_head.DSDBM_MENU_TITLE_STRINGS].Fields["DSDBM_MENU_TITLE_STRINGS_STRING"].set_ValueString((int)enmMenuTitleString + 1, objMenuStructure.Fields["DSDBM_MENU_STRING"].get_ValueString(i));
                    return;
                }
            }

        }
        #endregion

        #region RestoreRawMenuItemsToDefaults
        /// <summary>
        /// Empties both items and adds MinRecords records to each through AddRecord. RebuildMenu
        /// calls this with the entry-point item first and the raw item second, then reads the
        /// rebuilt records as the default structure.
        /// </summary>
        protected void RestoreRawMenuItemsToDefaults(IdbItem itmMenuItem4, IdbItem itmMenuItem5)
        {
            int i = 0;

	        itmMenuItem4.EmptyItem(false);
            for (i = 1; i <= itmMenuItem4.MinRecords; i++)
	        {
	            itmMenuItem4.AddRecord();
	        }

            itmMenuItem5.EmptyItem(false);
            for (i = 1; i <= itmMenuItem5.MinRecords; i++)
            {
                itmMenuItem5.AddRecord();
            }
        }
        #endregion

        #region IsRawMenuItemEnabled
        /// <summary>
        /// Returns 1 when raw record lngRecordNr and each ancestor below the top level have both
        /// sibling links set, and 0 otherwise. The walk climbs PARENT + 1 while PARENT is not 0, so
        /// a top-level record's own links are never checked, and it returns 0 after 50 steps. For
        /// example, record 40 under record 12, where record 12 itself has a parent and a NEXT of 0,
        /// gives 0.
        /// </summary>
        protected int IsRawMenuItemEnabled(IdbItem itmMenuItem5, int lngRecordNr)
        {
            int blnResult = 1;

            var lngCount = 0;

            var objMenu5Parent = itmMenuItem5.Fields["DSDBM_MENU_PARENT"];
            var lngParent = objMenu5Parent.get_ValueLong(lngRecordNr);

            while (lngParent != 0)
            {
                lngCount++;

                if (lngCount > MENU_RECURSION_WATCHDOG)
                {
                    return 0;
                }

                var objMenu5Previous = itmMenuItem5.Fields["DSDBM_MENU_PREVIOUS"];
                var objMenu5Next = itmMenuItem5.Fields["DSDBM_MENU_NEXT"];

                // A cut link at any level disables the node and therefore everything below it.
                if (objMenu5Previous.get_ValueLong(lngRecordNr) == 0 | objMenu5Next.get_ValueLong(lngRecordNr) == 0)
                {
                    return 0;
                }

                lngRecordNr = lngParent + 1;
                lngParent = objMenu5Parent.get_ValueLong(lngRecordNr);

            }


            return blnResult;
        }
        #endregion

        #region IsMenuItemEnabledInRaw
        public virtual bool IsMenuItemEnabledInRaw(Iprovider provider, uichwm_menuActionId_t menuId)
        {
            return IsMenuItemEnabledInRaw(provider, "DSDBM_MENU_WINDOW_ID", (int)menuId);
        }

        public virtual bool IsMenuItemEnabledInRaw(Iprovider provider, uichwm_menuLabelId_t menuId)
        {
            return IsMenuItemEnabledInRaw(provider, "DSDBM_MENU_LABEL_ID", (int)menuId);
        }

        /// <summary>
        /// Only the first raw record with that id is tested; no match means false.
        /// </summary>
        private bool IsMenuItemEnabledInRaw(Iprovider provider, string uiid, int id)
        {
            var itmMenu4 = provider.HeadPartition.Items[(int)dsdbm_items_head.DSDBM_MENU_STRUCTURE_RAW];
            int[] pos = itmMenu4.Fields[uiid].FindMatchesLong(id);

            if (pos.Length == 0)
            {
                return false;
            }

            return IsRawMenuItemEnabled(itmMenu4, pos[0]) == 1;
        }
        #endregion

        #region IsMenuActionEnabled
        /// <summary>
        /// Looks up eMenuAction under the entry point with mode intMode and id eRootMenuAction in
        /// the virtual item eMenuActionItem, and returns its ENABLED flag. The search starts at
        /// ENTRY_POINT_VIRTUAL, the position OnPostRead stored when it built that virtual item, so
        /// the answer reflects the last OnPostRead. A missing entry point or action gives false.
        /// </summary>
        public virtual bool IsMenuActionEnabled(Iprovider provider, dsdbm_items_head eMenuActionItem, short intMode, uichwm_menuActionId_t eRootMenuAction, uichwm_menuActionId_t eMenuAction)
        {
            var partition = provider.HeadPartition;
            var objMenuStructureEntryPoints = partition.Items[(int)dsdbm_items_head.DSDBM_MENU_STRUCTURE_ENTRIES];
            var objMenuStructureOption = partition.Items[(int)eMenuActionItem];

	        //Look for item in top level menu tree
            int menuVirtualPosition = objMenuStructureEntryPoints.FindMatch(new [] { "DSDBM_MENU_ENTRY_POINT_MODE", "DSDBM_MENU_ENTRY_POINT_ID" }, new object[] { intMode, eRootMenuAction }, MatchType.EdbAnd);

			if (menuVirtualPosition == 0)
            {
                return false;
            }
            menuVirtualPosition = objMenuStructureEntryPoints.Fields["DSDBM_MENU_ENTRY_POINT_VIRTUAL"].get_ValueLong(menuVirtualPosition);

	        //Look for item the given action
            int menuOptionPosition = FindMenuAction(objMenuStructureOption, eMenuAction, menuVirtualPosition); 

            if (menuOptionPosition > 0 )
            {
                return objMenuStructureOption.Fields[MapFieldName("DSDBM_MENU_ENABLED", objMenuStructureOption.ItemID)].get_ValueLong(menuOptionPosition) == 1;
            }

            return false;
        }
        #endregion

        #region SetCustomMenuLabel
        /// <summary>
        /// Sets newMenuLabel as the string of every record in virtualMenuItemId whose label field
        /// equals menuLabelId. It then flags the last such record as custom (1) or not (0),
        /// depending on whether the new label differs from the language default.
        /// </summary>
        protected void SetCustomMenuLabel(Itier tier, dsdbm_items_head virtualMenuItemId, string customLabelFieldName, string menuLabelFieldName, string menuStringFieldName, uichwm_menuLabelId_t menuLabelId, string newMenuLabel)
        {
            var partition = tier.CurrentProvider.HeadPartition;
            int rec = 0;
            int i = 0;
	        
            var objMenuStructureEntryPoints = partition.Items[(int) virtualMenuItemId];
            var menuLabel = objMenuStructureEntryPoints.Fields[menuLabelFieldName];
            var menuString = objMenuStructureEntryPoints.Fields[menuStringFieldName];

            for (i = 1; i <= objMenuStructureEntryPoints.RecordCount; i++)
            {
                if (menuLabel.get_ValueLong(i) == (int) menuLabelId)
                {
                    menuString.set_ValueString(i, newMenuLabel);
                    rec = i;
                }
            }
            // For example, if the default is "Zones", setting "Zones" writes 0 and setting "Areas"
            // writes 1.
            string testString = GetDefaultStringForLabelId(tier.CurrentProvider, menuLabelId);
            if (testString == newMenuLabel)
            {
                objMenuStructureEntryPoints.Fields[customLabelFieldName].set_ValueLong(rec, 0);
            }
            else
            {
                objMenuStructureEntryPoints.Fields[customLabelFieldName].set_ValueLong(rec, 1);
            }
        }


        /// <summary>
        /// Returns the language default string for labelId by pairing positions in the raw item's
        /// pipe-delimited LABEL_ID and STRING RecordDefaults. An id absent from the defaults gives
        /// index -1 from Array.IndexOf, and indexing with -1 throws IndexOutOfRangeException.
        /// </summary>
        public virtual string GetDefaultStringForLabelId(Iprovider provider, uichwm_menuLabelId_t labelId)
        {
            var partition = provider.HeadPartition;
            var dsdbm_menu_treetor = partition.Items[(int) dsdbm_items_head.DSDBM_MENU_STRUCTURE_RAW];
            var menuStringField = dsdbm_menu_treetor.Fields["DSDBM_MENU_STRING"];
            var splitStringLanguageDefault = menuStringField.RecordDefaults.Split('|');
            var menuLabelField = dsdbm_menu_treetor.Fields["DSDBM_MENU_LABEL_ID"];
            uichwm_menuLabelId_t[] enmMenuLabelIds = LabelIdArrayFromPipeDelimitedString(menuLabelField.RecordDefaults);
            var wantedLabelIdPosition = Array.IndexOf<uichwm_menuLabelId_t>(enmMenuLabelIds, labelId);
            
            return splitStringLanguageDefault[wantedLabelIdPosition];
        }


        /// <summary>
        /// Splits on '|' and converts each piece with Convert.ToInt32, so "1|3|143" yields three
        /// ids; an empty or non-numeric piece makes Convert.ToInt32 throw FormatException.
        /// </summary>
        public uichwm_menuLabelId_t[] LabelIdArrayFromPipeDelimitedString(string defaultsString)
        {
            var menuLabelIdStrings = defaultsString.Split('|');
            var menuLabelIds = from splitString in menuLabelIdStrings select (uichwm_menuLabelId_t)Convert.ToInt32(splitString);
            return menuLabelIds.ToArray();
        }
        #endregion

        #region RootMenu Swap Functionality

        /// <summary>
        /// Returns the first raw record whose window id equals rootAction, or 0, the int default,
        /// when none does.
        /// </summary>
        internal int GetRootRecord(Iprovider destProvider, uichwm_menuActionId_t rootAction)
        {
            var mainMenu = destProvider.HeadPartition.Items[(int) dsdbm_items_head.DSDBM_MENU_STRUCTURE_RAW];
            return mainMenu.RecordNumbers.Where(recordNumber => mainMenu.Fields["DSDBM_MENU_WINDOW_ID"].get_ValueLong(recordNumber) == (int) rootAction).FirstOrDefault();
        }

        /// <summary>
        /// Renames one node under rootRecord between an old and a new window id and label id;
        /// upgrade maps old to new, otherwise new is mapped to old. Only the first descendant found
        /// by FindDescendantMenuId changes, and its label id is replaced only when it holds the
        /// expected source label.
        /// </summary>
        internal void SwapMenuIdsOnBackwardsCompatibility(Iprovider destProvider, int rootRecord,  bool upgrade, uichwm_menuActionId_t oldId, uichwm_menuActionId_t newId, uichwm_menuLabelId_t oldLabelId, uichwm_menuLabelId_t newLabelId)
        {
            var dsdbm_menu_treetor = destProvider.HeadPartition.Items[(int) dsdbm_items_head.DSDBM_MENU_STRUCTURE_RAW];
            uichwm_menuActionId_t oldOrNewId = upgrade ? oldId : newId;
            uichwm_menuActionId_t newOrOldId = upgrade ? newId : oldId;
            uichwm_menuLabelId_t oldOrNewLabelId = upgrade ? oldLabelId : newLabelId;
            uichwm_menuLabelId_t newOrOldLabelId = upgrade ? newLabelId : oldLabelId;
            

            var descendantMenuId = FindDescendantMenuId(dsdbm_menu_treetor, oldOrNewId, rootRecord);
            if (descendantMenuId == 0)
            {
                return;
            }
            dsdbm_menu_treetor.Fields["DSDBM_MENU_WINDOW_ID"].set_ValueLong(descendantMenuId, (int) newOrOldId);

            if (dsdbm_menu_treetor.Fields["DSDBM_MENU_LABEL_ID"].get_ValueLong(descendantMenuId) == (int) oldOrNewLabelId)
            {
                dsdbm_menu_treetor.Fields["DSDBM_MENU_LABEL_ID"].set_ValueLong(descendantMenuId, (int) newOrOldLabelId);
            }
        }
        #endregion

        #region MPT Diagnostics Menu Id Swap Functionality


        /// <summary>
        /// Applies five id renames under the trunked main-menu root of the raw item, in the
        /// direction set by upgrading; several pairs share one window id, so for those only the
        /// label id changes. Nothing happens without a trunked root.
        /// </summary>
        public void SwapMptDiagnosticsMenuIds(Iprovider destProvider, bool upgrading)
        {
            var mptMenuRecord = GetRootRecord(destProvider, uichwm_menuActionId_t.uichwm_TRUNKED_MAIN_MENU);

            if (mptMenuRecord == 0)
                return;

            //Iterate through the menu structure, changing the menu window Ids and label IDs on the fly for menu items changed in RevT
            SwapMenuIdsOnBackwardsCompatibility(destProvider, mptMenuRecord, upgrading, uichwm_menuActionId_t.uichwm_VTM_TEST_SERVICE_MENU,  uichwm_menuActionId_t.uichwm_VTM_TEST_SERVICE_MENU, uichwm_menuLabelId_t.uichwm_MPT_TEST_SERVICE, uichwm_menuLabelId_t.uichwm_MPT_TEST_SERVICE_MENU);
            SwapMenuIdsOnBackwardsCompatibility(destProvider, mptMenuRecord, upgrading, uichwm_menuActionId_t.uichwm_TRUNKED_DIAGNOSTICS_MENU, uichwm_menuActionId_t.uichwm_MPT_DIAGNOSTICS_MENU, uichwm_menuLabelId_t.uichwm_DIAGNOSTICS, uichwm_menuLabelId_t.uichwm_MPT_DIAGNOSTICS);
            SwapMenuIdsOnBackwardsCompatibility(destProvider, mptMenuRecord, upgrading, uichwm_menuActionId_t.uichwm_TRUNKED_CSMP_DISPLAY, uichwm_menuActionId_t.uichwm_TRUNKED_CSMP_DISPLAY, uichwm_menuLabelId_t.uichwm_CSMP_DISPLAY, uichwm_menuLabelId_t.uichwm_MPT_CSMP_DISPLAY);
            SwapMenuIdsOnBackwardsCompatibility(destProvider, mptMenuRecord, upgrading, uichwm_menuActionId_t.uichwm_TRUNKED_LOCK_FAIL_CALLED_MENU, uichwm_menuActionId_t.uichwm_MPT_LOCK_FAIL_DIAG_MENU, uichwm_menuLabelId_t.uichwm_MPT_LOCK_FAIL_CALLED, uichwm_menuLabelId_t.uichwm_MPT_LOCK_FAIL_DIAG);
            SwapMenuIdsOnBackwardsCompatibility(destProvider, mptMenuRecord, upgrading, uichwm_menuActionId_t.uichwm_TRUNKED_MISC_TEXT, uichwm_menuActionId_t.uichwm_MPT_MISC_MENU, uichwm_menuLabelId_t.uichwm_MISC_TEXT, uichwm_menuLabelId_t.uichwm_MPT_MISC_TITLE);
        }
        #endregion

        /// <summary>
        /// Adds a child to the parent of siblingMenuId, found under rootMenuId.
        /// </summary>
        internal virtual void AddSiblingMenuItem(Iprovider provider, uichwm_menuActionId_t rootMenuId, uichwm_menuActionId_t siblingMenuId, string newLabel, uichwm_menuActionId_t childMenuId, uichwm_menuLabelId_t childLabelId)
        {
            AddMenuItem(provider, rootMenuId, siblingMenuId, false, newLabel, childMenuId, childLabelId);
        }

        /// <summary>
        /// Adds a child under parentMenuId, found under rootMenuId.
        /// </summary>
        internal virtual void AddSubMenuItem(Iprovider provider, uichwm_menuActionId_t rootMenuId, uichwm_menuActionId_t parentMenuId, string newLabel, uichwm_menuActionId_t childMenuId, uichwm_menuLabelId_t childLabelId)
        {
            AddMenuItem(provider, rootMenuId, parentMenuId, true, newLabel, childMenuId, childLabelId);
        }

        /// <summary>
        /// Finds the root by window id and, unless the target is the root itself, the target among
        /// its descendants, returning silently if either is missing. The enabled state is taken
        /// from the target node before the sibling case moves to the target's parent, then
        /// AppendChildEntry adds the node at the end of the chosen parent's children.
        /// </summary>
        private void AddMenuItem(Iprovider provider, uichwm_menuActionId_t rootMenuId, uichwm_menuActionId_t targetMenuId, bool isParent, string newLabel, uichwm_menuActionId_t childMenuId, uichwm_menuLabelId_t childLabelId)
        {
            var partition = provider.HeadPartition;
            var structureItem = partition.Items[(int) dsdbm_items_head.DSDBM_MENU_STRUCTURE_RAW];
            var entryItem = partition.Items[(int)dsdbm_items_head.DSDBM_MENU_STRUCTURE_ENTRIES];
            var parentRecord = structureItem.RecordNumbers.Where(recordNumber => structureItem.Fields["DSDBM_MENU_WINDOW_ID"].get_ValueLong(recordNumber) == (int)rootMenuId).FirstOrDefault();
            
            if (parentRecord == 0) return;

            int parentRecordNumber = parentRecord;

            if (targetMenuId != rootMenuId)
            {
                parentRecordNumber = FindDescendantMenuId(structureItem, targetMenuId, parentRecord);

                if (parentRecordNumber == 0)
                    return;
            }

            var enabled = !IsNodeDisabled(structureItem, entryItem, parentRecordNumber, 1);

            if (!isParent)
            {
                // PARENT + 1 turns the stored link into the parent's record number.
                parentRecordNumber = structureItem["DSDBM_MENU_PARENT"].get_ValueLong(parentRecordNumber) + 1;
            }

            AppendChildEntry(structureItem, entryItem, parentRecordNumber, newLabel, childMenuId, enabled, childLabelId);
        }

        /// <summary>
        /// Actions that ValidateMenuItemStateChange refuses to enable on portable units.
        /// </summary>
        private uichwm_menuActionId_t[] _mobileOnlyMenuItems = new[]
        {
            uichwm_menuActionId_t.uichwm_CHANGE_PA_SPEAKER_STATE_MENU_ID,
            uichwm_menuActionId_t.uichwm_PA_VOLUME,
            uichwm_menuActionId_t.uichwm_ADJACENT_SITE_MONITOR,
	        uichwm_menuActionId_t.idtomPAT,
        };

        /// <summary>
        /// Actions that ValidateMenuItemStateChange refuses to enable outside alpha builds.
        /// </summary>
        private uichwm_menuActionId_t[] _unsupportedMenuItems = new[]
	    {
	        uichwm_menuActionId_t.uichwm_SECURE_COMMS_HARKER_MENU,
	    };


	    /// <summary>
	    /// Returns true when menuId is not enabled in any of the conventional, trunked and APCO
	    /// virtual structures. Otherwise it shows a message naming the item's label from the first
	    /// structure that has it, and returns false.
	    /// </summary>
	    public virtual bool ValidateMenuItemNotAssigned(Iprovider provider, ITransMessage messenger, uichwm_menuActionId_t menuId)
        {
            var headChildren = provider.Head();
            IdbItem[] menuStructures =
            {
                headChildren.DSDBM_MENU_STRUCTURE_CONVENTIONAL.DbItem,
                headChildren.DSDBM_MENU_STRUCTURE_TRUNKED.DbItem,
                headChildren.DSDBM_MENU_STRUCTURE_APCO.DbItem
            };

            // The Where query is lazy; ToArray runs IsMenuItemEnabled over the three structures
            // once.
            var otherTiers = menuStructures.Where((menuStructure) => IsMenuItemEnabled(menuStructure, menuId));

            var sameTier = otherTiers.ToArray();

            if (sameTier.Length == 0)
            {
                return true;
            }

            messenger.MsgBox(Resources.MenuItemNotSupportedInTargetDatabase, MsgBoxStyle.Exclamation, GetMenuLabel(sameTier[0], menuId));  
	        return false;
        }
    }
}
