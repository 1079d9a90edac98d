Imports TerminalSupportSoftwareResources.Properties
Imports Types

''' <summary>
''' Validation of the programmable I/O form: digital I/O direction, action, active state and
''' mirroring (item 1108), RTS/CTS flow control pins and the audio taps (item 59).
''' </summary>
Module modvalProgIO

    ''' <summary>
    ''' True when any record of strField holds exactly strAction.
    ''' </summary>
    Public Function IsProgIOActionInList(ByVal strField As String, ByVal strAction As String, ByVal objTier As Itier) As Boolean
        ' Scans records 1 to RecordCount of the named field and stops at the first record whose
        ' text equals strAction exactly. A field with no records skips the loop and gives False.
        With objTier.CurrentProvider.Field(strField)
            For X As Integer = 1 To .RecordCount
                If .ValueString(X) = strAction Then Return True
            Next X
        End With
        Return False
    End Function

    ''' <summary>
    ''' Works on action keys, as returned by GetDigitalIOActionKey, not on display names, so callers
    ''' convert an action name before testing it. Only the five BCD_INPUT_0 to BCD_INPUT_4 keys
    ''' count; an empty or unknown key gives False.
    ''' </summary>
    Private Function IsBcdAction(ByVal strActionKey As String) As Boolean
        Select Case strActionKey
            Case "BCD_INPUT_0", "BCD_INPUT_1", "BCD_INPUT_2", "BCD_INPUT_3", "BCD_INPUT_4"
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Changing a pin's direction resets the action, active state, debounce time, mirrored pin and
    ''' signal type that no longer fit; the user is asked first when an action would be cleared.
    ''' </summary>
    Public Function ValidateDigitalIODirection(ByVal objTier As Itier, ByVal strUIID As String, ByVal Value As String, ByVal lngRecordNr As Integer) As Boolean
        ' Each blnChange flag marks a dependent field that the new direction will reset.
        ' lngChangeCnt counts the resets that would lose a stored value, and that count picks
        ' between the silent path and the confirmed path below.
        Dim blnChangeAction As Boolean
        Dim blnChangeActiveState As Boolean
        Dim blnChangeDebounceTime As Boolean
        Dim blnChangeMirroredPin As Boolean
        Dim blnUpdateMutedAudioPaths As Boolean
        Dim blnChangeSignalType As Boolean
        Dim blnLowDirection As Boolean
        Dim lngChangeCnt As Integer
        Dim ActionKey As String
        Dim iResult As MsgBoxResult
        Dim blnReturn As Boolean = True
        Dim objMsg As ITransMessage = objTier.Messenger

        With objTier.CurrentProvider
            ' Nothing changes when the direction is the same.
            If .Field("DigitalIODirection").ValueString(lngRecordNr) <> Value Then
                ' Read before anything is written, because the confirmed path may set the action
                ' to no action. The final Select Case needs the pin's previous action so it can
                ' reset that action's parameter.
                Dim actionValue As String = .Field("1108.Action").ValueString(lngRecordNr)

                ' Only a pin that is currently an output can be the target of a mirror. Every
                ' record's DigitalIOMirroredTo is compared with this pin's name, and the direction
                ' change is refused while any record points here.
                If .Field("DigitalIODirection").ValueString(lngRecordNr) = Resources.Info_Output Then
                    'Check that no out pins are mirrored to this pin
                    For X As Integer = 1 To .Field("DigitalIOPin").RecordCount
                        If .Field("DigitalIOPin").ValueString(lngRecordNr) = .Field("DigitalIOMirroredTo").ValueString(X) Then
                            ' The message names the pin that mirrors to this one. Returning here
                            ' leaves every field of the record as it was.
                            objMsg.MsgBox(Resources.AnotherPinIsCurrentlyMirroredToThisOutputPinToChangeThisPinsDirectionSetTheMirroredToPropertyOf_Tk1_, MsgBoxStyle.Exclamation, .Field("DigitalIOPin").ValueString(X))
                            Return False
                        End If
                    Next X
                End If

                ' An action other than no action will be cleared. This is the only change that
                ' leads to the Yes/No question further down.
                If .Field("1108.Action").ValueString(lngRecordNr) <> Resources.Info_NoAction Then
                    blnChangeAction = True
                    lngChangeCnt += 1
                End If
                ' Clearing the direction (an empty Value) also clears an active state that holds a
                ' value.
                If String.IsNullOrEmpty(Value) And Not String.IsNullOrEmpty(.Field("DigitalIOActiveState").ValueString(lngRecordNr)) Then
                    blnChangeActiveState = True
                    lngChangeCnt += 1
                End If
                ' A new direction on a pin with no active state quietly takes Low.
                If Not String.IsNullOrEmpty(Value) And String.IsNullOrEmpty(.Field("DigitalIOActiveState").ValueString(lngRecordNr)) Then
                    ' Not counted in lngChangeCnt, so the Low default is applied only on the
                    ' silent path, when nothing else would be lost.
                    blnLowDirection = True
                End If
                ' Debounce time belongs to input pins, so it is reset whenever the pin leaves or
                ' enters Input. It counts as a change only when it holds a value. An empty
                ' debounce on a pin turning Input is set to "10" with no prompt.
                If .Field("DigitalIODirection").ValueString(lngRecordNr) = Resources.Info_Input Or Value = Resources.Info_Input Then
                    If Not String.IsNullOrEmpty(.Field("DigitalIODebounceTime").ValueString(lngRecordNr)) Then
                        lngChangeCnt += 1
                    End If
                    blnChangeDebounceTime = True
                End If
                ' A mirror target is always cleared on a direction change, and a set target always
                ' counts.
                If Not String.IsNullOrEmpty(.Field("DigitalIOMirroredTo").ValueString(lngRecordNr)) Then
                    blnChangeMirroredPin = True
                    lngChangeCnt += 1
                End If
                ' Signal type follows the same pattern for outputs: it is reset on leaving or
                ' entering Output, and counted only when it holds a value.
                If .Field("DigitalIODirection").ValueString(lngRecordNr) = Resources.Info_Output Or Value = Resources.Info_Output Then
                    If Not String.IsNullOrEmpty(.Field("DigitalIOSignalType").ValueString(lngRecordNr)) Then
                        lngChangeCnt += 1
                    End If
                    blnChangeSignalType = True
                End If
                'If the Direction is being set to null then the prompt should always show
                If String.IsNullOrEmpty(Value) Then
                    ' An empty new direction adds to the count, so the silent path never runs for
                    ' it. It also marks the label for reset to its record default at the end.
                    lngChangeCnt += 1
                    blnUpdateMutedAudioPaths = True
                End If

                ' Silent path, used when no stored value would be lost. Example: an Output pin
                ' with no action, no mirror, an empty signal type and an empty active state turns
                ' Input. Its debounce becomes "10", its signal type is emptied, and its active
                ' state becomes Low.
                If lngChangeCnt < 1 Then
                    If blnChangeDebounceTime Then
                        .Field("DigitalIODebounceTime").ValueString(lngRecordNr) = If(Value = Resources.Info_Input, "10", String.Empty)
                        ' Only record 1 also gets the new direction written to the field named by
                        ' strUIID. Other records are not written here.
                        If lngRecordNr = 1 Then .Field(strUIID).ValueString(lngRecordNr) = Value
                    End If
                    If blnChangeSignalType Then
                        If Value = Resources.Info_Output Then
                            ActionKey = .Field("1108.Action").ValueString(lngRecordNr)
                            ' On a pin turning Output, the F1 to F4 key status actions get a
                            ' Momentary signal type. Any other action leaves the signal type
                            ' empty.
                            If {Resources.F1KeyStatus, Resources.F2KeyStatus, Resources.F3KeyStatus, Resources.F4KeyStatus}.Contains(ActionKey) Then
                                .Field("DigitalIOSignalType").ValueString(lngRecordNr) = Resources.Momentary
                            Else
                                .Field("DigitalIOSignalType").ValueString(lngRecordNr) = String.Empty
                            End If
                        Else
                            .Field("DigitalIOSignalType").ValueString(lngRecordNr) = String.Empty
                        End If
                        If lngRecordNr = 1 Then .Field(strUIID).ValueString(lngRecordNr) = Value
                    End If
                    If blnLowDirection Then
                        .Field("DigitalIOActiveState").ValueString(lngRecordNr) = Resources.Low
                        If lngRecordNr = 1 Then .Field(strUIID).ValueString(lngRecordNr) = Value
                    End If
                End If

                'Field values are about to change, so the user is warned first
                If lngChangeCnt >= 1 Then
                    ' Only a pending loss of the action asks the user. Other counted changes go
                    ' ahead as though Yes had been answered. Example: a pin with no action but a
                    ' mirror set gets a count of 1, shows no prompt, and has its mirror cleared.
                    If blnChangeAction Then
                        iResult = objMsg.MsgBox(Resources.ChangingTheDirectionWillCauseOneOrMoreFieldsToBeSetBackToTheirDefaultValuesDoYouWishToContinue, MsgBoxStyle.YesNo Or MsgBoxStyle.Information)
                    Else
                        iResult = MsgBoxResult.Yes
                    End If

                    If iResult = MsgBoxResult.Yes Then
                        If blnChangeAction Then
                            ' The RTS or CTS pin is cleared by the direction the action was set under.
                            If .Field("DigitalIODirection").ValueString(lngRecordNr) = Resources.Info_Input Then
                                ActionKey = objTier.ProgIODefinitions.GetDigitalIOActionKey(.Field("1108.Action").ValueString(lngRecordNr), True)
                                If ActionKey = "RTS_CONTROL" Then .Field("IOPRTS").ValueLong(1) = 0
                            ElseIf .Field("DigitalIODirection").ValueString(lngRecordNr) = Resources.Info_Output Then
                                ActionKey = objTier.ProgIODefinitions.GetDigitalIOActionKey(.Field("1108.Action").ValueString(lngRecordNr), False)
                                If ActionKey = "CTS_CONTROL" Then .Field("IOPCTS").ValueLong(1) = 0
                            End If
                            .Field("1108.Action").ValueString(lngRecordNr) = Resources.Info_NoAction
                        End If
                        ' On this path the signal type is always emptied, even for the F1 to F4
                        ' key actions that the silent path sets to Momentary.
                        If blnChangeActiveState Then
                            .Field("DigitalIOActiveState").ValueString(lngRecordNr) = String.Empty
                        End If
                        If blnChangeDebounceTime Then
                            .Field("DigitalIODebounceTime").ValueString(lngRecordNr) = If(Value = Resources.Info_Input, "10", String.Empty)
                            If lngRecordNr = 1 Then .Field(strUIID).ValueString(lngRecordNr) = Value
                        End If
                        If blnChangeMirroredPin Then
                            .Field("DigitalIOMirroredTo").ValueString(lngRecordNr) = String.Empty
                            If lngRecordNr = 1 Then .Field(strUIID).ValueString(lngRecordNr) = Value
                        End If
                        If blnChangeSignalType Then
                            .Field("DigitalIOSignalType").ValueString(lngRecordNr) = String.Empty
                            If lngRecordNr = 1 Then .Field(strUIID).ValueString(lngRecordNr) = Value
                        End If
                    Else
                        ' Answering No returns False, and no field of the record has been written.
                        blnReturn = False
                    End If
                End If

                ' Runs on both paths unless the user refused. It uses the action saved before any
                ' reset. The parameter fields live in record 1. The home channel and preset
                ' channel parameters take the current ChannelID_T9k instead of a default.
                If blnReturn Then
                    ' The parameter of the action the pin had before is reset.
                    Select Case objTier.ProgIODefinitions.GetDigitalIOActionKey(actionValue, True)
                        Case "SEND_EMERGENCY_CALL"
                            .Field("ActionParamEmergencyMode").ResetToDefault(1)
                        Case "TOGGLE_MUTE_EXTERNAL_AUDIO_INPUT"
                            .Field("ActionParamToggleMuteExternalAudio").ResetToDefault(1)
                        Case "MUTE_AUDIO_OUTPUT_PATH"
                            .Field("ActionParamMuteAudioOutput").ResetToDefault(1)
                        Case "UNMUTE_AUDIO_OUTPUT_PATH"
                            .Field("ActionParamUnMuteAudioOutput").ResetToDefault(1)
                        Case "GOTO_HOME_CHANNEL"
                            .Field("ActionParamHomeChannel").ValueLong(1) = .Field("ChannelID_T9k").ValueLong(1)
                        Case "PRESET_CHANNEL"
                            .Field("ActionParamPresetChannel").ValueLong(1) = .Field("ChannelID_T9k").ValueLong(1)
                    End Select
                End If
            End If

            ' blnUpdateMutedAudioPaths is set only when the direction really changes to empty. In
            ' that case the label returns to its per-record default.
            If blnUpdateMutedAudioPaths Then
                .Field("DigitalIOLabel").ValueString(lngRecordNr) = .Field("DigitalIOLabel").DefaultRecordValue(lngRecordNr)
            End If
        End With

        ' An unchanged direction reaches here with blnReturn still True.
        Return blnReturn
    End Function

    ''' <summary>
    ''' Power sense (ignition) may not be active Low; emergency mode must be High on IOP_GPIO7 and
    ''' Low on AUX_GPI2.
    ''' </summary>
    Public Function ValidateDigitalIOActiveState(ByVal tier As Itier, ByVal value As String, ByVal recordNumber As Integer) As Boolean
        ' An empty message means the state is accepted. Action and pin come from the same record
        ' of item 1108, and the action is compared by its display name.
        Dim message As String = Nothing
        Dim ioAction As String = tier.CurrentProvider.Items(1108).Fields("Action").ValueString(recordNumber)
        Dim ioPin As String = tier.CurrentProvider.Items(1108).Fields("Pin").ValueString(recordNumber)

        ' The other two active states pass for power sense. This is consistent with
        ' ValidateDigitalIOAction, which sets power sense to High.
        If ioAction = Resources.PowerSenseIgnition Then
            If value = Resources.Low Then
                message = Resources.TheActiveStateOfThePowerSenseIgnitionIoPinCannotBeLow
            End If
        ElseIf ioAction = Resources.EnterEmergencyMode Then
            ' The two pin tests cannot both match, so at most one message is set. Emergency mode
            ' on any other pin accepts every state, although ValidateDigitalIOAction only allows
            ' this action on these two pins.
            If ioPin = "IOP_GPIO7" AndAlso value <> Resources.High Then
                message = Resources.TheActiveStateOfTheEnterEmergencyModeActionWhenAssignedToIoPinIop_Gpio7MustBeHigh
            End If
            If ioPin = "AUX_GPI2" AndAlso value <> Resources.Low Then
                message = Resources.TheActiveStateOfTheEnterEmergencyModeActionWhenAssignedToIoPinAux_Gpi2MustBeLow
            End If
        End If

        If Not String.IsNullOrEmpty(message) Then
            tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Validates Digital IO Action. Returns False if the value was not assigned.
    ''' </summary>
    Public Function ValidateDigitalIOAction(ByVal objTier As Itier, ByVal strUIID As String, ByVal Value As String, ByVal lngRecordNr As Integer) As Boolean
        ' Order of work: pin-specific active states and refusals, a count of TX inhibit pins, the
        ' duplicate check with the BCD interface warning, hardware link notices, debounce, storing
        ' the action, signal type, then RTS/CTS flow control. Every refusal returns False before
        ' the action field is written.
        Dim blnBCDAction As Boolean
        Dim blnSetDebounce As Boolean
        Dim blnOtherBcdPin As Boolean
        Dim promptMessage As String = String.Empty
        Dim infoMessage As String
        Dim list As New List(Of String)
        Dim dbProv As Iprovider = objTier.CurrentProvider
        Dim objMsg As ITransMessage = objTier.Messenger
        Dim progIO As clsProgIODefs = objTier.ProgIODefinitions
        Dim actionField As IdbField = dbProv.Field("1108.Action")
        Dim oldAction As String
        Dim matches As Integer
        Dim existingFound As Boolean
        Dim newPinAction As String
        Dim nextPinsMode As Integer
        Dim newMode As Integer

        ' When the op-mode field is absent, newMode and nextPinsMode both stay 0. The mode test
        ' below then always passes, so every pin competes with every other pin.
        Dim usesOpModeField As Boolean = dbProv.Items(1108).Fields.Exists("DSDBM_DIGIO_OP_MODE")
        ' Grid records start at 1 and pin definitions at 0.
        Dim csPinName As String = progIO.GetPinName(lngRecordNr - 1)

        ' Without the op-mode field every pin counts as sharing a mode (0 matches any mode).
        If usesOpModeField Then
            ' Record numbers of item 1108 match the grid records used throughout.
            newMode = dbProv.Items(1108).Fields("DSDBM_DIGIO_OP_MODE").ValueLong(lngRecordNr)
        End If

        'Handle Specific Settings that prompt the user
        If Value = Resources.EnterEmergencyMode Then
            ' These are the active states that ValidateDigitalIOActiveState requires. They are
            ' written before the duplicate checks.
            If csPinName = "AUX_GPI2" Then
                dbProv.Field("DigitalIOActiveState").ValueString(lngRecordNr) = Resources.Low
            ElseIf csPinName = "IOP_GPIO7" Then
                dbProv.Field("DigitalIOActiveState").ValueString(lngRecordNr) = Resources.High
            Else
                objMsg.MsgBox(Resources.EnterEmergencyModeCanOnlyBeSetToSomePins, MsgBoxStyle.Exclamation)
                Return False
            End If
        ElseIf Value = Resources.PowerSenseIgnition Then
            ' Power sense is allowed only on AUX_GPI3 or IOP_GPIO7 and is set High, since
            ' ValidateDigitalIOActiveState refuses Low for it.
            If csPinName = "AUX_GPI3" Or csPinName = "IOP_GPIO7" Then
                dbProv.Field("DigitalIOActiveState").ValueString(lngRecordNr) = Resources.High
            Else
                objMsg.MsgBox(Resources.PowerSenseIgnitionCanOnlyBeSetToSomePins, MsgBoxStyle.Exclamation)
                Return False
            End If
        End If

        ' oldAction is kept before actionField is overwritten near the end. It drives the debounce
        ' test and the clearing of RTS/CTS. newPinAction is reused as scratch throughout.
        oldAction = actionField.ValueString(lngRecordNr)
        newPinAction = progIO.GetDigitalIOActionKey(CStr(Value), True)

        'Never more than one TX_INHIBIT per interface
        If newPinAction = "TOGGLE_TX_INHIBIT" Then
            ' matches counts the other records that already hold TX inhibit, in a compatible mode,
            ' on the same interface as this pin. Interfaces are looked up by 0-based pin index.
            ' Example: record 3 on AUX holds TX inhibit and record 5 on AUX is being set, so
            ' matches = 1.
            For i As Integer = 1 To dbProv.Field("DigitalIOPin").RecordCount
                If lngRecordNr <> i Then
                    newPinAction = progIO.GetDigitalIOActionKey(actionField.ValueString(i), True)
                    If usesOpModeField Then
                        nextPinsMode = dbProv.Items(1108).Fields("DSDBM_DIGIO_OP_MODE").ValueLong(i)
                    End If
                    If (newMode = nextPinsMode Or newMode = 0 Or nextPinsMode = 0) AndAlso
                        newPinAction = "TOGGLE_TX_INHIBIT" AndAlso
                        progIO.GetPinInterface(lngRecordNr - 1) = progIO.GetPinInterface(i - 1) Then
                        matches += 1
                    End If
                End If
            Next i
        End If

        ' No action may sit on any number of pins, so it skips the duplicate and BCD scan.
        If Value <> Resources.Info_NoAction Then
            For i As Integer = 1 To dbProv.Field("DigitalIOPin").RecordCount
                ' The same action on another record in a compatible mode is a duplicate.
                If actionField.ValueString(i) = Value And Not lngRecordNr = i Then
                    ' nextPinsMode is reread on every match. Without the op-mode field it stays 0.
                    If usesOpModeField Then
                        nextPinsMode = dbProv.Items(1108).Fields("DSDBM_DIGIO_OP_MODE").ValueLong(i)
                    End If
                    ' Modes are compatible when they are equal or when either is 0.
                    If newMode = nextPinsMode Or newMode = 0 Or nextPinsMode = 0 Then
                        existingFound = True
                        newPinAction = progIO.GetDigitalIOActionKey(actionField.ValueString(i), True)
                        ' A TX inhibit on another pin is a duplicate only when matches > 0, that
                        ' is, when one already sits on this pin's interface. The wording of the
                        ' message depends on whether this pin is AUX or IOP. Example: record 2 on
                        ' AUX has TX inhibit and record 7 on IOP is being set; matches = 0,
                        ' existingFound is reset, and the loop goes on.
                        If newPinAction = "TOGGLE_TX_INHIBIT" Then
                            If progIO.GetPinInterface(lngRecordNr - 1) = "AUX" And matches > 0 Then
                                promptMessage = Resources.Tk0_IsAlreadySetTo_Tk1_OnlyOne_Tk2_PinCanBeSetToThisActionForAux
                            ElseIf progIO.GetPinInterface(lngRecordNr - 1) = "IOP" And matches > 0 Then
                                promptMessage = Resources.Tk0_IsAlreadySetTo_Tk1_OnlyOne_Tk2_PinCanBeSetToThisActionForIop
                            Else
                                ' TX inhibit may appear once per interface.
                                existingFound = False
                            End If
                        Else
                            promptMessage = Resources.Tk0_IsAlreadySetTo_Tk1_OnlyOne_Tk2_PinCanBeSetToThisAction
                        End If
                    End If
                    If existingFound Then
                        ' The message tokens are the other pin's name, the action, and the other
                        ' pin's direction.
                        objMsg.MsgBox(promptMessage, MsgBoxStyle.Exclamation, dbProv.Field("DigitalIOPin").ValueString(i), Value, dbProv.Field("DigitalIODirection").ValueString(i))
                        Return False
                    End If
                End If

                ' BCD pins should share one interface: the user is warned once.
                If Not blnOtherBcdPin Then
                    ' Once a BCD partner is found, blnOtherBcdPin stays True and the test stops,
                    ' so the warning appears at most once. BCD_INPUT_0 pairs with any BCD pin, and
                    ' the other BCD inputs pair only with the BCD_INPUT_0 pin. The loop includes
                    ' this record's own stored action. A partner on the same interface ends the
                    ' search with no message, and the warning never refuses the value.
                    newPinAction = progIO.GetDigitalIOActionKey(CStr(Value), True)
                    If IsBcdAction(newPinAction) Then
                        If newPinAction = "BCD_INPUT_0" Then
                            blnOtherBcdPin = IsBcdAction(progIO.GetDigitalIOActionKey(actionField.ValueString(i), True))
                        Else
                            blnOtherBcdPin = (progIO.GetDigitalIOActionKey(actionField.ValueString(i), True) = "BCD_INPUT_0")
                        End If

                        If blnOtherBcdPin AndAlso progIO.GetPinInterface(lngRecordNr - 1) <> progIO.GetPinInterface(i - 1) Then
                            objMsg.MsgBox(Resources.Tk0_IsOnThe_Tk1_Interface_Tk2_WillBeOnThe_Tk3_Interface, MsgBoxStyle.Exclamation, actionField.ValueString(i), progIO.GetPinInterface(i - 1), Value, progIO.GetPinInterface(lngRecordNr - 1))
                        End If
                    End If
                End If
            Next i
        End If

        ' The hardware links that some pins need are named on every action change.
        newPinAction = progIO.GetDigitalIOActionKey(CStr(Value), True)
        ' Information only, shown on every action change for these pins, whether or not the action
        ' involves the link. CH_GPIO1 shows nothing but gets a Low active state when it is set to
        ' sleep mode toggle.
        Select Case csPinName
            Case "AUX_GPI3"
                If newPinAction = "IGNITION_STATE" Then
                    infoMessage = Resources.ToSelectPowerSenseIgnitionForAux_Gpi3TheHardwareLinkLk2MustBeFittedDefaultFactoryConfiguration
                Else
                    infoMessage = Resources.ToSelectAnActionOtherThanPowerSenseIgnitionForAux_Gpi3TheHardwareLinkLk2MustBeRemoved
                End If
                objMsg.MsgBox(infoMessage, MsgBoxStyle.Information)
            Case "IOP_GPIO7"
                If newPinAction = "IGNITION_STATE" Then
                    infoMessage = Resources.ToSelectPowerSenseIgnitionForIop_Gpi07TheHardwareLinkLk4MustBeFitted
                Else
                    infoMessage = Resources.ToSelectAnActionOtherThanPowerSenseIgnitionForIop_Gpi07TheHardwareLinkLk4MustBeRemovedDefaultFactory
                End If
                objMsg.MsgBox(infoMessage, MsgBoxStyle.Information)
            Case "AUX_GPI2"
                If newPinAction = "SEND_EMERGENCY_CALL" Then
                    infoMessage = Resources.ToSetTheRadioToEnterEmergencyModeFromAPoweredOffStateTheHardwareLinkLk3MustBeFittedDefaultFactoryCon
                Else
                    infoMessage = Resources.ToSelectAnActionOtherThanEmergencyModeForAux_Gpi2TheHardwareLinkLk3MustBeRemoved
                End If
                objMsg.MsgBox(infoMessage, MsgBoxStyle.Information)
            Case "CH_GPIO1"
                If newPinAction = "TOGGLE_SLEEP_MODE" Then
                    dbProv.Field("DigitalIOActiveState").ValueString(lngRecordNr) = Resources.Low
                End If
        End Select

        'Check BCD and debounce
        blnBCDAction = IsBcdAction(progIO.GetDigitalIOActionKey(oldAction, True))
        blnSetDebounce = IsBcdAction(progIO.GetDigitalIOActionKey(CStr(Value), True))
        ' Xor sets the debounce to "10" only when the pin moves into or out of a BCD action.
        ' Example: BCD_INPUT_1 to BCD_INPUT_2 gives True Xor True = False, so the debounce is left
        ' alone; no action to BCD_INPUT_0 sets it.
        If blnBCDAction Xor blnSetDebounce Then
            dbProv.Field("DigitalIODebounceTime").ValueString(lngRecordNr) = "10"
            If lngRecordNr = 1 Then dbProv.Field(strUIID).ValueString(lngRecordNr) = Value
        End If

        ' The action is stored first: the signal type choices depend on it.
        actionField.ValueString(lngRecordNr) = Value
        ' The lookup fills list with the signal types allowed for the action just stored, and the
        ' first one is taken. list starts empty, so list(0) needs at least one choice.
        objTier.ProviderOwner.GetComboItemsByUIID(dbProv, "DigitalIOSignalType", lngRecordNr, list)
        dbProv.Field("DigitalIOSignalType").ValueString(lngRecordNr) = list(0)

        ' RTS or CTS flow control follows the pin that now has the action, and is cleared when the
        ' pin's old action was RTS or CTS control.
        If dbProv.Field("DigitalIODirection").ValueString(lngRecordNr) = Resources.Info_Input Then
            ' The action key comes from the new action. RTS_CONTROL makes IOPRTS hold this pin's
            ' ID. If the old action was RTS_CONTROL and the new one is not, IOPRTS goes back to 0.
            ' The output branch does the same for CTS and IOPCTS.
            If progIO.GetDigitalIOActionKey(actionField.ValueString(lngRecordNr), True) = "RTS_CONTROL" Then
                dbProv.Field("IOPRTS").ValueLong(1) = progIO.GetDigitalIOPinID(dbProv.Field("DigitalIOPin").ValueString(lngRecordNr))
            ElseIf progIO.GetDigitalIOActionKey(oldAction, True) = "RTS_CONTROL" Then
                dbProv.Field("IOPRTS").ValueLong(1) = 0
            End If
        ElseIf dbProv.Field("DigitalIODirection").ValueString(lngRecordNr) = Resources.Info_Output Then
            If progIO.GetDigitalIOActionKey(actionField.ValueString(lngRecordNr), False) = "CTS_CONTROL" Then
                dbProv.Field("IOPCTS").ValueLong(1) = progIO.GetDigitalIOPinID(dbProv.Field("DigitalIOPin").ValueString(lngRecordNr))
            ElseIf progIO.GetDigitalIOActionKey(oldAction, False) = "CTS_CONTROL" Then
                dbProv.Field("IOPCTS").ValueLong(1) = 0
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Only one input pin may mirror to a given output pin.
    ''' </summary>
    Public Function ValidateDigitalIOMirroredTo(ByVal objTier As Itier, ByVal strUIID As String, ByVal Value As String, ByVal lngRecordNr As Integer) As Boolean
        ' Only input pins with a non-empty target are checked. The current record is skipped, so
        ' re-entering its own target passes. Output pins and an empty target pass without a scan.
        With objTier.CurrentProvider
            If .Field("DigitalIODirection").ValueString(lngRecordNr) = Resources.Info_Input And Not String.IsNullOrEmpty(Value) Then
                For X As Integer = 1 To .Field("DigitalIOPin").RecordCount
                    If .Field("DigitalIOMirroredTo").ValueString(X) = Value And Not lngRecordNr = X Then
                        objTier.Messenger.MsgBox(Resources.ThePin_Tk0_IsAlreadySetToMirrorThePin_Tk1_OnlyOneInputPinCanMirrorToAnOutputPin, MsgBoxStyle.Exclamation, .Field("DigitalIOPin").ValueString(X), Value)
                        Return False
                    End If
                Next X
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' Moves RTS or CTS flow control to the pin with ID Value (0 is none). The previous pin goes
    ''' back to no action and the new pin takes the fixed flow-control settings.
    ''' </summary>
    Public Function ValidateCTSRTS(ByVal objTier As Itier, ByVal strUIID As String, ByVal Value As Byte, ByVal lngRecordNr As Integer) As Boolean
        ' Value is a pin ID, and 0 means flow control is off. This function releases the old pin
        ' and sets up the new one, but it never writes Value into the field named by strUIID.
        Dim strPinName As String
        Dim lngRow As Integer
        Dim strAction As String
        Dim bCurVal As Byte
        Dim dbProv As Iprovider = objTier.CurrentProvider
        Dim progIO As clsProgIODefs = objTier.ProgIODefinitions
        Dim dbItem As IdbItem

        strPinName = progIO.GetDigitalIOPinName(Value)

        ' Choosing the pin already stored in strUIID is refused, naming that pin. For any other
        ' UIID this test is skipped.
        If Value <> 0 Then
            'make sure that the user is not assigning the same RTS/CTS pin as is currently set
            If (strUIID = "IOPRTS" OrElse strUIID = "IOPCTS") AndAlso Value = dbProv.Field(strUIID).ValueLong(lngRecordNr) Then
                objTier.Messenger.MsgBox(If(strUIID = "IOPRTS", Resources.RtsFlowControlIsAlreadySetTo_Tk0_PleaseSelectAnotherPin, Resources.CtsFlowControlIsAlreadySetTo_Tk0_PleaseSelectAnotherPin), MsgBoxStyle.Exclamation, strPinName)
                Return False
            End If
        End If

        'Get the grid row that this pin is actually on
        lngRow = progIO.GetDigitalIOGridRow(strPinName)
        ' Row 0 means the pin has no grid row. The stored pin's row is then used, so the action
        ' test below looks at the currently assigned pin.
        If lngRow = 0 Then
            'the pin passed was actually invalid: the stored pin is used
            strPinName = progIO.GetDigitalIOPinName(CByte(dbProv.Field(strUIID).ValueLong(1)))
            lngRow = progIO.GetDigitalIOGridRow(strPinName)
        End If

        'See if the pin the user wants to use is currently selected
        strAction = dbProv.Field("1108.Action").ValueString(lngRow)
        ' Refused only when a non-zero pin already carries an action. Value 0 always passes, so
        ' flow control can be switched off.
        If strAction <> Resources.Info_NoAction And Not Value = 0 Then
            objTier.Messenger.MsgBox(Resources.ThePin_Tk0_IsAlreadyAssignedToTheAction_Tk1_, MsgBoxStyle.Exclamation, strPinName, strAction)
            Return False
        End If

        dbItem = dbProv.Items(1108)

        'Get the pin that was currently selected and restore its settings
        bCurVal = CByte(dbProv.Field(strUIID).ValueLong(1))
        ' The pin stored in record 1 of strUIID goes back to an unconfigured state: empty
        ' direction, active state, debounce and signal type, no action, and its default label. Its
        ' mirror target is left as it is.
        If bCurVal <> 0 Then
            lngRow = progIO.GetDigitalIOGridRow(progIO.GetDigitalIOPinName(bCurVal))
            dbItem.Fields("Direction").ValueString(lngRow) = ""
            dbItem.Fields("Label").ValueString(lngRow) = dbItem.Fields("Label").DefaultRecordValue(lngRow)
            dbItem.Fields("Action").ValueString(lngRow) = Resources.Info_NoAction
            dbItem.Fields("ActiveState").ValueString(lngRow) = ""
            dbItem.Fields("DebounceTime").ValueString(lngRow) = ""
            dbItem.Fields("SignalType").ValueString(lngRow) = ""
        End If

        ' The new pin gets fixed settings. For RTS: input, label "RTS", the RTS_CONTROL action and
        ' debounce "0". For CTS: output, label "CTS", the CTS_CONTROL action and a Momentary
        ' signal. When Value has no grid row, only the old pin is released.
        lngRow = progIO.GetDigitalIOGridRow(progIO.GetDigitalIOPinName(Value))
        If lngRow <> 0 Then
            'default the fields for RTS and CTS
            If strUIID = "IOPRTS" Then
                dbItem.Fields("Direction").ValueString(lngRow) = Resources.Info_Input
                dbItem.Fields("Label").ValueString(lngRow) = "RTS"
                dbItem.Fields("Action").ValueString(lngRow) = progIO.GetDigitalIOActionNameByKey("RTS_CONTROL", True)
                dbItem.Fields("DebounceTime").ValueString(lngRow) = "0"
                dbItem.Fields("SignalType").ValueString(lngRow) = ""
            ElseIf strUIID = "IOPCTS" Then
                dbItem.Fields("Direction").ValueString(lngRow) = Resources.Info_Output
                dbItem.Fields("Label").ValueString(lngRow) = "CTS"
                dbItem.Fields("Action").ValueString(lngRow) = progIO.GetDigitalIOActionNameByKey("CTS_CONTROL", False)
                dbItem.Fields("DebounceTime").ValueString(lngRow) = ""
                dbItem.Fields("SignalType").ValueString(lngRow) = Resources.Momentary
            End If
            ' The same row is addressed through the DigitalIO field names, which clear active
            ' state and mirror target for RTS and CTS alike.
            dbProv.Field("DigitalIOActiveState").ValueString(lngRow) = ""
            dbProv.Field("DigitalIOMirroredTo").ValueString(lngRow) = ""
        End If
        Return True
    End Function

    ''' <summary>
    ''' Record 1 taps only points 0, 1, 2, 4, 5, 7 and 10; records 2 to 4 may not use 1, 2, 4, 5
    ''' or 7. A new tap point or type re-selects the first allowed tap type and unmute condition.
    ''' </summary>
    Public Function ValidateAudioTap(ByVal objTier As Itier, ByVal strUIID As String, ByVal Value As Object, ByVal lngRecordNr As Integer) As Boolean
        Dim list As New List(Of String)
        Dim dbProv As Iprovider = objTier.CurrentProvider
        Dim owner As IproviderOwner = objTier.ProviderOwner

        ' list(0) exists even if a combo lookup adds nothing.
        list.Add(String.Empty)

        ' A tap point change is checked and stored here. A tap type change only refreshes the
        ' unmute condition that depends on it. Any other UIID passes untouched.
        Select Case strUIID
            Case "AudioIOTapIn", "AudioIOTapOut"
                Dim tapPoint As Integer = CInt(Value)
                Dim isTapIn As Boolean = (strUIID = "AudioIOTapIn")
                ' Record 1 uses an allow-list and records 2 to 4 use a deny list; other records
                ' are not restricted. Example: tap point 3 is refused on record 1 but accepted on
                ' record 2. Point 10 is allowed on both.
                Select Case lngRecordNr
                    Case 1
                        Select Case tapPoint
                            Case 0, 1, 2, 4, 5, 7, 10
                            Case Else
                                objTier.Messenger.MsgBox(If(isTapIn, Resources.YouMayOnlyChooseTapInPointsR7AndR10Here, Resources.YouMayNotChooseTapInPointsT3AndT4Here), MsgBoxStyle.Exclamation)
                                Return False
                        End Select
                    Case 2, 3, 4
                        Select Case tapPoint
                            Case 1, 2, 4, 5, 7
                                objTier.Messenger.MsgBox(If(isTapIn, Resources.YouMayNotChooseTapInPointR7Here, Resources.YouMayOnlyChooseTapInPointsT3T4AndR10Here), MsgBoxStyle.Exclamation)
                                Return False
                        End Select
                End Select

                ' The tap point is stored before the combo lookups, because the tap type choices
                ' depend on it. The unmute choices in turn depend on the type just set.
                dbProv.Field(strUIID).ValueLong(lngRecordNr) = tapPoint
                If isTapIn Then
                    owner.GetComboItemsByUIID(dbProv, "TapInType", lngRecordNr, list)
                    dbProv.Field("TapInType").ValueString(lngRecordNr) = list(0)
                    owner.GetComboItemsByUIID(dbProv, "TapInUnmuteCondition", lngRecordNr, list)
                    dbProv.Field("TapInUnmuteCondition").ValueString(lngRecordNr) = list(0)
                Else
                    owner.GetComboItemsByUIID(dbProv, "TapOutType", lngRecordNr, list)
                    ' For out taps at points 1, 2, 3, 4, 5, 7 and 10 the second choice is taken,
                    ' and otherwise the first. This relies on the lookup leaving at least two
                    ' entries in list.
                    Select Case tapPoint
                        Case 1, 2, 3, 4, 5, 7, 10
                            dbProv.Field("TapOutType").ValueString(lngRecordNr) = list(1)
                        Case Else
                            dbProv.Field("TapOutType").ValueString(lngRecordNr) = list(0)
                    End Select
                    owner.GetComboItemsByUIID(dbProv, "TapOutUnmuteCondition", lngRecordNr, list)
                    dbProv.Field("TapOutUnmuteCondition").ValueString(lngRecordNr) = list(0)
                End If

            ' The allowed unmute conditions depend on the tap type.
            Case "TapInType"
                owner.GetComboItemsByUIID(dbProv, "TapInUnmuteCondition", lngRecordNr, list)
                dbProv.Field("TapInUnmuteCondition").ValueString(lngRecordNr) = list(0)
            Case "TapOutType"
                owner.GetComboItemsByUIID(dbProv, "TapOutUnmuteCondition", lngRecordNr, list)
                dbProv.Field("TapOutUnmuteCondition").ValueString(lngRecordNr) = list(0)
        End Select

        Return True
    End Function

    ''' <summary>
    ''' A splice tap type on one side needs splice on the other, the same tap point on both and
    ''' the same unmute condition (rows 1 to 4 of item 59).
    ''' </summary>
    Public Function ValidateProgIOForm(ByVal objTier As Itier) As Boolean
        ' The name of the eOutputTap type is the splice name the rows are compared with. Only rows
        ' 1 to 4 of item 59 are checked, and all failing rows share one message.
        Dim blnReturn As Boolean = True
        Dim strSplice As String = GetAudioIOTapTypeName(eAudioIOTapType.eOutputTap, objTier.Messenger)

        With objTier.CurrentProvider.Items(59)
            For X As Integer = 1 To 4
                ' Example: in and out both Splice, both at point 4, with equal unmute conditions,
                ' passes. In Splice with out not Splice fails, and so does out Splice with in not
                ' Splice.
                Dim samePoint As Boolean = (.Fields("AudioIOTapIn").ValueLong(X) = .Fields("AudioIOTapOut").ValueLong(X))
                If blnReturn Then
                    If .Fields("TapInType").ValueString(X) = strSplice Then
                        If .Fields("TapOutType").ValueString(X) <> strSplice Or Not samePoint Then blnReturn = False
                    ElseIf .Fields("TapOutType").ValueString(X) = strSplice Then
                        blnReturn = False
                    End If
                End If
                ' The unmute test runs even after an earlier row has failed, but it can only set
                ' blnReturn to False again.
                If .Fields("TapInType").ValueString(X) = strSplice AndAlso
                    .Fields("TapInUnmuteCondition").ValueString(X) <> .Fields("TapOutUnmuteCondition").ValueString(X) Then
                    blnReturn = False
                End If
            Next X
        End With

        If Not blnReturn Then
            objTier.Messenger.MsgBox(Resources.IfATapTypeIsSetToSpliceThenTheCorrespondingInOrOutTapTypeMustBeSpliceBothTapPointsMustAlsoBeIdentica, MsgBoxStyle.Exclamation)
        End If
        Return blnReturn
    End Function

End Module
