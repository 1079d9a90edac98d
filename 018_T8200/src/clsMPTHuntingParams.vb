Option Strict Off
Option Explicit On
Imports Types
Imports XpaCore.CommonTier
Imports Garteno.XpaPublicInterface
Imports TerminalSupportSoftwareResources

''' <summary>
''' Keeps MPT normal hunt and non-applicable channel network IDs one-based on the pages and
''' zero-based when written, fills their collections per network, and picks defaults for added rows.
''' </summary>
Friend Class clsMPTHuntingParams

    ''' <summary>
    ''' Rebuilds the channel collections for the new network. When blnIs9300 is set, non-applicable
    ''' channels are left untouched. It always returns True.
    ''' </summary>
    Function OnChangeMPTNetwork(ByVal objTier As Itier, ByVal lngNewMPTNetworkID As Integer, Optional ByVal blnIs9300 As Boolean = False) As Boolean
        Dim objWriteNormalHuntChanItem As IdbItem
        Dim objWriteNonApplicableChanItem As IdbItem
        Dim objMPTNormalHuntChanItem As IdbItem
        Dim objMPTNonApplicableChanItem As IdbItem

        OnChangeMPTNetwork = True

        objWriteNormalHuntChanItem = objTier.CurrentProvider.Items(DatabaseItem.DSDBM_MPT_NORMAL_HUNT_CHANNELS)
        objMPTNormalHuntChanItem = objTier.CurrentProvider.Items(DatabaseItem.DSDBM_MPT_NORMAL_HUNT_CHANNELS_collection)
        ' The item is emptied so the copy holds only rows for the new network.
        objMPTNormalHuntChanItem.EmptyItem(True)

        'set network ID
        objWriteNormalHuntChanItem.CopyToItemByFilterLong(objMPTNormalHuntChanItem, _
            "DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID", lngNewMPTNetworkID)

        objTier.Messenger.RefreshGridByUIID("DSDBM_MPT_HUNT_CHANNEL_IDT")

        If Not blnIs9300 Then

            objWriteNonApplicableChanItem = objTier.CurrentProvider.Items(DatabaseItem.DSDBM_MPT_NON_APPLICABLE_CHANNELS)
            objMPTNonApplicableChanItem = objTier.CurrentProvider.Items(DatabaseItem.DSDBM_MPT_NON_APPLICABLE_CHANNELS_collection)
            objMPTNonApplicableChanItem.EmptyItem(True)

            objWriteNonApplicableChanItem.CopyToItemByFilterLong(objMPTNonApplicableChanItem, _
                "DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID", lngNewMPTNetworkID)

            objTier.Messenger.RefreshGridByUIID("DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM_IDT")

        End If

    End Function

    ''' <summary>
    ''' Converts hunt channel network IDs to one-based and fills the collections for tracker record
    ''' 1. With no trunked network, nothing changes.
    ''' </summary>
    Sub OnPostRead(ByVal objTier As Itier)
        Dim objReadNormalHuntChanItem As IdbItem
        Dim objMPTNormalHuntChanItem As IdbItem
        Dim objReadNonAppChanItem As IdbItem
        Dim objMPTNonAppChanItem As IdbItem

        Dim lngCount As Integer
        Dim lngMPTID As Integer

        If Not gobjLocalTier.MPT.TrunkedNetworkExists(objTier.CurrentProvider) Then
            Exit Sub
        End If

        lngMPTID = objTier.CurrentProvider.Items(DatabaseItem.DSDBM_MPT_ID). _
            Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(1)

        objReadNormalHuntChanItem = objTier.CurrentProvider.Items(DatabaseItem.DSDBM_MPT_NORMAL_HUNT_CHANNELS)
        objMPTNormalHuntChanItem = objTier.CurrentProvider.Items(DatabaseItem.DSDBM_MPT_NORMAL_HUNT_CHANNELS_collection)

        'Loop so that count is from 1 as legacy board counts channels from 0,
        'Ignore because all tiers have same channel working as legacy boards
        With objReadNormalHuntChanItem.Fields("DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID")
            For lngCount = 1 To .RecordCount
                .ValueLong(lngCount) = .ValueLong(lngCount) + 1
            Next lngCount
        End With

        objMPTNormalHuntChanItem.EmptyItem(True)

        'transfer data from write item to collection item.
        objReadNormalHuntChanItem.CopyToItemByFilterLong(objMPTNormalHuntChanItem, _
            "DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID", lngMPTID)

        ' Unlike normal hunt channels, this item may be absent, and then it is skipped.
        If objTier.CurrentProvider.Items.Exists(DatabaseItem.DSDBM_MPT_NON_APPLICABLE_CHANNELS) Then

            'only T9300 does not have non applicable channels
            objReadNonAppChanItem = objTier.CurrentProvider.Items(DatabaseItem.DSDBM_MPT_NON_APPLICABLE_CHANNELS)
            objMPTNonAppChanItem = objTier.CurrentProvider.Items(DatabaseItem.DSDBM_MPT_NON_APPLICABLE_CHANNELS_collection)

            'Loop so that count is from 1 as legacy board counts channels from 0,
            'Ignore because all tiers have same channel working as legacy boards
            With objReadNonAppChanItem.Fields("DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID")
                For lngCount = 1 To .RecordCount
                    .ValueLong(lngCount) = .ValueLong(lngCount) + 1
                Next lngCount
            End With

            'make sure collection item is empty
            objMPTNonAppChanItem.EmptyItem(True)

            'transfer data from write item to collection item.
            objReadNonAppChanItem.CopyToItemByFilterLong(objMPTNonAppChanItem, _
                "DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID", lngMPTID)


        End If

    End Sub

    ''' <summary>
    ''' Makes network IDs zero-based where a trunked network exists (only then did OnPostRead make
    ''' them one-based) and sorts by network, but only when both the write and collection items
    ''' exist. Each such call subtracts one more.
    ''' </summary>
    Sub OnPreWrite(ByVal objTier As Itier)

        Dim lngCount As Integer
        Dim GroupField(0) As IdbField
        Dim objWriteNormalHuntChanItem As IdbItem
        Dim objWriteNonAppChanItem As IdbItem
        Dim normalHuntChanNetworkIdElement As IdbField

        With objTier.CurrentProvider

            If .Items.Exists(DatabaseItem.DSDBM_MPT_NORMAL_HUNT_CHANNELS) _
                And (.Items.Exists(DatabaseItem.DSDBM_MPT_NORMAL_HUNT_CHANNELS_collection)) Then

                objWriteNormalHuntChanItem = .Items(DatabaseItem.DSDBM_MPT_NORMAL_HUNT_CHANNELS)

                If gobjLocalTier.MPT.TrunkedNetworkExists(objTier.CurrentProvider) Then
                    With objWriteNormalHuntChanItem.Fields("DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID")
                        For lngCount = 1 To .RecordCount
                            .ValueLong(lngCount) = .ValueLong(lngCount) - 1
                        Next lngCount

                    End With
                End If

                GroupField(0) = objWriteNormalHuntChanItem.Fields("DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID")
                objWriteNormalHuntChanItem.SortValuesByField(GroupField, -1)

            End If
        End With

        With objTier.CurrentProvider

            If .Items.Exists(DatabaseItem.DSDBM_MPT_NON_APPLICABLE_CHANNELS) _
            And (.Items.Exists(DatabaseItem.DSDBM_MPT_NON_APPLICABLE_CHANNELS_collection)) Then

                objWriteNonAppChanItem = .Items(DatabaseItem.DSDBM_MPT_NON_APPLICABLE_CHANNELS)

                ' Despite its name, this holds the non-applicable channels' network ID field.
                normalHuntChanNetworkIdElement = objWriteNonAppChanItem.Fields("DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID")

                If gobjLocalTier.MPT.TrunkedNetworkExists(objTier.CurrentProvider) Then
                    For lngCount = 1 To normalHuntChanNetworkIdElement.RecordCount
                        normalHuntChanNetworkIdElement.ValueLong(lngCount) = _
                            normalHuntChanNetworkIdElement.ValueLong(lngCount) - 1
                    Next lngCount
                End If

                GroupField(0) = objWriteNonAppChanItem.Fields("DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID")
                objWriteNonAppChanItem.SortValuesByField(GroupField, -1)

            End If
        End With

    End Sub

    ''' <summary>
    ''' Gives the row just added, which is the last collection record, a default channel and the
    ''' current network ID. The default starts at the track start channel. On non-DMR tiers whose
    ''' list does not start with "Undefined", channels used by every row are removed and the first
    ''' left is taken. Example: rows 3 and new 1 with list 1-4 gives 2. It always returns True.
    ''' </summary>
    Function OnPostAddNormalHuntChan(ByRef objTier As Itier, ByRef objProvider As Iprovider) As Boolean
        Dim blnRetVal As Boolean
        Dim objMPTHuntChanItem As IdbItem

        blnRetVal = True

        ' Set The Network ID for the Normal Channel just added to the record:

        objMPTHuntChanItem = objProvider.Items(DatabaseItem.DSDBM_MPT_NORMAL_HUNT_CHANNELS_collection)

        Dim normalHuntChanCount As Integer
        Dim availableChannel As Integer

        normalHuntChanCount = objMPTHuntChanItem.RecordCount

        Dim lstAvailableChannels As New List(Of String)

        availableChannel = objProvider.Items(DatabaseItem.DSDBM_MPT_TRACK).Fields("DSDBM_MPT_TRK_START_CHANNEL_UI").ValueLong(1)

        'Set default channel value, avoid the problem of Label starting at Nothing
        objMPTHuntChanItem.Fields("DSDBM_MPT_HUNT_CHANNEL_IDT").ValueLong(normalHuntChanCount) = availableChannel

        'No point in eliminating in-use channels if the list is empty to begin with,
        'i.e. all channels are already in use
        If objTier.ProviderOwner.GetComboItemsByUIID(objProvider, "DSDBM_MPT_HUNT_CHANNEL_IDT", _
                                                     normalHuntChanCount, lstAvailableChannels) Then
            'If the DSDBM_MPT_HUNT_CHANNEL_IDT comboItem is <Undefined>, then it is an unprogrammed index and there are other Normal Channels.
            'Although DSDBM_MPT_HUNT_CHANNEL_IDT can have a channel of 0; do not clear the GSC list if <Undefined, as it will break terminal
            If Not XpaCore.CommonGlobals.IsDMRTier(objTier.CurrentTierInfo.TierName) AndAlso _
               lstAvailableChannels(0) <> "Undefined" Then
                Dim i As Integer
                Dim itemIndex As Integer

                'eliminate previously selected channels from the available channels list,
                'where the normal channel being programmed is not the first in the list.
                'Also do not remove the channel if it matches the normal channel being proggramned.
                For i = 1 To normalHuntChanCount
                    ' Removals can empty the list partway through.
                    If lstAvailableChannels.Count > 0 Then
                        itemIndex = lstAvailableChannels.IndexOf(objMPTHuntChanItem.Fields("DSDBM_MPT_HUNT_CHANNEL_IDT").ValueLong(i).ToString)
                        If itemIndex <> -1 Then
                            lstAvailableChannels.RemoveAt(itemIndex)
                        End If
                    End If
                Next
            End If
            ' If every channel is in use, the track start channel is kept.
            If lstAvailableChannels.Count > 0 Then
                availableChannel = CInt(lstAvailableChannels(0))
            End If
        End If

        objProvider.Field("DSDBM_MPT_HUNT_CHANNEL_IDT").ValueLong(normalHuntChanCount) = availableChannel

        Dim objWriteNormalHuntChanItem As IdbItem
        Dim lngCurrentMPT As Integer
        Dim lngMPTID As Integer

        With objTier.CurrentProvider
            objWriteNormalHuntChanItem = .Items(DatabaseItem.DSDBM_MPT_NORMAL_HUNT_CHANNELS_collection)
            lngCurrentMPT = .Items(DatabaseItem.DSDBM_CURRENT_MPT_NETWORK).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
            ' The tracker is indexed by the current network record here, not by record 1.
            lngMPTID = .Items(DatabaseItem.DSDBM_MPT_ID).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(lngCurrentMPT)
        End With

        'set the network ID for the channel just added
        With objWriteNormalHuntChanItem.Fields("DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID")
            .ValueLong(.RecordCount) = lngMPTID
        End With

        Return blnRetVal

    End Function

    ''' <summary>
    ''' Makes the added non-applicable row a single-channel range. The first row uses the track
    ''' start channel. Later rows use one past the previous row's To value, capped at the stop
    ''' channel. Example: previous To 16 with stop 16 gives 16. It always returns True.
    ''' </summary>
    Function OnPostAddNonApplicableChan(ByVal objTier As Itier, ByVal objProvider As Iprovider) As Boolean
        Dim blnRetVal As Boolean
        Dim lngNumberInList As Integer
        Dim lngMPTID As Integer
        Dim lngNextChan As Integer
        Dim objWriteNonApplicableChanItem As IdbItem
        Dim lngCurrentMPT As Integer

        blnRetVal = True

        ' Set The Network ID for the Non-Applicable Channel just added to the record:

        lngNumberInList = objProvider.Items(DatabaseItem.DSDBM_MPT_NON_APPLICABLE_CHANNELS_collection).RecordCount

        If lngNumberInList = 1 Then

            lngNextChan = objProvider.Field("DSDBM_MPT_TRK_START_CHANNEL_UI").ValueLong(1)

        Else

            lngNextChan = objProvider.Field("DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO_IDT").ValueLong(lngNumberInList - 1) + 1

            Dim chanToIdtField As IdbField
            Dim mptTrkStopChanUi As Integer

            chanToIdtField = objProvider.Items(DatabaseItem.DSDBM_MPT_TRACK).Fields("DSDBM_MPT_TRK_STOP_CHANNEL_UI")
            ' The cap is the stop channel in the last tracking record.
            mptTrkStopChanUi = chanToIdtField.ValueLong(chanToIdtField.RecordCount)

            lngNextChan = If(lngNextChan > mptTrkStopChanUi, mptTrkStopChanUi, lngNextChan)

        End If

        objProvider.Field("DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO_IDT").ValueLong(lngNumberInList) = lngNextChan
        objProvider.Field("DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM_IDT").ValueLong(lngNumberInList) = lngNextChan

        With objTier.CurrentProvider
            objWriteNonApplicableChanItem = .Items(DatabaseItem.DSDBM_MPT_NON_APPLICABLE_CHANNELS_collection)
            lngCurrentMPT = .Items(DatabaseItem.DSDBM_CURRENT_MPT_NETWORK).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
            lngMPTID = .Items(DatabaseItem.DSDBM_MPT_ID).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(lngCurrentMPT)
        End With

        'set the network ID for the channel just added
        With objWriteNonApplicableChanItem.Fields("DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID")
            .ValueLong(.RecordCount) = lngMPTID
        End With

        Return blnRetVal

    End Function

    ''' <summary>
    ''' Refuses to add a normal hunt channel when no channel is offered. Returning False stops the
    ''' add after the warning.
    ''' </summary>
    Function OnAddNormalHuntChannel(ByVal tier As Itier) As Boolean

        Dim lstAvailableChannels As New List(Of String)


        ' Retrieve the available channels from the ComboItems field
        GetComboItemsByUIID(tier, tier.CurrentProvider, "DSDBM_MPT_HUNT_CHANNEL_IDT", 1, lstAvailableChannels)

        ' Prevent the user from adding another Normal Hunt Channel if
        ' available channels have been exhausted.

        If (lstAvailableChannels.Count = 0) Then

            tier.Messenger.MsgBox(Properties.Resources.CannotAddANormalHuntChannelAsAllChannelAreInUse, MsgBoxStyle.Exclamation)

            Return False

        End If

        Return True

    End Function

End Class
