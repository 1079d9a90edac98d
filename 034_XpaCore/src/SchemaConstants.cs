/*
 * Holds the names and numbers that the tiers use to look up schema fields, items and enumeration
 * values, as compile-time constants in static classes and enums with no behaviour. Each field
 * constant's string equals its own identifier, so renaming the identifier leaves the UIID
 * unchanged, while editing the string changes which field a lookup finds. Several UIIDs appear in
 * more than one class with the same value. Numbers from 20001 up are reused from class to class,
 * so such a number identifies an item only together with the class that defines it. C# copies
 * const values into callers at build time, so a changed value reaches another assembly only when
 * that assembly is rebuilt.
 */
namespace XpaCore
{
    // Schema constants that the common tier names. Field classes give each field's UIID (the schema
    // names fields by these UIIDs); item classes give item numbers, taken from the item that other code
    // reads the same fields from, or numbered from 20001 where no schema item holds them. Enumerations give the values their names carry or the tiers' code compares the stored field with, else 0 for none/off and then in order.

    public static class dsdbm_fieldid_t
    {
        /// <summary>
        /// Each constant in this class holds its own name as its value; the string, not the
        /// identifier, is what the schema matches.
        /// </summary>
        public const string DSDBM_ALPHA_LABEL_LABEL = "DSDBM_ALPHA_LABEL_LABEL";
        public const string DSDBM_MPT_PRESET_SDM_LABEL = "DSDBM_MPT_PRESET_SDM_LABEL";
        public const string DSDBM_MPT_PRESET_SDM_STRING = "DSDBM_MPT_PRESET_SDM_STRING";
        /// <summary>
        /// The same UIID is defined in dsdbm_ota_activation_and_sub_state, so both constants reach
        /// one field; editing either string alone makes them name different fields.
        /// </summary>
        public const string DSDBM_CURRENT_MPT_NETWORK_ID = "DSDBM_CURRENT_MPT_NETWORK_ID";
        public const string DSDBM_MPT_SDM_STRINGS_NETWORK_ID = "DSDBM_MPT_SDM_STRINGS_NETWORK_ID";
        public const string DSDBM_MPT_NETWORKS_SDM_LABEL_REF = "DSDBM_MPT_NETWORKS_SDM_LABEL_REF";
        public const string DSDBM_MPT_NETWORKS_ID = "DSDBM_MPT_NETWORKS_ID";
        public const string DSDBM_MPT_PRESET_SDM_STRINGS_LABEL_REF = "DSDBM_MPT_PRESET_SDM_STRINGS_LABEL_REF";
        public const string DSDBM_ALPHA_LABEL_NEXT_ITEM = "DSDBM_ALPHA_LABEL_NEXT_ITEM";
        public const string DSDBM_ALPHA_LABEL_PREV_ITEM = "DSDBM_ALPHA_LABEL_PREV_ITEM";
        public const string DSDBM_ALPHA_LABEL_TYPE = "DSDBM_ALPHA_LABEL_TYPE";
        public const string DSDBM_ALPHA_LABEL_REF_ITEM_ID = "DSDBM_ALPHA_LABEL_REF_ITEM_ID";
        public const string DSDBM_MPT_NETWORK_SYND_SEQUENCE = "DSDBM_MPT_NETWORK_SYND_SEQUENCE";
        public const string DSDBM_MPT_NETWORK_SYND_SEQUENCE_HEX = "DSDBM_MPT_NETWORK_SYND_SEQUENCE_HEX";
        /// <summary>
        /// Differs from DSDBM_MPT_NETWORK_SYND_SEQUENCE_HEX only in SYNC against SYND, so these are
        /// two distinct UIIDs, and an ordinal comparison of one never matches the other.
        /// </summary>
        public const string DSDBM_MPT_NETWORK_SYNC_SEQUENCE_HEX = "DSDBM_MPT_NETWORK_SYNC_SEQUENCE_HEX";
        public const string DSDBM_MPT_AVL_STATUS_VALUE = "DSDBM_MPT_AVL_STATUS_VALUE";
        public const string DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS = "DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS";
        public const string DSDBM_OUTGOING_TEXT_FORMAT = "DSDBM_OUTGOING_TEXT_FORMAT";
    }

    public static class dsdbm_mpt_networks
    {
        /// <summary>
        /// dsdbm_mpt_network_fields repeats this UIID with an identical string.
        /// </summary>
        public const string DSDBM_MPT_NETWORK_IDTRACKER = "DSDBM_MPT_NETWORK_IDTRACKER";
        public const string DSDBM_TRUNKED_NETWORK_TYPE = "DSDBM_TRUNKED_NETWORK_TYPE";
        /// <summary>
        /// dsdbm_trnk_fields repeats this UIID, as well as DSDBM_MPT_FLEET_INDIVIDUAL_NUM,
        /// DSDBM_MPT_FLEET_GROUP_NUMBER and DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM, with identical
        /// strings, so the constants of either class reach the same fields.
        /// </summary>
        public const string DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER = "DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER";
        public const string DSDBM_MPT_FLEET_NUMBER_PREFIX = "DSDBM_MPT_FLEET_NUMBER_PREFIX";
        public const string DSDBM_MPT_FLEET_INDIVIDUAL_NUM = "DSDBM_MPT_FLEET_INDIVIDUAL_NUM";
        public const string DSDBM_MPT_FLEET_GROUP_NUMBER = "DSDBM_MPT_FLEET_GROUP_NUMBER";
        public const string DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM = "DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM";
        public const string DSDBM_MPT_NETWORK_LABEL = "DSDBM_MPT_NETWORK_LABEL";
    }

    public static class dsdbm_mpt1327_fleet_fields
    {
        /// <summary>
        /// The prefix start/stop, individual low/high and group low/high bounds are each two
        /// separate UIIDs; this class only names them and keeps no order between a pair's two
        /// values.
        /// </summary>
        public const string DSDBM_MPT1327_FLEET_NETWORK_ID = "DSDBM_MPT1327_FLEET_NETWORK_ID";
        public const string DSDBM_MPT1327_PREFIX_START = "DSDBM_MPT1327_PREFIX_START";
        public const string DSDBM_MPT1327_PREFIX_STOP = "DSDBM_MPT1327_PREFIX_STOP";
        public const string DSDBM_MPT1327_IND_LOW = "DSDBM_MPT1327_IND_LOW";
        public const string DSDBM_MPT1327_IND_HIGH = "DSDBM_MPT1327_IND_HIGH";
        public const string DSDBM_VIRTUAL_MPT1327_GRP_LOW = "DSDBM_VIRTUAL_MPT1327_GRP_LOW";
        public const string DSDBM_VIRTUAL_MPT1327_GRP_HIGH = "DSDBM_VIRTUAL_MPT1327_GRP_HIGH";
    }

    public static class dsdbm_trnk_fields
    {
        public const string DSDBM_MPT_DIALLING_SCHEME = "DSDBM_MPT_DIALLING_SCHEME";
        public const string DSDBM_MPT_ANN_NUMBERING_MODEL = "DSDBM_MPT_ANN_NUMBERING_MODEL";
        /// <summary>
        /// These four strings are the same as the matching ones in dsdbm_mpt_networks, so a change
        /// to one side has to be made on both for the two classes to keep reaching the same field.
        /// </summary>
        public const string DSDBM_MPT_FLEET_GROUP_NUMBER = "DSDBM_MPT_FLEET_GROUP_NUMBER";
        public const string DSDBM_MPT_FLEET_INDIVIDUAL_NUM = "DSDBM_MPT_FLEET_INDIVIDUAL_NUM";
        public const string DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM = "DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM";
        public const string DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER = "DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER";
    }

    public static class dsdbm_scan_groups_all
    {
        /// <summary>
        /// The HARD, CITY and COUNTRY suffixes of these thresholds match the three squelch offset
        /// UIIDs in dsdbm_system_parameters.
        /// </summary>
        public const string DSDBM_SCAN_THRESHOLD_HARD = "DSDBM_SCAN_THRESHOLD_HARD";
        public const string DSDBM_SCAN_THRESHOLD_CITY = "DSDBM_SCAN_THRESHOLD_CITY";
        public const string DSDBM_SCAN_THRESHOLD_COUNTRY = "DSDBM_SCAN_THRESHOLD_COUNTRY";
        public const string DSDBM_ZONE_ID = "DSDBM_ZONE_ID";
        /// <summary>
        /// Has the same string as dsdbm_group.DSDBM_GROUP_GROUP_NUMBER_UI and
        /// Types.DbItemFieldUiid.ScanGroupGroupNumberUi, which are three constants for one UIID.
        /// </summary>
        public const string DSDBM_GROUP_GROUP_NUMBER_UI = "DSDBM_GROUP_GROUP_NUMBER_UI";
    }

    public static class dsdbm_mpt_gen_channel
    {
        /// <summary>
        /// dsdbm_mpt_trunking_fields defines this UIID again with the same value.
        /// </summary>
        public const string DSDBM_MPT_TRK_NETWORK_ID = "DSDBM_MPT_TRK_NETWORK_ID";
        public const string DSDBM_MPT_TRK_START_CHANNEL_UI = "DSDBM_MPT_TRK_START_CHANNEL_UI";
        public const string DSDBM_MPT_TRK_STOP_CHANNEL_UI = "DSDBM_MPT_TRK_STOP_CHANNEL_UI";
        public const string DSDBM_MPT_TRK_TX_FREQ_UI = "DSDBM_MPT_TRK_TX_FREQ_UI";
        public const string DSDBM_MPT_TRK_TX_CHAN_SPACE_UI = "DSDBM_MPT_TRK_TX_CHAN_SPACE_UI";
    }

    public static class dsdbm_mpt_trunking_fields
    {
        public const string DSDBM_MPT_TRK_NETWORK_ID = "DSDBM_MPT_TRK_NETWORK_ID";
        public const string DSDBM_MPT_TRUNKED_CHANNEL_BLOCKS_PROFILE_ID = "DSDBM_MPT_TRUNKED_CHANNEL_BLOCKS_PROFILE_ID";
        /// <summary>
        /// dsdbm_trk_prf_fields also holds this bandwidth UIID, so the trunking and profile classes
        /// name one field.
        /// </summary>
        public const string DSDBM_MPT_TRK_BANDWIDTH = "DSDBM_MPT_TRK_BANDWIDTH";
    }

    public static class dsdbm_channel
    {
        public const string DSDBM_CHANNEL_TX_FREQ_UI = "DSDBM_CHANNEL_TX_FREQ_UI";
        public const string DSDBM_CHANNEL_BANDWIDTH = "DSDBM_CHANNEL_BANDWIDTH";
        public const string DSDBM_CHANNEL_APCO_MODULATOR_TYPE = "DSDBM_CHANNEL_APCO_MODULATOR_TYPE";
        public const string DSDBM_CHANNEL_NETWORK_ID_UI = "DSDBM_CHANNEL_NETWORK_ID_UI";
    }

    public static class dsdbm_non_app_chan_fields
    {
        public const string DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID = "DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID";
        /// <summary>
        /// The FROM_IDT and TO_IDT entries are two separate UIIDs that are read as a pair of
        /// bounds; nothing here checks their order.
        /// </summary>
        public const string DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM_IDT = "DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM_IDT";
        public const string DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO_IDT = "DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO_IDT";
    }

    public static class dsdbm_trk_prf_fields
    {
        public const string DSDBM_MPT_TRK_PROFILES_NETWORK_ID = "DSDBM_MPT_TRK_PROFILES_NETWORK_ID";
        public const string DSDBM_MPT_TRK_PROFILE_ID = "DSDBM_MPT_TRK_PROFILE_ID";
        public const string DSDBM_MPT_TRK_BANDWIDTH = "DSDBM_MPT_TRK_BANDWIDTH";
    }

    public static class dsdbm_system_parameters
    {
        public const string DSDBM_MIXED_MODE_SQUELCH_OFFSET_HARD = "DSDBM_MIXED_MODE_SQUELCH_OFFSET_HARD";
        public const string DSDBM_MIXED_MODE_SQUELCH_OFFSET_CITY = "DSDBM_MIXED_MODE_SQUELCH_OFFSET_CITY";
        public const string DSDBM_MIXED_MODE_SQUELCH_OFFSET_COUNTRY = "DSDBM_MIXED_MODE_SQUELCH_OFFSET_COUNTRY";
        /// <summary>
        /// Its value is the leading part shared by the three UIIDs above, trailing underscore
        /// included, and on its own it equals none of them.
        /// </summary>
        public const string DSDBM_MIXED_MODE_SQUELCH_OFFSET_ = "DSDBM_MIXED_MODE_SQUELCH_OFFSET_";
    }

    public static class dsdbm_ota_activation_and_sub_state
    {
        /// <summary>
        /// Has the same value as dsdbm_fieldid_t.DSDBM_CURRENT_MPT_NETWORK_ID.
        /// </summary>
        public const string DSDBM_CURRENT_MPT_NETWORK_ID = "DSDBM_CURRENT_MPT_NETWORK_ID";
    }

    public static class dsdbm_group
    {
        public const string DSDBM_GROUP_LABEL = "DSDBM_GROUP_LABEL";
        public const string DSDBM_GROUP_GROUP_NUMBER_UI = "DSDBM_GROUP_GROUP_NUMBER_UI";
    }

    public static class dsdbm_scan_groups_default
    {
        public const string DSDBM_OVERRIDE_CAL_SCAN_THRESHOLDS = "DSDBM_OVERRIDE_CAL_SCAN_THRESHOLDS";
    }

    public static class dsdbm_mpt_network_fields
    {
        /// <summary>
        /// Has the same string as dsdbm_mpt_networks.DSDBM_MPT_NETWORK_IDTRACKER.
        /// </summary>
        public const string DSDBM_MPT_NETWORK_IDTRACKER = "DSDBM_MPT_NETWORK_IDTRACKER";
    }

    public static class dsdbm_network
    {
        /// <summary>
        /// Spelled NETWORKID_TRACKER without MPT, so this is a different string from
        /// DSDBM_MPT_NETWORK_IDTRACKER.
        /// </summary>
        public const string DSDBM_NETWORKID_TRACKER = "DSDBM_NETWORKID_TRACKER";
    }

    public static class dsdbm_network_displayed_profile_type
    {
        public const string DSDBM_NETWORK_MODULATION_TYPE = "DSDBM_NETWORK_MODULATION_TYPE";
    }

    public static class dsdbm_general
    {
        public const string DSDBM_OFF_HOOK_SCAN_RESTORE = "DSDBM_OFF_HOOK_SCAN_RESTORE";
    }

    public static class dsdbm_tableid_t
    {
        /// <summary>
        /// 20001, 20002 and 20003 belong to this class's own series from 20001; the same numbers
        /// recur under other constants in Xpadbm_t, itemNumber and XpaMpiItems.
        /// </summary>
        public const int DSDBM_TABLEID_MPT_PRESET_SDM = 20001;
        public const int DSDBM_TABLEID_CURRENT_SYSTEM_PARAMS = 1107;
        /// <summary>
        /// 106 is also itemNumber.cpsys_mptNetworks and dsdbs_dbstatus_t.dsdbs_DSDBS_MPT_NETWORKS.
        /// </summary>
        public const int DSDBM_TABLEID_MPT_NETWORKS = 106;
        public const int DSDBM_TABLEID_ALPHA_LABELS = 73;
        public const int DSDBM_TABLEID_SPECIAL_FORM_ARRAY6 = 20002;
        public const int DSDBM_TABLEID_MPT_NETWORK_DETAILS = 125;
        public const int DSDBM_TABLEID_ISFORM_MPT_SDM = 20003;
        public const int DSDBM_TABLEID_MPT_NETWORK_DESPATCHER = 130;
    }

    public static class Xpadbm_t
    {
        /// <summary>
        /// 21 is also itemNumber.cpsys_txdt and dsdbs_dbstatus_t.dsdbs_DSDBS_ALERT_PROFILE, so an
        /// item number on its own does not tell which constant it came from.
        /// </summary>
        public const int XPADBM_CALLOUT = 21;
        public const int XPADBM_EMERGENCYCALLOUT = 53;
        /// <summary>
        /// 115 is also the value of database.cUI_MPT_MANDOWN_ITEMS.
        /// </summary>
        public const int XPADBM_FLEET_IDENTITY = 115;
        public const int XPADBM_SYSTEM_PARAMETERS = 11;
        public const int XPADBM_VIRTUAL_WORKGROUP = 170;
        public const int XPADBM_PROFILE_PARAMETERS = 20001;
        /// <summary>
        /// 1119 and 1123 are defined again in Types.XpaDbItem, and changing one definition does not
        /// change the other.
        /// </summary>
        public const int XPADBM_VIRTUAL_ZONE = 1119;
        public const int XPADBM_ZONE_CHANNEL = 1123;
    }

    public static class itemNumber
    {
        /// <summary>
        /// 34 is also dsdbm_items_item.DSDBM_INFRASTRUCTURE_GENERAL.
        /// </summary>
        public const int cpsys_specifications = 34;
        public const int head = 39;
        public const int cpsys_mptGroupScanLabels = 136;
        /// <summary>
        /// 20001 and 20002 here are this class's own series, separate from the equal numbers in the
        /// other classes.
        /// </summary>
        public const int dsdbrem_virtualScanLabels = 20001;
        public const int cpsys_mptNetworks = 106;
        public const int cpsys_tons = 38;
        public const int mpt_cpsys_audibleIndicators = 20002;
        /// <summary>
        /// The mpt_ and cpsys_ forms of one item carry different numbers: 100 against 83 here, and
        /// 105 against 21 for the txdt pair.
        /// </summary>
        public const int mpt_dispRadioStatePreferences = 100;
        public const int cpsys_txdt = 21;
        public const int mpt_cpsys_txdt = 105;
        public const int cpsys_dispRadioStatePreferences = 83;
    }

    public static class dsdbs_dbstatus_t
    {
        public const int dsdbs_DSDBS_ALERT_PROFILE = 21;
        public const int dsdbs_DSDBS_ADDRESS_BOOK_ROLE_ID = 183;
        public const int dsdbs_DSDBS_ADDRESS_BOOK_ENTRY_ID = 180;
        public const int dsdbs_DSDBS_MPT_NETWORKS = 106;
    }

    public static class dsdbm_items_item
    {
        public const int DSDBM_INFRASTRUCTURE_GENERAL = 34;
    }

    public static class dsdbm_items_torso
    {
        public const int DSDBM_GPS_TORSO = 69;
    }

    public static class XpaMpiItems
    {
        /// <summary>
        /// Has the same number as the 20001 entries of the other classes but is defined on its own.
        /// </summary>
        public const int eDSDBM_MPT_PTTASSIGNMENT = 20001;
    }

    public enum dsdbm_switch_t
    {
        /// <summary>
        /// ON is listed first, but OFF is 0, so default(dsdbm_switch_t) and any unassigned field of
        /// this type read as OFF.
        /// </summary>
        DSDBM_SWITCH_ON = 1,
        DSDBM_SWITCH_OFF = 0,
    }

    public enum dsdbm_fccCompliant_t
    {
        /// <summary>
        /// 0 and 2 are named and 1 is not, as in dsdbm_apcoStandards_t (FCC 0, no compliance 2); a
        /// stored 3, which is DSDBM_APCO_AUST there, has no name in this enum.
        /// </summary>
        FCC = 0,
        NON_FCC = 2,
    }

    public enum cpcalp_alertType_t
    {
        /// <summary>
        /// Only 1 is named; default(cpcalp_alertType_t) is 0, which has no member, and ToString
        /// gives it as "0".
        /// </summary>
        cpcalp_USER_ALERT = 1,
    }

    public enum allerts_toneSetting_t
    {
        /// <summary>
        /// alertToneSetting_t has the same member name and value, but it is a separate type, so
        /// comparing the two needs a cast.
        /// </summary>
        PC_CFG_INTERNAL_MIC_TONE = 1,
    }

    public enum dsdbm_audioIOMicSource_t
    {
        /// <summary>
        /// BLUETOOTH is listed first, but the default source DFLT is 0 and is what an unassigned
        /// value reads as.
        /// </summary>
        eDSDBM_AUDIOIO_MICSRC_BLUETOOTH = 1,
        eDSDBM_AUDIOIO_MICSRC_DFLT = 0,
    }

    public enum selcall_autoAcknowledgement_t
    {
        PC_CFG_SELECALL_IND_AUTO_ACK_OFF = 0,
    }

    public enum selcall_monitor_t
    {
        SELECALL_MONITOR_OFF = 0,
    }

    public enum locrep_networkSendPosOnPtt_t
    {
        LOCATION_NEVER_SEND = 0,
    }

    public enum dsdbm_MptDispLastDialledCallOption_t
    {
        /// <summary>
        /// not_shown is 0, so an unassigned value reads as not shown.
        /// </summary>
        not_shown = 0,
        shown = 1,
    }

    public enum cpapcv_phase2OperationPreference_t
    {
        /// <summary>
        /// The digit in each member name is that member's value.
        /// </summary>
        cpapcv_phase2OperationPreference_1_Phase2Preffered = 1,
        cpapcv_phase2OperationPreference_0_Disabled = 0,
    }

    public enum dsdbm_mptAVLStatusValue_t
    {
        /// <summary>
        /// The values are 1 and 2; 0 has no member.
        /// </summary>
        DSDBM_MPT_AVL_STATUS_REGISTERED_MS = 1,
        DSDBM_MPT_AVL_STATUS_UNAVAILABLE_CONV_ONLY = 2,
    }

    public enum pcapps_sidetone_t
    {
        PC_APPS_SIDETONE_OFF = 0,
    }

    public enum dsdbm_value
    {
        DSDBM_VALUE_ONE = 1,
    }

    public enum dsdbm_addressBookEntryRole_t
    {
        dsdbm_ADDRESS_BOOK_ENTRY_ROLE_NONE = 0,
    }

    public enum uichwm_conventionalModulation_t
    {
        uichwm_conventionalMod_P25Trunked = 1,
    }

    public enum dsdbm_call_t
    {
        eDSDBM_CALL_REPEATER = 1,
    }

    public enum dsdbm_single_press_ptt_t
    {
        eDSDBM_SINGLE_PRESS_PTT_ENABLED = 1,
    }

    public enum cpcan_apcoUnitMonitor_t
    {
        cpcan_apcoUnitMonitor_1_Supported = 1,
    }

    public enum cpcmch_hHidden_t
    {
        HHIDDEN_VISIBLE = 1,
    }

    public enum prfDumbNumberEnable_t
    {
        prfDumbNumberEnable_Show = 1,
    }

    public enum emergencyst_enabed_t
    {
        ENABLED = 1,
    }

    public enum emgchanneltype_t
    {
        DEDICATED_CHANNEL = 1,
    }

    public enum dsdbm_mptAVLRequestsTreatedAsStatus_t
    {
        DSDBM_MPT_AVL_REQUESTS_HANDLED_IN_QUEUE = 1,
    }

    public enum rxsRxSignalling_t
    {
        RXS_NONE = 0,
    }

    public enum txsTxSignalling_t
    {
        TXS_NONE = 0,
    }

    public enum cbwChannelBandwidth_t
    {
        /// <summary>
        /// CBW_12_5 is 0, so it is also the enum's default value.
        /// </summary>
        CBW_12_5 = 0,
    }

    public enum scrSignalingEnable_t
    {
        SCR_SIGNALING_ENABLE_TRAFFIC = 1,
    }

    public enum pcapps_raw_sibtone_t
    {
        /// <summary>
        /// pcapps_sibtone_t defines the same member and value as a separate type.
        /// </summary>
        PC_APPS_SIBTONE_OFF = 0,
    }

    public enum rcvCfg_busyDetectType_t
    {
        /// <summary>
        /// The value is 2, with 0 and 1 unnamed.
        /// </summary>
        PC_CFG_HYBRID_BUSY_DETECT = 2,
    }

    public enum pcapps_audibleBeep_t
    {
        PC_APPS_AUDIBLE_BEEP_OFF = 0,
    }

    public enum alertToneSetting_t
    {
        PC_CFG_INTERNAL_MIC_TONE = 1,
    }

    public enum pcapps_sibtone_t
    {
        PC_APPS_SIBTONE_OFF = 0,
    }

    public enum cpcmch_channelType_t
    {
        /// <summary>
        /// Shares the value 1 with emgchanneltype_t.DEDICATED_CHANNEL, which is a separate type.
        /// </summary>
        CPCMCH_DEDICATED_EMERGENCY = 1,
    }

    public enum dsdbm_networkType_t
    {
        DSDBM_GLOBAL_NAVIGATOR_NETWORK = 1,
    }

    public enum dsdbm_networkModulationType_t
    {
        DSDBM_CHANNEL_APCO_MODULATED_PSK = 1,
    }

    public enum pcapps_3wayZoneSelectorAssignment_t
    {
        /// <summary>
        /// The value is 2, with 0 and 1 unnamed.
        /// </summary>
        PcAppsZoneSelectorAssignment_Manual = 2,
    }

    public enum pscvc_calloutType_t
    {
        PCA_CALLOUT_SILENT = 1,
    }

    public static class database
    {
        /// <summary>
        /// This class mixes int item numbers with string UIIDs whose values differ from the
        /// constant names, so schema lookups go by the value shown, not by the identifier.
        /// </summary>
        public const int cUI_CH_LONEWORKER = 223;
        public const string cUI_CH_LONEWORKER_F2_STARTUP = "DSDBM_LONEWORKER_STARTUP";
        public const string cUI_CH_LONEWORKER_F3_MONITORING_TYPE = "DSDBM_LONEWORKER_MONITOR_TYPE";
        public const string cUI_CH_LONEWORKER_F4_DIALSTRING_TYPE_TRUNKED = "DSDBM_LONEWORKER_EMERGENCY_TYPE_TRUNKED";
        public const string cUI_CH_LONEWORKER_F5_DIALSTRING_TYPE_CONVENTIONAL_OR_P25 = "DSDBM_LONEWORKER_EMERGENCY_TYPE_CONVENTIONAL_OR_P25";
        /// <summary>
        /// Its value is a DSDBM_MANDOWN UIID, unlike the LONEWORKER values above it.
        /// </summary>
        public const string cUI_CH_LONEWORKER_F7_CONVENTIONAL_OR_TRUNKED = "DSDBM_MANDOWN_CONVENTIONAL_OR_TRUNKED";
        /// <summary>
        /// 115 matches Xpadbm_t.XPADBM_FLEET_IDENTITY.
        /// </summary>
        public const int cUI_MPT_MANDOWN_ITEMS = 115;
        public const string W_MPT_MANDOWN_F2_FULL_DIAL_STRING = "DSDBM_MPT_MANDOWN_DIAL_STRING";
        public const int cUI_CH_MENU_CHANGE_CONVENTIONAL = 1001;
        public const int cUI_CH_MENU_CHANGE_TRUNKED = 1002;
        public const int cUI_CH_MENU_CHANGE_CONVENTIONAL_APCO = 1004;
    }
}
