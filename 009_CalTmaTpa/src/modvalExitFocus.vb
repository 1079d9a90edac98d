Module modvalExitFocus
    Public Function ExitFocusByUIID(tier As Types.Itier, delegateTier As Types.Itier, uiid As String, value As Object, recordNumber As Integer) As Boolean

        Select Case UCase(uiid)

            Case "BIAS1DACSLIDERC"

                ' Leaving the C bias slider ends its slider session; sliders A and D go to the
                ' delegate.
                tier.Messenger.EndPhoenixSlider(uiid)

            Case Else

                Return delegateTier.Validator.ExitFocusByUIID(uiid, value, recordNumber)
        End Select


        Return True
    End Function

End Module
