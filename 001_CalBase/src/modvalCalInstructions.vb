Imports TerminalSupportSoftwareResources
Imports Types
''' <summary>
''' Each function returns a fixed array whose order is the step order shown; the last step is always
''' accept or reject.
''' </summary>
Friend Module modvalCalInstructions

    Public Function TCXOInstructions() As System.Collections.Generic.IEnumerable(Of String)

        Dim astrInstructions(2) As String

        ' Three steps: input signal, calibrate, then accept or reject.
        astrInstructions(0) = Properties.Resources.cal_ProvideAnUnmodulatedRfInputSignalAtGreaterThan20DbmFromAnAccurate01PpmRfSignalGeneratorSetToTheT
        ' Click the calibration button
        astrInstructions(1) = Properties.Resources.cal_ClickTheCalibrateButton
        ' Click the accept button and reprogram
        astrInstructions(2) = Properties.Resources.cal_FromTheToolbarClickAcceptGreenTickButtonToSaveChangesOrRejectRedArrowToCancel

        Return astrInstructions

    End Function

    Public Function AD6521Instructions(ByVal tier As Itier) As System.Collections.Generic.IEnumerable(Of String)

        Dim strTargetSupply As String
        ' Exact, case-sensitive match, so any tier name other than "TPA" gets 13.8. ToString
        ' follows the current culture, so 7.5 may show as "7,5".
        strTargetSupply = If(String.Equals(tier.CurrentTierInfo.TierName, "TPA"), 7.5, 13.8).ToString()
        Dim astrInstructions(2) As String

        ' Set the power supply
        astrInstructions(0) = String.Format(Properties.Resources.cal_EnsureTheVoltageSupplyToTheRadioIsNear_Tk0_V10PercentMeasureTheExactVoltageAtTheRadioTerminalsWi, strTargetSupply)
        ' Click the calibration button
        astrInstructions(1) = Properties.Resources.cal_ClickTheSetButton
        ' Click the accept button and reprogram
        astrInstructions(2) = Properties.Resources.cal_FromTheToolbarClickAcceptGreenTickButtonToSaveChangesOrRejectRedArrowToCancel

        Return astrInstructions


    End Function
    ''' <summary>
    ''' Steps 9 to 11 loop once per test frequency.
    ''' </summary>
    Public Function ReceiverInstructions() As System.Collections.Generic.IEnumerable(Of String)

        Dim astrInstructions(11) As String

        ' Provide the sinad signal in the title
        astrInstructions(0) = Properties.Resources.cal_ConnectASignalGeneratorAndPrepareItToGenerateASignalOnTheFirstFrequencyIdentifiedInTheTestFreque

        ' Click the calibration button
        astrInstructions(1) = Properties.Resources.cal_ClickTheCalibrateButton

        ' Increase the signal input level by N dBm
        astrInstructions(2) = Properties.Resources.cal_IncreaseThePowerLevelToTheNewPowerLevelIdentifiedOnTheSignalInputLevelBoxDoNotIncreaseItPastThis

        ' Click the calibration button
        astrInstructions(3) = Properties.Resources.cal_ClickTheCalibrateButton

        ' Increase the signal input level by N dBm
        astrInstructions(4) = Properties.Resources.cal_IncreaseThePowerLevelAgainToTheNewPowerLevelIdentifiedOnTheSignalInputLevelBoxDoNotIncreaseItPas

        ' Click the calibration button
        astrInstructions(5) = Properties.Resources.cal_ClickTheCalibrateButton

        ' Increase the signal input level by N dBm
        astrInstructions(6) = Properties.Resources.cal_IncreaseThePowerLevelAgainToTheNewPowerLevelIdentifiedOnTheSignalInputLevelBoxDoNotIncreaseItPas

        ' Click the calibration button
        astrInstructions(7) = Properties.Resources.cal_ClickTheCalibrateButton

        ' Increase the frequency of the signal generator
        astrInstructions(8) = Properties.Resources.cal_AdjustTheSignalGeneratorToGenerateASignalOnTheNextFrequencyIdentifiedInTheTestFrequencyBoxWithTh

        ' Click the calibration button
        astrInstructions(9) = Properties.Resources.cal_ClickTheCalibrateButton

        ' Loop back for the next test frequency
        astrInstructions(10) = String.Format(Properties.Resources.cal_IfTheFinalFrequencyHasNotBeenCalibratedLoopBackToInstruction_Tk0_AndRepeatForTheNextTestFrequencyIfT, 9)

        ' Click the accept button and reprogram
        astrInstructions(11) = Properties.Resources.cal_FromTheToolbarClickAcceptGreenTickButtonToSaveChangesOrRejectRedArrowToCancel

        Return astrInstructions

    End Function

    Public Function MuteInstructions() As System.Collections.Generic.IEnumerable(Of String)

        Dim astrInstructions(2) As String

        ' Provide the sinad signal in the title
        astrInstructions(0) = Properties.Resources.cal_ConnectAnRfSignalGeneratorAndSetItToGenerateASignalAtTheFrequencyIndicatedBelow
        ' Click the measure button
        astrInstructions(1) = Properties.Resources.cal_AdjustRfLevelUntilSinadReads12DbThenClickTheCalibrateButton
        ' Click the accept button and reprogram
        astrInstructions(2) = Properties.Resources.cal_FromTheToolbarClickAcceptGreenTickButtonToSaveChangesOrRejectRedArrowToCancel

        Return astrInstructions

    End Function

    Public Function FinalBiasInstructions(ByVal tier As ICalTier) As System.Collections.Generic.IEnumerable(Of String)

        Dim dctFinalBiasOffsets As System.Collections.Generic.IDictionary(Of String, String) = tier.CalParameters.GetTableForConnectedRadio(tier, "cfbFinalBiasOffsets")
        ' Requires the table to exist and hold CurrentLimit; the value is inserted as given before
        ' "A".
        Dim strFinalBiasCurrentLimit As String = dctFinalBiasOffsets.Item("CurrentLimit")

        Dim astrInstructions(3) As String

        ' Change current limit
        astrInstructions(0) = String.Format(Properties.Resources.cal_AdjustDigitalPowerSupplyToCurrentLimitAt_Tk0_A, strFinalBiasCurrentLimit)
        ' Enter currents
        astrInstructions(1) = Properties.Resources.cal_ReadTheCurrentInMaDrawnByTheRadioFromTheDigitalPowerSupplysAmmeterEnterThisNumberInFieldLabelled
        ' Adjust biasses
        astrInstructions(2) = Properties.Resources.cal_IncreaseTheLevelOnEachDacSliderSlowlyUntilTheTargetCurrentLevelIsReadingOnTheDigitalPowerSupplys
        ' Click the accept button
        astrInstructions(3) = Properties.Resources.cal_FromTheToolbarClickAcceptGreenTickButtonToSaveChangesOrRejectRedArrowToCancel

        Return astrInstructions

    End Function

    Public Function TxDriverLimitInstructions(ByVal tier As Itier) As System.Collections.Generic.IEnumerable(Of String)

        Dim strAnalogueBiasCurrentLimit As String
        ' "TMA HP" must match exactly. 1.0.ToString() gives "1", so other tiers read "1 A", not
        ' "1.0 A".
        strAnalogueBiasCurrentLimit = If(String.Equals(tier.CurrentTierInfo.TierName, "TMA HP"), 1.5, 1.0).ToString()

        Dim astrInstructions(3) As String

        ' Change current limit
        astrInstructions(0) = String.Format(Properties.Resources.cal_AdjustDigitalPowerSupplyToCurrentLimitAt_Tk0_A, strAnalogueBiasCurrentLimit)
        ' Enter currents
        astrInstructions(1) = Properties.Resources.cal_ReadTheCurrentInMaDrawnByTheRadioFromTheDigitalPowerSupplysAmmeterEnterThisNumberInFieldLabelled
        ' Adjust biasses
        astrInstructions(2) = Properties.Resources.cal_IncreaseDacSlowlyUntilTransmitterDriverBiasTargetCurrentReachedOnDigitalPowerSupplysAmmeterOrAsC
        ' Click the accept button
        astrInstructions(3) = Properties.Resources.cal_FromTheToolbarClickAcceptGreenTickButtonToSaveChangesOrRejectRedArrowToCancel

        Return astrInstructions

    End Function

    Public Function TxPowerControlInstructions(ByVal tier As ICalTier) As System.Collections.Generic.IEnumerable(Of String)

        ' Same table that supplies target powers in the clamp test; it must exist and hold
        ' CurrentLimit.
        Dim dctTxPowerControlTargets As System.Collections.Generic.IDictionary(Of String, String) = tier.CalParameters.GetTableForConnectedRadio(tier, "cplTxPowerControlTargets")
        Dim strTxPowerControlCurrentLimit As String = dctTxPowerControlTargets.Item("CurrentLimit")
        Dim astrInstructions(4) As String

        ' Change current limit
        astrInstructions(0) = String.Format(Properties.Resources.cal_AdjustDigitalPowerSupplyToCurrentLimitAt_Tk0_A, strTxPowerControlCurrentLimit)
        ' Connect the power meter
        astrInstructions(1) = Properties.Resources.cal_ConnectAnRfPowerMeterToTheAntennaConnector
        ' Adjust biasses
        astrInstructions(2) = Properties.Resources.cal_SetEachOfTheDacSlidersInTurnUntilTheRfPowerMeterReadsTheTargetPowerLevelNextToTheSliderYouWillNo
        ' Move on to the next frequency
        astrInstructions(3) = Properties.Resources.cal_IfNotAllFrequenciesHaveBeenCalibratedSelectTheNextFrequencyAndClickTheGoToInstruction3ButtonYouW
        ' Click the accept button
        astrInstructions(4) = Properties.Resources.cal_FromTheToolbarClickAcceptGreenTickButtonToSaveChangesOrRejectRedArrowToCancel

        Return astrInstructions

    End Function

    ''' <summary>
    ''' No next-frequency step here; each slider sets its own TX frequency when it is selected.
    ''' </summary>
    Public Function HPMClampPowerInstructions(ByVal tier As ICalTier) As System.Collections.Generic.IEnumerable(Of String)

        Dim dctTxPowerControlTargets As System.Collections.Generic.IDictionary(Of String, String) = tier.CalParameters.GetTableForConnectedRadio(tier, "cplTxPowerControlTargets")
        ' Uses the same CurrentLimit as TxPowerControlInstructions, so both procedures show the
        ' same supply limit.
        Dim strTxPowerControlCurrentLimit As String = dctTxPowerControlTargets.Item("CurrentLimit")
        Dim astrInstructions(3) As String

        ' Change current limit
        astrInstructions(0) = String.Format(Properties.Resources.cal_AdjustDigitalPowerSupplyToCurrentLimitAt_Tk0_A, strTxPowerControlCurrentLimit)
        ' Connect the power meter
        astrInstructions(1) = Properties.Resources.cal_ConnectAnRfPowerMeterToTheAntennaConnector
        ' Adjust biasses
        astrInstructions(2) = Properties.Resources.cal_SetEachOfTheDacSlidersInTurnUntilTheRfPowerMeterReadsTheTargetPowerYouWillNotNeedToAcceptWhenCha
        ' Click the accept button
        astrInstructions(3) = Properties.Resources.cal_FromTheToolbarClickAcceptGreenTickButtonToSaveChangesOrRejectRedArrowToCancel

        Return astrInstructions

    End Function

End Module
