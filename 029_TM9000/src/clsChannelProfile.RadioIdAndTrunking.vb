Option Strict On
Option Explicit On
Imports T8200
Imports XpaCore
Imports Types
Imports XpaCore.CommonTier
Imports Garteno.Utilities
Partial Public Class clsChannelProfile
    Inherits ChannelProfilesBase

    ''' <summary>
    ''' Public method which checks if the changing profile is a valid
    ''' Scan Group Member in the Changing profile and the new profile
    ''' </summary>
    ''' <param name="objTier"></param>
    ''' <param name="strUIID"></param>
    ''' <param name="newProfileId"></param>
    ''' <param name="lngRecordNr"></param>
    ''' <returns></returns>
    ''' <remarks>Modification history
    ''' </remarks>
    Public Function OnChangeChannelProfile(ByVal objTier As Itier, ByVal strUIID As String, ByVal newProfileId As Integer, ByVal lngRecordNr As Integer) As Boolean
        Dim profileRecordNo As Integer
        Dim zoneId As Integer
        Dim newChannelId As Integer
        Dim strMessage As String = String.Empty
        Dim bStatus As Boolean = False       'Return status of the Function
        Dim modulationType As Integer
        Dim channelNumber As Integer
        Dim channelLabel As String
        'Check whether the Mode is Trunked in changing profile and new profile
        With objTier.CurrentProvider
            profileRecordNo = .Items(dsdbm_items_main.Network).Fields("NetworkIDTracker").FindLong(newProfileId)
            modulationType = .Items(dsdbm_items_main.items_TrunkingProtocols).Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(profileRecordNo)
            'Compare Dedicated EM Channel profile.Can't convert this profile.
            zoneId = .Items(5).Fields("ZoneId").ValueLong(lngRecordNr)
            ' Despite its name, this ID is read from the channel's own record, not from the new
            ' profile. The failsoft check below relies on it.
            newChannelId = .Items(5).Fields("ChannelIDTracker").ValueLong(lngRecordNr)
            'Return true if this is a Dedicated EM Channel.
            If IsDedicatedEmChannel(objTier, lngRecordNr) = True Then
                'cannot change to the profiles(Scan or Trunking) for a dedicated/optional EM channel
            ElseIf (gobjLocalTier.TrunkedNetwork.IsDynamicRegroupChannel(objTier.CurrentProvider, lngRecordNr) = True) Then
                'check if channel is selected as a Dynamic Regroup Channel, if so cannot change to the profiles(Scan or Trunking)
                strMessage = TerminalSupportSoftwareResources.Properties.Resources.CannotChangeTheProfileAsTheChannelIsBeingUsedAsADynamicRegroupingChannel
                objTier.Messenger.MsgBox(strMessage, vbInformation)
            Else
                channelNumber = .Items(5).Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(lngRecordNr)
                channelLabel = .Items(5).Fields("ChannelLabel").ValueString(lngRecordNr)

                ' A channel that belongs to a scan group may not move to a profile of modulation
                ' type 6. The change is refused with a message and False is returned.
                If (modulationType = 6) AndAlso _
                         gobjLocalTier.ScanGroups.IsChannelGroupMember(objTier, channelNumber, -1) = True Then
                    'TP-647, 652 and 655. Do not allow a channel to move to TP if it's member of a scan group.
                    strMessage = TerminalSupportSoftwareResources.Properties.Resources.Channel_IsAScanGroupMemberHenceTheProfileCannotBeChangedToTerminalRepeater
                    objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information, channelNumber.ToString(), channelLabel)
                Else
                    If (modulationType = 3) Then 'Trunked mode 
                        If gobjLocalTier.ScanGroups.IsChannelGroupMember(objTier, channelNumber, 3) = True Then
                            strMessage = TerminalSupportSoftwareResources.Properties.Resources.Channel_IsAScanGroupMemberHenceTheProfileCannotBeChangedToTrunking
                            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information, channelNumber.ToString(), channelLabel)
                            ' Exit Function returns the function's own return value, which is
                            ' never assigned, so the caller gets False, just as it does from the
                            ' paths that fall through with bStatus False.
                            Exit Function
                        End If

                        ' FindLong returns -1 when no record in item 16 has a Scantype of 2. Only
                        ' when such a record exists does the in-zone scan flag block the move to
                        ' trunking; otherwise the flag is cleared so the channel enters the
                        ' trunked profile without it.
                        Dim lngScanNum As Integer = .Items(16).Fields("Scantype").FindLong(2)
                        If lngScanNum <> -1 Then
                            If .Items(5).Fields("DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER").ValueLong(lngRecordNr) = 1 Then
                                strMessage = TerminalSupportSoftwareResources.Properties.Resources.CannotChangeToATrunkingProfileBecauseThisChannelIsBeingUsedAsAnInzoneScanMember
                                objTier.Messenger.MsgBox(strMessage, vbInformation)
                                Exit Function
                            End If
                        Else
                            'Set the In Zone Scan flag for the incoming channel 
                            .Items(5).Fields("DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER").ValueLong(lngRecordNr) = 0
                        End If
                        'TP-655, if the channel is a failsoft channel, do not let the profile be changed to trunked.
                        If gobjLocalTier.TalkGroups.IsFailsoftChannel(objTier, newChannelId) = True Then
                            strMessage = TerminalSupportSoftwareResources.Properties.Resources.Channel_IsUsedAsAFailsoftChannelHenceTheProfileCannotBeChangedToTrunking
                            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information, channelNumber.ToString(), channelLabel)
                            Exit Function
                        End If

                    Else
                        '==================================
                        'Check across networks the same channel number isn't used
                        '===================================
                        Dim lngRecNr As Integer
                        ' This is the profile the channel is on now, found before the change. -1
                        ' means none was found, and the cross-network check is then skipped.
                        lngRecNr = gobjLocalTier.Channels.GetChannelProfileRecord(objTier, lngRecordNr, 5)
                        If lngRecNr <> -1 Then
                            Dim lngModulation As Integer = .Items(dsdbm_items_main.items_TrunkingProtocols).Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngRecNr)
                            ' This applies only when a channel leaves a trunked profile (type 3)
                            ' for a non-trunked one. Scan group members must then pass
                            ' ValidateTrunkedProfileChange, or the change is refused.
                            If (lngModulation = 3 AndAlso modulationType <> 3) Then
                                If (gobjLocalTier.ScanGroups.IsChannelGroupMember(objTier, channelNumber, -1) = True) Then
                                    If (gobjLocalTier.ScanGroups.ValidateTrunkedProfileChange(objTier, zoneId, channelNumber) = False) Then
                                        Exit Function
                                    End If
                                End If
                            End If
                        End If
                    End If
                    ' The new profile is recorded only after every check has passed. Each refusal
                    ' above returns before this line, leaving the stored profile unchanged.
                    .Field("CurrentNetworkNr").ValueLong(1) = profileRecordNo
                    bStatus = True
                End If
            End If
        End With
        '-------------------------------------------
        Return bStatus

    End Function ' End of Change channel profile function
#Region "Propagate P25 Radio ID"

    ''' <summary>
    ''' This method moves the list items as per new profile ids 
    ''' </summary>
    ''' <param name="objTier">the tier object</param>  
    ''' <remarks>Modification history
    ''' </remarks>
    Public Overridable Sub SortItemsbyNetworkId(ByVal objTier As Types.Itier)
        ' This array and lstCorrespondingOrderField are parallel: the item at index i is sorted by
        ' the field at index i. Both hold 13 entries. Adding or removing an entry in only one of
        ' them sorts items by the wrong field or overruns the shorter array.
        Dim lstItemId As dsdbm_items_main() = New dsdbm_items_main() _
                {dsdbm_items_main.Items_Channel_Profile_TX_Data, _
                 dsdbm_items_main.Items_Customized_Network_List, _
                 dsdbm_items_main.DTMF_Reply_Type, _
                 dsdbm_items_main.ItemShortNameDTMF_End_Of_Call_Type, _
                dsdbm_items_main.Transmit_Carrier_Control_List, _
                dsdbm_items_main.REJECTION_DURING_TX_ENABLE_LIST, _
                dsdbm_items_main.items_TrunkingProtocols, _
                dsdbm_items_main.DSDBM_items_Trunked, _
                dsdbm_items_main.DSDBM_MPT_1327, _
                dsdbm_items_main.Talkgroup_Setups, _
                dsdbm_items_main.mobile_radio_units, _
                dsdbm_items_main.items_Trunked_Phase2, _
                dsdbm_items_main.Repeater_Profile_Trunked}

        Dim lstCorrespondingOrderField As String() = New String() _
              {"DTMFNetworkSigSystemID", _
               "DTMFNetworkPresetSeqSigSysID", _
               "DTMFNetworkPresetSeqSigSysID", _
               "DTMFNetworkPresetSeqSigSysID", _
                "DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID", _
                "DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID", _
                "DSDBM_NETWORK_APCO_PROFILE_ID", _
                "DSDBM_APCO_TRUNKED_PROFILE_ID", _
                "DSDBM_CHANNEL_PROFILE_ID", _
                "DSDBM_CHANNEL_PROFILE_ID", _
                "T99NetworkID", _
                "DSDBM_APCO_REPEATER_PROFILE_ID", _
                "DSDBM_TERMINAL_REPEATER_CHANNEL_PROFILE_ID"}
        Dim intIndex As Integer
        With objTier.CurrentProvider
            For intIndex = 0 To lstItemId.Length - 1
                .Items(lstItemId(intIndex)).SortValuesByField(New String() {lstCorrespondingOrderField(intIndex)})
            Next
            ' Not every provider contains the phase 2 site item, so it is sorted only when it
            ' exists.
            If .Items.Exists(dsdbm_items_main.DSDBM_items_Trunked_PH2_Site) Then
                .Items(dsdbm_items_main.DSDBM_items_Trunked_PH2_Site).SortValuesByField(New String() {"DSDBM_APCO_TRUNKED_PHASE2_PROFILE_ID"})
            End If
        End With
    End Sub
    ''' <summary>
    ''' This method handles the click event for Copy to all profiles button
    ''' </summary>
    ''' <param name="tier">the tier object</param>
    ''' <param name="currentRecordNumber">the record number of the current row</param>
    Public Sub OnCopyIdToAllProfiles(ByVal tier As Types.Itier, ByVal currentRecordNumber As Integer)
        ' Anti-cloning on any trunked network blocks the whole copy before the user is asked
        ' anything, so no profile is changed.
        For Each trunkedNetworkRecordNumber As Integer In gobjLocalTier.TrunkedNetwork.GetTrunkedNetworkRecords(tier.CurrentProvider)
            If (tier.CurrentProvider.Items(dsdbm_items_main.DSDBM_items_Trunked).Fields("DSDBM_ANTI_CLONING_ENABLED").ValueLong(trunkedNetworkRecordNumber) = 1) Then
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.AnticloningIsEnabledForAtLeastOneTrunkingProfileYouCannotUseTheCopyToAllProfilesOptionIfAnticloningI, _
                    MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        Next

        ' The dynamic alias of the source record is checked once here, because the same alias is
        ' written to every profile below.
        Dim isDynamicAliasValid As ValidationResult = Me.IsDynamicAliasValid(tier, currentRecordNumber)
        If (isDynamicAliasValid.Successful = False) Then
            tier.Messenger.MsgBox(isDynamicAliasValid.ErrorMessage, MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim trunkingProtocols As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.items_TrunkingProtocols)
        Dim enableDynamicAlias As Integer = trunkingProtocols.Fields("DSDBM_NETWORK_APCO_DYNAMIC_ALIAS_ENABLE").ValueLong(currentRecordNumber)
        Dim DynamicALias As String = trunkingProtocols.Fields("DSDBM_NETWORK_APCO_DYNAMIC_ALIAS").ValueString(currentRecordNumber)
        Dim p25RadioidField As IdbField = trunkingProtocols.Fields("DSDBM_NETWORK_APCO_UNIT_ID")
        Dim p25UnitId As Integer = p25RadioidField.ValueLong(currentRecordNumber)
        ' A hex string shorter than 6 characters gets leading zeros, e.g. "1F4" becomes "0001F4".
        ' A longer string is left as it is.
        Dim hexP25UnitId As String = ConvertNumericToHex(CStr(p25UnitId), True).PadLeft(6, "0"c)

        Dim strMessage As String = String.Empty
        If (enableDynamicAlias = 0) Then
            strMessage = String.Format(TerminalSupportSoftwareResources.Properties.Resources.ThisWillSetTheP25RadioIdOnAllChannelProfilesTo_Tk0_Continue, p25UnitId)
        Else
            strMessage = String.Format(TerminalSupportSoftwareResources.Properties.Resources.ThisWillSetTheP25RadioIdTo_Tk0_AndTheDynamicAliasValueTo_Tk1_OnAllChannelProfilesContinue, p25UnitId, DynamicALias)
        End If
        If (tier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.Yes) Then
            Try
                ' User events stay off while many records are written. The Finally block turns
                ' them back on even if an exception escapes the loop.
                tier.Messenger.DisableUserEvents(True)
                Dim failedProfileNames As List(Of String) = New List(Of String)
                ' Records are numbered from 1. The source record is included and is rewritten with
                ' its own values.
                For recordNr As Integer = 1 To p25RadioidField.RecordCount
                    If (IsValidUnitIdForRecord(tier, recordNr, p25UnitId) = False) Then
                        ' A rejected profile is reported only if its ID actually differs. A
                        ' profile that already holds the ID needs no update, so it is not listed.
                        If (p25UnitId <> p25RadioidField.ValueLong(recordNr)) Then
                            Dim networkItem As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.Network)
                            ' The profile name is read from the Network item at the same record
                            ' number, so the Network and trunking protocol records must line up
                            ' one to one.
                            failedProfileNames.Add(networkItem.Fields("DSDBM_NETWORK_NAME_FOR_SERVICE_KIT").ValueString(recordNr))
                        End If
                        Continue For
                    End If
                    p25RadioidField.ValueLong(recordNr) = p25UnitId
                    trunkingProtocols.Fields("DSDBM_NETWORK_APCO_DYNAMIC_ALIAS_ENABLE").ValueLong(recordNr) = enableDynamicAlias
                    trunkingProtocols.Fields("DSDBM_NETWORK_APCO_DYNAMIC_ALIAS").ValueString(recordNr) = DynamicALias
                    trunkingProtocols.Fields("DSDBM_NETWORK_APCO_UNIT_ID_HEX").ValueString(recordNr) = hexP25UnitId
                    ' The GPS data identity follows the radio ID on every updated profile except
                    ' those of modulation type 1.
                    If (trunkingProtocols.Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(recordNr) <> 1) Then
                        trunkingProtocols.Fields("DSDBM_NETWORK_APCO_GPS_DATA_IDENTITY").ValueString(recordNr) = hexP25UnitId
                    End If
                Next
                If (failedProfileNames.Any()) Then
                    tier.Messenger.ShowTodoList(TerminalSupportSoftwareResources.Properties.Resources.TheFollowingProfilesCouldNotBeUpdatedDueToTaskRestrictions, failedProfileNames)
                End If
            Finally
                tier.Messenger.DisableUserEvents(False)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Checks whether UnitId field is editable or not 
    ''' </summary>
    ''' <param name="tier">the tier object</param>
    ''' <param name="recordNumber">the record number</param>
    ''' <param name="newValue">the new value</param>
    ''' <returns>True if the field is editable, otherwise false</returns>
    Friend Overridable Function IsValidUnitIdForRecord(tier As Types.Itier, recordNumber As Integer, newValue As Integer) As Boolean
        ' Only trunked profiles whose key type is AudioDecryption are restricted. Every other
        ' profile accepts any value, and AndAlso keeps the restriction lookup from running for
        ' them.
        If (gobjLocalTier.TrunkedNetwork.IsProfileTrunked(tier.CurrentProvider, recordNumber) = True AndAlso _
            gobjLocalTier.TrunkedNetwork.GetTrunkingKeyType(tier.CurrentProvider, recordNumber) = dsdbm_trunkingKey_t.AudioDecryption AndAlso _
            Not IsValueAllowedByTrunkingRestrictions(tier, "DSDBM_NETWORK_APCO_UNIT_ID", newValue, recordNumber)) Then
            Return False
        End If
        Return True
    End Function

#End Region

#Region "OEM Lock"
    ''' <summary>
    ''' Checks if all P25 radio ids of the non FM analog profiles are the same
    ''' </summary>
    ''' <param name="objTier"></param>
    ''' <returns>False if the P25 radio ids differ and the user chooses not to continue, otherwise true</returns>
    ''' <remarks>Modification history
    ''' </remarks>
    Public Function FinalValidateAllP25RadioIDsIdentical(ByVal objTier As Itier) As Boolean
        Dim isValid As Boolean
        Dim recordCount As Integer
        Dim index As Integer
        Dim matchingRecords As Integer() = Nothing
        Dim firstP25Id As Integer
        Dim strMessage As String = String.Empty
        isValid = True
        Dim modulationTypes As Integer()

        With objTier.CurrentProvider
            recordCount = .Items(dsdbm_items_main.items_TrunkingProtocols).RecordCount
            ' With one record or none there is nothing to compare, and the result is True.
            If recordCount > 1 Then
                modulationTypes = New Integer() {0, 2, 3, 6}
                ' If no record has one of these modulation types, no comparison is made and the
                ' result is True.
                If .Items(dsdbm_items_main.items_TrunkingProtocols).GetMatchingValuesListLong("DSDBM_NETWORK_MODULATION_TYPE", modulationTypes, matchingRecords) Then
                    firstP25Id = .Field("DSDBM_NETWORK_APCO_UNIT_ID").ValueLong(matchingRecords(0))
                    ' Every ID is compared with the first matching record. The loop stops at the
                    ' first mismatch, so the user is asked at most once: No returns False, Yes
                    ' returns True.
                    For index = 1 To matchingRecords.Length - 1
                        If .Field("DSDBM_NETWORK_APCO_UNIT_ID").ValueLong(matchingRecords(index)) <> firstP25Id Then
                            strMessage = TerminalSupportSoftwareResources.Properties.Resources.NotAllP25RadioIdsAreTheSame
                            If objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.No Then
                                isValid = False
                                Exit For
                            End If
                            isValid = True
                            Exit For
                        End If
                    Next
                End If
            End If
        End With

        Return isValid
    End Function

#End Region

#Region "Trunking restrictions"

    ''' <summary>
    ''' Validates the p25 radio id and the talkgroup ids in the trunking restrictions
    ''' </summary>
    ''' <param name="tier">The tier object</param>
    ''' <param name="recordNumber">Current record number of network list</param>
    ''' <returns>True if the fields are valid and false otherwise</returns>
    ''' <remarks></remarks>
    Public Overridable Function ValidateTrunkingRestrictedFields(tier As Itier, recordNumber As Integer) As ValidationResult
        Dim dsdbm_items_main_Table As Iprovider = tier.CurrentProvider

        Dim P25RadioId As Integer = dsdbm_items_main_Table.Field("DSDBM_NETWORK_APCO_UNIT_ID").ValueLong(recordNumber)
        ' The radio ID is checked before the talkgroups. The first failure is returned, so at most
        ' one error is reported per call.
        If (IsValueAllowedByTrunkingRestrictions(tier, "DSDBM_NETWORK_APCO_UNIT_ID", P25RadioId, recordNumber) = False) Then
            Return ValidationResult.Failure(String.Format(TerminalSupportSoftwareResources.Properties.Resources.P25RadioIdNotInRange, recordNumber))
        End If

        Dim talkGroupSetId As Integer = dsdbm_items_main_Table.Items(dsdbm_items_main.Network).Fields("DSDBM_NETWORK_TALKGROUP_SET_ID").ValueLong(recordNumber)

        Dim talkgroupIndexes As Integer() = dsdbm_items_main_Table.Items(dsdbm_items_main.Talkgroup_Setup).Fields("DSDBM_TALKGROUP_MEMBER_SET_ID").FindMatchesLong(talkGroupSetId)
        For Each talkgroupIndex As Integer In talkgroupIndexes

            'Check TalkGroup
            Dim talkGroupId As Integer = dsdbm_items_main_Table.Items(dsdbm_items_main.Talkgroup_Setup).Fields("DSDBM_TALKGROUP_ID").ValueLong(talkgroupIndex)
            If (IsValueAllowedByTrunkingRestrictions(tier, "DSDBM_TALKGROUP_ID", talkGroupId, recordNumber) = False) Then
                ' The set name is only looked up to build the message. This lookup uses option
                ' base 1, so the index it returns is a 1-based record number.
                Dim talkGroupSetIdIndex As Integer = dsdbm_items_main_Table.Items(dsdbm_items_main.Talkgroup_Setup_List).FindRecNumOfId("DSDBM_TALKGROUP_SET_ID", talkGroupSetId, ComVectorLib1.CVOptBase.optBaseOne)
                Dim talkGroupSetName As String = dsdbm_items_main_Table.Items(dsdbm_items_main.Talkgroup_Setup_List).Fields("DSDBM_TALKGROUP_SET_VFIELD_LABEL").ValueString(talkGroupSetIdIndex)
                Return ValidationResult.Failure(String.Format(TerminalSupportSoftwareResources.Properties.Resources.TalkgroupIdNotInRange, talkGroupId, talkGroupSetName))
            End If
        Next

        Return ValidationResult.Success()
    End Function

#End Region

#Region "Network"
    ''' <summary>
    ''' Get a list of all trunking networks which do not have a valid key
    ''' </summary>
    ''' <param name="tier">The tier object</param>
    ''' <returns>An <see cref="IEnumerable(Of Int32)" /> of the records which have no key</returns>
    Private Function GetTrunkingProfilesWithoutValidKey(tier As Itier) As IEnumerable(Of Integer)
        Dim networkItem As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.Network)
        Dim trunkingProtocolsItem As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.items_TrunkingProtocols)
        Dim trunkedItem As IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.DSDBM_items_Trunked)

        ' The query is deferred, so each enumeration re-reads the current provider. Only master
        ' trunked networks of modulation type 3 that are not keyed are kept.
        Return trunkingProtocolsItem.Fields("DSDBM_NETWORK_MODULATION_TYPE").FindMatchesLong(3) _
                .Where(Function(recordNumber) gobjLocalTier.TrunkedNetwork.IsMasterTrunkedNetwork(tier.CurrentProvider, recordNumber)) _
                .Where(Function(trunkedRecord) Not IsTrunkingKeyConnectedForProfile(tier, trunkedRecord).Successful) _
                .Select(Function(trunkedRecord) networkItem.Fields(dsdbm_fields.Network_NetworkIDTracker).FindLong(trunkedRecord))
    End Function
    ''' <summary>
    ''' Check that all active trunked profiles have a key
    ''' </summary>
    ''' <param name="tier">The tier object</param>
    ''' <returns>True if all trunked profiles have a key</returns>
    Public Function CheckTrunkingProfilesHaveValidKey(tier As Itier) As Boolean
        ' Any() stops at the first profile without a key, so not all records are necessarily
        ' evaluated.
        Return Not GetTrunkingProfilesWithoutValidKey(tier).Any()
    End Function
    ''' <summary>
    ''' Check if any trunked profiles which require the key do not have a key and if they are different to the current radio show an error
    ''' </summary>
    ''' <param name="tier">The tier object</param>
    ''' <param name="provider">The provider to check against</param>
    ''' <param name="radioNetworkItem">The <see cref="IdbItem" /> of the network items of the radio</param>
    ''' <param name="radioApcoNetworkItem">The <see cref="IdbItem" /> of the Apco items of the radio</param>
    ''' <param name="radioTrunkedItem">The <see cref="IdbItem" /> of the trunking protocols items of the radio</param>
    ''' <param name="radioTalkgroupItem">The <see cref="IdbItem" /> of the talkgroup setup items of the radio</param>
    ''' <param name="radioChannelIdItem">The <see cref="IdbItem" /> of the channel ID items of the radio</param>
    ''' <param name="radioControlChannelItem">The <see cref="IdbItem" /> of the control channel items of the radio</param>
    ''' <param name="radioTrunkedPhase2Item">The <see cref="IdbItem" /> of the trunked phase 2 items of the radio</param>
    ''' <returns>True if all items of the radio match their corresponding equivalents or the radio has no trunking profiles which require the key</returns>
    Public Function CheckTrunkingProfilesHaveValidKeyOrAreIdenticalToRadio(tier As Itier,
                 provider As Iprovider,
                 radioNetworkItem As IdbItem,
                 radioApcoNetworkItem As IdbItem,
                 radioTrunkedItem As IdbItem,
                 radioTalkgroupItem As IdbItem,
                 radioChannelIdItem As IdbItem,
                 radioControlChannelItem As IdbItem,
                 radioTrunkedPhase2Item As IdbItem) As Boolean
        Dim messageBuilder As System.Text.StringBuilder
        Dim changes As List(Of String) = New List(Of String)
        Dim result As ValidationResult

        ' The list of unkeyed profiles comes from the current provider, but each profile is looked
        ' up in the provider passed in, through NetworkPointer.
        For Each networkIdTracker As Integer In GetTrunkingProfilesWithoutValidKey(tier)
            Dim networkRecord As Integer = provider.Items(dsdbm_items_main.Network).Fields("NetworkPointer").FindLong(networkIdTracker)
            ' Profiles that have a valid key never reach this comparison. Only unkeyed ones must
            ' match the radio.
            result = CheckProtectedTrunkingFieldsAreIdentical(provider,
                                                                    tier.Messenger,
                                                                    networkRecord,
                                                                    radioNetworkItem,
                                                                    radioApcoNetworkItem,
                                                                    radioTrunkedItem,
                                                                    radioTalkgroupItem,
                                                                    radioChannelIdItem,
                                                                    radioControlChannelItem,
                                                                    radioTrunkedPhase2Item)
            If Not result.Successful Then
                ' Differences for all profiles are collected before anything is shown, so the user
                ' sees every blocked profile in one list.
                messageBuilder = New System.Text.StringBuilder
                messageBuilder.AppendLine(String.Format(TerminalSupportSoftwareResources.Properties.Resources.ThereIsNoKeyAttachedWhichAllowsProfile_Tk0_ToBeChanged, networkIdTracker))
                messageBuilder.AppendLine(TerminalSupportSoftwareResources.Properties.Resources.TheFollowingChangesHaveBeenDetected)
                messageBuilder.AppendLine()
                messageBuilder.AppendLine(result.ErrorMessage)
                messageBuilder.AppendLine()
                changes.Add(messageBuilder.ToString())
            End If
        Next

        ' A single unkeyed profile that differs from the radio is enough to block programming.
        If Not changes.IsEmpty() Then
            tier.Messenger.ShowTodoList(TerminalSupportSoftwareResources.Properties.Resources.ToAddNewOrModifyExistingTrunkingProfilesOnTheRadioAValidTrunkingKeyMustBeAttached, changes)
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotProgramRadioDueToTaskRestrictions, vbExclamation)
            Return False
        End If

        Return True

    End Function

#End Region
End Class
