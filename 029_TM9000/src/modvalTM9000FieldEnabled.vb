Imports T8200

''' <summary>
''' Editability rules for fields that depend on other settings. Unlisted fields defer to the
''' delegate tier's validator.
''' </summary>
Friend Module modvalTM9000FieldEnabled

#Region "Declarations"
#End Region

#Region "Methods"

    ''------------------------------------------------------------------------------
    '' Function: GetEnabledStateByUIID
    ''
    '' Purpose: The current state of the UI object as stated by its tag is returned.
    ''------------------------------------------------------------------------------
    Public Function GetEnabledStateByUIID(ByVal objTier As Types.Itier, ByVal delegateTier As Types.Itier, ByVal strUIID As String, _
                                       Optional ByVal lngRecordNr As Integer = 1) As Boolean

        Dim strSysId As String = String.Empty
        Dim strWACNId As String = String.Empty
        Dim lngAniFieldIndex As Integer
        Dim udtModType As XpaCore.cpapcv_networkModulationType_t
        Dim udtTrunkingKeyType As XpaCore.dsdbm_trunkingKey_t
        Dim udtSignallingType As XpaCore.cpcvnw_networkType_t
        Dim udtTrunkKeyType As XpaCore.dsdbm_trunkingKey_t

        'Default value
        If lngRecordNr = 0 Then
            Return False
        End If

        ' This is the result for any case that assigns nothing, for a Case with an empty body,
        ' and for branches that leave the value alone, such as the trunking-key check for
        ' talkgroup and call ID sets.
        GetEnabledStateByUIID = True

        With objTier.CurrentProvider
            ' strUIID is upper-cased before matching, so every Case label has to be upper case
            ' to ever match. Labels written as bare string literals match only because they
            ' are already written in upper case.
            Select Case UCase$(strUIID)

            Case UCase$("NetworkId")
                GetEnabledStateByUIID = False
            Case UCase$("SerialNumber"), UCase$("DSDBM_CHASSIS_SERIAL_NUMBER")
                GetEnabledStateByUIID = False
                ' Serial numbers stay read-only unless FindLong(3) on the network modulation
                ' type gives a positive result and anti-cloning is on. Even then the trunking
                ' key must validate.
                If objTier.CurrentProvider.Items(200).Fields("DSDBM_NETWORK_MODULATION_TYPE").FindLong(3) > 0 Then
                    If objTier.CurrentProvider.Items(230).Fields("DSDBM_ANTI_CLONING_ENABLED").FindLong(1) > 0 Then
                        GetEnabledStateByUIID = gobjLocalTier.TrunkedNetwork.ValidateForTrunkingKey(objTier, True, 0)
                    End If
                End If
            Case UCase$("PowerOnMode")
                GetEnabledStateByUIID = IsMobileTier(objTier.CurrentTierInfo.TierName)
            Case UCase$("DSDBM_APCO_ENCRYPT_ERASE_ON_BATTERY_DISCONNECT")
                GetEnabledStateByUIID = IsPortableTier(objTier.CurrentTierInfo.TierName)
            Case UCase$("SignallingType")
                ' Signalling type is editable only for modulation types 1, 2 and 6.
                GetEnabledStateByUIID = (.Field("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngRecordNr) = 1) _
                    Or (.Field("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngRecordNr) = 2) _
                    Or (.Field("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngRecordNr) = 6)
            Case UCase$("NetworkSignallingId")
                'Get signalling type from active profile
                Return gobjLocalTier.ChannelProfile.GetSignallingType(objTier.CurrentProvider, lngRecordNr) = 1
            Case UCase$("DSDBM_NETWORK_SUSPEND_SCANNING")
                'Check for SIT
                GetEnabledStateByUIID = Not ((.Field("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngRecordNr) = 3) _
                    Or (.Field("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngRecordNr) = 6))
                If GetEnabledStateByUIID = False Then
                    ' Asking for the enabled state also writes data. Whenever the field is
                    ' disabled (modulation type 3 or 6), suspend scanning is set to 1 for this
                    ' record.
                    .Field("DSDBM_NETWORK_SUSPEND_SCANNING").ValueLong(lngRecordNr) = 1
                End If

            Case "DSDBM_SECURITY_PIN1", "DSDBM_SECURITY_PIN2", _
                 "DSDBM_SECURITY_PIN3", "DSDBM_SECURITY_PIN4"
                GetEnabledStateByUIID = gobjLocalTier.Startup.SecurityPinEnabledState(objTier, delegateTier, strUIID, lngRecordNr)
            Case UCase$("DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID")
                ' Either uninhibit RX or inhibit RX being 1 is enough.
                GetEnabledStateByUIID = (.Field("DSDBM_NETWORK_UNINHIBIT_RX_ENABLE").ValueLong(lngRecordNr) = 1) Or (.Field("DSDBM_NETWORK_INHIBIT_RX_ENABLE").ValueLong(lngRecordNr) = 1)
            Case UCase$("DSDBM_APCO_VIRTUAL_INHIBIT_SRC_ID")
                lngAniFieldIndex = gobjLocalTier.ChannelProfile.GetCurrentProfileRecord(objTier.CurrentProvider)
                ' This reads the network record of the currently active profile, not
                ' lngRecordNr. The virtual field follows whichever profile is selected.
                GetEnabledStateByUIID = (objTier.CurrentProvider.Items(200).Fields("DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID").ValueLong(lngAniFieldIndex) = 1)
            Case UCase$("DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION")
                GetEnabledStateByUIID = (.Field("DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE").ValueLong(lngRecordNr) = 1)
            Case UCase$("DSDBM_NETWORK_APCO_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST")
                ' Both the TX destination and TX enable must be 1.
                GetEnabledStateByUIID = (.Field("DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION").ValueLong(lngRecordNr) = 1) And (.Field("DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE").ValueLong(lngRecordNr) = 1)
            Case UCase$("AutoOverBeepFrequency")
                GetEnabledStateByUIID = (.Field("SignallingOnPTTRelease_t9k").ValueLong(lngRecordNr) = 2)
            Case UCase$("DSDBM_SUBAUD_CTCSS_RTB_PHASE_SHIFT")
                ' The phase shift and lead-out delay below both need a reverse tone burst
                ' duration above 0.
                GetEnabledStateByUIID = .Field("DSDBM_SUBAUD_CTCSS_RTB_DURATION").ValueLong(lngRecordNr) > 0

            Case UCase$("DSDBM_SUBAUD_CTCSS_LEAD_OUT_DELAY")
                GetEnabledStateByUIID = .Field("DSDBM_SUBAUD_CTCSS_RTB_DURATION").ValueLong(lngRecordNr) > 0
                'if one of them has a signalling assigned then make them enabled
            Case UCase$("SignallingOnPTTPress_t9k"), UCase$("SignallingOnPTTRelease_t9k")
                ' Both PTT signalling fields are enabled unless the active signalling type is
                ' none.
                GetEnabledStateByUIID = Not gobjLocalTier.ChannelProfile.ActiveSignallingType(objTier, "Undefined", "Undefined", lngRecordNr) = XpaCore.cpcvnw_networkType_t.CPCVNW_NO_SIGNALLING_SCHEME_SPECIFIED
            Case UCase$("DSDBM_NETWORK_AUDIBLE_SIDETONES")
                GetEnabledStateByUIID = .Field("SignallingOnPTTPress_t9k").ValueLong(lngRecordNr) = 1
                GetEnabledStateByUIID = GetEnabledStateByUIID Or .Field("SignallingOnPTTRelease_t9k").ValueLong(lngRecordNr) = 1
                ' The delegate validator is asked only when neither PTT press nor PTT release
                ' signalling is 1.
                If Not GetEnabledStateByUIID Then
                    GetEnabledStateByUIID = delegateTier.Validator.GetEnabledStatebyUIID(strUIID, lngRecordNr)
                End If
            Case UCase$("DtmfAniSequence8200"), UCase$("DtmfEmergencySequence"), UCase$("DtmfStandardTonePeriod"), UCase$("DtmfSpecialTonePeriod"), _
                 UCase$("DtmfInterToneGap"), UCase$("DtmfLeadInDelay"), UCase$("DtmfLeadOutDelay"), UCase$("DtmfFirstTonePeriodMultiplier")
                ' DTMF fields need active signalling type 2, and the MDC fields below need
                ' type 4.
                GetEnabledStateByUIID = gobjLocalTier.ChannelProfile.ActiveSignallingType(objTier, "Undefined", "Undefined", lngRecordNr) = 2
            Case "DSDBM_MDC1200_RADIO_ID_HEX", "DSDBM_MDC1200_ANI_SEQUENCE_HEX", "DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX", _
                 "DSDBM_MDC1200_LEAD_IN_DELAY", "DSDBM_MDC1200_LEAD_OUT_DELAY", "DSDBM_MDC_PREAMBLE_DURING_LEAD_IN", _
                 "DSDBM_NETWORK_MDC_DECODE_ENABLED"
                GetEnabledStateByUIID = gobjLocalTier.ChannelProfile.ActiveSignallingType(objTier, "Undefined", "Undefined", lngRecordNr) = 4
            Case UCase$("DSDBM_MDC1200_UNINHIBIT_ENABLE"), UCase$("DSDBM_MDC1200_INHIBIT_ENABLE")
                GetEnabledStateByUIID = gobjLocalTier.ChannelProfile.ActiveSignallingType(objTier, "Undefined", "Undefined", lngRecordNr) = 4
            Case UCase$("DSDBM_APCO_DUAL_TALKBACK_OPTION")
                ' Dual talkback is never editable.
                GetEnabledStateByUIID = False
            Case UCase$("DSDBM_APCO_DUAL_TX_MODE")
                ' Dual TX mode is editable only for modulation type 2.
                GetEnabledStateByUIID = .Field("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngRecordNr) = 2
            Case UCase$("DSDBM_NETWORK_APCO_UNIT_ID"), UCase$("DSDBM_NETWORK_APCO_UNIT_ID_HEX")
                'Set to true unless cloning is enabled and network is trunked.
                udtModType = .Field("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngRecordNr)
                ' Modulation 3 with anti-cloning always needs the trunking key. Modulation 3
                ' without anti-cloning needs the key only for key type 2. Any other modulation
                ' is editable unless it is 1.
                If ((objTier.CurrentProvider.Items(230).Fields("DSDBM_ANTI_CLONING_ENABLED").ValueLong(lngRecordNr) = 1) And udtModType = 3) Then
                    'Read Only when the key is not loaded and unitid is zero
                    GetEnabledStateByUIID = gobjLocalTier.TrunkedNetwork.ValidateForTrunkingKey(objTier, False, lngRecordNr)
                ElseIf udtModType = 3 Then
                    udtTrunkingKeyType = .Items(230).Fields("DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE").ValueLong(lngRecordNr)
                    Dim blnAllowed As Boolean
                    If udtTrunkingKeyType = 2 Then
                        blnAllowed = gobjLocalTier.TrunkedNetwork.ValidateForTrunkingKey(objTier, False, lngRecordNr)
                    Else
                        blnAllowed = True
                    End If
                    GetEnabledStateByUIID = blnAllowed
                Else
                    ' Return leaves at once, so the result for non-type-3 networks depends
                    ' only on the modulation value.
                    Return ((udtModType <> 1))
                End If

            Case UCase$("EMChannelType")
                GetEnabledStateByUIID = .Field("EmergencyEnabled").ValueLong(lngRecordNr) = 1
                'if the ENABLE checkbox is checked to ON then check whether MRC is checked.If it is then make EMTYPE field disable.
                If GetEnabledStateByUIID Then
                    ' An enabled emergency still leaves the channel type read-only while
                    ' manual response is checked.
                    GetEnabledStateByUIID = Not gobjLocalTier.Emergency.IsManualResponseCheckboxChecked(objTier.CurrentProvider, lngRecordNr)
                End If

            Case UCase$("STEALTHFALSEPOWERDOWN")
                'Disable StealthFalsePowerDown if Emergency Option Disabled
                GetEnabledStateByUIID = (.Field("EmergencyEnabled").ValueLong(lngRecordNr) = 1) AndAlso _
                                        IsMobileTier(objTier.CurrentTierInfo.TierName) AndAlso _
                                        gobjLocalTier.ProgIO.IsStealthEmergencyIOActionSelected(objTier.CurrentProvider)

            Case UCase$("EmTxOnHighPower")
                ' The 110W booster setting is always read from record 1, whatever lngRecordNr
                ' is. It takes precedence over the impolite emergency setting, which in turn
                ' takes precedence over the emergency enable checkbox.
                If .Field("DSDBM_ENABLE_110W_BOOSTER").ValueLong(1) = 1 Then
                    ' 110W is enabled - field must be Disabled
                    GetEnabledStateByUIID = False
                ElseIf .Field("DSDBM_APCO_EMERG_IMPOLITE").ValueLong(lngRecordNr) = 1 Then
                    ' Impolite Emergency is enabled
                    GetEnabledStateByUIID = True
                Else
                    ' Field needs enable field checked
                    GetEnabledStateByUIID = (.Field("EmergencyEnabled").ValueLong(lngRecordNr) = 1)
                End If

            Case UCase$("DSDBM_APCO_EMERG_IMPOLITE")
                ' Impolite option is disabled for Analog TX profiles.  This is handled by making both
                ' the field and its value read-only.
                GetEnabledStateByUIID = Not gobjLocalTier.Emergency.IsAnalogTx(objTier, lngRecordNr)
                ' Forcing the value to 0 comes before the manual response check. An analog TX
                ' profile therefore always ends with the value cleared, whatever the checkbox
                ' says.
                If Not GetEnabledStateByUIID Then
                    ' The field is Disabled, so force Value to OFF
                    .Field("DSDBM_APCO_EMERG_IMPOLITE").ValueLong(lngRecordNr) = 0
                End If

                ' Make field read only when manual response is checked
                If GetEnabledStateByUIID Then
                    ' In this position = is a comparison, so this line evaluates to Not
                    ' IsManualResponseCheckboxChecked(...). A checked manual response box
                    ' makes the field read-only but keeps its current value.
                    GetEnabledStateByUIID = False = gobjLocalTier.Emergency.IsManualResponseCheckboxChecked(objTier.CurrentProvider, lngRecordNr)
                End If

            Case UCase$("EMChannel")
                ' The emergency channel is chosen only when the channel type is the
                ' chosen-channel type.
                GetEnabledStateByUIID = (.Field("EmergencyEnabled").ValueLong(lngRecordNr) = 1) And (.Field("EmChannelType").ValueLong(lngRecordNr) = pscvem_emergencyChannelType_t.pscvem_emChannelTypeDedicated)

            Case UCase$("EMCalloutType")
                'Check whether the network validates for callout implementation
                GetEnabledStateByUIID = gobjLocalTier.Emergency.IsCalloutEnabled(objTier, "Undefined", "Undefined", lngRecordNr)
                'Check whether the NETWORK is valid for callout first and then DISABLE it if MRC is checked.
                If GetEnabledStateByUIID Then
                    ' Callout type is editable only when the network supports callout and
                    ' manual response is unchecked.
                    GetEnabledStateByUIID = Not gobjLocalTier.Emergency.IsManualResponseCheckboxChecked(objTier.CurrentProvider, lngRecordNr)
                End If

            Case UCase$("EMCalloutNumber")
                GetEnabledStateByUIID = (.Field("EmergencyEnabled").ValueLong(lngRecordNr) = 1) And (.Field("EmCallOutType").ValueLong(lngRecordNr) = 2)

            Case UCase$("EMCalloutRepeatInterval")
                ' Callout type 1 always qualifies. Type 2 needs a callout number above 1: type
                ' 2 with number 1 gives False, and number 2 gives True.
                GetEnabledStateByUIID = (.Field("EmergencyEnabled").ValueLong(lngRecordNr) = 1) And _
                                        (((.Field("EmCallOutType").ValueLong(lngRecordNr) = 1) Or _
                                          ((.Field("EmCallOutType").ValueLong(lngRecordNr) = 2) And _
                                            (.Field("EmCallOutNumber").ValueLong(lngRecordNr) > 1))))


            Case UCase$("EMCyclingAlertTone")
                ' And binds tighter than Or. The alert tone is enabled for modulation type 1,
                ' or for type 2 only when dual TX mode is 0, and always only with emergency
                ' enabled.
                GetEnabledStateByUIID = (.Field("EmergencyEnabled").ValueLong(lngRecordNr) = 1) And ((.Field("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngRecordNr) = 1) Or (.Field("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngRecordNr) = 2) And (.Field("DSDBM_APCO_DUAL_TX_MODE").ValueLong(lngRecordNr) = 0))
            Case UCase$("EMCyclingNumber")
                GetEnabledStateByUIID = (.Field("EmergencyEnabled").ValueLong(lngRecordNr) = 1) And (.Field("EmCyclingType").ValueLong(lngRecordNr) = 2)

            Case UCase$("EMCyclingRxTime"), UCase$("EMCyclingTxTime")
                GetEnabledStateByUIID = (.Field("EmergencyEnabled").ValueLong(lngRecordNr) = 1) And Not (.Field("EmCyclingType").ValueLong(lngRecordNr) = 0)
            Case UCase$("EMCyclingANI")
                ' AndAlso stops at the first failing test. The signalling checks below run
                ' only when this combined test passes.
                GetEnabledStateByUIID = (.Field("EmergencyEnabled").ValueLong(lngRecordNr) = 1) AndAlso _
                                        (Not (.Field("SignallingType").ValueLong(lngRecordNr) = 0)) AndAlso _
                                        (Not (.Field("SignallingType").ValueLong(lngRecordNr) = 3)) AndAlso _
                                        (Not (.Field("EmCyclingType").ValueLong(lngRecordNr) = 0)) AndAlso _
                                        (.Field("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngRecordNr) = 1 OrElse .Field("DSDBM_APCO_DUAL_TX_MODE").ValueLong(lngRecordNr) = 0)

                If GetEnabledStateByUIID Then
                    udtSignallingType = .Field("SignallingType").ValueLong(lngRecordNr)
                    ' Signalling type 2 also needs a non-empty DTMF ANI sequence. Type 1
                    ' defers to the delegate validator, and any other type keeps the True from
                    ' above.
                    If udtSignallingType = 2 Then
                        GetEnabledStateByUIID = Not (.Field("DTMFAniSequence8200").ValueString(lngRecordNr) = String.Empty)
                    ElseIf udtSignallingType = 1 Then
                        GetEnabledStateByUIID = delegateTier.Validator.GetEnabledStatebyUIID(strUIID, lngRecordNr)
                    End If
                End If

            Case UCase$("EMCyTxBeginToneFreq"), UCase$("EMCyTxBeginToneDuration"), _
                UCase$("EMCyTxEndToneFreq"), UCase$("EMCyTxEndToneDuration")
                ' Same grouping as the alert tone: emergency enabled, then modulation 1 or
                ' (modulation 2 with dual TX mode 0), then the cycling alert tone set to 1.
                ' For example, modulation 2 with dual TX mode 1 gives False.
                GetEnabledStateByUIID = (.Field("EmergencyEnabled").ValueLong(lngRecordNr) = 1) And _
                                        ((.Field("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngRecordNr) = 1) Or _
                                         (.Field("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngRecordNr) = 2) And _
                                           (.Field("DSDBM_APCO_DUAL_TX_MODE").ValueLong(lngRecordNr) = 0)) And _
                                                (.Field("EmCyclingAlertTone").ValueLong(lngRecordNr) = 1)

            Case UCase$("DSDBM_NETWORK_APCO_VIRTUAL_LONEWORKER_STATUSIDLABEL")
                'Check whether it is a Portable tier
                GetEnabledStateByUIID = IsPortableTier(objTier.CurrentTierInfo.TierName) And _
                                        objTier.CurrentProvider.Field("DSDBM_LONEWORKER_STARTUP").ValueLong(1) <> 0 And _
                                        objTier.CurrentProvider.Field("DSDBM_LONEWORKER_EMERGENCY_TYPE").ValueLong(1) = 2 And _
                                        .Field("DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE").ValueLong(lngRecordNr) = 1

            Case UCase$("ACTIONPARAMPRESETCHANNEL")
                ' Each action parameter is editable only when its action appears in the
                ' programmable IO action list.
                Return gobjLocalTier.ProgIO.IsProgIOActionInList("1108.Action", TerminalSupportSoftwareResources.Properties.Resources.PresetChannel, objTier)

            Case UCase$("ACTIONPARAMHOMECHANNEL")
                Return gobjLocalTier.ProgIO.IsProgIOActionInList("1108.Action", TerminalSupportSoftwareResources.Properties.Resources.HomeChannel, objTier)

            Case UCase$("ACTIONPARAMEMERGENCYMODE")
                Return gobjLocalTier.ProgIO.IsProgIOActionInList("1108.Action", TerminalSupportSoftwareResources.Properties.Resources.EnterEmergencyMode, objTier)

            Case UCase$("ACTIONPARAMTOGGLEMUTEEXTERNALAUDIO")
                Return gobjLocalTier.ProgIO.IsProgIOActionInList("1108.Action", TerminalSupportSoftwareResources.Properties.Resources.MuteExternalAudioInput, objTier)

            Case UCase$("ACTIONPARAMMUTEAUDIOOUTPUT")
                Return gobjLocalTier.ProgIO.IsProgIOActionInList("1108.Action", TerminalSupportSoftwareResources.Properties.Resources.Info_ProgIOMuteAudioOutput, objTier)

            Case UCase$("ACTIONPARAMUNMUTEAUDIOOUTPUT")
                Return gobjLocalTier.ProgIO.IsProgIOActionInList("1108.Action", TerminalSupportSoftwareResources.Properties.Resources.UnmuteAudioOutputPath, objTier)

            Case UCase$("DSDBM_ENABLE_110W_BOOSTER")
                ' For 9000, hide field because the option is software keyed
                Return (objTier.CurrentTierInfo.TierName = "TM9000") _
                    And (objTier.CurrentProvider.Field("Band_t9k").ValueLong(1) = 1)

            Case UCase$("ChannelANR")
                Return gobjLocalTier.Channels.GetANREnabledState(objTier, lngRecordNr)
            Case UCase$("ChannelCompanding")
                Return gobjLocalTier.Channels.GetCompandingEnabledState(objTier, lngRecordNr)

            Case UCase$("RxBusyDetectType")
                GetEnabledStateByUIID = Not (.Field("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngRecordNr) = 3)


            Case UCase$("T2000MicAttached_t9k"), UCase$("PATimer"), UCase$("PAPresetVolLevel")
                ' AndAlso asks the delegate validator only on mobile tiers. Portable tiers
                ' return False directly.
                Return (IsMobileTier(objTier.CurrentTierInfo.TierName) _
                    AndAlso (delegateTier.Validator.GetEnabledStatebyUIID(strUIID, lngRecordNr)))
            Case UCase$("MonitorOverrides_t9k"), UCase$("AutoQuietTime_t9k")
                GetEnabledStateByUIID = (objTier.CurrentProvider.Items(200).Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngRecordNr) <> 3)
            Case UCase$("AutoQuietCountdown_t9k")
                ' The delegate is asked first. Modulation type 3 then disables the field even
                ' when the delegate allows it.
                GetEnabledStateByUIID = delegateTier.Validator.GetEnabledStatebyUIID(strUIID, lngRecordNr)
                If GetEnabledStateByUIID = True Then
                    GetEnabledStateByUIID = (objTier.CurrentProvider.Items(200).Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngRecordNr) <> 3)
                End If

            Case UCase$("HookswitchMonitor_t9k")
                GetEnabledStateByUIID = (IsMobileTier(objTier.CurrentTierInfo.TierName)) And _
                                        (objTier.CurrentProvider.Items(200).Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngRecordNr) <> 3)
            Case UCase$("HookswitchMonitorOverrides_t9k")
                GetEnabledStateByUIID = delegateTier.Validator.GetEnabledStatebyUIID(strUIID, lngRecordNr)
                If GetEnabledStateByUIID = True Then
                    GetEnabledStateByUIID = (IsMobileTier(objTier.CurrentTierInfo.TierName)) And _
                                            (objTier.CurrentProvider.Items(200).Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngRecordNr) <> 3)
                End If

            Case UCase$("NoiseBlanker_t9k")
                GetEnabledStateByUIID = gobjLocalTier.Channels.GetNoiseBlankerEnabledState(objTier.CurrentProvider, lngRecordNr)

            Case UCase$("DSDBM_GROUP_EDITABLE_SCAN_GROUP")
                Return (.Field("ScanType_t9k").ValueLong(lngRecordNr) = 1)

            Case UCase$("DSDBM_NETWORK_RADIO_CHECK_TX_ENABLE"), _
                UCase$("DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_ENABLE"), _
                UCase$("DSDBM_NETWORK_APCO_STATUS_REQUEST_TX_ENABLE"), _
                UCase$("DSDBM_NETWORK_INHIBIT_UNINHIBIT_TX_ENABLE"), _
                UCase$("DSDBM_NETWORK_APCO_ACK_GROUP_TSBKS")
                ' All admin TX options follow the advanced admin service setting in record 1.
                GetEnabledStateByUIID = (.Field("DSDBM_APCO_ADVANCED_ADMIN_SERVICE").ValueLong(1) = 1)

            Case UCase$("FunctionKey4")
                'Enable if the tier is TM9000 or APCO
                GetEnabledStateByUIID = IsMobileTier(objTier.CurrentTierInfo.TierName) Or _
                                        IsApcoPhase2Tier(objTier.CurrentTierInfo.TierName)

            Case UCase$("FunctionKey5"), UCase$("FunctionKey6")
                GetEnabledStateByUIID = True

            Case UCase$("DSDBM_PRIORITY_1CHANNEL_ZONE_ID")
                'Check whether the scanned type is "Priority 1" Channel
                GetEnabledStateByUIID = ((.Items(16).Fields("PriorityScan").ValueLong(lngRecordNr) = 1) Or _
                                         (.Items(16).Fields("PriorityScan").ValueLong(lngRecordNr) = 3)) And _
                                        (.Field("GroupType_t9k").ValueLong(lngRecordNr) = 0)

            Case UCase$("DSDBM_PRIORITY_2CHANNEL_ZONE_ID")
                'Check whether the scanned type is "Priority 2" Channel
                GetEnabledStateByUIID = ((.Field("DualPriorityScan_t9k").ValueLong(lngRecordNr) = 1) Or _
                                         (.Field("DualPriorityScan_t9k").ValueLong(lngRecordNr) = 3)) And _
                                        (.Field("GroupType_t9k").ValueLong(lngRecordNr) = 0)

                'enable/disable additional encryption field based on the APCO MODE
            Case "DSDBM_NETWORK_APCO_VIRTUAL_ENCRYPT_LABEL", "DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE"
                ' Any encrypt mode other than 0 enables these.
                GetEnabledStateByUIID = (.Field("DSDBM_NETWORK_APCO_ENCRYPT_MODE").ValueLong(lngRecordNr) <> 0)

            Case UCase$("DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE")
                'enable/disable the field Dynamic patch key - Patch Mode field based on the Encrypt mode value and unenabled keys
                GetEnabledStateByUIID = gobjLocalTier.PatchKeys.GetDynamicPatchKeysEnabledState(objTier, lngRecordNr, False)

            Case UCase$("DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODE")
                'enable/disable the field Super Group patch key - Patch Mode field based on the Encrypt mode value and unenabled keys
                GetEnabledStateByUIID = gobjLocalTier.PatchKeys.GetSuperGroupPatchKeysEnabledState(objTier, lngRecordNr, False)

            Case UCase$("DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL")
                'enable/disable the field Virtual Dynamic patch encrypt Label based on the Encrypt mode value
                GetEnabledStateByUIID = gobjLocalTier.PatchKeys.GetDynamicPatchKeyLabelEnabledState(objTier, lngRecordNr, False)

            Case UCase$("DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL")
                'enable/disable the field Virtual SuperGroup patch encrypt Label based on the Encrypt mode value
                GetEnabledStateByUIID = gobjLocalTier.PatchKeys.GetSuperGroupPatchKeyLabelEnabledState(objTier, lngRecordNr, False)

                'enable/disable additional encryption field based on the APCO MODE
            Case "DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL", "DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION", _
                    "DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION"
                ' Returns directly: these fields need at least one encryption key.
                Return gobjLocalTier.Encryption.EncryptionKeysExist(objTier.CurrentProvider)

            Case UCase$("DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF")
                ' Both existing keys and proper key detection are required.
                If gobjLocalTier.Encryption.EncryptionKeysExist(objTier.CurrentProvider) AndAlso _
                    gobjLocalTier.Encryption.IsProperKeyDetectEnabled(objTier.CurrentProvider, lngRecordNr) Then
                    Return True
                Else
                    Return False
                End If

            Case UCase$("DSDBM_NETWORK_APCO_VIRTUAL_GPS_ENCRYPT_LABEL")
                Return gobjLocalTier.ChannelProfile.CanSelectGpsEncryptionKey(objTier.CurrentProvider, lngRecordNr)

            Case UCase$("DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL")
                ' Enable/disable additional encryption field based on the fields value
                GetEnabledStateByUIID = gobjLocalTier.Encryption.GetUserDataEncryptEnabledState(objTier, lngRecordNr)

            Case UCase$("DSDBM_NETWORK_APCO_ENCRYPT_MODE")
                ' Encrypt mode needs keys and talkgroup encryption turned off (value 0).
                GetEnabledStateByUIID = gobjLocalTier.Encryption.EncryptionKeysExist(objTier.CurrentProvider) And .Items(200).Fields("DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION").ValueLong(lngRecordNr) = 0

            Case UCase$("DataCCDIPort") 'Control the Data CCDI port based on the CCDI Enabled state
                GetEnabledStateByUIID = (.Field("DSDBM_DATA_CCDI_ENABLED").ValueLong(1) = 1)

            Case UCase$("DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID"), "ScanDefaultTxChannel_t9k"
                ' Needs both the default TX channel value 0 and group type 0.
                GetEnabledStateByUIID = (.Field("ScanDefaultTxChannel_t9k").ValueLong(lngRecordNr) = 0) And _
                    (.Field("GroupType_t9k").ValueLong(lngRecordNr) = 0)

            Case "DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM"
                'Preamble vote system radio button will be enabled for a Vote group depending on its members.
                GetEnabledStateByUIID = (objTier.CurrentProvider.Field("GroupType_t9k").ValueLong(lngRecordNr) = 1) AndAlso IsCurrentScanGroupMembersDigital(objTier, lngRecordNr)

            Case "DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM_LENGTH"
                'Preamble length will be enabled when the current scan group is digital preamble type 
                GetEnabledStateByUIID = (objTier.CurrentProvider.Field("GroupType_t9k").ValueLong(lngRecordNr) = 1) And _
                    (objTier.CurrentProvider.Field("DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM").ValueLong(lngRecordNr) = 1)

            Case "DSDBM_GROUP_VOTE_GROUP_INTERFERENCE_MONITORING"
                'Interference will be enabled when the current scan group is ANDed with VS
                GetEnabledStateByUIID = objTier.CurrentProvider.Field("GroupType_t9k").ValueLong(lngRecordNr) = 1

            Case UCase$("DSDBM_VIRTUAL_KMF_PROFILE_ID")
                ' This leaves with the True set at the start, so the KMF profile field is
                ' always editable here.
                Exit Function

            Case UCase$("DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX"), _
                 UCase$("DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX"), _
                 UCase$("DSDBM_APCO_TRUNKED_SITE_LIST_ID"), UCase$("DSDBM_APCO_TRUNKED_CHANNEL_LABEL"), _
                 UCase$("DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI"), UCase$("DSDBM_APCO_TRUNKED_CHANNEL_SPACING_UI"), _
                 UCase$("DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET_UI"), UCase$("DSDBM_ANTI_CLONING_ENABLED"), _
                 UCase$("DSDBM_APCO_TRUNKED_SITE_ALIAS"), UCase$("DSDBM_APCO_TRUNKED_ANNOUNCEMENT_GROUP_ID_HEX"), _
                 UCase$("DSDBM_APCO_TRUNKED_POWER_LEVEL"), UCase$("DSDBM_APCO_TRUNKED_MODULATION_TYPE"), _
                 UCase$("DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE"), UCase$("DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL"), _
                 UCase$("DSDBM_APCO_TRUNKED_HUNT_DETECT_LEVEL"), UCase$("DSDBM_APCO_TRUNKED_HUNT_MIN_RSSI_THRESHOLD"), _
                 UCase$("DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH"), UCase$("DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME"), _
                 UCase$("DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT"), UCase$("DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME"), _
                 UCase$("DSDBM_APCO_TRUNKED_RESP_PENDING_TIME"), UCase$("DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER"), _
                 UCase$("DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING"), UCase$("DSDBM_APCO_TRUNKED_FAILSOFT_MODE"), _
                 UCase$("DSDBM_NETWORK_APCO_PHONE_CALLLIST_LABEL"), UCase$("DSDBM_NETWORK_APCO_PHONE_CALL"), _
                 UCase$("DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE"), UCase$("DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH"), _
                 UCase$("DSDBM_APCO_TRUNKED_HUNT_PERIOD"), UCase$("DSDBM_APCO_TRUNKED_HUNT_THRESHOLD"), _
                 UCase$("DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME"), UCase$("DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD"), _
                 UCase$("DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD"), UCase$("DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC"), _
                 UCase$("DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID")

                ' Record 0 is passed to the key check instead of lngRecordNr, so the result
                ' does not vary by record.
                GetEnabledStateByUIID = gobjLocalTier.TrunkedNetwork.ValidateForTrunkingKey(objTier, False, 0)

            Case UCase$("TrkControlChannels9000")
                Return (Not gobjLocalTier.ControlChannelLists.IsListMemberUsedByProtectedTrunkNetwork(objTier, lngRecordNr))

            Case UCase$("DSDBM_APCO_CC_VFIELD_LABEL") 'control channel list virtual
                GetEnabledStateByUIID = gobjLocalTier.ControlChannelLists.GetControlChannelLabelEnabled(objTier, lngRecordNr)

            Case UCase$("DSDBM_APCO_TRUNKED_GO_INTO_FALLBACK")
                ' Fallback is editable only with a valid trunking key and the global
                ' infrastructure failsoft setting at 0.
                GetEnabledStateByUIID = gobjLocalTier.TrunkedNetwork.ValidateForTrunkingKey(objTier, False, 0) And (objTier.CurrentProvider.Items(210).Fields("DSDBM_APCO_GLOBAL_ENABLE_INFRASTRUCTURE_FAILSOFT").ValueLong(1) = 0)

            Case UCase$("DSDBM_NETWORK_TALKGROUP_SET_ID"), UCase$("DSDBM_NETWORK_CALLID_SET_ID")
                ' Talkgroup and call ID sets are restricted only for modulation type 3. Every
                ' other type is editable.
                If objTier.CurrentProvider.Items(200).Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngRecordNr) = 3 Then
                    strSysId = objTier.CurrentProvider.Items(230).Fields("DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX").ValueString(lngRecordNr)
                    strWACNId = objTier.CurrentProvider.Items(230).Fields("DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX").ValueString(lngRecordNr)
                    udtTrunkKeyType = objTier.CurrentProvider.Items(230).Fields("DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE").ValueLong(lngRecordNr)

                    ' Key type 2 always needs a connected valid key. For other key types, only
                    ' anti-cloning without a connected key disables the field. Otherwise the
                    ' True set at the start stands.
                    If udtTrunkKeyType = 2 Then
                        GetEnabledStateByUIID = objTier.Messenger.IsValidTrunkingKeyConnected(strSysId, strWACNId, udtTrunkKeyType)
                    ElseIf objTier.CurrentProvider.Items(230).Fields("DSDBM_ANTI_CLONING_ENABLED").ValueLong(lngRecordNr) = 1 And Not (objTier.Messenger.IsValidTrunkingKeyConnected(strSysId, strWACNId)) Then
                        GetEnabledStateByUIID = False
                    End If

                Else
                    GetEnabledStateByUIID = True
                End If

            Case UCase$("DSDBM_NETWORK_STATUSID_SET_ID"), "DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE", _
                 "DSDBM_NETWORK_CALL_ALERT_RX_ENABLE", "DSDBM_NETWORK_CALL_ALERT_TX_ENABLE", _
                 "DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE", "DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE", _
                 "DSDBM_NETWORK_INHIBIT_RX_ENABLE", "DSDBM_NETWORK_UNINHIBIT_RX_ENABLE"

                ' These are always editable.
                Return True

            Case UCase$("DARAIgnoreSubaud"), UCase$("DSDBM_DATA_APCO_CAI_CCDI_TYPE"), UCase$("DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX"), UCase$("DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING"), UCase$("DataTMBaudRate"), UCase$("DataTMFlowControl"), UCase$("DSDBM_DATA_APCO_CAI_CCDI_LEAD_IN_DELAY"), UCase$("DataIgnoreESC")
                Dim objChassisItem As Types.IdbItem = objTier.CurrentProvider.Items(9)
                ' Both data options and CCDI must be 1 in record 1 of chassis item 9.
                If objChassisItem.Fields("DataOptionsEnabled").ValueLong(1) = 1 And objChassisItem.Fields("DSDBM_DATA_CCDI_ENABLED").ValueLong(1) = 1 Then
                    GetEnabledStateByUIID = True
                Else
                    GetEnabledStateByUIID = False
                End If
                objChassisItem = Nothing

            Case UCase$("DataIgnoreSubaud"), UCase$("MuteOnFFSKReceiving"), UCase$("DataLeadInDelay"), UCase$("DataLeadOutDelay"), UCase$("DSDBM_DATA_FFSK_BAUD_RATE")
                ' The delegate validator is consulted only when data options and CCDI are both
                ' enabled in record 1 of chassis item 9.
                Dim objChassisItem As Types.IdbItem = objTier.CurrentProvider.Items(9)
                If objChassisItem.Fields("DataOptionsEnabled").ValueLong(1) = 1 And objChassisItem.Fields("DSDBM_DATA_CCDI_ENABLED").ValueLong(1) = 1 Then
                    GetEnabledStateByUIID = delegateTier.Validator.GetEnabledStatebyUIID(strUIID, lngRecordNr)
                Else
                    GetEnabledStateByUIID = False
                End If
                objChassisItem = Nothing

            Case UCase$("DataPowerUpState"), UCase$("CCDIProgressMessageEnabled"), UCase$("DataOptionsEnabled"), _
                 UCase$("DSDBM_DATA_CCDI_APPEND_LF_TO_MESSAGE")
                ' All of these follow the CCDI enabled state.
                GetEnabledStateByUIID = gobjLocalTier.Data.IsCcdiEnabled(objTier.CurrentProvider)

            Case UCase$("DSDBM_UI_PROTECTIVE_POWER_DOWN")
                GetEnabledStateByUIID = IsPortableTier(objTier.CurrentTierInfo.TierName)

            Case UCase$("DSDBM_CHANNEL_APCO_RX_NAC_HEX"), UCase$("DSDBM_CHANNEL_APCO_TX_NAC_HEX"), _
                 UCase$("RxFreq_t9k"), UCase$("TxFreq_t9k"), _
                 UCase$("TxSignalling_t9k"), UCase$("RxSignalling_t9k"), _
                 UCase$("ChannelBandwidth_t9k"), UCase$("DSDBM_CHANNEL_TALKGROUP_ID"), _
                 UCase$("DSDBM_CHANNEL_APCO_MODULATOR_TYPE"), UCase$("RxBusyDetect_t9k"), _
                 UCase$("HIDDENCHANNEL"), UCase$("CHANNELRTAPERMIT"), _
                 UCase$("DCSTXPOLARITY"), UCase$("DCSRXPOLARITY"), _
                 UCase$("DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL"), UCase$("T99IndividualCallReceive_t9k"), _
                 UCase$("T99GroupCallReceive_t9k"), UCase$("T99AllCallReceive_t9k"), _
                 UCase$("DSDBM_CHANNEL_SUBAUD_DCS_TX_POLARITY"), UCase$("DSDBM_CHANNEL_SUBAUD_DCS_RX_POLARITY")
                GetEnabledStateByUIID = gobjLocalTier.Channels.GetEnabledStateForProfileTypeDependendField(strUIID, objTier, lngRecordNr)

            Case UCase$("TxPower_t9k")
                GetEnabledStateByUIID = gobjLocalTier.Channels.GetTxPowerEnabledState(objTier, lngRecordNr)

            Case UCase$("TxInhibit_t9k")
                GetEnabledStateByUIID = gobjLocalTier.Channels.GetTxInhibitEnabledState(objTier, lngRecordNr)
                'Do not enable the PPP fields for the portable tier, Bugzilla bug 10086
            Case UCase$("IOPCTS"), UCase$("IOPRTS")
                ' Portable tiers never get these serial control lines. Mobile tiers get them
                ' when either PPP or CCDI uses the serial port.
                If IsPortableTier(objTier.CurrentTierInfo.TierName) Then
                    GetEnabledStateByUIID = False
                Else
                    GetEnabledStateByUIID = gobjLocalTier.Ppp.IsPppSerialPortEnabled(objTier) _
                        Or (objTier.CurrentProvider.Field("DSDBM_DATA_CCDI_ENABLED").ValueLong(1) = EnableDisable_t.DSDBM_ENABLE_STATE_ENABLED)
                End If

                ' Enable zone labels to be visible/updated while in idle
            Case UCase$("DSDBM_CONV_ZONE_LABEL_DISPLAY_IN_IDLE")
                GetEnabledStateByUIID = True

            Case UCase$("NuisanceDeletePriority2Channels")
                '//Make sure scan group type is priority one channel, if not then disable the group channel list. All the channels added to the this list are Nuisance Priority.
                GetEnabledStateByUIID = ((.Field("DualPriorityScan_t9k").ValueLong(lngRecordNr) = 1) Or _
                                         (.Field("DualPriorityScan_t9k").ValueLong(lngRecordNr) = 3)) And _
                                        (.Field("GroupType_t9k").ValueLong(lngRecordNr) = 0)

            Case UCase$("Priority1Channel_t9k")
                '//Make sure scan group type is priority one channel, if not then disable the group channel list. All the channels added to the this list are Nuisance Priority.
                GetEnabledStateByUIID = ((.Field("PriorityScan_t9k").ValueLong(lngRecordNr) = 1) Or _
                                         (.Field("PriorityScan_t9k").ValueLong(lngRecordNr) = 3)) And _
                                        (.Field("GroupType_t9k").ValueLong(lngRecordNr) = 0)

            Case UCase$("Priority2Channel_t9k")
                '//Make sure scan group type is priority two channel, if not then disable the group channel list. All the channels added to the this list are Nuisance Priority.
                GetEnabledStateByUIID = ((.Field("DualPriorityScan_t9k").ValueLong(lngRecordNr) = 1) Or _
                                         (.Field("DualPriorityScan_t9k").ValueLong(lngRecordNr) = 3)) And _
                                        (.Field("GroupType_t9k").ValueLong(lngRecordNr) = 0)

            Case UCase$("NuisanceDeletePriority1Channels")
                '//Make sure scan group type is priority two channel, if not then disable the group channel list. All the channels added to the this list are Nuisance Priority.
                GetEnabledStateByUIID = ((.Field("PriorityScan_t9k").ValueLong(lngRecordNr) = 1) Or _
                                         (.Field("PriorityScan_t9k").ValueLong(lngRecordNr) = 3)) And _
                                        (.Field("GroupType_t9k").ValueLong(lngRecordNr) = 0)

                'OTAR section fields need to be enabled only if OTAR_DLI is supported
            Case UCase$("DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM1"), UCase$("DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM2"), _
                 UCase$("DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM3"), UCase$("DSDBM_VIRTUAL_APCO_OTAR_KMF_IP_ADDRESS_NUM4"), _
                 UCase$("DSDBM_APCO_OTAR_SU_OTAR_UDP_PORT"), UCase$("DSDBM_APCO_OTAR_KMF_UDP_PORT"), _
                 UCase$("DSDBM_APCO_OTAR_KMF_REGISTRATION"), UCase$("DSDBM_APCO_OTAR_KMF_DEREGISTRATION"), _
                 UCase$("DSDBM_APCO_OTAR_KIND3_RSP_TIMER"), UCase$("DSDBM_APCO_OTAR_KIND3_RETRY_COUNT"), _
                 UCase$("DSDBM_APCO_OTAR_INACTIVITY_TIMER")
                ' OTAR fields need DLI set to 1 in item 233.
                GetEnabledStateByUIID = .Items(233).Fields("DSDBM_APCO_OTAR_DLI").ValueLong(lngRecordNr) = 1

            Case UCase$("DSDBM_NETWORK_PACKET_DATA_SERVICES")
                ' Enabled if the selected Zone/Channel is not trunked or the trunking key is valid
                GetEnabledStateByUIID = _
                        (Not gobjLocalTier.TrunkedNetwork.IsProfileTrunked(objTier.CurrentProvider, lngRecordNr)) Or _
                        gobjLocalTier.TrunkedNetwork.ValidateForTrunkingKey(objTier, False, 0)
            Case UCase$("DSDBM_NETWORK_PACKET_DATA_LINK_ROAMING")
                ' Link roaming needs all three: a trunked profile, packet data services
                ' enabled and a valid trunking key.
                GetEnabledStateByUIID = gobjLocalTier.TrunkedNetwork.IsProfileTrunked(objTier.CurrentProvider, lngRecordNr) _
                                              And gobjLocalTier.ChannelProfile.IsPacketDataServicesEnabled(objTier.CurrentProvider, lngRecordNr) _
                                              And gobjLocalTier.TrunkedNetwork.ValidateForTrunkingKey(objTier, False, 0)
            Case UCase$("DSDBM_NETWORK_APCO_DATA_SCAN_PREAMBLE_DURATION"), _
                    UCase$("DSDBM_NETWORK_APCO_CAI_DATA_MODE_FNE"), _
                    UCase$("DSDBM_NETWORK_ALLOW_REMOTE_ICMP_ECHO"), _
                    UCase$("DSDBM_NETWORK_APCO_NAT_LIST_SET_ID"), _
                    UCase$("DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY")
                GetEnabledStateByUIID = gobjLocalTier.ChannelProfile.IsPacketDataServicesEnabled(objTier.CurrentProvider, lngRecordNr)
            Case UCase$("DSDBM_NETWORK_APCO_DATA_CAI_REGISTRATION")
                With .Items(200)
                    ' Inside this With, .Fields refers to network item 200. Registration also
                    ' needs CAI data mode FNE set to 1.
                    GetEnabledStateByUIID = gobjLocalTier.ChannelProfile.IsPacketDataServicesEnabled(objTier.CurrentProvider, lngRecordNr) And _
                                            .Fields("DSDBM_NETWORK_APCO_CAI_DATA_MODE_FNE").ValueLong(lngRecordNr) = 1
                End With
            Case UCase$("DSDBM_NETWORK_SNDCP_VERSION"), _
                    UCase$("DSDBM_NETWORK_SNDCP_CONTEXT_ACTIVATION_WAIT_TIME"), _
                    UCase$("DSDBM_APCO_TRUNKED_DATA_FSSP_TIMER"), _
                    UCase$("DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION")
                ' These need packet data services and a valid trunking key even on untrunked
                ' profiles.
                GetEnabledStateByUIID = gobjLocalTier.ChannelProfile.IsPacketDataServicesEnabled(objTier.CurrentProvider, lngRecordNr) And _
                                        gobjLocalTier.TrunkedNetwork.ValidateForTrunkingKey(objTier, False, 0)
            Case UCase$("DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM1"), UCase$("DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM2"), UCase$("DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM3"), UCase$("DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM4")
                With .Items(200)
                    ' Manual IP address fields need allocation type 0, packet data services,
                    ' and either an untrunked profile or a valid key.
                    GetEnabledStateByUIID = (.Fields("DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION").ValueLong(lngRecordNr) = 0) And _
                                            gobjLocalTier.ChannelProfile.IsPacketDataServicesEnabled(objTier.CurrentProvider, lngRecordNr) And _
                                            (Not gobjLocalTier.TrunkedNetwork.IsProfileTrunked(objTier.CurrentProvider, lngRecordNr) _
                                             Or gobjLocalTier.TrunkedNetwork.ValidateForTrunkingKey(objTier, False, 0))
                End With
            Case UCase$("T99ToneA_t9k"), UCase$("T99ToneB_t9k"), UCase$("T99ToneC_t9k"), UCase$("T99ToneD_t9k"), _
                 UCase$("T99CustomToneA_t9k"), UCase$("T99CustomToneB_t9k"), UCase$("T99CustomToneC_t9k"), UCase$("T99CustomToneD_t9k"), _
                 UCase$("T99ToneA2_t9k"), UCase$("T99ToneB2_t9k"), UCase$("T99ToneC2_t9k"), UCase$("T99ToneD2_t9k"), _
                 UCase$("T99CustomToneA2_t9k"), UCase$("T99CustomToneB2_t9k"), UCase$("T99CustomToneC2_t9k"), UCase$("T99CustomToneD2_t9k"), _
                 UCase$("T99ToneA3_t9k"), UCase$("T99ToneB3_t9k"), UCase$("T99ToneC3_t9k"), UCase$("T99ToneD3_t9k"), _
                 UCase$("T99CustomToneA3_t9k"), UCase$("T99CustomToneB3_t9k"), UCase$("T99CustomToneC3_t9k"), UCase$("T99CustomToneD3_t9k"), _
                 UCase$("T99ToneA4_t9k"), UCase$("T99ToneB4_t9k"), UCase$("T99ToneC4_t9k"), UCase$("T99ToneD4_t9k"), _
                 UCase$("T99CustomToneA4_t9k"), UCase$("T99CustomToneB4_t9k"), UCase$("T99CustomToneC4_t9k"), UCase$("T99CustomToneD4_t9k"), _
                 UCase$("T99MinAllCallTonePeriod_t9k"), UCase$("T99MaxAllCallTonePeriod_t9k"), UCase$("T99MinFirstTonePeriod_t9k"), UCase$("T99MaxFirstTonePeriod_t9k"), _
                 UCase$("T99MinGapPeriod_t9k"), UCase$("T99MaxGapPeriod_t9k"), UCase$("T99MinSecondTonePeriod_t9k"), UCase$("T99MaxSecondTonePeriod_t9k"), _
                 UCase$("T99MinAllCallTonePeriod_t9k"), UCase$("T99MaxAllCallTonePeriod_t9k"), UCase$("T99TableFormat_t9k"), UCase$("T99Custom_t9k")
                ' And evaluates both sides, so the delegate is always asked. The field is
                ' editable only when signalling type is 3 in item 21.
                GetEnabledStateByUIID = delegateTier.Validator.GetEnabledStatebyUIID(strUIID, lngRecordNr) And (.Items(21).Fields("SignallingType").ValueLong(lngRecordNr) = 3)

            Case UCase$("MonitorCallReceived_t9k")
                GetEnabledStateByUIID = delegateTier.Validator.GetEnabledStatebyUIID(strUIID, lngRecordNr)
                ' The signalling type is read even when the delegate answers False, but it is
                ' only used when the delegate answers True.
                Dim udtSigType As XpaCore.cpcvnw_networkType_t = gobjLocalTier.ChannelProfile.GetSignallingType(objTier.CurrentProvider, lngRecordNr)
                If GetEnabledStateByUIID Then
                    GetEnabledStateByUIID = (udtSigType = 3) OrElse _
                        (udtSigType = 1)
                End If

            Case UCase$("DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED")
                ' The explicit parentheses give the same grouping as the emergency cycling
                ' fields: signalling type 2 and (modulation 1, or modulation 2 with dual TX
                ' mode 0).
                GetEnabledStateByUIID = (.Items(21).Fields("SignallingType").ValueLong(lngRecordNr) = 2) And
                                               ((.Field("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngRecordNr) = 1) _
                                              Or _
                                                (.Field("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngRecordNr) = 2 And .Field("DSDBM_APCO_DUAL_TX_MODE").ValueLong(lngRecordNr) = 0))

                'If disabled, reset field to zero so it cannot be set in version data.
                If Not GetEnabledStateByUIID Then
                    ' Querying this field rewrites it. Whenever the checks above fail, the
                    ' stored value in item 64 is forced to 0.
                    .Items(64).Fields("DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED").ValueLong(lngRecordNr) = 0
                End If

            Case UCase$("MultiSystemScanEnable")
                ' Multi-system scan needs scan type 3 in item 16.
                GetEnabledStateByUIID = (.Items(16).Fields("Scantype").ValueLong(lngRecordNr) = 3)

                'MDC section fields need to be enabled only if MDC Revive/Stun enable option is set to ENABLE

            Case UCase$("DSDBM_MDC1200_STUN_SEQUENCE_HEX")
                ' Stun follows inhibit RX, and revive below follows uninhibit RX.
                GetEnabledStateByUIID = (.Field("DSDBM_NETWORK_INHIBIT_RX_ENABLE").ValueLong(lngRecordNr) = 1)
            Case UCase$("DSDBM_MDC1200_REVIVE_SEQUENCE_HEX")
                GetEnabledStateByUIID = (.Field("DSDBM_NETWORK_UNINHIBIT_RX_ENABLE").ValueLong(lngRecordNr) = 1)

            Case UCase$("DSDBM_NETWORK_APCO_GPS_DATA_IDENTITY")
                ' GPS data identity is editable only for modulation type 1.
                GetEnabledStateByUIID = (.Items(200).Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngRecordNr) = 1)

            Case UCase$("T99IndividualCallReceive_t9k")

            Case UCase$("T99GroupCallReceive_t9k")

            Case UCase$("T99AllCallReceive_t9k")

            Case UCase$("DSDBM_VIRTUAL_CALL_ID"), UCase$("DSDBM_VIRTUAL_CALLID_LABEL")
                ' The list to test is picked by the current call list set record stored in
                ' record 1. Lists used by a protected trunk network are read-only.
                Return (Not gobjLocalTier.CallLists.IsListUsedByProtectedTrunkNetwork(objTier, objTier.CurrentProvider.Field("DSDBM_CURRENT_CALLLIST_SET_RECORD").ValueLong(1)))

            Case UCase$("DSDBM_APCO_VIRTUAL_RFSS_ID_HEX"), UCase$("DSDBM_APCO_VIRTUAL_SITE_ID"), _
                UCase$("DSDBM_APCO_VIRTUAL_SITE_ID_HEX"), UCase$("DSDBM_APCO_VIRTUAL_SITEID_LABEL"), _
                UCase$("DSDBM_APCO_VIRTUAL_SITE_PREFERENCES")
                GetEnabledStateByUIID = Not gobjLocalTier.SiteLists.IsListUsedByProtectedTrunkNetwork(objTier, objTier.CurrentProvider.Field("DSDBM_APCO_CURRENT_SITELIST_SET_RECORD").ValueLong(1))

            Case UCase$("DSDBM_VIRTUAL_TALKGROUP_ID"), UCase$("DSDBM_VIRTUAL_TALKGROUP_ID_HEX"), UCase$("DSDBM_VIRTUAL_TALKGROUP_LABEL"), _
                 UCase$("DSDBM_VIRTUAL_TG_ENCRYPTION_MODE"), UCase$("DSDBM_TALKGROUP_VFIELD_ENCR_KEY"), _
                 UCase$("DSDBM_VIRTUAL_TG_ENCRYPTION_KEY_SELECTABLE")
                ' The talkgroup list is identified by the member set ID held in record 1 of
                ' item 1200, not by lngRecordNr.
                GetEnabledStateByUIID = Not gobjLocalTier.TalkGroups.IsListUsedByProtectedTrunkNetwork(objTier, objTier.CurrentProvider.Items(1200).Fields("DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID").ValueLong(1))

            Case UCase$("DSDBM_VIRTUAL_TG_FAILSOFT_ZONE"), UCase$("DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL") 'trunked failsoft zone and channel
                ' Failsoft zone and channel need infrastructure failsoft at 0, while the
                ' failsoft frequencies below need it at 1. Exactly one of the two pairs can be
                ' enabled at a time.
                GetEnabledStateByUIID = Not gobjLocalTier.TalkGroups.IsListUsedByProtectedTrunkNetwork(objTier, objTier.CurrentProvider.Items(1200).Fields("DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID").ValueLong(1))
                'Customized failsoft is enabled
                GetEnabledStateByUIID = GetEnabledStateByUIID And (objTier.CurrentProvider.Items(210).Fields("DSDBM_APCO_GLOBAL_ENABLE_INFRASTRUCTURE_FAILSOFT").ValueLong(1) = 0)

            Case "DSDBM_VIRTUAL_TG_RX_FREQ_UI", "DSDBM_VIRTUAL_TG_TX_FREQ_UI" 'trunked failsoft channel
                GetEnabledStateByUIID = Not gobjLocalTier.TalkGroups.IsListUsedByProtectedTrunkNetwork(objTier, objTier.CurrentProvider.Items(1200).Fields("DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID").ValueLong(1))
                GetEnabledStateByUIID = GetEnabledStateByUIID And (objTier.CurrentProvider.Items(210).Fields("DSDBM_APCO_GLOBAL_ENABLE_INFRASTRUCTURE_FAILSOFT").ValueLong(1) = 1)

            Case UCase$("DSDBM_PPP_SERIAL_PORT"), UCase$("DSDBM_PPP_SERIAL_PORT_BAUD_RATE"), UCase$("DSDBM_PPP_SERIAL_PORT_FLOW_CONTROL"), UCase$("DSDBM_NETWORK_PPP_IP_ADDRESS_NUM1"), UCase$("DSDBM_NETWORK_PPP_IP_ADDRESS_NUM2"), UCase$("DSDBM_NETWORK_PPP_IP_ADDRESS_NUM3"), UCase$("DSDBM_NETWORK_PPP_IP_ADDRESS_NUM4"), UCase$("DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM1"), UCase$("DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM2"), UCase$("DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM3"), UCase$("DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM4"), UCase$("DSDBM_NETWORK_ALLOW_GLOBAL_ICMP_ECHO")
                GetEnabledStateByUIID = gobjLocalTier.Ppp.IsPppSerialPortEnabled(objTier)
                'Bugzilla Bug 4997: need to enable or disable properly if Dynamic Alias Enabled
            Case UCase$("DSDBM_NETWORK_APCO_DYNAMIC_ALIAS_ENABLE")
                GetEnabledStateByUIID = gobjLocalTier.ChannelProfile.GetDynamicAliasEnableEnabledState(objTier, lngRecordNr, -1)

                'Programmable IO fields
            Case UCase$("DIGITALIOACTION"), UCase$("DIGITALIOACTIVESTATE"), _
                    UCase$("DIGITALIODEBOUNCETIME"), UCase$("DIGITALIOSIGNALTYPE"), UCase$("DIGITALIOMIRROREDTO")
                GetEnabledStateByUIID = gobjLocalTier.ProgIO.GetEnabledStateByUIID(objTier, strUIID, lngRecordNr)
            Case UCase$("COVERTMICFITTED_T9K")
                'Enabled if there is at least one Network which has an emergency enabled.
                GetEnabledStateByUIID = gobjLocalTier.Emergency.NumberOfNetworksEmergencyEnabled(objTier) > 0
            Case UCase$("DSDBM_NETWORK_EMERGENCY_MANUAL_RESPONSE_ENABLED")
                'Check whether the Emergency is Enabled for the NETWORK
                GetEnabledStateByUIID = (.Field("EmergencyEnabled").ValueLong(lngRecordNr) = 1)
                'MRC is enabled only if the NETWORK is conventional Analog/Digital.
                If GetEnabledStateByUIID Then
                    ' Manual response is offered only when emergency is enabled and the
                    ' emergency helper accepts the network type.
                    GetEnabledStateByUIID = gobjLocalTier.Emergency.IsNetworkP25ConvOrRepeaterOrDualWithDigitalTx(objTier, lngRecordNr)
                End If
            Case UCase$("DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1")
                ' virtual tx function key function keypress duration
                GetEnabledStateByUIID = gobjLocalTier.KeySettings.IsFunctionAssignedToKey(objTier.CurrentProvider, PCAPPS_FUNCTION_KEY_TX_DYNAMIC)
            Case UCase$("DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1")
                ' virtual tx function key function keypress duration
                GetEnabledStateByUIID = (objTier.CurrentProvider.Field("DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1").ValueLong(1) = 1) And gobjLocalTier.KeySettings.IsFunctionAssignedToKey(objTier.CurrentProvider, PCAPPS_FUNCTION_KEY_TX_DYNAMIC)
            Case UCase$("DSDBM_MANUAL_RESPONSE_ALERT_TIMER")
                'Check whether the checkbox is checked or not.
                GetEnabledStateByUIID = .Items(21).Fields("DSDBM_NETWORK_EMERGENCY_MANUAL_RESPONSE_ENABLED").FindLong(1) <> -1

            Case UCase$("Dsdbm_apco_menu_string")
                GetEnabledStateByUIID = False

            Case UCase$("DSDBM_PROCEED_TO_TALK_TONE_ENABLED")
                ' The proceed-to-talk tone is disabled only for modulation type 6.
                GetEnabledStateByUIID = (objTier.CurrentProvider.Items(200).Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngRecordNr) <> 6)

            Case UCase$("DSDBM_EMERG_POST_EMERG_ACTION")
                'if the EMERGENCY option is enabled, then the action fields will be enabled
                GetEnabledStateByUIID = gobjLocalTier.Emergency.IsEmergencyEnabled(objTier.CurrentProvider, lngRecordNr)

            Case UCase$("DSDBM_EMERG_POST_EMERG_ENABLE_TIMEOUT")
                'Enable only if emergency is enabled and depending on the Post Emergency Action
                GetEnabledStateByUIID = gobjLocalTier.Emergency.IsEmergencyEnabled(objTier.CurrentProvider, lngRecordNr) _
                AndAlso (objTier.CurrentProvider.Items(53).Fields("DSDBM_EMERG_POST_EMERG_ACTION").ValueLong(lngRecordNr) = 0)

            Case UCase$("DSDBM_EMERG_POST_EMERG_TIMEOUT")
                'Enable only if Post Emergency Timeout Enabled is enabled
                GetEnabledStateByUIID = GetEnabledStateByUIID(objTier, delegateTier, "DSDBM_EMERG_POST_EMERG_ENABLE_TIMEOUT", lngRecordNr) _
                AndAlso (objTier.CurrentProvider.Items(53).Fields("DSDBM_EMERG_POST_EMERG_ENABLE_TIMEOUT").ValueLong(lngRecordNr) = 1)

            Case UCase$("DSDBM_EMERG_POST_EMERG_SEND_CANCEL")
                'Enable only if emergency is enabled and depending on the modulation type
                GetEnabledStateByUIID = gobjLocalTier.Emergency.IsEmergencyEnabled(objTier.CurrentProvider, lngRecordNr) _
                AndAlso (objTier.CurrentProvider.Field("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngRecordNr) = 3)
            Case UCase$("DSDBM_EMERG_CYCLING_CANCEL_ON_PTT")
                'Enable only if emergency is enabled
                GetEnabledStateByUIID = gobjLocalTier.Emergency.IsEmergencyEnabled(objTier.CurrentProvider, lngRecordNr)

            Case UCase$("DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL")
                'Force internal options amp audio to variable level when pa speaker is not enabled.
                Return (Not gobjLocalTier.Audio.IsPaSpeakerEnabled(objTier))

            Case UCase$("DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME")
                GetEnabledStateByUIID = gobjLocalTier.ChannelProfile.IsRadioUnitMonitorRxEnabled(objTier.CurrentProvider, lngRecordNr)
            Case UCase$("DSDBM_CCDI_PPP_PORT")
                Dim objChassisItem As Types.IdbItem = .Items(9)

                'Only CCDI-enabled radios with the matching CCDI port control this
                If objChassisItem.Fields("DSDBM_DATA_CCDI_ENABLED").ValueLong(lngRecordNr) = 1 AndAlso _
                    objChassisItem.Fields("DataCCDIPort").ValueLong(lngRecordNr) = 5 Then
                    Return True
                Else
                    Return False
                End If

            Case UCase$("DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF"), "DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME"
                'Controlled by DCA Enable
                Return (gobjLocalTier.RepeaterNetwork.IsDcaEnabled(objTier.CurrentProvider, lngRecordNr))

            Case UCase$("GroupSleepTime_t9k"), UCase$("CapturedChanPriSampleTime_t9k"), UCase$("BusyPrioritySampleTime_t9k"), UCase$("NonCapturedChanPriSampleTime_t9k"), _
                UCase$("SubaudScanPriority_t9k")
                If objTier.CurrentProvider.Items(16).Fields("ScanType").ValueLong(lngRecordNr) = 3 Then
                    ' Scan type 3 always disables these, without asking the delegate.
                    GetEnabledStateByUIID = False ' These are always N/A for this scan type.
                Else
                    GetEnabledStateByUIID = delegateTier.Validator.GetEnabledStatebyUIID(strUIID, lngRecordNr)
                End If
            Case UCase$("DSDBM_NETWORK_REPEATER_INTERVAL"), _
                UCase$("DSDBM_TERMINAL_REPEATER_CHANNEL_IDENTIFIER"), UCase$("DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI"), _
                UCase$("RepeaterChannels9000")
                'These features are not yet fully supported in Terminal SW
                GetEnabledStateByUIID = False

            Case UCase$("DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX")
                ' AndAlso checks the trunking key only when alternate NAC is allowed.
                GetEnabledStateByUIID = gobjLocalTier.TrunkedNetwork.AllowAlternateNac(objTier.CurrentProvider, lngRecordNr) _
                                    AndAlso gobjLocalTier.TrunkedNetwork.ValidateForTrunkingKey(objTier, False, 0)

            Case UCase$("DATAIDENTITY"), UCase$("DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_BROADCAST_ENABLED"), _
                UCase$("DSDBM_GPS_NMEA_PAYLOAD_GGA_DATA"), UCase$("DSDBM_GPS_NMEA_PAYLOAD_RMC_DATA"), _
                UCase$("DSDBM_GPS_NMEA_PAYLOAD_OPTIONAL_EXTENSIONS"), UCase$("DSDBM_GPS_SEND_NMEA_OVER_UDP_IP"), _
                UCase$("DSDBM_NETWORK_GPS_REPORTING_FORMAT"), UCase$("DSDBM_GPS_NMEA_PAYLOAD_FORMAT_IDENTIFIER")
                Return gobjLocalTier.GPS.IsGpsReportingCheckboxChecked(objTier.CurrentProvider)

            Case UCase$("DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_UDP_PORT"), UCase$("DSDBM_GPS_NMEA_OVER_UDP_IP_RADIO_UDP_PORT"), _
                UCase$("DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM1"), UCase$("DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM2"), _
                UCase$("DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM3"), UCase$("DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM4")
                ' Both GPS reporting and NMEA over UDP/IP must be on.
                Return gobjLocalTier.GPS.IsGpsReportingCheckboxChecked(objTier.CurrentProvider) AndAlso gobjLocalTier.GPS.IsNmeaOverUdpIpEnabled(objTier.CurrentProvider)

            Case UCase$("DSDBM_GPS_LOCATION_SERVICES_DEST_ADDRESS"), UCase$("DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_DEST_ADDRESS_HEX")
                ' A destination address is editable only when GPS reporting is on and
                ' broadcast is off.
                Return gobjLocalTier.GPS.IsGpsReportingCheckboxChecked(objTier.CurrentProvider) AndAlso Not gobjLocalTier.GPS.IsLocationServicesBroadcastEnabled(objTier.CurrentProvider)

            Case UCase$("GPSNetworkSendPosOnPTT"), UCase$("GPSNetworkSendPosOnePTT1"), UCase$("GPSNetworkSendPosOnePTT2")
                ' Send-position options need GPS reporting on this profile and an untrunked
                ' profile.
                Return gobjLocalTier.ChannelProfile.IsGpsReportingEnabledForProfile(objTier.CurrentProvider, lngRecordNr, gobjLocalTier.GPS) _
                            AndAlso Not gobjLocalTier.TrunkedNetwork.IsProfileTrunked(objTier.CurrentProvider, lngRecordNr)
            Case UCase$("PTTGPSSuppressionTime")
                ' The delegate validator is asked first, and AndAlso stops at its False.
                Return delegateTier.Validator.GetEnabledStatebyUIID(strUIID, lngRecordNr) _
                    AndAlso gobjLocalTier.ChannelProfile.IsGpsReportingEnabledForProfile(objTier.CurrentProvider, lngRecordNr, gobjLocalTier.GPS) _
                    AndAlso Not gobjLocalTier.TrunkedNetwork.IsProfileTrunked(objTier.CurrentProvider, lngRecordNr)
            Case Else
                ' Any field not listed falls back to the delegate tier's validator.
                GetEnabledStateByUIID = delegateTier.Validator.GetEnabledStatebyUIID(strUIID, lngRecordNr)
            End Select
        End With
    End Function

    ''' <summary>
    ''' verify if scan group is digital or analog
    ''' </summary>
    Public Function IsCurrentScanGroupMembersDigital(ByVal objTier As Types.Itier, ByVal lngRecordNr As Integer) As Boolean
        Dim udtChannelMemberNumber As Integer
        Dim udtChanneNetworkUlRecord As Integer
        Dim objNetworkItem As Types.IdbItem
        Dim objChannelItem As Types.IdbItem
        Dim lngGroupNumber As Integer
        Dim udtChannelMap As Integer(,)
        Dim udtChannelCount As Integer
        Dim ulrRecordNumber As Integer()
        Dim romRecordNumber As Integer()
        Dim ulrZoneChannel As Integer
        Dim romZoneChannel As Integer

        objNetworkItem = objTier.CurrentProvider.Items(18)
        objChannelItem = objTier.CurrentProvider.Items(1123)
        ' The current group number is always taken from record 1 of item 18.
        lngGroupNumber = objNetworkItem.Fields("GroupRecordNumber").ValueLong(1) ' find current scan group

        If objNetworkItem.FindMatchesLong("GroupRecordNumber", lngGroupNumber, ulrRecordNumber) Then  ' find all scan group channels
            ' The map has two rows: row 0 holds zone IDs and row 1 holds channel numbers, one
            ' column per group record.
            ReDim udtChannelMap(1, ulrRecordNumber.Length - 1)
            For Each ulrZoneChannel In ulrRecordNumber
                udtChannelMap(0, udtChannelCount) = objNetworkItem.Fields("DSDBM_GROUP_CHANNEL_ZONE_ID").ValueLong(ulrZoneChannel)
                udtChannelMap(1, udtChannelCount) = objNetworkItem.Fields("DSDBM_GROUP_CHANNEL_NR").ValueLong(ulrZoneChannel)
                udtChannelCount += 1
            Next
            For udtChannelCount = 0 To (ulrRecordNumber.Length - 1) ' map group channel to usg udlRecord
                ' A fresh one-element array is given before each zone lookup.
                ReDim romRecordNumber(0)
                If objChannelItem.Fields("ZoneID").FindMatchesLong(udtChannelMap(0, udtChannelCount), romRecordNumber) Then
                    For Each romZoneChannel In romRecordNumber
                        udtChannelMemberNumber = -1
                        ' The first channel in the zone whose number matches is used. Members
                        ' with no match are skipped, not counted as non-digital.
                        If objChannelItem.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(romZoneChannel) = udtChannelMap(1, udtChannelCount) Then
                            udtChannelMemberNumber = romZoneChannel
                            Exit For
                        End If
                    Next
                    If udtChannelMemberNumber > -1 Then ' valid channel
                        udtChanneNetworkUlRecord = objChannelItem.Fields("ChannelNetworkIdUI").ValueLong(udtChannelMemberNumber)
                        ' The first member on a network with any modulation type other than 0
                        ' ends the scan with False.
                        If Not objTier.CurrentProvider.Items(200).Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(udtChanneNetworkUlRecord) = 0 Then
                            Return False
                        End If
                    End If
                End If
            Next
        Else
            Return False ' zero member no selection
        End If
        Return True
    End Function
#End Region

End Module
