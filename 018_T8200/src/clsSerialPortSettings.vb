''' <summary>
''' Keeps the serial-port features (GPS, CCDI, MAP27 or RAP, PPP, PAI) from clashing on a port, and
''' keeps baud rate and flow control legal for the chosen port. Ports are stored as indexes 0 to 5,
''' as listed in LookupPortString, and 0 is the Mic port.
''' </summary>
Public Class clsSerialPortSettings

    ''' <summary>
    ''' Maps a port index to its display name: 0 Mic, 1 Aux, 2 internal options, 3 front-panel
    ''' internal connector, 4 Acc, 5 PPP. The names are used in messages and for matching combo text
    ''' in CanEnablePort. Any other value gives an empty string.
    ''' </summary>
    Private Function LookupPortString(ByVal portValue As Integer) As String
        Select Case portValue
            Case 0
                Return TerminalSupportSoftwareResources.Properties.Resources.Mic
            Case 1
                Return TerminalSupportSoftwareResources.Properties.Resources.Aux
            Case 2
                Return TerminalSupportSoftwareResources.Properties.Resources.InternalOptions
            Case 3
                Return TerminalSupportSoftwareResources.Properties.Resources.FrontPanelInternalConnector
            Case 4
                Return TerminalSupportSoftwareResources.Properties.Resources.Acc
            Case 5
                Return TerminalSupportSoftwareResources.Properties.Resources.PPP
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Maps a flow-control field, in any letter case, to the port field it governs. Unknown fields
    ''' give an empty string.
    ''' </summary>
    Private Function LookupPortFromFlowControl(ByVal objTier As Types.Itier, ByVal strFlowControlField As String) As String
        Select Case UCase(strFlowControlField)
            Case "DATATMFLOWCONTROL", "DATACMFLOWCONTROL", "DATAHSDFLOWCONTROL"
                Return "DATACCDIPORT"
            Case "DSDBM_PPP_SERIAL_PORT_FLOW_CONTROL"
                Return "DSDBM_PPP_SERIAL_PORT"
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Returns True when strField can move to lngNewSerialPort without a clash. Not every pair
    ''' clashes: CCDI may share a port with MAP27/RAP and with PAI. On a clash, strProtocol gets
    ''' this field's protocol and strOtherProtocol gets the first clashing one in ElseIf order,
    ''' which is what the user is shown. Unknown field names return False, and the name match is
    ''' case-sensitive.
    ''' </summary>
    Private Function IsPortFree(ByVal objTier As Types.Itier, ByVal strField As String, ByVal lngNewSerialPort As Integer, Optional ByRef strProtocol As String = "", Optional ByRef strOtherProtocol As String = "") As Boolean
        Dim blnIsGpsUsing, _
            blnIsCcdiUsing, _
            blnIsMap27Using, _
            blnIsPppUsing, _
            lblnIsPaiUsing, _
            lblnResults As Boolean

        GetPortEnabledStates(objTier, lngNewSerialPort, blnIsGpsUsing, blnIsCcdiUsing, blnIsMap27Using, blnIsPppUsing, lblnIsPaiUsing)
        Select Case strField
            Case "GPSSerialPort"
                lblnResults = Not (blnIsCcdiUsing Or blnIsMap27Using Or blnIsPppUsing Or lblnIsPaiUsing)
                If Not lblnResults Then
                    strProtocol = "GPS"
                    If blnIsCcdiUsing Then
                        strOtherProtocol = "CCDI"
                    ElseIf blnIsMap27Using Then
                        strOtherProtocol = RapOrMap27ProtocolName(objTier.CurrentProvider)
                    ElseIf blnIsPppUsing Then
                        strOtherProtocol = "PPP"
                    ElseIf lblnIsPaiUsing Then
                        strOtherProtocol = "PAI"
                    End If
                End If

            Case "DataCCDIPort"
                lblnResults = Not blnIsGpsUsing AndAlso Not blnIsPppUsing
                If Not lblnResults Then
                    strProtocol = "CCDI"
                    If blnIsGpsUsing Then
                        strOtherProtocol = "GPS"
                    ElseIf blnIsPppUsing Then
                        strOtherProtocol = "PPP"
                    End If
                End If

            Case "DSDBM_MAP27_SERIAL_PORT", "DSDBM_RAP_SERIAL_PORT"
                lblnResults = Not blnIsGpsUsing AndAlso Not blnIsPppUsing AndAlso Not lblnIsPaiUsing
                If Not lblnResults Then
                    strProtocol = RapOrMap27ProtocolName(objTier.CurrentProvider)
                    If blnIsGpsUsing Then
                        strOtherProtocol = "GPS"
                    ElseIf blnIsPppUsing Then
                        strOtherProtocol = "PPP"
                    ElseIf lblnIsPaiUsing Then
                        strOtherProtocol = "PAI"
                    End If
                End If

            Case "DSDBM_PPP_SERIAL_PORT"
                lblnResults = Not blnIsGpsUsing AndAlso Not blnIsCcdiUsing AndAlso Not blnIsMap27Using AndAlso Not lblnIsPaiUsing
                If Not lblnResults Then
                    strProtocol = "PPP"
                    If blnIsCcdiUsing Then
                        strOtherProtocol = "CCDI"
                    ElseIf blnIsMap27Using Then
                        strOtherProtocol = RapOrMap27ProtocolName(objTier.CurrentProvider)
                    ElseIf blnIsGpsUsing Then
                        strOtherProtocol = "GPS"
                    ElseIf lblnIsPaiUsing Then
                        strOtherProtocol = "PAI"
                    End If
                End If

            Case "DSDBM_DMR_DIAG_PAI_SERIAL_PORT"
                lblnResults = Not blnIsGpsUsing AndAlso Not blnIsMap27Using AndAlso Not blnIsPppUsing
                If Not lblnResults Then
                    strProtocol = "PAI"
                    If blnIsMap27Using Then
                        strOtherProtocol = RapOrMap27ProtocolName(objTier.CurrentProvider)
                    ElseIf blnIsGpsUsing Then
                        strOtherProtocol = "GPS"
                    ElseIf blnIsPppUsing Then
                        strOtherProtocol = "PPP"
                    End If
                End If

            Case Else
                Return False
        End Select
        Return lblnResults
    End Function

    ''' <summary>
    ''' The PPP and PAI flags are only assigned when items 236 and 140 exist, so callers must pass
    ''' them in as False. IsPortFree does this by passing fresh locals.
    ''' </summary>
    Private Sub GetPortEnabledStates(ByVal objTier As Types.Itier, ByVal lngNewSerialPort As Integer, ByRef blnIsGpsUsing As Boolean, ByRef blnIsCcdiUsing As Boolean, ByRef blnIsMap27Using As Boolean, ByRef blnIsPppUsing As Boolean, ByRef blnIsPaiUsing As Boolean)
        Dim uutItem, gpsItem, ccdiItem, pppItem As Types.IdbItem
        Dim provider As Types.Iprovider

        provider = objTier.CurrentProvider
        gpsItem = provider.Items(69)
        blnIsGpsUsing = ((gpsItem.Fields("DSDBM_GPS_SERIAL_PORT_ENABLED").ValueLong = 1) And (gpsItem.Fields("GPSSerialPort").ValueLong = lngNewSerialPort))

        ccdiItem = provider.Items(9)

        blnIsCcdiUsing = ((ccdiItem.Fields("DSDBM_DATA_CCDI_ENABLED").ValueLong = 1) And (ccdiItem.Fields("DataCCDIPort").ValueLong = lngNewSerialPort))
        blnIsMap27Using = ((ccdiItem.Fields(RapOrMap27EnabledFieldName(objTier.CurrentProvider)).ValueLong = 1) And (ccdiItem.Fields(RapOrMap27SerialPortFieldName(objTier.CurrentProvider)).ValueLong = lngNewSerialPort))

        If provider.Items.Exists(236) Then
            pppItem = provider.Items(236)
            blnIsPppUsing = ((pppItem.Fields("DSDBM_PPP_SERIAL_PORT_ENABLED").ValueLong = 1) And (pppItem.Fields("DSDBM_PPP_SERIAL_PORT").ValueLong = lngNewSerialPort))
        End If

        If provider.Items.Exists(140) Then
            uutItem = provider.Items(140)
            If uutItem.Fields.Exists("DSDBM_DMR_DIAG_PAI_SERIAL_PORT") Then
                ' If item 140 lacks the PAI port field, PAI never counts as using a port.
                blnIsPaiUsing = ((uutItem.Fields("DSDBM_MPT_DIAGNOSTICS_PAI").ValueLong = 1) And (uutItem.Fields("DSDBM_DMR_DIAG_PAI_SERIAL_PORT").ValueLong = lngNewSerialPort))
            Else
                blnIsPaiUsing = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Every enable argument defaults to 0, so a call turns on only the features it names and
    ''' writes 0 to every other enable field. Callers rely on this to leave exactly one feature
    ''' group active. Item 236 is written without an existence check, so the destination must carry
    ''' it.
    ''' </summary>
    Private Sub EnableDisableSerialPorts(ByVal destProvider As Types.Iprovider,
        Optional ByVal enableGps As dsdbm_enable_t = 0,
        Optional ByVal enableCcdi As dsdbm_enable_t = 0,
        Optional ByVal enableMap27 As dsdbm_enable_t = 0,
        Optional ByVal enablePpp As dsdbm_enable_t = 0,
        Optional ByVal enablePai As dsdbm_enable_t = 0)

        Dim gpsItem As Types.IdbItem = destProvider.Items(69)
        ' While GPS sits on port 2 its enable field is left untouched, whatever enableGps says.
        If gpsItem.Fields("GPSSerialPort").ValueLong <> 2 Then
            gpsItem.Fields("DSDBM_GPS_SERIAL_PORT_ENABLED").ValueLong = enableGps
        End If
        gpsItem = Nothing

        Dim ccdiItem As Types.IdbItem = destProvider.Items(9)
        ccdiItem.Fields("DSDBM_DATA_CCDI_ENABLED").ValueLong = enableCcdi
        ccdiItem.Fields(RapOrMap27EnabledFieldName(destProvider)).ValueLong = enableMap27
        ccdiItem = Nothing

        destProvider.Items(236).Fields("DSDBM_PPP_SERIAL_PORT_ENABLED").ValueLong = enablePpp

        If destProvider.Items.Exists(140) Then
            destProvider.Items(140).Fields("DSDBM_MPT_DIAGNOSTICS_PAI").ValueLong = enablePai
        End If

    End Sub

    ''' <summary>
    ''' At most one feature group stays enabled on the destination, chosen in the order GPS, then
    ''' CCDI with MAP27/RAP (carried together), then PPP, then PAI. GPS on port 2 does not count as
    ''' enabled. If nothing is enabled, the destination's enable fields are left as they are. The
    ''' portable GPS baud rule runs in every case.
    ''' </summary>
    Public Sub TransferToPortable(ByVal sourceProvider As Types.Iprovider, ByVal destProvider As Types.Iprovider)
        Dim lblnGpsEnabled, lblnCcdiEnabled, lblnMap27Enabled, lblnPppEnabled, lblnPaiEnabled As Boolean
        Dim lenumCcdiValue, lenumMap27Value As dsdbm_enable_t

        Dim gpsItem As Types.IdbItem = sourceProvider.Items(69)
        lblnGpsEnabled = (gpsItem.Fields("DSDBM_GPS_SERIAL_PORT_ENABLED").ValueLong = 1) AndAlso (gpsItem.Fields("GPSSerialPort").ValueLong <> 2)
        gpsItem = Nothing

        Dim ccdiItem As Types.IdbItem = sourceProvider.Items(9)
        lblnCcdiEnabled = ccdiItem.Fields("DSDBM_DATA_CCDI_ENABLED").ValueLong = 1
        lblnMap27Enabled = ccdiItem.Fields(RapOrMap27EnabledFieldName(sourceProvider)).ValueLong = 1
        ccdiItem = Nothing

        If sourceProvider.Items.Exists(236) Then
            lblnPppEnabled = sourceProvider.Items(236).Fields("DSDBM_PPP_SERIAL_PORT_ENABLED").ValueLong = 1
        End If
        If sourceProvider.Items.Exists(140) Then
            lblnPaiEnabled = sourceProvider.Items(140).Fields("DSDBM_MPT_DIAGNOSTICS_PAI").ValueLong = 1
        End If

        If lblnGpsEnabled Then
            EnableDisableSerialPorts(destProvider, enableGps:=dsdbm_enable_t.DSDBM_ENABLED)
        ElseIf lblnCcdiEnabled Or lblnMap27Enabled Then
            lenumCcdiValue = If(lblnCcdiEnabled, dsdbm_enable_t.DSDBM_ENABLED, dsdbm_enable_t.DSDBM_DISABLED)
            lenumMap27Value = If(lblnMap27Enabled, dsdbm_enable_t.DSDBM_ENABLED, dsdbm_enable_t.DSDBM_DISABLED)
            EnableDisableSerialPorts(destProvider, enableCcdi:=lenumCcdiValue, enableMap27:=lenumMap27Value)
        ElseIf lblnPppEnabled Then
            EnableDisableSerialPorts(destProvider, enablePpp:=dsdbm_enable_t.DSDBM_ENABLED)
        ElseIf lblnPaiEnabled Then
            EnableDisableSerialPorts(destProvider, enablePai:=dsdbm_enable_t.DSDBM_ENABLED)
        End If

        EnsureBaudRateValidForPortableGps(destProvider)

    End Sub

    ''' <summary>
    ''' Permit repeater operations excludes port 1 (Aux) for an enabled GPS and for an enabled CCDI.
    ''' GPS is checked first, so at most one message is shown per call.
    ''' </summary>
    Public Function ValidateCcdiAndGpsPort(ByVal tier As Types.Itier) As Boolean
        If tier.CurrentProvider.Items(69).Fields("DSDBM_GPS_SERIAL_PORT_ENABLED").ValueLong = 1 AndAlso tier.CurrentProvider.Items(69).Fields("GPSSerialPort").ValueLong = 1 AndAlso tier.CurrentProvider.Items(34).Fields("DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS").ValueLong = 1 Then
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotHavePermitRepeaterOperationsEnabledAndGpsSerialPortSetToAuxAtTheSameTime, vbExclamation)
            Return False
        End If

        If tier.CurrentProvider.Items(9).Fields("DSDBM_DATA_CCDI_ENABLED").ValueLong = 1 AndAlso tier.CurrentProvider.Items(9).Fields("DataCCDIPort").ValueLong = 1 AndAlso tier.CurrentProvider.Items(34).Fields("DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS").ValueLong = 1 Then
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotHavePermitRepeaterOperationsEnabledAndCcdiUartPortSetToAuxAtTheSmaeTime, vbExclamation)
            Return False
        End If

        Return True
    End Function


    ''' <summary>
    ''' Tells the user and returns False when the new rate is not allowed on the field's current
    ''' port.
    ''' </summary>
    Public Function IsValidBaudRateChange(ByVal objTier As Types.Itier, ByVal strField As String, ByVal lngNewBaudRate As XpaCore.hwscom_baudRate_t) As Boolean
        Dim strPortField As String = String.Empty
        Dim strMsg As String = String.Empty
        Dim intPortValue As Integer
        Dim intTable As Integer
        Dim lblnResults As Boolean = False

        Select Case strField
            Case "DataCMBaudRate", "DataTMBaudRate", "DataHSDBaudRate"
                intTable = 9
                strPortField = "DataCCDIPort"
            Case "GPSBaudRate"
                intTable = 69
                strPortField = "GPSSerialPort"
            Case "DSDBM_MAP27_SERIAL_PORT_BAUD_RATE", "DSDBM_RAP_SERIAL_PORT_BAUD_RATE"
                intTable = 9
                strPortField = RapOrMap27SerialPortFieldName(objTier.CurrentProvider)
            Case "DSDBM_PPP_SERIAL_PORT_BAUD_RATE"
                intTable = 236
                strPortField = "DSDBM_PPP_SERIAL_PORT"
            Case "DSDBM_DMR_DIAG_PAI_SERIAL_PORT_BAUD_RATE"
                ' Since the PAI port is not User Selectable (and is hard coded to Unified Aux), there's no need to assert that internal/mic baud rate option is not selected.
                Return True
        End Select

        intPortValue = objTier.CurrentProvider.Items(intTable).Fields(strPortField).ValueLong()

        ' Rate 7 is only accepted on port 0 (Mic) or port 4 (Acc), except on DMR and APCO Phase 2
        ' tiers, where any rate passes. PAI returns before this because its port is never read.
        If Not (IsDMRTier(objTier.CurrentTierInfo.TierName) OrElse IsApcoPhase2Tier(objTier.CurrentTierInfo.TierName)) AndAlso (intPortValue <> 0 And intPortValue <> 4) Then

            lblnResults = (lngNewBaudRate <> 7)
            If Not lblnResults Then
                strMsg = TerminalSupportSoftwareResources.Properties.Resources.OnlyThe_Tk0_PortIsCapableOf1152KBaud
                objTier.Messenger.MsgBox(strMsg, vbInformation, LookupPortString(0))
            End If
            Return lblnResults
        End If

        Return True
    End Function


    ''' <summary>
    ''' True only when the value actually changes and the current port is 0 (Mic). Unknown fields
    ''' give False. The field-to-item map must stay in step with IsChangeToMicPort and
    ''' IsAssignedMicPort.
    ''' </summary>
    Private Function IsChangeFromMicPort(ByVal objTier As Types.Itier, ByVal strField As String, ByVal lngNewPort As Integer) As Boolean
        Dim lngCurPort As Integer
        Dim lngItemId As Int32

        With objTier.CurrentProvider
            Select Case strField
                Case "DataCCDIPort", "DSDBM_MAP27_SERIAL_PORT", "DSDBM_RAP_SERIAL_PORT"
                    lngItemId = 9
                Case "GPSSerialPort"
                    lngItemId = 69
                Case "DSDBM_PPP_SERIAL_PORT"
                    lngItemId = 236
                Case "DSDBM_DMR_DIAG_PAI_SERIAL_PORT"
                    lngItemId = 140
                Case Else
                    Return False
            End Select
        End With

        lngCurPort = objTier.CurrentProvider.Items(lngItemId).Fields(strField).ValueLong
        If lngCurPort <> lngNewPort Then
            Return (lngCurPort = 0)
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' True only when the value actually changes and the new port is 0 (Mic).
    ''' </summary>
    Private Function IsChangeToMicPort(ByVal objTier As Types.Itier, ByVal strField As String, ByVal lngNewPort As Integer) As Boolean
        Dim lngCurPort As Integer
        Dim lngItemId As Int32

        With objTier.CurrentProvider
            Select Case strField
                Case "DataCCDIPort", "DSDBM_MAP27_SERIAL_PORT", "DSDBM_RAP_SERIAL_PORT"
                    lngItemId = 9
                Case "GPSSerialPort"
                    lngItemId = 69
                Case "DSDBM_PPP_SERIAL_PORT"
                    lngItemId = 236
                Case "DSDBM_DMR_DIAG_PAI_SERIAL_PORT"
                    lngItemId = 140
                Case Else
                    Return False
            End Select
        End With

        lngCurPort = objTier.CurrentProvider.Items(lngItemId).Fields(strField).ValueLong
        If lngCurPort <> lngNewPort Then
            Return (lngNewPort = 0)
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Sets hardware flow control (2) to none (0) on the three CCDI data fields or on the PPP
    ''' field. In silent mode it clears without asking; otherwise answering No returns False and
    ''' nothing changes. Any other field returns True untouched.
    ''' </summary>
    Private Function ValidateFlowControl(ByVal objTier As Types.Itier, ByVal strField As String,
                       Optional ByVal blnSilent As Boolean = False) As Boolean
        Dim strMsg As String = String.Empty

        If strField = "DataCCDIPort" Then
            With objTier.CurrentProvider
                If .Field("DataCMFlowControl").ValueLong = 2 Or _
                    .Field("DataTMFlowControl").ValueLong = 2 Or _
                    .Field("DataHSDFlowControl").ValueLong = 2 Then

                    If Not blnSilent Then
                        strMsg = TerminalSupportSoftwareResources.Properties.Resources.FlowControlCanNotBeSetToHardwareWhenTheDataPortIsSetToMicIfYouContinueTheFlowControlFieldsThatAreSet
                        If objTier.Messenger.MsgBox(strMsg, vbInformation + vbYesNo) = vbNo Then
                            Return False
                        End If
                    End If

                    If .Field("DataCMFlowControl").ValueLong = 2 Then
                        .Field("DataCMFlowControl").ValueLong = 0
                    End If
                    If .Field("DataTMFlowControl").ValueLong = 2 Then
                        .Field("DataTMFlowControl").ValueLong = 0
                    End If
                    If .Field("DataHSDFlowControl").ValueLong = 2 Then
                        .Field("DataHSDFlowControl").ValueLong = 0
                    End If
                End If
            End With

        ElseIf strField = "DSDBM_PPP_SERIAL_PORT" Then
            With objTier.CurrentProvider.Field("DSDBM_PPP_SERIAL_PORT_FLOW_CONTROL")
                If .ValueLong = 2 Then
                    If Not blnSilent Then
                        strMsg = TerminalSupportSoftwareResources.Properties.Resources.FlowControlCanNotBeSetToHardwareWhenTheDataPortIsSetToMicIfYouContinuePppFlowControlWillBeSetToNoneD
                        If objTier.Messenger.MsgBox(strMsg, vbInformation + vbYesNo) = vbNo Then
                            Return False
                        End If
                    End If
                    .ValueLong = 0
                End If
            End With
        End If

        Return True
    End Function

    ''' <summary>
    ''' Silently resets rate 7 on every listed port that is not on Mic, except on DMR and APCO Phase
    ''' 2 tiers. The empty branches are the skip cases. The PAI port is not listed because its rate
    ''' is never checked.
    ''' </summary>
    Public Sub ValidateAllBaudRates(ByVal objTier As Types.Itier)
        Dim varFieldsToCheck() As String
        Dim lngCount As Integer
        varFieldsToCheck = {"GPSSerialPort", "DataCCDIPort", RapOrMap27SerialPortFieldName(objTier.CurrentProvider), "DSDBM_PPP_SERIAL_PORT"}
        For lngCount = 0 To DorteTia.VB6Library.VB6ArrayMethods.UBound6(varFieldsToCheck, 1)
            If IsAssignedMicPort(objTier, varFieldsToCheck(lngCount)) Then
            ElseIf (IsDMRTier(objTier.CurrentTierInfo.TierName) Or IsApcoPhase2Tier(objTier.CurrentTierInfo.TierName)) Then
            Else
                IsChangeFromMicPortOk(objTier, varFieldsToCheck(lngCount), True)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Checks whether the rates tied to strField allow leaving Mic. If no rate is 7 there is
    ''' nothing to do. Otherwise the user is asked, unless blnSilent is set. On Yes, or in silent
    ''' mode, each rate at 7 is set to 5, the default the message refers to. False means the user
    ''' declined and nothing was written.
    ''' </summary>
    Private Function IsChangeFromMicPortOk(ByVal objTier As Types.Itier, _
                        ByVal strField As String, _
                        Optional ByVal blnSilent As Boolean = False) _
                        As Boolean

        Dim strMsg As String = String.Empty
        Dim lblnResults As Boolean = True
        Dim strMapField As String

        With objTier.CurrentProvider
            Select Case strField
                Case "DataCCDIPort"
                    If .Items(9).Fields("DataCMBaudRate").ValueLong = 7 Then
                        lblnResults = False
                    ElseIf .Items(9).Fields("DataTMBaudRate").ValueLong = 7 Then
                        lblnResults = False
                    ElseIf .Items(9).Fields("DataHSDBaudRate").ValueLong = 7 Then
                        lblnResults = False
                    End If
                Case "GPSSerialPort"
                    lblnResults = (.Items(69).Fields("GPSBaudRate").ValueLong <> 7)
                Case "DSDBM_MAP27_SERIAL_PORT", "DSDBM_RAP_SERIAL_PORT"
                    strMapField = RapOrMap27BaudRateFieldName(objTier.CurrentProvider)
                    lblnResults = (.Items(9).Fields(strMapField).ValueLong <> 7)
                Case "DSDBM_PPP_SERIAL_PORT"
                    If .Items.Exists(236) Then
                        lblnResults = (.Items(236).Fields("DSDBM_PPP_SERIAL_PORT_BAUD_RATE").ValueLong <> 7)
                    Else
                        lblnResults = True
                    End If
                Case "DSDBM_DMR_DIAG_PAI_SERIAL_PORT"
                    ' Since the PAI port is not User Selectable (and is hard coded to Unified Aux), there's no need to assert that internal/mic baud rate option is not selected.
                    lblnResults = True
            End Select

            If lblnResults Then Return True

            If Not blnSilent Then
                strMsg = TerminalSupportSoftwareResources.Properties.Resources.OnlyTheMicPortIsCapableOf1152KBaud_Tk0_ChangingThePortWillChangeOneOrMoreBaudRatesToTheirDefaultValu
                lblnResults = (objTier.Messenger.MsgBox(strMsg, vbInformation + vbYesNo, System.Environment.NewLine) = vbYes)
            Else
                lblnResults = True
            End If

            If lblnResults Then
                Select Case strField
                    Case "DataCCDIPort"
                        If .Items(9).Fields("DataCMBaudRate").ValueLong = 7 Then
                            .Items(9).Fields("DataCMBaudRate").ValueLong = 5
                        End If
                        If .Items(9).Fields("DataTMBaudRate").ValueLong = 7 Then
                            .Items(9).Fields("DataTMBaudRate").ValueLong = 5
                        End If
                        If .Items(9).Fields("DataHSDBaudRate").ValueLong = 7 Then
                            .Items(9).Fields("DataHSDBaudRate").ValueLong = 5
                        End If
                    Case "GPSSerialPort"
                        .Items(69).Fields("GPSBaudRate").ValueLong = 5
                    Case "DSDBM_MAP27_SERIAL_PORT", "DSDBM_RAP_SERIAL_PORT"
                        strMapField = RapOrMap27BaudRateFieldName(objTier.CurrentProvider)
                        .Items(9).Fields(strMapField).ValueLong = 5
                    Case "DSDBM_PPP_SERIAL_PORT"
                        If .Items.Exists(236) Then
                            .Items(236).Fields("DSDBM_PPP_SERIAL_PORT_BAUD_RATE").ValueLong = 5
                        End If
                    Case "DSDBM_DMR_DIAG_PAI_SERIAL_PORT"
                        ' Since the PAI port is not User Selectable (and is hard coded to Unified Aux), there's no need to assert that internal/mic baud rate option is not selected.
                End Select
            End If
        End With

        Return lblnResults
    End Function

    ''' <summary>
    ''' Turns a port-using feature on or off. When enabling, the chosen port is written to the item
    ''' before CanChangeEnabledState runs.
    ''' </summary>
    Public Function CanEnablePort(ByVal objTier As Types.Itier,
                         ByVal strField As String,
                         ByVal lngEnabledDisabled As Integer,
                         Optional ByVal blnForceAssign As Boolean = False) _
                         As Boolean
        Dim strPortValue As String = String.Empty
        Dim strSubVal As String = String.Empty
        Dim strOtherVals As String = String.Empty
        Dim strAllVals As String = String.Empty
        Dim lngCount As Integer
        Dim strMsg As String = String.Empty
        Dim intTable As Integer
        Dim varParams() As String

        Select Case strField
            Case "DSDBM_GPS_SERIAL_PORT_ENABLED"
                intTable = 69
                strPortValue = "GPSSerialPort"
            Case "DSDBM_DATA_CCDI_ENABLED"
                intTable = 9
                strPortValue = "DataCCDIPort"
            Case "DSDBM_DATA_MAP27_ENABLED", "DSDBM_DATA_RAP_ENABLED"
                intTable = 9
                strPortValue = RapOrMap27SerialPortFieldName(objTier.CurrentProvider)
            Case "DSDBM_PPP_SERIAL_PORT_ENABLED"
                intTable = 236
                strPortValue = "DSDBM_PPP_SERIAL_PORT"
            Case "DSDBM_MPT_DIAGNOSTICS_PAI"
                intTable = 140
                strPortValue = "DSDBM_DMR_DIAG_PAI_SERIAL_PORT"
                If Not objTier.CurrentProvider.DoesFieldExist("DSDBM_DMR_DIAG_PAI_SERIAL_PORT") Then
                    Return True
                End If
            Case Else
                Return False
        End Select

        ' If the value is already set, no need to go through all of this...
        If objTier.CurrentProvider.Items(intTable).Fields(strField).ValueLong() = lngEnabledDisabled And Not blnForceAssign Then
            ' False here means there was nothing to change, not that the port is busy.
            ' blnForceAssign makes the full check run anyway.
            Return False
        End If

        ' Disabling skips the port search. ValidateFlowControl then runs silently, so hardware
        ' flow control on the CCDI or PPP fields is set to none without a prompt, and its result
        ' is ignored.
        If lngEnabledDisabled = 0 Then
            ' We are turning the port off.
            ' Can't just assign it to zero, must still do compatibility check
            ' in case CCDI off and MAP27 on or vice versa.
            CanEnablePort = CanChangeEnabledState(objTier, strField, lngEnabledDisabled)
            ValidateFlowControl(objTier, strPortValue, True)

        Else
            ' We are trying to enable the port, search through all the possibilities
            ' for port availability

            strAllVals = vbNullString

            ' Tries ports 1 to 5 in index order and takes the first one that appears in this
            ' field's combo list and that IsPortFree accepts. The combo test is a substring match
            ' of the LookupPortString text against the combo items string.
            lngCount = 0
            Do
                If InStr(1, objTier.CurrentProvider.GetComboItemsStringByUIID(strPortValue), LookupPortString(lngCount)) > 0 Then
                    If lngCount <> 0 Then
                        ' Don't look to assign a CCDI port to zero (mic)
                        CanEnablePort = IsPortFree(objTier, strPortValue, lngCount, strSubVal, strOtherVals)
                        If CanEnablePort Then
                            ' Moving off Mic means any rate at 7 must be reset first, which is
                            ' done silently here. DMR and APCO Phase 2 tiers are exempt, as they
                            ' are everywhere else in this class.
                            If (IsChangeFromMicPort(objTier, strPortValue, lngCount)) AndAlso _
                                Not (IsDMRTier(objTier.CurrentTierInfo.TierName) Or IsApcoPhase2Tier(objTier.CurrentTierInfo.TierName)) Then
                                IsChangeFromMicPortOk(objTier, strPortValue, True)
                            End If
                            objTier.CurrentProvider.Items(intTable).Fields(strPortValue).ValueLong = lngCount
                            Exit Do
                        Else
                            ' Collects each clashing protocol once, joined with ", ", for the
                            ' final message. The Contains test is a substring check.
                            If strAllVals = vbNullString Then
                                strAllVals = strOtherVals
                            ElseIf Not strAllVals.Contains(strOtherVals) Then
                                strAllVals = strAllVals & ", " & strOtherVals
                            End If
                        End If
                    End If
                End If
                lngCount = lngCount + 1
            Loop While lngCount <= 5

            ' if we get here, we didn't successfully get a port in the ComboItems, so if relevant, try the mic port
            If Not CanEnablePort AndAlso IsMobileTier(objTier.CurrentTierInfo.TierName) AndAlso strField <> "DSDBM_GPS_SERIAL_PORT_ENABLED" Then
                ' Mic is only a fallback, and only on mobile tiers. GPS is never placed on Mic
                ' here, which matches FixInvalidGpsPortAssignment disabling GPS found on port 0.
                CanEnablePort = IsPortFree(objTier, strPortValue, 0, strSubVal, strOtherVals)
                If CanEnablePort Then
                    objTier.CurrentProvider.Items(intTable).Fields(strPortValue).ValueLong = 0
                Else
                    If strAllVals = vbNullString Then
                        strAllVals = strOtherVals
                    ElseIf Not strAllVals.Contains(strOtherVals) Then
                        strAllVals = strAllVals & ", " & strOtherVals
                    End If
                End If
            End If

            If Not CanEnablePort Then
                strMsg = TerminalSupportSoftwareResources.Properties.Resources._Tk0_CannotBeEnabledAllPortsAreInUseCheckThe_Tk1_Settings
                varParams = {strSubVal, strAllVals}
                objTier.Messenger.MsgBox(strMsg, vbInformation, varParams)
            Else
                ' Port is available, now test for other compatibility issues
                CanEnablePort = CanChangeEnabledState(objTier, strField, lngEnabledDisabled)
            End If
        End If

    End Function

    ''' <summary>
    ''' Only GPS can refuse the change. CCDI just has its dependent fields enabled or disabled, and
    ''' every other feature always passes.
    ''' </summary>
    Public Function CanChangeEnabledState(ByVal objTier As Types.Itier,
                                 ByVal strField As String,
                                 ByVal lngEnabledState As Integer) _
                                 As Boolean
        Dim lblnResults As Boolean = True

        Select Case strField
            Case "DSDBM_GPS_SERIAL_PORT_ENABLED"
                lblnResults = gobjLocalTier.Data.OnChangeGPSPortEnabled(objTier, lngEnabledState, 1)
            Case "DSDBM_DATA_CCDI_ENABLED"
                gobjLocalTier.Data.EnableCCDIFields(objTier, lngEnabledState = 1)
        End Select

        Return lblnResults

    End Function

    ''' <summary>
    ''' The checks run in a fixed order: port clash first, then the repeater-operations rules for
    ''' port 1, then the baud check when leaving Mic, then the flow-control check when moving onto
    ''' Mic. A call stops at the first failure, so only one message appears.
    ''' </summary>
    Public Function IsValidPortChange(ByVal objTier As Types.Itier,
                     ByVal strField As String,
                     ByVal lngNewPortValue As Integer) As Boolean
        Dim ccdiItem, gpsItem As Types.IdbItem
        Dim uutItem As Types.IdbItem
        Dim blnHasPermitRepeaterOps As Boolean
        Dim blnResults As Boolean
        Dim strMsg As String = String.Empty
        Dim strProtocolInUse As String
        Dim strSub As String = String.Empty
        strProtocolInUse = String.Empty

        ccdiItem = objTier.CurrentProvider.Items(9)
        gpsItem = objTier.CurrentProvider.Items(69)
        uutItem = objTier.CurrentProvider.Items(34)
        blnHasPermitRepeaterOps = uutItem.Fields.Exists("DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS")

        blnResults = IsPortFree(objTier, strField, lngNewPortValue, strSub, strProtocolInUse)
        If blnResults Then
            ' If we are selecting the aux port for the CCDI, make sure we don't have repeater system and repeater disabled
            If lngNewPortValue = 1 AndAlso ccdiItem.Fields("DSDBM_DATA_CCDI_ENABLED").ValueLong = 1 Then
                ' This keys on CCDI being enabled rather than on which field is changing, so any
                ' field moved to port 1 while CCDI is on is checked. Databases whose item 34 lacks
                ' the repeater field skip the rule.
                If blnHasPermitRepeaterOps Then
                    If uutItem.Fields("DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS").ValueLong = 1 Then
                        ' Can't have both the CCDIUART and PERMIT_REPEATER_OPERATIONS = ON
                        objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotHavePermitRepeaterOperationsEnabledAndCcdiUartPortSetToAuxAtTheSmaeTime, vbExclamation)
                        Return False
                    End If
                End If

            End If

            ' If we are selecting the aux port for the GPS, make sure we don't have repeater system and repeater disabled
            If lngNewPortValue = 1 AndAlso gpsItem.Fields("DSDBM_GPS_SERIAL_PORT_ENABLED").ValueLong = 1 Then
                ' Can't have both the GPS serial port and PERMIT_REPEATER_OPERATIONS = ON
                If blnHasPermitRepeaterOps Then
                    If uutItem.Fields("DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS").ValueLong = 1 Then
                        objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotHavePermitRepeaterOperationsEnabledAndGpsSerialPortSetToAuxAtTheSameTime, vbExclamation)
                        Return False
                    End If
                End If

            End If

            ' On DMR and APCO Phase 2 tiers, leaving Mic needs no baud check, and True comes back
            ' at once. A change away from Mic can never also be a change onto Mic.
            If (IsChangeFromMicPort(objTier, strField, lngNewPortValue)) Then
                If Not (IsDMRTier(objTier.CurrentTierInfo.TierName) Or IsApcoPhase2Tier(objTier.CurrentTierInfo.TierName)) Then
                    Return IsChangeFromMicPortOk(objTier, strField)
                End If
                Return True
            End If

            ' Moving onto Mic may clear hardware flow control after the user agrees. Answering No
            ' rejects the port change.
            If (IsChangeToMicPort(objTier, strField, lngNewPortValue)) Then
                Return ValidateFlowControl(objTier, strField)
            End If
        Else
            strMsg = TerminalSupportSoftwareResources.Properties.Resources.CannotConfigure_Tk0_ToUseThe_Tk1_PortThe_Tk1_PortIsAlreadyUsedFor_Tk2_
            objTier.Messenger.MsgBox(strMsg, vbInformation, {strSub, LookupPortString(lngNewPortValue), strProtocolInUse})
        End If

        Return blnResults
    End Function


    ''' <summary>
    ''' Only a change to hardware flow control (2) is checked. It is refused while the matching data
    ''' port is on Mic, and hardware flow control may be used by only one of CCDI and PPP at a time.
    ''' </summary>
    Public Function IsValidFlowControlChange(ByVal objTier As Types.Itier, _
                                    ByVal strField As String, _
                                    ByVal lngNewFlowValue As Integer) _
                                    As Boolean

        Dim strMsg As String = String.Empty
        Dim strProtocolInUse As String = String.Empty
        Dim strSelProtocol As String = String.Empty
        Dim lblnResults As Boolean = False

        If lngNewFlowValue <> 2 Then Return True

        If IsAssignedMicPort(objTier, LookupPortFromFlowControl(objTier, strField)) Then
            strMsg = TerminalSupportSoftwareResources.Properties.Resources.FlowControlCanNotBeSetToHardwareWhenTheDataPortIsSetToMicChangeTheDataPortToSomethingOtherThanMicBef
            objTier.Messenger.MsgBox(strMsg, vbInformation)
        Else
            With objTier.CurrentProvider
                Select Case strField
                    Case "DataCMFlowControl", "DataTMFlowControl", "DataHSDFlowControl"
                        ' Without item 236 there is no PPP to clash with.
                        If .Items.Exists(236) Then
                            lblnResults = Not IsHardwareFlowControlInUse(.Items(236), "DSDBM_PPP_SERIAL_PORT_ENABLED", "DSDBM_PPP_SERIAL_PORT_FLOW_CONTROL")
                        Else
                            lblnResults = True
                        End If
                        strSelProtocol = "CCDI"
                        strProtocolInUse = "PPP"
                    Case "DSDBM_PPP_SERIAL_PORT_FLOW_CONTROL"
                        ' PPP may use hardware flow control whenever CCDI is off. Otherwise none
                        ' of the three data modes may have it, and each one is gated by its own
                        ' enable field.
                        lblnResults = (.Items(9).Fields("DSDBM_DATA_CCDI_ENABLED").ValueLong = 0) Or _
                            (Not IsHardwareFlowControlInUse(.Items(9), "DSDBM_DATA_CCDI_ENABLED", "DataCMFlowControl") And _
                            Not IsHardwareFlowControlInUse(.Items(9), "DataOptionsEnabled", "DataTMFlowControl") And _
                            Not IsHardwareFlowControlInUse(.Items(9), "DataTHSDModemEnabled", "DataHSDFlowControl"))
                        strSelProtocol = "PPP"
                        strProtocolInUse = "CCDI"
                    Case Else
                        lblnResults = False
                End Select
            End With

            If Not lblnResults Then
                strMsg = TerminalSupportSoftwareResources.Properties.Resources.CannotConfigure_Tk0_ToUseHardwareFlowControlHardwareFlowControlIsAlreadyUsedFor_Tk1_
                objTier.Messenger.MsgBox(strMsg, vbInformation, {strSelProtocol, strProtocolInUse})
            End If
        End If

        Return lblnResults

    End Function

    ''' <summary>
    ''' The name match ignores case, but the field is then read using the name as given. Without
    ''' item 140, the PAI port never counts as on Mic.
    ''' </summary>
    Private Function IsAssignedMicPort(ByVal objTier As Types.Itier, ByVal strPortField As String) As Boolean
        Dim lngTable As Integer
        Dim objPtnPro As Types.Iprovider

        objPtnPro = objTier.CurrentProvider
        Select Case UCase(strPortField)
            Case "DATACCDIPORT", "DSDBM_MAP27_SERIAL_PORT", "DSDBM_RAP_SERIAL_PORT"
                lngTable = 9
            Case "GPSSERIALPORT"
                lngTable = 69
            Case "DSDBM_PPP_SERIAL_PORT"
                lngTable = 236
            Case "DSDBM_DMR_DIAG_PAI_SERIAL_PORT"
                If Not objPtnPro.Items.Exists(140) Then Return False
                lngTable = 140
        End Select

        Return (objPtnPro.Items(lngTable).Fields(strPortField).ValueLong = 0)

    End Function

    ''' <summary>
    ''' Both fields are read because And does not short-circuit. Hardware flow control counts only
    ''' while the feature is enabled.
    ''' </summary>
    Private Function IsHardwareFlowControlInUse(ByVal tblItem As Types.IdbItem,
                                               ByVal strEnableField As String,
                                               ByVal strFlowField As String) As Boolean
        Return (tblItem.Fields(strEnableField).ValueLong = 1) And _
                (tblItem.Fields(strFlowField).ValueLong = 2)
    End Function

    ''' <summary>
    ''' GPS may not run on Mic. When the source has GPS enabled on port 0, the destination gets GPS
    ''' disabled and its port reset to the field default, and the user is told.
    ''' </summary>
    Sub FixInvalidGpsPortAssignment(ByVal messenger As Types.ITransMessage, ByVal sourceProvider As Types.Iprovider, ByVal destinationProvider As Types.Iprovider)
        If sourceProvider.Items(69).Fields("DSDBM_GPS_SERIAL_PORT_ENABLED").ValueLong = 1 AndAlso sourceProvider.Items(69).Fields("GPSSerialPort").ValueLong = 0 Then
            With destinationProvider.Items(69)
                .Fields("DSDBM_GPS_SERIAL_PORT_ENABLED").ValueLong = 0
                .Fields("GPSSerialPort").ValueLong = .Fields("GPSSerialPort").DefaultValueLong
            End With
            messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.GpsHasBeenDisabledAsItWasAssignedToTheMicPort, MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' A portable with GPS on port 2 gets GPS rate 3. The method is Overridable so a derived class
    ''' can apply a different rule.
    ''' </summary>
    Overridable Sub EnsureBaudRateValidForPortableGps(ByVal provider As Types.Iprovider)
        Dim gpsSerialPort As dsdbm_portId_t = CType(provider.Items(69).Fields("GPSSerialPort").ValueLong, dsdbm_portId_t)
        If XpaCore.CommonGlobals.IsPortable(provider) AndAlso gpsSerialPort = 2 Then
            provider.Items(69).Fields("GPSBaudRate").ValueLong = 3
        End If
    End Sub

    ''' <summary>
    ''' Port 5 (PPP) as the CCDI port is refused while CCDI is enabled. With CCDI off, the
    ''' destination port is quietly reset to its default so the transfer can go on. The check reads
    ''' the current provider but writes the destination.
    ''' </summary>
    Public Function ValidateCcdiPpp(ByVal tier As Types.Itier, ByVal destinationProvider As Types.Iprovider) As Boolean
        If tier.CurrentProvider.Items(9).Fields("DataCCDIPort").ValueLong = 5 Then
            If tier.CurrentProvider.Items(9).Fields("DSDBM_DATA_CCDI_ENABLED").ValueLong = 1 Then
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.PppNotSupportedInOlderDatabaseVersions, vbExclamation)
                Return False
            Else
                destinationProvider.Items(9).Fields("DataCCDIPort").ResetToDefault(1)
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Item 9 uses the RAP field names when it carries them, and the MAP27 names otherwise. Each of
    ''' these helpers tests for its own RAP field.
    ''' </summary>
    Public Function RapOrMap27EnabledFieldName(ByVal provider As Types.Iprovider) As String
        Dim dsdbmItem As Types.IdbItem = provider.Items(9)
        If dsdbmItem.Fields.Exists("DSDBM_DATA_RAP_ENABLED") Then Return "DSDBM_DATA_RAP_ENABLED"
        Return "DSDBM_DATA_MAP27_ENABLED"
    End Function

    Public Function RapOrMap27SerialPortFieldName(ByVal provider As Types.Iprovider) As String
        Dim dsdbmItem As Types.IdbItem = provider.Items(9)
        If dsdbmItem.Fields.Exists("DSDBM_RAP_SERIAL_PORT") Then Return "DSDBM_RAP_SERIAL_PORT"
        Return "DSDBM_MAP27_SERIAL_PORT"
    End Function

    Public Function RapOrMap27BaudRateFieldName(ByVal provider As Types.Iprovider) As String
        Dim dsdbmItem As Types.IdbItem = provider.Items(9)
        If dsdbmItem.Fields.Exists("DSDBM_RAP_SERIAL_PORT_BAUD_RATE") Then
            Return "DSDBM_RAP_SERIAL_PORT_BAUD_RATE"
        Else
            Return "DSDBM_MAP27_SERIAL_PORT_BAUD_RATE"
        End If
    End Function

    Public Function RapOrMap27ProtocolName(ByVal provider As Types.Iprovider) As String
        Dim dsdbmItem As Types.IdbItem = provider.Items(9)
        If dsdbmItem.Fields.Exists("DSDBM_RAP_SERIAL_PORT") Then
            Return TerminalSupportSoftwareResources.Properties.Resources.Rap
        Else
            Return "MAP27"
        End If
    End Function

    ''' <summary>
    ''' Copies the four MAP27 values in item 9 into the RAP-named fields, one for one, with no
    ''' checking. The source must carry the MAP27 fields and the destination the RAP fields.
    ''' </summary>
    Public Sub BackwardsCompatibilityUpToVersion75RenameField(sourceProvider As Types.Iprovider, destinationProvider As Types.Iprovider)
        Dim sourceDsdbm As Types.IdbItem = sourceProvider.Items(9)
        Dim destinationDsdbm As Types.IdbItem = destinationProvider.Items(9)

        destinationDsdbm.Fields("DSDBM_DATA_RAP_ENABLED").ValueLong = sourceDsdbm.Fields("DSDBM_DATA_MAP27_ENABLED").ValueLong
        destinationDsdbm.Fields("DSDBM_RAP_SERIAL_PORT").ValueLong = sourceDsdbm.Fields("DSDBM_MAP27_SERIAL_PORT").ValueLong
        destinationDsdbm.Fields("DSDBM_RAP_SERIAL_PORT_BAUD_RATE").ValueLong = sourceDsdbm.Fields("DSDBM_MAP27_SERIAL_PORT_BAUD_RATE").ValueLong
        destinationDsdbm.Fields("DSDBM_RAP_LINK_LAYER_TYPE").ValueLong = sourceDsdbm.Fields("DSDBM_MAP27_LINK_LAYER_TYPE").ValueLong
    End Sub

    ''' <summary>
    ''' The reverse of the copy above: RAP values go back into the MAP27 names.
    ''' </summary>
    Public Sub BackwardsCompatibilityDownFromVersion75RenameField(sourceProvider As Types.Iprovider, destinationProvider As Types.Iprovider)
        Dim sourceDsdbm As Types.IdbItem = sourceProvider.Items(9)
        Dim destinationDsdbm As Types.IdbItem = destinationProvider.Items(9)

        destinationDsdbm.Fields("DSDBM_DATA_MAP27_ENABLED").ValueLong = sourceDsdbm.Fields("DSDBM_DATA_RAP_ENABLED").ValueLong
        destinationDsdbm.Fields("DSDBM_MAP27_SERIAL_PORT").ValueLong = sourceDsdbm.Fields("DSDBM_RAP_SERIAL_PORT").ValueLong
        destinationDsdbm.Fields("DSDBM_MAP27_SERIAL_PORT_BAUD_RATE").ValueLong = sourceDsdbm.Fields("DSDBM_RAP_SERIAL_PORT_BAUD_RATE").ValueLong
        destinationDsdbm.Fields("DSDBM_MAP27_LINK_LAYER_TYPE").ValueLong = sourceDsdbm.Fields("DSDBM_RAP_LINK_LAYER_TYPE").ValueLong
    End Sub

End Class
