Imports Types

Module modvalFieldValidation
    Public Function ValidatingByUIID(tier As Itier, delegateTier As Itier, uiid As String, value As Object, recordNumber As Integer) As Boolean
        Dim strLastDecodedTierName As String

        Select Case UCase(uiid)
            Case "BIAS1DACSLIDERA", "BIAS1DACSLIDERC", "BIAS1DACSLIDERD"
                strLastDecodedTierName = tier.Messenger.GetLastDecodedConfigData.TierName
                ' Bias slider values go straight to the radio only when the last decoded tier name
                ' contains "TPA"; otherwise the delegate validates them.
                If InStr(strLastDecodedTierName, "TPA") > 0 Then
                    SendDACToRadio(tier, uiid, value)
                Else
                    Return delegateTier.Validator.ValidatingByUIID(uiid, value, recordNumber)
                End If
            Case Else

                Return delegateTier.Validator.ValidatingByUIID(uiid, value, recordNumber)
        End Select

        ' The path that sends to the radio always reports the value as valid.
        Return True
    End Function

End Module
