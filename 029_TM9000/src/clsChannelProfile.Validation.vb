Imports T8200
Imports Types
Imports XpaCore
Imports DorteTia.VB6Library
Imports SupportResources = TerminalSupportSoftwareResources.Properties.Resources

Partial Public Class clsChannelProfile
    Inherits ChannelProfilesBase

    ''' <summary>
    ''' Checks a change of modulation type for profile record lngRecordNr and applies its side
    ''' effects. Returns False when the change is not allowed, with a message shown for most
    ''' refusals.
    ''' </summary>
    Public Function ValidateModulationType(ByVal objTier As Itier, _
                                           ByVal strUIID As String, _
                                           ByVal newValue As cpapcv_networkModulationType_t, _
                                           ByVal lngRecordNr As Integer) As Boolean

        Dim strNewData As String

        'Fix for TMR00062013 - PREVENT THIS FROM BECOMING AN ISSUE IF ANOTHER MODULATION TYPE IS CHOSEN

        Dim objChannelProfiles As IdbItem = objTier.CurrentProvider.Items(ItemNumbers.CHANNELPROFILES)
        Dim apcoItem As IdbItem = objTier.CurrentProvider.Items(ItemNumbers.DSDBM_NETWORKS_APCO)
        Dim apcoTrunked As IdbItem = objTier.CurrentProvider.Items(ItemNumbers.DSDBM_NETWORKS_APCO_TRUNKED)
        Dim warnings As New List(Of String)


        ' Read before UpdateSignallingType runs, so it keeps the old modulation type. The trunked
        ' exit checks, the GPS identity step and the protected list warning all depend on the type
        ' being left, not the new one.
        Dim intCurrentSignalling As Integer = apcoItem.Fields(DSDBM_NETWORKS_APCO_FieldNames.DSDBM_NETWORK_MODULATION_TYPE).ValueLong(lngRecordNr)
        ' The network ID of the currently selected profile links it to channels, group members,
        ' trunked, repeater and ACL records.
        Dim intNetworkRecordNumber As Integer = objTier.CurrentProvider.Field("CurrentNetworkNr").ValueLong(1)
        strNewData = String.Empty
        Dim lngNetworkId As Integer = objTier.CurrentProvider.Field("NetworkId").ValueLong(intNetworkRecordNumber)

        If (newValue = cpapcv_networkModulationType_t.DSDBM_APCO_REPEATER_NETWORK) Then 'If its a repeater channel

            ' Repeater profiles require the site-wide permit flag, stored in site record 1, to be
            ' exactly 1.
            If objTier.CurrentProvider.Items(ItemNumbers.DSDBM_SITES).Fields(DSDBM_SITES_FieldNames.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS).ValueLong(1) <> 1 Then
                objTier.Messenger.MsgBox(SupportResources.TerminalRepeaterProfilesOnlyAllowedIfPermitRepeaterOperationsIsChecked, MsgBoxStyle.Exclamation)
                Return False
            End If

            If IsProfileinUseByTalkgroupsOrScanGroups(objTier, lngRecordNr) Then
                Return False
            End If

            With objTier.CurrentProvider

                ' Any shared or in-zone scan channel whose TX NAC equals the repeat-on NAC at the
                ' same record number blocks the change.
                For Each intNetworkType As Integer In {ItemNumbers.DSDBM_NETWORKS_CHANNEL, ItemNumbers.DSDBM_SCAN_CHANNEL_LIST}
                    For intRecord As Integer = 1 To .Items(intNetworkType).RecordCount
                        If .Items(intNetworkType).Fields(DSDBM_NETWORKS_CHANNEL_FieldNames.DSDBM_CHANNEL_APCO_TX_NAC_HEX).ValueString(intRecord) = _
                           .Items(ItemNumbers.DSDBM_NETWORK_REPEAT_ON_NAC).Fields(DSDBM_NETWORK_REPEAT_ON_FieldNames.DSDBM_NETWORK_REPEAT_ON_NAC_HEX).ValueString(intRecord) Then
                            objTier.Messenger.MsgBox(SupportResources.CannotChangeChannelProfileToTerminalRepeaterSinceTxNACValueForRepeaterProfileCannotBeSame, MsgBoxStyle.Exclamation)

                            Return False
                        End If
                    Next
                Next

            End With

            ' A repeater profile is always switched to dual TX mode 1.
            apcoItem.Fields(DSDBM_NETWORKS_APCO_FieldNames.DSDBM_APCO_DUAL_TX_MODE).ValueLong(lngRecordNr) = 1

        ElseIf (newValue = cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK) Then 'If its a trunked profile
            Dim objSiteListIdItem As IdbItem = objTier.CurrentProvider.Items(ItemNumbers.TRUNKED_SITELIST)
            ' Converting to trunked takes another trunked site list entry. When the list already
            ' holds MaxRecords entries, the change is refused before anything is written.
            If objSiteListIdItem.RecordCount >= objSiteListIdItem.MaxRecords Then 'If the maximum allowed no. of profiles are created
                objTier.Messenger.MsgBox(SupportResources.ChangingThisProfileTypeToTrunkingWillResultInTheMaximumControlChannelLimitBeingExceededPleaseDeleteA, MsgBoxStyle.Exclamation)
                Return False
            End If
            objSiteListIdItem = Nothing

            If IsProfileinUseByTalkgroupsOrScanGroups(objTier, lngRecordNr) Then
                Return False
            End If

            ' warnings serves as the output list of the combo calls, and entry 0 is taken as the
            ' new value. Without a connected trunking key, the change is refused.
            If gobjLocalTier.TrunkedNetwork.GetSysIdComboItems(objTier, warnings) = False Then
                strNewData = SupportResources.AValidTrunkingKeyMustBeConnectedToCreateATrunkingProfile
                objTier.Messenger.MsgBox(strNewData, MsgBoxStyle.Information)
                Return False
            End If

            Dim lngTrunkedProfileId = apcoTrunked.Fields(DSDBM_NETWORKS_APCO_TRUNKED_FieldNames.DSDBM_APCO_TRUNKED_PROFILE_ID).FindLong(lngNetworkId)
            ' The old home system ID (here) and WACN (below) are kept so a refused change can put
            ' them back.
            Dim sysID = apcoTrunked.Fields(DSDBM_NETWORKS_APCO_TRUNKED_FieldNames.DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX).ValueString(lngTrunkedProfileId)
            'If The hex sysid is valid but the actual key is not connected, the sysid combo will populate 
            'with the existing hex value. This will in turn be assigned to the hex field of the profile 
            'which causes it remain unchanged when attaching the key, even if the user changes it. So we
            'are just setting first sysid of the list into hex. 
            Dim newHomeSysHex As String = warnings(0)
            gobjLocalTier.TrunkedNetwork.GetWacnIdComboItems(objTier, warnings, newHomeSysHex)
            Dim wacn = apcoTrunked.Fields(DSDBM_NETWORKS_APCO_TRUNKED_FieldNames.DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX).ValueString(lngTrunkedProfileId)
            Dim newHomeWacnHex As String = warnings(0)

            ' Searched before the new pair is written, so the current record only matches if it
            ' already held that pair. The first match supplies the dynamic regroup settings, which
            ' are copied once the checks pass.
            Dim sysIdindex = apcoTrunked.FindMatches({DSDBM_NETWORKS_APCO_TRUNKED_FieldNames.DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX, DSDBM_NETWORKS_APCO_TRUNKED_FieldNames.DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX}, New String() {newHomeSysHex, newHomeWacnHex})
            apcoTrunked.Fields(DSDBM_NETWORKS_APCO_TRUNKED_FieldNames.DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX).ValueString(lngTrunkedProfileId) = newHomeSysHex
            apcoTrunked.Fields(DSDBM_NETWORKS_APCO_TRUNKED_FieldNames.DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX).ValueString(lngTrunkedProfileId) = newHomeWacnHex

            Dim talkgroupListID As Integer = objChannelProfiles.Fields(DSDBM_NETWORKS_APCO_FieldNames.DSDBM_NETWORK_TALKGROUP_SET_ID).ValueLong(lngTrunkedProfileId)
            Dim sysIdvalid As Boolean = True
            If (gobjLocalTier.TalkGroups.IsTalkgroupSetUsedByAnotherTaskProfile(objTier, newHomeSysHex, newHomeWacnHex, talkgroupListID, -1)) Then
                objTier.Messenger.MsgBox(SupportResources.TheTalkgroupListAssignedToThisProfileIsInUseByAnotherTrunkedProfileManagedByDifferentTaskKey, MsgBoxStyle.Exclamation)
                sysIdvalid = False
            ElseIf (Not gobjLocalTier.TrunkedNetwork.ValidateRestrictionRanges(objTier, newHomeSysHex, newHomeWacnHex, lngTrunkedProfileId)) Then
                sysIdvalid = False
            End If
            ' Restores both hex fields, so a refused trunked change leaves the trunked record as
            ' it was.
            If sysIdvalid = False Then
                apcoTrunked.Fields(DSDBM_NETWORKS_APCO_TRUNKED_FieldNames.DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX).ValueString(lngTrunkedProfileId) = sysID
                apcoTrunked.Fields(DSDBM_NETWORKS_APCO_TRUNKED_FieldNames.DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX).ValueString(lngTrunkedProfileId) = wacn
                Return False
            End If

            ' A profile sharing the same home system ID and WACN with another takes the dynamic
            ' regroup zone and channel of the first such profile found.
            If sysIdindex.Count > 0 Then
                apcoTrunked.Fields(DSDBM_NETWORKS_APCO_TRUNKED_FieldNames.DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE).ValueString(lngTrunkedProfileId) = apcoTrunked.Fields(DSDBM_NETWORKS_APCO_TRUNKED_FieldNames.DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE).ValueString(sysIdindex(0))
                apcoTrunked.Fields(DSDBM_NETWORKS_APCO_TRUNKED_FieldNames.DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL).ValueString(lngTrunkedProfileId) = apcoTrunked.Fields(DSDBM_NETWORKS_APCO_TRUNKED_FieldNames.DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL).ValueString(sysIdindex(0))
            End If

            UpdateProfileKeyType(objTier, lngTrunkedProfileId, newHomeSysHex, newHomeWacnHex, False, True)

            gobjLocalTier.TrunkedNetwork.GetVirtualTrunkedChannelIDListView(objTier, lngNetworkId)

            ' Trunked profiles suspend scanning; the value is written again after the signalling
            ' fields are reset.
            objTier.CurrentProvider.Items(ItemNumbers.CHANNELPROFILES).Fields(DSDBM_NETWORKS_APCO_FieldNames.DSDBM_NETWORK_SUSPEND_SCANNING).ValueLong(lngRecordNr) = 1

        Else
            ' When leaving trunked, suspend scanning goes back to its default first. The change is
            ' then refused if the trunking key check fails or if any group member still refers to
            ' this profile.
            If intCurrentSignalling = cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK Then
                objTier.CurrentProvider.Items(ItemNumbers.CHANNELPROFILES).Fields(DSDBM_NETWORKS_APCO_FieldNames.DSDBM_NETWORK_SUSPEND_SCANNING).ResetToDefault(lngRecordNr)
                'SIR 3595 & 3581
                If Not gobjLocalTier.TrunkedNetwork.ValidateForTrunkingKey(objTier, False, lngRecordNr) Then
                    objTier.Messenger.MsgBox(SupportResources.CannotChangeProfileTypeToNonTrunking, MsgBoxStyle.Information)
                    Return False
                End If

                Dim intRecordArray As Integer()
                Dim ChannelList As IdbItem
                ChannelList = objTier.CurrentProvider.Items(ItemNumbers.GroupMembers)
                If ChannelList.FindMatchesLong(DSDBM_GROUP_MEMBERS_FieldNames.DSDBM_GROUP_MEMBER_CHANNELPROFILE_ID, lngNetworkId, intRecordArray) Then
                    objTier.Messenger.MsgBox(SupportResources.CannotChangeProfileTypeAsChannelsBelongingToThisProfileAreBeingUsedInTalkgroupScanning, MsgBoxStyle.Exclamation)
                    Return False
                End If

                ' SU CAI IP address allocation is cleared when the profile stops being trunked.
                apcoItem.Fields(eChannelProfilesAPCOFieldNames.DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION).ValueLong(lngRecordNr) = 0
            End If

            ' IF the selected profile had a dynamic DR channel associated with it then prevent the signaling change
            If ProfileContainsDynamicRegroupingChannel(objTier, intNetworkRecordNumber) Then Return False

            'uncheck the anti cloning if the profile is not of APCO trunked type.
            'TMR - 43132 - Reset Anti-cloning for trunked to other signalling types change but leave the box checked for other cases and update Tier2 items.  
            If apcoTrunked.Fields(DSDBM_NETWORKS_APCO_TRUNKED_FieldNames.DSDBM_ANTI_CLONING_ENABLED).ValueLong(lngRecordNr) = 1 Then
                ' This runs for every target type other than repeater or trunked, whatever the old
                ' type was. Anti-cloning is cleared and the ACL entries protected by this
                ' profile's network ID are removed.
                apcoTrunked.Fields(DSDBM_NETWORKS_APCO_TRUNKED_FieldNames.DSDBM_ANTI_CLONING_ENABLED).ValueLong(lngRecordNr) = 0
                objTier.CurrentProvider.Items(ItemNumbers.DSDBM_NETWORKS_APCO_TRUNKED_ACL_PROFILE_VIEW).EmptyItemByFilterLong(DSDBM_NETWORKS_APCO_TRUNKED_ACL_PROFILE_VIEW_FieldNames.DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKED_PROFILE_ID, lngNetworkId, True)
            End If

        End If

        ' Trunked and repeater profiles take no in-zone scan members. Every channel of this
        ' profile flagged as an in-zone scan member in either list is unflagged.
        If (newValue = cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK) OrElse (newValue = cpapcv_networkModulationType_t.DSDBM_APCO_REPEATER_NETWORK) Then

            Dim intRecordArray As Integer()

            For Each groupItem In {ItemNumbers.DSDBM_NETWORKS_CHANNEL, ItemNumbers.DSDBM_SCAN_CHANNEL_LIST}
                With objTier.CurrentProvider.Items(groupItem)
                    If .FindMatches({DSDBM_NETWORKS_CHANNEL_FieldNames.ChannelNetworkIdUI, DSDBM_NETWORK_SCAN_CHANNEL_LIST_FieldNames.DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER}, {lngNetworkId, 1}, intRecordArray) Then
                        For l = 0 To intRecordArray.Length - 1
                            objTier.CurrentProvider.Items(groupItem).Fields(DSDBM_NETWORKS_CHANNEL_FieldNames.DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER).ValueLong(intRecordArray(l)) = 0
                        Next l
                    End If
                End With
            Next
        End If

        ' The signalling type itself changes only here, so every earlier Return False leaves it as
        ' it was.
        gobjLocalTier.ChannelProfile.UpdateSignallingType(objTier, strUIID, newValue, lngRecordNr)
        gobjLocalTier.ChannelProfile.ResetSignallingFields(objTier, lngRecordNr)

        ' The GPS data identity is zeroed only on a switch into phase 1 conventional. Re-selecting
        ' phase 1 conventional leaves it alone, and any other type copies the unit ID hex into it.
        If (intCurrentSignalling <> cpapcv_networkModulationType_t.DSDBM_APCO_P25_CONV_NETWORK) And (newValue = cpapcv_networkModulationType_t.DSDBM_APCO_P25_CONV_NETWORK) Then
            objTier.CurrentProvider.Field(eChannelProfilesFieldNames.DSDBM_NETWORK_APCO_GPS_DATA_IDENTITY).ValueString(lngRecordNr) = "00000000"
        ElseIf (newValue <> cpapcv_networkModulationType_t.DSDBM_APCO_P25_CONV_NETWORK) Then
            objTier.CurrentProvider.Field(eChannelProfilesFieldNames.DSDBM_NETWORK_APCO_GPS_DATA_IDENTITY).ValueString(lngRecordNr) = objTier.CurrentProvider.Field(eChannelProfilesFieldNames.DSDBM_NETWORK_APCO_UNIT_ID_HEX).ValueString(lngRecordNr)
        End If

        ValidateVotingScanGroupOnModulationChange(objTier, newValue, lngRecordNr)

        If newValue = cpapcv_networkModulationType_t.DSDBM_APCO_REPEATER_NETWORK Then
            objTier.CurrentProvider.Items(ItemNumbers.CHANNELPROFILES).Fields(DSDBM_NETWORKS_APCO_FieldNames.DSDBM_NETWORK_SUSPEND_SCANNING).ValueLong(lngRecordNr) = 0
            ' The repeat-on NAC record with the same record number is tied to this profile through
            ' its network ID.
            objTier.CurrentProvider.Items(ItemNumbers.DSDBM_NETWORK_REPEAT_ON_NAC).Fields(DSDBM_NETWORK_REPEAT_ON_FieldNames.DSDBM_APCO_REPEATER_PROFILE_ID).ValueLong(lngRecordNr) = lngNetworkId
        ElseIf newValue = cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK Then
            objTier.CurrentProvider.Items(ItemNumbers.CHANNELPROFILES).Fields(DSDBM_NETWORKS_APCO_FieldNames.DSDBM_NETWORK_SUSPEND_SCANNING).ValueLong(lngRecordNr) = 1
        End If

        ' Emergency impolite is cleared for phase 1 conventional, and for phase 2 conventional
        ' without dual TX. The new type is already stored by now, so a False from
        ' DisableManualResponse does not undo it.
        If (newValue = cpapcv_networkModulationType_t.DSDBM_APCO_P25_CONV_NETWORK) OrElse _
           (newValue = cpcvnw_phase2Conventional AndAlso apcoItem.Fields(DSDBM_NETWORKS_APCO_FieldNames.DSDBM_APCO_DUAL_TX_MODE).ValueLong(lngRecordNr) = 0) Then

            objTier.CurrentProvider.Field("DSDBM_APCO_EMERG_IMPOLITE").ValueLong(lngRecordNr) = 0
            If (gobjLocalTier.Emergency.DisableManualResponse(objTier, lngRecordNr) = False) Then
                Return False
            End If
        End If

        ' Find protected lists controlled by a channel profile 
        If intCurrentSignalling = 1 Then
            Dim protectedLists As IEnumerable(Of String) = FindProtectedLists(objChannelProfiles, apcoTrunked, newValue, lngRecordNr)

            If protectedLists.Any() Then
                ' Aggregate without a seed throws on an empty sequence, so the Any() test above is
                ' required. Names are folded pairwise through Tk0_Tk1: for A, B, C the result is
                ' Tk0_Tk1 of (Tk0_Tk1 of A and B) and C.
                objTier.Messenger.MsgBox(
                    String.Format(
                        SupportResources.TheFollowingListsAssignedToThisProfileAreProtectedAndMustBeChangedBeforeSaving_Tk0_Tk1_,
                        Environment.NewLine,
                        protectedLists.Aggregate(Function(x, y) String.Format(SupportResources.Tk0_Tk1, x, y))),
                    MsgBoxStyle.Information)
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns the names of the lists on this profile that an anti-cloning profile protects.
    ''' Talkgroup and call lists are always checked; the site list only when the new type is
    ''' trunked. An empty result means there is nothing to warn about.
    ''' </summary>
    Private Function FindProtectedLists(networks As IdbItem, apcoTrunked As IdbItem, modulationType As cpapcv_networkModulationType_t, recordNumber As Integer) As IEnumerable(Of String)
        Dim warnings As New List(Of String)

        If gobjLocalTier.TrunkedNetwork.ValueInUseByAntiCloningProfile(apcoTrunked, networks, DSDBM_NETWORKS_APCO_FieldNames.DSDBM_NETWORK_TALKGROUP_SET_ID, recordNumber) Then
            warnings.Add(SupportResources.TalkgroupList)
        End If

        If gobjLocalTier.TrunkedNetwork.ValueInUseByAntiCloningProfile(apcoTrunked, networks, DSDBM_NETWORKS_APCO_FieldNames.DSDBM_NETWORK_CALLID_SET_ID, recordNumber) Then
            warnings.Add(SupportResources.CallList)
        End If
        If modulationType = cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK Then
            ' The site list ID is a field of the trunked item, so that item is passed for both
            ' tables.
            If gobjLocalTier.TrunkedNetwork.ValueInUseByAntiCloningProfile(apcoTrunked, apcoTrunked, DSDBM_NETWORKS_APCO_TRUNKED_FieldNames.DSDBM_APCO_TRUNKED_SITE_LIST_ID, recordNumber) Then
                warnings.Add(SupportResources.SiteList)
            End If
        End If

        Return warnings

    End Function

    ''' <summary>
    ''' Deletes the profile record, then removes the trunked, repeater, DTMF, MDC, two-tone and
    ''' inhibit data tied to it. Some cleanups take the record number, others the network ID.
    ''' </summary>
    Public Function OnValidateDeleteChannelProfile(ByVal lngItemNr As Integer, _
                                                   ByVal lngRecordNr As Integer, _
                                                   ByVal objTier As Itier, _
                                                   ByVal delegateTier As Itier) As Boolean

        Dim lngNetworkID As Integer
        Dim blnValid As Boolean = False

        ' Exit Function returns the Boolean default, False, so nothing is deleted when the
        ' delegate validator refuses.
        If Not delegateTier.Validator.DeleteRecords(lngItemNr, New Integer() {lngRecordNr}) Then Exit Function

        With objTier.CurrentProvider

            ' Read before the APCO record is deleted, so the cleanup calls below get the ID of the
            ' profile being removed.
            lngNetworkID = .Field("NetworkID").ValueLong(lngRecordNr)
            .Items(ItemNumbers.DSDBM_NETWORKS_APCO).DeleteRecord(lngRecordNr)

            gobjLocalTier.TrunkedNetwork.OnDeleteChannelProfile(objTier, lngRecordNr, lngNetworkID)

            gobjLocalTier.RepeaterNetwork.OnDeleteChannelProfile(objTier, lngRecordNr, lngNetworkID)
            'Delete DTMF and In-zone Signalling Association
            gobjLocalTier.DTMF.DeleteDTMFSigSystem(objTier, lngRecordNr)
            gobjLocalTier.DTMF.DeleteDTMFSigSystemViewItems(objTier, lngRecordNr)
            gobjLocalTier.MDC.DeleteMDCSigSystem(objTier, lngRecordNr)
            gobjLocalTier.TwoToneSignalling.RemoveTwoToneSignallingSystem(objTier, lngNetworkID)

            'Remove all inhibits from this record.
            .Items(ItemNumbers.DSDBM_NETWORKS_APCO_INHIBITS).EmptyItemByFilterLong(DSDBM_NETWORKS_APCO_INHIBITS_FieldNames.DSDBM_APCO_INHIBIT_PROFILE_ID, lngNetworkID, True)

            blnValid = True
        End With

        Return blnValid

    End Function

    ''' <summary>
    ''' Copies the raw inhibits of the current profile into the virtual inhibit table that the grid
    ''' shows. UI updates are held off during the copy, and the previous setting is restored at the
    ''' end.
    ''' </summary>
    Public Sub TransferRawInhibitListDataToVirtual(ByVal objTier As Itier)

        Dim lngProfileID As Integer
        Dim lngNewVirtualRecord As Integer
        Dim arrRecords() As Integer
        Dim lngRawInhibitRecord As Integer
        Dim intCurrentNetwork As Integer
        Dim blnOldUpdateFlag As Boolean
        With objTier.CurrentProvider
            blnOldUpdateFlag = .UpdateUIOnFieldChange
            .UpdateUIOnFieldChange = False

            ' With no current network record, the first profile is used.
            If .Field("CURRENTNETWORKNR").RecordCount < 1 Then
                intCurrentNetwork = 1
            Else
                intCurrentNetwork = .Field("CURRENTNETWORKNR").ValueLong(1)
            End If


            lngProfileID = .Field("NetworkID").ValueLong(intCurrentNetwork)

            'now copy the raw inihibits into the virtual inhibit table
            .ClearItemValues(ItemNumbers.DSDBM_NETWORKS_APCO_VIRTUAL_INHIBITS, True)
            If .Items(ItemNumbers.DSDBM_NETWORKS_APCO_INHIBITS).Fields(DSDBM_NETWORKS_APCO_INHIBITS_FieldNames.DSDBM_APCO_INHIBIT_PROFILE_ID).FindMatchesLong(lngProfileID, arrRecords) Then
                For Each lngRawInhibitRecord In arrRecords
                    lngNewVirtualRecord = .Items(ItemNumbers.DSDBM_NETWORKS_APCO_VIRTUAL_INHIBITS).AddRecordWithoutDefaults()
                    .Items(ItemNumbers.DSDBM_NETWORKS_APCO_VIRTUAL_INHIBITS).Fields(DSDBM_NETWORKS_APCO_VIRTUAL_INHIBITS_FieldNames.DSDBM_APCO_VIRTUAL_INHIBIT_PROFILE_ID).ValueLong(lngNewVirtualRecord) = lngProfileID
                    .Items(ItemNumbers.DSDBM_NETWORKS_APCO_VIRTUAL_INHIBITS).Fields(DSDBM_NETWORKS_APCO_VIRTUAL_INHIBITS_FieldNames.DSDBM_APCO_VIRTUAL_INHIBIT_SRC_ID).ValueLong(lngNewVirtualRecord) = .Items(ItemNumbers.DSDBM_NETWORKS_APCO_INHIBITS).Fields(DSDBM_NETWORKS_APCO_INHIBITS_FieldNames.DSDBM_NETWORK_APCO_INHIBIT_SRC_ID).ValueLong(lngRawInhibitRecord)
                Next
            End If

            ' Updates are switched on just long enough for the grid refresh, then set back to the
            ' saved value.
            .UpdateUIOnFieldChange = True
            objTier.Messenger.RefreshGridByUIID(DSDBM_NETWORKS_APCO_VIRTUAL_INHIBIT_LIST_FieldNames.DSDBM_APCO_VIRTUAL_INHIBIT_SRC_ID)
            .UpdateUIOnFieldChange = blnOldUpdateFlag
        End With
    End Sub

    ''' <summary>
    ''' Writes the virtual inhibit list back to the raw table. The profile ID comes from virtual
    ''' record 1, so all virtual rows are taken to belong to one profile. That profile's raw rows
    ''' are removed first, so rows deleted in the grid do not survive.
    ''' </summary>
    Public Sub TransferVirtualInhibitListDataToRaw(ByVal objTier As Itier)

        Dim lngProfileID As Integer
        Dim lngNewRecord As Integer
        Dim intReadRecord As Integer
        Dim blnOldUpdateFlag As Boolean

        blnOldUpdateFlag = objTier.CurrentProvider.UpdateUIOnFieldChange
        objTier.CurrentProvider.UpdateUIOnFieldChange = False

        Dim objVirtualInhibits As IdbItem = objTier.CurrentProvider.Items(ItemNumbers.DSDBM_NETWORKS_APCO_VIRTUAL_INHIBITS)
        With objTier.CurrentProvider.Items(ItemNumbers.DSDBM_NETWORKS_APCO_INHIBITS)
            lngProfileID = objVirtualInhibits.Fields(DSDBM_NETWORKS_APCO_VIRTUAL_INHIBITS_FieldNames.DSDBM_APCO_VIRTUAL_INHIBIT_PROFILE_ID).ValueLong(1)

            'now copy the virtual inihibits into the raw inhibit table
            .EmptyItemByFilterLong(DSDBM_NETWORKS_APCO_INHIBITS_FieldNames.DSDBM_APCO_INHIBIT_PROFILE_ID, lngProfileID, True)

            For intReadRecord = 1 To objVirtualInhibits.RecordCount
                lngNewRecord = .AddRecord
                .Fields(DSDBM_NETWORKS_APCO_INHIBITS_FieldNames.DSDBM_APCO_INHIBIT_PROFILE_ID).ValueLong(lngNewRecord) = lngProfileID
                .Fields(DSDBM_NETWORKS_APCO_INHIBITS_FieldNames.DSDBM_NETWORK_APCO_INHIBIT_SRC_ID).ValueLong(lngNewRecord) = objVirtualInhibits.Fields(DSDBM_NETWORKS_APCO_VIRTUAL_INHIBITS_FieldNames.DSDBM_APCO_VIRTUAL_INHIBIT_SRC_ID).ValueLong(intReadRecord)
            Next

            ' Sorting by profile ID keeps the raw rows of each profile together after the new rows
            ' are appended at the end.
            .SortValuesByField({.Fields(DSDBM_NETWORKS_APCO_INHIBITS_FieldNames.DSDBM_APCO_INHIBIT_PROFILE_ID)}, -1)
        End With

        objTier.CurrentProvider.UpdateUIOnFieldChange = blnOldUpdateFlag
        objTier.Messenger.RefreshGridByUIID(DSDBM_NETWORKS_APCO_VIRTUAL_INHIBIT_LIST_FieldNames.DSDBM_APCO_VIRTUAL_INHIBIT_SRC_ID) 'TMR 42412 Bug Fix.

    End Sub

    ''' <summary>
    ''' Rejects a radio ID already present in the virtual inhibit list, except the field's default
    ''' value, which may appear in several rows. The function returns False either way; an accepted
    ''' value is written here directly.
    ''' </summary>
    Public Function OnChangeRadioInhibitID(ByVal objTier As Itier, _
                              ByVal strUIID As String, _
                              ByVal varValue As Object, _
                              ByVal lngRecordNr As Integer) As Boolean

        Dim blnExists As Boolean
        Dim lngNewValue As Integer
        Dim i As Integer
        Dim retVal As Boolean

        With objTier.CurrentProvider.Items(ItemNumbers.DSDBM_NETWORKS_APCO_VIRTUAL_INHIBITS)
            retVal = False

            ' CType throws if varValue cannot be converted to Integer.
            lngNewValue = CType(varValue, Integer)

            For i = 1 To .RecordCount

                If lngNewValue = .Fields(DSDBM_NETWORKS_APCO_VIRTUAL_INHIBITS_FieldNames.DSDBM_APCO_VIRTUAL_INHIBIT_SRC_ID).ValueLong(i) Then
                    blnExists = Not (lngNewValue = .Fields(DSDBM_NETWORKS_APCO_VIRTUAL_INHIBITS_FieldNames.DSDBM_APCO_VIRTUAL_INHIBIT_SRC_ID).DefaultValueLong)
                End If
            Next i

            If blnExists Then
                objTier.Messenger.MsgBox(SupportResources.ThisRadioIdAlreadyExistsInTheListPleaseChooseAnotherId, MsgBoxStyle.Exclamation)
            Else
                .Fields(DSDBM_NETWORKS_APCO_VIRTUAL_INHIBITS_FieldNames.DSDBM_APCO_VIRTUAL_INHIBIT_SRC_ID).ValueLong(lngRecordNr) = lngNewValue
            End If
        End With

        Return retVal
    End Function

    ''' <summary>
    ''' Runs the form validation, then the emergency checks for an audio TX channel, then writes the
    ''' virtual inhibits back to the raw table. True comes only from a profile that is not an audio
    ''' TX channel, or from DisableManualResponse.
    ''' </summary>
    Public Function OnValidateForm(ByVal objTier As Itier, ByVal delegateTier As Itier, ByVal blnClosingForm As Boolean) As Boolean

        Dim intNetworkRecordNr As Integer
        Dim blnSuccess As Boolean = False


        gobjLocalTier.DTMF.SetFilteredSequences(objTier)

        If delegateTier.Validator.FormValidationByFormName("usrctlNetworks", blnClosingForm, False) = True Then
            'TMR 50099 VALIDATES THE CHANNEL PROFILE WITHOUT INTERERING WITH MAIN TIER VALIDATION

            With objTier.CurrentProvider
                intNetworkRecordNr = .Field("CURRENTNETWORKNR").ValueLong(1)


                If gobjLocalTier.ChannelProfile.IsAudioTxChannel(objTier, "Undefined", "Undefined", intNetworkRecordNr) = True Then
                    'we need to ensure that Emergency Callout type has the DTMF or SELCALL(ditiss IMPOLITE) assigned to the dedicated channel or if the dedicated channel is assigned to a channel profile using P25/MDC1200 type ,unkown active sequence should not be allowed for this profile
                    If gobjLocalTier.Emergency.ValidateEmergencyCalloutType(objTier, "Undefined", .Field("EmCalloutType").ValueLong(intNetworkRecordNr), intNetworkRecordNr) = True Then


                        'Fix for TMR - 00065171
                        'Disable manual emergency response button if future and past modulation types (terminal repeater & trunking are checked)
                        If Not gobjLocalTier.Emergency.IsNetworkP25ConvOrRepeaterOrDualWithDigitalTx(objTier, intNetworkRecordNr) Then

                            ' Returning here skips the inhibit transfer below.
                            Return gobjLocalTier.Emergency.DisableManualResponse(objTier, intNetworkRecordNr)

                        End If

                    End If

                Else
                    blnSuccess = True
                End If

                TransferVirtualInhibitListDataToRaw(objTier)

            End With

        End If

        Return blnSuccess

    End Function

    ''' <summary>
    ''' Checks every emergency record whose ChannelType is 1. Its dedicated channel is looked up in
    ''' the shared channel list first, then in the in-zone scan list, and the profile of that
    ''' channel decides which emergency sequence must exist. Returns False if any check fails.
    ''' </summary>
    Public Function ValidateEmChannel(ByVal objTier As Itier) As Boolean 'sir8544 - if dedicated channel is being used by an emergency unknown sequence, an error will be shown 

        Dim intCalloutType As cpcvnw_networkType_t
        Dim intChannelRecord As Integer
        Dim intSignalingSystemRecord As Integer
        Dim lngChannelNum As Integer
        Dim intNetworkID As Integer
        Dim warningOnSave As String = String.Empty
        Dim strNewData As String = String.Empty
        Dim networksItem As IdbItem
        Dim channelsArray As Integer()

        Dim validResult As Boolean = True
        Dim sigType As Object()
        Dim channelItemNum As Integer

        With objTier.CurrentProvider
            'Get the Emergency Callout Types (PS/Select, Select/PS, Selcall, MPT, DTMF, etc)
            networksItem = .Items(ItemNumbers.DSDBM_NETWORKS_APCO_EMERG)

            'Find the records in the Em record list that have 'not selected' as the callout type e.g. MPT etc
            If networksItem.FindMatchesLong("ChannelType", 1, channelsArray) Then
                'Get the Em Channel ID from the Em record list
                sigType = networksItem.GetValuesAtRecNums(channelsArray, DSDBM_NETWORK_EMERG_FieldNames.ChannelIDTracker)

                If VB6Methods.IsArray6(Of Object)(sigType) Then
                    'Find the profile and the associated inzone record from the channelIDtracker from the Em record

                    For i As Integer = 0 To channelsArray.Length - 1
                        'Find the profile associated with the record
                        intNetworkID = .Items(ItemNumbers.CHANNELPROFILES).Fields(DSDBM_GROUP_MEMBERS_FieldNames.NetworkIdTracker).ValueLong(channelsArray(i))
                        'Look for the shared channel first
                        channelItemNum = ItemNumbers.DSDBM_NETWORKS_CHANNEL
                        intChannelRecord = .Items(channelItemNum).FindRecNumOfId(DSDBM_NETWORKS_CHANNEL_FieldNames.ChannelIDTracker, CInt(sigType(i)), ComVectorLib1.CVOptBase.optBaseOne)
                        'If it's not shared then it's an in-zone channel
                        If intChannelRecord = -1 Then
                            channelItemNum = ItemNumbers.DSDBM_SCAN_CHANNEL_LIST
                            intChannelRecord = .Items(channelItemNum).Fields(DSDBM_NETWORKS_CHANNEL_FieldNames.ChannelIDTracker).FindLong(CInt(sigType(i)))
                        End If

                        ' A dedicated channel found in neither list stops the scan at once. DTMF
                        ' and MDC failures below only mark the result and let the loop report the
                        ' remaining channels.
                        If intChannelRecord = -1 Then
                            'An error will be shown when the Emergency Dedicated Channel is not associate with a profile
                            warningOnSave = SupportResources.CannotValidateTheDedicatedEmergencyChannelForChannelProfile_Tk0__Tk1_PleaseResetTheEmergencyChannelF
                            objTier.Messenger.MsgBox(warningOnSave, MsgBoxStyle.Exclamation, intNetworkID.ToString, vbNewLine)
                            validResult = False
                            Exit For
                        End If
                        ' Both lookups above are treated as zero-based indexes, with -1 meaning
                        ' not found. Adding 1 turns the index into the one-based record number
                        ' used below, so index 0 becomes record 1.
                        intChannelRecord += 1
                        'get the profile record info for the channel. The Profile puts constraints on
                        'what Emergency types will function correctly on it.
                        intSignalingSystemRecord = gobjLocalTier.Channels.GetChannelProfileRecord(objTier, intChannelRecord, channelItemNum)
                        intCalloutType = objTier.CurrentProvider.Field("SignallingType").ValueLong(intSignalingSystemRecord)
                        strNewData = objTier.CurrentProvider.Items(channelItemNum).Fields("ChannelLabel").ValueString(intChannelRecord)
                        lngChannelNum = objTier.CurrentProvider.Items(channelItemNum).Fields(DSDBM_NETWORKS_CHANNEL_FieldNames.DSDBM_CHANNEL_CHANNEL_NUMBER).ValueLong(intChannelRecord)
                        ' VB Select Case does not fall through. The empty phase 1 conventional and
                        ' phase 1 trunked cases mean no sequence check for those types; they do
                        ' not run the DTMF or MDC check below them.
                        Select Case intCalloutType
                            Case cpcvnw_networkType_t.CPCVNW_APCO_NETWORK
                            Case cpcvnw_networkType_t.CPCVNW_DTMF_NETWORK
                                ' A DTMF profile whose emergency record has callout type 0 needs
                                ' no sequence, so checking moves on to the next emergency record.
                                If networksItem.Fields(DSDBM_NETWORK_EMERG_FieldNames.CalloutType).ValueLong(intSignalingSystemRecord) = 0 Then
                                    Continue For
                                End If
                                'Does the DTMF sequence control the channel?
                                Dim activeString As String = gobjLocalTier.DTMF.GetEmergencySequence(objTier, intSignalingSystemRecord)
                                ' Comparing a String to Nothing with = is also true for an empty
                                ' string, so an empty sequence fails the same way as a missing
                                ' one.
                                If activeString = Nothing Then
                                    warningOnSave = SupportResources.Channel_IsInUseAsADedicatedEmergencyChannelAndIsOnAChannelProfileUsingDtmfSignalling_TheChan
                                    objTier.Messenger.MsgBox(warningOnSave, MsgBoxStyle.Exclamation, lngChannelNum.ToString, strNewData, vbNewLine)
                                    validResult = False
                                End If
                            Case cpcvnw_phase1Trunked
                            Case cpcvnw_networkType_t.CPCVNW_MDC1200_NETWORK
                                'Ensure that the MDC1200 unknown sequence is currently in the sequence window
                                'weed out any profile that is not Conventional MPT or Conventional 5/6 or MDC
                                Dim activeString As String = gobjLocalTier.MDC.GetEmergencySequence(objTier, intSignalingSystemRecord)
                                If activeString = Nothing Then
                                    warningOnSave = SupportResources.Channel_IsInUseAsADedicatedEmergencyChannelAndIsOnAChannelProfileUsingMdc1200Signalling_TheC
                                    objTier.Messenger.MsgBox(warningOnSave, MsgBoxStyle.Exclamation, lngChannelNum.ToString, strNewData, vbNewLine)
                                    validResult = False
                                End If

                        End Select
                    Next

                End If

            End If

        End With

        Return validResult
    End Function

    ''' <summary>
    ''' EmergencyPointer holds the zero-based position of each profile, so record 1 gets 0 and
    ''' record 3 gets 2. Always returns True.
    ''' </summary>
    Public Function OnPrewriteProcessing(ByVal objTier As Itier) As Boolean

        Dim lngRecordNumber As Integer
        Dim retVal As Boolean = False

        With objTier.CurrentProvider
            ' Set the default value of the EmergencyPointer field
            ' The field needs to be set after the profile is deleted or created
            ' otherwise the emergency profile selection box will not remain
            For lngRecordNumber = 1 To .Items(ItemNumbers.CHANNELPROFILES).RecordCount
                .Items(ItemNumbers.CHANNELPROFILES).Fields(eChannelProfileFieldNames.EmergencyPointer).ValueLong(lngRecordNumber) = lngRecordNumber - 1
            Next
            retVal = True
        End With

        Return retVal
    End Function

    ''' <summary>
    ''' Turning admin services off asks first. Yes disables radio check, unit monitor, status
    ''' request, inhibit/uninhibit and group TSBK acknowledgement on every profile; No returns
    ''' False. Turning them on always passes.
    ''' </summary>
    Public Function ValidateAdminServices(ByVal objTier As Itier, ByVal strUIID As String, ByVal newValue As dsdbm_enable_t, ByVal lngRecordNr As Integer) As Boolean

        Dim lngItemNr As Integer
        Dim blnValid As Boolean
        Dim strNewData As String

        strNewData = String.Empty
        blnValid = False

        With objTier.CurrentProvider

            If newValue <> dsdbm_enable_t.DSDBM_ENABLED Then

                'Prompt the user to change the Admin service fields on all channel profiles
                strNewData = SupportResources.IndividualAdminServicesOnAllChannelProfilesWillBeDisabled

                If (objTier.Messenger.MsgBox(strNewData, MsgBoxStyle.Information Or MsgBoxStyle.YesNo) = vbYes) Then
                    ' The loop counts DSDBM_NETWORKS_APCO records but also writes CHANNELPROFILES
                    ' fields, so both items are addressed by the same record number.
                    For lngItemNr = 1 To .Items(ItemNumbers.DSDBM_NETWORKS_APCO).RecordCount
                        objTier.CurrentProvider.Items(ItemNumbers.CHANNELPROFILES).Fields(eChannelProfilesFieldNames.DSDBM_NETWORK_RADIO_CHECK_TX_ENABLE).ValueLong(lngItemNr) = dsdbm_enable_t.DSDBM_DISABLED
                        objTier.CurrentProvider.Items(ItemNumbers.CHANNELPROFILES).Fields(eChannelProfilesFieldNames.DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_ENABLE).ValueLong(lngItemNr) = dsdbm_enable_t.DSDBM_DISABLED
                        objTier.CurrentProvider.Items(ItemNumbers.DSDBM_NETWORKS_APCO).Fields(eChannelProfilesFieldNames.DSDBM_NETWORK_APCO_STATUS_REQUEST_TX_ENABLE).ValueLong(lngItemNr) = dsdbm_enable_t.DSDBM_DISABLED
                        objTier.CurrentProvider.Items(ItemNumbers.CHANNELPROFILES).Fields(eChannelProfilesFieldNames.DSDBM_NETWORK_INHIBIT_UNINHIBIT_TX_ENABLE).ValueLong(lngItemNr) = dsdbm_enable_t.DSDBM_DISABLED
                        objTier.CurrentProvider.Items(ItemNumbers.DSDBM_NETWORKS_APCO).Fields(eChannelProfilesFieldNames.DSDBM_NETWORK_APCO_ACK_GROUP_TSBKS).ValueLong(lngItemNr) = dsdbm_enable_t.DSDBM_DISABLED

                        blnValid = True
                    Next lngItemNr
                End If
            Else
                blnValid = True

            End If

        End With

        Return blnValid

    End Function


    ''' <summary>
    ''' Turning the setting on forces the encrypt mode of this profile to 0; turning it off changes
    ''' nothing. Always returns True.
    ''' </summary>
    Public Function ValidateUseTalkGroupEncryptionSettings(ByVal objTier As Itier, ByVal lngValue As Integer, ByVal lngRecordNr As Integer) As Boolean

        If lngValue = dsdbm_enable_t.DSDBM_ENABLED Then
            ' Set the encrypt mode to none for talk infinity
            Dim apcoItem As IdbItem = objTier.CurrentProvider.Items(ItemNumbers.DSDBM_NETWORKS_APCO)
            apcoItem.Fields(DSDBM_NETWORKS_APCO_FieldNames.DSDBM_NETWORK_APCO_ENCRYPT_MODE).ValueLong(lngRecordNr) = 0
            apcoItem = Nothing
        End If
        Return True
    End Function

End Class
