Imports TerminalSupportSoftwareResources.Properties
Imports Garteno.utilities
Imports Types
Imports XpaCore
Imports DorteTia.VB6Library


''' <summary>
''' Call lists are stored in CALL_LISTS, and their members in CALL_IDS tagged with the list's
''' set ID. VIRTUAL_CALL_IDS holds the members of one list at a time for the grid and is written
''' back by SetVirtualCallListView.
''' </summary>
Public Class clsCallLists
    Inherits ListBase

#Region " Properties "

#Region " List properties "

    ''' <summary>
    ''' Each override names the item or field that ListBase works on for call lists and their
    ''' members.
    ''' </summary>
    Protected Overrides ReadOnly Property NavigatorField As String
        Get
            NavigatorField = DBM_CURRENT_CALLLIST_SET_RECORD
        End Get
    End Property

    Protected Overrides ReadOnly Property ListItem As dsdbm_items_main
        Get
            ListItem = dsdbm_items_main.DSDBM_CALL_LISTS
        End Get
    End Property

    Protected Overrides ReadOnly Property ListIdField As String
        Get
            ListIdField = DBM_CALLLIST_SET_ID
        End Get
    End Property

    Protected Overrides ReadOnly Property ListLabelField As String
        Get
            ListLabelField = DBM_CALL_LIST_VFIELD_LABEL
        End Get
    End Property

    Protected Overrides ReadOnly Property ListLabelPointerField As String
        Get
            ListLabelPointerField = DBM_CALLLIST_SET_LABEL_POINTER
        End Get
    End Property

    Protected Overrides ReadOnly Property ListLabelType As dsdbm_alphaLabelType_t
        Get
            ListLabelType = dsdbm_alphaLabelType_t.DSDBM_ALT_CALLLIST_SET
        End Get
    End Property

#End Region

#Region " Member properties "

    Protected Overrides ReadOnly Property MembersItem As dsdbm_items_main
        Get
            MembersItem = dsdbm_items_main.DSDBM_CALL_IDS
        End Get
    End Property

    ''' <summary>
    ''' The per-list view that the member grid edits, as opposed to MembersItem, which holds
    ''' every list's members.
    ''' </summary>
    Protected Overrides ReadOnly Property MembersItemVirtual As dsdbm_items_main
        Get
            MembersItemVirtual = dsdbm_items_main.DSDBM_VIRTUAL_CALL_IDS
        End Get
    End Property

    Protected Overrides ReadOnly Property MemberListIdField As String
        Get
            MemberListIdField = DBM_CALLID_MEMBER_SET_ID
        End Get
    End Property

    Protected Overrides ReadOnly Property MemberIdField As String
        Get
            MemberIdField = DBM_CALL_ID
        End Get
    End Property

    Protected Overrides ReadOnly Property MemberLabelField As String
        Get
            MemberLabelField = DBM_CALLID_VFIELD_LABEL
        End Get
    End Property

    Protected Overrides ReadOnly Property MemberLabelPointerField As String
        Get
            MemberLabelPointerField = DBM_CALLID_LABEL_POINTER
        End Get
    End Property

    Protected Overrides ReadOnly Property MemberLabelType As dsdbm_alphaLabelType_t
        Get
            MemberLabelType = dsdbm_alphaLabelType_t.DSDBM_ALT_CALLID
        End Get
    End Property
#End Region

#Region " Network Properties "

    Protected Overrides ReadOnly Property NetworkListIdField As String
        Get
            NetworkListIdField = DBM_NETWORK_CALLID_SET_ID
        End Get
    End Property

    Protected Overrides ReadOnly Property NetworkListPointerField As String
        Get
            NetworkListPointerField = DBM_NETWORK_CALLID_SET_POINTER
        End Get
    End Property

    Protected Overrides ReadOnly Property NetworkItem As dsdbm_items_main
        Get
            NetworkItem = dsdbm_items_main.DSDBM_NETWORKS
        End Get
    End Property

#End Region

#End Region

#Region " Event handlers "

    ''' <summary>
    ''' newValue is a record number in CALL_LISTS. It is turned into that list's set ID before
    ''' the view is loaded.
    ''' </summary>
    Public Function OnNavigateCallLists(objTier As Itier, newValue As Integer) As Boolean
        Dim lngNewCallListSetId As Integer
        Dim reTrue As Boolean = False

        lngNewCallListSetId = objTier.CurrentProvider.Items(dsdbm_items_main.DSDBM_CALL_LISTS).Fields(DBM_CALLLIST_SET_ID).ValueLong(newValue)

        'Get the Parent of this Call Id View
        If Not GetVirtualCallIDView(objTier, lngNewCallListSetId) Then Return reTrue

        'Refresh the Grid to show the latest selection
        objTier.Messenger.RefreshGridByUIID(DBM_VIRTUAL_CALL_ID)
        reTrue = True

        Return reTrue

    End Function

    ''' <summary>
    ''' Runs after the grid has added a call list row, which this code expects to be the last
    ''' record of CALL_LISTS. It gives the row a unique set ID and label and creates its first
    ''' member. Adding a list therefore always adds one member, which is why
    ''' OnValidateAddCallList checks member capacity.
    ''' </summary>
    Public Function PostAddProcessingCallList(objTier As Itier, Provider As Iprovider, GridID As String) As Boolean
        Dim CallListSet As IdbItem
        Dim CallListMember As IdbItem

        Dim intCallListRecordNr As Integer

        Dim lngHooterLoop As Integer
        Dim newUniqueId As Integer
        Dim intHooterCount As Integer

        Dim blnContinue As Boolean

        Dim blnUpdate As Boolean
        Dim blnUpdated As Boolean = False
        Dim lngVirtualCallIDItemIndex As Integer
        Dim newCallListLabel As String = String.Empty
        Dim messageFormat As String = String.Empty

        Try
            With Provider
                ' Turn on deferred updates
                CallListMember = .Items(dsdbm_items_main.DSDBM_VIRTUAL_CALL_IDS)
                CallListSet = .Items(dsdbm_items_main.DSDBM_CALL_LISTS)
                blnUpdate = .UpdateUIOnFieldChange
                blnUpdated = True
                .UpdateUIOnFieldChange = False

                'Sets the View to show the CallID associated with this Call List
                SetVirtualCallListView(objTier)


                'A new Call ID corresponding to the new list
                lngVirtualCallIDItemIndex = CallListSet.RecordCount
                newUniqueId = GenerateID(CallListSet, DBM_CALLLIST_SET_ID)
                CallListSet.Fields(DBM_CALLLIST_SET_ID).ValueLong(lngVirtualCallIDItemIndex) = newUniqueId

                messageFormat = Resources.CallList_Tk0_
                newCallListLabel = objTier.Messenger.Translate(messageFormat, newUniqueId)
                intHooterCount = 1
                Do
                    blnContinue = False
                    For lngHooterLoop = 1 To CallListSet.RecordCount
                        If (lngHooterLoop <> lngVirtualCallIDItemIndex) AndAlso (newCallListLabel = CallListSet.Fields(DBM_CALL_LIST_VFIELD_LABEL).ValueString(lngHooterLoop)) Then
                            intHooterCount += 1
                            messageFormat = Resources.CallList_Tk0__Tk1_
                            newCallListLabel = objTier.Messenger.Translate(messageFormat, newUniqueId, intHooterCount)
                            blnContinue = True
                            Exit For
                        End If
                    Next lngHooterLoop
                Loop While blnContinue

                CallListSet.Fields(DBM_CALL_LIST_VFIELD_LABEL).ValueString(lngVirtualCallIDItemIndex) = newCallListLabel

                'Create Members for the associated Call ID
                intCallListRecordNr = CallListMember.AddRecord

                PostAddProcessingCallList = ProcessNewCallID(Provider, newUniqueId, intCallListRecordNr, objTier)

                'Restore update screen text mode
                .UpdateUIOnFieldChange = blnUpdate

                'Indicate no longer necessary to restore
                blnUpdated = False

                CallListSet = Nothing
                CallListMember = Nothing
            End With

        Catch
            ' Puts back the update flag only if it was actually switched off. The function
            ' then returns its current value, which is False unless ProcessNewCallID had
            ' already finished.
            If blnUpdated Then
                objTier.CurrentProvider.UpdateUIOnFieldChange = blnUpdate
            End If
            Return PostAddProcessingCallList
        End Try
    End Function

    ''' <summary>
    ''' The grid has just appended a row to the virtual view, so RecordCount is that row's
    ''' index. The member is filed under the list the navigator points at.
    ''' </summary>
    Public Function PostAddProcessingCallID(objTier As Itier, Provider As Iprovider, GridID As String) As Boolean
        Dim lngCallListSetRecord As Integer
        Dim lngCallListSetId As Integer
        Dim lngCallIdRecordNr As Integer

        lngCallListSetRecord = Provider.Field(DBM_CURRENT_CALLLIST_SET_RECORD).ValueLong(1)
        lngCallListSetId = Provider.Items(dsdbm_items_main.DSDBM_CALL_LISTS).Fields(DBM_CALLLIST_SET_ID).ValueLong(lngCallListSetRecord)
        lngCallIdRecordNr = Provider.Items(dsdbm_items_main.DSDBM_VIRTUAL_CALL_IDS).RecordCount

        Return ProcessNewCallID(Provider, lngCallListSetId, lngCallIdRecordNr, objTier)

    End Function

    Public Function OnValidateAddCallList(objTier As Itier) As Boolean
        Dim lngMaxCalls As Integer
        Dim blnValid As Boolean
        Dim strMsg As String = String.Empty

        blnValid = False

        With objTier
            ' A new list always gets one member (see PostAddProcessingCallList), so the limit
            ' checked is the total number of member records, not the number of lists.
            lngMaxCalls = .CurrentProvider.Items(dsdbm_items_main.DSDBM_CALL_IDS).MaxRecords

            'Verify that we limit will not be exceeded when adding this member
            If .CurrentProvider.Items(dsdbm_items_main.DSDBM_CALL_IDS).Fields(DBM_CALLID_MEMBER_SET_ID).RecordCount >= lngMaxCalls Then
                strMsg = Resources.UnableToAddAnotherCallListAsTheNumberOfAssignedRadioIdsIsAlreadyAtTheMaximumOf_Tk0_
                .Messenger.MsgBox(strMsg, vbOKOnly + vbExclamation, lngMaxCalls)
                Return False
            End If

            blnValid = True
        End With

        Return blnValid
    End Function

    Public Function OnValidateAddCallID(objTier As Itier) As Boolean
        Dim lngCallListSetRecord As Integer

        Dim blnValid As Boolean
        Dim strMsg As String = String.Empty

        blnValid = False

        'Get the record of the parent call List
        lngCallListSetRecord = objTier.CurrentProvider.Field(DBM_CURRENT_CALLLIST_SET_RECORD).ValueLong(1)

        With objTier.CurrentProvider
            blnValid = .Items(dsdbm_items_main.DSDBM_CALL_IDS).Fields(DBM_CALLID_MEMBER_SET_ID).RecordCount < .Items(dsdbm_items_main.DSDBM_CALL_IDS).MaxRecords

            If Not blnValid Then
                strMsg = Resources.TheMaximumNumberOfRadioIdsAllowedInCallListsIs_Tk0_
                objTier.Messenger.MsgBox(strMsg, vbOKOnly + vbExclamation,
                                         .Items(dsdbm_items_main.DSDBM_CALL_IDS).MaxRecords)
            End If
        End With

        ' The trunking check runs only after the capacity check passes, so at most one message
        ' is shown.
        If (blnValid) AndAlso (IsListUsedByProtectedTrunkNetwork(objTier, lngCallListSetRecord)) Then
            blnValid = False
            strMsg = Resources.ThisCallListIsBeingUsedByAProtectedTrunkingNetworkyouNeedAValidTrunkingKeyToAddANewUnitIdInThisLis
            objTier.Messenger.MsgBox(strMsg, vbOKOnly + vbExclamation)
        End If

        Return blnValid
    End Function

    ''' <summary>
    ''' Refuses deletion while any network or address book entry refers to the list. Exit Try
    ''' still runs the Finally block, so the update flag is restored on every path.
    ''' </summary>
    Public Function OnValidateDeleteCallList(recordNumber As Integer, tier As Itier) As Boolean

        Dim lngCallListSetRecord As Integer

        Dim intLoopNetworks As Integer
        Dim blnUpdate As Boolean
        Dim lngNewCallListSetId As Integer
        Dim lngDeactivatingCallListSetId As Integer

        Dim blnReturn As Boolean = False

        ' Set up error handler to restore screen update
        Try
            With tier.CurrentProvider
                'Change screen update temporarily
                blnUpdate = .UpdateUIOnFieldChange
                .UpdateUIOnFieldChange = False
                lngDeactivatingCallListSetId = .Items(dsdbm_items_main.DSDBM_CALL_LISTS).Fields(DBM_CALLLIST_SET_ID).ValueLong(recordNumber)

                'If nothing wrong
                '  Continue with deletion
                For intLoopNetworks = 1 To .Items(dsdbm_items_main.DSDBM_NETWORKS).RecordCount
                    'Unique ID of networks to verify which one needs upadte
                    If lngDeactivatingCallListSetId = .Items(dsdbm_items_main.DSDBM_NETWORKS).Fields(DBM_NETWORK_CALLID_SET_ID).ValueLong(intLoopNetworks) Then
                        tier.Messenger.MsgBox(Resources.ThisCallListIsBeingUsedByOneOrMoreNetworksYouMustRemoveAllReferencesToThisCallListBeforeItCanBeDelete,
                                              vbOKOnly + vbExclamation)
                        blnReturn = False
                        Exit Try
                    End If
                Next intLoopNetworks

                'Check if this Call List is being used by any Address Book Entries
                If (IsCallListSetIdUsedByAddressBookEntries(tier, lngDeactivatingCallListSetId)) Then
                    tier.Messenger.MsgBox(Resources.ThisCallListIsBeingUsedByAnAddressBookEntryYouMustRemoveAllReferencesToThisCallListBeforeItC,
                                           vbOKOnly + vbExclamation)
                    blnReturn = False
                    Exit Try

                End If

                'Delete the CallID association and its members
                .Items(dsdbm_items_main.DSDBM_CALL_IDS).EmptyItemByFilterLong(DBM_CALLID_MEMBER_SET_ID, lngDeactivatingCallListSetId, True)

                'Before updating the widget, determine if it is the 
                'last member of the list that is being deleted. If
                'so, we are going to reposition the widget to point to
                'the previous call list. Otherwise, we will 
                'point it to the call list below. The call will 
                'already have been deleted in the prvious step prior
                'to calling this function.

                lngCallListSetRecord = .Items(dsdbm_items_main.DSDBM_METADATA).Fields(DBM_CURRENT_CALLLIST_SET_RECORD).ValueLong(1)

                ' Will deleting this record change the number of records?
                If lngCallListSetRecord = .Items(dsdbm_items_main.DSDBM_CALL_LISTS).RecordCount Then
                    ' Yes, will become one less. Present previous one.
                    lngCallListSetRecord = lngCallListSetRecord - 1
                Else
                    ' No. Present following one.
                    lngCallListSetRecord = lngCallListSetRecord + 1

                End If

                ' Set the metadata correctly
                lngNewCallListSetId = .Items(dsdbm_items_main.DSDBM_CALL_LISTS).Fields(DBM_CALLLIST_SET_ID).ValueLong(lngCallListSetRecord)

                'Update address book entry disabled targets for call list
                gobjLocalTier.AddressBookEntry.UpdateAddressBookDisabledCallListSetIdFields(tier.CurrentProvider, lngDeactivatingCallListSetId, lngNewCallListSetId)

                'Refresh the grids with the latest info
                GetVirtualCallIDView(tier, lngNewCallListSetId)

                blnReturn = True
            End With
        Finally
            'Restore screen display
            tier.CurrentProvider.UpdateUIOnFieldChange = blnUpdate

        End Try

        Return blnReturn

    End Function

    ''' <summary>
    ''' Checks are done in order: protected trunking first, then address book use. Only when
    ''' both pass is the matching CALL_IDS record deleted. If no record matches, nothing is
    ''' deleted and the result is still True.
    ''' </summary>
    Public Function OnValidateDeleteCallID(recordNumber As Integer, tier As Itier) As Boolean

        Dim lngCallId As Integer
        Dim lngCallListSetRecord As Integer
        Dim lngCallListId As Integer
        Dim lngCallidMemberSetID As Integer

        Dim blnValid As Boolean = False
        Dim strMessage As String = String.Empty

        With tier.CurrentProvider
            'Get the call list SET ID
            lngCallListSetRecord = .Field(DBM_CURRENT_CALLLIST_SET_RECORD).ValueLong(1)
            lngCallListId = .Items(dsdbm_items_main.DSDBM_CALL_LISTS).Fields(DBM_CALLLIST_SET_ID).ValueLong(lngCallListSetRecord)

            'Get the call id
            lngCallId = .Items(dsdbm_items_main.DSDBM_VIRTUAL_CALL_IDS).Fields(DBM_VIRTUAL_CALL_ID).ValueLong(recordNumber)

            'Is this Call List being used by a Protected Trunking Network
            'Check if this Call List is being used by a Protected Talk Group and if yes, complain
            blnValid = Not IsListUsedByProtectedTrunkNetwork(tier, lngCallListId)

            If Not blnValid Then
                strMessage = Resources.ThisCallListIsBeingUsedByAProtectedTrunkingNetworkyouNeedAValidTrunkingKeyToDeleteAUnitIdInThisLi
                tier.Messenger.MsgBox(strMessage, vbOKOnly + vbExclamation)
            Else
                'Check if this Call ID is being used by any Address Book Entries
                blnValid = Not IsCallIdUsedByAddressBookEntry(tier, lngCallId, lngCallListId)
                If Not blnValid Then
                    strMessage = Resources.ThisCallIdIsBeingUsedByAnAddressBookEntryYouMustRemoveAllReferencesToThisCallIdBeforeItCanBeDelete
                    tier.Messenger.MsgBox(strMessage, vbOKOnly + vbExclamation)
                Else
                    ' Find the record number of the network in the Call List Set.
                    For lngCallidMemberSetID = 1 To .Items(dsdbm_items_main.DSDBM_CALL_IDS).RecordCount
                        ' Check if this is the list we are deleting the member from.
                        If (lngCallListId = .Items(dsdbm_items_main.DSDBM_CALL_IDS).Fields(DBM_CALLID_MEMBER_SET_ID).ValueLong(lngCallidMemberSetID)) AndAlso
                           (lngCallId = .Items(dsdbm_items_main.DSDBM_CALL_IDS).Fields(DBM_CALL_ID).ValueLong(lngCallidMemberSetID)) Then
                            ' Yes, this is the list we are deleting the member from.

                            ' Delete the record.
                            .Items(dsdbm_items_main.DSDBM_CALL_IDS).DeleteRecord(lngCallidMemberSetID)
                            ' Do housekeeping - has the deleted member been in use as default, last calls?
                            gobjLocalTier.AddressBookEntry.UpdateAddressBookDisabledCallIdFields(tier.CurrentProvider, lngCallId, lngCallListId, recordNumber)
                            Exit For
                        End If
                    Next lngCallidMemberSetID
                End If
            End If
        End With

        Return blnValid

    End Function

    Public Function OnValidateForm(objTier As Itier, Optional blnClosingForm As Boolean = True) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Call lists are sorted by set ID before labels are written out.
    ''' </summary>
    Public Sub OnPrewriteProcessing(tier As Itier)
        Dim objCallListSet As IdbItem

        objCallListSet = tier.CurrentProvider.Items(ListItem)
        objCallListSet.SortValuesByField({ListIdField})

        SetListAndMemberLabels(tier)
    End Sub

    ''' <summary>
    ''' Writes the virtual view back into CALL_IDS for the list the navigator points at, then
    ''' clears the view. This must run before the view is reused for another list, or edits made
    ''' in the grid would be lost. When the view is empty, nothing is deleted or written back,
    ''' so the stored members stay as they were.
    ''' </summary>
    Private Function SetVirtualCallListView(objTier As Itier) As Boolean
        Dim lngIndex1 As Integer
        Dim lngIndex3 As Integer
        Dim inx As Integer

        Dim lngNewMemberRecord As Integer
        Dim lngCallListSetId As Integer
        Dim lngCallListSetRecord As Integer

        Dim blnUpdate As Boolean = objTier.CurrentProvider.UpdateUIOnFieldChange

        Dim dbmSortField(1) As IdbField
        Dim lngFoundCallLists() As Integer

        Dim retVal As Boolean
        Try
            retVal = False

            '******* There are 3 members of the chain 1107-203-1201-204
            'set screen update off temporarily
            objTier.CurrentProvider.UpdateUIOnFieldChange = False

            With objTier.CurrentProvider
                lngCallListSetRecord = .Field("1107.DSDBM_CURRENT_CALLLIST_SET_RECORD").ValueLong(1)

                ' Use the navigator to get the current Call List Set ID.
                lngCallListSetId = .Field("203.DSDBM_CALLLIST_SET_ID").ValueLong(lngCallListSetRecord)

                If .Items(dsdbm_items_main.DSDBM_VIRTUAL_CALL_IDS).RecordCount > 0 Then

                    'Verify the selected Call List and the Virtual Call ID is the same
                    If GetListRecordById(objTier.CurrentProvider, lngCallListSetId) <> -1 Then

                        ' Before we repopulate the item, check for old members of the list.
                        ' If there are no other members with that set ID, we don't need to run this code.
                        If .Items(dsdbm_items_main.DSDBM_CALL_IDS).FindMatchesLong(DBM_CALLID_MEMBER_SET_ID, lngCallListSetId, lngFoundCallLists) Then
                            ' Deletes from the highest found index down, so the lower indexes
                            ' still in lngFoundCallLists keep pointing at the same records.
                            For inx = VB6ArrayMethods.UBound6(lngFoundCallLists, 1) To VB6ArrayMethods.LBound6(lngFoundCallLists, 1) Step -1

                                lngIndex3 = lngFoundCallLists(inx)

                                'Delete the existing Records for this Call ID
                                .items(dsdbm_items_main.DSDBM_CALL_IDS).DeleteRecord(lngIndex3)
                            Next inx
                        End If

                        ' Walk through the virtual set.
                        For lngIndex1 = 1 To .items(dsdbm_items_main.DSDBM_VIRTUAL_CALL_IDS).RecordCount

                            'Add a new member list to the call id set
                            lngNewMemberRecord = .items(dsdbm_items_main.DSDBM_CALL_IDS).AddRecordWithoutDefaults

                            'Copy the values to the new CallID record
                            .Field("204.DSDBM_CALL_ID").ValueLong(lngNewMemberRecord) = .Field("1201.DSDBM_VIRTUAL_CALL_ID").ValueLong(lngIndex1)
                            .Field("204.DSDBM_CALLID_MEMBER_SET_ID").ValueLong(lngNewMemberRecord) = lngCallListSetId
                            .Field("204.DSDBM_CALLID_VFIELD_LABEL").ValueString(lngNewMemberRecord) = .Field("1201.DSDBM_VIRTUAL_CALLID_LABEL").ValueString(lngIndex1)
                        Next lngIndex1

                        ' Sort the call ids.
                        dbmSortField(0) = .Field("204.DSDBM_CALLID_MEMBER_SET_ID")
                        dbmSortField(1) = .Field("204.DSDBM_CALL_ID")
                        .Items(dsdbm_items_main.DSDBM_CALL_IDS).SortValuesByField(dbmSortField, -1)
                    End If

                    'Clear the recent view to allow new set to be read
                    .ClearItemValues(dsdbm_items_main.DSDBM_VIRTUAL_CALL_IDS, True)
                End If
            End With

            ' Update all the grids associated with call ids
            objTier.Messenger.RefreshGridByUIID(DBM_VIRTUAL_CALL_ID)

            retVal = True

        Finally
            objTier.CurrentProvider.UpdateUIOnFieldChange = blnUpdate
        End Try
        Return retVal
    End Function

    ''' <summary>
    ''' Rebuilds the virtual view from the CALL_IDS records whose set ID equals
    ''' lngCallListSetID. An ID with no members leaves the view empty. The view is cleared
    ''' first, so rows from the previously shown list never remain.
    ''' </summary>
    Private Function GetVirtualCallIDView(objTier As Itier, lngCallListSetID As Integer) As Boolean
        'lngCallListSetID value is determined from the latest corresponding record of 203

        Dim lngFoundCallIds() As Integer
        Dim inx As Integer
        Dim lngCallRecordIndex As Integer
        Dim lngVirtualCallIdIndex As Integer
        Dim blnScreenUpdating As Boolean = objTier.CurrentProvider.UpdateUIOnFieldChange
        Dim returnValue As Boolean = False

        Try

            'set screen update off temporarily
            objTier.CurrentProvider.UpdateUIOnFieldChange = False

            With objTier.CurrentProvider
                'Clear the Virtual Call ID list
                .ClearItemValues(dsdbm_items_main.DSDBM_VIRTUAL_CALL_IDS, True)

                If .items(dsdbm_items_main.DSDBM_CALL_IDS).FindMatchesLong(DBM_CALLID_MEMBER_SET_ID, lngCallListSetID, lngFoundCallIds) Then
                    'Iterate through all Call IDs In VirtualCall IDs
                    For inx = VB6ArrayMethods.LBound6(lngFoundCallIds, 1) To VB6ArrayMethods.UBound6(lngFoundCallIds, 1)
                        ' Note the index into records of items of variable STRID.
                        lngCallRecordIndex = lngFoundCallIds(inx)

                        ' Add a new record to the Virtual Call ID
                        lngVirtualCallIdIndex = .items(dsdbm_items_main.DSDBM_VIRTUAL_CALL_IDS).AddRecordWithoutDefaults

                        'Copy the value in Call ID to the VirtualCallID
                        .Field("1201.DSDBM_VIRTUAL_CALL_ID").ValueLong(lngVirtualCallIdIndex) = .Field("204.DSDBM_CALL_ID").ValueLong(lngCallRecordIndex)

                        'Copy the value in ID_LABEL to the VirtualCallID Label
                        .Field("1201.DSDBM_VIRTUAL_CALLID_LABEL").ValueString(lngVirtualCallIdIndex) = .Field("204.DSDBM_CALLID_VFIELD_LABEL").ValueString(lngCallRecordIndex)

                    Next inx
                End If

            End With

            ' Set screen update back on again
            objTier.CurrentProvider.UpdateUIOnFieldChange = True

            'Update all the grids associated with call ids
            objTier.Messenger.RefreshGridByUIID(DBM_VIRTUAL_CALL_ID)

            ' Exceptions are not caught here. They pass through the Finally block to the
            ' caller, so a normal return is always True.
            returnValue = True

        Finally
            'Set the Updation
            objTier.CurrentProvider.UpdateUIOnFieldChange = blnScreenUpdating
        End Try

        Return returnValue

    End Function

#Region "Grid change"

#Region "Call Lists"

    ''' <summary>
    ''' Rejects a label that, once trimmed, equals another call list's trimmed label. It returns
    ''' False (the default) on a clash, and the caller's own record is skipped.
    ''' </summary>
    Public Function OnChangeCallListLabel(objTier As Itier, value As String, lngRecordNr As Integer) As Boolean
        Dim inx As Integer
        Dim returnValue As Boolean = False
        Dim dbmCallListSet As IdbItem

        With objTier.CurrentProvider
            dbmCallListSet = .items(dsdbm_items_main.DSDBM_CALL_LISTS)
            For inx = 1 To dbmCallListSet.RecordCount
                'Perform Label Unique validation
                If (inx <> lngRecordNr) AndAlso (Trim(value) = Trim(dbmCallListSet.Fields(DBM_CALL_LIST_VFIELD_LABEL).ValueString(inx))) Then
                    objTier.Messenger.MsgBox(Resources.ThisLabelAlreadyExistsForACallListChooseAnotherLabel, vbOKOnly + vbExclamation)
                    Exit Function
                End If
            Next inx
            dbmCallListSet = Nothing
        End With
        Return True

    End Function

    ''' <summary>
    ''' Changes a member's call ID. Returns True at once when the value is unchanged. Otherwise
    ''' it returns False (its default) when another member of the same list already has the new
    ''' ID. The scan covers CALL_IDS, so only the current list's members can clash.
    ''' </summary>
    Public Function OnChangeCallID(objTier As Itier, strUIID As String, value As Integer, lngRecordNr As Integer) As Boolean
        Dim lngNewID As Integer
        Dim lngOldId As Integer
        Dim flagCallIDDuplicate As Boolean
        Dim inx As Integer
        Dim lngCallListSetId As Integer
        Dim lngCallListSetRecord As Integer
        Dim dbmCallListMemberSet As IdbItem
        Dim dbmCallListSet As IdbItem

        Dim dbmSortField(1) As IdbField
        Dim returnValue As Boolean = False

        'Get the Values of Call ID
        lngNewID = value
        lngOldId = objTier.CurrentProvider.Items(dsdbm_items_main.DSDBM_VIRTUAL_CALL_IDS).Fields(DBM_VIRTUAL_CALL_ID).ValueLong(lngRecordNr)

        'Verifying the values
        If lngNewID = lngOldId Then
            returnValue = True
            Return returnValue
        End If

        ' OK we want to change the call id.
        With objTier.CurrentProvider
            dbmCallListMemberSet = .Items(dsdbm_items_main.DSDBM_CALL_IDS)
            dbmCallListSet = .Items(dsdbm_items_main.DSDBM_CALL_LISTS)

            ' Get the current sets position.
            lngCallListSetRecord = .Field(DBM_CURRENT_CALLLIST_SET_RECORD).ValueLong(1)
            lngCallListSetId = dbmCallListSet.Fields(DBM_CALLLIST_SET_ID).ValueLong(lngCallListSetRecord)

            ' Test for uniqueness.
            flagCallIDDuplicate = False
            For inx = 1 To dbmCallListMemberSet.RecordCount
                If (lngCallListSetId = dbmCallListMemberSet.Fields(DBM_CALLID_MEMBER_SET_ID).ValueLong(inx)) And
                   (lngNewID = dbmCallListMemberSet.Fields(DBM_CALL_ID).ValueLong(inx)) Then
                    flagCallIDDuplicate = True
                End If
            Next inx

            If flagCallIDDuplicate Then
                objTier.Messenger.MsgBox(Resources.ThisIdAlreadyExistsForACallListMemberPleaseChooseAnotherId, vbOKOnly + vbExclamation)
                Exit Function
            End If

            ' Get the record number in the call list sub-set.
            inx = GetCallRecordByID(objTier.CurrentProvider, lngCallListSetId, lngOldId)

            ' Get the value.
            dbmCallListMemberSet.Fields(DBM_CALL_ID).ValueLong(inx) = lngNewID
            'Sort the call ids.
            dbmSortField(0) = .Field("204.DSDBM_CALLID_MEMBER_SET_ID")
            dbmSortField(1) = .Field("204.DSDBM_CALL_ID")
            .Items(dsdbm_items_main.DSDBM_CALL_IDS).SortValuesByField(dbmSortField, -1)
            returnValue = True
        End With
        Return returnValue
    End Function

#End Region

#Region "Calls"

    ''' <summary>
    ''' Label uniqueness is checked only among the rows of the list being edited, and values are
    ''' compared after trimming. A clash returns False, the default. The accepted label is then
    ''' written through to the matching CALL_IDS record.
    ''' </summary>
    Public Function OnChangeCallIDLabel(objTier As Itier, strUIID As String, value As String, lngRecordNr As Integer) As Boolean
        Dim inx As Integer
        Dim lngCallId As Integer
        Dim lngNewLine As Integer
        Dim lngCallListSetId As Integer
        Dim lngCallListSetRecord As Integer

        Dim returnValue As Boolean = False

        With objTier.CurrentProvider
            'Check Label is Unique
            For inx = 1 To .Items(dsdbm_items_main.DSDBM_VIRTUAL_CALL_IDS).RecordCount
                If inx <> lngRecordNr Then
                    If Trim(value) = Trim(.Field("1201.DSDBM_VIRTUAL_CALLID_LABEL").ValueString(inx)) Then
                        objTier.Messenger.MsgBox(Resources.ThisLabelAlreadyExistsWithinThisCallListChooseAnotherLabel, vbOKOnly + vbExclamation)
                        Exit Function
                    End If
                End If
            Next inx

            ' Use the navigator to get the current Call List Set ID.
            lngCallListSetRecord = .Field("1107.DSDBM_CURRENT_CALLLIST_SET_RECORD").ValueLong(1)
            lngCallListSetId = .Field("203.DSDBM_CALLLIST_SET_ID").ValueLong(lngCallListSetRecord)
            lngCallId = .Field("1201.DSDBM_VIRTUAL_CALL_ID").ValueLong(lngRecordNr)
            lngNewLine = GetCallRecordByID(objTier.CurrentProvider, lngCallListSetId, lngCallId)
            .Field("204.DSDBM_CALLID_VFIELD_LABEL").ValueString(lngNewLine) = value

        End With
        Return True
    End Function

#End Region

#Region "Channel Selection"

    ''' <summary>
    ''' newValue is a call list set ID picked from the grid, and lngRecordNr is the record in
    ''' the systems item. Returns True when the systems item does not exist. Returns False when
    ''' no call list has that ID, or when the protection rules below reject the choice.
    ''' </summary>
    Public Function OnChangeChannelProfileCallList(objTier As Itier, strUIID As String, newValue As Integer, lngRecordNr As Integer) As Boolean
        Dim lngAPCORecord As Integer
        Dim intNewRecordPointer As Integer
        Dim lngIndexes() As Integer
        Dim msgString As String = String.Empty
        Dim lngNewCallListSetId As Integer = newValue
        ' The call list set id new selection from grid drop down

        ' Is the Channel Selection item available?
        If Not objTier.CurrentProvider.Items.Exists(dsdbm_items_main.DSDBM_P25_OR_ANALOG_SYSTEMS) Then
            Return True
        End If

        With objTier.CurrentProvider
            'Get the index of the selected call list in Call List Item
            If .Items(dsdbm_items_main.DSDBM_CALL_LISTS).FindMatchesLong(DBM_CALLLIST_SET_ID, lngNewCallListSetId, lngIndexes) Then

                ' Get the Call List label.
                Dim strLabel As String = .Field(DBM_CALL_LIST_VFIELD_LABEL).ValueString(lngIndexes(0))

                ' Check if the selected call list is being used by a PROTECTED TRUNKED NETWORK
                ' Find the appropriate record in the APCO Protected Trunking Profile Item.
                lngAPCORecord = .Items(dsdbm_items_main.DSDBM_P25_OR_ANALOG_PROTECTED_TRUNKED_RECORD).Fields(DBM_APCO_VIRTUAL_PROTECTED_CALL_LIST_ID).FindLong(lngNewCallListSetId)

                ' With protection off, a list already used by a protected trunking profile is
                ' refused. With protection on, a list used by any network is refused. If the
                ' list passes and a protected record already refers to it, that record's list
                ' ID is written again with the same value.
                If .Items(dsdbm_items_main.DSDBM_P25_OR_ANALOG_SYSTEMS).Fields(DBM_ANTI_CLONING_ENABLED).ValueLong(lngRecordNr) = setting_off Then
                    ' Protected Trunking not being used.
                    ' But this call list may also be being used by an APCO Protected Trunking Profile
                    ' in a different channel - that is OK, and we should allow the change of
                    ' call list in this channel.

                    ' However, we cannot be protected and non-protected trunking at the same time
                    ' in this channel, so need to check that the call list is not already used by
                    ' an APCO Protected Trunking Profile.
                    If lngAPCORecord <> -1 Then
                        ' Yes, it is being used in this channel record by an APCO Protected Trunking Profile - we cannot use it here.
                        intNewRecordPointer = .Items(dsdbm_items_main.DSDBM_P25_OR_ANALOG_PROTECTED_TRUNKED_RECORD).Fields(DBM_APCO_VIRTUAL_PROTECTED_TRUNKED_PROFILE_ID).ValueLong(lngAPCORecord)
                        msgString = Resources.CallList_Tk0_IsBeingUsedByAProtectedTrunkingProfile_Tk1_CannotSelectThisCallList
                        objTier.Messenger.MsgBox(msgString, vbOKOnly + vbExclamation, strLabel, intNewRecordPointer.ToString)
                        Exit Function
                    End If
                Else

                    ' Protected Trunking IS enabled.

                    ' A Protected Trunked Network cannot use a Call List that is being used by
                    ' a Network Type other than a Protected Trunked Network in the same channel.

                    ' Standard check if this call list is being used by a network in this Module.
                    ' If this code is reached, then we know that the user wants to use Protected Trunking.
                    If .Items(dsdbm_items_main.DSDBM_NETWORKS).Fields(DBM_NETWORK_CALLID_SET_ID).FindLong(lngNewCallListSetId) <> -1 Then
                        ' Yes, call list is used by another type of network in this channel, so
                        ' we can't allow user to turn Protected Trunking ON by selecting this list.
                        msgString = Resources.CallList_Tk0_IsBeingUsedByOtherProfileCannotSelectThisCallListForAProtectedTrunkingProfile
                        objTier.Messenger.MsgBox(msgString, vbOKOnly + vbExclamation, strLabel)
                        Exit Function
                    End If

                    ' If we reach this point, then Protected Trunking is enabled, the call list
                    ' we want to use is not already in use by other networks in this channel
                    ' on this module.

                    ' The call list is being used by a Protected Trunking Network.
                    ' Update the pointer in the APCO Profile to point to this new call list
                    ' by storing the set ID of the new call list.
                    If lngAPCORecord <> -1 Then
                        ' If no protected record refers to the list, nothing is written here
                        ' but the selection is still accepted.
                        .Items(dsdbm_items_main.DSDBM_P25_OR_ANALOG_PROTECTED_TRUNKED_RECORD).Fields(DBM_APCO_VIRTUAL_PROTECTED_CALL_LIST_ID).ValueLong(lngAPCORecord) = lngNewCallListSetId
                    End If

                End If

                Return True

            End If

        End With
        Return False
    End Function

    Private Function ProcessNewCallID(Provider As Iprovider, lngCallListSetID As Integer, lngRecordNr As Integer, objTier As Itier) As Boolean
        Dim dbmSortField(1) As IdbField
        Dim blnContinue As Boolean
        Dim intNewLine As Integer
        Dim intLoop As Integer
        Dim newUniqueId As Integer
        Dim hooterCount As Integer
        Dim dbmCallListSet As IdbItem
        Dim dbmCallListMemberSet As IdbItem
        Dim newCallIDLabel As String = String.Empty
        Dim messageFormat As String = String.Empty

        With Provider
            dbmCallListSet = .Items(dsdbm_items_main.DSDBM_VIRTUAL_CALL_IDS)
            dbmCallListMemberSet = .Items(dsdbm_items_main.DSDBM_CALL_IDS)

            'A new Call ID corresponding to the new list
            newUniqueId = GenerateID(dbmCallListSet, DBM_VIRTUAL_CALL_ID)

            ' Only a non-negative ID is written. Otherwise neither the view nor the member set
            ' is touched and the function returns False, which is its default value.
            If newUniqueId > -1 Then

                'Copy the value in ID_LABEL to the VirtualCallID Label
                messageFormat = Resources.Call_Tk0_
                newCallIDLabel = objTier.Messenger.Translate(messageFormat, newUniqueId)

                ' The label starts as the single-argument format. Each clash with another
                ' row's label moves to the two-argument format with a counter of 2, 3, and so
                ' on. The scan restarts after every change and ends only after a full pass
                ' finds no clash. The row being filled (lngRecordNr) is skipped so it cannot
                ' clash with itself.
                hooterCount = 1
                Do
                    blnContinue = False
                    For intLoop = 1 To .Items(dsdbm_items_main.DSDBM_VIRTUAL_CALL_IDS).RecordCount
                        If (intLoop <> lngRecordNr) AndAlso (newCallIDLabel = dbmCallListSet.Fields(DBM_VIRTUAL_CALLID_LABEL).ValueString(intLoop)) Then
                            hooterCount += 1
                            messageFormat = Resources.Call_Tk0__Tk1_
                            newCallIDLabel = objTier.Messenger.Translate(messageFormat, newUniqueId, hooterCount)
                            blnContinue = True
                            Exit For
                        End If
                    Next intLoop
                Loop While blnContinue

                dbmCallListSet.Fields(DBM_VIRTUAL_CALL_ID).ValueLong(lngRecordNr) = newUniqueId
                dbmCallListSet.Fields(DBM_VIRTUAL_CALLID_LABEL).ValueString(lngRecordNr) = newCallIDLabel

                ' The new member is written both to the view row and to a new CALL_IDS record,
                ' so the stored data matches the grid without waiting for a write-back.
                intNewLine = dbmCallListMemberSet.AddRecord
                dbmCallListMemberSet.Fields(DBM_CALL_ID).ValueLong(intNewLine) = newUniqueId
                dbmCallListMemberSet.Fields(DBM_CALLID_MEMBER_SET_ID).ValueLong(intNewLine) = lngCallListSetID
                dbmCallListMemberSet.Fields(DBM_CALLID_VFIELD_LABEL).ValueString(intNewLine) = newCallIDLabel
                dbmCallListMemberSet.Fields(DBM_CALLID_LABEL_POINTER).ValueLong(intNewLine) = invalid_pointer
                'Sort the call ids.
                dbmSortField(0) = .Field("204.DSDBM_CALLID_MEMBER_SET_ID")
                dbmSortField(1) = .Field("204.DSDBM_CALL_ID")
                .Items(dsdbm_items_main.DSDBM_CALL_IDS).SortValuesByField(dbmSortField, -1)
                ProcessNewCallID = True
            End If
        End With
    End Function

    ''' <summary>
    ''' Picks an ID for a new record that no other record in objItem already uses. The last
    ''' record is left out of the scan because every caller passes an item whose newest record,
    ''' at index RecordCount, is the one being numbered, so its own unset value must not count
    ''' as taken. A hole in the sorted IDs is used first. Otherwise the ID goes one past the
    ''' highest, or failing that one below the lowest. If neither fits within the field's Min
    ''' and Max, invalid_pointer is returned.
    ''' </summary>
    Private Function GenerateID(objItem As IdbItem, strIDField As String) As Integer

        Dim previousCallId As Integer
        Dim inx As Integer
        Dim callIdList As ComVectorLib1.VLong = New ComVectorLib1.VLong()
        callIdList.Sorted = True
        Dim setIdField As IdbField

        Dim newUniqueId As Integer = -1
        Dim callId As Integer
        Dim count As Integer
        Dim minCallId As Integer
        Dim maxCallId As Integer
        Dim inx2 As Integer

        setIdField = objItem.Fields(strIDField)
        ' Find all used ids.
        ' VERY IMPORTANT TO NOTE: The first element is index 1.
        count = setIdField.RecordCount - 1
        ' count can be zero (only the new record exists), in which case the loop adds nothing.
        callIdList.Capacity = count
        For inx = 1 To count
            callIdList.Add(setIdField.ValueLong(inx))
        Next inx

        ' Find the first unused id.
        newUniqueId = invalid_pointer
        ' The list is sorted ascending, so the first gap wider than one is the lowest hole.
        ' For example, used IDs 1, 2, 5 give 3. Duplicates have a gap of zero and are stepped
        ' over.
        For inx2 = 0 To callIdList.Count - 1
            callId = callIdList.Item(inx2)
            If inx2 = 0 Then
                previousCallId = callId
                maxCallId = callId
                minCallId = callId
            End If
            If (callId - previousCallId > 1) Then
                ' An unused id has been found. Use the previous value + 1
                newUniqueId = previousCallId + 1
                Exit For
            End If
            If (previousCallId - callId > 1) Then
                ' The first item has already been used. Use the first + 1
                newUniqueId = callId + 1
                Exit For
            End If
            If (callId > maxCallId) Then
                ' Most seen so far
                maxCallId = callId
            ElseIf (callId < minCallId) Then
                ' Least seen so far.
                minCallId = callId
            End If
            previousCallId = callId
        Next inx2
        ' With no records to scan, maxCallId and minCallId keep their default of 0, so the
        ' result is 1 whenever the field maximum is above zero. With IDs 1 to 4 and no hole,
        ' the result is 5.
        If (newUniqueId = invalid_pointer) Then
            ' There is no obvious hole, so go to the end.
            If (maxCallId < setIdField.Max) Then
                newUniqueId = maxCallId + 1
            ElseIf (minCallId > setIdField.Min) Then
                ' Last chance, go to the beginning.
                newUniqueId = minCallId - 1
            End If
        End If

        ' Create an ID for this Call List.
        GenerateID = newUniqueId
    End Function

    ''' <summary>
    ''' Returns the first CALL_IDS record matching both IDs, or invalid_pointer when none does.
    ''' </summary>
    Private Function GetCallRecordByID(objProvider As Iprovider, lngCallListSetID As Integer, lngCallID As Integer) As Integer
        'Returns the record index corresponding to the Call List, Call ID pair
        Dim inx As Integer
        Dim dbmCallListMemberSet As IdbItem
        Dim lngCallListMemberRecord As Integer = invalid_pointer

        With objProvider
            dbmCallListMemberSet = .items(dsdbm_items_main.DSDBM_CALL_IDS)
            For inx = 1 To dbmCallListMemberSet.RecordCount
                If (lngCallListSetID = dbmCallListMemberSet.Fields(DBM_CALLID_MEMBER_SET_ID).ValueLong(inx)) And
                    (lngCallID = dbmCallListMemberSet.Fields(DBM_CALL_ID).ValueLong(inx)) Then

                    lngCallListMemberRecord = inx
                    Exit For
                End If
            Next inx
        End With

        Return lngCallListMemberRecord
    End Function

    ''' <summary>
    ''' Labels are read first so the view built next copies filled-in member labels. The initial
    ''' view is for the list in record 1 of CALL_LISTS.
    ''' </summary>
    Public Sub OnPostReadProcessing(objTier As Itier)
        'Populate the labels for all the Lists and their members
        GetListAndMemberLabels(objTier.CurrentProvider)

        'Set the View for the Call IDs within the Active Call List
        GetVirtualCallIDView(objTier, objTier.CurrentProvider.Field("203.DSDBM_CALLLIST_SET_ID").ValueLong(1))

        ' Set up pointers.
        SetInitialNavigatorPosition(objTier.CurrentProvider)
    End Sub

    Public Function IsCallIdUsedByAddressBookEntry(tier As Itier, callID As Integer, callListSetID As Integer) As Boolean
        Return IsMemberUsedByAddressBookEntries(tier,
                                                DBM_ADDRESS_BOOK_P25_AND_CONV_UNIT_ID,
                                                DBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID,
                                                dsdbm_p25AddressBookEntry_t.CALL_ADDRESS_BOOK_ENTRY_CALL_ID,
                                                callID, callListSetID)
    End Function

    Public Function IsCallListSetIdUsedByAddressBookEntries(tier As Itier, callListSetID As Integer) As Boolean
        Return IsListUsedByAddressBookEntries(tier,
                                              DBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID,
                                              dsdbm_p25AddressBookEntry_t.CALL_ADDRESS_BOOK_ENTRY_CALL_ID,
                                              callListSetID)
    End Function

#End Region

    ''' <summary>
    ''' recordNumber is a record in the networks item. The result is True only when the flag
    ''' equals setting_on.
    ''' </summary>
    Public Overridable Function IsIndividualCallTxEnabled(provider As Iprovider, recordNumber As Integer) As Boolean
        Dim networkItem As IdbItem
        networkItem = provider.Items(dsdbm_items_main.DSDBM_NETWORKS)
        Return networkItem.Fields(DBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE).ValueLong(recordNumber) = setting_on
    End Function

#End Region

#End Region

End Class
