Imports Types

''' <summary>
''' Decides the radio mode each calibration screen needs before it opens.
''' </summary>
Friend Class CalBasePermitOpenForm
    Inherits PermitOpenFormBase


    Public Function PermissionToOpenFormByFormName(ByVal formName As String, ByVal tier As ICalTier) As Boolean
        Dim requiredRadioStateMode As ePhoenix_Radio_State

	' The comparison is case-insensitive because the name is upper-cased. A new screen that needs
	' dynamic mode must be listed here, or it falls to Case Else and requires static entry mode.
	Select Case UCase(formName)
            Case "USRCTLCALSPECIFICATIONS"
                requiredRadioStateMode = ePhoenix_Radio_State.PHOENIX_STATIC_ENTRY_MODE

            Case "USRCTLCALDATA"
                requiredRadioStateMode = ePhoenix_Radio_State.PHOENIX_DYNAMIC_MODE
		
	    Case "USRCTLCALTCXO"
                requiredRadioStateMode = ePhoenix_Radio_State.PHOENIX_DYNAMIC_MODE
		
            Case "USRCTLCALAD6521"
                requiredRadioStateMode = ePhoenix_Radio_State.PHOENIX_DYNAMIC_MODE
		
            Case "USRCTLCALRECEIVER"
                requiredRadioStateMode = ePhoenix_Radio_State.PHOENIX_DYNAMIC_MODE
		
            Case "USRCTLCALMUTE"
                requiredRadioStateMode = ePhoenix_Radio_State.PHOENIX_DYNAMIC_MODE
		
            Case "USRCTLCALFINALGATEBIAS1"
                requiredRadioStateMode = ePhoenix_Radio_State.PHOENIX_DYNAMIC_MODE
		
            Case "USRCTLCALFINALGATEBIAS2"
                requiredRadioStateMode = ePhoenix_Radio_State.PHOENIX_DYNAMIC_MODE
		
	    Case "USRCTLCALTXDRIVERBIASLIMIT"
                requiredRadioStateMode = ePhoenix_Radio_State.PHOENIX_DYNAMIC_MODE

	    Case "USRCTLCALTXPOWERCONTROL"
                requiredRadioStateMode = ePhoenix_Radio_State.PHOENIX_DYNAMIC_MODE

	    Case "USRCTLCALVARIABLEPARAMS"
                requiredRadioStateMode = ePhoenix_Radio_State.PHOENIX_DYNAMIC_MODE

            Case "USRCTLCALDIAGNOSTICS"
                requiredRadioStateMode = ePhoenix_Radio_State.PHOENIX_DYNAMIC_MODE

            Case "USRCTLCALFETUNINGRSSI"
                requiredRadioStateMode = ePhoenix_Radio_State.PHOENIX_DYNAMIC_MODE

            Case "USRCTLCALHPMCLAMPPOWER"
                requiredRadioStateMode = ePhoenix_Radio_State.PHOENIX_DYNAMIC_MODE

            Case Else
                requiredRadioStateMode = ePhoenix_Radio_State.PHOENIX_STATIC_ENTRY_MODE
        End Select

        ' The result of EnsureRadioIsInCorrectState decides whether the form opens.
        Return EnsureRadioIsInCorrectState(tier, requiredRadioStateMode, formName)
    End Function

    Public Overrides Sub InitialiseTest(ByVal tier As ICalTier, ByVal formName As String)

        modvalTestInitialisation.InitialiseTest(tier, formName)

    End Sub

End Class
