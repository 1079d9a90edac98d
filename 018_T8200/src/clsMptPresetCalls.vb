Imports Garteno.Utilities
Imports DorteTia.VB6Library.VB6Methods

Friend Class clsMptPresetCalls
    Private Enum DB38Items As Integer
        MPT_Preset_Call_Lookup = 107
    End Enum

    Public Sub GetPresetIDs(ByVal objProvider As Types.Iprovider, ByVal lngRec As Integer, ByVal xComboItems As List(Of String))
        Dim lngI As Integer
        Dim objUnusedIDs As ComVectorLib1.VLong

        objUnusedIDs = objProvider.Items(modGlobals.MPT_Preset_Call).fields("DSDBM_MPT_PRESET_CALL_ID").UnusedIDs
        ' When no free ID is left, a single empty entry is offered instead of an empty list.
        If objUnusedIDs.Count > 0 Then
            xComboItems.Clear()
            For lngI = 0 To objUnusedIDs.Count - 1
                xComboItems.Add(objUnusedIDs(lngI).ToString())
            Next lngI
        Else
            xComboItems.Clear()
            xComboItems.Add(String.Empty)
        End If
        objUnusedIDs = Nothing
    End Sub

    Public Function OnChangePresetLabel(ByVal objTier As Types.Itier, ByVal strValue As String, ByVal lngRec As Integer) As Boolean
        Dim blnIsUnique As Boolean
        Dim strErrorMessage As String = String.Empty

        blnIsUnique = gobjLocalTier.AlphaLabelUtil.IsLabelUnique(objTier.CurrentProvider.Items(modGlobals.MPT_Preset_Call), "DSDBM_MPT_PRESET_CALL_LABEL", strValue, lngRec)
        If Not blnIsUnique Then
            strErrorMessage = TerminalSupportSoftwareResources.Properties.Resources.ThePresetCallLabelMustBeUniqueWithinTheSetOfPresetCallLabelsForThisMptNetworkPleaseEnterADifferentLa
            objTier.Messenger.MsgBox(strErrorMessage, MsgBoxStyle.Exclamation)
        End If
        ' A duplicate label only triggers the warning and a False result; the value itself is not
        ' reverted here.
        Return blnIsUnique
    End Function

    Public Function OnFormValidate(ByVal objTier As Types.Itier) As Boolean
        Dim strMessage As String = String.Empty
        Dim objDB40Items As Types.Iprovider = objTier.CurrentProvider
        Dim objMPTPresetCallRecItem As Types.IdbItem = objDB40Items.Items(modGlobals.MPT_Preset_Call_Rec)
        Dim objMptPresetCallTemp As Types.IdbItem = objDB40Items.Items(modGlobals.MPT_Preset_Call)
        objDB40Items = Nothing

        Dim lngNetwork As Integer
        Dim lngCurrentMPTNetworkRec As Integer
        Dim aMptPresetTempRecords() As Integer

        ' Validation runs before anything is written. If any call string is missing, the warning
        ' is shown and nothing is saved.
        If objMptPresetCallTemp.FindMatchesString("DSDBM_MPT_PRESET_CALL_STRING", Nothing, aMptPresetTempRecords) Then
            strMessage = TerminalSupportSoftwareResources.Properties.Resources.OneOrMorePresetCallsHaveNoCallStringDefined
            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
            Return False
        Else
            Dim objDB40Ids = objTier.CurrentProvider
            ' The current-network field holds a record number in MPT_Network. The ID tracker at
            ' that record gives the network ID that preset calls store.
            lngNetwork = objDB40Ids.Items(MPT_Network_Record).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
            lngCurrentMPTNetworkRec = objDB40Ids.Items(MPT_Network).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(lngNetwork)
            objDB40Ids = Nothing

            ' Only the current network's saved calls are removed before the edited set is copied
            ' back. Calls of other networks are kept.
            objMPTPresetCallRecItem.EmptyItemByFilterLong("DSDBM_MPT_PRESET_CALL_NETWORK_ID", lngCurrentMPTNetworkRec, True)
            objMptPresetCallTemp.CopyToItem(objMPTPresetCallRecItem)
            Return True
        End If
    End Function

    Public Sub OnPostAddPresetCall(ByVal objTier As Types.Itier)
        Dim lngRec As Integer
        Dim strLabel As String = String.Empty
        Dim objMptPresetCallItem As Types.IdbItem = objTier.CurrentProvider.Items(modGlobals.MPT_Preset_Call)
        Dim strGuidance As String = String.Empty
        Dim strType As String = String.Empty
        Dim lngNetwork As Integer
        Dim intMptNetworkID As Integer
        Dim objIProvider As Types.Iprovider

        objIProvider = objTier.CurrentProvider
        lngNetwork = objIProvider.Items(MPT_Network_Record).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
        intMptNetworkID = objIProvider _
                .Items(MPT_Network).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(lngNetwork)
        objIProvider = Nothing

        Dim objDB40MptPresetCall As Types.IdbItem = objMptPresetCallItem
        ' The new preset is the last record, so RecordCount is its record number.
        lngRec = objDB40MptPresetCall.RecordCount
        objDB40MptPresetCall.Fields("DSDBM_MPT_PRESET_CALL_NETWORK_ID").ValueLong(lngRec) = intMptNetworkID
        objDB40MptPresetCall.Fields("DSDBM_MPT_PRESET_CALL_ID").ValueLong(lngRec) = objTier.CurrentProvider.Field("DSDBM_MPT_PRESET_CALL_ID").GetNextAvailableId
        strGuidance = TerminalSupportSoftwareResources.Properties.Resources.PresetCall_Tk0_
        strType = TerminalSupportSoftwareResources.Properties.Resources.Pre_Tk0_
        strLabel = objTier.Messenger.Translate(strGuidance, CStr(lngRec))
        ' The default label is the guidance text with the record number filled in. GetNewLabel
        ' returns the label actually stored for this record.
        strLabel = gobjLocalTier.AlphaLabelUtil.GetNewLabel(lngRec, objMptPresetCallItem, strLabel, "DSDBM_MPT_PRESET_CALL_LABEL", strGuidance, strType, lngRec)
        objDB40MptPresetCall.Fields("DSDBM_MPT_PRESET_CALL_LABEL").ValueString(lngRec) = strLabel
        objDB40MptPresetCall = Nothing
    End Sub

    Public Sub OnPostRead(ByVal objTier As Types.Itier)

        Dim aPresetCallSortKey(0 To 1) As Types.IdbField
        Dim lngI As Integer
        Dim lngNetwork As Integer

        ' The MPT_Network used to be optional coming from the S3 IDT files
        ' .. older backups may have indecipherable preset calls
        If Not gobjLocalTier.MPT.TrunkedNetworkExists(objTier.CurrentProvider) Then
            ' if there is no S3 trunked network there is no benefit in coping with its non-existence
            Exit Sub
        End If

        With objTier.CurrentProvider
            lngNetwork = .Items(modGlobals.MPT_Network).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(1)
            Dim objMptPresetCallLookupTemp As Types.IdbItem = .Items(modGlobals.MPT_Preset_Call)
            Dim objMptPresetCallRec As Types.IdbItem = .Items(modGlobals.MPT_Preset_Call_Rec)

            Dim objAlphaLabelLabelField As Types.IdbField = .Items(modGlobals.Alpha_Label).Fields("DSDBM_ALPHA_LABEL_LABEL")
            With .Items(modGlobals.MPT_Preset_Call_Rec)
                ' cannot export/import network 0
                Dim objAlphaLabelRefOldField As Types.IdbField = .Fields("DSDBM_MPT_PRESET_CALL_LABEL_REF")
                Dim objAlphaLabelLabelNewField As Types.IdbField = .Fields("DSDBM_MPT_PRESET_CALL_LABEL")
                Dim objNetworkField As Types.IdbField = .Fields("DSDBM_MPT_PRESET_CALL_NETWORK_ID")
                For lngI = 1 To .RecordCount
                    ' Network IDs are held one higher in memory than in the file. OnPreWrite
                    ' subtracts the one again, so the two steps must stay paired.
                    objNetworkField.ValueLong(lngI) += 1
                    ' The label reference is zero-based, so +1 gives the alpha label record that
                    ' holds this preset's text.
                    objAlphaLabelLabelNewField.ValueString(lngI) = objAlphaLabelLabelField.ValueString(objAlphaLabelRefOldField.ValueLong(lngI) + 1)
                Next

                aPresetCallSortKey(0) = objNetworkField
                aPresetCallSortKey(1) = .Fields("DSDBM_MPT_PRESET_CALL_LABEL_REF")

                ' The sort below renumbers records, so each preset's ID is first mapped to its
                ' record number before the sort. Update16WayReferences needs this map to turn old
                ' stored record pointers back into IDs.
                Dim oldPresetsLookupByRecordNumber = From record In .RecordNumbers _
                                                     Let id = .Fields("DSDBM_MPT_PRESET_CALL_ID").ValueLong(record) _
                                                     Select New KeyValuePair(Of Integer, Integer)(record, id)
                Dim oldPresetsLookupByRecordNumberDictionary As New Dictionary(Of Integer, Integer)
                For Each lookupEntry In oldPresetsLookupByRecordNumber
                    oldPresetsLookupByRecordNumberDictionary.Add(lookupEntry.Key, lookupEntry.Value)
                Next

                .SortValuesByField(aPresetCallSortKey, -1)
                ' Item 220 may be absent from the provider. In that case the 16-way references are
                ' not touched.
                If objTier.CurrentProvider.Items.Exists(220) Then
                    Update16WayReferences(objTier.CurrentProvider, oldPresetsLookupByRecordNumberDictionary)
                End If

                objMptPresetCallLookupTemp.EmptyItem(True)
                ' The working item is emptied first, so it holds only the calls of the network in
                ' ID tracker record 1.
                objMptPresetCallRec.CopyToItemByFilterLong(objMptPresetCallLookupTemp, "DSDBM_MPT_PRESET_CALL_NETWORK_ID", lngNetwork)
            End With

        End With

    End Sub

    Private Sub Update16WayReferences(ByVal provider As Types.Iprovider, ByVal presetsLookupByRecordNumberDictionary As Dictionary(Of Integer, Integer))
        Dim selectorItem = provider.Items(220)
        Dim selectorAssignmentField = selectorItem.Fields("DSDBM_16WAY_SELECTOR_ASSIGNMENT")
        ' Nothing is remapped unless at least one selector has assignment 2.
        Dim presetsWithRecordNumbers = From record In selectorItem.RecordNumbers Where selectorAssignmentField.ValueLong(record) = 2 Select record
        If presetsWithRecordNumbers.Any() Then
            Dim sixteenWayItem = provider.Items(218)
            Dim mptRecField = sixteenWayItem.Fields("DSDBM_MPT_DMR_16_WAY_NETWORK_ID")
            Dim presetOldCallRecordField = sixteenWayItem.Fields("DSDBM_16_WAY_POINTER_1")
            Dim recordTypeField = sixteenWayItem.Fields("DSDBM_16_WAY_RECORD_TYPE")
            For Each presetRecord In sixteenWayItem.RecordNumbers
                ' Only records of type 1 point at a preset call; records of other types are left
                ' unchanged.
                If recordTypeField.ValueLong(presetRecord) = 1 Then
                    Dim mptNetworkId = mptRecField.ValueLong(presetRecord)
                    ' Pointer 1 holds a zero-based preset record from before the sort. Adding 1
                    ' gives the record number used as the dictionary key. The lookup throws
                    ' KeyNotFoundException if no such record existed.
                    Dim presetOldCallRecord = CInt(presetOldCallRecordField.ValueLong(presetRecord)) + 1
                    Dim presetId = presetsLookupByRecordNumberDictionary(presetOldCallRecord)
                    Dim presetCallsItem = provider.Items(MPT_Preset_Call_Rec)
                    Dim presetNetworkField = presetCallsItem.Fields("DSDBM_MPT_PRESET_CALL_NETWORK_ID")
                    Dim presetRecGen = presetCallsItem.Fields("DSDBM_MPT_PRESET_CALL_ID")
                    ' OnPostRead has already incremented the preset network IDs, so the 16-way
                    ' network ID needs +1 to match. First() throws if that network has no preset
                    ' with this ID.
                    Dim presetCallsInOldNetwork = From presetCallRecord In presetCallsItem.RecordNumbers _
                                                  Where presetNetworkField.ValueLong(presetCallRecord) = mptNetworkId + 1 _
                                                    AndAlso presetRecGen.ValueLong(presetCallRecord) = presetId _
                                                  Select presetCallRecord
                    Dim presetForItem = CInt(presetCallsInOldNetwork.First())
                    ' This writes the preset's new record back zero-based.
                    presetOldCallRecordField.ValueLong(presetRecord) = presetForItem - 1
                End If
            Next
        End If
    End Sub

    Public Sub OnPreWrite(ByVal tier As Types.Itier)
        Dim provider As Types.Iprovider = tier.CurrentProvider
        Dim presetItem As Types.IdbItem = provider.Items(MPT_Preset_Call_Rec)
        Dim presetLabelField As Types.IdbField
        Dim presetPtrField As Types.IdbField
        With presetItem
            presetLabelField = .Fields("DSDBM_MPT_PRESET_CALL_LABEL")
            presetPtrField = .Fields("DSDBM_MPT_PRESET_CALL_LABEL_REF")
        End With
        Dim presetNetworkField As Types.IdbField = presetItem.Fields("DSDBM_MPT_PRESET_CALL_NETWORK_ID")
        Dim stringList As Generic.List(Of String) = New Generic.List(Of String)
        For lngI As Integer = 1 To presetItem.RecordCount
            ' Each key is a "network-ID" string. FindMatch below needs both parts to locate a
            ' single record.
            stringList.Add(String.Concat(CStr(presetNetworkField.ValueLong(lngI)), "-", CStr(presetItem.Fields("DSDBM_MPT_PRESET_CALL_ID").ValueLong(lngI))))
        Next
        Dim presetPtrNetworkField As Types.IdbField
        Dim mptNetworkIDField As Types.IdbField
        With provider.Items(MPT_Network)
            presetPtrNetworkField = .Fields("DSDBM_MPT_NETWORKS_PRESET_CALL_LABEL_REF")
            mptNetworkIDField = .Fields("DSDBM_MPT_NETWORKS_ID")
        End With


        With presetItem
            Dim iconsrtKey(0 To 2) As Types.IdbField

            iconsrtKey(0) = .Fields("DSDBM_MPT_PRESET_CALL_NETWORK_ID")
            iconsrtKey(1) = .Fields("DSDBM_MPT_PRESET_CALL_STRING")
            iconsrtKey(2) = .Fields("DSDBM_MPT_PRESET_CALL_ID")
            ' Record order changes here. The keys in stringList were taken before this sort.
            .SortValuesByField(iconsrtKey, -1)
        End With

        ' items used to set up Preset call records 
        Dim objDB40AlphaLabel As Types.IdbItem = provider.Items(Alpha_Label)
        With objDB40AlphaLabel.Fields
            Dim objLabel As Types.IdbField = .Item("DSDBM_ALPHA_LABEL_LABEL")
            Dim objNext As Types.IdbField = .Item("DSDBM_ALPHA_LABEL_NEXT_ITEM")
            Dim objPrev As Types.IdbField = .Item("DSDBM_ALPHA_LABEL_PREV_ITEM")
            Dim objType As Types.IdbField = .Item("DSDBM_ALPHA_LABEL_TYPE")
            Dim objRefTerm As Types.IdbField = .Item("DSDBM_ALPHA_LABEL_REF_ITEM_ID")

            ' clear all the pointers in MPT Networks List System
            For lngX As Integer = 1 To presetPtrNetworkField.RecordCount
                presetPtrNetworkField.ValueLong(lngX) = 0
            Next
            Dim lngNewRec As Integer
            Dim intNewFirstRec As Integer = -1
            Dim lngOldLastRec As Integer = -1
            Dim strLabel As String
            Dim strKeyParts() As String
            Dim lngOldRec As Integer
            Dim lngNetId As Integer
            Dim lngNetworkPtr As Integer
            For lngX As Integer = 1 To presetLabelField.RecordCount

                ' stringList keeps the key order from before the sort above. FindMatch finds the
                ' record where each network-ID pair now sits.
                strLabel = stringList.Item(lngX - 1)
                strKeyParts = SplitString(strLabel, "-")
                lngOldRec = presetItem.FindMatch(New String() {"DSDBM_MPT_PRESET_CALL_NETWORK_ID", "DSDBM_MPT_PRESET_CALL_ID"}, New Object() {strKeyParts(0), strKeyParts(1)}, Types.MatchType.mtFirst)
                ' This undoes the +1 applied in OnPostRead, so the stored network ID is the file
                ' value again.
                lngNetId = presetNetworkField.ValueLong(lngOldRec) - 1

                presetNetworkField.ValueLong(lngOldRec) = lngNetId

                lngNewRec = objDB40AlphaLabel.AddRecord
                If intNewFirstRec = -1 Then
                    intNewFirstRec = lngNewRec
                    'work out the pointer to add to Networks List
                    lngNetworkPtr = mptNetworkIDField.FindLong(lngNetId)
                    ' The network's label pointer is set only at the first label of each run. It
                    ' is set only when the network ID is found; FindLong returns -1 otherwise, and
                    ' the pointer keeps the 0 written above.
                    If lngNetworkPtr <> -1 Then presetPtrNetworkField.ValueLong(lngNetworkPtr) = lngNewRec - 1

                End If

                ' Stored references are zero-based while record numbers start at 1, hence the -1
                ' on every pointer written here.
                presetPtrField.ValueLong(lngOldRec) = lngNewRec - 1
                objLabel.ValueString(lngNewRec) = presetLabelField.ValueString(lngOldRec)
                objRefTerm.ValueLong(lngNewRec) = lngOldRec - 1
                ' Type 18 marks a preset call label. Database40To38MptPresetCallListChanges
                ' rejects any preset whose label record has another type.
                objType.ValueLong(lngNewRec) = 18
                If lngOldLastRec <> -1 Then
                    objPrev.ValueLong(lngNewRec) = lngOldLastRec - 1
                    objNext.ValueLong(lngOldLastRec) = lngNewRec - 1
                End If
                ' The final preset always closes the open ring. Take three presets in one network
                ' added at alpha records 10, 11 and 12: their next links hold 10, 11 and 9, and
                ' their previous links hold 11, 9 and 10, all zero-based. A ring with one preset
                ' points at itself.
                If lngX = presetLabelField.RecordCount Then
                    objPrev.ValueLong(intNewFirstRec) = lngNewRec - 1
                    objNext.ValueLong(lngNewRec) = intNewFirstRec - 1
                Else

                    strLabel = stringList.Item(lngX)
                    strKeyParts = SplitString(strLabel, "-")
                    ' When the next key belongs to another network, the current ring is closed.
                    ' Its first record's previous link and its last record's next link point at
                    ' each other. The counters are then reset so the next preset starts a new
                    ' ring.
                    If CInt(strKeyParts(0)) <> lngNetId + 1 Then
                        objPrev.ValueLong(intNewFirstRec) = lngNewRec - 1
                        objNext.ValueLong(lngNewRec) = intNewFirstRec - 1
                        intNewFirstRec = -1
                        lngOldLastRec = -1
                    Else
                        lngOldLastRec = lngNewRec
                    End If
                End If
            Next
        End With

    End Sub

    Public Sub OnChangeMPTNetwork(ByVal objTier As Types.Itier, ByVal lngNewMPTNetworkID As Integer)
        Dim objMptPresetCall As Types.IdbItem = objTier.CurrentProvider.Items(modGlobals.MPT_Preset_Call_Rec)
        Dim objMptPresetCallTemp As Types.IdbItem = objTier.CurrentProvider.Items(modGlobals.MPT_Preset_Call)
        ' The working item is emptied first, so it holds only the newly selected network's calls.
        objMptPresetCallTemp.EmptyItem(True)
        objMptPresetCall.CopyToItemByFilterLong(objMptPresetCallTemp, "DSDBM_MPT_PRESET_CALL_NETWORK_ID", lngNewMPTNetworkID)
        objTier.Messenger.RefreshGridByUIID("DSDBM_MPT_PRESET_CALL_ID")
    End Sub

    Public Sub Database40To38MptPresetCallListChanges(ByVal objDb38Provider As Types.Iprovider)
        ' map between Preset Call Item & Preset Call Dispatch list
        Dim db38MptPresetCallLookupItem As Types.IdbItem
        Dim db38AlphaLabelItem As Types.IdbItem
        Dim db38DispatchItem As Types.IdbItem
        Dim strLabel As String = String.Empty
        Dim aDb38PresetItemsSortKey(0 To 1) As Types.IdbField
        Dim objDb38LabelIdField As Types.IdbField
        Dim objDb38LabelRefField As Types.IdbField
        Dim objDb38LabelNetworkField As Types.IdbField
        Dim objDb38AlphaLabelTypeField As Types.IdbField
        Dim objDb38AlphaLabelRefItemField As Types.IdbField
        Dim objDb40Field As Types.IdbField
        Dim objDb38MptPresetCallsLookupRecField As Types.IdbField
        Dim objDb38MptPresetCallsLookupNetworkField As Types.IdbField
        Dim val As Boolean
        Dim lngLen38 As Integer
        Dim lngPresetCall As Integer
        Dim lngNewRec As Integer

        ' GET PRESET CALL LOOKUP and DISPATCH FROM DB38
        With objDb38Provider
            db38MptPresetCallLookupItem = .Items(modGlobals.MPT_Preset_Call_Rec)
            db38AlphaLabelItem = .Items(Alpha_Label)
            db38DispatchItem = .Items(DB38Items.MPT_Preset_Call_Lookup)

            ' sort Preset Call lookup by network and id
            With db38MptPresetCallLookupItem
                objDb38LabelIdField = .Fields("DSDBM_MPT_PRESET_CALL_ID")
                objDb38LabelRefField = .Fields("DSDBM_MPT_PRESET_CALL_LABEL_REF")
                objDb38LabelNetworkField = .Fields("DSDBM_MPT_PRESET_CALL_NETWORK_ID")

                aDb38PresetItemsSortKey(0) = objDb38LabelNetworkField
                aDb38PresetItemsSortKey(1) = objDb38LabelIdField

                ' Sorting by network and ID fixes the record order that the dispatch records and
                ' label back references below are written against.
                .SortValuesByField(aDb38PresetItemsSortKey, -1)
            End With

            With db38AlphaLabelItem
                objDb38AlphaLabelTypeField = .Fields("DSDBM_ALPHA_LABEL_TYPE")
                objDb38AlphaLabelRefItemField = .Fields("DSDBM_ALPHA_LABEL_REF_ITEM_ID")
            End With

            ' GET Fields details for Preset Call LOOKUP and Preset 
            ' The Precondition is that the Preset call String must be a number
            'between 20 and 89 when 2 characters
            'between 200 and 899 when 3 characters
            With db38DispatchItem
                objDb40Field = .Fields("DSDBM_MPT_CALLING_PARTY_NUMBER")
                objDb38MptPresetCallsLookupRecField = .Fields("DSDBM_MPT_PRESET_CALL_ID_REC")
                objDb38MptPresetCallsLookupNetworkField = .Fields("DSDBM_MPT_PRESET_CALL_LOOKUP_NETWORK_ID")

                ' remove all records in dispatch list before updating from Preset Call List
                .EmptyItem(True)
            End With
        End With

        For lngrec As Integer = 1 To db38MptPresetCallLookupItem.RecordCount
            Dim lngNetId As Integer = objDb38LabelNetworkField.ValueLong(lngrec)
            ' The label reference is zero-based; +1 gives the alpha label record number.
            Dim lngPresetItemId As Integer = objDb38LabelRefField.ValueLong(lngrec) + 1
            If objDb38AlphaLabelTypeField.ValueLong(lngPresetItemId) <> 18 Then
                ' This is a corrupted backup - Type = 18 should always be present
                Throw New ArgumentException(TerminalSupportSoftwareResources.Properties.Resources.cal_ThisFileMayBeCorruptPleaseTryAgainWithAFreshBackupFile)
            End If
            ' After the sort, the label's back reference is reset to this preset's new zero-based
            ' record.
            objDb38AlphaLabelRefItemField.ValueLong(lngPresetItemId) = lngrec - 1

            ' The preset call's call string may be a calling-party number.
            strLabel = db38MptPresetCallLookupItem.Fields("DSDBM_MPT_PRESET_CALL_STRING").ValueString(lngrec)
            val = False
            If IsNumeric(strLabel) Then
                val = True
            End If
            lngLen38 = Len6(strLabel)
            ' Only a numeric call string gets a dispatch record, and only if it has 2 digits in 20
            ' to 89 or 3 digits in 200 to 899. Any other length falls to Case Else.
            If val And lngLen38 <= 3 Then ' Mpt Preset call String is numeric
                ' The length 38 - Type of address table(2 or 3) must match the preset call string length
                ' the value in the preset call string must be within the permitted limit of 20 to 89
                lngPresetCall = Integer.Parse(strLabel)
                Select Case lngLen38
                    Case 2
                        val = lngPresetCall >= 20 And lngPresetCall <= 89
                    Case 3
                        val = lngPresetCall >= 200 And lngPresetCall <= 899
                    Case Else
                        val = False
                End Select
            Else
                val = False
            End If
            If val Then ' set up record no in dispatch record
                lngNewRec = db38DispatchItem.AddRecord
                objDb40Field.ValueLong(lngNewRec) = lngPresetCall
                ' Dispatch records store the preset record zero-based, like the other pointers.
                objDb38MptPresetCallsLookupRecField.ValueLong(lngNewRec) = lngrec - 1
                objDb38MptPresetCallsLookupNetworkField.ValueLong(lngNewRec) = lngNetId
            End If
        Next
        ' The sort is skipped when no dispatch record was added.
        If db38DispatchItem.RecordCount > 0 Then ' do this only if there is at least one preset call set up in Dispatch table
            aDb38PresetItemsSortKey(0) = objDb38MptPresetCallsLookupNetworkField
            aDb38PresetItemsSortKey(1) = objDb40Field
            db38DispatchItem.SortValuesByField(aDb38PresetItemsSortKey, -1)

        End If

    End Sub

End Class
