Module modvalTestInitialisation
    Public Sub InitialiseTest(tier As Types.ICalTier, formName As String)

        Select Case UCase(formName)
            ' Radio setup runs before the three sliders are seeded; other forms get no
            ' initialisation.
            Case "USRCTLCALPORFINALGATEBIAS"
                modvalPorCalFinalBias.TestInitialisation(tier)
                modvalPorCalFinalBias.InitialiseDAC(tier, "BIAS1DACSLIDERA")
                modvalPorCalFinalBias.InitialiseDAC(tier, "BIAS1DACSLIDERC")
                modvalPorCalFinalBias.InitialiseDAC(tier, "BIAS1DACSLIDERD")
        End Select
    End Sub

End Module
