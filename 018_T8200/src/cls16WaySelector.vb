Imports DorteTia.VB6Library
Imports Types
Imports XpaCore

''' <summary>
''' Keeps the 16-position selector in three places: pointer records per zone in item 218, working
''' entries for the loaded zone in item 1205, and one selector assignment per zone in item 219.
''' Selector type 0 is automatic, 1 is linear and 2 is manual.
''' </summary>
Public Class cls16WaySelector
    ''' <summary>
    ''' The selector always has 16 positions. Auto and linear modes trim or pad the entries to this
    ''' count.
    ''' </summary>
    Private Const clng16WAY_SELECTOR_COUNT As Short = 16
    Private Const UNKNOWN_SELECTOR_TYPE_EXCEPTION As String = "16-way selection type is undefined"
    ''' <summary>
    ''' Stored in DSDBM_16_WAY_CHANNEL_TYPE. In manual mode the value decides whether an entry is
    ''' revalidated as a channel or as a group.
    ''' </summary>
    Friend Enum enmChannelType As Integer
        eCTChannel = 0
        eCTScanGroup = 1
    End Enum

#Region "ValueChanged"
    ''' <summary>
    ''' When a channel's ID changes, working entries holding the old ID follow it. The stored field
    ''' value is matched as the old ID, so this must run before the new value is written. Always
    ''' returns True.
    ''' </summary>
    Public Function OnChangeChannelId(ByVal tier As ITier, ByVal uiid As String, ByVal value As Integer, ByVal recordNumber As Integer) As Boolean
        With tier.CurrentProvider
            Dim recordNumbers() As Integer
            If .Items(1205).FindMatchesLong("DSDBM_16_WAY_CHANNEL_ID", _
                .Field(uiid).ValueLong(recordNumber), _
                recordNumbers) Then
                .Items(1205).UpdateRecordsLong("DSDBM_16_WAY_CHANNEL_ID", _
                recordNumbers, value)
            End If
        End With

        Return True
    End Function

    ''' <summary>
    ''' Matches on the same DSDBM_16_WAY_CHANNEL_ID field as channels, whatever the entry type.
    ''' Always returns True.
    ''' </summary>
    Public Function OnChangeScanGroupId(ByVal tier As ITier, _
                                    ByVal uiid As String, _
                                   ByVal value As Integer, _
                                   ByVal recordNumber As Integer) As Boolean
        With tier.CurrentProvider
            Dim recordNumbers() As Integer
            If .Items(1205).FindMatchesLong("DSDBM_16_WAY_CHANNEL_ID", _
                .Field(uiid).ValueLong(recordNumber), _
                recordNumbers) Then
                .Items(1205).UpdateRecordsLong("DSDBM_16_WAY_CHANNEL_ID", _
                recordNumbers, value)
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' Handles a number entered into a selector position and returns whether the change stands. If
    ''' the number matches neither a channel nor a group, it returns True with nothing published.
    ''' </summary>
    Public Function OnChangeSelectorChannelNumber(ByVal tier As ITier, _
                                                  ByVal uiid As String, _
                                                  ByVal value As Integer, _
                                                  ByVal recordNumber As Integer) As Boolean
        Dim recordNumbers() As Integer
        Dim raiseGridChangeEvent As Boolean = False
        Dim channelId As Integer
        Dim groupId As Integer
        Dim selectorType As Integer
        Dim groupItem As IdbItem
        With tier.CurrentProvider
            groupItem = .Items(16)
            If .DoesFieldExist("DSDBM_16_WAY_SELECTOR_TYPE") Then
                ' The selector type is read at the current zone's record. When the field is
                ' absent, the zone is treated as automatic.
                selectorType = .Field("DSDBM_16_WAY_SELECTOR_TYPE").ValueLong(.Field("CURRENTZONENR").ValueLong(1))
            Else
                selectorType = 0
            End If

            Select Case selectorType
                Case 0 'auto assign
                    ' Auto and linear types are switched to manual only on portable tiers and only
                    ' after confirmation. Elsewhere, or if the user declines, nothing changes and
                    ' False is returned.
                    If IsPortableTier(tier.CurrentTierInfo.TierName) Then
                        If tier.Messenger.MsgBox(String.Format(TerminalSupportSoftwareResources.Properties.Resources.Validation_16WayManualAssignmentQuery _
                                                                , TerminalSupportSoftwareResources.Properties.Resources.Info_First16Channels, Environment.NewLine), _
                                                MsgBoxStyle.Information Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            raiseGridChangeEvent = True
                            .Field("DSDBM_16_WAY_SELECTOR_TYPE").ValueLong(.Field("CURRENTZONENR").ValueLong(1)) = 2
                        End If
                    End If
                Case 1 'linear
                    If IsPortableTier(tier.CurrentTierInfo.TierName) Then
                        If tier.Messenger.MsgBox(String.Format(TerminalSupportSoftwareResources.Properties.Resources.Validation_16WayManualAssignmentQuery _
                                                                , TerminalSupportSoftwareResources.Properties.Resources.Info_16Way_Linear, Environment.NewLine), _
                                                MsgBoxStyle.Information Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            raiseGridChangeEvent = True
                            .Field("DSDBM_16_WAY_SELECTOR_TYPE").ValueLong(.Field("CURRENTZONENR").ValueLong(1)) = 2
                        End If
                    End If
                Case 2 'manual assign
                    raiseGridChangeEvent = True
                Case Else
                    Throw New ApplicationException(UNKNOWN_SELECTOR_TYPE_EXCEPTION)
            End Select

            If raiseGridChangeEvent Then
                ' The value is tried as a channel number first and as a group number second, so a
                ' channel wins when both share the number.
                If .Items(5).FindMatchesLong("DSDBM_CHANNEL_CHANNEL_NUMBER", _
                    value, _
                    recordNumbers) Then
                    channelId = .Items(5).Fields("ChannelIDTracker").ValueLong(recordNumbers(VB6ArrayMethods.LBound6(recordNumbers, 1)))

                    PublishChannelToSelector(tier, channelId, _
                                             recordNumber, True, False, .Field("CurrentZoneNr").ValueLong(1))
                    tier.CurrentProvider.UpdateUIOnFieldChange = True
                    tier.Messenger.UpdateUIField("DSDBM_16_WAY_CHANNEL_LABEL", recordNumber, .Items(1205).Fields("DSDBM_16_WAY_CHANNEL_LABEL").ValueString(recordNumber))
                ElseIf groupItem.FindMatchesLong("DSDBM_GROUP_GROUP_NUMBER_UI", _
                                                 value, _
                                                 recordNumbers) Then
                    ' Only standard groups (ScanType 0) may be assigned. Others are rejected with
                    ' a message and False.
                    If groupItem.Fields("ScanType").ValueLong(recordNumbers(VB6ArrayMethods.LBound6(recordNumbers, 1))) = 0 Then
                        groupId = groupItem.Fields("GroupIDTracker").ValueLong(recordNumbers(VB6ArrayMethods.LBound6(recordNumbers, 1)))
                        PublishGroupToSelector(tier, groupId, recordNumber, True, False, .Field("CurrentZoneNr").ValueLong(1))
                        tier.CurrentProvider.UpdateUIOnFieldChange = True
                        tier.Messenger.UpdateUIField("DSDBM_16_WAY_CHANNEL_LABEL", recordNumber, .Items(1205).Fields("DSDBM_16_WAY_CHANNEL_LABEL").ValueString(recordNumber))
                    Else
                        tier.Messenger.MsgBox(String.Format(TerminalSupportSoftwareResources.Properties.Resources.Validation_16WayCanOnlyAddStandardGroups, _
                                                            Environment.NewLine), _
                                                MsgBoxStyle.Information)
                        raiseGridChangeEvent = False
                    End If
                End If
            End If
        End With
        Return raiseGridChangeEvent
    End Function

    ''' <summary>
    ''' Fills working entry selectorRecordNumber from the channel with this ChannelIDTracker.
    ''' Returns False when no channel has that ID and leaves the entry untouched.
    ''' </summary>
    Private Function PublishChannelToSelector(ByVal tier As ITier, _
                                              ByVal channelId As Integer, _
                                              ByVal selectorRecordNumber As Integer, _
                                              ByVal updateRaw As Boolean, _
                                              ByVal refreshGrid As Boolean, _
                                              ByVal zoneRecordNumber As Integer) As Boolean

        Dim recordNumbers() As Integer
        Dim channelRecordNumber As Integer
        Dim channelNumber As Integer
        Dim channelLabel As String = String.Empty
        Dim publishedToSelector As Boolean = False
        Dim updateOnFieldChange As Boolean
        Dim SettingsChanged As Boolean
        Try
            With tier.CurrentProvider
                ' When several records match, the lowest record number is used.
                If .Items(5).FindMatchesLong("ChannelIDTracker", channelId, recordNumbers) Then
                    channelRecordNumber = recordNumbers(VB6ArrayMethods.LBound6(recordNumbers, 1))

                    channelLabel = .Field("5.ChannelLabel").ValueString(channelRecordNumber)
                    channelNumber = .Items(5).Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(channelRecordNumber)
                    'disable update on field change
                    updateOnFieldChange = .UpdateUIOnFieldChange
                    ' SettingsChanged marks that the UI flag has been overwritten and not yet
                    ' restored. The Finally block restores it only in that case, including when
                    ' FillEntry throws.
                    SettingsChanged = True
                    .UpdateUIOnFieldChange = False

                    FillEntry(tier, selectorRecordNumber, channelLabel, channelId, _
                              channelNumber, zoneRecordNumber, enmChannelType.eCTChannel, updateRaw)

                    ' During a grid refresh the flag is switched on only for the refresh and then
                    ' restored here. Clearing SettingsChanged stops the Finally block from
                    ' restoring it a second time.
                    If refreshGrid Then
                        .UpdateUIOnFieldChange = True
                        tier.Messenger.RefreshGridByUIID("DSDBM_16_WAY_POSITION")
                        .UpdateUIOnFieldChange = updateOnFieldChange
                        SettingsChanged = False
                    End If

                    publishedToSelector = True
                End If
            End With
        Finally
            If SettingsChanged Then
                tier.CurrentProvider.UpdateUIOnFieldChange = updateOnFieldChange
            End If
        End Try

        Return publishedToSelector
    End Function

    ''' <summary>
    ''' Group counterpart of PublishChannelToSelector. Only foreground groups (ScanType 0) can be
    ''' published.
    ''' </summary>
    Private Function PublishGroupToSelector(ByVal tier As ITier, _
                                            ByVal groupId As Integer, _
                                            ByVal selectorRecordNumber As Integer, _
                                            ByVal updateRaw As Boolean, _
                                            ByVal refreshGrid As Boolean, _
                                            ByVal zoneRecordNumber As Integer) As Boolean

        Dim recordNumbers() As Integer
        Dim groupRecordNumber As Integer
        Dim groupNumber As Integer
        Dim groupItem As IdbItem
        Dim groupLabel As String = String.Empty
        Dim publishedToSelector As Boolean = False
        Dim updateOnFieldChange As Boolean
        Dim SettingsChanged As Boolean
        Try
            With tier.CurrentProvider
                groupItem = .Items(16)
                If groupItem.FindMatchesLong("GroupIDTracker", groupId, recordNumbers) Then
                    groupRecordNumber = recordNumbers(VB6ArrayMethods.LBound6(recordNumbers, 1))
                    ' Entries are always filled for the current zone, whatever zoneRecordNumber
                    ' the caller passed.
                    zoneRecordNumber = .Field("CurrentZoneNr").ValueLong(1)
                    groupLabel = groupItem.Fields("GroupLabel").ValueString(groupRecordNumber)
                    groupNumber = groupItem.Fields("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(groupRecordNumber)

                    'ensure scan group is foreground
                    If groupItem.Fields("ScanType").ValueLong(groupRecordNumber) <> 0 Then
                        ' This returns False before the UI flag is saved, so the Finally block has
                        ' nothing to restore. Manual-mode callers then put a default entry in its
                        ' place.
                        tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.Validation_16WayScanGroupNoLongerForeground, MsgBoxStyle.Information, _
                            groupId.ToString, groupLabel)

                        Return False
                    End If

                    'disable update on field change
                    updateOnFieldChange = .UpdateUIOnFieldChange
                    ' Same save and restore guard as in PublishChannelToSelector.
                    SettingsChanged = True
                    .UpdateUIOnFieldChange = False

                    FillEntry(tier, selectorRecordNumber, groupLabel, groupId, _
                              groupNumber, zoneRecordNumber, enmChannelType.eCTScanGroup, updateRaw)

                    If refreshGrid Then
                        .UpdateUIOnFieldChange = True
                        tier.Messenger.RefreshGridByUIID("DSDBM_16_WAY_POSITION")
                        .UpdateUIOnFieldChange = updateOnFieldChange
                        SettingsChanged = False
                    End If

                    publishedToSelector = True
                End If
            End With
        Finally
            If SettingsChanged Then
                tier.CurrentProvider.UpdateUIOnFieldChange = updateOnFieldChange
            End If
        End Try

        Return publishedToSelector
    End Function

    ''' <summary>
    ''' Fills the combo with the numbers of non-hidden channels and foreground groups. A null list
    ''' is ignored. Otherwise the list is cleared even when nothing matches.
    ''' </summary>
    Public Sub GetChannelNumbers(ByVal provider As IProvider, _
                                ByVal uiid As String, _
                                ByVal recordNumber As Integer, _
                                ByVal comboItems As List(Of String))
        If comboItems Is Nothing Then
            Return
        End If

        With provider
            Dim channelItem As IdbItem
            Dim groupItem As IdbItem
            Dim channelExists As Boolean = False
            Dim groupExists As Boolean = False
            Dim hiddenChannelRecs() As Integer
            Dim scanGroupRecs() As Integer
            Dim i As Integer
            Dim j As Integer
            Dim upperBound As Integer

            channelItem = .Items(5)
            groupItem = .Items(16)

            If channelItem.Fields("HiddenChannel").FindMatchesLong(0, _
                hiddenChannelRecs) Then
                channelExists = True
                upperBound = VB6ArrayMethods.UBound6(hiddenChannelRecs, 1)
            End If
            If groupItem.FindMatchesLong("ScanType", 0, scanGroupRecs) Then
                groupExists = True
                If channelExists Then
                    upperBound = upperBound + 1
                End If
                upperBound = upperBound + VB6ArrayMethods.UBound6(scanGroupRecs, 1)
            End If

            comboItems.Clear()

            If channelExists Then
                For i = 0 To hiddenChannelRecs.Length - 1
                    comboItems.Add(channelItem.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(hiddenChannelRecs(i)))
                Next i
            End If

            If groupExists Then
                For j = 0 To scanGroupRecs.Length - 1
                    comboItems.Add(groupItem.Fields("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(scanGroupRecs(j)))
                Next j
            End If

            ' A numeric sort places 10 after 9 rather than after 1.
            CommonGlobals.SortStringsAsNumbers(comboItems)
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds every zone's 16 pointer records and its selector assignment after a transfer.
    ''' </summary>
    Public Sub OnPostTransferToPortable(ByVal destTier As ITier)
        If Not destTier.CurrentProvider.Items.Exists(218) Then 'indicates selectors are not licensed
            Return
        End If

        With destTier.CurrentProvider
            ' Item 219 is emptied first so that each AddRecord yields record i, matching the zone
            ' record i written below.
            .Items(219).EmptyItem(True)
            ' Only pointer records (type 0) are removed from item 218.
            .Items(218).EmptyItemByFilterLong("DSDBM_16_WAY_RECORD_TYPE", _
                0, True)

            'create 1st pointer and assignment for each zone
            For i As Integer = 1 To .Items(1119).RecordCount
                ' With onTransform False, the zone ID stays the channel filter.
                ConstructSelectorForZone(destTier, i, onTransform:=False)

                'Add Selector assignment 
                .Items(219).AddRecord()
                .Items(219).Fields("DSDBM_16_WAY_SELECTOR_MODE_ZONE_LABEL_REF").ValueLong(i) = _
                    .Items(1119).Fields("ZoneID").ValueLong(i)
                .Items(219).Fields("DSDBM_16_WAY_SELECTOR_TYPE").ValueLong(i) = _
                    .Items(1119).Fields("DSDBM_16_WAY_SELECTOR_TYPE").ValueLong(i)
            Next i
        End With

        'set up channel filter
        PublishChannelsToFilter(destTier, forceUpdate:=True)
    End Sub
#End Region

    ''' <summary>
    ''' Only the POINTER_1 column is editable, and only on portable tiers. The UIID comparison
    ''' ignores case.
    ''' </summary>
    Public Function OnGetEnabledState(ByVal tier As ITier, _
                                      ByVal uiid As String, _
                                      ByVal recordNumber As Integer) As Boolean
        With tier.CurrentProvider
            Select Case UCase(uiid)
                Case "DSDBM_16_WAY_POINTER_1"
                    If IsPortableTier(tier.CurrentTierInfo.TierName) Then
                        Return True
                    Else
                        Return False
                    End If
                Case Else
                    Return False
            End Select
        End With
    End Function

    ''' <summary>
    ''' Leaving a manual configuration needs confirmation on portable tiers and is refused on other
    ''' tiers. Only types 0, 1 and 2 are accepted; any other value throws.
    ''' </summary>
    Public Function OnChangeSelectorType(ByVal tier As ITier, ByVal uiid As String, ByVal value As pcapps_chanListTypeSelect_t, _
                                         ByVal recordNumber As Integer) As Boolean

        Dim currentSelectorType As Integer
        Dim updateUIOnFieldChange As Boolean
        Dim changeOutcome As Boolean = False
        Dim SettingsChanged As Boolean

        Try
            currentSelectorType = tier.CurrentProvider.Field(uiid).ValueLong(recordNumber)

            ' This checks the stored type, so re-selecting manual while already in manual also
            ' asks.
            If currentSelectorType = 2 Then
                If IsPortableTier(tier.CurrentTierInfo.TierName) Then
                    If tier.Messenger.MsgBox( _
                        String.Format(TerminalSupportSoftwareResources.Properties.Resources.Validation_16WayCloseManualConfigQuery, Environment.NewLine), _
                        MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.Yes Then
                        changeOutcome = True
                    End If
                End If
            Else
                changeOutcome = True
            End If

            If changeOutcome Then
                Select Case value
                    Case 0, 1, 2
                        updateUIOnFieldChange = tier.CurrentProvider.UpdateUIOnFieldChange
                        SettingsChanged = True

                        tier.CurrentProvider.UpdateUIOnFieldChange = False
                        tier.CurrentProvider.Field(uiid).ValueLong(recordNumber) = value

                        ' With forceUpdate False, the republish is skipped when the current zone
                        ' is not the one loaded in the channel item.
                        PublishChannelsToFilter(tier, forceUpdate:=False, refreshGrid:=True)

                        tier.CurrentProvider.UpdateUIOnFieldChange = True
                        tier.Messenger.RefreshGridByUIID("DSDBM_16_WAY_POSITION")
                        tier.CurrentProvider.UpdateUIOnFieldChange = updateUIOnFieldChange
                        SettingsChanged = False

                        Return True
                    Case Else
                        Throw New ApplicationException(UNKNOWN_SELECTOR_TYPE_EXCEPTION)
                End Select
            End If
        Finally
            If SettingsChanged Then
                tier.CurrentProvider.UpdateUIOnFieldChange = updateUIOnFieldChange
            End If
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Copies the selector type from item 219 into item 1119 by record number. This relies on
    ''' record n of item 219 belonging to zone record n.
    ''' </summary>
    Public Sub Get16WayType(ByVal tier As ITier, _
                            ByVal derivedFieldId As String, _
                            ByVal recordNumber As Integer)
        With tier.CurrentProvider
            ' ensure correct selector type value is written out
            .Items(1119).Fields("DSDBM_16_WAY_SELECTOR_TYPE").ValueLong(recordNumber) = _
                .Items(219).Fields("DSDBM_16_WAY_SELECTOR_TYPE").ValueLong(recordNumber)
        End With
    End Sub

    ''' <summary>
    ''' Zone ID references in pointer records and working entries follow a renamed zone. Nothing
    ''' happens unless item 220 exists.
    ''' </summary>
    Public Sub OnChangeZoneId(ByVal tier As ITier, _
                              ByVal newZoneId As Integer, _
                              ByVal oldZoneId As Integer)
        With tier.CurrentProvider
            If .Items.Exists(220) Then
                Dim recordNumber As Integer

                For recordNumber = 1 To .Items(218).RecordCount
                    With .Items(218).Fields("DSDBM_16_WAY_ZONE_ID")
                        If .ValueLong(recordNumber) = oldZoneId Then
                            .ValueLong(recordNumber) = newZoneId
                        End If
                    End With
                Next

                With .Items(1205)
                    Dim recNumber As Integer
                    For recNumber = 1 To .RecordCount
                        If .Fields("DSDBM_16_WAY_ZONE_ID").ValueLong(recNumber) = oldZoneId Then
                            .Fields("DSDBM_16_WAY_ZONE_ID").ValueLong(recNumber) = newZoneId
                        End If
                    Next recNumber
                End With
            End If
        End With
    End Sub

    ''' <summary>
    ''' Removes every record of the deleted zone from item 218 and clears all working entries.
    ''' OnPostDeleteZoneProcessing reloads them for the current zone.
    ''' </summary>
    Public Sub OnDeleteZone(ByVal tier As ITier, _
                            ByVal recordNumber As Integer, _
                            ByVal deletedZoneId As Integer)
        With tier.CurrentProvider
            .Items(218).EmptyItemByFilterLong("DSDBM_16_WAY_ZONE_ID", deletedZoneId, True)
            .Items(1205).EmptyItem(True)
        End With
    End Sub

    ''' <summary>
    ''' Runs only when item 220 exists. It syncs each zone's selector type and then loads zone
    ''' record 1 into the working entries.
    ''' </summary>
    Public Sub OnPostReadProcessing(ByVal tier As ITier)
        Dim i As Integer
        If tier.CurrentProvider.Items.Exists(220) Then

            For i = 1 To tier.CurrentProvider.Items(1119).RecordCount

                Get16WayType(tier, "DSDBM_16_WAY_SELECTOR_TYPE", i)
            Next i

            'setup channel filter
            GetFilter(tier, 1)
        End If
    End Sub

    ''' <summary>
    ''' Appends 16 pointer records for one zone, at positions 1 to 16, pointing at the zone's
    ''' channels in record order. Example: with 5 channels, positions 6 to 16 repeat the 5th
    ''' channel's number. With no channels, POINTER_1 is not set. Existing records are not removed.
    ''' </summary>
    Public Sub ConstructSelectorForZone(ByVal tier As ITier, _
                                    ByVal zoneNumber As Integer, _
                                    Optional ByVal onTransform As Boolean = False)
        Const clngNO_OF_CHANNELS_IN_SELECTOR As Integer = 16
        Dim recordIndex As Integer
        With tier.CurrentProvider
            Dim channelRecNumbers() As Integer     'get all the channel records for a zone
            Dim numberOfChanInZone As Integer
            Dim pointerCounter As Integer
            Dim channelItem As IdbItem
            Dim selectorItem As IdbItem
            Dim zoneId As Integer
            Dim filterFieldID As String
            Dim recordCBR As Integer

            channelItem = .Items(7)
            selectorItem = .Items(218)

            'gets the array for all channels for a zone in channel item
            zoneId = .Field("ZoneID").ValueLong(zoneNumber)

            'The below condition is to handle the scenario when the RCU is in reconnect state
            If zoneId = -1 AndAlso .Field("ZoneID").RecordCount = 1 Then
                zoneId = 1
            End If

            filterFieldID = "DSDBM_CIB_ZONE_ID"
            ' The block-record mode is chosen from channel record 1 alone. When that value is
            ' nonzero during a transform, channels are grouped by CibChannelBlockRec, and
            ' zoneNumber serves both as the filter value and as the stored zone ID.
            recordCBR = channelItem.Fields("CibChannelBlockRec").ValueLong(1)

            If onTransform AndAlso recordCBR <> 0 Then
                zoneId = zoneNumber
                filterFieldID = "CibChannelBlockRec"
            End If

            If channelItem.FindMatchesLong(filterFieldID, zoneId, _
                                           channelRecNumbers) Then
                numberOfChanInZone = channelRecNumbers.Length
            End If

            For pointerCounter = 1 To clngNO_OF_CHANNELS_IN_SELECTOR
                'Add pointer record and set ids for each pointer
                recordIndex = selectorItem.AddRecord
                selectorItem.Fields("DSDBM_16_WAY_RECORD_TYPE").ValueLong(recordIndex) = 0
                selectorItem.Fields("DSDBM_16_WAY_POSITION").ValueLong(recordIndex) = pointerCounter
                selectorItem.Fields("DSDBM_16_WAY_POINTER_2").ValueLong(recordIndex) = zoneNumber
                selectorItem.Fields("DSDBM_16_WAY_ZONE_ID").ValueLong(recordIndex) = zoneId

                If numberOfChanInZone > 0 Then
                    If pointerCounter <= numberOfChanInZone Then
                        selectorItem.Fields("DSDBM_16_WAY_POINTER_1").ValueLong(recordIndex) = _
                        channelItem.Fields("DSDBM_CIB_CHANNEL_NUMBER").ValueLong(channelRecNumbers(pointerCounter - 1))
                    Else
                        ' Last is the zone's final channel in match order.
                        selectorItem.Fields("DSDBM_16_WAY_POINTER_1").ValueLong(recordIndex) = _
                        channelItem.Fields("DSDBM_CIB_CHANNEL_NUMBER").ValueLong(channelRecNumbers.Last)
                    End If
                End If
            Next pointerCounter
        End With
    End Sub

    Public Sub OnPrewriteProcessing(ByVal tier As ITier)
        Dim sortFields(0) As IdbField

        If tier.CurrentProvider.Items.Exists(219) Then
            Dim recordCounter As Integer
            With tier.CurrentProvider
                Dim channelItem As IdbItem
                Dim zoneItem As IdbItem
                Dim zoneRecNumber As Integer
                Dim selectorItem As IdbItem

                selectorItem = .Items(218)
                ' Pointer records are ordered by zone and then position before anything is
                ' written.
                .Items(218).SortValuesByField("DSDBM_16_WAY_ZONE_ID", "DSDBM_16_WAY_POSITION")
                For recordCounter = 1 To selectorItem.RecordCount
                    If selectorItem.Fields("DSDBM_16_WAY_RECORD_TYPE").ValueLong(recordCounter) = 0 Then
                        ' The zone ID of each pointer record is replaced by that zone's record
                        ' number in item 1119, in both POINTER_2 and ZONE_ID. After this step
                        ' ZONE_ID no longer holds a zone ID, so anything that matches it against
                        ' ZoneID must run earlier.
                        zoneRecNumber = .Items(1119).Fields("ZoneID").FindLong(selectorItem.Fields("DSDBM_16_WAY_ZONE_ID").ValueLong(recordCounter))
                        selectorItem.Fields("DSDBM_16_WAY_POINTER_2").ValueLong(recordCounter) = zoneRecNumber
                        selectorItem.Fields("DSDBM_16_WAY_ZONE_ID").ValueLong(recordCounter) = zoneRecNumber
                    End If
                Next recordCounter

                zoneItem = .Items(1119)
                channelItem = .Items(219)

                ' Item 219 is rebuilt from scratch so that record n is written for zone record n.
                ' Get16WayType relies on that pairing when it copies the selector type back.
                channelItem.EmptyItem(True)
                For recordCounter = 1 To .Items(1119).RecordCount
                    channelItem.AddRecord()
                    channelItem.Fields("DSDBM_16_WAY_SELECTOR_MODE_ZONE_LABEL_REF").ValueLong(recordCounter) = zoneItem.Fields("ZoneID").ValueLong(recordCounter)
                    channelItem.Fields("DSDBM_16_WAY_SELECTOR_TYPE").ValueLong(recordCounter) = zoneItem.Fields("DSDBM_16_WAY_SELECTOR_TYPE").ValueLong(recordCounter)
                Next
                sortFields(0) = channelItem.Fields("DSDBM_16_WAY_SELECTOR_MODE_ZONE_LABEL_REF")
                channelItem.SortValuesByField(sortFields, -1)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the working entries for a zone and writes them back to item 218; -1 means the
    ''' current zone. A zone record past the zone count is ignored. Unless forced, nothing happens
    ''' when that zone is not the one loaded in the channel item.
    ''' </summary>
    Public Sub PublishChannelsToFilter(ByVal tier As ITier, _
                                       Optional ByVal forceUpdate As Boolean = False, _
                                       Optional ByVal refreshGrid As Boolean = True, _
                                       Optional ByVal zoneRecordNumber As Integer = -1)
        With tier.CurrentProvider
            Dim channelItem As IdbItem
            Dim groupItem As IdbItem
            Dim selectorItem As IdbItem
            Dim i As Integer
            Dim EntryCounter As Integer
            Dim hiddenChanRecords() As Integer
            Dim currentZoneRecNumber As Integer
            Dim updateUIOnFieldChange As Boolean
            Dim selectorType As Integer
            Dim zoneId As Integer

            channelItem = .Items(5)
            groupItem = .Items(16)
            selectorItem = .Items(1205)

            If zoneRecordNumber = -1 Then
                currentZoneRecNumber = .Field("CurrentZoneNr").ValueLong(1)
            Else
                currentZoneRecNumber = zoneRecordNumber
            End If

            If currentZoneRecNumber > .Items(1119).RecordCount Then
                Return
            End If

            zoneId = .Field("1119.ZoneID").ValueLong(currentZoneRecNumber)

            If Not forceUpdate Then
                If zoneId <> channelItem.Fields("ZoneID").ValueLong(1) Then
                    Return
                End If
            End If

            ' UI updates stay off for the whole rebuild and are restored in the Finally block,
            ' even when the selector type is unknown.
            updateUIOnFieldChange = .UpdateUIOnFieldChange
            .UpdateUIOnFieldChange = False

            Try
                If .DoesFieldExist("DSDBM_16_WAY_SELECTOR_TYPE") Then
                    selectorType = .Field("DSDBM_16_WAY_SELECTOR_TYPE").ValueLong(currentZoneRecNumber)
                Else
                    selectorType = 0
                End If

                Select Case selectorType
                    Case 0, 1
                        EntryCounter = 1
                        ' Auto and linear modes discard the current entries and regenerate them.
                        ' Because the item starts empty, EntryCounter always equals the record
                        ' just added.
                        selectorItem.EmptyItem(True)

                        If channelItem.Fields("HiddenChannel").FindMatchesLong(0, hiddenChanRecords) Then
                            For i = 0 To VB6ArrayMethods.UBound6(hiddenChanRecords, 1)
                                selectorItem.AddRecord()

                                PublishChannelToSelector(tier, channelItem.Fields("ChannelIDTracker").ValueLong(hiddenChanRecords(i)), _
                                                            EntryCounter, False, refreshGrid, currentZoneRecNumber)
                                EntryCounter = EntryCounter + 1
                            Next i
                        End If

                        For i = 1 To groupItem.RecordCount
                            If groupItem.Fields("ScanType").ValueLong(i) = 0 Then
                                selectorItem.AddRecord()
                                PublishGroupToSelector(tier, groupItem.Fields("GroupIDTracker").ValueLong(i), _
                                                            EntryCounter, False, refreshGrid, currentZoneRecNumber)
                                EntryCounter = EntryCounter + 1
                            End If
                        Next i

                        .Items(1205).SortValuesByField("DSDBM_16_WAY_POINTER_1")

                        ' The sort puts entries in ascending channel or group number, so trimming
                        ' from the end keeps the 16 lowest numbers. Example: 20 candidates lose
                        ' the 4 highest.
                        Do While selectorItem.RecordCount > clng16WAY_SELECTOR_COUNT
                            selectorItem.DeleteRecord(selectorItem.RecordCount)
                        Loop

                        ' Linear mode expects the entry at record i to carry number i. When it
                        ' does not, InsertFrom(i - 1, i) is applied. That can push the count past
                        ' 16, so the cap is re-applied after each insert.
                        If selectorType = 1 Then
                            i = 2
                            Do While i <= selectorItem.RecordCount
                                If selectorItem.Fields("DSDBM_16_WAY_POINTER_1").ValueLong(i) <> i Then
                                    'bubble the new item to its correct location
                                    selectorItem.InsertFrom(i - 1, i)

                                    'ensure the correct number of records is maintained
                                    If selectorItem.RecordCount > clng16WAY_SELECTOR_COUNT Then
                                        ' Dropping the last record keeps the table at 16 after an
                                        ' insert, so the loop never runs past the selector size.
                                        selectorItem.DeleteRecord(selectorItem.RecordCount)
                                    End If
                                End If
                                i = i + 1
                            Loop
                        End If

                        'ensures there are the right number of non-hidden channels in auto/linear mode
                        'by padding end of the table with non-hidden channels
                        Dim currentSize As Integer = selectorItem.RecordCount

                        ' Padding copies the last real entry into each remaining slot and
                        ' renumbers its position. Example: 10 entries become 16, with records 11
                        ' to 16 repeating entry 10 at positions 11 to 16. With no entries at all
                        ' the table stays empty, since there is nothing to copy.
                        If currentSize > 0 Then
                            Do While selectorItem.RecordCount < clng16WAY_SELECTOR_COUNT

                                selectorItem.InsertFrom(currentSize, selectorItem.RecordCount + 1)
                                selectorItem.Fields("DSDBM_16_WAY_POSITION").ValueLong(selectorItem.RecordCount) = selectorItem.RecordCount

                            Loop
                        End If

                    ' Manual mode keeps the user's entries but republishes each one, so changed
                    ' labels and numbers are picked up. An entry whose channel or foreground group
                    ' is gone is replaced by a default.
                    Case 2
                        For i = 1 To selectorItem.RecordCount
                            Select Case selectorItem.Fields("DSDBM_16_WAY_CHANNEL_TYPE").ValueLong(i)
                                Case enmChannelType.eCTChannel
                                    'if the channel cannot be used then use the first non-hidden channel in it's place
                                    If Not PublishChannelToSelector(tier, selectorItem.Fields("DSDBM_16_WAY_CHANNEL_ID").ValueLong(i), _
                                                                     i, False, refreshGrid, currentZoneRecNumber) Then
                                        SetDefaultNonHiddenChannelGroup(tier, channelItem, groupItem, i, refreshGrid, currentZoneRecNumber)
                                    End If
                                Case enmChannelType.eCTScanGroup
                                    'if the group cannot be used then use the first non-hidden channel in it's place
                                    If Not PublishGroupToSelector(tier, selectorItem.Fields("DSDBM_16_WAY_CHANNEL_ID").ValueLong(i), _
                                                                   i, False, refreshGrid, currentZoneRecNumber) Then
                                        SetDefaultNonHiddenChannelGroup(tier, channelItem, groupItem, i, refreshGrid, currentZoneRecNumber)
                                    End If
                            End Select
                        Next i
                    Case Else
                        Throw New ArgumentException(UNKNOWN_SELECTOR_TYPE_EXCEPTION)
                End Select

                ' The copy back runs for every mode, so item 218 matches the working entries after
                ' this call.
                SetFilter(tier)
            Finally
                .UpdateUIOnFieldChange = updateUIOnFieldChange
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Writes the working entries back to item 218 for the current zone.
    ''' </summary>
    Public Sub SetFilter(ByVal tier As ITier)
        Dim updateUIOnFieldChange As Boolean
        Dim zoneId As Integer
        Dim curZoneRecNumber As Integer
        Dim i As Integer
        Dim channelItem As IdbItem
        Dim selectorItem As IdbItem

        Try
            With tier.CurrentProvider
                channelItem = .Items(1205)
                selectorItem = .Items(218)
                curZoneRecNumber = .Field("CurrentZoneNr").ValueLong(1)

                updateUIOnFieldChange = .UpdateUIOnFieldChange
                .UpdateUIOnFieldChange = False

                'remap filter in case dsdbm16wayselectorposition gets out of sequence
                For Each i In channelItem.RecordNumbers
                    channelItem.Fields("DSDBM_16_WAY_POSITION").ValueLong(i) = i
                Next i
                zoneId = .Items(1119).Fields("ZoneID").ValueLong(curZoneRecNumber)
                ' Every record type for the zone is removed, not only pointer records, before the
                ' working entries are copied in.
                selectorItem.EmptyItemByFilterLong("DSDBM_16_WAY_ZONE_ID", zoneId, True)
                channelItem.CopyToItem(selectorItem)
            End With
        Finally
            tier.CurrentProvider.UpdateUIOnFieldChange = updateUIOnFieldChange
        End Try
    End Sub

    ''' <summary>
    ''' Loads the pointer records of zone record zoneRecordNumber into the working entries. Each
    ''' number resolves to a channel, then to a group, and otherwise to a blank entry with ID and
    ''' number -1. Pointer records are not rewritten.
    ''' </summary>
    Public Sub GetFilter(ByVal tier As ITier, _
                         ByVal zoneRecordNumber As Integer, _
                         Optional ByVal newZone As Boolean = False)
        Dim updateUIOnFieldChange As Boolean
        Dim successfulChange As Boolean
        Dim channelRecNumber As Integer
        Dim groupRecNumber As Integer
        Dim channelId As Integer
        Dim recNumbers() As Integer
        Dim channelNumber As Integer
        Dim j As Integer
        Dim zoneId As Integer
        Dim selectorItem As IdbItem
        Dim selectorPtrItem As IdbItem
        Dim channelItem As IdbItem
        Dim groupItem As IdbItem
        Dim channelLabel As String = String.Empty

        Try
            With tier.CurrentProvider
                'Get 16 way selector channels
                selectorItem = .Items(1205)

                selectorPtrItem = .Items(218)
                channelItem = .Items(5)
                groupItem = .Items(16)
                zoneId = .Field("ZoneID").ValueLong(zoneRecordNumber)

                updateUIOnFieldChange = .UpdateUIOnFieldChange
                successfulChange = True
                .UpdateUIOnFieldChange = False

                selectorItem.EmptyItem(True)
                selectorPtrItem.CopyToItemByFilterLong(selectorItem, "DSDBM_16_WAY_ZONE_ID", zoneId)

                For j = 1 To selectorItem.RecordCount
                    channelLabel = String.Empty
                    channelId = -1
                    channelNumber = -1

                    channelNumber = selectorItem.Fields("DSDBM_16_WAY_POINTER_1").ValueLong(j)

                    ' A channel number is matched before a group number, as in
                    ' OnChangeSelectorChannelNumber.
                    If channelItem.FindMatchesLong("DSDBM_CHANNEL_CHANNEL_NUMBER", channelNumber, recNumbers) Then
                        channelRecNumber = recNumbers(0)
                        channelId = channelItem.Fields("ChannelIDTracker").ValueLong(channelRecNumber)
                        channelLabel = channelItem.Fields("ChannelLabel").ValueString(channelRecNumber)

                        FillEntry(tier, j, channelLabel, channelId, channelNumber, zoneRecordNumber, enmChannelType.eCTChannel, False)
                    ElseIf groupItem.FindMatchesLong("DSDBM_GROUP_GROUP_NUMBER_UI", channelNumber, recNumbers) Then
                        groupRecNumber = recNumbers(0)
                        channelId = groupItem.Fields("GroupIDTracker").ValueLong(groupRecNumber)
                        channelLabel = groupItem.Fields("GroupLabel").ValueString(groupRecNumber)

                        FillEntry(tier, j, channelLabel, channelId, channelNumber, zoneRecordNumber, enmChannelType.eCTScanGroup, False)
                    Else
                        FillEntry(tier, j, "", -1, -1, zoneRecordNumber, enmChannelType.eCTChannel, False)
                    End If
                Next j

                .UpdateUIOnFieldChange = True
                tier.Messenger.RefreshGridByUIID("DSDBM_16_WAY_POSITION")

                .UpdateUIOnFieldChange = updateUIOnFieldChange
                successfulChange = False
            End With
        Finally
            If successfulChange Then
                tier.CurrentProvider.UpdateUIOnFieldChange = updateUIOnFieldChange
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Writes one working entry at recordNumber. With updateRaw, the matching pointer record in
    ''' item 218 is updated as well.
    ''' </summary>
    Private Sub FillEntry(ByVal tier As ITier, ByVal recordNumber As Integer, ByVal label As String, ByVal id As Integer, _
                          ByVal number As Integer, ByVal zoneRecordNumber As Integer, ByVal referenceType As enmChannelType, _
                          Optional ByVal updateRaw As Boolean = True)
        Dim selectorZoneId As Integer
        Dim channelItem As IdbItem
        Dim selectorPtrItem As IdbItem
        Dim recordIndex As Integer

        With tier.CurrentProvider
            ' zoneRecordNumber is a record number in item 1119. The value stored in the entries is
            ' that zone's ZoneID.
            selectorZoneId = .Items(1119).Fields("ZoneID").ValueLong(zoneRecordNumber)
            channelItem = .Items(1205)
            selectorPtrItem = .Items(218)
        End With

        With channelItem
            .Fields("DSDBM_16_WAY_ZONE_ID").ValueLong(recordNumber) = selectorZoneId
            ' Position always equals the working record number. SetFilter enforces the same rule
            ' again before copying.
            .Fields("DSDBM_16_WAY_POSITION").ValueLong(recordNumber) = recordNumber
            .Fields("DSDBM_16_WAY_CHANNEL_ID").ValueLong(recordNumber) = id

            .Fields("DSDBM_16_WAY_CHANNEL_LABEL").ValueString(recordNumber) = label
            .Fields("DSDBM_16_WAY_POINTER_1").ValueLong(recordNumber) = number
            .Fields("DSDBM_16_WAY_CHANNEL_TYPE").ValueLong(recordNumber) = referenceType
        End With

        ' Only the number and the type reach the pointer record. The label and the ID stay in the
        ' working entry.
        If updateRaw Then
            With selectorPtrItem
                Dim fieldIds(1) As String
                Dim fieldValues(1) As Object

                fieldIds(0) = "DSDBM_16_WAY_ZONE_ID"
                fieldIds(1) = "DSDBM_16_WAY_POSITION"
                fieldValues(0) = selectorZoneId
                fieldValues(1) = recordNumber

                ' The pointer record is found by zone ID and position together. FillEntry sets
                ' position to the record number, so working record n maps to pointer position n of
                ' the same zone.
                recordIndex = .FindMatch(fieldIds, fieldValues, CType(0, MatchType))

                .Fields("DSDBM_16_WAY_ZONE_ID").ValueLong(recordIndex) = selectorZoneId
                .Fields("DSDBM_16_WAY_POSITION").ValueLong(recordIndex) = recordNumber

                .Fields("DSDBM_16_WAY_POINTER_1").ValueLong(recordIndex) = number
                .Fields("DSDBM_16_WAY_CHANNEL_TYPE").ValueLong(recordIndex) = referenceType
            End With
        End If
    End Sub

    Public Sub GetSelectorZoneID(ByVal tier As ITier, _
                                 ByVal derivedFieldId As String, _
                                 ByVal recordNumber As Integer)
        Dim pointer2Field As IdbField
        Dim recTypeField As IdbField
        With tier.CurrentProvider
            pointer2Field = .Items(218).Fields("DSDBM_16_WAY_POINTER_2")
            recTypeField = .Items(218).Fields("DSDBM_16_WAY_RECORD_TYPE") ' added to Validate record type
            ' Only pointer records (type 0) are processed. Other record types leave the derived
            ' field as it is.
            If recTypeField.ValueLong(recordNumber) = 0 Then
                ' A pointer record without a zone pointer above 0 causes every pointer record to
                ' be discarded and rebuilt for all zones before the derived value is read.
                If pointer2Field.ValueLong(recordNumber) < 1 Then
                    .Items(218).EmptyItemByFilterLong("DSDBM_16_WAY_RECORD_TYPE", 0, True)
                    Dim channelItem = .Items(7)
                    ' The zone count is the number of distinct CibChannelBlockRec values in item
                    ' 7, not the zone record count. Example: block values 1, 1, 2 and 3 give 3
                    ' zones and 48 rebuilt pointer records.
                    Dim totalNoOfZones = (From channelRecordNumber In channelItem.RecordNumbers Select channelItem.Fields("CibChannelBlockRec").ValueLong(channelRecordNumber)).Distinct.Count
                    For k = 1 To totalNoOfZones

                        '** replication to fill channels to other zones **
                        ConstructSelectorForZone(tier, k, onTransform:=True)
                    Next k
                End If
                .Field(derivedFieldId).ValueLong(recordNumber) = pointer2Field.ValueLong(recordNumber)
            End If
        End With
    End Sub

    Public Sub OnPreChangeZone(ByVal tier As ITier, ByVal zoneRecordNumber As Integer)
        Dim channelItem As IdbItem
        Dim selectorItem As IdbItem
        Dim recordType As Integer
        Dim noOfRecords As Integer
        With tier.CurrentProvider
            'is feature enabled
            If .Items.Exists(220) Then

                ' The current zone's entries are written back before the switch, so they are not
                ' lost when the working item is reloaded for the new zone.
                PublishChannelsToFilter(tier, forceUpdate:=True, refreshGrid:=False)

                selectorItem = .Items(218)
                channelItem = .Items(1119)
                ' Every zone needs 16 pointer records. Example: 3 zones need 48. Finding 32 means
                ' pointers are built only for zone record 3, the last one, and then loaded into
                ' the working entries.
                recordType = selectorItem.CountMatchesLong("DSDBM_16_WAY_RECORD_TYPE", 0)

                'if entries are empty then write default values
                If recordType < (channelItem.RecordCount * clng16WAY_SELECTOR_COUNT) Then
                    'add records for the zone
                    noOfRecords = channelItem.RecordCount
                    ConstructSelectorForZone(tier, noOfRecords)
                    GetFilter(tier, noOfRecords, True)
                End If
            End If
        End With
    End Sub


    Public Sub OnPostChangeZone(ByVal tier As ITier, ByVal zoneRecordNumber As Integer)
        GetFilter(tier, zoneRecordNumber)
    End Sub

    ''' <summary>
    ''' The working entries are reloaded only when the current zone's ID is positive.
    ''' </summary>
    Public Sub OnPostDeleteZoneProcessing(ByVal tier As ITier)
        Dim zoneId As Integer
        Dim curZoneNumber As Integer
        With tier.CurrentProvider
            zoneId = .Items(1119).Fields("ZoneID").ValueLong(.Field("CurrentZoneNr").ValueLong(1))
            If zoneId > 0 Then
                curZoneNumber = .Field("CurrentZoneNr").ValueLong(1)

                GetFilter(tier, curZoneNumber)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Fallback order is the first non-hidden channel, then the first foreground group, then
    ''' channel record 1 even if it is hidden.
    ''' </summary>
    Private Sub SetDefaultNonHiddenChannelGroup(ByVal tier As ITier, _
                                                ByVal channelsItem As IdbItem, _
                                                ByVal groupsItem As IdbItem, _
                                                ByVal recordNumber As Integer, _
                                                ByVal refreshGrid As Boolean, _
                                                ByVal zoneRecordNumber As Integer)
        Dim channelRecNumbers() As Integer
        Dim groupRecNumbers() As Integer
        If channelsItem.Fields("HiddenChannel").FindMatchesLong(0, channelRecNumbers) Then
            PublishChannelToSelector(tier, channelsItem.Fields("ChannelIDTracker").ValueLong(channelRecNumbers(0)), _
                                     recordNumber, False, refreshGrid, zoneRecordNumber)
        ElseIf groupsItem.Fields("ScanType").FindMatchesLong(0, groupRecNumbers) Then
            PublishGroupToSelector(tier, groupsItem.Fields("GroupIDTracker").ValueLong(groupRecNumbers(0)), _
                                   recordNumber, False, refreshGrid, zoneRecordNumber)
        Else
            PublishChannelToSelector(tier, channelsItem.Fields("ChannelIDTracker").ValueLong(1), _
                                     recordNumber, False, refreshGrid, zoneRecordNumber)
        End If
    End Sub

    ''' <summary>
    ''' Hiding a channel (value 1) is refused while its number appears in any working entry. Only
    ''' entries of the zone loaded there are checked. Other values always pass.
    ''' </summary>
    Public Function ValidateHiddenChannel(ByVal tier As ITier, ByVal value As dsdbm_enable_t,
                                          ByVal recordNumber As Integer) As Boolean
        Dim channelNumber As Integer
        Dim message As String = String.Empty
        'Is value set to hidden channel?
        If value = 1 Then
            With tier.CurrentProvider
                'Is Selector Installed?
                If .Items.Exists(218) Then
                    channelNumber = .Items(5).Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(recordNumber)
                    'Is channel in selector?
                    If .Items(1205).CountMatchesLong("DSDBM_16_WAY_POINTER_1", channelNumber) Then
                        message = TerminalSupportSoftwareResources.Properties.Resources.ThisChannelIsBeingUsedIn16WaySelectorToHideTheChannelRemoveItFrom16WaySelector
                        tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation)
                        Return False
                    End If
                End If
            End With
        End If
        Return True
    End Function

    ''' <summary>
    ''' Checks the pointer records of every zone against item 1123, matching POINTER_2 as ZoneId.
    ''' The first hidden channel found stops validation with a message.
    ''' </summary>
    Public Function FinalValidateAllSelectorChannels(ByVal tier As ITier) As Boolean
        Dim selectorZone As Integer
        Dim selectorChannel As Integer
        Dim matchingRecords() As Integer
        Dim message As String = String.Empty
        Dim label As String

        With tier.CurrentProvider.Items(218)
            'Loop through Selector channel iteam to check that value not assigned
            'to channel with HiddenChannel field set to true
            'Need to check against ZoneId, ChannelNumber and HiddenChannel
            For i = 1 To .RecordCount
                selectorZone = .Fields("DSDBM_16_WAY_POINTER_2").ValueLong(i)
                selectorChannel = .Fields("DSDBM_16_WAY_POINTER_1").ValueLong(i)

                With tier.CurrentProvider.Items(1123)
                    If .FindMatches(New String() {"ZoneId", _
                                     "DSDBM_CHANNEL_CHANNEL_NUMBER", _
                                     "HiddenChannel"}, New Object() {selectorZone, selectorChannel, 1}, matchingRecords) Then
                        message = TerminalSupportSoftwareResources.Properties.Resources.s16WaySelectorForZone_HasAHiddenChannelChannelNumber_HiddenChannelsCannotBeSelectedFromSelec
                        label = tier.CurrentProvider.Items(1123).Fields("ChannelLabel").ValueString(matchingRecords.First)
                        tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation _
                            , selectorZone.ToString _
                            , gobjLocalTier.ZoneUtilities.GetZoneLabelForMessage(tier, selectorZone) _
                            , selectorChannel.ToString, label)
                        Return False
                    End If
                End With
            Next i
        End With

        Return True
    End Function

    ''' <summary>
    ''' Fails when the encryption function is already on a conventional key or its menu action is
    ''' enabled.
    ''' </summary>
    Public Function FinalValidate3WaySelectorEncryptionSetting(ByVal tier As ITier) As Boolean

        'Has encryption function key been set?
        'Is the encryption menu action hidden on front panel?

        If gobjLocalTier.KeySettings.IsFunctionAssignedToConventionalOrP25Key(tier.CurrentProvider, _
           CType(53, pcapps_functionKey_t)) OrElse gobjLocalTier.MenuEdit.IsMenuActionEnabled(tier.CurrentProvider, _
           CType(1004, dsdbm_items_head), 1, _
           CType(107, uichwm_menuActionId_t), _
           CType(93, uichwm_menuActionId_t)) Then
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotAssign3WaySelectorToEncryptionAsAFunctionKeyOrMenuHasAlreadyBeenAssigned, MsgBoxStyle.Exclamation)
            Return False
        End If

        Return True
    End Function

    Public Function Validate16WayAssignment(ByVal tier As ITier, ByVal value As Integer) As Boolean
        Dim MANUAL_ASSIGN As Integer
        ' Values 1 and 4 leave the startup configuration alone. Any other value may reset it.
        If value = 1 OrElse value = 4 Then
            MANUAL_ASSIGN = 0
        Else
            MANUAL_ASSIGN = 1
        End If

        ' The Integer is combined bitwise with a Boolean, and VB turns True into -1. The test is
        ' therefore nonzero only when MANUAL_ASSIGN is 1 and the startup mode is 1, 2 or 3.
        ' Example: value 2 with startup mode 3 gives 1 And -1 = 1, so the prompt appears; value 4
        ' gives 0 And -1 = 0, so there is no prompt.
        If Not ((MANUAL_ASSIGN And (
            tier.CurrentProvider.Field("DSDBM_STARTUP_ON_CHANNEL_OR_GROUP").ValueLong(1) = 1 _
            Or tier.CurrentProvider.Field("DSDBM_STARTUP_ON_CHANNEL_OR_GROUP").ValueLong(1) = 2 _
            Or tier.CurrentProvider.Field("DSDBM_STARTUP_ON_CHANNEL_OR_GROUP").ValueLong(1) = 3 _
            )) = False) Then

            Dim messageIs16WayAssignmentConfigurationChanged As String = TerminalSupportSoftwareResources.Properties.Resources.ThisWillResetTheStartupConfigurationToPreviousDoYouWishToCont

            ' Accepting resets startup mode, channel and group to 0 in record 1 of item 145.
            ' Declining rejects the new assignment value.
            If tier.Messenger.MsgBox(messageIs16WayAssignmentConfigurationChanged, MsgBoxStyle.Information Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                With tier.CurrentProvider.Items(145)
                    .Fields("DSDBM_STARTUP_ON_CHANNEL_OR_GROUP").ValueLong(1) = 0

                    .Fields("DSDBM_STARTUP_CHANNEL").ValueLong(1) = 0
                    .Fields("DSDBM_STARTUP_GROUP").ValueLong(1) = 0
                End With
            Else
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Delegates to the key settings check and passes the message shown when limited operation
    ''' would reset the startup configuration.
    ''' </summary>
    Public Function Validate16WayOperation(ByVal tier As ITier, ByVal value As iohp_portableSelectorOperation_t) _
        As Boolean

        Return gobjLocalTier.KeySettings.ValidateSelectorOperation(tier, value, TerminalSupportSoftwareResources.Properties.Resources.SettingThe16WaySelectorOperationToLimitedWillResetTheStartupConfigurationToPreviousDoYouWishToContin)

    End Function
End Class
