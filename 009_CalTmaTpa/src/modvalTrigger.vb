Module modvalTrigger
    Public Function ExecuteByTriggerID(triggerID As String, recordNumber As Integer, tier As Types.ICalTier, delegateTier As Types.Itier) As Boolean

        Select Case UCase(triggerID)

            Case "SETPORBIAS1STANDBYCURRENT"
                modvalPorCalFinalBias.SetStandbyCurrent(tier, 1)

            Case "CALIBRATEMOVESENSE"
                ' Handled triggers return True regardless of outcome, so a failed move sense
                ' result is not passed back.
                modvalCalMoveSense.PerformPortableMoveSenseTest(tier)

            Case Else
                Return delegateTier.Validator.ExecuteByTriggerID(triggerID, recordNumber)

        End Select

        Return True
    End Function

End Module
