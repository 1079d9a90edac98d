Imports XpaCore
Imports Types
Imports ComVectorLib1

''' <summary>
''' Base for a list type whose members belong to lists by list ID. Derived classes name the items
''' and fields. The methods here build the alpha label rings, resolve network list pointers and
''' check whether a list or member is in use.
''' </summary>
Public MustInherit Class ListBase

#Region "Properties"

    Protected MustOverride ReadOnly Property NavigatorField As String
    Protected MustOverride ReadOnly Property ListItem As dsdbm_items_main
    Protected MustOverride ReadOnly Property ListIdField As String
    Protected MustOverride ReadOnly Property ListLabelField As String
    Protected MustOverride ReadOnly Property ListLabelPointerField As String
    Protected MustOverride ReadOnly Property ListLabelType As dsdbm_alphaLabelType_t
    Protected MustOverride ReadOnly Property MembersItem As dsdbm_items_main
    Protected MustOverride ReadOnly Property MembersItemVirtual As dsdbm_items_main
    Protected MustOverride ReadOnly Property MemberListIdField As String
    Protected MustOverride ReadOnly Property MemberIdField As String
    Protected MustOverride ReadOnly Property MemberLabelField As String
    Protected MustOverride ReadOnly Property MemberLabelPointerField As String
    Protected MustOverride ReadOnly Property MemberLabelType As dsdbm_alphaLabelType_t
    Protected MustOverride ReadOnly Property NetworkListIdField As String
    Protected MustOverride ReadOnly Property NetworkListPointerField As String

    Protected Overridable ReadOnly Property NetworkItem As dsdbm_items_main
        Get
            Return dsdbm_items_main.DSDBM_ITEM_DSDBM_NETWORK_PROFILES
        End Get
    End Property

#End Region

#Region "Methods"

    Protected Sub GetListAndMemberLabels(provider As Iprovider)

        ' Both calls go through the pointer fields that SetListAndMemberLabels writes.
        gobjLocalTier.AlphaLabelUtil.CopyLabelsFromAlphaLabelItem(provider, provider.Items(ListItem), ListLabelField, ListLabelPointerField)
        gobjLocalTier.AlphaLabelUtil.CopyLabelsFromAlphaLabelItem(provider, provider.Items(MembersItem), MemberLabelField, MemberLabelPointerField)
    End Sub

    Protected Sub SetInitialNavigatorPosition(provider As Iprovider)

        ' The navigator is set only when at least one list record exists; otherwise it is left
        ' unchanged.
        If ListExists(provider) Then provider.Items(dsdbm_items_main.DSDBM_ITEM_DSDBM_NAVIGATOR).Fields(NavigatorField).ValueLong(1) = 1
    End Sub

    Protected Sub SetListAndMemberLabels(tier As Itier)

        Dim labels As New VString
        Dim networkItems As IdbItem
        Dim alphaItem As IdbItem
        Dim listItems As IdbItem
        Dim memberItems As IdbItem
        Dim previousList As Integer
        Dim firstMember, previousMember As Integer
        Dim listRecord, memberRecord As Integer
        Dim listId As Integer
        Dim alphaRecord, memberAlphaRecord, firstRecord As Integer
        Dim sortedLabels As VString

        alphaItem = tier.CurrentProvider.Items(dsdbm_items_main.DSDBM_ITEM_DSDBM_ALPHA_LABELS)
        networkItems = tier.CurrentProvider.Items(NetworkItem)
        listItems = tier.CurrentProvider.Items(ListItem)
        memberItems = tier.CurrentProvider.Items(MembersItem)
        labels.Sorted = True
        labels.OptionBase = CVOptBase.optBaseOne

        With listItems
            For Index = 1 To .RecordCount

                Dim label As String

                label = UCase(.Fields(ListLabelField).ValueString(Index))
                ' The record number is appended right-aligned in ten characters so each sort key
                ' is unique and the record can be read back with Right$ after sorting. For
                ' example, record 3 labelled "Alpha" becomes "ALPHA", nine spaces and "3". Equal
                ' labels then fall in record order. Upper-casing only affects the sort, and the
                ' stored label keeps its case.
                label = label & Index.ToString.PadLeft(10)
                labels.Add(label)
            Next

            previousList = 0
            firstRecord = 0

            For ListIndex = 1 To labels.Count

                ' Decodes the key built above, so GetSortedMemberLabels must keep the same
                ' ten-character suffix format.
                listRecord = CInt(Right$(labels(ListIndex), 10))
                listId = .Fields(ListIdField).ValueLong(listRecord)

                ' Each list label is added before its members, so a list's member labels follow it
                ' in the alpha label item.
                alphaRecord = alphaItem.AddRecord()

                If firstRecord = 0 Then firstRecord = alphaRecord

                ' Alpha label IDs and every pointer written here are zero-based, while record
                ' numbers are one-based. Record 7 gets ID 6, and readers add 1 back.
                alphaItem.Fields("DSDBM_ALPHA_LABEL_ID").ValueLong(alphaRecord) = alphaRecord - 1
                alphaItem.Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(alphaRecord) = .Fields(ListLabelField).ValueString(listRecord)
                alphaItem.Fields("DSDBM_ALPHA_LABEL_TYPE").ValueLong(alphaRecord) = CInt(ListLabelType)

                .Fields(ListLabelPointerField).ValueLong(listRecord) = alphaRecord - 1

                previousMember = 0
                firstMember = 0

                sortedLabels = GetSortedMemberLabels(tier.CurrentProvider, listId)

                For MemberIndex = 1 To sortedLabels.Count

                    memberRecord = CInt(Right$(sortedLabels(MemberIndex), 10))

                    memberAlphaRecord = alphaItem.AddRecord()

                    If firstMember = 0 Then firstMember = memberAlphaRecord

                    alphaItem.Fields("DSDBM_ALPHA_LABEL_ID").ValueLong(memberAlphaRecord) = memberAlphaRecord - 1
                    alphaItem.Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(memberAlphaRecord) = memberItems.Fields(MemberLabelField).ValueString(memberRecord)
                    alphaItem.Fields("DSDBM_ALPHA_LABEL_TYPE").ValueLong(memberAlphaRecord) = CInt(MemberLabelType)
                    alphaItem.Fields("DSDBM_ALPHA_LABEL_REF_ITEM_ID").ValueLong(memberAlphaRecord) = memberRecord - 1

                    memberItems.Fields(MemberLabelPointerField).ValueLong(memberRecord) = memberAlphaRecord - 1

                    ' Nonzero means a member label was already added for this list. The first
                    ' member gets its links only from the ring closure after the loop.
                    If previousMember Then

                        alphaItem.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(previousMember) = memberAlphaRecord - 1
                        alphaItem.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(memberAlphaRecord) = previousMember - 1
                    End If

                    previousMember = memberAlphaRecord
                Next

                ' Closes the members into a ring, with the last member's next pointing to the
                ' first and the first's prev pointing to the last. A single member at record 5
                ' gets next 4 and prev 4, so it points at itself. This is skipped when the list
                ' has no members.
                If firstMember Then

                    alphaItem.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(memberAlphaRecord) = firstMember - 1
                    alphaItem.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(firstMember) = memberAlphaRecord - 1
                End If

                ' Points the list's label at its first member's label. With no members firstMember
                ' is still 0, so -1 is written.
                alphaItem.Fields("DSDBM_ALPHA_LABEL_REF_ITEM_ID").ValueLong(alphaRecord) = firstMember - 1

                If previousList Then

                    alphaItem.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(previousList) = alphaRecord - 1
                    alphaItem.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(alphaRecord) = previousList - 1
                End If

                previousList = alphaRecord
            Next

            With networkItems
                For NetworkIndex = 1 To .RecordCount

                    listId = .Fields(NetworkListIdField).ValueLong(NetworkIndex)
                    ' A list ID of 0 means the profile uses no list, and its pointer is left as
                    ' is.
                    If listId Then

                        listRecord = GetListRecordById(tier.CurrentProvider, listId)
                        ' This pointer holds the zero-based list record, not an alpha label ID.
                        .Fields(NetworkListPointerField).ValueLong(NetworkIndex) = listRecord - 1
                    End If
                Next
            End With

            ' alphaRecord still holds the last list's label because the network loop does not
            ' touch it. This closes the list labels into a ring the same way as the members.
            If firstRecord Then

                alphaItem.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(alphaRecord) = firstRecord - 1
                alphaItem.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(firstRecord) = alphaRecord - 1
            End If
        End With
    End Sub

    '********************************************************************************************************************
    '* 
    '* Function:		 GetSortedMemberLabels()
    '* 
    '* Parameters:		 i_objProvider:	 (readonly)
    '*                   i_lngListId:    (ReadOnly)
    '*	
    '* Return value:    VString
    '* 
    '* Abstract:        This function returns a sorted list of labels for profile members in the given list
    '* 
    '* Assumptions:		 We have two member lists in the IP tier and two in the LMR tier.
    '*                   All of their record fields have identical values except for field names di--- and ds----
    '* 
    '* Notes:           None
    '* 
    '* History:			CQ 13030 09/21/09: Original. 1st Pass 
    '* 
    '*******************************************************************************************************************
    Friend Overridable Function GetSortedMemberLabels(provider As Iprovider, listId As Integer) As VString

        Dim labels As New VString
        Dim members As IdbItem
        Dim label As String

        '/* item:		  Profiles (or alternate member list?) */
        members = provider.Items(MembersItem)

        labels.Sorted = True
        labels.OptionBase = CVOptBase.optBaseOne

        For Index = 1 To members.RecordCount

            ' Only members with a matching list ID are returned, and an ID with no members gives
            ' an empty result.
            If listId = members.Fields(MemberListIdField).ValueLong(Index) Then

                label = UCase(members.Fields(MemberLabelField).ValueString(Index))
                label = label & Index.ToString.PadLeft(10)
                labels.Add(label)
            End If
        Next

        Return labels
    End Function

    Protected Function GetListRecordById(provider As Iprovider, setId As Integer) As Integer

        Return provider.Items(ListItem).Fields(ListIdField).FindLong(setId)
    End Function

    Protected Function GetMemberRecordsForList(provider As Iprovider, listRecord As Integer) As IEnumerable(Of Integer)

        Dim alphaSetId As Integer
        Dim members As IdbItem

        '/* We leave the IEnumerable value unrealized to avoid modifying the underlying
        '   collection while enumerating it */
        alphaSetId = provider.Items(ListItem).Fields(ListIdField).ValueLong(listRecord)
        members = provider.Items(MembersItem)
        ' The list ID is read once at call time, but the record filter runs again on each
        ' enumeration.
        Return From recordNumber In members.RecordNumbers
               Where members.Fields(MemberListIdField).ValueLong(recordNumber) = alphaSetId
               Select recordNumber
    End Function

    Public Function IsMemberUsedByAddressBookEntries(tier As Itier, memberUiid As String, listUiid As String, entryType As dsdbm_p25AddressBookEntry_t, memberId As Integer, listId As Integer) As Boolean

        Dim addressBookEntries As IdbItem

        ' Returns False when the address book item is absent. Otherwise an entry must match the
        ' list ID, member ID and entry type, and the caller supplies the list and member field
        ' names.
        If tier.CurrentProvider.Items.Exists(dsdbm_items_main.DSDBM_ITEM_DSDBM_ADDRESS_BOOK_P25_AND_CONV) = False Then Return False 'no address book items to check

        addressBookEntries = tier.CurrentProvider.Items(dsdbm_items_main.DSDBM_ITEM_DSDBM_ADDRESS_BOOK_P25_AND_CONV)

        Dim usedEntries = From addressBookEntryNumber In addressBookEntries.RecordNumbers
                          Where addressBookEntries.Fields(listUiid).ValueLong(addressBookEntryNumber) = listId AndAlso
                                addressBookEntries.Fields(memberUiid).ValueLong(addressBookEntryNumber) = memberId AndAlso
                                addressBookEntries.Fields("DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE").ValueLong(addressBookEntryNumber) = entryType
                          Select addressBookEntryNumber

        'returns true if at least one used entry exists
        Return usedEntries.Any
    End Function

    Public Overridable Function ListExists(provider As Iprovider) As Boolean

        Return provider.Items(ListItem).RecordCount > 0
    End Function

    Public Function IsListUsedByAddressBookEntries(tier As Itier, listUiid As String, entryType As dsdbm_p25AddressBookEntry_t, listId As Integer) As Boolean

        Dim addressBookEntries As IdbItem

        ' Same as the member check, but only the list ID and entry type must match.
        If tier.CurrentProvider.Items.Exists(dsdbm_items_main.DSDBM_ITEM_DSDBM_ADDRESS_BOOK_P25_AND_CONV) = False Then Return False 'no address book items to check

        addressBookEntries = tier.CurrentProvider.Items(dsdbm_items_main.DSDBM_ITEM_DSDBM_ADDRESS_BOOK_P25_AND_CONV)

        Dim usedEntries = From addressBookEntryNumber In addressBookEntries.RecordNumbers
                          Where addressBookEntries.Fields(listUiid).ValueLong(addressBookEntryNumber) = listId AndAlso
                                addressBookEntries.Fields("DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE").ValueLong(addressBookEntryNumber) = entryType
                          Select addressBookEntryNumber

        'returns true if at least one used entry exists
        Return usedEntries.Any
    End Function

    Public Function GetTrunkedProfilesUsingList(provider As Iprovider, listId As Integer) As IEnumerable(Of Integer)

        Dim trunkedProfiles As IdbItem
        Dim modTypeField As IdbField

        trunkedProfiles = provider.Items(NetworkItem)
        modTypeField = provider.Items(dsdbm_items_main.DSDBM_ITEM_DSDBM_NETWORK_PROFILES).Fields("DSDBM_NETWORK_MODULATION_TYPE")

        ' Materialized so callers can count and enumerate the result without running the query
        ' again.
        Return (From recordNumber In trunkedProfiles.RecordNumbers
                Where modTypeField.ValueLong(recordNumber) = CInt(dsdbm_modulationType_t.MODULATION_TRUNKED) AndAlso
                    trunkedProfiles.Fields(NetworkListIdField).ValueLong(recordNumber) = listId
                Select recordNumber).ToArray
    End Function

    Public Overridable Function BackwardsCompatibilityGetInvalidMemberLabels(destProvider As Types.Iprovider, maxLength As Integer) As IEnumerable(Of String)

        Dim members As Types.IdbItem
        Dim alphaLabels As Types.IdbItem

        Dim listMemberLabel As String

        members = destProvider.Items(Me.MembersItem)
        alphaLabels = destProvider.Items(dsdbm_items_main.DSDBM_ITEM_DSDBM_ALPHA_LABELS)
        Dim result As New List(Of String)

        For Each memberRecord As Integer In members.RecordNumbers

            Dim memberLabelPtr = members.Fields(Me.MemberLabelPointerField).ValueLong(memberRecord)
            ' The pointer is zero-based, so adding 1 gives the alpha label record. This relies on
            ' the pointers having been filled by SetListAndMemberLabels.
            listMemberLabel = alphaLabels.Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(memberLabelPtr + 1)

            ' Labels exactly maxLength long are accepted. One message is added for each member
            ' over the limit.
            If listMemberLabel.Length > maxLength Then

                Dim listId = members.Fields(Me.MemberListIdField).ValueLong(memberRecord)
                Dim memberId = members.Fields(Me.MemberIdField).ValueLong(memberRecord)
                result.Add(String.Format(TerminalSupportSoftwareResources.Properties.Resources.BackwardsCompatibilityListMemberLabelTooLong, listId, memberId, listMemberLabel))
            End If
        Next

        Return result
    End Function

    '****************************************************************************************************************************************************************************
    '* 
    '* Function:		 IsListMemberUsedByProtectedTrunkNetwork()
    '* 
    '*	This function will check if the list member was used by any protected trunk network.
    '* 
    '* Parameters:		 Itier tier, int of memberRecord
    '*	
    'Return Value: 	true if used by protected trunk network
    '*					false if not used by protected trunk network
    '* 
    '* 
    '* Notes:           None
    '* 
    '* History:			9/23/2009 : CQ 13066 Original
    '*  
    '*******************************************************************************************************************************************************************************
    Public Function IsListMemberUsedByProtectedTrunkNetwork(tier As Itier, memberRecord As Integer) As Boolean

        ' memberRecord is a record number in the virtual members item, not in MembersItem.
        Dim listId As Integer

        'IMPORTANT: This function needs to be run BEFORE changes to prefilling are processed/reconciled.
        listId = tier.CurrentProvider.Items(MembersItemVirtual).Fields(MemberListIdField).ValueLong(memberRecord)
        Return IsListUsedByProtectedTrunkNetwork(tier, listId)
    End Function

    '*********************************************************************************************************
    '* 
    '* Function:		 IsListUsedByProtectedTrunkNetwork()
    '* 
    '*	This function will check if the list was used by any protected trunk network.
    '* 
    '* Parameters:		 Itier tier, int of listId
    '*	
    ' * Return Value: 	true if used by protected trunk network
    '*					   false if not used by protected trunk network
    '* 
    '* 
    '* Notes:           None
    '* 
    '* History:			9/23/2009 : CQ 13066 Original
    '*          07/20/2012 : CQ#18334 call the Core function to check for a valid TK 
    '*********************************************************************************************************
    Public Function IsListUsedByProtectedTrunkNetwork(tier As Itier, listId As Integer) As Boolean

        Dim trunkingKey As dsdbm_trunkingKey_t
        Dim sysId, wacnId As String
        Dim trunkedProfiles As IEnumerable(Of Integer)
        Dim trunkedNetwork As IdbItem
        Dim validTrunkingKeys As List(Of Boolean)

        ' Without the APCO trunked profile item, no list can count as used by a protected network.
        If tier.CurrentProvider.Items.Exists(dsdbm_items_main.DSDBM_ITEM_DSDBM_APCO_TRUNKED_PROFILE) = False Then Return False

        sysId = String.Empty
        wacnId = String.Empty

        trunkedProfiles = GetTrunkedProfilesUsingList(tier.CurrentProvider, listId)
        ' Count here does not rerun the query because GetTrunkedProfilesUsingList returns an
        ' array.
        validTrunkingKeys = New List(Of Boolean)(trunkedProfiles.Count)

        trunkedNetwork = tier.CurrentProvider.Items(dsdbm_items_main.DSDBM_ITEM_DSDBM_APCO_TRUNKED_PROFILE)

        ' Network profile record numbers are used directly as record numbers in the APCO trunked
        ' profile item, so the two items are read as record-aligned.
        For Each recordNumber In trunkedProfiles

            sysId = trunkedNetwork.Fields("DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX").ValueString(recordNumber)
            wacnId = trunkedNetwork.Fields("DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX").ValueString(recordNumber)
            trunkingKey = CType(trunkedNetwork.Fields("DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE").ValueLong(recordNumber), dsdbm_trunkingKey_t)

            ' A linear hopping thread key that is not connected is recorded and reported after the
            ' loop. A standard key with anti-cloning set to exactly 1 that is not connected
            ' returns True at once. The And does not short-circuit, so the connection check runs
            ' for every standard-key profile.
            If trunkingKey = dsdbm_trunkingKey_t.LINEAR_HOPPING_THREAD_KEY Then

                'Linear Hopping threads have separate rules from Standard TKs
                validTrunkingKeys.Add(Not tier.Messenger.IsValidTrunkingKeyConnected(sysId, wacnId, trunkingKey))
            ElseIf trunkedNetwork.Fields("DSDBM_ANTI_CLONING_ENABLED").ValueLong(recordNumber) = 1 And Not tier.Messenger.IsValidTrunkingKeyConnected(sysId, wacnId) Then

                'A network uses an invalid standard TK if anti-cloning is enabled and the TK is not on the N+2 radio

                Return True
            End If
        Next

        trunkedNetwork = Nothing

        If validTrunkingKeys IsNot Nothing Then

            ' True when any linear hopping thread key was found not connected.
            Return validTrunkingKeys.Any(Function(r) r = True)
        End If

        Return False
    End Function

#End Region

End Class
