Option Explicit On
Imports ComVectorLib1

Partial Friend Module modBackwardsCompatibility
#Region "Temporary Variables"
#End Region
#Region "Private Helper Methods"

    Private Sub StoreTrunkedPreambleLengths(provider As Types.Iprovider)
        ' Clearing first keeps values from an earlier conversion out of this one.
        _trunkedPreambleLengths.Clear()

        With CType(provider, Types.IPartitionReader).Items(230).Fields("DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH")
            For i = 1 To .RecordCount
                _trunkedPreambleLengths.Enqueue(.ValueLong(i))
            Next
        End With
    End Sub

    Private Sub StoreEnhancedLSMField(provider As Types.Iprovider)
        _DSDBM_APCO_ENHANCED_LSM_ADJACENT_CHANNEL_FILTER = CType(provider, Types.IPartitionReader).Items(221).Fields("DSDBM_APCO_ENHANCED_LSM_ADJACENT_CHANNEL_FILTER").ValueLong(1)
    End Sub

    Private Sub LoadEnhancedLSMField(provider As Types.Iprovider)
        ' Without a stored value the destination keeps its own setting.
        If _DSDBM_APCO_ENHANCED_LSM_ADJACENT_CHANNEL_FILTER Is Nothing Then
            Exit Sub
        End If
        CType(provider, Types.IPartitionReader).Items(221).Fields("DSDBM_APCO_ENHANCED_LSM_ADJACENT_CHANNEL_FILTER").ValueLong(1) = _DSDBM_APCO_ENHANCED_LSM_ADJACENT_CHANNEL_FILTER.Value
    End Sub

    Private Sub LoadTrunkedPreambleLengths(provider As Types.Iprovider)
        ' An empty queue means nothing was stored, and the destination is left as it is. If the
        ' destination has more records than were stored, Dequeue throws once the queue runs out.
        If _trunkedPreambleLengths.Count > 0 Then
            With CType(provider, Types.IPartitionReader).Items(230).Fields("DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH")
                For i = 1 To .RecordCount
                    .ValueLong(i) = _trunkedPreambleLengths.Dequeue()
                Next
            End With
        End If
    End Sub


    Private Sub LoadProviderDefaultRadioMenuItems(ByVal objDestProvider As Types.Iprovider)

        Dim item As Types.IdbItem
        Dim itemNumber As Integer

        Dim objDestPartition As Types.IdbPartition
        Dim index As Integer
        objDestPartition = CType(objDestProvider, Types.IProviderReader(Of Types.IdbPartition)).HeadPartition

        Dim arrItemsToLoadDefaults() As Integer = {4,
                                                   5,
                                                   81,
                                                   82,
                                                   90}

        ' Items missing from the destination are skipped, not created.
        For Each itemNumber In arrItemsToLoadDefaults
            If CType(objDestPartition, Types.IPartitionReader).Items.Exists(itemNumber) = True Then
                ' The item is emptied, then refilled to exactly MinRecords new records. For
                ' example, MinRecords of 3 leaves 3 records.
                CType(objDestPartition, Types.IPartitionReader).Items(itemNumber).EmptyItem(True)
                item = CType(objDestPartition, Types.IPartitionReader).Items(itemNumber)
                For index = 1 To item.MinRecords
                    item.AddRecord()
                Next
            End If
        Next

    End Sub


    Private Sub MapDatabaseChangesDB210ToDB242(tier As Types.Itier, objSrcProvider As Types.Iprovider, objDestProvider As Types.Iprovider)
        Dim index As Integer
        Dim objDestTorso As Types.IdbPartition
        Dim objDestHead As Types.IdbPartition
        Dim itemNumber As Integer
        Dim item As Types.IdbItem

        objDestTorso = CType(objDestProvider, Types.IProviderReader(Of Types.IdbPartition)).TorsoPartition
        objDestHead = CType(objDestProvider, Types.IProviderReader(Of Types.IdbPartition)).HeadPartition
        ' These torso items are rebuilt to their minimum record count with no existence check, so
        ' each must exist in the destination.
        For Each itemNumber In {3,
                            4,
                            60}
            item = CType(objDestTorso, Types.IPartitionReader).Items(itemNumber)
            item.EmptyItem(True)
            For index = 1 To item.MinRecords
                item.AddRecord()
            Next
            item = Nothing
        Next

        CType(objDestHead, Types.IPartitionReader).Items(3).EmptyItem(True)
        For index = 1 To CType(objDestHead, Types.IPartitionReader).Items(3).MinRecords
            CType(objDestHead, Types.IPartitionReader).Items(3).AddRecord()
        Next

    End Sub

    Private Sub MapDatabaseChangesDB242ToDB210(tier As Types.Itier, objSrcProvider As Types.Iprovider, objDestProvider As Types.Iprovider)

        Dim objDestTorso As Types.IdbPartition
        Dim objDestHead As Types.IdbPartition

        objDestTorso = CType(objDestProvider, Types.IProviderReader(Of Types.IdbPartition)).TorsoPartition
        objDestHead = CType(objDestProvider, Types.IProviderReader(Of Types.IdbPartition)).HeadPartition

        ' With Min and Max both set to 64, the item is held to exactly 64 records.
        CType(objDestTorso, Types.IPartitionReader).Items(3).MinRecords = 64
        CType(objDestTorso, Types.IPartitionReader).Items(3).MaxRecords = 64
        CType(objDestTorso, Types.IPartitionReader).Items(3).Fields("DSDBM_ANNUNCIATOR_INDICATOR_DURATION").Max = 7750

        CType(objDestTorso, Types.IPartitionReader).Items(4).MinRecords = 1
        CType(objDestTorso, Types.IPartitionReader).Items(4).MaxRecords = 75

        CType(objDestTorso, Types.IPartitionReader).Items(15).MinRecords = 6
        CType(objDestTorso, Types.IPartitionReader).Items(15).MaxRecords = 6

        CType(objDestTorso, Types.IPartitionReader).Items(18).MaxRecords = 3600

        CType(objDestTorso, Types.IPartitionReader).Items(21).Fields("DSDBM_NETWORK_TONE_BLANKING_DEACTIVATION_TIME").Max = 100
        CType(objDestTorso, Types.IPartitionReader).Items(21).Fields("DSDBM_NETWORK_TONE_BLANKING_DEACTIVATION_TIME").DefaultValue = 2

        CType(objDestTorso, Types.IPartitionReader).Items(24).Fields("DSDBM_PROGRAMMABLE_ACTION").Max = 24

        CType(objDestTorso, Types.IPartitionReader).Items(30).Fields("DSDBM_SELCALL_FIXED_FORMAT_BURSTS").Max = 1431
        CType(objDestTorso, Types.IPartitionReader).Items(36).Fields("DSDBM_SUBAUD_DCS_STOP_TONE_DURATION").Max = 200
        CType(objDestTorso, Types.IPartitionReader).Items(63).Fields("DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME").Min = 10

        CType(objDestTorso, Types.IPartitionReader).Items(65).MaxRecords = 361

        CType(objDestTorso, Types.IPartitionReader).Items(72).Fields("DSDBM_DTMF_PATCH_INTERTONE_TX_HOLD_TIME").Min = 10

        CType(objDestTorso, Types.IPartitionReader).Items(73).MaxRecords = 4095
        CType(objDestTorso, Types.IPartitionReader).Items(73).Fields("DSDBM_ALPHA_LABEL_LABEL").Max = 12

        CType(objDestTorso, Types.IPartitionReader).Items(79).MinRecords = 18
        CType(objDestTorso, Types.IPartitionReader).Items(79).MaxRecords = 18

        CType(objDestTorso, Types.IPartitionReader).Items(202).MaxRecords = 1024
        CType(objDestTorso, Types.IPartitionReader).Items(206).MaxRecords = 1024
        CType(objDestTorso, Types.IPartitionReader).Items(208).MaxRecords = 1024
        CType(objDestTorso, Types.IPartitionReader).Items(222).MaxRecords = 16

        ' Decrease max records for ANNUNCIATOR_INDICATOR
        CType(objDestHead, Types.IPartitionReader).Items(3).MinRecords = 64
        CType(objDestHead, Types.IPartitionReader).Items(3).MaxRecords = 64
        CType(objDestHead, Types.IPartitionReader).Items(3).Fields("DSDBM_ANNUNCIATOR_INDICATOR_DURATION").Max = 7750

        CType(objDestHead, Types.IPartitionReader).Items(24).MaxRecords = 24

        ' Decrease min records for LOGIC_CHANNEL_CONFIGURATION
        CType(objDestHead, Types.IPartitionReader).Items(15).MinRecords = 6
        CType(objDestHead, Types.IPartitionReader).Items(15).MaxRecords = 6
        CType(objDestHead, Types.IPartitionReader).Items(38).Fields("DSDBM_GROUP_SELECTION_TIMEOUT").DefaultValue = 1000

        CType(objDestHead, Types.IPartitionReader).Items(223).Fields("DSDBM_LONEWORKER_CHECKING_TIME").Min = 600
        CType(objDestHead, Types.IPartitionReader).Items(223).Fields("DSDBM_LONEWORKER_DELAY_TIME").Min = 60
        CType(objDestHead, Types.IPartitionReader).Items(223).Fields("DSDBM_MANDOWN_DELAY_TIME").Min = 60

        ' This runs after the limits above are set on the destination.
        RollbackScanGroupMembers(objDestProvider)

        End Sub

    Private Sub MapDatabaseChangesDB243ToDB244(tier As Types.Itier, objSrcProvider As Types.Iprovider, objDestProvider As Types.Iprovider)
        Dim objDestTorso As Types.IdbPartition
        Dim objSrcHead As Types.IdbPartition
        Dim vlValue As ComVectorLib1.VLong

        objDestTorso = CType(objDestProvider, Types.IProviderReader(Of Types.IdbPartition)).TorsoPartition
        objSrcHead = CType(objSrcProvider, Types.IProviderReader(Of Types.IdbPartition)).HeadPartition

        ' Records 75 and 76 are written directly, so item 4 must already hold at least 76 records.
        CType(objDestTorso, Types.IPartitionReader).Items(4).Fields("RepeatFlag").ValueLong(75) = 0
        CType(objDestTorso, Types.IPartitionReader).Items(4).Fields("RepeatFlag").ValueLong(76) = 0

        'security lock
        CType(objDestTorso, Types.IPartitionReader).Items(22).Fields("DSDBM_SECURITY_LOCK_SETTING").ValueLong(1) = CType(objSrcHead, Types.IPartitionReader).Items(86).Fields("DSDBM_SECURITY_LOCK_SETTING").ValueLong(1)

        vlValue = CType(objSrcHead, Types.IPartitionReader).Items(86).Fields("DSDBM_SECURITY_LOCK_PIN_CODE").ValueNumList(1)
        CType(objDestTorso, Types.IPartitionReader).Items(22).Fields("DSDBM_SECURITY_LOCK_PIN_CODE").ValueNumList(1) = vlValue

        'Fn Key Op Mode
        CType(objDestTorso, Types.IPartitionReader).Items(15).Fields("DSDBM_FN_KEY_OP_MODE").ValueLong(5) = 1
        CType(objDestTorso, Types.IPartitionReader).Items(15).Fields("DSDBM_FN_KEY_OP_MODE").ValueLong(6) = 1

    End Sub
    Private Sub MapDatabaseChangesDB255ToDB256(tier As Types.Itier, objSrcProvider As Types.Iprovider, objDestProvider As Types.Iprovider)
        Dim index As Integer
        Dim objDestTorso As Types.IdbPartition
        Dim item As Types.IdbItem
        Dim netKmdProfileID As Integer
        Dim apcoKMFProfileID As Integer

        objDestTorso = CType(objDestProvider, Types.IProviderReader(Of Types.IdbPartition)).TorsoPartition

        ' Records with a profile ID of zero or less are left unchanged, and OTAR is not enabled
        ' for them.
        item = CType(objDestTorso, Types.IPartitionReader).Items(200)
        For index = 1 To item.RecordCount
            netKmdProfileID = item.Fields("DSDBM_NETWORK_APCO_KMF_PROFILE_ID").ValueLong(index)
            If netKmdProfileID > 0 Then
                item.Fields("DSDBM_NETWORK_APCO_OTAR_ENABLE").ValueLong(index) = 1
                ' Item 233 is looked up in the destination, so its profile IDs must already be in
                ' place.
                apcoKMFProfileID = CType(objDestProvider, Types.IPartitionReader).Items(233).Fields("DSDBM_APCO_KMF_PROFILE_ID").FindLong(netKmdProfileID)
                ' The stored ID is the FindLong result minus one. For example, a result of 3 is
                ' stored as 2.
                item.Fields("DSDBM_NETWORK_APCO_KMF_PROFILE_ID").ValueLong(index) = apcoKMFProfileID - 1
            End If
        Next
        item = Nothing

        item = CType(objDestTorso, Types.IPartitionReader).Items(5)
        'set channel extended ALC enabled based on the value set for channel dependant ALC
        For index = 1 To item.RecordCount
            ' The extended ALC flag for each channel record takes the value of ChannelANR in that
            ' same record.
            item.Fields("DSDBM_CHANNEL_EXTENDED_ALC_ENABLED").ValueLong(index) = item.Fields("ChannelANR").ValueLong(index)
        Next
        item = Nothing
    End Sub
    Private Sub MapDatabaseChangesDB242ToDB243(ByVal tier As Types.Itier, ByVal objSrcProvider As Types.Iprovider, ByVal objDestProvider As Types.Iprovider)

        ' This version step only updates the menu, through the shared tier's menu editor on the
        ' destination.
        gobjLocalTier.MenuEdit.APCOUpdateMenuDB242ToDB243(objDestProvider)

    End Sub

#End Region
End Module
