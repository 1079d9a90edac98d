
Imports TerminalSupportSoftwareResources.Properties
Imports Types
Imports XpaCore

Module modvalSpecifications

    ' C2010-06-032 uses C2010-05-M13
    Public Function ValidateBandFreqs(ByRef objTier As Itier, ByRef UIID As String, ByRef RecordNr As Integer, ByRef Value As Object) As Boolean
        ' look up new band in BandLimitsByBand.
        ' if the channel TX or RX freq does not fit within the band then reset the channel freq to 000.000000.


        Dim msg As String = String.Empty
        Dim bOutOfRange As Boolean
        Dim RxFreq As Integer
        Dim TxFreq As Integer
        Dim iRecordNr As Integer
        Dim thisChanBand As ChanBandLimits
        Dim bReturnValue As Boolean = True


        ' Value is the new band enum, and its limits decide which channel frequencies survive.
        thisChanBand = mod9000BandLimits.GetBandLimitsByBandEnum(CInt(Value)).Clone
        With objTier.CurrentProvider
            For iRecordNr = 1 To .Field(Config_Descriptors.ChannelID_t9k).RecordCount Step 1

                ' The string is scaled to Hz before conversion to a whole number. For example,
                ' "151.200000" becomes 151200000.
                TxFreq = CInt(CDbl(.Field(Config_Descriptors.TxFreq_t9k).ValueString(iRecordNr)) * 1000000)
                RxFreq = CInt(CDbl(.Field(Config_Descriptors.RxFreq_t9k).ValueString(iRecordNr)) * 1000000)

                ' A zero frequency means the channel is unset and never counts as out of range.
                ' Cleared channels become "000.000000", which reads back as 0.
                If (TxFreq <> 0 And (TxFreq > thisChanBand.FreqMax Or TxFreq < thisChanBand.FreqMin)) Or _
                (RxFreq <> 0 And (RxFreq > thisChanBand.FreqMax Or RxFreq < thisChanBand.FreqMin)) Then
                    msg = Resources.YouHaveOneOrMoreChannelsWithFrequenciesFallingOutsideTheRangeDefinedByTheNewBandIfYouProceedTheseWil
                    ' The user is asked once, at the first out-of-range channel. After Yes, later
                    ' channels are cleared without asking.
                    If Not bOutOfRange Then
                        If objTier.Messenger.MsgBox(msg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.No Then
                            ' Answering No exits before any frequency has been reset.
                            bReturnValue = False
                            Return bReturnValue
                        Else
                            bOutOfRange = True
                        End If

                    End If
                    If bOutOfRange = True Then
                        If TxFreq <> 0 And (TxFreq > thisChanBand.FreqMax Or TxFreq < thisChanBand.FreqMin) Then
                            .Field(Config_Descriptors.TxFreq_t9k).ValueString(iRecordNr) = "000.000000"
                        End If
                        If RxFreq <> 0 And (RxFreq > thisChanBand.FreqMax Or RxFreq < thisChanBand.FreqMin) Then
                            .Field(Config_Descriptors.RxFreq_t9k).ValueString(iRecordNr) = "000.000000"
                        End If
                    End If
                End If
            Next

            ' Only the three 25 kHz band types keep the noise blanker. Every other band sets it to
            ' 0 on all records.
            Select Case thisChanBand.BandType
                Case eBand25KHz.eBand_25KHz _
                , eBand25KHz.eBand_25KHz12 _
                , eBand25KHz.eBand_25KHz25
                    ' no need to disable noise blanker for these bands..
                Case Else
                    ' noiseblanker needs to be disabled if it is not in one of the bands 
                    ' above 
                    For iRecordNr = 1 To .Field(Config_Descriptors.NoiseBlanker_t9k).RecordCount Step 1
                        .Field(Config_Descriptors.NoiseBlanker_t9k).ValueLong(iRecordNr) = 0
                    Next iRecordNr
            End Select
        End With
        Return bReturnValue
    End Function
End Module
