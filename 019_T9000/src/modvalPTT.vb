Imports TerminalSupportSoftwareResources.Properties
Imports Types

''' <summary>
''' Validation of the PTT form: the three PTT priorities must differ.
''' </summary>
Module modvalPTT

    Public Function ValidatePTTTransmissionType(ByVal tier As Itier, ByVal UIID As String, ByVal Value As Integer, ByVal RecordNr As Integer) As Boolean
        ' The priorities are checked only when the transmission type is set to 0; any other value
        ' passes.
        If Value = 0 AndAlso Not PTTPrioritiesAreUnique(tier) Then
            tier.Messenger.MsgBox(Resources.TheSamePttPriorityHasBeenAssignedToMoreThanOnePtt, MsgBoxStyle.Exclamation)
            Return False
        End If
        Return True
    End Function

    Public Function FormIsValid(ByVal tier As Itier) As Boolean
        If Not PTTPrioritiesAreUnique(tier) Then
            tier.Messenger.MsgBox(Resources.TheSamePttPriorityHasBeenAssignedToMoreThanOnePtt, MsgBoxStyle.Exclamation)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' True when PTTPriority1_t9k to PTTPriority3_t9k (record 1) hold three different values.
    ''' </summary>
    Public Function PTTPrioritiesAreUnique(ByVal tier As Itier) As Boolean
        Dim values(3) As Integer

        With tier.CurrentProvider
            values(1) = .Field("PTTPriority1_t9k").ValueLong(1)
            values(2) = .Field("PTTPriority2_t9k").ValueLong(1)
            values(3) = .Field("PTTPriority3_t9k").ValueLong(1)
        End With

        For i As Integer = 1 To 3
            For j As Integer = 1 To 3
                If j <> i AndAlso values(i) = values(j) Then Return False
            Next j
        Next i
        Return True
    End Function

End Module
