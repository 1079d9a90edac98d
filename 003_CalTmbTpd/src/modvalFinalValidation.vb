Imports TerminalSupportSoftwareResources.Properties
Imports Types

Module modvalFinalValidation
    Public Function RunFinalValidation(ByVal tier As ICalTier, _
                                       ByVal delegateTier As ICalTier) As Boolean
        ' The delegate checks run first; if they fail, the radio support check is skipped.
        If delegateTier.Validator.RunFinalValidation = False Then
            Return False
        End If

        'Validate if the radio is supported for this software
        Dim configData As IRadioInfo = tier.Messenger.GetLastDecodedConfigData
        ' The support check runs only when hardware revision, tier name and band description are
        ' all present. A radio missing any of them passes.
        If Not String.IsNullOrEmpty(configData.HardwareRevision) AndAlso Not String.IsNullOrEmpty(configData.TierName) AndAlso Not String.IsNullOrEmpty(configData.BandDescription) AndAlso Not tier.CalParameters.IsConnectedRadioSupported(tier) Then
            tier.Messenger.MsgBox(Resources.Info_AttachedRadioUnsupported, MsgBoxStyle.Critical)
            Return False
        End If

        Return True
    End Function
End Module
