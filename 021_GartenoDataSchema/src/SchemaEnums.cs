// Enums that the schema wrappers and their callers name. Their members are the names the callers
// use, numbered in the order they first appear, or valued as the calibration tier's enums of the same name
// or as the tiers' code compares the stored value (start-up on channel 1, on group 2).
namespace Garteno.DataSchema
{
    /// <summary>
    /// Members are numbered 0 to 12 in declaration order, one value each with no aliases, so each
    /// name maps to exactly one stored number and back. DSDBM_AS_ASSIGNED_IN_MATRIX takes 0, which
    /// makes it the value of default(dsdbm_mptGroupIsSubscribed_t) and of an unset field of this
    /// type.
    /// </summary>
    public enum dsdbm_mptGroupIsSubscribed_t
    {
        DSDBM_AS_ASSIGNED_IN_MATRIX = 0,
        OFF = 1,
        ON = 2,
        PY_ON = 3,
        /// <summary>
        /// NotSubscribed (4) and DSDBM_MPT_GROUP_NOT_SUBSCRIBED (8) read alike but hold different
        /// numbers, so comparing one against a value stored as the other is false. Subscribed (6)
        /// and DSDBM_MPT_SELECTED (12) likewise differ.
        /// </summary>
        NotSubscribed = 4,
        SubscribedWithPriority = 5,
        Subscribed = 6,
        DSDBM_MPT_GROUP_IS_ENABLED = 7,
        DSDBM_MPT_GROUP_NOT_SUBSCRIBED = 8,
        DSDBM_MPT_GROUP_SUBSCRIBED_USER_PARAMETERS = 9,
        DSDBM_MPT_UNSUBSCRIBED = 10,
        DSDBM_MPT_SELECTED_WITH_PRIORITY = 11,
        DSDBM_MPT_SELECTED = 12,
    }

    /// <summary>
    /// Three distinct values 0 to 2. dsdbm_SIG_NDD_ONLY is 0 and so is also the default, while the
    /// synchronous and asynchronous members take 1 and 2.
    /// </summary>
    public enum dsdbm_networkSignalling_t
    {
        dsdbm_SIG_NDD_ONLY = 0,
        DSDBM_NTWK_SIGNALLING_SYNCHRONOUS = 1,
        DSDBM_NTWK_SIGNALLING_ASYNCHRONOUS = 2,
    }

    /// <summary>
    /// Declares no members, so Enum.GetValues returns an empty array and Enum.IsDefined is false
    /// for every number. The type still holds any int by cast, and ToString prints the plain
    /// number, as it does for the other memberless enums below.
    /// </summary>
    public enum dsdbm_nmeaPayloadFormatId_t
    {
    }

    public enum dsdbm_otarSecurityLevel_t
    {
    }

    /// <summary>
    /// Twenty-two members numbered 0 to 21 in declaration order, with no two names sharing a value.
    /// Spellings that look alike are separate numbers: dsdbm_AddressBook_P25_CONV_ENTRY_Group_c is
    /// 1 but ETSI_P25_GROUP is 6, so a value written under one name never equals the other.
    /// </summary>
    public enum dsdbm_p25AddressBookEntry_t
    {
        dsdbm_AddressBook_P25_CONV_ENTRY_Individual_c = 0,
        dsdbm_AddressBook_P25_CONV_ENTRY_Group_c = 1,
        dsdbm_AddressBook_P25_CONV_ENTRY_Talkgroup_c = 2,
        dsdbm_AddressBook_P25_CONV_ENTRY_Call_List_c = 3,
        dsdbm_AddressBook_P25_CONV_ENTRY_Phone_Call_List_c = 4,
        ETSI_P25_CHANNEL = 5,
        ETSI_P25_GROUP = 6,
        ETSI_P25_TALKGROUP = 7,
        ETSI_P25_CALL_LIST = 8,
        ETSI_P25_PHONE_CALL_LIST = 9,
        /// <summary>
        /// The members from here on keep counting from 10 rather than repeating an earlier value,
        /// so DSDBM_AB_PHONE_CALL_ENTRY (16) differs from dsdbm_abPhoneCallEntry_t (15) and from
        /// ETSI_P25_PHONE_CALL_LIST (9).
        /// </summary>
        CALL_ADDRESS_BOOK_ENTRY_CALL_ID = 10,
        CONVENTIONAL = 11,
        dsdbm_address_book_p25_list_entry = 12,
        dsdbm_address_book_p25_conv_entry = 13,
        dsdbm_p25AddressBookEntry_talkgroup = 14,
        dsdbm_abPhoneCallEntry_t = 15,
        DSDBM_AB_PHONE_CALL_ENTRY = 16,
        DSDBM_P25_PROPERTIES_ENTRY_TYPE_TALKGROUP = 17,
        DSDBM_P25_PROPERTIES_ENTRY_TYPE_INDIVIDUAL = 18,
        DSDBM_P25_PROPERTIES_ENTRY_TYPE_PHONE = 19,
        DSDBM_P25_PROPERTIES_ENTRY_TYPE_GROUP_SCAN = 20,
        DSDBM_P25_PROPERTIES_ENTRY_TYPE_ANALOG = 21,
    }

    public enum dsdbm_personalAddressBookEntry_t
    {
    }

    /// <summary>
    /// Two sets of names share the numbers 0 to 5. Debug and DSDBM_PORT_MIC are both 0,
    /// DSDBM_PORT_ID_AUX and DSDBM_PORT_AUX both 1, and so on up to DSDBM_TCPIP_PORT_D and
    /// DSDBM_PORT_PPP at 5. Only DSDBM_TCPIP_PORT_E (6) stands alone.
    /// </summary>
    public enum dsdbm_portId_t
    {
        Debug = 0,
        DSDBM_PORT_ID_AUX = 1,
        DSDBM_TCPIP_PORT_A = 2,
        DSDBM_TCPIP_PORT_B = 3,
        DSDBM_TCPIP_PORT_C = 4,
        DSDBM_TCPIP_PORT_D = 5,
        DSDBM_TCPIP_PORT_E = 6,
        /// <summary>
        /// From here each name equals a member above it. For example DSDBM_PORT_ACC ==
        /// DSDBM_TCPIP_PORT_C is true, ToString on 4 may return either name, and a switch may not
        /// list both as case labels because they are the same constant.
        /// </summary>
        DSDBM_PORT_MIC = 0,
        DSDBM_PORT_AUX = 1,
        DSDBM_PORT_INTERNAL_OPTIONS = 2,
        DSDBM_PORT_FRONT_PANEL_INTERNAL_CONNECTOR = 3,
        DSDBM_PORT_ACC = 4,
        DSDBM_PORT_PPP = 5,
    }

    public enum dsdbm_portType_t
    {
    }

    /// <summary>
    /// Memberless like dsdbm_nmeaPayloadFormatId_t. Any stored number round-trips through a cast
    /// unchanged, and no name is available for display.
    /// </summary>
    public enum dsdbm_progSignallingEnabledMode_t
    {
    }

    /// <summary>
    /// Four distinct values 0 to 3. Port takes 0, so an uninitialised field of this type compares
    /// equal to Port.
    /// </summary>
    public enum dsdbm_radioLoggingDestination_t
    {
        Port = 0,
        DSDBM_RL_DESTINATION_RADIO = 1,
        DSDBM_RL_DESTINATION_FILE = 2,
        DSDBM_RLD_SERIAL_PORT = 3,
    }

    public enum dsdbm_selcallTonePeriod_t
    {
    }

    public enum dsdbm_sitePreferences_t
    {
    }

    /// <summary>
    /// Four distinct values, with FCC at 0 and so FCC as the default. NON_FCC is 2, so a test such
    /// as value != FCC also matches ANATEL (1) and AUSTRALIA (3).
    /// </summary>
    public enum dsdbm_standardsCompliance_t
    {
        FCC = 0,
        ANATEL = 1,
        NON_FCC = 2,
        AUSTRALIA = 3,
    }

    /// <summary>
    /// Only two members. DSDBM_STARTUP_MODE_TRUNKED is 0 and therefore the default, and any number
    /// above 1 casts in without a name.
    /// </summary>
    public enum dsdbm_startupMode_t
    {
        DSDBM_STARTUP_MODE_TRUNKED = 0,
        DSDBM_STARTUP_MODE_PREVIOUS = 1,
    }

    public enum dsdbm_timeFormat_t
    {
    }

    public enum dsdbm_voteNowType_t
    {
    }

    public enum dsdbm_wifiChannelScanMethod_t
    {
    }

    /// <summary>
    /// Five distinct values. The two spellings of each mode are separate numbers: dsdbm_stationMode
    /// is 0 while DSDBM_WIFI_OPERATION_MODE_STATION is 2, and dsdbm_accessPointMode is 1 while
    /// DSDBM_WIFI_OPERATION_MODE_ACCESS_POINT is 3. A comparison must use the spelling whose number
    /// was stored.
    /// </summary>
    public enum dsdbm_wifiConnectionMode_t
    {
        dsdbm_stationMode = 0,
        dsdbm_accessPointMode = 1,
        DSDBM_WIFI_OPERATION_MODE_STATION = 2,
        DSDBM_WIFI_OPERATION_MODE_ACCESS_POINT = 3,
        dsdbm_wifiNormal = 4,
    }

    public enum dsdbm_wifiRegion_t
    {
    }

    public enum dsdbm_wifiSecurityMode_t
    {
    }

    public enum dsdbm_wifiStandard_t
    {
    }

    /// <summary>
    /// The only member is 1, so 0, the default of the type, has no name.
    /// Enum.IsDefined(typeof(dsdbm_yesNo_t), 0) is false, and the test value == dsdbm_yesNo_yes_c
    /// is the one named check available.
    /// </summary>
    public enum dsdbm_yesNo_t
    {
        dsdbm_yesNo_yes_c = 1,
    }

    /// <summary>
    /// No members; default(gps_sendOnPttMenuOption_t) is the unnamed value 0.
    /// </summary>
    public enum gps_sendOnPttMenuOption_t
    {
    }

    public enum gps_sendOnPttType_t
    {
    }

    /// <summary>Members and values of pcapps_signallingOnPTTRelease_t; the other names are the spellings its callers use.</summary>
    public enum pcapps_signallingOnPTTRelease_t
    {
        /// <summary>
        /// The three base values 0, 1 and 2 come first so that the aliases below can be written in
        /// terms of them.
        /// </summary>
        PCAPPS_SIGNALLING_ON_PTT_RELEASE_NONE = 0,
        PCAPPS_SIGNALLING_ON_PTT_RELEASE_ANI = 1,
        PCAPPS_SIGNALLING_ON_PTT_RELEASE_BEEP = 2,
        /// <summary>
        /// Each alias is the same constant as its base member, so TRAILING_ANI ==
        /// PCAPPS_SIGNALLING_ON_PTT_RELEASE_ANI. Two aliases of one value cannot both appear as
        /// case labels in a single switch.
        /// </summary>
        TRAILING_ANI = PCAPPS_SIGNALLING_ON_PTT_RELEASE_ANI,
        AUTO_OVER_BEEP = PCAPPS_SIGNALLING_ON_PTT_RELEASE_BEEP,
        NONE_SEL = PCAPPS_SIGNALLING_ON_PTT_RELEASE_NONE,
        pcapps_signallingOnPTTRelease_trailingANI = PCAPPS_SIGNALLING_ON_PTT_RELEASE_ANI,
        pcapps_signallingOnPTTRelease_autoOverBeep = PCAPPS_SIGNALLING_ON_PTT_RELEASE_BEEP,
        pcapps_signallingOnPTTRelease_none = PCAPPS_SIGNALLING_ON_PTT_RELEASE_NONE,
        /// <summary>
        /// These four names take new numbers 3 to 6 instead of aliasing a base member, so they
        /// match none of NONE, ANI or BEEP. For example pcapps_doNotDoSignallingOnPTTRelease is 5,
        /// not 0.
        /// </summary>
        pcapps_doSignallingOnPTTRelease = 3,
        pcapps_signallingOnPTTReleaseNotSupported = 4,
        pcapps_doNotDoSignallingOnPTTRelease = 5,
        cpapss_onPTTRelease_c = 6,
        /// <summary>
        /// The two numbered spellings again alias the base values: _0_None is 0 and _1_ANI is 1.
        /// </summary>
        pcapps_signallingOnPTTRelease_0_None = PCAPPS_SIGNALLING_ON_PTT_RELEASE_NONE,
        pcapps_signallingOnPTTRelease_1_ANI = PCAPPS_SIGNALLING_ON_PTT_RELEASE_ANI,
    }

    /// <summary>Members and values of pcapps_tonesetAll_t; the other names are the spellings its callers use.</summary>
    public enum pcapps_tonesetAll_t
    {
        /// <summary>
        /// Ten sets numbered 0 to 9 in declaration order. PCAPPS_TONE_SET_ALL is the last at 9, so
        /// the nine named sets occupy 0 to 8 below it.
        /// </summary>
        PCAPPS_TONE_SET_CCIR = 0,
        PCAPPS_TONE_SET_EIA = 1,
        PCAPPS_TONE_SET_EEA = 2,
        PCAPPS_TONE_SET_ZVEI_I = 3,
        PCAPPS_TONE_SET_ZVEI_II = 4,
        PCAPPS_TONE_SET_ZVEI_III = 5,
        PCAPPS_TONE_SET_PZVEI = 6,
        PCAPPS_TONE_SET_NATEL = 7,
        PCAPPS_TONE_SET_DZVEI = 8,
        PCAPPS_TONE_SET_ALL = 9,
    }

    /// <summary>Members and values of pcapps_waitAck_t; the other names are the spellings its callers use.</summary>
    public enum pcapps_waitAck_t
    {
        /// <summary>
        /// Each member's number is the figure in its name, so (int)PCAPPS_WAIT_ACK_1500 yields
        /// 1500. The values step by 500, and no member is 0, so default(pcapps_waitAck_t) has no
        /// name.
        /// </summary>
        PCAPPS_WAIT_ACK_500 = 500,
        PCAPPS_WAIT_ACK_1000 = 1000,
        PCAPPS_WAIT_ACK_1500 = 1500,
        PCAPPS_WAIT_ACK_2000 = 2000,
    }

    /// <summary>Members and values of psapcv_apcoEncryptMode_t; the other names are the spellings its callers use.</summary>
    public enum psapcv_apcoEncryptMode_t
    {
        /// <summary>
        /// The base values 0 to 2 come first. DSDBM_MODE_SELECT (1) has no alias among the psapcv_
        /// spellings.
        /// </summary>
        DSDBM_MODE_CLEAR = 0,
        DSDBM_MODE_SELECT = 1,
        DSDBM_MODE_SECURE = 2,
        /// <summary>
        /// The Off spelling aliases CLEAR (0) and fixedEncryption aliases SECURE (2), so these
        /// names compare equal to their DSDBM_ counterparts.
        /// </summary>
        psapcv_apcoEncryptModeOff = DSDBM_MODE_CLEAR,
        psapcv_apcoEncryptMode_fixedEncryption = DSDBM_MODE_SECURE,
    }

    /// <summary>Members and values of psapcv_apcoStrappedSelectable_t; the other names are the spellings its callers use.</summary>
    public enum psapcv_apcoStrappedSelectable_t
    {
        /// <summary>
        /// SELECTABLE is 0 and so the default. psapcv_apcoStrappedSelectableOff is the same
        /// constant, which makes Off, Selectable and an unset field all equal.
        /// </summary>
        PSAPCV_SELECTABLE = 0,
        PSAPCV_STRAPPED = 1,
        psapcv_apcoStrappedSelectableOff = PSAPCV_SELECTABLE,
    }

    /// <summary>
    /// psapcv_statusMsgUpdateDestination_none is 1, not 0. An unset field of this type therefore
    /// reads as psapcv_statusMsgUpdateDestination_individualStrapped rather than as none.
    /// </summary>
    public enum psapcv_statusMsgUpdateDestination_t
    {
        psapcv_statusMsgUpdateDestination_individualStrapped = 0,
        psapcv_statusMsgUpdateDestination_none = 1,
        psapcv_statusMsgUpdateDestination_individualMobile = 2,
    }

    /// <summary>Members and values of pscmgp_globalPresetsChannelType_t; the other names are the spellings its callers use.</summary>
    public enum pscmgp_globalPresetsChannelType_t
    {
        /// <summary>
        /// The first three values 0 to 2 are the bases that later aliases point to. Names that are
        /// not aliases take new numbers 3 to 15 in the order they appear.
        /// </summary>
        PSCPGP_CURRENT_CHANNEL = 0,
        PSCPGP_DEDICATED_CHANNEL = 1,
        PSCPGP_DEDICATED_GROUP = 2,
        /// <summary>
        /// Aliases resolve to a base value: pscm_globalpresetschan_type_groups,
        /// pscmgp_gpct_groupCall and pscmgp_globalPresetsChannelType_group all equal
        /// PSCPGP_DEDICATED_GROUP (2).
        /// </summary>
        pscm_globalpresetschan_type_groups = PSCPGP_DEDICATED_GROUP,
        /// <summary>
        /// pscm_globalpresetschan_type_channels_Current is a new value 3 and does not equal
        /// PSCPGP_CURRENT_CHANNEL (0). pscm_globalpresetschan_type_current two lines below is the
        /// spelling that aliases 0.
        /// </summary>
        pscm_globalpresetschan_type_channels_Current = 3,
        pscm_globalpresetschan_type_channels_Only = 4,
        pscm_globalpresetschan_type_current = PSCPGP_CURRENT_CHANNEL,
        pscmgp_gpct_groupCall = PSCPGP_DEDICATED_GROUP,
        pscmgp_gpct_channel = PSCPGP_DEDICATED_CHANNEL,
        etDsdbmNoPresets = 5,
        cGlobalPresetsSingleChannel = 6,
        cGlobalPresetsAllChannels = 7,
        cGlobalPresetsSingleGroup = 8,
        /// <summary>
        /// CMGP_GLOBAL_PRESET_CHANNEL_TYPE_SCAN_GROUP takes 9, while its CHANNEL and CURRENT
        /// neighbours alias 1 and 0. That makes TRI_MODE the next new number, 10.
        /// </summary>
        CMGP_GLOBAL_PRESET_CHANNEL_TYPE_SCAN_GROUP = 9,
        CMGP_GLOBAL_PRESET_CHANNEL_TYPE_CHANNEL = PSCPGP_DEDICATED_CHANNEL,
        CMGP_GLOBAL_PRESET_CHANNEL_TYPE_CURRENT = PSCPGP_CURRENT_CHANNEL,
        CMGP_GLOBAL_PRESET_CHANNEL_TYPE_TRI_MODE = 10,
        pscmgp_globalPresetsChannelType_group = PSCPGP_DEDICATED_GROUP,
        pscmgp_globalPresetsChannelType_channel = PSCPGP_DEDICATED_CHANNEL,
        /// <summary>
        /// pscmgp_globalPresetsChannelType_assigned is new at 11 and aliases nothing, unlike its
        /// group and channel neighbours.
        /// </summary>
        pscmgp_globalPresetsChannelType_assigned = 11,
        DSDBM_GLOBAL_PRESET_CHANNEL_TYPE_SCAN = 12,
        DSDBM_GLOBAL_PRESET_CHANNEL_TYPE_CHAN_GROUP = 13,
        DSDBM_GLOBAL_PRESET_CHANNEL_TYPE_ANALOG_CHANNEL = 14,
        DSDBM_GLOBAL_PRESET_CHANNEL_TYPE_DUAL_CHANNEL = 15,
    }

    /// <summary>Members and values of pscmps_gpsChannelType_t; the other names are the spellings its callers use.</summary>
    public enum pscmps_gpsChannelType_t
    {
        /// <summary>
        /// Two values; the current channel is 0 and thus the default.
        /// </summary>
        PSCMPS_CURRENT_CHANNEL = 0,
        PSCMPS_DEDICATED_CHANNEL = 1,
    }

    public enum pscvcb_repeaterActivationType_t
    {
    }

    public enum pscvcb_repeaterChannelType_t
    {
    }

    /// <summary>Members and values of pscvcc_controlChannelType_t; the other names are the spellings its callers use.</summary>
    public enum pscvcc_controlChannelType_t
    {
        /// <summary>
        /// Three base values 0 to 2. The two names after them both alias CROSSBAND (2), so all
        /// three crossband spellings compare equal.
        /// </summary>
        PSCVCC_CONTROL_CHANNEL_TYPE_STANDARD = 0,
        PSCVCC_CONTROL_CHANNEL_TYPE_COMPOSITE = 1,
        PSCVCC_CONTROL_CHANNEL_TYPE_CROSSBAND = 2,
        pscvcc_CROSSBAND = PSCVCC_CONTROL_CHANNEL_TYPE_CROSSBAND,
        CONTROL_CHANNEL_TYPE__CROSSBAND = PSCVCC_CONTROL_CHANNEL_TYPE_CROSSBAND,
    }

    /// <summary>Members and values of pscvcp_sdmCompatibilityType_t; the other names are the spellings its callers use.</summary>
    public enum pscvcp_sdmCompatibilityType_t
    {
        /// <summary>
        /// Five distinct values 0 to 4 in declaration order with no aliases;
        /// PSCVCP_CCDI2_TXT_SDM_ONLY is the default.
        /// </summary>
        PSCVCP_CCDI2_TXT_SDM_ONLY = 0,
        PSCVCP_CCDI2_GPS_SDM_ONLY = 1,
        PSCVCP_TM8100_TXT_AND_AVL_ONLY_SDM = 2,
        PSCVCP_TM8100_TXT_AND_AVL_CCDI2_TXT_SDM = 3,
        PSCVCP_TM8100_TXT_AND_AVL_CCDI2_GPS_SDM = 4,
    }

    /// <summary>Members and values of pscvcr_diallingType_t; the other names are the spellings its callers use.</summary>
    public enum pscvcr_diallingType_t
    {
        /// <summary>
        /// BUFFERED is 0 and the default. Both pscvcr_freeform and Freeform alias FREEFORM (1),
        /// while the buffered type has no second spelling.
        /// </summary>
        PSCVCR_BUFFERED_DIALLING = 0,
        PSCVCR_FREEFORM_DIALLING = 1,
        pscvcr_freeform = PSCVCR_FREEFORM_DIALLING,
        Freeform = PSCVCR_FREEFORM_DIALLING,
    }

    /// <summary>Members and values of pscvcs_scanType_t; the other names are the spellings its callers use.</summary>
    public enum pscvcs_scanType_t
    {
        /// <summary>
        /// The first four values 0 to 3 are the bases for the aliases further down. Non-alias names
        /// continue from 4, but no member is given 7: the count jumps from scvsScanGroupFixed_t9k
        /// (6) to rsbmi_zoneScanStandard (8), so a stored 7 casts to an unnamed value.
        /// </summary>
        PSCVCS_STANDARD_SCANNING = 0,
        PSCVCS_FLEXI_SCANNING = 1,
        PSCVCS_INZONE_SCANNING = 2,
        PSCVCS_TALKGROUP_SCANNING = 3,
        scvsScanList_t9k = 4,
        scvsMemberOf_t9k = 5,
        scvsScanGroupFixed_t9k = 6,
        /// <summary>
        /// An alias placed among new numbers. It equals PSCVCS_INZONE_SCANNING (2) and does not
        /// advance the count.
        /// </summary>
        pscvcs_scanType_conventionalChannels = PSCVCS_INZONE_SCANNING,
        rsbmi_zoneScanStandard = 8,
        rsbmi_talkGroupScanStandard = 9,
        rsbmi_talkGroupScanInZone = 10,
        rsbmi_zoneScanBackground = 11,
        /// <summary>
        /// STANDARD is a new value 12, distinct from PSCVCS_STANDARD_SCANNING (0), so the two short
        /// and long spellings do not compare equal.
        /// </summary>
        STANDARD = 12,
        BACKGROUND = 13,
        ZONEPREF = 14,
        TGPREF = 15,
        pscvcs_scanType_priority1 = 16,
        pscvcs_scanType_priority2 = 17,
        pscvcs_scanType_background = 18,
        ST_ZONE = 19,
        ScanTalkgroups = 20,
        ScanCallsigns = 21,
        PSCVCS_SCAN_MEMBER_INZONE = 22,
        pscvcs_scantype_multiwatchScan = 23,
        pscvcs_scantype_inZoneScan = 24,
        /// <summary>
        /// The pscvcs_st_ and pscvcs_scanType_ names below alias the base values. pscvcs_st_undef
        /// equals PSCVCS_STANDARD_SCANNING (0) and so is also the default, and pscvcs_st_normal
        /// equals PSCVCS_FLEXI_SCANNING (1).
        /// </summary>
        pscvcs_st_inZoneGrp = PSCVCS_INZONE_SCANNING,
        pscvcs_st_talkgroups = PSCVCS_TALKGROUP_SCANNING,
        pscvcs_st_undef = PSCVCS_STANDARD_SCANNING,
        pscvcs_st_normal = PSCVCS_FLEXI_SCANNING,
        pscvcs_scanType_inzone = PSCVCS_INZONE_SCANNING,
        pscvcs_scanType_talkGroup = PSCVCS_TALKGROUP_SCANNING,
    }

    /// <summary>
    /// Numbering starts at 1, so 0, the default of the type, has no name here. Each later spelling
    /// takes its own number up to 9, so pscvcs_startupOnChannel (4) and pscvcs_ONCHANNEL (8) are
    /// not equal to pscvcs_startupChannel (1).
    /// </summary>
    public enum pscvcs_startupOnChannelOrGroup_t
    {
        pscvcs_startupChannel = 1,
        pscvcs_startupGroup = 2,
        pscvcs_startupOnMarSubScreen = 3,
        pscvcs_startupOnChannel = 4,
        pscvcs_startupOnGroup = 5,
        pscvcs_startupOnChannelOrGroup_group = 6,
        pscvcs_startupOnChannelOrGroup_active = 7,
        pscvcs_ONCHANNEL = 8,
        pscvcs_ONGROUP = 9,
    }

    /// <summary>
    /// Several names share numbers. Zero is pscvem_no_callout_seq, cpcvem_disable and
    /// pscvem_calloutcyclingOptionNone; 1 is finite_callout_seq and calloutcyclingOptionOnce; 2 is
    /// infinite_callout_seq, cpcvem_custom and calloutcyclingOptionRepeated. No member has 3 or 4.
    /// </summary>
    public enum pscvem_calloutCyclingOption_t
    {
        pscvem_no_callout_seq = 0,
        pscvem_finite_callout_seq = 1,
        pscvem_infinite_callout_seq = 2,
        cpcvem_disable = 0,
        cpcvem_custom = 2,
        cpcvem_repeatCallout = 5,
        /// <summary>
        /// PSCVEM_CALLOUTCYCLINGOPTION_None is 8, not 0, so it never equals pscvem_no_callout_seq
        /// even though both names read as none.
        /// </summary>
        PSCVEM_CALLOUTCYCLINGOPTION_Continuous = 6,
        PSCVEM_CALLOUTCYCLINGOPTION_Phase = 7,
        PSCVEM_CALLOUTCYCLINGOPTION_None = 8,
        pscvem_calloutCyclingOption_switchBetweenOnAnd1200Hz = 9,
        pscvem_calloutcyclingOptionNone = 0,
        pscvem_calloutcyclingOptionOnce = 1,
        pscvem_calloutcyclingOptionRepeated = 2,
    }

    /// <summary>
    /// Eleven distinct values 0 to 10 with no aliases. The three DTMF spellings are separate
    /// numbers: pscvgp_dtmf is 3, CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_DTMF is 7 and
    /// DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE_DTMF is 10. A check must use the one that was stored.
    /// </summary>
    public enum pscvgp_globalPresetsSignallingType_t
    {
        pscvgp_other = 0,
        pscvgp_selcall = 1,
        pscvgp_line_patch = 2,
        pscvgp_dtmf = 3,
        CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_NONE = 4,
        CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_SELCALL = 5,
        CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_PATCH = 6,
        CVGP_GLOBAL_PRESET_SIGNALLING_TYPE_DTMF = 7,
        DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE_DTMF_AND_TONE = 8,
        DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE_TONE = 9,
        DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE_DTMF = 10,
    }

    public enum pscvmo_autoQuietCountdownType_t
    {
    }

    public enum pscvst_controlType_t
    {
    }

    public enum pscvtr_pttCallSetupDeKeyOption_t
    {
    }

    public enum pscvtr_pttMonitorActivationMode_t
    {
    }

    public enum pscvtr_pttPriority_t
    {
    }

    public enum pscvtr_pttTxType_t
    {
    }

    public enum psmp_cadenceType_t
    {
    }

    /// <summary>
    /// A single member at 0, so the UDP link layer is also what an unset field holds. Any other
    /// number has no name.
    /// </summary>
    public enum psmp_linkLayerType_t
    {
        psmp_linkLayerUdp = 0,
    }

    /// <summary>
    /// Two blocks of names with distinct values. The upper-case block takes 0 to 14 and starts with
    /// NO_STATUS, while the rdclcm_controlType_ block takes 15 to 29 and lists priorityCall before
    /// statusNone. Matching names differ by 15 except for the first two (1 against 15 and 0 against
    /// 16).
    /// </summary>
    public enum rdclcm_controlType_t
    {
        RDCLCM_CTRL_TYPE_NO_STATUS = 0,
        RDCLCM_CTRL_TYPE_PRIORITY_CALL = 1,
        RDCLCM_CTRL_TYPE_QUIET_INTERROG = 2,
        RDCLCM_CTRL_TYPE_OUTPUT_1_ON = 3,
        RDCLCM_CTRL_TYPE_OUTPUT_2_ON = 4,
        RDCLCM_CTRL_TYPE_OUTPUT_3_ON = 5,
        RDCLCM_CTRL_TYPE_OUTPUT_1_OFF = 6,
        RDCLCM_CTRL_TYPE_OUTPUT_2_OFF = 7,
        RDCLCM_CTRL_TYPE_OUTPUT_3_OFF = 8,
        RDCLCM_CTRL_TYPE_FULL_STUN = 9,
        RDCLCM_CTRL_TYPE_TRANSMIT_STUN = 10,
        RDCLCM_CTRL_TYPE_REVIVE = 11,
        RDCLCM_CTRL_TYPE_EMERGENCY = 12,
        RDCLCM_CTRL_TYPE_CALL_DIVERSION = 13,
        RDCLCM_CTRL_TYPE_STATUS_0 = 14,
        rdclcm_controlType_priorityCall = 15,
        rdclcm_controlType_statusNone = 16,
        rdclcm_controlType_quietInterrog = 17,
        rdclcm_controlType_output1On = 18,
        rdclcm_controlType_output2On = 19,
        rdclcm_controlType_output3On = 20,
        rdclcm_controlType_output1Off = 21,
        rdclcm_controlType_output2Off = 22,
        rdclcm_controlType_output3Off = 23,
        rdclcm_controlType_fullStun = 24,
        rdclcm_controlType_transmitStun = 25,
        rdclcm_controlType_revive = 26,
        rdclcm_controlType_emergency = 27,
        rdclcm_controlType_callDiversion = 28,
        rdclcm_controlType_status0 = 29,
    }

    public enum rdclcm_frequency_t
    {
    }

    public enum rdclcm_proxyActionType_t
    {
        /// <summary>
        /// Nineteen distinct values 0 to 18 and no aliases. The many torso and head spellings are
        /// therefore unequal: rdclcm_torsoAction is 0, TORSO_ACTION is 8 and
        /// rdclcm_proxyActionType_torso is 14.
        /// </summary>
        rdclcm_torsoAction = 0,
        rdclcm_headAction = 1,
        rdclcm_NoActionDefined = 2,
        pactype_headProgAction = 3,
        pactype_torsoProgAction = 4,
        pactype_none = 5,
        ACTION_TYPE_TORSO = 6,
        HEAD_ACTION = 7,
        TORSO_ACTION = 8,
        /// <summary>
        /// NONE (9) differs from rdclcm_NoActionDefined (2), pactype_none (5) and nullAction (10);
        /// none of them is the default 0, which is rdclcm_torsoAction.
        /// </summary>
        NONE = 9,
        nullAction = 10,
        t_radio = 11,
        t_ui = 12,
        rdclcm_proxyActionType_clear = 13,
        rdclcm_proxyActionType_torso = 14,
        rdclcm_proxyActionType_hip = 15,
        rdclcm_pactHeadAction = 16,
        defaultTrigger_actionType = 17,
        UICMPA_CONTROL_HEAD = 18,
    }

    public enum rdclcm_uiRequestSource_t
    {
        /// <summary>
        /// Keys F1 to F6 map to 0 to 5, so a key's number is one less than its label. For example
        /// CFK_FKEY_F4 is 3.
        /// </summary>
        CFK_FKEY_F1 = 0,
        CFK_FKEY_F2 = 1,
        CFK_FKEY_F3 = 2,
        CFK_FKEY_F4 = 3,
        CFK_FKEY_F5 = 4,
        CFK_FKEY_F6 = 5,
    }

    public enum spsl_bandwidth_t
    {
        /// <summary>
        /// Four distinct values. The BANDWIDTH_ pair (0, 1) and the scpsl_ pair (2, 3) are separate
        /// numbers, so BANDWIDTH_WB does not equal scpsl_high_bw.
        /// </summary>
        BANDWIDTH_WB = 0,
        BANDWIDTH_NB = 1,
        scpsl_high_bw = 2,
        scpsl_low_bw = 3,
    }

    public enum syopsy_logEntry_t
    {
        /// <summary>
        /// The upper-case log types take 0 to 5 and the syopsy_logEntry_ spellings 6 to 9.
        /// SYOPSY_LOG_TYPE_TASK (0) and syopsy_logEntry_task (7) are therefore different values, as
        /// are the two SKF names (1 and 6).
        /// </summary>
        SYOPSY_LOG_TYPE_TASK = 0,
        SYOPSY_LOG_TYPE_SKF = 1,
        SYOPSY_LOG_TYPE_TEXT = 2,
        SYOPSY_LOG_TYPE_NONE = 3,
        SYOPSY_LOG_TYPE_RB_OVERFLOW = 4,
        SYOPSY_LOG_TYPE_DB_UPLOAD = 5,
        syopsy_logEntry_skf = 6,
        syopsy_logEntry_task = 7,
        syopsy_logEntry_unused = 8,
        syopsy_logEntry_errorString = 9,
    }

    public enum tr_dcaMode_t
    {
        /// <summary>
        /// Three values; automatic is 0 and thus the default, and off is 2.
        /// </summary>
        tr_dcaMode_automatic = 0,
        tr_dcaMode_channelIdle = 1,
        tr_dcaMode_off = 2,
    }

    public enum ui_lang_t
    {
    }

    public enum uichbl_backlightIntensityLevel_t
    {
    }

    /// <summary>
    /// Two values; the dial-string type is 0 and the default.
    /// </summary>
    public enum uichlw_loneworkerEmergencyType_t
    {
        uichlw_LE_DIAL_STRING = 0,
        uichlw_LE_STEALTH_BEEP = 1,
    }

    public enum uichlw_loneworkerSensorType_t
    {
        /// <summary>
        /// Six distinct values. eLW_USE_MOTION holds 0 and so is the default, and
        /// uichlw_LS_NONE_BYPASS is 3 rather than 0.
        /// </summary>
        eLW_USE_MOTION = 0,
        uichlw_LS_ACCELEROMETER = 1,
        uichlw_LS_ACCELEROMETER_ALT = 2,
        uichlw_LS_NONE_BYPASS = 3,
        uichlw_LS_BOTH = 4,
        uichlw_LS_EXT_KEY = 5,
    }

    public enum uichlw_loneworkerStartup_t
    {
        /// <summary>
        /// eLW_DISABLED is 0 and the default, while uichlw_OFF is a separate value 2.
        /// </summary>
        eLW_DISABLED = 0,
        uichlw_SELECTABLE = 1,
        uichlw_OFF = 2,
    }

    public enum uichum_pinEntryKey_t
    {
    }

    public enum uichwm_apcoRskAccessMenu_t
    {
    }

    public enum uichwm_convDefaultDialling_t
    {
    }

    public enum uichwm_infoStringId_t
    {
        /// <summary>
        /// Nineteen string ids numbered 0 to 18 in declaration order, one value per name and none
        /// shared.
        /// </summary>
        UICHWM_INFO_STRING_MSG_NOW_IN_ZONE = 0,
        UICHWM_INFO_STRING_NEW_ZONE_WORKGROUP_SELECTED = 1,
        UICHWM_INFO_STRING_MSG_IN_CURRENT_ZONE = 2,
        UICHWM_INFO_STRING_MSG_NOT_IN_CURRENT_ZONE = 3,
        UICHWM_INFO_STRING_MSG_WORKGROUP_IS_RECEIVE_ONLY = 4,
        UICHWM_INFO_STRING_WORKGROUP_SELECTED = 5,
        UICHWM_INFO_STRING_SCROLL_WORKGROUP_MENU_LABEL = 6,
        UICHWM_INFO_STRING_SCROLL_ZONE_MENU_LABEL = 7,
        UICHWM_INFO_STRING_SCROLL_WORKGROUP_LABEL = 8,
        UICHWM_INFO_STRING_SCROLL_ZONE_LABEL = 9,
        UICHWM_INFO_STRING_REPEATER_ACTIVATED = 10,
        UICHWM_INFO_STRING_REPEATER_DEACTIVATED = 11,
        UICHWM_INFO_STRING_MSG_REPEATER_ONLY = 12,
        UICHWM_INFO_STRING_MSG_REPEATER_DENIED = 13,
        UICHWM_INFO_STRING_MSG_NETWORK_ONLY = 14,
        UICHWM_INFO_STRING_REPEATER_LABEL = 15,
        UICHWM_INFO_STRING_REPEATER_DETECTED = 16,
        UICHWM_INFO_STRING_REPEATER_STANDBY = 17,
        UICHWM_INFO_STRING_BAND_SELECTED = 18,
    }

    public enum uichwm_menuActionId_t
    {
        /// <summary>
        /// Members are numbered consecutively from 0 to 281 in declaration order, with no gaps and
        /// no aliases, so each id is its position in the list. Adding a member anywhere but the end
        /// would shift every number after it.
        /// </summary>
        uichwm_menuActionDisplay = 0,
        uichwm_menuActionNextTorso = 1,
        uichwm_menuActionMultiHead = 2,
        UICHWM_ACTION_Enc_AS = 3,
        UICHWM_ACTION_Enc_MUTE = 4,
        UICHWM_ACTION_ScanToggle = 5,
        uichwm_Action_ToggleScanIndication = 6,
        uichwm_menuAction_gpsSendOnPtt = 7,
        uichwm_menuAction_gpsDontSendOnCarrier = 8,
        UICHWM_IDM_FUNC_G = 9,
        UICHWM_IDM_FuncMisc = 10,
        UICHWM_IDM_INFO_FUNC = 11,
        UICHWM_IDM_NET_CHANNEL = 12,
        UICHWM_IDM_CROSSBAND_REPEATER = 13,
        UICHWM_IDM_Net = 14,
        UICHWM_IDM_NET_CHANGE = 15,
        UICHWM_IDM_REPEATER_TALKAROUND = 16,
        UICHWM_IDM_SETUP_GPS_SET = 17,
        UICHWM_IDM_INFO_CHANNEL = 18,
        UICHWM_IDM_INFO_MULTI_HEAD = 19,
        UICHWM_IDM_Info = 20,
        UICHWM_IDM_RF_RECP_CHANNEL = 21,
        UICHWM_IDM_INFO_EQUIPMENT = 22,
        UICHWM_IDM_FUNC_4 = 23,
        UICHWM_IDM_FUNC_5 = 24,
        UICHWM_IDM_FUNC_6 = 25,
        UICHWM_IDM_FUNC_M = 26,
        UICHWM_IDM_FUNC_C = 27,
        UICHWM_IDM_FUNC_D = 28,
        UICHWM_CONV_PM_MENU_START_ID = 29,
        UICHWM_MPT_PM_MENU_START_ID = 30,
        UICHWM_APCO_PM_MENU_START_ID = 31,
        UICHWM_KEY_PRESS_TONE_MENU_1_0_ = 32,
        UICHWM_SELECT_LW_MENU_START_LW1_0 = 33,
        UICHWM_SELECT_LW_MENU_START_LW2_0 = 34,
        UICHWM_SET_ROAM_LW_MODE = 35,
        UICHWM_SELECT_ROAM_LW_1_0_ = 36,
        UICHWM_SELECT_ROAM_LW_2_0_ = 37,
        UICHWM_SHOW_PM_MENU_START_ID = 38,
        UICHWM_DIRECT_PCMODE_PAGE_GROUP_ID = 39,
        UICHWM_SLIDER_2_BOTTOM = 40,
        UICHWM_DIRECT_PCMODE_COMMIT_PRESET = 41,
        UICHWM_DIRECT_PCMODE_COMMIT_CHANNEL = 42,
        UICHWM_MAID_MENU_DESCRIPTION_SERVICE = 43,
        UICHWM_MAID_MENU_DESCRIPTION_CALL = 44,
        UICHWM_MAID_MENU_DESCRIPTION_GSM = 45,
        UICHWM_MAID_MENU_RADIO_INFO_CROSSBAND_REPEAT = 46,
        UICHWM_MAID_MENU_RADIO_INFO_CROSSBAND = 47,
        UICHWM_MAID_MENU_SELECT_MODE_CSQ = 48,
        UICHWM_MAID_MENU_CALL_CHANGENETWORK = 49,
        UICHWM_MAID_MENU_RADIO_INFO_REPEATER_TALKAROUND = 50,
        UICHWM_MAID_MENU_RADIO_INFO_GPS_INFO = 51,
        UICHWM_MAID_MENU_RADIO_INFO_MULTI_HEAD_MODE_MTM5400 = 52,
        UICHWM_MAID_MENU_RADIO_INFO_MULTIHEAD = 53,
        UICHWM_MAID_MENU_RADIO_INFO_VALUE_R_1 = 54,
        UICHWM_MAID_MENU_RADIO_INFO_RSSI = 55,
        UICHWM_MAID_MENU_RADIO_INFO_VALUE_R_2 = 56,
        UICHWM_MAID_MENU_RADIO_INFO_FLIP = 57,
        UICHWM_MAID_MENU_SET_FKEY5_MODE = 58,
        UICHWM_MAID_MENU_SET_FKEY6_MODE = 59,
        UICHWM_MAID_MENU_RADIO_INFO_FIRMWARE_REVISION_STD_DTMF = 60,
        UICHWM_MAID_MENU_RADIO_INFO_SOFTWARE_VERSION = 61,
        UICHWM_MAID_MENU_MSC_DTMF_NET_CALL = 62,
        /// <summary>
        /// The upper-case and lower-case menu names keep counting in one sequence, so
        /// uichwm_MAIN_MENU (74) and uichwm_MENU_TOP (163) are different ids.
        /// </summary>
        uichwm_CONVENTIONAL_MAIN_MENU = 63,
        uichwm_TRUNKED_MAIN_MENU = 64,
        uichwm_MENU_OPTIONS_MENU = 65,
        uichwm_SET_LONE_WORKER = 66,
        uichwm_ASSIGN_TONES_KEYPRESS = 67,
        uichwm_CHANGE_PA_SPEAKER_STATE_MENU_ID = 68,
        uichwm_PA_VOLUME = 69,
        uichwm_SECURE_COMMS_SCRAMBLER_MENU = 70,
        uichwm_SECURE_COMMS_VOICE_PRIVACY_MENU = 71,
        uichwm_SECURE_COMMS_ENCRYPTION_MENU = 72,
        uichwm_NONE = 73,
        uichwm_MAIN_MENU = 74,
        uichwm_SEND_TO = 75,
        uichwm_DISPATCHER_CALL = 76,
        uichwm_SEND_TO_PRESET = 77,
        uichwm_SEND_TO_DIALLED = 78,
        uichwm_VTM_TEST_SERVICE_MENU = 79,
        uichwm_TRUNKED_DIAGNOSTICS_MENU = 80,
        uichwm_MPT_DIAGNOSTICS_MENU = 81,
        uichwm_TRUNKED_CSMP_DISPLAY = 82,
        uichwm_TRUNKED_LOCK_FAIL_CALLED_MENU = 83,
        uichwm_MPT_LOCK_FAIL_DIAG_MENU = 84,
        uichwm_TRUNKED_MISC_TEXT = 85,
        uichwm_MPT_MISC_MENU = 86,
        uichwm_ADJACENT_SITE_MONITOR = 87,
        idtomPAT = 88,
        uichwm_SECURE_COMMS_HARKER_MENU = 89,
        UICHWM_MA_PA_SPEAKER = 90,
        UICHWM_MA_PA_VOLUME = 91,
        UICHWM_MA_ADJUSTABLE_PA_VOLUME = 92,
        uichwm_MENU_GPS = 93,
        uichwm_MENU_GPS_HOM = 94,
        uichwm_MENU_GPS_TRUNKED = 95,
        uichwm_MENU_DUALSLOT_CONVENTIONAL_MODE_COMMENT = 96,
        uichwm_MENU_CONVENTIONAL_COMMENT_TRG1_9100_HEADS = 97,
        triModeCycleEncryptionState = 98,
        newMessage = 99,
        SPECIALFUNCTION = 100,
        PCAPPS_SF_ENCRYPT = 101,
        PCAPPS_SF_ANALOG_SCAN_ON_OFF = 102,
        TO_PRIMARY_SEND_ON_PTT = 103,
        TO_SECONDARY_SEND_ON_PTT = 104,
        MENU_ACTION_ID_SUBMENU = 105,
        MENU_ACTION_ID_CONVENTIONAL_TRUNKED_MODE = 106,
        MENU_ACTION_ID_DX4920_CHANGE_MODE = 107,
        uichwm_MENU_AUDIO_SWITCH_CONVENTIONAL = 108,
        UICHWM_SYSTEM_ENFORCE_GROUP_HANGTIME = 109,
        UICHWM_ACT_ON_PREF_REPEATER = 110,
        UICHWM_GET_GPS_POSITION = 111,
        UICHWM_GPS_LOCATION_TRACKING = 112,
        uichwmACTION_GPS_INFO_DISPLAY = 113,
        uichwmACTION_UTILITY_MENU = 114,
        uichwmACTION_LOCATION_SERVICES = 115,
        uichwmACTION_MANUAL_TEST_SERVICE_MENU = 116,
        uichwmACTION_DISPLAY_TX_CAL_TIMEOUT_ID = 117,
        uichwmACTION_CALIBRATION_MENU = 118,
        uichwmACTION_TX_CAL_TEST = 119,
        uichwmACTION_ENCRYPTION_SUBMENU = 120,
        uichwmACTION_OTAR_SUBMENU = 121,
        uichwmACTION_REKEY_REQUEST = 122,
        uichwmACTION_OTAR_KEYSET = 123,
        uichwmACTION_MANAGEMENT_MENU = 124,
        uichwmACTION_USE_DEMO_KEY = 125,
        uichwmACTION_GPSRX_DISPLAY = 126,
        uichwmACTION_RADIO_LABELS_SUBMENU = 127,
        uichwmACTION_TERMINAL_REPEATER_CONTROL = 128,
        uichwmACTION_LOCATION_SERVICES_WITH_MAP = 129,
        uichwmACTION_TCG_UNXT_GPS_OPTION_DISPLAY = 130,
        uichwmACTION_GPS_SATELLITES = 131,
        uichwmACTION_TOGGLE_REPEATER_CONTROL = 132,
        uichwmACTION_THROUGH_THE_AIR_FORMATTING = 133,
        UICHWM_MAID_TRUNKED = 134,
        UICHWM_MAID_PHONE = 135,
        eMENU_ACTION_ADVANCED = 136,
        eMENU_ACTION_ADVANCED_ENCRYPT = 137,
        eMENU_ACTION_GPS_INFO = 138,
        eMENU_ACTION_GPS_LOGGING_ON = 139,
        eMENU_ACTION_GPS_LOGGING = 140,
        eMENU_ACTION_RADIO_INFO_ALIAS = 141,
        eMENU_ACTION_EMERGENCY_ACKNOWLEDGE = 142,
        eMENU_ACTION_ENCRYPTION = 143,
        eMENU_ACTION_OTAR_REKEY_REQUEST = 144,
        UICHWM_MENU_ACTION_ID_MANUAL_CALL_RESPONSE = 145,
        UICHWM_MENU_ACTION_ID_PATCH = 146,
        BACKLIGHTS = 147,
        BACKLIGHT_GROUP1 = 148,
        NETWORKSELECT = 149,
        UICHWM_MAID_BETA_CALL_QUEUING = 150,
        GENERAL_SETTINGS = 151,
        UICHWM_MAID_CALL_QUEUING = 152,
        CONNECT_BLUETOOTH_HEADSET = 153,
        DISCONNECT_BLUETOOTH_HEADSET = 154,
        uichwm_secondary_security_code = 155,
        uichwm_MENU_MPT_CHANNEL_DISPLAY = 156,
        uichwm_MENU_MPT_WORKGROUPS = 157,
        uichwm_MENU_MPT_MY_WORKGROUPS = 158,
        uichwm_MENU_MPT_SETUP_WORKGROUP = 159,
        uichwm_MENU_MPT_SCANNING = 160,
        uichwm_MENU_MPT_SEND_TO_WORKGROUP = 161,
        uichwm_MENU_SUBSCRIBE_ALL = 162,
        uichwm_MENU_TOP = 163,
        uichwm_MENU_LOCATION_SERV = 164,
        uichwm_MENU_GPS_INFO = 165,
        SubscribeAll = 166,
        uichwm_menuActionId_mpt_main_menu = 167,
        uichwm_menuActionId_utm = 168,
        uichwm_menuActionId_conv_main_menu = 169,
        uichwm_menuActionId_transducer_headset_audio_routing = 170,
        UICHWM_MENUACTIONID_EMERGENCY_MENU = 171,
        UICHWM_MENUACTIONID_SEND_LOCATION = 172,
        MITEMACTION_RADIO_SETTINGS = 173,
        MITEMACTION_SET_P25_CONFIRMED_CALL_SEQUENCE_MODE = 174,
        MITEMACTION_CONFIRMED_CALL = 175,
        MITEMACTION_SET_CCH_EMER_CONFIRMED_CALL_SEQUENCE_MODE = 176,
        MITEMACTION_TOGGLE_CCH_EMERGENCY_CONFIRMED_CALL_SEQUENCE_MODE = 177,
        MITEMACTION_KEY_SETTINGS = 178,
        MITEMACTION_SET_VOICE_CONVENTIONAL_LSK_ACCESS_MODE = 179,
        MITEMACTION_SET_DATA_CONVENTIONAL_LSK_ACCESS_MODE = 180,
        HWYMGR_MACID_PASPEAKER = 181,
        SpeakerDefault = 182,
        UICHWM_FM_GPS_INFO = 183,
        UICHWM_TOP_LEVEL_MENU_ITEM_4 = 184,
        UICHWM_FM_GPS_POSITION_STAMP_SERVICES = 185,
        UICHWM_FM_DEVIATION_LEVEL_ADJUSTMENT = 186,
        UICHWM_PARTIAL_BAND_AUX_SCREEN_TOP_LEVEL_MENU_4 = 187,
        UICHWM_FM_VOICE_SCRAMBLING_SCREEN_ENABLE = 188,
        UICHWM_FM_OTAR_TOPLEVEL = 189,
        UICHWM_FM_OTAR_REKEY_REQUEST = 190,
        UICHWM_FM_OTAR_CHANGE_KEYSET = 191,
        UICHWM_FM_KEYFILL_TOPLEVEL = 192,
        UICHWM_USE_DEMO_KEY = 193,
        UICHWM_PA_SPEAKER = 194,
        UICHWM_PA_EXTERNAL_SPEAKER = 195,
        UICHWM_TX_TESTS_MENU = 196,
        UICHWM_REKEY_REQUEST = 197,
        UICHWM_STATIC_PROGRAMMING_STEP_ITEMS = 198,
        UICHWM_CFG1_DAC_CONFIRM_TYPE = 199,
        UICHWM_REPEATER_ON = 200,
        UICHWM_ACCESS = 201,
        UICHWM_SINGLE_EMERGENCY_BUTTON_MONITOR = 202,
        UICHWM_PTT_AACS_INCIDENT_NUMBER = 203,
        UICHWM_SELECT_ENCRYPTION_KEY = 204,
        UICHWM_IV_D_CHAN_SCN = 205,
        UICHWM_FM_GPSEXT = 206,
        UICHWM_FM_TOUCHSCREEN_NAV = 207,
        UICHWM_FM_LOCATION_SERVICES = 208,
        UICHWM_REMOTE_RADIO_PROGRAMMING_ENABLE_MOBILE = 209,
        UICHWM_REMOTE_RADIO_PROGRAMMING_ENABLE = 210,
        UICHWM_MAIN_RADIO_SCREEN = 211,
        PhoneCall = 212,
        UICHWM_MENU_ACTION_ID_16WAY_GROUP = 213,
        UICHWM_MENU_ACTION_ID_REPEATER = 214,
        UICHWM_MENU_ACTION_ID_GPSINFO = 215,
        UICHWM_MENU_ACTION_ID_TRUNKED_PROFILE_FUNC_KEY = 216,
        UICHWM_MENU_ACTION_ID_ACTIVATE_REPEATER = 217,
        UICHWM_MENU_ACTION_ID_SWITCH_RADIO = 218,
        UICHWM_MENU_ACTION_ID_MANRESP_REPORTING = 219,
        UICHWM_SHOW_BLUETOOTH_UTILITY = 220,
        UICHWM_SHOW_BLUETOOTH_MANAGE_DEVICES = 221,
        /// <summary>
        /// uichwm_settingsCallQueuing is 226 here, while uichwm_menuLabelId_t uses the same
        /// spelling for 89. A cast between the two enums keeps the number and not the name.
        /// </summary>
        uichwm_settingsHomeChannel = 222,
        uichwm_settingsRescanHomeChannel = 223,
        uichwm_settingsScanControlChannels = 224,
        uichwm_settingsCallQueuingEnableDisable = 225,
        uichwm_settingsCallQueuing = 226,
        uichwm_callOptionsCallQueuingEnableDisable = 227,
        uichwm_menuAction_VoiceAnnunciation = 228,
        UICHWM_MENU_ACTION_ID_CONV_MANUAL_RESPONSE = 229,
        uichwm_MPT_DISPLAY_CHANNEL = 230,
        uichwm_WORKGROUP_DISPLAYED = 231,
        uichwm_WORKGROUP_HISTORY = 232,
        uichwm_SCROLL_WORKGROUP_LISTS = 233,
        uichwm_WORKGROUP_SETUP = 234,
        uichwm_MY_WORKGROUPS = 235,
        uichwm_DMR_REGISTER_ALL_SERVICE = 236,
        uichwm_SCAN_ENABLE = 237,
        uichwm_TOP_MENU = 238,
        uichwm_CFG_ITEM_151 = 239,
        /// <summary>
        /// uichwm_GPS_INFO is 240 and uichwm_CFG_ITEM_151 above it is 239. In uichwm_menuLabelId_t
        /// the same names are 97 and 98.
        /// </summary>
        uichwm_GPS_INFO = 240,
        UIM_MPT_MENU_SUBSCRIBEALL = 241,
        SetWorkgroupSet = 242,
        GoToZone = 243,
        GoToAlphaLabel = 244,
        GoToAlphaLabelOrZone = 245,
        UICMPA_ACTIONS_MENU_PA_SPEAKER_SELECT = 246,
        UICMPA_ACTIONS_MENU_PA_VOLUME_SELECT = 247,
        UICMPA_ACTIONS_MENU_AUTO_PA_SPEAKER_SELECT = 248,
        UICMPA_ACTIONS_MENU_PROGRAMMABLE_KEYS_ADDRESS_BOOK_ASSIGNMENT = 249,
        UICMPA_ACTIONS_MENU_APCO_SCAN = 250,
        UICMPA_ACTIONS_EXIT_MENU = 251,
        UICMPA_ACTIONS_MENU_APCO_TALKAROUND = 252,
        UICMPA_ACTIONS_MENU_PRIORITY_CHANNEL_ADDRESS_BOOK_ASSIGNMENT = 253,
        UCH_PROG_APCOPASPEAKER = 254,
        UCH_PROG_ADJUSTABLEPA = 255,
        uiCHWM_MAID_LOCN_MANUAL = 256,
        eDSDBM_UICHWM_MENU_ID_BLUETOOTH_ADD_DEVICES = 257,
        eDSDBM_UICHWM_MENU_ID_BLUETOOTH_CLEAR_24HR_RECONNECTION_DELAY = 258,
        eDSDBM_UICHWM_MENU_ID_BLUETOOTH_DISCONNECT_ALL = 259,
        eDSDBM_UICHWM_MENU_ID_BLUETOOTH_DISCONNECT_CURRENT_SELECTION = 260,
        eDSDBM_UICHWM_MENU_ID_BLUETOOTH_ERASE_ALL_DEVICES = 261,
        eDSDBM_UICHWM_MENU_ID_BLUETOOTH_ERASE_CURRENT_SELECTION = 262,
        eDSDBM_UICHWM_MENU_ID_BLUETOOTH_PAUSE_CONNECTION = 263,
        eDSDBM_UICHWM_MENU_ID_BLUETOOTH_PUT_DEVICE_INTO_PAIRING_MODE = 264,
        eDSDBM_UICHWM_MENU_ID_BLUETOOTH_RESTART_HDST_CONNECTION = 265,
        eDSDBM_UICHWM_MENU_ID_BLUETOOTH_RESUME_CONNECTION = 266,
        PCAPPS_SHOW_GPS = 267,
        PCAPPS_ENABLE_GPS_LOGS = 268,
        uichwm_mI_LONE_WORKER = 269,
        UICHWM_RADIO_LOGGING_MENU_ACTION_ID = 270,
        uichwm_menuActionId_secure_rx = 271,
        uichwm_menuActionId_secure_tx_default_freq = 272,
        uichwm_menuActionId_secure_tx = 273,
        /// <summary>
        /// uichwm_actionId_noAssociatedAction is 274, not 0. The default value of this type is
        /// uichwm_menuActionDisplay.
        /// </summary>
        uichwm_actionId_noAssociatedAction = 274,
        DSDBM_HCMI_SOME_CLOCK_TIME = 275,
        DSDBM_HCMI_SOME_CLOCK_FORMAT = 276,
        DSDBM_HCMI_SOME_TIME_SYNCH_FROM_GPS = 277,
        DSDBM_HCMI_SOME_TIME_DATE_SETTINGS = 278,
        DSDBM_HCMI_SOME_TIME_DATE_SETTINGS_MANUAL = 279,
        keypress_tones_enable = 280,
        menuvoiceannun_index_uichwm = 281,
    }

    public enum uichwm_menuLabelId_t
    {
        /// <summary>
        /// Label ids run consecutively from 0 to 101 in declaration order, with no aliases. The
        /// LANG_STR_ names carry figures that are not their values; LANG_STR_8424_, for example, is
        /// 0.
        /// </summary>
        LANG_STR_8424_ = 0,
        LANG_STR_8425_ = 1,
        LANG_STR_8426_ = 2,
        LANG_STR_8427_ = 3,
        LANG_STR_8428_ = 4,
        LANG_STR_8429_ = 5,
        LANG_STR_8452_ = 6,
        LANG_STR_8453_ = 7,
        LANG_STR_1989_ = 8,
        UICHWM_ZONES_SCAN_CHANNELS_MENU_LABEL = 9,
        UICHWM_CHANGE_ZONE_MENU_LABEL = 10,
        UICHWM_SET_ZONE_MENU_LABEL = 11,
        UICHWM_SET_WORKGROUP_MENU_LABEL = 12,
        UICHWM_SEND_TO_WORKGROUP_MENU_LABEL = 13,
        UICHWM_SET_REPEATER_MENU_LABEL = 14,
        UICHWM_WORKGROUPS_MENU_LABEL_WORKGROUP_SETUP = 15,
        UICHWM_WORKGROUPS_MENU_LABEL_MY_WORKGROUPS = 16,
        UICHWM_ML_NOCUST = 17,
        UICHWM_ML_MULTIHEAD_INFO_SINGLE_HEAD = 18,
        UICHWM_ML_MULTIHEAD_INFO_SINGLE_HEAD_MULTI_CHANNEL = 19,
        UICHWM_ML_RSSI_SHOW_VALUE = 20,
        UICHWM_ML_TEST_ONLY = 21,
        UICHWM_ML_MENU_OPTION_FUNC_5 = 22,
        UICHWM_ML_MENU_OPTION_FUNC_6 = 23,
        UICHWM_ML_MENU_OPTION_FUNC_5_JALVETIA = 24,
        UICHWM_ML_MENU_OPTION_FUNC_6_JALVETIA = 25,
        UICHWM_ML_DYN_DTMF_NET_CALL = 26,
        uichwm_ZONES = 27,
        uichwm_WORKGROUPS = 28,
        uichwm_MY_WORKGROUPS = 29,
        uichwm_CHANGE_ZONE = 30,
        uichwm_SET_ZONE = 31,
        uichwm_SET_WORKGROUP = 32,
        uichwm_SEND_TO_WORKGROUP = 33,
        uichwm_RPT_TOG_CALL_MODE = 34,
        uichwm_MPT_TEST_SERVICE = 35,
        uichwm_MPT_TEST_SERVICE_MENU = 36,
        uichwm_DIAGNOSTICS = 37,
        uichwm_MPT_DIAGNOSTICS = 38,
        uichwm_CSMP_DISPLAY = 39,
        uichwm_MPT_CSMP_DISPLAY = 40,
        uichwm_MPT_LOCK_FAIL_CALLED = 41,
        uichwm_MPT_LOCK_FAIL_DIAG = 42,
        uichwm_MISC_TEXT = 43,
        uichwm_MPT_MISC_TITLE = 44,
        uichwmLABEL_GPS_INFO = 45,
        uichwmLABEL_LOCATION_SERVICES_1 = 46,
        uichwmLABEL_OTAR = 47,
        uichwmLABEL_REKEY_REQUEST = 48,
        uichwmLABEL_CHANGE_KEYSET = 49,
        uichwmLABEL_USE_DEMO_KEY = 50,
        uichwmLABEL_TOGGLE_REPEATER_CONTROL = 51,
        uichwmLABEL_CUSTOM_MENU_ITEM_REPEATER_ON = 52,
        uichwmLABEL_CUSTOM_MENU_ITEM_REPEATER_OFF = 53,
        uichwmLABEL_TERMINAL_REPEATER = 54,
        uichwmLABEL_ZONE_FUNCTIONS = 55,
        uichwmLABEL_CHANGE_ZONE = 56,
        uichwm_menuLabelId_radioStatus = 57,
        uichwm_popupMenuLabelId_liaisonPoppedUp = 58,
        UICHWM_MLID_TXT_CALLQUEUEING = 59,
        UICHWM_MLID_TXT_BETA_CALL_QUEUING = 60,
        uichwm_MENU_TRUNKED_SET_ZONE = 61,
        uichwm_MENU_TRUNKED_SET_WORKGROUP = 62,
        uichwm_MENU_POPUP_MPT_SEND_TO_WORKGROUP = 63,
        uichwm_MENU_TRUNKED_MY_WORKGROUP = 64,
        uichwm_MENU_TRUNKED_WORKGROUP_SETUP = 65,
        uichwm_MENU_DISPLAY_BATTERY_LEVEL = 66,
        uichwm_MENU_LOCATION_SERV = 67,
        /// <summary>
        /// Value81 and Value82 hold 68 and 69. The figure in such a name is not the member's
        /// number.
        /// </summary>
        Value81 = 68,
        Value82 = 69,
        MITEMLABEL_STANDARD2 = 70,
        MITEMLABEL_STANDARD3 = 71,
        MITEMLABEL_CCH_EMERGENCY_CONFIRMED_CALL_SEQUENCE_MODE = 72,
        MITEMLABEL_SET_VOICE_CONVEN_LSK_ACCESS = 73,
        MITEMLABEL_SET_DATA_CONVEN_LSK_ACCESS = 74,
        DSDBM_MENU_STRING_GPS_IND = 75,
        UICHWM_MENU_STR_LOCATION_SERVICES = 76,
        DSDBM_APCO_MENU_CLEAR_SET_KEYS = 77,
        DSDBM_APCO_MENU_REQ_REKEY = 78,
        DSDBM_APCO_MENU_CHANGE_KEYSET = 79,
        DSDBM_USE_DEMO_KEY_MENU_STRING = 80,
        UICHWM_MENU_STR_TX_REP = 81,
        UICHWM_MENU_STR_RPTR_CTRL_ON = 82,
        UICHWM_MENU_STR_RPTR_CTRL_OFF = 83,
        UICHWM_MENU_STR_REPEATER = 84,
        UICHWM_MENU_STR_ZONE = 85,
        UICHWM_POPUP_CH_ZONE = 86,
        uichwm_menuLabelId_tier_main_zones = 87,
        uichwm_menuLabelId_tier_main_pageFun_aux_changeZone = 88,
        uichwm_settingsCallQueuing = 89,
        uichwm_callOptionsQueuing = 90,
        uichwm_menuLabelId_workgroupSetup = 91,
        uichwm_menuLabelId_myWorkgroups = 92,
        uichwm_TRUNKED_SET_ZONE = 93,
        uichwm_POPUP_SEND_TO_WORKGROUP = 94,
        uichwm_TRUNKED_MY_WORKGROUPS = 95,
        uichwm_TRUNKED_WORKGROUP_SETUP = 96,
        uichwm_GPS_INFO = 97,
        uichwm_CFG_ITEM_151 = 98,
        UICMPA_LABELS_MENU_ADDRESS_BOOK_SHORT_GROUP = 99,
        UICMPA_LABELS_MENU_CALL_QUEUE_SHORT_GROUP = 100,
        UICMPA_LABELS_MENU_PRIORITY_CHANNEL = 101,
    }

    public enum uichwm_mptIdleDisplay_t
    {
        /// <summary>
        /// Ten numbers 0 to 9, each with two or more names. The member list is not in numeric
        /// order, so reading the declarations top to bottom does not give the sequence.
        /// </summary>
        UICHWM_MPTIDLEDISPLAY_LINE1_LINE2 = 2,
        UICHWM_MPTIDLEDISPLAY_NETWORK_LINE2 = 4,
        /// <summary>
        /// PRESET_CALLS shares 2 with UICHWM_MPTIDLEDISPLAY_LINE1_LINE2, and with
        /// uichwm_mptIdleDisplayPresetCall and extended below, so ToString on 2 may return any of
        /// the four names.
        /// </summary>
        PRESET_CALLS = 2,
        Value4 = 4,
        Value8 = 8,
        Value5 = 5,
        Value6 = 6,
        Value7 = 7,
        Value9 = 9,
        Value0 = 0,
        Value1 = 1,
        Value3 = 3,
        /// <summary>
        /// Each descriptive name aliases a ValueN member and takes the number N:
        /// uichwm_mptIdleDisplay_scanGroupName is 4 and uichwm_mptIdleDisplay_none is 0, the
        /// default.
        /// </summary>
        uichwm_mptIdleDisplayPresetCall = PRESET_CALLS,
        uichwm_mptIdleDisplay_scanGroupName = Value4,
        uichwm_mptIdleDisplay_myWorkgroups = Value8,
        uichwm_mptIdleDisplay_future_scanGroups = Value6,
        uichwm_mptIdleDisplay_rootZone = Value5,
        uichwm_mptIdleDisplay_zoneName = Value7,
        uichwm_mptIdleDisplay_rootZoneZoneName = Value9,
        uichwm_mptIdleDisplay_none = Value0,
        uichwm_mptIdleDisplay_radioID = Value1,
        uichwm_mptIdleDisplay_networkName = Value3,
        extended = UICHWM_MPTIDLEDISPLAY_LINE1_LINE2,
    }

    public enum uichwm_mptLskAccessMenu_t
    {
        /// <summary>
        /// Nineteen distinct values 0 to 18 in declaration order. The member named Value3 holds 10,
        /// unlike the Value3 of uichwm_mptIdleDisplay_t, which is 3.
        /// </summary>
        UICHWM_MPT_LSK_MENU_ZONES = 0,
        UICHWM_MPT_LSK_MENU_WORKGROUPS = 1,
        UICHWM_MPT_LSK_MENU_MODIFY = 2,
        mptLskMenu = 3,
        /// <summary>
        /// none is 4, so the default 0 is UICHWM_MPT_LSK_MENU_ZONES, not none.
        /// </summary>
        none = 4,
        PM_QUICK_ACCESS_USE_WORKGROUP_UNSET = 5,
        PM_QUICK_ACCESS_KEYPAD_LOCK = 6,
        PM_QUICK_ACCESS_MPT_ZONE = 7,
        PM_QUICK_ACCESS_MPT_WORKGROUP = 8,
        PM_QUICK_ACCESS_VOTING = 9,
        Value3 = 10,
        uichwm_mptLskAccessMenu_myWorkgroups = 11,
        uichwm_mptLskAccessMenu_myWorkGroups_unneeded = 12,
        /// <summary>
        /// The PCAPPS_ keypad lock (13) and zone (14) values are separate numbers from
        /// PM_QUICK_ACCESS_KEYPAD_LOCK (6) and PM_QUICK_ACCESS_MPT_ZONE (7).
        /// </summary>
        PCAPPS_MPT_LSK_ACCESS_MENU_KEYPAD_LOCK = 13,
        PCAPPS_MPT_LSK_ACCESS_MENU_ZONE = 14,
        PCAPPS_MPT_LSK_ACCESS_MENU_NETWORK_TYPE = 15,
        PCAPPS_MPT_LSK_ACCESS_MENU_TALKGROUP_PAK = 16,
        HomeGroup = 17,
        uichwm_mptLskAddressBook = 18,
    }

    public enum uichwm_softKeyStringId_t
    {
        /// <summary>
        /// Four soft-key string ids 0 to 3. ZONES and TRUNKED_ZONES are separate values.
        /// </summary>
        UICHWM_SOFTKEY_STRING_ZONES = 0,
        UICHWM_SOFTKEY_STRING_TRUNKED_ZONES = 1,
        UICHWM_SOFTKEY_STRING_WORKGROUP = 2,
        UICHWM_SOFTKEY_STRING_REPEATER = 3,
    }

    public enum uicm_callAlertType_t
    {
    }

    public enum uicm_powerUpOption_t
    {
        /// <summary>
        /// Two values; the single power-up option is 0 and the default.
        /// </summary>
        UICM_POWER_UP_OPTION_SINGLE = 0,
        power_on_to_operational = 1,
    }

    public enum uiprio_bcdIndexType_t
    {
        /// <summary>
        /// The CIB record index type is 0 and the default, and status is 1.
        /// </summary>
        UIPRIO_BCD_INDEX_TYPE_CIB_RECORD = 0,
        UIPRIO_BCD_INDEX_TYPE_STATUS = 1,
    }

    public enum uiprio_outputBehaviour_t
    {
    }
}
