Option Strict On
Option Explicit On

Imports Garteno.Utilities
Imports Types
Imports XpaCore
Imports XpaCore.CommonTier
Imports XpaCore.CommonTier.ForeignKeyRelationships
Imports XpaCore.CommonGlobals
Imports ComVectorLib1
Imports TerminalSupportSoftwareResources.Properties

''' <summary>
''' The physical Talkgroup item holds the members of all sets. The VirtualTalkgroup item holds only
''' the selected set's members for the grid, and edits are copied back into the physical item.
''' </summary>
Public Class clsTalkgroups
    Inherits ListBase

    Protected Overrides ReadOnly Property NavigatorField() As String
        Get
            Return "DSDBM_CURRENT_TALKGROUP_SET_RECORD"
        End Get
    End Property

    Protected Overrides ReadOnly Property ListItem() As dsdbm_items_main
        Get
            Return dsdbm_items_main.TalkGroupSets
        End Get
    End Property

    'Talkgroup Set List:
    Protected Overrides ReadOnly Property ListIdField() As String
        Get
            Return "DSDBM_TALKGROUP_SET_ID"
        End Get
    End Property

    Protected Overrides ReadOnly Property ListLabelField() As String
        Get
            Return "DSDBM_TALKGROUP_SET_VFIELD_LABEL"
        End Get
    End Property

    Protected Overrides ReadOnly Property ListLabelPointerField() As String
        Get
            Return "DSDBM_TALKGROUP_SET_LABEL_POINTER"
        End Get
    End Property

    Protected Overrides ReadOnly Property ListLabelType() As dsdbm_alphaLabelType_t
        Get
            Return dsdbm_alphaLabelType_t.DSDBM_ALT_TALKGROUP_SET
        End Get
    End Property

    Protected Overrides ReadOnly Property MembersItem() As dsdbm_items_main
        Get
            Return dsdbm_items_main.Talkgroup
        End Get
    End Property

    Protected Overrides ReadOnly Property MembersItemVirtual() As dsdbm_items_main
        Get
            Return dsdbm_items_main.VirtualTalkgroup
        End Get
    End Property

    'Talkgroups
    Protected Overrides ReadOnly Property MemberListIdField() As String
        Get
            Return "DSDBM_TALKGROUP_MEMBER_SET_ID"
        End Get
    End Property

    Protected Overrides ReadOnly Property MemberIdField() As String
        Get
            Return "DSDBM_TALKGROUP_ID"
        End Get
    End Property

    ''' <summary>
    ''' Members keep their label in this virtual label field in both the physical and virtual items.
    ''' </summary>
    Protected Overrides ReadOnly Property MemberLabelField() As String
        Get
            Return "DSDBM_VIRTUAL_TALKGROUP_LABEL"
        End Get
    End Property

    Protected Overrides ReadOnly Property MemberLabelPointerField() As String
        Get
            Return "DSDBM_TALKGROUP_LABEL_POINTER"
        End Get
    End Property

    Protected Overrides ReadOnly Property MemberLabelType() As dsdbm_alphaLabelType_t
        Get
            Return dsdbm_alphaLabelType_t.DSDBM_ALT_TALKGROUP
        End Get
    End Property

    Protected Overrides ReadOnly Property NetworkListIdField() As String
        Get
            Return "DSDBM_NETWORK_TALKGROUP_SET_ID"
        End Get
    End Property

    Protected Overrides ReadOnly Property NetworkListPointerField() As String
        Get
            Return "DSDBM_NETWORK_TALKGROUP_SET_POINTER"
        End Get
    End Property

    Protected Overrides ReadOnly Property NetworkItem() As dsdbm_items_main
        Get
            Return dsdbm_items_main.ProfileChannel_Common
        End Get
    End Property


    Public Function GetTalkgroupListLabel(ByVal provider As Iprovider, _
                                          ByVal listId As Integer) As String

        ' Returns Nothing when no set has listId.
        Return provider.Items(dsdbm_items_main.TalkGroupSets).RecordNumbers.Where( _
                    Function(ByVal record As Integer) _
                        (provider.Items(dsdbm_items_main.TalkGroupSets).Fields(ListIdField).ValueLong(record) = _
                            listId)).Select( _
                    Function(ByVal record As Integer) _
                        provider.Items(dsdbm_items_main.TalkGroupSets).Fields(ListLabelField).ValueString(record)).FirstOrDefault()

    End Function

    Public Function OnNavigateTalkgroupSet(ByVal tier As Itier, _
                                           ByVal uiid As String, _
                                           ByVal value As Object, _
                                           ByVal recordNumber As Integer) As Boolean

        Dim selectedListId As Integer
        Dim result As Boolean = False
        Dim talkgroupSetItem As IdbItem

        ' value is used as a record number in TalkGroupSets, not as a set ID. The ID is read from
        ' that record.
        selectedListId = CInt(value)

        talkgroupSetItem = tier.CurrentProvider.Items(dsdbm_items_main.TalkGroupSets)
        Dim newListId = talkgroupSetItem.Fields(ListIdField).ValueLong(selectedListId)

        If Not GetVirtualTalkgroupsView(tier, newListId) Then
            Exit Function
        End If

        result = True

        Return result
    End Function

    ' Helper Functions: 
    ''' <summary>
    ''' Doesn't do the same thing as PostAddProcessingTalkgroup.  This is because it creates a default ConvTalkgroupSet.
    ''' </summary>
    Public Overridable Function PostAddProcessingTalkgroupSet(ByVal tier As Itier, _
                                                              ByVal provider As Iprovider) As Boolean

        ' Fills in the set record just added, which must be the last record of TalkGroupSets, and
        ' gives the new set one default talkgroup. UI updates stay off while records change and
        ' are restored in Finally.
        Dim result As Boolean = False
        Dim record As Integer
        Dim numberOfNewGroups As Integer
        Dim virtualItem As IdbItem
        Dim talkgroupItem As IdbItem
        Dim MsgFld As String
        Dim NewGroup As String = String.Empty
        Dim success As Boolean
        Dim i As Integer
        Dim newId As Integer

        MsgFld = String.Empty

        With provider
            virtualItem = .Items(dsdbm_items_main.VirtualTalkgroup)
            talkgroupItem = .Items(dsdbm_items_main.TalkGroupSets)
            Dim existingUpdateUIOnFieldChange As Boolean
            Try
                existingUpdateUIOnFieldChange = .UpdateUIOnFieldChange
                .UpdateUIOnFieldChange = False

                ' numberOfNewGroups is the record number of the new set, not a count of new sets.
                numberOfNewGroups = talkgroupItem.RecordCount
                newId = GenerateID(talkgroupItem, ListIdField)
                talkgroupItem.Fields(ListIdField).ValueLong(numberOfNewGroups) = newId

                MsgFld = Resources.GroupList_Tk0_
                NewGroup = tier.Messenger.Translate(MsgFld, CStr(newId))
                i = 1
                Do
                    success = False
                    ' The new set's own record is skipped. Any clash switches to the two-token
                    ' form with a counter starting at 2 and restarts the scan, since the new label
                    ' may clash too.
                    For Counter As Integer = 1 To talkgroupItem.RecordCount
                        If Counter <> numberOfNewGroups Then
                            If NewGroup = talkgroupItem.Fields(ListLabelField).ValueString(Counter) Then
                                i = i + 1
                                MsgFld = Resources.GroupList_Tk0__Tk1_
                                NewGroup = tier.Messenger.Translate(MsgFld, CStr(newId), CStr(i))
                                success = True
                                Exit For
                            End If
                        End If
                    Next
                Loop While success

                talkgroupItem.Fields(ListLabelField).ValueString(numberOfNewGroups) = NewGroup

                ' Clean up the Talkgroups list
                virtualItem.EmptyItem()

                ' The virtual item was emptied, so this record is its only one. GenerateID then
                ' sees no taken IDs and, without valid-ID limits, gives 1 when the field maximum
                ' is above 0.
                record = virtualItem.AddRecord
                result = ProcessNewTalkgroup(tier, provider, newId, record)
                ' Reloads the virtual view from the physical records so the grid shows the new
                ' member as stored.
                GetVirtualTalkgroupsView(tier, newId)
                .UpdateUIOnFieldChange = True
            Finally
                tier.CurrentProvider.UpdateUIOnFieldChange = existingUpdateUIOnFieldChange
            End Try
        End With
        Return result
    End Function

    Public Overridable Function PostAddProcessingTalkgroup(ByVal tier As Itier, _
                                                           ByVal provider As Iprovider) As Boolean

        Dim result As Boolean

        Dim talkgroupSetRecordNumber As Integer
        Dim talkgroupSetId As Integer
        Dim recordNumber As Integer

        ' Get the item number based on the selected talkgroup list
        talkgroupSetRecordNumber = provider.Field(NavigatorField).ValueLong(1)

        talkgroupSetId = provider.Items(ListItem).Fields(ListIdField).ValueLong(talkgroupSetRecordNumber)

        ' The new virtual row is taken to be the last one.
        recordNumber = provider.Items(MembersItemVirtual).RecordCount()

        result = ProcessNewTalkgroup(tier, provider, talkgroupSetId, recordNumber)

        Return result
    End Function


    Public Function OnValidateAddTalkgroupSet(ByVal tier As Itier) As Boolean

        Dim MaxRecords As Integer
        Dim MsgFld As String = String.Empty

        ' The limit is on talkgroups, not sets, because adding a set also adds one default
        ' talkgroup to the shared Talkgroup item. The limit spans all sets.
        MaxRecords = tier.CurrentProvider.Items(dsdbm_items_main.Talkgroup).MaxRecords

        If tier.CurrentProvider.Items(dsdbm_items_main.Talkgroup).RecordCount = MaxRecords Then

            MsgFld = Resources.YouCannotAddANewTalkgroupListAsTheMaximumTalkgroupLimitOf_Tk0_AcrossAllTalkgroupListsHasBeenReached
            tier.Messenger.MsgBox(MsgFld, _
                         MsgBoxStyle.Exclamation, _
                         CStr(MaxRecords))

            Return False

        End If

        Return True

    End Function

    Public Function OnValidateAddTalkgroup(ByVal tier As Itier, ByVal currentRecordCount As Integer) As Boolean

        Dim MaxRecords As Integer
        Dim result As Boolean
        Dim MsgFld As String = String.Empty
        Dim selectedTalkgroupSetItem As Integer
        Dim selectedTalkgroupSetId As Integer

        ' The navigator field, record 1, holds the record number of the selected set in
        ' TalkGroupSets.
        selectedTalkgroupSetItem = tier.CurrentProvider.Field(NavigatorField).ValueLong(1)
        selectedTalkgroupSetId = tier.CurrentProvider.Items(ListItem).Fields(ListIdField).ValueLong(selectedTalkgroupSetItem)

        MaxRecords = tier.CurrentProvider.Items(dsdbm_items_main.Talkgroup).MaxRecords

        If tier.CurrentProvider.Items(dsdbm_items_main.Talkgroup).RecordCount = MaxRecords Then

            MsgFld = Resources.YouCannotAddATalkgroupAsTheMaximumTalkgroupLimitOf_Tk0_AcrossAllTalkgroupListsHasBeenReached
            tier.Messenger.MsgBox(MsgFld, _
                         MsgBoxStyle.Exclamation, _
                         CStr(MaxRecords))

            Return False

        ElseIf IsListUsedByProtectedTrunkNetwork(tier, selectedTalkgroupSetId) Then

            MsgFld = Resources.ThisTalkgroupListIsBeingUsedByAProtectedTrunkingNetworkyouNeedAValidTrunkingKeyToAddATalkgroupIdIn
            tier.Messenger.MsgBox(MsgFld, _
                         MsgBoxStyle.Exclamation)
            Return False

        ElseIf tier.CurrentProvider.Items.Exists(dsdbm_items_main.ApcoTrunkedProfile) Then
            ' Only trunked profiles that use this list and have key type 2 restrict IDs, to a
            ' range derived from their home system and WACN IDs.
            Dim trunkedProfiles As IEnumerable(Of Integer) = _
                GetTrunkedProfilesUsingList(tier.CurrentProvider, selectedTalkgroupSetId)
            Dim trunkedProfilesItem As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.ApcoTrunkedProfile)

            For Each currentTrunkedProfileIndex As Integer In trunkedProfiles
                If trunkedProfilesItem.Fields("DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE").ValueLong(currentTrunkedProfileIndex) = 2 Then

                    ' Get the home system info
                    Dim homeSysIdHex As String = trunkedProfilesItem.Fields("DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX").ValueString(currentTrunkedProfileIndex)

                    ' Get the home wacn info
                    Dim homeWacnIdHex As String = trunkedProfilesItem.Fields("DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX").ValueString(currentTrunkedProfileIndex)

                    Dim truncatedIdSpaceSize As Integer = tier.Messenger.GetValuesInRestrictedRange("DSDBM_TALKGROUP_ID", homeSysIdHex, homeWacnIdHex).Count()

                    ' A range size of 0 means no restriction applies. Otherwise, a list already
                    ' holding as many talkgroups as the range has IDs has no free ID left.
                    If truncatedIdSpaceSize <> 0 AndAlso truncatedIdSpaceSize = currentRecordCount Then
                        tier.Messenger.MsgBox(Resources.CannotAddTalkgroupDueToNoFreeIdsInRestriction, _
                                              MsgBoxStyle.Exclamation)
                        Return False
                    End If
                End If
            Next
        Else

            Return True

        End If

        Return True

    End Function

    ''' <summary>
    ''' Returning True lets the delete go ahead. By then the set's members are already removed and
    ''' the view has moved to a neighbouring set.
    ''' </summary>
    Public Function OnValidateDeleteTalkgroupSet(ByVal recordNumber As Integer, ByVal tier As Itier) As Boolean

        Dim talkgroupSetId As Integer
        Dim MsgFld As String
        Dim result As Boolean = False
        Dim talkgroupSetItem As IdbItem
        Dim currentTalkgroupSetNumber As Integer
        Dim currentTalkgroupSetId As Integer
        Dim existingUOUIOC As Boolean
        With tier.CurrentProvider

            Try
                existingUOUIOC = .UpdateUIOnFieldChange
                .UpdateUIOnFieldChange = False
                talkgroupSetItem = .Items(dsdbm_items_main.TalkGroupSets)
                talkgroupSetId = talkgroupSetItem.Fields(ListIdField).ValueLong(recordNumber)

                ' FindLong returns -1 when no profile refers to the set. Any reference blocks the
                ' delete.
                If tier.CurrentProvider.Items(dsdbm_items_main.ProfileChannel_Common).Fields(NetworkListIdField).FindLong(talkgroupSetId) <> -1 Then

                    MsgFld = Resources.ThisTalkgroupListIsBeingUsedByOneOrMoreProfilesYouMustRemoveAllReferencesToThisTalkgroupListBeforeItC
                    tier.Messenger.MsgBox(MsgFld, _
                                 MsgBoxStyle.Exclamation)
                    result = False
                    Exit Try
                ElseIf IsTalkgroupSetUsedByAddressBookEntries(tier, talkgroupSetId) Then
                    MsgFld = Resources.ThisTalkgroupListIsBeingUsedByAnAddressBookEntryYouMustRemoveAllReferencesToThisTalkgroupListBeforeItC
                    tier.Messenger.MsgBox(MsgFld, MsgBoxStyle.Exclamation)
                    result = False
                    Exit Try
                Else
                    'delete all its members
                    .Items(dsdbm_items_main.Talkgroup).EmptyItemByFilterLong(MemberListIdField, talkgroupSetId, True)

                    ' Switch to the first (or another) talkgroup set
                    'Set the current set to the next set and navigate
                    currentTalkgroupSetNumber = .Items(dsdbm_items_main.CurrentTalkgroupSetNumber).Fields("DSDBM_CURRENT_TALKGROUP_SET_RECORD").ValueLong(1)
                    ' The replacement is chosen relative to the navigator's current record, not
                    ' recordNumber. It is the previous set when the current one is last, otherwise
                    ' the next. With three sets, current 3 gives 2 and current 1 gives 2.
                    If currentTalkgroupSetNumber = .Items(dsdbm_items_main.TalkGroupSets).RecordCount Then
                        currentTalkgroupSetNumber -= 1
                    Else
                        currentTalkgroupSetNumber += 1
                    End If

                    currentTalkgroupSetId = .Items(dsdbm_items_main.TalkGroupSets).Fields("DSDBM_TALKGROUP_SET_ID").ValueLong(currentTalkgroupSetNumber)
                    ' Passes both the deleted and the replacement set IDs so address book entries
                    ' can follow the switch.
                    gobjLocalTier.AddressBookEntry.UpdateAddressBookDisabledTalkgroupSetIdFields(tier.CurrentProvider, talkgroupSetId, currentTalkgroupSetId)

                    'Update the ui fields
                    GetVirtualTalkgroupsView(tier, currentTalkgroupSetId)

                    result = True

                End If
            Finally
                'Restore the updating of UI options
                tier.CurrentProvider.UpdateUIOnFieldChange = existingUOUIOC
            End Try
        End With

        Return result

    End Function

    ''' <summary>
    ''' recordNumber indexes the virtual item. When no check fails, this also removes the matching
    ''' physical member. It returns True even when no physical record matched.
    ''' </summary>
    Public Function OnValidateDeleteTalkgroup(ByVal recordNumber As Integer, ByVal tier As Itier) As Boolean
        Dim command As Integer
        Dim interval As Integer
        Dim RetString As String = String.Empty
        Dim messageText As String
        Dim currentTalkgroupListIndex As Integer
        Dim currentTalkgroupSetId As Integer
        Dim selectedTalkgroupId As Integer
        Dim talkgroupSetItem As IdbItem

        With tier.CurrentProvider

            currentTalkgroupListIndex = .Field(NavigatorField).ValueLong(1)
            currentTalkgroupSetId = .Items(dsdbm_items_main.TalkGroupSets).Fields(ListIdField).ValueLong(currentTalkgroupListIndex)

            selectedTalkgroupId = .Items(dsdbm_items_main.VirtualTalkgroup).Fields("DSDBM_VIRTUAL_TALKGROUP_ID").ValueLong(recordNumber)

            If IsListUsedByProtectedTrunkNetwork(tier, currentTalkgroupSetId) Then

                messageText = Resources.ThisTalkgroupListIsBeingUsedByAProtectedTrunkingNetworkyouNeedAValidTrunkingKeyToDeleteATalkgroupIdIn
                tier.Messenger.MsgBox(messageText, MsgBoxStyle.Exclamation)

                'Me cannot delete a talkgroup ID from this list as it has been assigned to a Known Site in a protected trunking network.
                '   The Trunking Key has to be valid to modify this network.
                'Show a Validation Error

                Return False

            ElseIf IsTalkgroupUsedByAddressBookEntries(tier, selectedTalkgroupId, currentTalkgroupSetId) Then

                messageText = Resources.ThisTalkgroupIsBeingUsedByAnAddressBookEntryYouMustRemoveAllReferencesToThisTalkgroupBeforeItCanBeDele
                tier.Messenger.MsgBox(messageText, _
                                      MsgBoxStyle.Exclamation)
                Return False

            Else

                ' Channels in every zone are checked, but only those whose profile uses the
                ' current set, since the same talkgroup ID may exist in other sets.
                For interval = 1 To .Items(dsdbm_items_main.ChannelCommon_AllZones).RecordCount
                    If currentTalkgroupSetId = GetTalkgroupSetIDForChannel(tier.CurrentProvider, interval, True) AndAlso _
                        selectedTalkgroupId = .Field("1123.DSDBM_CHANNEL_TALKGROUP_ID").ValueLong(interval) Then
                        tier.Messenger.MsgBox(Resources.ThisTalkgroupIsBeingUsedByOneOrMoreChannelsYouMustRemoveAllReferencesToThisTalkgroupBeforeItCanBeDele, _
                                              MsgBoxStyle.Exclamation)
                        Return False
                    End If
                Next

                talkgroupSetItem = .Items(dsdbm_items_main.Talkgroup)
                For record = 1 To talkgroupSetItem.RecordCount
                    If currentTalkgroupSetId = talkgroupSetItem.Fields(MemberListIdField).ValueLong(record) _
                         AndAlso selectedTalkgroupId = talkgroupSetItem.Fields(MemberIdField).ValueLong(record) Then
                        ' IDs are kept unique within a set by GenerateID and OnChangeTalkgroupID,
                        ' so the first match is the only one.
                        talkgroupSetItem.DeleteRecord(record)

                        ' update the address book remote and encryption tables
                        gobjLocalTier.AddressBookEntry.UpdateAddressBookDisabledTalkgroupIdFields(tier.CurrentProvider, selectedTalkgroupId, currentTalkgroupSetId, recordNumber)
                        Exit For
                    End If
                Next

            End If
        End With
        Return True
    End Function

    ' This will be overridden for conventional
    Public Overridable Function OnValidateForm(ByVal tier As Itier, Optional ByVal closingForm As Boolean = True) As Boolean
        Dim selectedTalkgroupSet As Integer
        Dim selectedTalkgroupSetId As Integer

        ' Pushes edits in the virtual grid back into the physical talkgroups of the selected set.
        selectedTalkgroupSet = tier.CurrentProvider.Field("1107.DSDBM_CURRENT_TALKGROUP_SET_RECORD").ValueLong(1)
        selectedTalkgroupSetId = tier.CurrentProvider.Items(dsdbm_items_main.TalkGroupSets).Fields("DSDBM_TALKGROUP_SET_ID").ValueLong(selectedTalkgroupSet)
        Return SetVirtualTalkgroupsView(tier, selectedTalkgroupSetId)

    End Function

    Public Overridable Sub OnPrewriteProcessing(ByVal tier As Itier)

        ' Physical IDs are refreshed from the virtual fields first, since the pointers below are
        ' computed from them.
        OnTransformFromUI(tier)

        Dim talkgroupSetListItem As IdbItem = tier.CurrentProvider.Items(Me.ListItem)
        Dim profileChannelItem As IdbItem
        Dim recordNumber As Integer
        Dim talkgroupId As Integer
        Dim talkgroupSetRecord As Integer
        Dim talkgroupSetId As Integer
        Dim listRecord As Integer

        ' Sorting the sets by ID moves records, so every channel's set and talkgroup pointer is
        ' recomputed below.
        talkgroupSetListItem.SortValuesByField(Me.ListIdField)
        SetListAndMemberLabels(tier)

        profileChannelItem = tier.CurrentProvider.Items(dsdbm_items_main.ChannelCommon)
        '  Sync the talkgroup pointers with the talkgroup sets after the sort command
        For recordNumber = 1 To profileChannelItem.RecordCount
            ' Only the current-zone channel item is walked, so the set lookup uses the same item
            ' by passing allZones as False.
            talkgroupSetId = GetTalkgroupSetIDForChannel(tier.CurrentProvider, recordNumber, False)

            ' A value of 0 means the profile has no set, and -1 means the channel's profile was
            ' not found. Such channels keep their pointers.
            If talkgroupSetId > 0 Then

                ' Talkgroup Set point will be -1 based.
                listRecord = GetListRecordById(tier.CurrentProvider, talkgroupSetId)

                talkgroupId = profileChannelItem.Fields("DSDBM_CHANNEL_TALKGROUP_ID").ValueLong(recordNumber)

                ' The APCO set pointer is written only where the channel item has that field.
                If profileChannelItem.Fields.Exists("DSDBM_CHANNEL_APCO_TALKGROUP_SET_POINTER") Then
                    profileChannelItem.Fields("DSDBM_CHANNEL_APCO_TALKGROUP_SET_POINTER").ValueLong(recordNumber) = listRecord - 1
                End If

                talkgroupSetRecord = GetTalkgroupRecordByID(tier.CurrentProvider, talkgroupSetId, talkgroupId)
                ' The talkgroup pointer is the zero-based position in the whole sorted Talkgroup
                ' item, not within the set. With three members in lower-numbered sets, the first
                ' member of this set is stored as 3.
                profileChannelItem.Fields("DSDBM_CHANNEL_TALKGROUP_POINTER").ValueLong(recordNumber) = talkgroupSetRecord - 1

            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes the virtual rows of a set back into the physical Talkgroup item, then reloads the
    ''' virtual item from the sorted result. When the virtual item holds no row for the set, the
    ''' physical members stay as they are.
    ''' </summary>
    Private Function SetVirtualTalkgroupsView(ByVal tier As Itier, _
                                             ByVal newTalkgroupSetId As Integer) As Boolean

        Dim talkgroupItem As IdbItem
        Dim virtualTalkgroupItem As IdbItem
        Dim channelsFound() As Integer
        Dim virtualTalkgroupSetVectorCount As Integer
        Dim existingUpdateUIOnFieldChange As Boolean = tier.CurrentProvider.UpdateUIOnFieldChange
        Dim result As Boolean = False

        Try
            tier.CurrentProvider.UpdateUIOnFieldChange = False

            With tier.CurrentProvider
                talkgroupItem = .Items(dsdbm_items_main.Talkgroup)
                virtualTalkgroupItem = .Items(dsdbm_items_main.VirtualTalkgroup)

                ' Copy from the virtual items to the physical items
                If virtualTalkgroupItem.FindMatchesLong("DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID", newTalkgroupSetId, channelsFound) Then

                    ' Remove the existing physical items
                    talkgroupItem.EmptyItemByFilterLong("DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID", newTalkgroupSetId, False)

                    ' Copy the virtual members (the contents of the selected talkgroup set) to the physical items
                    virtualTalkgroupItem.CopyToItem(talkgroupItem)

                    ' Perform the transform from the virtual UI 
                    OnTransformFromUI(tier)

                    ' Copy the relevant physical members (the contents of the selected talkgroup set) back to the virtual items
                    virtualTalkgroupItem.EmptyItem()
                    ' Reloading after the sort in OnTransformFromUI leaves the grid in set and ID
                    ' order.
                    talkgroupItem.CopyToItemByFilterLong(virtualTalkgroupItem, "DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID", newTalkgroupSetId)
                End If

                tier.CurrentProvider.UpdateUIOnFieldChange = existingUpdateUIOnFieldChange

                result = True
            End With

        Finally
            tier.CurrentProvider.UpdateUIOnFieldChange = existingUpdateUIOnFieldChange
        End Try
        Return result
    End Function

    ''' <summary>
    ''' The physical item is filtered on its virtual set field, so OnTransformToUI must have filled
    ''' those fields first. Always returns True.
    ''' </summary>
    Public Function GetVirtualTalkgroupsView(ByVal tier As Itier, _
                                             ByVal talkgroupSetId As Integer) As Boolean


        Dim result As Boolean = False
        Dim physicalMemberItem As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.Talkgroup)
        Dim virtualMemberItem As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.VirtualTalkgroup)
        Dim existingUpdateUIOnFieldChange As Boolean = tier.CurrentProvider.UpdateUIOnFieldChange

        ' Move the members of the talkgroup set from the physical talkgroup items to the virtual talkgroup items
        virtualMemberItem.EmptyItem
        physicalMemberItem.CopyToItemByFilterLong(virtualMemberItem, "DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID", talkgroupSetId)

        ' UI updates are forced on only for the grid refresh, then restored to the caller's
        ' setting.
        tier.CurrentProvider.UpdateUIOnFieldChange = True

        ' Refresh the talkgroup grid with the members of the selected talkgroup set
        tier.Messenger.RefreshGridByUIID("DSDBM_VIRTUAL_TALKGROUP_ID")

        tier.CurrentProvider.UpdateUIOnFieldChange = existingUpdateUIOnFieldChange
        Return True
    End Function

    Public Sub OnChangeChannelProfile(ByVal tier As ITier, ByVal uiid As String, ByVal value As Object, ByVal recordNumber As Integer)
        Dim channelProfileRecordNumber As Integer

        channelProfileRecordNumber = gobjLocalTier.ChannelProfiles.GetProfileRecordNrByID(tier.CurrentProvider, CInt(value))

        AssignFirstTalkgroup(tier.CurrentProvider, channelProfileRecordNumber, recordNumber)

    End Sub

    ''' <summary>
    ''' Sets a channel's talkgroup to the first member of its profile's set in record order, which
    ''' is the lowest ID after the member sort. A set of 0 sets the channel's talkgroup to 0. A set
    ''' with no members throws InvalidOperationException.
    ''' </summary>
    Public Sub AssignFirstTalkgroup(ByVal provider As IProvider, ByVal channelProfileRecordNumber As Integer, ByVal channelRecordNumber As Integer)


        If Not provider.Items.Exists(dsdbm_items_main.Talkgroup) Then
            'this doesn't apply to conventional
            Exit Sub
        End If

        Dim TalkGroupSet As Integer
        Dim index As Integer

        ' channelProfileRecordNumber is a record in the profile item, and channelRecordNumber a
        ' record in the channel item.
        TalkGroupSet = provider.Field(NetworkListIdField).ValueLong(channelProfileRecordNumber)
        If TalkGroupSet = 0 Then
            provider.Field("DSDBM_CHANNEL_TALKGROUP_ID").ValueLong(channelRecordNumber) = 0
            Exit Sub
        End If

        For index = 1 To provider.Items(dsdbm_items_main.Talkgroup).RecordCount
            If provider.Field(MemberListIdField).ValueLong(index) = TalkGroupSet Then Exit For
        Next

        ' If record number is > last record number then Set TalkGroupSet = 0
        If index > provider.Items(dsdbm_items_main.Talkgroup).RecordCount Then
            Throw (New InvalidOperationException("First talkgroup not found for talkgroup set " & CStr(TalkGroupSet)))
        End If
        provider.Field("DSDBM_CHANNEL_TALKGROUP_ID").ValueLong(channelRecordNumber) = provider.Items(dsdbm_items_main.Talkgroup).Fields(MemberIdField).ValueLong(index)
    End Sub

    Public Function OnChangeTalkgroupSetLabel(ByVal tier As Itier, ByVal uiid As String, ByVal value As String, ByVal recordNumber As Integer) As Boolean

        Dim MsgFld As String
        Dim index As Integer
        Dim result As Boolean = False
        Dim talkgroupSetItem As IdbItem

        With tier.CurrentProvider
            talkgroupSetItem = .Items(dsdbm_items_main.TalkGroupSets)
            ' Check that the label does not already exist
            For index = 1 To talkgroupSetItem.RecordCount
                If index <> recordNumber Then
                    If Trim(value) = Trim(talkgroupSetItem.Fields(ListLabelField).ValueString(index)) Then
                        ' This identifier is already being used, chose another identifier.
                        tier.Messenger.MsgBox(Resources.ThisLabelAlreadyExistsForATalkgroupListChooseAnotherLabel, MsgBoxStyle.Exclamation)
                        Return False
                    End If
                End If
            Next

            result = True

        End With
        Return result

    End Function

    ''' <summary>
    ''' value is ByRef so the caller's entry can be rewritten. Hex entries are zero-padded, and
    ''' decimal entries with a leading zero are replaced by the number, so "007" becomes 7.
    ''' </summary>
    Public Overridable Function OnChangeTalkgroupID(ByVal tier As Itier, _
                                                    ByVal uiid As String, _
                                                    ByRef value As Object, _
                                                    ByVal recordNumber As Integer, _
                                                    Optional ByVal itemNumber As Integer = dsdbm_items_main.VirtualTalkgroup) As Boolean

        Dim MsgFld As String
        Dim index As Integer
        Dim strDecimal As String
        Dim OriValue As Integer
        Dim VTGItem As IdbItem
        Dim TGItem As IdbItem
        Dim TalkgroupId As Integer
        Dim virtualTalkgroupSetId As Integer
        Dim listRecord As Integer
        Dim padded As String

        If uiid = "DSDBM_VIRTUAL_TALKGROUP_ID_HEX" Then
            ' Padding is 4 digits on APCO tiers and 6 otherwise. PadLeft never shortens, so longer
            ' entries keep their length.
            padded = CStr(value).PadLeft(Me.GetPadLength(tier.CurrentProvider), "0"c)

            value = padded
            OriValue = ConvertHexToNumericInteger(CStr(value))

        Else
            OriValue = CInt(value)
        End If

        'Convert the new id from hex to integer

        With tier.CurrentProvider
            ' Perform validation
            VTGItem = .Items(dsdbm_items_main.VirtualTalkgroup)
            TGItem = .Items(dsdbm_items_main.Talkgroup)

            ' Lookup the current id
            TalkgroupId = .Items(itemNumber).Fields("DSDBM_VIRTUAL_TALKGROUP_ID").ValueLong(recordNumber)

            'Get the current talkgroup set id
            virtualTalkgroupSetId = .Items(itemNumber).Fields("DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID").ValueLong(recordNumber)

            'Check to see if it is within range
            If Not Me.IsTalkGroupIdInRange(tier, OriValue, virtualTalkgroupSetId) Then
                Return False
            End If

            ' Test if the new value is different from the original
            If OriValue = TalkgroupId Then
                If Left(CStr(value), 1) = "0" And Not uiid = "DSDBM_VIRTUAL_TALKGROUP_ID_HEX" Then
                    value = OriValue
                End If
                Return True
            End If

            ' Uniqueness is checked only within the record's own set, against the physical item.
            For index = 1 To TGItem.RecordCount
                If virtualTalkgroupSetId = TGItem.Fields("DSDBM_TALKGROUP_MEMBER_SET_ID").ValueLong(index) _
                     And OriValue = TGItem.Fields("DSDBM_TALKGROUP_ID").ValueLong(index) Then
                    ' this TalkgroupId already exists in this talkgroup list
                    tier.Messenger.MsgBox(Resources.ThisIDAlreadyExistsForATalkgroupMemberPleaseChooseAnotherID, MsgBoxStyle.Exclamation)
                    Return False
                End If
            Next

            ' The physical record is looked up below by the old ID, so that lookup must come
            ' before its ID fields are overwritten.
            Dim newHexTalkgroupId As String = FormatTalkgroupIdAsHex(tier.CurrentProvider, OriValue)

            ' Find the matching record in the talkgroup item
            index = GetTalkgroupRecordByID(tier.CurrentProvider, virtualTalkgroupSetId, TalkgroupId)

            ' Update the talkgroup item
            TGItem.Fields("DSDBM_TALKGROUP_ID").ValueLong(index) = OriValue
            TGItem.Fields("DSDBM_VIRTUAL_TALKGROUP_ID").ValueLong(index) = OriValue
            TGItem.Fields("DSDBM_VIRTUAL_TALKGROUP_ID_HEX").ValueString(index) = newHexTalkgroupId

            ' Update item 1200
            If itemNumber = dsdbm_items_main.VirtualTalkgroup Then
                VTGItem.Fields("DSDBM_VIRTUAL_TALKGROUP_ID").ValueLong(recordNumber) = OriValue
                VTGItem.Fields("DSDBM_VIRTUAL_TALKGROUP_ID_HEX").ValueString(recordNumber) = newHexTalkgroupId
            End If

            ' Channels whose profile uses this set and held the old ID are moved to the new ID, in
            ' both channel items.
            UpdateChannelTalkgroupIds(tier, virtualTalkgroupSetId, TalkgroupId, OriValue)

            ' Members are re-sorted by set and ID, which AssignFirstTalkgroup relies on to pick
            ' the lowest ID.
            .Items(Me.MembersItem).SortValuesByField(Me.MemberListIdField, _
                                                     MemberIdField)

            If value.ToString.Substring(0, 1) = "0" And Not uiid = "DSDBM_VIRTUAL_TALKGROUP_ID_HEX" Then
                value = OriValue
            End If
        End With

        Return True
    End Function

    Public Overridable Function IsTalkGroupIdInRange(ByVal tier As Itier, _
                                                     ByVal newValue As Integer, _
                                                     Optional ByVal talkgroupSetId As Integer = -1) As Boolean

        ' Accepted values are 1 to 16776415, or exactly 16777215. Zero and negatives are refused.
        If newValue >= 1 AndAlso newValue <= 16776415 OrElse newValue = 16777215 Then
            Return True
        End If

        ' Give the user a friendly display
        Dim startId As Integer = 1
        Dim endId As Integer = 16776415
        Dim specialId As Integer = 16777215
        Dim fieldLabel As String = tier.Messenger.GetFieldLabel("DSDBM_VIRTUAL_TALKGROUP_ID")

        tier.Messenger.MsgBox(Resources.The_MustBeAValueWithinTheRange_To_OrExactly_, _
                              MsgBoxStyle.Exclamation, _
                              fieldLabel, _
                              startId.ToString(), _
                              endId.ToString(), _
                              specialId.ToString())

        Return False

    End Function

    Public Function OnChangeTalkgroupLabel(ByVal tier As Itier, ByVal uiid As String, ByVal value As String, ByVal recordNumber As Integer) As Boolean

        Dim MsgFld As String
        Dim index As Integer
        Dim TalkGroupSetRecordNumber As Integer
        Dim TalkGroupSetId As Integer
        Dim RecordId As Integer
        Dim newValue As Integer
        Dim TGRec As Integer

        With tier.CurrentProvider

            ' Check that the label does not already exist
            For index = 1 To .Items(dsdbm_items_main.VirtualTalkgroup).RecordCount
                ' Only the virtual item is searched, so labels must be unique within the selected
                ' set but may repeat across sets.
                If index <> recordNumber Then
                    If Trim(value) = Trim(.Field("1200.DSDBM_VIRTUAL_TALKGROUP_LABEL").ValueString(index)) Then
                        ' This label is already being used, chose another identifier.
                        tier.Messenger.MsgBox(Resources.ThisLabelAlreadyExistsWithinThisTalkgroupListChooseAnotherLabel, MsgBoxStyle.Exclamation)
                        Return False
                    End If

                End If
            Next

            'Get the current talkgroup set id
            TalkGroupSetRecordNumber = .Field("1107.DSDBM_CURRENT_TALKGROUP_SET_RECORD").ValueLong(1)
            TalkGroupSetId = .Field("201.DSDBM_TALKGROUP_SET_ID").ValueLong(TalkGroupSetRecordNumber)
            'Get the talkgroup id
            RecordId = .Field("1200.DSDBM_VIRTUAL_TALKGROUP_ID").ValueLong(recordNumber)

            'Search for the same talkgroup in the main list
            TGRec = GetTalkgroupRecordByID(tier.CurrentProvider, TalkGroupSetId, RecordId)
            newValue = RecordId
            'save the label
            .Items(dsdbm_items_main.Talkgroup).Fields("DSDBM_VIRTUAL_TALKGROUP_LABEL").ValueString(TGRec) = value
        End With


        Return True
    End Function

    ''' <summary>
    ''' Asks for confirmation only when channels use this profile. Any answer but Yes rejects the
    ''' change. recordNumber is the profile record.
    ''' </summary>
    Public Overridable Function OnChangeNetworkTalkgroupSet( _
            ByVal tier As Itier, _
            ByVal newValue As Integer, _
            ByVal recordNumber As Integer) As Boolean

        Dim channelRecordNumbers() As Integer
        Dim profileNetworkId As Integer
        Dim channelItem As IdbItem
        Dim result As Boolean

        With tier.CurrentProvider
            channelItem = .Items(dsdbm_items_main.ChannelCommon_AllZones)

            ' Get the network id from the profile
            profileNetworkId = .Field("NetworkID").ValueLong(recordNumber)

            ' Find the channels using this network id
            If channelItem.FindMatchesLong("ChannelNetworkIdUI", _
                                      profileNetworkId, _
                                      channelRecordNumbers) Then

                ' Display a confirmation message
                If tier.Messenger.MsgBox(Resources.ThereAreChannelsAssignedToThisChannelProfileThatAreUsingThisTalkgroupList, _
                                         MsgBoxStyle.Information Or MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                    Return False
                End If
            End If
        End With

        Return True
    End Function

    Public Overridable Sub OnNetworkTalkgroupSetChanged(ByVal provider As Iprovider, _
                                                        ByVal recordNumber As Integer)

        Dim profileNetworkId As Integer
        Dim channelItem As IdbItem
        Dim channelNetworkId As Integer
        Dim channelRecordNumbers() As Integer
        Dim zoneChannelItem As IdbItem = provider.Items(dsdbm_items_main.ChannelCommon)
        'Get the channels of all zones
        channelItem = provider.Items(dsdbm_items_main.ChannelCommon_AllZones)

        ' Get the network id and the talkgroup set from the profile
        channelNetworkId = provider.Field("NetworkID").ValueLong(recordNumber)
        ' profileNetworkId receives the profile's talkgroup set ID. channelNetworkId above
        ' receives the profile's network ID that channels refer to.
        profileNetworkId = provider.Items(dsdbm_items_main.ProfileChannel_Common).Fields("DSDBM_NETWORK_TALKGROUP_SET_ID").ValueLong(recordNumber)

        'get the main talkgroup set's talkgroup id
        Dim TalkgroupItem As IdbItem = provider.Items(dsdbm_items_main.Talkgroup)
        Dim TalkgroupID As Integer
        Dim x As Integer
        ' Takes the first member of the set in record order. When the set has no members,
        ' TalkgroupID stays 0 and the channels are set to 0.
        For x = 1 To TalkgroupItem.RecordCount
            If TalkgroupItem.Fields("DSDBM_TALKGROUP_MEMBER_SET_ID").ValueLong(x) = profileNetworkId Then
                TalkgroupID = TalkgroupItem.Fields("DSDBM_TALKGROUP_ID").ValueLong(x)
                Exit For
            End If
        Next

        If channelItem.FindMatchesLong("ChannelNetworkIdUI", _
                                        channelNetworkId, _
                                        channelRecordNumbers) Then
            For Each channelRecordNumber As Integer In channelRecordNumbers
                channelItem.Fields("DSDBM_CHANNEL_TALKGROUP_ID").ValueLong(channelRecordNumber) = TalkgroupID
            Next
            ' The current-zone item is updated only when some channel in any zone matched, because
            ' this search sits inside the all-zones match.
            If zoneChannelItem.FindMatchesLong("ChannelNetworkIdUI", _
                                               channelNetworkId, _
                                               channelRecordNumbers) Then
                For Each channelRecordNumber As Integer In channelRecordNumbers
                    zoneChannelItem.Fields("DSDBM_CHANNEL_TALKGROUP_ID").ValueLong(channelRecordNumber) = TalkgroupID
                Next
            End If

        End If
    End Sub

    Private Function ProcessNewTalkgroup(ByVal tier As Itier, _
                                          ByVal provider As Iprovider, _
                                          ByVal talkgroupSetId As Integer, _
                                          ByVal recordNumber As Integer) As Boolean

        Dim memberItem As IdbItem
        Dim VListItem As IdbItem = Nothing
        Dim MsgFld As String
        Dim success As Boolean
        Dim i As Integer
        Dim newId As Integer
        Dim newGroup As String = String.Empty
        Dim commandNumber As Integer
        Dim result As Boolean = False

        With provider
            VListItem = .Items(Me.MembersItemVirtual)
            memberItem = .Items(Me.MembersItem)

            ' IDs are generated against the virtual item, which holds only the selected set's
            ' members. A new ID is therefore unique within its set, not across sets. A Nothing
            ' from GetValidValuesForTalkgroupId selects the gap search.
            newId = GenerateID(VListItem, "DSDBM_VIRTUAL_TALKGROUP_ID", Me.GetValidValuesForTalkgroupId(tier, talkgroupSetId))

            newGroup = String.Format(Resources.Group_TK0_1, newId)

            ' A result of -1 means no free ID. No field is written and the function returns False.
            If newId > -1 Then

                i = 1

                ' The scan restarts after each rename because the suffixed label may clash again.
                ' Labels are only compared within the virtual item, that is, within the selected
                ' set.
                Do
                    success = False
                    For loopvar As Integer = 1 To VListItem.RecordCount
                        If loopvar <> recordNumber Then
                            If newGroup = VListItem.Fields("DSDBM_VIRTUAL_TALKGROUP_LABEL").ValueString(loopvar) Then
                                i = i + 1
                                newGroup = String.Format(Resources.Group_Tk0__Tk1_, newId, i)
                                success = True
                                Exit For
                            End If
                        End If
                    Next
                Loop While success

                ' Save the Id and label in Item 1200
                VListItem.Fields("DSDBM_VIRTUAL_TALKGROUP_ID").ValueLong(recordNumber) = newId
                VListItem.Fields("DSDBM_VIRTUAL_TALKGROUP_ID_HEX").ValueString(recordNumber) = FormatTalkgroupIdAsHex(provider, newId)
                VListItem.Fields("DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID").ValueLong(recordNumber) = talkgroupSetId
                VListItem.Fields("DSDBM_VIRTUAL_TALKGROUP_LABEL").ValueString(recordNumber) = newGroup

                ' Save the Id, set and label in the talkgroup item
                commandNumber = memberItem.AddRecord()
                memberItem.Fields("DSDBM_TALKGROUP_ID").ValueLong(commandNumber) = newId
                memberItem.Fields("DSDBM_TALKGROUP_MEMBER_SET_ID").ValueLong(commandNumber) = talkgroupSetId
                memberItem.Fields("DSDBM_VIRTUAL_TALKGROUP_LABEL").ValueString(commandNumber) = newGroup

                ' Default the label pointer to -1
                memberItem.Fields("DSDBM_TALKGROUP_LABEL_POINTER").ValueLong(commandNumber) = -1

                'Setup the virtual fields
                memberItem.Fields("DSDBM_VIRTUAL_TALKGROUP_ID").ValueLong(commandNumber) = newId
                memberItem.Fields("DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID").ValueLong(commandNumber) = talkgroupSetId

                ' Clean up the Talkgroups list
                memberItem.SortValuesByField("DSDBM_TALKGROUP_MEMBER_SET_ID", _
                                           MemberIdField)

                ' The sort above moves records, so commandNumber no longer gives the new record's
                ' position.
                result = True
            End If
        End With

        Return result
    End Function

    ''' <summary>
    ''' Picks an unused ID for a new record in item. Gaps are only searched between the lowest and
    ''' highest existing IDs, so a free ID below the lowest is used only once the top of the field
    ''' range is reached.
    ''' </summary>
    Private Function GenerateID(ByVal item As IdbItem, ByVal idField As String, Optional ByVal validIds As IEnumerable(Of Integer) = Nothing) As Integer
        Dim newId As Integer
        Dim vectorSearchIndex As Integer
        Dim result As Integer = -1
        Dim cnt As Integer
        Dim i As Integer
        Dim totalRecords As Integer

        Dim maxGap As Integer
        Dim ordinal As VLong
        Dim lastId As Integer
        Dim maxId As Integer
        Dim minId As Integer
        Dim field As IdbField

        ordinal = New VLong
        ' Values are kept in ascending order so the gap scan meets them in sequence. With IDs 1,
        ' 2, 4 the first gap gives 3.
        ordinal.Sorted = True

        With item

            field = .Fields(idField)

            ' Records 1 to RecordCount - 1 are read as the taken IDs. The last record is left out
            ' because every caller passes an item whose last record is the one being filled in, so
            ' its own empty ID does not count as taken.
            totalRecords = field.RecordCount - 1
            ordinal.Capacity = totalRecords
            For i = 1 To totalRecords
                ordinal.Add(field.ValueLong(i))
            Next i

            result = -1

            If Not validIds Is Nothing AndAlso validIds.Count() > 0 Then
                ' Returns the first valid ID, in the order validIds yields them, that no existing
                ' record holds. When every valid ID is taken the result stays -1.
                Dim notAssigned As IEnumerable(Of Integer) = validIds.Except(ordinal)
                If Not notAssigned.IsEmpty() Then
                    Return notAssigned.First()
                End If
            Else
                ' Look for a gap in the numbering
                For i = 0 To ordinal.Count - 1
                    cnt = CInt(ordinal(i))
                    If i = 0 Then
                        lastId = cnt
                        maxId = cnt
                        minId = cnt
                    End If

                    ' Test for a gap
                    If cnt - lastId > 1 Then
                        result = lastId + 1
                        Exit For
                    ElseIf lastId - cnt > 1 Then
                        result = cnt + 1
                        Exit For
                    Else
                        ' Test for new maximum or minimum
                        If cnt > maxId Then
                            maxId = cnt
                        ElseIf cnt < minId Then
                            minId = cnt
                        End If
                        lastId = cnt
                    End If
                Next

                ' If no gap, then choose something outside the range
                If result = -1 Then

                    ' With no gap, the result is one above the highest ID if the field allows it,
                    ' else one below the lowest, else -1. With IDs 5, 6, 7 the result is 8. With
                    ' no existing IDs maxId stays 0, so the result is 1 when field.Max is above 0.
                    If maxId < field.Max Then
                        result = maxId + 1
                    ElseIf minId > field.Min Then
                        result = minId - 1
                    End If
                End If
            End If
        End With

        Return result

    End Function


    ''' <summary>
    ''' Returns the set ID of the channel's profile, or -1 when the profile is not found. allZones
    ''' picks which channel item channelRecordNumber indexes.
    ''' </summary>
    Public Function GetTalkgroupSetIDForChannel(ByVal provider As Iprovider, _
                                                 ByVal channelRecordNumber As Integer, _
                                                 ByVal allZones As Boolean) As Integer

        Dim channelProfileRecNo As Integer
        Dim channelProfileID As Integer
        Dim itemNumber As Integer

        Dim result As Integer = -1

        itemNumber = If(allZones, dsdbm_items_main.ChannelCommon_AllZones, dsdbm_items_main.ChannelCommon)


        ' Locate the profile id
        channelProfileID = provider.Items(itemNumber).Fields("ChannelNetworkIdUI").ValueLong(channelRecordNumber)

        ' Locate the profile record
        channelProfileRecNo = gobjLocalTier.ChannelProfiles.GetProfileRecordNrByID(provider, channelProfileID)

        If (channelProfileRecNo <> -1) Then

            ' Look up the talkgroup setting
            Return provider.Field(NetworkListIdField).ValueLong(channelProfileRecNo)

        End If

        Return result

    End Function

    ''' <summary>
    ''' Returns the first physical record holding the ID within the set, or -1 when there is none.
    ''' </summary>
    Private Function GetTalkgroupRecordByID(ByVal provider As IProvider, ByVal talkgroupSetId As Integer, _
                                            ByVal talkgroupId As Integer) As Integer
        Dim index As Integer
        Dim VListItem As IdbItem
        With provider
            VListItem = .Items(dsdbm_items_main.Talkgroup)
            For index = 1 To VListItem.RecordCount

                If talkgroupSetId = VListItem.Fields("DSDBM_TALKGROUP_MEMBER_SET_ID").ValueLong(index) _
                    And talkgroupId = VListItem.Fields("DSDBM_TALKGROUP_ID").ValueLong(index) Then

                    Return index
                End If

            Next

        End With
        Return -1
    End Function

    ''' <summary>
    ''' Virtual fields are filled before the view is built, since the view filters on them. The set
    ''' at record 1 gives the initial view.
    ''' </summary>
    Public Overridable Sub OnPostReadProcessing(ByVal tier As Itier)

        'transform back to UI
        OnTransformToUI(tier.CurrentProvider)

        'Note: The member fields will be set when the selected talkgroup set is set.
        GetListAndMemberLabels(tier.CurrentProvider)

        ' Copy the physical items to the virtual items (Talkgroups)
        GetVirtualTalkgroupsView(tier, tier.CurrentProvider.Field("201.DSDBM_TALKGROUP_SET_ID").ValueLong(1))

        ' Set the initial navigator position
        SetInitialNavigatorPosition(tier.CurrentProvider)
    End Sub

    Public Sub UpdateChannelTalkgroupIds(ByVal tier As Itier, _
                                         ByVal talkgroupSetId As Integer, _
                                         ByVal oldValue As Integer, _
                                         ByVal newValue As Integer)
        With tier.CurrentProvider
            ' Both the current-zone and all-zones channel items are updated.
            UpdateChannelTalkgroupIds(tier, dsdbm_items_main.ChannelCommon, talkgroupSetId, oldValue, newValue)
            UpdateChannelTalkgroupIds(tier, dsdbm_items_main.ChannelCommon_AllZones, talkgroupSetId, oldValue, newValue)
        End With
    End Sub

    Private Sub UpdateChannelTalkgroupIds(ByVal tier As ITier, _
                                          ByVal itemNumber As Integer, _
                                          ByVal talkgroupSetId As Integer, _
                                          ByVal oldValue As Integer, _
                                          ByVal newValue As Integer)

        Dim channelRecordNumbers() As Integer
        Dim commandNumber As Integer
        Dim channelNetworkId As Integer
        Dim profileNo As Integer
        Dim profileNetworkIdNumber As Integer
        Dim i As Integer
        Dim foundChannels As Boolean


        With tier.CurrentProvider
            ' Look for the network set in the channels
            foundChannels = .Items(itemNumber).FindMatchesLong("DSDBM_CHANNEL_TALKGROUP_ID", _
                                                            oldValue, _
                                                            channelRecordNumbers)

            ' Set the new T/G ID in the Channel configuration record
            If foundChannels Then
                For i = LBound(channelRecordNumbers) To UBound(channelRecordNumbers)
                    commandNumber = channelRecordNumbers(i)
                    ' Locate the profile id
                    channelNetworkId = .Items(itemNumber).Fields("ChannelNetworkIdUI").ValueLong(commandNumber)

                    ' Locate the profile record
                    profileNo = gobjLocalTier.ChannelProfiles.GetProfileRecordNrByID(tier.CurrentProvider, channelNetworkId)

                    ' Test if either network talkgroup lists match
                    profileNetworkIdNumber = .Items(21).Fields("DSDBM_NETWORK_TALKGROUP_SET_ID").ValueLong(profileNo)

                    ' The same ID may exist in other sets, so only channels whose profile uses
                    ' this set are changed.
                    If profileNetworkIdNumber = talkgroupSetId Then
                        .Items(itemNumber).Fields("DSDBM_CHANNEL_TALKGROUP_ID").ValueLong(commandNumber) = newValue
                    End If
                Next
            End If
        End With
    End Sub

    Public Overridable Function OnPostDeleteProcessing(ByVal tier As Itier) As Boolean
        Dim talkGroupSetRecordNumber As Integer
        Dim talkGroupSetId As Integer
        Dim success As Boolean = False

        OnDeleteTalkGroup(tier)

        ' Switch to the first (or another) talkgroup set
        talkGroupSetRecordNumber = tier.CurrentProvider.Field("1107.DSDBM_CURRENT_TALKGROUP_SET_RECORD").ValueLong(1)
        talkGroupSetId = tier.CurrentProvider.Items(dsdbm_items_main.TalkGroupSets).Fields("DSDBM_TALKGROUP_SET_ID").ValueLong(talkGroupSetRecordNumber)

        ' Writes the remaining virtual rows of the current set back to the physical item.
        SetVirtualTalkgroupsView(tier, talkGroupSetId)

        Return True
    End Function

    Public Sub OnDeleteTalkGroup(ByVal tier As Itier)

        With tier.CurrentProvider
            If .Items(dsdbm_items_main.TalkGroupSets).RecordCount = _
                .Items(dsdbm_items_main.Talkgroup).RecordCount Then
                ' Update the Talkgroup fields in the Quick and LSK menus
                If .Field("83.DSDBM_CONV_QUICK_ACCESS_MENU").ValueLong(1) = 9 Then
                    .Field("83.DSDBM_CONV_QUICK_ACCESS_MENU").ValueLong(1) = CInt(.Field("83.DSDBM_CONV_QUICK_ACCESS_MENU").DefaultValueLong)
                End If

                If .Field("83.DSDBM_CONV_LSK_ACCESS_MENU").ValueLong(1) = 7 Then
                    .Field("83.DSDBM_CONV_LSK_ACCESS_MENU").ValueLong(1) = CInt(.Field("83.DSDBM_CONV_LSK_ACCESS_MENU").DefaultValueLong)
                End If
            End If
        End With
    End Sub

    Public Overridable Sub OnTransformToUI(ByVal provider As Iprovider)
        Dim recordNumber As Integer
        With provider.Items(dsdbm_items_main.Talkgroup)
            ' transform back to UI
            For recordNumber = 1 To .RecordCount
                .Fields("DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID").ValueLong(recordNumber) = .Fields("DSDBM_TALKGROUP_MEMBER_SET_ID").ValueLong(recordNumber)
                .Fields("DSDBM_VIRTUAL_TALKGROUP_ID").ValueLong(recordNumber) = .Fields("DSDBM_TALKGROUP_ID").ValueLong(recordNumber)
                .Fields("DSDBM_VIRTUAL_TALKGROUP_ID_HEX").ValueString(recordNumber) = FormatTalkgroupIdAsHex(provider, .Fields("DSDBM_TALKGROUP_ID").ValueLong(recordNumber))
            Next
        End With
    End Sub

    Public Overridable Sub OnTransformFromUI(ByVal tier As ITier)
        Dim recordNumber As Integer
        With tier.CurrentProvider.Items(dsdbm_items_main.Talkgroup)
            ' transform from UI
            For recordNumber = 1 To .RecordCount
                ' The hex field is not copied back. OnTransformToUI rebuilds it from the ID.
                .Fields("DSDBM_TALKGROUP_MEMBER_SET_ID").ValueLong(recordNumber) = .Fields("DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID").ValueLong(recordNumber)
                .Fields("DSDBM_TALKGROUP_ID").ValueLong(recordNumber) = .Fields("DSDBM_VIRTUAL_TALKGROUP_ID").ValueLong(recordNumber)
            Next
        End With


        ' Sorted by set, then ID, the order that AssignFirstTalkgroup and the pointer calculation
        ' rely on.
        tier.CurrentProvider.Items(dsdbm_items_main.Talkgroup).SortValuesByField(Me.MemberListIdField, _
                                                                                 MemberIdField)

    End Sub

    Protected Overridable Function GetValidValuesForTalkgroupId(ByVal tier As Itier, ByVal talkgroupSetId As Integer) As IEnumerable(Of Integer)
        ' Nothing lets GenerateID use its gap search. An override returning IDs limits new
        ' talkgroups to those, giving -1 when all are taken.
        Return Nothing
    End Function

    Public Function IsTalkgroupUsedByAddressBookEntries(ByVal tier As Itier, ByVal talkgroupId As Integer, ByVal talkgroupSetId As Integer) As Boolean
        Return IsMemberUsedByAddressBookEntries(tier, "DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP", "DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID", dsdbm_p25AddressBookEntry_t.CONVENTIONAL, talkgroupId, talkgroupSetId)
    End Function

    Public Function IsTalkgroupSetUsedByAddressBookEntries(ByVal tier As Itier, ByVal talkgroupSetId As Integer) As Boolean
        Return IsListUsedByAddressBookEntries(tier, "DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID", dsdbm_p25AddressBookEntry_t.CONVENTIONAL, talkgroupSetId)
    End Function

    Public Function GetChannelTalkgroupRelationship(ByVal provider As IProvider, _
                                                    ByVal foreignKeyRecordNumber As Integer) As IForeignKeyRelationship
        Dim parentKeyValue As Integer
        ' Uses the current-zone channel item. The parent key is -1 when the channel's profile is
        ' not found.
        parentKeyValue = GetTalkgroupSetIDForChannel(provider, foreignKeyRecordNumber, False)

        ' Use the default and get a foreign key relationship for valid and invalid values
        Dim relationship As TalkgroupForeignKeyRelationship = New TalkgroupForeignKeyRelationship With {.IncludeKeyInChild = False}
        Return relationship.GetChildRelationship(parentKeyValue)
    End Function

    Private Function FormatTalkgroupIdAsHex(ByVal provider As IProvider, ByVal value As Integer) As String
        ' 255 becomes 0000FF on non-APCO tiers and 00FF on APCO tiers.
        Dim talkgroupHex As String = Hex(value).PadLeft(GetPadLength(provider), "0"c)

        Return talkgroupHex
    End Function

    Private Function GetPadLength(ByVal provider As IProvider) As Integer
        If Not CommonGlobals.IsApcoProgTier(provider.TierName) Then
            Return 6
        End If

        Return 4
    End Function

End Class
