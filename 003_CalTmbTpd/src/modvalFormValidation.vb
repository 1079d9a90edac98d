Imports Types

Module modvalFormValidation

    Public Function FormValidationByFormName(ByVal formName As String, ByVal tier As ICalTier, ByVal delegateTier As ICalTier) As Boolean

        ' The caller's setting is saved so the Finally block can restore it, even if a shutdown
        ' throws.
        Dim updateUIOnFieldChange As Boolean = tier.CurrentProvider.UpdateUIOnFieldChange

        Try
            ' UI updates on field change stay off while the test shuts down.
            tier.CurrentProvider.UpdateUIOnFieldChange = False

            ' Form names are matched case-sensitively here, unlike the UCase matching elsewhere.
            Select Case formName
                Case "usrctlDigitalCalReceiver"
                    Return gobjLocalTier.ReceiverCalibration.TestShutdown(tier)

                Case "usrctlCalTCXO"
                    Return gobjLocalTier.TCXOCalibration.TestShutdown(tier)

                Case "usrctlCalHPMClampPower"
                    Return gobjLocalTier.ClampPower.TestShutdown(tier)

                Case "usrctlCalTxPowerControl"
                    Return gobjLocalTier.PowerControl.TestShutdown(tier)

                ' Both gate bias forms share one shutdown.
                Case "usrctlCalFinalGateBias1", "usrctlCalFinalGateBias2"
                    Return gobjLocalTier.CalFinalBias.TestShutdown(tier)

                Case "usrctlCalTxDriverBiasLimit"
                    Return gobjLocalTier.TxDriverBiasLimit.TestShutdown(tier)

                Case Else
                    Return delegateTier.Validator.FormValidationByFormName(formName, True, False)
            End Select
        Finally
            tier.CurrentProvider.UpdateUIOnFieldChange = updateUIOnFieldChange
        End Try
    End Function
End Module
