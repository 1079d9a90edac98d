/*
 * Collects the string and integer constants shared across the program: product keys, codeplug
 * descriptor names, radio tier and model names, capacity limits, UI record identifiers, ISO
 * language and country codes, unit conversion factors, device indices, registry and INI tags,
 * licence thresholds and matrix grid identifiers. It also declares three small enums for device
 * identification and portable type. Because the members are `const`, their values are copied into
 * calling code when it is compiled, so a changed value reaches other assemblies only after they
 * are rebuilt.
 */
using System;

public static class CommonConstants
{
    /// <summary>
    /// Product keys are matched as exact strings. The Tx9400 and Tx9480 keys use a mixed-case "Tx"
    /// prefix, so they do not equal the TM9400 or TM9480 tier or model strings.
    /// </summary>
    public const string cPRODUCTKEY_TM8200 = "TM8200";
    public const string cPRODUCTKEY_TM8100 = "TM8100";
    public const string cPRODUCTKEY_TM9000 = "TM9000";
    public const string cPRODUCTKEY_Tx9400 = "Tx9400";
    public const string cPRODUCTKEY_TM9300 = "TM9300";
    public const string cPRODUCTKEY_Tx9480 = "Tx9480";
    /// <summary>
    /// These two keys are not radio model names, unlike the keys above.
    /// </summary>
    public const string cPRODUCTKEY_TERMINALCAL = "CommonCal";
    public const string cPRODUCTKEY_TERMINALPROG = "CmdLineAll";

    // Codeplug Descriptors
    public const string cCAL_TMA_Unsupported = "TMA (Unsupported)";
    /// <summary>
    /// The descriptors with an "(Unsupported)" suffix differ from their supported forms only by
    /// that suffix, so a prefix match on "TMA HP" would also match the unsupported variant.
    /// </summary>
    public const string cCAL_TMA_HP_Unsupported = "TMA HP (Unsupported)";
    public const string cCAL_TMA_TB_Unsupported = "TMA TB (Unsupported)";
    public const string cCAL_TMA_HP_TB_Unsupported = "TMA HP TB (Unsupported)";
    public const string cCAL_TMA_STD = "TMA STD";
    public const string cCAL_TPA = "TPA";
    public const string cCAL_TMA_TB = "TMA TB";
    public const string cCAL_TMA_HP = "TMA HP";
    public const string cCAL_TMA_HP_TB = "TMA HP TB";
    public const string cCAL_TMB = "TMB";
    public const string cCAL_TMB_TB = "TMB TB";
    public const string cCAL_TMB_HP = "TMB HP";
    public const string cCAL_TMB_HP_TB = "TMB HP TB";
    public const string cCAL_TPD = "TPD";
    public const string cCAL_TPD_IS_01 = "TPD IS 01";
    public const string cCAL_TPD_IS_02 = "TPD IS 02";

    // tiers
    public const string cRADIO_TIER_UNSUPPORTED = "Unsupported";
    /// <summary>
    /// Tier names share their text with some product keys and models. For example, TM8100 appears
    /// here and in cPRODUCTKEY_TM8100, and "Unsupported" appears here and in
    /// cRADIO_MODEL_UNSUPPORTED, so a bare string cannot tell which group it came from.
    /// </summary>
    public const string cRADIO_TIER_TM8100 = "TM8100";
    public const string cRADIO_TIER_TM8200 = "TM8200";
    public const string cRADIO_TIER_TM9300 = "TM9300";
    public const string cRADIO_TIER_TP9300 = "TP9300";
    public const string cRADIO_TIER_TB7100_Rx = "TB7100 Rx";
    public const string cRADIO_TIER_TB7100_Tx = "TB7100 Tx";
    public const string cRADIO_TIER_TM9000 = "TM9000";
    public const string cRADIO_TIER_TP9000 = "TP9000";
    public const string cRADIO_TIER_TM9400 = "TM9400";
    public const string cRADIO_TIER_TP9400 = "TP9400";
    public const string cRADIO_TIER_TM9480 = "TM9480";
    public const string cRADIO_TIER_TP9480 = "TP9480";

    // Models
    public const string cRADIO_MODEL_UNSUPPORTED = "Unsupported";
    /// <summary>
    /// Model names do not follow one pattern. TM8100 Standard includes "Standard" while the TM9100
    /// and TM9400 standard models are the bare name, and the TM8200 HP Trigger Base model
    /// abbreviates "HP". Compare against these constants rather than building names.
    /// </summary>
    public const string cRADIO_MODEL_TM8100_STD = "TM8100 Standard";
    public const string cRADIO_MODEL_TM8100_TB = "TM8100 Trigger Base";
    public const string cRADIO_MODEL_TM8100_HP = "TM8100 High Power";
    public const string cRADIO_MODEL_TM8100_HP_TB = "TM8100 High Power Trigger Base";
    public const string cRADIO_MODEL_TM8200_STD = "TM8200 Standard";
    public const string cRADIO_MODEL_TM8200_TB = "TM8200 Trigger Base";
    public const string cRADIO_MODEL_TM8200_HP_TB = "TM8200 HP Trigger Base";
    public const string cRADIO_MODEL_TM8200_HP = "TM8200 High Power";
    public const string cRADIO_MODEL_TM9300_STD = "TM9300 Standard";
    public const string cRADIO_MODEL_TM9300_HP = "TM9300 High Power";
    public const string cRADIO_MODEL_TM9300_TB = "TM9300 Trigger Base";
    public const string cRADIO_MODEL_TP9300 = "TP9300";
    public const string cRADIO_MODEL_TP9300_IS_01 = "TP9300 IS 01";
    public const string cRADIO_MODEL_TP9300_IS_02 = "TP9300 IS 02";
    public const string cRADIO_MODEL_TB7100_STD_RX = "TB7100 Standard Receiver";
    public const string cRADIO_MODEL_TB7100_TB_RX = "TB7100 Trigger Base Receiver";
    public const string cRADIO_MODEL_TB7100_TX = "TB7100 Transmitter";
    public const string cRADIO_MODEL_TB7100_HP_TX = "TB7100 High Power Transmitter";
    public const string cRADIO_MODEL_TP9100 = "TP9100";
    public const string cRADIO_MODEL_TM9100_STD = "TM9100";
    public const string cRADIO_MODEL_TM9100_TB = "TM9100 Trigger Base";
    public const string cRADIO_MODEL_TM9100_HP = "TM9100 High Power";
    public const string cRADIO_MODEL_TM9100_HP_TB = "TM9100 High Power Trigger Base";
    public const string cRADIO_MODEL_TM9400_STD = "TM9400";
    public const string cRADIO_MODEL_TM9400_TB = "TM9400 Trigger Base";
    public const string cRADIO_MODEL_TM9400_HP = "TM9400 High Power";
    public const string cRADIO_MODEL_TM9400_HP_TB = "TM9400 High Power Trigger Base";
    public const string cRADIO_MODEL_TP9400 = "TP9400";
    public const string cRADIO_MODEL_TP9400_IS_01 = "TP9400 IS 01";
    public const string cRADIO_MODEL_TP9400_IS_02 = "TP9400 IS 02";
    public const string cRADIO_MODEL_TM9480 = "TM9480";
    public const string cRADIO_MODEL_TP9480 = "TP9480";

    // accommodation constants
    public const Int32 clngMAX_SCAN_GROUPS = 300;
    public const Int32 clngMAX_SCAN_GROUP_MEMBERS = 50;

    // other misc.
    public const string cUNDEFINED = "Undefined";
    /// <summary>
    /// Identifier casing varies, for example "CURRENTSELCALLNUMBER" against "CurrentNetworkNr", so
    /// the exact text matters in any case-sensitive lookup.
    /// </summary>
    public const string cNETWORKRECORDNRUIID = "CurrentNetworkNr";
    public const string cNETWORKIDUIID = "NetworkID";
    public const string cSELCALLRECORDNRUIID = "CURRENTSELCALLNUMBER";
    public const string cCHANNELRECORDNRUIID = "CurrentChannelNr";
    public const string cDTMFRECORDNRUIID = "CURRENTDTMFNR";
    public const string cTYPE99RECORDNRUIID = "CurrentType99Nr";

    // Control Head History Constants
    public const string cTM8110CONTROLHEADHIS = "TMAC5";     //TM8110
    public const string cTM8115CONTROLHEADHIS = "TMAC2";     //TM8115
    public const string cTM82_91_GRAPHICAL_CONTROLHEADHIS = "TMAC4";
    public const string cTM82_3DIGIT_CONTROLHEADHIS = "TMAC6";
    public const string cUNKNOWNCONTROLHEAD = "Unknown";

    // Hand Held Constants
    public const string cTM91_GRAPHICAL_HANDHELDHEADHIS = "TMAC7";

    // increments for setting processing bars
    public const int cINCREMENT_BAR = 1;

    // ISO Languages
    public const string cISO_LANG_ENGLISH = "en";
    public const string cISO_LANG_FRENCH = "fr";
    public const string cISO_LANG_CHINESE = "zh";
    public const string cISO_LANG_SPANISH = "es";
    public const string cISO_LANG_RUSSIAN = "ru";
    public const string cISO_LANG_ARABIC = "ar";
    public const string cISO_COUNTRY_US = "US";
    public const string cISO_COUNTRY_FRANCE = "FR";
    public const string cISO_COUNTRY_SPAIN = "ES";
    public const string cISO_LANG_PORTUGUESE = "pt";
    public const string cISO_COUNTRY_BRAZIL = "BR";
    public const string cISO_LANG_DEFAULT = "en";

    // freq conversion
    public const int cMEGAHERTZ_FACTOR = 1000000;
    public const int cKILOHERTZ_FACTOR = 1000;

    // timer conversion
    public const int cSECONDS_PER_MINUTE = 60;


    //Device defines
    public const int cPCA_TORSO_DEVICE = 0 ;
    public const int cRADIO_TORSO_DEVICE = 0 ;
    public const int cPCA_HEAD_DEVICE = 1;
    public const int cRADIO_HEAD_DEVICE = 1;

    // registry tags
    public const string cREG_TAG_COMMPORT = "CommPort";
    public const string cREG_TAG_SAFEBAUDRATE = "SafeBaudRate";
    public const string cREG_TAG_SAFEBAUDRATE_VALUE = "SafeBaudRateValue";
    public const string cREG_DEFAULT_COMMPORT = "COM1";
    public const int cMAX_COMMPORTNUMBER = 4;
    public const string cTAG_ISO_LANGUAGE = "ISOLanguage";

    public const string cFIELD_CHANNEL_ID_CHAN_IN_ZONE = "ChannelIDTracker";
    public const string cMPTNETWORKIDUIID = "DSDBM_MPT_NETWORK_IDTRACKER";

    /// <summary>
    /// In INI files a ";" starts a comment line. cPASSWORDPROTECTED includes the "=" so it matches
    /// the whole key prefix of a line.
    /// </summary>
    public const string cINIFILECOMMENT = ";";
    public const string cPASSWORDPROTECTED = "PasswordProtected=";
    public const string cPASSWORDCHECK = "4973436f7272656374";
    public const string cRELOADPASSWORD = "ReloadSamePasswordAsClickedSave";

    // call product active expired
    public const Int32 REMAINING_PROGRAMS_THRESHOLD = 10;
    public const Int32 REMAINING_DAYS_THRESHOLD = 14;
    public const Int32 cDEFAULT_SERIAL_NUMBER = 19000000;
    public const Int32 SERIAL_BAUDRATE_19200 = 19200;

    //matrix gridids
    public const string MATRIX_ZONE_GRIDID = "Matrix.Zone";
    public const string MATRIX_WORKGROUP_GRIDID = "Matrix.Workgroup";
    public const string MATRIX_ASSIGNMENT_GRIDID = "Matrix.Assignment";

    /// <summary>
    /// Defines a Default String for a picklist value
    /// </summary>
    public static string None;
}

/// <summary>
/// Unnumbered members follow on from Portable, so StandardHead is 1 and HandHeldControlHead is 2.
/// </summary>
public enum DeviceId
{
    Portable =0,
    StandardHead,
    HandHeldControlHead
}

/// <summary>
/// Every error value is negative, so none collides with DeviceId's values 0 to 2 when both are
/// carried in one integer.
/// </summary>
public enum DeviceIdError
{
    OtherError = -1,
    CommsError = -2,
    Unknown = -3,
    ProviderError = -4
}

/// <summary>
/// TPA and TPD carry the same names as the cCAL_TPA and cCAL_TPD descriptors, numbered 0 and 1.
/// </summary>
public enum PortableType
{
    TPA = 0,
    TPD = 1
}
