Option Strict On
Option Explicit On

Imports T8200
Imports Types
Imports XpaCore
Imports TerminalSupportSoftwareResources
Imports Garteno.Utilities

Partial Public Class clsChannelProfile
    Inherits ChannelProfilesBase

    Public Overridable Sub ResetSquelchDetectTypeIfRequired(ByVal tier As Itier, ByVal recordNumber As Integer)
        If tier.Validator.GetEnabledStatebyUIID("RxBusyDetectType", recordNumber) = False Then
            ' Both branches overwrite the stored value, so a disabled field always holds 1 and an
            ' enabled field is always reset to 0, whatever it held before.
            CType(tier.CurrentProvider, IPartitionReader).Items(21).Fields("RxBusyDetectType").ValueLong(recordNumber) = 1
        Else
            CType(tier.CurrentProvider, IPartitionReader).Items(21).Fields("RxBusyDetectType").ValueLong(recordNumber) = 0
        End If
    End Sub

    Public Overridable Sub OnGpsReportingFormatValidated(provider As Iprovider, ByVal messenger As ITransMessage)
        ' Location services and the GPS logs key are kept while at least one profile still reports
        ' in P25 NMEA format.
        If AnyProfileSetToP25Nmea(provider) = False Then
            ' Or, not OrElse, so both clears always run and a True from the menu change does not
            ' skip resetting the function key; the message shows only if either call reports a
            ' change.
            If gobjLocalTier.MenuEdit.DisableLocationServices(provider) Or gobjLocalTier.KeySettings.ResetFunctionKeyActionToNone(provider, pcapps_functionKey_t.PCAPPS_FK_SEND_GPS_LOGS) Then
                Call messenger.MsgBox(Properties.Resources.GpsLogsMenuItemsAndFunctionKeyHaveBeenClearedAsNoValidProfileRemains, vbInformation)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks that any network profiles belonging to DB403 have not more than 70 control channels, as the database cannot store
    ''' any more. Returns True if this is the case, err message otherwise.
    ''' </summary>
    Public Function CheckControlChannelLimitsForDb403(ByVal objTier As Itier, ByVal objSrcProvider As Iprovider) As Boolean
        Const MAX_CONTROL_CHANNELS_DB403 = 70
        Dim strWarning As String = String.Empty
        Dim i As Integer
        Dim iSrcChannelProfile As Integer
        Dim iNumberOfControlChannels As Integer

        ' The False set here is the result of the early Exit Function below; only a full pass with
        ' no profile over the limit reaches Return True.
        CheckControlChannelLimitsForDb403 = False

        Dim source1 = objSrcProvider
        With CType(source1, IPartitionReader)
            For i = 1 To .Items(21).RecordCount
                iSrcChannelProfile = .Items(21).Fields("NetworkPointer").ValueLong(i)
                ' Counts control-channel records whose profile ID equals this profile's
                ' NetworkPointer. 70 passes and 71 fails.
                iNumberOfControlChannels = .Items(232).Fields("DSDBM_CC_CHANNEL_PROFILE_ID").CountMatchesLong(iSrcChannelProfile)
                If iNumberOfControlChannels > MAX_CONTROL_CHANNELS_DB403 Then
                    strWarning = Properties.Resources.TargetDatabaseIsLimitedTo70ControlChannelsPerProfilePleaseDeleteSomeControlChannelsAndTryAgain
                    ' Stops at the first profile over the limit, so only one warning is shown,
                    ' even if several profiles exceed it.
                    Call objTier.Messenger.MsgBox(strWarning, vbExclamation)
                    Exit Function
                End If
            Next
        End With

        Return True

    End Function

    Public Function ValidateRepeatonNAC(ByVal tier As Itier, ByRef newValue As Object, ByVal recordNr As Integer) As Boolean

        ' newValue is ByRef, so the caller gets the padded value back. The result is always
        ' exactly three characters: "7" becomes "007" and "1ABC" keeps only "ABC".
        newValue = Right(("000" & newValue.ToString), 3)
        If newValue.ToString = "F7F" Or newValue.ToString = "F7E" Then
            Call tier.Messenger.MsgBox(Properties.Resources.RepeatOnNacCannotHaveValueOfF7FOrF7E, vbExclamation)
            Return False
        Else
            Dim pidToIgnore As Integer
            Dim currentProvider = tier.CurrentProvider
            For Each pidToIgnore In New Integer() {5, 1123}
                ' Both item 5 and item 1123 hold channels. ChannelNetworkId is zero-based, so
                ' recordNr - 1 selects channels on this profile whose TX NAC equals the new value.
                If CType(currentProvider, IPartitionReader).Items(pidToIgnore).FindMatches( _
                        New String() {"ChannelNetworkId", "DSDBM_CHANNEL_APCO_TX_NAC_HEX"}, _
                        New Object() {recordNr - 1, newValue}, _
                        New Integer() {}) Then
                    Call tier.Messenger.MsgBox(Properties.Resources.TxNacValueForRepeaterProfileChannelCannotBeSameAsRepeatOnNacOfTheRepeaterProfile, vbExclamation)
                    Return False
                End If
            Next
        End If
        Return True
    End Function

    Public Sub CheckForAndFixProfilesTalkgroupSetMissing(provider As Iprovider, changesReport As List(Of String))
        With CType(provider, IPartitionReader)
            ' When a profile's set ID is not found, the set in record 1 of item 201 becomes its
            ' fallback set.
            Const talkgroupSetRecord As Integer = 1
            Dim networkItem = .Items(21)
            Dim networkSetItem = .Items(200)
            Dim talkgroupSetIdsItem = .Items(201)
            For profileRecordNumber = 1 To networkItem.RecordCount

                ' LTR profiles are skipped and keep whatever set ID they hold.
                If networkSetItem.Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(profileRecordNumber) <> ProfileType.LTR Then

                    Dim talkgroupSetId As Integer = networkItem.Fields("DSDBM_NETWORK_TALKGROUP_SET_ID").ValueLong(profileRecordNumber)

                    ' FindLong returns -1 when no talkgroup set has this ID.
                    If talkgroupSetIdsItem.Fields("DSDBM_TALKGROUP_SET_ID").FindLong(talkgroupSetId) = -1 Then

                        networkItem.Fields("DSDBM_NETWORK_TALKGROUP_SET_ID").ValueLong(profileRecordNumber) = talkgroupSetIdsItem.Fields("DSDBM_TALKGROUP_SET_ID").ValueLong(talkgroupSetRecord)

                        Dim profileLabel = networkItem.Fields("DSDBM_NETWORK_NAME_FOR_SERVICE_KIT_NAVIGATOR_VALUE").ValueString(profileRecordNumber)
                        Dim talkgroupSetLabel = talkgroupSetIdsItem.Fields("DSDBM_TALKGROUP_SET_VFIELD_LABEL").ValueString(talkgroupSetRecord)
                        changesReport.Add(String.Format(Properties.Resources.ChannelProfile_Tk0_HasBeenChangedToUseTalkgroupSet_Tk1_, profileLabel, talkgroupSetLabel))
                    End If
                End If
            Next
        End With
    End Sub

    Public Sub CheckForAndFixTalkgroupCorruptions(provider As Iprovider, messenger As ITransMessage)
        Dim tempZonesReport = New List(Of String)

        ' Must be called before checks on talkgroup numbers are performed, as it can change a profiles talkgroup set, which can then lead to an invalid talkgroup
        Call CheckForAndFixProfilesTalkgroupSetMissing(provider, tempZonesReport)

        Dim channelItem = CType(provider, IPartitionReader).Items(1123)
        ' Order matters. The profile check runs first so that the ChannelNetworkId read by the
        ' talkgroup check points at an existing profile.
        For channelNr = 1 To channelItem.RecordCount
            Call CheckForAndFixChannelsProfileMissing(provider, tempZonesReport, channelNr)
            Call CheckForAndFixTalkgroupNotInChannelProfileList(provider, tempZonesReport, channelNr)
            Call CheckForAndFix110WBoosterHighPowerCorruption(provider, tempZonesReport, channelNr)
        Next

        ' Item 5 is only rebuilt when something was fixed.
        If tempZonesReport.IsEmpty = False Then
            Dim zonesItem = CType(provider, IPartitionReader).Items(5)
            ' Item 5 is emptied and refilled from item 1123, taking only channels with ZoneID 1,
            ' so the fixes made in item 1123 show up in item 5.
            zonesItem.EmptyItem(True)
            Call channelItem.CopyToItemByFilterLong(zonesItem, "ZoneID", 1)
            messenger.ShowTodoList(Properties.Resources.ProblemsWithConfigurationDataHaveBeenFixedCheckTheChanges, tempZonesReport)
        End If

    End Sub

    Private Function GetZoneLabelByChannelRecordNumber(provider As Iprovider, channelRecordNumber As Integer) As String
        Dim zoneChannelsItem = CType(provider, IPartitionReader).Items(1123)
        Dim zoneListItem = CType(provider, IPartitionReader).Items(1119)

        Dim zoneId As Integer
        zoneId = zoneChannelsItem.Fields("ZoneID").ValueLong(channelRecordNumber)

        Dim zoneListRecordNumber As Integer
        ' Maps the channel's ZoneID to its record in the zone list item 1119 to read the zone
        ' label for the change report.
        zoneListRecordNumber = zoneListItem.Fields("ZoneID").FindLong(zoneId)
        Return zoneListItem.Fields("ZoneLabel").ValueString(zoneListRecordNumber)
    End Function

    Public Sub CheckForAndFix110WBoosterHighPowerCorruption(provider As Iprovider, changesReport As List(Of String), channelRecordNumber As Integer)
        With CType(provider, IPartitionReader)
            Dim channelItem = .Items(1123)
            ' The booster flag is read from record 1 of item 212, so it applies to every channel.
            Dim is110WBoosterEnabled As Boolean = (.Items(212).Fields("DSDBM_ENABLE_110W_BOOSTER").ValueLong(1) = 1)
            If is110WBoosterEnabled = True Then
                ' With the booster enabled, only TxPower 0 and 1 are kept. Any other level is
                ' forced to 1 and reported with the very-low-power message.
                If channelItem.Fields("TxPower").ValueLong(channelRecordNumber) <> 0 AndAlso channelItem.Fields("TxPower").ValueLong(channelRecordNumber) <> 1 Then
                    channelItem.Fields("TxPower").ValueLong(channelRecordNumber) = 1
                    Dim channelLabel As String = channelItem.Fields("ChannelLabel").ValueString(channelRecordNumber)
                    Dim channelNumber As Integer = channelItem.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(channelRecordNumber)
                    Dim zoneLabel As String = GetZoneLabelByChannelRecordNumber(provider, channelRecordNumber)
                    Dim zoneId As Integer = channelItem.Fields("ZoneID").ValueLong(channelRecordNumber)
                    changesReport.Add(String.Format(Properties.Resources.PowerLevelOfChannel_InZone_HasBeenChangedToVeryLow, channelNumber.ToString, channelLabel, zoneId.ToString, zoneLabel))
                End If
            End If
        End With
    End Sub

    Public Sub CheckForAndFixTalkgroupNotInChannelProfileList(provider As Iprovider, changesReport As List(Of String), channelRecordNumber As Integer)
        With CType(provider, IPartitionReader)
            Dim channelItem = .Items(1123)
            Dim networkItem = .Items(21)
            Dim networkSetItem = .Items(200)
            Dim talkgroupSetMembersItem = .Items(202)
            ' ChannelNetworkId is zero-based, so a stored 0 means profile record 1. This relies on
            ' CheckForAndFixChannelsProfileMissing having already brought it into range.
            Dim networkRecordNumber = channelItem.Fields("ChannelNetworkId").ValueLong(channelRecordNumber) + 1
            If networkSetItem.Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(networkRecordNumber) <> ProfileType.LTR Then
                Dim talkswitchSetId As Integer = networkItem.Fields("DSDBM_NETWORK_TALKGROUP_SET_ID").ValueLong(networkRecordNumber)
                Dim talkgroupId As Integer = channelItem.Fields("DSDBM_CHANNEL_TALKGROUP_ID").ValueLong(channelRecordNumber)
                Dim talkgroupRecordNumbers() As Integer
                ' The channel's talkgroup must be a member of the profile's own talkgroup set. A
                ' match in another set does not count.
                talkgroupRecordNumbers = talkgroupSetMembersItem.FindMatches(New String() {"DSDBM_TALKGROUP_ID", "DSDBM_TALKGROUP_MEMBER_SET_ID"}, New Object() {talkgroupId, talkswitchSetId})
                If talkgroupRecordNumbers.IsEmpty Then
                    Dim firstTalkgroupRecordNumberInList As Integer
                    ' The replacement is the first member of the profile's set. The record number
                    ' found here is also stored as the talkgroup pointer, so both channel fields
                    ' refer to the same member record.
                    firstTalkgroupRecordNumberInList = talkgroupSetMembersItem.FindMatch("DSDBM_TALKGROUP_MEMBER_SET_ID", talkswitchSetId, MatchType.mtFirst)
                    Dim firstTalkgroupIdInList As Integer
                    firstTalkgroupIdInList = talkgroupSetMembersItem.Fields("DSDBM_TALKGROUP_ID").ValueLong(firstTalkgroupRecordNumberInList)
                    Dim firstTalkgroupLabelInList As String
                    firstTalkgroupLabelInList = talkgroupSetMembersItem.Fields("DSDBM_VIRTUAL_TALKGROUP_LABEL").ValueString(firstTalkgroupRecordNumberInList)
                    channelItem.Fields("DSDBM_CHANNEL_TALKGROUP_ID").ValueLong(channelRecordNumber) = firstTalkgroupIdInList
                    channelItem.Fields("DSDBM_CHANNEL_TALKGROUP_POINTER").ValueLong(channelRecordNumber) = firstTalkgroupRecordNumberInList
                    Dim channelLabel As String = channelItem.Fields("ChannelLabel").ValueString(channelRecordNumber)
                    Dim channelNumber As Integer = channelItem.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(channelRecordNumber)
                    Dim zoneLabel As String = GetZoneLabelByChannelRecordNumber(provider, channelRecordNumber)
                    Dim zoneId As Integer = channelItem.Fields("ZoneID").ValueLong(channelRecordNumber)
                    changesReport.Add(String.Format(Properties.Resources.TalkgroupAssignmentForChannel_InZone_HasBeenSetToTalkgroup_, channelNumber.ToString, channelLabel, zoneId.ToString, zoneLabel, firstTalkgroupIdInList.ToString, firstTalkgroupLabelInList))
                End If
            End If
        End With
    End Sub

    Public Sub CheckForAndFixChannelsProfileMissing(provider As Iprovider, changesReport As List(Of String), channelRecordNumber As Integer)
        With CType(provider, IPartitionReader)
            Dim networkItem = .Items(21)
            Dim channelItem = .Items(1123)
            Dim networkRecordNumber = channelItem.Fields("ChannelNetworkId").ValueLong(channelRecordNumber) + 1
            ' Example: with 5 profiles, a stored ChannelNetworkId of 7 gives record 8, which is
            ' out of range. The channel is then moved to profile 1 and stores 0.
            If networkRecordNumber < 1 OrElse networkRecordNumber > networkItem.RecordCount Then
                networkRecordNumber = 1
                channelItem.Fields("ChannelNetworkId").ValueLong(channelRecordNumber) = networkRecordNumber - 1

                Dim channelLabel As String = channelItem.Fields("ChannelLabel").ValueString(channelRecordNumber)
                Dim channelNumber As Integer = channelItem.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(channelRecordNumber)
                Dim zoneLabel As String = GetZoneLabelByChannelRecordNumber(provider, channelRecordNumber)
                Dim zoneId As Integer = channelItem.Fields("ZoneID").ValueLong(channelRecordNumber)
                Dim networklabel As String = networkItem.Fields("DSDBM_NETWORK_NAME_FOR_SERVICE_KIT_NAVIGATOR_VALUE").ValueString(networkRecordNumber)
                changesReport.Add(String.Format(Properties.Resources.Channel_InZone_HasBeenSetToNetwork_, channelNumber.ToString, channelLabel, zoneId.ToString, zoneLabel, networklabel))
            End If
        End With
    End Sub

    Public Overridable Function IsValueAllowedByTrunkingRestrictions(
        ByVal tier As Itier,
        ByVal fieldId As String,
        ByVal value As Integer,
        ByVal recordNumber As Integer) As Boolean

        ' These two hex-string fields are read below as the key lookup inputs, so they cannot be
        ' checked as an integer value here. Callers passing them get an exception.
        If fieldId = "DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX" OrElse
           fieldId = "DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX" Then
            Throw New ArgumentException("System ID and WACN cannot be validated using this method.")
        End If

        Dim systemId As String
        Dim wacn As String

        Dim provider = tier.CurrentProvider
        ' Only trunked profiles that use a profile key are restricted. Every other profile allows
        ' the value.
        If CType(provider, IPartitionReader).Items(200).Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(recordNumber) = ProfileType.Trunked AndAlso
           CType(provider, IPartitionReader).Items(230).Fields("DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE").ValueLong(recordNumber) = trunkingKeyType_t.profileKey Then

            systemId = CType(provider, IPartitionReader).Items(230).Fields("DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX").ValueString(recordNumber)
            wacn = CType(provider, IPartitionReader).Items(230).Fields("DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX").ValueString(recordNumber)
            Dim keyResult As Garteno.Utilities.ValidationResult = IsTrunkingKeyConnectedForProfile(tier, recordNumber)
            ' OrElse skips the restriction query when no valid key is connected, and the value is
            ' rejected.
            If Not keyResult.Successful OrElse Not tier.Messenger.IsValueAllowedByTrunkingRestrictions(fieldId, value, systemId, wacn) Then
                Return False
            Else
                Return True
            End If
        Else
            Return True
        End If
    End Function

    Public Function IsTrunkingKeyConnectedForProfile(ByVal tier As Itier, ByVal recordNumber As Integer) As Garteno.Utilities.ValidationResult

        Dim systemId As String
        Dim wacn As String

        With CType(tier.CurrentProvider, IPartitionReader).Items(230)
            systemId = .Fields("DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX").ValueString(recordNumber)
            wacn = .Fields("DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX").ValueString(recordNumber)

            ' A profile-key profile needs a connected key of profile type. Otherwise any key
            ' matching the system ID and WACN is enough.
            If .Fields("DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE").ValueLong(recordNumber) = trunkingKeyType_t.profileKey Then
                If Not tier.Messenger.IsValidTrunkingKeyConnected(systemId, wacn, key_t.ttk_key_type_is_profile) Then
                    ' Environment.NewLine is passed as the third format argument so the message
                    ' can break lines.
                    Return Garteno.Utilities.ValidationResult.Failure(String.Format(Properties.Resources.AValidPassKeyIsNotConnectedForTheTrunkingProfilesWithSystemID_Tk0_AndWacnId_Tk1_1, systemId, wacn, Environment.NewLine))
                End If
            Else
                If Not tier.Messenger.IsValidTrunkingKeyConnected(systemId, wacn) Then
                    Return Garteno.Utilities.ValidationResult.Failure(String.Format(Properties.Resources.AValidTrunkingKeyIsNotConnectedForTheTrunkingProfilesWithSystemID_Tk0_AndWacnId_Tk1_, systemId, wacn, Environment.NewLine))
                End If
            End If
        End With

        Return Garteno.Utilities.ValidationResult.Success
    End Function

    Public Sub RefreshAllProfileKeyTypes(ByVal tier As Itier)
        Dim networkIdItem As Idbitem = CType(tier.CurrentProvider, IPartitionReader).Items(200)
        Dim iRecord As Integer
        ' Only trunked profile records are refreshed. Key types on other records are left as they
        ' are.
        For Each iRecord In networkIdItem.Fields("DSDBM_NETWORK_MODULATION_TYPE").FindMatchesLong(ProfileType.Trunked)
            Call RefreshProfileKeyType(tier, iRecord, cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK)
        Next
    End Sub

    Public Function RefreshProfileKeyType(ByVal tier As Itier, ByVal recordNumber As Integer, ByVal profileType As cpapcv_networkModulationType_t) As dsdbm_trunkingKey_t
        Dim newProfileKeyType As dsdbm_trunkingKey_t
        Dim trunkedNetworkItem As Idbitem = CType(tier.CurrentProvider, IPartitionReader).Items(230)

        If profileType = cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK Then
            Dim trunkingKeyType = CType(trunkedNetworkItem.Fields("DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE").ValueLong(recordNumber), dsdbm_trunkingKey_t)
            ' A profile key is never downgraded by a refresh, even if no matching key is connected
            ' now.
            If trunkingKeyType = trunkingKeyType_t.profileKey Then
                'Nothing needs to be done here, the key type will still be profile key
                Return trunkingKeyType_t.profileKey
            Else
                Dim newTrunkingKeyType As dsdbm_trunkingKey_t
                Dim systemId = trunkedNetworkItem.Fields("DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX").ValueString(recordNumber)
                Dim wacn = trunkedNetworkItem.Fields("DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX").ValueString(recordNumber)
                newTrunkingKeyType = CType(tier.Messenger.GetTypeOfMatchingTrunkingKey(systemId, wacn), dsdbm_trunkingKey_t)
                If newTrunkingKeyType = trunkingKeyType_t.profileKey Then
                    ' The upgrade notice is only shown when moving from a general key. Moving from
                    ' any other stored type to a profile key happens silently.
                    If trunkingKeyType = trunkingKeyType_t.generalKey Then
                        Dim profileName As String = CType(tier.CurrentProvider, IPartitionReader).Items(21).Fields("DSDBM_NETWORK_NAME_FOR_SERVICE_KIT").ValueString(recordNumber)
                        Call tier.Messenger.MsgBox(String.Format(Properties.Resources.UpgradeToTaskNotification, profileName), MsgBoxStyle.Information)
                    End If
                    newProfileKeyType = trunkingKeyType_t.profileKey
                Else
                    ' Any other lookup result, including no matching key, stores a general key.
                    newProfileKeyType = trunkingKeyType_t.generalKey
                End If
            End If

        Else
            ' Non-trunked profiles are reset to the field's default key type.
            newProfileKeyType = CType(trunkedNetworkItem.Fields("DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE").DefaultValueLong, dsdbm_trunkingKey_t)
        End If
        ' Written even when unchanged, so the stored field always equals the returned value.
        trunkedNetworkItem.Fields("DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE").ValueLong(recordNumber) = CInt(newProfileKeyType)
        Return newProfileKeyType
    End Function

    Public Function UpdateProfileKeyType(ByVal tier As Itier, ByVal recordNumber As Integer, ByVal systemId As String, ByVal wacn As String, validateWacn As Boolean, Optional promptAndUpdate As Boolean = True) As Boolean
        Dim newProfileKeyType As dsdbm_trunkingKey_t
        Dim oldProfileKeyType As dsdbm_trunkingKey_t
        Dim trunkedNetworkItem As Idbitem = CType(tier.CurrentProvider, IPartitionReader).Items(230)

        oldProfileKeyType = CType(CType(tier.CurrentProvider, IPartitionReader).Items(230).Fields("DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE").ValueLong(recordNumber), dsdbm_trunkingKey_t)
        newProfileKeyType = CType(tier.Messenger.GetTypeOfMatchingTrunkingKey(systemId, wacn), dsdbm_trunkingKey_t)

        ' Return rules: a profile key always returns True, no key returns False, and a general key
        ' returns False only when it would replace a profile key while validateWacn is set.
        Select Case newProfileKeyType

            Case trunkingKeyType_t.profileKey
                If oldProfileKeyType = trunkingKeyType_t.generalKey Then
                    ' With promptAndUpdate False, nothing is shown or written, but True is still
                    ' returned.
                    If promptAndUpdate Then
                        Call tier.Messenger.MsgBox(String.Format(Properties.Resources.UpgradeToTaskNotification, CType(tier.CurrentProvider, IPartitionReader).Items(21).Fields("DSDBM_NETWORK_NAME_FOR_SERVICE_KIT").ValueString(recordNumber)), MsgBoxStyle.Information, String.Empty)
                        trunkedNetworkItem.Fields("DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE").ValueLong(recordNumber) = CInt(newProfileKeyType)
                    End If
                End If

            Case trunkingKeyType_t.generalKey
                If CType(CType(tier.CurrentProvider, IPartitionReader).Items(230).Fields("DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE").ValueLong(recordNumber), dsdbm_trunkingKey_t) = trunkingKeyType_t.profileKey Then
                    If validateWacn Then
                        Return False
                    End If
                End If
                ' Without validateWacn, a profile key here is downgraded to a general key.
                If promptAndUpdate Then
                    CType(tier.CurrentProvider, IPartitionReader).Items(230).Fields("DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE").ValueLong(recordNumber) = CInt(newProfileKeyType)
                End If
            Case key_t.ttk_key_type_none
                Return False
        End Select
        Return True
    End Function


    Public Sub UpdateProceedToTalkTone(ByVal tier As Itier, ByVal recordNumber As Integer)
        ' Only trunked profiles are forced on. The tone setting of other profile types is not
        ' touched.
        If CType(tier.CurrentProvider, IPartitionReader).Items(200).Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(recordNumber) = ProfileType.Trunked Then
            CType(tier.CurrentProvider, IPartitionReader).Items(200).Fields("DSDBM_PROCEED_TO_TALK_TONE_ENABLED").ValueLong(recordNumber) = 1
        End If
    End Sub

    Public Overridable Sub BackwardsCompatibilitySetGpsReportingFormat(ByVal destinationProvider As Iprovider)
        Dim networkItem As Idbitem
        networkItem = CType(destinationProvider, IPartitionReader).Items(200)
        ' Every network record is overwritten, including ones that already held a format.
        For Each iRecord As Integer In networkItem.RecordNumbers
            Dim newGpsReportingFormat = GetDefaultGpsReportingFormatForBackwardsCompatibility(destinationProvider, iRecord)
            networkItem.Fields("DSDBM_NETWORK_GPS_REPORTING_FORMAT").ValueLong(iRecord) = CInt(newGpsReportingFormat)
        Next
    End Sub

    Public Overridable Function GetDefaultGpsReportingFormatForBackwardsCompatibility(
        provider As Iprovider, ByVal recordNumber As Integer) As locrep_gpsReportingFormat_t
        ' An unchecked GPS reporting checkbox sets every profile to none before any other rule is
        ' considered.
        If gobjLocalTier.GPS.IsGpsReportingCheckboxChecked(provider) = False Then
            Return locrep_gpsReportingFormat_t.LOCREP_FORMAT_NONE
        End If
        Dim productFeaturesItem = CType(provider, IPartitionReader).Items(69)
        ' This flag is read from record 1 of item 69 and applies to all profiles, so every profile
        ' gets P25 NMEA Rev C when it is set.
        If productFeaturesItem.Fields("DSDBM_GPS_LOCATION_SERVICES_ENABLED").ValueLong(1) = 1 Then
            Return locrep_gpsReportingFormat_t.LOCREP_FORMAT_P25_NMEA
        Else
            ' Analog profiles, dual profiles with analog TX, and trunked profiles get no format.
            ' All remaining profiles get MAIDTKS.
            If IsProfileAnalogOrDualWithAnalogTx(provider, recordNumber) OrElse
               gobjLocalTier.TrunkedNetwork.IsProfileTrunked(provider, recordNumber) Then
                Return locrep_gpsReportingFormat_t.LOCREP_FORMAT_NONE
            Else
                Return locrep_gpsReportingFormat_t.LOCREP_FORMAT_GARTENO_SDM
            End If
        End If
    End Function
End Class
