/*
 * Rebuilds and migrates a menu tree kept in the head partition of a provider's database.
 * OnPreWrite copies each raw menu record into the menu tree item. For each entry, it then passes
 * one of several source items, chosen by the entry's action id, to WriteListToRaw or
 * WriteDeadTree, and writes the resulting position back into the raw record. The UpdateMenu
 * methods edit an existing tree: each finds the SERVICE or CALL root by window id, finds a
 * descendant with FindDescendantMenuId, then adds entries with AppendChildEntry or
 * InsertSiblingEntry or deletes them with RemoveMenuItem. The tree item and the raw menu item are
 * the shared state that every method reads and writes, and all helpers come from MenuBase.
 */
using Types;
using XpaCore;
using Garteno.CalibrationParametersReader;
using Garteno.DataSchema;

namespace Tiers.T8200
{
    /// <summary>
    /// Declares no fields. Every method fetches its items fresh from the provider's head partition,
    /// so nothing carries between calls except what earlier calls left in those items.
    /// </summary>
    public class Menu : Tiers.MenuBase
    {
        /// <summary>
        /// Returns true on every path. When the raw menu holds no records, the tree item is left
        /// exactly as it was.
        /// </summary>
        public bool OnPreWrite(Types.Itier objTier)
        {
            // One row per raw record: column 0 holds the entry's virtual pointer index, column 1
            // the tree record created for it, and column 2 its action id. The first loop fills it
            // and the second loop reads it.
            int[,] aDataSchemaMenu = null;
            IdbPartition pHeadDbPart = objTier.CurrentProvider.HeadPartition;
            IdbItem pListIdbItemSourceService = null;
            IdbItem pListIdbItemSourceCall = null;
            IdbItem pListIdbItemSourceDefault = null;
            IdbItem pListIdbItemDest = null;
            IdbItem pListIdbItemRawSource = null;
            IdbItem pListIdbItemSourceGsm = null;

            // Items 1001, 1002 and 1003 become the sources for SERVICE, CALL and all other action
            // ids in the second loop.
            pListIdbItemSourceService = pHeadDbPart.Items[1001];
            pListIdbItemSourceCall = pHeadDbPart.Items[1002];
            pListIdbItemSourceDefault = pHeadDbPart.Items[1003];
            pListIdbItemDest = pHeadDbPart.Items[(int)cMapItemData.CDDB_ITEM_MMI_MENU_TREE];
            pListIdbItemRawSource = pHeadDbPart.Items[(int)cMapItemData.CDDB_ITEM_MMI_MENU_RAW_MENU];

            // Only item 1004 is looked up with Exists first. When it is absent,
            // pListIdbItemSourceGsm stays null, and that null is what the GSM case later passes
            // on.
            if (pHeadDbPart.Items.Exists(1004))
            {
                pListIdbItemSourceGsm = pHeadDbPart.Items[1004];
            }

            // With no raw records, nothing below runs and the existing tree is kept.
            if (pListIdbItemRawSource.RecordCount > 0)
            {
                aDataSchemaMenu = new int[pListIdbItemRawSource.RecordCount, 3];

                // The tree is emptied before rebuilding so records from an earlier write do not
                // remain. The single AddRecord then places one defaulted record ahead of every
                // per-entry record added in the loop.
                pListIdbItemDest.EmptyItem(true);
                pListIdbItemDest.AddRecord();

                // Raw records are 1-based, so ii starts at 1 and array rows are addressed with ii
                // - 1.
                for (int ii = 1; ii <= pListIdbItemRawSource.RecordCount; ii++)
                {
                    // The entry point id is cast to the action id enum and later chooses the
                    // source item. The virtual value is the index later handed to EnabledCount and
                    // the write helpers.
                    uichwm_menuActionId_t iMenuActionId = (uichwm_menuActionId_t)pListIdbItemRawSource.Fields["DSDBM_MENU_ENTRY_POINT_ID"].get_ValueLong(ii);
                    int iPointerIndex = pListIdbItemRawSource.Fields["DSDBM_MENU_ENTRY_POINT_VIRTUAL"].get_ValueLong(ii);

                    int iNewRec;
                    // The index of this entry's tree record is kept in column 1 so the second loop
                    // can attach a sub-tree or dead tree to it.
                    iNewRec = pListIdbItemDest.AddRecordWithoutDefaults();

                    //Write the common fields in
                    pListIdbItemDest.Fields["DSDBM_MENU_WINDOW_ID"].set_ValueLong(iNewRec, (int)iMenuActionId);
                    // Each new entry starts with parent, next and previous all set to 0.
                    pListIdbItemDest.Fields["DSDBM_MENU_PARENT"].set_ValueLong(iNewRec, 0);
                    pListIdbItemDest.Fields["DSDBM_MENU_NEXT"].set_ValueLong(iNewRec, 0);
                    pListIdbItemDest.Fields["DSDBM_MENU_PREVIOUS"].set_ValueLong(iNewRec, 0);
                    pListIdbItemDest.Fields["DSDBM_MENU_STRING"].set_ValueString(iNewRec, pListIdbItemRawSource.Fields["DSDBM_MENU_STRING"].get_ValueString(ii));

                    // The label id is copied only when the tree has the field. The custom-label
                    // flag is copied only when both the tree and the raw item have it.
                    if (pListIdbItemDest.Fields.Exists("DSDBM_MENU_LABEL_ID"))
                    {
                        pListIdbItemDest.Fields["DSDBM_MENU_LABEL_ID"].set_ValueLong(iNewRec, pListIdbItemRawSource.Fields["DSDBM_MENU_LABEL_ID"].get_ValueLong(ii));
                    }

                    if (pListIdbItemDest.Fields.Exists("DSDBM_CUSTOM_MENU_LABEL_DEFINED") & pListIdbItemRawSource.Fields.Exists("DSDBM_CUSTOM_MENU_LABEL_DEFINED"))
                    {
                        pListIdbItemDest.Fields["DSDBM_CUSTOM_MENU_LABEL_DEFINED"].set_ValueLong(iNewRec, pListIdbItemRawSource.Fields["DSDBM_CUSTOM_MENU_LABEL_DEFINED"].get_ValueLong(ii));
                    }

                    // Example: raw record 2 with virtual pointer 7 that became tree record 3 fills
                    // row 1 as {7, 3, its action id}.
                    aDataSchemaMenu[ii - 1, 0] = iPointerIndex;
                    aDataSchemaMenu[ii - 1, 1] = iNewRec;

                    aDataSchemaMenu[ii - 1, 2] = (int)iMenuActionId;
                }


                //Begin - New Menu
                IdbItem pListIdbItemSourceCurrent = null;

                // GetUpperBound(0) + 1 equals the raw record count. So ii walks every raw record
                // again, and it also names the raw record whose ENTRY_POINT is written below.
                for (int ii = 1; ii <= aDataSchemaMenu.GetUpperBound(0) + 1; ii++)
                {
                    // SERVICE selects item 1001, CALL item 1002, GSM item 1004 (null when that
                    // item was missing), and any other action id item 1003.
                    switch ((uichwm_menuActionId_t)aDataSchemaMenu[ii - 1, 2])
                    {
                        case uichwm_menuActionId_t.UICHWM_MAID_MENU_DESCRIPTION_SERVICE:
                            {
                                pListIdbItemSourceCurrent = pListIdbItemSourceService;
                                break;
                            }
                        case uichwm_menuActionId_t.UICHWM_MAID_MENU_DESCRIPTION_CALL:
                            {
                                pListIdbItemSourceCurrent = pListIdbItemSourceCall;
                                break;
                            }
                        case uichwm_menuActionId_t.UICHWM_MAID_MENU_DESCRIPTION_GSM:
                            {
                                pListIdbItemSourceCurrent = pListIdbItemSourceGsm;
                                break;
                            }
                        default:
                            {
                                pListIdbItemSourceCurrent = pListIdbItemSourceDefault;
                                break;
                            }
                    }

                    // EnabledCount receives the chosen source and the entry's pointer index. A
                    // positive count grafts the list and zero writes a dead tree. A negative count
                    // changes neither the tree nor the raw ENTRY_POINT.
                    int iEnabledCount = EnabledCount(pListIdbItemSourceCurrent, aDataSchemaMenu[ii - 1, 0]);
                    // The raw ENTRY_POINT stores the tree record minus one; for an entry whose
                    // tree record is 5, it becomes 4. The dead tree branch below writes 0 instead.
                    if (iEnabledCount > 0)
                    {
                        //Populate Parent Item
                        WriteListToRaw(pListIdbItemSourceCurrent,
                                       pListIdbItemDest,
                                       aDataSchemaMenu[ii - 1, 0],//Entry point PARENT index for given menu tree
                                       aDataSchemaMenu[ii - 1, 1]); //New virtual index for dest dbase

                        //The one entry adjusted above will point to the sub tree so adjust the one tier entry
                        pListIdbItemRawSource.Fields["DSDBM_MENU_ENTRY_POINT"].set_ValueLong(ii, aDataSchemaMenu[ii - 1, 1] - 1);
                    }
                    else if (iEnabledCount == 0)
                    {
                        // Takes the same pointer index and tree record as WriteListToRaw; only the
                        // helper called and the value written back to ENTRY_POINT differ.
                        WriteDeadTree(pListIdbItemSourceCurrent,
                                      pListIdbItemDest,
                                      aDataSchemaMenu[ii - 1, 0],//Entry point PARENT index for given menu tree
                                      aDataSchemaMenu[ii - 1, 1]); //New virtual index for dest dbase
                        //The one entry adjusted above will point to the dead tree so adjust the one tier entry
                        pListIdbItemRawSource.Fields["DSDBM_MENU_ENTRY_POINT"].set_ValueLong(ii, 0);
                    }
                }
                //End - New Menu
            }

            return true;
        }

        /// <summary>
        /// Adds a Crossband Repeater child in the SERVICE tree and a Change network sibling in the
        /// CALL tree. UpdateMenuDbV25ToDbV20 removes the same two action ids.
        /// </summary>
        public void UpdateMenuForDbV25(Types.Iprovider objProvider)
        {
            IcolDbItems MenuItems = objProvider.HeadPartition.Items;

            int iRec;
            IdbItem pRadioSettingsList;
            IdbItem pMenuDefaultList;
            pRadioSettingsList = MenuItems[(int)cMapItemData.CDDB_ITEM_MMI_MENU_RAW_MENU];
            pMenuDefaultList = MenuItems[(int)cMapItemData.CDDB_ITEM_MMI_MENU_TREE];

            // The code treats -1 from FindLong as no entry with that window id, and each block
            // below is skipped in that case.
            iRec = (int)pMenuDefaultList.Fields["DSDBM_MENU_WINDOW_ID"].FindLong((int)uichwm_menuActionId_t.UICHWM_MAID_MENU_DESCRIPTION_SERVICE, ComVectorLib1.CVSearchDirection.searchForward);
            if (iRec != -1)
            {
                // Searches only below the SERVICE root; a result of 0 is treated as not found.
                iRec = FindDescendantMenuId(pMenuDefaultList, uichwm_menuActionId_t.UICHWM_MAID_MENU_RADIO_INFO_CROSSBAND_REPEAT, iRec);
                if (iRec != 0)
                {
                    // DSDBM_MENU_PARENT is turned into a record number by adding 1, so a parent
                    // value of 6 gives record 7.
                    iRec = pMenuDefaultList.Fields["DSDBM_MENU_PARENT"].get_ValueLong(iRec) + 1;
                }

                // Testing iRec again skips the append when the descendant was not found, because
                // iRec then still holds 0.
                if (iRec != 0)
                {
                    // The child goes under the parent of CROSSBAND_REPEAT, so it shares that
                    // entry's parent. Its sixth argument is false.
                    AppendChildEntry(pMenuDefaultList, pRadioSettingsList, iRec, "Crossband Repeater", uichwm_menuActionId_t.UICHWM_MAID_MENU_RADIO_INFO_CROSSBAND, false, uichwm_menuLabelId_t.UICHWM_ML_NOCUST, false);
                }
            }

            // iRec is overwritten with the CALL root; the SERVICE record is not used again in this
            // method.
            iRec = (int)pMenuDefaultList.Fields["DSDBM_MENU_WINDOW_ID"].FindLong((int)uichwm_menuActionId_t.UICHWM_MAID_MENU_DESCRIPTION_CALL, ComVectorLib1.CVSearchDirection.searchForward);
            if (iRec != -1)
            {
                iRec = FindDescendantMenuId(pMenuDefaultList, uichwm_menuActionId_t.UICHWM_MAID_MENU_SELECT_MODE_CSQ, iRec);
                if (iRec != 0)
                {
                    iRec = pMenuDefaultList.Fields["DSDBM_MENU_PARENT"].get_ValueLong(iRec) + 1;
                }

                if (iRec != 0)
                {
                    // Unlike the SERVICE block, this uses InsertSiblingEntry, passes the parent
                    // record of SELECT_MODE_CSQ, and sets the sixth argument to true.
                    InsertSiblingEntry(pMenuDefaultList, pRadioSettingsList, iRec, "Change network", uichwm_menuActionId_t.UICHWM_MAID_MENU_CALL_CHANGENETWORK, true, uichwm_menuLabelId_t.UICHWM_ML_NOCUST, false);
                }
            }
        }

        /// <summary>
        /// Removes CROSSBAND below SERVICE and CHANGENETWORK below CALL. Each removal is skipped
        /// when its root or entry is missing, so a tree without them is left unchanged.
        /// </summary>
        public void UpdateMenuDbV25ToDbV20(Types.Iprovider objProvider)
        {
            int iMenuId = 0;
            IdbItem pMenuDefaultList;
            int iRec;

            pMenuDefaultList = objProvider.HeadPartition.Items[(int)cMapItemData.CDDB_ITEM_MMI_MENU_TREE];

            iRec = (int)pMenuDefaultList.Fields["DSDBM_MENU_WINDOW_ID"].FindLong((int)uichwm_menuActionId_t.UICHWM_MAID_MENU_DESCRIPTION_SERVICE, ComVectorLib1.CVSearchDirection.searchForward);
            if (iRec != -1)
            {
                // RemoveMenuItem receives the found entry's own record, not the parent record that
                // the add methods compute.
                iMenuId = FindDescendantMenuId(pMenuDefaultList, uichwm_menuActionId_t.UICHWM_MAID_MENU_RADIO_INFO_CROSSBAND, iRec);
                if (iMenuId != 0)
                {
                    RemoveMenuItem(pMenuDefaultList, iMenuId);
                }
            }

            iRec = (int)pMenuDefaultList.Fields["DSDBM_MENU_WINDOW_ID"].FindLong((int)uichwm_menuActionId_t.UICHWM_MAID_MENU_DESCRIPTION_CALL, ComVectorLib1.CVSearchDirection.searchForward);
            if (iRec != -1)
            {
                iMenuId = FindDescendantMenuId(pMenuDefaultList, uichwm_menuActionId_t.UICHWM_MAID_MENU_CALL_CHANGENETWORK, iRec);
                if (iMenuId != 0)
                {
                    RemoveMenuItem(pMenuDefaultList, iMenuId);
                }
            }
        }

        /// <summary>
        /// Removes REPEATER_TALKAROUND below SERVICE and GPS_INFO below CALL, each only when both
        /// the root and the entry are found.
        /// </summary>
        public void UpdateMenuDbV26ToDbV25(Types.Iprovider objProvider)
        {
            int iMenuId = 0;
            IdbItem pMenuDefaultList;
            int iRec;

            pMenuDefaultList = objProvider.HeadPartition.Items[(int)cMapItemData.CDDB_ITEM_MMI_MENU_TREE];

            iRec = (int)pMenuDefaultList.Fields["DSDBM_MENU_WINDOW_ID"].FindLong((int)uichwm_menuActionId_t.UICHWM_MAID_MENU_DESCRIPTION_SERVICE, ComVectorLib1.CVSearchDirection.searchForward);
            if (iRec != -1)
            {
                iMenuId = FindDescendantMenuId(pMenuDefaultList, uichwm_menuActionId_t.UICHWM_MAID_MENU_RADIO_INFO_REPEATER_TALKAROUND, iRec);
                if (iMenuId != 0)
                {
                    RemoveMenuItem(pMenuDefaultList, iMenuId);
                }
            }

            iRec = (int)pMenuDefaultList.Fields["DSDBM_MENU_WINDOW_ID"].FindLong((int)uichwm_menuActionId_t.UICHWM_MAID_MENU_DESCRIPTION_CALL, ComVectorLib1.CVSearchDirection.searchForward);
            if (iRec != -1)
            {
                iMenuId = FindDescendantMenuId(pMenuDefaultList, uichwm_menuActionId_t.UICHWM_MAID_MENU_RADIO_INFO_GPS_INFO, iRec);
                if (iMenuId != 0)
                {
                    RemoveMenuItem(pMenuDefaultList, iMenuId);
                }
            }
        }

        /// <summary>
        /// Appends Repeater Talkaround below SERVICE, then inserts GPS Info next to CHANGENETWORK
        /// in the CALL tree. The GPS step sits inside the SERVICE block, so it runs only when the
        /// SERVICE root exists.
        /// </summary>
        public void UpdateMenuForDbV26(Types.Iprovider objProvider)
        {
            IcolDbItems MenuItems = objProvider.HeadPartition.Items;

            int iRec;
            IdbItem pRadioSettingsList;
            IdbItem pMenuDefaultList;
            pRadioSettingsList = MenuItems[(int)cMapItemData.CDDB_ITEM_MMI_MENU_RAW_MENU];
            pMenuDefaultList = MenuItems[(int)cMapItemData.CDDB_ITEM_MMI_MENU_TREE];

            iRec = (int)pMenuDefaultList.Fields["DSDBM_MENU_WINDOW_ID"].FindLong((int)uichwm_menuActionId_t.UICHWM_MAID_MENU_DESCRIPTION_SERVICE, ComVectorLib1.CVSearchDirection.searchForward);
            if (iRec != -1)
            {
                int iMenuBaseId;
                int iRptTalkHasBeenSupportedBefore;

                iMenuBaseId = FindDescendantMenuId(pMenuDefaultList, uichwm_menuActionId_t.UICHWM_MAID_MENU_RADIO_INFO_CROSSBAND_REPEAT, iRec);
                if (iMenuBaseId != 0)
                {
                    iMenuBaseId = pMenuDefaultList.Fields["DSDBM_MENU_PARENT"].get_ValueLong(iMenuBaseId) + 1;
                }

                if (iMenuBaseId != 0)
                {
                    // Repeater Talkaround becomes a child of the parent of CROSSBAND_REPEAT, with
                    // the sixth argument true.
                    AppendChildEntry(pMenuDefaultList, pRadioSettingsList, iMenuBaseId, "Repeater Talkaround", uichwm_menuActionId_t.UICHWM_MAID_MENU_RADIO_INFO_REPEATER_TALKAROUND, true, uichwm_menuLabelId_t.UICHWM_ML_NOCUST, false);
                }

                // iRec still holds the SERVICE root here, so GPS_INFO is looked for below SERVICE.
                // The result only decides the sixth argument of the GPS Info insert: true when
                // nonzero, false when 0.
                iRptTalkHasBeenSupportedBefore = FindEnabledMenuIdInRaw(pMenuDefaultList, uichwm_menuActionId_t.UICHWM_MAID_MENU_RADIO_INFO_GPS_INFO, iRec);

                // Both branches repeat the same CALL lookup and insert, and differ only in that
                // sixth argument.
                if (iRptTalkHasBeenSupportedBefore != 0)
                {
                    iRec = (int)pMenuDefaultList.Fields["DSDBM_MENU_WINDOW_ID"].FindLong((int)uichwm_menuActionId_t.UICHWM_MAID_MENU_DESCRIPTION_CALL, ComVectorLib1.CVSearchDirection.searchForward);

                    // When the CALL root is missing, the ternary yields 0 and no insert happens.
                    // Here the CHANGENETWORK record itself, not its parent, is the anchor passed
                    // to InsertSiblingEntry.
                    iMenuBaseId = (iRec != -1) ? FindDescendantMenuId(pMenuDefaultList, uichwm_menuActionId_t.UICHWM_MAID_MENU_CALL_CHANGENETWORK, iRec) : 0;
                    if (iMenuBaseId != 0)
                    {
                        InsertSiblingEntry(pMenuDefaultList, pRadioSettingsList, iMenuBaseId, "GPS Info", uichwm_menuActionId_t.UICHWM_MAID_MENU_RADIO_INFO_GPS_INFO, true, uichwm_menuLabelId_t.UICHWM_ML_NOCUST, false);
                    }
                }
                else
                {
                    iRec = (int)pMenuDefaultList.Fields["DSDBM_MENU_WINDOW_ID"].FindLong((int)uichwm_menuActionId_t.UICHWM_MAID_MENU_DESCRIPTION_CALL, ComVectorLib1.CVSearchDirection.searchForward);

                    iMenuBaseId = (iRec != -1) ? FindDescendantMenuId(pMenuDefaultList, uichwm_menuActionId_t.UICHWM_MAID_MENU_CALL_CHANGENETWORK, iRec) : 0;
                    if (iMenuBaseId != 0)
                    {
                        InsertSiblingEntry(pMenuDefaultList, pRadioSettingsList, iMenuBaseId, "GPS Info", uichwm_menuActionId_t.UICHWM_MAID_MENU_RADIO_INFO_GPS_INFO, false, uichwm_menuLabelId_t.UICHWM_ML_NOCUST, false);
                    }
                }
            }
        }

        /// <summary>
        /// Inserts Multi head info beside the parent of MULTI_HEAD_MODE_MTM5400 in both trees, with
        /// different label ids. It then appends RSSI under the parent of VALUE_R_1 in SERVICE and
        /// under the parent of VALUE_R_2 in CALL.
        /// </summary>
        public void UpdateMenuForDbV40(Types.Iprovider objProvider)
        {
            int iMenuId = 0;
            IdbPartition CddbPart = objProvider.HeadPartition;
            IdbItem pMenuDefaultList = CddbPart.Items[(int)cMapItemData.CDDB_ITEM_MMI_MENU_TREE];
            IdbItem pRadioSettingsList = CddbPart.Items[(int)cMapItemData.CDDB_ITEM_MMI_MENU_RAW_MENU];
            int iRec;
            iRec = (int)pMenuDefaultList.
                Fields["DSDBM_MENU_WINDOW_ID"].
                FindLong((int)uichwm_menuActionId_t.UICHWM_MAID_MENU_DESCRIPTION_SERVICE,
                        ComVectorLib1.CVSearchDirection.searchForward);

            if (iRec != -1)
            {
                iMenuId = FindDescendantMenuId(pMenuDefaultList, uichwm_menuActionId_t.UICHWM_MAID_MENU_RADIO_INFO_MULTI_HEAD_MODE_MTM5400, iRec);
                if (iMenuId != 0)
                {
                    // The raw parent value is kept and 1 is added at the call, so a parent of 9
                    // inserts against record 10.
                    iMenuId = pMenuDefaultList.Fields["DSDBM_MENU_PARENT"].get_ValueLong(iMenuId);
                    InsertSiblingEntry(pMenuDefaultList,
                                       pRadioSettingsList,
                                       iMenuId + 1,
                                       "Multi head info",
                                       uichwm_menuActionId_t.UICHWM_MAID_MENU_RADIO_INFO_MULTIHEAD,
                                       false,
                                       uichwm_menuLabelId_t.UICHWM_ML_MULTIHEAD_INFO_SINGLE_HEAD,
                                       false);
                }
            }
            iRec = (int)pMenuDefaultList.
               Fields["DSDBM_MENU_WINDOW_ID"].
               FindLong((int)uichwm_menuActionId_t.UICHWM_MAID_MENU_DESCRIPTION_CALL,
                       ComVectorLib1.CVSearchDirection.searchForward);

            // Same insert for the CALL tree, differing only in the label id.
            if (iRec != -1)
            {
                iMenuId = FindDescendantMenuId(pMenuDefaultList, uichwm_menuActionId_t.UICHWM_MAID_MENU_RADIO_INFO_MULTI_HEAD_MODE_MTM5400, iRec);
                if (iMenuId != 0)
                {
                    iMenuId = pMenuDefaultList.Fields["DSDBM_MENU_PARENT"].get_ValueLong(iMenuId);
                    InsertSiblingEntry(pMenuDefaultList,
                                       pRadioSettingsList,
                                       iMenuId + 1,
                                       "Multi head info",
                                       uichwm_menuActionId_t.UICHWM_MAID_MENU_RADIO_INFO_MULTIHEAD,
                                       false,
                                       uichwm_menuLabelId_t.UICHWM_ML_MULTIHEAD_INFO_SINGLE_HEAD_MULTI_CHANNEL,
                                       false);
                }
            }

             // The SERVICE root is searched again after the two inserts instead of reusing the
             // record number found at the start.
             iRec = (int)pMenuDefaultList.
                Fields["DSDBM_MENU_WINDOW_ID"].
                FindLong((int)uichwm_menuActionId_t.UICHWM_MAID_MENU_DESCRIPTION_SERVICE,
                        ComVectorLib1.CVSearchDirection.searchForward);

            if (iRec != -1)
            {
                iMenuId = FindDescendantMenuId(pMenuDefaultList, uichwm_menuActionId_t.UICHWM_MAID_MENU_RADIO_INFO_VALUE_R_1, iRec);
                if (iMenuId != 0)
                {
                    iMenuId = pMenuDefaultList.Fields["DSDBM_MENU_PARENT"].get_ValueLong(iMenuId);
                    // RSSI is appended with the sixth argument true and the RSSI_SHOW_VALUE label.
                    // The CALL block below searches for VALUE_R_2 instead and uses TEST_ONLY.
                    AppendChildEntry(pMenuDefaultList,
                                       pRadioSettingsList,
                                       iMenuId + 1,
                                       "RSSI",
                                       uichwm_menuActionId_t.UICHWM_MAID_MENU_RADIO_INFO_RSSI,
                                       true,
                                       uichwm_menuLabelId_t.UICHWM_ML_RSSI_SHOW_VALUE,                                       
                                       false);
                }
            }
            iRec = (int)pMenuDefaultList.
               Fields["DSDBM_MENU_WINDOW_ID"].
               FindLong((int)uichwm_menuActionId_t.UICHWM_MAID_MENU_DESCRIPTION_CALL,
                       ComVectorLib1.CVSearchDirection.searchForward);

            if (iRec != -1)
            {
                iMenuId = FindDescendantMenuId(pMenuDefaultList, uichwm_menuActionId_t.UICHWM_MAID_MENU_RADIO_INFO_VALUE_R_2, iRec);
                if (iMenuId != 0)
                {
                    iMenuId = pMenuDefaultList.Fields["DSDBM_MENU_PARENT"].get_ValueLong(iMenuId);
                    AppendChildEntry(pMenuDefaultList,
                                       pRadioSettingsList,
                                       iMenuId + 1,
                                       "RSSI",
                                       uichwm_menuActionId_t.UICHWM_MAID_MENU_RADIO_INFO_RSSI,
                                       true,
                                       uichwm_menuLabelId_t.UICHWM_ML_TEST_ONLY,
                                       false);
                }
            }


        }


        
        /// <summary>
        /// Removes both MULTIHEAD and RSSI entries, first below SERVICE and then below CALL,
        /// skipping any that are not found.
        /// </summary>
        public void UpdateMenuDbV40ToDb38(Types.Iprovider objProvider)
        {
            int iMenuId = 0;
            IdbItem pMenuDefaultList;
            int iRec;

            pMenuDefaultList = objProvider.HeadPartition.Items[(int)cMapItemData.CDDB_ITEM_MMI_MENU_TREE];

            iRec = (int)pMenuDefaultList.Fields["DSDBM_MENU_WINDOW_ID"].FindLong((int)uichwm_menuActionId_t.UICHWM_MAID_MENU_DESCRIPTION_SERVICE, ComVectorLib1.CVSearchDirection.searchForward);
            if (iRec != -1)
            {
                iMenuId = FindDescendantMenuId(pMenuDefaultList, uichwm_menuActionId_t.UICHWM_MAID_MENU_RADIO_INFO_MULTIHEAD, iRec);
                if (iMenuId != 0)
                {
                    RemoveMenuItem(pMenuDefaultList, iMenuId);
                }
                // The second search uses the same root record that was found before the first
                // removal.
                iMenuId = FindDescendantMenuId(pMenuDefaultList, uichwm_menuActionId_t.UICHWM_MAID_MENU_RADIO_INFO_RSSI, iRec);
                if (iMenuId != 0)
                {
                    RemoveMenuItem(pMenuDefaultList, iMenuId);
                }

            }

             iRec = (int)pMenuDefaultList.Fields["DSDBM_MENU_WINDOW_ID"].FindLong((int)uichwm_menuActionId_t.UICHWM_MAID_MENU_DESCRIPTION_CALL, ComVectorLib1.CVSearchDirection.searchForward);
            if (iRec != -1)
            {
                iMenuId = FindDescendantMenuId(pMenuDefaultList, uichwm_menuActionId_t.UICHWM_MAID_MENU_RADIO_INFO_MULTIHEAD, iRec);
                if (iMenuId != 0)
                {
                    RemoveMenuItem(pMenuDefaultList, iMenuId);
                }

                iMenuId = FindDescendantMenuId(pMenuDefaultList, uichwm_menuActionId_t.UICHWM_MAID_MENU_RADIO_INFO_RSSI, iRec);
                if (iMenuId != 0)
                {
                    RemoveMenuItem(pMenuDefaultList, iMenuId);
                }
            }
        }

        /// <summary>
        /// Appends Function Key 5 and Function Key 6 as children of the parent of FLIP in each
        /// tree. The CALL tree gets the _JALVETIA label variants.
        /// </summary>
        public void UpdateMenuDbV42ToDbV50(Types.Iprovider objProvider)
        {
            IcolDbItems MenuItems = objProvider.HeadPartition.Items;

            IdbItem pMenuSettingsList;
            IdbItem pMenuDefaultList;
            pMenuSettingsList = MenuItems[(int)cMapItemData.CDDB_ITEM_MMI_MENU_RAW_MENU];
            pMenuDefaultList = MenuItems[(int)cMapItemData.CDDB_ITEM_MMI_MENU_TREE];
            int iRec;

            iRec = (int)pMenuDefaultList.Fields["DSDBM_MENU_WINDOW_ID"].FindLong((int)uichwm_menuActionId_t.UICHWM_MAID_MENU_DESCRIPTION_SERVICE, ComVectorLib1.CVSearchDirection.searchForward);
            if (iRec != -1)
            {
                int iMenuId = FindDescendantMenuId(pMenuDefaultList, uichwm_menuActionId_t.UICHWM_MAID_MENU_RADIO_INFO_FLIP, iRec);
                if (iMenuId != 0)
                {
                    iMenuId = pMenuDefaultList.Fields["DSDBM_MENU_PARENT"].get_ValueLong(iMenuId) + 1;
                }

                if (iMenuId != 0)
                {
                    AppendChildEntry(pMenuDefaultList, pMenuSettingsList, iMenuId, "Function Key 5",uichwm_menuActionId_t.UICHWM_MAID_MENU_SET_FKEY5_MODE, true, uichwm_menuLabelId_t.UICHWM_ML_MENU_OPTION_FUNC_5, false);
                    // Both calls use the same parent record, so the two keys are added under one
                    // menu, with Function Key 5 added first.
                    AppendChildEntry(pMenuDefaultList, pMenuSettingsList, iMenuId, "Function Key 6", uichwm_menuActionId_t.UICHWM_MAID_MENU_SET_FKEY6_MODE, true, uichwm_menuLabelId_t.UICHWM_ML_MENU_OPTION_FUNC_6, false);
                }
            }

            iRec = (int)pMenuDefaultList.Fields["DSDBM_MENU_WINDOW_ID"].FindLong((int)uichwm_menuActionId_t.UICHWM_MAID_MENU_DESCRIPTION_CALL, ComVectorLib1.CVSearchDirection.searchForward);
            if (iRec != -1)
            {
                int iMenuId = FindDescendantMenuId(pMenuDefaultList, uichwm_menuActionId_t.UICHWM_MAID_MENU_RADIO_INFO_FLIP, iRec);
                if (iMenuId != 0)
                {
                    iMenuId = pMenuDefaultList.Fields["DSDBM_MENU_PARENT"].get_ValueLong(iMenuId) + 1;
                }

                if (iMenuId != 0)
                {
                    AppendChildEntry(pMenuDefaultList, pMenuSettingsList, iMenuId, "Function Key 5",uichwm_menuActionId_t.UICHWM_MAID_MENU_SET_FKEY5_MODE, true, uichwm_menuLabelId_t.UICHWM_ML_MENU_OPTION_FUNC_5_JALVETIA, false);
                    AppendChildEntry(pMenuDefaultList, pMenuSettingsList, iMenuId, "Function Key 6", uichwm_menuActionId_t.UICHWM_MAID_MENU_SET_FKEY6_MODE, true, uichwm_menuLabelId_t.UICHWM_ML_MENU_OPTION_FUNC_6_JALVETIA, false);
                }
            }

        }

        /// <summary>
        /// Changes only the SERVICE tree. DTMF network call is inserted beside SOFTWARE_VERSION
        /// only when FIRMWARE_REVISION_STD_DTMF is found below SERVICE and IsRawMenuItemEnabled
        /// returns 1 for it.
        /// </summary>
        public void UpdateMenuDbV54ToDbV42(Types.Iprovider objProvider)
        {
            IcolDbItems MenuItems = objProvider.HeadPartition.Items;

            IdbItem pMenuSettingsList;
            IdbItem pMenuDefaultList;
            pMenuSettingsList = MenuItems[(int)cMapItemData.CDDB_ITEM_MMI_MENU_RAW_MENU];
            pMenuDefaultList = MenuItems[(int)cMapItemData.CDDB_ITEM_MMI_MENU_TREE];
            int iRec;

            iRec = (int)pMenuDefaultList.Fields["DSDBM_MENU_WINDOW_ID"].
                            FindLong((int)uichwm_menuActionId_t.UICHWM_MAID_MENU_DESCRIPTION_SERVICE,
                            ComVectorLib1.CVSearchDirection.searchForward);

            if (iRec != -1)
            {
                int iMenuFoundId = FindDescendantMenuId(pMenuDefaultList, uichwm_menuActionId_t.UICHWM_MAID_MENU_RADIO_INFO_FIRMWARE_REVISION_STD_DTMF, iRec);
                // Found records are tested with > 0 here, while the other methods test != 0.
                if (iMenuFoundId > 0)
                {
                    int iMenuIdToAddSibling = FindDescendantMenuId(pMenuDefaultList, uichwm_menuActionId_t.UICHWM_MAID_MENU_RADIO_INFO_SOFTWARE_VERSION, iRec);
                    // Any result other than 1 from IsRawMenuItemEnabled skips the insert. The
                    // SOFTWARE_VERSION record itself is the anchor passed, not its parent.
                    if ((iMenuIdToAddSibling > 0) && (IsRawMenuItemEnabled(pMenuDefaultList, iMenuFoundId) == 1))
                    {
                        //Parent to insert eqauls the target item to insert previous sibling
                        InsertSiblingEntry(pMenuDefaultList,
                                            pMenuSettingsList,
                                            iMenuIdToAddSibling,
                                            "DTMF network call",
                                            uichwm_menuActionId_t.UICHWM_MAID_MENU_MSC_DTMF_NET_CALL,
                                            true,
                                            uichwm_menuLabelId_t.UICHWM_ML_DYN_DTMF_NET_CALL,
                                            false);
                    }
                }
            }  
        }
    }
}
