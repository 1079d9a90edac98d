Option Strict Off
Option Explicit On
Imports Types
Imports ComVectorLib1
Imports DorteTia.VB6Library

Friend Class clsMDCANILists

    Public Function ChannelANIListComboItems(ByVal objTier As Types.Itier, ByVal objProvider As Types.Iprovider, _
        ByVal strUIID As String, ByVal lngRecordNr As Integer, _
        ByVal xarComboItems As List(Of String)) As Boolean

        ' A missing list is not an error; the call reports success without loading anything.
        If (xarComboItems Is Nothing) Then
            Return True
        End If
        Dim lngNo As Integer
        With objProvider
            ' clear combo
            xarComboItems.Clear()
            ' load combo with list names
            For lngNo = 0 To .Items(26).RecordCount - 1
                ' Combo index n holds the label of list record n + 1, since records are numbered
                ' from 1.
                xarComboItems.Add(objProvider.Items(26).Fields( _
                    "DSDBM_MDC_ANI_LIST_VFIELD_LABEL").ValueString(lngNo + 1))
            Next lngNo
        End With
        Return True
    End Function
    ''' <summary>
    ''' The member's label reference is zero-based, so +1 gives the label record. A reference of 0
    ''' (record 1) is treated as unassigned, and a reference of -1 or one past the label count
    ''' leaves the derived field unchanged.
    ''' </summary>
    Public Sub GetANIIDLabel(ByVal objTier As Types.Itier, ByVal Provider As Types.Iprovider, _
    ByVal strDerivedFieldID As String, ByVal lngRecordNr As Integer)

        Dim objAliasItem As Types.IdbField
        Dim ItemIndex As Integer

        objAliasItem = Provider.Field("73.DSDBM_ALPHA_LABEL_LABEL")
        ' set current record
        ItemIndex = Provider.Items(27).Fields("DSDBM_MDC_ANI_DECODE_ALPHA_LABEL_REF").ValueLong(lngRecordNr) + 1

        Dim strAlias As String = String.Empty

        Select Case ItemIndex
            Case 1
                '   Not assigned, do nothing for now.

            Case 2 To Provider.Items(73).RecordCount
                strAlias = objAliasItem.ValueString(ItemIndex)
                Provider.Field(strDerivedFieldID).ValueString(lngRecordNr) = strAlias

            Case Else
                '   Do nothing for now.

        End Select

    End Sub

    ''' <summary>
    ''' Two lookups are chained: the network's zero-based list pointer gives the list record, whose
    ''' zero-based label pointer gives the label record. Example: list pointer 2 reads list record
    ''' 3. A pointer of -1 becomes 0 and leaves the field unchanged.
    ''' </summary>
    Public Sub GetChannelProfileANIListLabel(ByVal objTier As Types.Itier, ByVal Provider As Types.Iprovider, _
            ByVal strDerivedFieldID As String, ByVal lngRecordNr As Integer)

        Dim ItemIndex As Integer
        Dim selectedANIList As Integer

        '   set current record
        selectedANIList = Provider.Field("DSDBM_NETWORK_MDC_ANI_LIST_POINTER").ValueLong(lngRecordNr) + 1

        '    It appears that the default "no ani list" sets the value to zero.
        If selectedANIList > 0 And selectedANIList <= Provider.Items(26).RecordCount Then
            ItemIndex = Provider.Items(26).Fields("DSDBM_MDC_ANI_LIST_SET_LABEL_POINTER").ValueLong(selectedANIList) + 1

            Select Case ItemIndex
                Case 1
                    '   Not assigned, do noting for now.

                Case 2 To Provider.Items(73).RecordCount
                    Provider.Field(strDerivedFieldID).ValueString(lngRecordNr) = Provider.Field("73.DSDBM_ALPHA_LABEL_LABEL").ValueString(ItemIndex)

                Case Else
                    '   Do Nothing for now.

            End Select
        End If

    End Sub
    ''' <summary>
    ''' Same rule as GetANIIDLabel, applied to the list's own label pointer.
    ''' </summary>
    Public Sub GetANIListLabel(ByVal objTier As Types.Itier, ByVal Provider As Types.Iprovider, _
            ByVal strDerivedFieldID As String, ByVal lngRecordNr As Integer)

        Dim objAliasItem As Types.IdbField
        Dim ItemIndex As Integer

        objAliasItem = Provider.Field("73.DSDBM_ALPHA_LABEL_LABEL")
        '   set current record
        ItemIndex = Provider.Field("26.DSDBM_MDC_ANI_LIST_SET_LABEL_POINTER").ValueLong(lngRecordNr) + 1

        Dim strAlias As String = String.Empty

        Select Case ItemIndex
            Case 1
                '   Not assigned, do nothing for now.

            Case 2 To Provider.Items(73).RecordCount
                strAlias = objAliasItem.ValueString(ItemIndex)
                Provider.Field(strDerivedFieldID).ValueString(lngRecordNr) = strAlias

            Case Else
                '   Do nothing for now.

        End Select

    End Sub
    ''' <summary>
    ''' No flush of the view is needed here because OnChangeANIID and OnChangeANIIDLabel write each
    ''' edit through to the member item at once.
    ''' </summary>
    Public Sub OnNavigateANILists(ByVal objTier As Types.Itier, ByVal newAniListRecordNumber As Integer)

        Dim lngANIListsetID As Integer

        '   Get the current anilistsetID value.
        lngANIListsetID = objTier.CurrentProvider.Items(26).Fields("DSDBM_MDC_ANI_LIST_SET_ID").ValueLong(newAniListRecordNumber)

        '   Fill the virtual view with the members of the current ANI list.
        GetVirtualANIIDView(objTier, lngANIListsetID)

        objTier.Messenger.RefreshGridByUIID("DSDBM_MDC_VIRTUAL_ANI_ID_HEX")

    End Sub
    Public Function PostAddProcessingANIList(ByVal objTier As Types.Itier, ByVal Provider As Types.Iprovider, _
                                ByVal GridID As String) As Boolean

        Dim lngRetValue As Integer
        Dim lngRecordNr As Integer
        Dim lngAniSetID As Integer
        Dim objItemANIID As Types.IdbItem
        Dim objItemANILIST As Types.IdbItem
        Dim bLvlDisableUpdateUi As Boolean
        Dim lngFlds As Integer
        Dim lngIDsuffix As Integer

        '   Did we successfully add and process a new record?
        PostAddProcessingANIList = False

        Dim strOldLabel As String = String.Empty
        Dim strTemplate As String = String.Empty

        With Provider
            objItemANIID = .Items(1150)
            objItemANILIST = .Items(26)

            bLvlDisableUpdateUi = .UpdateUIOnFieldChange

            Try
                .UpdateUIOnFieldChange = False

                'We must also refill the ANI ID list with the valid entries
                SetVirtualANIListView(objTier)

                'This is an add post processing event. Use the MX-ANI-LIST-ID value as the basis
                'for the new record's label.
                lngRecordNr = objItemANILIST.RecordCount
                ' The new record is already the last one, which GenerateID skips when collecting
                ' the IDs in use.
                lngAniSetID = GenerateID(objItemANILIST, "DSDBM_MDC_ANI_LIST_SET_ID")
                objItemANILIST.Fields("DSDBM_MDC_ANI_LIST_SET_ID").ValueLong(lngRecordNr) = lngAniSetID
                strTemplate = TerminalSupportSoftwareResources.Properties.Resources.AniList_Tk0_
                strOldLabel = objTier.Messenger.Translate(strTemplate, lngAniSetID)
                lngFlds = 1

                ' Retries until no other list has the label. The first template takes the list ID
                ' and later ones take the ID and a counter from 2 upward. Each bump rescans every
                ' record from the start.
                Do
                    Dim MsgExists As Boolean = False

                    For lngRetValue = 1 To objItemANILIST.RecordCount
                        If lngRetValue = lngRecordNr Then Continue For

                        If (strOldLabel = objItemANILIST.Fields("DSDBM_MDC_ANI_LIST_VFIELD_LABEL").ValueString(lngRetValue)) Then
                            lngFlds = lngFlds + 1
                            strTemplate = TerminalSupportSoftwareResources.Properties.Resources.AniList_Tk0__Tk1_
                            strOldLabel = objTier.Messenger.Translate(strTemplate, lngAniSetID, lngFlds)
                            MsgExists = True
                            Exit For
                        End If
                    Next lngRetValue

                    If (MsgExists = False) Then
                        Exit Do
                    End If

                Loop

                objItemANILIST.Fields("DSDBM_MDC_ANI_LIST_VFIELD_LABEL").ValueString(lngRecordNr) = strOldLabel

                '   Add a new record.
                lngIDsuffix = objItemANIID.AddRecord()

                PostAddProcessingANIList = ProcessNewANIID(Provider, lngAniSetID, lngIDsuffix, objTier)

            Finally
                .UpdateUIOnFieldChange = bLvlDisableUpdateUi

            End Try

        End With

    End Function
    ''' <summary>
    ''' The list ID comes from the current list record. For DMR tiers it is replaced by the
    ''' signalling system ID of the current MDC1200 record in item 146.
    ''' </summary>
    Public Function PostAddProcessingANIID(ByVal objTier As Types.Itier, ByVal Provider As Types.Iprovider, _
                                ByVal GridID As String) As Boolean

        Dim lngRecordNr As Integer
        Dim lngAniSetID As Integer
        Dim lngRecIdx As Integer

        lngRecIdx = Provider.Field("DSDBM_CURRENT_MDC_ANILIST_SET_ID").ValueLong(1)
        lngAniSetID = Provider.Items(26).Fields("DSDBM_MDC_ANI_LIST_SET_ID").ValueLong(lngRecIdx)

        If XpaCore.CommonGlobals.IsDMRTier(objTier.CurrentTierInfo.TierName) Then
            lngRecIdx = Provider.Field("DSDBM_CURRENT_MDC1200_NR").ValueLong(1)
            lngAniSetID = Provider.Items(146).Fields("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").ValueLong(lngRecIdx)
        End If

        'This is an add post processing event. The new record is the last one
        'in the virtual ANI ID view.
        lngRecordNr = Provider.Items(1150).RecordCount

        ' The new view row is the last one; ProcessNewANIID fills it and adds its member.
        PostAddProcessingANIID = ProcessNewANIID(Provider, lngAniSetID, lngRecordNr, objTier)

    End Function


    Public Function OnValidateAddANIList(ByVal objTier As Types.Itier) As Boolean

        Dim lngMaxNumRecsPerList As Integer

        With objTier
            ' A new list always brings a first member record, so the limit tested is the member
            ' item's MaxRecords, not the list count.
            lngMaxNumRecsPerList = .CurrentProvider.Items(27).MaxRecords

            If (.CurrentProvider.Items(27).Fields("DSDBM_MDC_ANI_MEMBER_LIST_SET_ID").RecordCount >= lngMaxNumRecsPerList) Then
                .Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.UnableToAddAnotherAniListAsTheNumberOfAssignedAniIdsIsAlreadyAtTheMaximumOf_Tk0_, MsgBoxStyle.Exclamation, lngMaxNumRecsPerList)
                Return False
            End If

        End With

        Return True
    End Function


    Public Function OnValidateDeleteANIList(ByVal lngRecordNr As Integer, ByVal objTier As Itier) As Boolean

        '  This method removes all members of this ani list and
        '  dereferences it from the network list.

        Dim blnReferenced As Boolean = True
        Dim bLvlDisableUpdateUi As Boolean
        Dim objItemANIMEMBERS As Types.IdbItem
        Dim objItemANILIST As Types.IdbItem
        Dim lngANILISTSETID As Integer
        Dim strANILISTSETLABEL As String
        Dim objItemNET As Types.IdbItem
        Dim lngTransistionANILISTSETID As Integer
        Dim strTransistionLABEL As String
        Dim lngTransistionRECNR As Integer
        Dim lngNetworkIndex As Integer
        Dim lngArray() As Integer

        Try
            Dim lngATGCurrentNr As Integer
            Dim lngNewRecordSet As Integer
            Dim lngANILISTSETIDNDX As Integer

            With objTier.CurrentProvider
                'Edit & parent items:
                objItemANILIST = .Items(26)
                objItemNET = .Items(21)
                bLvlDisableUpdateUi = .UpdateUIOnFieldChange
                .UpdateUIOnFieldChange = False

                lngANILISTSETID = objItemANILIST.Fields("DSDBM_MDC_ANI_LIST_SET_ID").ValueLong(lngRecordNr)
                strANILISTSETLABEL = objItemANILIST.Fields("DSDBM_MDC_ANI_LIST_VFIELD_LABEL").ValueString(lngRecordNr)

                If objItemANILIST.RecordCount > 1 Then
                    ' The first record other than the one being deleted becomes the replacement
                    ' list for networks that pointed at the deleted one.
                    lngTransistionRECNR = objItemANILIST.RecordNumbers.First(Function(record) record <> lngRecordNr)
                    strTransistionLABEL = objItemANILIST.Fields("DSDBM_MDC_ANI_LIST_VFIELD_LABEL").ValueString(lngTransistionRECNR)
                    lngTransistionANILISTSETID = objItemANILIST.Fields("DSDBM_MDC_ANI_LIST_SET_ID").ValueLong(lngTransistionRECNR)
                End If

                With objItemNET
                    For lngNetworkIndex = 1 To .RecordCount
                        ' The flag is True when this network does not hold the list under
                        ' SignallingType 4 with decode enabled. The loop stops at the first
                        ' network that does, leaving the flag False, and the caller takes the
                        ' returned value as permission to delete.
                        blnReferenced = Not (.Fields("SignallingType").ValueLong(lngNetworkIndex) = 4) Or _
                            Not (lngANILISTSETID = .Fields("DSDBM_NETWORK_MDC_ANI_LIST_ID").ValueLong(lngNetworkIndex)) Or _
                            .Fields("DSDBM_NETWORK_MDC_DECODE_ENABLED").ValueLong(lngNetworkIndex) = 0

                        If Not blnReferenced Then
                            'This list is referenced by one or more networks
                            objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisAniListIsBeingUsedByOneOrMoreNetworksYouMustRemoveAllReferencesToThisAniListBeforeItCanBeDeleted, MsgBoxStyle.Exclamation)
                            Exit For
                        End If
                    Next
                End With

                'Need to remove members from list:
                objItemANIMEMBERS = .Items(27)

                ' Members are removed only when no network blocked the delete. The match array is
                ' walked from its upper bound down so that, if deleting a record shifts the ones
                ' after it, the record numbers still to be deleted stay valid.
                If blnReferenced Then
                    If objItemANIMEMBERS.FindMatchesLong("DSDBM_MDC_ANI_MEMBER_LIST_SET_ID", lngANILISTSETID, lngArray) Then
                        'Yes, need to delete member records:
                        For lngANILISTSETIDNDX = UBound6(lngArray, 1) To LBound6(lngArray, 1) Step -1
                            objItemANIMEMBERS.DeleteRecord(lngArray(lngANILISTSETIDNDX))
                        Next lngANILISTSETIDNDX
                    End If

                    If objItemANILIST.RecordCount > 1 Then
                        lngATGCurrentNr = .Field("1107.DSDBM_CURRENT_MDC_ANILIST_SET_ID").ValueLong(1)

                        ' After the delete the view moves to a neighbouring list. The last record
                        ' steps back and any other steps forward: with 3 lists and record 3 current it
                        ' shows record 2, and with record 1 current it also shows record 2.
                        If lngATGCurrentNr = objItemANILIST.RecordCount Then
                            lngATGCurrentNr = lngATGCurrentNr - 1
                        Else
                            lngATGCurrentNr = lngATGCurrentNr + 1
                        End If

                        lngNewRecordSet = objItemANILIST.Fields("DSDBM_MDC_ANI_LIST_SET_ID").ValueLong(lngATGCurrentNr)
                        GetVirtualANIIDView(objTier, lngNewRecordSet)

                        ' Networks still carrying the deleted list's label or ID are redirected to the
                        ' replacement list found above.
                        objItemNET.Fields("DSDBM_NETWORK_ANILIST_LABEL").ReplaceString(strANILISTSETLABEL, strTransistionLABEL)
                        objItemNET.Fields("DSDBM_NETWORK_MDC_ANI_LIST_ID").ReplaceLong(lngANILISTSETID, lngTransistionANILISTSETID)
                    Else
                        ' No list remains; the deleted list's members are gone, so the view empties.
                        GetVirtualANIIDView(objTier, lngANILISTSETID)
                    End If
                End If

                .UpdateUIOnFieldChange = bLvlDisableUpdateUi
            End With

        Finally
            objTier.CurrentProvider.UpdateUIOnFieldChange = bLvlDisableUpdateUi

        End Try

        ' True lets the delete proceed; False is returned when a network still uses the list.
        Return blnReferenced

    End Function
    Public Function OnValidateDeleteANIID(ByVal lngRecordNr As Integer, ByVal objTier As Types.Itier) As Boolean

        Dim lngHexANIID As Integer
        Dim lngMemberRecordNr As Integer

        Dim lngCurrentSetNr As Integer
        Dim lngANILISTSETID As Integer

        OnValidateDeleteANIID = False

        With objTier.CurrentProvider
            'Find the record in the member list having a 
            'NUMERIC-ANI-ID equaling the marked item
            lngCurrentSetNr = .Field("DSDBM_CURRENT_MDC_ANILIST_SET_ID").ValueLong(1)
            lngANILISTSETID = .Field("26.DSDBM_MDC_ANI_LIST_SET_ID").ValueLong(lngCurrentSetNr)
            lngHexANIID = ConvertHexToNumericInteger(.Field("1150.DSDBM_MDC_VIRTUAL_ANI_ID_HEX").ValueString(lngRecordNr))

            For lngMemberRecordNr = 1 To .Items(27).RecordCount

                If (lngANILISTSETID = .Field("27.DSDBM_MDC_ANI_MEMBER_LIST_SET_ID").ValueLong(lngMemberRecordNr)) AndAlso _
                   (lngHexANIID = .Field("27.DSDBM_MDC_ANI_DECODE_UNIT_ID").ValueLong(lngMemberRecordNr)) Then
                    'We found the member decode item associated with the
                    'list set and having the same numeric value as this member.
                    'ok mark it for deletion
                    .Items(27).DeleteRecord(lngMemberRecordNr)
                    ' Only the first matching member is deleted.
                    Exit For
                End If

            Next

            ' True is returned even when no member matched.
            OnValidateDeleteANIID = True

        End With

    End Function
    ''' <summary>
    ''' Rebuilds the label table entries from the lists and members before writing. There is one
    ''' parent record (type 44) per list in upper-case label order, each followed by its members
    ''' (type 45) in the same order. Parents, and each list's members, form circular double links
    ''' through NEXT_ITEM and PREV_ITEM. All IDs, links and pointers are zero-based: record number
    ''' minus 1.
    ''' </summary>
    Public Sub OnPrewriteProcessing(ByVal tier As Itier)

        Dim objItemAlias, objItemNetwork, objItemANIList, objItemANIID As IdbItem
        Dim Index As Integer
        Dim ParentIndex As Integer
        Dim lngFirstAliasNo As Integer

        Dim lngListRecNr As Integer
        Dim lngCnt1Cnt2 As Integer
        Dim lngMemberRecNr As Integer
        Dim lngFieldNr As Integer
        Dim lngNetworkNr As Integer

        Dim xarSortedItems1 As VString
        Dim xarSortedItems2 As VString

        Dim intNewRecord As Integer

        Const DECODE_SET_LISTS As Integer = 26
        Const DECODE_SETS_MEMBERS As Integer = 27
        Const ALIAS_ALPHAS As Integer = 73
        Const NETWORKS As Integer = 21

        Const OBJECT_MEMBER_FLD1 As String = "DSDBM_MDC_ANI_ID_VFIELD_LABEL"

        Const OBJECT_ALPHA_FLD1 As String = "DSDBM_MDC_ANI_LIST_VFIELD_LABEL"
        Const OBJECT_ALPHA_FLD2 As String = "DSDBM_MDC_ANI_LIST_SET_ID"

        Dim firstClggLabelRec As Integer
        Dim priorClggLabelRec As Integer
        Dim priorParentRec As Integer

        Dim strKey As String = String.Empty

        With tier.CurrentProvider

            objItemAlias = .Items(ALIAS_ALPHAS)
            objItemNetwork = .Items(NETWORKS)
            objItemANIList = .Items(DECODE_SET_LISTS)
            objItemANIID = .Items(DECODE_SETS_MEMBERS)

            xarSortedItems1 = New VString
            xarSortedItems2 = New VString

            xarSortedItems1.Sorted = True
            xarSortedItems1.OptionBase = CVOptBase.optBaseOne

            xarSortedItems2.Sorted = True
            xarSortedItems2.OptionBase = CVOptBase.optBaseOne

            ' for each ANI list build a key that is the label & record number
            For lngListRecNr = 1 To objItemANIList.RecordCount
                ' The key is the upper-case label plus the record number right-aligned in 10
                ' characters. Equal labels therefore stay separate keys and sort by record number,
                ' and the number can be read back from the last 10 characters. Example: label
                ' "Fleet" at record 7 gives "FLEET", nine spaces and "7".
                strKey = UCase(objItemANIList.Fields(OBJECT_ALPHA_FLD1).ValueString(lngListRecNr))
                strKey = strKey & Right(Space(10) & CStr(lngListRecNr), 10)
                xarSortedItems1.Add(strKey)
            Next lngListRecNr

            priorParentRec = 0
            firstClggLabelRec = 0

            ' Now loop thru the sorted lists creating an alias for each list and its members
            For lngCnt1Cnt2 = 1 To xarSortedItems1.Count
                ' record number is in last 10 chars
                lngListRecNr = CInt(Right(xarSortedItems1(lngCnt1Cnt2), 10))
                intNewRecord = objItemANIList.Fields(OBJECT_ALPHA_FLD2).ValueLong(lngListRecNr)

                ' add a record for Parent node
                ParentIndex = objItemAlias.AddRecord()
                If firstClggLabelRec = 0 Then
                    firstClggLabelRec = ParentIndex
                End If

                objItemAlias.Fields("DSDBM_ALPHA_LABEL_ID").ValueLong(ParentIndex) = ParentIndex - 1
                objItemAlias.Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(ParentIndex) = objItemANIList.Fields(OBJECT_ALPHA_FLD1).ValueString(lngListRecNr)
                objItemAlias.Fields("DSDBM_ALPHA_LABEL_TYPE").ValueLong(ParentIndex) = 44
                ' The list keeps the zero-based index of its parent label, which
                ' GetChannelProfileANIListLabel and GetANIListLabel read back with +1.
                objItemANIList.Fields("DSDBM_MDC_ANI_LIST_SET_LABEL_POINTER").ValueLong(lngListRecNr) = ParentIndex - 1

                'Sort the child record information before posting
                priorClggLabelRec = 0
                lngFirstAliasNo = 0
                ' The member sort buffer is reused for each list and must be emptied first.
                xarSortedItems2.Empty()

                'For all the member records assigned to the current ANI list:
                For lngMemberRecNr = 1 To objItemANIID.RecordCount

                    If intNewRecord = objItemANIID.Fields("DSDBM_MDC_ANI_MEMBER_LIST_SET_ID").ValueLong(lngMemberRecNr) Then

                        strKey = UCase(objItemANIID.Fields(OBJECT_MEMBER_FLD1).ValueString(lngMemberRecNr))

                        strKey = strKey & Right(Space(10) & CStr(lngMemberRecNr), 10)

                        xarSortedItems2.Add(strKey)

                    End If

                Next lngMemberRecNr

                '  post sorted member recs to next_item prior_item
                For lngFieldNr = 1 To xarSortedItems2.Count
                    ' sort index is in last 10 chars
                    lngMemberRecNr = CInt(Right(xarSortedItems2(lngFieldNr), 10))

                    Index = objItemAlias.AddRecord()

                    If lngFirstAliasNo = 0 Then
                        lngFirstAliasNo = Index
                    End If

                    objItemAlias.Fields("DSDBM_ALPHA_LABEL_ID").ValueLong(Index) = Index - 1
                    objItemAlias.Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(Index) = objItemANIID.Fields(OBJECT_MEMBER_FLD1).ValueString(lngMemberRecNr)
                    objItemAlias.Fields("DSDBM_ALPHA_LABEL_TYPE").ValueLong(Index) = 45
                    objItemAlias.Fields("DSDBM_ALPHA_LABEL_REF_ITEM_ID").ValueLong(Index) = lngMemberRecNr - 1

                    ' Each member keeps the zero-based index of its own label record, which
                    ' GetANIIDLabel reads back.
                    objItemANIID.Fields("DSDBM_MDC_ANI_DECODE_ALPHA_LABEL_REF").ValueLong(lngMemberRecNr) = Index - 1

                    ' post the Member label
                    If (priorClggLabelRec <> 0) Then
                        objItemAlias.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(priorClggLabelRec) = Index - 1
                        objItemAlias.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(Index) = priorClggLabelRec - 1
                    End If
                    priorClggLabelRec = Index
                Next lngFieldNr

                ' we have processed all members & posted to Alias close the sequence off
                If lngFirstAliasNo <> 0 Then
                    objItemAlias.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(Index) = lngFirstAliasNo - 1
                    objItemAlias.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(lngFirstAliasNo) = Index - 1
                End If

                ' link the parent node to its first member
                objItemAlias.Fields("DSDBM_ALPHA_LABEL_REF_ITEM_ID").ValueLong(ParentIndex) = lngFirstAliasNo - 1

                ' link the prior parent node to this one
                If priorParentRec <> 0 Then
                    objItemAlias.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(priorParentRec) = ParentIndex - 1
                    objItemAlias.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(ParentIndex) = priorParentRec - 1
                End If
                priorParentRec = ParentIndex

            Next lngCnt1Cnt2

            ' For TP9300 and TM9300 tiers the network list pointers are left as they are.
            If tier.TierName <> "TP9300" AndAlso tier.TierName <> "TM9300" Then
                'Assign the ANI List pointers of the networks:
                For lngNetworkNr = 1 To objItemNetwork.RecordCount
                    intNewRecord = objItemNetwork.Fields("DSDBM_NETWORK_MDC_ANI_LIST_ID").ValueLong(lngNetworkNr)
                    lngListRecNr = GetANIListRecordByID(tier.CurrentProvider, intNewRecord)
                    ' The pointer is the zero-based list record. An ID with no list gets -1 from
                    ' the lookup and so a pointer of -2, which GetChannelProfileANIListLabel then
                    ' ignores.
                    objItemNetwork.Fields("DSDBM_NETWORK_MDC_ANI_LIST_POINTER").ValueLong(lngNetworkNr) = lngListRecNr - 1
                Next
            End If

            ' now close the sequence of Parent nodes
            If firstClggLabelRec <> 0 Then
                objItemAlias.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(ParentIndex) = firstClggLabelRec - 1
                objItemAlias.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(firstClggLabelRec) = ParentIndex - 1
            End If
        End With
    End Sub
    ''' <summary>
    ''' Copies the virtual hex view back into the member item for the current list. All of that
    ''' list's members are deleted, one member is added per view row with the hex converted to its
    ''' number, the members are re-sorted by list ID and unit ID, and the view is emptied.
    ''' </summary>
    Private Sub SetVirtualANIListView(ByVal objTier As Types.Itier)
        Dim lngArray() As Integer
        Dim fields() As Types.IdbField

        Dim lngListHex As Integer
        Dim lngListANIID As Integer
        Dim lngANIIDHex As Integer
        Dim bLvlDisableUpdateUi As Boolean
        Dim lngListNdx As Integer
        Dim lngANIIDNdx As Integer

        ' Field-change UI updates are switched off for the bulk edit, and the prior setting is
        ' restored in Finally even when an exception escapes.
        bLvlDisableUpdateUi = objTier.CurrentProvider.UpdateUIOnFieldChange
        ReDim fields(1)


        Try
            objTier.CurrentProvider.UpdateUIOnFieldChange = False

            With objTier.CurrentProvider

                lngListHex = .Field("1107.DSDBM_CURRENT_MDC_ANILIST_SET_ID").ValueLong(1)
                lngListANIID = .Field("26.DSDBM_MDC_ANI_LIST_SET_ID").ValueLong(lngListHex)

                ' An empty view leaves the list's members untouched.
                If (.Items(1150).RecordCount > 0) Then
                    ' When the current list ID has no list record, members are not rewritten; the
                    ' view is cleared below either way.
                    If (GetANIListRecordByID(objTier.CurrentProvider, lngListANIID) = -1) Then
                        '   error condition.
                        '   Do nothing for now.

                    Else
                        'OK
                        'Step 1: Clear this ANI ID lists member list:
                        If (.Items(27).FindMatchesLong("DSDBM_MDC_ANI_MEMBER_LIST_SET_ID", lngListANIID, lngArray)) Then
                            'Yes, need to delete member records:
                            For lngListNdx = UBound6(lngArray, 1) To LBound6(lngArray, 1) Step -1
                                '   retain the member record.
                                lngANIIDHex = lngArray(lngListNdx)

                                '   delete the member list record for the appropriate ANI ID list.
                                .Items(27).DeleteRecord(lngANIIDHex)
                            Next lngListNdx
                        End If
                        'Step 2: Add valid entries to the list:
                        'Loop though the ANI ID hex values in the list
                        For lngANIIDHex = 1 To .Items(1150).RecordCount

                            ' Only unit ID, list ID and label are set here; the label reference is
                            ' assigned at prewrite.
                            lngANIIDNdx = .Items(27).AddRecordWithoutDefaults()

                            .Items(27).Fields("DSDBM_MDC_ANI_DECODE_UNIT_ID").ValueLong(lngANIIDNdx) = ConvertHexToNumericInteger(.Field("1150.DSDBM_MDC_VIRTUAL_ANI_ID_HEX").ValueString(lngANIIDHex))

                            .Items(27).Fields("DSDBM_MDC_ANI_MEMBER_LIST_SET_ID").ValueLong(lngANIIDNdx) = lngListANIID
                            .Items(27).Fields("DSDBM_MDC_ANI_ID_VFIELD_LABEL").ValueString(lngANIIDNdx) = .Field("1150.DSDBM_MDC_VIRTUAL_ANIID_LABEL").ValueString(lngANIIDHex)
                        Next lngANIIDHex

                        'Sort the member list by list and unit ID:
                        fields(0) = .Items(27).Fields("DSDBM_MDC_ANI_MEMBER_LIST_SET_ID")
                        fields(1) = .Items(27).Fields("DSDBM_MDC_ANI_DECODE_UNIT_ID")
                        .Items(27).SortValuesByField(fields, -1)

                    End If

                    'And now clean out the Provider so the hex view item is empty:
                    .ClearItemValues(1150, True)

                End If

            End With

        Finally
            objTier.CurrentProvider.UpdateUIOnFieldChange = bLvlDisableUpdateUi

        End Try

        objTier.Messenger.RefreshGridByUIID("DSDBM_MDC_VIRTUAL_ANI_ID_HEX")
    End Sub
    ''' <summary>
    ''' Rebuilds the view from the member records of the given list.
    ''' </summary>
    Private Sub GetVirtualANIIDView(ByVal tier As Types.Itier, ByVal aniListsetID As Integer)
        'Fill the virtual view with the ANI ID values associated with the ANI list:

        Dim bLvlDisableUpdateUi As Boolean = tier.CurrentProvider.UpdateUIOnFieldChange
        Dim lngArray() As Integer

        Try
            tier.CurrentProvider.UpdateUIOnFieldChange = False

            Dim blnFound As Boolean
            Dim lngMemberIndex As Integer
            Dim lngCount As Integer
            Dim lngARecordNr As Integer

            With tier.CurrentProvider

                'Clear our entire ANI ID list to start with:
                .ClearItemValues(1150, True)

                blnFound = .Items(27).FindMatchesLong("DSDBM_MDC_ANI_MEMBER_LIST_SET_ID", aniListsetID, lngArray)

                If blnFound Then
                    For lngCount = LBound6(lngArray, 1) To UBound6(lngArray, 1)
                        lngMemberIndex = lngArray(lngCount)
                        lngARecordNr = .Items(1150).AddRecordWithoutDefaults()
                        ' String6(4, 48) is four "0" characters and Right keeps the last four, so
                        ' the hex is left-padded to four digits, e.g. "1A" becomes "001A"; longer
                        ' text keeps only its last four.
                        .Items(1150).Fields("DSDBM_MDC_VIRTUAL_ANI_ID_HEX").ValueString(lngARecordNr) = _
                            Right(String6(4, 48) & ConvertNumericToHex(.Field("27.DSDBM_MDC_ANI_DECODE_UNIT_ID").ValueLong(lngMemberIndex), True), 4)

                        .Items(1150).Fields("DSDBM_MDC_VIRTUAL_ANIID_LABEL").ValueString(lngARecordNr) = _
                            .Field("27.DSDBM_MDC_ANI_ID_VFIELD_LABEL").ValueString(lngMemberIndex)
                    Next lngCount
                End If
            End With

            ' Updates are turned on just for the grid refresh; Finally then puts back the caller's
            ' setting.
            tier.CurrentProvider.UpdateUIOnFieldChange = True

            tier.Messenger.RefreshGridByUIID("DSDBM_MDC_VIRTUAL_ANI_ID_HEX")
        Finally
            tier.CurrentProvider.UpdateUIOnFieldChange = bLvlDisableUpdateUi
        End Try

    End Sub


    ''' <summary>
    ''' Labels are compared after Trim and case-sensitively, so " A" and "A" clash but "a" and "A"
    ''' do not. The untrimmed value is what gets stored.
    ''' </summary>
    Public Function OnChangeANIListLabel(ByVal objTier As Types.Itier, ByVal value As String, ByVal lngRecordNr As Integer) As Boolean
        OnChangeANIListLabel = False
        '  This function enforces uniqueness of the ani list label and
        '  copies the new label to every network referencing this ani list.

        Dim lngANIListsetID As Integer
        Dim lngNdx As Integer
        Dim lngANILISTLABELNDX As Integer
        Dim lngArray() As Integer

        '   Enforce uniqueness of ani list labels.
        With objTier.CurrentProvider
            With .Items(26)
                For lngNdx = 1 To .RecordCount
                    If (lngNdx = lngRecordNr) Then Continue For

                    If (Trim(value) = Trim(.Fields("DSDBM_MDC_ANI_LIST_VFIELD_LABEL").ValueString(lngNdx))) Then
                        '   Alert the user that the value must be unique.
                        objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisLabelAlreadyExistsForAAniListChooseAnotherLabel, MsgBoxStyle.Exclamation)
                        Exit Function
                    End If
                Next lngNdx

            End With

            lngANIListsetID = .Field("DSDBM_MDC_ANI_LIST_SET_ID").ValueLong(lngRecordNr)
            ' Networks keep their own copy of the list label, so each one holding this list's ID
            ' gets the new text.
            If .Items(21).FindMatchesLong("DSDBM_NETWORK_MDC_ANI_LIST_ID", lngANIListsetID, lngArray) Then
                For lngANILISTLABELNDX = LBound6(lngArray, 1) To UBound6(lngArray, 1)
                    lngNdx = lngArray(lngANILISTLABELNDX)
                    .Field("DSDBM_NETWORK_ANILIST_LABEL").ValueString(lngNdx) = value

                Next lngANILISTLABELNDX

            End If
        End With

        '  if we got this far, the change in label must be ok.

        OnChangeANIListLabel = True

    End Function

    ''' <summary>
    ''' varValue is ByRef: the caller receives the normalized text written back.
    ''' </summary>
    Public Function OnChangeANIID(ByVal objTier As Types.Itier, ByRef varValue As Object, ByVal lngRecordNr As Integer) As Boolean

        '  This is the hex to numeric ani id converter.  Validate the Hex, convert it to
        '  a numeric and then find the corresponding numeric value in the member list
        '  and enter the current hex value there.

        Dim strHexValue As String
        Dim lngRecIdx As Integer
        Dim lngArray() As Integer
        Dim numericANIID As Integer
        Dim strCurrentHexValue As String
        Dim lngCurrentListSetNr As Integer
        Dim lngListANIID As Integer

        OnChangeANIID = False

        ' Input is left-padded with zeros to four characters before conversion, so "1A" and "001A"
        ' name the same ID.
        strHexValue = CStr(varValue).ToUpper().PadLeft(4, "0"c)
        numericANIID = ConvertHexToNumericInteger(strHexValue)
        strCurrentHexValue = objTier.CurrentProvider.Items(1150).Fields("DSDBM_MDC_VIRTUAL_ANI_ID_HEX").ValueString(lngRecordNr)
        varValue = varValue.ToString().ToUpper()

        Dim memberAniListSetIDFields() As Types.IdbField = {Nothing, Nothing}

        ' For an unchanged value only the display is normalized: text starting with "0" is
        ' replaced by the padded form.
        If (strHexValue = strCurrentHexValue) Then
            If CStr(Left(varValue.ToString(), 1)) = "0" Then
                varValue = strHexValue
            End If
            OnChangeANIID = True
            Exit Function
        End If

        With objTier.CurrentProvider
            Dim objItemANIID = .Items(27)
            Dim objItemANILIST = .Items(26)
            lngCurrentListSetNr = .Field("DSDBM_CURRENT_MDC_ANILIST_SET_ID").ValueLong(1)
            lngListANIID = objItemANILIST.Fields("DSDBM_MDC_ANI_LIST_SET_ID").ValueLong(lngCurrentListSetNr)
            'Do we already have this value present for this ANI list?
            Dim blnFound As Boolean = False

            ' A match on both list ID and numeric ID means another member of this list already
            ' uses the value.
            If (objItemANIID.FindMatches(New String() {"DSDBM_MDC_ANI_MEMBER_LIST_SET_ID", "DSDBM_MDC_ANI_DECODE_UNIT_ID"}, New Object() {lngListANIID, numericANIID}, lngArray)) Then
                blnFound = True
            End If

            If (blnFound = True) Then
                objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisIDalreadyexistsforaANIlistmemberPleasechooseanotherID, MsgBoxStyle.Exclamation)
                Exit Function
            Else
                'Now, find the member record in the member list whose unit-decode
                'field value matches the current hex item's value (should be one and only one
                'record like this):
                lngRecIdx = GetANIRecordByID(objTier.CurrentProvider, lngListANIID, ConvertHexToNumericInteger(strCurrentHexValue))

                objItemANIID.Fields("DSDBM_MDC_ANI_DECODE_UNIT_ID").ValueLong(lngRecIdx) = ConvertHexToNumericInteger(strHexValue)
                memberAniListSetIDFields(0) = .Field("27.DSDBM_MDC_ANI_MEMBER_LIST_SET_ID")
                memberAniListSetIDFields(1) = .Field("27.DSDBM_MDC_ANI_DECODE_UNIT_ID")
                .Items(27).SortValuesByField(memberAniListSetIDFields, -1)
                varValue = strHexValue
                OnChangeANIID = True

            End If
        End With

    End Function

    ''' <summary>
    ''' Uniqueness is checked only against rows of the current view, on trimmed text and
    ''' case-sensitively.
    ''' </summary>
    Public Function OnChangeANIIDLabel(ByVal objTier As Types.Itier, ByVal value As String, ByVal lngRecordNr As Integer) As Boolean
        '  This method enforces uniqueness among the ani member labels
        '  of the current ani list.

        Dim lngNdx As Integer

        With objTier.CurrentProvider
            For lngNdx = 1 To .Items(1150).RecordCount
                If (lngNdx = lngRecordNr) Then Continue For

                If (Trim(value) = Trim(.Field("1150.DSDBM_MDC_VIRTUAL_ANIID_LABEL").ValueString(lngNdx))) Then
                    '   Alert the user that the value must be unique.
                    objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisLabelAlreadyExistsWithinThisAniListChooseAnotherLabel, MsgBoxStyle.Exclamation)
                    Exit Function
                End If
            Next lngNdx


            'OK, since we got this far, find the member record corresponding
            'to this member in the virtual view.
            'Then assign the new label as the value of the
            'ANI List member item's ANI ID label field.
            Dim lngCurrentANILISTNR As Integer
            Dim lngANILISTSETID As Integer
            Dim lngUnitID As Integer
            Dim lngMemberRecNr As Integer

            lngCurrentANILISTNR = .Field("1107.DSDBM_CURRENT_MDC_ANILIST_SET_ID").ValueLong(1)
            lngANILISTSETID = .Field("26.DSDBM_MDC_ANI_LIST_SET_ID").ValueLong(lngCurrentANILISTNR)
            ' The row's hex ID plus the current list ID identify its member record.
            lngUnitID = ConvertHexToNumericInteger(.Field("1150.DSDBM_MDC_VIRTUAL_ANI_ID_HEX").ValueString(lngRecordNr))

            'So, find the record in the member list having a 
            'NUMERIC-ANI-ID equaling the marked item
            '  (assume it's here!)
            lngMemberRecNr = GetANIRecordByID(objTier.CurrentProvider, lngANILISTSETID, lngUnitID)

            .Field("27.DSDBM_MDC_ANI_ID_VFIELD_LABEL").ValueString(lngMemberRecNr) = value

        End With

        OnChangeANIIDLabel = True
    End Function

    ''' <summary>
    ''' Tone blanking is cleared on every change of the decode flag, whichever way it went.
    ''' </summary>
    Public Function OnChangeMdcDecodeEnabled(ByVal objTier As Types.Itier, ByVal lngRecordNr As Integer) As Boolean

        '   This is used to enforce the valid tone blanking and decode relationship.
        '   If mdc decode is deselected then its tone blanking must also be deselected. CASE 31811.

        objTier.CurrentProvider.Items(21).Fields("DSDBM_MDC_TONE_BLANKING_ENABLED").ValueLong(lngRecordNr) = 0

        Return True

    End Function

    Public Function OnChangeChannelProfileANIList(ByVal objTier As Types.Itier, ByVal strUIID As String, ByVal varValue As Object, ByVal lngRecordNr As Integer) As Boolean

        'This function converts from the selected list name to the network's ANI-List-ID field

        Dim lngValue As Integer
        Dim intRecordNumbers() As Integer

        With objTier.CurrentProvider
            'Was the value found in the ANI list view?
            If .Items(26).FindMatchesString("DSDBM_MDC_ANI_LIST_VFIELD_LABEL", varValue, intRecordNumbers) Then
                'Yes, assign the list's ID to the network's ANI list ID field:
                lngValue = .Field("DSDBM_MDC_ANI_LIST_SET_ID").ValueLong(intRecordNumbers(0))

                .Field("DSDBM_NETWORK_MDC_ANI_LIST_ID").ValueLong(lngRecordNr) = lngValue

                Return True
            End If

        End With

        'No, can't locate?!
        Return False

    End Function
    ''' <summary>
    ''' Returns the lowest ID filling a gap between stored IDs, else one above the largest, else one
    ''' below the smallest, else -1. Example: stored 0, 1, 3 give 2; stored 0, 1, 2 give 3 when the
    ''' field maximum is above 2.
    ''' </summary>
    Private Function GenerateID(ByVal objItem As IdbItem, ByVal strIdField As String) As Integer

        Dim lngThisID As Integer
        Dim lngIdCnt As Integer
        Dim lngStoredCount As Integer
        Dim lngLastID As Integer
        Dim xarStoredIDs As VLong
        Dim lngIDNr As Integer
        Dim lngMaxID, lngMinID, lngUnusedID As Integer
        Dim fldID As IdbField

        GenerateID = -1

        xarStoredIDs = New VLong
        xarStoredIDs.Sorted = True

        fldID = objItem.Fields(strIdField)
        ' The last record is left out because callers add the new record before asking for its ID.
        lngStoredCount = fldID.RecordCount - 1
        xarStoredIDs.Capacity = lngStoredCount

        For lngIDNr = 1 To lngStoredCount
            ' get stored ids into array offset must be another var
            xarStoredIDs.Add(fldID.ValueLong(lngIDNr))
        Next lngIDNr

        ' Find available ID
        lngUnusedID = -1

        For lngThisID = 0 To (xarStoredIDs.Count - 1)
            lngIdCnt = xarStoredIDs(lngThisID)

            If lngThisID = 0 Then
                ' set default values
                lngLastID = lngIdCnt
                lngMinID = lngIdCnt
                lngMaxID = lngIdCnt
            End If


            ' Only gaps between neighbouring sorted values count, so stored 4, 5 give 6, not 0.
            ' Duplicate IDs differ by zero and are not taken as a gap.
            If (lngIdCnt - lngLastID) > 1 Then
                lngUnusedID = lngLastID + 1
                Exit For
            ElseIf (lngLastID - lngIdCnt) > 1 Then
                lngUnusedID = lngIdCnt + 1
                Exit For
            End If

            If lngIdCnt > lngMaxID Then
                lngMaxID = lngIdCnt
            ElseIf lngIdCnt < lngMinID Then
                lngMinID = lngIdCnt
            End If

            lngLastID = lngIdCnt
        Next lngThisID


        ' With no stored IDs the minimum and maximum stay 0, so the result is 1 when the field
        ' maximum is above 0.
        If lngUnusedID = -1 Then
            ' or get next un-used ID
            If (lngMaxID < fldID.Max) Then
                lngUnusedID = lngMaxID + 1
            ElseIf (lngMinID > fldID.Min) Then
                lngUnusedID = lngMinID - 1
            End If
        End If

        GenerateID = lngUnusedID

    End Function

    ''' <summary>
    ''' Returns the first list record with the ID, or -1.
    ''' </summary>
    Private Function GetANIListRecordByID(ByVal objProvider As Types.Iprovider, ByVal lngANIListsetID As Integer) As Integer

        '  Find a record in the ANI List Definition view which matches the ANI List Set ID

        Dim lngRecordNr As Integer
        Dim objItem As Types.IdbItem

        GetANIListRecordByID = -1

        'Reference to the ANI List Definition view:
        With objProvider
            objItem = .Items(26)

            'Check each record in the item:
            For lngRecordNr = 1 To objItem.RecordCount
                'Is this the ANI List being searched for?
                If (lngANIListsetID = objItem.Fields("DSDBM_MDC_ANI_LIST_SET_ID").ValueLong(lngRecordNr)) Then
                    'Yes, return the searched-for value:
                    GetANIListRecordByID = lngRecordNr
                    Exit For
                End If
            Next lngRecordNr
        End With

    End Function
    ''' <summary>
    ''' Returns the first member record matching both list ID and numeric ID, or -1.
    ''' </summary>
    Private Function GetANIRecordByID(ByVal objProvider As Types.Iprovider, ByVal lngANIListsetID As Integer, ByVal lngANIID As Integer) As Integer

        '  Find a record in the ANI member list which matches the
        'ANI List Set number and the numeric (binary) value of the hexadecimal
        'ANI ID:

        Dim lngRecordNr As Integer
        Dim objItem As Types.IdbItem

        GetANIRecordByID = -1

        With objProvider
            'Reference to the ANI ID member list:
            objItem = .Items(27)

            'Check each record in the item:
            For lngRecordNr = 1 To objItem.RecordCount
                'Is this the ANI ID being searched for?
                If (lngANIListsetID = objItem.Fields("DSDBM_MDC_ANI_MEMBER_LIST_SET_ID").ValueLong(lngRecordNr)) And _
                   (lngANIID = objItem.Fields("DSDBM_MDC_ANI_DECODE_UNIT_ID").ValueLong(lngRecordNr)) Then
                    'Yes, return the searched-for value:
                    GetANIRecordByID = lngRecordNr
                    Exit For
                End If
            Next lngRecordNr
        End With
    End Function


    ''' <summary>
    ''' After reading, the view shows the members of the first list record.
    ''' </summary>
    Public Sub OnPostReadProcessing(ByVal tier As Itier)
        GetVirtualANIIDView(tier, tier.CurrentProvider.Field("26.DSDBM_MDC_ANI_LIST_SET_ID").ValueLong(1))
    End Sub

    ''' <summary>
    ''' Fills view row lngRecordNr with a free four-digit hex ID and a unique label, then adds the
    ''' matching member record and re-sorts the members.
    ''' </summary>
    Private Function ProcessNewANIID(ByVal Provider As Types.Iprovider, ByVal lngANIListsetID As Integer, ByVal lngRecordNr As Integer, ByVal objTier As Types.Itier) As Boolean

        Dim lngRetValue As Integer
        Dim lngItemIndex As Integer
        Dim lngIDsuffix As Integer
        Dim objItemANIID As Types.IdbItem
        Dim objItem As Types.IdbItem
        Dim lngFields As Integer
        Dim fld_ANILISTSETID_ANIID() As Types.IdbField

        ProcessNewANIID = False
        Dim sOldLabel As String = String.Empty
        Dim strIdValue As String = String.Empty
        '  Message template.
        Dim strTemplate As String = String.Empty
        ReDim fld_ANILISTSETID_ANIID(1)

        '  Create a new member record, building off of the ANI ID value.

        With Provider
            objItem = .Items(1150)
            objItemANIID = .Items(27)

            ' A view holding only the new row has nothing to clash with, so it gets 0001 without a
            ' search.
            If objItem.RecordCount <> 1 Then
                ' Example: rows 0001, 0002 and the new blank row give 3 and "0003".
                lngIDsuffix = GenerateHexANIID(objItem, "DSDBM_MDC_VIRTUAL_ANI_ID_HEX", 1, objItem.MaxRecords, strIdValue)
            Else
                strIdValue = "0001"
                lngIDsuffix = 1
            End If


            If lngIDsuffix > -1 Then

                strTemplate = TerminalSupportSoftwareResources.Properties.Resources.Ani_Tk0_
                sOldLabel = objTier.Messenger.Translate(strTemplate, lngIDsuffix)
                lngFields = 1

                ' Same retry scheme as list labels. The first template takes the numeric ID and
                ' later ones add a counter from 2, skipping the row being filled.
                Do
                    Dim MsgExists As Boolean = False

                    For lngRetValue = 1 To objItem.RecordCount

                        If lngRetValue = lngRecordNr Then Continue For

                        If (sOldLabel = objItem.Fields("DSDBM_MDC_VIRTUAL_ANIID_LABEL").ValueString(lngRetValue)) Then
                            lngFields = lngFields + 1
                            strTemplate = TerminalSupportSoftwareResources.Properties.Resources.Ani_Tk0__Tk1_
                            sOldLabel = objTier.Messenger.Translate(strTemplate, lngIDsuffix, lngFields)
                            MsgExists = True
                            Exit For
                        End If
                    Next lngRetValue

                    If (MsgExists = False) Then
                        Exit Do
                    End If

                Loop

                objItem.Fields("DSDBM_MDC_VIRTUAL_ANI_ID_HEX").ValueString(lngRecordNr) = Right(String6(4, 48) & strIdValue, 4)
                objItem.Fields("DSDBM_MDC_VIRTUAL_ANIID_LABEL").ValueString(lngRecordNr) = sOldLabel

                'And the member record:
                lngItemIndex = objItemANIID.AddRecord()


                objItemANIID.Fields("DSDBM_MDC_ANI_DECODE_UNIT_ID").ValueLong(lngItemIndex) = lngIDsuffix
                objItemANIID.Fields("DSDBM_MDC_ANI_MEMBER_LIST_SET_ID").ValueLong(lngItemIndex) = lngANIListsetID
                objItemANIID.Fields("DSDBM_MDC_ANI_ID_VFIELD_LABEL").ValueString(lngItemIndex) = sOldLabel
                ' -1 marks the label reference as unassigned until OnPrewriteProcessing sets it.
                objItemANIID.Fields("DSDBM_MDC_ANI_DECODE_ALPHA_LABEL_REF").ValueLong(lngItemIndex) = -1

                fld_ANILISTSETID_ANIID(0) = .Field("27.DSDBM_MDC_ANI_MEMBER_LIST_SET_ID")
                fld_ANILISTSETID_ANIID(1) = .Field("27.DSDBM_MDC_ANI_DECODE_UNIT_ID")
                .Items(27).SortValuesByField(fld_ANILISTSETID_ANIID, -1)

                ProcessNewANIID = True
            End If
        End With

    End Function
    ''' <summary>
    ''' Returns the first number from lngStart to lngMax whose padded hex text is absent from the
    ''' field, and sets strHexValue to that text.
    ''' </summary>
    Private Function GenerateHexANIID(ByVal objItem As IdbItem, ByVal strIdField As String, ByVal lngStart As Integer, ByVal lngMax As Integer, ByRef strHexValue As String) As Integer
        'This is a specialized ID generator.  Distance and granularity are not important.  
        'This function needs to find a four-digit hex ID value that is not currently in use.

        Dim lngIDNr As Integer
        Dim strHexNumber As String

        strHexNumber = String.Empty
        For lngIDNr = lngStart To lngMax
            strHexNumber = ConvertNumericToHex(lngIDNr, True)
            strHexNumber = Right(String6(4, 48) & strHexNumber, 4)
            If objItem.Fields(strIdField).FindString(strHexNumber, CVSearchDirection.searchForward) = -1 Then
                ' NOT FOUND USE THIS OUT SIDE OF THIS FUNCTION
                GenerateHexANIID = lngIDNr
                strHexValue = strHexNumber
                Exit Function

            End If
        Next lngIDNr

    End Function

End Class
