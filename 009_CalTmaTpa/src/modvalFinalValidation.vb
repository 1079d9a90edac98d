Imports CalBase
Imports TerminalSupportSoftwareResources.Properties
Imports Types

Module modvalFinalValidation
    Public Function RunFinalValidation(tier As ICalTier, delegateTier As Itier) As Boolean
        ' The delegate's checks run first; if they fail, the radio support check is skipped.
        If Not delegateTier.Validator.RunFinalValidation Then
            Return False
        End If

        Dim radioInfo As IRadioInfo = tier.Messenger.GetLastDecodedConfigData

        ' Support is checked only when hardware revision, tier name and band are all known; if any
        ' is empty, validation passes.
        If Not String.IsNullOrEmpty(radioInfo.HardwareRevision) AndAlso _
            Not String.IsNullOrEmpty(radioInfo.TierName) AndAlso _
            Not String.IsNullOrEmpty(radioInfo.BandDescription) AndAlso _
            Not tier.CalParameters.IsConnectedRadioSupported(tier) _
        Then
            tier.Messenger.MsgBox(Resources.Info_AttachedRadioUnsupported, MsgBoxStyle.Critical)
            Return False
        End If

        Return True
    End Function

End Module
