Option Strict Off
Option Explicit On

Imports Types

Module modPostDeleteProcessing

#Region "PostdeleteProcessing"

    ''' <summary>
    ''' Runs the feature clean-up after a record is deleted from the grid named by strGridID. Work
    ''' not claimed here goes to delegateTier's provider owner.
    ''' </summary>
    Public Function RecordDeleted( _
            ByVal objTier As ITier, _
            ByVal delegateTier As ITier, _
            ByVal objProvider As IProvider, _
            ByVal strGridID As String, _
            ByVal strUIID As String, _
            ByVal lngDeletedRecordNr As Integer _
    ) As Boolean
        Dim Result As Boolean
        Dim Handled As Boolean = False

        ' Zones leaves Handled False, so its clean-up is followed by the delegate as well.
        ' TalkGroups and ReportTriggers return at once and skip the delegate.
        Select Case strGridID
            Case "Zones"
                ' Selector clean-up runs only when item 220 exists, but the sort order correction
                ' below runs for every zone delete.
                If objTier.CurrentProvider.Items.Exists(220) Then
                    gobjLocalTier.Selectors.OnPostDeleteZoneProcessing(objTier)
                    gobjLocalTier.ThreeWaySelector.OnPostDeleteZone(objTier)
                End If
                gobjLocalTier.ZoneIdInvariant.CorrectSortOrderAndSequence(objProvider)
                objTier.Messenger.RefreshGridByUIID("ZoneLabel")
            Case "TrunkChannelBlocks"
                Result = gobjLocalTier.TrunkedChannelBlocks.AfterDeleteTrunkedChannelBlock(objTier, lngDeletedRecordNr)
                ' Marks the delete as done so the delegate is not called.
                Handled = True
            Case "TalkGroups"
                Result = gobjLocalTier.Talkgroups.OnPostDeleteProcessing(objTier)
                Return Result
            Case "ReportTriggers"
                Return gobjLocalTier.GPS.PostDeleteProfile(objTier.CurrentProvider, objTier.Messenger)
            Case Else
                Handled = False
        End Select

        If Not Handled Then
            Select Case strUIID
                Case Else
                    Handled = False
            End Select
        End If

        If Not Handled Then
            Result = delegateTier.ProviderOwner.PostDeleteProcessing( _
                objProvider, _
                strGridID, _
                strUIID, _
                lngDeletedRecordNr _
            )
        End If

        ' Stays False unless a handler set it.
        Return Result

    End Function

#End Region

End Module
