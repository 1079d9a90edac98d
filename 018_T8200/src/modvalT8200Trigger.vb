Option Strict On
Option Explicit On


Imports Garteno.XpaPublicInterface
Imports Types
Imports XpaCore


Friend Module modvalT8200Trigger

    ''' <summary>
    ''' Runs the action for triggerId, matched case-insensitively. Unknown ids return False.
    ''' </summary>
    Public Function ExecuteByTriggerID(ByVal tier As Itier, ByVal triggerId As String) As Boolean
        Select Case UCase(triggerId)

            Case "DSDBM_ZONE_CHANNEL_GROUP_IMPORT"
                ' Read zones, labels and selected frequencies from an xml file
                ' If invalid label is present in the XML, the import is aborted
                If gobjLocalTier.ZoneImport.ImportZones(tier) Then
                    ' Selectors are refreshed only after a successful import.
                    gobjLocalTier.Selectors.OnPostTransferToPortable(tier)
                    Return True
                Else
                    Return False
                End If
            Case Else
                Return False
        End Select
    End Function
End Module
