#Region " Publically used enumerations "

Public Enum cpapcv_apcoRxSquelchSetting_t
    DSDBM_SELECTIVE_SQUELCH = 0
    DSDBM_NORMAL_SQUELCH = 1
    DSDBM_MONITOR = 2
End Enum

Public Enum cpapcv_networkModulationType_t
    DSDBM_APCO_P25_CONV_NETWORK = 0
    DSDBM_ANALOG_NETWORK = 1
    DSDBM_DUALMODE_NETWORK = 2
    DSDBM_APCO_P25_TRUNKED_NETWORK = 3
    DSDBM_DMR_DIRECT_NETWORK = 4
    DSDBM_DMR_REPEATER_NETWORK = 5
    DSDBM_APCO_REPEATER_NETWORK = 6
End Enum

Public Enum cpcadt_dtmfPatchType_t
    CPCADT_DTMF_PRESET_PATCH_1 = 0
    CPCADT_DTMF_PRESET_PATCH_2 = 1
    CPCADT_DTMF_PRESET_PATCH_3 = 2
    CPCADT_DTMF_PRESET_PATCH_4 = 3
    ''' <summary>
    ''' This is a count, not a patch: valid presets are 0 to 3.
    ''' </summary>
    CPCADT_DTMF_NUMBER_OF_PRESET_PATCHES = 4
End Enum

Public Enum cpcasi_singleInBandToneSignallingType_t
    CPCASI_SIBT_DISABLED = 0
    CPCASI_SIBT_PRE_SIGNALLING = 1
    CPCASI_SIBT_POST_SIGNALLING = 2
End Enum

Public Enum cpcmac_audioTapType_t
    CPCMAC_AUDIO_TAP_TYPE_A = 0
    CPCMAC_AUDIO_TAP_TYPE_B = 1
    CPCMAC_AUDIO_TAP_TYPE_C = 2
    CPCMAC_AUDIO_TAP_TYPE_D = 3
    CPCMAC_AUDIO_TAP_TYPE_E = 4
    CPCMAC_AUDIO_TAP_TYPE_H = 5
    ''' <summary>
    ''' Counts the tap types A to H, values 0 to 5. INVALID at 7 lies above the count.
    ''' </summary>
    CPCMAC_MAX_NUMBER_OF_TAP_TYPES = 6
    CPCMAC_INVALID_TAP_TYPE = 7
End Enum

Public Enum cpcmac_audioTapUnmuteCondition_t
    CPCMAC_PTT_XMT_GRANTED = 0
    CPCMAC_BUSY_DETECTED = 1
    CPCMAC_BUSY_DETECTED_AND_SUBAUD_DECODED = 2
    CPCMAC_RADIO_AUDIO_UNMUTED = 3
    CPCMAC_EXCEPT_ON_PTT = 4
    CPCMAC_EXT_TAP_MUTE_INACTIVE = 5
    CPCMAC_DATA_UNMUTED = 6
    CPCMAC_USE_SPKR_AUDIO_MUTE = 7
End Enum

Public Enum cpcmac_audioTap_t
    CPCMAC_AUDIO_TAP_NONE = 0
    CPCMAC_AUDIO_TAP_R1 = 1
    CPCMAC_AUDIO_TAP_R2 = 2
    CPCMAC_AUDIO_TAP_R3 = 3
    CPCMAC_AUDIO_TAP_R4 = 4
    CPCMAC_AUDIO_TAP_R5 = 5
    CPCMAC_AUDIO_TAP_R6 = 6
    CPCMAC_AUDIO_TAP_R7 = 7
    CPCMAC_AUDIO_TAP_R8 = 8
    CPCMAC_AUDIO_TAP_R9 = 9
    CPCMAC_AUDIO_TAP_R10 = 10
    CPCMAC_AUDIO_TAP_R11 = 11
    CPCMAC_AUDIO_TAP_R12 = 12
    CPCMAC_AUDIO_TAP_R13 = 13
    ''' <summary>
    ''' Receive taps R1 to R13 take values 1 to 13, and this count is 14. Transmit taps T1 to
    ''' T13 run from 17 to 29.
    ''' </summary>
    CPCMAC_NUMBER_RX_AUDIO_NODES = 14
    CPCMAC_NOT_APPLICABLE_2 = 15
    CPCMAC_TX_NODE_NULL = 16
    CPCMAC_AUDIO_TAP_T1 = 17
    CPCMAC_AUDIO_TAP_T2 = 18
    CPCMAC_AUDIO_TAP_T3 = 19
    CPCMAC_AUDIO_TAP_T4 = 20
    CPCMAC_AUDIO_TAP_T5 = 21
    CPCMAC_AUDIO_TAP_T6 = 22
    CPCMAC_AUDIO_TAP_T7 = 23
    CPCMAC_AUDIO_TAP_T8 = 24
    CPCMAC_AUDIO_TAP_T9 = 25
    CPCMAC_AUDIO_TAP_T10 = 26
    CPCMAC_AUDIO_TAP_T11 = 27
    CPCMAC_AUDIO_TAP_T12 = 28
    CPCMAC_AUDIO_TAP_T13 = 29
    ''' <summary>
    ''' Exceeds every tap value, which run from 0 to 29.
    ''' </summary>
    CPCMAC_MAX_AUDIO_TAPS = 30
End Enum

Public Enum cpcmbd_busyDetectLevel_t
    CPCMBD_COUNTRY_LEVEL = 0
    ''' <summary>
    ''' Members without values follow on: CITY is 1, HARD is 2, and the count is 3.
    ''' </summary>
    CPCMBD_CITY_LEVEL
    CPCMBD_HARD_LEVEL
    CPCMBD_NUMBER_OF_BUSY_DETECT_LEVELS
End Enum

'*******************************************************************************
'*
'*  Enumeration: cpcmbd_busyDetectType_t
'*
'*  Description:
'*      List the various types of busy detection supported in configuration
'*      Port.
'*
'*
'*******************************************************************************
Public Enum cpcmbd_busyDetectType_t
    CPCMBD_SQUELCH_BUSY_DETECT = 0
    ''' <summary>
    ''' RSSI is 1 and SYNC is 2, so the count is 3.
    ''' </summary>
    CPCMBD_RSSI_BUSY_DETECT
    CPCMBD_SYNC_BUSY_DETECT
    CPCMBD_NUMBER_OF_BUSY_DETECT_TYPES
End Enum


'*******************************************************************************
'*
'*  Enumeration: cpcmch_powerLevel_t
'*
'*  Description:
'*      Power Levels at which the transmitter will operate
'*
'   Notes:
'   This is defined in MDC code in
'   General\Inc\CPComponents\CPCMCH_M.H
'*
'*******************************************************************************
Public Enum cpcmch_powerLevel_t
    CPCMCH_POWER_ZERO = 0
    CPCMCH_POWER_VERY_LOW
    ''' <summary>
    ''' This alias shares value 1 with VERY_LOW. LOW continues at 2, MEDIUM is 3 and HIGH is 4.
    ''' </summary>
    CPCMCH_FIRST_CALIBRATED_POWER_LEVEL = 1
    CPCMCH_POWER_LOW
    CPCMCH_POWER_MEDIUM
    CPCMCH_POWER_HIGH
    ''' <summary>
    ''' This alias shares 4 with HIGH, so the calibrated levels are 1 to 4 inclusive. MAX
    ''' follows at 5 and the count at 6.
    ''' </summary>
    CPCMCH_LAST_CALIBRATED_POWER_LEVEL = 4
    CPCMCH_POWER_MAX
    CPCMCH_NUMBER_OF_POWER_LEVELS '// Always leave as last item
End Enum


'*******************************************************************************
'*
'*  Enumeration: cpcmch_channelBandwidth_t
'*
'*  Description:
'*      Channel bandwidth
'*
'   Notes:
'   This is defined in MDC code in
'   General\Inc\CPComponents\CPCMCH_M.H
'*
'*******************************************************************************
Public Enum cpcmch_channelBandwidth_t
    CPCMCH_NARROWBAND = 0
    ''' <summary>
    ''' MEDIUMBAND is 1, WIDEBAND is 2, and the count is 3.
    ''' </summary>
    CPCMCH_MEDIUMBAND
    CPCMCH_WIDEBAND
    CPCMCH_NUMBER_OF_CHANNEL_BANDWIDTHS
End Enum
Public Enum cpcmch_trunkChannelBandwidth_t
    CPCMCH_TRUNK_VNARROWBAND = 0
    ''' <summary>
    ''' NARROWBAND is 1, WIDEBAND is 2, and the count is 3.
    ''' </summary>
    CPCMCH_TRUNK_NARROWBAND
    CPCMCH_TRUNK_WIDEBAND
    CPCMCH_NUMBER_OF_TRUNK_CHANNEL_BANDWIDTHS
End Enum
Public Enum cpcmch_txInhibit_t
    ''' <summary>
    ''' No explicit values, so members number from 0 in order, and reordering them changes their
    ''' values.
    ''' </summary>
    CPCMCH_NO_INHIBIT                       ' no TX inhibit 
    CPCMCH_INHIBIT_ON_BUSY                  ' inhibit if busy 
    CPCMCH_INHIBIT_ON_BUSY_AND_MUTE         ' inhibit if busy and audio not muted 
    CPCMCH_INHIBIT_ON_BUSY_AND_OWN_NAC      ' inhibit if busy (and not our NAC) 
    CPCMCH_INHIBIT_ON_CONTROL_CHANNEL_SLOT  ' inhibit if not control channel idle slot 
End Enum

Public Enum cpcmac_micIdentity_t
    ' Physical audio events
    CPCMAC_AUDIO_TAP_IN = 0       ' Audio from (MIC-/MIC+)            (CP-040 Mic) 
    CPCMAC_CH_MIC = 1             ' Audio from Audio In To MCU Port   (CP-040 Mic)
    CPCMAC_AUX_MIC = 2            ' Audio from AUX Mic                (CP-040 Mic)
    CPCMAC_ALL_MICS = 3           ' All of the above mic/line sources in one 
    ' Logical Audio events
    CPCMAC_ALL_IN = 4             ' Special mic id used to detect a "key" 
    CPCMAC_BT_MIC = 5             ' Audio from BT Mic (Mic/Line/BT Mux) 
    CPCMAC_INTERNAL_OPTIONS_MIC = 6 '//Audio from CPCMUX_M.H
End Enum

#End Region
