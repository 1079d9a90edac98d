Option Explicit On

Imports System.Threading
Imports Types
Imports XpaCore
Imports DorteTia.VB6Library.VB6Methods

Friend Class clsPowerControl
	Private mintCurrentSlider As Short
    Private mintCurrentFrequency As Short
	Private mastrFreqHz(4) As String
    Private mblnChangingPowerControl As Boolean
	Private mblnReceiveMode As Boolean
	Private mblnFwdPowerControlPointsSet As Boolean
	Private mblnFinalBias2Present As Boolean
	
	'----------------------------------------------------------------------------
    ' Purpose:  These functions and properties perform these actions:
    '           - return whether or not the forward power control
    '             points have been set
    '----------------------------------------------------------------------------
    Public ReadOnly Property ControlPointsSet() As Boolean
		Get
			ControlPointsSet = mblnFwdPowerControlPointsSet
		End Get
	End Property
	
	Private Sub DisplayOpeningWarning(ByVal tier As Itier)
		
		Dim strMessage As String
		
		Dim strTitle As String
		Dim dbRecord As IdbItem
		
		strMessage = ""
		strTitle = TerminalSupportSoftwareResources.Properties.Resources.PowerControl
		
		dbRecord = CType(tier.CurrentProvider, IPartitionReader).Items(41)
		
		' A zero in any prerequisite field means that test has not been run. This only warns the
		' user; the power control test still goes ahead.
		If mblnFinalBias2Present = True Then
			
			If dbRecord.Fields("DB_FINAL_BIAS1a").ValueLong(1) = 0 Or dbRecord.Fields("DB_FINAL_BIAS1d").ValueLong(1) = 0 Or dbRecord.Fields("DB_FINAL_BIAS2a").ValueLong(1) = 0 Or dbRecord.Fields("DB_FINAL_BIAS2d").ValueLong(1) = 0 Or dbRecord.Fields("DB_TX_DRIVER_BIAS_LIMIT_F0").ValueLong(1) = 0 Then 
				strMessage = TerminalSupportSoftwareResources.Properties.Resources.FinalBias1FinalBias2TxDriverBiasLimitAndClampPowerTestsMustBePerformedPriorToPowerControlTest
				tier.Messenger.MsgBox(strMessage, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, strTitle)
			End If
			
		Else
			
			If dbRecord.Fields("DB_FINAL_BIAS1a").ValueLong(1) = 0 Or dbRecord.Fields("DB_FINAL_BIAS1d").ValueLong(1) = 0 Or dbRecord.Fields("DB_TX_DRIVER_BIAS_LIMIT_F0").ValueLong(1) = 0 Then 
				strMessage = TerminalSupportSoftwareResources.Properties.Resources.FinalBias1TxDriverBiasLimitAndClampPowerTestsMustBePerformedPriorToPowerControlTest
				tier.Messenger.MsgBox(strMessage, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, strTitle)
			End If
			
		End If
		
		dbRecord = Nothing
		
	End Sub
	
    Public Sub TestInitialisation(ByVal tier As ICalTier)

        ' Purpose: This function sends the following captureDSP commands:
        '           Enter Receive Mode (Command 33)
        '           Calibrate Power Control Initialization (Operating Frequency: 0MHz)
        '           Calibrate Power Control (Operating Frequency: Frequency F1)
        '           Calibrate Power Control (Operating Frequency: Frequency F2)
        '           Calibrate Power Control (Operating Frequency: Frequency F3)
        '           Calibrate Power Control (Operating Frequency: Frequency F4)
        '           Enter Receive Mode (Command 33)

        Dim dicParameter As Dictionary(Of String, String)

        Dim objResult As Object = Nothing

        ' Initialise power control variables.
        mintCurrentFrequency = 0
        'mastrFreqHz specified CCTK frequencies, so no initialisation required


        dicParameter = tier.CalParameters.GetTableForConnectedRadio(tier, "FinalBias2Required")
        ' Case-insensitive match, so "true" and "True" both enable the second final bias device;
        ' any other value, or an empty one, disables it.
        If UCase(dicParameter.Item("IsRequired")) = "TRUE" Then
            mblnFinalBias2Present = True
        Else
            mblnFinalBias2Present = False
        End If

        ' Must come after mblnFinalBias2Present is set, because it decides which bias fields are
        ' checked.
        DisplayOpeningWarning(tier)

        'Enter receive mode
        mblnReceiveMode = True
        objResult = tier.Messenger.PhoenixCommand(114, "0")
        If Not IsArray6(objResult) Then
            Exit Sub
        End If

        'Initialise Power Control Frequency Offset
        'Change to choke-on frequency
        dicParameter = tier.CalParameters.GetTableForConnectedRadio(tier, "ctfRxTestFreqs")
        ' Relies on SetPwrControlFrequencies having filled mastrFreqHz.
        objResult = tier.Messenger.PhoenixCommand(101, mastrFreqHz(0) & " " & dicParameter("F0") & " 0")
        If Not IsArray6(objResult) Then
            Exit Sub
        End If

        ' Initialise Forward Power Control Points.
        mintCurrentSlider = 0
        ' Set only when both commands succeeded; if either fails, no slider can be selected until
        ' SetFwdPowerControlPoints runs.
        mblnFwdPowerControlPointsSet = True

    End Sub

    Public Function TestShutdown(ByVal tier As Itier) As Boolean
        TestShutdown = False
	
	
        ' Purpose: This function sends the following captureDSP commands, sets Calibration
        '           Database items and updates the Test Form accordingly:
        '           Power Level Slider 0 (VL DAC Output Power Level)
        '           Power Level Slider 1 (L DAC Output Power Level)
        '           Power Level Slider 2 (M DAC Output Power Level)
        '           Power Level Slider 3 (H DAC Output Power Level)
        '           Enter Receive Mode (Command 33)

        Dim strSQLItem As String
        Dim objResult As Object

        strSQLItem = String.Empty
	
        ' Ends slider updates first so that no further slider command reaches the radio while the
        ' final values are being saved.
        tier.Messenger.EndPhoenixSlider()

        ' Saves the level that is still selected, using the value stored in the database, before
        ' the radio is returned to receive mode.
        If mintCurrentSlider <> 0 Then
            If mintCurrentSlider = 1 Then
                ' Set the calibration database value.
                strSQLItem = "TXPWRDACSLIDERVL"
                SetFwdPowerControlPoints(tier, strSQLItem, CInt(tier.CurrentProvider.Field(strSQLItem).ValueLong(1)))
            ElseIf mintCurrentSlider = 2 Then
                ' Set the calibration database value.
                strSQLItem = "TXPWRDACSLIDERL"
                SetFwdPowerControlPoints(tier, strSQLItem, CInt(tier.CurrentProvider.Field(strSQLItem).ValueLong(1)))
            ElseIf mintCurrentSlider = 3 Then
                ' Set the calibration database value.
                strSQLItem = "TXPWRDACSLIDERM"
                SetFwdPowerControlPoints(tier, strSQLItem, CInt(tier.CurrentProvider.Field(strSQLItem).ValueLong(1)))
            ElseIf mintCurrentSlider = 4 Then
                ' Set the calibration database value.
                strSQLItem = "TXPWRDACSLIDERH"
                SetFwdPowerControlPoints(tier, strSQLItem, CInt(tier.CurrentProvider.Field(strSQLItem).ValueLong(1)))
            Else
                ' mintCurrentSlider only ever holds 0 to 4 here; any other value is an error.
                Throw New ArgumentException(TerminalSupportSoftwareResources.NotTranslated.cal_UnknownSlider)
            End If
        End If

        'set receive mode
        If mblnReceiveMode = False Then
            objResult = tier.Messenger.PhoenixCommand(32, "", "")
            If Not IsArray6(objResult) Then
                Exit Function
            End If
            mblnReceiveMode = True
            mintCurrentSlider = 0
        End If

        TestShutdown = True

    End Function

	Public Sub SetPwrControlFrequencies(ByVal tier As ICalTier)
        ' Purpose: This function sets control elements and database items for the Tx
        '           Power Control test and transmit frequencies.

        Dim dicParameter As Dictionary(Of String, String)
        Dim intTemp As Integer
        Dim i As Integer

        dicParameter = tier.CalParameters.GetTableForConnectedRadio(tier, "ctfTxTestFreqs")

        tier.CurrentProvider.Field("TxPwrf0").ValueString(1) = CommonGlobals.ConvertHzToMHz(dicParameter("F0")) & " MHz"
        tier.CurrentProvider.Field("TxPwrf1").ValueString(1) = CommonGlobals.ConvertHzToMHz(dicParameter("F1")) & " MHz"
        tier.CurrentProvider.Field("TxPwrf2").ValueString(1) = CommonGlobals.ConvertHzToMHz(dicParameter("F2")) & " MHz"
        tier.CurrentProvider.Field("TxPwrf3").ValueString(1) = CommonGlobals.ConvertHzToMHz(dicParameter("F3")) & " MHz"
        tier.CurrentProvider.Field("TxPwrf4").ValueString(1) = CommonGlobals.ConvertHzToMHz(dicParameter("F4")) & " MHz"
        ' F0 starts as the selected frequency, which matches the VS_FREQ_0 DAC defaults loaded
        ' below.
        tier.CurrentProvider.Field("TxPwrCheckBoxF0").ValueLong(1) = 1
        tier.CurrentProvider.Field("TxPwrCheckBoxF1").ValueLong(1) = 0
        tier.CurrentProvider.Field("TxPwrCheckBoxF2").ValueLong(1) = 0
        tier.CurrentProvider.Field("TxPwrCheckBoxF3").ValueLong(1) = 0
        tier.CurrentProvider.Field("TxPwrCheckBoxF4").ValueLong(1) = 0
        For i = 0 To 4
            mastrFreqHz(i) = dicParameter("F" & CStr(i))
        Next
        ' CInt throws OverflowException for a frequency above 2,147,483,647 Hz.
        tier.CurrentProvider.Field("DB_SET_OF_FREQUENCY_CAL_PTSa").ValueLong(1) = CInt(dicParameter("F0"))
        tier.CurrentProvider.Field("DB_SET_OF_FREQUENCY_CAL_PTSb").ValueLong(1) = CInt(dicParameter("F1"))
        tier.CurrentProvider.Field("DB_SET_OF_FREQUENCY_CAL_PTSc").ValueLong(1) = CInt(dicParameter("F2"))
        tier.CurrentProvider.Field("DB_SET_OF_FREQUENCY_CAL_PTSd").ValueLong(1) = CInt(dicParameter("F3"))
        tier.CurrentProvider.Field("DB_SET_OF_FREQUENCY_CAL_PTSe").ValueLong(1) = CInt(dicParameter("F4"))

        dicParameter = tier.CalParameters.GetTableForConnectedRadio(tier, "cplTxPowerControlTargets")

        tier.CurrentProvider.Field("TxPwrTargetPwrVL").ValueString(1) = dicParameter("VeryLoPowerLevelF0") & " W"
        tier.CurrentProvider.Field("TxPwrTargetPwrL").ValueString(1) = dicParameter("LoPowerLevelF0") & " W"
        tier.CurrentProvider.Field("TxPwrTargetPwrM").ValueString(1) = dicParameter("MedPowerLevelF0") & " W"
        tier.CurrentProvider.Field("TxPwrTargetPwrH").ValueString(1) = dicParameter("HiPowerLevelF0") & " W"

        ' Set control DACs to defaults and show on screen for positioning
        intTemp = tier.CurrentProvider.Field("DB_TX_POWER_CONTROL_VS_FREQ_0").ValueLong(1)
        tier.CurrentProvider.Field("TxPwrDACSliderVL").ValueLong(1) = intTemp
        tier.CurrentProvider.Field("TxPwrCurrentValVL").ValueLong(1) = intTemp

        intTemp = tier.CurrentProvider.Field("DB_TX_POWER_CONTROL_VS_FREQ_0").ValueLong(2)
        tier.CurrentProvider.Field("TxPwrDACSliderL").ValueLong(1) = intTemp
        tier.CurrentProvider.Field("TxPwrCurrentValL").ValueLong(1) = intTemp

        intTemp = tier.CurrentProvider.Field("DB_TX_POWER_CONTROL_VS_FREQ_0").ValueLong(3)
        tier.CurrentProvider.Field("TxPwrDACSliderM").ValueLong(1) = intTemp
        tier.CurrentProvider.Field("TxPwrCurrentValM").ValueLong(1) = intTemp

        intTemp = tier.CurrentProvider.Field("DB_TX_POWER_CONTROL_VS_FREQ_0").ValueLong(4)
        tier.CurrentProvider.Field("TxPwrDACSliderH").ValueLong(1) = intTemp
        tier.CurrentProvider.Field("TxPwrCurrentValH").ValueLong(1) = intTemp

    End Sub
	
    Public Function ChangePwrControlTestFreq(ByVal tier As ICalTier, ByVal intCheckBoxNumber As Short) As Boolean
		
		' Purpose: This function sends the following captureDSP commands:
		'           Tune Command (Receive Frequency: intCheckBoxNumber (MHz))
		'           Apply Power Control Voltage (Voltage Index: 0, Command Voltage: intCheckBoxNumber (Slider Value))
		'           Final Bias Update (Device: 1, Bias: DB_FINAL_BIAS1x)
		'           Final Bias Update (Device: 2, Bias: DB_FINAL_BIAS2x)
		'           Update Tx Driver Bias (UBias1: DB_TX_DRIVER_BIAS_LIMIT_Fx)
		'           Enter Receive Mode (Command 33)
		'           The x is based on the checkbox number (i.e. f0 = checkboxnumber 0)
		
        Dim i As Short
        Dim strFreq As String
        Dim strFreqHz As String
        Dim objResult As Object
        Dim strCommand As String
        Dim intTemp As Integer
        Dim dicParameter As Dictionary(Of String, String)

        ChangePwrControlTestFreq = False

        ' Reentrancy guard: while set, further calls return False at once. Every exit path after
        ' this line must clear it, or all later frequency changes will be ignored.
        If mblnChangingPowerControl = True Then
            Exit Function
        End If
        mblnChangingPowerControl = True

        'Enter receive mode
        If mblnReceiveMode = False Then
            ' In this code, command 32 is what sets mblnReceiveMode to True and command 33 is what
            ' clears it; keep the flag in step with whichever of the two was last sent
            ' successfully.
            objResult = tier.Messenger.PhoenixCommand(32, "", "")
            If Not IsArray6(objResult) Then
                mblnChangingPowerControl = False
                Exit Function
            End If
            mblnReceiveMode = True
        End If
        Dim objProvider As Iprovider
        objProvider = tier.CurrentProvider

        ' Clicking the frequency that is already selected advances to the next one, wrapping
        ' round: 2 becomes 3, and 4 becomes 0.
        If objProvider.Field("TxPwrCheckBoxF" & CStr(intCheckBoxNumber)).ValueLong(1) = 1 Then
            intCheckBoxNumber = CShort((intCheckBoxNumber + 1) Mod 5)
        End If

        ' Set up check box variables.
        mintCurrentFrequency = intCheckBoxNumber

        For i = 0 To 4
            objProvider.Field("TxPwrCheckBoxF" & CStr(i)).ValueLong(1) = IIf(intCheckBoxNumber = i, 1, 0)
        Next

        dicParameter = tier.CalParameters.GetTableForConnectedRadio(tier, "cplTxPowerControlTargets")

        objProvider.Field("TxPwrTargetPwrVL").ValueString(1) = dicParameter("VeryLoPowerLevelF" & CStr(intCheckBoxNumber)) & " W"
        objProvider.Field("TxPwrTargetPwrL").ValueString(1) = dicParameter("LoPowerLevelF" & CStr(intCheckBoxNumber)) & " W"
        objProvider.Field("TxPwrTargetPwrM").ValueString(1) = dicParameter("MedPowerLevelF" & CStr(intCheckBoxNumber)) & " W"
        objProvider.Field("TxPwrTargetPwrH").ValueString(1) = dicParameter("HiPowerLevelF" & CStr(intCheckBoxNumber)) & " W"

        ' Display next DAC locations.
        intTemp = objProvider.Field("DB_TX_POWER_CONTROL_VS_FREQ_" & CStr(intCheckBoxNumber)).ValueLong(1)
        objProvider.Field("TxPwrDACSliderVL").ValueLong(1) = intTemp
        objProvider.Field("TxPwrCurrentValVL").ValueLong(1) = intTemp

        intTemp = objProvider.Field("DB_TX_POWER_CONTROL_VS_FREQ_" & CStr(intCheckBoxNumber)).ValueLong(2)
        objProvider.Field("TxPwrDACSliderL").ValueLong(1) = intTemp
        objProvider.Field("TxPwrCurrentValL").ValueLong(1) = intTemp

        intTemp = objProvider.Field("DB_TX_POWER_CONTROL_VS_FREQ_" & CStr(intCheckBoxNumber)).ValueLong(3)
        objProvider.Field("TxPwrDACSliderM").ValueLong(1) = intTemp
        objProvider.Field("TxPwrCurrentValM").ValueLong(1) = intTemp

        intTemp = objProvider.Field("DB_TX_POWER_CONTROL_VS_FREQ_" & CStr(intCheckBoxNumber)).ValueLong(4)
        objProvider.Field("TxPwrDACSliderH").ValueLong(1) = intTemp
        objProvider.Field("TxPwrCurrentValH").ValueLong(1) = intTemp

        ' mastrFreqHz holds the Tx test frequencies, which SetPwrControlFrequencies fills, so it
        ' must have run first. Command 101 gets the Tx frequency, then the Rx frequency, then 0.
        strFreq = mastrFreqHz((intCheckBoxNumber))

        dicParameter = tier.CalParameters.GetTableForConnectedRadio(tier, "ctfRxTestFreqs")
        strFreqHz = dicParameter("F" & CStr(intCheckBoxNumber))

        ' Set the frequency.
        objResult = tier.Messenger.PhoenixCommand(101, strFreq & " " & strFreqHz & " 0")
        If IsArray6(objResult) Then

            ' Now update the final bias values and Tx driver bias limit based upon the frequency.   
            '   Final Bias update
            intTemp = objProvider.Field("DB_FINAL_BIAS1a").ValueLong(1)
            objResult = tier.Messenger.PhoenixCommand(331, CStr(intTemp))
            If IsArray6(objResult) Then

                If mblnFinalBias2Present = True Then
                    intTemp = objProvider.Field("DB_FINAL_BIAS2a").ValueLong(1)
                    objResult = tier.Messenger.PhoenixCommand(332, CStr(intTemp))
                    If IsArray6(objResult) Then
                        ' Uses mintCurrentFrequency, which was set to the adjusted
                        ' intCheckBoxNumber above.
                        strCommand = "DB_TX_DRIVER_BIAS_LIMIT_F" & CStr(mintCurrentFrequency)
                        intTemp = objProvider.Field(strCommand).ValueLong(1)
                        objResult = tier.Messenger.PhoenixCommand(304, CStr(intTemp))
                        If IsArray6(objResult) Then
                            ChangePwrControlTestFreq = True
                        End If
                    End If
                Else
                    strCommand = "DB_TX_DRIVER_BIAS_LIMIT_F" & CStr(mintCurrentFrequency)
                    intTemp = objProvider.Field(strCommand).ValueLong(1)
                    objResult = tier.Messenger.PhoenixCommand(304, CStr(intTemp))
                    If IsArray6(objResult) Then
                        ChangePwrControlTestFreq = True
                    End If
                End If

            End If
        End If

        objProvider = Nothing

        mblnChangingPowerControl = False

    End Function

    Public Sub SendDACToRadio(ByVal tier As Itier, ByVal value As Object, ByVal uiid As String)

        Dim i As Integer
		
        ' i ends on the first checked frequency and selects which VS_FREQ_ item is written below.
        For i = 0 To 5
            If tier.CurrentProvider.Field("TxPwrCheckBoxF" & CStr(i)).ValueLong(1) = 1 Then
                Exit For
            End If
        Next
		
        ' With no slider selected, the first value selects one; after that, values are stored at
        ' index mintCurrentSlider (1 = VL, 2 = L, 3 = M, 4 = H) of the current frequency's
        ' DB_TX_POWER_CONTROL_VS_FREQ_ item.
        If mintCurrentSlider = 0 Then
            SelectPowerLevelSlider(tier, uiid, value.ToString())
        Else
            tier.CurrentProvider.Field("DB_TX_POWER_CONTROL_VS_FREQ_" & CStr(i)).ValueLong(mintCurrentSlider) = CInt(value)
        End If
		
        ' False here means SelectPowerLevelSlider has just run, so the value is also sent live to
        ' the radio; after SetFwdPowerControlPoints sets the flag, values are only stored.
        If mblnFwdPowerControlPointsSet = False Then
            If mblnReceiveMode = True Then
                If IsArray6(tier.Messenger.PhoenixCommand(33, "")) Then
                    mblnReceiveMode = False
                End If
            End If
			
            tier.Messenger.PhoenixSliderCommand(uiid, 114, CStr(value))
			
            ' Each value sent to the radio holds the caller for 50 ms.
            Thread.Sleep(50)
        End If
		
    End Sub
	
	Public Sub SetFwdPowerControlPoints(ByVal tier As Itier, ByVal uiid As String, ByVal value As Object)
		
      
        ' Purpose: This function sends the following captureDSP commands:
        '           Receive mode
        '           Voltage point location
        '           Receive mode

        Dim i As Integer
        Dim strCheckBox As String
        Dim objResult As Object

        strCheckBox = String.Empty
        objResult = Nothing


        ' A Select Case branch does not fall through: VL and H go on to take a forward power
        ' reading, while L and M only return the radio to receive, mark the points as set and
        ' clear mintCurrentSlider.
        Select Case UCase(uiid)
            Case "TXPWRDACSLIDERVL"
            Case "TXPWRDACSLIDERL", "TXPWRDACSLIDERM"
                If Not IsArray6(tier.Messenger.PhoenixCommand(32, "", "")) Then Exit Sub
                mblnReceiveMode = True
                mblnFwdPowerControlPointsSet = True
                mintCurrentSlider = 0
                Exit Sub
            Case "TXPWRDACSLIDERH"
            Case Else
                Throw New ArgumentException(String.Format(TerminalSupportSoftwareResources.NotTranslated.cal_Slider_Tk0_NotHandledInWhenSettingForwardPowerControlPoints, uiid))
        End Select

        For i = 0 To 4
            strCheckBox = CStr(i)
            If tier.CurrentProvider.Field("TxPwrCheckBoxF" & strCheckBox).ValueLong(1) = 1 Then
                Exit For
            End If
        Next
		
        'Set up forward power cal values according to graph movement
        If mblnFinalBias2Present = True Then
            If mblnReceiveMode = True Then
                objResult = tier.Messenger.PhoenixCommand(33, "", "")
                If Not IsArray6(objResult) Then
                    Exit Sub
                End If
                mblnReceiveMode = False
            End If
            ' Command 318 returns an array whose first element is stored as the forward power
            ' point; on failure the radio goes back to receive and the points flag keeps its old
            ' value.
            objResult = tier.Messenger.PhoenixCommand(318)
            If Not IsArray6(objResult) Then
                tier.Messenger.PhoenixCommand(32, "", "")
                mblnReceiveMode = True
                Exit Sub
            End If

            ' Readings are stored only for F0 and F4: VL gives PTS_1 (F0) and PTS_3 (F4), and H
            ' gives PTS_0 (F0) and PTS_2 (F4). At F1 to F3 the reading is taken but discarded.
            Select Case UCase(uiid)
                Case "TXPWRDACSLIDERVL"
                    If strCheckBox = "0" Then
                        tier.CurrentProvider.Field("DB_FORWARD_POWER_CAL_PTS_1").ValueLong(1) = CInt(objResult(0))
                    ElseIf strCheckBox = "4" Then
                        tier.CurrentProvider.Field("DB_FORWARD_POWER_CAL_PTS_3").ValueLong(1) = CInt(objResult(0))
                    End If
                Case "TXPWRDACSLIDERH"
                    If strCheckBox = "0" Then
                        tier.CurrentProvider.Field("DB_FORWARD_POWER_CAL_PTS_0").ValueLong(1) = CInt(objResult(0))
                    ElseIf strCheckBox = "4" Then
                        tier.CurrentProvider.Field("DB_FORWARD_POWER_CAL_PTS_2").ValueLong(1) = CInt(objResult(0))
                    End If
                Case Else
                    Throw New ArgumentException(String.Format(TerminalSupportSoftwareResources.NotTranslated.cal_Slider_Tk0_NotHandledInWhenSettingForwardPowerControlPoints, uiid))
            End Select
        End If

        objResult = tier.Messenger.PhoenixCommand(32, "", "")
        If IsArray6(objResult) Then
            mblnReceiveMode = True
        End If

        mblnFwdPowerControlPointsSet = True
        mintCurrentSlider = 0

    End Sub
	
	Public Sub SelectPowerLevelSlider(ByVal tier As Itier, ByVal uiid As String, ByVal value As String)
		
		' Purpose: This function sends the following captureDSP commands:
		'           Final Bias Set Voltage (DB_FINAL_BIAS1x)
		'           Final Bias Set Voltage (DB_FINAL_BIAS2x)
		'           Update Tx Driver Bias (UBias1: DB_TX_DRIVER_BIAS_LIMIT_Fx)
		'           Enter Receive Mode (Command 33)
		'           Apply Power Control Voltage (Voltage Index: x, Command Voltage: (Slider Value))
        'The x is based on the slider selected and frequency point

        Dim intSliderIndex As Short

        Dim strSQLItem1 As String
        Dim strSQLItem2 As String
        Dim strSQLItem3 As String
	
        strSQLItem1 = String.Empty
        strSQLItem2 = String.Empty
        strSQLItem3 = String.Empty
	
        ' mblnFwdPowerControlPointsSet works as a one-shot gate: a slider can be selected only
        ' after SetFwdPowerControlPoints (or TestInitialisation) has set it, and it is cleared
        ' again at the end of this method, so each selection must be followed by
        ' SetFwdPowerControlPoints before the next one.
        If mblnFwdPowerControlPointsSet = False Then
            ' Exit if SetFwdPowerControlPoints has not yet been called.
            Exit Sub
        End If
	
        With tier
            With .CurrentProvider
                ' Bias suffixes a to d match the VL, L, M and H sliders, and intSliderIndex
                ' matches the ValueLong index used for that level.
                Select Case UCase(uiid)
                    Case "TXPWRDACSLIDERVL"
                        strSQLItem1 = CStr(.Field("DB_FINAL_BIAS1a").ValueLong(1))
                        strSQLItem2 = CStr(.Field("DB_FINAL_BIAS2a").ValueLong(1))
                        intSliderIndex = 1
                    Case "TXPWRDACSLIDERL"
                        strSQLItem1 = CStr(.Field("DB_FINAL_BIAS1b").ValueLong(1))
                        strSQLItem2 = CStr(.Field("DB_FINAL_BIAS2b").ValueLong(1))
                        intSliderIndex = 2
                    Case "TXPWRDACSLIDERM"
                        strSQLItem1 = CStr(.Field("DB_FINAL_BIAS1c").ValueLong(1))
                        strSQLItem2 = CStr(.Field("DB_FINAL_BIAS2c").ValueLong(1))
                        intSliderIndex = 3
                    Case "TXPWRDACSLIDERH"
                        strSQLItem1 = CStr(.Field("DB_FINAL_BIAS1d").ValueLong(1))
                        strSQLItem2 = CStr(.Field("DB_FINAL_BIAS2d").ValueLong(1))
                        intSliderIndex = 4
                    Case Else
                        Throw New ArgumentException(String.Format(TerminalSupportSoftwareResources.NotTranslated.cal_UnknownSlider_Tk0_InitialisationNotSet, uiid))
                End Select

                ' The driver bias limit comes from the current frequency, so
                ' ChangePwrControlTestFreq must have set mintCurrentFrequency first.
                strSQLItem3 = CStr(.Field("DB_TX_DRIVER_BIAS_LIMIT_F" & CStr(mintCurrentFrequency)).ValueLong(1))
            End With

            ' Returns the radio to receive mode before the bias values are sent, then switches
            ' with command 33 before the slider value goes out with command 114.
            If mblnReceiveMode = False Then
                .Messenger.PhoenixCommand(32)
                mblnReceiveMode = True
            End If
            ' Set up sliders
            If IsArray6(.Messenger.PhoenixCommand(331, strSQLItem1)) Then
                If mblnFinalBias2Present = True Then
                    If IsArray6(.Messenger.PhoenixCommand(332, strSQLItem2)) Then
                        If IsArray6(.Messenger.PhoenixCommand(304, strSQLItem3)) Then
                            If IsArray6(.Messenger.PhoenixCommand(33)) Then
                                mblnReceiveMode = False
                                If IsArray6(.Messenger.PhoenixCommand(114, value)) Then
                                    ' mintCurrentSlider changes only when every command in the
                                    ' chain succeeded; on any failure it keeps its previous value.
                                    mintCurrentSlider = intSliderIndex
                                End If
                            End If
                        End If
                    End If
                Else
                    If IsArray6(.Messenger.PhoenixCommand(304, strSQLItem3)) Then
                        If IsArray6(.Messenger.PhoenixCommand(33)) Then
                            mblnReceiveMode = False
                            If IsArray6(.Messenger.PhoenixCommand(114, value)) Then
                                mintCurrentSlider = intSliderIndex
                            End If
                        End If
                    End If
                End If
            End If

        End With

        ' Cleared even when a command in the chain failed, so a failed selection still needs
        ' SetFwdPowerControlPoints before another slider can be selected.
        mblnFwdPowerControlPointsSet = False

    End Sub

End Class
