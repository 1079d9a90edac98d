Imports System.Text
Imports T8200
Imports Garteno.Utilities
Imports Garteno.XpaPublicInterface
Imports TerminalSupportSoftwareResources.Properties
Imports Types
Imports XpaCore

Public Class TM9000PreProgramValidation
    Inherits T8200PreProgramValidation

#Region "Feature ID Numbers"
    Private Const cSFE_GPS_DISPLAY As Short = 5
    Private Const cSFE_GPS_TX As Short = 37
    Private Const cSFE_MULTI_TORSO_FC As Short = 38
    Private Const cSFE_GPS_LOGGING As Short = 41
    Private Const cSFE_ALPHANUMERIC_ID As Short = 42
    Private Const cSFE_MANUAL_ACK As Short = 43
    Private Const cSFE_CAI As Short = 20
    Private Const cSFE_ADMIN_SERVICES As Short = 21
    Private Const cSFE_GC_HEAD As Short = 22
    Private Const cSFE_ENCRYPTION_SINGLE_DES_KEY As Short = 23
    Private Const cSFE_TRUNKING_SERVICES As Short = 25
    Private Const cSFE_PACKET_DATA_SERVICES As Short = 26
    Private Const cSFE_ENCRYPTION_DES As Short = 27
    Private Const cSFE_ENCRYPTION_AES As Short = 28
    Private Const cSFE_MDC1200 As Short = 29
    Private Const cSFE_GARTENO_RADIO_API As Short = 30
    Private Const cSFE_TWO_TONE_DECODE As Short = 35
    Private Const cSFE_BASE_OTAR As Short = 24
    Private Const cSFE_DLI_OTAR As Short = 33
    Private Const cSFE_TERMINAL_REPEATER As Short = 32
    Private Const cSFE_P25_TRUNKED_PSTN As Short = 34
    Private Const cSFE_TERMINAL_REPEATER_DCA_MODE As Short = 44
    Private Const cSFE_20_25_KHZ_CHANNEL_RESTRICTIONS As Short = 53
    Private Const cSFE_ENHANCED_LOCATION_REPORTING As Short = 59
    Private Const cSFE_TRUNKED_GPS_TRANSMISSION As Short = 68
#End Region

    ''' <summary>
    ''' Only mobile tiers are checked; any other tier always passes. Enabling the booster needs a
    ''' band "B1" radio whose product code is TMAB32 or TMAB33.
    ''' </summary>
    Private Function Validate110WBooster(selectedTierInfo As ItierInfo, desiredProvider As Iprovider, radioTierInfo As IRadioInfo, radioProvider As IProviderReader(Of IPartitionReader)) As ValidationResult
        If IsMobileTier(selectedTierInfo.TierName) Then
            If desiredProvider.Field("DSDBM_ENABLE_110W_BOOSTER").ValueLong(1) = 1 Then
                If radioTierInfo.BandDescription <> "B1" Then
                    Return ValidationResult.Failure(Resources.WarningThisRadioDoesNotSupportConfigurationAsA110WMobileBecauseItIsOnTheWrongBandTheProgramOperation)
                End If
                ' The Like pattern "TMAB3[23]" matches exactly "TMAB32" or "TMAB33"; any longer or
                ' shorter code fails.
                If (Not radioTierInfo.ProductCode Like "TMAB3[23]") Then
                    Return ValidationResult.Failure(Resources.WarningThisRadioDoesNotSupportConfigurationAsA110WMobileBecauseItHasTheWrongTransmitPowerLevelThePro)
                End If
            Else
                ' Only an explicit 0 counts as unchecking the booster; any other value apart from
                ' 1 passes. A radio that has no booster field is not checked.
                Dim setting As Integer = desiredProvider.Field("DSDBM_ENABLE_110W_BOOSTER").ValueLong(1)
                Dim radioSetting As IdbField = radioProvider.TorsoPartition.Field("DSDBM_ENABLE_110W_BOOSTER")
                If radioSetting IsNot Nothing AndAlso radioSetting.ValueLong(1) = 1 AndAlso setting = 0 Then
                    Return ValidationResult.Failure(Resources.WarningThisRadioIsConfiguredAsA110WMobileAndCanNotBeUnconfiguredByUncheckingTheConfigureAs110WRadioF)
                End If
            End If
        End If
        Return ValidationResult.Success()
    End Function

    ''' <summary>
    ''' Checks run in order and the first failure is returned, so later checks never see a
    ''' configuration that failed an earlier one.
    ''' </summary>
    Public Function RunPreProgramValidationChecks(messenger As ITransMessage, currentTierInfo As ItierInfo, desiredProvider As Iprovider, targetRadioInfo As IRadioInfo, radioProvider As IProviderReader(Of IPartitionReader)) As ValidationResult
        Dim validation = gobjLocalTier.ChannelProfile.PreProgramValidateAntiCloningProfilesHaveMatchingSerialNumber(desiredProvider, targetRadioInfo)
        If Not validation.Successful Then
            Return validation
        End If

        validation = Validate110WBooster(currentTierInfo, desiredProvider, targetRadioInfo, radioProvider)
        If Not validation.Successful Then
            Return validation
        End If
        If IsPortableTier(currentTierInfo.TierName) Then
            If Not IsLoneWorkerMotionHWSupported(currentTierInfo, desiredProvider, targetRadioInfo) Then
                Return ValidationResult.Failure(Resources.WarningThisPortableDoesNotHaveLoneworkerMotiontiltCapabilityTheProgramOperationWillBeCancelled)
            End If

            ' This write comes after every failing return, so a rejected configuration is left
            ' unchanged. The change is saved only when RunPreProgramValidation reaches Commit.
            If targetRadioInfo.ProductCode <> "TPAB13" Then
                desiredProvider.Items(223).Fields("DSDBM_APCO_ENCRYPT_ERASE_ON_BATTERY_DISCONNECT").ValueLong(1) = 0
            End If
        End If
        Return ValidationResult.Success()
    End Function

    ''' <summary>
    ''' Order matters: licensing is checked before any program counts are used, and counts are used
    ''' before the session is logged and the provider committed. Any failure returns False with
    ''' nothing logged or committed.
    ''' </summary>
    Public Function RunPreProgramValidation(tier As Itier, targetProvider As IProviderReader(Of IPartitionReader), targetRadioInfo As IRadioInfo) As Boolean
        Dim result = True
        Dim validation = RunPreProgramValidationChecks(tier.Messenger, tier.CurrentTierInfo, tier.CurrentProvider, targetRadioInfo, targetProvider)
        If Not validation.Successful Then
            tier.Messenger.MsgBox(validation.ErrorMessage, vbExclamation)
            Return False
        End If
        If Not ValidateFeaturesAreLicensed(tier) Then
            Return False
        End If

        If Not TryDecrementRemainingProgramCount(tier) Then
            Return False
        End If

        gobjLocalTier.DatabaseLog.SetLastSessionKeysToDatabase(tier)
        gobjLocalTier.DatabaseLog.AddTaskLogEntry(tier)

        tier.CurrentProvider.Commit()

        Return result
    End Function

    ''' <summary>
    ''' Returns False only when decrementing fails. Expiry and low-count warnings never stop
    ''' programming.
    ''' </summary>
    Private Function TryDecrementRemainingProgramCount(tier As Itier) As Boolean
        Dim messenger = tier.Messenger
        Dim keysToDecrement As IEnumerable(Of UInteger) = gobjLocalTier.DatabaseLog.GetKeysToDecrement(tier)
        ' A null or empty key list skips decrementing and goes straight to the optional warnings.
        If Not IsNothing(keysToDecrement) AndAlso keysToDecrement.Count > 0 Then
            Dim failureMessage = String.Empty
            If Not messenger.TryDecrementKeyCounts(keysToDecrement, failureMessage) Then
                messenger.MsgBox(failureMessage, MsgBoxStyle.Exclamation)
                Return False
            End If
        End If

        ' The setting must read exactly "True"; the default of an empty string leaves warnings
        ' off.
        If tier.Messenger.GetSetting("WarnIfKeyIsNearExpiryOrLowOnRemaining", "") = "True" Then
            Dim newAndExpiringKeys = gobjLocalTier.DatabaseLog.GetCurrentSessionKeySerials(tier).ToArray()
            If newAndExpiringKeys.Any() Then
                Dim errorMessage = New StringBuilder()
                Dim displayedErrorMessage = False

                For Each key In messenger.GetKeyNamesAndRemainingPrograms(newAndExpiringKeys)
                    ' Warns for 1 to 10 programs left: 10 warns, 11 does not, and 0 is not
                    ' reported here.
                    If key.Value > 0 And key.Value <= 10 Then
                        errorMessage.AppendLine(String.Format(Resources.TheKey_Tk0_HasOnly_Tk1_ProgramsRemaining, key.Key, key.Value.ToString()))
                        displayedErrorMessage = True
                    End If
                Next

                For Each key In messenger.GetKeyNamesAndRemainingDays(newAndExpiringKeys)
                    ' Warns for 0 to 14 days left, so a key that expires today (0) is included.
                    If key.Value >= 0 And key.Value <= 14 Then
                        errorMessage.AppendLine(String.Format(Resources.TheKey_Tk0_HasOnly_Tk1_DaysBeforeItExpires, key.Key, key.Value.ToString()))
                        displayedErrorMessage = True
                    End If
                Next

                ' All low-count and expiry warnings for the session are shown together in one
                ' message box.
                If displayedErrorMessage Then
                    messenger.MsgBox(errorMessage.ToString(), MsgBoxStyle.Exclamation)
                End If
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Builds one feature request for each licensed feature the current configuration uses, each
    ''' with a hint on how to stop needing it. The list follows the order of RequiredCode.
    ''' </summary>
    Public Overrides Function GetRequiredFeatures(objTier As Itier) As IEnumerable(Of IFeature)
        Dim matchingRecords As Integer() = Nothing
        Dim errorMessage As String = String.Empty
        Dim RequiredCode() As Short = {cSFE_GPS_DISPLAY, cSFE_GPS_TX, cSFE_MULTI_TORSO_FC _
                                       , cSFE_CAI, cSFE_ADMIN_SERVICES, cSFE_GC_HEAD, cSFE_TRUNKING_SERVICES, cSFE_PACKET_DATA_SERVICES _
                                       , cSFE_ENCRYPTION_DES, cSFE_MDC1200, cSFE_GARTENO_RADIO_API, cSFE_TWO_TONE_DECODE, cSFE_BASE_OTAR _
                                       , cSFE_DLI_OTAR, cSFE_GPS_LOGGING, cSFE_ALPHANUMERIC_ID, cSFE_MANUAL_ACK _
                                       , cSFE_TERMINAL_REPEATER, cSFE_P25_TRUNKED_PSTN, cSFE_TERMINAL_REPEATER_DCA_MODE _
                                       , cSFE_20_25_KHZ_CHANNEL_RESTRICTIONS, cSFE_ENHANCED_LOCATION_REPORTING, cSFE_TRUNKED_GPS_TRANSMISSION}

        Dim provider As Iprovider = objTier.CurrentProvider
        Dim features As New List(Of IFeature)
        ' Item 21 supplies the SignallingType field that is searched by both the MDC1200 check and
        ' the two-tone check.
        Dim drComControl As IdbItem = provider.Items.Item(21)

        For Each intRequirement As Short In RequiredCode
            Select Case intRequirement
                Case cSFE_GPS_DISPLAY
                    ' Or evaluates every operand, so all three lookups run even when the first one
                    ' already matches.
                    If _
                        gobjLocalTier.MenuEdit.IsMenuActionEnabled(provider, 1004, 1, 107,
                                                                   23) _
                        Or gobjLocalTier.KeySettings.IsFunctionAssignedToKey(provider, 44) _
                        Or provider.HeadPartition.Items(102).Fields("DSDBM_UTM_ENABLED").ValueLong(1) = 1 Then

                        errorMessage = Resources.DisableGpsDisplayByClearingTheGpsInfoItemOnTheMenuFormClearingAnyFunctionKeysAssignedToGpsDisplayAnd

                        features.Add(New ExactFeature(cSFE_GPS_DISPLAY, errorMessage))
                    End If
                Case cSFE_GPS_TX
                    If (provider.Field("GPSEnabled").ValueLong(1)) = 1 Then

                        errorMessage = Resources.DisableGpsTransmissionByClearingTheLocationReportingSettings

                        features.Add(New ExactFeature(cSFE_GPS_TX, errorMessage))
                    End If
                Case cSFE_GPS_LOGGING
                    If _
                        gobjLocalTier.MenuEdit.IsMenuActionEnabled(provider, 1004, 1, 107,
                                                                   152) Or
                        gobjLocalTier.MenuEdit.IsMenuActionEnabled(provider, 1004, 1, 107,
                                                                   149) Then

                        errorMessage =
                            Resources.DisableGpsLoggingByClearingTheGpsServicesradiosAndEmergencylastStoredMenuOptionsAndProgramTheRadioWi
                        features.Add(New ExactFeature(cSFE_GPS_LOGGING, errorMessage))
                    End If
                Case cSFE_ALPHANUMERIC_ID
                    If _
                        gobjLocalTier.MenuEdit.IsMenuActionEnabled(provider, 1004, 1, 107,
                                                                   146) Or
                        provider.Items.Item(200).Fields(
                            "DSDBM_NETWORK_APCO_DYNAMIC_ALIAS_ENABLE").FindLong(1) <> -1 Then

                        errorMessage =
                            Resources.DisableAlphanumericIdByClearingTheRadioSettingsradioInfoaliasMenuOptionUncheckingTheDynamicAliasEnab
                        features.Add(New ExactFeature(cSFE_ALPHANUMERIC_ID, errorMessage))
                    End If
                Case cSFE_MANUAL_ACK
                    If _
                        gobjLocalTier.MenuEdit.IsMenuActionEnabled(provider, 1004, 1, 107,
                                                                   148) Then

                        errorMessage =
                            Resources.DisableEmergencyAckByClearingTheEmergencyacknowledgeMenuOptionAndProgramTheRadioWithNewSettings
                        features.Add(New ExactFeature(cSFE_MANUAL_ACK, errorMessage))

                    End If
                ' matchingRecords is shared by the three FindMatchesLong calls and its contents
                ' are never read; only the Boolean results matter.
                Case cSFE_MULTI_TORSO_FC
                    If _
                        gobjLocalTier.MenuEdit.IsMenuActionEnabled(provider, 1004, 1, 107,
                                                                   75) Or
                        (gobjLocalTier.KeySettings.IsFunctionAssignedToKey(provider, 45)) Or
                        (gobjLocalTier.KeySettings.IsFunctionAssignedToKey(provider, 48)) Or
                        (gobjLocalTier.KeySettings.IsFunctionAssignedToKey(provider, 46)) Or
                        (gobjLocalTier.KeySettings.IsFunctionAssignedToKey(provider, 40)) Or
                        (gobjLocalTier.KeySettings.IsFunctionAssignedToKey(provider, 51)) Or
                        (provider.Items(55).Fields(
                            "DigitalIOInputActivationAction").FindMatchesLong(40, matchingRecords)) Or
                        (provider.Items(55).Fields(
                            "DigitalIOInputDeactivationAction").FindMatchesLong(40, matchingRecords)) Or
                        (provider.Items(56).Fields(
                            "DigitalIOOutputAction").FindMatchesLong(35, matchingRecords)) Then

                        errorMessage =
                            Resources.MultiTorsoSupportSfeHint
                        features.Add(New ExactFeature(cSFE_MULTI_TORSO_FC, errorMessage))
                    End If
                Case cSFE_CAI
                    If gobjLocalTier.Channels.DigitalChannelCount(objTier) > 0 Then
                        errorMessage =
                            Resources.DisableP25CommonAirInterfaceFeaturesByRemovingAllDigitalAndDualModeChannels
                        features.Add(New ExactFeature(cSFE_CAI, errorMessage))
                    End If
                Case cSFE_TRUNKING_SERVICES
                    If gobjLocalTier.ChannelProfile.ContainsTrunkingProfile(objTier) Then
                        errorMessage = Resources.DisableP25TrunkingServicesByRemovingAnyP25TrunkingProfiles
                        features.Add(New ExactFeature(cSFE_TRUNKING_SERVICES, errorMessage))
                    End If
                Case cSFE_ADMIN_SERVICES
                    If provider.Field("DSDBM_APCO_ADVANCED_ADMIN_SERVICE").ValueLong(1) = 1 Then
                        errorMessage =
                            Resources.DisableP25AdminServiceFeaturesByClearingThePermitAdminServicesCheckBoxOnTheP25DigitalAdvancedForm
                        features.Add(New ExactFeature(cSFE_ADMIN_SERVICES, errorMessage))

                    End If
                ' GC head is in RequiredCode but is skipped, so it is never requested.
                Case cSFE_GC_HEAD
                    Continue For
                Case cSFE_MDC1200
                    If drComControl.Fields("SignallingType").FindLong(4) > 0 Then
                        errorMessage =
                            Resources.RemoveMdc1200SignallingTypeAssignedToAnyNetworkAndProgramTheRadioWithTheNewSettings
                        features.Add(New ExactFeature(cSFE_MDC1200, errorMessage))
                    End If
                Case cSFE_TWO_TONE_DECODE
                    If drComControl.Fields("SignallingType").FindLong(3) > 0 Then
                        errorMessage =
                            Resources.Remove2Tonetype99SignallingTypeAssignedToAnyProfileAndProgramTheRadioWithTheNewSettings
                        features.Add(New ExactFeature(cSFE_TWO_TONE_DECODE, errorMessage))
                    End If
                ' Any encryption key needs just one of DES, single-key DES or AES. The last two
                ' are not in RequiredCode and are only requested here as alternatives.
                Case cSFE_ENCRYPTION_DES
                    If objTier.CurrentProvider.Items(222).RecordCount > 0 Then
                        errorMessage =
                            Resources.RemoveAllEncryptionKeys
                        features.Add(New AnyFeature(errorMessage, New Integer() {cSFE_ENCRYPTION_DES, cSFE_ENCRYPTION_SINGLE_DES_KEY, cSFE_ENCRYPTION_AES}))
                    End If
                Case cSFE_GARTENO_RADIO_API

                    If provider.Items(9).Fields("DSDBM_DATA_CCDI_ENABLED").ValueLong(1) = 1 Then
                        errorMessage =
                            Resources.UncheckCcdiEnabledOnGartenoRadioApiForm

                        features.Add(New ExactFeature(cSFE_GARTENO_RADIO_API, errorMessage))
                    End If
                Case cSFE_BASE_OTAR
                    If (gobjLocalTier.MenuEdit.IsMenuActionEnabled(provider, 1001, 1, 14,
                                                                   125) Or
                        gobjLocalTier.ChannelProfile.IsKMFProfileAssigned(objTier)) Then

                        errorMessage =
                            Resources.DisableOtarBySettingTheKmfProfileIdToNoneInP25CommonFormAndThenProgramTheRadioWithNewSettings
                        features.Add(New ExactFeature(cSFE_BASE_OTAR, errorMessage))
                    End If
                Case cSFE_DLI_OTAR
                    If gobjLocalTier.ChannelProfile.IsDLIOTAREnabled(objTier) Then

                        errorMessage =
                            Resources.DisableDliOtarByUncheckingTheDliOtarOptionInKmfProfileFormAndThenProgramTheRadioWithNewSettings
                        features.Add(New ExactFeature(cSFE_DLI_OTAR, errorMessage))
                    End If
                Case cSFE_PACKET_DATA_SERVICES
                    If (gobjLocalTier.Ppp.IsPppSerialPortEnabled(objTier) Or
                        gobjLocalTier.ChannelProfile.IsNATListSelected(objTier)) Then
                        errorMessage =
                            Resources.DisableP25UserIpDataByUncheckingThePppSerialPortOptionOnTheTcpipFormAndSettingAllNetworksNatListAssi
                        features.Add(New ExactFeature(cSFE_PACKET_DATA_SERVICES, errorMessage))
                    End If
                Case cSFE_TERMINAL_REPEATER
                    If (provider.Items(34).Fields("DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS").ValueLong(1) = 1) Then

                        errorMessage =
                                Resources.VmrSfeRepeaterOptionsEnabled
                        features.Add(New ExactFeature(cSFE_TERMINAL_REPEATER, errorMessage))
                    End If
                Case cSFE_P25_TRUNKED_PSTN
                    If gobjLocalTier.TrunkedNetwork.IsTrunkedPhoneCallEnabled(objTier) Then

                        errorMessage =
                            Resources.SetThePhoneCallFieldOnAllTrunkedProfilesToDisableAndProgramTheRadioWithTheNewSettings
                        features.Add(New ExactFeature(cSFE_P25_TRUNKED_PSTN, errorMessage))
                    End If
                Case cSFE_TERMINAL_REPEATER_DCA_MODE
                    If gobjLocalTier.RepeaterNetwork.DcaModeEnabledOnAnyProfile(provider) Then
                        errorMessage =
                            Resources.UncheckDcaModeEnabledOnAllTerminalRepeaterProfiles
                        features.Add(New ExactFeature(cSFE_TERMINAL_REPEATER_DCA_MODE, errorMessage))
                    End If
                Case cSFE_20_25_KHZ_CHANNEL_RESTRICTIONS
                    ' The last decoded radio data is passed so that radios with no build date can
                    ' be excused (see IsWidebandSfeRequired).
                    If IsWidebandSfeRequired(objTier.CurrentTierInfo.TierName, objTier.CurrentProvider, objTier.Messenger.GetLastDecodedConfigData()) Then
                        errorMessage = Resources.EnsureChannelsMeetFccNarrowbandingRestrictions
                        features.Add(New ExactFeature(cSFE_20_25_KHZ_CHANNEL_RESTRICTIONS, errorMessage))
                    End If
                Case cSFE_ENHANCED_LOCATION_REPORTING
                    If gobjLocalTier.GPS.IsEnhancedLocationReportingSfeRequired(provider) Then
                        errorMessage = Resources.GpsFieldsRequireEnhancedGpsSfe
                        features.Add(New ExactFeature(cSFE_ENHANCED_LOCATION_REPORTING, errorMessage))
                    End If
                Case cSFE_TRUNKED_GPS_TRANSMISSION
                    If gobjLocalTier.GPS.IsNmeaOverUdpIpEnabled(provider) Then
                        errorMessage = Resources.SendNmeaOverUdpIpRequiresTrunkedGpsTransmission
                        features.Add(New ExactFeature(cSFE_TRUNKED_GPS_TRANSMISSION, errorMessage))
                    End If
            End Select
        Next
        Return features
    End Function

    ''' <summary>
    ''' Only a TP9000 tier on a hardware revision below 104 is restricted. There, the configuration
    ''' passes only when the startup value is 0 or the sensor type is 2. For example, revision 103
    ''' with startup 1 and sensor 1 fails, while revision 104 passes whatever the settings. A radio
    ''' that reports no hardware revision always fails.
    ''' </summary>
    Friend Overridable Function IsLoneWorkerMotionHWSupported(currentTierInfo As ItierInfo, desiredProvider As Iprovider, targetRadioInfo As IRadioInfo) As Boolean
        Dim TorsoPartition = desiredProvider.TorsoPartition
        If targetRadioInfo.HardwareRevision = Nothing Then
            Return False
        End If
        If CInt(targetRadioInfo.HardwareRevision) < 104 AndAlso currentTierInfo.TierName = "TP9000" Then
            Dim loneworkerSensor As uichlw_loneworkerSensorType_t = TorsoPartition.Items(215).Fields("DSDBM_LONEWORKER_MONITOR_TYPE").ValueLong(1)
            Dim loneworkerStartup As uichlw_loneworkerStartup_t = TorsoPartition.Items(215).Fields("DSDBM_LONEWORKER_STARTUP").ValueLong(1)
            If loneworkerStartup = 0 _
                OrElse loneworkerSensor = 2 Then
                Return True
            End If
        Else
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' On an APCO Phase 1 tier, a last decoded radio with no build date never needs the feature.
    ''' Otherwise the answer depends on whether any conventional channel is FCC-restricted.
    ''' </summary>
    Friend Overridable Function IsWidebandSfeRequired(tierName As String, provider As Iprovider, lastDecoded As IRadioInfo) As Boolean
        If IsApcoPhase1Tier(tierName) AndAlso lastDecoded.BuildDate Is Nothing Then
            Return False
        End If
        Return gobjLocalTier.FccRestrictedConventionalChannels.AreAnyConventionalChannelsRestricted(provider, gobjLocalTier.FccNarrowbanding)
    End Function
End Class
