Imports Types

Friend Module modvalTM9000Trigger

    Public Function ExecuteByTriggerID(ByVal triggerID As String,
                                       ByVal recordNumber As Integer,
                                       ByVal tier As Itier,
                                       ByVal delegateTier As Itier,
                                       ByVal ParamArray arguments As Object()) As Boolean

        Dim blnIsValid As Boolean = False

        ' Matching is case-insensitive, but other triggers are passed on with their original
        ' casing.
        Dim strTriggerID As String = UCase(triggerID)
        Select Case strTriggerID
            Case "COPYTOALLPROFILESTRIGGER"
                'Change ID from one profile to all profiles.
                gobjLocalTier.ChannelProfile.OnCopyIdToAllProfiles(tier, recordNumber)
                ' The copy trigger is handled only here and never reaches delegateTier.
                Return True
        End Select

        Return delegateTier.Validator.ExecuteByTriggerID(triggerID, recordNumber, arguments)
    End Function

End Module
