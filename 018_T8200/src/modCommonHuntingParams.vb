Imports Types

''' <summary>
''' This module contains routines that are common to more than one panel, such as Scanning, that have a need for
''' hunting fields.
''' </summary>
Public Module modCommonHuntingParams

    Public Sub CopyVirtualHuntingItemToRaw(ByVal tier As Itier)
        Dim provider As Iprovider = tier.CurrentProvider
        ' The current network ID is read from record 1 and used as a record number into item
        ' 106 to get the tracker index that filters the hunt records.
        Dim networkID As Integer = provider.Items(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
        Dim mptTrackerIndex As Integer = provider.Items(106).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(networkID)
        ' since this whole item will refer to the same network, empty it, and refill the normal hunt channel list item record(s) with the appropriate records from the hunt params
        Dim normHuntItem As IdbItem = provider.Items(109)
        Dim hcResultsItem As IdbItem = provider.Items(1209)
        normHuntItem.EmptyItemByFilterLong("DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID", mptTrackerIndex, True)
        hcResultsItem.CopyToItem(normHuntItem)
        If provider.Items.Exists(110) And provider.Items.Exists(1210) Then
            Dim norchansItem As IdbItem = provider.Items(110)
            Dim hcNonAppChansItem As IdbItem = provider.Items(1210)
            norchansItem.EmptyItemByFilterLong("DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID", mptTrackerIndex, True)
            hcNonAppChansItem.CopyToItem(norchansItem)
        End If
    End Sub

End Module
