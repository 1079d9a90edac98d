Imports DorteTia.VB6Library
Imports Types
Imports XpaCore
Imports XpaCore.CommonGlobals
Imports ComVectorLib1
Imports TerminalSupportSoftwareResources

''' <summary>
''' Builds the choice lists for driven comboboxes of T9000 configuration fields. Each helper
''' receives the list already holding one placeholder entry.
''' </summary>
Module modComboItems
    ''' <summary>
    ''' Fills <paramref name="xComboItems"/> with the all available choices for the input element.
    ''' </summary>
    ''' <param name="objTier">Reference to the <see cref="Types.Itier" /> object.</param>
    ''' <param name="objProvider"><see cref="Types.Iprovider" /> object containing information on the instance that is processed (if any).</param>
    ''' <param name="UIID">Reference to the element's <see cref="Types.IuiElement.Id"/>.</param>
    ''' <param name="RecordNr">Number of the record that is processed (if any).</param>
    ''' <param name="xComboItems">Reference to a <see cref="System.Collections.Generic.List(Of String)" /> object that,
    ''' after the function has been called, contains all available choices for the combobox (if any).</param>
    ''' <returns><c>True</c> if successful; otherwise, <c>False</c>.</returns>
    ''' <remarks>This method is required for generating driven comboboxes for configurations that derive from both 
    ''' a generic data upload and a T9000OwnCall backup file.</remarks>
    Public Function GetComboItemsByUIID(ByVal objTier As Itier,
                                        ByVal objProvider As Iprovider,
                                        ByVal UIID As String,
                                        ByVal RecordNr As Integer,
                                        ByVal xComboItems As List(Of String)) As Boolean

        Dim blnReturn As Boolean = True
        Dim intMappingID As Integer  ' The field's mapping ID

        ' Every list starts as the single "Undefined" entry. The helpers rely on slot 0 existing
        ' and either overwrite it, append after it or clear the list.
        If xComboItems IsNot Nothing Then xComboItems.Clear()
        If xComboItems IsNot Nothing Then xComboItems.Add("Undefined")

        ' The field's mapping ID selects the helper that fills the list. It is read even when
        ' xComboItems is Nothing.
        intMappingID = objProvider.Field(UIID).MappingID

        Select Case intMappingID

            ' For an unmapped field the list stays "Undefined" and the result is still True.
            Case -1

            Case 512
                If xComboItems IsNot Nothing Then
                    GetT9000NetworkIDs(objProvider, UIID, RecordNr, xComboItems)
                End If

            Case 515
                If xComboItems IsNot Nothing Then
                    GetT9000SelcallCustomTones(objProvider, UIID, RecordNr, xComboItems)
                End If

            Case 525
                If xComboItems IsNot Nothing Then
                    GetT9000SelcallPreset(objProvider, UIID, RecordNr, xComboItems)
                End If

            Case 528
                If xComboItems IsNot Nothing Then
                    GetT9000AvailableStatusIDs(objProvider, UIID, xComboItems)
                End If

            Case 532
                If xComboItems IsNot Nothing Then
                    GetT9000ProgIODigital(objTier, objProvider, UIID, RecordNr, xComboItems)
                End If

            Case 538
                If xComboItems IsNot Nothing Then
                    GetT9000ProgIOAudio(objProvider, UIID, RecordNr, xComboItems, objTier.Messenger)
                End If

            Case 542
                If xComboItems IsNot Nothing Then
                    GetT9000AvailableSelcallIDs(objProvider, UIID, RecordNr, xComboItems)
                End If

            Case 578
                If xComboItems IsNot Nothing Then
                    GetT9000Type99Tones(objProvider, UIID, RecordNr, xComboItems)
                End If

            ' An unknown mapping ID returns False, but the list still holds "Undefined".
            Case Else
                blnReturn = False

        End Select

        ' Helpers that clear the list may add nothing, for example when all IDs are taken or the
        ' tone set is empty. The placeholder is restored here, so callers never get an empty list.
        If Not IsNothing(xComboItems) AndAlso xComboItems.Count = 0 Then xComboItems.Add("Undefined")

        Return blnReturn

    End Function

    ''' <summary>
    ''' Lists the IDs from Min to Max of "NetworkID" that no other record uses.
    ''' </summary>
    Private Sub GetT9000NetworkIDs(
         ByRef objProvider As Iprovider,
         ByRef UIID As String,
         ByRef RecordNr As Integer,
         ByRef xComboItems As List(Of String))

        Dim idx As Integer
        Dim fld As IdbField
        Dim isFirstItem As Boolean
        Dim Id As Integer
        Dim row As Integer

        'Fill the combo with all possible values for this field
        fld = objProvider.Field("NetworkID")

        isFirstItem = True
        For Id = CInt(fld.Min) To CInt(fld.Max)
            If Not isFirstItem Then
                'Increase the AvailableItems array
                xComboItems.Add(Nothing)
            End If
            ' The list must hold exactly the one placeholder on entry. The first ID overwrites
            ' slot 0 and each later ID first grows the list by one, so an ID lands at index Id -
            ' Min. With Min 1 and Max 4, slots 0 to 3 hold "1" to "4". If Min exceeds Max the loop
            ' does not run and the placeholder stays.
            xComboItems.Item(CInt(Id - fld.Min)) = CStr(Id)
            isFirstItem = False
        Next

        'Remove all actually used values from the combo
        For row = 1 To fld.RecordCount
            ' The record being edited is skipped so its current ID stays in the list. Every other
            ' record's ID is removed.
            If row <> RecordNr Then
                ' IndexOf on a List(Of String) compares text, so the stored value is matched by
                ' its string form. A value outside Min..Max is not found. A duplicate value
                ' removes nothing more, since each ID appears only once.
                idx = xComboItems.IndexOf(fld.ValueLong(row))
                If idx >= 0 Then xComboItems.RemoveAt(idx)
            End If
        Next row

    End Sub

    ''' <summary>
    ''' Gets all available SelCall IDs that are not yet used by any other channel.
    ''' </summary>
    ''' <param name="objProvider"><see cref="Types.Iprovider" /> object containing information on the instance that is processed (if any).</param>
    ''' <param name="UIID">Reference to the element's <see cref="Types.IuiElement.Id"/>.</param>
    ''' <param name="RecordNr">Number of the record that is processed (if any).</param>
    ''' <param name="xComboItems">Reference to a <see cref="System.Collections.Generic.List(Of String)" /> object that,
    ''' after the function has been called, contains all available choices for the combobox (if any).</param>
    ''' <remarks>This routine is used for the <see cref="TerminalSupportSoftwareResources.Properties.Resources.ChannelID"/>
    ''' field within the T9000's <see cref="SelcallTable"/>.</remarks>
    Private Sub GetT9000AvailableSelcallIDs(
         ByRef objProvider As Iprovider,
         ByRef UIID As String,
         ByRef RecordNr As Integer,
         ByRef xComboItems As List(Of String))

        Dim idx As Integer
        Dim fld As IdbField
        Dim Id As Integer
        Dim row As Integer

        fld = objProvider.Field("SignalSystemID_t9k")

        'Fill the combo with all possible values for this field
        xComboItems.Clear()
        ' Clear drops the placeholder. IDs run from Min to Max of "SignalSystemID_t9k".
        For Id = CInt(fld.Min) To CInt(fld.Max)
            xComboItems.Add(CStr(Id))
        Next

        'Remove all actually used values from the combo
        For row = 1 To fld.RecordCount
            ' The record being edited is skipped so its current ID stays in the list. Every other
            ' record's ID is removed.
            If row <> RecordNr Then
                idx = xComboItems.IndexOf(fld.ValueLong(row))
                If idx >= 0 Then xComboItems.RemoveAt(idx)
            End If
        Next row

    End Sub

    ''' <summary>
    ''' Gets all available custom tones depending the tone set specified in the lookup field <paramref name="UIID"/>.
    ''' </summary>
    ''' <param name="objProvider"><see cref="Types.Iprovider" /> object containing information on the instance that is processed (if any).</param>
    ''' <param name="UIID">Reference to the element's <see cref="Types.IuiElement.Id"/>.</param>
    ''' <param name="RecordNr">Number of the record that is processed (if any).</param>
    ''' <param name="xComboItems">Reference to a <see cref="System.Collections.Generic.List(Of String)" /> object that,
    ''' after the function has been called, contains all available choices for the combobox (if any).</param>
    ''' <remarks>This routine is used for custom tone fields within the T9000's <see cref="SelcallTable"/>.</remarks>
    Private Sub GetT9000SelcallCustomTones(
         ByVal objProvider As Iprovider,
         ByVal UIID As String,
         ByVal RecordNr As Integer,
         ByVal xComboItems As List(Of String))

        Dim Tones As Integer
        Dim Freqs() As Integer

        'Get the toneset number
        Tones = objProvider.Field("48.BasedOnToneSet").ValueLong(RecordNr)

        'Get all available tone frequencies and names
        Freqs = FrequenciesOfToneset(CType(Tones, cpcvsl_toneset_t), False)

        ' Clear drops the placeholder, and AddRange throws ArgumentNullException if Freqs is
        ' Nothing. If the tone set yields no frequencies, the caller restores Undefined.
        xComboItems.Clear()
        xComboItems.AddRange(Freqs.Select(Function(f) CStr(f)))


    End Sub


#Region "Programmable Input/Output Functions"

    ''' <summary>
    ''' Sets the value of the combobox depending on digital i/o channel configuration.
    ''' </summary>
    ''' <param name="objTier">Reference to the <see cref="Types.Itier" /> object.</param>
    ''' <param name="objProvider"><see cref="Types.Iprovider" /> object containing information on the instance that is processed (if any).</param>
    ''' <param name="UIID">Reference to the element's <see cref="Types.IuiElement.Id"/>.</param>
    ''' <param name="RecordNr">Number of the record that is processed (if any).</param>
    ''' <param name="xComboItems">Reference to a <see cref="System.Collections.Generic.List(Of String)" /> object that,
    ''' after the function has been called, contains all available choices for the combobox (if any).</param>
    Public Sub GetT9000ProgIODigital(
        ByVal objTier As Itier,
        ByVal objProvider As Iprovider,
        ByVal UIID As String,
        ByVal RecordNr As Integer,
        ByRef xComboItems As List(Of String))

        Dim row As Integer
        Dim DigitalIODirection As String = String.Empty
        Dim DigitalIOAction As String = String.Empty
        Dim strCurrentValue As String = String.Empty
        Dim strKey As String = String.Empty
        Dim strAction As String
        Dim strCurrentText As String
        Dim strCurrentPinName As String

        Select Case UIID

            Case "DigitalIODirection"
                xComboItems.Item(0) = String.Empty

                ' RecordNr counts from 1 while pin definitions are indexed from 0, hence RecordNr
                ' - 1 in every pin lookup. After an empty first choice, Input and Output are added
                ' only as the pin supports them.
                If objTier.ProgIODefinitions.GetPinInput(RecordNr - 1) Then
                    xComboItems.Add(Nothing)
                    xComboItems.Item(xComboItems.Count - 1) = TerminalSupportSoftwareResources.Properties.Resources.Info_Input
                End If

                If objTier.ProgIODefinitions.GetPinOutput(RecordNr - 1) Then
                    xComboItems.Add(Nothing)
                    xComboItems.Item(xComboItems.Count - 1) = TerminalSupportSoftwareResources.Properties.Resources.Info_Output
                End If

            Case "DigitalIOAction"
                xComboItems.Item(0) = TerminalSupportSoftwareResources.Properties.Resources.Info_NoAction

                DigitalIOAction = objTier.ProgIODefinitions.GetPinName(RecordNr - 1)
                ' Here DigitalIOAction holds the pin name and DigitalIODirection the pin's
                ' interface, such as "AUX", "IOP" or "CH". The filters below test these values,
                ' not the record's fields.
                DigitalIODirection = objTier.ProgIODefinitions.GetPinInterface(RecordNr - 1)

                'Display inputs
                If objProvider.Field("1108.Direction").ValueString(RecordNr) = TerminalSupportSoftwareResources.Properties.Resources.Info_Input Then
                    ' Input definition 0 is never listed, because slot 0 already holds
                    ' Info_NoAction.
                    For row = 1 To objTier.ProgIODefinitions.InputCount - 1
                        strKey = objTier.ProgIODefinitions.GetInputKey(row)

                        ' RTS_CONTROL is offered only on AUX and IOP pins.
                        If strKey = "RTS_CONTROL" And
                            (DigitalIODirection <> "AUX" And
                            DigitalIODirection <> "IOP") Then
                            Continue For
                        End If

                        ' IGNITION_STATE is offered only on pins AUX_GPI3 and IOP_GPIO7.
                        If strKey = "IGNITION_STATE" And
                            DigitalIOAction <> "AUX_GPI3" And
                            DigitalIOAction <> "IOP_GPIO7" Then
                            Continue For
                        End If

                        ' On AUX the emergency call is offered only on AUX_GPI2. The next check
                        ' removes it from every CH pin.
                        If strKey = "SEND_EMERGENCY_CALL" And
                             DigitalIODirection = "AUX" And
                            DigitalIOAction <> "AUX_GPI2" Then
                            Continue For
                        End If

                        If strKey = "SEND_EMERGENCY_CALL" And
                            DigitalIODirection = "CH" Then
                            Continue For
                        End If

                        ' TOGGLE_TX_INHIBIT, EXT_PTT_1 and EXT_PTT_2 are never offered on CH pins.
                        If strKey = "TOGGLE_TX_INHIBIT" And
                            DigitalIODirection = "CH" Then
                            Continue For
                        End If

                        If strKey = "EXT_PTT_1" And
                            DigitalIODirection = "CH" Then
                            Continue For
                        End If

                        If strKey = "EXT_PTT_2" And
                            DigitalIODirection = "CH" Then
                            Continue For
                        End If

                        xComboItems.Add(Nothing)
                        xComboItems.Item(xComboItems.Count - 1) = objTier.ProgIODefinitions.GetInputName(row)
                    Next row
                End If

                'Display outputs
                If objProvider.Field("1108.Direction").ValueString(RecordNr) = TerminalSupportSoftwareResources.Properties.Resources.Info_Output Then
                    For row = 1 To objTier.ProgIODefinitions.OutputCount - 1
                        strKey = objTier.ProgIODefinitions.GetOutputKey(row)

                        ' CTS_CONTROL is offered only on AUX and IOP pins.
                        If strKey = "CTS_CONTROL" And
                            (DigitalIODirection <> "AUX" And
                            DigitalIODirection <> "IOP") Then
                            Continue For
                        End If

                        xComboItems.Add(Nothing)
                        xComboItems.Item(xComboItems.Count - 1) = objTier.ProgIODefinitions.GetOutputName(row)
                    Next row
                End If

            Case "DigitalIOActiveState"
                Dim DigitalIO As IdbItem = objTier.CurrentProvider.Items(1108)

                strCurrentText = DigitalIO.Fields("Direction").ValueString(RecordNr)
                strAction = DigitalIO.Fields("Action").ValueString(RecordNr)
                strCurrentPinName = objTier.ProgIODefinitions.GetPinName(RecordNr - 1)
                ' With no direction yet there is a single empty choice. A direction other than
                ' Input or Output leaves the Undefined placeholder.
                If String.IsNullOrEmpty(strCurrentText) Then
                    xComboItems.Item(0) = String.Empty
                ElseIf (strCurrentText = TerminalSupportSoftwareResources.Properties.Resources.Info_Input) _
                  Or (strCurrentText = TerminalSupportSoftwareResources.Properties.Resources.Info_Output) Then
                    ' The placeholder is dropped and the list becomes Low, High. The rules below
                    ' cut it to one state where the pin and action allow only one.
                    xComboItems.Clear()
                    xComboItems.Add(TerminalSupportSoftwareResources.Properties.Resources.Low)
                    xComboItems.Add(TerminalSupportSoftwareResources.Properties.Resources.High)

                    If strCurrentText = TerminalSupportSoftwareResources.Properties.Resources.Info_Input Then
                        ' For emergency mode, IOP_GPIO7 allows only High and AUX_GPI2 allows only
                        ' Low.
                        If strAction = TerminalSupportSoftwareResources.Properties.Resources.EnterEmergencyMode Then
                            If strCurrentPinName = "IOP_GPIO7" Then
                                'Emergency call
                                xComboItems.Remove(TerminalSupportSoftwareResources.Properties.Resources.Low)
                            ElseIf strCurrentPinName = "AUX_GPI2" Then
                                'Emergency call
                                xComboItems.Remove(TerminalSupportSoftwareResources.Properties.Resources.High)
                            End If
                        ElseIf strAction = TerminalSupportSoftwareResources.Properties.Resources.PowerSenseIgnition Then
                            ' Ignition sense on IOP_GPIO7 or AUX_GPI3 allows only High.
                            If strCurrentPinName = "IOP_GPIO7" Or
                                strCurrentPinName = "AUX_GPI3" Then
                                'Ignition sense
                                'Low is not valid
                                xComboItems.Remove(TerminalSupportSoftwareResources.Properties.Resources.Low)
                            End If
                        Else
                            ' The sleep-mode toggle on CH_GPIO1 allows only Low.
                            If objTier.ProgIODefinitions.GetDigitalIOActionKey(strAction, True) = "TOGGLE_SLEEP_MODE" Then
                                If strCurrentPinName = "CH_GPIO1" Then
                                    'High is not valid
                                    xComboItems.Remove(TerminalSupportSoftwareResources.Properties.Resources.High)
                                End If
                            End If
                        End If
                    End If
                End If

            Case "DigitalIODebounceTime"
                ' Debounce choices exist only for inputs. Every other direction gets a single
                ' empty choice.
                If objProvider.Field("1108.Direction").ValueString(RecordNr) = TerminalSupportSoftwareResources.Properties.Resources.Info_Input Then
                    xComboItems.Item(0) = String.Empty
                    xComboItems.Add("10")
                    xComboItems.Add("25")
                    xComboItems.Add("60")
                    xComboItems.Add("100")
                Else
                    xComboItems.Item(0) = String.Empty
                End If

            Case "DigitalIOMirroredTo"
                xComboItems.Item(0) = String.Empty

                If objProvider.Field("1108.Direction").ValueString(RecordNr) = TerminalSupportSoftwareResources.Properties.Resources.Info_Input Then
                    'Display all digital outputs
                    For row = 1 To objTier.ProgIODefinitions.PinCount
                        If objProvider.Field("1108.Direction").ValueString(row) = TerminalSupportSoftwareResources.Properties.Resources.Info_Output Then
                            xComboItems.Add(objTier.ProgIODefinitions.GetPinName(row - 1))
                        End If
                    Next row
                End If

            Case "DigitalIOSignalType"
                xComboItems.Item(0) = String.Empty

                If objProvider.Field("1108.Direction").ValueString(RecordNr) = TerminalSupportSoftwareResources.Properties.Resources.Info_Output Then
                    strCurrentValue = objProvider.Field("1108.Action").ValueString(RecordNr)
                    ' Signal type applies only to outputs driven by one of the four F-key status
                    ' actions. Momentary replaces the empty slot 0 and Latching follows. Every
                    ' other case gets a single empty choice.
                    If {TerminalSupportSoftwareResources.Properties.Resources.F1KeyStatus,
                        TerminalSupportSoftwareResources.Properties.Resources.F2KeyStatus,
                        TerminalSupportSoftwareResources.Properties.Resources.F3KeyStatus,
                        TerminalSupportSoftwareResources.Properties.Resources.F4KeyStatus}.Contains(strCurrentValue) Then
                        xComboItems.Item(0) = TerminalSupportSoftwareResources.Properties.Resources.Momentary
                        xComboItems.Add(TerminalSupportSoftwareResources.Properties.Resources.Latching)
                    End If
                End If


        End Select

    End Sub

    ''' <summary>
    ''' Sets the value of the combobox depending on audio i/o channel configuration.
    ''' </summary>
    ''' <param name="objProvider"><see cref="Types.Iprovider" /> object containing information on the instance that is processed (if any).</param>
    ''' <param name="UIID">Reference to the element's <see cref="Types.IuiElement.Id"/>.</param>
    ''' <param name="RecordNr">Number of the record that is processed (if any).</param>
    ''' <param name="xComboItems">Reference to a <see cref="System.Collections.Generic.List(Of String)" /> object that,
    ''' after the function has been called, contains all available choices for the combobox (if any).</param>
    ''' <param name="objMessenger">Reference to the current <see cref="ITransMessage"/> object.</param>
    Public Sub GetT9000ProgIOAudio(
         ByRef objProvider As Iprovider,
         ByRef UIID As String,
         ByRef RecordNr As Integer,
         ByRef xComboItems As List(Of String),
         ByRef objMessenger As ITransMessage)
        ' Each branch either overwrites slot 0 to give one fixed choice or clears the list to give
        ' several. Tap points not handled leave the Undefined placeholder.
        Select Case UIID

            Case "TapInType"
                Select Case objProvider.Field("59.AudioIOTapIn").ValueLong(RecordNr)
                    Case 0, 29 'Rx Level Loop, Tx Level Loop
                        xComboItems.Item(0) = modProgrammableIODefinitions.GetAudioIOTapTypeName(modProgrammableIODefinitions.eAudioIOTapType.eUnmuteGraph, objMessenger)

                    Case 7 '10 ms RX/TX Audio
                        xComboItems.Item(0) = modProgrammableIODefinitions.GetAudioIOTapTypeName(modProgrammableIODefinitions.eAudioIOTapType.eOutputTap, objMessenger)

                    Case 10 '10 ms Rx/Tx Loop
                        xComboItems.Clear()
                        xComboItems.Add(modProgrammableIODefinitions.GetAudioIOTapTypeName(modProgrammableIODefinitions.eAudioIOTapType.eUnmuteGraph, objMessenger))
                        xComboItems.Add(modProgrammableIODefinitions.GetAudioIOTapTypeName(modProgrammableIODefinitions.eAudioIOTapType.eMutingTap, objMessenger))

                    Case 19, 21, 24, 28 'ANT_LOCAL, RX_TAP_NO_AFC, RX_TAP_1, RX_TAP_2
                        xComboItems.Item(0) = modProgrammableIODefinitions.GetAudioIOTapTypeName(modProgrammableIODefinitions.eAudioIOTapType.eUnmuteGraph, objMessenger)

                    Case 20 'SPKR_OUT_GAIN
                        xComboItems.Item(0) = modProgrammableIODefinitions.GetAudioIOTapTypeName(modProgrammableIODefinitions.eAudioIOTapType.eOutputTap, objMessenger)

                    ' These tap-in points have no tap type, so the placeholder stays.
                    Case 1, 2, 3, 4, 5, 6, 8, 9, 11, 12, 13, 14, 15, 16, 17, 18, 22, 23, 25, 26, 27
                        'ANT_TOP_FILTERED, RCVR_BOT_FILTERED, ANT_BOT_FILTERED, SPKR_IN_GAIN, ACCESSORY_RX_FILTERED, RF_PWR_MON, 
                        'HALF_DUP_RX_LEVEL, RF_REV_PWR_MON, MIC_AF_BURST, ACCESSORY_TX_FILTERED, ACCESSORY_RX_LEVEL, ACCESSORY_TX_LEVEL, 
                        'RCVR_BOT_LEVEL, ANT_BOT_LEVEL, RCVR_TOP_LEVEL, ANT_TOP_LEVEL

                End Select

            Case "TapOutType"
                Select Case objProvider.Field("59.AudioIOTapOut").ValueLong(RecordNr)
                    Case 0 'RCVR_BOT_FILTERED, RCVR_BOT_LEVEL
                        ' Tap-out point 0 gives the level loop only for record 1 and a non-muting
                        ' tap for every other record.
                        Select Case RecordNr
                            Case 1
                                'RCVR_1
                                xComboItems.Item(0) = modProgrammableIODefinitions.GetAudioIOTapTypeName(modProgrammableIODefinitions.eAudioIOTapType.eLevelLoop, objMessenger)

                            Case Else
                                xComboItems.Item(0) = modProgrammableIODefinitions.GetAudioIOTapTypeName(modProgrammableIODefinitions.eAudioIOTapType.eNonMutingTap, objMessenger)
                        End Select


                    Case 1 '10 ms Rx/Tx Loop
                        xComboItems.Clear()
                        xComboItems.Add(modProgrammableIODefinitions.GetAudioIOTapTypeName(modProgrammableIODefinitions.eAudioIOTapType.eNonMutingTap, objMessenger))
                        xComboItems.Add(modProgrammableIODefinitions.GetAudioIOTapTypeName(modProgrammableIODefinitions.eAudioIOTapType.eLevelLoop, objMessenger))

                    Case 2 'ANT_BOT_FILTERED, ANT_BOT_LEVEL
                        xComboItems.Clear()
                        xComboItems.Add(modProgrammableIODefinitions.GetAudioIOTapTypeName(modProgrammableIODefinitions.eAudioIOTapType.eNonMutingTap, objMessenger))
                        xComboItems.Add(modProgrammableIODefinitions.GetAudioIOTapTypeName(modProgrammableIODefinitions.eAudioIOTapType.eLevelLoop, objMessenger))

                    Case 4 'RCVR_TOP_FILTERED, RCVR_TOP_LEVEL
                        xComboItems.Clear()
                        xComboItems.Add(modProgrammableIODefinitions.GetAudioIOTapTypeName(modProgrammableIODefinitions.eAudioIOTapType.eNonMutingTap, objMessenger))
                        xComboItems.Add(modProgrammableIODefinitions.GetAudioIOTapTypeName(modProgrammableIODefinitions.eAudioIOTapType.eLevelLoop, objMessenger))

                    Case 5 'ANT_TOP_FILTERED, ANT_TOP_LEVEL
                        xComboItems.Clear()
                        xComboItems.Add(modProgrammableIODefinitions.GetAudioIOTapTypeName(modProgrammableIODefinitions.eAudioIOTapType.eNonMutingTap, objMessenger))
                        xComboItems.Add(modProgrammableIODefinitions.GetAudioIOTapTypeName(modProgrammableIODefinitions.eAudioIOTapType.eLevelLoop, objMessenger))

                    Case 7 '10 ms RX/TX Audio
                        xComboItems.Clear()
                        xComboItems.Add(modProgrammableIODefinitions.GetAudioIOTapTypeName(modProgrammableIODefinitions.eAudioIOTapType.eNonMutingTap, objMessenger))
                        xComboItems.Add(modProgrammableIODefinitions.GetAudioIOTapTypeName(modProgrammableIODefinitions.eAudioIOTapType.eLevelLoop, objMessenger))
                        xComboItems.Add(modProgrammableIODefinitions.GetAudioIOTapTypeName(modProgrammableIODefinitions.eAudioIOTapType.eOutputTap, objMessenger))

                    Case 10 '10 ms Rx/Tx Loop
                        xComboItems.Clear()
                        xComboItems.Add(modProgrammableIODefinitions.GetAudioIOTapTypeName(modProgrammableIODefinitions.eAudioIOTapType.eNonMutingTap, objMessenger))
                        xComboItems.Add(modProgrammableIODefinitions.GetAudioIOTapTypeName(modProgrammableIODefinitions.eAudioIOTapType.eLevelLoop, objMessenger))

                    Case 19 'ANT_LOCAL
                        xComboItems.Clear()
                        xComboItems.Add(modProgrammableIODefinitions.GetAudioIOTapTypeName(modProgrammableIODefinitions.eAudioIOTapType.eNonMutingTap, objMessenger))
                        xComboItems.Add(modProgrammableIODefinitions.GetAudioIOTapTypeName(modProgrammableIODefinitions.eAudioIOTapType.eLevelLoop, objMessenger))

                    Case 20 'SPKR_OUT_GAIN
                        ' Unlike the other tap-out points, the list is not cleared here. The
                        ' Undefined placeholder stays as the first choice, ahead of the output
                        ' tap.
                        xComboItems.Add(modProgrammableIODefinitions.GetAudioIOTapTypeName(modProgrammableIODefinitions.eAudioIOTapType.eOutputTap, objMessenger))

                    Case 3, 6, 8, 9, 11, 12, 13, 14, 15, 16, 17, 18
                        'SPKR_IN_GAIN, ACCESSORY_RX_FILTERED, RF_PWR_MON, HALF_DUP_RX_LEVEL, RF_REV_PWR_MON, MIC_AF_BURST
                        'ACCESSORY_TX_FILTERED, ACCESSORY_RX_LEVEL, ACCESSORY_TX_LEVEL, RCVR_BOT_LEVEL, ANT_BOT_LEVEL
                        'RCVR_TOP_LEVEL, ANT_TOP_LEVEL
                End Select

            Case "TapInUnmuteCondition"
                ' An empty tap-in type gives only condition -1.
                If String.IsNullOrEmpty(objProvider.Field("59.TapInType").ValueString(RecordNr)) Then
                    xComboItems.Item(0) = modProgrammableIODefinitions.GetUnmuteConditionName(-1, objMessenger)
                Else
                    ' The stored tap type is compared with the name from GetAudioIOTapTypeName, so
                    ' the texts must match. If it is not an output tap and not on the Rx path, the
                    ' result is condition 0. If it is an output tap on the Rx path, the result is
                    ' conditions 1 to 3.
                    If (modProgrammableIODefinitions.GetAudioIOTapTypeName(modProgrammableIODefinitions.eAudioIOTapType.eOutputTap, objMessenger) <> objProvider.Field("59.TapInType").ValueString(RecordNr)) And
                        (modProgrammableIODefinitions.TapPointRxPath(VB6SpecialMethods.ByVal6(objProvider.Field("59.AudioIOTapIn").ValueLong(RecordNr))) = False) Then

                        xComboItems.Item(0) = modProgrammableIODefinitions.GetUnmuteConditionName(0, objMessenger)

                    ElseIf (modProgrammableIODefinitions.GetAudioIOTapTypeName(modProgrammableIODefinitions.eAudioIOTapType.eOutputTap, objMessenger) <> objProvider.Field("59.TapInType").ValueString(RecordNr)) And
                            (modProgrammableIODefinitions.TapPointRxPath(VB6SpecialMethods.ByVal6(objProvider.Field("59.AudioIOTapIn").ValueLong(RecordNr))) = True) Then

                        ' On the Rx path without an output tap, tap-in point 10 offers conditions
                        ' 1 to 4 only on record 1 and condition 0 elsewhere. Every other point
                        ' gets -1.
                        If objProvider.Field("59.AudioIOTapIn").ValueLong(RecordNr) = 10 Then
                            If RecordNr = 1 Then
                                xComboItems.Clear()
                                xComboItems.Add(modProgrammableIODefinitions.GetUnmuteConditionName(1, objMessenger))
                                xComboItems.Add(modProgrammableIODefinitions.GetUnmuteConditionName(2, objMessenger))
                                xComboItems.Add(modProgrammableIODefinitions.GetUnmuteConditionName(3, objMessenger))
                                xComboItems.Add(modProgrammableIODefinitions.GetUnmuteConditionName(4, objMessenger))
                            Else
                                xComboItems.Item(0) = modProgrammableIODefinitions.GetUnmuteConditionName(0, objMessenger)
                            End If
                        Else
                            xComboItems.Item(0) = modProgrammableIODefinitions.GetUnmuteConditionName(-1, objMessenger)
                        End If

                    ElseIf (modProgrammableIODefinitions.GetAudioIOTapTypeName(modProgrammableIODefinitions.eAudioIOTapType.eOutputTap, objMessenger) = objProvider.Field("59.TapInType").ValueString(RecordNr)) And
                            (modProgrammableIODefinitions.TapPointRxPath(VB6SpecialMethods.ByVal6(objProvider.Field("59.AudioIOTapIn").ValueLong(RecordNr))) = True) Then

                        xComboItems.Clear()
                        xComboItems.Add(modProgrammableIODefinitions.GetUnmuteConditionName(1, objMessenger))
                        xComboItems.Add(modProgrammableIODefinitions.GetUnmuteConditionName(2, objMessenger))
                        xComboItems.Add(modProgrammableIODefinitions.GetUnmuteConditionName(3, objMessenger))
                    ElseIf (modProgrammableIODefinitions.GetAudioIOTapTypeName(modProgrammableIODefinitions.eAudioIOTapType.eOutputTap, objMessenger) = objProvider.Field("59.TapInType").ValueString(RecordNr)) And
                            (modProgrammableIODefinitions.TapPointRxPath(VB6SpecialMethods.ByVal6(objProvider.Field("59.AudioIOTapIn").ValueLong(RecordNr))) = False) Then

                        ' The list is not cleared in this branch, so it ends as the Undefined
                        ' placeholder followed by condition 0.
                        xComboItems.Add(modProgrammableIODefinitions.GetUnmuteConditionName(0, objMessenger))

                    End If
                End If

            Case "TapOutUnmuteCondition"
                ' An unmute-graph tap-out type gives condition -1. Otherwise the same four
                ' branches as the tap-in case apply, except that a non-output tap on the Rx path
                ' offers conditions 1 to 4 for every point and record.
                If modProgrammableIODefinitions.GetAudioIOTapTypeID(VB6SpecialMethods.ByVal6(objProvider.Field("59.TapOutType").ValueString(RecordNr)), objMessenger) = modProgrammableIODefinitions.eAudioIOTapType.eUnmuteGraph Then
                    xComboItems.Item(0) = modProgrammableIODefinitions.GetUnmuteConditionName(-1, objMessenger)
                Else
                    If (modProgrammableIODefinitions.GetAudioIOTapTypeName(modProgrammableIODefinitions.eAudioIOTapType.eOutputTap, objMessenger) <> objProvider.Field("59.TapOutType").ValueString(RecordNr)) And
                        (modProgrammableIODefinitions.TapPointRxPath(VB6SpecialMethods.ByVal6(objProvider.Field("59.AudioIOTapOut").ValueLong(RecordNr))) = False) Then

                        xComboItems.Item(0) = modProgrammableIODefinitions.GetUnmuteConditionName(0, objMessenger)
                    ElseIf (modProgrammableIODefinitions.GetAudioIOTapTypeName(modProgrammableIODefinitions.eAudioIOTapType.eOutputTap, objMessenger) <> objProvider.Field("59.TapOutType").ValueString(RecordNr)) And
                            (modProgrammableIODefinitions.TapPointRxPath(VB6SpecialMethods.ByVal6(objProvider.Field("59.AudioIOTapOut").ValueLong(RecordNr))) = True) Then

                        xComboItems.Clear()
                        xComboItems.Add(modProgrammableIODefinitions.GetUnmuteConditionName(1, objMessenger))
                        xComboItems.Add(modProgrammableIODefinitions.GetUnmuteConditionName(2, objMessenger))
                        xComboItems.Add(modProgrammableIODefinitions.GetUnmuteConditionName(3, objMessenger))
                        xComboItems.Add(modProgrammableIODefinitions.GetUnmuteConditionName(4, objMessenger))
                    ElseIf (modProgrammableIODefinitions.GetAudioIOTapTypeName(modProgrammableIODefinitions.eAudioIOTapType.eOutputTap, objMessenger) = objProvider.Field("59.TapOutType").ValueString(RecordNr)) And
                            (modProgrammableIODefinitions.TapPointRxPath(VB6SpecialMethods.ByVal6(objProvider.Field("59.AudioIOTapOut").ValueLong(RecordNr))) = True) Then

                        xComboItems.Clear()
                        xComboItems.Add(modProgrammableIODefinitions.GetUnmuteConditionName(1, objMessenger))
                        xComboItems.Add(modProgrammableIODefinitions.GetUnmuteConditionName(2, objMessenger))
                        xComboItems.Add(modProgrammableIODefinitions.GetUnmuteConditionName(3, objMessenger))

                    ElseIf (modProgrammableIODefinitions.GetAudioIOTapTypeName(modProgrammableIODefinitions.eAudioIOTapType.eOutputTap, objMessenger) = objProvider.Field("59.TapOutType").ValueString(RecordNr)) And
                            (modProgrammableIODefinitions.TapPointRxPath(VB6SpecialMethods.ByVal6(objProvider.Field("59.AudioIOTapOut").ValueLong(RecordNr))) = False) Then

                        ' The list is not cleared here, so it ends as the Undefined placeholder
                        ' followed by condition 0.
                        xComboItems.Add(modProgrammableIODefinitions.GetUnmuteConditionName(0, objMessenger))
                    End If

                End If
        End Select
    End Sub

    ''' <summary>
    ''' Gets all available SelCall presets that are defined in the device channels.
    ''' </summary>
    ''' <param name="objProvider"><see cref="Types.Iprovider" /> object containing information on the instance that is processed (if any).</param>
    ''' <param name="UIID">Reference to the element's <see cref="Types.IuiElement.Id"/>.</param>
    ''' <param name="RecordNr">Number of the record that is processed (if any).</param>
    ''' <param name="xComboItems">Reference to a <see cref="System.Collections.Generic.List(Of String)" /> object that,
    ''' after the function has been called, contains all available choices for the combobox (if any).</param>
    ''' <remarks>This method is required for the <see cref="TerminalSupportSoftwareResources.Properties.Resources.XRepeaterBurstIndex_t9k"/> and the 
    ''' <see cref="TerminalSupportSoftwareResources.Properties.Resources.XCallerIDBurstIndex_t9k"/> fields within table "Selcall Table".</remarks>
    Public Sub GetT9000SelcallPreset(
         ByRef objProvider As Iprovider,
         ByRef UIID As String,
         ByRef RecordNr As Integer,
         ByRef xComboItems As List(Of String))

        Dim sigsysBurstType As eFixedFormatBurstType
        Dim channelNr As Integer
        Dim sigsysNr As Integer
        Dim sig_sys_id As Integer()
        Dim i As Integer
        Dim network_id As Integer
        Dim network_sig_id As Integer
        Dim current_UFB_burst_seq As String = String.Empty
        Dim result_uuid As VString


        ' Slot 0 becomes an empty choice. Matching burst sequences are appended after it, and
        ' duplicates are not removed.
        xComboItems.Item(0) = String.Empty
        ' A UIID not listed leaves sigsysBurstType at the enum's zero value.
        Select Case UIID
            Case "RepeaterBurstIndex_t9k"
                sigsysBurstType = eFixedFormatBurstType.effbtRepeater
            Case "CallerIDBurstIndex_t9k"
                sigsysBurstType = eFixedFormatBurstType.effbtCallerID
            Case "TXCallBurstIndex_t9k"
                sigsysBurstType = eFixedFormatBurstType.effbtTxCall
            Case "StatusBurstIndex_t9k"
                sigsysBurstType = eFixedFormatBurstType.effbtStatus
            Case "RepeaterAccessToneIndex_t9k"
                sigsysBurstType = eFixedFormatBurstType.effbtRepeaterAccessTones
            Case "Lead-In-ToneIndex_t9k"
                sigsysBurstType = eFixedFormatBurstType.effbtLeadInTones
        End Select

        ' The current channel number is read from record 1 of "CurrentChannelNr".
        channelNr = objProvider.Field("CurrentChannelNr").ValueLong(1)
        network_id = objProvider.Field("ChannelNetworkId_t9k").ValueLong(channelNr)
        'Select the appropriate network_id
        For sigsysNr = 1 To objProvider.Items("21").RecordCount
            If objProvider.Field("NetworkID").ValueLong(sigsysNr) = network_id Then
                Exit For
            End If
        Next sigsysNr
        ' A For loop that runs to the end leaves sigsysNr at RecordCount + 1. This means no
        ' signalling-system record carries the channel's network ID, and the list then holds only
        ' the empty slot 0.
        If sigsysNr > objProvider.Items("21").RecordCount Then Exit Sub

        ' Only signalling type 1 is searched. Any other type leaves just the empty choice.
        If objProvider.Field("21.SignallingType").ValueLong(sigsysNr) = 1 Then
            network_sig_id = objProvider.Field("21.NetworkSignallingID").ValueLong(sigsysNr)
            result_uuid = New VString()

            With objProvider.Items(30)
                ' sig_sys_id is used below as record numbers of item 30. When FindMatchesLong
                ' returns False nothing is added.
                If .FindMatchesLong("FixedFormatSigSystemID", network_sig_id, sig_sys_id) Then
                    result_uuid.Capacity = 200

                    For i = VB6ArrayMethods.LBound6(sig_sys_id, 1) To VB6ArrayMethods.UBound6(sig_sys_id, 1)
                        ' Record number 1 of item 30 is never offered, even when it matches.
                        If sig_sys_id(i) = 1 Then Continue For
                        If .Fields("FixedFormatBurstType").ValueLong(sig_sys_id(i)) = sigsysBurstType Then
                            current_UFB_burst_seq = .Fields("UGBurstSeq").ValueString(sig_sys_id(i))
                            ' In Visual Basic a string compared with Nothing is compared as an
                            ' empty string, so both missing and empty burst sequences are skipped.
                            If current_UFB_burst_seq <> Nothing Then result_uuid.Add(current_UFB_burst_seq)
                        End If
                    Next
                End If
            End With

            If result_uuid.Count <> 0 Then
                For i = 0 To result_uuid.Count - 1
                    xComboItems.Add(result_uuid(i))
                Next
            End If
        End If
    End Sub


    ''' <summary>
    ''' Lists the Type 99 tones for the record's table format, leaving out tones already set in the
    ''' record's other frequency fields.
    ''' </summary>
    Private Sub GetT9000Type99Tones(
        ByRef objProvider As Iprovider,
        ByRef UIID As String,
        ByRef RecordNr As Integer,
        ByRef xComboItems As List(Of String))

        Dim MissingTones As Integer
        Dim i As Integer

        Dim CurrentTable As String = String.Empty
        Dim EmptyToneFields() As String
        Dim CurrentTone As String = String.Empty
        Dim Type99ToneList() As String
        Dim ExcludeNameList As New List(Of String)

        ' Without a record there is no table format to read, so the list keeps the Undefined
        ' placeholder.
        If RecordNr = 0 Then Exit Sub
        ' This is the edited field's qualified name in the "item.field" form. It is compared below
        ' with the names from GetFrequencyFields to skip the edited field.
        CurrentTable = objProvider.Field(UIID).ItemID & "." & objProvider.Field(UIID).FieldName

        Dim eType99FormatCurrentRecord As eType99Format = objProvider.Field("37.T99TableFormat").ValueLong(RecordNr)

        'Get all possible T99 Tones
        Type99ToneList = modType99.GetToneFrequencyList(objProvider, eType99FormatCurrentRecord)

        'Get all T99 tones that have already been configured
        EmptyToneFields = modType99.GetFrequencyFields(objProvider, CurrentTable)

        For i = 0 To EmptyToneFields.Length - 1
            CurrentTone = objProvider.Field(EmptyToneFields(i)).ValueString(RecordNr)
            If CurrentTone = String.Empty Or CurrentTone = "0" Then
                CurrentTone = "0"
            Else
                ' Tones are written with one decimal place, a leading zero and no digit grouping,
                ' in the current culture's format. For example "1200" becomes "1200.0" and ".5"
                ' becomes "0.5". Contains below matches by text, so a tone written in another
                ' format is not excluded.
                CurrentTone = FormatNumber(CurrentTone, 1, TriState.True, , TriState.False)
            End If
            ' The field being edited is not excluded, so its own tone stays selectable. Empty and
            ' "0" values count as unset and exclude nothing.
            If EmptyToneFields(i) <> CurrentTable And CurrentTone <> "0" Then
                ExcludeNameList.Add(CurrentTone)
            End If
        Next

        MissingTones = Type99ToneList.Length - ExcludeNameList.Count - 1
        If MissingTones < 0 Then MissingTones = 0

        ' Clear drops the placeholder. If every tone is taken the list ends empty and the caller
        ' restores Undefined.
        xComboItems.Clear()
        For Each bItem As String In Type99ToneList
            If Not ExcludeNameList.Contains(bItem) Then
                xComboItems.Add(bItem)
            End If
        Next

    End Sub
#End Region

    ''' <summary>
    ''' Gets all available Status IDs that are not yet used by any other channel depending on the specified symbols (control/status)
    ''' </summary>
    ''' <param name="objProvider"><see cref="Types.Iprovider" /> object containing information on the instance that is processed (if any).</param>
    ''' <param name="UIID">Reference to the element's <see cref="Types.IuiElement.Id"/>.</param>
    ''' <param name="xComboItems">Reference to a <see cref="System.Collections.Generic.List(Of String)" /> object that,
    ''' after the function has been called, contains all available choices for the combobox (if any).</param>
    ''' <remarks>This routine is used for the <see cref="TerminalSupportSoftwareResources.Properties.Resources.StatusValue_t9k"/> field within the 
    ''' <see cref="TerminalSupportSoftwareResources.Properties.Resources.StatusTable"/>.</remarks>
    Private Sub GetT9000AvailableStatusIDs(
         ByRef objProvider As Iprovider,
         ByRef UIID As String,
         ByRef xComboItems As List(Of String))

        Dim StatusValue As String
        Dim ID As Integer
        Dim row As Integer
        Dim MinStatusID As Integer = 0
        Dim MaxStatusID As Integer = 0
        Dim DerivedFormat As String = String.Empty
        Dim StatusCount As Integer
        Dim StatusMax As Integer
        Const SINGLESTATUS As Integer = 1
        Const DOUBLESTATUS As Integer = 2
        Const MINSINGLESTATUS As Integer = 0
        Const MAXSINGLESTATUS As Integer = 15
        Const MAXDOUBLESTATUS As Integer = 99

        StatusValue = String.Empty
        ' Status digits are counted as "S" characters in the derived Rx format of the current
        ' selcall number. The Tx format is used when the Rx format has none.
        DerivedFormat = objProvider.Field("29.DerivedRxFormat").ValueString(objProvider.Field("CurrentSelcallNumber").ValueLong(1))
        StatusCount = CharCount(DerivedFormat, "S")
        If StatusCount = 0 Then
            DerivedFormat = objProvider.Field("29.DerivedTxFormat").ValueString(objProvider.Field("CurrentSelcallNumber").ValueLong(1))
            StatusCount = CharCount(DerivedFormat, "S")
        End If
        ' One status digit gives IDs up to 15 and two give up to 99. Any other count gives -1,
        ' which empties the range.
        Select Case StatusCount
            Case SINGLESTATUS
                StatusMax = MAXSINGLESTATUS
            Case DOUBLESTATUS
                StatusMax = MAXDOUBLESTATUS
            Case Else
                StatusMax = -1
        End Select

        ' Control status (matched case-insensitively) runs 0..StatusMax with no empty choice, e.g.
        ' "0" to "15" for one digit.
        If UCase(UIID) = "CONTROLSTATUSVALUE" Then
            'Fill the combo with all possible values for this field
            xComboItems.Clear()

            MinStatusID = MINSINGLESTATUS
            MaxStatusID = StatusMax

        Else
            ' Other status fields keep an empty slot 0 and run 1..StatusMax + 1, e.g. "1" to "16"
            ' for one digit. With StatusMax -1 only the empty choice remains.
            xComboItems.Item(0) = String.Empty
            MinStatusID = MINSINGLESTATUS + 1
            MaxStatusID = StatusMax + 1
        End If

        For ID = MinStatusID To MaxStatusID
            StatusValue = ID
            xComboItems.Add(StatusValue)
        Next

        'Remove all actually used values from the combo
        For row = 1 To objProvider.Items("1115").Fields("ValueTracker").RecordCount
            ' Every record's value is removed, the record being edited included. Values are
            ' matched as text.
            StatusValue = objProvider.Field("1115.ValueTracker").ValueLong(row)
            If Not String.IsNullOrEmpty(StatusValue) Then
                ID = xComboItems.IndexOf(StatusValue)
                If ID >= 0 Then xComboItems.RemoveAt(ID)
            End If
        Next row

    End Sub

End Module
