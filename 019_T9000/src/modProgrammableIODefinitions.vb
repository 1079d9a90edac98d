Imports TerminalSupportSoftwareResources
Imports Types

''' <summary>
''' Fills the tier's programmable I/O definitions with pin and action tables. It also maps between
''' stored IDs and display text for active states, audio tap types and unmute conditions.
''' </summary>
Friend Module modProgrammableIODefinitions

    ''' <summary>
    ''' The audio tap types, by the IDs that GetAudioIOTapTypeName names.
    ''' </summary>
    Public Enum eAudioIOTapType
        eUnmuteGraph = 0
        eMutingTap = 1
        eNonMutingTap = 2
        eLevelLoop = 3
        eOutputTap = 4
    End Enum

    Public Sub InitialiseProgIOCollections(ByVal objTier As Itier)

        'pin data
        With objTier.ProgIODefinitions
            ' ClassConstruct runs before any Set call. Its arguments match the positions set below:
            ' pins 0 to 14, active mode actions 0 to 33 and status mode actions 0 to 25.
            .ClassConstruct(15, 34, 26)
            'pin, pinnum, name, pinsource, readpin, writepin
            .SetPinData(0, 22, "AUX_GPI1", "AUX", True, False)
            .SetPinData(1, 23, "AUX_GPI2", "AUX", True, False)
            .SetPinData(2, 24, "AUX_GPI3", "AUX", True, False)
            ' From AUX_GPIO4 on, pins can be written as well as read. The three AUX_GPI pins above
            ' pass writepin False, so they are input only.
            .SetPinData(3, 25, "AUX_GPIO4", "AUX", True, True)
            .SetPinData(4, 26, "AUX_GPIO5", "AUX", True, True)
            .SetPinData(5, 27, "AUX_GPIO6", "AUX", True, True)
            .SetPinData(6, 28, "AUX_GPIO7", "AUX", True, True)
            ' Pin numbers run on consecutively from 22 to 36 while the pin source changes from AUX
            ' to IOP and then CH.
            .SetPinData(7, 29, "IOP_GPIO1", "IOP", True, True)
            .SetPinData(8, 30, "IOP_GPIO2", "IOP", True, True)
            .SetPinData(9, 31, "IOP_GPIO3", "IOP", True, True)
            .SetPinData(10, 32, "IOP_GPIO4", "IOP", True, True)
            .SetPinData(11, 33, "IOP_GPIO5", "IOP", True, True)
            .SetPinData(12, 34, "IOP_GPIO6", "IOP", True, True)
            .SetPinData(13, 35, "IOP_GPIO7", "IOP", True, True)
            .SetPinData(14, 36, "CH_GPIO1", "CH", True, True)

            'actions
            'active mode actions
            .SetActionData(0, True, 0, "NO_ACTION", TerminalSupportSoftwareResources.Properties.Resources.Info_NoAction, False)
            ' The first argument is the list position and the third is the action ID. IDs do not
            ' follow list order (positions 3 and 4 hold IDs 4 and 3), so a position cannot be used
            ' as an ID.
            .SetActionData(1, True, 1, "TOGGLE_SLEEP_MODE", TerminalSupportSoftwareResources.Properties.Resources.ToggleStandbyMode, True)
            .SetActionData(2, True, 2, "IGNITION_STATE", TerminalSupportSoftwareResources.Properties.Resources.PowerSenseIgnition, True)
            .SetActionData(3, True, 4, "SEND_EMERGENCY_CALL", TerminalSupportSoftwareResources.Properties.Resources.EnterEmergencyMode, False)
            .SetActionData(4, True, 3, "SEND_INDEXED_TX_CALL", TerminalSupportSoftwareResources.Properties.Resources.SendChannelPresetCall1, False)
            .SetActionData(5, True, 5, "SEND_FREE_FORMAT_PRESET", TerminalSupportSoftwareResources.Properties.Resources.SendNetworkPresetCall1, False)
            .SetActionData(6, True, 18, "EXT_PTT_1", TerminalSupportSoftwareResources.Properties.Resources.ExternalPtt1, True)
            .SetActionData(7, True, 19, "EXT_PTT_2", TerminalSupportSoftwareResources.Properties.Resources.ExternalPtt2, True)
            .SetActionData(8, True, 30, "TOGGLE_PTT_INHIBIT", TerminalSupportSoftwareResources.Properties.Resources.InhibitPtt, True)
            .SetActionData(9, True, 20, "TOGGLE_TX_INHIBIT", TerminalSupportSoftwareResources.Properties.Resources.ToggleTxRfInhibit, True)
            .SetActionData(10, True, 21, "DRECREMENT_CHANNEL", TerminalSupportSoftwareResources.Properties.Resources.DecrementChannel, False)
            .SetActionData(11, True, 22, "INCREMENT_CHANNEL", TerminalSupportSoftwareResources.Properties.Resources.IncrementChannel, False)
            .SetActionData(12, True, 24, "GOTO_HOME_CHANNEL", TerminalSupportSoftwareResources.Properties.Resources.HomeChannel, False)
            .SetActionData(13, True, 25, "BCD_INPUT_0", TerminalSupportSoftwareResources.Properties.Resources.BcdPin0, True)
            .SetActionData(14, True, 26, "BCD_INPUT_1", TerminalSupportSoftwareResources.Properties.Resources.BcdPin1, True)
            .SetActionData(15, True, 27, "BCD_INPUT_2", TerminalSupportSoftwareResources.Properties.Resources.BcdPin2, True)
            .SetActionData(16, True, 28, "BCD_INPUT_3", TerminalSupportSoftwareResources.Properties.Resources.BcdPin3, True)
            .SetActionData(17, True, 29, "BCD_INPUT_4", TerminalSupportSoftwareResources.Properties.Resources.BcdPin4, True)
            .SetActionData(18, True, 23, "PRESET_CHANNEL", TerminalSupportSoftwareResources.Properties.Resources.PresetChannel, True)
            .SetActionData(19, True, 6, "TOGGLE_MUTE_EXTERNAL_AUDIO_INPUT", TerminalSupportSoftwareResources.Properties.Resources.MuteExternalAudioInput, True)
            .SetActionData(20, True, 7, "MUTE_AUDIO_OUTPUT_PATH", TerminalSupportSoftwareResources.Properties.Resources.Info_ProgIOMuteAudioOutput, True)
            .SetActionData(21, True, 8, "UNMUTE_AUDIO_OUTPUT_PATH", TerminalSupportSoftwareResources.Properties.Resources.UnmuteAudioOutputPath, True)
            .SetActionData(22, True, 37, "ROUTE_MIC_AUDIO_TO_SPEAKER", TerminalSupportSoftwareResources.Properties.Resources.SendMicAudioToSpkr, True)
            .SetActionData(23, True, 31, "SWITCH_ON_AUDIO_POWER_AMP", TerminalSupportSoftwareResources.Properties.Resources.ForceAudioPaOn, True)
            .SetActionData(24, True, 32, "SWITCH_OFF_AUDIO_POWER_AMP", TerminalSupportSoftwareResources.Properties.Resources.ForceAudioPaOff, True)
            .SetActionData(25, True, 9, "FN1_KEY", TerminalSupportSoftwareResources.Properties.Resources.SimulateF1Key, True)
            .SetActionData(26, True, 10, "FN2_KEY", TerminalSupportSoftwareResources.Properties.Resources.SimulateF2Key, True)
            .SetActionData(27, True, 11, "FN3_KEY", TerminalSupportSoftwareResources.Properties.Resources.SimulateF3Key, True)
            .SetActionData(28, True, 12, "FN4_KEY", TerminalSupportSoftwareResources.Properties.Resources.SimulateF4Key, True)
            .SetActionData(29, True, 13, "TOGGLE_FN1_KEY_LED", TerminalSupportSoftwareResources.Properties.Resources.ToggleF1KeyLed, True)
            .SetActionData(30, True, 16, "TOGGLE_FN4_KEY_LED", TerminalSupportSoftwareResources.Properties.Resources.ToggleF4KeyLed, True)
            .SetActionData(31, True, 34, "ACTIVATE_ALARM_MODE", TerminalSupportSoftwareResources.Properties.Resources.ToggleAlarmMode, True)
            .SetActionData(32, True, 36, "THSD_MODEM", TerminalSupportSoftwareResources.Properties.Resources.ActivateThsdModem, True)
            .SetActionData(33, True, 33, "RTS_CONTROL", TerminalSupportSoftwareResources.Properties.Resources.RtsControlDce, True)

            'status mode actions
            .SetActionData(0, False, 0, "NO_ACTION", TerminalSupportSoftwareResources.Properties.Resources.Info_NoAction, False)
            ' Status entries pass False as the second argument and restart their positions at 0,
            ' so they form a list separate from the active mode actions. NO_ACTION appears in both
            ' lists with ID 0.
            .SetActionData(1, False, 1, "BUSY_STATUS", TerminalSupportSoftwareResources.Properties.Resources.BusyStatus, False)
            .SetActionData(2, False, 24, "RADIO_TRANSMISSION_STATUS", TerminalSupportSoftwareResources.Properties.Resources.RadioTransmissionStatus, False)
            .SetActionData(3, False, 6, "LOCK_DETECT_STATUS", TerminalSupportSoftwareResources.Properties.Resources.ChannelLockStatus, False)
            .SetActionData(4, False, 12, "PTT_STATUS", TerminalSupportSoftwareResources.Properties.Resources.ReflectPttStatus, False)
            .SetActionData(5, False, 25, "EXTERNAL_ALERT_1", TerminalSupportSoftwareResources.Properties.Resources.ExternalAlert1, False)
            .SetActionData(6, False, 29, "EXTERNAL_ALERT_2", TerminalSupportSoftwareResources.Properties.Resources.ExternalAlert2, False)
            .SetActionData(7, False, 23, "PUBLIC_ADDRESS_STATUS", TerminalSupportSoftwareResources.Properties.Resources.PublicAddressStatus, False)
            .SetActionData(8, False, 33, "SERIAL_DATA_TX_IN_PROGRESS", TerminalSupportSoftwareResources.Properties.Resources.SerialDataTxInProgress, False)
            .SetActionData(9, False, 30, "REFLECT_PTT_INHIBIT_STATUS", TerminalSupportSoftwareResources.Properties.Resources.ReflectPttInhibitStatus, False)
            .SetActionData(10, False, 31, "REFLECT_THSD_MODEM_STATUS", TerminalSupportSoftwareResources.Properties.Resources.ReflectThsdModemStatus, False)
            .SetActionData(11, False, 5, "SIGNALLING_AUDIO_MUTE_STATUS", TerminalSupportSoftwareResources.Properties.Resources.SignallingAudioMuteStatus, False)
            .SetActionData(12, False, 8, "INBAND_TONE_RECEIVING", TerminalSupportSoftwareResources.Properties.Resources.SibtReceived, False)
            .SetActionData(13, False, 9, "MONITOR_STATUS", TerminalSupportSoftwareResources.Properties.Resources.MonitorStatus, False)
            .SetActionData(14, False, 11, "MIC_HOOKSWITCH_STATUS", TerminalSupportSoftwareResources.Properties.Resources.HookswitchStatus, False)
            .SetActionData(15, False, 21, "CALL_SETUP_STATUS", TerminalSupportSoftwareResources.Properties.Resources.CallSetupStatus, False)
            .SetActionData(16, False, 26, "OTA_INCOMING_STATUS_CONTROL_1", TerminalSupportSoftwareResources.Properties.Resources.ControlStatusRxLine1, False)
            .SetActionData(17, False, 27, "OTA_INCOMING_STATUS_CONTROL_2", TerminalSupportSoftwareResources.Properties.Resources.ControlStatusRxLine2, False)
            .SetActionData(18, False, 28, "OTA_INCOMING_STATUS_CONTROL_3", TerminalSupportSoftwareResources.Properties.Resources.ControlStatusRxLine3, False)
            .SetActionData(19, False, 3, "RADIO_STUNNED", TerminalSupportSoftwareResources.Properties.Resources.RadioStunned, False)
            .SetActionData(20, False, 13, "FN1_KEY_STATUS", TerminalSupportSoftwareResources.Properties.Resources.F1KeyStatus, False)
            .SetActionData(21, False, 14, "FN2_KEY_STATUS", TerminalSupportSoftwareResources.Properties.Resources.F2KeyStatus, False)
            .SetActionData(22, False, 15, "FN3_KEY_STATUS", TerminalSupportSoftwareResources.Properties.Resources.F3KeyStatus, False)
            .SetActionData(23, False, 16, "FN4_KEY_STATUS", TerminalSupportSoftwareResources.Properties.Resources.F4KeyStatus, False)
            .SetActionData(24, False, 10, "FFSK_DATA_RECEIVING", TerminalSupportSoftwareResources.Properties.Resources.FfskDataReceivedStatus, False)
            .SetActionData(25, False, 22, "CTS_CONTROL", TerminalSupportSoftwareResources.Properties.Resources.CtsControlDce, False)
        End With

    End Sub

    Public Function GetDigitalIOActiveStateID(ByVal strActiveState As String, ByVal objMessenger As ITransMessage) As Integer

        ' Compares with the resource text as stored and as translated. Any other string, including
        ' an empty one, gives 2.
        If strActiveState = Properties.Resources.Low OrElse strActiveState = objMessenger.Translate(Properties.Resources.Low) Then
            Return 0
        ElseIf strActiveState = Properties.Resources.High OrElse strActiveState = objMessenger.Translate(Properties.Resources.High) Then
            Return 1
        Else
            Return 2
        End If

    End Function

    Public Function GetDigitalIOActiveStateName(ByVal lngActiveState As Integer, ByVal objMessenger As ITransMessage) As String

        Dim strActiveState As String

        ' Only 0 and 1 have names. Any other value passes an empty string to Translate.
        If lngActiveState = 0 Then
            strActiveState = Properties.Resources.Low
        ElseIf lngActiveState = 1 Then
            strActiveState = Properties.Resources.High
        Else
            strActiveState = String.Empty
        End If
        Return objMessenger.Translate(strActiveState)

    End Function

    Public Function GetAudioIOTapTypeName(ByVal lngTapType As Integer, ByVal objMessenger As ITransMessage) As String

        ' IDs 0 to 4 map to tap type names, returned without translation. Any other ID gives an
        ' empty string.
        Select Case lngTapType
            Case 0
                Return Properties.Resources.ABypassIn
            Case 1
                Return Properties.Resources.BCombine
            Case 2
                Return Properties.Resources.CBypassOut
            Case 3
                Return Properties.Resources.DSplit
            Case 4
                Return Properties.Resources.ESplice
            Case Else
                Return String.Empty
        End Select

    End Function

    Public Function GetAudioIOTapTypeID(ByVal strTapType As String, ByVal objMessenger As ITransMessage) As Integer

        ' A string matching no case leaves the Select without a Return, so the Integer default 0
        ' comes back. That is the same ID as ABypassIn.
        Select Case strTapType
            Case Properties.Resources.ABypassIn
                Return 0
            Case Properties.Resources.BCombine
                Return 1
            Case Properties.Resources.CBypassOut
                Return 2
            Case Properties.Resources.DSplit
                Return 3
            Case Properties.Resources.ESplice
                Return 4
        End Select

    End Function

    Public Function GetUnmuteConditionName(ByVal lngUnmuteCondition As Integer, ByVal objMessenger As ITransMessage) As String

        ' -1 is the ID for no condition and, like any unknown ID, gives an empty string.
        Select Case lngUnmuteCondition
            Case -1
                Return String.Empty
            Case 0
                Return Properties.Resources.OnPtt
            Case 1
                Return Properties.Resources.BusyDetect
            Case 2
                Return Properties.Resources.BusyDetectSubaud
            Case 3
                Return Properties.Resources.RxMuteOpen
            Case 4
                Return Properties.Resources.ExceptOnPtt
            Case Else
                Return String.Empty
        End Select

    End Function

    Public Function GetUnmuteConditionID(ByVal strUnmuteCondition As String, ByVal objMessenger As ITransMessage) As Integer

        ' Empty text maps back to -1. Text matching no case falls through and returns the Integer
        ' default 0, which is also the OnPtt ID.
        Select Case strUnmuteCondition
            Case String.Empty
                Return -1
            Case Properties.Resources.OnPtt
                Return 0
            Case Properties.Resources.BusyDetect
                Return 1
            Case Properties.Resources.BusyDetectSubaud
                Return 2
            Case Properties.Resources.RxMuteOpen
                Return 3
            Case Properties.Resources.ExceptOnPtt
                Return 4
        End Select

    End Function

    Public Function TapPointRxPath(ByVal lngTapTypeID As Integer) As Boolean

        ' Only the listed IDs return True. Every other ID, including 3, falls through and returns
        ' the Boolean default False. The listed IDs reach beyond the tap type IDs 0 to 4 used
        ' above.
        Select Case lngTapTypeID
            Case 0
                Return False
            Case 1
                Return True
            Case 2
                Return True
            Case 4
                Return True
            Case 5
                Return True
            Case 7
                Return True
            Case 10
                Return True
            Case 19
                Return False
            Case 20
                Return False
            Case 21
                Return False
            Case 24
                Return False
            Case 28
                Return False
            Case 29
                Return False
        End Select

    End Function

End Module
