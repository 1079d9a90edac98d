''' <summary>
''' Public Const values are compiled into the code that uses them, so after changing a value every
''' project that references it must be rebuilt.
''' </summary>
Module modCommonConstants

    ' Defines Application key
    Public Const cPRODUCTKEY_TM8200 As String = "TM8200"
    Public Const cPRODUCTKEY_TM8100 As String = "TM8100"
    Public Const cPRODUCTKEY_TM9000 As String = "TM9000"
    Public Const cPRODUCTKEY_Tx9400 As String = "Tx9400"
    Public Const cPRODUCTKEY_TM9300 As String = "TM9300"
    Public Const cPRODUCTKEY_Tx9480 As String = "Tx9480"


    ' Tier key for the calibration applications - for security reasons
    Public Const cPRODUCTKEY_TERMINALCAL As String = "CommonCal"

    ' Tier key for the terminal programming applications
    Public Const cPRODUCTKEY_TERMINALPROG As String = "CmdLineAll"

    ' Defines legacy values for UI stringtable tag ID.
    ' Set data methods (Lookup, etc) may return this as the UID
    Public Const cCAL_TIER_TM8000 As String = "TM8000"
    Public Const cCAL_TMA_Unsupported As String = "TMA (Unsupported)"
    Public Const cCAL_TMA_HP_Unsupported As String = "TMA HP (Unsupported)"
    Public Const cCAL_TMA_TB_Unsupported As String = "TMA TB (Unsupported)"
    Public Const cCAL_TMA_HP_TB_Unsupported As String = "TMA HP TB (Unsupported)"
    Public Const cCAL_TMA_STD As String = "TMA STD" ' TMA cal applies to STD and TB models, both Tx & Rx
    Public Const cCAL_TPA As String = "TPA" ' Tx onlyTPA
    Public Const cCAL_TMA_TB As String = "TMA TB" ' TMA cal applies to TB models, both Std and TB, Tx & Rx 
    Public Const cCAL_TMA_HP As String = "TMA HP" 'Tx only
    Public Const cCAL_TMA_HP_TB As String = "TMA HP TB" ' both Std and TB, Tx & Rx.  Note: 8110 same calibration as TMA TB.
    Public Const cCAL_TMB As String = "TMB" 'Rx only
    Public Const cCAL_TMB_TB As String = "TMB TB"
    Public Const cCAL_TMB_HP As String = "TMB HP" 'Rx, Tx.  This cal adjusts for TMA calibration
    Public Const cCAL_TMB_HP_TB As String = "TMB HP TB"
    Public Const cCAL_TPD As String = "TPD"

    ' Defines legacy values for UI stringtable tag ID.
    ' Set data methods (Lookup, etc) may return this as the UID
    ' A radio can only be 1 model.
    ' A model can be 1 or more of the following types: Tx, Rx or Control Head
    Public Const cRADIO_TIER_UNSUPPORTED As String = "Unsupported"
    Public Const cRADIO_TIER_TM8100 As String = "TM8100" 'HP grouped with TM8100
    Public Const cRADIO_TIER_TM8200 As String = "TM8200" 'HP grouped with TM8200
    Public Const cRADIO_TIER_TM9300 As String = "TM9300" 'HP grouped with TM9300
    Public Const cRADIO_TIER_TP9300 As String = "TP9300" 'HP grouped with TP9300
    Public Const cRADIO_TIER_TB7100_Rx As String = "TB7100 Rx" 'HP grouped with TB7100
    Public Const cRADIO_TIER_TB7100_Tx As String = "TB7100 Tx" 'HP grouped with TB7100

    'LTR non-trunked radios
    Public Const cRADIO_TIER_TM9000 As String = "TM9000"
    Public Const cRADIO_TIER_TP9000 As String = "TP9000"
    Public Const cRADIO_TIER_TM9400 As String = "TM9400" 'HP grouped with TM9400
    Public Const cRADIO_TIER_TP9400 As String = "TP9400" 'HP grouped with TP9400
    Public Const cRADIO_TIER_TM9480 As String = "TM9480" 'HP grouped with TM9480
    Public Const cRADIO_TIER_TP9480 As String = "TP9480" 'HP grouped with TP9480

    ''Define legacy values for event log entries, i.e. not stringtable,
    'because DataAdapters read them directly from the XPA DB
    ' A radio can only be 1 model.
    ' A model can be 1 or more of the following types: Tx, Rx or Control Head
    Public Const cRADIO_MODEL_UNSUPPORTED As String = "Unsupported"

    'Trunked and Tp9300:
    Public Const cRADIO_MODEL_TM8100_STD As String = "TM8100 Standard"
    Public Const cRADIO_MODEL_TM8100_TB As String = "TM8100 Trigger Base"
    Public Const cRADIO_MODEL_TM8100_HP As String = "TM8100 High Power"
    Public Const cRADIO_MODEL_TM8100_HP_TB As String = "TM8100 High Power Trigger Base"
    Public Const cRADIO_MODEL_TM8200_STD As String = "TM8200 Standard"
    Public Const cRADIO_MODEL_TM8200_TB As String = "TM8200 Trigger Base"
    Public Const cRADIO_MODEL_TM8200_HP_TB As String = "TM8200 HP Trigger Base"
    Public Const cRADIO_MODEL_TM8200_HP As String = "TM8200 High Power"
    Public Const cRADIO_MODEL_TM9300_STD As String = "TM9300 Standard"
    Public Const cRADIO_MODEL_TM9300_HP As String = "TM9300 High Power"
    Public Const cRADIO_MODEL_TM9300_TB As String = "TM9300 Trigger Base"
    Public Const cRADIO_MODEL_TP9300 As String = "TP9300"
    Public Const cRADIO_MODEL_TB7100_STD_RX As String = "TB7100 Standard Receiver"
    Public Const cRADIO_MODEL_TB7100_TB_RX As String = "TB7100 Trigger Base Receiver"
    Public Const cRADIO_MODEL_TB7100_TX As String = "TB7100 Transmitter"
    Public Const cRADIO_MODEL_TB7100_HP_TX As String = "TB7100 High Power Transmitter"


    Public Const cRADIO_MODEL_TP9100 As String = "TP9100" 'As far as cps L10N is concerned, TP9100 = TP9000
    'Note TM8000 F/W is incompatible with TM9000 HW & Sw
    Public Const cRADIO_MODEL_TM9100_STD As String = "TM9100"
    Public Const cRADIO_MODEL_TM9100_TB As String = "TM9100 Trigger Base"
    Public Const cRADIO_MODEL_TM9100_HP As String = "TM9100 High Power"
    Public Const cRADIO_MODEL_TM9100_HP_TB As String = "TM9100 High Power Trigger Base"
    Public Const cRADIO_MODEL_TM9400_STD As String = "TM9400"
    Public Const cRADIO_MODEL_TM9400_TB As String = "TM9400 Trigger Base"
    Public Const cRADIO_MODEL_TM9400_HP As String = "TM9400 High Power"
    Public Const cRADIO_MODEL_TM9400_HP_TB As String = "TM9400 High Power Trigger Base"
    Public Const cRADIO_MODEL_TP9400 As String = "TP9400"
    Public Const cRADIO_MODEL_TM9480 As String = "TM9480"
    Public Const cRADIO_MODEL_TP9480 As String = "TP9480"

    ''' <summary>
    ''' At these limits there can be up to 300 * 50 = 15,000 scan group member entries.
    ''' </summary>
    Public Const clngMAX_SCAN_GROUPS As Integer = 300 'defined in TM9400
    Public Const clngMAX_SCAN_GROUP_MEMBERS As Integer = 50 'defined in TM9400

    ' Maximum number of IDs that an TM83110 can support in softtware.
    Public Const gcTM8110_ID_MAX As Integer = 9

    Public Const cUNDEFINED As String = "Undefined"

    'Property Grid Objects
    Public Const cNETWORKITEMUIID As String = "NetworkItem"
    Public Const cNETWORKRECORDNRUIID As String = "CurrentNetworkNr"
    Public Const cNETWORKIDUIID As String = "NetworkID"
    Public Const cSELCALLRECORDNRUIID As String = "CurrentSelcallNumber"
    Public Const cCHANNELRECORDNRUIID As String = "CurrentChannelNr"
    Public Const cDTMFRECORDNRUIID As String = "CurrentDTMFNr"
    Public Const cTYPE99RECORDNRUIID As String = "CurrentType99Nr"

    'ControlHeads
    'TMAC1, TMAC5, TMAC2 legacy control head properties nolonger supported
    Public Const cTM8105CONTROLHEADHIS As String = "TMAC1"
    Public Const cTM8110CONTROLHEADHIS As String = "TMAC5"
    Public Const cTM8115CONTROLHEADHIS As String = "TMAC2"
    Public Const cTM82_91_GRAPHICAL_CONTROLHEADHIS As String = "TMAC4"
    Public Const cTM82_3DIGIT_CONTROLHEADHIS As String = "TMAC6" 'Should no longer be used for TM82_3DIGIT_CONTROLHEAD.  Same value TMAC1
    Public Const cUNKNOWNCONTROLHEAD As String = "Unknown"
    Public Const cTM91_GRAPHICAL_HANDHELDHEADHIS As String = "TMAC7"

    ' I18N related strings
    Public Const cISO_LANG_ENGLISH As String = "en"
    Public Const cISO_LANG_FRENCH As String = "fr"
    Public Const cISO_LANG_CHINESE As String = "zh"
    Public Const cISO_LANG_SPANISH As String = "es"
    Public Const cISO_LANG_RUSSIAN As String = "ru"
    Public Const cISO_LANG_ARABIC As String = "ar"
    Public Const cISO_COUNTRY_US As String = "US"
    Public Const cISO_COUNTRY_FRANCE As String = "FR"
    Public Const cISO_COUNTRY_SPAIN As String = "ES"
    Public Const cISO_LANG_PORTUGUESE As String = "pt"
    Public Const cISO_COUNTRY_BRAZIL As String = "BR"
    ''' <summary>
    ''' The default follows cISO_LANG_ENGLISH, so changing that constant also changes the default
    ''' language.
    ''' </summary>
    Public Const cISO_LANG_DEFAULT As String = cISO_LANG_ENGLISH

    ' Some common value constants
    Public Const cMEGAHERTZ_FACTOR As Integer = 1000000
    Public Const cKILOHERTZ_FACTOR As Integer = 1000
    ''' <summary>
    ''' For example, 5 minutes * 60 = 300 seconds.
    ''' </summary>
    Public Const cSECONDS_PER_MINUTE As Integer = 60

    ' Device IDs used by the radio when programming Code Plug Archive parameters
    Public Const cPCA_TORSO_DEVICE As Integer = 0
    Public Const cRADIO_TORSO_DEVICE As Integer = 0
    Public Const cPCA_HEAD_DEVICE As Integer = 1
    Public Const cRADIO_HEAD_DEVICE As Integer = 1

    Public Const cFIELD_CHANNEL_ID_CHAN_IN_ZONE As String = "ChannelIDTracker"
    Public Const cMPTNETWORKIDUIID As String = "DSDBM_MPT_NETWORK_IDTRACKER"

    'INI File Comment
    Public Const cINIFILECOMMENT As String = ";"

    ' Password protection from ini file
    Public Const cPASSWORDPROTECTED As String = "PasswordProtected="
    Public Const cPASSWORDCHECK As String = "4973436f7272656374"
    Public Const cRELOADPASSWORD As String = "ReloadSamePasswordAsClickedSave"


    ''' <summary>
    ''' Licence warning thresholds: 10 remaining programs and 14 remaining days.
    ''' </summary>
    Public Const REMAINING_PROGRAMS_THRESHOLD As Integer = 10
    Public Const REMAINING_DAYS_THRESHOLD As Integer = 14


    ' Minimum serial number expected from TM8000; fixes CT-5329
    Public Const cDEFAULT_SERIAL_NUMBER As Double = 19000000

End Module
