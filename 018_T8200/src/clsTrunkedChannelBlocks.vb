Option Strict Off
Option Explicit On

Imports Garteno.Utilities
Imports Types
Imports XpaCore
Imports Garteno.XpaPublicInterface

''' <summary>
''' Holds the rules for MPT trunked channel blocks. The selected network's blocks are edited in the
''' temp trunked channel block item; ValidateTrunkedChanBlocks writes them back to the main item,
''' and OnPostRead and OnChangeMPTNetwork reload them. Raw fields hold Hz and channel numbers, while
''' the _UI fields hold MHz or kHz text.
''' </summary>
Friend Class clsTrunkedChannelBlocks
    Inherits CommonTier.MptDmrTrunking.MptDmrTrunkedChannels

    ''' <summary>
    ''' Copies the stored start and stop channels into the _UI fields for one record, and does
    ''' nothing when the item has no records. SetChannelBlockFields does the reverse.
    ''' </summary>
    Public Sub GetChannelBlockFields(provider As Iprovider, recordNr As Integer)

        Dim item As IdbItem = provider.Items.Item(dsdbm_items_main.DSDBM_ITEM_MPT_TRUNKED_CHANNEL_BLOCK)

        If item.RecordCount > 0 Then
            ' get the data
            item.Fields("DSDBM_MPT_TRK_START_CHANNEL_UI").ValueLong(recordNr) = item.Fields("DSDBM_MPT_TRK_START_CHANNEL").ValueLong(recordNr)
            item.Fields("DSDBM_MPT_TRK_STOP_CHANNEL_UI").ValueLong(recordNr) = item.Fields("DSDBM_MPT_TRK_STOP_CHANNEL").ValueLong(recordNr)
        End If

        item = Nothing

    End Sub

    ''' <summary>
    ''' Copies the raw From and To into the _IDT fields. There is no record-count check here, so
    ''' recordNr must exist.
    ''' </summary>
    Public Sub GetNonApplicableChannels(provider As Iprovider, recordNr As Integer)

        Dim item As IdbItem = provider.Items.Item(dsdbm_items_main.DSDBM_ITEM_MPT_NON_APPLICABLE_CHANNEL)

        item.Fields("DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM_IDT").ValueLong(recordNr) = item.Fields("DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM").ValueLong(recordNr)
        item.Fields("DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO_IDT").ValueLong(recordNr) = item.Fields("DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO").ValueLong(recordNr)

        item = Nothing

    End Sub

    Public Sub SetChannelBlockFields(provider As Iprovider, recordNr As Integer)

        Dim item As IdbItem = provider.Items.Item(dsdbm_items_main.DSDBM_ITEM_MPT_TRUNKED_CHANNEL_BLOCK)

        If item.RecordCount > 0 Then
            ' get the data
            item.Fields("DSDBM_MPT_TRK_START_CHANNEL").ValueLong(recordNr) = item.Fields("DSDBM_MPT_TRK_START_CHANNEL_UI").ValueLong(recordNr)
            item.Fields("DSDBM_MPT_TRK_STOP_CHANNEL").ValueLong(recordNr) = item.Fields("DSDBM_MPT_TRK_STOP_CHANNEL_UI").ValueLong(recordNr)
        End If

        item = Nothing

    End Sub

    Public Sub SetHuntChannels(provider As Iprovider, recordNr As Integer)

        Dim item As IdbItem = provider.Items.Item(dsdbm_items_main.DSDBM_ITEM_MPT_NORMAL_HUNT)

        If item.RecordCount > 0 Then
            ' get the data
            item.Fields("DSDBM_MPT_NORMAL_HUNT_CHANNEL_NUMBER").ValueLong(recordNr) = item.Fields("DSDBM_MPT_HUNT_CHANNEL_IDT").ValueLong(recordNr)
        End If

        item = Nothing

    End Sub

    Public Sub GetHuntChannels(provider As Iprovider, recordNr As Integer)

        Dim item As IdbItem = provider.Items.Item(dsdbm_items_main.DSDBM_ITEM_MPT_NORMAL_HUNT)

        If item.RecordCount > 0 Then
            ' get the data
            item.Fields("DSDBM_MPT_HUNT_CHANNEL_IDT").ValueLong(recordNr) = item.Fields("DSDBM_MPT_NORMAL_HUNT_CHANNEL_NUMBER").ValueLong(recordNr)
        End If

        item = Nothing

    End Sub

    ''' <summary>
    ''' Converts Hz to MHz text. SetChannelBlockStartFrequencies converts back, so both values pass
    ''' through the CommonGlobals conversions.
    ''' </summary>
    Public Sub GetChannelBlockStartFrequencies(provider As Iprovider, recordNr As Integer)

        Dim item As IdbItem = provider.Items.Item(dsdbm_items_main.DSDBM_ITEM_MPT_TRUNKED_CHANNEL_BLOCK)

        'Convert Hz to MHz for Tk MPT_TRK_RX_FREQ_UI and Tk MPT_TRK_TX_FREQ_UI 

        item.Fields("DSDBM_MPT_TRK_RX_FREQ_UI").ValueString(recordNr) = CommonGlobals.ConvertHzToMHz(item.Fields("DSDBM_MPT_TRK_RX_FREQ").ValueLong(recordNr))
        item.Fields("DSDBM_MPT_TRK_TX_FREQ_UI").ValueString(recordNr) = CommonGlobals.ConvertHzToMHz(item.Fields("DSDBM_MPT_TRK_TX_FREQ").ValueLong(recordNr))

        item = Nothing

    End Sub

    Public Sub SetChannelBlockStartFrequencies(provider As Iprovider, recordNr As Integer)


        Dim item As IdbItem = provider.Items.Item(dsdbm_items_main.DSDBM_ITEM_MPT_TRUNKED_CHANNEL_BLOCK)

        'Convert MHz to Hz for Tk MPT_TRK_RX_FREQ and Tk MPT_TRK_TX_FREQ

        item.Fields("DSDBM_MPT_TRK_RX_FREQ").ValueLong(recordNr) = CommonGlobals.ConvertMHzToHz(item.Fields("DSDBM_MPT_TRK_RX_FREQ_UI").ValueString(recordNr))
        item.Fields("DSDBM_MPT_TRK_TX_FREQ").ValueLong(recordNr) = CommonGlobals.ConvertMHzToHz(item.Fields("DSDBM_MPT_TRK_TX_FREQ_UI").ValueString(recordNr))

        item = Nothing

    End Sub

    Public Sub GetChannelBlockSpacing(provider As Iprovider, recordNr As Integer)

        Dim item As IdbItem = provider.Items.Item(dsdbm_items_main.DSDBM_ITEM_MPT_TRUNKED_CHANNEL_BLOCK)

        'Convert Hz to kHz for Tk MPT_TRK_RX_CHAN_SPACE_UI and Tk MPT_TRK_TX_CHAN_SPACE_UI 

        item.Fields("DSDBM_MPT_TRK_RX_CHAN_SPACE_UI").ValueString(recordNr) = CommonGlobals.ConvertHzTokHz(item.Fields("DSDBM_MPT_TRK_RX_CHAN_SPACING").ValueLong(recordNr))
        item.Fields("DSDBM_MPT_TRK_TX_CHAN_SPACE_UI").ValueString(recordNr) = CommonGlobals.ConvertHzTokHz(item.Fields("DSDBM_MPT_TRK_TX_CHAN_SPACING").ValueLong(recordNr))

        item = Nothing

    End Sub

    Public Sub SetChannelBlockSpacing(provider As Iprovider, recordNr As Integer)

        Dim item As IdbItem = provider.Items.Item(dsdbm_items_main.DSDBM_ITEM_MPT_TRUNKED_CHANNEL_BLOCK)

        'Convert kHz to Hz for Tk MPT_TRK_RX_CHAN_SPACING and Tk MPT_TRK_TX_CHAN_SPACING 

        item.Fields("DSDBM_MPT_TRK_RX_CHAN_SPACING").ValueLong(recordNr) = CommonGlobals.ConvertkHzToHz(item.Fields("DSDBM_MPT_TRK_RX_CHAN_SPACE_UI").ValueString(recordNr))
        item.Fields("DSDBM_MPT_TRK_TX_CHAN_SPACING").ValueLong(recordNr) = CommonGlobals.ConvertkHzToHz(item.Fields("DSDBM_MPT_TRK_TX_CHAN_SPACE_UI").ValueString(recordNr))

        item = Nothing

    End Sub

    Public Sub SetNonApplicableChannels(provider As Iprovider, recordNr As Integer)

        Dim item As IdbItem = provider.Items.Item(dsdbm_items_main.DSDBM_ITEM_MPT_NON_APPLICABLE_CHANNEL)

        item.Fields("DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM").ValueLong(recordNr) = item.Fields("DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM_IDT").ValueLong(recordNr)
        item.Fields("DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO").ValueLong(recordNr) = item.Fields("DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO_IDT").ValueLong(recordNr)

        item = Nothing

    End Sub

    ''' <summary>
    ''' One companding value drives both compression and expansion. GetCompanding reads back only
    ''' compression, so a record whose two flags differ shows the compression value.
    ''' </summary>
    Public Sub SetCompanding(provider As Iprovider, lngRecordNr As Integer)

        Dim item As IdbItem = provider.Items.Item(dsdbm_items_main.DSDBM_ITEM_MPT_EXPANSION_COMPRESSION)

        Dim lngValue As Integer = item.Fields("DSDBM_MPT_COMPANDING").ValueLong(lngRecordNr)

        item.Fields("DSDBM_MPT_COMPRESSION_ENABLED").ValueLong(lngRecordNr) = lngValue
        item.Fields("DSDBM_MPT_EXPANSION_ENABLED").ValueLong(lngRecordNr) = lngValue

        item = Nothing

    End Sub

    Public Sub GetCompanding(provider As Iprovider, lngRecordNr As Integer)

        Dim item As IdbItem = provider.Items.Item(dsdbm_items_main.DSDBM_ITEM_MPT_EXPANSION_COMPRESSION)

        item.Fields("DSDBM_MPT_COMPANDING").ValueLong(lngRecordNr) = item.Fields("DSDBM_MPT_COMPRESSION_ENABLED").ValueLong(lngRecordNr)

        item = Nothing

    End Sub

    ''' <summary>
    ''' Start channel edit. For record 1 it may first delete hunt or non-applicable channels outside
    ''' the new range, after confirmation.
    ''' </summary>
    Public Function ValidateChannelStart(objTier As Itier, lngValue As Integer, lngRecordNr As Integer) As Boolean

        ValidateChannelStart = True

        ' Note: This validation tests the ability to change the frequency for the block
        ' the validation when changing the start channel only refers to chan 1.
        If lngRecordNr = 1 Then
            ' Record 1 sets the first channel of the whole set of blocks. The last channel is the
            ' stop of the final record, so the span checked runs from lngValue to that stop.
            Dim lngFirstChannelID As Integer = lngValue
            Dim lngRecordNumber As Integer = objTier.CurrentProvider.Field("DSDBM_MPT_TRK_STOP_CHANNEL_UI").RecordCount
            Dim lngLastChannelID As Integer = objTier.CurrentProvider.Field("DSDBM_MPT_TRK_STOP_CHANNEL_UI").ValueLong(lngRecordNumber)

            If Not ValidateHuntingFormForChannels(objTier, lngFirstChannelID, lngLastChannelID, True) Then
                Return False
            End If
        End If

        ' The count uses the new start with the current stop: start 11 and stop 30 give 20
        ' channels.
        Dim intNoOfChannels As Integer = objTier.CurrentProvider.Items.Item(dsdbm_items_main.DSDBM_ITEM_MPT_TEMP_TRUNKED_CHANNEL_BLOCK).Fields("DSDBM_MPT_TRK_STOP_CHANNEL_UI").ValueLong(lngRecordNr) - lngValue + 1
        If Not ValidateFreqOnChangeChannel(objTier, lngRecordNr, intNoOfChannels) Then
            Return False
        End If

        ' Blocks are kept contiguous: a new start of 41 on record 2 moves record 1's stop to 40.
        ' Record 1 has no block before it.
        If lngRecordNr > 1 Then
            objTier.CurrentProvider.Field("DSDBM_MPT_TRK_STOP_CHANNEL_UI").ValueLong(lngRecordNr - 1) = lngValue - 1
            objTier.CurrentProvider.Field("DSDBM_MPT_TRK_START_CHANNEL_UI").ValueLong(lngRecordNr) = lngValue
        End If

    End Function

    ''' <summary>
    ''' Spacing edit in kHz. vntValue is ByRef and is rewritten as formatted kHz text, even when a
    ''' later check fails.
    ''' </summary>
    Public Function ValidateSpacing(objTier As Itier, ByVal UIID As String, ByRef vntValue As Object, lngRecordNr As Integer) As Boolean

        ValidateSpacing = True
        Dim msg As String = String.Empty
        Dim blockMaxFrequency As Integer, blockMinFrequency As Integer
        Dim strLabelText As String = String.Empty
        Dim lngNoOfChannels As Integer
        Dim intMaxFreq As Integer, intMinFreq As Integer, dblTrkFreq As Double, strRange As String = String.Empty

        'If vntValue is not a number, display an error
        If Not IsNumeric(vntValue) Then
            objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.InvalidFrequencyFormat, MsgBoxStyle.Exclamation)
            Return False
        End If

        Dim dblNewSpacing As Double
        dblNewSpacing = CDbl(vntValue)
        vntValue = CommonGlobals.FormatkHz(dblNewSpacing)

        'PN T9000-1715
        ' The validation should be the same as for the T8k normal channels. 
        '  only valid values between 0 and 100 kHz would be allowed. 
        ' This applies to both the Transmit Channel Spacing and Receive Channel Spacing

        If dblNewSpacing > 100 Then
            ' Only the upper limit is checked here. ValidateDivisor then rejects values that are
            ' not a multiple of an allowed step.
            strLabelText = objTier.Messenger.GetFieldLabel(UIID)
            objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.Tk0_MustBeBetween0And100Khz, MsgBoxStyle.Exclamation, strLabelText)
            Return False
        End If

        If Not ValidateDivisor(objTier, UIID, dblNewSpacing) Then
            Return False
        End If

        objTier.ProviderOwner.GetCurrentFrequencyRanges(intMinFreq, intMaxFreq, blockMinFrequency, blockMaxFrequency, strRange)
        Dim trunkedblock As IdbItem = objTier.CurrentProvider.Items.Item(dsdbm_items_main.DSDBM_ITEM_MPT_TEMP_TRUNKED_CHANNEL_BLOCK)
        lngNoOfChannels = trunkedblock.Fields("DSDBM_MPT_TRK_STOP_CHANNEL_UI").ValueLong(lngRecordNr) - trunkedblock.Fields("DSDBM_MPT_TRK_START_CHANNEL_UI").ValueLong(lngRecordNr) + 1

        ' Rx spacing uses the first range pair and Tx spacing the block pair. Any other UIID
        ' leaves the start frequency at zero, which skips the span check.
        Select Case UCase(UIID)
            Case "DSDBM_MPT_TRK_RX_CHAN_SPACE_UI"
                intMinFreq = intMinFreq
                intMaxFreq = intMaxFreq
                dblTrkFreq = trunkedblock.Fields("DSDBM_MPT_TRK_RX_FREQ_UI").ValueString(lngRecordNr)
            Case "DSDBM_MPT_TRK_TX_CHAN_SPACE_UI"
                intMinFreq = blockMinFrequency
                intMaxFreq = blockMaxFrequency
                dblTrkFreq = trunkedblock.Fields("DSDBM_MPT_TRK_TX_FREQ_UI").ValueString(lngRecordNr)
            Case Else
                intMinFreq = intMinFreq
                intMaxFreq = intMaxFreq
        End Select
        trunkedblock = Nothing

        Const Freq_Conversion As Integer = 1000000
        intMinFreq = intMinFreq \ Freq_Conversion ' convert to MHz
        intMaxFreq = intMaxFreq \ Freq_Conversion ' convert to MHz

        ' A zero start frequency counts as unset, so there is no span check until a frequency is
        ' entered.
        If dblTrkFreq Then
            If Not ValidateFreqOnChangeFrequency(intMinFreq, intMaxFreq, lngNoOfChannels, dblTrkFreq, CDbl(vntValue)) Then
                msg = TerminalSupportSoftwareResources.Properties.Resources.TheValueEnteredWillCauseOneOrMoreChannelFrequenciesToFallOutsideOfTheAllowableRangeForThisBand_Tk0__
                objTier.Messenger.MsgBox(msg, MsgBoxStyle.Information, CommonGlobals.FormatMHz(intMinFreq), CommonGlobals.FormatMHz(intMaxFreq))
                Return False
            End If
        End If

    End Function

    ''' <summary>
    ''' Frequency edit in MHz. vntValue is ByRef and comes back rounded and formatted.
    ''' </summary>
    Public Function ValidateTrkFrequency(objTier As Itier, ByVal UIID As String, ByRef vntValue As Object, lngRecordNr As Integer) As Boolean

        Dim strRange As String = String.Empty
        Dim lngNoOfChannels As Integer
        Dim intMaxFreq As Integer, intMinFreq As Integer, dblTrkSpacing As Double
        Dim msg As String = String.Empty
        Dim blockMinFrequency As Integer, blockMaxFrequency As Integer
        ValidateTrkFrequency = True
        Dim dblNewFrequency As Double
        'If vntValue is not a number, display an error
        If Not IsNumeric(vntValue) Then
            msg = TerminalSupportSoftwareResources.Properties.Resources.InvalidFrequencyFormat
            objTier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation)
            Return False
        End If

        'Apply rounding
        Dim s As String = modTierSupport.gobjLocalTier.ChannelUtils.AutoCorrectFrequency(CStr(vntValue)) 'Convert to MHz and round
        ' The rounded value is what every later check and the stored field use.
        dblNewFrequency = CommonGlobals.CDblLocal(s)
        vntValue = CommonGlobals.FormatMHz(dblNewFrequency)
        ' Zero means unset. Every range, divisor and span check is skipped, nothing is written
        ' back, and the result is True.
        If dblNewFrequency = 0 Then
        Else
            objTier.ProviderOwner.GetCurrentFrequencyRanges(intMinFreq, intMaxFreq, blockMinFrequency, blockMaxFrequency, strRange)
            Dim trunkedblock As IdbItem = objTier.CurrentProvider.Items.Item(dsdbm_items_main.DSDBM_ITEM_MPT_TEMP_TRUNKED_CHANNEL_BLOCK)
            lngNoOfChannels = trunkedblock.Fields("DSDBM_MPT_TRK_STOP_CHANNEL_UI").ValueLong(lngRecordNr) - trunkedblock.Fields("DSDBM_MPT_TRK_START_CHANNEL_UI").ValueLong(lngRecordNr) + 1
            ' Rx uses the first range pair and Tx the block pair, as in ValidateSpacing.
            Select Case UCase(UIID)
                Case "DSDBM_MPT_TRK_RX_FREQ_UI"
                    intMinFreq = intMinFreq
                    intMaxFreq = intMaxFreq
                    dblTrkSpacing = trunkedblock.Fields("DSDBM_MPT_TRK_RX_CHAN_SPACE_UI").ValueString(lngRecordNr)
                Case "DSDBM_MPT_TRK_TX_FREQ_UI"
                    intMinFreq = blockMinFrequency
                    intMaxFreq = blockMaxFrequency
                    dblTrkSpacing = trunkedblock.Fields("DSDBM_MPT_TRK_TX_CHAN_SPACE_UI").ValueString(lngRecordNr)
                Case Else
                    intMinFreq = intMinFreq
                    intMaxFreq = intMaxFreq
            End Select
            trunkedblock = Nothing
            ' Whole-MHz division drops the fraction, so 403500000 Hz compares as 403.
            intMinFreq \= 1000000 'convert to MHz
            intMaxFreq \= 1000000 'convert to MHz
            'Issue an error message if the new frequency value is outside the frequency
            '               range of - 10 MHz and + 10 MHz of the band.
            If dblNewFrequency < (intMinFreq - 10) Or dblNewFrequency > (intMaxFreq + 10) Then
                ' A value outside the band widened by 10 MHz on each side is refused outright.
                ' With a band of 400 to 470, 385 is refused.
                msg = TerminalSupportSoftwareResources.Properties.Resources.YouMustEnterAValueBetween_Tk0_And_Tk1_ForThisBand
                objTier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, CommonGlobals.FormatMHz(intMinFreq), CommonGlobals.FormatMHz(intMaxFreq))
                Return False
            ElseIf dblNewFrequency < intMinFreq Or dblNewFrequency > intMaxFreq Then
                ' A value inside the margin but outside the band only asks. With a band of 400 to
                ' 470, 395 lands here, and Yes keeps it.
                msg = TerminalSupportSoftwareResources.Properties.Resources.TheValueEnteredIsOutsideTheAllowableRangeForThisBand_Tk0__Tk1_DoYouWantToContinueWithThisValue
                If objTier.Messenger.MsgBox(msg, MsgBoxStyle.YesNo + MsgBoxStyle.Information, CommonGlobals.FormatMHz(intMinFreq), CommonGlobals.FormatMHz(intMaxFreq)) = MsgBoxResult.No Then Return False
            End If
            'If Frequency should  be greater than  1310.0 Mhz then not allowed. 
            If (dblNewFrequency * 1000000) > 1310000000 Then
                ' This cap is checked before ValidateDivisor, which turns the value into whole Hz
                ' in an Integer. 1310000000 Hz is below the Integer limit of 2147483647.
                msg = TerminalSupportSoftwareResources.Properties.Resources.YouMustEnterAValueLessThan1310_Tk0_0Mhz
                objTier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, CommonGlobals.DecimalSymbol())
                Return False
            End If

            '' Validate the divisor
            If Not ValidateDivisor(objTier, UIID, dblNewFrequency * 1000) Then
                Return False
            End If

            'PN Tw7000-2427 / TR4081 - Changes to trunked channel block don't cascade
            '               Implement common method used by other virtual fields to push changes to
            '               channels to the channel grid...
            If Not ValidateFreqOnChangeFrequency(intMinFreq, intMaxFreq, lngNoOfChannels, CDbl(vntValue), dblTrkSpacing) Then
                ' Checks the top of the block using the stored spacing in kHz.
                msg = TerminalSupportSoftwareResources.Properties.Resources.TheValueEnteredWillCauseOneOrMoreChannelFrequenciesToFallOutsideOfTheAllowableRangeForThisBand_Tk0__
                objTier.Messenger.MsgBox(msg, MsgBoxStyle.Information, CommonGlobals.FormatMHz(intMinFreq), CommonGlobals.FormatMHz(intMaxFreq))
                Return False
            End If

            ' The field is written only after every check has passed.
            objTier.CurrentProvider.Field(UIID).ValueString(lngRecordNr) = CommonGlobals.FormatMHz(dblNewFrequency)
            If UIID = "DSDBM_MPT_TRK_RX_FREQ_UI" Then
                ' A new Rx frequency also seeds the Tx frequency while Tx is still zero; a
                ' non-zero Tx is left as it is.
                Dim objTrack As IdbItem = objTier.CurrentProvider.Items.Item(dsdbm_items_main.DSDBM_ITEM_MPT_TEMP_TRUNKED_CHANNEL_BLOCK)
                ' TruBlocks Tx freq -- set it to the Rx value. 
                If Convert.ToDouble(objTrack.Fields("DSDBM_MPT_TRK_TX_FREQ_UI").ValueString(lngRecordNr)) = 0 Then
                    objTrack.Fields("DSDBM_MPT_TRK_TX_FREQ_UI").ValueString(lngRecordNr) = CommonGlobals.FormatMHz(dblNewFrequency)
                End If
                objTrack.Fields("DSDBM_MPT_TRK_RX_FREQ_UI").ValueString(lngRecordNr) = CommonGlobals.FormatMHz(dblNewFrequency)
                objTrack = Nothing
            End If

        End If
    End Function

    ''' <summary>
    ''' value is in kHz, and the check is on CInt(value * 1000) in Hz. It returns True if any
    ''' allowed divisor divides it. Otherwise it lists the divisors and returns False.
    ''' </summary>
    Public Function ValidateDivisor(objTier As Itier, ByVal UIID As String, value As Double) As Boolean
        Dim i As Integer, dblDivisor As Double
        Dim strRange As String = String.Empty
        Dim Pos As Integer = 0
        Dim intMaxFreq As Integer, intMinFreq As Integer, intBlockMaxFreq As Integer, intBlockMinFreq As Integer
        Dim colFrequencyDivisor = New Collection
        Dim strTrkSpacing As String = String.Empty
        Dim strMsg As String = String.Empty
        Dim strAllowableDivisors As String = String.Empty

        ValidateDivisor = True
        objTier.ProviderOwner.GetCurrentFrequencyRanges(intMinFreq, intMaxFreq, intBlockMinFreq, intBlockMaxFreq, strRange)

        ' strRange is a "|"-separated list of divisors in Hz, and its last entry must be numeric.
        ' The message lists them in kHz: "6250|5000" gives "6.25 or 5", and "12500|6250|5000"
        ' gives "12.5, 6.25 or 5".
        Do
            Pos = InStr(strRange, "|")
            If Pos > 0 Then
                colFrequencyDivisor.Add(Left(strRange, Pos - 1))
                strRange = Mid$(strRange, Pos + 1)
            Else
                colFrequencyDivisor.Add(CInt(strRange))
                strRange = String.Empty
            End If
            If Not strTrkSpacing = Nothing Then
                If Pos > 0 Then strTrkSpacing &= ", " Else strTrkSpacing &= " or "
            End If
            'PN: All the other products record minimum and maximum frequencies in MHz as MHz seems to be the right resolution.
            'Only T8000 records frequencies in hertz. However we store divisors in kHz - the "conversion" is a bit laboured.
            strTrkSpacing &= (CInt(colFrequencyDivisor.Item(colFrequencyDivisor.Count)) / 1000).ToString
        Loop Until strRange = Nothing

        ValidateDivisor = False
        For i = 1 To colFrequencyDivisor.Count
            dblDivisor = CInt(colFrequencyDivisor.Item(i))
            ' 12.5 kHz is 12500 Hz, and 12500 Mod 6250 = 0, so it passes with a 6250 divisor even
            ' though 12500 Mod 5000 is not 0. A frequency of 450.00625 MHz arrives as 450006.25
            ' kHz, which becomes 450006250 Hz, a multiple of 6250.
            ValidateDivisor = ValidateDivisor Or ((CInt(value * 1000) Mod CInt(dblDivisor)) = 0)

        Next

        ' if division check is zero then show the error message to the user. 
        ' Tk ~ This Frequency spacing must be a multiple of ~Tk0~ kHz.
        If ValidateDivisor = False Then
            strAllowableDivisors = strTrkSpacing
            strMsg = TerminalSupportSoftwareResources.Properties.Resources.ThisFrequencySpacingMustBeAMultipleOf_Tk0_Khz
            objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, strAllowableDivisors)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Stop edit. For the last block, the new stop becomes the top of the whole channel range, so
    ''' hunt and non-applicable channels are checked against it. For any other block, the next
    ''' block's start follows the new stop.
    ''' </summary>
    Function ValidateChannelStop(ByRef objTier As Itier, lngValue As Integer, lngRecordNr As Integer) As Boolean
        Dim lngFirstChannelID As Integer, lngLastChannelID As Integer, intNoOfChannels As Integer
        ValidateChannelStop = True

        If lngRecordNr = objTier.CurrentProvider.Field("DSDBM_MPT_TRK_START_CHANNEL_UI").RecordCount Then
            ' Last block
            lngFirstChannelID = objTier.CurrentProvider.Field("DSDBM_MPT_TRK_START_CHANNEL_UI").ValueLong(1)
            lngLastChannelID = lngValue

            If Not ValidateHuntingFormForChannels(objTier, lngFirstChannelID, lngLastChannelID, True) Then
                Return False
            End If

            ' Change in frequencies
            intNoOfChannels = lngValue - objTier.CurrentProvider.Items(dsdbm_items_main.DSDBM_ITEM_MPT_TEMP_TRUNKED_CHANNEL_BLOCK).Fields("DSDBM_MPT_TRK_START_CHANNEL_UI").ValueLong(lngRecordNr) + 1
            If Not ValidateFreqOnChangeChannel(objTier, lngRecordNr, intNoOfChannels) Then
                Return False
            End If

        Else
            ' not last item
            objTier.CurrentProvider.Field("DSDBM_MPT_TRK_STOP_CHANNEL_UI").ValueLong(lngRecordNr) = lngValue
            ' A stop of 40 makes the next block start at 41. The overall first and last channels
            ' do not change, so no hunt, non-applicable or frequency check is needed.
            objTier.CurrentProvider.Field("DSDBM_MPT_TRK_START_CHANNEL_UI").ValueLong(lngRecordNr + 1) = lngValue + 1

        End If

    End Function

    ''' <summary>
    ''' Commit step for the selected network. Each temp block must pass the divisor and
    ''' channel-limit checks, and then all blocks must pass the FCC check. Only then are the
    ''' network's records in the main item replaced by the temp item. Any failure returns False and
    ''' leaves the main item as it was.
    ''' </summary>
    Function ValidateTrunkedChanBlocks(ByRef objTier As Itier) As Boolean

        Dim colFrequencyDivisor = New Collection
        Dim lngDivisor As Integer, intDivisor As Integer
        Dim lngItemCount As Integer, lngChanStart As Integer, lngChanEnd As Integer, lngRecordNr As Integer
        Dim trkBlockItem As IdbItem, trkBlockFilterItm As IdbItem
        Dim strRange As String = String.Empty, msg As String = String.Empty, strTrkSpacing As String = String.Empty
        Dim strMsg As String = String.Empty
        Dim lngCurNetwork As Integer, lngTrackerIndex As Integer
        Dim intMaxFreq As Integer, intMinFreq As Integer, lngErrMin As Integer, lngErrMax As Integer

        ValidateTrunkedChanBlocks = True

        With objTier.CurrentProvider
            trkBlockItem = .Items.Item(dsdbm_items_main.DSDBM_ITEM_MPT_TEMP_TRUNKED_CHANNEL_BLOCK)
            trkBlockFilterItm = .Items.Item(dsdbm_items_main.DSDBM_ITEM_MPT_TRUNKED_CHANNEL_BLOCK)

            lngCurNetwork = .Field("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
            ' Network records are indexed by the current network ID. The tracker value found there
            ' is what the blocks' network ID field holds.
            lngTrackerIndex = .Items(dsdbm_items_main.DSDBM_ITEM_MPT_NETWORKS).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(lngCurNetwork)
        End With

        ' Only the divisor list in strRange is used from this call.
        objTier.ProviderOwner.GetCurrentFrequencyRanges(lngErrMin, lngErrMax, intMinFreq, intMaxFreq, strRange)

        ' Same parsing as ValidateDivisor; for "6250|5000" the divisor text is "6.25 or 5".
        Do
            If InStr(strRange, "|") > 0 Then
                colFrequencyDivisor.Add(Left(strRange, InStr(strRange, "|") - 1))
                strRange = Mid$(strRange, InStr(strRange, "|") + 1)
            Else
                colFrequencyDivisor.Add(CInt(strRange))
                strRange = String.Empty
            End If
            If Not strTrkSpacing = Nothing Then
                If strRange <> Nothing Then strTrkSpacing &= ", " Else strTrkSpacing &= " or "
            End If
            'PN: All the other products record minimum and maximum frequencies in MHz as MHz seems to be the right resolution.
            'Only T8000 records frequencies in hertz. However we store divisors in kHz - the "conversion" is a bit laboured.
            strTrkSpacing &= (CInt(colFrequencyDivisor.Item(colFrequencyDivisor.Count)) / 1000).ToString

        Loop Until strRange = Nothing

        lngItemCount = trkBlockItem.Fields.Item("DSDBM_MPT_TRK_START_CHANNEL_UI").RecordCount
        For lngRecordNr = 1 To lngItemCount

            With trkBlockItem
                lngChanStart = .Fields.Item("DSDBM_MPT_TRK_START_CHANNEL_UI").ValueLong(lngRecordNr)
                lngChanEnd = .Fields.Item("DSDBM_MPT_TRK_STOP_CHANNEL_UI").ValueLong(lngRecordNr)

                Dim lngTrkRx As Integer = CommonGlobals.ConvertMHzToHz(.Fields.Item("DSDBM_MPT_TRK_RX_FREQ_UI").ValueString(lngRecordNr))
                Dim lngSpacingRx As Integer = CommonGlobals.ConvertkHzToHz(.Fields.Item("DSDBM_MPT_TRK_RX_CHAN_SPACE_UI").ValueString(lngRecordNr))

                Dim blnValidateRxMod As Boolean = False

                ' Cycle through each allowed frequency divisor
                For intDivisor = 1 To colFrequencyDivisor.Count
                    ' Frequency and spacing must both be multiples of the same divisor. Rx
                    ' 450.00625 MHz with 12.5 kHz spacing passes on 6250, because 450006250 and
                    ' 12500 are both multiples of it. It fails on 5000 alone, since 450006250 Mod
                    ' 5000 = 1250.
                    lngDivisor = CInt(colFrequencyDivisor.Item(intDivisor))

                    ' Validate the frequency to divisor check. If the frequency and the spacing are evenly divisible by the divisor, then...
                    blnValidateRxMod = blnValidateRxMod Or ((lngTrkRx Mod lngDivisor = 0) And (lngSpacingRx Mod lngDivisor = 0))
                Next
                If Not blnValidateRxMod Then
                    msg = TerminalSupportSoftwareResources.Properties.Resources.TheRxFrequencyForChannelBlock_Tk0__Tk1_AndItsRxSpacingMustHaveACommonDenominatorOf_Tk2_Khz
                    objTier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, lngChanStart.ToString, lngChanEnd.ToString, strTrkSpacing)
                    Return False
                End If

                Dim lngTrkTx As Integer = CommonGlobals.ConvertMHzToHz(.Fields.Item("DSDBM_MPT_TRK_TX_FREQ_UI").ValueString(lngRecordNr))
                Dim lngSpacingTx As Integer = CommonGlobals.ConvertkHzToHz(.Fields.Item("DSDBM_MPT_TRK_TX_CHAN_SPACE_UI").ValueString(lngRecordNr))

                Dim blnValidateTxMod As Boolean = False

                ' Cycle through each allowed frequency divisor
                For intDivisor = 1 To colFrequencyDivisor.Count
                    ' The same shared-divisor rule applies to the Tx frequency and Tx spacing.
                    lngDivisor = CInt(colFrequencyDivisor.Item(intDivisor))

                    ' Validate the frequency to divisor check. If the frequency and the spacing are evenly divisible by the divisor, then...

                    blnValidateTxMod = blnValidateTxMod Or ((lngTrkTx Mod lngDivisor = 0) And (lngSpacingTx Mod lngDivisor = 0))
                Next
                ' if division check is zero then show the error to the user and return to the current record. 
                If Not blnValidateTxMod Then
                    msg = TerminalSupportSoftwareResources.Properties.Resources.TheTxFrequencyForChannelBlock_Tk0__Tk1_AndItsTxSpacingMustHaveACommonDenominatorOf_Tk2_Khz
                    objTier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, lngChanStart.ToString, lngChanEnd.ToString, strTrkSpacing)
                    Return False
                End If

                'Chanel start cannot be greater than max Channel number for the band. 
                ' Start channel limits the 1st Channel number on the tier. CannotBe >  max Channel number 
                If lngChanStart > objTier.CurrentProvider.GetMaxRangeByUIID("DSDBM_MPT_TRK_START_CHANNEL_UI") Then
                    ' Limits come from the provider's field range; start and stop are checked
                    ' separately.
                    strMsg = objTier.Messenger.GetFieldLabel("DSDBM_MPT_TRK_START_CHANNEL_UI")
                    msg = TerminalSupportSoftwareResources.Properties.Resources.The_Tk0_ForChannelBlock_Tk1__Tk2_MustBeNoGreaterThan_Tk3_
                    objTier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, strMsg, lngChanStart.ToString, lngChanEnd.ToString, objTier.CurrentProvider.GetMaxRangeByUIID("DSDBM_MPT_TRK_START_CHANNEL_UI").ToString)
                    Return False
                End If

                If lngChanEnd > objTier.CurrentProvider.GetMaxRangeByUIID("DSDBM_MPT_TRK_STOP_CHANNEL_UI") Then
                    strMsg = objTier.Messenger.GetFieldLabel("DSDBM_MPT_TRK_STOP_CHANNEL_UI")
                    msg = TerminalSupportSoftwareResources.Properties.Resources.The_Tk0_ForChannelBlock_Tk1__Tk2_MustBeNoGreaterThan_Tk3_
                    objTier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, strMsg, lngChanStart.ToString, lngChanEnd.ToString, objTier.CurrentProvider.GetMaxRangeByUIID("DSDBM_MPT_TRK_STOP_CHANNEL_UI").ToString)
                    Return False
                End If

            End With

        Next

        ' Runs once over all temp records, after every block has passed its own checks.
        If Not modTierSupport.gobjLocalTier.Compliance.EnsureTrunkedBlocksAreFccCompliant(dsdbm_items_main.DSDBM_ITEM_MPT_TEMP_TRUNKED_CHANNEL_BLOCK, objTier.CurrentProvider, objTier.Messenger) Then
            Return False
        End If

        ' The network's old blocks are removed before the temp copy is appended.
        trkBlockFilterItm.EmptyItemByFilterLong("DSDBM_MPT_TRK_NETWORK_ID", lngTrackerIndex, False)
        trkBlockItem.CopyToItem(trkBlockFilterItm)

    End Function

    ''' <summary>
    ''' Every non-applicable range must lie between the first block's start and the last block's
    ''' stop. This relies on records being in channel order.
    ''' </summary>
    Function ValidateHuntingParams(ByRef objTier As Itier) As Boolean

        Dim lngTruFromID As Integer, lngTruToID As Integer, lngNonAppFromID As Integer, lngNonAppToID As Integer, lngRecordNr As Integer, intNoOfRecords As Integer
        Dim msg As String = String.Empty

        ValidateHuntingParams = True

        'Non applicable channels must be a subset of the Tk MPT_CHAN_ID range of the defined trunked channel blocks. 
        If objTier.CurrentProvider.Items.Exists(dsdbm_items_main.DSDBM_ITEM_MPT_NON_APPLICABLE_CHANNEL) Then
            intNoOfRecords = objTier.CurrentProvider.Field("DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM_IDT").RecordCount
            If intNoOfRecords > 0 Then
                lngTruFromID = objTier.CurrentProvider.Field("DSDBM_MPT_TRK_START_CHANNEL_UI").ValueLong(1)
                lngTruToID = objTier.CurrentProvider.Field("DSDBM_MPT_TRK_STOP_CHANNEL_UI").ValueLong(objTier.CurrentProvider.Field("DSDBM_MPT_TRK_STOP_CHANNEL_UI").RecordCount)

                For lngRecordNr = 1 To intNoOfRecords
                    lngNonAppFromID = objTier.CurrentProvider.Field("DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM_IDT").ValueLong(lngRecordNr)
                    lngNonAppToID = objTier.CurrentProvider.Field("DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO_IDT").ValueLong(lngRecordNr)
                    If lngNonAppFromID < lngTruFromID Or lngNonAppToID > lngTruToID Then
                        msg = TerminalSupportSoftwareResources.Properties.Resources.NonApplicableChannel_Tk0__Tk1_DescribesChannelsThatDoNotExist_Tk2_TheSmallestChannelDefinedIs_Tk3_An
                        objTier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, lngNonAppFromID.ToString, lngNonAppToID.ToString, Environment.NewLine, lngTruFromID.ToString, lngTruToID.ToString)
                        Return False
                    End If

                Next
            End If
        End If

    End Function

    ''' <summary>
    ''' Hunt channels outside lngFirstChannelID to lngLastChannelID are deleted. When blnMsgDisplay
    ''' and blnDelete are both True on entry, deletion goes ahead with no prompt. Otherwise the user
    ''' is asked once. On Yes both ByRef flags become True, so a caller that passes them on to
    ''' ValidateNonApplicableChannels skips that prompt too.
    ''' </summary>
    Function ValidateHuntChannels(ByRef objTier As Itier, lngFirstChannelID As Integer, lngLastChannelID As Integer, Optional ByRef blnMsgDisplay As Boolean = False, Optional ByRef blnDelete As Boolean = False) As Boolean

        Dim lngDataFirstChannelID As Integer, lngRecordNr As Integer, blnDelFlag As Boolean, msg As String = String.Empty, intNoOfRecords As Integer
        Dim huntItem As IdbItem
        ValidateHuntChannels = True

        huntItem = objTier.CurrentProvider.Items.Item(dsdbm_items_main.DSDBM_ITEM_MPT_VIRTUAL_NORMAL_HUNT)

        blnDelFlag = False
        intNoOfRecords = huntItem.Fields("DSDBM_MPT_HUNT_CHANNEL_IDT").RecordCount
        If intNoOfRecords > 0 Then
            'Hunt channels must be a subset of the Tk MPT_CHAN_ID range of the defined trunked channel blocks. 
            For lngRecordNr = 1 To intNoOfRecords
                lngDataFirstChannelID = huntItem.Fields("DSDBM_MPT_HUNT_CHANNEL_IDT").ValueLong(lngRecordNr)
                If (lngDataFirstChannelID < lngFirstChannelID) Or (lngDataFirstChannelID > lngLastChannelID) Then
                    If blnMsgDisplay And blnDelete Then
                        blnDelFlag = True
                    Else
                        'Tk ~ Changing this channel ID will result in one or more normal hunt channels and/or non-applicable channels being altered or deleted. Do you wish to proceed
                        If objTier.CurrentProvider.Items.Exists(dsdbm_items_main.DSDBM_ITEM_MPT_NON_APPLICABLE_CHANNEL) Then
                            msg = TerminalSupportSoftwareResources.Properties.Resources.ChangingThisChannelIdWillResultInOneOrMoreNormalHuntChannelsAndorNonApplicableChannelsBeingAlteredOr
                        Else
                            msg = TerminalSupportSoftwareResources.Properties.Resources.ChangingThisChannelIdWillResultInOneOrMoreNormalHuntChannelsBeingAlteredOrDeletedDoYouWishToProceed
                        End If
                        blnMsgDisplay = True
                        If objTier.Messenger.MsgBox(msg, MsgBoxStyle.Information + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            blnDelFlag = True
                            blnDelete = True
                        Else
                            Return False
                        End If
                        ' One answer covers every out-of-range hunt channel.
                        Exit For
                    End If
                End If
            Next
        End If

        If blnDelFlag Then
            lngRecordNr = 1
            With huntItem
                ' RecordCount is read on every pass because DeleteRecord shifts later records
                ' down. The index only advances when nothing is deleted.
                While lngRecordNr <= .Fields("DSDBM_MPT_HUNT_CHANNEL_IDT").RecordCount
                    lngDataFirstChannelID = .Fields("DSDBM_MPT_HUNT_CHANNEL_IDT").ValueLong(lngRecordNr)
                    If lngDataFirstChannelID < lngFirstChannelID Or lngDataFirstChannelID > lngLastChannelID Then
                        ' At least one hunt channel is always kept; if the last one left is out of
                        ' range, it is moved to the first channel. With range 10 to 50 and hunt
                        ' channels 5, 30 and 60, only 30 is left. With only 5, it becomes 10.
                        If .Fields("DSDBM_MPT_HUNT_CHANNEL_IDT").RecordCount > 1 Then
                            .DeleteRecord(lngRecordNr)
                        Else
                            .Fields("DSDBM_MPT_HUNT_CHANNEL_IDT").ValueLong(1) = lngFirstChannelID
                            lngRecordNr = lngRecordNr + 1
                        End If
                    Else
                        lngRecordNr = lngRecordNr + 1
                    End If
                End While
            End With
        End If

    End Function

    ''' <summary>
    ''' Same pattern as ValidateHuntChannels, but a range fails when either end is outside the
    ''' limits, and every failing range is deleted with none kept. Returns True when the item does
    ''' not exist.
    ''' </summary>
    Function ValidateNonApplicableChannels(ByRef objTier As Itier, lngFirstChannelID As Integer, lngLastChannelID As Integer, Optional ByRef blnMsgDisplay As Boolean = False, Optional ByRef blnDelete As Boolean = False) As Boolean

        Dim lngDataFirstChannelID As Integer, lngRecordNr As Integer, blnDelFlag As Boolean, lngNumberOfRecords As Integer, lngItemID As Integer, lngDataLastChannelID As Integer
        Dim msg As String = String.Empty
        ValidateNonApplicableChannels = True

        If Not objTier.CurrentProvider.Items.Exists(dsdbm_items_main.DSDBM_ITEM_MPT_NON_APPLICABLE_CHANNEL) Then Return True

        'Non applicable channels must be a subset of the Tk MPT_CHAN_ID range of the defined trunked channel blocks. 
        'Tk ~ Changing this channel range will result in one or more Non-Applicable Channels being deleted. Do you wish to proceed
        blnDelFlag = False

        lngNumberOfRecords = objTier.CurrentProvider.Field("DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM_IDT").RecordCount
        If lngNumberOfRecords > 0 Then
            For lngRecordNr = 1 To lngNumberOfRecords
                lngDataFirstChannelID = objTier.CurrentProvider.Field("DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM_IDT").ValueLong(lngRecordNr)
                lngDataLastChannelID = objTier.CurrentProvider.Field("DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO_IDT").ValueLong(lngRecordNr)

                If (lngDataFirstChannelID < lngFirstChannelID) Or (lngDataLastChannelID > lngLastChannelID) Then
                    'CHANGE CHANNEL RANGE
                    'Changing this channel range will result in one or more Non-Applicable Channels being deleted. Do you wish to proceed
                    If blnMsgDisplay And blnDelete Then
                        ' Both flags True means consent was already given, by an earlier hunt
                        ' prompt or by non-UI mode.
                        blnDelFlag = True
                        Exit For
                    End If
                    msg = TerminalSupportSoftwareResources.Properties.Resources.ChangingThisChannelIdWillResultInOneOrMoreNonApplicableChannelsBeingDeletedDoYouWishToProceed
                    If objTier.Messenger.MsgBox(msg, MsgBoxStyle.Information + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        blnDelFlag = True

                    Else
                        Return False
                    End If
                    Exit For
                End If

            Next
        End If

        If blnDelFlag Then

            lngRecordNr = 1
            ' Records shift down after DeleteRecord, so the index only advances when a range is
            ' kept.
            While lngRecordNr <= objTier.CurrentProvider.Field("DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM_IDT").RecordCount

                lngDataFirstChannelID = objTier.CurrentProvider.Field("DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM_IDT").ValueLong(lngRecordNr)
                lngDataLastChannelID = objTier.CurrentProvider.Field("DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO_IDT").ValueLong(lngRecordNr)

                If lngDataFirstChannelID < lngFirstChannelID Or lngDataLastChannelID > lngLastChannelID Then
                    ' The record is deleted through the item that owns the From field.
                    lngItemID = objTier.CurrentProvider.Field("DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM_IDT").ItemID
                    objTier.CurrentProvider.Items.Item(lngItemID).DeleteRecord(lngRecordNr)
                Else
                    lngRecordNr = lngRecordNr + 1
                End If

            End While

        End If

    End Function

    ''' <summary>
    ''' Keeps To at or above From: a From of 20 with a To of 15 sets To to 20. Always accepts.
    ''' </summary>
    Public Function ValidateNonAppFrom(ByRef objTier As Itier, lngValue As Integer, lngRecordNr As Integer) As Boolean
        Dim lngNonAppToIDT As Integer
        lngNonAppToIDT = objTier.CurrentProvider.Field("DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO_IDT").ValueLong(lngRecordNr)

        If lngNonAppToIDT < lngValue Then
            objTier.CurrentProvider.Field("DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO_IDT").ValueLong(lngRecordNr) = lngValue
        End If

        Return True

    End Function

    ''' <summary>
    ''' Band change. Frequencies in the main and temp block items that fall outside the new band
    ''' limits are reset to zero after one confirmation. blnConfirmed is ByRef, so once the user
    ''' agrees, or a caller passes True, no further prompt appears. Returns False only when the user
    ''' answers No.
    ''' </summary>
    Public Function OnChangeBand(objTier As Itier, lngValue As Integer, lngRec As Integer, ByRef blnConfirmed As Boolean) As Boolean

        Dim strMsg As String = String.Empty
        Dim rxFreq As Integer, txFreq As Integer, bandLimits As T9000.ChanBandLimits
        Dim noisy As Integer
        Dim trunkItemsNr() As Integer = {dsdbm_items_main.DSDBM_ITEM_MPT_TRUNKED_CHANNEL_BLOCK, dsdbm_items_main.DSDBM_ITEM_MPT_TEMP_TRUNKED_CHANNEL_BLOCK}, i As Integer
        Dim chanItem As IdbItem, blankerItem As IdbItem, recNum As Integer
        OnChangeBand = True

        bandLimits = mod9000BandLimits.GetBandLimitsByBandEnum(lngValue).Clone()

        If objTier.CurrentProvider.Items.Exists(dsdbm_items_main.DSDBM_ITEM_MPT_TRUNKED_CHANNEL_BLOCK) Then

            For Each noisy In trunkItemsNr
                chanItem = objTier.CurrentProvider.Items.Item(noisy)
                For i = 1 To chanItem.RecordCount
                    txFreq = CommonGlobals.ConvertMHzToHz(chanItem.Fields("DSDBM_MPT_TRK_TX_FREQ_UI").ValueString(i))
                    rxFreq = CommonGlobals.ConvertMHzToHz(chanItem.Fields("DSDBM_MPT_TRK_RX_FREQ_UI").ValueString(i))
                    ' A zero frequency counts as unset and is never reported.
                    If (txFreq <> 0) And ((txFreq > bandLimits.FreqMax) Or (txFreq < bandLimits.FreqMin)) Or _
                       (rxFreq <> 0) And ((rxFreq > bandLimits.FreqMax) Or (rxFreq < bandLimits.FreqMin)) Then
                        strMsg = TerminalSupportSoftwareResources.Properties.Resources.YouHaveOneOrMoreChannelsOrTrunkedChannelBlocksWithFrequenciesFallingOutsideTheRangeDefinedByTheNewBa

                        If Not blnConfirmed Then
                            If objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Information) = MsgBoxResult.No Then
                                Return False
                            Else : blnConfirmed = True
                            End If
                        End If

                        If blnConfirmed Then
                            ' Only the side that is out of range is cleared, set to the zero MHz
                            ' text.
                            If (txFreq <> 0) And ((txFreq > bandLimits.FreqMax) Or (txFreq < bandLimits.FreqMin)) Then chanItem.Fields("DSDBM_MPT_TRK_TX_FREQ_UI").ValueString(i) = "000.000000"
                            If (rxFreq <> 0) And ((rxFreq > bandLimits.FreqMax) Or (rxFreq < bandLimits.FreqMin)) Then chanItem.Fields("DSDBM_MPT_TRK_RX_FREQ_UI").ValueString(i) = "000.000000"
                        End If

                    End If
                Next i
                chanItem = Nothing
            Next noisy

            ' For band values above 2, the noise blanker is switched off on every
            ' expansion/compression record.
            If lngValue > 2 Then
                blankerItem = objTier.CurrentProvider.Items.Item(dsdbm_items_main.DSDBM_ITEM_MPT_EXPANSION_COMPRESSION)
                ' an item  is a vector containers so items.recordnumbers is an IEnumerable(of Integer) 
                For Each recNum In blankerItem.RecordNumbers
                    blankerItem.Fields("DSDBM_MPT_NOISE_BLANKER").ValueLong(recNum) = 0
                Next recNum
            End If
        End If
    End Function

    ''' <summary>
    ''' After a delete, the record now at lngDeletedRec is the one that followed the removed block.
    ''' If a gap opened, the previous block's stop is raised to close it: a previous stop of 20 and
    ''' a next start of 41 give a previous stop of 40. Nothing happens when the last block was
    ''' deleted.
    ''' </summary>
    Function AfterDeleteTrunkedChannelBlock(ByRef objTier As Itier, lngDeletedRec As Integer) As Boolean
        With objTier.CurrentProvider.Items.Item(dsdbm_items_main.DSDBM_ITEM_MPT_TEMP_TRUNKED_CHANNEL_BLOCK)
            If lngDeletedRec > 1 AndAlso lngDeletedRec <= .RecordCount Then
                If .Fields.Item("DSDBM_MPT_TRK_START_CHANNEL_UI").ValueLong(lngDeletedRec) > .Fields.Item("DSDBM_MPT_TRK_STOP_CHANNEL_UI").ValueLong(lngDeletedRec - 1) + 1 Then
                    .Fields.Item("DSDBM_MPT_TRK_STOP_CHANNEL_UI").ValueLong(lngDeletedRec - 1) = .Fields.Item("DSDBM_MPT_TRK_START_CHANNEL_UI").ValueLong(lngDeletedRec) - 1
                    objTier.Messenger.RefreshGridByUIID("DSDBM_MPT_TRK_START_CHANNEL_UI")
                End If
            End If
        End With
    End Function

    ''' <summary>
    ''' Checks hunt and non-applicable channels before a block is deleted. Deleting the first block
    ''' raises the lowest channel to record 2's start. Deleting the last block lowers the highest
    ''' channel to the stop of the block before it. Deleting a middle block leaves the outer range
    ''' unchanged, so nothing is checked. blnUIMode False deletes out-of-range channels without
    ''' asking.
    ''' </summary>
    Function OnDeleteTrunkedChannelBlock(ByRef objTier As Itier, lngRec As Integer, Optional blnUIMode As Boolean = True) As Boolean

        Dim lngMin As Integer, lngMax As Integer, lngCurNetwork As Integer, lngTrackerIndex As Integer, lngItemCount As Integer

        'Given a Trunked channel block deleted, this DeleteRecord method deletes the channel block and an associated hunt record
        'if hup channel id is equal to ChanBlock-Chan-Id. Also the associated non-applicable channel record is deleted.
        'The case when there are no hunt channels in a block reults in deleting the only existing hunt channel. Also rule is that
        'there must be atleast one hunt channel existing at any time.

        With objTier.CurrentProvider
            lngCurNetwork = .Items(dsdbm_items_main.DSDBM_ITEM_MPT_CURRENT_MPT_NETWORK_ID).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
            lngTrackerIndex = .Items(dsdbm_items_main.DSDBM_ITEM_MPT_NETWORKS).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(lngCurNetwork)

            With .Items(dsdbm_items_main.DSDBM_ITEM_MPT_TEMP_TRUNKED_CHANNEL_BLOCK)
                ' Counts only this network's blocks; the count is used as the last record number.
                lngItemCount = .Fields("DSDBM_MPT_TRK_NETWORK_ID").CountMatchesLong(lngTrackerIndex)
                Select Case lngRec
                    Case 1
                        lngMin = .Fields("DSDBM_MPT_TRK_START_CHANNEL_UI").ValueLong(2)
                        lngMax = .Fields("DSDBM_MPT_TRK_STOP_CHANNEL_UI").ValueLong(lngItemCount)
                        If Not ValidateHuntingFormForChannels(objTier, lngMin, lngMax, blnUIMode) Then
                            Return False
                        End If
                    Case lngItemCount
                        lngMin = .Fields("DSDBM_MPT_TRK_START_CHANNEL_UI").ValueLong(1)
                        lngMax = .Fields("DSDBM_MPT_TRK_STOP_CHANNEL_UI").ValueLong(lngItemCount - 1)
                        If Not ValidateHuntingFormForChannels(objTier, lngMin, lngMax, blnUIMode) Then
                            Return False
                        End If
                    Case Else
                End Select
            End With
        End With

        OnDeleteTrunkedChannelBlock = True

    End Function

    ''' <summary>
    ''' blnUIMode False sets both flags, so out-of-range hunt and non-applicable channels are
    ''' deleted without prompts. The virtual hunting item is copied to raw only when both checks
    ''' pass; the default result is True.
    ''' </summary>
    Function ValidateHuntingFormForChannels(ByRef objTier As Itier, lngFirstChannelID As Integer, lngLastChannelID As Integer, Optional blnUIMode As Boolean = True) As Boolean
        Dim blnUIMsg As Boolean = Not blnUIMode
        Dim blnDeletedRecs As Boolean = Not blnUIMode
        ValidateHuntingFormForChannels = True
        ' Hunt channels are checked first. If the user agrees here, the flags come back True and
        ' the non-applicable step deletes without asking again.
        If Not ValidateHuntChannels(objTier, lngFirstChannelID, lngLastChannelID, blnUIMsg, blnDeletedRecs) Then Return False

        'Tk ~ Changing this channel range will result in one or more Non-Applicable Channels being deleted. Do you wish to proceed
        If Not ValidateNonApplicableChannels(objTier, lngFirstChannelID, lngLastChannelID, blnUIMsg, blnDeletedRecs) Then Return False

        modCommonHuntingParams.CopyVirtualHuntingItemToRaw(objTier)

    End Function

    ''' <summary>
    ''' Checks the top of the block for a new channel count: Rx against the first range pair and Tx
    ''' against the block pair, each widened by 10 MHz. A zero frequency skips that side.
    ''' </summary>
    Function ValidateFreqOnChangeChannel(ByRef objTier As Itier, lngRecordNr As Integer, lngNoOfChannels As Integer) As Boolean

        ' Validate new frequencies for a change in the number of channels
        Dim strRange As String = String.Empty
        Dim dblTrkFreq As Double, dblTrkSpacing As Double, dblTrkTxFreq As Double, dblTrkTxSpacing As Double
        Dim msg As String = String.Empty
        Dim intMaxFreq As Integer, intMinFreq As Integer
        Dim dblOverlapChk As Double
        Dim intBlockMaxFreq As Integer, intBlockMinFreq As Integer

        objTier.ProviderOwner.GetCurrentFrequencyRanges(intMinFreq, intMaxFreq, intBlockMinFreq, intBlockMaxFreq, strRange)
        With objTier.CurrentProvider.Items.Item(dsdbm_items_main.DSDBM_ITEM_MPT_TEMP_TRUNKED_CHANNEL_BLOCK)
            dblTrkFreq = .Fields.Item("DSDBM_MPT_TRK_RX_FREQ_UI").ValueString(lngRecordNr)
            dblTrkTxFreq = .Fields.Item("DSDBM_MPT_TRK_TX_FREQ_UI").ValueString(lngRecordNr)
            dblTrkSpacing = .Fields.Item("DSDBM_MPT_TRK_RX_CHAN_SPACE_UI").ValueString(lngRecordNr)
            dblTrkTxSpacing = .Fields.Item("DSDBM_MPT_TRK_TX_CHAN_SPACE_UI").ValueString(lngRecordNr)
        End With

        Const Freq_Conversion As Integer = 1000000
        intMinFreq = intMinFreq \ Freq_Conversion ' convert to MHz
        intMaxFreq = intMaxFreq \ Freq_Conversion ' convert to MHz
        intBlockMinFreq = intBlockMinFreq \ Freq_Conversion ' convert to MHz
        intBlockMaxFreq = intBlockMaxFreq \ Freq_Conversion ' convert to MHz

        If dblTrkFreq Then
            'No of channels may have increased. Check frequencies in the block will be within the allowable range
            dblOverlapChk = (lngNoOfChannels * dblTrkSpacing / 1000) + dblTrkFreq
            If dblOverlapChk < (intMinFreq - 10) Or dblOverlapChk > (intMaxFreq + 10) Then
                msg = TerminalSupportSoftwareResources.Properties.Resources.TheValueEnteredWillCauseOneOrMoreChannelRxFrequenciesToFallOutsideOfTheAllowableRangeForThisBand_Tk0
                objTier.Messenger.MsgBox(msg, MsgBoxStyle.Information, CommonGlobals.FormatMHz(intMinFreq), CommonGlobals.FormatMHz(intMaxFreq))
                Return False
            End If
        End If
        If dblTrkTxFreq Then
            'No of channels may have increased. Check frequencies in the block will be within the allowable range
            dblOverlapChk = (lngNoOfChannels * dblTrkTxSpacing / 1000) + dblTrkTxFreq
            If dblOverlapChk < (intBlockMinFreq - 10) Or dblOverlapChk > (intBlockMaxFreq + 10) Then
                msg = TerminalSupportSoftwareResources.Properties.Resources.TheValueEnteredWillCauseOneOrMoreChannelTxFrequenciesToFallOutsideOfTheAllowableRangeForThisBand_Tk0
                objTier.Messenger.MsgBox(msg, MsgBoxStyle.Information, CommonGlobals.FormatMHz(intBlockMinFreq), CommonGlobals.FormatMHz(intBlockMaxFreq))
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Only the top of the block is computed, and the arguments are read but never changed. Min and
    ''' max are whole MHz, spacing is kHz and frequency is MHz.
    ''' </summary>
    Function ValidateFreqOnChangeFrequency(ByRef lngMin As Integer, ByRef lngMax As Integer, ByRef lngNoOfChannels As Integer, ByRef dblFreq As Double, ByRef dblFreqSpacing As Double) As Boolean

        Dim dblOverlapChk As Double

        ValidateFreqOnChangeFrequency = True

        dblOverlapChk = (lngNoOfChannels * dblFreqSpacing / 1000) + dblFreq
        If dblOverlapChk < (lngMin - 10) Or dblOverlapChk > (lngMax + 10) Then
            Return False
        End If

    End Function

    Sub OnPreWrite(ByRef objTier As Itier)

        Dim LoopCount As Integer, arrFields(1) As IdbField

        'Set the birdie channels fields here before writing else birdie channels fields will not get updated properly when frequency is changed. 
        SetBirdieChannels(objTier)

        ' SetBirdieChannels must run before this decrement, while network IDs are still 1-based,
        ' because it subtracts 1 itself. If it ran after, every network's bitmap row would be off
        ' by one more.
        With objTier.CurrentProvider
            ' decrement the Trunked Channel Block Network ID field so that the Network ID begins 
            '  at zero rather than one to match the API and 2.12 database
            With .Items(dsdbm_items_main.DSDBM_ITEM_MPT_TRUNKED_CHANNEL_BLOCK).Fields("DSDBM_MPT_TRK_NETWORK_ID")
                For LoopCount = 1 To .RecordCount
                    .ValueLong(LoopCount) = .ValueLong(LoopCount) - 1
                Next
            End With

            ' After the decrement, records are ordered by network ID, then by start channel.
            With .Items(dsdbm_items_main.DSDBM_ITEM_MPT_TRUNKED_CHANNEL_BLOCK)
                arrFields(0) = .Fields("DSDBM_MPT_TRK_NETWORK_ID")
                arrFields(1) = .Fields("DSDBM_MPT_TRK_START_CHANNEL")
                .SortValuesByField(arrFields, -1)
            End With
        End With

    End Sub

    ''' <summary>
    ''' Rebuilds the birdie item from the raw Hz and channel fields, not the _UI ones. The item is
    ''' emptied first and then gets one record per network, each holding 32 values of 32 channel
    ''' bits.
    ''' </summary>
    Private Function SetBirdieChannels(ByRef objTier As Itier) As Boolean

        ' Function to set the birdie channels fields after the channel start or channel stop fields are written 

        ' Create a two dimensional array to contain the bitmap intermediaries
        ' Resolution is 1 position per channel, thirty two birdie channels per integer
        '   Unpopulated positions default to zero (0)
        Dim dblArrBirdieBitMap(,) As Double
        Dim dblFrequency As Double, dblRxSpacing As Double, dblRxFreq As Double
        Dim intBand As Integer, intBitmapRecNr As Integer, intChannel As Integer, intBitmapInt As Integer
        Dim dsdbmMPTTrkNetworkID As Integer, recNr As Integer, intBitmapBit As Integer
        Dim intBlockRxSpacing As Integer, intBlockRxFreq As Integer, intBlockStart As Integer, intBlockStop As Integer
        Dim fldArr(0) As IdbField
        Dim birdieItem As IdbItem, networksItem As IdbItem, trunkItem As IdbItem

        With objTier.CurrentProvider
            intBand = .Items.Item(dsdbm_items_main.DSDBM_ITEM_BAND).Fields.Item("Band_t9k").ValueLong(1)
            trunkItem = .Items(dsdbm_items_main.DSDBM_ITEM_MPT_TRUNKED_CHANNEL_BLOCK)
            birdieItem = .Items(dsdbm_items_main.DSDBM_ITEM_MPT_TRUNKED_CHANNEL_BIRDIE)
            networksItem = .Items(dsdbm_items_main.DSDBM_ITEM_MPT_NETWORKS)
        End With

        ' There is one row per possible network and 32 values per row. ReDim leaves every value 0,
        ' so a network with no birdie channels gets an all-zero bitmap.
        ReDim dblArrBirdieBitMap(birdieItem.MaxRecords - 1, 31)
        birdieItem.EmptyItem(False)

        With trunkItem
            For recNr = 1 To .RecordCount
                ' Stored network IDs are still 1-based here, so ID 1 fills row 0.
                dsdbmMPTTrkNetworkID = trunkItem.Fields("DSDBM_MPT_TRK_NETWORK_ID").ValueLong(recNr) - 1 'Adjust for 2.12 compatibility
                intBlockStart = .Fields("DSDBM_MPT_TRK_START_CHANNEL").ValueLong(recNr)
                intBlockStop = .Fields("DSDBM_MPT_TRK_STOP_CHANNEL").ValueLong(recNr)
                intBlockRxSpacing = .Fields("DSDBM_MPT_TRK_RX_CHAN_SPACING").ValueLong(recNr)
                intBlockRxFreq = .Fields("DSDBM_MPT_TRK_RX_FREQ").ValueLong(recNr)
                dblRxFreq = intBlockRxFreq / 1000000
                dblRxSpacing = intBlockRxSpacing / 1000000
                For intChannel = intBlockStart To intBlockStop
                    ' This is the channel frequency in MHz. A 450 MHz start with 12.5 kHz spacing
                    ' gives 450.05 for channel 5 of a block starting at 1. On DMR tiers the test
                    ' below is skipped, so their bitmaps stay zero.
                    dblFrequency = dblRxFreq + dblRxSpacing * (intChannel - intBlockStart)

                    ' Only need to check for 9000 dsdbmBand. 
                    If Not XpaCore.CommonGlobals.IsDMRTier(objTier.CurrentTierInfo.TierName) AndAlso mod9000BandLimits.IsBirdieChannel9000(dblFrequency, intBand) Then
                        ' Channel 1 maps to element 0 bit 1 and channel 31 to element 0 bit 31.
                        ' Channel 32 maps to element 0 bit 0, and channel 33 to element 1 bit 1.
                        ' The 32 elements cover channels 1 to 1024.
                        intBitmapInt = (intChannel - 1) \ 32 ' The zero based bitmap array element
                        intBitmapBit = intChannel Mod 32 ' The bit within the bitmap array element
                        ' Bits are added as powers of two held in a Double; 2 ^ 31 is exact in a
                        ' Double.
                        dblArrBirdieBitMap(dsdbmMPTTrkNetworkID, intBitmapInt) = dblArrBirdieBitMap(dsdbmMPTTrkNetworkID, intBitmapInt) + (2 ^ CDbl(intBitmapBit))
                    End If
                Next
            Next
        End With

        ' Row recNr - 1 is read for the network at record recNr, so network records are taken to
        ' be in network ID order.
        For recNr = 1 To networksItem.RecordCount
            ' Add the bitmap representing birdie channels of the network to the item.
            intBitmapRecNr = birdieItem.AddRecord()
            For intBitmapInt = 0 To 31
                DirectCast(birdieItem.Fields("DSDBM_MPT_CHANNEL_IS_BIRDIE_CHANNEL").ValueDblList(intBitmapRecNr), ComVectorLib1.Vector(Of Double))(intBitmapInt) = dblArrBirdieBitMap(recNr - 1, intBitmapInt)
            Next
            birdieItem.Fields("DSDBM_MPT_TRUNKED_CHANNEL_BIRDIE_NETWORK_ID").ValueLong(intBitmapRecNr) = networksItem.Fields("DSDBM_MPT_NETWORKS_ID").ValueLong(recNr)
        Next

        fldArr(0) = birdieItem.Fields("DSDBM_MPT_TRUNKED_CHANNEL_BIRDIE_NETWORK_ID")
        birdieItem.SortValuesByField(fldArr, -1)
        SetBirdieChannels = True

    End Function

    ''' <summary>
    ''' Older layout: one record per birdie channel, holding the channel number instead of
    ''' per-network bitmaps. It reads the "Band" field rather than "Band_t9k" and makes no DMR
    ''' check.
    ''' </summary>
    Function v16SetBirdieChannels(ByRef objProvider As Iprovider) As Boolean

        ' Function to set the birdie channels fields after the channel start or channel stop fields are written 
        ' One record is added per birdie channel.

        Dim dblRxFreq As Double, dblRxSpacing As Double, dblFrequency As Double
        Dim intBand As Integer, intRecordNr As Integer, intChannel As Integer, intBlockStart As Integer, intBlockStop As Integer
        Dim intBlockRxSpacing As Integer, intBlockRxFreq As Integer, intBirdieRecNr As Integer
        Dim birdieItem As IdbItem, trunkItem As IdbItem

        With objProvider
            intBand = .Items.Item(dsdbm_items_main.DSDBM_ITEM_BAND).Fields.Item("Band").ValueLong(1)
            trunkItem = .Items(dsdbm_items_main.DSDBM_ITEM_MPT_TRUNKED_CHANNEL_BLOCK)
            birdieItem = .Items(dsdbm_items_main.DSDBM_ITEM_MPT_TRUNKED_CHANNEL_BIRDIE)
        End With
        birdieItem.EmptyItem(False)

        With trunkItem
            For intRecordNr = 1 To .RecordCount
                intBlockStart = .Fields("DSDBM_MPT_TRK_START_CHANNEL").ValueLong(intRecordNr)
                intBlockStop = .Fields("DSDBM_MPT_TRK_STOP_CHANNEL").ValueLong(intRecordNr)
                intBlockRxSpacing = .Fields("DSDBM_MPT_TRK_RX_CHAN_SPACING").ValueLong(intRecordNr)
                intBlockRxFreq = .Fields("DSDBM_MPT_TRK_RX_FREQ").ValueLong(intRecordNr)
                dblRxFreq = intBlockRxFreq / 1000000
                dblRxSpacing = intBlockRxSpacing / 1000000
                For intChannel = intBlockStart To intBlockStop
                    dblFrequency = dblRxFreq + dblRxSpacing * (intChannel - intBlockStart)
                    If mod9000BandLimits.IsBirdieChannel9000(dblFrequency, intBand) Then
                        With birdieItem
                            intBirdieRecNr = .AddRecord()
                            .Fields("DSDBM_MPT_CHANNEL_IS_BIRDIE_CHANNEL").ValueLong(intBirdieRecNr) = intChannel
                        End With
                    End If
                Next intChannel
            Next
        End With

        v16SetBirdieChannels = True
    End Function

    ''' <summary>
    ''' Reverses OnPreWrite. Network IDs go back to 1-based, then the temp item is reloaded with the
    ''' blocks of the network whose tracker is at network record 1. It exits with nothing changed
    ''' when no trunked network exists.
    ''' </summary>
    Sub OnPostRead(ByRef objTier As Itier)

        'This OnPostRead method will 1) increment the Tk MPT_TRK_ Network ID, 2) empty TempTrunkedChannelBlock item,
        '3) copy the trunkedChannelBlock records of the network into TempTrunkedChannelBlock.

        ' This method will run only 9000 dsdbm band are available
        If Not modTierSupport.gobjLocalTier.MPT.TrunkedNetworkExists(objTier.CurrentProvider) Then Exit Sub

        Dim lngFilterIndex As Integer, lngCount As Integer
        Dim trunkItem As IdbItem
        Dim updateTrunkItem As IdbItem

        With objTier.CurrentProvider
            trunkItem = .Items.Item(dsdbm_items_main.DSDBM_ITEM_MPT_TRUNKED_CHANNEL_BLOCK)
            updateTrunkItem = .Items.Item(dsdbm_items_main.DSDBM_ITEM_MPT_TEMP_TRUNKED_CHANNEL_BLOCK)
            lngFilterIndex = .Items.Item(dsdbm_items_main.DSDBM_ITEM_MPT_NETWORKS).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(1)
        End With

        With objTier.CurrentProvider
            With .Items.Item(dsdbm_items_main.DSDBM_ITEM_MPT_TRUNKED_CHANNEL_BLOCK).Fields("DSDBM_MPT_TRK_NETWORK_ID")
                For lngCount = 1 To .RecordCount
                    .ValueLong(lngCount) = .ValueLong(lngCount) + 1
                Next
            End With
        End With

        updateTrunkItem.EmptyItem(True)
        trunkItem.CopyToItemByFilterLong(updateTrunkItem, "DSDBM_MPT_TRK_NETWORK_ID", lngFilterIndex)
    End Sub

    '''<summary>
    '''Change the selected MPT network
    '''</summary>
    Function OnChangeMPTNetwork(ByRef objTier As Itier, lngNetworkId As Integer) As Boolean

        Dim trunkItem As IdbItem, updateTrunkItem As IdbItem
        With objTier.CurrentProvider
            trunkItem = .Items.Item(dsdbm_items_main.DSDBM_ITEM_MPT_TRUNKED_CHANNEL_BLOCK)
            updateTrunkItem = .Items.Item(dsdbm_items_main.DSDBM_ITEM_MPT_TEMP_TRUNKED_CHANNEL_BLOCK)
        End With
        ' Temp edits not yet committed by ValidateTrunkedChanBlocks are replaced by the stored
        ' blocks of the new network. lngNetworkId is compared directly with the stored network ID
        ' field.
        updateTrunkItem.EmptyItem(True)
        trunkItem.CopyToItemByFilterLong(updateTrunkItem, "DSDBM_MPT_TRK_NETWORK_ID", lngNetworkId)

        'Changing the network ID causes a change in the displayed profile and the range that the
        '   changes are being written to and read from the database. This range change and profile
        '   change **can** occur using a bypass. To ensure correct display the grids displayed
        '   on the tier **must** be refreshed after the network ID is changed.

        objTier.Messenger.RefreshGridByUIID("DSDBM_MPT_TRK_START_CHANNEL_UI")

        Return True

    End Function

    ''' <summary>
    ''' Returns False when the other networks' stored blocks plus this network's temp blocks reach
    ''' MaxRecords. With 12 stored, 4 of them for this network, and 6 in temp, the total is 12 - 4 +
    ''' 6 = 14. Returns True when no trunked network exists.
    ''' </summary>
    Function CanAddTrunkChannel(ByRef objTier As Itier) As Boolean
        Dim lngTrackerIndex As Integer, lngCurNetwork As Integer
        Dim trunkItem As IdbItem

        Dim lngItemCount As Integer
        ' This method is called only when T9000 bands are available
        ' So not going to check the data 
        If Not modTierSupport.gobjLocalTier.MPT.TrunkedNetworkExists(objTier.CurrentProvider) Then Return True
        With objTier.CurrentProvider
            lngCurNetwork = .Items(dsdbm_items_main.DSDBM_ITEM_MPT_CURRENT_MPT_NETWORK_ID).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
            lngTrackerIndex = .Items(dsdbm_items_main.DSDBM_ITEM_MPT_NETWORKS).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(lngCurNetwork)
            trunkItem = .Items(dsdbm_items_main.DSDBM_ITEM_MPT_TRUNKED_CHANNEL_BLOCK)
            lngItemCount = .Items(dsdbm_items_main.DSDBM_ITEM_MPT_TEMP_TRUNKED_CHANNEL_BLOCK).RecordCount
        End With

        With trunkItem
            If (.RecordCount - .Fields("DSDBM_MPT_TRK_NETWORK_ID").CountMatchesLong(lngTrackerIndex) + lngItemCount) = .MaxRecords Then
                Return False
            End If
        End With

        Return True

    End Function

    ''' <summary>
    ''' Deletes from the end until the count fits MaxRecords, so the last blocks are the ones lost.
    ''' </summary>
    Sub BackwardsCompatTruncateTable(ByRef dest As Iprovider)
        ' 4.0 backwards compatibility
        ' Deals with a db that has too many trunked channel block
        With dest.Items.Item(dsdbm_items_main.DSDBM_ITEM_MPT_TRUNKED_CHANNEL_BLOCK)
            While .RecordCount > .MaxRecords
                .DeleteRecord(.RecordCount)
            End While
        End With
    End Sub

    Function Database41To40MPTTrunkedChannelBlockChanges(ByRef objTier As Itier, ByRef dest As Iprovider) As Boolean
        Dim txPowerField As IdbField
        Dim intCtr As Integer
        Dim strMsg As String = String.Empty

        txPowerField = dest.Items.Item(dsdbm_items_main.DSDBM_ITEM_MPT_TRUNKED_CHANNEL_BLOCK).Fields("DSDBM_MPT_TRK_TX_POWER")
        For intCtr = 1 To txPowerField.RecordCount
            ' Any record with a power value of 1 stops the conversion; one message is shown, for
            ' the first such record.
            If txPowerField.ValueLong(intCtr) = 1 Then 'PN Only the High/Low setting is valid for radio above version 4.0 database
                strMsg = TerminalSupportSoftwareResources.Properties.Resources.ThisRadioDatabaseVersionDoesNotSupportATrunkedChannelBlockTxPowerSettingOfVeryLowPower
                objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
                Return False
            End If
        Next

        Return True

    End Function

End Class
