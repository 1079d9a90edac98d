Option Strict Off
Option Explicit On

Imports Garteno.Utilities
Imports ComVectorLib1
Imports XpaCore
Imports Types
Imports DorteTia.VB6Library.VB6Methods
Imports DorteTia.VB6Library.VB6ArrayMethods
Imports DorteTia.VB6Library.VB6SpecialMethods

''' <summary>
''' Keeps the preset calls (item 76), their filtered copy for one channel (item 1074), the label
''' rings (item 73) and the fixed-format bursts (item 30) in step. Record numbers start at 1, but
''' every pointer stored in a field is the record number minus one. Where a pointer of 0 means
''' "none", record 1 cannot be pointed at.
''' </summary>
Friend Class clsSelcallChanPreset
    ''' <summary>
    ''' For every record of item 7, walks its channel's label ring in item 73. It writes each label,
    ''' the zone, the channel number and a running call number into the preset record that the label
    ''' refers to. Always returns True.
    ''' </summary>
    Public Function ConstructFilteredFixedFormatCalls(objTier As Itier) As Boolean

        Dim iPreset As Integer
        Dim iLabel As Integer
        Dim lngChanRec As Integer
        Dim lngCallDiallingSeqPointer As Integer
        Dim lngRec As Integer
        Dim lngRecNext As Integer
        Dim lngChanPresetCallNbr As Integer
        Dim lngLabelCount As Integer

        Dim objItemA As IdbItem
        Dim objItemB As IdbItem

        Dim objItemLabel As IdbItem
        Dim objItemPresetCall As IdbItem

        Dim objPartitionReader As Iprovider

        objPartitionReader = objTier.CurrentProvider

        objItemLabel = objPartitionReader.Items(73)
        objItemPresetCall = objPartitionReader.Items(76)
        objItemB = objPartitionReader.Items(5)
        objItemA = objPartitionReader.Items(7)

        objPartitionReader = Nothing

        For iPreset = 1 To objItemA.RecordCount
            ' CibChannelRec and the preset-call pointer are stored zero-based, and +1 turns them
            ' into record numbers. A pointer of 0 is read as "no preset calls", so a ring starting
            ' at label record 1 would be skipped.
            lngChanRec = objItemA.Fields("CibChannelRec").ValueLong(iPreset) + 1
            lngCallDiallingSeqPointer = objItemB.Fields("DSDBM_CHANNEL_PRESET_CALL_POINTER").ValueLong(lngChanRec)

            If lngCallDiallingSeqPointer = 0 Then
                Continue For
            End If

            lngRec = lngCallDiallingSeqPointer
            lngRecNext = -1
            lngLabelCount = 0
            lngChanPresetCallNbr = 0

            While lngRecNext <> lngRec
                ' The walk stops at the first label that is not of type 3 (the type
                ' PopulateFixedFormatLabels writes), when the next link leads back to the start of
                ' the ring, or after 100 labels. The 100 limit ends a ring that never returns to
                ' its start.
                If objItemLabel.Fields("DSDBM_ALPHA_LABEL_TYPE").ValueLong(lngCallDiallingSeqPointer + 1) <> 3 Then
                    Exit While
                End If

                If (lngLabelCount >= 100) Then
                    Exit While
                End If

                ' Calls are numbered 1, 2, 3... in ring order, starting again for each record of
                ' item 7.
                lngChanPresetCallNbr = lngChanPresetCallNbr + 1
                iLabel = objItemLabel.Fields("DSDBM_ALPHA_LABEL_REF_ITEM_ID").ValueLong(lngCallDiallingSeqPointer + 1)

                ' REF_ITEM_ID holds the zero-based preset record (written as iFFSeq - 1 by
                ' PopulateFixedFormatLabels), so +1 addresses the preset record to fill.
                objItemPresetCall.Fields("DSDBM_PRESET_CALL_LABEL").ValueString(iLabel + 1) = objItemLabel.Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(lngCallDiallingSeqPointer + 1)
                objItemPresetCall.Fields("DSDBM_PRESET_CALL_ZONE_REF").ValueLong(iLabel + 1) = objItemA.Fields("CibChannelBlockRec").ValueLong(iPreset)
                objItemPresetCall.Fields("DSDBM_PRESET_CALL_CHANNEL_REF").ValueLong(iLabel + 1) = objItemA.Fields("DSDBM_CIB_CHANNEL_NUMBER").ValueLong(iPreset)
                objItemPresetCall.Fields("DSDBM_SELCALL_CHANNEL_CALL_ID").ValueLong(iLabel + 1) = lngChanPresetCallNbr

                lngRecNext = objItemLabel.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngCallDiallingSeqPointer + 1)
                lngCallDiallingSeqPointer = lngRecNext

                lngLabelCount = lngLabelCount + 1
            End While
        Next

        Return True
    End Function

    ''' <summary>
    ''' Appends label records to item 73 for the preset calls of type 1 to 100 in item 76, one label
    ''' per call. A channel's labels are linked into a circular, doubly linked list, and the
    ''' channel's preset-call pointer is set to its first label. Always returns True.
    ''' </summary>
    Public Function PopulateFixedFormatLabels(objTier As Itier) As Boolean
        Dim strChanPresetCall As String = String.Empty
        Dim strChanPresetCallNext As String = String.Empty
        Dim objItemLabel As IdbItem
        Dim objItemPresetCalls As IdbItem
        Dim objItemChannels As IdbItem
        Dim iCounter As Integer
        Dim iChanPresetRec As Integer
        Dim iZone As Integer
        Dim iChan As Integer
        Dim iLabelRec As Integer
        Dim iFFSeq As Integer
        Dim iRec As Integer
        Dim iRecPrevious As Integer
        Dim objPartitionReader As Iprovider
        Dim oVSource As VString
        Dim lngChannelNr As Integer
        Dim lngCallDialing As Integer

        objPartitionReader = objTier.CurrentProvider

        objItemPresetCalls = objPartitionReader.Items(76)
        objItemLabel = objPartitionReader.Items(73)
        objItemChannels = objPartitionReader.Items(5)

        objPartitionReader = Nothing
        oVSource = New VString()
        oVSource.Sorted = True
        oVSource.Capacity = 230
        iCounter = -1

        With objItemPresetCalls
            For iRec = 1 To .RecordCount
                lngCallDialing = .Fields("DSDBM_SELCALL_FIXED_FORMAT_SEQ_TYPE").ValueLong(iRec)

                ' Only types 1 to 100 get a label. CommitCurrentChannel numbers a channel's calls
                ' from 1 upward, so calls after a channel's hundredth are left out. The dial
                ' sequences flagged 221 are never included.
                If lngCallDialing >= 1 And lngCallDialing <= 100 Then
                    iCounter = iCounter + 1
                    ' Fixed-width sort key: zone (3 digits), channel (5), sequence type (4),
                    ' preset record (4). Zone 2, channel 15, type 3, record 42 give
                    ' "0020001500030042". Sorting as text then orders by zone, channel, type and
                    ' record, and the fixed positions let Left, Mid and Right read the parts back.
                    ' A zone over 999, a channel over 99999 or a record over 9999 widens its part
                    ' and breaks both.
                    strChanPresetCall = .Fields("DSDBM_PRESET_CALL_ZONE_REF").ValueLong(iRec).ToString("000") & _
                                        .Fields("DSDBM_PRESET_CALL_CHANNEL_REF").ValueLong(iRec).ToString("00000") & _
                                        lngCallDialing.ToString("0000") & _
                                        iRec.ToString("0000")
                    Call oVSource.Add(strChanPresetCall)
                End If
            Next iRec
        End With

        lngChannelNr = -1
        ' -1 means no group is open, so the next key starts a new ring.
        iChanPresetRec = -1

        For iRec = 0 To iCounter
            strChanPresetCall = oVSource.Item(iRec)
            iFFSeq = Convert.ToInt32(Right(strChanPresetCall, 4))
            iZone = Convert.ToInt32(Left(strChanPresetCall, 3))
            iChan = Convert.ToInt32(Mid(strChanPresetCall, 4, 5))
            ' One label is appended per sorted key, so a channel's labels come out next to each
            ' other and in sequence-type order.
            iLabelRec = objItemLabel.AddRecord

            ' All cross references are stored zero-based, hence the -1 on every record number
            ' written.
            objItemPresetCalls.Fields("DSDBM_PRESET_CALL_LABEL_REF").ValueLong(iFFSeq) = iLabelRec - 1
            objItemLabel.Fields("DSDBM_ALPHA_LABEL_TYPE").ValueLong(iLabelRec) = 3
            objItemLabel.Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(iLabelRec) = objItemPresetCalls.Fields("DSDBM_PRESET_CALL_LABEL").ValueString(iFFSeq)
            objItemLabel.Fields("DSDBM_ALPHA_LABEL_REF_ITEM_ID").ValueLong(iLabelRec) = iFFSeq - 1

            ' The first label of each zone/channel group becomes the channel's preset-call pointer
            ' in item 5. When no channel record matches (a result not above 0), the labels are
            ' still linked but no channel points at them.
            If iChanPresetRec = -1 Then
                iChanPresetRec = iLabelRec
                lngChannelNr = objItemChannels.FindMatchBinary(New String() {"ZoneID", "DSDBM_CHANNEL_CHANNEL_NUMBER"}, New Object() {iZone, iChan})

                If lngChannelNr > 0 Then
                    objItemChannels.Fields("DSDBM_CHANNEL_PRESET_CALL_POINTER").ValueLong(lngChannelNr) = iLabelRec - 1
                End If
            Else
                objItemLabel.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(iLabelRec) = iRecPrevious - 1
                objItemLabel.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(iRecPrevious) = iLabelRec - 1
            End If

            ' Look ahead: the group ends when the next key has another zone or channel, or when
            ' this is the last key.
            If iRec < (oVSource.Count - 1) Then
                strChanPresetCallNext = oVSource.Item(iRec + 1)

                If Not Convert.ToInt32(Left(strChanPresetCallNext, 3)) = iZone Or Not Convert.ToInt32(Mid(strChanPresetCallNext, 4, 5)) = iChan Then
                    ' At a change of zone or channel the current label is the last of its group,
                    ' and these three writes close the ring: the last label's next link goes to
                    ' the group's first label, and the first label's previous link goes to the
                    ' last. ConstructFilteredFixedFormatCalls stops walking when it gets back to
                    ' the start.
                    objItemLabel.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(iLabelRec) = iRecPrevious - 1
                    objItemLabel.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(iLabelRec) = iChanPresetRec - 1
                    ' For a group with a single call, this overwrites the previous link set two
                    ' lines up, so the label points to itself in both directions.
                    objItemLabel.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(iChanPresetRec) = iLabelRec - 1
                    iChanPresetRec = -1
                End If
            Else
                objItemLabel.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(iLabelRec) = iRecPrevious - 1
                objItemLabel.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(iLabelRec) = iChanPresetRec - 1
                objItemLabel.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(iChanPresetRec) = iLabelRec - 1
            End If

            iRecPrevious = iLabelRec
        Next iRec

        Return True
    End Function

    ''' <summary>
    ''' Writes the edited filtered copy (item 1074) back into item 76 for the channel it was loaded
    ''' for. It then reloads 1074 with the presets of record newChannel of item 5. With
    ''' skipCopyBack, the edits in 1074 are discarded.
    ''' </summary>
    Public Function UpdateFilteredFixedFormatCalls(tier As Itier, newChannel As Integer, Optional skipCopyBack As Boolean = False) As Boolean
        Dim lngCurChan As Integer
        Dim lngZoneRec As Integer
        Dim lngChanRec As Integer

        Dim objPreset As IdbItem
        Dim objPresetFiltered As IdbItem
        Dim objChannels As IdbItem

        Dim objPartition As Iprovider

        objPartition = tier.CurrentProvider

        objPreset = objPartition.Items(76)
        objPresetFiltered = objPartition.Items(1074)
        objChannels = objPartition.Items(5)

        ' Every record in 1074 was loaded with one zone/channel filter, so the first record gives
        ' the keys for the whole set. When 1074 is empty the keys come from the current channel
        ' instead. A CurrentChannelNr of 0 or below is read as channel record 1, and a number past
        ' the end of item 5 leaves both keys at 0.
        If objPresetFiltered.RecordCount > 0 Then
            lngZoneRec = objPresetFiltered.Fields("DSDBM_PRESET_CALL_ZONE_REF").ValueLong(1)
            lngChanRec = objPresetFiltered.Fields("DSDBM_PRESET_CALL_CHANNEL_REF").ValueLong(1)
        ElseIf skipCopyBack = False Then
            lngCurChan = objPartition.Field("CurrentChannelNr").ValueLong(1)

            If lngCurChan <= 0 Then
                lngCurChan = 1
            End If

            If objPartition.Items(5).RecordCount >= lngCurChan Then
                With objPartition.Items(5)
                    lngZoneRec = .Fields("ZoneID").ValueLong(lngCurChan)
                    lngChanRec = .Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(lngCurChan)
                End With
            End If
        End If

        objPartition = Nothing

        ' The channel's old rows must be emptied before 1074 is copied back. Copying first would
        ' leave the old and the edited calls side by side, and a call deleted in the editor would
        ' survive.
        If skipCopyBack = False Then
            objPreset.EmptyItemByFilter(New String() {"DSDBM_PRESET_CALL_ZONE_REF", "DSDBM_PRESET_CALL_CHANNEL_REF"}, New Object() {lngZoneRec, lngChanRec})

            objPresetFiltered.CopyToItem(objPreset)
        End If

        ' 1074 is cleared even when nothing was copied back, so unsaved edits are dropped at this
        ' point.
        objPresetFiltered.EmptyItem(True)

        If objPreset.RecordCount <> 0 Then
            With objChannels
                If .RecordCount <> 0 Then
                    ' newChannel is a record number of item 5, not a channel number, and must be
                    ' within its record count.
                    lngZoneRec = .Fields("ZoneID").ValueLong(newChannel)
                    lngChanRec = .Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(newChannel)
                Else
                    lngZoneRec = -1
                    lngChanRec = -1
                End If
            End With

            objPreset.CopyToItemByFilter(objPresetFiltered, New String() {"DSDBM_PRESET_CALL_ZONE_REF", "DSDBM_PRESET_CALL_CHANNEL_REF"}, New Object() {lngZoneRec, lngChanRec})
        End If

        tier.Messenger.RefreshGridByUIID("DSDBM_PRESET_CALL_LABEL")

        Return True

    End Function

    ''' <summary>
    ''' Saves the filtered copy of the current channel's calls into item 76, replacing that
    ''' channel's rows. An empty 1074 returns at once, leaving the channel's rows in item 76 as they
    ''' are.
    ''' </summary>
    Public Sub CommitCurrentChannel(tier As Itier)
        Dim iChanRec As Integer
        Dim iZoneRec As Integer
        Dim iChannel As Integer
        Dim iCount As Integer

        Dim aryColumns(0) As IdbField

        Dim objItem76 As IdbItem
        Dim objItem1074 As IdbItem

        Dim objPartitionReader As Iprovider

        objPartitionReader = tier.CurrentProvider

        objItem76 = objPartitionReader.Items(76)
        objItem1074 = objPartitionReader.Items(1074)

        iChannel = objItem1074.RecordCount

        If iChannel = 0 Then
            Exit Sub
        End If

        If objItem1074.RecordCount > 0 Then
            iZoneRec = objItem1074.Fields("DSDBM_PRESET_CALL_ZONE_REF").ValueLong(1)
            iChanRec = objItem1074.Fields("DSDBM_PRESET_CALL_CHANNEL_REF").ValueLong(1)
        Else
            iChannel = objPartitionReader.Field("CurrentChannelNr").ValueLong(1)

            With objPartitionReader.Items(5)
                iCount = .RecordCount

                If iChannel <= iCount Then
                    iZoneRec = .Fields("ZoneID").ValueLong(iChannel)
                    iChanRec = .Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(iChannel)
                End If
            End With
        End If

        objPartitionReader = Nothing

        aryColumns(0) = objItem1074.Fields("DSDBM_SELCALL_CHANNEL_CALL_ID")

        ' Sort by call ID first. The loop below gives each call the sequence type 1, 2, 3... in
        ' call-ID order, and PopulateFixedFormatLabels orders a channel's labels by that type.
        objItem1074.SortValuesByField(aryColumns, -1)

        For iChannel = 1 To objItem1074.RecordCount
            objItem1074.Fields("DSDBM_SELCALL_FIXED_FORMAT_SEQ_TYPE").ValueLong(iChannel) = iChannel
        Next

        objItem76.EmptyItemByFilter(New String() {"DSDBM_PRESET_CALL_ZONE_REF", "DSDBM_PRESET_CALL_CHANNEL_REF"}, New Object() {iZoneRec, iChanRec})

        objItem1074.CopyToItem(objItem76)

        tier.Messenger.RefreshGridByUIID("DSDBM_SELCALL_CHANNEL_CALL_ID")

    End Sub
    ''' <summary>
    ''' Returns False and shows a message when strLabel is not unique among the current channel's
    ''' calls in 1074. The record number lngRec is passed to the check together with the label.
    ''' </summary>
    Public Function ValidatePresetLabel(objTier As Itier, strLabel As String, lngRec As Integer) As Boolean
        Dim strError As String = String.Empty

        Dim objDuplicateCheck As clsAlphaLabelUtil
        Dim bIsUnique As Boolean

        objDuplicateCheck = New clsAlphaLabelUtil()

        ValidatePresetLabel = True

        bIsUnique = objDuplicateCheck.IsLabelUnique(objTier.CurrentProvider.Items(1074), "DSDBM_PRESET_CALL_LABEL", strLabel, lngRec)

        If Not bIsUnique Then
            ValidatePresetLabel = False

            strError = TerminalSupportSoftwareResources.Properties.Resources.TheLabelForAChannelPresetCallMustBeWithinThe_Tk0_ListOfLabelsForPresetCallsForThatChannel_Tk0_Please

            objTier.Messenger.MsgBox(strError, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, vbCrLf)
        End If
    End Function

    ''' <summary>
    ''' Returns True exactly when the signalling-system type of the current channel is 1.
    ''' </summary>
    Public Function GetEnabled(objTier As Itier) As Boolean
        Dim iChannel As Integer
        Dim bDisable As Boolean
        Dim objChannelUtils As clsChannelUtils

        objChannelUtils = New clsChannelUtils

        iChannel = objTier.CurrentProvider.Field("CurrentChannelNr").ValueLong(1)
        bDisable = (objChannelUtils.GetChannelSigSysType(objTier, iChannel, 5) = 1)
        GetEnabled = (bDisable)

    End Function
    Public Function FormValidation(objTier As Itier) As Boolean
        Dim objItem1074 As IdbItem
        Dim utilSelcallUtils As clsSelcallUtils
        Dim aryColumn(0) As IdbField
        Dim lngChannelNbr As Integer
        Dim lngRec As Integer
        Dim aryButtons() As String

        Dim eValidationState As eChannelPresetCallState
        Dim blnDeleteAll As Boolean
        Dim strMsg As String = String.Empty
        Dim strTemp As String = String.Empty
        Dim strEmptyCall As String = String.Empty
        Dim bError As Boolean = False
        Dim bNoApply As Boolean = False

        FormValidation = False

        If objTier Is Nothing Then
            Exit Function
        End If

        With objTier.CurrentProvider
            objItem1074 = .Items(1074)
            utilSelcallUtils = New clsSelcallUtils
            lngChannelNbr = .Field("CurrentChannelNr").ValueLong(1)

            blnDeleteAll = False

            ' Walks backwards so that DeleteRecord does not shift records not yet visited.
            For lngRec = objItem1074.RecordCount To 1 Step -1
                eValidationState = utilSelcallUtils.ChannelPresetCallIsValid(objTier, objItem1074, lngChannelNbr, lngRec, strMsg, aryButtons)

                If eValidationState <> eChannelPresetCallState.ecpcsValid And eValidationState <> eChannelPresetCallState.ecpcsEmpty Then
                    bError = True
                End If

                Select Case eValidationState
                    Case eChannelPresetCallState.ecpcsEmpty
                        bNoApply = False

                        ' Only the first empty call asks. After a Yes, every further empty call is
                        ' deleted without asking. A No stops the walk and fails the form.
                        If blnDeleteAll Then
                            objItem1074.DeleteRecord(lngRec)
                        Else
                            strEmptyCall = TerminalSupportSoftwareResources.Properties.Resources.DeleteAllEmptyPresetCallsForThisChannelAndContinue
                            strMsg = String.Concat(strMsg, vbCrLf, strEmptyCall)

                            If objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, aryButtons) = MsgBoxResult.Yes Then
                                blnDeleteAll = True
                                objItem1074.DeleteRecord(lngRec)

                                bError = False
                            Else
                                bError = True

                                Exit For
                            End If
                        End If

                    ' A call with no TX burst, or an invalid call, stops the walk. The user is
                    ' then asked whether to go on, and only a No fails the form.
                    Case eChannelPresetCallState.ecpcsNoTxCall, eChannelPresetCallState.ecpcsInvalid
                        bNoApply = True

                        Exit For
                End Select
            Next

            If blnDeleteAll Then
                strTemp = "DSDBM_PRESET_CALL_LABEL"
                objTier.Messenger.RefreshGridByUIID(strTemp)
            End If

            If bNoApply Then
                bError = objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, aryButtons) = MsgBoxResult.No
            End If

            FormValidation = (bError = False)

            ' On success the calls are left sorted by call ID, the same order CommitCurrentChannel
            ' uses.
            If FormValidation Then
                aryColumn(0) = objItem1074.Fields("DSDBM_SELCALL_CHANNEL_CALL_ID")

                objItem1074.SortValuesByField(aryColumn, -1)

                objTier.Messenger.RefreshGridByUIID("DSDBM_SELCALL_CHANNEL_CALL_ID")
            End If
        End With
    End Function

    ''' <summary>
    ''' Validates a new fixed-format burst for strUIID. When the old value is used by preset calls
    ''' on the same signalling system, it rewrites those uses. Returns True only when the value is
    ''' accepted; every rejection, cancellation or unknown UIID returns False. vntValue is ByRef and
    ''' is set back to the old value when a burst that is in use would be deleted.
    ''' </summary>
    Public Function ValidateFixedFormBurst(objTier As Itier, delegateTier As Itier, strUIID As String, ByRef vntValue As Object, lngRecordNr As Integer) As Boolean
        Dim bolError As Boolean
        Dim blnValidateFail As Boolean
        Dim bIsSigSysUnique As Boolean
        Dim lngSigSys As Integer
        Dim objItem76 As IdbItem
        Dim strMessage As String = String.Empty
        Dim strField76 As String = String.Empty
        Dim vntOldVal As Object = Nothing
        Dim bOldPreset As Boolean
        Dim bOldFiltered As Boolean
        Dim lngRet76() As Integer
        Dim lngRet1074() As Integer
        Dim lngRetGlobal() As Integer
        Dim objPresetFiltered As IdbItem
        Dim objPresetGlobal As IdbItem

        ' Repeater burst must be unique cant be a repeater burst for all channel presets
        objPresetGlobal = objTier.CurrentProvider.Items(80)

        blnValidateFail = False

        If Not ValidateAddFixedFormSequence(objTier, strUIID, lngRecordNr) Then Exit Function

        ' Status bursts are also checked against item 1115 before anything else.
        If StrComp(strUIID, "BurstSequence3_t9k", vbBinaryCompare) = 0 Then
            If Not ValidateTxEnabled(objTier, vntValue) Then
                Exit Function
            End If
        End If

        strField76 = GetBurstFieldNameItem76(strUIID)

        If strField76 = vbNullString Then
            Exit Function
        End If

        With objTier.CurrentProvider
            objItem76 = .Items(76)
            objPresetFiltered = .Items(1074)
            vntOldVal = .Field(strUIID).ValueString(lngRecordNr)

            lngSigSys = .Field("CurrentSelcallNumber").ValueLong(1)
            lngSigSys = .Items(29).Fields("SignalSystemId").ValueLong(lngSigSys)

            ' True here means stop. It is set when the delegate validator rejects the value, and
            ' forced below when the value already exists in the field.
            bIsSigSysUnique = Not delegateTier.Validator.ValidatingByUIID(strUIID, vntValue, lngRecordNr)

            ' First check post delete value exists
            If Not bIsSigSysUnique AndAlso Not String.IsNullOrEmpty(vntValue) AndAlso .Field(strUIID).FindString(vntValue) <> -1 Then
                strMessage = TerminalSupportSoftwareResources.Properties.Resources.FixedFormatBurstsOfAParticularTypeMustBeUniqueWithinTheSelcallSystemPleaseEnterAUniqueSequence
                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                bIsSigSysUnique = True
            End If
        End With

        If bIsSigSysUnique Then
            Exit Function
        End If

        ' Uses are looked for in item 76, the filtered copy 1074 and item 80, each limited to
        ' channels on the same signalling system. With no old value nothing is in use, and the new
        ' value is accepted directly.
        If Not String.IsNullOrEmpty(vntOldVal) Then
            bOldPreset = GetListConfirmedHits(objItem76, objTier, strField76, vntOldVal, lngSigSys, lngRet76)
            bOldFiltered = GetListConfirmedHits(objPresetFiltered, objTier, strField76, vntOldVal, lngSigSys, lngRet1074)
            bolError = gobjLocalTier.GlobalPresets.GetListConfirmedHits(objPresetGlobal, objTier, strField76, vntOldVal, lngSigSys, lngRetGlobal)
        End If

        blnValidateFail = False

        ' If error then check update value in Fixed format burst, if update true then update 
        ' Other update the other boxes

        If bOldPreset Or bOldFiltered Or bolError Then
            If String.IsNullOrEmpty(vntValue) Then

                blnValidateFail = True
                strMessage = TerminalSupportSoftwareResources.Properties.Resources.ThisBurstIsBeingUsedInOneOrMoreChannelPresetCallsOrAddressBookEntriesItCannotBeDeletedAtThisTime
                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)

                ' Blanking a burst that is in use is refused, and the editor gets the old value
                ' back.
                vntValue = vntOldVal
                ' Replace it in datastore
            Else
                strMessage = TerminalSupportSoftwareResources.Properties.Resources.ThisBurstIsBeingUsedInOneOrMoreChannelPresetCallsOrAddressBookEntriesIfYouContinueThoseBurstsWillBeU
                blnValidateFail = objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, vbNewLine) = MsgBoxResult.No
            End If
        End If

        If blnValidateFail = True Then
            Exit Function
        End If

        If blnValidateFail = False Then
            If bOldPreset Then
                ' if error has been dealt with call replace field item76 delete then update with new
                objItem76.UpdateRecordsString(strField76, lngRet76, vntValue)
            End If

            If bOldFiltered Then
                objPresetFiltered.UpdateRecordsString(strField76, lngRet1074, vntValue)
            End If

            If bolError Then
                gobjLocalTier.GlobalPresets.UpdateHits(objPresetGlobal, lngRetGlobal, strField76, vntValue, objTier, False)
            End If

            ' bolError held the item 80 hit flag. From here on it is the return value, True
            ' meaning the value was accepted and its uses updated.
            bolError = True ' Updated
        End If

        Return bolError
    End Function

    ''' <summary>
    ''' lngNetworkRec is a record number of item 21. Channels are matched on the network ID stored
    ''' there, in both item 5 and item 1123.
    ''' </summary>
    Public Function DeletePresetsForNetwork(objTier As Itier, lngNetworkRec As Integer) As Boolean
        Dim alngRecs() As Integer
        Dim alngRecs1() As Integer
        Dim lngNetworkID As Integer
        Dim vntNetworkID As Object = Nothing

        With objTier.CurrentProvider
            lngNetworkID = .Items(21).Fields("NetworkIDTracker").ValueLong(lngNetworkRec)

            vntNetworkID = lngNetworkID

            ' Calls are removed from both item 76 and the filtered copy 1074. Leaving them in 1074
            ' would let UpdateFilteredFixedFormatCalls copy them back into item 76.
            If .Items(5).FindMatchesLong("ChannelNetworkIdUI", vntNetworkID, alngRecs) Then
                ClearPresetsForChannels(.Items(5), .Items(76), alngRecs)
                ClearPresetsForChannels(.Items(5), .Items(1074), alngRecs)
            End If

            ' Clear presets calls from broadcast channel as well as normal channels

            If .Items(1123).FindMatchesLong("ChannelNetworkIdUI", vntNetworkID, alngRecs1) Then
                ClearPresetsForChannels(.Items(1123), .Items(76), alngRecs1)
                ClearPresetsForChannels(.Items(1123), .Items(1074), alngRecs1)
            End If
        End With

        Return True
    End Function

    ''' <summary>
    ''' lngRec is a record number of item 5. Besides the channel's calls in item 76 and 1074, this
    ''' blanks its ANI, auto-acknowledge and emergency sequences.
    ''' </summary>
    Public Function ClearPresetsForChannel(objTier As Itier, lngRec As Integer) As Boolean
        Dim objChannel As IdbItem
        Dim alngRecs(0) As Integer

        alngRecs(0) = lngRec

        With objTier.CurrentProvider
            objChannel = .Items(5)

            ClearPresetsForChannels(objChannel, .Items(76), alngRecs)
            ClearPresetsForChannels(objChannel, .Items(1074), alngRecs)

            objChannel.Fields("DSDBM_CHANNEL_ANI_SEQUENCE").ValueString(lngRec) = String.Empty
            objChannel.Fields("DSDBM_CHANNEL_AUTO_ACK_SEQUENCE").ValueString(lngRec) = String.Empty
            objChannel.Fields("DSDBM_CHANNEL_EMERGENCY_SEQUENCE").ValueString(lngRec) = String.Empty
        End With

        objTier.Messenger.RefreshGridByUIID("RepeaterBurstIndex_t9k")

        Return True
    End Function

    ''' <summary>
    ''' When B, C or S no longer appears in the new text, clears that burst field in every record of
    ''' 1074 and item 76, not only those of one system or channel. R and other letters are ignored.
    ''' Old "BBC-SS" and new "BB-RR" give missing "CS", so caller-ID and status bursts are emptied.
    ''' Always returns True.
    ''' </summary>
    Public Function DeleteBurstType(objTier As Itier, vntOldValue As Object, vntValue As Object, lngSigSys As Integer) As Boolean
        Dim strBurstType As String
        Dim iCount As Integer
        Dim lngLC As Integer
        Dim strNewText As String
        Dim objItem As IdbItem
        Dim alngPresetItems() As String = Nothing
        Dim strFieldItem76 As String = String.Empty

        strNewText = CStr(vntValue)
        Dim strMissingChars As String
        Dim strOldText As String

        strOldText = CStr(vntOldValue)

        strMissingChars = MissingChars(strOldText, strNewText)

        Dim aryChannelsKeyFields(1) As String

        aryChannelsKeyFields(0) = "ZoneID"
        aryChannelsKeyFields(1) = "DSDBM_CHANNEL_CHANNEL_NUMBER"

        If strMissingChars <> vbNullString Then
            ' Delete missing chars

            Dim i As Integer

            alngPresetItems = {"1074", "76"}

            With objTier.CurrentProvider
                For iCount = 1 To Len6(strMissingChars)
                    strBurstType = Mid(strMissingChars, iCount, 1)

                    If strBurstType = "B" Then
                        strFieldItem76 = "RepeaterBurstSeq"
                    ElseIf strBurstType = "C" Then
                        strFieldItem76 = "CallerIDBurstSeq"
                    ElseIf strBurstType = "S" Then
                        strFieldItem76 = "StatusBurstSeq"
                    Else
                        strFieldItem76 = Nothing
                    End If

                    If strFieldItem76 = vbNullString Then
                        Continue For
                    End If

                    For i = LBound6(alngPresetItems) To UBound6(alngPresetItems)
                        objItem = .Items(alngPresetItems(i))

                        For lngLC = 1 To objItem.RecordCount
                            objItem.Fields(strFieldItem76).ValueString(lngLC) = String.Empty
                        Next
                    Next
                Next iCount

            End With
        End If

        Return True

    End Function

    ''' <summary>
    ''' Returns the characters of the old text that do not occur in the new one, once each and in
    ''' first-seen order. Dashes are ignored on both sides. "AB-CB" against "A-D" gives "BC".
    ''' </summary>
    Private Function MissingChars(strOldString As String, strNewString As String) As String
        ' strOldString is the old text
        ' strNewString is the new string

        Dim lngC As Integer
        Dim strChar2 As String
        Dim strTest2 As String
        Dim strTest1 As String
        Dim strChar1 As String

        strTest1 = Replace(strNewString, "-", vbNullString) ' contains the new string
        strChar2 = Replace(strOldString, "-", vbNullString)
        ' strChar2 being used to hold an old string temporarily
        strTest2 = String.Empty ' contains the missing chars

        strChar1 = String.Empty

        For lngC = 1 To Len6(strChar2)
            strChar1 = Mid(strChar2, lngC, 1)

            If InStr(1, strTest1, strChar1) = 0 Then ' absent from strTest1
                If strTest2 <> vbNullString Then
                    If InStr(1, strTest2, strChar1) = 0 Then
                        strTest2 = strTest2 & strChar1
                    End If
                Else
                    strTest2 = strChar1
                End If
            End If
        Next lngC

        MissingChars = strTest2

    End Function

    ''' <summary>
    ''' For each matched record of channelsItem, empties the preset calls with the same zone and
    ''' channel number. A first entry of -1 means there were no matches. The array must hold at
    ''' least one entry.
    ''' </summary>
    Private Sub ClearPresetsForChannels(channelsItem As IdbItem, presetCallsItem As IdbItem, matches() As Integer)
        Dim keyFields() As String = New String() {"DSDBM_PRESET_CALL_ZONE_REF", "DSDBM_PRESET_CALL_CHANNEL_REF"}

        If matches(0) <> -1 Then
            For i As Integer = LBound6(matches) To UBound6(matches)
                Call presetCallsItem.EmptyItemByFilter(keyFields, New Object() {channelsItem.Fields("ZoneID").ValueLong(matches(i)), channelsItem.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(matches(i))})
            Next
        End If
    End Sub

    ''' <summary>
    ''' Finds the records of objItem76 (item 76 or 1074 is passed) whose strFieldName equals
    ''' vntOldVal. It keeps only those whose channel, looked up in item 1123, is on signalling
    ''' system lngSigSys. Returns True with the kept record numbers in lngRet. When every hit is
    ''' dropped it returns False with lngRet = {-1}. When nothing matches at all it returns False
    ''' and leaves lngRet as it was.
    ''' </summary>
    Private Function GetListConfirmedHits(objItem76 As IdbItem, objTier As Itier, strFieldName As String, vntOldVal As Object, lngSigSys As Integer, ByRef lngRet() As Integer) As Boolean
        Dim aryChannelsKeyFields(1) As String

        aryChannelsKeyFields(0) = "ZoneID"
        aryChannelsKeyFields(1) = "DSDBM_CHANNEL_CHANNEL_NUMBER"

        Dim lngZone As Integer
        Dim lngChan As Integer
        Dim lngChannelRec As Integer
        Dim iCnt As Integer

        Dim alngRet() As Integer
        Dim iRecCount As Integer
        Dim iValidRecCount As Integer

        If objItem76.FindMatchesString(strFieldName, vntOldVal, alngRet) Then
            For iCnt = LBound6(alngRet) To UBound6(alngRet)
                lngZone = objItem76.Fields("DSDBM_PRESET_CALL_ZONE_REF").ValueLong(alngRet(iCnt))
                lngChan = objItem76.Fields("DSDBM_PRESET_CALL_CHANNEL_REF").ValueLong(alngRet(iCnt))

                lngChannelRec = objTier.CurrentProvider.Items(1123).FindMatchBinary(aryChannelsKeyFields, New Object() {lngZone, lngChan})
                ' Check if channel has same SigSys
                If Not gobjLocalTier.ChannelUtils.GetChannelSigSysId(objTier, lngChannelRec, 1123, 0) = lngSigSys Then
                    iRecCount = iRecCount + 1 ' increment for a record that fails
                    ' Dropped hits are marked -1 and skipped when copying into lngRet.
                    alngRet(iCnt) = -1 ' nullify that entry 
                End If
            Next iCnt

            ' This is the upper bound of lngRet. Three hits (upper bound 2) with one dropped give
            ' 1, so lngRet gets two entries. With all three dropped it is -1.
            iValidRecCount = UBound6(alngRet) - iRecCount

            If iValidRecCount < 0 Then
                ReDim lngRet(0)
                lngRet(0) = -1
                Return False
            End If

            ReDim lngRet(UBound6(alngRet) - iRecCount)
            iValidRecCount = 0

            For iCnt = LBound6(alngRet) To UBound6(alngRet)
                If alngRet(iCnt) <> -1 Then
                    lngRet(iValidRecCount) = alngRet(iCnt)
                    iValidRecCount = iValidRecCount + 1
                End If
            Next iCnt

            Return True
        End If

        Return False

    End Function
    ''' <summary>
    ''' Maps the four burst editors to their column in the preset tables. Any other UIID gives an
    ''' empty name, which makes ValidateFixedFormBurst return False.
    ''' </summary>
    Private Function GetBurstFieldNameItem76(strUIID As String) As String

        Select Case strUIID
            Case "BurstSequence0_t9k"
                GetBurstFieldNameItem76 = "RepeaterBurstSeq"
            Case "BurstSequence1_t9k"
                GetBurstFieldNameItem76 = "CallerIDBurstSeq"
            Case "BurstSequence2_t9k"
                GetBurstFieldNameItem76 = "TXCallBurstSeq"
            Case "BurstSequence3_t9k"
                GetBurstFieldNameItem76 = "StatusBurstSeq"
            Case Else
                GetBurstFieldNameItem76 = String.Empty
        End Select

    End Function
    ''' <summary>
    ''' Only numeric status values are checked. A value found in item 1115 is refused unless the
    ''' first matching record has Tx = 1. Non-numeric values such as Q or V, and values not in 1115,
    ''' pass.
    ''' </summary>
    Private Function ValidateTxEnabled(objTier As Itier, vntValue As Object) As Boolean
        Dim lngCount() As Integer
        Dim strTXError As String = String.Empty

        If Not IsNumeric(vntValue) Then
            Return True
        End If

        With objTier.CurrentProvider
            If .Items(1115).FindMatchesLong("ValueTracker", vntValue, lngCount) Then
                If .Items(1115).Fields("Tx").ValueLong(lngCount(0)) <> 1 Then
                    strTXError = TerminalSupportSoftwareResources.Properties.Resources.TheStatusValue_Tk0_IsProhibitedAsItIsInUseForAControlStatusOnTheCurrentSignallingSystemThatIsNotEnab
                    Call objTier.Messenger.MsgBox(strTXError, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, vntValue.ToString)

                    ValidateTxEnabled = False
                Else
                    ValidateTxEnabled = True
                End If
            Else
                ValidateTxEnabled = True
            End If
        End With
    End Function
    ''' <summary>
    ''' Unticking call dialling resets the group-call flag and the four dialling bursts of selcall
    ''' record lngRec to their defaults. vntValue must convert with CInt. Always returns True.
    ''' </summary>
    Public Function ValidateCallDiallingEnabled(objTier As Itier, vntValue As Object, lngRec As Integer) As Boolean
        Dim bChecked As Boolean
        Dim objItem29 As IdbItem
        Dim objField As IdbField

        bChecked = (CInt(vntValue) = 1)

        ValidateCallDiallingEnabled = True

        If Not bChecked Then
            objItem29 = objTier.CurrentProvider.Items(29)

            objField = objItem29.Fields("DSDBM_SELCALL_DIALLING_CALLER_ID_BURST")

            objField.ValueString(lngRec) = objField.DefaultValueString
            objField = Nothing

            objField = objItem29.Fields("DSDBM_SELCALL_GROUP_CALL_DIALLING_ENABLED")
            objField.ValueLong(lngRec) = objField.DefaultValueLong
            objField = Nothing

            objField = objItem29.Fields("DSDBM_SELCALL_DIALLING_REPEATER_BURST")
            objField.ValueString(lngRec) = objField.DefaultValueString
            objField = Nothing

            objField = objItem29.Fields("DSDBM_SELCALL_DIALLING_STATUS_BURST")
            objField.ValueString(lngRec) = objField.DefaultValueString
            objField = Nothing

            objField = objItem29.Fields("DSDBM_SELCALL_DIALLING_TX_CALL_BURST")
            objField.ValueString(lngRec) = objField.DefaultValueString
            objField = Nothing

            objItem29 = Nothing
        End If
    End Function

    ''' <summary>
    ''' Checks a call-dialling burst against the derived Tx format of the current selcall system. A
    ''' burst must have exactly as many characters as its letter (C, B, R or S) occurs in the
    ''' format; if the format contains R three times, a TX call burst must be three characters long.
    ''' Status bursts are checked by value instead of length. On success, vntValue goes through
    ''' ConvertGroupTone.
    ''' </summary>
    Public Function ValidateCallDiallingBurst(objTier As Itier, strUIID As String, lngRecordNr As Integer, ByRef vntValue As Object) As Boolean
        Dim lngChars As Integer
        Dim lngSigSys As Integer
        Dim strTxFormat As String = String.Empty
        Dim strBurstType As String = String.Empty
        Dim strBurst As String = String.Empty
        Dim strMsg As String = String.Empty
        Dim strLabel As String = String.Empty

        strBurst = String.Empty
        strMsg = String.Empty
        strLabel = String.Empty

        strBurst = CStr(vntValue)
        strLabel = objTier.Messenger.GetFieldLabel(strUIID)

        With objTier.CurrentProvider
            lngSigSys = .Field("CurrentSelcallNumber").ValueLong(1)
            strTxFormat = .Items(29).Fields("DerivedTxFormat").ValueString(lngSigSys)

            Select Case strUIID
                Case "DSDBM_SELCALL_DIALLING_CALLER_ID_BURST"
                    strBurstType = "C"
                Case "DSDBM_SELCALL_DIALLING_REPEATER_BURST"
                    strBurstType = "B"
                Case "DSDBM_SELCALL_DIALLING_STATUS_BURST"
                    strBurstType = "S"
                    ' Q and QQ, and likewise V and VV, are the same status. Validation works on
                    ' the two-letter form while vntValue is set to the single letter. The order of
                    ' these lines matters: the first line of each pair feeds the second.
                    If StrComp(strBurst, "Q") = 0 Then strBurst = "QQ"
                    If StrComp(strBurst, "QQ") = 0 Then vntValue = "Q"
                    If StrComp(strBurst, "V") = 0 Then strBurst = "VV"
                    If StrComp(strBurst, "VV") = 0 Then vntValue = "V"
                Case "DSDBM_SELCALL_DIALLING_TX_CALL_BURST"
                    strBurstType = "R"
            End Select

            ' The repeat-tone check runs before the length checks and can reject the value on its
            ' own.
            If Not gobjLocalTier.SelcallUtils.ValidateRepeatTone(objTier, strBurst, lngSigSys) Then
                Return False
            End If

            lngChars = CharCount(strTxFormat, strBurstType)

            ' A letter absent from the format allows only an empty burst.
            If lngChars = 0 And Not strBurst = vbNullString Then
                strMsg = TerminalSupportSoftwareResources.Properties.Resources.A_Tk0_IsValidOnlyIfYouHaveA_Tk1_BurstInTheTxFormatTheTxFormatForSystem_Tk2_Is_Tk3_
                objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, strLabel, strBurstType, lngSigSys.ToString, strTxFormat)

                Return False
            End If

            ' For the non-status bursts, an empty value fails this check whenever the letter is in
            ' the format.
            If Not Len6(strBurst) = lngChars AndAlso Not (StrComp(strBurstType, "S") = 0) Then
                strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheLengthOfTheBurstIsDifferentToTheNumberOf_Tk0_SInTheTxFormatTheTxFormatForSystem_Tk1_Is_Tk2_
                objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, strBurstType, lngSigSys.ToString, strTxFormat)

                Return False
            End If

            If StrComp(strBurstType, "S") = 0 Then
                If IsNumeric(strBurst) Then
                    ' One S allows 0 to 15 and two allow 0 to 99. With more than two S, the value
                    ' is not range-checked.
                    Select Case lngChars
                        Case 1
                            If (Convert.ToInt32(strBurst) > 15) Then
                                strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheValueOfTheStatusBurstMustBeBetween0And15OrVOrQTheTxFormatForSystem_Tk0_Is_Tk1_
                                objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, lngSigSys.ToString, strTxFormat)
                                Return False
                            End If
                        Case 2
                            If (Convert.ToInt32(strBurst) > 99) Then
                                strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheValueOfTheStatusBurstMustBeBetween0And99OrVOrQTheTxFormatForSystem_Tk0_Is_Tk1_
                                objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, lngSigSys.ToString, strTxFormat)
                                Return False
                            End If
                    End Select
                Else
                    If StrComp(strBurst, "Q") <> 0 And StrComp(strBurst, "V") <> 0 And StrComp(strBurst, "QQ") <> 0 And StrComp(strBurst, "VV") <> 0 Then
                        strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheValueOfTheStatusBurstMustBeBetween0And99OrVOrQTheTxFormatForSystem_Tk0_Is_Tk1_
                        objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, lngSigSys.ToString, strTxFormat)
                        Return False
                    End If
                End If
            End If
        End With

        vntValue = gobjLocalTier.SelcallUtils.ConvertGroupTone(objTier, CStr(vntValue), lngSigSys)

        Return True

    End Function
    ''' <summary>
    ''' Fills the four call-dialling burst fields of each selcall record in item 29 from its dial
    ''' sequence in item 76 and the bursts in item 30.
    ''' </summary>
    Public Function MapCallDiallingSequencesToUI(objTier As Itier) As Boolean
        Dim lngStart As Integer
        Dim strValue As String = String.Empty
        Dim lngSeqPointer As Integer
        Dim lngBurstPointer As Integer
        Dim strGroupTone As String = String.Empty
        Dim strTxFormat As String = String.Empty
        Dim objItem30 As IdbItem
        Dim objItem76 As IdbItem
        Dim objItem29 As IdbItem

        ' Calls from 76 to 1074 have been completed need to fill
        ' caption fields are defined (but not stored anywhere.)
        ' and for initialisation of the Comboboxes.

        With objTier.CurrentProvider
            objItem29 = .Items(29)
            objItem30 = .Items(30)
            objItem76 = .Items(76)

            For lngStart = 1 To objItem29.RecordCount
                strTxFormat = objItem29.Fields("DerivedTxFormat").ValueString(lngStart)
                strGroupTone = gobjLocalTier.SelcallUtils.FindGroupTone(objTier, objItem29.Fields("SelcallId").ValueLong(lngStart))

                lngSeqPointer = objItem29.Fields("DSDBM_SELCALL_DIAL_SEQUENCE_POINTER").ValueLong(lngStart)

                ' Should always have one or this function would not have been called
                If lngSeqPointer = 0 Then
                    Continue For
                End If

                ' Stored pointers are zero-based. A pointer of 0 means the system has no sequence,
                ' and the system is skipped.
                lngSeqPointer = lngSeqPointer + 1

                ' CallerID
                lngBurstPointer = objItem76.Fields("DSDBM_CHANNEL_SEL_CALLER_ID_INDEX_POINTER").ValueLong(lngSeqPointer) + 1
                strValue = gobjLocalTier.SelcallUtils.NumarrayToString(ByVal6(objItem30.Fields("FixedFormatBurstSeq").ValueNumList(lngBurstPointer)))

                If lngBurstPointer > 1 Then
                    objItem30.Fields("FixedFormatBurstType").ValueLong(lngBurstPointer) = 1001
                End If

                ' The system's group-tone text is shown as G. MapCallDiallingSequencesFromUI turns
                ' G back into the tone.
                objItem29.Fields("DSDBM_SELCALL_DIALLING_CALLER_ID_BURST").ValueString(lngStart) = Replace(strValue, strGroupTone, "G")

                ' Repeater
                lngBurstPointer = objItem76.Fields("DSDBM_CHANNEL_SEL_RPT_BURST_INDEX_POINTER").ValueLong(lngSeqPointer) + 1
                strValue = gobjLocalTier.SelcallUtils.NumarrayToString(ByVal6(objItem30.Fields("FixedFormatBurstSeq").ValueNumList(lngBurstPointer)))

                If lngBurstPointer > 1 Then
                    objItem30.Fields("FixedFormatBurstType").ValueLong(lngBurstPointer) = 1000
                End If

                objItem29.Fields("DSDBM_SELCALL_DIALLING_REPEATER_BURST").ValueString(lngStart) = Replace(strValue, strGroupTone, "G")

                ' Status
                lngBurstPointer = objItem76.Fields("DSDBM_CHANNEL_SEL_STATUS_INDEX_POINTER").ValueLong(lngSeqPointer) + 1
                strValue = gobjLocalTier.SelcallUtils.NumarrayToString(ByVal6(objItem30.Fields("FixedFormatBurstSeq").ValueNumList(lngBurstPointer)))

                If lngBurstPointer > 1 Then
                    objItem30.Fields("FixedFormatBurstType").ValueLong(lngBurstPointer) = 1003
                End If

                ' Make sure any status of two chars returns a QQ or VV for format purposes, if not set to Q or V

                If StrComp(strValue, "VV") = 0 Or StrComp(strValue, "QQ") = 0 Then
                    strValue = Left(strValue, 1)
                End If

                strValue = gobjLocalTier.SelcallUtils.FixStatusForDisplay(strValue, strTxFormat)

                objItem29.Fields("DSDBM_SELCALL_DIALLING_STATUS_BURST").ValueString(lngStart) = strValue

                ' TXCall
                lngBurstPointer = objItem76.Fields("DSDBM_CHANNEL_SEL_TXCALL_INDEX_POINTER").ValueLong(lngSeqPointer) + 1
                strValue = gobjLocalTier.SelcallUtils.NumarrayToString(ByVal6(objItem30.Fields("FixedFormatBurstSeq").ValueNumList(lngBurstPointer)))

                If lngBurstPointer > 1 Then
                    objItem30.Fields("FixedFormatBurstType").ValueLong(lngBurstPointer) = 1002
                End If

                objItem29.Fields("DSDBM_SELCALL_DIALLING_TX_CALL_BURST").ValueString(lngStart) = Replace(strValue, strGroupTone, "G")
            Next
        End With

        Return True

    End Function
    ''' <summary>
    ''' Replaces every G in the four burst fields of record lngRec with the record's GroupTone in
    ''' hex. GroupTone 14 turns "12GG" into "12EE".
    ''' </summary>
    Public Function ValidateChangedGroupTone(objTier As Itier, strTone As String, lngRec As Integer) As Boolean
        Dim intCnt As Integer
        Dim strTx As String = String.Empty
        Dim aryBurstFields(3) As String
        Dim objSelcallCall As IdbItem

        aryBurstFields(0) = "DSDBM_SELCALL_DIALLING_REPEATER_BURST"
        aryBurstFields(1) = "DSDBM_SELCALL_DIALLING_CALLER_ID_BURST"
        aryBurstFields(2) = "DSDBM_SELCALL_DIALLING_TX_CALL_BURST"
        aryBurstFields(3) = "DSDBM_SELCALL_DIALLING_STATUS_BURST"

        objSelcallCall = objTier.CurrentProvider.Items(29)

        strTx = Hex(objSelcallCall.Fields("GroupTone").ValueLong(lngRec))

        For intCnt = LBound6(aryBurstFields) To UBound6(aryBurstFields)
            objSelcallCall.Fields((aryBurstFields(intCnt))).ValueString(lngRec) = Replace(objSelcallCall.Fields((aryBurstFields(intCnt))).ValueString(lngRec), "G", strTx)
        Next

        objSelcallCall = Nothing

        Return True
    End Function

    ''' <summary>
    ''' Replaces every occurrence of strTone in the four burst fields with the hex of the record's
    ''' RepeatTone, so RepeatTone must already hold the new value. With strTone "E" and RepeatTone
    ''' 10, "1E2E" becomes "1A2A".
    ''' </summary>
    Public Function ValidateChangedRepeatTone(objTier As Itier, strTone As String, lngRec As Integer) As Boolean
        Dim intCnt As Integer
        Dim strTx As String = String.Empty
        Dim aryBurstFields(3) As String
        Dim objSelcallCall As IdbItem

        aryBurstFields(0) = "DSDBM_SELCALL_DIALLING_REPEATER_BURST"
        aryBurstFields(1) = "DSDBM_SELCALL_DIALLING_CALLER_ID_BURST"
        aryBurstFields(2) = "DSDBM_SELCALL_DIALLING_TX_CALL_BURST"
        aryBurstFields(3) = "DSDBM_SELCALL_DIALLING_STATUS_BURST"

        objSelcallCall = objTier.CurrentProvider.Items(29)

        strTx = Hex(objSelcallCall.Fields("RepeatTone").ValueLong(lngRec))

        For intCnt = LBound6(aryBurstFields) To UBound6(aryBurstFields)
            objSelcallCall.Fields((aryBurstFields(intCnt))).ValueString(lngRec) = Replace(objSelcallCall.Fields((aryBurstFields(intCnt))).ValueString(lngRec), strTone, strTx)
        Next

        objSelcallCall = Nothing

        Return True
    End Function

    ''' <summary>
    ''' Re-checks the four dialling bursts of selcall record lngRec against a new Tx format. Systems
    ''' without call dialling pass. A burst whose letter is gone from the format is emptied without
    ''' a message. At the first mismatch it shows one message and stops: with blnFinal that is an
    ''' error and returns False, otherwise it is a notice and returns True.
    ''' </summary>
    Public Function ValidateChangedTxFormat(objTier As Itier, strFormat As String, lngRec As Integer, Optional blnFinal As Boolean = False) As Boolean
        Dim lngChars As Integer
        Dim strBursts() As String = Nothing
        Dim strBurstType As String = String.Empty
        Dim strBurst As String = String.Empty
        Dim strLabel As String = String.Empty
        Dim strMsg As String = String.Empty
        Dim aryArgs() As String
        Dim bInValid As Boolean
        Dim objItem29 As IdbItem
        Dim intCnt As Integer

        strBurstType = String.Empty
        strBurst = String.Empty

        objItem29 = objTier.CurrentProvider.Items(29)

        strMsg = String.Empty
        strLabel = String.Empty

        If objItem29.Fields("DSDBM_SELCALL_CALL_DIALLING_ENABLED").ValueLong(lngRec) <> 1 Then
            Return True
        End If

        ReDim strBursts(3)

        strBursts(0) = "B"
        strBursts(1) = "C"
        strBursts(2) = "R"
        strBursts(3) = "S"

        For intCnt = LBound6(strBursts) To UBound6(strBursts)
            Select Case Asc(strBursts(intCnt))
                Case 66 'B
                    strBurstType = "DSDBM_SELCALL_DIALLING_REPEATER_BURST"
                Case 67 'C
                    strBurstType = "DSDBM_SELCALL_DIALLING_CALLER_ID_BURST"
                Case 82 'R
                    strBurstType = "DSDBM_SELCALL_DIALLING_TX_CALL_BURST"
                Case 83 'S
                    strBurstType = "DSDBM_SELCALL_DIALLING_STATUS_BURST"
            End Select

            strBurst = objItem29.Fields(strBurstType).ValueString(lngRec)

            lngChars = CharCount(strFormat, strBursts(intCnt))

            ' With two S in the format, a stored V or Q is compared as VV or QQ. The stored value
            ' is not changed.
            If Asc(strBursts(intCnt)) = Asc("S") Then
                If lngChars = 2 Then
                    If StrComp(strBurst, "V") = 0 Or StrComp(strBurst, "Q") = 0 Then
                        strBurst = strBurst + strBurst
                    End If
                End If
            End If

            If lngChars = 0 Then
                If Not strBurst = vbNullString Then
                    objItem29.Fields(strBurstType).ValueString(lngRec) = vbNullString
                End If
            Else
                If Not Len6(strBurst) = lngChars Then
                    If Asc(strBursts(intCnt)) = Asc("S") Then
                        Select Case lngChars
                            Case 1
                                ' An empty status passes with any S count. A non-empty status of
                                ' the wrong length is accepted only as 0 to 15, V or Q for one S,
                                ' and as 0 to 99, VV or QQ for two S.
                                If strBurst = vbNullString Then
                                ElseIf (IsNumeric(strBurst) AndAlso (Convert.ToInt32(strBurst) >= 0 And Convert.ToInt32(strBurst) <= 15)) Or (StrComp(strBurst, "V") = 0 Or StrComp(strBurst, "Q") = 0) Then
                                Else
                                    bInValid = True
                                    strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheStatusBurst_Tk0_InTheCallDiallingSequenceForSelcallSystem_Tk1_IsInvalidTheValueMustBeBetween0And1
                                    aryArgs = {strBurst, objItem29.Fields("SignalSystemId").ValueLong(lngRec).ToString()}
                                End If
                            Case 2
                                If strBurst = vbNullString Then
                                ElseIf (Convert.ToInt32(strBurst) >= 0 And Convert.ToInt32(strBurst) <= 99) Or (StrComp(strBurst, "VV") = 0 Or StrComp(strBurst, "QQ") = 0) Then
                                Else
                                    bInValid = True

                                    strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheStatusBurst_Tk0_InTheCallDiallingSequenceForSelcallSystem_Tk1_IsInvalidTheValueMustBeBetween0And9
                                    aryArgs = {strBurst, objItem29.Fields("SignalSystemId").ValueLong(lngRec).ToString()}
                                End If
                        End Select
                    Else
                        ' Other bursts must match the letter count exactly, and an empty burst
                        ' counts as a mismatch.
                        bInValid = True
                        strLabel = objTier.Messenger.GetFieldLabel(strBurstType)
                        strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheLengthOfThe_Tk0_InTheCallDiallingSequenceForSelcallSystem_Tk1_DoesNotMatchTheNumberOf_Tk2_Charact
                        aryArgs = {strLabel, objItem29.Fields("SignalSystemId").ValueLong(lngRec).ToString(), strBursts(intCnt).ToString()}
                    End If

                    If bInValid Then
                        If blnFinal Then
                            objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, aryArgs)
                            Return False
                        Else
                            objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, aryArgs)
                            ' Outside the final pass a mismatch only informs, and the bursts after
                            ' it are neither checked nor cleared.
                            Return True
                        End If
                    End If

                End If
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Final check of every selcall record in item 29. Stops with False at the first record that
    ''' fails.
    ''' </summary>
    Public Function FinalValidateCallDialSequences(objTier As Itier) As Boolean
        Dim objField As IdbField
        Dim lngCnt As Integer

        objField = objTier.CurrentProvider.Items(29).Fields("DerivedTxFormat")

        For lngCnt = 1 To objField.RecordCount
            If Not ValidateChangedTxFormat(objTier, objField.ValueString(lngCnt), lngCnt, True) Then
                Return False
            End If
        Next

        objField = Nothing

        Return True

    End Function

    ''' <summary>
    ''' Rebuilds the call-dialling data from the burst fields in item 29. It removes the item 30
    ''' bursts tagged 1000 or above and the item 76 records flagged 221. Then, for each system with
    ''' call dialling enabled, it appends an item 76 record, points the system at it, and creates
    ''' one item 30 burst per non-empty field.
    ''' </summary>
    Public Function MapCallDiallingSequencesFromUI(objTier As Itier) As Boolean
        Dim lngStart As Integer
        Dim lngSeqPointer As Integer
        Dim lngRet As Integer
        Dim strValue As String = String.Empty
        Dim strGroupTone As String = String.Empty
        Dim strTxFormat As String = String.Empty
        Dim objItem29 As IdbItem
        Dim objItem30 As IdbItem
        Dim objItem76 As IdbItem
        Dim lngSigSysId As Integer

        ' This populates the fixedformatburst table (30) with the call diallng seqences from tbl76
        ' and converts G tones back into group format tones. It then deletes the call diallng sequences
        ' from the fixed burst table (30) and adds in the new ones. Currently adds S,Q and V to the 
        ' status burst sequences but this should probably be changed.

        With objTier.CurrentProvider
            objItem29 = .Items(29)
            objItem30 = .Items(30)
            objItem76 = .Items(76)
        End With

        ' Pointers are stored as record number minus one, and MapCallDiallingSequencesToUI treats
        ' a dial-sequence pointer of 0 as "none". A sequence appended at record 1 of item 76 would
        ' therefore read back as absent.
        If objItem76.RecordCount = 0 Then
            Call objItem76.AddRecord()
        End If

        ' Both clean-up loops run backwards so that deleting a record does not skip the one after
        ' it.
        For lngStart = objItem30.RecordCount To 1 Step -1
            If objItem30.Fields("FixedFormatBurstType").ValueLong(lngStart) >= 1000 Then
                Call objItem30.DeleteRecord(lngStart)
            End If
        Next

        For lngStart = objItem76.RecordCount To 1 Step -1
            ' 221 is the flag written at the end of each dial sequence built below. Only those
            ' records are removed; preset calls stay.
            If objItem76.Fields("DSDBM_SELCALL_FIXED_FORMAT_SEQ_TYPE").ValueLong(lngStart) = 221 Then
                objItem76.DeleteRecord(lngStart)
            End If
        Next

        For lngStart = 1 To objItem29.RecordCount
            If objItem29.Fields("DSDBM_SELCALL_CALL_DIALLING_ENABLED").ValueLong(lngStart) = 1 Then
                ' add a record in item76
                lngSeqPointer = objItem76.AddRecord
                objItem29.Fields("DSDBM_SELCALL_DIAL_SEQUENCE_POINTER").ValueLong(lngStart) = lngSeqPointer - 1

                ' For dial sequences, this column holds the selcall record number, not a channel.
                ' UpdateCallDiallingPointers reads it back that way.
                objItem76.Fields("DSDBM_PRESET_CALL_CHANNEL_REF").ValueLong(lngSeqPointer) = lngStart

                strTxFormat = objItem29.Fields("DerivedTxFormat").ValueString(lngStart)

                lngSigSysId = objItem29.Fields("SignalSystemId").ValueLong(lngStart)
                strGroupTone = gobjLocalTier.SelcallUtils.FindGroupTone(objTier, lngSigSysId)

                ' Repeater
                strValue = objItem29.Fields("DSDBM_SELCALL_DIALLING_REPEATER_BURST").ValueString(lngStart)

                If Not strValue = vbNullString Then
                    strValue = Replace(strValue, "G", strGroupTone)
                    lngRet = CreateFixedFormRecord(objItem30, eFixedFormatBurstType.effbtRepeater, lngStart, lngSigSysId, strValue)
                Else
                    ' An empty burst is stored as pointer 0, which is record 1 of item 30.
                    lngRet = 1
                End If

                objItem76.Fields("DSDBM_CHANNEL_SEL_RPT_BURST_INDEX_POINTER").ValueLong(lngSeqPointer) = lngRet - 1
                objItem76.Fields("RepeaterBurstSeq").ValueString(lngSeqPointer) = strValue

                ' CallerID
                strValue = objItem29.Fields("DSDBM_SELCALL_DIALLING_CALLER_ID_BURST").ValueString(lngStart)

                If Not strValue = vbNullString Then
                    strValue = Replace(strValue, "G", strGroupTone)
                    lngRet = CreateFixedFormRecord(objItem30, eFixedFormatBurstType.effbtCallerID, lngStart, lngSigSysId, strValue)
                Else
                    lngRet = 1
                End If

                objItem76.Fields("DSDBM_CHANNEL_SEL_CALLER_ID_INDEX_POINTER").ValueLong(lngSeqPointer) = lngRet - 1
                objItem76.Fields("CallerIDBurstSeq").ValueString(lngSeqPointer) = strValue

                ' txcall
                strValue = objItem29.Fields("DSDBM_SELCALL_DIALLING_TX_CALL_BURST").ValueString(lngStart)

                If Not strValue = vbNullString Then
                    strValue = Replace(strValue, "G", strGroupTone)
                    lngRet = CreateFixedFormRecord(objItem30, eFixedFormatBurstType.effbtTxCall, lngStart, lngSigSysId, strValue)
                Else
                    lngRet = 1
                End If

                objItem76.Fields("DSDBM_CHANNEL_SEL_TXCALL_INDEX_POINTER").ValueLong(lngSeqPointer) = lngRet - 1
                objItem76.Fields("TXCallBurstSeq").ValueString(lngSeqPointer) = strValue

                ' Status
                strValue = objItem29.Fields("DSDBM_SELCALL_DIALLING_STATUS_BURST").ValueString(lngStart)

                ' Check that the strValue matches with the TxFormatPattern 

                If StrComp(strValue, "Q") = 0 Or StrComp(strValue, "QQ") = 0 Or StrComp(strValue, "V") = 0 Or StrComp(strValue, "VV") = 0 Then
                    ' Q/V status is stored in the form the format needs: with one S, QQ becomes Q;
                    ' with two S, Q becomes QQ. Status bursts get no G substitution.
                    Select Case (CharCount(strTxFormat, "S"))
                        Case 1
                            If Not Len6(strValue) = 2 Then
                            Else
                                strValue = Left(strValue, 1)
                            End If
                        Case 2
                            If Len6(strValue) = 1 Then
                                strValue = strValue & strValue
                            End If
                    End Select
                End If

                If Not strValue = vbNullString Then
                    lngRet = CreateFixedFormRecord(objItem30, eFixedFormatBurstType.effbtStatus, lngStart, lngSigSysId, strValue)
                Else
                    lngRet = 1
                End If

                objItem76.Fields("DSDBM_CHANNEL_SEL_STATUS_INDEX_POINTER").ValueLong(lngSeqPointer) = lngRet - 1
                objItem76.Fields("StatusBurstSeq").ValueString(lngSeqPointer) = strValue

                ' Flag as call diallng sequence
                objItem76.Fields("DSDBM_SELCALL_FIXED_FORMAT_SEQ_TYPE").ValueLong(lngSeqPointer) = 221
            End If
        Next lngStart

    End Function
    ''' <summary>
    ''' Inserts a burst right after the last item 30 record with the same signalling system and
    ''' type, so that a system's bursts of one type stay together, and returns the new record
    ''' number. If the last repeater burst of system 4 is record 7, the new one goes in at 8. The
    ''' text goes into UGBurstSeq and its numeric form into FixedFormatBurstSeq.
    ''' </summary>
    Private Function CreateFixedFormRecord(objFixedBursts As IdbItem, effbtType As eFixedFormatBurstType, lngSelcallIdx As Integer, lngSigSysId As Integer, strSequence As String) As Integer
        Dim lngRecNr As Integer
        Dim lngSeqType As Integer

        lngRecNr = FindCallDiallingFixedFormRecord(objFixedBursts, effbtType, lngSigSysId) + 1

        ' With no burst of this type yet, the new one is appended so that record 1 keeps its place.
        If lngRecNr = 1 Then
            lngRecNr = objFixedBursts.RecordCount + 1
        End If

        If lngRecNr > objFixedBursts.RecordCount + 1 Then
            lngRecNr = lngRecNr - 1
        End If

        With objFixedBursts
            Call .InsertRecord(lngRecNr)

            .Fields("FixedFormatSigSystemID").ValueLong(lngRecNr) = lngSigSysId
            .Fields("FixedFormatBurstType").ValueLong(lngRecNr) = effbtType

            Select Case effbtType
                Case eFixedFormatBurstType.effbtRepeater
                    lngSeqType = 6
                Case eFixedFormatBurstType.effbtCallerID
                    lngSeqType = 3
                Case eFixedFormatBurstType.effbtTxCall
                    lngSeqType = 201
                Case eFixedFormatBurstType.effbtStatus
                    lngSeqType = 201
            End Select

            .Fields("DSDBM_SELCALL_FIXED_FORMAT_BURST_ID").ValueLong(lngRecNr) = lngSeqType
            .Fields("UGBurstSeq").ValueString(lngRecNr) = strSequence
            .Fields("FixedFormatBurstSeq").ValueNumList(lngRecNr) = gobjLocalTier.SelcallUtils.StringToNumarray(strSequence)
        End With

        Return lngRecNr
    End Function

    ''' <summary>
    ''' Checks every record of item 76 against the Tx format of its channel's signalling system and
    ''' reports only the first problem. A repeater burst is required when the format has B and
    ''' forbidden otherwise, and the same holds for caller ID with C. A TX call burst is required
    ''' with R but allowed without it. A status burst is optional with S and forbidden without it.
    ''' </summary>
    Public Function FinalValidationPresetCalls(objTier As Itier) As Boolean
        Dim lngRecNr As Integer
        Dim lngRec As Integer
        Dim lngChanRec As Integer
        Dim lngItem As Integer
        Dim lngZone As Integer
        Dim lngChannel As Integer
        Dim lngSigSys As Integer
        Dim lngSigSysRec As Integer
        Dim aryColumn(1) As String
        Dim lngSelcallPtr As Integer
        Dim objFF As IdbItem
        Dim objSigSys As IdbItem
        Dim strBurst As String = String.Empty
        Dim strMsg As String = String.Empty
        Dim strLabel As String
        Dim aryLabels() As String
        Dim strLabel1 As String
        Dim strTxFormatIn As String = String.Empty
        Dim blnError As Boolean
        Dim bCallerIDdefined As Boolean
        Dim bRepeaterdefined As Boolean
        Dim bStatusdefined As Boolean
        Dim bTXCalldefined As Boolean

        FinalValidationPresetCalls = True

        aryColumn(0) = "ZoneID"
        aryColumn(1) = "DSDBM_CHANNEL_CHANNEL_NUMBER"

        With objTier.CurrentProvider
            objFF = .Items(76)
            objSigSys = .Items(29)

            lngZone = -1
            lngChannel = -1

            For lngRecNr = 1 To objFF.RecordCount
                ' The signalling system is looked up again only when the zone or channel changes.
                ' Keeping a channel's calls together saves lookups, but the result does not depend
                ' on it.
                If Not lngZone = objFF.Fields("DSDBM_PRESET_CALL_ZONE_REF").ValueLong(lngRecNr) Or Not lngChannel = objFF.Fields("DSDBM_PRESET_CALL_CHANNEL_REF").ValueLong(lngRecNr) Then
                    lngChanRec = -1
                    lngSigSysRec = -1
                    lngSigSys = -1
                    lngSelcallPtr = -1
                    lngZone = objFF.Fields("DSDBM_PRESET_CALL_ZONE_REF").ValueLong(lngRecNr)
                    lngChannel = objFF.Fields("DSDBM_PRESET_CALL_CHANNEL_REF").ValueLong(lngRecNr)
                End If

                ' Records with zone 0 are not checked.
                If Not lngZone = 0 Then
                    If lngChanRec = -1 Then
                        lngItem = 1123
                        lngChanRec = .Items(lngItem).FindMatchBinary(aryColumn, New Object() {lngZone, lngChannel})
                        lngSigSys = gobjLocalTier.ChannelUtils.GetChannelSigSysId(objTier, lngChanRec, lngItem, lngSigSysRec)

                        For lngRec = 1 To objSigSys.RecordCount
                            If objSigSys.Fields("SignalSystemId").ValueLong(lngRec) = lngSigSys Then
                                lngSelcallPtr = lngRec
                                Exit For
                            End If
                        Next

                        strTxFormatIn = objSigSys.Fields("DerivedTxFormat").ValueString(lngSelcallPtr)

                        bRepeaterdefined = (Not InStr(1, strTxFormatIn, "B") = 0)
                        bCallerIDdefined = (Not InStr(1, strTxFormatIn, "C") = 0)
                        bTXCalldefined = (Not InStr(1, strTxFormatIn, "R") = 0)
                        bStatusdefined = (Not InStr(1, strTxFormatIn, "S") = 0)
                    End If

                    strLabel = gobjLocalTier.ZoneUtilities.GetZoneLabelForMessage(objTier, lngZone)
                    strLabel1 = gobjLocalTier.ChannelUtils.GetChannelLabelForMessage(objTier.CurrentProvider, lngZone, lngChannel)
                    strBurst = objFF.Fields("RepeaterBurstSeq").ValueString(lngRecNr)


                    If bRepeaterdefined Then
                        If Not strBurst = vbNullString Then
                        Else
                            strMsg = TerminalSupportSoftwareResources.Properties.Resources.YouHaveNotDefinedARepeaterBurstSequenceForPresetCall_OnChannel_InZone_TheTxFormatForTheS

                            ' The first argument is the record position in item 76, not the call
                            ' ID.
                            aryLabels = {lngRecNr.ToString(), lngChannel.ToString(), strLabel1, lngZone.ToString(), strLabel, strTxFormatIn}

                            blnError = True
                            Exit For
                        End If
                    Else
                        If Not strBurst = vbNullString Then
                            strMsg = TerminalSupportSoftwareResources.Properties.Resources.YouHaveDefinedARepeaterBurstSequenceForPresetCall_OnChannel_InZone_TheTxFormatForTheSign

                            aryLabels = {lngRecNr.ToString(), lngChannel.ToString(), strLabel1, lngZone.ToString(), strLabel, strTxFormatIn}
                            blnError = True
                            Exit For
                        End If
                    End If

                    strBurst = objFF.Fields("TXCallBurstSeq").ValueString(lngRecNr)

                    If bTXCalldefined = True Then
                        If strBurst = vbNullString Then
                            strMsg = TerminalSupportSoftwareResources.Properties.Resources.YouHaveNotDefinedATxCallBurstSequenceForPresetCall_OnChannel_InZone_TheTxFormatForTheSig

                            aryLabels = {lngRecNr.ToString(), lngChannel.ToString(), strLabel1, lngZone.ToString(), strLabel, strTxFormatIn}

                            blnError = True
                            Exit For
                        End If
                    End If

                    strBurst = objFF.Fields("CallerIDBurstSeq").ValueString(lngRecNr)

                    If bCallerIDdefined = True Then
                        If Not strBurst = vbNullString Then
                        Else
                            strMsg = TerminalSupportSoftwareResources.Properties.Resources.YouHaveNotDefinedACallerIdBurstSequenceForPresetCall_OnChannel_InZone_TheTxFormatForTheS

                            aryLabels = {lngRecNr.ToString(), lngChannel.ToString(), strLabel1, lngZone.ToString(), strLabel, strTxFormatIn}

                            blnError = True
                            Exit For
                        End If
                    Else
                        If strBurst = vbNullString Then
                        Else
                            strMsg = TerminalSupportSoftwareResources.Properties.Resources.YouHaveDefinedACallerIdBurstSequenceForPresetCall_OnChannel_InZone_TheTxFormatForTheSign

                            aryLabels = {lngRecNr.ToString(), lngChannel.ToString(), strLabel1, lngZone.ToString(), strLabel, strTxFormatIn}

                            blnError = True
                            Exit For
                        End If
                    End If

                    strBurst = objFF.Fields("StatusBurstSeq").ValueString(lngRecNr)

                    ' Don't care if it has a NULL TxStatus defined

                    If Not bStatusdefined Then
                        If strBurst = vbNullString Then
                        Else
                            strMsg = TerminalSupportSoftwareResources.Properties.Resources.YouHaveDefinedAStatusBurstSequenceForPresetCall_OnChannel_InZone_TheTxFormatForTheSignal

                            aryLabels = {lngRecNr.ToString(), lngChannel.ToString(), strLabel1, lngZone.ToString(), strLabel, strTxFormatIn}

                            blnError = True

                            Exit For
                        End If
                    End If
                End If
            Next
        End With

        If blnError Then
            FinalValidationPresetCalls = False
            objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, aryLabels)
        End If

    End Function

    ''' <summary>
    ''' For the current selcall system with call dialling on, the X characters across the repeater,
    ''' caller-ID and TX call bursts (not status) must total 1 to 12. "12XX", "X" and "" give 3 and
    ''' pass. Systems without call dialling pass.
    ''' </summary>
    Public Function ValidateTotalXChar(objTier As Itier) As Boolean
        Dim lngLC As Integer
        Dim lngSelcallID As Integer
        Dim strRepeater As String = String.Empty
        Dim strCallerID As String = String.Empty
        Dim strTxCall As String
        Dim objItem29 As IdbItem
        Dim errMessage As String = String.Empty

        strCallerID = String.Empty
        strRepeater = String.Empty
        strTxCall = String.Empty

        With objTier.CurrentProvider
            lngSelcallID = .Field("CurrentSelcallNumber").ValueLong(1)
            objItem29 = .Items(29)

            If objItem29.Fields("DSDBM_SELCALL_CALL_DIALLING_ENABLED").ValueLong(lngSelcallID) = 1 Then
                strCallerID = objItem29.Fields("DSDBM_SELCALL_DIALLING_CALLER_ID_BURST").ValueString(lngSelcallID)
                strRepeater = objItem29.Fields("DSDBM_SELCALL_DIALLING_REPEATER_BURST").ValueString(lngSelcallID)
                strTxCall = objItem29.Fields("DSDBM_SELCALL_DIALLING_TX_CALL_BURST").ValueString(lngSelcallID)

                lngLC = CharCount(strRepeater, "X") + CharCount(strCallerID, "X") + CharCount(strTxCall, "X")

                ValidateTotalXChar = (lngLC <= 12) And Not lngLC = 0

                If (Not ValidateTotalXChar) Then
                    ' Zero X with all three bursts empty gets the "no bursts" message. Any other
                    ' failure gets the X-count message.
                    If strCallerID = String.Empty And strRepeater = String.Empty And strTxCall = "" Then
                        errMessage = TerminalSupportSoftwareResources.Properties.Resources.YouHaveSelectedSelcallCallDiallingButHaveNotDefinedAnyBurstsEitherDefineBurstsOrClearTheSelcallCallD
                    Else
                        errMessage = TerminalSupportSoftwareResources.Properties.Resources.YouHaveDefinedSelcallCallDiallingBurstsButHaveNotEnteredAnyXTonesThatTheRadioUserDialsEnter1To12XCha
                    End If

                    objTier.Messenger.MsgBox(errMessage, MsgBoxStyle.Exclamation)
                End If
            Else
                ValidateTotalXChar = True
            End If
        End With
    End Function

    ''' <summary>
    ''' Checks that each fixed-format burst in item 30 is as long as its letter occurs in its
    ''' system's Tx format. Records from 2 on must be grouped by signalling system, in the same
    ''' order as the systems in item 29. iNonCDSCount carries the record where the next system's
    ''' group starts.
    ''' </summary>
    Public Function FinalValidateFixedFormat(objTier As Itier) As Boolean
        Dim aryBurstInvalid() As String
        Dim bBurstInvalid As Boolean
        Dim lngCnt As Integer
        Dim iNexttxFormatRec As Integer
        Dim lngRep As Integer
        Dim lngCall As Integer
        Dim lngTxC As Integer
        Dim lngStatus As Integer
        Dim lngSigSys As Integer
        Dim strTxFormat As String
        Dim strType0 As String
        Dim strBurstName As String
        Dim strInvalid As String
        Dim iNonCDSCount As Integer

        strTxFormat = String.Empty
        strType0 = String.Empty
        strInvalid = TerminalSupportSoftwareResources.Properties.Resources.TheLengthOfOneOrMore_Tk0_ForSignallingSystem_Tk1_IsDifferentFromTheNumberOf_Tk2_SSpecifiedInTheTxFor
        strBurstName = String.Empty
        iNonCDSCount = 2

        With objTier.CurrentProvider
            For lngCnt = 1 To .Items(29).RecordCount
                strTxFormat = .Items(29).Fields("DerivedTxFormat").ValueString(lngCnt)
                lngSigSys = .Items(29).Fields("SignalSystemId").ValueLong(lngCnt)
                lngRep = CharCount(strTxFormat, "B")
                lngCall = CharCount(strTxFormat, "C")
                lngTxC = CharCount(strTxFormat, "R")
                lngStatus = CharCount(strTxFormat, "S")

                ' Record 1 of item 30 is never checked.
                For iNexttxFormatRec = iNonCDSCount To .Items(30).RecordCount
                    If Not .Items(30).Fields("FixedFormatSigSystemID").ValueLong(iNexttxFormatRec) = lngSigSys Then
                        iNonCDSCount = iNexttxFormatRec
                        Exit For
                    Else
                        strType0 = .Items(30).Fields("UGBurstSeq").ValueString(iNexttxFormatRec)

                        ' Types 0 to 3 are checked against B, C, R and S. Any other type,
                        ' including the call-dialling tags of 1000 and above, is skipped.
                        Select Case .Items(30).Fields("FixedFormatBurstType").ValueLong(iNexttxFormatRec)
                            Case 0
                                If Not strType0 = vbNullString _
                                And Not (StrComp(strType0, "Undefined") = 0) Then
                                    If Not Len6(Trim(strType0)) = lngRep Then
                                        strBurstName = objTier.Messenger.GetFieldLabel("BurstSequence0_t9k")

                                        aryBurstInvalid = {strBurstName, lngSigSys.ToString(), "B", strTxFormat}
                                        bBurstInvalid = True
                                        Exit For
                                    End If
                                End If
                            Case 1
                                If Not strType0 = vbNullString _
                                And Not (StrComp(strType0, "Undefined") = 0) Then
                                    If Not Len6(Trim(strType0)) = lngCall Then
                                        strBurstName = objTier.Messenger.GetFieldLabel("BurstSequence1_t9k")

                                        aryBurstInvalid = {strBurstName, lngSigSys.ToString(), "C", strTxFormat}

                                        bBurstInvalid = True

                                        Exit For
                                    End If
                                End If
                            Case 2
                                If Not strType0 = vbNullString _
                                And Not (StrComp(strType0, "Undefined") = 0) Then
                                    If Not Len6(Trim(strType0)) = lngTxC Then
                                        strBurstName = objTier.Messenger.GetFieldLabel("BurstSequence2_t9k")

                                        aryBurstInvalid = {strBurstName, lngSigSys.ToString(), "R", strTxFormat}

                                        bBurstInvalid = True

                                        Exit For
                                    End If
                                End If
                            Case 3
                                If Not strType0 = vbNullString _
                                     And Not (StrComp(strType0, "Undefined") = 0) _
                                         And Not (StrComp(strType0, "Q") = 0) _
                                          And Not (StrComp(strType0, "QQ") = 0) _
                                           And Not (StrComp(strType0, "V") = 0) _
                                              And Not (StrComp(strType0, "VV") = 0) Then
                                    ' A numeric status is checked only when the format has one S.
                                    ' Hex of the value must be a single digit, so 0 to 15 pass
                                    ' ("12" gives C) and "16" (hex 10) fails. Q, QQ, V, VV and
                                    ' formats with two S are not length-checked.
                                    If Not Len6(Hex(strType0)) = 1 And lngStatus = 1 Then
                                        strBurstName = objTier.Messenger.GetFieldLabel("BurstSequence3_t9k")

                                        aryBurstInvalid = {strBurstName, lngSigSys.ToString(), "S", strTxFormat}

                                        bBurstInvalid = True

                                        Exit For
                                    End If
                                End If
                        End Select
                    End If
                Next iNexttxFormatRec

                If bBurstInvalid Then
                    Exit For
                End If
            Next lngCnt
        End With

        If bBurstInvalid Then
            objTier.Messenger.MsgBox(strInvalid, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, aryBurstInvalid)
        Else
            FinalValidateFixedFormat = True
        End If


    End Function
    ''' <summary>
    ''' For systems whose GroupFormat in item 31 is 0, every G in a fixed- or free-format burst must
    ''' come after all other tones. The G count must equal the length from the first G to the end.
    ''' "12GG" passes: 4 - 3 + 1 = 2, and it has 2 G. "1G2G" fails: 4 - 2 + 1 = 3, but it has only 2
    ''' G.
    ''' </summary>
    Public Function ValidateGroupFormatFinal(objTier As Itier) As Boolean
        Dim lngCnt As Integer
        Dim lngSelcallRec As Integer
        Dim lngStart As Integer = 2
        Dim lngBurstTypeCounter As Integer = 2
        Dim lngSignallingType As Integer
        Dim lngSigSysId As Integer
        Dim strSequence As String = String.Empty
        Dim aryArguments() As String
        Dim strBurstName As String = String.Empty
        Dim lngCharPosn As Integer
        Dim lngCnt2 As Integer
        Dim strTextLine As String = String.Empty
        Dim strFreeText As String = String.Empty
        Dim strSeq As String = String.Empty
        Dim strError As String = String.Empty
        Dim SuccessfulValidation As Boolean

        SuccessfulValidation = True
        ' This function is to check that no sequence contains a group tone (as scheduled for merging) after
        ' the occurence of other tones!

        With objTier.CurrentProvider
            For lngSelcallRec = 1 To .Items(29).RecordCount
                ' Item 31 is read at the same record number as item 29.
                lngSignallingType = .Items(31).Fields("GroupFormat").ValueLong(lngSelcallRec)
                lngSigSysId = .Items(29).Fields("SignalSystemId").ValueLong(lngSelcallRec)

                If lngSignallingType = 0 Then
                    ' Item 30 from record 2, and item 49, must be in ascending signalling-system
                    ' order. Each loop stops at the first higher ID and keeps that position as the
                    ' start for the next system.
                    For lngCnt = lngBurstTypeCounter To .Items(30).RecordCount
                        If Not .Items(30).Fields("FixedFormatSigSystemID").ValueLong(lngCnt) > lngSigSysId Then
                            ' ***** This loop will scan through this Selcall system for bursts that are
                            ' not in a correct sequence

                            strSequence = .Items(30).Fields("UGBurstSeq").ValueString(lngCnt)
                            If Not InStr(1, strSequence, "G") = 0 And _
                                .Items(30).Fields("FixedFormatSigSystemID").ValueLong(lngCnt) = lngSigSysId Then
                                If Not CharCount(strSequence, "G") = (Len6(strSequence) - InStr(strSequence, "G") + 1) Then

                                    Select Case .Items(30).Fields("FixedFormatBurstType").ValueLong(lngCnt)
                                        Case 0
                                            strBurstName = TerminalSupportSoftwareResources.Properties.Resources.Repeater
                                        Case 1
                                            strBurstName = TerminalSupportSoftwareResources.Properties.Resources.CallerId
                                        Case 2
                                            strBurstName = TerminalSupportSoftwareResources.Properties.Resources.TxCall
                                        Case 3
                                            strBurstName = TerminalSupportSoftwareResources.Properties.Resources.Status
                                        Case 4
                                            strBurstName = TerminalSupportSoftwareResources.Properties.Resources.RepeaterAccessTone
                                        Case 5
                                            strBurstName = TerminalSupportSoftwareResources.Properties.Resources.LeadInTone
                                    End Select

                                    strError = TerminalSupportSoftwareResources.Properties.Resources.ThereIsAFixedFormat_Tk0_BurstOf_Tk1_InSelcallSystem_Tk2_WithAnInvalidGToneSequenceYouMustCorrectThis
                                    aryArguments = {strBurstName, strSequence, lngSigSysId.ToString()}
                                    objTier.Messenger.MsgBox(strError, MsgBoxStyle.Information, aryArguments)

                                    Return False
                                End If
                            End If
                        Else
                            lngBurstTypeCounter = lngCnt
                            Exit For
                        End If
                    Next lngCnt

                    For lngCnt2 = lngStart To .Items(49).RecordCount
                        ' ******* As you come up from the groupformat file and find a variable making message then you
                        ' this bit will check the resulting characters and ensure there is no G which comes before
                        ' other tones
                        If Not .Items(49).Fields("FreeFormSigSysID").ValueLong(lngCnt2) > lngSigSysId Then
                            strTextLine = .Field("FreeFormSequence").ValueString(lngCnt2)

                            If InStr(strTextLine, "G") > 0 Then
                                ' Convert any dashes which represent "undefined burst" to my own
                                ' delimiter to begin parsing
                                strFreeText = Replace(strTextLine, "-", " ")

                                ' Dashes and spaces both split the free-format text, and each
                                ' piece is checked on its own, so "12G-3G4" fails on "3G4".
                                Do While Not strFreeText = vbNullString
                                    lngCharPosn = InStr(strFreeText, " ")

                                    If lngCharPosn > 0 Then
                                        strSeq = Left(strFreeText, lngCharPosn - 1)
                                        strFreeText = Trim(Mid(strFreeText, lngCharPosn))
                                    Else
                                        strSeq = strFreeText
                                        strFreeText = String.Empty
                                    End If

                                    If CharCount(strSeq, "G") > 0 Then
                                        If Not CharCount(strSeq, "G") = (Len6(strSeq) - InStr(strSeq, "G") + 1) Then
                                            strError = TerminalSupportSoftwareResources.Properties.Resources.TheFreeFormatBurst_Tk0_InSelcallSystem_Tk1_HasAnInvalidGToneSequenceYouMustCorrectThisBurstToFollowT
                                            aryArguments = {strTextLine, lngSigSysId.ToString()}

                                            objTier.Messenger.MsgBox(strError, MsgBoxStyle.Information, aryArguments)

                                            Return False
                                        End If
                                    End If
                                Loop
                            End If
                        Else
                            lngStart = lngCnt2
                            Exit For
                        End If
                    Next lngCnt2
                End If
            Next lngSelcallRec
        End With
        Return SuccessfulValidation
    End Function

    ''' <summary>
    ''' Reloads 1074 with the item 76 calls of record 1 of item 5, not the current channel.
    ''' </summary>
    Public Function PrepareFilteredChannelPresets(tier As Itier) As Boolean
        Dim lngCurChan As Integer
        Dim lngZoneRec As Integer

        Dim objFilteredPreset As IdbItem
        Dim objPartitionReader As Iprovider

        objPartitionReader = tier.CurrentProvider
        objFilteredPreset = objPartitionReader.Items(1074)

        With objPartitionReader.Items(5)
            lngZoneRec = .Fields("ZoneID").ValueLong(1)
            lngCurChan = .Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(1)
        End With

        If objFilteredPreset.RecordCount Then
            objFilteredPreset.EmptyItem(True)
        End If

        objPartitionReader.Items(76).CopyToItemByFilter(objFilteredPreset, New String() {"DSDBM_PRESET_CALL_ZONE_REF", "DSDBM_PRESET_CALL_CHANNEL_REF"}, New Object() {lngZoneRec, lngCurChan})

        objPartitionReader = Nothing
    End Function

    ''' <summary>
    ''' Limits how many TX call and status bursts may exist. Other UIIDs, and edits to a field that
    ''' already has a value, pass. The limit is item 76's MaxRecords minus item 29's MaxRecords
    ''' minus 1; with 300 and 20 that is 279. The count is the item 30 bursts of the same type on
    ''' other signalling systems plus the non-empty entries in item 1103 (TX call) or item 1104
    ''' (status). Adding is allowed while the count is below the limit.
    ''' </summary>
    Private Function ValidateAddFixedFormSequence(objTier As Itier, strUIID As String, lngRec As Integer) As Boolean
        Dim lngFFType As eFixedFormatBurstType
        Dim lngCount As Integer
        Dim alngBookCallCount As Integer
        Dim lngTxCallCount As Integer
        Dim lngSigSysId As Integer
        Dim strLabel As String = String.Empty
        Dim strMessage As String = String.Empty
        Dim lngItem76 As Integer

        strLabel = String.Empty
        strMessage = String.Empty

        ValidateAddFixedFormSequence = False

        Select Case strUIID
            Case "BurstSequence2_t9k"
                lngFFType = eFixedFormatBurstType.effbtTxCall
                strLabel = TerminalSupportSoftwareResources.Properties.Resources.TxCall
                lngItem76 = 1103
            Case "BurstSequence3_t9k"
                lngFFType = eFixedFormatBurstType.effbtStatus
                strLabel = TerminalSupportSoftwareResources.Properties.Resources.Status
                lngItem76 = 1104
            Case Else
                ValidateAddFixedFormSequence = True
        End Select

        If ValidateAddFixedFormSequence Then
            Exit Function
        End If

        With objTier.CurrentProvider
            If Not String.IsNullOrEmpty(.Field(strUIID).ValueString(lngRec)) Then
                Return True
            End If

            lngSigSysId = .Items(29).Fields("SignalSystemID").ValueLong(.Field("CurrentSelcallNumber").ValueLong(1))
            alngBookCallCount = .Items(76).MaxRecords - .Items(29).MaxRecords - 1

            With .Items(30)

                ' Record 1 of item 30 is skipped.
                For lngCount = 2 To .RecordCount
                    If .Fields("FixedFormatBurstType").ValueLong(lngCount) = lngFFType Then
                        If Not .Fields("FixedFormatSigSystemID").ValueLong(lngCount) = lngSigSysId Then
                            lngTxCallCount = lngTxCallCount + 1
                        End If
                    End If
                Next lngCount

            End With

            With .Items(lngItem76).Fields("BurstSequence")
                For lngCount = 1 To .RecordCount
                    If Not String.IsNullOrEmpty(.ValueString(lngCount)) Then
                        lngTxCallCount = lngTxCallCount + 1
                    End If
                Next

            End With

            ValidateAddFixedFormSequence = lngTxCallCount < alngBookCallCount
        End With

        If Not ValidateAddFixedFormSequence Then
            strMessage = TerminalSupportSoftwareResources.Properties.Resources.YouHave_Tk0__Tk1_BurstsDefinedOnly_Tk0_LocalPresetCallsAndAddressBookCallsMayBeDefined
            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, CStr(alngBookCallCount), strLabel)
        End If

    End Function


    ''' <summary>
    ''' Points each dial sequence (item 76 records flagged 221) and its selcall record at the
    ''' matching item 30 bursts again. The selcall record number comes from the channel-ref column
    ''' set in MapCallDiallingSequencesFromUI. Empty bursts keep the pointer they already have. When
    ''' no burst matches, FindCallDiallingFixedFormRecord returns 0, and -1 is stored.
    ''' </summary>
    Public Function UpdateCallDiallingPointers(objTier As Itier) As Boolean
        Dim lngPresetCall As Integer
        Dim lngPresetChanRec As Integer
        Dim lngSelcallRec As Integer
        Dim lngRec As Integer
        Dim strSequence As String = String.Empty

        Dim objPresetPointer As IdbField
        Dim objPresetChanRec As IdbField

        Dim objItem76 As IdbItem
        Dim objItem30 As IdbItem

        With objTier.CurrentProvider

            objItem76 = .Items(76)
            objPresetPointer = .Items(29).Fields("DSDBM_SELCALL_DIAL_SEQUENCE_POINTER")
            objItem30 = .Items(30)
        End With

        objPresetChanRec = objItem76.Fields("DSDBM_PRESET_CALL_CHANNEL_REF")

        For lngPresetCall = 1 To objItem76.RecordCount
            If objItem76.Fields("DSDBM_SELCALL_FIXED_FORMAT_SEQ_TYPE").ValueLong(lngPresetCall) = 221 Then
                lngPresetChanRec = objPresetChanRec.ValueLong(lngPresetCall)
                objPresetPointer.ValueLong(lngPresetChanRec) = lngPresetCall - 1
                lngSelcallRec = objTier.CurrentProvider.Items(29).Fields("SignalSystemId").ValueLong(lngPresetChanRec)

                With objItem76
                    strSequence = .Fields("RepeaterBurstSeq").ValueString(lngPresetCall)

                    If Len6(strSequence) > 0 Then
                        lngRec = FindCallDiallingFixedFormRecord(objItem30, eFixedFormatBurstType.effbtRepeater, lngSelcallRec)
                        .Fields("DSDBM_CHANNEL_SEL_RPT_BURST_INDEX_POINTER").ValueLong(lngPresetCall) = lngRec - 1
                    End If

                    strSequence = .Fields("TXCallBurstSeq").ValueString(lngPresetCall)

                    If Len6(strSequence) > 0 Then
                        lngRec = FindCallDiallingFixedFormRecord(objItem30, eFixedFormatBurstType.effbtTxCall, lngSelcallRec)
                        .Fields("DSDBM_CHANNEL_SEL_TXCALL_INDEX_POINTER").ValueLong(lngPresetCall) = lngRec - 1
                    End If

                    strSequence = .Fields("CallerIDBurstSeq").ValueString(lngPresetCall)

                    If Len6(strSequence) > 0 Then
                        lngRec = FindCallDiallingFixedFormRecord(objItem30, eFixedFormatBurstType.effbtCallerID, lngSelcallRec)
                        .Fields("DSDBM_CHANNEL_SEL_CALLER_ID_INDEX_POINTER").ValueLong(lngPresetCall) = lngRec - 1
                    End If

                    strSequence = .Fields("StatusBurstSeq").ValueString(lngPresetCall)

                    If Len6(strSequence) > 0 Then
                        lngRec = FindCallDiallingFixedFormRecord(objItem30, eFixedFormatBurstType.effbtStatus, lngSelcallRec)
                        .Fields("DSDBM_CHANNEL_SEL_STATUS_INDEX_POINTER").ValueLong(lngPresetCall) = lngRec - 1
                    End If
                End With
            End If
        Next

        Return True
    End Function
    ''' <summary>
    ''' For channels on networks whose SignallingType is 1, re-points the lead-in and
    ''' repeater-access tone fields at the item 30 record that matches the system's SelcallID, the
    ''' tone type and the sequence text. Network and signalling pointers are zero-based, hence the
    ''' +1 on each.
    ''' </summary>
    Public Function UpdateChannelToneSettingsPointers(objTier As Itier) As Boolean
        Dim lngSelcallSIGSysIdOut As Integer
        Dim lngNetworkPtr As Integer
        Dim lngChannel As Integer
        Dim lngAlias As Integer
        Dim lngSequence As Integer
        Dim strSequence As String = String.Empty

        Dim objItem5 As IdbItem
        Dim objItem30 As IdbItem
        Dim objItem21 As IdbItem
        Dim objItem29 As IdbItem

        Dim bReturnValue As Boolean

        With objTier.CurrentProvider
            objItem5 = .Items(5)
            objItem30 = .Items(30)
            objItem21 = .Items(21)
            objItem29 = .Items(29)
        End With

        With objItem5
            For lngChannel = 1 To .RecordCount
                lngAlias = .Fields("ChannelNetworkId").ValueLong(lngChannel) + 1

                If objItem21.Fields("SignallingType").ValueLong(lngAlias) = 1 Then
                    lngNetworkPtr = objItem21.Fields("SignallingPointer").ValueLong(lngAlias)
                    lngSelcallSIGSysIdOut = objItem29.Fields("SelcallID").ValueLong(lngNetworkPtr + 1)

                    strSequence = .Fields("Lead-In-ToneSeq").ValueString(lngChannel)

                    If Len6(strSequence) > 0 Then
                        lngSequence = FindChannelToneSettingsFixedFormRecord(objItem30, eFixedFormatBurstType.effbtLeadInTones, lngSelcallSIGSysIdOut, strSequence)
                        .Fields("Lead-In-Tone").ValueLong(lngChannel) = lngSequence - 1
                    End If

                    strSequence = .Fields("RepeaterAccessToneSeq").ValueString(lngChannel)

                    If Len6(strSequence) > 0 Then
                        lngSequence = FindChannelToneSettingsFixedFormRecord(objItem30, eFixedFormatBurstType.effbtRepeaterAccessTones, lngSelcallSIGSysIdOut, strSequence)
                        .Fields("RepeaterAccessTone").ValueLong(lngChannel) = lngSequence - 1
                    End If
                End If
            Next
        End With

        Return bReturnValue
    End Function
    ''' <summary>
    ''' Returns the last entry of the match list for this signalling system and burst type, or 0
    ''' when there is none.
    ''' </summary>
    Private Function FindCallDiallingFixedFormRecord(objFixedBursts As IdbItem, effbtType As eFixedFormatBurstType, lngSigSysId As Integer) As Integer
        Dim alngMatches() As Integer
        Dim lngRecNr As Integer = 0

        With objFixedBursts
            If .FindMatches(New String() {"FixedFormatSigSystemId", "FixedFormatBurstType"}, New Object() {lngSigSysId, effbtType}, alngMatches) Then
                Return alngMatches(UBound6(alngMatches))
            End If
        End With

        Return lngRecNr
    End Function

    ''' <summary>
    ''' Matches on signalling system, burst type and the exact sequence text.
    ''' </summary>
    Private Function FindChannelToneSettingsFixedFormRecord(objFixedBursts As IdbItem, effbtType As eFixedFormatBurstType, lngSigSysId As Integer, strSequence As String) As Integer
        With objFixedBursts
            Return .FindMatch(New String() {"FixedFormatSigSystemId", "FixedFormatBurstType", "UGBurstSeq"}, New Object() {lngSigSysId, effbtType, strSequence}, MatchType.mtFirst)
        End With
    End Function

End Class
