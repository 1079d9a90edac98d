Imports Types
Imports XpaCore
Imports System.Globalization
Imports TerminalSupportSoftwareResources.Properties
Imports ComVectorLib1
Imports T8200

''' <summary>
''' The overrides name the items and fields that the inherited list handling works on for site
''' lists, their members and the trunked networks that reference them.
''' </summary>
Class clsSiteLists
    Inherits ListBase

    Sub New()
        MyBase.New()
    End Sub

    Protected Overrides ReadOnly Property NavigatorField As String
        Get
            Return "DSDBM_APCO_CURRENT_SITELIST_SET_RECORD"
        End Get
    End Property

    Protected Overrides ReadOnly Property ListItem As dsdbm_items_main
        Get
            Return dsdbm_items_main.DSDBM_APCO_SITELIST_SET_ITEM
        End Get
    End Property

    Protected Overrides ReadOnly Property ListIdField As String
        Get
            Return "DSDBM_APCO_SITELIST_SET_ID"
        End Get
    End Property

    Protected Overrides ReadOnly Property ListLabelField As String
        Get
            Return "DSDBM_APCO_SITE_LIST_VFIELD_LABEL"
        End Get
    End Property

    Protected Overrides ReadOnly Property ListLabelPointerField As String
        Get
            Return "DSDBM_APCO_SITE_SET_LABEL_POINTER"
        End Get
    End Property

    Protected Overrides ReadOnly Property ListLabelType As dsdbm_alphaLabelType_t
        Get
            Return dsdbm_alphaLabelType_t.DSDBM_ALT_APCO_SITELIST_SET
        End Get
    End Property

    Protected Overrides ReadOnly Property MembersItem As dsdbm_items_main
        Get
            Return dsdbm_items_main.DSDBM_APCO_SITELIST_MEMBER_ITEM
        End Get
    End Property

    Protected Overrides ReadOnly Property MembersItemVirtual As dsdbm_items_main
        Get
            Return dsdbm_items_main.DSDBM_APCO_VIRTUAL_SITELIST_MEMBER_ITEM
        End Get
    End Property

    Protected Overrides ReadOnly Property MemberListIdField As String
        Get
            Return "DSDBM_APCO_SITE_LIST_ID"
        End Get
    End Property

    Protected Overrides ReadOnly Property MemberIdField As String
        Get
            Return "DSDBM_APCO_SITE_ID"
        End Get
    End Property

    Protected Overrides ReadOnly Property MemberLabelField As String
        Get
            Return "DSDBM_APCO_SITEID_VFIELD_LABEL"
        End Get
    End Property

    Protected Overrides ReadOnly Property MemberLabelPointerField As String
        Get
            Return "DSDBM_APCO_SITEID_LABEL_POINTER"
        End Get
    End Property

    Protected Overrides ReadOnly Property MemberLabelType As dsdbm_alphaLabelType_t
        Get
            Return dsdbm_alphaLabelType_t.DSDBM_ALT_APCO_SITEID
        End Get
    End Property

    Protected Overrides ReadOnly Property NetworkListIdField As String
        Get
            Return "DSDBM_APCO_TRUNKED_SITE_LIST_ID"
        End Get
    End Property

    'APCO
    Protected Overrides ReadOnly Property NetworkListPointerField As String
        Get
            Return "DSDBM_APCO_TRUNKED_SITE_LIST_ID_POINTER"
        End Get
    End Property

    Protected Overrides ReadOnly Property NetworkItem As dsdbm_items_main
        Get
            Return dsdbm_items_main.DSDBM_APCO_TRUNKED_NETWORK_ITEM
        End Get
    End Property


    ''' <summary>
    ''' Loads list record newRecord into the grid. Site edits are written straight into the member
    ''' records by the OnChange handlers, so the grid rows can be replaced without a write-back.
    ''' </summary>
    Public Function OnNavigateSiteLists(objTier As Itier, newRecord As Integer) As Boolean
        Dim lngSiteListsetID As Integer = objTier.CurrentProvider.Items(dsdbm_items_main.DSDBM_APCO_SITELIST_SET_ITEM).Fields("DSDBM_APCO_SITELIST_SET_ID").ValueLong(newRecord)

        OnNavigateSiteLists = False

        'need to calculate PageBack and PageForward values
        'Validate current grid sort pointer
        If Not Me.GetVirtualSiteIDView(objTier, lngSiteListsetID) Then
            'items could not be updated for some reason
            Exit Function
        Else
            'Now refresh the grids
            'Use UIID for grid refresh.  This makes form code more segmented
            objTier.Messenger.RefreshGridByUIID("DSDBM_APCO_VIRTUAL_SITE_ID")
        End If
        OnNavigateSiteLists = True
    End Function

    ''' <summary>
    '''   Called on Add button on parent grid
    ''' </summary>
    ''' <param name="objTier"></param>
    ''' <param name="Provider"></param>
    ''' <param name="GridID"></param>
    ''' <returns></returns>
    Public Function PostAddProcessingSiteList(objTier As Itier, Provider As Iprovider, ByVal GridID As String) As Boolean

        ' Fills in the list record the grid has just appended as the last record. It gets a fresh
        ' ID, a label unique among all lists, and one first site, so every new list starts with a
        ' member.
        Dim siteListRecord As Integer
        Dim blnOK As Boolean
        Dim blnContinue As Boolean = False
        Dim lngSiteListsetID As Integer
        Dim strSiteListLabel As String
        Dim strLabel As String = String.Empty
        Dim strListPrefix As Integer
        Dim lngCnt As Integer, lngFirstEmptySiteList As Integer
        Dim objVirtualSiteListItem As IdbItem
        Dim objSiteListItem As IdbItem
        Dim blnUpdateUIOnFieldChange As Boolean
        Dim blnChangeUpdateUIOnFieldChangeFlag As Boolean

        strSiteListLabel = String.Empty
        Try

            With Provider
                objVirtualSiteListItem = .Items(dsdbm_items_main.DSDBM_APCO_VIRTUAL_SITELIST_MEMBER_ITEM)
                objSiteListItem = .Items(dsdbm_items_main.DSDBM_APCO_SITELIST_SET_ITEM)

                'Capture the current value of UpdateUIOnFieldChange prior to setting it to FALSE.
                blnUpdateUIOnFieldChange = .UpdateUIOnFieldChange
                ' The flag marks that the old value was captured, so Finally only restores a value
                ' that was actually read.
                blnChangeUpdateUIOnFieldChangeFlag = True
                .UpdateUIOnFieldChange = False

                ' Writes the current list's grid rows back into its members and clears the virtual
                ' item, which is then reused for the new list's first site.
                Call Me.SetVirtualSiteListView(objTier)

                '=========SITE LIST TABLE=================
                lngFirstEmptySiteList = objSiteListItem.RecordCount
                'generate the new site list ID from global list item to ensure no other item is using this id already
                lngSiteListsetID = GenerateID(objSiteListItem, "DSDBM_APCO_SITELIST_SET_ID")
                ' The appended record is the last one, and GenerateID leaves it out of its scan.
                objSiteListItem.Fields("DSDBM_APCO_SITELIST_SET_ID").ValueLong(lngFirstEmptySiteList) = lngSiteListsetID
                'Site List Label cannot have prefix
                strSiteListLabel = Resources.SiteList_Tk0_
                strLabel = objTier.Messenger.Translate(strSiteListLabel, lngSiteListsetID)

                'Test to see if there exists a site list with same lable name because glaballistname has to be unique
                strListPrefix = 1

                ' The whole scan repeats after each rename, so a numbered label is also checked
                ' against every other list, while the new record itself is skipped. Example: if
                ' "X" and "X (2)" style labels exist, the counter climbs until no list matches.
                Do
                    blnOK = False

                    For lngCnt = 1 To objSiteListItem.RecordCount
                        If lngCnt <> lngFirstEmptySiteList Then
                            If strLabel = objSiteListItem.Fields("DSDBM_APCO_SITE_LIST_VFIELD_LABEL").ValueString(lngCnt) Then
                                strListPrefix = strListPrefix + 1
                                strSiteListLabel = Resources.SiteList_Tk0__Tk1_
                                strLabel = objTier.Messenger.Translate(strSiteListLabel, lngSiteListsetID, strListPrefix)
                                blnOK = True
                                Exit For
                            End If
                        End If
                    Next
                Loop While blnOK

                objSiteListItem.Fields("DSDBM_APCO_SITE_LIST_VFIELD_LABEL").ValueString(lngFirstEmptySiteList) = strLabel

                'assume we have a vaild row in the velue table to put the site ID record into.
                'NOTE: if the adds in the site table are limited then we should use the AddRecordWithoutDefaults in order to 
                'preserve the default values for the fields and point to these default values.
                siteListRecord = objVirtualSiteListItem.AddRecord

                'ignore base messaging since this value was automatically generated.	
                blnContinue = ProcessNewSiteID(Provider, lngSiteListsetID, siteListRecord, objTier)

            End With

            'Return the status of the AddRecord and repositioning of the relationshinp pointer into the Table
            PostAddProcessingSiteList = blnContinue
        Finally
            ' The old value is put back on CurrentProvider.
            If blnChangeUpdateUIOnFieldChangeFlag Then
                'Set the value of UpdateUIOnFieldChange back to its previous value.  This may or may not have changed during the processing of this Tier
                objTier.CurrentProvider.UpdateUIOnFieldChange = blnUpdateUIOnFieldChange
            End If
        End Try
    End Function



    ''' <summary>
    '''   AddPostProcessing on Site grid (Virtual)
    ''' </summary>
    ''' <param name="objTier"></param>
    ''' <param name="Provider"></param>
    ''' <param name="GridID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PostAddProcessingSiteID(objTier As Itier, Provider As Iprovider, ByVal GridID As String) As Boolean

        ' The grid has already appended a virtual row, so the last virtual record is filled in for
        ' the list recorded as current.
        Dim lngSiteListRecordNr As Integer
        Dim blnOK As Boolean = True
        Dim lngSiteListsetID As Integer
        Dim lngSiteListMemberRecordNum As Integer

        lngSiteListRecordNr = Provider.Field("DSDBM_APCO_CURRENT_SITELIST_SET_RECORD").ValueLong(1)
        lngSiteListsetID = Provider.Items(dsdbm_items_main.DSDBM_APCO_SITELIST_SET_ITEM).Fields("DSDBM_APCO_SITELIST_SET_ID").ValueLong(lngSiteListRecordNr)

        'assume we have a vaild row in the velue table to put the site ID record into.
        'NOTE: if the adds in the site table are limited then we should use the AddRecordWithoutDefaults in order to 
        'preserve the default values for the fields and point to these default values.
        lngSiteListMemberRecordNum = Provider.Items(dsdbm_items_main.DSDBM_APCO_VIRTUAL_SITELIST_MEMBER_ITEM).RecordCount
        ' The new member record is added at once, so the site limit checks already count it.
        blnOK = ProcessNewSiteID(Provider, lngSiteListsetID, lngSiteListMemberRecordNum, objTier)

        'Return the status of the AddRecord and repositioning of the relationshinp pointer into the Table
        PostAddProcessingSiteID = blnOK

    End Function

    ''' <summary>
    '''   Validate Add to Site Set List Grid.
    ''' </summary>
    ''' <param name="objTier"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function OnValidateAddSiteList(objTier As Itier) As Boolean
        ' A new list always gets one site from PostAddProcessingSiteList. It is therefore refused
        ' when the member item is full, even if there is room for another list. The member limit
        ' counts sites across all lists.
        Dim maxSiteLists As Integer
        Dim message As String = String.Empty

        OnValidateAddSiteList = False

        With objTier
            'Is there a slot empty in the current site set?
            If .CurrentProvider.Items(dsdbm_items_main.DSDBM_APCO_SITELIST_MEMBER_ITEM).RecordCount >= .CurrentProvider.Items(dsdbm_items_main.DSDBM_APCO_SITELIST_MEMBER_ITEM).MaxRecords Then
                message = Resources.YouCanNotHaveMoreThen_Tk0_SitesAccrosAllSiteLists
                Call objTier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation, .CurrentProvider.Items(dsdbm_items_main.DSDBM_APCO_SITELIST_MEMBER_ITEM).MaxRecords.ToString())
            Else
                'yes current site set has an opening.  Now see if we can add more site sets.
                maxSiteLists = .CurrentProvider.Items(dsdbm_items_main.DSDBM_APCO_SITELIST_SET_ITEM).MaxRecords()

                'No more site sets can be added.
                If .CurrentProvider.Items(dsdbm_items_main.DSDBM_APCO_SITELIST_SET_ITEM).Fields("DSDBM_APCO_SITELIST_SET_ID").RecordCount >= maxSiteLists Then
                    message = Resources.UnableToAddAnotherSiteListtheMaximumNumberOfSiteListsAllowedIs_Tk0_

                    'Message User there is no more room.
                    Call .Messenger.MsgBox(message, MsgBoxStyle.Exclamation, maxSiteLists.ToString())
                Else

                    'There is room in both site set and site table to add a new site set
                    'add site set
                    'NOTE: we are adding a record and there are currently no records in the table do DefaultValues get fired?
                    OnValidateAddSiteList = True
                End If
            End If
        End With
    End Function


    ''' <summary>
    '''   Validate ADD Button on Site Grid (Site Id Add Button)
    ''' </summary>
    ''' <param name="tier"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function OnValidateAddSiteID(tier As Itier) As Boolean
        ' The member limit counts sites across all lists, not per list.
        Dim intSiteListSetRecord As Integer
        Dim intSiteListSetID As Integer
        Dim message As String = String.Empty

        'find if site id is used by a ProtectedTrunkingId
        With tier.CurrentProvider
            'Precondition

            intSiteListSetRecord = .Field("DSDBM_APCO_CURRENT_SITELIST_SET_RECORD").ValueLong(1)
            intSiteListSetID = .Items(dsdbm_items_main.DSDBM_APCO_SITELIST_SET_ITEM).Fields("DSDBM_APCO_SITELIST_SET_ID").ValueLong(intSiteListSetRecord)

            'Is there a slot empty in the current site set?
            If .Items(dsdbm_items_main.DSDBM_APCO_SITELIST_MEMBER_ITEM).RecordCount >= .Items(dsdbm_items_main.DSDBM_APCO_SITELIST_MEMBER_ITEM).MaxRecords Then

                message = Resources.TheMaximumNumberOfSiteIdsAllowedInSiteListsIs_Tk0_
                Call tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation, .Items(dsdbm_items_main.DSDBM_APCO_SITELIST_MEMBER_ITEM).MaxRecords)
                Return False

            End If

            'Yes current site set has an opening.
            'do validation
            'a List may only be used by a Protected Trunk and a Modulation Profile.
            If Me.IsListUsedByProtectedTrunkNetwork(tier, intSiteListSetID) Then
                ' Sites cannot be added to a list used by a protected trunked network.
                message = Resources.ThisSiteListIsBeingUsedByAProtectedTrunkingNetworkyouNeedAValidTrunkingKeyToAddSiteIdInThisList
                tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation)
                Return False
            End If

        End With
        Return True

    End Function

    ''' <summary>
    '''   Validate Delete Button on the Site Set List Grid
    ''' </summary>
    ''' <param name="siteListRecordNumber"></param>
    ''' <param name="tier"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function OnValidateDeleteSiteList(siteListRecordNumber As Integer, tier As Itier) As Boolean

        ' Returning True lets the grid delete the list record. Before that, this method deletes
        ' the list's members, switches the grid to a neighbouring list, and moves to that
        ' neighbour any trunked networks that referenced the list without blocking the delete.
        Dim blnOldUpdateUIOnFieldChangeFlag As Boolean

        With tier.CurrentProvider
            Try
                Dim networkData As IdbItem
                Dim protectedTrunkNetworkData As IdbItem
                Dim siteListSetID As Integer

                blnOldUpdateUIOnFieldChangeFlag = .UpdateUIOnFieldChange
                .UpdateUIOnFieldChange = False

                networkData = .Items(dsdbm_items_main.DSDBM_APCO_NETWORK_ITEM)
                protectedTrunkNetworkData = .Items(dsdbm_items_main.DSDBM_APCO_TRUNKED_NETWORK_ITEM)

                Dim intNewRecordNr As Integer
                Dim networksWithSelectedList As IEnumerable(Of Integer)
                Dim remainingNetworksWithoutList As IEnumerable(Of Integer)

                Dim siteListData As IdbItem = .Items(dsdbm_items_main.DSDBM_APCO_SITELIST_SET_ITEM)

                siteListSetID = siteListData.Fields("DSDBM_APCO_SITELIST_SET_ID").ValueLong(siteListRecordNumber)


                'do validation

                networksWithSelectedList = protectedTrunkNetworkData.RecordNumbers.Where(Function(recordNumber) protectedTrunkNetworkData.Fields("DSDBM_APCO_TRUNKED_SITE_LIST_ID").ValueLong(recordNumber) = siteListSetID).ToArray()

                ' Record numbers from the trunked network item are used to read the modulation
                ' type from the network item. Only references from APCO-modulated networks block
                ' the delete. ToArray fixes both sets before any field is changed below.
                Dim remainingNetworksWithSelectedList As IEnumerable(Of Integer) = networksWithSelectedList.Where(Function(recordNumber) networkData.Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(recordNumber) = dsdbm_modulationType_t.DSDBM_MODULATION_APCO).ToArray()

                If (remainingNetworksWithSelectedList.Any()) Then
                    tier.Messenger.MsgBox(Resources.ThisSiteListIsBeingUsedByOneOrMoreNetworksYouMustRemoveAllReferencesToThisSiteListBeforeItCanBeDelete, MsgBoxStyle.Exclamation)
                    Return False
                End If


                'Delete List Members
                .Items(dsdbm_items_main.DSDBM_APCO_SITELIST_MEMBER_ITEM).EmptyItemByFilterLong("DSDBM_APCO_SITE_LIST_ID", siteListSetID, True)

                'now, it is actually safe to delete the list.
                intNewRecordNr = siteListRecordNumber

                ' The neighbour shown next is the previous record when the last record is being
                ' deleted, otherwise the next one. Example: deleting record 3 of 3 shows record 2,
                ' and deleting record 2 of 3 shows record 3.
                If intNewRecordNr = siteListData.RecordCount Then
                    intNewRecordNr = intNewRecordNr - 1
                Else
                    intNewRecordNr = intNewRecordNr + 1
                End If

                ' From here on, siteListSetID holds the neighbour's ID. It is used both to load
                ' the grid and to re-point the networks below.
                siteListSetID = siteListData.Fields("DSDBM_APCO_SITELIST_SET_ID").ValueLong(intNewRecordNr)

                GetVirtualSiteIDView(tier, siteListSetID)

                remainingNetworksWithoutList = networksWithSelectedList.Except(remainingNetworksWithSelectedList)

                ' These networks referenced the deleted list but are not APCO-modulated. They take
                ' the neighbour's ID so that none keeps the ID of a removed list.
                For Each recordNumber In remainingNetworksWithoutList
                    protectedTrunkNetworkData.Fields("DSDBM_APCO_TRUNKED_SITE_LIST_ID").ValueLong(recordNumber) = siteListSetID
                Next


                Return True

            Finally
                ' UI updates are restored on every exit, including the early return when a network
                ' blocks the delete.
                .UpdateUIOnFieldChange = blnOldUpdateUIOnFieldChangeFlag
            End Try
        End With
    End Function

    ''' <summary>
    '''   Validate Delete Button on the Site Grid
    ''' </summary>
    ''' <param name="lngItemNr"></param>
    ''' <param name="lngRecordNr"></param>
    ''' <param name="objTier"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function OnValidateDeleteSiteID(lngItemNr As Integer, lngRecordNr As Integer, objTier As Itier) As Boolean

        ' Returning True lets the grid delete its row, and the matching member records are deleted
        ' here. Nothing is deleted when the list is used by a protected trunked network.
        Dim strMessage As String = String.Empty
        Dim blnOK As Boolean
        Dim intSiteListNr As Integer
        Dim intSiteListSetId As Integer
        Dim intSiteID As Integer
        Dim intRFSSID As Integer
        Dim siteListNrs() As Integer
        Dim siteListMemberRecordNum As Integer

        With objTier.CurrentProvider
            intSiteListNr = .Field("DSDBM_APCO_CURRENT_SITELIST_SET_RECORD").ValueLong(1)
            intSiteListSetId = .Field("213.DSDBM_APCO_SITELIST_SET_ID").ValueLong(intSiteListNr)
            intSiteID = .Field("1313.DSDBM_APCO_VIRTUAL_SITE_ID").ValueLong(lngRecordNr)
            ' Integer.Parse with HexNumber throws on empty or non-hex text.
            intRFSSID = Integer.Parse(.Field("1313.DSDBM_APCO_VIRTUAL_RFSS_ID_HEX").ValueString(lngRecordNr), NumberStyles.HexNumber)
            'if used by a Protected Trunking network then cannot delete
            blnOK = Not Me.IsListUsedByProtectedTrunkNetwork(objTier, intSiteListSetId)
            If blnOK = False Then
                strMessage = Resources.ThisSiteListIsBeingUsedByAProtectedTrunkingNetworkyouNeedAValidTrunkingKeyToDeleteSiteIdInThisList
                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
            Else
                ' Every member matching the list, site and RFSS ID is deleted, so repeated records
                ' with the same key go together.
                If .Items(dsdbm_items_main.DSDBM_APCO_SITELIST_MEMBER_ITEM).FindMatches(New String() {"DSDBM_APCO_SITE_LIST_ID", "DSDBM_APCO_SITE_ID", "DSDBM_APCO_RFSS_ID"}, New Object() {intSiteListSetId, intSiteID, intRFSSID}, siteListNrs) Then
                    For siteListMemberRecordNum = siteListNrs.Length - 1 To 0 Step -1
                        .Items(dsdbm_items_main.DSDBM_APCO_SITELIST_MEMBER_ITEM).DeleteRecord(siteListNrs(siteListMemberRecordNum))
                    Next
                End If
            End If
        End With
        Return blnOK
    End Function



    ''' <summary>
    '''   Validate Form before Write.
    ''' </summary>
    ''' <param name="objTier"></param>
    ''' <param name="blnClosingForm"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function OnValidateForm(objTier As Itier, Optional blnClosingForm As Boolean = True) As Boolean

        ' Sorts the members and reloads the grid from the member item. Always returns True.
        Dim arrFields(1) As IdbField
        Dim blnOK As Boolean = True
        Dim intCurrentSiteListSetRecord As Integer

        With objTier.CurrentProvider
            'Handle DorteTia
            arrFields(0) = .Items(dsdbm_items_main.DSDBM_APCO_SITELIST_MEMBER_ITEM).Fields("DSDBM_APCO_SITE_LIST_ID")
            arrFields(1) = .Items(dsdbm_items_main.DSDBM_APCO_SITELIST_MEMBER_ITEM).Fields("DSDBM_APCO_SITE_ID")
            .Items(dsdbm_items_main.DSDBM_APCO_SITELIST_MEMBER_ITEM).SortValuesByField(arrFields, -1)
            'Handle DorteTia
            intCurrentSiteListSetRecord = .Field("1107.DSDBM_APCO_CURRENT_SITELIST_SET_RECORD").ValueLong(1)
            ' Rebuilds the grid rows from the sorted members of the current list.
            Call Me.GetVirtualSiteIDView(objTier, .Items(dsdbm_items_main.DSDBM_APCO_SITELIST_SET_ITEM).Fields("DSDBM_APCO_SITELIST_SET_ID").ValueLong(intCurrentSiteListSetRecord))

        End With
        'return OK
        OnValidateForm = blnOK
    End Function

    'APCO CUSTOMER BUILD COMPLETED
    Public Sub OnPrewriteProcessing(tier As Itier)
        ' Lists are sorted by ID and members by list, site and RFSS ID before
        ' SetListAndMemberLabels runs, so labels are set in stored order.
        Dim idxFields() As String
        Dim objItem As IdbItem

        objItem = tier.CurrentProvider.Items(Me.ListItem)
        ReDim idxFields(0)
        idxFields(0) = Me.ListIdField
        objItem.SortValuesByField(idxFields)

        objItem = tier.CurrentProvider.Items(Me.MembersItem)
        ReDim idxFields(2)
        idxFields(0) = Me.MemberListIdField
        idxFields(1) = Me.MemberIdField
        idxFields(2) = "DSDBM_APCO_RFSS_ID"
        objItem.SortValuesByField(idxFields)

        'Now get the ordered list of labels and members
        Call Me.SetListAndMemberLabels(tier)

    End Sub

    ''' <summary>
    ''' Writes the grid rows of the list recorded as current back into the member item. The list's
    ''' member records are deleted and rebuilt from the virtual rows, and then the virtual rows are
    ''' cleared. When the virtual item is empty or the current list ID is not found, the list's
    ''' members are left as they were.
    ''' </summary>
    Private Function SetVirtualSiteListView(objTier As Itier) As Boolean

        Dim blnUpdateUIOnFieldChange As Boolean
        Dim idxFields(2) As IdbField
        Dim lngCnt As Integer
        Dim lngIdx As Integer
        Dim siteListNrs() As Integer
        Dim lngSiteListSetID As Integer
        Dim lngCurrentSiteListSetRecord As Integer
        Dim lngSiteListMemberRecordNum As Integer

        'capture current value of UpdateUIOnFieldChange and force it to false for this processing
        blnUpdateUIOnFieldChange = objTier.CurrentProvider.UpdateUIOnFieldChange()
        Try
            objTier.CurrentProvider.UpdateUIOnFieldChange = False

            With objTier.CurrentProvider

                ' Capture the current record of our Site Set List item
                lngCurrentSiteListSetRecord = .Field("1107.DSDBM_APCO_CURRENT_SITELIST_SET_RECORD").ValueLong(1)

                'Obtain the Site Set List ID that is currently being viewed
                lngSiteListSetID = .Field("213.DSDBM_APCO_SITELIST_SET_ID").ValueLong(lngCurrentSiteListSetRecord)

                'Determine if site list has been occupied with data.
                If .Items(dsdbm_items_main.DSDBM_APCO_VIRTUAL_SITELIST_MEMBER_ITEM).RecordCount > 0 Then

                    'Make sure user actually selected a list.	
                    If Me.GetSiteListRecordByID(objTier.CurrentProvider, lngSiteListSetID) <> -1 Then

                        'delete all current Site List Members from the Sites List Members 
                        If .Items(dsdbm_items_main.DSDBM_APCO_SITELIST_MEMBER_ITEM).FindMatchesLong("DSDBM_APCO_SITE_LIST_ID", lngSiteListSetID, siteListNrs) Then

                            ' Deleting from the last match back keeps the lower record numbers
                            ' still in siteListNrs pointing at the same records if a deletion
                            ' shifts the records after it.
                            For lngCnt = siteListNrs.Length - 1 To 0 Step -1
                                Call .Items(dsdbm_items_main.DSDBM_APCO_SITELIST_MEMBER_ITEM).DeleteRecord(siteListNrs(lngCnt))
                            Next lngCnt
                        End If

                        'Now set the site list view according to the virtual Site ID data.
                        For lngSiteListMemberRecordNum = 1 To .Items(dsdbm_items_main.DSDBM_APCO_VIRTUAL_SITELIST_MEMBER_ITEM).RecordCount
                            ' No defaults are needed because every member field is set from the
                            ' virtual row below.
                            lngIdx = .Items(dsdbm_items_main.DSDBM_APCO_SITELIST_MEMBER_ITEM).AddRecordWithoutDefaults()
                            .Field("214.DSDBM_APCO_SITE_ID").ValueLong(lngIdx) = .Field("1313.DSDBM_APCO_VIRTUAL_SITE_ID").ValueLong(lngSiteListMemberRecordNum)
                            .Field("214.DSDBM_APCO_SITE_LIST_ID").ValueLong(lngIdx) = lngSiteListSetID
                            .Field("214.DSDBM_APCO_SITEID_VFIELD_LABEL").ValueString(lngIdx) = .Field("1313.DSDBM_APCO_VIRTUAL_SITEID_LABEL").ValueString(lngSiteListMemberRecordNum)
                            .Field("214.DSDBM_APCO_SITE_PREFERENCES").ValueLong(lngIdx) = .Field("1313.DSDBM_APCO_VIRTUAL_SITE_PREFERENCES").ValueLong(lngSiteListMemberRecordNum)
                            ' The grid holds the RFSS ID as hex text, and it is stored as a
                            ' number. Example: "1A" becomes 26.
                            .Field("214.DSDBM_APCO_RFSS_ID").ValueLong(lngIdx) = Integer.Parse(.Field("1313.DSDBM_APCO_VIRTUAL_RFSS_ID_HEX").ValueString(lngSiteListMemberRecordNum), NumberStyles.HexNumber)
                        Next lngSiteListMemberRecordNum

                        'Sort the data in order after Site List members were added.
                        idxFields(0) = .Field("214.DSDBM_APCO_SITE_LIST_ID")
                        ' Sorting by list ID, site ID and RFSS ID keeps each list's members
                        ' together in ID order.
                        idxFields(1) = .Field("214.DSDBM_APCO_SITE_ID")
                        idxFields(2) = .Field("214.DSDBM_APCO_RFSS_ID")


                        With .Items(dsdbm_items_main.DSDBM_APCO_SITELIST_MEMBER_ITEM)
                            Call .SortValuesByField(idxFields, -1)
                        End With
                    End If
                    'clear the virtual items
                    Call .ClearItemValues(dsdbm_items_main.DSDBM_APCO_VIRTUAL_SITELIST_MEMBER_ITEM, True)
                End If
            End With
            'refresh the virtual table grid now
            objTier.Messenger.RefreshGridByUIID("DSDBM_APCO_VIRTUAL_SITE_ID")

            'OK
            SetVirtualSiteListView = True

        Finally
            'Set the value of UpdateUIOnFieldChange back to its previous value.  This may or may not have changed during the processing of this Tier
            objTier.CurrentProvider.UpdateUIOnFieldChange = blnUpdateUIOnFieldChange
        End Try
    End Function

    ''' <summary>
    ''' Loads the members of one list into the virtual item shown by the grid. The virtual item is
    ''' emptied first, so a list with no members gives an empty grid. An exception passes out only
    ''' after the UI flag has been restored.
    ''' </summary>
    Private Function GetVirtualSiteIDView(tier As Itier, siteListSetId As Integer) As Boolean
        Dim blnUpdateUIOnFieldChange As Boolean
        Dim siteListNrs() As Integer
        Dim newVirtualSiteIdRecNumber As Integer

        blnUpdateUIOnFieldChange = tier.CurrentProvider.UpdateUIOnFieldChange
        GetVirtualSiteIDView = False
        Try

            tier.CurrentProvider.UpdateUIOnFieldChange = False

            With tier.CurrentProvider
                Call .ClearItemValues(dsdbm_items_main.DSDBM_APCO_VIRTUAL_SITELIST_MEMBER_ITEM, True)

                'Copy From Site Lists to Virtual Site table
                If .Items(dsdbm_items_main.DSDBM_APCO_SITELIST_MEMBER_ITEM).FindMatchesLong("DSDBM_APCO_SITE_LIST_ID", siteListSetId, siteListNrs) Then

                    For Each siteListRecordNum As Integer In siteListNrs

                        newVirtualSiteIdRecNumber = .Items(dsdbm_items_main.DSDBM_APCO_VIRTUAL_SITELIST_MEMBER_ITEM).AddRecordWithoutDefaults()
                        .Field("1313.DSDBM_APCO_VIRTUAL_SITE_ID").ValueLong(newVirtualSiteIdRecNumber) = .Field("214.DSDBM_APCO_SITE_ID").ValueLong(siteListRecordNum)
                        ' Site IDs are shown as three hex digits: zeros are put in front and Right
                        ' keeps the last three characters. Example: 26 becomes "01A".
                        .Field("1313.DSDBM_APCO_VIRTUAL_SITE_ID_HEX").ValueString(newVirtualSiteIdRecNumber) = Right(String.Concat("000", ConvertNumericToHex(.Field("214.DSDBM_APCO_SITE_ID").ValueLong(siteListRecordNum), True)), 3)
                        .Field("1313.DSDBM_APCO_VIRTUAL_SITEID_LABEL").ValueString(newVirtualSiteIdRecNumber) = .Field("214.DSDBM_APCO_SITEID_VFIELD_LABEL").ValueString(siteListRecordNum)
                        ' The RFSS hex text is not padded here.
                        .Field("1313.DSDBM_APCO_VIRTUAL_RFSS_ID_HEX").ValueString(newVirtualSiteIdRecNumber) = ConvertNumericToHex(.Field("214.DSDBM_APCO_RFSS_ID").ValueLong(siteListRecordNum), True)
                        .Field("1313.DSDBM_APCO_VIRTUAL_SITE_PREFERENCES").ValueLong(newVirtualSiteIdRecNumber) = .Field("214.DSDBM_APCO_SITE_PREFERENCES").ValueLong(siteListRecordNum)
                    Next
                End If
            End With
            ' UI updates are switched on for the grid refresh, and the caller's setting is put
            ' back in Finally.
            tier.CurrentProvider.UpdateUIOnFieldChange = True
            'Then refresh Site list grid for the current Site Set List after adding site members.
            tier.Messenger.RefreshGridByUIID("DSDBM_APCO_VIRTUAL_SITE_ID")

            GetVirtualSiteIDView = True
        Finally
            tier.CurrentProvider.UpdateUIOnFieldChange = blnUpdateUIOnFieldChange
        End Try
    End Function

    ''' <summary>
    '''   Called whenever a user changes a site list label in the Site list grid
    ''' </summary>
    ''' <param name="tier"></param>
    ''' <param name="varValue"></param>
    ''' <param name="recordNr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function OnChangeSiteListLabel(tier As Itier, varValue As String, recordNr As Integer) As Boolean
        ' Labels are compared after trimming spaces, so "A " clashes with "A", and the edited
        ' record is skipped. Returns False on a clash.
        Dim lngItemCnt As Integer
        Dim objSiteListItem As IdbItem

        'Validate that label is unique for the site list
        objSiteListItem = tier.CurrentProvider.Items(dsdbm_items_main.DSDBM_APCO_SITELIST_SET_ITEM)

        'Ensure that the label hasn't been used before.        
        For lngItemCnt = 1 To objSiteListItem.RecordCount
            If lngItemCnt <> recordNr Then
                If Trim(varValue) = Trim(objSiteListItem.Fields("DSDBM_APCO_SITE_LIST_VFIELD_LABEL").ValueString(lngItemCnt)) Then
                    'The label already exists in the list
                    Call tier.Messenger.MsgBox(Resources.ThisLabelAlreadyExistsForASiteListChooseAnotherLabel, MsgBoxStyle.Exclamation)
                    Exit Function
                End If
            End If
        Next lngItemCnt
        Return True
    End Function


    ''' <summary>
    '''   on change Site ID for Site Grid in Site Name List
    ''' </summary>
    ''' <param name="tier"></param>
    ''' <param name="strUIID"></param>
    ''' <param name="varValue"></param>
    ''' <param name="recordNr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function OnChangeSiteID(tier As Itier, strUIID As String, ByRef varValue As Object, recordNr As Integer) As Boolean

        ' Handles edits of either the hex or the decimal site ID column. The new ID must not
        ' repeat another member's list ID, site ID and RFSS ID. The matching member record is
        ' updated and the other column of the grid row is kept in step.
        Dim varTempValue As Integer
        Dim currentVirtualSiteIdNumericValue As Integer
        Dim varRFSSID As Integer
        Dim intSiteSetRecord As Integer
        Dim intSiteSetID As Integer
        Dim lngMemberItemNum As Integer
        Dim tempValue As String
        Dim tempValue2 As String

        Dim virtualSiteIdDataItem As IdbItem
        Dim siteListOwnerItem As IdbItem
        Dim siteListMemberDataItem As IdbItem

        'Inialise Return value in case code bails out
        OnChangeSiteID = False

        'get the max limit for the sites
        Dim maxSiteId As Integer = tier.CurrentProvider.Items(dsdbm_items_main.DSDBM_APCO_VIRTUAL_SITELIST_MEMBER_ITEM).Fields("DSDBM_APCO_VIRTUAL_SITE_ID").Max()

        'make sure Site ID is valid
        If strUIID = "DSDBM_APCO_VIRTUAL_SITE_ID_HEX" Then

            ' The upper limit is the Max of the virtual site ID field, and only the hex column is
            ' checked against it.
            varTempValue = ConvertHexToNumericInteger(CStr(varValue))
            'new site is valid
            'get new site id

            If varTempValue > maxSiteId Then

                tempValue = ConvertNumericToHex(tier.CurrentProvider.Items(dsdbm_items_main.DSDBM_APCO_VIRTUAL_SITELIST_MEMBER_ITEM).Fields("DSDBM_APCO_VIRTUAL_SITE_ID").Min, True)
                tempValue2 = ConvertNumericToHex(maxSiteId, True)

                Call tier.Messenger.MsgBox(Resources.SiteIdHexExceedsMaxValue, MsgBoxStyle.Exclamation, Right(String.Concat("000", tempValue), 3), tempValue2.Substring(1, 3))
                Exit Function
            End If


            'now that hex value has been turned into an integer current value still needs to be hex
            currentVirtualSiteIdNumericValue = ConvertHexToNumericInteger(tier.CurrentProvider.Items(dsdbm_items_main.DSDBM_APCO_VIRTUAL_SITELIST_MEMBER_ITEM).Fields("DSDBM_APCO_VIRTUAL_SITE_ID_HEX").ValueString(recordNr))

        ElseIf (strUIID = "DSDBM_APCO_VIRTUAL_SITE_ID") Then

            'new site is valid  
            'get new site id
            varTempValue = CType(varValue, Integer)
            currentVirtualSiteIdNumericValue = tier.CurrentProvider.Items(dsdbm_items_main.DSDBM_APCO_VIRTUAL_SITELIST_MEMBER_ITEM).Fields("DSDBM_APCO_VIRTUAL_SITE_ID").ValueLong(recordNr)
        End If

        ' This edit leaves the row's RFSS ID unchanged, and it is part of the key used below.
        varRFSSID = ConvertHexToNumericInteger(tier.CurrentProvider.Items(dsdbm_items_main.DSDBM_APCO_VIRTUAL_SITELIST_MEMBER_ITEM).Fields("DSDBM_APCO_VIRTUAL_RFSS_ID_HEX").ValueString(recordNr))

        'if no change from the current value then good.
        If varTempValue = currentVirtualSiteIdNumericValue Then

            'validate that a value has indeed changed thus a new record cannot already exist.
            OnChangeSiteID = True
        Else
            'there has been a Site ID change, thus we must validate that the new ID does not
            'parent key by Site List Name and RFSS ID and child Site ID

            With tier.CurrentProvider
                virtualSiteIdDataItem = .Items(dsdbm_items_main.DSDBM_APCO_VIRTUAL_SITELIST_MEMBER_ITEM)
                siteListMemberDataItem = .Items(dsdbm_items_main.DSDBM_APCO_SITELIST_MEMBER_ITEM)
                siteListOwnerItem = .Items(dsdbm_items_main.DSDBM_APCO_SITELIST_SET_ITEM)

                ' The key is checked within the list recorded as current only.
                intSiteSetRecord = .Field("DSDBM_APCO_CURRENT_SITELIST_SET_RECORD").ValueLong(1)
                intSiteSetID = siteListOwnerItem.Fields("DSDBM_APCO_SITELIST_SET_ID").ValueLong(intSiteSetRecord)

                'Performed the consistency check
                ' Now that we know the Virtual Site ID  and RFSS ID is different we need to see if we 
                ' aleady have that is allowed (uniqueness contraint) in our list for 
                ' site ID has the changed site id
                If siteListMemberDataItem.FindMatch(New String() {"DSDBM_APCO_SITE_LIST_ID", "DSDBM_APCO_SITE_ID", "DSDBM_APCO_RFSS_ID"}, New Object() {intSiteSetID, varTempValue, varRFSSID}, MatchType.mtFirst) > 0 Then
                    'Site id already exist 
                    Call tier.Messenger.MsgBox(Resources.ThisCombinationOfSiteIdAndRfssIdAlreadyExistsForASiteListMemberPleaseChooseAnotherId, vbExclamation)
                    Exit Function
                End If

                'Now we have to check the child record or we could check "DSDBM_APCO_SITE_ID_VFIELD_LABEL". Either one is ok.
                'No actual change is stored to the server but the current record nr is recorded for valid data update later in 
                'OR field  
                lngMemberItemNum = GetSiteRecordByID(tier.CurrentProvider, intSiteSetID, currentVirtualSiteIdNumericValue, varRFSSID)
                siteListMemberDataItem.Fields("DSDBM_APCO_SITE_ID").ValueLong(lngMemberItemNum) = varTempValue

                'Done consistency check and set the record nr for the item in both Virtual Site List Member and Site List Member
                ' Force the UI to udate    

                If strUIID = "DSDBM_APCO_VIRTUAL_SITE_ID_HEX" Then

                    ' varValue is ByRef, so the typed hex goes back padded to three digits.
                    ' Example: "A" becomes "00A".
                    varValue = Right(String.Concat("000", CStr(varValue)), 3)
                    virtualSiteIdDataItem.Fields("DSDBM_APCO_VIRTUAL_SITE_ID").ValueLong(recordNr) = varTempValue

                ElseIf strUIID = "DSDBM_APCO_VIRTUAL_SITE_ID" Then

                    virtualSiteIdDataItem.Fields("DSDBM_APCO_VIRTUAL_SITE_ID_Hex").ValueString(recordNr) = Right(String.Concat("000", ConvertNumericToHex(CStr(varValue), True)), 3)

                End If


                'update OK
                OnChangeSiteID = True

            End With
        End If


    End Function

    ''' <summary>
    ''' Labels must be unique only among the sites of the viewed list, so the same label may appear
    ''' in other lists. The new label is written into the member record found by list, site and RFSS
    ''' ID. Returns False on a clash.
    ''' </summary>
    Public Function OnChangeSiteIDLabel(objTier As Itier, varValue As String, lngRecordNr As Integer) As Boolean

        Dim lngItemCnt As Integer
        Dim intSiteSetRecord As Integer
        Dim intSiteSetID As Integer
        Dim varSiteID As Integer
        Dim intRFSSID As Integer
        Dim lngMemberItemNum As Integer

        With objTier.CurrentProvider
            'Validate that label is unique for the sites in this list
            'Ensure that the label hasn't been used for another site in this list.
            For lngItemCnt = 1 To .Items(dsdbm_items_main.DSDBM_APCO_VIRTUAL_SITELIST_MEMBER_ITEM).RecordCount
                If lngItemCnt <> lngRecordNr Then
                    If Trim(varValue) = Trim(.Field("1313.DSDBM_APCO_VIRTUAL_SITEID_LABEL").ValueString(lngItemCnt)) Then
                        'The label already exists in the list
                        Call objTier.Messenger.MsgBox(Resources.ThisLabelAlreadyExistsWithinThisSiteListChooseAnotherLabel, MsgBoxStyle.Exclamation)
                        Exit Function
                    End If
                End If
            Next lngItemCnt

            intSiteSetRecord = .Field("1107.DSDBM_APCO_CURRENT_SITELIST_SET_RECORD").ValueLong(1)
            intSiteSetID = .Field("213.DSDBM_APCO_SITELIST_SET_ID").ValueLong(intSiteSetRecord)
            varSiteID = .Field("1313.DSDBM_APCO_VIRTUAL_SITE_ID").ValueLong(lngRecordNr)
            intRFSSID = Integer.Parse(.Field("1313.DSDBM_APCO_VIRTUAL_RFSS_ID_HEX").ValueString(lngRecordNr), NumberStyles.HexNumber)
            'Now check the child record
            lngMemberItemNum = GetSiteRecordByID(objTier.CurrentProvider, intSiteSetID, varSiteID, intRFSSID)
            'No actual change is stored to the server
            .Field("214.DSDBM_APCO_SITEID_VFIELD_LABEL").ValueString(lngMemberItemNum) = varValue
        End With

        'update successful
        OnChangeSiteIDLabel = True

    End Function


    ''' <summary>
    '''   on change Site Set List (User has changes RFSS ID)
    ''' </summary>
    ''' <param name="tier"></param>
    ''' <param name="varValue"></param>
    ''' <param name="lngRecordNr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function OnChangeRFSSID(tier As Itier, ByRef varValue As Object, lngRecordNr As Integer) As Boolean

        ' Edits the hex RFSS ID of a site. The list, site and RFSS combination must stay unique,
        ' and the member record found by the old RFSS ID is updated.
        Dim intSiteSetRecord As Integer
        Dim intSiteSetID As Integer
        Dim intSiteID As Integer
        Dim lngMemberItemNum As Integer
        Dim message As String

        'Inialise Return value in case code bails out
        OnChangeRFSSID = False

        Dim newValue As Integer = ConvertHexToNumericInteger(CStr(varValue))
        Dim currentValue As Integer = ConvertHexToNumericInteger(tier.CurrentProvider.Items(dsdbm_items_main.DSDBM_APCO_VIRTUAL_SITELIST_MEMBER_ITEM).Fields("DSDBM_APCO_VIRTUAL_RFSS_ID_HEX").ValueString(lngRecordNr))

        ' RFSS IDs 0 and 255, hex 00 and FF, are refused.
        If newValue = 0 Or newValue = 255 Then
            message = Resources.RfssIdCannotHaveAValueOf_Tk0_
            Call tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation, CStr(varValue))

            Return False

        End If

        'if no change from the current value then good.
        If newValue = currentValue Then
            'validate that the data is different	'does a new record already exist?
            OnChangeRFSSID = True    'No need to do any work so return as true for success
            'varValue not sent to server
        Else
            'there has been a change, thus we must validate that the new ID does not
            'Site List parent record by Site List Name and child Site ID

            'capture the Site Set List Name from the list that has its set button pressed
            'This is the fields on the bottom of the first tabbed form.  
            With tier.CurrentProvider
                Dim siteListMemberDataItem As IdbItem = .Items(dsdbm_items_main.DSDBM_APCO_SITELIST_MEMBER_ITEM)
                Dim ownerItem As IdbItem = .Items(dsdbm_items_main.DSDBM_APCO_SITELIST_SET_ITEM)

                intSiteSetRecord = .Field("DSDBM_APCO_CURRENT_SITELIST_SET_RECORD").ValueLong(1)
                intSiteSetID = ownerItem.Fields("DSDBM_APCO_SITELIST_SET_ID").ValueLong(intSiteSetRecord)

                'Is the vitrual field different from last value?
                intSiteID = tier.CurrentProvider.Items(dsdbm_items_main.DSDBM_APCO_VIRTUAL_SITELIST_MEMBER_ITEM).Fields("DSDBM_APCO_VIRTUAL_SITE_ID").ValueLong(lngRecordNr)

                'Now search the members of this list looking for a match to our virtual field
                'Performed the consistency check
                ' Now that we know the Virtual RFSS ID is different we need to see if we 
                ' aleady have that is allowed (uniqueness contraint) in our list for 
                ' site ID has the changed site id
                If siteListMemberDataItem.FindMatch(New String() {"DSDBM_APCO_SITE_LIST_ID", "DSDBM_APCO_SITE_ID", "DSDBM_APCO_RFSS_ID"}, New Object() {intSiteSetID, intSiteID, newValue}, MatchType.mtFirst) > 0 Then
                    'Site id already exist 
                    Call tier.Messenger.MsgBox(Resources.ThisCombinationOfSiteIdAndRfssIdAlreadyExistsForASiteListMemberPleaseChooseAnotherId, MsgBoxStyle.Exclamation)
                Else
                    'Lastly we have to check the child record or we could check "DSDBM_APCO_SITE_ID_VFIELD_LABEL". Either one is ok.
                    'No actual change is stored to the server but the current record nr is recorded for valid data update later in 
                    'OR field          
                    lngMemberItemNum = GetSiteRecordByID(tier.CurrentProvider, intSiteSetID, intSiteID, currentValue)
                    ' The member was found by the old RFSS ID above, and only now is its RFSS ID
                    ' changed.
                    siteListMemberDataItem.Fields("DSDBM_APCO_RFSS_ID").ValueLong(lngMemberItemNum) = newValue

                    OnChangeRFSSID = True
                End If

            End With

        End If

        ' Reached on every path past the range check, including a refused duplicate. varValue is
        ' padded to two hex digits. Example: "A" becomes "0A".
        varValue = Right(String.Concat("00", CStr(varValue)), 2)

    End Function

    ''' <summary>
    '''   on change on Site Preference (Storing site preferences values)
    ''' </summary>
    ''' <param name="tier"></param>
    ''' <param name="varValue"></param>
    ''' <param name="recordNr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function OnChangeSitePreference(tier As Itier, varValue As Object, recordNr As Integer) As Boolean

        ' No checks are made. The preference is written into the member record matched by list,
        ' site and RFSS ID.
        Dim lngSiteSetRecord As Integer
        Dim lngSiteSetID As Integer
        Dim lngSiteID As Integer
        Dim lngRFSSID As Integer
        Dim lngMemberItemNum As Integer

        Dim siteListMemberDataItem As IdbItem
        Dim siteListOwnerDataItem As IdbItem

        With tier.CurrentProvider
            siteListMemberDataItem = .Items(dsdbm_items_main.DSDBM_APCO_SITELIST_MEMBER_ITEM)
            siteListOwnerDataItem = .Items(dsdbm_items_main.DSDBM_APCO_SITELIST_SET_ITEM)

            lngSiteSetRecord = .Field("DSDBM_APCO_CURRENT_SITELIST_SET_RECORD").ValueLong(1)
            lngSiteSetID = siteListOwnerDataItem.Fields("DSDBM_APCO_SITELIST_SET_ID").ValueLong(lngSiteSetRecord)
            lngSiteID = tier.CurrentProvider.Items(dsdbm_items_main.DSDBM_APCO_VIRTUAL_SITELIST_MEMBER_ITEM).Fields("DSDBM_APCO_VIRTUAL_SITE_ID").ValueLong(recordNr)
            lngRFSSID = Integer.Parse(tier.CurrentProvider.Items(dsdbm_items_main.DSDBM_APCO_VIRTUAL_SITELIST_MEMBER_ITEM).Fields("DSDBM_APCO_VIRTUAL_RFSS_ID_HEX").ValueString(recordNr), NumberStyles.HexNumber)
            lngMemberItemNum = GetSiteRecordByID(tier.CurrentProvider, lngSiteSetID, lngSiteID, lngRFSSID)
            siteListMemberDataItem.Fields("DSDBM_APCO_SITE_PREFERENCES").ValueLong(lngMemberItemNum) = varValue
        End With
        'update successful
        OnChangeSitePreference = True

    End Function

    ''' <summary>
    ''' Checks a site list chosen for trunked network record recordNumber. Returns False when no
    ''' list has that ID or when the list is already taken.
    ''' </summary>
    Public Function OnChangeChannelProfileSiteList(objTier As Itier, newValue As Integer, recordNumber As Integer) As Boolean

        Dim newSiteListValue As Integer
        Dim arrSiteListNrs() As Integer
        Dim relatedVirtualProtectedSiteListIndex As Integer
        Dim siteListLabelValue As String
        Dim profileIDValue As Integer
        Dim provider As Iprovider = objTier.CurrentProvider
        Dim strMsg As String = String.Empty

        newSiteListValue = newValue

        With provider

            If (.Items(dsdbm_items_main.DSDBM_APCO_SITELIST_SET_ITEM).FindMatchesLong("DSDBM_APCO_SITELIST_SET_ID", newSiteListValue, arrSiteListNrs)) Then

                ' The label comes from the first list record with that ID.
                siteListLabelValue = .Field("DSDBM_APCO_SITE_LIST_VFIELD_LABEL").ValueString(arrSiteListNrs(0))

                'Is the list associated with another Protected Profile? IF yes and Yes no change 
                relatedVirtualProtectedSiteListIndex = provider.Items(dsdbm_items_main.DSDBM_APCO_PROTECTED_TRUNKED_PROFILE_ITEM).Fields("DSDBM_APCO_VIRTUAL_PROTECTED_SITE_LIST_ID").FindLong(newSiteListValue)
                ' With anti-cloning off, the list is refused if a protected trunked profile's
                ' virtual site list ID holds it.
                If .Items(dsdbm_items_main.DSDBM_APCO_TRUNKED_NETWORK_ITEM).Fields("DSDBM_ANTI_CLONING_ENABLED").ValueLong(recordNumber) = 0 Then

                    If relatedVirtualProtectedSiteListIndex <> -1 Then
                        profileIDValue = provider.Items(dsdbm_items_main.DSDBM_APCO_PROTECTED_TRUNKED_PROFILE_ITEM).Fields("DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKED_PROFILE_ID").ValueLong(relatedVirtualProtectedSiteListIndex)

                        'site List is being used by another Protected Profile, so cannot select it.
                        strMsg = Resources.SiteList_Tk0_IsBeingUsedByAProtectedTrunkingProfile_Tk1_CannotSelectThisSiteList
                        objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, siteListLabelValue.ToString(), profileIDValue.ToString)
                        Return False

                    End If
                Else

                    ' With anti-cloning on, the list is refused if any trunked network record
                    ' already uses it.
                    If .Items(dsdbm_items_main.DSDBM_APCO_TRUNKED_NETWORK_ITEM).Fields("DSDBM_APCO_TRUNKED_SITE_LIST_ID").FindLong(newSiteListValue) <> -1 Then
                        strMsg = Resources.SiteList_Tk0_IsBeingUsedByOtherProfileCannotSelectThisSiteListForAProtectedTrunkingProfile
                        objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, siteListLabelValue.ToString())
                        Return False
                    Else
                        'no other Protected Trunk is using the Site List associated with our Profile.
                        'copy the new site list to the virtual Protected Trunk Site List field to be used in case we need to revert our selection.
                        relatedVirtualProtectedSiteListIndex = provider.Items(dsdbm_items_main.DSDBM_APCO_PROTECTED_TRUNKED_PROFILE_ITEM).Fields("DSDBM_APCO_VIRTUAL_PROTECTED_SITE_LIST_ID").FindLong(.Items(dsdbm_items_main.DSDBM_APCO_TRUNKED_NETWORK_ITEM).Fields("DSDBM_APCO_TRUNKED_SITE_LIST_ID").ValueLong(recordNumber))
                        If relatedVirtualProtectedSiteListIndex <> -1 Then
                            ' Kept in the profile's virtual field so that the selection can be
                            ' reverted later.
                            provider.Items(dsdbm_items_main.DSDBM_APCO_PROTECTED_TRUNKED_PROFILE_ITEM).Fields("DSDBM_APCO_VIRTUAL_PROTECTED_SITE_LIST_ID").ValueLong(relatedVirtualProtectedSiteListIndex) = newSiteListValue
                        End If
                    End If
                End If

                Return True
            End If
        End With
        Return False

    End Function

    ''' <summary>
    ''' Fills virtual row lngRecordNr with a new site and adds the matching member record to list
    ''' lngSiteListsetID. Returns False and adds nothing when no free site ID is left.
    ''' </summary>
    Private Function ProcessNewSiteID(Provider As Iprovider, lngSiteListsetID As Integer, lngRecordNr As Integer, objTier As Itier) As Boolean

        Dim strSiteListLabel As String = String.Empty
        Dim lngCnt As Integer, lngIdx As Integer, varSiteListId As String
        Dim blnOK As Boolean
        Dim duplicateName(1) As IdbField
        Dim blnContinue As Boolean = False
        Dim newSiteId As Integer
        Dim strMessage As String
        Dim newSiteIdRecNumber As Integer

        Dim siteListMemberDataItem As IdbItem
        Dim virtualSiteListDataItem As IdbItem


        With Provider
            virtualSiteListDataItem = .Items(dsdbm_items_main.DSDBM_APCO_VIRTUAL_SITELIST_MEMBER_ITEM)
            siteListMemberDataItem = .Items(dsdbm_items_main.DSDBM_APCO_SITELIST_MEMBER_ITEM)

            'SITE TABLE
            'get new site id
            newSiteId = GenerateSiteListId(objTier, virtualSiteListDataItem.RecordCount)
            varSiteListId = Right(String.Concat("000", ConvertNumericToHex(newSiteId, True)), 3)

            If newSiteId <= -1 Then
                'we have a problem as no id was available
            Else
                'new site is valid
                strMessage = Resources.Site_Tk0_
                strSiteListLabel = objTier.Messenger.Translate(strMessage, newSiteId)
                lngCnt = 1

                ' Labels follow the same numbering scheme as list labels, but are unique only
                ' among the viewed list's rows. The edited row is skipped, and the scan repeats
                ' after each rename.
                Do
                    blnOK = False

                    For lngIdx = 1 To .Items(dsdbm_items_main.DSDBM_APCO_VIRTUAL_SITELIST_MEMBER_ITEM).RecordCount
                        If lngIdx <> lngRecordNr Then
                            If strSiteListLabel = virtualSiteListDataItem.Fields( _
                            "DSDBM_APCO_VIRTUAL_SITEID_LABEL").ValueString(lngIdx) Then

                                lngCnt += 1
                                strMessage = Resources.Site_Tk0__Tk1_
                                strSiteListLabel = objTier.Messenger.Translate(strMessage, newSiteId, lngCnt)
                                blnOK = True
                                Exit For
                            End If
                        End If
                    Next

                Loop While blnOK

                ''Handle DorteTia
                'Populate the Virtual Site Table fields
                virtualSiteListDataItem.Fields("DSDBM_APCO_VIRTUAL_SITE_ID").ValueLong(lngRecordNr) = newSiteId
                virtualSiteListDataItem.Fields("DSDBM_APCO_VIRTUAL_SITE_ID_HEX").ValueString(lngRecordNr) = varSiteListId
                virtualSiteListDataItem.Fields("DSDBM_APCO_VIRTUAL_SITEID_LABEL").ValueString(lngRecordNr) = strSiteListLabel
                ' The RFSS ID and the preference start from the field defaults, in both the
                ' virtual row and the member record.
                virtualSiteListDataItem.Fields("DSDBM_APCO_VIRTUAL_RFSS_ID_HEX").ValueString(lngRecordNr) = virtualSiteListDataItem.Fields("DSDBM_APCO_VIRTUAL_RFSS_ID_HEX").DefaultValueString
                virtualSiteListDataItem.Fields("DSDBM_APCO_VIRTUAL_SITE_PREFERENCES").ValueLong(lngRecordNr) = virtualSiteListDataItem.Fields("DSDBM_APCO_VIRTUAL_SITE_PREFERENCES").DefaultValueLong

                '=========SITE TABLE=================
                'new site needs a RFSS ID and a Pointer to relation with above
                newSiteIdRecNumber = siteListMemberDataItem.AddRecord
                'The RFSS field is set automatically via code
                siteListMemberDataItem.Fields("DSDBM_APCO_SITE_ID").ValueLong(newSiteIdRecNumber) = newSiteId
                siteListMemberDataItem.Fields("DSDBM_APCO_SITE_LIST_ID").ValueLong(newSiteIdRecNumber) = lngSiteListsetID
                siteListMemberDataItem.Fields("DSDBM_APCO_RFSS_ID").ValueLong(newSiteIdRecNumber) = siteListMemberDataItem.Fields("DSDBM_APCO_RFSS_ID").DefaultValueLong
                siteListMemberDataItem.Fields("DSDBM_APCO_SITEID_VFIELD_LABEL").ValueString(newSiteIdRecNumber) = strSiteListLabel
                ' -1 is set in the label pointer of a newly added member.
                siteListMemberDataItem.Fields("DSDBM_APCO_SITEID_LABEL_POINTER").ValueLong(newSiteIdRecNumber) = -1
                siteListMemberDataItem.Fields("DSDBM_APCO_SITE_PREFERENCES").ValueLong(newSiteIdRecNumber) = siteListMemberDataItem.Fields("DSDBM_APCO_SITE_PREFERENCES").DefaultValueLong

                'Sort the data in order AFTER adding the new site list record.
                duplicateName(0) = .Field("214.DSDBM_APCO_SITE_LIST_ID")
                ' The member item is re-sorted by list ID and site ID after every add.
                duplicateName(1) = .Field("214.DSDBM_APCO_SITE_ID")
                With .Items(dsdbm_items_main.DSDBM_APCO_SITELIST_MEMBER_ITEM)
                    Call .SortValuesByField(duplicateName, -1)
                End With
                ProcessNewSiteID = True
            End If
        End With
    End Function

    ''' <summary>
    ''' Picks a site ID for a new virtual row. It keeps the ID already in that row when no other row
    ''' has it, otherwise it takes the lowest free ID from 1 up to the item's MaxRecords. Returns -1
    ''' when every ID in that range is taken. Example: rows holding 1, 1, 3 with MaxRecords 4 give 2
    ''' for either duplicate.
    ''' </summary>
    Private Function GenerateSiteListId(objTier As Itier, lngRecordNr As Integer) As Integer

        Dim poolRecord As Integer
        Dim poolDataItem As IdbItem
        GenerateSiteListId = -1

        poolDataItem = objTier.CurrentProvider.Items(dsdbm_items_main.DSDBM_APCO_VIRTUAL_SITELIST_MEMBER_ITEM)
        'Try to give the site list the same ID as used in the pool
        poolRecord = poolDataItem.Fields("DSDBM_APCO_VIRTUAL_SITE_ID").ValueLong(lngRecordNr)

        ' A count of one means only this row holds the ID, so it can stay.
        If poolDataItem.Fields("DSDBM_APCO_VIRTUAL_SITE_ID").CountMatchesLong(poolRecord) = 1 Then
            GenerateSiteListId = poolRecord
            Exit Function
        End If

        'Current ID is already used in the site list - this should only happen with discrepancy between the two
        For poolRecord = 1 To poolDataItem.MaxRecords
            If poolDataItem.FindMatch("DSDBM_APCO_VIRTUAL_SITE_ID", poolRecord, MatchType.mtFirst) = 0 Then
                GenerateSiteListId = poolRecord
                Exit Function
            End If
        Next poolRecord

    End Function

    ''' <summary>
    ''' Returns an ID for the list record just added by filling the first gap among the IDs already
    ''' used. Example: IDs 1, 2, 4 give 3. IDs 1, 2, 3 give 4 if 4 is within the field's Max.
    ''' Returns -1 when there is no gap and no room at either end.
    ''' </summary>
    Private Function GenerateID(objItem As IdbItem, strIDField As String) As Integer
        Dim recordNr As Integer
        Dim lngID As Integer
        Dim minimum As Integer
        Dim maximum As Integer
        Dim saveValue As Integer
        Dim listRecord As Integer
        Dim intCtr As Integer
        Dim intMax As Integer

        Dim idList As VLong = New VLong()
        idList.Sorted = True

        With objItem.Fields(strIDField)
            ' The last record is left out because it is the new one, so its own default ID does
            ' not count as taken. With RecordCount 4, only records 1 to 3 are read.
            intMax = .RecordCount - 1
            idList.Capacity = intMax

            For intCtr = 1 To intMax
                idList.Add((.ValueLong(intCtr)))
            Next

            lngID = -1

            ' Scan the ids in the table in ascending order
            For listRecord = 0 To idList.Count() - 1
                recordNr = idList(listRecord)

                If listRecord = 0 Then
                    saveValue = recordNr
                    maximum = recordNr
                    minimum = recordNr
                End If

                ' When we finish scanning there will be a break or we will not have
                ' found a gap between elements.
                If (recordNr - saveValue) > 1 Then
                    ' A jump of more than one between neighbours in the sorted list is a gap, and
                    ' its lowest free value is used.
                    lngID = saveValue + 1
                    Exit For
                ElseIf (saveValue - recordNr) > 1 Then
                    lngID = recordNr + 1
                    Exit For
                End If

                ' Adjust minimum, maximum, saveValue to the current record if necessary
                If recordNr > maximum Then
                    maximum = recordNr
                ElseIf recordNr < minimum Then
                    minimum = recordNr
                End If

                saveValue = recordNr
            Next

            ' With no gap, the new ID goes above the highest ID or else below the lowest, within
            ' the field's Max and Min. With no other records, maximum stays 0, so the result is 1
            ' when the field's Max is above 0.
            If lngID = -1 Then
                If maximum < .Max Then
                    lngID = maximum + 1
                Else
                    If minimum > .Min Then
                        lngID = minimum - 1
                    End If
                End If
            End If
        End With
        GenerateID = lngID
    End Function

    ''' <summary>
    ''' Returns the record number of the first list with this ID, or -1.
    ''' </summary>
    Private Function GetSiteListRecordByID(objProvider As Iprovider, lngSiteListsetID As Integer) As Integer
        Dim objSiteListDataItem As IdbItem
        Dim lngItemCnt As Integer

        GetSiteListRecordByID = -1

        With objProvider
            objSiteListDataItem = .Items(dsdbm_items_main.DSDBM_APCO_SITELIST_SET_ITEM)

            For lngItemCnt = 1 To objSiteListDataItem.RecordCount
                If lngSiteListsetID = objSiteListDataItem.Fields("DSDBM_APCO_SITELIST_SET_ID").ValueLong(lngItemCnt) Then
                    'This site set is the current set.
                    GetSiteListRecordByID = lngItemCnt
                    Exit For
                End If
            Next lngItemCnt
        End With

    End Function

    ''' <summary>
    ''' Returns the first member record matching list, site and RFSS ID, or -1.
    ''' </summary>
    Private Function GetSiteRecordByID(objProvider As Iprovider, lngSiteListsetID As Integer, lngSiteID As Integer, lngRFSSId As Integer) As Integer
        Dim objSiteSetListDataItem As IdbItem
        Dim lngItemCnt As Integer

        GetSiteRecordByID = -1

        With objProvider
            objSiteSetListDataItem = .Items(dsdbm_items_main.DSDBM_APCO_SITELIST_MEMBER_ITEM)

            For lngItemCnt = 1 To objSiteSetListDataItem.RecordCount
                If lngSiteListsetID = objSiteSetListDataItem.Fields("DSDBM_APCO_SITE_LIST_ID").ValueLong(lngItemCnt) And _
                   lngSiteID = objSiteSetListDataItem.Fields("DSDBM_APCO_SITE_ID").ValueLong(lngItemCnt) And _
                   lngRFSSId = objSiteSetListDataItem.Fields("DSDBM_APCO_RFSS_ID").ValueLong(lngItemCnt) Then
                    'This site set is the current set.
                    GetSiteRecordByID = lngItemCnt
                    Exit For
                End If
            Next lngItemCnt
        End With

    End Function

    ''' <summary>
    ''' Labels are loaded first. The grid then shows the members of the list in record 1.
    ''' </summary>
    Public Sub OnPostReadProcessing(objTier As Itier)
        Dim idxSiteListSet As Integer
        Call GetListAndMemberLabels(objTier.CurrentProvider)
        idxSiteListSet = objTier.CurrentProvider.Field("213.DSDBM_APCO_SITELIST_SET_ID").ValueLong(1)
        Call GetVirtualSiteIDView(objTier, idxSiteListSet)

    End Sub

    ''' <summary>
    ''' Returns False at the first list with more than 50 members, after showing the message.
    ''' Exactly 50 passes.
    ''' </summary>
    Public Function CheckSiteListLimitsForDb403(tier As Itier, objSrcProvider As Iprovider) As Boolean

        Dim lngSiteCnt As Integer, lngCount As Integer, lngSiteListId As Integer
        Dim message As String

        With tier.CurrentProvider
            'add checks for items in db in Stage 1 for Panther 2.1; db500 to db403
            'Sitelist
            'Site per list limit = 50
            'messages to inform user. 

            'items are added to virtual additional selected list.  Check limits before populating into real source item
            'and check limits for virtual table too.
            For lngSiteCnt = 1 To .Items(dsdbm_items_main.DSDBM_APCO_SITELIST_SET_ITEM).RecordCount
                lngSiteListId = .Items(dsdbm_items_main.DSDBM_APCO_SITELIST_SET_ITEM).Fields("DSDBM_APCO_SITELIST_SET_ID").ValueLong(lngSiteCnt)
                lngCount = .Items(dsdbm_items_main.DSDBM_APCO_SITELIST_MEMBER_ITEM).Fields("DSDBM_APCO_SITE_LIST_ID").CountMatchesLong(lngSiteListId)

                If lngCount > 50 Then
                    'Message for DB403
                    message = Resources.TargetDatabaseIsLimitedTo50SiteListMembersPerSiteListPleaseDeleteSomeSiteListMembersAndTryAgain
                    tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation)
                    Exit Function
                End If
            Next
        End With

        CheckSiteListLimitsForDb403 = True

    End Function


    '***************************************************************************************************
    '*  Name:               RepairSiteListAssignment
    '*  Parameters:         ByVal Provider As Types.Iprovider
    '*  Returns:            Sub
    '*
    '*  Beschreibung:       Fixes any old field values and data corruptions.
    '*                      Version 1.15.1
    '***************************************************************************************************
    Public Sub RepairSiteListAssignment(provider As Iprovider)
        ' Trunked networks whose list pointer is past the last list record are reset to the first
        ' list, both ID and pointer. Example: with 3 lists, a pointer of 5 becomes 1 and the ID
        ' becomes that of record 1.
        Dim networkDataItem As IdbItem
        Dim siteListSetDataItem As IdbItem
        Dim networkRecordNumbers As IEnumerable(Of Integer)

        networkDataItem = provider.Items(dsdbm_items_main.DSDBM_APCO_TRUNKED_NETWORK_ITEM)
        siteListSetDataItem = provider.Items(dsdbm_items_main.DSDBM_APCO_SITELIST_SET_ITEM)

        networkRecordNumbers = networkDataItem.RecordNumbers.Where(Function(recordNumber) networkDataItem.Fields("DSDBM_APCO_TRUNKED_SITE_LIST_ID_POINTER").ValueLong(recordNumber) > siteListSetDataItem.RecordCount)

        For Each recordNumber In networkRecordNumbers
            networkDataItem.Fields("DSDBM_APCO_TRUNKED_SITE_LIST_ID").ValueLong(recordNumber) = siteListSetDataItem.Fields("DSDBM_APCO_SITELIST_SET_ID").ValueLong(1)
            networkDataItem.Fields("DSDBM_APCO_TRUNKED_SITE_LIST_ID_POINTER").ValueLong(recordNumber) = 1
        Next

    End Sub

End Class
