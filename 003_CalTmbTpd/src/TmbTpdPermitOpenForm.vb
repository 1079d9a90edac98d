Imports CalBase
Imports Types

''' <summary>
''' Decides whether a calibration form may open. Each local form first requires the radio to be in a
''' set state.
''' </summary>
Class TmbTpdPermitOpenForm
    Inherits PermitOpenFormBase

    Public Function PermissionToOpenFormByFormName(ByVal formName As String, ByVal tier As ICalTier, ByVal delegateTier As ICalTier) As Boolean
        Dim radioState As ePhoenix_Radio_State

        Select Case UCase(formName)
            ' Both local form groups require the ONLINE state.
            Case "USRCTLDIGITALCALRECEIVER", "USRCTLDIGITALCALADC", "USRCTLCALDATADIGITAL", "USRCTLCALDATADIGITALPORTABLE"
                radioState = ePhoenix_Radio_State.ONLINE

            Case "USRCTLCALTCXO", "USRCTLCALHPMCLAMPPOWER", "USRCTLCALTXPOWERCONTROL", "USRCTLCALFINALGATEBIAS1", "USRCTLCALFINALGATEBIAS2", "USRCTLCALTXDRIVERBIASLIMIT"
                radioState = ePhoenix_Radio_State.ONLINE

            Case Else
                ' Other forms are decided by the delegate alone, with no state check here.
                Return delegateTier.Validator.PermissionToOpenFormByFormName(formName)
        End Select

        Return EnsureRadioIsInCorrectState(tier, radioState, formName)

    End Function

    ''' <summary>
    ''' Forwards to the module so both entry points share one set of form cases.
    ''' </summary>
    Public Overrides Sub InitialiseTest(ByVal tier As Types.ICalTier, ByVal formName As String)
        modvalTestInitialisation.InitialiseTest(tier, formName)
    End Sub
End Class
