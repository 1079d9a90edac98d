' Item numbers, field names and field values of the TM8100 schema that this tier's modules name,
' numbered as the schema's items and fields are, or in the order the callers first use them.

''' <summary>
''' Item numbers of the programmable I/O and channel items (modProgIO).
''' </summary>
Friend Enum GenItem
    Ics_channel_id_tracker = 5
    Ics_channel_descriptor = 7
    Iio_input = 55
    Iio_output = 56
    Itio_reverse_bcd = 57
    Itio_composite = 1108
    IpioRts = 1109
End Enum

''' <summary>
''' The two-tone (Type 99) item (modType99).
''' </summary>
Friend Enum TableIDs
    t99 = 37
End Enum

''' <summary>
''' The function key item, DSDBM_FN_KEY in the schema (modvalUIPreference).
''' </summary>
Friend Enum ePartitionNumbers
    DSDBM_FUNCTION_KEY_PART = 15
End Enum

''' <summary>
''' Names of fields that the validation modules look up by name.
''' </summary>
Friend NotInheritable Class Config_Descriptors
    Public Const ChannelID_t9k As String = "ChannelID_t9k"
    Public Const ChannelNetworkId_t9k As String = "ChannelNetworkId_t9k"
    Public Const ChannelSIBTEnabled_t9k As String = "ChannelSIBTEnabled_t9k"
    Public Const CurrentNetworkNr As String = "CurrentNetworkNr"
    Public Const NoiseBlanker_t9k As String = "NoiseBlanker_t9k"
    Public Const RxFreq_t9k As String = "RxFreq_t9k"
    Public Const SIBTTxCyclingEnabled_t9k As String = "SIBTTxCyclingEnabled_t9k"
    Public Const TxFreq_t9k As String = "TxFreq_t9k"
End Class

''' <summary>
''' Names of function key fields (modvalUIPreference).
''' </summary>
Friend NotInheritable Class eDatabaseFields
    Public Const DSDBM_FN_KEY_OP_MODE As String = "DSDBM_FN_KEY_OP_MODE"
End Class

''' <summary>
''' Values of the GroupType_t9k field.
''' </summary>
Friend Module modGroupTypes
    Public Const cpcvgr_Scan As Integer = 0
    Public Const cpcvgr_Vote As Integer = 1
End Module

''' <summary>
''' Operating mode of a function key (DSDBM_FN_KEY_OP_MODE).
''' </summary>
Friend Enum eFunctionKeyOperatingMode
    eFKConventionalMode
    eFKMPTMode
End Enum

''' <summary>
''' Values of the EmCalloutType field that modvalNetworks tests.
''' </summary>
Friend Enum eSelectableTypes
    ieNone = 0
    ieSelcall
End Enum

''' <summary>
''' Values of the EmCalloutType and EmCyclingType fields.
''' </summary>
Friend Enum cpcvga_GPSActivation_t
    cpcvga_Disabled = 0
    cpcvga_Based_On_Message_Sent = 1
    cpcvga_Repeat_Indefinitely = 2
End Enum

''' <summary>
''' Values of the PTTTransmissionTypeN_t9k fields.
''' </summary>
Friend Enum cpcvgz_ptt_t
    cpcvgz_Disabled_t = 0
End Enum

''' <summary>
''' Values of the ScanDefaultTxChannel_t9k field (the initiate call channel of a scan group).
''' </summary>
Friend Enum uicm_groupDefaultTxChannel_t
    uicm_selected = 0
    uicm_lastCaptured = 1
    uicm_lastFree = 2
    uicm_lastUsed = 3
    uicm_priority_1_channel = 4
    uicm_priority_2_channel = 5
End Enum

''' <summary>
''' Values of the ToneBlankingTimer field.
''' </summary>
Friend Enum cpcvnw_toneBlanktimer_t
    beepOnDcd = 0
End Enum

''' <summary>
''' Values of the SelcallIndAutoAckOne and SelcallIndAutoAckTwo fields.
''' </summary>
Friend Enum cpc_selcallRsp_t
    cpc_selcallRspNone = 0
End Enum

''' <summary>
''' Values of the PriorityAutoAck_t9k field.
''' </summary>
Friend Enum eCV64PAU_RESPONSE_TYPE_t
    SelCallRspNone = 0
End Enum

''' <summary>
''' Values of the SEQUENCE2ALERTTYPE field.
''' </summary>
Friend Enum dsdbm_alert_t
    dsdbm_alert_none = 0
End Enum

''' <summary>
''' Values of the SignallingOnPTTPress_t9k field.
''' </summary>
Friend Enum eSignallingOnPttPress
    enspNone = 0
    enspPriority
End Enum

''' <summary>
''' The 25 kHz band types that keep the noise blanker (modvalSpecifications). No band of
''' mod9000BandLimits is one of them: they follow the last radio band value.
''' </summary>
Friend Enum eBand25KHz
    eBand_25KHz = 13
    eBand_25KHz12
    eBand_25KHz25
End Enum
