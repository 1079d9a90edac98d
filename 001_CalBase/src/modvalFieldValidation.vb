Module modvalFieldValidation
    Public Function ValidatingByUIID(ByVal tier As Types.ICalTier, ByVal uiid As String, ByRef value As Object, ByVal recordNumber As Integer) As Boolean
        ' UIIDs are matched upper-cased; unmatched IDs and branches without their own Return give
        ' True.
        Select Case UCase(uiid)
            Case Is = "BAND_T9K_CAL"
                Call modvalCalSpecifications.BandCalFieldValidation(tier)
            ' Only the exact ID TXDRIVERBIAS goes to the driver bias limit module; the numbered
            ' TXDRIVERBIAS0 to TXDRIVERBIAS4 go to HPM clamp power.
            Case Is = "TXDRIVERBIAS"
                Call modvalCalTxDriverBiasLimit.SendDACToRadio(tier, value, uiid)
            ' The checkbox suffix F0 to F4 becomes frequency index 0 to 4.
            Case Is = "RECEIVERTESTFREQCHECKBOXF0"
                Return modvalCalReceiver.ChangeReceiverTestFreq(tier, 0, value)
            Case Is = "RECEIVERTESTFREQCHECKBOXF1"
                Return modvalCalReceiver.ChangeReceiverTestFreq(tier, 1, value)
            Case Is = "RECEIVERTESTFREQCHECKBOXF2"
                Return modvalCalReceiver.ChangeReceiverTestFreq(tier, 2, value)
            Case Is = "RECEIVERTESTFREQCHECKBOXF3"
                Return modvalCalReceiver.ChangeReceiverTestFreq(tier, 3, value)
            Case Is = "RECEIVERTESTFREQCHECKBOXF4"
                Return modvalCalReceiver.ChangeReceiverTestFreq(tier, 4, value)
            ' All eight bias sliders share one handler, which tells them apart by the UIID passed
            ' in.
            Case Is = "BIAS1DACSLIDERA", "BIAS1DACSLIDERB", "BIAS1DACSLIDERC", "BIAS1DACSLIDERD", _
                "BIAS2DACSLIDERA", "BIAS2DACSLIDERB", "BIAS2DACSLIDERC", "BIAS2DACSLIDERD"
                Call modvalCalFinalBias.SendDACToRadio(tier, uiid, value)
            Case Is = "TXPWRCHECKBOXF0"
                ' Unlike the receiver checkboxes, the checkbox value is not passed on here.
                Return modvalCalPwrControl.ChangePwrControlTestFreq(tier, 0)
            Case Is = "TXPWRCHECKBOXF1"
                Return modvalCalPwrControl.ChangePwrControlTestFreq(tier, 1)
            Case Is = "TXPWRCHECKBOXF2"
                Return modvalCalPwrControl.ChangePwrControlTestFreq(tier, 2)
            Case Is = "TXPWRCHECKBOXF3"
                Return modvalCalPwrControl.ChangePwrControlTestFreq(tier, 3)
            Case Is = "TXPWRCHECKBOXF4"
                Return modvalCalPwrControl.ChangePwrControlTestFreq(tier, 4)
            Case Is = "TXPWRDACSLIDERVL", "TXPWRDACSLIDERL", "TXPWRDACSLIDERM", "TXPWRDACSLIDERH"
                Call modvalCalPwrControl.SendDACToRadio(tier, value, uiid)
            Case Is = "TXDRIVERBIAS0", "TXDRIVERBIAS1", "TXDRIVERBIAS2", "TXDRIVERBIAS3", "TXDRIVERBIAS4"
                Return modvalCalHPMClampPower.SendDACToRadio(tier, value, uiid)
        End Select
        Return True
    End Function
End Module
