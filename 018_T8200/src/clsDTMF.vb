Imports DorteTia.VB6Library

Friend Class clsDTMF
    Inherits DtmfBase

    Public Function InitialisePresetCall(ByVal objTier As Types.Itier) As Boolean
        'The alpha label reference needs adding to this new record,
        'rather than duplicating effort just call the label string generator,
        'sending the new label to be checked against all similar network
        'sequences.

        Dim objLabelItem As Types.IdbItem
        Dim lngLabelRec As Integer

        'Get the New DTMF Network Preset Call
        objLabelItem = objTier.CurrentProvider.Items(1126)
        With objLabelItem
           ' The new record is taken to be the last one in the item, and the label is generated
           ' for that record.
           lngLabelRec = .RecordCount
           .Fields("DSDBM_DTMF_NETWORK_PRESET_CALL_LABEL").ValueString(lngLabelRec) = _
                gobjLocalTier.AlphaLabelUtil.GetNewLabel(lngLabelRec, objLabelItem, _
                objTier.Messenger.Translate(TerminalSupportSoftwareResources.Properties.Resources.PresetCall_Tk0_, lngLabelRec), _
                "DSDBM_DTMF_NETWORK_PRESET_CALL_LABEL", TerminalSupportSoftwareResources.Properties.Resources.PresetCall_Tk0_, _
                TerminalSupportSoftwareResources.Properties.Resources.Pre_Tk0_, lngLabelRec)
        End With

        Return True

    End Function

    Public Function InitialiseChannelPresetCall(ByVal objTier As Types.Itier) As Boolean
        'The alpha label reference needs adding to this new record,
        'rather than duplicating effort just call the label string generator,
        'sending the new label to be checked against all similar channel
        'sequences.
        'Also we set the zone and channel parent references here, which are used
        'to point to a channel specific set of presets.

        Dim objLabelItem As Types.IdbItem
        Dim lngLabelRec As Integer
        Dim lngChannelRec As Integer
        Dim lngZoneId As Integer
        Dim lngChannel As Integer
        Dim objProv As Types.Iprovider

        'Get the Channel Ref for Parents of the newly added Channel Preset Call record
        objProv = objTier.CurrentProvider
        objLabelItem = objProv.Items(1125)
        ' CurrentChannelNr is a record of item 5.
        lngChannelRec = objProv.Field("CurrentChannelNr").ValueLong(1)

        With objProv.Items(5)
            lngZoneId = .Fields("ZoneID").ValueLong(lngChannelRec)
            lngChannel = .Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(lngChannelRec)
        End With
        objProv = Nothing

        'Get the New DTMF Channel Preset Call
        With objLabelItem
            ' The new record is taken to be the last one in the item.
            lngLabelRec = .RecordCount
            .Fields("DSDBM_DTMF_CHANNEL_PRESET_CALL_LABEL").ValueString(lngLabelRec) = _
                gobjLocalTier.AlphaLabelUtil.GetNewLabel(lngLabelRec, objLabelItem, _
                objTier.Messenger.Translate(TerminalSupportSoftwareResources.Properties.Resources.PresetCall_Tk0_, lngLabelRec), _
                "DSDBM_DTMF_CHANNEL_PRESET_CALL_LABEL", TerminalSupportSoftwareResources.Properties.Resources.PresetCall_Tk0_, _
                TerminalSupportSoftwareResources.Properties.Resources.Pre_Tk0_, lngLabelRec)
            ' The zone and channel refs keep the new preset within the channel filter used by the
            ' grid and by SetFilteredChannelSequences.
            .Fields("DSDBM_PRESET_CALL_ZONE_REF").ValueLong(lngLabelRec) = lngZoneId
            .Fields("DSDBM_PRESET_CALL_CHANNEL_REF").ValueLong(lngLabelRec) = lngChannel
            With .Fields("DSDBM_DTMF_CHANNEL_PRESET_CALL_ID")
                .ValueLong(lngLabelRec) = objTier.CurrentProvider.Field("DSDBM_DTMF_CHANNEL_PRESET_CALL_ID").GetNextAvailableId(-1, -1)
            End With
        End With
        Return True

    End Function

    Public Function UpdateFilteredChannelPresets(ByVal objTier As Types.Itier, ByVal lngNewChanRecord As Integer) As Boolean
        'Purpose : To empty the Channel Preset table, each time a different channel is selected.
        '          Then filter the preset table by the new channel.
        'Inputs  : lngNewChanRecord - the channel record to filter by
        'Outputs : Preset table filtered by channel

        'This function may be called prior to the current channel pointer being set.
        'Pass in the new add channel rec so all parental refs can be
        'filtered by this rather than current channel.
        Dim objChanItem As Types.IdbItem
        Dim objChanPresetItemStatic As Types.IdbItem
        Dim objChanPresetItem As Types.IdbItem
        Dim lngZoneId As Integer
        Dim lngChannel As Integer
        Dim objProv As Types.Iprovider
        Const cstrFltField1 As String = "DSDBM_PRESET_CALL_ZONE_REF"    'used for localised preset call filtering
        Const cstrFltField2 As String = "DSDBM_PRESET_CALL_CHANNEL_REF" 'used for localised preset call filtering

        objProv = objTier.CurrentProvider
        objChanItem = objProv.Items(5)
        ' With no channels, -1 is used for both refs in the filter.
        If objChanItem.RecordCount <> 0 Then
            lngZoneId = objChanItem.Fields("ZoneID").ValueLong(lngNewChanRecord)
            lngChannel = objChanItem.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(lngNewChanRecord)
        Else
            lngZoneId = -1
            lngChannel = -1
        End If
        objChanItem = Nothing
        objChanPresetItemStatic = objProv.Items(1129)
        objChanPresetItem = objProv.Items(1125)
        ' The visible presets are emptied before the copy, so none from the previously selected
        ' channel remain.
        objChanPresetItem.EmptyItem(True)
        objChanPresetItemStatic.CopyToItemByFilter(objChanPresetItem, New String() {cstrFltField1, cstrFltField2}, New Object() {lngZoneId, lngChannel})
        objProv = Nothing

        'To set the Preset Call filters.
        objTier.Messenger.RefreshGridByUIID("DSDBM_DTMF_CHANNEL_PRESET_CALL_LABEL")

        Return True

    End Function

    Public Function FindDTMFNetworkSequence(ByVal objTier As Types.Itier, _
                                            ByVal strSequence As String, ByVal lngSigSysId As Integer, _
                                            ByVal lngEnum As Integer) As Integer
        'Purpose : Finds a sequence if any, matching the sequence input to this function.
        'Inputs  : strSequence - String containing sequence we are trying to match.
        '          lngSigSysId - The Dtmf Sig Sys that all the sequences must exist under.
        '          lngEnum - Represent the Ani, Emergency or AutoAck sequence.
        'Outputs : Long representing the Dtmf Call that the Sequence matched with.
        Dim lngCount As Integer
        Dim lngRec As Integer
        Dim lngStartEnum As Integer
        Dim alngRecs() As Integer
        Dim strCurrentSequence As String = String.Empty

        FindDTMFNetworkSequence = -1
        If strSequence = vbNullString Then Exit Function
        If StrComp(strSequence, "") = 0 Then Exit Function
        ' Each sequence kind is searched within its own type range: ANI 101 to 105, emergency 106
        ' to 110, and 111 to 120 for enum 111. Any other lngEnum leaves the upper bound at 0.
        Select Case lngEnum
            Case 101
                lngStartEnum = 105
            Case 111
                lngStartEnum = 120
            Case 106
                lngStartEnum = 110
        End Select

        With objTier.CurrentProvider.Items("66")
            If .GetMatchingRecordsRangeLong("DTMFNetworkPresetSeqType", lngEnum, lngStartEnum, alngRecs) Then
                For lngCount = VB6ArrayMethods.LBound6(alngRecs) To VB6ArrayMethods.UBound6(alngRecs)
                    lngRec = alngRecs(lngCount)
                    If .Fields("DTMFNetworkPresetSeqSigSysID").ValueLong(lngRec) = lngSigSysId Then
                        strCurrentSequence = .Fields("DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI").ValueString(lngRec)
                        If StrComp(strSequence, strCurrentSequence) = 0 Then
                            Exit For
                        End If
                    End If
                    ' -1 is set after every record that is not a match, so the loop only ends with
                    ' a record number when Exit For leaves on a match.
                    lngRec = -1
                Next lngCount
            End If
        End With

        ' The result is returned as a 0-based record of item 66. If no record was in range, lngRec
        ' stays 0 and the decrement still gives -1.
        If lngRec <> -1 Then
            lngRec -= 1
        End If
        Return lngRec

    End Function

    ''' <summary>
    ''' Purpose : General controling sub, to call sub routines to get the dtmf data.
    ''' </summary>
    ''' <param name="objTier"></param>
    ''' <remarks></remarks>
    Public Sub GetDTMF(ByVal objTier As Types.Itier)

        GetChannelDtmfCalls(objTier)
        GetDTMFNetworkPresets(objTier)

    End Sub

    ''' <summary>
    ''' Sets the data from 8200 data structure to 5200 structure
    ''' </summary>
    ''' <param name="objTier"></param>
    ''' <remarks></remarks>
    Public Sub SetDTMF(ByVal objTier As Types.Itier)

        ' Both calls add records to the alpha label item 73, so their order decides which label
        ' record numbers, and therefore which stored pointers, each list gets.
        SetChannelDTMFCalls(objTier)
        SetDTMFNetworkPresets(objTier)

        Dim lngRec As Integer 'all
        Dim objProvider As Types.Iprovider
        Dim oItem As Types.IdbItem '8200

        objProvider = objTier.CurrentProvider

        oItem = objProvider.Items(64)

        ' Each tone setup record is set to its own 0-based position. Record 1 gets 0 and record 3
        ' gets 2.
        For lngRec = 1 To oItem.RecordCount
            oItem.Fields("DTMFNetworkToneSetupRecord").ValueLong(lngRec) = lngRec - 1
        Next
        objProvider = Nothing

    End Sub

    ''' <summary>
    ''' Initialises a newly added preset sequence with its type, its signalling system and its id,
    ''' and offers to use an ani or emergency sequence by default for all channels.
    ''' </summary>
    ''' <param name="objTier"></param>
    ''' <remarks></remarks>
    Public Function InitialisePresetSequence(ByVal objTier As Types.Itier, ByVal strGrid As String) As Boolean

        Dim lngFirstEnum As Integer
        Dim lngCurrDtmfSigSysId As Integer
        Dim lngGridItem As Integer
        Dim lngNewRec As Integer
        Dim objGridItem As Types.IdbItem
        Dim strGridIdField8200 As String
        Dim strWarning As String = String.Empty

        strGridIdField8200 = String.Empty

        Select Case strGrid
            Case "DTMFNetworkPresets"
                lngGridItem = 1126
                lngFirstEnum = 1
                strGridIdField8200 = "DSDBM_DTMF_NETWORK_CALL_ID"

            Case "DTMFAniSequences"
                lngGridItem = 1127
                lngFirstEnum = 101
                strGridIdField8200 = "DSDBM_DTMF_ANI_ID"

            Case "DTMFEmergencySequences"
                lngGridItem = 1128
                lngFirstEnum = 106
                strGridIdField8200 = "DSDBM_DTMF_EMERGENCY_ID"

        End Select

        'In the 8200 all the presets are filtered by the dtmf system and sequence type.
        'With a new sequence, we need to determine the current dtmf system and set that as the parent
        'to the preset sequence.
        With objTier.CurrentProvider
            objGridItem = .Items(lngGridItem)
            ' CurrentDTMFNr is a record number in item 64, and it is turned into the sig sys id
            ' here.
            lngCurrDtmfSigSysId = .Items(64).Fields("DTMFNetworkSigSystemID").ValueLong(.Field("CurrentDTMFNr").ValueLong(1))
        End With

        With objGridItem
            'set the preset type and the parent sig sys to the new record
            lngNewRec = .RecordCount
            ' The type is the kind's first enum plus the record's position in the grid. The third
            ' ANI record gets 101 + 2 = 103. The grid only holds sequences of the current sig sys,
            ' so its positions match that system's types.
            .Fields("DTMFNetworkPresetSeqType").ValueLong(lngNewRec) = lngFirstEnum + (lngNewRec - 1)
            .Fields("DTMFNetworkPresetSeqSigSysID").ValueLong(lngNewRec) = lngCurrDtmfSigSysId
            With .Fields(strGridIdField8200)
                .ValueLong(lngNewRec) = objTier.CurrentProvider.Field(strGridIdField8200).GetNextAvailableId(-1, -1)
            End With

            Select Case lngGridItem
                Case 1127, 1128
                    ' The default-for-all-channels question is asked only for the first ANI or
                    ' emergency sequence, and only when DTMF channels, signalling type 2, use this
                    ' sig sys. The answer is kept in record 1.
                    If gobjLocalTier.SelcallUtils.SigSysHasChannels(objTier, lngCurrDtmfSigSysId, 2) Then
                        If .RecordCount = 1 Then
                            strWarning = TerminalSupportSoftwareResources.Properties.Resources.DoYouWishToUseThisSequenceByDefaultForAllChannelsOnNetworksUsingThisSignallingSystem
                            If objTier.Messenger.MsgBox(strWarning, vbYesNo Or vbInformation) = MsgBoxResult.Yes Then
                                .Fields("DSDBM_PCA_UPDATE_CHANNELS_FLAG").ValueLong(1) = 1
                            Else
                                .Fields("DSDBM_PCA_UPDATE_CHANNELS_FLAG").ValueLong(1) = 0
                            End If
                        End If
                    End If
            End Select

        End With

        Return True

    End Function


    Public Function ConvertTonesToSequence(ByVal objTier As Types.Itier, _
                                               ByVal strFieldId As String, _
                                               ByVal lngRec As Integer) As Boolean
        'Purpose : Converts the tone list of a preset sequence into its display string.

        Dim lngItem As Integer
        Dim lngLength As Integer
        Dim strPresetSeq As String = "DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI"
        Dim strTone As String = "DTMFNetworkPresetSequence"
        Dim strSequence As String = String.Empty

        ' strFieldId must contain a dot. The item number is the text before the first dot, so
        ' "66.DTMFNetworkPresetSeqType" selects item 66.
        lngLength = InStr(1, strFieldId, ".")
        lngItem = CInt(Left(strFieldId, lngLength - 1))

        With objTier.CurrentProvider.Items(lngItem)
            strSequence = TonesToSequence(VB6SpecialMethods.ByVal6(.Fields(strTone).ValueNumList(lngRec)))
            .Fields(strPresetSeq).ValueString(lngRec) = strSequence
        End With

        Return True

    End Function

    Public Function SequenceToTones(ByVal strSequence As String) As ComVectorLib1.VLong
        'Purpose : Converts a display string into a tone list.

        strSequence = Replace(strSequence, "#", "E")
        strSequence = Replace(strSequence, "*", "F")
        If StrComp(strSequence, "") = 0 Then
            strSequence = vbNullString
        End If

        Return gobjLocalTier.SelcallUtils.StringToNumarray(strSequence, Nothing)

    End Function

    Public Function TonesToSequence(ByVal vlTones As ComVectorLib1.VLong) As String
        'Purpose : Converts a tone list into a display string.

        Dim sSequence As String = gobjLocalTier.SelcallUtils.NumarrayToString(vlTones)

        ' This is the reverse of SequenceToTones. Because of it, stored E and F always show as #
        ' and *.
        sSequence = Replace(sSequence, "E", "#")
        sSequence = Replace(sSequence, "F", "*")

        Return sSequence

    End Function

    Public Sub ConvertSequenceToTones(ByVal objTier As Types.Itier, _
                                          ByVal strFieldId As String, _
                                          ByVal lngRec As Integer)
        'Purpose : Converts the display string of a preset sequence into its tone list.

        Dim lngItem As Integer
        Dim lngLength As Integer
        Dim strPresetSeq As String = "DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI"
        Dim strTone As String = "DTMFNetworkPresetSequence"
        Dim strSequence As String = String.Empty

        ' As above, the item number is the text before the first dot of strFieldId.
        lngLength = InStr(1, strFieldId, ".")
        lngItem = CInt(Left(strFieldId, lngLength - 1))
        Dim vlTones As ComVectorLib1.VLong

        With objTier.CurrentProvider.Items(lngItem)
            strSequence = .Fields(strPresetSeq).ValueString(lngRec)
            vlTones = SequenceToTones(strSequence)
            .Fields(strTone).ValueNumList(lngRec) = vlTones
        End With

    End Sub

    ''' <summary>
    ''' after the dtmf system is changed, then the dtmf sequences are filtered and sorted by the new sys id.
    ''' </summary>
    ''' <param name="objTier">the tier object</param>
    ''' <param name="lngOldId">the original value of the dtmf sys id</param>
    ''' <param name="lngNewId">the new value of the dtmf sys id</param>
    ''' <returns>True </returns>
    ''' <remarks></remarks>
    Public Function UpdateFilteredDtmfSequences(ByVal objTier As Types.Itier, _
                                                     ByVal lngOldId As Integer, _
                                                     ByVal lngNewId As Integer) As Boolean
        'Purpose : Fills the preset call, ani and emergency grids with the sequences of the new dtmf system.
        'Inputs  : - lngOldId original dtmfsystem id
        '          - lngNewId the new dtmf sys id
        'Outputs : boolean

        Dim alngRecs() As Integer
        Dim lngMinEnum As Integer
        Dim lngNewRec As Integer
        Dim lngRec As Integer
        Dim lngEnum As Integer
        Dim objAniItem As Types.IdbItem
        Dim objEmergencyItem As Types.IdbItem
        Dim objDest As Types.IdbItem
        Dim objNetworkPresetItem As Types.IdbItem
        Dim objPresetSequenceItem As Types.IdbItem
        Dim strIdField As String = String.Empty

        With objTier.CurrentProvider
            'get the sequence items
            objAniItem = .Items(1127)
            objEmergencyItem = .Items(1128)
            objNetworkPresetItem = .Items(1126)
            objPresetSequenceItem = .Items(66)

            'empty the grids first, these will be filled again based on the new dtmf system
            .ClearItemValues(1126, True)
            .ClearItemValues(1127, True)
            .ClearItemValues(1128, True)
        End With

        'get all preset seq. records that have the new dtmf sys id
        If objPresetSequenceItem.FindMatchesLong("DTMFNetworkPresetSeqSigSysID", lngNewId, alngRecs) Then

            For lngRec = VB6ArrayMethods.LBound6(alngRecs) To VB6ArrayMethods.UBound6(alngRecs)
                'get the sequence type
                lngEnum = objPresetSequenceItem.Fields("DTMFNetworkPresetSeqType").ValueLong(alngRecs(lngRec))

                ' Types outside 1 to 110, including the reserved type 0 and types from 111, are
                ' not copied into any grid.
                Select Case lngEnum
                    Case 1 To 100
                        objDest = objNetworkPresetItem
                        strIdField = "DSDBM_DTMF_NETWORK_CALL_ID"
                        lngMinEnum = 1
                    Case 101 To 105
                        objDest = objAniItem
                        strIdField = "DSDBM_DTMF_ANI_ID"
                        lngMinEnum = 101
                    Case 106 To 110
                        objDest = objEmergencyItem
                        strIdField = "DSDBM_DTMF_EMERGENCY_ID"
                        lngMinEnum = 106
                    Case Else
                        objDest = Nothing
                End Select

                If Not objDest Is Nothing Then
                    lngNewRec = objDest.AddRecord()
                    objPresetSequenceItem.CopyRecordToItem(alngRecs(lngRec), objDest, lngNewRec)
                    ' The id is counted from 1 within the kind. Emergency type 108 becomes id 3.
                    objDest.Fields(strIdField).ValueLong(lngNewRec) = objPresetSequenceItem.Fields("DTMFNetworkPresetSeqType").ValueLong(alngRecs(lngRec)) - lngMinEnum + 1
                End If
            Next

        End If

        objTier.Messenger.RefreshGridByUIID("DTMFNetworkPresetCallSequence") 'this also refreshes label grids
        objTier.Messenger.RefreshGridByUIID("DTMFAniSequence8200")
        objTier.Messenger.RefreshGridByUIID("DTMFEmergencySequence")

        Return True

    End Function

    Public Function SetFilteredSequences(ByVal objTier As Types.Itier) As Boolean
        'Purpose : Moves the sequences of the current dtmf system from the grid items back to the preset sequence item.
        'Inputs  : None
        'Outputs : None.

        Dim lngCurrDtmfSigSysId As Integer 'sigsysid of the current dtmf system
        Dim lngRec As Integer
        Dim lngCount As Integer
        Dim aobjFields() As Types.IdbField
        Dim objSequenceItem As Types.IdbItem
        Dim aintItems() As Integer = {1126, 1127, 1128}
        Dim aintStaticFlds() As String = {"DSDBM_DTMF_NETWORK_CALL_ID", "DSDBM_DTMF_ANI_ID", "DSDBM_DTMF_EMERGENCY_ID"}
        'first enumerated value of each sequence type
        Dim aintEnums() As Integer = {1, 101, 106}
        Dim objTmp As Types.IdbItem


        With objTier.CurrentProvider

            If .Items(64).RecordCount <> 0 Then

                'Get the Current Dtmf sig sys Id
                lngCurrDtmfSigSysId = .Field("CurrentDTMFNr").ValueLong(1)

                ' CurrentDTMFNr is only used when it is a valid record of item 64.
                If lngCurrDtmfSigSysId <= .Items(64).RecordCount Then

                    lngCurrDtmfSigSysId = .Items(64).Fields("DTMFNetworkSigSystemID").ValueLong(lngCurrDtmfSigSysId)

                    objSequenceItem = .Items(66)

                    ReDim aobjFields(0)

                    For lngCount = 0 To aintItems.Length - 1

                        objTmp = .Items(aintItems(lngCount))

                        'get the first sig sys id, to start the enumeration from the current sequence first record.
                        If objTmp.RecordCount <> 0 Then

                            lngCurrDtmfSigSysId = objTmp.Fields("DTMFNetworkPresetSeqSigSysID").ValueLong(1)
                            aobjFields(0) = objTmp.Fields(aintStaticFlds(lngCount))
                            ' Sorting by the id field and then renumbering makes the types
                            ' contiguous from the kind's first enum. ANI records sorted by id get
                            ' 101, 102 and so on, so a deleted record leaves no gap.
                            objTmp.SortValuesByField(aobjFields, -1)
                            aobjFields(0) = Nothing

                            'Now that we know the first sigsysid is common across all records,
                            'renumber the enumerated sequence type records.
                            For lngRec = 1 To objTmp.RecordCount
                                objTmp.Fields("DTMFNetworkPresetSeqType").ValueLong(lngRec) = aintEnums(lngCount) + lngRec - 1
                            Next
                        End If
                        objTmp = Nothing
                    Next

                    With objSequenceItem
                        'empty the grid for a certain sigsysid.
                        .EmptyItemByFilterLong("DTMFNetworkPresetSeqSigSysID", lngCurrDtmfSigSysId, True)
                    End With

                    'copy the current sig sys sequences back into the grid
                    For lngCount = VB6ArrayMethods.LBound6(aintItems) To VB6ArrayMethods.UBound6(aintItems)
                        .Items(aintItems(lngCount)).CopyToItem(objSequenceItem)
                    Next

                    ReDim aobjFields(1)
                    aobjFields(0) = objTier.CurrentProvider.Field("66.DTMFNetworkPresetSeqSigSysID")
                    aobjFields(1) = objTier.CurrentProvider.Field("66.DTMFNetworkPresetSeqType")
                    'sort the dtmfnetwork sequences by sys id and enumeration type.
                    objSequenceItem.SortValuesByField(aobjFields, -1)
                End If
            End If
        End With

        Return True

    End Function

    Public Function SetFilteredChannelSequences(ByVal objTier As Types.Itier) As Boolean

        ' ***************************************************************
        ' purpose : The presets may be filtered by zone/channel.
        '           We want to make sure that the next record added will still be
        '           filtered to this channel, before the next step to update the
        '           channel pointers is done.
        ' ****************************************************************

        Dim lngChannel As Integer
        Dim lngChanRec As Integer
        Dim lngZoneId As Integer
        Dim objDest As Types.IdbItem
        Dim aobjFields(0) As Types.IdbField
        Dim objTmpItem As Types.IdbItem
        Dim objProvider As Types.Iprovider

        objProvider = objTier.CurrentProvider

        objTmpItem = objProvider.Items(1125)
        ' All visible presets share one zone and channel, so record 1 supplies them. With no
        ' visible presets, the current channel record is used instead.
        If objTmpItem.RecordCount() <> 0 Then
            lngZoneId = objTmpItem.Fields("DSDBM_PRESET_CALL_ZONE_REF").ValueLong(1)
            lngChannel = objTmpItem.Fields("DSDBM_PRESET_CALL_CHANNEL_REF").ValueLong(1)
        Else
            lngChanRec = objProvider.Field("CurrentChannelNr").ValueLong(1)
            With objProvider.Items(5)
                lngZoneId = .Fields("ZoneID").ValueLong(lngChanRec)
                lngChannel = .Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(lngChanRec)
            End With
        End If

        ' Sorting by id first makes the channel's presets return to item 1129 in id order, which
        ' is the order their labels are linked on save.
        With objTmpItem
            aobjFields(0) = .Fields("DSDBM_DTMF_CHANNEL_PRESET_CALL_ID")
            .SortValuesByField(aobjFields, -1)
            aobjFields(0) = Nothing
        End With

        objDest = objProvider.Items(1129)
        ' The channel's records are removed and then appended as one block. This keeps each
        ' channel's presets consecutive in item 1129, which SetChannelDTMFCalls needs.
        objDest.EmptyItemByFilter(New String() {"DSDBM_PRESET_CALL_ZONE_REF", "DSDBM_PRESET_CALL_CHANNEL_REF"}, New Object() {lngZoneId, lngChannel})

        objTmpItem.CopyToItem(objDest)
        objProvider = Nothing

        Return True

    End Function

    Public Function GetChannelSeqItemId(ByVal strUIID As String) As Integer
        Select Case strUIID
            Case "DSDBM_CHANNEL_ANI_SEQUENCE"
                Return 1127
            Case "DSDBM_CHANNEL_EMERGENCY_SEQUENCE"
                Return 1128
            ' Only channel ANI and emergency sequences have an item. All other UIIDs give -1.
            Case Else
                Return -1
        End Select
    End Function

    Public Function CountSequencesBySigSys(ByVal objTier As Types.Itier, _
                                               ByVal strUIID As String, _
                                               ByVal lngSigSysId As Integer) As Integer

        ' Sig sys ids of 0 or below always count as 0.
        If lngSigSysId <= 0 Then Return 0

        Dim cpcSeqMax As XpaCore.cpcvnw_callSequenceType_t
        Dim cpcSeqMin As XpaCore.cpcvnw_callSequenceType_t
        Dim lngCount As Integer
        Dim lngItemId As Integer = GetChannelSeqItemId(strUIID)

        'Return 0 if the dtmf seq type can not be defined under channel level.
        If lngItemId = -1 Then Return 0

        'Get the bounds of the Seq Id item.
        GetSeqIdBounds(lngItemId, cpcSeqMin, cpcSeqMax)

        lngCount = 0
        Dim alngRecs() As Integer
        Dim lngRec As Integer
        Dim objSeqItem As Types.IdbItem
        Dim cpcSeqType As XpaCore.cpcvnw_callSequenceType_t
        Dim objProvider As Types.Iprovider = objTier.CurrentProvider

        'find all preset seq records with this sig sys id.
        objSeqItem = objProvider.Items(66)
        If objSeqItem.FindMatchesLong("DTMFNetworkPresetSeqSigSysID", lngSigSysId, alngRecs) Then
            For lngRec = VB6ArrayMethods.LBound6(alngRecs) To VB6ArrayMethods.UBound6(alngRecs)
                cpcSeqType = CType(objSeqItem.Fields("DTMFNetworkPresetSeqType").ValueLong(alngRecs(lngRec)), XpaCore.cpcvnw_callSequenceType_t)
                If cpcSeqType >= cpcSeqMin And cpcSeqType <= cpcSeqMax Then
                    lngCount += 1
                End If
            Next lngRec
        End If
        objProvider = Nothing

        Return lngCount

    End Function
    Public Sub GetSeqIdBounds(ByVal lngItemId As Integer, _
                                   ByRef cpcMin As XpaCore.cpcvnw_callSequenceType_t, _
                                   ByRef cpcMax As XpaCore.cpcvnw_callSequenceType_t)
        'Purpose : Helper routine to return the range of sequences for a given sequence item.
        'Inputs  : lngItemId - the 8200 item number.
        'Outputs : cpcMin, cpcMax-  The first and last modelled sequences.

        Select Case lngItemId
            Case 1126
                cpcMin = XpaCore.cpcvnw_callSequenceType_t.CPCVNW_MIN_PRESET_CALL
                cpcMax = XpaCore.cpcvnw_callSequenceType_t.CPCVNW_MAX_PRESET_CALL
            Case 1127
                cpcMin = XpaCore.cpcvnw_callSequenceType_t.CPCVNW_MIN_ANI_SEQUENCE
                cpcMax = XpaCore.cpcvnw_callSequenceType_t.CPCVNW_MAX_ANI_SEQUENCE
            Case 1128
                cpcMin = XpaCore.cpcvnw_callSequenceType_t.CPCVNW_MIN_EMERGENCY_SEQUENCE
                cpcMax = XpaCore.cpcvnw_callSequenceType_t.CPCVNW_MAX_EMERGENCY_SEQUENCE
        End Select

    End Sub

    Public Sub GetSequencesComboItems(ByVal objTier As Types.Itier, _
                                           ByVal strUIID As String, _
                                           ByVal lngRec As Integer, _
                                           ByVal xComboItems As System.Collections.Generic.List(Of String))
        Const lngItem As Integer = 5
        Dim strItems() As String
        Dim cpcMax As XpaCore.cpcvnw_callSequenceType_t
        Dim cpcMin As XpaCore.cpcvnw_callSequenceType_t
        Dim lngItemId As Integer
        Dim alngRecs() As Integer
        Dim lngRec2 As Integer
        Dim lngArrayIdx As Integer
        Dim lngSigSysId As Integer
        Dim objPresetItem As Types.IdbItem
        Dim cpcSeqType As XpaCore.cpcvnw_callSequenceType_t

        lngSigSysId = gobjLocalTier.ChannelUtils.GetChannelSigSysId(objTier, lngRec, lngItem, 0)

        If lngSigSysId > 0 Then

            lngItemId = GetChannelSeqItemId(strUIID)
            GetSeqIdBounds(lngItemId, cpcMin, cpcMax)

            objPresetItem = objTier.CurrentProvider.Items(66)

            If objPresetItem.FindMatchesLong("DTMFNetworkPresetSeqSigSysID", lngSigSysId, alngRecs) Then
                ' The array is sized for every match, but only types within the item's range fill
                ' it.
                ReDim strItems(VB6ArrayMethods.UBound6(alngRecs))

                lngArrayIdx = 0

                For lngRec2 = VB6ArrayMethods.LBound6(alngRecs) To VB6ArrayMethods.UBound6(alngRecs)
                    cpcSeqType = CType(objPresetItem.Fields("DTMFNetworkPresetSeqType").ValueLong(alngRecs(lngRec2)), XpaCore.cpcvnw_callSequenceType_t)
                    If cpcSeqType >= cpcMin And cpcSeqType <= cpcMax Then
                        strItems(lngArrayIdx) = objPresetItem.Fields("DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI").ValueString(alngRecs(lngRec2))
                        lngArrayIdx = lngArrayIdx + 1
                    End If
                Next lngRec2

                'The first item in the list is always empty.
                If lngArrayIdx <> 0 Then
                    xComboItems.Clear()
                    ' The combo list always starts with an empty entry, ahead of the sequences.
                    xComboItems.Add(String.Empty)
                    For lngRec2 = 1 To lngArrayIdx
                        xComboItems.Add(strItems(lngRec2 - 1))
                    Next
                End If
            Else
                xComboItems.Clear()
                xComboItems.Add(String.Empty)
            End If
        End If

    End Sub

    Public Function DeleteDtmfSystem(ByVal objTier As Types.Itier, _
                                         ByVal lngRec As Integer) As Boolean
        'Purpose : To delete the specifed dtmf system and selected records in other tables with
        '          reference to the parent sigsys.
        'Inputs  : lngRec - record of the sig sys to be deleted.

        Dim lngCount1 As Integer
        Dim lngItemId As Integer
        Dim lngNewSigSysId As Integer
        Dim lngNewRec As Integer
        Dim lngLocRec As Integer
        Dim lngRecCount As Integer
        Dim alngRecs() As Integer
        Dim lngCount2 As Integer
        Dim lngCurrSigSysId As Integer
        Dim objSysItem As Types.IdbItem
        Dim objItem As Types.IdbItem
        Dim objLocItem As Types.IdbItem
        Dim alngItems() As Integer = {1126, 1127, 1128}
        Dim cpcSeqMax As XpaCore.cpcvnw_callSequenceType_t
        Dim cpcSeqMin As XpaCore.cpcvnw_callSequenceType_t
        Dim objProvider As Types.Iprovider

        objProvider = objTier.CurrentProvider
        objSysItem = objProvider.Items(64)
        objLocItem = objProvider.Items(63)

        ' The system shown next is the previous record when the last one is deleted, and the
        ' following record otherwise. With a single record, lngNewRec is 0 and no sequences are
        ' copied.
        If lngRec = objSysItem.RecordCount Then
            lngNewRec = lngRec - 1
        Else
            lngNewRec = lngRec + 1
        End If

        If lngNewRec <> 0 Then
            lngNewSigSysId = objSysItem.Fields("DTMFNetworkSigSystemID").ValueLong(lngNewRec)
        End If

        'Gets the sigsys id of the rec to delete.
        lngCurrSigSysId = objSysItem.Fields("DTMFNetworkSigSystemID").ValueLong(lngRec)

        For lngCount1 = VB6ArrayMethods.LBound6(alngItems) To VB6ArrayMethods.UBound6(alngItems)

            'Delete the sequences of the item that belong to the deleted sig sys.
            lngItemId = alngItems(lngCount1)
            objItem = objProvider.Items(lngItemId)

            If objItem.FindMatchesLong("DTMFNetworkPresetSeqSigSysID", lngCurrSigSysId, alngRecs) Then

                ' Matches are deleted from the last one back, so the record numbers still to be
                ' deleted do not move.
                For lngRecCount = VB6ArrayMethods.UBound6(alngRecs) To 0 Step -1
                    objItem.DeleteRecord(alngRecs(lngRecCount))
                Next

            End If

            If lngNewSigSysId <> 0 Then

                GetSeqIdBounds(alngItems(lngCount1), cpcSeqMin, cpcSeqMax)
                'Copy the sequences of the newly selected sig sys within the range of the item.
                For lngCount2 = 1 To objProvider.Items(66).RecordCount
                    If objProvider.Items(66).Fields("DTMFNetworkPresetSeqSigSysID").ValueLong(lngCount2) = lngNewSigSysId And _
                        objProvider.Items(66).Fields("DTMFNetworkPresetSeqType").ValueLong(lngCount2) >= cpcSeqMin And _
                        objProvider.Items(66).Fields("DTMFNetworkPresetSeqType").ValueLong(lngCount2) <= cpcSeqMax Then

                        lngLocRec = objProvider.Items(alngItems(lngCount1)).AddRecord()
                        'copy all the seqs with the newly selected sig sys id
                        'into the current seq destination items.
                        objProvider.Items(66).CopyRecordToItem(lngCount2, objProvider.Items(alngItems(lngCount1)), lngLocRec)
                    End If
                Next
            End If
        Next

        'Delete the Dtmf System.
        objLocItem.DeleteRecord(lngRec)

        ' The deleted system's sequences are removed from item 66 only after the grids have been
        ' rebuilt.
        objProvider.Items(66).EmptyItemByFilterLong("DTMFNetworkPresetSeqSigSysID", lngCurrSigSysId, True)
        objProvider = Nothing

        'Refresh the Dtmf Network Preset Sequence Grid.
        objTier.Messenger.RefreshGridByUIID("DTMFPresetSequence")

        'Refresh the Dtmf Network Preset Call Grid (relies on the preset label grid also)
        objTier.Messenger.RefreshGridByUIID("DSDBM_DTMF_NETWORK_PRESET_CALL_LABEL")
        'refresh dtmf ani and emergency grids.
        objTier.Messenger.RefreshGridByUIID("DTMFAniSequence8200")
        objTier.Messenger.RefreshGridByUIID("DTMFEmergencySequence")

        'to put the current record on the grid
        Select Case True
            Case lngRec = objSysItem.RecordCount
                lngNewRec = lngRec - 1
            Case lngRec < objSysItem.RecordCount
                lngNewRec = lngRec
        End Select


        objTier.Messenger.UpdateUIField("DTMFStandardTonePeriod", lngNewRec, VB6SpecialMethods.ByVal6(objLocItem.Fields("DTMFStandardTonePeriod").ValueLong(lngNewRec)))
        objTier.Messenger.UpdateUIField("DTMFSpecialTonePeriod", lngNewRec, VB6SpecialMethods.ByVal6(objLocItem.Fields("DTMFSpecialTonePeriod").ValueLong(lngNewRec)))
        objTier.Messenger.UpdateUIField("DTMFIntertoneGap", lngNewRec, VB6SpecialMethods.ByVal6(objLocItem.Fields("DTMFIntertoneGap").ValueLong(lngNewRec)))
        objTier.Messenger.UpdateUIField("DTMFLeadInDelay", lngNewRec, VB6SpecialMethods.ByVal6(objLocItem.Fields("DTMFLeadInDelay").ValueLong(lngNewRec)))
        objTier.Messenger.UpdateUIField("DTMFFirstTonePeriodMultiplier", lngNewRec, VB6SpecialMethods.ByVal6(objLocItem.Fields("DTMFFirstTonePeriodMultiplier").ValueLong(lngNewRec)))
        objTier.Messenger.UpdateUIField("DTMFLeadOutDelay", lngNewRec, VB6SpecialMethods.ByVal6(objLocItem.Fields("DTMFLeadOutDelay").ValueLong(lngNewRec)))
        objTier.Messenger.UpdateUIField("DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME", lngNewRec, VB6SpecialMethods.ByVal6(objLocItem.Fields("DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME").ValueLong(lngNewRec)))

        objTier.Messenger.UpdateUIField("DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED", lngNewRec, VB6SpecialMethods.ByVal6(objSysItem.Fields("DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED").ValueLong(lngNewRec)))
        objTier.Messenger.UpdateUIField("DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE", lngNewRec, VB6SpecialMethods.ByVal6(objSysItem.Fields("DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE").ValueLong(lngNewRec)))

        Return True

    End Function

    Public Function ValidateDTMFSequence(ByVal objTier As Types.Itier, _
                                              ByVal UIID As String, _
                                              ByVal RecordNr As Integer, _
                                              ByVal value As String) As Boolean
        ' /***************************************************************************
        ' * Purpose : To check that dtmf sequences dont start or end with a gap, and are unique
        ' *
        ' * Inputs  : New value
        ' *
        ' * Outputs : message and boolean return value
        ' ***************************************************************************/

        Dim strMsg As String = String.Empty

        If VB6Methods.Len6(value) <> 0 Then
            ' "-" marks a gap, which may not be the first or last symbol. An empty value passes
            ' every check.
            If Left(value, 1) = "-" Or Right(value, 1) = "-" Then
                strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheDtmfSequenceCanNotStartOrEndWithAGap
                objTier.Messenger.MsgBox(strMsg, vbExclamation)
                Return False
            End If

            ' Any existing match in the field rejects the value. The field only holds sequences of
            ' the current system and type, so uniqueness is checked within that scope.
            If objTier.CurrentProvider.Field(UIID).FindString(value, 0) <> -1 Then
                strMsg = TerminalSupportSoftwareResources.Properties.Resources.DtmfSequencesMustBeUniqueWithinTheDtmfSystemAndTypeOfSequencePleaseUseAUniqueSequence
                objTier.Messenger.MsgBox(strMsg, vbExclamation)
                Return False
            End If
        End If

        Return True

    End Function

    Public Sub ClearChannelPresets(ByVal objTier As Types.Itier, ByVal lngNetworkRec As Integer)
        'this is simplest method to remove any dtmf channel presets if network sig sys changes.

        Dim lngIndex As Integer
        Dim alngIndexes() As Integer
        Dim lngNetworkId As Integer, lngRec As Integer
        Dim objProvider As Types.Iprovider

        'Get the NetworkIDTracker.
        objProvider = objTier.CurrentProvider
        lngNetworkId = objProvider.Items(21).Fields("NetworkIDTracker").ValueLong(lngNetworkRec)


        With objProvider.Items(5)

            'Find the channels of the network
            If .FindMatchesLong("ChannelNetworkIdUI", lngNetworkId, alngIndexes) Then
                For lngIndex = VB6ArrayMethods.LBound6(alngIndexes) To VB6ArrayMethods.UBound6(alngIndexes)
                    'Get the network-specific channel index number
                    lngRec = alngIndexes(lngIndex)

                    ' Channel presets are cleared in item 5 and also in item 1123 below.
                    Call ClearSingleChannelPresets(objTier, lngRec, 5)
                    'Only clear the sequences if not already empty
                    If Not (.Fields("DSDBM_CHANNEL_ANI_SEQUENCE").ValueString(lngRec) = String.Empty) Or _
                       Not (.Fields("DSDBM_CHANNEL_AUTO_ACK_SEQUENCE").ValueString(lngRec) = String.Empty) Or _
                       Not (.Fields("DSDBM_CHANNEL_EMERGENCY_SEQUENCE").ValueString(lngRec) = String.Empty) Then
                        .Fields("DSDBM_CHANNEL_ANI_SEQUENCE").ValueString(lngRec) = String.Empty
                        .Fields("DSDBM_CHANNEL_AUTO_ACK_SEQUENCE").ValueString(lngRec) = String.Empty
                        .Fields("DSDBM_CHANNEL_EMERGENCY_SEQUENCE").ValueString(lngRec) = String.Empty
                    End If

                Next lngIndex
            End If
        End With


        With objProvider.Items(1123)

            'Find the active alarm channels of the network
            If .FindMatchesLong("ChannelNetworkIdUI", lngNetworkId, alngIndexes) Then
                For lngIndex = VB6ArrayMethods.LBound6(alngIndexes) To VB6ArrayMethods.UBound6(alngIndexes)
                    'Get the network-specific channel index number
                    lngRec = alngIndexes(lngIndex)

                    Call ClearSingleChannelPresets(objTier, lngRec, 1123)
                    If Not (.Fields("DSDBM_CHANNEL_ANI_SEQUENCE").ValueString(lngRec) = String.Empty) Or _
                       Not (.Fields("DSDBM_CHANNEL_AUTO_ACK_SEQUENCE").ValueString(lngRec) = String.Empty) Or _
                       Not (.Fields("DSDBM_CHANNEL_EMERGENCY_SEQUENCE").ValueString(lngRec) = String.Empty) Then
                        .Fields("DSDBM_CHANNEL_ANI_SEQUENCE").ValueString(lngRec) = String.Empty
                        .Fields("DSDBM_CHANNEL_AUTO_ACK_SEQUENCE").ValueString(lngRec) = String.Empty
                        .Fields("DSDBM_CHANNEL_EMERGENCY_SEQUENCE").ValueString(lngRec) = String.Empty
                    End If

                Next lngIndex
            End If
        End With
        objProvider = Nothing

    End Sub


    Private Sub GetChannelDtmfCalls(ByVal objTier As Types.Itier)
        'Purpose : Sorts out the handling of the Channel level dtmf calls.
        '          The linked list of alpha labels of each dtmf channel is walked and
        '          each preset call is added to the channel preset table.

        Dim lngVisChan As Integer
        Dim lngDestinationRec As Integer
        Dim lngCount1 As Integer
        Dim lngChannel As Integer
        Dim alngChannels() As Integer
        Dim alngNetworksSig() As Integer
        Dim alngNetworks() As Integer
        Dim lngCount As Integer
        Dim lngNextAzure As Integer
        Dim lngAzure As Integer
        Dim lngPreviousPointer As Integer
        Dim lngNewAzure As Integer
        Dim lngZoneId As Integer
        Dim objChan8000 As Types.IdbItem
        Dim StrLabel As String = String.Empty
        Dim varVals() As Object
        Dim objProvider As Types.Iprovider

        'Get the Channel info.
        objProvider = objTier.CurrentProvider
        objChan8000 = objProvider.Items(5)

        'Get the dtmf networks.
        If objProvider.Items(21).FindMatchesLong("SignallingType", 2, alngNetworksSig) Then

            varVals = objProvider.Items(21).GetValuesAtRecNums(alngNetworksSig, "NetworkIDTracker")

            ReDim alngNetworks(VB6ArrayMethods.UBound6(alngNetworksSig))
            For lngCount = VB6ArrayMethods.LBound6(alngNetworksSig) To VB6ArrayMethods.UBound6(alngNetworksSig)
                alngNetworks(lngCount) = CInt(varVals(lngCount))
            Next

            If objChan8000.GetMatchingValuesListLong("ChannelNetworkIdUI", alngNetworks, alngChannels) Then
                'all dtmf channels
                For lngCount1 = VB6ArrayMethods.LBound6(alngChannels) To VB6ArrayMethods.UBound6(alngChannels)

                    lngZoneId = objChan8000.Fields("ZoneID").ValueLong(alngChannels(lngCount1))
                    lngChannel = objChan8000.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(alngChannels(lngCount1))
                    lngAzure = objChan8000.Fields("DSDBM_CHANNEL_PRESET_CALL_POINTER").ValueLong(alngChannels(lngCount1))

                    'if this channel has preset calls, walk the linked list until it returns to the first one.
                    If lngAzure <> 0 Then
                        lngAzure += 1
                        lngNewAzure = lngAzure
                        ' Starting at -1 ensures the loop body runs at least once, for the first
                        ' label.
                        lngNextAzure = -1
                        lngPreviousPointer = 0
                        lngVisChan = 0

                        ' The labels form a ring, so the walk ends when the next pointer leads
                        ' back to the first label. For example, with pointer 4, labels 5, 6 and 7
                        ' are read and label 7's next of 4 maps back to 5. The presets get ids 1,
                        ' 2 and 3 in ring order.
                        While (lngNextAzure <> lngNewAzure)
                            lngVisChan += 1

                            'It is the alpha labels that have strings and next pointers.
                            StrLabel = objProvider.Items(73).Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(lngAzure)
                            lngNextAzure = objProvider.Items(73).Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngAzure) + 1

                            lngDestinationRec = objProvider.Items(1129).AddRecord()
                            objProvider.Items(1129).Fields("DSDBM_DTMF_CHANNEL_PRESET_CALL_LABEL").ValueString(lngDestinationRec) = StrLabel
                            objProvider.Items(1129).Fields("DSDBM_PRESET_CALL_ZONE_REF").ValueLong(lngDestinationRec) = lngZoneId
                            objProvider.Items(1129).Fields("DSDBM_PRESET_CALL_CHANNEL_REF").ValueLong(lngDestinationRec) = lngChannel
                            ' The label's ref item id is a 0-based record of item 65, so one is
                            ' added to read that preset's sequence text.
                            objProvider.Items(1129).Fields("DSDBM_DTMF_CHANNEL_PRESET_SEQ_SEQUENCE_UI").ValueString(lngDestinationRec) = objProvider.Items(65).Fields("DTMFChannelPresetSequenceUI").ValueString(objProvider.Items(73).Fields("DSDBM_ALPHA_LABEL_REF_ITEM_ID").ValueLong(lngAzure) + 1)
                            objProvider.Items(1129).Fields("DSDBM_DTMF_CHANNEL_PRESET_CALL_ID").ValueLong(lngDestinationRec) = lngVisChan

                            lngAzure = lngNextAzure

                            lngPreviousPointer += 1
                        End While

                    End If
                Next
            End If
        End If

        ' Item 1129 holds the presets of every channel. Only those of the first channel record are
        ' copied into the visible item 1125.
        objProvider.Items(1129).CopyToItemByFilter(objProvider.Items(1125), _
                                     New String() {"DSDBM_PRESET_CALL_ZONE_REF", "DSDBM_PRESET_CALL_CHANNEL_REF"}, _
                                     New Object() {objChan8000.Fields("ZoneID").ValueLong(1), _
                                                   objChan8000.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(1)})
        objProvider = Nothing

    End Sub

    Private Sub SetChannelDTMFCalls(ByVal objTier As Types.Itier)
        'Purpose : Channel dtmf calls are stored as alpha labels in a linked list
        '          per channel. The channel points to the first label, and the labels
        '          point to the next and previous ones.

        Dim strItems() As String = {"ZoneID", "DSDBM_CHANNEL_CHANNEL_NUMBER"}
        Dim lngChan As Integer
        Dim lngChannel As Integer
        Dim lngNewChanRec As Integer
        Dim lngNewAzure As Integer
        Dim lngCurrentAzureRec As Integer
        Dim lngCount As Integer
        Dim lngRecVisPreset As Integer
        Dim lngPreviousAzure As Integer
        Dim lngParentId As Integer
        Dim lngCurrSeq As Integer
        Dim lngZoneId As Integer
        Dim strSequence As String = String.Empty
        Dim objProvider As Types.Iprovider

        objProvider = objTier.CurrentProvider

        lngNewAzure = -1
        lngParentId = -1
        lngPreviousAzure = -1

        'Reset the preset pointers of the dtmf channels; channels with presets are set again below.
        With objProvider.Items(5)
            For lngNewChanRec = 1 To .RecordCount
                If objProvider.Items(21).Fields("SignallingType").ValueLong(.Fields("ChannelNetworkId").ValueLong(lngNewChanRec) + 1) = 2 Then
                    .Fields("DSDBM_CHANNEL_PRESET_CALL_POINTER").ValueLong(lngNewChanRec) = 0
                End If
            Next
        End With

        lngCount = objProvider.Items(1129).RecordCount

        For lngRecVisPreset = 1 To lngCount

            With objProvider.Items(1129)
                lngZoneId = .Fields("DSDBM_PRESET_CALL_ZONE_REF").ValueLong(lngRecVisPreset)
                lngChannel = .Fields("DSDBM_PRESET_CALL_CHANNEL_REF").ValueLong(lngRecVisPreset)
            End With

            lngChan = 5
            lngNewChanRec = objProvider.Items(lngChan).FindMatchBinary(strItems, New Object() {lngZoneId, lngChannel})

            lngCurrentAzureRec = objProvider.Items(73).AddRecord()

            ' Item 1129 must hold each channel's presets as one consecutive block. A change of
            ' zone or channel from the previous record starts a new ring, and the channel's
            ' pointer is set to this label, 0-based.
            If lngPreviousAzure <> lngChannel Or lngParentId <> lngZoneId Then
                lngNewAzure = lngCurrentAzureRec
                objProvider.Items(lngChan).Fields("DSDBM_CHANNEL_PRESET_CALL_POINTER").ValueLong(lngNewChanRec) = lngNewAzure - 1
            End If

            If lngNewAzure = -1 Then
                lngNewAzure = lngCurrentAzureRec
                objProvider.Items(lngChan).Fields("DSDBM_CHANNEL_PRESET_CALL_POINTER").ValueLong(lngNewChanRec) = lngNewAzure - 1
            End If

            objProvider.Items(73).Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(lngCurrentAzureRec) = _
            objProvider.Items(1129).Fields("DSDBM_DTMF_CHANNEL_PRESET_CALL_LABEL").ValueString(lngRecVisPreset)

            ' Channel preset call labels are written with type 5, and network preset call labels
            ' with type 6.
            objProvider.Items(73).Fields("DSDBM_ALPHA_LABEL_TYPE").ValueLong(lngCurrentAzureRec) = 5

            strSequence = objProvider.Items(1129).Fields("DSDBM_DTMF_CHANNEL_PRESET_SEQ_SEQUENCE_UI").ValueString(lngRecVisPreset)

            ' FindDtmfSequence returns a 1-based record of item 65 or -1. The stored reference is
            ' 0-based, so record 3 becomes 2, and no match becomes -2.
            lngCurrSeq = FindDtmfSequence(objTier, lngNewChanRec, lngChan, strSequence) - 1

            objProvider.Items(73).Fields("DSDBM_ALPHA_LABEL_REF_ITEM_ID").ValueLong(lngCurrentAzureRec) = lngCurrSeq

            ' Labels after the first in a block are linked to the record just before. Example
            ' block at label records 10, 11, 12: the pointer is 9, label 11 gets prev 9 and label
            ' 10 gets next 10, then label 12 gets prev 10 and label 11 gets next 11.
            If lngNewAzure <> lngCurrentAzureRec Then
                objProvider.Items(73).Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(lngCurrentAzureRec) = lngCurrentAzureRec - 2
                objProvider.Items(73).Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngCurrentAzureRec - 1) = lngCurrentAzureRec - 1
            End If

            ' When the next preset belongs to another zone or channel, the ring is closed back to
            ' its first label. With the block above, label 12 gets next 9 and label 10 gets prev
            ' 11.
            If Not (lngRecVisPreset = lngCount) And _
            (Not (objProvider.Items(1129).Fields("DSDBM_PRESET_CALL_ZONE_REF").ValueLong(lngRecVisPreset + 1) = lngZoneId) Or _
            Not (objProvider.Items(1129).Fields("DSDBM_PRESET_CALL_CHANNEL_REF").ValueLong(lngRecVisPreset + 1) = lngChannel)) Then
                objProvider.Items(73).Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(lngNewAzure) = lngCurrentAzureRec - 1
                objProvider.Items(73).Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngCurrentAzureRec) = lngNewAzure - 1
            End If

            ' The last preset of the table always closes the current ring.
            If lngRecVisPreset = lngCount Then
                objProvider.Items(73).Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(lngNewAzure) = lngCurrentAzureRec - 1
                objProvider.Items(73).Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngCurrentAzureRec) = lngNewAzure - 1
            End If

            lngParentId = lngZoneId
            lngPreviousAzure = lngChannel

        Next
        objProvider = Nothing

    End Sub

    Private Function FindDtmfSequence(ByVal objTier As Types.Itier, _
                                       ByVal lngChanRec As Integer, _
                                       ByVal lngChanItemNr As Integer, _
                                       ByVal strSequence As String) As Integer
        'Purpose : Gets the sigsys of a channel record and gets the dtmfsequence id so we can set a pointer to it.
        'Inputs  : lngChanRec - the selected channel record,
        '          strSequence - the selected preset sequence as a string
        'Notes   : lngChanItemNr the service item.

        Dim lngSigSysId As Integer
        Dim alngRecs() As Integer
        Dim lngCount As Integer
        Dim lngChannelNr As Integer = 0
        Dim objProvider As Types.Iprovider

        'Get the SigSysId for this channel.
        lngSigSysId = gobjLocalTier.ChannelUtils.GetChannelSigSysId(objTier, lngChanRec, lngChanItemNr, lngChannelNr)

        If lngSigSysId = -1 Then Return -1

        'Get the channel preset sequence that has the same sigsysid as the channel.
        objProvider = objTier.CurrentProvider
        ' The return value is a 1-based record of item 65, or -1 when the channel has no sig sys
        ' or no sequence matches.
        If objProvider.Items(65).FindMatchesLong("DTMFChannelPresetSeqSigSysID", lngSigSysId, alngRecs) Then
            For lngCount = VB6ArrayMethods.LBound6(alngRecs) To VB6ArrayMethods.UBound6(alngRecs)
                'Compare the sequences and return the matching record.
                If StrComp(strSequence, _
                           objProvider.Items(65).Fields("DTMFChannelPresetSequenceUI").ValueString(alngRecs(lngCount))) = 0 Then
                    Return alngRecs(lngCount)
                End If
            Next
        End If
        objProvider = Nothing
        Return -1

    End Function


    Private Sub GetDTMFNetworkPresets(ByVal objTier As Types.Itier)

        Dim lngDtmfSysId As Integer
        Dim lngIndexMin As Integer
        Dim lngLocRec As Integer
        Dim alngRecs() As Integer
        Dim lngNewRec As Integer
        Dim lngCount As Integer
        Dim lngEnumRec As Integer
        Dim objAniItem As Types.IdbItem
        Dim objEmergencyItem As Types.IdbItem
        Dim objDest As Types.IdbItem
        Dim objPresetSequenceItem As Types.IdbItem
        Dim objLabelItem As Types.IdbItem
        Dim objNetworkPresetItem As Types.IdbItem
        Dim strIdField As String = String.Empty
        Dim objProvider As Types.Iprovider

        objProvider = objTier.CurrentProvider
        'Get the 8200 items required.
        objPresetSequenceItem = objProvider.Items(66)
        objNetworkPresetItem = objProvider.Items(1126)
        objAniItem = objProvider.Items(1127)
        objEmergencyItem = objProvider.Items(1128)
        objLabelItem = objProvider.Items(73)

        'Only if there is a dtmf system get the preset sequences.
        If objProvider.Items(64).RecordCount <> 0 Then

            'Check to ensure that at least a single record has been reserved.
            If objPresetSequenceItem.Fields("DTMFNetworkPresetSeqType").ValueLong(1) <> 0 Then
                lngNewRec = objPresetSequenceItem.AddRecord()
                objPresetSequenceItem.Fields("DTMFNetworkPresetSeqType").ValueLong(lngNewRec) = 0
                objPresetSequenceItem.Fields("DTMFNetworkPresetSeqSigSysID").ValueLong(lngNewRec) = 0

            End If

            For lngCount = 1 To objPresetSequenceItem.RecordCount

                'If there is a preset label link, get the label text and set it here.
                lngLocRec = objPresetSequenceItem.Fields("DSDBM_DTMF_NETWORK_TX_CALL_LABEL_REF").ValueLong(lngCount)
                ' A label ref of 0 is read as no label. Otherwise the stored 0-based ref plus one
                ' is the label record.
                If lngLocRec <> 0 Then
                    objPresetSequenceItem.Fields("DSDBM_DTMF_NETWORK_PRESET_CALL_LABEL").ValueString(lngCount) = objLabelItem.Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(lngLocRec + 1)
                End If
            Next

            'We want to find all the sequences that are common to a particular sigsys id.
            lngDtmfSysId = objProvider.Items(64).Fields("DTMFNetworkSigSystemID").ValueLong(1)

            'find all preset seq records with this sig sys id.
            If objPresetSequenceItem.FindMatchesLong("DTMFNetworkPresetSeqSigSysID", lngDtmfSysId, alngRecs) Then

                For lngCount = VB6ArrayMethods.LBound6(alngRecs) To VB6ArrayMethods.UBound6(alngRecs)

                    'Get the enumerated sequence type.
                    lngEnumRec = objPresetSequenceItem.Fields("DTMFNetworkPresetSeqType").ValueLong(alngRecs(lngCount))

                    Select Case lngEnumRec
                        Case 1 To 100
                            'For the 1 to 100 range, set the destination to the dtmfpresetcall item.
                            objDest = objNetworkPresetItem
                            lngIndexMin = 1
                            strIdField = "DSDBM_DTMF_NETWORK_CALL_ID"
                        Case 101 To 105
                            'For the 101 to 105 range, set the destination to the dtmfani item.
                            objDest = objAniItem
                            lngIndexMin = 101
                            strIdField = "DSDBM_DTMF_ANI_ID"
                        Case 106 To 110
                            'For the 106 to 110 range, set the destination to the dtmfemergency item.
                            objDest = objEmergencyItem
                            lngIndexMin = 106
                            strIdField = "DSDBM_DTMF_EMERGENCY_ID"
                        Case Else
                            objDest = Nothing
                    End Select

                    If Not objDest Is Nothing Then
                        'Add a record for the destination.
                        lngNewRec = objDest.AddRecord()

                        'Copy the preset sequence record to the destination.
                        objPresetSequenceItem.CopyRecordToItem(alngRecs(lngCount), objDest, lngNewRec)

                        'Apply a 1 based numeric id to the destination, depending on the type of destination.
                        objDest.Fields(strIdField).ValueLong(lngNewRec) = lngEnumRec - lngIndexMin + 1
                    End If
                Next
            End If
        End If

        objProvider = Nothing

    End Sub

    Private Sub SetDTMFNetworkPresets(ByVal objTier As Types.Itier)

        Dim lngCount As Integer
        Dim lngPresetCallLabelItemRec As Integer
        Dim lngNewRec As Integer
        Dim lngMaxCount As Integer
        Dim lngPresetSeqType As Integer
        Dim lngHiCurrSigSysId As Integer
        Dim lngNewSigSysId As Integer
        Dim lngSigSysRecNum As Integer
        Dim objSigSysItem As Types.IdbItem
        Dim objLabelItem As Types.IdbItem
        Dim objPresetSequenceItem As Types.IdbItem
        Dim objProvider As Types.Iprovider

        objProvider = objTier.CurrentProvider

        'Get the items required.
        objLabelItem = objProvider.Items(73)
        objSigSysItem = objProvider.Items(64)
        objPresetSequenceItem = objProvider.Items(66)


        If objProvider.Items(64).RecordCount <> 0 Then

            'For all sigsys records
            With objProvider.Items(64).Fields("DSDBM_DTMF_PRESET_CALL_POINTER")
                For lngCount = 1 To .RecordCount
                    .ValueLong(lngCount) = 0
                Next
            End With

            lngHiCurrSigSysId = -1
            lngPresetCallLabelItemRec = -1

            'Get the number of dtmf preset sequence records.
            lngMaxCount = objPresetSequenceItem.RecordCount

            'For all dtmfpresetsequence records.
            For lngCount = 1 To lngMaxCount

                'Get the sigsysid and the type.
                lngNewSigSysId = objPresetSequenceItem.Fields("DTMFNetworkPresetSeqSigSysID").ValueLong(lngCount)
                lngPresetSeqType = objPresetSequenceItem.Fields("DTMFNetworkPresetSeqType").ValueLong(lngCount)

                If lngPresetSeqType >= 1 And lngPresetSeqType <= 100 Then

                    'Add a label record; the first label of each sigsys is pointed to by the sigsys.
                    lngNewRec = objLabelItem.AddRecord()

                    ' A new sig sys id starts a new ring. The sig sys record points at this first
                    ' label, stored 0-based, so label record 20 is saved as 19.
                    If lngNewSigSysId <> lngHiCurrSigSysId Then
                        lngSigSysRecNum = GetSigSysRecNum(objTier, lngNewSigSysId)
                        objSigSysItem.Fields("DSDBM_DTMF_PRESET_CALL_POINTER").ValueLong(lngSigSysRecNum) = lngNewRec - 1
                        lngPresetCallLabelItemRec = lngNewRec
                    End If

                    objLabelItem.Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(lngNewRec) = objPresetSequenceItem.Fields("DSDBM_DTMF_NETWORK_PRESET_CALL_LABEL").ValueString(lngCount)
                    ' The two references are stored 0-based in both directions. The preset record
                    ' points at its label, and the label's ref item id points back at preset
                    ' record lngCount.
                    objPresetSequenceItem.Fields("DSDBM_DTMF_NETWORK_TX_CALL_LABEL_REF").ValueLong(lngCount) = lngNewRec - 1

                    objLabelItem.Fields("DSDBM_ALPHA_LABEL_REF_ITEM_ID").ValueLong(lngNewRec) = lngCount - 1
                    objLabelItem.Fields("DSDBM_ALPHA_LABEL_TYPE").ValueLong(lngNewRec) = 6

                    ' Every label after the first is linked to the label record just before it.
                    ' For example, with calls of one sig sys in labels 20 and 21: the pointer is
                    ' 19, label 20's next is 20 and label 21's prev is 19. Closing then sets label
                    ' 21's next to 19 and label 20's prev to 20.
                    If lngPresetCallLabelItemRec <> lngNewRec Then
                        'Link the previous label to this one
                        objLabelItem.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngNewRec - 1) = lngNewRec - 1
                        objLabelItem.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(lngNewRec) = lngNewRec - 2
                    End If

                    ' The ring is closed on the last call of a sig sys. That is reached when the
                    ' next record has another sig sys id, when it has a type above 100, or when
                    ' this is the last record. This relies on item 66 being sorted by sig sys and
                    ' then type, as SetFilteredSequences leaves it.
                    If lngCount <> lngMaxCount Then
                        If lngNewSigSysId <> objPresetSequenceItem.Fields("DTMFNetworkPresetSeqSigSysID").ValueLong(lngCount + 1) Or _
                            objPresetSequenceItem.Fields("DTMFNetworkPresetSeqType").ValueLong(lngCount + 1) > 100 Then
                            'Close the list back to the first label
                            objLabelItem.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngNewRec) = lngPresetCallLabelItemRec - 1
                            objLabelItem.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(lngPresetCallLabelItemRec) = lngNewRec - 1
                        End If
                    Else
                        'Close the list back to the first label
                        objLabelItem.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngNewRec) = lngPresetCallLabelItemRec - 1
                        objLabelItem.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(lngPresetCallLabelItemRec) = lngNewRec - 1
                    End If

                End If

                ' This is updated for every record, not only call types, so the check above
                ' compares against the record directly before.
                lngHiCurrSigSysId = lngNewSigSysId

            Next 'End preset sequence loop count

        End If


        objProvider = Nothing

    End Sub

    Private Function GetSigSysRecNum(ByVal objTier As Types.Itier, ByVal lngSigSysId As Integer) As Integer
        'Purpose : Gets the record of the dtmf signalling sys table with the matching sig sys id.
        'Inputs  : lngSigSysId, the sig sys id
        'Outputs : the first matching record number, or -1

        Dim lngCount As Integer
        Dim objSigSysItem As Types.IdbItem

        objSigSysItem = objTier.CurrentProvider.Items(64)

        ' The first matching record is returned, 1-based. -1 means there is no match.
        For lngCount = 1 To objSigSysItem.RecordCount
            If objSigSysItem.Fields("DTMFNetworkSigSystemID").ValueLong(lngCount) = lngSigSysId Then
                Return lngCount
            End If
        Next
        objSigSysItem = Nothing

        Return -1

    End Function

    Public Function ClearSingleChannelPresets(ByVal objTier As Types.Itier, _
                                               ByVal lngChanRec As Integer, _
                                               ByVal lngItemNr As Integer) As Boolean
        'Purpose : Clears the preset calls of a channel on a channel change or Add.

        Dim astrFields(1) As String
        Dim avntVals(1) As Object
        Dim objPresetItem As Types.IdbItem
        Dim objProvider As Types.Iprovider

        astrFields(0) = "DSDBM_PRESET_CALL_ZONE_REF"
        astrFields(1) = "DSDBM_PRESET_CALL_CHANNEL_REF"

        'First get the channel record.
        objProvider = objTier.CurrentProvider
        objPresetItem = objProvider.Items(lngItemNr)
        ' lngItemNr is the channel item, 5 or 1123, whose zone and channel fields give the filter.
        avntVals(0) = objPresetItem.Fields("ZoneID").ValueLong(lngChanRec)
        avntVals(1) = objPresetItem.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(lngChanRec)
        objPresetItem = Nothing

        ' Both the visible item 1125 and the full item 1129 are cleared, so the presets are not
        ' reloaded from 1129.
        objProvider.Items(1125).EmptyItemByFilter(astrFields, avntVals)
        objProvider.Items(1129).EmptyItemByFilter(astrFields, avntVals)
        objProvider = Nothing

        'Refresh the Dtmf Channel Preset Call Grid
        objTier.Messenger.RefreshGridByUIID("DSDBM_DTMF_CHANNEL_PRESET_CALL_LABEL")

        Return True

    End Function

    Public Function ValidateCallDiallingEnabled(ByVal objTier As Types.Itier, _
                                                     ByVal vntValue As Object, _
                                                     ByVal lngRec As Integer) As Boolean

        Dim blnDialing As Boolean
        Dim objProvider As Types.Iprovider

        ' Only the value 1 counts as enabled. Any other value resets both settings to their
        ' defaults.
        blnDialing = CInt(vntValue) = 1

        If Not blnDialing Then
            objProvider = objTier.CurrentProvider
            'Set the dialling type back to its default.
            With objProvider.Items(64).Fields("DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE")
                .ValueLong(lngRec) = .DefaultValueLong
            End With


            'Set the hold time to its default value.
            With objProvider.Items(63).Fields("DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME")
                .ValueLong(lngRec) = .DefaultValueLong
            End With
            objProvider = Nothing
        End If

        Return True

    End Function

    Public Function ValidateIntertoneTxHoldTime(ByVal objTier As Types.Itier, _
                                                          ByVal lngValue As Integer, _
                                                          ByVal lngRec As Integer, _
                                                          ByVal strGapPeriodUIID As String) As Boolean
        'Purpose : To Validate the IntertoneTx hold period against the gap between tones.
        'Inputs  : lngValue - the current requested input value.
        'Outputs : Boolean.

        If lngValue <= objTier.CurrentProvider.Field(strGapPeriodUIID).ValueLong(lngRec) Then
            objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheIntertoneTxHoldTimeMustBeGreaterThanTheIntertoneGapPeriod, vbExclamation)
            Return False
        End If
        Return True

    End Function

    Public Function ValidateIntertoneGapPeriod(ByVal objTier As Types.Itier, _
                                                         ByVal lngValue As Integer, _
                                                         ByVal lngRec As Integer, _
                                                         ByVal strTxHoldTimeUIID As String) As Boolean
        'Purpose : To Validate the gap between tones against the IntertoneTx hold period.
        'Inputs  : lngValue - the current requested input value, for the time between tones.
        'Outputs : Boolean.

        If lngValue >= objTier.CurrentProvider.Field(strTxHoldTimeUIID).ValueLong(lngRec) Then
            objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheIntertoneGapPeriodMustBeLessThanTheIntertoneTxHoldTime, vbExclamation)
            Return False
        End If
        Return True

    End Function

    Public Function FormValidateChannelSequences(ByVal objTier As Types.Itier) As Boolean
        'Purpose : To make sure there are no empty sequences before the form is unloaded.
        'Outputs : Msg prompt and form validation.

        Dim blnSuppress As Boolean
        Dim i As Integer
        Dim strMsg As String
        Dim strSequence As String = String.Empty

        strMsg = String.Empty

        With objTier.CurrentProvider.Items(1125)

            ' Records are visited from the end, so deleting one does not shift those still to be
            ' checked.
            For i = .RecordCount To 1 Step -1
                strSequence = .Fields("DSDBM_DTMF_CHANNEL_PRESET_SEQ_SEQUENCE_UI").ValueString(i)

                If strSequence = vbNullString Then

                    'once the user has agreed to continue, all presets without a sequence are deleted.
                    If blnSuppress = True Then
                        .DeleteRecord(i)
                    Else
                        strMsg = TerminalSupportSoftwareResources.Properties.Resources.OneOrMoreDtmfChannelPresetsDoNotHaveASequenceAssignedContinuingWillDeleteAllPresetsThatDoNotHaveASeq
                        ' The question is asked once. No keeps every record and fails validation.
                        ' Yes deletes this preset and, silently, every later one that has no
                        ' sequence.
                        If objTier.Messenger.MsgBox(strMsg, vbYesNo Or vbInformation) = MsgBoxResult.No Then
                            Return False
                        End If
                        blnSuppress = True
                        .DeleteRecord(i)
                    End If

                End If
            Next
        End With

        Return True

    End Function

    Public Function SetChanPresetSortOrder(ByVal objChanPreset As Types.IdbItem) As Boolean
        'Purpose : Sets the dtmf enum sort order, numbered from 0 within each sig sys.
        'Inputs  : Local items.

        Dim lngCount As Integer
        Dim lngSigSysId As Integer
        Dim lngSortCount As Integer = -1
        Dim lngOldSigId As Integer = -1

        With objChanPreset

            ' Record 1 is given type 0 and skipped. Each later run of one sig sys id is numbered
            ' from 0, so ids 4, 4, 9 get 0, 1, 0. The records must be grouped by sig sys.
            .Fields("DTMFChannelPresetSeqType").ValueLong(1) = 0

            For lngCount = 2 To .RecordCount

                lngSigSysId = .Fields("DTMFChannelPresetSeqSigSysID").ValueLong(lngCount)

                If lngSigSysId <> lngOldSigId Then
                    'Reset the increment and the old Sig SysId.
                    lngSortCount = -1
                    lngOldSigId = lngSigSysId
                End If

                'Increment the count by 1 and set the seq type to that sort order.
                lngSortCount = lngSortCount + 1
                .Fields("DTMFChannelPresetSeqType").ValueLong(lngCount) = lngSortCount
            Next

        End With

        Return True

    End Function

    Public Function CanAddChannelPresetSequence(ByVal objTier As Types.Itier) As Boolean
        'Purpose : The number of channel presets is limited by the maximum records of the channel preset table.
        'Inputs  : Local structure.
        'Outputs : Boolean
        'Notes   : The presets of the current sig sys are not counted, the address book calls are.

        Dim lngTotalPresets As Integer
        Dim lngCurrDtmfSigSysId As Integer
        Dim lngTotal31Presets As Integer
        Dim strMessage As String = String.Empty
        Dim objProvider As Types.Iprovider

        objProvider = objTier.CurrentProvider

        'Get the Current Dtmf sig sys record
        lngCurrDtmfSigSysId = objProvider.Field("CurrentDTMFNr").ValueLong(1)

        With objProvider.Items(64)

            ' With no DTMF system, adding is refused without a message.
            If .RecordCount = 0 Then
                Return False
            End If

            lngCurrDtmfSigSysId = .Fields("DTMFNetworkSigSystemID").ValueLong(lngCurrDtmfSigSysId)

        End With

        ' One record of item 65 is kept back from the limit. With MaxRecords 50 the limit is 49.
        lngTotal31Presets = objProvider.Items(65).MaxRecords - 1

        'Get the number of presets already allocated.
        lngTotalPresets = objProvider.Items(65).RecordCount - objProvider.Items(65).CountMatchesLong("DTMFChannelPresetSeqSigSysID", lngCurrDtmfSigSysId) + objProvider.Items(1098).RecordCount

        CanAddChannelPresetSequence = lngTotalPresets < lngTotal31Presets

        If CanAddChannelPresetSequence = False Then
            strMessage = TerminalSupportSoftwareResources.Properties.Resources.YouHave_Tk0_PresetSequencesDefinedOnly_Tk0_LocalPresetCallsAndAddressBookCallsMayBeDefined
            objTier.Messenger.MsgBox(strMessage, vbOKOnly Or vbExclamation, lngTotal31Presets)

        End If
        objProvider = Nothing

        Return CanAddChannelPresetSequence

    End Function

    Public Function CanDeleteDtmfChannelPreset(ByVal objTier As Types.Itier, _
                                                       ByVal lngRec As Integer) As Boolean

        'Updates the global preset references to the sequence before it is deleted.
        Dim strSequence As String = String.Empty

        CanDeleteDtmfChannelPreset = True
        strSequence = objTier.CurrentProvider.Field("DTMFPresetSequence").ValueString(lngRec)

        ' An empty sequence lets the preset be deleted without updating any references.
        If strSequence <> vbNullString Then
            If StrComp(strSequence, "") <> 0 Then
                ' Global presets are updated first. The sequence's own references are updated only
                ' if that succeeds.
                CanDeleteDtmfChannelPreset = gobjLocalTier.GlobalPresets.UpdateDTMFSequence(objTier, "DTMFPresetSequence", lngRec, Nothing)
                If CanDeleteDtmfChannelPreset = True Then
                    Return Me.UpdateChangedSequence(objTier, "DTMFPresetSequence", lngRec, Nothing)
                End If
            End If
        End If

        Return CanDeleteDtmfChannelPreset

    End Function

    Public Sub UpdateChannelPresetSequencesPointers(ByVal objTier As Types.Itier)

        ' ******************************************************************
        '
        ' Purpose : Preset call sequences are defined at a dtmf signalling sys level.
        '           For dtmf channels the ani and emergency sequences of the channel
        '           also need a pointer to the corresponding network sequence.
        '           This routine updates the pointers.
        '
        ' *******************************************************************

        Dim lngNetworkRec As Integer
        Dim lngCount As Integer
        Dim lngCurrDtmfSigSysId As Integer
        Dim strCurrentSequence As String = String.Empty
        Dim objChanItem As Types.IdbItem
        Dim objNetworkItem As Types.IdbItem
        Dim objProvider As Types.Iprovider

        objProvider = objTier.CurrentProvider
        objChanItem = objProvider.Items(5)
        objNetworkItem = objProvider.Items(21)
        objProvider = Nothing

        'For all channels.
        With objChanItem
            For lngCount = 1 To .RecordCount

                'Get the network record of the channel.
                lngNetworkRec = objChanItem.Fields("ChannelNetworkId").ValueLong(lngCount) + 1

                'Only for dtmf channels.
                If objNetworkItem.Fields("SignallingType").ValueLong(lngNetworkRec) = 2 Then

                    'Get the signalling system of the network.
                    lngCurrDtmfSigSysId = objNetworkItem.Fields("NetworkSignallingID").ValueLong(lngNetworkRec)

                    'Get the Ani Sequence.
                    strCurrentSequence = .Fields("DSDBM_CHANNEL_ANI_SEQUENCE").ValueString(lngCount)
                    ' An empty sequence leaves the pointer as it was. Otherwise the pointer gets
                    ' the 0-based record of item 66, or -1 when no sequence matches.
                    If VB6Methods.Len6(strCurrentSequence) > 0 Then
                        .Fields("DSDBM_CHANNEL_ANI_CALL_POINTER").ValueLong(lngCount) = _
                            FindDTMFNetworkSequence(objTier, strCurrentSequence, lngCurrDtmfSigSysId, 101)
                    End If


                    'Get the Emergency Sequence.
                    strCurrentSequence = .Fields("DSDBM_CHANNEL_EMERGENCY_SEQUENCE").ValueString(lngCount)
                    If VB6Methods.Len6(strCurrentSequence) > 0 Then
                        .Fields("DSDBM_CHANNEL_EMERGENCY_CALL_POINTER").ValueLong(lngCount) = _
                            FindDTMFNetworkSequence(objTier, strCurrentSequence, lngCurrDtmfSigSysId, 106)
                    End If

                End If

            Next
        End With

    End Sub


End Class
