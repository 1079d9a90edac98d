Imports DorteTia.VB6Library.VB6ArrayMethods
Imports TerminalSupportSoftwareResources.Properties

''' <summary>
''' Status list handling: lists, their status ID members, the editable status ID view, and the
''' channel lone worker links.
''' </summary>
Public Class clsStatusLists
    Inherits ListBase

#Region "ListBase interface implementation"

    ''' <summary>
    ''' These overrides supply the item and field names that the shared ListBase logic uses for
    ''' status lists and their members.
    ''' </summary>
    Protected Overrides ReadOnly Property NavigatorField() As String
        Get
            Return "DSDBM_CURRENT_STATUSLIST_SET_RECORD"
        End Get
    End Property

    Protected Overrides ReadOnly Property ListItem() As XpaCore.dsdbm_items_main
        Get
            Return XpaCore.dsdbm_items_main.DSDBM_STATUSLIST_SET
        End Get
    End Property

    Protected Overrides ReadOnly Property ListIdField() As String
        Get
            Return "DSDBM_STATUSLIST_SET_ID"
        End Get
    End Property

    Protected Overrides ReadOnly Property ListLabelField() As String
        Get
            Return "DSDBM_STATUS_LIST_VFIELD_LABEL"
        End Get
    End Property

    Protected Overrides ReadOnly Property ListLabelPointerField() As String
        Get
            Return "DSDBM_STATUSLIST_SET_LABEL_POINTER"
        End Get
    End Property

    Protected Overrides ReadOnly Property ListLabelType() As dsdbm_alphaLabelType_t
        Get
            Return dsdbm_alphaLabelType_t.DSDBM_ALT_STATUSLIST_SET
        End Get
    End Property

    Protected Overrides ReadOnly Property MembersItem() As XpaCore.dsdbm_items_main
        Get
            Return XpaCore.dsdbm_items_main.DSDBM_STATUSID_MEMBER_SET
        End Get
    End Property

    Protected Overrides ReadOnly Property MembersItemVirtual() As XpaCore.dsdbm_items_main
        Get
            Return XpaCore.dsdbm_items_main.DSDBM_VIRTUAL_STATUS_ID
        End Get
    End Property

    Protected Overrides ReadOnly Property MemberListIdField() As String
        Get
            Return "DSDBM_STATUSID_MEMBER_SET_ID"
        End Get
    End Property

    Protected Overrides ReadOnly Property MemberIdField() As String
        Get
            Return "DSDBM_STATUS_ID"
        End Get
    End Property

    Protected Overrides ReadOnly Property MemberLabelField() As String
        Get
            Return "DSDBM_STATUSID_VFIELD_LABEL"
        End Get
    End Property

    Protected Overrides ReadOnly Property MemberLabelPointerField() As String
        Get
            Return "DSDBM_STATUSID_LABEL_POINTER"
        End Get
    End Property

    Protected Overrides ReadOnly Property MemberLabelType() As dsdbm_alphaLabelType_t
        Get
            Return dsdbm_alphaLabelType_t.DSDBM_ALT_STATUSID
        End Get
    End Property

    Protected Overrides ReadOnly Property NetworkListIdField() As String
        Get
            Return "DSDBM_NETWORK_STATUSID_SET_ID"
        End Get
    End Property

    Protected Overrides ReadOnly Property NetworkListPointerField() As String
        Get
            Return "DSDBM_NETWORK_STATUSID_SET_POINTER"
        End Get
    End Property

    Protected Overrides ReadOnly Property NetworkItem() As XpaCore.dsdbm_items_main
        Get
            Return XpaCore.dsdbm_items_main.DSDBM_NETWORK
        End Get
    End Property

#End Region

    Public Function GetChannelProfileLoneWorkerStatus(ByRef objTier As Types.Itier, ByRef Provider As Types.Iprovider, ByVal strDerivedFieldID As String, ByVal lngRecordNr As Integer) As Boolean

        ' ************************************************************
        ' * Name       : GetChannelProfileLoneWorkerStatus
        ' *
        ' * Purpose    : Checks Provider for channel profile Lone Worker status
        ' *
        ' * Inputs     : objTier, Provider, strDerivedFieldID, lngRecordNr
        ' * Outputs    : True/False
        ' ************************************************************

        Dim lngLoneWorkerStatusID As Integer
        Dim lngStatusLabelPointer As Integer
        Dim lngMemberRecNr As Integer

        lngLoneWorkerStatusID = Provider.Field("DSDBM_NETWORK_APCO_LONEWORKER_STATUS").ValueLong(lngRecordNr)

        GetChannelProfileLoneWorkerStatus = False

        ' The member is the status ID in the network's status list. Without one, nothing is read
        ' and the derived field is left unchanged.
        lngMemberRecNr = GetStatusRecordByID(Provider, Provider.Field("DSDBM_NETWORK_STATUSID_SET_ID").ValueLong(lngRecordNr), lngLoneWorkerStatusID)
        If lngMemberRecNr <> -1 Then

            ' The stored label pointer is zero-based, so one is added: 0 keeps the default, k
            ' reads alpha label record k + 1, and -1 (set for new members) becomes 0, which
            ' matches no case and returns False.
            lngStatusLabelPointer = Provider.Field("208.DSDBM_STATUSID_LABEL_POINTER").ValueLong(lngMemberRecNr) + 1

            Select Case lngStatusLabelPointer

                Case 1

                    'If pointer = 1 we keep the default value
                    GetChannelProfileLoneWorkerStatus = True

                Case 2 To Provider.Items(XpaCore.dsdbm_items_main.DSDBM_ALPHA_LABELS).RecordCount

                    Provider.Field(strDerivedFieldID).ValueString(lngRecordNr) = Provider.Field("73.DSDBM_ALPHA_LABEL_LABEL").ValueString(lngStatusLabelPointer)
                    GetChannelProfileLoneWorkerStatus = True

            End Select

        End If

    End Function

    Public Function ChannelStatusListMembersComboItems(ByVal objTier As Types.Itier, ByVal objProvider As Types.Iprovider, ByVal strUIID As String, ByVal lngRecordNr As Integer, ByVal xarComboItems As List(Of String)) As Boolean

        ' ************************************************************
        ' * Name       : ChannelStatusListMembersComboItems
        ' *
        ' * Purpose    : Checks Provider for status labels
        ' *
        ' * Inputs     : objTier, objProvider, strUIID, lngRecordNr, xarComboItems
        ' * Outputs    : True/False
        ' ************************************************************

        If xarComboItems Is Nothing Then
            Return True
        End If

        Dim objItem208 As Types.IdbItem
        Dim larMemberRecNrs() As Integer = Nothing
        Dim lngListSetID As Integer
        Dim lngItr As Integer

        objItem208 = objProvider.Items(XpaCore.dsdbm_items_main.DSDBM_STATUSID_MEMBER_SET)
        lngListSetID = objProvider.Field("DSDBM_NETWORK_STATUSID_SET_ID").ValueLong(lngRecordNr)

        ' Reads the network's own status list. The combo list is cleared only when members are
        ' found; otherwise it is left as it was and False is returned.
        If objItem208.FindMatchesLong("DSDBM_STATUSID_MEMBER_SET_ID", lngListSetID, larMemberRecNrs) Then
            xarComboItems.Clear()

            For lngItr = 0 To larMemberRecNrs.Count - 1

                ' Get value for drop down label.
                xarComboItems.Add(objProvider.Field("208.DSDBM_STATUSID_VFIELD_LABEL").ValueString(larMemberRecNrs(lngItr)))

            Next

            Return True
        Else
            Return False
        End If

    End Function

    Public Function GetStatusListSetIDForChannel(ByRef objTier As Types.Itier, ByVal lngChannelRecordNr As Integer, ByVal blnAllZones As Boolean) As Integer

        Dim lngRecordNr As Integer = -1
        Dim lngItemNr As Integer
        Dim lngNetworkId As Integer

        ' All-zones mode reads the network ID from the master zone channel item instead of the
        ' channel item.
        If blnAllZones Then

            lngItemNr = XpaCore.dsdbm_items_main.DSDBM_MASTER_ZONECHANNEL_UI

        Else

            lngItemNr = XpaCore.dsdbm_items_main.DSDBM_CHP_CHANNEL

        End If

        lngNetworkId = objTier.CurrentProvider.Items(lngItemNr).Fields("ChannelNetworkIdUI").ValueLong(lngChannelRecordNr)
        ' Returns -1 when no channel profile matches the channel's network ID. Otherwise it
        ' returns that profile's status list ID.
        lngRecordNr = gobjLocalTier.ChannelProfiles.GetProfileRecordNrByID(objTier.CurrentProvider, lngNetworkId)

        If lngRecordNr <> -1 Then
            Return objTier.CurrentProvider.Field("DSDBM_NETWORK_STATUSID_SET_ID").ValueLong(lngRecordNr)
        End If

        Return lngRecordNr

    End Function

    Public Function OnNavigateStatusLists(ByRef objTier As Types.Itier, ByRef UIID As String, ByRef varValue As Object, ByRef RecordNr As Integer) As Boolean

        Dim lngStatusListSetRecordNr As Integer
        Dim lngStatusListSetID As Integer
        Dim blnResult As Boolean

        ' ************************************************************
        ' * Name       : OnNavigateStatusLists
        ' *
        ' * Inputs     : objTier, UIID, varValue, RecordNr
        ' * Outputs    : True/False
        ' ************************************************************

        lngStatusListSetRecordNr = varValue
        lngStatusListSetID = objTier.CurrentProvider.Items(XpaCore.dsdbm_items_main.DSDBM_STATUSLIST_SET).Fields("DSDBM_STATUSLIST_SET_ID").ValueLong(lngStatusListSetRecordNr)

        blnResult = False

        If Not GetVirtualStatusIDView(objTier, lngStatusListSetID) Then

        Else
            objTier.Messenger.RefreshGridByUIID("DSDBM_VIRTUAL_STATUS_ID")
            blnResult = True

        End If

        Return blnResult

    End Function

    Public Function PostAddProcessingStatusList(ByRef objTier As Types.Itier, ByRef Provider As Types.Iprovider, ByVal GridID As String) As Boolean

        Dim objItem1203 As Types.IdbItem
        Dim objItem207 As Types.IdbItem
        Dim lngItr As Integer
        Dim lngStatusListSetRecNr As Integer
        Dim lngStatusListSetID As Integer
        Dim lngMemberRecNr As Integer
        Dim lngLabelCount As Integer
        Dim strListLabel As String = String.Empty
        Dim strLabel As String = String.Empty
        Dim blnProcessOK As Boolean = False
        Dim blnRestoreValue As Boolean
        Dim blnSetSuccess As Boolean
        Dim blnRepeatLoop As Boolean

        ' ************************************************************
        ' * Name       : PostAddProcessingStatusList
        ' *
        ' * Inputs     : objTier, Provider, GridID
        ' * Outputs    : True/False
        ' ************************************************************

        Try

            With Provider

                objItem1203 = .Items(XpaCore.dsdbm_items_main.DSDBM_VIRTUAL_STATUS_ID)
                objItem207 = .Items(XpaCore.dsdbm_items_main.DSDBM_STATUSLIST_SET)
                ' Field-change UI updates are turned off so each field write below does not
                ' refresh the UI. The Finally block restores the saved setting only once it has
                ' been read.
                blnRestoreValue = .UpdateUIOnFieldChange
                blnSetSuccess = True
                .UpdateUIOnFieldChange = False

                'Save the status ID view back into the status ID list
                SetVirtualStatusListView(objTier)

                'Get the record number of the new status list
                lngStatusListSetRecNr = objItem207.RecordCount

                'Generate a status list ID number
                lngStatusListSetID = GenerateID(objItem207, "DSDBM_STATUSLIST_SET_ID")

                'Assign the status list ID number to the field
                objItem207.Fields("DSDBM_STATUSLIST_SET_ID").ValueLong(lngStatusListSetRecNr) = lngStatusListSetID

                'Get a default Status List Label
                strListLabel = Resources.StatusList_Tk0_
                strLabel = objTier.Messenger.Translate(strListLabel, {CStr(lngStatusListSetID)})

                lngLabelCount = 1

                'Is this label unique?  If not make it unique by adding a count number after it
                Do

                    blnRepeatLoop = False

                    For lngItr = 1 To objItem207.RecordCount
                        If lngItr <> lngStatusListSetRecNr Then
                            If strLabel = objItem207.Fields("DSDBM_STATUS_LIST_VFIELD_LABEL").ValueString(lngItr) Then

                                lngLabelCount = lngLabelCount + 1
                                strListLabel = Resources.StatusList_Tk0__Tk1_
                                strLabel = objTier.Messenger.Translate(strListLabel, {CStr(lngStatusListSetID), CStr(lngLabelCount)})

                                blnRepeatLoop = True
                                Exit For

                            End If
                        End If
                    Next

                Loop While blnRepeatLoop

                'Assign the virtual label
                objItem207.Fields("DSDBM_STATUS_LIST_VFIELD_LABEL").ValueString(lngStatusListSetRecNr) = strLabel

                'Add new ID for the current status list record
                lngMemberRecNr = objItem1203.AddRecord()
                ' Every new list starts with one member. Because the view was just cleared, that
                ' member's ID comes from an empty set.
                blnProcessOK = ProcessNewStatusID(Provider, lngStatusListSetID, lngMemberRecNr, objTier)

            End With

            Return blnProcessOK

        Finally

            'Set the UpdateUIOnFieldChange property back to its original value
            If blnSetSuccess Then

                objTier.CurrentProvider.UpdateUIOnFieldChange = blnRestoreValue

            End If

        End Try

    End Function

    Public Function PostAddProcessingStatusID(ByRef objTier As Types.Itier, ByRef Provider As Types.Iprovider, ByVal GridID As String) As Boolean

        Dim lngStatusListSetRecNr As Integer
        Dim lngStatusListSetID As Integer
        Dim lngMemberRecNr As Integer
        Dim blnProcessOK As Boolean = True

        ' ************************************************************
        ' * Name       : PostAddProcessingStatusID
        ' *
        ' * Inputs     : objTier, Provider, GridID
        ' * Outputs    : True/False
        ' ************************************************************

        lngStatusListSetRecNr = Provider.Field("DSDBM_CURRENT_STATUSLIST_SET_RECORD").ValueLong(1)
        ' The new view record is assumed to be the last one, and the list is taken from navigator
        ' record 1.
        lngStatusListSetID = Provider.Items(XpaCore.dsdbm_items_main.DSDBM_STATUSLIST_SET).Fields("DSDBM_STATUSLIST_SET_ID").ValueLong(lngStatusListSetRecNr)
        lngMemberRecNr = Provider.Items(XpaCore.dsdbm_items_main.DSDBM_VIRTUAL_STATUS_ID).RecordCount

        blnProcessOK = ProcessNewStatusID(Provider, lngStatusListSetID, lngMemberRecNr, objTier)

        Return blnProcessOK

    End Function

    Public Function OnValidateAddStatusList(ByVal objTier As Types.Itier) As Boolean

        Dim lngMaxRecords As Integer
        Dim strErrorMessage As String = String.Empty
        Dim blnResult As Boolean

        ' ************************************************************
        ' * Name       : OnValidateAddStatusList
        ' *
        ' * Inputs     : objTier
        ' * Outputs    : True/False
        ' ************************************************************

        blnResult = False

        With objTier

            'Make sure that max number of records have not been reached
            If .CurrentProvider.Items(XpaCore.dsdbm_items_main.DSDBM_STATUSID_MEMBER_SET).RecordCount >= .CurrentProvider.Items(XpaCore.dsdbm_items_main.DSDBM_STATUSID_MEMBER_SET).MaxRecords Then

                strErrorMessage = Resources.UnableToAddAnotherStatusListMaximumAcrossAllListsReached
                objTier.Messenger.MsgBox(strErrorMessage, MsgBoxStyle.Exclamation, .CurrentProvider.Items(XpaCore.dsdbm_items_main.DSDBM_STATUSID_MEMBER_SET).MaxRecords.ToString)

            Else

                lngMaxRecords = .CurrentProvider.Items(XpaCore.dsdbm_items_main.DSDBM_STATUSLIST_SET).MaxRecords

                If .CurrentProvider.Items(XpaCore.dsdbm_items_main.DSDBM_STATUSLIST_SET).Fields("DSDBM_STATUSLIST_SET_ID").RecordCount >= lngMaxRecords Then

                    strErrorMessage = Resources.UnableToAddAnotherStatusListtheMaximumNumberOfStatusListsAllowedIs_Tk0_1
                    .Messenger.MsgBox(strErrorMessage, MsgBoxStyle.Exclamation, CStr(lngMaxRecords))

                Else

                    blnResult = True

                End If

            End If

        End With

        Return blnResult

    End Function

    Public Function OnValidateAddStatusID(ByRef objTier As Types.Itier) As Boolean

        Dim strInfo As String = String.Empty
        Dim objProvider As Types.Iprovider = objTier.CurrentProvider

        ' ************************************************************
        ' * Name       : OnValidateAddStatusID
        ' *
        ' * Inputs     : objTier
        ' * Outputs    : True/False
        ' ************************************************************

        With objProvider

            'Make sure the limit has not been reached.
            If .Items(XpaCore.dsdbm_items_main.DSDBM_STATUSID_MEMBER_SET).RecordCount = .Items(XpaCore.dsdbm_items_main.DSDBM_STATUSID_MEMBER_SET).MaxRecords Then

                strInfo = String.Format(Resources.Info_MaximumNumber_Tk0_AllowedOverAll_Tk1_Is_Tk2_, _
                                        Resources.StatusListMembers, Resources.StatusLists, CStr(.Items(XpaCore.dsdbm_items_main.DSDBM_STATUSID_MEMBER_SET).MaxRecords))

                objTier.Messenger.MsgBox(strInfo, MsgBoxStyle.Exclamation)

                Return False

            End If

        End With

        Return True

    End Function

    ''' <summary>
    ''' Returns True only when no network references the list and the list has members. In that case
    ''' the members are already deleted and the view has moved to a neighbouring list. On any other
    ''' path nothing is deleted.
    ''' </summary>
    Public Function OnValidateDeleteStatusList(ByRef lngItemNr As Integer, ByVal lngRecordNr As Integer, ByRef objTier As Types.Itier) As Boolean

        Dim blnUpdateUIOnFieldChange As Boolean
        Dim lngRecNr As Integer
        Dim lngStatusListSetID As Integer
        Dim larMemberRecNrs() As Integer = Nothing
        Dim lngItr_i As Integer
        Dim blnNoLink As Boolean
        Dim blnAnchored As Boolean = False
        Dim lngListSetRecNr As Integer

        ' ************************************************************
        ' * Name       : OnValidateDeleteStatusList
        ' *
        ' * Purpose    : Checks Provider/Provider fields
        ' *
        ' * Inputs     : lngItemNr, lngRecordNr, objTier
        ' * Outputs    : True/False
        ' ************************************************************

        With objTier.CurrentProvider

            blnUpdateUIOnFieldChange = .UpdateUIOnFieldChange
            .UpdateUIOnFieldChange = False

            'Assign the deleting record in the status list
            lngStatusListSetID = .Items(XpaCore.dsdbm_items_main.DSDBM_STATUSLIST_SET).Fields("DSDBM_STATUSLIST_SET_ID").ValueLong(lngRecordNr)

            'Determine that this status list is not being assigned to any channels
            With .Items(XpaCore.dsdbm_items_main.DSDBM_NETWORK)

                For lngRecNr = 1 To .RecordCount

                    blnNoLink = (lngStatusListSetID <> .Fields("DSDBM_NETWORK_STATUSID_SET_ID").ValueLong(lngRecNr))

                    If Not blnNoLink Then

                        objTier.Messenger.MsgBox(Resources.ThisStatusListIsBeingUsedByOneOrMoreChannelsYouMustRemoveAllReferencesToThisStatusListBeforeItCanBeDe, _
                                                   MsgBoxStyle.Exclamation)

                        Exit For

                    End If

                Next

            End With

            'If the list is not in use and has members then
            If blnNoLink AndAlso .Items(XpaCore.dsdbm_items_main.DSDBM_STATUSID_MEMBER_SET).FindMatchesLong("DSDBM_STATUSID_MEMBER_SET_ID", lngStatusListSetID, larMemberRecNrs) Then

                ' Delete all of the relevant status list members
                For lngItr_i = UBound6(larMemberRecNrs, 1) To LBound6(larMemberRecNrs, 1) Step -1

                    .Items(XpaCore.dsdbm_items_main.DSDBM_STATUSID_MEMBER_SET).DeleteRecord(larMemberRecNrs(lngItr_i))

                Next

                'Navigate this record to a record that is not being deleted
                lngListSetRecNr = .Field("1107.DSDBM_CURRENT_STATUSLIST_SET_RECORD").ValueLong(1)

                If lngListSetRecNr = .Items(XpaCore.dsdbm_items_main.DSDBM_STATUSLIST_SET).RecordCount Then

                    lngListSetRecNr = lngListSetRecNr - 1

                Else

                    lngListSetRecNr = lngListSetRecNr + 1

                End If

                lngStatusListSetID = .Items(XpaCore.dsdbm_items_main.DSDBM_STATUSLIST_SET).Fields("DSDBM_STATUSLIST_SET_ID").ValueLong(lngListSetRecNr)

                'Clear the status list ID view
                GetVirtualStatusIDView(objTier, lngStatusListSetID)

                blnAnchored = True

            End If

            'Set the UpdateUIOnFieldChange property back to its original value
            .UpdateUIOnFieldChange = blnUpdateUIOnFieldChange

        End With

        Return blnAnchored

    End Function

    Public Function OnValidateDeleteStatusID(ByRef lngItemNr As Integer, ByVal lngRecordNr As Integer, ByRef objTier As Types.Itier) As Boolean

        Dim lngID As Integer
        Dim lngStatusListRecNr As Integer
        Dim lngItr As Integer
        Dim lngMaxAllowed As Integer
        Dim lngDefinedNumber As Integer
        Dim lngVirtualStatusListId As Integer
        Dim blnResult As Boolean = False

        ' ************************************************************
        ' * Name       : OnValidateDeleteStatusID
        ' *
        ' * Purpose    : Checks Provider/Provider fields
        ' *
        ' * Inputs     : lngItemNr, lngRecordNr, objTier
        ' * Outputs    : True/False
        ' ************************************************************

        With objTier.CurrentProvider

            ' The view always belongs to the list at the navigator's current record.
            lngStatusListRecNr = .Field("DSDBM_CURRENT_STATUSLIST_SET_RECORD").ValueLong(1)
            lngID = .Field("207.DSDBM_STATUSLIST_SET_ID").ValueLong(lngStatusListRecNr)
            lngVirtualStatusListId = .Field("1203.DSDBM_VIRTUAL_STATUS_ID").ValueLong(lngRecordNr)

            'Find the matching id string and delete the corresponding ID in the list
            For lngItr = 1 To .Items(XpaCore.dsdbm_items_main.DSDBM_STATUSID_MEMBER_SET).RecordCount

                ' Only the first member that matches both the list ID and the status ID is
                ' deleted.
                If lngID = .Field("208.DSDBM_STATUSID_MEMBER_SET_ID").ValueLong(lngItr) AndAlso lngVirtualStatusListId = .Field("208.DSDBM_STATUS_ID").ValueLong(lngItr) Then

                    .Items(XpaCore.dsdbm_items_main.DSDBM_STATUSID_MEMBER_SET).DeleteRecord(lngItr)

                    Exit For

                End If

            Next

            'The Status ID element count is set to the size of the Status ID View
            lngMaxAllowed = GetStatusListSize(objTier, lngID)

            ' If deleting will make the list size smaller than the sublist size
            ' then adjust the sublist size to be the new list size.
            lngDefinedNumber = .Items(XpaCore.dsdbm_items_main.DSDBM_STATUSLIST_SET).Fields("DSDBM_STATUSLIST_SET_SUBLIST_SIZE").ValueLong(lngStatusListRecNr)

            If lngDefinedNumber > lngMaxAllowed Then

                .Items(XpaCore.dsdbm_items_main.DSDBM_STATUSLIST_SET).Fields("DSDBM_STATUSLIST_SET_SUBLIST_SIZE").ValueLong(lngStatusListRecNr) = lngMaxAllowed

            End If

            blnResult = True

        End With

        Return blnResult

    End Function

    Public Function OnValidateForm(ByRef objTier As Types.Itier, Optional ByRef blnClosingForm As Boolean = True) As Boolean

        Dim objSort(1) As Types.IdbField
        Dim lngListSetRecNr As Integer
        Dim lngListSetID As Integer
        Dim blnResult As Boolean = True

        ' ************************************************************
        ' * Name       : OnValidateForm
        ' *
        ' * Purpose    : Orders the status ID list and repopulates the status ID view
        ' *              (DSDBM_VIRTUAL_STATUS_ID) for the current status list
        ' *
        ' * Inputs     : objTier, blnClosingForm
        ' * Outputs    : True/False
        ' ************************************************************

        With objTier.CurrentProvider

            'Order the status list member set by status list id
            objSort(0) = .Items(XpaCore.dsdbm_items_main.DSDBM_STATUSID_MEMBER_SET).Fields("DSDBM_STATUSID_MEMBER_SET_ID")
            objSort(1) = .Items(XpaCore.dsdbm_items_main.DSDBM_STATUSID_MEMBER_SET).Fields("DSDBM_STATUS_ID")
            .Items(XpaCore.dsdbm_items_main.DSDBM_STATUSID_MEMBER_SET).SortValuesByField(objSort, -1)

            'Get current status list record (from dsdbm_current_statuslist_set_record)
            lngListSetRecNr = .Field("1107.DSDBM_CURRENT_STATUSLIST_SET_RECORD").ValueLong(1)

            'Get the corresponding list set id
            lngListSetID = .Items(XpaCore.dsdbm_items_main.DSDBM_STATUSLIST_SET).Fields("DSDBM_STATUSLIST_SET_ID").ValueLong(lngListSetRecNr)

            'Repopulate the status list virtual view with the contents of the status ID list
            GetVirtualStatusIDView(objTier, lngListSetID)

        End With

        Return blnResult

    End Function

    Public Sub OnPrewriteProcessing(ByVal tier As Types.Itier)

        ' Order the status list set.
        tier.CurrentProvider.Items(ListItem).SortValuesByField({ListIdField})

        ' Set labels for status lists and status list members.
        SetListAndMemberLabels(tier)

    End Sub

    ''' <summary>
    ''' Builds the label order for one list. The first SUBLIST_SIZE members are taken in ascending
    ''' status ID order, and the rest follow sorted by label. Example: sublist size 2 and IDs 1, 3,
    ''' 5, 7 give 1 and 3 in ID order, then 5 and 7 by label.
    ''' </summary>
    Friend Overrides Function GetSortedMemberLabels(ByVal provider As Types.Iprovider, ByVal listId As Integer) As ComVectorLib1.VString

        Dim lngItr As Integer
        Dim lngStatusListSubListSize As Integer
        Dim larMemberLabels As ComVectorLib1.VString
        Dim larSortedMemberLabels As ComVectorLib1.VString
        Dim larMemberRecordNumbers As New ComVectorLib1.VLong
        Dim objListMembers As Types.IdbItem
        Dim objLists As Types.IdbItem

        ' Get the member records for the current status id list

        objListMembers = provider.Items(XpaCore.dsdbm_items_main.DSDBM_STATUSID_MEMBER_SET)

        larMemberRecordNumbers.Sorted = True

        ' The vector holds status IDs, not record numbers. AddListMember looks up each member
        ' record from its status ID and list ID.
        For lngItr = 1 To objListMembers.RecordCount

            If objListMembers.Fields("DSDBM_STATUSID_MEMBER_SET_ID").ValueLong(lngItr) = listId Then
                larMemberRecordNumbers.Add(objListMembers.Fields("DSDBM_STATUS_ID").ValueLong(lngItr))
            End If

        Next

        ' Get the size of the sub list for the current status id list

        objLists = provider.Items(XpaCore.dsdbm_items_main.DSDBM_STATUSLIST_SET)
        lngItr = objLists.FindRecNumOfId("DSDBM_STATUSLIST_SET_ID", listId, ComVectorLib1.CVOptBase.optBaseOne)
        lngStatusListSubListSize = objLists.Fields("DSDBM_STATUSLIST_SET_SUBLIST_SIZE").ValueLong(lngItr)

        larMemberLabels = New ComVectorLib1.VString
        larMemberLabels.OptionBase = ComVectorLib1.CVOptBase.optBaseOne

        ' Add the sub list members

        For lngItr = 0 To lngStatusListSubListSize - 1

            AddListMember(provider.Items(XpaCore.dsdbm_items_main.DSDBM_STATUSID_MEMBER_SET), larMemberLabels, larMemberRecordNumbers(lngItr), listId)

        Next

        larSortedMemberLabels = New ComVectorLib1.VString
        larSortedMemberLabels.Sorted = True

        ' Add other list members
        For lngItr = lngStatusListSubListSize To larMemberRecordNumbers.Count - 1
            AddListMember(provider.Items(XpaCore.dsdbm_items_main.DSDBM_STATUSID_MEMBER_SET), larSortedMemberLabels, larMemberRecordNumbers(lngItr), listId)
        Next

        For lngItr = 0 To larSortedMemberLabels.Count - 1
            larMemberLabels.Add(larSortedMemberLabels(lngItr))
        Next

        Return larMemberLabels

    End Function

    Private Sub AddListMember(ByVal objItem208 As Types.IdbItem, ByVal objVector As ComVectorLib1.VString, ByVal lngListMemberId As Integer, ByVal listId As Integer)

        Dim strVectorText As String = String.Empty
        Dim lngRecordNr As Integer

        lngRecordNr = objItem208.FindMatch({"DSDBM_STATUS_ID", "DSDBM_STATUSID_MEMBER_SET_ID"}, _
                                             New Object() {lngListMemberId, listId}, Types.MatchType.mtFirst)

        ' Each entry is the upper-cased label followed by the member record number, right-aligned
        ' in 10 characters. Equal labels therefore stay distinct, and sorting ignores case.
        ' Example: label "Busy" at record 12 gives "BUSY" followed by "        12".
        strVectorText = UCase(objItem208.Fields("DSDBM_STATUSID_VFIELD_LABEL").ValueString(lngRecordNr))
        strVectorText = strVectorText & Right(Space(10) & lngRecordNr, 10)
        objVector.Add(strVectorText)

    End Sub

    ''' <summary>
    ''' Writes the view back into the member set for the current list, then clears the view. An
    ''' empty view leaves the stored members untouched. If the current list ID is not found, the
    ''' view is still cleared without saving.
    ''' </summary>
    Private Function SetVirtualStatusListView(ByRef objTier As Types.Itier) As Boolean

        Dim blnUpdateUIOnFieldChange As Boolean = objTier.CurrentProvider.UpdateUIOnFieldChange
        Dim larMemberRecNrs() As Integer = Nothing
        Dim lngNewRecNr As Integer
        Dim lngItr_i As Integer
        Dim lngListRecNr As Integer
        Dim lngListSetID As Integer
        Dim blnIDUnique As Boolean = False
        Dim objSort(1) As Types.IdbField

        ' ************************************************************
        ' * Name       : SetVirtualStatusListView
        ' *
        ' * Purpose    : Clears the Status ID list and populates the Status ID list from the Status ID View
        ' *
        ' * Inputs     : objTier
        ' * Outputs    : True/False
        ' ************************************************************

        objTier.CurrentProvider.UpdateUIOnFieldChange = False

        With objTier.CurrentProvider

            'Get current status list record (from dsdbm_current_statuslist_set_record)
            lngListRecNr = .Field("1107.DSDBM_CURRENT_STATUSLIST_SET_RECORD").ValueLong(1)

            'Get the corresponding list set id
            lngListSetID = .Field("207.DSDBM_STATUSLIST_SET_ID").ValueLong(lngListRecNr)

            If .Items(XpaCore.dsdbm_items_main.DSDBM_VIRTUAL_STATUS_ID).RecordCount > 0 Then

                'Only rebuild the member records if the current status list exists
                If GetStatusListRecordByID(objTier.CurrentProvider, lngListSetID) <> -1 Then

                    'Clear the list of membership records for the current status id list
                    If .Items(XpaCore.dsdbm_items_main.DSDBM_STATUSID_MEMBER_SET).FindMatchesLong("DSDBM_STATUSID_MEMBER_SET_ID", lngListSetID, larMemberRecNrs) Then

                        ' Members are deleted from the highest record number down, so the record
                        ' numbers still to be deleted keep pointing at the same records.
                        For lngItr_i = UBound6(larMemberRecNrs, 1) To LBound6(larMemberRecNrs, 1) Step -1

                            lngNewRecNr = larMemberRecNrs(lngItr_i)

                            'Delete the status list member
                            .Items(XpaCore.dsdbm_items_main.DSDBM_STATUSID_MEMBER_SET).DeleteRecord(lngNewRecNr)

                        Next

                    End If

                    For lngItr_i = 1 To .Items(XpaCore.dsdbm_items_main.DSDBM_VIRTUAL_STATUS_ID).RecordCount

                        lngNewRecNr = .Items(XpaCore.dsdbm_items_main.DSDBM_STATUSID_MEMBER_SET).AddRecordWithoutDefaults()
                        .Field("208.DSDBM_STATUS_ID").ValueLong(lngNewRecNr) = .Field("1203.DSDBM_VIRTUAL_STATUS_ID").ValueLong(lngItr_i)
                        .Field("208.DSDBM_STATUSID_MEMBER_SET_ID").ValueLong(lngNewRecNr) = lngListSetID
                        .Field("208.DSDBM_STATUSID_VFIELD_LABEL").ValueString(lngNewRecNr) = .Field("1203.DSDBM_VIRTUAL_STATUSID_LABEL").ValueString(lngItr_i)

                    Next

                    'Order the status list member set.
                    objSort(0) = .Field("208.DSDBM_STATUSID_MEMBER_SET_ID")
                    objSort(1) = .Field("208.DSDBM_STATUS_ID")
                    .Items(XpaCore.dsdbm_items_main.DSDBM_STATUSID_MEMBER_SET).SortValuesByField(objSort, -1)

                End If

                .ClearItemValues(XpaCore.dsdbm_items_main.DSDBM_VIRTUAL_STATUS_ID, True)

            End If

        End With

        objTier.CurrentProvider.UpdateUIOnFieldChange = blnUpdateUIOnFieldChange
        objTier.Messenger.RefreshGridByUIID("DSDBM_VIRTUAL_STATUS_ID")

        Return True

    End Function

    ''' <summary>
    ''' The view is emptied first, so a list with no members gives an empty view. This always
    ''' returns True.
    ''' </summary>
    Private Function GetVirtualStatusIDView(ByRef objTier As Types.Itier, ByVal lngStatusListSetID As Integer) As Boolean

        Dim larMemberRecNrs() As Integer = Nothing
        Dim objItem1203 As Types.IdbItem
        Dim objItem208 As Types.IdbItem
        Dim lngItr As Integer
        Dim lngNewRecNr As Integer
        Dim lngRecNr As Integer
        Dim blnResult As Boolean = False
        Dim blnUpdateUIOnFieldChange As Boolean = objTier.CurrentProvider.UpdateUIOnFieldChange

        ' ************************************************************
        ' * Name       : GetVirtualStatusIDView
        ' *
        ' * Purpose    : Populates the Status ID View from the Status ID list
        ' *
        ' * Inputs     : objTier, lngStatusListSetID
        ' * Outputs    : True/False
        ' ************************************************************

        objTier.CurrentProvider.UpdateUIOnFieldChange = False

        With objTier.CurrentProvider

            'Read the contents of the status id list into the status id view
            objItem1203 = .Items(XpaCore.dsdbm_items_main.DSDBM_VIRTUAL_STATUS_ID)
            objItem208 = .Items(XpaCore.dsdbm_items_main.DSDBM_STATUSID_MEMBER_SET)

            'Clear the virtual list
            objItem1203.EmptyItem(True)

            'Locate the lngStatusListID in the membership list and populate.
            If objItem208.FindMatchesLong("DSDBM_STATUSID_MEMBER_SET_ID", lngStatusListSetID, larMemberRecNrs) Then

                For lngItr = 0 To larMemberRecNrs.Length - 1

                    lngRecNr = larMemberRecNrs(lngItr)

                    'Get a new record for the status list
                    lngNewRecNr = objItem1203.AddRecordWithoutDefaults
                    objItem1203.Fields("DSDBM_VIRTUAL_STATUS_ID").ValueLong(lngNewRecNr) = objItem208.Fields("DSDBM_STATUS_ID").ValueLong(lngRecNr)
                    objItem1203.Fields("DSDBM_VIRTUAL_STATUSID_LABEL").ValueString(lngNewRecNr) = objItem208.Fields("DSDBM_STATUSID_VFIELD_LABEL").ValueString(lngRecNr)

                Next

            End If

            ' UI updates are forced on only for the grid refresh, then put back to the caller's
            ' setting.
            .UpdateUIOnFieldChange = True
            objTier.Messenger.RefreshGridByUIID("DSDBM_VIRTUAL_STATUS_ID")
            .UpdateUIOnFieldChange = blnUpdateUIOnFieldChange

        End With

        Return True

    End Function

    Public Function OnChangeLoneWorkerStatusLabel(ByVal objTier As Types.Itier, ByVal value As String, ByVal recordNumber As Integer) As Boolean

        Dim lngID As Integer
        Dim larRecNrs() As Integer = Nothing
        Dim blnResult As Boolean = False

        With objTier.CurrentProvider

            ' Labels are unique only within one list, so the label is looked up in the network's
            ' own status list. If no label matches, the field is left unchanged and False is
            ' returned.
            If .Items(XpaCore.dsdbm_items_main.DSDBM_STATUSID_MEMBER_SET).FindMatches({"DSDBM_STATUSID_MEMBER_SET_ID", "DSDBM_STATUSID_VFIELD_LABEL"}, New Object() {.Field("DSDBM_NETWORK_STATUSID_SET_ID").ValueLong(recordNumber), value}, larRecNrs) Then

                lngID = .Field("208.DSDBM_STATUS_ID").ValueLong(larRecNrs(0))
                .Field("DSDBM_NETWORK_APCO_LONEWORKER_STATUS").ValueLong(recordNumber) = lngID
                blnResult = True

            End If

        End With

        Return blnResult

    End Function

    Public Function OnChangeStatusListLabel(ByVal objTier As Types.Itier, ByVal value As String, ByVal recordNumber As Integer) As Boolean

        Dim lngRecNr As Integer
        Dim blnResult As Boolean = False

        With objTier.CurrentProvider.Items(XpaCore.dsdbm_items_main.DSDBM_STATUSLIST_SET)

            'Find out whether the status list label is already used by another list
            For lngRecNr = 1 To .RecordCount

                If lngRecNr <> recordNumber Then

                    ' Labels that differ only in leading or trailing spaces count as the same.
                    ' Returns False on a clash.
                    If Trim(value) = Trim(.Fields("DSDBM_STATUS_LIST_VFIELD_LABEL").ValueString(lngRecNr)) Then

                        objTier.Messenger.MsgBox(Resources.ThisLabelAlreadyExistsForAStatusListChooseAnotherLabel, MsgBoxStyle.Exclamation)
                        Return blnResult

                    End If

                End If

            Next

        End With

        Return True

    End Function

    Public Function OnChangeStatusID(ByVal objTier As Types.Itier, ByVal lngNewID As Integer, ByVal recordNumber As Integer) As Boolean

        Dim objItem208 As Types.IdbItem
        Dim objItem207 As Types.IdbItem
        Dim objSort(1) As Types.IdbField
        Dim larRecNrs() As Integer = Nothing
        Dim lngItr As Integer
        Dim lngStatusSetId As Integer
        Dim lngRecNr As Integer
        Dim lngOldId As Integer
        Dim lngItr2 As Integer
        Dim blnNewIdExists As Boolean
        Dim blnDone As Boolean = False

        ' ************************************************************
        ' * Name       : OnChangeStatusID
        ' *
        ' * Purpose    : Adjusts the status ID membership list to contain the new Status ID value
        ' *
        ' * Inputs     : objTier, lngNewID, recordNumber
        ' * Outputs    : True/False
        ' ************************************************************

        lngOldId = objTier.CurrentProvider.Items(XpaCore.dsdbm_items_main.DSDBM_VIRTUAL_STATUS_ID).Fields("DSDBM_VIRTUAL_STATUS_ID").ValueLong(recordNumber)

        'Deal with a status ID change
        If lngNewID <> lngOldId Then

            With objTier.CurrentProvider

                objItem208 = .Items(XpaCore.dsdbm_items_main.DSDBM_STATUSID_MEMBER_SET)

                objItem207 = .Items(XpaCore.dsdbm_items_main.DSDBM_STATUSLIST_SET)

                ' This value is a list record number. lngItr2 holds the list ID, and later this
                ' variable is reused for network record numbers.
                lngStatusSetId = .Field("DSDBM_CURRENT_STATUSLIST_SET_RECORD").ValueLong(1)
                lngItr2 = objItem207.Fields("DSDBM_STATUSLIST_SET_ID").ValueLong(lngStatusSetId)

                blnNewIdExists = False

                ' Status IDs need to be unique only within the current list.
                For lngItr = 1 To objItem208.RecordCount

                    If lngItr2 = objItem208.Fields("DSDBM_STATUSID_MEMBER_SET_ID").ValueLong(lngItr) And lngNewID = objItem208.Fields("DSDBM_STATUS_ID").ValueLong(lngItr) Then

                        blnNewIdExists = True

                    End If

                Next

                'If new id exists show error message.
                If blnNewIdExists Then

                    objTier.Messenger.MsgBox(Resources.ThisIdAlreadyExistsForAStatusListMemberPleaseChooseAnotherId, MsgBoxStyle.Exclamation)

                Else

                    lngItr = GetStatusRecordByID(objTier.CurrentProvider, lngItr2, lngOldId)

                    'Change the ID
                    objItem208.Fields("DSDBM_STATUS_ID").ValueLong(lngItr) = lngNewID

                    'Order the status member set by status list id and status id, also resort in memory.
                    objSort(0) = .Field("208.DSDBM_STATUSID_MEMBER_SET_ID")
                    objSort(1) = .Field("208.DSDBM_STATUS_ID")
                    .Items(XpaCore.dsdbm_items_main.DSDBM_STATUSID_MEMBER_SET).SortValuesByField(objSort, -1)

                    'If the lone worker status field exists
                    If .DoesFieldExist("DSDBM_NETWORK_APCO_LONEWORKER_STATUS") Then

                        'Now we need to change all channel profiles using the status id
                        If .Items(XpaCore.dsdbm_items_main.DSDBM_NETWORK).FindMatchesLong("DSDBM_NETWORK_STATUSID_SET_ID", lngItr2, larRecNrs) Then

                            For lngRecNr = LBound6(larRecNrs, 1) To UBound6(larRecNrs, 1)

                                lngStatusSetId = larRecNrs(lngRecNr)

                                'If the old ID equals the lone worker status change it.
                                If .Field("DSDBM_NETWORK_APCO_LONEWORKER_STATUS").ValueLong(lngStatusSetId) = lngOldId Then

                                    .Field("DSDBM_NETWORK_APCO_LONEWORKER_STATUS").ValueLong(lngStatusSetId) = lngNewID

                                End If

                            Next

                        End If

                    End If

                    blnDone = True

                End If

            End With

        Else

            blnDone = True

        End If

        Return blnDone

    End Function

    Public Function OnChangeStatusIDLabel(ByVal objTier As Types.Itier, ByVal value As String, ByVal lngRecordNr As Integer) As Boolean

        Dim lngRecNr As Integer
        Dim larRecNrs() As Integer = Nothing
        Dim lngItr As Integer
        Dim lngMemberRecNr As Integer
        Dim lngStatusListSetId As Integer
        Dim lngListRecNr As Integer
        Dim lngStatusRecNr As Integer
        Dim strCurrentValue As String = String.Empty
        Dim blnResult As Boolean = False

        ' ************************************************************
        ' * Name       : OnChangeStatusIDLabel
        ' *
        ' * Inputs     : objTier, value, lngRecordNr
        ' * Outputs    : True/False
        ' ************************************************************

        With objTier.CurrentProvider

            'Determine whether the label already exists within this status list
            For lngRecNr = 1 To .Items(XpaCore.dsdbm_items_main.DSDBM_VIRTUAL_STATUS_ID).RecordCount

                If lngRecNr <> lngRecordNr Then

                    If Trim(value) = Trim(.Field("1203.DSDBM_VIRTUAL_STATUSID_LABEL").ValueString(lngRecNr)) Then

                        objTier.Messenger.MsgBox(Resources.ThisLabelAlreadyExistsWithinThisStatusListChooseAnotherLabel, MsgBoxStyle.Exclamation)

                        Return blnResult

                    End If

                End If

            Next

            'Get listID
            lngListRecNr = .Field("1107.DSDBM_CURRENT_STATUSLIST_SET_RECORD").ValueLong(1)
            lngStatusListSetId = .Field("207.DSDBM_STATUSLIST_SET_ID").ValueLong(lngListRecNr)

            'Get statusRecord
            lngStatusRecNr = .Field("1203.DSDBM_VIRTUAL_STATUS_ID").ValueLong(lngRecordNr)
            lngMemberRecNr = GetStatusRecordByID(objTier.CurrentProvider, lngStatusListSetId, lngStatusRecNr)

            'Remember the current label
            If lngMemberRecNr <> -1 Then
                strCurrentValue = .Field("208.DSDBM_STATUSID_VFIELD_LABEL").ValueString(lngMemberRecNr)
            End If

            'Change label
            .Field("208.DSDBM_STATUSID_VFIELD_LABEL").ValueString(lngMemberRecNr) = value

            If .DoesFieldExist("DSDBM_NETWORK_APCO_VIRTUAL_LONEWORKER_STATUSIDLABEL") Then

                'Determine whether this status is used as the lone worker status for channels
                If .Items(XpaCore.dsdbm_items_main.DSDBM_NETWORK).FindMatchesLong("DSDBM_NETWORK_STATUSID_SET_ID", lngStatusListSetId, larRecNrs) Then

                    For lngItr = LBound6(larRecNrs, 1) To UBound6(larRecNrs, 1)

                        lngRecNr = larRecNrs(lngItr)

                        If objTier.CurrentProvider.Field("DSDBM_NETWORK_APCO_VIRTUAL_LONEWORKER_STATUSIDLABEL").ValueString(lngRecNr) = strCurrentValue Then

                            objTier.CurrentProvider.Field("DSDBM_NETWORK_APCO_VIRTUAL_LONEWORKER_STATUSIDLABEL").ValueString(lngRecNr) = value

                        End If

                    Next

                End If

            End If

        End With

        Return True

    End Function

    ''' <summary>
    ''' The ID is generated across the view, so IDs are unique within the current list only. If no
    ''' ID is free, nothing is written and False is returned.
    ''' </summary>
    Private Function ProcessNewStatusID(ByRef Provider As Types.Iprovider, ByVal lngStatusListSetID As Integer, ByVal lngRecordNr As Integer, ByRef objTier As Types.Itier) As Boolean

        ' ************************************************************
        ' * Name       : ProcessNewStatusID
        ' *
        ' * Inputs     : Provider, lngStatusListSetID, lngRecordNr, objTier
        ' * Outputs    : True/False
        ' ************************************************************

        Dim objSort(1) As Types.IdbField
        Dim objItem1203 As Types.IdbItem
        Dim objItem208 As Types.IdbItem
        Dim lngItr As Integer
        Dim lngNewID As Integer
        Dim lngNewRecNr As Integer
        Dim blnRepeatLoop As Boolean
        Dim blnProcessOK As Boolean = False
        Dim lngLabelCount As Integer
        Dim strIDLabel As String = String.Empty
        Dim strLabel As String = String.Empty

        With Provider

            objItem1203 = .Items(XpaCore.dsdbm_items_main.DSDBM_VIRTUAL_STATUS_ID)
            objItem208 = .Items(XpaCore.dsdbm_items_main.DSDBM_STATUSID_MEMBER_SET)

            'Generate a status ID number
            lngNewID = GenerateID(objItem1203, "DSDBM_VIRTUAL_STATUS_ID")

            'Assign the status ID number to the field
            If lngNewID > -1 Then

                'Get a default status label
                strIDLabel = Resources.Status_Tk0_
                strLabel = objTier.Messenger.Translate(strIDLabel, {CStr(lngNewID)})

                lngLabelCount = 1

                'Is this label unique?  If not make it unique by adding a count number after it
                Do

                    blnRepeatLoop = False

                    ' The same rescan-on-clash rule as for list labels. Here the count goes after
                    ' the status ID.
                    For lngItr = 1 To .Items(XpaCore.dsdbm_items_main.DSDBM_VIRTUAL_STATUS_ID).RecordCount
                        If lngItr <> lngRecordNr Then
                            If strLabel = objItem1203.Fields("DSDBM_VIRTUAL_STATUSID_LABEL").ValueString(lngItr) Then

                                lngLabelCount = lngLabelCount + 1
                                strIDLabel = Resources.Status_Tk0__Tk1_
                                strLabel = objTier.Messenger.Translate(strIDLabel, {CStr(lngNewID), CStr(lngLabelCount)})

                                blnRepeatLoop = True
                                Exit For

                            End If
                        End If
                    Next

                Loop While blnRepeatLoop

                'Assign the virtual label
                objItem1203.Fields("DSDBM_VIRTUAL_STATUS_ID").ValueLong(lngRecordNr) = lngNewID
                objItem1203.Fields("DSDBM_VIRTUAL_STATUSID_LABEL").ValueString(lngRecordNr) = strLabel

                'Add member record for status id
                lngNewRecNr = objItem208.AddRecord()
                objItem208.Fields("DSDBM_STATUS_ID").ValueLong(lngNewRecNr) = lngNewID
                objItem208.Fields("DSDBM_STATUSID_MEMBER_SET_ID").ValueLong(lngNewRecNr) = lngStatusListSetID
                objItem208.Fields("DSDBM_STATUSID_VFIELD_LABEL").ValueString(lngNewRecNr) = strLabel
                ' A pointer of -1 makes GetChannelProfileLoneWorkerStatus return False for this
                ' status until a pointer is assigned.
                objItem208.Fields("DSDBM_STATUSID_LABEL_POINTER").ValueLong(lngNewRecNr) = -1

                'Order the status member set by status list id and status id
                objSort(0) = .Field("208.DSDBM_STATUSID_MEMBER_SET_ID")
                objSort(1) = .Field("208.DSDBM_STATUS_ID")
                .Items(XpaCore.dsdbm_items_main.DSDBM_STATUSID_MEMBER_SET).SortValuesByField(objSort, -1)

                blnProcessOK = True

            End If

        End With

        Return blnProcessOK

    End Function

    ''' <summary>
    ''' Returns the lowest unused ID above the lowest existing one, else highest + 1, else lowest -
    ''' 1, else -1 when the range from Min to Max is full. Example: IDs 1, 2, 4 give 3; IDs 1, 2, 3
    ''' with Max 3 and Min 0 give 0. Callers add the new record first, so the last record is the one
    ''' still waiting for its ID.
    ''' </summary>
    Private Function GenerateID(ByRef objItem As Types.IdbItem, ByVal strIDField As String) As Integer

        Dim lngTotal As Integer
        Dim lngItr As Integer
        Dim lngID As Integer
        Dim lngNext As Integer
        Dim lngHighestRecord As Integer
        Dim lngLowestRecord As Integer
        Dim lngPrevious As Integer
        Dim objField As Types.IdbField
        Dim larIDs As New ComVectorLib1.VLong

        ' ************************************************************
        ' * Name       : GenerateID
        ' *
        ' * Purpose    : Generates a new unique ID value
        ' *
        ' * Inputs     : objItem, strIDField
        ' * Outputs    : The new ID, or -1 if none is available
        ' ************************************************************

        larIDs.Sorted = True
        objField = objItem.Fields(strIDField)

        'Allocate memory within the vector
        lngTotal = objField.RecordCount - 1
        larIDs.Capacity = lngTotal

        'Populate the result into the ID's
        For lngItr = 1 To lngTotal
            larIDs.Add(objField.ValueLong(lngItr))
        Next

        'No new ID found yet
        lngNext = -1

        'Find unused ID in the gap
        For lngItr = 0 To larIDs.Count - 1

            'Pick up the next ID
            lngID = larIDs(lngItr)

            'If this is the first record assign the previous, highest and lowest to the first value returned
            If lngItr = 0 Then

                lngPrevious = lngID
                lngHighestRecord = lngID
                lngLowestRecord = lngID

            End If

            'If the difference to the previous ID is greater than one then we found a gap
            If lngID - lngPrevious > 1 Then

                lngNext = lngPrevious + 1
                Exit For

            ElseIf lngPrevious - lngID > 1 Then

                lngNext = lngID + 1
                Exit For

            Else

                'Alter the highest and lowest if found
                If lngID > lngHighestRecord Then

                    lngHighestRecord = lngID

                ElseIf lngID < lngLowestRecord Then

                    lngLowestRecord = lngID

                End If

            End If

            'Store the existing ID
            lngPrevious = lngID

        Next

        'No new ID so add to the top or bottom
        If lngNext = -1 Then

            ' Example: IDs 5, 6, 7 with Max 7 and Min 1 have no gap and no room above, so the
            ' result is 4.
            If lngHighestRecord < objField.Max Then

                lngNext = lngHighestRecord + 1

            ElseIf lngLowestRecord > objField.Min Then

                lngNext = lngLowestRecord - 1

            End If

        End If

        Return lngNext

    End Function

    ''' <summary>
    ''' Returns the first matching record number, or -1 when the ID is not found.
    ''' </summary>
    Private Function GetStatusListRecordByID(ByRef objProvider As Types.Iprovider, ByVal lngStatusListSetID As Integer) As Integer

        Dim lngRecNr As Integer
        Dim lngFoundRecNr As Integer = -1
        Dim objItem207 As Types.IdbItem

        With objProvider

            objItem207 = .Items(XpaCore.dsdbm_items_main.DSDBM_STATUSLIST_SET)

            For lngRecNr = 1 To objItem207.RecordCount

                If lngStatusListSetID = objItem207.Fields("DSDBM_STATUSLIST_SET_ID").ValueLong(lngRecNr) Then

                    lngFoundRecNr = lngRecNr
                    Exit For

                End If

            Next

        End With

        Return lngFoundRecNr

    End Function

    ''' <summary>
    ''' Returns the first record that matches both the list ID and the status ID, or -1.
    ''' </summary>
    Private Function GetStatusRecordByID(ByRef objProvider As Types.Iprovider, ByVal lngStatusListSetID As Integer, ByVal lngStatusID As Integer) As Integer

        Dim lngRecNr As Integer
        Dim lngFoundRecNr As Integer = -1
        Dim objItem208 As Types.IdbItem

        With objProvider

            objItem208 = .Items(XpaCore.dsdbm_items_main.DSDBM_STATUSID_MEMBER_SET)

            For lngRecNr = 1 To objItem208.RecordCount

                If (lngStatusListSetID = objItem208.Fields("DSDBM_STATUSID_MEMBER_SET_ID").ValueLong(lngRecNr)) And (lngStatusID = objItem208.Fields("DSDBM_STATUS_ID").ValueLong(lngRecNr)) Then

                    lngFoundRecNr = lngRecNr
                    Exit For

                End If

            Next

        End With

        Return lngFoundRecNr

    End Function

    Public Sub OnPostReadProcessing(ByVal objTier As Types.Itier)

        ' ************************************************************
        ' * Name       : OnPostReadProcessing
        ' *
        ' * Inputs     : objTier
        ' ************************************************************

        'Get labels for references on other lists.
        GetListAndMemberLabels(objTier.CurrentProvider)

        'Set the status list virtual view with the first status list
        GetVirtualStatusIDView(objTier, objTier.CurrentProvider.Field("207.DSDBM_STATUSLIST_SET_ID").ValueLong(1))

        SetInitialNavigatorPosition(objTier.CurrentProvider)

    End Sub

    Public Function ValidateStatusListSubListSizeValid(ByRef objTier As Types.Itier, ByVal lngSublistSize As Integer, ByVal lngRecordNr As Integer) As Boolean

        Dim lngID As Integer
        Dim lngMax As Integer
        Dim strInfo As String = String.Empty
        Dim blnValid As Boolean = True

        ' ************************************************************
        ' * Name       : ValidateStatusListSubListSizeValid
        ' *
        ' * Inputs     : objTier, lngSublistSize, lngRecordNr
        ' * Outputs    : True/False
        ' ************************************************************

        With objTier.CurrentProvider

            lngID = .Items(XpaCore.dsdbm_items_main.DSDBM_STATUSLIST_SET).Fields("DSDBM_STATUSLIST_SET_ID").ValueLong(lngRecordNr)
            lngMax = GetStatusListSize(objTier, lngID)

            'Validate whether the value is valid
            If lngSublistSize > lngMax Then

                strInfo = Resources.TheStatusListSublistSizeCanNotBeLargerThenTheNumberOfItemsInTheStatusList
                objTier.Messenger.MsgBox(strInfo, MsgBoxStyle.Exclamation)
                blnValid = False

            End If

        End With

        Return blnValid

    End Function

    ''' <summary>
    ''' Counts the member records carrying this list ID.
    ''' </summary>
    Public Function GetStatusListSize(ByRef objTier As Types.Itier, ByVal lngListId As Integer) As Integer

        ' ************************************************************
        ' * Name       : GetStatusListSize
        ' *
        ' * Inputs     : objTier, lngListId
        ' * Outputs    : Number of members in the status list
        ' ************************************************************

        Return objTier.CurrentProvider.Items(XpaCore.dsdbm_items_main.DSDBM_STATUSID_MEMBER_SET).CountMatchesLong("DSDBM_STATUSID_MEMBER_SET_ID", lngListId)

    End Function

    ''' <summary>
    ''' Deletes members whose status ID is above 239 (239 itself is kept). The sublist size is
    ''' clamped, and any list left empty gets one new member. The message is shown once, after all
    ''' lists are done.
    ''' </summary>
    Public Overridable Sub BackwardsCompatibilityRemoveInvalidStatusIds(ByVal destProvider As Types.Iprovider, ByVal messenger As Types.ITransMessage)

        Const VALID_MAX_ID_VALUE As Integer = 239

        ' Get required items from the destination provider.
        Dim objListItem As Types.IdbItem = destProvider.Items(XpaCore.dsdbm_items_main.DSDBM_STATUSLIST_SET)
        Dim objMemberItem As Types.IdbItem = destProvider.Items(XpaCore.dsdbm_items_main.DSDBM_STATUSID_MEMBER_SET)

        ' Initialise process variables.
        Dim blnInvalidIds As Boolean = False

        ' Remove the invalid member IDs from each list and update the list size if required.
        For Each curListRecordNr As Integer In objListItem.RecordNumbers

            ' Member record numbers are read for each list after the previous list's deletions, so
            ' they match the current positions.
            Dim curMemberRecordNumbers() As Integer = GetMemberRecordsForList(destProvider, curListRecordNr).ToArray()

            Dim invalidMemberRecordNumbers() As Integer = (From curMemberRecordNr As Integer In curMemberRecordNumbers _
                                                           Where objMemberItem.Fields(MemberIdField).ValueLong(curMemberRecordNr) > VALID_MAX_ID_VALUE).ToArray()

            If invalidMemberRecordNumbers.Any() Then

                blnInvalidIds = True
                objMemberItem.DeleteRecords(invalidMemberRecordNumbers)

            End If

            Dim lngExistingListSubListSize As Integer = objListItem.Fields("DSDBM_STATUSLIST_SET_SUBLIST_SIZE").ValueLong(curListRecordNr)

            ' Computed from the arrays captured before deletion. Example: 5 members with 2 above
            ' 239 and sublist size 4 give size 3 and sublist 3.
            Dim lngNewListSize As Integer = curMemberRecordNumbers.Count() - invalidMemberRecordNumbers.Count()

            If lngExistingListSubListSize > lngNewListSize Then

                objListItem.Fields("DSDBM_STATUSLIST_SET_SUBLIST_SIZE").ValueLong(curListRecordNr) = lngNewListSize

            End If

            If lngNewListSize = 0 Then

                ' The list is now empty; add a new status list member to it.
                Dim newListMemberRecNr As Integer = objMemberItem.AddRecord()
                objMemberItem.Fields(MemberListIdField).ValueLong(newListMemberRecNr) = objListItem.Fields(ListIdField).ValueLong(curListRecordNr)

            End If

        Next

        ' Inform the user if invalid status IDs are to be removed.
        If blnInvalidIds Then

            messenger.MsgBox(Resources.StatusIdsWithValueAbove239HaveBeenRemovedPleaseReview, MsgBoxStyle.Information)

        End If

    End Sub

End Class
