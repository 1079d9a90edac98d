Imports Types

Module modvalEnterFocus

    ''' <summary>
    ''' Handles a field gaining focus. Clamp power sliders return the result of the select; power
    ''' level sliders ignore it.
    ''' </summary>
    Public Function EnterFocusByUIID(ByVal uiid As String, ByVal value As Object, ByVal recordNumber As Integer, ByVal tier As ICalTier, ByVal delegateTier As ICalTier) As Boolean
        Select Case UCase(uiid)
            Case "TXDRIVERBIAS0", "TXDRIVERBIAS1", "TXDRIVERBIAS2", "TXDRIVERBIAS3", "TXDRIVERBIAS4"
                Return gobjLocalTier.ClampPower.SelectClampPowerSlider(tier, uiid, CStr(value))

            Case "TXPWRDACSLIDERVL", "TXPWRDACSLIDERL", "TXPWRDACSLIDERM", "TXPWRDACSLIDERH"
                gobjLocalTier.PowerControl.SelectPowerLevelSlider(tier, uiid, CStr(value))

            Case Else
                Return delegateTier.Validator.EnterFocusByUIID(uiid, value, recordNumber)
        End Select

        ' Power level slider UIIDs always reach this point and return False.
        Return False
    End Function

End Module
