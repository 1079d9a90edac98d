Imports CalBase
Imports Types

Friend Class TmaTpaPermitOpenForm
    Inherits PermitOpenFormBase

    Public Function PermissionToOpenFormByFormName(formName As String, tier As ICalTier, delegateTier As Types.Itier) As Boolean

        Select Case UCase(formName)
            ' These three forms open only once the radio is idle; any other form is decided by the
            ' delegate.
            Case "USRCTLCALPORFINALGATEBIAS", "USRCTLCALDATAPORTABLE", "USRCTLMOVESENSE"
                Dim requiredState As ePhoenix_Radio_State = ePhoenix_Radio_State.RS_IDLE

                Return EnsureRadioIsInCorrectState(tier, requiredState, formName)
            Case Else
                Return delegateTier.Validator.PermissionToOpenFormByFormName(formName)
        End Select

    End Function

    Public Overrides Sub InitialiseTest(tier As ICalTier, formName As String)
        modvalTestInitialisation.InitialiseTest(tier, formName)
    End Sub


End Class
