/*
 * Declares integer-valued enumerations: small sets of option values, and three enumerations of
 * item numbers named head, main and radio assembly. Every member has an explicit value, so the
 * stored number carries the meaning and reordering members changes nothing stored. The item
 * enumerations reuse numbers for different names, so a number means something only together with
 * its enumeration. No code here checks ranges, and casting any int to one of these types succeeds,
 * so code reading stored numbers needs Enum.IsDefined or its own checks.
 */
namespace Garteno.DataSchema {
    /// <summary>
    /// Input numbers 0 through 7 equal their member values, so casting an index in that range gives
    /// the matching member. Casting 8 or more also succeeds without error, but the result has no
    /// name.
    /// </summary>
    public enum dsdbm_dataAcquisitionInput_t : int {
        DSDBM_DATA_ACQUISITION_INPUT_0 = 0,
        DSDBM_DATA_ACQUISITION_INPUT_1 = 1,
        DSDBM_DATA_ACQUISITION_INPUT_2 = 2,
        DSDBM_DATA_ACQUISITION_INPUT_3 = 3,
        DSDBM_DATA_ACQUISITION_INPUT_4 = 4,
        DSDBM_DATA_ACQUISITION_INPUT_5 = 5,
        DSDBM_DATA_ACQUISITION_INPUT_6 = 6,
        DSDBM_DATA_ACQUISITION_INPUT_7 = 7,
    }
    
    /// <summary>
    /// Declaration order differs from numeric order. MPT1327 is listed first but stores 5, while
    /// MPT1343 holds 0, so MPT1343 is what default(dsdbm_diallingScheme_t) and a zero-filled field
    /// read as. Each value from 0 to 6 is named once, so only ints outside that range fall outside
    /// the set.
    /// </summary>
    public enum dsdbm_diallingScheme_t : int {
        DSDBM_DIALLING_SCHEME_MPT1327 = 5,

        DSDBM_DIALLING_SCHEME_MPT1343 = 0,

        DSDBM_DIALLING_SCHEME_NOKIA_ANN = 1,

        DSDBM_DIALLING_SCHEME_CPSX = 2,

        DSDBM_DIALLING_SCHEME_REGIONET43 = 3,

        DSDBM_DIALLING_SCHEME_PRESETS = 4,

        /// <summary>
        /// The 1-wire scheme that the MPT1327 address field names; it takes the next value.
        /// </summary>
        DSDBM_DIALLING_SCHEME_1_WIRE = 6,
    }
    
    /// <summary>
    /// NEVER is 0, so an unset field of this type reads as never displaying.
    /// </summary>
    public enum dsdbm_displayLastDialledCall_t : int {
        DSDBM_DISPLAY_NEVER = 0,
        DSDBM_DISPLAY_IMMEDIATELY = 1,
        DSDBM_DISPLAY_ON_PTT = 2,
    }
    
    /// <summary>
    /// FULL is 0 and is the default value of this type.
    /// </summary>
    public enum dsdbm_dmrAcquisitionAuthorisation_t : int {
        DSDBM_DMR_ACQ_AUTH_FULL = 0,
        DSDBM_DMR_ACQ_AUTH_AREA = 1,
    }
    
    /// <summary>
    /// No member holds 0, so default(dsdbm_dmrControlCategory_t) and any unset field of this type
    /// carry a value with no name. AB equals A | B (1 | 2 = 3), so a test such as (value &amp;
    /// DSDBM_DMR_CONTROL_CATEGORY_A) != 0 is true for both A and AB. The type has no Flags
    /// attribute, so that bitwise reading rests only on the chosen numbers.
    /// </summary>
    public enum dsdbm_dmrControlCategory_t : int {
        DSDBM_DMR_CONTROL_CATEGORY_A = 1,
        DSDBM_DMR_CONTROL_CATEGORY_B = 2,
        DSDBM_DMR_CONTROL_CATEGORY_AB = 3,
    }
    
    /// <summary>
    /// NMEA is 0, so the default value selects it.
    /// </summary>
    public enum dsdbm_dmrGpsFormat_t : int {
        DSDBM_DMR_GPS_FORMAT_NMEA = 0,
        DSDBM_DMR_GPS_FORMAT_GARTENO_DATA_FORMAT1 = 1,
        DSDBM_DMR_GPS_FORMAT_GARTENO_DATA_FORMAT2 = 2,
    }
    
    /// <summary>
    /// Values rise from TINY (0) to HUGE (3) in declaration order, so comparisons such as model
    /// &gt;= DSDBM_LARGE follow that order.
    /// </summary>
    public enum dsdbm_dmrNetworkModel_t : int {
        DSDBM_TINY = 0,
        DSDBM_SMALL = 1,
        DSDBM_LARGE = 2,
        DSDBM_HUGE = 3,
    }
    
    /// <summary>
    /// DSDBM_DMR_TRUNKED is 0 and is therefore the default.
    /// </summary>
    public enum dsdbm_dmrNetworkType_t : int {
        DSDBM_DMR_TRUNKED = 0,
        DSDBM_MPT = 1,
        DSDBM_DUAL_MODE = 2,
    }
    
    /// <summary>
    /// The stored value is the slot number minus one: slot 1 stores 0 and slot 2 stores 1. Casting
    /// the slot number directly would give SLOT2 for slot 1 and an unnamed 2 for slot 2.
    /// </summary>
    public enum dsdbm_dmrSlot_t : int {
        DSDBM_DMR_SLOT1 = 0,
        DSDBM_DMR_SLOT2 = 1,
    }
    
    /// <summary>
    /// Values run 0 to 2 with ISO_7BIT at 0, so an unset field reads as 7-bit text.
    /// </summary>
    public enum dsdbm_dmrTextType_t : int {
        DSDBM_DMR_TEXT_IS_ISO_7BIT = 0,
        DSDBM_DMR_TEXT_IS_ISO_8BIT = 1,
        DSDBM_DMR_TEXT_IS_UNICODE_16BIT = 2,
    }
    
    /// <summary>
    /// DISABLED is 0 and ENABLED is 1, the same numbers Convert.ToInt32 gives for false and true.
    /// The default is DISABLED.
    /// </summary>
    public enum dsdbm_enable_t : int {
        DSDBM_DISABLED = 0,
        DSDBM_ENABLED = 1,
    }
    
    /// <summary>
    /// The stored value is the digit count minus two: two digits store 0 and three store 1, so
    /// casting the count itself gives no named member.
    /// </summary>
    public enum dsdbm_fleetNumberDigits_t : int {
        DSDBM_FLEET_NUMBER_DIGITS_TWO = 0,
        DSDBM_FLEET_NUMBER_DIGITS_THREE = 1,
    }
    
    /// <summary>
    /// INDIVIDUAL is 0 and is the default.
    /// </summary>
    public enum dsdbm_fleetType_t : int {
        DSDBM_FLEET_INDIVIDUAL = 0,
        DSDBM_FLEET_GROUP = 1,
    }
    
    /// <summary>
    /// DISABLED is 0, so an unset field turns this setup off.
    /// </summary>
    public enum dsdbm_fullOffAirCallSetup_t : int {
        DSDBM_FULL_OFF_AIR_CALL_SETUP_DISABLED = 0,
        DSDBM_FULL_OFF_AIR_CALL_SETUP_MPT = 1,
        DSDBM_FULL_OFF_AIR_CALL_SETUP_SPEEDWING = 2,
    }
    
    /// <summary>
    /// SELECTABLE_AND_SCAN (3) equals SELECTABLE | SCAN (1 | 2). A test such as (value &amp;
    /// DSDBM_GROUP_SELECT_SCAN) != 0 is therefore true for both SCAN and SELECTABLE_AND_SCAN.
    /// PERMANENT (0) has neither bit set and is also the default.
    /// </summary>
    public enum dsdbm_groupSelect_t : int {
        DSDBM_GROUP_SELECT_PERMANENT = 0,
        DSDBM_GROUP_SELECT_SELECTABLE = 1,
        DSDBM_GROUP_SELECT_SCAN = 2,
        DSDBM_GROUP_SELECT_SELECTABLE_AND_SCAN = 3,
    }
    
    /// <summary>
    /// Each member's value is the number in its name, so (int)DSDBM_GROUP_SEL_TIMEOUT_1500 is 1500
    /// and casting 1500 back returns that member. Members are 500 apart from 500 to 2000. No member
    /// is 0, so the default value has no name. An in-between number such as 750 casts without error
    /// but matches no member.
    /// </summary>
    public enum dsdbm_groupSelectionTimeout_t : int {
        DSDBM_GROUP_SEL_TIMEOUT_500 = 500,
        DSDBM_GROUP_SEL_TIMEOUT_1000 = 1000,
        DSDBM_GROUP_SEL_TIMEOUT_1500 = 1500,
        DSDBM_GROUP_SEL_TIMEOUT_2000 = 2000,
    }
    
    /// <summary>
    /// NORMAL is 0, so the default is the normal profile.
    /// </summary>
    public enum dsdbm_guiProfileType_t : int {
        DSDBM_GUI_PROFILE_NORMAL = 0,
        DSDBM_GUI_PROFILE_COVERT = 1,
    }
    
    /// <summary>
    /// DISABLED is 0 and is the default.
    /// </summary>
    public enum dsdbm_huntTypeOnRandomAccessFailure_t : int {
        DSDBM_HUNT_TYPE_ON_RANDOM_ACCESS_FAILURE_DISABLED = 0,
        DSDBM_HUNT_TYPE_ON_RANDOM_ACCESS_FAILURE_PREFERENTIAL = 1,
    }
    
    /// <summary>
    /// NEUTRAL is 0 and is the default.
    /// </summary>
    public enum dsdbm_ipaddressingtype_t : int {
        DSDBM_IP_ADDRESSING_NEUTRAL = 0,
        DSDBM_IP_ADDRESSING_DLL_DERIVED = 1,
        DSDBM_IP_ADDRESSING_NETWORK = 2,
    }
    
    /// <summary>
    /// The first three members (0, 1, 2) share names and numbers with the other two item
    /// enumerations, but the rest do not line up. SECURITY_LOCK is 86 here and 22 in
    /// dsdbm_items_main, and 81 is MENU_TITLE_STRINGS here but TDMA_CHANNEL there. Converting
    /// between the two through int keeps the number and loses the meaning, so matching by name
    /// needs Enum.Parse or an explicit map.
    /// </summary>
    public enum dsdbm_items_head : int {
        DSDBM_CONFIGURATIONS = 0,
        DSDBM_ITEM_1_ITEM_INDEXES = 1,
        DSDBM_ITEM_2_FIELD_INDEXES = 2,
        DSDBM_ANNUNCIATOR_INDICATOR = 3,
        DSDBM_MENU_ENTRY_POINTS = 4,
        DSDBM_MENU_STRUCTURE = 5,
        DSDBM_UI_FK_PROXY_ASSOCIATION = 14,
        DSDBM_FN_KEY = 15,
        DSDBM_PROGRAMMABLE_ACTION = 24,
        DSDBM_PTTOPERATION = 25,
        DSDBM_SPECS = 34,
        DSDBM_UI = 38,
        DSDBM_PARTITION_IDENTITY = 39,
        /// <summary>
        /// In dsdbm_items_main, 70 is BCD_EVENT_TABLE, and a member named
        /// GPS_DISPLAY_OPTIONS_VIRTUAL holds 1070.
        /// </summary>
        DSDBM_GPS_DISPLAY_OPTIONS = 70,
        DSDBM_MENU_TITLE_STRINGS = 81,
        DSDBM_SOFTKEY_STRINGS = 82,
        DSDBM_IDLE_DISPLAY_BEHAVIOUR = 83,
        DSDBM_DIALLING = 85,
        DSDBM_SECURITY_LOCK = 86,
        DSDBM_USER_PROGRAMMABILITY_LOCK = 87,
        DSDBM_MULTIPLE_REMOTE_DEVICES = 89,
        DSDBM_INFO_STRINGS = 90,
        DSDBM_MPT_IDLE_DISPLAY_BEHAVIOUR = 100,
        DSDBM_GPS_UTM_DEFINITIONS = 102,
        DSDBM_CONTROL_HEAD_CLOCK_SHIFTER = 103,
        /// <summary>
        /// LONEWORKER_CONFIGURATION is 223 here but 215 in dsdbm_items_main, where 223 is
        /// APCO_ENCRYPT_GLOBAL_DATA.
        /// </summary>
        DSDBM_LONEWORKER_CONFIGURATION = 223,
        DSDBM_KEYPAD_LOCK_SETTINGS = 225,
        DSDBM_APCO_GLOBAL_SETTINGS = 226,
        /// <summary>
        /// Numbers jump from 226 to 1001, so a loop over 0 to the highest value meets many numbers
        /// with no member. Enum.GetValues returns only the named ones.
        /// </summary>
        DSDBM_MENU_STRUCTURE_CONVENTIONAL = 1001,
        DSDBM_MENU_STRUCTURE_TRUNKED = 1002,
        DSDBM_MENU_STRUCTURE_POPUPS = 1003,
        DSDBM_MENU_STRUCTURE_APCO = 1004,
        DSDBM_UTM_ELLIPSOID_LOOKUP = 1102,
        DSDBM_UTM_MERCATOR_LOOKUP = 1103,
        // Members the tri-mode tier names, numbered from 30601.
        DSDBM_RADIO_PROMINENT_INDICATORS = 30609,
        /// <summary>
        /// 30610 is the largest value in the type. It fits a short, whose maximum is 32767, but not
        /// a byte.
        /// </summary>
        DSDBM_RADIO_RSSI = 30610,
    }
    
    /// <summary>
    /// Numbers are sparse: no member has 6, 8, 13 or 19, among others. Enum.IsDefined is how to
    /// tell whether a stored number names an item here.
    /// </summary>
    public enum dsdbm_items_main : int {
        DSDBM_CONFIGURATIONS = 0,
        DSDBM_ITEM_1_ITEM_INDEXES = 1,
        DSDBM_ITEM_2_FIELD_INDEXES = 2,
        DSDBM_ANNUNCIATOR_INDICATOR = 3,
        DSDBM_AUDIBLE_INDICS = 4,
        DSDBM_CHANNEL = 5,
        DSDBM_CHANNEL_IN_ZONE = 7,
        DSDBM_DATA = 9,
        DSDBM_DISPLAY_INDICATOR = 10,
        /// <summary>
        /// Both the DMR and MPT parts of this list use the low block up to 247, so the range of a
        /// number alone does not show which protocol an item serves.
        /// </summary>
        DSDBM_FN_KEY_EMERGENCY_DURESS_TIMING = 11,
        DSDBM_TORSO_PROXY_ACTION = 12,
        DSDBM_UI_FK_PROXY_ASSOCIATION = 14,
        DSDBM_FN_KEY = 15,
        DSDBM_GROUP = 16,
        DSDBM_GROUP_GLOBALS = 17,
        DSDBM_GROUP_MEMBER = 18,
        DSDBM_MONITOR_FLAGS = 20,
        DSDBM_NETWORKS = 21,
        DSDBM_SECURITY_LOCK = 22,
        DSDBM_REPEATER_ACTIVATION = 23,
        DSDBM_PROGRAMMABLE_ACTION = 24,
        DSDBM_PTTOPERATION = 25,
        DSDBM_MDC_ANI_LIST_SET = 26,
        DSDBM_MDC_ANI_MEMBERS = 27,
        DSDBM_SELCALL = 29,
        DSDBM_SELCALL_FIXED_FORMAT_BURSTS = 30,
        DSDBM_SELCALL_TONE_SETUP = 31,
        DSDBM_SELCALL_CONTROL_STATUS = 32,
        DSDBM_SPECS = 34,
        DSDBM_CUSTOMER_DATA = 35,
        DSDBM_SUBAUD_SETTINGS = 36,
        DSDBM_T99DEC = 37,
        DSDBM_UI = 38,
        DSDBM_PARTITION_IDENTITY = 39,
        DSDBM_PROG_SIGNALLING_LIST = 40,
        DSDBM_AUDIO_INFO = 44,
        DSDBM_GPS_REPORT_TRIGGERS = 45,
        DSDBM_SELCALL_TONE_SET = 48,
        DSDBM_SELCALL_FREE_FORMAT_SEQUENCES = 49,
        DSDBM_SUBAUD_CTCSS_TABLE = 50,
        DSDBM_CALL_ALERT = 51,
        DSDBM_EXTERNAL_ALERT = 52,
        DSDBM_EMERGENCY = 53,
        DSDBM_PROG_DIG_IO = 55,
        DSDBM_PROG_DIG_OUT = 56,
        DSDBM_BCD_LINE_ID = 57,
        DSDBM_PROG_IO_GLOBAL = 58,
        DSDBM_AUDIO_SRC_TAP_CONFIG = 59,
        DSDBM_AUDIBLE_INDICATORS_PROG_DATA = 60,
        DSDBM_SUBAUD_DCS_TABLE = 61,
        DSDBM_DTMF_NETWORK_TONE_SETUP = 63,
        DSDBM_DTMF_NETWORK = 64,
        DSDBM_DTMF_NETWORK_TX_CALL_SEQUENCES = 65,
        DSDBM_DTMF_NETWORK_PRESET_SEQUENCES = 66,
        DSDBM_DTMF_PATCH_CONFIGURATION = 67,
        DSDBM_DTMF_PATCH_SEQUENCES = 68,
        DSDBM_GPS = 69,
        DSDBM_BCD_EVENT_TABLE = 70,
        DSDBM_EXTERNAL_ALERT_CADENCE_TABLE = 71,
        DSDBM_DTMF_PATCH_TONE_SETUP = 72,
        DSDBM_ALPHA_LABELS = 73,
        DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS = 74,
        DSDBM_SINGLE_IN_BAND_TONE = 75,
        DSDBM_FIXED_FORMAT_PRESET_CALLS = 76,
        DSDBM_HOME_STATUS_LABELS = 77,
        DSDBM_STATUS_CONST_LABELS = 78,
        DSDBM_GLOBAL_LIST_POINTERS = 79,
        DSDBM_GLOBAL_PRESETS = 80,
        DSDBM_TDMA_CHANNEL = 81,
        DSDBM_CALL_OPTIONS = 82,
        DSDBM_GPS_AID_1 = 83,
        DSDBM_GPS_AID_2 = 84,
        DSDBM_DMR_T2_NETWORK = 85,
        DSDBM_NAT_LISTS = 91,
        DSDBM_NAT_ENTRIES = 92,
        DSDBM_TIME_ZONE_DISPLAY = 93,
        DSDBM_TCPIP_PORTS = 94,
        DSDBM_CUSTOM_FILE_1 = 95,
        DSDBM_CUSTOM_FILE_2 = 96,
        DSDBM_MPT_ESN = 99,
        DSDBM_MPT_TRUNKED_CHANNELS = 100,
        DSDBM_MPT_TRUNKED_CHANNEL_BIRDIES = 101,
        DSDBM_MPT_TRUNKED_CHANNEL_SETTINGS = 102,
        DSDBM_MPT_NETWORK_IDENTITY = 103,
        DSDBM_MPT_NETWORK_IDENTITY_CODES = 104,
        DSDBM_MPT_NETWORK_PARAMS = 105,
        DSDBM_MPT_NETWORKS = 106,
        DSDBM_MPT_HUNTING_PARAMETERS = 108,
        DSDBM_MPT_NORMAL_HUNT_CHANNELS = 109,
        DSDBM_MPT_NON_APPLICABLE_CHANNELS = 110,
        DSDBM_MPT_DTMF_DIALLING = 111,
        DSDBM_MPT_PRESET_SDM_STRINGS = 112,
        DSDBM_MPT_AUDIBLE_INDICATORS = 113,
        DSDBM_MPT_FLEET_IDENTITY = 115,
        DSDBM_MPT_ANN_FLEET_STRUCTURE = 116,
        DSDBM_MPT_ANN_INTERFLEET = 117,
        DSDBM_MPT_ANN_INTER_PREFIX_LOOKUP = 119,
        DSDBM_MPT_D_RU_RADIO_UNIT = 120,
        DSDBM_MPT_D_RU_GROUP_ADDRESSES = 121,
        DSDBM_MPT_ACQUISITION_AUTHORISATION_DATA = 122,
        DSDBM_MPT_PREFERRED_NDD = 123,
        DSDBM_MPT_DATA_PARAMETERS = 125,
        DSDBM_MPT_STATUS_MESSAGES = 126,
        DSDBM_MPT_PRESET_CALLS = 127,
        DSDBM_MPT_5_DIGIT_LOOKUP = 128,
        DSDBM_MPT_EXTERNAL_CALLS = 129,
        DSDBM_MPT_CALL_OPTIONS = 130,
        DSDBM_MPT_EXTERNAL_ALERT = 131,
        DSDBM_MPT_CONVENTIONAL_CHANNELS = 135,
        DSDBM_MPT_GROUP_SCAN_LABELS = 136,
        DSDBM_MPT_PTT_OPERATION = 137,
        DSDBM_MPT_AUDIO_OPTIONS = 138,
        DSDBM_MPT_DIAGNOSTICS = 140,
        DSDBM_VOX_CONFIG_PARAMS = 142,
        DSDBM_CONV_ANI_DECODE_LOOKUP = 143,
        DSDBM_CONV_CALLER_ID_LOOKUP = 144,
        DSDBM_STARTUP_CHANNEL_GROUP = 145,
        DSDBM_MDC1200 = 146,
        DSDBM_MDC1200_NETWORK_PRESET_SEQUENCES = 147,
        DSDBM_MPT_COMMON_IDLE_DISPLAY_BEHAVIOUR = 148,
        DSDBM_LOG = 149,
        DSDBM_LOG_ENTRIES = 150,
        DSDBM_LOG_ENTITIES = 151,
        DSDBM_MPT_TRUNKED_CHANNEL_PROFILES = 155,
        DSDBM_MPT_DMR_ZONES = 156,
        DSDBM_MPT1327_FLEET_STRUCTURE = 157,
        DSDBM_DMR_ACQUISITION_AUTHORISATION = 161,
        DSDBM_DMR_SITE_PREFERENCE = 162,
        DSDBM_DMR_NETWORK_IDENTITY_CODES = 163,
        DSDBM_DMR_NETWORK_IDENTITY = 164,
        DSDBM_DMR_TRUNKED_CHANNEL_SETTINGS = 165,
        DSDBM_DMR_NETWORK_PARAMS = 166,
        DSDBM_DMR_DATA_PARAMETERS = 167,
        DSDBM_DMR_CALL_OPTIONS = 168,
        DSDBM_DMR_ENCRYPTION = 169,
        DSDBM_WORKGROUPS = 170,
        DSDBM_MATRIX_ZONE_WORKGROUP = 171,
        DSDBM_MPT_DMR_DIAL_STRING = 172,
        DSDBM_MPT_DMR_TALKGROUP_INDIVIDUAL = 173,
        DSDBM_DMR_TALKGROUP_LOOKUP = 174,
        DSDBM_DMR_ENCRYPTION_KEYS = 179,
        DSDBM_ADDRESS_BOOK = 180,
        DSDBM_ADDRESS_BOOK_MPT = 181,
        DSDBM_ADDRESS_BOOK_P25_AND_CONV = 182,
        DSDBM_ADDRESS_BOOK_ROLE = 183,
        DSDBM_DMR_T2_ENCRYPTION = 184,
        DSDBM_ADDRESS_BOOK_PERSONAL = 190,
        DSDBM_ADDRESS_BOOK_PERSONAL_MPT = 191,
        DSDBM_ADDRESS_BOOK_PERSONAL_P25_AND_CONV = 192,
        DSDBM_TX_TAG_PROFILES = 194,
        DSDBM_DATA_ACQUISITION_PROFILES = 196,
        DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION = 197,
        DSDBM_DATA_ACQUISITION_INPUT_STATE_CODES = 198,
        DSDBM_APCO_NETWORK = 200,
        DSDBM_TALKGROUP_SET = 201,
        DSDBM_TALKGROUP = 202,
        DSDBM_CALLLIST_SET = 203,
        DSDBM_CALLID = 204,
        DSDBM_APCO_MESSAGELIST_SET = 205,
        DSDBM_APCO_MESSAGEID = 206,
        DSDBM_STATUSLIST_SET = 207,
        DSDBM_STATUSID = 208,
        DSDBM_APCO_INHIBIT_LIST = 209,
        DSDBM_APCO_GLOBAL = 210,
        DSDBM_ECONOMY_MODE = 211,
        DSDBM_HIGH_POWER_MOBILE = 212,
        DSDBM_APCO_SITELIST_SET = 213,
        DSDBM_APCO_SITEID = 214,
        DSDBM_LONEWORKER_CONFIGURATION = 215,
        DSDBM_16_WAY_SELECTOR = 218,
        DSDBM_16_WAY_SELECTOR_MODE = 219,
        DSDBM_PORTABLE = 220,
        DSDBM_APCO_ADVANCED = 221,
        DSDBM_APCO_ENCRYPT_KEY = 222,
        DSDBM_APCO_ENCRYPT_GLOBAL_DATA = 223,
        DSDBM_TASK_LAST_PROGRAMMING_SESSION_KEYS = 224,
        DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LISTS = 228,
        DSDBM_APCO_TRUNKED_SETUP_PHASE2 = 229,
        DSDBM_APCO_TRUNKED_SETUP = 230,
        DSDBM_APCO_TRUNKED_CHANNELID_LIST = 231,
        DSDBM_APCO_TRUNKED_CONTROL_CHANNELS = 232,
        DSDBM_APCO_KMF_PROFILES = 233,
        DSDBM_APCO_PHONE_CALLLIST_SET = 234,
        DSDBM_APCO_PHONE_CALLSTRING = 235,
        DSDBM_PPP = 236,
        DSDBM_APCO_TERMINAL_REPEATER_SETUP = 237,
        DSDBM_APCO_TERMINAL_REPEATER_CHANNELS = 238,
        DSDBM_VOICE_ANNUNCIATION_DESIRED = 239,
        DSDBM_PORTABLE_TPD = 240,
        DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION = 241,
        DSDBM_WIFI_PROFILE = 242,
        DSDBM_BLUETOOTH_PROFILE = 243,
        DSDBM_VOICE_ANNUNCIATION_INDICATORS = 244,
        DSDBM_OTAP_GLOBAL_SETTINGS = 245,
        DSDBM_OTAP_PROFILES = 246,
        DSDBM_BLUETOOTH_DEVICES = 247,
        /// <summary>
        /// From 1001 up, many members are named as VIRTUAL or CURRENT forms of lower items, but no
        /// fixed offset links the two numbers. DATA_ACQUISITION_INPUT_CONFIGURATION is 197 and its
        /// virtual form 1197 (+1000). MPT_NORMAL_HUNT_CHANNELS is 109 and its virtual form 1209
        /// (+1100). Code must therefore name the member rather than add a constant.
        /// </summary>
        DSDBM_FILTERED_PATCH_CALLS = 1001,
        DSDBM_UNFILTERED_PATCH_CALLS = 1002,
        DSDBM_SCAN_GROUPS_ALL = 1016,
        DSDBM_SCAN_GROUP_MEMBERS_IN_ZONE = 1018,
        DSDBM_MEMBERS_IN_CURRENT_SCAN_GROUP = 1019,
        DSDBM_VIRTUAL_FIXED_CUSTOMER_DATA = 1035,
        DSDBM_PCA_CTCSS_LOOKUP = 1050,
        DSDBM_PCA_DCS_LOOKUP = 1061,
        DSDBM_GPS_DISPLAY_OPTIONS_VIRTUAL = 1070,
        DSDBM_CURRENT_CHANNEL_PRESETS = 1074,
        DSDBM_SELCALL_NETWORK_PRESETS = 1075,
        DSDBM_SELCALL_NETWORK_PRESETS_CURRENT = 1076,
        DSDBM_SELCALL_ANI_BURSTS = 1077,
        DSDBM_SELCALL_ANI_BURSTS_CURRENT = 1078,
        DSDBM_SELCALL_AUTO_ACKNOWLEDGE_BURSTS = 1079,
        DSDBM_SELCALL_AUTO_ACKNOWLEDGE_BURSTS_CURRENT = 1080,
        DSDBM_SELCALL_EMERGENCY_BURSTS = 1081,
        DSDBM_SELCALL_EMERGENCY_BURSTS_CURRENT = 1082,
        DSDBM_PTT = 1096,
        DSDBM_DTMF_PRESET_SEQUENCES = 1098,
        DSDBM_FUNCTION_KEYS_UI = 1099,
        DSDBM_REPEATER_BURSTS = 1101,
        DSDBM_CALLER_IDS = 1102,
        DSDBM_TX_CALL_SEQUENCES = 1103,
        DSDBM_STATUS_BURST = 1104,
        DSDBM_REPEATER_ACCESS_TONES = 1105,
        DSDBM_LEAD_IN_TONE_BURSTS = 1106,
        DSDBM_GLOBAL_NAVIGATOR_STORAGE_POSITIONS = 1107,
        DSDBM_DIGITAL_IO_ENTRIES = 1108,
        DSDBM_IOP_FLOW_CONTROL = 1109,
        DSDBM_INTERMEDIATE_CONTROL_STATUS_ENTRIES = 1111,
        DSDBM_CURRENT_CONTROL_STATUS_ENTRIES = 1115,
        DSDBM_AUDIBLE_INDICATORS_ON_UI = 1117,
        DSDBM_RECEIVED_CALL_AUDIBLE_INDICATORS = 1118,
        DSDBM_ZONES = 1119,
        DSDBM_NETWORK_PRESET_CALLS = 1121,
        DSDBM_GLOBAL_PRESET_CALLS = 1122,
        DSDBM_CHANNELS_IN_ZONE = 1123,
        DSDBM_DTMF_CURRENT_CHANNEL_PRESETS = 1125,
        DSDBM_DTMF_CURRENT_NETWORK_PRESET_CALLS = 1126,
        DSDBM_DTMF_CURRENT_NETWORK_PRESET_ANI = 1127,
        DSDBM_DTMF_CURRENT_NETWORK_PRESET_EMERGENCY = 1128,
        DSDBM_DTMF_ALL_CHANNEL_PRESETS = 1129,
        DSDBM_NON_CONTROL_STATUS_LABELS = 1130,
        DSDBM_DIG_PROG_IO_CONTROL_STATUS_LABELS = 1131,
        DSDBM_BACKUP_CONTROL_STATUS_LABELS = 1132,
        DSDBM_MPT_CONVENTIONAL_CHANNELS_CURRENT_MPT_NETWORK = 1135,
        DSDBM_CURRENT_ANI_DECODE_SEQUENCES = 1143,
        DSDBM_TRKED_CHAN_BLOCK = 1144,
        DSDBM_MPT_NETWORK_IDENTITY_CODES_VIRTUAL = 1145,
        DSDBM_PCA_LOG = 1149,
        DSDBM_MDC_VIRTUAL_ANILIST = 1150,
        DSDBM_VIRTUAL_MPT_TRUNKED_CHANNEL_PROFILES = 1155,
        DSDBM_VIRTUAL_MPT1327_FLEET_STRUCTURE = 1157,
        /// <summary>
        /// The base item DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS is 74, so this pair is 1100 apart, not
        /// 1000.
        /// </summary>
        DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS_VIRTUAL = 1174,
        DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION_VIRTUAL = 1197,
        DSDBM_VIRTUAL_TALKGROUP = 1200,
        DSDBM_VIRTUAL_CALLLIST = 1201,
        DSDBM_APCO_VIRTUAL_MESSAGEID = 1202,
        DSDBM_VIRTUAL_STATUSID = 1203,
        DSDBM_APCO_VIRTUAL_INHIBIT_LIST = 1204,
        DSDBM_VIRTUAL_16_WAY_SELECTOR = 1205,
        DSDBM_MPT_NORMAL_HUNT_CHANNELS_VIRTUAL = 1209,
        DSDBM_MPT_NON_APPLICABLE_CHANNELS_VIRTUAL = 1210,
        DSDBM_MPT_PRESET_SDM_STRINGS_VIRTUAL = 1212,
        DSDBM_MPT_ANN_FLEET_STRUCTURE_VIRTUAL = 1216,
        DSDBM_MPT_ANN_INTERFLEET_VIRTUAL = 1217,
        DSDBM_MPT_ANN_INTER_PREFIX_LOOKUP_VIRTUAL = 1219,
        DSDBM_MPT_D_RU_GROUP_ADDRESSES_VIRTUAL = 1221,
        DSDBM_MPT_ACQUISITION_AUTHORISATION_DATA_VIRTUAL = 1222,
        DSDBM_MPT_PREFERRED_NDD_VIRTUAL = 1223,
        DSDBM_MPT_STATUS_MESSAGES_VIRTUAL = 1226,
        DSDBM_MPT_PRESET_CALLS_CURRENT_MPT_NETWORK = 1227,
        DSDBM_PCA_PROG_IO_PINS = 1228,
        DSDBM_PCA_PROG_INPUT_ACTIONS = 1229,
        DSDBM_PCA_PROG_OUTPUT_ACTIONS = 1230,
        DSDBM_APCO_VIRTUAL_PHONE_CALLLIST = 1235,
        DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION = 1241,
        DSDBM_APCO_VIRTUAL_SITELIST = 1313,
        /// <summary>
        /// MPT1327_CONVERSION sits among the virtual members but has no lower member 327 to pair
        /// with.
        /// </summary>
        DSDBM_MPT1327_CONVERSION = 1327,
        /// <summary>
        /// The base MPT_5_DIGIT_LOOKUP is 128, so this pair is 1200 apart, a third offset in the
        /// same table.
        /// </summary>
        DSDBM_MPT_5_DIGIT_LOOKUP_VIRTUAL = 1328,
        DSDBM_SCAN_GROUP_LABELS = 1329,
        DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKING_PROFILE = 1330,
        DSDBM_APCO_VIRTUAL_TRUNKED_CHANNELID_LIST = 1331,
        DSDBM_APCO_VIRTUAL_TRUNKED_CONTROL_CHANNELS = 1332,
        DSDBM_APCO_VIRTUAL_TERMINAL_REPEATER_CHANNEL_LIST = 1338,
        DSDBM_VIRTUAL_NAT_ENTRIES = 1401,
        DSDBM_VIRTUAL_ADDRESS_BOOK_MPT = 1801,
        DSDBM_ADDRESS_BOOK_P25_AND_CONV_VIRTUAL = 1802,
        DSDBM_GLOBAL_PRESETS_VIRTUAL = 1803,
        /// <summary>
        /// Members from 2001 up are numbered on their own from 2001 and not from their base items;
        /// for example, DMR_NETWORK_IDENTITY_CODES is 163 and its virtual form 2001.
        /// </summary>
        DSDBM_VIRTUAL_DMR_NETWORK_IDENTITY_CODES = 2001,
        DSDBM_VIRTUAL_DMR_ACQUISITION_AUTHORISATION = 2002,
        DSDBM_VIRTUAL_DMR_SITE_PREFERENCE = 2003,
        DSDBM_VIRTUAL_MATRIX_ASSIGNMENT = 2005,
        DSDBM_VIRTUAL_DMR_ZONES_IN_CURRENT_NETWORK = 2006,
        DSDBM_VIRTUAL_DMR_WORKGROUPS_IN_CURRENT_NETWORK = 2007,
        DSDBM_VIRTUAL_16_WAY_SELECTOR_NETWORKS = 2008,
        DSDBM_VIRTUAL_PORTABLE_NETWORK_TRUNKED = 2009,
        DSDBM_DMR_ZONES_SUBSCRIPTIONS = 2010,
    }
    
    /// <summary>
    /// Shares 0 to 2 with the other item enumerations, but 3 is RADIO_ASSEMBLY_DATA here, where the
    /// other two use ANNUNCIATOR_INDICATOR. PARTITION_IDENTITY is 4 here against 39 in
    /// dsdbm_items_head and dsdbm_items_main.
    /// </summary>
    public enum dsdbm_items_radio_assembly : int {
        DSDBM_CONFIGURATIONS = 0,
        DSDBM_ITEM_1_ITEM_INDEXES = 1,
        DSDBM_ITEM_2_FIELD_INDEXES = 2,
        DSDBM_RADIO_ASSEMBLY_DATA = 3,
        DSDBM_PARTITION_IDENTITY = 4,
    }
    
    /// <summary>
    /// ANALOG_MODE is 0 and is the default.
    /// </summary>
    public enum dsdbm_lanRepeatMode_t : int {
        DSDBM_LAN_REPEAT_ANALOG_MODE = 0,
        DSDBM_LAN_REPEAT_P25_CONV_MODE = 1,
        DSDBM_LAN_REPEAT_P25_TRUNKING_MODE = 2,
    }
    
    /// <summary>
    /// Values rise by 8 and 7 in turn (0, 8, 15, 23, 30, 38), so the digit in a name is an index,
    /// not the stored value: index 3 stores 23. Turning an index into a member needs a lookup over
    /// the declared values, since casting 3 gives an unnamed value.
    /// </summary>
    public enum dsdbm_leadInTone_t : int {
        DSDBM_LEAD_IN_TONE_0 = 0,
        DSDBM_LEAD_IN_TONE_1 = 8,
        DSDBM_LEAD_IN_TONE_2 = 15,
        DSDBM_LEAD_IN_TONE_3 = 23,
        DSDBM_LEAD_IN_TONE_4 = 30,
        DSDBM_LEAD_IN_TONE_5 = 38,
    }
    
    /// <summary>
    /// Values rise by 2 and 1 in turn (0, 2, 3, 5, 6, 8), so index 4 stores 6. Casting an index
    /// gives the wrong member or none: casting 2 yields LEAD_OUT_TONE_1, and casting 4 yields no
    /// member.
    /// </summary>
    public enum dsdbm_leadOutTone_t : int {
        DSDBM_LEAD_OUT_TONE_0 = 0,
        DSDBM_LEAD_OUT_TONE_1 = 2,
        DSDBM_LEAD_OUT_TONE_2 = 3,
        DSDBM_LEAD_OUT_TONE_3 = 5,
        DSDBM_LEAD_OUT_TONE_4 = 6,
        DSDBM_LEAD_OUT_TONE_5 = 8,
    }
    
    /// <summary>
    /// CALL_MUTE is 0 and is the default.
    /// </summary>
    public enum dsdbm_monOverrides_t : int {
        DSDBM_MON_OVERRIDES_CALL_MUTE = 0,
        DSDBM_MON_OVERRIDES_ALL_MUTES = 1,
    }
    
    /// <summary>
    /// CALL_ANSWERED is 0 and is the default.
    /// </summary>
    public enum dsdbm_monitorOnRx_t : int {
        DSDBM_MON_RX_CALL_ANSWERED = 0,
        DSDBM_MON_RX_CALL_RECEIVED = 1,
    }
    
    /// <summary>
    /// CALL_SETUP is 0 and is the default.
    /// </summary>
    public enum dsdbm_monitorOnTx_t : int {
        DSDBM_MON_TX_CALL_SETUP = 0,
        DSDBM_MON_TX_CALL_ACKNOWLEDGE = 1,
    }
    
    /// <summary>
    /// NONE is 0, so a zero-filled entry reads as an empty address book slot, not as a dial string,
    /// group or individual.
    /// </summary>
    public enum dsdbm_mptAddressBookEntry_t : int {
        DSDBM_ENTRY_NONE = 0,
        DSDBM_ENTRY_DIAL_STRING = 1,
        DSDBM_ENTRY_GROUP = 2,
        DSDBM_ENTRY_INDIVIDUAL = 3,
    }
    
    /// <summary>
    /// BY_SDM is 0 and is the default.
    /// </summary>
    public enum dsdbm_mptAvlType_t : int {
        DSDBM_MPT_AVL_BY_SDM = 0,
        DSDBM_MPT_AVL_BY_TDP = 1,
        DSDBM_MPT_AVL_BY_ESO_SDM = 2,
    }
    
    /// <summary>
    /// DISABLED is 0, so an unset field leaves dynamic regrouping off.
    /// </summary>
    public enum dsdbm_mptDynamicRegroup_t : int {
        DSDBM_MPT_DYNAMIC_REGROUP_DISABLED = 0,
        DSDBM_MPT_DYNAMIC_REGROUP_STANDARD = 1,
    }
}
