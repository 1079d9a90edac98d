Module modvalFormValidation
    Public Function FormValidationByFormName(ByVal formName As String, ByVal tier As Types.ICalTier) As Boolean
        ' Saved so the Finally block can restore it on every return path, including exceptions.
        Dim resetUpdateFlag As Boolean = tier.CurrentProvider.UpdateUIOnFieldChange
        Try
            ' Field changes made by the shutdown routines below do not update the UI.
            tier.CurrentProvider.UpdateUIOnFieldChange = False

            ' Form names are matched upper-cased; an unrecognised form name returns True.
            Select Case formName.ToUpper

                Case Is = "USRCTLCALRECEIVER"

                    Return modvalCalReceiver.TestShutdown(tier)

                Case Is = "USRCTLCALFINALGATEBIAS1", "USRCTLCALFINALGATEBIAS2"

                    Return modvalCalFinalBias.TestShutdown(tier)

                Case Is = "USRCTLCALTXPOWERCONTROL"

                    Return modvalCalPwrControl.TestShutdown(tier)

                Case Is = "USRCTLCALTXDRIVERBIASLIMIT"

                    Return modvalCalTxDriverBiasLimit.TestShutdown(tier)

                Case Is = "USRCTLCALTCXO"

                    Return modvalCalTCXO.TestShutdown(tier)

                Case Is = "USRCTLCALMUTE"

                    Return modvalCalMute.TestShutdown(tier)

                Case Is = "USRCTLCALSPECIFICATIONS"

                    ' This branch does not return its own result, so it always reaches Return
                    ' True.
                    Call modvalCalSpecifications.SpecificationsCalFormValidation(tier)

                Case Is = "USRCTLCALHPMCLAMPPOWER"

                    Return modvalCalHPMClampPower.TestShutdown(tier)

            End Select

            Return True
        Finally
            tier.CurrentProvider.UpdateUIOnFieldChange = resetUpdateFlag
        End Try
    End Function
End Module
