Option Explicit On
Option Strict On

Imports Types
Imports Garteno.XpaPublicInterface
Imports XpaCore
Imports ComVectorLib1

''' <summary>
''' Keeps the power-up fields in record 1 of item 145 consistent: startup type, zone ID, group UI
''' text and the stored 0-based channel or group index.
''' </summary>
Public Class Startup

    Public Sub StartupChanged(tier As Itier)
        Dim rec As IdbItem = tier.CurrentProvider.Items(145)

        ' set zone/group, using the first Zone and first Group within it
        Dim zones = GetStartUpZoneRelationship(tier.CurrentProvider).GetItems(tier.CurrentProvider)
        ' With no qualifying zone, the zone and group fields keep their previous values.
        If zones.Any() Then
            Dim zoneId As Integer = zones.First().Key

            ' First cannot throw here: the zone list above keeps only zones with at least one
            ' channel or group for the stored startup type, and this relationship reads that same
            ' stored type.
            Dim group = GetStartUpGroupRelationship(tier.CurrentProvider, zoneId).GetItems(tier.CurrentProvider).First()
            Dim groupId As Integer = group.Key

            rec.Fields("DSDBM_STARTUP_ZONE_ID").ValueLong(1) = zoneId
            rec.Fields("DSDBM_STARTUP_GROUP_UI").ValueString(1) = groupId.ToString()
        End If

    End Sub

    Public Sub StartupZoneValidated(tier As Itier, recordNumber As Integer)

        Dim rec As IdbItem = tier.CurrentProvider.Items(145)

        Dim zoneId As Integer = rec.Fields("DSDBM_STARTUP_ZONE_ID").ValueLong(recordNumber)

        ' always default to first group in newly selected zone
        Dim firstGroupIdAndDescriptionFromZone = GetStartUpGroupRelationship(tier.CurrentProvider, zoneId).GetItems(tier.CurrentProvider).First()
        Dim newDefaultGroupId = firstGroupIdAndDescriptionFromZone.Key
        rec.Fields("DSDBM_STARTUP_GROUP_UI").ValueString(recordNumber) = newDefaultGroupId.ToString()
    End Sub

    ''' <summary>
    ''' Checks a Start-up type (channel/scanGroup) is allowed the change to be committed (eg it must have channels)
    ''' </summary>
    ''' <param name="tier">(required) Tier object containing the provider to check the values on</param>
    ''' <param name="newValue">(required) the proposed value following the change</param>
    ''' <param name="recordNumber">(required) the record to check (1 based)</param>
    ''' <returns>TRUE if allowed to change value</returns>
    Public Function ValidateStartupType(tier As Itier, newValue As Integer, recordNumber As Integer) As Boolean

        Dim message As String = String.Empty

        Dim startUpType As pscvcs_startupOnChannelOrGroup_t = CType(newValue, pscvcs_startupOnChannelOrGroup_t)
        ' The zone list is built for the proposed type, not the stored one, so the check reflects
        ' the value being switched to.
        Dim possibleZones = GetStartUpZoneRelationship(startUpType).GetItems(tier.CurrentProvider)

        Select Case newValue

            ' 0 is data start-up and is always accepted. GetStartUpGroupRelationship maps it to
            ' the channel list, so possibleZones goes unused here.
            Case 0
                ' data start-up has no group, so clear the group UI
                Dim rec As IdbItem = tier.CurrentProvider.Items(145)
                rec.Fields("DSDBM_STARTUP_GROUP_UI").ValueString(recordNumber) = String.Empty

            Case pscvcs_startupOnChannelOrGroup_t.pscvcs_startupChannel
                If Not possibleZones.Any() Then

                    ' the channel relationship is based on CIB, so try to tell them to go into CIB and add a channel....

                    message = TerminalSupportSoftwareResources.Properties.Resources.ThereAreNoVisibleChannelsPleaseCreateAtLeastOneVisibleChannelBeforeAttemptingToSetTheRadioToStartOnA
                    tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation)
                    ' Returning False rejects the change, and no field has been written at this
                    ' point.
                    Return False
                End If

            Case pscvcs_startupOnChannelOrGroup_t.pscvcs_startupGroup

                If Not possibleZones.Any() Then
                    message = TerminalSupportSoftwareResources.Properties.Resources.ThereAreNoScanGroupsPleaseCreateAtLeastOneScanGroupBeforeAttemptingToSetTheRadioToStartOnASpecificSc
                    tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation)

                    Return False
                End If

        End Select

        Return True
    End Function

    ''' <summary>
    ''' Validates the value that a UI control is changing to
    ''' </summary>
    ''' <param name="objTier">(required) Tier object</param>
    ''' <param name="strUIID">(required) UI's ID</param>
    ''' <param name="newValue">(required) New value UI is changing to</param>
    ''' <returns>TRUE = validation OK ; FALSE = validation failed</returns>
    Friend Function ValidateStartup(objTier As Itier, strUIID As String, newValue As Integer) As Boolean

        Dim strOtherID As String = String.Empty
        Dim blnNewOtherValue As Boolean
        Dim blnCurrentOtherValue As Boolean

        Dim strMessage As String = String.Empty
        ' Only a No answer rejects the change. Other UI IDs, or any case where either value is not
        ' 2, pass without a prompt.
        Dim blnDataStartupOnly As Boolean = True

        If StrComp(strUIID, "DataPowerupState") = 0 Then
            strOtherID = "DSDBM_STARTUP_ON_CHANNEL_OR_GROUP"
            ' The prompt needs 2 in both the proposed value and the other field's stored value
            ' (record 1), whichever of the two fields is being edited.
            blnNewOtherValue = newValue = 2
            blnCurrentOtherValue = objTier.CurrentProvider.Field(strOtherID).ValueLong(1) = 2
        End If

        If StrComp(strUIID, "DSDBM_STARTUP_ON_CHANNEL_OR_GROUP") = 0 Then
            strOtherID = "DataPowerupState"
            blnNewOtherValue = newValue = 2
            blnCurrentOtherValue = objTier.CurrentProvider.Field(strOtherID).ValueLong(1) = 2
        End If

        If blnNewOtherValue And blnCurrentOtherValue Then
            strMessage = TerminalSupportSoftwareResources.Properties.Resources.YouHaveSetThePowerupStateDataFormToThsdAndSelectedToStartTheRadioInScanningModeNoteThatGroupActivity

            ' Ask the user whether to go ahead with this setting.
            ' If they choose no then don't allow this modification
            If objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.No Then
                blnDataStartupOnly = False
            End If

        End If

        Return blnDataStartupOnly
    End Function

    ''' <summary>
    ''' Builds a relationship for the channel/group records in the current provider that satisfies the startupType
    ''' Depends on Schema 145
    ''' </summary>
    Public Function GetStartUpZoneRelationship(provider As Iprovider) As ForeignKeyRelationship

        Dim dsclsTable As IdbItem = provider.Items(145)
        ' The startup type is always read from record 1 of item 145.
        Dim startupType As pscvcs_startupOnChannelOrGroup_t = CType(dsclsTable.Fields("DSDBM_STARTUP_ON_CHANNEL_OR_GROUP").ValueLong(1), pscvcs_startupOnChannelOrGroup_t)

        Return GetStartUpZoneRelationship(startupType)
    End Function

    ''' <summary>
    ''' Returns a foreign key relationship between zones in the CurrentProvider and the specified startup type
    ''' Filters on Zones having matching channel/groups (for startup), but does not filter the channel/groups
    ''' </summary>
    ''' <param name="startupType">0=Data Start, 1=Channel Start, 2=Group Start</param>
    Public Function GetStartUpZoneRelationship(startupType As pscvcs_startupOnChannelOrGroup_t) As ForeignKeyRelationship

        ' Lists zones from item 1119, keyed by ZoneId and shown by ZoneLabel. A zone is kept only
        ' when its channel or group list for startupType is non-empty; each zone builds and
        ' enumerates its own list, and Any stops at the first entry.
        Return New ForeignKeyRelationship(1119,
                                          "ZoneId",
                                          "ZoneLabel",
                                          True,
                                          Function(providerParam As Iprovider, recordNumber As Integer)
                                              Dim zoneId As Integer = providerParam.Items(1119).Fields("ZoneId").ValueLong(recordNumber)
                                              Return GetStartUpGroupRelationship(zoneId, startupType).GetItems(providerParam).Any()
                                          End Function)
    End Function

    ''' <summary>
    ''' Builds a key/value relationship linking the UI ValueID to the UI ValueDescription key"
    ''' 
    ''' This will be used on a key/value pair dropdown, where the userValue key of the dropdown maps to the actual value stored in the table.
    ''' This means both the actual value and the UIValue are required. The actual value is hidden in the relationship (foreignKey).
    ''' </summary>
    ''' <param name="provider">(required) provider to get actual values from</param>
    ''' <returns>Foreign key details showing Value to be stored, followed by value to be displayed to end user, in UI key order</returns>
    Public Function GetStartUpGroupRelationship(provider As Iprovider) As ForeignKeyRelationship

        ' Uses the zone stored in record 1.
        Dim zoneId As Integer = provider.Field("DSDBM_STARTUP_ZONE_ID").ValueLong(1)

        Return GetStartUpGroupRelationship(provider, zoneId)
    End Function

    ''' <summary>
    ''' Builds a key/value relationship linking the UI ValueID to the UI ValueDescription key"
    ''' 
    ''' This will be used on a key/value pair dropdown, where the userValue key of the dropdown maps to the actual value stored in the table.
    ''' This means both the actual value and the UIValue are required. The actual value is hidden in the relationship (foreignKey).
    ''' </summary>
    ''' <returns>Foreign key details showing Value to be stored, followed by value to be displayed to end user, in UI key order</returns>
    Public Function GetStartUpGroupRelationship(provider As Iprovider, zoneId As Integer) As ForeignKeyRelationship

        Dim rec As IdbItem = provider.Items(145)
        Dim startupType As pscvcs_startupOnChannelOrGroup_t = CType(rec.Fields("DSDBM_STARTUP_ON_CHANNEL_OR_GROUP").ValueLong(1), pscvcs_startupOnChannelOrGroup_t)

        Return GetStartUpGroupRelationship(zoneId, startupType)
    End Function

    Public Function GetStartUpGroupRelationship(zoneId As Integer, startupType As pscvcs_startupOnChannelOrGroup_t) As ForeignKeyRelationship

        ' Only the group type uses scan groups. Channel and data start-up (0) both use the
        ' channel-in-zone list.
        If startupType = pscvcs_startupOnChannelOrGroup_t.pscvcs_startupGroup Then
            Return gobjLocalTier.ScanGroups.GetScanGroupsInZoneRelationship(zoneId)

        Else
            Return gobjLocalTier.ChannelUtils.GetChannelInZoneRelationship(zoneId, False)
        End If
    End Function

#Region "Channel or Group data conversion"

    ''' <summary>
    ''' Maps startup channel or group (1 based) to the user-visible channel or group (based on what is startingupAs flag)
    ''' </summary>
    ''' <param name="tier">(required) tier object containing CurrentProvider and messenger</param>
    Friend Sub MapStartupChannelOrGroupToUi(tier As Itier)

        Dim startupRec As IdbItem = tier.CurrentProvider.Items(145)
        Dim channelRec As IdbItem = tier.CurrentProvider.Items(7)
        Dim groupRec As IdbItem = tier.CurrentProvider.Items(16)

        ' For data start-up, neither the zone nor the group UI field changes.
        Select Case startupRec.Fields("DSDBM_STARTUP_ON_CHANNEL_OR_GROUP").ValueLong(1)

            Case pscvcs_startupOnChannelOrGroup_t.pscvcs_startupChannel
                ' DSDBM_STARTUP_CHANNEL is 0-based and the item 7 records are 1-based, e.g. stored
                ' 4 reads record 5. The 1S literal is a Short.
                Dim index As Integer = CType(startupRec.Fields("DSDBM_STARTUP_CHANNEL").ValueLong(1) + 1S, Integer)
                Dim zoneId = channelRec.Fields("CibChannelBlockRec").ValueLong(index)

                startupRec.Fields("DSDBM_STARTUP_ZONE_ID").ValueLong(1) = zoneId
                startupRec.Fields("DSDBM_STARTUP_GROUP_UI").ValueString(1) = CStr(channelRec.Fields("DSDBM_CIB_CHANNEL_NUMBER").ValueLong(index))

            Case pscvcs_startupOnChannelOrGroup_t.pscvcs_startupGroup
                ' Same 0-based to 1-based shift for groups in item 16: stored 0 reads record 1.
                Dim groupId = CType(startupRec.Fields("DSDBM_STARTUP_GROUP").ValueLong(1) + 1S, Integer)

                startupRec.Fields("DSDBM_STARTUP_ZONE_ID").ValueLong(1) = groupRec.Fields("ZoneID").ValueLong(groupId)
                startupRec.Fields("DSDBM_STARTUP_GROUP_UI").ValueString(1) = CStr(groupRec.Fields("DSDBM_GROUP_GROUP_NUMBER").ValueLong(groupId))
        End Select
    End Sub


    ''' <summary>
    '''  Maps the user-visible startup channel/group (StartupID from dropdown) to the actual data-based value (global/cib value) Value) - and applies it to the CurrentProvider
    ''' </summary>
    ''' <param name="tier">(required) tier object containing CurrentProvider and messenger</param>
    Friend Sub MapStartupChannelOrGroupFromUi(tier As Itier)

        Dim startupRec As IdbItem = tier.CurrentProvider.Items(145)
        Dim groupRec As IdbItem = tier.CurrentProvider.Items(16)
        Dim value As Integer
        Dim UIValue As Integer = startupRec.Fields("DSDBM_STARTUP_ZONE_ID").ValueLong(1)
        Dim group As String = startupRec.Fields("DSDBM_STARTUP_GROUP_UI").ValueString(1)

        Select Case startupRec.Fields("DSDBM_STARTUP_ON_CHANNEL_OR_GROUP").ValueLong(1)

            Case pscvcs_startupOnChannelOrGroup_t.pscvcs_startupChannel
                ' FindCibRec searches 1-based and returns -1 on no match, which leaves the stored
                ' channel unchanged. CInt needs the group UI text to be numeric for channel
                ' start-up.
                value = gobjLocalTier.CibTable.FindCibRec(tier, UIValue, CInt(group), CVOptBase.optBaseOne)
                If value <> -1 Then
                    ' Back to 0-based before storing: record 5 is stored as 4.
                    startupRec.Fields("DSDBM_STARTUP_CHANNEL").ValueLong(1) = CType(value - 1, Integer)
                End If

            Case pscvcs_startupOnChannelOrGroup_t.pscvcs_startupGroup
                ' Matches on the zone ID and the group number text. FindMatch gives a 1-based
                ' record, and 0 or less leaves the stored group unchanged.
                value = groupRec.FindMatch(New String() {"ZoneID", "DSDBM_GROUP_GROUP_NUMBER_UI"}, New Object() {UIValue, group}, MatchType.mtFirst)
                If value > 0 Then
                    startupRec.Fields("DSDBM_STARTUP_GROUP").ValueLong(1) = CType(value - 1, Integer)
                End If
        End Select
    End Sub

#End Region

End Class
