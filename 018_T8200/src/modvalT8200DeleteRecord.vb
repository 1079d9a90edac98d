''' <summary>
''' Each handler returns False to stop the delete, and some handlers ask the user before allowing
''' it.
''' </summary>
Module modvalT8200DeleteRecord
    ''' <summary>
    ''' Validates the number of records being deleted, and deletes related tier data
    ''' </summary>
    ''' <param name="lngItemNr">Item being examined</param>
    ''' <param name="recordNumbers">The indexes of the records being deleted</param>
    ''' <param name="objTier">The T8200 tier</param>
    ''' <param name="delegateTier">The primary tier being edited</param>
    ''' <returns>False if the records fail validation</returns>
    Friend Function DeleteRecords(ByVal lngItemNr As Integer, _
            ByVal recordNumbers As IEnumerable(Of Integer), _
            ByVal objTier As Types.Itier, _
            ByVal delegateTier As Types.Itier) As Boolean

        ' Every case except Case Else calls recordNumbers.Single, which throws unless exactly one
        ' record is passed. Only Case Else hands a multi-record delete to the delegate validator.
        Select Case lngItemNr
            Case 5 ' Channel
                Return ValidateDeleteChannel(lngItemNr, recordNumbers.Single, objTier, delegateTier)

            Case 1119 ' Zone
                Return ValidateDeleteZone(recordNumbers.Single, objTier, delegateTier)

            Case 16 ' Scan groups
                Return ValidateDeleteScanGroup(recordNumbers.Single, objTier)

            Case 18 ' Scan group members
                Return ValidateDeleteScanGroupMember(recordNumbers.Single, objTier)

            Case 29 ' Selcall systems
                Return ValidateDeleteSelcallSystem(lngItemNr, recordNumbers.Single, objTier, delegateTier)

            Case 1074 ' 8200 Scan Preset
                Dim objPrimaryTierProvider As Types.Iprovider
                objPrimaryTierProvider = objTier.CurrentProvider
                Dim objScanPreset As Types.IdbItem
                objScanPreset = CType(objTier.CurrentProvider, Types.IPartitionReader).Items(1074)

                ' remove any matching preset call
                If objScanPreset.RecordCount = 1 Then
                    Dim strFilterFields(0 To 1) As String
                    strFilterFields(0) = "DSDBM_PRESET_CALL_ZONE_REF"
                    strFilterFields(1) = "DSDBM_PRESET_CALL_CHANNEL_REF"
                    Dim vntfilterValues(0 To 1) As Object
                    vntfilterValues(0) = objScanPreset.Fields("DSDBM_PRESET_CALL_ZONE_REF").ValueLong(1)
                    vntfilterValues(1) = objScanPreset.Fields("DSDBM_PRESET_CALL_CHANNEL_REF").ValueLong(1)
                    CType(objPrimaryTierProvider, Types.IPartitionReader).Items(76).EmptyItemByFilter(strFilterFields, vntfilterValues)

                End If
                objPrimaryTierProvider = Nothing
                ' This returns True whether or not anything was emptied.
                Return True

            Case 1082 ' EMS/Sys Reset Alarm Call
                Return gobjLocalTier.Networks.CanDeleteEmergencySequence(objTier, 1, recordNumbers.Single)

            Case 1080 ' Auto-Acknowledge Call
                If Not gobjLocalTier.Networks.CanDeleteAutoAckSequence(objTier) Then
                    Return False
                End If
                ' The sequence is deleted only after CanDeleteAutoAckSequence allows it.
                Return gobjLocalTier.SelcallNetworkPresets.DeleteSequence(objTier, lngItemNr, recordNumbers.Single, False, -1)

            Case 1078 ' ANI Call
                Return gobjLocalTier.Networks.CanDeleteANISequence(objTier, 1, recordNumbers.Single)

            Case 1127 ' Selcall Network ANI Calls
                Return gobjLocalTier.Networks.CanDeleteANISequence(objTier, 2, recordNumbers.Single)

            Case 1128 ' Selcall Network Reset Alarm Call
                Return gobjLocalTier.Networks.CanDeleteEmergencySequence(objTier, 2, recordNumbers.Single)

            Case 64 ' DTMF System
                ' The base validator runs first, so a refusal there leaves the DTMF system
                ' untouched.
                If Not delegateTier.Validator.DeleteRecords(lngItemNr, New Integer() {recordNumbers.Single}) Then
                    Return False
                End If
                Return gobjLocalTier.DTMF.DeleteDtmfSystem(objTier, recordNumbers.Single)

            Case 1115 ' Control Status
                ' The base validator runs first, so a refusal there leaves the control status
                ' untouched.
                If Not delegateTier.Validator.DeleteRecords(lngItemNr, New Integer() {recordNumbers.Single}) Then
                    Return False
                End If
                Return gobjLocalTier.Statuses.DeleteControlStatus(objTier, recordNumbers.Single)

            Case 1216 ' Fleet Identity ANI
                Return gobjLocalTier.FleetIdentity.RequestDeleteANN(objTier, recordNumbers.Single)

            Case 21 ' Selcall Networks
                ' Both checks must pass before any channel or patch call drops its network
                ' reference.
                If Not gobjLocalTier.Networks.CanDeleteNetwork(objTier, recordNumbers.Single) Then
                    Return False
                End If
                If Not delegateTier.Validator.DeleteRecords(lngItemNr, New Integer() {recordNumbers.Single}) Then
                    Return False
                End If

                ' This needs to be in place before Aniflag validation is - update all channels to drop n/w reference
                gobjLocalTier.AniDecode.OnDeleteNetwork(objTier, recordNumbers.Single)
                gobjLocalTier.PatchCalls.OnDeleteNetwork(objTier, recordNumbers.Single)

                Return True
            Case 80 ' Global Presets
                Return gobjLocalTier.GlobalPresets.CanDeleteGPRecord(objTier, recordNumbers.Single)
            Case 1144 ' Trunked Channel Blocks, Issue 657        
                Return gobjLocalTier.TrunkedChannelBlocks.OnDeleteTrunkedChannelBlock(objTier, recordNumbers.Single, True)
            Case 1098 ' (Professional) DTMF Preset Calls
                Return gobjLocalTier.DTMF.CanDeleteDtmfChannelPreset(objTier, recordNumbers.Single)
            Case 106 'PIN Management
                Return gobjLocalTier.MPT.OnDeleteMPTNetwork(objTier, recordNumbers.Single)

            Case 146 ' MDC1200 
                Return gobjLocalTier.MDC1200.DeleteMDC1200(objTier, recordNumbers.Single)

            Case 81 'TD MA Channels, issue 365
                Return gobjLocalTier.TDMA.OnDeleteTDMAChannel(objTier, recordNumbers.Single)

            Case 26 ' ANI Lists
                Return gobjLocalTier.MDCAniList.OnValidateDeleteANIList(recordNumbers.Single, objTier)

            Case 1150 ' ANI IDs
                Return gobjLocalTier.MDCAniList.OnValidateDeleteANIID(recordNumbers.Single, objTier)

            Case 2001 ' DMR NIC
                Return gobjLocalTier.MPT.OnDeleteDmrNic(objTier, 2001, recordNumbers.Single)

            Case 91 'Network Address Translation
                Return gobjLocalTier.NetworkAddressTranslation.OnDeleteNATListRecord(objTier, recordNumbers.Single)

            Case 201 ' Talkgroup sets
                Return gobjLocalTier.Talkgroups.OnValidateDeleteTalkgroupSet(recordNumbers.Single, objTier)

            Case 1200 ' Talkgroup
                Return gobjLocalTier.Talkgroups.OnValidateDeleteTalkgroup(recordNumbers.Single, objTier)

            Case 203 ' CallID Lists
                Return gobjLocalTier.CallLists.OnValidateDeleteCallList(recordNumbers.Single, objTier)

            Case 1201 ' Calls
                Return gobjLocalTier.CallLists.OnValidateDeleteCallID(recordNumbers.Single, objTier)

            Case 207  ' Status Lists 
                Return gobjLocalTier.StatusLists.OnValidateDeleteStatusList(lngItemNr, recordNumbers.Single, objTier)

            Case 1203 ' Status IDs
                Return gobjLocalTier.StatusLists.OnValidateDeleteStatusID(lngItemNr, recordNumbers.Single, objTier)
            Case 45 ' Report Trigger Profiles        
                Return gobjLocalTier.GPS.ValidateDeleteProfile(objTier.CurrentProvider, objTier.Messenger, recordNumbers.Single)
            Case Else
                ' This is the only branch that receives the full set of record numbers.
                Return delegateTier.Validator.DeleteRecords(lngItemNr, recordNumbers)
        End Select

    End Function

    ''' <summary>
    ''' Validates deletion of channels and propogates the delete to related tables
    ''' </summary>
    ''' <param name="objTier">The T8200 tier</param>
    ''' <param name="lngRecordNr">The index of the record being deleted</param>
    ''' <returns>True if deletion is valid and approved by the user</returns>
    Private Function DeleteChannel8200(ByVal objTier As Types.Itier, _
            ByVal lngRecordNr As Integer) As Boolean

        Dim objPrimaryTierProvider As Types.Iprovider
        Dim objChannel As Types.IdbItem
        Dim objZoneScanGroups As Types.IdbItem
        Dim objSingleTone As Types.IdbItem
        Dim lngZoneID As Integer
        Dim lngScanGroupId As Integer
        Dim lngChannelNo As Integer
        Dim lngOperatingGroupId As Integer
        Dim strMessage As String = String.Empty
        Dim strChannelLabel As String
        Dim aryHiddenChannelIds() As Integer
        Dim lngActiveNonDefaultGroupsCount As Integer
        Dim lngVisibleGroupCount As Integer
        Dim lngNewScanGroupId As Integer
        Dim p As Boolean


        objPrimaryTierProvider = objTier.CurrentProvider
        objChannel = CType(objPrimaryTierProvider, Types.IPartitionReader).Items(5)
        lngZoneID = objChannel.Fields("ZoneID").ValueLong(lngRecordNr)
        ' The tracker value, not the record position, is what scan group membership and key
        ' settings are checked against below.
        lngScanGroupId = objChannel.Fields("ChannelIDTracker").ValueLong(lngRecordNr)
        lngChannelNo = objChannel.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(lngRecordNr)

        ' Validation
        objChannel = CType(objPrimaryTierProvider, Types.IPartitionReader).Items(5)

        ' Ensure at least one channel per zone is visible
        If objChannel.MinRecords <> 0 Then
            ' Check if any hidden channels exist (can only be one)in zone
            If CType(objPrimaryTierProvider, Types.IPartitionReader).Items(5).FindMatchesLong("HiddenChannel", 0, aryHiddenChannelIds) Then
                ' Only one found -> is this the one we are interested in ?
                If UBound(aryHiddenChannelIds) = 0 Then
                    If aryHiddenChannelIds(0) = lngRecordNr Then
                        ' Get number of active non-default groups in channels current zone
                        objZoneScanGroups = CType(objPrimaryTierProvider, Types.IPartitionReader).Items(16)
                        lngActiveNonDefaultGroupsCount = objZoneScanGroups.CountMatchesLong("ScanType", Zone.eZoneScanType.Active)
                        lngVisibleGroupCount = objZoneScanGroups.RecordCount - lngActiveNonDefaultGroupsCount
                        objZoneScanGroups = Nothing
                        ' Refuses when item 16 has no Active groups or has any group that is not
                        ' Active. For example, 3 groups with 1 Active gives a visible count of 2,
                        ' so the delete is refused; 2 groups that are both Active gives 0 and is
                        ' allowed; no groups at all is refused.
                        If lngActiveNonDefaultGroupsCount = 0 Or lngVisibleGroupCount <> 0 Then
                            ' Prevent the user from deleting this channel
                            strMessage = TerminalSupportSoftwareResources.Properties.Resources.ThisChannelIsTheOnlyChannelInTheCurrentZoneThatIsNotHiddenThereMustBeAtLeastOneVisibleChannelOrGroup
                            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                            Return False
                        End If
                    End If
                End If
            Else
                ' No hidden channels in zone
                strMessage = TerminalSupportSoftwareResources.Properties.Resources.ThereMustBeAtLeastOneChannelInEachZoneThatIsNotHiddenPleaseUntickHideChannelForAtLeastOneChannelInTh
                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                Return False
            End If
        End If
        objChannel = Nothing ' Clean up

        ' Prevent delete if channel is a member of a scan group
        If gobjLocalTier.ScanGroups.IsChannelGroupMember(objTier, lngScanGroupId) Then
            strMessage = TerminalSupportSoftwareResources.Properties.Resources.ThisChannelIsAMemberOfAtLeastOneScanGroupYouMustRemoveItFromAllScanGroupsBeforeItCanBeDeleted
            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
            Return False
        End If

        ' Validate global presets
        If Not gobjLocalTier.GlobalPresets.ChannelDeletion(objTier, lngZoneID, lngChannelNo) Then
            Return False
        End If

        ' Clear Mpt 1327 Conventional channel
        If Not gobjLocalTier.MPTConventionalChannels.OnDeleteChannel(objTier, lngZoneID, lngChannelNo) Then
            Return False
        End If
        ' Clear programmable I/O destinations
        If Not gobjLocalTier.ProgIO.OnDeleteChannel(objTier, lngZoneID, lngChannelNo, False) Then
            Return False
        End If

        ' Clear Preset Channels, Scan Preset Channels and 8200 Scan Presets
        If Not gobjLocalTier.KeySettings.OnDeleteChannel(objTier, lngScanGroupId) Then
            Return False
        End If

        objSingleTone = CType(objPrimaryTierProvider, Types.IPartitionReader).Items(145)

        ' Validate Startup Channel
        If objSingleTone.Fields("DSDBM_STARTUP_ON_CHANNEL_OR_GROUP").ValueLong(1) = 1 Then
            lngOperatingGroupId = objSingleTone.Fields("DSDBM_STARTUP_ZONE_ID").ValueLong(1)
            ' This is parsed only while the flag is 1, and it must hold a decimal integer, because
            ' Convert.ToInt32 throws on an empty or non-numeric string. The Yes branch below
            ' clears both fields together, so they must keep changing as a pair.
            lngNewScanGroupId = Convert.ToInt32(objSingleTone.Fields("DSDBM_STARTUP_GROUP_UI").ValueString(1))
            If lngOperatingGroupId = lngZoneID And lngNewScanGroupId = lngChannelNo Then
                strMessage = TerminalSupportSoftwareResources.Properties.Resources.Channel_InZone_IsProgrammedToStartOnPowerUpIfYouProceedStartupChannelOrGroupWillBeSetToPrevi
                strChannelLabel = CType(objPrimaryTierProvider, Types.IPartitionReader).Items(5).Fields("ChannelLabel").ValueString(lngRecordNr)
                ' The argument order is channel number, label, zone ID, zone label, and it must
                ' match the placeholders in the resource string.
                p = (objTier.Messenger.MsgBox(strMessage, vbYesNo + vbInformation, New String() {lngChannelNo.ToString, strChannelLabel, lngZoneID.ToString, gobjLocalTier.ZoneUtilities.GetZoneLabelForMessage(objTier, lngZoneID)}) = MsgBoxResult.Yes)
                If p Then
                    ' On Yes the startup flag goes to 0 and the group is cleared. On No the delete
                    ' is refused.
                    objSingleTone.Fields("DSDBM_STARTUP_ON_CHANNEL_OR_GROUP").ValueLong(1) = 0
                    objSingleTone.Fields("DSDBM_STARTUP_GROUP_UI").ValueString(1) = String.Empty
                Else
                    Return False
                End If
            End If
        End If
        objSingleTone = Nothing

        ' The channel's tracker value is released before its preset calls are moved.
        If Not UpdateMasterChannelIdTracker(objTier, lngRecordNr) Then
            Return False
        End If

        ' This reads the channel's own row and its neighbour row, so it must run while this record
        ' is still present in item 5.
        DeleteChannelPresetCalls(objTier, lngRecordNr)

        ' Deletes details from the CIB table
        gobjLocalTier.CibTable.RemoveChannelRecord(objTier, lngZoneID, lngChannelNo)

        Return True

    End Function

    ''' <summary>
    ''' Deletes relating preset call, and sets preset call to next/prevous record
    ''' </summary>
    ''' <param name="objTier">The T8200 tier</param>
    ''' <param name="lngRecordNr">Index of the channel being deleted</param>
    Private Sub DeleteChannelPresetCalls(ByVal objTier As Types.Itier, ByVal lngRecordNr As Integer)

        Dim strFilterFields(0 To 1) As String
        Dim lngZoneID, lngChannelNo As Integer
        Dim vntFilterValues() As Object = Nothing
        Dim objPrimaryProvider As Types.Iprovider
        Dim objChannel As Types.IdbItem
        Dim objPresetScanChannel As Types.IdbItem
        Dim objScanPreset As Types.IdbItem
        Dim objPresetScanChannelFiltered As Types.IdbItem
        Dim objScanPresetFiltered As Types.IdbItem

        strFilterFields(0) = "DSDBM_PRESET_CALL_ZONE_REF"
        strFilterFields(1) = "DSDBM_PRESET_CALL_CHANNEL_REF"

        objPrimaryProvider = objTier.CurrentProvider
        objChannel = CType(objPrimaryProvider, Types.IPartitionReader).Items(5)
        objPresetScanChannel = CType(objPrimaryProvider, Types.IPartitionReader).Items(76)
        objScanPreset = CType(objPrimaryProvider, Types.IPartitionReader).Items(1074)
        objScanPresetFiltered = CType(objPrimaryProvider, Types.IPartitionReader).Items(1129)
        objPresetScanChannelFiltered = CType(objPrimaryProvider, Types.IPartitionReader).Items(1125)

        lngZoneID = objChannel.Fields("ZoneID").ValueLong(lngRecordNr)
        lngChannelNo = objChannel.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(lngRecordNr)

        ReDim vntFilterValues(0 To 1)
        vntFilterValues(0) = lngZoneID
        vntFilterValues(1) = lngChannelNo

        ' Clear associated preset calls
        objPresetScanChannel.EmptyItemByFilter(strFilterFields, vntFilterValues)
        objScanPresetFiltered.EmptyItemByFilter(strFilterFields, vntFilterValues)
        objScanPreset.EmptyItem(True) ' Unfiltered version
        objPresetScanChannelFiltered.EmptyItem(True)

        ' Set new preset call
        If lngRecordNr = objChannel.RecordCount Then
            lngRecordNr -= 1
        Else
            lngRecordNr += 1
        End If

        lngZoneID = objChannel.Fields("ZoneID").ValueLong(lngRecordNr)
        lngChannelNo = objChannel.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(lngRecordNr)

        ReDim vntFilterValues(0 To 1)
        vntFilterValues(0) = lngZoneID
        vntFilterValues(1) = lngChannelNo


        ' 76 is copied into 1074 and 1129 into 1125, using the neighbour's zone and channel as the
        ' filter.
        objPresetScanChannel.CopyToItemByFilter(objScanPreset, strFilterFields, vntFilterValues)
        objScanPresetFiltered.CopyToItemByFilter(objPresetScanChannelFiltered, strFilterFields, vntFilterValues)

        ' Refresh channels list in selcall preset calls/ dtmf preset calls
        objPrimaryProvider = Nothing
        objTier.Messenger.RefreshGridByUIID("DSDBM_SELCALL_CHANNEL_CALL_ID")
        objTier.Messenger.RefreshGridByUIID("DSDBM_DTMF_CHANNEL_PRESET_CALL_ID")
        
    End Sub

    ''' <summary>
    ''' Releases the ChannelIdTracker value of the deleted record from the used to the unused IDs
    ''' </summary>
    ''' <param name="tier">The Itier object to be used</param>
    ''' <param name="recordNr">The record being deleted</param>
    ''' <returns>Always True</returns>
    Private Function UpdateMasterChannelIdTracker(ByVal tier As Types.Itier, ByVal recordNr As Integer) As Boolean

        Dim objProvider As Types.Iprovider
        Dim lngChannelIdTrackerValue As Integer
        Dim lngChannelIdTrackerIndex As Integer
        Dim objIdTracker As Types.IdbField


        objProvider = tier.CurrentProvider

        lngChannelIdTrackerValue = CType(objProvider, Types.IPartitionReader).Items(5).Fields("ChannelIdTracker").ValueLong(recordNr)

        objIdTracker = CType(objProvider, Types.IPartitionReader).Items(1123).Fields("ChannelIdTracker")

        ' Find returns -1 when the value is not in UsedIDs, and the Remove below is skipped in
        ' that case.
        lngChannelIdTrackerIndex = CType(objIdTracker.UsedIDs, ComVectorLib1.SearchableVector(Of Integer)).Find(lngChannelIdTrackerValue, ComVectorLib1.CVSearchDirection.searchForward)

        ' Remove Used tracker
        If lngChannelIdTrackerIndex <> -1 Then
            CType(objIdTracker.UsedIDs, ComVectorLib1.Vector(Of Integer)).Remove(lngChannelIdTrackerIndex)
        End If

        ' Add tracker to unused vector
        CType(objIdTracker.UnusedIDs, ComVectorLib1.SearchableVector(Of Integer)).Add(lngChannelIdTrackerValue)


        objIdTracker = Nothing

        objProvider = Nothing

        ' There is no path that returns False, so the caller's check never stops the delete.
        Return True

    End Function

    ''' <summary>
    ''' Validates deletion of channels and invokes deletions of channel data
    ''' </summary>
    ''' <param name="itemNumber">Item being examined</param>
    ''' <param name="recordNumber">Record to be deleted</param>
    ''' <param name="primaryTier">The Primary T8200 tier</param>
    ''' <param name="delegateTier">The T8200 delegate tier</param>
    ''' <returns>True if records are valid</returns>
    Private Function ValidateDeleteChannel(ByVal itemNumber As Integer, _
            ByVal recordNumber As Integer, _
            ByVal primaryTier As Types.Itier, _
            ByVal delegateTier As Types.Itier) _
            As Boolean

        Dim blnValid As Boolean

        ' Base class validation
        blnValid = delegateTier.Validator.DeleteRecords(itemNumber, New Integer() {recordNumber})

        ' T8200 specific validation/actions
        If blnValid Then
            blnValid = DeleteChannel8200(primaryTier, recordNumber)
        End If

        ' Keep channel ids in all startup presets up to date which could reference modified channels 
        gobjLocalTier.ChannelUtils.UpdateZoneIDandChannelNr(primaryTier.CurrentProvider, "ActionParamHomeChannel", "DSDBM_HOME_ZONE_ID", "DSDBM_HOME_CHANNEL_NR", 1)
        gobjLocalTier.ChannelUtils.UpdateZoneIDandChannelNr(primaryTier.CurrentProvider, "ActionParamPresetChannel", "DSDBM_PRESET_ZONE_ID", "DSDBM_PRESET_CHANNEL_NR", 1)

        ' Keep Database channels for emergency calls up to date which could reference modified channels 
        Dim objEmchannel As Types.IdbField
        Dim i As Integer
        objEmchannel = CType(primaryTier.CurrentProvider, Types.IPartitionReader).Field("EmChannel")
        ' EmChannel records are walked 1-based, one per record. The home, preset and GPS poll
        ' updates use record 1 only.
        For i = 1 To objEmchannel.RecordCount
            gobjLocalTier.ChannelUtils.UpdateZoneIDandChannelNr(primaryTier.CurrentProvider, "EmChannel", "DSDBM_53_ZONE_ID", "DSDBM_53_CHANNEL_NUMBER", i)
        Next
        objEmchannel = Nothing

        ' Keep messages in all reports triggers which could reference modified channels 
        gobjLocalTier.ChannelUtils.UpdateZoneIDandChannelNr(primaryTier.CurrentProvider, "GPSPollResponseChannel", "DSDBM_GPSPOLL_RESPONSE_ZONE_ID", "DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR", 1)


        Return blnValid

    End Function


    ''' <summary>
    ''' Validates deletion of zones and invokes deletion of zone data in related tables
    ''' </summary>
    ''' <param name="recordNumber">The zone being deleted</param>
    ''' <param name="primaryTier">The primary Tier</param>
    ''' <param name="delegateTier">The T8200 Tier</param>
    ''' <returns>True if deletion is allowed</returns>
    Private Function ValidateDeleteZone(ByVal recordNumber As Integer, _
            ByVal primaryTier As Types.Itier, _
            ByVal delegateTier As Types.Itier) As Boolean

        Dim zoneId As Integer
        Dim message As String

        ' This runs before the zone ID is read by record number from item 1119.
        gobjLocalTier.ZoneIdInvariant.CheckSortOrderAndSequence(CType(primaryTier.CurrentProvider, Types.IPartitionReader).Items(1119))

        ' Validate zone is not referred to by analog address book
        zoneId = CType(primaryTier.CurrentProvider, Types.IPartitionReader).Items(1119).Fields("ZoneID").ValueLong(recordNumber)
        ' The address book check only applies when item 180 exists in this provider.
        If CType(primaryTier.CurrentProvider, Types.IPartitionReader).Items.Exists(180) Then
            If gobjLocalTier.AddressBookEntry.IsZoneUsedByAnalogAddressBookEntry(primaryTier.CurrentProvider, zoneId) Then
                primaryTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.Zone_IsUsedInTheAddressBook, MsgBoxStyle.Exclamation, New String() {zoneId.ToString, gobjLocalTier.ZoneUtilities.GetZoneLabelForMessage(primaryTier, zoneId)})
                Return False
            End If
        End If

        message = String.Empty
        If primaryTier.TierName = "TM8200" Then
            message = TerminalSupportSoftwareResources.Properties.Resources.DeletingThisZoneWillAlsoDeleteAllChannelsAndScanGroupsInTheZoneAndAddressBookEntriesOrMptConventiona
        Else
            message = TerminalSupportSoftwareResources.Properties.Resources.DeletingThisZoneWillAlsoDeleteAllChannelsAndScanGroupsInTheZone_Tk0_DoYouWishToContinue

        End If
        ' NewLine fills the single placeholder in the message. Any answer other than No proceeds.
        If primaryTier.Messenger.MsgBox(message, vbYesNo + vbInformation, System.Environment.NewLine) = vbNo Then
            Return False
        End If

        ' Delete scan groups
        If Not gobjLocalTier.ScanGroups.DeleteScanGroups(primaryTier, zoneId) Then
            Return False
        End If

        ' Delete the channels in the zone
        If Not gobjLocalTier.ZoneChannels.DeleteZoneChannels(primaryTier, delegateTier, recordNumber, zoneId) Then
            Return False
        End If

        ' Validate and update global presets
        gobjLocalTier.GlobalPresets.DeleteZone(primaryTier, zoneId)

        ' Clear Mpt 1327 Conventional Rx channels for MPT Rx 
        gobjLocalTier.MPTConventionalChannels.OnDeleteZone(primaryTier, zoneId)

        ' Clear Preset Channels, Scan Preset Channels and SCAN PRESETS
        gobjLocalTier.KeySettings.OnDeleteZone(primaryTier, zoneId)

        ' Where deletion of last zone/channel for mode e.g. p25 manager
        If CType(primaryTier.CurrentProvider, Types.IPartitionReader).Items(1119).RecordCount = 2 Then
            If primaryTier.TierName = "TM8200" Then
                CType(primaryTier.CurrentProvider, Types.IPartitionReader).Field("DSDBM_CONV_ZONE_LABEL_DISPLAY_IN_IDLE").ValueLong(1) = 0
            End If

            CType(primaryTier.CurrentProvider, Types.IPartitionReader).Field("DSDBM_CONV_ZONE_ICON_DISPLAY_IN_IDLE").ValueLong(1) = 0
        End If

        ' Delete the zone from selector zones Channel Selector versions 9 and in earlier, else remove ZoneID reference from selector zones.
        If CType(primaryTier.CurrentProvider, Types.IPartitionReader).Items.Exists(220) Then
            gobjLocalTier.Selectors.OnDeleteZone(primaryTier, recordNumber, zoneId)
        End If

        Return True

    End Function

    ''' <summary>
    ''' Validates the removal of the scan group and updates all full scan zones where the deleted scan group was active
    ''' </summary>
    ''' <param name="recordNumber">The scan group to be removed</param>
    ''' <param name="primaryTier">The main Tier</param>
    ''' <returns>True if deletion is allowed</returns>
    Private Function ValidateDeleteScanGroup(ByVal recordNumber As Integer, ByVal primaryTier As Types.Itier) As Boolean

        Dim objProvider As Types.Iprovider
        Dim lngNewActiveGroup As Integer

        ' The three checks below can veto the delete. The member delete, tracker update and scan
        ' type handling after them cannot.
        If Not gobjLocalTier.ScanGroups.CanDeleteGroup(primaryTier, recordNumber) Then
            Return False
        End If

        ' Validate global presets
        If Not gobjLocalTier.GlobalPresets.CanDeleteGroup(primaryTier, recordNumber) Then
            Return False
        End If

        ' Clear Mpt 1327 Conventional channel
        If Not gobjLocalTier.MPTConventionalChannels.OnDeleteScanGroup(primaryTier, recordNumber) Then
            Return False
        End If

        ' Delete the members of the scan group
        gobjLocalTier.ScanGroups.DeleteScanGroupMembers(primaryTier, recordNumber)

        ' Updates the tracker and tracker value in the first record
        gobjLocalTier.ScanGroups.UpdateMasterScanGroupIdTracker(primaryTier, recordNumber)

        objProvider = primaryTier.CurrentProvider
        ' ScanType is read from the group's own record after its members and tracker are handled,
        ' so the record must still be present.
        If CType(objProvider, Types.IPartitionReader).Items(16).Fields("ScanType").ValueLong(recordNumber) = Zone.eZoneScanType.InZone Then
            gobjLocalTier.ScanGroups.RemoveInZoneScangroups(primaryTier)
        End If


        objProvider = Nothing

        ' This uses the same neighbour rule as channels. For example, with 4 groups, deleting 4
        ' activates 3 and deleting 1 activates 2.
        If recordNumber = CType(primaryTier.CurrentProvider, Types.IPartitionReader).Items(16).RecordCount Then
            lngNewActiveGroup = recordNumber - 1
        Else
            lngNewActiveGroup = recordNumber + 1
        End If

        ' The active group members are only updated when the provider updates the UI on field
        ' change.
        If primaryTier.CurrentProvider.UpdateUIOnFieldChange Then
            gobjLocalTier.ScanGroups.UpdateActiveGroupMembers(primaryTier, lngNewActiveGroup, recordNumber)
        End If

        Return True

    End Function


    ''' <summary>
    ''' Validates the removal of a scan group member
    ''' </summary>
    ''' <param name="recordNumber">The record to be removed</param>
    ''' <param name="primaryTier">The main Tier</param>
    ''' <returns>True if deletion is allowed</returns>
    Private Function ValidateDeleteScanGroupMember(ByVal recordNumber As Integer, ByVal primaryTier As Types.Itier) As Boolean

        Dim groupType, currentScanGroup As Integer
        Dim message As String
        Dim channelNum As Integer = 0

        message = String.Empty

        ' The current scan group comes from record 1 of CurrentScangroup, not from the record
        ' being deleted.
        currentScanGroup = CType(primaryTier.CurrentProvider, Types.IPartitionReader).Field("CurrentScangroup").ValueLong(1)

        groupType = CType(primaryTier.CurrentProvider, Types.IPartitionReader).Items(16).Fields("ScanType").ValueLong(currentScanGroup)

        ' Members of an InZone group cannot be removed here, so the delete is refused with an
        ' explanation.
        If groupType = Zone.eZoneScanType.InZone Then
            message = TerminalSupportSoftwareResources.Properties.Resources.ChannelsAreMembersOfAnInzoneScanGroupBasedOnTheInzoneScanMemberFieldChannelsFormSetInzoneScanMemberT
            primaryTier.Messenger.MsgBox(message, vbOKOnly + vbExclamation)
            Return False
        End If

        ' Find another channel number
        If CType(primaryTier.CurrentProvider, Types.IPartitionReader).Field("DSDBM_GROUP_CHANNEL_NR").RecordCount = 1 Then
            channelNum = CType(primaryTier.CurrentProvider, Types.IPartitionReader).Field("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(1)
        Else
            For recordIndex As Integer = 1 To CType(primaryTier.CurrentProvider, Types.IPartitionReader).Field("DSDBM_GROUP_CHANNEL_NR").RecordCount
                If recordIndex <> recordNumber Then
                    channelNum = CType(primaryTier.CurrentProvider, Types.IPartitionReader).Field("DSDBM_GROUP_CHANNEL_NR").ValueLong(recordIndex)
                    Exit For
                End If
            Next recordIndex
        End If

        If Not gobjLocalTier.ScanGroups.UpdateGroupMemberRefs(primaryTier, channelNum, recordNumber) Then
            Return False
        End If

        ' Validate global presets
        If Not gobjLocalTier.GlobalPresets.CanRemoveGroupMember(primaryTier, recordNumber) Then
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Validates deletion of a selcall system and invokes deletions of selcall system data
    ''' </summary>
    ''' <param name="itemNumber">Item being examined</param>
    ''' <param name="recordNumber">Record to be deleted</param>
    ''' <param name="primaryTier">The Primary 8200 tier</param>
    ''' <param name="delegateTier">The T8200 delegate tier</param>
    ''' <returns>True if records are valid</returns>
    Private Function ValidateDeleteSelcallSystem(ByVal itemNumber As Integer, _
            ByVal recordNumber As Integer, _
            ByVal primaryTier As Types.Itier, _
            ByVal delegateTier As Types.Itier) _
            As Boolean
        Dim deletedSignalingSystemId, replacementSignalSystemId As Integer
        Dim signalSystemIdField As Types.IdbField

        ' Base class validation
        If Not delegateTier.Validator.DeleteRecords(itemNumber, New Integer() {recordNumber}) Then
            Return False
        End If

        deletedSignalingSystemId = 0
        replacementSignalSystemId = 0

        signalSystemIdField = CType(primaryTier.CurrentProvider, Types.IPartitionReader).Items(29).Fields("SignalSystemId")

        deletedSignalingSystemId = signalSystemIdField.ValueLong(recordNumber)

        ' This uses the same neighbour rule. For example, with 3 systems, deleting 3 redirects to
        ' system 2's ID and deleting 1 redirects to system 2's ID.
        If recordNumber = signalSystemIdField.RecordCount Then
            replacementSignalSystemId = signalSystemIdField.ValueLong(recordNumber - 1)
        Else
            replacementSignalSystemId = signalSystemIdField.ValueLong(recordNumber + 1)
        End If

        signalSystemIdField = Nothing

        ' The deleted system's presets are removed first, and then the filtered preset calls are
        ' moved to the replacement ID.
        gobjLocalTier.SelcallNetworkPresets.DeleteNetworkPresets(primaryTier, deletedSignalingSystemId)
        gobjLocalTier.SelcallNetworkPresets.UpdateFilteredPresetCalls(primaryTier, replacementSignalSystemId, deletedSignalingSystemId)

        Return True
    End Function
End Module
