Imports Types
Imports XpaCore
Imports DorteTia.VB6Library.VB6SpecialMethods

''' <summary>
''' Checks and side effects for data-port, modem, flow-control and GPS-port fields. Field reads and
''' writes use record 1 unless a record number is passed in.
''' </summary>
Public Class clsData
    Public Sub EnableCCDIFields(ByVal objTier As Itier, ByVal blnCCDIEnabled As Boolean)

        ' And does not short-circuit, so both fields are read every time. The mute is forced off
        ' only when CCDI is off and data options are zero; otherwise it is left as is.
        If Not blnCCDIEnabled And objTier.CurrentProvider.Field("DataOptionsEnabled").ValueLong(1) = 0 Then
            objTier.CurrentProvider.Field("MuteOnFFSKReceiving").ValueLong(1) = dsdbm_enable_t.DSDBM_DISABLED
        End If
    End Sub

    ''' <summary>
    ''' Always returns True. A value of 0 disables the response channel; any other value points it
    ''' at the zone and channel of the GPS poll item.
    ''' </summary>
    Public Function ValidateGPSPollResponseChannelType(ByVal objTier As Itier, ByVal value As Integer, ByVal lngRec As Integer) As Boolean

        If value = 0 Then
            objTier.CurrentProvider.Field("GPSPollResponseChannel").ValueLong(lngRec) = dsdbm_enable_t.DSDBM_DISABLED
        Else
            objTier.CurrentProvider.Field("GPSPollResponseChannelType").ValueLong(lngRec) = dsdbm_iop_direction_t.DSDBM_IOP_DIRECTION_RX
            Dim torsoItem As IdbItem = objTier.CurrentProvider.Items(dsdbm_items_main.DSDBM_GPS_POLL)
            ' Zone and channel always come from record 1 of the poll item, while the target record
            ' is lngRec.
            objTier.CurrentProvider.Field("DSDBM_GPSPOLL_RESPONSE_ZONE_ID").ValueLong(lngRec) = torsoItem.Fields("ZoneID").ValueLong(1)
            objTier.CurrentProvider.Field("DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR").ValueLong(lngRec) = torsoItem.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(1)
            torsoItem = Nothing
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns False only when the user declines the prompt, and then nothing is reset. Passing
    ''' blnMsgDisplay False counts as Yes. Enabling resets nothing.
    ''' </summary>
    Public Function ValidateFFSKModeEnabled(ByVal objTier As Itier, ByVal lngValue As Integer, Optional ByVal blnMsgDisplay As Boolean = True) As Boolean

        If lngValue = dsdbm_enable_t.DSDBM_DISABLED Then
            Dim objStatus As MsgBoxResult
            If blnMsgDisplay Then
                objStatus = objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisWillSetBaudRateControlFlowAndUartWriteDelayBackToTheirDefaultValuesDoYouStillWantToContinue, vbYesNo + vbInformation)
            Else
                objStatus = MsgBoxResult.Yes
            End If
            If objStatus = MsgBoxResult.Yes Then
                objTier.CurrentProvider.Field("DataTMBaudRate").ResetToDefault(1) 'Reset Baud Rate
                objTier.CurrentProvider.Field("DataTMFlowControl").ResetToDefault(1) 'Reset Control Flow
            Else
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' The modem is disabled first. The validation call then resets HSD baud rate and flow control
    ''' without a prompt, and its result is ignored.
    ''' </summary>
    Public Sub TransferConvDataParamsTM8200ToTx9300(ByVal sourceProvider As Iprovider, ByVal destTier As Itier)

        destTier.CurrentProvider.Items(dsdbm_items_main.DSDBM_DATA).Fields("DataTHSDModemEnabled").ValueLong(1) = dsdbm_enable_t.DSDBM_DISABLED      'Disable THSD Modem
        ' A source in Ready state makes the destination fall back to its default power-up state,
        ' not copy Ready.
        If sourceProvider.Items(dsdbm_items_main.DSDBM_DATA).Fields("DataPowerupState").ValueLong(1) = dsdbm_data_powerup_state_t.DSDBM_READY_STATE Then
            destTier.CurrentProvider.Items(dsdbm_items_main.DSDBM_DATA).Fields("DataPowerupState").ResetToDefault(1)                                             'Releave Ready State And Use Default Params
        End If
        ValidateTHSDModemEnabled(destTier, dsdbm_enable_t.DSDBM_DISABLED, False)
    End Sub

    ''' <summary>
    ''' Same contract as ValidateFFSKModeEnabled, but for the HSD baud rate and flow-control fields.
    ''' </summary>
    Public Function ValidateTHSDModemEnabled(ByVal objTier As Itier, ByVal lngValue As dsdbm_enable_t, Optional ByVal blnDisplayMessage As Boolean = True) As Boolean
        If lngValue = dsdbm_enable_t.DSDBM_DISABLED Then
            Dim objStatus As MsgBoxResult
            If blnDisplayMessage Then
                objStatus = objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisWillSetBaudRateAndControlFlowBackToTheirDefaultValuesDoYouStillWantToContinue, vbYesNo + vbInformation)
            Else
                objStatus = MsgBoxResult.Yes
            End If
            If objStatus = MsgBoxResult.Yes Then
                objTier.CurrentProvider.Field("DataHSDBaudRate").ResetToDefault(1) 'Reset Baud Rate
                objTier.CurrentProvider.Field("DataHSDFlowControl").ResetToDefault(1) 'Reset Control Flow
            Else
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Shows an alarm and returns False when CTS or RTS is disabled while any UART in use is set to
    ''' hardware flow control. Otherwise returns True.
    ''' </summary>
    Public Function FinalValidateFlowControl(ByVal objTier As Itier) As Boolean

        'check if CTS and/or RTS are configured as hardware flow control lines and if not is any port set to hardware flow (hope not to)
        Dim hardwareFlowControlSet As Boolean = False
        Dim ctsRtsConfigured As Boolean = False
        Dim AlarmMsg As String = String.Empty

        With objTier.CurrentProvider

            'check CTS and RTS
            Dim iopsItem As IdbItem = .Items(DSDBM_IO_PC_SETTINGS)
            With iopsItem
                ' The flag is set when either line is disabled; Or evaluates both fields.
                If .Fields("IOPCTS").ValueLong(1) = dsdbm_enable_t.DSDBM_DISABLED Or .Fields("IOPRTS").ValueLong(1) = dsdbm_enable_t.DSDBM_DISABLED Then
                    ctsRtsConfigured = True
                End If
            End With
            iopsItem = Nothing

            ' With both lines enabled no UART is inspected and the check passes.
            If ctsRtsConfigured Then

                With .Items(dsdbm_items_main.DSDBM_DATA)

                    If .Fields("DataCMFlowControl").ValueLong(1) = dsdbm_uart_flow_control_t.DSDBM_UART_FLOW_CONTROL_HARDWARE Then
                        hardwareFlowControlSet = True
                    End If

                    ' TM flow control counts only when data options are enabled. HSD flow control
                    ' also needs the THSD modem enabled.
                    If .Fields("DataOptionsEnabled").ValueLong(1) = dsdbm_enable_t.DSDBM_ENABLED Then
                        If .Fields("DataTMFlowControl").ValueLong(1) = dsdbm_uart_flow_control_t.DSDBM_UART_FLOW_CONTROL_HARDWARE Then
                            hardwareFlowControlSet = True
                        End If

                        If .Fields("DataTHSDModemEnabled").ValueLong(1) = dsdbm_enable_t.DSDBM_ENABLED Then
                            If .Fields("DataHSDFlowControl").ValueLong(1) = dsdbm_uart_flow_control_t.DSDBM_UART_FLOW_CONTROL_HARDWARE Then
                                hardwareFlowControlSet = True
                            End If
                        End If
                    End If
                End With

                'can't have CTS and RTS disable with hardware flow control set on any of the UARTs
                If .Items.Exists(dsdbm_items_main.DSDBM_RS232_ADDITIONAL_SERIAL_PORT_SETTINGS) Then
                    With .Items(dsdbm_items_main.DSDBM_RS232_ADDITIONAL_SERIAL_PORT_SETTINGS)
                        If .Fields("DSDBM_PPP_SERIAL_PORT_ENABLED").ValueLong(1) = dsdbm_enable_t.DSDBM_ENABLED And .Fields("DSDBM_PPP_SERIAL_PORT_FLOW_CONTROL").ValueLong(1) = dsdbm_uart_flow_control_t.DSDBM_UART_FLOW_CONTROL_HARDWARE Then hardwareFlowControlSet = True
                    End With
                End If

            End If

        End With

        If hardwareFlowControlSet Then
            If IsApcoProgTier(ByVal6(objTier.TierName)) Then
                AlarmMsg = TerminalSupportSoftwareResources.Properties.Resources.CtsAndRtsHardwareFlowControlLinesMustBeDefinedWhenHardwareFlowControlIsUsedInCommandModeTransparentM
            Else
                AlarmMsg = TerminalSupportSoftwareResources.Properties.Resources.CtsAndRtsHardwareFlowControlLinesMustBeDefinedWhenCommandModeOrFfskOrThsdTransparentModeHardwareFlow
            End If

            objTier.Messenger.MsgBox(AlarmMsg, vbOKOnly + vbExclamation)
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Returns False when the user declines to move conflicting ports, and then no field is
    ''' changed. Disabling never prompts and resets the GPS serial port.
    ''' </summary>
    Public Function OnChangeGPSPortEnabled(ByVal objTier As Itier, ByVal lngEnabledState As Integer, ByVal lngRecordNr As Integer) As Boolean
        Dim objStatus As MsgBoxResult, strEnablesClobbered As String = String.Empty
        Dim strMsg As String
        Dim blnProceed As Boolean
        Dim strMicPortLabel As String = String.Empty
        Dim strMap27PortLabel As String = String.Empty
        Dim strMap27PortEnFldName As String
        Dim strMap27PortSerialFldName As String

        Dim eSerialPortEnabled As dsdbm_enable_t = lngEnabledState

        blnProceed = True
        ' The RAP/MAP27 field names depend on the provider and are resolved before any field is
        ' read.
        strMap27PortSerialFldName = gobjLocalTier.SerialPortSettings.RapOrMap27SerialPortFieldName(objTier.CurrentProvider)
        strMap27PortEnFldName = gobjLocalTier.SerialPortSettings.RapOrMap27EnabledFieldName(objTier.CurrentProvider)

        'check it doesn't clobber MIC port settings
        If eSerialPortEnabled = dsdbm_enable_t.DSDBM_ENABLED Then
            With objTier.CurrentProvider.Items(dsdbm_items_main.DSDBM_DATA)
                strMicPortLabel = objTier.Messenger.GetFieldLabel("DataCCDIPort")
                strMap27PortLabel = objTier.Messenger.GetFieldLabel(strMap27PortSerialFldName)

                ' APCO programming tiers check only the CCDI port. Other tiers also check the
                ' RAP/MAP27 port.
                If IsApcoProgTier(objTier.CurrentTierInfo.TierName) Then
                    If .Fields("DSDBM_DATA_CCDI_ENABLED").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_ENABLED And .Fields("DataCCDIPort").ValueLong(lngRecordNr) = dsdbm_data_port_source_t.DSDBM_DATA_DATA_SOURCE_AUX Then
                        'If MIC is GPS Port clobbering and not allowed by all radio 8000 variants earlier than v8 in same talkgroup
                        If objTier.CurrentProvider.Items(dsdbm_items_main.DSDBM_GPS).Fields("GPSSerialPort").ValueLong(lngRecordNr) = dsdbm_gps_serial_port_source_t.DSDBM_SERIAL_PORT_SOURCE_AUX Then
                            'warn user that the MIC would be rewritten to MIC port when GPS port is enabled
                            strEnablesClobbered = TerminalSupportSoftwareResources.Properties.Resources.The_Tk0_IsCurrentlySetToAuxWhichIsTheGpsPortDefaultIfYouContinueThe_Tk0_WillBeSetToMicDoYouWantToCon
                            objStatus = objTier.Messenger.MsgBox(strEnablesClobbered, vbYesNo + vbInformation, strMicPortLabel)
                            If objStatus = vbYes Then
                                'MIC is on AUX/GPS port and User has allowed the MIC port to be set to default
                                If .Fields("DSDBM_DATA_CCDI_ENABLED").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_ENABLED Then .Fields("DataCCDIPort").ValueLong(lngRecordNr) = dsdbm_data_port_source_t.DSDBM_DATA_DATA_SOURCE_SER
                            Else
                                blnProceed = False
                            End If
                        End If
                    End If

                Else 'Ap GP
                    ' Either port on AUX triggers the prompt. The whole condition is evaluated,
                    ' because Or does not short-circuit.
                    If (.Fields("DSDBM_DATA_CCDI_ENABLED").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_ENABLED And .Fields("DataCCDIPort").ValueLong(lngRecordNr) = dsdbm_data_port_source_t.DSDBM_DATA_DATA_SOURCE_AUX) _
                        Or (.Fields(strMap27PortEnFldName).ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_ENABLED And .Fields(strMap27PortSerialFldName).ValueLong(lngRecordNr) = dsdbm_rs232_map27_serial_port_source_t.DSDBM_MAP27_SERIAL_PORT_SOURCE_AUX) Then
                        If objTier.CurrentProvider.Items(dsdbm_items_main.DSDBM_GPS).Fields("GPSSerialPort").ValueLong(lngRecordNr) = dsdbm_gps_serial_port_source_t.DSDBM_SERIAL_PORT_SOURCE_AUX Then
                            strEnablesClobbered = TerminalSupportSoftwareResources.Properties.Resources.The_Tk0_Andor_Tk1_IsCurrentlySetToAuxWhichIsTheGpsPortDefaultIfYouContinueThe_Tk0_Andor_Tk1_WillBeSe
                            objStatus = objTier.Messenger.MsgBox(strEnablesClobbered, vbYesNo + vbInformation, strMicPortLabel, strMap27PortLabel)
                            If objStatus = vbYes Then                                                           'Disable the clobbering ports and Apply the changed value
                                ' Each port moves to SER only if its own enable is set, since only
                                ' one of them may have caused the prompt.
                                If .Fields("DSDBM_DATA_CCDI_ENABLED").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_ENABLED Then .Fields("DataCCDIPort").ValueLong(lngRecordNr) = dsdbm_data_port_source_t.DSDBM_DATA_DATA_SOURCE_SER
                                If .Fields(strMap27PortEnFldName).ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_ENABLED Then .Fields(strMap27PortSerialFldName).ValueLong(lngRecordNr) = dsdbm_rs232_map27_serial_port_source_t.DSDBM_MAP27_SERIAL_PORT_SOURCE_SER
                            Else
                                blnProceed = False
                            End If
                        End If
                    End If
                End If
            End With
        End If

        If blnProceed Then
            If eSerialPortEnabled = dsdbm_enable_t.DSDBM_DISABLED Then
                ' The reset targets record 1 regardless of lngRecordNr.
                objTier.CurrentProvider.Field("GPSSerialPort").ResetToDefault(1)
            Else
                ' Runs after any port moves, so the baud-rate check sees the final port
                ' assignment.
                gobjLocalTier.SerialPortSettings.EnsureBaudRateValidForPortableGps(objTier.CurrentProvider)
            End If
        End If

        Return blnProceed
    End Function

End Class
