''' <summary>
''' Decides whether a UI field is enabled, using its record number first and then its UIID, and asks
''' the tier's current provider only for a fixed set of calibration and transmit-table UIIDs.
''' </summary>
Module modvalFieldEnabled
    ''' <summary>
    ''' recordNumber defaults to 1, so callers that omit it skip the record-zero rule; negative
    ''' numbers also go on to the UIID check.
    ''' </summary>
    Public Function GetEnabledStatebyUIID(ByVal tier As Types.Itier, ByVal uiid As String, Optional ByVal recordNumber As Integer = 1) As Boolean
        ' Record 0 disables every field, whatever its UIID.
        If recordNumber = 0 Then Return False
        ' UCase makes the match case-insensitive, so "cal_mute_noise_readings" is treated like its
        ' upper-case form.
        Select Case UCase(uiid)
            ' These calibration tables are enabled only in factory mode; every other UIID is
            ' enabled.
            Case Is = "CAL_RX_FE_TUNE_BPFSETTINGS" _
                    , "CAL_RSSI_DELTA_GAIN_VALUES" _
                    , "CAL_AGC_VOLTAGE_CAL_PTS" _
                    , "CAL_AGC_DELTA_GAIN_VALUES" _
                    , "CAL_MUTE_NOISE_READINGS" _
                    , "DB_TX_POWER_CONTROL_VS_FREQ_0" _
                    , "DB_TX_POWER_CONTROL_VS_FREQ_1" _
                    , "DB_TX_POWER_CONTROL_VS_FREQ_2" _
                    , "DB_TX_POWER_CONTROL_VS_FREQ_3" _
                    , "DB_TX_POWER_CONTROL_VS_FREQ_4" _
                    , "CAL_RX_FE_TUNE_CAL_FREQ_PTS" _
                    , "DB_TX_TEMP_THRESHOLDS_0" _
                    , "DB_TX_TEMP_THRESHOLDS_1" _
                    , "DB_TX_TEMP_THRESHOLDS_2" _
                    , "DB_TX_TEMP_THRESHOLDS_3" _
                    , "DB_REVERSE_POWER_VSWR"
                ' The provider's factory-mode flag is read on each call, so the result follows the
                ' provider's current mode.
                Return tier.CurrentProvider.GetFactoryMode
            Case Else
                Return True
        End Select
    End Function
End Module
