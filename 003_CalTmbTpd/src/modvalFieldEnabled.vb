Imports Types

Module modvalFieldEnabled


    Public Function GetEnabledStateByUIID(ByVal tier As Itier, _
                                          ByVal delegateTier As Itier, _
                                          ByVal uiid As String, _
                                          Optional ByVal recordNumber As Integer = 1) As Boolean
        ' Get the uoc record number -- not records numbers of the Itier data members.

        If recordNumber = 0 Then
            ' Record number zero always disables the field, whatever the UIID.
            Return False
        End If

        ' No UIID is handled locally, so every other enabled state comes from the delegate.
        Select Case UCase(uiid)

            Case Else
                Return delegateTier.Validator.GetEnabledStatebyUIID(uiid, recordNumber)
        End Select

    End Function

End Module
