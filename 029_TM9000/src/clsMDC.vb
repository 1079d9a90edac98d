Imports Types
Imports ComVectorLib1
Imports DorteTia.VB6Library

''' <summary>
''' Holds the per-network sequences read by RegisterUpgradeSourceProvider or
''' RegisterDowngradeSourceProvider until UpgradeDatabaseTo347, DowngradeDatabaseTo302 or
''' ForceDatabase347Compliance rebuilds item 147 from them and clears them. If no source was
''' registered first, the rebuild produces only the blank first record.
''' </summary>
Friend Class clsMDC
    'Note: these should be shared structures (Terminal between clsTargetterminalMDC1200RadioIds and fraTerminalMDC1200Sequences) but there is no easy way for this, so for some strange reason they are a part of this class.
    Private SrcSignallingSystemIds As New VLong
    Private SrcAniSequences As New VLong
    Private SrcEmergencySequences As New VLong
    Private SrcStunSequences As New VLong
    Private SrcReviveSequences As New VLong
    Private SrcVersion As Short = 0                      'Make sure the SrcVersion is never an erroneous database version

    ''' <summary>
    ''' Copies the hex sequences shown for one network in item 146 into its numeric rows in item
    ''' 147. It always returns True, even when nothing was written.
    ''' </summary>
    Public Function SetSequences(ByVal tier As Itier, ByVal recordNr As Integer) As Boolean
        Dim UIID(5) As String
        Dim SignallingSystemIDField As IdbField
        Dim SequenceTypeField As IdbField
        Dim SequenceField As IdbField
        Dim HexSeq As String
        Dim MatchesSigSigSystemRecNo_147 As Integer             'the record number in item 147 where the match was found
        Dim MatchesSigSigSystemRecNrs_147() As Integer
        Dim IterationNr As Integer
        Dim Item146 As IdbItem
        Dim item147 As IdbItem
        Dim TypeID(5) As Integer
        Dim CommunicationTypeOfSystemID As Integer      'The communication field type of given System ID. Will be the searched value in item 147.
        Dim NetworkID As Integer                'The Mobile ID used to search in Item 21
        'Note: Protocol not MDC 1200 is already tested in calling function ! If not MDC1200, then no IDs and no MDC Signalling system !


        UIID(0) = "DSDBM_MDC1200_ANI_SEQUENCE_HEX"
        UIID(1) = "DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX"
        UIID(2) = "DSDBM_MDC1200_STUN_SEQUENCE_HEX"

        UIID(3) = "DSDBM_MDC1200_REVIVE_SEQUENCE_HEX"
        UIID(4) = "DSDBM_MDC1200_STUN_ACK_SEQUENCE_HEX"
        UIID(5) = "DSDBM_MDC1200_REVIVE_ACK_SEQUENCE_HEX"

        TypeID(0) = 101
        TypeID(1) = 106
        TypeID(2) = 222
        TypeID(3) = 223
        TypeID(4) = 224
        TypeID(5) = 225

        item147 = tier.CurrentProvider.Items(147) 'All MDC1200 sequences
        Item146 = tier.CurrentProvider.Items(146) 'Mobile IDs

        SignallingSystemIDField = item147.Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID")
        SequenceTypeField = item147.Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE")
        SequenceField = item147.Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE")

        ' recordNr indexes item 21. The network ID read there is the key used in both item 146 and
        ' item 147.
        NetworkID = tier.CurrentProvider.Items(21).Fields("NetworkIDTracker").ValueLong(recordNr)

        CommunicationTypeOfSystemID = Item146.Fields("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").FindLong(NetworkID) 'Find the row of the signalling system in item 146 (provided the protocol is MDC 1200).

        ' The radio ID is stored as a number converted from its hex text before any sequence rows
        ' are touched.
        Item146.Fields("DSDBM_MDC1200_RADIO_ID").ValueLong(CommunicationTypeOfSystemID) = CInt(ConvertHexToNumeric(Item146.Fields("DSDBM_MDC1200_RADIO_ID_HEX").ValueString(CommunicationTypeOfSystemID)))

        ' Rows are only written when the network has exactly six rows in item 147, one per entry
        ' of UIID. With any other count, including none, item 147 is left unchanged.
        If item147.FindMatchesLong("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID", NetworkID, MatchesSigSigSystemRecNrs_147) AndAlso (MatchesSigSigSystemRecNrs_147.Length = UIID.Length) Then

            ' Matched rows are paired with UIID and TypeID by position. The Nth match is given
            ' type TypeID(N), overwriting whatever type it held, so the match order must follow
            ' 101, 106, 222, 223, 224, 225.
            For IterationNr = 0 To UIID.Length - 1                          ' Saving SeqType one by one

                MatchesSigSigSystemRecNo_147 = MatchesSigSigSystemRecNrs_147(IterationNr)
                HexSeq = Item146.Fields(UIID(IterationNr)).ValueString(CommunicationTypeOfSystemID)

                ' An empty hex field leaves that row's system ID, type and value as they were.
                If Not String.IsNullOrEmpty(HexSeq) Then
                    SignallingSystemIDField.ValueLong(MatchesSigSigSystemRecNo_147) = NetworkID
                    SequenceTypeField.ValueLong(MatchesSigSigSystemRecNo_147) = TypeID(IterationNr)
                    SequenceField.ValueLong(MatchesSigSigSystemRecNo_147) = CInt(ConvertHexToNumeric(HexSeq))
                End If

            Next IterationNr

        End If

        SetSequences = True
    End Function

    ''' <summary>
    ''' Fills the hex fields of item 146 for one network from the numeric radio ID and the six
    ''' sequence rows in item 147. This is the reverse of SetSequences.
    ''' </summary>
    Public Sub GetSequences(ByVal tier As Itier, ByVal recordNr As Integer)
        Dim UIIDString(1) As String
        Dim SearchFor(1) As Object
        Dim AniSeqLoc As Integer
        Dim EmergencySeqLoc As Integer
        Dim SignallingSystemLoc As Integer
        Dim StunSeqLoc As Integer
        Dim ReviveSeqLoc As Integer
        Dim StunAckSeqLoc As Integer
        Dim ReviveAckSeqLoc As Integer
        Dim Value As Integer
        Dim HexValue As String
        Dim NetworkID As Integer                'The Mobile ID used to search in Item 21

        NetworkID = tier.CurrentProvider.Items(21).Fields("NetworkIdTracker").ValueLong(recordNr)

        UIIDString(0) = "DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID"
        UIIDString(1) = "DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE"

        ' Each lookup needs both the network ID and the sequence type to match exactly. The six
        ' blocks differ only in the type code.
        SearchFor(0) = NetworkID      'SigSystemID
        SearchFor(1) = 101
        AniSeqLoc = tier.CurrentProvider.Items(147).FindMatch(UIIDString, SearchFor, MatchType.mtFirst)

        ReDim SearchFor(1)
        SearchFor(0) = NetworkID      'SigSystemID
        SearchFor(1) = 106
        EmergencySeqLoc = tier.CurrentProvider.Items(147).FindMatch(UIIDString, SearchFor, MatchType.mtFirst)

        ReDim SearchFor(1)
        SearchFor(0) = NetworkID     'SigSystemID
        SearchFor(1) = 222
        StunSeqLoc = tier.CurrentProvider.Items(147).FindMatch(UIIDString, SearchFor, MatchType.mtFirst)

        ReDim SearchFor(1)
        SearchFor(0) = NetworkID      'SigSystemID
        SearchFor(1) = 223
        ReviveSeqLoc = tier.CurrentProvider.Items(147).FindMatch(UIIDString, SearchFor, MatchType.mtFirst)

        ReDim SearchFor(1)
        SearchFor(0) = NetworkID      'SigSystemID
        SearchFor(1) = 224
        StunAckSeqLoc = tier.CurrentProvider.Items(147).FindMatch(UIIDString, SearchFor, MatchType.mtFirst)

        ReDim SearchFor(1)
        SearchFor(0) = NetworkID      'SigSystemID
        SearchFor(1) = 225
        ReviveAckSeqLoc = tier.CurrentProvider.Items(147).FindMatch(UIIDString, SearchFor, MatchType.mtFirst)

        SignallingSystemLoc = tier.CurrentProvider.Items(146).Fields("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").FindLong(NetworkID)

        With tier.CurrentProvider

            Value = .Items(146).Fields("DSDBM_MDC1200_RADIO_ID").ValueLong(SignallingSystemLoc)
            ' The hex text is padded on the left with four "0" characters and cut to its last
            ' four. For example, "1" becomes "0001". Hex text longer than four digits loses its
            ' leading digits.
            HexValue = Right(String6(4, 48) & ConvertNumericToHex(CStr(Value), True), 4)
            .Items(146).Fields("DSDBM_MDC1200_RADIO_ID_HEX").ValueString(SignallingSystemLoc) = HexValue

            Value = .Items(147).Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE").ValueLong(AniSeqLoc)
            HexValue = Right(String6(4, 48) & ConvertNumericToHex(CStr(Value), True), 4)
            .Items(146).Fields("DSDBM_MDC1200_ANI_SEQUENCE_HEX").ValueString(SignallingSystemLoc) = HexValue

            Value = .Items(147).Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE").ValueLong(EmergencySeqLoc)
            HexValue = Right(String6(4, 48) & ConvertNumericToHex(CStr(Value), True), 4)
            .Items(146).Fields("DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX").ValueString(SignallingSystemLoc) = HexValue

            Value = .Items(147).Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE").ValueLong(StunSeqLoc)
            HexValue = Right(String6(4, 48) & ConvertNumericToHex(CStr(Value), True), 4)
            .Items(146).Fields("DSDBM_MDC1200_STUN_SEQUENCE_HEX").ValueString(SignallingSystemLoc) = HexValue

            Value = .Items(147).Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE").ValueLong(ReviveSeqLoc)
            HexValue = Right(String6(4, 48) & ConvertNumericToHex(CStr(Value), True), 4)
            .Items(146).Fields("DSDBM_MDC1200_REVIVE_SEQUENCE_HEX").ValueString(SignallingSystemLoc) = HexValue

            Value = .Items(147).Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE").ValueLong(StunAckSeqLoc)
            HexValue = Right(String6(4, 48) & ConvertNumericToHex(CStr(Value), True), 4)
            .Items(146).Fields("DSDBM_MDC1200_STUN_ACK_SEQUENCE_HEX").ValueString(SignallingSystemLoc) = HexValue

            Value = .Items(147).Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE").ValueLong(ReviveAckSeqLoc)
            HexValue = Right(String6(4, 48) & ConvertNumericToHex(CStr(Value), True), 4)
            .Items(146).Fields("DSDBM_MDC1200_REVIVE_ACK_SEQUENCE_HEX").ValueString(SignallingSystemLoc) = HexValue

        End With

    End Sub

    ''' <summary>
    ''' Appends a new network to item 146 and six sequence rows for it to item 147. The rows use the
    ''' hex values from record 1 of item 146 as the template.
    ''' </summary>
    Public Sub AddMDCSigSystem(ByVal tier As Itier, ByVal recordNr As Integer)

        Dim UIID(5) As String
        Dim NewItemNr As Integer    'newly added record number in item 147
        Dim IterationNr As Integer
        Dim HexValue As String
        Dim Item146 As IdbItem
        Dim Item147 As IdbItem
        Dim TypeID(5) As Integer
        Dim NetworkID As Integer            'The Mobile ID used to search in Item 21

        NetworkID = tier.CurrentProvider.Items(21).Fields("NetworkIdTracker").ValueLong(recordNr)

        UIID(0) = "DSDBM_MDC1200_ANI_SEQUENCE_HEX"
        UIID(1) = "DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX"
        UIID(2) = "DSDBM_MDC1200_STUN_SEQUENCE_HEX"

        UIID(3) = "DSDBM_MDC1200_REVIVE_SEQUENCE_HEX"
        UIID(4) = "DSDBM_MDC1200_STUN_ACK_SEQUENCE_HEX"
        UIID(5) = "DSDBM_MDC1200_REVIVE_ACK_SEQUENCE_HEX"

        TypeID(0) = 101
        TypeID(1) = 106
        TypeID(2) = 222
        TypeID(3) = 223
        TypeID(4) = 224
        TypeID(5) = 225

        Item146 = tier.CurrentProvider.Items(146)
        Call Item146.AddRecord()
        ' The new item 146 record is addressed as the last one (RecordCount).
        Item146.Fields("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").ValueLong(Item146.Fields("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").RecordCount) = NetworkID
        Item146 = Nothing

        Item147 = tier.CurrentProvider.Items(147)

        For IterationNr = 0 To UIID.Length - 1                          ' Saving SeqType one by one

            NewItemNr = Item147.AddRecord()
            ' Every new network starts from the sequences held in record 1 of item 146, not from
            ' any other network.
            HexValue = tier.CurrentProvider.Items(146).Fields(UIID(IterationNr)).ValueString(1)

            Item147.Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID").ValueLong(NewItemNr) = NetworkID
            Item147.Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE").ValueLong(NewItemNr) = TypeID(IterationNr)
            Item147.Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE").ValueLong(NewItemNr) = CInt(ConvertHexToNumeric(HexValue))

        Next IterationNr
        ' Resets record 1 of item 147 to system ID 0, the value of the blank default row that
        ' AddBlankSequence creates.
        Item147.Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID").ValueLong(1) = 0
        Item147 = Nothing
    End Sub

    ''' <summary>
    ''' Removes a network's rows from item 147 and its record from item 146.
    ''' </summary>
    Public Sub DeleteMDCSigSystem(ByVal tier As Itier, ByVal recordNr As Integer)

        Dim Item147 As IdbItem
        Dim Item146 As IdbItem
        Dim NetworkID As Integer
        Dim TypeLoc As Integer
        Dim IterationNr As Integer

        Item146 = tier.CurrentProvider.Items(146) 'Mobile IDs
        Item147 = tier.CurrentProvider.Items(147) 'All MDC1200 sequences

        NetworkID = tier.CurrentProvider.Items(21).Fields("NetworkIdTracker").ValueLong(recordNr)
        ' The item 146 position is looked up before any deletion.
        TypeLoc = Item146.Fields("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").FindLong(NetworkID)

        'Deleting the network reference from item 147
        For IterationNr = Item147.RecordCount To 2 Step -1
            ' The loop runs downward so that deleting a record does not shift the records still to
            ' be visited. It stops at 2, so record 1, the blank default row, is never deleted.
            If Item147.Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID").ValueLong(IterationNr) = NetworkID Then
                Item147.DeleteRecord(IterationNr)
            End If
        Next IterationNr

        'Deleting the network from item 146
        Item146.DeleteRecord(TypeLoc)
    End Sub

    ''' <summary>
    ''' recordNr is used directly as the item 146 record, not mapped through item 21 as in the other
    ''' public methods.
    ''' </summary>
    Public Function GetEmergencySequence(ByVal tier As Itier, ByVal recordNr As Integer) As String
        'The function returns the emergency sequence or "" if no sequence is set.
        Dim EmergencySequence As String

        EmergencySequence = tier.CurrentProvider.Items(146).Fields("DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX").ValueString(recordNr)
        GetEmergencySequence = EmergencySequence

    End Function

    Private Sub EmptyAllListsAndUpdateVersion(ByVal version As Short)
        'Keep the new database version
        SrcVersion = version
        'Delete all data from the source lists
        SrcSignallingSystemIds.Empty()
        SrcAniSequences.Empty()
        SrcEmergencySequences.Empty()
        SrcStunSequences.Empty()
        SrcReviveSequences.Empty()
    End Sub
    ''' <summary>
    ''' A database at version 302 only knows ANI and emergency rows. The stun and revive lists are
    ''' not written here.
    ''' </summary>
    Public Sub DowngradeDatabaseTo302(ByVal destKey As String, ByVal destProvider As Iprovider)

        'Assume Item147 does not yet exist
        Dim item147 As IdbItem = destProvider.Items(147)

        'Build up item147 from the source variables
        item147.EmptyItem(True)                                             'Empty the structure single record tables
        ' Record 1 becomes the blank row (0, 0, 0), then two rows per network, for types 101 and
        ' 106.
        BuildPreDb316MDC1200Sequences(item147, SrcSignallingSystemIds, SrcAniSequences, SrcEmergencySequences)
        SortItem147(item147)

        'Delete all data from the source lists
        EmptyAllListsAndUpdateVersion(0)

    End Sub

    'Now comes the three functions for managing the lists.
    Public Sub RegisterUpgradeSourceProvider(ByVal srcKey As String, ByVal srcProvider As Iprovider)
        'Get the version
        Dim version As Short = CShort(Mid(srcKey, InStr(1, srcKey, ".") + 1))
        'If the source provider is of a higher version than before, fetch the MDC1200 Sequence data
        If (SrcVersion = 0 Or (version < SrcVersion)) AndAlso ((version < 347) And (version >= 302)) Then
            'Keep the new database version and delete all previous data
            EmptyAllListsAndUpdateVersion(version)
            'Fetch the MDC1200 sequence data from all tables and add it into the lists
            FetchExistingMDC1200Sequences(srcProvider.Items(146), srcProvider.Items(147), SrcSignallingSystemIds, SrcAniSequences, SrcEmergencySequences, SrcStunSequences, SrcReviveSequences)
        End If
    End Sub

    ''' <summary>
    ''' Every call first clears the registered state. Data is then read only when the source is
    ''' version 347.
    ''' </summary>
    Public Sub RegisterDowngradeSourceProvider(ByVal srcKey As String, ByVal srcProvider As Iprovider)
        'Get the version
        Dim version As Short = CShort(Mid(srcKey, InStr(1, srcKey, ".") + 1))
        'Delete all data from the source lists
        SrcVersion = 0
        SrcSignallingSystemIds.Empty()
        SrcAniSequences.Empty()
        SrcEmergencySequences.Empty()
        SrcStunSequences.Empty()
        SrcReviveSequences.Empty()
        'If the source provider is of version 347, its MDC1200 Sequence data is already compliant to version 302
        If (version = 347) Then
            'Keep the right version
            SrcVersion = version
            'Fetch the MDC1200 sequence data from all tables and add it into the lists
            FetchExistingMDC1200Sequences(srcProvider.Items(146), srcProvider.Items(147), SrcSignallingSystemIds, SrcAniSequences, SrcEmergencySequences, SrcStunSequences, SrcReviveSequences)
        End If
    End Sub

    ''' <summary>
    ''' This builds the same four row types per network as UpgradeDatabaseTo347, from the lists held
    ''' in this class.
    ''' </summary>
    Public Sub ForceDatabase347Compliance(ByVal strDestKey As String, ByVal objDestProvider As Types.Iprovider)
        'Assume Item147 does not yet exist
        Dim item147 As IdbItem = objDestProvider.Items(147)

        'Build up Item147 from the source variables
        item147.EmptyItem(True)                                             'Empty the structure single record tables
        BuildMDC1200Sequences(item147, SrcSignallingSystemIds, SrcAniSequences, SrcEmergencySequences, SrcStunSequences, SrcReviveSequences)
        SortItem147(item147)

        'Delete all data from the source lists
        EmptyAllListsAndUpdateVersion(0)
    End Sub

    ''' <summary>
    ''' Orders item 147 by system ID and then by sequence type. SetSequences pairs its matches with
    ''' TypeID by position, so it depends on the resulting order.
    ''' </summary>
    Private Sub SortItem147(ByVal item147 As IdbItem)
        Dim SortFields() As IdbField
        ReDim SortFields(1)
        SortFields(0) = item147.Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID")     'This sequence _MUST_ make no difference; 
        SortFields(1) = item147.Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE")               'just some ordering is being done here!
        item147.SortValuesByField(SortFields, -1)
    End Sub

    ''' <summary>
    ''' Any rows already in item 147 of the destination are discarded. The rows are rebuilt as the
    ''' blank row plus ANI, emergency, stun and revive rows per network.
    ''' </summary>
    Public Sub UpgradeDatabaseTo347(ByVal destKey As String, ByVal destProvider As Iprovider)
        'Assume Item147 does not yet exist
        Dim item147 As IdbItem = destProvider.Items(147)

        'Build up Item147 from the source variables
        item147.EmptyItem(True)                                             'Empty the structure single record tables
        BuildMDC1200Sequences(item147, SrcSignallingSystemIds, SrcAniSequences, SrcEmergencySequences, SrcStunSequences, SrcReviveSequences)
        SortItem147(item147)

        'Delete all data from the source lists
        EmptyAllListsAndUpdateVersion(0)

    End Sub

    'The following functions are used to build up tables in both upgrading and downgrading
    Private Sub FetchExistingMDC1200Sequences(ByVal item146 As IdbItem, ByVal item147 As IdbItem, ByVal vlngSystemID As VLong, ByVal vlngAniSequence As VLong, ByVal vlngEmergencySequence As VLong, ByVal vlngStunSequence As VLong, ByVal vlngReviveSequence As VLong)
        Dim EndRecordNr As Integer
        Dim RecordNr As Integer
        Dim SystemID As Integer
        Dim PresetSequences() As Integer
        Const StartRecordNr As Integer = 1

        EndRecordNr = item146.RecordCount
        For RecordNr = StartRecordNr To EndRecordNr
            SystemID = item146.Fields("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").ValueLong(RecordNr)
            ' A system ID of 0 is skipped, so no list entry is made for it.
            If SystemID <> 0 Then
                'Find all signalling system sequence data
                item147.FindMatchesLong("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID", SystemID, PresetSequences)
                vlngSystemID.Add(SystemID)
                vlngAniSequence.Add(AniSequence(item147, PresetSequences))
                vlngEmergencySequence.Add(EmergencySequence(item147, PresetSequences))
                vlngStunSequence.Add(StunSequence(item147, PresetSequences))
                vlngReviveSequence.Add(ReviveSequence(item147, PresetSequences))
            End If
        Next RecordNr
    End Sub
    ''' <summary>
    ''' All the lists passed in must have at least vlngSystemID.Count entries, because they are
    ''' indexed by the same position.
    ''' </summary>
    Private Sub BuildPreDb316MDC1200Sequences(ByVal item147 As IdbItem, ByVal vlngSystemID As VLong, ByVal vlngAniSequence As VLong, ByVal vlngEmergencySequence As VLong)
        Dim RecordNr As Integer
        Dim SystemID As Integer
        AddBlankSequence(item147)                     '1s record, default values
        For RecordNr = 0 To vlngSystemID.Count - 1
            SystemID = vlngSystemID(RecordNr)
            AddAniSequence(item147, SystemID, vlngAniSequence(RecordNr))
            AddEmergencySequence(item147, SystemID, vlngEmergencySequence(RecordNr))
        Next RecordNr
    End Sub
    Private Sub BuildMDC1200Sequences(ByVal item147 As IdbItem, ByVal vlngSystemID As VLong, ByVal vlngAniSequence As VLong, ByVal vlngEmergencySequence As VLong, ByVal vlngStunSequence As VLong, ByVal vlngReviveSequence As VLong)
        Dim RecordNr As Integer
        Dim SystemID As Integer
        AddBlankSequence(item147)                     '1s record, default values
        For RecordNr = 0 To vlngSystemID.Count - 1
            SystemID = vlngSystemID(RecordNr)
            AddAniSequence(item147, SystemID, vlngAniSequence(RecordNr))
            AddEmergencySequence(item147, SystemID, vlngEmergencySequence(RecordNr))
            AddStunSequence(item147, SystemID, vlngStunSequence(RecordNr))
            AddReviveSequence(item147, SystemID, vlngReviveSequence(RecordNr))
        Next RecordNr

    End Sub

    ''' <summary>
    ''' Appends one item 147 row, and its position is taken from the value AddRecord returns.
    ''' </summary>
    Private Sub AddSequence(ByVal item147 As IdbItem, ByVal signallingSystemID As Integer, ByVal sequenceType As Integer, ByVal sequence As Integer)
        Dim RecordNr As Integer = item147.AddRecord
        item147.Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID").ValueLong(RecordNr) = signallingSystemID
        item147.Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE").ValueLong(RecordNr) = sequenceType
        item147.Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE").ValueLong(RecordNr) = sequence
    End Sub

    Private Sub AddBlankSequence(ByVal item147 As IdbItem)
        'Add a sequence with default values
        AddSequence(item147, 0, 0, 0)
    End Sub
    Private Sub AddAniSequence(ByVal item147 As IdbItem, ByVal signallingSystemID As Integer, ByVal sequence As Integer)
        'Add an ANI sequence
        AddSequence(item147, signallingSystemID, 101, sequence)
    End Sub
    Private Sub AddEmergencySequence(ByVal item147 As IdbItem, ByVal signallingSystemID As Integer, ByVal sequence As Integer)
        'Add an Emergency sequence
        AddSequence(item147, signallingSystemID, 106, sequence)
    End Sub
    Private Sub AddStunSequence(ByVal item147 As IdbItem, ByVal signallingSystemID As Integer, ByVal sequence As Integer)
        'Add a Stun sequence
        AddSequence(item147, signallingSystemID, 222, sequence)
    End Sub
    Private Sub AddReviveSequence(ByVal item147 As IdbItem, ByVal signallingSystemID As Integer, ByVal sequence As Integer)
        'Add a Revive sequence
        AddSequence(item147, signallingSystemID, 223, sequence)
    End Sub

    ''' <summary>
    ''' The first listed record with the requested type wins. On False, the sequence parameter is
    ''' left untouched.
    ''' </summary>
    Private Function GetSequence(ByVal item147 As IdbItem, ByVal sequenceType As Integer, ByVal presetSequences() As Integer, ByRef sequence As Integer) As Boolean
        Dim RecordNr As Integer
        For Each RecordNr In presetSequences
            'Find all signalling system sequence data
            If item147.Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE").ValueLong(RecordNr) = sequenceType Then
                sequence = item147.Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE").ValueLong(RecordNr)
                Return True
            End If
        Next RecordNr
        Return (False)
    End Function
    Private Function AniSequence(ByVal item147 As IdbItem, ByVal presetSequences() As Integer) As Integer
        Dim seq As Integer
        If Not GetSequence(item147, 101, presetSequences, seq) Then
            ' This value is used when the network has no ANI (101) row.
            seq = 32769
        End If
        Return seq
    End Function
    Private Function EmergencySequence(ByVal item147 As IdbItem, ByVal presetSequences() As Integer) As Integer
        Dim seq As Integer
        If Not GetSequence(item147, 106, presetSequences, seq) Then
            ' This value is used when the network has no emergency (106) row.
            seq = 1
        End If
        Return seq
    End Function
    Private Function StunSequence(ByVal item147 As IdbItem, ByVal presetSequences() As Integer) As Integer
        Dim seq As Integer
        If Not GetSequence(item147, 222, presetSequences, seq) Then
            ' This must match the value EnsureMDCStunReceiveAckSequencesValid forces onto stun
            ' (222) rows.
            seq = 54272
        End If
        Return seq
    End Function
    Private Function ReviveSequence(ByVal item147 As IdbItem, ByVal presetSequences() As Integer) As Integer
        Dim seq As Integer
        If Not GetSequence(item147, 223, presetSequences, seq) Then
            ' This must match the value EnsureMDCStunReceiveAckSequencesValid forces onto revive
            ' (223) rows.
            seq = 54320
        End If
        Return seq

    End Function

    ''' <summary>
    ''' Returns False only when the user answers No to the warning. An empty value is replaced by
    ''' the field default and accepted without asking.
    ''' </summary>
    Public Function ValidateMDCSequence(ByVal tier As Itier, ByVal UIID As String, ByVal RecordNr As Integer, ByRef Value As Object) As Boolean
        'Compares the value to the initial default value.
        'This is used to verify, that the values are updated database core defaults.
        If Len6(Value) = 0 Then
            Value = tier.CurrentProvider.Items(146).Fields(UIID).DefaultValue
        ElseIf Not Object.Equals(Value, tier.CurrentProvider.Items(146).Fields(UIID).DefaultValue) Then
            'If value differs from initial default value, display a message!
            'MDC values differ from initial default value, hence display message warning user.
            Dim strMessage As String = TerminalSupportSoftwareResources.Properties.Resources.YouAreTryingToChangeTheMdcProtocolConstantsDoYouWantToProceed
            If MsgBoxResult.No = tier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) Then
                Return (False)
            End If
        End If
        Return (True)

    End Function

    ''' <summary>
    ''' Deletes every type 224 and 225 row in item 147.
    ''' </summary>
    Public Sub RemoveMDCStunReceiveAckSequences(ByVal mdc1200PresetSequences As IdbItem)
        'Remove MDC Stun and Revive Acknowledge Sequences where the sequence type = Stun Ack (224) or Revive Ack (225)
        Dim ItemNr As Integer
        ' The loop runs downward so that deletions do not shift unvisited records. Record 1 is
        ' never examined or deleted.
        For ItemNr = mdc1200PresetSequences.RecordCount To 2 Step -1
            If mdc1200PresetSequences.Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE").ValueLong(ItemNr) = 224 Or mdc1200PresetSequences.Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE").ValueLong(ItemNr) = 225 Then
                mdc1200PresetSequences.DeleteRecord(ItemNr)
            End If
        Next ItemNr
    End Sub

    ''' <summary>
    ''' Forces stun and revive rows to their fixed values. For each stun row it adds the stun
    ''' acknowledge and revive acknowledge rows for the same network if they are missing. A network
    ''' with a revive row but no stun row gets no acknowledge rows.
    ''' </summary>
    Public Sub EnsureMDCStunReceiveAckSequencesValid(ByVal mdc1200PresetSequences As IdbItem)
        'Ensure that all MDC1200 Stun and Revive sequences are valid

        'Ensure that each Stun sequence has its equivalent Stun Acknowledge sequence
        'Ensure that each Revive sequence has its equivalent Revive Acknowledge sequence
        Dim SortFields(1) As IdbField
        Dim RecordNr As Integer
        Dim Keys() As String
        Dim Data() As Object
        Dim Rows() As Integer
        With mdc1200PresetSequences
            ' The loop bounds are taken once, so rows appended during the loop are beyond the
            ' start index and are not revisited. Record 1 is skipped.
            For RecordNr = mdc1200PresetSequences.RecordCount To 2 Step -1

                If .Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE").ValueLong(RecordNr) = 222 Then
                    'Set the sequence to obey the constant across Talk Groups
                    .Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE").ValueLong(RecordNr) = 54272

                    'Add the Stun Ack sequence
                    ReDim Keys(2), Data(2)
                    Keys(0) = "DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID"
                    Keys(1) = "DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE"
                    Keys(2) = "DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE"

                    Data(0) = mdc1200PresetSequences.Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID").ValueLong(RecordNr)
                    Data(1) = 224
                    Data(2) = 53248

                    ' The search includes the sequence value. An existing 224 row for this network
                    ' with a different value does not match, so another row is appended.
                    If Not mdc1200PresetSequences.FindMatches(Keys, Data, Rows) Then
                        'The sequence does not exist
                        'Therefore, add it
                        mdc1200PresetSequences.AddRecord()
                        mdc1200PresetSequences.Fields(Keys(0)).ValueLong(mdc1200PresetSequences.RecordCount) = Data(0)
                        mdc1200PresetSequences.Fields(Keys(1)).ValueLong(mdc1200PresetSequences.RecordCount) = Data(1)
                        mdc1200PresetSequences.Fields(Keys(2)).ValueLong(mdc1200PresetSequences.RecordCount) = Data(2)
                    End If

                    'Add the Revive Ack sequence
                    ReDim Data(2)
                    Data(0) = mdc1200PresetSequences.Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID").ValueLong(RecordNr)
                    Data(1) = 225
                    Data(2) = 53296

                    If Not mdc1200PresetSequences.FindMatches(Keys, Data, Rows) Then
                        'The sequence does not exist
                        'Therefore, add it
                        mdc1200PresetSequences.AddRecord()
                        mdc1200PresetSequences.Fields(Keys(0)).ValueLong(mdc1200PresetSequences.RecordCount) = Data(0)
                        mdc1200PresetSequences.Fields(Keys(1)).ValueLong(mdc1200PresetSequences.RecordCount) = Data(1)
                        mdc1200PresetSequences.Fields(Keys(2)).ValueLong(mdc1200PresetSequences.RecordCount) = Data(2)
                    End If
                End If

                If .Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE").ValueLong(RecordNr) = 223 Then
                    'Set the sequence to obey the constant across Talk Groups
                    .Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE").ValueLong(RecordNr) = 54320
                End If
            Next RecordNr
        End With

        'Sort the records in item 147 according to two fields
        SortFields(0) = mdc1200PresetSequences.Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID")     'This sequence _MUST_ make no difference; 
        SortFields(1) = mdc1200PresetSequences.Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE")               'just some ordering is being done here!
        ' New rows were appended at the end, so the sort restores the same order SortItem147
        ' produces.
        mdc1200PresetSequences.SortValuesByField(SortFields, -1)

    End Sub

End Class
