Module modvalTestInitialisation
    ''' <summary>
    ''' Unknown form names do nothing; each form sets its frequencies or levels before running its
    ''' TestInitialisation.
    ''' </summary>
    Public Sub InitialiseTest(ByVal tier As Types.ICalTier, ByVal formName As String)
        Select Case UCase(formName)
            Case Is = "USRCTLCALAD6521"
                Call modValCalAD6521.TestInitialisation(tier)
            Case Is = "USRCTLCALTCXO"
                Call modvalCalTCXO.SetTCXOFrequency(tier)
                Call modvalCalTCXO.TestInitialisation(tier)
            Case Is = "USRCTLCALRECEIVER"
                Call modvalCalReceiver.SetReceiverFrequencies(tier)
                Call modvalCalReceiver.SetReceiverSigInputLvl(tier)
                Call modvalCalReceiver.TestInitialisation(tier)
            Case Is = "USRCTLCALMUTE"
                Call modvalCalMute.SetMuteTestFreq(tier)
                Call modvalCalMute.TestInitialisation(tier)
            Case Is = "USRCTLCALFINALGATEBIAS1"
                Call modvalCalFinalBias.TestInitialisation(tier)
                ' Only the A and D sliders are initialised, the same ones whose slider session
                ' ends on exit focus.
                Call modvalCalFinalBias.InitialiseDAC(tier, "BIAS1DACSLIDERA")
                Call modvalCalFinalBias.InitialiseDAC(tier, "BIAS1DACSLIDERD")
            Case Is = "USRCTLCALFINALGATEBIAS2"
                Call modvalCalFinalBias.TestInitialisation(tier)
                Call modvalCalFinalBias.InitialiseDAC(tier, "BIAS2DACSLIDERA")
                Call modvalCalFinalBias.InitialiseDAC(tier, "BIAS2DACSLIDERD")
            Case Is = "USRCTLCALTXDRIVERBIASLIMIT"
                ' The current value is seeded from the database before any radio command, so it is
                ' set even if those commands fail.
                Call modvalCalTxDriverBiasLimit.InitialiseCurrentValue(tier)
                Call modvalCalTxDriverBiasLimit.TestInitialisation(tier)
            Case Is = "USRCTLCALTXPOWERCONTROL"
                Call modvalCalPwrControl.SetPwrControlFrequencies(tier)
                Call modvalCalPwrControl.TestInitialisation(tier)
            Case Is = "USRCTLCALHPMCLAMPPOWER"
                Call modvalCalHPMClampPower.TestInitialisation(tier)
        End Select

    End Sub
End Module
