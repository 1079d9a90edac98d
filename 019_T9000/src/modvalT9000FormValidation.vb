Option Explicit On
Imports Types

Friend Module modvalT9000FormValidation
    Public Function FormValidationByFormName(strFormName As String, objTier As Itier, Optional ByVal blnClosingForm As Boolean = True) As Boolean

        ' Forms with no case below have no validator and always pass.
        FormValidationByFormName = True

        ' Both sides are upper-cased, so form names match regardless of case.
        Select Case UCase(strFormName)

            Case UCase("usrctlProgIO9000")
                FormValidationByFormName = ValidateProgIOForm(objTier)

            Case UCase("usrctlSelcallToneSettings")
                FormValidationByFormName = ValidateUserDefinedTones(objTier)

            Case UCase("usrctlPTT")
                FormValidationByFormName = FormIsValid(objTier)

            Case UCase("usrctlNetworks8200")
                FormValidationByFormName = ValidateBasicSettingsForm(objTier)

            Case UCase("usrctlNetworkPTT")
                FormValidationByFormName = ValidatePTTSignallingForm(objTier)

            Case UCase("usrctlselcallsetup9000")
                FormValidationByFormName = ValidateSelcallForm(objTier)

            Case UCase("usrctlControlStatus9000")
                FormValidationByFormName = ValidateControlStatusForm(objTier)

            Case UCase("usrctlDTMF")
                FormValidationByFormName = ValidateDTMFForm(objTier)

            Case UCase("usrctlType99")
                FormValidationByFormName = ValidateType99Form(objTier)

            Case UCase("usrctlFixedFormatBursts")
                ' For this form the result of committing the current fixed format is returned as
                ' its validity.
                FormValidationByFormName = CommitCurrentFixedFormat(objTier)
        End Select
    End Function

End Module
