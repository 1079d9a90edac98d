Module modvalEnterFocus
    Public Function EnterFocusByUIID(ByVal uiid As String, ByVal value As Object, ByVal recordNumber As Integer, ByVal tier As Types.ICalTier) As Boolean
        Select Case UCase(uiid)
            ' The power-slider result is ignored, so those sliders always return True; clamp-power
            ' sliders return their own selection result.
            Case Is = "TXPWRDACSLIDERVL", "TXPWRDACSLIDERL", "TXPWRDACSLIDERM", "TXPWRDACSLIDERH"
                modvalCalPwrControl.SelectPowerLevelSlider(tier, uiid, CStr(value))
            Case Is = "TXDRIVERBIAS0", "TXDRIVERBIAS1", "TXDRIVERBIAS2", "TXDRIVERBIAS3", "TXDRIVERBIAS4"
                Return modvalCalHPMClampPower.SelectHPMClampPowerSlider(tier, uiid, CStr(value))
        End Select
        Return True
    End Function
End Module
