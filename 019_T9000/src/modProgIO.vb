Option Explicit On

Imports Types
Imports TerminalSupportSoftwareResources.Properties.Resources
Imports XpaCore
Imports DorteTia.VB6Library.VB6SpecialMethods

''' <summary>
''' Moves programmable pin settings between the stored input, output and reverse BCD items and the
''' editable composite grid.
''' </summary>
Module modProgIO

    ''' <summary>
    ''' Sizes the composite item to 15 records and fills the Pin column for the first PinCount rows.
    ''' </summary>
    Public Sub GetDigitalIOPinNames(ByVal tier As Types.Itier, ByVal provider As Types.Iprovider)

        Dim loopVariable As Integer

        Dim dbitItioCompositeItem As IdbItem
        dbitItioCompositeItem = provider.Items(GenItem.Itio_composite)

        ' The loop ends only at exactly 15 records. Above 15 it deletes the first record,
        ' otherwise it adds one. The counter throws after 256 passes as a last way out.
        Do Until dbitItioCompositeItem.RecordCount = 15
            If dbitItioCompositeItem.RecordCount > 15 Then
                dbitItioCompositeItem.DeleteRecord(1)
            Else
                dbitItioCompositeItem.AddRecord()
            End If

            loopVariable = loopVariable + 1
            If loopVariable > 255 Then
                Throw New IndexOutOfRangeException("Preventing application freeze...")
            End If
        Loop

        For i = 1 To tier.ProgIODefinitions.PinCount
            dbitItioCompositeItem.Fields("Pin").ValueString(i) = tier.ProgIODefinitions.GetPinName(i - 1) 'Pins are zero-based
        Next

    End Sub

    ''' <summary>
    ''' Fills the composite grid from the stored input and output records. Each record finds its row
    ''' through pin ID, then pin name, then grid row.
    ''' </summary>
    Public Sub GetDigitalIO(ByVal tier As Types.Itier, ByVal provider As Types.Iprovider)
        Dim dbitI As IdbItem
        Dim dbitO As IdbItem
        Dim dbitItioCompositeItm As IdbItem
        Dim IpioItem As IdbItem

        Dim strLabel As String
        Dim strActiveState As String
        Dim strAction As String

        Dim strTextBoxName As String
        Dim strgridrow As String
        Dim actnum As Integer

        dbitItioCompositeItm = provider.Items(GenItem.Itio_composite)
        dbitI = provider.Items(GenItem.Iio_input)
        dbitO = provider.Items(GenItem.Iio_output)
        IpioItem = provider.Items(GenItem.IpioRts)

        strLabel = String.Empty
        strTextBoxName = String.Empty
        strAction = String.Empty
        strgridrow = String.Empty

        For j = 1 To dbitI.RecordCount
            ' CByte throws OverflowException for a pin ID outside 0 to 255.
            actnum = tier.ProgIODefinitions.GetDigitalIOGridRow(tier.ProgIODefinitions.GetDigitalIOPinName(CByte(dbitI.Fields("DigitalIOInputPinID").ValueLong(j))))
            ' As in the output loop below, input pins whose grid row is 0 or less are skipped.
            If actnum <= 0 Then Continue For

            If (dbitI.Fields("DigitalIOInputDirection").ValueLong(j) = 1) Then
                strTextBoxName = dbitI.Fields("DigitalIOInputLabel").ValueString(j)

                strLabel = dbitItioCompositeItm.Fields("Label").DefaultRecordValue(actnum)
                ' Both checks treat Nothing and "" alike, so an empty stored label shows the row's
                ' default label.
                If strTextBoxName <> vbNullString AndAlso StrComp(strTextBoxName, "") <> 0 Then
                    strLabel = strTextBoxName
                End If

                dbitItioCompositeItm.Fields("Label").ValueString(actnum) = strLabel
                dbitItioCompositeItm.Fields("Direction").ValueString(actnum) = Info_Input
                dbitItioCompositeItm.Fields("ActiveState").ValueString(actnum) = GetDigitalIOActiveStateName(ByVal6(dbitI.Fields("DigitalIOInputActiveState").ValueLong(j)), tier.Messenger)
                dbitItioCompositeItm.Fields("Action").ValueString(actnum) = tier.ProgIODefinitions.GetDigitalIOActionName(CByte(dbitI.Fields("DigitalIOInputActivationAction").ValueLong(j)), True)

                ' A stored 0 means no mirror and shows as an empty cell.
                If dbitI.Fields("DigitalIOInputMirroredTo").ValueLong(j) = 0 Then
                    dbitItioCompositeItm.Fields("MirroredTo").ValueString(actnum) = String.Empty
                Else
                    dbitItioCompositeItm.Fields("MirroredTo").ValueString(actnum) = tier.ProgIODefinitions.GetDigitalIOPinName(CByte(dbitI.Fields("DigitalIOInputMirroredTo").ValueLong(j)))
                End If

                ' A debounce of 0 shows as an empty cell, and SetDigitalIO writes a blank cell
                ' back as 0.
                If dbitI.Fields("DigitalIOInputDebounceTime").ValueLong(j) = 0 Then
                    dbitItioCompositeItm.Fields("DebounceTime").ValueString(actnum) = String.Empty
                Else
                    dbitItioCompositeItm.Fields("DebounceTime").ValueString(actnum) = CStr(dbitI.Fields("DigitalIOInputDebounceTime").ValueLong(j))
                End If

                ' IpioRts gets a record before IOPRTS record 1 is written. When several inputs
                ' carry RTS control, the last in record order is kept.
                If (dbitI.Fields("DigitalIOInputActivationAction").ValueLong(j) = tier.ProgIODefinitions.GetDigitalIOActionIDByKey("RTS_CONTROL", True)) Then
                    If (IpioItem.RecordCount = 0) Then
                        IpioItem.AddRecord()
                    End If
                    provider.Field("IOPRTS").ValueLong(1) = dbitI.Fields("DigitalIOInputPinID").ValueLong(j)
                End If
            ElseIf dbitI.Fields("DigitalIOInputDirection").ValueLong(j) = 2 Then

                ' For a pin stored as output, the input record supplies only the active state.
                ' Label, action and signal type come from the output loop below.
                dbitItioCompositeItm.Fields("ActiveState").ValueString(actnum) = GetDigitalIOActiveStateName(ByVal6(dbitI.Fields("DigitalIOInputActiveState").ValueLong(j)), tier.Messenger)
            End If
        Next

        strActiveState = String.Empty
        For j = 1 To dbitO.RecordCount
            strAction = CStr(dbitO.Fields("DigitalIOOutputPinID").ValueLong(j))
            strgridrow = tier.ProgIODefinitions.GetDigitalIOPinName(CByte(strAction))
            actnum = tier.ProgIODefinitions.GetDigitalIOGridRow(strgridrow)
            ' Output pins whose grid row is 0 or less are skipped.
            If actnum > 0 Then

                dbitItioCompositeItm.Fields("Direction").ValueString(actnum) = Info_Output
                strLabel = dbitItioCompositeItm.Fields("Label").DefaultRecordValue(actnum)
                strTextBoxName = dbitO.Fields("DigitalIOOutputLabel").ValueString(j)

                ' Comparing with vbNullString is also true for "", so an empty label falls back to
                ' the default.
                If strTextBoxName <> vbNullString Then
                    strLabel = strTextBoxName
                End If
                dbitItioCompositeItm.Fields("Label").ValueString(actnum) = strLabel

                dbitItioCompositeItm.Fields("Action").ValueString(actnum) = tier.ProgIODefinitions.GetDigitalIOActionName(CByte(dbitO.Fields("DigitalIOOutputAction").ValueLong(j)), False)
                If String.IsNullOrEmpty(dbitItioCompositeItm.Fields("Action").ValueString(actnum)) Then dbitItioCompositeItm.Fields("Action").ValueString(actnum) = Info_NoAction

                If (dbitO.Fields("DigitalIOOutputSignalType").ValueLong(j) = 1) Then
                    dbitItioCompositeItm.Fields("SignalType").ValueString(actnum) = Latching
                Else
                    ' Holds the action name here.
                    strActiveState = dbitItioCompositeItm.Fields("Action").ValueString(actnum)

                    ' A non-latching output is Momentary only for the F1 to F4 key status actions.
                    ' Any other action shows no signal type.
                    If {F1KeyStatus, F2KeyStatus, F3KeyStatus, F4KeyStatus}.Contains(strActiveState) Then
                        dbitItioCompositeItm.Fields("SignalType").ValueString(actnum) = Momentary
                    Else
                        dbitItioCompositeItm.Fields("SignalType").ValueString(actnum) = String.Empty
                    End If

                End If
                ' As with RTS, the last CTS output in record order is kept.
                If dbitO.Fields("DigitalIOOutputAction").ValueLong(j) = tier.ProgIODefinitions.GetDigitalIOActionIDByKey("CTS_CONTROL", False) Then
                    If IpioItem.RecordCount = 0 Then IpioItem.AddRecord()
                    provider.Field("IOPCTS").ValueLong(1) = dbitO.Fields("DigitalIOOutputPinID").ValueLong(j)
                End If

            End If
        Next

    End Sub

    ''' <summary>
    ''' Writes the composite grid back into the input, output and reverse BCD items.
    ''' </summary>
    Public Sub SetDigitalIO(ByVal tier As Types.Itier, ByVal provider As Types.Iprovider)
        Dim dbitItmco As IdbItem
        Dim dbitItmi As IdbItem
        Dim dbitItmo As IdbItem
        Dim kleurIcell As Integer

        Dim startar As Integer

        Dim intRecordNr As Integer

        Dim dbitItioReverseBcd As IdbItem

        dbitItmco = provider.Items(GenItem.Itio_composite)
        dbitItmi = provider.Items(GenItem.Iio_input)
        dbitItmo = provider.Items(GenItem.Iio_output)
        dbitItioReverseBcd = provider.Items(GenItem.Itio_reverse_bcd)

        kleurIcell = 0
        ' The output item is cleared and padded to MaxRecords so that every record number startar
        ' reaches exists.
        dbitItmo.EmptyItem(True)

        Do While dbitItmo.RecordCount < dbitItmo.MaxRecords
            dbitItmo.AddRecord()
        Loop

        startar = 0
        ' Input records are numbered by kleurIcell and output records by startar, each in grid
        ' order. Every pin whose direction is Input, Output or blank takes the next input record.
        For i = 1 To tier.ProgIODefinitions.PinCount
            If dbitItmco.Fields("Direction").ValueString(i) = Info_Input Or dbitItmco.Fields("Direction").ValueString(i) = Info_Output Then
                kleurIcell = kleurIcell + 1
                intRecordNr = kleurIcell

                dbitItmi.Fields("DigitalIOInputPinID").ValueLong(intRecordNr) = tier.ProgIODefinitions.GetDigitalIOPinID(dbitItmco.Fields("Pin").ValueString(i))
                ' A label equal to the row default is stored empty, and GetDigitalIO turns an
                ' empty label back into the default.
                If (dbitItmco.Fields("Label").ValueString(i) <> dbitItmco.Fields("Label").DefaultRecordValue(i)) Then
                    dbitItmi.Fields("DigitalIOInputLabel").ValueString(intRecordNr) = dbitItmco.Fields("Label").ValueString(i)
                Else
                    dbitItmi.Fields("DigitalIOInputLabel").ValueString(intRecordNr) = String.Empty
                End If
                If dbitItmco.Fields("Direction").ValueString(i) = Info_Input Then
                    ' Direction codes are 1 for input, 2 for output and 0 for an unused pin.
                    ' GetDigitalIO acts only on 1 and 2.
                    dbitItmi.Fields("DigitalIOInputDirection").ValueLong(intRecordNr) = 1
                Else
                    dbitItmi.Fields("DigitalIOInputDirection").ValueLong(intRecordNr) = 2
                End If

                If dbitItmco.Fields("Direction").ValueString(i) = Info_Input Then

                    dbitItmi.Fields("DigitalIOInputActiveState").ValueLong(intRecordNr) = GetDigitalIOActiveStateID(ByVal6(dbitItmco.Fields("ActiveState").ValueString(i)), tier.Messenger)
                    dbitItmi.Fields("DigitalIOInputActivationAction").ValueLong(intRecordNr) = tier.ProgIODefinitions.GetDigitalIOActionID(dbitItmco.Fields("Action").ValueString(i))
                    dbitItmi.Fields("DigitalIOInputDeactivationAction").ValueLong(intRecordNr) = tier.ProgIODefinitions.GetDigitalIODeactivationActionID(dbitItmco.Fields("Action").ValueString(i))
                    If String.IsNullOrEmpty(dbitItmco.Fields("DebounceTime").ValueString(i)) Then
                        dbitItmi.Fields("DigitalIOInputDebounceTime").ValueLong(intRecordNr) = 0
                    Else
                        ' CInt throws InvalidCastException on non-numeric text. A blank cell is
                        ' stored as 0, which GetDigitalIO shows as blank again.
                        dbitItmi.Fields("DigitalIOInputDebounceTime").ValueLong(intRecordNr) = CInt(dbitItmco.Fields("DebounceTime").ValueString(i))
                    End If
                    dbitItmi.Fields("DigitalIOInputMirroredTo").ValueLong(intRecordNr) = tier.ProgIODefinitions.GetDigitalIOPinID(dbitItmco.Fields("MirroredTo").ValueString(i))

                ElseIf dbitItmco.Fields("Direction").ValueString(i) = Info_Output Then
                    dbitItmi.Fields("DigitalIOInputActiveState").ValueLong(intRecordNr) = GetDigitalIOActiveStateID(ByVal6(dbitItmco.Fields("ActiveState").ValueString(i)), tier.Messenger)
                End If
            End If

            If dbitItmco.Fields("Direction").ValueString(i) = Info_Output Then
                startar = startar + 1
                intRecordNr = startar
                dbitItmo.Fields("DigitalIOOutputAction").ValueLong(intRecordNr) = tier.ProgIODefinitions.GetDigitalIOActionID(dbitItmco.Fields("Action").ValueString(i))
                If (dbitItmco.Fields("Label").ValueString(i) <> dbitItmco.Fields("Label").DefaultRecordValue(i)) Then
                    dbitItmo.Fields("DigitalIOOutputLabel").ValueString(intRecordNr) = dbitItmco.Fields("Label").ValueString(i)
                Else
                    dbitItmo.Fields("DigitalIOOutputLabel").ValueString(intRecordNr) = String.Empty
                End If
                dbitItmo.Fields("DigitalIOOutputPinID").ValueLong(intRecordNr) = tier.ProgIODefinitions.GetDigitalIOPinID(dbitItmco.Fields("Pin").ValueString(i))
                ' Only Latching is stored as 1, so Momentary and blank both become 0.
                If dbitItmco.Fields("SignalType").ValueString(i) = Latching Then
                    dbitItmo.Fields("DigitalIOOutputSignalType").ValueLong(intRecordNr) = 1
                Else
                    dbitItmo.Fields("DigitalIOOutputSignalType").ValueLong(intRecordNr) = 0
                End If
            Else
                ' An output-capable pin not set to Output still takes the next output record. Only
                ' its action is set, to 0, and its other fields keep what the refill above gave
                ' them.
                If tier.ProgIODefinitions.GetPinOutput(i - 1) Then
                    startar = startar + 1
                    intRecordNr = startar
                    dbitItmo.Fields("DigitalIOOutputAction").ValueLong(intRecordNr) = 0
                End If
            End If

            If String.IsNullOrEmpty(dbitItmco.Fields("Direction").ValueString(i)) Then
                ' A pin with no direction still gets an input record, filled with fixed defaults.
                kleurIcell = kleurIcell + 1
                intRecordNr = kleurIcell
                dbitItmi.Fields("DigitalIOInputPinID").ValueLong(intRecordNr) = tier.ProgIODefinitions.GetDigitalIOPinID(dbitItmco.Fields("Pin").ValueString(i))
                dbitItmi.Fields("DigitalIOInputLabel").ValueString(intRecordNr) = String.Empty
                dbitItmi.Fields("DigitalIOInputDirection").ValueLong(intRecordNr) = 0
                dbitItmi.Fields("DigitalIOInputActiveState").ValueLong(intRecordNr) = 2
                dbitItmi.Fields("DigitalIOInputActivationAction").ValueLong(intRecordNr) = 0
                dbitItmi.Fields("DigitalIOInputDeactivationAction").ValueLong(intRecordNr) = 0
                dbitItmi.Fields("DigitalIOInputDebounceTime").ValueLong(intRecordNr) = 10
                dbitItmi.Fields("DigitalIOInputMirroredTo").ValueLong(intRecordNr) = 0
            End If
        Next

        ' Cleared and padded like the output item. A BCD bit that no input matches keeps its
        ' padded record.
        dbitItioReverseBcd.EmptyItem(True)
        Do While dbitItioReverseBcd.RecordCount < dbitItioReverseBcd.MaxRecords
            dbitItioReverseBcd.AddRecord()
        Loop

        Dim c2 As Integer = 0
        ' Runs c2 from 0 to 4, filling the five lookup records in bit order.
        Do
            For i = 1 To tier.ProgIODefinitions.PinCount
                If dbitItmco.Fields("Direction").ValueString(i) = Info_Input Then
                    ' BCD action IDs are taken as consecutive from BCD_INPUT_0. If that ID is n,
                    ' an input with action n+3 puts its pin ID in lookup record 4. When two inputs
                    ' share one BCD action, the later pin wins.
                    If tier.ProgIODefinitions.GetDigitalIOActionID(dbitItmco.Fields("Action").ValueString(i)) = tier.ProgIODefinitions.GetDigitalIOActionIDByKey("BCD_INPUT_0", True) + c2 Then
                        dbitItioReverseBcd.Fields("ReverseBCDLookup").ValueLong(c2 + 1) = tier.ProgIODefinitions.GetPinId(i - 1)
                    End If
                End If
            Next
            c2 = c2 + 1
        Loop While c2 <= 4

    End Sub

    ''' <summary>
    ''' Copies the activation parameter of the first input whose activation action matches the
    ''' derived field into record 1 of that field. An unknown field ID or no matching input leaves
    ''' the field unchanged.
    ''' </summary>
    Public Sub GetActionParameters(ByVal provider As Iprovider, ByVal derivedFieldID As String, ByVal recordNumber As Integer)

        Dim i As Integer
        Dim p As Integer
        Dim a As Integer
        Dim inputActionValue As Integer

        Dim dbitItioin As IdbItem
        dbitItioin = provider.Items(GenItem.Iio_input)

        Select Case derivedFieldID
            Case "0.PresetChannel"
                ' These numbers are compared directly with the stored
                ' DigitalIOInputActivationAction values.
                inputActionValue = 23
            Case "0.HomeChannel"
                inputActionValue = 24
            Case "0.EmergencyMode"
                inputActionValue = 4
            Case "0.UnMuteAudioOutput"
                inputActionValue = 8
            Case "0.MuteAudioOutput"
                inputActionValue = 7
            Case "0.ToggleMuteExternalAudio"
                inputActionValue = 6
            Case Else
                inputActionValue = -1
        End Select

        If inputActionValue > -1 Then
            For i = 1 To dbitItioin.RecordCount
                If dbitItioin.Fields("DigitalIOInputActivationAction").ValueLong(i) = inputActionValue Then
                    a = dbitItioin.Fields("GPIOActivation1").ValueLong(i)
                    ' For preset and home channel the parameter is a zero-based channel index. A
                    ' value of 2 reads CibChannelID from descriptor record 3.
                    If (inputActionValue = 23 Or inputActionValue = 24) Then
                        p = a + 1
                        recordNumber = provider.Items(GenItem.Ics_channel_descriptor).Fields("CibChannelID").ValueLong(p)
                        a = recordNumber
                    End If
                    provider.Field(derivedFieldID).ValueLong(1) = a
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Writes a derived field's value back as the activation parameter of the first grid row whose
    ''' action text matches. An unknown field ID changes nothing.
    ''' </summary>
    Public Sub SetActionParameters(ByVal objTier As Types.Itier, ByVal provider As Iprovider, ByVal DerivedFieldID As String, ByVal RecordNr As Integer)
        Dim dbitCics As IdbItem
        dbitCics = provider.Items(GenItem.Ics_channel_id_tracker)

        Dim Suffix As String
        Suffix = String.Empty
        Dim Value As Integer
        Dim Deactive As Boolean
        Dim i As Integer
        Dim j As Integer
        Deactive = False

        Select Case DerivedFieldID

            Case "0.PresetChannel"
                Suffix = PresetChannel
                Value = provider.Field(DerivedFieldID).ValueLong(1)

                ' Turns the channel ID into a zero-based tracker index, so a match in record 3
                ' stores 2. Without a match, Value stays the channel ID.
                For i = 1 To dbitCics.RecordCount
                    j = dbitCics.Fields("ChannelIDTracker").ValueLong(i)
                    If j = Value Then
                        Value = i - 1
                        Exit For
                    End If
                Next

                Deactive = objTier.ProgIODefinitions.GetDigitalIODeactivationStateByKey("PRESET_CHANNEL", True)

            Case "0.HomeChannel"
                Suffix = HomeChannel
                Value = provider.Field(DerivedFieldID).ValueLong(1)
                For i = 1 To dbitCics.RecordCount
                    j = dbitCics.Fields("ChannelIDTracker").ValueLong(i)
                    If j = Value Then
                        Value = i - 1
                        Exit For
                    End If
                Next

                Deactive = objTier.ProgIODefinitions.GetDigitalIODeactivationStateByKey("GOTO_HOME_CHANNEL", True)

            Case "0.EmergencyMode"
                Suffix = EnterEmergencyMode
                Value = provider.Field(DerivedFieldID).ValueLong(1)
                Deactive = objTier.ProgIODefinitions.GetDigitalIODeactivationStateByKey("SEND_EMERGENCY_CALL", True)

            Case "0.UnMuteAudioOutput"
                Suffix = UnmuteAudioOutputPath
                Value = provider.Field(DerivedFieldID).ValueLong(1)
                Deactive = objTier.ProgIODefinitions.GetDigitalIODeactivationStateByKey("UNMUTE_AUDIO_OUTPUT_PATH", True)
            Case "0.MuteAudioOutput"
                Suffix = Info_ProgIOMuteAudioOutput
                Value = provider.Field(DerivedFieldID).ValueLong(1)
                Deactive = objTier.ProgIODefinitions.GetDigitalIODeactivationStateByKey("MUTE_AUDIO_OUTPUT_PATH", True)
            Case "0.ToggleMuteExternalAudio"
                Suffix = MuteExternalAudioInput
                Value = provider.Field(DerivedFieldID).ValueLong(1)
                Deactive = objTier.ProgIODefinitions.GetDigitalIODeactivationStateByKey("TOGGLE_MUTE_EXTERNAL_AUDIO_INPUT", True)

            Case Else
                Suffix = String.Empty
        End Select

        If Not String.IsNullOrEmpty(Suffix) Then
            Dim dbitActionList As IdbItem
            Dim dbitIoin As IdbItem
            dbitIoin = provider.Items(GenItem.Iio_input)
            dbitActionList = provider.Items(GenItem.Itio_composite)
            For j = 1 To dbitActionList.RecordCount
                If dbitActionList.Fields("Action").ValueString(j) = Suffix Then
                    ' Input record j is written for composite row j. This assumes both items list
                    ' the pins in the same order, with one input record per grid row.
                    dbitIoin.Fields("GPIOActivation1").ValueLong(j) = Value
                    ' The deactivation parameter gets the same value only when the action's
                    ' deactivation state is set.
                    If Deactive = True Then dbitIoin.Fields("GPIODeActivation1").ValueLong(j) = Value
                    Exit For
                End If
            Next
        End If
    End Sub

End Module
