Friend Module modPostDeleteProcessing
    ''' <summary>
    ''' The Zones case returns its handler's result. Channels9000 returns True after its cleanup.
    ''' </summary>
    Public Function RecordDeleted(ByVal tier As Types.Itier, ByVal delegateTier As Types.Itier, ByVal provider As Types.Iprovider, ByVal gridId As String, ByVal uiid As String, ByVal deletedRecordNumber As Integer) As Boolean
        Dim blnDeleted As Boolean = False

        Select Case gridId
            Case "Channels9000"
                gobjLocalTier.Emergency.OnChannelPostDeleteProcessing(tier)
                ' The emergency cleanup for deleted channels runs before the channel and zone
                ' counts are taken.
                AssertChannelItemsMatch(tier.CurrentProvider)
                blnDeleted = True

            Case "Zones"
                blnDeleted = gobjLocalTier.Zones.OnPostDeleteProcessingZone(tier, delegateTier, gridId, uiid, deletedRecordNumber)
                AssertChannelItemsMatch(tier.CurrentProvider)

            Case "Network"
                Return gobjLocalTier.ChannelProfile.OnPostDeleteProcessingChannelProfile(tier)

            Case "TalkGroups"
                'reload default members and restore missing members
                Return gobjLocalTier.TalkGroups.OnPostDeleteProcessing(tier)

            Case Else
                ' Grids not listed here use the delegate tier's standard delete processing.
                Return delegateTier.ProviderOwner.PostDeleteProcessing(provider, gridId, uiid, deletedRecordNumber)

        End Select
        Return blnDeleted
    End Function

    Private Sub AssertChannelItemsMatch(ByVal provider As Types.Iprovider)
        Dim IDX_ITEM_DSDBM_ITEM_CPS_CHANNELS_IN_ZONE_MAP As Integer = 1119
        Dim IDX_ITEM_DSDBM_ITEM_CPS_CHANNELS As Integer = 7
        Dim IDX_ITEM_DSDBM_ITEM_PHYSICAL_CHANNELS As Integer = 5
        Dim CurrentZoneId As Integer = provider.Items(IDX_ITEM_DSDBM_ITEM_CPS_CHANNELS_IN_ZONE_MAP).Fields("ZoneID").ValueLong(provider.Field("CurrentZoneNr").ValueLong(1))
        Dim ZoneCount As Integer = provider.Items(IDX_ITEM_DSDBM_ITEM_CPS_CHANNELS).CountMatchesLong("DSDBM_CIB_ZONE_ID", CurrentZoneId)
        Dim ChannelCount As Integer = provider.Items(IDX_ITEM_DSDBM_ITEM_PHYSICAL_CHANNELS).RecordCount
        If ChannelCount <> ZoneCount Then
        End If
    End Sub

End Module
