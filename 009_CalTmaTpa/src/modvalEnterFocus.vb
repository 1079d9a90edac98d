Module modvalEnterFocus
    Public Function EnterFocusByUIID(uiid As String, value As Object, recordNumber As Integer, tier As Types.Itier, delegateTier As Types.Itier) As Boolean

        ' No field has its own handling; every event goes to the delegate's validator.
        Return delegateTier.Validator.EnterFocusByUIID(uiid, value, recordNumber)

    End Function
End Module
