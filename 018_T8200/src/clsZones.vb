Option Explicit On
Option Strict On

Imports System.Collections.Generic
Imports System.Linq
Imports T8200.modTierSupport
Imports Garteno.Utilities
Imports Types
Imports TerminalSupportSoftwareResources.Properties
Imports DorteTia.VB6Library

''' <summary>
''' Lists zones and the channels in each zone, and keeps the channel number and channel ID fields in
''' settings in step with the zone chosen for them.
''' </summary>
Public Class clsZones

    ''' <summary>
    ''' Clears comboItems, then fills it with ZoneIDs as strings in zone record order. The optional
    ''' InZone entry, when added, always comes first.
    ''' </summary>
    Sub GetZones(ByVal provider As Iprovider, ByVal comboItems As List(Of String), Optional ByVal mustHaveGroups As Boolean = False, Optional ByVal excludeInZoneGroups As Boolean = False, Optional ByVal includeInZoneTextItem As Boolean = False, Optional ByVal mustHaveVisibleChannels As Boolean = False)
        Dim zonesItem As IdbItem = provider.Items(1119)
        Dim channelsItem As IdbItem = provider.Items(1123)

        comboItems.Clear()

        ' Add InZone text if required
        If includeInZoneTextItem Then
            ' The InZone entry is only offered when an in-zone scan group actually exists.
            If gobjLocalTier.ScanGroups.InZoneScanGroupExists(provider) Then
                comboItems.Add(Resources.InZone)
            End If
        End If

        For recordNumber As Integer = 1 To zonesItem.RecordCount
            Dim zoneId As Integer = zonesItem.Fields("ZoneID").ValueLong(recordNumber)
            Dim includeZone As Boolean = True

            'Check to see if this zone has any visible channels
            If mustHaveVisibleChannels Then
                ' A zone counts only if at least one of its channel records has HiddenChannel = 0.
                Dim zoneChannels = channelsItem.RecordNumbers _
                                .Where(Function(rn) channelsItem.Fields("ZoneID").ValueLong(rn) = zoneId) _
                                    .Where(Function(rn) channelsItem.Fields("HiddenChannel").ValueLong(rn) = 0) _
                                    .Select(Function(rn) rn)

                If zoneChannels.Any = False Then includeZone = False
            End If

            ' The scan group check runs only for zones that passed the visible channel filter.
            If includeZone AndAlso mustHaveGroups Then
                includeZone = DoesZoneHaveScanGroups(provider, zoneId, excludeInZoneGroups)
            End If

            If includeZone Then
                ' The entry is the numeric ZoneID, not ZoneLabel, so callers must parse it back to
                ' an ID.
                comboItems.Add(CStr(zonesItem.Fields("ZoneID").ValueLong(recordNumber)))
            End If
        Next recordNumber
    End Sub

    ''' <summary>
    ''' Returns True at the first scan group record in the zone. With excludeInZoneGroups, records
    ''' whose ScanType is 2 are not counted.
    ''' </summary>
    Function DoesZoneHaveScanGroups(ByVal provider As Iprovider, ByVal zoneId As Integer, Optional ByVal excludeInZoneGroups As Boolean = False) As Boolean
        Dim groupsItem = provider.Items(1016)
        For recordNumber As Integer = 1 To groupsItem.RecordCount
            If groupsItem.Fields("ZoneID").ValueLong(recordNumber) = zoneId Then
                If excludeInZoneGroups Then
                    If groupsItem.Fields("ScanType").ValueLong(recordNumber) <> 2 Then
                            Return True
                    End If
                Else
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    Sub GetChannelsInZone(ByVal objProvider As Iprovider, ByVal lngZoneId As Integer, ByVal lngRecNr As Integer, ByVal xComboItems As List(Of String))
        Dim lngMatches() As Integer
        Dim lngCounter As Integer

        With objProvider.Items(1123)
            xComboItems.Clear()
            If .FindMatchesLong("ZoneID", lngZoneId, lngMatches) = True Then
                For lngCounter = 0 To VB6ArrayMethods.UBound6(lngMatches, 1)
                    ' Channel numbers are added in the order FindMatchesLong returns the matches.
                    xComboItems.Add(CStr(.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(lngMatches(lngCounter))))
                Next lngCounter
            End If
        End With

    End Sub

    ''' <summary>
    ''' After a zone field changes, points the paired channel fields at the first channel record of
    ''' the new zone. If the zone has no channel records, nothing is written.
    ''' </summary>
    Public Sub UpdateChannels(ByVal tier As Itier, ByVal uiid As String, ByVal recordNumber As Integer)
        Dim indexInChannels As Integer
        Dim strChannelChannelNrField As String = String.Empty
        Dim strUITChannelIdField As String = String.Empty

        Dim zoneId As Integer = tier.CurrentProvider.Field(uiid).ValueLong(recordNumber)

        Select Case uiid
            Case "DSDBM_PRESET_ZONE_ID"
                strChannelChannelNrField = "DSDBM_PRESET_CHANNEL_NR"
                strUITChannelIdField = "ActionParamPresetChannel"
            Case "DSDBM_HOME_ZONE_ID"
                strChannelChannelNrField = "DSDBM_HOME_CHANNEL_NR"
                strUITChannelIdField = "ActionParamHomeChannel"
            Case "FK1Parameter1", "FK2Parameter1", "FK3Parameter1", "FK4Parameter1", "FK5Parameter1", "FK6Parameter1"
                ' The key number comes from the uiid; for example, if it returns 3, the field is
                ' "FK3Parameter2". Function keys have no channel ID field.
                strChannelChannelNrField = "FK" & CStr(gobjLocalTier.KeySettings.GetFunctionKeyNumberByUiid(uiid)) & "Parameter2"

            Case "DSDBM_GPSPOLL_RESPONSE_ZONE_ID"
                strChannelChannelNrField = "DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR"
                strUITChannelIdField = "GPSPollResponseChannel"
            Case Else
                VB6Methods.MsgBox6("field" & uiid & "not found during UpdateChannels", MsgBoxStyle.OkOnly, Nothing)
        End Select

        With tier.CurrentProvider.Items(1123)
            For indexInChannels = 1 To .RecordCount
                ' The lowest channel record in the zone wins, because of the Exit For below.
                If .Fields("ZoneID").ValueLong(indexInChannels) = zoneId Then
                    tier.CurrentProvider.Field(strChannelChannelNrField).ValueLong(recordNumber) = CInt(.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(indexInChannels))
                    Select Case uiid
                        ' Only these cases set strUITChannelIdField. The function key cases must
                        ' stay out of this list, since their field name is empty.
                        Case "DSDBM_PRESET_ZONE_ID", "DSDBM_HOME_ZONE_ID", "DSDBM_GPSPOLL_RESPONSE_ZONE_ID"
                            tier.CurrentProvider.Field(strUITChannelIdField).ValueLong(recordNumber) = CInt(.Fields("ChannelIDTracker").ValueLong(indexInChannels))
                    End Select
                    Exit For
                End If
            Next indexInChannels
        End With

    End Sub

    ''' <summary>
    ''' After a channel number field changes, takes the zone from the paired zone field and stores
    ''' the matching ChannelIDTracker. The result is always True.
    ''' </summary>
    Function UpdateChannelID(ByVal tier As Itier, ByVal uiid As String, ByVal channelNumber As Integer, ByVal recordNumber As Integer) As Boolean
        Dim strUITChannelIDField As String = String.Empty
        Dim zoneId As Integer
        Dim currentProvider As Iprovider = tier.CurrentProvider
        Dim success As Boolean = True

        Select Case uiid
            Case "DSDBM_PRESET_CHANNEL_NR"
                strUITChannelIDField = "ActionParamPresetChannel"
                zoneId = currentProvider.Field("DSDBM_PRESET_ZONE_ID").ValueLong(recordNumber)
            Case "DSDBM_HOME_CHANNEL_NR"
                strUITChannelIDField = "ActionParamHomeChannel"
                zoneId = currentProvider.Field("DSDBM_HOME_ZONE_ID").ValueLong(recordNumber)

            Case "DSDBM_53_CHANNEL_NUMBER"
                strUITChannelIDField = "EmChannel"

                zoneId = currentProvider.Field("DSDBM_53_ZONE_ID").ValueLong(recordNumber)

            Case "DSDBM_GROUP_CHANNEL_NR"
                strUITChannelIDField = "GroupChannelUI_t9k"
                ' CurrentZoneNr is used as a record number in item 1119, not as a ZoneID. The
                ' ZoneID stored at that record gives the zone.
                Dim recordNumberInZones As Integer = currentProvider.Field("1107.CurrentZoneNr").ValueLong(1)
                zoneId = currentProvider.Field("1119.ZoneID").ValueLong(recordNumberInZones)


            Case "DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR"
                strUITChannelIDField = "GPSPollResponseChannel"
                zoneId = currentProvider.Field("DSDBM_GPSPOLL_RESPONSE_ZONE_ID").ValueLong(recordNumber)

            Case Else
                VB6Methods.MsgBox6("field" & uiid & "not found during UpdateChannelID", MsgBoxStyle.OkOnly, Nothing)
        End Select

        ' Get the channel ID from the zone and channel id
        Dim channelid As Integer = GetChannelID(tier, zoneId, channelNumber)
        ' Write the value to the UIT
        tier.CurrentProvider.Field(strUITChannelIDField).ValueLong(recordNumber) = channelid

        Return success
    End Function

    ' Returns the channelID for the given zone and channel numbers
    Friend Function GetChannelID(ByVal tier As Itier, ByVal zoneId As Integer, ByVal channelNumber As Integer) As Integer
        Dim channelid As Integer
        Dim channelItem As IdbItem = tier.CurrentProvider.Items(1123)
        With channelItem
            ' The returned index is used directly as the record number in item 1123.
            Dim index As Integer = CInt(.FindMatch(New String() {"ZoneID", "DSDBM_CHANNEL_CHANNEL_NUMBER"}, _
                                                   New Object() {zoneId, channelNumber}, CType(0, MatchType)))
            channelid = .Fields("ChannelIDTracker").ValueLong(index)
        End With
        Return channelid
    End Function

    ''' <summary>
    ''' Convenience overload that reads the label from the tier's current provider.
    ''' </summary>
    Public Function GetZoneLabelForMessage(ByVal tier As Itier, ByVal zoneId As Integer) As String
        Dim currentProvider As Iprovider = tier.CurrentProvider
        Return GetZoneLabelForMessage(currentProvider, zoneId)
    End Function

    ''' <summary>
    ''' Returns the label of the first zone with this ID, or Nothing when no zone has it
    ''' (FirstOrDefault).
    ''' </summary>
    Public Overridable Function GetZoneLabelForMessage(ByVal provider As Iprovider, ByVal zoneId As Integer) As String
        Dim idbItem As IdbItem = provider.Items(1119)

        Dim messageLabel As String = idbItem.RecordNumbers _
                        .Where(Function(recordNumber) idbItem.Fields("ZoneID").ValueLong(recordNumber) = zoneId) _
                            .Select(Function(recordNumber) idbItem.Fields("ZoneLabel").ValueString(recordNumber)).FirstOrDefault
        Return messageLabel
    End Function

    ''' <summary>
    ''' Replaces the current zone's records in item 1123 with the records held in item 5. Always
    ''' returns True.
    ''' </summary>
    Public Function CommitChannelsForCurrentZone(ByVal tier As Itier) As Boolean
        Dim currentProvider As Iprovider = tier.CurrentProvider
        Dim mainChannelItem As IdbItem
        Dim propChangeFlag As Boolean
        Dim zoneNumberItem As IdbItem

        Dim zoneItem As IdbItem = currentProvider.Items(1119)
        zoneNumberItem = currentProvider.Items(5)
        mainChannelItem = currentProvider.Items(1123)

        propChangeFlag = currentProvider.UpdateUIOnFieldChange
        Try
            ' UI updates on field change stay off during the bulk delete and copy. The Finally
            ' block restores the previous setting even if a step throws.
            currentProvider.UpdateUIOnFieldChange = False
            Dim currentZoneId As Integer = zoneNumberItem.Fields("ZoneID").ValueLong(1)
            ' With a single zone record the whole item is emptied; otherwise only the records of
            ' the current zone go.
            If zoneItem.RecordCount > 1 Then
                mainChannelItem.EmptyItemByFilterLong("ZoneID", currentZoneId, True)
            Else
                mainChannelItem.EmptyItem(True)
            End If
            ' This must come after the emptying step, so the zone's records in 1123 end up being
            ' the ones copied from item 5.
            zoneNumberItem.CopyToItem(mainChannelItem)
        Finally
            currentProvider.UpdateUIOnFieldChange = propChangeFlag
        End Try

        Return True

    End Function
End Class
