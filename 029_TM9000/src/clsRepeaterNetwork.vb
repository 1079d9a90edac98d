Imports XpaCore
Imports XpaCore.CommonTier
Imports Types

''' <summary>
''' Keeps repeater network profiles and repeater channels in step. Items(238) stores the channels of
''' all profiles, and Items(1338) is a working copy filtered to the current profile's id.
''' </summary>
Public Class clsRepeaterNetwork
    ''' <summary>
    ''' The hex text is the edited form, and the numeric field is derived from it.
    ''' </summary>
    Public Sub SetRepeatOnNAC(objTier As Itier, lngRecordNr As Integer)
        With objTier.CurrentProvider.Items(237)
            ' Repeat On NAC
            .Fields("DSDBM_NETWORK_REPEAT_ON_NAC").ValueLong(lngRecordNr) = CInt(modCommonGlobals.ConvertHexToNumeric(.Fields("DSDBM_NETWORK_REPEAT_ON_NAC_HEX").ValueString(lngRecordNr)))
        End With
    End Sub

    ''' <summary>
    ''' Right keeps the last three characters, e.g. 15 gives "F" and then "00F". Longer hex values
    ''' lose their leading digits.
    ''' </summary>
    Public Sub GetRepeatOnNAC(objTier As Itier, lngRecordNr As Integer)
        With objTier.CurrentProvider.Items(237)
            .Fields("DSDBM_NETWORK_REPEAT_ON_NAC_hex").ValueString(lngRecordNr) =
                                                        Right("000" & modCommonGlobals.ConvertNumericToHex(CStr(.Fields("DSDBM_NETWORK_REPEAT_ON_NAC").ValueLong(lngRecordNr)), True), 3)

        End With
    End Sub

    ''' <summary>
    ''' The current network is the record named by CurrentNetworkNr in record 1 of Items(1107).
    ''' </summary>
    Public Sub OnPostReadProcessing(objTier As Itier)
        Dim intProfileId As Integer
        intProfileId = objTier.CurrentProvider.Field("NetworkId").ValueLong(objTier.CurrentProvider.Items(1107).Fields("CurrentNetworkNr").ValueLong(1))
        GetVirtualRepeaterChannelListView(objTier, intProfileId)
    End Sub

    Public Function AtleastOneRepeaterNetworkExists(provider As Iprovider) As Boolean
        Return GetRepeaterNetworkRecordNumbers(provider).Any()
    End Function

    Public Function GetRepeaterNetworkProfileIds(provider As Iprovider) As IEnumerable(Of Integer)
        ' Record numbers from Items(200) are used directly on Items(21), so the two items must
        ' stay aligned record for record.
        Return From recordNumber In GetRepeaterNetworkRecordNumbers(provider) Select provider.Items(21).Fields("NetworkIDTracker").ValueLong(recordNumber)
    End Function

    ''' <summary>
    ''' Records whose modulation type is 6 are the repeater networks throughout this class. The
    ''' query is deferred, so it reflects the data at the time it is enumerated.
    ''' </summary>
    Private Function GetRepeaterNetworkRecordNumbers(provider As Iprovider) As IEnumerable(Of Integer)
        With provider.Items(200)
            Return From recordNumber In .RecordNumbers
                   Where .Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(recordNumber) = 6
        End With
    End Function

    ''' <summary>
    ''' Returns False with a warning only when CCDI data is enabled and DataCCDIPort is 1, both read
    ''' from record 1. It does not read the permit-repeater setting itself.
    ''' </summary>
    Public Function ValidateCcdiUartPort(tier As Itier) As Boolean
        Dim blnIsValid As Boolean
        Dim intAuxPortEnabled As Integer

        With tier.CurrentProvider.Items(9)
            If (.Fields("DSDBM_DATA_CCDI_ENABLED").ValueLong(1) = 1 AndAlso _
                .Fields("DataCCDIPort").ValueLong(1) = 1) Then
                intAuxPortEnabled = 0
            Else
                intAuxPortEnabled = 1
            End If
        End With

        blnIsValid = (intAuxPortEnabled <> 0)

        If Not blnIsValid Then
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotHavePermitRepeaterOperationsEnabledAndCcdiUartPortSetToAuxAtTheSmaeTime, vbExclamation)
        End If

        Return blnIsValid
    End Function

    ''' <summary>
    ''' Same rule as ValidateCcdiUartPort, applied to the GPS serial port in Items(69).
    ''' </summary>
    Public Function ValidateGpsSerialPort(tier As Itier) As Boolean
        Dim blnIsValid As Boolean
        Dim intAuxPortEnabled As Integer

        With tier.CurrentProvider.Items(69)
            If (.Fields("DSDBM_GPS_SERIAL_PORT_ENABLED").ValueLong(1) = 1 AndAlso _
                .Fields("GPSSerialPort").ValueLong(1) = 1) Then
                intAuxPortEnabled = 0
            Else
                intAuxPortEnabled = 1
            End If
        End With

        blnIsValid = (intAuxPortEnabled <> 0)

        If Not blnIsValid Then
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotHavePermitRepeaterOperationsEnabledAndGpsSerialPortSetToAuxAtTheSameTime, vbExclamation)
        End If

        Return blnIsValid
    End Function

    ''' <summary>
    ''' For each repeater network (modulation type 6), the profile's channels in Items(5) must have
    ''' equal RX and TX frequency text. Their TX NAC hex must differ from the profile's repeat-on
    ''' NAC hex, and they must all share one TxSignallingUI value. With finalValidate, the same
    ''' checks run on Items(1123). The first failure shows a message and returns False.
    ''' </summary>
    Public Overridable Function FinalValidateCTCSSTones(ByVal objTier As Types.Itier, Optional ByVal finalValidate As Boolean = False) As Boolean
        Dim struMessage As String = String.Empty
        Dim arrOfMatchingRecs() As Integer
        Dim delimitedIntegerArray() As Integer
        Dim arrOfChRecs() As Integer
        Dim repeatOnNac As String = String.Empty

        Dim lngProfileID As Integer
        Dim lngReadChannelProfileID As Integer
        Dim lngRepTxChannelRecordNr As Integer
        Dim lngChannelRecordNr As Integer
        Dim networkRecordNr As Integer

        With objTier.CurrentProvider
            If .Items(200).FindMatchesLong("DSDBM_NETWORK_MODULATION_TYPE", 6, delimitedIntegerArray) Then
                For Each networkRecordNr In delimitedIntegerArray
                    ' The network record number from Items(200) also indexes Items(237).
                    lngProfileID = .Items(237).Fields("DSDBM_APCO_REPEATER_PROFILE_ID").ValueLong(networkRecordNr)

                    If .Items(5).Fields("ChannelNetworkIdUI").FindMatchesLong(lngProfileID, arrOfChRecs) Then

                        'VB_PW 919 - check the TX and RX CTCSS
                        For Each lngReadChannelProfileID In arrOfChRecs
                            ' These are text comparisons, so "146.5" and "146.500000" count as
                            ' different; both fields must use the same formatting.
                            If .Items(5).Fields("ChannelRxFreqUI").ValueString(lngReadChannelProfileID) _
                                                            <> .Items(5).Fields("ChannelTxFreqUI").ValueString(lngReadChannelProfileID) Then
                                struMessage = TerminalSupportSoftwareResources.Properties.Resources.RepeaterBroadcastChannelsMustHaveSameRxFreqAndTxFreq
                                objTier.Messenger.MsgBox(struMessage, vbExclamation)
                                Return False
                            End If

                            repeatOnNac = .Items(237).Fields("DSDBM_NETWORK_REPEAT_ON_NAC_HEX").ValueString(networkRecordNr)
                            If repeatOnNac = .Items(5).Fields("DSDBM_CHANNEL_APCO_TX_NAC_HEX").ValueString(lngReadChannelProfileID) Then
                                struMessage = TerminalSupportSoftwareResources.Properties.Resources.TxNacValueForRepeaterProfileChannelCannotBeSameAsRepeatOnNacOfTheRepeaterProfile
                                objTier.Messenger.MsgBox(struMessage, vbExclamation)
                                Return False
                            End If

                        Next lngReadChannelProfileID


                        ' The first channel's TxSignallingUI value is the reference. All channels
                        ' of the profile match it only when the match count equals the channel
                        ' count.
                        lngChannelRecordNr = .Items(5).Fields("TxSignallingUI").ValueLong(arrOfChRecs(0))

                        If .Items(5).FindMatches((New String() {"ChannelNetworkIdUI", "TxSignallingUI"}), _
                                                                        (New Object() {lngProfileID, lngChannelRecordNr}), arrOfMatchingRecs) Then
                            If arrOfChRecs.Length <> arrOfMatchingRecs.Length Then
                                struMessage = TerminalSupportSoftwareResources.Properties.Resources.AllRepeaterProfileChannelsBelongingToAProfileMustHaveTheSameTxSig 'VB_PW 567
                                objTier.Messenger.MsgBox(struMessage, vbExclamation)
                                Return False
                            End If
                        End If
                    End If

                    'VB_PW 919 - check the TX and RX CTCSS
                    If (finalValidate) AndAlso _
                        .Items(1123).Fields("ChannelNetworkIdUI").FindMatchesLong(lngProfileID, arrOfChRecs) Then
                        ' Broadcast channels in Items(1123) are checked only on final validation,
                        ' with the same rules as the Items(5) channels above.
                        For Each lngRepTxChannelRecordNr In arrOfChRecs

                            If .Items(1123).Fields("ChannelRxFreqUI").ValueString(lngRepTxChannelRecordNr) _
                                                            <> .Items(1123).Fields("ChannelTxFreqUI").ValueString(lngRepTxChannelRecordNr) Then
                                struMessage = TerminalSupportSoftwareResources.Properties.Resources.RepeaterBroadcastChannelsMustHaveSameRxFreqAndTxFreq
                                objTier.Messenger.MsgBox(struMessage, vbExclamation)
                                Return False
                            End If

                            repeatOnNac = .Items(237).Fields("DSDBM_NETWORK_REPEAT_ON_NAC_HEX").ValueString(networkRecordNr)
                            If repeatOnNac = .Items(1123).Fields("DSDBM_CHANNEL_APCO_TX_NAC_HEX").ValueString(lngRepTxChannelRecordNr) Then
                                struMessage = TerminalSupportSoftwareResources.Properties.Resources.TxNacValueForRepeaterProfileChannelCannotBeSameAsRepeatOnNacOfTheRepeaterProfile
                                objTier.Messenger.MsgBox(struMessage, vbExclamation)
                                Return False
                            End If
                        Next lngRepTxChannelRecordNr

                        lngChannelRecordNr = .Items(1123).Fields("TxSignallingUI").ValueLong(arrOfChRecs(0))
                        If .Items(1123).FindMatches((New String() {"ChannelNetworkIdUI", "TxSignallingUI"}), _
                                                                        (New Object() {lngProfileID, lngChannelRecordNr}), arrOfMatchingRecs) Then
                            If arrOfChRecs.Length <> arrOfMatchingRecs.Length Then
                                struMessage = TerminalSupportSoftwareResources.Properties.Resources.AllRepeaterProfileChannelsBelongingToAProfileMustHaveTheSameTxSig 'VB_PW 567
                                objTier.Messenger.MsgBox(struMessage, vbExclamation)
                                Return False
                            End If
                        End If
                    End If
                Next networkRecordNr
            End If
        End With

        Return True
    End Function

    ''' <summary>
    ''' Writes into record number RecordCount of the working copy Items(1338), which is its last
    ''' row. That row must already have been added there before this call. The filled row is then
    ''' appended to Items(238), and the result is always True.
    ''' </summary>
    Public Function AddRepeaterChannel(objTier As Itier) As Boolean
        Dim intRecordCount As Integer
        Dim intReadNetworkProfileId As Integer
        Dim blnIsSuccess As Boolean
        Dim intCurrentNetworkRecordNumber As Integer
        Dim intId As Integer
        Dim objProvider As Iprovider


        blnIsSuccess = False
        objProvider = objTier.CurrentProvider

        intRecordCount = objTier.CurrentProvider.Items(1338).RecordCount
        intCurrentNetworkRecordNumber = objProvider.Items(1107).Fields("CurrentNetworkNr").ValueLong(1)
        intReadNetworkProfileId = objProvider.Field("NetworkId").ValueLong(intCurrentNetworkRecordNumber)

        With objProvider.Items(1338)
            intId = modPostAddProcessing.GenerateID(.Fields("DSDBM_TERMINAL_REPEATER_CHANNEL_IDENTIFIER"))
            .Fields("DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID").ValueLong(intRecordCount) = intReadNetworkProfileId
            .Fields("DSDBM_TERMINAL_REPEATER_CHANNEL_IDENTIFIER").ValueLong(intRecordCount) = intId
        End With

        'if a channel is being added to an existing profile then append to existing
        'repeater channels not affecting the existing repeater channels
        'user will have to update the appended repeater channels with new
        'transmit parameters
        With objProvider
            .Items(238).AddRecord()
            ' The target is Items(238).RecordCount, the row that AddRecord just created, so the
            ' copy always lands at the end of storage.
            .Items(1338).CopyRecordToItem(intRecordCount, .Items(238), .Items(238).RecordCount)
            blnIsSuccess = True
        End With
        Return blnIsSuccess
    End Function

    ''' <summary>
    ''' The limit counts rows in Items(238) across all profiles, not just the working copy.
    ''' MaxRecords is passed as the message argument.
    ''' </summary>
    Public Function ValidateOnAddRepeaterChannel(objTier As Itier) As Boolean
        Dim strMessage As String = String.Empty
        Dim blnIsSuccess As Boolean = False

        With objTier.CurrentProvider
            If (objTier.CurrentProvider.Items(238).RecordCount >= .Items(238).MaxRecords) Then
                strMessage = TerminalSupportSoftwareResources.Properties.Resources.CanNotExceed_Tk0_RepeaterChannelsAccrossAllProfiles
                objTier.Messenger.MsgBox(strMessage, vbExclamation, CStr(.Items(238).MaxRecords))
            Else
                Return True
            End If
        End With

        Return blnIsSuccess
    End Function

    ''' <summary>
    ''' Empties the working copy and refills it from Items(238) with the rows of lngProfileId. The
    ''' copy is left empty if the profile has none, and the result is always True.
    ''' </summary>
    Public Function GetVirtualRepeaterChannelListView(objTier As Itier, lngProfileId As Integer) As Boolean
        Dim objPerRepeaterChannel As IdbItem
        Dim objVirtualRepeaterChannel As IdbItem
        Dim blnIsSuccess As Boolean

        objPerRepeaterChannel = objTier.CurrentProvider.Items(238)
        objVirtualRepeaterChannel = objTier.CurrentProvider.Items(1338)
        blnIsSuccess = False

        objVirtualRepeaterChannel.EmptyItem(True)
        objPerRepeaterChannel.CopyToItemByFilterLong(objVirtualRepeaterChannel, "DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID", lngProfileId)

        objTier.Messenger.RefreshGridByUIID("DSDBM_TERMINAL_REPEATER_CHANNEL_IDENTIFIER")
        Return True
    End Function

    ''' <summary>
    ''' Writes the working copy back to Items(238), then loads the profile lngNewProfileId into it.
    ''' The old profile id is read from record 1 before anything is emptied, so every row of the
    ''' working copy is taken to belong to that one profile. Passing the same id saves and reloads
    ''' the current profile.
    ''' </summary>
    Public Function SetVirtualRepeaterChannelListView(objTier As Itier, ByVal lngNewProfileId As Integer) As Boolean
        Dim objPerRepeaterChannel As IdbItem
        Dim objVirtualRepeaterChannel As IdbItem
        Dim lngOldProfileId As Integer
        Dim blnIsSuccess As Boolean
        blnIsSuccess = False

        objPerRepeaterChannel = objTier.CurrentProvider.Items(238)
        objVirtualRepeaterChannel = objTier.CurrentProvider.Items(1338)

        lngOldProfileId = objVirtualRepeaterChannel.Fields("DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID").ValueLong(1)

        ' The old profile's rows are removed from storage first so that copying the working copy
        ' back does not duplicate them.
        objPerRepeaterChannel.EmptyItemByFilterLong("DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID", lngOldProfileId, True)

        objVirtualRepeaterChannel.CopyToItem(objPerRepeaterChannel)

        objVirtualRepeaterChannel.EmptyItem(True)

        objPerRepeaterChannel.CopyToItemByFilterLong(objVirtualRepeaterChannel, "DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID", lngNewProfileId)
        Return True
    End Function

    ''' <summary>
    ''' Converts MHz text to an integer number of Hz, e.g. "851.012500" gives 851012500. CInt rounds
    ''' to the nearest whole number and throws OverflowException above 2147483647, i.e. about
    ''' 2147.48 MHz. CDbl parses with the current culture.
    ''' </summary>
    Public Sub SetRepeaterChannelFrequencies(provider As Iprovider, recordNr As Integer)
        provider.Items(238).Fields("DSDBM_TERMINAL_REPEATER_CHANNEL_BASE_FREQUENCY").ValueLong(recordNr) = _
                                                                                CInt(CDbl(provider.Items(238).Fields("DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI").ValueString(recordNr)) * 1000000.0)
    End Sub

    ''' <summary>
    ''' Converts Hz back to MHz text with three integer and six fraction digits, e.g. 851012500
    ''' gives "851.012500" and 50000000 gives "050.000000".
    ''' </summary>
    Public Sub GetRepeaterChannelFrequencies(provider As Iprovider, recordNr As Integer)
        Dim struFrequency As Double

        With provider.Items(238)
            struFrequency = .Fields("DSDBM_TERMINAL_REPEATER_CHANNEL_BASE_FREQUENCY").ValueDouble(recordNr) / 1000000.0
            .Fields("DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI").ValueString(recordNr) = struFrequency.ToString("000.000000")
        End With
    End Sub

    ''' <summary>
    ''' Acts on the working copy Items(1338), not storage. Double.Parse throws if the autocorrected
    ''' text is not numeric.
    ''' </summary>
    Public Sub FormatRepeaterChannelFrequencies(provider As Iprovider, recordNr As Integer)
        Dim struMyFrequencyStr As String
        Dim objRepeaterChFreqField As IdbField

        objRepeaterChFreqField = provider.Items(1338).Fields("DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI")

        struMyFrequencyStr = objRepeaterChFreqField.ValueString(recordNr)
        struMyFrequencyStr = gobjLocalTier.Channels.AutoCorrectFrequency(struMyFrequencyStr)

        objRepeaterChFreqField.ValueString(recordNr) = Double.Parse(struMyFrequencyStr).ToString("000.000000")
    End Sub

    ''' <summary>
    ''' Commits the working copy under the current network's id and reloads it, so the result is
    ''' always True.
    ''' </summary>
    Public Function ValidateForm(objTier As Itier) As Boolean
        Dim blnIsSuccess As Boolean
        Dim lngNetworkRecNr As Integer
        Dim lngProfileId As Integer

        lngNetworkRecNr = objTier.CurrentProvider.Items(1107).Fields("CurrentNetworkNr").ValueLong(1)
        lngProfileId = objTier.CurrentProvider.Field("NetworkId").ValueLong(lngNetworkRecNr)

        blnIsSuccess = True
        objTier.CurrentProvider.Items(238).EmptyItemByFilterLong("DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID", lngProfileId, True)
        Return SetVirtualRepeaterChannelListView(objTier, lngProfileId)
    End Function

    ''' <summary>
    ''' Checks run in order: range (via OnChangeFrequency, which may show its own message), zero,
    ''' multiple of 12.5 kHz, uniqueness within the working copy, and clash with a broadcast TX
    ''' frequency of the same profile.
    ''' </summary>
    Public Function ValidateFrequency(tier As Itier, delegateTier As Itier, newValue As Object,
                                          recordNumber As Integer) As Boolean

        Dim repeaterTxChannel As IdbItem
        Dim broadcastChannelProfile As IdbItem
        Dim channelProfile As IdbItem
        Dim profileId As Integer
        Dim arrRecords() As Integer

        repeaterTxChannel = tier.CurrentProvider.Items(1338)
        broadcastChannelProfile = tier.CurrentProvider.Items(1123)
        channelProfile = tier.CurrentProvider.Items(5)

        'Validate range 
        If Not gobjLocalTier.Channels.OnChangeFrequency(tier, delegateTier, "DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI", newValue, recordNumber) Then
            Return False
        End If

        ' Zero skips every check after the range check. Double.Parse relies on the range check
        ' having accepted the text.
        If Double.Parse(CStr(newValue)) = 0 Then
            Return True
        End If

        ' validate if frequency is divisible by 12.5Khz 
        If Not gobjLocalTier.Channels.IsFrequencyDivisibleBy1250Hz(CStr(newValue)) Then
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheRepeaterChannelFrequencyMustBeAMultipleOf125Khz, vbInformation)
            Return False
        End If

        'Validate Uniqueness
        If repeaterTxChannel.Fields("DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI").FindString(CStr(newValue)) <> -1 Then
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheRepeaterChannelFrequencyMustBeUnique, vbInformation)
            Return False
        End If


        ' All working-copy rows share one profile, so record 1 supplies its id.
        profileId = repeaterTxChannel.Fields("DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID").ValueLong(1)

        If Not broadcastChannelProfile.FindMatches(New String() {"ChannelNetworkIdUI", "ChannelTxFreqUI"}, New Object() {profileId.ToString(), newValue}, arrRecords) Then
            If Not channelProfile.FindMatches(New String() {"ChannelNetworkIdUI", "ChannelTxFreqUI"}, New Object() {profileId.ToString(), newValue}, arrRecords) Then
                Return True
            End If
        End If

        tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheRepeaterChannelFrequencyCannotBeSameAsRepeaterBroadcastFrequency, vbInformation)
        Return False
    End Function

    ''' <summary>
    ''' Checks run in a fixed order, and the first failure returns False. The ActivateRepeater
    ''' function key (70) and the digital I/O action each need permit-repeater-operations, and they
    ''' cannot both be set. The serial ports must pass next. The channel checks run only when permit
    ''' is on and a repeater network exists; otherwise the result is True.
    ''' </summary>
    Public Function FinalValidateRepeaterSetup(ByVal objTier As Types.Itier) As Boolean
        Dim lngProfileId As Integer
        Dim struFrequency As String = String.Empty
        Dim strErrorMsg As String = String.Empty
        Dim blnValidateSubSequentSteps As Boolean = True
        Dim arrTxChRecord() As Integer
        Dim arrBcChRecord() As Integer
        Dim lngTxRecordNr As Integer
        Dim networkRecordNr As Integer

        With objTier.CurrentProvider 'VB_PW 615
            If (.Items(34).Fields("DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS").ValueLong(1) = 0 And
                gobjLocalTier.KeySettings.IsFunctionAssignedToKey(objTier.CurrentProvider, CType(70, pcapps_functionKey_t))) Then

                strErrorMsg = TerminalSupportSoftwareResources.Properties.Resources.ActivateRepeaterCannotBeSetAsFunctionKeyActionUnlessPermitRepeaterOperationsIsChecked
                objTier.Messenger.MsgBox(strErrorMsg, vbExclamation)
                Return False
            End If

            If (.Items(34).Fields("DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS").ValueLong(1) = 0 And
               gobjLocalTier.ProgIO.IsProgIOActionInList("1108.Action", TerminalSupportSoftwareResources.Properties.Resources.ActivateRepeater, objTier)) Then

                strErrorMsg = TerminalSupportSoftwareResources.Properties.Resources.ActivateRepeaterCannotBeSetAsDigitalIoActionUnlessPermitRepeaterOperationsIsChecked
                objTier.Messenger.MsgBox(strErrorMsg, vbExclamation)
                Return False
            End If

            If (gobjLocalTier.KeySettings.IsFunctionAssignedToKey(objTier.CurrentProvider, CType(70, pcapps_functionKey_t)) AndAlso
                gobjLocalTier.ProgIO.IsProgIOActionInList("1108.Action", TerminalSupportSoftwareResources.Properties.Resources.ActivateRepeater, objTier)) Then

                strErrorMsg = TerminalSupportSoftwareResources.Properties.Resources.ActivateRepeaterCannotBeSetBothAsDigitalIoActionAndFunctionKeyAction
                objTier.Messenger.MsgBox(strErrorMsg, vbExclamation)
                Return False
            End If


            If Not (gobjLocalTier.SerialPortSettings.ValidateCcdiAndGpsPort(objTier)) Then
                Return False
            End If

            ' arrTxChRecord holds the repeater network record numbers here. It is reused below as
            ' an output buffer for FindMatches once this loop has finished.
            If (.Items(200).Fields("DSDBM_NETWORK_MODULATION_TYPE").FindMatchesLong(6, arrTxChRecord) AndAlso
                .Items(34).Fields("DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS").ValueLong(1) = 1) Then 'VB_PW 862

                'VB_PW 886 - added massive amount of logic to validate the repeater channels

                ' identify if a repeater broadcast channel has been defined for at least one repeater network profile
                For Each networkRecordNr In arrTxChRecord
                    lngProfileId = .Items(200).Fields("DSDBM_NETWORK_APCO_PROFILE_ID").ValueLong(networkRecordNr)

                    ' Every branch below leaves the loop, so only the first repeater network
                    ' record decides whether the later steps run.
                    If .Items(1123).Fields("ChannelNetworkIdUI").FindLong(lngProfileId) = -1 Then
                        'VB_PW 886 - if the current one has not been defined, check the repeater channels
                        If .Items(5).Fields("ChannelNetworkIdUI").FindLong(lngProfileId) = -1 Then
                            'VB_PW 886 - profile channels does not exist - do not validate sub-sequent steps
                            blnValidateSubSequentSteps = False
                            strErrorMsg = TerminalSupportSoftwareResources.Properties.Resources.IfPermitRepeaterOperationsIsCheckedAtLeastOneRepeaterBroadcastChannelMustBeDefined
                            objTier.Messenger.MsgBox(strErrorMsg, vbExclamation)
                            Exit For
                        Else
                            blnValidateSubSequentSteps = True
                            Exit For
                        End If
                    Else
                        blnValidateSubSequentSteps = True
                        Exit For
                    End If
                Next networkRecordNr

                If blnValidateSubSequentSteps Then
                    blnValidateSubSequentSteps = FinalValidateCTCSSTones(objTier, True)
                End If

                If Not blnValidateSubSequentSteps Then
                    Return False
                Else

                    'VB_PW 893 - Validate that the repeater channel frequency is not also defined as a broadcast channel
                    ' The channels in Items(238) of the repeater profiles found in Items(200) are checked.
                    If .Items(200).FindMatchesLong("DSDBM_NETWORK_MODULATION_TYPE", 6, arrBcChRecord) Then
                        Dim repeaterProfileIds = arrBcChRecord.Select(Function(r) objTier.CurrentProvider.Items(200).Fields("DSDBM_NETWORK_APCO_PROFILE_ID").ValueLong(r)).ToArray()
                        For Each lngTxRecordNr In objTier.CurrentProvider.Items(238).RecordNumbers.Where(Function(r) repeaterProfileIds.Contains(objTier.CurrentProvider.Items(238).Fields("DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID").ValueLong(r)))

                            lngProfileId = .Items(238).Fields("DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID").ValueLong(lngTxRecordNr)
                            struFrequency = .Items(238).Fields("DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI").ValueString(lngTxRecordNr)

                            If Double.Parse(struFrequency) <> 0 Then

                                blnValidateSubSequentSteps = Not .Items(1123).FindMatches(
                                                    New String() {"ChannelNetworkIdUI", "ChannelTxFreqUI"},
                                                    New String() {lngProfileId.ToString(), struFrequency}, arrTxChRecord)

                                If (blnValidateSubSequentSteps) Then
                                    blnValidateSubSequentSteps = Not .Items(5).FindMatches(
                                                        New String() {"ChannelNetworkIdUI", "ChannelTxFreqUI"},
                                                        New String() {lngProfileId.ToString(), struFrequency}, arrTxChRecord)
                                End If

                                If (Not blnValidateSubSequentSteps) Then
                                    strErrorMsg = TerminalSupportSoftwareResources.Properties.Resources.TheRepeaterChannelFrequencyCannotBeSameAsRepeaterBroadcastFrequency
                                    objTier.Messenger.MsgBox(strErrorMsg, vbInformation)
                                    Return False
                                End If
                            End If
                        Next lngTxRecordNr
                    End If
                    'END VB_PW 893
                End If

            End If

        End With

        Return blnValidateSubSequentSteps
    End Function

    ''' <summary>
    ''' Channel rows of lngProfileId are removed from both the working copy and storage before the
    ''' Items(237) record is deleted. lngRecordNr and lngProfileId must refer to the same profile.
    ''' The result is always True.
    ''' </summary>
    Public Function OnDeleteChannelProfile(ByVal objTier As Types.Itier, ByVal lngRecordNr As Integer, ByVal lngProfileId As Integer) As Boolean
        'This function removes all related repeater channel information
        'when the repeater channel is deleted

        Dim itmCurrentItem As Iprovider 'VB_PW 1033
        itmCurrentItem = objTier.CurrentProvider

        With itmCurrentItem
            .Items(1338).EmptyItemByFilterLong("DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID", lngProfileId, True)
            .Items(238).EmptyItemByFilterLong("DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID", lngProfileId, True)
            .Items(237).DeleteRecord(lngRecordNr)
        End With

        Return True
    End Function

    ''' <summary>
    ''' Fails when permit-repeater-operations is off. It also fails on a mobile tier when the
    ''' digital I/O ActivateRepeater action is set.
    ''' </summary>
    Public Overridable Function ValidateDependencies(tier As Itier, progIOMessage As String, notPermittedMessage As String) As Boolean
        With tier.CurrentProvider.Items(34)
            If .Fields("DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS").ValueLong(1) = 1 Then
                If IsMobileTier(tier.CurrentTierInfo.TierName) And
                gobjLocalTier.ProgIO.IsProgIOActionInList("1108.Action", TerminalSupportSoftwareResources.Properties.Resources.ActivateRepeater, tier) Then
                    tier.Messenger.MsgBox(progIOMessage, vbExclamation)
                    Return False
                End If
            Else
                tier.Messenger.MsgBox(notPermittedMessage, vbExclamation)
                Return False
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' The LSK access menu is written through the head partition, not the current provider. The
    ''' function key and the menu items are reset on every tier, and the input action only on mobile
    ''' tiers.
    ''' </summary>
    Public Sub DisableTerminalRepeater(ByVal objTier As Types.Itier)

        Dim objProvider As IdbPartition
        objProvider = objTier.CurrentProvider.HeadPartition

        'VB_PW 990 - reset the Conv Monitor selection if Terminal repeater was selected
        If gobjLocalTier.KeySettings.IsFunctionAssignedToConventionalLSK(objTier, CType(19, uichwm_convLskAccessMenu_t)) Then
            objProvider.Items(83).Fields("DSDBM_CONV_LSK_ACCESS_MENU").ValueLong(1) = 5
        End If

        gobjLocalTier.KeySettings.ResetFunctionKeyActionToNone(objTier.CurrentProvider, CType(70, pcapps_functionKey_t))
        gobjLocalTier.MenuEdit.DisableTerminalRepeaterMenuItems(objTier)

        If IsMobileTier(objTier.CurrentTierInfo.TierName) Then
            gobjLocalTier.ProgIO.DisableInputActionIfPresent(objTier, uiprio_inputTriggeredActions_t.IT_ACTIVATE_REPEATER)
        End If
    End Sub

    ''' <summary>
    ''' Modes 1 and 2 overwrite the backoff and hold time with the pairs (1, 2) and (5, 30). Any
    ''' other mode leaves both fields unchanged.
    ''' </summary>
    Public Overridable Sub DcaModeValidated(provider As Iprovider, recordNumber As Integer)
        Dim repeaterItem As IdbItem
        Dim dcaMode As tr_dcaMode_t

        repeaterItem = provider.Items(237)

        dcaMode = CType(repeaterItem.Fields("DSDBM_NETWORK_REPEATER_DCA_MODE").ValueLong(recordNumber), tr_dcaMode_t)
        If dcaMode = CType(1, tr_dcaMode_t) Then
            repeaterItem.Fields("DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF").ValueLong(recordNumber) = 1
            repeaterItem.Fields("DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME").ValueLong(recordNumber) = 2
        ElseIf dcaMode = CType(2, tr_dcaMode_t) Then
            repeaterItem.Fields("DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF").ValueLong(recordNumber) = 5
            repeaterItem.Fields("DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME").ValueLong(recordNumber) = 30
        End If
    End Sub

    ''' <summary>
    ''' The same record number indexes Items(200) and Items(237). A non-repeater network always
    ''' gives False, and any non-zero DCA mode counts as enabled.
    ''' </summary>
    Public Overridable Function IsDcaEnabled(provider As Iprovider, recordNumber As Integer) As Boolean
        Dim networkItem As IdbItem
        Dim repeaterItem As IdbItem
        Dim dcaMode As tr_dcaMode_t
        Dim modulationType As cpapcv_networkModulationType_t

        networkItem = provider.Items(200)

        modulationType = CType(networkItem.Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(recordNumber), cpapcv_networkModulationType_t)
        If modulationType <> CType(6, cpapcv_networkModulationType_t) Then
            Return False
        End If

        repeaterItem = provider.Items(237)
        dcaMode = CType(repeaterItem.Fields("DSDBM_NETWORK_REPEATER_DCA_MODE").ValueLong(recordNumber), tr_dcaMode_t)

        Return Not (dcaMode = CType(0, tr_dcaMode_t))
    End Function

    ''' <summary>
    ''' Passes Items(237) record numbers, which IsDcaEnabled also uses on Items(200).
    ''' </summary>
    Public Function DcaModeEnabledOnAnyProfile(provider As Iprovider) As Boolean
        Dim repeaterItem As IdbItem

        repeaterItem = provider.Items(237)

        For Each recordNumber As Integer In repeaterItem.RecordNumbers
            If IsDcaEnabled(provider, recordNumber) Then
                Return True
            End If
        Next

        Return False
    End Function

    Public Overridable Function IsRemoteControlEnabledOnAnyProfile(provider As Iprovider) As Boolean
        Dim networkItem As IdbItem
        Dim repeaterItem As IdbItem
        networkItem = provider.Items(200)
        repeaterItem = provider.Items(237)

        For Each recordNumber As Integer In repeaterItem.RecordNumbers
            If networkItem.Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(recordNumber) = 6 AndAlso
               repeaterItem.Fields("DSDBM_NETWORK_REPEATER_ALLOW_REMOTE_CONTROL").ValueLong(recordNumber) = 1 Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Every NetworkPointer in Items(21) that has no row in Items(238) gets one new empty
    ''' Items(237) record and one Items(238) row tagged with that value. The review message is shown
    ''' only if a repeater network exists, so the repair is silent otherwise.
    ''' </summary>
    Public Sub RepairMissingRecords(provider As Iprovider, messenger As ITransMessage)
        Dim storageGroupNetworksTracker As IdbItem
        Dim terminalRepeater As IdbItem
        Dim repeaterChannelTracker As IdbItem

        Dim allStorageGroupNetworkTrackers As IEnumerable(Of Integer)
        Dim allRepeaterNetworkTrackers As IEnumerable(Of Integer)
        Dim missingTrackerNumbers As IEnumerable(Of Integer)
        Dim missingTrackerNumber, recordNumber As Integer

        With provider
            storageGroupNetworksTracker = .Items(21)
            terminalRepeater = .Items(237)
            repeaterChannelTracker = .Items(238)
        End With

        allStorageGroupNetworkTrackers = storageGroupNetworksTracker.RecordNumbers.Select(Function(recordNr) storageGroupNetworksTracker.Fields("NetworkPointer").ValueLong(recordNr))
        allRepeaterNetworkTrackers = repeaterChannelTracker.RecordNumbers.Select(Function(recordNr) repeaterChannelTracker.Fields("DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID").ValueLong(recordNr)).Distinct()

        ' Except yields distinct values, so a pointer repeated in Items(21) gets only one new row.
        ' The query is deferred, so it is evaluated at Any and again at For Each, both before any
        ' row is added.
        missingTrackerNumbers = allStorageGroupNetworkTrackers.Except(allRepeaterNetworkTrackers)

        If missingTrackerNumbers.Any() Then

            For Each missingTrackerNumber In missingTrackerNumbers

                terminalRepeater.AddRecord()
                recordNumber = repeaterChannelTracker.AddRecord()
                repeaterChannelTracker.Fields("DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID").ValueLong(recordNumber) = missingTrackerNumber
            Next missingTrackerNumber

            If AtleastOneRepeaterNetworkExists(provider) Then
                messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TerminalRepeaterRecordsHaveBeenModifiedPleaseReview, vbInformation)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enabled and manual give 2, enabled alone gives 1, and not enabled gives 0 whatever the
    ''' manual flag holds. Source record numbers are written unchanged into the destination.
    ''' </summary>
    Public Overridable Sub ConvertDCACheckboxesToDropdown(sourceProvider As Iprovider, destinationProvider As Iprovider)
        ' TS6 or newer data only
        ' Map old checkbox fields to new dropdown field
        Dim sourceItemTs6 As IdbItem
        Dim modeEnabledFieldTs6 As IdbField
        Dim modeManualFieldTs6 As IdbField
        Dim modeFieldTm9000 As IdbField
        Dim profileNumber As Integer

        sourceItemTs6 = sourceProvider.Items(237)
        modeEnabledFieldTs6 = sourceItemTs6.Fields("DSDBM_NETWORK_REPEATER_DCA_MODE_ENABLED")
        modeManualFieldTs6 = sourceItemTs6.Fields("DSDBM_NETWORK_REPEATER_DCA_MODE_MANUAL")
        modeFieldTm9000 = destinationProvider.Items(237).Fields("DSDBM_NETWORK_REPEATER_DCA_MODE")

        For Each profileNumber In sourceItemTs6.RecordNumbers
            If modeEnabledFieldTs6.ValueLong(profileNumber) = 1 Then
                If modeManualFieldTs6.ValueLong(profileNumber) = 1 Then
                    modeFieldTm9000.ValueLong(profileNumber) = 2
                Else
                    modeFieldTm9000.ValueLong(profileNumber) = 1
                End If
            Else
                modeFieldTm9000.ValueLong(profileNumber) = 0
            End If
        Next profileNumber
    End Sub

    ''' <summary>
    ''' Maps 0 to (0, 0), 1 to (1, 0) and 2 to (1, 1). Values outside 0 to 2 leave both checkboxes
    ''' unchanged. Records are taken from the destination and read from the source by the same
    ''' number.
    ''' </summary>
    Public Overridable Sub ConvertDCADropdownToCheckboxes(sourceProvider As Iprovider, destinationProvider As Iprovider)
        ' TS5 or older data only
        ' Map TS6 Mode setting to TS5 typified TM9000 settings
        Dim modeEnabledFieldTs5 As IdbField
        Dim modeManualFieldTs5 As IdbField
        Dim modeFieldTm9000 As IdbField
        Dim profileNumber As Integer

        With destinationProvider.Items(237)
            modeEnabledFieldTs5 = .Fields("DSDBM_NETWORK_REPEATER_DCA_MODE_ENABLED")
            modeManualFieldTs5 = .Fields("DSDBM_NETWORK_REPEATER_DCA_MODE_MANUAL")
        End With

        modeFieldTm9000 = sourceProvider.Items(237).Fields("DSDBM_NETWORK_REPEATER_DCA_MODE")

        For Each profileNumber In destinationProvider.Items(237).RecordNumbers
            Select Case modeFieldTm9000.ValueLong(profileNumber)
                Case 0
                    modeEnabledFieldTs5.ValueLong(profileNumber) = 0
                    modeManualFieldTs5.ValueLong(profileNumber) = 0
                ' Default TS5.2 checkbox settings

                Case 2
                    modeEnabledFieldTs5.ValueLong(profileNumber) = 1
                    modeManualFieldTs5.ValueLong(profileNumber) = 1
                Case 1
                    modeEnabledFieldTs5.ValueLong(profileNumber) = 1
                    modeManualFieldTs5.ValueLong(profileNumber) = 0
            End Select
        Next profileNumber
    End Sub
End Class
