Imports Garteno.Utilities
Imports TerminalSupportSoftwareResources.Properties
Imports Types
Imports XpaCore

''' <summary>
''' Channel profile rules that the screens, the transforms and the checks before programming name:
''' packet data and GPS reporting, IP addresses, dynamic aliases, OTAR and NAT lists, the
''' inhibit list, anti-cloning and the protected trunking fields. Profiles are the records of
''' items 21 (networks) and 200 (APCO networks), which run in step.
''' </summary>
Partial Public Class clsChannelProfile

#Region "Packet data and GPS reporting"

    Public Function IsPacketDataServicesEnabled(provider As Iprovider, recordNumber As Integer) As Boolean
        Return provider.Items(200).Fields("DSDBM_NETWORK_PACKET_DATA_SERVICES").ValueLong(recordNumber) = 1
    End Function

    ''' <summary>
    ''' The GPS encryption key can be chosen when keys exist, the profile carries packet data and
    ''' the GPS data does not take the data encryption setting.
    ''' </summary>
    Public Function CanSelectGpsEncryptionKey(provider As Iprovider, recordNumber As Integer) As Boolean
        Return gobjLocalTier.Encryption.EncryptionKeysExist(provider) AndAlso
            IsPacketDataServicesEnabled(provider, recordNumber) AndAlso
            provider.Items(200).Fields("DSDBM_NETWORK_APCO_GPS_ENCRYPTION_USE_DATA_SETTING").ValueLong(recordNumber) = 0
    End Function

    ''' <summary>
    ''' A reporting format other than none needs a profile that transmits digitally; P25 NMEA on a
    ''' trunked profile also needs packet data services and NMEA over UDP/IP.
    ''' </summary>
    Private Function IsGpsReportingFormatValid(provider As Iprovider, recordNumber As Integer, format As locrep_gpsReportingFormat_t) As Boolean
        If format = locrep_gpsReportingFormat_t.LOCREP_FORMAT_NONE Then
            Return True
        End If
        If IsProfileAnalogOrDualWithAnalogTx(provider, recordNumber) Then
            Return False
        End If
        Return Not (IsProfileTrunked(provider, recordNumber) AndAlso format = locrep_gpsReportingFormat_t.LOCREP_FORMAT_P25_NMEA AndAlso
                    Not (IsPacketDataServicesEnabled(provider, recordNumber) AndAlso gobjLocalTier.GPS.IsNmeaOverUdpIpEnabled(provider)))
    End Function

    Private Function GetGpsReportingFormatLabel(provider As Iprovider, format As Integer) As String
        Return provider.Field("DSDBM_NETWORK_GPS_REPORTING_FORMAT").GetEnumString(format)
    End Function

    Public Function ValidateGpsReportingFormat(tier As Itier, value As Object, recordNumber As Integer) As Boolean
        Dim provider = tier.CurrentProvider
        Dim format = CType(CInt(value), locrep_gpsReportingFormat_t)
        If IsGpsReportingFormatValid(provider, recordNumber, format) Then
            Return True
        End If
        If IsProfileAnalogOrDualWithAnalogTx(provider, recordNumber) Then
            tier.Messenger.MsgBox(Resources.ReportingFormatCannotBeSetTo_ForAnalogProfiles, MsgBoxStyle.Exclamation, GetGpsReportingFormatLabel(provider, format))
        Else
            tier.Messenger.MsgBox(Resources.ReportingFormatCannotBeSetTo_ForTrunkedUnlessBothPacketDataServicesAndSendOverUdpIp_Enabled, MsgBoxStyle.Exclamation, GetGpsReportingFormatLabel(provider, format), String.Empty)
        End If
        Return False
    End Function

    ''' <summary>
    ''' After a change to the profile, a reporting format it can no longer use is set to none.
    ''' </summary>
    Public Sub ResetReportingFormatIfRequired(provider As Iprovider, messenger As ITransMessage, recordNumber As Integer)
        Dim format = GetGpsReportingFormat(provider, recordNumber)
        If Not IsGpsReportingFormatValid(provider, recordNumber, format) Then
            provider.Field("DSDBM_NETWORK_GPS_REPORTING_FORMAT").ValueLong(recordNumber) = locrep_gpsReportingFormat_t.LOCREP_FORMAT_NONE
            messenger.MsgBox(Resources.ReportingFormatHasBeenResetToNoneAs_IsNoLongerValid, MsgBoxStyle.Information, GetGpsReportingFormatLabel(provider, format))
        End If
    End Sub

    ''' <summary>
    ''' As ResetReportingFormatIfRequired, for every profile, naming the profiles reset.
    ''' </summary>
    Public Sub ResetAllProfilesReportingFormatIfRequired(provider As Iprovider, messenger As ITransMessage)
        Dim names As New List(Of String)
        For recordNumber = 1 To provider.Items(21).RecordCount
            If Not IsGpsReportingFormatValid(provider, recordNumber, GetGpsReportingFormat(provider, recordNumber)) Then
                provider.Field("DSDBM_NETWORK_GPS_REPORTING_FORMAT").ValueLong(recordNumber) = locrep_gpsReportingFormat_t.LOCREP_FORMAT_NONE
                names.Add(provider.Items(21).Fields("DSDBM_NETWORK_NAME_FOR_SERVICE_KIT").ValueString(recordNumber))
            End If
        Next
        If names.Count > 0 Then
            messenger.MsgBox(Resources.ReportingFormatHasBeenResetToNoneForTheFollowingProfiles & Environment.NewLine & String.Join(Environment.NewLine, names), MsgBoxStyle.Information)
        End If
    End Sub

#End Region

#Region "IP addresses"

    ''' <summary>
    ''' The four parts of the profile's SU air interface IP address go to the stored address.
    ''' </summary>
    Public Sub SetCAIIPAdress(provider As Iprovider, recordNumber As Integer)
        Dim address As New ComVectorLib1.VLong With {.Capacity = 4}
        With provider.Items(200)
            address.Add(.Fields(DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM1).ValueLong(recordNumber))
            address.Add(.Fields(DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM2).ValueLong(recordNumber))
            address.Add(.Fields(DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM3).ValueLong(recordNumber))
            address.Add(.Fields(DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM4).ValueLong(recordNumber))
            .Fields("DSDBM_NETWORK_SU_CAI_IP_ADDRESS").ValueNumList(recordNumber) = address
        End With
    End Sub

    ''' <summary>
    ''' The stored SU air interface IP address is shown in its four parts; a stored address of
    ''' another length leaves them as they are.
    ''' </summary>
    Public Sub GetCAIIPAdress(provider As Iprovider, recordNumber As Integer)
        With provider.Items(200)
            Dim address As ComVectorLib1.VLong = .Fields("DSDBM_NETWORK_SU_CAI_IP_ADDRESS").ValueNumList(recordNumber)
            If address.Count = 4 Then
                .Fields(DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM1).ValueLong(recordNumber) = address(0)
                .Fields(DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM2).ValueLong(recordNumber) = address(1)
                .Fields(DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM3).ValueLong(recordNumber) = address(2)
                .Fields(DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM4).ValueLong(recordNumber) = address(3)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Every profile with packet data services and a manually allocated SU air interface IP
    ''' address must hold a valid address.
    ''' </summary>
    Public Function ValidateIPAddresses(tier As Itier) As Boolean
        Dim apcoNetworks = tier.CurrentProvider.Items(200)
        For recordNumber = 1 To apcoNetworks.RecordCount
            If IsPacketDataServicesEnabled(tier.CurrentProvider, recordNumber) AndAlso
               apcoNetworks.Fields("DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION").ValueLong(recordNumber) = 0 AndAlso
               Not gobjLocalTier.TrunkedNetwork.ValidateIPAddress(tier, recordNumber) Then
                Return False
            End If
        Next
        Return True
    End Function

#End Region

#Region "Dynamic alias"

    ''' <summary>
    ''' An enabled dynamic alias must be set and must not be all spaces.
    ''' </summary>
    Public Function IsDynamicAliasValid(tier As Itier, recordNumber As Integer) As ValidationResult
        With tier.CurrentProvider.Items(200)
            If .Fields("DSDBM_NETWORK_APCO_DYNAMIC_ALIAS_ENABLE").ValueLong(recordNumber) = 1 Then
                Dim dynamicAlias As String = .Fields("DSDBM_NETWORK_APCO_DYNAMIC_ALIAS").ValueString(recordNumber)
                If String.IsNullOrEmpty(dynamicAlias) Then
                    Return ValidationResult.Failure(Resources.DynamicAliasMustBeSetIfDynamicAliasIsEnabled)
                End If
                If dynamicAlias.Trim().Length = 0 Then
                    Return ValidationResult.Failure(Resources.DynamicAliasCanNotBeAllSpaces)
                End If
            End If
        End With
        Return ValidationResult.Success()
    End Function

    Public Function IsDynamicAliasValidAccrossAllNetworks(tier As Itier) As Boolean
        For recordNumber = 1 To tier.CurrentProvider.Items(200).RecordCount
            Dim result = IsDynamicAliasValid(tier, recordNumber)
            If Not result.Successful Then
                tier.Messenger.MsgBox(result.ErrorMessage, MsgBoxStyle.Exclamation)
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' The dynamic alias can be enabled on profiles that transmit digitally. A modulation type of
    ''' -1 takes the profile's own.
    ''' </summary>
    Public Function GetDynamicAliasEnableEnabledState(tier As Itier, recordNumber As Integer, modulationType As Integer) As Boolean
        If modulationType = -1 Then
            Return Not IsProfileAnalogOrDualWithAnalogTx(tier.CurrentProvider, recordNumber)
        End If
        Return modulationType <> cpapcv_networkModulationType_t.DSDBM_ANALOG_NETWORK
    End Function

    ''' <summary>
    ''' The profile's P25 radio (unit) ID shown in hexadecimal.
    ''' </summary>
    Public Sub DisplayHexRadioID(tier As Itier, recordNumber As Integer)
        With tier.CurrentProvider.Items(200)
            .Fields("DSDBM_NETWORK_APCO_UNIT_ID_HEX").ValueString(recordNumber) = ConvertNumericToHex(.Fields("DSDBM_NETWORK_APCO_UNIT_ID").ValueLong(recordNumber), True)
        End With
    End Sub

#End Region

#Region "Features before programming"

    Public Function ContainsTrunkingProfile(tier As Itier) As Boolean
        Return gobjLocalTier.TrunkedNetwork.GetTrunkedNetworkRecords(tier.CurrentProvider).Any()
    End Function

    ''' <summary>
    ''' A KMF profile is assigned when a profile names one (OTAR).
    ''' </summary>
    Public Function IsKMFProfileAssigned(tier As Itier) As Boolean
        Dim profiles = tier.CurrentProvider.Items(200)
        Return profiles.RecordNumbers.Any(Function(recordNumber) Not String.IsNullOrEmpty(profiles.Fields("DSDBM_VIRTUAL_KMF_PROFILE_ID").ValueString(recordNumber)))
    End Function

    ''' <summary>
    ''' DLI OTAR is on when a KMF profile has the DLI option set.
    ''' </summary>
    Public Function IsDLIOTAREnabled(tier As Itier) As Boolean
        Return tier.CurrentProvider.Items(233).Fields("DSDBM_APCO_OTAR_DLI").FindLong(1) <> -1
    End Function

    ''' <summary>
    ''' A NAT list is selected when a profile names one (0 is none).
    ''' </summary>
    Public Function IsNATListSelected(tier As Itier) As Boolean
        Dim profiles = tier.CurrentProvider.Items(200)
        Return profiles.RecordNumbers.Any(Function(recordNumber) profiles.Fields("DSDBM_NETWORK_APCO_NAT_LIST_SET_ID").ValueLong(recordNumber) <> 0)
    End Function

    ''' <summary>
    ''' Data whose trunked profiles are protected against cloning can only go to the radio whose
    ''' serial number it was made for.
    ''' </summary>
    Public Function PreProgramValidateAntiCloningProfilesHaveMatchingSerialNumber(provider As Iprovider, radioInfo As IRadioInfo) As ValidationResult
        Dim trunkedItem = provider.Items(230)
        For Each recordNumber In gobjLocalTier.TrunkedNetwork.GetTrunkedNetworkRecords(provider)
            If trunkedItem.Fields("DSDBM_ANTI_CLONING_ENABLED").ValueLong(recordNumber) = 1 AndAlso provider.SerialNumber <> radioInfo.SerialNumber Then
                Return ValidationResult.Failure(Resources.AnticloningIsEnabledForThisDataTheDataCanOnlyBeProgrammedToARadioWithMatchingSerialNumber)
            End If
        Next
        Return ValidationResult.Success()
    End Function

#End Region

#Region "Profile records"

    ''' <summary>
    ''' The inhibit list of the current profile can be changed when its inhibit/uninhibit source ID
    ''' option is set.
    ''' </summary>
    Public Function CanAddDeleteInhibitID(tier As Itier) As Boolean
        Dim provider = tier.CurrentProvider
        Return provider.Items(200).Fields("DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID").ValueLong(GetCurrentProfileRecord(provider)) = 1
    End Function

    ''' <summary>
    ''' A profile added by repeating another takes its own signalling ID.
    ''' </summary>
    Public Sub RepeatProfile(tier As Itier, recordNumber As Integer)
        UpdateSignallingIdOnRepeat(tier.CurrentProvider, recordNumber, tier.CurrentProvider.Items(21).Fields("NetworkIDTracker").ValueLong(recordNumber))
    End Sub

    ''' <summary>
    ''' Database 353 adds scan suppression to the profiles; each takes the field's default.
    ''' </summary>
    Public Sub SetScanSuppression(destProvider As Iprovider)
        With destProvider.Items(21).Fields("DSDBM_NETWORK_SUSPEND_SCANNING")
            For recordNumber = 1 To .RecordCount
                .ResetToDefault(recordNumber)
            Next
        End With
    End Sub

    ''' <summary>
    ''' A channel (record of item 5) is a dedicated emergency channel when a profile with emergency
    ''' on and a dedicated emergency channel names its zone and number.
    ''' </summary>
    Private Function IsDedicatedEmChannel(tier As Itier, channelRecordNumber As Integer) As Boolean
        Dim provider = tier.CurrentProvider
        Dim zoneId = provider.Items(5).Fields("ZoneId").ValueLong(channelRecordNumber)
        Dim channelNumber = provider.Items(5).Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(channelRecordNumber)
        Dim emergency = provider.Items(53)
        For recordNumber = 1 To emergency.RecordCount
            If provider.Field("EmergencyEnabled").ValueLong(recordNumber) = 1 AndAlso
               provider.Field("EmChannelType").ValueLong(recordNumber) = pscvem_emergencyChannelType_t.pscvem_emChannelTypeDedicated AndAlso
               emergency.Fields("DSDBM_53_ZONE_ID").ValueLong(recordNumber) = zoneId AndAlso
               emergency.Fields("DSDBM_53_CHANNEL_NUMBER").ValueLong(recordNumber) = channelNumber Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' True, after telling the user, when a trunked profile's dynamic regrouping channel is a
    ''' channel of this profile.
    ''' </summary>
    Private Function ProfileContainsDynamicRegroupingChannel(tier As Itier, profileRecordNumber As Integer) As Boolean
        Dim trunkedItem = tier.CurrentProvider.Items(230)
        For recordNumber = 1 To trunkedItem.RecordCount
            If trunkedItem.Fields("DSDBM_APCO_TRUNKED_DYNAMIC_REGROUPING_ENABLE").ValueLong(recordNumber) = 1 AndAlso
               gobjLocalTier.TrunkedNetwork.DynamicRegroupChannelInProfile(tier, profileRecordNumber,
                   trunkedItem.Fields("DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE").ValueString(recordNumber),
                   trunkedItem.Fields("DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL").ValueString(recordNumber)) Then
                tier.Messenger.MsgBox(Resources.CannotChangeTheProfileAsTheChannelIsBeingUsedAsADynamicRegroupingChannel, MsgBoxStyle.Exclamation)
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Compares a profile's protected trunking data with the radio's: its records of the network,
    ''' APCO network, trunked and phase 2 items, and its rows of the talk group, channel ID and
    ''' control channel lists. The differences are listed in the failure.
    ''' </summary>
    Private Function CheckProtectedTrunkingFieldsAreIdentical(provider As Iprovider,
                                                              messenger As ITransMessage,
                                                              networkRecord As Integer,
                                                              radioNetworkItem As IdbItem,
                                                              radioApcoNetworkItem As IdbItem,
                                                              radioTrunkedItem As IdbItem,
                                                              radioTalkgroupItem As IdbItem,
                                                              radioChannelIdItem As IdbItem,
                                                              radioControlChannelItem As IdbItem,
                                                              radioTrunkedPhase2Item As IdbItem) As ValidationResult
        Dim differences As New List(Of String)
        Dim profileId = provider.Items(21).Fields("NetworkIDTracker").ValueLong(networkRecord)
        Dim radioRecord = radioNetworkItem.Fields("NetworkIDTracker").FindLong(profileId)
        If radioRecord = -1 Then
            Return ValidationResult.Failure(String.Format(Resources.ThereIsNoKeyAttachedWhichAllowsProfile_Tk0_ToBeChanged, profileId))
        End If

        For Each radioItem In {radioNetworkItem, radioApcoNetworkItem, radioTrunkedItem, radioTrunkedPhase2Item}
            CompareRecords(provider.Items(radioItem.ItemID), networkRecord, radioItem, radioRecord, differences)
        Next

        Dim talkgroupSetId = provider.Items(21).Fields("DSDBM_NETWORK_TALKGROUP_SET_ID").ValueLong(networkRecord)
        CompareRows(provider.Items(radioTalkgroupItem.ItemID), radioTalkgroupItem, "DSDBM_TALKGROUP_MEMBER_SET_ID", talkgroupSetId, differences)
        CompareRows(provider.Items(radioChannelIdItem.ItemID), radioChannelIdItem, "DSDBM_CHANNEL_PROFILE_ID", profileId, differences)
        Dim controlChannelListId = provider.Items(230).Fields("DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID").ValueLong(networkRecord)
        CompareRows(provider.Items(radioControlChannelItem.ItemID), radioControlChannelItem, "DSDBM_CC_CHANNEL_LIST_ID", controlChannelListId, differences)

        If differences.Count > 0 Then
            Return ValidationResult.Failure(String.Join(Environment.NewLine, differences))
        End If
        Return ValidationResult.Success()
    End Function

    ''' <summary>
    ''' Lists each field of the radio's record whose value in the data differs.
    ''' </summary>
    Private Shared Sub CompareRecords(item As IdbItem, record As Integer, radioItem As IdbItem, radioRecord As Integer, differences As List(Of String))
        For Each radioField As IdbField In radioItem.Fields
            If item.Fields.Exists(radioField.FieldName) AndAlso
               item.Fields(radioField.FieldName).ValueString(record) <> radioField.ValueString(radioRecord) Then
                differences.Add(item.Fields(radioField.FieldName).FieldName)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Compares, in order, the rows of a list whose key field holds keyValue.
    ''' </summary>
    Private Shared Sub CompareRows(item As IdbItem, radioItem As IdbItem, keyField As String, keyValue As Integer, differences As List(Of String))
        If Not item.Fields.Exists(keyField) OrElse Not radioItem.Fields.Exists(keyField) Then
            Return
        End If
        Dim rows = item.Fields(keyField).FindMatchesLong(keyValue)
        Dim radioRows = radioItem.Fields(keyField).FindMatchesLong(keyValue)
        If rows.Length <> radioRows.Length Then
            differences.Add(item.Description)
            Return
        End If
        For index = 0 To rows.Length - 1
            CompareRecords(item, rows(index), radioItem, radioRows(index), differences)
        Next
    End Sub

#End Region

End Class
