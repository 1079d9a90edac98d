Imports T8200
Imports Types
Imports XpaCore

Public Class clsDTMF
    Inherits T8200.DtmfBase

    ''' <summary>
    ''' Pairs a preset sequence view item number with its key field and the sequence type that picks
    ''' its slot in item 66.
    ''' </summary>
    Friend Structure tPresetSequence
        Public Item As Integer
        Public UIID As String
        Public MinSeqType As cpcvnw_callSequenceType_t
    End Structure

    Private Function PresetSequence(Item As Integer, UIID As String, MinSeqType As cpcvnw_callSequenceType_t) As tPresetSequence
        Dim result As tPresetSequence
        result.Item = Item
        result.UIID = UIID
        result.MinSeqType = MinSeqType
        Return result
    End Function

    ''' <summary>
    ''' Writes the current network's ANI and emergency sequences from the view items 1127 and 1128
    ''' back into item 66. Always returns True, even when nothing is copied.
    ''' </summary>
    Public Function SetFilteredSequences(objTier As Itier) As Boolean
        Dim SequenceTypes() As tPresetSequence = {PresetSequence(1127, "DSDBM_DTMF_ANI_ID", cpcvnw_callSequenceType_t.CPCVNW_MIN_ANI_SEQUENCE), _
                                                    PresetSequence(1128, "DSDBM_DTMF_EMERGENCY_ID", cpcvnw_callSequenceType_t.CPCVNW_MIN_EMERGENCY_SEQUENCE)
                                                }
        Dim provider = objTier.CurrentProvider
        ' The current network is read from record 1.
        Dim lngCurrentNetworkNr As Integer = provider.Field("CurrentNetworkNr").ValueLong(1)
        ' A network number past the last DTMF record has no preset pair to write, so nothing is
        ' done.
        If lngCurrentNetworkNr > provider.Items(64).RecordCount Then Return True
        Dim destination = provider.Items(66)
        For Each SequenceType In SequenceTypes
            Dim source = provider.Items(SequenceType.Item)
            ' An empty view item is skipped and leaves its item 66 slot unchanged.
            If source.RecordCount = 0 Then Continue For
            Select Case SequenceType.MinSeqType
                Case cpcvnw_callSequenceType_t.CPCVNW_MIN_ANI_SEQUENCE
                    ' Item 66 keeps each network's pair at record 2n (ANI) and 2n+1 (emergency),
                    ' matching GetANISequenceRecord. For example, network 3 writes records 6 and
                    ' 7. The view is read at record n, so view records must line up with DTMF
                    ' record numbers.
                    destination.Fields("DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI").ValueString(lngCurrentNetworkNr * 2) = source.Fields("DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI").ValueString(lngCurrentNetworkNr)
                Case cpcvnw_callSequenceType_t.CPCVNW_MIN_EMERGENCY_SEQUENCE
                    destination.Fields("DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI").ValueString(lngCurrentNetworkNr * 2 + 1) = source.Fields("DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI").ValueString(lngCurrentNetworkNr)
            End Select
        Next
        Return True
    End Function

    ''' <summary>
    ''' Shows a message box and returns False on the first rule broken. An empty value is only
    ''' rejected where something still depends on the sequence.
    ''' </summary>
    Public Overridable Function ValidateDTMFSequence(tier As Itier, uiid As String, recordNumber As Integer, value As String) As Boolean
        Dim validationOk = True
        Dim provider = tier.CurrentProvider
        If String.IsNullOrEmpty(value) Then
            ' And and Or do not short-circuit, so all three fields are read even when the uiid
            ' does not match.
            If uiid = "DTMFEmergencySequence" _
               And provider.Field("EmergencyEnabled").ValueLong(recordNumber) = 1 _
               And provider.Field("EmCalloutType").ValueLong(recordNumber) <> 0 Then
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheEmergencySequenceForThisProfileCannotBeSetToNoneAsItIsBeingUsedByADedicatedEmergencyChannel, MsgBoxStyle.Exclamation)
                validationOk = False
            ElseIf uiid = "DTMFAniSequence8200" Then
                If provider.Field("EmCyclingANI").ValueLong(recordNumber) = 1 Then
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.IfYouWishToHaveAnEmptyAniSequenceYouMustFirstDisableEmergencyAni, MsgBoxStyle.Exclamation)
                    validationOk = False
                End If
                ' Checked only if the cycling ANI rule passed, so at most one message is shown.
                If validationOk _
                    And (provider.Field("SignallingOnPTTPress_t9k").ValueLong(recordNumber) = 1 _
                    Or provider.Field("SignallingOnPTTRelease_t9k").ValueLong(recordNumber) = 1) Then
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisAniSequenceCannotBeDeletedsignallingOnPttPressOrSignallingOnPttReleaseForThisProfileIsUsingThisS, MsgBoxStyle.Exclamation)
                    validationOk = False
                End If
            End If
        ElseIf Left(value, 1) = "-" Or Right(value, 1) = "-" Then
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheDtmfSequenceCanNotStartOrEndWithAGap, MsgBoxStyle.Exclamation)
            validationOk = False
        End If
        provider = Nothing
        Return validationOk
    End Function

    'Adds a SigSystem to the DSDB so that the relevant items in the DB wizard can be used.
    Public Sub AddDTMFSigSystem(ByVal objTier As Itier, ByVal lngRecordNr As Integer, Optional ByVal lngProfileId As Integer = 0)
        Dim lngDTMFRecordNr As Integer
        Dim lngNewRecord2Nr As Integer
        Dim lngToneSetupRecordNr As Integer
        Dim currentProvider As Iprovider = objTier.CurrentProvider
        Dim objToneSetupItem As IdbItem = currentProvider.Items(63)
        Dim objDTMFItem As IdbItem = currentProvider.Items(64)
        Dim objPresetSeqItem As IdbItem = currentProvider.Items(66)

        ' A profile id of 0 means none was supplied, so the NetworkID of lngRecordNr is used
        ' instead.
        If lngProfileId = 0 Then
            lngProfileId = currentProvider.Field("NetworkID").ValueLong(lngRecordNr)
        End If
        lngToneSetupRecordNr = objToneSetupItem.AddRecord()
        lngDTMFRecordNr = objDTMFItem.AddRecord
        ' The DTMF record is linked to its signalling system and to the tone setup record added
        ' just above.
        objDTMFItem.Fields("DTMFNetworkSigSystemID").ValueLong(lngDTMFRecordNr) = lngProfileId
        objDTMFItem.Fields("DTMFNetworkToneSetupRecord").ValueLong(lngDTMFRecordNr) = lngToneSetupRecordNr

        'For each new signalling system we need a record in dtmfNetworkPresetSeq for ANI and one for Emergency.
        lngNewRecord2Nr = objPresetSeqItem.AddRecord()
        objPresetSeqItem.Fields("DTMFNetworkPresetSeqSigSysID").ValueLong(lngNewRecord2Nr) = lngProfileId
        objPresetSeqItem.Fields("DTMFNetworkPresetSeqType").ValueLong(lngNewRecord2Nr) = cpcvnw_callSequenceType_t.CPCVNW_MIN_ANI_SEQUENCE

        ' The ANI record must be added before the emergency record. This keeps the 2n/2n+1 pair
        ' order in item 66.
        lngNewRecord2Nr = objPresetSeqItem.AddRecord()
        objPresetSeqItem.Fields("DTMFNetworkPresetSeqSigSysID").ValueLong(lngNewRecord2Nr) = lngProfileId
        objPresetSeqItem.Fields("DTMFNetworkPresetSeqType").ValueLong(lngNewRecord2Nr) = cpcvnw_callSequenceType_t.CPCVNW_MIN_EMERGENCY_SEQUENCE
        currentProvider = Nothing
    End Sub

    'Adds that SigSystem to the DTMFNetworkPresetSeq_* items
    Public Sub AddDTMFSigSystemViewItems(ByVal objTier As Itier, ByVal lngRecordNr As Integer, ByVal lngProfileId As Integer)
        Dim lngNextRecordNr As Integer
        Dim currentProvider As Iprovider = objTier.CurrentProvider
        Dim objPresetSeqANI As IdbItem = currentProvider.Items(1127)
        Dim objPresetSeqEmer As IdbItem = currentProvider.Items(1128)

        'If the ProfileID is supplied then there is no need to check for one.
        If lngProfileId = 0 Then
            lngProfileId = currentProvider.Field("NetworkID").ValueLong(lngRecordNr)
        End If


        'add record to preset sequence ANI
        lngNextRecordNr = objPresetSeqANI.AddRecord
        ' View records start with an empty sequence. The ANI and emergency views get one record
        ' each, so their record numbers stay in step.
        objPresetSeqANI.Fields("DTMFNetworkPresetSeqSigSysID").ValueLong(lngNextRecordNr) = lngProfileId
        objPresetSeqANI.Fields("DTMFNetworkPresetSeqType").ValueLong(lngNextRecordNr) = cpcvnw_callSequenceType_t.CPCVNW_MIN_ANI_SEQUENCE
        objPresetSeqANI.Fields("DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI").ValueString(lngNextRecordNr) = String.Empty

        'add record to preset sequence Emergency
        lngNextRecordNr = objPresetSeqEmer.AddRecord
        objPresetSeqEmer.Fields("DTMFNetworkPresetSeqSigSysID").ValueLong(lngNextRecordNr) = lngProfileId
        objPresetSeqEmer.Fields("DTMFNetworkPresetSeqType").ValueLong(lngNextRecordNr) = cpcvnw_callSequenceType_t.CPCVNW_MIN_EMERGENCY_SEQUENCE
        objPresetSeqEmer.Fields("DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI").ValueString(lngNextRecordNr) = String.Empty

        currentProvider = Nothing
    End Sub

    'Create the appropriate preset sequences in the UI
    Public Sub CreatePresetSequenceViews(objTier As Itier)
        Dim currentProvider = objTier.CurrentProvider
        Dim source As IdbItem = currentProvider.Items(66)
        Dim itemANI As IdbItem = currentProvider.Items(1127)
        Dim itemEmergency As IdbItem = currentProvider.Items(1128)
        Dim labelItem = currentProvider.Items(73)
        'Clear down old items
        itemANI.EmptyItem(False)
        itemEmergency.EmptyItem(False)

        Dim newRecord As Integer, lngArrayElement As Integer
        If currentProvider.Items(64).RecordCount <> 0 Then
            For lngItemRecordNr = 1 To source.RecordCount
                ' A label reference of 0 means no label. Otherwise the label sits one record
                ' further on, so reference 2 reads label record 3.
                lngArrayElement = source.Fields("DSDBM_DTMF_NETWORK_TX_CALL_LABEL_REF").ValueLong(lngItemRecordNr)
                If lngArrayElement <> 0 Then
                    source.Fields("DSDBM_DTMF_NETWORK_PRESET_CALL_LABEL").ValueString(lngItemRecordNr) = labelItem.Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(lngArrayElement + 1)
                End If
            Next

            Dim matchIndexes() As Integer = Nothing
            Dim profileId As Integer
            Dim sequenceType As Integer
            Dim destination As IdbItem
            Dim keyUIID As String = String.Empty
            Dim recordNumber As Integer
            ' Views are filled in DTMF record order. A view record number matches its DTMF record
            ' only when each profile has exactly one ANI match and one emergency match.
            For recordNumberProfile = 1 To currentProvider.Items(64).RecordCount
                profileId = currentProvider.Items(64).Fields("DTMFNetworkSigSystemID").ValueLong(recordNumberProfile)
                'find all sequences for this profile in the typeAndProfileLookup table
                If source.FindMatchesLong("DTMFNetworkPresetSeqSigSysID", profileId, matchIndexes) Then
                    For Each index In matchIndexes
                        sequenceType = source.Fields("DTMFNetworkPresetSeqType").ValueLong(index)
                        Select Case sequenceType
                        ' Every ANI variant goes to the ANI view and every emergency variant to
                        ' the emergency view. Any other type is left out of both.
                        Case cpcvnw_callSequenceType_t.CPCVNW_MIN_ANI_SEQUENCE, _
                            cpcvnw_callSequence_varSpeedCyclingAniIdSequence, _
                            cpcvnw_callSequence_cyclingAniAndTxIdSequence, _
                            cpcvnw_callSequence_constantSpeedCyclingAniIdSequence, _
                            cpcvnw_callSequenceType_t.CPCVNW_MAX_ANI_SEQUENCE
                            destination = itemANI
                            keyUIID = "DSDBM_DTMF_ANI_ID"
                        Case cpcvnw_callSequenceType_t.CPCVNW_MIN_EMERGENCY_SEQUENCE, _
                            cpcvnw_callSequence_varSpeedEmergencySequence, _
                            cpcvnw_callSequence_cyclingEmergencyAndCallCancelSequence, _
                            cpcvnw_callSequence_constantSpeedEmergencySequence, _
                            cpcvnw_callSequenceType_t.CPCVNW_MAX_EMERGENCY_SEQUENCE
                            destination = itemEmergency
                            keyUIID = "DSDBM_DTMF_EMERGENCY_ID"
                        Case Else
                            destination = Nothing
                        End Select
                        If destination IsNot Nothing Then
                            'Create new record in view items
                            recordNumber = destination.AddRecord
                            'Copy linked items to view item.
                            source.CopyRecordToItem(index, destination, recordNumber)
                            'Populate the key for this view - a ValueList containing the allowed values for the network item
                            destination.Fields(keyUIID).ValueLong(recordNumber) = sequenceType
                        End If
                    Next
                End If

            Next recordNumberProfile
        End If
        currentProvider = Nothing
    End Sub

    Public Sub DeleteDTMFSigSystem(ByVal objTier As Itier, ByVal lngRecordNr As Integer)
        Dim lngDTMFRecordNr As Integer
        Dim lngNetworkId As Integer
        Dim lngNextRecordNr As Integer
        Dim currentProvider As Iprovider = objTier.CurrentProvider
        Dim objToneSetupItem As IdbItem = currentProvider.Items(63)
        Dim objDTMFItem As IdbItem = currentProvider.Items(64)
        Dim objPresetSeqItem As IdbItem = currentProvider.Items(66)
        Dim lngToneSetupRecordNr As Integer

        'Delete the record in DTMFNetworks and DTMFNetworkPresetSeq which was added when DTMF was added to the 
        'network defined at lngRecordNr.
        lngDTMFRecordNr = lngRecordNr
        lngNetworkId = objDTMFItem.Fields("DTMFNetworkSigSystemID").ValueLong(lngDTMFRecordNr)
        ' The tone setup record is taken to have the same number as the DTMF record.
        lngToneSetupRecordNr = lngDTMFRecordNr
        ' The loop walks backwards so that deleting a record does not shift records not yet
        ' visited. It stops at 2, so record 1 is never deleted.
        For lngNextRecordNr = objPresetSeqItem.RecordCount To 2 Step -1
            If objPresetSeqItem.Fields("DTMFNetworkPresetSeqSigSysID").ValueLong(lngNextRecordNr) = lngNetworkId Then
                objPresetSeqItem.DeleteRecord(lngNextRecordNr)
            End If
        Next
        objToneSetupItem.DeleteRecord(lngToneSetupRecordNr)

        objDTMFItem.DeleteRecord(lngDTMFRecordNr)
        currentProvider = Nothing
    End Sub

    ''' <summary>
    ''' Both views are deleted at the same record number, which relies on their records being in
    ''' step.
    ''' </summary>
    Public Sub DeleteDTMFSigSystemViewItems(tier As Itier, lngRecordNr As Integer)
        tier.CurrentProvider.Items(1127).DeleteRecord(lngRecordNr)
        tier.CurrentProvider.Items(1128).DeleteRecord(lngRecordNr)
    End Sub

    Public Function GetEmergencySequence(tier As Itier, lngRecordNr As Integer) As String
        Return tier.CurrentProvider.Items(1128).Fields("DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI").ValueString(lngRecordNr)
    End Function

    Public Function GetANISequenceRecord(ByVal objTier As Itier, _
                                     ByVal lngDTMFRecordNr As Integer) As Integer
        ' The ANI sequence for DTMF record n is at item 66 record 2n. For example, record 4 maps
        ' to 8.
        Return lngDTMFRecordNr * 2
    End Function

    Public Function GetEmergencySequenceRecord(ByVal objTier As Itier, _
                                     ByVal lngDTMFRecordNr As Integer) As Integer
        ' The emergency sequence follows its ANI record. For example, record 4 maps to 9.
        Return (lngDTMFRecordNr * 2) + 1
    End Function

    Public Function OnPostReadProcessing(ByVal tier As Itier) As Boolean
        Dim lngMaxDTMF As Integer
        Dim lngNextDTMF As Integer
        Dim lngSignallingType As Integer
        Dim lngCallMute As Integer
        Dim blnSuccess As Boolean = False
        lngMaxDTMF = tier.CurrentProvider.Items(21).RecordCount
        Dim objDCM As IdbItem = tier.CurrentProvider.Items(21)
        '#13145 DTMF: if call access set to direct push to talk, ensure these fields have disabled values. 
        For lngNextDTMF = 1 To lngMaxDTMF
            lngSignallingType = objDCM.Fields("SignallingType").ValueLong(lngNextDTMF)
            lngCallMute = objDCM.Fields("CallMute").ValueLong(lngNextDTMF)
            ' The inhibit fields are cleared only where CallMute was 1. Records with signalling
            ' type 2 and CallMute 0 keep their inhibit values.
            If (lngSignallingType = 2) And (lngCallMute = 1) Then
                objDCM.Fields("CallMute").ValueLong(lngNextDTMF) = 0
                objDCM.Fields("InhibitPTTTxWhenCallInactive").ValueLong(lngNextDTMF) = 0
                objDCM.Fields("InhibitEPTT1WhenCallInactive").ValueLong(lngNextDTMF) = 0
            End If

        Next

        objDCM = Nothing
        ' Always returns True.
        Return True
    End Function

    Public Overridable Sub BackwardsCompatibilityRepairMissingDtmfSequences(sourceProvider As Iprovider, destProvider As Iprovider, messenger As ITransMessage)
        ' The user is told only when at least one blank sequence had to be added.
        If DetectAndRepairMissingDtmfSequences(sourceProvider, destProvider) Then
            messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.BackwardsCompatibilityDetectedAndRepairedInvalidDtmfSequences, MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds item 66 in the destination from the source. Returns True only if a blank sequence
    ''' was created.
    ''' </summary>
    Friend Overridable Function DetectAndRepairMissingDtmfSequences(sourceProvider As Iprovider, destProvider As Iprovider) As Boolean
        Dim digitalCallMode = sourceProvider.Items(21)
        Dim source = sourceProvider.Items(66)
        Dim destination = destProvider.Items(66)
        ' There is one id per record in item 21. A repeated NetworkPointer adds its pair again.
        Dim dtmfNetworkIdsInUse As IEnumerable(Of Integer) = From rn In digitalCallMode.RecordNumbers _
                                                             Select digitalCallMode.Fields("NetworkPointer").ValueLong(rn)
        destination.EmptyItem(True)
        ' Record 1 is copied unchanged ahead of all pairs, so the pairs start at record 2.
        Dim index = destination.AddRecord
        'Copy current sequences over
        source.CopyRecordToItem(1, destination, index)

        Dim sigIdField = destination.Fields("DTMFNetworkPresetSeqSigSysID")
        Dim seqTypeField = destination.Fields("DTMFNetworkPresetSeqType")
        Dim seqStringField = destination.Fields("DTMFNetworkPresetSequence")
        Dim repaired = False
        ' Only ids referenced from item 21 are carried over. Sequences for other signalling
        ' systems are dropped.
        For Each profileId In dtmfNetworkIdsInUse
            Dim requiredSequenceTypes As cpcvnw_callSequenceType_t() = {cpcvnw_callSequenceType_t.CPCVNW_MIN_ANI_SEQUENCE,
                                                                        cpcvnw_callSequenceType_t.CPCVNW_MIN_EMERGENCY_SEQUENCE}
            ' Each id gets an ANI record followed by an emergency record, in that order.
            For Each reqType In requiredSequenceTypes
                index = destination.AddRecord()
                Dim matchingSequenceIndex = FindMatchingRecord(source, profileId, reqType)
                ' 0 means no match; record numbers here start at 1.
                If matchingSequenceIndex <> 0 Then
                    source.CopyRecordToItem(matchingSequenceIndex, destination, index)
                Else
                    'no matching sequence found. Add a blank preset sequence for this profile.
                    sigIdField.ValueLong(index) = profileId
                    seqTypeField.ValueLong(index) = reqType
                    ' A missing sequence gets an empty digit list, so later reads find a record of
                    ' the right type.
                    seqStringField.ValueNumList(index) = New ComVectorLib1.VLong()
                    repaired = True
                End If
            Next
        Next
        Return repaired
    End Function

    Private Function FindMatchingRecord(dtmfSequences As IdbItem, networkId As Integer, sequenceType As cpcvnw_callSequenceType_t) As Integer
        ' The first matching record wins. FirstOrDefault gives 0 when nothing matches.
        Dim matchingSequenceIndex As Integer = (From recordNumber In dtmfSequences.RecordNumbers
                                               Where dtmfSequences.Fields("DTMFNetworkPresetSeqSigSysID").ValueLong(recordNumber) = networkId _
                              AndAlso dtmfSequences.Fields("DTMFNetworkPresetSeqType").ValueLong(recordNumber) = sequenceType
                                               Select recordNumber).FirstOrDefault()
        Return matchingSequenceIndex
    End Function

End Class
