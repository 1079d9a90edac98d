Imports DorteTia.VB6Library
Imports DorteTia.VBLibrary

Imports Types

Imports TerminalSupportSoftwareResources.Properties.Resources
Imports XpaCore.CommonGlobals

Public Class clsTCXOCalibration


#Region "Public Methods"

    Public Sub SetTCXOFrequency(ByVal tier As ICalTier)

        Dim dctTable As Dictionary(Of String, String)

        ' Display the correct TCXO frequency
        dctTable = tier.CalParameters.GetTableForConnectedRadio(tier, "cttTCXOTestFreq")
        tier.CurrentProvider.Field("TCXOFrequency").ValueString(1) = dctTable.Item("TCXOTestFreq") & " MHz"

    End Sub

    ''' <summary>
    ''' Contains all code relevant to performing the TCXO calibration
    ''' and storing the results in the radio.
    ''' </summary>
    Public Function CalibrateTCXO(ByVal tier As ICalTier) As Boolean

        Dim sDefaultTcxoTestFreq As String
        Dim dctBandLimits As Dictionary(Of String, String)
        Dim iTcxoTestFreqMHz As Integer
        Dim iOffsetResult As Integer
        Dim bVcoSucess As Boolean
        Dim bTcxoSuccess As Boolean
        Dim bSuccessfulTest As Boolean
        Dim vntTCXOText As Object = Nothing
        Dim vntOffsetText As Object = Nothing
        Dim vntPhoenixResult As Object = Nothing
        Dim sTemp As String
        Dim iInitialM3 As Integer
        Dim dctTestFreqs As Dictionary(Of String, String)
        ' Initialisations
        sTemp = String.Empty
        bSuccessfulTest = False
        bVcoSucess = False
        bTcxoSuccess = False

        ' Get the default TcxoTestValue
        sDefaultTcxoTestFreq = Trim(tier.CurrentProvider.Field("TCXOFrequency").ValueString(1))
        ' Only the text before the first space is used. SetTCXOFrequency appends " MHz", so the
        ' number must stay first in the field.
        If InStr(sDefaultTcxoTestFreq, " ") > 0 Then
            sDefaultTcxoTestFreq = Left(sDefaultTcxoTestFreq, InStr(sDefaultTcxoTestFreq, " ") - 1)
        End If

        ' Turns the MHz text into Hz, with the decimal point swapped for the locale's separator so
        ' that CDbl parses it. For example, "19.2" gives 19,200,000. The result must stay under
        ' about 2147 MHz to fit an Integer.
        iTcxoTestFreqMHz = CDbl(Replace(sDefaultTcxoTestFreq, ".", DecimalSymbol())) * 1000000

        vntTCXOText = tier.Messenger.PhoenixCommand(297, iTcxoTestFreqMHz.ToString, cal_TcxoTestFailedRssiSignalStrengthTooLowCheckTheRfSignalLineOrIncreaseThePowerBy10To15Dbm)
        ' With no reply to 297, the function returns False before the VCO step, and none of the
        ' frequency or sanity tables are written.
        If (IsArray6(vntTCXOText) = False) Then Exit Function

        Dim iVtcxoRawTc As Integer
        Dim dctBandLimitsVCTCXOTest As Dictionary(Of String, String)
        Dim dctBandLimitsVCOTestFreq As Dictionary(Of String, String)
        Dim sVcoControlFormula As String
        Dim bIsRailToRail As Boolean
        Dim dVcoTxFCL As Double

        ' The 297 reply must have at least 8 values: indexes 0 to 4 and 7 feed the offset, index 5
        ' the scaled value, and index 6 is not read. A shorter reply shows an error and leaves
        ' bTcxoSuccess False, but the VCO step still runs.
        If UBound6(vntTCXOText) >= 7 Then
            ' The Integer assignment rounds half to even. For example, a raw value of 3,276,700
            ' gives 1027.5, which is stored as 1028.
            iVtcxoRawTc = (vntTCXOText(5) * 10275) / 32767000

            dctBandLimitsVCOTestFreq = tier.CalParameters.GetTableForConnectedRadio(tier, "cttTCXOTestFreq")
            dctBandLimitsVCTCXOTest = tier.CalParameters.GetTableForConnectedRadio(tier, "BandLimits")

            sVcoControlFormula = dctBandLimitsVCOTestFreq.Item("DigitalFormula")
            ' The HasDDS text is converted implicitly to Boolean, so it must read as True/False or
            ' as a number.
            bIsRailToRail = dctBandLimitsVCOTestFreq.Item("HasDDS")
            dVcoTxFCL = dctBandLimitsVCTCXOTest.Item("FCLFreq")

            iOffsetResult = GetTCXOCalOffset(vntTCXOText(0), _
                                            vntTCXOText(1), _
                                            vntTCXOText(2), _
                                            vntTCXOText(3), _
                                            vntTCXOText(4), _
                                            iVtcxoRawTc, _
                                            vntTCXOText(7), _
                                            sVcoControlFormula, _
                                            bIsRailToRail, _
                                            dVcoTxFCL)

            vntOffsetText = tier.Messenger.PhoenixCommand(300, iOffsetResult.ToString, cal_TcxoCalibrationOffsetNotConfirmedOrRssiSignalStrengthTooLowCheckTheRfSignalLineOrIncreaseThePowe)

            If (IsArray6(vntOffsetText) = False) Then Exit Function
            
            ' Set and send volatile RX and TX TCXO offsets to the radio:
            tier.CurrentProvider.Field("43.CAL_TX_TCXO").ValueLong(1) = iOffsetResult
            tier.CurrentProvider.Field("43.CAL_RX_TCXO").ValueLong(1) = iOffsetResult

            ' Send the TCXO offset to the radio:
            vntPhoenixResult = tier.Messenger.PhoenixCommand(371, CStr(iOffsetResult) & " " & iOffsetResult, "")

            If (IsArray6(vntPhoenixResult) = False) Then
                tier.Messenger.MsgBox(cal_TcxoCalibrationFailedFailureToAssignAccurateVolatileRxAndTxTcxoCalOffsetsToRadioWith371Command, vbCritical)
                Exit Function
            End If
            
            bTcxoSuccess = True

        Else

            tier.Messenger.MsgBox(cal_TcxoCalibrationFailed_Tk0_RespondedWithOnly_Tk1_Values, vbCritical, "297", CStr(UBound6(vntTCXOText) + 1))
        End If

        vntTCXOText = tier.Messenger.PhoenixCommand(298, iTcxoTestFreqMHz.ToString, cal_VcoTestFailedSignalStrengthMayBeTooLowTheVcoLockCheckFailedOrVerificationOfResultFailed)

        ' A VCO failure does not stop the run. The default M3 numerator from BandLimits is stored
        ' instead and the test tables below are still written.
        If (IsArray6(vntTCXOText) = False) Then
            ' If the M3 numerator command fails we set the value back to the
            ' default value stored in the band limit table if the diag commands returned an error.
            dctBandLimits = tier.CalParameters.GetTableForConnectedRadio(tier, "BandLimits")
            iInitialM3 = dctBandLimits.Item("M3_Numerator")
            tier.Messenger.MsgBox(String.Format(cal_VcoCalibrationFailedM3NumeratorBeingWrittenAsDefault_Tk0_, iInitialM3), vbInformation)
            tier.CurrentProvider.Field("43.DB_CALIBRATED_M3_NUMERATOR").ValueLong(1) = iInitialM3
            ' Note that bVcoSuccess remains false
        Else
            tier.CurrentProvider.Field("43.DB_CALIBRATED_M3_NUMERATOR").ValueLong(1) = vntTCXOText(0)
            bVcoSucess = True
        End If

        ' Set the VCO test frequencies (from input file).
        dctTestFreqs = tier.CalParameters.GetTableForConnectedRadio(tier, "ctfVCOTestFreqs")

        tier.CurrentProvider.Field("43.DB_VCO_FREQ_CAL_PTS_0").ValueLong(1) = CInt(dctTestFreqs.Item("F0"))
        tier.CurrentProvider.Field("43.DB_VCO_FREQ_CAL_PTS_1").ValueLong(1) = CInt(dctTestFreqs.Item("F1"))
        tier.CurrentProvider.Field("43.DB_VCO_FREQ_CAL_PTS_2").ValueLong(1) = CInt(dctTestFreqs.Item("F2"))
        tier.CurrentProvider.Field("43.DB_VCO_FREQ_CAL_PTS_3").ValueLong(1) = CInt(dctTestFreqs.Item("F3"))
        tier.CurrentProvider.Field("43.DB_VCO_FREQ_CAL_PTS_4").ValueLong(1) = CInt(dctTestFreqs.Item("F4"))
        tier.CurrentProvider.Field("43.DB_VCO_FREQ_CAL_PTS_5").ValueLong(1) = CInt(dctTestFreqs.Item("F5"))
        tier.CurrentProvider.Field("43.DB_VCO_FREQ_CAL_PTS_6").ValueLong(1) = CInt(dctTestFreqs.Item("F6"))
        tier.CurrentProvider.Field("43.DB_VCO_FREQ_CAL_PTS_7").ValueLong(1) = CInt(dctTestFreqs.Item("F7"))
        tier.CurrentProvider.Field("43.DB_VCO_FREQ_CAL_PTS_8").ValueLong(1) = CInt(dctTestFreqs.Item("F8"))

        ' VCO sanity check values.
        dctTestFreqs = tier.CalParameters.GetTableForConnectedRadio(tier, "cvCscVCOSanityCheckVals")

        ' The keys run SanityCheck0 to 7, but the fields run _1 to _8.
        tier.CurrentProvider.Field("43.DB_KVCO_SANITY_CHECK_VALS_1").ValueLong(1) = CInt(dctTestFreqs.Item("SanityCheck0"))
        tier.CurrentProvider.Field("43.DB_KVCO_SANITY_CHECK_VALS_2").ValueLong(1) = CInt(dctTestFreqs.Item("SanityCheck1"))
        tier.CurrentProvider.Field("43.DB_KVCO_SANITY_CHECK_VALS_3").ValueLong(1) = CInt(dctTestFreqs.Item("SanityCheck2"))
        tier.CurrentProvider.Field("43.DB_KVCO_SANITY_CHECK_VALS_4").ValueLong(1) = CInt(dctTestFreqs.Item("SanityCheck3"))
        tier.CurrentProvider.Field("43.DB_KVCO_SANITY_CHECK_VALS_5").ValueLong(1) = CInt(dctTestFreqs.Item("SanityCheck4"))
        tier.CurrentProvider.Field("43.DB_KVCO_SANITY_CHECK_VALS_6").ValueLong(1) = CInt(dctTestFreqs.Item("SanityCheck5"))
        tier.CurrentProvider.Field("43.DB_KVCO_SANITY_CHECK_VALS_7").ValueLong(1) = CInt(dctTestFreqs.Item("SanityCheck6"))
        tier.CurrentProvider.Field("43.DB_KVCO_SANITY_CHECK_VALS_8").ValueLong(1) = CInt(dctTestFreqs.Item("SanityCheck7"))

        ' Set the VCXO test frequencies (from input file).
        dctTestFreqs = tier.CalParameters.GetTableForConnectedRadio(tier, "ctfVCXOTestFreqs")

        tier.CurrentProvider.Field("43.DB_VCXO_OFFSET_CAL_PTS_0").ValueLong(1) = CInt(dctTestFreqs.Item("F0"))
        tier.CurrentProvider.Field("43.DB_VCXO_OFFSET_CAL_PTS_1").ValueLong(1) = CInt(dctTestFreqs.Item("F1"))
        tier.CurrentProvider.Field("43.DB_VCXO_OFFSET_CAL_PTS_2").ValueLong(1) = CInt(dctTestFreqs.Item("F2"))
        tier.CurrentProvider.Field("43.DB_VCXO_OFFSET_CAL_PTS_3").ValueLong(1) = CInt(dctTestFreqs.Item("F3"))
        tier.CurrentProvider.Field("43.DB_VCXO_OFFSET_CAL_PTS_4").ValueLong(1) = CInt(dctTestFreqs.Item("F4"))

        If bTcxoSuccess And bVcoSucess Then
            tier.Messenger.MsgBox(cal_TcxoAndVcoCalibrationComplete, vbInformation)
        Else
            tier.Messenger.MsgBox(cal_ThisCalibrationTestWillNeedToBeRepeated, vbInformation)
        End If

        ' If both subtests succeeded than report success. Default to failure otherwise.
        CalibrateTCXO = (bTcxoSuccess And bVcoSucess)

    End Function

    ''' <summary>
    ''' Returns the negated difference between the computed frequency and TCXOFreq, rounded. When
    ''' digitalFormula is not "ABand", "VHF" or "UHF", offset_num stays 0, so the result is
    ''' -TCXOFreq.
    ''' </summary>
    Friend Function GetTCXOCalOffset(ByVal R1 As Integer, ByVal N1 As Integer, ByVal a As Integer, ByVal b As Integer, ByVal RxFreq As Integer, ByVal if4 As Double, ByVal TCXOFreq As Integer, ByVal digitalFormula As String, ByVal hasDds As Boolean, ByVal fDdsNom As Double) As Integer

        Dim fxr As Double
        Dim dDactoHz As Double
        Dim fref_tcxo As Double
        Dim kdds As Double
        Dim Kvtcxo As Integer
        Dim kdac As Double
        Dim fvco_tcxo As Double
        Dim offset_num As Double
        Dim offset_den As Double
        Dim M3Int As Double
        Dim offset As Double
        Dim tCutOffThr As Integer = 270
        Dim tAreaOffset As Double = 0.8333384197515793
        Dim fddsfine As Integer

        fxr = RxFreq

        dDactoHz = 256.0

        kdac = R1            'Division ratio fo the PLL divider
        offset = N1 + a / b 'Pll divider ratio with frac parts
        fref_tcxo = TCXOFreq
        fddsfine = 35029 'fddsfine range
        Kvtcxo = 42069
        ' With a DDS the factor comes from the nominal FCL frequency. Without one it depends on
        ' digitalFormula, with 1.25 used for any formula other than "ABand" and "VHF".
        If (hasDds) Then
            kdds = fDdsNom / fref_tcxo
        Else
            Select Case digitalFormula
                Case "ABand", "VHF"
                    kdds = 0.25 + ((dDactoHz / (tCutOffThr + tAreaOffset)) * 0.00048828125)
                Case Else
                    kdds = 1.25 + ((dDactoHz / (tCutOffThr + tAreaOffset)) * 0.00048828125)

            End Select
        End If

        If digitalFormula = "ABand" Then
            M3Int = (-if4 + fxr)
            offset_den = (dDactoHz / (tCutOffThr + tAreaOffset)) * (Kvtcxo / 262144.0 - 1.03125) + kdds * (offset / kdac)
            offset_num = M3Int / offset_den
        End If

        If digitalFormula = "VHF" Then
            M3Int = if4 - fxr
            offset_den = (dDactoHz / (tCutOffThr + tAreaOffset)) * (Kvtcxo / 262144.0 - 1.03125) - kdds * (offset / kdac)
            offset_num = M3Int / offset_den

        End If

        If digitalFormula = "UHF" Then
            ' For UHF the sign of if4 depends on whether a DDS is fitted.
            If (hasDds) Then
                M3Int = (-if4 + fxr)
            Else
                M3Int = (if4 + fxr)
            End If
            offset_den = (dDactoHz / (tCutOffThr + tAreaOffset)) * (1.96875 - fddsfine / 262144.0) + kdds * (offset / kdac)
            offset_num = M3Int / offset_den
        End If

        fvco_tcxo = offset_num - fref_tcxo

        fvco_tcxo = -fvco_tcxo
        Return Round(fvco_tcxo, 0)

    End Function

    Public Sub TestInitialisation(ByVal tier As Itier)

        tier.Messenger.PhoenixCommand(402, "1", "")
        tier.Messenger.PhoenixCommand(402, "3", "")
        tier.Messenger.PhoenixCommand(70, "0", "")

    End Sub

    Public Function TestShutdown(ByVal tier As Itier) As Boolean

        TestShutdown = False

        ' Reports success only when the 402 "0" reply is an array. The replies from
        ' TestInitialisation are not checked.
        If (IsArray6(tier.Messenger.PhoenixCommand(402, "0", ""))) Then
            Return True
        End If
    End Function

#End Region

End Class
