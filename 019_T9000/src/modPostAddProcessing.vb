Imports Types
Imports XpaCore

Module modPostAddProcessing

    ''' <summary>  Checks the added record after the add record but before the Record Added Event. </summary>
    ''' <param name="objTier">reference to the tier layer class object</param>
    ''' <param name="provider">reference to the provider interface</param>
    ''' <param name="GridID">the UIID of the addded record</param>
    ''' <remarks></remarks>
    Public Function CheckAddedRecord(ByRef objTier As Itier, ByRef provider As Iprovider, ByRef GridID As String) As Boolean

        ' The caller's UpdateUIOnFieldChange setting is saved here and put back in the Finally
        ' block, so it is restored even when a handler throws or the grid is not recognised.
        Dim blnSaveStatus As Boolean = provider.UpdateUIOnFieldChange

        Try
            ' Adds run with UI updates switched on, while inserts in CheckInsertedRecord run with
            ' them off. Some handlers below change the flag again for their own steps.
            provider.UpdateUIOnFieldChange = True

            CheckAddedRecord = True
            Select Case GridID
                Case "Channels9000" : AddChannelT9000(provider)
                Case "GroupMembership" : AddGroupMembershipT9000(provider)
                Case "Network" : AddNetwork(objTier, provider)
                Case "ControlStatus9000" : AddControlStatus(provider)
                Case "Selcall9000" : AddSelcall9000(objTier, provider)
                Case "DTMF" : AddDTMF9000(objTier, provider)
                Case "Type99" : AddType99_9000(objTier, provider)
                ' An unrecognised grid ID is an error rather than a silent no-op. The Finally
                ' block still restores the saved flag.
                Case Else : Throw New ArgumentException(String.Format("The {0} grid is not handled in post add processing", GridID))
            End Select

        Finally

            provider.UpdateUIOnFieldChange = blnSaveStatus


        End Try

    End Function


    ''' <summary>  Checks the inserted record after the insert record but before the Record Added Event. </summary>
    ''' <param name="provider">reference to the provider interface</param>
    ''' <param name="GridID">the UIID of the added record</param>
    ''' <param name="RecordNr">Records index </param>
    ''' <remarks>Sets the users choice as an index value in order to DeriveMode.  </remarks>
    Public Function CheckInsertedRecord(ByVal provider As Iprovider, ByVal GridID As String, ByVal RecordNr As Integer) As Boolean

        Dim SaveStatus As Boolean = provider.UpdateUIOnFieldChange

        Try
            ' Unlike the add path, inserts run with UI updates switched off.
            provider.UpdateUIOnFieldChange = False
            CheckInsertedRecord = True
            Select Case GridID
                Case "Channels9000" : InsertChannelT9000(provider, RecordNr)
                Case "ControlStatus9000" : InsertControlStatus(provider, RecordNr)
                ' Only the Channels9000 and ControlStatus9000 grids support insert. Any other grid
                ' ID throws.
                Case Else : Throw New ArgumentException(String.Format("The {0} grid is not handled in post add processing", GridID))
            End Select

        Finally

            provider.UpdateUIOnFieldChange = SaveStatus

        End Try

    End Function


    ''' <summary>
    ''' Adds Selcall Specific records into the Data Base.  Selcall 
    ''' </summary>
    ''' <param name="objTier">Business layer object</param>
    ''' <param name="provider"></param>
    ''' <remarks></remarks>
    Private Sub AddSelcall9000(ByRef objTier As Itier, ByRef provider As Iprovider)

        Dim ii As Integer
        Dim SearchField As IdbField
        Dim lngNewLastSignalSystemID As Integer
        Dim lngNewLstSignalSysRecordNr As Integer
        Dim lngGridRecordCount As Integer
        Dim lngCurrentSyncValue As Integer
        Dim astrComboItems As New List(Of String)
        ' + initlalise
        lngNewLastSignalSystemID = 0
        ' + Enter with UpdateUIOnFieldChange to false so that fields do not update.  
        Dim OrgUpdateUIOnFieldChangeSetting As Boolean = provider.UpdateUIOnFieldChange
        provider.UpdateUIOnFieldChange = False

        ' The added row is the last record of item 29, so its record number equals the record
        ' count.
        lngNewLstSignalSysRecordNr = provider.Items("29").RecordCount
        ' The new row's ID is set to -1 before the combo list is read, so a placeholder value is
        ' in place while the list of choices is built.
        provider.Field("SignalSystemID_t9k").ValueLong(lngNewLstSignalSysRecordNr) = -1

        ' The first combo entry becomes the new signalling system ID. If the lookup returns False
        ' or no free ID is left, the ID stays 0.
        If objTier.ProviderOwner.GetComboItemsByUIID(provider, "SignalSystemID_t9k", lngNewLstSignalSysRecordNr, astrComboItems) AndAlso astrComboItems.Count > 0 Then

            lngNewLastSignalSystemID = CInt(astrComboItems(0))

        End If

        ' + check that these fields which is a bit mask, have a vaild value
        If provider.Field("RxDecodeSeq1_t9k").ValueString(lngNewLstSignalSysRecordNr) = "Undefined" Then

            provider.Field("RxDecodeSeq1_t9k").ValueString(lngNewLstSignalSysRecordNr) = String.Empty

        End If

        If provider.Field("RxDecodeSeq2_t9k").ValueString(lngNewLstSignalSysRecordNr) = "Undefined" Then

            provider.Field("RxDecodeSeq2_t9k").ValueString(lngNewLstSignalSysRecordNr) = String.Empty

        End If

        If provider.Field("RMRBurst_t9k").ValueString(lngNewLstSignalSysRecordNr) = "Undefined" Then

            provider.Field("RMRBurst_t9k").ValueString(lngNewLstSignalSysRecordNr) = String.Empty

        End If

        ' The same ID is written to both the signalling system field and the tone signalling
        ' system field of the new row.
        provider.Field("SignalSystemId_t9k").ValueLong(lngNewLstSignalSysRecordNr) = lngNewLastSignalSystemID
        provider.Field("ToneSigSystemID").ValueLong(lngNewLstSignalSysRecordNr) = lngNewLastSignalSystemID

        ' Items 1101 to 1106 are scanned across every record, not just the new one. The comparison
        ' is case-sensitive, so only the exact text "Undefined" is cleared.
        For ii = 1101 To 1106

            SearchField = provider.Items(ii).Fields("BurstSequence")

            For jj = 1 To SearchField.RecordCount

                If StrComp("Undefined", SearchField.ValueString(jj)) = 0 Then SearchField.ValueString(jj) = Nothing


            Next

            SearchField = Nothing


        Next

        ' + Reset default value
        For lngGridRecordCount = 1 To provider.Items(49).RecordCount

            ' Every record of item 49 is re-pointed at the new signalling system and renumbered
            ' from zero. For example, record 1 gets sequence 0 and record 3 gets sequence 2.
            lngCurrentSyncValue = lngGridRecordCount


            provider.Field("49.FreeFormSigSysID").ValueLong(lngCurrentSyncValue) = lngNewLastSignalSystemID

            provider.Field("49.FreeFormSeqID").ValueLong(lngCurrentSyncValue) = lngGridRecordCount - 1

        Next

        SetSelcallToneSet(provider, "48.DerivedSelcallToneSet", lngNewLstSignalSysRecordNr)

        ' + Set the Tonedefaults  that are based on the lngToneSet. these vary as Toneset and CustomFrequenciesID are in different partitions 
        ' + Those with no validation combos do not have a Auto fill array
        ' + CustomFrequencies1 and 2 Do not have corresponding drop down validation lists as those with are added onto ToneSet.
        For range = 1 To 15

            ' Hex gives the suffixes "1" to "F". Only suffix "1" does any work in
            ' SetSelcallTonesetDefaults, and that single call fills all sixteen derived fields, 0
            ' to F.
            SetSelcallTonesetDefaults(provider, "48.DerivedCustomFrequencies" & Hex(range), lngNewLstSignalSysRecordNr)

        Next

        ' + Re-enable the UI updates
        provider.UpdateUIOnFieldChange = True
        ' + Refresh the Signalling System grid as the Select Call addition requires the signalling system to be redefined.
        objTier.Messenger.RefreshGridByUIID("SignalSystem_t9k")

        provider.UpdateUIOnFieldChange = OrgUpdateUIOnFieldChangeSetting

    End Sub

    ''' <summary>
    ''' Called when the 'This Terminal' Toneset BitMask list is changed.
    ''' This permits the custom frequencies to be set to the bit mask values.
    ''' </summary>
    ''' <param name="provider">Current domain Base provider</param>
    ''' <param name="DerivedFieldID">field identifier</param>
    ''' <param name="RecordNr">Current Grid record Number. usually the same an the Selcall sytem Id number</param>
    ''' <remarks></remarks>
    Sub SetSelcallToneSet(ByRef provider As Iprovider, ByRef DerivedFieldID As String, ByRef RecordNr As Integer)
        ' + Syncronize the removed items -selcall based on user selected choice
        Dim enumTonesetToMatch As cpcvsl_toneset_t
        ' The tone set stored as a number is copied unchanged into both BasedOnToneSet and the
        ' given derived field.
        enumTonesetToMatch = provider.Field("48.SelcallToneSet").ValueLong(RecordNr)
        provider.Field("48.BasedOnToneSet").ValueLong(RecordNr) = enumTonesetToMatch
        provider.Field(DerivedFieldID).ValueLong(RecordNr) = enumTonesetToMatch

    End Sub


    ''' <summary>
    ''' Set selcall Valueslong() from tone set, tone sets are defined as enums (255 Tone C)   each definition has its tone in the first 8 bits
    ''' 1 and 2 with appropriate Tone set. 
    ''' </summary>
    ''' <param name="provider"></param>
    ''' <param name="DerivedFieldID"></param>
    ''' <param name="RecordNr"></param>
    ''' <remarks></remarks>
    Private Sub SetSelcallTonesetDefaults(ByRef provider As Iprovider, ByRef DerivedFieldID As String, ByRef RecordNr As Integer)

        Dim A As Integer
        Dim ToneSetEnum As Integer
        Dim CustomFrequenciesID As ComVectorLib1.VLong

        Dim strCustomToneName As String = String.Empty
        Dim strSuffix As String = String.Empty
        Dim ToneSet() As Integer


        ' + select called tone set (defined in off line code - ?cptyp08.h

        ' + Notes 
        ' + As the derived fields are not persisted, will add to both tone sets 
        ' + Custom frequencies vary from 0 to  (MAXFREQS - 1)
        ' + If the custom Freq tone is 4095 = NOTDEFINED and will be a read only field  that when not defined  

        CustomFrequenciesID = provider.Field("48.CustomFrequencies").ValueNumList(RecordNr)
        ' Only a field ID ending in "1" triggers the fill. Every other suffix leaves the derived
        ' fields untouched.
        strSuffix = Right(DerivedFieldID, 1)

        '========================================================================================================
        If strSuffix = "1" Then

            ToneSetEnum = provider.Field("48.SelcallToneSet").ValueLong(RecordNr)
            ToneSet = CommonGlobals.FrequenciesOfToneset(CType(ToneSetEnum, cpcvsl_toneset_t), True)

            ' Both CustomFrequencies and the tone set's frequency array are read at indexes 0 to
            ' 15, so each needs at least sixteen entries.
            For A = 0 To 15

                strCustomToneName = CustomFrequenciesID(A)

                ' An undefined custom frequency falls back to the tone set's frequency at the same
                ' position.
                If CDbl(strCustomToneName) = 4095 Then strCustomToneName = ToneSet(A)

                ' DerivedFieldID is ByRef, so reassigning it here also changes a variable the
                ' caller passed in.
                DerivedFieldID = "48.DerivedCustomFrequencies" & Hex(A)
                ' The value goes through CInt on a string, so a non-numeric entry throws
                ' InvalidCastException.
                provider.Field(DerivedFieldID).ValueLong(RecordNr) = CInt(strCustomToneName)

            Next

        End If


        '=========================================================================
        CustomFrequenciesID = Nothing


    End Sub

    ''' <summary>
    ''' Called to post process ControlStatus Items
    ''' </summary>
    ''' <param name="Provider">Current domain Provider</param>
    ''' <remarks></remarks>
    Public Sub AddControlStatus(ByRef provider As Iprovider)
        Dim SortOrder As Integer
        Dim lngCurrentSelcallNumber As Integer
        Dim lngSelcallSystemID As Integer
        Dim NextSortOrderVal As Integer = 0
        Dim NewControlStatusRecord As Integer
        Dim BadValue As Boolean
        Dim NextType As Integer

        ' + Find next Value Tracker for ControlStatus9000 Item
        ' + Get the current highest sort order value 
        NewControlStatusRecord = provider.Items("1115").RecordCount
        Dim strValueTracker As String = String.Empty

        ' This loop finds the lowest ValueTracker not used by records 1 to Count-1; the new last
        ' record is excluded. The candidate starts at 0, and the scan restarts after each clash.
        ' For example, existing values 0, 1, 3 give 2.
        Do
            BadValue = False
            ' + find the next available Value-Tracker value starting from 1.  index = 0 = Not supported
            For SortOrder = 1 To (provider.Items("1115").RecordCount - 1)

                strValueTracker = provider.Field("1115.ValueTracker").ValueLong(SortOrder)

                ' ValueTracker values are compared after ConvertToneToNumber, not as raw strings.
                If CDbl(CStr(NextSortOrderVal)) = ConvertToneToNumber(strValueTracker) Then

                    NextSortOrderVal = NextSortOrderVal + 1
                    BadValue = True
                    Exit For

                End If

            Next

        Loop While BadValue = True

        ' + Find the mmaximum Selcall sigsystem count.  Remember each selcall system must 
        ' + have a unique valuetracker (Different unique ValueTracker for each Selcall system)
        lngCurrentSelcallNumber = provider.Field("CurrentSelcallNumber").ValueLong(1)
        ' The selcall system is taken from the current selcall number stored in record 1.
        lngSelcallSystemID = provider.Field("SignalSystemId_t9k").ValueLong(lngCurrentSelcallNumber)

        ' The final pass of the loop runs to completion, so SortOrder ends at RecordCount here.
        ' That is the new row's record number.
        provider.Field("1115.SelcallID").ValueLong(SortOrder) = lngSelcallSystemID
        provider.Field("1115.ValueTracker").ValueLong(SortOrder) = NextSortOrderVal

        ' 1.  Check that we have not already used the Type value  
        ' 2.  Test each item for the current Type value.
        '   2a.  Increment the test reference type value each time i.e. "Next value"
        '   2b.  if we have already used the current test value, then increment the value by one
        '               and recheck that item against the new reference type value.
        '               Repeat until all items are checked.

        NextSortOrderVal = 0
        ' Type gets its own search, again starting at 0, and is independent of the ValueTracker
        ' chosen above.
        Do
            BadValue = False
            For SortOrder = 1 To (provider.Items("1115").RecordCount - 1)

                NextType = provider.Field("1115.Type").ValueLong(SortOrder)

                If CDbl(CStr(NextSortOrderVal)) = NextType Then

                    NextSortOrderVal = NextSortOrderVal + 1
                    BadValue = True
                    Exit For

                End If

            Next

        Loop While BadValue = True

        ' SortOrder again equals RecordCount after the completed final pass, so the Type is
        ' written to the new row.
        provider.Field("ControlStatusType").ValueLong(SortOrder) = NextSortOrderVal

    End Sub


    ''' <summary>
    ''' Inserts a Control Status Record with the selected choice.
    ''' </summary>
    ''' <param name="provider">Current Domain</param>
    ''' <param name="RecordNr">Current Grid Record Number</param>
    ''' <remarks></remarks>
    Public Sub InsertControlStatus(ByVal provider As Iprovider, ByVal RecordNr As Integer)

        Dim sort As Integer
        Dim toneBeingOrdered As Boolean
        Dim DsdbmCurrentSelcallSysID As Integer
        Dim checkOrder As Integer = 0
        Dim currentTone As String = String.Empty

        ' + add value tracker so page is updated as soon as possible

        provider.Field("1115.ValueTracker").ValueLong(RecordNr) = -1

        ' + FOR THE ValueTracker FIND THE NEXT FREE NUMBER
        ' + Additional check 
        ' + triggers on ValueTracker change 
        ' + to put two items with the same tone allocated to the value Tracker new user adds - this testing of all records and would
        ' + insert into order of selection - this is a problem as the value tracker should be allocated incrementally 

        Do 'determine the lowest unused cumulative number sort order
            ' Unlike the add path, this scan covers every record, including the last one. Only the
            ' inserted row itself is skipped.
            toneBeingOrdered = False
            For sort = 1 To (provider.Items("1115").RecordCount)
                If sort <> RecordNr Then
                    currentTone = provider.Field("1115.ValueTracker").ValueLong(sort)
                    If CType(CStr(checkOrder), Double) = ConvertToneToNumber(currentTone) Then
                        checkOrder = checkOrder + 1
                        toneBeingOrdered = True
                        Exit For
                    End If
                End If
            Next sort

        Loop While toneBeingOrdered = True


        sort = RecordNr

        ' The selcall system is looked up through the current selcall number stored in record 1.
        DsdbmCurrentSelcallSysID = provider.Field("SignalSystemId_t9k").ValueLong(provider.Field("CurrentSelcallNumber").ValueLong(1))

        provider.Field("1115.SelcallID").ValueLong(sort) = CInt(CStr(DsdbmCurrentSelcallSysID))
        provider.Field("1115.ValueTracker").ValueLong(sort) = checkOrder
        ' On insert, Type is set equal to the chosen ValueTracker rather than searched for
        ' separately.
        provider.Field("1115.Type").ValueLong(sort) = CInt(CStr(checkOrder))

    End Sub

    ''' <summary>
    ''' Post addition changes to the Network grid record.
    ''' </summary>
    ''' <param name="objTier">Business Layer Object</param>
    ''' <param name="provider">Current Domain Base </param>
    ''' <remarks></remarks>
    Private Sub AddNetwork(ByRef objTier As Itier, ByRef provider As Iprovider)

        Dim x As Integer
        Dim freq As Integer
        Dim NetworkID As Integer = 0
        Dim NetworkIDItem As Integer = provider.Field("NetworkID").ItemID
        ' The new network row is the last record of the item that holds NetworkID.
        Dim NetworkIDRecord As Integer = provider.Items(NetworkIDItem).RecordCount
        Dim SequenceNumber As Integer
        Dim gridPromGroupName As String = String.Empty

        Dim listValues As New List(Of String)

        ' The first combo entry becomes the new NetworkID. It stays 0 when the lookup fails or
        ' returns no entries.
        If objTier.ProviderOwner.GetComboItemsByUIID(provider, "NetworkID", NetworkIDRecord, listValues) Then

            x = 0

            If listValues.Count > 0 Then

                NetworkID = CInt(listValues(x))

            End If
        End If

        provider.Field("NetworkID").ValueLong(NetworkIDRecord) = NetworkID


        ' + Transfer all of the network lists from the general data to each of the network specific sub-tables
        ' + Put SignallingID as 0 as the signalling is MDC only at the moment
        '-----------------------------------------------------------------------
        If provider.Items.Exists(26) And Not (objTier.TierName = "TP9300") And Not (objTier.TierName = "TM9300") Then

            provider.Items(21).Fields("DSDBM_NETWORK_MDC_ANI_LIST_ID").ValueLong(NetworkIDRecord) = _
                                    provider.Items(26).Fields("DSDBM_MDC_ANI_LIST_SET_ID").ValueLong(1)
        End If

        provider.Field("53.NetworkID").ValueLong(NetworkIDRecord) = CInt(CStr(NetworkID))
        provider.Field("75.SIBTNetworkID").ValueLong(NetworkIDRecord) = CInt(CStr(NetworkID))
        freq = provider.Field("75.SIBTFrequency").ValueLong(NetworkIDRecord)
        ' The stored frequency is scaled down by ten, and CInt rounds halves to even. For example,
        ' 1234 becomes 123, 1235 becomes 124 and 1245 becomes 124.
        provider.Field("75.SIBTFrequency").ValueLong(NetworkIDRecord) = CInt(freq / 10)
        provider.Field("67.DTMFPatchNetworkID").ValueLong(NetworkIDRecord) = CInt(CStr(NetworkID))

        ' DTMF patch sequences 1 to 4 of the new network all start empty.
        For SequenceNumber = 1 To 4

            provider.Field("67.DTMFPatchSequence" & CStr(SequenceNumber)).ValueString(NetworkIDRecord) = String.Empty
            provider.Field("67.DTMFPatchLineCapturedSeq" & CStr(SequenceNumber)).ValueString(NetworkIDRecord) = String.Empty
            provider.Field("67.DTMFPatchLineReleaseSeq" & CStr(SequenceNumber)).ValueString(NetworkIDRecord) = String.Empty
            provider.Field("67.DTMFPatchLineCapturedSeq" & CStr(SequenceNumber)).ValueString(NetworkIDRecord) = String.Empty
            provider.Field("67.DTMFPatchLineReleaseSeq" & CStr(SequenceNumber)).ValueString(NetworkIDRecord) = String.Empty

        Next SequenceNumber

        provider.Field("72.DTMFPatchTonesNetworkID").ValueLong(NetworkIDRecord) = CInt(CStr(NetworkID))

        provider.Field("NetworkSignallingID").ValueLong(NetworkIDRecord) = 0

        listValues = Nothing

        'Fill in the NetworkName missing from CM correction in the service menu

        gridPromGroupName = String.Format(TerminalSupportSoftwareResources.Properties.Resources.Profile_Tk0_, provider.Field("21.NetworkIDTracker").ValueLong(NetworkIDRecord))
        ' The service-kit name is built from the resource format and this row's NetworkIDTracker.
        provider.Field("21.DSDBM_NETWORK_NAME_FOR_SERVICE_KIT").ValueString(NetworkIDRecord) = gridPromGroupName

        With provider.Items(21)

            ' The navigator value is "tracker - name", such as "3 - name", or just "3" when the
            ' name is empty.
            If String.IsNullOrEmpty(provider.Field("DSDBM_NETWORK_NAME_FOR_SERVICE_KIT").ValueString(NetworkIDRecord)) Then
                .Fields("DSDBM_NETWORK_NAME_FOR_SERVICE_KIT_NAVIGATOR_VALUE").ValueString(NetworkIDRecord) = CStr(.Fields("NetworkIDTracker").ValueLong(NetworkIDRecord))
            Else
                .Fields("DSDBM_NETWORK_NAME_FOR_SERVICE_KIT_NAVIGATOR_VALUE").ValueString(NetworkIDRecord) = CStr(.Fields("NetworkIDTracker").ValueLong(NetworkIDRecord)) & " - " & gridPromGroupName
            End If
        End With


        ' And does not short-circuit, so the field check on item 21 runs even when item 26 is
        ' absent.
        If provider.Items.Exists(26) And provider.Items(21).Fields.Exists("DSDBM_NETWORK_ANILIST_LABEL") Then

            provider.Items(21).Fields("DSDBM_NETWORK_ANILIST_LABEL").ValueString(NetworkIDRecord) = provider.Items(26).Fields("DSDBM_MDC_ANI_LIST_VFIELD_LABEL").ValueString(1)

        End If

        ' Sorting happens last, after all fields of the new network have been filled in.
        SortNetworks(objTier)

    End Sub


    ''' <summary>
    ''' Post addition changes to the Group Memberships grid record.
    ''' </summary>
    ''' <param name="provider"></param>
    ''' <remarks>AddGroupMembershipT9000</remarks>
    Private Sub AddGroupMembershipT9000(ByRef provider As Iprovider)

        Dim intChannelNumber As Integer
        Dim lngNoOfRecords As Integer
        Dim lngCurrent As Integer

        Dim NewRecordsChannels As ComVectorLib1.VLong

        ' 1) the ChannelIDTracker	of a new record in the GroupMemberships (Group Channels) grid should be set to the first ChannelIDTracker 
        ' in the channels grid that is not currently in use by a group in the GroupMemberships (Group Channels) grid. 
        ' 2) The ChannelNetworkIdUI and ChannelIDTracker fields should be passed to the Group Channel ID service tool.
        'Set the Addition of the new records Channel ID
        lngNoOfRecords = provider.Items(18).RecordCount

        NewRecordsChannels = New ComVectorLib1.VLong
        NewRecordsChannels.Capacity = lngNoOfRecords
        ' The list is sorted and allows duplicates, because several group rows may share a
        ' channel.
        NewRecordsChannels.Sorted = True
        NewRecordsChannels.Unique = False


        ' The new row's value is set to -1 before the used channels are collected, so its old
        ' value does not count as in use.
        provider.Field("18.GroupChannelUI").ValueLong(lngNoOfRecords) = -1  'Forces a relabel

        For lngCurrent = 1 To lngNoOfRecords
            NewRecordsChannels.Add(provider.Field("18.GroupChannelUI").ValueLong(lngCurrent))
        Next

        ' This picks the first channel, in record order, whose ChannelIDTracker no group row uses.
        ' If all are used, the last channel's ID is taken. If there are no channels, 0 is taken.
        For lngCurrent = 1 To provider.Items(5).RecordCount

            intChannelNumber = provider.Field("5.ChannelIDTracker").ValueLong(lngCurrent)

            If NewRecordsChannels.Find(intChannelNumber, ComVectorLib1.CVSearchDirection.searchForward) = -1 Then Exit For

        Next

        provider.Field("18.GroupChannelUI").ValueLong(lngNoOfRecords) = intChannelNumber

        NewRecordsChannels = Nothing

    End Sub

    ''' <summary>
    ''' Add a Channel 
    ''' </summary>
    ''' <param name="provider"></param>
    ''' <remarks>AddChannelT9000</remarks>
    Private Sub AddChannelT9000(ByRef provider As Iprovider)
        Dim OrgUpdateUIOnFieldChangeValue As Boolean = provider.UpdateUIOnFieldChange

        Dim RecordCount As Integer

        provider.UpdateUIOnFieldChange = False

        ' The new channel is the last record of item 5. Its ID is chosen by the same routine the
        ' insert path uses.
        RecordCount = provider.Items(5).RecordCount
        InsertChannelT9000(provider, RecordCount)

        ' A new channel joins the network in the first network record.
        provider.Field("5.ChannelNetworkIdUI").ValueLong(RecordCount) = provider.Field("21.NetworkIDTracker").ValueLong(1)

        provider.Field("5.RepeaterBurstSeq").ValueString(RecordCount) = String.Empty
        provider.Field("5.RepeaterAccessToneSeq").ValueString(RecordCount) = String.Empty
        provider.Field("5.Lead-In-ToneSeq").ValueString(RecordCount) = String.Empty
        provider.Field("5.TXCallBurstSeq").ValueString(RecordCount) = String.Empty
        provider.Field("5.CallerIDBurstSeq").ValueString(RecordCount) = String.Empty
        provider.Field("5.StatusBurstSeq").ValueString(RecordCount) = String.Empty

        provider.Field("5.ChannelTxFreqUI").ValueString(RecordCount) = CommonGlobals.LocalizeString("000.000000")
        provider.Field("5.ChannelRxFreqUI").ValueString(RecordCount) = CommonGlobals.LocalizeString("000.000000")

        provider.UpdateUIOnFieldChange = OrgUpdateUIOnFieldChangeValue

    End Sub

    ''' <summary>
    ''' Inserts a Channels grid record
    ''' </summary>
    ''' <param name="provider"></param>
    ''' <param name="RecordNr"></param>
    ''' <remarks>InsertChannelT9000</remarks>
    Private Sub InsertChannelT9000(ByRef provider As Iprovider, ByRef RecordNr As Integer)

        Dim Value As Integer

        ' The first entry of UnusedIDs becomes the new channel ID.
        Value = provider.Field("5.ChannelIDTracker").UnusedIDs(0)

        provider.Field("5.ChannelIDTracker").ValueLong(RecordNr) = CInt(CStr(Value))
        provider.Field("5.DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(RecordNr) = provider.Field("5.DSDBM_CHANNEL_CHANNEL_NUMBER").UnusedIDs(0)

    End Sub


    ''' <summary>
    ''' Performs post "Add Record" processing on the DTMF Signalling grid items
    ''' </summary>
    ''' <param name="objTier">The Business Object</param>
    ''' <param name="provider">The Domain Object</param>
    ''' <remarks></remarks>
    Private Sub AddDTMF9000(ByRef objTier As Itier, ByRef provider As Iprovider)

        Dim ItemID As Integer
        Dim TotalRecordCount As Integer
        Dim NewRecordNr As Integer
        Dim Count1 As Integer

        'Get the next free DTMF Network Signalling ID
        Count1 = 1

        TotalRecordCount = provider.Items("64").RecordCount

        ' This finds the lowest DTMF signalling ID, starting from 1, that is unused by records
        ' before the new last one. For example, existing 2, 1 give 3.
        For ItemID = 1 To provider.Items("64").RecordCount - 1

            If ItemID = TotalRecordCount Then Continue For

            If provider.Field("DTMFNetworkSigSystemID").ValueLong(ItemID) = Count1 Then

                Count1 = provider.Field("DTMFNetworkSigSystemID").ValueLong(ItemID) + 1
                ' Zero is followed by the Next increment, so the scan restarts at record 1 with
                ' the raised candidate.
                ItemID = 0 'Restart the loop

            End If

        Next ItemID

        'Set the Addition of the new records DTMF Signalling ID
        provider.Field("DTMFNetworkSigSystemID").ValueLong(TotalRecordCount) = Count1

        'Set Sub-table DTMFChannelPresetSequenceUI default to empty
        For NewRecordNr = 2 To provider.Items("65").RecordCount

            'Only set the signalling ID for new grid record additions
            If String.IsNullOrEmpty(provider.Field("65.DTMFChannelPresetSequenceUI").ValueString(NewRecordNr)) Then

                provider.Field("65.DTMFChannelPresetSeqSigSysID").ValueLong(NewRecordNr) = Count1
                provider.Field("65.DTMFChannelPresetSequenceUI").ValueString(NewRecordNr) = String.Empty
                provider.Field("65.SortOrder").ValueLong(NewRecordNr) = NewRecordNr

            End If

        Next NewRecordNr

        ' The filtered preset grid is built only when this is the first DTMF record.
        If provider.Items("64").RecordCount = 1 Then GetPresetFilteredGrid(objTier, Count1)

    End Sub

    ''' <summary>
    ''' Performs post "Add Record" processing on the Type99 grid items
    ''' </summary>
    ''' <param name="objTier">The Business Object</param>
    ''' <param name="provider">The Domain Object</param>
    ''' <remarks></remarks>
    Private Sub AddType99_9000(ByRef objTier As Itier, ByRef provider As Iprovider)

        Dim ItemID As Integer
        Dim TotalRecordCount As Integer
        Dim Count1 As Integer
        Dim Type99Type As eType99Format

        'Enforce uniqueness before accepting the update
        Count1 = 1

        TotalRecordCount = provider.Items("37").RecordCount

        ' This finds the lowest Type 99 network ID, starting from 1, that is unused by records
        ' before the new last one. The scan restarts at record 1 after each clash.
        For ItemID = 1 To provider.Items("37").RecordCount - 1

            If ItemID = TotalRecordCount Then Continue For

            If provider.Field("T99NetworkID_t9k").ValueLong(ItemID) = Count1 Then

                Count1 = provider.Field("T99NetworkID_t9k").ValueLong(ItemID) + 1
                ItemID = 0  'Restart the loop

            End If

        Next ItemID

        'Set the Addition of the new records type99 ID
        provider.Field("T99NetworkID_t9k").ValueLong(TotalRecordCount) = Count1

        ' The table format already stored on the new row decides which defaults apply.
        Type99Type = CType(provider.Field("37.T99TableFormat").ValueLong(TotalRecordCount), eType99Format)

        ' Defaults are written through objTier.CurrentProvider, not the provider argument.
        SetDefaultValues(objTier.CurrentProvider, Type99Type, TotalRecordCount, True)

    End Sub

End Module
