Imports ComVectorLib1
Imports Types
Imports XpaCore.CommonGlobals
Imports TerminalSupportSoftwareResources
Imports DorteTia.VB6Library

''' <summary>
''' Calibration steps for the TCXO and VCO tests. Radio identity comes from
''' GetLastDecodedConfigData, so that config must match the connected radio before these run.
''' </summary>
Module modvalCalTCXO
#Region " Volatile Offset Tests "


    ''' <summary>
    ''' Stores the band's TCXO test frequency for CalibrateTCXO. When the table is missing, the
    ''' field keeps its previous value and only a message is shown.
    ''' </summary>
    Public Sub SetTCXOFrequency(ByVal tier As Types.ICalTier)
        ' Get the Tcxo test frequency for this band

        Dim h As Dictionary(Of String, String) = tier.CalParameters.GetTableForConnectedRadio(tier, "cttTCXOTestFreq")

        If Not h Is Nothing Then
            ' CalibrateTCXO cuts the " MHz" suffix off again at the first space, so the number
            ' itself must not contain a space.
            tier.CurrentProvider.Field("TCXOFrequency").ValueString(1) = h("TCXOTestFreq") & " MHz"
        Else
            tier.Messenger.MsgBox(String.Format(Properties.Resources.cal_TestFrequencyForBand_Tk0_NotFound, tier.Messenger.GetLastDecodedConfigData.BandDescription), MsgBoxStyle.Critical)
        End If

    End Sub

    ''' <summary>
    ''' The VCO step and both test-point writes run even when the TCXO step fails. Only the final
    ''' message depends on both flags.
    ''' </summary>
    Public Sub CalibrateTCXO(ByVal tier As Types.ICalTier)

        Dim FLL_offset As Object = Nothing
        Dim Tcxo_offset As Object = Nothing
        Dim objRetVar As Object = Nothing
        Dim strRetVal, bytResponseCount As Object
        Dim dicTbl As Dictionary(Of String, String)

        Dim m_Frx_meas_avg As Integer
        Dim strtest_freq, str As String
        Dim strTcxoFreq As String = String.Empty
        Dim intTemp, intTxOffSet, intVCOM3Offset As Integer
        Dim blnTcxoCalibrated As Boolean = False
        Dim blnVcoCalibrated As Boolean = False
        Dim RxTcxoCalOffSet As Double

        strTcxoFreq = tier.CurrentProvider.Field("TCXOFrequency").ValueString(1)

        ' Without a space, the whole field is taken as the number.
        If InStr(strTcxoFreq, " ") > 0 Then
            strTcxoFreq = Left(strTcxoFreq, InStr(strTcxoFreq, " ") - 1)
        End If

        ' Swapping "." for the locale's decimal symbol lets CDbl parse the value under any
        ' culture. Multiplying converts MHz to Hz, e.g. "450.125" gives 450125000. Values above
        ' about 2147.48 MHz overflow the Integer, and an empty field makes CDbl throw.
        m_Frx_meas_avg = CDbl(Replace(strTcxoFreq, ".", DecimalSymbol)) * 1000000

        ' We will now call the Tx TCXO FLL routine. If it cannot find a value because the signal is too low 
        ' within the radio, then an element will not be in the following array
        ' in order for it to be returned. This routine should then be ended.

        FLL_offset = tier.Messenger.PhoenixCommand(299, CStr(m_Frx_meas_avg), Properties.Resources.cal_TcxoTestFailedRssiSignalStrengthTooLowCheckTheRfSignalLineOrIncreaseThePowerBy10To15Dbm)
        ' A non-array reply skips the whole TCXO step and leaves blnTcxoCalibrated False. The
        ' offset math needs eight elements, indexes 0 to 7.
        If IsArray6(FLL_offset) Then
            ' The return value for this routine was
            ' [0]   =  Actual R value, converted to Hz
            ' [1]   =  Actual R2 value, converted to Hz
            ' [2]   =  Actual n value, converted to Hz
            ' [3]   =  Actual N2 value, converted to Hz
            ' [4]   =  Rx Test Frequency, in Hz
            ' [5]   =  Average Frx Measured (Hz) in the radio
            ' [6]   =  FLL Offset  (Hz)
            ' [7]   =  TCXO Nominal frequency (Hz)

            If UBound6(FLL_offset) >= 7 Then
                ' Both offsets come from the same eight values. The Rx one is needed first because
                ' command 300 sends it.
                RxTcxoCalOffSet = GetRxTCXOCalOffset(tier, CDbl(FLL_offset(0)), CDbl(FLL_offset(1)), CDbl(FLL_offset(2)), CDbl(FLL_offset(3)), CDbl(FLL_offset(4)), CDbl(FLL_offset(5)), CDbl(FLL_offset(6)), CDbl(FLL_offset(7)))


                ' we must now turn on transmit on the correct TCXO frequency by using the nominal Tx TCXO frequency.
                ' In order to adjust this frequency either up or down, the PLL nominal value is adjusted by
                ' the calculated value. For example, if the testpoint value is approx -50Hz, then this means
                ' that the PLL nominal frequency must be adjusted downward by the value of GetTxTCXOCalOffset
                ' Recall that GetTxTCXOCalOffset is in the form of an integer, so negative numbers are handled
                ' properly by this routine.


                intTxOffSet = GetTxTCXOCalOffset(tier, CDbl(FLL_offset(0)), CDbl(FLL_offset(1)), CDbl(FLL_offset(2)), CDbl(FLL_offset(3)), CDbl(FLL_offset(4)), CDbl(FLL_offset(5)), CDbl(FLL_offset(6)), CDbl(FLL_offset(7)))

                ' Only an array reply lets the offsets be stored. Otherwise no message is shown
                ' here and the TCXO flag stays False.
                strRetVal = tier.Messenger.PhoenixCommand(300, CStr(RxTcxoCalOffSet), Properties.Resources.cal_TcxoCalibrationOffsetNotConfirmedOrRssiSignalStrengthTooLowCheckTheRfSignalLineOrIncreaseThePowe)

                If IsArray6(strRetVal) Then
                    ' These two fields are set before command 371 is answered, so they hold the
                    ' new offsets even if 371 then fails.
                    tier.CurrentProvider.Field("43.CAL_TX_TCXO").ValueLong(1) = intTxOffSet
                    tier.CurrentProvider.Field("43.CAL_RX_TCXO").ValueLong(1) = RxTcxoCalOffSet
                    ' Argument order is the Rx offset, a space, then the Tx offset, e.g. "-120
                    ' -60".
                    objRetVar = tier.Messenger.PhoenixCommand(371, CStr(RxTcxoCalOffSet) & " " & CStr(intTxOffSet), "")
                    If Not IsArray6(objRetVar) Then
                        ' The command was not properly understood by the radio. We need to indicate
                        ' an error, even though the OCXO's used during production were already calibrated, the ability
                        ' to change the database value may give the production the ability to write
                        ' a bad value into the database, and this value would ovwewrite the production
                        ' value. This would be the only way that the volatile value could change.
                        tier.Messenger.MsgBox(Properties.Resources.cal_TcxoCalibrationFailedFailureToAssignAccurateVolatileRxAndTxTcxoCalOffsetsToRadioWith371Command, MsgBoxStyle.Critical)
                    Else
                        ' The TCXO test completed correctly
                        blnTcxoCalibrated = True
                    End If
                End If
            Else
                ' This means that the radio responded with unexpected values to the Get_FLL_Offset
                ' command. However, since this command is executable from within the code, if some sort of
                ' a lockup in the FLL routine causes the return of different values, then only some of them
                ' will be returned, and it is possible that the radio is completely defective.
                ' Alternatively, the RSSI value could be too low, so the Cal_Tx_TCXO command could
                ' have failed, meaning that the push button must be pressed again
                ' More frequently, this occurs during manual calibration, just in case
                ' the time allotted by the operating system is too soon, and the PPS pin
                ' is lost.
                tier.Messenger.MsgBox(Properties.Resources.cal_TcxoCalibrationFailed_Tk0_RespondedWithOnly_Tk1_Values,
                                      MsgBoxStyle.Critical, "299", CStr(UBound6(FLL_offset) + 1))
            End If
        End If

        ' We will now push the Vco button. If the RSSI is too low, it objects to everything,
        ' but the Tcxo rxrx-tx command
        FLL_offset = tier.Messenger.PhoenixCommand(298, CStr(m_Frx_meas_avg), Properties.Resources.cal_VcoTestFailedSignalStrengthMayBeTooLowTheVcoLockCheckFailedOrVerificationOfResultFailed)

        ' We will not burden the programmer by asking for the return value. If an array is returned,
        ' it is assumed that the proper return value was found.

        If Not IsArray6(FLL_offset) Then
            ' If BandLimits is missing, intVCOM3Offset stays 0 and 0 is written as the M3
            ' numerator.
            dicTbl = tier.CalParameters.GetTableForConnectedRadio(tier, "BandLimits")
            If Not dicTbl Is Nothing Then
                intVCOM3Offset = CInt(dicTbl.Item("M3_Numerator"))
            End If

            tier.Messenger.MsgBox(String.Format(Properties.Resources.cal_VcoCalibrationFailedM3NumeratorBeingWrittenAsDefault_Tk0_, intVCOM3Offset), MsgBoxStyle.Information)

            tier.CurrentProvider.Field("43.DB_CALIBRATED_M3_NUMERATOR").ValueLong(1) = intVCOM3Offset
        Else
            ' Only element 0 of the reply is used, as the calibrated M3 numerator.
            tier.CurrentProvider.Field("43.DB_CALIBRATED_M3_NUMERATOR").ValueLong(1) = CInt(FLL_offset(0))
            blnVcoCalibrated = True
        End If

        ' Test points are written whatever the calibration outcome. A missing table leaves the
        ' fields as they were, and a missing F key throws KeyNotFoundException.
        dicTbl = tier.CalParameters.GetTableForConnectedRadio(tier, "ctfVCOTestFreqs")

        If Not dicTbl Is Nothing Then
            tier.CurrentProvider.Field("43.DB_VCO_FREQ_CAL_PTS_0").ValueLong(1) = CInt(dicTbl.Item("F0"))
            tier.CurrentProvider.Field("43.DB_VCO_FREQ_CAL_PTS_1").ValueLong(1) = CInt(dicTbl.Item("F1"))
            tier.CurrentProvider.Field("43.DB_VCO_FREQ_CAL_PTS_2").ValueLong(1) = CInt(dicTbl.Item("F2"))
            tier.CurrentProvider.Field("43.DB_VCO_FREQ_CAL_PTS_3").ValueLong(1) = CInt(dicTbl.Item("F3"))
            tier.CurrentProvider.Field("43.DB_VCO_FREQ_CAL_PTS_4").ValueLong(1) = CInt(dicTbl.Item("F4"))
            tier.CurrentProvider.Field("43.DB_VCO_FREQ_CAL_PTS_5").ValueLong(1) = CInt(dicTbl.Item("F5"))
            tier.CurrentProvider.Field("43.DB_VCO_FREQ_CAL_PTS_6").ValueLong(1) = CInt(dicTbl.Item("F6"))
            tier.CurrentProvider.Field("43.DB_VCO_FREQ_CAL_PTS_7").ValueLong(1) = CInt(dicTbl.Item("F7"))
            tier.CurrentProvider.Field("43.DB_VCO_FREQ_CAL_PTS_8").ValueLong(1) = CInt(dicTbl.Item("F8"))
        End If

        ' Same rule as the VCO points, with five points F0 to F4.
        dicTbl = tier.CalParameters.GetTableForConnectedRadio(tier, "ctfVCXOTestFreqs")

        If Not dicTbl Is Nothing Then
            tier.CurrentProvider.Field("43.DB_VCXO_OFFSET_CAL_PTS_0").ValueLong(1) = CInt(dicTbl.Item("F0"))
            tier.CurrentProvider.Field("43.DB_VCXO_OFFSET_CAL_PTS_1").ValueLong(1) = CInt(dicTbl.Item("F1"))
            tier.CurrentProvider.Field("43.DB_VCXO_OFFSET_CAL_PTS_2").ValueLong(1) = CInt(dicTbl.Item("F2"))
            tier.CurrentProvider.Field("43.DB_VCXO_OFFSET_CAL_PTS_3").ValueLong(1) = CInt(dicTbl.Item("F3"))
            tier.CurrentProvider.Field("43.DB_VCXO_OFFSET_CAL_PTS_4").ValueLong(1) = CInt(dicTbl.Item("F4"))
        End If

        If blnTcxoCalibrated And blnVcoCalibrated Then
            tier.Messenger.MsgBox(Properties.Resources.cal_TcxoAndVcoCalibrationComplete, MsgBoxStyle.Information)
        Else
            tier.Messenger.MsgBox(Properties.Resources.cal_ThisCalibrationTestWillNeedToBeRepeated, MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' Returns 0 when ctcTCXOConstants is missing. For the same inputs, the result equals the Tx
    ''' offset before rounding times 1 + N2*R/(2*R2*n). E.g. R=1, R2=1, n=1, N2=2 gives a factor of
    ''' 2, so an Rx of -120 pairs with a Tx of -60.
    ''' </summary>
    Private Function GetRxTCXOCalOffset(ByVal tier As Types.ICalTier, ByVal R As Double, ByVal R2 As Double, ByVal n As Double, ByVal N2 As Double, ByVal Rx_freq As Double, ByVal Frx_meas_avg As Double, ByVal FLL_offset As Double, ByVal TCXO_nom_freq As Double) As Integer
        ' The FLL will return values when the delta between the receive frequency and the measured frequency OF the Demodulator phase lock loop is less than 2 kHz. If more than that,
        ' then the err_sig_hi or the err_sig_lo will activate, and not count as a good FLL measured value.
        ' However, it will return values if there is a 2kHz or less difference. The VCXO should be more than "close enough" to the correct value.

        ' The C-Programming Guide explains the array indeces. The return value for this routine is
        ' [0]   =  Actual R value, converted to Hz
        ' [1]   =  Actual R2 value, converted to Hz
        ' [2]   =  Actual n value, converted to Hz
        ' [3]   =  Actual N2 value, converted to Hz
        ' [4]   =  Rx Test Frequency, in Hz
        ' [5]   =  Average Frx Measured (Hz) in the radio
        ' [6]   =  FLL Offset  (Hz)
        ' [7]   =  TCXO Nominal frequency (Hz)

        Dim FLL_r1_r2, TCXO_nom_fix, Frx_meas_relative, FLL_r1_r2_inv, FLL_offset_meas_relative, TCXO_num, m, dTcxoError As Double
        Dim FrxmRelExpectedvsActual, dblProjectedTcxoOffset As Double
        Dim sample_period, error_range_fraction, dblTcxoErrorRange As Double ' From Document 'Frx_meas_relative_inv_preamble_and_scaling' in the 'C' Programming Guide for TCXO calibration.
        Dim intHardwareRevision As Short
        Dim dicVas As Dictionary(Of String, String)

        Dim strTier As String = String.Empty

        With tier.Messenger.GetLastDecodedConfigData()
            strTier = .TierName
            ' Throws if HardwareRevision is not a number in Short range.
            intHardwareRevision = CShort(.HardwareRevision)
        End With

        dicVas = tier.CalParameters.GetTableForConnectedRadio(tier, "ctcTCXOConstants")

        If Not dicVas Is Nothing Then
            ' Frx_meas_avg is scaled by HzFreqErrorRange / (NumSamples * BitsFreqErrorRange). E.g.
            ' 2000 / (100 * 10) = 2, so 50 becomes 100 in the second branch and -100 in the first,
            ' where the sign is flipped.
            error_range_fraction = CDbl(dicVas("BitsFreqErrorRange"))
            sample_period = CDbl(dicVas("NumSamples"))    ' Give me one hundred milliseconds at 65.536MHz
            dblTcxoErrorRange = CDbl(dicVas("HzFreqErrorRange"))    ' Allow for a 5ppm difference

            ' Both conditions must hold for the first formula; otherwise the second is used.
            If intHardwareRevision < 100 And InStr(strTier, "TM8000") > 0 Then
                ' KVCXO's do the following:

                ' x
                Frx_meas_relative = -Frx_meas_avg * dblTcxoErrorRange / (sample_period * error_range_fraction)

                ' We can shortcut, and combine this expression. However, the calculation for FLL_r1_r2_inv is different, but relates to Frx_meas_relative
                FLL_r1_r2 = 1 + (N2 * R / (2 * R2 * n))

                ' y
                TCXO_nom_fix = 2 * n * R2 + N2 * R

                ' TCXO_nom_fix must not be 0. Double division would give Infinity or NaN, and
                ' converting the rounded result to the Integer return value throws.
                TCXO_num = ((Frx_meas_relative + Rx_freq + 64000) * R - (-FLL_offset + 12000) * n) / TCXO_nom_fix
                ' Round(x, 0) rounds halves to even, e.g. 2.5 gives 2 and 3.5 gives 4.
                GetRxTCXOCalOffset = Round(FLL_r1_r2 * (2 * R2 * TCXO_num - TCXO_nom_freq), 0)
            Else
                ' KVCO radios are different

                ' We need to calculate the Frx_meas_relative
                Frx_meas_relative = Frx_meas_avg * dblTcxoErrorRange / (sample_period * error_range_fraction)

                ' Calculate the FLL_r1_r2 value separately, because it has vital differences
                ' which only seem to show up in the KVCO radio.
                FLL_r1_r2_inv = (N2 / (2 * R2)) * TCXO_nom_freq - 64000 + (n / R) * (TCXO_nom_freq + 12000 + FLL_offset)

                FLL_offset_meas_relative = Frx_meas_relative + (FLL_r1_r2_inv - Rx_freq)
                ' R, R2 and this divisor must be nonzero; otherwise the Integer conversion of the
                ' result throws.
                m = FLL_offset_meas_relative / ((N2 / (2 * R2)) + (n / R))

                ' This is the same factor as FLL_r1_r2 in the first branch. GetTxTCXOCalOffset
                ' leaves it out.
                dblProjectedTcxoOffset = m * (1 + (N2 * R / (2 * R2 * n)))
                GetRxTCXOCalOffset = Round(dblProjectedTcxoOffset, 0)


            End If


        End If
    End Function

    ''' <summary>
    ''' Mirrors GetRxTCXOCalOffset except that the final factor 1 + N2*R/(2*R2*n) is left out.
    ''' Returns 0 when the constants table is missing.
    ''' </summary>
    Private Function GetTxTCXOCalOffset(ByVal tier As Types.ICalTier, ByVal R As Double, ByVal R2 As Double, ByVal n As Double, ByVal N2 As Double, ByVal Rx_freq As Double, ByVal Frx_meas_avg As Double, ByVal FLL_offset As Double, ByVal TCXO_nom_freq As Double) As Integer
        ' The FLL will return values when the delta between the receive frequency and the measured frequency OF the Demodulator phase lock loop is less than 2 kHz. If more than that,
        ' then the err_sig_hi or the err_sig_lo will activate, and not count as a good FLL measured value.
        ' However, it will return values if there is a 2kHz or less difference. The VCXO should be more than "close enough" to the correct value.

        ' The C-Programming Guide explains the array indeces. The return value for this routine is
        ' [0]   =  Actual R value, converted to Hz
        ' [1]   =  Actual R2 value, converted to Hz
        ' [2]   =  Actual n value, converted to Hz
        ' [3]   =  Actual N2 value, converted to Hz
        ' [4]   =  Rx Test Frequency, in Hz
        ' [5]   =  Average Frx Measured (Hz) in the radio
        ' [6]   =  FLL Offset  (Hz)
        ' [7]   =  TCXO Nominal frequency (Hz)

        Dim FLL_r1_r2, TCXO_nom_fix, Frx_meas_relative, FLL_r1_r2_inv, FLL_offset_meas_relative, TCXO_num, m, dTcxoError As Double
        Dim FrxmRelExpectedvsActual, dblProjectedTcxoOffset As Double
        Dim sample_period, error_range_fraction, dblTcxoErrorRange As Double ' From Document 'Frx_meas_relative_inv_preamble_and_scaling' in the 'C' Programming Guide for TCXO calibration.
        Dim intHardwareRevision As Short
        Dim dicVas As Dictionary(Of String, String)

        Dim strTier As String = String.Empty

        With tier.Messenger.GetLastDecodedConfigData()
            intHardwareRevision = CShort(.HardwareRevision)
            strTier = .TierName
        End With

        dicVas = tier.CalParameters.GetTableForConnectedRadio(tier, "ctcTCXOConstants")

        If Not dicVas Is Nothing Then
            error_range_fraction = CDbl(dicVas("BitsFreqErrorRange"))
            sample_period = CDbl(dicVas("NumSamples"))    ' Give me one hundred milliseconds at 65.536MHz
            dblTcxoErrorRange = CDbl(dicVas("HzFreqErrorRange"))    ' Allow for a 5ppm difference

            If intHardwareRevision < 100 And InStr(strTier, "TM8000") > 0 Then
                ' KVCXO's do the following:

                ' x (Different than Rx calculation
                Frx_meas_relative = -Frx_meas_avg * dblTcxoErrorRange / (sample_period * error_range_fraction)

                ' y
                TCXO_nom_fix = 2 * n * R2 + N2 * R

                TCXO_num = ((Frx_meas_relative + Rx_freq + 64000) * R - (-FLL_offset + 12000) * n) / TCXO_nom_fix
                ' No FLL_r1_r2 factor here, which is the only difference from the Rx result in
                ' this branch.
                GetTxTCXOCalOffset = Round((2 * R2 * TCXO_num - TCXO_nom_freq), 0)
            Else
                ' KVCO radios are different

                ' We need to calculate the Frx_meas_relative
                Frx_meas_relative = Frx_meas_avg * dblTcxoErrorRange / (sample_period * error_range_fraction)

                ' Calculate the FLL_r1_r2 value separately, because it has vital differences
                ' which only seem to show up in the KVCO radio.
                FLL_r1_r2_inv = (N2 / (2 * R2)) * TCXO_nom_freq - 64000 + (n / R) * (TCXO_nom_freq + 12000 + FLL_offset)

                FLL_offset_meas_relative = Frx_meas_relative + (FLL_r1_r2_inv - Rx_freq)
                m = FLL_offset_meas_relative / ((N2 / (2 * R2)) + (n / R))

                ' m is used unscaled, whereas the Rx function multiplies it by 1 + N2*R/(2*R2*n).
                dblProjectedTcxoOffset = m
                GetTxTCXOCalOffset = Round(dblProjectedTcxoOffset, 0)
            End If

        End If
    End Function

    ''' <summary>
    ''' Sends 402 with "1" then "3", only for calibration database version 83 or later. Replies are
    ''' not checked, so this never stops the sequence.
    ''' </summary>
    Public Sub TestInitialisation(ByVal tier As Types.ICalTier)
        Dim vntCmdRetVal As Object
        Dim strRevNumber As String

        strRevNumber = tier.Messenger.GetLastDecodedConfigData().CalibrationDatabaseVersion

        ' CShort throws if the version string is empty or not numeric.
        If CShort(strRevNumber) >= 83 Then

            'Disable the uW power.
            vntCmdRetVal = tier.Messenger.PhoenixCommand(402, "1", "")

            'enable the uW power.
            vntCmdRetVal = tier.Messenger.PhoenixCommand(402, "3", "")
        Else
            'pre cap + and legacy cal just ignore this test. otherwise new check costs them lots of "fold skip including all units that have already passed" in test queue.
        End If

    End Sub

    ''' <summary>
    ''' Returns False only when the version is 83 or later and the 402 reply is not an array. Older
    ''' versions always return True.
    ''' </summary>
    Public Function TestShutdown(ByVal objTier As Types.ICalTier) As Boolean
        Dim vntCmdRetVal As Object
        Dim bytDefault, bytResponseCount As Byte
        Dim strRevNumber As String

        bytDefault = 0
        strRevNumber = objTier.Messenger.GetLastDecodedConfigData().CalibrationDatabaseVersion
        If CShort(strRevNumber) >= 83 Then

            'Disable the uW power.
            vntCmdRetVal = objTier.Messenger.PhoenixCommand(402, CStr(bytDefault), "")

            If IsArray6(vntCmdRetVal) = False Then
                ' Disable not confirmed: return False to stop the test sequence

                Return False
            End If
        Else
            'pre cap + and legacy cal just ignore this test. otherwise new check costs them lots of "fold skip including all units that have already passed" in test queue.
        End If
        Return True
    End Function
#End Region

#Region " TCXO frequency sanity check values "

    ''' <summary>
    ''' Writes four sanity values only for band B1, a non-mobile tier and a serial number below the
    ''' threshold. Otherwise the field is not touched.
    ''' </summary>
    Public Sub SetVCXOSanityValue(ByVal tier As Types.ICalTier)
        Dim dicTable As Dictionary(Of String, String), intSerialNbr As Integer
        Dim strBandCode As String = String.Empty, strTierName As String = String.Empty, strRadioOption As String = String.Empty
        Dim strHardwareRev As String = String.Empty, strHardwareIdString As String = String.Empty

        Dim p As Types.Iprovider = tier.CurrentProvider

        With tier.Messenger.GetLastDecodedConfigData
            strTierName = .TierName

            strBandCode = .BandDescription
            strHardwareRev = .HardwareRevision
            strRadioOption = .RadioOption
            strHardwareIdString = .HardwareIdString
            intSerialNbr = .SerialNumber
        End With

        If String.IsNullOrEmpty(strTierName) Then
            ' Launched from the CAL database screen. Can 
            ' be before barcode scanning but when only having
            ' product ID from tester set strTierName no strBandCode and 
            ' strHardwareIdString will be invalid

            ' The only info we can get is the selected
            ' band from its combobox. Then the only band related info
            ' are the hardware revision

            strBandCode = tier.BandLimits.GetBandLimitsByComboBoxPosition(ByVal6(tier.CurrentProvider.Field("Band_t9k_cal").ValueLong(1))).Code
            strHardwareRev = "0" ' the only hardware revision known in the ctfVCXOSanityCheckVals section is "0"
            strTierName = tier.CurrentTierInfo.TierName
            strHardwareIdString = tier.CurrentTierInfo.GetDefaultHardwareId
        End If

        ' Get the table for the selected tierInfo
        dicTable = tier.CalParameters.GetTable(strBandCode, strHardwareIdString, CShort(strHardwareRev), "cvXscVCXOSanityCheckVals", strRadioOption, False)




        ' Manage TM9000-8000 VSCDC tests flow for Cal
        If strBandCode = "B1" And Not IsMobileTier(strTierName) And intSerialNbr < 21098274 Then ' for Serial number More than Or equal 21098274, Sanity check will be perform Per board Not by Radio


            ' set the array s value
            With p.Items(43).Fields("DB_KVCXO_SANITY_CHECK_VALS")
                ' A missing table or SanityCheck key throws here.
                .ValueNumList(1)(0) = CInt(dicTable("SanityCheck0"))
                .ValueNumList(1)(1) = CInt(dicTable("SanityCheck1"))
                .ValueNumList(1)(2) = CInt(dicTable("SanityCheck2"))
                .ValueNumList(1)(3) = CInt(dicTable("SanityCheck3"))
            End With


        End If

    End Sub

#End Region

   
End Module
