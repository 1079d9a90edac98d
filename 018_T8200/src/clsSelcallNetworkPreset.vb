Option Strict Off
Option Explicit On

Imports ComVectorLib1
Imports DorteTia.VB6Library
Imports DorteTia.VB6Library.VB6Methods
Imports DorteTia.VB6Library.VB6SpecialMethods
Imports TerminalSupportSoftwareResources
Imports Types
Imports XpaCore

''' <summary>
''' Keeps the free-form sequence table (item 49) and its views in step. Items 1075, 1077, 1079 and
''' 1081 are the main views for preset, ANI, auto-acknowledge and emergency calls of all networks.
''' Throughout this class, item 1075 + 2n pairs with sub view 1076 + 2n, which holds the same type
''' filtered to one signalling system.
''' </summary>
Friend Class clsSelcallNetworkPreset

    ''' <summary>
    ''' Switches the sub views from the current signalling system to lngNewSigSysId. Passing 0 skips
    ''' the write-back and only reloads the sub views for the current system. A
    ''' lngOverrideCurrentSigSysId other than -1 replaces the id that would be read from the
    ''' provider.
    ''' </summary>
    Public Function UpdateFilteredPresetCalls(ByRef objTier As Itier, ByVal lngNewSigSysId As Integer, Optional ByVal lngOverrideCurrentSigSysId As Integer = -1) As Boolean
        Dim objProvider As Iprovider
        Dim lngCurrentSigSysId As Integer
        Dim UpdateUIOnFieldChange As Boolean

        ' Sub update the main screen grid and three sub screen grids
        objProvider = objTier.CurrentProvider
        ' Field-change UI updates are off while the views are rebuilt. The previous setting is
        ' restored in Finally even if a step throws, and the grids are refreshed once afterwards.
        UpdateUIOnFieldChange = objProvider.UpdateUIOnFieldChange
        Try
            objProvider.UpdateUIOnFieldChange = False

            ' CurrentSelcallNumber is a record number in item 29 and is turned into that record's
            ' SignalSystemId.
            If lngOverrideCurrentSigSysId = -1 Then
                lngCurrentSigSysId = objProvider.Field("CurrentSelcallNumber").ValueLong(1)
                lngCurrentSigSysId = objProvider.Items(29).Fields("SignalSystemId").ValueLong(lngCurrentSigSysId)

                ' When the preset sub view has rows, the system stored on its first row takes
                ' priority over the provider's selection.
                If objProvider.Items(1076).RecordCount <> 0 Then
                    'required for repeaters
                    lngCurrentSigSysId = objProvider.Items(1076).Fields("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID").ValueLong(1)
                End If
            Else
                lngCurrentSigSysId = lngOverrideCurrentSigSysId
            End If

            ' Order matters: RefreshMainViews stores the sub views back under the old id before
            ' RefreshSubViews empties them and loads the new system. Swapping the two calls would
            ' lose the edits made in the sub views.
            If lngNewSigSysId <> 0 Then
                RefreshMainViews(objTier, lngCurrentSigSysId)
            Else
                lngNewSigSysId = lngCurrentSigSysId
            End If

            RefreshSubViews(objTier, lngNewSigSysId)

        Finally
            objProvider.UpdateUIOnFieldChange = UpdateUIOnFieldChange
        End Try
        objProvider = Nothing

        objTier.Messenger.RefreshGridByUIID("SelcallPresetCallLabel")

        objTier.Messenger.RefreshGridByUIID("SelcallANIRptBurst")
        objTier.Messenger.RefreshGridByUIID("SelcallAutoAckRptBurst")
        objTier.Messenger.RefreshGridByUIID("SelcallEmergencyRptBurst")

        Return True

    End Function

    ''' <summary>
    ''' Returns False only when item 29 has no records. Otherwise it rebuilds the main views from
    ''' item 49 and loads the sub views.
    ''' </summary>
    Public Function ConstructFilteredPresetCalls(ByRef objTier As Itier) As Boolean
        ' Sub re-builds the preset calls for the repeater TX ID and IDR-D signalling systems and resets the views
        Dim lngFieldSigSysId As Integer
        Dim lngFieldSelcallId As Integer
        Dim lngRec As Integer
        Dim objItemDescriptions As IdbItem
        Dim objItemBuild As IdbItem
        Dim objProvider As Iprovider


        ' If there are no Selcall Preset Calls then exit
        If objTier.CurrentProvider.Items(29).RecordCount = 0 Then
            Return False
        End If


        objProvider = objTier.CurrentProvider
        lngFieldSigSysId = objProvider.Field("CurrentSelcallNumber").ValueLong(1)
        ' A value below 1 is treated as the first selcall record.
        If lngFieldSigSysId < 1 Then
            lngFieldSigSysId = 1
        End If
        lngFieldSelcallId = objProvider.Items(29).Fields("SelcallID").ValueLong(lngFieldSigSysId)

        objItemBuild = objProvider.Items(73)
        objItemDescriptions = objProvider.Items(49)

        objProvider = Nothing

        ' Each record's label text is refreshed through its label reference before the views are
        ' generated, so the preset views show current labels.
        For lngRec = 1 To objItemDescriptions.RecordCount
            objItemDescriptions.Fields("DSDBM_FREE_FORM_LABEL").ValueString(lngRec) = objItemBuild.Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(objItemDescriptions.Fields("DSDBM_FREE_FORM_LABEL_REF").ValueLong(lngRec) + 1)
        Next lngRec

        GenerateMainViews(objTier, objItemDescriptions)

        GenerateSubViews(objTier, lngFieldSelcallId)

        Return True

    End Function

    ''' <summary>
    ''' Writes the sub views back to the main views for the current system, then rebuilds item 49
    ''' from them. Returns True in every case, including when item 29 is empty and nothing is done.
    ''' </summary>
    Public Function SetFilteredPresetCalls(ByRef objTier As Itier) As Boolean
        Dim lngCurrentSigSysId As Integer
        Dim varValue As Object
        Dim objProvider As Iprovider

        varValue = Nothing
        '************************************************************************
        ' This function re-writes the preset calls for the repeater ID and
        ' the IDR-D based on the current signalling system.
        '************************************************************************
        objProvider = objTier.CurrentProvider

        If objProvider.Items(29).RecordCount = 0 Then
            Return True
        End If

        lngCurrentSigSysId = objProvider.Field("CurrentSelcallNumber").ValueLong(1)
        varValue = objProvider.Items(29).Fields("SignalSystemId").ValueLong(lngCurrentSigSysId)
        If IsNumeric(varValue) = True Then
            lngCurrentSigSysId = CInt(varValue)
        Else
            Return True
        End If

        objProvider = Nothing

        ' RefreshTable rebuilds item 49 from the main views, so the sub views must be written back
        ' first.
        RefreshMainViews(objTier, lngCurrentSigSysId)

        RefreshTable(objTier)

        Return True

    End Function

    ''' <summary>
    ''' Builds one label record in item 73 for each preset-call record of item 49. The labels of
    ''' each signalling system are linked into a ring through zero-based prev/next ids, where an id
    ''' is the record number minus 1. Item 49 is expected to be grouped by FreeFormSigSysID, as
    ''' RefreshTable's sort leaves it. An interleaved order starts a new ring at every change of
    ''' system.
    ''' </summary>
    Public Function PopulatePresetCallLabels(ByRef objTier As Itier) As Boolean
        '************************************************************************
        '* This routine is used to initialise/populate the Preset Call Labels
        '* item (dbITEM_SELCALL_PRESET_CALL_LABEL) with labels for all preset
        '* sequence types and arrange them in the correct order if then have not
        '* previously been populated, i.e. this routine is only run once.
        '************************************************************************
        Dim objProvider As Iprovider
        Dim objSelcallFree As IdbItem
        Dim objLabel As IdbItem
        Dim objAlpha As IdbItem

        Dim lngLabelRecNum As Integer
        Dim lngPresetCallRecNumPrev As Integer
        Dim lngPresetCallRecNum As Integer
        Dim lngChannelIdnumber As Integer
        Dim lngSigSysType As Integer

        Dim blnSetNextItem As Boolean
        Dim lngRec As Integer
        Dim booResult As Boolean
        Dim eSeqId As cpcvnw_callSequenceType_t

        objProvider = objTier.CurrentProvider
        With objProvider
            objSelcallFree = .Items(49)
            objLabel = .Items(73)
            objAlpha = .Items("29")
        End With

        ' Every network's pointer is cleared first. A network with no preset calls is then left at
        ' 0 instead of keeping an old label id.
        For lngRec = 1 To objAlpha.RecordCount
            objAlpha.Fields("DSDBM_SELCALL_PRESET_CALL_POINTER").ValueLong(lngRec) = 0
        Next lngRec

        ' initialise for beginning of loop
        lngPresetCallRecNumPrev = -1
        lngPresetCallRecNum = -1
        lngChannelIdnumber = 1
        For lngRec = 1 To objSelcallFree.RecordCount

            eSeqId = objSelcallFree.Fields("FreeFormSeqID").ValueLong(lngRec)
            lngSigSysType = objSelcallFree.Fields("FreeFormSigSysID").ValueLong(lngRec)

            If eSeqId >= cpcvnw_callSequenceType_t.CPCVNW_MIN_PRESET_CALL And eSeqId <= cpcvnw_callSequenceType_t.CPCVNW_MAX_PRESET_CALL Then
                ' Add a record and populate it as both pre-set and standard
                ' label
                lngLabelRecNum = objLabel.AddRecord()
                If lngPresetCallRecNum = -1 Then
                    lngPresetCallRecNum = lngLabelRecNum
                End If

                ' A change of signalling system starts a new ring: the link to the previous label
                ' is dropped and this label becomes the head.
                If lngSigSysType <> lngChannelIdnumber Then
                    lngPresetCallRecNumPrev = -1
                    lngPresetCallRecNum = lngLabelRecNum
                End If

                'populate the Selcall Preset Call Pointer item using the first
                'record of the preset call
                If lngPresetCallRecNum = lngLabelRecNum Then
                    objAlpha.Fields("DSDBM_SELCALL_PRESET_CALL_POINTER").ValueLong(lngSigSysType) = lngLabelRecNum - 1
                End If

                objLabel.Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(lngLabelRecNum) = objSelcallFree.Fields("DSDBM_FREE_FORM_LABEL").ValueString(lngRec)
                objLabel.Fields("DSDBM_ALPHA_LABEL_ID").ValueLong(lngLabelRecNum) = lngLabelRecNum - 1
                objLabel.Fields("DSDBM_ALPHA_LABEL_TYPE").ValueLong(lngLabelRecNum) = cpcvnw_labelType_t.tLTSEL_PRESET_CALL
                objLabel.Fields("DSDBM_ALPHA_LABEL_REF_ITEM_ID").ValueLong(lngLabelRecNum) = lngRec - 1

                'set looping variables
                booResult = False

                'update the next/prev pointers
                objLabel.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(lngLabelRecNum) = lngLabelRecNum - 1
                objLabel.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngLabelRecNum) = lngLabelRecNum - 1

                ' Link this label after the previous label of the same ring.
                If lngPresetCallRecNumPrev <> -1 Then
                    objLabel.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(lngLabelRecNum) = lngPresetCallRecNumPrev - 1
                    objLabel.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngPresetCallRecNumPrev) = lngLabelRecNum - 1
                End If

                'check if the next label is part of the same preset call
                If lngRec = objSelcallFree.RecordCount Then
                    'there is no next preset call
                    booResult = True
                End If

                'check that the channel pointer only is different (i.e.)
                'end of groups of numbers
                If objSelcallFree.Fields("FreeFormSigSysID").ValueLong(lngRec + 1) <> lngSigSysType Then
                    booResult = True
                End If

                If objSelcallFree.Fields("FreeFormSeqID").ValueLong(lngRec + 1) > cpcvnw_callSequenceType_t.CPCVNW_MAX_PRESET_CALL Then
                    booResult = True
                End If

                ' Worked example for three labels added as records 1 to 3 (ids 0 to 2): record 1
                ' has prev 2 and next 1, record 2 has prev 0 and next 2, and record 3 has prev 1
                ' and next 0.
                If booResult = True Then
                    objLabel.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(lngPresetCallRecNum) = lngLabelRecNum - 1
                    objLabel.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngLabelRecNum) = lngPresetCallRecNum - 1
                End If

                ' The reference is zero-based, so readers add 1 to reach the label record, as
                ' CopyPresetCallToView does.
                objSelcallFree.Fields("DSDBM_FREE_FORM_LABEL_REF").ValueLong(lngRec) = lngLabelRecNum - 1
                lngPresetCallRecNumPrev = lngLabelRecNum
                lngChannelIdnumber = lngSigSysType

            End If

        Next lngRec

        Return (blnSetNextItem)

    End Function

    ''' <summary>
    ''' The label must be unique among the preset-call labels in item 1076, the current network's
    ''' sub view. A duplicate shows a message and returns False.
    ''' </summary>
    Public Function ValidatePresetLabel(ByRef objTier As Itier, ByVal strLabel As String, ByVal lngRec As Integer) As Boolean
        ' Validate the preset label
        Dim strError As String = String.Empty
        Dim blnOK As Boolean = True

        If gobjLocalTier.AlphaLabelUtil.IsLabelUnique(objTier.CurrentProvider.Items(1076), "DSDBM_SELCALL_FREE_FORM_LABEL", strLabel, lngRec) = False Then
            blnOK = False
            strError = Properties.Resources.TheLabelForANetworkPresetCallMustBeUnique_Tk0_WithinTheLabelsForPresetCallsForThatNetwork_Tk0_Please
            objTier.Messenger.MsgBox(strError, vbOKOnly + vbExclamation, vbCrLf)
        End If

        Return blnOK

    End Function

    ''' <summary>
    ''' Validates a new value for one burst, gap or status field of record lngRecordNr. If the value
    ''' is accepted, the rebuilt full sequence is stored. varValue is ByRef and may come back
    ''' altered: "VV" and "QQ" are shortened, a one-digit status is padded, and the group tone in a
    ''' burst is replaced by "G".
    ''' </summary>
    Public Function ValidateFreeFormatBurst(ByRef objTier As Itier,
                                            ByRef strUIID As String,
                                            ByRef varValue As Object,
                                            ByRef lngRecordNr As Integer,
                                            Optional ByVal RepeatTone As String = "") As Boolean
        Dim strError As String = String.Empty
        Dim strRepeat As String = String.Empty
        Dim strSequence As String = String.Empty
        Dim strBeforeSequence As String = String.Empty
        Dim lngSelcallSystemID As Integer
        Dim objProvider As Iprovider

        If (StrComp(strUIID, "SelcallANIStatus") = 0 Or StrComp(strUIID, "SelcallAutoAckStatus") = 0) Then
            ' A control-status value leaves the function through Exit Function, which returns
            ' False.
            If ValidateStatusBurst(objTier, varValue) = False Then Exit Function
        End If

        objProvider = objTier.CurrentProvider
        lngSelcallSystemID = objProvider.Field("CurrentSelcallNumber").ValueLong(1)
        ' An explicit RepeatTone takes priority. Otherwise the network's repeat tone is converted
        ' to hex, so tone 14 is searched for as "E".
        If RepeatTone <> Nothing Then
            strRepeat = RepeatTone
        Else
            strRepeat = Hex(objProvider.Field("RepeatTone").ValueLong(lngSelcallSystemID))
        End If

        ' Any occurrence of the repeat tone in the value rejects it, for example "1E2" when the
        ' repeat tone is "E".
        If InStr(CStr(varValue), strRepeat) > 0 Then
            strError = Properties.Resources.YouMustNotUseTheRepeatTone_Tk0_InThisSequence
            objTier.Messenger.MsgBox(strError, vbOKOnly + vbExclamation, strRepeat)
            Return False
        End If

        If InStr(1, strUIID, "Status") Then
            strBeforeSequence = varValue
            ' "VV" and "QQ" are cut to one character first. The two-character V/Q check below
            ' therefore only rejects mixtures such as "V3".
            If StrComp(strBeforeSequence, "VV") = 0 Then
                varValue = "V"
                strBeforeSequence = varValue
            ElseIf StrComp(strBeforeSequence, "QQ") = 0 Then
                varValue = "Q"
                strBeforeSequence = varValue
            End If
            ' Two S positions in the tx format: a one-digit status is padded, so "5" becomes "05".
            If InStr(objProvider.Field("TxFormat_t9k").ValueString(lngSelcallSystemID), "SS") > 0 Then
                If strBeforeSequence <> Nothing Then
                    If Not StrComp(strBeforeSequence, "V") = 0 And Not StrComp(strBeforeSequence, "VV") = 0 And Not StrComp(strBeforeSequence, "Q") = 0 And Not StrComp(strBeforeSequence, "QQ") = 0 Then
                        If Len6(strBeforeSequence) = 1 Then
                            varValue = "0" & CStr(varValue)
                            strBeforeSequence = varValue
                        End If
                    End If
                End If
            ElseIf InStr(objProvider.Field("TxFormat_t9k").ValueString(lngSelcallSystemID), "S") > 0 Then
                If Not StrComp(strBeforeSequence, "V") = 0 And Not StrComp(strBeforeSequence, "Q") = 0 Then
                    If (Not IsNumeric(varValue) OrElse CInt(varValue) > 15) And Not (strBeforeSequence = Nothing) Then
                        strError = Properties.Resources.ThereIsOnly1SInTheTxFormatSoTheStatusValueMustBe015VOrQ
                        objTier.Messenger.MsgBox(strError, vbOKOnly + vbExclamation)
                        Return False
                    End If
                End If
            ElseIf Len6(CStr(varValue)) Then
                strError = Properties.Resources.ThereIsNoSBurstInTheTxFormatSoYouMayNotSpecifyAStatusBurst
                objTier.Messenger.MsgBox(strError, vbOKOnly + vbExclamation)
                Return False
            End If

            If Len6(strBeforeSequence) = 2 Then
                If InStr(strBeforeSequence, "V") Then
                    strError = Properties.Resources.YouHaveAVWithAnotherCharacterInTheStatusBurstIfAVIsDefinedItCanBeTheOnlyCharacterInThisField
                    objTier.Messenger.MsgBox(strError, vbOKOnly + vbExclamation)
                    Return False
                End If

                If InStr(strBeforeSequence, "Q") Then
                    strError = Properties.Resources.YouHaveAQWithAnotherCharacterInTheStatusBurstIfAQIsDefinedItCanBeTheOnlyCharacterInThisField
                    objTier.Messenger.MsgBox(strError, vbOKOnly + vbExclamation)
                    Return False
                End If
            End If
        End If

        ' Uniqueness is checked on the whole sequence with the new value substituted, not on the
        ' single field. FindString gives -1 when no record of that sequence field holds the text.
        strSequence = GetFreeFormatSequenceFromBursts(objTier, lngRecordNr, strUIID, varValue, False)
        'Find the number of record in DSDBM_FREE_FORM_RPT_BURST, DSDBM_FREE_FORM_BURST1, DSDBM_FREE_FORM_BURST2
        'or DSDBM_FREE_FORM_BURST3 (depending on the Free Form Sequence)

        If objProvider.Field(gobjLocalTier.SelcallUtils.GetSequenceFieldId(strUIID)).FindString(strSequence) <> -1 Then
            strError = Properties.Resources.SelcallSequencesOfAParticularTypeMustBeUniqueWithinTheSelcallSystemPleaseEnterAUniqueSequence
            objTier.Messenger.MsgBox(strError, vbOKOnly + vbExclamation)
            Return False
        End If

        objProvider.Field(gobjLocalTier.SelcallUtils.GetSequenceFieldId(strUIID)).ValueString(lngRecordNr) = strSequence
        objProvider = Nothing

        Return True

    End Function

    ''' <summary>
    ''' Validates every record of the four sub views and stops at the first failure, which has
    ''' already shown its message. Empty views count as valid.
    ''' </summary>
    Public Function ValidateSequences(ByRef objTier As Itier) As Boolean
        Dim lngLoop1_Renamed As Integer
        Dim lngLoop2_Renamed As Integer
        Dim blnContinue As Boolean
        Dim objProvider As Iprovider
        Dim objItem As IdbItem
        Dim strItems() As String = {"1076", "1078", "1080", "1082"}


        objProvider = objTier.CurrentProvider
        For lngLoop1_Renamed = LBound(strItems) To UBound(strItems)
            objItem = objProvider.Items(strItems(lngLoop1_Renamed))
            'Check if the items contains any records
            If objItem.RecordCount <> 0 Then
                'attempt to build the sequence
                For lngLoop2_Renamed = 1 To objItem.RecordCount
                    ' ValidateCurrentSequence may rewrite the record by moving the repeat burst
                    ' before it returns.
                    blnContinue = ValidateCurrentSequence(objTier, objItem, lngLoop2_Renamed)
                    If blnContinue = False Then Exit For
                Next lngLoop2_Renamed
            Else
                blnContinue = True
            End If
            If blnContinue = False Then Exit For
        Next lngLoop1_Renamed
        objProvider = Nothing

        Return blnContinue

    End Function

    Public Sub GetChannelSequence(ByRef objTier As Itier, ByVal strDerivedFieldID As String, ByVal lngRecordNr As Integer)
        ' This function gets the repeater/IDR-D sequence and places it in the
        ' derived field for display

        Dim strChannelSequenceFieldId As String
        Dim lngNumSeqFieldId As Integer
        Dim lngStringSeqFieldId As Integer
        Dim strLabelSeqFieldId As String
        Dim lngChannelNetPtr As Integer
        Dim lngSigSysId As Integer
        Dim lngSigSysType As Integer
        Dim strTxFormat As String
        Dim strLabel As String
        Dim objProvider As Iprovider

        strChannelSequenceFieldId = String.Empty
        strTxFormat = String.Empty
        strLabel = String.Empty
        strLabelSeqFieldId = String.Empty

        objProvider = objTier.CurrentProvider

        ' ChannelNetworkId and SignallingPointer are zero-based; adding 1 gives record numbers in
        ' items 21 and 29.
        lngNumSeqFieldId = objProvider.Items(5).Fields("ChannelNetworkId").ValueLong(lngRecordNr) + 1
        With objProvider.Items(21)
            lngSigSysType = .Fields("SignallingType").ValueLong(lngNumSeqFieldId)
            lngSigSysId = .Fields("SignallingPointer").ValueLong(lngNumSeqFieldId) + 1
        End With

        Select Case strDerivedFieldID
            Case "5.DSDBM_CHANNEL_ANI_SEQUENCE"
                strChannelSequenceFieldId = "DSDBM_CHANNEL_ANI_CALL_POINTER"
            Case "5.DSDBM_CHANNEL_AUTO_ACK_SEQUENCE"
                ' Auto-acknowledge sequences exist only for signalling type 1. For other types,
                ' the derived field is left unchanged.
                If lngSigSysType = 1 Then
                    strChannelSequenceFieldId = "DSDBM_CHANNEL_AUTO_ACK_CALL_POINTER"
                Else
                    strChannelSequenceFieldId = Nothing
                End If
            Case "5.DSDBM_CHANNEL_EMERGENCY_SEQUENCE"
                strChannelSequenceFieldId = "DSDBM_CHANNEL_EMERGENCY_CALL_POINTER"
        End Select
        If strChannelSequenceFieldId <> Nothing Then
            ' Call pointers are zero-based too. The result is a row in item 49 (type 1), or in the
            ' DTMF or MDC1200 preset tables.
            lngStringSeqFieldId = objProvider.Items(5).Fields(strChannelSequenceFieldId).ValueLong(lngRecordNr) + 1
        End If

        'Update the appropriate derived field
        Select Case lngSigSysType
            ' Signalling types other than 1, 2 and 4 leave the derived field unchanged.
            Case 1
                'Decode 'Free_form' sequence into labels
                strTxFormat = objProvider.Items(29).Fields("DerivedTxFormat").ValueString(lngSigSysId)
                ' A pointer of 0 gives row 1, for which GetFreeFormatSequence49 returns an empty
                ' string.
                objProvider.Field(strDerivedFieldID).ValueString(lngRecordNr) = GetFreeFormatSequence49(objTier, objProvider.Items(49), lngStringSeqFieldId, strTxFormat)
            Case 2
                If strChannelSequenceFieldId <> Nothing Then
                    ' Row 1 (pointer 0) means no sequence is assigned.
                    If lngStringSeqFieldId > 1 Then
                        ' Get DTMF sequence from DTMF Network Preset table
                        strLabel = gobjLocalTier.SelcallUtils.NumarrayToString(ByVal6(objProvider.Field("66.DTMFNetworkPresetSequence").ValueNumList(lngStringSeqFieldId)))
                        ' E and F in the converted text are shown as # and *.
                        strLabel = Replace(strLabel, "E", "#")
                        strLabel = Replace(strLabel, "F", "*")
                    Else
                        strLabel = String.Empty
                    End If
                    objProvider.Field(strDerivedFieldID).ValueString(lngRecordNr) = strLabel
                End If
            Case 4
                If strChannelSequenceFieldId <> Nothing Then
                    If lngStringSeqFieldId > 1 Then
                        'return 4 Digit Hex for string and attach FDMA Radio Id
                        strLabel = Right(String.Concat(String6(4, 48), ConvertNumericToHex(CStr(objProvider.Field("147.DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE").ValueLong(lngStringSeqFieldId)), True)), 4)
                        lngChannelNetPtr = objProvider.Field("147.DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID").ValueLong(lngStringSeqFieldId)
                        strLabelSeqFieldId = Right(String.Concat(String6(4, 48), ConvertNumericToHex(objProvider.Field("146.DSDBM_MDC1200_RADIO_ID").ValueLong(lngChannelNetPtr), True)), 4)
                        strLabel = strLabel & strLabelSeqFieldId
                    Else
                        strLabel = String.Empty
                    End If
                    objProvider.Field(strDerivedFieldID).ValueString(lngRecordNr) = strLabel
                End If
        End Select

        objProvider = Nothing

    End Sub

    ''' <summary>
    ''' Builds the full sequence text for one record of the sub view that owns strUIID. The field
    ''' named by strUIID is taken from varValue, and all other fields from the record. Layout:
    ''' repeat burst, gap 1, burst 1, gap 2, burst 2, gap 3, burst 3, gap 4, status, with each gap
    ''' written as that many "-". Example: repeat "12", gap 1 = 2, burst 1 "345", and the rest empty
    ''' or 0 give "12--345".
    ''' </summary>
    Public Function GetFreeFormatSequenceFromBursts(ByRef objTier As Itier,
                                                    ByRef lngRecordNr As Integer,
                                                    ByRef strUIID As String,
                                                    Optional ByRef varValue As Object = "",
                                                    Optional blnSkipGroupFormat As Boolean = False) As String
        Dim lngLoop1_Renamed As Integer
        Dim lngSelcallRecordNr As Integer
        Dim strfieldName As String = String.Empty
        Dim varSavedValue As String = String.Empty
        Dim strGroupTone As String = String.Empty
        Dim strSequence As String = String.Empty
        Dim lngFieldValue As Integer
        Dim objSpecificItem As IdbItem
        Dim objProvider As Iprovider
        Dim astrFieldNames() As String
        Dim strFreeFormItemId As String = String.Empty

        objProvider = objTier.CurrentProvider
        strSequence = String.Empty

        strFreeFormItemId = gobjLocalTier.SelcallUtils.GetFreeFormItemId(strUIID)

        objSpecificItem = objProvider.Items(strFreeFormItemId)
        lngSelcallRecordNr = objProvider.Field("CurrentSelcallNumber").ValueLong(1)

        astrFieldNames = New String() {"DSDBM_SELCALL_FREE_FORM_RPT_BURST", "DSDBM_SELCALL_FREE_FORM_BURST1", "DSDBM_SELCALL_FREE_FORM_BURST2", "DSDBM_SELCALL_FREE_FORM_BURST3", "DSDBM_SELCALL_FREE_FORM_STATUS_BURST"}

        'loop through each field to check for is current field
        For lngLoop1_Renamed = 0 To UBound(astrFieldNames)
            strfieldName = astrFieldNames(lngLoop1_Renamed)
            If strUIID = objSpecificItem.Fields(strfieldName).UIID Then
                varSavedValue = varValue
                ' The group tone in an edited burst is written as "G", and varValue is updated to
                ' match. Status bursts, and calls with blnSkipGroupFormat, keep the text
                ' unchanged.
                If blnSkipGroupFormat = False Then
                    If strfieldName <> "DSDBM_SELCALL_FREE_FORM_STATUS_BURST" Then
                        strGroupTone = ConvertToneToString(ByVal6(objProvider.Field("GroupTone").ValueLong(lngSelcallRecordNr)))
                        varSavedValue = Replace(varSavedValue, strGroupTone, "G")
                        varValue = varSavedValue
                    End If
                End If
            Else
                varSavedValue = objSpecificItem.Fields(strfieldName).ValueString(lngRecordNr)
            End If

            If StrComp(varSavedValue, "") <> 0 Then
                strSequence = strSequence & varSavedValue
            End If

            If lngLoop1_Renamed < UBound(astrFieldNames) Then
                strfieldName = String.Concat("DSDBM_SELCALL_FREE_FORM_GAP", CStr(lngLoop1_Renamed + 1))

                If strUIID = objSpecificItem.Fields(strfieldName).UIID Then
                    ' When the edited field is a gap, varValue must convert to an integer.
                    lngFieldValue = CInt(varValue)
                Else
                    lngFieldValue = objSpecificItem.Fields(strfieldName).ValueLong(lngRecordNr)
                End If

                strSequence = strSequence & String6(lngFieldValue, "-")
            End If
        Next lngLoop1_Renamed
        objProvider = Nothing

        GetFreeFormatSequenceFromBursts = strSequence

    End Function

    ''' <summary>
    ''' Resolves the channel's typed sequence text to a row in the matching preset table and stores
    ''' it in the channel's call pointer. A sequence that is not found stores 0. A negative
    ''' signalling system id leaves the pointers untouched.
    ''' </summary>
    Public Sub SetChannelSequencePointers(ByRef objTier As Itier,
                                          ByRef objField As IdbField,
                                          ByVal lngRec As Integer)
        Dim lngSigSysId As Integer
        Dim lngSigSysType As Integer
        Dim lngFindRow As Integer
        Dim objProvider As Iprovider
        Dim objChannel As IdbItem

        objProvider = objTier.CurrentProvider
        objChannel = objProvider.Items(5)

        lngSigSysId = gobjLocalTier.ChannelUtils.GetChannelSigSysId(objTier, lngRec, 5, lngSigSysType)
        lngFindRow = -1

        If lngSigSysId >= 0 Then
            Select Case objField.FieldName
                Case "DSDBM_CHANNEL_ANI_SEQUENCE"
                    Select Case lngSigSysType
                        Case 1
                            lngFindRow = gobjLocalTier.SelcallUtils.FindRecrdNrOfSequence(objTier,
                                                                                          objChannel.Fields("DSDBM_CHANNEL_ANI_SEQUENCE").ValueString(lngRec),
                                                                                          lngSigSysId,
                                                                                          cpcvnw_callSequenceType_t.CPCVNW_MIN_ANI_SEQUENCE)
                        Case 2
                            lngFindRow = gobjLocalTier.DTMF.FindDTMFNetworkSequence(objTier, objChannel.Fields("DSDBM_CHANNEL_ANI_SEQUENCE").ValueString(lngRec), lngSigSysId, cpcvnw_callSequenceType_t.CPCVNW_MIN_ANI_SEQUENCE)
                        Case 4
                            ' For MDC1200, the text searched for is the network's hex sequence
                            ' field at lngSigSysId, not the channel's own text.
                            lngFindRow = gobjLocalTier.MDC1200.FindMDC1200NetworkSequence(objTier, CType(objTier.CurrentProvider.Field("DSDBM_MDC1200_ANI_SEQUENCE_HEX").ValueString(lngSigSysId), String), lngSigSysId, cpcvnw_callSequenceType_t.CPCVNW_MIN_ANI_SEQUENCE)
                    End Select
                    If lngFindRow <> -1 Then
                        objChannel.Fields("DSDBM_CHANNEL_ANI_CALL_POINTER").ValueLong(lngRec) = lngFindRow
                    Else
                        objChannel.Fields("DSDBM_CHANNEL_ANI_CALL_POINTER").ValueLong(lngRec) = 0
                    End If
                Case "DSDBM_CHANNEL_AUTO_ACK_SEQUENCE"
                    ' Only type 1 has auto-acknowledge sequences; any other type stores 0.
                    If lngSigSysType = 1 Then
                        lngFindRow = gobjLocalTier.SelcallUtils.FindRecrdNrOfSequence(objTier, objChannel.Fields("DSDBM_CHANNEL_AUTO_ACK_SEQUENCE").ValueString(lngRec), lngSigSysId, cpcvnw_callSequenceType_t.CPCVNW_MIN_ACK_SEQUENCE)
                    End If
                    If lngFindRow <> -1 Then
                        objChannel.Fields("DSDBM_CHANNEL_AUTO_ACK_CALL_POINTER").ValueLong(lngRec) = lngFindRow
                    Else
                        objChannel.Fields("DSDBM_CHANNEL_AUTO_ACK_CALL_POINTER").ValueLong(lngRec) = 0
                    End If
                Case "DSDBM_CHANNEL_EMERGENCY_SEQUENCE"
                    Select Case lngSigSysType
                        Case 1
                            lngFindRow = gobjLocalTier.SelcallUtils.FindRecrdNrOfSequence(objTier, objChannel.Fields("DSDBM_CHANNEL_EMERGENCY_SEQUENCE").ValueString(lngRec), lngSigSysId, cpcvnw_callSequenceType_t.CPCVNW_MIN_EMERGENCY_SEQUENCE)
                        Case 2
                            lngFindRow = gobjLocalTier.DTMF.FindDTMFNetworkSequence(objTier, objChannel.Fields("DSDBM_CHANNEL_EMERGENCY_SEQUENCE").ValueString(lngRec), lngSigSysId, cpcvnw_callSequenceType_t.CPCVNW_MIN_EMERGENCY_SEQUENCE)
                        Case 4
                            lngFindRow = gobjLocalTier.MDC1200.FindMDC1200NetworkSequence(objTier, CType(objTier.CurrentProvider.Field("DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX").ValueString(lngSigSysId), String), lngSigSysId, cpcvnw_callSequenceType_t.CPCVNW_MIN_EMERGENCY_SEQUENCE)
                    End Select
                    If lngFindRow <> -1 Then
                        objChannel.Fields("DSDBM_CHANNEL_EMERGENCY_CALL_POINTER").ValueLong(lngRec) = lngFindRow
                    Else
                        objChannel.Fields("DSDBM_CHANNEL_EMERGENCY_CALL_POINTER").ValueLong(lngRec) = 0
                    End If
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Fills xComboItems with an empty first entry, followed by the sequence texts of the channel's
    ''' network whose ids fall in the range for UIID, in item 49 order. Without a network (id 0 or
    ''' less), only the empty entry is left.
    ''' </summary>
    Public Sub GetSequencesComboItems(objTier As Itier,
                                      Provider As Iprovider,
                                      UIID As String,
                                      lngRecordNr As Integer,
                                      xComboItems As List(Of String))
        Dim lngEnum As Integer
        Dim lngEnumStart As Integer
        Dim lngRec As Integer
        Dim lngSigSys As Integer
        Dim ChannelIdnumber As Integer
        Dim varSequences As String
        Dim strSequence() As String
        Dim objFreeForm As IdbItem

        varSequences = String.Empty
        ChannelIdnumber = gobjLocalTier.ChannelUtils.GetChannelSigSysId(objTier, lngRecordNr, 5, 0)
        xComboItems.Clear()
        xComboItems.Add(String.Empty)

        If ChannelIdnumber <= 0 Then
            Exit Sub
        End If

        ' set up start and end sequence limits based on the channel preset type combo
        Select Case UIID
            Case "DSDBM_CHANNEL_ANI_SEQUENCE"
                lngEnumStart = cpcvnw_callSequenceType_t.CPCVNW_MIN_ANI_SEQUENCE
                lngEnum = cpcvnw_callSequenceType_t.CPCVNW_MAX_ANI_SEQUENCE
            Case "DSDBM_CHANNEL_AUTO_ACK_SEQUENCE"
                lngEnumStart = cpcvnw_callSequenceType_t.CPCVNW_MIN_ACK_SEQUENCE
                lngEnum = cpcvnw_callSequenceType_t.CPCVNW_MAX_ACK_SEQUENCE
            Case "DSDBM_CHANNEL_EMERGENCY_SEQUENCE"
                lngEnumStart = cpcvnw_callSequenceType_t.CPCVNW_MIN_EMERGENCY_SEQUENCE
                lngEnum = cpcvnw_callSequenceType_t.CPCVNW_MAX_EMERGENCY_SEQUENCE
        End Select

        objFreeForm = Provider.Items(49)

        For lngRec = 1 To objFreeForm.RecordCount
            If objFreeForm.Fields("FreeFormSigSysID").ValueLong(lngRec) = ChannelIdnumber Then
                lngSigSys = objFreeForm.Fields("FreeFormSeqID").ValueLong(lngRec)
                If lngSigSys >= lngEnumStart And lngSigSys <= lngEnum Then
                    varSequences = varSequences & objFreeForm.Fields("FreeFormSequence").ValueString(lngRec) & "|"
                End If
            End If
        Next lngRec

        If varSequences <> Nothing Then
            varSequences = Left(varSequences, Len6(varSequences) - 1)
            strSequence = varSequences.Split(CChar("|"))
            xComboItems(0) = String.Empty
            For lngRec = 0 To strSequence.Count - 1
                xComboItems.Add(strSequence(lngRec))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Must be called after the new sequence is stored in record lngRec, because the replacement
    ''' text is read from there. Every record of item 1123 and of the channel item whose field holds
    ''' exactly strOrigSeq gets the new text. The match is on the text alone, whatever the network.
    ''' </summary>
    Public Sub UpdateChannelSequence(ByRef objTier As Itier, ByVal strUIID As String, ByRef lngRec As Integer, ByVal strOrigSeq As String)
        '*******************************************************************************************
        ' This function does the updates to a channel database to keep it in synch with changes
        ' to the current sequences
        '********************************************************************************************
        Dim alngFreeSeqRows() As Integer
        Dim strSeqName As String = String.Empty
        Dim strFreeSequence As String = String.Empty
        Dim strChanSeqName As String = String.Empty
        Dim objProvider As Iprovider

        ' An empty original sequence has no references to follow.
        If strOrigSeq = Nothing Then Exit Sub

        strFreeSequence = "DSDBM_SELCALL_FREE_SEQUENCE"

        ' Maps every burst, gap and status UIID of a type, case-insensitively, to that type's
        ' channel field. Any other UIID changes nothing.
        Select Case UCase(strUIID)
            Case "SELCALLANIRPTBURST", "SELCALLANIGAP1", "SELCALLANIBURST1", "SELCALLANIGAP2", "SELCALLANIBURST2", "SELCALLANIGAP3", "SELCALLANIBURST3", "SELCALLANIGAP4", "SELCALLANISTATUS"
                strSeqName = "DSDBM_CHANNEL_ANI_SEQUENCE"
            Case "SELCALLAUTOACKRPTBURST", "SELCALLAUTOACKGAP1", "SELCALLAUTOACKBURST1", "SELCALLAUTOACKGAP2", "SELCALLAUTOACKBURST2", "SELCALLAUTOACKGAP3", "SELCALLAUTOACKBURST3", "SELCALLAUTOACKGAP4", "SELCALLAUTOACKSTATUS"
                strSeqName = "DSDBM_CHANNEL_AUTO_ACK_SEQUENCE"
            Case "SELCALLEMERGENCYRPTBURST", "SELCALLEMERGENCYGAP1", "SELCALLEMERGENCYBURST1", "SELCALLEMERGENCYGAP2", "SELCALLEMERGENCYBURST2", "SELCALLEMERGENCYGAP3", "SELCALLEMERGENCYBURST3", "SELCALLEMERGENCYGAP4", "SELCALLEMERGENCYSTATUS"
                strSeqName = "DSDBM_CHANNEL_EMERGENCY_SEQUENCE"
        End Select

        If strSeqName = Nothing Then Exit Sub

        objProvider = objTier.CurrentProvider
        strChanSeqName = objProvider.Items(gobjLocalTier.SelcallUtils.GetFreeFormItemId(strUIID)).Fields(strFreeSequence).ValueString(lngRec)

        With objProvider.Items(1123)
            If .FindMatchesString(strSeqName, strOrigSeq, alngFreeSeqRows) Then
                .UpdateRecordsString(strSeqName, alngFreeSeqRows, strChanSeqName)
            End If
        End With

        With objProvider.Items(5)
            If .FindMatchesString(strSeqName, strOrigSeq, alngFreeSeqRows) Then
                .UpdateRecordsString(strSeqName, alngFreeSeqRows, strChanSeqName)
            End If
        End With

        objProvider = Nothing

    End Sub

    ''' <summary>
    ''' Detaches the sequence of record lngRecordNr in item lngItemNr from item 1123 and from the
    ''' channels, by setting every matching reference to an empty string. It does not delete the
    ''' record itself; True tells the caller it may go ahead. Returns False only when the user
    ''' declines.
    ''' </summary>
    Public Function DeleteSequence(ByRef objTier As Itier,
                                   ByVal lngItemNr As Integer,
                                   ByVal lngRecordNr As Integer,
                                   Optional blnSuppress As Boolean = False,
                                   Optional lngOverrideChanSigSys As Integer = -1) As Boolean
        Dim blnDeleteFreeFormat_Renamed As Boolean
        Dim alngChannelRow() As Integer
        Dim alngFreeSeqRow() As Integer
        Dim blnUpdateChannels As Boolean
        Dim blnUpdateFreeForm As Boolean
        Dim strChanSeqName As String = String.Empty
        Dim strMsg As String
        Dim strFreeSequence As String
        Dim objProvider As Iprovider
        Dim strCheckSequence As String = String.Empty

        strFreeSequence = "DSDBM_SELCALL_FREE_SEQUENCE"
        strMsg = String.Empty

        Select Case lngItemNr
            Case 1077, 1078
                strChanSeqName = "DSDBM_CHANNEL_ANI_SEQUENCE"
            Case 1079, 1080
                strChanSeqName = "DSDBM_CHANNEL_AUTO_ACK_SEQUENCE"
            Case 1081, 1082
                strChanSeqName = "DSDBM_CHANNEL_EMERGENCY_SEQUENCE"
        End Select

        objProvider = objTier.CurrentProvider

        strCheckSequence = objProvider.Items(CStr(lngItemNr)).Fields(strFreeSequence).ValueString(lngRecordNr)
        ' A record without sequence text has nothing to detach.
        If StrComp(strCheckSequence, "") <> 0 Then
            'Check if the entire sequence is used on other records
            blnUpdateFreeForm = objProvider.Items(1123).FindMatchesString(strChanSeqName, strCheckSequence, alngFreeSeqRow)
            blnUpdateChannels = objProvider.Items(5).FindMatchesString(strChanSeqName, strCheckSequence, alngChannelRow)
            If blnUpdateFreeForm = True Or blnUpdateChannels = True Then
                'this sequence is referenced by another record so ask the user if the sequence change
                'should apply to all referenced records
                If Not blnSuppress Then
                    strMsg = Properties.Resources.ThisFreeFormatSequenceIsReferencedByAtLeastOneChannelIfYouContinueAllReferencesToThisSequenceWillBeR
                    blnDeleteFreeFormat_Renamed = (objTier.Messenger.MsgBox(strMsg, vbYesNo Or vbInformation) = vbYes)
                Else
                    blnDeleteFreeFormat_Renamed = True
                End If
            Else
                'the sequence is not referenced so update all instances of it throughout the database
                blnDeleteFreeFormat_Renamed = True
            End If
            ' The replacement here is always empty. With lngOverrideChanSigSys set,
            ' UpdateMatchingSequences therefore clears every match; with -1, only channels of the
            ' current network are cleared.
            If blnDeleteFreeFormat_Renamed = True Then
                strCheckSequence = String.Empty
                If blnUpdateFreeForm Then
                    UpdateMatchingSequences(objTier, objProvider.Items(1123), alngFreeSeqRow, strChanSeqName, strCheckSequence, lngOverrideChanSigSys, 1123)
                End If
                If blnUpdateChannels Then
                    UpdateMatchingSequences(objTier, objProvider.Items(5), alngChannelRow, strChanSeqName, strCheckSequence, lngOverrideChanSigSys, 5)
                End If
            End If
        Else
            blnDeleteFreeFormat_Renamed = True
        End If

        objProvider = Nothing
        Return blnDeleteFreeFormat_Renamed

    End Function

    ''' <summary>
    ''' Rewrites the bursts of every sub view record after a tone value changes, then writes the
    ''' views back and rebuilds item 49. The status burst is never rewritten here.
    ''' </summary>
    Public Sub UpdateCurrentSequencesForToneSwap(ByRef objTier As Itier,
                                                 strUIID As String,
                                                 strOldTone As String,
                                                 strTone As String)
        Dim blnSeqChanged As Boolean
        Dim lngBurstItem As Integer
        Dim lngSeqFldVal As Integer
        Dim lngLoop1_Renamed As Integer
        Dim lngLoop2_Renamed As Integer
        Dim lngCurrentSelcal As Integer
        Dim objItem As IdbItem
        Dim strTones(,) As String
        Dim strSeq As String
        Dim strCurrentBurst As String

        strCurrentBurst = String.Empty
        strSeq = String.Empty

        ' For the group tone, "G" is first expanded to the old tone, and then any literal new tone
        ' becomes "G". Example with old 14 and new 10: "G" becomes "E", then "A" becomes "G". For
        ' any other tone, the new tone is replaced by the old one: with new 10 and old 14, every
        ' "A" becomes "E".
        If strUIID = "GroupTone" Then
            ReDim strTones(1, 1)
            strTones(0, 0) = "G"
            strTones(0, 1) = Hex(strOldTone)
            strTones(1, 0) = Hex(strTone)
            strTones(1, 1) = "G"
        Else
            ReDim strTones(0, 1)
            strTones(0, 0) = Hex(strTone)
            strTones(0, 1) = Hex(strOldTone)
        End If

        Dim awfreeBurst() As String = {"DSDBM_SELCALL_FREE_FORM_RPT_BURST",
                                       "DSDBM_SELCALL_FREE_FORM_BURST1",
                                       "DSDBM_SELCALL_FREE_FORM_BURST2",
                                       "DSDBM_SELCALL_FREE_FORM_BURST3"}

        With objTier.CurrentProvider

            For lngSeqFldVal = 0 To 3
                objItem = .Items(1076 + 2 * lngSeqFldVal)
                For lngBurstItem = 1 To objItem.RecordCount
                    blnSeqChanged = False
                    strSeq = objItem.Fields("DSDBM_SELCALL_FREE_SEQUENCE").ValueString(lngBurstItem)
                    For lngLoop1_Renamed = LBound(strTones) To UBound(strTones)
                        ' A pair is tried only when the stored full sequence contains its search
                        ' text. The bursts are then searched one by one.
                        If InStr(1, strSeq, strTones(lngLoop1_Renamed, 0)) Then
                            For lngLoop2_Renamed = LBound(awfreeBurst) To UBound(awfreeBurst)
                                strCurrentBurst = objItem.Fields(awfreeBurst(lngLoop2_Renamed)).ValueString(lngBurstItem)
                                If InStr(1, strCurrentBurst, strTones(lngLoop1_Renamed, 0)) Then
                                    blnSeqChanged = True
                                    objItem.Fields(awfreeBurst(lngLoop2_Renamed)).ValueString(lngBurstItem) = Replace(strCurrentBurst, strTones(lngLoop1_Renamed, 0), strTones(lngLoop1_Renamed, 1))
                                End If
                            Next lngLoop2_Renamed
                        End If
                    Next lngLoop1_Renamed
                    If blnSeqChanged Then
                        ' The sequence is rebuilt from the stored bursts. blnSkipGroupFormat keeps
                        ' the group-tone substitution out, so the swapped text is kept exactly as
                        ' written.
                        objItem.Fields("DSDBM_SELCALL_FREE_SEQUENCE").ValueString(lngBurstItem) = GetFreeFormatSequenceFromBursts(objTier, lngBurstItem,
                                                                        ByVal6(objItem.Fields("DSDBM_SELCALL_FREE_FORM_RPT_BURST").UIID),
                                                                        ByVal6(objItem.Fields("DSDBM_SELCALL_FREE_FORM_RPT_BURST").ValueString(lngBurstItem)), True)
                    End If
                Next lngBurstItem
            Next lngSeqFldVal

            ' Write-back uses the current network's SignalSystemId, and RefreshMainViews must run
            ' before RefreshTable.
            lngCurrentSelcal = .Field("CurrentSelcallNumber").ValueLong(1)
            lngCurrentSelcal = .Items(29).Fields("SignalSystemId").ValueLong(lngCurrentSelcal)
            RefreshMainViews(objTier, lngCurrentSelcal)
            RefreshTable(objTier)
        End With

    End Sub

    ''' <summary>
    ''' Adapts every sub view status burst when the number of S positions in the tx format changes,
    ''' then updates the sequence text and the channels that used the old text. Returns True without
    ''' changing anything when the count of S is unchanged.
    ''' </summary>
    Public Function UpdateStatusBurstForTxFormatChange(ByRef objTier As Itier, vntOldValue As Object, vntNewValue As Object, lngSigSys As Integer) As Boolean
        Dim lngNewNumber As Integer
        Dim strTemp As String
        Dim lngOldNumber As Integer
        Dim blnNoChange As Boolean
        Dim lngSequence As Integer
        Dim objProvider As Iprovider
        Dim objItem As IdbItem
        Dim varValue As String
        Dim strOrigSeq As String
        Dim lngLoop1_Renamed As Integer
        Dim lngLoop2_Renamed As Integer
        Dim strFieldNames(3) As String

        lngOldNumber = CharCount(CStr(vntOldValue), "S")
        lngNewNumber = CharCount(CStr(vntNewValue), "S")
        strTemp = String.Empty
        varValue = String.Empty

        strFieldNames(0) = "DSDBM_SELCALL_FREE_FORM_GAP1"
        strFieldNames(1) = "DSDBM_SELCALL_FREE_FORM_GAP2"
        strFieldNames(2) = "DSDBM_SELCALL_FREE_FORM_GAP3"
        strFieldNames(3) = "DSDBM_SELCALL_FREE_FORM_GAP4"

        strOrigSeq = String.Empty

        blnNoChange = (lngOldNumber = lngNewNumber)
        If blnNoChange Then
            Return blnNoChange
        End If

        blnNoChange = False

        objProvider = objTier.CurrentProvider

        For lngSequence = 0 To 3
            objItem = objProvider.Items(1076 + 2 * lngSequence)
            For lngLoop1_Renamed = 1 To objItem.RecordCount
                strOrigSeq = objItem.Fields("DSDBM_SELCALL_FREE_SEQUENCE").ValueString(lngLoop1_Renamed)
                varValue = objItem.Fields("DSDBM_SELCALL_FREE_FORM_STATUS_BURST").ValueString(lngLoop1_Renamed)
                ' Rules per new count of S. With 0 the status is cleared. With 1, leading zeros
                ' are stripped and values above 15 are cleared: "07" becomes "7", "00" becomes
                ' "0", and "20" is cleared. With 2, a single digit is padded: "7" becomes "07". V
                ' and Q are kept for counts 1 and 2.
                Select Case lngNewNumber
                    Case 0
                        varValue = String.Empty
                    Case 1
                        If varValue <> Nothing Then
                            If Not StrComp(varValue, "V") = 0 And Not StrComp(varValue, "Q") = 0 Then
                                varValue = varValue.TrimStart("0"c)
                                If varValue = String.Empty Then
                                    varValue = "0"
                                End If
                                If Convert.ToInt32(varValue) > 15 Then
                                    varValue = String.Empty
                                End If
                            End If
                        Else
                            varValue = String.Empty
                        End If
                    Case 2
                        If Not StrComp(varValue, "V") = 0 And Not StrComp(varValue, "Q") = 0 Then
                            If Len6(varValue) = 1 Then
                                varValue = "0" & varValue
                            End If
                        End If
                End Select

                objItem.Fields("DSDBM_SELCALL_FREE_FORM_STATUS_BURST").ValueString(lngLoop1_Renamed) = varValue
                strTemp = GetFreeFormatSequenceFromBursts(objTier, lngLoop1_Renamed, ByVal6(objItem.Fields("DSDBM_SELCALL_FREE_FORM_STATUS_BURST").UIID), ByVal6(objItem.Fields("DSDBM_SELCALL_FREE_FORM_STATUS_BURST").ValueString(lngLoop1_Renamed)), False)
                ' Clearing a status can leave the sequence ending in gaps, which
                ' ValidateCurrentSequence rejects. Each pass zeroes the highest-numbered non-zero
                ' gap, which is the trailing one, until the text no longer ends in "-". Example:
                ' burst 1 "123", gap 4 = 3 and a cleared status give "123---", which then becomes
                ' "123".
                Do While Right(strTemp, 1) = "-"
                    For lngLoop2_Renamed = UBound(strFieldNames) To LBound(strFieldNames) Step -1
                        If objItem.Fields(strFieldNames(lngLoop2_Renamed)).ValueLong(lngLoop1_Renamed) Then
                            objItem.Fields(strFieldNames(lngLoop2_Renamed)).ValueLong(lngLoop1_Renamed) = 0
                            Exit For
                        End If
                    Next lngLoop2_Renamed
                    strTemp = GetFreeFormatSequenceFromBursts(objTier, lngLoop1_Renamed, ByVal6(objItem.Fields("DSDBM_SELCALL_FREE_FORM_STATUS_BURST").UIID), ByVal6(objItem.Fields("DSDBM_SELCALL_FREE_FORM_STATUS_BURST").ValueString(lngLoop1_Renamed)), False)
                Loop

                objItem.Fields("DSDBM_SELCALL_FREE_SEQUENCE").ValueString(lngLoop1_Renamed) = strTemp

                ' This runs after the new sequence is stored, because UpdateChannelSequence reads
                ' the replacement text from the record.
                UpdateChannelSequence(objTier, objItem.Fields("DSDBM_SELCALL_FREE_FORM_STATUS_BURST").UIID, lngLoop1_Renamed, strOrigSeq)
            Next lngLoop1_Renamed
        Next lngSequence
        objProvider = Nothing

        RefreshMainViews(objTier, lngSigSys)
        RefreshTable(objTier)

        Return True

    End Function

    ''' <summary>
    ''' Empties the four sub views. The main views and item 49 are not touched.
    ''' </summary>
    Public Function DeleteNetworkPresets(ByRef objTier As Itier,
                                         ByVal lngSigSysId As Integer) As Boolean
        Dim objProvider As Iprovider
        Dim lngItemNr As Integer

        objProvider = objTier.CurrentProvider

        For lngItemNr = 1076 To 1082 Step 2
            objProvider.Items(lngItemNr).EmptyItem(True)
        Next lngItemNr

    End Function

    ''' <summary>
    ''' Detaches the network's sequences from the channels without asking. With blnDeleteSequences,
    ''' it also deletes them from item 49 and the views. Returns True on every path.
    ''' </summary>
    Public Function DeletePresetsForNetwork(objTier As Itier,
                                            lngNetworkRec As Integer,
                                            blnDeleteSequences As Boolean,
                                            oldSignallingId As Integer) _
        As Boolean
        ' Network needs to be deleted. Note that the signalling system pointer *must* have been updated before calling this function.

        Dim lngRowChanItemNr As Integer
        Dim lngRowFreeItemNr As Integer
        Dim alngRow() As Integer
        Dim lngLoopRow As Integer
        Dim lngCurrentRow As Integer
        Dim lngUnused As Integer
        Dim objProvider As Iprovider
        'If network has no Signalling System ID, then no preset call-related synchronising needs to occur, so just return true.
        If oldSignallingId = 0 Then Return True

        objProvider = objTier.CurrentProvider

        '  get the preset calls for it.
        ' Loop through each call and see if it is one or the other of the "standard" calls.
        If objProvider.Items(49).FindMatchesLong("FreeFormSigSysId", oldSignallingId, alngRow) = True Then
            ' This Network has standard calls set on the channels.

            ' Loop through each call, and remove them from the Channels.
            For lngLoopRow = UBound(alngRow) To LBound(alngRow) Step -1
                lngCurrentRow = -1
                lngUnused = -1

                ' First, select the channel to delete calls from.
                Select Case objProvider.Items(49).Fields("FreeFormSeqID").ValueLong(alngRow(lngLoopRow))
                    Case 101 To 105
                        lngRowChanItemNr = 1077
                        lngRowFreeItemNr = 1078
                    Case 111 To 120
                        lngRowChanItemNr = 1079
                        lngRowFreeItemNr = 1080 ' Auto-ack
                    Case 106 To 110
                        lngRowChanItemNr = 1081
                        lngRowFreeItemNr = 1082 ' Emergency
                    Case Else
                        lngRowChanItemNr = 1075
                        lngRowFreeItemNr = 1076
                End Select

                ' Preset calls (Case Else) are not detached from channels.
                If lngRowChanItemNr <> 1075 Then

                    lngCurrentRow = FindSequenceInView(objProvider.Items(CStr(lngRowChanItemNr)), "DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", oldSignallingId, objProvider.Items(49).Fields("FreeFormSequence").ValueString(alngRow(lngLoopRow)))
                    lngUnused = FindSequenceInView(objProvider.Items(CStr(lngRowFreeItemNr)), "DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", oldSignallingId, objProvider.Items(49).Fields("FreeFormSequence").ValueString(alngRow(lngLoopRow)))
                    If lngCurrentRow <> -1 Then
                        ' DeleteSequence runs suppressed, so the user is not asked, and the
                        ' override makes it clear every matching channel reference.
                        DeleteSequence(objTier, lngRowChanItemNr, lngCurrentRow, True, oldSignallingId)
                    End If
                    If lngUnused <> -1 Then
                        DeleteSequence(objTier, lngRowFreeItemNr, lngUnused, True, oldSignallingId)
                    End If
                End If
                ' Now that the free sequences have been detached, delete the label if
                ' sequences are being deleted.

                If blnDeleteSequences = True Then
                    ' The matches are visited from last to first, so deleting this row of item 49
                    ' does not move any row still to be visited.
                    objProvider.Items(49).DeleteRecord(alngRow(lngLoopRow))
                    If lngCurrentRow <> -1 Then objProvider.Items(CStr(lngRowChanItemNr)).DeleteRecord(lngCurrentRow)
                    If lngUnused <> -1 Then objProvider.Items(CStr(lngRowFreeItemNr)).DeleteRecord(lngUnused)

                End If

            Next lngLoopRow
        End If
        objProvider = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Returns False, after showing a message, when a rule fails. The only prompt that can change
    ''' data is the offer to move a lone repeat burst into burst 1.
    ''' </summary>
    Private Function ValidateCurrentSequence(ByRef objTier As Itier, ByRef objItem As IdbItem, ByVal lngRecord As Integer) As Boolean
        '****************************************************************************
        '* This function validates that one of the 4 burst fields have a valid value
        '* and constructs the sequence from one or more of the bursts
        '****************************************************************************
        Dim strError As String = String.Empty
        Dim strReport As String = String.Empty
        Dim strSequence As String = String.Empty
        Dim lngLoop1_Renamed As Integer
        Dim strMsg As String = String.Empty
        Dim strText As String
        Dim strTemp As String
        Dim strDisplayHeader As String

        strError = String.Empty
        strReport = String.Empty
        strSequence = String.Empty
        strTemp = String.Empty
        strDisplayHeader = String.Empty
        strMsg = String.Empty
        strText = String.Empty

        If objItem Is Nothing Then Return False
        strDisplayHeader = objItem.Description

        Dim blnOK As Boolean = True

        With objTier.CurrentProvider
            strSequence = objItem.Fields("DSDBM_SELCALL_FREE_SEQUENCE").ValueString(lngRecord)

            strReport = objItem.Fields("DSDBM_SELCALL_FREE_FORM_RPT_BURST").ValueString(lngRecord)
            strText = objItem.Fields("DSDBM_SELCALL_FREE_FORM_BURST1").ValueString(lngRecord)
            strMsg = objItem.Fields("DSDBM_SELCALL_FREE_FORM_BURST2").ValueString(lngRecord)
            strTemp = objItem.Fields("DSDBM_SELCALL_FREE_FORM_BURST3").ValueString(lngRecord)

            ' A repeat burst alone is not a receiver identity; the user may have it moved to burst
            ' 1.
            If strReport <> Nothing And strText = Nothing And strMsg = Nothing And strTemp = Nothing Then
                strError = Properties.Resources.Tk0_Record_Tk1__Tk2_AtLeastOneReceiverIdentityBurstMustBeSetDoYouWantToUseThisRepeaterBurstAsAReceiv
                If objTier.Messenger.MsgBox(strError, vbYesNo Or vbInformation, {strDisplayHeader, lngRecord.ToString(), vbCrLf}) = vbYes Then
                    objItem.Fields("DSDBM_SELCALL_FREE_FORM_BURST1").ValueString(lngRecord) = strReport
                    objItem.Fields("DSDBM_SELCALL_FREE_FORM_RPT_BURST").ValueString(lngRecord) = Nothing
                    ' Gap 1 followed the repeat burst. Left in place, it would come before burst 1
                    ' and make the sequence start with a gap. It moves to gap 2 when gap 2 is
                    ' empty, and is dropped otherwise.
                    lngLoop1_Renamed = objItem.Fields("DSDBM_SELCALL_FREE_FORM_GAP1").ValueLong(lngRecord)
                    If lngLoop1_Renamed Then
                        objItem.Fields("DSDBM_SELCALL_FREE_FORM_GAP1").ValueLong(lngRecord) = 0
                        If objItem.Fields("DSDBM_SELCALL_FREE_FORM_GAP2").ValueLong(lngRecord) = 0 Then
                            objItem.Fields("DSDBM_SELCALL_FREE_FORM_GAP2").ValueLong(lngRecord) = lngLoop1_Renamed
                        End If
                    End If
                    strText = strReport
                    ' The repeat-burst UIID with the default empty value matches the burst just
                    ' cleared, so the rebuilt sequence uses the moved values.
                    strSequence = GetFreeFormatSequenceFromBursts(objTier, lngRecord, ByVal6(objItem.Fields("DSDBM_SELCALL_FREE_FORM_RPT_BURST").UIID))
                Else
                    blnOK = False
                End If
            End If

            If blnOK And strText = Nothing And strMsg = Nothing And strTemp = Nothing Then
                strError = Properties.Resources.Tk0_Record_Tk1__Tk2_AtLeastOneReceiverIdentityBurstMustBeSet
                objTier.Messenger.MsgBox(strError, vbExclamation, {strDisplayHeader, lngRecord.ToString(), vbCrLf})
                blnOK = False
            End If

            If blnOK And Left(strSequence, 1) = "-" Then
                strError = Properties.Resources.Tk0_Record_Tk1__Tk2_TheSequenceCannotStartWithAGap
                objTier.Messenger.MsgBox(strError, vbExclamation, {strDisplayHeader, lngRecord.ToString(), vbCrLf})
                blnOK = False
            End If

            If blnOK And Right(strSequence, 1) = "-" Then
                strError = Properties.Resources.Tk0_Record_Tk1__Tk2_TheSequenceCannotEndWithAGap
                objTier.Messenger.MsgBox(strError, vbExclamation, {strDisplayHeader, lngRecord.ToString(), vbCrLf})
                blnOK = False
            End If

            If blnOK And Len6(strSequence) > 60 Then
                strError = Properties.Resources.Tk0_Record_Tk1__Tk2_TheSequenceIsTooLongItMustBeNoMoreThan60Characters
                objTier.Messenger.MsgBox(strError, vbExclamation, {strDisplayHeader, lngRecord.ToString(), vbCrLf})
                blnOK = False
            End If

            If blnOK Then
                lngLoop1_Renamed = .Field("CurrentSelcallNumber").ValueLong(1)
                ' With GroupFormat 0, each burst containing G must have all its G's at the end.
                ' "12GG" passes. "1G2G" fails: it has 2 G's but 4 - 2 + 1 = 3 characters from the
                ' first G onward. A failure only shows an information message and does not change
                ' the result.
                If .Field("GroupFormat").ValueLong(lngLoop1_Renamed) = 0 Then
                    If InStr(strSequence, "G") > 0 Then
                        'Syntax check to make sure that the 'free form' sequence
                        'conforms to the correct syntax for Sigtec group call sequence.
                        strMsg = Replace(strSequence, "-", " ")
                        ' strMsg and strText are reused here as the remaining text and the current
                        ' burst.
                        Do While strMsg <> Nothing
                            lngLoop1_Renamed = InStr(strMsg, " ")
                            If lngLoop1_Renamed > 0 Then
                                strText = Left(strMsg, lngLoop1_Renamed - 1)
                                strMsg = Trim(Mid(strMsg, lngLoop1_Renamed))
                            Else
                                strText = strMsg
                                strMsg = String.Empty
                            End If

                            'Check to see that the 'G' characters is located on the end of the burst
                            If (CharCount(strText, "G") > 0) Then
                                If CharCount(strText, "G") <> Len6(strText) - InStr(strText, "G") + 1 Then
                                    strError = Properties.Resources.Tk0_Record_Tk1__Tk2_ThisBurst_Tk3_HasAnInvalidGToneSequenceAndShouldFollowTheSigtecGroupFormatByPlac
                                    objTier.Messenger.MsgBox(strError, vbInformation, {strDisplayHeader, lngRecord.ToString(), vbCrLf, strSequence})
                                    Exit Do
                                End If
                            End If
                        Loop
                    End If
                End If
            End If

            If blnOK Then
                blnOK = FreeFormSequenceBurstLengthsValid(objTier, strSequence, lngRecord)
            End If

        End With

        Return blnOK
    End Function

    ''' <summary>
    ''' Copies one item 49 record into a view record. The converted burst and status texts are also
    ''' written back into item 49's *_UI fields, so both hold the same display text.
    ''' </summary>
    Private Sub CopySequenceToView(ByRef objTier As Itier,
                                   ByRef objRhs As IdbItem,
                                   ByRef lngRhs As Integer,
                                   ByRef objLhs As IdbItem,
                                   ByRef lngLhs As Integer,
                                   strTxFormat As String)

        Dim enumCorrected As Integer
        Dim lngEnum As Integer
        Dim lngItemNr As Integer
        Dim strIDfield As String = String.Empty
        Dim strStatus As String = String.Empty

        lngItemNr = objLhs.ItemID
        enumCorrected = GetEnumStartVal(lngItemNr)

        Select Case lngItemNr
            Case 1075
                strIDfield = "DSDBM_SELCALL_NETWORK_PRESET_CALL_ID"
            Case 1077
                strIDfield = "DSDBM_SELCALL_ANI_ID"
            Case 1079
                strIDfield = "DSDBM_SELCALL_AUTOACK_ID"
            Case 1081
                strIDfield = "DSDBM_SELCALL_EMERGENCY_ID"
        End Select

        With gobjLocalTier.SelcallUtils

            objLhs.Fields("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID").ValueLong(lngLhs) = objRhs.Fields("FreeFormSigSysID").ValueLong(lngRhs)

            objLhs.Fields("DSDBM_SELCALL_FREE_FORM_RPT_BURST").ValueString(lngLhs) =
                .NumarrayToString(ByVal6(objRhs.Fields("FreeFormBurstB").ValueNumList(lngRhs)))

            objRhs.Fields("FreeFormBurstB_UI").ValueString(lngRhs) =
                objLhs.Fields("DSDBM_SELCALL_FREE_FORM_RPT_BURST").ValueString(lngLhs)

            objLhs.Fields("DSDBM_SELCALL_FREE_FORM_GAP1").ValueLong(lngLhs) = objRhs.Fields("FreeFormGap1").ValueLong(lngRhs)

            objLhs.Fields("DSDBM_SELCALL_FREE_FORM_BURST1").ValueString(lngLhs) =
                .NumarrayToString(ByVal6(objRhs.Fields("FreeFormBurstR1").ValueNumList(lngRhs)))

            objRhs.Fields("FreeFormBurstR1_UI").ValueString(lngRhs) =
                objLhs.Fields("DSDBM_SELCALL_FREE_FORM_BURST1").ValueString(lngLhs)

            objLhs.Fields("DSDBM_SELCALL_FREE_FORM_GAP2").ValueLong(lngLhs) = objRhs.Fields("FreeFormGap2").ValueLong(lngRhs)

            objLhs.Fields("DSDBM_SELCALL_FREE_FORM_BURST2").ValueString(lngLhs) =
                .NumarrayToString(ByVal6(objRhs.Fields("FreeFormBurstR2").ValueNumList(lngRhs)))
            objRhs.Fields("FreeFormBurstR2_UI").ValueString(lngRhs) =
                objLhs.Fields("DSDBM_SELCALL_FREE_FORM_BURST2").ValueString(lngLhs)

            objLhs.Fields("DSDBM_SELCALL_FREE_FORM_GAP3").ValueLong(lngLhs) = objRhs.Fields("FreeFormGap3").ValueLong(lngRhs)

            objLhs.Fields("DSDBM_SELCALL_FREE_FORM_BURST3").ValueString(lngLhs) =
                .NumarrayToString(ByVal6(objRhs.Fields("FreeFormBurstR3").ValueNumList(lngRhs)))
            objRhs.Fields("FreeFormBurstR3_UI").ValueString(lngRhs) =
                objLhs.Fields("DSDBM_SELCALL_FREE_FORM_BURST3").ValueString(lngLhs)

            objLhs.Fields("DSDBM_SELCALL_FREE_FORM_GAP4").ValueLong(lngLhs) = objRhs.Fields("FreeFormGap4").ValueLong(lngRhs)

            strStatus = .NumarrayToString(ByVal6(objRhs.Fields("FreeFormStatus").ValueNumList(lngRhs)))
            ' The status is converted for the network's tx format before it is shown, both in the
            ' view and in FreeFormStatus_UI.
            strStatus = .FixStatusForDisplay(strStatus, strTxFormat)
            objLhs.Fields("DSDBM_SELCALL_FREE_FORM_STATUS_BURST").ValueString(lngLhs) = strStatus

            objRhs.Fields("FreeFormStatus_UI").ValueString(lngRhs) = strStatus

            ' Only views that have the monitor field receive it.
            If objLhs.Fields.Exists("DSDBM_SELCALL_FREE_FORM_ACTIVATE_MONITOR") Then
                objLhs.Fields("DSDBM_SELCALL_FREE_FORM_ACTIVATE_MONITOR").ValueLong(lngLhs) = objRhs.Fields("FreeFormActivateMonitor").ValueLong(lngRhs)
            End If

            objLhs.Fields("DSDBM_SELCALL_FREE_SEQUENCE").ValueString(lngLhs) = objRhs.Fields("FreeFormSequence").ValueString(lngRhs)

            lngEnum = objRhs.Fields("FreeFormSeqID").ValueLong(lngRhs)
            ' The view ID is the 1-based position within the type, so a sequence id of
            ' ANI_FREE_FORM_BEGIN + 2 gives 3.
            objLhs.Fields(strIDfield).ValueLong(lngLhs) = lngEnum - enumCorrected + 1

        End With

    End Sub

    Private Sub CopyPresetCallToView(ByRef objRhs As IdbItem, ByRef lngRhs As Integer,
                                     ByRef objLhs As IdbItem, ByRef lngLhs As Integer,
                                     ByRef objTier As Itier, strTxFormat As String)

        CopySequenceToView(objTier, objRhs, lngRhs, objLhs, lngLhs, strTxFormat)

        objLhs.Fields("DSDBM_SELCALL_FREE_FORM_LABEL").ValueString(lngLhs) =
            objTier.CurrentProvider.Items(73).Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(objRhs.Fields("DSDBM_FREE_FORM_LABEL_REF").ValueLong(lngRhs) + 1)

    End Sub

    ''' <summary>
    ''' Appends every row of a main view to item 49. Bursts go only into the *_UI text fields; gaps,
    ''' the monitor flag, the label, the call id and the sequence text are copied directly.
    ''' </summary>
    Private Sub CopyPresetCallsFromView(ByRef objRhs As IdbItem, ByRef objLhs As IdbItem,
                                        ByRef objTier As Itier,
                                        strIdField As String)
        Dim lngRecItem As Integer
        Dim lngEnum As Integer

        Dim lngSigSys As Integer
        Dim lngSigSysCurrent As Integer = -1
        Dim lngSigSysPrev As Integer

        Dim enumPresetToCall As cpcvnw_callSequenceType_t

        lngSigSysPrev = -1

        For lngSigSys = 1 To objRhs.RecordCount

            lngRecItem = objLhs.AddRecord()

            lngSigSysCurrent = objRhs.Fields("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID").ValueLong(lngSigSys)
            objLhs.Fields("FreeFormSigSysID").ValueLong(lngRecItem) = lngSigSysCurrent

            ' Sequence ids are handed out consecutively from the type's start value, restarting
            ' whenever the signalling system differs from the previous row. Three ANI rows of one
            ' network get ANI_FREE_FORM_BEGIN, +1 and +2. A network's rows must therefore be
            ' adjacent in the view, and their order sets the ids.
            If lngSigSysCurrent <> lngSigSysPrev Then
                ' First call for the type
                ' Get the enum start val
                lngEnum = GetEnumStartVal(objRhs.ItemID)
            End If

            enumPresetToCall = CType(lngEnum, cpcvnw_callSequenceType_t)
            lngEnum = lngEnum + 1

            objLhs.Fields("FreeFormSeqID").ValueLong(lngRecItem) = enumPresetToCall

            objLhs.Fields("FreeFormBurstB_UI").ValueString(lngRecItem) = objRhs.Fields("DSDBM_SELCALL_FREE_FORM_RPT_BURST").ValueString(lngSigSys)

            objLhs.Fields("FreeFormGap1").ValueLong(lngRecItem) = objRhs.Fields("DSDBM_SELCALL_FREE_FORM_GAP1").ValueLong(lngSigSys)

            objLhs.Fields("FreeFormBurstR1_UI").ValueString(lngRecItem) = objRhs.Fields("DSDBM_SELCALL_FREE_FORM_BURST1").ValueString(lngSigSys)

            objLhs.Fields("FreeFormGap2").ValueLong(lngRecItem) = objRhs.Fields("DSDBM_SELCALL_FREE_FORM_GAP2").ValueLong(lngSigSys)

            objLhs.Fields("FreeFormBurstR2_UI").ValueString(lngRecItem) = objRhs.Fields("DSDBM_SELCALL_FREE_FORM_BURST2").ValueString(lngSigSys)

            objLhs.Fields("FreeFormGap3").ValueLong(lngRecItem) = objRhs.Fields("DSDBM_SELCALL_FREE_FORM_GAP3").ValueLong(lngSigSys)

            objLhs.Fields("FreeFormBurstR3_UI").ValueString(lngRecItem) = objRhs.Fields("DSDBM_SELCALL_FREE_FORM_BURST3").ValueString(lngSigSys)

            objLhs.Fields("FreeFormGap4").ValueLong(lngRecItem) = objRhs.Fields("DSDBM_SELCALL_FREE_FORM_GAP4").ValueLong(lngSigSys)

            objLhs.Fields("FreeFormStatus_UI").ValueString(lngRecItem) = objRhs.Fields("DSDBM_SELCALL_FREE_FORM_STATUS_BURST").ValueString(lngSigSys)

            If objRhs.Fields.Exists("DSDBM_SELCALL_FREE_FORM_ACTIVATE_MONITOR") Then
                objLhs.Fields("FreeFormActivateMonitor").ValueLong(lngRecItem) = objRhs.Fields("DSDBM_SELCALL_FREE_FORM_ACTIVATE_MONITOR").ValueLong(lngSigSys)
            Else
                objLhs.Fields("FreeFormActivateMonitor").ValueLong(lngRecItem) = 0
            End If

            If objRhs.Fields.Exists("DSDBM_SELCALL_FREE_FORM_LABEL") Then
                objLhs.Fields("DSDBM_FREE_FORM_LABEL").ValueString(lngRecItem) = objRhs.Fields("DSDBM_SELCALL_FREE_FORM_LABEL").ValueString(lngSigSys)
            End If

            ' This sets the ID number, which is the row number for the
            ' main screen.
            If objRhs.Fields.Exists(strIdField) Then
                objLhs.Fields("DSDBM_SELCALL_NETWORK_CALL_ID").ValueLong(lngRecItem) = objRhs.Fields(strIdField).ValueLong(lngSigSys)
            End If

            objLhs.Fields("FreeFormSequence").ValueString(lngRecItem) = objRhs.Fields("DSDBM_SELCALL_FREE_SEQUENCE").ValueString(lngSigSys)
            lngSigSysPrev = lngSigSysCurrent
        Next lngSigSys

    End Sub

    ''' <summary>
    ''' Returns the first sequence id of the type shown in a main view. Any other item gives 0.
    ''' </summary>
    Private Function GetEnumStartVal(ByVal lngItemId As Integer) As Integer

        Select Case lngItemId

            Case 1075
                'dbITEM_SELCALL_NETWORK_PRESET
                Return cpcvnw_callSequenceType_t.CPCVNW_MIN_PRESET_CALL

            Case 1077
                ' dbITEM_SELCALL_ANI
                Return cpcvnw_callSequenceType_t.CPCVNW_MIN_ANI_SEQUENCE

            Case 1079
                ' dbITEM_SELCALL_AUTOACK
                Return cpcvnw_callSequenceType_t.CPCVNW_MIN_ACK_SEQUENCE
            Case 1081
                ' dbITEM_SELCALL_EMERGENCY
                Return cpcvnw_callSequenceType_t.CPCVNW_MIN_EMERGENCY_SEQUENCE

            Case Else
                ' should not get here
                Return Nothing

        End Select

    End Function

    ''' <summary>
    ''' Empties the main and sub views and refills the main views from item 49. Each record's
    ''' FreeFormSequence is regenerated from its numeric bursts first.
    ''' </summary>
    Private Sub GenerateMainViews(ByRef objTier As Itier, ByRef objItem49 As IdbItem)

        Dim eSeqId As cpcvnw_callSequenceType_t
        Dim blnIsPreset As Boolean
        Dim lngItemNum As Integer
        Dim lngChannelRow As Integer
        Dim lngChannelRecNum As Integer
        Dim lngChannelIdnumber As Integer
        Dim lngSigSysId As Integer
        Dim lngRec As Integer

        Dim strTxFormat As String = String.Empty

        Dim objProvider As Iprovider
        Dim objItem As IdbItem


        objProvider = objTier.CurrentProvider

        For lngItemNum = 1075 To 1082
            objProvider.Items(lngItemNum).EmptyItem(True)
        Next lngItemNum

        lngChannelRecNum = -1

        For lngRec = 1 To objItem49.RecordCount

            lngChannelIdnumber = objItem49.Fields("FreeFormSigSysID").ValueLong(lngRec)

            ' The tx format is looked up only when FreeFormSigSysID differs from the previous
            ' record's, by matching SelcallID in item 29. If no record matches, the previous
            ' format stays in use.
            If lngChannelIdnumber <> lngChannelRecNum Then

                lngChannelRecNum = lngChannelIdnumber

                With objProvider.Items(29) ' Items(29) = Selcall
                    For lngChannelRow = 1 To .RecordCount
                        If .Fields("SelcallID").ValueLong(lngChannelRow) = lngChannelIdnumber Then
                            strTxFormat = .Fields("DerivedTxFormat").ValueString(lngChannelRow)
                            Exit For
                        End If
                    Next lngChannelRow
                End With
            End If

            eSeqId = CType(objItem49.Fields("FreeFormSeqID").ValueLong(lngRec), cpcvnw_callSequenceType_t)

            'build sequence based on straight burst
            objItem49.Fields("FreeFormSequence").ValueString(lngRec) = GetFreeFormatSequence49(objTier, objItem49, lngRec, strTxFormat)

            lngItemNum = ItemNumberForSequenceId(eSeqId, blnIsPreset)

            ' Records whose sequence id lies in none of the four ranges get no view row.
            If lngItemNum <> -1 Then

                objItem = objProvider.Items(CStr(lngItemNum))

                If blnIsPreset Then

                    lngSigSysId = objItem.AddRecord()
                    CopyPresetCallToView(objItem49, lngRec, objItem, lngSigSysId, objTier, strTxFormat)

                Else

                    lngSigSysId = objItem.AddRecord()
                    CopySequenceToView(objTier, objItem49, lngRec, objItem, lngSigSysId, strTxFormat)

                End If
            End If

        Next lngRec
        objProvider = Nothing

    End Sub

    ''' <summary>
    ''' Copies each main view's rows for one signalling system into its sub view.
    ''' </summary>
    Private Sub GenerateSubViews(ByRef objTier As Itier, ByVal lngCurrentSigSys As Integer)

        Dim lngRecNum As Integer
        Dim objProvider As Iprovider

        objProvider = objTier.CurrentProvider
        For lngRecNum = 0 To 3
            objProvider.Items(1075 + 2 * lngRecNum).CopyToItemByFilterLong(objProvider.Items(1076 + 2 * lngRecNum), "DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", lngCurrentSigSys)
        Next lngRecNum
        objProvider = Nothing

    End Sub

    ''' <summary>
    ''' Writes the four sub views back into their main views for one signalling system. That
    ''' system's rows in the main view are replaced by the sub view's rows, so rows deleted in the
    ''' sub view disappear.
    ''' </summary>
    Private Sub RefreshMainViews(ByRef objTier As Itier, ByVal lngCurrentSigSys As Integer)

        Dim lngRec As Integer
        Dim objChanItem As IdbItem
        Dim objDlgItem As IdbItem
        Dim objProvider As Iprovider
        Dim strIDFields() As String = {"DSDBM_SELCALL_NETWORK_PRESET_CALL_ID",
                                       "DSDBM_SELCALL_ANI_ID",
                                       "DSDBM_SELCALL_AUTOACK_ID",
                                       "DSDBM_SELCALL_EMERGENCY_ID"}
        Dim objFields(0) As IdbField

        objProvider = objTier.CurrentProvider
        For lngRec = 0 To 3
            objChanItem = objProvider.Items(1075 + 2 * lngRec)
            objDlgItem = objProvider.Items(1076 + 2 * lngRec)
            objFields(0) = objDlgItem.Fields(strIDFields(lngRec))
            ' Sorting by the ID field before copying fixes the order of rows in the main view.
            ' CopyPresetCallsFromView later derives sequence ids from that order.
            objDlgItem.SortValuesByField(objFields, -1)
            objTier.Messenger.RefreshGridByUIID(strIDFields(lngRec))
            ' This system's rows are removed before copying. Otherwise each refresh would append a
            ' second copy of them.
            objChanItem.EmptyItemByFilterLong("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", lngCurrentSigSys, True)
            objDlgItem.CopyToItem(objChanItem)
        Next lngRec
        objProvider = Nothing

    End Sub

    ''' <summary>
    ''' Reloads the four sub views with one signalling system's rows from the main views.
    ''' </summary>
    Private Sub RefreshSubViews(ByRef objTier As Itier, ByVal lngSigSysId As Integer)

        Dim lngRec As Integer
        Dim lngRow As Integer
        Dim objDlgItem As IdbItem
        Dim objProvider As Iprovider
        Dim strIDFields() As String = {"DSDBM_SELCALL_NETWORK_PRESET_CALL_ID",
                                       "DSDBM_SELCALL_ANI_ID",
                                       "DSDBM_SELCALL_AUTOACK_ID",
                                       "DSDBM_SELCALL_EMERGENCY_ID"}
        Dim objFieldIDField As IdbField

        objProvider = objTier.CurrentProvider
        For lngRec = 0 To 3
            objDlgItem = objProvider.Items(1076 + 2 * lngRec)
            objDlgItem.EmptyItem(True)
            objProvider.Items(1075 + 2 * lngRec).CopyToItemByFilterLong(objDlgItem, "DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", lngSigSysId)
            objFieldIDField = objDlgItem.Fields(strIDFields(lngRec))
            ' Renumbers the ID field 1..n in row order so ids stay contiguous after deletions,
            ' e.g. 1, 3, 4 become 1, 2, 3.
            For lngRow = 1 To objFieldIDField.RecordCount
                objFieldIDField.ValueLong(lngRow) = lngRow
            Next lngRow
            objFieldIDField = Nothing
        Next lngRec
        objProvider = Nothing

    End Sub

    ''' <summary>
    ''' Rebuilds item 49 from the four main views and sorts it by signalling system, then by
    ''' sequence id. This renumbers the rows, and channel call pointers are used as row numbers in
    ''' item 49 (see GetChannelSequence).
    ''' </summary>
    Private Sub RefreshTable(ByRef objTier As Itier)

        Dim objProvider As Iprovider
        Dim objDescrItem As IdbItem
        Dim lngRow As Integer
        Dim lngItemNr As Integer
        Dim objFields(1) As IdbField
        Dim strIDFields() As String = Nothing

        objProvider = objTier.CurrentProvider
        objDescrItem = objProvider.Items(49)
        objProvider.ClearItemValues(objDescrItem.ItemID, True)
        lngRow = objDescrItem.AddRecord()
        objDescrItem.Fields("FreeFormSeqID").ValueLong(lngRow) = 0

        strIDFields = {"DSDBM_SELCALL_NETWORK_PRESET_CALL_ID",
                    "DSDBM_SELCALL_ANI_ID",
                    "DSDBM_SELCALL_AUTOACK_ID",
                    "DSDBM_SELCALL_EMERGENCY_ID"}

        For lngItemNr = 0 To 3
            Me.CopyPresetCallsFromView(objProvider.Items(1075 + 2 * lngItemNr), objDescrItem, objTier, strIDFields(lngItemNr))
        Next lngItemNr

        objFields(0) = objTier.CurrentProvider.Field(CStr(49) & ".FreeFormSigSysID")
        objFields(1) = objTier.CurrentProvider.Field(CStr(49) & ".FreeFormSeqID")
        objDescrItem.SortValuesByField(objFields, -1)
        objProvider = Nothing

    End Sub

    ''' <summary>
    ''' Writes strSequence into strFieldName of the listed rows. Without an override, only rows
    ''' whose signalling system equals the current network's are changed. With an override, either
    ''' all rows change or none: they change when the override is the current network or strSequence
    ''' is empty.
    ''' </summary>
    Private Sub UpdateMatchingSequences(ByRef objTier As Itier,
                                        ByRef objItem As IdbItem,
                                        ByRef lngMatch() As Integer,
                                        ByVal strFieldName As String,
                                        ByVal strSequence As String,
                                        Optional ByVal lngOverrideChanSigSys As Integer = -1,
                                        Optional ByVal lngItemNr As Integer = 5)

        Dim lngLoop1_Renamed As Integer
        Dim lngCurrentSigSysId As Integer
        Dim blnUpdate As Boolean
        Dim objProvider As Iprovider

        '************************************************************************************************
        ' This function updates a free form sequence field
        '************************************************************************************************
        objProvider = objTier.CurrentProvider
        lngCurrentSigSysId = objProvider.Field("CurrentSelcallNumber").ValueLong(1)
        lngCurrentSigSysId = objProvider.Items(29).Fields("SignalSystemId").ValueLong(lngCurrentSigSysId)

        For lngLoop1_Renamed = LBound(lngMatch) To UBound(lngMatch)
            If (lngOverrideChanSigSys <> -1) Then
                blnUpdate = ((lngCurrentSigSysId = lngOverrideChanSigSys) Or strSequence = "")
            Else
                blnUpdate = (lngCurrentSigSysId = gobjLocalTier.ChannelUtils.GetChannelSigSysId(objTier, lngMatch(lngLoop1_Renamed), lngItemNr, 0))
            End If

            If blnUpdate Then
                objItem.Fields(strFieldName).ValueString(lngMatch(lngLoop1_Renamed)) = strSequence
            End If

        Next lngLoop1_Renamed
        objProvider = Nothing

    End Sub

    Private Function FindSequenceInView(ByRef objItem As IdbItem, ByVal strSigSysField As String, ByVal lngSigSysId As Integer, ByVal strSequence As String) As Integer

        Dim lngRec As Integer

        '*****************************************************************************
        ' This function is a means of finding a row in the display grids that are
        ' bound to an item than is not directly bound to a field, need a more
        ' generic way of doing this.
        '*****************************************************************************
        FindSequenceInView = -1

        For lngRec = 1 To objItem.RecordCount
            If objItem.Fields(strSigSysField).ValueLong(lngRec) = lngSigSysId And objItem.Fields("DSDBM_SELCALL_FREE_SEQUENCE").ValueString(lngRec) = strSequence Then
                FindSequenceInView = lngRec
                Exit For
            End If
        Next lngRec

    End Function

    Private Function ItemNumberForSequenceId(ByVal eSequenceId As cpcvnw_callSequenceType_t,
                                        Optional ByRef blnIsPreset As Boolean = False) As Integer

        '****************************************************************************************
        ' This function takes the sequence Id and deduces in a round about
        ' way the item number associated with the view for use in the
        ' Selcall setup and outbound free form format screens.
        '****************************************************************************************

        Select Case eSequenceId

            Case cpcvnw_callSequenceType_t.CPCVNW_MIN_ANI_SEQUENCE To cpcvnw_callSequenceType_t.CPCVNW_MAX_ANI_SEQUENCE
                ItemNumberForSequenceId = 1077
                blnIsPreset = False

            Case cpcvnw_callSequenceType_t.CPCVNW_MIN_ACK_SEQUENCE To cpcvnw_callSequenceType_t.CPCVNW_MAX_ACK_SEQUENCE
                ItemNumberForSequenceId = 1079
                blnIsPreset = False

            Case cpcvnw_callSequenceType_t.CPCVNW_MIN_EMERGENCY_SEQUENCE To cpcvnw_callSequenceType_t.CPCVNW_MAX_EMERGENCY_SEQUENCE
                ItemNumberForSequenceId = 1081
                blnIsPreset = False

            Case cpcvnw_callSequenceType_t.CPCVNW_MIN_PRESET_CALL To cpcvnw_callSequenceType_t.CPCVNW_MAX_PRESET_CALL
                ItemNumberForSequenceId = 1075
                blnIsPreset = True

            Case Else
                'item number is not supported for this function
                ItemNumberForSequenceId = -1
                blnIsPreset = False

        End Select

    End Function

    ''' <summary>
    ''' Builds the sequence text from item 49's numeric bursts in the same layout as
    ''' GetFreeFormatSequenceFromBursts, with the status converted for strTxFormat. Row 1, and rows
    ''' beyond RecordCount, give an empty string.
    ''' </summary>
    Private Function GetFreeFormatSequence49(ByRef objTier As Itier, ByRef objItem49 As IdbItem, ByVal lngRow As Integer, strTxFormat As String) As String

        Dim lngLoop1_Renamed As Integer
        Dim strBurst As String
        Dim strParams() As String = Nothing
        Dim strsequence As String = String.Empty
        Dim strsequencefull As String = String.Empty

        strBurst = String.Empty

        If objItem49.RecordCount >= lngRow AndAlso lngRow > 1 Then

            strParams = {"FreeFormBurstB", "FreeFormGap1", "FreeFormBurstR1", "FreeFormGap2", "FreeFormBurstR2", "FreeFormGap3", "FreeFormBurstR3", "FreeFormGap4", "FreeFormStatus"}

            Dim objSelcall As clsSelcallUtils = gobjLocalTier.SelcallUtils

            For lngLoop1_Renamed = LBound(strParams) To UBound(strParams)
                If InStr(1, strParams(lngLoop1_Renamed), "Gap") = 0 Then
                    'burst param is selcall not gap
                    strBurst = objSelcall.NumarrayToString(ByVal6(objItem49.Fields(strParams(lngLoop1_Renamed)).ValueNumList(lngRow)))
                    If InStr(1, strParams(lngLoop1_Renamed), "Status") Then
                        strBurst = gobjLocalTier.SelcallUtils.FixStatusForDisplay(strBurst, strTxFormat)
                    End If
                    strsequence = strsequence & strBurst
                Else

                    strsequence = strsequence & String6(objItem49.Fields(strParams(lngLoop1_Renamed)).ValueLong(lngRow), "-")
                End If
            Next lngLoop1_Renamed
            objSelcall = Nothing
            Return strsequence
        End If

        Return strsequencefull
    End Function


    ''' <summary>
    ''' Non-numeric values such as V or Q are always accepted. A number is rejected, with a message,
    ''' when item 1115 uses it as a control status.
    ''' </summary>
    Private Function ValidateStatusBurst(ByRef objTier As Itier, ByVal vntValue As Object) As Boolean
        Dim blnValueOK As Boolean
        Dim strMsg As String = String.Empty
        Dim objProvider As Iprovider

        If Not IsNumeric(vntValue) Then
            ValidateStatusBurst = True
            Exit Function
        End If

        objProvider = objTier.CurrentProvider

        If objProvider.Items(1115).CountMatchesLong("ValueTracker", vntValue) Then
            strMsg = Properties.Resources.TheStatusValue_Tk0_IsDisallowedAsItIsInUseAsAControlStatusOnThisSignallingSystem
            objTier.Messenger.MsgBox(strMsg, vbOKOnly Or vbExclamation, vntValue.ToString)
            blnValueOK = False
        Else
            blnValueOK = True
        End If
        objProvider = Nothing

        ValidateStatusBurst = blnValueOK

    End Function

    ''' <summary>
    ''' Converts the typed status in FreeFormStatus_UI into the stored numeric list for record
    ''' lngRec. It uses the tx format of the item 29 record whose SignalSystemId matches. Always
    ''' returns True.
    ''' </summary>
    Public Function MapStatusBurstFromUI(ByRef objTier As Itier, ByVal lngRec As Integer) As Boolean

        Dim strBurst As String = String.Empty
        Dim lngSigSysId As Integer
        Dim strTxFormat As String = String.Empty
        Dim objFreeFormItem As IdbItem
        Dim objSelcallItem As IdbItem
        Dim lngItem As Integer
        Dim lngLoop As Integer

        ' Map a free form sequence into burst field
        ' Step 1. Get the tx format into txtformat variable
        ' step 2. Method depends on the format

        Dim varBurst As ComVectorLib1.VLong

        With objTier.CurrentProvider

            objFreeFormItem = .Items(49)
            objSelcallItem = .Items(29)
        End With

        strBurst = objFreeFormItem.Fields("FreeFormStatus_UI").ValueString(lngRec)
        ' find signalling system burst by searching for the signalling system id
        lngSigSysId = objFreeFormItem.Fields("FreeFormSigSysID").ValueLong(lngRec)

        ' find the right selcall record
        For lngLoop = 1 To objSelcallItem.RecordCount
            If objSelcallItem.Fields("SignalSystemId").ValueLong(lngLoop) = lngSigSysId Then
                lngItem = lngLoop
                Exit For
            End If
        Next lngLoop

        ' find signalling id....for tx format
        strTxFormat = objSelcallItem.Fields("DerivedTxFormat").ValueString(lngItem)

        ' One S: the decimal text becomes hex, so "12" becomes "C". Two S: a lone V or Q is
        ' doubled, and digits stay as typed. No S: the status is dropped.
        Select Case CharCount(strTxFormat, "S")

            Case 0
                ' There are no status burst
                strBurst = Nothing

            Case 1
                If Not strBurst = Nothing And Not StrComp(strBurst, "V") = 0 And Not StrComp(strBurst, "Q") = 0 Then
                    strBurst = Convert.ToInt32(strBurst).ToString("X")
                End If
            Case 2
                If StrComp(strBurst, "V") = 0 Then
                    strBurst = "VV"
                End If
                If StrComp(strBurst, "Q") = 0 Then
                    strBurst = "QQ"
                End If
        End Select

        varBurst = gobjLocalTier.SelcallUtils.StringToNumarray(strBurst, strTxFormat)

        objFreeFormItem.Fields("FreeFormStatus").ValueNumList(lngRec) = varBurst

        MapStatusBurstFromUI = True

    End Function

    ''' <summary>
    ''' Reverse of MapStatusBurstFromUI for display. "VV" and "QQ" shrink to V and Q. With one S in
    ''' the tx format, the stored hex is shown through ConvertHexToNumeric. Returns False only when
    ''' item 29 is empty.
    ''' </summary>
    Public Function MapStatusBurstToUI(ByRef objTier As Itier, ByVal lngRec As Integer) As Boolean

        Dim strBurst As String
        Dim lngSigSys As Integer
        Dim strTxFormat As String
        Dim objFreeFormItem As IdbItem
        Dim objSelcallItem As IdbItem
        Dim lngItem As Integer
        Dim lngLoop As Integer
        Dim varBurst As ComVectorLib1.VLong

        strBurst = String.Empty
        strTxFormat = String.Empty

        With objTier.CurrentProvider

            objSelcallItem = .Items(29)
            objFreeFormItem = .Items(49)
        End With

        If objSelcallItem.RecordCount = 0 Then
            Return False
        End If

        varBurst = objFreeFormItem.Fields("FreeFormStatus").ValueNumList(lngRec)

        ' find signalling system burst
        lngSigSys = objFreeFormItem.Fields("FreeFormSigSysID").ValueLong(lngRec)

        ' find the right selcall record
        For lngLoop = 1 To objSelcallItem.RecordCount
            If objSelcallItem.Fields("SignalSystemId").ValueLong(lngLoop) = lngSigSys Then
                lngItem = lngLoop
                Exit For
            End If
        Next lngLoop

        ' find signalling id....for tx format
        strTxFormat = objSelcallItem.Fields("DerivedTxFormat").ValueString(lngItem)

        strBurst = gobjLocalTier.SelcallUtils.NumarrayToString(varBurst)
        If StrComp(strBurst, "VV") = 0 Then
            strBurst = "V"
        ElseIf StrComp(strBurst, "QQ") = 0 Then
            strBurst = "Q"
        End If
        If Not StrComp(strBurst, "V") = 0 And Not StrComp(strBurst, "Q") = 0 Then
            Select Case CharCount(strTxFormat, "S")
                Case 2, 0 ' nothing to do
                Case 1
                    If Not strBurst = Nothing Then
                        strBurst = ConvertHexToNumeric(strBurst)
                    End If
            End Select
        End If

        objFreeFormItem.Fields("FreeFormStatus_UI").ValueString(lngRec) = strBurst

        MapStatusBurstToUI = True

    End Function

    ''' <summary>
    ''' Limits a sequence to 12 consecutive tone characters and 8 consecutive gaps. On failure it
    ''' shows a message naming the sequence and record, and returns False. Every character other
    ''' than "-" counts as a tone, including G, V and Q.
    ''' </summary>
    Private Function FreeFormSequenceBurstLengthsValid(ByRef objTier As Itier, ByVal strSequence As String, ByVal lngRec As Integer) As Boolean
        Dim lngChar As Integer
        Dim lngSelecall As Integer
        Dim lngGap As Integer
        Dim strMsg As String
        Dim blnValid As Boolean

        lngSelecall = 0
        lngGap = 0
        strMsg = String.Empty
        blnValid = True


        For lngChar = 1 To Len6(strSequence)

            ' 45 is the character code of "-".
            If Asc(Mid(strSequence, lngChar, 1)) = 45 Then
                lngSelecall = 0
                lngGap = lngGap + 1
            Else
                lngGap = 0
                lngSelecall = lngSelecall + 1
            End If

            ' Thirteen tones in a row fail at the 13th character; twelve pass.
            If lngSelecall > 12 Then
                strMsg = Properties.Resources.TheFreeFormatSequence_Tk0_AtPosition_Tk1_ContainsMoreThanTwelveConsecutiveTonesWithoutAGapPleaseAddA
                blnValid = False
                Exit For
            End If

            If lngGap > 8 Then
                strMsg = Properties.Resources.TheFreeFormatSequence_Tk0_AtPosition_Tk1_ContainsMoreThanEightConsecutiveGapsWithoutATonePleaseAddAS
                blnValid = False
                Exit For
            End If
        Next lngChar
        If blnValid = False Then
            objTier.Messenger.MsgBox(strMsg, vbOKOnly Or vbExclamation, {strSequence, CStr(lngRec)})
        End If
        Return blnValid
    End Function
End Class
