Imports Types
Imports XpaResource = TerminalSupportSoftwareResources.Properties.Resources

''' <summary>
''' Holds the pin table and the input and output action tables for one radio tier. It converts
''' between the editing grid (item 1108, one row per pin) and the stored records 55, 56 and 57 and
''' the CTS/RTS record 1109, and it handles the audio tap records in item 59.
''' </summary>
Public Class clsProgIO
    Inherits T8200.clsProgIOBase

    ''' <summary>
    ''' After initialisation, index 0 is NO_ACTION, and the combo fillers depend on that position.
    ''' </summary>
    Public progIoInputActions As KeyedCollection(Of clsProgIOActions)

    Private progIoPins As KeyedCollection(Of clsProgIOPins)
    Private progIoOutputActions As KeyedCollection(Of clsProgIOActions)

    ''' <summary>
    ''' Cleared only by InvalidateState. Until then the tables keep the tier-dependent entries of
    ''' the tier they were first built for.
    ''' </summary>
    Private IsInitalized As Boolean

    ''' <summary>
    ''' The key is the pair's own key. Item(String) looks up by that key and Item(Integer) by
    ''' insertion index. Add throws ArgumentException on a duplicate key.
    ''' </summary>
    Public Class KeyedCollection(Of T)
        Inherits System.Collections.ObjectModel.KeyedCollection(Of String, KeyValuePair(Of String, T))

        Protected Overrides Function GetKeyForItem(ByVal item As KeyValuePair(Of String, T)) As String
            Return item.Key
        End Function
    End Class

    ''' <summary>
    ''' Compares against the localized display names of the four booster actions, so grid values
    ''' must hold exactly those strings.
    ''' </summary>
    Private Function IsExtRefAmpAction(ByVal strAction As String) As Boolean
        IsExtRefAmpAction = False
        If (strAction = XpaResource.ExtRfAmpTempAlarm) Or (strAction = XpaResource.ExtRfAmpAlarm) Or (strAction = XpaResource.ExtRfAmpModeControl) Or (strAction = XpaResource.ExtRfAmpTxKeyControl) Then
            Return True
        End If
    End Function

    ''' <summary>
    ''' True for the six function-key status outputs, which are the only ones offered a Momentary or
    ''' Latching choice.
    ''' </summary>
    Private Function IsFunctionKeyStatusAction(ByVal strAction As String) As Boolean
        IsFunctionKeyStatusAction = False
        If (strAction = XpaResource.F1KeyStatus) Or (strAction = XpaResource.F2KeyStatus) Or (strAction = XpaResource.F3KeyStatus) Or (strAction = XpaResource.F4KeyStatus) Or (strAction = XpaResource.F5KeyStatus) Or (strAction = XpaResource.F6KeyStatus) Then
            Return True
        End If
    End Function

    ''' <summary>
    ''' Clears every grid row that holds a booster action except recordNr, which is the row being
    ''' edited. The default -1 clears them all.
    ''' </summary>
    Public Sub On110WBoosterDisabled(ByVal tier As Itier, Optional ByVal recordNr As Int32 = -1)
        Dim updateUIOnFieldChange As Boolean = tier.CurrentProvider.UpdateUIOnFieldChange

        Try
            ' Per-field UI updates are switched off during the bulk edit, and the grid is
            ' refreshed once afterwards. Finally restores the caller's setting even if an edit
            ' throws.
            tier.CurrentProvider.UpdateUIOnFieldChange = False
            With tier.CurrentProvider.Items(1108)
                For i As Integer = 1 To .RecordCount
                    ' The edited row is skipped.
                    If IsExtRefAmpAction(.Fields("Action").ValueString(i)) AndAlso i <> recordNr Then
                        .Fields("Label").ValueString(i) = .Fields("Label").DefaultRecordValue(i)
                        .Fields("Direction").ValueString(i) = String.Empty
                        .Fields("ActiveState").ValueString(i) = String.Empty
                        .Fields("Action").ValueString(i) = XpaResource.NoAction
                        .Fields("DebounceTime").ValueString(i) = String.Empty
                        .Fields("MirroredTo").ValueString(i) = String.Empty
                    End If
                Next
            End With

            ' Enabled before the refresh.
            tier.CurrentProvider.UpdateUIOnFieldChange = True
            tier.Messenger.RefreshGridByUIID("DigitalIOAction")
        Finally
            tier.CurrentProvider.UpdateUIOnFieldChange = updateUIOnFieldChange
        End Try
    End Sub

    ''' <summary>
    ''' Assigns the four fixed booster pins. These are the same pins that CanEnable110WBooster
    ''' requires to be free.
    ''' </summary>
    Sub On110WBoosterEnabled(ByVal objTier As Itier)
        Dim TempIndex As Int32
        Dim recordNr As Int32
        Dim pin As clsProgIOPins
        Dim action As clsProgIOActions
        Dim gpiPinToRecordMap As New Dictionary(Of String, Int32)
        With objTier.CurrentProvider.Items("1108")
            ' Dictionary.Add throws if two rows share a pin name, and Item throws
            ' KeyNotFoundException if one of the four pins has no row.
            For recordNr = 1 To .RecordCount
                gpiPinToRecordMap.Add(.Fields("Pin").ValueString(recordNr), recordNr)
            Next
            'Set Temp Alarm Record
            TempIndex = gpiPinToRecordMap.Item("AUX_GPI1")
            pin = progIoPins.Item("AUX_GPI1").Value
            action = progIoInputActions.Item("110W_BOOSTER_TEMP_ALARM").Value

            .Fields("Pin").ValueString(TempIndex) = pin.strName
            .Fields("Direction").ValueString(TempIndex) = XpaResource.Input
            .Fields("Label").ValueString(TempIndex) = .Fields("Label").DefaultRecordValue(TempIndex)
            .Fields("Action").ValueString(TempIndex) = action.strName
            .Fields("ActiveState").ValueString(TempIndex) = XpaResource.Low
            ' A 25 debounce for the alarm.
            .Fields("DebounceTime").ValueString(TempIndex) = 25
            .Fields("SignalType").ValueString(TempIndex) = String.Empty
            .Fields("MirroredTo").ValueString(TempIndex) = String.Empty

            'Set AlmRecord
            TempIndex = gpiPinToRecordMap.Item("AUX_GPIO7")
            pin = progIoPins.Item("AUX_GPIO7").Value
            action = progIoInputActions.Item("110W_BOOSTER_ALARM").Value

            .Fields("Pin").ValueString(TempIndex) = pin.strName
            .Fields("Direction").ValueString(TempIndex) = XpaResource.Input
            .Fields("Label").ValueString(TempIndex) = .Fields("Label").DefaultRecordValue(TempIndex)
            .Fields("Action").ValueString(TempIndex) = action.strName
            ' The alarm is active High.
            .Fields("ActiveState").ValueString(TempIndex) = XpaResource.High
            .Fields("DebounceTime").ValueString(TempIndex) = 25
            .Fields("SignalType").ValueString(TempIndex) = String.Empty
            .Fields("MirroredTo").ValueString(TempIndex) = String.Empty

            'Set OpmdRecord
            TempIndex = gpiPinToRecordMap.Item("AUX_GPIO5")
            pin = progIoPins.Item("AUX_GPIO5").Value
            action = progIoOutputActions.Item("110W_BOOSTER_RX_TX_CONTROL").Value

            .Fields("Pin").ValueString(TempIndex) = pin.strName
            .Fields("Direction").ValueString(TempIndex) = XpaResource.Output
            .Fields("Label").ValueString(TempIndex) = .Fields("Label").DefaultRecordValue(TempIndex)
            .Fields("Action").ValueString(TempIndex) = action.strName
            ' Outputs have no debounce.
            .Fields("ActiveState").ValueString(TempIndex) = XpaResource.Low
            .Fields("DebounceTime").ValueString(TempIndex) = String.Empty
            .Fields("SignalType").ValueString(TempIndex) = String.Empty
            .Fields("MirroredTo").ValueString(TempIndex) = String.Empty

            'Set TxkeyRecord
            TempIndex = gpiPinToRecordMap.Item("AUX_GPIO6")
            pin = progIoPins.Item("AUX_GPIO6").Value
            action = progIoOutputActions.Item("110W_BOOSTER_TX_KEY").Value

            .Fields("Pin").ValueString(TempIndex) = pin.strName
            .Fields("Direction").ValueString(TempIndex) = XpaResource.Output
            .Fields("Label").ValueString(TempIndex) = .Fields("Label").DefaultRecordValue(TempIndex)
            .Fields("Action").ValueString(TempIndex) = action.strName
            .Fields("ActiveState").ValueString(TempIndex) = XpaResource.Low
            .Fields("DebounceTime").ValueString(TempIndex) = String.Empty
            .Fields("SignalType").ValueString(TempIndex) = String.Empty
            .Fields("MirroredTo").ValueString(TempIndex) = String.Empty
        End With
    End Sub


    ''' <summary>
    ''' Applies only when the booster is on and this row currently holds a booster action. Yes turns
    ''' the booster off and clears the other booster rows. No returns False so that the edit is
    ''' refused.
    ''' </summary>
    Private Function Validate110WBoosterSettings(objTier As Itier, lngRecordNr As Int32) As Boolean
        Dim msg As String

        Dim provider As Iprovider = objTier.CurrentProvider

        ' Checked first.
        If provider.Field("DSDBM_ENABLE_110W_BOOSTER").ValueLong(1) = 1 Then
            ' Reads this row's action.
            If IsExtRefAmpAction(provider.Field("DigitalIOAction").ValueString(lngRecordNr)) Then
                msg = XpaResource.ChangingThisSettingIsIncompatibleWith110WMobileOperationDoYouWishToKeepTheNewSettingAndDisable110WMo
                If (objTier.Messenger.MsgBox(msg, vbExclamation + vbYesNo) = MsgBoxResult.Yes) Then
                    ' Switches the booster off.
                    provider.Field("DSDBM_ENABLE_110W_BOOSTER").ValueLong(1) = 0
                    ' Clears the other booster rows.
                    On110WBoosterDisabled(objTier, lngRecordNr)
                Else
                    Return False
                End If
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' True only when some row has Enter Emergency Mode and the emergency action parameter is 1.
    ''' </summary>
    Public Function IsStealthEmergencyIOActionSelected(provider As Iprovider) As Boolean
        Dim digitalIoActions As IdbField = provider.Field("DigitalIOAction")

        Dim isEmergencyIOActionSelected As Boolean = digitalIoActions.RecordNumbers.Where(
                Function(record)
                    Return digitalIoActions.ValueString(record) = XpaResource.EnterEmergencyMode
                End Function).Any()

        ' A parameter of 1 is required.
        Dim isStealthLimitedEmergencyModeActive As Boolean = (provider.Field("ActionParamEmergencyMode").ValueLong(1) = 1)

        If Not isEmergencyIOActionSelected OrElse Not isStealthLimitedEmergencyModeActive Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Forces the next InitialiseProgIOCollections call to rebuild all three tables.
    ''' </summary>
    Public Sub InvalidateState()
        IsInitalized = False
    End Sub

    ''' <summary>
    ''' Builds the tables once. Call InvalidateState first when the tier changes, because the APCO
    ''' phase 2 and tri-mode entries depend on the tier name.
    ''' </summary>
    Public Sub InitialiseProgIOCollections(ByVal tier As Itier)
        If IsInitalized Then
            Return
        End If

        IsInitalized = True

        ' The pin order below is the grid row order. For example, AUX_GPI1 is row 1 and CH_GPIO1
        ' is row 15. Only AUX_GPI1 to AUX_GPI3 are input-only.
        progIoPins = New KeyedCollection(Of clsProgIOPins)
        progIoInputActions = New KeyedCollection(Of clsProgIOActions)
        progIoOutputActions = New KeyedCollection(Of clsProgIOActions)

        'Create Digital IO Pin List
        SetPinData(22, "AUX_GPI1", "AUX", True, False)
        SetPinData(23, "AUX_GPI2", "AUX", True, False)
        SetPinData(24, "AUX_GPI3", "AUX", True, False)
        SetPinData(25, "AUX_GPIO4", "AUX", True, True)
        SetPinData(26, "AUX_GPIO5", "AUX", True, True)
        SetPinData(27, "AUX_GPIO6", "AUX", True, True)
        SetPinData(28, "AUX_GPIO7", "AUX", True, True)
        SetPinData(29, "IOP_GPIO1", "IOP", True, True)
        SetPinData(30, "IOP_GPIO2", "IOP", True, True)
        SetPinData(31, "IOP_GPIO3", "IOP", True, True)
        SetPinData(32, "IOP_GPIO4", "IOP", True, True)
        SetPinData(33, "IOP_GPIO5", "IOP", True, True)
        SetPinData(34, "IOP_GPIO6", "IOP", True, True)
        SetPinData(35, "IOP_GPIO7", "IOP", True, True)
        SetPinData(36, "CH_GPIO1", "CH", True, True)

        'Create Input Action List
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_NO_ACTION, "NO_ACTION", XpaResource.NoAction, False)
        ' NO_ACTION, added just above, must stay the first input action. Keys must be unique, or
        ' Add throws.
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_TOGGLE_SLEEP_MODE, "TOGGLE_SLEEP_MODE", XpaResource.ToggleStandbyMode, True)
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_IGNITION_STATE, "IGNITION_STATE", XpaResource.PowerSenseIgnition, True)
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_SEND_EMERGENCY_CALL, "SEND_EMERGENCY_CALL", XpaResource.EnterEmergencyMode, False)
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_ACTIVATE_EXT_PTT_1, "EXT_PTT_1", XpaResource.ExternalPtt1, True)
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_ACTIVATE_EXT_PTT_2, "EXT_PTT_2", XpaResource.ExternalPtt2, True)
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_TOGGLE_PTT_INHIBIT, "TOGGLE_PTT_INHIBIT", XpaResource.InhibitPtt, True)
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_TOGGLE_TX_INHIBIT, "TOGGLE_TX_INHIBIT", XpaResource.ToggleTxRfInhibit, True)
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_NEXT_CHANNEL, "DRECREMENT_CHANNEL", XpaResource.DecrementChannel, False)
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_PREVIOUS_CHANNEL, "INCREMENT_CHANNEL", XpaResource.IncrementChannel, False)
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_GOTO_HOME_CHANNEL, "GOTO_HOME_CHANNEL", XpaResource.HomeChannel, False)
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_BCD_PIN_0, "BCD_INPUT_0", XpaResource.BcdPin0, True)
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_BCD_PIN_1, "BCD_INPUT_1", XpaResource.BcdPin1, True)
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_BCD_PIN_2, "BCD_INPUT_2", XpaResource.BcdPin2, True)
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_BCD_PIN_3, "BCD_INPUT_3", XpaResource.BcdPin3, True)
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_BCD_PIN_4, "BCD_INPUT_4", XpaResource.BcdPin4, True)
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_PRESET_CHANNEL, "PRESET_CHANNEL", XpaResource.PresetChannel, True)
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_TOGGLE_MUTE_EXTERNAL_AUDIO_INPUT, "TOGGLE_MUTE_EXTERNAL_AUDIO_INPUT", XpaResource.MuteExternalAudioInput, True)
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_MUTE_AUDIO_OUTPUT_PATH, "MUTE_AUDIO_OUTPUT_PATH", XpaResource.MuteAudioOutputPath, True)
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_UNMUTE_AUDIO_OUTPUT_PATH, "UNMUTE_AUDIO_OUTPUT_PATH", XpaResource.UnmuteAudioOutputPath, True)
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_ROUTE_MIC_AUDIO_TO_SPEAKER, "ROUTE_MIC_AUDIO_TO_SPEAKER", XpaResource.SendMicAudioToSpkr, True)
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_SWITCH_ON_AUDIO_POWER_AMP, "SWITCH_ON_AUDIO_POWER_AMP", XpaResource.ForceAudioPaOn, True)
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_SWITCH_OFF_AUDIO_POWER_AMP, "SWITCH_OFF_AUDIO_POWER_AMP", XpaResource.ForceAudioPaOff, True)
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_FN1_KEY, "FN1_KEY", CType(XpaResource.SimulateF1Key, String), True)
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_FN2_KEY, "FN2_KEY", CType(XpaResource.SimulateF2Key, String), True)
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_FN3_KEY, "FN3_KEY", CType(XpaResource.SimulateF3Key, String), True)
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_FN4_KEY, "FN4_KEY", CType(XpaResource.SimulateF4Key, String), True)
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_TOGGLE_FN1_KEY_LED, "TOGGLE_FN1_KEY_LED", CType(XpaResource.ToggleF1KeyLed, String), True)
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_TOGGLE_FN4_KEY_LED, "TOGGLE_FN4_KEY_LED", CType(XpaResource.ToggleF4KeyLed, String), True)
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_RTS_CONTROL, "RTS_CONTROL", XpaResource.RtsControlDce, True)
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_CROSSBAND_REPEATER, "CROSSBAND_REPEATER", XpaResource.CrossbandRepeater, False)
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_110WATT_TEMP_ALARM, "110W_BOOSTER_TEMP_ALARM", XpaResource.ExtRfAmpTempAlarm, False)
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_FN5_KEY, "FN5_KEY", CType(XpaResource.SimulateF5Key, String), True)
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_FN6_KEY, "FN6_KEY", CType(XpaResource.SimulateF6Key, String), True)
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_110WATT_ALARM, "110W_BOOSTER_ALARM", XpaResource.ExtRfAmpAlarm, False)
        SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_ACTIVATE_REPEATER, "ACTIVATE_REPEATER", XpaResource.ActivateRepeater, False)

        ' Phase 2 only.
        If (XpaCore.CommonGlobals.IsApcoPhase2Tier(tier.CurrentTierInfo.TierName)) Then
            SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_SEND_INDEXED_TX_CALL, "SEND_INDEXED_TX_CALL", XpaResource.SendChannelPresetCall, False)
            SetActionData(True, XpaCore.uiprio_inputTriggeredActions_t.IT_SEND_FREE_FORMAT_PRESET, "SEND_FREE_FORMAT_PRESET", XpaResource.SendNetworkPresetCall, False)
        End If

        ' Tri-mode only.
        If (XpaCore.CommonGlobals.IsTriModeProgTier(tier.CurrentTierInfo.TierName)) Then
            Dim bytActionID As Byte

            For bytDataAcquisition As Byte = 0 To 7
                ' The IDs run on from IT_DATA_ACQUISITION_0. For example, loop value 3 gives that
                ' ID plus 3 and the key DATA_ACQUISITION_3.
                bytActionID = CType(XpaCore.uiprio_inputTriggeredActions_t.IT_DATA_ACQUISITION_0 + bytDataAcquisition, Byte)
                SetActionData(True, bytActionID, $"DATA_ACQUISITION_{bytDataAcquisition}", String.Format(XpaResource.DataAcquisition_, bytDataAcquisition), False)
            Next
        End If

        'Create Output Action List
        SetActionData(False, XpaCore.uiprio_outputTriggerEvents_t.UIPRIO_UNDEFINED_TRIGGER_EVENT, "NO_ACTION", XpaResource.NoAction, False)
        ' NO_ACTION, added just above, must stay the first output action.
        SetActionData(False, XpaCore.uiprio_outputTriggerEvents_t.UIPRIO_BUSY_STATUS, "BUSY_STATUS", XpaResource.BusyStatus, False)
        SetActionData(False, XpaCore.uiprio_outputTriggerEvents_t.UIPRIO_RADIO_TRANSMISSION_STATUS, "RADIO_TRANSMISSION_STATUS", XpaResource.RadioTransmissionStatus, False)
        SetActionData(False, XpaCore.uiprio_outputTriggerEvents_t.UIPRIO_LOCK_DETECT_STATUS, "LOCK_DETECT_STATUS", XpaResource.ChannelLockStatus, False)
        SetActionData(False, XpaCore.uiprio_outputTriggerEvents_t.UIPRIO_PTT_STATUS, "PTT_STATUS", XpaResource.ReflectPttStatus, False)
        SetActionData(False, XpaCore.uiprio_outputTriggerEvents_t.UIPRIO_EXTERNAL_ALERT_1, "EXTERNAL_ALERT_1", XpaResource.ExternalAlert1, False)
        SetActionData(False, XpaCore.uiprio_outputTriggerEvents_t.UIPRIO_EXTERNAL_ALERT_2, "EXTERNAL_ALERT_2", XpaResource.ExternalAlert2, False)
        SetActionData(False, XpaCore.uiprio_outputTriggerEvents_t.UIPRIO_PTT_INHIBIT_STATUS, "REFLECT_PTT_INHIBIT_STATUS", XpaResource.ReflectPttInhibitStatus, False)
        SetActionData(False, XpaCore.uiprio_outputTriggerEvents_t.UIPRIO_SIGNALLING_AUDIO_MUTE_STATUS, "SIGNALLING_AUDIO_MUTE_STATUS", XpaResource.SignallingAudioMuteStatus, False)
        SetActionData(False, XpaCore.uiprio_outputTriggerEvents_t.UIPRIO_MONITOR_STATUS, "MONITOR_STATUS", XpaResource.MonitorStatus, False)
        SetActionData(False, XpaCore.uiprio_outputTriggerEvents_t.UIPRIO_MIC_HOOKSWITCH_STATUS, "MIC_HOOKSWITCH_STATUS", XpaResource.HookswitchStatus, False)
        SetActionData(False, XpaCore.uiprio_outputTriggerEvents_t.UIPRIO_RADIO_STUNNED, "RADIO_STUNNED", XpaResource.RadioStunned, False)
        SetActionData(False, XpaCore.uiprio_outputTriggerEvents_t.UIPRIO_FN1_KEY_STATUS, "FN1_KEY_STATUS", XpaResource.F1KeyStatus, False)
        SetActionData(False, XpaCore.uiprio_outputTriggerEvents_t.UIPRIO_FN2_KEY_STATUS, "FN2_KEY_STATUS", XpaResource.F2KeyStatus, False)
        SetActionData(False, XpaCore.uiprio_outputTriggerEvents_t.UIPRIO_FN3_KEY_STATUS, "FN3_KEY_STATUS", XpaResource.F3KeyStatus, False)
        SetActionData(False, XpaCore.uiprio_outputTriggerEvents_t.UIPRIO_FN4_KEY_STATUS, "FN4_KEY_STATUS", XpaResource.F4KeyStatus, False)
        SetActionData(False, XpaCore.uiprio_outputTriggerEvents_t.UIPRIO_CTS_CONTROL_DCE, "CTS_CONTROL", XpaResource.CtsControlDce, False)
        SetActionData(False, XpaCore.uiprio_outputTriggerEvents_t.UIPRIO_RADIO_IS_MASTER, "RADIO_IS_MASTER", XpaResource.RadioIsMaster, False)
        SetActionData(False, XpaCore.uiprio_outputTriggerEvents_t.UIPRIO_110W_BOOSTER_RX_TX_CTRL, "110W_BOOSTER_RX_TX_CONTROL", XpaResource.ExtRfAmpModeControl, False)
        SetActionData(False, XpaCore.uiprio_outputTriggerEvents_t.UIPRIO_110W_BOOSTER_TX_KEY, "110W_BOOSTER_TX_KEY", XpaResource.ExtRfAmpTxKeyControl, False)
        SetActionData(False, XpaCore.uiprio_outputTriggerEvents_t.UIPRIO_FN5_KEY_STATUS, "FN5_KEY_STATUS", XpaResource.F5KeyStatus, False)
        SetActionData(False, XpaCore.uiprio_outputTriggerEvents_t.UIPRIO_FN6_KEY_STATUS, "FN6_KEY_STATUS", XpaResource.F6KeyStatus, False)
        SetActionData(False, XpaCore.uiprio_outputTriggerEvents_t.UIPRIO_SPEAKER_UNMUTE_STATUS, "SPEAKER_UNMUTE_STATUS", XpaResource.SpeakerUnmuteStatus, False)

        ' Phase 2 only.
        If (XpaCore.CommonGlobals.IsApcoPhase2Tier(tier.CurrentTierInfo.TierName)) Then
            SetActionData(False, XpaCore.uiprio_outputTriggerEvents_t.UIPRIO_OTA_INCOMING_STATUS_CONTROL_1, "OTA_INCOMING_STATUS_CONTROL_1", XpaResource.ControlStatusRxLine1, False)
            SetActionData(False, XpaCore.uiprio_outputTriggerEvents_t.UIPRIO_OTA_INCOMING_STATUS_CONTROL_2, "OTA_INCOMING_STATUS_CONTROL_2", XpaResource.ControlStatusRxLine2, False)
            SetActionData(False, XpaCore.uiprio_outputTriggerEvents_t.UIPRIO_OTA_INCOMING_STATUS_CONTROL_3, "OTA_INCOMING_STATUS_CONTROL_3", XpaResource.ControlStatusRxLine3, False)
        End If
    End Sub

    Private Sub SetPinData(ByVal bytPinID As Byte, ByVal strName As String, ByVal strInterface As String, ByVal blnInputPin As Boolean, ByVal blnOutputPin As Boolean)
        Dim pin As New clsProgIOPins
        pin.bytPinID = bytPinID
        pin.strName = strName
        pin.strInterface = strInterface
        pin.blnInputPin = blnInputPin
        pin.blnOutputPin = blnOutputPin
        ' Add throws if a pin name repeats.
        progIoPins.Add(New KeyValuePair(Of String, clsProgIOPins)(strName, pin))
    End Sub

    ''' <summary>
    ''' blnDeactivationState marks input actions whose deactivation uses the same action ID.
    ''' GetDigitalIODeactivationActionID and SetActionParameters9000 read it.
    ''' </summary>
    Private Sub SetActionData(ByVal blnInputAction As Boolean, ByVal bytActionID As Byte, ByVal strKey As String, ByVal strName As String, ByVal blnDeactivationState As Boolean)
        Dim action As New clsProgIOActions
        action.bytActionID = bytActionID
        action.strKey = strKey
        action.strName = strName
        action.blnDeactivationState = blnDeactivationState
        If blnInputAction Then
            progIoInputActions.Add(New KeyValuePair(Of String, clsProgIOActions)(strKey, action))
        Else
            progIoOutputActions.Add(New KeyValuePair(Of String, clsProgIOActions)(strKey, action))
        End If
    End Sub

    ''' <summary>
    ''' CByte throws OverflowException for IDs outside 0 to 255, so an out-of-range stored value
    ''' fails here instead of returning Nothing.
    ''' </summary>
    Public Function GetDigitalIOPinName(ByVal pinId As Integer) As String
        Return GetDigitalIOPinName(CByte(pinId))
    End Function

    Public Overridable Function GetDigitalIOPinName(ByVal pinId As Byte) As String
        ' Returns Nothing when no pin has this ID. GetDigitalIOGridRow then turns that into row 0.
        For i As Integer = 0 To progIoPins.Count - 1
            With progIoPins.Item(i)
                If (.Value.bytPinID = pinId) Then
                    ' First match.
                    Return progIoPins.Item(i).Value.strName.ToString
                End If
            End With
        Next

        'Pin ID does not match one of the PIN NUMBERS!!!  Return Nothing
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the 1-based grid row, which is the table index plus one, so the row order in 1108
    ''' must match the order of the SetPinData calls. An unknown or Nothing name falls through and
    ''' returns 0, which callers test as "not found".
    ''' </summary>
    Public Overridable Function GetDigitalIOGridRow(ByVal pinName As String) As Integer
        For i As Integer = 0 To progIoPins.Count - 1
            If (progIoPins.Item(i).Value.strName = pinName) Then
                Return i + 1
            End If
        Next
    End Function

    ''' <summary>
    ''' An empty name gives 0. An unknown name also falls through to 0, which record 55 stores as
    ''' "no pin".
    ''' </summary>
    Public Function GetDigitalIOPinID(ByVal strPin As String) As Integer
        If String.IsNullOrEmpty(strPin) Then
            Return 0
        End If

        For i As Integer = 0 To progIoPins.Count - 1
            With progIoPins.Item(i)
                If (.Value.strName = strPin) Then
                    ' First match.
                    Return progIoPins.Item(i).Value.bytPinID
                End If
            End With
        Next
    End Function

    ''' <summary>
    ''' Input actions are searched first, so a name present in both tables (such as NoAction)
    ''' resolves to the input ID. Only the input comparison trims spaces. An unknown name gives 0.
    ''' </summary>
    Public Function GetDigitalIOActionID(ByVal strAction As String) As Integer
        Dim x As Integer

        For x = 0 To progIoInputActions.Count - 1
            If (Trim(progIoInputActions.Item(x).Value.strName) = Trim(strAction)) Then
                Return progIoInputActions.Item(x).Value.bytActionID
            End If
        Next

        For x = 0 To progIoOutputActions.Count - 1
            If (progIoOutputActions.Item(x).Value.strName = strAction) Then
                Return progIoOutputActions.Item(x).Value.bytActionID
            End If
        Next
    End Function

    ''' <summary>
    ''' Returns the activation ID when the action deactivates with itself, and 0 otherwise.
    ''' Output-only or unknown names also give 0.
    ''' </summary>
    Public Function GetDigitalIODeactivationActionID(ByVal strAction As String) As Integer
        Dim x As Integer

        For x = 0 To progIoInputActions.Count - 1
            With progIoInputActions.Item(x)
                If (.Value.strName = strAction) Then
                    With progIoInputActions.Item(x)
                        If (.Value.blnDeactivationState = True) Then
                            ' Same ID reused.
                            Return progIoInputActions.Item(x).Value.bytActionID
                        Else
                            Return 0
                        End If
                    End With
                End If
            End With
        Next

        ' Unknown gives 0.
        Return Nothing
    End Function

    ''' <summary>
    ''' The loop counts input actions for both directions. For outputs, the guard skips indexes
    ''' beyond the output table. No match returns Nothing, which the callers treat as "no action".
    ''' </summary>
    Public Function GetDigitalIOActionName(ByVal actionId As Byte, ByVal input As Boolean) As String
        For i As Integer = 0 To progIoInputActions.Count - 1
            If (input) Then
                If (i < progIoInputActions.Count) Then
                    If (progIoInputActions.Item(i).Value.bytActionID = actionId) Then
                        Return progIoInputActions.Item(i).Value.strName
                    End If
                End If
            Else
                If (i < progIoOutputActions.Count) Then
                    If (progIoOutputActions.Item(i).Value.bytActionID = actionId) Then
                        Return progIoOutputActions.Item(i).Value.strName
                    End If
                End If
            End If
        Next
        ' Unknown gives Nothing.
        Return Nothing
    End Function

    ''' <summary>
    ''' Any text other than Low or High maps to Undefined, including the empty text of rows without
    ''' a direction.
    ''' </summary>
    Public Function GetDigitalIOActiveStateID(ByVal strActiveState As String) As Integer
        If (strActiveState = XpaResource.Low) Then
            Return clsProgIO.enmDigitalIOActiveState.ActiveLow
        ElseIf (strActiveState = XpaResource.High) Then
            Return clsProgIO.enmDigitalIOActiveState.ActiveHigh
        Else
            Return clsProgIO.enmDigitalIOActiveState.Undefined
        End If
    End Function

    Public Function GetDigitalIOActiveStateName(ByVal lngActiveState As Integer) As String
        If (lngActiveState = clsProgIO.enmDigitalIOActiveState.ActiveLow) Then
            Return XpaResource.Low
        ElseIf (lngActiveState = clsProgIO.enmDigitalIOActiveState.ActiveHigh) Then
            Return XpaResource.High
        Else
            ' Unknown gives empty.
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' An unknown type gives empty text.
    ''' </summary>
    Public Function GetAudioIOTapTypeName(ByVal lngTapType As Integer) As String
        Select Case lngTapType
            Case clsProgIO.enmAudioIOTapType.A
                Return XpaResource.ABypassIn
            Case clsProgIO.enmAudioIOTapType.B
                Return XpaResource.BCombine
            Case clsProgIO.enmAudioIOTapType.C
                Return XpaResource.CBypassOut
            Case clsProgIO.enmAudioIOTapType.D
                Return XpaResource.DSplit
            Case clsProgIO.enmAudioIOTapType.E
                Return XpaResource.ESplice
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' An unknown name falls through and returns 0.
    ''' </summary>
    Public Function GetAudioIOTapTypeID(ByVal strTapType As String) As Integer
        Select Case strTapType
            Case XpaResource.ABypassIn
                Return clsProgIO.enmAudioIOTapType.A
            Case XpaResource.BCombine
                Return clsProgIO.enmAudioIOTapType.B
            Case XpaResource.CBypassOut
                Return clsProgIO.enmAudioIOTapType.C
            Case XpaResource.DSplit
                Return clsProgIO.enmAudioIOTapType.D
            Case XpaResource.ESplice
                Return clsProgIO.enmAudioIOTapType.E
        End Select
    End Function

    ''' <summary>
    ''' Unknown values, including -1, give empty text.
    ''' </summary>
    Public Function GetUnmuteConditionName(ByVal lngUnmuteCondition As Integer) As String
        Select Case lngUnmuteCondition
            Case clsProgIO.enmUnmuteCondition.OnPtt
                Return XpaResource.OnPtt
            Case clsProgIO.enmUnmuteCondition.BusyDetect
                Return XpaResource.BusyDetect
            Case clsProgIO.enmUnmuteCondition.BusyDetectSubaud
                Return XpaResource.BusyDetectSubaud
            Case clsProgIO.enmUnmuteCondition.RxMuteOpen
                Return XpaResource.RxMuteOpen
            Case clsProgIO.enmUnmuteCondition.ExceptOnPtt
                Return XpaResource.ExceptOnPtt
            Case clsProgIO.enmUnmuteCondition.SpeakerUnmuted
                Return XpaResource.SpeakerUnmuted
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' An empty text gives -1, which GetUnmuteConditionName maps back to empty. An unknown
    ''' non-empty text falls through to 0.
    ''' </summary>
    Public Function GetUnmuteConditionID(ByVal strUnmuteCondition As String) As Integer
        Select Case strUnmuteCondition
            Case String.Empty
                ' Empty gives -1.
                Return CInt(-1)
            Case XpaResource.OnPtt
                Return clsProgIO.enmUnmuteCondition.OnPtt
            Case XpaResource.BusyDetect
                Return clsProgIO.enmUnmuteCondition.BusyDetect
            Case XpaResource.BusyDetectSubaud
                Return clsProgIO.enmUnmuteCondition.BusyDetectSubaud
            Case XpaResource.RxMuteOpen
                Return clsProgIO.enmUnmuteCondition.RxMuteOpen
            Case XpaResource.ExceptOnPtt
                Return clsProgIO.enmUnmuteCondition.ExceptOnPtt
            Case XpaResource.SpeakerUnmuted
                Return clsProgIO.enmUnmuteCondition.SpeakerUnmuted
        End Select
    End Function

    ''' <summary>
    ''' True only for the receive-path points TP01, TP02, TP04, TP05, TP07 and TP10. Every other
    ''' point, including unlisted ones, gives False.
    ''' </summary>
    Public Function TapPointRxPath(ByVal lngTapTypeID As Integer) As Boolean
        Select Case lngTapTypeID
            Case clsProgIO.enmTapPoints.TP00
                Return False
            Case clsProgIO.enmTapPoints.TP01
                Return True
            Case clsProgIO.enmTapPoints.TP02
                Return True
            Case clsProgIO.enmTapPoints.TP04
                Return True
            Case clsProgIO.enmTapPoints.TP05
                Return True
            Case clsProgIO.enmTapPoints.TP07
                Return True
            Case clsProgIO.enmTapPoints.TP10
                Return True
            Case clsProgIO.enmTapPoints.TP19
                Return False
            Case clsProgIO.enmTapPoints.TP20
                Return False
            Case clsProgIO.enmTapPoints.TP21
                Return False
            Case clsProgIO.enmTapPoints.TP24
                Return False
            Case clsProgIO.enmTapPoints.TP28
                Return False
            Case clsProgIO.enmTapPoints.TP29
                Return False

        End Select
    End Function

    ''' <summary>
    ''' Resizes 1108 to the pin count and writes the pin names in table order. This fixes the
    ''' row-to-pin mapping that the rest of the class relies on.
    ''' </summary>
    Public Sub GetDigitalIOPinNames(ByVal Provider As Iprovider)
        Dim x As Integer

        With Provider.Items(1108)
            ' Until the size fits.
            Do Until .RecordCount = Enums.enmProgIoLimit.ProgDigitalIOPinsNumRecords
                If (.RecordCount > progIoPins.Count) Then
                    Provider.Items(1108).DeleteRecord(1)
                Else
                    Provider.Items(1108).AddRecord()
                End If

                x = x + 1
                ' Stops after 255 add or delete steps with an exception rather than looping
                ' without end.
                If (x > 255) Then
                    Throw New System.IndexOutOfRangeException("Preventing application freeze...")
                End If
            Loop
        End With

        'Populate 1108 with the Pin names from the list of PIN NAMES
        For x = 0 To progIoPins.Count - 1
            ' Name per row.
            Provider.Field("1108.Pin").ValueString(x + 1) = progIoPins.Item(x).Value.strName
        Next
    End Sub

    ''' <summary>
    ''' Fills the grid from the stored records. Record 55 supplies direction and active state for
    ''' every used pin plus the details for inputs; record 56 supplies the output details.
    ''' </summary>
    Public Sub GetDigitalIO(ByVal Provider As Iprovider)
        Dim lngRow As Integer
        Dim x As Integer
        Dim strLabel As String
        Dim strPin As String
        Dim strMask As String = String.Empty
        Dim strAction As String = String.Empty

        strLabel = String.Empty

        For x = 1 To Provider.Items(55).RecordCount
            ' CType to Byte throws OverflowException for a stored action outside 0 to 255. Records
            ' whose action ID has no name are skipped.
            strAction = GetDigitalIOActionName(CType(Provider.Field("55.DigitalIOInputActivationAction").ValueLong(x), Byte), input:=True)

            If Not String.IsNullOrEmpty(strAction) Then
                ' Row from pin ID.
                lngRow = GetDigitalIOGridRow(GetDigitalIOPinName(Provider.Field("55.DigitalIOInputPinID").ValueLong(x)))

                If (Provider.Field("55.DigitalIOInputDirection").ValueLong(x) = enmDigitalIODirection.Input) Then
                    strLabel = Provider.Field("55.DigitalIOInputLabel").ValueString(x)
                    strMask = String.Empty
                    If (strLabel <> vbNullString) Then
                        strMask = strLabel
                    End If
                    ' Label as stored.
                    Provider.Field("1108.Label").ValueString(lngRow) = strMask
                    'Set Direction field
                    Provider.Field("1108.Direction").ValueString(lngRow) = XpaResource.Input
                    Provider.Field("1108.ActiveState").ValueString(lngRow) = GetDigitalIOActiveStateName(Provider.Field("55.DigitalIOInputActiveState").ValueLong(x))
                    Provider.Field("1108.Action").ValueString(lngRow) = GetDigitalIOActionName(CType(Provider.Field("55.DigitalIOInputActivationAction").ValueLong(x), Byte), input:=True)
                    ' A stored mirror value of 0 means "no mirror" and is shown as empty.
                    If (Provider.Field("55.DigitalIOInputMirroredTo").ValueLong(x) = 0) Then
                        Provider.Field("1108.MirroredTo").ValueString(lngRow) = String.Empty
                    Else
                        Provider.Field("1108.MirroredTo").ValueString(lngRow) = GetDigitalIOPinName(Provider.Field("55.DigitalIOInputMirroredTo").ValueLong(x))
                    End If
                    Provider.Field("1108.DebounceTime").ValueString(lngRow) = Provider.Field("55.DigitalIOInputDebounceTime").ValueLong(x)
                    ' An input using RTS control also records its pin ID in 1109, and the 1109
                    ' record is created first if it is missing.
                    If (Provider.Field("55.DigitalIOInputActivationAction").ValueLong(x) = progIoInputActions.Item("RTS_CONTROL").Value.bytActionID) Then
                        If (Provider.Items("1109").RecordCount = 0) Then Provider.Items("1109").AddRecord()
                        ' Stores the pin ID.
                        Provider.Field("IOPRTS").ValueLong(1) = Provider.Field("55.DigitalIOInputPinID").ValueLong(x)
                    End If
                ElseIf (Provider.Field("55.DigitalIOInputDirection").ValueLong(x) = enmDigitalIODirection.Output) Then
                    ' For outputs only the active state comes from 55. Direction, label and action
                    ' are set from 56 in the loop below.
                    Provider.Field("1108.ActiveState").ValueString(lngRow) = GetDigitalIOActiveStateName(Provider.Field("55.DigitalIOInputActiveState").ValueLong(x))
                End If
            End If
        Next

        strPin = String.Empty
        strAction = String.Empty

        For x = 1 To Provider.Items(56).RecordCount
            strPin = GetDigitalIOPinName(Provider.Field("56.DigitalIOOutputPinID").ValueLong(x))
            ' Output records name their pin by ID, so the grid row comes from the ID.
            lngRow = GetDigitalIOGridRow(strPin)

            ' Rows whose stored pin ID matches no known pin give row 0 and are skipped.
            If (lngRow > 0) Then
                'Set Direction field
                Provider.Field("1108.Direction").ValueString(lngRow) = XpaResource.Output
                'Set Label field
                strMask = String.Empty
                strLabel = Provider.Field("56.DigitalIOOutputLabel").ValueString(x)
                ' Label as stored.
                If (strLabel <> vbNullString) Then strMask = strLabel
                Provider.Field("1108.Label").ValueString(lngRow) = strMask
                Provider.Field("1108.Action").ValueString(lngRow) = GetDigitalIOActionName(CType(Provider.Field("56.DigitalIOOutputAction").ValueLong(x), Byte), input:=False)
                'Ensure there is no output pin set to no action and it will take the default value for that particular output pin
                If (String.IsNullOrEmpty(Provider.Field("1108.Action").ValueString(lngRow))) Then
                    ' Empty falls back to NoAction.
                    Provider.Field("1108.Action").ValueString(lngRow) = XpaResource.NoAction
                End If
                ' A stored value other than Latching is shown as Momentary only for function-key
                ' status actions. Elsewhere it is shown empty, which matches what
                ' GetT9000ProgIODigital offers.
                If (Provider.Field("56.DigitalIOOutputSignalType").ValueLong(x) = enmSignalType.Latching) Then
                    Provider.Field("1108.SignalType").ValueString(lngRow) = XpaResource.Latching
                Else
                    strAction = Provider.Field("1108.Action").ValueString(lngRow)

                    If IsFunctionKeyStatusAction(strAction) Then
                        Provider.Field("1108.SignalType").ValueString(lngRow) = XpaResource.Momentary
                    Else
                        Provider.Field("1108.SignalType").ValueString(lngRow) = String.Empty
                    End If
                End If
                'Set CTS i.e CTS_CONTROL in 1109 
                If (Provider.Field("56.DigitalIOOutputAction").ValueLong(x) = progIoOutputActions.Item("CTS_CONTROL").Value.bytActionID) Then
                    ' Creates 1109 if missing.
                    If (Provider.Items("1109").RecordCount = 0) Then Provider.Items("1109").AddRecord()
                    Provider.Field("IOPCTS").ValueLong(1) = Provider.Field("56.DigitalIOOutputPinID").ValueLong(x)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sets the IO pin action settings in records 55 and 56.
    ''' </summary>
    ''' <param name="Provider">the provider object</param>
    Public Sub SetDigitalIO(ByVal Provider As Iprovider)
        Dim lngRecordNr As Integer = 0
        Dim inputRecordNr As Integer = 0
        Dim x As Integer = 0
        ' t numbers the 56 records separately. Only output-capable pins take one, in grid order,
        ' so input-only pins (AUX_GPI1 to AUX_GPI3) never appear in 56.
        Dim t As Integer = 0

        ' 56 and 57 are cleared and filled to MaxRecords before being rewritten. Record 55 is not
        ' cleared here; each pin row rewrites its own 55 record.
        Provider.ClearItemValues(56, True)

        'MAXIMUM records...
        Do While Provider.Items(56).RecordCount < Provider.Items(56).MaxRecords
            Provider.Items(56).AddRecord()
        Loop

        ' Each grid row x describes pin progIoPins(x - 1), since GetDigitalIOPinNames fills 1108
        ' in table order. A row with Input, Output or an empty direction takes the next record 55,
        ' so record 55 n always describes grid row n. SetActionParameters9000 and
        ' SetActionParameters write 55 by grid row number and depend on this.
        For x = 1 To progIoPins.Count

            ' One 55 record per row.
            If (Provider.Field("1108.Direction").ValueString(x) = XpaResource.Input) Or (Provider.Field("1108.Direction").ValueString(x) = XpaResource.Output) Then
                inputRecordNr = inputRecordNr + 1
                lngRecordNr = inputRecordNr
                ' Pin ID per row.
                Provider.Field("55.DigitalIOInputPinID").ValueLong(lngRecordNr) = GetDigitalIOPinID(Provider.Field("1108.Pin").ValueString(x))

                If (Provider.Field("1108.Label").ValueString(x) <> String.Empty) Then
                    Provider.Field("55.DigitalIOInputLabel").ValueString(lngRecordNr) = Provider.Field("1108.Label").ValueString(x)
                Else
                    Provider.Field("55.DigitalIOInputLabel").ValueString(lngRecordNr) = String.Empty
                End If

                If (Provider.Field("1108.Direction").ValueString(x) = XpaResource.Input) Then
                    ' Direction per row.
                    Provider.Field("55.DigitalIOInputDirection").ValueLong(lngRecordNr) = enmDigitalIODirection.Input
                Else
                    Provider.Field("55.DigitalIOInputDirection").ValueLong(lngRecordNr) = enmDigitalIODirection.Output
                End If

                If (Provider.Field("1108.Direction").ValueString(x) = XpaResource.Input) Then
                    ' Input details.
                    Provider.Field("55.DigitalIOInputActiveState").ValueLong(lngRecordNr) = GetDigitalIOActiveStateID(Provider.Field("1108.ActiveState").ValueString(x))
                    Provider.Field("55.DigitalIOInputActivationAction").ValueLong(lngRecordNr) = GetDigitalIOActionID(Provider.Field("1108.Action").ValueString(x))
                    Provider.Field("55.DigitalIOInputDeactivationAction").ValueLong(lngRecordNr) = GetDigitalIODeactivationActionID(Provider.Field("1108.Action").ValueString(x))
                    ' Integer.Parse throws FormatException on an empty or non-numeric debounce.
                    ' Every row whose direction is Input must therefore hold a number. The
                    ' direction, CTS/RTS and booster handlers all write one when they make a row
                    ' an input.
                    Provider.Field("55.DigitalIOInputDebounceTime").ValueLong(lngRecordNr) = Integer.Parse(Provider.Field("1108.DebounceTime").ValueString(x))
                    Provider.Field("55.DigitalIOInputMirroredTo").ValueLong(lngRecordNr) = GetDigitalIOPinID(Provider.Field("1108.MirroredTo").ValueString(x))
                ElseIf (Provider.Field("1108.Direction").ValueString(x) = XpaResource.Output) Then
                    ' Output state only.
                    Provider.Field("55.DigitalIOInputActiveState").ValueLong(lngRecordNr) = GetDigitalIOActiveStateID(Provider.Field("1108.ActiveState").ValueString(x))
                End If

            End If

            If (Provider.Field("1108.Direction").ValueString(x) = XpaResource.Output) Then
                t = t + 1
                lngRecordNr = t
                ' Output action.
                Provider.Field("56.DigitalIOOutputAction").ValueLong(lngRecordNr) = GetDigitalIOActionID(Provider.Field("1108.Action").ValueString(x))

                If (Provider.Field("1108.Label").ValueString(x) <> String.Empty) Then
                    Provider.Field("56.DigitalIOOutputLabel").ValueString(lngRecordNr) = Provider.Field("1108.Label").ValueString(x)
                Else
                    Provider.Field("56.DigitalIOOutputLabel").ValueString(lngRecordNr) = String.Empty
                End If
                ' Output pin ID.
                Provider.Field("56.DigitalIOOutputPinID").ValueLong(lngRecordNr) = GetDigitalIOPinID(Provider.Field("1108.Pin").ValueString(x))

                If (Provider.Field("1108.SignalType").ValueString(x) = XpaResource.Latching) Then
                    ' Latching is kept.
                    Provider.Field("56.DigitalIOOutputSignalType").ValueLong(lngRecordNr) = enmSignalType.Latching
                Else
                    ' Otherwise Momentary.
                    Provider.Field("56.DigitalIOOutputSignalType").ValueLong(lngRecordNr) = enmSignalType.Momentary
                End If

            ElseIf progIoPins(Provider.Field("1108.Pin").ValueString(x)).Value.blnOutputPin Then
                ' A pin that can be an output but is not one now still takes a 56 record, with
                ' action 0. This keeps one 56 record per output-capable pin.
                t = t + 1
                lngRecordNr = t

                Provider.Field("56.DigitalIOOutputAction").ValueLong(lngRecordNr) = 0
            End If

            'Clear records that are not used
            If (Provider.Field("1108.Direction").ValueString(x) = "") Then
                ' A row with no direction keeps its pin ID in 55 but gets no action, an undefined
                ' active state and a debounce of 10.
                inputRecordNr = inputRecordNr + 1
                lngRecordNr = inputRecordNr
                Provider.Field("55.DigitalIOInputPinID").ValueLong(lngRecordNr) = GetDigitalIOPinID(Provider.Field("1108.Pin").ValueString(x))
                Provider.Field("55.DigitalIOInputLabel").ValueString(lngRecordNr) = String.Empty
                Provider.Field("55.DigitalIOInputDirection").ValueLong(lngRecordNr) = 0
                Provider.Field("55.DigitalIOInputActiveState").ValueLong(lngRecordNr) = enmDigitalIOActiveState.Undefined
                Provider.Field("55.DigitalIOInputActivationAction").ValueLong(lngRecordNr) = XpaCore.uiprio_inputTriggeredActions_t.IT_NO_ACTION
                Provider.Field("55.DigitalIOInputDeactivationAction").ValueLong(lngRecordNr) = XpaCore.uiprio_inputTriggeredActions_t.IT_NO_ACTION
                ' Debounce 10.
                Provider.Field("55.DigitalIOInputDebounceTime").ValueLong(lngRecordNr) = 10
                Provider.Field("55.DigitalIOInputMirroredTo").ValueLong(lngRecordNr) = 0
            End If
        Next


        'BCD ACTION
        Provider.ClearItemValues(57, True)

        'MAXIMUM records...
        Do While Provider.Items(57).RecordCount < Provider.Items(57).MaxRecords
            ' Full size.
            Provider.Items(57).AddRecord()
        Loop


        Dim n As Integer = 0

        ' For n = 0 to 4, ReverseBCDLookup(n + 1) receives the ID of the input pin whose action ID
        ' equals BCD_INPUT_0's ID plus n. BCD_INPUT_0 to BCD_INPUT_4 must therefore keep
        ' consecutive IDs. Example: IOP_GPIO2 (ID 30) set to BCD_INPUT_2 gives ReverseBCDLookup(3)
        ' = 30. If two pins share a BCD action, the later row wins. A BCD position with no pin
        ' keeps the value left by ClearItemValues.
        Do Until n > 4
            For x = 0 To progIoPins.Count - 1
                If (Provider.Field("1108.Direction").ValueString(x + 1) = XpaResource.Input) Then
                    If (GetDigitalIOActionID(Provider.Field("1108.Action").ValueString(x + 1))) = progIoInputActions.Item("BCD_INPUT_0").Value.bytActionID + n Then
                        ' Pin ID.
                        Provider.Field("57.ReverseBCDLookup").ValueLong(n + 1) = progIoPins.Item(x).Value.bytPinID
                    End If
                End If
            Next
            ' Next BCD.
            n = n + 1
        Loop
        'BCD ACTION
    End Sub

    ''' <summary>
    ''' Deletes from the front or adds at the end until item 59 holds ProgAudioIONumRecords records,
    ''' and throws after 255 steps.
    ''' </summary>
    Public Sub GetAudioIOMicSources(ByVal Provider As Iprovider)
        Dim x As Integer

        With Provider.Items(59)
            Do Until .RecordCount = Enums.enmProgIoLimit.ProgAudioIONumRecords
                ' Too many.
                If (.RecordCount > Enums.enmProgIoLimit.ProgAudioIONumRecords) Then
                    Provider.Items(59).DeleteRecord(1)
                Else
                    Provider.Items(59).AddRecord()
                End If

                x = x + 1
                If (x > 255) Then
                    Throw New System.IndexOutOfRangeException("Preventing application freeze...")
                End If
            Loop
        End With

    End Sub

    ''' <summary>
    ''' Trims item 59 from the end down to MaxRecords and pads it up to MinRecords before deriving
    ''' the display fields.
    ''' </summary>
    Public Sub GetAudioIO(ByVal Provider As Iprovider)
        Dim x As Integer
        Dim MicSource As Integer
        Dim AudioIOTapInType As IdbField
        Dim AudioIOTapOutType As IdbField
        Dim TapInType As IdbField
        Dim TapOutType As IdbField
        Dim AudioIOTapOut As IdbField
        Dim x9Item As IdbItem = Provider.Items("59")

        Do While x9Item.RecordCount > x9Item.MaxRecords
            ' From the end.
            x9Item.DeleteRecord(x9Item.RecordCount)
        Loop

        Do While x9Item.RecordCount < x9Item.MinRecords
            ' Pad up.
            x9Item.AddRecord()
        Loop


        For x = 1 To x9Item.RecordCount
            TapInType = x9Item.Fields("TapInType")
            TapOutType = x9Item.Fields("TapOutType")

            AudioIOTapInType = x9Item.Fields("AudioIOTapInType")
            AudioIOTapOutType = x9Item.Fields("AudioIOTapOutType")
            AudioIOTapOut = x9Item.Fields("AudioIOTapOut")

            TapInType.ValueString(x) = GetAudioIOTapTypeName(AudioIOTapInType.ValueLong(x))

            ' An open-circuit tap out shows type D on record 1 and C on the others, the same rule
            ' GetProgIOAudioTapOutTypeCombo applies.
            If AudioIOTapOut.ValueLong(x) = enmTapOut.OpenCircuit Then
                If (x = 1) Then
                    MicSource = enmAudioIOTapType.D
                Else
                    MicSource = enmAudioIOTapType.C
                End If
            Else
                ' Stored type.
                MicSource = AudioIOTapOutType.ValueLong(x)
            End If

            TapOutType.ValueString(x) = GetAudioIOTapTypeName(MicSource)

            ' Display text.
            x9Item.Fields("TapInUnmuteCondition").ValueString(x) = GetUnmuteConditionName(x9Item.Fields("AudioIOTapInUnmuteCondition").ValueLong(x))
            x9Item.Fields("TapOutUnmuteCondition").ValueString(x) = GetUnmuteConditionName(x9Item.Fields("AudioIOTapOutUnmuteCondition").ValueLong(x))
        Next

    End Sub

    ''' <summary>
    ''' The label is always stored empty. Record 1 keeps its mic source, while each later record x
    ''' takes 1096.MicSelect(x - 1).
    ''' </summary>
    Public Sub SetAudioIO(ByVal Provider As Iprovider)
        Dim x As Integer
        Dim MicSource As Integer

        With Provider
            For x = 1 To .Items(59).RecordCount
                .Field("59.AudioIOLabel").ValueString(x) = String.Empty
                ' Tap type ID.
                .Field("59.AudioIOTapInType").ValueLong(x) = GetAudioIOTapTypeID(.Field("59.TapInType").ValueString(x))
                .Field("59.AudioIOTapOutType").ValueLong(x) = GetAudioIOTapTypeID(.Field("59.TapOutType").ValueString(x))

                'Mic Source
                If (x > 1) Then
                    ' For example, record 3 reads "1096.MicSelect2" and writes 25.MicSelect(2) =
                    ' 2.
                    MicSource = .Field("1096.MicSelect" & x - 1).ValueLong(1)
                    .Field("59.AudioIOMicSource").ValueLong(x) = MicSource
                    .Field("25.MicSelect").ValueLong(x - 1) = x - 1
                End If

                ' -1 for empty.
                .Field("59.AudioIOTapInUnmuteCondition").ValueLong(x) = GetUnmuteConditionID(.Field("59.TapInUnmuteCondition").ValueString(x))
                .Field("59.AudioIOTapOutUnmuteCondition").ValueLong(x) = GetUnmuteConditionID(.Field("59.TapOutUnmuteCondition").ValueString(x))
            Next
        End With
    End Sub

    ''' <summary>
    ''' Copies the parameter of the first 55 record holding the action into the derived field. If no
    ''' record holds it, the derived field is left unchanged.
    ''' </summary>
    Public Sub GetActionParameters9000(ByVal Provider As Iprovider, ByVal DerivedFieldID As String)
        Dim lngAction As Integer
        Dim lngValue As Integer, lngChannel As Integer, lngCounter As Integer

        Select Case DerivedFieldID
            Case "0.PresetChannel"
                lngAction = XpaCore.uiprio_inputTriggeredActions_t.IT_PRESET_CHANNEL
            Case "0.HomeChannel"
                lngAction = XpaCore.uiprio_inputTriggeredActions_t.IT_GOTO_HOME_CHANNEL
            Case "0.EmergencyMode"
                lngAction = XpaCore.uiprio_inputTriggeredActions_t.IT_SEND_EMERGENCY_CALL
            Case "0.UnMuteAudioOutput"
                lngAction = XpaCore.uiprio_inputTriggeredActions_t.IT_UNMUTE_AUDIO_OUTPUT_PATH
            Case "0.MuteAudioOutput"
                lngAction = XpaCore.uiprio_inputTriggeredActions_t.IT_MUTE_AUDIO_OUTPUT_PATH
            Case "0.ToggleMuteExternalAudio"
                lngAction = XpaCore.uiprio_inputTriggeredActions_t.IT_TOGGLE_MUTE_EXTERNAL_AUDIO_INPUT
            Case Else
                lngAction = -1
        End Select

        ' Known only.
        If lngAction > -1 Then
            With Provider
                For x As Integer = 1 To .Items(55).RecordCount
                    If .Field("55.DigitalIOInputActivationAction").ValueLong(x) = lngAction Then
                        lngValue = .Field("55.GPIOActivation1").ValueLong(x)

                        If lngAction = XpaCore.uiprio_inputTriggeredActions_t.IT_PRESET_CHANNEL Or lngAction = XpaCore.uiprio_inputTriggeredActions_t.IT_GOTO_HOME_CHANNEL Then
                            ' For preset and home channel the stored value is a zero-based index
                            ' into record 7. For example, a stored 4 reads 7.CibChannelID(5).
                            lngCounter = lngValue + 1
                            ' Record 7.
                            lngChannel = .Field("7.CibChannelID").ValueLong(lngCounter)
                            lngValue = lngChannel
                        End If

                        ' First match.
                        .Field(DerivedFieldID).ValueLong(1) = lngValue
                        Exit For
                    End If
                Next
            End With
        End If
    End Sub

    ''' <summary>
    ''' The reverse of GetActionParameters9000. The value is written to the 55 record with the same
    ''' number as the first grid row holding the action, which relies on SetDigitalIO's row order.
    ''' </summary>
    Public Sub SetActionParameters9000(ByVal Provider As Iprovider, ByVal DerivedFieldID As String)
        Dim lngChannel As Integer
        Dim lngCounter As Integer
        Dim lngValue As Integer
        Dim strAction As String = String.Empty
        Dim blnDefaultDeactivationState As Boolean = False

        Select Case DerivedFieldID
            Case "0.PresetChannel"
                strAction = XpaResource.PresetChannel
                ' Channel ID.
                lngValue = Provider.Field(DerivedFieldID).ValueLong(1)
                For lngCounter = 1 To Provider.Items(5).RecordCount
                    lngChannel = Provider.Field("5.ChannelIDTracker").ValueLong(lngCounter)
                    If (lngChannel = lngValue) Then
                        ' The channel ID is stored as a zero-based position in record 5. For
                        ' example, a channel found at 5.ChannelIDTracker(3) is stored as 2.
                        lngValue = lngCounter - 1
                        Exit For
                    End If
                Next
                ' Flag.
                blnDefaultDeactivationState = progIoInputActions.Item("PRESET_CHANNEL").Value.blnDeactivationState
            Case "0.HomeChannel"
                strAction = XpaResource.HomeChannel
                lngValue = Provider.Field(DerivedFieldID).ValueLong(1)
                For lngCounter = 1 To Provider.Items(5).RecordCount
                    lngChannel = Provider.Field("5.ChannelIDTracker").ValueLong(lngCounter)
                    If (lngChannel = lngValue) Then
                        lngValue = lngCounter - 1
                        Exit For
                    End If
                Next
                blnDefaultDeactivationState = progIoInputActions.Item("GOTO_HOME_CHANNEL").Value.blnDeactivationState
            Case "0.EmergencyMode"
                strAction = XpaResource.EnterEmergencyMode
                lngValue = Provider.Field(DerivedFieldID).ValueLong(1)
                ' No deactivation.
                blnDefaultDeactivationState = progIoInputActions.Item("SEND_EMERGENCY_CALL").Value.blnDeactivationState
            Case "0.UnMuteAudioOutput"
                strAction = XpaResource.UnmuteAudioOutputPath
                lngValue = Provider.Field(DerivedFieldID).ValueLong(1)
                blnDefaultDeactivationState = progIoInputActions.Item("UNMUTE_AUDIO_OUTPUT_PATH").Value.blnDeactivationState
            Case "0.MuteAudioOutput"
                strAction = XpaResource.MuteAudioOutputPath
                lngValue = Provider.Field(DerivedFieldID).ValueLong(1)
                blnDefaultDeactivationState = progIoInputActions.Item("MUTE_AUDIO_OUTPUT_PATH").Value.blnDeactivationState
            Case "0.ToggleMuteExternalAudio"
                strAction = XpaResource.MuteExternalAudioInput
                lngValue = Provider.Field(DerivedFieldID).ValueLong(1)
                blnDefaultDeactivationState = progIoInputActions.Item("TOGGLE_MUTE_EXTERNAL_AUDIO_INPUT").Value.blnDeactivationState
            Case Else
                strAction = String.Empty
        End Select

        If strAction <> vbNullString Then
            ' First row.
            For lngCounter = 1 To Provider.Items("1108").RecordCount
                If Provider.Field("1108.Action").ValueString(lngCounter) = strAction Then
                    ' Grid row number.
                    Provider.Field("55.GPIOActivation1").ValueLong(lngCounter) = lngValue
                    ' The deactivation parameter is copied only for actions whose deactivation
                    ' reuses the activation, such as Preset Channel.
                    If (blnDefaultDeactivationState = True) Then Provider.Field("55.GPIODeActivation1").ValueLong(lngCounter) = lngValue
                    Exit For
                End If
            Next
        End If
    End Sub


    ''' <summary>
    ''' Find the input/output which has the input strAction
    ''' </summary>
    ''' <param name="strField">Field on which to conduct search</param>
    ''' <param name="strAction">Input/output to search for</param>
    ''' <param name="objTier">Tier</param>
    ''' <returns>True if action is set; False otherwise</returns>
    ''' <remarks></remarks>
    Public Function IsProgIOActionInList(strField As String, strAction As String, objTier As Itier) As Boolean
        ' Stops at the first match. A field with no records returns False.
        IsProgIOActionInList = False
        Dim provider As Iprovider = objTier.CurrentProvider
        Dim numRecordsInField As Int32 = provider.Field(strField).RecordCount

        For i As Int32 = 1 To numRecordsInField
            ' Per record.
            IsProgIOActionInList = (provider.Field(strField).ValueString(i) = strAction)
            If IsProgIOActionInList Then
                Exit For
            End If
        Next

    End Function

    Public Overridable Function ValidateDigitalIODirection(ByVal objTier As Itier, ByVal strUIID As String, ByVal Value As String, ByVal lngRecordNr As Integer) As Boolean
        Dim x As Integer
        Dim msgResult As MsgBoxResult
        Dim strMsg As String
        Dim blnContinue As Boolean = True
        Dim strAction As String = String.Empty

        With objTier.CurrentProvider

            Dim blnActionCheck As Boolean
            Dim blnActiveStateCheck As Boolean = False
            Dim blnActiveStateAction As Boolean
            Dim blnOutputCheck As Boolean
            Dim blnInputCheck As Boolean
            Dim blnDebounceCheck As Boolean
            Dim blnMirroredToCheck As Boolean
            Dim close As Integer
            Dim strActionValue As String

            ' Old action.
            strActionValue = .Field("DigitalIOAction").ValueString(lngRecordNr)

            blnInputCheck = False
            blnDebounceCheck = False
            blnActionCheck = False
            close = 0
            blnMirroredToCheck = False

            If (.Field("DigitalIODirection").ValueString(lngRecordNr) <> Value) Then
                ' PA speaker.
                If (modTierSupport.gobjLocalTier.PASpeaker.IsPASpeakerEnabled(objTier.CurrentProvider)) Then
                    Dim pinName As String = .Items(1108).Fields("Pin").ValueString(lngRecordNr)
                    ' Pin IDs 29 and 35 are IOP_GPIO1 and IOP_GPIO7 in the table built by
                    ' InitialiseProgIOCollections. While the PA speaker is enabled, their
                    ' direction cannot change here.
                    If (pinName = GetDigitalIOPinName(29) OrElse pinName = GetDigitalIOPinName(35)) Then
                        strMsg = XpaResource.ThisIoPinIsRequiredByThePaSpeakerFeatureDisableThatFeatureFunctionKeyActionAndMenuItemToClearThisIoP
                        objTier.Messenger.MsgBox(strMsg, vbExclamation)
                        Return (False)
                    End If
                End If

                ' Booster.
                If (.Field("DSDBM_ENABLE_110W_BOOSTER").ValueLong(1) = 1) Then
                    ' False stops.
                    blnContinue = Validate110WBoosterSettings(objTier, lngRecordNr)
                    If Not blnContinue Then Return blnContinue
                End If

                ' A pin that another input mirrors cannot leave Output. The message names the
                ' first mirroring pin found.
                If (.Field("DigitalIODirection").ValueString(lngRecordNr) = XpaResource.Output) Then
                    For x = 1 To .Field("DigitalIOPin").RecordCount
                        'Mirrored to property can only be enabled in Input direction
                        If (.Field("DigitalIOPin").ValueString(lngRecordNr) = .Field("DigitalIOMirroredTo").ValueString(x)) Then
                            ' Mirror block.
                            strMsg = XpaResource.AnotherPinIsCurrentlyMirroredToThisOutputPinToChangeThisPinsDirectionSetTheMirroredToPropertyOf_Tk1_
                            objTier.Messenger.MsgBox(strMsg, vbExclamation + vbOKOnly, .Field("DigitalIOPin").ValueString(x))
                            Return (False)
                        End If
                    Next
                End If

                ' close counts the fields that the direction change would reset. Only a pending
                ' action reset triggers the question; other resets are applied silently through
                ' the close >= 1 branch.
                strMsg = XpaResource.ChangingTheDirectionWillCauseOneOrMoreFieldsToBeSetBackToTheirDefaultValuesDoYouWishToContinue
                If (.Field("DigitalIOAction").ValueString(lngRecordNr) <> XpaResource.NoAction) Then
                    ' Counted, so the user is asked first.
                    blnActionCheck = True
                    close = close + 1
                End If

                ' Clearing the direction also clears the active state.
                If (Value = "") And (.Field("DigitalIOActiveState").ValueString(lngRecordNr) <> String.Empty) Then
                    blnActiveStateCheck = True
                    close = close + 1
                End If

                ' Set when gaining a direction.
                If (Value <> String.Empty) And (.Field("DigitalIOActiveState").ValueString(lngRecordNr) = "") Then
                    blnActiveStateAction = True
                End If

                ' Debounce applies to inputs only.
                If (.Field("DigitalIODirection").ValueString(lngRecordNr) = XpaResource.Input) Or (Value = XpaResource.Input) Then
                    If (.Field("DigitalIODebounceTime").ValueString(lngRecordNr) <> String.Empty) Then

                        close = close + 1
                    End If
                    blnInputCheck = True
                End If

                ' Mirroring is dropped on any direction change.
                If .Field("DigitalIOMirroredTo").ValueString(lngRecordNr) <> String.Empty Then
                    blnMirroredToCheck = True
                    close = close + 1
                End If

                ' Signal type applies to outputs only.
                If (.Field("DigitalIODirection").ValueString(lngRecordNr) = XpaResource.Output) Or (Value = XpaResource.Info_Output) Then
                    If .Field("DigitalIOSignalType").ValueString(lngRecordNr) <> String.Empty Then
                        close = close + 1
                    End If
                    blnOutputCheck = True
                End If

                ' An empty direction also resets the label later.
                If String.IsNullOrEmpty(Value) Then
                    close += 1
                    blnDebounceCheck = True
                End If

                ' Since close only ever increases from 0, this condition holds only when close is
                ' 0. In that case no field loses a user value, and defaults are applied without
                ' asking.
                If (close <= 1) AndAlso (close <> 1) Then
                    If (blnInputCheck = True) Then
                        'Even if the direction hasn't changed, if the direction value is changed in the grid, we still need to set the default value for it
                        If Value = XpaResource.Input Then
                            ' Input default.
                            .Field("DigitalIODebounceTime").ValueString(lngRecordNr) = "10"
                            If lngRecordNr = 1 Then
                                ' The direction value itself is written here only for record 1.
                                .Field(strUIID).ValueString(lngRecordNr) = Value
                            End If
                        Else
                            ' No debounce.
                            .Field("DigitalIODebounceTime").ValueString(lngRecordNr) = String.Empty
                            If lngRecordNr = 1 Then
                                .Field(strUIID).ValueString(lngRecordNr) = Value
                            End If
                        End If
                    End If


                    If (blnOutputCheck = True) Then
                        ' Output.
                        If Value = XpaResource.Output Then
                            strAction = .Field("DigitalIOAction").ValueString(lngRecordNr)

                            If (IsFunctionKeyStatusAction(strAction)) Then
                                ' Momentary.
                                .Field("DigitalIOSignalType").ValueString(lngRecordNr) = XpaResource.Momentary
                            Else
                                .Field("DigitalIOSignalType").ValueString(lngRecordNr) = String.Empty
                            End If

                            If lngRecordNr = 1 Then
                                .Field(strUIID).ValueString(lngRecordNr) = Value
                            End If
                        Else
                            ' No type.
                            .Field("DigitalIOSignalType").ValueString(lngRecordNr) = String.Empty
                            If lngRecordNr = 1 Then
                                .Field(strUIID).ValueString(lngRecordNr) = Value
                            End If
                        End If
                    End If

                    If (blnActiveStateAction = True) Then
                        ' A row that gains a direction without an active state defaults to Low.
                        .Field("DigitalIOActiveState").ValueString(lngRecordNr) = XpaResource.Low
                        If lngRecordNr = 1 Then
                            .Field(strUIID).ValueString(lngRecordNr) = Value
                        End If
                    End If
                End If

                If (close >= 1) Then
                    If (blnActionCheck = True) Then
                        ' Asks.
                        msgResult = objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo + vbInformation)
                    Else
                        ' No question.
                        msgResult = MsgBoxResult.Yes
                    End If

                    If (msgResult = MsgBoxResult.Yes) Then
                        ' Each reset runs only for the fields that were counted as changing.
                        If blnActionCheck Then .Field("DigitalIOAction").ValueString(lngRecordNr) = XpaResource.NoAction
                        If blnActiveStateCheck Then .Field("DigitalIOActiveState").ValueString(lngRecordNr) = String.Empty
                        If blnInputCheck Then
                            If Value = XpaResource.Input Then
                                ' Inputs default to 10.
                                .Field("DigitalIODebounceTime").ValueString(lngRecordNr) = "10"
                                If lngRecordNr = 1 Then
                                    .Field(strUIID).ValueString(lngRecordNr) = Value
                                End If
                            Else
                                .Field("DigitalIODebounceTime").ValueString(lngRecordNr) = String.Empty
                                If lngRecordNr = 1 Then
                                    .Field(strUIID).ValueString(lngRecordNr) = Value
                                End If
                            End If
                        End If

                        If blnMirroredToCheck Then
                            .Field("DigitalIOMirroredTo").ValueString(lngRecordNr) = String.Empty
                            If lngRecordNr = 1 Then
                                .Field(strUIID).ValueString(lngRecordNr) = Value
                            End If
                        End If
                        If blnOutputCheck Then
                            If Value = XpaResource.Output Then
                                ' Cleared.
                                .Field("DigitalIOSignalType").ValueString(lngRecordNr) = String.Empty

                                If lngRecordNr = 1 Then
                                    .Field(strUIID).ValueString(lngRecordNr) = Value
                                End If
                            Else
                                ' Cleared.
                                .Field("DigitalIOSignalType").ValueString(lngRecordNr) = String.Empty

                                If lngRecordNr = 1 Then
                                    .Field(strUIID).ValueString(lngRecordNr) = Value
                                End If
                            End If
                        End If
                    Else
                        ' Declining keeps the direction unchanged.
                        blnContinue = False
                    End If
                End If

                ' strActionValue was read before the action was reset. The parameter belonging to
                ' the action being removed goes back to its default, or, for home and preset
                ' channel, to the currently selected zone and channel.
                If blnContinue Then
                    Select Case strActionValue
                        ' Emergency and the mute actions revert to their defaults.
                        Case progIoInputActions.Item("SEND_EMERGENCY_CALL").Value.strName
                            .Field("ActionParamEmergencyMode").ValueLong(1) = .Field("ActionParamEmergencyMode").DefaultValueLong
                        Case progIoInputActions.Item("TOGGLE_MUTE_EXTERNAL_AUDIO_INPUT").Value.strName
                            .Field("ActionParamToggleMuteExternalAudio").ValueLong(1) = .Field("ActionParamToggleMuteExternalAudio").DefaultValueLong
                        Case progIoInputActions.Item("MUTE_AUDIO_OUTPUT_PATH").Value.strName
                            .Field("ActionParamMuteAudioOutput").ValueLong(1) = .Field("ActionParamMuteAudioOutput").DefaultValueLong
                        Case progIoInputActions.Item("UNMUTE_AUDIO_OUTPUT_PATH").Value.strName
                            .Field("ActionParamUnMuteAudioOutput").ValueLong(1) = .Field("ActionParamUnMuteAudioOutput").DefaultValueLong
                        ' Home and preset channel copy the current selection.
                        Case progIoInputActions.Item("GOTO_HOME_CHANNEL").Value.strName
                            .Field("DSDBM_HOME_ZONE_ID").ValueLong(1) = .Field("ZoneID").ValueLong(1)
                            .Field("DSDBM_HOME_CHANNEL_NR").ValueLong(1) = .Field("ChannelID_t9k").ValueLong(1)
                        Case progIoInputActions.Item("PRESET_CHANNEL").Value.strName
                            .Field("DSDBM_PRESET_ZONE_ID").ValueLong(1) = .Field("ZoneID").ValueLong(1)
                            .Field("DSDBM_PRESET_CHANNEL_NR").ValueLong(1) = .Field("ChannelID_t9k").ValueLong(1)
                    End Select

                End If
            End If

            ' An empty new direction also restores the row's default label.
            If (blnDebounceCheck = True) Then .Field("DigitalIOLabel").ValueString(lngRecordNr) = .Field("DigitalIOLabel").DefaultRecordValue(lngRecordNr)
        End With

        ' False means the edit is refused.
        Return blnContinue
    End Function

    ''' <summary>
    ''' The booster check runs before the delegate tier's own validation. A refusal there stops the
    ''' delegate from running.
    ''' </summary>
    Public Function ValidateDigitalIOActiveState(tier As Itier, delegateTier As Itier, uiid As String, value As Object, recordNumber As Int32) As Boolean
        With tier.CurrentProvider
            If (.Field("DSDBM_ENABLE_110W_BOOSTER").ValueLong(1) = 1) Then
                If Not Validate110WBoosterSettings(tier, recordNumber) Then Return (False)
            End If
            ' Runs the delegate tier's own validation after the booster check.
            Return delegateTier.Validator.ValidatingByUIID(uiid, value, recordNumber)
        End With
    End Function


    ''' <summary>
    ''' Passes when the booster is off. Otherwise the result comes from the booster check.
    ''' </summary>
    Public Function ValidateDigitalIODebounceTime(objTier As Itier, lngRecordNr As Int32) As Boolean
        With objTier.CurrentProvider
            Return (.Field("DSDBM_ENABLE_110W_BOOSTER").ValueLong(1) <> 1) OrElse Validate110WBoosterSettings(objTier, lngRecordNr)
        End With
    End Function

    Public Function ValidateDigitalIOSignalType(objTier As Itier, lngRecordNr As Int32) As Boolean
        ' Passes when the booster is off or its check allows the change.
        With objTier.CurrentProvider
            If (.Field("DSDBM_ENABLE_110W_BOOSTER").ValueLong(1) = 1) Then
                If Not Validate110WBoosterSettings(objTier, lngRecordNr) Then Return (False)
            End If
            Return True
        End With
    End Function


    ''' <summary>
    ''' Checks a new action for one grid row and writes it. lngRecordNr - 1 indexes progIoPins, so
    ''' grid rows and the pin table must stay in the same order.
    ''' </summary>
    Public Function ValidateDigitalIOAction(ByVal objTier As Itier, ByVal strUIID As String, ByVal Value As String, ByVal lngRecordNr As Integer) As Boolean
        Dim strActionValue As String = String.Empty
        Dim strMsg As String = String.Empty
        Dim bcdAction As Boolean = False

        Dim array_t As List(Of String) = Nothing
        array_t = New List(Of String)()

        Dim iopAction As IdbField

        Dim lngCounter As Integer
        Dim blnBCDCheck As Boolean
        Dim blnBCDActiveStateCheck As Boolean
        Dim countBCDInput As Integer
        Dim blnContinue As Boolean = True

        With objTier.CurrentProvider
            'Reading the Action field
            iopAction = .Field("1108.Action")

            ' Activate Repeater requires the permit-repeater option in item 34. It is refused
            ' while the same function is on a function key, a conventional LSK or the repeater
            ' menu item.
            If Value = XpaResource.ActivateRepeater Then
                If objTier.CurrentProvider.Items(34).Fields("DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS").ValueLong(1) = 1 Then
                    If (CType(modTierSupport.gobjLocalTier.KeySettings, XpaCore.CommonTier.FunctionKeys).IsFunctionAssignedToKey(objTier.CurrentProvider, XpaCore.pcapps_functionKey_t.PCAPPS_FK_ACTIVATE_REPEATER_TOGGLE)) Then
                        strMsg = XpaResource.ActivateRepeaterCannotBeSetBothAsDigitalIoActionAndFunctionKeyAction
                        objTier.Messenger.MsgBox(strMsg, vbOKOnly + vbExclamation)
                        Return (False)
                    End If

                    If (CType(modTierSupport.gobjLocalTier.KeySettings, XpaCore.CommonTier.FunctionKeys).IsFunctionAssignedToConventionalLSK(objTier, uichwm_convLskAccessMenu_t.UICHWM_APCO_LSK_TERMINAL_REPEATER)) Then
                        strMsg = XpaResource.TerminalRepeaterCannotBeSetBothAsDigitalIoActionAndLSKAction
                        objTier.Messenger.MsgBox(strMsg, vbOKOnly + vbExclamation)
                        Return (False)
                    End If

                    If (modTierSupport.gobjLocalTier.MenuEdit.IsTerminalRepeaterItemEnabled(objTier.CurrentProvider)) Then
                        strMsg = XpaResource.RepeaterCannotBeSetBothAsDigitalIoActionAndMenuItem
                        objTier.Messenger.MsgBox(strMsg, vbOKOnly + vbExclamation)
                        Return (False)
                    End If
                Else
                    strMsg = XpaResource.ActivateRepeaterCannotBeSetAsDigitalIoActionUnlessPermitRepeaterOperationsIsChecked
                    objTier.Messenger.MsgBox(strMsg, vbOKOnly + vbExclamation)
                    Return (False)
                End If
            End If


            strActionValue = .Field("DigitalIOAction").ValueString(lngRecordNr)
            blnBCDCheck = False
            blnBCDActiveStateCheck = False
            bcdAction = False

            countBCDInput = 0
            blnBCDActiveStateCheck = False

            iopAction = .Field("DigitalIOAction")

            If (Value <> XpaResource.NoAction) Then
                ' countBCDInput counts the other rows on the same interface as this row that
                ' already use TOGGLE_TX_INHIBIT. The check below then allows that action once on
                ' an AUX pin and once on an IOP pin.
                For lngCounter = 1 To .Field("DigitalIOPin").RecordCount
                    If (iopAction.ValueString(lngCounter) = Value) And lngRecordNr <> lngCounter Then
                        ' TX inhibit.
                        If (iopAction.ValueString(lngCounter) = progIoInputActions.Item("TOGGLE_TX_INHIBIT").Value.strName) Then
                            If (progIoPins.Item(lngRecordNr - 1).Value.strInterface = progIoPins.Item(lngCounter - 1).Value.strInterface) Then
                                countBCDInput += 1
                            End If
                        End If
                    End If
                Next
            End If

            If (Value <> XpaResource.NoAction) Then
                ' Any other action already used by another row is rejected, and the message names
                ' that row's pin and direction. TOGGLE_TX_INHIBIT is rejected only when this row's
                ' interface is AUX or IOP and already holds it.
                For lngCounter = 1 To .Field("DigitalIOPin").RecordCount
                    If (iopAction.ValueString(lngCounter) = Value) And lngRecordNr <> lngCounter Then
                        blnBCDCheck = True
                        If (iopAction.ValueString(lngCounter) = progIoInputActions.Item("TOGGLE_TX_INHIBIT").Value.strName) Then
                            If (progIoPins.Item(lngRecordNr - 1).Value.strInterface = "AUX") And (countBCDInput > 0) Then
                                strMsg = XpaResource.Tk0_IsAlreadySetTo_Tk1_OnlyOne_Tk2_PinCanBeSetToThisActionForAux
                            ElseIf (progIoPins.Item(lngRecordNr - 1).Value.strInterface = "IOP") And (countBCDInput > 0) Then
                                strMsg = XpaResource.Tk0_IsAlreadySetTo_Tk1_OnlyOne_Tk2_PinCanBeSetToThisActionForIop
                            Else
                                ' Allowed.
                                blnBCDCheck = False
                            End If
                        Else
                            ' Duplicate.
                            strMsg = XpaResource.Tk0_IsAlreadySetTo_Tk1_OnlyOne_Tk2_PinCanBeSetToThisAction
                        End If

                        If blnBCDCheck = True Then
                            ' Names the other pin, the action and its direction.
                            objTier.Messenger.MsgBox(strMsg, vbOKOnly + vbExclamation, .Field("DigitalIOPin").ValueString(lngCounter), Value, .Field("DigitalIODirection").ValueString(lngCounter))
                            Return (False)
                        End If
                    End If

                    ' When BCD inputs are spread over different interfaces, the user is only
                    ' warned, not stopped. bcdAction latches at the first related BCD row, so at
                    ' most one row is compared and warned about.
                    If (bcdAction = False) Then
                        ' BCD.
                        If (Value = progIoInputActions.Item("BCD_INPUT_0").Value.strName) Or (Value = progIoInputActions.Item("BCD_INPUT_1").Value.strName) Or (Value = progIoInputActions.Item("BCD_INPUT_2").Value.strName) Or (Value = progIoInputActions.Item("BCD_INPUT_3").Value.strName) Or (Value = progIoInputActions.Item("BCD_INPUT_4").Value.strName) Then
                            If (Value = progIoInputActions.Item("BCD_INPUT_0").Value.strName) Then
                                ' Related.
                                If (iopAction.ValueString(lngCounter) = progIoInputActions.Item("BCD_INPUT_1").Value.strName) Or (iopAction.ValueString(lngCounter) = progIoInputActions.Item("BCD_INPUT_2").Value.strName) Or (iopAction.ValueString(lngCounter) = progIoInputActions.Item("BCD_INPUT_3").Value.strName) Or (iopAction.ValueString(lngCounter) = progIoInputActions.Item("BCD_INPUT_4").Value.strName) Then
                                    bcdAction = True
                                End If
                            Else
                                ' BCD_INPUT_0.
                                If (iopAction.ValueString(lngCounter) = progIoInputActions.Item("BCD_INPUT_0").Value.strName) Then
                                    bcdAction = True
                                End If
                            End If

                            ' This is a warning only.
                            If (bcdAction = True) And (progIoPins.Item(lngRecordNr - 1).Value.strInterface <> progIoPins.Item(lngCounter - 1).Value.strInterface) Then
                                strMsg = XpaResource.Tk0_IsOnThe_Tk1_Interface_Tk2_WillBeOnThe_Tk3_Interface
                                objTier.Messenger.MsgBox(strMsg, vbOKOnly + vbExclamation, (iopAction.ValueString(lngCounter)), progIoPins.Item(lngCounter - 1).Value.strInterface.ToString, Value.ToString, progIoPins.Item(lngRecordNr - 1).Value.strInterface.ToString)
                            End If
                        End If
                    End If
                Next
            End If


            ' These hint messages appear for any action chosen on these pins, not only for the
            ' action they name.
            If (progIoPins.Item(lngRecordNr - 1).Value.strName = "AUX_GPI3") Then
                If (Value = progIoInputActions.Item("IGNITION_STATE").Value.strName) Then
                    ' The message depends on the chosen action.
                    strMsg = XpaResource.ToSelectPowerSenseIgnitionForAux_Gpi3TheHardwareLinkLk2MustBeFittedDefaultFactoryConfiguration
                Else
                    strMsg = XpaResource.ToSelectAnActionOtherThanPowerSenseIgnitionForAux_Gpi3TheHardwareLinkLk2MustBeRemoved
                End If
                objTier.Messenger.MsgBox(strMsg, vbInformation + vbOKOnly)
            End If

            ' IOP_GPIO7.
            If (progIoPins.Item(lngRecordNr - 1).Value.strName = "IOP_GPIO7") Then
                If (Value = progIoInputActions.Item("IGNITION_STATE").Value.strName) Then
                    ' Same hint for IOP_GPIO7.
                    strMsg = XpaResource.ToSelectPowerSenseIgnitionForIop_Gpi07TheHardwareLinkLk4MustBeFitted
                Else
                    strMsg = XpaResource.ToSelectAnActionOtherThanPowerSenseIgnitionForIop_Gpi07TheHardwareLinkLk4MustBeRemovedDefaultFactory
                End If
                objTier.Messenger.MsgBox(strMsg, vbInformation + vbOKOnly)
            End If

            If (progIoPins.Item(lngRecordNr - 1).Value.strName = "AUX_GPI2") Then
                ' Same hint for AUX_GPI2.
                If (Value = progIoInputActions.Item("SEND_EMERGENCY_CALL").Value.strName) Then
                    strMsg = XpaResource.ToSetTheRadioToEnterEmergencyModeFromAPoweredOffStateTheHardwareLinkLk3MustBeFittedDefaultFactoryCon
                Else
                    strMsg = XpaResource.ToSelectAnActionOtherThanEmergencyModeForAux_Gpi2TheHardwareLinkLk3MustBeRemoved
                End If
                objTier.Messenger.MsgBox(strMsg, vbInformation + vbOKOnly)
            End If

            'If selected sleep mode action and the sensor is CH_GPIO1 -to select active low
            If (progIoPins.Item(lngRecordNr - 1).Value.strName = "CH_GPIO1") Then
                If (Value = progIoInputActions.Item("TOGGLE_SLEEP_MODE").Value.strName) Then
                    ' Sleep mode on CH_GPIO1 is fixed to Low, matching the combo, which removes
                    ' High.
                    objTier.CurrentProvider.Field("DigitalIOActiveState").ValueString(lngRecordNr) = XpaResource.Low
                End If
            End If

            ' Marks the old action as BCD.
            If (strActionValue = progIoInputActions.Item("BCD_INPUT_0").Value.strName) Or
                    (strActionValue = progIoInputActions.Item("BCD_INPUT_1").Value.strName) Or
                    (strActionValue = progIoInputActions.Item("BCD_INPUT_2").Value.strName) Or
                     (strActionValue = progIoInputActions.Item("BCD_INPUT_3").Value.strName) Or
                      (strActionValue = progIoInputActions.Item("BCD_INPUT_4").Value.strName) Then
                blnBCDActiveStateCheck = True
            End If

            ' Marks the new action as BCD.
            If (Value = progIoInputActions.Item("BCD_INPUT_0").Value.strName) Or
               (Value = progIoInputActions.Item("BCD_INPUT_1").Value.strName) Or
               (Value = progIoInputActions.Item("BCD_INPUT_2").Value.strName) Or
               (Value = progIoInputActions.Item("BCD_INPUT_3").Value.strName) Or
               (Value = progIoInputActions.Item("BCD_INPUT_4").Value.strName) Then
                blnBCDCheck = True
            End If

            ' The debounce is reset to 10 when the row moves into or out of the BCD_INPUT group.
            ' Moving between two BCD actions keeps the current debounce.
            If (blnBCDActiveStateCheck = False And blnBCDCheck = True) Then
                .Field("DigitalIODebounceTime").ValueString(lngRecordNr) = "10"
                If lngRecordNr = 1 Then
                    .Field(strUIID).ValueString(lngRecordNr) = Value
                End If
            ElseIf (blnBCDActiveStateCheck = True And blnBCDCheck = False) Then
                ' Leaving BCD.
                .Field("DigitalIODebounceTime").ValueString(lngRecordNr) = "10"
                If lngRecordNr = 1 Then
                    .Field(strUIID).ValueString(lngRecordNr) = Value
                End If
            End If

            'Set the field value to the action value that has been passed
            iopAction.ValueString(lngRecordNr) = Value

            ' The signal type is reset to the first entry the combo filler offers for the new
            ' action. The list is seeded with one item because the filler assigns Item(0), and
            ' that assignment throws on an empty List.
            array_t.Clear()
            array_t.Add("Undefined")
            objTier.ProviderOwner.GetComboItemsByUIID(objTier.CurrentProvider, "DigitalIOSignalType", lngRecordNr, array_t)
            .Field("DigitalIOSignalType").ValueString(lngRecordNr) = array_t(0)

            Return blnContinue
        End With
    End Function

    ''' <summary>
    ''' One input may mirror a given output. The check applies only when this row is an input and a
    ''' target is chosen.
    ''' </summary>
    Public Function ValidateDigitalIOMirroredTo(ByVal objTier As Itier, ByVal Value As String, ByVal lngRecordNr As Integer) As Boolean
        Dim x As Integer
        Dim strMsg As String = String.Empty

        With objTier.CurrentProvider
            ' The booster check runs before the mirror check.
            If (.Field("DSDBM_ENABLE_110W_BOOSTER").ValueLong(1) = 1) Then
                If Not Validate110WBoosterSettings(objTier, lngRecordNr) Then Return (False)
            End If
            If (.Field("DigitalIODirection").ValueString(lngRecordNr) = XpaResource.Input) And (Value <> String.Empty) Then
                For x = 1 To .Field("DigitalIOPin").RecordCount
                    If (.Field("DigitalIOMirroredTo").ValueString(x) = Value) And lngRecordNr <> x Then
                        strMsg = XpaResource.ThePin_Tk0_IsAlreadySetToMirrorThePin_Tk1_OnlyOneInputPinCanMirrorToAnOutputPin
                        objTier.Messenger.MsgBox(strMsg, vbOKOnly + vbExclamation, .Field("DigitalIOPin").ValueString(x), Value.ToString)
                        Return (False)
                    End If
                Next

            End If
        End With

        Return True
    End Function


    ''' <summary>
    ''' Reassigns the RTS input or CTS output pin in the grid. The method never writes value into
    ''' IOPRTS or IOPCTS itself, and every path that gets past the checks returns True.
    ''' </summary>
    Public Function ValidateCTSRTS(ByVal objTier As Itier, ByVal strUIID As String, ByVal value As Integer, ByVal lngRecordNr As Integer) As Boolean
        Dim bytPinID As Byte
        Dim strMsg As String = String.Empty
        Dim strAction As String = String.Empty
        Dim localTier As Iprovider
        Dim validationResult As Boolean = True
        Dim pinName As String
        Dim rowIndex As Integer
        Dim item As IdbItem

        localTier = objTier.CurrentProvider

        ' GetDigitalIOPinName(Integer) throws OverflowException when value is outside 0 to 255.
        pinName = GetDigitalIOPinName(value)

        ' Nonzero.
        If value <> 0 Then
            If modTierSupport.gobjLocalTier.PASpeaker.IsPASpeakerEnabled(objTier.CurrentProvider) Then
                ' PA pins.
                If (value = 29 Or value = 35) Then
                    strMsg = XpaResource.ThisPinIsInUseByThePaSpeakerFeaturePleaseSelectAnotherPinOrDisableThatFeatureAndRetry
                    objTier.Messenger.MsgBox(strMsg, vbExclamation + vbOKOnly, (pinName))
                    Return (False)
                End If
            End If

            'Get the input sensor name based on the pin number that's available in the provider
            If strUIID = "IOPRTS" Then
                ' Choosing the pin that is already stored for this line is rejected. This keeps
                ' the clear-then-assign steps below from wiping the row they would then rewrite.
                If value = localTier.Field("IOPRTS").ValueLong(lngRecordNr) Then
                    strMsg = XpaResource.RtsFlowControlIsAlreadySetTo_Tk0_PleaseSelectAnotherPin
                    objTier.Messenger.MsgBox(strMsg, vbExclamation + vbOKOnly, (pinName))
                    Return (False)
                End If
            ElseIf strUIID = "IOPCTS" Then
                ' Same CTS.
                If (value = localTier.Field("IOPCTS").ValueLong(lngRecordNr)) Then
                    strMsg = XpaResource.CtsFlowControlIsAlreadySetTo_Tk0_PleaseSelectAnotherPin
                    objTier.Messenger.MsgBox(strMsg, vbExclamation + vbOKOnly, (pinName))
                    Return (False)
                End If
            End If
        End If

        rowIndex = GetDigitalIOGridRow(pinName)
        ' When value is 0 or not a known pin ID, pinName is Nothing and the row is 0. The row of
        ' the pin currently stored in the field is used instead. Selecting 0 therefore only clears
        ' the old pin: the action check below is skipped for 0, and no row is found to assign.
        If rowIndex = 0 Then
            pinName = GetDigitalIOPinName(localTier.Field(strUIID).ValueLong(1))
            rowIndex = GetDigitalIOGridRow(pinName)
        End If
        ' Row action.
        strAction = localTier.Field("DigitalIOAction").ValueString(rowIndex)

        'If the new pin selected already has a mapped action then don't allow CTS/RTS set to it
        If (strAction <> XpaResource.NoAction) And (value <> 0) Then
            ' A pin that already has an action cannot take CTS/RTS.
            strMsg = XpaResource.ThePin_Tk0_IsAlreadyAssignedToTheAction_Tk1_
            objTier.Messenger.MsgBox(strMsg, vbExclamation + vbOKOnly, pinName, strAction)
            Return (False)
        End If

        'Get the previous assigned pin number for CTS & RTS
        bytPinID = CType(localTier.Field(strUIID).ValueLong(1), Byte)
        ' The old pin is cleared before the new row is written. Because ClearPin leaves MirroredTo
        ' alone, the new row's mirror is cleared separately below.
        If bytPinID <> 0 Then
            'Clear the previous pin set for RTS/CTS
            ClearPin(objTier.CurrentProvider, GetDigitalIOPinName(bytPinID))
        End If

        'Now assign the CTS & RTS to the selected pin
        rowIndex = GetDigitalIOGridRow(GetDigitalIOPinName(value))

        ' A value of 0 has no row, so nothing is assigned.
        If rowIndex <> 0 Then
            'Get the row which has the input and assign its values to 1109
            If strUIID = "IOPRTS" Then
                ' RTS is an input with debounce 0.
                item = localTier.Items(1108)
                item.Fields("Direction").ValueString(rowIndex) = XpaResource.Input
                item.Fields("Label").ValueString(rowIndex) = "RTS"
                ' RTS action.
                item.Fields("Action").ValueString(rowIndex) = progIoInputActions.Item("RTS_CONTROL").Value.strName
                item.Fields("DebounceTime").ValueString(rowIndex) = "0"
                item.Fields("SignalType").ValueString(rowIndex) = String.Empty
            ElseIf strUIID = "IOPCTS" Then
                item = localTier.Items(1108)
                item.Fields("Direction").ValueString(rowIndex) = XpaResource.Output
                item.Fields("Label").ValueString(rowIndex) = "CTS"
                ' CTS action.
                item.Fields("Action").ValueString(rowIndex) = progIoOutputActions.Item("CTS_CONTROL").Value.strName
                item.Fields("DebounceTime").ValueString(rowIndex) = String.Empty
                item.Fields("SignalType").ValueString(rowIndex) = XpaResource.Momentary
            End If
            ' Both directions clear active state.
            localTier.Field("DigitalIOActiveState").ValueString(rowIndex) = String.Empty
            localTier.Field("DigitalIOMirroredTo").ValueString(rowIndex) = String.Empty
        End If
        Return validationResult
    End Function

    ''' <summary>
    ''' Resets a row to no direction, default label and no action. MirroredTo is left as it is. An
    ''' unknown pin name gives row 0.
    ''' </summary>
    Protected Sub ClearPin(ByVal provider As Iprovider, ByVal pinName As String)
        Dim DigitalIOItem As IdbItem
        Dim rowIndex As Integer = GetDigitalIOGridRow(pinName)

        DigitalIOItem = provider.Items(1108)
        DigitalIOItem.Fields("Direction").ValueString(rowIndex) = String.Empty
        DigitalIOItem.Fields("Label").ValueString(rowIndex) = DigitalIOItem.Fields("Label").DefaultRecordValue(rowIndex)
        DigitalIOItem.Fields("Action").ValueString(rowIndex) = XpaResource.NoAction
        DigitalIOItem.Fields("ActiveState").ValueString(rowIndex) = String.Empty
        DigitalIOItem.Fields("DebounceTime").ValueString(rowIndex) = String.Empty
        DigitalIOItem.Fields("SignalType").ValueString(rowIndex) = String.Empty
    End Sub

    ''' <summary>
    ''' The list is reused between filler calls without being cleared. Each filler overwrites item
    ''' 0, and only item 0, or item 1 for tap out, is read afterwards.
    ''' </summary>
    Public Function ValidateAudioTap(ByVal objTier As Itier, ByVal strUIID As String, ByVal Value As Integer, ByVal lngRecordNr As Integer) As Boolean
        Dim strMsg As String
        Dim blnContinue As Boolean

        Dim array_t As List(Of String) = Nothing
        array_t = New List(Of String)()

        strMsg = String.Empty

        With objTier.CurrentProvider

            ' Seeds item 0 for the fillers.
            array_t.Add(String.Empty)
            blnContinue = True

            Select Case strUIID

                Case "AudioIOTapIn" 'Tap In
                    Select Case lngRecordNr
                        ' Record 1 accepts TP00 or a receive-path point. Records 2 to 4 refuse the
                        ' receive-path points except TP10.
                        Case 1
                            Select Case Value
                                Case enmTapPoints.TP00
                                'Do Nothing
                                Case enmTapPoints.TP01, enmTapPoints.TP02, enmTapPoints.TP04, enmTapPoints.TP05, enmTapPoints.TP07, enmTapPoints.TP10
                                'Do Nothing
                                Case Else
                                    strMsg = XpaResource.YouMayOnlyChooseTapInPointsR7AndR10Here
                                    objTier.Messenger.MsgBox(strMsg, vbExclamation)
                                    Return (False)
                            End Select
                        ' Receive points other than TP10 are refused.
                        Case 2, 3, 4
                            Select Case Value
                                Case enmTapPoints.TP01, enmTapPoints.TP02, enmTapPoints.TP04, enmTapPoints.TP05, enmTapPoints.TP07
                                    strMsg = XpaResource.YouMayNotChooseTapInPointR7Here
                                    objTier.Messenger.MsgBox(strMsg, vbExclamation)
                                    Return (False)
                            End Select
                    End Select

                    ' Later records.
                    If (lngRecordNr > 1 And Value <> 0) Then
                        .Field("AudioIOTapIn").ValueLong(lngRecordNr) = Value
                    End If

                    ' Stored.
                    .Field("AudioIOTapIn").ValueLong(lngRecordNr) = Value
                    ' The tap in type resets.
                    objTier.ProviderOwner.GetComboItemsByUIID(objTier.CurrentProvider, "TapInType", lngRecordNr, array_t)
                    .Field("TapInType").ValueString(lngRecordNr) = array_t.Item(0)
                    ' Unmute reset.
                    objTier.ProviderOwner.GetComboItemsByUIID(objTier.CurrentProvider, "TapInUnmuteCondition", lngRecordNr, array_t)
                    .Field("TapInUnmuteCondition").ValueString(lngRecordNr) = array_t.Item(0)

                Case "AudioIOTapOut" 'Tap Out
                    Select Case lngRecordNr
                        Case 1

                            ' Record 1.
                            Select Case Value
                                Case enmTapPoints.TP00
                                'Do Nothing
                                Case enmTapPoints.TP01, enmTapPoints.TP02, enmTapPoints.TP04, enmTapPoints.TP05, enmTapPoints.TP07, enmTapPoints.TP10
                                'Do Nothing
                                Case Else
                                    strMsg = XpaResource.YouMayNotChooseTapInPointsT3AndT4Here
                                    objTier.Messenger.MsgBox(strMsg, vbExclamation)
                                    Return (False)
                            End Select
                        Case 2, 3, 4
                            Select Case Value
                                Case enmTapPoints.TP01, enmTapPoints.TP02, enmTapPoints.TP04, enmTapPoints.TP05, enmTapPoints.TP07
                                    strMsg = XpaResource.YouMayOnlyChooseTapInPointsT3T4AndR10Here
                                    objTier.Messenger.MsgBox(strMsg, vbExclamation)
                                    Return (False)
                            End Select
                    End Select

                    ' Stores the point, then resets the type.
                    .Field("AudioIOTapOut").ValueLong(lngRecordNr) = Value
                    objTier.ProviderOwner.GetComboItemsByUIID(objTier.CurrentProvider, "TapOutType", lngRecordNr, array_t)
                    ' By point.
                    Select Case Value
                        Case enmTapPoints.TP00
                            .Field("TapOutType").ValueString(lngRecordNr) = array_t.Item(0)
                        ' For these points the second combo entry is taken, which is D in
                        ' GetProgIOAudioTapOutTypeCombo.
                        Case enmTapPoints.TP01, enmTapPoints.TP02, enmTapPoints.TP04, enmTapPoints.TP05, enmTapPoints.TP07, enmTapPoints.TP10
                            .Field("TapOutType").ValueString(lngRecordNr) = array_t.Item(1)
                        Case Else
                            .Field("TapOutType").ValueString(lngRecordNr) = array_t.Item(0)
                    End Select

                    objTier.ProviderOwner.GetComboItemsByUIID(objTier.CurrentProvider, "TapOutUnmuteCondition", lngRecordNr, array_t)
                    .Field("TapOutUnmuteCondition").ValueString(lngRecordNr) = array_t.Item(0)
                ' Changing the type resets the unmute condition.
                Case "TapInType" 'Tap In TYPE
                    ' Reset.
                    objTier.ProviderOwner.GetComboItemsByUIID(objTier.CurrentProvider, "TapInUnmuteCondition", lngRecordNr, array_t)
                    .Field("TapInUnmuteCondition").ValueString(lngRecordNr) = array_t.Item(0)
                Case "TapOutType" 'Tap Out Type
                    ' Reset.
                    objTier.ProviderOwner.GetComboItemsByUIID(objTier.CurrentProvider, "TapOutUnmuteCondition", lngRecordNr, array_t)
                    .Field("TapOutUnmuteCondition").ValueString(lngRecordNr) = array_t.Item(0)
            End Select

        End With

        Return blnContinue

    End Function

    ''' <summary>
    ''' Checks records 1 to 4, so item 59 must hold at least four. If either side is Splice, both
    ''' sides must be Splice, use the same tap point and, for the tap in, share the same unmute
    ''' condition.
    ''' </summary>
    Public Function ValidateProgIOForm(objTier As Itier) As Boolean
        Dim str As String = String.Empty
        Dim i As Integer
        Dim IsValid As Boolean = True

        With objTier.CurrentProvider.Items(59)
            For i = 1 To 4
                ' Once invalid.
                If IsValid Then
                    If .Fields("TapInType").ValueString(i) = GetAudioIOTapTypeName(enmAudioIOTapType.E) Then
                        ' Both sides must be Splice with identical tap points.
                        If .Fields("TapOutType").ValueString(i) <> GetAudioIOTapTypeName(enmAudioIOTapType.E) Or .Fields("AudioIOTapIn").ValueLong(i) <> .Fields("AudioIOTapOut").ValueLong(i) Then
                            IsValid = False
                        End If
                    Else
                        If .Fields("TapOutType").ValueString(i) = GetAudioIOTapTypeName(enmAudioIOTapType.E) Then
                            If .Fields("TapInType").ValueString(i) <> GetAudioIOTapTypeName(enmAudioIOTapType.E) Or .Fields("AudioIOTapIn").ValueLong(i) <> .Fields("AudioIOTapOut").ValueLong(i) Then
                                IsValid = False
                            End If
                        End If
                    End If
                End If

                ' Splice in.
                If .Fields("TapInType").ValueString(i) = GetAudioIOTapTypeName(enmAudioIOTapType.E) Then
                    ' A splice needs equal in and out unmute conditions.
                    If .Fields("TapInUnmuteCondition").ValueString(i) <> .Fields("TapOutUnmuteCondition").ValueString(i) Then
                        IsValid = False
                    End If
                End If
            Next
        End With

        ' One message.
        If Not IsValid Then
            str = XpaResource.IfATapTypeIsSetToSpliceThenTheCorrespondingInOrOutTapTypeMustBeSpliceBothTapPointsMustAlsoBeIdentica
            objTier.Messenger.MsgBox(str, vbExclamation + vbOKOnly)
        End If

        Return IsValid
    End Function


    ''' <summary>
    ''' Converts the chosen zone and channel into a zero-based CIB record and writes it to the 55
    ''' record matching the first grid row with that action.
    ''' </summary>
    Public Sub SetActionParameters(ByVal objTier As Itier, ByVal Provider As Iprovider, ByVal DerivedFieldID As String)
        Dim lngCounter As Integer
        Dim lngZone As Integer
        Dim lngValue As Integer
        Dim strAction As String = String.Empty

        Select Case DerivedFieldID
            Case "0.DSDBM_PRESET_CHANNEL_NR"
                strAction = XpaResource.PresetChannel
                lngZone = Provider.Field("DSDBM_PRESET_ZONE_ID").ValueLong(1)
                lngValue = Provider.Field(DerivedFieldID).ValueLong(1)
                ' Base 0.
                lngValue = modTierSupport.gobjLocalTier.CibTable.FindCibRec(objTier, lngZone, lngValue, ComVectorLib1.CVOptBase.optBaseZero)
            Case "0.DSDBM_HOME_CHANNEL_NR"
                strAction = XpaResource.HomeChannel
                lngZone = Provider.Field("DSDBM_HOME_ZONE_ID").ValueLong(1)
                lngValue = Provider.Field(DerivedFieldID).ValueLong(1)
                ' Base 0.
                lngValue = modTierSupport.gobjLocalTier.CibTable.FindCibRec(objTier, lngZone, lngValue, ComVectorLib1.CVOptBase.optBaseZero)
            Case Else
                strAction = String.Empty
        End Select

        If (strAction <> vbNullString) Then
            For lngCounter = 1 To Provider.Items("1108").RecordCount
                If (Provider.Field("1108.Action").ValueString(lngCounter) = strAction) Then
                    ' Grid row.
                    Provider.Field("55.GPIOActivation1").ValueLong(lngCounter) = lngValue
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' For a channel-type BCD record the status list gets an empty entry followed by "0" to "99",
    ''' 101 entries in total. Other types get only the empty entry. The method always returns True.
    ''' </summary>
    Public Function GetBcdRecordItems(ByVal tier As Itier, ByVal uiid As String, ByVal recordNumber As Int32, ByVal comboItems As List(Of String)) As Boolean
        ' A Nothing list is left alone.
        If (comboItems IsNot Nothing) Then
            comboItems.Clear()
            comboItems.Add(String.Empty)

            ' The type is read per BCD record.
            Dim bcdType As Integer = tier.CurrentProvider.Items(70).Fields("DSDBM_BCD_INDEX_TYPE").ValueLong(recordNumber)

            If (uiid = "DSDBM_BCD_STATUS" AndAlso bcdType = enmBcdIdxType.BCDIDX_CHANNEL) Then
                For charNumber As Integer = 1 To 100
                    comboItems.Add((charNumber - 1).ToString)
                Next
            End If
        End If
        Return True
    End Function



    ''' <summary>
    ''' The booster check comes first. The forced active states below match the options
    ''' GetT9000ProgIODigital offers, and the final check is delegated to ValidateDigitalIOAction.
    ''' </summary>
    Public Function ValidateAction(objTier As Itier, ByVal strUIID As String, ByVal lngRec As Integer, ByVal value As String) As Boolean
        Dim msg As String = XpaResource.CannotSetProgrammableIoPin_Tk0_To_Tk1_AsFunctionKey_Tk2_IsUnassigned
        Dim msg2 As String = XpaResource.CannotSetProgrammableIoPin_Tk0_To_Tk1_ThisSettingRequiresThatInhibitPttWhenExternalPttActiveBeEnable
        Dim errorMsg As String = String.Empty
        Dim args() As String
        Dim isValid As Boolean

        With objTier.CurrentProvider

            ' Booster.
            If .Field("DSDBM_ENABLE_110W_BOOSTER").ValueLong(1) = 1 Then
                isValid = Validate110WBoosterSettings(objTier, lngRec)
                If Not isValid Then Return (isValid)
            End If


            'To set power sense ignition for the pin selected only other fields take the default selection
            If (value = XpaResource.PowerSenseIgnition) Then
                ' PowerSense Ignition always needs High, matching FinalValidateActiveState.
                .Field("DigitalIOActiveState").ValueString(lngRec) = XpaResource.High
            End If

            With .Items(1108)
                'user can not select emergency mode. To set the default value if any are opposite to the enter emergency mode for that
                'particular pin
                If (value = XpaResource.EnterEmergencyMode) Then
                    ' Enter Emergency Mode is fixed to Low on AUX_GPI2 and High on IOP_GPIO7.
                    If (.Fields("Pin").ValueString(lngRec) = "AUX_GPI2") Then
                        .Fields("ActiveState").ValueString(lngRec) = XpaResource.Low
                    End If
                    If (.Fields("Pin").ValueString(lngRec) = "IOP_GPIO7") Then
                        .Fields("ActiveState").ValueString(lngRec) = XpaResource.High
                    End If
                End If
            End With

            Select Case value
                Case progIoInputActions.Item("FN1_KEY").Value.strName
                    ' A simulated key press needs the key to have a function. The message
                    ' arguments are pin, action and key number.
                    If .Field("FunctionKey1").ValueLong(1) = 0 Then
                        args = New String(2) {}
                        args(0) = .Field("DigitalIOPin").ValueString(lngRec)
                        args(1) = value
                        args(2) = CType(1, Integer).ToString()
                        errorMsg = msg
                    End If

                ' Key 2.
                Case progIoInputActions.Item("FN2_KEY").Value.strName
                    If .Field("FunctionKey2").ValueLong(1) = 0 Then
                        args = New String(2) {}
                        args(0) = .Field("DigitalIOPin").ValueString(lngRec)
                        args(1) = value
                        args(2) = CType(2, Integer).ToString()
                        errorMsg = msg
                    End If

                ' Key 3.
                Case progIoInputActions.Item("FN3_KEY").Value.strName
                    If .Field("FunctionKey3").ValueLong(1) = 0 Then
                        args = New String(2) {}
                        args(0) = .Field("DigitalIOPin").ValueString(lngRec)
                        args(1) = value
                        args(2) = CType(3, Integer).ToString()
                        errorMsg = msg
                    End If

                ' Key 4.
                Case progIoInputActions.Item("FN4_KEY").Value.strName
                    If .Field("FunctionKey4").ValueLong(1) = 0 Then
                        args = New String(2) {}
                        args(0) = .Field("DigitalIOPin").ValueString(lngRec)
                        args(1) = value
                        args(2) = CType(4, Integer).ToString()
                        errorMsg = msg
                    End If

                Case progIoInputActions.Item("TOGGLE_PTT_INHIBIT").Value.strName
                    ' Toggle PTT Inhibit needs at least one of the three external-control inhibits
                    ' to be on.
                    If (.Field("PTTInhibitedByExternalControl1_t9k").ValueLong(1) <> 1) AndAlso
                                (.Field("PTTInhibitedByExternalControl2_t9k").ValueLong(1) <> 1) AndAlso
                                (.Field("PTTInhibitedByExternalControl3_t9k").ValueLong(1) <> 1) Then
                        args = New String(1) {}
                        args(0) = .Field("DigitalIOPin").ValueString(lngRec)
                        args(1) = value
                        errorMsg = msg2
                    End If

            End Select
        End With

        ' Error.
        If Not String.IsNullOrEmpty(errorMsg) Then
            objTier.Messenger.MsgBox(errorMsg, vbExclamation, args)
            Return (False)
        End If
        ' Final.
        Return (modTierSupport.gobjLocalTier.ProgIO.ValidateDigitalIOAction(objTier, strUIID, value, lngRec))
    End Function

    ''' <summary>
    ''' Only switching an inhibit off (value 0) is checked. If both other inhibits are already off,
    ''' the change is refused while any pin uses Toggle PTT Inhibit. An unknown uiid passes.
    ''' </summary>
    Public Function ValidatePttInhibitExternal(objTier As Itier, strUIID As String, lngRecordNr As Integer, value As Integer) As Boolean
        Dim msg As String = String.Empty
        Dim otherPttInhibit1Disabled As Boolean
        Dim otherPttInhibit2Disabled As Boolean
        Dim i As Integer
        Dim isValid As Boolean = True

        With objTier.CurrentProvider
            With .Items(1096)
                'Both inhibits can NOT be on simultaneously
                If value = 0 Then
                    ' Each uiid compares against the other two inhibits.
                    If StrComp(strUIID, "PTTInhibitedByExternalControl1_t9k") = 0 Then
                        otherPttInhibit1Disabled = .Fields("PTTInhibitedByExternalControl2").ValueLong(1) = 0
                        otherPttInhibit2Disabled = .Fields("PTTInhibitedByExternalControl3").ValueLong(1) = 0
                    End If

                    If StrComp(strUIID, "PTTInhibitedByExternalControl2_t9k") = 0 Then
                        otherPttInhibit1Disabled = .Fields("PTTInhibitedByExternalControl1").ValueLong(1) = 0
                        otherPttInhibit2Disabled = .Fields("PTTInhibitedByExternalControl3").ValueLong(1) = 0
                    End If

                    If StrComp(strUIID, "PTTInhibitedByExternalControl3_t9k") = 0 Then
                        otherPttInhibit1Disabled = .Fields("PTTInhibitedByExternalControl1").ValueLong(1) = 0
                        otherPttInhibit2Disabled = .Fields("PTTInhibitedByExternalControl2").ValueLong(1) = 0
                    End If
                End If
            End With

            ' Both off.
            If otherPttInhibit1Disabled And otherPttInhibit2Disabled Then
                'Change the condition to prevent PTT inhibit with both the external to disabled and toggle PTT from I/O
                With .Items(1108)
                    ' The first pin using Toggle PTT Inhibit is named in the message.
                    For i = 1 To .RecordCount
                        If StrComp(.Fields("Action").ValueString(i), progIoInputActions.Item("TOGGLE_PTT_INHIBIT").Value.strName) = 0 Then
                            msg = XpaResource.ProgrammableIoPin_Tk0_IsSetTo_Tk1_ThisSettingRequiresThatInhibitPttWhenExternalPttActiveBeEnabledOnT
                            objTier.Messenger.MsgBox(msg, vbOKOnly + vbExclamation, .Fields("Pin").ValueString(i), .Fields("Action").ValueString(i))
                            isValid = False
                            Exit For
                        End If
                    Next
                End With
            End If

        End With

        Return (isValid)
    End Function


    ''' <summary>
    ''' If "PowerSense Ignition" has been selected for Digital IO
    ''' </summary>
    ''' <param name="objTier"></param>
    ''' <returns></returns>
    ''' <remarks>When PowerSense Ignition action is selected for any Digital IO, set the Active state to High.</remarks>
    Public Function FinalValidateActiveState(objTier As Itier) As Boolean
        ' Forces High on every PowerSense Ignition row that is set to Low, and always returns
        ' True.
        With objTier.CurrentProvider
            For i As Integer = 1 To .Items(55).RecordCount
                If (.Field("DigitalIOAction").ValueString(i) = XpaResource.PowerSenseIgnition AndAlso
                      .Field("DigitalIOActiveState").ValueString(i) = XpaResource.Low) Then

                    ' High.
                    .Field("DigitalIOActiveState").ValueString(i) = XpaResource.High
                End If
            Next
        End With

        Return True
    End Function


    ''' <summary>
    ''' If both EPTT2 and VOX are active then pop up a warning and disable the Save button.
    ''' </summary>
    ''' <param name="objTier">Teir that contains the CimProvider reference.</param>
    ''' <returns>True if the configuration is valid.
    ''' False if both VOX and EPTT2 are active.</returns>
    ''' <remarks>If the user tries to set EPTT2 when VOX has been selected on a function key, the action will be disabled.
    ''' However, if the user selects VOX on a function key after EPTT2 has been already selected, VOX will be enabled on the function key 
    ''' without any pre-screening. Thus a final validation is required to ensure the user has not configured both VOX and EPTT2 after the updates.</remarks>
    Public Function FinalValidateVOXAndEPTT2(objTier As Itier) As Boolean
        Dim IsVoxActive As Boolean
        Dim IsEpttActive As Boolean
        Dim Msg As String

        With objTier.CurrentProvider

            'Find FNAction  
            For i As Integer = 1 To .Items(15).RecordCount
                ' Key fields are named by number. For example, i = 3 reads "FunctionKey3", for as
                ' many keys as item 15 has records.
                If (.Field("FunctionKey" & i).ValueLong(1) = XpaCore.pcapps_functionKey_t.PCAPPS_FK_VOX_ACTIVATION) Then
                    IsVoxActive = True
                    Exit For
                End If
            Next

            'Find External PTT 2
            For i As Integer = 1 To .Items(55).RecordCount
                ' EPTT2.
                If (.Field("DigitalIOAction").ValueString(i) = XpaResource.ExternalPtt2) Then
                    IsEpttActive = True
                    Exit For
                End If
            Next

            ' Both must be found for the save to be refused.
            If (IsVoxActive <> False And IsEpttActive <> False) Then
                Msg = XpaResource.YouCannotSelectBothVoxActivationOnFunctionKeyAndExternalPtt2OnProgIoAction
                objTier.Messenger.MsgBox(Msg, vbOKOnly Or vbExclamation)
                Return (False)
            End If
        End With

        Return (True)
    End Function


    ''' <summary>
    ''' Fills the grid combo for one cell. RecordNr - 1 indexes progIoPins directly, so RecordNr
    ''' must be a valid 1-based grid row. Several branches assign Item(0), so the caller must pass a
    ''' list that already holds at least one entry.
    ''' </summary>
    Public Sub GetT9000ProgIODigital(ByVal Provider As Iprovider, ByVal UIID As String, ByVal RecordNr As Integer, ByVal xComboItems As List(Of String), ByVal objTier As Itier)
        Dim lngCounter As Integer
        Dim strAction As String = String.Empty
        Dim strPin As String = String.Empty
        Dim strInterface As String = String.Empty
        Dim blnExtRefAmp As Boolean

        ' A Nothing list returns.
        If xComboItems Is Nothing Then Exit Sub

        Select Case UIID

            ' By capability.
            Case "DigitalIODirection"
                xComboItems.Clear()
                xComboItems.Add(String.Empty)
                ' For example, AUX_GPI1 gets only the empty entry and Input.
                If (progIoPins.Item(RecordNr - 1).Value.blnInputPin) Then xComboItems.Add(XpaResource.Input)
                If (progIoPins.Item(RecordNr - 1).Value.blnOutputPin) Then xComboItems.Add(XpaResource.Output)
            Case "DigitalIOAction"
                ' Item 0 becomes NoAction.
                xComboItems.Item(0) = XpaResource.NoAction
                strPin = progIoPins.Item(RecordNr - 1).Value.strName
                strInterface = progIoPins.Item(RecordNr - 1).Value.strInterface

                If (Provider.Field("1108.Direction").ValueString(RecordNr) = XpaResource.Input) Then
                    ' The loop starts at 1 because index 0 of both action tables is NO_ACTION,
                    ' which has already been placed as item 0.
                    For lngCounter = 1 To progIoInputActions.Count - 1

                        ' The flag decides whether each action is offered on this pin. It starts
                        ' True and the cases below only narrow the list.
                        blnExtRefAmp = True
                        Select Case (progIoInputActions.Item(lngCounter).Value.strKey)
                            ' Ignition.
                            Case "IGNITION_STATE"
                                If (strPin <> "AUX_GPI3") And (strPin <> "IOP_GPIO7") Then
                                    blnExtRefAmp = False
                                End If
                            ' Emergency.
                            Case "SEND_EMERGENCY_CALL"
                                If (strInterface = "CH") Or (strInterface = "AUX" And strPin <> "AUX_GPI2") Then
                                    blnExtRefAmp = False
                                End If
                            ' Not on CH.
                            Case "TOGGLE_TX_INHIBIT"
                                If (strInterface = "CH") Then
                                    blnExtRefAmp = False
                                End If
                            ' Not on CH.
                            Case "EXT_PTT_1", "EXT_PTT_2"
                                If (strInterface = "CH") Then
                                    blnExtRefAmp = False
                                End If
                            Case "110W_BOOSTER_TEMP_ALARM"
                                ' Booster actions are offered only on the pins that
                                ' On110WBoosterEnabled assigns, and only while item 212 has the
                                ' booster enabled. Keep these pin names in step with that method
                                ' and with CanEnable110WBooster.
                                If ((strPin = "AUX_GPI1") And Provider.Items("212").Fields("DSDBM_ENABLE_110W_BOOSTER").ValueLong(1) = 1) Then blnExtRefAmp = True Else blnExtRefAmp = False
                            Case "110W_BOOSTER_ALARM"
                                If ((strPin = "AUX_GPIO7") And Provider.Items("212").Fields("DSDBM_ENABLE_110W_BOOSTER").ValueLong(1) = 1) Then blnExtRefAmp = True Else blnExtRefAmp = False
                            ' Portable.
                            Case "TOGGLE_FN1_KEY_LED"
                                If (modCommonGlobals.IsPortableTier(objTier.CurrentTierInfo.TierName)) Then
                                    blnExtRefAmp = False
                                End If
                            Case "TOGGLE_FN4_KEY_LED"
                                If (modCommonGlobals.IsPortableTier(objTier.CurrentTierInfo.TierName)) Then
                                    blnExtRefAmp = False
                                End If
                            ' AUX_GPI1 only.
                            Case "CROSSBAND_REPEATER"
                                If (strPin = "AUX_GPI1") Then blnExtRefAmp = True Else blnExtRefAmp = False
                        End Select

                        If blnExtRefAmp Then xComboItems.Add(progIoInputActions.Item(lngCounter).Value.strName)
                    Next
                    ' Sorting includes the NoAction entry, so NoAction takes its alphabetical
                    ' place and is not necessarily first.
                    xComboItems.Sort()
                End If

                ' Outputs use their own list.
                If (Provider.Field("1108.Direction").ValueString(RecordNr) = XpaResource.Output) Then
                    For lngCounter = 1 To progIoOutputActions.Count - 1
                        blnExtRefAmp = True
                        Select Case (progIoOutputActions.Item(lngCounter).Value.strKey)
                            ' Booster.
                            Case "110W_BOOSTER_RX_TX_CONTROL"
                                If (strPin = "AUX_GPIO5") And Provider.Items("212").Fields("DSDBM_ENABLE_110W_BOOSTER").ValueLong(1) = 1 Then blnExtRefAmp = True Else blnExtRefAmp = False
                            Case "110W_BOOSTER_TX_KEY"
                                If (strPin = "AUX_GPIO6") And Provider.Items("212").Fields("DSDBM_ENABLE_110W_BOOSTER").ValueLong(1) = 1 Then blnExtRefAmp = True Else blnExtRefAmp = False
                        End Select

                        If blnExtRefAmp Then xComboItems.Add(progIoOutputActions.Item(lngCounter).Value.strName)
                    Next
                    xComboItems.Sort()
                End If
            Case "DigitalIOActiveState"
                With objTier.CurrentProvider.Items(1108)
                    Dim strDir As String = .Fields("Direction").ValueString(RecordNr)
                    Dim strPinAction As String = .Fields("Action").ValueString(RecordNr)
                    Dim strPinName As String = progIoPins.Item(RecordNr - 1).Value.strName

                    ' With no direction, the only entry offered is empty. Otherwise the Low/High
                    ' entries removed below match the values forced by ValidateAction,
                    ' ValidateDigitalIOAction and FinalValidateActiveState for emergency, ignition
                    ' and sleep-mode pins.
                    If (String.IsNullOrEmpty(strDir)) Then
                        xComboItems.Item(0) = String.Empty
                    ElseIf (strDir = XpaResource.Info_Input) Or (strDir = XpaResource.Info_Output) Then
                        xComboItems.Clear()
                        xComboItems.Add(XpaResource.Low)
                        xComboItems.Add(XpaResource.High)

                        If strDir = XpaResource.Info_Input Then
                            If strPinAction = XpaResource.EnterEmergencyMode Then
                                If (strPinName = "IOP_GPIO7") Then
                                    xComboItems.Remove(XpaResource.Low)
                                ElseIf (strPinName = "AUX_GPI2") Then
                                    xComboItems.Remove(XpaResource.High)
                                End If
                            ElseIf strPinAction = XpaResource.PowerSenseIgnition Then
                                If (strPinName = "IOP_GPIO7") Or (strPinName = "AUX_GPI3") Then
                                    xComboItems.Remove(XpaResource.Low)
                                End If
                            Else
                                ' Sleep.
                                If (strPinAction = progIoInputActions.Item("TOGGLE_SLEEP_MODE").Value.strName) AndAlso (strPinName = "CH_GPIO1") Then
                                    xComboItems.Remove(XpaResource.High)
                                End If
                            End If
                        End If
                    End If
                End With

            Case "DigitalIODebounceTime"
                If Provider.Field("1108.Direction").ValueString(RecordNr) = XpaResource.Input Then
                    ' Replaces the single seed entry with "0" and adds 10, 25, 60 and 100. Rows
                    ' that are not inputs get a single empty entry.
                    xComboItems.Item(0) = "0"
                    xComboItems.Add("10")
                    xComboItems.Add("25")
                    xComboItems.Add("60")
                    xComboItems.Add("100")
                Else
                    xComboItems.Item(0) = String.Empty
                End If
            Case "DigitalIOMirroredTo"
                ' Empty first.
                xComboItems.Item(0) = String.Empty
                If Provider.Field("1108.Direction").ValueString(RecordNr) = XpaResource.Input Then
                    For lngCounter = 0 To progIoPins.Count - 1
                        ' Only pins whose rows are currently outputs are offered as mirror
                        ' targets. ValidateDigitalIODirection refuses to turn such a target away
                        ' from Output while an input still mirrors it.
                        If Provider.Field("1108.Direction").ValueString(lngCounter + 1) = XpaResource.Output Then
                            xComboItems.Add(progIoPins.Item(lngCounter).Value.strName)
                        End If
                    Next
                End If
            Case "DigitalIOSignalType"
                xComboItems.Item(0) = String.Empty
                ' Only outputs driven by a function-key status action get a choice between
                ' Momentary and Latching. Every other row keeps a single empty entry, which
                ' GetDigitalIO mirrors when it reads 56.
                If Provider.Field("1108.Direction").ValueString(RecordNr) = XpaResource.Output Then
                    strAction = Provider.Field("DigitalIOAction").ValueString(RecordNr)
                    If (IsFunctionKeyStatusAction(strAction)) Then
                        strAction = XpaResource.Momentary
                        xComboItems.Item(0) = objTier.Messenger.Translate(strAction)
                        strAction = XpaResource.Latching
                        xComboItems.Add(objTier.Messenger.Translate(strAction))
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Dispatches by uiid.
    ''' </summary>
    Public Sub GetT9000ProgIOAudioCombo(ByVal Provider As Iprovider, ByVal UIID As String, ByVal RecordNr As Integer, ByVal xComboItems As List(Of String))

        If xComboItems Is Nothing Then Exit Sub

        Select Case UIID
            Case "TapInType" 'Tap In
                GetProgIOAudioTapInTypeCombo(Provider, RecordNr, xComboItems)
            Case "TapOutType" 'Tap Out Type
                GetProgIOAudioTapOutTypeCombo(Provider, RecordNr, xComboItems)
            Case "TapInUnmuteCondition"
                GetProgIOAudioTapInUnmuteCombo(Provider, RecordNr, xComboItems)
            Case "TapOutUnmuteCondition"
                GetProgIOAudioTapOutUnmuteCombo(Provider, RecordNr, xComboItems)
        End Select
    End Sub

    Public Sub GetProgIOAudioTapInTypeCombo(ByVal Provider As Iprovider, ByVal RecordNr As Integer, ByVal xComboItems As List(Of String))
        ' By point.
        Select Case Provider.Field("59.AudioIOTapIn").ValueLong(RecordNr)
            Case clsProgIO.enmTapPoints.TP00
                xComboItems(0) = GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.A)
            Case clsProgIO.enmTapPoints.TP07
                xComboItems(0) = GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.E)
            Case clsProgIO.enmTapPoints.TP10
                ' TP10 offers a choice between A and B. Every other listed point sets a single
                ' type.
                xComboItems.Clear()
                xComboItems.Add(GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.A))
                xComboItems.Add(GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.B))
            Case clsProgIO.enmTapPoints.TP19
                xComboItems(0) = GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.A)
            Case clsProgIO.enmTapPoints.TP20
                xComboItems(0) = GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.E)
            Case clsProgIO.enmTapPoints.TP21
                xComboItems(0) = GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.A)
            Case clsProgIO.enmTapPoints.TP24
                xComboItems(0) = GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.A)
            Case clsProgIO.enmTapPoints.TP28
                xComboItems(0) = GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.A)
            Case clsProgIO.enmTapPoints.TP29
                xComboItems(0) = GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.A)
        End Select
    End Sub

    ''' <summary>
    ''' An open circuit shows D on record 1 and C elsewhere, matching GetAudioIO.
    ''' </summary>
    Public Sub GetProgIOAudioTapOutTypeCombo(ByVal Provider As Iprovider, ByVal RecordNr As Integer, ByVal xComboItems As List(Of String))
        Select Case Provider.Field("59.AudioIOTapOut").ValueLong(RecordNr)
            ' Open.
            Case clsProgIO.enmTapOut.OpenCircuit 'Tap Out Type
                Select Case RecordNr
                    Case 1
                        xComboItems.Item(0) = GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.D)
                    Case Else
                        xComboItems.Item(0) = GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.C)
                End Select
            Case clsProgIO.enmTapPoints.TP01
                xComboItems.Item(0) = GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.C)
                xComboItems.Add(GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.D))
            Case clsProgIO.enmTapPoints.TP02
                xComboItems.Item(0) = GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.C)
                xComboItems.Add(GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.D))
            Case clsProgIO.enmTapPoints.TP04
                xComboItems.Item(0) = GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.C)
                xComboItems.Add(GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.D))
            Case clsProgIO.enmTapPoints.TP05
                xComboItems.Item(0) = GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.C)
                xComboItems.Add(GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.D))
            Case clsProgIO.enmTapPoints.TP07
                xComboItems.Item(0) = GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.C)
                xComboItems.Add(GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.D))
                xComboItems.Add(GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.E))
            ' TP10.
            Case clsProgIO.enmTapPoints.TP10
                xComboItems.Item(0) = GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.C)
                xComboItems.Add(GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.D))
            Case clsProgIO.enmTapPoints.TP19
                xComboItems.Item(0) = GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.C)
                xComboItems.Add(GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.D))
            Case clsProgIO.enmTapPoints.TP20
                xComboItems.Item(0) = GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.E)
        End Select
    End Sub

    ''' <summary>
    ''' The first matching branch wins. Only TP10 on record 1 offers the receive-path choices for a
    ''' non-splice tap in; other receive points give the empty condition.
    ''' </summary>
    Public Sub GetProgIOAudioTapInUnmuteCombo(ByVal Provider As Iprovider, ByVal RecordNr As Integer, ByVal xComboItems As List(Of String))
        ' An empty type gives empty.
        If (String.IsNullOrEmpty(Provider.Field("59.TapInType").ValueString(RecordNr))) Then
            xComboItems.Item(0) = GetUnmuteConditionName(-1)
        ElseIf (GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.E) <> Provider.Field("59.TapInType").ValueString(RecordNr)) And _
               Not TapPointRxPath(Provider.Field("59.AudioIOTapIn").ValueLong(RecordNr)) Then
            xComboItems.Item(0) = GetUnmuteConditionName(clsProgIO.enmUnmuteCondition.OnPtt)
        ElseIf (GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.E) <> Provider.Field("59.TapInType").ValueString(RecordNr)) And _
               TapPointRxPath(Provider.Field("59.AudioIOTapIn").ValueLong(RecordNr)) Then
            ' TP10.
            If (Provider.Field("59.AudioIOTapIn").ValueLong(RecordNr) = clsProgIO.enmTapPoints.TP10) Then 'Receive Audio
                If RecordNr = 1 Then
                    xComboItems.Item(0) = GetUnmuteConditionName(clsProgIO.enmUnmuteCondition.BusyDetect)
                    xComboItems.Add(GetUnmuteConditionName(clsProgIO.enmUnmuteCondition.BusyDetectSubaud))
                    xComboItems.Add(GetUnmuteConditionName(clsProgIO.enmUnmuteCondition.RxMuteOpen))
                    xComboItems.Add(GetUnmuteConditionName(clsProgIO.enmUnmuteCondition.ExceptOnPtt))
                Else
                    xComboItems.Item(0) = GetUnmuteConditionName(clsProgIO.enmUnmuteCondition.OnPtt)
                End If
            Else
                xComboItems.Item(0) = GetUnmuteConditionName(-1)
            End If
        ElseIf (GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.E) = Provider.Field("59.TapInType").ValueString(RecordNr)) And _
                TapPointRxPath(Provider.Field("59.AudioIOTapIn").ValueLong(RecordNr)) Then
            ' Splice.
            xComboItems.Item(0) = GetUnmuteConditionName(clsProgIO.enmUnmuteCondition.BusyDetect)
            xComboItems.Add(GetUnmuteConditionName(clsProgIO.enmUnmuteCondition.BusyDetectSubaud))
            xComboItems.Add(GetUnmuteConditionName(clsProgIO.enmUnmuteCondition.RxMuteOpen))
        ElseIf (GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.E) = Provider.Field("59.TapInType").ValueString(RecordNr)) And Not TapPointRxPath(Provider.Field("59.AudioIOTapIn").ValueLong(RecordNr)) Then
            xComboItems.Item(0) = GetUnmuteConditionName(clsProgIO.enmUnmuteCondition.OnPtt)
        End If
    End Sub

    ''' <summary>
    ''' The TP10 branch must stay ahead of the general receive-path branch, because only TP10 adds
    ''' SpeakerUnmuted.
    ''' </summary>
    Public Sub GetProgIOAudioTapOutUnmuteCombo(ByVal Provider As Iprovider, ByVal RecordNr As Integer, ByVal xComboItems As List(Of String))
        ' An empty type gives empty.
        If (String.IsNullOrEmpty(Provider.Field("59.TapOutType").ValueString(RecordNr))) Then
            xComboItems.Item(0) = GetUnmuteConditionName(-1)
        ElseIf (GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.E) <> Provider.Field("59.TapOutType").ValueString(RecordNr)) And Not TapPointRxPath(Provider.Field("59.AudioIOTapOut").ValueLong(RecordNr)) Then
            xComboItems.Item(0) = GetUnmuteConditionName(clsProgIO.enmUnmuteCondition.OnPtt)
        ElseIf (GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.E) <> Provider.Field("59.TapOutType").ValueString(RecordNr)) And _
               TapPointRxPath(Provider.Field("59.AudioIOTapOut").ValueLong(RecordNr)) And _
               (Provider.Field("59.AudioIOTapOut").ValueLong(RecordNr) = clsProgIO.enmTapPoints.TP10) Then
            ' TP10.
            xComboItems.Item(0) = GetUnmuteConditionName(clsProgIO.enmUnmuteCondition.BusyDetect)
            xComboItems.Add(GetUnmuteConditionName(clsProgIO.enmUnmuteCondition.BusyDetectSubaud))
            xComboItems.Add(GetUnmuteConditionName(clsProgIO.enmUnmuteCondition.RxMuteOpen))
            xComboItems.Add(GetUnmuteConditionName(clsProgIO.enmUnmuteCondition.ExceptOnPtt))
            xComboItems.Add(GetUnmuteConditionName(clsProgIO.enmUnmuteCondition.SpeakerUnmuted))
        ElseIf (GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.E) <> Provider.Field("59.TapOutType").ValueString(RecordNr)) And TapPointRxPath(Provider.Field("59.AudioIOTapOut").ValueLong(RecordNr)) Then
            xComboItems.Item(0) = GetUnmuteConditionName(clsProgIO.enmUnmuteCondition.BusyDetect)
            xComboItems.Add(GetUnmuteConditionName(clsProgIO.enmUnmuteCondition.BusyDetectSubaud))
            xComboItems.Add(GetUnmuteConditionName(clsProgIO.enmUnmuteCondition.RxMuteOpen))
            xComboItems.Add(GetUnmuteConditionName(clsProgIO.enmUnmuteCondition.ExceptOnPtt))
        ElseIf (GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.E) = Provider.Field("59.TapOutType").ValueString(RecordNr)) And TapPointRxPath(Provider.Field("59.AudioIOTapOut").ValueLong(RecordNr)) Then
            ' Splice.
            xComboItems.Item(0) = GetUnmuteConditionName(clsProgIO.enmUnmuteCondition.BusyDetect)
            xComboItems.Add(GetUnmuteConditionName(clsProgIO.enmUnmuteCondition.BusyDetectSubaud))
            xComboItems.Add(GetUnmuteConditionName(clsProgIO.enmUnmuteCondition.RxMuteOpen))
        ElseIf (GetAudioIOTapTypeName(clsProgIO.enmAudioIOTapType.E) = Provider.Field("59.TapOutType").ValueString(RecordNr)) And Not TapPointRxPath(Provider.Field("59.AudioIOTapOut").ValueLong(RecordNr)) Then
            xComboItems.Item(0) = GetUnmuteConditionName(clsProgIO.enmUnmuteCondition.OnPtt)
        End If
    End Sub

    ''' <summary>
    ''' Rows using SpeakerUnmuted revert to OnPtt on an open circuit with type C. GetAudioIO then
    ''' shows D for record 1 and C elsewhere.
    ''' </summary>
    Public Function RemoveSpeakerUnmuteTapOut(ByVal objDestProv As Iprovider) As Boolean
        Dim item As IdbItem = objDestProv.Items(59)
        Dim records() As Int32

        ' FindMatchesLong returns False when no record uses SpeakerUnmuted.
        If item.Fields("AudioIOTapOutUnmuteCondition").FindMatchesLong(enmUnmuteCondition.SpeakerUnmuted, records) Then
            For Each record As Int32 In records
                ' OnPtt.
                item.Fields("AudioIOTapOutUnmuteCondition").ValueLong(record) = enmUnmuteCondition.OnPtt
                item.Fields("AudioIOTapOut").ValueLong(record) = enmTapOut.OpenCircuit
                item.Fields("AudioIOTapOutType").ValueLong(record) = enmAudioIOTapType.C
            Next
        End If

        Return True
    End Function

    ''' <summary>
    ''' Refuses while any of the four booster pins has an action other than NoAction, and names the
    ''' first such pin.
    ''' </summary>
    Public Function CanEnable110WBooster(ByVal tier As Itier) As Boolean
        Dim iop As IdbItem = tier.CurrentProvider.Items(1108)
        Dim errorMsg As String
        Dim args() As String

        ' The same four pins that On110WBoosterEnabled assigns.
        For Each pin As String In {"AUX_GPI1", "AUX_GPIO7", "AUX_GPIO5", "AUX_GPIO6"}
            ' Has action.
            If Me.PinHasAction(iop, pin) Then
                errorMsg = XpaResource.TheProgrammableIoPin_Tk0_IsAlreadyConfiguredForUseToEnableThe110WattBoosterFirstSetThisPinsActionToN
                args = New String(0) {}

                args(0) = pin
                tier.Messenger.MsgBox(errorMsg, vbOKOnly Or vbExclamation, args)
                Return (False)
            End If
        Next

        Return (True)
    End Function


    ''' <summary>
    ''' Warn the user if the PA speaker configuration requires the Speaker pin(s)
    ''' and configuration changes (i.e. enabling Force Audio PA/Options Audio In).
    ''' </summary>
    ''' <returns>True if successful, false on error/cancellation.</returns>
    Public Overridable Function ValidateEnablePASpeaker(tier As Itier) As Boolean
        ' Declining the override returns False before anything changes. On APCO phase 1 mobile
        ' tiers the internal options audio is also forced on, and the information message says so.
        Dim options As IdbItem
        Dim warning As String
        Dim messageText As System.Text.StringBuilder

        Dim digitalIoItem As IdbItem = tier.CurrentProvider.Items(1108)
        Dim pin1 As String = GetDigitalIOPinName(29)
        Dim pin2 As String = GetDigitalIOPinName(35)

        ' Override.
        If Me.PinHasAction(digitalIoItem, pin1) Or Me.PinHasAction(digitalIoItem, pin2) Then
            warning = XpaResource.TheProgrammableIoPinsIop_Gpio1Iop_Gpio7RequiredToEnableThePaSpeakerAreNotFreeDoYouWishToOverrideTheC
            ' Any answer other than Yes stops the enable.
            If tier.Messenger.MsgBox(warning, (vbYesNo Or vbQuestion)) <> MsgBoxResult.Yes Then
                Return (False)
            End If
        End If

        messageText = New System.Text.StringBuilder
        ' Always shown.
        messageText.AppendFormat(XpaResource.PaSpeakerRequiresAnOptionsBoardToBeInstalledInTheRadio, Environment.NewLine)

        options = tier.CurrentProvider.Items(44)

        If modCommonGlobals.IsApcoPhase1Tier(tier.CurrentTierInfo.TierName) AndAlso modCommonGlobals.IsMobileTier(tier.CurrentTierInfo.TierName) Then
            ' Only forced on when currently off.
            If options.Fields("DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL").ValueLong(1) = 0 Then
                messageText.AppendLine()
                messageText.Append(XpaResource.InternalOptionsAudioForcedOn)
                ' Forced.
                options.Fields("DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL").ValueLong(1) = 1
            End If
        End If

        tier.Messenger.MsgBox(messageText.ToString, vbInformation)

        Return (True)
    End Function

    ''' <summary>
    ''' CTS/RTS is cleared first when it uses a PA speaker pin. The two pins are then rewritten as
    ''' speaker outputs, and listen-in is switched off.
    ''' </summary>
    Public Overridable Sub OnPASpeakerEnabled(provider As Iprovider)
        Me.ClearCTSRTSConfig(provider)

        ' Latching.
        Me.SetPinParameters(provider, XpaCore.iogpio_sysLineId_t.IOGPIO_SYS_TORSO_IOP_GPIO1, XpaResource.Output, XpaResource.Speaker, XpaResource.Low, XpaResource.Latching)
        ' High.
        Me.SetPinParameters(provider, XpaCore.iogpio_sysLineId_t.IOGPIO_SYS_TORSO_IOP_GPIO7, XpaResource.Output, XpaResource.Speaker, XpaResource.High)

        ' Listen-in is off while the speaker is on.
        provider.Field("34.DSDBM_LISTEN_IN_ENABLED").ValueLong(1) = 0
    End Sub


    ''' <summary>
    ''' The pin enum value must equal the pin ID used in SetPinData. The row is cleared, so the
    ''' action becomes NoAction, and then only the non-empty arguments are applied.
    ''' </summary>
    Public Overridable Sub SetPinParameters(provider As Iprovider, pin As XpaCore.iogpio_sysLineId_t,
                                            Optional direction As String = "", Optional label As String = "", Optional activeState As String = "", Optional signalType As String = "")

        ' Converts the enum to an ID.
        Dim pinName As String = GetDigitalIOPinName(CInt(pin))
        Dim rowIndex As Integer = Me.GetDigitalIOGridRow(pinName)

        ' Clears before applying the arguments.
        Me.ClearPin(provider, pinName)
        With provider.Items(1108)
            If Not String.IsNullOrEmpty(direction) Then .Fields("Direction").ValueString(rowIndex) = direction
            If Not String.IsNullOrEmpty(label) Then .Fields("Label").ValueString(rowIndex) = label
            If Not String.IsNullOrEmpty(activeState) Then .Fields("ActiveState").ValueString(rowIndex) = activeState
            If Not String.IsNullOrEmpty(signalType) Then .Fields("SignalType").ValueString(rowIndex) = signalType
        End With
    End Sub

    ''' <summary>
    ''' Clears both PA speaker pins and restores the listen-in default.
    ''' </summary>
    Public Overridable Sub OnPASpeakerDisabled(provider As Iprovider)
        Dim digitalPin As String = GetDigitalIOPinName(29)
        Dim analogPin As String = GetDigitalIOPinName(35)
        Dim listenInField As IdbField

        ' Clears.
        Me.ClearPin(provider, digitalPin)
        Me.ClearPin(provider, analogPin)

        listenInField = provider.Field("34.DSDBM_LISTEN_IN_ENABLED")
        ' Default.
        listenInField.ValueLong(1) = listenInField.DefaultValueLong
    End Sub

    ''' <summary>
    ''' Zero means "no pin" for CTS and RTS.
    ''' </summary>
    Private Sub ClearCTSRTSConfig(provider As Iprovider)
        With provider.Items(1109)

            ' Read.
            Dim cts As Integer = .Fields("IOPCTS").ValueLong(1)
            Dim rts As Integer = .Fields("IOPRTS").ValueLong(1)

            ' Clears either line on those pins.
            If (cts = 29) Or (cts = 35) Then .Fields("IOPCTS").ValueLong(1) = 0
            If (rts = 29) Or (rts = 35) Then .Fields("IOPRTS").ValueLong(1) = 0
        End With
    End Sub

    ''' <summary>
    ''' Only the IOP_GPIO1 row, pin ID 29, carries the PA speaker action.
    ''' </summary>
    Public Overridable Sub ClearPASpeakerAction(provider As Iprovider)
        Dim rowIndex As Integer
        Dim pinName As String = GetDigitalIOPinName(29)

        rowIndex = Me.GetDigitalIOGridRow(pinName)
        ' Row of IOP_GPIO1.
        provider.Items(1108).Fields("Action").ValueString(rowIndex) = XpaResource.NoAction

    End Sub

    ''' <summary>
    ''' Keys 1 to 12 map onto F1 to F6 status, wrapping after 6. For example, key 9 gives
    ''' F3KeyStatus. Key 0 gives NoAction, and anything else throws ArgumentException.
    ''' </summary>
    Public Overridable Sub ConfigurePASpeakerAction(provider As Iprovider, functionKeyNumber As Integer)
        Dim pinName As String = GetDigitalIOPinName(29)
        Dim rowIndex As Integer = Me.GetDigitalIOGridRow(pinName)
        Dim actionName As String

        Select Case functionKeyNumber
            ' None.
            Case 0
                actionName = XpaResource.NoAction
            Case 1, 7
                actionName = XpaResource.F1KeyStatus
            Case 2, 8
                actionName = XpaResource.F2KeyStatus
            Case 3, 9
                actionName = XpaResource.F3KeyStatus
            Case 4, 10
                actionName = XpaResource.F4KeyStatus
            Case 5, 11
                actionName = XpaResource.F5KeyStatus
            Case 6, 12
                actionName = XpaResource.F6KeyStatus
            Case Else
                ' Invalid.
                Throw New ArgumentException()
        End Select

        ' Written to the IOP_GPIO1 row only.
        provider.Items(1108).Fields("Action").ValueString(rowIndex) = actionName
    End Sub

    ''' <summary>
    ''' Locks the detail cells of the PA speaker pins while the feature is on. Direction stays
    ''' editable, and ValidateDigitalIODirection refuses changes there. The uiid is compared without
    ''' regard to case.
    ''' </summary>
    Public Overridable Function GetEnabledStateByUIID(tier As Itier, uiid As String, recordNumber As Int32) As Boolean
        Dim pinName As String = String.Empty
        Dim upperCaseUIID As String = UCase(uiid)
        Dim paSpeakerPinName As String

        If (upperCaseUIID = "DIGITALIOACTION") OrElse
                   (upperCaseUIID = "DIGITALIOACTIVESTATE") OrElse
                   (upperCaseUIID = "DIGITALIODEBOUNCETIME") OrElse
                   (upperCaseUIID = "DIGITALIOSIGNALTYPE") OrElse
                   (upperCaseUIID = "DIGITALIOMIRROREDTO") Then

            ' The pin is read by row.
            pinName = tier.CurrentProvider.Items(1108).Fields("Pin").ValueString(recordNumber)

            ' Enabled.
            If modTierSupport.gobjLocalTier.PASpeaker.IsPASpeakerEnabled(tier.CurrentProvider) Then
                paSpeakerPinName = GetDigitalIOPinName(29)

                ' Locked.
                If pinName = paSpeakerPinName OrElse pinName = GetDigitalIOPinName(35) Then
                    Return (False)
                End If
            End If
        End If

        Return (True)
    End Function

    ''' <summary>
    ''' Uses the first row matching the pin. An unknown pin returns False.
    ''' </summary>
    Public Function PinHasAction(digitaIoEntries As IdbItem, pinName As String) As Boolean
        Dim pinRecord() As Int32
        Dim hasAction As Boolean

        With digitaIoEntries
            If .FindMatchesString("Pin", pinName, pinRecord) Then
                ' Action other than NoAction.
                hasAction = (.Fields("Action").ValueString(pinRecord(0)) <> XpaResource.NoAction)
            End If
        End With

        Return hasAction
    End Function


    Public Sub DisableInputActionIfPresent(tier As Itier, action As XpaCore.uiprio_inputTriggeredActions_t)
        ' SingleOrDefault throws InvalidOperationException when more than one input action has
        ' this ID, so each input action ID must appear exactly once in the table. Only the first
        ' grid row that uses the action is cleared.
        Dim action9ActionKey As String = progIoInputActions.SingleOrDefault(
                    Function(a)
                        ' By ID.
                        Return a.Value.bytActionID = action
                    End Function).Value.strName

        Dim digitalIoEntriesAction9 As IdbItem = tier.CurrentProvider.Items(1108)

        Dim records() As Int32

        ' Only the first matching row is reset.
        If digitalIoEntriesAction9.FindMatchesString("Action", action9ActionKey, records) Then
            ' Restores the default label.
            digitalIoEntriesAction9.Fields("Label").ValueString(records(0)) = digitalIoEntriesAction9.Fields("Label").DefaultRecordValue(records(0))
            digitalIoEntriesAction9.Fields("Direction").ValueString(records(0)) = String.Empty
            digitalIoEntriesAction9.Fields("ActiveState").ValueString(records(0)) = String.Empty
            digitalIoEntriesAction9.Fields("Action").ValueString(records(0)) = XpaResource.NoAction
            digitalIoEntriesAction9.Fields("DebounceTime").ValueString(records(0)) = String.Empty
            digitalIoEntriesAction9.Fields("MirroredTo").ValueString(records(0)) = String.Empty
        End If
    End Sub


    ''' <summary>
    ''' bcdIndexType is read once, when the relationship is built. The predicate ignores its
    ''' arguments, so the zone link to item 1119 applies only when that BCD record's index type is
    ''' zone.
    ''' </summary>
    Public Function GetBcdZoneRelationship(provider As Iprovider, foreignRecordNumber As Integer) As Types.ForeignKeyRelationship
        Dim bcdIndexType As Integer = provider.Items(70).Fields("DSDBM_BCD_INDEX_TYPE").ValueLong(foreignRecordNumber)
        ' Links to item 1119.
        Return (New Types.ForeignKeyRelationship(1119,
                                               "ZoneId",
                                               "ZoneLabel",
                                               True,
                                               Function(providerParam, recordNumber) (bcdIndexType = enmBcdIdxType.BCDIDX_ZONE)))
    End Function

End Class
