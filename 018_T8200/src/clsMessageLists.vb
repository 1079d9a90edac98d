#Region " Class Information "
' Name:             clsMessageLists
' Description:      APCO Info custom business rule class file for proprietary data.
#End Region

#Region " Imports "
Imports DorteTia.VB6Library.VB6ArrayMethods
Imports ComVectorLib1
Imports TerminalSupportSoftwareResources.Properties
Imports Types
Imports XpaCore
#End Region

Partial Public Class clsMessageLists
    Inherits ListBase

#Region " Private Constants "

    Protected Overrides ReadOnly Property NavigatorField() As String
        Get
            Return "DSDBM_APCO_CURRENT_MESSAGELIST_SET_RECORD"
        End Get
    End Property

    ''' <summary>
    ''' MessageListSets holds one record per list. MessageLists holds the member messages of all
    ''' lists, keyed by list ID and message ID. VirtualMessageList holds the current list's messages
    ''' for the grid.
    ''' </summary>
    Protected Overrides ReadOnly Property ListItem() As dsdbm_items_main
        Get
            Return dsdbm_items_main.MessageListSets
        End Get
    End Property

    Protected Overrides ReadOnly Property ListIdField() As String
        Get
            Return "DSDBM_APCO_MESSAGELIST_SET_ID"
        End Get
    End Property

    Protected Overrides ReadOnly Property ListLabelField() As String
        Get
            Return "DSDBM_APCO_MESSAGE_LIST_VFIELD_LABEL"
        End Get
    End Property

    Protected Overrides ReadOnly Property ListLabelPointerField() As String
        Get
            Return "DSDBM_APCO_MESSAGELIST_SET_LABEL_POINTER"
        End Get
    End Property

    Protected Overrides ReadOnly Property ListLabelType() As dsdbm_alphaLabelType_t
        Get
            Return dsdbm_alphaLabelType_t.DSDBM_ALT_APCO_MESSAGELIST_SET
        End Get
    End Property

    Protected Overrides ReadOnly Property MembersItem() As dsdbm_items_main
        Get
            Return dsdbm_items_main.MessageLists
        End Get
    End Property

    Protected Overrides ReadOnly Property MembersItemVirtual() As dsdbm_items_main
        Get
            Return dsdbm_items_main.VirtualMessageList
        End Get
    End Property

    Protected Overrides ReadOnly Property MemberListIdField() As String
        Get
            Return "DSDBM_APCO_MESSAGEID_MEMBER_SET_ID"
        End Get
    End Property

    Protected Overrides ReadOnly Property MemberIdField() As String
        Get
            Return "DSDBM_APCO_MESSAGE_ID"
        End Get
    End Property

    Protected Overrides ReadOnly Property MemberLabelField() As String
        Get
            Return "DSDBM_APCO_MESSAGEID_VFIELD_LABEL"
        End Get
    End Property

    Protected Overrides ReadOnly Property MemberLabelPointerField() As String
        Get
            Return "DSDBM_APCO_MESSAGEID_LABEL_POINTER"
        End Get
    End Property

    Protected Overrides ReadOnly Property MemberLabelType() As dsdbm_alphaLabelType_t
        Get
            Return dsdbm_alphaLabelType_t.DSDBM_ALT_APCO_MESSAGEID
        End Get
    End Property

    Protected Overrides ReadOnly Property NetworkListIdField() As String
        Get
            Return "DSDBM_NETWORK_APCO_MESSAGEID_SET_ID"
        End Get
    End Property

    Protected Overrides ReadOnly Property NetworkListPointerField() As String
        Get
            Return "DSDBM_NETWORK_APCO_MESSAGEID_SET_POINTER"
        End Get
    End Property
#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Fills the combo with list labels in list record order, so index i holds the label of list
    ''' record i + 1. Nothing is changed when xarComboItems is Nothing. The result is always True.
    ''' </summary>
    Public Function ChannelMessageListComboItems(ByVal objProvider As Iprovider, ByVal xarComboItems As List(Of String)) As Boolean
        Dim intIndex As Integer

        If xarComboItems Is Nothing = False Then
            With objProvider
                xarComboItems.Clear()

                For intIndex = 0 To .Items(dsdbm_items_main.MessageListSets).RecordCount - 1
                    xarComboItems.Add(objProvider.Field("205.DSDBM_APCO_MESSAGE_LIST_VFIELD_LABEL").ValueString(intIndex + 1))
                Next
            End With
        End If

        Return True
    End Function

    Public Function GetChannelProfileMessageListLabel(ByVal Provider As Iprovider, _
                                                    ByVal strDerivedFieldID As String, _
                                                    ByVal lngRecordNr As Integer) As Boolean

        Dim lngAssociatedMessageListRecordNr As Integer
        Dim lngMessageListSetRecordNr As Integer

        ' Pointer fields are zero-based, while record numbers are 1-based. A pointer of -1 becomes
        ' 0, which fails the range check, and the function returns False.
        lngAssociatedMessageListRecordNr = Provider.Field("DSDBM_NETWORK_APCO_MESSAGEID_SET_POINTER").ValueLong(lngRecordNr) + 1
        GetChannelProfileMessageListLabel = False

        ' validate the pointer.
        If lngAssociatedMessageListRecordNr > 0 And lngAssociatedMessageListRecordNr <= Provider.Items(dsdbm_items_main.MessageListSets).RecordCount Then
            lngMessageListSetRecordNr = Provider.Field("205.DSDBM_APCO_MESSAGELIST_SET_LABEL_POINTER").ValueLong(lngAssociatedMessageListRecordNr) + 1
            ' Label record 1 is the default label and leaves the derived field untouched. Example:
            ' a label pointer of 3 copies alpha label record 4. A value past the AlphaLabels count
            ' returns False.
            Select Case lngMessageListSetRecordNr
                Case 1
                    Return True ' this is the default case
                Case 2 To Provider.Items(dsdbm_items_main.AlphaLabels).RecordCount
                    Provider.Field(strDerivedFieldID).ValueString(lngRecordNr) = Provider.Field("73.DSDBM_ALPHA_LABEL_LABEL").ValueString(lngMessageListSetRecordNr)

                    Return True
            End Select
        End If
    End Function

    ''' <summary>
    ''' newValue is the list record number being navigated to. The virtual view is rebuilt for that
    ''' list's ID.
    ''' </summary>
    Public Function OnNavigateMessageLists(ByVal objTier As Itier, ByVal newValue As Integer) As Boolean
        Dim lngMemberListSetID As Integer

        lngMemberListSetID = objTier.CurrentProvider.Items(dsdbm_items_main.MessageListSets).Fields(ListIdField).ValueLong(newValue)

        OnNavigateMessageLists = False

        If GetVirtualMessageIDView(objTier, lngMemberListSetID) Then
            objTier.Messenger.RefreshGridByUIID("DSDBM_APCO_VIRTUAL_MESSAGE_ID")
            Return True
        End If
    End Function

    Public Function PostAddProcessingMessageList(ByVal objTier As Itier, ByVal Provider As Iprovider, ByVal GridID As String) As Boolean
        Dim PublishWasOn As Boolean
        Dim blnRestorePublish As Boolean
        Dim currentMessageNr As Integer
        Dim lngRecordNr As Integer
        Dim lngMessageListSetID As Integer
        Dim strBaseMessageName As String = String.Empty
        Dim objMessageSets As IdbItem
        Dim objMessages As IdbItem
        Dim PostAddProcessingMessageListResult As Boolean = False
        Dim strPrompt As String = String.Empty
        Dim lngSuffix As Integer
        Dim blnLabelExists As Boolean

        Try
            With Provider
                objMessages = .Items(dsdbm_items_main.VirtualMessageList)
                objMessageSets = .Items(dsdbm_items_main.MessageListSets)

                PublishWasOn = .UpdateUIOnFieldChange
                blnRestorePublish = True
                .UpdateUIOnFieldChange = False

                ' The outgoing list's virtual rows must be saved into MessageLists before the
                ' virtual list is reused for the new list. This call also clears the virtual list.
                SetVirtualMessageListView(objTier)

                ' The grid has already added the new list record as the last one, so RecordCount
                ' is its record number. GenerateID leaves that record out of the scan.
                currentMessageNr = objMessageSets.RecordCount

                lngMessageListSetID = GenerateID(objMessageSets, "DSDBM_APCO_MESSAGELIST_SET_ID")

                objMessageSets.Fields("DSDBM_APCO_MESSAGELIST_SET_ID").ValueLong(currentMessageNr) = lngMessageListSetID

                strPrompt = Resources.MessageList_Tk0_
                strBaseMessageName = objTier.Messenger.Translate(strPrompt, lngMessageListSetID)
                lngSuffix = 1

                ' Each clash bumps the suffix and rescans every other list from the start.
                ' Example: if "Message List 5" exists, the next tries are the suffixed form with
                ' 2, then 3, until no other list has the label.
                Do
                    blnLabelExists = False
                    For lngRecordNr = 1 To objMessageSets.RecordCount
                        If lngRecordNr <> currentMessageNr Then
                            If strBaseMessageName = objMessageSets.Fields("DSDBM_APCO_MESSAGE_LIST_VFIELD_LABEL").ValueString(lngRecordNr) Then
                                lngSuffix += 1
                                strPrompt = Resources.MessageList_Tk0__Tk1_
                                strBaseMessageName = objTier.Messenger.Translate(strPrompt, lngMessageListSetID, lngSuffix)

                                blnLabelExists = True
                                Exit For
                            End If
                        End If
                    Next
                Loop While blnLabelExists

                objMessageSets.Fields("DSDBM_APCO_MESSAGE_LIST_VFIELD_LABEL").ValueString(currentMessageNr) = strBaseMessageName

                ' Every new list starts with one message, added to the virtual list and to
                ' MessageLists by ProcessNewMessageID.
                lngRecordNr = objMessages.AddRecord
                PostAddProcessingMessageListResult = ProcessNewMessageID(Provider, lngMessageListSetID, lngRecordNr, objTier)
            End With

            Return PostAddProcessingMessageListResult
        Finally
            ' Publishing is restored even if a step above throws. It is written through
            ' objTier.CurrentProvider, not Provider.
            If blnRestorePublish Then objTier.CurrentProvider.UpdateUIOnFieldChange = PublishWasOn
        End Try
    End Function

    Public Function PostAddProcessingMessageID(ByVal objTier As Itier, ByVal Provider As Iprovider, ByVal GridID As String) As Boolean
        Dim lngMessageListSetID As Integer
        Dim lngMessageListSetRecordNr As Integer
        Dim lngMessageIDrecordNr As Integer

        PostAddProcessingMessageID = True

        ' get the current Message List
        lngMessageListSetRecordNr = Provider.Field("DSDBM_APCO_CURRENT_MESSAGELIST_SET_RECORD").ValueLong(1)
        lngMessageListSetID = Provider.Items(dsdbm_items_main.MessageListSets).Fields(ListIdField).ValueLong(lngMessageListSetRecordNr)

        ' generate the new member record
        lngMessageIDrecordNr = Provider.Items(dsdbm_items_main.VirtualMessageList).RecordCount
        PostAddProcessingMessageID = ProcessNewMessageID(Provider, lngMessageListSetID, lngMessageIDrecordNr, objTier)
    End Function

    Public Function OnValidateAddMessageList(ByVal objTier As Itier) As Boolean
        Dim lngMaxRecords As Integer
        Dim strPrompt As String = String.Empty

        OnValidateAddMessageList = False

        With objTier
            ' A new list always creates one member message. Because of that, the limit on member
            ' records across all lists is checked before the limit on the number of lists.
            If .CurrentProvider.Items(dsdbm_items_main.MessageLists).RecordCount >= .CurrentProvider.Items(dsdbm_items_main.MessageLists).MaxRecords Then
                strPrompt = Resources.UnableToAddAnotherMessageListMaximumAcrossAllListsReached
                objTier.Messenger.MsgBox(strPrompt, MsgBoxStyle.Exclamation, .CurrentProvider.Items(dsdbm_items_main.MessageLists).MaxRecords.ToString)
                Return False
            End If

            lngMaxRecords = .CurrentProvider.Items(dsdbm_items_main.MessageListSets).MaxRecords

            ' The number of lists is limited separately from the member total.
            If .CurrentProvider.Items(dsdbm_items_main.MessageListSets).Fields(ListIdField).RecordCount >= lngMaxRecords Then

                strPrompt = Resources.UnableToAddAnotherMessageListtheMaximumNumberOfMessageListsAllowedIs_Tk0_1
                .Messenger.MsgBox(strPrompt, MsgBoxStyle.Exclamation, lngMaxRecords.ToString)

                Return False
            End If

            Return True
        End With
    End Function

    Public Function OnValidateAddMessageID(ByVal objTier As Itier) As Boolean
        Dim strPrompt As String = String.Empty

        With objTier.CurrentProvider
            'If validation failed notify the user
            If .Items(dsdbm_items_main.MessageLists).RecordCount = .Items(dsdbm_items_main.MessageLists).MaxRecords Then
                strPrompt = String.Format(Resources.Info_MaximumNumber_Tk0_AllowedOverAll_Tk1_Is_Tk2_, _
                    Resources.MessageListMembers, Resources.MessageLists, CStr(.Items(dsdbm_items_main.MessageLists).MaxRecords))

                objTier.Messenger.MsgBox(strPrompt, MsgBoxStyle.Exclamation)
                Return False
            End If
        End With

        ' Validated ok - allow Add
        Return True
    End Function

    Public Function OnValidateDeleteMessageList(ByVal lngRecordNr As Integer, ByVal objTier As Itier) As Boolean
        Dim MessageIDsToBeDeleted() As Integer
        Dim lngIndex As Integer
        Dim lngMessageListSetID As Integer
        Dim lngMessageListSetRecordNr As Integer
        Dim DeleteIsValid As Boolean = True
        Dim blnPrevious As Boolean

        OnValidateDeleteMessageList = False

        With objTier.CurrentProvider
            blnPrevious = .UpdateUIOnFieldChange
            .UpdateUIOnFieldChange = False

            lngMessageListSetID = .Items(dsdbm_items_main.MessageListSets).Fields("DSDBM_APCO_MESSAGELIST_SET_ID").ValueLong(lngRecordNr)

            ' The delete is refused while any channel profile still holds this list ID.
            With .Items(dsdbm_items_main.NetworkMessageIDSets)
                For lngIndex = 1 To .RecordCount
                    DeleteIsValid = lngMessageListSetID <> .Fields("DSDBM_NETWORK_APCO_MESSAGEID_SET_ID").ValueLong(lngIndex)
                    If Not DeleteIsValid Then
                        objTier.Messenger.MsgBox(Resources.ThisMessageListIsBeingUsedByOneOrMoreChannelsYouMustRemoveAllReferencesToThisMessageListBeforeItCanBe, MsgBoxStyle.Exclamation)
                        Exit For
                    End If
                Next
            End With

            If DeleteIsValid Then
                ' Any member records for the list are removed before the list delete is allowed.
                If .Items(dsdbm_items_main.MessageLists).FindMatchesLong("DSDBM_APCO_MESSAGEID_MEMBER_SET_ID", lngMessageListSetID, MessageIDsToBeDeleted) Then
                    ' delete all the Message IDs for this Message List
                    ' start from the last record to the first record
                    For lngIndex = UBound6(MessageIDsToBeDeleted, 1) To LBound6(MessageIDsToBeDeleted, 1) Step -1
                        .Items(dsdbm_items_main.MessageLists).DeleteRecord(MessageIDsToBeDeleted(lngIndex))
                    Next
                End If

                    lngMessageListSetRecordNr = .Field("1107.DSDBM_APCO_CURRENT_MESSAGELIST_SET_RECORD").ValueLong(1)

                    ' The current list is about to go, so its neighbour is shown instead: the
                    ' previous list when the current one is last, otherwise the next one.
                    If lngMessageListSetRecordNr = .Items(dsdbm_items_main.MessageListSets).RecordCount Then
                        lngMessageListSetRecordNr = lngMessageListSetRecordNr - 1
                    Else
                        lngMessageListSetRecordNr = lngMessageListSetRecordNr + 1
                    End If

                    lngMessageListSetID = .Items(dsdbm_items_main.MessageListSets).Fields("DSDBM_APCO_MESSAGELIST_SET_ID").ValueLong(lngMessageListSetRecordNr)

                    GetVirtualMessageIDView(objTier, lngMessageListSetID)

                    OnValidateDeleteMessageList = True
            End If

            .UpdateUIOnFieldChange = blnPrevious
        End With
    End Function

    ''' <summary>
    ''' Removes the first member record that matches both the current list ID and the row's message
    ''' ID. Message IDs are kept unique within a list, so at most one record matches. The delete is
    ''' always allowed, even when no member record matches.
    ''' </summary>
    Public Function OnValidateDeleteMessageID(ByVal lngRecordNr As Integer, ByVal objTier As Itier) As Boolean
        Dim lngMessageListSetRecordNr As Integer
        Dim lngMessageListSetID As Integer
        Dim lngIndex As Integer
        Dim lngVirtualMessageID As Integer

        OnValidateDeleteMessageID = False

        With objTier.CurrentProvider

            ' get the current Message List
            lngMessageListSetRecordNr = .Field("DSDBM_APCO_CURRENT_MESSAGELIST_SET_RECORD").ValueLong(1)
            lngMessageListSetID = .Field("205.DSDBM_APCO_MESSAGELIST_SET_ID").ValueLong(lngMessageListSetRecordNr)
            lngVirtualMessageID = .Field("1202.DSDBM_APCO_VIRTUAL_MESSAGE_ID").ValueLong(lngRecordNr)

            For lngIndex = 1 To .Items(dsdbm_items_main.MessageLists).RecordCount
                If lngMessageListSetID = .Field("206.DSDBM_APCO_MESSAGEID_MEMBER_SET_ID").ValueLong(lngIndex) AndAlso _
                   lngVirtualMessageID = .Field("206.DSDBM_APCO_MESSAGE_ID").ValueLong(lngIndex) Then

                    .Items(dsdbm_items_main.MessageLists).DeleteRecord(lngIndex)
                    Exit For

                End If
            Next

            Return True
        End With
    End Function

    ''' <summary>
    ''' Re-sorts members by list ID, then message ID, and rebuilds the virtual view of the current
    ''' list. Validation always passes.
    ''' </summary>
    Public Function OnValidateForm(ByVal objTier As Itier) As Boolean
        Dim lngCurrentMessageListRecordNr As Integer
        Dim lngListID As Integer

        Dim strFields(1) As IdbField

        OnValidateForm = True

        With objTier.CurrentProvider
            strFields(0) = .Items(dsdbm_items_main.MessageLists).Fields("DSDBM_APCO_MESSAGEID_MEMBER_SET_ID")
            strFields(1) = .Items(dsdbm_items_main.MessageLists).Fields("DSDBM_APCO_MESSAGE_ID")
            .Items(dsdbm_items_main.MessageLists).SortValuesByField(strFields, -1)

            lngCurrentMessageListRecordNr = .Field("1107.DSDBM_APCO_CURRENT_MESSAGELIST_SET_RECORD").ValueLong(1)
            lngListID = .Items(dsdbm_items_main.MessageListSets).Fields("DSDBM_APCO_MESSAGELIST_SET_ID").ValueLong(lngCurrentMessageListRecordNr)

            GetVirtualMessageIDView(objTier, lngListID)
        End With
    End Function

    ''' <summary>
    ''' Lists are sorted by list ID before the labels are set for writing.
    ''' </summary>
    Public Sub OnPrewriteProcessing(ByVal tier As Itier)
        tier.CurrentProvider.Items(ListItem).SortValuesByField(ListIdField)
        SetListAndMemberLabels(tier)
    End Sub

#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Writes the virtual list back into MessageLists for the current list. That list's member
    ''' records are replaced by one record per virtual row, in virtual order, and then re-sorted by
    ''' list ID and message ID. The virtual list is cleared afterwards. Nothing is written back when
    ''' the virtual list is empty, and nothing is written back when the current list ID is not found
    ''' in MessageListSets.
    ''' </summary>
    Private Function SetVirtualMessageListView(ByVal objTier As Itier) As Boolean
        Dim lngMessageListSetRecordNr As Integer
        Dim lngMessageListSetID As Integer
        Dim lngIndex As Integer
        Dim reference As Integer
        Dim lngMessageIDrecordNr As Integer
        Dim SearchResults() As Integer
        Dim AlreadyPublished As Boolean
        Dim KeyFields(1) As IdbField

        AlreadyPublished = objTier.CurrentProvider.UpdateUIOnFieldChange
        SetVirtualMessageListView = False

        objTier.CurrentProvider.UpdateUIOnFieldChange = False

        With objTier.CurrentProvider
            ' get the current Message List
            lngMessageListSetRecordNr = .Field("1107.DSDBM_APCO_CURRENT_MESSAGELIST_SET_RECORD").ValueLong(1)
            lngMessageListSetID = .Field("205.DSDBM_APCO_MESSAGELIST_SET_ID").ValueLong(lngMessageListSetRecordNr)

            If .Items(dsdbm_items_main.VirtualMessageList).RecordCount > 0 Then
                If GetMessageListRecordByID(objTier.CurrentProvider, lngMessageListSetID) <> -1 Then

                    '''' get the messages of the current Message List

                    If .Items(dsdbm_items_main.MessageLists).FindMatchesLong("DSDBM_APCO_MESSAGEID_MEMBER_SET_ID", lngMessageListSetID, SearchResults) Then
                        'start from the last record to the first record
                        For lngIndex = UBound6(SearchResults, 1) To LBound6(SearchResults, 1) Step -1
                            reference = SearchResults(lngIndex)
                            .Items(dsdbm_items_main.MessageLists).DeleteRecord(reference)
                        Next
                    End If

                    For lngIndex = 1 To .Items(dsdbm_items_main.VirtualMessageList).RecordCount
                        lngMessageIDrecordNr = .Items(dsdbm_items_main.MessageLists).AddRecordWithoutDefaults
                        .Field("206.DSDBM_APCO_MESSAGE_ID").ValueLong(lngMessageIDrecordNr) = .Field("1202.DSDBM_APCO_VIRTUAL_MESSAGE_ID").ValueLong(lngIndex)
                        .Field("206.DSDBM_APCO_MESSAGEID_MEMBER_SET_ID").ValueLong(lngMessageIDrecordNr) = lngMessageListSetID
                        .Field("206.DSDBM_APCO_MESSAGEID_VFIELD_LABEL").ValueString(lngMessageIDrecordNr) = .Field("1202.DSDBM_APCO_VIRTUAL_MESSAGEID_LABEL").ValueString(lngIndex)
                    Next

                    KeyFields(0) = .Field("206.DSDBM_APCO_MESSAGEID_MEMBER_SET_ID")
                    KeyFields(1) = .Field("206.DSDBM_APCO_MESSAGE_ID")

                    .Items(dsdbm_items_main.MessageLists).SortValuesByField(KeyFields, -1)
                End If
                ' The virtual list is cleared even when the current list ID is not found.
                .ClearItemValues(dsdbm_items_main.VirtualMessageList, True)
            End If
        End With

        objTier.CurrentProvider.UpdateUIOnFieldChange = AlreadyPublished
        '''' refresh the Message IDs in the virtual list
        objTier.Messenger.RefreshGridByUIID("DSDBM_APCO_VIRTUAL_MESSAGE_ID")

        Return True
    End Function

    ''' <summary>
    ''' Replaces the virtual list with the members of lngMessageListSetID, copied in member record
    ''' order. That order is by message ID once MessageLists has been sorted.
    ''' </summary>
    Private Function GetVirtualMessageIDView(ByVal objTier As Itier, ByVal lngMessageListSetID As Integer) As Boolean
        Dim SearchResults() As Integer
        Dim lngIndex As Integer
        Dim lngSearchResult As Integer
        Dim lngRecordNr As Integer
        Dim PublishState As Boolean = objTier.CurrentProvider.UpdateUIOnFieldChange

        GetVirtualMessageIDView = False

        objTier.CurrentProvider.UpdateUIOnFieldChange = False

        With objTier.CurrentProvider
            .ClearItemValues(dsdbm_items_main.VirtualMessageList, True)

            If .Items(dsdbm_items_main.MessageLists).FindMatchesLong("DSDBM_APCO_MESSAGEID_MEMBER_SET_ID", lngMessageListSetID, SearchResults) Then
                For lngIndex = LBound6(SearchResults, 1) To UBound6(SearchResults, 1)
                    lngSearchResult = SearchResults(lngIndex)
                    lngRecordNr = .Items(dsdbm_items_main.VirtualMessageList).AddRecordWithoutDefaults
                    .Field("1202.DSDBM_APCO_VIRTUAL_MESSAGE_ID").ValueLong(lngRecordNr) = .Field("206.DSDBM_APCO_MESSAGE_ID").ValueLong(lngSearchResult)
                    .Field("1202.DSDBM_APCO_VIRTUAL_MESSAGEID_LABEL").ValueString(lngRecordNr) = .Field("206.DSDBM_APCO_MESSAGEID_VFIELD_LABEL").ValueString(lngSearchResult)
                Next
            End If
        End With

        ' Updates are switched on only around the grid refresh, then set back to the caller's
        ' setting.
        objTier.CurrentProvider.UpdateUIOnFieldChange = True
        objTier.Messenger.RefreshGridByUIID("DSDBM_APCO_VIRTUAL_MESSAGE_ID")
        objTier.CurrentProvider.UpdateUIOnFieldChange = PublishState
        Return True
    End Function

    Public Function OnChangeMessageListLabel(ByVal objTier As Itier, ByVal value As String, ByVal lngRecordNr As Integer) As Boolean
        Dim lngMessageListSetID As Integer

        OnChangeMessageListLabel = False

        With objTier.CurrentProvider
            ' Make sure that the new label does not already exist
            With .Items(dsdbm_items_main.MessageListSets)

                ' Labels are compared after Trim, so "A" and "A " clash. The record being renamed
                ' is skipped.
                For index As Integer = 1 To .RecordCount
                    If index <> lngRecordNr Then
                        If Trim(value) = Trim(.Fields("DSDBM_APCO_MESSAGE_LIST_VFIELD_LABEL").ValueString(index)) Then
                            objTier.Messenger.MsgBox(Resources.ThisLabelAlreadyExistsForAMessageListChooseAnotherLabel, MsgBoxStyle.Exclamation)
                            Return False
                        End If
                    End If
                Next
            End With

            lngMessageListSetID = .Field("DSDBM_APCO_MESSAGELIST_SET_ID").ValueLong(lngRecordNr)

            ' Update all the Channel Profile sets that use this Message List Set ID
            Dim lngMatchedNetworkMessageSetRecords() As Integer
            ' Every channel profile that points at this list gets the new label, as given and not
            ' trimmed. lngRecordNr is reused from here on for the profile record number.
            If .Items(dsdbm_items_main.NetworkMessageIDSets).FindMatchesLong(NetworkListIdField, lngMessageListSetID, lngMatchedNetworkMessageSetRecords) Then
                For lngIndex As Integer = LBound6(lngMatchedNetworkMessageSetRecords, 1) To UBound6(lngMatchedNetworkMessageSetRecords, 1)
                    lngRecordNr = lngMatchedNetworkMessageSetRecords(lngIndex)
                    .Field("DSDBM_NETWORK_APCO_MESSAGELIST_LABEL").ValueString(lngRecordNr) = value
                Next
            End If
        End With

        Return True
    End Function

    Public Function OnChangeMessageID(ByVal objTier As Itier, ByVal value As Integer, ByVal lngRecordNr As Integer) As Boolean
        Dim KeyFields(1) As IdbField
        Dim lngNewMessageID As Integer
        Dim lngOldMessageID As Integer
        Dim objMessages As IdbItem
        Dim objMessageSets As IdbItem
        Dim lngCurrentMessagesListRecordNr As Integer
        Dim lngMessageListSetID As Integer
        Dim blnExists As Boolean

        OnChangeMessageID = False

        lngNewMessageID = value

        lngOldMessageID = objTier.CurrentProvider.Items(dsdbm_items_main.VirtualMessageList).Fields("DSDBM_APCO_VIRTUAL_MESSAGE_ID").ValueLong(lngRecordNr)

        ' An unchanged ID needs no uniqueness check.
        If lngNewMessageID = lngOldMessageID Then
            OnChangeMessageID = True
            Exit Function
        End If

        With objTier.CurrentProvider
            ' Make sure that the new ID does not already exist for this Message List
            objMessages = .Items(dsdbm_items_main.MessageLists)
            objMessageSets = .Items(dsdbm_items_main.MessageListSets)

            lngCurrentMessagesListRecordNr = .Field("DSDBM_APCO_CURRENT_MESSAGELIST_SET_RECORD").ValueLong(1)
            lngMessageListSetID = objMessageSets.Fields("DSDBM_APCO_MESSAGELIST_SET_ID").ValueLong(lngCurrentMessagesListRecordNr)

            blnExists = False

            ' Only members of the current list count; the same message ID may exist in other
            ' lists.
            For index As Integer = 1 To objMessages.RecordCount
                If lngMessageListSetID = objMessages.Fields("DSDBM_APCO_MESSAGEID_MEMBER_SET_ID").ValueLong(index) And _
                   lngNewMessageID = objMessages.Fields("DSDBM_APCO_MESSAGE_ID").ValueLong(index) Then
                    blnExists = True
                End If
            Next

            If blnExists Then
                objTier.Messenger.MsgBox(Resources.ThisIdAlreadyExistsForAMessageListMemberPleaseChooseAnotherId, MsgBoxStyle.Exclamation)
                Return False
            Else
                ' The member record is found by the old ID. The virtual row keeps the old ID until
                ' it is updated elsewhere.
                lngRecordNr = GetMessageRecordByID(objTier.CurrentProvider, lngMessageListSetID, lngOldMessageID)
                objMessages.Fields("DSDBM_APCO_MESSAGE_ID").ValueLong(lngRecordNr) = lngNewMessageID

                KeyFields(0) = .Field("206.DSDBM_APCO_MESSAGEID_MEMBER_SET_ID")
                KeyFields(1) = .Field("206.DSDBM_APCO_MESSAGE_ID")

                ' Changing an ID breaks the sort order that GetVirtualMessageIDView relies on, so
                ' members are re-sorted.
                .Items(dsdbm_items_main.MessageLists).SortValuesByField(KeyFields, -1)
            End If
        End With

        Return True
    End Function

    Public Function OnChangeMessageIDLabel(ByVal objTier As Itier, ByVal value As String, ByVal lngRecordNr As Integer) As Boolean
        Dim lngVirtualMessageID As Integer
        Dim lngCurrentMessageListSetRecordNr As Integer
        Dim lngMessageListSetID As Integer
        Dim lngMessageListSetRecordNr As Integer

        OnChangeMessageIDLabel = False

        With objTier.CurrentProvider
            ' Make sure that the new Label does not already exist for this Message List
            Dim index As Integer
            ' Only the current list's messages are compared, after Trim; the row being renamed is
            ' skipped.
            For index = 1 To .Items(dsdbm_items_main.VirtualMessageList).RecordCount
                If index <> lngRecordNr Then
                    If Trim(value) = Trim(.Field("1202.DSDBM_APCO_VIRTUAL_MESSAGEID_LABEL").ValueString(index)) Then
                        objTier.Messenger.MsgBox(Resources.ThisLabelAlreadyExistsWithinThisMessageListChooseAnotherLabel, MsgBoxStyle.Exclamation)
                        Return False
                    End If
                End If
            Next

            lngCurrentMessageListSetRecordNr = .Field("1107.DSDBM_APCO_CURRENT_MESSAGELIST_SET_RECORD").ValueLong(1)
            lngMessageListSetID = .Field("205.DSDBM_APCO_MESSAGELIST_SET_ID").ValueLong(lngCurrentMessageListSetRecordNr)

            lngVirtualMessageID = .Field("1202.DSDBM_APCO_VIRTUAL_MESSAGE_ID").ValueLong(lngRecordNr)
            ' The member record is located by list ID and the row's message ID. The label is then
            ' written to that member record.
            lngMessageListSetRecordNr = GetMessageRecordByID(objTier.CurrentProvider, lngMessageListSetID, lngVirtualMessageID)

            .Field("206.DSDBM_APCO_MESSAGEID_VFIELD_LABEL").ValueString(lngMessageListSetRecordNr) = value

        End With

        Return True
    End Function

#End Region

    Public Function OnChangeChannelProfileMessageList(ByVal objTier As Itier, ByVal varValue As String, ByVal lngRecordNr As Integer) As Boolean
        Dim SearchResults() As Integer
        Dim lngMessageListSetID As Integer

        OnChangeChannelProfileMessageList = False

        With objTier.CurrentProvider
            ' List labels are kept unique by OnChangeMessageListLabel, so the first match is used.
            ' When no list has the label, the profile's list ID is left as it was and False is
            ' returned.
            If .Items(dsdbm_items_main.MessageListSets).FindMatchesString(ListLabelField, varValue, SearchResults) Then
                lngMessageListSetID = .Field("205.DSDBM_APCO_MESSAGELIST_SET_ID").ValueLong(SearchResults(0))
                .Field("DSDBM_NETWORK_APCO_MESSAGEID_SET_ID").ValueLong(lngRecordNr) = lngMessageListSetID
                OnChangeChannelProfileMessageList = True
            End If
        End With
    End Function

    ''' <summary>
    ''' Fills the virtual row lngRecordNr and adds the matching member record in MessageLists. It
    ''' then re-sorts the members by list ID and message ID. It returns False and changes nothing
    ''' when GenerateID finds no free ID. lngRecordNr must be the last virtual record, which is the
    ''' one GenerateID leaves out.
    ''' </summary>
    Private Function ProcessNewMessageID(ByVal Provider As Iprovider, ByVal lngMessageListSetID As Integer, ByVal lngRecordNr As Integer, ByVal objTier As Itier) As Boolean
        Dim orderedIDs As IdbItem
        Dim members As IdbItem
        Dim strKeyFields(1) As IdbField
        Dim lngNewMessageID As Integer
        Dim lngMemberRecordNr As Integer
        Dim i As Integer
        Dim blnLabelExists As Boolean
        Dim lngNewSuffixID As Integer
        Dim strMessagePromptBaseString As String = String.Empty
        Dim strLabel As String = String.Empty

        ' Update both the VirtualIDs List (OrderedMessageIDs Item) and the actual Set List (MemberMessageIDs Item)

        With Provider
            orderedIDs = .Items(dsdbm_items_main.VirtualMessageList)
            members = .Items(dsdbm_items_main.MessageLists)

            lngNewMessageID = GenerateID(orderedIDs, "DSDBM_APCO_VIRTUAL_MESSAGE_ID")

            If lngNewMessageID > -1 Then
                strMessagePromptBaseString = Resources.Message_Tk0_
                strLabel = objTier.Messenger.Translate(strMessagePromptBaseString, lngNewMessageID)
                lngNewSuffixID = 1

                ' The same suffix loop as for list labels, but uniqueness is only checked within
                ' the virtual list, which holds the current list's messages.
                Do
                    blnLabelExists = False
                    For i = 1 To .Items(dsdbm_items_main.VirtualMessageList).RecordCount
                        If i <> lngRecordNr Then
                            If strLabel = orderedIDs.Fields("DSDBM_APCO_VIRTUAL_MESSAGEID_LABEL").ValueString(i) Then
                                lngNewSuffixID = lngNewSuffixID + 1
                                strMessagePromptBaseString = Resources.Message_Tk0__Tk1_
                                strLabel = objTier.Messenger.Translate(strMessagePromptBaseString, lngNewMessageID, lngNewSuffixID)

                                blnLabelExists = True
                                Exit For
                            End If
                        End If
                    Next
                Loop While blnLabelExists

                orderedIDs.Fields("DSDBM_APCO_VIRTUAL_MESSAGE_ID").ValueLong(lngRecordNr) = lngNewMessageID
                orderedIDs.Fields("DSDBM_APCO_VIRTUAL_MESSAGEID_LABEL").ValueString(lngRecordNr) = strLabel

                lngMemberRecordNr = members.AddRecord

                members.Fields("DSDBM_APCO_MESSAGE_ID").ValueLong(lngMemberRecordNr) = lngNewMessageID
                members.Fields("DSDBM_APCO_MESSAGEID_MEMBER_SET_ID").ValueLong(lngMemberRecordNr) = lngMessageListSetID
                members.Fields("DSDBM_APCO_MESSAGEID_VFIELD_LABEL").ValueString(lngMemberRecordNr) = strLabel
                ' The label pointer starts at -1 rather than a label record pointer.
                members.Fields("DSDBM_APCO_MESSAGEID_LABEL_POINTER").ValueLong(lngMemberRecordNr) = -1

                strKeyFields(0) = .Field("206.DSDBM_APCO_MESSAGEID_MEMBER_SET_ID")
                strKeyFields(1) = .Field("206.DSDBM_APCO_MESSAGE_ID")

                .Items(dsdbm_items_main.MessageLists).SortValuesByField(strKeyFields, -1)

                ProcessNewMessageID = True
            End If
        End With
    End Function

    ''' <summary>
    ''' Returns the lowest free ID above the lowest ID in use, or -1 when none is left. The last
    ''' record is left out of the scan because callers have already added the record that will
    ''' receive the ID, and it must always be the last one. Example: existing IDs 3, 4, 7 give 5;
    ''' IDs 3, 4 give 5, never 1; an empty item gives 1 when the field's Max is above 0. If IDs 1 to
    ''' Max are all in use and Min is 1, the result is -1.
    ''' </summary>
    Private Function GenerateID(ByVal objItem As IdbItem, ByVal strIDField As String) As Integer
        Dim IDentifier As VLong
        Dim NewKey As Integer
        Dim KeyIndex As Integer
        Dim lngIndex As Integer
        Dim lngMinKey As Integer
        Dim lngMaxKey As Integer
        Dim lngPreviousKey As Integer
        Dim lngNewKey As Integer
        Dim ObjField As IdbField

        IDentifier = New VLong
        IDentifier.Sorted = True

        ObjField = objItem.Fields(strIDField)

        IDentifier.Capacity = ObjField.RecordCount - 1

        For lngIndex = 1 To ObjField.RecordCount - 1
            IDentifier.Add(ObjField.ValueLong(lngIndex))
        Next

        NewKey = -1

        For KeyIndex = 0 To IDentifier.Count - 1
            lngNewKey = IDentifier(KeyIndex)

            If KeyIndex = 0 Then
                lngPreviousKey = lngNewKey
                lngMinKey = lngNewKey '' Because lngMinKey should be intialised to the First lngNewKey value & not zero which will always be lesser!
                lngMaxKey = lngNewKey
            End If

            ' IDentifier is sorted, so the first step of more than 1 is the lowest gap. Duplicate
            ' IDs give a step of 0 and are passed over.
            If lngNewKey - lngPreviousKey > 1 Then
                ' We found a gap after the last good key
                NewKey = lngPreviousKey + 1
                Exit For
            Else
                ' We found a gap before the last good key
                If lngPreviousKey - lngNewKey > 1 Then
                    NewKey = lngNewKey + 1
                    Exit For
                Else
                    ' We have not found a gap but
                    ' Check the max and min keys
                    If lngNewKey > lngMaxKey Then
                        lngMaxKey = lngNewKey
                    ElseIf lngNewKey < lngMinKey Then
                        lngMinKey = lngNewKey
                    End If
                End If
            End If

            lngPreviousKey = lngNewKey
        Next

        ' With no gap, one past the highest ID is tried first, then one below the lowest, both
        ' kept within the field's Min and Max.
        If NewKey = -1 Then
            If lngMaxKey < ObjField.Max Then
                ' else add one to the end
                NewKey = lngMaxKey + 1
            ElseIf lngMinKey > ObjField.Min Then
                ' else add one to the front
                NewKey = lngMinKey - 1
            End If
        End If

        Return NewKey
    End Function

    ''' <summary>
    ''' Returns the 1-based list record number for the list ID, or -1 when no list has it.
    ''' </summary>
    Private Function GetMessageListRecordByID(ByVal objProvider As Iprovider, ByVal lngMessageListSetID As Integer) As Integer
        Dim objMessages As IdbItem
        Dim lngExistingKey As Integer
        Dim lngIndex As Integer

        lngExistingKey = -1

        With objProvider
            objMessages = .Items(dsdbm_items_main.MessageListSets)

            For lngIndex = 1 To objMessages.RecordCount
                If lngMessageListSetID = objMessages.Fields(ListIdField).ValueLong(lngIndex) Then
                    lngExistingKey = lngIndex
                    Exit For
                End If
            Next
        End With

        Return lngExistingKey
    End Function

    ''' <summary>
    ''' Returns the 1-based member record number for the list ID and message ID pair, or -1 when
    ''' there is none.
    ''' </summary>
    Private Function GetMessageRecordByID(ByVal objProvider As Iprovider, ByVal lngMessageListSetID As Integer, ByVal lngMessageID As Integer) As Integer
        Dim objMemberIDs As IdbItem
        Dim lngExistingKey As Integer
        Dim lngIndex As Integer

        lngExistingKey = -1

        With objProvider
            objMemberIDs = .Items(dsdbm_items_main.MessageLists)

            For lngIndex = 1 To objMemberIDs.RecordCount
                If lngMessageListSetID = objMemberIDs.Fields(MemberListIdField).ValueLong(lngIndex) And lngMessageID = objMemberIDs.Fields(MemberIdField).ValueLong(lngIndex) Then
                    lngExistingKey = lngIndex
                    Exit For
                End If
            Next
        End With

        Return lngExistingKey
    End Function

    ''' <summary>
    ''' Labels are resolved first. The virtual view then shows the list in record 1.
    ''' </summary>
    Public Sub OnPostReadProcessing(ByVal objTier As Itier)

        GetListAndMemberLabels(objTier.CurrentProvider)

        GetVirtualMessageIDView(objTier, objTier.CurrentProvider.Field("205.DSDBM_APCO_MESSAGELIST_SET_ID").ValueLong(1))

    End Sub
End Class
