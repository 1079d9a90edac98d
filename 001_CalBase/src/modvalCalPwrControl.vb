Option Explicit On

Imports System.Threading
Imports DorteTia.VB6Library
Imports XpaCore

Module modvalCalPwrControl

#Region "Private Data"

    '---------------------------------------------------------------------- 
    'DESCRIPTION:
    'Module level constants and variables
    '---------------------------------------------------------------------- 
    Dim mintCurrentSlider As Short
    ''' <summary>
    ''' Index 0 to 4 of the ticked test frequency.
    ''' </summary>
    Dim mintCurrentFrequency As Short
    Dim mblnChangingPowerControl As Boolean
    Dim mblnReceiveMode As Boolean
    ''' <summary>
    ''' SelectPowerLevelSlider acts only while this is True and clears it. TestInitialisation and
    ''' SetFwdPowerControlPoints set it.
    ''' </summary>
    Dim mblnFwdPowerControlPointsSet As Boolean
    ''' <summary>
    ''' Five entries, indexes 0 to 4, holding F0 to F4 in Hz.
    ''' </summary>
    Dim mastrFreqHz(4) As String


#End Region

#Region "Properties"

    Public ReadOnly Property ControlPointsSet() As Boolean
        Get
            ControlPointsSet = mblnFwdPowerControlPointsSet
        End Get
    End Property

#End Region

#Region "Public methods"

    Public Sub DisplayOpeningWarning(ByVal objTier As Types.Itier)
        '---------------------------------------------------------------------- 
        'DESCRIPTION:
        'Display a warning dependant on the tier, for which tests should be
        'performed before the power control test.
        '---------------------------------------------------------------------- 

        Dim objPartition As Types.IdbItem = objTier.CurrentProvider.Items(modCalibration.enumCalTableIndex.PWR_CONTROL)

        ' A stored value of 0 is taken as a test not yet run. TPA checks final bias 1 a, c and d.
        ' Other tiers check both final biases at a and d plus the F0 driver bias limit.
        If objTier.Messenger.GetLastDecodedConfigData.TierName = "TPA" Then
            If (objPartition.Fields("DB_FINAL_BIAS1a").ValueLong = 0) Or _
               (objPartition.Fields("DB_FINAL_BIAS1c").ValueLong = 0) Or _
               (objPartition.Fields("DB_FINAL_BIAS1d").ValueLong = 0) Then

                objTier.Messenger.MsgBox((TerminalSupportSoftwareResources.Properties.Resources.cal_ThePortablesFinalBiasTestMustBePerformedPriorToThePowerControlTest), MsgBoxStyle.Exclamation)
            End If
        Else
            If (objPartition.Fields("DB_FINAL_BIAS1a").ValueLong = 0) Or _
               (objPartition.Fields("DB_FINAL_BIAS1d").ValueLong = 0) Or _
               (objPartition.Fields("DB_FINAL_BIAS2a").ValueLong = 0) Or _
               (objPartition.Fields("DB_FINAL_BIAS2d").ValueLong = 0) Or _
               (objPartition.Fields("DB_TX_DRIVER_BIAS_LIMIT_F0").ValueLong = 0) Then

                ' Only the message differs here. The checks are the same for every tier other than
                ' TPA.
                If objTier.Messenger.GetLastDecodedConfigData.TierName = "TMA STD" Then
                    objTier.Messenger.MsgBox((TerminalSupportSoftwareResources.Properties.Resources.cal_FinalBias1FinalBias2AndTxDriverBiasLimitTestsMustBePerformedPriorToPowerControlTest), MsgBoxStyle.Exclamation)
                Else
                    objTier.Messenger.MsgBox((TerminalSupportSoftwareResources.Properties.Resources.cal_FinalBias1FinalBias2TxDriverBiasLimitAndClampPowerTestsMustBePerformedPriorToPowerControlTest), MsgBoxStyle.Exclamation)
                End If
            End If
        End If

        'Avoid memory leaks
        objPartition = Nothing

    End Sub

    Public Sub TestInitialisation(ByVal tier As Types.ICalTier)
        '---------------------------------------------------------------------- 
        'DESCRIPTION:
        'Initialisation for the receive mode (passing 101 command to phoenix)
        '----------------------------------------------------------------------

        Dim objResponse As Object = Nothing
        Dim strRX2InjectionFreq As String = String.Empty
        Dim freqs As System.Collections.Generic.Dictionary(Of String, String)

        ' The warning only informs, and initialisation goes on whatever the bias values.
        DisplayOpeningWarning(tier)

        'Set the receive mode the radio
        mblnReceiveMode = True
        ' Command 114 is the power output level command, and here it sends level 0.
        ' mblnReceiveMode is already True even if the radio does not answer.
        objResponse = tier.Messenger.PhoenixCommand(114, "0")

        'We need to connect to the radio, if this is our first comm with the radio
        If Not IsArray6(objResponse) Then Exit Sub

        freqs = DirectCast(tier, Types.IcalParamOwner).CalParameters.GetTableForConnectedRadio(tier, "ctfRxTestFreqs")
        If freqs IsNot Nothing Then
            strRX2InjectionFreq = freqs("F0")
        End If


        'Set the radio to the default test frequency - 101 Initialise Rx to frequency
        objResponse = tier.Messenger.PhoenixCommand(101, String.Format("{0} {1} {2}", mastrFreqHz(0), strRX2InjectionFreq, "0"))
        ' The first field of command 101 comes from mastrFreqHz(0), so SetPwrControlFrequencies
        ' must run first or that field is empty.
        If Not IsArray6(objResponse) Then Exit Sub

        ' On success no slider is active and the points flag is True, so the first slider move
        ' goes through SelectPowerLevelSlider. If either command fails, both are left as they
        ' were.
        mintCurrentSlider = 0
        mblnFwdPowerControlPointsSet = True

    End Sub

    Public Function TestShutdown(ByVal objTier As Types.Itier) As Boolean
        '----------------------------------------------------------------------
        'DESCRIPTION:
        'Set the forward power control points on the radio for the last slider
        'selected. Set the receive mode on the radio.
        '----------------------------------------------------------------------

        Dim objResponse As Object = Nothing
        Dim strSliderUIID As String = String.Empty

        ' The slider stream ends before any point is recorded or receive command sent.
        objTier.Messenger.EndPhoenixSlider()

        ' mintCurrentSlider 1 to 4 maps to VL, L, M and H. At 0 no slider is active and no point
        ' is recorded, and any other value throws.
        If mintCurrentSlider <> 0 Then
            Select Case mintCurrentSlider
                Case 1
                    strSliderUIID = "TXPWRDACSLIDERVL"
                    SetFwdPowerControlPoints(objTier, strSliderUIID)
                Case 2
                    strSliderUIID = "TXPWRDACSLIDERL"
                    SetFwdPowerControlPoints(objTier, strSliderUIID)
                Case 3
                    strSliderUIID = "TXPWRDACSLIDERM"
                    SetFwdPowerControlPoints(objTier, strSliderUIID)
                Case 4
                    strSliderUIID = "TXPWRDACSLIDERH"
                    SetFwdPowerControlPoints(objTier, strSliderUIID)
                Case Else
                    Throw New ArgumentException(TerminalSupportSoftwareResources.NotTranslated.cal_UnknownSlider)
            End Select
        End If

        ' SetFwdPowerControlPoints may already have returned the radio to receive, and then 32 is
        ' not sent again. The result is False only when this 32 gets no array reply.
        If Not mblnReceiveMode Then
            'Set the receive mode the radio - 32
            objResponse = objTier.Messenger.PhoenixCommand(32)
            'If there is a problem with the comms then exit
            If Not (IsArray6(objResponse)) Then Return False

            mblnReceiveMode = True
            mintCurrentSlider = 0
        End If

        Return True

    End Function

    Public Sub SetPwrControlFrequencies(ByVal tier As Types.ICalTier)
        '---------------------------------------------------------------------- 
        'DESCRIPTION:
        'Initialise frequency table, from test parameters 
        '         and target power values, from equation files
        '----------------------------------------------------------------------

        Dim target As System.Collections.Generic.Dictionary(Of String, String)
        Dim i As Integer
        Dim intDACValue As Integer

        'Check test parameters have been decoded, before using them
        target = DirectCast(tier, Types.IcalParamOwner).CalParameters.GetTableForConnectedRadio(tier, "ctfTxTestFreqs")
        If target IsNot Nothing Then
            'Set the frequency list, from the test parameters
            tier.CurrentProvider.Field("TxPwrf0").ValueString = CommonGlobals.ConvertHzToMHz(target("F0")) & " MHz"
            tier.CurrentProvider.Field("TxPwrf1").ValueString = CommonGlobals.ConvertHzToMHz(target("F1")) & " MHz"
            tier.CurrentProvider.Field("TxPwrf2").ValueString = CommonGlobals.ConvertHzToMHz(target("F2")) & " MHz"
            tier.CurrentProvider.Field("TxPwrf3").ValueString = CommonGlobals.ConvertHzToMHz(target("F3")) & " MHz"
            tier.CurrentProvider.Field("TxPwrf4").ValueString = CommonGlobals.ConvertHzToMHz(target("F4")) & " MHz"

            'Set the first frequency by default
            tier.CurrentProvider.Field("TxPwrCheckBoxF0").ValueLong = 1
            tier.CurrentProvider.Field("TxPwrCheckBoxF1").ValueLong = 0
            tier.CurrentProvider.Field("TxPwrCheckBoxF2").ValueLong = 0
            tier.CurrentProvider.Field("TxPwrCheckBoxF3").ValueLong = 0
            tier.CurrentProvider.Field("TxPwrCheckBoxF4").ValueLong = 0

            ' Keeps the Hz strings F0 to F4 for command 101 in TestInitialisation and
            ' ChangePwrControlTestFreq.
            For i = 0 To 4
                mastrFreqHz(i) = target(String.Concat("F", CStr(i)))
            Next

            'Write set of frequency cal points dds (hz)
            tier.CurrentProvider.Field("DB_SET_OF_FREQUENCY_CAL_PTSa").ValueLong = CInt(target("F0"))
            tier.CurrentProvider.Field("DB_SET_OF_FREQUENCY_CAL_PTSb").ValueLong = CInt(target("F1"))
            tier.CurrentProvider.Field("DB_SET_OF_FREQUENCY_CAL_PTSc").ValueLong = CInt(target("F2"))
            tier.CurrentProvider.Field("DB_SET_OF_FREQUENCY_CAL_PTSd").ValueLong = CInt(target("F3"))
            tier.CurrentProvider.Field("DB_SET_OF_FREQUENCY_CAL_PTSe").ValueLong = CInt(target("F4"))
        End If

        'Get the tx power control target values for the frequency and associate the values with the sliders
        target = DirectCast(tier, Types.IcalParamOwner).CalParameters.GetTableForConnectedRadio(tier, "cplTxPowerControlTargets")
        If target IsNot Nothing Then
            tier.CurrentProvider.Field("TxPwrTargetPwrVL").ValueString = target("VeryLoPowerLevelF0") & " W"
            tier.CurrentProvider.Field("TxPwrTargetPwrL").ValueString = target("LoPowerLevelF0") & " W"
            tier.CurrentProvider.Field("TxPwrTargetPwrM").ValueString = target("MedPowerLevelF0") & " W"
            tier.CurrentProvider.Field("TxPwrTargetPwrH").ValueString = target("HiPowerLevelF0") & " W"

            'Set the slider values to those saved on the radio
            intDACValue = tier.CurrentProvider.Field("DB_TX_POWER_CONTROL_VS_FREQ_0").ValueLong(1)
            tier.CurrentProvider.Field("TxPwrDACSliderVL").ValueLong = intDACValue
            tier.CurrentProvider.Field("TxPwrCurrentValVL").ValueLong = intDACValue

            intDACValue = tier.CurrentProvider.Field("DB_TX_POWER_CONTROL_VS_FREQ_0").ValueLong(2)
            tier.CurrentProvider.Field("TxPwrDACSliderL").ValueLong = intDACValue
            tier.CurrentProvider.Field("TxPwrCurrentValL").ValueLong = intDACValue

            intDACValue = tier.CurrentProvider.Field("DB_TX_POWER_CONTROL_VS_FREQ_0").ValueLong(3)
            tier.CurrentProvider.Field("TxPwrDACSliderM").ValueLong = intDACValue
            tier.CurrentProvider.Field("TxPwrCurrentValM").ValueLong = intDACValue

            intDACValue = tier.CurrentProvider.Field("DB_TX_POWER_CONTROL_VS_FREQ_0").ValueLong(4)
            tier.CurrentProvider.Field("TxPwrDACSliderH").ValueLong = intDACValue
            tier.CurrentProvider.Field("TxPwrCurrentValH").ValueLong = intDACValue

        End If

    End Sub

    Public Function ChangePwrControlTestFreq(ByVal tier As Types.ICalTier, ByVal intCheckBoxNumber As Short) As Boolean
        '---------------------------------------------------------------------- 
        'DESCRIPTION:
        'change power control test frequency
        '----------------------------------------------------------------------

        Dim objResponse As Object = Nothing
        Dim strTestFreq As String = String.Empty
        Dim strRXFreq As String = String.Empty
        Dim i As Short
        Dim intDACValue As Integer
        Dim freqs As Generic.Dictionary(Of String, String)
        Dim prov As Types.Iprovider

        ChangePwrControlTestFreq = False

        ' A call made while another is running returns False at once. The flag is cleared only at
        ' Exit_Point, so every path after the next line must leave through it.
        If mblnChangingPowerControl Then Exit Function
        mblnChangingPowerControl = True

        If Not mblnReceiveMode Then
            'Set the receive mode the radio - 32
            objResponse = tier.Messenger.PhoenixCommand(32)
            'If there is a problem with the comms then exit
            If Not (IsArray6(objResponse)) Then GoTo Exit_Point
            mblnReceiveMode = True
        End If

        prov = tier.CurrentProvider

        ' Selecting the box that is already ticked moves on to the next frequency, wrapping F4 to
        ' F0 ((4 + 1) Mod 5 = 0). Exactly one box is ticked after the loop below.
        If prov.Field("TxPwrCheckBoxF" & intCheckBoxNumber).ValueLong = 1 Then intCheckBoxNumber = CShort((intCheckBoxNumber + 1) Mod 5)

        ' Set before any radio command, so it holds the new frequency even when a later command
        ' fails. SelectPowerLevelSlider uses it to pick the driver bias limit.
        mintCurrentFrequency = intCheckBoxNumber

        For i = 0 To 4
            prov.Field("TxPwrCheckBoxF" & i).ValueLong = If(intCheckBoxNumber = i, 1, 0)
        Next

        'Get the tx power control target values for the frequency and associate the values with the sliders
        freqs = DirectCast(tier, Types.IcalParamOwner).CalParameters.GetTableForConnectedRadio(tier, "cplTxPowerControlTargets")
        If freqs IsNot Nothing Then
            prov.Field("TxPwrTargetPwrVL").ValueString = freqs("VeryLoPowerLevelF" & intCheckBoxNumber) & " W"
            prov.Field("TxPwrTargetPwrL").ValueString = freqs("LoPowerLevelF" & intCheckBoxNumber) & " W"
            prov.Field("TxPwrTargetPwrM").ValueString = freqs("MedPowerLevelF" & intCheckBoxNumber) & " W"
            prov.Field("TxPwrTargetPwrH").ValueString = freqs("HiPowerLevelF" & intCheckBoxNumber) & " W"
        End If

        intDACValue = prov.Field("DB_TX_POWER_CONTROL_VS_FREQ_" & intCheckBoxNumber).ValueLong(1)
        prov.Field("TxPwrDACSliderVL").ValueLong = intDACValue
        prov.Field("TxPwrCurrentValVL").ValueLong = intDACValue

        intDACValue = prov.Field("DB_TX_POWER_CONTROL_VS_FREQ_" & intCheckBoxNumber).ValueLong(2)
        prov.Field("TxPwrDACSliderL").ValueLong = intDACValue
        prov.Field("TxPwrCurrentValL").ValueLong = intDACValue

        intDACValue = prov.Field("DB_TX_POWER_CONTROL_VS_FREQ_" & intCheckBoxNumber).ValueLong(3)
        prov.Field("TxPwrDACSliderM").ValueLong = intDACValue
        prov.Field("TxPwrCurrentValM").ValueLong = intDACValue

        intDACValue = prov.Field("DB_TX_POWER_CONTROL_VS_FREQ_" & intCheckBoxNumber).ValueLong(4)
        prov.Field("TxPwrDACSliderH").ValueLong = intDACValue
        prov.Field("TxPwrCurrentValH").ValueLong = intDACValue

        'Set the radio to the test frequency - 101 Initialise Rx to frequency
        strTestFreq = mastrFreqHz(intCheckBoxNumber)

        freqs = DirectCast(tier, Types.IcalParamOwner).CalParameters.GetTableForConnectedRadio(tier, "ctfRxTestFreqs")
        If freqs IsNot Nothing Then
            ' The receive frequency is always F0 whatever the test frequency, and stays empty if
            ' the table is missing.
            strRXFreq = freqs("F0")
        End If

        objResponse = tier.Messenger.PhoenixCommand(101, strTestFreq & " " & strRXFreq & " 0")
        If Not IsArray6(objResponse) Then GoTo Exit_Point

        'Set the final bias1 to chosen dac
        intDACValue = prov.Field("DB_FINAL_BIAS1a").ValueLong(1)
        objResponse = tier.Messenger.PhoenixCommand(331, CStr(intDACValue))
        If Not IsArray6(objResponse) Then GoTo Exit_Point

        'Set the final bias2 to chosen dac
        If tier.Messenger.GetLastDecodedConfigData.TierName <> "TPA" Then
            intDACValue = prov.Field("DB_FINAL_BIAS2a").ValueLong(1)
            objResponse = tier.Messenger.PhoenixCommand(332, CStr(intDACValue))
            If Not IsArray6(objResponse) Then GoTo Exit_Point
        Else
            ' TPA has no final bias 2. It sends the driver bias limit here and leaves with True,
            ' skipping the shared 304 step below.
            intDACValue = prov.Field("DB_TX_DRIVER_BIAS_LIMIT_F" & mintCurrentFrequency).ValueLong(1)
            objResponse = tier.Messenger.PhoenixCommand(304, CStr(intDACValue))
            If Not IsArray6(objResponse) Then GoTo Exit_Point
            ChangePwrControlTestFreq = True
            GoTo Exit_Point
        End If

        'Set the TxDriverBiasLimit to chosen dac
        intDACValue = prov.Field("DB_TX_DRIVER_BIAS_LIMIT_F" & mintCurrentFrequency).ValueLong(1)
        objResponse = tier.Messenger.PhoenixCommand(304, CStr(intDACValue))
        If Not IsArray6(objResponse) Then GoTo Exit_Point

        ChangePwrControlTestFreq = True

Exit_Point:
        prov = Nothing
        mblnChangingPowerControl = False

    End Function

    Public Sub SendDACToRadio(ByVal objTier As Types.Itier, ByRef Value As Object, ByVal strUIID As String)
        '---------------------------------------------------------------------- 
        'DESCRIPTION:
        'Send updated DAC values to the partition 
        '
        'PARAMETERS:
        '   objTTier : Tier object
        '   Value	   : The slider value
        '   strUIID	: Identify the slider where the DAC value is selected
        '---------------------------------------------------------------------- 

        Dim intCheckBoxNumber As Integer
        Dim objResponse As Object = Nothing

        'Get the current test frequency
        For intCheckBoxNumber = 0 To 5
            'Find the selected frequency
            If objTier.CurrentProvider.Field("TxPwrCheckBoxF" & intCheckBoxNumber).ValueLong = 1 Then
                Exit For
            End If
        Next

        'Ensure correct slider selected
        If mintCurrentSlider = 0 Then
            SelectPowerLevelSlider(objTier, strUIID, Value.ToString)
        End If

        'Set the dac
        objTier.CurrentProvider.Field("DB_TX_POWER_CONTROL_VS_FREQ_" & intCheckBoxNumber).ValueLong(CInt(mintCurrentSlider)) = CInt(Value)

        ' While the points flag is True the value is only stored in the partition, and the radio
        ' gets no command.
        If Not mblnFwdPowerControlPointsSet Then
            'Set the receive mode the radio - 33
            If mblnReceiveMode Then
                ' 33 takes the radio out of receive mode. mblnReceiveMode is cleared only when the
                ' radio answers with an array.
                objResponse = objTier.Messenger.PhoenixCommand(33)
                If IsArray6(objResponse) Then
                    mblnReceiveMode = False
                End If
            End If

            'Execute the slider command
            objTier.Messenger.PhoenixSliderCommand(strUIID, 114, CStr(Value))
            Thread.Sleep(50)
        End If

    End Sub

    Public Sub SetFwdPowerControlPoints(ByVal objTier As Types.Itier, ByVal strUIID As String)
        '---------------------------------------------------------------------- 
        'DESCRIPTION:
        'Set the forward power control points and the forward vs reverse power
        'control points.
        '---------------------------------------------------------------------- 

        Dim intCheckBoxNumber As Integer
        Dim strCheckBoxNumber As String = String.Empty
        Dim objResponse As Object = Nothing

        ' VB Select Case does not fall through: the empty VL and H cases go on to the measurement
        ' below, while L and M only return the radio to receive, mark the points set and clear
        ' mintCurrentSlider.
        Select Case UCase(strUIID)
            Case "TXPWRDACSLIDERVL"
            Case "TXPWRDACSLIDERL", "TXPWRDACSLIDERM"
                If Not IsArray6(objTier.Messenger.PhoenixCommand(32)) Then Exit Sub
                mblnReceiveMode = True
                mblnFwdPowerControlPointsSet = True
                mintCurrentSlider = 0
                Exit Sub
            Case "TXPWRDACSLIDERH"
            Case Else
                Throw New ArgumentException(String.Format(TerminalSupportSoftwareResources.NotTranslated.cal_Slider_Tk0_NotHandledInWhenSettingForwardPowerControlPoints, strUIID))
        End Select

        ' If no box is ticked, the loop ends with strCheckBoxNumber still "4" from its last pass,
        ' so the reading is stored as an F4 point.
        For intCheckBoxNumber = 0 To 4
            strCheckBoxNumber = CStr(intCheckBoxNumber)
            If objTier.CurrentProvider.Field("TxPwrCheckBoxF" & strCheckBoxNumber).ValueLong = 1 Then
                Exit For
            End If
        Next intCheckBoxNumber

        'set the fwd power control points
        If objTier.Messenger.GetLastDecodedConfigData.TierName <> "TPA" Then

            ' TPA records no reference point and goes straight to the receive command below.
            If mblnReceiveMode Then
                objResponse = objTier.Messenger.PhoenixCommand(33)
                ' If 33 fails, no flag changes and no point is stored.
                If Not (IsArray6(objResponse)) Then Exit Sub
                'turn the refenence osc on
                mblnReceiveMode = False
            End If

            'measure the reference
            objResponse = objTier.Messenger.PhoenixCommand(318)
            ' A failed reading sends 32 unchecked and leaves. The points flag and
            ' mintCurrentSlider keep their values.
            If Not (IsArray6(objResponse)) Then
                objTier.Messenger.PhoenixCommand(32)
                mblnReceiveMode = True
                Exit Sub
            End If

            ' Reference points are stored only at F0 and F4: VL fills point 1 (F0) or 3 (F4), and
            ' H fills point 0 (F0) or 2 (F4). At F1 to F3 the 318 reading is taken and then
            ' dropped.
            Select Case UCase(strUIID)
                Case "TXPWRDACSLIDERVL"
                    ' store the fwd power control pt1
                    If strCheckBoxNumber = "0" Then
                        objTier.CurrentProvider.Field("DB_FORWARD_POWER_CAL_PTS_1").ValueLong(1) = CInt(objResponse(0))
                    ElseIf strCheckBoxNumber = "4" Then
                        objTier.CurrentProvider.Field("DB_FORWARD_POWER_CAL_PTS_3").ValueLong(1) = CInt(objResponse(0))
                    End If
                Case "TXPWRDACSLIDERH"
                    ' store the fwd power control pt0
                    If strCheckBoxNumber = "0" Then
                        objTier.CurrentProvider.Field("DB_FORWARD_POWER_CAL_PTS_0").ValueLong(1) = CInt(objResponse(0))
                    ElseIf strCheckBoxNumber = "4" Then
                        objTier.CurrentProvider.Field("DB_FORWARD_POWER_CAL_PTS_2").ValueLong(1) = CInt(objResponse(0))
                    End If
                Case Else
                    Throw New ArgumentException(String.Format(TerminalSupportSoftwareResources.NotTranslated.cal_Slider_Tk0_NotHandledInWhenSettingForwardPowerControlPoints, strUIID))
            End Select

        End If

        'set the radio back to receive mode
        If IsArray6(objTier.Messenger.PhoenixCommand(32)) Then
            mblnReceiveMode = True
        End If

        ' Set even when 32 fails, so the next SelectPowerLevelSlider call can run.
        mblnFwdPowerControlPointsSet = True
        mintCurrentSlider = 0

    End Sub

    Public Sub SelectPowerLevelSlider(ByVal objTier As Types.Itier, ByVal strUIID As String, ByVal strValue As String)
        '---------------------------------------------------------------------- 
        'DESCRIPTION:
        'Check the correct slider has been selected and if not set it. Set the
        'bias values and tx driver bias limit. Set the power output level of the
        'selected slider. Get the fwd vs reverse power control points if necessary.
        '---------------------------------------------------------------------- 

        Dim strFinalBias1 As String = String.Empty
        Dim strFinalBias2 As String = String.Empty
        Dim strTxDriverBiasLimit As String = String.Empty
        Dim intSliderSelected As Short
        Dim objResponse As Object = Nothing

        ' Runs only while the points flag is True, which TestInitialisation and
        ' SetFwdPowerControlPoints set. The flag is cleared at the end, so another slider cannot
        ' be set up until SetFwdPowerControlPoints has run for this one.
        If Not mblnFwdPowerControlPointsSet Then Exit Sub

        With objTier
            'Get the bias values
            With .CurrentProvider
                Select Case UCase(strUIID)
                    Case "TXPWRDACSLIDERVL"
                        strFinalBias1 = CStr(.Field("DB_FINAL_BIAS1a").ValueLong(1))
                        strFinalBias2 = CStr(.Field("DB_FINAL_BIAS2a").ValueLong(1))
                        intSliderSelected = 1
                    Case "TXPWRDACSLIDERL"
                        strFinalBias1 = CStr(.Field("DB_FINAL_BIAS1b").ValueLong(1))
                        strFinalBias2 = CStr(.Field("DB_FINAL_BIAS2b").ValueLong(1))
                        intSliderSelected = 2
                    Case "TXPWRDACSLIDERM"
                        strFinalBias1 = CStr(.Field("DB_FINAL_BIAS1c").ValueLong(1))
                        strFinalBias2 = CStr(.Field("DB_FINAL_BIAS2c").ValueLong(1))
                        intSliderSelected = 3
                    Case "TXPWRDACSLIDERH"
                        strFinalBias1 = CStr(.Field("DB_FINAL_BIAS1d").ValueLong(1))
                        strFinalBias2 = CStr(.Field("DB_FINAL_BIAS2d").ValueLong(1))
                        intSliderSelected = 4
                    Case Else
                        Throw New ArgumentException(String.Format("Unknown slider {0}. Initialisation not set.", strUIID))
                End Select

                ' The driver bias limit follows the test frequency, not the slider. Biases 1 and 2
                ' use letters a to d for VL to H.
                strTxDriverBiasLimit = CStr(.Field("DB_TX_DRIVER_BIAS_LIMIT_F" & mintCurrentFrequency).ValueLong(1))
            End With

            'Set the receive mode the radio - 32
            If Not mblnReceiveMode Then
                ' The reply is not checked, and the flag is set True regardless.
                .Messenger.PhoenixCommand(32)
                mblnReceiveMode = True
            End If

            ' A failed RunTxSetup leaves before the flag is cleared, so the flag stays True and
            ' SendDACToRadio then only stores values without sending them.
            If Not RunTxSetup(objTier, strFinalBias1, strFinalBias2, strTxDriverBiasLimit) Then Exit Sub

            'Set the receive mode the radio - 33
            objResponse = .Messenger.PhoenixCommand(33)
            If IsArray6(objResponse) Then

                mblnReceiveMode = False

                ' When required, the biases are sent a second time after the switch out of receive
                ' mode.
                If CommonGlobals.IsRepeatTxSetupRequired(objTier) Then
                    'Set the radio parameters again
                    If Not RunTxSetup(objTier, strFinalBias1, strFinalBias2, strTxDriverBiasLimit) Then Exit Sub
                End If

                'Set the power output level - 114
                objResponse = .Messenger.PhoenixCommand(114, strValue)
                If IsArray6(objResponse) Then
                    ' Recorded only when 114 answers with an array.
                    mintCurrentSlider = intSliderSelected
                End If
            End If
        End With

        ' Cleared even when 33 or 114 failed, in which case mintCurrentSlider is still 0.
        mblnFwdPowerControlPointsSet = False

    End Sub

#End Region

    ''' <summary>
    ''' Sets the target frequency, bias measurements, txdriver limit measurement and power control DAC.
    ''' </summary>
    ''' <param name="objTier">The tier (used for object reference)</param>
    ''' <param name="strFinalBias1">The final bias 1.</param>
    ''' <param name="strFinalBias2">The final bias 2.</param>
    ''' <param name="strTxDriverBiasLimit">The tx driver bias limit.</param>
    ''' <returns>True if success, false if failure.</returns>
    Private Function RunTxSetup(ByVal objTier As Types.Itier, ByVal strFinalBias1 As String, ByVal strFinalBias2 As String, ByVal strTxDriverBiasLimit As String) As Boolean

        ' Commands stop at the first one without an array reply, so later values are not sent and
        ' the result stays False.
        RunTxSetup = False

        'Set the final bias1 to chosen dac
        If Not IsArray(objTier.Messenger.PhoenixCommand(331, strFinalBias1)) Then GoTo ErrExit

        'Set the final bias2 to chosen dac
        If objTier.Messenger.GetLastDecodedConfigData.TierName <> "TPA" Then
            ' TPA sends no final bias 2, and strFinalBias2 is ignored.
            If Not IsArray(objTier.Messenger.PhoenixCommand(332, strFinalBias2)) Then GoTo ErrExit
        End If

        'Set the TxDriverBiasLimit to chosen dac - 304
        If Not IsArray(objTier.Messenger.PhoenixCommand(304, strTxDriverBiasLimit)) Then GoTo ErrExit

        RunTxSetup = True
ErrExit:

        Exit Function

    End Function

End Module
