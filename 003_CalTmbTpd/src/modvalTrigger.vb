Imports Types

Module modvalTrigger

    ''' <summary>
    ''' Runs a calibration action by trigger ID. Only TCXO calibration returns its own result; the
    ''' other local actions always return True.
    ''' </summary>
    Public Function ExecuteByTriggerID(triggerId As String, tier As ICalTier, delegateTier As Itier, recordNumber As Integer) As Boolean

        Select Case UCase(triggerId)

            Case "CALIBRATERECEIVER"
                gobjLocalTier.ReceiverCalibration.Calibrate(tier)

            Case "CALIBRATETCXO"
                Return gobjLocalTier.TCXOCalibration.CalibrateTCXO(tier)

            Case "CALIBRATEADCREFERENCE"
                gobjLocalTier.ADCCalibration.CalibrateADC(tier)

            ' The second argument selects final gate bias 1 or 2.
            Case "SETBIAS1STANDBYCURRENT"
                gobjLocalTier.CalFinalBias.SetStandbyCurrent(tier, 1)

            Case "SETBIAS2STANDBYCURRENT"
                gobjLocalTier.CalFinalBias.SetStandbyCurrent(tier, 2)

            Case "SETTXDRIVERBIASLIMIT"
                gobjLocalTier.TxDriverBiasLimit.SetStandbyCurrent(tier)

            Case Else
                Return delegateTier.Validator.ExecuteByTriggerID(triggerId, recordNumber)

        End Select

        Return True

    End Function

End Module
