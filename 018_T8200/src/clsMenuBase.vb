Imports XpaCore
Imports XpaCore.CommonTier
Imports Types
Imports ComVectorLib1
Imports DorteTia.VB6Library.VB6ArrayMethods

''' <summary>
''' Base class for the menu editors. In the raw menu table, the next, previous, parent and child
''' fields hold a record number minus one, and 0 means no link. In the view tables 1001 to 1004,
''' the same fields (looked up through MapFieldName) hold plain record numbers. Every conversion
''' below adds or subtracts that one at a fixed place. In raw data, the shown siblings of a parent
''' form a closed ring through next and previous. A hidden sibling keeps only one non-zero link
''' into that ring, and no ring member points back at it.
''' </summary>
Public MustInherit Class clsMenuBase
  Inherits XpaCore.CommonTier.Menu
  ' Added 30/1/2013 to cope with potential infinite recursion problem when encountering incorrectly configured menu structure.
  Protected Const MENU_RECURSION_WATCHDOG As Short = 50
#Region " Functions - Converting between different structures "
  ' Physically swap record lngDestRec and the First Record.
  Protected Function SwapFirstRecord(ByVal objSrc As IdbItem, ByVal objDest As IdbItem, _
                                        ByVal lngDestItemId As Integer, ByVal lngDestRec As Integer) As Integer

    ' Moves the contents of view record 1 into lngDestRec and hands record 1 back for reuse.
    ' Children of record 1 are re-parented, record 1 is linked ahead of lngDestRec, and record 1
    ' loses its child link. Always returns 1, so the caller writes the new item's details into
    ' record 1, making it the first record of the view.
    Dim lngTemp As Integer, arrlng() As Integer

    objDest.Fields(MapFieldName("DSDBM_MENU_WINDOW_ID", lngDestItemId)).ValueLong(lngDestRec) = objDest.Fields(MapFieldName("DSDBM_MENU_WINDOW_ID", lngDestItemId)).ValueLong(1)
    objDest.Fields(MapFieldName("DSDBM_MENU_STRING", lngDestItemId)).ValueString(lngDestRec) = objDest.Fields(MapFieldName("DSDBM_MENU_STRING", lngDestItemId)).ValueString(1)
    objDest.Fields(MapFieldName("DSDBM_MENU_CHILD_COUNT", lngDestItemId)).ValueLong(lngDestRec) = objDest.Fields(MapFieldName("DSDBM_MENU_CHILD_COUNT", lngDestItemId)).ValueLong(1)

    With objDest.Fields(MapFieldName("DSDBM_MENU_PARENT", lngDestItemId))
      ' Any record whose parent is record 1 now points at lngDestRec, where record 1's details
      ' are moving.
      If .FindMatchesLong(1, arrlng) Then
        For Each lngTemp In arrlng
          .ValueLong(lngTemp) = lngDestRec
        Next
      End If
      .ValueLong(lngDestRec) = .ValueLong(1)
    End With

    With objDest.Fields(MapFieldName("DSDBM_MENU_NEXT", lngDestItemId))
      .ValueLong(lngDestRec) = .ValueLong(1)
      ' Record 1 now precedes lngDestRec: its next points there, and lngDestRec's previous is
      ' set to 1 below.
      .ValueLong(1) = lngDestRec
    End With

    objDest.Fields(MapFieldName("DSDBM_MENU_PREVIOUS", lngDestItemId)).ValueLong(lngDestRec) = 1

    With objDest.Fields(MapFieldName("DSDBM_MENU_CHILD", lngDestItemId))
      .ValueLong(lngDestRec) = .ValueLong(1)
      ' Record 1 is about to receive a leaf item, so its child link is handed to lngDestRec and
      ' then cleared.
      .ValueLong(1) = 0
    End With

    objDest.Fields(MapFieldName("DSDBM_MENU_ENABLED", lngDestItemId)).ValueLong(lngDestRec) = objDest.Fields(MapFieldName("DSDBM_MENU_ENABLED", lngDestItemId)).ValueLong(1)
    objDest.Fields(MapFieldName("DSDBM_MENU_LABEL_ID", lngDestItemId)).ValueLong(lngDestRec) = objDest.Fields(MapFieldName("DSDBM_MENU_LABEL_ID", lngDestItemId)).ValueLong(1)
    ' The custom label flag is copied only when the view has that field.
    If objDest.Fields.Exists(MapFieldName("DSDBM_CUSTOM_MENU_LABEL_DEFINED", lngDestItemId)) Then
      objDest.Fields(MapFieldName("DSDBM_CUSTOM_MENU_LABEL_DEFINED", lngDestItemId)).ValueLong(lngDestRec) = objDest.Fields(MapFieldName("DSDBM_CUSTOM_MENU_LABEL_DEFINED", lngDestItemId)).ValueLong(1)
    End If

    Return 1

  End Function
  ''' <summary>
  ''' Copies an item's content (window id, text, label id, custom label flag) between the raw
  ''' table and a view; the direction follows the destination's item id. Link fields are never
  ''' touched here, so callers may set links before or after the call.
  ''' </summary>
  Protected Sub CopyDetails(ByVal objSrc As IdbItem, ByVal objDest As IdbItem, ByVal lngSrcRec As Integer, ByVal lngDestRec As Integer)

    Dim lngSrc As Integer, lngDest As Integer

    lngDest = objDest.ItemID

    Select Case lngDest
      Case 1001, 1002, 1003, 1004    ' Conventional, MPT, popup and APCO menu tables
        objDest.Fields(MapFieldName("DSDBM_MENU_WINDOW_ID", lngDest)).ValueLong(lngDestRec) = objSrc.Fields("DSDBM_MENU_WINDOW_ID").ValueLong(lngSrcRec)
        objDest.Fields(MapFieldName("DSDBM_MENU_STRING", lngDest)).ValueString(lngDestRec) = objSrc.Fields("DSDBM_MENU_STRING").ValueString(lngSrcRec)

        If objSrc.Fields.Exists("DSDBM_MENU_LABEL_ID") Then
          objDest.Fields(MapFieldName("DSDBM_MENU_LABEL_ID", lngDest)).ValueLong(lngDestRec) = objSrc.Fields("DSDBM_MENU_LABEL_ID").ValueLong(lngSrcRec)
        End If

        ' Child count is copied toward a view only; toward raw data the callers compute it from
        ' the shown entries.
        objDest.Fields(MapFieldName("DSDBM_MENU_CHILD_COUNT", lngDest)).ValueLong(lngDestRec) = objSrc.Fields("DSDBM_MENU_CHILD_COUNT").ValueLong(lngSrcRec)
        If objSrc.Fields.Exists("DSDBM_CUSTOM_MENU_LABEL_DEFINED") Then
          If objDest.Fields.Exists(MapFieldName("DSDBM_CUSTOM_MENU_LABEL_DEFINED", lngDest)) Then
            objDest.Fields(MapFieldName("DSDBM_CUSTOM_MENU_LABEL_DEFINED", lngDest)).ValueLong(lngDestRec) = objSrc.Fields("DSDBM_CUSTOM_MENU_LABEL_DEFINED").ValueLong(lngSrcRec)
          End If
        End If

      ' The source here is a view, so its field names go through MapFieldName while the raw
      ' destination uses plain names.
      Case DSDBM_ITEMS_HEAD.DSDBM_MENU_STRUCTURE
        lngSrc = objSrc.ItemID

        objDest.Fields("DSDBM_MENU_WINDOW_ID").ValueLong(lngDestRec) = objSrc.Fields(MapFieldName("DSDBM_MENU_WINDOW_ID", lngSrc)).ValueLong(lngSrcRec)
        objDest.Fields("DSDBM_MENU_STRING").ValueString(lngDestRec) = objSrc.Fields(MapFieldName("DSDBM_MENU_STRING", lngSrc)).ValueString(lngSrcRec)
        If objDest.Fields.Exists("DSDBM_MENU_LABEL_ID") Then
          objDest.Fields("DSDBM_MENU_LABEL_ID").ValueLong(lngDestRec) = objSrc.Fields(MapFieldName("DSDBM_MENU_LABEL_ID", lngSrc)).ValueLong(lngSrcRec)
        End If

        ' When the view lacks the flag, the raw record is marked as having no custom label, so
        ' ResetMenuStringLanguageOnPostRead will reset its text to the default.
        If objDest.Fields.Exists("DSDBM_CUSTOM_MENU_LABEL_DEFINED") Then
          If objSrc.Fields.Exists(MapFieldName("DSDBM_CUSTOM_MENU_LABEL_DEFINED", lngSrc)) Then
            objDest.Fields("DSDBM_CUSTOM_MENU_LABEL_DEFINED").ValueLong(lngDestRec) = objSrc.Fields(MapFieldName("DSDBM_CUSTOM_MENU_LABEL_DEFINED", lngSrc)).ValueLong(lngSrcRec)
          Else    ' can happen with isolated databases that are not fully upgraded
            objDest.Fields("DSDBM_CUSTOM_MENU_LABEL_DEFINED").ValueLong(lngDestRec) = DSDBM_CUSTOM_MENU_LABEL_DEFINED.dsdbm_custom_menu_label_not_defined
          End If
        End If

    End Select

  End Sub
#End Region
#Region " Functions specific to MENU (as opposed to MENU5)"
  ''' <summary>
  ''' The base implementation accepts every change; derived menus override it.
  ''' </summary>
  Public Overridable Function ValidateMenuItem(ByVal tier As Itier, ByVal menuId As uichwm_menuActionId_t, ByVal newValue As dsdbm_enable_t) As Boolean
    Return True
  End Function

  Public Function CheckBoxEnabled(ByVal objTier As Itier, ByVal strUIID As String, ByVal lngRec As Integer) As Boolean

    Return True

  End Function
  Public Function LabelEditEnabled(ByVal objTier As Itier, ByVal strUIID As String, ByVal lngRec As Integer) As Boolean

    Return False

  End Function
  ''' <summary>
  ''' Replaces the text of every raw record without a custom label by the default text for its
  ''' label id, then copies the zone and workgroup labels into their custom fields.
  ''' </summary>
  Public Sub ResetMenuStringLanguageOnPostRead(ByVal objTier As Itier)
    Dim arrstrLabelIds As String()
    Dim arrstrMenuStrings As String()
    Dim dctTest As New Dictionary(Of String, String)

    'Hash all label ids from raw menu items
    Dim objPartition As IdbPartition = DirectCast(objTier.CurrentProvider, IProviderReader(Of IdbPartition)).HeadPartition
    Dim objMenuItem5 As IdbItem = objPartition.Items(5) 'dsdbm_items_menu_rawdata)
    Dim strRecordDefaults As String = objMenuItem5.Fields("DSDBM_MENU_LABEL_ID").RecordDefaults
    ' The label id defaults and the text defaults are pipe-separated lists that must line up
    ' position by position: the nth label id owns the nth text.
    arrstrLabelIds = SplitString(strRecordDefaults, "|")
    strRecordDefaults = objMenuItem5.Fields("DSDBM_MENU_STRING").RecordDefaults
    arrstrMenuStrings = SplitString(strRecordDefaults, "|")
    For i As Integer = 0 To UBound6(arrstrLabelIds)
      ' Dictionary.Add throws if the defaults list the same label id twice.
      dctTest.Add(arrstrLabelIds(i), arrstrMenuStrings(i))
    Next

    Dim lngRecordNr As Integer
    For lngRecordNr = 1 To objMenuItem5.RecordCount
      If objMenuItem5.Fields.Exists("DSDBM_CUSTOM_MENU_LABEL_DEFINED") Then
        If objMenuItem5.Fields("DSDBM_CUSTOM_MENU_LABEL_DEFINED").ValueLong(lngRecordNr) = DSDBM_CUSTOM_MENU_LABEL_DEFINED.dsdbm_custom_menu_label_not_defined Then
          ' A label id absent from the defaults makes this lookup throw KeyNotFoundException.
          objMenuItem5.Fields("DSDBM_MENU_STRING").ValueString(lngRecordNr) = dctTest(CStr(objMenuItem5.Fields("DSDBM_MENU_LABEL_ID").ValueLong(lngRecordNr)))
        End If
      End If
    Next

    ' The custom fields are refreshed after the defaults have been applied, so they see the
    ' final texts.
    If objMenuItem5.Fields.Exists("DSDBM_CUSTOM_MENU_LABEL_DEFINED") Then
      SetZonesMenuStringCustomField(objTier)
    End If

    objMenuItem5 = Nothing

  End Sub

  ''' <summary>
  ''' Copies the current raw menu texts for the zone, workgroup and repeater labels into their
  ''' single-record custom label fields.
  ''' </summary>
  Public Sub SetZonesMenuStringCustomField(objTier As Itier)

    Dim provider As Iprovider = objTier.CurrentProvider
    Dim objMenuItem5 As IdbItem = DirectCast(provider, IProviderReader(Of IdbPartition)).HeadPartition.Items(DSDBM_ITEMS_HEAD.DSDBM_MENU_STRUCTURE)
    Dim menuLabelIdField As IdbField = objMenuItem5.Fields("DSDBM_MENU_LABEL_ID")
    Dim menuStringField As IdbField = objMenuItem5.Fields("DSDBM_MENU_STRING")
    Dim customMenuDefinedField As IdbField = objMenuItem5.Fields("DSDBM_CUSTOM_MENU_LABEL_DEFINED")

    'Determine zone workgroup mode once outside the loop
    Dim blnUseWorkgroupLabels As Boolean = False
    Dim switchesFromMainItem As IdbItem
    If DirectCast(provider, IPartitionReader).Items.Exists(dsdbm_items_switches_from_main) Then
      switchesFromMainItem = DirectCast(provider, IPartitionReader).Items(dsdbm_items_switches_from_main)
      If switchesFromMainItem.Fields.Exists("DSDBM_MPT_USE_ZONE_WORKGROUP_UI") Then
        Dim useZoneWorkgroupField As IdbField = switchesFromMainItem.Fields("DSDBM_MPT_USE_ZONE_WORKGROUP_UI")
        ' The workgroup labels are only synchronised when the MPT zone workgroup switch is 1;
        ' the switch is read once, from record 1, before the loop.
        blnUseWorkgroupLabels = (useZoneWorkgroupField.ValueLong(1) = 1)
      End If
    End If

    Dim lngRecordNr As Integer
    For lngRecordNr = 1 To objMenuItem5.RecordCount
      Select Case menuLabelIdField.ValueLong(lngRecordNr)
        Case uichwm_menuLabelId_t.UICHWM_ZONES_SCAN_CHANNELS_MENU_LABEL
          ' These five labels are copied as they stand, without the default-text check that
          ' SetCustomMenuString applies.
          DirectCast(provider, IPartitionReader).Field("DSDBM_CUSTOM_ZONES_MENU_LABEL").ValueString(1) = menuStringField.ValueString(lngRecordNr)
        Case uichwm_menuLabelId_t.UICHWM_CHANGE_ZONE_MENU_LABEL
          DirectCast(provider, IPartitionReader).Field("DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL").ValueString(1) = menuStringField.ValueString(lngRecordNr)
        Case uichwm_menuLabelId_t.UICHWM_SET_ZONE_MENU_LABEL
          DirectCast(provider, IPartitionReader).Field("DSDBM_CUSTOM_SET_ZONE_MENU_LABEL").ValueString(1) = menuStringField.ValueString(lngRecordNr)
        Case uichwm_menuLabelId_t.UICHWM_SET_WORKGROUP_MENU_LABEL
          DirectCast(provider, IPartitionReader).Field("DSDBM_CUSTOM_SET_WORKGROUP_MENU_LABEL").ValueString(1) = menuStringField.ValueString(lngRecordNr)
        Case uichwm_menuLabelId_t.UICHWM_SEND_TO_WORKGROUP_MENU_LABEL
          DirectCast(provider, IPartitionReader).Field("DSDBM_CUSTOM_SEND_TO_WORKGROUP_MENU_LABEL").ValueString(1) = menuStringField.ValueString(lngRecordNr)

        Case uichwm_menuLabelId_t.UICHWM_SET_REPEATER_MENU_LABEL
          SetCustomMenuString(provider, menuStringField, customMenuDefinedField, lngRecordNr, uichwm_menuLabelId_t.UICHWM_SET_REPEATER_MENU_LABEL, "DSDBM_CUSTOM_REPEATER_TOGGLE_MENU_LABEL")
        Case uichwm_menuLabelId_t.UICHWM_WORKGROUPS_MENU_LABEL_WORKGROUP_SETUP
          If blnUseWorkgroupLabels Then
            SetCustomMenuString(provider, menuStringField, customMenuDefinedField, lngRecordNr, uichwm_menuLabelId_t.UICHWM_WORKGROUPS_MENU_LABEL_WORKGROUP_SETUP, "DSDBM_CUSTOM_WORKGROUPS_MENU_LABEL_WORKGROUP_SETUP")
          End If
        Case uichwm_menuLabelId_t.UICHWM_WORKGROUPS_MENU_LABEL_MY_WORKGROUPS
          If blnUseWorkgroupLabels Then
            SetCustomMenuString(provider, menuStringField, customMenuDefinedField, lngRecordNr, uichwm_menuLabelId_t.UICHWM_WORKGROUPS_MENU_LABEL_MY_WORKGROUPS, "DSDBM_CUSTOM_WORKGROUPS_MENU_LABEL_MY_WORKGROUPS")
          End If
      End Select
    Next

  End Sub

  ''' <summary>
  ''' Keeps one raw menu record and its custom label field in step. When the menu record still
  ''' shows the default text, the stored custom text is put back into it and the record is flagged
  ''' as customised. In either case the custom field is then set to the record's text. Exits
  ''' without change when the custom label item lacks the field.
  ''' </summary>
  Private Sub SetCustomMenuString(provider As Iprovider, menuStringField As IdbField, customMenuDefinedField As IdbField, currentMenuRecord As Integer, labelId As uichwm_menuLabelId_t, customStringFieldUiid As String)

    Dim customLabelStringItem As IdbItem = DirectCast(provider, IProviderReader(Of IdbPartition)).HeadPartition.Items(dsdbm_items_custom_label_strings)

    If Not customLabelStringItem.Fields.Exists(customStringFieldUiid) Then Exit Sub

    Dim customStringLabelField As IdbField = customLabelStringItem.Fields(customStringFieldUiid)

    'Determine whether the custom menu string is the same as the default - if so we should add a marker to this effect
    Dim defaultString As String = GetDefaultStringForLabelId(provider, labelId)

    If menuStringField.ValueString(currentMenuRecord) = defaultString Then
      customMenuDefinedField.ValueLong(currentMenuRecord) = DSDBM_CUSTOM_MENU_LABEL_DEFINED.dsdbm_custom_menu_label_is_defined
      ' Reads the custom field before it is overwritten below; swapping these two statements
      ' would lose the custom text.
      menuStringField.ValueString(currentMenuRecord) = customStringLabelField.ValueString(1)
    End If

    customStringLabelField.ValueString(1) = menuStringField.ValueString(currentMenuRecord)

  End Sub


  ''' <summary>
  ''' Rebuilds the conventional, MPT, popup and (when present) APCO views from the raw data after
  ''' a read. Shown branches are written first, one per entry point; then every raw record not yet
  ''' placed is added as a hidden item. lngEnabledStates is indexed by raw record minus one: 0
  ''' means not yet placed, -1 means handled or skipped, and any other value is the view record it
  ''' became.
  ''' </summary>
  Public Function OnPostRead(ByVal objTier As Itier) As Boolean

    Dim objMenu5 As IdbItem, objConvMenu As IdbItem, objMPTMenu As IdbItem, objPopupMenu As IdbItem
    Dim lngTempRec As Integer, lngIndex As Integer, lngMPTMenuItemTypeFromIndex As uichwm_menuActionId_t, objDestination As IdbItem
    Dim lngMenuCounter As Integer, lngVirtualIndex As Integer, lngMenuEntryPointMenuRecord As Integer
    Dim lngEnabledStates() As Integer
    Dim objApcoMenu As IdbItem
    Dim objPartition As IdbPartition = DirectCast(objTier.CurrentProvider, IProviderReader(Of IdbPartition)).HeadPartition

    With objPartition
      objConvMenu = .Items(1001)
      objMPTMenu = .Items(1002)
      objPopupMenu = .Items(1003)
      objMenu5 = .Items(DSDBM_ITEMS_HEAD.DSDBM_MENU_STRUCTURE)
      If .Items.Exists(1004) Then
        objApcoMenu = .Items(1004)
        ' objApcoMenu stays Nothing when the partition has no item 1004.
        objApcoMenu.EmptyItem(True)
      End If
    End With

    objConvMenu.EmptyItem(True)
    objMPTMenu.EmptyItem(True)
    objPopupMenu.EmptyItem(True)
    ' An empty raw table leaves all views empty.
    If objMenu5.RecordCount > 0 Then
      ReDim lngEnabledStates(objMenu5.RecordCount - 1)
      ' Raw record 1 is never copied into a view.
      lngEnabledStates(0) = -1

      'Determine whether initial Conv/MPT/Popup in the menu5 raw data shall be enabled
      With objPartition.Items(DSDBM_ITEMS_HEAD.DSDBM_MENU_ENTRY_POINTS)
        For lngMenuCounter = 1 To .RecordCount
          lngIndex = -1
          lngMPTMenuItemTypeFromIndex = CType(.Fields("DSDBM_MENU_ENTRY_POINT_ID").ValueLong(lngMenuCounter), uichwm_menuActionId_t)
          ' Conventional and APCO roots are looked up in entry point mode 1 and MPT in mode 2;
          ' popups use the mode stored on their own entry record.
          Select Case lngMPTMenuItemTypeFromIndex
            Case uichwm_menuActionId_t.UICHWM_CONV_PM_MENU_START_ID
              lngVirtualIndex = 1
              objDestination = objConvMenu
            Case uichwm_menuActionId_t.UICHWM_MPT_PM_MENU_START_ID
              lngVirtualIndex = 2
              objDestination = objMPTMenu
            Case uichwm_menuActionId_t.UICHWM_APCO_PM_MENU_START_ID
              lngVirtualIndex = 1
              objDestination = objApcoMenu
            Case Else
              lngVirtualIndex = .Fields("DSDBM_MENU_ENTRY_POINT_MODE").ValueLong(lngMenuCounter)
              objDestination = objPopupMenu
          End Select
          If lngVirtualIndex <> -1 Then
            lngIndex = .FindMatch(New String() {"DSDBM_MENU_ENTRY_POINT_MODE", "DSDBM_MENU_ENTRY_POINT_ID"}, New Object() {lngVirtualIndex, lngMPTMenuItemTypeFromIndex}, MatchType.mtFirst)
          End If
          If lngIndex > 0 Then
            ' Remembers the view record where this entry point's branch will start, the number
            ' the next appended record will have. IsMenuActionEnabled searches from here.
            .Fields("DSDBM_MENU_ENTRY_POINT_VIRTUAL").ValueLong(lngIndex) = objDestination.RecordCount + 1

            ' The entry point field holds the raw record minus one.
            lngMenuEntryPointMenuRecord = .Fields("DSDBM_MENU_ENTRY_POINT").ValueLong(lngIndex) + 1

            ' The entry point counts as shown only when it still points at a record with its own
            ' window id; otherwise the branch is left for AddHiddenMenuItems, which adds it
            ' hidden.
            If objMenu5.Fields("DSDBM_MENU_WINDOW_ID").ValueLong(lngMenuEntryPointMenuRecord) = lngMPTMenuItemTypeFromIndex Then
              .Fields("DSDBM_MENU_STRING").ValueString(lngIndex) = objMenu5.Fields("DSDBM_MENU_STRING").ValueString(lngMenuEntryPointMenuRecord)

              If .Fields.Exists("DSDBM_MENU_LABEL_ID") Then
                .Fields("DSDBM_MENU_LABEL_ID").ValueLong(lngIndex) = objMenu5.Fields("DSDBM_MENU_LABEL_ID").ValueLong(lngMenuEntryPointMenuRecord)
              End If
              If .Fields.Exists("DSDBM_CUSTOM_MENU_LABEL_DEFINED") And objMenu5.Fields.Exists("DSDBM_CUSTOM_MENU_LABEL_DEFINED") Then
                .Fields("DSDBM_CUSTOM_MENU_LABEL_DEFINED").ValueLong(lngIndex) = objMenu5.Fields("DSDBM_CUSTOM_MENU_LABEL_DEFINED").ValueLong(lngMenuEntryPointMenuRecord)
              End If

              lngEnabledStates(lngMenuEntryPointMenuRecord - 1) = -1

              ' Copying starts at the root's first child, so the root record itself does not
              ' appear in the view.
              lngMenuEntryPointMenuRecord = objMenu5.Fields("DSDBM_MENU_CHILD").ValueLong(lngMenuEntryPointMenuRecord) + 1
            Else
              ' For a hidden entry point only the label is taken, from the first raw record with
              ' that window id; nothing is written to the view here.
              lngTempRec = objMenu5.Fields("DSDBM_MENU_WINDOW_ID").FindLong(lngMPTMenuItemTypeFromIndex)
              .Fields("DSDBM_MENU_STRING").ValueString(lngIndex) = objMenu5.Fields("DSDBM_MENU_STRING").ValueString(lngTempRec)
              .Fields("DSDBM_MENU_LABEL_ID").ValueLong(lngIndex) = objMenu5.Fields("DSDBM_MENU_LABEL_ID").ValueLong(lngTempRec)
              If .Fields.Exists("DSDBM_CUSTOM_MENU_LABEL_DEFINED") And objMenu5.Fields.Exists("DSDBM_CUSTOM_MENU_LABEL_DEFINED") Then
                .Fields("DSDBM_CUSTOM_MENU_LABEL_DEFINED").ValueLong(lngIndex) = objMenu5.Fields("DSDBM_CUSTOM_MENU_LABEL_DEFINED").ValueLong(lngTempRec)
              End If
              lngMenuEntryPointMenuRecord = 0
            End If

            If lngMenuEntryPointMenuRecord <> 0 Then
              WriteEntriesToVirtualTable(lngEnabledStates, objMenu5, objDestination, lngMenuEntryPointMenuRecord)
            End If
          End If

        Next    'lngMenuCounter
      End With    'Find matches of Conv/MPT/Popup in the menu5 raw data

      ' AddHiddenMenuItems treats records 1 to entry point count + 1 as branch roots; with 4
      ' entry points that is records 1 to 5.
      AddHiddenMenuItems(objMenu5, objConvMenu, objMPTMenu, objPopupMenu, objApcoMenu, lngEnabledStates, objPartition.Items(DSDBM_ITEMS_HEAD.DSDBM_MENU_ENTRY_POINTS).RecordCount + 1)

    End If
  End Function

  ''' <summary>
  ''' Copies a shown raw sibling ring, and recursively each child ring, into a view as enabled
  ''' items, recording each placement in arrlngRecHandled. Raw links are read with +1; view links
  ''' are written as plain record numbers. Returns True when the walk came back to lngSrcStart,
  ''' False when it stopped on the record count limit.
  ''' </summary>
  Private Function WriteEntriesToVirtualTable(ByRef arrlngRecHandled() As Integer, ByVal objSrc As IdbItem, ByVal objDest As IdbItem, _
                                                 ByVal lngSrcStart As Integer, Optional ByVal lngDestParent As Integer = 0) As Boolean

    Dim lngRec As Integer, lngLast As Integer, lngFirst As Integer, lngDest As Integer, lngNewRec As Integer
    Dim lngNext As Integer, lngCount As Integer, lngCounter As Integer, lngChild As Integer

    lngDest = objDest.ItemID
    lngLast = -1
    lngRec = lngSrcStart
    lngCounter = 0
    lngCount = objSrc.RecordCount

    Do
      ' Records with a window id of 306 or higher are never copied into a view, but the walk
      ' still passes through them.
      If objSrc.Fields("DSDBM_MENU_WINDOW_ID").ValueLong(lngRec) < 306 Then
        ' Copy the details from menu to MenuTable.
        lngNewRec = objDest.AddRecord()

        arrlngRecHandled(lngRec - 1) = lngNewRec

        If lngLast = -1 Then
          If lngDestParent <> 0 Then
            ' The parent's child link must point at the first copied sibling, not at
            ' lngSrcStart, which may have been skipped.
            objDest.Fields(MapFieldName("DSDBM_MENU_CHILD", lngDest)).ValueLong(lngDestParent) = lngNewRec
          End If
          lngFirst = lngNewRec
        Else
          objDest.Fields(MapFieldName("DSDBM_MENU_NEXT", lngDest)).ValueLong(lngLast) = lngNewRec
          objDest.Fields(MapFieldName("DSDBM_MENU_PREVIOUS", lngDest)).ValueLong(lngNewRec) = lngLast
        End If
        CopyDetails(objSrc, objDest, lngRec, lngNewRec)
        objDest.Fields(MapFieldName("DSDBM_MENU_PARENT", lngDest)).ValueLong(lngNewRec) = lngDestParent
        objDest.Fields(MapFieldName("DSDBM_MENU_ENABLED", lngDest)).ValueLong(lngNewRec) = DSDBM_ENABLED.dsdbm_enabled_yes

        If objSrc.Fields("DSDBM_MENU_CHILD_COUNT").ValueLong(lngRec) <> 0 Then
          lngChild = objSrc.Fields("DSDBM_MENU_CHILD").ValueLong(lngRec) + 1
          ' Children are appended right after their parent and before the parent's next sibling,
          ' so each branch occupies consecutive view records.
          WriteEntriesToVirtualTable(arrlngRecHandled, objSrc, objDest, lngChild, lngNewRec)
        End If

        lngLast = lngNewRec
      End If
      ' The loop ends on returning to lngSrcStart or after RecordCount steps, which stops the
      ' walk on a raw ring that never closes.
      lngNext = objSrc.Fields("DSDBM_MENU_NEXT").ValueLong(lngRec) + 1
      lngRec = lngNext
      lngCounter = lngCounter + 1
    Loop Until lngNext = lngSrcStart Or lngCounter >= lngCount

    ' Closes the copied ring: the last item links forward to the first, and the first back to
    ' the last.
    objDest.Fields(MapFieldName("DSDBM_MENU_NEXT", lngDest)).ValueLong(lngLast) = lngFirst
    objDest.Fields(MapFieldName("DSDBM_MENU_PREVIOUS", lngDest)).ValueLong(lngFirst) = lngLast
    Return lngNext = lngSrcStart

  End Function

  ''' <summary>
  ''' Rebuilds the raw menu after an upgrade. It first remembers, for each raw record, its label
  ''' id path, whether it was shown, and any custom text. It then restores tables 4 and 5 and
  ''' applies the remembered states to the rebuilt records by path, and the custom texts by label
  ''' id.
  ''' </summary>
  Public Sub RebuildMenu(ByVal objProvider As Iprovider)

    Dim objMenu4 As IdbItem, objMenu5 As IdbItem
    Dim i As Integer, lngLabelIndex As Integer
    Dim lngEnabledStates() As Integer
    Dim blnFlattenConventionalMenu As Boolean, blnFlattenMPTMenu As Boolean, blnFlattenApcoMenu As Boolean
    Dim colMenuPaths As VString, colCustomStrings As VString, colMenuEntriesCorrected As VLong, colCustomLabelDefinedFlag As VLong
    Dim lngMenu4Index As Integer, lngMenu5Index As Integer, lngCountRecord As Integer

    Dim objPartition As IdbPartition

    objPartition = DirectCast(objProvider, IProviderReader(Of IdbPartition)).HeadPartition

    objMenu4 = objPartition.Items(4)    ' New menu entry points
    objMenu5 = objPartition.Items(5)      ' New menu

    'Initially, determine which Conv, MPT and APCO menus are enabled to determine where the base menu should be enabled
    With objMenu4
      ' A root whose entry point is 0 is flattened; such roots later get all their descendants
      ' enabled.
      For lngMenu4Index = 1 To .RecordCount
        If .Fields("DSDBM_MENU_ENTRY_POINT_ID").ValueLong(lngMenu4Index) = uichwm_menuActionId_t.UICHWM_CONV_PM_MENU_START_ID Then
          If .Fields("DSDBM_MENU_ENTRY_POINT").ValueLong(lngMenu4Index) = 0 Then
            blnFlattenConventionalMenu = True
          End If
        ElseIf .Fields("DSDBM_MENU_ENTRY_POINT_ID").ValueLong(lngMenu4Index) = uichwm_menuActionId_t.UICHWM_MPT_PM_MENU_START_ID Then
          If .Fields("DSDBM_MENU_ENTRY_POINT").ValueLong(lngMenu4Index) = 0 Then
            blnFlattenMPTMenu = True
          End If
        ElseIf .Fields("DSDBM_MENU_ENTRY_POINT_ID").ValueLong(lngMenu4Index) = uichwm_menuActionId_t.UICHWM_APCO_PM_MENU_START_ID Then
          If .Fields("DSDBM_MENU_ENTRY_POINT").ValueLong(lngMenu4Index) = 0 Then
            blnFlattenApcoMenu = True
          End If
        End If
      Next
    End With

    colMenuPaths = New VString
    colMenuEntriesCorrected = New VLong
    colCustomLabelDefinedFlag = New VLong
    colCustomStrings = New VString

    With objMenu5

      lngCountRecord = .RecordCount

      colMenuPaths.Capacity = lngCountRecord
      colMenuEntriesCorrected.Capacity = lngCountRecord
      colCustomLabelDefinedFlag.Capacity = lngCountRecord
      colCustomStrings.Capacity = lngCountRecord

      ' Record 1 is skipped here and below, so colMenuPaths(i) and colMenuEntriesCorrected(i)
      ' belong to old raw record i + 2.
      For lngMenu5Index = 2 To lngCountRecord

        'Store the path of the menu item
        colMenuPaths.Add(BacktrackPathMenuIDs(objPartition, lngMenu5Index))

        'Lookup whether menu item is enabled in menu5
        colMenuEntriesCorrected.Add(IsRawMenuItemEnabled(objMenu5, lngMenu5Index))

        'Existence of a custom label being defined will only be applicable for dbases with custom labels already defined.
        If .Fields.Exists("DSDBM_CUSTOM_MENU_LABEL_DEFINED") AndAlso .Fields("DSDBM_CUSTOM_MENU_LABEL_DEFINED").ValueLong(lngMenu5Index) = DSDBM_CUSTOM_MENU_LABEL_DEFINED.dsdbm_custom_menu_label_is_defined Then
          ' Custom texts are keyed by label id only; if several records with one label id were
          ' customised, the first one stored is applied to every record with that label id.
          colCustomLabelDefinedFlag.Add(.Fields("DSDBM_MENU_LABEL_ID").ValueLong(lngMenu5Index))
          colCustomStrings.Add(.Fields("DSDBM_MENU_STRING").ValueString(lngMenu5Index))
        End If

      Next
    End With

    ' Must run after the collection loop above, because the old tables are emptied here and the
    ' saved paths are the only link between old and new records.
    RestoreRawMenuItemsToDefaults(objMenu4, objMenu5)

    With objMenu5

      ' Unlike in OnPostRead, this array is indexed by record number itself, with 1 meaning
      ' shown and 0 hidden. A record whose path did not exist before stays 0.
      ReDim lngEnabledStates(.RecordCount)
      For lngMenu5Index = 1 To .RecordCount
        lngEnabledStates(lngMenu5Index) = 0
      Next
      For lngMenu5Index = 2 To .RecordCount
        'Lookup whether entry was enabled before running the upgrade.
        i = colMenuPaths.Find(BacktrackPathMenuIDs(objPartition, lngMenu5Index), CVSearchDirection.searchForward)
        ' Paths are built from label ids, so a record is matched even when the rebuilt table
        ' places it at another record number; with duplicate paths, the first saved state wins.
        If i > -1 Then
          lngEnabledStates(lngMenu5Index) = colMenuEntriesCorrected(i)
        End If

        'Reapply custom menu strings
        If .Fields.Exists("DSDBM_CUSTOM_MENU_LABEL_DEFINED") Then
          ' Look up if we stored a custom label for the menu item at hand.
          lngLabelIndex = colCustomLabelDefinedFlag.Find(.Fields("DSDBM_MENU_LABEL_ID").ValueLong(lngMenu5Index), CVSearchDirection.searchForward)
          If lngLabelIndex <> -1 Then
            .Fields("DSDBM_CUSTOM_MENU_LABEL_DEFINED").ValueLong(lngMenu5Index) = 1
            .Fields("DSDBM_MENU_STRING").ValueString(lngMenu5Index) = colCustomStrings(lngLabelIndex)
          End If
        End If
      Next
    End With

    With objMenu4
      For lngMenu4Index = 1 To .RecordCount
        If .Fields("DSDBM_MENU_ENTRY_POINT_ID").ValueLong(lngMenu4Index) = uichwm_menuActionId_t.UICHWM_CONV_PM_MENU_START_ID Then
          ' Entry point values in the rebuilt table are raw record minus one, hence the +1. A
          ' flattened root enables its whole branch, and a root that ends up at 0 becomes
          ' flattened.
          CorrectRawDataEnabledStates(objMenu5, lngEnabledStates, .Fields("DSDBM_MENU_ENTRY_POINT").ValueLong(lngMenu4Index) + 1, blnFlattenConventionalMenu)
          If lngEnabledStates(.Fields("DSDBM_MENU_ENTRY_POINT").ValueLong(lngMenu4Index) + 1) = 0 Then
            blnFlattenConventionalMenu = True
          End If
        ElseIf .Fields("DSDBM_MENU_ENTRY_POINT_ID").ValueLong(lngMenu4Index) = uichwm_menuActionId_t.UICHWM_MPT_PM_MENU_START_ID Then
          CorrectRawDataEnabledStates(objMenu5, lngEnabledStates, .Fields("DSDBM_MENU_ENTRY_POINT").ValueLong(lngMenu4Index) + 1, blnFlattenMPTMenu)
          If lngEnabledStates(.Fields("DSDBM_MENU_ENTRY_POINT").ValueLong(lngMenu4Index) + 1) = 0 Then
            blnFlattenMPTMenu = True
          End If
        ElseIf .Fields("DSDBM_MENU_ENTRY_POINT_ID").ValueLong(lngMenu4Index) = uichwm_menuActionId_t.UICHWM_APCO_PM_MENU_START_ID Then
          CorrectRawDataEnabledStates(objMenu5, lngEnabledStates, .Fields("DSDBM_MENU_ENTRY_POINT").ValueLong(lngMenu4Index) + 1, blnFlattenApcoMenu)
          If lngEnabledStates(.Fields("DSDBM_MENU_ENTRY_POINT").ValueLong(lngMenu4Index) + 1) = 0 Then
            blnFlattenApcoMenu = True
          End If
        End If
      Next

      For lngMenu4Index = 1 To .RecordCount
        If .Fields("DSDBM_MENU_ENTRY_POINT_ID").ValueLong(lngMenu4Index) = uichwm_menuActionId_t.UICHWM_CONV_PM_MENU_START_ID _
        Or .Fields("DSDBM_MENU_ENTRY_POINT_ID").ValueLong(lngMenu4Index) = uichwm_menuActionId_t.UICHWM_MPT_PM_MENU_START_ID _
        Or .Fields("DSDBM_MENU_ENTRY_POINT_ID").ValueLong(lngMenu4Index) = uichwm_menuActionId_t.UICHWM_APCO_PM_MENU_START_ID Then
          ' Relinking runs only after the loop above has settled all enabled states.
          RebuildMenuEntriesChildren(objMenu5, lngEnabledStates, .Fields("DSDBM_MENU_ENTRY_POINT").ValueLong(lngMenu4Index) + 1)
        End If
      Next

      For lngMenu4Index = 1 To .RecordCount
        If .Fields("DSDBM_MENU_ENTRY_POINT_ID").ValueLong(lngMenu4Index) = uichwm_menuActionId_t.UICHWM_CONV_PM_MENU_START_ID And blnFlattenConventionalMenu Then
          ' An entry point of 0 is what marks a root as flattened, both here and in
          ' IsNodeDisabled.
          .Fields("DSDBM_MENU_ENTRY_POINT").ValueLong(lngMenu4Index) = 0
        ElseIf .Fields("DSDBM_MENU_ENTRY_POINT_ID").ValueLong(lngMenu4Index) = uichwm_menuActionId_t.UICHWM_MPT_PM_MENU_START_ID And blnFlattenMPTMenu Then
          .Fields("DSDBM_MENU_ENTRY_POINT").ValueLong(lngMenu4Index) = 0
        ElseIf .Fields("DSDBM_MENU_ENTRY_POINT_ID").ValueLong(lngMenu4Index) = uichwm_menuActionId_t.UICHWM_APCO_PM_MENU_START_ID And blnFlattenApcoMenu Then
          .Fields("DSDBM_MENU_ENTRY_POINT").ValueLong(lngMenu4Index) = 0
        End If
      Next
    End With

  End Sub

  ' Case 107 APCO
  ' Case 46 MPT
  ' Case 14 Conv
  Public Function BacktrackPath(ByVal src As IdbPartition, ByVal current As Integer, Optional ByVal recursionCount As Integer = 1) As String

    ' Builds an upper-case path of menu texts from the root down to the given raw record, joined
    ' with underscores. At a depth of MENU_RECURSION_WATCHDOG, the upper part becomes empty, so
    ' a cyclic parent chain yields a path that starts with an underscore.
    Dim strTemp As String, lngTemp As Integer, objMenuItem5 As IdbItem

    BacktrackPath = String.Empty

    ' Added 30/1/2013 to cope with potential infinite recursion problem when encountering incorrectly configured menu structure.
    If recursionCount >= MENU_RECURSION_WATCHDOG Then
      Exit Function
    End If

    objMenuItem5 = src.Items(DSDBM_ITEMS_HEAD.DSDBM_MENU_STRUCTURE)

    'Find parent menu item
    lngTemp = objMenuItem5.Fields("DSDBM_MENU_PARENT").ValueLong(current)

    If lngTemp <> 0 Then
      ' Recurse call the function again for this parent
      strTemp = BacktrackPath(src, lngTemp + 1, recursionCount + 1)
      BacktrackPath = strTemp & "_" & UCase(objMenuItem5.Fields("DSDBM_MENU_STRING").ValueString(current))
    Else
      If objMenuItem5.Fields("DSDBM_MENU_STRING").ValueString(current) = "Main menu" Then
        Select Case objMenuItem5.Fields("DSDBM_MENU_WINDOW_ID").ValueLong(current)
          Case 104, 107
            BacktrackPath = "MAIN MENU"
          ' A root called Main menu is named by its window id instead of its text.
          Case Is < 30
            BacktrackPath = "CONVENTIONAL"
          Case Else
            BacktrackPath = "TRUNKED"
        End Select
      Else
        BacktrackPath = UCase(objMenuItem5.Fields("DSDBM_MENU_STRING").ValueString(current))
      End If
    End If

    objMenuItem5 = Nothing

  End Function

  ''' <summary>
  ''' Same walk as BacktrackPath, but using label ids, which stay the same when texts are edited
  ''' or reset. Example: label ids 3, 12 and 40 from root down give "3_12_40". RebuildMenu uses
  ''' these paths as keys.
  ''' </summary>
  Public Function BacktrackPathMenuIDs(ByVal src As IdbPartition, ByVal current As Integer, Optional ByVal recursionCount As Integer = 1) As String

    Dim lngTemp As Integer, objMenu5 As IdbItem

    BacktrackPathMenuIDs = String.Empty

    ' Added 30/1/2013 to cope with potential infinite recursion problem when encountering incorrectly configured menu structure.
    If recursionCount >= MENU_RECURSION_WATCHDOG Then
      Exit Function
    End If

    objMenu5 = src.Items(DSDBM_ITEMS_HEAD.DSDBM_MENU_STRUCTURE)

    'Find parent menu item
    lngTemp = objMenu5.Fields("DSDBM_MENU_PARENT").ValueLong(current)

    If lngTemp <> 0 Then
      ' Recurse call the function again for this parent
      BacktrackPathMenuIDs = BacktrackPathMenuIDs(src, lngTemp + 1, recursionCount + 1) & "_" & objMenu5.Fields("DSDBM_MENU_LABEL_ID").ValueLong(current)
    Else
      If objMenu5.Fields("DSDBM_MENU_LABEL_ID").ValueLong(current) = 1 Then
        BacktrackPathMenuIDs = "1"
      ElseIf objMenu5.Fields("DSDBM_MENU_LABEL_ID").ValueLong(current) = 3 Then
        BacktrackPathMenuIDs = "3"
      ElseIf objMenu5.Fields("DSDBM_MENU_LABEL_ID").ValueLong(current) = 143 Then
        BacktrackPathMenuIDs = "143"
      Else
        BacktrackPathMenuIDs = CStr(objMenu5.Fields("DSDBM_MENU_LABEL_ID").ValueLong(current))
      End If
    End If

    objMenu5 = Nothing

  End Function


  ''' <summary>
  ''' Switching an item off is always allowed; switching certain items on first asks the feature
  ''' that owns them.
  ''' </summary>
  Public Function ValidateMenuItemStateChange(tier As Itier, menuStructure As IdbItem, menuAction As uichwm_menuActionId_t, newStateEnabled As Boolean) As Boolean

    If newStateEnabled = False Then Return True

    Select Case menuAction
      Case CType(98, uichwm_menuActionId_t)
        ' The second argument is True when the MPT view (item 1002) is being edited.
        Dim recordNumber As Integer = gobjLocalTier.LoneWorker.GetRecordNumber(tier.CurrentProvider, menuStructure.ItemID = 1002)
        Return gobjLocalTier.LoneWorker.ValidateLoneWorkerIsSelectable(tier, recordNumber)
      Case uichwm_menuActionId_t.UICHWM_KEY_PRESS_TONE_MENU_1_0_
        Return gobjLocalTier.Tones.OnAssignKeypressToneMenu(tier.CurrentProvider, menuStructure, Me, tier.Messenger)
    End Select

    Return True

  End Function

  Public Overridable Sub MenuItemValidated(tier As Itier, uiid As String, recordNumber As Integer)

    Dim menuStructure As IdbItem = GetMenuStructureItem(tier.CurrentProvider, uiid)
    Dim window_id As uichwm_menuActionId_t

    Dim wintMenuWindowFieldId As String = GetMenuWindowFieldId(menuStructure)
    window_id = CType(menuStructure.Fields(wintMenuWindowFieldId).ValueLong(recordNumber), uichwm_menuActionId_t)
    MenuItemValidatedByWindowId(tier, window_id)
  End Sub

  Public Overridable Sub MenuItemValidatedByWindowId(tier As Itier, windowId As uichwm_menuActionId_t)

    ' These window ids tell the clock settings that a related menu item was enabled.
    Select Case windowId
      Case uichwm_menuActionId_t.UICHWM_SELECT_LW_MENU_START_LW1_0, uichwm_menuActionId_t.UICHWM_SELECT_LW_MENU_START_LW2_0, uichwm_menuActionId_t.UICHWM_SET_ROAM_LW_MODE, _
           uichwm_menuActionId_t.UICHWM_SELECT_ROAM_LW_1_0_, uichwm_menuActionId_t.UICHWM_SELECT_ROAM_LW_2_0_
        gobjLocalTier.Clock.OnFunctionKeyOrMenuItemEnabled(tier.CurrentProvider, tier.Messenger)
    End Select
  End Sub

  ''' <summary>
  ''' Second pass of OnPostRead: every raw record still at 0 in arrlngRecHandled is added hidden
  ''' to the view of its root. Records up to lngHeaderLength are roots whose whole child branch is
  ''' added; later records are placed one by one next to their siblings.
  ''' </summary>
  Private Sub AddHiddenMenuItems(ByVal objSrc As IdbItem, ByVal objDestConv As IdbItem, ByVal objDestMpt As IdbItem, _
                               ByVal objDestPopup As IdbItem, ByVal objDestApco As IdbItem, _
                               ByRef arrlngRecHandled() As Integer, ByVal lngHeaderLength As Integer)

    Dim lngRecordCounter As Integer, exprId As uichwm_menuActionId_t

    'Now do the second part of the read - looking through source
    For lngRecordCounter = 1 To UBound6(arrlngRecHandled) + 1
      ' arrlngRecHandled is zero-based, so record r is element r - 1. Records placed by the
      ' recursive calls are marked during this loop, so later iterations skip them.
      If arrlngRecHandled(lngRecordCounter - 1) = 0 Then
        If lngRecordCounter > lngHeaderLength Then
          ' Get the top level parent type
          exprId = RootActionId(objSrc, lngRecordCounter)
          Select Case exprId
            Case uichwm_menuActionId_t.UICHWM_CONV_PM_MENU_START_ID
              Call AddHiddenItem(objSrc, objDestConv, arrlngRecHandled, lngRecordCounter)
            Case uichwm_menuActionId_t.UICHWM_APCO_PM_MENU_START_ID
              Call AddHiddenItem(objSrc, objDestApco, arrlngRecHandled, lngRecordCounter)
            Case uichwm_menuActionId_t.UICHWM_MPT_PM_MENU_START_ID
              Call AddHiddenItem(objSrc, objDestMpt, arrlngRecHandled, lngRecordCounter)
            Case Else
              Call AddHiddenItem(objSrc, objDestPopup, arrlngRecHandled, lngRecordCounter)
          End Select

        Else
          Dim lngBranchChild As Integer
          ' Recurse through this branch converting to new menu
          lngBranchChild = objSrc.Fields("DSDBM_MENU_CHILD").ValueLong(lngRecordCounter) + 1
          exprId = CType(objSrc.Fields("DSDBM_MENU_WINDOW_ID").ValueLong(lngRecordCounter), uichwm_menuActionId_t)
          ' A root with any other window id is not added here.
          Select Case exprId
            Case uichwm_menuActionId_t.UICHWM_CONV_PM_MENU_START_ID
              Call AddHiddenBranch(objSrc, objDestConv, arrlngRecHandled, lngBranchChild, 0)
            Case uichwm_menuActionId_t.UICHWM_APCO_PM_MENU_START_ID
              Call AddHiddenBranch(objSrc, objDestApco, arrlngRecHandled, lngBranchChild, 0)
            Case uichwm_menuActionId_t.UICHWM_SHOW_PM_MENU_START_ID
              Call AddHiddenBranch(objSrc, objDestPopup, arrlngRecHandled, lngBranchChild, 0)
            Case uichwm_menuActionId_t.UICHWM_MPT_PM_MENU_START_ID
              Call AddHiddenBranch(objSrc, objDestMpt, arrlngRecHandled, lngBranchChild, 0)
          End Select
        End If
      End If

    Next

  End Sub
  'Utility function returning a uichwm_menuActionId_t
  Private Function RootActionId(ByVal objSrc As IdbItem, ByVal lngRec As Integer) As uichwm_menuActionId_t

    ' Climbs stored parent links from lngRec. It stops on the first record whose stored parent
    ' is 0, or on record 2 once a stored parent of 1 leads there, and returns that record's
    ' window id. The climb is bounded by the record count.
    Dim lngSrc As Integer, lngCount As Integer, lngParent As Integer, lngCounter As Integer

    lngSrc = lngRec
    lngCount = objSrc.RecordCount
    lngCounter = 0

    Do
      lngParent = objSrc.Fields("DSDBM_MENU_PARENT").ValueLong(lngSrc)
      If lngParent <> 0 Then lngSrc = lngParent + 1
      lngCounter = lngCounter + 1
    Loop Until lngParent < 2 Or lngCounter >= lngCount

    If lngSrc <> 0 Then
      RootActionId = CType(objSrc.Fields("DSDBM_MENU_WINDOW_ID").ValueLong(lngSrc), uichwm_menuActionId_t)
    End If

  End Function

  ''' <summary>
  ''' Adds one hidden raw record to a view next to the sibling it hangs off in raw data. When its
  ''' raw next link is set, it goes before the view record of that next sibling. Otherwise it goes
  ''' after the view record of its previous sibling, which is placed first if needed. With both
  ''' links 0 the record is skipped. Its children are added hidden as well.
  ''' </summary>
  Private Sub AddHiddenItem(ByVal objSrc As IdbItem, ByVal objDest As IdbItem, ByRef arrlngRecHandled() As Integer, ByVal lngSrcRec As Integer)

    Dim lngDest As Integer, lngDestNext As Integer
    Dim lngDestPrevious As Integer, lngNext As Integer, lngPrevious As Integer
    Dim lngParentCountTemp As Integer, lngChildTemp As Integer, lngDestParent As Integer
    Dim lngDestRec As Integer

    ' Same 306 limit as WriteEntriesToVirtualTable; such records are marked as handled without
    ' being copied.
    If objSrc.Fields("DSDBM_MENU_WINDOW_ID").ValueLong(lngSrcRec) >= 306 Then
      arrlngRecHandled(lngSrcRec - 1) = -1
      Exit Sub
    End If

    lngDest = objDest.ItemID

    ' If not already done, copy through the next/previous items to the new table.
    lngNext = objSrc.Fields("DSDBM_MENU_NEXT").ValueLong(lngSrcRec)
    lngPrevious = objSrc.Fields("DSDBM_MENU_PREVIOUS").ValueLong(lngSrcRec)
    lngDestParent = -1
    If lngNext = 0 And lngPrevious = 0 Then
      arrlngRecHandled(lngSrcRec - 1) = -1
      Exit Sub
    End If

    ' The new item is placed between the view record of its next sibling and that record's
    ' previous.
    If lngNext <> 0 Then
      ' Next isn't zero, use the next as the current item.
      lngNext = lngNext + 1
      lngDestNext = arrlngRecHandled(lngNext - 1)
      lngDestPrevious = objDest.Fields(MapFieldName("DSDBM_MENU_PREVIOUS", lngDest)).ValueLong(lngDestNext)
    Else
      ' Next is zero, use previous as the current item.
      lngPrevious = lngPrevious + 1
      lngDestPrevious = arrlngRecHandled(lngPrevious - 1)
      If lngDestPrevious = 0 Then
        ' Recurse call this function to add lngPrevious to the destination table
        AddHiddenItem(objSrc, objDest, arrlngRecHandled, lngPrevious)
        lngDestPrevious = arrlngRecHandled(lngPrevious - 1)
      End If

      lngDestNext = objDest.Fields(MapFieldName("DSDBM_MENU_NEXT", lngDest)).ValueLong(lngDestPrevious)
      lngNext = objSrc.Fields("DSDBM_MENU_NEXT").ValueLong(lngPrevious) + 1
    End If

    If lngDestParent = -1 Then
      If lngDestNext <> 0 Then
        lngDestParent = objDest.Fields(MapFieldName("DSDBM_MENU_PARENT", lngDest)).ValueLong(lngDestNext)
      ElseIf lngDestPrevious <> 0 Then
        lngDestParent = objDest.Fields(MapFieldName("DSDBM_MENU_PARENT", lngDest)).ValueLong(lngDestPrevious)
      End If
    End If

    ' Determine the next record to be added to, and insert a blank record at that position
    lngDestRec = objDest.AddRecord()
    ' Set destination table's pointer to this record to the newly created record in dest table.
    arrlngRecHandled(lngSrcRec - 1) = lngDestRec

    ' A hidden item that hangs before its next sibling becomes the parent's first child in the
    ' view.
    If (objSrc.Fields("DSDBM_MENU_NEXT").ValueLong(lngSrcRec) <> 0) AndAlso (lngDestParent > 0) Then
      objDest.Fields(MapFieldName("DSDBM_MENU_CHILD", lngDest)).ValueLong(lngDestParent) = lngDestRec
    End If

    If lngDestParent > 0 Then
      lngParentCountTemp = objDest.Fields(MapFieldName("DSDBM_MENU_CHILD_COUNT", lngDest)).ValueLong(lngDestParent)
      objDest.Fields(MapFieldName("DSDBM_MENU_CHILD_COUNT", lngDest)).ValueLong(lngDestParent) = lngParentCountTemp + 1
      objDest.Fields(MapFieldName("DSDBM_MENU_PARENT", lngDest)).ValueLong(lngDestRec) = lngDestParent
    End If

    ' Without a view parent, an item that precedes its sibling is moved into record 1 by
    ' SwapFirstRecord. Record 1's former contents, taken to be that sibling, move to lngDestRec,
    ' and both handled entries are updated to match.
    If (objSrc.Fields("DSDBM_MENU_NEXT").ValueLong(lngSrcRec) <> 0) And (lngDestParent <= 0) Then

      arrlngRecHandled(lngNext - 1) = lngDestRec
      arrlngRecHandled(lngSrcRec - 1) = 1

      lngDestRec = SwapFirstRecord(objSrc, objDest, lngDest, lngDestRec)
    Else
      objDest.Fields(MapFieldName("DSDBM_MENU_NEXT", lngDest)).ValueLong(lngDestPrevious) = lngDestRec
      objDest.Fields(MapFieldName("DSDBM_MENU_PREVIOUS", lngDest)).ValueLong(lngDestRec) = lngDestPrevious
      objDest.Fields(MapFieldName("DSDBM_MENU_PREVIOUS", lngDest)).ValueLong(lngDestNext) = lngDestRec
      objDest.Fields(MapFieldName("DSDBM_MENU_NEXT", lngDest)).ValueLong(lngDestRec) = lngDestNext
    End If

    ' Add menu item to current item, lngRec.
    Call CopyDetails(objSrc, objDest, lngSrcRec, lngDestRec)

    ' Items added here are always hidden in the view.
    objDest.Fields(MapFieldName("DSDBM_MENU_ENABLED", lngDest)).ValueLong(lngDestRec) = DSDBM_ENABLED.dsdbm_enabled_no

    lngChildTemp = objSrc.Fields("DSDBM_MENU_CHILD").ValueLong(lngSrcRec)

    ' If this record has a child, we need to recurse into that branch too.
    If lngChildTemp <> 0 Then
      AddHiddenBranch(objSrc, objDest, arrlngRecHandled, lngChildTemp + 1, lngDestRec)
    End If

  End Sub

  ''' <summary>
  ''' Copies a whole raw sibling ring and its descendants into a view as hidden items and closes
  ''' the copied ring. Raw links are read with +1, and the walk stops after RecordCount steps on a
  ''' ring that never closes.
  ''' </summary>
  Public Sub AddHiddenBranch(ByVal objSrc As IdbItem, ByVal objDest As IdbItem, ByRef arrlngRecHandled() As Integer, ByVal lngSrcStart As Integer, ByVal lngParent As Integer)

    Dim lngChild As Integer, lngRec As Integer, lngDest As Integer, lngLast As Integer, lngNewRec As Integer
    Dim lngFirst As Integer, lngNext As Integer, lngCount As Integer, lngCounter As Integer

    lngDest = objDest.ItemID

    lngLast = -1
    lngRec = lngSrcStart
    lngCount = objSrc.RecordCount
    lngCounter = 0

    Do
      If objSrc.Fields("DSDBM_MENU_WINDOW_ID").ValueLong(lngRec) < 306 Then

        ' Copy the details from menu to MenuTable.
        lngNewRec = objDest.AddRecord()

        arrlngRecHandled(lngRec - 1) = lngNewRec
        Call CopyDetails(objSrc, objDest, lngRec, lngNewRec)
        objDest.Fields(MapFieldName("DSDBM_MENU_PARENT", lngDest)).ValueLong(lngNewRec) = lngParent

        If lngLast = -1 Then
          lngFirst = lngNewRec
          If lngParent <> 0 Then
            objDest.Fields(MapFieldName("DSDBM_MENU_CHILD", lngDest)).ValueLong(lngParent) = lngNewRec
          End If
        Else
          objDest.Fields(MapFieldName("DSDBM_MENU_NEXT", lngDest)).ValueLong(lngLast) = lngNewRec
          objDest.Fields(MapFieldName("DSDBM_MENU_PREVIOUS", lngDest)).ValueLong(lngNewRec) = lngLast
        End If

        objDest.Fields(MapFieldName("DSDBM_MENU_ENABLED", lngDest)).ValueLong(lngNewRec) = DSDBM_ENABLED.dsdbm_enabled_no
        lngChild = objSrc.Fields("DSDBM_MENU_CHILD").ValueLong(lngRec)
        If lngChild <> 0 Then
          AddHiddenBranch(objSrc, objDest, arrlngRecHandled, lngChild + 1, lngNewRec)
        End If

        lngLast = lngNewRec
      End If

      lngNext = objSrc.Fields("DSDBM_MENU_NEXT").ValueLong(lngRec) + 1

      lngRec = lngNext
      lngCounter = lngCounter + 1
    Loop Until lngNext = lngSrcStart Or lngCounter >= lngCount

    objDest.Fields(MapFieldName("DSDBM_MENU_NEXT", lngDest)).ValueLong(lngLast) = lngFirst
    objDest.Fields(MapFieldName("DSDBM_MENU_PREVIOUS", lngDest)).ValueLong(lngFirst) = lngLast

  End Sub

  ' Convert a menu branch to a raw data table.
  ' IDB_tblList - Holds a menu branch from the raw data tables.
  ' OU_tblRaw - Holds the raw data branch.
  ' IDB_lngListStart - First record from the list to start reading from.
  Protected Sub WriteListToRaw(ByVal objSrc As IdbItem, ByVal objDest As IdbItem, ByVal lngSrcStart As Integer, _
                              Optional ByVal lngParent As Integer = -1)

    ' lngParent is a raw record number, or -1 for the top level. Shown items are linked into a
    ' closed ring and counted as the parent's children. A hidden item only gets a previous link
    ' to the record written just before it, and a leading hidden item is linked forward to the
    ' first shown one. Example: A hidden, B shown, C hidden, D shown gives A.next = B,
    ' C.previous = B, B and D in the ring, and a child count of 2. Branches under hidden items
    ' go through WriteDeadTree.
    Dim lngTemp As Integer, lngSrc As Integer, lngFirstDest As Integer
    Dim lngFirstNext As Integer, lngLastDest As Integer
    Dim lngCounter As Integer, lngLastNext As Integer, lngDestRec As Integer
    Dim lngSrcCount As Integer, lngSrcChild As Integer, lngSrcNumEntries As Integer

    lngSrc = objSrc.ItemID

    lngFirstNext = -1
    lngLastDest = -1
    lngFirstDest = -1
    lngLastNext = -1

    lngTemp = lngSrcStart
    lngSrcNumEntries = 0
    lngSrcCount = objSrc.RecordCount
    lngCounter = 0

    Do
      lngDestRec = objDest.AddRecordWithoutDefaults()

      If lngParent <> -1 Then
        ' Every link written to the raw table is a record number minus one.
        objDest.Fields("DSDBM_MENU_PARENT").ValueLong(lngDestRec) = lngParent - 1
      End If

      ' Locate the child.
      lngSrcChild = objSrc.Fields(MapFieldName("DSDBM_MENU_CHILD", lngSrc)).ValueLong(lngTemp)

      If objSrc.Fields(MapFieldName("DSDBM_MENU_ENABLED", lngSrc)).ValueLong(lngTemp) = DSDBM_ENABLED.dsdbm_enabled_yes Then
        ' This is enabled to determine the first and next items.
        lngSrcNumEntries = lngSrcNumEntries + 1
        If lngFirstDest = -1 Then
          lngFirstDest = lngDestRec
          If lngParent <> -1 Then
            objDest.Fields("DSDBM_MENU_CHILD").ValueLong(lngParent) = lngDestRec - 1
          End If
          If lngFirstNext <> -1 Then
            objDest.Fields("DSDBM_MENU_NEXT").ValueLong(lngFirstNext) = lngFirstDest - 1
          End If
        Else
          objDest.Fields("DSDBM_MENU_NEXT").ValueLong(lngLastNext) = lngDestRec - 1
          objDest.Fields("DSDBM_MENU_PREVIOUS").ValueLong(lngDestRec) = lngLastNext - 1
        End If
        ' Recurse into the child to add it's entries.
        If lngSrcChild <> 0 Then
          Call WriteListToRaw(objSrc, objDest, lngSrcChild, lngDestRec)
        End If
        lngLastNext = lngDestRec
      Else
        ' If this isn't enabled, determine the previous item.
        If lngLastDest <> -1 Then
          objDest.Fields("DSDBM_MENU_PREVIOUS").ValueLong(lngDestRec) = lngLastDest - 1
        End If
        If lngSrcChild <> 0 Then
          WriteDeadTree(objSrc, objDest, lngSrcChild, lngDestRec)
        End If
      End If
      If lngFirstNext = -1 Then lngFirstNext = lngDestRec

      lngLastDest = lngDestRec

      ' CopyDetails writes no link or child count fields into raw data, so running it after the
      ' links does not overwrite them.
      Call CopyDetails(objSrc, objDest, lngTemp, lngDestRec)
      ' View links are plain record numbers, so no +1 is needed here.
      lngTemp = objSrc.Fields(MapFieldName("DSDBM_MENU_NEXT", lngSrc)).ValueLong(lngTemp)
      lngCounter = lngCounter + 1
    Loop Until lngTemp = lngSrcStart Or lngCounter >= lngSrcCount
    ' Set the count of children.
    If lngParent <> -1 Then
      objDest.Fields("DSDBM_MENU_CHILD_COUNT").ValueLong(lngParent) = lngSrcNumEntries
    End If
    ' Point the last previous at the first next.
    If lngLastNext <> -1 Then
      objDest.Fields("DSDBM_MENU_PREVIOUS").ValueLong(lngFirstDest) = lngLastNext - 1
      objDest.Fields("DSDBM_MENU_NEXT").ValueLong(lngLastNext) = lngFirstDest - 1
    End If

  End Sub

  ' Convert a list to the raw tables for a dead branch.
  ' IDB_tblList -  Holds a menu branch from the List systems.
  ' OU_tblRaw - Holds the raw data version of the disabled branch
  ' IDB_lngDeadStart - Where to start in the list system.
  Protected Sub WriteDeadTree(ByVal objSrc As IdbItem, ByVal objDest As IdbItem, ByVal lngSrcStart As Integer, _
                              Optional ByVal lngParent As Integer = -1)

    ' Unlike WriteListToRaw, every item of a hidden branch joins the ring and is counted, since
    ' nothing shown links into the branch.
    Dim lngChild As Integer, lngSrc As Integer, lngDest As Integer
    Dim lngFirstNext As Integer, lngCount As Integer, lngRec As Integer
    Dim lngCounter As Integer, lngLastNext As Integer, lngSrcCount As Integer

    lngSrc = objSrc.ItemID

    lngLastNext = -1
    lngFirstNext = -1

    lngRec = lngSrcStart
    lngCount = 0
    lngSrcCount = objSrc.RecordCount
    lngCounter = 0

    Do
      lngCount = lngCount + 1
      lngDest = objDest.AddRecordWithoutDefaults()
      If lngFirstNext = -1 Then
        lngFirstNext = lngDest
        If lngParent <> -1 Then
          objDest.Fields("DSDBM_MENU_CHILD").ValueLong(lngParent) = lngDest - 1
        End If
      Else
        objDest.Fields("DSDBM_MENU_PREVIOUS").ValueLong(lngDest) = lngLastNext - 1
        objDest.Fields("DSDBM_MENU_NEXT").ValueLong(lngLastNext) = lngDest - 1
      End If
      Call CopyDetails(objSrc, objDest, lngRec, lngDest)
      If lngParent <> -1 Then
        objDest.Fields("DSDBM_MENU_PARENT").ValueLong(lngDest) = lngParent - 1
      End If
      ' Locate the child.
      lngChild = objSrc.Fields(MapFieldName("DSDBM_MENU_CHILD", lngSrc)).ValueLong(lngRec)
      If lngChild <> 0 Then
        WriteDeadTree(objSrc, objDest, lngChild, lngDest)
      End If

      lngLastNext = lngDest
      lngRec = objSrc.Fields(MapFieldName("DSDBM_MENU_NEXT", lngSrc)).ValueLong(lngRec)
      lngCounter = lngCounter + 1

    Loop Until lngRec = lngSrcStart Or lngCounter >= lngSrcCount

    If lngLastNext <> -1 Then
      objDest.Fields("DSDBM_MENU_PREVIOUS").ValueLong(lngFirstNext) = lngLastNext - 1
      objDest.Fields("DSDBM_MENU_NEXT").ValueLong(lngLastNext) = lngFirstNext - 1
    End If

    If lngParent <> -1 Then
      objDest.Fields("DSDBM_MENU_CHILD_COUNT").ValueLong(lngParent) = lngCount
    End If

  End Sub

  ' Find out how many entries are enabled.
  ' IDB_tblTable - Table of entries at this level of the menu.
  ' IDB_lngFirstSibling - First entry at this level.
  ' EnabledCount - Number of entries at this level that are enabled (Returns -1 if there is an error).
  Protected Function EnabledCount(ByVal objTable As IdbItem, ByVal lngFirstSibling As Integer) As Integer

    ' Works on view tables only: links are followed as plain record numbers.
    Dim objEnabled As IdbField, objNext As IdbField, lngSrc As Integer, lngResult As Integer
    Dim lngNext As Integer, lngRecords As Integer, lngWatchdog As Integer

    With objTable
      lngSrc = .ItemID
      objEnabled = .Fields(MapFieldName("DSDBM_MENU_ENABLED", lngSrc))
      objNext = .Fields(MapFieldName("DSDBM_MENU_NEXT", lngSrc))
    End With
    lngNext = lngFirstSibling
    lngResult = 0
    lngRecords = objEnabled.RecordCount
    lngWatchdog = 0

    'added watchdog to ensure we don't loop more than is possible, and also return error in case of a corrupt menu structure
    Do
      If objEnabled.ValueLong(lngNext) = DSDBM_ENABLED.dsdbm_enabled_yes Then
        lngResult = lngResult + 1
      End If
      lngNext = objNext.ValueLong(lngNext)
      If lngNext = 0 Then
        lngResult = -1
        Exit Do
      End If
      lngWatchdog = lngWatchdog + 1

    Loop Until (lngNext = lngFirstSibling) Or (lngWatchdog >= lngRecords)

    EnabledCount = lngResult

  End Function

  ' Add the new send to menu.
  ' tblEntryPoints - The entry points table.
  ' tblMenu - The menu table.
  Protected Sub AddSendToMenu(ByVal tblEntryPoints As IdbItem, ByVal tblMenu As IdbItem)

    ' Reuses the mode 2 entry point for UICHWM_DIRECT_PCMODE_PAGE_GROUP_ID or creates it, then
    ' appends a top-level group with three children. The group's own next and previous stay 0,
    ' so it belongs to no sibling ring, while its children form a ring of their own. All links
    ' are raw values, record minus one.
    Dim lngDummy As Integer, lngEntryPoint As Integer, lngItems() As Integer, lngRow As Integer

    With tblEntryPoints
      ' Find the entry point.
      lngEntryPoint = .FindMatch(New String() {"DSDBM_MENU_ENTRY_POINT_MODE", "DSDBM_MENU_ENTRY_POINT_ID"}, New Object() {2, uichwm_menuActionId_t.UICHWM_DIRECT_PCMODE_PAGE_GROUP_ID}, MatchType.mtFirst)

      ReDim lngItems(2)

      If lngEntryPoint = 0 Then
        ' Entry point doesn't exist, create it.
        lngEntryPoint = tblEntryPoints.AddRecordWithoutDefaults()
        tblEntryPoints.Fields("DSDBM_MENU_ENTRY_POINT_MODE").ValueLong(lngEntryPoint) = 2
        tblEntryPoints.Fields("DSDBM_MENU_ENTRY_POINT_ID").ValueLong(lngEntryPoint) = uichwm_menuActionId_t.UICHWM_DIRECT_PCMODE_PAGE_GROUP_ID
      End If

    End With

    lngRow = tblMenu.AddRecordWithoutDefaults()
    tblMenu.Fields("DSDBM_MENU_WINDOW_ID").ValueLong(lngRow) = uichwm_menuActionId_t.UICHWM_DIRECT_PCMODE_PAGE_GROUP_ID
    tblMenu.Fields("DSDBM_MENU_STRING").ValueString(lngRow) = "Send To"
    tblMenu.Fields("DSDBM_MENU_CHILD_COUNT").ValueLong(lngRow) = 3
    tblMenu.Fields("DSDBM_MENU_PARENT").ValueLong(lngRow) = 0
    tblMenu.Fields("DSDBM_MENU_NEXT").ValueLong(lngRow) = 0
    tblMenu.Fields("DSDBM_MENU_PREVIOUS").ValueLong(lngRow) = 0
    ' The entry point stores the group's record minus one.
    tblEntryPoints.Fields("DSDBM_MENU_ENTRY_POINT").ValueLong(lngEntryPoint) = lngRow - 1
    ' Add the children.

    lngItems(0) = tblMenu.AddRecordWithoutDefaults()
    lngItems(1) = tblMenu.AddRecordWithoutDefaults()
    lngItems(2) = tblMenu.AddRecordWithoutDefaults()
    ' Fill in the parent information.
    tblMenu.Fields("DSDBM_MENU_CHILD").ValueLong(lngRow) = lngItems(0) - 1
    With tblMenu.Fields("DSDBM_MENU_CHILD")
      For lngDummy = 0 To 2
        .ValueLong(lngItems(lngDummy)) = 0
      Next
    End With
    With tblMenu.Fields("DSDBM_MENU_CHILD_COUNT")
      For lngDummy = 0 To 2
        .ValueLong(lngItems(lngDummy)) = 0
      Next
    End With
    With tblMenu.Fields("DSDBM_MENU_PARENT")
      For lngDummy = 0 To 2
        .ValueLong(lngItems(lngDummy)) = lngRow - 1
      Next
    End With
    With tblMenu.Fields("DSDBM_MENU_NEXT")
      .ValueLong(lngItems(0)) = lngItems(1) - 1
      .ValueLong(lngItems(1)) = lngItems(2) - 1
      .ValueLong(lngItems(2)) = lngItems(0) - 1
    End With
    With tblMenu.Fields("DSDBM_MENU_PREVIOUS")
      .ValueLong(lngItems(0)) = lngItems(2) - 1
      .ValueLong(lngItems(1)) = lngItems(0) - 1
      .ValueLong(lngItems(2)) = lngItems(1) - 1
    End With
    With tblMenu.Fields("DSDBM_MENU_WINDOW_ID")
      .ValueLong(lngItems(0)) = uichwm_menuActionId_t.UICHWM_SLIDER_2_BOTTOM
      .ValueLong(lngItems(1)) = uichwm_menuActionId_t.UICHWM_DIRECT_PCMODE_COMMIT_PRESET
      .ValueLong(lngItems(2)) = uichwm_menuActionId_t.UICHWM_DIRECT_PCMODE_COMMIT_CHANNEL
    End With
    With tblMenu.Fields("DSDBM_MENU_STRING")
      .ValueString(lngItems(0)) = "Dispatcher call"
      .ValueString(lngItems(1)) = "Send to preset"
      .ValueString(lngItems(2)) = "Send to dialled"
    End With

  End Sub

  ' Find a Menu action item in the Menu tree.
  ' tblTree - Table to Search.
  ' Item - Item to find
  ' IDB_lngStart - Record to start from.
  ' Function - Found position or zero if not found.
  Protected Function FindMenuAction(ByVal tblTree As IdbItem, ByVal Item As uichwm_menuActionId_t, ByVal lngStart As Integer) As Integer
    ' Works on a view, so links are plain record numbers. The walk also stops on reaching record
    ' 1 and after RecordCount steps; 0 means not found.
    Dim blnFound As Boolean
    Dim lngChild As Integer, lngRec As Integer, lngResult As Integer
    Dim lngCount As Integer, lngCounter As Integer

    blnFound = False
    With tblTree
      lngRec = lngStart
      lngCount = .RecordCount
      lngCounter = 0

      Do
        blnFound = .Fields(MapFieldName("DSDBM_MENU_WINDOW_ID", tblTree.ItemID)).ValueLong(lngRec) = Item
        If blnFound Then
          lngResult = lngRec
        Else
          ' Check for a child.
          lngChild = .Fields(MapFieldName("DSDBM_MENU_CHILD", tblTree.ItemID)).ValueLong(lngRec)
          If lngChild <> 0 Then
            lngResult = FindMenuAction(tblTree, Item, lngChild)
            blnFound = lngResult <> 0
          End If
        End If

        lngRec = .Fields(MapFieldName("DSDBM_MENU_NEXT", tblTree.ItemID)).ValueLong(lngRec)
        lngCounter = lngCounter + 1
      Loop Until blnFound Or lngRec = lngStart Or lngRec = 1 Or lngCounter >= lngCount
    End With
    If Not blnFound Then
      lngResult = 0
      Return lngResult
    End If

    Return lngResult
  End Function

  Public Sub V16MenuCleanup(objTier As Itier, objProvider As Iprovider)

    Dim lngRec As Integer

    Dim objMenu4 As IdbItem, objMenu5 As IdbItem
    Dim objPartition As IdbPartition = DirectCast(objProvider, IProviderReader(Of IdbPartition)).HeadPartition

    objMenu4 = objPartition.Items(4)
    objMenu5 = objPartition.Items(5)

    '** V16
    'check that the menu item has been removed at the database upgrade if removed, add a Send To menu item
    ' Put a menu entry in for send to if it doesn't exist.
    lngRec = objMenu4.Fields("DSDBM_MENU_ENTRY_POINT_ID").FindLong(uichwm_menuActionId_t.UICHWM_DIRECT_PCMODE_PAGE_GROUP_ID, CVSearchDirection.searchReverse)

    ' Nothing is added when no entry point for the Send To group exists; only the last such
    ' entry point is checked.
    If lngRec > 0 Then
      lngRec = objMenu4.Fields("DSDBM_MENU_ENTRY_POINT").ValueLong(lngRec) + 1
      If objMenu5.Fields("DSDBM_MENU_WINDOW_ID").ValueLong(lngRec) <> uichwm_menuActionId_t.UICHWM_DIRECT_PCMODE_PAGE_GROUP_ID Then
        AddSendToMenu(objMenu4, objMenu5)
      End If
    End If

  End Sub
#End Region

#Region " Methods to disable an enabled menu item "
  ''' <summary>
  ''' Adds a child under a raw record and returns the new record. A shown child is inserted at the
  ''' end of the parent's ring, between the last and the first child, and is counted. A hidden one
  ''' hangs off the last child by its previous link only, with next 0, and is not counted. When
  ''' the parent had no children, the new item links its next to itself; if hidden, it is not made
  ''' the parent's child.
  ''' </summary>
  Protected Friend Overridable Function AppendChildEntry(ByVal tblTree As IdbItem, ByVal tblEntryPoints As IdbItem, _
                                                            ByVal lngParent As Integer, ByVal strLabel As String, _
                                                            ByVal menuId As uichwm_menuActionId_t, _
                                                            Optional ByVal blnEnabled As Boolean = True, _
                                                            Optional ByVal LabelId As uichwm_menuLabelId_t = CType(0, uichwm_menuLabelId_t), _
                                                            Optional ByVal blnCustomMenuLabelDefined As Boolean = False) As Integer


    Dim lngLast As Integer, lngFirst As Integer, lngNext As Integer, lngCount As Integer, lngNewItem As Integer

    'Sanity check: possible that the item is disabled when appending
    If blnEnabled = False Then blnEnabled = IsNodeDisabled(tblTree, tblEntryPoints, lngParent, 1)

    ' A stored child of 0 becomes 1 here, meaning the parent has no children yet.
    lngNext = tblTree.Fields("DSDBM_MENU_CHILD").ValueLong(lngParent) + 1
    lngCount = tblTree.Fields("DSDBM_MENU_CHILD_COUNT").ValueLong(lngParent)

    ' Create the new item.
    lngNewItem = tblTree.AddRecord()
    If lngNext = 1 Then
      lngFirst = lngNewItem ' If first item point to new item.
      lngLast = lngNewItem ' If first item point to new item.
    Else
      lngFirst = lngNext  ' First item is next item.
      lngLast = tblTree.Fields("DSDBM_MENU_PREVIOUS").ValueLong(lngNext) + 1
    End If


    ' Create the item.
    tblTree.Fields("DSDBM_MENU_WINDOW_ID").ValueLong(lngNewItem) = menuId
    If LabelId <> 0 Then
      tblTree.Fields("DSDBM_MENU_LABEL_ID").ValueLong(lngNewItem) = LabelId
    End If
    tblTree.Fields("DSDBM_MENU_CHILD_COUNT").ValueLong(lngNewItem) = 0
    tblTree.Fields("DSDBM_MENU_CHILD").ValueLong(lngNewItem) = 0
    tblTree.Fields("DSDBM_MENU_PARENT").ValueLong(lngNewItem) = lngParent - 1
    tblTree.Fields("DSDBM_MENU_STRING").ValueString(lngNewItem) = strLabel

    If tblTree.Fields.Exists("DSDBM_CUSTOM_MENU_LABEL_DEFINED") Then
      ' CShort(True) is -1 in Visual Basic, so the flag is stored as -1 or 0.
      tblTree.Fields("DSDBM_CUSTOM_MENU_LABEL_DEFINED").ValueLong(lngNewItem) = CShort(blnCustomMenuLabelDefined)
    End If

    'If the parent has no children yet the new item links to itself, even when disabled
    If blnEnabled Or lngNext = 1 Then
      tblTree.Fields("DSDBM_MENU_NEXT").ValueLong(lngNewItem) = lngFirst - 1

    Else
      tblTree.Fields("DSDBM_MENU_NEXT").ValueLong(lngNewItem) = 0
    End If

    If (lngNext <> 1 And blnEnabled = False) Or blnEnabled Then
      tblTree.Fields("DSDBM_MENU_PREVIOUS").ValueLong(lngNewItem) = lngLast - 1
    Else
      tblTree.Fields("DSDBM_MENU_PREVIOUS").ValueLong(lngNewItem) = 0
    End If

    If blnEnabled Then
      If lngNewItem <> lngFirst Then
        tblTree.Fields("DSDBM_MENU_NEXT").ValueLong(lngLast) = lngNewItem - 1
        tblTree.Fields("DSDBM_MENU_PREVIOUS").ValueLong(lngFirst) = lngNewItem - 1
      End If

      tblTree.Fields("DSDBM_MENU_CHILD_COUNT").ValueLong(lngParent) = lngCount + 1

      If lngNext <= 1 Then
        tblTree.Fields("DSDBM_MENU_CHILD").ValueLong(lngParent) = lngNewItem - 1
      End If

    End If

    Return lngNewItem

  End Function
  ''' <summary>
  ''' Inserts a new raw record as a sibling of lngBefore and returns it, or -1 when lngBefore has
  ''' neither link. lngFirst and lngLast end up as the records just before and just after the
  ''' insertion point in the shown ring. A hidden new record hangs off one of them by a single
  ''' link and is not counted.
  ''' </summary>
  Protected Function InsertSiblingEntry(ByVal tblTree As IdbItem, ByVal tblEntryPoints As IdbItem, _
                                         ByVal lngBefore As Integer, ByVal strLabel As String, _
                                         ByVal menuId As uichwm_menuActionId_t, _
                                         Optional ByVal blnEnabled As Boolean = True, _
                                         Optional ByVal labelId As uichwm_menuLabelId_t = CType(0, uichwm_menuLabelId_t), _
                                         Optional ByVal blnCustomMenuLabelDefined As Boolean = False) As Integer

    Dim lngNext As Integer, lngChild As Integer, lngLast As Integer, lngFirst As Integer, lngParent As Integer
    Dim lngKount As Integer, lngNewItem As Integer

    lngNext = tblTree.Fields("DSDBM_MENU_NEXT").ValueLong(lngBefore)
    lngLast = tblTree.Fields("DSDBM_MENU_PREVIOUS").ValueLong(lngBefore)

    InsertSiblingEntry = -1
    lngParent = tblTree.Fields("DSDBM_MENU_PARENT").ValueLong(lngBefore) + 1

    'Sanity check: it's possible that attempting to add a menu entry to a disabled node
    If blnEnabled = False Then blnEnabled = IsNodeDisabled(tblTree, tblEntryPoints, lngParent, 1)

    lngChild = tblTree.Fields("DSDBM_MENU_CHILD").ValueLong(lngParent) + 1

    Select Case True
      Case (lngLast = 0 And lngNext = 0)
        Exit Function
      ' lngBefore hangs forward off its next sibling, so the new record goes just before that
      ' sibling.
      Case lngLast = 0 And lngNext <> 0
        lngFirst = tblTree.Fields("DSDBM_MENU_PREVIOUS").ValueLong(lngNext + 1) + 1
        lngLast = lngNext + 1
      ' lngBefore hangs back off its previous sibling, so the new record goes just after that
      ' sibling.
      Case lngLast <> 0 And lngNext = 0
        lngFirst = lngLast + 1
        lngLast = tblTree.Fields("DSDBM_MENU_NEXT").ValueLong(lngLast + 1) + 1
      ' lngBefore is in the ring, so the new record goes just before it.
      Case Else
        lngFirst = tblTree.Fields("DSDBM_MENU_PREVIOUS").ValueLong(lngBefore) + 1
        lngLast = lngBefore
    End Select

    ' Create the item.
    lngNewItem = tblTree.AddRecord()
    tblTree.Fields("DSDBM_MENU_WINDOW_ID").ValueLong(lngNewItem) = menuId
    If labelId <> 0 Then
      tblTree.Fields("DSDBM_MENU_LABEL_ID").ValueLong(lngNewItem) = labelId
    End If
    tblTree.Fields("DSDBM_MENU_CHILD_COUNT").ValueLong(lngNewItem) = 0
    tblTree.Fields("DSDBM_MENU_CHILD").ValueLong(lngNewItem) = 0
    tblTree.Fields("DSDBM_MENU_PARENT").ValueLong(lngNewItem) = lngParent - 1
    tblTree.Fields("DSDBM_MENU_STRING").ValueString(lngNewItem) = strLabel

    If tblTree.Fields.Exists("DSDBM_CUSTOM_MENU_LABEL_DEFINED") Then
      tblTree.Fields("DSDBM_CUSTOM_MENU_LABEL_DEFINED").ValueLong(lngNewItem) = CShort(blnCustomMenuLabelDefined)
    End If

    ' Item is enabled or the previous item is enabled or is the only entry.
    If blnEnabled Then
      ' lngBefore, which hangs back off the insertion point, is re-hung onto the new record.
      If lngNext = 0 Then
        tblTree.Fields("DSDBM_MENU_PREVIOUS").ValueLong(lngBefore) = lngNewItem - 1
      End If

      ' this bit added under the 5.1.11 upgrade, when mpt data was included in the raw data menu tables.
      tblTree.Fields("DSDBM_MENU_NEXT").ValueLong(lngFirst) = lngNewItem - 1
      tblTree.Fields("DSDBM_MENU_PREVIOUS").ValueLong(lngLast) = lngNewItem - 1
      lngKount = tblTree.Fields("DSDBM_MENU_CHILD_COUNT").ValueLong(lngParent)
      tblTree.Fields("DSDBM_MENU_CHILD_COUNT").ValueLong(lngParent) = lngKount + 1
      tblTree.Fields("DSDBM_MENU_NEXT").ValueLong(lngNewItem) = lngLast - 1
      tblTree.Fields("DSDBM_MENU_PREVIOUS").ValueLong(lngNewItem) = lngFirst - 1
    Else
      ' A hidden record placed before the parent's first child hangs forward onto it; anywhere
      ' else it hangs back onto lngFirst.
      If lngLast = lngChild Then
        tblTree.Fields("DSDBM_MENU_NEXT").ValueLong(lngNewItem) = lngLast - 1
        tblTree.Fields("DSDBM_MENU_PREVIOUS").ValueLong(lngNewItem) = 0
      Else
        tblTree.Fields("DSDBM_MENU_NEXT").ValueLong(lngNewItem) = 0
        tblTree.Fields("DSDBM_MENU_PREVIOUS").ValueLong(lngNewItem) = lngFirst - 1
      End If
    End If

    Return lngNewItem

  End Function
#End Region

  Protected Function FindEnabledMenuIdInRaw(ByVal tblTree As IdbItem, ByVal menuId As uichwm_menuActionId_t, ByVal lngStart As Integer) As Integer

    ' Walks raw links with +1. A next link of 0 becomes record 1, which ends the walk, so only
    ' the shown ring and its shown descendants are searched; a match on lngStart itself is still
    ' returned.
    Dim lngChild As Integer, lngRec As Integer, lngResult As Integer
    Dim lngCount As Integer, lngCounter As Integer

    lngResult = 0

    With tblTree
      lngRec = lngStart
      lngCount = .RecordCount
      lngCounter = 0

      Do
        If .Fields("DSDBM_MENU_WINDOW_ID").ValueLong(lngRec) = menuId Then
          lngResult = lngRec
          Exit Do
        Else
          ' Check for a child.
          lngChild = .Fields("DSDBM_MENU_CHILD").ValueLong(lngRec)
          If lngChild <> 0 Then
            lngResult = FindEnabledMenuIdInRaw(tblTree, menuId, lngChild + 1)
            If lngResult <> 0 Then
              Exit Do
            End If
          End If
        End If

        lngRec = .Fields(MapFieldName("DSDBM_MENU_NEXT", tblTree.ItemID)).ValueLong(lngRec) + 1
        lngCounter = lngCounter + 1

      Loop Until lngRec = lngStart Or lngRec = 1 Or lngCounter >= lngCount
    End With

    Return lngResult
  End Function

#Region " Removing a menu item"
  ''' <summary>
  ''' Unlinks a raw record and blanks its window id and links; the record itself stays in the
  ''' table. Every other record's next or previous that pointed at it is redirected to its own
  ''' neighbours, which scans the whole table on each removal.
  ''' </summary>
  Public Sub RemoveMenuItem(ByVal tblMenu As IdbItem, ByVal lngRec As Integer)

    Dim lngSrc As Integer, lngParent As Integer, lngNext As Integer, lngPrevious As Integer, lngCount As Integer

    lngParent = tblMenu.Fields("DSDBM_MENU_PARENT").ValueLong(lngRec) + 1
    lngNext = tblMenu.Fields("DSDBM_MENU_NEXT").ValueLong(lngRec) + 1
    lngPrevious = tblMenu.Fields("DSDBM_MENU_PREVIOUS").ValueLong(lngRec) + 1

    ' Re-link the item pointed to by lngRec.
    If (lngPrevious <> 1) And (lngNext <> 1) And (lngParent <> 1) Then
      ' Only unlink if not first item
      lngCount = tblMenu.Fields("DSDBM_MENU_CHILD_COUNT").ValueLong(lngParent)
      ' The child count only drops for a record linked both ways under a parent other than
      ' record 1.
      tblMenu.Fields("DSDBM_MENU_CHILD_COUNT").ValueLong(lngParent) = lngCount - 1
      If tblMenu.Fields("DSDBM_MENU_CHILD").ValueLong(lngParent) = lngRec - 1 Then
        ' If the removed record was the first child, the parent's child link moves to its next
        ' sibling, or to 0 when it was the only one.
        If lngCount > 1 Then
          tblMenu.Fields("DSDBM_MENU_CHILD").ValueLong(lngParent) = lngNext - 1
        Else 'member cannot have any attached menu entries, so we must remove the child link
          tblMenu.Fields("DSDBM_MENU_CHILD").ValueLong(lngParent) = 0
        End If
      End If
    End If

    ' Set the value of the item pointed to as zero
    If lngRec <> 1 Then
      For lngSrc = 1 To tblMenu.RecordCount
        If lngSrc <> lngRec Then
          If tblMenu.Fields("DSDBM_MENU_PREVIOUS").ValueLong(lngSrc) + 1 = lngRec Then
            tblMenu.Fields("DSDBM_MENU_PREVIOUS").ValueLong(lngSrc) = lngPrevious - 1
          End If
          If tblMenu.Fields("DSDBM_MENU_NEXT").ValueLong(lngSrc) + 1 = lngRec Then
            tblMenu.Fields("DSDBM_MENU_NEXT").ValueLong(lngSrc) = lngNext - 1
          End If
        End If
      Next
    End If

    ' and remove the menu item
    tblMenu.Fields("DSDBM_MENU_WINDOW_ID").ValueLong(lngRec) = 0
    tblMenu.Fields("DSDBM_MENU_PARENT").ValueLong(lngRec) = 0
    tblMenu.Fields("DSDBM_MENU_NEXT").ValueLong(lngRec) = 0
    tblMenu.Fields("DSDBM_MENU_PREVIOUS").ValueLong(lngRec) = 0
  End Sub
#End Region

#Region " Enabling/Disabling a menu item "
  ''' <summary>
  ''' Returns the first raw record with this window id that has lngAncestor somewhere above it, or
  ''' 0. Each candidate climbs parent links until it meets lngAncestor or reaches record 1.
  ''' </summary>
  Public Overridable Function FindDescendantMenuId(ByVal tblTree As IdbItem, ByVal menuId As uichwm_menuActionId_t, _
                                          ByVal lngAncestor As Integer) As Integer

    Dim lngSearch As Integer  ' Index to search table result
    Dim _Res() As Integer     ' Result of search which can be 1 entry matching or many group entry matching
    Dim lngParent As Integer  ' Index to parent of Window in raw data
    Dim lngResult As Integer  ' Returned result


    Dim lngWindow As Integer

    lngResult = 0

    ' Try to find the record for the window id
    If tblTree.Fields("DSDBM_MENU_WINDOW_ID").FindMatchesLong(menuId, _Res) Then

      ' Found at least one matching window found
      ' Loop and check that each window item does not have the same ancestor.
      For lngSearch = LBound6(_Res) To UBound6(_Res)

        ' Reset the parent to zero
        lngParent = 0

        ' Set window to search window
        lngWindow = _Res(lngSearch)

        ' Loop while finding the entries parent until
        Do
          ' lngParent is set to the parent of the current lngWindow record
          lngParent = tblTree.Fields("DSDBM_MENU_PARENT").ValueLong(lngWindow) + 1

          If lngParent = lngAncestor Then
            lngResult = _Res(lngSearch)
            Exit Do
          End If

          lngWindow = lngParent

        Loop Until lngParent = 1

        If lngResult <> 0 Then
          Exit For
        End If
      Next

    End If

    Return lngResult
  End Function

  ''' <summary>
  ''' Treats a raw record as hidden when it or any ancestor has a zero next or previous link, or
  ''' when the entry point of its root is 0. Records up to entry point count + 1 are taken as
  ''' roots. If no entry point matches the root's window id, the function returns False.
  ''' lngWatchdog counts the depth, and reaching MENU_RECURSION_WATCHDOG counts as hidden.
  ''' </summary>
  Friend Overridable Function IsNodeDisabled(ByVal tblTree As IdbItem, _
                                             ByVal tblMenuEntryPoints As IdbItem, _
                                             ByVal lngRecord As Integer, _
                                             ByVal lngWatchdog As Integer) As Boolean

    Dim lngParent As Integer, lngItemId As Integer, blnResult As Boolean
    Dim lngNextEntryRecord As Integer

    If lngRecord = 0 Then
      'Sanity check
      Return True

    ElseIf lngWatchdog >= MENU_RECURSION_WATCHDOG Then
      'assume disabled
      Return True

    ElseIf tblTree.Fields("DSDBM_MENU_PREVIOUS").ValueLong(lngRecord) = 0 Or _
    tblTree.Fields("DSDBM_MENU_NEXT").ValueLong(lngRecord) = 0 Then
      Return True
    Else
      'Get the parent to this node
      lngParent = tblTree.Fields("DSDBM_MENU_PARENT").ValueLong(lngRecord) + 1
      If lngParent > tblMenuEntryPoints.RecordCount + 1 Then
        'The parent is not an entry point, so check the parent node
        Return IsNodeDisabled(tblTree, tblMenuEntryPoints, lngParent, lngWatchdog + 1)
      End If

      'Get the item id to the parent node
      lngItemId = tblTree.Fields("DSDBM_MENU_WINDOW_ID").ValueLong(lngParent)

      'Look at the tblMenu Entry Points to see which range of menu items need disabling
      lngNextEntryRecord = tblMenuEntryPoints.Fields("DSDBM_MENU_ENTRY_POINT_ID").FindLong(lngItemId)
      If lngNextEntryRecord > 0 Then
        ' Entry point is the first in menu5 that entry is pointing at
        blnResult = tblMenuEntryPoints.Fields("DSDBM_MENU_ENTRY_POINT").ValueLong(lngNextEntryRecord) = 0
        Return blnResult
      End If
    End If
  End Function

#End Region

#Region " Strip Menu "
  ''' <summary>
  ''' Settles alngEnabledStates (indexed by record number, 1 shown, 0 hidden) bottom-up for the
  ''' branch under lngCurrentEntry. With blnEnableAllNodes, every descendant becomes 1. Otherwise,
  ''' a level where no child is 1 has all its children set to 1 and the parent set to 0 instead. A
  ''' level with at least one child at 1 is left unchanged.
  ''' </summary>
  Protected Sub CorrectRawDataEnabledStates(ByVal itmMenu5 As IdbItem, ByRef alngEnabledStates() As Integer, ByVal lngCurrentEntry As Integer, Optional ByVal blnEnableAllNodes As Boolean = False)

    Dim lngMatchingMenuEntries() As Integer, i As Integer

    ' Children are found by their stored parent, which is the parent record minus one.
    If itmMenu5.Fields("DSDBM_MENU_PARENT").FindMatchesLong(lngCurrentEntry - 1, lngMatchingMenuEntries) Then
      For i = 0 To UBound6(lngMatchingMenuEntries)
        CorrectRawDataEnabledStates(itmMenu5, alngEnabledStates, lngMatchingMenuEntries(i), blnEnableAllNodes)
      Next i

      If blnEnableAllNodes Then
        For i = 0 To UBound6(lngMatchingMenuEntries)
          alngEnabledStates(lngMatchingMenuEntries(i)) = 1
        Next 'i
      Else
        For i = 0 To UBound6(lngMatchingMenuEntries)
          If alngEnabledStates(lngMatchingMenuEntries(i)) = 1 Then
            'at least one child is enabled, therefore no action on its parent
            Exit Sub
          End If
        Next

        For i = 0 To UBound6(lngMatchingMenuEntries)
          alngEnabledStates(lngMatchingMenuEntries(i)) = 1
        Next 'i
        alngEnabledStates(lngCurrentEntry) = 0
      End If
    End If

  End Sub

  ''' <summary>
  ''' Relinks the children of a raw record after CorrectRawDataEnabledStates. Children at 1 form
  ''' the ring; children at 0 are cut out of it and keep a single link. The parent's child count
  ''' ends up as the number left in the ring. Hidden children still hanging off their neighbours
  ''' are first spliced back into the ring so that the walk below can reach them.
  ''' </summary>
  Protected Sub RebuildMenuEntriesChildren(ByVal itmMenu5 As IdbItem, ByVal alngEnabledStates() As Integer, ByVal lngParentMenuEntry As Integer)

    Dim lngMatchingMenuEntries() As Integer, lngMenuEntryCount As Integer, lngMenuEntry As Integer, i As Integer, lngCounter As Integer
    Dim fldNext As IdbField, fldPrevious As IdbField, fldChild As IdbField, fldChildCount As IdbField, fldParent As IdbField

    With itmMenu5
      fldNext = .Fields("DSDBM_MENU_NEXT")
      fldPrevious = .Fields("DSDBM_MENU_PREVIOUS")
      fldChild = .Fields("DSDBM_MENU_CHILD")
      fldChildCount = .Fields("DSDBM_MENU_CHILD_COUNT")
      fldParent = .Fields("DSDBM_MENU_PARENT")

      If fldParent.FindMatchesLong(lngParentMenuEntry - 1, lngMatchingMenuEntries) Then
        ' We've found entries.
        lngMenuEntryCount = UBound6(lngMatchingMenuEntries) + 1
        lngMenuEntry = fldChild.ValueLong(lngParentMenuEntry) + 1
        ' A hidden child hanging forward onto the first child becomes the new first child and is
        ' spliced in ahead of it.
        i = DisabledMenuEntryPointingIntoCurrentMenuEntry(itmMenu5, lngMenuEntry, False)
        If i <> 0 Then
          lngMenuEntry = i
          fldChild.ValueLong(lngParentMenuEntry) = lngMenuEntry - 1
          fldPrevious.ValueLong(lngMenuEntry) = fldPrevious.ValueLong(fldNext.ValueLong(lngMenuEntry) + 1)
          fldNext.ValueLong(fldPrevious.ValueLong(lngMenuEntry) + 1) = lngMenuEntry - 1
          fldPrevious.ValueLong(fldNext.ValueLong(lngMenuEntry) + 1) = lngMenuEntry - 1
        End If

        For lngCounter = 1 To lngMenuEntryCount
          'There are children disabled but they contain others that are enabled. We need to rebuild the children's relations for this disabled node.
          'The problem is that the map of enabled and disabled is created in CorrectRawDataEnabledStates which assigns a 0 to those who are disabled.
          'When reconnecting the node, the children are assigned to the grandfather but the childs count is not readjusted.
          'Here we are changing the counter of childs as we are changing the status from enabled to disabled and creating the relations.
          If fldChildCount.ValueLong(lngMenuEntry) > 0 Then
            RebuildMenuEntriesChildren(itmMenu5, alngEnabledStates, lngMenuEntry)
          End If
          ' A hidden child hanging back off this entry is spliced in right after it.
          i = DisabledMenuEntryPointingIntoCurrentMenuEntry(itmMenu5, lngMenuEntry, True)
          If i <> 0 Then
            fldNext.ValueLong(i) = fldNext.ValueLong(lngMenuEntry)
            fldPrevious.ValueLong(fldNext.ValueLong(i) + 1) = i - 1
            fldNext.ValueLong(lngMenuEntry) = i - 1
          End If
          lngMenuEntry = fldNext.ValueLong(lngMenuEntry) + 1
        Next

        ' Starts from the number of records with this parent; each entry at 0 cut out below
        ' lowers it by one.
        fldChildCount.ValueLong(lngParentMenuEntry) = lngMenuEntryCount
        i = fldChild.ValueLong(lngParentMenuEntry) + 1
        lngMenuEntry = fldNext.ValueLong(i) + 1

        For lngCounter = 1 To lngMenuEntryCount - 1
          If alngEnabledStates(lngMenuEntry) = 1 Then
            fldPrevious.ValueLong(lngMenuEntry) = i - 1
            i = lngMenuEntry
            lngMenuEntry = fldNext.ValueLong(lngMenuEntry) + 1
          Else
            fldNext.ValueLong(i) = fldNext.ValueLong(lngMenuEntry)
            fldNext.ValueLong(lngMenuEntry) = 0
            fldChildCount.ValueLong(lngParentMenuEntry) -= 1
            lngMenuEntry = fldNext.ValueLong(i) + 1
          End If
        Next
        fldPrevious.ValueLong(lngMenuEntry) = i - 1

        ' The first child is handled last because the walk above starts from its next sibling.
        ' When it is at 0, the parent's child link moves on and it is cut out, keeping only its
        ' next link.
        If alngEnabledStates(fldChild.ValueLong(lngParentMenuEntry) + 1) = 0 Then
          fldChild.ValueLong(lngParentMenuEntry) = fldNext.ValueLong(lngMenuEntry)
          fldChildCount.ValueLong(lngParentMenuEntry) -= 1
          fldNext.ValueLong(i) = fldNext.ValueLong(lngMenuEntry)
          fldPrevious.ValueLong(fldNext.ValueLong(lngMenuEntry) + 1) = i - 1
          fldPrevious.ValueLong(lngMenuEntry) = 0
        End If
      End If        'FindMatchesLong(lngParentMenuEntry - 1, lngMatchingMenuEntries)

    End With        'itmMenu5

  End Sub

  ''' <summary>
  ''' Returns a raw record whose previous link (or next link, when blnPreviousPointingIn is False)
  ''' points at lngMenuEntry while its other link is 0, that is, a hidden sibling hanging off it.
  ''' Returns 0 when there is none; only the first such record is returned.
  ''' </summary>
  Protected Function DisabledMenuEntryPointingIntoCurrentMenuEntry(ByVal itmMenu5 As IdbItem, ByVal lngMenuEntry As Integer, ByVal blnPreviousPointingIn As Boolean) As Integer

    Dim lngMatchingMenuEntries() As Integer, i As Integer

    If blnPreviousPointingIn Then
      If itmMenu5.Fields("DSDBM_MENU_PREVIOUS").FindMatchesLong(lngMenuEntry - 1, lngMatchingMenuEntries) Then
        For i = 0 To UBound6(lngMatchingMenuEntries)
          If itmMenu5.Fields("DSDBM_MENU_NEXT").ValueLong(lngMatchingMenuEntries(i)) = 0 Then
            Return lngMatchingMenuEntries(i)
          End If
        Next
      End If
    Else
      If itmMenu5.Fields("DSDBM_MENU_NEXT").FindMatchesLong(lngMenuEntry - 1, lngMatchingMenuEntries) Then
        For i = 0 To UBound6(lngMatchingMenuEntries)
          If itmMenu5.Fields("DSDBM_MENU_PREVIOUS").ValueLong(lngMatchingMenuEntries(i)) = 0 Then
            Return lngMatchingMenuEntries(i)
          End If
        Next
      End If
    End If

    Return 0

  End Function
#End Region

#Region " Menu Strings "

  Public Overridable Sub CopyAllCustomMenuTitles(provider As Iprovider)
    Call CopyMenuStringToMenuTitle(provider, uichwm_menuLabelId_t.UICHWM_ZONES_SCAN_CHANNELS_MENU_LABEL, uichwm_menuTitleStringId_t.UICHWM_CUSTOM_MENU_ZONES_SCAN_CHANNELS)
    Call CopyMenuStringToMenuTitle(provider, uichwm_menuLabelId_t.UICHWM_CHANGE_ZONE_MENU_LABEL, uichwm_menuTitleStringId_t.UICHWM_CUSTOM_MENU_CHANGE_ZONE_TITLE)
  End Sub

  ''' <summary>
  ''' Copies the text of the first raw record with this label id into the custom title list. Title
  ''' ids are zero-based, so title n is record n + 1. Nothing is written when no record has the
  ''' label id.
  ''' </summary>
  Private Sub CopyMenuStringToMenuTitle(ByVal provider As Iprovider, ByVal enmMenuLabelId As uichwm_menuLabelId_t, ByVal enmMenuTitleString As uichwm_menuTitleStringId_t)

    Dim lngRec As Integer
    Dim objSettings As IdbPartition = DirectCast(provider, IProviderReader(Of IdbPartition)).HeadPartition
    With objSettings.Items(DSDBM_ITEMS_HEAD.DSDBM_MENU_STRUCTURE)
      For lngRec = 1 To .RecordCount
        If .Fields("DSDBM_MENU_LABEL_ID").ValueLong(lngRec) = enmMenuLabelId Then
          objSettings.Items(DSDBM_ITEMS_HEAD.DSDBM_MENU_TITLE_STRINGS).Fields("DSDBM_MENU_TITLE_STRINGS_STRING").ValueString(enmMenuTitleString + 1) = .Fields("DSDBM_MENU_STRING").ValueString(lngRec)
          Exit For
        End If
      Next
    End With
  End Sub

#End Region

#Region " Custom Menu Label "

  ''' <summary>
  ''' Empties the entry point and raw menu tables and re-adds MinRecords records to each with
  ''' AddRecord. Callers must read anything they need from these tables before calling.
  ''' </summary>
  Protected Sub RestoreRawMenuItemsToDefaults(ByVal itmMenuItem4 As IdbItem, ByVal itmMenuItem5 As IdbItem)

    Dim lngCounter As Integer

    itmMenuItem4.EmptyItem(False)

    For lngCounter = 1 To itmMenuItem4.MinRecords
      itmMenuItem4.AddRecord()
    Next

    itmMenuItem5.EmptyItem(False)

    For lngCounter = 1 To itmMenuItem5.MinRecords
      itmMenuItem5.AddRecord()
    Next

  End Sub

  ''' <summary>
  ''' Returns 1 when the record and every ancestor below the top level have both links set, and 0
  ''' otherwise. A top-level record (stored parent 0) counts as shown whatever its links; a chain
  ''' deeper than MENU_RECURSION_WATCHDOG counts as hidden.
  ''' </summary>
  Protected Function IsRawMenuItemEnabled(ByVal itmMenuItem5 As IdbItem, ByVal lngRecordNr As Integer) As Integer

    Dim lngParentEntry As Integer, lngCount As Integer

    lngParentEntry = lngRecordNr
    With itmMenuItem5
      'gets the menu hierarchy
      Do While .Fields("DSDBM_MENU_PARENT").ValueLong(lngParentEntry) <> 0
        lngCount = lngCount + 1
        If lngCount > MENU_RECURSION_WATCHDOG Then
          Return 0
        End If

        'check next and previous are not broken links
        If .Fields("DSDBM_MENU_PREVIOUS").ValueLong(lngParentEntry) = 0 Or .Fields("DSDBM_MENU_NEXT").ValueLong(lngParentEntry) = 0 Then
          Return 0
        End If

        lngParentEntry = .Fields("DSDBM_MENU_PARENT").ValueLong(lngParentEntry) + 1
      Loop
    End With

    Return 1

  End Function

  Public Overridable Overloads Function IsMenuItemEnabledInRaw(provider As Iprovider, menuId As uichwm_menuActionId_t) As Boolean
    Return IsMenuItemEnabledInRaw(provider, "DSDBM_MENU_WINDOW_ID", menuId)
  End Function

  Public Overridable Overloads Function IsMenuItemEnabledInRaw(provider As Iprovider, menuId As uichwm_menuLabelId_t) As Boolean
    Return IsMenuItemEnabledInRaw(provider, "DSDBM_MENU_LABEL_ID", menuId)
  End Function

  ''' <summary>
  ''' Only the first raw record carrying the id is checked; the result is False when no record
  ''' carries it.
  ''' </summary>
  Private Overloads Function IsMenuItemEnabledInRaw(provider As Iprovider, uiid As String, id As Integer) As Boolean

    Dim menuStructure As IdbItem = CType(provider, IProviderReader(Of IdbPartition)).HeadPartition.Items(DSDBM_ITEMS_HEAD.DSDBM_MENU_STRUCTURE)

    Dim windowIds As Integer() = menuStructure.Fields(uiid).FindMatchesLong(id)

    If windowIds.Length = 0 Then
      Return False
    End If

    Return IsRawMenuItemEnabled(menuStructure, windowIds(0)) = 1

  End Function

  ''' <summary>
  ''' Works on a view: sets the state on the first record with this window id and its whole
  ''' subtree, then recomputes every ancestor.
  ''' </summary>
  Public Overridable Sub SetMenuItemState(provider As Iprovider, menuId As Integer, state As dsdbm_enable_t, itemId As DSDBM_ITEMS_HEAD)

    Dim objMenuStructureItem As IdbItem = CType(provider, IProviderReader(Of IdbPartition)).HeadPartition.Items(itemId)

    ' Find node
    Dim nodes As Integer()
    objMenuStructureItem.FindMatchesLong(MapFieldName("DSDBM_MENU_WINDOW_ID", itemId), menuId, nodes)

    Dim nodeId As Integer = nodes(0)

    ' Change node state
    RecursiveStateChange(objMenuStructureItem, nodeId, CInt(itemId), state)

    ' Update parent enable flag
    UpdateParent(objMenuStructureItem, nodeId, CInt(itemId))
  End Sub

  ' Change node state
  Private Overloads Sub RecursiveStateChange(ByVal objMenuStructure As IdbItem, ByVal recordId As Integer, ByVal itemId As Integer, ByVal state As dsdbm_enable_t)

    ' Child rings in a view are closed, so the walk ends on returning to the first child; a
    ' child link of 0 means no children.
    Dim nId As Integer  ' Next id processed with recursive call
    Dim oId As Integer  ' initial id passed to recursive call

    With objMenuStructure
      ' Update the enable/disable/hidden flag for passed node
      .Fields(MapFieldName("DSDBM_MENU_ENABLED", itemId)).ValueLong(recordId) = state

      ' Get child of passed node
      nId = .Fields(MapFieldName("DSDBM_MENU_CHILD", itemId)).ValueLong(recordId)
      oId = nId

      ' Loop round children until we get an id that we have already processed.
      Do While nId > 0

        ' Recursivly call sub
        RecursiveStateChange(objMenuStructure, nId, itemId, state)

        ' Find next record
        nId = .Fields(MapFieldName("DSDBM_MENU_NEXT", itemId)).ValueLong(nId)

        ' Check if we have looped round all the children
        If nId = oId Then
          Exit Do
        End If
      Loop
    End With
  End Sub

  ' Update parent enable/hidden flag
  Private Overloads Sub UpdateParent(ByVal objMenuStructure As IdbItem, ByVal recordId As Integer, ByVal itemId As Integer)

    ' A parent is enabled when at least one child is enabled, and disabled otherwise. The change
    ' is carried up to the top, where the stored parent is 0.
    Dim nId As Integer  ' Next id processed with loop
    Dim oId As Integer  ' initial id passed to look round children of parent
    Dim pId As Integer  ' The id of the parent
    Dim op As Integer   ' The the enable/disabled flag of parent

    With objMenuStructure
      ' Find the parent id
      pId = .Fields(MapFieldName("DSDBM_MENU_PARENT", itemId)).ValueLong(recordId)

      ' If we have a valid parent id
      If pId > 0 Then
        ' Get the child id of the parent
        nId = .Fields(MapFieldName("DSDBM_MENU_CHILD", itemId)).ValueLong(pId)
        oId = nId
        op = DSDBM_ENABLED.dsdbm_enabled_no

        ' Loop through the siblings
        Do While nId > 0
          ' If any child is enabled then op must be enabled
          If .Fields(MapFieldName("DSDBM_MENU_ENABLED", itemId)).ValueLong(nId) = DSDBM_ENABLED.dsdbm_enabled_yes Then
            op = DSDBM_ENABLED.dsdbm_enabled_yes
            Exit Do
          End If
          nId = .Fields(MapFieldName("DSDBM_MENU_NEXT", itemId)).ValueLong(nId)

          If nId = oId Then
            Exit Do
          End If
        Loop

        .Fields(MapFieldName("DSDBM_MENU_ENABLED", itemId)).ValueLong(pId) = op
        UpdateParent(objMenuStructure, pId, itemId)
      End If
    End With
  End Sub


#End Region

  ''' <summary>
  ''' Looks the action up in a view, starting at the record OnPostRead stored in
  ''' DSDBM_MENU_ENTRY_POINT_VIRTUAL for this mode and root, so it depends on OnPostRead having
  ''' filled that field. Returns False when that entry point does not exist, or when the action is
  ''' not found or not enabled.
  ''' </summary>
  Public Overridable Function IsMenuActionEnabled(provider As Iprovider, eMenuActionItem As DSDBM_ITEMS_HEAD, intMode As Short, eRootMenuAction As uichwm_menuActionId_t, Optional eMenuAction As uichwm_menuActionId_t = uichwm_menuActionId_t.uichwm_menuActionDisplay) As Boolean

    Dim menuEntryPoints As IdbItem
    Dim menuStructureItem As IdbItem
    Dim lngVirtualRecordNr As Integer
    Dim lngRec As Integer
    Dim objPartition As IdbPartition

    objPartition = CType(provider, IProviderReader(Of IdbPartition)).HeadPartition

    With objPartition
      menuEntryPoints = .Items(DSDBM_ITEMS_HEAD.DSDBM_MENU_ENTRY_POINTS)
      menuStructureItem = .Items(eMenuActionItem)
    End With

    With menuEntryPoints
      'action only allowed if popup menu entry point enabled in the RAW
      lngVirtualRecordNr = .FindMatch(New String() {"DSDBM_MENU_ENTRY_POINT_MODE", "DSDBM_MENU_ENTRY_POINT_ID"}, New Object() {intMode, eRootMenuAction}, MatchType.mtFirst)

      If lngVirtualRecordNr <= 0 Then Return False
      lngVirtualRecordNr = .Fields("DSDBM_MENU_ENTRY_POINT_VIRTUAL").ValueLong(lngVirtualRecordNr)

      lngRec = FindMenuAction(menuStructureItem, eMenuAction, lngVirtualRecordNr)
      Return (lngRec > 0) AndAlso (menuStructureItem.Fields(MapFieldName("DSDBM_MENU_ENABLED", menuStructureItem.ItemID)).ValueLong(lngRec) = DSDBM_ENABLED.dsdbm_enabled_yes)
    End With

  End Function

  ''' <summary>
  ''' Sets the text of every record with this label id, then flags the last such record as
  ''' customised unless the new text equals the default.
  ''' </summary>
  Protected Sub SetCustomMenuLabel(ByVal tier As Itier, ByVal virtualMenuItemId As DSDBM_ITEMS_HEAD, ByVal customLabelFieldName As String, ByVal menuLabelFieldName As String, ByVal menuStringFieldName As String, ByVal menuLabelId As uichwm_menuLabelId_t, ByVal newMenuLabel As String)

    Dim objPartition As IdbPartition, idx As Integer, defaultString As String, loopIndex As Integer
    Dim menuLabelField As IdbField, menuStringField As IdbField
    Dim itmMenuItem As IdbItem

    'Initializing the value to avoid warnings.
    loopIndex = 0
    objPartition = CType(tier.CurrentProvider, IProviderReader(Of IdbPartition)).HeadPartition

    itmMenuItem = objPartition.Items(virtualMenuItemId)

    menuLabelField = itmMenuItem.Fields(menuLabelFieldName)
    menuStringField = itmMenuItem.Fields(menuStringFieldName)

    For idx = 1 To itmMenuItem.RecordCount

      If menuLabelField.ValueLong(idx) = menuLabelId Then
        menuStringField.ValueString(idx) = newMenuLabel

        loopIndex = idx
      End If

    Next idx

    defaultString = GetDefaultStringForLabelId(tier.CurrentProvider, menuLabelId)

    If defaultString = newMenuLabel Then
      itmMenuItem.Fields(customLabelFieldName).ValueLong(loopIndex) = DSDBM_CUSTOM_MENU_LABEL_DEFINED.dsdbm_custom_menu_label_not_defined
    Else
      itmMenuItem.Fields(customLabelFieldName).ValueLong(loopIndex) = DSDBM_CUSTOM_MENU_LABEL_DEFINED.dsdbm_custom_menu_label_is_defined
    End If

  End Sub

  ''' <summary>
  ''' Default texts and label ids come from the pipe-separated record defaults of the raw table
  ''' and are matched by position. An unknown label id gives an index of -1, and the array access
  ''' throws.
  ''' </summary>
  Public Overridable Function GetDefaultStringForLabelId(provider As Iprovider, labelId As uichwm_menuLabelId_t) As String

    Dim menuStringField As IdbField, menuLabelIdField As IdbField
    Dim labelIds As uichwm_menuLabelId_t(), menuLabelStrings As String()

    Dim menuStructureItem As IdbItem = CType(provider, IProviderReader(Of IdbPartition)).HeadPartition.Items(DSDBM_ITEMS_HEAD.DSDBM_MENU_STRUCTURE)

    menuStringField = menuStructureItem.Fields("DSDBM_MENU_STRING")
    menuLabelStrings = menuStringField.RecordDefaults.Split("|"c)

    menuLabelIdField = menuStructureItem.Fields("DSDBM_MENU_LABEL_ID")
    labelIds = LabelIdArrayFromPipeDelimitedString(menuLabelIdField.RecordDefaults)

    Dim recNum As Integer = Array.IndexOf(Of uichwm_menuLabelId_t)(labelIds, labelId)

    Return menuLabelStrings(recNum)

  End Function

  ''' <summary>
  ''' Convert.ToInt32 throws FormatException on any part that is not a number.
  ''' </summary>
  Public Function LabelIdArrayFromPipeDelimitedString(ByVal defaultsString As String) As uichwm_menuLabelId_t()

    Dim strLabelIds As String()
    strLabelIds = defaultsString.Split("|"c)

    Dim labelIds = From splitString In strLabelIds
      Select CType(Convert.ToInt32(splitString), uichwm_menuLabelId_t)

    Return labelIds.ToArray()

  End Function

  ''' <summary>
  ''' Returns the first raw record with this window id, or 0 when there is none.
  ''' </summary>
  Public Function GetRootRecord(destProvider As Iprovider, rootAction As uichwm_menuActionId_t) As Integer

    Dim menuStructureItem As IdbItem = DirectCast(destProvider, IProviderReader(Of IdbPartition)).HeadPartition.Items(DSDBM_ITEMS_HEAD.DSDBM_MENU_STRUCTURE)
    Return menuStructureItem.RecordNumbers _
      .Where(Function(recordNumber) menuStructureItem.Fields("DSDBM_MENU_WINDOW_ID").ValueLong(recordNumber) = rootAction) _
      .Select(Function(recordNumber) recordNumber).FirstOrDefault()

  End Function

  ''' <summary>
  ''' Changes one descendant of rootRecord from the old ids to the new ones when upgrading, or
  ''' back when not. Only the first descendant found is changed, and its label id only when it
  ''' still holds the source label id.
  ''' </summary>
  Public Sub SwapMenuIdsOnBackwardsCompatibility(destProvider As Iprovider, rootRecord As Integer, upgrade As Boolean, oldId As uichwm_menuActionId_t, _
                                                  newId As uichwm_menuActionId_t, oldLabelId As uichwm_menuLabelId_t, newLabelId As uichwm_menuLabelId_t)

    Dim menuStructureItem As IdbItem = DirectCast(destProvider, IProviderReader(Of IdbPartition)).HeadPartition.Items(DSDBM_ITEMS_HEAD.DSDBM_MENU_STRUCTURE)
    Dim srcId As uichwm_menuActionId_t, destId As uichwm_menuActionId_t

    srcId = If(upgrade, oldId, newId)
    destId = If(upgrade, newId, oldId)

    Dim srcLabelId As uichwm_menuLabelId_t, destLabelId As uichwm_menuLabelId_t

    srcLabelId = If(upgrade, oldLabelId, newLabelId)
    destLabelId = If(upgrade, newLabelId, oldLabelId)

    Dim descendant As Integer = FindDescendantMenuId(menuStructureItem, srcId, rootRecord)
    If descendant = 0 Then Exit Sub

    menuStructureItem.Fields("DSDBM_MENU_WINDOW_ID").ValueLong(descendant) = destId
    If menuStructureItem.Fields("DSDBM_MENU_LABEL_ID").ValueLong(descendant) = srcLabelId Then
      menuStructureItem.Fields("DSDBM_MENU_LABEL_ID").ValueLong(descendant) = destLabelId
    End If

  End Sub

  ''' <summary>
  ''' Runs only when the raw data has an MPT root. Pairs with the same window id on both sides
  ''' change only the label id.
  ''' </summary>
  Public Sub SwapMptDiagnosticsMenuIds(destProvider As Iprovider, upgrading As Boolean)

    Dim rootRecord As Integer = GetRootRecord(destProvider, uichwm_menuActionId_t.UICHWM_MPT_PM_MENU_START_ID)

    If rootRecord = 0 Then Exit Sub

    SwapMenuIdsOnBackwardsCompatibility(destProvider, rootRecord, upgrading, CType(120, uichwm_menuActionId_t), CType(120, uichwm_menuActionId_t), CType(183, uichwm_menuLabelId_t), CType(306, uichwm_menuLabelId_t))
    SwapMenuIdsOnBackwardsCompatibility(destProvider, rootRecord, upgrading, CType(105, uichwm_menuActionId_t), CType(231, uichwm_menuActionId_t), CType(175, uichwm_menuLabelId_t), CType(302, uichwm_menuLabelId_t))
    SwapMenuIdsOnBackwardsCompatibility(destProvider, rootRecord, upgrading, CType(106, uichwm_menuActionId_t), CType(106, uichwm_menuActionId_t), CType(176, uichwm_menuLabelId_t), CType(303, uichwm_menuLabelId_t))
    SwapMenuIdsOnBackwardsCompatibility(destProvider, rootRecord, upgrading, CType(130, uichwm_menuActionId_t), CType(232, uichwm_menuActionId_t), CType(184, uichwm_menuLabelId_t), CType(304, uichwm_menuLabelId_t))
    SwapMenuIdsOnBackwardsCompatibility(destProvider, rootRecord, upgrading, CType(131, uichwm_menuActionId_t), CType(233, uichwm_menuActionId_t), CType(185, uichwm_menuLabelId_t), CType(305, uichwm_menuLabelId_t))

  End Sub
  'Dual Watch (aka PC Mode).
  Public Overridable Sub AddSubMenuItem(provider As Iprovider, rootMenuId As uichwm_menuActionId_t, parentMenuId As uichwm_menuActionId_t, _
                                         newLabel As String, childMenuId As uichwm_menuActionId_t, childLabelId As uichwm_menuLabelId_t)

    ' The new child is shown only when its parent is not hidden. A parentMenuId equal to
    ' rootMenuId adds the child directly under the root. Does nothing when the root or the
    ' parent cannot be found.
    Dim partition As IdbPartition = DirectCast(provider, IProviderReader(Of IdbPartition)).HeadPartition
    Dim menuRawDataItem As IdbItem = partition.Items(DSDBM_ITEMS_HEAD.DSDBM_MENU_STRUCTURE)
    Dim menuEntryPointsItem As IdbItem = partition.Items(DSDBM_ITEMS_HEAD.DSDBM_MENU_ENTRY_POINTS)

    Dim lngRootRecheck As Integer
    lngRootRecheck = menuRawDataItem.RecordNumbers.Where(Function(recordNumber) menuRawDataItem.Fields("DSDBM_MENU_WINDOW_ID").ValueLong(recordNumber) = rootMenuId) _
                                                 .Select(Function(recordNumber) recordNumber).FirstOrDefault()

    If lngRootRecheck = 0 Then Exit Sub

    Dim lngParentRecord As Integer

    lngParentRecord = lngRootRecheck
    If parentMenuId <> rootMenuId Then
      lngParentRecord = FindDescendantMenuId(menuRawDataItem, parentMenuId, lngRootRecheck)
      If lngParentRecord = 0 Then Exit Sub
    End If

    Dim blnChildEntryInitiallyEnabled As Boolean
    blnChildEntryInitiallyEnabled = Not IsNodeDisabled(menuRawDataItem, menuEntryPointsItem, lngParentRecord, 1)

    AppendChildEntry(menuRawDataItem, menuEntryPointsItem, lngParentRecord, newLabel, childMenuId, blnChildEntryInitiallyEnabled, childLabelId, blnCustomMenuLabelDefined:=False)

  End Sub

End Class
