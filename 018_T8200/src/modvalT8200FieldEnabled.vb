Imports DorteTia.VB6Library
Imports XpaCore
Imports XpaCore.CommonTier

Module modvalT8200FieldEnabled
#Region "Public Functions"

    ''' <summary>
    ''' Returns True when the field named by strUIID may be edited for record lngRecordNr. Record 0
    ''' always gives False. Fields not listed here go to the delegate validator. Some cases write
    ''' settings back before answering.
    ''' </summary>
    Public Function GetEnabledStateByUIID(ByVal objTier As Types.Itier, ByVal delegateTier As Types.Itier, ByVal strUIID As String, Optional ByVal lngRecordNr As Integer = 1) As Boolean

        Dim lngCurrentMPTNetwork As Integer
        ' A record number of 0 means no record is selected, so nothing is editable and no lookups
        ' are made.
        If lngRecordNr = 0 Then
            Return False
        End If


        ' Cases that assign blnEnabled instead of returning reach the final Return. Its default of
        ' True is what empty cases return.
        Dim blnEnabled As Boolean = True
        ' Network-level MPT fields are indexed by the current MPT network id, not by lngRecordNr.
        ' When item 1107 has no such field, the index stays 0.
        If objTier.CurrentProvider.Items(1107).Fields.Exists("DSDBM_CURRENT_MPT_NETWORK_ID") Then
            lngCurrentMPTNetwork = objTier.CurrentProvider.Items(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
        End If

        ' Matching is case-insensitive, but strUIID is passed to helpers and compared below with
        ' the caller's casing.
        Select Case UCase(strUIID)
            Case "SERIALNUMBER", "TIER_T9K", "DSDBM_CHASSIS_SERIAL_NUMBER"
                Return False
            Case "DSDBM_MPT_TL_MINS", "DSDBM_MPT_TL_SECS"
                If objTier.CurrentProvider.Field("DSDBM_MPT_BACKGROUND_HUNT").ValueLong(lngCurrentMPTNetwork) = 1 Then
                    Return True
                Else
                    Return False
                End If
            Case "DSDBM_MPT_VOTE_NOW_NUMBER_OF_SAMPLES"
                ' Any non-zero vote-now setting enables the sample count.
                If objTier.CurrentProvider.Field("DSDBM_MPT_VOTE_NOW").ValueLong(lngCurrentMPTNetwork) <> 0 Then
                    Return True
                Else
                    Return False
                End If
            Case "DSDBM_MPT_DISPLAY_LAST_DIALLED_CALL"
                If objTier.CurrentProvider.Field("DSDBM_MPT_IDLE_DISPLAY").ValueLong(lngRecordNr) <> 2 Then
                    Return True
                Else
                    Return False
                End If
            Case "DSDBM_LAST_DIALLED_CALL_DISPLAY_TIME", "DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME"
                If gobjLocalTier.ConvP25IdleDisplay.DisplayLastDialledCallSetting(objTier.CurrentProvider) <> dsdbm_displayLastDialledCall_t.DSDBM_DISPLAY_NEVER Then
                    Return True
                Else
                    Return False
                End If
            ' Vote-now value 2 disables the margin but leaves the sample count editable, because
            ' that field only needs a non-zero value.
            Case "DSDBM_MPT_VOTE_NOW_MARGIN"
                If objTier.CurrentProvider.Field("DSDBM_MPT_VOTE_NOW").ValueLong(lngCurrentMPTNetwork) <> 2 Then
                    Return True
                Else
                    Return False
                End If
            Case "FK1PARAMETER1", "FK1PARAMETER2", "FK2PARAMETER1", "FK2PARAMETER2", "FK3PARAMETER1", "FK3PARAMETER2", _
                    "FK4PARAMETER1", "FK4PARAMETER2", "FK5PARAMETER1", "FK5PARAMETER2", "FK6PARAMETER1", "FK6PARAMETER2", _
                    "FK7PARAMETER1", "FK7PARAMETER2", "FK8PARAMETER1", "FK8PARAMETER2", "FK9PARAMETER1", "FK9PARAMETER2", _
                    "FK10PARAMETER1", "FK10PARAMETER2", "FK11PARAMETER1", "FK11PARAMETER2", "FK12PARAMETER1", "FK12PARAMETER2"
                ' The full field name is passed so the helper can tell which key and parameter is
                ' meant.
                Return gobjLocalTier.KeySettings.FKParameterIsEnabled(objTier, strUIID)
            Case "DSDBM_PRESET_CALL_LABEL", _
                 "DSDBM_SELCALL_CHANNEL_CALL_ID"
                Return gobjLocalTier.SelcallChannelPresets.GetEnabled(objTier)
            Case "DSDBM_CHANNEL_ANI_SEQUENCE", "DSDBM_CHANNEL_AUTO_ACK_SEQUENCE", "DSDBM_CHANNEL_EMERGENCY_SEQUENCE"
                Return gobjLocalTier.Networks.GetChannelPointerEnabled(objTier, strUIID, lngRecordNr)
            Case "DSDBM_MPT_GROUP_CALL_MIN_UI", "DSDBM_MPT_GROUP_CALL_MAX_UI"
                If objTier.CurrentProvider.Field("DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER").ValueLong(lngCurrentMPTNetwork) <> 0 Then
                    Return True
                Else
                    Return False
                End If
            Case "DSDBM_MPT_GROUP_NUMBER"
                'K00007 Code review change from K287
                Return gobjLocalTier.FleetIdentity.IsMptNumberEnabled(objTier.CurrentProvider, lngCurrentMPTNetwork)
            Case "DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM"
                ' Dialling scheme 5 disables the prime emergency address number.
                If objTier.CurrentProvider.Field("DSDBM_MPT_DIALLING_SCHEME").ValueLong(lngCurrentMPTNetwork) <> 5 Then
                    Return True
                Else
                    Return False
                End If
            ' The prefix and ident can be edited only while the prime emergency address number is
            ' 0. Setting a number locks them.
            Case "DSDBM_MPT_PRIME_EMERGENCY_PREFIX", "DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT"
                If objTier.CurrentProvider.Field("DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM").ValueLong(lngCurrentMPTNetwork) = 0 Then
                    Return True
                Else
                    Return False
                End If
            ' This case has no statements, so these three time limits fall through to the final
            ' return of blnEnabled, which is still True.
            Case "DSDBM_MPT_DATA_CALL_TIME_LIMIT", "DSDBM_MPT_DEFAULT_CALL_TIME_LIMIT", "DSDBM_MPT_EMERGENCY_CALL_TIME_LIMIT"
            Case "DSDBM_MPT_HOME_ZONE"
                If objTier.CurrentProvider.Field("DSDBM_MPT_LZ").ValueLong(lngCurrentMPTNetwork) <> 0 Then
                    Return True
                Else
                    Return False
                End If
            Case "DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER"
                ' The high group number needs a dialling scheme other than 1 or 5 and a non-zero
                ' fleet group number. Changing either field changes this one.
                If objTier.CurrentProvider.Field("DSDBM_MPT_DIALLING_SCHEME").ValueLong(lngCurrentMPTNetwork) <> 1 AndAlso _
                   objTier.CurrentProvider.Field("DSDBM_MPT_DIALLING_SCHEME").ValueLong(lngCurrentMPTNetwork) <> 5 AndAlso _
                   objTier.CurrentProvider.Field("DSDBM_MPT_FLEET_GROUP_NUMBER").ValueLong(lngCurrentMPTNetwork) <> 0 Then
                    Return True
                Else
                    Return False
                End If
            Case "DSDBM_MPT_NOISE_BLANKER"
                Return gobjLocalTier.NoiseBlanker.GetNoiseBlankerEnabledState(objTier.CurrentProvider)
            Case "DTMFPRESETSEQUENCE", "DSDBM_DTMF_NETWORK_PRESET_CALL_LABEL", "DTMFNETWORKPRESETCALLSEQUENCE", _
                    "DTMFANISEQUENCE8200", "DTMFEMERGENCYSEQUENCE", "DSDBM_DTMF_NETWORK_CALL_ID", "DSDBM_DTMF_ANI_ID", "DSDBM_DTMF_EMERGENCY_ID"
                ' DTMF sequence fields can be edited only once item 64 holds at least one record.
                Return objTier.CurrentProvider.Items(64).RecordCount <> 0
            Case "CHANNELSIBTENABLED_T9K"
                ' The channel's network record comes from the channel utilities and is used only
                ' for the SIBT flag. Rx and Tx signalling are read from the channel record itself.
                Dim lngChanNetRec As Integer = gobjLocalTier.ChannelUtils.GetChannelNetworkRec(objTier, lngRecordNr, 5)
                ' And does not short-circuit, so all three fields are read even when the first
                ' comparison fails.
                blnEnabled = (objTier.CurrentProvider.Field("RxSignalling_t9k").ValueLong(lngRecordNr) = 0 And _
                                objTier.CurrentProvider.Field("TxSignalling_t9k").ValueLong(lngRecordNr) = 0 And _
                                objTier.CurrentProvider.Field("SIBTEnabled_t9k").ValueLong(lngChanNetRec) = 1)
            Case "DATACCDIPORT", _
                    "DATACMBAUDRATE", "DATACMFLOWCONTROL", _
                    "DATATMBAUDRATE", "DATATMFLOWCONTROL", _
                    "DATAHSDBAUDRATE", "DATAHSDFLOWCONTROL", _
                    "DATAXON", "DATAXOFF", _
                    "IOPCTS", "IOPRTS"
                'Special case to enable T99s CCDI ports if the features: EIA232 DATA, RS-422 DATA and IO Port are enabled even
                'if the specific port field has been disabled due to overlay conflicts
                Return delegateTier.Validator.GetEnabledStatebyUIID(strUIID, lngRecordNr) And objTier.CurrentProvider.Field("DSDBM_DATA_CCDI_ENABLED").ValueLong(1) = 1
            Case "DSDBM_MAP27_SERIAL_PORT", "DSDBM_RAP_SERIAL_PORT", _
                 "DSDBM_MAP27_SERIAL_PORT_BAUD_RATE", "DSDBM_RAP_SERIAL_PORT_BAUD_RATE", _
                 "DSDBM_MAP27_LINK_LAYER_TYPE", "DSDBM_RAP_LINK_LAYER_TYPE"
                ' The helper chooses which of the RAP or MAP27 enable flags applies. All six port
                ' fields follow that one flag in record 1.
                Dim strFieldName As String = gobjLocalTier.SerialPortSettings.RapOrMap27EnabledFieldName(objTier.CurrentProvider)
                Return objTier.CurrentProvider.Field(strFieldName).ValueLong(1) = 1
            Case "FLEETSTRUCTUREDEFINITION", _
                 "DSDBM_MPT_ANN_NUMBERING_MODEL", _
                 "DSDBM_TRUNKED_ANN_FOUR_DIGIT_DIALLING", _
                 "DSDBM_ANN_LEAD", _
                 "DSDBM_ANN_FLEET", _
                 "DSDBM_ANN_UIID", _
                 "DSDBM_ANN_GRP_LEAD", _
                 "DSDBM_ANN_GRP_FLEET", _
                 "DSDBM_ANN_GRP_UIID"
                ' Dialling scheme 1 enables the ANN fleet structure fields. Scheme 5 enables only
                ' the fleet range definition. The fleet number fields below are editable for any
                ' other scheme.
                Return objTier.CurrentProvider.Field("DSDBM_MPT_DIALLING_SCHEME").ValueLong(lngCurrentMPTNetwork) = 1
            Case "MPT1327FLEETRANGEDEFINITION"
                Return objTier.CurrentProvider.Field("DSDBM_MPT_DIALLING_SCHEME").ValueLong(lngCurrentMPTNetwork) = 5
            Case "DSDBM_MPT_ANN_PREFIX_UI", "DSDBM_ANN_PREFIX", "DSDBM_ANN_GRP_PREFIX"
                ' The ANN prefix fields also need a non-zero numbering model, so scheme 1 with
                ' model 0 leaves them disabled.
                Return objTier.CurrentProvider.Field("DSDBM_MPT_DIALLING_SCHEME").ValueLong(lngCurrentMPTNetwork) = 1 And objTier.CurrentProvider.Field("DSDBM_MPT_ANN_NUMBERING_MODEL").ValueLong(lngCurrentMPTNetwork) <> 0
            Case "DSDBM_MPT_FLEET_INDIVIDUAL_NUM", _
                "DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM", _
                "DSDBM_MPT_FLEET_GROUP_NUMBER"
                If objTier.CurrentProvider.Field("DSDBM_MPT_DIALLING_SCHEME").ValueLong(lngCurrentMPTNetwork) = 1 OrElse _
                    objTier.CurrentProvider.Field("DSDBM_MPT_DIALLING_SCHEME").ValueLong(lngCurrentMPTNetwork) = 5 Then
                    Return False
                Else
                    Return True
                End If
            Case "DSDBM_MPT_FLEET_NUMBER_PREFIX", "DSDBM_MPT_RADIO_UNIT_ID_UI", "DSDBM_MPT_GROUP_PREFIX_UI", "DSDBM_MPT_GROUP_IDENT_UI"
                Return objTier.CurrentProvider.Field("DSDBM_MPT_DIALLING_SCHEME").ValueLong(lngCurrentMPTNetwork) <> 1
            Case "DSDBM_HOME_STATUS_VALUE", "DSDBM_HOME_STATUS_LABEL", "DSDBM_HOME_PROGIO_STATUS_LABEL", "DSDBM_HOME_PROGIO_STATUS_VALUE"
                ' Passing -1 asks about the current system rather than a specific record.
                Return gobjLocalTier.SelcallUtils.IsCurrentSystemHomeSystem(objTier, -1)
            Case "DSDBM_GLOBAL_PRESET_REPEATER_BURST", "DSDBM_GLOBAL_PRESET_CALLER_ID_BURST", "DSDBM_GLOBAL_PRESET_TX_CALL_BURST", "DSDBM_GLOBAL_PRESET_STATUS_BURST", _
                "DSDBM_GLOBAL_PRESET_LINE_CAPTURE", "DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE", "DSDBM_GLOBAL_PRESET_LINE_RELEASE", "DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE"
                Return gobjLocalTier.GlobalPresets.GetEnabledState(objTier, strUIID, lngRecordNr)
            Case "DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE", "DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME"
                Return objTier.CurrentProvider.Items(64).Fields("DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED").ValueLong(lngRecordNr) = 1
            Case "DSDBM_DTMF_PATCH_CALL_DIALLING_TYPE"
                Return objTier.CurrentProvider.Items(67).Fields("DSDBM_DTMF_PATCH_CALL_DIALLING_ENABLED").ValueLong(lngRecordNr) = 1
            Case "DSDBM_DTMF_PATCH_INTERTONE_TX_HOLD_TIME"
                Return gobjLocalTier.PatchCalls.IsDtmfOverdialEnabled(objTier.CurrentProvider, lngRecordNr)
            Case "DSDBM_PATCH_DIAL_LINE_CAPTURE_SEQUENCE", "DSDBM_PATCH_DIAL_LINE_RELEASE_SEQUENCE"
                blnEnabled = (objTier.CurrentProvider.Items(67).Fields("DSDBM_DTMF_PATCH_CALL_DIALLING_ENABLED").ValueLong(lngRecordNr) = 1)
                If blnEnabled Then
                    Return (objTier.CurrentProvider.Items(67).Fields("DSDBM_DTMF_PATCH_CALL_DIALLING_TYPE").ValueLong(lngRecordNr) = 0)
                End If
            Case "DSDBM_SELCALL_DIALLING_CALLER_ID_BURST", "DSDBM_SELCALL_GROUP_CALL_DIALLING_ENABLED", "DSDBM_SELCALL_DIALLING_REPEATER_BURST", "DSDBM_SELCALL_DIALLING_STATUS_BURST", "DSDBM_SELCALL_DIALLING_TX_CALL_BURST"
                Return objTier.CurrentProvider.Items(29).Fields("DSDBM_SELCALL_CALL_DIALLING_ENABLED").ValueLong(lngRecordNr) = 1
            Case "ALERTRINGPATTERN1", "SEQUENCE1ALERTTYPE", "ALERTDURATION1", _
                 "DSDBM_EXTERNAL_ALERT_1_PRIORITY_DECODE_1", "DSDBM_EXTERNAL_ALERT_1_PRIORITY_DECODE_2", "SELCALLINDAUTOACKONE", "RXSEQONEMONITORON", _
                 "ALERTRINGPATTERN2", "SEQUENCE2ALERTTYPE", "ALERTDURATION2", _
                 "DSDBM_EXTERNAL_ALERT_2_PRIORITY_DECODE_1", "DSDBM_EXTERNAL_ALERT_2_PRIORITY_DECODE_2", "SELCALLINDAUTOACKTWO", "RXSEQTWOMONITORON", _
                 "ALERTRINGPATTERNGROUP", "GROUPCALLALERTTYPE", "ALERTDURATIONGROUP", _
                 "DSDBM_EXTERNAL_ALERT_1_PRIORITY_GROUP", "DSDBM_EXTERNAL_ALERT_2_PRIORITY_GROUP", _
                 "ALERTRINGPATTERNALL", "ALLCALLALERTTYPE", _
                 "ALERTDURATIONSUPERGROUP", "DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL", "DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL", _
                 "ALERTRINGPATTERNPRIORITY", "PRIORITYCALLALERTTYPE", "ALERTDURATIONPRIORITY", _
                 "DSDBM_EXTERNAL_ALERT_1_PRIORITY_PRIORITY", "DSDBM_EXTERNAL_ALERT_2_PRIORITY_PRIORITY", "PRIORITYAUTOACK_T9K", _
                 "ALERTRINGPATTERNEMERGENCY", "EMERGENCYCALLALERTTYPE", "ALERTDURATIONEMERGENCY", _
                 "DSDBM_EXTERNAL_ALERT_1_PRIORITY_EMERGENCY", "DSDBM_EXTERNAL_ALERT_2_PRIORITY_EMERGENCY"
                Return gobjLocalTier.ExternalAlerts.GetFieldEnabledState(objTier.CurrentProvider, strUIID, gobjLocalTier.ChannelProfiles)
            Case "DSDBM_CONV_ZONE_LABEL_DISPLAY_IN_IDLE", "DSDBM_CONV_ZONE_ICON_DISPLAY_IN_IDLE"
                ' Exactly one zone record disables the idle zone display options. Zero records or
                ' several records enable them.
                If objTier.CurrentProvider.Items(1119).RecordCount <> 1 Then
                    Return True
                Else
                    Return False
                End If
            Case "DSDBM_NETWORK_DISPLAY_CALLER_ID", "DSDBM_NETWORK_DISPLAY_INCOMING_ANI"
                Return objTier.CurrentProvider.Field("SignallingType").ValueLong(lngRecordNr) = dsdbm_sigType_t.SELCALL_ANI
            Case "DSDBM_SELCALL_SHOW_ALL_STATUSES"
                Return gobjLocalTier.SelcallUtils.IsCurrentSystemHomeSystem(objTier, lngRecordNr)
            Case "DSDBM_GROUP_VOTING_FAST_VOTE_ENABLED"
                Return objTier.CurrentProvider.Field("GroupType_t9k").ValueLong(lngRecordNr) = 1
            Case "DSDBM_GROUP_VOTING_FAST_VOTE_THRESHOLD"
                Return objTier.CurrentProvider.Field("DSDBM_GROUP_VOTING_FAST_VOTE_ENABLED").ValueLong(lngRecordNr) = 1
            Case "SCANGROUPDISPLAYINDICATOR_T9K"
                ' Only real records (> 0) are considered. A default Tx channel of 2 disables the
                ' indicator regardless of the delegate's answer.
                If (lngRecordNr > 0) Then
                    blnEnabled = (objTier.CurrentProvider.Field("16.ScanType").ValueLong(lngRecordNr) <> 1)
                    If (objTier.CurrentProvider.Field("16.ScanDefaultTxChannel").ValueLong(lngRecordNr) = 2) Then
                        Return False
                    Else
                        Return blnEnabled AndAlso delegateTier.Validator.GetEnabledStatebyUIID(strUIID, lngRecordNr)
                    End If
                Else
                    Return False
                End If
            Case "GROUPSLEEPTIME_T9K"
                Return (objTier.CurrentProvider.Items(16).Fields("GroupType").ValueLong(lngRecordNr) = 0)
            Case "T99TABLEFORMAT_T9K"
                ' Table format and group type need a real record, so record numbers below 1
                ' disable them.
                Return (lngRecordNr > 0)
            Case "GROUPTYPE_T9K"
                Return (lngRecordNr > 0)
            Case "DSDBM_STARTUP_GROUP_UI", "DSDBM_STARTUP_ZONE_ID"
                Return gobjLocalTier.ScanGroups.GetEnabledStartupGroup(objTier, lngRecordNr)
            Case "EMCYCLINGANI"
                'K0337 Passing record number - this gets called when multiple records exist
                Return gobjLocalTier.Networks.CyclingAniEnabled(objTier, lngRecordNr)
            Case "DSDBM_PROG_GROUP_ENABLED"
                ' Both operands are evaluated because And does not short-circuit, so the group
                ' type is read even for a record number below 1.
                Return ((lngRecordNr > 0) And (objTier.CurrentProvider.Field("GROUPTYPE_T9K").ValueLong(lngRecordNr) = 0))
            Case "DSDBM_SELCALL_USE_STATUS_LABELS"
                ' Disabled only when the status list disallows labels and the current system is
                ' not the home system. Either condition alone keeps it editable.
                If (gobjLocalTier.Statuses.EnabledStateUseLabels(objTier, lngRecordNr) = False) AndAlso Not gobjLocalTier.SelcallUtils.IsCurrentSystemHomeSystem(objTier, -1) Then
                    Return (False)
                Else
                    Return (True)
                End If
            Case "DSDBM_MPT_SINGLE_PRESS_PTT_CALL1"
                Return (objTier.CurrentProvider.Field("PTTPressCallSetup1_t9k").ValueLong(lngRecordNr) = 1)
            Case "DSDBM_MPT_SINGLE_PRESS_PTT_CALL2"
                Return (objTier.CurrentProvider.Field("PTTPressCallSetup2_t9k").ValueLong(lngRecordNr) = 1)
            Case "DSDBM_MPT_SINGLE_PRESS_PTT_CALL3"
                Return (objTier.CurrentProvider.Field("PTTPressCallSetup3_t9k").ValueLong(lngRecordNr) = 1)
            Case "DSDBM_53_ZONE_ID", "DSDBM_53_CHANNEL_NUMBER"
                With objTier.CurrentProvider
                    blnEnabled = ((.Field("EmchannelType").ValueLong(lngRecordNr) > 0) And (.Field("EmergencyEnabled").ValueLong(lngRecordNr) = 1))
                End With
            Case "DSDBM_GPSPOLL_RESPONSE_ZONE_ID", "DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR"
                With objTier.CurrentProvider
                    blnEnabled = ((.Field("GPSPollResponseChannelType").ValueLong(lngRecordNr) > 0) And (.Field("GPSEnabled").ValueLong(lngRecordNr) = 1))
                End With
            Case "DSDBM_MPT_SOS_NUM_RETRIES", "DSDBM_MPT_SOS_CALL_TIME_LIMIT", "DSDBM_MPT_SOS_TX_TIME", "DSDBM_MPT_SOS_RX_TIME", "DSDBM_MPT_SOS_MUTE"
                ' The SOS sub-settings need the SOS option set to 1 and also editable. The second
                ' check asks objTier's own validator, so the rule for
                ' DSDBM_MPT_EMERGENCY_CALLS_ARE_SOS below is applied again.
                If objTier.CurrentProvider.Field("DSDBM_MPT_EMERGENCY_CALLS_ARE_SOS").ValueLong(lngRecordNr) = 1 AndAlso objTier.Validator.GetEnabledStatebyUIID("DSDBM_MPT_EMERGENCY_CALLS_ARE_SOS", lngRecordNr) Then
                    Return True
                End If
                Return False
            Case "DSDBM_MPT_EMERGENCY_CALLS_ARE_SOS"
                With objTier.CurrentProvider.Items(115)
                    ' The SOS option is disabled only when no prime emergency address number or
                    ' ident is set (both <= 0) and the dial string field is absent or empty. Any
                    ' one of the three enables it.
                    If .Fields("DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM").ValueLong(lngCurrentMPTNetwork) <= 0 AndAlso .Fields("DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT").ValueLong(lngCurrentMPTNetwork) <= 0 Then
                        If Not .Fields.Exists("DSDBM_MPT_EMERGENCY_DIAL_STRING") OrElse String.IsNullOrEmpty(.Fields("DSDBM_MPT_EMERGENCY_DIAL_STRING").ValueString(lngCurrentMPTNetwork)) Then
                            Return False
                        End If
                    End If
                    Return True
                End With
            Case "DSDBM_HOME_ZONE_ID", "DSDBM_HOME_CHANNEL_NR"
                ' Enabled only when at least one key action in item 1108 is set to the home
                ' channel action.
                Return objTier.CurrentProvider.Items("1108").CountMatchesString("Action", TerminalSupportSoftwareResources.Properties.Resources.HomeChannel) > 0
            Case "DSDBM_PRESET_ZONE_ID", "DSDBM_PRESET_CHANNEL_NR"
                Return objTier.CurrentProvider.Items("1108").CountMatchesString("Action", TerminalSupportSoftwareResources.Properties.Resources.PresetChannel) > 0
            Case "DSDBM_CHANNEL_PRESET_CALL_NR"
                Return objTier.CurrentProvider.Items("1108").CountMatchesString("Action", TerminalSupportSoftwareResources.Properties.Resources.SendChannelPresetCall) > 0
            Case "DSDBM_NETWORK_PRESET_CALL_NR"
                ' Either of the two network preset call actions enables the call number.
                Return objTier.CurrentProvider.Items("1108").CountMatchesString("Action", TerminalSupportSoftwareResources.Properties.Resources.SendNetworkPresetCall) > 0 _
                Or objTier.CurrentProvider.Items("1108").CountMatchesString("Action", TerminalSupportSoftwareResources.Properties.Resources.SendNetworkPresetCallExternalCall) > 0
            Case "DSDBM_CONV_MENU_STRING", "DSDBM_TRUNKED_MENU_STRING"
                Return gobjLocalTier.MenuEdit.LabelEditEnabled(objTier, strUIID, lngRecordNr)
            Case "DSDBM_CONV_MENU_ENABLED", "DSDBM_TRUNKED_MENU_ENABLED"
                Return gobjLocalTier.MenuEdit.CheckBoxEnabled(objTier, strUIID, lngRecordNr)
            Case "DSDBM_MPT_DTMF_DIALLING_STANDARD_TONE_PERIOD", "DSDBM_MPT_DTMF_DIALLING_SPECIAL_TONE_PERIOD", "DSDBM_MPT_DTMF_DIALLING_INTERTONE_GAP_PERIOD", "DSDBM_MPT_DTMF_DIALLING_LEAD_IN_DELAY", "DSDBM_MPT_DTMF_DIALLING_INTERTONE_TX_HOLD_TIME"
                Return (gobjLocalTier.MPT.IsMptDtmfOverdialEnabled(objTier.CurrentProvider, lngRecordNr))
            Case "DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS", "DSDBM_MPT_ALERT_SPEECH_GROUP_CALLS"
                Return objTier.CurrentProvider.Field("DSDBM_MPT_ALERT_SPEECH_CALLS").ValueLong(lngRecordNr) = 1
            Case "DSDBM_MPT_ALERT_SPEECH_NON_EMERGENCY_CALLS", "DSDBM_MPT_ALERT_SPEECH_EMERGENCY_CALLS", "DSDBM_MPT_ALERT_SPEECH_INCLUDE_CALLS"
                Return objTier.CurrentProvider.Field("DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS").ValueLong(lngRecordNr) = 1
            Case "DSDBM_MPT_ALERT_NPD_NON_EMERGENCY_CALLS", "DSDBM_MPT_ALERT_NPD_EMERGENCY_CALLS"
                Return objTier.CurrentProvider.Field("DSDBM_MPT_ALERT_NPD_CALLS").ValueLong(lngRecordNr) = 1
            Case "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS", "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_GROUP_CALLS"
                Return objTier.CurrentProvider.Field("DSDBM_MPT_EXTERNAL_ALERT_SPEECH_CALLS").ValueLong(lngRecordNr) = 1
            Case "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_NON_EMERGENCY_CALLS", "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_EMERGENCY_CALLS", "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INCLUDE_CALLS"
                Return objTier.CurrentProvider.Field("DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS").ValueLong(lngRecordNr) = 1
            Case "DSDBM_MPT_EXTERNAL_ALERT_NPD_NON_EMERGENCY_CALLS", "DSDBM_MPT_EXTERNAL_ALERT_NPD_EMERGENCY_CALLS"
                Return objTier.CurrentProvider.Field("DSDBM_MPT_EXTERNAL_ALERT_NPD_CALLS").ValueLong(lngRecordNr) = 1
            Case "DSDBM_ELIPSOID_DEFINITION", "DSDBM_TRANSVERSE_MERCATOR"
                blnEnabled = (objTier.CurrentProvider.HeadPartition.Items(102).Fields("DSDBM_UTM_ENABLED").ValueLong(1) = 1)
            Case "DSDBM_UTM_SEMI_MAJOR_AXIS_VALUE", "DSDBM_UTM_INVERSE_FLATTENING_VALUE"
                With objTier.CurrentProvider.HeadPartition.Items(102)
                    ' Custom axis values apply only with UTM on and ellipsoid definition 0. Any
                    ' other definition supplies them.
                    blnEnabled = (.Fields("DSDBM_UTM_ENABLED").ValueLong(1) = 1) And (.Fields("DSDBM_ELIPSOID_DEFINITION").ValueLong(1) = 0)
                End With
            Case "DSDBM_UTM_CENTRAL_SCALE_FACTOR", "DSDBM_UTM_FALSE_EASTING", "DSDBM_UTM_FALSE_NORTHING", "DSDBM_UTM_CENTRAL_MERIDIAN", "DSDBM_UTM_ZONE_WIDTH"
                With objTier.CurrentProvider.HeadPartition.Items(102)
                    ' Projection parameters apply only with UTM on and transverse mercator setting
                    ' 0.
                    blnEnabled = (.Fields("DSDBM_UTM_ENABLED").ValueLong(1) = 1) And (.Fields("DSDBM_TRANSVERSE_MERCATOR").ValueLong(1) = 0)
                End With
            Case "DSDBM_MPT_AVL_MESSAGE_TYPE", "DSDBM_MPT_AVL_STATUS_POLL"
                Return gobjLocalTier.GPS.ShouldEnableMPTDataFields(objTier, lngRecordNr)
            Case "DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID", "DSDBM_MPT_AVL_PREFIX", "DSDBM_MPT_AVL_IDENT", "DSDBM_MPT_AVL_SDM_POLL"
                Return gobjLocalTier.GPS.GpsSerialPortOrGpsSimulationEnabled(objTier.CurrentProvider)
            Case "DSDBM_MPT_GPS_ERROR_RETRY_PERIOD", "DSDBM_MPT_GPS_RETRY_ATTEMPTS", "DSDBM_MPT_AVL_SRC_PREFIX", "DSDBM_MPT_AVL_SRC_IDENT", "DSDBM_MPT_AVL_STARTUP_MESSAGE_PREFIX", "DSDBM_MPT_AVL_STARTUP_MESSAGE_IDENT"
                Return (gobjLocalTier.GPS.GpsSerialPortOrGpsSimulationEnabled(objTier.CurrentProvider) AndAlso gobjLocalTier.GPS.IsAnyMptDmrProfileAssigned(objTier.CurrentProvider, lngRecordNr))
            Case "GPSSERIALPORT"
                Return objTier.CurrentProvider.Items(69).Fields("DSDBM_GPS_SERIAL_PORT_ENABLED").ValueLong(1) = 1
            Case "GPSBAUDRATE"
                With objTier.CurrentProvider.Items(69)
                    ' AndAlso binds tighter than OrElse. Baud rate is disabled when the GPS serial
                    ' port is off, or when a non-mobile tier uses port 2. For example, a mobile
                    ' tier on port 2 with the port enabled stays editable.
                    If .Fields("DSDBM_GPS_SERIAL_PORT_ENABLED").ValueLong(1) <> 1 OrElse Not IsMobileTier(objTier.CurrentTierInfo.TierName) AndAlso .Fields("GPSSerialPort").ValueLong(1) = 2 Then
                        Return False
                    Else
                        Return True
                    End If
                End With
            Case "GPSCONNECTIONTIMEOUT"
                Return gobjLocalTier.GPS.IsConnectionTimeoutEditable(objTier)
            Case "DSDBM_MPT_AVL_STATUS_VALUE"
                If gobjLocalTier.GPS.ShouldEnableMPTDataFields(objTier, lngRecordNr) AndAlso objTier.CurrentProvider.Items(125).Fields("DSDBM_MPT_AVL_STATUS_POLL").ValueLong(lngRecordNr) = 1 Then
                    Return True
                Else
                    Return False
                End If
            Case "DSDBM_MPT_AVL_NPD_POLL"
                If gobjLocalTier.GPS.ShouldEnableMPTDataFields(objTier, lngRecordNr) AndAlso objTier.CurrentProvider.Items(125).Fields("DSDBM_MPT_TDP").ValueLong(lngRecordNr) = 1 Then
                    Return True
                Else
                    Return False
                End If
            Case "DSDBM_MPT_NPD_FOR_AVL_ONLY"
                ' Each IIf yields 1 or 0, so the bitwise And is 1 only when the NPD poll, the MPT
                ' data fields and TDP are all on. The 1 or 0 result converts to the Boolean return
                ' value.
                Return (IIf(objTier.CurrentProvider.Items(125).Fields("DSDBM_MPT_AVL_NPD_POLL").ValueLong(lngRecordNr) = 1 AndAlso gobjLocalTier.GPS.ShouldEnableMPTDataFields(objTier, lngRecordNr), 1, 0) And IIf(objTier.CurrentProvider.Items(125).Fields("DSDBM_MPT_TDP").ValueLong(lngRecordNr) = 1, 1, 0))
            Case "DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED"
                Return objTier.CurrentProvider.Field("DSDBM_LISTEN_IN_ENABLED").ValueLong(1) = 1
            Case "DSDBM_TDMA_CHANNEL_SCRAMBLER"
                'TT 1694 Remove Scrambling modes
                With objTier.CurrentProvider
                    Dim modulationScheme As Integer = .Field("DSDBM_TDMA_MOD_SCHEME").ValueLong(lngRecordNr)
                    Return (modulationScheme <> dsdbm_tdmaModulScheme_t.CQPSK And modulationScheme <> dsdbm_tdmaModulScheme_t.QPSK_INVERTED_DATA)
                End With
            Case "DSDBM_FCC_COMPLIANT"
                With objTier.CurrentProvider

                    ' Only band value 8 enables the setting.
                    If objTier.CurrentProvider.Items(34).Fields("Band_t9k").ValueLong(lngRecordNr) = 8 Then
                        'Block Scrambling for UHF channels becuase of FCC compliance
                        Return True
                    Else
                        Return False
                    End If
                End With
            Case "DSDBM_SPECS_ECONOMY_MODE_LEVEL"
                Return objTier.CurrentProvider.Field("DSDBM_ECONOMY_MODE_ENABLED").ValueLong(lngRecordNr) = 1
            Case "DSDBM_16WAY_SELECTOR_OPERATION", "DSDBM_16WAY_SELECTOR_OPERATION_VIRTUAL"
                Return objTier.CurrentProvider.Field("DSDBM_16WAY_SELECTOR_ASSIGNMENT").ValueLong(1) = 1
            Case "DSDBM_3WAY_SELECTOR_OPERATION", "DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT" 'K227 New values added
                ' Selector assignment 4 enables operation and zone assignment. The switch values
                ' below also need zone assignment 2.
                Return objTier.CurrentProvider.Field("DSDBM_3WAY_SELECTOR_ASSIGNMENT").ValueLong(1) = 4
            Case "DSDBM_3WAY_SWITCH_VALUE_A", "DSDBM_3WAY_SWITCH_VALUE_B", "DSDBM_3WAY_SWITCH_VALUE_C" 'K227 New values added
                Return objTier.CurrentProvider.Field("DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT").ValueLong(1) = 2 And objTier.CurrentProvider.Field("DSDBM_3WAY_SELECTOR_ASSIGNMENT").ValueLong(1) = 4
            Case "DSDBM_LONEWORKER_EMERGENCY_TYPE", "DSDBM_LONEWORKER_MONITOR_TYPE", "DSDBM_LONEWORKER_ENABLE_DISPLAY"
                Return objTier.CurrentProvider.Field("DSDBM_LONEWORKER_STARTUP").ValueLong(lngRecordNr) <> 0
            Case "DSDBM_LONEWORKER_CHECKING_TIME", "DSDBM_LONEWORKER_RESET_TIME", "DSDBM_LONEWORKER_DELAY_TIME", "DSDBM_MANDOWN_CHECKING_TIME", "DSDBM_MANDOWN_RESET_TIME", "DSDBM_MANDOWN_DELAY_TIME"
                Return gobjLocalTier.LoneWorker.ShouldLoneWorkerFieldBeEnabled(objTier.CurrentProvider, strUIID, lngRecordNr)
            Case "DSDBM_DATA_CCDI_CHANNEL_PROGRESS_MESSAGES_ENABLED", "DSDBM_DATA_CCDI_KEYACTION_PROGRESS_MESSAGES_ENABLED"
                Return (objTier.CurrentProvider.Items(9).Fields("CCDIPROGRESSMESSAGEENABLED").ValueLong(1) = 1)
            Case "DSDBM_EXTN_ALERT_IS_PERSISTENT"
                Return objTier.CurrentProvider.Items(34).Fields("DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP").ValueLong(1) = 0
            Case "DSDBM_GROUP_MEMBER_IS_EDITABLE"
                ' Group members are checked against the group in CURRENTSCANGROUP record 1, not
                ' lngRecordNr. Scan type 2 blocks member editing.
                Dim lngChan As Integer = objTier.CurrentProvider.Field("CURRENTSCANGROUP").ValueLong(1)
                Return objTier.CurrentProvider.Items(16).Fields("DSDBM_PROG_GROUP_ENABLED").ValueLong(lngChan) = 1 And (objTier.CurrentProvider.Items(16).Fields("ScanType").ValueLong(lngChan) <> 2)
            Case "DSDBM_GROUP_MEMBER_TYPE"
                Return False
            Case "DSDBM_GROUP_CHANNEL_NR", "DSDBM_GROUP_CHANNEL_ZONE_ID"
                ' Uses the same current scan group as member editing, so scan type 2 also locks
                ' the member channel and zone.
                Dim lngChan As Integer = objTier.CurrentProvider.Field("CURRENTSCANGROUP").ValueLong(1)
                Return (objTier.CurrentProvider.Items(16).Fields("ScanType").ValueLong(lngChan) <> 2)
            Case "PERMANENTDELETEP2CHANNEL"
                ' Editable unless dual priority scan is NORMAL or SEL_RECEIVE control.
                Return (objTier.CurrentProvider.Items(16).Fields("DualPriorityScan").ValueLong(lngRecordNr) <> dsd16WayScan_t.DUAL_PRIORITY_CONTROL_NORMAL) And (objTier.CurrentProvider.Items(16).Fields("DualPriorityScan").ValueLong(lngRecordNr) <> dsd16WayScan_t.DUAL_PRIORITY_CONTROL_SEL_RECEIVE)
            Case "DSDBM_NETWORK_ANILIST_LABEL"
                Return objTier.CurrentProvider.Field("SignallingType").ValueLong(lngRecordNr) = dsdbm_sigType_t.MDC AndAlso objTier.CurrentProvider.Field("DSDBM_NETWORK_MDC_DECODE_ENABLED").ValueLong(lngRecordNr) = 1
            Case "DSDBM_NETWORK_MDC_DECODE_ENABLED"
                Return objTier.CurrentProvider.Items(21).Fields("SignallingType").ValueLong(lngRecordNr) = dsdbm_sigType_t.MDC
            Case "DEFERREDCALLING_T9K"
                Return (objTier.CurrentProvider.Field("SignallingType").ValueLong(lngRecordNr) = 1)
            Case "DSDBM_NETWORK_DEFERRED_CALLING_TIMEOUT"
                Return (objTier.CurrentProvider.Items(21).Fields("DeferredCalling").ValueLong(lngRecordNr) = 1)
            Case "DSDBM_UI_DYNAMIC_VOLUME_LEVEL"
                Return (objTier.CurrentProvider.Field("AudibleIndicatorsLevel").ValueLong(1) = 0)
            Case "DSDBM_TRUNKED_NETWORK_TYPE"
                ' The trunked network type is fixed only for the tier named exactly TM8200.
                Return objTier.TierName <> "TM8200"
            Case "DSDBM_MPT_TJ", "DSDBM_MPT_TT", "DSDBM_MPT_TP", "DSDBM_MPT_TW", "DSDBM_MPT_TC", "DSDBM_MPT_TD", "DSDBM_MPT_NW", "DSDBM_MPT_ND1", "DSDBM_MPT_ND2", "DSDBM_MPT_NR", "DSDBM_MPT_NE"
                'TT 1927 Only enable the fields if the Trunked Network type is currently set to MPT 1327 
                Dim mptType As Integer = gobjLocalTier.MPT.GetCurrentNetworkType(objTier.CurrentProvider)
                ' MPT timers are enabled for both T99 baud rates. The DMR timers below are enabled
                ' for DMR and for T99 1800 baud, so 1800 baud enables both sets.
                If mptType = dsdbm_trunked_network_type_t.T99_1200_BAUD Or mptType = dsdbm_trunked_network_type_t.T99_1800_BAUD Then
                    Return True
                Else
                    Return False
                End If
            Case "DSDBM_DMR_TJ", "DSDBM_DMR_TT", "DSDBM_DMR_TW", "DSDBM_DMR_TC", "DSDBM_DMR_TD", "DSDBM_DMR_NW", "DSDBM_DMR_ND1", "DSDBM_DMR_ND2", "DSDBM_DMR_NR", "DSDBM_DMR_NE"
                Dim mptType As Integer = gobjLocalTier.MPT.GetCurrentNetworkType(objTier.CurrentProvider)
                ' Shares the T99 1800 baud case with the MPT timers above.
                If mptType = dsdbm_trunked_network_type_t.DMR Or mptType = dsdbm_trunked_network_type_t.T99_1800_BAUD Then
                    Return True
                Else
                    Return False
                End If
            Case "DSDBM_MDC_TONE_BLANKING_ENABLED"
                Return objTier.CurrentProvider.Field("SignallingType").ValueLong(lngRecordNr) = dsdbm_sigType_t.MDC AndAlso objTier.CurrentProvider.Field("DSDBM_NETWORK_MDC_DECODE_ENABLED").ValueLong(lngRecordNr) = 1
            Case "DSDBM_NETWORK_AUDIBLE_SIDETONES"
                With objTier.CurrentProvider.Items(21).Fields("SignallingType")
                    Return (.ValueLong(lngRecordNr) = dsdbm_sigType_t.MET) Or (.ValueLong(lngRecordNr) = dsdbm_sigType_t.DTMF)
                End With
            Case "INCLUDEPTTSIGNALLINGWITHPTT_T9K", "INCLUDEPTTSIGNALLINGWITHEPTT1_T9K", "INCLUDEPTTSIGNALLINGWITHEPTT2_T9K"
                ' JPEX-1325
                Return gobjLocalTier.ChannelProfiles.IsPttSignallingConfigured(objTier.CurrentProvider, lngRecordNr)
            Case "ANISUPPRESSIONTIME_T9K"
                blnEnabled = gobjLocalTier.ChannelProfiles.IsPttSignallingConfiguredToAni(objTier.CurrentProvider, lngRecordNr)
            Case "DSDBM_16_WAY_POSITION", "DSDBM_16_WAY_CHANNEL_LABEL", "DSDBM_16_WAY_POINTER_1", "DSDBM_16_WAY_CHANNEL_ID"
                blnEnabled = gobjLocalTier.Selectors.OnGetEnabledState(objTier, strUIID, lngRecordNr)
            Case "DSDBM_3WAY_SWITCH_ENABLED_STATE_A", "DSDBM_3WAY_SWITCH_ENABLED_STATE_B", "DSDBM_3WAY_SWITCH_ENABLED_STATE_C", "DSDBM_3WAY_SCANNING_ZONEID", "DSDBM_3WAY_SCANNING_GROUP_NUMBER"
                ' The three-way switch states and scanning targets apply only when the selector
                ' assignment is 5.
                blnEnabled = (objTier.CurrentProvider.Items(220).Fields("DSDBM_3WAY_SELECTOR_ASSIGNMENT").ValueLong(1) = 5)
            ' On mobile tiers both selector key types are written back to 0 and the field is
            ' disabled, so merely asking the enabled state changes stored data.
            Case "DSDBM_3WAY_KEYTYPE", "DSDBM_16WAY_KEYTYPE"
                If IsMobileTier(objTier.CurrentTierInfo.TierName) Then
                    objTier.CurrentProvider.Field("DSDBM_3WAY_KEYTYPE").ValueLong(1) = 0
                    objTier.CurrentProvider.Field("DSDBM_16WAY_KEYTYPE").ValueLong(1) = 0
                    blnEnabled = False
                Else
                    If strUIID = "DSDBM_3WAY_KEYTYPE" Then
                        Dim lngSelector As Integer
                        lngSelector = objTier.CurrentProvider.Items(220).Fields("DSDBM_3WAY_SELECTOR_ASSIGNMENT").ValueLong(1)
                        ' Selector assignments 2 and 3 disable the three-way key type. The 16-way
                        ' key type stays enabled on non-mobile tiers.
                        blnEnabled = Not ((lngSelector = 3) Or (lngSelector = 2))
                    End If
                End If
            ' Function key 4 keeps its key type only on DMR, mobile or APCO Phase 2 tiers. On any
            ' other tier the stored value is reset to 0 and the field is disabled.
            Case "DSDBM_FUNCTIONKEY4_KEYTYPE"
                If Not IsDMRTier(objTier.CurrentTierInfo.TierName) AndAlso Not IsMobileTier(objTier.CurrentTierInfo.TierName) AndAlso Not IsApcoPhase2Tier(objTier.CurrentTierInfo.TierName) Then
                    objTier.CurrentProvider.Field("DSDBM_FUNCTIONKEY4_KEYTYPE").ValueLong(1) = 0
                    Return False
                End If

                Return True
            Case "RESUMESCANWHENPUTONHOOK_T9K", "DSDBM_GROUP_OFF_HOOK_SUSPEND_DURATION"
                ' Off-hook scan resume settings are disabled on non-mobile tiers and also while
                ' off-hook scanning is enabled.
                If Not IsMobileTier(objTier.CurrentTierInfo.TierName) OrElse gobjLocalTier.ScanGroups.IsOffHookScanningEnabled(objTier.CurrentProvider, lngRecordNr) Then
                    Return False
                Else
                    Return True
                End If
            Case "OFFHOOKSCAN_T9K"
                blnEnabled = (IsMobileTier(objTier.CurrentTierInfo.TierName))
            Case "NOISEBLANKER_T9K", "DSDBM_TDMA_CHANNEL_NOISE_BLANKER_ENABLED"
                Return gobjLocalTier.NoiseBlanker.GetNoiseBlankerEnabledState(objTier.CurrentProvider)
            Case "CONFIDENCETONES"
                Return Not gobjLocalTier.Tones.IsConfidenceTonesLevelSetToIndicatorLevel(objTier.CurrentProvider)
            Case "CALLIDS"
                Return (gobjLocalTier.CallLists.ListExists(objTier.currentprovider))
            Case "STATUSIDS"
                Return (gobjLocalTier.StatusLists.ListExists(objTier.currentprovider))
            Case "TALKGROUPS"
                'T99 9K fleet
                Return (gobjLocalTier.Talkgroups.ListExists(objTier.currentprovider))
            Case "DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION"
                Return (gobjLocalTier.StatusSendOptions.TxDestinationEnabled(objTier.CurrentProvider, lngRecordNr))
            Case "DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST"
                Return (gobjLocalTier.StatusSendOptions.StrappedIndividualDestEnabled(objTier.CurrentProvider, lngRecordNr))
            Case "DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE", "DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE"
                Return (gobjLocalTier.StatusSendOptions.StatusUpdateRxTxEnabled(objTier.CurrentProvider, lngRecordNr))
            Case "DSDBM_NETWORK_STATUS_UPDATE_CONFIRMED"
                Return gobjLocalTier.StatusSendOptions.StatusSendOptionsEnabled(objTier.CurrentProvider, lngRecordNr)
            Case "DSDBM_NETWORK_INDIVIDUAL_CALL_CONFIRMED"
                Return gobjLocalTier.CallLists.IsIndividualCallTxEnabled(objTier.CurrentProvider, lngRecordNr)
            Case "DSDBM_SCAN_THRESHOLD_HARD", "DSDBM_SCAN_THRESHOLD_CITY", "DSDBM_SCAN_THRESHOLD_COUNTRY"
                Return objTier.CurrentProvider.Field("DSDBM_OVERRIDE_CAL_SCAN_THRESHOLDS").ValueLong(1) = 1
            Case "DSDBM_AUDIBLE_INDICATORS_OPTION"
                Return gobjLocalTier.AudibleIndicators.CanSelectIndicatorOption(objTier.CurrentProvider, lngRecordNr)
            Case "DSDBM_MIC_SENSITIVITY_LEVEL"
                Return gobjLocalTier.Audio.IsProgrammableMicSensitivityEnabled(objTier.CurrentProvider)
            Case "DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL", _
                "DSDBM_GPS_LOCATION_SERVICES_SEND_ON_PTT_BEHAVIOR", "DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT", _
                "DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME", "DSDBM_GPS_ALLOW_AUTO_REPORT_WITHOUT_FIX", _
                "DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL", "DSDBM_GPS_AUTO_REPORT_DELTA_ALTITUDE_THRESHOLD", _
                "DSDBM_GPS_AUTO_REPORT_DELTA_BEARING_THRESHOLD", "DSDBM_GPS_AUTO_REPORT_SEND_ON_STARTUP", _
                "DSDBM_GPS_AUTO_REPORT_SEND_ON_CHANNEL_OR_NETWORK_CHANGE", "DSDBM_GPS_AUTO_REPORT_SEND_WHEN_GPS_FIX_FIRST_LOST", _
                "DSDBM_GPS_AUTO_REPORT_STATIONARY_CONDITION_TIME_THRESHOLD"
                Return gobjLocalTier.GPS.IsGpsAvailable(objTier.CurrentProvider)
            Case "DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION"
                Return gobjLocalTier.GPS.IsGpsAvailable(objTier.CurrentProvider) AndAlso gobjLocalTier.GPS.IsPeriodicReportingEnabled(objTier.CurrentProvider, lngRecordNr)
            Case "AUTODISTANCESPEEDTHRESHOLDS"
                Return gobjLocalTier.GPS.IsGpsAvailable(objTier.CurrentProvider) AndAlso gobjLocalTier.GPS.ProfileExists(objTier.CurrentProvider)
            Case "DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_ID"
                Return gobjLocalTier.ChannelProfiles.IsGpsReportingEnabledForProfile(objTier.CurrentProvider, lngRecordNr, gobjLocalTier.GPS)
            Case "DSDBM_CLOCK_FORMAT", "DSDBM_DATE_FORMAT"
                Return objTier.CurrentProvider.Field("DSDBM_CLOCK_ENABLED").ValueLong(1) = 1
            Case "DSDBM_SYNC_CLOCK_FROM_GPS"
                Return gobjLocalTier.Clock.ShouldSyncRtcFromGpsBeEnabled(objTier.CurrentProvider)
            Case "DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING"
                Return gobjLocalTier.RadioSpecifications.IsAllowProgModeWhileInhibitedEnabled(objTier.CurrentProvider)
            Case Else
                ' Fields with no rule of their own take the delegate tier's answer for the same
                ' record.
                Return delegateTier.Validator.GetEnabledStatebyUIID(strUIID, lngRecordNr)
        End Select
        Return blnEnabled
    End Function

#End Region

End Module
