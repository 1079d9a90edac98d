Imports Types
Imports XpaCore
Imports TerminalSupportSoftwareResources.Properties
Imports DorteTia.VB6Library

Module modvalSelcallToneSets
    ''' <summary>
    ''' Replaces tone Value with the record's current RepeatTone in the tone matrix, freeform
    ''' bursts, decode sequences, RMR burst and freeform sequences, asking the user before the first
    ''' change. Returns False when the user answers No. Records already rewritten before that answer
    ''' stay rewritten.
    ''' </summary>
    Public Function RepeatToneValidation(ByRef objTier As Itier, ByRef Value As Object, ByRef RecordNr As Integer) As Boolean

        Dim lngBurstType As eFixedFormatBurstType
        Dim lngRecord As Integer
        Dim lngSequenceNr As Integer
        Dim lngTone As Integer
        Dim lngStartRecord As Integer
        Dim alngArray() As Integer
        Dim lngStartRecordSequence As Integer
        Dim lngSigSystemID As Integer
        Dim objIdbItem As IdbItem
        Dim strSequence As String
        Dim objResponse As MsgBoxResult
        Dim strTemp As String
        Dim strMessage As String
        Dim strSelcallRepeatTone As String
        Dim strRepeatToneValue As String
        Dim strTitle As String
        Dim strBurstSequence As String
        Dim strFieldname As String
        Dim oProvider As Iprovider

        ' Make sure Value Doesn't contain the Repeat Tone.
        strSelcallRepeatTone = String.Empty
        strTemp = String.Empty
        strSequence = String.Empty
        strBurstSequence = String.Empty
        strTitle = String.Empty
        strRepeatToneValue = String.Empty
        RepeatToneValidation = True

        oProvider = objTier.CurrentProvider
        lngSigSystemID = oProvider.Items(29).Fields("SignalSystemID").ValueLong(RecordNr)

        ' Both tones become hex text without leading zeros, so tone 10 becomes "A". The
        ' replacement below is a plain substring replace on that text.
        strSelcallRepeatTone = Hex$(oProvider.Field("RepeatTone").ValueLong(RecordNr))

        strRepeatToneValue = Hex$(Value)
        ' Retry means "not asked yet". The first Yes answer replaces it, so every later check
        ' against Retry skips the prompt and the user is asked at most once for the whole run.
        objResponse = MsgBoxResult.Retry
        strTitle = Resources.TheRepeatTone_Tk0_IsContainedInOneOrMoreSequencesIfYouContinueTone_Tk0_WillBeReplacedWithTheOldRepea ' 'This command returns a localized string.

        ' #### Tone Matrix ####
        objIdbItem = oProvider.Items(30)
        If objIdbItem.FindMatchesLong("FixedFormatSigSystemID", lngSigSystemID, alngArray) Then

            For lngStartRecordSequence = LBound(alngArray) To UBound(alngArray)
                lngBurstType = objIdbItem.Fields("FixedFormatBurstType").ValueLong(alngArray(lngStartRecordSequence))
                ' Don't produce warning messages for status tones
                If lngBurstType = eFixedFormatBurstType.effbtStatus Then
                    ' Status bursts are skipped entirely: no prompt, and their sequence is not
                    ' rewritten.
                    Continue For
                End If
                strSequence = objIdbItem.Fields("UGBurstSeq").ValueString(alngArray(lngStartRecordSequence))
                If InStr(strSequence, strRepeatToneValue) > 0 And objResponse = MsgBoxResult.Retry Then
                    objResponse = objTier.Messenger.MsgBox(strTitle, MsgBoxStyle.Information + MsgBoxStyle.YesNo, strRepeatToneValue, strSelcallRepeatTone)
                    If objResponse = MsgBoxResult.No Then
                        Return False
                    End If
                End If

                ' alter the repeat tone.
                strTemp = Replace(strSequence, strRepeatToneValue, strSelcallRepeatTone)
                If strTemp <> strSequence Then
                    For lngRecord = 1 To oProvider.Field("ChannelID_t9k").RecordCount
                        lngStartRecord = FindChannelsNetworkRecordNr(objTier, lngRecord)
                        ' Only channels whose network uses manual signalling (1) and whose
                        ' NetworkSignallingID is the current selcall are candidates.
                        If oProvider.Field("SignallingType").ValueLong(lngStartRecord) = 1 Then 'Manual =1
                            lngSequenceNr = oProvider.Field("NetworkSignallingID").ValueLong(lngStartRecord)
                            If lngSequenceNr = oProvider.Field("CurrentSelcallNumber").ValueLong(1) Then
                                Select Case lngBurstType
                                    Case eFixedFormatBurstType.effbtRepeater
                                        strBurstSequence = "5.RepeaterBurstSeq"
                                    Case eFixedFormatBurstType.effbtCallerID
                                        strBurstSequence = "5.CallerIDBurstSeq"
                                    Case eFixedFormatBurstType.effbtTxCall
                                        strBurstSequence = "5.TXCallBurstSeq"
                                    Case eFixedFormatBurstType.effbtStatus
                                        strBurstSequence = "5.StatusBurstSeq"
                                    Case eFixedFormatBurstType.effbtRepeaterAccessTones
                                        strBurstSequence = "5.RepeaterAccessToneSeq"
                                    Case eFixedFormatBurstType.effbtLeadInTones
                                        strBurstSequence = "5.Lead-In-ToneSeq"
                                End Select
                                ' Only change the Network Burst Sequence if it is current selcall.
                                If oProvider.Field(strBurstSequence).ValueString(lngRecord) = strSequence Then
                                    ' Update Network.
                                    oProvider.Field(strBurstSequence).ValueString(lngRecord) = strTemp
                                End If
                            End If
                        End If
                    Next
                    ' Update Tone Matrix Bursts.
                    objIdbItem.Fields("UGBurstSeq").ValueString(alngArray(lngStartRecordSequence)) = strTemp
                End If
            Next lngStartRecordSequence
        End If

        ' #### Freeform Burst ####
        For lngTone = 1101 To 1106

            ' Item 1104 is excluded, so the loop covers items 1101 to 1103, 1105 and 1106.
            If lngTone = 1104 Then Continue For

            objIdbItem = oProvider.Items(lngTone)
            With objIdbItem.Fields("BurstSequence")

                For lngSequenceNr = 1 To .RecordCount
                    strTemp = .ValueString(lngSequenceNr)
                    If InStr(strTemp, strRepeatToneValue) > 0 And objResponse = MsgBoxResult.Retry Then
                        objResponse = objTier.Messenger.MsgBox(strTitle, MsgBoxStyle.Information + MsgBoxStyle.YesNo, strRepeatToneValue, strSelcallRepeatTone)
                        If objResponse = MsgBoxResult.No Then
                            Return False
                        End If
                    End If

                    strTemp = Replace(strTemp, strRepeatToneValue, strSelcallRepeatTone)
                    ' Every record is written back, whether or not Replace changed it.
                    .ValueString(lngSequenceNr) = strTemp

                Next lngSequenceNr

            End With

        Next lngTone

        ' ##### Decode sequence #####
        strMessage = "RxDecodeSeq1_t9k"
        strSequence = oProvider.Field(strMessage).ValueString(RecordNr)
        ' The replaced text is prepared first but stored only once the user has not declined.
        strTemp = Replace(strSequence, strRepeatToneValue, strSelcallRepeatTone)

        If InStr(strSequence, strRepeatToneValue) > 0 AndAlso objResponse = MsgBoxResult.Retry Then
            objResponse = objTier.Messenger.MsgBox(strTitle, MsgBoxStyle.Information + MsgBoxStyle.YesNo, strRepeatToneValue, strSelcallRepeatTone)
            If objResponse = MsgBoxResult.No Then
                Return False
            End If
        End If
        oProvider.Field(strMessage).ValueString(RecordNr) = strTemp

        strMessage = "RxDecodeSeq2_t9k"
        strSequence = oProvider.Field(strMessage).ValueString(RecordNr)
        strTemp = Replace(strSequence, strRepeatToneValue, strSelcallRepeatTone)

        If InStr(strSequence, strRepeatToneValue) > 0 AndAlso objResponse = MsgBoxResult.Retry Then
            objResponse = objTier.Messenger.MsgBox(strTitle, MsgBoxStyle.Information + MsgBoxStyle.YesNo, strRepeatToneValue, strSelcallRepeatTone)
            If objResponse = MsgBoxResult.No Then
                Return False
            End If
        End If
        oProvider.Field(strMessage).ValueString(RecordNr) = strTemp

        strMessage = "RMRBurst_t9k"
        strSequence = oProvider.Field(strMessage).ValueString(RecordNr)
        strTemp = Replace(strSequence, strRepeatToneValue, strSelcallRepeatTone)

        If InStr(strSequence, strRepeatToneValue) > 0 AndAlso objResponse = MsgBoxResult.Retry Then
            objResponse = objTier.Messenger.MsgBox(strTitle, MsgBoxStyle.Information + MsgBoxStyle.YesNo, strRepeatToneValue, strSelcallRepeatTone)
            If objResponse = MsgBoxResult.No Then
                Return False
            End If
        End If
        oProvider.Field(strMessage).ValueString(RecordNr) = strTemp

        ' #### Freeform Sequence ###

        For lngSequenceNr = 1 To oProvider.Items("49").RecordCount

            ' The four bursts are joined only to test for the tone. Each is then replaced and
            ' checked on its own.
            strSequence = oProvider.Field("49.FreeFormBurstB_UI").ValueString(lngSequenceNr) & _
                    oProvider.Field("49.FreeFormBurstR1_UI").ValueString(lngSequenceNr) & _
                    oProvider.Field("49.FreeFormBurstR2_UI").ValueString(lngSequenceNr) & _
                    oProvider.Field("49.FreeFormBurstR3_UI").ValueString(lngSequenceNr)

            If InStr(strSequence, strRepeatToneValue) > 0 Then
                If objResponse = MsgBoxResult.Retry Then
                    objResponse = objTier.Messenger.MsgBox(strTitle, MsgBoxStyle.Information + MsgBoxStyle.YesNo, strRepeatToneValue, strSelcallRepeatTone)
                    If objResponse = MsgBoxResult.No Then
                        Return False
                    End If
                End If
                ' ### Freeform BurstB ###
                strMessage = "FreeFormBurstB"

                strFieldname = "49.FreeFormBurstB_UI"

                strTemp = Replace(oProvider.Field(strFieldname).ValueString(lngSequenceNr), strRepeatToneValue, strSelcallRepeatTone)
                ' A burst that fails ValidateFreeFormatBurst keeps its old text, while the other
                ' bursts of the same record may still be updated.
                If ValidateFreeFormatBurst(objTier, strMessage, strTemp, lngSequenceNr, strRepeatToneValue) Then oProvider.Field(strFieldname).ValueString(lngSequenceNr) = strTemp

                ' ### Freeform R1Burst ###
                strMessage = "FreeFormBurstR1"

                strFieldname = "49.FreeFormBurstR1_UI"

                strTemp = Replace(oProvider.Field(strFieldname).ValueString(lngSequenceNr), strRepeatToneValue, strSelcallRepeatTone)
                If ValidateFreeFormatBurst(objTier, strMessage, strTemp, lngSequenceNr, strRepeatToneValue) Then oProvider.Field(strFieldname).ValueString(lngSequenceNr) = strTemp

                ' ### Freeform R2Burst ###
                strMessage = "FreeFormBurstR2"

                strFieldname = "49.FreeFormBurstR2_UI"

                strTemp = Replace(oProvider.Field(strFieldname).ValueString(lngSequenceNr), strRepeatToneValue, strSelcallRepeatTone)
                If ValidateFreeFormatBurst(objTier, strMessage, strTemp, lngSequenceNr, strRepeatToneValue) Then oProvider.Field(strFieldname).ValueString(lngSequenceNr) = strTemp

                ' ### Freeform R3Burst ###
                strMessage = "FreeFormBurstR3"

                strFieldname = "49.FreeFormBurstR3_UI"

                strTemp = Replace(oProvider.Field(strFieldname).ValueString(lngSequenceNr), strRepeatToneValue, strSelcallRepeatTone)
                If ValidateFreeFormatBurst(objTier, strMessage, strTemp, lngSequenceNr, strRepeatToneValue) Then oProvider.Field(strFieldname).ValueString(lngSequenceNr) = strTemp

            End If
        Next lngSequenceNr

        oProvider = Nothing

    End Function

    ''' <summary>
    ''' For each signal system with GroupFormat 0, checks that Gs only form a trailing run in its
    ''' fixed-format and freeformat bursts. Shows a message and returns False at the first bad
    ''' burst, and later systems are not checked.
    ''' </summary>
    Public Function ValidateGroupFormatFinal(ByRef objTier As Itier) As Boolean

        Dim lngRecord As Integer
        Dim lngTone As Integer
        Dim lngTemp As Integer
        Dim intFreeFormCount As Integer
        Dim alngListBoxID() As Integer
        Dim lngSigSystemID As Integer
        Dim objSignalI As IdbItem
        Dim objFixedFormatI As IdbItem
        Dim strMessage As String = String.Empty
        Dim strBurstSequence As String = String.Empty
        Dim strLeftTemp As String = String.Empty
        Dim strFFToneSet As String = String.Empty
        Dim strFFLeftOverSequence As String = String.Empty
        ValidateGroupFormatFinal = True

        Dim oProvider As Iprovider = objTier.CurrentProvider
        ' ******************************************************************************
        ' Create iterator for items
        ' ******************************************************************************
        objSignalI = oProvider.Items(29)
        objFixedFormatI = oProvider.Items(30)

        ' Freeformat (Flexible) cursor for Signals
        ' For every record in signal system do:

        For intFreeFormCount = 1 To objSignalI.RecordCount

            ' ====================================================================================================
            ' 1) check all fixed formats in this system
            lngSigSystemID = objSignalI.Fields("SignalSystemId").ValueLong(intFreeFormCount)

            ' If Group format normal tones (0) then
            If objSignalI.Fields("GroupFormat").ValueLong(intFreeFormCount) = 0 Then

                '======================================================================================================
                'Search all Burst tone sequence for Group format issue
                '======================================================================================================
                ' this is the GROUP TONE (or G tone) from the BURST listbox HEADER
                If objFixedFormatI.FindMatchesLong("FixedFormatSigSystemID", lngSigSystemID, alngListBoxID) Then
                    For lngTone = LBound(alngListBoxID) To UBound(alngListBoxID)
                        lngRecord = alngListBoxID(lngTone)
                        ' this is the current Burst sequence in the listbox (for the Burst name listbox of tone matrix)
                        strBurstSequence = oProvider.Field("UGBurstSeq").ValueString(lngRecord)

                        If InStr(strBurstSequence, "G") > 0 Then
                            ' Error the burst sequence contains a G [group]
                            ' test each tone is a normal
                            If CharCount(strBurstSequence, "G") <> Len(strBurstSequence) - InStr(strBurstSequence, "G") + 1 Then

                                ' A type outside 0 to 5 leaves the name from an earlier burst, or
                                ' empty text.
                                Select Case oProvider.Field("UGBurstType").ValueLong(lngRecord)
                                    Case 0
                                        strFFToneSet = Resources.Repeater ' "Repeater"
                                    Case 1
                                        strFFToneSet = Resources.CallerId ' "CallerID"
                                    Case 2
                                        strFFToneSet = Resources.TxCall ' "TxCall"
                                    Case 3
                                        strFFToneSet = Resources.Status ' "Status"
                                    Case 4
                                        strFFToneSet = Resources.RepeaterAccessTone ' "RepeaterAccessTone"
                                    Case 5
                                        strFFToneSet = Resources.LeadInTone ' "LeadInTone"
                                End Select

                                strMessage = Resources.ThereIsAFixedFormat_Tk0_BurstOf_Tk1_InSelcallSystem_Tk2_WithAnInvalidGToneSequenceYouMustCorrectThis ' 'This command returns a localized string.
                                ' exit after the 1st error , there can be only one error message per system

                                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information, strFFToneSet, strBurstSequence, lngSigSystemID)
                                Return False
                            End If
                        End If
                    Next lngTone
                End If

                ' ======================================================================================================
                ' 3) For each frequency of freeformat, check if is G and if not at end return Error
                ' check Bursts used in the FreeFormat Tone set, no frequecies, check B1 - R3
                For lngTone = 1 + ((intFreeFormCount - 1) * 7) To 4 + ((intFreeFormCount - 1) * 7)
                    ' Get current frequecy
                    strBurstSequence = oProvider.Field("FreeFormSequence").ValueString(lngTone)

                    ' Tone sequence contains a G this is a Group Tone burst
                    If InStr(strBurstSequence, "G") > 0 Then

                        ' FreeFormSequence records come seven per signal system and only the first
                        ' four are checked, so the second system uses records 8 to 11. Dashes
                        ' become spaces so the sequence splits into tokens, each checked for the
                        ' trailing-G rule on its own.
                        strLeftTemp = Replace(strBurstSequence, "-", " ")

                        Do While Not strLeftTemp = vbNullString
                            lngTemp = InStr(strLeftTemp, " ")
                            If lngTemp > 0 Then
                                strFFLeftOverSequence = Left$(strLeftTemp, lngTemp - 1)
                                ' Mid$ keeps the separator, and Trim$ drops it along with any
                                ' further spaces, so repeated separators yield no extra tokens. An
                                ' empty token from a leading separator holds no G and is ignored.
                                strLeftTemp = Trim$(Mid$(strLeftTemp, lngTemp))
                            Else
                                strFFLeftOverSequence = strLeftTemp
                                strLeftTemp = String.Empty
                            End If
                            If CharCount(strFFLeftOverSequence, "G") > 0 Then
                                If CharCount(strFFLeftOverSequence, "G") <> Len(strFFLeftOverSequence) - InStr(strFFLeftOverSequence, "G") + 1 Then
                                    strMessage = Resources.TheFreeFormatBurst_Tk0_InSelcallSystem_Tk1_HasAnInvalidGToneSequenceYouMustCorrectThisBurstToFollowT ' 'This command returns a localized string.
                                    objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information, strBurstSequence, lngSigSystemID)
                                    Return False
                                End If
                            End If
                        Loop
                    End If
                Next lngTone

            End If

        Next intFreeFormCount

        oProvider = Nothing
    End Function

    ''' <summary>
    ''' Warns, without changing data, when Value is anything but 1 and a tone matrix or freeform
    ''' sequence of this signal system contains a G. At most one message is shown.
    ''' </summary>
    Public Sub ValidateGroupFormat(ByRef objTier As Itier, ByRef Value As Object, ByRef RecordNr As Integer)

        Dim lngBurstType As Integer
        Dim lngStartRecord As Integer
        Dim alngArray() As Integer
        Dim lngSigSystemID As Integer
        Dim oProvider As Iprovider
        Dim strMessage As String = String.Empty
        Dim strBurstSequence As String = String.Empty

        oProvider = objTier.CurrentProvider
        If Value = 1 Then Return

        ' Selcall Group format is changed from grouped tones (0) to normal tones(1).
        ' Make sure that ToneMatrix toneSequence and Free format Tone Sequence do not contain
        ' a G tone.
        lngSigSystemID = oProvider.Items(29).Fields("SignalSystemId").ValueLong(RecordNr)

        ' #### Tone Matrix ####
        strMessage = Resources.PleaseBeAwareForTheSigtecGroupFormatWhenAGroupToneGIsUsedInASequenceAllRemainingTonesOfTheBurstMustA ' 'This command returns a localized string.
        If oProvider.Items(30).FindMatchesLong("FixedFormatSigSystemID", lngSigSystemID, alngArray) Then

            For lngStartRecord = LBound(alngArray) To UBound(alngArray)
                ' alngArray holds record numbers, used here to read UGBurstSeq directly.
                lngBurstType = alngArray(lngStartRecord)
                ' Found a sequence with G.
                strBurstSequence = oProvider.Field("UGBurstSeq").ValueString(lngBurstType)
                If InStr(strBurstSequence, "G") > 0 Then
                    objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information)
                    Return
                End If
            Next lngStartRecord
        End If

        ' #### Freeform Sequence ###
        If oProvider.Items(49).FindMatchesLong("FreeFormSigSysID", lngSigSystemID, alngArray) Then
            For lngStartRecord = LBound(alngArray) To UBound(alngArray)
                lngBurstType = alngArray(lngStartRecord)
                strBurstSequence = oProvider.Field("FreeFormSequence").ValueString(lngBurstType)
                If InStr(strBurstSequence, "G") > 0 Then
                    objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information)
                    Return
                End If
            Next lngStartRecord
        End If

        oProvider = Nothing

    End Sub

    ''' <summary>
    ''' Keeps the sixteen derived frequencies of record RecordNr free of duplicates when slot
    ''' lngTone is set to Value.
    ''' </summary>
    Public Function ValidateCustomFrequencies(ByVal lngTone As Integer _
            , ByRef Value As Object, ByVal RecordNr As Integer, ByRef objTier As Itier) As Boolean

        Dim AreEqual As Boolean = False
        Dim strTempValue As String = String.Empty
        Dim oProvider As Iprovider = objTier.CurrentProvider
        Dim tone As Integer

        ' Slot lngTone itself is skipped. The two loops together compare Value with the other
        ' fifteen slots, named by a hex suffix 0 to F.
        For tone = 0 To lngTone - 1
            If Value = oProvider.Field("48.DerivedCustomFrequencies" & Hex$(tone)).ValueLong(RecordNr) Then
                AreEqual = True
                Exit For
            End If
        Next tone

        If Not AreEqual Then

            For tone = lngTone + 1 To 15
                If Value = oProvider.Field("48.DerivedCustomFrequencies" & Hex$(tone)).ValueLong(RecordNr) Then
                    AreEqual = True
                    Exit For
                End If
            Next tone
        End If

        If AreEqual Then
            strTempValue = CStr(oProvider.Field("48.DerivedCustomFrequencies" & Hex$(lngTone)).ValueLong(RecordNr))
            ' Exit For leaves tone at the index of the matching slot. That slot receives the value
            ' currently stored in slot lngTone, so the two slots trade values instead of holding
            ' the same frequency.
            oProvider.Field("48.DerivedCustomFrequencies" & Hex$(tone)).ValueLong(RecordNr) = CInt(strTempValue)
        End If
        oProvider = Nothing

        ' Returns True in every case: a duplicate is resolved, never rejected.
        ValidateCustomFrequencies = True

    End Function

    Public Function ValidateToneSets(ByRef objTier As Itier, ByRef UIID As String, ByRef Value As Object, ByRef RecordNr As Integer) As Boolean

        Dim objIdbItem As IdbItem
        Dim astrCustomFrequencies() As Integer
        Dim blnEqual As Boolean
        Dim strGroupTone, strOldRepeatTone As String

        ' If tone set is 9 (custom set) then don't change value of [48.BasedOnToneset]
        blnEqual = Value = CType(9, cpcvsl_toneset_t)
        strGroupTone = String.Empty
        strOldRepeatTone = String.Empty
        Dim oProvider As Iprovider = objTier.CurrentProvider

        ' Otherwise, assign value.
        If blnEqual Then
            ' For the custom set the frequencies come from the stored BasedOnToneset, which stays
            ' as it is, and the repeat and group tones are not touched.
            astrCustomFrequencies = XpaCore.CommonGlobals.FrequenciesOfToneset(CType(oProvider.Field("48.BasedOnToneset").ValueLong(RecordNr), cpcvsl_toneset_t), True)
        Else
            strGroupTone = oProvider.Field("GroupTone").DefaultValue
            strOldRepeatTone = oProvider.Field("RepeatTone").DefaultValue
            ' Validate repeat tone setting.
            If Not RepeatToneValidation(objTier, strOldRepeatTone, RecordNr) Then Return False

            oProvider.Field("48.BasedOnToneset").ValueLong(RecordNr) = Value
            astrCustomFrequencies = XpaCore.CommonGlobals.FrequenciesOfToneset(Value, True)

            ' Updates G placment in toneset listbox headers.
            GroupToneValidation(objTier, "SwapGwithGroupTone")

            ' GroupToneValidation reads GroupTone itself. The first swap above therefore ran with
            ' the old group tone and the swap below runs with the new one, so moving these
            ' assignments changes which tone is swapped.
            oProvider.Field("GroupTone").ValueLong(RecordNr) = strGroupTone
            oProvider.Field("RepeatTone").ValueLong(RecordNr) = strOldRepeatTone
            GroupToneValidation(objTier, "SwapGroupToneWithG")
        End If

        objIdbItem = oProvider.Items(48)
        ' Indexes 10 to 15 map to suffixes A to F, so the array must hold at least sixteen
        ' entries.
        objIdbItem.Fields("DerivedCustomFrequencies0").ValueLong(RecordNr) = astrCustomFrequencies(0)
        objIdbItem.Fields("DerivedCustomFrequencies1").ValueLong(RecordNr) = astrCustomFrequencies(1)
        objIdbItem.Fields("DerivedCustomFrequencies2").ValueLong(RecordNr) = astrCustomFrequencies(2)
        objIdbItem.Fields("DerivedCustomFrequencies3").ValueLong(RecordNr) = astrCustomFrequencies(3)
        objIdbItem.Fields("DerivedCustomFrequencies4").ValueLong(RecordNr) = astrCustomFrequencies(4)
        objIdbItem.Fields("DerivedCustomFrequencies5").ValueLong(RecordNr) = astrCustomFrequencies(5)
        objIdbItem.Fields("DerivedCustomFrequencies6").ValueLong(RecordNr) = astrCustomFrequencies(6)
        objIdbItem.Fields("DerivedCustomFrequencies7").ValueLong(RecordNr) = astrCustomFrequencies(7)
        objIdbItem.Fields("DerivedCustomFrequencies8").ValueLong(RecordNr) = astrCustomFrequencies(8)
        objIdbItem.Fields("DerivedCustomFrequencies9").ValueLong(RecordNr) = astrCustomFrequencies(9)
        objIdbItem.Fields("DerivedCustomFrequenciesA").ValueLong(RecordNr) = astrCustomFrequencies(10)
        objIdbItem.Fields("DerivedCustomFrequenciesB").ValueLong(RecordNr) = astrCustomFrequencies(11)
        objIdbItem.Fields("DerivedCustomFrequenciesC").ValueLong(RecordNr) = astrCustomFrequencies(12)
        objIdbItem.Fields("DerivedCustomFrequenciesD").ValueLong(RecordNr) = astrCustomFrequencies(13)
        objIdbItem.Fields("DerivedCustomFrequenciesE").ValueLong(RecordNr) = astrCustomFrequencies(14)
        objIdbItem.Fields("DerivedCustomFrequenciesF").ValueLong(RecordNr) = astrCustomFrequencies(15)

        objIdbItem = Nothing
        oProvider = Nothing
        Return True

    End Function

    ''' <summary>
    ''' Overwrites all sixteen derived frequencies from tone set Value without prompting, and always
    ''' returns True.
    ''' </summary>
    Public Function ValidateBasedOnToneSet(ByRef objTier As Itier, ByRef UIID As String, ByRef Value As Object, ByRef RecordNr As Integer) As Boolean

        Dim astrCustomFrequencies() As Integer
        Dim objIdbItem As IdbItem

        astrCustomFrequencies = XpaCore.CommonGlobals.FrequenciesOfToneset(Value, True)

        objIdbItem = objTier.CurrentProvider.Items(48)
        objIdbItem.Fields("DerivedCustomFrequencies0").ValueLong(RecordNr) = CInt(astrCustomFrequencies(0))
        objIdbItem.Fields("DerivedCustomFrequencies1").ValueLong(RecordNr) = CInt(astrCustomFrequencies(1))
        objIdbItem.Fields("DerivedCustomFrequencies2").ValueLong(RecordNr) = CInt(astrCustomFrequencies(2))
        objIdbItem.Fields("DerivedCustomFrequencies3").ValueLong(RecordNr) = CInt(astrCustomFrequencies(3))
        objIdbItem.Fields("DerivedCustomFrequencies4").ValueLong(RecordNr) = CInt(astrCustomFrequencies(4))
        objIdbItem.Fields("DerivedCustomFrequencies5").ValueLong(RecordNr) = CInt(astrCustomFrequencies(5))
        objIdbItem.Fields("DerivedCustomFrequencies6").ValueLong(RecordNr) = CInt(astrCustomFrequencies(6))
        objIdbItem.Fields("DerivedCustomFrequencies7").ValueLong(RecordNr) = CInt(astrCustomFrequencies(7))
        objIdbItem.Fields("DerivedCustomFrequencies8").ValueLong(RecordNr) = CInt(astrCustomFrequencies(8))
        objIdbItem.Fields("DerivedCustomFrequencies9").ValueLong(RecordNr) = CInt(astrCustomFrequencies(9))
        objIdbItem.Fields("DerivedCustomFrequenciesA").ValueLong(RecordNr) = CInt(astrCustomFrequencies(10))
        objIdbItem.Fields("DerivedCustomFrequenciesB").ValueLong(RecordNr) = CInt(astrCustomFrequencies(11))
        objIdbItem.Fields("DerivedCustomFrequenciesC").ValueLong(RecordNr) = CInt(astrCustomFrequencies(12))
        objIdbItem.Fields("DerivedCustomFrequenciesD").ValueLong(RecordNr) = CInt(astrCustomFrequencies(13))
        objIdbItem.Fields("DerivedCustomFrequenciesE").ValueLong(RecordNr) = CInt(astrCustomFrequencies(14))
        objIdbItem.Fields("DerivedCustomFrequenciesF").ValueLong(RecordNr) = CInt(astrCustomFrequencies(15))


        objIdbItem = Nothing
        Return True
    End Function

    Public Function ValidateUserDefinedTones(ByRef objTier As Itier) As Boolean

        Dim alngDerivedCustomFrequencies() As Integer
        Dim alngToneSetData(,) As Integer
        Dim alngTempToneSetData(,) As Integer
        Dim blnValidToneSet As Boolean
        Dim lngTone As Integer
        Dim lngTemp As Integer
        Dim lngSelcallTone1 As Integer
        Dim strError As String = String.Empty
        Dim lngSelcallTone2 As Integer
        Dim lngIndex As Integer
        Dim lngToneSet As Integer
        Dim lngCurrentSelcall As Integer
        Dim strSource, astrSource(), astrFields() As String
        Dim oProvider As Iprovider

        blnValidToneSet = True
        oProvider = objTier.CurrentProvider

        '  Get the tone set for the selcall - cycle through the
        '   custom frequency list box to determine the frequency
        '   pair matrix..
        lngCurrentSelcall = oProvider.Field("CurrentSelcallNumber").ValueLong(1)
        lngToneSet = oProvider.Field("BasedOnToneSet").ValueLong(lngCurrentSelcall)

        ' Only the custom tone set (9) is checked. Any other tone set returns True without a
        ' message.
        If lngToneSet = 9 Then

            ReDim alngDerivedCustomFrequencies(0 To 15)
            ReDim alngTempToneSetData(0 To 15, 0 To 2)

            ' Get the frequencies for the selcall - 0 to F - 17 to 32
            For lngTone = 0 To 15
                ' Hex$ gives an uppercase suffix, so tone 10 reads CustomFrequenciesA.
                alngDerivedCustomFrequencies(lngTone) = oProvider.Field("CustomFrequencies" & Hex$(lngTone)).ValueLong(lngCurrentSelcall)
            Next lngTone

            astrSource = XpaCore.CommonGlobals.ToneSetData(9)  ' 9 = Custom
            ' The last element of the source array is left out, so the table has
            ' UBound(astrSource) rows, each holding three hex fields parsed below.
            ReDim alngToneSetData(0 To UBound(astrSource) - 1, 0 To 2)
            For lngTone = 0 To UBound(astrSource) - 1
                strSource = astrSource(lngTone)
                astrFields = modCommonGlobals.SplitString(strSource, ",", -1, vbBinaryCompare)
                ' Integer.Parse throws on a field that is not hex text.
                lngTemp = Integer.Parse(astrFields(0), System.Globalization.NumberStyles.HexNumber)
                lngSelcallTone1 = Integer.Parse(astrFields(1), System.Globalization.NumberStyles.HexNumber)
                lngSelcallTone2 = Integer.Parse(astrFields(2), System.Globalization.NumberStyles.HexNumber)
                alngToneSetData(lngTone, 0) = lngTemp
                alngToneSetData(lngTone, 1) = lngSelcallTone1
                alngToneSetData(lngTone, 2) = lngSelcallTone2
            Next lngTone

            ' Initialise a 2 dimensional array to hold the appropriate frequencies
            For lngTone = 0 To 15
                For lngIndex = 0 To UBound(alngToneSetData)
                    ' A custom frequency not found in the table leaves its row at zero. A zero row
                    ' never falls inside another band, so it is never reported.
                    If alngDerivedCustomFrequencies(lngTone) = alngToneSetData(lngIndex, 0) Then
                        alngTempToneSetData(lngTone, 0) = alngToneSetData(lngIndex, 0)
                        alngTempToneSetData(lngTone, 1) = alngToneSetData(lngIndex, 1)
                        alngTempToneSetData(lngTone, 2) = alngToneSetData(lngIndex, 2)
                        Exit For
                    End If
                Next lngIndex
            Next lngTone

            ' bug 0013930 - Check that the frequencies is not too close to each other.
            For lngTone = 0 To 14
                ' After the first reported pair both loops stop, so only one pair of tones is ever
                ' reported.
                If Not blnValidToneSet Then
                    Exit For
                End If

                For lngIndex = lngTone + 1 To 15
                    If Not blnValidToneSet Then
                        Exit For
                    End If

                    ' Reports when the other tone's lower edge lies strictly inside this tone's
                    ' band, from column 1 to column 2. Example: with a band of 1000 to 1100, a
                    ' lower edge of 1050 is reported, while an edge of exactly 1000 or 1100 is
                    ' not.
                    If alngTempToneSetData(lngIndex, 1) > alngTempToneSetData(lngTone, 1) And alngTempToneSetData(lngIndex, 1) < alngTempToneSetData(lngTone, 2) Then
                        strError = Resources.Frequency_Tk0_IsTooCloseToFrequency_Tk1_
                        objTier.Messenger.MsgBox(strError, MsgBoxStyle.Exclamation, _
                            alngTempToneSetData(lngTone, 0).ToString, _
                            alngTempToneSetData(lngIndex, 0).ToString)
                        blnValidToneSet = False
                    End If

                    ' Same test for the other tone's upper edge. Both tests can fire for one pair,
                    ' giving two messages before the loops stop.
                    If alngTempToneSetData(lngIndex, 2) > alngTempToneSetData(lngTone, 1) And alngTempToneSetData(lngIndex, 2) < alngTempToneSetData(lngTone, 2) Then
                        strError = Resources.Frequency_Tk0_IsTooCloseToFrequency_Tk1_
                        objTier.Messenger.MsgBox(strError, MsgBoxStyle.Exclamation, _
                            alngTempToneSetData(lngTone, 0).ToString, _
                            alngTempToneSetData(lngIndex, 0).ToString)
                        blnValidToneSet = False
                    End If
                Next lngIndex
            Next lngTone

        End If


        oProvider = Nothing
        Return blnValidToneSet

    End Function

    ''' <summary>
    ''' Value is only passed on to SwapGroupToneAndG, which uses it for "Both". Always returns True.
    ''' It ends by running ValidateGroupFormat for the current selcall, which may show a warning.
    ''' </summary>
    Public Function GroupToneValidation(ByRef objTier As Itier, ByRef SwapOption As String, Optional ByRef Value As Object = "(Missing Value)" & vbVerticalTab & vbFormFeed) As Boolean

        VB6VariantMethods.FixOptionalParameter6(Value)

        Dim alngListboxID() As Integer
        Dim lngRecord As Integer
        Dim lngTone As Integer
        Dim lngTemp As Integer
        Dim lngCurrentSelcall As Integer
        Dim lngSigSystemID As Integer
        Dim oProvider As Iprovider
        Dim strFieldName As String = String.Empty
        Dim strFFT As String = String.Empty
        Dim lngGroupTone As Integer

        oProvider = objTier.CurrentProvider
        lngCurrentSelcall = oProvider.Field("CurrentSelcallNumber").ValueLong(1)
        lngSigSystemID = oProvider.Items(29).Fields("SignalSystemID").ValueLong(lngCurrentSelcall)

        lngGroupTone = oProvider.Field("GroupTone").ValueLong(lngCurrentSelcall)

        ' Only one fixed format burst listbox to swap G with group tone
        ' This is the UR_FORMAT_BURST_LISTBOX

        If oProvider.Items(30).FindMatchesLong("FixedFormatSigSystemID", lngSigSystemID, alngListboxID) Then
            ' Only the first and last matching record numbers are used, so the swap covers every
            ' record in that range.
            lngTone = alngListboxID(LBound(alngListboxID))
            lngTemp = alngListboxID(UBound(alngListboxID))

            strFieldName = "UGBurstSeq"
            SwapGroupToneAndG(objTier, strFieldName, lngTone, lngTemp, lngGroupTone, SwapOption, Value)
        End If


        '   display the freeformat autonumber.

        strFieldName = "BurstSequence0_t9k"
        lngTone = 1
        lngTemp = oProvider.Field(strFieldName).RecordCount
        SwapGroupToneAndG(objTier, strFieldName, lngTone, lngTemp, lngGroupTone, SwapOption, Value)

        strFieldName = "BurstSequence1_t9k"
        lngTemp = oProvider.Field(strFieldName).RecordCount
        SwapGroupToneAndG(objTier, strFieldName, lngTone, lngTemp, lngGroupTone, SwapOption, Value)

        strFieldName = "BurstSequence2_t9k"
        lngTemp = oProvider.Field(strFieldName).RecordCount
        SwapGroupToneAndG(objTier, strFieldName, lngTone, lngTemp, lngGroupTone, SwapOption, Value)

        ' Freeform Burst

        ' 13 Bursts Names ( 1 = 14 )
        ' 7 tones for each Burst ( 1 to 7 or 8 to 14 )
        ' this is only the rows that are selected, all 7 rows are displayed but only 3 or 4 can have values in them.

        lngTone = ((lngCurrentSelcall - 1) * 7) + 1
        ' FreeFormBurst records come seven per selcall. Example: selcall 2 covers records 8 to 14.
        lngTemp = lngCurrentSelcall * 7

        ' Tone Matrix: update Burst Names with G or Group Tone
        strFieldName = "FreeFormBurstB"
        SwapGroupToneAndG(objTier, strFieldName, lngTone, lngTemp, lngGroupTone, SwapOption, Value)

        strFieldName = "FreeFormBurstR1"
        SwapGroupToneAndG(objTier, strFieldName, lngTone, lngTemp, lngGroupTone, SwapOption, Value)

        strFieldName = "FreeFormBurstR2"
        SwapGroupToneAndG(objTier, strFieldName, lngTone, lngTemp, lngGroupTone, SwapOption, Value)

        strFieldName = "FreeFormBurstR3"
        SwapGroupToneAndG(objTier, strFieldName, lngTone, lngTemp, lngGroupTone, SwapOption, Value)

        ' #### Freeform Sequence ###
        For lngRecord = 1 To oProvider.Items("49").RecordCount
            If oProvider.Items(49).Fields("FreeFormSigSysID").ValueLong(lngRecord) = lngSigSystemID Then

                ' Update Freeform sequence.
                strFieldName = "FreeFormSequence" & lngRecord
                ' Only the current selcall's record of this FreeFormSequence field is swapped.
                lngTone = lngCurrentSelcall
                lngTemp = lngCurrentSelcall
                SwapGroupToneAndG(objTier, strFieldName, lngTone, lngTemp, lngGroupTone, SwapOption, Value)
                ' The sequence is rebuilt from the bursts just swapped and overwrites the value
                ' swapped on the line above.
                strFFT = GetFreeFormatSequenceFromBursts(objTier, lngRecord, "", "")
                oProvider.Field("FreeFormSequence" & lngRecord).ValueString(lngCurrentSelcall) = strFFT
            End If
        Next lngRecord

        ' Since this validation happens at the toneset grid level,
        ' I cannot find any where else to hook the grouping tone validation.  Calling the grouping end validatation here
        ' should be all right
        '------------------
        ' Changed to take ByVal, if multiple signals then must validate against current signal
        ' was argument Value
        ValidateGroupFormat(objTier, CInt(oProvider.Field("GroupFormat").ValueLong(lngCurrentSelcall)), lngCurrentSelcall)
        '------------------
        oProvider = Nothing

        Return True

    End Function

    ''' <summary>
    ''' Rewrites records StartRecord to EndRecord of field UIID, swapping G and the group tone as
    ''' SwapOption says. If StartRecord is greater than EndRecord nothing is rewritten.
    ''' </summary>
    Public Sub SwapGroupToneAndG(ByRef objTier As Itier, ByRef UIID As String, ByRef StartRecord As Integer, ByRef EndRecord As Integer, ByRef lngGroupTone As Integer, ByRef SwapOption As String, Optional ByRef Value As Object = "(Missing Value)" & vbVerticalTab & vbFormFeed)

        VB6VariantMethods.FixOptionalParameter6(Value)

        Dim lngRecord As Integer
        Dim strTemp As String = String.Empty
        Dim oProvider As Iprovider

        oProvider = objTier.CurrentProvider
        For lngRecord = StartRecord To EndRecord
            strTemp = oProvider.Field(UIID).ValueString(lngRecord)
            ' StrComp is binary here, so only the exact text "Undefined" is cleared to empty.
            If StrComp(strTemp, "Undefined") = 0 Then
                strTemp = vbNullString
            End If
            ' With any other SwapOption the record is written back unchanged, apart from
            ' "Undefined" becoming empty.
            Select Case SwapOption
                Case "SwapGwithGroupTone"
                    strTemp = SwapTone1WithTone2(strTemp, "G", ConvertToneToString(lngGroupTone))
                Case "SwapGroupToneWithG"
                    strTemp = SwapTone1WithTone2(strTemp, ConvertToneToString(lngGroupTone), "G")
                Case "Both"
                    strTemp = SwapTone1WithTone2(strTemp, "G", ConvertToneToString(lngGroupTone))
                    ' G is swapped for the group tone before Value's tone is swapped for G, so the
                    ' second step works on the result of the first.
                    strTemp = SwapTone1WithTone2(strTemp, ConvertToneToString(Value), "G")
            End Select
            oProvider.Field(UIID).ValueString(lngRecord) = strTemp
        Next lngRecord

        oProvider = Nothing

    End Sub

End Module
