/*
 * Defines int-backed enumerations whose members name serial rates, flow modes, tone digits, GPIO
 * lines and polarities, selector and function-key choices, sub-audible codes, GPS options and band
 * codes. No type here holds state or logic. Several enums share a number space, so a value cast
 * from one to another keeps its name: pcapps_iopcts_t and pcapps_ioprts_t reuse the line numbers
 * of iogpio_sysLineId_t, and the two function-key enums agree on the keys they both name. A member
 * without an explicit value takes the previous value plus one, so inserting or reordering such a
 * member renumbers every later one.
 */
namespace XpaCore
{
    // Valid HWSCOM Baud Rates
    public enum hwscom_baudRate_t : int
    {
        /// <summary>
        /// Members are numbered by position from 0, so HWSCOM_UART_115200_BAUD is 7 and
        /// HWSCOM_UART_38400_BAUD is 8. Comparing two values with &lt; compares declaration
        /// positions, not the rates in the names.
        /// </summary>
        HWSCOM_UART_1200_BAUD = 0,
        HWSCOM_UART_2400_BAUD,
        HWSCOM_UART_4800_BAUD,
        HWSCOM_UART_9600_BAUD,
        HWSCOM_UART_14400_BAUD,
        HWSCOM_UART_19200_BAUD,
        HWSCOM_UART_28800_BAUD,
        HWSCOM_UART_115200_BAUD,
        HWSCOM_UART_38400_BAUD,
        HWSCOM_UART_56600_BAUD,
        HWSCOM_UART_230400_BAUD,
        HWSCOM_UART_460800_BAUD,
        /// <summary>
        /// Counts the twelve members above it, which take positions 0 through 11.
        /// </summary>
        HWSCOM_NUMBER_OF_BAUD_RATES,
        /// <summary>
        /// Set explicitly to 12, the same value as the count, so no rate has a value of 12 or more.
        /// Enum.ToString or Enum.GetName on 12 may return either name, because the runtime does not
        /// fix which alias it picks.
        /// </summary>
        HWSCOM_INVALID_BAUD_RATE = 12
    }

    // Valid HWSCOM Flow control modes
    public enum hwscom_flowControl_t : int
    {
        HWSCOM_FLOW_CONTROL_NONE = 0,
        HWSCOM_FLOW_CONTROL_XON_XOFF,
        HWSCOM_FLOW_CONTROL_HARDWARE,
        HWSCOM_NUMBER_OF_FLOW_CONTROL_VALUES,
        /// <summary>
        /// 3 is both the count of modes 0 to 2 and the invalid marker, as in the baud-rate enum, so
        /// ToString or GetName on 3 may return either name.
        /// </summary>
        HWSCOM_INVALID_FLOW_CONTROL = 3
    }

    /// <summary>
    /// Digits 0 to 9 take values 0 to 9 by position. A to D take 10 to 13, HASH is 14 and STAR is
    /// 15, so any value above 15 is not a tone.
    /// </summary>
    public enum iodtmf_dtmfTone_t : int
    {
        IODTMF_DTMF_TONE_0 = 0,
        IODTMF_DTMF_TONE_1,
        IODTMF_DTMF_TONE_2,
        IODTMF_DTMF_TONE_3,
        IODTMF_DTMF_TONE_4,
        IODTMF_DTMF_TONE_5,
        IODTMF_DTMF_TONE_6,
        IODTMF_DTMF_TONE_7,
        IODTMF_DTMF_TONE_8,
        IODTMF_DTMF_TONE_9,
        IODTMF_DTMF_TONE_A,
        IODTMF_DTMF_TONE_B,
        IODTMF_DTMF_TONE_C,
        IODTMF_DTMF_TONE_D,
        IODTMF_DTMF_TONE_HASH,
        IODTMF_DTMF_TONE_STAR,
        /// <summary>
        /// Alias of IODTMF_DTMF_TONE_STAR, both 15, so the test tone &lt;= 15 covers all sixteen
        /// tones, while GAP at 16 falls just outside it.
        /// </summary>
        IODTMF_DTMF_MAX_TONE_NUMBER = 15,
        IODTMF_DTMF_GAP = 16
    }

    /// <summary>
    /// UNASSIGNED is 0, so a default-initialised field of this type reads as unassigned.
    /// </summary>
    public enum iogpio_assignation_t : int
    {
        IOGPIO_LINE_UNASSIGNED = 0,
        IOGPIO_LINE_INPUT,
        IOGPIO_LINE_OUTPUT,
    }
    /// <summary>
    /// Unlike the assignation enum, 0 here is ACTIVE_LOW and UNASSIGNED is 2, so
    /// default(iogpio_polarity_t) reads as active low, not unassigned.
    /// </summary>
    public enum iogpio_polarity_t : int
    {
        IOGPIO_ACTIVE_LOW = 0,
        IOGPIO_ACTIVE_HIGH,
        IOGPIO_POLARITY_UNASSIGNED
    }
    /// <summary>
    /// IDs fall into fixed blocks: 0 for none, 18 to 35 for the TORSO_ lines and 36 to 39 for the
    /// CH_ lines. The FIRST_ENTRY and LAST_ENTRY members alias each block's bounds, so a block test
    /// is first &lt;= id &amp;&amp; id &lt;= last.
    /// </summary>
    public enum iogpio_sysLineId_t : int
    {
        IOGPIO_SYS_NONE = 0,
        IOGPIO_SYS_TORSO_FMCH_ON_OFF_KEY = 18,
        IOGPIO_SYS_ALL_DEVICES_FIRST_ENTRY = 18,
        IOGPIO_SYS_TORSO_FMCH_PTT = 19,
        /// <summary>
        /// Implicit from here on: HOOK_SWITCH is 20 and FMCH_GPIO1 21, AUX_GPI1 to GPI3 take 22 to
        /// 24, AUX_GPIO4 to GPIO7 take 25 to 28, and IOP_GPIO1 to GPIO7 take 29 to 35.
        /// </summary>
        IOGPIO_SYS_TORSO_FMCH_HOOK_SWITCH,
        IOGPIO_SYS_TORSO_FMCH_GPIO1,
        IOGPIO_SYS_TORSO_AUX_GPI1,
        IOGPIO_SYS_TORSO_AUX_GPI2,
        IOGPIO_SYS_TORSO_AUX_GPI3,
        IOGPIO_SYS_TORSO_AUX_GPIO4,
        IOGPIO_SYS_TORSO_AUX_GPIO5,
        IOGPIO_SYS_TORSO_AUX_GPIO6,
        IOGPIO_SYS_TORSO_AUX_GPIO7,
        IOGPIO_SYS_TORSO_IOP_GPIO1,
        IOGPIO_SYS_TORSO_IOP_GPIO2,
        IOGPIO_SYS_TORSO_IOP_GPIO3,
        IOGPIO_SYS_TORSO_IOP_GPIO4,
        IOGPIO_SYS_TORSO_IOP_GPIO5,
        IOGPIO_SYS_TORSO_IOP_GPIO6,
        IOGPIO_SYS_TORSO_IOP_GPIO7,
        /// <summary>
        /// The explicit 35 equals the value IOP_GPIO7 reaches by counting, so the torso block holds
        /// 18 IDs. Adding or removing a member above would break that match, since this bound stays
        /// at 35.
        /// </summary>
        IOGPIO_SYS_TORSO_LAST_ENTRY = 35,
        IOGPIO_SYS_CH_GPIO1 = 36,
        IOGPIO_SYS_CH_FIRST_ENTRY = 36,
        IOGPIO_SYS_CH_CH_PTT = 37,
        IOGPIO_SYS_CH_HOOK_SWITCH = 38,
        IOGPIO_SYS_CH_ON_OFF_KEY = 39,
        /// <summary>
        /// Alias of ON_OFF_KEY at 39, closing the four-ID block 36 to 39.
        /// </summary>
        IOGPIO_SYS_CH_LAST_ENTRY = 39,
        // Members the tri-mode tier names, numbered from 30601.
        IOGPIO_PIN_SU_PA_SPEAKER = 30607,
        IOGPIO_PIN_SU_PA_INHIBIT = 30608,
    }

    public enum iohp_portable16WayAssignment_t : int
    {
        DSDBM_16WAY_ASSIGN_DISABLED = 0,
        DSDBM_16WAY_ASSIGN_CHANNELS,
        DSDBM_16WAY_ASSIGN_PRESETS,
        DSDBM_16WAY_ASSIGN_ZONES_AND_WORKGROUPS,
        DSDBM_16WAY_ASSIGN_WORKGROUPS,
        DSDBM_16WAY_ASSIGN_ZONES,
        DSDBM_16WAY_ASSIGN_MY_WORKGROUPS
    }

    public enum iohp_portable3WayAssignment_t : int
    {
        DSDBM_3WAY_ASSIGN_DISABLED = 0,
        DSDBM_3WAY_ASSIGN_ENCRYPTION,
        DSDBM_3WAY_ASSIGN_KEYPAD_LOCK,
        DSDBM_3WAY_ASSIGN_RTA_AND_KEYPAD_LOCK,
        DSDBM_3WAY_ASSIGN_ZONES,
        DSDBM_3WAY_ASSIGN_SCANNING,
        DSDBM_3WAY_ASSIGN_NETWORK_REPEATER_MODE_LOCK,
        DSDBM_3WAY_ASSIGN_NETWORKS,
        DSDBM_3WAY_ASSIGN_WORKGROUPS
    }

    public enum iohp_portable3WayZoneAssignment_t : int
    {
        DSDBM_3WAY_ASSIGN_LINEAR = 0,
        DSDBM_3WAY_ASSIGN_FIRST_3_ZONES,
        DSDBM_3WAY_ASSIGN_MANUAL_ASSIGNMENT
    }

    /// <summary>
    /// Shares its first two values with pcapps_portableSelectorOperation_t, so UNLIMITED 0 and
    /// LIMITED 1 cast across unchanged. DYNAMIC 2 and DISABLED 3 have no member there, and casting
    /// them gives a value that Enum.IsDefined rejects.
    /// </summary>
    public enum iohp_portableSelectorOperation_t : int
    {
        DSDBM_SELECTOR_OPERATION_UNLIMITED = 0,
        DSDBM_SELECTOR_OPERATION_LIMITED,
        DSDBM_SELECTOR_OPERATION_DYNAMIC,
        DSDBM_SELECTOR_OPERATION_DISABLED,
    }

    public enum iohp_portableSelectorSettings_t : int
    {
        DSDBM_SELECTOR_SETTINGS_APCO_OR_CONVENTIONAL = 0,
        DSDBM_SELECTOR_SETTINGS_MPT_OR_DMR_TRUNKED,
    }

    /// <summary>
    /// Tones 0 to F take values 0 to 15 by position. GAP is 16, the same value as IODTMF_DTMF_GAP,
    /// the four placeholders take 17 to 20, STR_TERMINATOR is 21 and TONE_UNDEFINED is 22.
    /// </summary>
    public enum ioslcl_selcallTone_t : int
    {
        IOSLCL_SELCALL_TONE_0 = 0,
        IOSLCL_SELCALL_TONE_1,
        IOSLCL_SELCALL_TONE_2 ,
        IOSLCL_SELCALL_TONE_3,
        IOSLCL_SELCALL_TONE_4,
        IOSLCL_SELCALL_TONE_5,
        IOSLCL_SELCALL_TONE_6,
        IOSLCL_SELCALL_TONE_7,
        IOSLCL_SELCALL_TONE_8,
        IOSLCL_SELCALL_TONE_9,
        IOSLCL_SELCALL_TONE_A,
        IOSLCL_SELCALL_TONE_B,
        IOSLCL_SELCALL_TONE_C,
        IOSLCL_SELCALL_TONE_D,
        IOSLCL_SELCALL_TONE_E,
        IOSLCL_SELCALL_TONE_F,
        IOSLCL_SELCALL_GAP,
        IOSLCL_SELCALL_PLACEHOLDER_G,
        IOSLCL_SELCALL_PLACEHOLDER_V,
        IOSLCL_SELCALL_PLACEHOLDER_Q,
        IOSLCL_SELCALL_PLACEHOLDER_X,
        IOSLCL_SELCALL_STR_TERMINATOR,
        IOSLCL_SELCALL_TONE_UNDEFINED
    }

    public enum iosppa_hiLoSideInjection_t : int
    {
        IOSPPA_HIGH_SIDE_INJ = 0,
        IOSPPA_LO_SIDE_INJ,
    }

    /// <summary>
    /// NONE is 0, so an unset field means no reporting format; the other two formats are 1 and 2.
    /// </summary>
    public enum locrep_gpsReportingFormat_t : int
    {
        LOCREP_FORMAT_NONE = 0,
        LOCREP_FORMAT_GARTENO_SDM,
        LOCREP_FORMAT_P25_NMEA,
    }

    /// <summary>
    /// Holds two families in one int space: 0 for none, 1 to 50 for the CTCSS_ members and 100 to
    /// 205 for the DCS_ members. Values 51 to 99 are unused, so any value at or above DCS_OFFSET
    /// belongs to the second family.
    /// </summary>
    public enum pca_ctcssDcs_t : int
    { 
        SUB_AUD_NONE = 0, 
        CTCSS_C67_0 = 1, 
        /// <summary>
        /// Alias of the first CTCSS member, so a value minus CTCSS_OFFSET gives its zero-based
        /// position in the family: CTCSS_C100_0 is 13, and 13 - 1 = 12. Enum.ToString on 1 may
        /// return either name.
        /// </summary>
        CTCSS_OFFSET = 1, 
        CTCSS_C69_3 = 2, 
        CTCSS_C71_9 = 3, 
        CTCSS_C74_4 = 4, 
        CTCSS_C77_0 = 5, 
        CTCSS_C79_7 = 6, 
        CTCSS_C82_5 = 7, 
        CTCSS_C85_4 = 8, 
        CTCSS_C88_5 = 9, 
        CTCSS_C91_5 = 10, 
        CTCSS_C94_8 = 11, 
        CTCSS_C97_4 = 12, 
        CTCSS_C100_0 = 13, 
        CTCSS_C103_5 = 14, 
        CTCSS_C107_2 = 15, 
        CTCSS_C110_9 = 16, 
        CTCSS_C114_8 = 17, 
        CTCSS_C118_8 = 18, 
        CTCSS_C123_0 = 19, 
        CTCSS_C127_3 = 20, 
        CTCSS_C131_8 = 21, 
        CTCSS_C136_5 = 22, 
        CTCSS_C141_3 = 23, 
        CTCSS_C146_2 = 24, 
        CTCSS_C151_4 = 25, 
        CTCSS_C156_7 = 26, 
        CTCSS_C159_8 = 27, 
        CTCSS_C162_2 = 28, 
        CTCSS_C165_5 = 29, 
        CTCSS_C167_9 = 30, 
        CTCSS_C171_3 = 31, 
        CTCSS_C173_8 = 32, 
        CTCSS_C177_3 = 33, 
        CTCSS_C179_9 = 34, 
        CTCSS_C183_5 = 35, 
        CTCSS_C186_2 = 36, 
        CTCSS_C189_9 = 37, 
        CTCSS_C192_8 = 38, 
        CTCSS_C196_6 = 39, 
        CTCSS_C199_5 = 40, 
        CTCSS_C203_5 = 41, 
        CTCSS_C206_5 = 42, 
        CTCSS_C210_7 = 43, 
        CTCSS_C218_1 = 44, 
        CTCSS_C225_7 = 45, 
        CTCSS_C229_1 = 46, 
        CTCSS_C233_6 = 47, 
        CTCSS_C241_8 = 48, 
        CTCSS_C250_3 = 49, 
        CTCSS_C254_1 = 50,
        DCS_D017 = 100, 
        /// <summary>
        /// Plays the same role for the DCS family: DCS_D023 is 101, and 101 - 100 = 1. The family
        /// has 106 members, ending at 205.
        /// </summary>
        DCS_OFFSET = 100, 
        DCS_D023 = 101, 
        DCS_D025 = 102, 
        DCS_D026 = 103, 
        DCS_D031 = 104, 
        DCS_D032 = 105, 
        DCS_D036 = 106, 
        DCS_D043 = 107, 
        DCS_D047 = 108, 
        DCS_D050 = 109,
        DCS_D051 = 110, 
        DCS_D053 = 111, 
        DCS_D054 = 112, 
        DCS_D065 = 113, 
        DCS_D071 = 114, 
        DCS_D072 = 115, 
        DCS_D073 = 116, 
        DCS_D074 = 117,
        DCS_D114 = 118, 
        DCS_D115 = 119, 
        DCS_D116 = 120, 
        DCS_D122 = 121, 
        DCS_D125 = 122, 
        DCS_D131 = 123, 
        DCS_D132 = 124,
        DCS_D134 = 125, 
        DCS_D143 = 126, 
        DCS_D145 = 127, 
        DCS_D152 = 128, 
        DCS_D155 = 129, 
        DCS_D156 = 130, 
        DCS_D162 = 131, 
        DCS_D165 = 132, 
        DCS_D172 = 133, 
        DCS_D174 = 134, 
        DCS_D205 = 135, 
        DCS_D212 = 136, 
        DCS_D223 = 137, 
        DCS_D225 = 138, 
        DCS_D226 = 139, 
        DCS_D243 = 140, 
        DCS_D244 = 141, 
        DCS_D245 = 142, 
        DCS_D246 = 143, 
        DCS_D251 = 144, 
        DCS_D252 = 145, 
        DCS_D255 = 146, 
        DCS_D261 = 147, 
        DCS_D263 = 148, 
        DCS_D265 = 149, 
        DCS_D266 = 150, 
        DCS_D271 = 151, 
        DCS_D274 = 152, 
        DCS_D306 = 153, 
        DCS_D311 = 154, 
        DCS_D315 = 155, 
        DCS_D325 = 156, 
        DCS_D331 = 157, 
        DCS_D332 = 158, 
        DCS_D343 = 159, 
        DCS_D346 = 160, 
        DCS_D351 = 161, 
        DCS_D356 = 162, 
        DCS_D364 = 163, 
        DCS_D365 = 164, 
        DCS_D371 = 165, 
        DCS_D411 = 166, 
        DCS_D412 = 167, 
        DCS_D413 = 168, 
        DCS_D423 = 169, 
        DCS_D431 = 170, 
        DCS_D432 = 171, 
        DCS_D445 = 172, 
        DCS_D446 = 173, 
        DCS_D452 = 174, 
        DCS_D454 = 175, 
        DCS_D455 = 176, 
        DCS_D462 = 177, 
        DCS_D464 = 178, 
        DCS_D465 = 179, 
        DCS_D466 = 180, 
        DCS_D503 = 181, 
        DCS_D506 = 182, 
        DCS_D516 = 183, 
        DCS_D523 = 184, 
        DCS_D526 = 185, 
        DCS_D532 = 186, 
        DCS_D546 = 187, 
        DCS_D565 = 188, 
        DCS_D606 = 189, 
        DCS_D612 = 190, 
        DCS_D624 = 191, 
        DCS_D627 = 192, 
        DCS_D631 = 193, 
        DCS_D632 = 194, 
        DCS_D654 = 195, 
        DCS_D662 = 196, 
        DCS_D664 = 197, 
        DCS_D703 = 198, 
        DCS_D712 = 199, 
        DCS_D723 = 200, 
        DCS_D731 = 201, 
        DCS_D732 = 202, 
        DCS_D734 = 203, 
        DCS_D743 = 204, 
        /// <summary>
        /// Every CTCSS and DCS value is explicit and the runs are contiguous, so a code inserted
        /// between two others would need the later values renumbered by hand.
        /// </summary>
        DCS_D754 = 205
    }

    public enum pcapps_audibleoperationmode_t : int
    {
        PCAPPS_AUDIBLE_MODE_NORMAL = 0,
        PCAPPS_AUDIBLE_MODE_QUIET,
        PCAPPS_AUDIBLE_MODE_SILENT
    }

    public enum pcapps_chanListTypeSelect_t : int
    {
        PCAPPS_CHAN_LIST_AUTO_FIRST_16 = 0,
        PCAPPS_CHAN_LIST_LINEAR,
        PCAPPS_CHAN_LIST_MANUAL
    }

    /// <summary>
    /// Two-valued flag with NO at 0, so the default reads as NO.
    /// </summary>
    public enum pcapps_controlStatus_t : int
    {
        PCAPPS_CONTROL_STATUS_NO = 0,
        PCAPPS_CONTROL_STATUS_YES
    }

    /// <summary>
    /// Each GAP_n has the value n, from 0 to 8.
    /// </summary>
    public enum pcapps_freeFormGapLength_t : int
    {
        PCAPPS_GAP_0 = 0,
        PCAPPS_GAP_1,
        PCAPPS_GAP_2,
        PCAPPS_GAP_3,
        PCAPPS_GAP_4,
        PCAPPS_GAP_5,
        PCAPPS_GAP_6,
        PCAPPS_GAP_7,
        PCAPPS_GAP_8
    }

    /// <summary>
    /// Numbered from 0, so each value is its key number minus one: key 6 is 5.
    /// </summary>
    public enum pcapps_functionKeyParameter_t : int
    {
        PCAPPS_FUNCTION_KEY_1_PARAMETER = 0,
        PCAPPS_FUNCTION_KEY_2_PARAMETER,
        PCAPPS_FUNCTION_KEY_3_PARAMETER,
        PCAPPS_FUNCTION_KEY_4_PARAMETER,
        PCAPPS_FUNCTION_KEY_5_PARAMETER,
        PCAPPS_FUNCTION_KEY_6_PARAMETER
    }

    /// <summary>
    /// Values are explicit and not in declaration order. The 79 members take 79 distinct numbers
    /// between 0 and 92, which leaves 35 to 37, 41, 43, 52, 63, 64, 69 and 80 to 84 unused in that
    /// range.
    /// </summary>
    public enum pcapps_functionKey_t : int
    {
        /// <summary>
        /// Where both this enum and pcapps_mptFunctionKey_t name a key, they give it the same
        /// number: for example, 62 is BACKLIGHT_LEVEL and 9 is ENCRYPTION in each.
        /// </summary>
        PCAPPS_FK_NONE = 0,
        PCAPPS_FK_ACT_DIG_OUTPUT_LINE = 2,
        PCAPPS_FK_ACTIVATE_REPEATER_TOGGLE = 70,
        PCAPPS_FK_ADDRESS_BOOK = 90,
        PCAPPS_FK_ADD_BOOK_CALL = 32,
        PCAPPS_FK_VOICE_ANNUNCIATE_BATTERY_LEVEL = 75,
        PCAPPS_FK_VOICE_ANNUNCIATE_CURRENT_CHANNEL = 73,
        PCAPPS_FK_BACKLIGHT_LEVEL = 62,
        PCAPPS_FK_BACKLIGHT_TIMER = 3,
        PCAPPS_FK_BACKLIGHT_TOGGLE = 4,
        PCAPPS_FK_BACKLIGHT_TIMER_TOG = 5,
        PCAPPS_FK_CALL_CLEARDOWN = 6,
        PCAPPS_FK_CALL_QUEUE = 91,
        PCAPPS_FK_SWITCH_MODE = 47,
        PCAPPS_FK_CHAN_PRESET_CALL = 7,
        PCAPPS_FK_COVERT = 88,
        PCAPPS_FK_CROSSBAND_HUNT_FORCE_TOGGLE = 66,
        PCAPPS_FK_CROSSBAND_HUNT_TOGGLE = 67,
        /// <summary>
        /// Zone stepping uses 55 and 56 here, but the MPT enum uses 80 and 81, so casting 55 into
        /// pcapps_mptFunctionKey_t gives no defined member.
        /// </summary>
        PCAPPS_FK_DECREMENT_ZONE = 55,
        PCAPPS_FK_DIAL_PATCH_CALL = 58,
        PCAPPS_FK_DIAL_RADIO_CALL = 59,
        PCAPPS_FK_DUAL_BODY_MODE = 45,
        PCAPPS_FK_DUAL_SINGLE_BODY_MODE = 48,
        PCAPPS_FK_EMERG_MODE = 8,
        PCAPPS_FK_EMERG_MODE_LONG_PRESS = 60,
        PCAPPS_FK_EMERG_MODE_SHORT_PRESS = 61,
        PCAPPS_FK_EMERGENCY_DURESS = 89,
        PCAPPS_FK_SECURITY_ENCRYPTION = 53,
        PCAPPS_FK_EXTERNAL_ALERT = 33,
        PCAPPS_FK_EXTERNAL_PTT_1 = 86,
        PCAPPS_FK_GPS_DISPLAY_TOGGLE = 44,
        PCAPPS_FK_GRP_SCAN_ACTIVITY = 10,
        PCAPPS_FK_HUSH = 87,
        PCAPPS_FK_IGNORE_TWO_TONE = 11,
        PCAPPS_FK_INCREMENT_ZONE = 56,
        PCAPPS_FK_AUDI_INDI_VOLUME = 1,
        PCAPPS_APCO_INDIVIDUAL_CALL = 38,
        PCAPPS_APCO_KEYPAD_LOCK_TOGGLE = 39,
        PCAPPS_FK_KEYPRESS_TONE_TOG = 12,
        PCAPPS_FK_KEYPRESS_TONE_VOLUME = 13,
        PCAPPS_FK_LAST_OVER_REPEAT_TOGGLE = 76,
        PCAPPS_FK_LAST_OVER_REPEAT_PLAY_STOP = 77,
        PCAPPS_FK_RADIO_LOCK = 34,
        PCAPPS_APCO_LONEWORKER_TOGGLE = 50,
        PCAPPS_FK_LOW_POWER_TRANSMIT = 14,
        PCAPPS_APCO_MESSAGE_TX = 42,
        PCAPPS_FK_MONITOR = 15,
        PCAPPS_FK_MONITOR_SQUA_OVERRIDE = 16,
        PCAPPS_FK_NT_PRESET_CALLS = 17,
        PCAPPS_FK_NETWORK_REPEATER_MODE_TOGGLE = 79,
        PCAPPS_FK_NUISANCE_DELETE = 18,
        PCAPPS_FK_PA_SPEAKER_TOGGLE = 68,
        PCAPPS_FK_PATCH_CALL_REQ_RELEASE = 19,
        PCAPPS_FK_APCO_PHONE_CALL = 65,
        PCAPPS_FK_PRESET_CHAN = 20,
        PCAPPS_APCO_PRIORITY_CALL = 54,
        PCAPPS_FK_PROGRAMMABLE_PTT = 92,
        PCAPPS_FK_PUB_ADDRESS = 21,
        PCAPPS_FK_QUIET_OPERATION = 22,
        PCAPPS_FK_APCO_CALL_QUEUE = 57,
        PCAPPS_FK_REPEATER_ACCESS_TONE = 23,
        PCAPPS_FK_REPEATER_TALKAROUND = 24,
        PCAPPS_FK_REPEATER_TOGGLE = 51,
        PCAPPS_FK_RESET_MONITOR = 25,
        PCAPPS_FK_RESET_MONITOR_CALL_CLEARDOWN = 26,
        PCAPPS_FK_SCAN_NUISANCE_DELETE = 30,
        PCAPPS_FK_ENCRYPTION = 9,
        PCAPPS_FK_SEND_GPS_LOGS = 71,
        PCAPPS_FK_SILENT_OPERATION = 27,
        PCAPPS_FK_SINGLE_BODY_MODE = 46,
        PCAPPS_FK_SINGLE_IN_BAND_TONE = 28,
        PCAPPS_FK_SITE_DISPLAY = 85,
        PCAPPS_FK_SQUELCH_OVERRIDE = 29,
        PCAPPS_APCO_STATUS_UPDATE_TX = 49,
        PCAPPS_FK_ACTIVE_RADIO_SELECTION = 40,
        PCAPPS_FK_VIEW_TIME_AND_DATE = 78,
        PCAPPS_FK_TOGGLE_VOICE_ANNUNCIATION = 72,
        PCAPPS_FK_VOX_ACTIVATION = 31,
        PCAPPS_FK_TOGGLE_BLUETOOTH = 74,
        // Members the TM9400 tier names, numbered from 30401.
        pcapps_controlChannelBeacon = 30401,
        pcapps_controlChannelScan = 30402,
        pcapps_controlChannelRescanningChannelIndicator = 30403,
        pcapps_controlChannelHomeChannelIndicator = 30404,
        pcapps_displayUnitId = 30405,
        pcapps_functionKey_voiceAnnun_time = 30406,
        FUNCKEY_MICROPHONE_CONFIGURATION = 30414,
        FUNCKEY_MICROPHONE_SELECT = 30415,
        FUNCKEY_RESERVE_PRIVATE_FAV = 30416,
        FUNCKEY_RESERVE_PRIVATE_FAV_INCREMENT = 30417,
        FUNCKEY_RESERVE_PRIVATE_FAV_DECREMENT = 30418,
        FUNCKEY_RESERVE_CH_RESET = 30419,
        FUNCKEY_RESERVE_CH_UP = 30420,
        FUNCKEY_RESERVE_CH_DOWN = 30421,
        FUNCKEY_DISPLAY_CH_TYPE = 30422,
        FUNCKEY_CHANNEL_PROFILE_EDIT = 30423,
        // Members the tri-mode tier names, numbered from 30601.
        PCAPPS_FOUR_BUTTON_KEYPAD_VOLUME = 30613,
    }

    public enum pcapps_gpsEllipsoidType_t : int
    {
        GPS_ELLIPSOID_CUSTOM = 0,
        GPS_ELLIPSOID_GRS80  = 1,
        GPS_ELLIPSOID_WGS84  = 2,
        GPS_ELLIPSOID_GDA  = 3,
    }

    /// <summary>
    /// Numbered 0 to 4 by position, with CUSTOM at 0 as in the ellipsoid enum, so an unset value of
    /// either type reads as custom.
    /// </summary>
    public enum pcapps_gpsMercatorType_t : int
    {
        GPS_MERCATOR_CUSTOM = 0,
        GPS_MERCATOR_NZTM ,
        GPS_MERCATOR_GDA ,
        GPS_MERCATOR_UTM ,
        GPS_MERCATOR_MGA ,
    }
    
    /// <summary>
    /// Values reuse iogpio_sysLineId_t: AUX_GPIO4 is 25 in both, and the run ends at IOP_GPIO7 = 35
    /// in both. So (iogpio_sysLineId_t)PCAPPS_IOPCTS_AUX_GPIO4 yields IOGPIO_SYS_TORSO_AUX_GPIO4,
    /// and line IDs 22 to 24 have no member here.
    /// </summary>
    public enum pcapps_iopcts_t : int
    {
        PCAPPS_IOPCTS_NONE = 0,
        PCAPPS_IOPCTS_AUX_GPIO4 = 25,  
        PCAPPS_IOPCTS_AUX_GPIO5,  
        PCAPPS_IOPCTS_AUX_GPIO6,  
        PCAPPS_IOPCTS_AUX_GPIO7,  
        PCAPPS_IOPCTS_IOP_GPIO1,  
        PCAPPS_IOPCTS_IOP_GPIO2,  
        PCAPPS_IOPCTS_IOP_GPIO3,  
        PCAPPS_IOPCTS_IOP_GPIO4,  
        PCAPPS_IOPCTS_IOP_GPIO5,  
        PCAPPS_IOPCTS_IOP_GPIO6,  
        PCAPPS_IOPCTS_IOP_GPIO7,  
    }
    
    /// <summary>
    /// Same reuse, starting three IDs earlier: AUX_GPI1 is 22 as in iogpio_sysLineId_t, and
    /// thirteen steps later IOP_GPIO7 lands on 35. That covers the torso IDs 22 to 35, plus NONE at
    /// 0.
    /// </summary>
    public enum pcapps_ioprts_t : int
    {
        PCAPPS_IOPRTS_NONE = 0,
        PCAPPS_IOPRTS_AUX_GPI1 = 22,  
        PCAPPS_IOPRTS_AUX_GPI2,  
        PCAPPS_IOPRTS_AUX_GPI3,  
        PCAPPS_IOPRTS_AUX_GPIO4,  
        PCAPPS_IOPRTS_AUX_GPIO5,  
        PCAPPS_IOPRTS_AUX_GPIO6,  
        PCAPPS_IOPRTS_AUX_GPIO7,  
        PCAPPS_IOPRTS_IOP_GPIO1,  
        PCAPPS_IOPRTS_IOP_GPIO2,  
        PCAPPS_IOPRTS_IOP_GPIO3,  
        PCAPPS_IOPRTS_IOP_GPIO4,  
        PCAPPS_IOPRTS_IOP_GPIO5,  
        PCAPPS_IOPRTS_IOP_GPIO6,  
        PCAPPS_IOPRTS_IOP_GPIO7,  
    }

    /// <summary>
    /// LEVELn has the value n - 1, so LEVEL1 is 0 and LEVEL6 is 5.
    /// </summary>
    public enum pcapps_level_t : int
    {
        PCAPPS_LEVEL1 = 0,
        PCAPPS_LEVEL2,
        PCAPPS_LEVEL3,
        PCAPPS_LEVEL4,
        PCAPPS_LEVEL5,
        PCAPPS_LEVEL6
    }

    /// <summary>
    /// NEG8 is set to -8 and each later member adds one, so every value equals the number in its
    /// name, from -8 to 4. default(pcapps_micSensitivity_t) is 0, which is ZERO, not the first
    /// member.
    /// </summary>
    public enum pcapps_micSensitivity_t : int
    {
        PCAPPS_MICSENSITIVITY_NEG8 = -8,
        PCAPPS_MICSENSITIVITY_NEG7,
        PCAPPS_MICSENSITIVITY_NEG6,
        PCAPPS_MICSENSITIVITY_NEG5,
        PCAPPS_MICSENSITIVITY_NEG4,
        PCAPPS_MICSENSITIVITY_NEG3,
        PCAPPS_MICSENSITIVITY_NEG2,
        PCAPPS_MICSENSITIVITY_NEG1,
        PCAPPS_MICSENSITIVITY_ZERO,
        PCAPPS_MICSENSITIVITY_PLUS1,
        PCAPPS_MICSENSITIVITY_PLUS2,
        PCAPPS_MICSENSITIVITY_PLUS3,
        PCAPPS_MICSENSITIVITY_PLUS4
    }

    /// <summary>
    /// Shares its number space with pcapps_functionKey_t. Keys named in both have the same value,
    /// and keys found only here take numbers that enum leaves unused, such as 35 to 37, 43, 63 and
    /// 80 to 84.
    /// </summary>
    public enum pcapps_mptFunctionKey_t : int
    {
        PCAPPS_MPT_FK_NONE = 0,
        PCAPPS_MPT_FK_ACT_DIG_OUTPUT_LINE = 2,
        PCAPPS_MPT_FK_ADDRESS_BOOK = 90,
        PCAPPS_MPT_FK_BACKLIGHT_LEVEL = 62,
        PCAPPS_MPT_FK_BACKLIGHT_TIMER = 3,
        PCAPPS_MPT_FK_BACKLIGHT_TOGGLE = 4,
        PCAPPS_MPT_FK_BACKLIGHT_TIMER_TOG = 5,
        PCAPPS_MPT_FK_CALL_CLEARDOWN = 6,
        PCAPPS_MPT_FK_CALL_QUEUE = 91,
        PCAPPS_MPT_FK_CALL_QUEUEING = 35,
        PCAPPS_MPT_FK_SWITCH_MODE = 47,
        PCAPPS_MPT_FK_COVERT = 88,
        /// <summary>
        /// Zone decrement and increment are 80 and 81 here, not 55 and 56 as in
        /// pcapps_functionKey_t.
        /// </summary>
        PCAPPS_MPT_FK_DECREMENT_ZONE = 80,
        PCAPPS_MPT_FK_DO_NOT_DISTURB = 37,
        PCAPPS_MPT_FK_EMERG_MODE = 8,
        PCAPPS_MPT_FK_EMERG_MODE_LONG_PRESS = 60,
        PCAPPS_MPT_FK_EMERG_MODE_SHORT_PRESS = 61,
        PCAPPS_MPT_FK_EMERGENCY_DURESS = 89,
        PCAPPS_MPT_FK_SECURITY_ENCRYPTION = 53,
        PCAPPS_MPT_FK_EXTERNAL_ALERT = 33,
        PCAPPS_MPT_FK_EXTERNAL_PTT_1 = 86,
        PCAPPS_MPT_FK_GPS_DISPLAY_TOGGLE = 44,
        PCAPPS_MPT_FK_HOMEGROUP_TOGGLE = 82,
        PCAPPS_MPT_FK_HOMEGROUP_TOGGLE_SET_HOMEGROUP = 83,
        PCAPPS_MPT_FK_HUSH = 87,
        PCAPPS_MPT_FK_INCREMENT_ZONE = 81,
        PCAPPS_MPT_FK_AUDI_INDI_VOLUME = 1,
        PCAPPS_MPT_FK_KEYPRESS_TONE_TOG = 12,
        PCAPPS_MPT_FK_KEYPRESS_TONE_VOLUME = 13,
        PCAPPS_MPT_FK_RADIO_LOCK = 34,
        PCAPPS_MPT_LONEWORKER_TOGGLE = 50,
        PCAPPS_MPT_FK_PA_SPEAKER_TOGGLE = 68,
        PCAPPS_MPT_MPT_PRESET_CALL = 36,
        PCAPPS_MPT_FK_PROGRAMMABLE_PTT = 92,
        PCAPPS_MPT_FK_QUIET_OPERATION = 22,
        PCAPPS_MPT_FK_SCANNING_TOGGLE = 84,
        PCAPPS_MPT_FK_ENCRYPTION = 9,
        PCAPPS_MPT_FK_SEND_UNSOLICITED_GPS_POSITION = 43,
        PCAPPS_MPT_FK_SILENT_OPERATION = 27,
        PCAPPS_MPT_TALKGROUP = 63,
        PCAPPS_MPT_FK_VIEW_TIME_AND_DATE = 78,
        PCAPPS_MPT_FK_VOX_ACTIVATION = 31,
        PCAPPS_MPT_FK_TOGGLE_BLUETOOTH = 74
    }

    public enum pcapps_mptToneSet_t : int
    {
        PCAPPS_MPT_TONE_SET_ALL = 0,
        PCAPPS_MPT_TONE_SET_GARTENO = 1,
        PCAPPS_MPT_TONE_SET_MPT1343 = 2
    }

    public enum pcapps_portableSelectorOperation_t : int
    {
        PCAPPS_SELECTOR_OPERATION_UNLIMITED = 0,
        PCAPPS_SELECTOR_OPERATION_LIMITED,
    }

    /// <summary>
    /// ONE is 0, so each value is the call number minus one: FOUR is 3.
    /// </summary>
    public enum pcapps_presetCallNumber_t : int 
    { 
        PCAPPS_PRESET_CALL_ONE = 0, 
        PCAPPS_PRESET_CALL_TWO, 
        PCAPPS_PRESET_CALL_THREE, 
        PCAPPS_PRESET_CALL_FOUR,
    }
        
    /// <summary>
    /// Values are explicit and out of declaration order, yet the 13 members fill 0 to 12 with no
    /// gap or repeat; for example, H4 is 9 while H5 is 5. Look codes up by member, not by their
    /// position in the list.
    /// </summary>
    public enum pcapps_radiobands_t : int
    { 
        PCAPPS_A4 = 0, 
        PCAPPS_B1 = 1, 
        PCAPPS_C0 = 2,
        PCAPPS_C2 = 11,
        PCAPPS_D1 = 3, 
        PCAPPS_G2 = 4, 
        PCAPPS_H4 = 9, 
        PCAPPS_H5 = 5, 
        PCAPPS_H6 = 6, 
        PCAPPS_H7 = 7, 
        PCAPPS_HB = 12, 
        PCAPPS_K5 = 8, 
        PCAPPS_L3 = 10,
    }
    
    /// <summary>
    /// NONE is 2, the middle of 0 to 4, so default(pcapps_rssiBusyHystereses_t) is TWO_DB_LESS, not
    /// NONE.
    /// </summary>
    public enum pcapps_rssiBusyHystereses_t : int
    {
        PCAPPS_RSSI_BUSY_HYSTERESES_TWO_DB_LESS = 0,
        PCAPPS_RSSI_BUSY_HYSTERESES_ONE_DB_LESS, 
        PCAPPS_RSSI_BUSY_HYSTERESES_NONE, 
        PCAPPS_RSSI_BUSY_HYSTERESES_ONE_DB_MORE, 
        PCAPPS_RSSI_BUSY_HYSTERESES_TWO_DB_MORE, 
    }

    /// <summary>
    /// NONE at 0 is the default; ANI is 1 and REPEATER is 2.
    /// </summary>
    public enum pcapps_signalOnPttPress_t : int
    {
        PCAPPS_SIGNAL_ON_PTT_PRESS_NONE = 0,
        PCAPPS_SIGNAL_ON_PTT_PRESS_ANI,
        PCAPPS_SIGNAL_ON_PTT_PRESS_REPEATER
    }
}
