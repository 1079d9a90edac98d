Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Strings
Imports T9000.modValControlStatus
Imports T9000.modvalFixedformatBursts
Imports T9000.modvalFreeFormat
Imports Types
Imports DorteTia.VB6Library.VB6Methods
Imports System.Text

Module modvalSelcall

    ''' <summary>
    ''' Describes one fixed-format burst type: its format character, how many of that character the
    ''' Tx format holds, and the label used in messages.
    ''' </summary>
    Friend Structure BurstDescriptor
        Dim BurstLength As Integer
        Dim BurstCharacter As String
        Dim BurstLabel As String
    End Structure

    ''' <summary>
    ''' Refuses to delete a system that a network still references, checking before anything else so
    ''' a refused delete changes nothing.
    ''' </summary>
    Function DeleteSelcall(ByVal tier As Itier, ByVal recordNumber As Integer) As Boolean
        Dim pPro As Iprovider = tier.CurrentProvider
        Dim itmNetLink As IdbItem
        With pPro
            Dim itmSelcalSig As IdbItem = .Items(29)
            itmNetLink = .Items(21)
            Dim fldCurrentSelcallNumber As IdbField = .Field("CurrentSelcallNumber")
            ' The system ID is read before any record is removed, because items 30 and 49 are
            ' cleared by ID while items 31 and 48 and the control statuses are cleared by record
            ' number.
            Dim lngSigSys = itmSelcalSig.Fields("SignalSystemId").ValueLong(recordNumber)

            ' Don't allow removal of a selcall system if it is one of those being used on a network.
            For i = 1 To itmNetLink.RecordCount
                ' NetworkSignallingID is compared only for networks with SignallingType 1;
                ' networks of any other type are not matched.
                If itmNetLink.Fields("SignallingType").ValueLong(i) = 1 Then
                    If lngSigSys = itmNetLink.Fields("NetworkSignallingID").ValueLong(i) Then
                        Dim strMessage = TerminalSupportSoftwareResources.Properties.Resources.ThisSelcallSystemIsBeingUsedOnOneOrMoreNetworksAndCanNotBeDeleted
                        tier.Messenger.MsgBox(strMessage, vbExclamation)
                        Return False
                    End If
                End If
            Next


            '' Delete all the strings and numeric values in the fields MasterDBRecordStringItems and  MasterDBRecordNumericItems for this selcall system
            .Items(31).DeleteRecord(recordNumber)

            '' Delete all the strings and numeric values in the fields MasterDbRecordStringItems and MasterDbRecordNumericItems
            '' for this selcall system
            .Items(48).DeleteRecord(recordNumber)

            '' Delete all the strings and numeric values in the fields 30.        
            .Items(30).EmptyItemByFilterLong("FixedFormatSigSystemID", lngSigSys, False)
            OnDeleteSelcallSystem(tier, recordNumber)

            '' Delete all the records from the control status fields
            DeletedSelcallRecord(tier.CurrentProvider, recordNumber, recordNumber)

            '' Delete the freeformat bursts associated with this selcall system's record.
            .Items(49).EmptyItemByFilterLong("FreeFormSigSysID", lngSigSys, True)

            ' When the current selcall number points at the last record, it is stepped back one so
            ' it stays within the shorter list. It never drops below 1.
            If fldCurrentSelcallNumber.ValueLong(1) = itmSelcalSig.RecordCount Then
                If fldCurrentSelcallNumber.ValueLong(1) > 1 Then
                    fldCurrentSelcallNumber.ValueLong(1) = itmSelcalSig.RecordCount - 1
                End If
            End If
        End With

        Return True
    End Function

    Public Function ValidateSelcallForm(ByVal tier As Itier) As Boolean
        Dim strMsg As String = String.Empty
        Dim strSelcallTxFormat As String = String.Empty
        Dim pPro As Types.Iprovider = tier.CurrentProvider
        ' With no selcall records there is nothing to validate, and the sort is skipped as well.
        If pPro.field("RxFormat_t9k").RecordCount = 0 Then
            Return True
        End If


        Dim lngIndex As Integer = pPro.Field("CurrentSelcallNumber").ValueLong(1)
        strSelcallTxFormat = pPro.field("RxFormat_t9k").ValueString(lngIndex)
        Dim errOccurred As Boolean
        ' blnErr is passed by reference here, so a decode-sequence length mismatch blocks the
        ' form. During field edits the same check only informs.
        RxSequencesValid(tier, strSelcallTxFormat, lngIndex, errOccurred)
        If errOccurred Then Return False

        ' The S counts are compared only when both formats contain S, so an S in just one of them
        ' is allowed.
        Dim lngSIsInTx As Integer = modCommonGlobals.CharCount(pPro.field("TxFormat_t9k").ValueString(lngIndex), "S")
        Dim lngSIsInRx As Integer = modCommonGlobals.CharCount(pPro.field("RxFormat_t9k").ValueString(lngIndex), "S")

        ' Make sure there is only one S burst in the TX and RxFormat strings
        If lngSIsInTx <> 0& And lngSIsInRx <> 0& Then

            ' Make sure the length of the S bursts in the Tx and Rx format strings do not teh same then tell user
            If lngSIsInTx <> lngSIsInRx Then
                strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheRxFormatAndTxFormatSBurstAreNotTheSameLengthInSelcall_Tk0_
                tier.Messenger.MsgBox(strMsg, 48, pPro.Field("SignalSystemId_t9k").ValueLong(lngIndex).ToString)
                Return False
            End If
        End If

        pPro = Nothing
        ' Records are sorted only after every check has passed.
        SortSelcall(tier)
        Return True
    End Function

    ''' <summary>
    ''' Sorts the 9000 selcall system with the current selcall system being set to the first record in the screen
    ''' </summary>
    ''' <param name="tier"></param>
    ''' <remarks></remarks>
    Private Sub SortSelcall(ByVal tier As Itier)
        Dim pPro As Iprovider = tier.CurrentProvider
        Dim OldUpdateValue As Boolean
        With pPro
            ' The previous setting is restored in Finally, so a failing sort cannot leave UI
            ' updates switched on.
            OldUpdateValue = .UpdateUIOnFieldChange
            Try
                .UpdateUIOnFieldChange = True

                Dim descriptor(0) As IdbField
                descriptor(0) = pPro.Field("SignalSystemId_t9k")
                .Items.GetItemByUiid("SignalSystemId_t9k").SortValuesByField(descriptor, -1)
                descriptor(0) = pPro.Field("ToneSigSystemID")
                .Items.GetItemByUiid("ToneSigSystemID").SortValuesByField(descriptor, -1)
                ReDim descriptor(1)
                ' Free-format bursts are ordered by system, then sequence. Fixed-format bursts are
                ' ordered by system, burst type, then burst ID.
                descriptor(0) = pPro.Items(49).Fields("FreeFormSigSysID")
                descriptor(1) = pPro.Items(49).Fields("FreeFormSeqID")
                .Items(49).SortValuesByField(descriptor, -1)

                ' Sort the control status tables after the sequence changes
                Call SortControlStatus(tier)

                ReDim descriptor(2)
                descriptor(0) = pPro.Field("30.FixedFormatSigSystemID")
                descriptor(1) = pPro.Field("30.FixedFormatBurstType")
                descriptor(2) = pPro.Field("30.DSDBM_SELCALL_FIXED_FORMAT_BURST_ID")
                .Items(30).SortValuesByField(descriptor, -1)
                tier.Messenger.RefreshGridByUIID("SignalSystemId_t9k")
            Finally
                .UpdateUIOnFieldChange = OldUpdateValue
            End Try
        End With
        pPro = Nothing
    End Sub

    Public Function ValidateRxFormat9000(ByVal objTier As Itier, ByVal UIID As String, ByVal Value As Object, ByVal lngRecordNr As Integer) As Boolean

        ' st. ELS0002
        Dim strMsg As String = String.Empty
        Dim pPro As Iprovider
        Dim fldTmp As IdbField
        Dim strFieldName As String
        Dim strNewValue As String = String.Empty
        Dim strFieldLabel As String = String.Empty
        Dim strFieldValid As String = String.Empty
        Dim strFixedFormatSeq As String = String.Empty
        Dim lngBurstCount(), lngMaxLen(), lngMaxPos() As Integer
        Dim lngRCount As Integer
        Dim lngSCount As Integer
        pPro = objTier.CurrentProvider
        strNewValue = String.Empty
        strFieldLabel = String.Empty
        strFieldValid = String.Empty
        strFieldName = UIID

        ' ELS0014
        fldTmp = pPro.Field(strFieldName)
        strNewValue = Value ' The new field value to validate
        strFieldLabel = objTier.Messenger.GetFieldLabel(strFieldName)
        strFieldValid = fldTmp.Validation

        If ValidateSelcallFormat9000(objTier, strNewValue, strFieldLabel, strFieldValid) = False Then
            Return False
        Else
            FormatCount(strNewValue, strFieldValid, lngBurstCount, lngMaxLen, lngMaxPos)
            ' lngRCount is the number of R bursts. lngSCount is the longest S burst, so it is 0
            ' when the new Rx format has no S.
            lngRCount = lngBurstCount(InStr(1, strFieldValid, "R"))
            lngSCount = lngMaxLen(InStr(1, strFieldValid, "S"))

            ' In the Rx format, the R bursts so there must be at least be one in the Rx format
            If lngRCount < 1 Then
                strMsg = TerminalSupportSoftwareResources.Properties.Resources.YouMustHaveAtLeastOneBurstOfTypeRInTheRxFormat
                objTier.Messenger.MsgBox(strMsg, vbExclamation)
                Return False
            End If

            '' A change to the RxFormat is only allowed under certain circumstances.
            ' Warn user that a change to the rxformat will cause control status values to be deleted if an
            ' S burst is removed.

            ' if Third tone monitor/Rest is checked, then check whether the Tone Sequence has Repeat Tones
            If pPro.field("ThirdToneReset_t9k").ValueLong(lngRecordNr) = 1 Then
                ' Call the third tone validation
                If ThirdToneResetValid(objTier, lngRecordNr, strNewValue) = False Then
                    ' reset the third tone monitor function and warn the user
                    strMsg = TerminalSupportSoftwareResources.Properties.Resources.ThirdToneMonitorResetRequiresAtLeast4RsInTheRxFormatThirdToneMonitorResetWillNowBeUnchecked
                    ' An invalid third-tone reset is not rejected. The option is switched off and
                    ' the format change is still accepted.
                    pPro.field("ThirdToneReset_t9k").ValueLong(lngRecordNr) = 0
                    objTier.Messenger.MsgBox(strMsg, vbInformation)
                End If
            End If

            'NOTE: this is done twice since the focus of the error (source of the error) refers to where the proper format should be
            ' cleanup any errors in 30 as we will be changing the length of the formats
            Call RxSequencesValid(objTier, Value)

            If lngSCount = 0 Then
                ' The prompt appears only when control status values exist. Answering No rejects
                ' the new format before anything is deleted.
                If pPro.field("1115.ValueTracker").RecordCount > 0 Then
                    strMsg = TerminalSupportSoftwareResources.Properties.Resources.RemovingTheSBurstWillCauseAllControlStatusValuesForThisSignallingSystemToBeDeletedDoYouWishToContinu
                    If objTier.Messenger.MsgBox(strMsg, vbYesNo Or vbInformation, vbCrLf) = vbYes Then
                        ' If the S burst in the Tx format or Rx format or both formats are deleted 
                        ' then all the control statuses for all the tone sequencers are deleted for removed S burst that
                        ' was removed from the Tx format or Rx format or both formats.
                        Call DeleteCurrentSystemControlStatuses(objTier)
                    Else
                        Return False
                    End If
                End If
            End If


            ' take out all the S from the RxFormat now before checking the gaps
            strFixedFormatSeq = strNewValue

            '' if we do not have S in the RxFormat then we will get
            '' the S bursts from TxFormat
            If InStr(strFixedFormatSeq, "S") = 0 Then
                ' The Tx format used here is the stored value of the current selcall, not a value
                ' still being edited.
                strFixedFormatSeq = pPro.field("TxFormat_t9k").ValueString(pPro.field("CurrentSelcallNumber").ValueLong(1))
            End If

            If ValidateControlStatusTones(objTier, strFixedFormatSeq, pPro.field("CurrentSelcallNumber").ValueLong(1), False) = False Then
                Return False
            End If

            Return True
        End If
    End Function

    Public Function ValidateTxFormat9000(ByVal objTier As Itier, ByVal UIID As String, ByVal Value As Object, ByVal lngRecordNr As Integer, Optional ByVal blnValidateTxSequence As Boolean = True) As Boolean

        ' THIS PROCEDURE CONSIDERS BOTH THE TXFORMAT AND THE RXFORMAT
        ' NOTE: Reviewed for ELS4
        Dim strMsg As String = String.Empty
        Dim strNewValue As String = String.Empty
        Dim strFieldLabel As String = String.Empty
        Dim strFieldValid As String = String.Empty
        Dim strFixedFormatSeq As String = String.Empty

        Dim lngBurstCount(), lngMaxLen(), lngMaxPos() As Integer
        Dim pPro As Iprovider = objTier.CurrentProvider
        strNewValue = Value ' The new field value to validate
        strFieldLabel = objTier.Messenger.GetFieldLabel("TxFormat_t9k")
        strFieldValid = pPro.field("TxFormat_t9k").Validation
        If ValidateSelcallFormat9000(objTier, strNewValue, strFieldLabel, strFieldValid) = False Then
            Return False
        End If
        FormatCount(strNewValue, strFieldValid, lngBurstCount, lngMaxLen, lngMaxPos)
        Dim lngIndex As Integer = InStr(1, strFieldValid, "R")

        ' In the Tx format, there must be at least one R bursts
        If lngBurstCount(lngIndex) = 0 Then
            strMsg = TerminalSupportSoftwareResources.Properties.Resources.YouMustHaveAtLeastOneBurstOfTypeRInTheTxFormat
            objTier.Messenger.MsgBox(strMsg, vbExclamation)
            Return False
        End If

        If blnValidateTxSequence Then
            ' Passing -1 uses the current selcall record, and blnFinal False turns length
            ' mismatches into information only.
            If TxSequencesValid(objTier, Value, -1, False) = False Then
                Return False
            End If
        End If

        ' Note: The conditions under which a change to the 9000 TX Format will affect the control status settings and in particular
        ' Tone Monitors (aka Sentry Tones) are contained in the GAP validations above. None of the other validations are affected by
        ' (i.e do not depend upon) the contents of the TX Format.

        strFixedFormatSeq = strNewValue

        'if the TX does not contain S then take it from rxFormat
        If InStr(strFixedFormatSeq, "S") = 0 Then
            ' The stored Rx format of the current selcall supplies the S burst when the new Tx
            ' format has none.
            strFixedFormatSeq = pPro.field("RxFormat_t9k").ValueString(pPro.field("CurrentSelcallNumber").ValueLong(1))
        End If

        If ValidateControlStatusTones(objTier, strFixedFormatSeq, pPro.field("CurrentSelcallNumber").ValueLong(1), False) = False Then
            Return False
        End If
        pPro = Nothing
        Return True

    End Function

    Public Function ValidateSelcallFormat9000(ByVal objTier As Itier, ByVal FormatSequence As String, ByVal FormatLabel As String, ByVal FormatChars As String, Optional ByVal intStatusDigits As Short = 2) As Boolean

        ' ELS4
        Dim strMsg As String = String.Empty
        Dim lngIndex As Integer
        Dim lngBurstCount() As Integer
        Dim lngMaxLen() As Integer
        Dim lngMaxPos() As Integer
        Dim strBurst As String = String.Empty
        FormatCount(FormatSequence, FormatChars, lngBurstCount, lngMaxLen, lngMaxPos)
        ' Begin ELS0010
        For lngIndex = 1 To Len6(FormatChars)
            ' Gaps may repeat, but every other burst type may appear as only one run, so "RR-S-RR"
            ' is rejected for R.
            If Mid(FormatChars, lngIndex, 1) <> "-" And lngBurstCount(lngIndex) > 1 Then
                strMsg = TerminalSupportSoftwareResources.Properties.Resources.YouCanOnlyHaveOneBurstOfType_Tk0_InTheTxOrRxFormat
                objTier.Messenger.MsgBox(strMsg, 48, Mid(FormatChars, lngIndex, 1))
                Return False
            End If
        Next

        lngIndex = 0
        ' lngIndex is the position of the previous "-" (0 at the start). Each stretch between gaps
        ' may hold at most 12 characters. With no earlier gap, a "-" at position 13 passes (12
        ' characters before it), and one at 14 fails.
        Do
            If InStr(lngIndex + 1, FormatSequence, "-") > 0 Then
                If lngIndex + 13 < InStr(lngIndex + 1, FormatSequence, "-") Then
                    strMsg = TerminalSupportSoftwareResources.Properties.Resources.ABurstInTheTxOrRxFormatMustBeNoLongerThan12Characters
                    objTier.Messenger.MsgBox(strMsg, vbExclamation)
                    Return False
                End If
            Else
                ' Once no further "-" exists, the tail after the last gap gets the same
                ' 12-character limit, measured against the whole length.
                If lngIndex + 12 < Len6(FormatSequence) Then
                    strMsg = TerminalSupportSoftwareResources.Properties.Resources.ABurstInTheTxOrRxFormatMustBeNoLongerThan12Characters
                    objTier.Messenger.MsgBox(strMsg, vbExclamation)
                    Return False
                End If

            End If

            lngIndex = InStr(lngIndex + 1, FormatSequence, "-")

        Loop While lngIndex <> 0
        ' End ELS0010        

        For lngIndex = 1 To Len6(FormatChars)
            strBurst = Mid(FormatChars, lngIndex, 1)
            ' Limits: S is at most intStatusDigits long (2 unless the caller passes another), a
            ' gap at most 8, and any other burst at most 12.
            If strBurst = "S" And lngMaxLen(lngIndex) > intStatusDigits Then
                strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheMaximumLengthAllowedForABurstOfSInTheTxOrRxFormatIs2Characters
                objTier.Messenger.MsgBox(strMsg, 48, FormatLabel, intStatusDigits.ToString)
                Return False
            ElseIf strBurst = "-" And lngMaxLen(lngIndex) > 8 Then
                strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheMaximumLengthAllowedForAGapInTheTxOrRxFormatIs8Characters
                objTier.Messenger.MsgBox(strMsg, vbExclamation)
                Return False
            ElseIf lngMaxLen(lngIndex) > 12 Then
                strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheMaximumLengthAllowedForABurstOf_Tk0_InTheTxOrRxFormatIs12Characters
                objTier.Messenger.MsgBox(strMsg, 48, strBurst, FormatLabel, "12")
                Return False
            End If
        Next

        ' check for the second B in the TX / RX format
        ' check the TX/RX format to ensure that a B bursts , if it exists, is at the beginning of the string
        lngIndex = InStr(1, FormatChars, "B")
        ' Position rules: a B burst must open the format, an S burst must close it, and the format
        ' may neither start nor end with a gap.
        If lngBurstCount(lngIndex) > 0 Then
            If Left(FormatSequence, 1) <> "B" Then
                strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheRepeaterBBurstMustBeAtTheBeginningOfTheFormat
                objTier.Messenger.MsgBox(strMsg, 48, FormatLabel)
                Return False
            End If
        End If

        lngIndex = InStr(1, FormatChars, "S")
        ' If the S burst is the last character in the TXFormat then S exists, else throw this eror 
        If lngBurstCount(lngIndex) > 0 Then
            If Right(FormatSequence, 1) <> "S" Then
                strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheStatusSBurstMustBeAtTheEndOfTheFormat
                objTier.Messenger.MsgBox(strMsg, 48, FormatLabel)
                Return False
            End If
        End If

        If Right(FormatSequence, 1) = "-" Or Left(FormatSequence, 1) = "-" Then
            strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheFormatMustNotStartOrEndWithAGap
            objTier.Messenger.MsgBox(strMsg, 48, FormatLabel)
            Return False
        End If

        Return True

    End Function

    Public Function ValidateANISequence(ByVal objTier As Itier, ByVal strUIID As String, ByVal vntValue As Object, ByVal lngRecordNr As Integer) As Boolean

        Dim blnOk As Boolean = True
        Dim lngRecord As Integer
        Dim strMsg As String = String.Empty
        Dim pPro As Iprovider = objTier.CurrentProvider
        Dim selcallNumber = pPro.Items(29).Fields("SignalSystemId").ValueLong(lngRecordNr)
        ' On the network screen (network1)
        ' If Emergency cycling is on then Network ANI Sequence cannot be blank
        If vntValue Is Nothing Then
            For lngRecord = 1 To pPro.field("NetworkID").RecordCount
                If pPro.field("SignallingType").ValueLong(lngRecord) = 1 And pPro.field("NetworkSignallingID").ValueLong(lngRecord) = selcallNumber And pPro.field("EmCyclingANI").ValueLong(lngRecord) = 1 Then
                    strMsg = TerminalSupportSoftwareResources.Properties.Resources.IfYouWishToHaveAnEmptyAniSequenceYouMustFirstDisableEmergencyAni
                    objTier.Messenger.MsgBox(strMsg, vbExclamation)
                    blnOk = False
                    Exit For
                End If
            Next
        End If
        pPro = Nothing
        Return blnOk

    End Function

    ''' <summary>
    ''' Returns per-character statistics for a format string. Each array has one slot per character
    ''' of FieldChars, at that character's 1-based position. Slot 0 collects characters not found in
    ''' FieldChars, and also the empty run before the first character. Each change of character
    ''' starts a new burst, so "RR-RR" counts two R bursts with a maximum R length of 2.
    ''' </summary>
    Private Sub FormatCount(ByVal FieldSequence As String, ByVal FieldChars As String, ByRef burstCount() As Integer, ByRef burstLenMax() As Integer, ByRef burstPosMax() As Integer)

        ' returns information on the total number of each burst, the
        ' maximum lenght of each burst and the position of the last
        ' character of each burst in the fieldformat

        ' burstCount      The total number of bursts in the field format
        ' burstLenMax     The maximum length of the burst in the field format
        ' burstPosMax     The position of the last bit in each burst

        ' get rid of the old array values.
        ReDim burstCount(Len6(FieldChars))
        ReDim burstLenMax(Len6(FieldChars))
        ReDim burstPosMax(Len6(FieldChars))

        If Len6(FieldSequence) <= 0 Then
            Exit Sub
        End If

        Dim lastCharacter As String = String.Empty
        Dim currentCharacter As String = String.Empty
        Dim index As Integer
        Dim burstLen As Integer = 0
        Dim lastIndex As Integer = 0
        Dim i As Integer
        For index = 1 To Len6(FieldSequence)
            currentCharacter = Mid(FieldSequence, index, 1)
            i = InStr(1, FieldChars, currentCharacter)
            ' A change of character ends the previous run. burstPosMax then records where the new
            ' run starts, so after the loop it holds the start of the latest burst of each
            ' character.
            If lastCharacter <> currentCharacter Then
                burstPosMax(i) = index
                'AP256+.increase maxlength if necesary
                If burstLenMax(lastIndex) < burstLen Then
                    burstLenMax(lastIndex) = burstLen
                End If

                ' Maintain total number of bursts
                burstCount(i) += 1
                lastCharacter = currentCharacter
                burstLen = 1
            Else
                burstLen += 1
            End If
            lastIndex = i
        Next
        'AP256+.increase maxlength if necesary
        If burstLenMax(lastIndex) < burstLen Then
            burstLenMax(lastIndex) = burstLen
        End If

    End Sub

    Public Function ValidateRxDecodeRMRSeq9000(ByVal objTier As Itier, ByVal UIID As String, ByVal Value As Object, ByVal lngRec As Integer) As Boolean
        ' st. ELS5 and ELS101
        ' ELS2 code has been removed from the file because this CR was removed from T9000 once the
        ' R command was implemented, the 9000 commands have the '&' before the S

        Dim strTxFormat, strSequence, strMsg As String
        Dim lngResetTone As Integer
        Dim strResetToneHex As String = String.Empty
        Dim strParts() As String

        strTxFormat = String.Empty
        strSequence = CType(Value, String)
        strMsg = String.Empty
        Dim pPro As Iprovider
        pPro = objTier.CurrentProvider
        strTxFormat = pPro.Items(29).Fields("DerivedRxFormat").ValueString(lngRec)
        lngResetTone = pPro.Items(31).Fields("RepeatTone").ValueLong(lngRec)
        strResetToneHex = Hex(lngResetTone)
        pPro = Nothing

        ' ELS0007
        If Len6(strSequence) <> modCommonGlobals.CharCount(strTxFormat, "R") Then
            strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheSequenceLengthIsDifferentFromTheNumberOfRsSpecifiedInTheRxFormat_Tk0_TheRxFormatIs_Tk1_
            strParts = {Environment.NewLine, strTxFormat}
            objTier.Messenger.MsgBox(strMsg, vbExclamation, strParts)
            Return False
        End If

        ' ELS002
        ' Look for the repeat tone in the sequence.
        If InStr(1, strSequence, strResetToneHex) <> 0 Then
            strMsg = TerminalSupportSoftwareResources.Properties.Resources.YouMustNotUseTheRepeatTone_Tk0_InThisSequence
            objTier.Messenger.MsgBox(strMsg, 48, strResetToneHex)
            Return False
        End If

        Return True
    End Function

    Public Function SwapTone1WithTone2(ByVal strValue As String, ByVal strTone1 As String, ByVal strTone2 As String) As String

        ' Swaps tone 1 with tone 2 in the strValue string and returns the updated string.
        ' Used in the R commands where br means break RX and exchange the value T1 with T2
        ' R01 changes rx format and changes rx sequence
        ' ST 4166
        If String.IsNullOrEmpty(strValue) Then
            Return String.Empty
        Else
            ' Every strTone1 is replaced by strTone2, and existing strTone2 text is left
            ' unchanged, so the replacement runs one way only. Null or empty input returns an
            ' empty string.
            Return strValue.Replace(strTone1, strTone2)
        End If
    End Function

    Private Sub RxSequencesValid(ByVal objTier As Itier, ByVal strRxFormat As String, Optional ByVal lngSigSys As Integer = -1, Optional ByRef blnErr As Boolean = False)

        ' ELS2
        Dim strMsg, strLList, strLabel As String
        Dim blnFirst As Boolean
        Dim lngNumberRs, lngIndex, lngSigSysRecord As Integer
        Dim pPro As Iprovider
        Dim arrFieldInfo(2, 2) As String
        strMsg = String.Empty
        strLList = String.Empty
        strLabel = String.Empty
        pPro = objTier.CurrentProvider
        strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheLengthOfThe_Tk0_SequencesIsDifferentFromTheNumberOfRsSpecifiedInTheRxFormatTheRxFormatIs_Tk1_

        If lngSigSys = -1 Then
            ' assume Rx Decode sequence relates to first selcall system
            lngSigSysRecord = pPro.Field("CurrentSelcallNumber").ValueLong(1)
        Else
            lngSigSysRecord = lngSigSys
        End If

        ' Get the Rx Decode Sequences
        arrFieldInfo(0, 0) = pPro.Field("RxDecodeSeq1_t9k").ValueString(lngSigSysRecord)
        ' Column 1 flags whether the sequence has content, as "1" or "0". Empty sequences are
        ' never length-checked.
        arrFieldInfo(0, 1) = CStr(If(Len6(arrFieldInfo(0, 0)) > 0 And arrFieldInfo(0, 0) <> String.Empty, 1, 0))
        strLabel = objTier.Messenger.GetFieldLabel("RxDecodeSeq1_t9k")
        arrFieldInfo(0, 2) = strLabel

        arrFieldInfo(1, 0) = pPro.Field("RxDecodeSeq2_t9k").ValueString(lngSigSysRecord)
        arrFieldInfo(1, 1) = CStr(If(Len6(arrFieldInfo(1, 0)) > 0 And arrFieldInfo(1, 0) <> String.Empty, 1, 0))
        strLabel = objTier.Messenger.GetFieldLabel("RxDecodeSeq2_t9k")
        arrFieldInfo(1, 2) = strLabel

        arrFieldInfo(2, 0) = pPro.Field("RMRBurst_t9k").ValueString(lngSigSysRecord)
        arrFieldInfo(2, 1) = CStr(If(Len6(arrFieldInfo(2, 0)) > 0 And arrFieldInfo(2, 0) <> String.Empty, 1, 0))
        strLabel = objTier.Messenger.GetFieldLabel("RMRBurst_t9k")
        arrFieldInfo(2, 2) = strLabel

        lngNumberRs = modCommonGlobals.CharCount(strRxFormat, "R")

        blnErr = False
        blnFirst = True

        Dim strBuilder = New StringBuilder
        For lngIndex = 0 To 2
            If Abs6(arrFieldInfo(lngIndex, 1)) = 1 Then
                ' Each non-empty sequence must hold one character per R in the Rx format. The
                ' labels of all failing sequences are joined with ", " into a single message.
                If Len6(arrFieldInfo(lngIndex, 0)) <> lngNumberRs Then
                    blnErr = True
                    If blnFirst = False Then
                        strBuilder.Append(", ")
                    End If
                    blnFirst = False
                    strBuilder.Append(arrFieldInfo(lngIndex, 2))
                End If
            End If
        Next

        strLList = strBuilder.ToString

        If blnErr Then
            objTier.Messenger.MsgBox(strMsg, vbInformation, strLList, strRxFormat)
        End If
    End Sub

    Private Function TxSequencesValid(ByVal objTier As Itier, ByVal strTxFormat As String, Optional ByVal lngSigSysRcrd As Integer = -1, Optional ByVal blnFinal As Boolean = False) As Boolean

        ' ELS4
        Dim strMsg, strCurBurstSeq, strFreeFormStatusSequence As String
        Dim blnErr, blnCleanUpErr As Boolean
        Dim lngBurstRecordNr, lngBurstValue, lngSignallingSystemRecord, lngSignallingSystem, lngSigSysCount As Integer
        Dim lngFreeFormStatusBurstNr As Integer
        Dim efftBurstType As eFixedFormatBurstType
        Dim pPro As Iprovider
        ' Indexed by efftBurstType, so the 0 to 3 order filled in GetCharCountsAndLabels (B, C, R,
        ' S) must match the burst type values.
        Dim arrBurstSeq(3) As BurstDescriptor ' This determines which burst seqs to check
        strMsg = String.Empty
        strCurBurstSeq = String.Empty
        strFreeFormStatusSequence = String.Empty
        pPro = objTier.CurrentProvider

        GetCharCountsAndLabels(objTier, arrBurstSeq, strTxFormat)

        If lngSigSysRcrd = -1 Then
            lngSignallingSystemRecord = pPro.Field("CurrentSelcallNumber").ValueLong(1)
        Else
            lngSignallingSystemRecord = lngSigSysRcrd
        End If
        lngSignallingSystem = pPro.Field("SignalSystemId_t9k").ValueLong(lngSignallingSystemRecord)
        lngSigSysCount = pPro.Field("30.FixedFormatSigSystemID").RecordCount

        blnErr = False
        blnCleanUpErr = False

        For lngBurstRecordNr = 1 To lngSigSysCount
            lngBurstValue = pPro.Field("30.FixedFormatSigSystemID").ValueLong(lngBurstRecordNr)
            If lngBurstValue = lngSignallingSystem Then
                strCurBurstSeq = pPro.Field("UGBurstSeq").ValueString(lngBurstRecordNr)

                ' "Undefined" is the placeholder for a burst sequence with no value, and it is
                ' skipped. The "|" separators are removed before any lengths are compared.
                If strCurBurstSeq <> "Undefined" Then ' Single field with undefained value of "Undefined"
                    strCurBurstSeq = Replace(strCurBurstSeq, "|", vbNullString)
                    efftBurstType = pPro.Field("UGBurstType").ValueLong(lngBurstRecordNr)
                    ' Only burst types 0 to 3 have descriptors, so other types are neither
                    ' length-checked nor cleaned up.
                    If efftBurstType <= 3 Then
                        ValidateBurst(arrBurstSeq(efftBurstType), efftBurstType, strCurBurstSeq, blnErr, blnCleanUpErr)
                    End If

                    ' The first length mismatch reports and stops the scan. When blnFinal is set
                    ' it is shown as a warning and makes the result False; otherwise it is shown
                    ' as information only.
                    If blnErr Then
                        strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheLengthOfOneOrMore_Tk0_ForSignallingSystem_Tk1_IsDifferentFromTheNumberOf_Tk2_SSpecifiedInTheTxFor
                        If blnFinal Then
                            objTier.Messenger.MsgBox(strMsg, 48, arrBurstSeq(efftBurstType).BurstLabel, lngSignallingSystem.ToString(), arrBurstSeq(efftBurstType).BurstCharacter, strTxFormat)
                        Else
                            objTier.Messenger.MsgBox(strMsg, vbInformation, arrBurstSeq(efftBurstType).BurstLabel, lngSignallingSystem.ToString(), arrBurstSeq(efftBurstType).BurstCharacter, strTxFormat)
                        End If
                        Exit For
                    End If

                    ' When the user agrees, every burst of this type for the system is cleared and
                    ' the scan continues. Declining abandons the change by returning False.
                    If blnCleanUpErr Then
                        strMsg = TerminalSupportSoftwareResources.Properties.Resources.ThereAreOneOrMore_Tk0_ForSignallingSystem_Tk1_TheFormat_Tk2_DoesNotContainAny_Tk0_ContinuingWillClea
                        If objTier.Messenger.MsgBox(strMsg, vbYesNo Or vbInformation, arrBurstSeq(efftBurstType).BurstLabel, lngSignallingSystem.ToString(), strTxFormat) = vbYes Then
                            CleanupRemovedBurstType(objTier, efftBurstType, lngSignallingSystem)
                            blnCleanUpErr = False
                        Else
                            Return False
                        End If
                    End If
                End If
            End If
        Next lngBurstRecordNr

        For lngFreeFormStatusBurstNr = 1 To pPro.Items("49").RecordCount
            If lngSignallingSystem = pPro.Items(49).Fields("FreeFormSigSysID").ValueLong(lngFreeFormStatusBurstNr) Then
                lngBurstRecordNr = lngFreeFormStatusBurstNr
                strFreeFormStatusSequence = pPro.Field("49.FreeFormStatus_UI").ValueString(lngBurstRecordNr)

                If strFreeFormStatusSequence <> vbNullString And StrComp(strFreeFormStatusSequence, "") <> 0 Then
                    strMsg = TerminalSupportSoftwareResources.Properties.Resources.ThereAreOneOrMoreFreeFormatStatusBurstsForSignallingSystem_Tk0_ThatFallOutsideTheTxFormat_Tk1_Contin
                    ValidateFreeFormStatusBurst(arrBurstSeq(3).BurstLength, strFreeFormStatusSequence, blnCleanUpErr)
                    If blnCleanUpErr Then
                        If objTier.Messenger.MsgBox(strMsg, vbYesNo Or vbInformation, lngSignallingSystem.ToString(), strTxFormat) = vbYes Then
                            CleanUpFreeFormBurst(objTier, lngBurstRecordNr, lngFreeFormStatusBurstNr, lngSignallingSystemRecord)
                            blnCleanUpErr = False
                        Else
                            Return False
                        End If
                    End If
                End If
            End If
        Next lngFreeFormStatusBurstNr

        ' Without blnFinal, only a declined cleanup can make this return False.
        If blnFinal Then
            Return blnErr = False
        Else
            pPro = Nothing
            Return True
        End If
    End Function

    Public Function ThirdToneResetValid(ByVal objTier As Itier, ByVal lngRecordNr As Integer, Optional ByVal strFormat As String = vbNullString) As Boolean

        Dim strRxFormat As String = String.Empty

        If strFormat <> vbNullString Then
            strRxFormat = strFormat
        Else
            strRxFormat = objTier.CurrentProvider.Field("RxFormat_t9k").ValueString(lngRecordNr)
        End If

        ' Third-tone reset needs at least 4 R characters. When no format is passed, the stored Rx
        ' format of the record is used.
        ThirdToneResetValid = modCommonGlobals.CharCount(strRxFormat, "R") >= 4

    End Function

    Private Sub CleanupRemovedBurstType(ByVal objTier As Itier, ByVal efftBurstType As eFixedFormatBurstType, ByVal lngSigSysId As Integer)

        Dim lngFixedFormatCount, lngCurrentRecordNumber, lngControlStatusSigSysId, lngNetworkID, lngNetworkRecordNr As Integer
        Dim strControlStatusString As String = String.Empty
        Dim itmControlStatus As IdbItem
        Dim pPro As Iprovider = objTier.CurrentProvider

        With pPro
            Select Case efftBurstType
                Case eFixedFormatBurstType.effbtRepeater
                    strControlStatusString = "5.RepeaterBurstSeq"
                    itmControlStatus = .Items(1101)
                Case eFixedFormatBurstType.effbtTxCall
                    strControlStatusString = "5.TxCallBurstSeq"
                    itmControlStatus = .Items(1103)
                Case eFixedFormatBurstType.effbtCallerID
                    strControlStatusString = "5.CallerIDBurstSeq"
                    itmControlStatus = .Items(1102)
                Case eFixedFormatBurstType.effbtStatus
                    strControlStatusString = "5.StatusBurstSeq"
                    itmControlStatus = .Items(1104)
                Case Else
                    strControlStatusString = vbNullString
            End Select

            ' Every record of the chosen control status item is cleared, not only those for this
            ' system.
            For lngCurrentRecordNumber = 1 To itmControlStatus.RecordCount
                itmControlStatus.Fields("BurstSequence").ValueString(lngCurrentRecordNumber) = vbNullString
            Next


            lngFixedFormatCount = .Field("30.FixedFormatSigSystemID").RecordCount

            For lngCurrentRecordNumber = 1 To lngFixedFormatCount
                If .Field("30.FixedFormatSigSystemID").ValueLong(lngCurrentRecordNumber) = lngSigSysId Then
                    If .Field("UGBurstType").ValueLong(lngCurrentRecordNumber) = efftBurstType Then
                        ' Delete the burst sequence
                        .Field("UGBurstSeq").ValueString(lngCurrentRecordNumber) = vbNullString
                    End If
                End If
            Next lngCurrentRecordNumber


            For lngCurrentRecordNumber = 1 To .Field("ChannelID_t9k").RecordCount
                lngControlStatusSigSysId = .Field("ChannelNetworkId_t9k").ValueLong(lngCurrentRecordNumber)

                ' A channel is cleared only if its network exists (FindLong gives -1 otherwise),
                ' uses SignallingType 1, and refers to this system.
                lngNetworkRecordNr = .Field("NetworkId").FindLong(lngControlStatusSigSysId)
                If lngNetworkRecordNr <> -1 Then
                    If .Field("21.SignallingType").ValueLong(lngNetworkRecordNr) = 1 Then
                        lngNetworkID = .Field("21.NetworkSignallingId").ValueLong(lngNetworkRecordNr)
                        If lngNetworkID = lngSigSysId Then
                            If strControlStatusString <> vbNullString Then
                                .Field(strControlStatusString).ValueString(lngCurrentRecordNumber) = String.Empty
                            End If
                        End If
                    End If
                End If
            Next lngCurrentRecordNumber

        End With
        pPro = Nothing

    End Sub

    ''' <summary>
    ''' Fills descriptors 0 to 3 for B, C, R and S. BurstLength is the total number of those
    ''' characters in the Tx format, not the number of runs.
    ''' </summary>
    Private Sub GetCharCountsAndLabels(ByVal objTier As Itier, ByRef arrBurstTypes() As BurstDescriptor, ByVal strTxFormat As String)

        Dim strLabel As String = String.Empty
        arrBurstTypes(0).BurstCharacter = "B"
        arrBurstTypes(0).BurstLength = modCommonGlobals.CharCount(strTxFormat, arrBurstTypes(0).BurstCharacter)
        strLabel = objTier.Messenger.GetFieldLabel("BurstSequence0_t9k")
        arrBurstTypes(0).BurstLabel = strLabel


        arrBurstTypes(1).BurstCharacter = "C"
        arrBurstTypes(1).BurstLength = modCommonGlobals.CharCount(strTxFormat, arrBurstTypes(1).BurstCharacter)
        strLabel = objTier.Messenger.GetFieldLabel("BurstSequence1_t9k")
        arrBurstTypes(1).BurstLabel = strLabel

        arrBurstTypes(2).BurstCharacter = "R"
        arrBurstTypes(2).BurstLength = modCommonGlobals.CharCount(strTxFormat, arrBurstTypes(2).BurstCharacter)
        strLabel = objTier.Messenger.GetFieldLabel("BurstSequence2_t9k")
        arrBurstTypes(2).BurstLabel = strLabel

        arrBurstTypes(3).BurstCharacter = "S"
        arrBurstTypes(3).BurstLength = modCommonGlobals.CharCount(strTxFormat, arrBurstTypes(3).BurstCharacter)
        strLabel = objTier.Messenger.GetFieldLabel("BurstSequence3_t9k")
        arrBurstTypes(3).BurstLabel = strLabel

    End Sub

    Private Sub ValidateBurst(ByRef udtBurst As BurstDescriptor, ByVal eBurstType As eFixedFormatBurstType, ByVal strBurstSeq As String, ByRef blnErr As Boolean, ByRef blnCleanUpErr As Boolean)

        ' For non-status types, the stored sequence length must equal the number of times the
        ' burst character appears in the Tx format.
        If udtBurst.BurstLength > 0 And Len6(strBurstSeq) > 0 And strBurstSeq <> "Undefined" Then
            If eBurstType <> eFixedFormatBurstType.effbtStatus Then
                blnErr = Not Len6(strBurstSeq) = udtBurst.BurstLength
            Else
                If StrComp(strBurstSeq, "V") <> 0 And _
                   StrComp(strBurstSeq, "VV") <> 0 And _
                   StrComp(strBurstSeq, "Q") <> 0 And _
                   StrComp(strBurstSeq, "QQ") <> 0 Then
                    ' Unless the value is V, VV, Q or QQ, a status value is an error only when the
                    ' format has exactly one S and the hex form of the value is longer than one
                    ' digit. For example, "12" gives "C" and passes, while "16" gives "10" and
                    ' fails. With two S characters, no status value is rejected here.
                    blnErr = (Not Len6(Hex(strBurstSeq)) = 1) And udtBurst.BurstLength = 1
                End If

            End If

        End If

        ' A stored sequence for a burst type the format no longer contains is not an error, but it
        ' has to be cleaned up.
        If udtBurst.BurstLength = 0 And Not Len6(strBurstSeq) = 0 And strBurstSeq <> "Undefined" Then
            blnCleanUpErr = True
        End If

    End Sub

    Private Sub ValidateFreeFormStatusBurst(ByVal lngStatusBurstLen As Integer, ByVal strStatusBurst As String, ByRef blnCleanUpErr As Boolean)

        ' lngStatusBurstLen is the number of S characters in the Tx format. With none, any content
        ' needs cleanup. With one, a numeric value above 15 needs cleanup. With two, anything
        ' other than exactly 2 characters needs cleanup, except V and Q. This only ever sets
        ' blnCleanUpErr to True and never clears it.
        Select Case lngStatusBurstLen
            Case 0
                If Len6(strStatusBurst) > 0 Then
                    blnCleanUpErr = True
                End If

            Case 1
                If StrComp(strStatusBurst, "V") <> 0 And StrComp(strStatusBurst, "Q") <> 0 Then
                    If Not IsNumeric(strStatusBurst) OrElse CInt(strStatusBurst) > 15 Then
                        blnCleanUpErr = True
                    End If
                End If

            Case 2
                blnCleanUpErr = Not Len6(strStatusBurst) = 2 And StrComp(strStatusBurst, "V") <> 0 And StrComp(strStatusBurst, "Q") <> 0

        End Select

    End Sub

    Private Sub CleanUpFreeFormBurst(ByVal objTier As Itier, ByVal lngCurrentBurstRecordNr As Integer, ByVal lngCurrentFormatSequenceRecordNr As Integer, ByVal lngSigSys As Integer)

        Dim lngGap As Integer
        Dim strFreeFormSequence As String = String.Empty
        Dim pPro As Iprovider = objTier.CurrentProvider

        pPro.Field("49.FreeFormStatus_UI").ValueString(lngCurrentBurstRecordNr) = String.Empty
        lngGap = 4

        strFreeFormSequence = GetFreeFormatSequenceFromBursts(objTier, lngCurrentBurstRecordNr, "", "")
        ' Removing the status can leave the rebuilt sequence ending in a gap. Gaps are zeroed from
        ' FreeFormGap4 downward until it no longer ends in "-".
        Do While Right(strFreeFormSequence, 1) = "-"
            ' Trailing gaps get removed.
            pPro.field("49.FreeFormGap" & lngGap).ValueLong(lngCurrentBurstRecordNr) = 0
            strFreeFormSequence = GetFreeFormatSequenceFromBursts(objTier, lngCurrentBurstRecordNr, "", "")

            lngGap = lngGap - 1
        Loop

        ' The rebuilt sequence is written both to the burst record and to the matching
        ' FreeFormSequence field of the system record, so the two stay in step.
        pPro.field("49.FreeFormSequence").ValueString(lngCurrentBurstRecordNr) = strFreeFormSequence
        pPro.field("29.FreeFormSequence" & lngCurrentFormatSequenceRecordNr).ValueString(lngSigSys) = strFreeFormSequence

        pPro = Nothing

    End Sub

End Module
