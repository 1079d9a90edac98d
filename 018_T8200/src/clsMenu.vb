Option Strict Off
Option Explicit On

Imports ComVectorLib1
Imports DorteTia.VB6Library
Imports XpaCore
Imports Types

''' <summary>
''' Writes the custom menu tree into raw MenuText records before a write, and edits the Menu
''' relation table when the database moves between versions. Entries are located by action id below
''' the FUNC_G or FuncMisc root.
''' </summary>
Public Class clsMenu
    Inherits clsMenuBase

    '---------------------------------------------------------------------------------------------
    'Custom Menu Functions
    'new menu writing procedure to handle additional menus

    Public Function OnPreWrite(ByVal objTier As Itier) As Boolean
        'write the custom menustructure


        Dim objMenuRel As IdbItem
        Dim lngEntry As Integer
        Dim Custom_Id As Integer
        Dim i As Integer
        Dim lngMenuWindowId As uichwm_menuActionId_t
        Dim arrEntries(,) As Integer
        Dim objRadioMenu As IdbItem
        Dim DTMFMenu As IdbItem
        Dim TrunkMenu As IdbItem
        Dim objMenuText As IdbItem
        Dim objMenu As IdbItem
        Dim OpMenu As IdbItem

        'set references to databases
        With objTier.CurrentProvider.HeadPartition
            objRadioMenu = .Items(1001) 'radio
            DTMFMenu = .Items(1002)
            TrunkMenu = .Items(1003)
            ' Menu records are read from item 4 and their headers written into item 5.
            objMenuText = .Items(5) 'MenuText
            objMenu = .Items(4) 'Menu
            ' Item 1004 is optional; when it does not exist OpMenu stays Nothing.
            If .Items.Exists(1004) Then
                OpMenu = .Items(1004)
            End If
        End With

        ' Builds one MenuText header per Menu record, then writes each entry's item list or dead
        ' tree and records its entry point. With no Menu records MenuText is left as it was.
        If objMenu.RecordCount > 0 Then
            ' One row per Menu record: column 0 holds the virtual custom id, column 1 the MenuText
            ' header index, column 2 the window id. Rows are zero-based, hence RecordCount - 1.
            ReDim arrEntries(objMenu.RecordCount - 1, 2)
            ' MenuText is emptied and rebuilt on every write; the record added here with defaults
            ' comes before every header record.
            objMenuText.EmptyItem(True)
            objMenuText.AddRecord()

            ' All header records are created here, one per Menu record in the same order, so every
            ' row of arrEntries holds its header index before any tree is written in the second
            ' loop.
            For i = 1 To objMenu.RecordCount
                lngMenuWindowId = objMenu.Fields("DSDBM_MENU_ENTRY_POINT_ID").ValueLong(i)
                Custom_Id = objMenu.Fields("DSDBM_MENU_ENTRY_POINT_VIRTUAL").ValueLong(i)
                lngEntry = objMenuText.AddRecordWithoutDefaults
                objMenuText.Fields("DSDBM_MENU_WINDOW_ID").ValueLong(lngEntry) = lngMenuWindowId
                objMenuText.Fields("DSDBM_MENU_PARENT").ValueLong(lngEntry) = 0
                objMenuText.Fields("DSDBM_MENU_NEXT").ValueLong(lngEntry) = 0
                objMenuText.Fields("DSDBM_MENU_PREVIOUS").ValueLong(lngEntry) = 0
                objMenuText.Fields("DSDBM_MENU_STRING").ValueString(lngEntry) = objMenu.Fields("DSDBM_MENU_STRING").ValueString(i)

                If objMenuText.Fields.Exists("DSDBM_MENU_LABEL_ID") Then
                    objMenuText.Fields("DSDBM_MENU_LABEL_ID").ValueLong(lngEntry) = objMenu.Fields("DSDBM_MENU_LABEL_ID").ValueLong(i)
                End If

                ' The custom label flag is copied only when both tables carry the field, so
                ' databases without it can still be written.
                If (objMenuText.Fields.Exists("DSDBM_CUSTOM_MENU_LABEL_DEFINED") And objMenu.Fields.Exists("DSDBM_CUSTOM_MENU_LABEL_DEFINED")) Then
                    objMenuText.Fields("DSDBM_CUSTOM_MENU_LABEL_DEFINED").ValueLong(lngEntry) = objMenu.Fields("DSDBM_CUSTOM_MENU_LABEL_DEFINED").ValueLong(i)
                End If

                arrEntries(i - 1, 0) = Custom_Id
                arrEntries(i - 1, 1) = lngEntry
                arrEntries(i - 1, 2) = lngMenuWindowId
            Next


            ' Runs RecordCount times; i stays 1-based for Menu fields while i - 1 indexes
            ' arrEntries.
            For i = 1 To VB6ArrayMethods.UBound6(arrEntries, 1) + 1

                ' The window id picks the relation table: FUNC_G uses item 1001, FuncMisc item
                ' 1002, INFO_FUNC item 1004, and every other id item 1003.
                Select Case arrEntries(i - 1, 2)
                    Case uichwm_menuActionId_t.UICHWM_IDM_FUNC_G : objMenuRel = objRadioMenu
                    Case uichwm_menuActionId_t.UICHWM_IDM_FuncMisc : objMenuRel = DTMFMenu
                    Case uichwm_menuActionId_t.UICHWM_IDM_INFO_FUNC : objMenuRel = OpMenu
                    Case Else : objMenuRel = TrunkMenu
                End Select

                Select Case EnabledCount(objMenuRel, arrEntries(i - 1, 0))

                    Case Is > 0 'menu entries are enabled
                        WriteListToRaw(objMenuRel, objMenuText, arrEntries(i - 1, 0), arrEntries(i - 1, 1))
                        ' Stored as the header's MenuText record index minus one, so a header at
                        ' record 3 gives entry point 2. A negative EnabledCount skips both writes
                        ' and leaves this field at its previous value.
                        objMenu.Fields("DSDBM_MENU_ENTRY_POINT").ValueLong(i) = arrEntries(i - 1, 1) - 1

                    Case 0 'menu entries are disabled
                        WriteDeadTree(objMenuRel, objMenuText, arrEntries(i - 1, 0), arrEntries(i - 1, 1))
                        ' An entry with no enabled items still gets a tree through WriteDeadTree,
                        ' but its entry point is set to 0 rather than to its header.
                        objMenu.Fields("DSDBM_MENU_ENTRY_POINT").ValueLong(i) = 0

                    ' Below zero nothing is written for this entry, although its header record was
                    ' already added to MenuText in the first loop.
                    Case Else 'don't write entries
                End Select

            Next
        End If
        Return True

    End Function


    ''' <summary>
    ''' Adds Crossband Repeater under the parent of NET_CHANNEL in the FUNC_G tree, and Change
    ''' network beside the parent of Net in the FuncMisc tree. Each step is skipped when its root or
    ''' anchor entry is not found.
    ''' </summary>
    Public Sub UpdateMenuForDbV25(ByVal objProvider As Iprovider)
        'change for crossband repeater and new net change requirements
        'v 1.3

        Dim lngI As Integer
        Dim objMenuText As IdbItem
        Dim objMenuRelations As IdbItem

        'set references to databases
        With objProvider.HeadPartition
            With .Items
                objMenuText = .Item(4) 'MenuText
                objMenuRelations = .Item(5) 'Menu
            End With
        End With

        'set the new menu items
        'find where to place the crossband repeater item
        'find where to place the chanset item

        'it will be grouped in the net menu
        'search for array pos
        lngI = objMenuRelations.Fields("DSDBM_MENU_WINDOW_ID").FindLong(uichwm_menuActionId_t.UICHWM_IDM_FUNC_G, ComVectorLib1.CVSearchDirection.searchForward)

        If Not lngI = -1 Then
            lngI = FindDescendantMenuId(objMenuRelations, uichwm_menuActionId_t.UICHWM_IDM_NET_CHANNEL, lngI)

            If Not lngI = 0 Then
                ' Adding 1 turns the stored parent into the record position the helpers take, in
                ' the same way OnPreWrite stores entry points one less than the record index. The
                ' check below then skips both a missing NET_CHANNEL and a stored parent of -1.
                lngI = objMenuRelations.Fields("DSDBM_MENU_PARENT").ValueLong(lngI) + 1
            End If

            If Not lngI = 0 Then
                AppendChildEntry(objMenuRelations, objMenuText, lngI, "Crossband Repeater", uichwm_menuActionId_t.UICHWM_IDM_CROSSBAND_REPEATER, False, 0, False)
            End If
        End If

        'it will be grouped in the options menu
        'search for array pos
        lngI = objMenuRelations.Fields("DSDBM_MENU_WINDOW_ID").FindLong(uichwm_menuActionId_t.UICHWM_IDM_FuncMisc, ComVectorLib1.CVSearchDirection.searchForward)

        If Not lngI = -1 Then
            lngI = FindDescendantMenuId(objMenuRelations, uichwm_menuActionId_t.UICHWM_IDM_Net, lngI)

            If Not lngI = 0 Then
                lngI = objMenuRelations.Fields("DSDBM_MENU_PARENT").ValueLong(lngI) + 1
            End If

            If Not lngI = 0 Then
                InsertSiblingEntry(objMenuRelations, objMenuText, lngI, "Change network", uichwm_menuActionId_t.UICHWM_IDM_NET_CHANGE, True, 0, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes Crossband Repeater from the FUNC_G tree and Change network from the FuncMisc tree;
    ''' each removal is skipped when the item is not found.
    ''' </summary>
    Public Sub UpdateMenuDbV25ToDbV20(ByVal objProvider As Iprovider)
        'remove crossband repeater and change network menu item
        Dim objMenuRelations As IdbItem
        Dim lngMenuId As Integer
        Dim lngI As Integer

        objMenuRelations = objProvider.HeadPartition.Items.Item(5) 'Menu

        'remove crossband repeater trunking item

        lngI = objMenuRelations.Fields("DSDBM_MENU_WINDOW_ID").FindLong(uichwm_menuActionId_t.UICHWM_IDM_FUNC_G, ComVectorLib1.CVSearchDirection.searchForward)
        If Not lngI = 0 Then

            lngMenuId = FindDescendantMenuId(objMenuRelations, uichwm_menuActionId_t.UICHWM_IDM_CROSSBAND_REPEATER, lngI)

            If Not lngMenuId = 0 Then
                RemoveMenuItem(objMenuRelations, lngMenuId)
            End If
        End If

        'remove change trunk item

        lngI = objMenuRelations.Fields("DSDBM_MENU_WINDOW_ID").FindLong(uichwm_menuActionId_t.UICHWM_IDM_FuncMisc, ComVectorLib1.CVSearchDirection.searchForward)

        If Not lngI = 0 Then
            lngMenuId = FindDescendantMenuId(objMenuRelations, uichwm_menuActionId_t.UICHWM_IDM_NET_CHANGE, lngI)

            If Not lngMenuId = 0 Then
                RemoveMenuItem(objMenuRelations, lngMenuId)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Removes Repeater Talkaround from the FUNC_G tree and GPS Info from the FuncMisc tree, each
    ''' only if found.
    ''' </summary>
    Public Sub UpdateMenuDbV26ToDbV25(ByVal objProvider As Iprovider)
        ' remove talkaround and gps setting
        Dim objMenuRelations As IdbItem
        Dim lngMenuId As Integer
        Dim lngI As Integer

        objMenuRelations = objProvider.HeadPartition.Items.Item(5) 'Menu

        'remove talkaround

        lngI = objMenuRelations.Fields("DSDBM_MENU_WINDOW_ID").FindLong(uichwm_menuActionId_t.UICHWM_IDM_FUNC_G, ComVectorLib1.CVSearchDirection.searchForward)
        If Not lngI = 0 Then

            lngMenuId = FindDescendantMenuId(objMenuRelations, uichwm_menuActionId_t.UICHWM_IDM_REPEATER_TALKAROUND, lngI)

            If Not lngMenuId = 0 Then
                RemoveMenuItem(objMenuRelations, lngMenuId)
            End If
        End If

        'remove GPS setting

        lngI = objMenuRelations.Fields("DSDBM_MENU_WINDOW_ID").FindLong(uichwm_menuActionId_t.UICHWM_IDM_FuncMisc, ComVectorLib1.CVSearchDirection.searchForward)

        If Not lngI = 0 Then
            lngMenuId = FindDescendantMenuId(objMenuRelations, uichwm_menuActionId_t.UICHWM_IDM_SETUP_GPS_SET, lngI)

            If Not lngMenuId = 0 Then
                RemoveMenuItem(objMenuRelations, lngMenuId)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Adds Repeater Talkaround under the parent of NET_CHANNEL and adds GPS Info next to
    ''' NET_CHANGE in the FuncMisc tree. Nothing is done when FUNC_G is not found.
    ''' </summary>
    Public Sub UpdateMenuForDbV26(ByVal objProvider As Iprovider)
        ' add the talkaround menu item (admin private only)
        ' move GPS setting to Misc menu

        Dim lngI As Integer
        Dim lngNew As Integer
        Dim lngGPSIndex As Integer
        Dim objMenuText As IdbItem
        Dim objMenuRelations As IdbItem

        'set references to databases
        With objProvider.HeadPartition
            With .Items
                objMenuText = .Item(4) 'MenuText
                objMenuRelations = .Item(5) 'Menu
            End With
        End With

        'set the new menu items 
        ' first find where to put the talkaround item 
        ' then add the gps item to the Misc Menu
        'find where to place the talkaround item (admin only)
        'if the admin combo exists is in front of the talkaround item

        'search for array pos
        lngI = objMenuRelations.Fields("DSDBM_MENU_WINDOW_ID").FindLong(uichwm_menuActionId_t.UICHWM_IDM_FUNC_G, ComVectorLib1.CVSearchDirection.searchForward)

        If Not lngI = 0 Then
            lngNew = FindDescendantMenuId(objMenuRelations, uichwm_menuActionId_t.UICHWM_IDM_NET_CHANNEL, lngI)

            If Not lngNew = 0 Then
                lngNew = objMenuRelations.Fields("DSDBM_MENU_PARENT").ValueLong(lngNew) + 1
            End If

            If Not lngNew = 0 Then
                AppendChildEntry(objMenuRelations, objMenuText, lngNew, "Repeater Talkaround", uichwm_menuActionId_t.UICHWM_IDM_REPEATER_TALKAROUND, True, 0, False)
            End If


            ' get the index of the old gps_set 
            lngGPSIndex = FindEnabledMenuIdInRaw(objMenuRelations, uichwm_menuActionId_t.UICHWM_IDM_SETUP_GPS_SET, lngI)


            'find where to place the gps set item (in Misc Menu)
            lngI = objMenuRelations.Fields("DSDBM_MENU_WINDOW_ID").FindLong(uichwm_menuActionId_t.UICHWM_IDM_FuncMisc, ComVectorLib1.CVSearchDirection.searchForward)

            lngNew = FindDescendantMenuId(objMenuRelations, uichwm_menuActionId_t.UICHWM_IDM_NET_CHANGE, lngI)
            If Not lngNew = 0 Then
                ' The new GPS Info entry gets True for this flag only when FindEnabledMenuIdInRaw
                ' returned a nonzero index for the old entry.
                If lngGPSIndex <> 0 Then
                    InsertSiblingEntry(objMenuRelations, objMenuText, lngNew, "GPS Info", uichwm_menuActionId_t.UICHWM_IDM_SETUP_GPS_SET, True, 0, False)
                Else
                    InsertSiblingEntry(objMenuRelations, objMenuText, lngNew, "GPS Info", uichwm_menuActionId_t.UICHWM_IDM_SETUP_GPS_SET, False, 0, False)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Adds Multi head info beside the parent of INFO_CHANNEL and RSSI under the parent of Info or
    ''' INFO_EQUIPMENT, once in the FUNC_G tree and once in the FuncMisc tree, each with its own
    ''' label id.
    ''' </summary>
    Public Sub UpdateMenuForDbV40(ByVal objProvider As Iprovider)
        'change for multi head info and RSSI
        'v 1.3

        Dim lngI As Integer
        Dim lngNew As Integer
        Dim objMenuText As IdbItem
        Dim objMenuRelations As IdbItem

        'set references to databases
        With objProvider.HeadPartition
            With .Items
                objMenuText = .Item(4) 'MenuText
                objMenuRelations = .Item(5) 'Menu
            End With
        End With

        'set the new menu items
        'find where to place the multi head info item
        'find where to place the RSSI item

        'it will be grouped in the Info menu
        'search for array pos
        lngI = objMenuRelations.Fields("DSDBM_MENU_WINDOW_ID").FindLong(uichwm_menuActionId_t.UICHWM_IDM_FUNC_G, ComVectorLib1.CVSearchDirection.searchForward)

        If Not lngI = 0 Then
            lngNew = FindDescendantMenuId(objMenuRelations, uichwm_menuActionId_t.UICHWM_IDM_INFO_CHANNEL, lngI)

            If Not lngNew = 0 Then
                lngNew = objMenuRelations.Fields("DSDBM_MENU_PARENT").ValueLong(lngNew)
                InsertSiblingEntry(objMenuRelations, objMenuText, lngNew + 1, "Multi head info", uichwm_menuActionId_t.UICHWM_IDM_INFO_MULTI_HEAD, False, uichwm_menuLabelId_t.LANG_STR_8424_, False)
            End If
        End If

        'it will be grouped in the options menu
        'search for array pos
        lngI = objMenuRelations.Fields("DSDBM_MENU_WINDOW_ID").FindLong(uichwm_menuActionId_t.UICHWM_IDM_FuncMisc, ComVectorLib1.CVSearchDirection.searchForward)

        If Not lngI = 0 Then
            lngNew = FindDescendantMenuId(objMenuRelations, uichwm_menuActionId_t.UICHWM_IDM_INFO_CHANNEL, lngI)

            If Not lngNew = 0 Then
                lngNew = objMenuRelations.Fields("DSDBM_MENU_PARENT").ValueLong(lngNew)
                InsertSiblingEntry(objMenuRelations, objMenuText, lngNew + 1, "Multi head info", uichwm_menuActionId_t.UICHWM_IDM_INFO_MULTI_HEAD, False, uichwm_menuLabelId_t.LANG_STR_8425_, False)
            End If
        End If

        'it will be grouped in the Function menu
        'search for array pos
        lngI = objMenuRelations.Fields("DSDBM_MENU_WINDOW_ID").FindLong(uichwm_menuActionId_t.UICHWM_IDM_FUNC_G, ComVectorLib1.CVSearchDirection.searchForward)

        If Not lngI = 0 Then
            lngNew = FindDescendantMenuId(objMenuRelations, uichwm_menuActionId_t.UICHWM_IDM_Info, lngI)

            If Not lngNew = 0 Then
                lngNew = objMenuRelations.Fields("DSDBM_MENU_PARENT").ValueLong(lngNew)
                AppendChildEntry(objMenuRelations, objMenuText, lngNew + 1, "RSSI", uichwm_menuActionId_t.UICHWM_IDM_RF_RECP_CHANNEL, True, uichwm_menuLabelId_t.LANG_STR_8426_, False)
            End If
        End If

        'search for array pos
        lngI = objMenuRelations.Fields("DSDBM_MENU_WINDOW_ID").FindLong(uichwm_menuActionId_t.UICHWM_IDM_FuncMisc, ComVectorLib1.CVSearchDirection.searchForward)

        If Not lngI = 0 Then
            lngNew = FindDescendantMenuId(objMenuRelations, uichwm_menuActionId_t.UICHWM_IDM_INFO_EQUIPMENT, lngI)

            If Not lngNew = 0 Then
                lngNew = objMenuRelations.Fields("DSDBM_MENU_PARENT").ValueLong(lngNew)
                AppendChildEntry(objMenuRelations, objMenuText, lngNew + 1, "RSSI", uichwm_menuActionId_t.UICHWM_IDM_RF_RECP_CHANNEL, True, uichwm_menuLabelId_t.LANG_STR_8427_, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes Multi head info and RSSI from both trees, each only where it is found.
    ''' </summary>
    Public Sub UpdateMenuDbV40ToDb38(ByVal objProvider As Iprovider)
        'remove multi head info and RSSI
        Dim objMenuRelations As IdbItem
        Dim lngMenuId As Integer
        Dim lngI As Integer

        objMenuRelations = objProvider.HeadPartition.Items.Item(5) 'Menu

        'Function Menu
        lngI = objMenuRelations.Fields("DSDBM_MENU_WINDOW_ID").FindLong(uichwm_menuActionId_t.UICHWM_IDM_FUNC_G, ComVectorLib1.CVSearchDirection.searchForward)

        If Not lngI = 0 Then
            lngMenuId = FindDescendantMenuId(objMenuRelations, uichwm_menuActionId_t.UICHWM_IDM_INFO_MULTI_HEAD, lngI)

            If Not lngMenuId = 0 Then
                RemoveMenuItem(objMenuRelations, lngMenuId)
            End If

            ' Looked up again after the first removal, so the index passed to RemoveMenuItem comes
            ' from the table as that removal left it.
            lngMenuId = FindDescendantMenuId(objMenuRelations, uichwm_menuActionId_t.UICHWM_IDM_RF_RECP_CHANNEL, lngI)

            If Not lngMenuId = 0 Then
                RemoveMenuItem(objMenuRelations, lngMenuId)
            End If
        End If

        'Options
        lngI = objMenuRelations.Fields("DSDBM_MENU_WINDOW_ID").FindLong(uichwm_menuActionId_t.UICHWM_IDM_FuncMisc, ComVectorLib1.CVSearchDirection.searchForward)

        If Not lngI = 0 Then
            lngMenuId = FindDescendantMenuId(objMenuRelations, uichwm_menuActionId_t.UICHWM_IDM_INFO_MULTI_HEAD, lngI)

            If Not lngMenuId = 0 Then
                RemoveMenuItem(objMenuRelations, lngMenuId)
            End If

            lngMenuId = FindDescendantMenuId(objMenuRelations, uichwm_menuActionId_t.UICHWM_IDM_RF_RECP_CHANNEL, lngI)

            If Not lngMenuId = 0 Then
                RemoveMenuItem(objMenuRelations, lngMenuId)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Adds Function Key 5 and 6 under the parent of FUNC_4 in both trees, with separate label ids
    ''' per tree.
    ''' </summary>
    Public Sub UpdateMenuDbV42ToDbV50(ByVal objProvider As Iprovider)
        'change to add fn 5 and 6 to the menu
        'v 1.41

        Dim lngI As Integer
        Dim objMenuText As IdbItem
        Dim objMenuRelations As IdbItem

        'set references to databases
        With objProvider.HeadPartition
            With .Items
                objMenuText = .Item(4) 'MenuText
                objMenuRelations = .Item(5) 'Menu
            End With
        End With

        'set the new menu items
        'find where to place the fn 5 and fn 6 item
        'it will be grouped in the net menu
        'search for array pos
        lngI = objMenuRelations.Fields("DSDBM_MENU_WINDOW_ID").FindLong(uichwm_menuActionId_t.UICHWM_IDM_FUNC_G, ComVectorLib1.CVSearchDirection.searchForward)

        If Not lngI = -1 Then
            lngI = FindDescendantMenuId(objMenuRelations, uichwm_menuActionId_t.UICHWM_IDM_FUNC_4, lngI)

            If Not lngI = 0 Then
                lngI = objMenuRelations.Fields("DSDBM_MENU_PARENT").ValueLong(lngI) + 1
            End If

            If Not lngI = 0 Then
                'Now this is having only allowed mode so can be enabled directly
                'add the new items 
                AppendChildEntry(objMenuRelations, objMenuText, lngI, "Function Key 5", uichwm_menuActionId_t.UICHWM_IDM_FUNC_5, True, uichwm_menuLabelId_t.LANG_STR_8428_, False)
                ' Both keys go under the same parent position; keep Function Key 5 first so it is
                ' added before Function Key 6.
                AppendChildEntry(objMenuRelations, objMenuText, lngI, "Function Key 6", uichwm_menuActionId_t.UICHWM_IDM_FUNC_6, True, uichwm_menuLabelId_t.LANG_STR_8429_, False)
            End If

        End If

        'it will be grouped in the options menu
        'search for array pos
        lngI = objMenuRelations.Fields("DSDBM_MENU_WINDOW_ID").FindLong(uichwm_menuActionId_t.UICHWM_IDM_FuncMisc, ComVectorLib1.CVSearchDirection.searchForward)

        If Not lngI = -1 Then
            lngI = FindDescendantMenuId(objMenuRelations, uichwm_menuActionId_t.UICHWM_IDM_FUNC_4, lngI)

            If Not lngI = 0 Then
                lngI = objMenuRelations.Fields("DSDBM_MENU_PARENT").ValueLong(lngI) + 1
            End If

            If Not lngI = 0 Then

                'add the new items 
                AppendChildEntry(objMenuRelations, objMenuText, lngI, "Function Key 5", uichwm_menuActionId_t.UICHWM_IDM_FUNC_5, True, uichwm_menuLabelId_t.LANG_STR_8452_, False)
                AppendChildEntry(objMenuRelations, objMenuText, lngI, "Function Key 6", uichwm_menuActionId_t.UICHWM_IDM_FUNC_6, True, uichwm_menuLabelId_t.LANG_STR_8453_, False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Inserts DTMF network call next to FUNC_C in the FUNC_G tree, only when FUNC_M is present and
    ''' IsRawMenuItemEnabled returns 1 for it.
    ''' </summary>
    Public Sub UpdateMenuDbV54ToDbV42(ByVal objProvider As Iprovider)
        'change to move DTMF network call to Net menu
        'v 1.41

        Dim lngI As Integer
        Dim objMenuText As IdbItem
        Dim objMenuRelations As IdbItem
        Dim posDGNA As Integer
        Dim posDTMF As Integer
        Dim DGNAwasCalled As Integer

        'set references to databases
        With objProvider.HeadPartition
            With .Items
                objMenuText = .Item(4) 'MenuText
                objMenuRelations = .Item(5) 'Menu
            End With
        End With

        lngI = objMenuRelations.Fields("DSDBM_MENU_WINDOW_ID").FindLong(uichwm_menuActionId_t.UICHWM_IDM_FUNC_G, ComVectorLib1.CVSearchDirection.searchForward)

        If lngI <> -1 Then
            posDGNA = FindDescendantMenuId(objMenuRelations, uichwm_menuActionId_t.UICHWM_IDM_FUNC_M, lngI)
            ' check if dgna opetaion was done then only make the netcall
            ' else leave it as it is

            If (posDGNA > 0) Then
                ' get the poistion where net call has to be inserted
                posDTMF = FindDescendantMenuId(objMenuRelations, uichwm_menuActionId_t.UICHWM_IDM_FUNC_C, lngI)

                If (posDTMF > 0) Then
                    DGNAwasCalled = IsRawMenuItemEnabled(objMenuRelations, posDGNA)
                    ' Only a return of exactly 1 adds the entry; any other value leaves the menu
                    ' unchanged.
                    If DGNAwasCalled = 1 Then
                        InsertSiblingEntry(objMenuRelations, objMenuText, posDTMF, "DTMF network call", uichwm_menuActionId_t.UICHWM_IDM_FUNC_D, True, uichwm_menuLabelId_t.LANG_STR_1989_, False)
                    End If
                End If

            End If

        End If

    End Sub

End Class
