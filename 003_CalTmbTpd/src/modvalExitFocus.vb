Imports Types

Module modvalExitFocus


    ''' <summary>
    ''' Handles a field losing focus. Clamp power and power DAC sliders are handled here; every
    ''' other UIID goes to the delegate tier.
    ''' </summary>
    Public Function ExitFocusByUIID(ByVal tier As Itier, ByVal delegateTier As Itier, _
                                    ByVal uiid As String, ByVal value As Object, _
                                    ByVal recordNumber As Integer) As Boolean

        Select Case UCase(uiid)
            Case "TXDRIVERBIAS0", "TXDRIVERBIAS1", "TXDRIVERBIAS2", "TXDRIVERBIAS3", "TXDRIVERBIAS4"
                Return gobjLocalTier.ClampPower.ExitHPMClampPowerSlider(tier)

            Case "TXPWRDACSLIDERVL", "TXPWRDACSLIDERL", "TXPWRDACSLIDERM", "TXPWRDACSLIDERH"
                tier.Messenger.EndPhoenixSlider(uiid)
                ' Forward power control points are set only while none are set yet, so later
                ' slider exits leave them unchanged.
                If gobjLocalTier.PowerControl.ControlPointsSet = False Then
                    gobjLocalTier.PowerControl.SetFwdPowerControlPoints(tier, uiid, value)
                End If

            Case Else
                Return delegateTier.Validator.ExitFocusByUIID(uiid, value, recordNumber)
        End Select

        ' Power DAC sliders reach this point and always report True.
        Return True
    End Function

End Module
