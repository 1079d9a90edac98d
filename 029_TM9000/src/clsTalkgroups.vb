Imports Types
Imports XpaCore

''' <summary>
''' The tier's own talk group rules on top of the TM8200 ones: failsoft channels and zones, the
''' trunking key restrictions on talk group IDs and lists, and the encryption key of a talk group.
''' </summary>
Public Class clsTalkgroups
    Inherits T8200.clsTalkgroups

    ''' <summary>
    ''' A channel is a failsoft channel when some talk group names its zone and channel as the
    ''' failsoft channel and infrastructure failsoft is off (record 1 of item 210).
    ''' </summary>
    Public Function IsFailsoftChannel(tier As Itier, channelId As Integer) As Boolean
        Dim provider As Iprovider = tier.CurrentProvider
        Dim zoneId As Integer = 0
        Dim channelNumber As Integer = 0
        Dim matches As Integer() = Nothing

        Dim channelRecord As Integer = provider.Items(5).Fields("ChannelIDTracker").FindLong(channelId)
        If channelRecord <> -1 Then
            zoneId = provider.Items(5).Fields("ZoneId").ValueLong(channelRecord)
            channelNumber = provider.Items(5).Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(channelRecord)
        End If

        If provider.Items(202).FindMatches(New String() {"DSDBM_VIRTUAL_TG_FAILSOFT_ZONE", "DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL"}, New Object() {zoneId, channelNumber}, matches) Then
            ' 0 is infrastructure failsoft disabled.
            Return provider.Items(210).Fields("DSDBM_APCO_GLOBAL_ENABLE_INFRASTRUCTURE_FAILSOFT").ValueLong(1) = 0
        End If
        Return False
    End Function

    ''' <summary>
    ''' Checks the talk group IDs of the profile's list against the ranges the trunking key of the
    ''' system and WACN allows. No ranges means no restriction. A list of one talk group outside
    ''' the ranges is moved to the first allowed ID; several are reported.
    ''' </summary>
    Public Function ValidateTalkgroupIdRestriction(tier As Itier, systemId As String, wacn As String, profileRecordNumber As Integer, Optional newTalkgroupSetId As Integer = -1) As Boolean
        Dim validTalkgroupIds As IEnumerable(Of Integer) = tier.Messenger.GetValuesInRestrictedRange("DSDBM_TALKGROUP_ID", systemId, wacn)
        If validTalkgroupIds Is Nothing OrElse Not validTalkgroupIds.Any() Then
            Return True
        End If

        Dim provider = tier.CurrentProvider
        Dim talkgroupSetId As Integer = If(newTalkgroupSetId <> -1, newTalkgroupSetId, provider.Items(21).Fields("DSDBM_NETWORK_TALKGROUP_SET_ID").ValueLong(profileRecordNumber))
        Dim currentTalkgroupSetId As Integer = provider.Items(1107).Fields("DSDBM_CURRENT_TALKGROUP_SET_RECORD").ValueLong(1)

        ' The list on screen is checked in the virtual talk groups (item 1200), any other in the
        ' stored ones (item 202).
        Return ValidateTalkgroupIdRestriction(tier, If(currentTalkgroupSetId = talkgroupSetId, 1200, 202), talkgroupSetId, validTalkgroupIds.First(), systemId, wacn)
    End Function

    Private Function ValidateTalkgroupIdRestriction(tier As Itier, itemNumber As Integer, talkgroupSetId As Integer, firstTalkgroupId As Integer, systemId As String, wacn As String) As Boolean
        Dim talkgroupItem As IdbItem = tier.CurrentProvider.Items(itemNumber)
        Dim members As Integer() = talkgroupItem.Fields("DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID").FindMatchesLong(talkgroupSetId)

        If members.Length > 1 Then
            Dim invalidValues As New List(Of String)
            For Each member In members
                Dim talkgroupId As Integer = talkgroupItem.Fields("DSDBM_VIRTUAL_TALKGROUP_ID").ValueLong(member)
                If Not tier.Messenger.IsValueAllowedByTrunkingRestrictions("DSDBM_TALKGROUP_ID", talkgroupId, systemId, wacn) Then
                    invalidValues.Add(talkgroupId.ToString())
                End If
            Next
            If invalidValues.Count > 0 Then
                ' At most ten IDs are listed, then the count of all of them.
                Const maxValues As Integer = 10
                Dim more As String = If(invalidValues.Count > maxValues, String.Format("... ({0})", invalidValues.Count), String.Empty)
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheFollowingTalkgroupIdsAreOutsideTheRangesForThisTrunkingKey, MsgBoxStyle.Information, Environment.NewLine, String.Join(", ", invalidValues.Take(maxValues)) & more)
                Return False
            End If
        ElseIf members.Length = 1 Then
            Dim talkgroupId As Integer = talkgroupItem.Fields("DSDBM_VIRTUAL_TALKGROUP_ID").ValueLong(members(0))
            If Not tier.Messenger.IsValueAllowedByTrunkingRestrictions("DSDBM_TALKGROUP_ID", talkgroupId, systemId, wacn) Then
                Dim newValue As Object = firstTalkgroupId
                If Not OnChangeTalkgroupID(tier, "DSDBM_VIRTUAL_TALKGROUP_ID", newValue, members(0), itemNumber) Then
                    Return False
                End If
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TalkgroupIdHasBeenUpdatedToFirstValueInRestrictionRange, MsgBoxStyle.Information)
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Failsoft zones are the zones that hold a conventional channel.
    ''' </summary>
    Public Function GetFailsoftZonesRelationship() As ForeignKeyRelationship
        Return New ForeignKeyRelationship(1119, "ZoneId", "ZoneLabel", True,
            Function(providerParam As Iprovider, recordNumber As Integer) gobjLocalTier.Zones.HasConventionalChannel(providerParam, providerParam.Items(1119).Fields("ZoneId").ValueLong(recordNumber)))
    End Function

    ''' <summary>
    ''' Failsoft channels are the conventional channels of the talk group's failsoft zone.
    ''' </summary>
    Public Function GetFailsoftChannelsRelationship(provider As Iprovider, foreignRecordNumber As Integer) As ForeignKeyRelationship
        Dim conventionalProfileIds = gobjLocalTier.ChannelProfile.GetConventionalChannelProfileIds(provider, False)
        Dim zoneId As String = provider.Items(1200).Fields("DSDBM_VIRTUAL_TG_FAILSOFT_ZONE").ValueString(foreignRecordNumber)
        Return New ForeignKeyRelationship(5, "DSDBM_CHANNEL_CHANNEL_NUMBER", "ChannelLabel", True,
            Function(providerParam As Iprovider, recordNumber As Integer) Not String.IsNullOrEmpty(zoneId) AndAlso IsNumeric(zoneId) AndAlso
                providerParam.Items(5).Fields("ZoneId").ValueLong(recordNumber) = CInt(zoneId) AndAlso
                conventionalProfileIds.Contains(providerParam.Items(5).Fields("ChannelNetworkIdUI").ValueLong(recordNumber)))
    End Function

    ''' <summary>
    ''' A new failsoft zone takes its first failsoft channel; no zone clears the channel.
    ''' </summary>
    Public Sub OnFailsoftZoneChanged(tier As Itier, recordNumber As Integer)
        Dim talkgroupItem As IdbItem = tier.CurrentProvider.Items(1200)
        If String.IsNullOrEmpty(talkgroupItem.Fields("DSDBM_VIRTUAL_TG_FAILSOFT_ZONE").ValueString(recordNumber)) Then
            talkgroupItem.Fields("DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL").ValueString(recordNumber) = String.Empty
            Return
        End If
        Dim channels = GetFailsoftChannelsRelationship(tier.CurrentProvider, recordNumber).GetItems(tier.CurrentProvider)
        talkgroupItem.Fields("DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL").ValueString(recordNumber) = channels.First().Key.ToString()
    End Sub

    ''' <summary>
    ''' A new encryption key name of a virtual talk group goes to its stored talk group (found by
    ''' list and talk group ID) and to the key reference.
    ''' </summary>
    Public Function OnChangeEncryptionKey(tier As Itier, value As String, recordNumber As Integer) As Boolean
        Dim talkgroupItem As IdbItem = tier.CurrentProvider.Items(202)
        Dim virtualTalkgroupItem As IdbItem = tier.CurrentProvider.Items(1200)
        Dim talkgroupId = virtualTalkgroupItem.Fields("DSDBM_VIRTUAL_TALKGROUP_ID").ValueLong(recordNumber)
        Dim memberSetId = virtualTalkgroupItem.Fields("DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID").ValueLong(recordNumber)
        Dim talkgroupNumber = talkgroupItem.FindMatch(New String() {"DSDBM_TALKGROUP_MEMBER_SET_ID", "DSDBM_TALKGROUP_ID"}, New Object() {memberSetId, talkgroupId}, MatchType.mtFirst)

        gobjLocalTier.Encryption.OnChangeRefEncryptionKey(tier, "DSDBM_TALKGROUP_VFIELD_ENCR_KEY", value, talkgroupNumber)
        talkgroupItem.Fields("DSDBM_TALKGROUP_VFIELD_ENCR_KEY").ValueString(talkgroupNumber) = value
        virtualTalkgroupItem.Fields("DSDBM_TALKGROUP_VFIELD_ENCR_KEY").ValueString(recordNumber) = value
        Return True
    End Function

    ''' <summary>
    ''' No talk group list may hold more than 16 talk groups.
    ''' </summary>
    Public Function CheckGroupMembersMax(destProvider As Iprovider) As Boolean
        Const maximumMembersInTalkgroupList As Integer = 16
        Dim matches As Integer() = Nothing
        Dim setIdField As IdbField = destProvider.Items(201).Fields("DSDBM_APCO_TALKGROUP_SET_ID")
        Dim memberSetIdField As IdbField = destProvider.Items(202).Fields("DSDBM_APCO_TALKGROUP_MEMBER_SET_ID")

        For setRecord = 1 To destProvider.Items(201).RecordCount
            If memberSetIdField.FindMatchesLong(setIdField.ValueLong(setRecord), matches) AndAlso matches.Length > maximumMembersInTalkgroupList Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' A list is used by another task profile when a profile with a profile (task) key and
    ''' another system ID or WACN uses it.
    ''' </summary>
    Public Function IsTalkgroupSetUsedByAnotherTaskProfile(tier As Itier, currentSystemId As String, currentWacn As String, newTalkgroupSetId As Integer, Optional currentRecordNumber As Integer = -1) As Boolean
        Dim trunkedItem = tier.CurrentProvider.Items(230)
        For Each profileNumber In GetTrunkedProfilesUsingList(tier.CurrentProvider, newTalkgroupSetId)
            Dim systemId = trunkedItem.Fields("DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX").ValueString(profileNumber)
            Dim wacn = trunkedItem.Fields("DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX").ValueString(profileNumber)
            If profileNumber <> currentRecordNumber AndAlso
               trunkedItem.Fields("DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE").ValueLong(profileNumber) = trunkingKeyType_t.profileKey AndAlso
               (systemId <> currentSystemId OrElse wacn <> currentWacn) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' A dynamic regroup channel offers only its current talk group, shown as DYN.
    ''' </summary>
    Public Sub ModifyChannelTalkgroupComboItems(provider As Iprovider, recordNumber As Integer, comboItems As ComboItems)
        If gobjLocalTier.TrunkedNetwork.IsDynamicRegroupChannel(provider, recordNumber) Then
            Dim talkgroupId As Integer = provider.Items(5).Fields("DSDBM_CHANNEL_TALKGROUP_ID").ValueLong(recordNumber)
            comboItems.Clear()
            comboItems.Add(talkgroupId.ToString(), "DYN")
        End If
    End Sub

End Class
