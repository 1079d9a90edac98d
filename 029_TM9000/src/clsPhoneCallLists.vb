Imports DorteTia.VB6Library

''' <summary>
''' Phone call lists and their dial-string members. The overrides give ListBase the items and fields
''' it works on. The virtual list holds an editable copy of the current list's members, and edits
''' there are passed on to the stored members.
''' </summary>
Friend Class clsPhoneCallLists
    Inherits T8200.ListBase

    Protected Overrides ReadOnly Property NavigatorField() As String
        Get
            Return "DSDBM_APCO_CURRENT_PHONE_CALLLIST_SET_ID"
        End Get
    End Property

    Protected Overrides ReadOnly Property ListItem() As XpaCore.dsdbm_items_main
        Get
            Return XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LISTS
        End Get
    End Property

    Protected Overrides ReadOnly Property ListIdField() As String
        Get
            Return "DSDBM_APCO_PHONE_CALLLIST_SET_ID"
        End Get
    End Property

    Protected Overrides ReadOnly Property ListLabelField() As String
        Get
            Return "DSDBM_APCO_PHONE_CALL_LIST_VFIELD_LABEL"
        End Get
    End Property

    Protected Overrides ReadOnly Property ListLabelPointerField() As String
        Get
            Return "DSDBM_APCO_PHONE_CALLLIST_SET_LABEL_POINTER"
        End Get
    End Property

    Protected Overrides ReadOnly Property ListLabelType() As dsdbm_alphaLabelType_t
        Get
            Return dsdbm_alphaLabelType_t.DSDBM_ALT_APCO_PHONE_CALLLIST_SET
        End Get
    End Property

    Protected Overrides ReadOnly Property MembersItem() As XpaCore.dsdbm_items_main
        Get
            Return XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LIST_STRING_MEMBERS
        End Get
    End Property

    Protected Overrides ReadOnly Property MembersItemVirtual() As XpaCore.dsdbm_items_main
        Get
            Return XpaCore.dsdbm_items_main.DSDBM_APCO_VIRTUAL_PHONE_CALL_LIST
        End Get
    End Property

    Protected Overrides ReadOnly Property MemberListIdField() As String
        Get
            Return "DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID"
        End Get
    End Property

    Protected Overrides ReadOnly Property MemberIdField() As String
        Get
            Return "DSDBM_APCO_PHONE_CALL_STRING_ID"
        End Get
    End Property

    Protected Overrides ReadOnly Property MemberLabelField() As String
        Get
            Return "DSDBM_APCO_PHONE_CALLID_VFIELD_LABEL"
        End Get
    End Property

    Protected Overrides ReadOnly Property MemberLabelPointerField() As String
        Get
            Return "DSDBM_APCO_PHONE_CALL_STRING_LABEL_POINTER"
        End Get
    End Property

    Protected Overrides ReadOnly Property MemberLabelType() As dsdbm_alphaLabelType_t
        Get
            Return dsdbm_alphaLabelType_t.DSDBM_ALT_APCO_PHONE_CALLID
        End Get
    End Property

    Protected Overrides ReadOnly Property NetworkListIdField() As String
        Get
            Return "DSDBM_NETWORK_APCO_PHONE_CALLID_SET_ID"
        End Get
    End Property

    Protected Overrides ReadOnly Property NetworkListPointerField() As String
        Get
            Return "DSDBM_NETWORK_APCO_PHONE_CALLID_SET_POINTER"
        End Get
    End Property

    ''' <summary>
    ''' Fills the combo with every list label in record order. The provider field is read with
    ''' 1-based record numbers, hence lngLoopCounter + 1.
    ''' </summary>
    Public Function ChannelPhoneCallListComboItems(ByVal objTier As Types.Itier, ByVal objProvider As Types.Iprovider, ByVal strUIID As String, ByVal lngRecordNr As Integer, ByVal xarComboItems As List(Of String)) As Boolean
        If Not xarComboItems Is Nothing Then
            xarComboItems.Clear()
            With objProvider
                Dim lngLoopCounter As Integer
                For lngLoopCounter = 0 To CInt(.Items(XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LISTS).RecordCount) - 1
                    xarComboItems.Add(CStr(objProvider.Field("234.DSDBM_APCO_PHONE_CALL_LIST_VFIELD_LABEL").ValueString(lngLoopCounter + 1)))
                Next
            End With
        End If

        Return True 'Always return true regardless to prevent UE from throwing its own arse over a "no-match"

    End Function

    ''' <summary>
    ''' The channel profile stores a zero-based pointer, so +1 gives the record number: pointer 0 is
    ''' list record 1. Out-of-range pointers return False and leave the derived field as it is.
    ''' </summary>
    Public Function GetChannelProfilePhoneCallListLabel(ByVal Provider As Types.Iprovider, ByVal strDerivedFieldID As String, ByVal lngRecordNr As Integer) As Boolean

        With Provider

            'Check if beyond boundaries of lists available
            Dim lngRecordNoOfSelection As Integer
            lngRecordNoOfSelection = CInt(.Field("DSDBM_NETWORK_APCO_PHONE_CALLID_SET_POINTER").ValueLong(lngRecordNr)) + 1
            If lngRecordNoOfSelection > 0 And lngRecordNoOfSelection <= CInt(.Items(XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LISTS).RecordCount) Then
                'Get Label Pointer
                Dim lngLabelPointer As Integer
                lngLabelPointer = CInt(.Field("234.DSDBM_APCO_PHONE_CALLLIST_SET_LABEL_POINTER").ValueLong(lngRecordNoOfSelection)) + 1

                ' Label pointers are zero-based too. Pointer 0 (record 1) copies no label and
                ' returns True. Records 2 up to the alpha label count are copied, and anything
                ' beyond falls through to False.
                Select Case lngLabelPointer
                    Case Is = 1
                        'Auto-populate Label not required
                        Return True
                    Case 2 To CInt(.Items(XpaCore.dsdbm_items_main.DSDBM_ALPHA_LABELS).RecordCount)
                        .Field(strDerivedFieldID).ValueString(lngRecordNr) = CStr(.Field("73.DSDBM_ALPHA_LABEL_LABEL").ValueString(lngLabelPointer))
                        Return True
                End Select
            End If
        End With

        Return False

    End Function

    Public Function OnNavigatePhoneCallLists(ByVal objTier As Types.Itier, ByVal UIID As String, _
                                            ByVal varValue As Object, ByVal RecordNr As Integer) As Boolean

        ' varValue is the 1-based record number in the lists item. It is converted to the set ID
        ' before the view is loaded.
        Dim lngRecordNr As Integer = CInt(varValue) 'varValue contains the recordnr of the UI tries to set the current display position to.
        Dim lngIDValue As Integer
        Dim lngCallListSetId As Integer

        'convert the UI recordnr into a ItemField valuestring.
        lngIDValue = objTier.CurrentProvider.Items(XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LISTS).Fields("DSDBM_APCO_PHONE_CALLLIST_SET_ID").ValueLong(lngRecordNr)
        lngCallListSetId = lngIDValue

        'Actually navigate
        If Not (GetVirtualPhoneCallIDView(objTier, lngCallListSetId)) Then
            Return False
        End If
        objTier.Messenger.RefreshGridByUIID("DSDBM_APCO_VIRTUAL_PHONE_CALL_ID")

        Return True
    End Function

    Public Function PostAddProcessingPhoneCallList(ByVal objTier As Types.Itier, ByVal Provider As Types.Iprovider, ByVal GridID As String) As Boolean

        Dim blnLabelOkay As Boolean = False
        Dim blnOnChangeFieldUpdates As Boolean = False
        Dim blnSuccess As Boolean = False
        Dim enuItem As Types.IdbItem
        Dim enuItemReset As Types.IdbItem
        Dim lngRecordNr As Integer
        Dim lngIDValue As Integer
        Dim lngLoopCounter As Integer
        Dim strNewLabel As String = String.Empty
        Dim strLabelToTest As String = String.Empty
        Dim lngLabelStemEndValue As Integer

        'Format the ID and set the id and label of the new record.
        With Provider
            enuItem = .Items(XpaCore.dsdbm_items_main.DSDBM_APCO_VIRTUAL_PHONE_CALL_LIST)
            enuItemReset = .Items(XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LISTS)

            ' The caller's UI update setting is saved here and restored in Finally, also when an
            ' exception is thrown.
            blnOnChangeFieldUpdates = .UpdateUIOnFieldChange

            ' Order matters here. SetVirtualPhoneCallListView first writes the displayed members
            ' back into the list that was current and clears the view. Those edits are kept, and
            ' the new list starts with an empty view. The new list record is taken to be the last
            ' one in DSDBM_APCO_PHONE_CALL_LISTS.
            Try
                'Stop Provider triggering Screen updates
                .UpdateUIOnFieldChange = False

                'Clear name of phone call list members as they are about to be reset.
                SetVirtualPhoneCallListView(objTier)

                'Get RecordNr for phone call list being added
                lngRecordNr = enuItemReset.RecordCount

                lngIDValue = GenerateID(enuItemReset, "DSDBM_APCO_PHONE_CALLLIST_SET_ID")

                'Label cannot contain the ID as it is not known until AFTER the Label is generated!
                'Therefore generate label FIRST based on the next available ID
                enuItemReset.Fields("DSDBM_APCO_PHONE_CALLLIST_SET_ID").ValueLong(lngRecordNr) = lngIDValue

                strLabelToTest = TerminalSupportSoftwareResources.Properties.Resources.PhoneList_Tk0_
                strNewLabel = objTier.Messenger.Translate(strLabelToTest, New String() {CStr(lngIDValue)})

                lngLabelStemEndValue = 1

                ' The same restart-on-clash loop as in ProcessNewPhoneCallID, checked against the
                ' labels of all lists. blnLabelOkay set means a clash was found.
                Do
                    blnLabelOkay = False
                    For lngLoopCounter = 1 To enuItemReset.RecordCount
                        If (lngLoopCounter <> lngRecordNr) AndAlso (strNewLabel = CStr(enuItemReset.Fields("DSDBM_APCO_PHONE_CALL_LIST_VFIELD_LABEL").ValueString(lngLoopCounter))) Then
                            lngLabelStemEndValue = lngLabelStemEndValue + 1
                            strLabelToTest = TerminalSupportSoftwareResources.Properties.Resources.PhoneList_Tk0__Tk1_
                            strNewLabel = objTier.Messenger.Translate(strLabelToTest, New String() {CStr(lngIDValue), CStr(lngLabelStemEndValue)})
                            blnLabelOkay = True
                            Exit For
                        End If
                    Next
                Loop While blnLabelOkay = True

                enuItemReset.Fields("DSDBM_APCO_PHONE_CALL_LIST_VFIELD_LABEL").ValueString(lngRecordNr) = strNewLabel

                'Now add a record to the dependent list and set its parentage.
                lngRecordNr = enuItem.AddRecord()
                blnSuccess = ProcessNewPhoneCallID(Provider, lngIDValue, lngRecordNr, objTier)
            Finally
                'Refresh on UI Field changes.
                .UpdateUIOnFieldChange = blnOnChangeFieldUpdates
            End Try
        End With

        Return blnSuccess

    End Function

    Public Function PostAddProcessingPhoneCallID(ByVal objTier As Types.Itier, ByVal Provider As Types.Iprovider, ByVal GridID As String) As Boolean

        Dim blnSuccess As Boolean = True
        Dim lngCallListSetID As Integer
        Dim lngCallListIndex As Integer
        Dim lngNewRecordNr As Integer

        With Provider

            ' Record 1 of this field holds a record number in the lists item, not a set ID. The
            ' set ID is read from that record on the next line, and the same pattern is used
            ' wherever the current list is needed.
            lngCallListSetID = .Field("DSDBM_APCO_CURRENT_PHONE_CALLLIST_SET_ID").ValueLong(1)
            lngCallListIndex = .Items(XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LISTS).Fields("DSDBM_APCO_PHONE_CALLLIST_SET_ID").ValueLong(lngCallListSetID)

            'Get RecordNr for Phone call being added
            lngNewRecordNr = .Items(XpaCore.dsdbm_items_main.DSDBM_APCO_VIRTUAL_PHONE_CALL_LIST).RecordCount

            ' The virtual record the caller just added is the last one. Its member is tied to the
            ' current list's set ID.
            blnSuccess = ProcessNewPhoneCallID(Provider, lngCallListIndex, lngNewRecordNr, objTier)

        End With

        Return blnSuccess
    End Function

    ''' <summary>
    ''' The limit is MaxRecords of the members item, compared with the member count over all lists.
    ''' Adding a list also adds one member, so no list can be added once that item is full.
    ''' </summary>
    Public Function OnValidateAddPhoneCallList(ByVal objTier As Types.Itier) As Boolean
        Dim lngMaxPhoneCallsPerList As Integer
        Dim strErrorMessage As String = String.Empty
        Dim blnOK As Boolean = False

        With objTier
            lngMaxPhoneCallsPerList = .CurrentProvider.Items(XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LIST_STRING_MEMBERS).MaxRecords
            If .CurrentProvider.Items(XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LIST_STRING_MEMBERS).Fields("DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID").RecordCount >= lngMaxPhoneCallsPerList Then
                strErrorMessage = TerminalSupportSoftwareResources.Properties.Resources.UnableToAddAnotherPhoneCallListAsTheNumberOfMembersIsAlreadyAtTheMaximumOf_Tk0_
                .Messenger.MsgBox(strErrorMessage, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, CStr(lngMaxPhoneCallsPerList))
                'blnOK is false
            Else
                blnOK = True
            End If
        End With

        Return blnOK
    End Function

    ''' <summary>
    ''' Uses the same count and limit as adding a list. The cap is on the members of all lists
    ''' together, not per list.
    ''' </summary>
    Public Function OnValidateAddPhoneCallID(ByVal objTier As Types.Itier) As Boolean
        Dim lngMaxPhoneCallsPerList As Integer
        Dim strErrorMessage As String = String.Empty
        Dim blnOK As Boolean = False

        With objTier.CurrentProvider
            lngMaxPhoneCallsPerList = .Items(XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LIST_STRING_MEMBERS).MaxRecords
            blnOK = (.Items(XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LIST_STRING_MEMBERS).Fields("DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID").RecordCount < lngMaxPhoneCallsPerList)
            If Not blnOK Then
                strErrorMessage = TerminalSupportSoftwareResources.Properties.Resources.TheMaximumNumberOfNumbersAllowedInPhoneCallListsIs_Tk0_
                objTier.Messenger.MsgBox(strErrorMessage, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, CStr(lngMaxPhoneCallsPerList))
            End If
        End With

        Return blnOK
    End Function
    ''' <summary>
    ''' True lets the delete go ahead, and False cancels it after a message. A list is refused while
    ''' any channel profile or address book entry refers to its set ID.
    ''' </summary>
    Public Function OnValidateDeletePhoneCallList(ByVal lngRecordNr As Integer, ByVal objTier As Types.Itier) As Boolean

        Dim lngCurrentPhoneCallRecordNr As Integer
        Dim blnOnChangeFieldUpdates As Boolean = False
        Dim lngLoopCounter As Integer
        Dim lngNewPhoneCallListSetID As Integer
        Dim lngPhoneCallListSetID As Integer
        Dim blnResult As Boolean = False


        With objTier.CurrentProvider
            blnOnChangeFieldUpdates = .UpdateUIOnFieldChange

            Try
                'Stop Provider triggering Screen updates
                .UpdateUIOnFieldChange = False

                lngPhoneCallListSetID = .Items(XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LISTS).Fields("DSDBM_APCO_PHONE_CALLLIST_SET_ID").ValueLong(lngRecordNr)
                'Check to see if this call is used by any networks.
                For lngLoopCounter = 1 To .Items(XpaCore.dsdbm_items_main.DSDBM_APCO_CHANNEL_PROFILES).RecordCount
                    If (lngPhoneCallListSetID = CInt(.Items(XpaCore.dsdbm_items_main.DSDBM_APCO_CHANNEL_PROFILES).Fields("DSDBM_NETWORK_APCO_PHONE_CALLID_SET_ID").ValueLong(lngLoopCounter))) Then
                        'Return false for cancel the delete.
                        objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisPhoneCallListIsBeingUsedByOneOrMoreNetworksYouMustRemoveAllReferencesToThisPhoneCallListBeforeItC, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
                        blnResult = False
                        ' A GoTo out of the Try still runs Finally, so the UI update setting is
                        ' restored on every path.
                        GoTo OnExit
                    End If
                Next

                Dim blnUsedByAddressBookEntry As Boolean
                blnUsedByAddressBookEntry = IsPhoneCallListIdUsedByAddressBookEntries(objTier, lngPhoneCallListSetID)

                If blnUsedByAddressBookEntry Then
                    'Return false for cancel the delete.
                    objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisPhoneCallListIsBeingUsedByAnAddressBookEntryYouMustRemoveAllReferencesToThisPhoneCallListBeforeItC, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
                    blnResult = False
                    GoTo OnExit
                End If

                'Remove the Phone Call Strings that reference the Phone Call List
                .Items(XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LIST_STRING_MEMBERS).EmptyItemByFilterLong("DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID", lngPhoneCallListSetID, True)

                'Find a new current record. 
                'You cannot delete the current record. So if the current record is this record then pick another record.
                'because this routine is only done from the popup menu this is not necessary. But just in case it will stay in.
                'save the current record. Change the currentaddressbook record to valid one
                'Reads again are done with the next change statement below.
                lngCurrentPhoneCallRecordNr = .Items(XpaCore.dsdbm_items_main.DSDBM_APCO_CURRENT_PHONE_CALL_LIST).Fields("DSDBM_APCO_CURRENT_PHONE_CALLLIST_SET_ID").ValueLong(1)
                ' Picks a neighbour of the current record: the previous one when the current is
                ' the last, otherwise the next one. When that neighbour is the list being deleted,
                ' the current record is kept instead. Its set ID replaces the deleted ID in disabled
                ' address book fields and is the list shown in the virtual view. When no other
                ' list is left, nothing is replaced.
                If lngCurrentPhoneCallRecordNr = .Items(XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LISTS).RecordCount Then
                    lngCurrentPhoneCallRecordNr = lngCurrentPhoneCallRecordNr - 1
                    If lngCurrentPhoneCallRecordNr = lngRecordNr Then lngCurrentPhoneCallRecordNr = lngRecordNr + 1
                Else
                    lngCurrentPhoneCallRecordNr = lngCurrentPhoneCallRecordNr + 1
                    If lngCurrentPhoneCallRecordNr = lngRecordNr Then lngCurrentPhoneCallRecordNr = lngRecordNr - 1
                End If

                'Reset Any ID Fields that reference the Deleted List
                If lngCurrentPhoneCallRecordNr >= 1 Then
                    lngNewPhoneCallListSetID = .Items(XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LISTS).Fields("DSDBM_APCO_PHONE_CALLLIST_SET_ID").ValueLong(lngCurrentPhoneCallRecordNr)
                    modTierSupport.gobjLocalTier.AddressBookEntry.UpdateAddressBookDisabledPhoneCallListIdFields(objTier.CurrentProvider, lngPhoneCallListSetID, lngNewPhoneCallListSetID)
                End If

                'return true for auto delete of the record
                GetVirtualPhoneCallIDView(objTier, lngNewPhoneCallListSetID)

                blnResult = True
            Finally
                'Refresh on UI Field changes.
                .UpdateUIOnFieldChange = blnOnChangeFieldUpdates
            End Try
        End With

OnExit:
        Return blnResult
    End Function
    ''' <summary>
    ''' Refused only when an address book entry uses this call ID in this list. Otherwise the first
    ''' member matching both IDs is deleted. True is returned even when none matched, so the virtual
    ''' record can still be removed.
    ''' </summary>
    Public Function OnValidateDeletePhoneCallID(ByVal lngRecordNr As Integer, ByVal objTier As Types.Itier) As Boolean

        Dim lngCurrentPhoneCallListSetID As Integer
        Dim lngLoopCounter As Integer
        Dim lngPhoneCallListSetID As Integer
        Dim lngPhoneCallID As Integer
        Dim blnResult As Boolean = False

        Dim provider As Types.Iprovider
        provider = objTier.CurrentProvider

        lngCurrentPhoneCallListSetID = provider.Field("DSDBM_APCO_CURRENT_PHONE_CALLLIST_SET_ID").ValueLong(1)
        lngPhoneCallListSetID = provider.Items(XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LISTS).Fields("DSDBM_APCO_PHONE_CALLLIST_SET_ID").ValueLong(lngCurrentPhoneCallListSetID)
        lngPhoneCallID = provider.Items(XpaCore.dsdbm_items_main.DSDBM_APCO_VIRTUAL_PHONE_CALL_LIST).Fields("DSDBM_APCO_VIRTUAL_PHONE_CALL_ID").ValueLong(lngRecordNr)

        'Check to see if this call string is used by any address book entries
        Dim blnPhoneCallIdInUse As Boolean
        blnPhoneCallIdInUse = IsPhoneCallIdUsedByAddressBookEntry(objTier, lngPhoneCallID, lngPhoneCallListSetID)

        If blnPhoneCallIdInUse Then
            Dim strErrorMessage As String = String.Empty
            strErrorMessage = TerminalSupportSoftwareResources.Properties.Resources.ThisPhoneCallIdIsBeingUsedByAnAddressBookEntryYouMustRemoveAllReferencesToThisPhoneCallIdBeforeItCanBeDelete
            'Return false for cancel the delete.
            objTier.Messenger.MsgBox(strErrorMessage, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly)
            Return False
        End If

        ' check the list
        For lngLoopCounter = 1 To provider.Items(XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LIST_STRING_MEMBERS).RecordCount
            If (lngPhoneCallListSetID = CInt(provider.Items(XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LIST_STRING_MEMBERS).Fields("DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID").ValueLong(lngLoopCounter))) _
            AndAlso lngPhoneCallID = CInt(provider.Items(XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LIST_STRING_MEMBERS).Fields("DSDBM_APCO_PHONE_CALL_STRING_ID").ValueLong(lngLoopCounter)) Then
                ' Only the first match is removed. The loop stops right after DeleteRecord and
                ' reads no records whose numbers may have moved.
                provider.Items(XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LIST_STRING_MEMBERS).DeleteRecord(lngLoopCounter)
                modTierSupport.gobjLocalTier.AddressBookEntry.UpdateAddressBookDisabledPhoneCallIdFields(objTier.CurrentProvider, lngPhoneCallID, lngPhoneCallListSetID, lngRecordNr)
                Exit For
            End If
        Next

        Return True

    End Function

    Public Function OnValidateForm(ByVal objTier As Types.Itier) As Boolean

        ' check if there is a call string entered for 1 phone number
        Dim enuItem As Types.IdbItem
        Dim lngProviderIndexes() As Integer = Nothing
        Dim blnValid As Boolean = True

        With objTier.CurrentProvider
            enuItem = .Items(XpaCore.dsdbm_items_main.DSDBM_APCO_VIRTUAL_PHONE_CALL_LIST)
            ' Finds virtual records whose call string matches Nothing. The form passes when there
            ' is none, or when the only one is record 1. Any other count or position of such
            ' records fails.
            If enuItem.FindMatchesString("DSDBM_APCO_VIRTUAL_PHONE_CALL_STRING", Nothing, lngProviderIndexes) Then
                If lngProviderIndexes.Length <> 1 Then
                    ' there is no number entered in displayed list
                    objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.Validation_PhoneCallMissingPhoneNumber, MsgBoxStyle.OkOnly Or MsgBoxStyle.Information)
                    Return False
                ElseIf (lngProviderIndexes.Length = 1) And (Not lngProviderIndexes(0) = 1) Then
                    ' there is no number entered in displayed list
                    objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.Validation_PhoneCallMissingPhoneNumber, MsgBoxStyle.OkOnly Or MsgBoxStyle.Information)
                    Return False
                End If
            End If
        End With

        Return blnValid


    End Function

    Public Sub OnPrewriteProcessing(ByVal tier As Types.Itier)
        'Prewrites requires multiple DB passes - LabelPointers must be allocated then DeAllocated.
        'Pointers need to be set to NULL. This should be invisible to the user.
        'Also sorts ListItems by ListID Field and MembersItems by ListID and call string Field
        'This makes Association of members and their relevant List efficient when checking 
        'them later for allocation or deallocation of Address Book Records

        tier.CurrentProvider.Items(ListItem).SortValuesByField(ListIdField)
        ' The call string is the second sort key, so members of one list are ordered by call
        ' string when written.
        tier.CurrentProvider.Items(MembersItem).SortValuesByField(MemberListIdField, "DSDBM_APCO_PHONE_CALL_STRING")

        SetListAndMemberLabels(tier)

    End Sub

    ''' <summary>
    ''' Writes the virtual view back into the stored members of the current list. The list's old
    ''' members are deleted, and each virtual record is appended as a new member. When the view is
    ''' empty nothing is written, so the stored members stay as they are. When the current list's ID
    ''' is no longer found, the view is cleared without writing. Always returns True.
    ''' </summary>
    Private Function SetVirtualPhoneCallListView(ByVal objTier As Types.Itier) As Boolean

        'Display all Members belonging to the List

        Dim lngProviderIndexes() As Integer = Nothing
        Dim blnOnChangeFieldUpdates As Boolean
        blnOnChangeFieldUpdates = objTier.CurrentProvider.UpdateUIOnFieldChange
        Dim lngCurrentPhoneCallListRecordNr As Integer
        Dim lngCurrentPhoneCallListId As Integer
        Dim lngRecordNr As Integer
        Dim lngCounter As Integer
        Dim lngPhoneCallRecordNr As Integer
        Dim blnResult As Boolean = False

        Try
            'Stop Provider triggering Screen updates
            objTier.CurrentProvider.UpdateUIOnFieldChange = False
            With objTier.CurrentProvider
                'Get Current Phone Call List Record
                lngCurrentPhoneCallListRecordNr = .Field("1107.DSDBM_APCO_CURRENT_PHONE_CALLLIST_SET_ID").ValueLong(1)
                lngCurrentPhoneCallListId = .Field("234.DSDBM_APCO_PHONE_CALLLIST_SET_ID").ValueLong(lngCurrentPhoneCallListRecordNr)


                'populate the string members into the Virtual View
                'Don't be to eager to add this again to your UI!
                If .Items(XpaCore.dsdbm_items_main.DSDBM_APCO_VIRTUAL_PHONE_CALL_LIST).RecordCount > 0 Then

                    If GetPhoneCallListRecordByID(objTier.CurrentProvider, lngCurrentPhoneCallListId) <> -1 Then

                        'Apply changes, starting by deleting members no longer dependent
                        If .Items(XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LIST_STRING_MEMBERS).FindMatchesLong("DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID", lngCurrentPhoneCallListId, lngProviderIndexes) Then
                            ' Matches are deleted from the last to the first. If they come in
                            ' ascending order and a delete shifts later records, the record
                            ' numbers still to be visited stay valid.
                            For lngCounter = lngProviderIndexes.Length - 1 To 0 Step -1
                                lngPhoneCallRecordNr = lngProviderIndexes(lngCounter)
                                .Items(XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LIST_STRING_MEMBERS).DeleteRecord(lngPhoneCallRecordNr)
                            Next
                        End If


                        'CREATE REFERENCES 
                        For lngRecordNr = 1 To .Items(XpaCore.dsdbm_items_main.DSDBM_APCO_VIRTUAL_PHONE_CALL_LIST).RecordCount
                            'create a new member record and assign field values to be that of the content of the Virtual list
                            lngPhoneCallRecordNr = .Items(XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LIST_STRING_MEMBERS).AddRecordWithoutDefaults()
                            ' New members are appended at the end and are not resorted here.
                            .Field("235.DSDBM_APCO_PHONE_CALL_STRING_ID").ValueLong(lngPhoneCallRecordNr) = .Field("1235.DSDBM_APCO_VIRTUAL_PHONE_CALL_ID").ValueLong(lngRecordNr)
                            .Field("235.DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID").ValueLong(lngPhoneCallRecordNr) = lngCurrentPhoneCallListId
                            .Field("235.DSDBM_APCO_PHONE_CALLID_VFIELD_LABEL").ValueString(lngPhoneCallRecordNr) = .Field("1235.DSDBM_APCO_VIRTUAL_PHONE_CALLID_LABEL").ValueString(lngRecordNr) 'Corresponding labels added.
                            .Field("235.DSDBM_APCO_PHONE_CALL_STRING").ValueString(lngPhoneCallRecordNr) = .Field("1235.DSDBM_APCO_VIRTUAL_PHONE_CALL_STRING").ValueString(lngRecordNr)
                        Next
                    End If

                    'Clear the Virtual list now the members have been updated.
                    .ClearItemValues(XpaCore.dsdbm_items_main.DSDBM_APCO_VIRTUAL_PHONE_CALL_LIST, True)
                End If
            End With
        Finally
            'Refresh on UI Field changes.
            objTier.CurrentProvider.UpdateUIOnFieldChange = blnOnChangeFieldUpdates
        End Try

        'Refresh the Virtual Phone Call ListBox.
        objTier.Messenger.RefreshGridByUIID("DSDBM_APCO_VIRTUAL_PHONE_CALL_ID")

        Return True
    End Function
    ''' <summary>
    ''' Replaces the virtual view with copies of every member whose list set ID matches. An unknown
    ''' ID leaves the view empty. Always returns True.
    ''' </summary>
    Private Function GetVirtualPhoneCallIDView(ByVal objTier As Types.Itier, ByVal lngPhoneCallListSetID As Integer) As Boolean


        Dim lngRecordNr As Integer, lngProviderIndexes() As Integer = Nothing
        Dim blnOnChangeFieldUpdates As Boolean
        Dim lngIndex As Integer
        Dim blnResult As Boolean = False
        Dim lngVirtualPhoneCallIndex As Integer

        blnOnChangeFieldUpdates = objTier.CurrentProvider.UpdateUIOnFieldChange

        Try
            'Stop Provider triggering Screen updates
            objTier.CurrentProvider.UpdateUIOnFieldChange = False
            With objTier.CurrentProvider
                'Clear the Virtual list before populating.
                .ClearItemValues(XpaCore.dsdbm_items_main.DSDBM_APCO_VIRTUAL_PHONE_CALL_LIST, True)


                'populate the string members into the Virtual View
                'Don't be to eager to add this again to your UI!
                If .Items(XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LIST_STRING_MEMBERS).FindMatchesLong("DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID", lngPhoneCallListSetID, lngProviderIndexes) Then
                    For Each lngIndex In lngProviderIndexes
                        lngVirtualPhoneCallIndex = .Items(XpaCore.dsdbm_items_main.DSDBM_APCO_VIRTUAL_PHONE_CALL_LIST).AddRecordWithoutDefaults()
                        .Field("1235.DSDBM_APCO_VIRTUAL_PHONE_CALL_ID").ValueLong(lngVirtualPhoneCallIndex) = .Field("235.DSDBM_APCO_PHONE_CALL_STRING_ID").ValueLong(lngIndex)
                        .Field("1235.DSDBM_APCO_VIRTUAL_PHONE_CALLID_LABEL").ValueString(lngVirtualPhoneCallIndex) = .Field("235.DSDBM_APCO_PHONE_CALLID_VFIELD_LABEL").ValueString(lngIndex)
                        .Field("1235.DSDBM_APCO_VIRTUAL_PHONE_CALL_STRING").ValueString(lngVirtualPhoneCallIndex) = .Field("235.DSDBM_APCO_PHONE_CALL_STRING").ValueString(lngIndex)
                    Next
                End If
            End With

            ' UI updates are switched on for the grid refresh. Finally then sets them back to the
            ' caller's setting.
            objTier.CurrentProvider.UpdateUIOnFieldChange = True
            'Refresh the Virtual Phone Call ListBox.
            objTier.Messenger.RefreshGridByUIID("DSDBM_APCO_VIRTUAL_PHONE_CALL_ID")
        Finally
            'Refresh on UI Field changes.
            objTier.CurrentProvider.UpdateUIOnFieldChange = blnOnChangeFieldUpdates
        End Try

        Return True

    End Function

    ''' <summary>
    ''' The duplicate check ignores leading and trailing spaces, so " Home" clashes with "Home". The
    ''' untrimmed value is what gets copied to the channel profiles. Record lngRecordNr itself is
    ''' skipped, so keeping the same label is allowed.
    ''' </summary>
    Public Function OnChangePhoneCallListLabel(ByVal objTier As Types.Itier, ByVal strUIID As String, ByVal varValue As String, ByVal lngRecordNr As Integer) As Boolean

        'updated: 14 March 2006

        Dim lngProviderIndexes() As Integer = Nothing
        Dim lngProviderRecordNr As Integer
        Dim lngListIndex As Integer
        Dim lngChannelIndex As Integer


        With objTier.CurrentProvider

            'Check for duplicate Label
            For lngProviderRecordNr = 1 To .Items(XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LISTS).RecordCount
                If lngProviderRecordNr <> lngRecordNr Then
                    If Trim(varValue) = Trim(CStr(.Items(XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LISTS).Fields("DSDBM_APCO_PHONE_CALL_LIST_VFIELD_LABEL").ValueString(lngProviderRecordNr))) Then
                        objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisLabelAlreadyExistsForAPhoneCallListChooseAnotherLabel, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly)
                        Return False
                    End If
                End If
            Next

            'Change the pointers to the updated text element.
            lngListIndex = .Field("DSDBM_APCO_PHONE_CALLLIST_SET_ID").ValueLong(lngRecordNr)

            ' Channel profiles keep their own copy of the list label, so every profile pointing at
            ' this set ID is updated.
            If .Items(XpaCore.dsdbm_items_main.DSDBM_APCO_CHANNEL_PROFILES).FindMatchesLong("DSDBM_NETWORK_APCO_PHONE_CALLID_SET_ID", lngListIndex, lngProviderIndexes) Then

                For Each lngChannelIndex In lngProviderIndexes
                    'change label field
                    .Field("DSDBM_NETWORK_APCO_PHONE_CALLLIST_LABEL").ValueString(lngChannelIndex) = varValue
                Next

            End If

        End With

        Return True

    End Function

    ''' <summary>
    ''' Rejects lngNewID when any member of the same list already has it. The member to change is
    ''' found by the ID the virtual record held when this method started.
    ''' </summary>
    Public Function OnChangePhoneCallID(ByVal objTier As Types.Itier, ByVal strUIID As String, ByVal lngNewID As Integer, ByVal lngRecordNr As Integer) As Boolean

        Dim blnIdExists As Boolean
        Dim blnResult As Boolean = False
        Dim lngCurrentPhoneCallListRecordNr As Integer
        Dim lngPhoneCallListSetID As Integer
        Dim lngCurrentVirtualPhoneCallId As Integer = objTier.CurrentProvider.Items(XpaCore.dsdbm_items_main.DSDBM_APCO_VIRTUAL_PHONE_CALL_LIST).Fields("DSDBM_APCO_VIRTUAL_PHONE_CALL_ID").ValueLong(lngRecordNr)
        Dim indexes(1) As Types.IdbField
        Dim lngIndex As Integer
        Dim enuNetItem As Types.IdbItem
        Dim enuListItem As Types.IdbItem

        With objTier.CurrentProvider
            enuNetItem = .Items(XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LIST_STRING_MEMBERS)
            enuListItem = .Items(XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LISTS)

            lngCurrentPhoneCallListRecordNr = .Field("DSDBM_APCO_CURRENT_PHONE_CALLLIST_SET_ID").ValueLong(1)
            lngPhoneCallListSetID = enuListItem.Fields("DSDBM_APCO_PHONE_CALLLIST_SET_ID").ValueLong(lngCurrentPhoneCallListRecordNr)

            'Check that the ID is not being used twice in this list
            blnIdExists = False
            For lngIndex = 1 To enuNetItem.RecordCount
                If (lngPhoneCallListSetID = enuNetItem.Fields("DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID").ValueLong(lngIndex)) And (lngNewID = enuNetItem.Fields("DSDBM_APCO_PHONE_CALL_STRING_ID").ValueLong(lngIndex)) Then
                    blnIdExists = True
                End If
            Next

            If blnIdExists Then
                objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisIdAlreadyExistsForAPhoneCallListMemberPleaseChooseAnotherId, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly)
            Else
                'Get the actual record number of the id in the member list 
                lngIndex = GetPhoneCallRecordByID(objTier.CurrentProvider, lngPhoneCallListSetID, lngCurrentVirtualPhoneCallId)

                'update the new id of the selected member of the list
                enuNetItem.Fields("DSDBM_APCO_PHONE_CALL_STRING_ID").ValueLong(lngIndex) = lngNewID

                'Resort the list and members based on their new id
                indexes(0) = .Field("235.DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID")
                indexes(1) = .Field("235.DSDBM_APCO_PHONE_CALL_STRING_ID")
                ' Members are resorted by list set ID, then call ID, because the changed ID can
                ' move the member within its list.
                .Items(XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LIST_STRING_MEMBERS).SortValuesByField(indexes, -1)
                blnResult = True
            End If

        End With

        Return blnResult
    End Function

    Public Function OnChangePhoneCallIDLabel(ByVal objTier As Types.Itier, ByVal strUIID As String, ByVal varValue As String, ByVal lngRecordNr As Integer) As Boolean

        Dim lngProviderRecordNr As Integer
        Dim blnResult As Boolean = False
        Dim lngCurrentPhoneCallListSetID As Integer
        Dim lngPhoneCallListSetID As Integer
        Dim lngVirtualPhoneCallId As Integer
        Dim lngPhoneCallIndex As Integer

        With objTier.CurrentProvider

            'Check for duplicate Label
            For lngProviderRecordNr = 1 To .Items(XpaCore.dsdbm_items_main.DSDBM_APCO_VIRTUAL_PHONE_CALL_LIST).RecordCount
                If lngProviderRecordNr <> lngRecordNr Then
                    If Trim(varValue) = Trim(CStr(.Field("1235.DSDBM_APCO_VIRTUAL_PHONE_CALLID_LABEL").ValueString(lngProviderRecordNr))) Then
                        objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisLabelAlreadyExistsWithinThisPhoneCallListChooseAnotherLabel, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
                        ' Exit Function returns False, the Boolean default, which rejects the
                        ' edit. Labels are checked only against the virtual view, so the same
                        ' label may exist in other lists.
                        Exit Function
                    End If
                End If
            Next


            ' get the current list record number
            lngCurrentPhoneCallListSetID = .Field("1107.DSDBM_APCO_CURRENT_PHONE_CALLLIST_SET_ID").ValueLong(1)

            'get the current call list set id
            lngPhoneCallListSetID = .Field("234.DSDBM_APCO_PHONE_CALLLIST_SET_ID").ValueLong(lngCurrentPhoneCallListSetID)

            ' get the call id of the selected call id
            lngVirtualPhoneCallId = .Field("1235.DSDBM_APCO_VIRTUAL_PHONE_CALL_ID").ValueLong(lngRecordNr)

            lngPhoneCallIndex = GetPhoneCallRecordByID(objTier.CurrentProvider, lngPhoneCallListSetID, lngVirtualPhoneCallId)

            ' change the value in the phone call list member
            .Field("235.DSDBM_APCO_PHONE_CALLID_VFIELD_LABEL").ValueString(lngPhoneCallIndex) = varValue

        End With

        Return True


    End Function

    ''' <summary>
    ''' varValue is ByRef. Trailing '#' characters are removed in place, so the caller sees the
    ''' shortened string: "12##" becomes "12". The message is shown once, however many are removed.
    ''' </summary>
    Public Function OnChangePhoneCallString(ByVal objTier As Types.Itier, ByVal strUIID As String, ByRef varValue As String, ByVal lngRecordNr As Integer) As Boolean

        'ensure that the last character of the string is not a '#' character
        Dim lngCurrentPhoneCallListSetID As Integer
        Dim lngPhoneCallListSetID As Integer
        Dim lngVirtualPhoneCallId As Integer
        Dim lngPhoneCallIndex As Integer
        Dim blnResult As Boolean = False
        Dim strErrorMessage As String = String.Empty
        Dim strPhoneString As String = String.Empty

        blnResult = False

        With objTier.CurrentProvider
            strPhoneString = varValue

            If StrComp(Right(strPhoneString, 1), "#") = 0 Then

                strErrorMessage = TerminalSupportSoftwareResources.Properties.Resources.TheCallStringCannotEndInTheTrailingCharactersWillBeRemoved
                objTier.Messenger.MsgBox(strErrorMessage, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)

                While StrComp(Right(strPhoneString, 1), "#") = 0
                    strPhoneString = Left(strPhoneString, VB6Methods.Len6(strPhoneString) - 1)
                End While
                varValue = strPhoneString
            End If
            ' get the current list record number
            lngCurrentPhoneCallListSetID = .Field("1107.DSDBM_APCO_CURRENT_PHONE_CALLLIST_SET_ID").ValueLong(1)

            'get the current call list set id
            lngPhoneCallListSetID = .Field("234.DSDBM_APCO_PHONE_CALLLIST_SET_ID").ValueLong(lngCurrentPhoneCallListSetID)

            ' get the call id of the selected call id
            lngVirtualPhoneCallId = .Field("1235.DSDBM_APCO_VIRTUAL_PHONE_CALL_ID").ValueLong(lngRecordNr)

            lngPhoneCallIndex = GetPhoneCallRecordByID(objTier.CurrentProvider, lngPhoneCallListSetID, lngVirtualPhoneCallId)

            ' change the value in the phone call list member
            .Field("235.DSDBM_APCO_PHONE_CALL_STRING").ValueString(lngPhoneCallIndex) = varValue

        End With

        Return True
    End Function

    ''' <summary>
    ''' Looks the list up by its label and stores its set ID in channel profile lngRecordNr. When
    ''' labels repeat, the first matching record wins. When none matches, False is returned and the
    ''' profile is unchanged.
    ''' </summary>
    Public Function OnChangeChannelProfilePhoneCallList(ByVal objTier As Types.Itier, ByVal strUIID As String, ByVal varValue As Object, ByVal lngRecordNr As Integer) As Boolean

        'updated: 14 March 2006

        Dim lngProviderIndexes() As Integer = Nothing
        Dim lngListIndex As Integer

        With objTier.CurrentProvider

            'Search a list with the provided label.
            If .Items(XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LISTS).FindMatchesString("DSDBM_APCO_PHONE_CALL_LIST_VFIELD_LABEL", CStr(varValue), lngProviderIndexes) Then
                lngListIndex = .Field("DSDBM_APCO_PHONE_CALLLIST_SET_ID").ValueLong(lngProviderIndexes(0))  '*** drill down to lngProviderIndexes(0) to get the first record only - PTS150241
                'Change the pointers to the updated text element.
                .Field("DSDBM_NETWORK_APCO_PHONE_CALLID_SET_ID").ValueLong(lngRecordNr) = lngListIndex

                Return True
            End If

        End With

        Return False

    End Function

    Private Function ProcessNewPhoneCallID(ByVal provider As Types.Iprovider, ByVal lngPhoneCallListSetID As Integer, ByVal lngRecordNr As Integer, _
                                          ByVal tier As Types.Itier) As Boolean

        Dim indexes(1) As Types.IdbField
        Dim lngIDValue As Integer
        Dim blnLabelOkay As Boolean = False
        Dim enuItemVirtual As Types.IdbItem
        Dim enuItem As Types.IdbItem
        Dim lngLoopCounter As Integer
        Dim strNewLabel As String
        Dim strLabelToTest As String
        Dim lngNewRecordNr As Integer
        Dim lngLabelStemEndValue As Integer


        'First Generate a unique ID.
        enuItemVirtual = provider.Items(XpaCore.dsdbm_items_main.DSDBM_APCO_VIRTUAL_PHONE_CALL_LIST)
        enuItem = provider.Items(XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LIST_STRING_MEMBERS)

        ' IDs come from the virtual list, which holds only the members of the current list. A call
        ' ID is therefore unique within its list but may repeat in other lists, which is why
        ' member lookups always match on both list set ID and call ID.
        lngIDValue = GenerateID(enuItemVirtual, "DSDBM_APCO_VIRTUAL_PHONE_CALL_ID")

        ' -1 means GenerateID found no free value. Nothing is written and the caller gets False.
        If lngIDValue > -1 Then

            'Label cannot contain the ID as it is not known until AFTER the Label is generated!
            'Therefore generate label FIRST based on the next available ID
            strLabelToTest = TerminalSupportSoftwareResources.Properties.Resources.PhoneCall_Tk0_
            strNewLabel = tier.Messenger.Translate(strLabelToTest, New String() {CStr(lngIDValue)})
            lngLabelStemEndValue = 1

            ' Keeps proposing labels until a full pass over the virtual list finds no clash.
            ' blnLabelOkay is set when a clash is found, and the scan then restarts from record 1
            ' with the counter raised. The first proposal uses the one-token resource with the ID.
            ' Later ones use the two-token resource with the ID and a counter starting at 2.
            Do
                blnLabelOkay = False
                'Start the inner loop from the first recordnr because deleting records can cause gaps in record numbers that you cannot skip
                'This loop populates the labels EACH time.
                For lngLoopCounter = 1 To provider.Items(XpaCore.dsdbm_items_main.DSDBM_APCO_VIRTUAL_PHONE_CALL_LIST).RecordCount
                    'If this iteration record not the current record and its label is the same as the proposed new label
                    If (lngLoopCounter <> lngRecordNr) AndAlso (strNewLabel = CStr(enuItemVirtual.Fields("DSDBM_APCO_VIRTUAL_PHONE_CALLID_LABEL").ValueString(lngLoopCounter))) Then
                        lngLabelStemEndValue = lngLabelStemEndValue + 1
                        strLabelToTest = TerminalSupportSoftwareResources.Properties.Resources.PhoneCall_Tk0__Tk1_
                        strNewLabel = tier.Messenger.Translate(strLabelToTest, New String() {CStr(lngIDValue), CStr(lngLabelStemEndValue)})
                        blnLabelOkay = True
                        'Reset the iteration to look for the same proposed label again
                        Exit For
                    End If
                Next


            Loop While blnLabelOkay = True


            'Apply ID and New Label
            enuItemVirtual.Fields("DSDBM_APCO_VIRTUAL_PHONE_CALL_ID").ValueLong(lngRecordNr) = lngIDValue
            enuItemVirtual.Fields("DSDBM_APCO_VIRTUAL_PHONE_CALLID_LABEL").ValueString(lngRecordNr) = strNewLabel
            enuItemVirtual.Fields("DSDBM_APCO_VIRTUAL_PHONE_CALL_STRING").ValueString(lngRecordNr) = Nothing 'reset string

            lngNewRecordNr = enuItem.AddRecord()

            enuItem.Fields("DSDBM_APCO_PHONE_CALL_STRING_ID").ValueLong(lngNewRecordNr) = lngIDValue
            enuItem.Fields("DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID").ValueLong(lngNewRecordNr) = lngPhoneCallListSetID
            enuItem.Fields("DSDBM_APCO_PHONE_CALLID_VFIELD_LABEL").ValueString(lngNewRecordNr) = strNewLabel
            enuItem.Fields("DSDBM_APCO_PHONE_CALL_STRING").ValueString(lngNewRecordNr) = Nothing 'reset string

            'Sort member list by owner and member Ids before doing deallocation
            indexes(0) = provider.Field("235.DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID")
            indexes(1) = provider.Field("235.DSDBM_APCO_PHONE_CALL_STRING_ID")

            ' Keeps members ordered by list set ID, then call ID, after every insert.
            provider.Items(XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LIST_STRING_MEMBERS).SortValuesByField(indexes, -1)
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' Returns a free value for strIDField, or -1 when none is left. The values are sorted and
    ''' walked upward, and the first step larger than 1 gives the answer: IDs 1, 2, 5 give 3. With
    ''' no gap it takes highest + 1 while that is under the field's Max, otherwise lowest - 1 while
    ''' that is above Min. IDs 1, 2, 3 give 4. IDs 3, 4 give 5, not 2, because values below the
    ''' lowest are used only once the top is full. Duplicates differ by 0 and count as no gap.
    ''' </summary>
    Private Function GenerateID(ByVal objItem As Types.IdbItem, ByVal strIDField As String) As Integer

        'This function generates a unique ID based on the IDField passed as a parameter,
        'disregarding the ParentID field

        Dim lngIDValue As Integer
        Dim lngLastRecordNr As Integer
        Dim lngValue As Integer
        Dim lngLastHighVal As Integer
        Dim lngLastLowVal As Integer
        Dim lngNextRecordNr As Integer
        Dim lngLoopCounter As Integer
        Dim lngReturnValue As Integer = -1
        Dim lngCurrentRecordNr As Integer
        Dim enufld As Types.IdbField


        Dim lngIDArray As ComVectorLib1.VLong
        lngIDArray = New ComVectorLib1.VLong
        lngIDArray.Sorted = True
        enufld = objItem.Fields(strIDField)

        ' The last record is left out on purpose. Every caller has just appended the record that
        ' will receive the ID, and its ID field is not set yet. With only that record present the
        ' array is empty, lngLastHighVal stays 0 and the result is 1 when Max is above 0.
        lngLastRecordNr = enufld.RecordCount - 1

        lngIDArray.Capacity = lngLastRecordNr
        'That will be faster!
        For lngLoopCounter = 1 To lngLastRecordNr
            lngIDArray.Add(enufld.ValueLong(lngLoopCounter))
        Next

        lngValue = -1
        'Loop for all the records in the list.
        For lngCurrentRecordNr = 0 To lngIDArray.Count - 1
            lngIDValue = lngIDArray(lngCurrentRecordNr)

            If lngCurrentRecordNr = 0 Then
                lngNextRecordNr = lngIDValue
                lngLastHighVal = lngIDValue
                lngLastLowVal = lngIDValue
            End If
            'Check if the difference between the Last Value and the Current Value is greater than 1.  
            'If so, we have found the next unused number.
            If (lngIDValue - lngNextRecordNr) > 1 Then
                'We have a datagap proceeding, move on to next lowest possible number that has gap after it
                lngValue = lngNextRecordNr + 1
                Exit For
            ElseIf (lngNextRecordNr - lngIDValue) > 1 Then
                'We have a datagap preceding, proceed away from lowest possible number until hitting first gap
                lngValue = lngIDValue + 1
                Exit For
            End If
            If lngIDValue > lngLastHighVal Then
                lngLastHighVal = lngIDValue
            ElseIf lngIDValue < lngLastLowVal Then
                lngLastLowVal = lngIDValue
            End If

            lngNextRecordNr = lngIDValue
        Next
        ' Reached when no gap was found inside the used range, or when there were no values at
        ' all.
        If lngValue = -1 Then 'If no gap found, increment first record value or go to below
            If lngLastHighVal < enufld.Max Then
                lngValue = lngLastHighVal + 1
            ElseIf lngLastLowVal > enufld.Min Then 'If we are full with values up to the maximum, then use first gap from bottom
                lngValue = lngLastLowVal - 1
            End If
        End If

        lngReturnValue = lngValue

        Return lngReturnValue


    End Function

    ''' <summary>
    ''' Returns the 1-based record number of the list with this set ID, or -1.
    ''' </summary>
    Private Function GetPhoneCallListRecordByID(ByVal provider As Types.Iprovider, ByVal lngPhoneCallListSetID As Integer) As Integer

        Dim lngLoopCounter As Integer
        Dim enuItem As Types.IdbItem

        enuItem = provider.Items(XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LISTS)

        With enuItem
            For lngLoopCounter = 1 To (.RecordCount)
                If (lngPhoneCallListSetID = .Fields("DSDBM_APCO_PHONE_CALLLIST_SET_ID").ValueLong(lngLoopCounter)) Then
                    Return lngLoopCounter
                End If
            Next
        End With

        Return -1

    End Function

    ''' <summary>
    ''' Returns the first member record matching both list set ID and call ID, or -1. Both are
    ''' needed because call IDs are only unique within a list.
    ''' </summary>
    Private Function GetPhoneCallRecordByID(ByVal provider As Types.Iprovider, ByVal lngCallListSetID As Integer, ByVal lngCallID As Integer) As Integer

        Dim lngLoopCounter As Integer
        Dim enuNetItem As Types.IdbItem

        enuNetItem = provider.Items(XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LIST_STRING_MEMBERS)

        'get the current call list record number
        With enuNetItem
            For lngLoopCounter = 1 To (.RecordCount)
                If lngCallListSetID = .Fields("DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID").ValueLong(lngLoopCounter) AndAlso lngCallID = .Fields("DSDBM_APCO_PHONE_CALL_STRING_ID").ValueLong(lngLoopCounter) Then
                    Return lngLoopCounter
                End If
            Next
        End With
        Return -1

    End Function

    ''' <summary>
    ''' The member sort runs after GetListAndMemberLabels, and one of its keys is the member label
    ''' field. The view is then loaded for the set ID in list record 1.
    ''' </summary>
    Public Sub OnPostReadProcessing(ByVal objTier As Types.Itier)
        GetListAndMemberLabels(objTier.CurrentProvider)

        'Force member items to be sorted by List Id and Member Label
        Dim indexes(1) As Types.IdbField
        indexes(0) = objTier.CurrentProvider.Items(XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LIST_STRING_MEMBERS).Fields("DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID")
        indexes(1) = objTier.CurrentProvider.Items(XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LIST_STRING_MEMBERS).Fields("DSDBM_APCO_PHONE_CALLID_VFIELD_LABEL")
        objTier.CurrentProvider.Items(XpaCore.dsdbm_items_main.DSDBM_APCO_PHONE_CALL_LIST_STRING_MEMBERS).SortValuesByField(indexes, -1)
        GetVirtualPhoneCallIDView(objTier, objTier.CurrentProvider.Field("234.DSDBM_APCO_PHONE_CALLLIST_SET_ID").ValueLong(1))

    End Sub

    ''' <summary>
    ''' An entry matches only on both call ID and list set ID, because call IDs repeat across lists.
    ''' </summary>
    Public Function IsPhoneCallIdUsedByAddressBookEntry(ByVal tier As Types.Itier, _
                                                           ByVal phoneCallId As Integer, _
                                                           ByVal phoneCallListId As Integer) As Boolean

        Return Me.IsMemberUsedByAddressBookEntries(tier, _
                                                   "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_ID", _
                                                   "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID", _
                                                   dsdbm_p25AddressBookEntry_t.DSDBM_AB_PHONE_CALL_ENTRY, _
                                                   phoneCallId, _
                                                   phoneCallListId)

    End Function

    Public Function IsPhoneCallListIdUsedByAddressBookEntries(ByVal tier As Types.Itier, _
                                                             ByVal phoneCallListId As Integer) As Boolean

        Return Me.IsListUsedByAddressBookEntries(tier, _
                                                 "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID", _
                                                 dsdbm_p25AddressBookEntry_t.DSDBM_AB_PHONE_CALL_ENTRY, _
                                                 phoneCallListId)

    End Function
End Class
