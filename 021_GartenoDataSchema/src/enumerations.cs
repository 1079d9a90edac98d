namespace XpaCore
{
    /// <summary>
    /// Rx squelch (CTCSS) setting DSDB: APCO radio config only.
    /// </summary>
    public enum cpapcv_apcoRxSquelchSetting_t
    {
        /// <summary>
        /// Unconditional Squelch, No Audio ever.
        /// </summary>
        DSDBM_SELECTIVE_SQUELCH = 0,
        /// <summary>
        /// Squelch plus CTCSS, Audio only with same CTCSS.
        /// </summary>
        DSDBM_NORMAL_SQUELCH = 1,
        /// <summary>
        /// No Squelch, No CTCSS, Constant Audio.
        /// </summary>
        DSDBM_MONITOR = 2,
    };

    /// <summary>
    /// Mode type for the wideband MIR programmable network.
    /// </summary>
    public enum cpapcv_networkModulationType_t
    {
        ///<summary>
        /// Conventional APCO network
        ///</summary>
        DSDBM_APCO_P25_CONV_NETWORK                    = 0,                  
        ///<summary>
        /// Analog network
        ///</summary>
        DSDBM_ANALOG_NETWORK                           = 1,                
        ///<summary>
        /// Dualmode network
        ///</summary>
        DSDBM_DUALMODE_NETWORK                         = 2,                    
        ///<summary>
        /// Trunked APCO network
        ///</summary>
        DSDBM_APCO_P25_TRUNKED_NETWORK                 = 3,           
        ///<summary>
        /// Repeater APCO network
        ///</summary>
        DSDBM_APCO_REPEATER_NETWORK                    = 6
    };

    /// <summary>
    /// TrunkedChannel Type.
    /// </summary>
    public enum cpapcv_trunkedChannelType_t
    {
        /// <summary>
        /// Trunked channel access: FDMA, or TDMA with two slots.
        /// </summary>
        CPAPCV_TRUNKED_CHANNEL_TYPE_FDMA = 0,
        CPAPCV_TRUNKED_CHANNEL_TYPE_TDMA_2SLOT = 1,
    }

    /// <summary>
    /// Patch selection.
    /// </summary>
    public enum cpcadt_dtmfPatchType_t
    {
        CPCADT_DTMF_PRESET_PATCH_1 =         0,
        CPCADT_DTMF_PRESET_PATCH_2 =         1,
        CPCADT_DTMF_PRESET_PATCH_3 =         2,
        CPCADT_DTMF_PRESET_PATCH_4 =         3,
        /// <summary>
        /// This is a count of presets, not a patch selection; the valid presets are 0 to 3.
        /// </summary>
        CPCADT_DTMF_NUMBER_OF_PRESET_PATCHES = 4,
    }

    /// <summary>
    /// Single InBand Tone signalling type.
    /// </summary>
    public enum cpcasi_singleInBandToneSignallingType_t
    {
        CPCASI_SIBT_DISABLED =                 0,
        CPCASI_SIBT_PRE_SIGNALLING=            1,     
        CPCASI_SIBT_POST_SIGNALLING =          2,
    }

    /// <summary>
    /// Audio tap type.
    /// </summary>
    public enum  cpcmac_audioTapType_t
    {
        CPCMAC_AUDIO_TAP_TYPE_A=      0,  
        CPCMAC_AUDIO_TAP_TYPE_B=      1,        
        CPCMAC_AUDIO_TAP_TYPE_C=      2,        
        CPCMAC_AUDIO_TAP_TYPE_D=      3,        
        CPCMAC_AUDIO_TAP_TYPE_E=      4,        
        CPCMAC_AUDIO_TAP_TYPE_H=      5,        
        /// <summary>
        /// Counts the tap types A to H, so valid types are 0 to 5. Type 7 marks an unset or invalid
        /// tap.
        /// </summary>
        CPCMAC_MAX_NUMBER_OF_TAP_TYPES= 6,
        CPCMAC_INVALID_TAP_TYPE       =7,

    }

    /// <summary>
    /// Audio tap unmute condition.
    /// </summary>
    public enum cpcmac_audioTapUnmuteCondition_t
    {
        CPCMAC_PTT_XMT_GRANTED              =0,
        CPCMAC_BUSY_DETECTED                =1,
        CPCMAC_BUSY_DETECTED_AND_SUBAUD_DECODED=2,
        CPCMAC_RADIO_AUDIO_UNMUTED          =3,
        CPCMAC_EXCEPT_ON_PTT                = 4,
        CPCMAC_EXT_TAP_MUTE_INACTIVE        = 5,
        CPCMAC_DATA_UNMUTED                 = 6,
        CPCMAC_USE_SPKR_AUDIO_MUTE          = 7,
    }        

    /// <summary>
    /// Audio tap.
    /// </summary>
    public enum cpcmac_audioTap_t
    {
        /// <summary>
        /// Receive nodes
        /// </summary>
        CPCMAC_AUDIO_TAP_NONE= 0,
        /// <summary>
        /// Receive nodes run from 1 to 13. Value 14 counts them, and 15 and 16 are placeholders
        /// that come before the transmit nodes.
        /// </summary>
        CPCMAC_AUDIO_TAP_R1 =  1,
        CPCMAC_AUDIO_TAP_R2 =  2,
        CPCMAC_AUDIO_TAP_R3 =  3,
        CPCMAC_AUDIO_TAP_R4 =  4,
        CPCMAC_AUDIO_TAP_R5 =  5,
        CPCMAC_AUDIO_TAP_R6 =  6,
        CPCMAC_AUDIO_TAP_R7 =  7,
        CPCMAC_AUDIO_TAP_R8 =  8,
        CPCMAC_AUDIO_TAP_R9 =  9,
        CPCMAC_AUDIO_TAP_R10 =  10,
        CPCMAC_AUDIO_TAP_R11 =  11,
        CPCMAC_AUDIO_TAP_R12 =  12,
        CPCMAC_AUDIO_TAP_R13 =  13,
        CPCMAC_NUMBER_RX_AUDIO_NODES = 14,
        CPCMAC_NOT_APPLICABLE_2 = 15,
        CPCMAC_TX_NODE_NULL =     16,

        /// <summary>
        /// Transmit nodes
        /// </summary>
        CPCMAC_AUDIO_TAP_T1 =  17,
        CPCMAC_AUDIO_TAP_T2 =  18,
        CPCMAC_AUDIO_TAP_T3 =  19,
        CPCMAC_AUDIO_TAP_T4 =  20,
        CPCMAC_AUDIO_TAP_T5 =  21,
        CPCMAC_AUDIO_TAP_T6 =  22,
        CPCMAC_AUDIO_TAP_T7 =  23,
        CPCMAC_AUDIO_TAP_T8 =  24,
        CPCMAC_AUDIO_TAP_T9 =  25,
        CPCMAC_AUDIO_TAP_T10 =  26,
        CPCMAC_AUDIO_TAP_T11 =  27,
        CPCMAC_AUDIO_TAP_T12 =  28,
        CPCMAC_AUDIO_TAP_T13 =  29,

        CPCMAC_MAX_AUDIO_TAPS = 30,
    }

    /// <summary>
    /// MIC identity type.
    /// </summary>
    public enum cpcmac_micIdentity_t
    {
        CPCMAC_AUDIO_TAP_IN=                     0,              //applicable to tap audio A port in (the legacy tap in - the extension lead)
        CPCMAC_CH_MIC=                           1,              //applicable to tap audio D port mic in (handset back/boom mic)
        CPCMAC_AUX_MIC=                          2,              //applicable to tap audio E port aux mic in (2nd back)
        CPCMAC_ALL_MICS=                         3,              //applicable for 800 radios only (_in and _ch are BOTH summed for this classic setting - combined legacy tap & handset back mic)
        CPCMAC_ALL_IN=                           4,              //applicable to tap audio B all the mic inputs on port C (both mic and aux mode - fka data mic)
        CPCMAC_BT_MIC =                          5,              //applicable to bluetooth mic
        CPCMAC_INTERNAL_OPTIONS_MIC =            6,              //applicable to options mic accessory
    }

    /// <summary>
    /// Busy detect level.
    /// </summary>
    public enum cpcmbd_busyDetectLevel_t
    {
        CPCMBD_COUNTRY_LEVEL =                        0,
        CPCMBD_CITY_LEVEL =                           1,
        CPCMBD_HARD_LEVEL =                           2,
        CPCMBD_NUMBER_OF_BUSY_DETECT_LEVELS =         3,
    }

    /// <summary>
    /// Busy detect type.
    /// </summary>
    public enum cpcmbd_busyDetectType_t
    {
        CPCMBD_SQUELCH_BUSY_DETECT =                  0,
        CPCMBD_RSSI_BUSY_DETECT =                     1,
        CPCMBD_SYNC_BUSY_DETECT =                     2,
        CPCMBD_NUMBER_OF_BUSY_DETECT_TYPES =          3,
    }

    /// <summary>
    /// Channel bandwidth.
    /// </summary>
    public enum cpcmch_channelBandwidth_t
    {
        CPCMCH_NARROWBAND=                     0,
        CPCMCH_MEDIUMBAND=                     1,
        CPCMCH_WIDEBAND=                       2,
        CPCMCH_NUMBER_OF_CHANNEL_BANDWIDTHS=   3,
    }

    /// <summary>
    /// Channel power level.
    /// </summary>
    public enum cpcmch_powerLevel_t
    {
        /// <summary>
        /// Several names share a value: very low and the first calibrated level are both 1, and
        /// high and the last calibrated level are both 4. The FCC checks compare power numerically,
        /// so the ascending order must be kept.
        /// </summary>
        CPCMCH_POWER_ZERO =                    0,
        CPCMCH_POWER_VERY_LOW =                1,
        CPCMCH_FIRST_CALIBRATED_POWER_LEVEL =  1,
        CPCMCH_POWER_LOW =                     2,
        CPCMCH_POWER_MEDIUM =                  3,
        CPCMCH_POWER_HIGH =                    4,
        CPCMCH_LAST_CALIBRATED_POWER_LEVEL =   4,
        CPCMCH_POWER_MAX =                     5,
        CPCMCH_NUMBER_OF_POWER_LEVELS =        6,
    }    

    /// <summary>
    /// TX Inhibit channel setting.
    /// </summary>
    public enum cpcmch_txInhibit_t
    {
        CPCMCH_NO_INHIBIT =                    0, 
        CPCMCH_INHIBIT_ON_BUSY =               1,
        CPCMCH_INHIBIT_ON_BUSY_AND_MUTE =      2,
        CPCMCH_INHIBIT_ON_BUSY_AND_OWN_NAC =   3,
        CPCMCH_INHIBIT_ON_CONTROL_CHANNEL_SLOT =4,
        CPCMCH_INHIBIT_ON_DMR_COLOUR_CODE =    5,
    }

    /// <summary>
    /// Failsoft mode.
    /// </summary>
    public enum cpcmfs_failsoftmode_t
    {
        CPCMFS_FAILSOFT_NONE =                 0,
        CPCMFS_FAILSOFT_TALKGROUP_SETTINGS =   1,
        CPCMFS_FAILSOFT_LAST_KNOWN_CC =        2,
    };    

    /// <summary>
    /// Subaudible signalling type.
    /// </summary>
    public enum cpcmsa_subAudibleType_t
    {
        CPCMSA_NONE =                          0,
        CPCMSA_CTCSS =                         1,
        CPCMSA_DCS =                           2,
        CPCMSA_INVALID  =                      3,
    }

    /// <summary>
    /// TDMA MOST.
    /// </summary>
    public enum cpcmtd_tdmaModulationScheme_t
    {
        CPCMTD_FFSK_1200 =                     0,
        CPCMTD_FFSK_2400 =                     1,          
        CPCMTD_THSD_12K  =                     2,         
        CPCMTD_THSD_19K2 =                     3
    }  

    /// <summary>
    /// OtaP.
    /// </summary>
    public enum cpcmtd_tdmaOverAirProtocol_t
    {
        CPCMTD_GPIO_MAC =                      0,
        CPCMTD_ROADRUNNER =                    1,
        CPCMTD_NUM_OVER_AIR_PROTOCOLS =        2 
    }  

    /// <summary>
    /// Priority channel enable.
    /// </summary>
    public enum cpcvgr_priorityChannelOption_t
    {
        CPCVGR_NO_PRIORITY_CHANNEL =          0,
        CPCVGR_FIXED_CHANNEL =                1,
        CPCVGR_PRIMARY_CHANNEL=               2,
        CPCVGR_OPERATOR_SELECTABLE_CHANNEL=   3
    };

    /// <summary>
    /// Channel select on PTT.
    /// </summary>
    public enum cpcvgr_txChannelSelectOption_t
    {
        CPCVGR_CAPTURED_CHANNEL=                       0,
        CPCVGR_DEFAULT_TX_CHANNEL=                     1
    };
    /// <summary>
    /// Call sequence type.
    /// </summary>
    public enum cpcvnw_callSequenceType_t
    {
        CPCVNW_UNSPECIFIED_SEQUENCE                 =0,

        /// <summary>
        /// Sequence numbers are split into ranges by kind: presets are 1 to 100, ANI 101 to 105,
        /// emergency 106 to 110, acknowledgement 111 to 120 and global 121 to 220. Single sequences
        /// follow from 221. A new kind must not overlap an existing range.
        /// </summary>
        CPCVNW_MIN_PRESET_CALL                      =1,
        CPCVNW_MAX_PRESET_CALL                      =100,

        CPCVNW_MIN_ANI_SEQUENCE                     =101,
        CPCVNW_MAX_ANI_SEQUENCE                     =105,

        CPCVNW_MIN_EMERGENCY_SEQUENCE               =106,
        CPCVNW_MAX_EMERGENCY_SEQUENCE               =110,

        CPCVNW_MIN_ACK_SEQUENCE                     =111,
        CPCVNW_MAX_ACK_SEQUENCE                     =120,

        CPCVNW_MIN_GLOBAL_SEQUENCE                  =121,
        CPCVNW_MAX_GLOBAL_SEQUENCE                  =220,

        CPCVNW_DIALLING_SEQUENCE                    =221,
        CPCVNW_STUN_SEQUENCE                        =222,
        CPCVNW_REVIVE_SEQUENCE                      =223,
        CPCVNW_STUN_ACK_SEQUENCE                    =224,
        CPCVNW_REVIVE_ACK_SEQUENCE                  =225
    } 

    /// <summary>
    /// Network type.
    /// </summary>
    public enum cpcvnw_networkType_t
    {
        CPCVNW_NO_SIGNALLING_SCHEME_SPECIFIED =0,
        CPCVNW_SELCALL_NETWORK =               1,
        CPCVNW_DTMF_NETWORK   =                2,
        CPCVNW_T99_NETWORK    =                3,  
        CPCVNW_MDC1200_NETWORK=                4,
        CPCVNW_APCO_NETWORK   =                5,
        CPCVNW_DMR_NETWORK    =                6,
        CPCVNW_NO_NETWORK_DEFINED_YET =        7
    }

    /// <summary>
    /// Subaudible filter enable.
    /// </summary>
    public enum cpcvsa_subAudibleFilterEnable_t    
    {
        CPCVSA_SUBAUD_FILTER_ENABLED_CTCSS_DCS =               0,
        CPCVSA_SUBAUD_FILTER_ENABLED_ALL =                     1
    };

    /// <summary>
    /// Subaudible polarity.
    /// </summary>
    public enum cpcvsa_subAudiblePolarity_t
    {
        CPCVSA_NORMAL_POLARITY =               0,
        CPCVSA_INVERTED_POLARITY =             1
    };

    /// <summary>
    /// Subaudible RTB phase.
    /// </summary>
    public enum cpcvsa_subAudibleRTBPhase_t
    {
        CPCVSA_PHASESHIFT_180 =                0,
        CPCVSA_PHASESHIFT_120 =                1
    };

    /// <summary>
    /// ACK auto response type.
    /// </summary>
    public enum cpcvsl_autoAckType_t
    {
       CPCVSL_AUTO_ACK_NONE=                  0,
       CPCVSL_AUTO_ACK_BEEP=                  1,
       CPCVSL_AUTO_ACK_SEQUENCE=              2
    }

    /// <summary>
    /// Repeater burst type.
    /// </summary>
    public enum cpcvsl_fixedFormatBurstType_t
    {
        CPCVSL_FIXED_FORMAT_REPEATER_BURST=           0,
        CPCVSL_FIXED_FORMAT_CALLERID_BURST=           1,
        CPCVSL_FIXED_FORMAT_TXCALLID_BURST=           2,
        CPCVSL_FIXED_FORMAT_STATUS_BURST=             3,
        CPCVSL_FIXED_FORMAT_REPEATER_ACCESS_TONE_BURST=4,
        CPCVSL_FIXED_FORMAT_LEAD_IN_TONE_BURST   =    5
    };

    /// <summary>
    /// Group format.
    /// </summary>
    public enum cpcvsl_groupFormat_t
    {
        CPCVSL_SIGTEC_GROUP_FORMAT=             0,
        CPCVSL_INTERNATIONAL_GROUP_FORMAT=      1,
    };

    /// <summary>
    /// Sequence format type.
    /// </summary>
    public enum cpcvsl_sequenceFormatType_t
    {
        CPCVSL_FORMAT_RXID=                     0,
        CPCVSL_FORMAT_CALLERID=                 1,
        CPCVSL_FORMAT_STATUS=                   2,
        CPCVSL_FORMAT_GAP=                      3,
        CPCVSL_FORMAT_RPTR=                     4,
        CPCVSL_FORMAT_CTONE=                    5,
        CPCVSL_FORMAT_UNDEFINED=                6
    };

    /// <summary>
    /// Tone set.
    /// </summary>
    public enum cpcvsl_toneset_t
    {
        CPCVSL_TONE_SET_CCIR =                  0,
        CPCVSL_TONE_SET_EIA =                   1,
        CPCVSL_TONE_SET_EEA =                   2,
        CPCVSL_TONE_SET_ZVEI_I =                3,
        CPCVSL_TONE_SET_ZVEI_II =               4,
        CPCVSL_TONE_SET_ZVEI_III =              5,
        CPCVSL_TONE_SET_PZVEI =                 6,
        CPCVSL_TONE_SET_NATEL =                 7,
        CPCVSL_TONE_SET_DZVEI =                 8,
        CPCVSL_TONE_SET_CUSTOM =                9,
        /// <summary>
        /// There are 9 standard tone sets, so the custom set at 9 falls just past the last standard
        /// set, and the total count is 10.
        /// </summary>
        CPCVSL_NUMBER_OF_STD_TONE_SETS =        9,
        CPCVSL_NUMBER_OF_TONE_SETS =            10
    }    

    /// <summary>
    /// Default crypto enablement.
    /// </summary>
    public enum cpdmcr_cryptoDefaultEnable_t
    {
        CPDMCR_DEFAULT_DISABLED =              0,
        CPDMCR_DEFAULT_ENABLED =               1,
        CPDMCR_DEFAULT_SELECTABLE =            2          
    };

    /// <summary>
    /// Crypto enablement.
    /// </summary>
    public enum cpdmcr_cryptoEnable_t
    {
        CPDMCR_DISABLED =                      0,
        CPDMCR_ENABLED =                       1,
        CPDMCR_SELECTABLE =                    2,
        CPDMCR_DEFAULT =                       3
    };

    /// <summary>
    /// Crypto key state.
    /// </summary>
    public enum cpdmcr_cryptoKeyState_t
    {
        CPDMCR_KEY_STATE_INVALID =             0,
        CPDMCR_KEY_STATE_VALID =               1,
        CPDMCR_KEY_STATE_UNKNOWN =             2
    };


    /// <summary>
    /// Crypto key algorithm type.
    /// </summary>
    public enum cpdmcr_cryptoKeyType_t
    {
        /// <summary>
        /// The values are not consecutive, so do not index arrays by this enum.
        /// </summary>
        CPDMCR_KEY_TYPE_DES =                               2,
        CPDMCR_KEY_TYPE_AES128 =                            4,
        CPDMCR_KEY_TYPE_AES256 =                            5
    };

    /// <summary>
    /// FFSK baud rate.
    /// </summary>
    public enum cpspda_ffskBaudRate_t
    {
        CPSPDA_FFSK_1200_BAUD =                0,
        /// <summary>
        /// With no explicit values these are 0, 1 and 2, so inserting a member in the middle
        /// renumbers the ones after it.
        /// </summary>
        CPSPDA_FFSK_1200_BAUD_A75,
        CPSPDA_FFSK_2400_BAUD
    };

    /// <summary>
    /// Authorisation type for remote acquisition.
    /// </summary>
    public enum dsdbm_acquisitionAuthorisationType_t
    {
        /// <summary>
        /// Numbered implicitly from 0, so the order of these members sets their stored values.
        /// </summary>
        DSDBM_ACQUISITION_AUTHORISATION_FULL,
        DSDBM_ACQUISITION_AUTHORISATION_AREA,
        DSDBM_ACQUISITION_AUTHORISATION_ZONE
    }

    /// <summary>
    /// Action type on reset call.
    /// </summary>
    public enum dsdbm_actionOnResetCall_t
    {
        DSDBM_ACTION_EXIT_MODE,
        DSDBM_ACTION_TOGGLE_MODE,
    }
}
