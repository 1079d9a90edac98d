Imports XpaCore.CommonGlobals
Imports DorteTia.VB6Library
Imports Garteno.Utilities.UtilFunctions
Imports Types


Module modvalCalMute

    Public Sub TestInitialisation(ByVal tier As ICalTier)

        Dim Row As Dictionary(Of String, String) = Nothing
        Dim testFreq As String = String.Empty
        Dim vArray = Nothing

        'Phoenix Command Init 1
        vArray = tier.Messenger.PhoenixCommand(&H192, "1", "")
        ' Each command in this sequence aborts the remaining steps when its reply fails the
        ' IsArray6 check, so later commands never run on a radio left half set up.
        If IsArray6(vArray) = False Then Exit Sub

        'Phoenix Command Init 3
        vArray = tier.Messenger.PhoenixCommand(402, "3", "")
        If IsArray6(vArray) = False Then Exit Sub
        'Phoenix Command Init 4
        vArray = tier.Messenger.PhoenixCommand(21, "", "")
        If IsArray6(vArray) = False Then Exit Sub
        'Phoenix Command 0x54: PA OFF
        vArray = tier.Messenger.PhoenixCommand(&H54, "", "")
        If IsArray6(vArray) = False Then Exit Sub

        'Phoenix Command Init 6
        vArray = tier.Messenger.PhoenixCommand(&H57, "0", "")
        If IsArray6(vArray) = False Then Exit Sub

        'THIS ROUTINE IS DUPLICATED FOR K5 AND K0. SO FIRST BRANCH ON RADIO TYPE
        'get test freq prt for radios download and find out if radio is normal or extended band.
        Row = tier.CalParameters.GetTableForConnectedRadio(tier, "ctfRxTestFreqs")

        If Row IsNot Nothing Then
            ' K5 radios take their test frequency from column F2, and every other band takes it
            ' from F0.
            If tier.Messenger.GetLastDecodedConfigData.BandDescription = "K5" Then
                testFreq = Row.Item("F2")
            Else
                testFreq = Row.Item("F0")

            End If
        End If

        'Phoenix Command Init 7
        vArray = tier.Messenger.PhoenixCommand(&H65, testFreq & " " & testFreq & " 0", "")
        If IsArray6(vArray) = False Then Exit Sub

    End Sub

    Public Sub SetMuteTestFreq(ByVal tier As ICalTier)

        Dim  Row As Dictionary(Of String, String)
        Dim testFreq As String = String.Empty
        ' This name is used only in the not-found message.
        Dim tierToBeCalibrated as String  = tier.Messenger.GetlastDecodedConfigData.TierName
        'display the frequency used
        'need to check is digital product
        If IsDigitalProduct(tier.CurrentTierInfo.TierName) Then
            Row = tier.CalParameters.GetTableForConnectedRadio(tier, "SquelchCalibrationAlgorithm")
            If Row IsNot Nothing Then
                testFreq = Row.Item("RxTestFreqPtr")
                tier.CurrentProvider.Field("MuteTestFreq").ValueString(1) = ConvertHzToMHz(testFreq) & " MHz"
            Else
                tier.Messenger.MsgBox(String.Format(TerminalSupportSoftwareResources.Properties.Resources.cal_MuteTestFrequencyFor_Tk0_NotFound, tierToBeCalibrated), MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            End If
        Else
            'THIS ROUTINE IS DUPLICATED FOR K5 AND K0. SO FIRST BRANCH ON RADIO TYPE
            'get test freq prt for radios download and find out if radio is normal or extended band.
            Row = tier.CalParameters.GetTableForConnectedRadio(tier, "ctfRxTestFreqs")

            If Row IsNot Nothing Then
                If tier.Messenger.GetLastDecodedConfigData.BandDescription = "K5" Then
                    testFreq = Row.Item("F2")
                Else
                    testFreq = Row.Item("F0")
                End If
                tier.CurrentProvider.Field("MuteTestFreq").ValueString(1) = ConvertHzToMHz(testFreq) & " MHz"
            Else
                tier.Messenger.MsgBox(String.Format(TerminalSupportSoftwareResources.Properties.Resources.cal_MuteTestFrequencyFor_Tk0_NotFound, tierToBeCalibrated), MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            End If
        End If
    End Sub

    Public Sub CalibrateMute(ByVal tier As ICalTier)

        Dim avgN0Threshold As Double
        Dim avgNoiseMax As Double
        Dim narrow8 As Double
        Dim narrow20 As Double
        Dim Medium8 As Double
        Dim Medium20 As Double
        Dim wide8 As Double
        Dim wide20 As Double
        Dim avgNoiseMeasured As Double
        Dim i As Short
        Dim Row As Dictionary(Of String, String) = Nothing
        Dim narrowOffsetMultiplicand As Double 'Caibration Parameter
        Dim narrowOffsetAddend As Double 'Caibration Parameter
        Dim narrowN2Multiplicand As Double
        Dim narrowNMultiplicand As Double
        Dim mediumOffsetMultiplicand As Double
        Dim mediumOffsetAddend As Double
        Dim mediumN2Multiplicand As Double
        Dim mediumNMultiplicand As Double
        Dim narrowHyst8dB As Short 'calibration Parameter
        Dim narrowHyst12dB As Short 'calibration Parameter
        Dim narrowHyst20dB As Short 'calibration Parameter
        Dim mediumHyst8dB As Short 'calibration Parameter
        Dim mediumHyst12dB As Short 'calibration Parameter
        Dim mediumHyst20dB As Short 'calibration Parameter
        Dim avgN0Accumulator As Integer 'used to average n0
        Dim vArray = Nothing 'used in phoenix commands
        Dim wideOffsetMultiplicand As Double 'Caibration Parameter
        Dim wideOffsetAddend As Double 'Caibration Parameter
        Dim wideN2Multiplicand As Double
        Dim wideNMultiplicand As Double
        Dim wideHyst8dB As Short
        Dim wideHyst12dB As Short
        Dim wideHyst20dB As Short


        'get average noise value
        For i = 1 To 100

            vArray = tier.Messenger.PhoenixCommand(&H187, "", "")
            If IsArray6(vArray) = False Then Exit Sub
            ' Only the first element of each reply is accumulated as the noise reading.
            avgN0Accumulator += vArray(0)

        Next

        ' Integer sum over exactly 100 readings gives a Double mean, e.g. a sum of 4537 gives
        ' 45.37.
        avgNoiseMeasured = avgN0Accumulator / 100

        'get cal parameters
        Row = tier.CalParameters.GetTableForConnectedRadio(tier, "SquelchCalibrationAlgorithm")
        ' Without a table, the calibration is aborted and writes no fields.
        If Row Is Nothing Then Exit Sub

        If Row IsNot Nothing Then
            'note there are actually two averages (ummmmm) measured so perhaps there should be two ranges, one for each.
            avgN0Threshold = CDbl(Row.Item("AvgNoiseMin"))
            avgNoiseMax = CDbl(Row.Item("AvgNoiseMax"))
            narrowOffsetMultiplicand = CDbl(Row.Item("NarrowOffsetMultiplicand"))
            narrowOffsetAddend = CDbl(Row.Item("NarrowOffsetAddend"))
            narrowN2Multiplicand = CDbl(Row.Item("NarrowN2Multiplicand"))
            narrowNMultiplicand = CDbl(Row.Item("NarrowNMultiplicand"))
            mediumOffsetMultiplicand = CDbl(Row.Item("MediumOffsetMultiplicand"))
            mediumOffsetAddend = CDbl(Row.Item("MediumOffsetAddend"))
            mediumN2Multiplicand = CDbl(Row.Item("MediumN2Multiplicand"))
            mediumNMultiplicand = CDbl(Row.Item("MediumNMultiplicand"))
            wideOffsetMultiplicand = CDbl(Row.Item("WideOffsetMultiplicand"))
            wideOffsetAddend = CDbl(Row.Item("WideOffsetAddend"))
            wideN2Multiplicand = CDbl(Row.Item("WideN2Multiplicand"))
            wideNMultiplicand = CDbl(Row.Item("WideNMultiplicand"))
            narrowHyst8dB = CShort(Row.Item("HystNB8dB"))
            narrowHyst12dB = CShort(Row.Item("HystNB12dB"))
            narrowHyst20dB = CShort(Row.Item("HystNB20dB"))
            mediumHyst8dB = CShort(Row.Item("HystMB8dB"))
            mediumHyst12dB = CShort(Row.Item("HystMB12dB"))
            mediumHyst20dB = CShort(Row.Item("HystMB20dB"))
            wideHyst8dB = CShort(Row.Item("HystWB8dB"))
            wideHyst12dB = CShort(Row.Item("HystWB12dB"))
            wideHyst20dB = CShort(Row.Item("HystWB20dB"))

            'validate average measured
            If avgNoiseMeasured < avgN0Threshold Or avgNoiseMeasured > avgNoiseMax Then
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.Info_MeasuredNoiseOutOfRange, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
                Exit Sub
            End If

            'calibrate narrow
            avgN0Threshold = ((avgNoiseMeasured * narrowOffsetMultiplicand) + narrowOffsetAddend)
            ' The threshold is a quadratic in n plus the offset, evaluated at n = 8 (n² = 64) and
            ' n = 20 (n² = 400). For example, N2 = 0.5, N = 2 and offset 10 give 32 + 16 + 10 = 58
            ' at 8 and 200 + 40 + 10 = 250 at 20.
            narrow8 = (64 * narrowN2Multiplicand) + (8 * narrowNMultiplicand) + avgN0Threshold
            narrow20 = (400 * narrowN2Multiplicand) + (20 * narrowNMultiplicand) + avgN0Threshold

            'calibrate medium
            avgN0Threshold = ((avgNoiseMeasured * mediumOffsetMultiplicand) + mediumOffsetAddend)
            Medium8 = (64 * mediumN2Multiplicand) + (8 * mediumNMultiplicand) + avgN0Threshold
            Medium20 = (400 * mediumN2Multiplicand) + (20 * mediumNMultiplicand) + avgN0Threshold

            'calibrate wide
            avgN0Threshold = ((avgNoiseMeasured * wideOffsetMultiplicand) + wideOffsetAddend)
            wide8 = (64 * wideN2Multiplicand) + (8 * wideNMultiplicand) + avgN0Threshold
            wide20 = (400 * wideN2Multiplicand) + (20 * wideNMultiplicand) + avgN0Threshold

            ' Hysteresis values are copied unchanged from the parameter table, with indices 1 to 3
            ' holding the 8, 12 and 20 dB entries for each band.
            tier.CurrentProvider.Field("1097.CAL_SQUELCH_HISTERESIS_NARROW_BAND").ValueLong(1) = narrowHyst8dB
            tier.CurrentProvider.Field("1097.CAL_SQUELCH_HISTERESIS_NARROW_BAND").ValueLong(2) = narrowHyst12dB
            tier.CurrentProvider.Field("1097.CAL_SQUELCH_HISTERESIS_NARROW_BAND").ValueLong(3) = narrowHyst20dB
            tier.CurrentProvider.Field("1098.CAL_SQUELCH_HISTERESIS_MEDIUM_BAND").ValueLong(1) = mediumHyst8dB
            tier.CurrentProvider.Field("1098.CAL_SQUELCH_HISTERESIS_MEDIUM_BAND").ValueLong(2) = mediumHyst12dB
            tier.CurrentProvider.Field("1098.CAL_SQUELCH_HISTERESIS_MEDIUM_BAND").ValueLong(3) = mediumHyst20dB
            tier.CurrentProvider.Field("1099.CAL_SQUELCH_HISTERESIS_WIDE_BAND").ValueLong(1) = wideHyst8dB
            tier.CurrentProvider.Field("1099.CAL_SQUELCH_HISTERESIS_WIDE_BAND").ValueLong(2) = wideHyst12dB
            tier.CurrentProvider.Field("1099.CAL_SQUELCH_HISTERESIS_WIDE_BAND").ValueLong(3) = wideHyst20dB
        End If

        'must clip any -ve values
        If wide8 < 0 Then wide8 = 0
        If wide20 < 0 Then wide20 = 0
        If Medium8 < 0 Then Medium8 = 0
        If Medium20 < 0 Then Medium20 = 0
        If narrow8 < 0 Then narrow8 = 0
        If narrow20 < 0 Then narrow20 = 0

        'display comment for noise level to determine mute hyst
        If Not IsDigitalProduct(tier.CurrentTierInfo.TierName) Then
            ' The a to f points alternate 8 and 20 so that each one labels the matching entry of
            ' readings 1 to 6 below.
            tier.CurrentProvider.Field("42.DB_MUTE_NOISE_CAL_PTS_a").ValueLong(1) = 8
            tier.CurrentProvider.Field("42.DB_MUTE_NOISE_CAL_PTS_b").ValueLong(1) = 20
            tier.CurrentProvider.Field("42.DB_MUTE_NOISE_CAL_PTS_c").ValueLong(1) = 8
            tier.CurrentProvider.Field("42.DB_MUTE_NOISE_CAL_PTS_d").ValueLong(1) = 20
            tier.CurrentProvider.Field("42.DB_MUTE_NOISE_CAL_PTS_e").ValueLong(1) = 8
            tier.CurrentProvider.Field("42.DB_MUTE_NOISE_CAL_PTS_f").ValueLong(1) = 20
        End If

        ' Index order is narrow 8, narrow 20, medium 8, medium 20, wide 8, wide 20, and it must
        ' stay in step with the a to f points.
        tier.CurrentProvider.Field("1095.CAL_MUTE_NOISE_READINGS").ValueLong(1) = CInt(Round(narrow8, 0))
        tier.CurrentProvider.Field("1095.CAL_MUTE_NOISE_READINGS").ValueLong(2) = CInt(Round(narrow20, 0))
        tier.CurrentProvider.Field("1095.CAL_MUTE_NOISE_READINGS").ValueLong(3) = CInt(Round(Medium8, 0))
        tier.CurrentProvider.Field("1095.CAL_MUTE_NOISE_READINGS").ValueLong(4) = CInt(Round(Medium20, 0))
        tier.CurrentProvider.Field("1095.CAL_MUTE_NOISE_READINGS").ValueLong(5) = CInt(Round(wide8, 0))
        tier.CurrentProvider.Field("1095.CAL_MUTE_NOISE_READINGS").ValueLong(6) = CInt(Round(wide20, 0))
        tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.Info_MuteCalibrationComplete, MsgBoxStyle.Information + MsgBoxStyle.OkOnly)

        'Phoenix Command 0x1A: PA Enable
        vArray = tier.Messenger.PhoenixCommand(&H1A, "", "")
        If IsArray6(vArray) = False Then Exit Sub


    End Sub

    ''' <summary>
    ''' This returns True only when the shutdown command's reply passes the IsArray6 check.
    ''' </summary>
    Public Function TestShutdown(ByVal objTier As ICalTier) As Boolean
        TestShutdown = False


        Dim vArray = objTier.Messenger.PhoenixCommand(&H192, "0", "")
        If IsArray6(vArray) = False Then Exit Function

        TestShutdown = True

    End Function

End Module
