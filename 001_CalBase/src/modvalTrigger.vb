Module modvalTrigger
    ''' <summary>
    ''' Returns False only for an unrecognised trigger ID; whether the called calibration routine
    ''' succeeded is not reported.
    ''' </summary>
    Public Function ExecuteByTriggerID(ByVal strTriggerID As String, ByVal tier As Types.ICalTier) As Boolean
        Dim result As Boolean = True
        Select Case UCase(strTriggerID)
            Case Is = "CALIBRATETCXO"
                Call modvalCalTCXO.CalibrateTCXO(tier)
            Case Is = "CALIBRATEAD6521VOLTREF"
                Call modValCalAD6521.CalibrateAD6521VoltageRef(tier)
            Case Is = "CALIBRATERECEIVER"
                Call modvalCalReceiver.CalibrateReceiver(tier)
            Case Is = "CALIBRATEMUTE"
                Call modvalCalMute.CalibrateMute(tier)
            Case Is = "SETTXDRIVERBIASLIMIT"
                Call modvalCalTxDriverBiasLimit.SetStandbyCurrent(tier)
            Case Is = "SETBIAS1STANDBYCURRENT"
                ' The number passed matches the digit in the trigger ID, so BIAS1 and BIAS2 share
                ' one routine.
                Call modvalCalFinalBias.SetStandbyCurrent(tier, 1)
            Case Is = "SETBIAS2STANDBYCURRENT"
                Call modvalCalFinalBias.SetStandbyCurrent(tier, 2)
            Case Else
                result = False
        End Select
        Return result
    End Function
End Module
