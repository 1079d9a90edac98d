Imports Garteno.XpaPublicInterface
Imports TerminalSupportSoftwareResources.Properties
Imports DorteTia.VB6Library
Imports Types
Imports XpaCore

Module modvalChannels

    ''' <summary>
    ''' True only when modvalEmergency.ValidateChannelID and the preset call sequence check both
    ''' pass. Value is stored only in that case.
    ''' </summary>
    Public Function ValidateChannelNetworkID(ByVal objTier As Itier, ByVal strUIID As String, ByVal Value As Object, ByVal lngRecordNr As Integer) As Boolean
        ValidateChannelNetworkID = False
        If modvalEmergency.ValidateChannelID(objTier, strUIID, Value, lngRecordNr) Then
            ' This runs before the new ID is written below, so it reads the network ID already
            ' stored for this record.
            If ValidatePresetSelcallAgainstTxFormat(objTier, lngRecordNr) Then
                ValidateChannelNetworkID = True
            End If
        End If

        If ValidateChannelNetworkID Then
            With objTier.CurrentProvider
                .Field("ChannelNetworkID_t9k").ValueLong(lngRecordNr) = Value
            End With
            ' Accepting a network ID, even an unchanged one, always clears the preset DTMF call
            ' sequence.
            objTier.CurrentProvider.Field("DTMFPresetCallSequence").ValueString(lngRecordNr) = String.Empty
        End If
    End Function

    Public Function ChannelsFinalValidation(ByRef objTier As Itier) As Boolean

        Dim lngCounter As Integer
        Dim lngMsgConstant As Integer
        Dim strMessage As String = String.Empty
        Dim blnMaritimeWarned As Boolean = False

        ' The result is True unless a preset sequence check fails or a Tx frequency is a distress
        ' frequency.
        ChannelsFinalValidation = True
        If Not ValidatePresetsForAllChannels(objTier) Then
            Return False
        End If

        With objTier.CurrentProvider
            For lngCounter = 1 To .Items(5).RecordCount
                ' The Tx frequency is converted from MHz text to whole Hz, so "156.525" gives
                ' 156525000. CDbl follows the current culture.
                lngMsgConstant = CInt(CDbl(.Field("TxFreq_t9k").ValueString(lngCounter)) * 1000000)
                strMessage = GetMaritimeFrequencyWarning(lngMsgConstant)
                If strMessage <> Nothing AndAlso Not blnMaritimeWarned Then
                    ' A maritime frequency only informs the user, once; it does not fail validation.
                    objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information)
                    blnMaritimeWarned = True
                End If
                lngMsgConstant = CInt(CDbl(.Field("TxFreq_t9k").ValueString(lngCounter)) * 1000000)
                strMessage = GetDistressBeaconFrequencyError(lngMsgConstant)
                If strMessage <> Nothing Then
                    objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                    Return False
                End If
            Next lngCounter
        End With
    End Function

    ''' <summary>
    ''' This rewrites every reference to the old channel ID with Value, but does not store Value in
    ''' strUIID itself. The user is asked once, at the first reference found. Declining there
    ''' returns False before any reference changes. With no references it returns True without a
    ''' prompt.
    ''' </summary>
    Public Function ValidateChannelID(ByRef objTier As Itier, ByRef strUIID As String, ByRef Value As Object, ByRef lngRecordNr As Integer) As Boolean
        Dim lngCounter As Integer
        Dim strMessage As String = String.Empty
        Dim blnReturnValue As Boolean
        Dim arrGroupEntities As Object = Nothing
        Dim objGroupEntity As Object = Nothing
        Dim lngSgRecordNr As Integer
        Dim strMemberChannel As String = String.Empty
        Dim lngMemberChannelNumber As Object = Nothing
        Dim strFunctionKey As String = String.Empty

        strMessage = Resources.ChangingThisChannelIdWillCauseAllReferencesToItToBeUpdated_Tk0_DoYouWishToProceed
        arrGroupEntities = New String() {"Priority1Channel_t9k", "Priority2Channel_t9k", "ScanPresetTxChannel_t9k", "GroupChannelUI_t9k", "EmChannel", "ActionParamPresetChannel", "ActionParamHomeChannel", "GPSPollResponseChannel"}
        blnReturnValue = False

        Dim MsgBoxResult As MsgBoxResult = MsgBoxResult.No
        Dim Provider As Types.Iprovider
        Dim i As Integer
        Provider = objTier.CurrentProvider
        i = Provider.Field(strUIID).ValueLong(lngRecordNr)
        ' The ID is unchanged, so there is nothing to update and no prompt.
        If i = Value Then
            Return True
        End If
        For Each objGroupEntity In arrGroupEntities
            lngSgRecordNr = Provider.Field(objGroupEntity).RecordCount
            For lngCounter = 1 To lngSgRecordNr
                lngMemberChannelNumber = Provider.Field(CStr(objGroupEntity)).ValueLong(lngCounter)
                If Not String.IsNullOrEmpty(CStr(lngMemberChannelNumber)) Then
                    If CInt(lngMemberChannelNumber) = i Then
                        ' Once the user answers Yes, later references, including the function keys
                        ' below, are rewritten without asking again.
                        If MsgBoxResult <> MsgBoxResult.Yes Then
                            MsgBoxResult = objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information Or MsgBoxStyle.YesNo, Environment.NewLine)
                        End If
                        If (MsgBoxResult <> MsgBoxResult.Yes) Then
                            GoTo ExitFunction
                        End If
                        Provider.Field(CStr(objGroupEntity)).ValueLong(lngCounter) = Value
                    End If
                End If
            Next
        Next

        For lngCounter = 1 To Provider.Items(15).RecordCount
            strMemberChannel = "FunctionKey" & lngCounter
            If Provider.DoesFieldExist(strMemberChannel) Then
                ' Only keys with action code 20 are examined. Their first parameter holds a
                ' channel ID as text, and CInt needs it to be numeric.
                If Provider.Field(strMemberChannel).ValueLong(1) = 20 Then
                    strFunctionKey = "FK" & lngCounter & "Parameter1"
                    If CInt(Provider.Field(strFunctionKey).ValueString(1)) = i Then
                        If MsgBoxResult <> MsgBoxResult.Yes Then
                            MsgBoxResult = objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information Or MsgBoxStyle.YesNo, Environment.NewLine)
                        End If
                        If (MsgBoxResult <> MsgBoxResult.Yes) Then
                            GoTo ExitFunction
                        End If
                        Provider.Field(strFunctionKey).ValueString(1) = Value
                    End If
                End If
            End If
        Next
        Return True
ExitFunction:
        Return blnReturnValue
    End Function

    ''' <summary>
    ''' This does not remove the record. It clears references and returns True when removal may go
    ''' ahead. The blocking checks (scan groups, programmable IO preset or home) run before any
    ''' change, so a refusal there leaves the data untouched. Later steps are not undone: declining
    ''' the emergency prompt keeps any function keys already cleared.
    ''' </summary>
    Public Function DeleteChannel(ByVal tier As Itier, ByVal recordNr As Integer) As Boolean
        Dim lngCounter As Integer
        Dim lngNetworkId As Integer
        Dim lngScanTableCount As Integer
        Dim lngSgtCounter As Integer
        Dim MsgBoxResult As MsgBoxResult
        Dim strMessage As String = String.Empty
        Dim strSGnFunctionKey As String = String.Empty
        Dim strFkParameter As String = String.Empty
        Dim strFkAction As String = String.Empty
        Dim strGrClass As String = String.Empty
        Dim fldFkRecordNr As Types.IdbField

        DeleteChannel = False
        With tier.CurrentProvider
            Dim fldChannelCtrSpc As Types.IdbField = .Items(5).Fields("ChannelIDTracker")
            Dim fldGroupChannel As Types.IdbField = .Items(18).Fields("GroupChannelUI")
            Dim fldAction As Types.IdbField = .Items(1108).Fields("Action")
            Dim fldHc As Types.IdbField = .Items(0).Fields("HomeChannel")
            Dim fldPC As Types.IdbField = .Items(0).Fields("PresetChannel")

            lngNetworkId = fldChannelCtrSpc.ValueLong(recordNr)
            strMessage = Resources.ThisChannelIsAMemberOfTheScanGroupsYouMustRemoveItFromTheScanGroupsBeforeItCanBeDeleted
            lngScanTableCount = fldGroupChannel.RecordCount

            For lngSgtCounter = lngScanTableCount To 1 Step -1
                If (lngNetworkId = fldGroupChannel.ValueLong(lngSgtCounter)) Then
                    tier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                    Return False
                End If
            Next

            For lngCounter = 1 To fldAction.RecordCount
                strGrClass = fldAction.ValueString(lngCounter)
                strMessage = Resources.ThisChannelIsAProgrammableIoPresetOrHomeChannelAndCanNotBeDeleted
                ' The stored action text is matched against resource strings, so both must hold
                ' the same text.
                If ((strGrClass = Resources.PresetChannel And fldPC.ValueLong(1) = lngNetworkId) Or _
                     strGrClass = Resources.HomeChannel And fldHc.ValueLong(1) = lngNetworkId) Then
                    strMessage = Resources.ThisChannelIsAProgrammableIoPresetOrHomeChannelAndCanNotBeDeleted
                    tier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                    Return False
                End If
            Next

            ' Function key references are handled only when the provider has no
            ' DSDBM_CHANNEL_CHANNEL_NUMBER item.
            If Not tier.CurrentProvider.DoesFieldExist("DSDBM_CHANNEL_CHANNEL_NUMBER") Then
                strMessage = Resources.ThisChannelIsReferencedByAFunctionKeyIfYouProceedTheActionOfTheFunctionKeyWillBeSetToNoneDoYouWishTo
                For lngCounter = 1 To tier.CurrentProvider.Items(15).RecordCount
                    strSGnFunctionKey = "FunctionKey" & lngCounter
                    If ((.DoesFieldExist(strSGnFunctionKey)) AndAlso (.Field("FunctionKey" & lngCounter).ValueLong(1) = 20)) Then
                        strFkParameter = "FK" & lngCounter & "Parameter1"
                        fldFkRecordNr = .Field(strFkParameter)
                        If CInt(fldFkRecordNr.ValueString(1)) = lngNetworkId Then
                            If MsgBoxResult <> MsgBoxResult.Yes Then
                                MsgBoxResult = tier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information)
                                If (MsgBoxResult <> MsgBoxResult.Yes) Then
                                    GoTo ExitFunction
                                End If
                            End If
                            .Field("FunctionKey" & lngCounter).ValueLong(1) = 0
                            fldFkRecordNr.ValueString(1) = String.Empty
                            .Field(strFkAction).ValueLong(1) = 0
                        End If
                    End If
                Next
            End If

            ' This reset makes the emergency step prompt again, even after a Yes for function
            ' keys.
            MsgBoxResult = MsgBoxResult.Retry
            strMessage = Resources.ThisChannelIsInUseAsADedicatedEmergencyChannelIfYouProceedTheEmergencyChannelTypeWillBeSetToCurrentD
            Dim fldNetworkTracker As Types.IdbField = .Items(21).Fields("NetworkIDTracker")
            Dim fldEc As Types.IdbField = .Items(53).Fields("ChannelIDTracker")
            Dim fldEct As Types.IdbField = .Items(53).Fields("ChannelType")

            For lngCounter = 1 To fldNetworkTracker.RecordCount
                If (fldEct.ValueLong(lngCounter) = 1 AndAlso fldEc.ValueLong(lngCounter) = lngNetworkId) Then
                    If MsgBoxResult <> MsgBoxResult.Yes Then
                        MsgBoxResult = tier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information)
                        If (MsgBoxResult <> MsgBoxResult.Yes) Then
                            GoTo ExitFunction
                        End If
                    End If
                    fldEct.ValueLong(lngCounter) = 0
                    fldEc.ValueLong(lngCounter) = 0
                End If
            Next

            MsgBoxResult = MsgBoxResult.Retry
            strMessage = Resources.ThisChannelIsInUseAsTheGpsPollResponseChannelIfYouProceedTheGpsPollResponseChannelTypeWillBeSetToCur

            Dim fldGPSPollResponseChannel As Types.IdbField = .Items(69).Fields("GPSPollResponseChannelIDTracker")
            Dim fldGPSPollResponseChannelType As Types.IdbField = .Items(69).Fields("GPSPollResponseChannelType")
            If (fldGPSPollResponseChannelType.ValueLong(1) = 1 AndAlso fldGPSPollResponseChannel.ValueLong(1) = lngNetworkId) Then
                If tier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) <> MsgBoxResult.Yes Then
                    GoTo ExitFunction
                End If

                fldGPSPollResponseChannelType.ValueLong(1) = 0
                fldGPSPollResponseChannel.ValueLong(1) = 0
            End If


            ' Home and preset references to the deleted channel move to record 1, or to record 2
            ' when record 1 is being deleted. For example, deleting record 1 makes them take
            ' record 2's ChannelIDTracker value.
            Dim nextRecordNr As Integer = 1
            If recordNr = 1 Then nextRecordNr = 2
            If fldHc.ValueLong(1) = lngNetworkId Then fldHc.ValueLong(1) = .Field("5.ChannelIDTracker").ValueLong(nextRecordNr)
            If fldPC.ValueLong(1) = lngNetworkId Then fldPC.ValueLong(1) = .Field("5.ChannelIDTracker").ValueLong(nextRecordNr)
        End With
        DeleteChannel = True
ExitFunction:
    End Function

    Public Function ValidateFrequency(ByRef objTier As Itier, ByRef UIID As String, ByRef RecordNr As Integer, ByRef Value As Object) As Boolean
        Dim strMessage As String = String.Empty
        Dim frequencyRange As ChanBandLimits
        Dim currentFrequencyRange As ChanBandLimits
        Dim strDivisor As String = String.Empty
        Dim strOldFrequency As String = String.Empty
        Dim strTxFreq As String = String.Empty
        Dim strTestValue As String = String.Empty
        Dim strNonNumeric As String = String.Empty
        Dim intDecimalPosition As Short
        Dim strDecimalPoint As String = String.Empty
        Dim blnValidated As Boolean = True
        Dim blnRxFreqValidated As Boolean
        Dim Response As MsgBoxResult
        Dim lngFrequency As Integer

        strDecimalPoint = CommonGlobals.DecimalSymbol

        If Not IsNumeric(Value) Then
            strMessage = Resources.InvalidFrequencyFormat
            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly)
            Return False
        End If

        ' Typed input is normalised to three digits before the decimal symbol. "4501250" becomes
        ' "450.1250" and "4501.25" becomes "450.125". A symbol at positions 1 to 4 is left alone.
        If VB6Methods.Len6(Value) > 3 Then
            intDecimalPosition = InStr(1, CStr(Value), strDecimalPoint, CompareMethod.Binary)
            If intDecimalPosition = 0 Then
                Value = Left(Value, 3) & strDecimalPoint & Right(Value, VB6Methods.Len6(Value) - 3)
            ElseIf intDecimalPosition > 4 Then
                strNonNumeric = Right(Value, VB6Methods.Len6(Value) - 3)
                Value = Left(Value, 3) & strDecimalPoint & Replace(strNonNumeric, strDecimalPoint, vbNullString)
            End If
        End If

        ' A zero frequency skips the band and step checks. It is stored as is and TxInhibit_t9k is
        ' cleared.
        If CSng(CommonGlobals.FormatMHz(Replace(CStr(Value), ".", strDecimalPoint))) = 0 Then
            Value = CommonGlobals.FormatMHz(CDbl(Value))
            objTier.CurrentProvider.Field(UIID).ValueString(RecordNr) = CStr(Value)
            objTier.CurrentProvider.Field("TxInhibit_t9k").ValueLong(RecordNr) = 0
        Else
            Value = CommonGlobals.FormatMHz(CDbl(Value))
            frequencyRange = mod9000BandLimits.GetBandLimitsByBandEnum(objTier.CurrentProvider.Field("Band_t9k").ValueLong(1))
            ' Working on a clone means nothing below alters the object returned by
            ' GetBandLimitsByBandEnum.
            currentFrequencyRange = frequencyRange.Clone
            strDivisor = currentFrequencyRange.Divisor
            Select Case UCase(UIID)
                Case "RXFREQ_T9K"
                    blnValidated = ValidateFrequencyForSubBands(objTier, CDbl(Value), currentFrequencyRange.RxSubBands, currentFrequencyRange.lngRxNumberSubBands)
                    If blnValidated Then
                        ' The silent second pass only sets blnRxFreqValidated, which allows Tx to
                        ' be filled from Rx below.
                        blnRxFreqValidated = ValidateFrequencyForSubBands(objTier, CDbl(Value), currentFrequencyRange.RxSubBands, currentFrequencyRange.lngRxNumberSubBands, True)
                    End If
                Case "TXFREQ_T9K"
                    blnValidated = ValidateFrequencyForSubBands(objTier, CDbl(Value), currentFrequencyRange.TxSubBands, currentFrequencyRange.lngTxNumberSubBands)
            End Select
            If Not blnValidated Then
                Return False
            End If

            strTestValue = String.Empty
            blnValidated = False
            ' Divisor holds step sizes in Hz separated by "|". The frequency passes if any step
            ' divides it exactly. For example, with "6250|12500", 450.0125 MHz = 450012500 Hz =
            ' 72002 × 6250, so it passes. CInt limits this to frequencies below about 2147.48 MHz.
            ' The loop ends when the list is used up, since Nothing compares equal to an empty
            ' string.
            Do
                If InStr(strDivisor, "|") > 0 Then
                    strTestValue = Left(strDivisor, InStr(strDivisor, "|") - 1)
                    strDivisor = Mid(strDivisor, VB6Methods.Len6(strTestValue) + 2)
                Else
                    strTestValue = strDivisor
                    strDivisor = String.Empty
                End If
                blnValidated = blnValidated Or (CInt(Value * 1000000) Mod CInt(CommonGlobals.CDblLocal(strTestValue)) = 0)
            Loop Until strDivisor = Nothing

            If Not blnValidated Then
                ' An off-step frequency is kept if the user answers Yes.
                strMessage = Resources.ThisFrequencyIsNotAStandardChannelIncrementieNotDivisibleBy62553125Or25Khz_Tk1_DoYouStillWantToConti
                Response = objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, Environment.NewLine)
                If Response = MsgBoxResult.Yes Then
                    blnValidated = True
                Else
                    Return False
                End If
            End If

            With objTier.CurrentProvider
                ' For Rx the value is stored here. For Tx this function does not store the value.
                If UCase(UIID) = "RXFREQ_T9K" Then
                    strOldFrequency = .Field(UIID).ValueString(RecordNr)
                    strTxFreq = .Field("TxFreq_t9k").ValueString(RecordNr)
                    .Field(UIID).ValueString(RecordNr) = CStr(Value)
                    ' Tx is copied from Rx only for a channel whose old Rx and Tx were both zero.
                    ' The copy happens after the maritime and distress checks, and only when the
                    ' FCC restriction does not apply.
                    If blnRxFreqValidated AndAlso _
                        (CSng(Replace(strOldFrequency, ".", strDecimalPoint)) = 0 And CSng(Replace(strTxFreq, ".", strDecimalPoint)) = 0) Then
                        lngFrequency = Value * 1000000
                        strMessage = GetMaritimeFrequencyWarning(lngFrequency)
                        If strMessage <> Nothing Then
                            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information)
                        End If
                        lngFrequency = Value * 1000000
                        strMessage = GetDistressBeaconFrequencyError(lngFrequency)
                        ' On Rx a distress match only warns. The function still returns True and
                        ' Tx is not filled in.
                        If strMessage <> Nothing Then
                            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                            .Field(UIID).ValueString(RecordNr) = CStr(Value)
                            Return blnValidated
                        Else
                            Dim fccCompliance As New CommonTier.FccCompliance()
                            Dim isRestricted As Boolean = fccCompliance.IsFccComplianceEnabledAndFrequencyRestricted(objTier.CurrentProvider, CDbl(Value))

                            If Not isRestricted Then
                                .Field("TxFreq_t9k").ValueString(RecordNr) = CStr(Value)
                            End If
                        End If
                    End If

                    If CSng(Replace(CStr(Value), ".", strDecimalPoint)) = 0 Then
                        .Field("TxInhibit_t9k").ValueLong(RecordNr) = 0
                    End If
                End If

                ' This matches only the exact casing "TxFreq_t9k", unlike the case-insensitive Rx
                ' test above. On Tx a distress match rejects the value.
                If UCase(UIID) = "TXFREQ_T9K" AndAlso UIID = "TxFreq_t9k" Then
                    lngFrequency = Value * 1000000
                    strMessage = GetMaritimeFrequencyWarning(lngFrequency)
                    If strMessage <> Nothing Then
                        objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information)
                    End If
                    lngFrequency = Value * 1000000
                    strMessage = GetDistressBeaconFrequencyError(lngFrequency)
                    If strMessage <> Nothing Then
                        objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                        Return False
                    End If
                End If
            End With
        End If
        ValidateFrequency = blnValidated
    End Function

    ''' <summary>
    ''' This check never returns False. A mismatch only shows a message and the result stays True.
    ''' Only channels whose signalling record is the first one are checked.
    ''' </summary>
    Public Function ValidatePresetSelcallAgainstTxFormat(ByRef objTier As Itier, ByVal lngRecordNr As Integer) As Boolean
        Dim lngSignallingRecordNr As Integer
        Dim strMessage As String = String.Empty
        Dim strTxFormat As String = String.Empty
        ValidatePresetSelcallAgainstTxFormat = True
        With objTier.CurrentProvider
            lngSignallingRecordNr = FindChannelsSignallingRecordNr(objTier, lngRecordNr)
            If lngSignallingRecordNr = 1 Then
                strTxFormat = .Field("TxFormat_t9k").ValueString(lngSignallingRecordNr)
                strMessage = Resources.TheChannelsFixedCallSequenceMustMatchTheTxFormat_Tk0_OneOrMoreBurstsRelatingToTheTxFormatAreCurrentl
                If (Not String.IsNullOrEmpty(.Field("5.TXCallBurstSeq").ValueString(lngRecordNr))) Or _
                (Not String.IsNullOrEmpty(.Field("5.StatusBurstSeq").ValueString(lngRecordNr))) Or _
                (Not String.IsNullOrEmpty(.Field("5.RepeaterBurstSeq").ValueString(lngRecordNr))) Or _
                (Not String.IsNullOrEmpty(.Field("5.CallerIDBurstSeq").ValueString(lngRecordNr))) Then
                    If String.IsNullOrEmpty(.Field("5.TXCallBurstSeq").ValueString(lngRecordNr)) Then
                        objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information, strTxFormat)
                        Exit Function
                    End If

                    If InStr(.Field("TxFormat_t9k").ValueString(lngSignallingRecordNr), "B") Then
                        If String.IsNullOrEmpty(.Field("5.RepeaterBurstSeq").ValueString(lngRecordNr)) Then
                            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information, strTxFormat)
                            Exit Function
                        End If
                    End If

                    If InStr(.Field("TxFormat_t9k").ValueString(lngSignallingRecordNr), "C") Then
                        If String.IsNullOrEmpty(.Field("5.CallerIDBurstSeq").ValueString(lngRecordNr)) Then
                            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information, strTxFormat)
                            Exit Function
                        End If
                    End If
                End If
            End If
        End With
    End Function

    ''' <summary>
    ''' These are the same burst rules as in ValidatePresetSelcallAgainstTxFormat, but applied to
    ''' every channel with any signalling record. It returns False at the first failing channel. If
    ''' any burst is set, a Tx call burst is required. A Tx format containing "B" also needs a
    ''' repeater burst, and one containing "C" needs a caller ID burst.
    ''' </summary>
    Public Function ValidatePresetsForAllChannels(ByVal objTier As Itier) As Boolean
        Dim lngSignallingRecordNr As Integer
        Dim strMessage As String = String.Empty
        ValidatePresetsForAllChannels = True
        Dim strChannelLabel As String
        Dim lngChannelNetworkId As Integer
        Dim lngCounter As Integer

        With objTier.CurrentProvider
            For lngCounter = 1 To .Field("ChannelID_t9k").RecordCount
                strChannelLabel = objTier.CurrentProvider.Items(5).Fields("ChannelLabel").ValueString(lngCounter)
                lngChannelNetworkId = objTier.CurrentProvider.Items(5).Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(lngCounter)
                lngSignallingRecordNr = FindChannelsSignallingRecordNr(objTier, lngCounter)
                ' Zero means the channel has no signalling record to check against.
                If lngSignallingRecordNr <> Nothing Then
                    If ((Not (String.IsNullOrEmpty(.Field("5.TXCallBurstSeq").ValueString(lngCounter)))) Or _
                    (Not (String.IsNullOrEmpty(.Field("5.StatusBurstSeq").ValueString(lngCounter)))) Or _
                    (Not (String.IsNullOrEmpty(.Field("5.RepeaterBurstSeq").ValueString(lngCounter)))) Or _
                    (Not (String.IsNullOrEmpty(.Field("5.CallerIDBurstSeq").ValueString(lngCounter))))) Then
                        If (String.IsNullOrEmpty(.Field("5.TXCallBurstSeq").ValueString(lngCounter))) Then
                            strMessage = Resources.TheChannel_DoesNotHaveATxCallBurstDefinedYouMustDefineATxCallBurstForThisChannelOrSetAllOfTheCha
                            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, lngChannelNetworkId.ToString, strChannelLabel)
                            Return False
                        End If

                        If (InStr(.Field("TxFormat_t9k").ValueString(lngSignallingRecordNr), "B") <> Nothing) Then
                            If ((String.IsNullOrEmpty(.Field("5.RepeaterBurstSeq").ValueString(lngCounter)))) Then
                                strMessage = Resources.TheChannel_DoesNotHaveARepeaterBurstDefinedYouMustDefineARepeaterBurstForThisChannelOrSetAllOfTh
                                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, lngChannelNetworkId.ToString, strChannelLabel)
                                Return False
                            End If
                        End If

                        If (InStr(.Field("TxFormat_t9k").ValueString(lngSignallingRecordNr), "C") <> Nothing) Then
                            If ((String.IsNullOrEmpty(.Field("5.CallerIDBurstSeq").ValueString(lngCounter)))) Then
                                strMessage = Resources.TheChannel_DoesNotHaveACallerIdBurstDefinedYouMustDefineACallerIdBurstForThisChannelOrSetAllOfTh
                                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, lngChannelNetworkId.ToString, strChannelLabel)
                                Return False
                            End If
                        End If
                    End If
                End If
            Next lngCounter
        End With

    End Function

    ''' <summary>
    ''' This is a linear search of NetworkID records. When nothing matches it returns the last
    ''' record number, which is indistinguishable from a match at that record.
    ''' </summary>
    Public Function FindChannelsNetworkRecordNr(ByRef objTier As Itier, ByVal lngRecordNr As Integer) As Integer
        Dim lngFieldValue As Integer
        Dim lngCounterNetworkRecordNr As Integer
        With objTier.CurrentProvider
            lngFieldValue = .Field("ChannelNetworkId_t9k").ValueLong(lngRecordNr)
            lngCounterNetworkRecordNr = 1

            While (lngFieldValue <> (.Field("NetworkID").ValueLong(lngCounterNetworkRecordNr)))
                If (lngCounterNetworkRecordNr = .Field("NetworkID").RecordCount) Then
                    Exit While
                End If
                lngCounterNetworkRecordNr = lngCounterNetworkRecordNr + 1
            End While
            FindChannelsNetworkRecordNr = lngCounterNetworkRecordNr
        End With
    End Function

    ''' <summary>
    ''' This returns 0 when the network's SignallingType is not 1, or when no SignalSystemId_t9k
    ''' matches its NetworkSignallingID.
    ''' </summary>
    Public Function FindChannelsSignallingRecordNr(ByRef objTier As Itier, ByVal lngRecordNr As Integer) As Integer
        Dim lngSignallingSystemId As Integer
        Dim lngCounterNetworkRecordNr As Integer
        Dim lngNetworkId As Integer
        Dim shtFieldValue As Short
        With objTier.CurrentProvider
            lngNetworkId = .Field("ChannelNetworkId_t9k").ValueLong(lngRecordNr)
            For lngCounterNetworkRecordNr = 1 To .Field("21.NetworkIDTracker").RecordCount
                If lngNetworkId = .Field("NetworkID").ValueLong(lngCounterNetworkRecordNr) Then
                    Exit For
                End If
            Next lngCounterNetworkRecordNr

            If .Field("SignallingType").ValueLong(lngCounterNetworkRecordNr) = 1 Then
                shtFieldValue = .Field("NetworkSignallingID").ValueLong(lngCounterNetworkRecordNr)
                For lngSignallingSystemId = 1 To .Field("SignalSystemId_t9k").RecordCount
                    If shtFieldValue = .Field("SignalSystemId_t9k").ValueLong(lngSignallingSystemId) Then
                        FindChannelsSignallingRecordNr = lngSignallingSystemId
                        Exit For
                    End If
                Next
            Else
                FindChannelsSignallingRecordNr = Nothing
            End If
        End With
    End Function

    ''' <summary>
    ''' Only turning power off (Value 0) is checked. If the channel is a dedicated emergency channel
    ''' (type 1), answering No rejects the change. Every other case returns True.
    ''' </summary>
    Public Function ValidateTxPower(ByRef objTier As Itier, ByRef UIID As String, ByRef Value As Object, ByRef RecordNr As Integer) As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim strMessage As String = String.Empty
        Dim toReturn As Boolean = True

        With objTier.CurrentProvider
            Select Case Value
                Case 0
                    i = .Field("5.ChannelIDTracker").ValueLong(RecordNr)
                    'Step through the Emergency channels table
                    For j = 1 To .Field("EmChannel").RecordCount
                        If .Field("EmChannelType").ValueLong(j) = 1 Then
                            If i = .Field("EmChannel").ValueLong(j) Then
                                strMessage = Resources.ThisChannelIsBeingUsedAsADedicatedEmergencyChannelAreYouSureYouWantToTurnOffTheTxPower
                                If objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                                    Return False
                                End If
                                Exit For
                            End If
                        End If
                    Next
            End Select
        End With
        Return toReturn
    End Function

    ''' <summary>
    ''' dblValue is in MHz, while sub-band limits and tolerances are in Hz. Only the first
    ''' lngNumberOfSubBands entries are read. A value inside any sub-band passes silently. Outside
    ''' all sub-bands but within a tolerance margin, or in factory mode, the user may choose to
    ''' continue; with blnSilent it is accepted without asking. Otherwise it fails. For example, a
    ''' 400000000 Hz minimum with a 1000000 Hz tolerance lets 399.5 MHz through after a prompt.
    ''' </summary>
    Public Function ValidateFrequencyForSubBands(ByRef objTier As Itier, ByRef dblValue As Double, ByRef SubBands() As ChanSubBands, ByRef lngNumberOfSubBands As Integer, Optional ByVal blnSilent As Boolean = False) As Boolean
        Dim blnWithinRange As Boolean
        Dim blnWithinRangeWithTolerances As Boolean
        Dim strMessage As String = String.Empty
        Dim strRanges As String = String.Empty
        Dim lngSelectedValueHz As Double
        Dim lngCounter As Integer

        blnWithinRange = False
        blnWithinRangeWithTolerances = False
        lngSelectedValueHz = dblValue * 1000000

        ValidateFrequencyForSubBands = True

        For lngCounter = 0 To (lngNumberOfSubBands) - 1
            ' This builds the list shown in messages, such as ", 136-174, 400-470". The leading ",
            ' " is cut off below.
            strRanges = strRanges & ", " & SubBands(lngCounter).SubBandMinFreq / 1000000 & "-" & SubBands(lngCounter).SubBandMaxFreq / 1000000
            With SubBands(lngCounter)
                If lngSelectedValueHz >= .SubBandMinFreq And lngSelectedValueHz <= .SubBandMaxFreq Then
                    blnWithinRange = True
                ElseIf lngSelectedValueHz >= .SubBandMinFreq - .SubBandMinTolerance And lngSelectedValueHz <= .SubBandMaxFreq + .SubBandMaxTolerance Then
                    blnWithinRangeWithTolerances = True
                End If
            End With
        Next

        If Not blnWithinRange Then
            strRanges = Mid$(strRanges, 3)
            If (Not objTier.CurrentProvider.GetFactoryMode) And (Not blnWithinRangeWithTolerances) Then
                strMessage = Resources.TheValueEnteredIsOutsideTheAllowableRangesForThisBand_Tk0_Mhz
                If Not blnSilent Then objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, New String() {strRanges})
                Return False
            Else
                strMessage = Resources.TheValueEnteredIsOutsideTheAllowableRangesForThisBand_Tk0_MhzDoYouWishToContinueWithThisValue
                If Not blnSilent Then
                    ' Any answer other than No keeps the value.
                    If objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information Or MsgBoxStyle.YesNo, New String() {strRanges}) = MsgBoxResult.No Then
                        Return False
                    End If
                End If
            End If
        End If
    End Function

End Module
