Module modvalFinalValidation
    Public Function RunFinalValidation(ByVal tier As Types.ICalTier) As Boolean
        ' A temperature threshold failure returns False before the calibration values are set for
        ' saving.
        If modvalCalRawData.FinalValidateTemperatureThresholds(tier) = False Then
            Return False
        End If
        SetCalibrationValuesOnSaveWrite(tier)
        Return True
    End Function
End Module
