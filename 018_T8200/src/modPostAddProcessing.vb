Option Strict Off
Option Explicit On

Imports DorteTia.VB6Library
Imports XpaCore
Imports XpaCore.CommonGlobals
Imports ComVectorLib1
Module modPostAddProcessing
    ''' <summary>
    ''' This function checks if initialisation is required on the newly added record in the grid
    ''' </summary>
    ''' <param name="objTier"></param>
    ''' <param name="delegateTier"></param>
    ''' <param name="Provider"></param>
    ''' <param name="GridID"></param>
    ''' <returns>True if record initialised, False if error in initialisation</returns>
    Public Function CheckAddedRecord(ByVal objTier As Types.Itier, ByVal delegateTier As Types.Itier, ByVal Provider As Types.Iprovider, ByVal GridID As String) As Boolean

        Dim retVal As Boolean

        ' The flag is not cleared here, only restored in Finally, so a change any handler makes to
        ' it is undone on exit, even after an exception.
        Dim blnOLDUpdateUIOnFieldChange As Boolean : blnOLDUpdateUIOnFieldChange = Provider.UpdateUIOnFieldChange

        Try

            retVal = True

            ' A case returns True unless it assigns a result; unknown grids return False.
            Select Case GridID

                'Channels
                Case "Channels9000"
                    UpdateAddedChannel(objTier, Provider)

                    'Zones
                Case "Zones"
                    InitialiseZone(objTier, Provider)

                    'Scan Group
                Case "ScanGroups"
                    AddScanGroup(objTier, Provider)

                    'Group Membership
                Case "GroupMembership"
                    InitScanGrpMember(Provider, objTier)
                    AddGroupMembership(Provider)

                    'Trunking
                Case "TrunkChannelBlocks"
                    AddTrunkChannelBlock(objTier, Provider)

                Case "GroupAddressTrunking"

                    'RQM-431 Grp address handling.
                    retVal = gobjLocalTier.RadioUnitId.AddGroupAddress(objTier, Provider)

                    'Acquisition Authorisation
                Case "AcquisitionAuthorisation"
                    retVal = gobjLocalTier.Acquisition.AddAcquisitionAuthorisation(Provider)

                    'NDD Preference Data
                Case "NDDPreferenceData"
                    retVal = gobjLocalTier.Acquisition.AddNddPreferenceData(Provider)

                Case "FleetStructureDefinition"

                    'RQM-507 - Fleet Structure identity changes.
                    retVal = gobjLocalTier.FleetIdentity.OnPostAddFleetStructure(objTier, Provider)

                Case "ANNInterfleet"
                    AddANNInterfleet(objTier, Provider)

                Case "NormalHuntChannels"

                    'RQM-389 Hunting tidy up.
                    retVal = gobjLocalTier.MPTHuntingParams.OnPostAddNormalHuntChan(objTier, Provider)

                Case "NonApplicableChannels"

                    'RQM-389 Hunting tidy up.
                    retVal = gobjLocalTier.MPTHuntingParams.OnPostAddNonApplicableChan(objTier, Provider)

                Case "SelcallNetworkPresetCalls"
                    InitialiseSelcallNetworkPresetLabel(objTier, Provider)
                    InitialiseSelcallNetworkPresetCall(objTier, Provider, GridID)

                ' The string "SecallAutoAckSequences" is also matched in
                ' InitialiseSelcallNetworkPresetCall, so both must change together.
                Case "SelcallANISequences", "SecallAutoAckSequences", "SelcallEmergencySequences"
                    InitialiseSelcallNetworkPresetCall(objTier, Provider, GridID)

                Case "ChannelPresets"
                    InitialiseSelcallChannelPresetCall(objTier, Provider)

                Case "grdNetworkType"

                    'RQM-390 Add MPT Network identity parameters required for displayed cards that have similar application but different parameters according to the selected MPT Network Type.
                    retVal = gobjLocalTier.MPTNetworks.OnPostAddMPTNetworkIdentity(objTier)

                Case "Selcall9000"

                    retVal = InitialiseSelcallSystem(objTier, delegateTier, GridID)

                    ' Use labels are set only after the selcall system was created.
                    If retVal Then

                        'Create the as- be Partition Upadte associations, for the initialised data.

                        gobjLocalTier.SelcallUtils.SetUseLabels(objTier, objTier.CurrentProvider.Items(29))

                    End If

                Case "DTMFNetworkPresets"
                    gobjLocalTier.DTMF.InitialisePresetSequence(objTier, GridID)
                    ' The result of InitialisePresetSequence is not checked; only the preset
                    ' call's result is returned.
                    retVal = gobjLocalTier.DTMF.InitialisePresetCall(objTier)

                Case "DTMFAniSequences"
                    retVal = gobjLocalTier.DTMF.InitialisePresetSequence(objTier, GridID)

                Case "DTMFEmergencySequences"
                    retVal = gobjLocalTier.DTMF.InitialisePresetSequence(objTier, GridID)

                Case "DTMFChannelPresets"
                    retVal = gobjLocalTier.DTMF.InitialiseChannelPresetCall(objTier)

                Case "DTMF"
                    ' When item 64 has exactly one record and item 66 is empty, a seed record with
                    ' signal system 0 and type 0 is added to item 66.
                    If objTier.CurrentProvider.Items.Item(64).RecordCount = 1 Then

                        Dim objItem As Types.IdbItem

                        objItem = objTier.CurrentProvider.Items.Item(66)

                        If objItem.RecordCount = 0 Then

                            Dim lngRecord As Integer
                            lngRecord = objItem.AddRecord()

                            objItem.Fields.Item("DTMFNetworkPresetSeqSigSysID").ValueLong(lngRecord) = 0
                            objItem.Fields.Item("DTMFNetworkPresetSeqType").ValueLong(lngRecord) = 0

                        End If

                        objItem = Nothing

                    End If

                    objTier.CurrentProvider.Items.Item(63).AddRecord()

                    ' This grid always reports False, even after records were added.
                    retVal = False

                Case "ControlStatus9000"
                    retVal = gobjLocalTier.Statuses.CheckAddedControlStatus(objTier)

                Case "NonControlStatus"
                    retVal = gobjLocalTier.Statuses.AddStatusLabel(objTier)

                    'RQM 1655 Adds the global preset record and sets its name and network information.
                Case "GlobalPreset"
                    retVal = gobjLocalTier.GlobalPresets.OnPostAdd(objTier)

                    If retVal Then

                        retVal = gobjLocalTier.GlobalPresets.SetName(Provider, objTier)

                    End If

                    If retVal Then

                        Dim objItem = gobjLocalTier.GlobalPresets.GetGlobalPresetsItem(objTier)

                        With objItem

                            ' RecordCount is the last record, which is taken as the preset just
                            ' added.
                            Dim curRecord As Integer = .RecordCount()

                            retVal = gobjLocalTier.GlobalPresets.UpdateNetworkId(objTier,
                                                                                 .Fields("DSDBM_GLOBAL_PRESET_ZONE").ValueLong(curRecord),
                                                                                 .Fields("DSDBM_GLOBAL_PRESET_CHAN_GROUP").ValueLong(curRecord),
                                                                                 CType(.Fields("DSDBM_GLOBAL_PRESET_CHANNEL_TYPE").ValueLong(curRecord),
                                                                                       pscmgp_globalPresetsChannelType_t), objItem, curRecord)


                        End With

                    End If

                Case "NetworkPatchCalls"
                    retVal = gobjLocalTier.PatchCalls.AddPatchCall(objTier)

                Case "MptConvModePresets"
                    retVal = gobjLocalTier.MPTConventionalChannels.OnPostAddConvMpdePreset(objTier)

                Case "MptPresetCalls"
                    gobjLocalTier.MPTPresetCalls.OnPostAddPresetCall(objTier)
                    retVal = True

                Case "grdMPTStatusMsg"
                    Call gobjLocalTier.MPTStatusMsg.AddMPTStatusValue(objTier)
                    retVal = True

                Case "grdMPTPresetSDM"
                    gobjLocalTier.DataParams.AddMPTPresetSDM(objTier)
                    retVal = True

                Case "SubAudSignalling"
                    gobjLocalTier.SubAudSignalling.AddSubAudSignalling(objTier)
                    retVal = True

                Case "grdAniDecode"
                    retVal = gobjLocalTier.AniDecode.OnPostAddProcessing(objTier)

                Case "grd5DigitLookup"

                    retVal = gobjLocalTier.FiveDigitLookup.OnPostAddProcessing(objTier)

                Case "DTMFPresets"
                    retVal = True

                Case "Trunked Networks"
                    retVal = gobjLocalTier.MPT.OnPostAddNetwork(objTier)

                Case "MDC1200"
                    retVal = gobjLocalTier.MDC1200.OnPostAddProcessing(objTier)

                Case "TDMAChannels"

                    retVal = gobjLocalTier.TDMA.AddTDMAChannel(objTier)

                Case "ANIIDs"
                    retVal = gobjLocalTier.MDCAniList.PostAddProcessingANIID(objTier, Provider, GridID)

                Case "ANILists"
                    retVal = gobjLocalTier.MDCAniList.PostAddProcessingANIList(objTier, Provider, GridID)

                Case "grdNATLists"

                    gobjLocalTier.NetworkAddressTranslation.PostAddProcessingNATList(objTier, Provider, GridID)
                    retVal = True

                Case "grdNATEntries"

                    'RQM-1385 Handle the Auto inserted NAT Reference record.
                    gobjLocalTier.NetworkAddressTranslation.OnAddNATEntryRecord(Provider)

                    retVal = True

                    'Talkgroups
                Case "TalkgroupSets"
                    retVal = gobjLocalTier.Talkgroups.PostAddProcessingTalkgroupSet(objTier, Provider)

                Case "TalkGroups"

                    retVal = gobjLocalTier.Talkgroups.PostAddProcessingTalkgroup(objTier, Provider)

                    'Call Lists
                Case "CallLists"
                    retVal = gobjLocalTier.CallLists.PostAddProcessingCallList(objTier, Provider, GridID)

                Case "CallIDs"
                    retVal = gobjLocalTier.CallLists.PostAddProcessingCallID(objTier, Provider, GridID)

                    'Status Lists
                Case "StatusLists"
                    retVal = gobjLocalTier.StatusLists.PostAddProcessingStatusList(objTier, Provider, GridID)

                Case "StatusIDs"
                    retVal = gobjLocalTier.StatusLists.PostAddProcessingStatusID(objTier, Provider, GridID)

                Case "GpsDisplayOptions"

                    retVal = gobjLocalTier.GPS.PostAddGpsDisplayOption(objTier.CurrentProvider)

                Case "ReportTriggers"

                    retVal = gobjLocalTier.GPS.PostAddProfile(objTier.CurrentProvider)

                Case "AutoDistanceSpeedThresholds"

                    retVal = gobjLocalTier.GPS.PostAddDistanceSpeedThreshold(objTier.CurrentProvider)

                Case Else
                    retVal = False

            End Select

        Finally

            Provider.UpdateUIOnFieldChange = blnOLDUpdateUIOnFieldChange

        End Try

        Return retVal

    End Function

    ''' <summary>
    ''' Checks if the record inserted at the specified index initialisation is required.
    ''' </summary>
    ''' <param name="tier"></param>
    ''' <param name="provider"></param>
    ''' <param name="gridID"></param>
    ''' <returns>True if initialised successfully, else false</returns>
    Public Function CheckInsertedRecord(ByVal tier As Types.Itier, ByVal provider As Types.Iprovider, ByVal gridID As String, ByVal recordNr As Integer) As Boolean
        Dim oldUpdateUIOnFieldChangeValue As Boolean : oldUpdateUIOnFieldChangeValue = tier.CurrentProvider.UpdateUIOnFieldChange
        Dim returnValue As Boolean
        Try
            ' Unlike in CheckAddedRecord, field-change UI updates are off for the whole insert
            ' handling and restored in Finally. Grids not listed here return False on insert.
            tier.CurrentProvider.UpdateUIOnFieldChange = False
            returnValue = True
            Select Case gridID
                'Channels
                Case "Channels9000"
                    UpdateAddedChannel(tier, provider, recordNr)
                Case "TrunkChannelBlocks"
                    InsertTrunkChannelBlock(tier, provider, recordNr)
                ' An empty Case in VB does not fall through, so this grid does nothing and returns
                ' True.
                Case "GroupAddressTrunking"
                Case "AcquisitionAuthorisation"
                    returnValue = gobjLocalTier.Acquisition.AddAcquisitionAuthorisation(provider)
                Case "NDDPreferenceData"
                    returnValue = gobjLocalTier.Acquisition.AddNddPreferenceData(provider)
                Case "ChannelPresets"
                    InitialiseSelcallChannelPresetCall(tier, provider, recordNr)
                Case "TDMAChannels"
                    returnValue = gobjLocalTier.TDMA.InsertTDMAChannel(tier, recordNr)
                Case "Trunked Networks"
                    returnValue = gobjLocalTier.MPT.OnPostRepeatMPTNetwork(tier, recordNr)
                Case "Zones"
                    'RQM-1180 validates the sort order fields on insert of a zone\channel in between other zones\channels 
                    gobjLocalTier.ZoneIdInvariant.CheckSortOrderAndSequence(provider.Items(1119))
                Case Else
                    returnValue = False
            End Select
        Finally
            tier.CurrentProvider.UpdateUIOnFieldChange = oldUpdateUIOnFieldChangeValue
        End Try

        Return (returnValue)
    End Function

    ''' <summary>
    ''' This functions initialises zone record
    ''' </summary>
    ''' <param name="objTier"></param>
    ''' <param name="objProvider"></param>
    ''' <remarks></remarks>
    Private Sub InitialiseZone(ByVal objTier As Types.Itier, ByVal objProvider As Types.Iprovider)

        Dim strChannelLabelDefault As String = String.Empty
        Dim strZoneLabelDefault As String = String.Empty
        Dim strFFLabel As String = String.Empty

        Dim intNoFields As Integer, intSelectedZoneRec As Integer

        Dim intZoneID As Integer, intChanRec As Integer
        Dim lngChannelNr As Integer = 0

        Dim objCibTable As clsCIB

        Dim intGroupChanItemIndex As Integer
        Dim intMatchingRecNr As Integer
        Dim intNetworkRec As Integer
        Dim intChannelNetworkId As Integer
        Dim intNetowrkId As Integer
        Dim blnOLDDisplayMSGS As Boolean
        Dim lngNewChanNrRec As Integer

        Dim lngNewGroupID As Integer
        Dim UUIDArray() As Integer  'RQM-428
        Dim IsGroupIDCheck As Boolean         'RQM-428

        Dim oldUpdateUIOnFieldChangeValue As Boolean
        Dim flgRestoreOldUpdateValue As Boolean = False

        Try
            Dim zoneItem As Types.IdbItem = objProvider.Items.Item(1119)
            Dim channelItem As Types.IdbItem = objProvider.Items.Item(5)
            Dim groupChanItem As Types.IdbItem = objProvider.Items.Item(1123)
            Dim huntGroupItem As Types.IdbItem = objProvider.Items.Item(18)
            Dim scanPresetTXItem As Types.IdbItem = objProvider.Items.Item(1018)

            intNoFields = zoneItem.RecordCount
            ' intNoFields is the last zone record, taken as the new zone, and it gets the first
            ' unused ZoneID.
            intZoneID = zoneItem.Fields.Item("ZoneID").UnusedIDs(0)

            oldUpdateUIOnFieldChangeValue = objProvider.UpdateUIOnFieldChange
            ' The flag tells Finally whether the saved value still needs restoring. It is cleared
            ' once the value is restored in the normal path.
            flgRestoreOldUpdateValue = True
            objProvider.UpdateUIOnFieldChange = False

            zoneItem.Fields.Item("ZoneID").ValueLong(intNoFields) = intZoneID

            ' RQM-880, when we are initialising a zone, whether it is a creation of a new zone or the initialisation of the original zone,
            ' we need to first check at reset the sort order, which by rights should only be necessary for a new zone insertion into a set of existing zones,
            ' but on initialisatio of the original zone, this is also necessary to set the starting sort order value of 1.
            gobjLocalTier.ZoneIdInvariant.CheckSortOrderAndSequence(objProvider.Items(1119))

            'Reset flag that updates the update table.
            objProvider.UpdateUIOnFieldChange = oldUpdateUIOnFieldChangeValue
            flgRestoreOldUpdateValue = False

            strChannelLabelDefault = TerminalSupportSoftwareResources.Properties.Resources.Zone_Tk0_
            strZoneLabelDefault = TerminalSupportSoftwareResources.Properties.Resources.Zn_Tk0_

            strFFLabel = String.Format(strChannelLabelDefault, intZoneID)

            'Initialise the zone label.
            zoneItem.Fields.Item("ZoneLabel").ValueString(intNoFields) = gobjLocalTier.AlphaLabelUtil.GetNewLabel(intNoFields, zoneItem, strFFLabel, "ZoneLabel", strChannelLabelDefault, strZoneLabelDefault, intZoneID)

            Dim intNewChannelID As Integer = UnheldChannelID(groupChanItem.Fields.Item("ChannelIDTracker"), channelItem.Fields.Item("ChannelIDTracker"))
            intSelectedZoneRec = objProvider.Field("CurrentZoneNr").ValueLong(1)

            ' RQM_1039 only level 3 should ever have a zoneid = 0.
            If intSelectedZoneRec > intNoFields Then
                ' For example, with 5 zones and CurrentZoneNr 7 the selection becomes 4, and 0
                ' becomes 1 below.
                intSelectedZoneRec = intNoFields - 1
            End If

            If intSelectedZoneRec = 0 Then
                intSelectedZoneRec = 1
            End If

            objProvider.Field("CurrentZoneNr").ValueLong(1) = intSelectedZoneRec


            'Create the new channel record.
            objTier.Messenger.AddRecord("ChannelId_t9k", "Channels9000", channelItem.RecordCount)

            intChanRec = channelItem.RecordCount
            'Zone channels list updated
            channelItem.Fields.Item("ZoneID").ValueLong(intChanRec) = intZoneID

            'RQM-1181 Because we only want to initialise the Channel based fields in the channel mapping table
            'we just initialise the normal fields on the channel, then copy only the channel specific fields from
            'the channel (INTCHAN_REC) to channel mapping (INTCHAN9000_REC)
            'Initialise the record
            'Set the label and short label
            channelItem.Fields.Item("ChannelLabel").ValueString(intChanRec) = gobjLocalTier.ZoneChannels.GetNewGroupChannelLabel(objProvider, channelItem.Fields.Item("ChannelLabel"), intChanRec, channelItem.Fields.Item("ChannelLabel").DefaultValueString, objTier, TerminalSupportSoftwareResources.Properties.Resources.Ch_Tk0_, TerminalSupportSoftwareResources.Properties.Resources.Channel_Tk0_, 1, True)

            lngNewChanNrRec = groupChanItem.AddRecord()

            channelItem.CopyRecordToItem(intChanRec, groupChanItem, lngNewChanNrRec)


            ' For any zone except the first, the item 5 record only seeds the group channel copy
            ' and is deleted below; the first zone keeps it.
            If intNoFields <> 1 Then
                Dim intSelectedZoneId As Integer = zoneItem.Fields.Item("ZoneID").ValueLong(intSelectedZoneRec)

                If channelItem.Fields.Exists("DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER") Then

                    channelItem.Fields.Item("DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER").ValueLong(intChanRec) = 0

                    lngChannelNr = channelItem.Fields.Item("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(intChanRec)

                    Dim arrGroupChanMatch(1) As Types.IdbItem
                    Dim idxGroupChanMatch As Integer

                    arrGroupChanMatch(0) = huntGroupItem
                    arrGroupChanMatch(1) = scanPresetTXItem

                    For idxGroupChanMatch = 0 To 1

                        Dim itefItemTieGroupChanMatch As Types.IdbItem = arrGroupChanMatch(idxGroupChanMatch)

                        ' Records are visited in reverse so that a deletion does not shift the
                        ' numbers of records still to be visited.
                        For Each intMatchingRecNr In itefItemTieGroupChanMatch.RecordNumbers.Reverse()

                            If itefItemTieGroupChanMatch.Fields.Item("DSDBM_GROUP_CHANNEL_ZONE_ID").ValueLong(intMatchingRecNr) = intSelectedZoneId Then


                                If itefItemTieGroupChanMatch.Fields.Item("DSDBM_GROUP_CHANNEL_NR").ValueLong(intMatchingRecNr) = lngChannelNr Then

                                    itefItemTieGroupChanMatch.DeleteRecord(intMatchingRecNr)
                                End If
                            End If
                        Next
                    Next
                End If

                channelItem.Fields.Item("ZoneID").ValueLong(intChanRec) = intSelectedZoneId

                blnOLDDisplayMSGS = objTier.Messenger.DisplayMessages
                ' Delete messages are shown only when a debugger is attached, and the old setting
                ' is restored straight after.
                objTier.Messenger.DisplayMessages = Debugger.IsAttached
                objTier.Messenger.DeleteRecord("ChannelId_t9k", "Channels9000", intChanRec)
                objTier.Messenger.DisplayMessages = blnOLDDisplayMSGS

            End If

            'Update ChannelId Field
            groupChanItem.Fields.Item("ChannelIDTracker").ValueLong(lngNewChanNrRec) = intNewChannelID

            ' From here on, intSelectedZoneRec holds a zone ID rather than a record number.
            intSelectedZoneRec = objProvider.Items.Item(1107).Fields("CurrentZoneNr").ValueLong(1)
            intSelectedZoneRec = zoneItem.Fields("ZoneId").ValueLong(intSelectedZoneRec)

            objCibTable = gobjLocalTier.CibTable

            Dim ChannelNumberToBeUsedForCib As Integer

            If objProvider.Items(38).Fields("DSDBM_ACROSS_ZONE_CHANNEL_DIALLING").ValueLong(1) = 1 Then

                'RQM-601
                'When across Zone Channel Dialling is enabled then the next available ChannelNumber 
                'may not be the Next available channel number of the Zone channel being added 

                Dim stmlstAvailableChannelNumbers As New List(Of String)

                GetComboItemsByUIID(objTier, objProvider, "DSDBM_CHANNEL_CHANNEL_NUMBER",
                                                           1, stmlstAvailableChannelNumbers)


                If (stmlstAvailableChannelNumbers.Count > 0) Then

                    ChannelNumberToBeUsedForCib = CType(stmlstAvailableChannelNumbers(0), Integer)

                    ' A leading 0 in the list is skipped when another entry exists, the same rule
                    ' GetNextChannelNumber uses.
                    If ChannelNumberToBeUsedForCib = 0 And stmlstAvailableChannelNumbers.Count > 1 Then
                        ChannelNumberToBeUsedForCib = CType(stmlstAvailableChannelNumbers(1), Integer)
                    End If
                End If
            Else
                ChannelNumberToBeUsedForCib = objProvider.Items(7).Fields("DSDBM_CIB_CHANNEL_NUMBER").DefaultValueLong
            End If

            ' The last argument is True only for the first zone.
            objCibTable.AddCibRecord(objTier, intZoneID, intNewChannelID, ChannelNumberToBeUsedForCib, intNoFields = 1)


            groupChanItem.Fields.Item("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(lngNewChanNrRec) = ChannelNumberToBeUsedForCib

            Dim chanIds(1) As Types.IdbField
            chanIds(0) = groupChanItem.Fields.Item("ZoneID")
            chanIds(1) = groupChanItem.Fields.Item("DSDBM_CHANNEL_CHANNEL_NUMBER")

            ' This keeps group channel records ordered by zone, then by channel number.
            groupChanItem.SortValuesByField(chanIds, -1)

            objCibTable = Nothing

            'Do not search for Scan Type if current network it is not a Conventional network
            'Does a Scan Type exist. If so create a default scanning Group

            intNetworkRec = objProvider.Items.Item(16).FindMatch(New String() {"ScanType", "ZoneId"}, New Object() {pscvcs_scanType_t.pscvcs_scanType_conventionalChannels, intSelectedZoneRec}, Types.MatchType.mtFirst)
            ' A match exists only when the selected zone has a conventional-channel scan group.
            If intNetworkRec > 0 Then

                'RQM-676 Changes to remove the value of ChannelNetworkIDUI based on Modulation Type
                'RQM-689 We change setting of ChannelNetworkIDUI based on Modulation Type

                If objTier.TierName <> "TM8200" And objTier.TierName <> "TM9300" Then

                    intChannelNetworkId = groupChanItem.Fields.Item("ChannelNetworkIDUI").ValueLong(lngNewChanNrRec)
                    ' The record number found in item 21 indexes item 200, so the two items are
                    ' read with the same record numbering.
                    intNetowrkId = objProvider.Items(21).Fields("NetworkIDTracker").FindLong(intChannelNetworkId)

                    IsGroupIDCheck = True

                    If objProvider.Items.Item(200).Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(intNetowrkId) = 3 Then

                        ' A channel on a network with modulation type 3 is moved to the first
                        ' network of type 0 to 2. If none exists, the channel is not marked as a
                        ' scan member.
                        If objProvider.Items.Item(200).Fields("DSDBM_NETWORK_MODULATION_TYPE").FindMatchesRangeLong(0, 2, UUIDArray) Then

                            groupChanItem.Fields.Item("ChannelNetworkIDUI").ValueLong(lngNewChanNrRec) = objProvider.Items.Item(21).Fields.Item("NetworkIDTracker").ValueLong(UUIDArray(0))
                            groupChanItem.Fields.Item("DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER").ValueLong(lngNewChanNrRec) = 1
                        Else
                            IsGroupIDCheck = False
                        End If
                    Else
                        groupChanItem.Fields.Item("DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER").ValueLong(lngNewChanNrRec) = 1
                    End If

                Else
                    ' Without a modulation check the channel is the new in-zone group's member,
                    ' and the tidy up below keeps the current zone's members.
                    IsGroupIDCheck = True
                    groupChanItem.Fields.Item("DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER").ValueLong(lngNewChanNrRec) = 1
                End If

                ' this is a Tidy up - RQM-681 - As zone has only one scangroup we only need up to 1 scangroup
                If huntGroupItem.RecordCount <> 0 Then
                    If IsGroupIDCheck <> True Then
                        huntGroupItem.DeleteRecord(huntGroupItem.RecordCount)
                    End If
                End If

                lngNewGroupID = gobjLocalTier.ScanGroups.AddInZoneScangroup(objTier, intZoneID, intNetworkRec, False)

                ' The value returned by AddInZoneScangroup is used as a record number in item
                ' 1016.
                intGroupChanItemIndex = objProvider.Items(1016).Fields("GroupIDTracker").ValueLong(lngNewGroupID)
                gobjLocalTier.ScanGroups.AddInZoneScangroupMembers(objTier, False, intZoneID, lngNewGroupID, intGroupChanItemIndex)

            End If
            ' Selectors are built only when item 218 exists.
            If objProvider.Items.Exists(218) Then

                'Construct the new zone selector.
                gobjLocalTier.Selectors.ConstructSelectorForZone(objTier, intNoFields, False)

            End If

            'RQM-780 Add zone sorting
            gobjLocalTier.ThreeWaySelector.OnAddZone(objTier)

        Finally

            'RQM-1181 This just resets the UpdateUI flag, if set to true earlier, back to true.
            If flgRestoreOldUpdateValue Then
                objTier.CurrentProvider.UpdateUIOnFieldChange = oldUpdateUIOnFieldChangeValue
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Initialises Scan group when a scan group is added
    ''' </summary>
    ''' <param name="objTier"></param>
    ''' <param name="objProvider"></param>
    ''' <remarks></remarks>
    Private Sub AddScanGroup(ByRef objTier As Types.Itier, ByRef objProvider As Types.Iprovider)
        Dim intRecordNr As Integer, intSearchIndex As Integer
        Dim intNewGrpID As Integer
        Dim lngTempGroupChannelNr As Integer
        Dim UI_FF_Value As String = String.Empty
        Dim lngCurrentSelectedZone As Integer

        'Get the Scan Group now
        Dim objScngrpItem As Types.IdbItem = objProvider.Items.Item(16)

        ' The new group is the last record of item 16, and its record number seeds the default
        ' label.
        intRecordNr = objScngrpItem.RecordCount

        'Need to initialise the extended label.
        UI_FF_Value = String.Format(TerminalSupportSoftwareResources.Properties.Resources.Group_Tk0_, intRecordNr)
        objScngrpItem.Fields.Item("GroupLabel").ValueString(intRecordNr) = gobjLocalTier.ZoneChannels.GetNewGroupChannelLabel(objProvider, objScngrpItem.Fields.Item("GroupLabel"), intRecordNr, UI_FF_Value, objTier, TerminalSupportSoftwareResources.Properties.Resources.Grp_Tk0_, TerminalSupportSoftwareResources.Properties.Resources.Group_Tk0_, intRecordNr, False)

        Dim grpUnusedId = objProvider.Items.Item(1016).Fields.Item("GroupIDTracker")
        intNewGrpID = grpUnusedId.UnusedIDs(0)

        'First find a new Group ID and and remove from the unused id list: one that no group of the
        'zone shown (16) or of any zone (1016) holds, as emptying 16 for another zone frees its IDs.
        While (objProvider.Items.Item(1016).RecordCount <> 0) And (objScngrpItem.Fields.Item("GroupIDTracker").FindLong(intNewGrpID) <> -1 OrElse grpUnusedId.FindLong(intNewGrpID) <> -1)

            'Find and remove this key from the unused keys list.
            intSearchIndex = grpUnusedId.UnusedIDs.Find(intNewGrpID)

            If (intSearchIndex <> -1) Then
                grpUnusedId.UnusedIDs.Remove(intSearchIndex)
            End If

            'Add search index
            grpUnusedId.UsedIDs.Add(intNewGrpID)

            intNewGrpID = grpUnusedId.UnusedIDs(0)

        End While

        objScngrpItem.Fields.Item("GroupIDTracker").ValueLong(intRecordNr) = intNewGrpID

        Dim lngUnusedIDSearch = grpUnusedId.UnusedIDs.Find(intNewGrpID)

        If (lngUnusedIDSearch <> -1) Then

            grpUnusedId.UnusedIDs.Remove(lngUnusedIDSearch)

        End If

        grpUnusedId.UsedIDs.Add(intNewGrpID)

        ' CurrentZoneNr is a record number; it is turned into that zone's ID before being stored
        ' on the group.
        lngCurrentSelectedZone = objProvider.Field("CurrentZoneNr").ValueLong(1)
        lngCurrentSelectedZone = objProvider.Items.Item(1119).Fields("ZoneID").ValueLong(lngCurrentSelectedZone)

        'New group added to a zone
        objScngrpItem.Fields.Item("ZoneID").ValueLong(intRecordNr) = lngCurrentSelectedZone
        ' A zone's first group takes the schema's record default, a new file's in-zone group (scan
        ' type 2); an added group is of the field's default type, as the tier makes the in-zone
        ' groups itself (AddInZoneScangroup), and its first member is added below.
        objScngrpItem.Fields.Item("ScanType").ResetToDefault(intRecordNr)

        ' Group numbers are drawn from the channel-number pool of item 5, so the number is moved
        ' from unused to used there.
        Dim channelNumberUnusedId = objProvider.Items.Item(5).Fields.Item("DSDBM_CHANNEL_CHANNEL_NUMBER")

        Dim newChannelNumber As Integer = GetNextChannelNumber(channelNumberUnusedId)

        Dim inUsedIndex As Integer

        objScngrpItem.Fields.Item("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(intRecordNr) = newChannelNumber

        'Remove from UnusedId Vector
        inUsedIndex = channelNumberUnusedId.UnusedIDs.Find(newChannelNumber)

        If inUsedIndex <> -1 Then
            channelNumberUnusedId.UnusedIDs.Remove(inUsedIndex)
        End If

        'Add to Vector
        inUsedIndex = channelNumberUnusedId.UsedIDs.Find(newChannelNumber)

        If inUsedIndex = -1 Then
            channelNumberUnusedId.UsedIDs.Add(newChannelNumber)
        End If

        objScngrpItem = Nothing

        'Default the cuurent record to the new inserted scan group.
        Dim currentItem As Types.IdbField = objProvider.Field("CurrentScanGroup")

        currentItem.ValueLong(1) = objProvider.Items.Item(16).RecordCount
        objTier.Validator.ValidatingByUIID("CurrentScanGroup", VB6SpecialMethods.ByVal6(currentItem.ValueLong(1)), 1)

        currentItem = Nothing

        ' The priority channels and the preset TX channel all default to the lowest channel number
        ' in the zone.
        lngTempGroupChannelNr = gobjLocalTier.ChannelUtils.GetMinChanNrForZone(objTier, lngCurrentSelectedZone)

        With objProvider.Items(16)

            .Fields.Item("Priority1ChannelUI").ValueLong(intRecordNr) = lngTempGroupChannelNr
            .Fields.Item("Priority2ChannelUI").ValueLong(intRecordNr) = lngTempGroupChannelNr
            .Fields.Item("ScanPresetTxChannelUI").ValueLong(intRecordNr) = lngTempGroupChannelNr

        End With


        ' This adds the first membership row for the new group at the end of item 18.
        objTier.Messenger.AddRecord("GroupChannelUI_t9k", "GroupMembership", objTier.CurrentProvider.Items.Item(18).RecordCount)


        objTier.Messenger.RefreshGridByUIID("DSDBM_GROUP_CHANNEL_NR")


    End Sub

    ''' <summary>
    ''' The first unused ID of the group channel tracker (1123) that no channel of 1123 or of the
    ''' zone shown (item 5) holds: a channel added to the zone shown stays in item 5 alone, outside
    ''' the values the group channel tracker is built from (again after a write), until the zone
    ''' goes back into 1123.
    ''' </summary>
    Private Function UnheldChannelID(groupChannelTracker As Types.IdbField, channelTracker As Types.IdbField) As Integer
        Return groupChannelTracker.UnusedIDs.First(Function(id) groupChannelTracker.FindLong(id) = -1 AndAlso channelTracker.FindLong(id) = -1)
    End Function

    ''' <summary>
    ''' This fills a channel in item 5, either the last record on add or insertChannelRecord on
    ''' insert. It sets the channel ID, label, zone, presets, channel number and a CIB entry.
    ''' </summary>
    Private Sub UpdateAddedChannel(ByVal tier As Types.Itier, ByVal provider As Types.Iprovider, Optional ByVal insertChannelRecord As Integer = -1)

        'RQM-1181
        Dim originalUpdateUIValue As Boolean : originalUpdateUIValue = tier.CurrentProvider.UpdateUIOnFieldChange
        tier.CurrentProvider.UpdateUIOnFieldChange = False

        Dim channelItem As Types.IdbItem = provider.Items.Item(5)
        Dim groupChannel As Types.IdbItem = provider.Items.Item(1123)

        Dim intUnusedChannelNewFFToUpdate As Integer
        Dim fieldChannelTrackerFF As Types.IdbField
        Dim fieldChannelTrackerGG As Types.IdbField
        Dim intChanNewIndex As Integer
        Dim intChannelGroundUIID As Integer

        fieldChannelTrackerFF = groupChannel.Fields("ChannelIDTracker")
        fieldChannelTrackerGG = channelItem.Fields("ChannelIDTracker")

        ' The same ID is taken from the group channel tracker and removed from the channel
        ' tracker, so item 5 and item 1123 share one channel ID.
        intChannelGroundUIID = UnheldChannelID(fieldChannelTrackerFF, fieldChannelTrackerGG)
        fieldChannelTrackerFF.UnusedIDs.Remove(fieldChannelTrackerFF.UnusedIDs.Find(intChannelGroundUIID))
        intChanNewIndex = fieldChannelTrackerGG.UnusedIDs.Find(intChannelGroundUIID)

        If (intChanNewIndex <> -1) Then
            fieldChannelTrackerGG.UnusedIDs.Remove(intChanNewIndex)
        End If

        'Update ChannelId vector...
        fieldChannelTrackerFF.UsedIDs.Add(intChannelGroundUIID)
        fieldChannelTrackerGG.UsedIDs.Add(intChannelGroundUIID)

        ' The value -1 means a plain add, which fills the last record; an insert passes the
        ' inserted record number.
        If insertChannelRecord = -1 Then
            intUnusedChannelNewFFToUpdate = channelItem.RecordCount
        Else
            intUnusedChannelNewFFToUpdate = insertChannelRecord
        End If

        Dim strFFLabel As String = String.Format(TerminalSupportSoftwareResources.Properties.Resources.Channel_Tk0_,
            intUnusedChannelNewFFToUpdate)

        'Initialise the FF label
        provider.Field("5.ChannelLabel").ValueString(intUnusedChannelNewFFToUpdate) = gobjLocalTier.ZoneChannels.GetNewGroupChannelLabel(
            provider, provider.Field("5.ChannelLabel"), intUnusedChannelNewFFToUpdate, strFFLabel, tier,
            TerminalSupportSoftwareResources.Properties.Resources.Ch_Tk0_,
            TerminalSupportSoftwareResources.Properties.Resources.Channel_Tk0_, intUnusedChannelNewFFToUpdate, False)

        Dim intZoneID As Integer = provider.Field("1119.ZoneID").ValueLong(provider.Field("1107.CurrentZoneNr").ValueLong(1))

        'RQM-502
        'These are the first 'field-values' set 
        provider.Field("5.ZoneID").ValueLong(intUnusedChannelNewFFToUpdate) = intZoneID

        'RQM-568 Dont try a set the rx stuff if we are calling this from the CheckInsertedRecord
        If insertChannelRecord = -1 Then
            ' An added record holds no number yet: the first record's default (a new file's channel 1)
            ' would keep that number from it in the tracker.
            provider.Field("5.DSDBM_CHANNEL_CHANNEL_NUMBER").ResetToDefault(intUnusedChannelNewFFToUpdate)
            provider.Field("5.ChannelNetworkIdUI").ValueLong(
                    intUnusedChannelNewFFToUpdate) = provider.Field("21.NetworkIDTracker").ValueLong(1)
            provider.Field("5.ChannelTxFreqUI").ValueString(
                    intUnusedChannelNewFFToUpdate) = LocalizeString("000.000000")
            provider.Field("5.ChannelRxFreqUI").ValueString(
                    intUnusedChannelNewFFToUpdate) = LocalizeString("000.000000")
        End If

        gobjLocalTier.ChannelUtils.AddDefaultFreeFormPresets(tier, intUnusedChannelNewFFToUpdate, 5)

        provider.Field("5.ChannelIDTracker").ValueLong(intUnusedChannelNewFFToUpdate) = intChannelGroundUIID

        ' The variables are reused here: from now on they hold the channel number field and the
        ' channel number.
        fieldChannelTrackerFF = channelItem.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER")

        intChanNewIndex = GetNextChannelNumber(fieldChannelTrackerFF)

        fieldChannelTrackerFF.ValueLong(intUnusedChannelNewFFToUpdate) = intChanNewIndex

        'RQM-1065 - Default to the first channel added.
        If channelItem.RecordCount = 1 Then

            With provider.Items.Item(0)

                .Fields.Item("DSDBM_HOME_ZONE_ID").ValueLong(1) = intZoneID
                .Fields.Item("DSDBM_PRESET_ZONE_ID").ValueLong(1) = intZoneID
                .Fields.Item("DSDBM_HOME_CHANNEL_NR").ValueLong(1) = intChanNewIndex
                .Fields.Item("DSDBM_PRESET_CHANNEL_NR").ValueLong(1) = intChanNewIndex

                .Fields.Item("PresetChannel").ValueLong(1) = intChannelGroundUIID
                .Fields.Item("HomeChannel").ValueLong(1) = intChannelGroundUIID

            End With

        End If

        gobjLocalTier.CibTable.AddCibRecord(tier, intZoneID, intChannelGroundUIID, intChanNewIndex, False)

        'RQM-1145 - This is just tidying up of the Talkgroup list, should be null call when called from the PostAddProcessing call.
        'First record being added
        If insertChannelRecord = -1 Then
            gobjLocalTier.Talkgroups.AssignFirstTalkgroup(tier.CurrentProvider, 1, intUnusedChannelNewFFToUpdate)
        End If

        'RQM-1181
        tier.CurrentProvider.UpdateUIOnFieldChange = originalUpdateUIValue

    End Sub

    ''' <summary>
    ''' This links the new membership row, the last of item 18, to the group ID of the current scan
    ''' group.
    ''' </summary>
    Private Sub InitScanGrpMember(ByRef objProvider As Types.Iprovider, ByRef objTier As Types.Itier)

        With objProvider.Items(18)

            .Fields.Item("GroupIdTracker").ValueLong(.Fields("GroupIdTracker").RecordCount) _
                = objProvider.Field("16.GroupIDTracker").ValueLong(objProvider.Field("CurrentScanGroup").ValueLong(1))

        End With

    End Sub

    ''' <summary>
    ''' This sets up the trunk block appended as the last record of item 1144: it converts units,
    ''' gives the block a one-channel range after the previous block, and ties it to the current MPT
    ''' network.
    ''' </summary>
    Private Sub AddTrunkChannelBlock(ByVal objTier As Types.Itier, ByVal objProvider As Types.Iprovider, Optional ByVal lngRecordCnt As Integer = -1)

        Dim blnOLDUpdateUIOnFieldChange As Boolean : blnOLDUpdateUIOnFieldChange = objTier.CurrentProvider.UpdateUIOnFieldChange
        objTier.CurrentProvider.UpdateUIOnFieldChange = False

        Dim intNewStartCh As Integer, intLatestStopCh As Integer, intNewNwId As Integer, intValue As Integer
        Dim topStart As Integer, topStop As Integer, currentStart As Integer

        Dim ObjTrunkItem As Types.IdbItem = objProvider.Items.Item(1144)

        Dim trackerRec As Integer = ObjTrunkItem.RecordCount

        ' convert from HZ value to kHz for the following fields
        intValue = CInt(ObjTrunkItem.Fields.Item("DSDBM_MPT_TRK_RX_CHAN_SPACE_UI").ValueString(trackerRec))
        ObjTrunkItem.Fields.Item("DSDBM_MPT_TRK_RX_CHAN_SPACE_UI").ValueString(trackerRec) = ConvertHzTokHz(intValue)

        intValue = CInt(ObjTrunkItem.Fields.Item("DSDBM_MPT_TRK_TX_CHAN_SPACE_UI").ValueString(trackerRec))
        ObjTrunkItem.Fields.Item("DSDBM_MPT_TRK_TX_CHAN_SPACE_UI").ValueString(trackerRec) = ConvertHzTokHz(intValue)

        'convert from HZ value to MHz for the following fields
        intValue = CInt(ObjTrunkItem.Fields.Item("DSDBM_MPT_TRK_RX_FREQ_UI").ValueString(trackerRec))
        ObjTrunkItem.Fields.Item("DSDBM_MPT_TRK_RX_FREQ_UI").ValueString(trackerRec) = ConvertHzToMHz(intValue)

        intValue = CInt(ObjTrunkItem.Fields.Item("DSDBM_MPT_TRK_TX_FREQ_UI").ValueString(trackerRec))
        ObjTrunkItem.Fields.Item("DSDBM_MPT_TRK_TX_FREQ_UI").ValueString(trackerRec) = ConvertHzToMHz(intValue)

        If trackerRec > 1 Then
            intNewStartCh = ObjTrunkItem.Fields("DSDBM_MPT_TRK_STOP_CHANNEL_UI").ValueLong(trackerRec - 1) + 1

        Else
            intNewStartCh = 1

        End If

        intLatestStopCh = CInt(ObjTrunkItem.Fields.Item("DSDBM_MPT_TRK_START_CHANNEL_UI").Max)

        ' If the start would exceed the Max of the start channel field, the new block takes that
        ' Max and earlier blocks each give up one channel. For example, with Max 10 and blocks
        ' 1-5, 6-9, 10-10, the new start 11 becomes 10, block 3 becomes 9-9 and block 2 becomes
        ' 6-8.
        If (intNewStartCh > intLatestStopCh) Then

            intNewStartCh = intLatestStopCh

            For i As Integer = trackerRec - 1 To 1 Step -1 ' go backwards

                topStart = ObjTrunkItem.Fields("DSDBM_MPT_TRK_START_CHANNEL_UI").ValueLong(i)

                topStop = ObjTrunkItem.Fields("DSDBM_MPT_TRK_STOP_CHANNEL_UI").ValueLong(i)

                If topStart = topStop Then ' single channel block, must be intNewStartCh - 1

                    currentStart = topStart - 1
                    ObjTrunkItem.Fields("DSDBM_MPT_TRK_START_CHANNEL_UI").ValueLong(i) = currentStart

                End If

                ObjTrunkItem.Fields("DSDBM_MPT_TRK_STOP_CHANNEL_UI").ValueLong(i) = topStop - 1


                ' The walk ends at the first block that had more than one channel, because
                ' shortening it frees the needed slot; single-channel blocks are shifted down
                ' whole.
                If topStart <> topStop Or i <= 1 Then Exit For

            Next

        End If

        ObjTrunkItem.Fields.Item("DSDBM_MPT_TRK_START_CHANNEL_UI").ValueLong(trackerRec) = intNewStartCh

        ObjTrunkItem.Fields.Item("DSDBM_MPT_TRK_STOP_CHANNEL_UI").ValueLong(trackerRec) = intNewStartCh

        ' DSDBM_CURRENT_MPT_NETWORK_ID holds a record number in item 106, and that record's
        ' tracker ID is what gets stored.
        intNewNwId = objProvider.Items.Item(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)

        intNewNwId = objProvider.Items.Item(106).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(intNewNwId)

        ObjTrunkItem.Fields("DSDBM_MPT_TRK_NETWORK_ID").ValueLong(trackerRec) = intNewNwId

        ObjTrunkItem = Nothing

        objTier.CurrentProvider.UpdateUIOnFieldChange = blnOLDUpdateUIOnFieldChange


    End Sub

    ''' <summary>
    ''' This method is to restrict a trunk channel block to single network by updating the inserted network record
    ''' </summary>
    ''' <param name="objTier"></param>
    ''' <param name="objProvider">This variable is by reference because prvd_oDatabase is set to Nothing in Itier</param>
    ''' <param name="RecordNr">Recordnr by reference due to type parameter</param>
    ''' <remarks></remarks>
    Private Sub InsertTrunkChannelBlock(ByRef objTier As Types.Itier, ByRef objProvider As Types.Iprovider, ByRef RecordNr As Integer)
        ' The loops below walk this copy, so the caller's ByRef RecordNr still names the inserted
        ' record afterwards.
        Dim recordToAdd As Integer = RecordNr
        Dim originalUpdateUIValue As Boolean
        Dim startCh As Integer
        Dim currentNetworkId As Integer
        Dim intVal As Integer
        Dim startFieldId As Types.IdbField
        Dim stopFieldId As Types.IdbField
        Dim nextCh As Integer
        Dim done As Boolean

        originalUpdateUIValue = objProvider.UpdateUIOnFieldChange
        objProvider.UpdateUIOnFieldChange = False

        Dim trunkedChannels As Types.IdbItem = objProvider.Items.Item(1144)
        startFieldId = trunkedChannels.Fields.Item("DSDBM_MPT_TRK_START_CHANNEL_UI")
        stopFieldId = trunkedChannels.Fields.Item("DSDBM_MPT_TRK_STOP_CHANNEL_UI")

        If (RecordNr > 1) Then
            startCh = stopFieldId.ValueLong(RecordNr - 1) + 1
        Else
            startCh = 1
        End If

        ' if top channel in list
        If (stopFieldId.Max - startCh) = (trunkedChannels.RecordCount - recordToAdd - 1) Then
            done = False
            startCh = startCh - 1
        Else
            done = True
        End If

        ' Ensure all MHz and kHz fields are in the correct format.
        intVal = CInt(trunkedChannels.Fields.Item("DSDBM_MPT_TRK_RX_CHAN_SPACE_UI").ValueString(recordToAdd))
        ' Values above 1000 are taken as Hz and converted, while smaller values are taken as
        ' already in kHz and left alone. For example, 12500 is converted and 12 is left, so a
        ' record that was already converted is not converted again.
        If (intVal > 1000) Then
            trunkedChannels.Fields.Item("DSDBM_MPT_TRK_RX_CHAN_SPACE_UI").ValueString(recordToAdd) = CommonGlobals.ConvertHzTokHz(intVal)
        End If

        intVal = CInt(trunkedChannels.Fields.Item("DSDBM_MPT_TRK_TX_CHAN_SPACE_UI").ValueString(recordToAdd))
        If (intVal > 1000) Then
            trunkedChannels.Fields.Item("DSDBM_MPT_TRK_TX_CHAN_SPACE_UI").ValueString(recordToAdd) = CommonGlobals.ConvertHzTokHz(intVal)
        End If

        intVal = CInt(trunkedChannels.Fields.Item("DSDBM_MPT_TRK_RX_FREQ_UI").ValueString(recordToAdd))
        ' Frequencies follow the same rule with a threshold of 1,000,000.
        If (intVal > 1000000) Then
            trunkedChannels.Fields.Item("DSDBM_MPT_TRK_RX_FREQ_UI").ValueString(recordToAdd) = CommonGlobals.ConvertHzToMHz(intVal)
        End If

        intVal = CInt(trunkedChannels.Fields.Item("DSDBM_MPT_TRK_TX_FREQ_UI").ValueString(recordToAdd))
        If (intVal > 1000000) Then
            trunkedChannels.Fields.Item("DSDBM_MPT_TRK_TX_FREQ_UI").ValueString(recordToAdd) = CommonGlobals.ConvertHzToMHz(intVal)
        End If

        startFieldId.ValueLong(recordToAdd) = startCh
        stopFieldId.ValueLong(recordToAdd) = startCh

        If done Then
            ' Each later block is made to start right after the block before it. The walk stops at
            ' the first pair that is already contiguous, and a block whose stop falls below its
            ' new start is widened so start never exceeds stop.
            Do While recordToAdd < trunkedChannels.RecordCount
                recordToAdd = recordToAdd + 1

                nextCh = stopFieldId.ValueLong(recordToAdd - 1) + 1

                If nextCh = startFieldId.ValueLong(recordToAdd) Then
                    ' there are no channels between added block and next block
                    Exit Do
                End If

                startFieldId.ValueLong(recordToAdd) = nextCh

                If nextCh > stopFieldId.ValueLong(recordToAdd) Then
                    ' new start CH has gone past stop CH

                    stopFieldId.ValueLong(recordToAdd) = nextCh
                End If
            Loop
        Else
            ' This mirrors the forward walk: each earlier block is made to end right before the
            ' block after it, stopping at the first contiguous pair, and start is lowered if stop
            ' passes it.
            Do While recordToAdd > 1

                recordToAdd = recordToAdd - 1

                nextCh = startFieldId.ValueLong(recordToAdd + 1) - 1

                If nextCh = stopFieldId.ValueLong(recordToAdd) Then
                    ' there are no channels between added block and previous block
                    Exit Do
                End If

                stopFieldId.ValueLong(recordToAdd) = nextCh

                If nextCh < startFieldId.ValueLong(recordToAdd) Then
                    ' new stop CH has gone past start CH

                    startFieldId.ValueLong(recordToAdd) = nextCh
                End If

            Loop
        End If

        currentNetworkId = objProvider.Items.Item(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
        currentNetworkId = objProvider.Items.Item(106).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(currentNetworkId)

        ' This uses RecordNr, not recordToAdd, because the loops above have moved recordToAdd away
        ' from the inserted record.
        trunkedChannels.Fields.Item("DSDBM_MPT_TRK_NETWORK_ID").ValueLong(RecordNr) = currentNetworkId

        trunkedChannels = Nothing

        objProvider.UpdateUIOnFieldChange = originalUpdateUIValue

        objTier.Messenger.RefreshGridByUIID("DSDBM_MPT_TRK_START_CHANNEL_UI")

    End Sub

    ''' <summary>
    ''' This labels the last record of item 1076 from the preset label resources, numbered by its
    ''' record count.
    ''' </summary>
    Private Sub InitialiseSelcallNetworkPresetLabel(ByRef objTier As Types.Itier, ByRef objProvider As Types.Iprovider)

        Dim lngNumFields As Integer

        Dim strMsg As String = String.Empty
        Dim strFFLabelValue As String = String.Empty
        Dim strFFShortLabelValue As String = String.Empty

        'Only initialise the channel preset call labels.
        Dim objItem As Types.IdbItem = objProvider.Items.Item("1076")

        lngNumFields = objItem.RecordCount

        'Create the FF label/shortlabel
        strFFLabelValue = TerminalSupportSoftwareResources.Properties.Resources.Preset_Tk0_
        strFFShortLabelValue = TerminalSupportSoftwareResources.Properties.Resources.Pre_Tk0_

        strMsg = objTier.Messenger.Translate(strFFLabelValue, lngNumFields)

        objItem.Fields("DSDBM_SELCALL_FREE_FORM_LABEL").ValueString(lngNumFields) = gobjLocalTier.AlphaLabelUtil.GetNewLabel(lngNumFields, objProvider.Items("1076"), strMsg, "DSDBM_SELCALL_FREE_FORM_LABEL", strFFLabelValue, strFFShortLabelValue, lngNumFields)

        objItem = Nothing

    End Sub

    ''' <summary>
    ''' Only the four grid IDs in the Select below are handled; any other leaves strSelCallFieldID
    ''' empty.
    ''' </summary>
    Private Sub InitialiseSelcallNetworkPresetCall(ByRef objTier As Types.Itier, ByRef objProvider As Types.Iprovider, ByRef strGridID As String)

        Dim bolPCAuseStandardFramingForAllChannels As Boolean
        Dim intSignalSystemId As Integer
        Dim lngNumFields As Integer
        Dim strSelCallFieldID As String = String.Empty
        Dim strWhat As String = String.Empty
        Dim strFieldName As String = String.Empty

        With objProvider
            ' CurrentSelcallNumber is a record number in item 29, and that record's SignalSystemId
            ' is what gets stored.
            intSignalSystemId = .Field("CurrentSelcallNumber").ValueLong(1)
            intSignalSystemId = .Items(29).Fields("SignalSystemId").ValueLong(intSignalSystemId)
        End With

        Select Case strGridID
            Case "SelcallNetworkPresetCalls"
                strSelCallFieldID = "1076"
                strFieldName = "DSDBM_SELCALL_NETWORK_PRESET_CALL_ID"
            Case "SelcallANISequences"
                strSelCallFieldID = "1078"
                strFieldName = "DSDBM_SELCALL_ANI_ID"
            Case "SecallAutoAckSequences"
                strSelCallFieldID = "1080"
                strFieldName = "DSDBM_SELCALL_AUTOACK_ID"
            Case "SelcallEmergencySequences"
                strSelCallFieldID = "1082"
                strFieldName = "DSDBM_SELCALL_EMERGENCY_ID"
        End Select


        Dim fieldSelcallPresetcFallCallId As Types.IdbItem = objProvider.Items(strSelCallFieldID)

        lngNumFields = fieldSelcallPresetcFallCallId.RecordCount

        fieldSelcallPresetcFallCallId.Fields("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID").ValueLong(lngNumFields) = intSignalSystemId

        Dim fieldSelectCall As Types.IdbField = fieldSelcallPresetcFallCallId.Fields(strFieldName)

        fieldSelectCall.ValueLong(lngNumFields) = objProvider.Field(strFieldName).GetNextAvailableId(-1, -1)


        fieldSelectCall = Nothing


        Select Case strSelCallFieldID

            Case "1078", "1080", "1082"

                bolPCAuseStandardFramingForAllChannels = gobjLocalTier.SelcallUtils.SigSysHasChannels(objTier, intSignalSystemId, 1)

                ' The user is asked only for the first ANI, auto-ack or emergency sequence, and
                ' only when the signalling system is used by channels. The answer is stored on
                ' record 1.
                If bolPCAuseStandardFramingForAllChannels AndAlso fieldSelcallPresetcFallCallId.RecordCount = 1 Then

                    strWhat = TerminalSupportSoftwareResources.Properties.Resources.DoYouWishToUseThisSequenceByDefaultForAllChannelsOnNetworksUsingThisSignallingSystem

                    If objTier.Messenger.MsgBox(strWhat, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.Yes Then

                        fieldSelcallPresetcFallCallId.Fields.Item("DSDBM_PCA_UPDATE_CHANNELS_FLAG").ValueLong(1) = 1

                    Else

                        fieldSelcallPresetcFallCallId.Fields.Item("DSDBM_PCA_UPDATE_CHANNELS_FLAG").ValueLong(1) = 0

                    End If

                End If

        End Select

        fieldSelcallPresetcFallCallId = Nothing

    End Sub

    ''' <summary>
    ''' A value of -1 in lngRecrd means the last record; an insert passes its record number.
    ''' </summary>
    Private Sub InitialiseSelcallChannelPresetCall(ByRef objTier As Types.Itier, ByRef Provider As Types.Iprovider, Optional ByVal lngRecrd As Integer = -1)

        Dim lngNumFields As Integer, intSelectedChannelNr As Integer
        Dim objClsAlphaLabelUtil As clsAlphaLabelUtil
        Dim objChanItem As Types.IdbItem
        Dim objItemPresetItem As Types.IdbItem 'Selcall lists in order

        'We only want to initialise the index label ie the Preset Call
        objChanItem = Provider.Items.Item(5)
        objItemPresetItem = Provider.Items.Item(1074)
        If lngRecrd = -1 Then
            lngNumFields = objItemPresetItem.RecordCount
        Else
            lngNumFields = lngRecrd
        End If

        objClsAlphaLabelUtil = gobjLocalTier.AlphaLabelUtil

        ' The fallback label text is the literal "Preset Call " plus the record number.
        objItemPresetItem.Fields("DSDBM_PRESET_CALL_LABEL").ValueString(lngNumFields) = objClsAlphaLabelUtil.GetNewLabel(lngNumFields, Provider.Items(1074), "Preset Call " & lngNumFields, "DSDBM_PRESET_CALL_LABEL", TerminalSupportSoftwareResources.Properties.Resources.PresetCall_Tk0_, TerminalSupportSoftwareResources.Properties.Resources.Pre_Tk0_, lngNumFields)

        ' CurrentChannelNr is a record number in item 5, and the preset copies that channel's zone
        ' and channel number.
        intSelectedChannelNr = Provider.Field("CurrentChannelNr").ValueLong(1)

        objItemPresetItem.Fields("DSDBM_PRESET_CALL_ZONE_REF").ValueLong(lngNumFields) = objChanItem.Fields("ZoneID").ValueLong(intSelectedChannelNr)
        objItemPresetItem.Fields("DSDBM_PRESET_CALL_CHANNEL_REF").ValueLong(lngNumFields) = objChanItem.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(intSelectedChannelNr)

        Dim selCallChannelCallId As Types.IdbField = objItemPresetItem.Fields("DSDBM_SELCALL_CHANNEL_CALL_ID")
        selCallChannelCallId.ValueLong(lngNumFields) = objTier.CurrentProvider.Field("DSDBM_SELCALL_CHANNEL_CALL_ID").GetNextAvailableId(-1, -1)
        selCallChannelCallId = Nothing

        objItemPresetItem = Nothing

    End Sub

    ''' <summary>
    ''' This returns True only when the delegate tier reports creation, in which case item 49 values
    ''' are cleared.
    ''' </summary>
    Private Function InitialiseSelcallSystem(ByRef objTier As Types.Itier, ByVal delegateTier As Types.Itier, ByVal strGridiID As String) As Boolean

        Dim returnValue As Boolean = False

        Dim provider As Types.Iprovider = objTier.CurrentProvider

        ' RQM-1885 Moved the initialisation of the signalling system into its respective partition, which is in delegateTier.
        ' We then clear down the table data so that we do not see an int on the SelcallSequence partition.

        'RQM-661 Create a Zone/GroupChannel selector for use in the SelcallSequence partitions
        Dim created As Boolean = delegateTier.ProviderOwner.PostAddProcessing(provider, strGridiID)

        If created = True Then
            provider.ClearItemValues(49, True)
            Return (True)
        End If

        Return returnValue

    End Function

    ''' <summary>
    ''' This fills the last record of item 117, giving defaults only on networks using 1981
    ''' five-digit dialling. It always returns True.
    ''' </summary>
    Public Function AddANNInterfleet(ByRef objTier As Types.Itier, ByRef Provider As Types.Iprovider) As Boolean
        Dim lngRecNr As Integer, intFleetType As Integer
        Dim intPhyID As Integer, intLogID As Integer, intNetworkId As Integer
        Dim objFPPListItem As Types.IdbItem
        Dim returnValue As Boolean

        lngRecNr = Provider.Items("117").RecordCount

        returnValue = True

        With objTier.CurrentProvider
            objFPPListItem = .Items(1216)
            ' The current network record number is used to index DSDBM_MPT_DIALLING_SCHEME.
            intNetworkId = .Items(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
        End With

        If Provider.Field("DSDBM_MPT_DIALLING_SCHEME").ValueLong(intNetworkId) = MPT15011_DIALLING_SCHEME._1981_5_DIGIT_DIALLING Then

            intFleetType = Provider.Field("DSDBM_MPT_ANN_NUMBERING_MODEL").ValueLong(1)

            ' Numbering models not listed here leave the prefix unchanged.
            Select Case intFleetType
                Case MPT_ANN_Numbering_Model_1981_5_DIGIT_DIALLING_CODEPLUG.without_a_digit_prefix_common_fleet_numbering
                    Provider.Field("DSDBM_MPT_ANN_PREFIX_UI").ValueString(lngRecNr) = Nothing
                Case MPT_ANN_Numbering_Model_1981_5_DIGIT_DIALLING_CODEPLUG.with_a_digit_prefix_0_common_fleet_numbering
                    Provider.Field("DSDBM_MPT_ANN_PREFIX_UI").ValueString(lngRecNr) = "0"
                Case MPT_ANN_Numbering_Model_1981_5_DIGIT_DIALLING_CODEPLUG.with_a_digit_prefix_00_for_fleet_no_21_to_99_and_01_for_fleet_no_1_to_19_common_numbering, MPT_ANN_Numbering_Model_1981_5_DIGIT_DIALLING_CODEPLUG.with_a_digit_prefix_00_for_fleet_no_19_to_99_and_01_for_fleet_no_1_to_9_common_numbering
                    Provider.Field("DSDBM_MPT_ANN_PREFIX_UI").ValueString(lngRecNr) = "00"
            End Select

            Call gobjLocalTier.ANN.GetFPPMEP(objTier.CurrentProvider, intPhyID, intLogID, objFPPListItem, intNetworkId, 0, False)

            ' When intPhyID is positive after GetFPPMEP, fleet "0" and unit 200 are set; otherwise
            ' only fleet "00" is set.
            If intPhyID > 0 Then
                Provider.Field("DSDBM_MPT_ANN_FLEET_UI").ValueString(lngRecNr) = "0"
                Provider.Field("DSDBM_MPT_ANN_UNIT_ID").ValueLong(lngRecNr) = 200
            Else
                Provider.Field("DSDBM_MPT_ANN_FLEET_UI").ValueString(lngRecNr) = "00"
            End If

        End If

        Return returnValue

    End Function

    Private Function GetNextChannelNumber(ByRef objChanNumField As Types.IdbField) As Integer

        Dim newChannelNumber As Integer

        ' This only reads the list and does not remove the number from UnusedIDs; AddScanGroup
        ' removes it itself. A leading 0 is skipped, so [0, 7, 8] gives 7, but [0] alone still
        ' gives 0.
        newChannelNumber = objChanNumField.UnusedIDs(0)

        'RQM-105
        'Catering for Corruption of Unused IDs table
        If newChannelNumber = 0 Then

            With objChanNumField.UnusedIDs

                If .Count > 1 Then

                    newChannelNumber = .Item(1)

                End If

            End With

        End If

        Return (newChannelNumber)

    End Function

    Private Sub AddGroupMembership(ByRef Provider As Types.Iprovider)

        Dim intZoneID As Integer
        Dim intCurrentFF As Integer
        Dim intCurrentGG As Integer

        Dim intStartOfZone As Integer
        Dim cibItem As Types.IdbItem
        Dim intChanRows As Integer
        Dim avlChanList As New VLong


        Dim CurrentGroupMembershipRecord As Integer = Provider.Items(18).RecordCount()

        ' The list is sorted and allows duplicates; it only needs to answer Find on channel
        ' numbers.
        avlChanList.Capacity = CurrentGroupMembershipRecord

        avlChanList.Sorted = True
        avlChanList.Unique = False

        ' This is set to -1 before the list is built because the new row lies inside the
        ' 1-to-count range, and it must not count as using a real channel number.
        Provider.Field("18.DSDBM_GROUP_CHANNEL_NR").ValueLong(CurrentGroupMembershipRecord) = -1

        intZoneID = Provider.Field("CurrentZoneNr").ValueLong(1)

        intZoneID = Provider.Items(1119).Fields("ZoneID").ValueLong(intZoneID)

        ' Channel numbers are collected from every membership row, whatever group or zone the row
        ' belongs to.
        For intChanRows = 1 To CurrentGroupMembershipRecord

            avlChanList.Add(Provider.Field("18.DSDBM_GROUP_CHANNEL_NR").ValueLong(intChanRows))

        Next

        cibItem = Provider.Items("7")

        ' This assumes a zone's CIB rows are contiguous from the first match. The walk picks the
        ' first channel in the zone whose number is not yet in the list.
        intStartOfZone = cibItem.Fields("DSDBM_CIB_ZONE_ID").FindLong(intZoneID)

        ' find first channel in zone

        While intStartOfZone <= cibItem.RecordCount

            ' The exit on a zone change happens before FF and GG are read, so they keep the last
            ' in-zone channel's values. If every channel in the zone is already a member, the last
            ' one is used.
            intChanRows = cibItem.Fields("DSDBM_CIB_ZONE_ID").ValueLong(intStartOfZone)

            ' If the Zone has changes, its not legit
            If intChanRows <> intZoneID Then Exit While

            intCurrentFF = cibItem.Fields.Item("CibChannelID").ValueLong(intStartOfZone)
            intCurrentGG = cibItem.Fields.Item("DSDBM_CIB_CHANNEL_NUMBER").ValueLong(intStartOfZone)

            If avlChanList.Find(intCurrentGG) = -1 Then Exit While

            intStartOfZone = intStartOfZone + 1

        End While

        cibItem = Nothing

        Provider.Field("18.GroupChannelUI").ValueLong(CurrentGroupMembershipRecord) = intCurrentFF

        Provider.Field("18.DSDBM_GROUP_CHANNEL_NR").ValueLong(CurrentGroupMembershipRecord) = intCurrentGG

        Provider.Field("18.DSDBM_GROUP_CHANNEL_ZONE_ID").ValueLong(CurrentGroupMembershipRecord) = intZoneID


    End Sub

End Module
