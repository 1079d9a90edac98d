Imports ComVectorLib1
Imports Garteno.Utilities
Imports T8200
Imports Types
Imports XpaCore


''' <summary>
''' These are the TM9000 rules for scan and vote groups, layered on T8200.clsScanGroups. Group
''' members are kept in three items: dsdbm_temp_group_member_rec and its _delete and _vote
''' counterparts. Most lookups check more than one of them. Record numbers within an item start
''' at 1, while record references stored in fields are zero-based.
''' </summary>
Public Class clsScanGroups
    Inherits T8200.clsScanGroups
    ''' <summary>
    ''' This field of the global item holds the startup group number as text.
    ''' OnChangeScanGroupID keeps it in step when a group ID changes.
    ''' </summary>
    Const cFIELDID_STARTUP_GROUP = "DSDBM_STARTUP_GROUP"
    ''' <summary>
    ''' This is the limit on members summed over all scan groups. It is enforced when adding
    ''' either a group or a member.
    ''' </summary>
    Const clngMAX_SCAN_ALL_MEMBERS = 2000

    ''' <summary>Confirms the deletion of a scan group that is programmed as the power up group.</summary>
    Public Function OnValidateDeleteScanGroupPostDelegate(tier As Itier, recordNumber As Integer) As Boolean
        ' Returning False keeps the group. The startup settings are always read from record 1
        ' of the startup item.
        Dim groupNumber As Integer
        Dim scanGroups As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_scan_groups)
        Dim startup As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_startup)
        Dim zoneId As Integer = scanGroups.Fields("ZoneID").ValueLong(recordNumber)
        groupNumber = scanGroups.Fields("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(recordNumber)

        ' The group counts as the startup group only when the mode field is 2 and both its
        ' zone and its group number match. The number is compared as text because the startup
        ' field stores a string.
        If startup.Fields("DSDBM_STARTUP_ON_CHANNEL_OR_GROUP").ValueLong(1) = 2 AndAlso
            startup.Fields("DSDBM_STARTUP_ZONE_ID").ValueLong(1) = zoneId AndAlso
            startup.Fields("DSDBM_STARTUP_GROUP_UI").ValueString(1) = CStr(groupNumber) Then

            Dim groupLabel As String = scanGroups.Fields("GroupLabel").ValueString(recordNumber)
            Dim strMessage As String = TerminalSupportSoftwareResources.Properties.Resources.Group_IsProgrammedToStartOnPowerUpIfYouProceedStartupChannelOrGroupWillBeSetToPreviousDoYouWantT

            ' Any answer but Yes cancels the deletion and leaves the startup setting
            ' untouched.
            If tier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, groupNumber.ToString(), groupLabel) <> MsgBoxResult.Yes Then
                Return False
            End If

            'Reset the startup setting
            startup.Fields("DSDBM_STARTUP_ON_CHANNEL_OR_GROUP").ValueLong(1) = 0
            startup.Fields("DSDBM_STARTUP_GROUP_UI").ValueString(1) = String.Empty
        End If

        Return True
    End Function

    ''' <summary>Checks that a scan group is not in use before it is deleted.</summary>
    Public Function OnValidateDeleteScanGroupPreDelegate(tier As Itier, recordNumber As Integer) As Boolean
        ' This runs before the deletion. The address book check comes first, so a group that
        ' is both referenced and a member only reports the address book message.
        Dim groupNumber As Integer
        Dim scanGroups As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_scan_groups)
        Dim allGroups As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_rx_group_mgmt)
        Dim groupMemberRecord As ValidationResult(Of Integer)
        Dim zoneId As Integer = scanGroups.Fields("ZoneID").ValueLong(recordNumber)
        groupNumber = scanGroups.Fields("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(recordNumber)

        If gobjLocalTier.AddressBookEntry.IsChannelOrGroupUsedByP25AddressBookEntry(tier.CurrentProvider, zoneId, groupNumber) Then
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisGroupIsBeingUsedByAnAddressBookEntryYouMustRemoveAllReferencesToThisGroupBeforeItC, MsgBoxStyle.Exclamation)
            Return False
        End If

        ' A group number can itself be a member of another group. The group cannot be deleted
        ' while it is still such a member.
        groupMemberRecord = IsGroupMemberOfOtherGroup(tier.CurrentProvider, groupNumber, zoneId)

        If groupMemberRecord.Successful Then
            Dim zones As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_config_zones)
            Dim groupLabel As String
            Dim groupUiid As Integer
            Dim groupRecord As Integer = groupMemberRecord.Result
            groupLabel = allGroups.Fields("GroupLabel").ValueString(groupRecord)
            groupUiid = allGroups.Fields("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(groupRecord)
            Dim memberZoneId As Integer = allGroups.Fields("ZoneID").ValueLong(groupRecord)

            ' First throws if no zone has the containing group's ZoneID, so every group must
            ' point at an existing zone.
            Dim zoneLabel As String = (From record In zones.RecordNumbers
                                       Where zones.Fields("ZoneID").ValueLong(record) = memberZoneId
                                       Select zones.Fields("ZoneLabel").ValueString(record)).First()

            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisGroupIsAMemberOfGroup_InZone_CannotDelete, MsgBoxStyle.Exclamation, groupUiid.ToString(), groupLabel, memberZoneId.ToString(), zoneLabel)
            Return False
        End If

        Return True
    End Function

    ''' <summary>Updates the group references after the group ID has been changed.</summary>
    Public Function OnChangeScanGroupID(tier As Itier, uiid As String, value As Object, recordNr As Integer) As Boolean
        ' This runs when a group ID changes. It rewrites the old ID in all three member items
        ' and in the startup group, then moves both IDs between the tracker's used and unused
        ' pools. value must convert with CInt.
        Dim blnChangeSuccess As Boolean
        Dim lngRecordNums() As Integer
        Dim lngNewID As Integer
        Dim lngOldID As Integer
        Dim lngCibNr As Integer
        Dim items As Int32() = New Int32() {dsdbm_items_main.dsdbm_temp_group_member_rec, dsdbm_items_main.dsdbm_temp_group_member_rec_vote, dsdbm_items_main.dsdbm_temp_group_member_rec_delete}
        Dim item As Integer
        Dim rec As Integer
        Dim provider As Iprovider = tier.CurrentProvider
        Dim fldTracker As IdbField

        'Update the group ID tracker on the members
        lngNewID = CInt(value)
        lngOldID = provider.Items(dsdbm_items_main.dsdbm_scan_groups).Fields("GroupIdTracker").ValueLong(recordNr)

        ' All three member items are scanned, because a member left with the old ID would no
        ' longer match its group.
        For Each item In items
            If provider.Items(item).FindMatchesLong("GroupIDTracker", lngOldID, lngRecordNums) Then
                For Each rec In lngRecordNums
                    provider.Items(item).Fields("GroupIDTracker").ValueLong(rec) = lngNewID
                Next
            End If
        Next

        'Keep the startup group pointing to the changed group
        If provider.Items(dsdbm_items_main.DSDBM_ITEM_UI).Fields(cFIELDID_STARTUP_GROUP).ValueString(1) = lngOldID.ToString Then
            ' The startup field holds text, so both IDs are compared and written through
            ' ToString.
            provider.Items(dsdbm_items_main.DSDBM_ITEM_UI).Fields(cFIELDID_STARTUP_GROUP).ValueString(1) = lngNewID.ToString
        End If

        fldTracker = provider.Items(dsdbm_items_main.dsdbm_rx_group_mgmt).Fields("GroupIDTracker")

        ' Find gives -1 when the value is absent. A new ID that is already in UsedIDs makes
        ' the change return False.
        If (CType(fldTracker.UsedIDs, SearchableVector(Of Integer))).Find(lngNewID) <> -1 Then
            Return False
        Else

            ' Pool swap example with old 5 and new 9: UnusedIDs gains 5 and loses 9, and
            ' UsedIDs loses 5 and gains 9.
            CType(fldTracker.UnusedIDs, SearchableVector(Of Integer)).Add(lngOldID)

            lngCibNr = CType(fldTracker.UnusedIDs, SearchableVector(Of Integer)).Find(lngNewID)
            If lngCibNr <> -1 Then
                ' Find yields a position or -1, and only a found position is removed.
                CType(fldTracker.UnusedIDs, Vector(Of Integer)).Remove(lngCibNr)
            End If

            lngCibNr = CType(fldTracker.UsedIDs, SearchableVector(Of Integer)).Find(lngOldID)
            If lngCibNr <> -1 Then
                CType(fldTracker.UsedIDs, Vector(Of Integer)).Remove(lngCibNr)
            End If

            CType(fldTracker.UsedIDs, SearchableVector(Of Integer)).Add(lngNewID)
        End If

        fldTracker = Nothing
        provider = Nothing
        blnChangeSuccess = True

        Return blnChangeSuccess

    End Function

    ''' <summary>
    ''' This fills a derived UI field from the stored channel record reference of the same
    ''' record. It sets the displayed channel or group number, plus the zone and channel ID that
    ''' go with it. Field IDs that are not listed are ignored.
    ''' </summary>
    Friend Sub GetChannelIndex(ByVal provider As Iprovider, _
        ByVal derivedFieldID As String, _
        ByVal recordNr As Integer)

        Dim lngChannelRecord As Integer
        Dim lngChannelNr As Integer
        Dim lngChannelId As Integer
        Dim lngCibRecord As Integer
        Dim blnIsGroupMember As Boolean = False
        Dim groupMembers As IdbItem

        Select Case derivedFieldID
            Case "16.Priority1ChannelUI"
                lngChannelRecord = provider.Field("16.Priority1Channel").ValueLong(recordNr)
            Case "16.Priority2ChannelUI"
                lngChannelRecord = provider.Field("16.Priority2Channel").ValueLong(recordNr)
            Case "16.ScanPresetTxChannelUI"
                lngChannelRecord = provider.Field("16.ScanPresetTxChannel").ValueLong(recordNr)
            Case "18.DSDBM_GROUP_CHANNEL_NR"
                lngChannelRecord = provider.Field("18.GroupChannelRecordNum").ValueLong(recordNr)
                groupMembers = provider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec)
                ' Fields.Exists guards items that have no member type field. Type 1 means the
                ' member refers to a group, so its number and zone come from the scan group
                ' record instead of a channel.
                If (groupMembers.Fields.Exists("DSDBM_GROUP_MEMBER_TYPE")) AndAlso groupMembers.Fields("DSDBM_GROUP_MEMBER_TYPE").ValueLong(recordNr) = 1 Then
                    'Group member points to a group
                    With provider.Items(dsdbm_items_main.dsdbm_scan_groups)
                        ' Stored record references are zero-based, while item records start at
                        ' 1, hence the + 1. A stored 0 reads scan group record 1.
                        lngCibRecord = .Fields("DSDBM_GROUP_ZONE_LABEL_REF").ValueLong(lngChannelRecord + 1)
                        lngChannelNr = .Fields("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(lngChannelRecord + 1)
                    End With
                    ' No channel ID is read for a group member, so the group channel UI field
                    ' below receives 0.
                    blnIsGroupMember = True
                End If
            Case "53.DSDBM_53_CHANNEL_NUMBER"
                lngChannelRecord = provider.Field("53.ChannelRecordNr").ValueLong(recordNr)
            Case "23.DSDBM_CROSSBAND_CHANNEL_NUMBER"
                lngChannelRecord = provider.Field("23.DSDBM_CROSSBAND_CHANNEL").ValueLong(recordNr)
            Case Else
                Exit Sub
        End Select

        If Not blnIsGroupMember Then
            ' A reference outside the channel item's range falls back to 0, which reads the
            ' first record.
            If (lngChannelRecord < 0) Or (lngChannelRecord > (provider.Items(dsdbm_items_main.ditm_channels).RecordCount - 1)) Then
                lngChannelRecord = 0
            End If

            ' This is the same zero-based to one-based shift as for groups: reference 0 reads
            ' CIB record 1.
            lngChannelId = provider.Items(dsdbm_items_main.dsdbm_cib_rec).Fields("CibChannelId").ValueLong(lngChannelRecord + 1)
            lngChannelNr = provider.Items(dsdbm_items_main.dsdbm_cib_rec).Fields("DSDBM_CIB_CHANNEL_NUMBER").ValueLong(lngChannelRecord + 1)
            lngCibRecord = provider.Items(dsdbm_items_main.dsdbm_cib_rec).Fields("CibChannelBlockRec").ValueLong(lngChannelRecord + 1)
        End If

        ' The derived field may be a long or a string vector. Other vector types are left
        ' unchanged.
        With provider.Field(derivedFieldID)
            Select Case .VectorType
                Case VType.VTLong
                    .ValueLong(recordNr) = lngChannelNr

                Case VType.VTString
                    .ValueString(recordNr) = CStr(lngChannelNr)

            End Select
        End With

        ' This writes the zone and channel ID that belong with the displayed number, so the
        ' three fields stay consistent.
        Select Case derivedFieldID
            Case "53.DSDBM_53_CHANNEL_NUMBER"
                lngCibRecord = provider.Items(dsdbm_items_main.dsdbm_cib_rec).Fields("CibChannelBlockRec").ValueLong(lngChannelRecord + 1)
                provider.Field("DSDBM_53_ZONE_ID").ValueLong(recordNr) = lngCibRecord
                provider.Field("EmChannel").ValueLong(recordNr) = lngChannelId
            Case "18.DSDBM_GROUP_CHANNEL_NR"
                provider.Field("18.DSDBM_GROUP_CHANNEL_ZONE_ID").ValueLong(recordNr) = lngCibRecord
                provider.Field("18.GroupChannelUI").ValueLong(recordNr) = lngChannelId
            Case "16.Priority1ChannelUI"
                provider.Field("16.DSDBM_PRIORITY_1CHANNEL_ZONE_ID").ValueLong(recordNr) = lngCibRecord
                provider.Field("16.Priority1Channel").ValueLong(recordNr) = lngChannelId
            Case "16.Priority2ChannelUI"
                provider.Field("16.DSDBM_PRIORITY_2CHANNEL_ZONE_ID").ValueLong(recordNr) = lngCibRecord
                provider.Field("16.Priority2Channel").ValueLong(recordNr) = lngChannelId
            Case "16.ScanPresetTxChannelUI"
                provider.Field("16.DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID").ValueLong(recordNr) = lngCibRecord
                provider.Field("16.ScanPresetTxChannel").ValueLong(recordNr) = lngChannelId
            Case "23.DSDBM_CROSSBAND_CHANNEL_NUMBER"
                provider.Field("23.DSDBM_CROSSBAND_ZONE_ID").ValueLong(recordNr) = lngCibRecord
                provider.Field("23.DSDBM_CROSSBAND_CHANNEL_NUMBER").ValueLong(recordNr) = lngChannelId
        End Select

    End Sub

    ''' <summary>
    ''' This is the reverse of GetChannelIndex. It turns the number in a derived UI field,
    ''' together with its zone, into a zero-based CIB record reference and stores it in the
    ''' underlying field.
    ''' </summary>
    Friend Sub SetChannelIndex(objTier As Itier, provider As Iprovider, ByVal derivedFieldID As String, ByVal recordNr As Integer)
        Dim lngChannelNr As Integer
        Dim lngZoneId As Integer
        Dim value As Object = Nothing
        Dim lngCibRecord As Integer = -1
        Dim strChannelIDFieldName As String = String.Empty
        Dim groupMembers As IdbItem

        With provider.Field(derivedFieldID)
            Select Case .VectorType
                Case VType.VTLong
                    lngChannelNr = .ValueLong(recordNr)
                Case VType.VTString
                    value = .ValueString(recordNr)
                    ' Non-numeric text counts as channel 0.
                    If IsNumeric(value) Then
                        lngChannelNr = CInt(value)
                    Else
                        lngChannelNr = 0
                    End If
            End Select
        End With

        Select Case derivedFieldID
            Case "16.Priority1ChannelUI"
                strChannelIDFieldName = "16.Priority1Channel"
                lngZoneId = provider.Items(dsdbm_items_main.dsdbm_scan_groups).Fields("DSDBM_PRIORITY_1CHANNEL_ZONE_ID").ValueLong(recordNr)
            Case "16.Priority2ChannelUI"
                strChannelIDFieldName = "16.Priority2Channel"
                lngZoneId = provider.Items(dsdbm_items_main.dsdbm_scan_groups).Fields("DSDBM_PRIORITY_2CHANNEL_ZONE_ID").ValueLong(recordNr)
            Case "16.ScanPresetTxChannelUI"
                strChannelIDFieldName = "16.ScanPresetTxChannel"
                lngZoneId = provider.Items(dsdbm_items_main.dsdbm_scan_groups).Fields("DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID").ValueLong(recordNr)
            Case "18.DSDBM_GROUP_CHANNEL_NR"
                strChannelIDFieldName = "18.GroupChannelRecordNum"
                lngZoneId = provider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec).Fields("DSDBM_GROUP_CHANNEL_ZONE_ID").ValueLong(recordNr)
                groupMembers = provider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec)
                ' GetGroupRecordAssignedToGroupMember returns a one-based record. The - 1
                ' stores it in the zero-based form that GetChannelIndex adds 1 back to. The
                ' result is at least 0, so the CIB lookup below is skipped for a group member.
                If (groupMembers.Fields.Exists("DSDBM_GROUP_MEMBER_TYPE")) AndAlso groupMembers.Fields("DSDBM_GROUP_MEMBER_TYPE").ValueLong(recordNr) = 1 Then
                    'Group member points to a group
                    lngCibRecord = GetGroupRecordAssignedToGroupMember(provider, recordNr) - 1
                End If

            Case "53.DSDBM_53_CHANNEL_NUMBER"
                lngZoneId = provider.Field("DSDBM_53_ZONE_ID").ValueLong(recordNr)
                With provider.Field(derivedFieldID)
                    Select Case .VectorType
                        Case VType.VTLong
                            lngChannelNr = .ValueLong(recordNr)
                        Case VType.VTString
                            value = .ValueString(recordNr)
                            If IsNumeric(value) Then
                                lngChannelNr = CInt(value)
                            Else
                                lngChannelNr = 0
                            End If
                    End Select
                End With
                strChannelIDFieldName = "53.ChannelRecordNr"

            Case "23.DSDBM_CROSSBAND_CHANNEL_NUMBER"
                lngZoneId = provider.Field("DSDBM_CROSSBAND_ZONE_ID").ValueLong(recordNr)
                strChannelIDFieldName = "23.DSDBM_CROSSBAND_CHANNEL"

        End Select

        ' A channel that FindCibRec cannot find stores reference 0 rather than -1.
        If lngCibRecord = -1 Then
            lngCibRecord = gobjLocalTier.CibTable.FindCibRec(objTier, lngZoneId, lngChannelNr)
            If lngCibRecord = -1 Then
                lngCibRecord = 0
            End If
        End If

        provider.Field(strChannelIDFieldName).ValueLong(recordNr) = lngCibRecord

    End Sub

    ''' <summary>
    ''' This looks for channelNr among group members of the active zone. The working item is
    ''' searched first, then the delete item, then the vote item, and only the first item with a
    ''' match is examined further. scanType -1 asks only whether any member exists.
    ''' </summary>
    Friend Function IsChannelGroupMember(tier As Itier, channelNr As Integer, Optional scanType As Integer = -1) As Boolean
        Dim provider As Iprovider = tier.CurrentProvider
        Dim intMemberRecords() As Integer
        Dim groupRecords() As Integer
        Dim intGroupId As Integer
        Dim intMember As Integer
        Dim intActiveZoneId As Integer
        Dim itemGroupMember As IdbItem
        Dim currentZoneNr As Integer

        currentZoneNr = provider.Field("CurrentZoneNr").ValueLong(1)
        intActiveZoneId = provider.Items(dsdbm_items_main.dsdbm_config_zones).Fields("ZoneID").ValueLong(currentZoneNr)

        With provider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec)
            ' Only the active zone is searched, so the same channel number in another zone
            ' does not count.
            If .FindMatches(New String() {"DSDBM_GROUP_CHANNEL_ZONE_ID", "DSDBM_GROUP_CHANNEL_NR"}, New Object() {intActiveZoneId, channelNr}, intMemberRecords) Then
                itemGroupMember = provider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec)
            Else
                With provider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec_delete)
                    If .FindMatches(New String() {"DSDBM_GROUP_CHANNEL_ZONE_ID", "DSDBM_GROUP_CHANNEL_NR"}, New Object() {intActiveZoneId, channelNr}, intMemberRecords) Then
                        itemGroupMember = provider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec_delete)
                    Else
                        With provider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec_vote)
                            If .FindMatches(New String() {"DSDBM_GROUP_CHANNEL_ZONE_ID", "DSDBM_GROUP_CHANNEL_NR"}, New Object() {intActiveZoneId, channelNr}, intMemberRecords) Then
                                itemGroupMember = provider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec_vote)
                            Else
                                Return False
                            End If
                        End With

                    End If
                End With

            End If
        End With

        provider = Nothing

        If scanType = -1 Then
            Return True
        End If

        ' The in-zone test uses the intMemberRecords of whichever item matched. An in-zone
        ' request that finds no in-zone group also goes on to the Else loop below.
        If scanType = pscvcs_scanType_t.pscvcs_st_inZoneGrp Then
            'Return True if the member belongs to an in-zone group
            For intMember = 0 To intMemberRecords.Length - 1
                intGroupId = itemGroupMember.Fields("GroupIDTracker").ValueLong(intMemberRecords(intMember))
                If tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_rx_group_mgmt).FindMatches(New String() {"GroupIDTracker", "ScanType"}, New Object() {intGroupId, pscvcs_scanType_t.pscvcs_st_inZoneGrp}, groupRecords) Then
                    Return True
                End If
            Next
        End If

        ' The talkgroup test is inverted: it returns True when a matching member belongs to a
        ' group that is not a talkgroup scan group. Any other scan type is answered by the
        ' Else loop, which returns True when a member belongs to a talkgroup scan group.
        If scanType = pscvcs_scanType_t.pscvcs_st_talkgroups Then
            For intMember = 0 To intMemberRecords.Length - 1
                intGroupId = itemGroupMember.Fields("GroupIDTracker").ValueLong(intMemberRecords(intMember))
                If Not tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_rx_group_mgmt).FindMatches(New String() {"GroupIDTracker", "ScanType"}, New Object() {intGroupId, pscvcs_scanType_t.pscvcs_st_talkgroups}, groupRecords) Then
                    Return True
                End If
            Next
        Else
            'TMS-2064
            For intMember = 0 To intMemberRecords.Length - 1
                intGroupId = itemGroupMember.Fields("GroupIDTracker").ValueLong(intMemberRecords(intMember))
                If tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_rx_group_mgmt).FindMatches(New String() {"GroupIDTracker", "ScanType"}, New Object() {intGroupId, pscvcs_scanType_t.pscvcs_st_talkgroups}, groupRecords) Then
                    Return True
                End If
            Next
        End If

        Return False
    End Function

    ''' <summary>
    ''' Returns true if a conventional channel exists.
    ''' </summary>
    ''' <param name="provider"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Function ConventionalChannelExists(provider As Iprovider) As Boolean
        ' This convenience overload discards the zone and channel outputs.
        Dim lngZoneId As Integer
        Dim lngChannelNr As Integer
        Return ConventionalChannelExists(provider, lngZoneId, lngChannelNr)
    End Function

    'Returns true if conventional channels exist, false if only trunked channels
    Public Function ConventionalChannelExists(provider As Iprovider, ByRef lngFirstZoneId As Integer, ByRef lngFirstChannelNr As Integer) As Boolean
        ' This returns True whenever the scan channel item has a channel with a conventional
        ' profile. The outputs name such a channel in the current zone when there is one,
        ' otherwise the first match. They are left untouched when the result is False.
        Dim blnReturn As Boolean
        Dim objItem As IdbItem
        Dim intConventionalChannelProfileIds() As Integer
        Dim intMatchListIDs() As Integer
        Dim intCurrentZoneId As Integer
        Dim intMatchRecord As Integer

        objItem = provider.Items(dsdbm_items_main.dsdbm_scan_channel)

        intConventionalChannelProfileIds = gobjLocalTier.ChannelProfile.GetConventionalChannelProfileIds(provider, False).ToArray()

        'Get Channel Records With Conventional Channel Profile Ids
        If objItem.GetMatchingValuesListLong("ChannelNetworkIdUI", intConventionalChannelProfileIds, intMatchListIDs) Then

            ' CurrentZoneNr is a record number in the zones item; the second read turns it
            ' into that zone's ZoneID.
            intCurrentZoneId = provider.Field("CurrentZoneNr").ValueLong(1)
            intCurrentZoneId = provider.Items(dsdbm_items_main.dsdbm_config_zones).Fields("ZoneID").ValueLong(intCurrentZoneId)

            'Prefer a channel in the current zone
            For Each intMatchRecord In intMatchListIDs
                ' lngFirstZoneId is overwritten on every pass. The block below resets both
                ' outputs when no current-zone match was found.
                lngFirstZoneId = objItem.Fields("ZoneID").ValueLong(intMatchRecord)
                If lngFirstZoneId = intCurrentZoneId Then
                    lngFirstChannelNr = objItem.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(intMatchRecord)
                    blnReturn = True
                    Exit For
                End If
            Next

            If Not blnReturn Then
                lngFirstZoneId = objItem.Fields("ZoneID").ValueLong(intMatchListIDs(0))
                lngFirstChannelNr = objItem.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(intMatchListIDs(0))
            End If

        Else
            Return False
        End If

        objItem = Nothing
        Return True
    End Function

    ''' <summary>
    ''' This checks that the group can become the single in-zone scan group. Becoming in-zone
    ''' adds a copy of the group to every other zone, so limits are tested across all zones
    ''' before anything changes. The first rule that is broken shows a message and returns
    ''' False.
    ''' </summary>
    Private Function ValidateChangeScanTypeToInZone(tier As Itier, recordNumber As Integer) As Boolean
        Dim allGroups As IdbItem
        Dim scanGroups As IdbItem
        Dim zones As IdbItem
        Dim allChannels As IdbItem
        Dim zoneChannels As IdbItem
        Dim inZoneMembers() As Integer
        Dim trunkInZoneMembers As IEnumerable(Of Integer)
        Dim convInZoneMembers As IEnumerable(Of Integer)

        Dim zoneId As Integer
        Dim groupId As Integer
        Dim zoneLabel As String

        Dim currentZoneNr As Integer

        Dim strError As String = String.Empty
        Dim intMaxMemberslimit As Integer
        Dim otherZoneCount As Integer
        Dim groupCount As Integer
        Dim convLimit As Integer

        allGroups = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_rx_group_mgmt)
        scanGroups = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_scan_groups)
        zones = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_config_zones)
        allChannels = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_scan_channel)
        zoneChannels = tier.CurrentProvider.Items(dsdbm_items_main.ditm_channels)

        'An in-zone scan group is added to each of the other zones
        'TMS-2843
        otherZoneCount = zones.RecordCount - 1
        groupCount = allGroups.RecordCount

        ' Worked example with 5 zones: one copy goes to each of the 4 others. With 296
        ' existing groups the total reaches exactly 300 and passes; with 297 it would reach
        ' 301 and fail.
        If (groupCount + otherZoneCount) > 300 Then
            strError = TerminalSupportSoftwareResources.Properties.Resources.AddingAScanGroupOfInzoneTypeShallExceedTheMaxAllowedScanGroups_Tk0_AcrossAllZones
            tier.Messenger.MsgBox(strError, MsgBoxStyle.Exclamation, 300.ToString())
            Return False
        End If

        ' Only one in-zone scan group may exist.
        If InZoneScanGroupExists(tier.CurrentProvider) Then
            'TMS-3328
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.InZoneGroupAlreadyExists, MsgBoxStyle.Exclamation)
            Return False
        End If

        ' zoneId and groupId identify this group for the function key check. zoneId is reused
        ' below as the loop's zone.
        zoneId = scanGroups.Fields("ZoneID").ValueLong(recordNumber)
        groupId = scanGroups.Fields("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(recordNumber)

        'TMS-2665, TMS-2024
        If IsScanGroupUsedInAFunctionKey(tier, zoneId, groupId, True) Then
            strError = TerminalSupportSoftwareResources.Properties.Resources.YouCanNotChangeThisScanTypeToInzoneBecauseItIsAssigned
            tier.Messenger.MsgBox(strError, MsgBoxStyle.Exclamation)
            Return False
        End If

        ' TMS-589 check max group members to compare with total members in each zone later
        intMaxMemberslimit = scanGroups.Fields("MaxGroupMembers").ValueLong(recordNumber)
        ' CurrentZoneNr is a zones record number and is compared directly with the loop
        ' record.
        currentZoneNr = tier.CurrentProvider.Field("CurrentZoneNr").ValueLong(1)

        For Each record In zones.RecordNumbers
            Dim channels As IdbItem

            zoneId = zones.Fields("ZoneID").ValueLong(record)
            zoneLabel = zones.Fields("ZoneLabel").ValueString(record)

            ' The current zone's channels are being edited in the channel item, so their
            ' in-zone flags are read there. Other zones come from the scan channel item.
            channels = allChannels

            'The current zone is edited in its own channel table
            If record = currentZoneNr Then
                channels = zoneChannels
            End If

            ' A zone blocks the change if it has no flagged channel, has more flagged channels
            ' than MaxGroupMembers, or has too many conventional ones alongside trunked ones.
            inZoneMembers = (From channelRecord In channels.RecordNumbers
                             Where channels.Fields("ZoneID").ValueLong(channelRecord) = zoneId
                             Where channels.Fields("DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER").ValueLong(channelRecord) = 1
                             Select channelRecord).ToArray()

            ' This is a deferred query. Every Any or Count below reruns
            ' IsTrunkingChannelRecord over the zone's members.
            trunkInZoneMembers = From channelRecord In inZoneMembers
                                 Where gobjLocalTier.Channels.IsTrunkingChannelRecord(tier, channelRecord, channels.ItemID)
                                 Select channelRecord

            convInZoneMembers = inZoneMembers.Except(trunkInZoneMembers)

            If Not inZoneMembers.Any() Then
                strError = TerminalSupportSoftwareResources.Properties.Resources.Zone_DoesNotHaveAnyInzoneScanMembersToHaveAnInzoneScanTypeSetTheInzoneScanMemberFieldChannelsFor
                tier.Messenger.MsgBox(strError, MsgBoxStyle.Exclamation, zoneId.ToString(), zoneLabel)
                ' Do not allow the scan type change if the zone has no members 
                Return False
            End If

            If inZoneMembers.Count() > intMaxMemberslimit Then
                strError = TerminalSupportSoftwareResources.Properties.Resources.MaxGroupMembersIs_Zone_Has_MembersPleaseFix
                tier.Messenger.MsgBox(strError, MsgBoxStyle.Exclamation, intMaxMemberslimit.ToString(), zoneId.ToString(), zoneLabel, inZoneMembers.Count().ToString())
                Return False
            End If

            ' The conventional limit applies only when the zone has at least one trunked
            ' in-zone member; an all-conventional zone is bounded only by MaxGroupMembers.
            ' Example with limit 2: 3 conventional plus 1 trunked fails, while 3 conventional
            ' alone passes.
            If trunkInZoneMembers.Any() Then
                convLimit = GetMaximumTalkgroupScanConventionalMembers(tier.CurrentProvider)

                If convInZoneMembers.Count() > convLimit Then
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThereAreTrunkedInZoneMembersThereMustBeLessThan_ConventionalInZoneMembers, MsgBoxStyle.Exclamation, convLimit.ToString(), zoneId.ToString(), zoneLabel)
                    Return False
                End If
            End If

        Next

        Return True

    End Function

    ''' <summary>
    ''' A talkgroup type needs a trunking channel somewhere. The in-zone type runs the full
    ''' in-zone checks. Every other type needs a conventional channel.
    ''' </summary>
    Public Function CanChangeScanType(tier As Itier, newScanType As pscvcs_scanType_t, recordNumber As Integer) As Boolean
        Dim strError As String = String.Empty

        If newScanType = pscvcs_scanType_t.pscvcs_st_talkgroups Then
            If Not TrunkingChannelExists(tier.CurrentProvider) Then
                strError = TerminalSupportSoftwareResources.Properties.Resources.YouMustHaveAtLeastOneTrunkingChannelToSelectTalkgroupForTheScanType
                tier.Messenger.MsgBox(strError, MsgBoxStyle.Exclamation)
                Return False
            End If
        ElseIf newScanType = pscvcs_scanType_t.pscvcs_st_inZoneGrp Then
            'TMS-3353
            Return ValidateChangeScanTypeToInZone(tier, recordNumber)

        ElseIf Not ConventionalChannelExists(tier.CurrentProvider) Then
            strError = TerminalSupportSoftwareResources.Properties.Resources.YouMustHaveAtLeastOneNontrunkingChannelToChangeToThisScanType
            tier.Messenger.MsgBox(strError, MsgBoxStyle.Exclamation)
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Asks the user to confirm a scan type change that updates the existing scan members.
    ''' </summary>
    ''' <param name="tier"></param>
    ''' <param name="newScanType"></param>
    ''' <returns></returns>
    Public Function OnChangeScanTypeConfirmChange(tier As Itier, newScanType As pscvcs_scanType_t, recordNumber As Integer) As Boolean
        ' The user is asked only when the members will be rebuilt: a change to talkgroup, or
        ' from talkgroup to a type other than in-zone. The user is never asked when leaving
        ' in-zone.
        Dim oldScanType As pscvcs_scanType_t
        Dim strMessage As String = String.Empty

        oldScanType = CType(tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_scan_groups).Fields("ScanType").ValueLong(recordNumber), pscvcs_scanType_t)

        ' And binds tighter than Or. This reads (new is talkgroup Or (old is talkgroup And new
        ' is not in-zone)) AndAlso old is not in-zone. ScanTypeValidated rebuilds on the same
        ' changes and also when leaving in-zone, where no question is asked here.
        If (newScanType = pscvcs_scanType_t.pscvcs_st_talkgroups Or _
            oldScanType = pscvcs_scanType_t.pscvcs_st_talkgroups And _
                Not newScanType = pscvcs_scanType_t.pscvcs_st_inZoneGrp) AndAlso _
                    oldScanType <> pscvcs_scanType_t.pscvcs_st_inZoneGrp Then

            strMessage = TerminalSupportSoftwareResources.Properties.Resources.ChangingTheScanTypeWillUpdateTheExistingScanMembersInThisScanGroupDoYouWishToContinue
            Return tier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes
        End If

        Return True
    End Function

    ''' <summary>
    ''' This applies a scan type change after it was validated and confirmed. The new type is
    ''' read from the group record, and oldScanType comes from the caller.
    ''' </summary>
    Public Sub ScanTypeValidated(tier As Itier, oldScanType As Integer, recordNumber As Integer)
        Dim provider As Iprovider
        Dim allGroupMembers As IdbItem
        Dim groupMembers As IdbItem
        Dim group As IdbItem
        Dim scanType As Integer
        Dim lngGroupId As Integer
        Dim intCibNr As Integer
        Dim intZoneId As Integer

        provider = tier.CurrentProvider
        allGroupMembers = provider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec_vote)
        groupMembers = provider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec)
        group = provider.Items(dsdbm_items_main.dsdbm_scan_groups)

        ' Leaving in-zone removes the copies in other zones before this group's members are
        ' rebuilt below.
        If oldScanType = pscvcs_scanType_t.pscvcs_st_inZoneGrp Then
            'TMS-2176
            RemoveInZoneScangroups(tier)
        End If

        scanType = group.Fields("ScanType").ValueLong(recordNumber)

        ' This uses the same precedence as OnChangeScanTypeConfirmChange, plus any change away
        ' from in-zone. These changes discard every member and start again with one default
        ' member.
        If scanType = pscvcs_scanType_t.pscvcs_st_talkgroups Or _
            (oldScanType = pscvcs_scanType_t.pscvcs_st_talkgroups And _
                Not scanType = pscvcs_scanType_t.pscvcs_st_inZoneGrp) Or _
                    (oldScanType = pscvcs_scanType_t.pscvcs_st_inZoneGrp) Then
            If scanType = pscvcs_scanType_t.pscvcs_st_talkgroups Then
                ' Only the zone output is used. It is the current zone when that zone holds a
                ' channel of the needed kind, otherwise the zone of the first such channel.
                TrunkingChannelExists(provider, intZoneId, intCibNr)
            Else
                ConventionalChannelExists(provider, intZoneId, intCibNr)
            End If

            lngGroupId = group.Fields("GroupIDTracker").ValueLong(recordNumber)
            ' Order matters here. The group's rows are cleared from the vote item, the working
            ' item is emptied, and one row carrying the group ID is added for
            ' AddGroupMembership to fill.
            allGroupMembers.EmptyItemByFilterLong("GroupIDTracker", lngGroupId, True)
            groupMembers.EmptyItem(True)
            groupMembers.AddRecord()
            groupMembers.Fields("GroupIDTracker").ValueLong(1) = lngGroupId
            AddGroupMembership(tier, intZoneId, scanType, recordNumber)

            tier.Messenger.RefreshGridByUIID("DSDBM_GROUP_CHANNEL_NR")

        ElseIf scanType = pscvcs_scanType_t.pscvcs_st_inZoneGrp Then
            ' Switching into in-zone builds the members from channel flags instead of from a
            ' single default member.
            InitialiseInZoneGroups(tier, recordNumber)
        End If

    End Sub

    ''' <summary>
    ''' This turns the current group into the in-zone group of the current zone. It also creates
    ''' one matching in-zone group, with its members, in every other zone. In each zone the
    ''' preset and both priority channels start on the first trunked member.
    ''' </summary>
    Public Sub InitialiseInZoneGroups(tier As Itier, currentGroupRecord As Integer)

        Dim zones As IdbItem
        Dim groups As IdbItem
        Dim members As IdbItem
        Dim allGroups As IdbItem
        Dim allMembers As IdbItem

        Dim currentZoneNr As Integer
        Dim currentZoneId As Integer
        Dim activeZoneId As Integer
        Dim currentGroupId As Integer
        Dim channelNumber As Integer
        Dim zoneId As Integer
        Dim priorityRecord As Integer
        Dim matches As IEnumerable(Of Integer)
        Dim trunkedProfileIds() As Integer

        zones = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_config_zones)
        groups = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_scan_groups)
        members = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec)
        allGroups = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_rx_group_mgmt)
        allMembers = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec_vote)

        'TMS-2523 Mark the group as created by the user
        groups.Fields("UserCreatedInZoneScanGroup").ValueLong(currentGroupRecord) = 1

        currentZoneNr = tier.CurrentProvider.Field("CurrentZoneNr").ValueLong(1)
        currentZoneId = zones.Fields("ZoneID").ValueLong(currentZoneNr)

        currentGroupId = groups.Fields("GroupIDTracker").ValueLong(currentGroupRecord)
        ' This group's rows are cleared from the working item before the in-zone members are
        ' added.
        members.EmptyItemByFilterLong("GroupIDTracker", currentGroupId, True)
        AddInZoneScangroupMembers(tier, True, currentZoneId, currentGroupRecord, currentGroupId)

        tier.Messenger.RefreshGridByUIID("DSDBM_GROUP_CHANNEL_NR")

        ' Record 1 is the fallback. ValidateChangeScanTypeToInZone refuses zones without
        ' in-zone members, so the current zone has at least one.
        priorityRecord = 1

        trunkedProfileIds = gobjLocalTier.TrunkedNetwork.GetTrunkedProfileIds(tier.CurrentProvider).ToArray()

        ' This deferred query is evaluated by Any and First below, after the members were
        ' added.
        matches = From memberRecord In members.RecordNumbers
                  Let profileId = members.Fields("DSDBM_GROUP_MEMBER_CHANNELPROFILE_ID").ValueLong(memberRecord)
                  Where trunkedProfileIds.Contains(profileId)
                  Select memberRecord

        If matches.Any() Then
            priorityRecord = matches.First()
        End If

        zoneId = members.Fields("DSDBM_GROUP_CHANNEL_ZONE_ID").ValueLong(priorityRecord)
        channelNumber = members.Fields("DSDBM_GROUP_CHANNEL_NR").ValueLong(priorityRecord)

        UpdateGroupPresetAndPriorityFields(groups, currentGroupRecord, zoneId, channelNumber)

        For Each record In zones.RecordNumbers()
            activeZoneId = zones.Fields("ZoneID").ValueLong(record)
            If activeZoneId <> currentZoneId Then
                ' AddInZoneScangroup returns the new group's record in the all groups item.
                ' Its tracker ID links the members added next.
                Dim groupRec As Integer = Me.AddInZoneScangroup(tier, activeZoneId, currentGroupRecord, False)
                Dim intNewGroupId As Integer = allGroups.Fields("GroupIDTracker").ValueLong(groupRec)
                AddInZoneScangroupMembers(tier, False, activeZoneId, groupRec, intNewGroupId)

                matches = From memberRecord In allMembers.RecordNumbers
                          Where allMembers.Fields("GroupIdTracker").ValueLong(memberRecord) = intNewGroupId
                          Let profileId = allMembers.Fields("DSDBM_GROUP_MEMBER_CHANNELPROFILE_ID").ValueLong(memberRecord)
                          Where trunkedProfileIds.Contains(profileId)
                          Select memberRecord

                If matches.Any() Then
                    priorityRecord = matches.First()
                Else
                    priorityRecord = 1
                End If

                zoneId = allMembers.Fields("DSDBM_GROUP_CHANNEL_ZONE_ID").ValueLong(priorityRecord)
                channelNumber = allMembers.Fields("DSDBM_GROUP_CHANNEL_NR").ValueLong(priorityRecord)

                UpdateGroupPresetAndPriorityFields(allGroups, groupRec, zoneId, channelNumber)
            End If
        Next

    End Sub

    ''' <summary>
    ''' This mirrors ConventionalChannelExists for trunked profiles. It returns True whenever
    ''' the scan channel item has a trunked channel, its outputs prefer the current zone, and
    ''' they are left untouched when the result is False.
    ''' </summary>
    Public Function TrunkingChannelExists(ByVal provider As Iprovider, Optional ByRef lngFirstZoneId As Integer = 0, Optional ByRef lngFirstChannelNr As Integer = 0) As Boolean
        Dim blnReturn As Boolean
        Dim intTrunkProfileIds() As Integer
        Dim intMatchListIDs() As Integer
        Dim intCurrentZoneId As Integer
        Dim intMatchRecord As Integer
        Dim objItem As IdbItem

        objItem = provider.Items(dsdbm_items_main.dsdbm_scan_channel)
        intTrunkProfileIds = gobjLocalTier.TrunkedNetwork.GetTrunkedProfileIds(provider).ToArray()

        If objItem.GetMatchingValuesListLong("ChannelNetworkIdUI", intTrunkProfileIds, intMatchListIDs) Then

            intCurrentZoneId = provider.Field("CurrentZoneNr").ValueLong(1)
            intCurrentZoneId = provider.Items(dsdbm_items_main.dsdbm_config_zones).Fields("ZoneID").ValueLong(intCurrentZoneId)

            For Each intMatchRecord In intMatchListIDs
                lngFirstZoneId = objItem.Fields("ZoneID").ValueLong(intMatchRecord)
                If lngFirstZoneId = intCurrentZoneId Then
                    lngFirstChannelNr = objItem.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(intMatchRecord)
                    blnReturn = True
                    Exit For
                End If
            Next

            If Not blnReturn Then
                lngFirstZoneId = objItem.Fields("ZoneID").ValueLong(intMatchListIDs(0))
                lngFirstChannelNr = objItem.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(intMatchListIDs(0))

            End If

        Else
            Return False
        End If

        objItem = Nothing
        Return True
    End Function

    ''' <summary>
    ''' This runs after reading. Member profile IDs are filled in before the groups are filtered
    ''' for the current zone.
    ''' </summary>
    Public Sub OnPostReadProcessing(objTier As Itier)
        PopulateChannelProfileIds(objTier)
    End Sub

    ''' <summary>
    ''' This runs before writing. Every scan group is written with vote group interference
    ''' monitoring set to no, whatever was entered.
    ''' </summary>
    Public Sub OnPrewriteProcessing(tier As Itier)
        'TMS-2268
        Dim scanGroup As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_scan_groups)
        Dim indexScanGroup As Integer
        With scanGroup
            For indexScanGroup = 1 To .RecordCount
                .Fields("DSDBM_GROUP_VOTE_GROUP_INTERFERENCE_MONITORING").ValueLong(indexScanGroup) = enumNO
            Next
        End With
        scanGroup = Nothing
    End Sub

    ''' <summary>
    ''' Only profile IDs are compared; GetMemberProfileIds decides which member item is read.
    ''' </summary>
    Public Overridable Function DoesGroupHaveTrunkedMembers(provider As Iprovider, groupId As Integer) As Boolean
        Dim trunkProfileIds As IEnumerable(Of Integer) = gobjLocalTier.TrunkedNetwork.GetTrunkedProfileIds(provider)
        Dim memberProfileIds As IEnumerable(Of Integer) = GetMemberProfileIds(provider, groupId)

        For Each profileId In trunkProfileIds
            If memberProfileIds.Contains(profileId) Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' This builds the zone list for a preset or priority zone field. A zone is offered only
    ''' when GetPresetPriorityChannelRelationship would list at least one channel in it for this
    ''' group.
    ''' </summary>
    Public Function GetPresetPriorityZoneRelationship(provider As Iprovider, isPriorityField As Boolean, uiRecordNumber As Integer) As Types.ForeignKeyRelationship
        Dim groupID As Integer
        Dim filter As Func(Of Iprovider, Integer, Boolean)

        'No zones are listed when the scan groups table is empty
        If provider.Items(dsdbm_items_main.dsdbm_scan_groups).RecordCount = 0 Then
            ' With no scan groups there is no GroupIDTracker to read, so every zone is
            ' filtered out.
            filter = Function(providerParam, recordNumber)
                         Return False
                     End Function

        Else
            groupID = provider.Items(dsdbm_items_main.dsdbm_scan_groups).Fields("GroupIDTracker").ValueLong(uiRecordNumber)

            ' This captures groupID and isPriorityField. The filter builds a whole channel
            ' relationship per zone, so its cost grows with zones times channels.
            filter = Function(providerParam, recordNumber)
                         Dim intZoneId As Integer = providerParam.Items(dsdbm_items_main.dsdbm_config_zones).Fields("ZoneID").ValueLong(recordNumber)

                         Return Me.GetPresetPriorityChannelRelationship(providerParam, groupID, intZoneId, isPriorityField).GetItems(provider).Any()

                     End Function

        End If

        Return New Types.ForeignKeyRelationship(dsdbm_items_main.dsdbm_config_zones, _
            "ZoneID", _
            "ZoneLabel", _
            True, _
            filter)
    End Function

    ''' <summary>
    ''' This builds the zone list for a member's zone field: zones that hold at least one
    ''' channel that GetMemberChannelRelationship accepts for the member's group.
    ''' </summary>
    Public Function GetMemberZoneRelationship(provider As Iprovider, uiRecordNumber As Integer) As Types.ForeignKeyRelationship
        Dim groupId As Integer = provider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec).Fields("GroupIdTracker").ValueLong(uiRecordNumber)

        Dim filter As Func(Of Iprovider, Integer, Boolean) =
            Function(providerParam As Iprovider, zoneRecordNumber As Integer)
                Dim intZoneId As Integer = providerParam.Items(dsdbm_items_main.dsdbm_config_zones).Fields("ZoneID").ValueLong(zoneRecordNumber)

                Return Me.GetMemberChannelRelationship(provider, intZoneId, groupId).GetItems(provider).Any()

            End Function

        Return New Types.ForeignKeyRelationship(
            dsdbm_items_main.dsdbm_config_zones,
            "ZoneID",
            "ZoneLabel",
            True,
            filter)

    End Function

    ''' <summary>
    ''' The filter zone is read from the member field named by zoneUiid.
    ''' </summary>
    Public Overridable Function GetMemberChannelRelationship(provider As Iprovider, zoneUiid As String, uiRecordNumber As Integer) As Types.ForeignKeyRelationship
        Dim filterZoneId As Integer = provider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec).Fields(zoneUiid).ValueLong(uiRecordNumber)
        Dim intGroupId As Integer = provider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec).Fields("GroupIdTracker").ValueLong(uiRecordNumber)

        Return GetMemberChannelRelationship(provider, filterZoneId, intGroupId)

    End Function

    ''' <summary>
    ''' This builds the member channel list. A channel must be in the same zone and must not
    ''' have a repeater network profile; for undefined or normal scan types it must not have a
    ''' trunked profile either. Talkgroup and in-zone groups accept both trunked and
    ''' conventional channels.
    ''' </summary>
    Public Overridable Function GetMemberChannelRelationship(provider As Iprovider, filterZoneId As Integer, groupId As Integer) As Types.ForeignKeyRelationship
        Dim trunkedProfileIds() As Integer = gobjLocalTier.TrunkedNetwork.GetTrunkedProfileIds(provider).ToArray
        Dim repeaterProfileIds() As Integer = gobjLocalTier.RepeaterNetwork.GetRepeaterNetworkProfileIds(provider).ToArray
        ' The scan type and profile lists are captured once, when the relationship is built.
        Dim scanType As pscvcs_scanType_t = GetScanTypeById(provider, groupId)
        Dim filter As Func(Of Iprovider, Integer, Boolean) =
            Function(providerParam As Iprovider, recordNumber As Integer)
                Dim objItem As IdbItem = providerParam.Items(dsdbm_items_main.dsdbm_scan_channel)
                Dim intZoneId As Integer = objItem.Fields("ZoneID").ValueLong(recordNumber)
                Dim intChannelNetworkId As Integer = objItem.Fields("ChannelNetworkIdUI").ValueLong(recordNumber)

                If filterZoneId <> intZoneId Then
                    Return False
                End If

                If repeaterProfileIds.Contains(intChannelNetworkId) Then
                    'A repeater network channel cannot be a scan group member
                    Return False
                End If

                If scanType = pscvcs_scanType_t.pscvcs_st_undef Or scanType = pscvcs_scanType_t.pscvcs_st_normal Then
                    'Trunked channels are not members of this scan type
                    Dim isTR As Boolean = trunkedProfileIds.Contains(intChannelNetworkId)

                    If isTR Then
                        Return False
                    End If
                End If

                Return True

            End Function

        Return New Types.ForeignKeyRelationship(
            dsdbm_items_main.dsdbm_scan_channel,
            "DSDBM_CHANNEL_CHANNEL_NUMBER",
            "ChannelLabel",
            True,
            filter)
    End Function

    ''' <summary>
    ''' With no scan groups, this returns a relationship that lists no channel instead of
    ''' reading an empty item.
    ''' </summary>
    Public Function GetPresetPriorityChannelRelationship(provider As Iprovider, zoneUiid As String, uiRecordNumber As Integer, isPriorityField As Boolean) As Types.ForeignKeyRelationship
        Dim intZoneId As Integer
        Dim groupId As Integer
        Dim objItem As IdbItem = provider.Items(dsdbm_items_main.dsdbm_scan_groups)

        If objItem.RecordCount = 0 Then
            Return New Types.ForeignKeyRelationship(
                dsdbm_items_main.dsdbm_scan_channel,
                "DSDBM_CHANNEL_CHANNEL_NUMBER",
                "ChannelLabel",
                True,
                Function(p, r)
                    Return False
                End Function
                )
        End If

        intZoneId = objItem.Fields(zoneUiid).ValueLong(uiRecordNumber)
        groupId = objItem.Fields("GroupIDTracker").ValueLong(uiRecordNumber)

        Return GetPresetPriorityChannelRelationship(provider, groupId, intZoneId, isPriorityField)

    End Function

    ''' <summary>
    ''' This builds the preset or priority channel list. For priority fields, an in-zone group
    ''' with trunked members offers only trunked channels, one without trunked members offers
    ''' only conventional ones, and a talkgroup group offers only trunked ones. Preset fields
    ''' skip these profile rules. In every case the channel must be an in-zone member (for
    ''' in-zone groups) or must appear in the working member item.
    ''' </summary>
    Public Function GetPresetPriorityChannelRelationship(provider As Iprovider, groupId As Integer, filterZoneId As Integer, isPriorityField As Boolean) As Types.ForeignKeyRelationship
        Dim trunkProfileIds() As Integer = gobjLocalTier.TrunkedNetwork.GetTrunkedProfileIds(provider).ToArray
        ' Both values are fixed when the relationship is built, so later member edits need a
        ' new relationship.
        Dim hasTrunkMembers As Boolean = DoesGroupHaveTrunkedMembers(provider, groupId)
        Dim scanType As pscvcs_scanType_t = GetScanTypeById(provider, groupId)
        Dim filter As Func(Of Iprovider, Integer, Boolean) =
            Function(providerParam As Iprovider, recordNumber As Integer)
                Dim objItem As IdbItem = providerParam.Items(dsdbm_items_main.dsdbm_scan_channel)
                Dim intZoneId As Integer = objItem.Fields("ZoneID").ValueLong(recordNumber)
                Dim intChannelNumber As Integer
                Dim isListed As Boolean

                intChannelNumber = objItem.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(recordNumber)

                If filterZoneId <> intZoneId Then
                    Return False
                End If

                If isPriorityField Then

                    'These filters only apply to priority channels
                    Dim isTR As Boolean = trunkProfileIds.Contains(objItem.Fields("ChannelNetworkIdUI").ValueLong(recordNumber))

                    If scanType = pscvcs_scanType_t.pscvcs_st_inZoneGrp Then
                        If hasTrunkMembers AndAlso Not isTR Then
                            'The group has trunked members, conventional channels are not displayed
                            Return False
                        End If
                        If Not hasTrunkMembers Then
                            If isTR Then
                                Return False
                            End If
                        End If
                    End If

                    If scanType = pscvcs_scanType_t.pscvcs_st_talkgroups AndAlso Not isTR Then
                        'Only trunked channels are priority channels of a talkgroup
                        Return False
                    End If
                End If

                If scanType = pscvcs_scanType_t.pscvcs_st_inZoneGrp Then
                    'Only in-zone scan members are listed for an in-zone scan group
                    isListed = objItem.Fields("DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER").ValueLong(recordNumber) = 1
                Else
                    'Only members of the current group are listed
                    Dim groupMembers As IdbItem = providerParam.Items(dsdbm_items_main.dsdbm_temp_group_member_rec)
                    ' This matches zone and number across the whole working item without
                    ' filtering by group, so it reflects whichever group is loaded there.
                    isListed = (From memberRecord In groupMembers.RecordNumbers
                                Where groupMembers.Fields("DSDBM_GROUP_CHANNEL_ZONE_ID").ValueLong(memberRecord) = intZoneId
                                Where groupMembers.Fields("DSDBM_GROUP_CHANNEL_NR").ValueLong(memberRecord) = intChannelNumber).Any()
                End If

                If Not isListed Then
                    Return False
                End If

                Return True

            End Function

        Return New Types.ForeignKeyRelationship(
            dsdbm_items_main.dsdbm_scan_channel,
            "DSDBM_CHANNEL_CHANNEL_NUMBER",
            "ChannelLabel",
            True,
            filter)
    End Function

    ''' <summary>
    ''' This lists the vote groups a member may point to. Only a scan group that is not a vote
    ''' group and whose type is undefined or normal may have vote group members; any other group
    ''' gets an empty list.
    ''' </summary>
    Public Overridable Function GetMemberVoteGroupRelationship(provider As Iprovider, scanGroupItem As dsdbm_items_main, uiRecordNumber As Integer) As Types.ForeignKeyRelationship
        Dim intGroupRecord As Integer = GetGroupRecordFromMember(provider, uiRecordNumber)
        Dim filterZoneId As Integer = provider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec).Fields("DSDBM_GROUP_CHANNEL_ZONE_ID").ValueLong(uiRecordNumber)

        Dim filter As Func(Of Iprovider, Integer, Boolean) =
            Function(providerParam As Iprovider, recordNumber As Integer)
                'Only includes vote groups
                Dim intGroupType As Integer = providerParam.Items(dsdbm_items_main.dsdbm_scan_groups).Fields("GroupType").ValueLong(intGroupRecord)
                Dim intCurrentScanType As Integer = providerParam.Items(dsdbm_items_main.dsdbm_scan_groups).Fields("ScanType").ValueLong(intGroupRecord)
                Dim intZoneId As Integer

                If intGroupType = pscvcs_groupType_t.PSCVCS_VOTING_GROUP OrElse (intCurrentScanType <> pscvcs_scanType_t.pscvcs_st_undef AndAlso intCurrentScanType <> pscvcs_scanType_t.pscvcs_st_normal) Then
                    Return False
                End If

                With providerParam.Items(scanGroupItem)
                    intZoneId = .Fields("ZoneID").ValueLong(recordNumber)
                End With

                ' When listing from the all groups item, groups in the edited group's own zone
                ' are left out.
                Dim intCurrentZoneId As Integer = providerParam.Items(dsdbm_items_main.dsdbm_scan_groups).Fields("ZoneID").ValueLong(intGroupRecord)

                If scanGroupItem = dsdbm_items_main.dsdbm_rx_group_mgmt And intCurrentZoneId = intZoneId Then
                    Return False
                End If

                ' A candidate must be a vote group in the member's zone.
                If intZoneId = filterZoneId AndAlso providerParam.Items(scanGroupItem).Fields("GroupType").ValueLong(recordNumber) = pscvcs_groupType_t.PSCVCS_VOTING_GROUP Then
                    Return True
                End If

                Return False
            End Function

        Return New Types.ForeignKeyRelationship(
            CInt(scanGroupItem),
            "DSDBM_GROUP_GROUP_NUMBER_UI",
            "GroupLabel",
            True,
            filter)
    End Function

    Public Function GetConventionalChannelsListForZone(provider As Iprovider, comboItems As List(Of String), zoneId As Integer) As Boolean
        Return GetChannelsListForProfiles(provider, gobjLocalTier.ChannelProfile.GetConventionalChannelProfileIds(provider, False).ToArray(), comboItems, zoneId)
    End Function

    Public Function GetTrunkingChannelsListForZone(provider As Iprovider, comboItems As List(Of String), zoneId As Integer) As Boolean
        Return GetChannelsListForProfiles(provider, gobjLocalTier.TrunkedNetwork.GetTrunkedProfileIds(provider).ToArray(), comboItems, zoneId)

    End Function

    ''' <summary>
    ''' An empty profile list yields one empty entry and False.
    ''' GetChannelsInZoneForCurrentScanGroup removes that entry for talkgroups.
    ''' </summary>
    Private Function GetChannelsListForProfiles(provider As Iprovider, profileIds() As Integer, comboItems As List(Of String), zoneId As Integer) As Boolean
        Dim channelItem As IdbItem

        ' empty the items out of the combo box 
        comboItems.Clear()

        If Not profileIds.Any Then
            comboItems.Add(String.Empty)
            Return False
        End If

        channelItem = provider.Items(dsdbm_items_main.dsdbm_scan_channel)

        Dim channelMatches As IEnumerable(Of String) = From channelId In channelItem.RecordNumbers
                                                       Where channelItem.Fields("ZoneID").ValueLong(channelId) = zoneId AndAlso
                                                           profileIds.Contains(channelItem.Fields("ChannelNetworkIdUI").ValueLong(channelId))
                                                       Select channelNumber = channelItem.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(channelId).ToString()

        comboItems.AddRange(channelMatches)
        ' Callers take the first entry that is not yet used, so this order decides which
        ' channel a new member gets.
        CommonGlobals.SortStringsAsNumbers(comboItems)

        Return True
    End Function

    ''' <summary>
    ''' This fills a just-added member row, the last record of the working item, with the first
    ''' unused channel of the kind the scan type needs. scanType -1 reads the current group's
    ''' type; any other value overrides it.
    ''' </summary>
    Public Function OnPostAddProcessingScanGroupMember(objTier As Itier, delegateTier As Itier, objProvider As Iprovider, strGridID As String, Optional scanType As Integer = -1) As Boolean
        Dim groupMembers As IdbItem
        Dim intPresetChannelNr As Integer
        Dim intZoneId As Integer

        Dim blnSuccess As Boolean
        Dim intRecordNumber As Integer
        Dim strError As String = String.Empty

        groupMembers = objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec)
        blnSuccess = False
        If delegateTier.ProviderOwner.PostAddProcessing(objProvider, strGridID) Then
            intRecordNumber = objProvider.Items(dsdbm_items_main.dsdbm_temp_global).Fields("CurrentScanGroup").ValueLong(1)

            If scanType = -1 Then
                scanType = objProvider.Items(dsdbm_items_main.dsdbm_scan_groups).Fields("ScanType").ValueLong(intRecordNumber)
            End If

            If scanType = pscvcs_scanType_t.pscvcs_st_talkgroups Then
                ' The zone output picks the zone the member is taken from. The channel output
                ' is not used here.
                blnSuccess = TrunkingChannelExists(objTier.CurrentProvider, intZoneId, intPresetChannelNr)
            Else
                blnSuccess = ConventionalChannelExists(objTier.CurrentProvider, intZoneId, intPresetChannelNr)
            End If

            If blnSuccess Then
                AddGroupMembership(objTier, intZoneId, scanType, intRecordNumber)
                ' The new row is the last record, so its zone and channel are read at
                ' RecordCount.
                ValidateCurrentGroupForVoting(objTier, groupMembers.RecordCount, groupMembers.Fields("DSDBM_GROUP_CHANNEL_ZONE_ID").ValueLong(groupMembers.RecordCount), groupMembers.Fields("DSDBM_GROUP_CHANNEL_NR").ValueLong(groupMembers.RecordCount))
            Else
                strError = TerminalSupportSoftwareResources.Properties.Resources.AtLeastOneConventionalChannelShouldExistToAddAScanGroupMember
                objTier.Messenger.MsgBox(strError, MsgBoxStyle.Information)
            End If

        End If

        Return blnSuccess
    End Function

    ''' <summary>
    ''' The checks run in this order: confirm removing the in-zone copies (default answer No),
    ''' require a conventional channel, refuse if any member is a group, and drop trunked
    ''' members after confirmation. The in-zone question is asked even if a later check rejects
    ''' the change.
    ''' </summary>
    Public Overridable Function OnChangeScanGroupToVoteGroup(tier As Itier, delegateTier As Itier, recordNumber As Integer) As Boolean
        Dim groupId As Integer
        Dim scanGroup As IdbItem
        Dim strMessage As String

        scanGroup = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_scan_groups)
        groupId = scanGroup.Fields("GroupIDTracker").ValueLong(recordNumber)

        'TMS-3287
        Dim scanType As pscvcs_scanType_t = CType(scanGroup.Fields("ScanType").ValueLong(recordNumber), pscvcs_scanType_t)

        If scanType = pscvcs_scanType_t.pscvcs_st_inZoneGrp Then
            strMessage = TerminalSupportSoftwareResources.Properties.Resources.ChangingTheGroupTypeForThisScanGroupShallRemoveTheInzoneScanGroupsAcrossAllTheZonesdoYouWishToContinu
            If tier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) <> MsgBoxResult.Yes Then
                Return False
            End If
        End If

        If Not ConventionalChannelExists(tier.CurrentProvider) Then
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.VoteGroupRuiresNonTrunkingChannel, MsgBoxStyle.Exclamation)
            Return False
        ElseIf DoesGroupHaveGroupMembers(tier.CurrentProvider, groupId) Then
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotChangeGroupTypeToVoteAsThisGroupContainsVoteMembers, MsgBoxStyle.Exclamation)
            Return False
        ElseIf DoesGroupHaveTrunkedMembers(tier.CurrentProvider, groupId) Then
            If tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ChanngingScanTypeToVoteWillRemoveMembers, MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Return False
            Else
                ' The rebuild replaces every member of the group, conventional ones included,
                ' with one default member.
                RebuildDefaultVoteGroupMemberList(tier, delegateTier, groupId)
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' This clears the group's rows from all three member items, so none survive in the delete
    ''' or vote item, then adds and fills one default member. Passing 0 instead of -1 means the
    ''' group's stored scan type is not read.
    ''' </summary>
    Public Overridable Sub RebuildDefaultVoteGroupMemberList(tier As Itier, delegateTier As Itier, groupId As Integer)
        Dim groupMembers As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec)
        'TMS-2159 TMS-2179
        Dim groupMembersDeleted As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec_delete)
        Dim groupVoteMembers As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec_vote)

        groupMembers.EmptyItemByFilterLong("GroupIDTracker", groupId, True)
        groupMembersDeleted.EmptyItemByFilterLong("GroupIDTracker", groupId, True)
        groupVoteMembers.EmptyItemByFilterLong("GroupIDTracker", groupId, True)

        'Add one default member
        groupMembers.AddRecord()

        OnPostAddProcessingScanGroupMember(tier, delegateTier, tier.CurrentProvider, "GroupMembership", 0)
        tier.Messenger.RefreshGridByUIID("DSDBM_GROUP_CHANNEL_ZONE_ID")

    End Sub

    ''' <summary>
    ''' Sets the initial preset and priority channels of a new scan group.
    ''' A talkgroup scan group is created when there are no conventional channels.
    ''' </summary>
    ''' <param name="delegateTier"></param>
    ''' <param name="provider"></param>
    ''' <param name="gridId"></param>
    ''' <remarks></remarks>
    Public Sub OnPostAddProcessingScanGroup(ByVal delegateTier As Itier, ByVal provider As Iprovider, ByVal gridId As String)
        ' The new group is the last record of the scan groups item.
        Dim scanGroups As IdbItem = provider.Items(dsdbm_items_main.dsdbm_scan_groups)
        Dim intZoneId As Integer
        Dim intCibNr As Integer

        ' Without conventional channels the group starts as a talkgroup group, and the trunked
        ' lookup supplies its zone and channel. Display indicator 4 is set along with it.
        If Not ConventionalChannelExists(provider, intZoneId, intCibNr) Then
            TrunkingChannelExists(provider, intZoneId, intCibNr)
            scanGroups.Fields("ScanType").ValueLong(scanGroups.RecordCount) = pscvcs_scanType_t.pscvcs_st_talkgroups
            scanGroups.Fields("ScanGroupDisplayIndicator").ValueLong(scanGroups.RecordCount) = 4
        End If

        ' The base add processing runs after the type is set and before the preset and
        ' priority channels are written.
        delegateTier.ProviderOwner.PostAddProcessing(provider, gridId)
        ' The preset and both priorities start on the found channel.
        ' OnValidateAddScanGroupRecord refuses a new group when neither channel kind exists.
        UpdateGroupPresetAndPriorityFields(scanGroups, scanGroups.RecordCount, intZoneId, intCibNr)

    End Sub

    ''' <summary>
    ''' These are the candidate member channels for the current group's scan type. For
    ''' talkgroups the trunked numbers come first, followed by the conventional ones.
    ''' </summary>
    Private Sub GetChannelsInZoneForCurrentScanGroup(provider As Iprovider, zoneId As Integer, comboItems As List(Of String))
        Dim conventionlItems As List(Of String)
        Dim currentScantype As pscvcs_scanType_t = GetCurrentScanType(provider)

        comboItems.Clear()

        If currentScantype = pscvcs_scanType_t.pscvcs_st_talkgroups Then
            GetTrunkingChannelsListForZone(provider, comboItems, zoneId)
        End If

        conventionlItems = New List(Of String)

        GetConventionalChannelsListForZone(provider, conventionlItems, zoneId)

        ' For talkgroups, the lone empty entry produced when no conventional profile exists is
        ' dropped, so only real numbers remain.
        If (currentScantype = pscvcs_scanType_t.pscvcs_st_talkgroups AndAlso conventionlItems.Count = 1 AndAlso String.IsNullOrEmpty(conventionlItems(0))) Then
            conventionlItems.Clear()
        End If

        comboItems.AddRange(conventionlItems)

    End Sub

    ''' <summary>
    ''' For a member of type group, the channel number field holds the group number. First
    ''' throws if no scan group in that zone has this number.
    ''' </summary>
    Public Function GetGroupRecordAssignedToGroupMember(provider As Iprovider, recordNumber As Integer) As Integer
        Dim memberItem As IdbItem = provider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec)
        Dim zoneId As Integer = memberItem.Fields("DSDBM_GROUP_CHANNEL_ZONE_ID").ValueLong(recordNumber)
        Dim channelNumber As Integer = memberItem.Fields("DSDBM_GROUP_CHANNEL_NR").ValueLong(recordNumber)
        Dim groupItem As IdbItem = provider.Items(dsdbm_items_main.dsdbm_scan_groups)

        Dim query As IEnumerable(Of Integer) = (From groupRecord In groupItem.RecordNumbers
                                                Where groupItem.Fields("ZoneID").ValueLong(groupRecord) = zoneId AndAlso
                                                    groupItem.Fields("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(groupRecord) = channelNumber
                                                Select groupRecord
                                               )

        Return query.First()

    End Function

    ''' <summary>
    ''' This returns 0 when the working item is empty. Otherwise First throws if no scan group
    ''' carries the member's tracker ID.
    ''' </summary>
    Public Overridable Function GetGroupRecordFromMember(provider As Iprovider, recordNumber As Integer) As Integer
        Dim memberId As Integer

        If provider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec).RecordCount() = 0 Then
            Return 0
        End If

        memberId = provider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec).Fields("GroupIdTracker").ValueLong(recordNumber)
        Dim groupItem As IdbItem = provider.Items(dsdbm_items_main.dsdbm_scan_groups)
        Dim recordNum As Integer = (From groupRecord In groupItem.RecordNumbers
                                    Where groupItem.Fields("GroupIDTracker").ValueLong(groupRecord) = memberId
                                    Select groupRecord).First()
        Return recordNum
    End Function

    ''' <summary>
    ''' Returns the scan type of the current scan group.
    ''' </summary>
    ''' <param name="provider"></param>
    ''' <returns>The scan type of the current scan group.</returns>
    ''' <remarks></remarks>
    Public Function GetCurrentScanType(provider As Iprovider) As pscvcs_scanType_t
        ' CurrentScanGroup in the temp global item is the record of the group being edited.
        Dim intRecordNumber As Integer
        intRecordNumber = provider.Items(dsdbm_items_main.dsdbm_temp_global).Fields("CurrentScanGroup").ValueLong(1)
        Return CType(provider.Items(dsdbm_items_main.dsdbm_scan_groups).Fields("ScanType").ValueLong(intRecordNumber), pscvcs_scanType_t)
    End Function

    ''' <summary>
    ''' Scan groups are searched before all groups. FirstOrDefault gives 0 when nothing matches,
    ''' and 0 is never a record number here, so 0 means not found. An unknown ID gives
    ''' undefined.
    ''' </summary>
    Public Function GetScanTypeById(provider As Iprovider, groupId As Integer) As pscvcs_scanType_t
        Dim groupDefaultGroup As dsdbm_items_main() = {dsdbm_items_main.dsdbm_scan_groups, dsdbm_items_main.dsdbm_rx_group_mgmt}

        For Each groupItemId In groupDefaultGroup
            Dim groupItem As IdbItem
            groupItem = provider.Items(groupItemId)
            Dim recordNumber As Integer = (From record As Integer In groupItem.RecordNumbers
                                           Where groupItem.Fields("GroupIDTracker").ValueLong(record) = groupId
                                           Select record).FirstOrDefault()
            If recordNumber > 0 Then
                Return CType(groupItem.Fields("ScanType").ValueLong(recordNumber), pscvcs_scanType_t)
            End If
        Next

        Return pscvcs_scanType_t.pscvcs_st_undef

    End Function

    ''' <summary>
    ''' A member whose zone and number match a group in the all groups item becomes a vote
    ''' member; otherwise it becomes a scan member. Vote members need the global
    ''' allow-vote-in-scan option. It is switched on here, and the user is told only when it was
    ''' off.
    ''' </summary>
    Friend Sub UpdateMemberType(provider As Iprovider, messenger As ITransMessage, recordNumber As Integer)
        Dim vgroupMembers As IdbItem = provider.Items(dsdbm_items_main.dsdbm_rx_group_mgmt)
        Dim groupMembers As IdbItem = provider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec)
        Dim intMemberZone As Integer
        Dim intMemberChannel As Integer
        Dim matchListIDs As IEnumerable(Of Integer)
        Dim userWasInformed As Boolean

        intMemberZone = groupMembers.Fields("DSDBM_GROUP_CHANNEL_ZONE_ID").ValueLong(recordNumber)
        intMemberChannel = groupMembers.Fields("DSDBM_GROUP_CHANNEL_NR").ValueLong(recordNumber)

        matchListIDs = (From v In vgroupMembers.RecordNumbers
                        Where vgroupMembers.Fields("ZoneID").ValueLong(v) = intMemberZone AndAlso _
                            vgroupMembers.Fields("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(v) = intMemberChannel
                        Select v)

        If matchListIDs.Any Then
            groupMembers.Fields("DSDBM_GROUP_MEMBER_TYPE").ValueLong(recordNumber) = dsdbm_scanGroupMember_t.dsdbm_sgmt_vote

            With provider.Items(dsdbm_items_main.DSDBM_ITEM_UI).Fields("DSDBM_GLOBAL_ALLOW_VOTE_IN_SCAN")
                If .ValueLong(1) = Enum_Global.enumNO Then
                    .ValueLong(1) = Enum_Global.enumYES
                    userWasInformed = True
                End If
            End With

            If userWasInformed Then
                Dim fieldLabel As String = messenger.GetFieldLabel("DSDBM_GLOBAL_ALLOW_VOTE_IN_SCAN")
                messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.Tk0_HasBeenEnabledAsItIsRequiredForScanGroupsWithVoteGroupMembers, MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, fieldLabel)
            End If

        Else
            groupMembers.Fields("DSDBM_GROUP_MEMBER_TYPE").ValueLong(recordNumber) = dsdbm_scanGroupMember_t.dsdbm_sgmt_scan
        End If

    End Sub

    ''' <summary>
    ''' A talkgroup scan group must keep at least one trunked member in the working item.
    ''' </summary>
    Public Function FormValidation(tier As Itier) As Boolean
        Dim scanType As pscvcs_scanType_t = GetCurrentScanType(tier.CurrentProvider)

        If scanType = pscvcs_scanType_t.pscvcs_st_talkgroups Then

            Dim currentMemberProfileIds As IEnumerable(Of Integer) = GetCurrentMemberProfileIds(tier.CurrentProvider)
            Dim trunkedProfileIds As IEnumerable(Of Integer) = gobjLocalTier.TrunkedNetwork.GetTrunkedProfileIds(tier.CurrentProvider).ToArray()

            Dim intersection = currentMemberProfileIds.Intersect(trunkedProfileIds)

            If intersection.Any Then
                Return True
            End If

            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThereMustBeAtLeastOneTrunkedChannelInATalkgroupScanGroup, MsgBoxStyle.Exclamation)
            Return False

        End If

        Return True

    End Function

    ''' <summary>
    ''' This returns the profile IDs of every row in the working item, not filtered by group.
    ''' </summary>
    Private Function GetCurrentMemberProfileIds(provider As Iprovider) As IEnumerable(Of Integer)
        Dim itemMember As IdbItem = provider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec)
        Dim items As Integer() = (From memberRecord In itemMember.RecordNumbers
                                  Select itemMember.Fields("DSDBM_GROUP_MEMBER_CHANNELPROFILE_ID").
                                  ValueLong(memberRecord)).ToArray()
        Return items
    End Function

    ''' <summary>
    ''' The working item is used if it holds a row for the group, else the delete item, else the
    ''' vote item. Only one item is ever read.
    ''' </summary>
    Public Function GetMemberProfileIds(provider As Iprovider, groupId As Integer) As IEnumerable(Of Integer)
        Dim itemMemberAdd As IdbItem = provider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec)
        Dim itemMemberDeleted As IdbItem = provider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec_delete)
        Dim itemMember As IdbItem = provider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec_vote)

        If ItemHasMemberForGroup(itemMemberAdd, groupId) = True Then
            itemMember = itemMemberAdd
        ElseIf ItemHasMemberForGroup(itemMemberDeleted, groupId) = True Then
            itemMember = itemMemberDeleted
        End If

        Return From memberRecord In itemMember.RecordNumbers
               Where itemMember.Fields("GroupIdTracker").
                   ValueLong(memberRecord) = groupId
               Select itemMember.Fields("DSDBM_GROUP_MEMBER_CHANNELPROFILE_ID").
                   ValueLong(memberRecord)

    End Function

    Private Function ItemHasMemberForGroup(item As IdbItem, groupId As Integer) As Boolean
        Return (From recordNumber In item.RecordNumbers
                Where item.Fields("GroupIdTracker").ValueLong(recordNumber) = groupId).Any()
    End Function

    ''' <summary>
    ''' This is called before a member's zone or channel changes. The row still holds the old
    ''' values, which decide whether the member is a priority or preset channel of the current
    ''' group; those slots follow the member to the new channel. It returns False when the user
    ''' declines or a rule fails, and the fields are then left as they were.
    ''' </summary>
    Friend Function UpdateGroupMemberRefs(tier As Itier, zoneId As Integer, newChannelNumber As Integer, memberRecordNumber As Integer) As Boolean
        Dim provider As Iprovider = tier.CurrentProvider
        Dim members As IdbItem = provider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec)
        Dim groupScan As IdbItem = provider.Items(dsdbm_items_main.dsdbm_scan_groups)
        Dim channelNumber As Integer = members.Fields("DSDBM_GROUP_CHANNEL_NR").ValueLong(memberRecordNumber)
        Dim channelZoneId As Integer = members.Fields("DSDBM_GROUP_CHANNEL_ZONE_ID").ValueLong(memberRecordNumber)
        Dim currentGroupRecord As Integer
        Dim blnPriority1 As Boolean
        Dim blnPriority2 As Boolean
        Dim blnPreset As Boolean
        Dim blnGroupPriorityScan As Boolean
        Dim blnGroupPriority2Scan As Boolean
        Dim isUniqueMemberInCurrentGroup As Boolean

        currentGroupRecord = provider.Field("CurrentScanGroup").ValueLong(1)

        provider = Nothing

        With groupScan
            ' The slot flags are set only when IsUniqueMemberInCurrentGroup holds for the old
            ' zone and channel.
            isUniqueMemberInCurrentGroup = Me.IsUniqueMemberInCurrentGroup(tier.CurrentProvider, channelZoneId, channelNumber)
            blnPriority1 = If(IsChannelPriority1(groupScan, currentGroupRecord, channelZoneId, channelNumber) AndAlso isUniqueMemberInCurrentGroup, True, False)
            blnPriority2 = If(IsChannelPriority2(groupScan, currentGroupRecord, channelZoneId, channelNumber) AndAlso isUniqueMemberInCurrentGroup, True, False)
            blnPreset = If(IsChannelPresetTx(groupScan, currentGroupRecord, channelZoneId, channelNumber) AndAlso isUniqueMemberInCurrentGroup, True, False)
            blnGroupPriorityScan = (.Fields("PriorityScan").ValueLong(currentGroupRecord) <> enumNO)
            blnGroupPriority2Scan = (.Fields("DualPriorityScan").ValueLong(currentGroupRecord) <> enumNO)

            ' Unless GroupType_t9k is yes, a priority or preset member cannot change to a vote
            ' group.
            If (blnPriority1 Or blnPriority2 Or blnPreset) _
                And Not tier.CurrentProvider.Field("GroupType_t9k").ValueLong(currentGroupRecord) = enumYES Then
                If GetMemberType(tier.CurrentProvider, zoneId, newChannelNumber) = dsdbm_scanGroupMember_t.dsdbm_sgmt_vote Then
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisGroupMemberChannelIsInUseAsAPriorityScanChannelOrPresetTxChannelCannotUpdateToGroup, MsgBoxStyle.Exclamation)
                    Return False
                End If
            End If

            'TMS-2060
            If (((blnPriority1 And blnGroupPriorityScan) Or (blnPriority2 And blnGroupPriority2Scan) Or blnPreset)) _
               And Not tier.CurrentProvider.Field("GroupType_t9k").ValueLong(currentGroupRecord) = enumYES Then
                ' Confirmation is asked only for a slot in use: a priority whose scanning is
                ' on, or the preset.
                If tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisGroupMemberChannelIsInUseAsAPriorityScanChannelOrPresetTxChannelUpdatingItHereWillAlsoUpdateTheP1, MsgBoxStyle.Information Or MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                    Return False
                End If
            End If

            ' myzone and mynewchan are where the flagged slots go. For a talkgroup group they
            ' may move to another trunked member instead of the new channel.
            Dim myzone As Integer = zoneId
            Dim mynewchan As Integer = newChannelNumber

            If GetCurrentScanType(tier.CurrentProvider) = pscvcs_scanType_t.pscvcs_st_talkgroups AndAlso
                Not gobjLocalTier.Channels.IsTrunkingChannel(tier.CurrentProvider, zoneId, newChannelNumber) Then

                'update our priority to the first trunked entry to avoid a blank
                If blnPriority1 OrElse blnPriority2 Then

                    Dim profileIds As IEnumerable(Of Integer) = gobjLocalTier.TrunkedNetwork.GetTrunkedProfileIds(tier.CurrentProvider).ToArray()

                    ' Another trunked row of the working item, excluding this one, takes over
                    ' the priority, so a talkgroup group never gets a conventional priority
                    ' channel.
                    Dim channel As IEnumerable(Of Integer) = (From record In members.RecordNumbers
                                                              Where profileIds.Contains(members.Fields("DSDBM_GROUP_MEMBER_CHANNELPROFILE_ID").ValueLong(record))
                                                              Where record <> memberRecordNumber)

                    If Not channel.Any Then
                        tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThereMustBeAtLeastOneTrunkedChannelInATalkgroupScanGroup, MsgBoxStyle.Exclamation)
                        Return False
                    End If

                    myzone = members.Fields("DSDBM_GROUP_CHANNEL_ZONE_ID").ValueLong(channel.First())
                    mynewchan = members.Fields("DSDBM_GROUP_CHANNEL_NR").ValueLong(channel.First())
                End If
            End If

            ' Only the flagged slots are written. A preset that moves together with a priority
            ' goes to the same member.
            UpdateGroupPresetAndPriorityFields(groupScan, currentGroupRecord, myzone, mynewchan, blnPriority1, blnPriority2, blnPreset)

            'TMS-2272
            members.Fields("DSDBM_GROUP_MEMBER_CHANNELPROFILE_ID").ValueLong(memberRecordNumber) = FindMemberChannelProfileID(tier, zoneId, newChannelNumber)

        End With

        ValidateVotingOnMemberChange(tier, newChannelNumber, zoneId, channelNumber, memberRecordNumber)

        Return True
    End Function

    ''' <summary>
    ''' This writes the zone, the UI number and the stored number for each selected slot. With
    ''' the defaults, all three slots get the same channel.
    ''' </summary>
    Private Sub UpdateGroupPresetAndPriorityFields(scanGroups As IdbItem, groupRecordNumber As Integer, zone As Integer, channel As Integer, Optional updatePriority1 As Boolean = True, Optional updatePriority2 As Boolean = True, Optional updatePresetTx As Boolean = True)
        If updatePriority1 Then
            scanGroups.Fields("DSDBM_PRIORITY_1CHANNEL_ZONE_ID").ValueLong(groupRecordNumber) = zone
            scanGroups.Fields("Priority1ChannelUI").ValueLong(groupRecordNumber) = channel
            scanGroups.Fields("Priority1Channel").ValueLong(groupRecordNumber) = channel
        End If

        If updatePriority2 Then
            scanGroups.Fields("DSDBM_PRIORITY_2CHANNEL_ZONE_ID").ValueLong(groupRecordNumber) = zone
            scanGroups.Fields("Priority2ChannelUI").ValueLong(groupRecordNumber) = channel
            scanGroups.Fields("Priority2Channel").ValueLong(groupRecordNumber) = channel
        End If

        If updatePresetTx Then
            scanGroups.Fields("DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID").ValueLong(groupRecordNumber) = zone
            scanGroups.Fields("ScanPresetTxChannelUI").ValueLong(groupRecordNumber) = channel
            scanGroups.Fields("ScanPresetTxChannel").ValueLong(groupRecordNumber) = channel
        End If
    End Sub

    ''' <summary>
    ''' This moves a member to newZoneId using the first free channel there.
    ''' UpdateGroupMemberRefs runs before the row's zone and channel are overwritten, because it
    ''' reads the old values from the row to decide which priority and preset slots follow the
    ''' member.
    ''' </summary>
    Public Function UpdateGroupMemberOnZoneChange(tier As Itier, newZoneId As Integer, recordNumber As Integer) As Boolean
        Dim lngNewChannel As Integer = FindFirstUnusedChannelNrinZone(tier, newZoneId, recordNumber)
        Dim intChannelId As Integer
        ' -1 means no suitable channel, and the row is left unchanged.
        If lngNewChannel = -1 Then
            Return False
        Else
            If Not UpdateGroupMemberRefs(tier, newZoneId, lngNewChannel, recordNumber) Then
                Return False
            End If
        End If

        With tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec)
            .Fields("DSDBM_GROUP_CHANNEL_ZONE_ID").ValueLong(recordNumber) = newZoneId
            .Fields("DSDBM_GROUP_CHANNEL_NR").ValueLong(recordNumber) = lngNewChannel

            intChannelId = gobjLocalTier.Channels.GetChannelId(tier, newZoneId, lngNewChannel)
            .Fields("GroupChannelUI").ValueLong(recordNumber) = intChannelId

            .Fields("DSDBM_GROUP_MEMBER_CHANNELPROFILE_ID").ValueLong(recordNumber) = FindMemberChannelProfileID(tier, newZoneId, lngNewChannel)
        End With
        Return True
    End Function

    ''' <summary>
    ''' After a preset or priority zone changes, this selects the first channel that the
    ''' relationship for the matching _T9K field offers. First throws if the new zone offers
    ''' none.
    ''' </summary>
    Public Sub UpdateGroupMemberRefsOnZoneChange(tier As Itier, uiid As String, groupRecordNumber As Integer)
        Dim relationship As IForeignKeyRelationship
        Dim groupScan As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_scan_groups)
        Dim intChannel As Integer
        Dim uiid_part As String
        Dim uiItme_part As String
        Dim uiId_pk As String
        Dim isPreset As Boolean = False

        Select Case UCase(uiid)
            Case "DSDBM_PRIORITY_1CHANNEL_ZONE_ID"
                uiId_pk = "Priority1Channel_T9K"
                uiItme_part = "Priority1ChannelUI"
                uiid_part = "Priority1Channel"
                ' When ScanDefaultTxChannel is 4 for priority 1, or 5 for priority 2, the
                ' preset follows the same zone and channel.
                isPreset = groupScan.Fields("ScanDefaultTxChannel").ValueLong(groupRecordNumber) = 4
            Case "DSDBM_PRIORITY_2CHANNEL_ZONE_ID"
                uiId_pk = "Priority2Channel_T9K"
                uiItme_part = "Priority2ChannelUI"
                uiid_part = "Priority2Channel"
                isPreset = groupScan.Fields("ScanDefaultTxChannel").ValueLong(groupRecordNumber) = 5
            Case "DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID"
                uiId_pk = "ScanPresetTxChannel_T9K"
                uiItme_part = "ScanPresetTxChannelUI"
                uiid_part = "ScanPresetTxChannel"
        End Select

        ' get the foreign key relationship for the primary key id
        relationship = tier.ProviderOwner.GetRelationshipsByUiid(tier.CurrentProvider, uiId_pk, groupRecordNumber)
        intChannel = relationship.GetItems(tier.CurrentProvider).First().Key

        groupScan.Fields(uiItme_part).ValueLong(groupRecordNumber) = intChannel
        groupScan.Fields(uiid_part).ValueLong(groupRecordNumber) = intChannel

        If isPreset Then
            ' uiid names the zone field just changed, so the preset zone is copied from it.
            groupScan.Fields("DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID").ValueLong(groupRecordNumber) = groupScan.Fields(uiid).ValueLong(groupRecordNumber)
            groupScan.Fields("ScanPresetTxChannelUI").ValueLong(groupRecordNumber) = intChannel
        End If

    End Sub

    ''' <summary>
    ''' This picks the channel a member should move to in zoneId: the first candidate number
    ''' that no member in that zone uses. Talkgroup groups also apply the conventional limit and
    ''' the rule that a trunked member must remain. A return of -1 means the move is refused.
    ''' </summary>
    Private Function FindFirstUnusedChannelNrinZone(tier As Itier, zoneId As Integer, memberRecordNumber As Integer) As Integer
        Dim members As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec)
        Dim lngChannel As Integer = -1
        Dim lngGroupChannelNnrs As New List(Of String)
        Dim strChannelMember As String

        Dim objScangroupScanType As pscvcs_scanType_t
        Dim intChannelNumber As Integer
        Dim intZoneid As Integer
        Dim intMemberCount As Integer
        Dim intMemberLimit As Integer
        Dim channels As IEnumerable(Of String)

        Dim lngGroupZoneNnrs As New VLong

        'VLong holds the member channels selected in the zone, sorted for the channel number search
        With lngGroupZoneNnrs
            .Capacity = members.RecordCount
            .Sorted = True
            .Unique = False
        End With

        lngGroupZoneNnrs.AddRange(From record In members.RecordNumbers
                                  Where members.Fields("DSDBM_GROUP_CHANNEL_ZONE_ID").ValueLong(record) = zoneId
                                  Select members.Fields("DSDBM_GROUP_CHANNEL_NR").ValueLong(record))

        GetChannelsInZoneForCurrentScanGroup(tier.CurrentProvider, zoneId, lngGroupChannelNnrs)

        'Find the first channel number that is not already a selected group member
        For Each strChannelMember In lngGroupChannelNnrs
            lngChannel = CInt(strChannelMember)

            If lngGroupZoneNnrs.Find(lngChannel) = -1 Then
                Exit For
            End If

        Next

        objScangroupScanType = GetCurrentScanType(tier.CurrentProvider)

        ' TMS-2099 - when the scan type is talk group, check that changing the channel
        ' will not make the number of conventional channels in the scan group exceed its
        ' maximum conventional channels limit

        If objScangroupScanType = pscvcs_scanType_t.pscvcs_st_talkgroups Then

            ' These are the member's current zone and channel, read before the move.
            intZoneid = members.Fields("DSDBM_GROUP_CHANNEL_ZONE_ID").ValueLong(memberRecordNumber)
            intChannelNumber = members.Fields("DSDBM_GROUP_CHANNEL_NR").ValueLong(memberRecordNumber)
            ' When the member is conventional now and the group is under its limit, the first
            ' free candidate is taken as it is.
            intMemberCount = ConventionalChannelCountInCurrentScanGroup(tier.CurrentProvider)
            intMemberLimit = GetMaximumTalkgroupScanConventionalMembers(tier.CurrentProvider)

            ' TMS-2475
            If Not gobjLocalTier.Channels.IsTrunkingChannel(tier.CurrentProvider, intZoneid, intChannelNumber) AndAlso intMemberCount < intMemberLimit Then
                Return lngChannel
            End If

            ' This deferred query runs over all candidates, and the first trunked candidate in
            ' the zone is chosen when any exists.
            channels = From channelNumber As String In lngGroupChannelNnrs
                       Where gobjLocalTier.Channels.IsTrunkingChannel(tier.CurrentProvider, zoneId, Convert.ToInt32(channelNumber))
                       Select channelNumber

            If Not channels.Any Then
                ' With no trunked channel in the new zone the member must become conventional.
                ' The projected count, current plus 1, must still leave a trunked member and
                ' stay within the limit. Example: 4 members of which 3 are conventional give a
                ' projected 4, which leaves none trunked, so -1 is returned.
                If Not ValidateAtLeastOneTrunkedMember(tier, ConventionalChannelCountInCurrentScanGroup(tier.CurrentProvider) + 1) Then
                    Return -1
                End If

                If intMemberCount < intMemberLimit Then
                    Return lngChannel
                Else
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.SelectedZoneHasNoTrunkedChannelsOnly_Tk0_ConventionalChannelsAreAllowedInATalkgroupScanGroup, MsgBoxStyle.Exclamation, intMemberLimit.ToString())
                    Return -1

                End If

            End If

            lngChannel = Convert.ToInt32(channels.First())

        ElseIf (objScangroupScanType = pscvcs_scanType_t.pscvcs_st_normal Or objScangroupScanType = pscvcs_scanType_t.pscvcs_st_undef) AndAlso lngChannel = -1 Then

            ' For normal or undefined types, -1 here means the zone gave no conventional
            ' candidate; the message names the zone.
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ZoneDoesNotHaveAConventionalChannel, MsgBoxStyle.Exclamation, zoneId.ToString(), gobjLocalTier.Zones.GetZoneLabelForMessage(tier, zoneId))

        End If

        Return lngChannel

    End Function


    ''' <summary>
    ''' This fills the last row of the working item with the first channel of the needed kind in
    ''' lngZoneId that no member in that zone uses, and sets its channel ID and profile. When
    ''' the row is the only member, the group's preset and priorities move to it.
    ''' </summary>
    Private Sub AddGroupMembership(ByVal objTier As Itier, ByVal lngZoneId As Integer, ByVal lngScanType As Integer, ByVal groupRecordNumber As Integer)
        Dim lngChannelNr As Integer
        Dim intCibRecord As Integer
        Dim intChannelId As Integer
        Dim objGroupMember As IdbItem
        Dim objChannels As IdbItem
        Dim intChannelIndex As Integer
        Dim intRecordCount As Integer
        Dim rowsUsed As New VLong
        Dim strChannel As New List(Of String)

        objGroupMember = objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec)

        'VLong holds the member channels selected in the zone, sorted for the channel number search
        With rowsUsed
            .Capacity = intRecordCount
            .Sorted = True
            .Unique = False
        End With

        intRecordCount = objGroupMember.RecordCount

        ' The channel is set to -1 first so the row being filled does not mark its own
        ' previous channel number as used.
        objGroupMember.Fields("DSDBM_GROUP_CHANNEL_NR").ValueLong(intRecordCount) = -1

        For intChannelIndex = 1 To intRecordCount
            If objGroupMember.Fields("DSDBM_GROUP_CHANNEL_ZONE_ID").ValueLong(intChannelIndex) = lngZoneId Then
                rowsUsed.Add(objGroupMember.Fields("DSDBM_GROUP_CHANNEL_NR").ValueLong(intChannelIndex))
            End If
        Next

        If lngScanType = pscvcs_scanType_t.pscvcs_st_talkgroups Then
            GetTrunkingChannelsListForZone(objTier.CurrentProvider, strChannel, lngZoneId)
        Else
            GetConventionalChannelsListForZone(objTier.CurrentProvider, strChannel, lngZoneId)
        End If

        For intChannelIndex = 0 To strChannel.Count - 1
            lngChannelNr = Convert.ToInt32(strChannel(intChannelIndex))
            If rowsUsed.Find(lngChannelNr) = -1 Then
                Exit For
            End If
        Next

        objChannels = objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_cib_rec)
        ' The CIB record supplies the channel ID stored in GroupChannelUI.
        intCibRecord = objChannels.FindMatch(New String() {"DSDBM_CIB_ZONE_ID", "DSDBM_CIB_CHANNEL_NUMBER"}, New Object() {lngZoneId, lngChannelNr}, MatchType.mtFirst)

        intChannelId = objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_cib_rec).Fields("CibChannelID").ValueLong(intCibRecord)

        objGroupMember.Fields("GroupChannelUI").ValueLong(intRecordCount) = intChannelId
        objGroupMember.Fields("DSDBM_GROUP_CHANNEL_NR").ValueLong(intRecordCount) = lngChannelNr
        objGroupMember.Fields("DSDBM_GROUP_CHANNEL_ZONE_ID").ValueLong(intRecordCount) = lngZoneId
        objGroupMember.Fields("DSDBM_GROUP_MEMBER_CHANNELPROFILE_ID").ValueLong(intRecordCount) = FindMemberChannelProfileID(objTier, lngZoneId, lngChannelNr)

        ' Only the first member seeds the preset and priority channels; later members leave
        ' them alone.
        If objGroupMember.RecordCount = 1 Then
            UpdateGroupPresetAndPriorityFields(objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_scan_groups), groupRecordNumber, lngZoneId, lngChannelNr)
        End If
    End Sub

    ''' <summary>
    ''' This decides whether a scan group or a member may be added. When the add is refused it
    ''' shows the reason and returns False; any other item returns False.
    ''' </summary>
    Public Function OnValidateAddScanGroupRecord(itemNumber As dsdbm_items_main, objTier As Itier) As Boolean
        Dim blnOK As Boolean
        Dim lngMaxMembers As Integer
        Dim strError As String = String.Empty

        blnOK = False

        Select Case itemNumber
            Case dsdbm_items_main.dsdbm_scan_groups
                ' A configuration with neither conventional nor trunked channels cannot hold a
                ' scan group.
                If Not ConventionalChannelExists(objTier.CurrentProvider) Then
                    If Not TrunkingChannelExists(objTier.CurrentProvider) Then
                        objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotAddScanGroupForTerminalRepeater, MsgBoxStyle.Exclamation)
                        Return False
                    End If
                End If
                ' check we have not reached the scan group record limit
                blnOK = gobjLocalTier.ScanGroups.GroupCount(objTier) < 300

                If Not blnOK Then
                    strError = TerminalSupportSoftwareResources.Properties.Resources.TheMaximumNumberOf_Tk0_AllowedInThe_Tk1_Is_Tk2_
                    objTier.Messenger.MsgBox(strError, MsgBoxStyle.Exclamation, "Scan Groups", objTier.CurrentTierInfo.Description, 300.ToString())
                Else
                    ' check we have not reached the scan group members limit
                    blnOK = gobjLocalTier.ScanGroups.GroupMemberCountAllGroups(objTier) < clngMAX_SCAN_ALL_MEMBERS
                    If Not blnOK Then
                        strError = TerminalSupportSoftwareResources.Properties.Resources.TheMaximumNumberOfScanGroupMembersAllowedAcrossAllScanGroupsIs_Tk0_NoMoreScanGroupsCanBeAddedUnlessO
                        objTier.Messenger.MsgBox(strError, MsgBoxStyle.Exclamation, CStr(clngMAX_SCAN_ALL_MEMBERS))
                    End If
                End If

            Case dsdbm_items_main.dsdbm_temp_group_member_rec
                With objTier.CurrentProvider
                    'Members of an in-zone scan group are set on the channels
                    If .Items(dsdbm_items_main.dsdbm_scan_groups).Fields("ScanType").ValueLong(.Field("CurrentScangroup").ValueLong(1)) = pscvcs_scanType_t.pscvcs_st_inZoneGrp Then
                        strError = TerminalSupportSoftwareResources.Properties.Resources.ChannelsAreMembersOfAnInzoneScanGroupBasedOnTheInzoneScanMemberFieldChannelsFormSetInzoneScanMemberT
                        objTier.Messenger.MsgBox(strError, MsgBoxStyle.Exclamation)
                        Return False
                    End If
                    If .Items(dsdbm_items_main.dsdbm_scan_groups).RecordCount() <> 0 Then
                        ' get what the maximum scan group members is set to in the Scan Group tier
                        lngMaxMembers = .Items(dsdbm_items_main.dsdbm_scan_groups).Fields("MaxGroupMembers").ValueLong(.Field("CurrentScangroup").ValueLong(1))

                        ' check we have not exceeded the maximum members we can fit in the selected scan group
                        blnOK = objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec).RecordCount < lngMaxMembers
                        If Not blnOK Then
                            strError = TerminalSupportSoftwareResources.Properties.Resources.TheMaximumNumberOfScanGroupMembersAllowedInAScanGroupIsSetTo_Tk0_
                            objTier.Messenger.MsgBox(strError, MsgBoxStyle.Exclamation, CStr(lngMaxMembers))
                        Else
                            ' check we have not reached the scan group members limit
                            blnOK = gobjLocalTier.ScanGroups.GroupMemberCountAllGroups(objTier) < clngMAX_SCAN_ALL_MEMBERS
                            If Not blnOK Then
                                strError = TerminalSupportSoftwareResources.Properties.Resources.TheMaximumNumberOfScanGroupMembersAllowedAcrossAllScanGroupsIs_Tk0_
                                objTier.Messenger.MsgBox(strError, MsgBoxStyle.Exclamation, CStr(clngMAX_SCAN_ALL_MEMBERS))
                            End If
                        End If
                    Else
                        strError = TerminalSupportSoftwareResources.Properties.Resources.PleaseAddAScanGroupBeforeAddingScanGroupMembers
                        objTier.Messenger.MsgBox(strError, MsgBoxStyle.Exclamation)
                        blnOK = False
                    End If
                End With

        End Select

        Return blnOK
    End Function

    ''' <summary>
    ''' This is the member total across all groups. It adds the rows in the working item, the
    ''' delete item rows of other groups, and the vote item counts of groups outside the working
    ''' group's zone.
    ''' </summary>
    Friend Function GroupMemberCountAllGroups(objTier As Itier) As Integer
        Dim rowsPerGroup() As Integer
        Dim groupRecord As Integer
        Dim groupZone As Integer
        Dim lngMemberCount As Integer
        Dim lngIndex As Integer
        Dim groupIndex As Integer
        Dim objProvider As Iprovider
        Dim objAllGroups As IdbItem

        objProvider = objTier.CurrentProvider
        objAllGroups = objProvider.Items(dsdbm_items_main.dsdbm_rx_group_mgmt)
        With objProvider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec)
            lngMemberCount = .RecordCount
            If lngMemberCount <> 0 Then
                ' groupRecord holds the tracker ID of the first working row, not a record
                ' number. It is 0 when the working item is empty.
                groupRecord = .Fields("GroupIdTracker").ValueLong(1)
            End If
        End With

        If groupRecord <> 0 Then
            With objProvider.Items(dsdbm_items_main.dsdbm_scan_groups)
                For lngIndex = 1 To .RecordCount()
                    If .Fields("GroupIDTracker").ValueLong(lngIndex) = groupRecord Then
                        groupZone = .Fields("ZoneID").ValueLong(lngIndex)
                    End If
                Next
            End With
        Else
            ' With no working rows, the current zone takes the place of the group's zone.
            groupZone = objProvider.Items(dsdbm_items_main.dsdbm_config_zones).Fields("ZoneID").ValueLong(objProvider.Field("CurrentZoneNr").ValueLong(1))
        End If
        With objProvider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec_delete)
            For lngIndex = 1 To .RecordCount
                If .Fields("GroupIDTracker").ValueLong(lngIndex) <> groupRecord Then
                    lngMemberCount = lngMemberCount + 1
                End If
            Next
        End With

        If objAllGroups.RecordCount() <> 0 Then
            ' rowsPerGroup is zero-based by group position, so group record groupIndex + 1
            ' pairs with rowsPerGroup(groupIndex).
            rowsPerGroup = CountMembersEachGroup(objTier)

            For groupIndex = 0 To objAllGroups.RecordCount - 1
                'TMS-789 count the members of the groups in the other zones
                If objAllGroups.Fields("ZoneID").ValueLong(groupIndex + 1) <> groupZone Then
                    lngMemberCount += rowsPerGroup(groupIndex)
                End If
            Next
        End If

        objProvider = Nothing
        Return lngMemberCount
    End Function

    ''' <summary>
    ''' This counts vote item rows per group, in all groups record order. Example: trackers 7
    ''' and 12 at records 1 and 2 with three rows carrying 12 give {0, 3}.
    ''' </summary>
    Private Function CountMembersEachGroup(objTier As Itier) As Integer()
        Dim groupToRecords As New Dictionary(Of Integer, Integer)
        Dim groupRecord As Integer
        Dim scanGroupNumber As Integer
        Dim memberCountPerGroup() As Integer

        Dim objAllGroups As IdbItem
        Dim objAllMembers As IdbItem
        With objTier.CurrentProvider
            objAllGroups = .Items(dsdbm_items_main.dsdbm_rx_group_mgmt)
            objAllMembers = .Items(dsdbm_items_main.dsdbm_temp_group_member_rec_vote)
        End With

        If objAllGroups.RecordCount() <> 0 Then
            ReDim memberCountPerGroup(objAllGroups.RecordCount - 1)

            For groupRecord = 1 To objAllGroups.RecordCount
                ' Tracker IDs must be unique, because Dictionary.Add throws on a duplicate
                ' key.
                groupToRecords.Add(objAllGroups.Fields("GroupIdTracker").ValueLong(groupRecord), groupRecord)
            Next

            With objAllMembers.Fields("GroupIDTracker")
                For groupRecord = 1 To .RecordCount
                    ' Every row's tracker must belong to a group in the all groups item; the
                    ' dictionary lookup throws otherwise.
                    scanGroupNumber = groupToRecords(.ValueLong(groupRecord))
                    memberCountPerGroup(scanGroupNumber - 1) += 1
                Next
            End With
        End If

        ' The result is Nothing when there are no groups; the caller shown checks RecordCount
        ' first.
        Return memberCountPerGroup

    End Function


    ''' <summary>
    ''' The value 2 is refused for talkgroup scan groups with the message below. For an
    ''' undefined scan type, 2 also sets the display indicator to 1. Other values always pass.
    ''' </summary>
    Public Function ValidateScanDefault(objTier As Itier, lngNewValue As Integer, lngRecordNr As Integer) As Boolean
        Dim blnValidateOK As Boolean
        Dim lngCurScanType As Integer

        blnValidateOK = True
        With objTier.CurrentProvider
            lngCurScanType = .Items(dsdbm_items_main.dsdbm_scan_groups).Fields("ScanType").ValueLong(lngRecordNr)

            If lngNewValue = 2 Then
                If lngCurScanType = pscvcs_scanType_t.pscvcs_st_undef Then
                    .Items(dsdbm_items_main.dsdbm_scan_groups).Fields("ScanGroupDisplayIndicator").ValueLong(lngRecordNr) = 1
                Else
                    If lngCurScanType = pscvcs_scanType_t.pscvcs_st_talkgroups Then
                        blnValidateOK = False
                        objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.LastFreeNotSupportedAsInitiateCallChannelForTalkgroupScanning, MsgBoxStyle.Exclamation)
                    End If
                End If
            End If
        End With
        Return blnValidateOK
    End Function

    ''' <summary>
    ''' This copies each vote item row's profile from the channel with the same zone and number.
    ''' Rows with no matching channel keep their stored profile.
    ''' </summary>
    Private Sub PopulateChannelProfileIds(tier As Itier)
        Dim memberGroups As IdbItem
        Dim channels As IdbItem
        Dim recordNumber As Integer
        Dim lngMembers(,) As Integer
        Dim lngIndex As Integer
        Dim intMemberTable As Integer()

        Dim intZoneId As Integer
        Dim intRecordNumber As Integer

        With tier.CurrentProvider
            memberGroups = .Items(dsdbm_items_main.dsdbm_temp_group_member_rec_vote)
            channels = .Items(dsdbm_items_main.dsdbm_scan_channel)
        End With

        ' Index 0 of the second dimension is unused, so the indexes match the one-based
        ' records.
        ReDim lngMembers(1, memberGroups.RecordCount)
        For lngIndex = 1 To memberGroups.RecordCount
            lngMembers(0, lngIndex) = memberGroups.Fields("DSDBM_GROUP_CHANNEL_ZONE_ID").ValueLong(lngIndex)
            lngMembers(1, lngIndex) = memberGroups.Fields("DSDBM_GROUP_CHANNEL_NR").ValueLong(lngIndex)
        Next

        For lngIndex = 1 To memberGroups.RecordCount
            ReDim intMemberTable(0)

            If channels.Fields("ZoneID").FindMatchesLong(lngMembers(0, lngIndex), intMemberTable) Then
                For Each recordNumber In intMemberTable
                    intRecordNumber = -1
                    If channels.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(recordNumber) = lngMembers(1, lngIndex) Then
                        intRecordNumber = recordNumber
                        Exit For
                    End If
                Next
                ' -1 means no channel in the zone had this number.
                If intRecordNumber > -1 Then
                    memberGroups.Fields("DSDBM_GROUP_MEMBER_CHANNELPROFILE_ID").ValueLong(lngIndex) = channels.Fields("ChannelNetworkIdUI").ValueLong(intRecordNumber)
                End If

            End If
        Next

        intZoneId = gobjLocalTier.Zones.GetCurrentZoneId(tier.CurrentProvider)
        UpdateFilteredGroups(tier, intZoneId, False)

    End Sub

    Private Sub ValidateVotingOnMemberChange(tier As Itier, newChannelNumber As Integer, zoneId As Integer, channelNumber As Integer, currentRecordNumber As Integer)
        Dim groupMembers As IdbItem
        Dim groupScans As IdbItem
        Dim networkProfiles As IdbItem
        Dim currentGroupId As Integer
        Dim profileId As Integer
        Dim modulation As Integer

        groupScans = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_scan_groups)
        groupMembers = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec)
        networkProfiles = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_network_profile)

        currentGroupId = groupMembers.Fields("GroupIdTracker").ValueLong(1)

        If groupScans.Fields("GroupType").ValueLong(1) = pscvcs_groupType_t.PSCVCS_VOTING_GROUP Then
            'If all members of the vote group are digital the preamble vote system is reset.
            profileId = FindMemberChannelProfileID(tier, zoneId, newChannelNumber)
            modulation = networkProfiles.Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(profileId)

            If modulation <> 0 Then
                If IsCurrentScanGroupMembersDigital(tier, currentGroupId) Then
                    If groupScans.Fields("DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM").ValueLong(currentGroupId) = 1 Then
                        groupScans.Fields("DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM").ValueLong(currentGroupId) = 0
                        tier.CurrentProvider.Field("18.DSDBM_GROUP_MEMBER_CHANNELPROFILE_ID").ValueLong(currentRecordNumber) = profileId
                    End If
                Else
                    ValidateCurrentGroupForVoting(tier, currentRecordNumber, zoneId, newChannelNumber)
                End If
            Else
                'TMS-6394
                ValidateCurrentGroupForVoting(tier, currentRecordNumber, zoneId, newChannelNumber)
            End If

            ValidateCurrentGroupForVoting(tier, currentRecordNumber, zoneId, newChannelNumber)
        End If

    End Sub

    ''' <summary>
    ''' For a vote group, the digital preamble vote system is switched off and its length reset
    ''' to the default as soon as one member's profile has a non-zero modulation type. The row
    ''' at currentRecordNumber is checked with newChannelNumber, and its profile is updated
    ''' first.
    ''' </summary>
    Private Sub ValidateCurrentGroupForVoting(tier As Itier, currentRecordNumber As Integer, zoneId As Integer, newChannelNumber As Integer)
        Dim groupScans As IdbItem
        Dim groupMembers As IdbItem
        Dim grpMemb As Integer
        Dim isoModulation As Boolean = False
        Dim chnMemb As Integer
        Dim modulation As Integer
        Dim profileId As Integer
        Dim memberProfileId As Integer
        Dim networkProfiles As IdbItem

        groupScans = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_scan_groups)
        groupMembers = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec)
        networkProfiles = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_network_profile)

        If groupScans.Fields("GroupType").ValueLong(1) = pscvcs_groupType_t.PSCVCS_VOTING_GROUP Then
            isoModulation = True

            For grpMemb = 1 To groupMembers.RecordCount
                If grpMemb <> currentRecordNumber Then
                    chnMemb = groupMembers.Fields("DSDBM_GROUP_CHANNEL_NR").ValueLong(grpMemb)
                    profileId = FindMemberChannelProfileID(tier, zoneId, chnMemb)
                Else
                    chnMemb = newChannelNumber
                    profileId = FindMemberChannelProfileID(tier, zoneId, chnMemb)
                    groupMembers.Fields("DSDBM_GROUP_MEMBER_CHANNELPROFILE_ID").ValueLong(grpMemb) = profileId
                End If

                memberProfileId = groupMembers.Fields("DSDBM_GROUP_MEMBER_CHANNELPROFILE_ID").ValueLong(grpMemb)
                modulation = networkProfiles.Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(memberProfileId)

                ' The loop stops at the first such member. isoModulation stays True only when
                ' every member's modulation type is 0.
                If modulation <> 0 Then
                    isoModulation = False
                    Exit For
                End If
            Next

            If Not isoModulation Then
                With groupScans.Fields("DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM")
                    .ValueLong(1) = 0
                End With
                With groupScans.Fields("DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM_LENGTH")
                    .ValueLong(1) = CInt(.DefaultValue)
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' This replaces a zone ID in every zone reference field. The two arrays are parallel:
    ''' entry i names a field and its item, for example entry 2 is the preset zone in the scan
    ''' groups item. Both arrays must keep the same length and order.
    ''' </summary>
    Public Sub OnChangeZoneId(objTier As Itier, lngOldID As Integer, lngNewID As Integer)
        Dim lngTable As Integer
        Dim strFldSes() As String = {"DSDBM_GROUP_CHANNEL_ZONE_ID", "DSDBM_GROUP_CHANNEL_ZONE_ID", _
            "DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID", _
            "DSDBM_PRIORITY_1CHANNEL_ZONE_ID", "DSDBM_PRIORITY_2CHANNEL_ZONE_ID", _
            "DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID", _
            "DSDBM_PRIORITY_1CHANNEL_ZONE_ID", "DSDBM_PRIORITY_2CHANNEL_ZONE_ID"}
        Dim lngItemsIDs() As dsdbm_items_main = {dsdbm_items_main.dsdbm_temp_group_member_rec, dsdbm_items_main.dsdbm_temp_group_member_rec_vote, _
            dsdbm_items_main.dsdbm_scan_groups, _
            dsdbm_items_main.dsdbm_scan_groups, dsdbm_items_main.dsdbm_scan_groups, _
            dsdbm_items_main.dsdbm_rx_group_mgmt, _
            dsdbm_items_main.dsdbm_rx_group_mgmt, dsdbm_items_main.dsdbm_rx_group_mgmt}

        For lngTable = 0 To strFldSes.Length - 1
            objTier.CurrentProvider.Items(lngItemsIDs(lngTable)).Fields(strFldSes(lngTable)).ReplaceLong(lngOldID, lngNewID)
        Next
    End Sub

    ''' <summary>
    ''' This counts conventional rows across the whole working item.
    ''' </summary>
    Public Function ConventionalChannelCountInCurrentScanGroup(provider As Iprovider) As Integer
        Return ConventionalChannelCountInScanGroup(provider, GetCurrentMemberProfileIds(provider))
    End Function

    Public Function ConventionalChannelCountInScanGroup(provider As Iprovider, groupId As Integer) As Integer
        Dim profileIds As IEnumerable(Of Integer) = GetMemberProfileIds(provider, groupId).ToArray()

        Return ConventionalChannelCountInScanGroup(provider, profileIds)

    End Function

    ''' <summary>
    ''' Every member whose profile is not trunked is counted, duplicates included. Example:
    ''' profiles {3, 3, 8} with 8 trunked give 2.
    ''' </summary>
    Friend Function ConventionalChannelCountInScanGroup(provider As Iprovider, memberProfileIds As IEnumerable(Of Integer)) As Integer
        Dim trunkedProfileIds As IEnumerable(Of Integer) = gobjLocalTier.TrunkedNetwork.GetTrunkedProfileIds(provider).ToArray()

        Return (From id In memberProfileIds Where Not trunkedProfileIds.Contains(id)).Count()

    End Function

    ''' <summary>Validates a member channel change in a talkgroup scan group.</summary>
    ''' <returns>Returns false if the change exceeds the conventional member limit or leaves no trunked member.</returns>
    Public Function ValidateTalkgroupScanMembers(tier As Itier, zoneId As Integer, channelNumber As Integer, memberRecordNumber As Integer) As Boolean
        Dim channelMemberNumber As Integer
        Dim members As IdbItem

        ' only talk groups need validating
        If GetCurrentScanType(tier.CurrentProvider) <> pscvcs_scanType_t.pscvcs_st_talkgroups Then
            Return True
        End If
        members = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec)
        ' The row still holds the old channel, which is compared with the new channelNumber
        ' below.
        channelMemberNumber = members.Fields("DSDBM_GROUP_CHANNEL_NR").ValueLong(memberRecordNumber)

        ' if a trunking member is changed to a conventional channel then make sure the number of
        ' conventional members in the scan group do not exceed the channel limit
        If gobjLocalTier.Channels.IsTrunkingChannel(tier.CurrentProvider, zoneId, channelMemberNumber) AndAlso Not gobjLocalTier.Channels.IsTrunkingChannel(tier.CurrentProvider, zoneId, channelNumber) Then

            Dim conventionalMemberCount As Integer = ConventionalChannelCountInCurrentScanGroup(tier.CurrentProvider)
            Dim memberLimit As Integer = GetMaximumTalkgroupScanConventionalMembers(tier.CurrentProvider)
            ' When the group is already at the limit, one more conventional member is refused.
            If conventionalMemberCount >= memberLimit Then
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.Only_Tk0_ConventionalChannelsAreAllowedInATalkgroupScanGroup, MsgBoxStyle.Exclamation, memberLimit.ToString)
                Return False
            End If

            ' The projected count, one higher, must still leave a trunked member.
            If Not ValidateAtLeastOneTrunkedMember(tier, conventionalMemberCount + 1) Then
                Return False
            End If
        End If

        Return True
    End Function

    Public Function GetMaximumTalkgroupScanConventionalMembers(provider As Iprovider) As Integer
        ' This is the limit on conventional members, shared by the talkgroup and in-zone
        ' checks.
        Return provider.Items(dsdbm_items_main.DSDBM_ITEM_UI).Fields("DSDBM_TALKGROUP_SCAN_MAX_CONV_MEMBERS").ValueLong(1)
    End Function

    ''' <summary>Checks that at least one member of the scan group remains trunked.</summary>
    ''' <param name="conventionalChannelCount">The projected number of conventional channels in the scan group.</param>
    ''' <returns> Returns true if the number of members is greater than the conventional channel count.</returns>
    Private Function ValidateAtLeastOneTrunkedMember(tier As Itier, conventionalChannelCount As Integer) As Boolean
        ' Example: 4 rows with a projected 4 conventional leave no trunked member, so the
        ' result is False; a projected 3 passes.
        If tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec).RecordCount <= conventionalChannelCount Then
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThereMustBeAtLeastOneTrunkedChannelInATalkgroupScanGroup, MsgBoxStyle.Exclamation)
            Return False
        End If

        Return True

    End Function

    ''' <summary>Checks the talkgroup scan groups for conventional members.</summary>
    ''' <returns> Returns true if a talkgroup scan group has a conventional member.</returns>
    Public Function ConventionalMembersInTalkgroupScanGroups(provider As Iprovider) As Boolean
        ' This looks through the vote item, so every group is covered, not only the one being
        ' edited.
        Dim groups As IdbItem = provider.Items(dsdbm_items_main.dsdbm_rx_group_mgmt)
        Dim members As IdbItem = provider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec_vote)

        Dim talkgroups As IEnumerable(Of Integer) = (From recordNumber In groups.RecordNumbers
                                                     Where groups.Fields("ScanType").ValueLong(recordNumber) = pscvcs_scanType_t.pscvcs_st_talkgroups
                                                     Select groups.Fields("GroupIdTracker").ValueLong(recordNumber)).ToArray()

        Dim trunkedProfileIds As IEnumerable(Of Integer) = gobjLocalTier.TrunkedNetwork.GetTrunkedProfileIds(provider).ToArray()

        Dim query As IEnumerable(Of Integer) = From recordNumber In members.RecordNumbers
                                               Where talkgroups.Contains(members.Fields("GroupIDTracker").ValueLong(recordNumber))
                                               Where Not trunkedProfileIds.Contains(members.Fields("DSDBM_GROUP_MEMBER_CHANNELPROFILE_ID").ValueLong(recordNumber))

        Return query.Any

    End Function

    'TMS-2010 
    Public Function ValidateTrunkedProfileChange(tier As Itier, zoneId As Integer, channelNumber As Integer) As Boolean
        ' This runs before a channel's profile type changes. Every group that holds the
        ' channel as a member is checked, and the first rule broken shows a message and
        ' returns False.
        Dim groupIds As IEnumerable(Of Integer)
        Dim scanGroupMap As Dictionary(Of Integer, Integer)
        Dim groups As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_rx_group_mgmt)
        Dim members As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec_vote)
        scanGroupMap = New Dictionary(Of Integer, Integer)

        For Each groupRecord In groups.RecordNumbers
            ' A group whose tracker is missing here makes the lookup below throw.
            scanGroupMap.Add(groups.Fields("GroupIDTracker").ValueLong(groupRecord), groupRecord)
        Next

        groupIds = From recordNumber In members.RecordNumbers
                   Where members.Fields("DSDBM_GROUP_CHANNEL_ZONE_ID").ValueLong(recordNumber) = zoneId
                   Where members.Fields("DSDBM_GROUP_CHANNEL_NR").ValueLong(recordNumber) = channelNumber
                   Select members.Fields("GroupIdTracker").ValueLong(recordNumber)
                   Distinct

        For Each groupId In groupIds
            Dim groupRecord As Integer = scanGroupMap(groupId)
            Dim scanType As pscvcs_scanType_t = CType(groups.Fields("ScanType").ValueLong(groupRecord), pscvcs_scanType_t)
            Dim memberSummary As ScanGroupMemberSummary = Me.GetScanGroupMemberSummary(tier.CurrentProvider, groupId)

            ' An in-zone group whose trunked count is exactly 1 skips both checks.
            If scanType <> pscvcs_scanType_t.pscvcs_st_inZoneGrp OrElse memberSummary.TrunkedChannelCount <> 1 Then

                ' A channel that is priority 1 or 2 of the group cannot change profile type.
                If Me.IsChannelPriority1(groups, groupRecord, zoneId, channelNumber) OrElse Me.IsChannelPriority2(groups, groupRecord, zoneId, channelNumber) Then
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotChangeProfileTypeOfChannelAsAssignedToGroupAsPriority, MsgBoxStyle.Exclamation)
                    Return False
                End If

                ' At or above the conventional limit, the change is refused.
                If memberSummary.ConventionalChannelCount >= memberSummary.MaximumConventionalChannels Then
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotChangeProfileTypeAsChannelIsScanMemberAndLimitReached, MsgBoxStyle.Information, memberSummary.MaximumConventionalChannels.ToString)
                    Return False
                End If
            End If
        Next

        Return True

    End Function

    ''' <summary>
    ''' A terminal repeater channel cannot be an in-zone scan member, so its flag is cleared
    ''' when its profile changes to that type.
    ''' </summary>
    Public Sub OnChangeChannelProfileId(provider As Iprovider, recordNumber As Integer)
        Dim channels As IdbItem = provider.Items(dsdbm_items_main.ditm_channels)

        Dim profileId As Integer = channels.Fields("ChannelNetworkIdUI").ValueLong(recordNumber)
        Dim modulation As cpapcv_networkModulationType_t = gobjLocalTier.ChannelProfile.GetProfileModulationTypeById(provider, profileId)

        If modulation = cpapcv_networkModulationType_t.DSDBM_APCO_REPEATER_NETWORK Then
            channels.Fields("DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER").ValueLong(recordNumber) = enumNO
        End If

    End Sub

    ''' <summary>
    ''' This is True only when both the priority 1 zone and the displayed priority 1 number
    ''' match.
    ''' </summary>
    Public Function IsChannelPriority1(scanGroups As IdbItem, groupRecordNumber As Integer, zoneId As Integer, channelNumber As Integer) As Boolean
        If (scanGroups.Fields("DSDBM_PRIORITY_1CHANNEL_ZONE_ID").ValueLong(groupRecordNumber) <> zoneId OrElse _
                scanGroups.Fields("Priority1ChannelUI").ValueLong(groupRecordNumber) <> channelNumber) Then
            Return False
        End If

        Return True

    End Function

    Public Function IsChannelPriority2(scanGroups As IdbItem, groupRecordNumber As Integer, zoneId As Integer, channelNumber As Integer) As Boolean
        If (scanGroups.Fields("DSDBM_PRIORITY_2CHANNEL_ZONE_ID").ValueLong(groupRecordNumber) <> zoneId OrElse _
            scanGroups.Fields("Priority2ChannelUI").ValueLong(groupRecordNumber) <> channelNumber) Then
            Return False
        End If

        Return True
    End Function

    Public Function IsChannelPresetTx(scanGroups As IdbItem, groupRecordNumber As Integer, zoneId As Integer, channelNumber As Integer) As Boolean
        If (scanGroups.Fields("DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID").ValueLong(groupRecordNumber) <> zoneId OrElse _
                scanGroups.Fields("ScanPresetTxChannelUI").ValueLong(groupRecordNumber) <> channelNumber) Then
            Return False
        End If

        Return True
    End Function

    Private Function IsUniqueMemberInCurrentGroup(provider As Iprovider, zoneId As Integer, channelNumber As Integer) As Boolean
        Dim groupMembers As IdbItem = provider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec)
        Dim members As IEnumerable(Of Integer) = From record In groupMembers.RecordNumbers
                                                 Where groupMembers.Fields("DSDBM_GROUP_CHANNEL_ZONE_ID").ValueLong(record) = zoneId AndAlso
                                                     groupMembers.Fields("DSDBM_GROUP_CHANNEL_NR").ValueLong(record) = channelNumber

        Return members.HasOnlyOneElement()

    End Function

    ''' <summary>
    ''' This is True when an in-zone scan group has a member on a trunked channel.
    ''' GroupRecordNumber and GroupChannelRecordNum are zero-based, hence scangroup - 1 and + 1.
    ''' Only members with GroupNextMemberRecordNum above 0 count. The cost is groups times
    ''' members.
    ''' </summary>
    Public Function DoesTrunkedInZoneScanningExist(provider As Iprovider) As Boolean

        Dim scanGroups As IdbItem = provider.Items(dsdbm_items_main.dsdbm_scan_groups)
        Dim scangroupMembers As IdbItem = provider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec)

        Dim matches As IEnumerable(Of Integer) = From scangroup In scanGroups.RecordNumbers
                                                 From member In scangroupMembers.RecordNumbers
                                                 Where scanGroups.Fields("ScanType").ValueLong(scangroup) = pscvcs_scanType_t.pscvcs_st_inZoneGrp AndAlso
                                                     scangroupMembers.Fields("GroupRecordNumber").ValueLong(member) = scangroup - 1 AndAlso
                                                     scangroupMembers.Fields("GroupNextMemberRecordNum").ValueLong(member) > 0 AndAlso
                                                     gobjLocalTier.Channels.GetChannelProfileModulationType(provider, scangroupMembers.Fields("GroupChannelRecordNum").ValueLong(member) + 1) = cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK
                                                 Select member

        Return matches.Any()

    End Function


    ''' <summary>
    ''' This shows a warning and returns False when trunked in-zone members exist.
    ''' </summary>
    Public Function NotifyTrunkedInZoneScanning(provider As Iprovider, messenger As ITransMessage) As Boolean
        If DoesTrunkedInZoneScanningExist(provider) Then

            messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TrunkedInZoneScanGroupMembersNotSupportedInOlderDatabaseVersions, MsgBoxStyle.Exclamation, String.Empty)

            'TMS-5546
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' This is True only for the priority channel 1 option and the both priority channels
    ''' option.
    ''' </summary>
    Public Function IsPriorityChannelEnabledForPriorityChannelOption(priorityChannelOption As cpcvgr_priorityChannelOption_t) As Boolean
        If (priorityChannelOption = cpcvgr_pco_priorityChannel1 Or priorityChannelOption = cpcvgr_pco_bothPriorityChannels) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' This validates switching a channel's in-zone member flag. Terminal repeater channels may
    ''' only be switched off, and with no in-zone group nothing else is checked. Switching on
    ''' respects MaxGroupMembers and the conventional limits and may ask before resetting
    ''' priorities. Switching off keeps at least one member and asks when the channel is a
    ''' priority or preset. The group change itself is made here.
    ''' </summary>
    Friend Function ValidateInZoneScanMemberChange(tier As Itier, newValue As pcapps_controlStatus_t, recordNumber As Integer) As Boolean
        Dim channels As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.ditm_channels)
        Dim groups As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_scan_groups)
        Dim allGroups As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_rx_group_mgmt)
        Dim channelNumber As Integer
        Dim currentScanGroupRecord As Integer
        Dim activeZoneId As Integer
        Dim channelProfileId As Integer
        Dim modulation As cpapcv_networkModulationType_t
        Dim prioritesEnabled As Boolean
        Dim maxInzoneScanMember As Integer
        Dim currentInZoneMembers As IEnumerable(Of Integer)

        channelNumber = channels.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(recordNumber)
        activeZoneId = channels.Fields("ZoneID").ValueLong(recordNumber)
        channelProfileId = channels.Fields("ChannelNetworkIdUI").ValueLong(recordNumber)
        modulation = gobjLocalTier.ChannelProfile.GetProfileModulationTypeById(tier.CurrentProvider, channelProfileId)

        If modulation = cpapcv_networkModulationType_t.DSDBM_APCO_REPEATER_NETWORK Then
            If newValue = pcapps_controlStatus_t.PCAPPS_CONTROL_STATUS_YES Then
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotAddThisChannelAsAnInZoneScanGroupMemberAsItIsATerminalRepeaterChannel, MsgBoxStyle.Exclamation)
                Return False
            End If

            Return True
        End If

        ' FindLong gives -1 when no scan group is in-zone.
        currentScanGroupRecord = groups.Fields("ScanType").FindLong(pscvcs_scanType_t.pscvcs_st_inZoneGrp)

        If currentScanGroupRecord = -1 Then
            Return True
        End If

        maxInzoneScanMember = groups.Fields("MaxGroupMembers").ValueLong(currentScanGroupRecord)
        ' This counts flagged rows in the channel item, which holds the zone being edited.
        currentInZoneMembers = (From record In channels.RecordNumbers Where channels.Fields("DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER").ValueLong(record) = enumYES Select record)

        If newValue = pcapps_controlStatus_t.PCAPPS_CONTROL_STATUS_YES Then

            If currentInZoneMembers.Count() >= maxInzoneScanMember Then
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.Only_Tk0_ChannelsCanBeMembersInAnInzoneScanGroup, MsgBoxStyle.Exclamation, CStr(maxInzoneScanMember))
                Return False
            End If

            If Not ValidateNewInZoneMember(tier, currentScanGroupRecord, recordNumber) Then
                Return False
            End If

            ' A trunked member matters only when priority scanning is on. Then both priority
            ' channels must already be trunked, or the user confirms the reset.
            If modulation = cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK Then
                prioritesEnabled = IsPriorityChannelEnabledForPriorityChannelOption(groups.Fields("PriorityScan").ValueLong(currentScanGroupRecord)) Or
                    IsPriorityChannelEnabledForPriorityChannelOption(groups.Fields("DualPriorityScan").ValueLong(currentScanGroupRecord))
            Else
                prioritesEnabled = False
            End If

            If prioritesEnabled Then
                Dim zone1 As Integer = groups.Fields("DSDBM_PRIORITY_1CHANNEL_ZONE_ID").ValueLong(currentScanGroupRecord)
                Dim channel1 As Integer = groups.Fields("Priority1ChannelUI").ValueLong(currentScanGroupRecord)
                Dim zone2 As Integer = groups.Fields("DSDBM_PRIORITY_2CHANNEL_ZONE_ID").ValueLong(currentScanGroupRecord)
                Dim channel2 As Integer = groups.Fields("Priority2ChannelUI").ValueLong(currentScanGroupRecord)

                If Not gobjLocalTier.Channels.IsTrunkingChannel(tier.CurrentProvider, zone1, channel1) OrElse Not gobjLocalTier.Channels.IsTrunkingChannel(tier.CurrentProvider, zone2, channel2) Then
                    If tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.AddingTrunkedMemberToInZoneGroupWillResetPresetChannels, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) <> MsgBoxResult.Yes Then
                        Return False
                    End If
                End If
            End If

            AddInZoneScangroupMember(tier, activeZoneId, channelNumber, recordNumber, channels.Fields("ChannelIDTracker").ValueLong(recordNumber))

        Else

            ' The last flagged channel cannot be switched off.
            If currentInZoneMembers.Count <= 1 Then
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.AtLeastOneChannelMustBeAMemberOfTheInzoneScanGroup, MsgBoxStyle.Exclamation)
                Return False
            End If

            ' In-zone groups can sit in both the scan groups item and the all groups item, so
            ' both are checked.
            If (IsInZonePriorityOrPreset(groups, activeZoneId, channelNumber) OrElse
                IsInZonePriorityOrPreset(allGroups, activeZoneId, channelNumber)) Then
                If tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisGroupMemberChannelIsInUseAsAPriorityScanChannelOrPresetTxChannelUpdatingItHereWillAlsoUpdateTheP1, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) <> MsgBoxResult.Yes Then
                    Return False
                End If
            End If

            RemoveInZoneScangroupMember(tier, channelNumber)

        End If

        Return True
    End Function

    ''' <summary>
    ''' A match counts only where the slot is in effect: priority 1 or 2 with its scan set to
    ''' yes, or the preset when ScanDefaultTxChannel is 0.
    ''' </summary>
    Friend Overridable Function IsInZonePriorityOrPreset(groups As IdbItem, zoneId As Integer, channelNumber As Integer) As Boolean

        For Each groupRecord In groups.RecordNumbers
            If groups.Fields("ScanType").ValueLong(groupRecord) = pscvcs_scanType_t.pscvcs_st_inZoneGrp Then
                Dim priority1 As Boolean = IsChannelPriority1(groups, groupRecord, zoneId, channelNumber)
                Dim priority2 As Boolean = IsChannelPriority2(groups, groupRecord, zoneId, channelNumber)
                Dim preset As Boolean = IsChannelPresetTx(groups, groupRecord, zoneId, channelNumber)
                Dim priority1priorityIsEnabled As Boolean = groups.Fields("PriorityScan").ValueLong(groupRecord) = enumYES
                Dim priority2priorityIsEnabled As Boolean = groups.Fields("DualPriorityScan").ValueLong(groupRecord) = enumYES
                Dim presetIsDefaultChannel As Boolean = groups.Fields("ScanDefaultTxChannel").ValueLong(groupRecord) = 0

                If priority1 AndAlso priority1priorityIsEnabled OrElse
                    priority2 AndAlso priority2priorityIsEnabled OrElse
                    preset AndAlso presetIsDefaultChannel Then
                    Return True
                End If
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' This runs after the flag changed. When switched off, any in-zone priority or preset on
    ''' the channel moves to another eligible channel. When switched on for a trunked channel,
    ''' conventional in-zone members lose their priority slots, because the priority list then
    ''' offers only trunked channels; presets stay where they are.
    ''' </summary>
    Friend Sub InZoneScanMemberChanged(tier As Itier, oldValue As pcapps_controlStatus_t, recordNumber As Integer)
        Dim groups As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_scan_groups)
        Dim allGroups As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_rx_group_mgmt)
        Dim channelItem As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.ditm_channels)
        Dim activeZoneId As Integer
        Dim channelNumber As Integer
        Dim matches As IEnumerable(Of Integer)
        Dim convChannelRecord As Integer
        Dim convChannelNumber As Integer

        If groups.RecordCount = 0 Then
            Return
        End If

        ' This runs before the updates below, which list channels from the scan channel item
        ' rather than the edited channel item.
        gobjLocalTier.Zones.CommitChannelsForCurrentZone(tier)

        activeZoneId = channelItem.Fields("ZoneId").ValueLong(recordNumber)
        channelNumber = channelItem.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(recordNumber)

        If oldValue = pcapps_controlStatus_t.PCAPPS_CONTROL_STATUS_YES Then
            UpdateInZonePresetAndPriority(tier.CurrentProvider, groups, activeZoneId, channelNumber, True)
            UpdateInZonePresetAndPriority(tier.CurrentProvider, allGroups, activeZoneId, channelNumber, True)
        Else
            If gobjLocalTier.Channels.IsTrunkingChannel(tier.CurrentProvider, activeZoneId, channelNumber) Then

                matches = From record In channelItem.RecordNumbers
                          Let number = channelItem.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(record)
                          Where channelItem.Fields("ZoneId").ValueLong(record) = activeZoneId AndAlso
                              channelItem.Fields("DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER").ValueLong(record) = enumYES AndAlso
                              Not gobjLocalTier.Channels.IsTrunkingChannel(tier.CurrentProvider, activeZoneId, number)
                          Select record

                For Each convChannelRecord In matches
                    convChannelNumber = channelItem.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(convChannelRecord)
                    UpdateInZonePresetAndPriority(tier.CurrentProvider, groups, activeZoneId, convChannelNumber, False)
                    UpdateInZonePresetAndPriority(tier.CurrentProvider, allGroups, activeZoneId, convChannelNumber, False)
                Next

            End If

        End If

    End Sub

    ''' <summary>
    ''' For each in-zone group whose priority or preset uses the channel, this moves those slots
    ''' to the first channel the priority list offers. The preset moves only when updatePreset
    ''' is True. First throws if the list is empty.
    ''' </summary>
    Friend Overridable Sub UpdateInZonePresetAndPriority(provider As Iprovider, groups As IdbItem, zoneId As Integer, channelNumber As Integer, Optional updatePreset As Boolean = True)

        For Each groupRecord In groups.RecordNumbers
            If groups.Fields("ScanType").ValueLong(groupRecord) = pscvcs_scanType_t.pscvcs_st_inZoneGrp Then

                Dim priority1 As Boolean = IsChannelPriority1(groups, groupRecord, zoneId, channelNumber)
                Dim priority2 As Boolean = IsChannelPriority2(groups, groupRecord, zoneId, channelNumber)
                Dim preset As Boolean = IsChannelPresetTx(groups, groupRecord, zoneId, channelNumber)

                If preset OrElse priority1 OrElse priority2 Then
                    Dim groupId As Integer = groups.Fields("GroupIDTracker").ValueLong(groupRecord)

                    Dim intZoneId As Integer = groups.Fields("ZoneID").ValueLong(groupRecord)
                    Dim intChannelNumber As Integer = GetPresetPriorityChannelRelationship(provider, groupId, intZoneId, True).GetItems(provider).First().Key

                    Me.UpdateGroupPresetAndPriorityFields(groups, groupRecord, intZoneId, intChannelNumber, priority1, priority2, updatePreset AndAlso preset)
                End If

            End If
        Next

    End Sub

    ''' <summary>
    ''' This applies the conventional limit to a new in-zone member. A trunked channel is
    ''' refused only when conventional members already exceed the limit. A conventional channel
    ''' is refused at the limit when trunked members exist. Example with limit 2: 2 conventional
    ''' and 1 trunked refuse another conventional, while 2 conventional alone accept it.
    ''' </summary>
    Friend Overridable Function ValidateNewInZoneMember(tier As Itier, inZoneRecordNumber As Integer, channelRecordNumber As Integer) As Boolean
        Dim groups As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_scan_groups)
        Dim groupId As Integer = groups.Fields("GroupIDTracker").ValueLong(inZoneRecordNumber)
        Dim memberSummary As ScanGroupMemberSummary = GetScanGroupMemberSummary(tier.CurrentProvider, groupId)

        If gobjLocalTier.Channels.IsTrunkingChannelRecord(tier, channelRecordNumber, dsdbm_items_main.ditm_channels) Then

            If memberSummary.ConventionalChannelCount > memberSummary.MaximumConventionalChannels Then
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotChangeTrunkedChannelToInZoneMemberAsMaximumHasBeenReached, MsgBoxStyle.Exclamation, {memberSummary.MaximumConventionalChannels.ToString()})
                Return False
            End If

        ElseIf memberSummary.ConventionalChannelCount >= memberSummary.MaximumConventionalChannels AndAlso memberSummary.TrunkedChannelCount > 0 Then
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotChangeConventionalChannelToInZoneMemberAsMaximumHasBeenReached, MsgBoxStyle.Exclamation, {memberSummary.MaximumConventionalChannels.ToString()})
            Return False

        End If

        Return True
    End Function

    ''' <summary>
    ''' The trunked count is the total minus the conventional count: 5 members with 2
    ''' conventional give 3 trunked.
    ''' </summary>
    Friend Overridable Function GetScanGroupMemberSummary(provider As Iprovider, groupId As Integer) As ScanGroupMemberSummary
        Dim profileIds() As Integer = GetMemberProfileIds(provider, groupId).ToArray()
        Dim conventionalMemberCount As Integer = ConventionalChannelCountInScanGroup(provider, profileIds)
        Dim trunkMemberCount As Integer = profileIds.Count() - conventionalMemberCount
        Dim maxConventionalMemberCount As Integer = GetMaximumTalkgroupScanConventionalMembers(provider)

        Return New ScanGroupMemberSummary() With {
            .ConventionalChannelCount = conventionalMemberCount,
            .TrunkedChannelCount = trunkMemberCount,
            .MaximumConventionalChannels = maxConventionalMemberCount
        }

    End Function

    ''' <summary>
    ''' A vote group that is itself a member of another group cannot change type.
    ''' </summary>
    Public Overridable Function OnChangeVoteGroupToScan(tier As Itier, recordNumber As Integer) As Boolean
        Dim allGroups As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_rx_group_mgmt)
        Dim groupScan As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_scan_groups)
        Dim scanGroupId As Integer = groupScan.Fields("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(recordNumber)
        Dim currentZoneId As Integer = groupScan.Fields("ZoneID").ValueLong(recordNumber)
        Dim groupMemberRecord As ValidationResult(Of Integer) = IsGroupMemberOfOtherGroup(tier.CurrentProvider, scanGroupId, currentZoneId)
        Dim groupRecord As Integer
        Dim groupLabel As String
        Dim groupUiid As Integer
        Dim zoneId As Integer
        Dim zoneLabel As String

        If groupMemberRecord.Successful Then
            groupRecord = groupMemberRecord.Result
            groupLabel = allGroups.Fields("GroupLabel").ValueString(groupRecord)
            groupUiid = allGroups.Fields("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(groupRecord)
            zoneId = allGroups.Fields("ZoneID").ValueLong(groupRecord)
            zoneLabel = gobjLocalTier.Zones.GetZoneLabelForMessage(tier.CurrentProvider, zoneId)

            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisGroupIsAMemberOfGroup_InZone_CannotChangeType, MsgBoxStyle.Exclamation, groupUiid.ToString(), groupLabel, zoneId.ToString(), zoneLabel)

            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' The result is -1 when no row has this number and zone.
    ''' </summary>
    Private Function GetMemberRecord(membersItem As IdbItem, groupOrChannelNumber As Integer, zoneId As Integer) As Integer
        Dim members As IEnumerable(Of Integer) = From record In membersItem.RecordNumbers
                                                 Where membersItem.Fields("DSDBM_GROUP_CHANNEL_NR").ValueLong(record) = groupOrChannelNumber
                                                 Where membersItem.Fields("DSDBM_GROUP_CHANNEL_ZONE_ID").ValueLong(record) = zoneId
                                                 Select record

        If members.Any Then
            Return members.First()
        End If

        Return -1
    End Function

    ''' <summary>
    ''' This dispatches by direction. A change to vote runs the vote checks, a change from vote
    ''' runs the membership check, and any other change passes.
    ''' </summary>
    Public Overridable Function ValidateGroupType(tier As Itier, delegateTier As Itier, newValue As pscvcs_groupType_t, recordNumber As Integer) As Boolean
        Dim groupScans As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_scan_groups)
        Dim currentValue As pscvcs_groupType_t = CType(groupScans.Fields("GroupType").ValueLong(recordNumber), pscvcs_groupType_t)

        If newValue = pscvcs_groupType_t.PSCVCS_VOTING_GROUP Then
            If Not OnChangeScanGroupToVoteGroup(tier, delegateTier, recordNumber) Then
                Return False
            End If
        ElseIf currentValue = pscvcs_groupType_t.PSCVCS_VOTING_GROUP Then
            If Not OnChangeVoteGroupToScan(tier, recordNumber) Then
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' This searches the delete item, then the vote item, then the working item. The first row
    ''' found names the containing group, returned as its all groups record. A failure carries
    ''' an empty message.
    ''' </summary>
    Friend Overridable Function IsGroupMemberOfOtherGroup(provider As Iprovider, groupNumber As Integer, zoneId As Integer) As ValidationResult(Of Integer)
        Dim allGroups As IdbItem = provider.Items(dsdbm_items_main.dsdbm_rx_group_mgmt)
        Dim memberItems As IdbItem()
        Dim memberItem As IdbItem

        memberItems = {provider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec_delete), provider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec_vote), provider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec)}

        For Each memberItem In memberItems
            Dim record As Integer = GetMemberRecord(memberItem, groupNumber, zoneId)

            If record > 0 Then
                Dim groupId As Integer = memberItem.Fields("GroupIDTracker").ValueLong(record)
                ' First throws if the member's tracker has no group in the all groups item.
                Dim groupRecord As Integer = (From r In allGroups.RecordNumbers
                                              Where allGroups.Fields("GroupIDTracker").ValueLong(r) = groupId
                                              Select r).First()

                Return ValidationResult(Of Integer).Success(groupRecord)
            End If
        Next

        Return ValidationResult(Of Integer).Failure(String.Empty)
    End Function

    ''' <summary>
    ''' This is True when any row of the group in any member item has member type 1, the type
    ''' whose number refers to a group.
    ''' </summary>
    Friend Overridable Function DoesGroupHaveGroupMembers(provider As Iprovider, groupId As Integer) As Boolean
        Dim members As IEnumerable(Of Integer)
        Dim itemsMembers As IdbItem() =
            {provider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec_delete),
                provider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec_vote),
                provider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec)}

        members = From memberItem In itemsMembers
                  From record In memberItem.RecordNumbers
                  Where memberItem.Fields("GroupIDTracker").ValueLong(record) = groupId
                  Where memberItem.Fields("DSDBM_GROUP_MEMBER_TYPE").ValueLong(record) = 1
                  Select record

        If members.Any Then

            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' This reads the working item only.
    ''' </summary>
    Private Function NumberOfMemberTypeInCurrentScanGroup(provider As Iprovider, memberType As dsdbm_scanGroupMember_t) As Integer
        Dim groupMembers As IdbItem = provider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec)
        Dim members As IEnumerable(Of Integer) = From record In groupMembers.RecordNumbers
                                                 Where groupMembers.Fields("DSDBM_GROUP_MEMBER_TYPE").ValueLong(record) = memberType
                                                 Select groupMembers.Fields("DSDBM_GROUP_MEMBER_TYPE").ValueLong(record)
        Return members.Count()
    End Function

    Friend Function ValidateVoteGroupsInCurrentScanGroup(tier As Itier, zoneId As Integer, newValue As Integer, recordNumber As Integer) As Boolean
        ' A scan group may have at most two vote group members. Only a change from a non-vote
        ' member to a vote member is counted against the limit.
        Dim maximumVoteMembersInCurrenScan As Integer = 2
        Dim currentValue As Integer
        Dim groupMembers As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec)
        currentValue = groupMembers.Fields("DSDBM_GROUP_CHANNEL_NR").ValueLong(recordNumber)

        If GetMemberType(tier.CurrentProvider, zoneId, newValue) = dsdbm_scanGroupMember_t.dsdbm_sgmt_vote Then
            If GetMemberType(tier.CurrentProvider, zoneId, currentValue) <> dsdbm_scanGroupMember_t.dsdbm_sgmt_vote Then
                If NumberOfMemberTypeInCurrentScanGroup(tier.CurrentProvider, dsdbm_scanGroupMember_t.dsdbm_sgmt_vote) >= maximumVoteMembersInCurrenScan Then
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotChangeToVoteGroupInScanGroupAsMaximumHasBeenReached, MsgBoxStyle.Exclamation, {maximumVoteMembersInCurrenScan.ToString()})

                    Return False
                End If
            End If
        End If

        Return True
    End Function


    ''' <summary>
    ''' The type is decided by number and zone alone: matching a group in that zone makes it a
    ''' vote member.
    ''' </summary>
    Friend Function GetMemberType(provider As Iprovider, zoneId As Integer, groupOrChannelNumber As Integer) As dsdbm_scanGroupMember_t
        Dim groups As IdbItem = provider.Items(dsdbm_items_main.dsdbm_rx_group_mgmt)
        Dim groupRecords As IEnumerable(Of Integer) = From record In groups.RecordNumbers
                                                      Where groups.Fields("ZoneID").ValueLong(record) = zoneId AndAlso groups.Fields("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(record) = groupOrChannelNumber
                                                      Select record

        If groupRecords.Any() Then
            Return dsdbm_scanGroupMember_t.dsdbm_sgmt_vote
        End If

        Return dsdbm_scanGroupMember_t.dsdbm_sgmt_scan
    End Function

    '''<summary>Returns true if vote groups are members of scan groups.</summary>
    Public Function VoteGroupsInScanGroups(provider As Iprovider, checkCurrentGroup As Boolean) As Boolean
        ' This looks at vote members of undefined or normal groups in the vote item.
        ' checkCurrentGroup also counts the vote members in the working item.
        Dim groups As IdbItem = provider.Items(dsdbm_items_main.dsdbm_rx_group_mgmt)
        Dim groupMembers As IdbItem = provider.Items(dsdbm_items_main.dsdbm_temp_group_member_rec_vote)
        Dim groupRecords As IEnumerable(Of Integer) = (From record In groups.RecordNumbers
                                                       Where groups.Fields("ScanType").ValueLong(record) = pscvcs_scanType_t.pscvcs_st_undef OrElse
                                                           groups.Fields("ScanType").ValueLong(record) = pscvcs_scanType_t.pscvcs_st_normal).ToArray()
        Dim members As IEnumerable(Of Integer) = From record In groupMembers.RecordNumbers
                                                 Where groupRecords.Contains(groupMembers.Fields("GroupIDTracker").ValueLong(record))
                                                 Where groupMembers.Fields("DSDBM_GROUP_MEMBER_TYPE").ValueLong(record) = dsdbm_scanGroupMember_t.dsdbm_sgmt_vote

        If Not members.Any() AndAlso Not (checkCurrentGroup AndAlso NumberOfMemberTypeInCurrentScanGroup(provider, dsdbm_scanGroupMember_t.dsdbm_sgmt_vote) > 0) Then
            Return False
        End If

        Return True
    End Function

    Public Function ValidateChangeVoteInScan(tier As Itier, newValue As dsdbm_enable_t) As Boolean

        ' Allow-vote-in-scan cannot be switched off while any scan group, including the one
        ' being edited, has a vote group member.
        If newValue = dsdbm_enable_t.DSDBM_DISABLED AndAlso gobjLocalTier.ScanGroups.VoteGroupsInScanGroups(tier.CurrentProvider, True) Then

            Dim label As String = tier.Messenger.GetFieldLabel("DSDBM_GLOBAL_ALLOW_VOTE_IN_SCAN")
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.VoteGroupsInScanGroupsRequires_Tk0_ToBeChecked, MsgBoxStyle.Exclamation, label)

            Return False
        End If

        Return True
    End Function
End Class
