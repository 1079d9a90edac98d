Imports Types

Friend Class clsTDMA
    Const cMax_FFSK_Packet_Size As Short = 46 'Maximum packet size for FFSK Voice
    Const cMax_THSD_Packet_Size As Short = 84 'Maximum packet size when using THSD modulation

    Public Function IsformValid(ByRef objTier As Itier) As Boolean
        ' The channels are put in ID order before the form is accepted. This always returns True.
        SortTDMAChannels(objTier)
        Return True
    End Function

    Public Function AddTDMAChannel(ByRef objTier As Itier) As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim m As Integer
        Dim lngChanID As Integer
        Dim strComboItems As New List(Of String)
        Dim blnIsValid As Boolean
        Dim blnUpdateUIOnFieldChange As Boolean
        With objTier.CurrentProvider
            blnUpdateUIOnFieldChange = .UpdateUIOnFieldChange
            ' UI updates are switched off so writing the ID does not refresh the screen. The
            ' caller's setting is restored afterwards.
            .UpdateUIOnFieldChange = False

            m = .Items.Item(81).RecordCount
            i = 0
            ' The new record's ID is set to -1 first so its own leftover value is not counted as
            ' taken when free IDs are listed.
            .Field("DSDBM_TDMA_CHANNEL_ID").ValueLong(m) = -1
            ''==get an available Traffic Id
            If objTier.ProviderOwner.GetComboItemsByUIID(objTier.CurrentProvider, "DSDBM_TDMA_CHANNEL_ID", m, strComboItems) Then
                ' This takes the first free ID offered, or 0 if no list comes back.
                i = strComboItems(0)
            End If

            .Field("DSDBM_TDMA_CHANNEL_ID").ValueLong(m) = i  'Set available TDMA ID for Auto increment This will not Write in

            .UpdateUIOnFieldChange = blnUpdateUIOnFieldChange
        End With
        AddTDMAChannel = True
    End Function

    Public Function InsertTDMAChannel(ByRef objTier As Itier, ByRef RecordNr As Integer) As Boolean
        Dim i As Integer
        Dim blnUpdateUIOnFieldChange As Boolean
        Dim strComboItems As New List(Of String)
        With objTier.CurrentProvider
            blnUpdateUIOnFieldChange = .UpdateUIOnFieldChange
            .UpdateUIOnFieldChange = False

            With .Field("DSDBM_TDMA_CHANNEL_ID")
                .ValueLong(RecordNr) = GetAvailableTDMAChannelIDs(objTier.CurrentProvider, "DSDBM_TDMA_CHANNEL_ID", RecordNr, strComboItems)
            End With
            ' UI updates are briefly forced on so the grid refresh takes effect, then the caller's
            ' setting is put back.
            .UpdateUIOnFieldChange = True
            objTier.Messenger.RefreshGridByUIID("DSDBM_TDMA_CHANNEL_ID")
            .UpdateUIOnFieldChange = blnUpdateUIOnFieldChange
        End With
        SortTDMAChannels(objTier)
        InsertTDMAChannel = True
    End Function
    Public Sub OnPostRead(ByRef objTier As Itier)
        Dim objProvider As Iprovider = objTier.CurrentProvider
        ' IDs are renumbered first, then Hz is converted into the MHz text fields and sync words
        ' into hex. This mirrors SetChannelFrequencies and SetSYNCSequence.
        SetChannelIds(objProvider)
        GetChannelFrequencies(objProvider)
        GetSYNCSequence(objProvider)
    End Sub

    Public Sub OnPreWrite(ByRef objTier As Itier)
        Exit Sub
    End Sub

    Public Sub SetChannelFrequencies(ByRef Provider As Iprovider)
        Dim i As Integer
        With Provider.Items.Item(81)
            ' MHz text is converted back to Hz, the inverse of GetChannelFrequencies. The loop
            ' bound comes from the ID field's record count.
            For i = 1 To .Fields.Item("DSDBM_TDMA_CHANNEL_ID").RecordCount
                .Fields.Item("DSDBM_TDMA_CHANNEL_RX_FREQUENCY").ValueLong(i) = XpaCore.CommonGlobals.ConvertMHzToHz(.Fields.Item("DSDBM_TDMA_CHANNEL_RX_FREQ_UI").ValueString(i))
                .Fields.Item("DSDBM_TDMA_CHANNEL_TX_FREQUENCY").ValueLong(i) = XpaCore.CommonGlobals.ConvertMHzToHz(.Fields.Item("DSDBM_TDMA_CHANNEL_TX_FREQ_UI").ValueString(i))
            Next
        End With

    End Sub
    Public Sub SetChannelIds(ByRef Provider As Iprovider)
        Dim i As Integer
        With Provider.Items.Item(81)
            For i = 1 To .RecordCount
                ' IDs follow record order, starting at 0 for record 1, so any gaps from the stored
                ' data are removed on read.
                .Fields.Item("DSDBM_TDMA_CHANNEL_ID").ValueLong(i) = (i - 1)
            Next
        End With

    End Sub

    Public Function GetAvailableTDMAChannelIDs(ByVal Provider As Iprovider, ByVal UIID As String, ByVal RecordNr As Integer, ByVal xComboItems As List(Of String)) As Integer
        Dim i As Integer, j As Integer
        Dim fldSrcPath As IdbField

        'Do not repeat this for new blank record 
        If RecordNr = 0 Then
            Exit Function
        End If

        fldSrcPath = Provider.Field("DSDBM_TDMA_CHANNEL_ID")
        xComboItems.Clear()
        ' Candidate IDs are 0 to RecordCount-1, stored as text. IndexOf therefore compares each
        ' record's ID in its text form. For example, with IDs 0, 1, 3, -1 the candidates {0,1,2,3}
        ' shrink to {2}, and 2 is returned.
        For i = 0 To fldSrcPath.RecordCount - 1
            xComboItems.Add(i)
        Next
        For j = 1 To fldSrcPath.RecordCount
            i = xComboItems.IndexOf(fldSrcPath.ValueLong(j))
            If i >= 0 Then
                xComboItems.RemoveAt(i)
            End If
        Next

        GetAvailableTDMAChannelIDs = xComboItems.Item(0)
    End Function
    Private Sub SortTDMAChannels(ByVal objTier As Itier)
        Dim arrSortFields() As IdbField
        Dim blnUpdateUIOnFieldChange As Boolean
        Dim objProvider As Iprovider

        With objTier.CurrentProvider
            objProvider = objTier.CurrentProvider
            With objProvider
                blnUpdateUIOnFieldChange = .UpdateUIOnFieldChange
                Try
                    ' UI updates are forced on so the grid shows the sorted order. Finally
                    ' restores the caller's setting even if sorting throws.
                    .UpdateUIOnFieldChange = True
                    ReDim arrSortFields(0)
                    arrSortFields(0) = .Field("DSDBM_TDMA_CHANNEL_ID")
                    .Items(81).SortValuesByField(arrSortFields, -1)
                    objTier.Messenger.RefreshGridByUIID("DSDBM_TDMA_CHANNEL_ID")
                Finally
                    .UpdateUIOnFieldChange = blnUpdateUIOnFieldChange
                End Try
            End With
        End With


    End Sub
    Public Function OnDeleteTDMAChannel(ByRef objTier As Itier, ByRef lngRecordNr As Integer) As Boolean
        OnDeleteTDMAChannel = True
    End Function
    Public Sub SetSYNCSequence(ByRef Provider As Iprovider)
        Dim i As Integer, lngSyncWord As Integer
        Dim strSync As String
        strSync = String.Empty
        With Provider.Items.Item(81)
            For i = 1 To .RecordCount
                strSync = .Fields.Item("DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD_HEX").ValueString(i)
                ' The hex text from the UI becomes the stored numeric sync word. GetSYNCSequence
                ' does the reverse on read.
                lngSyncWord = ConvertHexToNumeric(strSync)
                .Fields.Item("DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD").ValueLong(i) = lngSyncWord
            Next
        End With
    End Sub
    Public Sub GetSYNCSequence(ByRef Provider As Iprovider)
        Dim i As Integer, lngSyncWord As Integer
        Dim strSync As String

        strSync = String.Empty
        With Provider.Items.Item(81)
            For i = 1 To .RecordCount
                lngSyncWord = .Fields.Item("DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD").ValueLong(i)
                strSync = ConvertNumericToHex(lngSyncWord, True)
                .Fields.Item("DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD_HEX").ValueString(i) = strSync
            Next
        End With
    End Sub
    Public Function ValidatePacketSize(ByVal objTier As Itier, ByVal lngModScheme As Integer, ByVal lngPacketSize As Integer) As Boolean
        Dim strErrMessage As String
        Dim blnIsValid As Boolean
        strErrMessage = String.Empty

        ' The limits are inclusive, so 46 is still accepted for FFSK. Any other scheme value skips
        ' the size check and is valid.
        Select Case lngModScheme
            Case 0, 1 'FFSK
                If lngPacketSize > cMax_FFSK_Packet_Size Then
                    strErrMessage = String.Format(TerminalSupportSoftwareResources.Properties.Resources.PacketSizeCannotBeMoreThan_Tk0_IfModulationSchemeIsFfsk, cMax_FFSK_Packet_Size)
                End If
            Case 2, 3 'THSD
                If lngPacketSize > cMax_THSD_Packet_Size Then
                    strErrMessage = String.Format(TerminalSupportSoftwareResources.Properties.Resources.PacketSizeCannotBeMoreThan_Tk0_IfModulationSchemeIsThsd, cMax_THSD_Packet_Size)
                End If
        End Select

        If Not String.IsNullOrEmpty(strErrMessage) Then
            objTier.Messenger.MsgBox(strErrMessage, MsgBoxStyle.Exclamation)
            blnIsValid = False
        Else
            blnIsValid = True
        End If
        Return blnIsValid
    End Function
    Public Function ValidateModulationScheme(ByVal objTier As Itier, ByVal lngModScheme As Integer, ByVal lngRecordNr As Integer) As Boolean
        Dim strErrMessage As String = String.Empty

        If lngModScheme = 2 Or lngModScheme = 3 Then
            'Bandwidth 2 is 25 kHz
            If lngModScheme = 3 AndAlso objTier.CurrentProvider.Items(81).Fields("DSDBM_TDMA_CHANNEL_BANDWIDTH").ValueLong(lngRecordNr) <> 2 Then
                strErrMessage = TerminalSupportSoftwareResources.Properties.Resources.ThisModulationSchemeRequiresTheChannelBandwidthToBeSetTo25KhzdoYouWantToContinue
                If objTier.Messenger.MsgBox(strErrMessage, MsgBoxStyle.Information Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    objTier.CurrentProvider.Items(81).Fields("DSDBM_TDMA_CHANNEL_BANDWIDTH").ValueLong(lngRecordNr) = 2
                Else
                    Return False
                End If
            End If

            ' Both THSD schemes force the scrambler to 1.
            objTier.CurrentProvider.Items(81).Fields("DSDBM_TDMA_CHANNEL_SCRAMBLER").ValueLong(lngRecordNr) = 1
        End If
        Return True
    End Function


    Public Function ValidateFrequency(ByVal objTier As Itier, ByVal UIID As String, ByVal RecordNr As Integer, ByRef Value As Object) As Boolean
        Dim strErrMessage As String
        Dim strDivisor As String
        Dim strDivisor_1 As String
        Dim lngFrequency As Integer
        Dim strObjValue As String
        Dim dblValue As Double
        Dim blnIsValid As Boolean
        Dim objProvider As Iprovider
        Dim strDecimalSymbol As String
        Dim strRxErrMessage As String
        Dim udtBandLimits As T9000.ChanBandLimits
        Dim udtModuleBandLimits As T9000.ChanBandLimits
        Dim blnIsRxValid As Boolean
        Dim blnChanSpacingIsStandard As Boolean
        Dim msgResult As MsgBoxResult
        Dim RxTx_Divergence As Boolean
        Dim strMaritimeFrequencyWarning As String
        strObjValue = String.Empty
        strDivisor = String.Empty
        strDivisor_1 = String.Empty
        strRxErrMessage = String.Empty
        strDecimalSymbol = String.Empty
        strMaritimeFrequencyWarning = String.Empty
        blnIsValid = True
        strDecimalSymbol = XpaCore.CommonGlobals.DecimalSymbol
        If Not IsNumeric(Value) Then
            strErrMessage = TerminalSupportSoftwareResources.Properties.Resources.InvalidFrequencyFormat
            objTier.Messenger.MsgBox(strErrMessage, MsgBoxStyle.Exclamation)
            Return False
        End If
        strObjValue = Value

        strObjValue = modTierSupport.gobjLocalTier.ChannelUtils.AutoCorrectFrequency(strObjValue)
        dblValue = CDbl(strObjValue)
        ' CInt rounds to whole Hz, for example 156.8 becomes 156800000. All later range and
        ' divisor checks work in Hz.
        lngFrequency = CInt(dblValue * 1000000)
        objProvider = objTier.CurrentProvider
        strObjValue = XpaCore.CommonGlobals.FormatMHz(dblValue)
        ' Value is handed back in formatted MHz before any check runs, so the caller sees the
        ' normalized text even when the value is rejected.
        Value = strObjValue


        ' Zero means an unset channel. It is stored and accepted without any band, spacing or
        ' distress checks.
        If lngFrequency = 0 Then
            objProvider.Field(UIID).ValueString(RecordNr) = strObjValue
            GoTo _Exit
        End If

        udtModuleBandLimits = GetBandLimitsByBandEnum(objTier.CurrentProvider.Field("Band_t9k").ValueLong(1))
        udtBandLimits = udtModuleBandLimits.Clone()

        strDivisor = udtBandLimits.Divisor

        Select Case UCase(UIID)
            Case "DSDBM_TDMA_CHANNEL_RX_FREQ_UI"
                blnIsRxValid = ValidateFrequencyForSubBands(objTier, dblValue, udtBandLimits.RxSubBands, udtBandLimits.lngRxNumberSubBands)
                ' The repeat call passes blnSilent so the user is not prompted twice. Its result
                ' becomes the return value. For Tx, blnIsValid stays True.
                If blnIsRxValid Then blnIsValid = ValidateFrequencyForSubBands(objTier, dblValue, udtBandLimits.RxSubBands, udtBandLimits.lngRxNumberSubBands, True)

            Case "DSDBM_TDMA_CHANNEL_TX_FREQ_UI"
                blnIsRxValid = ValidateFrequencyForSubBands(objTier, dblValue, udtBandLimits.TxSubBands, udtBandLimits.lngTxNumberSubBands)
        End Select

        ' This also returns False for any UIID other than the Rx and Tx fields, because
        ' blnIsRxValid keeps its default.
        If Not blnIsRxValid Then Exit Function

        strDivisor_1 = String.Empty
        blnChanSpacingIsStandard = False

        Do
            If InStr(strDivisor, "|") > 0 Then
                strDivisor_1 = Left(strDivisor, InStr(strDivisor, "|") - 1)
                strDivisor = Mid(strDivisor, (Len(strDivisor_1) + 2))
            Else
                strDivisor_1 = strDivisor
                strDivisor = String.Empty
            End If
            ' A frequency counts as standard if it divides evenly by any one divisor in the list.
            ' For example, with "6250|25000", 156800000 Mod 6250 = 0 passes.
            blnChanSpacingIsStandard = blnChanSpacingIsStandard Or (lngFrequency Mod CInt(XpaCore.CommonGlobals.CDblLocal(strDivisor_1)) = 0)
        Loop Until strDivisor = Nothing

        If Not blnChanSpacingIsStandard Then
            strErrMessage = TerminalSupportSoftwareResources.Properties.Resources.ThisFrequencyIsNotAStandardChannelIncrementieNotDivisibleBy62553125Or25Khz_Tk1_DoYouStillWantToConti
            msgResult = objTier.Messenger.MsgBox(strErrMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, Environment.NewLine)
            If msgResult = MsgBoxResult.Yes Then
                blnChanSpacingIsStandard = True
            Else
                Return False
            End If

        End If

        With objProvider
            If UCase(UIID) = "DSDBM_TDMA_CHANNEL_RX_FREQ_UI" Then
                strRxErrMessage = .Field(UIID).ValueString(RecordNr)
                strMaritimeFrequencyWarning = .Field("DSDBM_TDMA_CHANNEL_TX_FREQ_UI").ValueString(RecordNr)
                .Field(UIID).ValueString(RecordNr) = strObjValue
                ' The previous Rx text and the current Tx text are read before the new Rx is
                ' written. Only when both were zero, as on a fresh channel, is Tx set to the same
                ' value as Rx. The "." is swapped for the local decimal symbol because CSng parses
                ' by the current culture.
                If blnIsRxValid AndAlso (CSng(Replace(strRxErrMessage, ".", strDecimalSymbol)) = 0 And CSng(Replace(strMaritimeFrequencyWarning, ".", strDecimalSymbol)) = 0) Then
                    'Apply Duplex Check
                    strErrMessage = GetMaritimeFrequencyWarning(lngFrequency)
                    If strErrMessage <> Nothing Then objTier.Messenger.MsgBox(strErrMessage, MsgBoxStyle.Information)
                    strErrMessage = GetDistressBeaconFrequencyError(lngFrequency)
                    ' On a beacon frequency the Tx field is left as it was. The Rx value stays
                    ' written and the function still returns blnIsValid.
                    If strErrMessage <> Nothing Then
                        objTier.Messenger.MsgBox(strErrMessage, MsgBoxStyle.Exclamation)
                        .Field(UIID).ValueString(RecordNr) = strObjValue
                        GoTo _Exit
                    Else
                        .Field("DSDBM_TDMA_CHANNEL_TX_FREQ_UI").ValueString(RecordNr) = strObjValue
                    End If
                End If
            End If

            If UCase(UIID) = "DSDBM_TDMA_CHANNEL_TX_FREQ_UI" Then

                strErrMessage = GetMaritimeFrequencyWarning(lngFrequency)
                If strErrMessage <> Nothing Then
                    objTier.Messenger.MsgBox(strErrMessage, MsgBoxStyle.Information)
                End If
                strErrMessage = GetDistressBeaconFrequencyError(lngFrequency)
                If strErrMessage <> Nothing Then
                    objTier.Messenger.MsgBox(strErrMessage, MsgBoxStyle.Exclamation)
                    ' On Tx, a maritime frequency only warns, but a beacon frequency is rejected.
                    Return False
                End If
            End If

        End With
_Exit:
        ValidateFrequency = blnIsValid

    End Function

    Private Function ValidateFrequencyForSubBands(ByRef objTier As Itier, ByRef dblValue As Double, ByRef SubBands() As ChanSubBands, ByRef lngNumberOfSubBands As Integer, Optional ByVal blnSilent As Boolean = False) As Boolean
        Dim blnNormalairValidated As Boolean
        Dim blnNormalFreqTol As Boolean
        Dim lngFrequency As Double
        Dim lngIndex As Integer
        Dim strErrMessage As String = String.Empty
        Dim strAllowableBands As String = String.Empty

        blnNormalairValidated = False
        blnNormalFreqTol = False
        lngFrequency = dblValue * 1000000
        ValidateFrequencyForSubBands = True
        For lngIndex = 0 To lngNumberOfSubBands - 1
            strAllowableBands += ", " & SubBands(lngIndex).SubBandMinFreq / 1000000 & "-" & SubBands(lngIndex).SubBandMaxFreq / 1000000
            With SubBands(lngIndex)
                If (lngFrequency >= .SubBandMinFreq And lngFrequency <= .SubBandMaxFreq) Then
                    'Normal Operation
                    blnNormalairValidated = True
                ElseIf (lngFrequency >= (.SubBandMinFreq - .SubBandMinTolerance) And lngFrequency <= (.SubBandMaxFreq + .SubBandMaxTolerance)) Then
                    'Out of Tolerance
                    blnNormalFreqTol = True
                End If
            End With
        Next

        ' A value inside any sub-band passes outright. Outside all of them, it still gets a Yes/No
        ' prompt if it lies within a sub-band's tolerance or factory mode is on. Otherwise it is
        ' refused. With zero sub-bands nothing matches and the range list is empty.
        If blnNormalairValidated = False Then
            ' This drops the leading ", " left by the join, so "136-174" is shown rather than ",
            ' 136-174".
            strAllowableBands = Mid(strAllowableBands, 3)
            If objTier.CurrentProvider.GetFactoryMode = False And Not blnNormalFreqTol Then
                strErrMessage = TerminalSupportSoftwareResources.Properties.Resources.TheValueEnteredIsOutsideTheAllowableRangesForThisBand_Tk0_Mhz

                If Not blnSilent Then objTier.Messenger.MsgBox(strErrMessage, MsgBoxStyle.Exclamation, strAllowableBands)

                Return False
            Else
                strErrMessage = TerminalSupportSoftwareResources.Properties.Resources.TheValueEnteredIsOutsideTheAllowableRangesForThisBand_Tk0_MhzDoYouWishToContinueWithThisValue
                If Not blnSilent Then
                    If objTier.Messenger.MsgBox(strErrMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, strAllowableBands) = MsgBoxResult.No Then
                        Return False
                    End If
                End If

            End If
        End If
        Return ValidateFrequencyForSubBands
    End Function

    Private Function GetMaritimeFrequencyWarning(ByVal lngFrequency As Integer) As String
        Const cMaritimeDistressFreqMin As Integer = 156425000
        Const cMaritimeDistressFreqMax As Integer = 157175000

        Dim strErrMessage As String = String.Empty

        ' Both bounds are inclusive. An empty string means no warning, and callers test it with <>
        ' Nothing.
        If lngFrequency >= cMaritimeDistressFreqMin And lngFrequency <= cMaritimeDistressFreqMax Then
            Return TerminalSupportSoftwareResources.Properties.Resources.DistressAndSafetyFrequencies & Environment.NewLine & Environment.NewLine & TerminalSupportSoftwareResources.Properties.Resources.TheFrequencyRange1568Mhz375KhzAreReservedWorldwideForUseAsMaritimeDistressFrequenciesDoNotProgramTran
        End If
        Return strErrMessage
    End Function


    Private Function GetDistressBeaconFrequencyError(ByVal lngFrequency As Integer) As String
        Const cDistressBeaconFreq1_Min As Integer = 242995000
        Const cDistressBeaconFreq1_Max As Integer = 243005000
        Const cDistressBeaconFreq2_Min As Integer = 406000000
        Const cDistressBeaconFreq2_Max As Integer = 406100000

        Dim strErrMessage As String = String.Empty
        ' And binds tighter than Or, so this reads as the 243 MHz range or the 406.0 to 406.1 MHz
        ' range, both bounds inclusive. A match is a hard error for callers.
        If lngFrequency >= cDistressBeaconFreq1_Min And lngFrequency <= cDistressBeaconFreq1_Max _
            Or lngFrequency >= cDistressBeaconFreq2_Min And lngFrequency <= cDistressBeaconFreq2_Max Then
            Return TerminalSupportSoftwareResources.Properties.Resources.DistressAndSafetyFrequencies & Environment.NewLine & Environment.NewLine & TerminalSupportSoftwareResources.Properties.Resources.TheFrequencyRanges243Mhz5KhzAnd4060To4061MhzAreReservedWorldwideForUseByDistressBeaconsYouCannotProgr
        End If
        Return strErrMessage
    End Function


    Public Sub GetChannelFrequencies(ByRef Provider As Iprovider)
        Dim i As Integer
        With Provider
            For i = 1 To .Field("DSDBM_TDMA_CHANNEL_ID").RecordCount
                .Field("DSDBM_TDMA_CHANNEL_RX_FREQ_UI").ValueString(i) = XpaCore.CommonGlobals.ConvertHzToMHz(.Items.Item(81).Fields.Item("DSDBM_TDMA_CHANNEL_RX_FREQUENCY").ValueLong(i))
                .Field("DSDBM_TDMA_CHANNEL_TX_FREQ_UI").ValueString(i) = XpaCore.CommonGlobals.ConvertHzToMHz(.Items.Item(81).Fields.Item("DSDBM_TDMA_CHANNEL_TX_FREQUENCY").ValueLong(i))
            Next
        End With
    End Sub

    Public Function OnChangeBand(ByRef objTier As Itier, ByVal lngBand As Integer, ByVal lngRec As Integer, ByRef blnConfirmed As Boolean) As Boolean
        Dim i As Integer
        Dim dblFreq_Rx, dblFreq_Tx As Double
        Dim j As Integer
        Dim blnValsOutOfRange As Boolean
        Dim strErrMessage As String = String.Empty

        Dim udtBandLimits As T9000.ChanBandLimits
        Dim udtModuleBandLimits As T9000.ChanBandLimits
        blnValsOutOfRange = False
        
        OnChangeBand = True
        udtModuleBandLimits = GetBandLimitsByBandEnum(lngBand)
        udtBandLimits = udtModuleBandLimits.Clone()


        With objTier.CurrentProvider
            With .Items.Item(81)

                For i = 1 To .RecordCount
                    dblFreq_Tx = CDbl(.Fields.Item("DSDBM_TDMA_CHANNEL_TX_FREQ_UI").ValueString(i)) * 1000000
                    dblFreq_Rx = CDbl(.Fields.Item("DSDBM_TDMA_CHANNEL_RX_FREQ_UI").ValueString(i)) * 1000000
                    If (dblFreq_Tx <> 0 And (dblFreq_Tx > udtBandLimits.FreqMax Or dblFreq_Tx < udtBandLimits.FreqMin)) _
                        Or (dblFreq_Rx <> 0 And (dblFreq_Rx > udtBandLimits.FreqMax Or dblFreq_Rx < udtBandLimits.FreqMin)) Then

                        ' When both the Tx and Rx values (zero is blank) are within 10 MHz of the
                        ' new band's limits, only a one-time notice is given. Farther values need
                        ' confirmation and are then cleared.
                        If (dblFreq_Tx = 0 Or (dblFreq_Tx <= udtBandLimits.FreqMax + 10000000 And dblFreq_Tx >= (udtBandLimits.FreqMin - 10000000))) _
                            And (dblFreq_Rx = 0 Or (dblFreq_Rx <= udtBandLimits.FreqMax + 10000000 And dblFreq_Rx >= (udtBandLimits.FreqMin - 10000000))) Then
                            If blnValsOutOfRange = False Then
                                strErrMessage = TerminalSupportSoftwareResources.Properties.Resources.YouHaveOneOrMoreTdmaChannelsWithFrequenciesFallingOutsideTheAllowableRangeForThisBand_Tk0__Tk1_ButFa
                                objTier.Messenger.MsgBox(strErrMessage, MsgBoxStyle.Information, XpaCore.CommonGlobals.ConvertHzToMHz(udtBandLimits.FreqMin), XpaCore.CommonGlobals.ConvertHzToMHz(udtBandLimits.FreqMax))
                                blnValsOutOfRange = True
                            End If
                        Else
                            strErrMessage = TerminalSupportSoftwareResources.Properties.Resources.YouHaveOneOrMoreTdmaChannelsWithFrequenciesFallingOutsideTheRangeDefinedByTheNewBandIfYouProceedThes
                            ' blnConfirmed is ByRef, so one Yes covers every later record and any
                            ' later call that passes the same flag. A No returns False, but
                            ' earlier records may already have had their noise blanker cleared.
                            If blnConfirmed = False Then
                                If objTier.Messenger.MsgBox(strErrMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.No Then
                                    Return False
                                Else
                                    blnConfirmed = True
                                End If
                            End If
                            If blnConfirmed = True Then
                                If (dblFreq_Tx <> 0 And (dblFreq_Tx > udtBandLimits.FreqMax Or dblFreq_Tx < udtBandLimits.FreqMin)) Then
                                    ' Clearing a field to "000.000000" puts it back to the unset
                                    ' zero frequency.
                                    .Fields.Item("DSDBM_TDMA_CHANNEL_TX_FREQ_UI").ValueString(i) = "000.000000"
                                End If
                                If (dblFreq_Rx <> 0 And (dblFreq_Rx > udtBandLimits.FreqMax Or dblFreq_Rx < udtBandLimits.FreqMin)) Then
                                    .Fields.Item("DSDBM_TDMA_CHANNEL_RX_FREQ_UI").ValueString(i) = "000.000000"
                                End If
                            End If
                        End If
                    End If
                    ' For the VHF marine and military bands the noise blanker setting is kept. For
                    ' every other band it is forced off on each record.
                    If udtBandLimits.BandType = rfbandVHFMarine_t Or udtBandLimits.BandType = rfbandVHFMilitary_t Or udtBandLimits.BandType = rfbandVHFMilitary30kHz_t Then Continue For
                    .Fields.Item("DSDBM_TDMA_CHANNEL_NOISE_BLANKER_ENABLED").ValueLong(i) = 0
                Next
            End With
        End With
    End Function
    Public Function OnChangeChannelBandwidth(ByRef objTier As Itier, ByVal lngBandwidth As Integer, ByVal lngRecordNr As Integer) As Boolean
        Dim strErrMessage As String = String.Empty

        'Modulation scheme 3 is THSD at 19.2 kbps
        OnChangeChannelBandwidth = Not (objTier.CurrentProvider.Items(81).Fields("DSDBM_TDMA_MOD_SCHEME").ValueLong(lngRecordNr) = 3)
        ' Any bandwidth change is refused while the scheme is 3, whatever lngBandwidth is.
        If Not OnChangeChannelBandwidth Then
            strErrMessage = TerminalSupportSoftwareResources.Properties.Resources.CannotHaveABandwidthOtherThan25KhzIfModulationUsedIsThsdAt192kbps
            objTier.Messenger.MsgBox(strErrMessage, MsgBoxStyle.Exclamation)
        End If
    End Function
End Class
