Imports XpaCore
Imports Types
Imports TerminalSupportSoftwareResources.Properties

''' <summary>
''' Keeps the six selcall sequence grids (Repeater, CallerID, TXCall, Status, Inhibit and Lead-in
''' tones) in step with the fixed-format burst table. It also validates each sequence against the
''' system's TX format.
''' </summary>
Module modvalFixedformatBursts
    ''' <summary>
    ''' Called with lngRec as the selcall record being switched to. The grids are saved under the
    ''' current system, then reloaded with the sequences of record lngRec.
    ''' </summary>
    Public Function UpdateFilteredGrids(ByVal objProvider As Iprovider, ByVal objMessenger As ITransMessage, _
                                        ByVal lngRec As Integer) As Boolean
        Dim p As Boolean
        Dim fixedFormatBurstType As eFixedFormatBurstType
        Dim lngRow As Integer
        Dim lngRecCount(6) As Integer
        Dim lngRecordNumbers() As Integer
        Dim lngRecordNumber As Integer, lngItem As Integer
        Dim [ctype] As Integer
        Dim CanChangeMessage As String = String.Empty
        
        Dim itmRepeaterSeq As IdbItem = objProvider.Items(dsdbm_items_main.cpciSelcallRepeaterFormatUnFiltered)
        Dim itmGroupSeq As IdbItem = objProvider.Items(dsdbm_items_main.cpciSelcallGroupSeqUnFiltered)
        Dim itmTXCallSeq As IdbItem = objProvider.Items(dsdbm_items_main.cpciSelcallTxCallFormatUnFiltered)
        Dim itmStatusSeq As IdbItem = objProvider.Items(dsdbm_items_main.cpciSelcallStatusSeqUnFiltered)
        Dim itmInhibitToneSeq As IdbItem = objProvider.Items(dsdbm_items_main.cpciSelcallInhibitToneSeqUnFiltered)
        Dim itmLeadInToneSeq As IdbItem = objProvider.Items(dsdbm_items_main.cpciSelcallLeadInToneSeqUnFiltered)
        Dim itmFixedFormat As IdbItem = objProvider.Items(dsdbm_items_main.cpciSelcallFixedFormatBursts)
        
        Dim lngSigSystemId As Integer = objProvider.Items(dsdbm_items_main.cpciSelcall).Fields("SignalSystemId").ValueLong(lngRec)
        Dim lngCurrentSignalSystemId As Integer = objProvider.Items(dsdbm_items_main.cpciSelcall). _
                                                        Fields("SignalSystemId").ValueLong( _
                                                            objProvider.Field("CurrentSelcallNumber").ValueLong(1))
        ' The system being left has its stored rows removed first, so the copy below replaces them
        ' rather than adding a second set. An id of 0 skips the removal but not the copy. The same
        ' system skips both, so its stored rows are kept and reloaded once.
        If lngCurrentSignalSystemId <> 0 And lngCurrentSignalSystemId <> lngSigSystemId Then
            itmFixedFormat.EmptyItemByFilterLong("FixedFormatSigSystemID", lngCurrentSignalSystemId, False)
        End If
        
        ' An empty table gets the placeholder row: system id 1, no sequence, burst id 0.
        If itmFixedFormat.RecordCount = 0 Then
            'No records in the fixedFormatBurst table. Create an empty one
            AddFixedFormRecord(itmFixedFormat, 1, cpcvsl_fixedFormatBurstType_t.CPCVSL_FIXED_FORMAT_REPEATER_BURST, Nothing, 0)
        Else
            ' Record 1 must always be the placeholder with system id 1. Loops skip it, and
            ' UpdateFilteredGrids and OnDeleteSelcallSystem exclude it. A new one is inserted when
            ' the first record belongs to a real system.
            If itmFixedFormat.Fields("FixedFormatSigSystemID").ValueLong(1) > 1 Then
                itmFixedFormat.InsertRecord(1)
                itmFixedFormat.Fields("FixedFormatSigSystemID").ValueLong(1) = 1
            End If
        End If
        
        ' Field-change UI updates are suppressed during the bulk grid writes and restored at the
        ' end. Any exit between here and the restore leaves them switched off.
        p = objProvider.UpdateUIOnFieldChange
        objProvider.UpdateUIOnFieldChange = False
        'Cycle through the FixedFormatBurstTable reading all records into the Filtered lists

        If lngCurrentSignalSystemId <> lngSigSystemId Then
            CopyFixedFormRecordsToUnFiltered(itmFixedFormat, itmRepeaterSeq, lngCurrentSignalSystemId, True)
            CopyFixedFormRecordsToUnFiltered(itmFixedFormat, itmGroupSeq, lngCurrentSignalSystemId, True)
            CopyFixedFormRecordsToUnFiltered(itmFixedFormat, itmTXCallSeq, lngCurrentSignalSystemId, True)
            CopyFixedFormRecordsToUnFiltered(itmFixedFormat, itmStatusSeq, lngCurrentSignalSystemId, True)
            CopyFixedFormRecordsToUnFiltered(itmFixedFormat, itmInhibitToneSeq, lngCurrentSignalSystemId, True)
            CopyFixedFormRecordsToUnFiltered(itmFixedFormat, itmLeadInToneSeq, lngCurrentSignalSystemId, True)
        End If
                                         
        If itmFixedFormat.FindMatchesLong("FixedFormatSigSystemID", lngSigSystemId, lngRecordNumbers) Then
            For lngRecordNumber = LBound(lngRecordNumbers) To UBound(lngRecordNumbers)
                lngRow = lngRecordNumbers(lngRecordNumber)
                'Record 1 is the Undefined Record - don't process it
                If lngRow <> 1 Then
                    CanChangeMessage = itmFixedFormat.Fields("UGBurstSeq").ValueString(lngRow)
                    If CanChangeMessage = "Undefined" Then CanChangeMessage = Nothing
                    [ctype] = itmFixedFormat.Fields("FixedFormatBurstType").ValueLong(lngRow)
                    ' Only burst types 0 to 5 are loaded. lngRecCount keeps a separate running
                    ' count per type, and that count is the grid row written. Example: the second
                    ' non-empty Status row for this system lands in Status grid row 2, however
                    ' many other rows come between.
                    If [ctype] < 6 Then
                        If Not String.IsNullOrEmpty(CanChangeMessage) Then
                            lngRecCount([ctype]) += 1
                            fixedFormatBurstType = [ctype]
                            Select Case fixedFormatBurstType
                                Case eFixedFormatBurstType.effbtRepeater
                                    itmRepeaterSeq.Fields("BurstSequence").ValueString(lngRecCount([ctype])) = CanChangeMessage
                                Case eFixedFormatBurstType.effbtCallerID
                                    itmGroupSeq.Fields("BurstSequence").ValueString(lngRecCount([ctype])) = CanChangeMessage
                                Case eFixedFormatBurstType.effbtTxCall
                                    itmTXCallSeq.Fields("BurstSequence").ValueString(lngRecCount([ctype])) = CanChangeMessage
                                Case eFixedFormatBurstType.effbtStatus
                                    itmStatusSeq.Fields("BurstSequence").ValueString(lngRecCount([ctype])) = CanChangeMessage
                                Case eFixedFormatBurstType.effbtRepeaterAccessTones
                                    itmInhibitToneSeq.Fields("BurstSequence").ValueString(lngRecCount([ctype])) = CanChangeMessage
                                Case eFixedFormatBurstType.effbtLeadInTones
                                    itmLeadInToneSeq.Fields("BurstSequence").ValueString(lngRecCount([ctype])) = CanChangeMessage
                                    
                            End Select
                        End If
                    End If
                End If
            Next
        End If
        
        'replace all occurances of "Undefined"  with empty strings
        Dim objField As IdbField
        ' This sweeps every item id from the Repeater item to the Lead-in item, so it depends on
        ' those six ids being numbered in a row. Any item id placed between them would be swept
        ' too.
        For lngItem = dsdbm_items_main.cpciSelcallRepeaterFormatUnFiltered To dsdbm_items_main.cpciSelcallLeadInToneSeqUnFiltered
            objField = objProvider.Items(lngItem).Fields("BurstSequence")
            For lngRecordNumber = 1 To objField.RecordCount
                ' Sequences stored as "Undefined" show as blank cells.
                ' CopyFixedFormRecordsToUnFiltered also treats them as empty.
                If StrComp(objField.ValueString(lngRecordNumber), "Undefined") = 0 Then
                    objField.ValueString(lngRecordNumber) = Nothing
                End If
            Next
            objField = Nothing
        Next lngItem
        
        ' Forced on so the grid refreshes below take effect, then set back to the saved setting.
        objProvider.UpdateUIOnFieldChange = True
        
        With objMessenger
            .RefreshGridByUIID("BurstSequence0_t9k")
            .RefreshGridByUIID("BurstSequence1_t9k")
            .RefreshGridByUIID("BurstSequence2_t9k")
            .RefreshGridByUIID("BurstSequence3_t9k")
            .RefreshGridByUIID("BurstSequence4_t9k")
            .RefreshGridByUIID("BurstSequence5_t9k")
        End With
        objProvider.UpdateUIOnFieldChange = p

        Return True
    End Function
    
    ''' <summary>
    ''' Despite its name, this copies the other way: it reads each non-empty BurstSequence row of
    ''' objItem and appends it to the fixed-format table under lngSelcallId. Nothing, "" and
    ''' "Undefined" are skipped. The grid row number becomes the burst id. With blnBlank, each
    ''' copied cell is cleared afterwards.
    ''' </summary>
    Private Sub CopyFixedFormRecordsToUnFiltered(ByVal objFixed As IdbItem, ByVal objItem As IdbItem, _
                                                 ByVal lngSelcallId As Integer, _
                                                 Optional ByVal blnBlank As Boolean = False)
        Dim fixedFormatBurstType As cpcvsl_fixedFormatBurstType_t
        Dim lngRecord As Integer
        Dim strNewValue As String = String.Empty
        ' An item that is none of the six sequence items leaves the type at its default value.
        Select Case objItem.ItemID
            Case dsdbm_items_main.cpciSelcallRepeaterFormatUnFiltered
                fixedFormatBurstType = cpcvsl_fixedFormatBurstType_t.CPCVSL_FIXED_FORMAT_REPEATER_BURST
            Case dsdbm_items_main.cpciSelcallGroupSeqUnFiltered
                fixedFormatBurstType = cpcvsl_fixedFormatBurstType_t.CPCVSL_FIXED_FORMAT_CALLERID_BURST
            Case dsdbm_items_main.cpciSelcallTxCallFormatUnFiltered
                fixedFormatBurstType = cpcvsl_fixedFormatBurstType_t.CPCVSL_FIXED_FORMAT_TXCALLID_BURST
            Case dsdbm_items_main.cpciSelcallStatusSeqUnFiltered
                fixedFormatBurstType = cpcvsl_fixedFormatBurstType_t.CPCVSL_FIXED_FORMAT_STATUS_BURST
            Case dsdbm_items_main.cpciSelcallInhibitToneSeqUnFiltered
                fixedFormatBurstType = cpcvsl_fixedFormatBurstType_t.CPCVSL_FIXED_FORMAT_REPEATER_ACCESS_TONE_BURST
            Case dsdbm_items_main.cpciSelcallLeadInToneSeqUnFiltered
                fixedFormatBurstType = cpcvsl_fixedFormatBurstType_t.CPCVSL_FIXED_FORMAT_LEAD_IN_TONE_BURST
        End Select

        With objItem.Fields("BurstSequence")
            For lngRecord = 1 To .RecordCount
                strNewValue = .ValueString(lngRecord)
                If strNewValue <> Nothing AndAlso StrComp(strNewValue, "Undefined") <> 0 _
                    And StrComp(strNewValue, "") <> 0 Then
                        AddFixedFormRecord(objFixed, lngSelcallId, fixedFormatBurstType, strNewValue, lngRecord)
                    If blnBlank Then
                        .ValueString(lngRecord) = Nothing
                    End If
                End If
            Next lngRecord
        End With
    End Sub
    ''' <summary>
    ''' Appends one row and never checks for an existing row with the same system, type and burst
    ''' id.
    ''' </summary>
    Private Sub AddFixedFormRecord(ByVal objFixed As IdbItem, ByVal lngSecallId As Integer, _
                                   ByVal burstType As cpcvsl_fixedFormatBurstType_t, _
                                   ByVal strSequence As String, ByVal lngBurstID As Integer)
        Dim lngRecord As Integer
        With objFixed
            lngRecord = .AddRecord
            With .Fields
                .Item("FixedFormatSigSystemID").ValueLong(lngRecord) = lngSecallId
                .Item("FixedFormatBurstType").ValueLong(lngRecord) = burstType
                .Item("UGBurstSeq").ValueString(lngRecord) = strSequence
                .Item("DSDBM_SELCALL_FIXED_FORMAT_BURST_ID").ValueLong(lngRecord) = lngBurstID
            End With

        End With

    End Sub
    Public Function ValidateBurstSequence(ByVal objTier As Itier, ByVal UIID As String, _
                                    ByRef Value As Object, ByVal RecordNr As Integer) As Boolean
        Dim intRs As Short, intBs As Short, intCs As Short, intSs As Short
        Dim currentSigRecordNumber As Integer
        Dim strMessage As String = String.Empty
        Dim DBName As String = String.Empty
        Dim TxFormatSequence As String = String.Empty
        Dim TxFormatChars As String = String.Empty
        Dim Repeater As String = String.Empty
        Dim Tone As String = String.Empty

        Dim objProvider As Iprovider
        objProvider = objTier.CurrentProvider
        currentSigRecordNumber = objProvider.Field("CurrentSelcallNumber").ValueLong(1)

        'Load the Tx_Format sequence and characters from the table.
        With objProvider.Field("TxFormat_t9k")
            TxFormatSequence = .ValueString(currentSigRecordNumber)
            TxFormatChars = .Validation
        End With

        ' An invalid TX format rejects every burst edit, even clearing one, since the counts below
        ' come from it.
        If ValidateTxFormat9000(objTier, "TxFormat_t9k", TxFormatSequence, _
                                currentSigRecordNumber, False) = False Then
            Return False
        End If

        'If the value is nothing, then remove the Burst from the
        'SignalRFCarrierConfiguration.
        If Len(Trim(Value)) = 0 Then
            ' Clearing a sequence blanks it on every matching channel once the user confirms. It
            ' is refused only if the user declines.
            DBName = GetBurstDetail(UIID)
            If IsBurstInUseOnChannel(objTier, currentSigRecordNumber, DBName, UIID, RecordNr) Then Return False
            Return True
        End If

        'the value has something in it.
        'Apply basic validations.
        GetBurstCharCounts(TxFormatSequence, TxFormatChars, intRs, intBs, intCs, intSs)
        ValidateBurstSequence = True

        'Validate the user input according to the Tx_Format
        DBName = Nothing
        Select Case UIID
            Case "BurstSequence0_t9k" 'Repeater
                DBName = "5.RepeaterBurstSeq"
                ' A repeater burst needs at least one B in the TX format and must be exactly as
                ' long as the B count. Example: three Bs require a three-character burst.
                If intBs = 0 Then
                    strMessage = Resources.ARepeaterValueIsValidOnlyIfYouHaveARepeaterBBurstInTheTxFormat_Tk0_TheTxFormatForSystem_Tk1_Is_Tk2_
                    objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, Environment.NewLine, _
                                         currentSigRecordNumber.ToString, _
                                         objProvider.Field("TxFormat_t9k").ValueString( _
                                                                currentSigRecordNumber))
                    Return False
                ElseIf intBs <> Len((Value)) Then
                    strMessage = Resources.TheLengthOfTheBurstIsDifferentToTheNumberOfBsInTheTxFormat_Tk0_TheTxFormatForSystem_Tk1_Is_Tk2_
                    objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, Environment.NewLine, _
                                         currentSigRecordNumber.ToString, _
                                         objProvider.Field("TxFormat_t9k").ValueString( _
                                                                currentSigRecordNumber))
                    Return False
                End If
            Case "BurstSequence1_t9k" 'CallerID
                DBName = "5.CallerIDBurstSeq"
                If intCs = 0 Then
                    strMessage = Resources.ACallerIdIsOnlyValidIfYouHaveACallerIdCBurstInTheTxFormat_Tk0_TheTxFormatForSystem_Tk1_Is_Tk2_
                    objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, Environment.NewLine, _
                                         currentSigRecordNumber.ToString, _
                                         objProvider.Field("TxFormat_t9k").ValueString( _
                                                                currentSigRecordNumber))
                    Return False
                ElseIf intCs <> Len(Value) Then
                    strMessage = Resources.TheLengthOfTheBurstIsDifferentToTheNumberOfCsInTheTxFormat_Tk0_TheTxFormatForSystem_Tk1_Is_Tk2_
                    objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, Environment.NewLine, _
                                         currentSigRecordNumber.ToString, _
                                         objProvider.Field("TxFormat_t9k").ValueString( _
                                                                currentSigRecordNumber))
                    Return False
                End If
            Case "BurstSequence2_t9k" 'TXCall
                DBName = "5.TXCallBurstSeq"
                ' There is no separate zero check. With no R in the format, any non-empty TX call
                ' fails on length.
                If intRs <> Len((Value)) Then
                    strMessage = Resources.TheLengthOfTheBurstIsDifferentToTheNumberOfRsInTheTxFormat_Tk0_TheTxFormatForSystem_Tk1_Is_Tk2_
                    objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, Environment.NewLine, _
                                         currentSigRecordNumber.ToString, _
                                         objProvider.Field("TxFormat_t9k").ValueString( _
                                                                currentSigRecordNumber))

                    Return False
                End If
            Case "BurstSequence3_t9k" 'Status
                DBName = "5.StatusBurstSeq"
                If intSs = 0 Then
                    If Len(Value) > 0 Then
                        strMessage = Resources.ThereIsNoSBurstInTheTxFormatSoYouMayNotSpecifyAStatusBurst_Tk0_TheTxFormatForSystem_Tk1_Is_Tk2_
                        objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, Environment.NewLine, _
                                             currentSigRecordNumber.ToString, _
                                             objProvider.Field("TxFormat_t9k").ValueString( _
                                                                    currentSigRecordNumber))

                        Return False
                    End If
                Else
                    Dim strStatus As String = CStr(Value)
                    ' ValidateStatusBurst may rewrite the text, so the normalised value is
                    ' returned through Value.
                    If Not ValidateStatusBurst(objTier, intSs, strStatus, currentSigRecordNumber) Then
                        Return False
                    End If
                    Value = strStatus
                End If

            ' Inhibit and lead-in sequences have no length rule. Only the repeat-tone check and
            ' the channel update apply to them.
            Case "BurstSequence4_t9k" 'Inhibit Tone
                DBName = "5.RepeaterAccessToneSeq"
            Case "BurstSequence5_t9k" 'Lead-in Tone Sequence
                DBName = "5.Lead-In-ToneSeq"
        End Select
        If DBName <> Nothing Then
            'The current Repeat Tone must not be used in the burst unless
            'it is the Status Sequence
            If UIID <> "BurstSequence3_t9k" Then
                ' The repeat tone is stored as a number and shown as its hex character, e.g. 14
                ' gives "E". Any occurrence anywhere in the sequence rejects it.
                Repeater = Hex(objProvider.Field("RepeatTone").ValueLong(currentSigRecordNumber))
                If InStr(CStr(Value), Repeater) > 0 Then
                    strMessage = Resources.YouMustNotUseTheRepeatTone_Tk0_InThisSequence
                    objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, Repeater)
                    Return False
                End If
            End If
            
            'Find other burst sequences that use the current signalling. The channels are given
            'the value with the G-tone swap below applied, matching what the grid keeps.
            ValidateBurstSequence = UpdateChannelBurstReferences(objTier, UIID, RecordNr, If(UIID = "BurstSequence0_t9k" OrElse UIID = "BurstSequence1_t9k" OrElse UIID = "BurstSequence2_t9k", SwapTone1WithTone2(CStr(Value), ConvertToneToString(CInt(objProvider.Field("GroupTone").ValueLong(currentSigRecordNumber))), "G"), CType(Value, String)), DBName)
            If Not ValidateBurstSequence Then Return False
            
        End If
        'Get the Group Tone of the current system
        Tone = ConvertToneToString(CInt(objProvider.Field("GroupTone").ValueLong(currentSigRecordNumber)))
        
        'The burst may have a G Seq entry - Sort it out
        Select Case UIID
            ' Only Repeater, CallerID and TXCall bursts get the group-tone swap. Status, inhibit
            ' and lead-in text is kept as entered.
            Case "BurstSequence0_t9k", "BurstSequence1_t9k", "BurstSequence2_t9k" 'Repeater, CallerID, TXCall,
                Value = SwapTone1WithTone2(CStr(Value), Tone, "G")
        End Select
        
        'The burst may have G characters placed randomly within the sequence. 
        'The Sigtec Codes require them to all be at the end - so warn the user.
        If (objProvider.Field("GroupFormat").ValueLong(currentSigRecordNumber)) = 0 Then
            If InStr(CStr(Value), "G") > 0 Then
                ' With GroupFormat 0, every G must sit at the end, so the G count must equal the
                ' length from the first G to the end. Example: "123GG" has its first G at 4, and 5
                ' - 4 + 1 = 2 matches two Gs; "12G3G" gives 5 - 3 + 1 = 3 against two Gs and draws
                ' the warning. The warning never rejects the value.
                If CharCount(CStr(Value), "G") <> (Len(Value) - InStr(CStr(Value), "G") + 1) Then
                    strMessage = Resources.ThisIsAnInvalidGToneSequenceForTheSigtecGroupFormatYouMustCorrectThisBurstByPlacingAllGsAtTheEndOfTh
                    objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information)
                End If
            End If
        End If
        ValidateBurstSequence = True
        objProvider = Nothing
    End Function
    ''' <summary>
    ''' Maps a grid UIID to the per-channel preset field for that sequence type. An unknown UIID
    ''' returns Nothing.
    ''' </summary>
    Private Function GetBurstDetail(ByVal UIID As String) As String
        Select Case UIID
            Case "BurstSequence0_t9k" 'Repeater
                Return "5.RepeaterBurstSeq"
            Case "BurstSequence1_t9k" 'CallerID
                Return "5.CallerIDBurstSeq"
            Case "BurstSequence2_t9k" 'TXCall
                Return "5.TXCallBurstSeq"
            Case "BurstSequence3_t9k" 'Status
                Return "5.StatusBurstSeq"
            Case "BurstSequence4_t9k" 'Inhibit Tone
                Return "5.RepeaterAccessToneSeq"
            Case "BurstSequence5_t9k" 'Lead-in Tone Sequence
                Return "5.Lead-In-ToneSeq"
        End Select

    End Function
    ''' <summary>
    ''' Returns True only when the user declines. The prompt comes before the first write, so a
    ''' decline leaves every channel untouched. After a Yes, every matching channel is blanked
    ''' without asking again. It matches channels on a SignallingType 1 network whose signalling
    ''' record is lngTxFormatRecord and whose preset equals the value still stored at RecordNr.
    ''' </summary>
    Private Function IsBurstInUseOnChannel(ByVal objTier As Itier, _
                                          ByVal lngTxFormatRecord As Integer, _
                                          ByVal strPresetSelcallFieldId As String, _
                                          ByVal UIID As String, _
                                          ByVal RecordNr As Integer) As Boolean
                                          
        Dim lngChannel As Integer, lngNetworkRecordNumber As Integer, lngSignallingRecordNumber As Integer
        Dim strLogEvent As String = String.Empty
        IsBurstInUseOnChannel = False
        Dim provider As Iprovider = objTier.CurrentProvider
        Dim pintConfirmChange As MsgBoxResult = MsgBoxResult.Retry
        
        For lngChannel = 1 To provider.Field("ChannelID_t9k").RecordCount
            lngNetworkRecordNumber = FindChannelsNetworkRecordNr(objTier, lngChannel)
            If provider.Field("SignallingType").ValueLong(lngNetworkRecordNumber) = 1 Then 'SIGTEC
                lngSignallingRecordNumber = FindChannelsSignallingRecordNr(objTier, lngChannel)
                If lngSignallingRecordNumber = lngTxFormatRecord Then
                    If provider.Field(strPresetSelcallFieldId).ValueString(lngChannel) = provider.Field(UIID).ValueString(RecordNr) Then
                        If pintConfirmChange <> MsgBoxResult.Yes Then
                            strLogEvent = Resources.ThisSequenceIsBeingUsedByOneOrMoreChannelsRemovingThisSequenceWillAffectAllOfThoseChannelsUsingItDoY
                            pintConfirmChange = objTier.Messenger.MsgBox(strLogEvent, _
                                                                                        MsgBoxStyle.Information + MsgBoxStyle.YesNo)
                            If pintConfirmChange <> MsgBoxResult.Yes Then Return True
                        End If
                        'Blank the Sequence setting on the ChannelSignalling Screen.
                        provider.Field(strPresetSelcallFieldId).ValueString(lngChannel) = String.Empty
                    End If
                End If
            End If
        Next
        provider = Nothing
    End Function
    Private Sub GetBurstCharCounts(ByVal TxFormatSequence As String, ByVal TxFormatChars As String, _
                                  ByRef intRs As Short, ByRef intBs As Short, _
                                  ByRef intCs As Short, ByRef intSs As Short)
        Dim startRecord() As Integer
        Dim CharCount() As Integer
        Dim NextChar() As Integer

        FormatCount(TxFormatSequence, TxFormatChars, startRecord, CharCount, NextChar)
        ' A letter missing from TxFormatChars makes InStr return 0, so its count is read from
        ' index 0.
        intRs = CharCount(InStr(1, TxFormatChars, "R"))
        intBs = CharCount(InStr(1, TxFormatChars, "B"))
        intCs = CharCount(InStr(1, TxFormatChars, "C"))
        intSs = CharCount(InStr(1, TxFormatChars, "S"))
    End Sub
    ''' <summary>
    ''' Normalises Value in place: "VV" becomes "V" and "QQ" becomes "Q". With two Ss, a single
    ''' digit gains a leading zero, e.g. "7" becomes "07". S counts other than 1 or 2 pass without
    ''' checks.
    ''' </summary>
    Private Function ValidateStatusBurst(ByVal tier As Itier, ByVal intSs As Short, ByRef Value As String, ByVal currentSigRecordNumber As Integer) As Boolean
        Dim strLogEvent As String
        ' TWAL-513 Replace VV or QQ with V or Q respectively
        If StrComp(Value, "VV") = 0 Then
            Value = "V"
        End If

        If StrComp(Value, "QQ") = 0 Then
            Value = "Q"
        End If

        Dim objProvider As Iprovider = tier.CurrentProvider
        Select Case intSs
            Case 1
                ' With one S, V and Q are accepted, and any value above 15 is rejected.
                If StrComp(Value, "V") <> 0 And StrComp(Value, "Q") <> 0 Then
                    Dim varStatus() As String
                    Dim dblStatus As Double
                    If Not Double.TryParse(Value, dblStatus) OrElse dblStatus > 15 Then
                        strLogEvent = Resources.ThereIsOnly1SInTheTxFormatSoTheStatusValueMustBe015OrOneOfTheFollowingCharacters_Tk0_
                        ReDim varStatus(0)
                        varStatus(0) = GetAllowedChar(objProvider.Items(dsdbm_items_main.cpciSelcallStatusSeqUnFiltered).Fields("BurstSequence").Validation)
                        tier.Messenger.MsgBox(strLogEvent, MsgBoxStyle.Exclamation, varStatus)
                        Return False
                    End If
                End If
            Case 2
                Dim lngStatus As Integer = 0
                Dim blnOk As Boolean = Integer.TryParse(Value, lngStatus)
                ' With two Ss, the value must parse as a whole number from 0 to 99, or be V or Q.
                If blnOk Then
                    blnOk = lngStatus >= 0 And lngStatus <= 99
                End If
                If Not blnOk Then
                    If StrComp(Value, "V") <> 0 And StrComp(Value, "Q") <> 0 Then
                        Dim varStatus() As String
                        strLogEvent = Resources.ThereAre2SsInTheTxFormatSoTheValueMustBeBetween0And99OrOneOfTheFollowingCharacters_Tk3__Tk0_TheTxFor
                        ReDim varStatus(3)
                        varStatus(0) = Environment.NewLine
                        varStatus(1) = currentSigRecordNumber
                        varStatus(2) = objProvider.Field("TxFormat_t9k").ValueString(currentSigRecordNumber)
                        varStatus(3) = GetAllowedChar(objProvider.Items(dsdbm_items_main.cpciSelcallStatusSeqUnFiltered).Fields("BurstSequence").Validation)
                        tier.Messenger.MsgBox(strLogEvent, MsgBoxStyle.Exclamation, varStatus)
                        Return False
                    End If
                Else
                    If Len(Value) = 1 And StrComp(Value, "V") <> 0 And StrComp(Value, "Q") <> 0 Then
                        Value = "0" & Value
                    End If
                End If

        End Select
        Return True
    End Function
    ''' <summary>
    ''' Asks once, before the first change. A decline returns False with no channel changed, and the
    ''' edit is rejected. Only channels on SignallingType 1 networks whose signalling id is the
    ''' current selcall record are matched.
    ''' </summary>
    Private Function UpdateChannelBurstReferences(ByVal objTier As Itier, _
                                                  ByVal UIID As String, _
                                                  ByVal RecordNr As Integer, _
                                                  ByVal Value As String, _
                                                  ByVal strPresetSelcallFieldId As String) As Boolean
                                                  
        Dim lngChannel As Integer, lngNetworkRecordNumber As Integer, _
            currentSigRecordNumber As Integer
        Dim StrFieldContents As String = String.Empty
        Dim strLogEvent As String = String.Empty
        Dim provider As Iprovider = objTier.CurrentProvider
        Dim pintConfirmChange As MsgBoxResult = MsgBoxResult.Ignore
        
        For lngChannel = 1 To provider.Field("ChannelID_t9k").RecordCount
            lngNetworkRecordNumber = FindChannelsNetworkRecordNr(objTier, lngChannel)
            If provider.Field("SignallingType").ValueLong(lngNetworkRecordNumber) = 1 Then 'SIGTEC
                currentSigRecordNumber = provider.Field("NetworkSignallingID").ValueLong(lngNetworkRecordNumber)
                If currentSigRecordNumber = provider.Field("CurrentSelcallNumber").ValueLong(1) Then
                    'Only update the preset sequence if the preset is identical to the one that was changed.
                    StrFieldContents = provider.Field(UIID).ValueString(RecordNr)
                    If provider.Field(strPresetSelcallFieldId).ValueString(lngChannel) = StrFieldContents Then
                        If pintConfirmChange <> MsgBoxResult.Yes Then
                            strLogEvent = Resources.OneOrMoreChannelsUseThisSequenceChangingThisSequenceWill_Tk0_UpdateAllOfThoseChannelsUsingItDoYouSti
                            pintConfirmChange = objTier.Messenger.MsgBox(strLogEvent, _
                                                                                        MsgBoxStyle.Information + MsgBoxStyle.YesNo, _
                                                                                        Environment.NewLine)
                        End If
                        If pintConfirmChange <> MsgBoxResult.Yes Then Return False
                        'Update the Sequence setting on the ChannelSignalling Screen.
                        provider.Field(strPresetSelcallFieldId).ValueString(lngChannel) = Value
                    End If
                End If
            End If
        Next
        provider = Nothing
        Return True
    End Function
    ''' <summary>
    ''' Lists the non-digit characters of a validation string, separated by ", ". Example: "0123VQ"
    ''' gives "V, Q".
    ''' </summary>
    Private Function GetAllowedChar(ByVal validation As String) As String
        Dim index As Integer
        Dim chr As String
        
        GetAllowedChar = String.Empty
        For index = 1 To Len(validation)
            chr = Mid(validation, index, 1)
            If Not IsNumeric(chr) Then
                If GetAllowedChar <> Nothing Then
                    GetAllowedChar = GetAllowedChar & ", "
                End If
                GetAllowedChar = GetAllowedChar & chr
            End If
        Next index

    End Function
    ''' <summary>
    ''' Rebuilds the stored rows of the current system from the grids. The grids are not blanked, so
    ''' they keep showing the same sequences.
    ''' </summary>
    Public Function CommitCurrentFixedFormat(ByVal objTier As Itier) As Boolean
        Dim lngCurrentSignalSystemId As Integer
        Dim itmFixedFormat As IdbItem

        Dim provider As Iprovider = objTier.CurrentProvider
        itmFixedFormat = provider.Items(dsdbm_items_main.cpciSelcallFixedFormatBursts)
        lngCurrentSignalSystemId = provider.Items(dsdbm_items_main.cpciSelcall). _
                                                        Fields("SignalSystemId").ValueLong( _
                                                            provider.Field("CurrentSelcallNumber").ValueLong(1))

        'Remove all records from the FixedFormatBurstTable that match the current SignalSystemID.
        itmFixedFormat.EmptyItemByFilterLong("FixedFormatSigSystemID", lngCurrentSignalSystemId, False)
        If itmFixedFormat.RecordCount = 0 Then
            'No records in the fixedFormatBurst table. Add an empty one
            AddFixedFormRecord(itmFixedFormat, 1, cpcvsl_fixedFormatBurstType_t.CPCVSL_FIXED_FORMAT_REPEATER_BURST, Nothing, 0)
        Else
            ' Same placeholder rule as UpdateFilteredGrids: record 1 must carry system id 1.
            If itmFixedFormat.Fields("FixedFormatSigSystemID").ValueLong(1) <> 1 Then
                itmFixedFormat.InsertRecord(1)
                itmFixedFormat.Fields("FixedFormatSigSystemID").ValueLong(1) = 1
            End If
        End If
        
        CopyFixedFormRecordsToUnFiltered(itmFixedFormat, provider.Items(dsdbm_items_main.cpciSelcallRepeaterFormatUnFiltered), lngCurrentSignalSystemId, False)
        CopyFixedFormRecordsToUnFiltered(itmFixedFormat, provider.Items(dsdbm_items_main.cpciSelcallGroupSeqUnFiltered), lngCurrentSignalSystemId, False)
        CopyFixedFormRecordsToUnFiltered(itmFixedFormat, provider.Items(dsdbm_items_main.cpciSelcallTxCallFormatUnFiltered), lngCurrentSignalSystemId, False)
        CopyFixedFormRecordsToUnFiltered(itmFixedFormat, provider.Items(dsdbm_items_main.cpciSelcallStatusSeqUnFiltered), lngCurrentSignalSystemId, False)
        CopyFixedFormRecordsToUnFiltered(itmFixedFormat, provider.Items(dsdbm_items_main.cpciSelcallInhibitToneSeqUnFiltered), lngCurrentSignalSystemId, False)
        CopyFixedFormRecordsToUnFiltered(itmFixedFormat, provider.Items(dsdbm_items_main.cpciSelcallLeadInToneSeqUnFiltered), lngCurrentSignalSystemId, False)
        
        provider = Nothing
        Return True
    End Function
    ''' <summary>
    ''' Refills the six sequence grids from the stored rows of the neighbouring system.
    ''' </summary>
    Public Function OnDeleteSelcallSystem(ByVal objTier As Itier, ByVal lngRec As Integer) As Boolean
        Dim lngSigSystemId As Integer
        Dim itmFixedFormat As IdbItem
        Dim fld As IdbField
        Dim items As IcolDbItems = objTier.CurrentProvider.Items
        ' Takes the SignalSystemId of the neighbouring record: the previous one when lngRec is the
        ' last record, otherwise the next. Example: with 4 systems, deleting record 4 loads the id
        ' at record 3, and deleting record 2 also loads the id at record 3.
        lngSigSystemId = If(lngRec = items.Item(dsdbm_items_main.cpciSelcall).Fields("SignalSystemId").RecordCount, items.Item(dsdbm_items_main.cpciSelcall).Fields("SignalSystemId").ValueLong(lngRec - 1), items.Item(dsdbm_items_main.cpciSelcall).Fields("SignalSystemId").ValueLong(lngRec + 1))
        itmFixedFormat = items.Item(dsdbm_items_main.cpciSelcallFixedFormatBursts)
        fld = itmFixedFormat.Fields("UGBurstSeq")
        Dim arrItemBurstTypes As Tuple(Of dsdbm_items_main, cpcvsl_fixedFormatBurstType_t)() = New Tuple(Of dsdbm_items_main, cpcvsl_fixedFormatBurstType_t)(5) {}
        arrItemBurstTypes(0) = New Tuple(Of dsdbm_items_main, cpcvsl_fixedFormatBurstType_t)(dsdbm_items_main.cpciSelcallRepeaterFormatUnFiltered, cpcvsl_fixedFormatBurstType_t.CPCVSL_FIXED_FORMAT_REPEATER_BURST)
        arrItemBurstTypes(1) = New Tuple(Of dsdbm_items_main, cpcvsl_fixedFormatBurstType_t)(dsdbm_items_main.cpciSelcallGroupSeqUnFiltered, cpcvsl_fixedFormatBurstType_t.CPCVSL_FIXED_FORMAT_CALLERID_BURST)
        arrItemBurstTypes(2) = New Tuple(Of dsdbm_items_main, cpcvsl_fixedFormatBurstType_t)(dsdbm_items_main.cpciSelcallTxCallFormatUnFiltered, cpcvsl_fixedFormatBurstType_t.CPCVSL_FIXED_FORMAT_TXCALLID_BURST)
        arrItemBurstTypes(3) = New Tuple(Of dsdbm_items_main, cpcvsl_fixedFormatBurstType_t)(dsdbm_items_main.cpciSelcallStatusSeqUnFiltered, cpcvsl_fixedFormatBurstType_t.CPCVSL_FIXED_FORMAT_STATUS_BURST)
        arrItemBurstTypes(4) = New Tuple(Of dsdbm_items_main, cpcvsl_fixedFormatBurstType_t)(dsdbm_items_main.cpciSelcallInhibitToneSeqUnFiltered, cpcvsl_fixedFormatBurstType_t.CPCVSL_FIXED_FORMAT_REPEATER_ACCESS_TONE_BURST)
        arrItemBurstTypes(5) = New Tuple(Of dsdbm_items_main, cpcvsl_fixedFormatBurstType_t)(dsdbm_items_main.cpciSelcallLeadInToneSeqUnFiltered, cpcvsl_fixedFormatBurstType_t.CPCVSL_FIXED_FORMAT_LEAD_IN_TONE_BURST)
        Dim fixedFormatSigSysFld = itmFixedFormat.Fields("FixedFormatSigSystemID")
        Dim fixedFormatBurstTypeFld = itmFixedFormat.Fields("FixedFormatBurstType")

        If fixedFormatSigSysFld.ValueLong(1) <> 1 Then
            itmFixedFormat.InsertRecord(1)
            itmFixedFormat.Fields("FixedFormatSigSystemID").ValueLong(1) = 1
        End If

        For Each it As Tuple(Of dsdbm_items_main, cpcvsl_fixedFormatBurstType_t) In arrItemBurstTypes
            Dim records = itmFixedFormat.RecordNumbers.Where(Function([record]) [record] <> 1 AndAlso fixedFormatSigSysFld.ValueLong([record]) = lngSigSystemId AndAlso fixedFormatBurstTypeFld.ValueLong([record]) = it.Item2).Select(Function([record]) [record])
            Dim burstSeqItem = items(it.Item1)
            Dim burstSeqField = burstSeqItem.Fields("BurstSequence")
            ' Every grid row is cleared first, so rows beyond the refilled count do not keep
            ' values from the previous system.
            For j As Integer = 1 To burstSeqItem.RecordCount
                burstSeqField.ValueString(j) = Nothing
            Next
            If records.Any() Then
                Dim arrRecords = records.ToArray()
                ' Rows go to grid rows 1 to n in table order. The stored burst id is not used to
                ' place them.
                For i As Integer = 0 To arrRecords.Length - 1
                    burstSeqField.ValueString(i + 1) = fld.ValueString(arrRecords(i))
                Next
            End If
        Next

        Return True
    End Function
End Module
