Module modvalExitFocus
    Public Function ExitFocusByUIID(ByVal tier As Types.Itier, ByVal uiid As String, ByVal value As Object, ByVal recordNumber As Integer) As Boolean
        Select Case UCase(uiid)
            Case Is = "TXDRIVERBIAS"
                tier.Messenger.EndPhoenixSlider(uiid)
            ' Only the A and D bias sliders end their slider session here; B and C do not.
            Case Is = "BIAS1DACSLIDERA", "BIAS1DACSLIDERD", "BIAS2DACSLIDERA", "BIAS2DACSLIDERD"
                tier.Messenger.EndPhoenixSlider(uiid)
            Case Is = "TXPWRDACSLIDERVL", "TXPWRDACSLIDERL", "TXPWRDACSLIDERM", "TXPWRDACSLIDERH"
                tier.Messenger.EndPhoenixSlider(uiid)
                ' Control points are copied only while ControlPointsSet is False.
                If modvalCalPwrControl.ControlPointsSet = False Then 'copy fwd power dac *all frequencies) into other two power regions and call the interpolation
                    Call modvalCalPwrControl.SetFwdPowerControlPoints(tier, uiid)
                End If
        End Select
        Return True
    End Function
End Module
