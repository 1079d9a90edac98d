Imports CalBase
Imports TerminalSupportSoftwareResources
Imports Types

Module modvalFieldValidation


    ''' <summary>
    ''' Validates an edited field by UIID. The F0 to F4 suffix on each checkbox UIID is passed on as
    ''' test frequency index 0 to 4.
    ''' </summary>
    Public Function ValidatingByUIID(ByVal tier As ICalTier, _
                                     ByVal delegateTier As ICalTier, _
                                     ByVal uiid As String, _
                                     ByVal value As Object, _
                                     ByVal recordNumber As Integer) As Boolean

        Select Case UCase(uiid)

            Case "RECEIVERTESTFREQCHECKBOXF0"
                Return gobjLocalTier.ReceiverCalibration.ChangeReceiverTestFreq(tier, 0, value)
            Case "RECEIVERTESTFREQCHECKBOXF1"
                Return gobjLocalTier.ReceiverCalibration.ChangeReceiverTestFreq(tier, 1, value)
            Case "RECEIVERTESTFREQCHECKBOXF2"
                Return gobjLocalTier.ReceiverCalibration.ChangeReceiverTestFreq(tier, 2, value)
            Case "RECEIVERTESTFREQCHECKBOXF3"
                Return gobjLocalTier.ReceiverCalibration.ChangeReceiverTestFreq(tier, 3, value)
            Case "RECEIVERTESTFREQCHECKBOXF4"
                Return gobjLocalTier.ReceiverCalibration.ChangeReceiverTestFreq(tier, 4, value)

            Case "TXDRIVERBIAS0", "TXDRIVERBIAS1", "TXDRIVERBIAS2", "TXDRIVERBIAS3", "TXDRIVERBIAS4"
                ' Clamp power slider UIIDs return the result of the send.
                Return gobjLocalTier.ClampPower.SendDACToRadio(tier, value, uiid)

            Case "TXPWRCHECKBOXF0"
                Return gobjLocalTier.PowerControl.ChangePwrControlTestFreq(tier, 0)
            Case "TXPWRCHECKBOXF1"
                Return gobjLocalTier.PowerControl.ChangePwrControlTestFreq(tier, 1)
            Case "TXPWRCHECKBOXF2"
                Return gobjLocalTier.PowerControl.ChangePwrControlTestFreq(tier, 2)
            Case "TXPWRCHECKBOXF3"
                Return gobjLocalTier.PowerControl.ChangePwrControlTestFreq(tier, 3)
            Case "TXPWRCHECKBOXF4"
                Return gobjLocalTier.PowerControl.ChangePwrControlTestFreq(tier, 4)

            ' The power DAC, final bias and driver bias sends ignore any result, and these UIIDs
            ' always return True.
            Case "TXPWRDACSLIDERVL", "TXPWRDACSLIDERL", "TXPWRDACSLIDERM", "TXPWRDACSLIDERH"
                gobjLocalTier.PowerControl.SendDACToRadio(tier, value, uiid)
            Case "BIAS1DACSLIDERA", "BIAS1DACSLIDERB", "BIAS1DACSLIDERC", "BIAS1DACSLIDERD", _
                 "BIAS2DACSLIDERA", "BIAS2DACSLIDERB", "BIAS2DACSLIDERC", "BIAS2DACSLIDERD"
                gobjLocalTier.CalFinalBias.SendDACToRadio(tier, uiid, value)
            ' This UIID has no digit suffix and differs from TXDRIVERBIAS0 to 4. CInt throws on a
            ' value that cannot convert to an integer.
            Case "TXDRIVERBIAS"
                gobjLocalTier.TxDriverBiasLimit.SendDACToRadio(tier, CInt(value), uiid)
            ' Only unmatched UIIDs reach the delegate validator.
            Case Else
                Return delegateTier.Validator.ValidatingByUIID(uiid, value, recordNumber)
        End Select

        Return True

    End Function

End Module
