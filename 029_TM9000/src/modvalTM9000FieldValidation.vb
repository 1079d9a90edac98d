Option Strict Off
Option Explicit On

Imports XpaCore
Imports XpaCore.CommonTier
Imports Types
Imports DorteTia.VB6Library

Module modvalTM9000FieldValidation

    ''' <summary>
    ''' Validates one edited setting identified by uiid and returns whether the edit is accepted.
    ''' value is passed by reference, so several cases normalise it (padding, defaults, empty
    ''' strings) and the caller sees the rewritten value. Any uiid not listed here goes to the
    ''' shared validator of delegateTier.
    ''' </summary>
    Public Function ValidatingByUIID(ByVal uiid As String, ByRef value As Object, ByVal recordNr As Integer, ByVal tier As Itier, ByVal delegateTier As Itier) As Boolean

        Dim lngTotalMatches As Integer
        Dim lngTotalRecords As Integer
        Dim lngCurrentZoneID As Integer
        Dim strMsg As String
        Dim blnValid As Boolean = True

        ' The uiid is upper-cased before matching, so every Case label must be written in upper
        ' case or it will never match.
        Select Case UCase(uiid)

            Case "CHANNELID_T9K"

                ' Item (Channel field)
                blnValid = delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)

                With tier.CurrentProvider
                    lngCurrentZoneID = .Items(1119).Fields("ZoneID").ValueLong(.Field("CurrentZoneNr").ValueLong(1))
                    lngTotalMatches = .Items(7).CountMatchesLong("DSDBM_CIB_ZONE_ID", lngCurrentZoneID)
                    lngTotalRecords = .Items(5).RecordCount
                    If lngTotalRecords <> lngTotalMatches Then

                    End If

                End With

            Case "DSDBM_CHANNEL_CHANNEL_NUMBER"

                ' Item (Channel field)
                blnValid = gobjLocalTier.Channels.OnChangeChannelNumber(tier, CInt(value), recordNr)

                With tier.CurrentProvider
                    lngCurrentZoneID = .Items(1119).Fields("ZoneID").ValueLong(.Field("CurrentZoneNr").ValueLong(1))
                    lngTotalMatches = .Items(7).CountMatchesLong("DSDBM_CIB_ZONE_ID", lngCurrentZoneID)
                    lngTotalRecords = .Items(5).RecordCount
                    If lngTotalRecords <> lngTotalMatches Then

                    End If

                End With

            Case "DSDBM_STARTUP_ON_CHANNEL_OR_GROUP"

                ' Check Zone Validity
                blnValid = gobjLocalTier.Startup.ValidateStartup(tier, value)
                ' Startup is checked locally first, and the shared validator runs only when that
                ' check passes.
                If blnValid Then
                    blnValid = delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)
                End If

            Case "DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION"

                Return gobjLocalTier.ChannelProfile.ValidateUseTalkGroupEncryptionSettings(tier, CInt(value), recordNr)

            Case "DSDBM_APCO_KMF_PROFILE_ID"

                Return gobjLocalTier.KMFProfiles.OnChangeKMFProfileID(tier, CInt(value), recordNr)

            Case "CURRENTKMFPROFILENR"

                Return gobjLocalTier.KMFProfiles.OnChangeCurrentKMFProfile(tier, CInt(value))

            Case "DSDBM_VIRTUAL_KMF_PROFILE_ID"

                ' skip. This field is managed by datamanager, but is visible to user

            Case "DSDBM_GROUP_CHANNEL_ZONE_ID"  'for scan group member item

                Return gobjLocalTier.ScanGroups.UpdateGroupMemberOnZoneChange(tier, CInt(value), recordNr)

            Case "SCANDEFAULTTXCHANNEL_T9K"

                blnValid = delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)
                ' The shared validator runs first, and the scan default check runs only when it
                ' passes.
                If blnValid Then
                    Return gobjLocalTier.ScanGroups.ValidateScanDefault(tier, CInt(value), recordNr)
                End If

            Case "DSDBM_GROUP_CHANNEL_NR"

                ' Item (Scan Group Member Item Field)
                Dim currentRecordsZoneId As Integer

                ' The member record's zone ID is read from item 18 and passed along with the new
                ' channel number. Both the vote-group check and the talkgroup check must pass
                ' before member references are updated.
                currentRecordsZoneId = tier.CurrentProvider.Items(18).Fields("DSDBM_GROUP_CHANNEL_ZONE_ID").ValueLong(recordNr)

                If Not gobjLocalTier.ScanGroups.ValidateVoteGroupsInCurrentScanGroup(tier, currentRecordsZoneId, CInt(value), recordNr) Then

                    ' Invalid change
                    Return False
                End If

                If Not gobjLocalTier.ScanGroups.ValidateTalkgroupScanMembers(tier, currentRecordsZoneId, CInt(value), recordNr) Then

                    ' Invalid change
                    Return False
                End If

                Return gobjLocalTier.ScanGroups.UpdateGroupMemberRefs(tier, currentRecordsZoneId, CInt(value), recordNr)

            Case "ZONEID"

                ' Item:: Zone field
                Return gobjLocalTier.Zones.OnChangeZoneId(tier, delegateTier, uiid, value, recordNr)


            Case "CURRENTNETWORKNR" ' Item (Current Channel Select Net field)

                blnValid = delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)
                ' Exit Function returns False here, before any current-selection field is changed.
                If Not blnValid Then Exit Function

                Dim lngNetworkNr As Integer = CInt(value)
                Dim lngNetworkId As Integer
                Dim lngPrimaryKey As Integer
                Dim objChannelModulationType As cpapcv_networkModulationType_t

                ' The new network number is stored before the inhibit list transfer and before the
                ' DTMF and Type 99 selectors are copied from it below. Both steps depend on
                ' reading back the new number, not the previous one.
                tier.CurrentProvider.Field("CURRENTNETWORKNR").ValueLong(1) = lngNetworkNr
                ' For validation in ValidateRadioInhibitID

                gobjLocalTier.ChannelProfile.TransferRawInhibitListDataToVirtual(tier)

                ' The DTMF and Type 99 selectors always follow the selected network, so all three
                ' point at the same record number.
                tier.CurrentProvider.Field("CurrentDTMFNr").ValueLong(1) = tier.CurrentProvider.Field("CurrentNetworkNr").ValueLong(1)
                tier.CurrentProvider.Field("CurrentType99Nr").ValueLong(1) = tier.CurrentProvider.Field("CurrentNetworkNr").ValueLong(1)

                ' NetworkId is read at the selected record number, then FindLong locates the item
                ' 200 record whose profile ID matches it. That record's modulation type decides
                ' which refresh below runs.
                lngNetworkId = tier.CurrentProvider.Field("NetworkId").ValueLong(lngNetworkNr)

                lngPrimaryKey = tier.CurrentProvider.Items(200).Fields("DSDBM_NETWORK_APCO_PROFILE_ID").FindLong(lngNetworkId)
                objChannelModulationType = gobjLocalTier.ChannelProfile.GetModulationType(tier.CurrentProvider, lngPrimaryKey)

                ' Only trunked and terminal repeater profiles need follow-up work. Other
                ' modulation types accept the change with no further refresh.
                If objChannelModulationType = cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK Then
                    gobjLocalTier.TrunkedNetwork.OnChangeChannelProfile(tier, lngNetworkNr)
                End If

                If objChannelModulationType = cpapcv_networkModulationType_t.DSDBM_APCO_REPEATER_NETWORK Then
                    gobjLocalTier.RepeaterNetwork.GetVirtualRepeaterChannelListView(tier, lngNetworkId)
                End If

            Case "CURRENTCHANNELNR" ' Item (Current Channel Select Channel field)

                ' When the shared validator rejects the channel, OnChangeChannel is not run.
                If Not delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr) Then
                    Return False
                End If

                gobjLocalTier.Channels.OnChangeChannel(tier, CInt(value))
                Return True

            Case "CURRENTZONENR" ' Item (Current Channel Select Zone field)

                If delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr) Then
                    ' Changing the zone reapplies the stored current channel number, so
                    ' channel-dependent settings are refreshed for the new zone.
                    gobjLocalTier.Channels.OnChangeChannel(tier, tier.CurrentProvider.Field("CURRENTCHANNELNR").ValueLong(1))
                    Return True
                End If
                Return False

            Case "CHANNELNETWORKID_T9K"

                ' Item (Channel Network ID Number field)
                If gobjLocalTier.ChannelProfile.OnChangeChannelProfile(tier, uiid, CInt(value), recordNr) Then

                    ' Channel records are updated only after the profile handler accepts the new
                    ' profile ID.
                    gobjLocalTier.Channels.OnChangeChannelProfile(tier, uiid, CInt(value), recordNr)

                    ' return true even though data manager may change it validation will be done to set the value.
                    Return True

                Else
                    Return False
                End If

            Case "DSDBM_NETWORK_TALKGROUP_SET_ID" ' Item (Current TG Profile Nr field)

                Return gobjLocalTier.TalkGroups.OnChangeNetworkTalkgroupSet(tier, CInt(value), recordNr)

            Case "DSDBM_VIRTUAL_TALKGROUP_ID", "DSDBM_VIRTUAL_TALKGROUP_ID_HEX" ' Item (TG ID Number field)

                Return gobjLocalTier.TalkGroups.OnChangeTalkgroupID(tier, uiid, value, recordNr, 1200)

            Case "DSDBM_VIRTUAL_TG_ENCRYPTION_MODE" ' Item (TG Encryption Mode field)


                ' return true even though data manager may change it validation will be done to set the value.
                Return True

            Case "DSDBM_APCO_PHONE_CALL_LIST_VFIELD_LABEL" ' Item (Phone Call Lists field)

                Return gobjLocalTier.PhoneCallLists.OnChangePhoneCallListLabel(tier, uiid, CStr(value), recordNr)

            Case "DSDBM_APCO_VIRTUAL_PHONE_CALL_STRING"

                ' Item (Phone Call List details field)

                Return gobjLocalTier.PhoneCallLists.OnChangePhoneCallString(tier, uiid, CStr(value), recordNr)

            Case "DSDBM_NETWORK_APCO_PHONE_CALLLIST_LABEL"

                Return gobjLocalTier.PhoneCallLists.OnChangeChannelProfilePhoneCallList(tier, uiid, value, recordNr)

            Case "DSDBM_APCO_CURRENT_PHONE_CALLLIST_SET_ID" ' Item (Phone Call Lists Selector field)

                Return gobjLocalTier.PhoneCallLists.OnNavigatePhoneCallLists(tier, uiid, value, recordNr)

            Case "DSDBM_APCO_VIRTUAL_PHONE_CALL_ID" ' Item (Phone Call List Entry ID field)

                Return gobjLocalTier.PhoneCallLists.OnChangePhoneCallID(tier, uiid, CInt(value), recordNr)

            Case "DSDBM_APCO_VIRTUAL_PHONE_CALLID_LABEL" ' Item (Phone Call List Entry Label field)

                Return gobjLocalTier.PhoneCallLists.OnChangePhoneCallIDLabel(tier, uiid, CStr(value), recordNr)

            Case "DSDBM_APCO_MESSAGE_LIST_VFIELD_LABEL" ' Item (Message List Label field)

                Return gobjLocalTier.MessageLists.OnChangeMessageListLabel(tier, CStr(value), recordNr)

            Case "DSDBM_NETWORK_APCO_MESSAGELIST_LABEL" ' Item (Modulation-specific Network Message List Label Field)

                Return gobjLocalTier.MessageLists.OnChangeChannelProfileMessageList(tier, CStr(value), recordNr)

            Case "DSDBM_APCO_CURRENT_MESSAGELIST_SET_RECORD" ' Item (Message Lists Selector field)

                Return gobjLocalTier.MessageLists.OnNavigateMessageLists(tier, CInt(value))

            Case "DSDBM_APCO_VIRTUAL_MESSAGE_ID" ' Item (Message Entry field)

                Return gobjLocalTier.MessageLists.OnChangeMessageID(tier, CInt(value), recordNr)

            Case "DSDBM_APCO_VIRTUAL_MESSAGEID_LABEL" ' Item (Message Entry Label field)

                Return gobjLocalTier.MessageLists.OnChangeMessageIDLabel(tier, CStr(value), recordNr)

            Case "DSDBM_APCO_SITE_LIST_VFIELD_LABEL" ' Item (Current Site List Virtual Label field)

                Return gobjLocalTier.SiteLists.OnChangeSiteListLabel(tier, CStr(value), recordNr)

            Case "DSDBM_APCO_TRUNKED_SITE_LIST_ID" ' Item (Network: Channel Profile)

                Return gobjLocalTier.SiteLists.OnChangeChannelProfileSiteList(tier, CInt(value), recordNr)

            Case "DSDBM_APCO_TRUNKED_CHANNEL_SPACING_UI"

                Return gobjLocalTier.TrunkedNetwork.ValidateFieldForStepSize(tier, CDbl(value), uiid, 25, 0.125)

            Case "DSDBM_APCO_CURRENT_SITELIST_SET_RECORD" ' Item (Site List Selector field)

                Return gobjLocalTier.SiteLists.OnNavigateSiteLists(tier, CInt(value))

            Case "DSDBM_APCO_VIRTUAL_SITE_ID_HEX", "DSDBM_APCO_VIRTUAL_SITE_ID" ' Item (Site ID Entry field)
                Return gobjLocalTier.SiteLists.OnChangeSiteID(tier, uiid, value, recordNr)

            Case "DSDBM_APCO_VIRTUAL_SITEID_LABEL" ' Item (Site ID Entry Label field)

                Return gobjLocalTier.SiteLists.OnChangeSiteIDLabel(tier, CStr(value), recordNr)

            Case "DSDBM_APCO_VIRTUAL_RFSS_ID_HEX" ' Item (RFSS ID field)

                Return gobjLocalTier.SiteLists.OnChangeRFSSID(tier, value, recordNr)

            Case "DSDBM_APCO_VIRTUAL_SITE_PREFERENCES"

                Return gobjLocalTier.SiteLists.OnChangeSitePreference(tier, value, recordNr)

            Case "DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET" ' Item (Channel Offset field)

                ' A zero offset is rejected with a message. Any other value is accepted without
                ' the shared validator.
                If CInt(value) = 0 Then
                    strMsg = TerminalSupportSoftwareResources.Properties.Resources.OffsetCannotHaveValueOf0
                    tier.Messenger.MsgBox(strMsg, vbExclamation)
                    Return False
                End If

            Case "DSDBM_APCO_VIRTUAL_INHIBIT_SRC_ID" ' Item (Personal Inhibit List Entry field)

                Return gobjLocalTier.ChannelProfile.OnChangeRadioInhibitID(tier, uiid, value, recordNr)

            Case "DSDBM_CHANNEL_APCO_TX_NAC_HEX" ' Item (TX NAC field)

                Return gobjLocalTier.Channels.OnChangeTxNAC(tier, uiid, recordNr, value)

            Case "DSDBM_CHANNEL_APCO_RX_NAC_HEX" ' Item (RX NAC field)

                Return gobjLocalTier.Channels.OnChangeRxNAC(tier, uiid, recordNr, value)

            Case "SIGNALLINGONPTTPRESS_T9K" ' Item (Signalling On PTT Press field)

                ' Dynamic control channel signalling, or a profile whose signalling type is APCO
                ' conventional, is validated by the shared validator alone. Every other
                ' combination goes through ValidateSignallingOnPTTPress.
                If CInt(value) = pcapps_signalOnPttPress_pcapps_signalOnPttPress_dynamicCC _
                OrElse gobjLocalTier.ChannelProfile.GetSignallingType(tier.CurrentProvider, recordNr) = cpcvnw_networkType_t.CPCVNW_APCO_NETWORK Then
                    Return delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)
                End If

                Return gobjLocalTier.ChannelProfile.ValidateSignallingOnPTTPress(tier, uiid, value, recordNr)

            Case "SIGNALLINGONPTTRELEASE_T9K" ' Item (Signalling On PTT Release field)

                If gobjLocalTier.ChannelProfile.GetSignallingType(tier.CurrentProvider, recordNr) = cpcvnw_networkType_t.CPCVNW_APCO_NETWORK Then

                    ' Accept value for validation & update. Verification will be automatic if others must change
                    Return delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)
                End If
                blnValid = gobjLocalTier.ChannelProfile.ValidateSignallingOnPTTTail(tier, uiid, CInt(value), recordNr)

            Case "SIGNALLINGTYPE" ' Item (Signalling Type Values field)

                If gobjLocalTier.ChannelProfile.ValidateSignallingType(tier, value, recordNr) = False Then Return False

                ' After the local signalling type check, Phase 2 tiers also require the shared
                ' validator. Other tiers accept the value once the local check passes.
                If CommonGlobals.IsApcoPhase2Tier(tier.CurrentTierInfo.TierName) Then

                    'PMR-35996: UpdateSignalOnPTTPress is needed so value is updated. Item (Channel Profile)  DSDBM_NETWORK_APCO_CAI_CONVENTIONAL_ENABLED
                    Return delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)
                End If

            Case "DTMFANISEQUENCE8200", "DTMFEMERGENCYSEQUENCE"

                If gobjLocalTier.DTMF.ValidateDTMFSequence(tier, uiid, recordNr, value) Then
                    ' On Phase 2 tiers, the result of updating the changed sequence decides
                    ' acceptance. On other tiers a valid sequence is accepted without that update.
                    If CommonGlobals.IsApcoPhase2Tier(tier.CurrentTierInfo.TierName) Then
                        Return gobjLocalTier.DTMF.UpdateChangedSequence(tier, uiid, recordNr, value)
                    End If
                Else
                    Return False 'validation error
                End If

            Case "DSDBM_MDC1200_ANI_SEQUENCE_HEX", "DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX"

                blnValid = gobjLocalTier.MDC.ValidateMDCSequence(tier, uiid, recordNr, value)
                ' Padding runs only after the sequence passes validation, and the padded text is
                ' handed back through the by-reference value. For example, "7" is stored as
                ' "0007".
                If blnValid Then
                    value = ZeroPadToMDCLength(value)
                End If

            Case "DSDBM_MDC1200_RADIO_ID_HEX"

                ' do manual default check to allow only 00 BLANK default when value is empty
                Dim radioIDtoValidate As String = CStr(value)

                ' An empty or missing entry takes the field's DefaultValue instead of being
                ' padded, so it never becomes "0000". Any other entry is padded to four characters
                ' before the shared validator sees it.
                If String.IsNullOrEmpty(radioIDtoValidate) Then
                    'assign default from manually set DefaultValue
                    value = tier.CurrentProvider.Items(146).Fields(uiid).DefaultValue
                Else
                    value = ZeroPadToMDCLength(radioIDtoValidate)
                End If
                Return delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)

                'Bug Fix PMR-15575;
            Case "DSDBM_NETWORK_MODULATION_TYPE"

                blnValid = gobjLocalTier.ChannelProfile.ValidateModulationType(tier, uiid, CInt(value), recordNr)
                If blnValid Then
                    ' Update Profile Key type
                    ' Known limitation - only works when a valid profile key set exists
                    gobjLocalTier.ChannelProfile.RefreshProfileKeyType(tier, recordNr, cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK)
                    gobjLocalTier.ChannelProfile.RefreshAllProfileKeyTypes(tier)

                End If

            Case "DSDBM_NETWORK_NAME_FOR_SERVICE_KIT"

                Return gobjLocalTier.ChannelProfile.ValidateChannelProfileName(tier, uiid, value, recordNr)

            Case "DSDBM_APCO_EMERG_IMPOLITE"

                Return gobjLocalTier.Emergency.ValidateEmergencyPriorityCalling(tier, CInt(value), recordNr)

            Case "EMERGENCYENABLED"

                Return gobjLocalTier.Emergency.ValidateEmergencyEnabled(tier, uiid, CInt(value), recordNr)

            Case "DSDBM_NETWORK_EMERGENCY_MANUAL_RESPONSE_ENABLED"

                ' Item (Repeater General Settings Emergency User Response Enabled field)

                Return gobjLocalTier.Emergency.OnChangeStateManualResponse(tier, CInt(value), recordNr)

            Case "EMCHANNELTYPE"

                Return gobjLocalTier.Emergency.ValidateEmergencyChannelType(tier, uiid, value, recordNr)

            Case "DSDBM_53_ZONE_ID", "DSDBM_53_CHANNEL_NUMBER"

                Return gobjLocalTier.Emergency.ValidateEmergencyChannel(tier, uiid, CInt(value), recordNr)

            Case "EMCALLOUTTYPE"

                blnValid = gobjLocalTier.Emergency.ValidateEmergencyCalloutType(tier, uiid, value, recordNr)
                If blnValid Then

                    ' Only this combination returns early with the interval reset. In every other
                    ' case the callout type validator's result is returned.
                    If CInt(value) = 1 _
                    AndAlso tier.CurrentProvider.Field("EmCalloutRepeatInterval").ValueLong(recordNr) < 5000 Then

                        ' change emercalloutrepeatinterval to default value 5000 if it is less than 5000 and user changes
                        ' calloutType to tonesOnly. Only treat EmCalloutRepeatInterval < 5000 as an error if calloutType is tonesOnly
                        tier.CurrentProvider.Field("EmCalloutRepeatInterval").ValueLong(recordNr) = tier.CurrentProvider.Field("EmCalloutRepeatInterval").DefaultValueLong

                        Return True

                    End If

                End If

            Case "EMCYCLINGTYPE"

                Return gobjLocalTier.Emergency.ValidateEmergencyCyclingType(tier, uiid, value, recordNr)

            Case "EMCYCLINGANI"

                Return gobjLocalTier.Emergency.ValidateEmCyclingANI(tier, uiid, value, recordNr)

            Case "FUNCTIONKEY1", "FUNCTIONKEY2", "FUNCTIONKEY3", "FUNCTIONKEY4", "FUNCTIONKEY5", "FUNCTIONKEY6" ' Item (Function Key 1 field)

                Return gobjLocalTier.KeySettings.ValidateFunctionKeys(tier, delegateTier, uiid, value, recordNr)

            Case "DSDBM_ENABLE_110W_BOOSTER" ' Item (Tri-Band Terminal General Settings Enable 110W Boosters field)

                ' Enabling the booster proceeds only if ProgIO allows it. Channels, emergency, I/O
                ' and key settings are then updated in that order. Disabling always goes through
                ' On110WBoosterDisabled.
                If CInt(value) = 1 Then
                    ' Enable 110W Boosters

                    blnValid = gobjLocalTier.ProgIO.CanEnable110WBooster(tier)

                    If blnValid Then
                        gobjLocalTier.Channels.On110WBoosterEnabled(tier)
                        gobjLocalTier.Emergency.On110WBoosterEnabled(tier)
                        gobjLocalTier.ProgIO.On110WBoosterEnabled(tier)
                        gobjLocalTier.KeySettings.On110WBoosterEnabled(tier)
                    End If

                Else
                    gobjLocalTier.ProgIO.On110WBoosterDisabled(tier, -1)
                End If

            Case "TXPOWER_T9K", "DSDBM_APCO_TRUNKED_POWER_LEVEL" ' Item (TX Power Select field)

                Return gobjLocalTier.Channels.OnChangePowerLevel(tier, delegateTier, uiid, value, recordNr)

            Case "DIGITALIODIRECTION" ' Item (Programmable IO Direction field)

                ' Validate Digital IO Direction
                Return gobjLocalTier.ProgIO.ValidateDigitalIODirection(tier, uiid, value, recordNr)

            Case "DIGITALIOMIRROREDTO" ' Item (Programmable IO Mirror On field)

                ' Validate Digital IO Mirrored To 
                Return gobjLocalTier.ProgIO.ValidateDigitalIOMirroredTo(tier, value, recordNr)

            Case "IOPCTS", "IOPRTS"

                ' Item (Audio Peripheral Panel Audio (CTS Input) field), (Audio Peripheral Panel Audio (RTS Output) field)
                Return gobjLocalTier.ProgIO.ValidateCTSRTS(tier, uiid, CInt(value), recordNr)

            Case "AUDIOIOTAPIN", "AUDIOIOTAPOUT", "TAPINTYPE", "TAPOUTTYPE" ' Item (Audio Peripheral Panel Audio TAP Input Device, TAP Output Device, TAP Input Audio Type , TAP Input Audio Type Labels)

                ' Validate Audio Tap 
                Return gobjLocalTier.ProgIO.ValidateAudioTap(tier, uiid, CInt(value), recordNr)


            Case "DIGITALIOACTION" ' Item (Programmable IO Action field)

                Return gobjLocalTier.ProgIO.ValidateAction(tier, uiid, recordNr, value)

            Case "DIGITALIOACTIVESTATE" ' Item (Programmable IO Active State field)

                Return gobjLocalTier.ProgIO.ValidateDigitalIOActiveState(tier, delegateTier, uiid, value, recordNr)

            Case "DIGITALIODEBOUNCETIME" ' Debounce Time

                Return gobjLocalTier.ProgIO.ValidateDigitalIODebounceTime(tier, recordNr)

            Case "DIGITALIOSIGNALTYPE" ' Item (Programmable IO States Unsolicited Send As field)

                Return gobjLocalTier.ProgIO.ValidateDigitalIOSignalType(tier, recordNr)

                ' Item (PTT Inhibited Operating State field)
                ' Item (Channel Free Operating Indication field)
            Case "PTTINHIBITEDBYEXTERNALCONTROL1_T9K", "PTTINHIBITEDBYEXTERNALCONTROL2_T9K", "PTTINHIBITEDBYEXTERNALCONTROL3_T9K"

                Return gobjLocalTier.ProgIO.ValidatePttInhibitExternal(tier, uiid, recordNr, CInt(value))

            Case "PTTINHIBITISINDICATEDTOUSER1_T9K", "PTTINHIBITISINDICATEDTOUSER2_T9K", "PTTINHIBITISINDICATEDTOUSER3_T9K"

                ' Validate an external PTT Inhibit Indication setting
                Return gobjLocalTier.Channels.ValidateIndicatePttInhibitToUser(tier, value)

            Case "DSDBM_CHANNEL_FREED_INDIC" ' General Radio Settings Channel freed indication

                ' Item (General Channel Settings Scan Channel Free Send 00 Indic field)

                ' Validate a General Channel Setting: scan Channel Free Send 00 Indic
                Return gobjLocalTier.Channels.ValidateChannelFreedIndicator(tier, value, False)

            Case "DSDBM_NETWORK_APCO_VIRTUAL_LONEWORKER_STATUSIDLABEL" ' Item (Lone Worker Lists Status ID Label field)

                'PMR-34438: this value is updated in the tier. optionset must be a validation timing one
                Return gobjLocalTier.StatusLists.OnChangeLoneWorkerStatusLabel(tier, CStr(value), recordNr)

            Case "SCANTYPE_T9K" ' Item (Scan Group Scan Type field)

                ' Does the selected value fail because one of the existing channels in the group has a offset but a common tx frequency does not for that channel?
                '   Only occurs when used from UI. TechToRadio setup should not show this dialog
                ' Does the selected value fail because one of the existing channels in the group has ANR enabled, but a common tx frequency does not for that channel?
                '   We need to check this here because it will cause a configuration error in the other sections of the validation routine
                If Not gobjLocalTier.ScanGroups.CanChangeScanType(tier, value, recordNr) Then
                    Return False
                End If

                If Not delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr) Then
                    Return False
                End If

                ' Here we have validated the scan type change, can just fix subsidiary changes
                Dim intOldScanType As pscvcs_scanType_t = tier.CurrentProvider.Items(16).Fields("Scantype").ValueLong(recordNr)
                ' With Option Strict Off, the Object value is converted implicitly to the scan
                ' type enumeration.
                Dim intNewScanType As pscvcs_scanType_t = value

                ' Has the scan type change just set in through the data manager changing from or to talkgroup scan?
                '   We need to reset talkgroup scan tx and rx active slots and rest talkgroup scan member time
                If intNewScanType = pscvcs_scanType_t.pscvcs_scanType_talkGroup OrElse intOldScanType = pscvcs_scanType_t.pscvcs_scanType_talkGroup Then

                    If Not gobjLocalTier.ScanGroups.OnChangeScanTypeConfirmChange(tier, intNewScanType, recordNr) Then

                        ' Skip any new processing
                        Return False
                    End If
                End If
                Return True

            Case "DSDBM_APCO_ADVANCED_ADMIN_SERVICE" ' Item (Channel Profile Advanced Admin Service Enabled field)

                Return gobjLocalTier.ChannelProfile.ValidateAdminServices(tier, uiid, CInt(value), recordNr)


            Case "GROUPID_T9K" ' Item (Scan Group Id field)

                blnValid = gobjLocalTier.ScanGroups.OnChangeScanGroupID(tier, uiid, value, recordNr)
                If blnValid Then
                    blnValid = delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)
                End If

                If blnValid Then

                    ' Update Key Settings Items on Id Change
                    gobjLocalTier.KeySettings.OnChangeScanGroupID(tier, uiid, value, recordNr)
                End If

            Case "DSDBM_NETWORK_APCO_VIRTUAL_ENCRYPT_LABEL", "DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL", "DSDBM_NETWORK_APCO_VIRTUAL_GPS_ENCRYPT_LABEL", "DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL" ' Item (Payload Encryption Ref Key Label changed field)

                Return gobjLocalTier.Encryption.OnChangeRefEncryptionKey(tier, uiid, value.ToString(), recordNr)

            Case "DSDBM_TALKGROUP_VFIELD_ENCR_KEY" ' Item (Virtual Encrypted Key field)

                Return gobjLocalTier.TalkGroups.OnChangeEncryptionKey(tier, CStr(value), recordNr)

            Case "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL", "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL"

                Return gobjLocalTier.Encryption.OnChangeRefEncryptionKey(tier, uiid, value.ToString(), recordNr)

            Case "DSDBM_APCO_ENCRYPT_KEY_REFERENCE" ' Item (Encryption Key Reference field)

                Return gobjLocalTier.Encryption.OnChangeEncryptionKeyReference(tier, CInt(value), recordNr)

            Case "DSDBM_APCO_ENCRYPT_VFIELD_LABEL" ' Item (Encryption Key Label field)

                Return gobjLocalTier.Encryption.OnChangeEncryptionKeyLabel(tier, CStr(value), recordNr)

            Case "BAND_T9K" ' Item (Channel Frequency Band field)

                ' Validate key value field
                blnValid = gobjLocalTier.Channels.OnChangeBand(tier, delegateTier, CInt(value), recordNr)

                ' The band change runs in three stages, each only if the previous one passed. The
                ' band field on record 1 is written last.
                If blnValid Then

                    'Validate the data - Frequencies must be within Band Limits!
                    blnValid = gobjLocalTier.Channels.ValidateFrequencyBand(tier, uiid, CInt(value), recordNr)
                End If

                If blnValid Then

                    tier.CurrentProvider.Field("34.band").ValueLong(1) = value

                End If


            Case "DSDBM_GLOBAL_STANDARDS_COMPLIANCE"

                blnValid = delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)


            Case "DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI" ' Item (Trunked Channel Base Frequency UI field)

                Return gobjLocalTier.Channels.ValidateFrequency(tier, uiid, value, recordNr, False)

            Case "DSDBM_CONTROL_CHANNEL_LIST_VFIELD_LABEL"

                Return gobjLocalTier.AlphaLabelUtil.IsLabelUnique(tier, 228, uiid, CStr(value), recordNr)

            Case "DSDBM_APCO_CC_TX_FREQ_UI", "DSDBM_APCO_CC_RX_FREQ_UI" ' Item (Control Channel List Item TX Frequency UI field) (Control Channel List Item RX Frequency UI field)

                Return gobjLocalTier.Channels.OnChangeFrequency(tier, delegateTier, uiid, value, recordNr)

            Case "DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI" ' Item (Repeater Net List Repeater Network Frequency UI field)

                Return gobjLocalTier.RepeaterNetwork.ValidateFrequency(tier, delegateTier, value, recordNr)

            Case "TXFREQ_T9K" ' Item (Channel Tx Freq field)

                blnValid = gobjLocalTier.Channels.OnChangeFrequency(tier, delegateTier, uiid, value, recordNr)

            Case "RXFREQ_T9K" ' Item (Channel Rx Freq field)

                blnValid = gobjLocalTier.Channels.OnChangeFrequency(tier, delegateTier, uiid, value, recordNr)

            Case "DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET_UI"

                Return gobjLocalTier.TrunkedNetwork.OnChangeChannelOffset(tier, value)

            Case "DSDBM_CONV_QUICK_ACCESS_MENU"

                Return gobjLocalTier.KeySettings.ValidateScrollKeys(tier, uiid, CInt(value), recordNr)

            Case "DSDBM_CONV_LSK_ACCESS_MENU"

                Return gobjLocalTier.KeySettings.ValidateLeftSelectionKey(tier, CInt(value))

            Case "DSDBM_APCO_DUAL_TX_MODE"

                Return gobjLocalTier.ChannelProfile.ValidateDualTxMode(tier, "DSDBM_APCO_DUAL_TX_MODE", CInt(value), recordNr)

            Case "BACKLIGHTMODE"

                blnValid = delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)

                ' examine for control + - power button
                If blnValid AndAlso IsPortableTier(tier.CurrentTierInfo.TierName) = True Then

                    Return gobjLocalTier.KeySettings.OnChangeBacklightMode(tier, value, recordNr)

                End If


            Case "DSDBM_APCO_MENU_ENABLED"

                ' Item (Tri-Band Terminal General Settings GPS  Application field)
                ' Item (Tri-Band Terminal General Settings Duress Application field)
                ' Item (Portable Terminal General Settings GPS Indoor Tracking field)

                ' Validate the location of the copied item
                If Not gobjLocalTier.MenuEdit.ValidateLocationServicesMenuItems(tier, recordNr, CInt(value)) Then

                    Return False

                End If

                If Not gobjLocalTier.MenuEdit.ValidateMenuItemOnTier(tier, recordNr, False, CInt(value)) Then

                    Return False

                End If

                Return True

            Case "GROUPTYPE_T9K"

                ' Item (Scan Group Type Values field)

                Dim lngNewView As T8200.pscvcs_groupType_t
                Dim lngOldScanType As pscvcs_scanType_t

                ' The scan type is read before either validation runs and before the group type is
                ' stored, and it is used only for the in-zone cleanup decision.
                lngNewView = CInt(value)
                lngOldScanType = tier.CurrentProvider.Items(16).Fields("Scantype").ValueLong(recordNr)

                ' Validate the scan group type new value
                '   Changing from ZoneBit (or talkgroup) type scan groups to normal type is only allowed for phase 1 equivalent terminals with 4 zones
                If Not gobjLocalTier.ScanGroups.ValidateGroupType(tier, delegateTier, lngNewView, recordNr) Then

                    Return False

                End If

                ' Validate the scan group type change any subsidiary/linked fields
                If Not delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr) Then

                    Return False

                End If

                ' When scan group type changes to normal group then any in zone scan members that have this group set as their normal scan group must be changed to "Not Member"
                If lngNewView = T8200.pscvcs_groupType_t.PSCVCS_SCANNING_GROUP AndAlso lngOldScanType = 2 Then

                    gobjLocalTier.ScanGroups.RemoveInZoneScangroups(tier)

                End If

                ' The new group type is stored only after both validations and any in-zone cleanup
                ' have run.
                tier.CurrentProvider.Field("GroupType_t9k").ValueLong(recordNr) = lngNewView

                Return True

            Case "DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM"

                ' Item (Conventional Scan/VoteGroup Digital preamble field)

                If CInt(value) = 0 Then

                    ' Turning the digital preamble off resets its length to the default value.
                    Dim itmOptionChangedItem As IdbField
                    itmOptionChangedItem = tier.CurrentProvider.Items(16).Fields("DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM_LENGTH")
                    itmOptionChangedItem.ValueLong(recordNr) = itmOptionChangedItem.DefaultValueLong
                End If

            Case "CHANNELANR" ' For default Channel Existing Anr is Not allowed to change.

                blnValid = delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)

            Case "EMTXONHIGHPOWER" ' Item (Cross-Mode Settings Tx On High Power field)

                Return gobjLocalTier.Emergency.ValidateTxOnHighPower(tier, CInt(value), recordNr)

            Case "DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX" ' Item (Channel Profile Network Home System ID Value Value field)

                Dim SysidItem As IdbItem
                SysidItem = tier.CurrentProvider.Items(230)

                ' A missing system ID is treated as "000", and the value is then left-padded to
                ' three characters, e.g. "1F" becomes "01F". PadLeft never shortens, so longer
                ' text passes through unchanged.
                If IsNothing(value) Then

                    ' Validate the systemID
                    value = "000"

                End If

                value = value.ToString().PadLeft(3, "0"c)

                ' Get the matching WACN ID - there will be at least one key type that corresponds
                Dim objMatchingWacnIdList As New List(Of String)

                ' The list is filled with the WACN IDs that match the padded system ID. The first
                ' match is the one used for validation, for the profile key type and for the
                ' stored WACN.
                gobjLocalTier.TrunkedNetwork.GetWacnIdComboItems(tier, objMatchingWacnIdList, CStr(value))

                ' Precautionary check
                If objMatchingWacnIdList.Any = False Then

                    ' User should have not been able to change system id if a matching SystemIdTrunkingKey was not available
                    Return False
                End If

                ' At this point there are matching wacnIds that correspond to the change on Sys Id. Use the first one
                If gobjLocalTier.TrunkedNetwork.ValidateTrunkingKeyChange(tier, value, objMatchingWacnIdList(0), recordNr) = False Then

                    ' Invalid TN Keychain
                    Return False

                Else

                    ' Valid TN Keychain
                    If gobjLocalTier.ChannelProfile.UpdateProfileKeyType(tier, recordNr, value, objMatchingWacnIdList(0), False, True) = False Then

                        ' Could not set profile key type
                        Return False

                    End If

                End If

                ' The previous system ID and WACN ID are read before the WACN field is overwritten
                ' below. This lets OnChangeSystemIdOrWacn receive both the new pair and the pair
                ' it replaces. Moving these reads after the write would pass the new WACN as the
                ' old one.
                Dim strOldSIdHex As String = SysidItem.Fields("DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX").ValueString(recordNr)
                Dim strOldWacnIDHex As String = SysidItem.Fields("DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX").ValueString(recordNr)

                ' The WACN field is overwritten with the first matching WACN ID only after the
                ' trunking key and profile key type checks have passed.
                SysidItem.Fields("DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX").ValueString(recordNr) = objMatchingWacnIdList(0)

                gobjLocalTier.TrunkedNetwork.OnChangeSystemIdOrWacn(tier, value, objMatchingWacnIdList(0), strOldSIdHex, strOldWacnIDHex, recordNr)

                Return True


            Case "DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX" ' Item (Channel Profile Network Home WACN ID Value field)

                Dim SysidItem As IdbItem
                SysidItem = tier.CurrentProvider.Items(230)

                ' A missing WACN ID is treated as "00001", which passes the zero check below.
                If IsNothing(value) Then

                    ' Validate the WACN ID
                    value = "00001"

                End If

                ' The reserved-value check compares against the text "0" and runs before padding.
                ' A value that passes is then left-padded to five characters, e.g. "ABC" becomes
                ' "00ABC".
                If value.ToString = 0.ToString Then

                    strMsg = TerminalSupportSoftwareResources.Properties.Resources.CannotUse0AsItIsAReservedWacnId
                    tier.Messenger.MsgBox(strMsg, vbExclamation)
                    Return False	   'CLD-4012 added Boolean Return

                End If

                value = value.ToString().PadLeft(5, "0"c)

                ' Validate the SysIdKey combination

                ' Get the current system id
                Dim strOldSIdHex As String = SysidItem.Fields("DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX").ValueString(recordNr)
                Dim strOldWacnIDHex As String = SysidItem.Fields("DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX").ValueString(recordNr)


                ' Get the corresponding key type of this system id
                If gobjLocalTier.ChannelProfile.UpdateProfileKeyType(tier, recordNr, strOldSIdHex, value, True, False) = False Then
                    ' invalid WacnId in conjunction with the unit id
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.Validation_Wacn, vbExclamation)
                    Return False
                End If

                ' Matched WACN ID Key
                If gobjLocalTier.TrunkedNetwork.ValidateTrunkingKeyChange(tier, strOldSIdHex, value, recordNr) = False Then

                    Return False	'CLD-4012 added Boolean Return

                End If

                If gobjLocalTier.ChannelProfile.UpdateProfileKeyType(tier, recordNr, strOldSIdHex, value, True, True) = False Then
                    ' invalid WacnId in conjunction with the unit id
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.Validation_Wacn, vbExclamation)
                    Return False
                End If


                ' Update this change in TrunkedNetwork Class
                gobjLocalTier.TrunkedNetwork.OnChangeSystemIdOrWacn(tier, strOldSIdHex, value, strOldSIdHex, strOldWacnIDHex, recordNr)


            Case "DSDBM_APCO_TRUNKED_ANNOUNCEMENT_GROUP_ID_HEX" ' Item (Channel Profile Announcement Group field)

                ' The comparison is an exact text match made before any padding.
                If value.ToString = "FFFF" Then 'PMR-30171    CLD-4912
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.Validation_AnnouncementGroupNotFFFF, vbExclamation)
                    Return False
                End If


                ' A value of "0" is emptied first, and the padding below then turns it into
                ' "0000".
                If value.ToString = 0.ToString Then ' Mandatory for writing an empty field to tier.

                    value = String.Empty

                End If

                ' Four "0" characters (character code 48) are prefixed and the rightmost four
                ' kept, so the result is always exactly four characters. "" gives "0000", "A"
                ' gives "000A", and a longer entry such as "12345" keeps only "2345".
                value = Right(VB6Methods.String6(4, 48) & CStr(value), 4)

            Case "DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX" ' Item (Channel Default Data Service Access Point field)

                Return gobjLocalTier.Data.ValidateSAP(tier, CStr(value))

            Case "DATAPOWERUPSTATE" ' Item (Data General Settings Now On-Line field)

                ' Packet mode at power-up is allowed only while data options are enabled. Any
                ' other power-up state is accepted without checks.
                If CInt(value) = pcapps_dcpcvd_dataMode_t.pcapps_dcpcvd_dataMode_packet Then

                    If tier.CurrentProvider.Field("DataOptionsEnabled").ValueLong(recordNr) = pcos_dsdbm_boolean_t.pcos_dsdbm_boolean_false Then
                        tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.Validation_TransparentModePowerupState, vbExclamation)
                        Return False
                    Else
                        Return True
                    End If
                End If

            Case "DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING" ' Item (Channel Default Data Destination Address field)

                ' An entry of "0" is stored as an empty string and written straight into the
                ' record before the address check runs.
                If CStr(value) = "0" Then

                    value = String.Empty

                    tier.CurrentProvider.Items(9).Fields(uiid).ValueString(1) = CStr(value)

                End If

                Return gobjLocalTier.Data.IsValidDestinationAddress(value, tier)

            Case "DATAOPTIONSENABLED" ' Item (Data General Settings Set Modes CDI field)

                With tier.CurrentProvider.Items(9)
                    ' Turning data options off resets the power-up state to 0, so the packet-mode
                    ' rule above cannot be left broken from this side.
                    If CInt(value) = 0 Then
                        .Fields("DataPowerupState").ValueLong(1) = 0
                    End If
                    blnValid = True
                End With

            Case "DSDBM_VIRTUAL_TG_FAILSOFT_ZONE"

                ' Item (Channel Profile Failsoft Zone field)

                ' add extra validation code if needed
                Return True

            Case "DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL"

                ' Item (Channel Profile Failsoft Channel field)
                '   Item (Network: APCO system (non-signalling, non-CB) Failsoft Channel field)

                ' add extra validation code if needed
                Return True

            Case "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE"

                ' Item (Channel Profile Dynamic Regrouping Zone field)

                ' add extra validation code if needed
                Return True

            Case "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL"

                ' Item (Channel Profile Dynamic Regrouping Channel field)

                ' add extra validation code if needed
                Return True


            Case "DSDBM_NETWORK_APCO_UNIT_ID", "DSDBM_NETWORK_APCO_UNIT_ID_HEX" ' Item (Channel Profile Unit ID field and virtual Unit ID)

                With tier.CurrentProvider

                    ' Validate trunking key connectivity before allowing unit id changes
                    Dim glTrunkingKeyMustBeConnected As Boolean = GetEnabledStateByUIID(tier, delegateTier, "DSDBM_NETWORK_APCO_UNIT_ID", recordNr)

                    ' Prevent change if a trunking key is not connected
                    If glTrunkingKeyMustBeConnected = False Then

                        ' Show message
                        tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.AValidTrunkingKeyMustBeConnectedToChangeUnitId, MsgBoxStyle.Exclamation)

                        ' Force screen refresh
                        tier.Messenger.UpdateUIField("DSDBM_NETWORK_APCO_UNIT_ID", recordNr, .Field("DSDBM_NETWORK_APCO_UNIT_ID").ValueLong(recordNr))
                        tier.Messenger.UpdateUIField("DSDBM_NETWORK_APCO_UNIT_ID_HEX", recordNr, .Field("DSDBM_NETWORK_APCO_UNIT_ID_HEX").ValueString(recordNr))

                        Return False

                    End If

                    ' Convert hex to decimal if necessary prior to further validation
                    Dim lngValue As Integer

                    ' The hex field arrives as text and is converted to a number for the range
                    ' checks, while the text itself is left-padded to six characters. The decimal
                    ' field is converted with CInt.
                    If uiid.EndsWith("HEX") Then

                        lngValue = ConvertHexToNumericInteger(value)

                        value = value.ToString().PadLeft(6, "0"c)

                    Else

                        lngValue = CInt(value)

                    End If

                    Dim trnkKey As dsdbm_trunkingKey_t

                    trnkKey = .Items(230).Fields("DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE").ValueLong(recordNr)

                    ' Check for min/max limits
                    strMsg = String.Empty

                    ' The checks run in this order, and only the first failing one sets a message:
                    ' zero, then above the field's Max, then trunking restrictions. The trunking
                    ' restrictions apply only when the profile key type is assigned.
                    If lngValue = 0 Then

                        strMsg = TerminalSupportSoftwareResources.Properties.Resources.ValueOf0NotAllowedForP25RadioId

                    ElseIf (lngValue > .Items(200).Fields("DSDBM_NETWORK_APCO_UNIT_ID").Max) Then

                        ' added ( Exact value should be displayed in terms of radio binary value ~PMR-7963 )
                        strMsg = TerminalSupportSoftwareResources.Properties.Resources.ValueForP25RadioIdExceedsTheLimit

                    ElseIf trnkKey = dsdbm_trunkingKey_t.dsdbm_trunkingKey_assigned AndAlso gobjLocalTier.ChannelProfile.IsValueAllowedByTrunkingRestrictions(tier, "DSDBM_NETWORK_APCO_UNIT_ID", lngValue, recordNr) = False Then

                        ' Bug fix PMR-10271 LMR-1899 and PMR-10932 LMR-1964 ##
                        strMsg = TerminalSupportSoftwareResources.Properties.Resources.PleaseMakeSureAValidTrunkingKeyIsConnectedAndTheValueForTheP25RadioIDIsWithinTheRanges
                        '##
                    End If

                    If Not String.IsNullOrEmpty(strMsg) Then

                        tier.Messenger.MsgBox(strMsg, vbExclamation)
                        Return False

                    End If

                    ' Set the new decimal and hex values
                    .Items(200).Fields("DSDBM_NETWORK_APCO_UNIT_ID").ValueLong(recordNr) = lngValue
                    .Items(200).Fields("DSDBM_NETWORK_APCO_UNIT_ID_HEX").ValueString(recordNr) = Hex(lngValue).PadLeft(6, "0"c)

                    ' Update the session ID
                    .Items(200).Fields("DSDBM_NETWORK_APCO_GPS_DATA_IDENTITY").ValueString(recordNr) = Hex(lngValue).PadLeft(6, "0"c)

                End With

            Case "DSDBM_APCO_ENCRYPT_DEMO_KEY_KID_HEX"   'Bug fix PMR-10751: For Key value 0, 2 bytes were coming along with 0000.
                ' This uses the same four-character normalisation as the announcement group. "0"
                ' gives "0000", "1F" gives "001F", and anything over four characters keeps its
                ' last four.
                value = Right(VB6Methods.String6(4, 48) & CStr(value), 4)

            Case "DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER" '  (Channel Scan Member field)

                ' Item (Channel Scan Membership field)
                ' Validate pgChangeInZoneScanmember
                Return gobjLocalTier.ScanGroups.ValidateInZoneScanMemberChange(tier, value, recordNr)

            Case "PRIORITY1CHANNEL_T9K" ' Item (Default Priority Channel 1 field)

                ' When the default TX channel is priority channel 1, the preset TX zone and
                ' channel are kept equal to priority channel 1. Editing the priority channel
                ' therefore also moves the preset.
                If tier.CurrentProvider.Field("Scandefaulttxchannel_t9k").ValueLong(recordNr) = pscvcs_scanDefaultTxChannel_t.pscvcs_scanDefaultTxChannel_priority1 Then

                    tier.CurrentProvider.Field("DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID").ValueLong(recordNr) = tier.CurrentProvider.Field("DSDBM_PRIORITY_1CHANNEL_ZONE_ID").ValueLong(recordNr)
                    tier.CurrentProvider.Field("ScanpresetTxChannel_t9k").ValueLong(recordNr) = CInt(value)

                End If

                Return delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)


            Case "PRIORITY2CHANNEL_T9K" ' Item (Default Priority Channel 2 field)

                ' Same rule as for priority channel 1, applied when the default TX channel is
                ' priority channel 2.
                If tier.CurrentProvider.Field("Scandefaulttxchannel_t9k").ValueLong(recordNr) = pscvcs_scanDefaultTxChannel_t.pscvcs_scanDefaultTxChannel_priority2 Then

                    tier.CurrentProvider.Field("DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID").ValueLong(recordNr) = tier.CurrentProvider.Field("DSDBM_PRIORITY_2CHANNEL_ZONE_ID").ValueLong(recordNr)
                    tier.CurrentProvider.Field("ScanpresetTxChannel_t9k").ValueLong(recordNr) = CInt(value)
                End If

                Return delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)


            Case "DSDBM_VIRTUAL_T99DEC_CUSTOM_SET", "SEQUENCE1ALERTTYPE"

                ' do nothing base component handles validation

            Case "MAXGROUPMEMBERS" ' Item (Max Group Members field)

                ' The limit may not drop below the number of existing group members. For example,
                ' with 10 members, 10 is accepted and 9 is rejected.
                blnValid = (CInt(value) >= tier.CurrentProvider.Items(18).RecordCount)

                If Not blnValid Then

                    strMsg = TerminalSupportSoftwareResources.Properties.Resources.MaxGroupMembersCannotBeLessThanTheNumberOfExistingGroupMembers

                    tier.Messenger.MsgBox(strMsg, vbExclamation)

                End If

            Case "DSDBM_ANTI_CLONING_ENABLED" ' Item (Anti-Cloning field)

                Return gobjLocalTier.TrunkedNetwork.OnChangeAntiCloningField(tier, CInt(value), recordNr)

            Case "DSDBM_GPS_SERIAL_PORT_ENABLED", "DSDBM_DATA_CCDI_ENABLED", "DSDBM_PPP_SERIAL_PORT_ENABLED" ' Item (General GPS Settings Emergency on Serial Port field) (Channel Profile Enable GPS on CCDI Serial Port field)

                Return gobjLocalTier.SerialPortSettings.CanEnablePort(tier, uiid, CInt(value), False)

            Case "DSDBM_PPP_SERIAL_PORT"

                Return gobjLocalTier.SerialPortSettings.IsValidPortChange(tier, uiid, CInt(value))

            Case "GPSBAUDRATE", "DATACMBAUDRATE", "DATATMBAUDRATE", "DATAHSDBAUDRATE",
                 "DSDBM_MAP27_SERIAL_PORT_BAUD_RATE", "DSDBM_RAP_SERIAL_PORT_BAUD_RATE", "DSDBM_PPP_SERIAL_PORT_BAUD_RATE"

                ' Item (Channel Profile GPS Serial Port Baud Rate field)
                ' Item (Channel Profile MDT Serial Port Baud Rate field)
                ' Item (Channel Profile HSD Serial Port Baud Rate field)

                ' Item (Channel Profile Map27 Serial Port Baud Rate field)
                '   Item (Channel Profile Rap Serial Port Baud Rate field)
                ' Item (Data General Settings PPP Serial Port Baud Rate field)

                Return gobjLocalTier.SerialPortSettings.IsValidBaudRateChange(tier, uiid, value)


            Case "DATACMFLOWCONTROL", "DATATMFLOWCONTROL", "DATAHSDFLOWCONTROL", "DSDBM_PPP_SERIAL_PORT_FLOW_CONTROL"
                Return gobjLocalTier.SerialPortSettings.IsValidFlowControlChange(tier, uiid, CInt(value))

            Case "DSDBM_VIRTUAL_TG_RX_FREQ_UI", "DSDBM_VIRTUAL_TG_TX_FREQ_UI" ' Item (TG Setting Tx Freq field)

                ' Item (TG Setting RX Freq field)

                Return gobjLocalTier.Channels.ValidateFrequency(tier, uiid, value, recordNr, True)

            Case "DSDBM_NETWORK_APCO_CAI_DATA_MODE_FNE"

                ' Item (Channel Profile Enable Data on FNE System field)
                If CInt(value) = 0 Then
                    tier.CurrentProvider.Items(200).Fields("DSDBM_NETWORK_APCO_DATA_CAI_REGISTRATION").ValueLong(recordNr) = 0
                End If

            Case "DSDBM_ACROSS_ZONE_CHANNEL_DIALLING" ' Item (Across Zone Channel Dialling field)

                ' Uniqueness across zones is enforced only when enabling; disabling is always
                ' accepted.
                If CInt(value) = 1 Then

                    Return gobjLocalTier.Channels.EnsureChannelAndGroupNumbersUniqueAcrossZones(tier)

                End If

                Return True

            Case "DSDBM_CUSTOM_ZONES_MENU_LABEL"  'Custom Menu Label for Zones Item (Menu Items field)

                gobjLocalTier.MenuEdit.SetCustomApcoMenuLabel(tier, uichwm_menuLabelId_t.uichwm_menuLabelId_tier_main_zones, CStr(value))
                Return True

            Case "DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL"   'Custom Menu Label for Change Zone popUpMenu. Item (Menu Items field)

                gobjLocalTier.MenuEdit.SetCustomPopupMenuLabel(tier, uichwm_menuLabelId_t.uichwm_menuLabelId_tier_main_pageFun_aux_changeZone, CStr(value))
                Return True

            Case "GPSENABLED"

                ' Item (Generic Channel Settings GPS Enabled field)
                ' Item (Channel Profile SMS and GPS Enabled field)

                If CInt(value) = 0 Then

                    gobjLocalTier.MenuEdit.DisableLocationServices(tier.CurrentProvider)

                    gobjLocalTier.KeySettings.ResetFunctionKeyActionToNone(tier.CurrentProvider, pcapps_functionKey_t.PCAPPS_FK_GPS_DISPLAY_TOGGLE)

                End If

                Return delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)

            Case "DSDBM_NETWORK_GPS_REPORTING_FORMAT" ' Item (Channel Profile GPS Reporting Format field)

                Return gobjLocalTier.ChannelProfile.ValidateGpsReportingFormat(tier, value, recordNr)

            Case "DSDBM_NETWORK_REPEAT_ON_NAC_HEX" ' Item (Channel Profile Enable NAC Repeating field)

                Return gobjLocalTier.ChannelProfile.ValidateRepeatonNAC(tier, value, recordNr)


            Case "DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS"

                ' Item (Channel Profile Enable Repeater Operations field)

                If CInt(value) = 0 Then
                    ' Checking Existing Terminal Repeater channelprofiles
                    blnValid = Not gobjLocalTier.RepeaterNetwork.AtleastOneRepeaterNetworkExists(tier.CurrentProvider)
                    If Not blnValid Then
                        ' Do not allow to disable repeater if any terminal repeater channelprofile exists
                        tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotUncheckPermitRepeaterOperationsIfAtLeastOneTerminalRepeaterProfileExists, vbExclamation)
                    Else
                        gobjLocalTier.RepeaterNetwork.DisableTerminalRepeater(tier)
                    End If

                Else
                    ' enabling Terminal Repeater Operations
                    Dim intPortValue As Integer
                    ' Enabling requires both the CCDI UART port check and the GPS serial port
                    ' check to pass. On success the LAN/WAN warning is shown and the change is
                    ' accepted; otherwise the value is rejected without a message here.
                    If Not gobjLocalTier.RepeaterNetwork.ValidateCcdiUartPort(tier) OrElse Not gobjLocalTier.RepeaterNetwork.ValidateGpsSerialPort(tier) Then
                        intPortValue = 0
                    Else
                        intPortValue = 1
                    End If

                    blnValid = intPortValue <> 0
                    If blnValid Then
                        strMsg = TerminalSupportSoftwareResources.Properties.Resources.RepeaterLANandWANWarning
                        tier.Messenger.MsgBox(strMsg, vbExclamation)
                        Return True
                    End If

                End If

            Case "DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL" ' Item (Portable Information Memo Power Level 3 field)

                ' Item (Portable Information Memo Power Level 2 field)

                ' Item (Portable Information Memo Extra Setting 1 field)
                ' Item (Portable Information Memo Extra Setting 2 field)
                ' Item (Portable Information Memo Power Level 4 field)

                ' Item (Portable Information Memo On-Hook Volume Level field)


                ' Ask user to confirm the change
                If CInt(value) = 0 Then

                    Return True
                Else
                    Dim result As MsgBoxResult
                    result = tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.InternalOptionsAudioLevelWarning, vbYesNo + vbInformation)

                    ' Revert choice, if user selects "no"
                    If result = vbYes Then
                        Return True
                    Else
                        Return False
                    End If
                End If

            Case "DSDBM_GLOBAL_ALLOW_VOTE_IN_SCAN" ' Item (General Scan Settings Allow Vote in Scan field)

                Return gobjLocalTier.ScanGroups.ValidateChangeVoteInScan(tier, value)

            Case "DSDBM_GPS_DISPLAY_OPTION"

                Return gobjLocalTier.GPS.ValidateGpsDisplayOption(tier, value)

            Case "DSDBM_UTM_ENABLED"

                Return gobjLocalTier.GPS.ValidateUTMConversion(tier, value)

            Case "DSDBM_GPS_NMEA_PAYLOAD_OPTIONAL_EXTENSIONS" 'PMR-33259

                Return gobjLocalTier.GPS.ValidateChangeOfOptionalExtensions(tier, gobjLocalTier.MenuEdit, gobjLocalTier.KeySettings, value, gobjLocalTier.ChannelProfile)

            ' Any uiid not handled above is validated only by the shared validator.
            Case Else

                ' Not validated here
                blnValid = delegateTier.Validator.ValidatingByUIID(uiid, value, recordNr)

        End Select

        ' Cases that do not return explicitly end here. blnValid starts as True, so a case that
        ' only performs side effects, or does nothing, accepts the value.
        Return blnValid

    End Function


    ''' <summary>
    ''' Left-pads with "0" to at least four characters, for example "1A" becomes "001A". Unlike the
    ''' Right-based padding used for other hex fields, a value of four or more characters is
    ''' returned unchanged and never truncated.
    ''' </summary>
    Private Function ZeroPadToMDCLength(ByVal value As String) As String

        Dim padding As String = String.Empty

        If VB6Methods.Len6(value) < 4 Then

            ' Adds exactly 4 minus the current length zeros, so a one-character value gets three.
            For index As Integer = 1 To 4 - VB6Methods.Len6(value)

                padding = padding & "0"

            Next

            value = padding & value

        End If

        Return value

    End Function


End Module
