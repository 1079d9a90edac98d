Imports Types
Imports ComVectorLib1
Imports DorteTia.VB6Library

Module modComboItems

#Region "Declarations"

    ''' <summary>
    ''' Kept between calls on purpose. While across-zone dialling is on, it collects the numbers
    ''' taken out of the free list. Once the option is off, those numbers are handed back and the
    ''' list is dropped. It starts as Nothing and is rebuilt with Unique set on the next across-zone
    ''' call.
    ''' </summary>
    Private m_vlRemovedChannelNumbers As VLong

#End Region

#Region "Functions"

    '******************************************************************************************
    'Method:            Function GetComboItemsByUIID
    '
    'Description:       Get the combo items for combo boxes or listbox based on the item's uiid
    '
    'Parameters:        objTier - The current tier
    '                   Provider - The current provider
    '                   UIID - The field's UIID
    '                   RecordNr - The current record number
    '                   ComboItems - The collection of combo items to populate
    '
    'Returns:           True: Combo items generated for the field
    '                   False: Otherwise
    '******************************************************************************************
    Public Function GetComboItemsByUIID(ByVal objTier As Itier, ByVal Provider As Iprovider, ByVal UIID As String, ByVal RecordNr As Integer, ByVal xComboItems As List(Of String)) As Boolean

        ' Defaults to True, so any handled mapping reports a list even when xComboItems is Nothing
        ' and nothing is filled. False comes only from unmapped IDs, the two preset-call UIIDs
        ' under 609, and whatever case 643 returns.
        GetComboItemsByUIID = True

        Select Case Provider.Field(UIID).MappingID
            Case 600
                If xComboItems IsNot Nothing Then
                    gobjLocalTier.ProgIO.GetDigitalProgIOAction(objTier, UIID, RecordNr, xComboItems)
                End If

            Case 601
                If xComboItems IsNot Nothing Then GetChannelNrsInCurrentZone(Provider, xComboItems)

            Case 602
                If xComboItems IsNot Nothing Then GetAvailableChannleNrs8200(Provider, xComboItems)

            Case 604
                If xComboItems IsNot Nothing Then gobjLocalTier.TDMA.GetAvailableTDMAChannelIDs(Provider, UIID, RecordNr, xComboItems)

            Case 612
                If xComboItems IsNot Nothing Then GetAvailableChannleIDs8200(objTier, Provider, UIID, RecordNr, xComboItems)

            Case 603
                If xComboItems IsNot Nothing Then GetAvailableZoneIDs(objTier, Provider, UIID, RecordNr, xComboItems)

            Case 607
                If xComboItems IsNot Nothing Then
                    gobjLocalTier.Networks.GetAvailableEmChannel(objTier, Provider, UIID, RecordNr, xComboItems, -1)
                End If

            Case 608
                If xComboItems IsNot Nothing Then gobjLocalTier.KeySettings.GetT8200FKParameter1(Provider, UIID, RecordNr, xComboItems)

            Case 609
                If xComboItems IsNot Nothing Then
                    Dim lngZoneId As Integer
                    Select Case UIID
                        Case "DSDBM_HOME_CHANNEL_NR"
                            ' The zone ID is read from the same record number as the field being
                            ' filled.
                            lngZoneId = objTier.CurrentProvider.Items(0).Fields("DSDBM_HOME_ZONE_ID").ValueLong(RecordNr)
                            gobjLocalTier.ZoneUtilities.GetChannelsInZone(Provider, lngZoneId, RecordNr, xComboItems)

                        Case "DSDBM_PRESET_CHANNEL_NR"
                            lngZoneId = objTier.CurrentProvider.Items(0).Fields("DSDBM_PRESET_ZONE_ID").ValueLong(RecordNr)
                            gobjLocalTier.ZoneUtilities.GetChannelsInZone(Provider, lngZoneId, RecordNr, xComboItems)

                        ' These two fields get no list from here, so the caller is told False.
                        Case "DSDBM_CHANNEL_PRESET_CALL_NR"
                            Return False

                        Case "DSDBM_NETWORK_PRESET_CALL_NR"
                            Return False

                        ' Other UIIDs under 609 leave the list as it is and still return True.
                        Case Else
                    End Select

                End If

            Case 610
                If xComboItems IsNot Nothing Then
                    Dim lngZoneId As Integer
                    lngZoneId = objTier.CurrentProvider.Items(69).Fields("DSDBM_GPSPOLL_RESPONSE_ZONE_ID").ValueLong(RecordNr)
                    gobjLocalTier.ZoneUtilities.GetChannelsInZone(Provider, lngZoneId, RecordNr, xComboItems)
                End If

            Case 611
                If xComboItems IsNot Nothing Then GetAvailableGroupIds8200(objTier, Provider, UIID, RecordNr, xComboItems)

            Case 615
                If xComboItems IsNot Nothing Then
                    gobjLocalTier.MPTPresetCalls.GetPresetIDs(Provider, RecordNr, xComboItems)
                End If

            Case 616
                If xComboItems IsNot Nothing Then GetFreeFormSequences(objTier, Provider, UIID, RecordNr, xComboItems)

            Case 617
                If xComboItems IsNot Nothing Then gobjLocalTier.ZoneUtilities.GetZones(Provider, xComboItems, False, False, False, False)

            Case 625
                If xComboItems IsNot Nothing Then gobjLocalTier.FleetIdentity.GetPrefixIdTracker(Provider, UIID, RecordNr, xComboItems)

            Case 626, 628
                If xComboItems IsNot Nothing Then
                    gobjLocalTier.Statuses.GetListAvailableStatuses(objTier, xComboItems, UIID, RecordNr)
                End If

            Case 629
                If xComboItems IsNot Nothing Then gobjLocalTier.Statuses.GetListDigitalOutputStatuses(objTier, xComboItems)

            Case 630
                If xComboItems IsNot Nothing Then GetNonApplicableChannelStart(Provider, UIID, RecordNr, xComboItems)

            Case 631
                If xComboItems IsNot Nothing Then GetNonApplicableChannelStop(Provider, UIID, RecordNr, xComboItems)

            Case 635
                If xComboItems IsNot Nothing Then gobjLocalTier.ProgIO.GetBcdRecordItems(objTier, UIID, RecordNr, xComboItems)

            Case 638
                If xComboItems IsNot Nothing Then GetAllUsedIdTrackerValues(objTier.CurrentProvider.Field(UIID), xComboItems)

            Case 643
                Return gobjLocalTier.MDCAniList.ChannelANIListComboItems(objTier, Provider, UIID, RecordNr, xComboItems)

            Case 645
                gobjLocalTier.Selectors.GetChannelNumbers(Provider, UIID, RecordNr, xComboItems)

            ' DMR tiers offer the full trunk channel range; other tiers bound the start by the
            ' neighbouring trunk records.
            Case 651
                If xComboItems IsNot Nothing Then
                    If IsDMRTier(objTier.CurrentTierInfo.TierName) = True Then
                        GetAvailableTrunkedChannelID(Provider, xComboItems)
                    Else
                        GetAvailableMPTStartChannels(Provider, UIID, RecordNr, xComboItems)
                    End If
                End If

            ' DMR tiers offer the full trunk channel range; other tiers bound the stop by the
            ' neighbouring trunk records.
            Case 652
                If xComboItems IsNot Nothing Then
                    If IsDMRTier(objTier.CurrentTierInfo.TierName) = True Then
                        GetAvailableTrunkedChannelID(Provider, xComboItems)
                    Else
                        GetAvailableMPTStopChannels(Provider, UIID, RecordNr, xComboItems)
                    End If

                End If

            Case 655
                If xComboItems IsNot Nothing Then
                    gobjLocalTier.ZoneUtilities.GetZones(Provider, xComboItems, False, False, False, False)
                End If

            Case 656
                If xComboItems IsNot Nothing Then
                    gobjLocalTier.ScanGroups.GetStartupZones(Provider, xComboItems)
                End If

            Case 657
                If xComboItems IsNot Nothing Then
                    gobjLocalTier.GlobalPresets.GetDefaultChannels(objTier, Provider, RecordNr, xComboItems)
                End If

            Case 658
                If xComboItems IsNot Nothing Then
                    gobjLocalTier.GlobalPresets.GetZones(Provider, xComboItems, RecordNr)
                End If

            Case 659
                If xComboItems IsNot Nothing Then
                    gobjLocalTier.GlobalPresets.GetNewStatuses(objTier, Provider, RecordNr, xComboItems)
                End If

            Case 661
                If xComboItems IsNot Nothing Then
                    gobjLocalTier.GlobalPresets.GetBursts(objTier, Provider, UIID, RecordNr, xComboItems)
                End If

            Case 662
                If xComboItems IsNot Nothing Then
                    gobjLocalTier.ZoneUtilities.GetZones(Provider, xComboItems, True, True, False, False)
                End If

            Case 663
                Dim lngZoneSceneId As Integer
                lngZoneSceneId = objTier.CurrentProvider.Items(220).Fields("DSDBM_3WAY_SCANNING_ZONEID").ValueLong(RecordNr)
                If xComboItems IsNot Nothing Then
                    gobjLocalTier.ChannelUtils.GetGroupsInAZone(Provider, lngZoneSceneId, xComboItems, True)
                End If

            Case 669
                If xComboItems IsNot Nothing Then gobjLocalTier.ProgIO.GetTapOutUnmute(objTier, UIID, RecordNr, xComboItems)

            Case 672
                If xComboItems IsNot Nothing Then
                    gobjLocalTier.MPTConventionalChannels.GetAccessNums(Provider, RecordNr, xComboItems)
                End If

            Case 673
                If xComboItems IsNot Nothing Then
                    gobjLocalTier.MPTConventionalChannels.GetZones(Provider, RecordNr, xComboItems)
                End If

            Case 674
                If xComboItems IsNot Nothing Then
                    gobjLocalTier.MPTConventionalChannels.GetChannelsOrGroups(objTier, Provider, RecordNr, xComboItems)
                End If

            Case 676

                If xComboItems IsNot Nothing Then
                    ' DMR tiers list only the trunk channels not yet used by this field; other
                    ' tiers list the whole span of the trunk table.
                    If IsDMRTier(objTier.CurrentTierInfo.TierName) = True Then
                        GetAvailableTrunkedChannels(Provider, UIID, xComboItems)
                    Else
                        GetHuntChannelsChannel(Provider, UIID, RecordNr, xComboItems)
                    End If
                End If

            Case 620
                If xComboItems IsNot Nothing Then GetDTMFPresetSequences(objTier, Provider, UIID, RecordNr, xComboItems)

            Case 691
                If xComboItems IsNot Nothing Then GetAvailableChannelNumbers(objTier, UIID, xComboItems)

            Case 692
                If xComboItems IsNot Nothing Then GetAvailableGroupNumbers(objTier, UIID, xComboItems)

            Case 693
                If xComboItems IsNot Nothing Then gobjLocalTier.ScanGroups.GetAllGroups(Provider, RecordNr, xComboItems)

            Case 694
                If xComboItems IsNot Nothing Then gobjLocalTier.ScanGroups.GetStartupChanOrGrpCombo(objTier, UIID, RecordNr, xComboItems)

            Case 696
                If xComboItems IsNot Nothing Then gobjLocalTier.MPTStatusMsg.GetMPTStatuses(Provider, RecordNr, xComboItems)

            Case 698
                If xComboItems IsNot Nothing Then
                    gobjLocalTier.Networks.GetAvailableEmZone(objTier, Provider, UIID, RecordNr, xComboItems)
                End If

            Case 699
                If xComboItems IsNot Nothing Then gobjLocalTier.KeySettings.GetChannelsOrGroupsInZoneForKeySetting(objTier, Provider, UIID, RecordNr, xComboItems)

            Case 666
                If xComboItems IsNot Nothing Then gobjLocalTier.MPT.GetAvailableMPTNetworkIDs(Provider, UIID, RecordNr, xComboItems)

            Case Else
                Return False

        End Select

    End Function

    Private Sub GetAvailableChannelNumbers(ByVal objTier As Itier, ByVal strUIID As String, ByVal xComboItems As List(Of String))

        Dim blnAcrossZones As Boolean
        Dim vlAvailableNumbers As VLong
        Dim lngIndex As Integer

        With objTier.CurrentProvider

            If .Items(38).Fields.Exists("DSDBM_ACROSS_ZONE_CHANNEL_DIALLING") Then
                ' The option is on only when record 1 of this field holds 1; a missing field means
                ' off.
                blnAcrossZones = .Items(38).Fields("DSDBM_ACROSS_ZONE_CHANNEL_DIALLING").ValueLong(1) = 1
            Else
                blnAcrossZones = False

            End If

            'Get the unused channel nrs from the channel table.
            vlAvailableNumbers = .Items(5).Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").UnusedIDs

            ' With across-zone dialling on, a number also counts as taken when it is a channel
            ' number in the CIB table (item 7) or a group number (item 1016), not only when the
            ' channel table uses it. Such numbers are struck from the free list and remembered in
            ' m_vlRemovedChannelNumbers.
            If blnAcrossZones = True Then
                'Make sure any unused channel numbers from the cib are at the end of the availability list before the
                'unused channel numbers from the in use channels
                If m_vlRemovedChannelNumbers Is Nothing Then
                    m_vlRemovedChannelNumbers = New VLong()
                    m_vlRemovedChannelNumbers.Unique = True
                End If
                'Cycle through the cib
                With .Items(7).Fields("DSDBM_CIB_CHANNEL_NUMBER")
                    For lngRecordIndex As Integer = 1 To .RecordCount
                        lngIndex = vlAvailableNumbers.Find(.ValueLong(lngRecordIndex))
                        If lngIndex <> -1 Then
                            ' This check keeps the remembered list free of repeats, even when the
                            ' same number shows up in both tables or on several calls.
                            If m_vlRemovedChannelNumbers.Find(.ValueLong(lngRecordIndex)) = -1 Then
                                m_vlRemovedChannelNumbers.Add(.ValueLong(lngRecordIndex))
                            End If
                            vlAvailableNumbers.Remove(lngIndex)
                        End If

                    Next
                End With
                'Make sure any unused channel numbers from the CIB are at the end of the availability list
                'before the unused channel numbers from the channel groups .
                With .Items(1016).Fields("DSDBM_GROUP_GROUP_NUMBER_UI")
                    For lngRecordIndex As Integer = 1 To .RecordCount
                        lngIndex = vlAvailableNumbers.Find(.ValueLong(lngRecordIndex))
                        If lngIndex <> -1 Then
                            If m_vlRemovedChannelNumbers.Find(.ValueLong(lngRecordIndex)) = -1 Then
                                m_vlRemovedChannelNumbers.Add(.ValueLong(lngRecordIndex))
                            End If
                            vlAvailableNumbers.Remove(lngIndex)
                        End If

                    Next
                End With
            ElseIf m_vlRemovedChannelNumbers IsNot Nothing Then
                'Remove any numbers added earlier, they are in use in the current provider
                Dim vlUsedNumbers As VLong
                vlUsedNumbers = .Items(5).Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").UsedIDs
                For lngIndex = 0 To m_vlRemovedChannelNumbers.Count - 1
                    If vlUsedNumbers.Find(m_vlRemovedChannelNumbers(lngIndex)) = -1 And _
                        vlAvailableNumbers.Find(m_vlRemovedChannelNumbers(lngIndex)) = -1 Then
                        'Add the number back to the available list when it's not used in the provider and
                        'it's not already available.
                        vlAvailableNumbers.Add(m_vlRemovedChannelNumbers(lngIndex))

                    End If

                Next
                ' Emptied and released so a later across-zone call starts fresh; numbers handed
                ' back here are no longer tracked.
                m_vlRemovedChannelNumbers.Empty()
                m_vlRemovedChannelNumbers = Nothing

            End If

        End With

        ' Cleared only now, after the free list has been adjusted, so the combo reflects the
        ' across-zone rules.
        xComboItems.Clear()
        '--- Fill the combo items with the available channel nrs
        Dim lngCounter As Integer = 0

        For lngIndex = 0 To vlAvailableNumbers.Count - 1
            ' Numbers are stored as text, e.g. 12 becomes "12".
            xComboItems.Add(vlAvailableNumbers(lngIndex))
            lngCounter += 1

        Next

    End Sub

    Private Sub GetAvailableGroupNumbers(ByVal objTier As Itier, ByVal strUIID As String, ByVal xComboItems As List(Of String))
        ' Channel and group numbers are drawn from one shared pool, so the group list is exactly
        ' the channel-number list, across-zone rules included.
        GetAvailableChannelNumbers(objTier, strUIID, xComboItems)
    End Sub

    '*********************************************************************************
    'Name:          GetAvailableGroupIds8200
    '
    'Purpose:       Gets the list of unused group IDs from the GroupIDTracker table and
    '           puts it into the combo item collection
    '
    'Parameters:    objTier - the current tier
    '           Provider - the provider
    '           UIID - the field's UIID
    '           RecordNr - the current record number
    '           xComboItems - the list of combo items to populate
    '*********************************************************************************
    Private Sub GetAvailableGroupIds8200(ByVal objTier As Itier, ByVal Provider As Iprovider, ByVal UIID As String, ByVal RecordNr As Integer, ByVal xComboItems As List(Of String))

        Dim objIDs As VLong
        Dim index As Integer

        ' Only the IDs the tracker reports as unused are offered; an empty result leaves an empty
        ' list.
        objIDs = Provider.Items(1016).Fields("GroupIDTracker").UnusedIDs()
        xComboItems.Clear()

        If objIDs.Count <> 0 Then
            For index = 0 To objIDs.Count - 1
                xComboItems.Add(objIDs(index))
            Next
        End If

    End Sub

    '*********************************************************************************
    'Name:          GetAvailableChannleIDs8200
    '
    'Purpose:       Gets the list of unused channel IDs from the ChannelIDTracker table
    '           and puts it into the combo item collection
    '
    'Parameters:    objTier - the current tier
    '           Provider - the provider
    '           UIID - the field's UIID
    '           RecordNr - the current record number
    '           xComboItems - the list of combo items to populate
    '*********************************************************************************
    Private Sub GetAvailableChannleIDs8200(ByVal objTier As Itier, ByVal Provider As Iprovider, ByVal UIID As String, ByVal RecordNr As Integer, ByVal xComboItems As List(Of String))

        Dim objIDs As VLong
        Dim index As Integer
        Dim lngCounter As Integer

        Select Case UIID

            ' These fields list the GroupChannelUI values of item 18 in sorted order. With no
            ' records, objIDs stays Nothing and the list is left untouched.
            Case "Priority1Channel_t9k", "Priority2Channel_t9k", "ScanPresetTxChannel_t9k"
                Dim objGroupChannel As IdbItem = Provider.Items(18)
                Dim recCount As Integer = objGroupChannel.RecordCount
                If recCount <> 0 Then
                    objIDs = New VLong
                    objIDs.Capacity = recCount
                    objIDs.Sorted = True
                    With objGroupChannel.Fields("GroupChannelUI")
                        For index = 1 To recCount
                            objIDs.Add(.ValueLong(index))
                        Next
                    End With
                Else
                    objIDs = Nothing
                End If

            Case "ChannelID_t9k"
                objIDs = Provider.Items(1123).Fields("ChannelIDTracker").UnusedIDs

            ' Other UIIDs also leave objIDs as Nothing, so the list is not changed.
            Case Else

        End Select

        If objIDs Is Nothing Then
            Exit Sub
        End If

        If objIDs.Count <> 0 Then
            xComboItems.Clear()
            lngCounter = 0

            For index = 0 To objIDs.Count - 1
                xComboItems.Add(objIDs(index))
                lngCounter = lngCounter + 1
            Next

        Else
            xComboItems.Clear()

        End If

    End Sub

    Private Sub GetAvailableZoneIDs(ByVal objTier As Itier, ByVal Provider As Iprovider, ByVal UIID As String, ByVal RecordNr As Integer, ByVal xComboItems As List(Of String))
        ' Only unused zone IDs are offered; the list is cleared in both branches, so no free IDs
        ' means an empty combo.
        Dim objIDs As VLong = Provider.Items(1119).Fields("ZoneID").UnusedIDs
        If objIDs.Count <> 0 Then
            xComboItems.Clear()

            Dim lngCounter As Integer = 0
            For index As Integer = 0 To objIDs.Count - 1
                xComboItems.Add(objIDs(index))
                lngCounter += 1
            Next

        Else
            xComboItems.Clear()

        End If
    End Sub

    ''' <summary>
    ''' The start channel of record n runs from one past the start of record n-1 up to its own stop.
    ''' The first record begins at the field's minimum. Example: a previous start of 10 and an own
    ''' stop of 20 give 11 to 20. If the bounds cross, the list ends up empty.
    ''' </summary>
    Private Sub GetAvailableMPTStartChannels(ByVal Provider As Iprovider, ByVal UIID As String, ByVal lngRecordNr As Integer, ByVal xComboItems As List(Of String))

        Dim objDib As IdbItem = Provider.Items(1144)

        Dim lngMPTMaxChannelNr As Integer = objDib.Fields("DSDBM_MPT_TRK_STOP_CHANNEL_UI").ValueLong(lngRecordNr)
        Dim lngMPTMinChannelNr As Integer

        If lngRecordNr > 1 Then
            lngMPTMinChannelNr = objDib.Fields("DSDBM_MPT_TRK_START_CHANNEL_UI").ValueLong(lngRecordNr - 1) + 1
        Else
            lngMPTMinChannelNr = CInt(objDib.Fields(UIID).Min)
        End If

        xComboItems.Clear()

        For index As Integer = lngMPTMinChannelNr To lngMPTMaxChannelNr

            xComboItems.Add(index)

        Next

    End Sub

    ' This method is for the Start Channel field in DMR provider.
    Private Sub GetAvailableTrunkedChannelID(ByVal Provider As Iprovider, ByVal xComboItems As List(Of String))
        ' DMR start channels are not bounded by other records; every value from 1 to 1023 is
        ' offered.
        Dim index As Integer

        xComboItems.Clear()

        For index = 1 To 1023
            xComboItems.Add(index)
        Next index

    End Sub
    ''' <summary>
    ''' The stop channel of record n runs from its own start up to one below the next record's
    ''' start. The last record runs up to the field's maximum. Example: start 11 and a next start of
    ''' 30 give 11 to 29. Crossed bounds give an empty list.
    ''' </summary>
    Private Sub GetAvailableMPTStopChannels(ByVal Provider As Iprovider, ByVal UIID As String, ByVal lngRecordNr As Integer, ByVal xComboItems As List(Of String))

        Dim objDib As IdbItem = Provider.Items(1144)

        Dim lngMPTMinChannelNr As Integer = objDib.Fields("DSDBM_MPT_TRK_START_CHANNEL_UI").ValueLong(lngRecordNr)
        Dim lngMPTMaxChannelNr As Integer

        If lngRecordNr < objDib.RecordCount Then
            lngMPTMaxChannelNr = objDib.Fields("DSDBM_MPT_TRK_START_CHANNEL_UI").ValueLong(lngRecordNr + 1) - 1
        Else
            lngMPTMaxChannelNr = CInt(objDib.Fields(UIID).Max)
        End If

        xComboItems.Clear()

        For index As Integer = lngMPTMinChannelNr To lngMPTMaxChannelNr

            xComboItems.Add(index)

        Next

    End Sub

    ''' <summary>
    ''' The span is taken from the first record's start and the last record's stop only, so channels
    ''' lying between trunks are included. Without trunk records the list holds only the field's
    ''' current value.
    ''' </summary>
    Private Sub GetHuntChannelsChannel(ByVal Provider As Iprovider, ByVal UIID As String, ByVal lngRecordNr As Integer, ByVal xComboItems As List(Of String))
        Dim objDib As IdbItem = Provider.Items(1144)
        Dim lngRecordCount As Integer = objDib.RecordCount
        Dim lngMinChannelNr As Integer
        Dim lngMaxChannelNr As Integer

        If lngRecordCount > 0 Then
            lngMinChannelNr = objDib.Fields("DSDBM_MPT_TRK_START_CHANNEL_UI").ValueLong(1)
        Else
            lngMinChannelNr = objDib.Fields(UIID).ValueLong(lngRecordNr)
        End If

        lngMaxChannelNr = lngMinChannelNr
        If lngRecordCount > 0 Then
            lngMaxChannelNr = objDib.Fields("DSDBM_MPT_TRK_STOP_CHANNEL_UI").ValueLong(lngRecordCount)
        End If

        xComboItems.Clear()

        For index As Integer = lngMinChannelNr To lngMaxChannelNr

            xComboItems.Add(index)

        Next

    End Sub

    ' This method is for the Available Hunt Chan field in DMR tier.
    Private Sub GetAvailableTrunkedChannels(ByVal provider As Iprovider, ByVal UIID As String, ByVal comboItems As List(Of String))
        ' Lists every channel inside any trunk range of item 1144 that no record of this field
        ' already holds, the current record's own value included. Example: trunks 1-3 and 10-11
        ' with 2 in use give 1, 3, 10, 11.
        Dim allAvailableChannels As New VLong
        Dim channelsField = provider.Field(UIID)

        ' This query is deferred, so each Contains call below reads the field again and sees the
        ' values present when the filter runs.
        Dim availableChannels = From id In channelsField.RecordNumbers() _
                Select val = channelsField.ValueLong(id)

        Dim trunksDIB As IdbItem = provider.Items(1144)
        Dim recordCount As Integer = trunksDIB.RecordCount

        Dim trunkStartChannel As Integer
        Dim trunkStopChannel As Integer
        Dim trunkNumberOfChannels As Integer
        For index As Integer = 1 To recordCount

            trunkStartChannel = trunksDIB.Fields("DSDBM_MPT_TRK_START_CHANNEL_UI").ValueLong(index)
            trunkStopChannel = trunksDIB.Fields("DSDBM_MPT_TRK_STOP_CHANNEL_UI").ValueLong(index)
            ' Ranges are inclusive, so start 10 and stop 11 give a count of 2. A stop more than
            ' one below its start makes the count negative, and Enumerable.Range throws
            ' ArgumentOutOfRangeException.
            trunkNumberOfChannels = trunkStopChannel + 1 - trunkStartChannel
            Dim channelsRange = Enumerable.Range(trunkStartChannel, trunkNumberOfChannels)

            allAvailableChannels.AddRange(channelsRange)

        Next index

        comboItems.Clear()

        Dim availableTrunkChannels = From chId In allAvailableChannels _
                 Where Not availableChannels.Contains(chId) _
                Select CType(chId, String)

        comboItems.AddRange(availableTrunkChannels)

    End Sub

    'EN-64178 : This method is for the Non-Applicable Channel(s) From field in MPT Provider:
    Private Sub GetNonApplicableChannelStart(ByVal Provider As Iprovider, ByVal UIID As String, ByVal lngRecordNr As Integer, ByVal xComboItems As List(Of String))

        ' The From value of record n starts one past the To of record n-1 and runs up to its own
        ' To. The first record starts at the first trunk start, or 1 without trunks. The last
        ' record may run up to the last trunk stop, or 1023 without trunks.
        Dim objDib As IdbItem = Provider.Items(1210)
        Dim objMPTSelectedTrunkList As IdbItem = Provider.Items(1144)
        Dim rFrom As Integer
        Dim rTo As Integer
        Dim i As Integer
        Dim blnInRange As Boolean

        ' Without non-applicable records the list is returned untouched, not cleared.
        If objDib.RecordCount = 0 Then Exit Sub

        If lngRecordNr > 1 Then
            rFrom = objDib.Fields("DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO_IDT").ValueLong(lngRecordNr - 1) + 1

            'Check if the value of rFrom is inside of the channel range.
            With objMPTSelectedTrunkList
                For i = 1 To .RecordCount
                    If rFrom >= .Fields("DSDBM_MPT_TRK_START_CHANNEL_UI").ValueLong(i) And _
                        rFrom <= .Fields("DSDBM_MPT_TRK_STOP_CHANNEL_UI").ValueLong(i) Then
                        blnInRange = True
                        Exit For
                    End If
                Next i
            End With

            'If the value of rFrom is out of range, set the value of rFrom to the current value of rTo field
            '... and get the same combo items, do not increment the value.
            If blnInRange = False Then
                ' Example: with trunks 10-15 and 20-30 and a previous To of 15, 16 lies in no
                ' trunk, so the list starts at 15 rather than at 16.
                rFrom = objDib.Fields("DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO_IDT").ValueLong(lngRecordNr - 1)
            End If
        ElseIf objMPTSelectedTrunkList.RecordCount > 0 Then
            rFrom = objMPTSelectedTrunkList.Fields("DSDBM_MPT_TRK_START_CHANNEL_UI").ValueLong(1)
        Else
            rFrom = 1
        End If

        If lngRecordNr < objDib.RecordCount Then
            rTo = objDib.Fields("DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO_IDT").ValueLong(lngRecordNr)
        Else
            Dim recCount As Integer
            recCount = objMPTSelectedTrunkList.RecordCount
            If recCount > 0 Then
                rTo = objMPTSelectedTrunkList.Fields("DSDBM_MPT_TRK_STOP_CHANNEL_UI").ValueLong(recCount)
            Else
                rTo = 1023
            End If
        End If

        xComboItems.Clear()

        ' When the bounds cross, the single value rFrom is listed, so the combo is never left
        ' empty here.
        If rTo >= rFrom Then
            For index As Integer = rFrom To rTo
                xComboItems.Add(index)
            Next
        Else
            xComboItems.Add(rFrom)
        End If

    End Sub

    ''' <summary>
    ''' The To value of record n runs from its own From up to one below the next record's From. The
    ''' last record may run up to the last trunk stop, or 1023 without trunks. Example: From 5 and a
    ''' next From of 9 give 5 to 8. With no non-applicable records the list is left untouched.
    ''' </summary>
    Private Sub GetNonApplicableChannelStop(ByVal Provider As Iprovider, ByVal UIID As String, ByVal lngRecordNr As Integer, ByVal xComboItems As List(Of String))
        Dim objDib As IdbItem = Provider.Items(1210)
        Dim rFrom As Integer
        Dim rTo As Integer
        Dim index As Integer

        If objDib.RecordCount = 0 Then Exit Sub

        rFrom = CType(Provider, IPartitionReader).Field("DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM_IDT").ValueLong(lngRecordNr)

        If lngRecordNr < objDib.RecordCount Then
            rTo = CType(Provider, IPartitionReader).Field("DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM_IDT").ValueLong(lngRecordNr + 1) - 1
        Else
            Dim recNumber As Integer = CType(Provider, IPartitionReader).Items(1144).RecordCount

            If recNumber > 0 Then
                rTo = CType(Provider, IPartitionReader).Field("DSDBM_MPT_TRK_STOP_CHANNEL_UI").ValueLong(recNumber)
            Else
                rTo = 1023
            End If
        End If

        xComboItems.Clear()

        If rTo >= rFrom Then
            For index = rFrom To rTo
                xComboItems.Add(index)
            Next
        Else
            xComboItems.Add(rFrom)
        End If

    End Sub

    Private Sub GetFreeFormSequences(ByVal objTier As Itier, ByVal Provider As Iprovider, ByVal UIID As String, ByVal lngRecordNr As Integer, ByVal xComboItems As List(Of String))
        gobjLocalTier.Networks.GetSequencesComboItems(objTier, Provider, UIID, lngRecordNr, xComboItems)
    End Sub

    ''' <summary>
    ''' Presets are offered only when the current channel's signalling system type is 2. They come
    ''' from item 1098 when the current DTMF network's system matches the channel's; otherwise they
    ''' come from item 65 rows tagged with the channel's system. The first entry is always blank,
    ''' and when nothing is found it is the only entry.
    ''' </summary>
    Private Sub GetDTMFPresetSequences(ByVal objTier As Itier, ByVal objProvider As Iprovider, ByVal strUIID As String, ByVal lngRec As Integer, ByVal xComboItems As List(Of String))
        Dim blnIncorrectData As Boolean = False
        Dim blnInconsistencyFound As Boolean
        Dim lngCurrentChan As Integer
        Dim lngCurrentDTMFNr As Integer
        Dim alngRecNums() As Integer
        Dim lngItem As Integer
        Dim strPresetSeq As String = String.Empty
        Dim astrPresetSeqs As New List(Of String)
        Dim astrValues() As Object
        Dim lngDTMFDefSigSysID As Integer
        Dim lngSubItem As Integer
        ' recCount holds the last index filled, so -1 means no preset was found.
        Dim recCount As Integer = -1

        blnInconsistencyFound = False

        With objProvider
            lngCurrentChan = .Field("CurrentChannelNr").ValueLong(1)

            If gobjLocalTier.ChannelUtils.GetChannelSigSysType(objTier, lngCurrentChan, 5) = 2 Then
                lngDTMFDefSigSysID = gobjLocalTier.ChannelUtils.GetChannelSigSysId(objTier, lngCurrentChan, 5, 0)

                lngCurrentDTMFNr = .Field("CurrentDTMFNr").ValueLong(1)
                If lngCurrentDTMFNr > 0 Then
                    ' The current DTMF number is a record number into item 64. It is replaced by
                    ' that record's signalling system ID so the two IDs can be compared.
                    lngCurrentDTMFNr = .Items(64).Fields("DTMFNetworkSigSystemID").ValueLong(lngCurrentDTMFNr)
                    If lngCurrentDTMFNr = lngDTMFDefSigSysID Then
                        astrPresetSeqs.Clear()
                        For lngItem = 1 To .Items(1098).RecordCount
                            strPresetSeq = .Items(1098).Fields("DTMFPresetSequence").ValueString(lngItem)
                            ' Only non-empty sequences are listed.
                            If strPresetSeq <> CStr(Nothing) Then
                                recCount += 1
                                astrPresetSeqs.Add(strPresetSeq)
                            End If
                        Next lngItem

                    Else
                        blnIncorrectData = True

                    End If

                Else
                    blnIncorrectData = True

                End If

                'There are no Presets if the fields in DTMFDefaultSig are associated with a different Signaling System than the current Channel

                If blnIncorrectData = True Then
                    If .Items(65).FindMatchesLong("DTMFChannelPresetSeqSigSysID", lngDTMFDefSigSysID, alngRecNums) = True Then
                        ' The returned values line up with alngRecNums by index, which is why the
                        ' loop runs over the bounds of alngRecNums.
                        astrValues = .Items(65).GetValuesAtRecNums(alngRecNums, "DTMFChannelPresetSequenceUI")

                        For lngSubItem = 0 To VB6ArrayMethods.UBound6(alngRecNums, 1)
                            strPresetSeq = CStr(astrValues(lngSubItem))
                            If strPresetSeq <> CStr(Nothing) Then
                                recCount += 1
                                astrPresetSeqs.Add(strPresetSeq)
                            End If
                        Next lngSubItem

                    Else
                        blnInconsistencyFound = True

                    End If

                End If

            Else
                blnInconsistencyFound = True

            End If

        End With

        'Display the values loaded
        If recCount <> -1 Then
            xComboItems.Clear()
            ' The blank first entry lets the field be left without a preset.
            xComboItems.Add(String.Empty)

            For index As Integer = 0 To recCount
                xComboItems.Add(astrPresetSeqs(index))

            Next

        Else
            blnInconsistencyFound = True

        End If

        If blnInconsistencyFound = True Then
            xComboItems.Clear()
            xComboItems.Add(String.Empty)

        End If

    End Sub

    '******************************************************************************************
    'Name:          GetAllUsedIdTrackerValues
    '
    'Purpose:       Populates the combo items based on the available ids
    '
    'Parameters:    objField - the field
    '               xComboItems - the controls combo items
    '
    'Returns:       none
    '******************************************************************************************
    Private Sub GetAllUsedIdTrackerValues(ByVal objField As IdbField, ByVal xComboItems As List(Of String))
        ' Every record's value is listed in record order, repeats included.
        Dim index As Integer

        With objField
            xComboItems.Clear()
            For index = 1 To .RecordCount
                xComboItems.Add(.ValueLong(index))

            Next index

        End With

    End Sub

    ''' <summary>
    ''' Lists the channel number of every record in item 5, in record order.
    ''' </summary>
    Public Sub GetChannelNrsInCurrentZone(ByVal objProvider As Iprovider, ByVal xComboItems As List(Of String))
        Dim index As Integer
        Dim lngNumRecords As Integer

        With objProvider.Items(5)
            lngNumRecords = .RecordCount
            xComboItems.Clear()

            For index = 1 To lngNumRecords
                xComboItems.Add(.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(index))

            Next index

        End With

    End Sub

    ''' <summary>
    ''' Lists DSDBM_GROUP_CHANNEL_NR of every record in item 18, in record order.
    ''' </summary>
    Private Sub GetAvailableChannleNrs8200(ByVal Provider As Iprovider, ByVal xComboItems As List(Of String))
        Dim index As Integer
        Dim lngNumRecords As Integer

        With Provider.Items(18)
            lngNumRecords = .RecordCount
            xComboItems.Clear()

            For index = 1 To lngNumRecords
                xComboItems.Add(.Fields("DSDBM_GROUP_CHANNEL_NR").ValueLong(index))
            Next index

        End With

    End Sub
#End Region

End Module
