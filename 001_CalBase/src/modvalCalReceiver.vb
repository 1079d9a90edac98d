Imports DorteTia.VB6Library
Imports TerminalSupportSoftwareResources.Properties
Imports XpaCore.CommonGlobals

Friend Module modvalCalReceiver

    ''' <summary>
    ''' Step counter shared by every call. 0 means tune F0 next, 1 to 3 mean measure AGC level P0,
    ''' P1 or P2 next, 4 means tune the next checked frequency after the AGC levels, and 5 means a
    ''' later frequency is done. Any value of 0, 4 or 5 takes the front-end tuning branch.
    ''' </summary>
    Private mintF0SigLevelStep As Short

    ''' <summary>
    ''' Puts the radio in receive test mode with the receiver synthesizer and PA off, then resets
    ''' the step counter. The next calibration call then starts with F0 tuning.
    ''' </summary>
    Public Sub TestInitialisation(ByVal objTier As Types.ICalTier)

        Dim msngDatabaseVersion As String

        msngDatabaseVersion = objTier.Messenger.GetLastDecodedConfigData.CalibrationDatabaseVersion

        ' The version text must be numeric, because CShort throws otherwise. Only version 83 and
        ' later get the test-mode commands.
        If CShort(msngDatabaseVersion) >= 83 Then
            'Set the receiver test mode flag should be switched off
            objTier.Messenger.PhoenixCommand(402, "1", "")

            'go to rx test mode
            objTier.Messenger.PhoenixCommand(402, "3", "")
        End If

        'Set default AGC setting
        objTier.Messenger.PhoenixCommand(388, "1400 2000 2200 2500 0 0 0 0", "")

        'Set rx mute paird and unpaired
        objTier.Messenger.PhoenixCommand(340, "", "") 'Paird
        objTier.Messenger.PhoenixCommand(341, "", "") 'Unpaird

        'switch rx synth off
        objTier.Messenger.PhoenixCommand(84, "", "")

        'Switch the PA off
        objTier.Messenger.PhoenixCommand(21, "", "")

        ' Restarting here discards any half-finished AGC sequence.
        mintF0SigLevelStep = 0

    End Sub

    ''' <summary>
    ''' Returns False when either radio command gives no array back. The receive frequency reply is
    ''' only checked, never used.
    ''' </summary>
    Public Function TestShutdown(ByVal tier As Types.ICalTier) As Boolean

        Dim blnResult As Boolean = False
        Dim sngDatabaseVersion As String
        Dim varResponse As Object

        'get current receive freq
        varResponse = tier.Messenger.PhoenixCommand(26, "", "")
        If Not VB6Methods.IsArray6(varResponse) Then
            Exit Function
        End If

        sngDatabaseVersion = tier.Messenger.GetLastDecodedConfigData.CalibrationDatabaseVersion
        ' The same version rule as in initialisation, so test mode is left only where it was
        ' entered.
        If CShort(sngDatabaseVersion) >= 83 Then
            'leave Rx test
            varResponse = tier.Messenger.PhoenixCommand(402, "0", "")
            If Not VB6Methods.IsArray6(varResponse) Then
                Exit Function
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Runs one calibration step per call, chosen by the step counter and the checked frequency.
    ''' The technician sets the signal generator to the shown level and calls again for the next
    ''' step. A failed radio command ends the call without moving the step.
    ''' </summary>
    Public Sub CalibrateReceiver(ByVal tier As Types.ICalTier)

        Dim tblTestFreqs As Dictionary(Of String, String)
        Dim tblTxTestFreqs As Dictionary(Of String, String)
        Dim tblSigInputLvl As Dictionary(Of String, String)
        Dim tblBpfSettings As Dictionary(Of String, String)
        Dim tblAgcVoltages As Dictionary(Of String, String)
        Dim tblFETuningBPFSettings As Dictionary(Of String, String)

        Dim shtBpfSettings As Short
        Dim shtSigInputLvl As Short

        Dim intTestFreq As Integer
        Dim intAgcSetting As Integer

        Dim dblRxGainFactor As Double
        Dim dblDeltaGainValue As Double
        Dim dblRxVoltage As Double

        Dim i As Integer
        Dim intRssiAtP0 As Integer
        Dim intRssiAtP1 As Integer

        Dim onehundredFiftyVLevel As Integer
        Dim intRssiStep As Integer

        Dim result As Object = Nothing
        Dim result2 As Object = Nothing
        Dim result3 As Object = Nothing
        Dim result4 As Object = Nothing

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Select 10v signal input level for current test frequency
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        tblTestFreqs = tier.CalParameters.GetTableForConnectedRadio(tier, "ctfRxTestFreqs")
        tblSigInputLvl = tier.CalParameters.GetTableForConnectedRadio(tier, "cfesFETuneSigInputLevel")
        tblBpfSettings = tier.CalParameters.GetTableForConnectedRadio(tier, "cfecFETuneCorrections")
        tblAgcVoltages = tier.CalParameters.GetTableForConnectedRadio(tier, "capAGCTestPoints")
        tblTxTestFreqs = tier.CalParameters.GetTableForConnectedRadio(tier, "ctfTxTestFreqs")
        tblFETuningBPFSettings = tier.CalParameters.GetTableForConnectedRadio(tier, "DefaultFETuningBPFSettings")

        ' Only the first checked frequency is loaded, and only when the correction table exists.
        ' Otherwise the values stay 0.
        For i = 0 To 4

            If tier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF" & i).ValueLong(1) = 1 Then

                If Not tblBpfSettings Is Nothing Then

                    intTestFreq = tblTestFreqs.Item("F" & i)

                    'get bpf setting correction at current test frequency
                    shtBpfSettings = tblBpfSettings.Item("F" & i & "correction")

                    'get signal input level
                    shtSigInputLvl = tblSigInputLvl.Item("SigInputLevel")
                    ' Exit For leaves i at the first checked frequency, and that index is used
                    ' later for the default BPF key. If no box is checked, i ends at 5 and the
                    ' frequency, correction and input level stay 0.
                    Exit For

                End If

            End If

        Next i

        '''''''''''''''''''''''''''''''''''''
        'Start Receiver Front End Alignment
        '''''''''''''''''''''''''''''''''''''

        ''''''''''''''''''''''''''''''''
        'First Step: find RSSI Level at P0

        If mintF0SigLevelStep <= 0 Or mintF0SigLevelStep >= 4 Then

            'If Bypass and use defaults = 1 then bypass tests
            If CDbl(tblFETuningBPFSettings.Item("BypassTestAndUseDefaults")) = 1 Then

                'use default BPF value
                intAgcSetting = tblFETuningBPFSettings.Item("F" & i & "Default")

                'set AGC 0 = test frequency, AGC 1 = test frequency and AGC 0 = 10dB
                result = tier.Messenger.PhoenixCommand(101, tblTxTestFreqs.Item("F0") & " " & intTestFreq & " 0", "")
                If Not VB6Methods.IsArray6(result) Then
                    Exit Sub
                End If
            Else

                'search for max RSSI level with available AGC settings and set rx freq
                result = tier.Messenger.PhoenixCommand(117, intTestFreq & " 10 10", "")
                ' Tries again with only the frequency when the search form gets no array back.
                ' Both forms are read the same way: element 0 is the AGC setting and element 1 is
                ' the RF level.
                If Not VB6Methods.IsArray6(result) Then

                    'set only rx frequency
                    result = tier.Messenger.PhoenixCommand(117, intTestFreq, "")
                    If Not VB6Methods.IsArray6(result) Then
                        Return
                    End If
                End If

                intAgcSetting = result(0)

                'Check that the RF Signal Input Level isn't too low
                If result(1) < 100000 Then
                    ' Stops before anything is stored and before the step changes, so the next
                    ' call repeats the same measurement.
                    tier.Messenger.MsgBox(Resources.cal_LowRfLevelDetectedCheckSignalGeneratorFrequencyAndAmplitudeAndClickCalibrateAgain, MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            End If

            ''''''''''''''''''''''''''''''''
            'Calculate RSSI level 2.5 V level

            onehundredFiftyVLevel = (intAgcSetting + shtBpfSettings) / 255 * 3000
            result2 = tier.Messenger.PhoenixCommand(376, onehundredFiftyVLevel.ToString, Resources.cal_SignalStrengthMayBeTooLowCheckTheRfSignalLineOrIncreaseThePowerBy10To15Dbm)
            If Not VB6Methods.IsArray6(result2) Then
                Exit Sub
            End If

            ''''''''''''''''''''''''''
            'Take RSSI level reading

            result3 = tier.Messenger.PhoenixCommand(63, "", Resources.cal_SignalStrengthMayBeTooLowCheckTheRfSignalLineOrIncreaseThePowerBy10To15Dbm)
            If Not VB6Methods.IsArray6(result3) Then
                Exit Sub
            End If

            ' The reading is converted through a string to an Integer, so a fractional value is
            ' rounded.
            intRssiAtP1 = result3(0).ToString

            ''''''''''''''''''''''''''''''''''''''''
            'Calculate RSSI Receiver Gain Factor and Store results

            If tier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF0").ValueLong(1) = 1 Then

                ' Record 1 holds the F0 values, and records 2 to 5 are filled by the F1 to F4
                ' steps.
                tier.CurrentProvider.Field("1091.CAL_RX_FE_TUNE_BPFSETTINGS").ValueLong(1) = intAgcSetting + shtBpfSettings
                'Gain = (RSSI at P0 - Signal level) / (P0 - Sig Level)
                'Since Signal level = 0, Gain = RSSI at P0 / P0
                dblRxGainFactor = (intRssiAtP1 - shtSigInputLvl * 10) / 10
                tier.CurrentProvider.Field("42.RSSIReceiverGainFactor").ValueString(1) = dblRxGainFactor.ToString
                tier.CurrentProvider.Field("1093.CAL_RSSI_DELTA_GAIN_VALUES").ValueString(1) = "0"
                ' The later frequency steps treat -1 in this record as no F0 measurement and skip
                ' their delta calculation.
                tier.CurrentProvider.Field("42.RSSIMeasurementAtF0").ValueLong(1) = intRssiAtP1
                ' Shows the P0 level the technician must set before the first AGC step.
                tier.CurrentProvider.Field("ReceiverSigInputLvl").ValueString(1) = tblAgcVoltages.Item("P0") & " dBm"

                'Step1 Complete
                mintF0SigLevelStep = 1

            ElseIf tier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF1").ValueLong(1) = 1 Then

                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                'Second Step: Find Front End Tuning Gain Delta at P1 - P0            '
                'Now calculate the Delta Gain Values (based on the change of the     '
                '  RSSI between P0 and P1using the above formula:                   '
                '  RSSI = Receiver Gain Factor + Signal Level * Delta Gain Value    '
                'or                                                                  '
                '  (RSSI - Receiver Gain Factor) / Signal Level = Delta Gain Value  '
                'This figure will be stored in the records for TestFrequency 1.      '
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                While tier.CurrentProvider.Field("1091.CAL_RX_FE_TUNE_BPFSETTINGS").RecordCount < 2
                    ' Grows the table to at least two records so record 2 can be written. Records
                    ' already present are kept.
                    tier.CurrentProvider.Items("1091").AddRecord()
                End While

                While tier.CurrentProvider.Field("1093.CAL_RSSI_DELTA_GAIN_VALUES").RecordCount < 2
                    tier.CurrentProvider.Items("1093").AddRecord()
                End While

                'set new fe tune bpf setting
                tier.CurrentProvider.Field("1091.CAL_RX_FE_TUNE_BPFSETTINGS").ValueLong(2) = intAgcSetting + shtBpfSettings

                'Ensure that intRssiAtP0 value has been reset, if not then don't work out Delt Gain value
                If tier.CurrentProvider.Field("42.RSSIMeasurementAtF0").ValueLong(1) <> -1 Then
                    intRssiAtP0 = tier.CurrentProvider.Field("42.RSSIMeasurementAtF0").ValueLong(1)

                    ' The F1 reading minus the stored F0 reading, divided by 10. For example, 900
                    ' and 850 give 5.
                    dblDeltaGainValue = (intRssiAtP1 - intRssiAtP0) / 10

                    tier.CurrentProvider.Field("1093.CAL_RSSI_DELTA_GAIN_VALUES").ValueString(2) = dblDeltaGainValue.ToString

                    'Step2 Complete
                    'Next Calibration Step
                    tier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF1").ValueLong(1) = 0
                    ' Moves the check to F2 so the next call tunes that frequency.
                    tier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF2").ValueLong(1) = 1
                Else
                    tier.Messenger.MsgBox(Resources.cal_PleaseCalibrateAtLowestFrequencyInBandFirstDeltaGainValuesHaveNotBeenSet, MsgBoxStyle.Exclamation)
                End If

                ' Set to 5 even when the F0 value is missing, so the next call stays in the tuning
                ' branch and the frequency-done message is shown.
                mintF0SigLevelStep = 5

            ElseIf tier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF2").ValueLong(1) = 1 Then

                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                'Second Step: Find Front End Tuning Gain Delta at P2 - P0            '
                'Now calculate the Delta Gain Values (based on the change of the     '
                '  RSSI between P0 and P2 using the above formula:                   '
                '  RSSI = Receiver Gain Factor + Signal Level * Delta Gain Value    '
                'or                                                                  '
                '  (RSSI - Receiver Gain Factor) / Signal Level = Delta Gain Value  '
                'This figure will be stored in the records for TestFrequency 2.      '
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                While tier.CurrentProvider.Field("1091.CAL_RX_FE_TUNE_BPFSETTINGS").RecordCount < 3
                    tier.CurrentProvider.Items("1091").AddRecord()
                End While

                While tier.CurrentProvider.Field("1093.CAL_RSSI_DELTA_GAIN_VALUES").RecordCount < 3
                    tier.CurrentProvider.Items("1093").AddRecord()
                End While

                'set new fe tune bpf setting
                tier.CurrentProvider.Field("1091.CAL_RX_FE_TUNE_BPFSETTINGS").ValueLong(3) = intAgcSetting + shtBpfSettings

                'Ensure that intRssiAtP0 value has been reset, if not then don't work out Delt Gain value
                If tier.CurrentProvider.Field("42.RSSIMeasurementAtF0").ValueLong(1) <> -1 Then
                    intRssiAtP0 = tier.CurrentProvider.Field("42.RSSIMeasurementAtF0").ValueLong(1)

                    dblDeltaGainValue = (intRssiAtP1 - intRssiAtP0) / 10

                    tier.CurrentProvider.Field("1093.CAL_RSSI_DELTA_GAIN_VALUES").ValueString(3) = dblDeltaGainValue.ToString

                    'Step2 Complete
                    'Next Calibration Step
                    tier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF2").ValueLong(1) = 0
                    tier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF3").ValueLong(1) = 1
                Else
                    tier.Messenger.MsgBox(Resources.cal_PleaseCalibrateAtLowestFrequencyInBandFirstDeltaGainValuesHaveNotBeenSet, MsgBoxStyle.Exclamation)
                End If

                mintF0SigLevelStep = 5

            ElseIf tier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF3").ValueLong(1) = 1 Then

                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                'Second Step: Find Front End Tuning Gain Delta at P3 - P0            '
                'Now calculate the Delta Gain Values (based on the change of the     '
                '  RSSI between P0 and P3using the above formula:                   '
                '  RSSI = Receiver Gain Factor + Signal Level * Delta Gain Value    '
                'or                                                                  '
                '  (RSSI - Receiver Gain Factor) / Signal Level = Delta Gain Value  '
                'This figure will be stored in the records for TestFrequency 3.      '
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                'Save results
                While tier.CurrentProvider.Field("1091.CAL_RX_FE_TUNE_BPFSETTINGS").RecordCount < 4
                    tier.CurrentProvider.Items("1091").AddRecord()
                End While

                While tier.CurrentProvider.Field("1093.CAL_RSSI_DELTA_GAIN_VALUES").RecordCount < 4
                    tier.CurrentProvider.Items("1093").AddRecord()
                End While

                'set new fe tune bpf setting
                tier.CurrentProvider.Field("1091.CAL_RX_FE_TUNE_BPFSETTINGS").ValueLong(4) = intAgcSetting + shtBpfSettings

                'Ensure that intRssiAtP0 value has been reset, if not then don't work out Delt Gain value
                If tier.CurrentProvider.Field("42.RSSIMeasurementAtF0").ValueLong(1) <> -1 Then
                    intRssiAtP0 = tier.CurrentProvider.Field("42.RSSIMeasurementAtF0").ValueLong(1)

                    dblDeltaGainValue = (intRssiAtP1 - intRssiAtP0) / 10

                    tier.CurrentProvider.Field("1093.CAL_RSSI_DELTA_GAIN_VALUES").ValueString(4) = dblDeltaGainValue.ToString

                    'Step2 Complete
                    'Next Calibration Step
                    tier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF3").ValueLong(1) = 0
                    tier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF4").ValueLong(1) = 1
                Else
                    tier.Messenger.MsgBox(Resources.cal_PleaseCalibrateAtLowestFrequencyInBandFirstDeltaGainValuesHaveNotBeenSet, MsgBoxStyle.Exclamation)
                End If

                mintF0SigLevelStep = 5

            ElseIf tier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF4").ValueLong(1) = 1 Then

                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                'Second Step: Find Front End Tuning Gain Delta at P4 - P0            '
                'Now calculate the Delta Gain Values (based on the change of the     '
                '  RSSI between P0 and P4 using the above formula:                   '
                '  RSSI = Receiver Gain Factor + Signal Level * Delta Gain Value    '
                'or                                                                  '
                '  (RSSI - Receiver Gain Factor) / Signal Level = Delta Gain Value  '
                'This figure will be stored in the records for TestFrequency 4.      '
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                'Save results
                While tier.CurrentProvider.Field("1091.CAL_RX_FE_TUNE_BPFSETTINGS").RecordCount < 5
                    tier.CurrentProvider.Items("1091").AddRecord()
                End While

                While tier.CurrentProvider.Field("1093.CAL_RSSI_DELTA_GAIN_VALUES").RecordCount < 5
                    tier.CurrentProvider.Items("1093").AddRecord()
                End While

                'set new fe tune bpf setting
                tier.CurrentProvider.Field("1091.CAL_RX_FE_TUNE_BPFSETTINGS").ValueLong(5) = intAgcSetting + shtBpfSettings

                'Ensure that intRssiAtP0 value has been reset, if not then don't work out Delt Gain value
                If tier.CurrentProvider.Field("42.RSSIMeasurementAtF0").ValueLong(1) <> -1 Then
                    intRssiAtP0 = tier.CurrentProvider.Field("42.RSSIMeasurementAtF0").ValueLong(1)

                    dblDeltaGainValue = (intRssiAtP1 - intRssiAtP0) / 10

                    tier.CurrentProvider.Field("1093.CAL_RSSI_DELTA_GAIN_VALUES").ValueString(5) = dblDeltaGainValue.ToString

                    'Step2 Complete
                Else
                    tier.Messenger.MsgBox(Resources.cal_PleaseCalibrateAtLowestFrequencyInBandFirstDeltaGainValuesHaveNotBeenSet, MsgBoxStyle.Exclamation)
                End If

                ' F4 is the last frequency. The step returns to 0 and no further checkbox is set,
                ' so F4 stays checked.
                mintF0SigLevelStep = 0

            End If

            ' All five frequency points are rewritten on every tuning pass, whichever frequency
            ' was tested.
            tier.CurrentProvider.Field("1090.CAL_RX_FE_TUNE_CAL_FREQ_PTS").ValueLong(1) = tblTestFreqs.Item("F0")
            tier.CurrentProvider.Field("1092.CAL_RSSI_CAL_FREQUENCY_PTS").ValueLong(1) = tblTestFreqs.Item("F0")

            tier.CurrentProvider.Field("1090.CAL_RX_FE_TUNE_CAL_FREQ_PTS").ValueLong(2) = tblTestFreqs.Item("F1")
            tier.CurrentProvider.Field("1092.CAL_RSSI_CAL_FREQUENCY_PTS").ValueLong(2) = tblTestFreqs.Item("F1")

            tier.CurrentProvider.Field("1090.CAL_RX_FE_TUNE_CAL_FREQ_PTS").ValueLong(3) = tblTestFreqs.Item("F2")
            tier.CurrentProvider.Field("1092.CAL_RSSI_CAL_FREQUENCY_PTS").ValueLong(3) = tblTestFreqs.Item("F2")

            tier.CurrentProvider.Field("1090.CAL_RX_FE_TUNE_CAL_FREQ_PTS").ValueLong(4) = tblTestFreqs.Item("F3")
            tier.CurrentProvider.Field("1092.CAL_RSSI_CAL_FREQUENCY_PTS").ValueLong(4) = tblTestFreqs.Item("F3")

            tier.CurrentProvider.Field("1090.CAL_RX_FE_TUNE_CAL_FREQ_PTS").ValueLong(5) = tblTestFreqs.Item("F4")
            tier.CurrentProvider.Field("1092.CAL_RSSI_CAL_FREQUENCY_PTS").ValueLong(5) = tblTestFreqs.Item("F4")

        Else

            'look for power level set in step 0 - store corresponding AGC setting in first record (IF OBJ 1090 rec 1)

            If mintF0SigLevelStep = 1 Or mintF0SigLevelStep = 2 Or mintF0SigLevelStep = 3 Then

                ' The & operator binds looser than the minus, so this reads "P" & (step - 1). Step
                ' 1 reads P0, step 2 reads P1 and step 3 reads P2.
                shtSigInputLvl = tblAgcVoltages.Item("P" & mintF0SigLevelStep - 1)

            End If

            'Set AGC test frequency and test power level
            result4 = tier.Messenger.PhoenixCommand(313, CStr(shtSigInputLvl * 10), "")
            ' The level is sent scaled by 10, so -70 dBm goes as "-700". Element 0 of the reply is
            ' the AGC setting and element 1 is the RSSI.
            If Not VB6Methods.IsArray6(result4) Then
                Exit Sub
            End If

            'Take RSSI level reading
            intAgcSetting = result4(0)
            ' Adds back the receiver gain factor (stored in whole units, scaled by 10) and then
            ' divides by 10. For example, a gain factor of 135 and a reading of -400 give 1350 -
            ' 400 = 950, which is stored as 95.
            intRssiStep = result4(1)

            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'Normalise level by removing front end tuning at P(n-1)

            'Add Receiver gain factor
            intRssiStep = (tier.CurrentProvider.Field("42.RSSIReceiverGainFactor").ValueString(1) * 10) + intRssiStep

            'convert difference to dB
            dblRxVoltage = intRssiStep / 10

            ''''''''''''''''''''''''''''''''''''
            'add 4 records to AGC table as required
            While tier.CurrentProvider.Field("1096.CAL_AGC_VOLTAGE_CAL_PTS").RecordCount < 4
                tier.CurrentProvider.Items("1096").AddRecord()
            End While

            ' Grows the table to at least four records so records 1 to 4 can be written. Records
            ' already present are kept.
            While tier.CurrentProvider.Field("1094.CAL_AGC_DELTA_GAIN_VALUES").RecordCount < 4
                tier.CurrentProvider.Items("1094").AddRecord()
            End While

            ' Record 4 always holds 2500 with a zero delta. The measured levels fill the records
            ' in reverse: step 1 writes record 3, step 2 writes record 2 and step 3 writes record
            ' 1.
            tier.CurrentProvider.Field("1096.CAL_AGC_VOLTAGE_CAL_PTS").ValueLong(4) = 2500
            tier.CurrentProvider.Field("1094.CAL_AGC_DELTA_GAIN_VALUES").ValueString(4) = "0"

            Select Case mintF0SigLevelStep

                Case 1 'P0 -> P1, store P0 information
                    tier.CurrentProvider.Field("1096.CAL_AGC_VOLTAGE_CAL_PTS").ValueLong(3) = intAgcSetting
                    tier.CurrentProvider.Field("1094.CAL_AGC_DELTA_GAIN_VALUES").ValueString(3) = dblRxVoltage.ToString
                    tier.CurrentProvider.Field("ReceiverSigInputLvl").ValueString(1) = tblAgcVoltages.Item("P1") & " dBm"
                    mintF0SigLevelStep = 2

                Case 2 'P1 --> P2, store first AGC voltage level
                    tier.CurrentProvider.Field("1096.CAL_AGC_VOLTAGE_CAL_PTS").ValueLong(2) = intAgcSetting
                    tier.CurrentProvider.Field("1094.CAL_AGC_DELTA_GAIN_VALUES").ValueString(2) = dblRxVoltage.ToString
                    tier.CurrentProvider.Field("ReceiverSigInputLvl").ValueString(1) = tblAgcVoltages.Item("P2") & " dBm"
                    mintF0SigLevelStep = 3


                Case 3 'P2 --> P3, store second AGC voltage level and signal level
                    tier.CurrentProvider.Field("1096.CAL_AGC_VOLTAGE_CAL_PTS").ValueLong(1) = intAgcSetting
                    tier.CurrentProvider.Field("1094.CAL_AGC_DELTA_GAIN_VALUES").ValueString(1) = dblRxVoltage.ToString
                    tier.CurrentProvider.Field("ReceiverSigInputLvl").ValueString(1) = tblSigInputLvl.Item("SigInputLevel") & " dBm"
                    ' Step 4 sends the next call back to the tuning branch. Moving the check from
                    ' F0 to F1 makes that call tune F1.
                    mintF0SigLevelStep = 4
                    tier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF0").ValueLong(1) = 0
                    tier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF1").ValueLong(1) = 1

            End Select

        End If

        '''''''''''''''''''''''''''''''''''
        'End Receiver Front End Alignment
        '''''''''''''''''''''''''''''''''''

        'let user know cal process done
        If mintF0SigLevelStep <= 1 Or mintF0SigLevelStep >= 5 Then
            ' Steps 2, 3 and 4 follow an AGC level measurement, and every other value follows a
            ' frequency tuning pass. Calls that exit early show neither message.
            tier.Messenger.MsgBox(Resources.cal_ReceiverCalibrationForCurrentFrequencyDone, MsgBoxStyle.Information)
        Else
            tier.Messenger.MsgBox(Resources.cal_AgcCalibrationForCurrentPowerLevelDone, MsgBoxStyle.Information)
        End If

    End Sub

    ''' <summary>
    ''' Shows the front-end tuning input level, or reports the tier name when the radio has no level
    ''' table.
    ''' </summary>
    Public Sub SetReceiverSigInputLvl(ByVal tier As Types.ICalTier)

        Dim tblSigInputLvl As Dictionary(Of String, String)
        Dim strTierName As String = String.Empty

        With tier.Messenger.GetLastDecodedConfigData
            strTierName = .TierName
        End With

        tblSigInputLvl = tier.CalParameters.GetTableForConnectedRadio(tier, "cfesFETuneSigInputLevel")

        If Not tblSigInputLvl Is Nothing Then
            tier.CurrentProvider.Field("ReceiverSigInputLvl").ValueString(1) = tblSigInputLvl.Item("SigInputLevel") & " dBm"
        Else
            tier.Messenger.MsgBox(String.Format(Resources.cal_SigLevelFor_Tk0_NotFound, strTierName), MsgBoxStyle.Critical)
        End If

    End Sub

    ''' <summary>
    ''' Shows the five test frequencies in MHz and checks only F0. The step counter is left as it
    ''' is. Nothing changes when the table is missing.
    ''' </summary>
    Public Sub SetReceiverFrequencies(ByVal tier As Types.ICalTier)

        Dim tblTestFreqs As Dictionary(Of String, String)

        tblTestFreqs = tier.CalParameters.GetTableForConnectedRadio(tier, "ctfRxTestFreqs")

        If Not tblTestFreqs Is Nothing Then

            tier.CurrentProvider.Field("Receiverf0").ValueString(1) = ConvertHzToMHz(tblTestFreqs.Item("F0")) & " MHz"
            tier.CurrentProvider.Field("Receiverf1").ValueString(1) = ConvertHzToMHz(tblTestFreqs.Item("F1")) & " MHz"
            tier.CurrentProvider.Field("Receiverf2").ValueString(1) = ConvertHzToMHz(tblTestFreqs.Item("F2")) & " MHz"
            tier.CurrentProvider.Field("Receiverf3").ValueString(1) = ConvertHzToMHz(tblTestFreqs.Item("F3")) & " MHz"
            tier.CurrentProvider.Field("Receiverf4").ValueString(1) = ConvertHzToMHz(tblTestFreqs.Item("F4")) & " MHz"

            'Set default
            tier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF0").ValueLong(1) = 1
            tier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF1").ValueLong(1) = 0
            tier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF2").ValueLong(1) = 0
            tier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF3").ValueLong(1) = 0
            tier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF4").ValueLong(1) = 0

        End If

    End Sub

    ''' <summary>
    ''' Keeps at most one frequency checked by clearing the other four. The box that was clicked is
    ''' not set here. Unchecking returns False and changes nothing. A number outside 0 to 4 returns
    ''' True without clearing anything, and CInt throws on a non-numeric value.
    ''' </summary>
    Public Function ChangeReceiverTestFreq(ByVal objTier As Types.ICalTier, ByVal intCheckBoxNumber As Short, ByVal varValue As Object) As Boolean

        Dim blnResult As Boolean = False

        If CInt(varValue) <> 0 Then

            Select Case intCheckBoxNumber

                'Which frequency is selected?
                Case 0
                    objTier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF1").ValueLong(1) = 0
                    objTier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF2").ValueLong(1) = 0
                    objTier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF3").ValueLong(1) = 0
                    objTier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF4").ValueLong(1) = 0

                Case 1
                    objTier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF0").ValueLong(1) = 0
                    objTier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF2").ValueLong(1) = 0
                    objTier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF3").ValueLong(1) = 0
                    objTier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF4").ValueLong(1) = 0

                Case 2
                    objTier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF0").ValueLong(1) = 0
                    objTier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF1").ValueLong(1) = 0
                    objTier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF3").ValueLong(1) = 0
                    objTier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF4").ValueLong(1) = 0

                Case 3
                    objTier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF0").ValueLong(1) = 0
                    objTier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF1").ValueLong(1) = 0
                    objTier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF2").ValueLong(1) = 0
                    objTier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF4").ValueLong(1) = 0

                Case 4
                    objTier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF0").ValueLong(1) = 0
                    objTier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF1").ValueLong(1) = 0
                    objTier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF2").ValueLong(1) = 0
                    objTier.CurrentProvider.Field("ReceiverTestFreqCheckBoxF3").ValueLong(1) = 0

            End Select

            blnResult = True

        End If

        Return blnResult


    End Function

End Module
