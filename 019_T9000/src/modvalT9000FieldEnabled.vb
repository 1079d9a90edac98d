Imports DorteTia.VB6Library
Imports XpaCore
Imports T9000.cpcvga_GPSActivation_t
Imports TerminalSupportSoftwareResources.Properties
Imports XpaCore.CommonGlobals


Module modvalT9000FieldEnabled

    ''' <summary>Identify if a field is enabled</summary>
    Public Function GetEnabledStateByUIID(ByVal objTier As Types.Itier, ByVal strUIID As String, Optional ByVal lngRecordNr As Integer = 1) As Boolean

        ' Default result. Any UIID not listed in the Select Case stays enabled.
        GetEnabledStateByUIID = True

        ' A record number of zero disables every field before the provider is read.
        If lngRecordNr = 0 Then
            GetEnabledStateByUIID = False
            Exit Function
        End If

        ' Check Partitioned fields 
        With objTier.CurrentProvider
            ' Network-level fields below are indexed with lngNetworkNr and record-level fields
            ' with lngRecordNr. Swapping the index changes which record's setting decides the
            ' result.
            Dim lngNetworkNr As Integer = .Field("CurrentNetworkNr").ValueLong
            Dim lngChannelNr As Integer = .Field("CurrentChannelNr").ValueLong
            Dim lngCSNr As Integer = .Field("CurrentSelcallNumber").ValueLong
            Dim lngTmpTone As Integer
            Dim lngChanNetNr As Integer
            ' The UIID is upper-cased, so every Case label must be written in upper case or it
            ' never matches. Select Case runs only the first Case that matches, so a UIID already
            ' listed earlier never reaches a later Case.
            Select Case UCase(strUIID)
                Case "THIRDTONERESET_T9K"
                    ' Enabled unless invalid-call reset is set to 1.
                    GetEnabledStateByUIID = Not (.Field("InvalidCallReset_t9k").ValueLong(lngRecordNr) = 1)

                Case "SDMENCODECALLERIDENABLED"
                    GetEnabledStateByUIID = (.Field("DataSDMOptionsEnabled").ValueLong(lngRecordNr) = 1)

                Case "DSDBM_DATA_CCDI_SDM_TEXT_ONLY_ENABLED"
                    GetEnabledStateByUIID = (.Field("CCDISDMOutputEnabled").ValueLong(lngRecordNr) = 1)

                Case "SIGNALLINGONPTTPRESS_T9K", "SIGNALLINGONPTTRELEASE_T9K"
                    ' Signalling types 1, 2 and 4 enable these. 0 and 3 disable them.
                    GetEnabledStateByUIID = .Field("SignallingType").ValueLong(lngNetworkNr) = 1 Or
                                            .Field("SignallingType").ValueLong(lngNetworkNr) = 2 Or
                                            .Field("SignallingType").ValueLong(lngNetworkNr) = 4
                Case "TONEBLANKINGTIMER"
                    GetEnabledStateByUIID = .Field("SignallingType").ValueLong(lngNetworkNr) = 1

                Case "DATATHSDMODEMENABLED"
                    GetEnabledStateByUIID = (.Field("DataOptionsEnabled").ValueLong(lngRecordNr) = 1)

                Case "THSDLEADOUTDELAY"
                    ' Always disabled, whatever the other settings are.
                    GetEnabledStateByUIID = False

                Case "THSDFORWARDERRORCORRECTION", "THSDLEADINDELAY"
                    GetEnabledStateByUIID = (.Field("DataTHSDModemEnabled").ValueLong(lngRecordNr) = 1)

                Case "SCANTYPE_T9K", "SCANTXCHANNELSELECT_T9K", "SUBAUDSCANNONPRIORITY_T9K"
                    GetEnabledStateByUIID = (.Field("GroupType_t9k").ValueLong(lngRecordNr) = cpcvgr_Scan)

                Case "STOPSCANONPTT_T9K"
                    ' AndAlso skips reading OffHookScan when the group is not a scan group. The
                    ' neighbouring cases use And and read both fields.
                    GetEnabledStateByUIID = (.Field("GroupType_t9k").ValueLong(lngRecordNr) = cpcvgr_Scan AndAlso
                                             .Field("OffHookScan_t9k").ValueLong(lngRecordNr) = 1)

                Case "SCANGROUPDISPLAYINDICATOR_T9K"
                    GetEnabledStateByUIID = (.Field("GroupType_t9k").ValueLong(lngRecordNr) = cpcvgr_Scan And
                                             .Field("ScanType_t9k").ValueLong(lngRecordNr) = 0)

                Case "SCANDEFAULTTXCHANNEL_T9K"
                    GetEnabledStateByUIID = (.Field("GroupType_t9k").ValueLong(lngRecordNr) = cpcvgr_Scan)

                Case "PRIORITYSCAN_T9K"
                    GetEnabledStateByUIID = (.Field("GroupType_t9k").ValueLong(lngRecordNr) = cpcvgr_Scan)

                Case "REVOTEONPTTRELEASE", "VOTEWITHSIGNALLING", "GROUPVOTINGLEADINDELAY_T9K",
                     "REVOTEINTERVAL_T9K", "GROUPVOTE"
                    GetEnabledStateByUIID = (.Field("GroupType_t9k").ValueLong(lngRecordNr) = cpcvgr_Vote)

                Case "RXDECODEONEENABLED_T9K", "RXDECODETWOENABLED_T9K", "GROUPCALLDECODE_T9K",
                     "REPEATERACCESSTONEINDEX_T9K", "LEAD-IN-TONEINDEX_T9K", "REPEATERBURSTINDEX_T9K",
                     "CALLERIDBURSTINDEX_T9K", "TXCALLBURSTINDEX_T9K", "STATUSBURSTINDEX_T9K"
                    ' The network is found from the current channel, not from lngRecordNr. Compare
                    ' DTMFPRESETCALLSEQUENCE, which maps lngRecordNr instead.
                    lngChanNetNr = GetChannelNetworkRecordNr(objTier.CurrentProvider, VB6SpecialMethods.ByVal6(.Field("CurrentChannelNr").ValueLong))
                    GetEnabledStateByUIID = (.Field("SignallingType").ValueLong(lngChanNetNr) = 1)

                Case "DTMFPRESETCALLSEQUENCE"
                    ' lngRecordNr is treated as a channel number here and mapped to its network
                    ' record before SignallingType is read.
                    lngChanNetNr = GetChannelNetworkRecordNr(objTier.CurrentProvider, lngRecordNr)
                    GetEnabledStateByUIID = (.Field("SignallingType").ValueLong(lngChanNetNr) = 2)

                Case "DATATMBAUDRATE", "DATATMFLOWCONTROL", "DATAIGNOREESC", "DSDBM_DATA_UART_WRITE_DELAY"
                    GetEnabledStateByUIID = (.Field("DataOptionsEnabled").ValueLong(lngRecordNr) = 1)

                Case "DATAHSDBAUDRATE", "DATAHSDFLOWCONTROL", "DATATHSDLAYER2ENABLED"
                    GetEnabledStateByUIID = (.Field("DataTHSDModemEnabled").ValueLong(lngRecordNr) = 1)

                Case "MICSELECT1_T9K"
                    ' For each PTT input, mic select, priority and inhibit all follow that input's
                    ' transmission type. Only the Disabled type disables them.
                    GetEnabledStateByUIID = (.Field("PTTTransmissionType1_t9k").ValueLong(lngRecordNr) <> (cpcvgz_ptt_t.cpcvgz_Disabled_t))

                Case "PTTPRIORITY1_T9K"
                    GetEnabledStateByUIID = (.Field("PTTTransmissionType1_t9k").ValueLong(lngRecordNr) <> (cpcvgz_ptt_t.cpcvgz_Disabled_t))

                Case "PTTINHIBITEDBYMICONHOOK1_T9K"
                    GetEnabledStateByUIID = (.Field("PTTTransmissionType1_t9k").ValueLong(lngRecordNr) <> (cpcvgz_ptt_t.cpcvgz_Disabled_t))

                Case "MICSELECT2_T9K"
                    GetEnabledStateByUIID = (.Field("PTTTransmissionType2_t9k").ValueLong(lngRecordNr) <> (cpcvgz_ptt_t.cpcvgz_Disabled_t))

                Case "PTTPRIORITY2_T9K"
                    GetEnabledStateByUIID = (.Field("PTTTransmissionType2_t9k").ValueLong(lngRecordNr) <> (cpcvgz_ptt_t.cpcvgz_Disabled_t))

                Case "PTTINHIBITEDBYMICONHOOK2_T9K"
                    GetEnabledStateByUIID = (.Field("PTTTransmissionType2_t9k").ValueLong(lngRecordNr) <> (cpcvgz_ptt_t.cpcvgz_Disabled_t))

                Case "MICSELECT3_T9K"
                    GetEnabledStateByUIID = (.Field("PTTTransmissionType3_t9k").ValueLong(lngRecordNr) <> (cpcvgz_ptt_t.cpcvgz_Disabled_t))

                Case "PTTPRIORITY3_T9K"
                    GetEnabledStateByUIID = (.Field("PTTTransmissionType3_t9k").ValueLong(lngRecordNr) <> (cpcvgz_ptt_t.cpcvgz_Disabled_t))

                Case "PTTINHIBITEDBYMICONHOOK3_T9K"
                    GetEnabledStateByUIID = (.Field("PTTTransmissionType3_t9k").ValueLong(lngRecordNr) <> (cpcvgz_ptt_t.cpcvgz_Disabled_t))

                Case "TXINHIBIT_T9K"
                    ' The Rx frequency is held as a string. A value that converts to 0 disables Tx
                    ' inhibit.
                    GetEnabledStateByUIID = (CDblLocal(.Field("RxFreq_t9k").ValueString(lngRecordNr)) <> 0)

                Case "MONITORCALLRECEIVED_T9K"
                    ' The signalling type comes from the given record, but the monitor flags come
                    ' from the current network. Types 1 and 3 enable if either sequence has
                    ' monitor on.
                    Select Case .Field("SignallingType").ValueLong(lngRecordNr)
                        Case 1, 3
                            GetEnabledStateByUIID = (.Field("RxSeqOneMonitorOn").ValueLong(lngNetworkNr) = 1 Or
                                                     .Field("RxSeqTwoMonitorOn").ValueLong(lngNetworkNr) = 1)
                        Case Else
                            GetEnabledStateByUIID = False
                    End Select

                Case "MONITORONCALLACK_T9K"
                    Select Case .Field("SignallingType").ValueLong(lngRecordNr)
                        Case 1
                            GetEnabledStateByUIID = True
                        Case Else
                            GetEnabledStateByUIID = False
                    End Select

                Case "EXPECTACK"
                    GetEnabledStateByUIID = (.Field("SignallingType").ValueLong(lngRecordNr) = 1)

                Case "NOACKRETRYNUMBER", "WAITFORACKTIME"
                    GetEnabledStateByUIID = (.Field("ExpectAck").ValueLong(lngNetworkNr) = 1)

                Case "NETWORKTONEBLANKING", "TONEBLANKINGDEACTIVATIONTIMER"
                    GetEnabledStateByUIID = (.Field("ToneBlankingTimer").ValueLong(lngNetworkNr) = 1)

                Case "NETWORKPREEMPHASISESIGNALLING_T9K"
                    ' The value is held as the enum so it can be compared with the named Tone and
                    ' Selcall members.
                    Dim lngSignallingType As cpcvnw_networkType_t = .Field("SignallingType").ValueLong(lngRecordNr)
                    GetEnabledStateByUIID = lngSignallingType = cpcvnw_networkType_t.CPCVNW_T99_NETWORK Or
                                            lngSignallingType = cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK

                Case "SELCALLRMRACKNOWLEDGE", "SELCALLRMRALERT", "SELCALLRMRCALLCLEAR"
                    GetEnabledStateByUIID = (.Field("SignallingType").ValueLong(lngRecordNr) = 1)

                Case "EMCYCLINGALERTTONE"
                    GetEnabledStateByUIID = (.Field("EmergencyEnabled").ValueLong(lngRecordNr) = 1)

                Case "DEFERREDCALLING_T9K"
                    GetEnabledStateByUIID = False

                Case "SUPPRESSPTTPRESSWHENBUSY_T9K"
                    ' This field name carries a "21." prefix. The emergency cases instead reach
                    ' SignallingType through .Items(21). Both address item 21 rather than the
                    ' plain field lookup.
                    GetEnabledStateByUIID = (.Field("21.SignallingOnPTTPress").ValueLong(lngNetworkNr) <> 0)

                Case "NETWORKSIGNALLINGID"
                    GetEnabledStateByUIID = (.Field("SignallingType").ValueLong(lngNetworkNr) <> 0)

                Case "SUBAUDVALIDATE_T9K"
                    GetEnabledStateByUIID = (.Field("SignallingType").ValueLong(lngNetworkNr) = 1 Or
                                             .Field("SignallingType").ValueLong(lngNetworkNr) = 3)

                Case "DATASDMWAITFORACK"
                    ' These data settings are global and always read from record 1, whatever
                    ' lngRecordNr is.
                    GetEnabledStateByUIID = .Field("DataSDMOptionsEnabled").ValueLong(1) = 1 And
                                            .Field("TextSDMAutoAckReception").ValueLong(1) = 1

                Case "AUTOACKTYPE", "AUTOACKDELAY"
                    GetEnabledStateByUIID = (.Field("SignallingType").ValueLong(lngRecordNr) = 1)

                Case "DATASDMAUTOACKDELAY"
                    GetEnabledStateByUIID = .Field("DataSDMOptionsEnabled").ValueLong(1) = 1 And
                                            .Field("TextSDMAutoAckTransmission").ValueLong(1) = 1

                Case "SECURITYPIN1", "SECURITYPIN2", "SECURITYPIN3"
                    ' All three PINs follow the single lock-on-power-up setting in record 1.
                    GetEnabledStateByUIID = .Field("SecurityLockOnPowerUp").ValueLong(1) = 1

                Case "TXLOCKOUTTIMER", "DSDBM_NETWORK_TX_TIMER_POST_TIMEOUT_WARNING_INTERVAL"
                    GetEnabledStateByUIID = (.Field("TxDurationTimer").ValueLong(lngNetworkNr) <> 0)

                Case "RTBPHASESHIFT"
                    GetEnabledStateByUIID = (.Field("ReverseToneBurstDuration_t9k").ValueLong(lngNetworkNr) <> 0)

                Case "TRAILINGANI_T9K"
                    ' Trailing ANI is enabled only while AutoOverBeep is off (0).
                    GetEnabledStateByUIID = (.Field("AutoOverBeep").ValueLong(lngNetworkNr) = 0)

                Case "SCANINCLCURRENTCHAN_T9K"
                    ' Scan types 1 to 3 enable. 0 and any value above 3 disable.
                    GetEnabledStateByUIID = (.Field("ScanType_t9k").ValueLong(lngRecordNr) = 1 Or
                                            .Field("ScanType_t9k").ValueLong(lngRecordNr) = 2 Or
                                            .Field("ScanType_t9k").ValueLong(lngRecordNr) = 3)

                Case "SCANPRESETTXCHANNEL_T9K"
                    ' Only for a scan group with no default Tx channel selected (0).
                    GetEnabledStateByUIID = (.Field("ScanDefaultTxChannel_t9k").ValueLong(lngRecordNr) = 0 And
                                             .Field("GroupType_t9k").ValueLong(lngRecordNr) = cpcvgr_Scan)

                Case "PRIORITY1CHANNEL_T9K", "DUALPRIORITYSCAN_T9K", "NUISANCEDELETEPRIORITY1CHANNELS", "DELETEPRIORITYCHANNELS_T9K"
                    ' Priority scan values 1 and 3 enable. 0, 2 and any other value disable.
                    Select Case .Field("PriorityScan_t9k").ValueLong(lngRecordNr)
                        Case 1, 3
                            GetEnabledStateByUIID = True
                        Case Else
                            GetEnabledStateByUIID = False
                    End Select

                Case "NUISANCEDELETEPRIORITY2CHANNELS", "PRIORITY2CHANNEL_T9K"
                    ' Same rule as priority 1: dual priority values 1 or 3 enable.
                    Select Case .Field("DualPriorityScan_t9k").ValueLong(lngRecordNr)
                        Case 1, 3
                            GetEnabledStateByUIID = True
                        Case Else
                            GetEnabledStateByUIID = False

                    End Select
                Case "SUBAUDSCANPRIORITY_T9K", "CAPTUREDCHANPRISAMPLETIME_T9K", "NONCAPTUREDCHANPRISAMPLETIME_T9K"
                    ' Enabled when either priority scan setting is non-zero.
                    GetEnabledStateByUIID = (.Field("PriorityScan_t9k").ValueLong(lngRecordNr) <> 0 Or
                                            .Field("DualPriorityScan_t9k").ValueLong(lngRecordNr) <> 0)

                Case "BUSYPRIORITYSAMPLETIME_T9K"
                    ' This additionally needs sub-audible scan priority set to 1.
                    GetEnabledStateByUIID = ((.Field("PriorityScan_t9k").ValueLong(lngRecordNr) <> 0 Or
                                            .Field("DualPriorityScan_t9k").ValueLong(lngRecordNr) <> 0) And
                                            .Field("SubaudScanPriority_t9k").ValueLong(lngRecordNr) = 1)

                Case "BASEDONTONESET", "CUSTOMFREQUENCIES0", "CUSTOMFREQUENCIES1", "CUSTOMFREQUENCIES2",
                    "CUSTOMFREQUENCIES3", "CUSTOMFREQUENCIES4", "CUSTOMFREQUENCIES5", "CUSTOMFREQUENCIES6",
                    "CUSTOMFREQUENCIES7", "CUSTOMFREQUENCIES8", "CUSTOMFREQUENCIES9", "CUSTOMFREQUENCIESA",
                    "CUSTOMFREQUENCIESB", "CUSTOMFREQUENCIESC", "CUSTOMFREQUENCIESD", "CUSTOMFREQUENCIESE",
                    "CUSTOMFREQUENCIESF", "GROUPTONE", "REPEATTONE"
                    ' Tone set fields are indexed by the current selcall number, not lngRecordNr.
                    ' Only a frequency-definition tone set allows custom frequencies.
                    GetEnabledStateByUIID = (.Field("TONESET").ValueLong(lngCSNr) = cpcvsl_toneset_t.CPCVSL_TONE_SET_CUSTOM)

                Case "DSDBM_NETWORK_MAX_CYCLING_TIME"
                    GetEnabledStateByUIID = False

                Case "EMCALLOUTTYPE"
                    If .Field("EmergencyEnabled").ValueLong(lngRecordNr) = 1 Then
                        ' Emergency callout needs emergency enabled and a signalling type other
                        ' than 0 or 3, read from item 21 at lngRecordNr.
                        Select Case .Items(21).Fields("SignallingType").ValueLong(lngRecordNr)
                            Case 0, 3
                                GetEnabledStateByUIID = False
                            Case Else
                                GetEnabledStateByUIID = True
                        End Select
                    Else
                        GetEnabledStateByUIID = False
                    End If

                Case "EMCALLOUTNUMBER"
                    ' This also requires the callout type to be Repeat_Indefinitely. And evaluates
                    ' both fields even when emergency is off.
                    If .Field("EmergencyEnabled").ValueLong(lngRecordNr) = 1 And
                        .Field("EmCalloutType").ValueLong(lngRecordNr) = cpcvga_GPSActivation_t.cpcvga_Repeat_Indefinitely Then

                        Select Case .Items(21).Fields("SignallingType").ValueLong(lngRecordNr)
                            Case 0, 3
                                GetEnabledStateByUIID = False
                            Case Else
                                GetEnabledStateByUIID = True
                        End Select
                    Else
                        GetEnabledStateByUIID = False
                    End If

                Case "EMCALLOUTREPEATINTERVAL"
                    ' Starts False, and only the paths below set True. Disabled leaves it False.
                    ' Based_On_Message_Sent enables. Repeat_Indefinitely enables only when more
                    ' than one callout is set, so EmCalloutNumber 1 keeps it disabled and 2
                    ' enables it.
                    GetEnabledStateByUIID = False
                    If .Field("EmergencyEnabled").ValueLong(lngNetworkNr) = 1 Then

                        Select Case .Items(21).Fields("SignallingType").ValueLong(lngRecordNr)
                            Case 0, 3
                                GetEnabledStateByUIID = False
                            Case Else
                                Select Case .Field("EmCalloutType").ValueLong(lngNetworkNr)
                                    ' An empty Case keeps the False set above.
                                    Case cpcvga_GPSActivation_t.cpcvga_Disabled
                                    Case cpcvga_GPSActivation_t.cpcvga_Based_On_Message_Sent
                                        GetEnabledStateByUIID = True
                                    Case cpcvga_GPSActivation_t.cpcvga_Repeat_Indefinitely
                                        If .Field("EmCalloutNumber").ValueLong(lngNetworkNr) > 1 Then
                                            GetEnabledStateByUIID = True
                                        End If
                                End Select
                        End Select
                    End If

                Case "EMCYCLINGNUMBER"
                    GetEnabledStateByUIID = (.Field("EmCyclingType").ValueLong(lngNetworkNr) = cpcvga_Repeat_Indefinitely And
                        .Field("EmergencyEnabled").ValueLong(lngNetworkNr) = 1)

                Case "EMCYCLINGRXTIME", "EMCYCLINGTXTIME"
                    GetEnabledStateByUIID = (.Field("EmCyclingType").ValueLong(lngNetworkNr) <> cpcvga_GPSActivation_t.cpcvga_Disabled And
                                             .Field("EmergencyEnabled").ValueLong(lngNetworkNr) = 1)

                Case "EMCYCLINGTYPE"
                    ' The manual-response field is consulted only when item 21 defines it. When it
                    ' is set (non-zero), the cycling type is disabled. Otherwise the emergency
                    ' enable alone decides.
                    If .Items(21).Fields.Exists("DSDBM_NETWORK_EMERGENCY_MANUAL_RESPONSE_ENABLED") Then
                        GetEnabledStateByUIID = (.Field("EmergencyEnabled").ValueLong(lngNetworkNr) = 1 And
                                 .Field("DSDBM_NETWORK_EMERGENCY_MANUAL_RESPONSE_ENABLED").ValueLong(lngNetworkNr) = 0)
                    Else
                        GetEnabledStateByUIID = (.Field("EmergencyEnabled").ValueLong(lngNetworkNr) = 1)
                    End If

                Case "EMCYTXBEGINTONEFREQ", "EMCYTXENDTONEFREQ", "EMCYTXBEGINTONEDURATION", "EMCYTXENDTONEDURATION"
                    ' If either emergency or the cycling alert tone is off, all four tone fields
                    ' are disabled.
                    If (.Field("EmergencyEnabled").ValueLong(lngNetworkNr) = 0) Or (.Field("EmCyclingAlertTone").ValueLong(lngNetworkNr) = 0) Then
                        GetEnabledStateByUIID = False
                    Else
                        GetEnabledStateByUIID = True
                    End If

                Case "EMCYCLINGNUMBER", "EMCYCLINGRXTIME", "EMCYCLINGTXTIME", "EMCYCLINGALERTTONE", "EMCYCLINGUIID"
                    GetEnabledStateByUIID = (.Field("EmergencyEnabled").ValueLong(lngNetworkNr) = 1)

                Case "EMCYCLINGANI"
                    GetEnabledStateByUIID = (.Field("EmergencyEnabled").ValueLong(lngNetworkNr) = 1 And
                        (.Field("SignallingType").ValueLong(lngNetworkNr) = 1 Or
                        .Field("SignallingType").ValueLong(lngNetworkNr) = 2 Or
                        .Field("SignallingType").ValueLong(lngNetworkNr) = 4))

                Case "EMCHANNELTYPE"
                    GetEnabledStateByUIID = (.Field("EmergencyEnabled").ValueLong(lngNetworkNr) = 1)

                Case "EMTXONHIGHPOWER"
                    GetEnabledStateByUIID = (.Field("EmergencyEnabled").ValueLong(lngNetworkNr) = 1)

                Case "STEALTHTOGGLECYCLING"
                    GetEnabledStateByUIID = (.Field("EmergencyEnabled").ValueLong(lngNetworkNr) = 1) And
                                            (.Field("SignallingType").ValueLong(lngNetworkNr) = 1)

                Case "STEALTHFALSEPOWERDOWN"
                    GetEnabledStateByUIID = (.Field("EmergencyEnabled").ValueLong(lngNetworkNr) = 1)

                Case "EMCHANNEL"
                    ' The emergency channel needs a channel type above 0 as well as emergency
                    ' enabled.
                    GetEnabledStateByUIID = (.Field("EmchannelType").ValueLong(lngNetworkNr) > 0) And
                        (.Field("EmergencyEnabled").ValueLong(lngNetworkNr) = 1)
                Case "NONSTEALTHINDICATOR", "NONSTEALTHTXSIGNALLINGINDICATOR", "NONSTEALTHMUTEAUDIO",
                    "NONSTEALTHFALSEPOWERDOWN", "NONSTEALTHTOGGLECYCLING", "STEALTHINDICATOR",
                    "STEALTHTXSIGNALLINGINDICATOR", "STEALTHMUTEAUDIO"
                    ' These stealth and non-stealth options are always disabled.
                    GetEnabledStateByUIID = False

                Case "AUTOQUIETCOUNTDOWN_T9K"
                    GetEnabledStateByUIID = (.Field("AutoQuietTime_t9k").ValueLong(lngNetworkNr) > 0)

                Case "ACTIONPARAMPRESETCHANNEL"
                    ' Enabled only when this action appears in the "1108.Action" programmable I/O
                    ' list.
                    GetEnabledStateByUIID = (modvalProgIO.IsProgIOActionInList("1108.Action", Resources.PresetChannel, objTier))

                Case "ACTIONPARAMHOMECHANNEL"
                    GetEnabledStateByUIID = (modvalProgIO.IsProgIOActionInList("1108.Action", Resources.HomeChannel, objTier))

                Case "ACTIONPARAMEMERGENCYMODE"
                    GetEnabledStateByUIID = (modvalProgIO.IsProgIOActionInList("1108.Action", Resources.EnterEmergencyMode, objTier))

                Case "ACTIONPARAMTOGGLEMUTEEXTERNALAUDIO"
                    GetEnabledStateByUIID = (modvalProgIO.IsProgIOActionInList("1108.Action", Resources.MuteExternalAudioInput, objTier))

                Case "ACTIONPARAMMUTEAUDIOOUTPUT"
                    GetEnabledStateByUIID = (modvalProgIO.IsProgIOActionInList("1108.Action", Resources.Info_ProgIOMuteAudioOutput, objTier))

                Case "ACTIONPARAMUNMUTEAUDIOOUTPUT"
                    GetEnabledStateByUIID = (modvalProgIO.IsProgIOActionInList("1108.Action", Resources.UnmuteAudioOutputPath, objTier))

                Case "CALLMUTE"
                    Select Case .Field("SignallingType").ValueLong(lngNetworkNr)
                        Case 1, 3
                            GetEnabledStateByUIID = True
                        Case Else
                            GetEnabledStateByUIID = False
                    End Select

                Case "INHIBITPTTWHENCALLINACTIVE_T9K", "INHIBITEPTT1WHENCALLINACTIVE_T9K",
                        "INHIBITEPTT2WHENCALLINACTIVE_T9K"
                    ' This depends on CallMute being non-zero. CallMute itself is only enabled for
                    ' signalling types 1 and 3 (see CALLMUTE).
                    GetEnabledStateByUIID = (.Field("CallMute").ValueLong(lngNetworkNr) <> 0)

                Case "GPSPOLLRESPONSECHANNELTYPE", "GPSSENDONEMERGENCYCALLOUT"
                    GetEnabledStateByUIID = (.Field("GPSEnabled").ValueLong(1) = 1)

                Case "GPSPOLLRESPONSEDELAYTIME", "GPSSDMLEADINDELAY", "GPSALARMCALLOUTINTERVAL",
                    "GPSMAXNUMBERCALLOUTS", "GPSAVLDESPATCHERADDRESS"
                    GetEnabledStateByUIID = (.Field("GPSEnabled").ValueLong(1) = 1)

                Case "GPSPOLLRESPONSECHANNEL"
                    ' The response channel needs GPS on and a channel type of 1.
                    GetEnabledStateByUIID = (.Field("GPSEnabled").ValueLong(1) = 1 And
                                    .Field("GPSPollResponseChannelType").ValueLong(1) = 1)

                Case "CHANNELSIBTENABLED_T9K"
                    Dim lngTmpRecNr As Integer
                    ' The SIBT flag comes from the network of the current channel. Rx/Tx
                    ' signalling comes from lngRecordNr. CInt throws on a blank or non-numeric
                    ' string, and all three operands are evaluated because And does not
                    ' short-circuit.
                    lngTmpRecNr = GetChannelNetworkRecordNr(objTier.CurrentProvider, lngChannelNr)
                    GetEnabledStateByUIID = (CInt(.Field("RxSignalling_t9k").ValueString(lngRecordNr)) = 0 And
                                             CInt(.Field("TxSignalling_t9k").ValueString(lngRecordNr)) = 0 And
                                    .Field("SIBTEnabled_t9k").ValueLong(lngTmpRecNr) = 1)

                Case "SIBTTXCYCLINGENABLED_T9K"
                    ' The SIBT flag comes from lngRecordNr and the emergency flag from the current
                    ' network.
                    GetEnabledStateByUIID = (.Field("SIBTEnabled_t9k").ValueLong(lngRecordNr) = 1 And
                                    .Field("EmergencyEnabled").ValueLong(lngNetworkNr) = 1)

                Case "SIBTTONEPOSITION_T9K", "SIBTFREQUENCY_T9K", "SIBTTONEENCODEDURATION_T9K",
                    "SIBTTONELEADINDELAY_T9K", "SIBTTONELEADOUTDELAY_T9K", "SIBTMINIMUMDECODEDURATION_T9K"
                    GetEnabledStateByUIID = (.Field("SIBTEnabled_t9k").ValueLong(lngRecordNr) = 1)

                Case "T99TONEA_T9K", "T99TONEA2_T9K", "T99TONEA3_T9K", "T99TONEA4_T9K", "T99TONEB_T9K",
                    "T99TONEB2_T9K", "T99TONEB3_T9K", "T99TONEB4_T9K", "T99TONEC_T9K", "T99TONEC2_T9K",
                    "T99TONEC3_T9K", "T99TONEC4_T9K"
                    ' Standard tones are editable only while custom tones are off (0). The custom
                    ' tone cases below need 1.
                    GetEnabledStateByUIID = (.Field("T99Custom_t9k").ValueLong(lngRecordNr) = 0)

                Case "T99TONED_T9K", "T99TONED2_T9K", "T99TONED3_T9K", "T99TONED4_T9K"
                    ' D tones also need table format 1, whereas the A to C tones do not.
                    GetEnabledStateByUIID = (.Field("T99Custom_t9k").ValueLong(lngRecordNr) = 0 And
                            .Field("T99TableFormat_t9k").ValueLong(lngRecordNr) = 1)

                Case "T99CUSTOMTONEA_T9K", "T99CUSTOMTONEA2_T9K", "T99CUSTOMTONEA3_T9K",
                    "T99CUSTOMTONEA4_T9K", "T99CUSTOMTONEB_T9K", "T99CUSTOMTONEB2_T9K",
                    "T99CUSTOMTONEB3_T9K", "T99CUSTOMTONEB4_T9K", "T99CUSTOMTONEC_T9K",
                    "T99CUSTOMTONEC2_T9K", "T99CUSTOMTONEC3_T9K", "T99CUSTOMTONEC4_T9K"
                    GetEnabledStateByUIID = (.Field("T99Custom_t9k").ValueLong(lngRecordNr) = 1)

                Case "T99CUSTOMTONED_T9K", "T99CUSTOMTONED2_T9K", "T99CUSTOMTONED3_T9K",
                     "T99CUSTOMTONED4_T9K"
                    GetEnabledStateByUIID = (.Field("T99Custom_t9k").ValueLong(lngRecordNr) = 1 And
                        .Field("T99TableFormat_t9k").ValueLong(lngRecordNr) = 1)

                Case "T99MINALLCALLTONEPERIOD_T9K", "T99MAXALLCALLTONEPERIOD_T9K"
                    ' All-call periods apply only in table format 0, the opposite of the D tones.
                    GetEnabledStateByUIID = (.Field("T99TableFormat_t9k").ValueLong(lngRecordNr) = 0)

                Case "T99INDIVIDUALCALLRECEIVE_T9K", "T99GROUPCALLRECEIVE_T9K", "T99ALLCALLRECEIVE_T9K"
                    ' The record is mapped to its network. T99 receive options apply only to
                    ' signalling type 3.
                    lngTmpTone = GetChannelNetworkRecordNr(objTier.CurrentProvider, lngRecordNr)
                    GetEnabledStateByUIID = (.Field("SignallingType").ValueLong(lngTmpTone) = 3)

                Case "SIBTENABLED_T9K"
                    ' SIBT is disabled for signalling type 3, the same type that enables the T99
                    ' receive options.
                    GetEnabledStateByUIID = Not (.Field("SignallingType").ValueLong(lngNetworkNr) = 3)

                Case "TEXTSDMAUTOACKTRANSMISSION"
                    GetEnabledStateByUIID = (.Field("DataSDMOptionsEnabled").ValueLong(1) = 1)

                Case "TEXTSDMAUTOACKRECEPTION"
                    GetEnabledStateByUIID = (.Field("DataSDMOptionsEnabled").ValueLong(1) = 1)

                Case "DATAIDENTITY"
                    GetEnabledStateByUIID = (.Field("DataSDMOptionsEnabled").ValueLong(1) = 1)

                Case "GPSSDMCOMPATIBILITY"
                    GetEnabledStateByUIID = (.Field("DataSDMOptionsEnabled").ValueLong(1) = 1)

                Case "AUTOOVERBEEPFREQUENCY"
                    ' The auto over-beep frequency applies only when PTT-release signalling is 2.
                    GetEnabledStateByUIID = (.Field("SignallingOnPTTRelease_t9k").ValueLong(lngRecordNr) = 2)

                Case "PTTGPSSUPPRESSIONTIME"
                    ' Enabled if any of the three send-position options is not 2. Only all three
                    ' set to 2 disables it.
                    GetEnabledStateByUIID = (.Field("GPSNetworkSendPosOnPTT").ValueLong(lngRecordNr) <> 2 Or
                                            .Field("GPSNetworkSendPosOnEPTT1").ValueLong(lngRecordNr) <> 2 Or
                                            .Field("GPSNetworkSendPosOnEPTT2").ValueLong(lngRecordNr) <> 2)

                Case "TAITWIDEBANDMODEM"
                    GetEnabledStateByUIID = (.Field("DataTHSDModemEnabled").ValueLong(lngRecordNr) = 1)

                Case "DSDBM_DATA_THSD_NUMBER_OF_FEC_CODEWORDS"
                    GetEnabledStateByUIID = (.Field("DataTHSDModemEnabled").ValueLong(lngRecordNr) = 1)

                Case "TEXTSDMINDICATOR"
                    GetEnabledStateByUIID = (.Field("DataSDMOptionsEnabled").ValueLong(lngRecordNr) = 1)

                Case "HOOKSWITCHMONITOROVERRIDES_T9K"
                    GetEnabledStateByUIID = (.Field("HookswitchMonitor_t9k").ValueLong(lngRecordNr) = 1)

                Case "ALLOWSDMOVERWRITE"
                    GetEnabledStateByUIID = (.Field("DataSDMOptionsEnabled").ValueLong(1) = 1)

                Case "DSDBM_BACKLIGHT_FOR_RX_VOICE"
                    ' Needs backlight mode 1 and a terminal for which IsMobile is False.
                    GetEnabledStateByUIID = .Field("BacklightMode").ValueLong(1) = 1 And
                        Not IsMobile(objTier)

            End Select
        End With
    End Function

End Module
