Imports Types

Module modvalFormValidation
    Public Function FormValidationByFormName(formName As String, tier As Itier, delegateTier As Itier) As Boolean
        Dim blnUpdateUIOnFieldChange As Boolean = tier.CurrentProvider.UpdateUIOnFieldChange
        Dim blnFormValidationReturnValue As Boolean

        Try
            ' UI updates on field change stay off for the whole check, and the previous setting is
            ' restored even if an exception escapes.
            tier.CurrentProvider.UpdateUIOnFieldChange = False

            Select Case UCase(formName)
                ' The final gate bias form passes only if transmit shuts down.
                Case "USRCTLCALPORFINALGATEBIAS"

                    blnFormValidationReturnValue = modvalPorCalFinalBias.TestShutdown(tier)
                Case Else
                    blnFormValidationReturnValue = delegateTier.Validator.FormValidationByFormName(formName, True, False)
            End Select

        Finally

            tier.CurrentProvider.UpdateUIOnFieldChange = blnUpdateUIOnFieldChange
        End Try

        Return blnFormValidationReturnValue
    End Function


End Module
