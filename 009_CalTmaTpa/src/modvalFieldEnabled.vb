Module modvalFieldEnabled
    Public Function GetEnabledStateByUIID(tier As Types.Itier, delegateTier As Types.Itier, uiid As String, Optional recordNumber As Integer = 1) As Boolean
        ' Record 0 is never enabled; every other record defers to the delegate's validator.
        If recordNumber = 0 Then Return False

        Select Case UCase(uiid)

            Case Else
                Return delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNumber)
        End Select

    End Function

End Module
