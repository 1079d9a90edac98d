Imports Types

Module modvalTestInitialisation

    ''' <summary>
    ''' Prepares the test for the form being opened. Form names not listed get no local preparation.
    ''' </summary>
    Public Sub InitialiseTest(ByVal tier As ICalTier, ByVal formName As String)
        Select Case UCase(formName)
            Case "USRCTLDIGITALCALRECEIVER"
                ' Receiver frequencies and signal input level are set before TestInitialisation is
                ' called.
                gobjLocalTier.ReceiverCalibration.SetReceiverFrequencies(tier)
                gobjLocalTier.ReceiverCalibration.SetReceiverSigInputLvl(tier)
                gobjLocalTier.ReceiverCalibration.TestInitialisation(tier)

            Case "USRCTLCALTCXO"
                ' The TCXO frequency is set before TestInitialisation is called.
                gobjLocalTier.TCXOCalibration.SetTCXOFrequency(tier)
                gobjLocalTier.TCXOCalibration.TestInitialisation(tier)

            Case "USRCTLCALHPMCLAMPPOWER"
                gobjLocalTier.ClampPower.TestInitialisation(tier)

            Case "USRCTLCALTXPOWERCONTROL"
                gobjLocalTier.PowerControl.SetPwrControlFrequencies(tier)
                gobjLocalTier.PowerControl.TestInitialisation(tier)

            Case "USRCTLCALFINALGATEBIAS1"
                gobjLocalTier.CalFinalBias.TestInitialisation(tier)
                ' Only sliders A and D are initialised; B and C are left as they are.
                gobjLocalTier.CalFinalBias.InitialiseDAC(tier, "BIAS1DACSLIDERA")
                gobjLocalTier.CalFinalBias.InitialiseDAC(tier, "BIAS1DACSLIDERD")

            Case "USRCTLCALFINALGATEBIAS2"
                gobjLocalTier.CalFinalBias.TestInitialisation(tier)
                gobjLocalTier.CalFinalBias.InitialiseDAC(tier, "BIAS2DACSLIDERA")
                gobjLocalTier.CalFinalBias.InitialiseDAC(tier, "BIAS2DACSLIDERD")

            Case "USRCTLCALTXDRIVERBIASLIMIT"
                gobjLocalTier.TxDriverBiasLimit.TestInitialisation(tier)
                ' The current value is initialised after the test itself.
                gobjLocalTier.TxDriverBiasLimit.InitialiseCurrentValue(tier)
        End Select
    End Sub

End Module
