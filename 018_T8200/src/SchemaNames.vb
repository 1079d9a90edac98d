' Names of the schema that this tier's modules use. Item numbers and field names are those of the
' data schema's tables, of the items other code reads the same fields from, or of XpaCore's item
' names; an enum known under another name takes its members' values. Items no schema holds are
' numbered from 30001, other members in the order the callers first use them.

''' <summary>
''' The group type of a scan group (GroupType).
''' </summary>
Public Enum pscvcs_groupType_t
    ''' <summary>
    ''' A GroupType of 0 reads as scanning and 1 as voting; any other number still converts to this
    ''' enum without error but equals neither member.
    ''' </summary>
    PSCVCS_SCANNING_GROUP = 0
    PSCVCS_VOTING_GROUP = 1
End Enum

''' <summary>
''' Status of a feature code read from the radio (ReadFlcResponse.ResponseStatus), as radio results.
''' </summary>
Friend Enum ReadFLCStatus
    ''' <summary>
    ''' Each member takes its number from the radio result it stands for, so a radio result can be
    ''' cast to ReadFLCStatus and compared directly; any other result converts but matches no
    ''' member.
    ''' </summary>
    rflc_read_success = Types.eRadioResult.eOK
    rflc_unknownCode = Types.eRadioResult.eILLEGAL_FEATURE
    rflc_commFailure = Types.eRadioResult.eTIMEOUT
End Enum

#Region "Item numbers"

''' <summary>
''' Members mix base items, virtual items and one reserved number, and several share values with
''' constants elsewhere in this file, e.g. 1107 is also DatabaseItem.DSDBM_CURRENT_MPT_NETWORK and
''' Items.DSDBM_NETWORK_KEYS.
''' </summary>
Friend Enum eDsdbmItem
    DSDBM_INDEX_ItemId = 1107
    ''' <summary>
    ''' 103 is also Items.DSDBM_MPT_TRUNKED_PARAMETERS and
    ''' SchemaItems.DSDBM_MPT_NETWORK_IDENTITY_ITEM, so these three name one item.
    ''' </summary>
    DSDBM_MOT_PROPERI_TRUNKED_ItemId = 103
    DSDBM_MPT_HOME_ZONE_ItemId = 120
    ''' <summary>
    ''' 106 is the value of every MPT network constant in this file, e.g. modGlobals.MPT_Network and
    ''' Items.ITEM_NO.MPT_NETWORKS.
    ''' </summary>
    DSDBM_MPT_NETWORK_ID_TRACKER_ItemId = 106
    DSDBM_ACQUISITION_AUTHORISATION_ItemId = 122
    ''' <summary>
    ''' The virtual item 1222 pairs with 122 above; SchemaItems.DSM__COMMS_ACQUISITION_NETWORK_CODE
    ''' holds the same 1222, and 123 with 1223 follows the same pairing.
    ''' </summary>
    DSDBM_VIRTUAL_ACQUISITION_AUTHORISATION_ItemId = 1222
    DSDBM_NDD_PREFERENCE_DATA_ItemId = 123
    DSDBM_VIRTUAL_NDD_PREFERENCE_DATA_ItemId = 1223
    ''' <summary>
    ''' 2001 is also SchemaItems.DSM__DMR_NETWORK_IDENTITY_UI; the DMR virtual items after it
    ''' continue at 2002.
    ''' </summary>
    DSDBM_VIRTUAL_NETWORKS_ItemId = 2001
    DSDBM_DMR_ACQ_AUTH_DEFINITIONS_ItemId = 161
    DSDBM_VIRTUAL_DMR_ACQ_AUTH_DEFINITIONS_ItemId = 2002
    DSDBM_DMR_SITE_PREF_FIELDS_ItemId = 162
    ''' <summary>
    ''' The first reserved number; DatabaseItem continues the reserved range at 30002.
    ''' </summary>
    DSDBM_VIRTUAL_DMR_SITE_PREF_FIELDS_ItemId = 30001
End Enum

''' <summary>
''' Members are listed by name, not by value, and the collection members sit next to their base
''' items, e.g. 110 with 1210 and 109 with 1209.
''' </summary>
Friend Enum DatabaseItem
    DSDBM_ALPHA_LABEL_LOCAL = 73
    ''' <summary>
    ''' 1107 equals eDsdbmItem.DSDBM_INDEX_ItemId and modGlobals.MPT_Network_Record.
    ''' </summary>
    DSDBM_CURRENT_MPT_NETWORK = 1107
    DSDBM_MPT_GENERAL = 148
    DSDBM_MPT_GROUPS = 121
    DSDBM_MPT_GROUP_SCAN_LABELS = 136
    ''' <summary>
    ''' Shares 30002 with DSDBM_MPT_SCAN_LABELS below, so the two names are interchangeable and a
    ''' value-to-name lookup such as ToString returns only one of them.
    ''' </summary>
    DSDBM_MPT_GROUP_SCAN_LABELS_SCAN_ITEM = 30002
    DSDBM_MPT_ID = 106
    DSDBM_MPT_NON_APPLICABLE_CHANNELS = 110
    DSDBM_MPT_NON_APPLICABLE_CHANNELS_collection = 1210
    DSDBM_MPT_NORMAL_HUNT_CHANNELS = 109
    DSDBM_MPT_NORMAL_HUNT_CHANNELS_collection = 1209
    ''' <summary>
    ''' 1212 is also SchemaItems.DSDBM_MPT_SDM_STRING_LOOK_UP_ITEM.
    ''' </summary>
    DSDBM_MPT_PRESET_SDM_collection = 1212
    DSDBM_MPT_SCAN_LABELS = 30002
    ''' <summary>
    ''' 1144 is also SchemaItems.DSDBM_MPT_TRK_ITEM and its ADDITONAL twin.
    ''' </summary>
    DSDBM_MPT_TRACK = 1144
End Enum

''' <summary>
''' 16 equals SchemaItems.HD_SCAN_PROPERTIES, 220 equals HD_FD_16_WAY_SELECTOR_SELECTION_STATE and
''' 1119 equals dsdbm_items.DSDBM_ZONE; because these are different types, comparing them needs a
''' conversion to Integer.
''' </summary>
Friend Enum PCApps_Define
    DSDBM_GROUP_MI = 16
    DSDBM_NETWORK_OPTIONS_MI = 200
    DSDBM_PORTABLE_SELECTOR_CONFIG_MI = 220
    DSDBM_ZONE_INFO_MI = 1119
End Enum

''' <summary>
''' Members are not in value order: two schema numbers (51, 52, 29) sit between three reserved ones
''' (30003 to 30005).
''' </summary>
Friend Enum eItemNumbers
    DSDBM_CallAlertData = 51
    EAAlarmTable = 52
    ExternalAlertDelay = 30003
    ExternalAlertsData = 30004
    G_Global = 30005
    SelcallIndividualAction = 29
End Enum

''' <summary>
''' Each member's value is the number in its name, e.g. DAT1050 is 1050, so a table id can be read
''' back from the name; DAT73 also equals modGlobals.Alpha_Label and DAT79 equals
''' SchemaItems.DSM__GLOBAL_LIST.
''' </summary>
Friend Enum TableIds
    DAT5 = 5
    DAT40 = 40
    DAT50 = 50
    DAT61 = 61
    DAT73 = 73
    DAT79 = 79
    DAT100 = 100
    DAT155 = 155
    DAT1050 = 1050
    DAT1061 = 1061
End Enum

Friend Enum PmId
    ''' <summary>
    ''' 34 is also dbi.DSDBM_ITEMS_HEAD_MAIN.
    ''' </summary>
    pmUicmem = 34
    pmAudioIo = 59
    pmPadConfig = 25
    ''' <summary>
    ''' Two consecutive reserved numbers, 30006 and 30007.
    ''' </summary>
    pmGartenoCpcmac = 30006
    pmGartenoCpcmacInternal = 30007
End Enum

''' <summary>
''' Integer constants are item numbers and String constants are field names; each string's value is
''' its own constant name, so a rename has to change both together to keep them equal.
''' </summary>
Friend NotInheritable Class dbi
    Public Const DSDBM_ITEMS_HEAD_MAIN As Integer = 34
    Public Const DSDBM_ITEMS_HEAD_MODES As Integer = 30008
    ''' <summary>
    ''' 115 is also Items.ITEM_NO.MPT_STATION_CHARACTERISTICS, SchemaItems.DSDBM_MPT_FLEET_ITEM and
    ''' SchemaItems.cITEM_NETWORK_FLEET.
    ''' </summary>
    Public Const DSDBM_ITEMS_HEAD_MPT_FLEET As Integer = 115
    Public Const DSDBM_MPT_FLEET_GROUP_NUMBER As String = "DSDBM_MPT_FLEET_GROUP_NUMBER"
    Public Const DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER As String = "DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER"
    Public Const DSDBM_MPT_FLEET_INDIVIDUAL_BASE_IDENT As String = "DSDBM_MPT_FLEET_INDIVIDUAL_BASE_IDENT"
    Public Const DSDBM_MPT_FLEET_INDIVIDUAL_NUM As String = "DSDBM_MPT_FLEET_INDIVIDUAL_NUM"
    Public Const DSDBM_MPT_GROUP_NUMBER_DIGITS As String = "DSDBM_MPT_GROUP_NUMBER_DIGITS"
    Public Const DSDBM_MPT_INDIVIDUAL_NUMBER_DIGITS As String = "DSDBM_MPT_INDIVIDUAL_NUMBER_DIGITS"
    Public Const DSDBM_SPECS_STARTUP_MODE As String = "DSDBM_SPECS_STARTUP_MODE"
End Class

Friend Module modGlobals
    ''' <summary>
    ''' Each value here is repeated elsewhere in this file: 73 as
    ''' DatabaseItem.DSDBM_ALPHA_LABEL_LOCAL, 106 as the MPT network items and 1107 as the current
    ''' network item.
    ''' </summary>
    Public Const Alpha_Label As Integer = 73
    Public Const MPT_Network As Integer = 106
    Public Const MPT_Network_Record As Integer = 1107
    ''' <summary>
    ''' 1227 and 127 are two different numbers; only 127 equals
    ''' SchemaItems.DSDBM_MPT_PRESET_CALL_ITEM.
    ''' </summary>
    Public Const MPT_Preset_Call As Integer = 1227
    Public Const MPT_Preset_Call_Rec As Integer = 127
End Module

Friend NotInheritable Class Items
    ''' <summary>
    ''' Nested in Items, so callers write Items.ITEM_NO; 120 equals
    ''' eDsdbmItem.DSDBM_MPT_HOME_ZONE_ItemId.
    ''' </summary>
    Friend Enum ITEM_NO
        MPT_NETWORKS = 106
        MPT_STATION_CHARACTERISTICS = 115
        MPT_STATIONS_ADDRESS_BOOK = 120
        MPT_RADIO_UNIT_ID = 30009
        ''' <summary>
        ''' 117 is also SchemaItems.DSDBM_MPT_ANN_INTERFLEET_ITEM and cITEM_IF_ANN; 157 below equals
        ''' DSDBM_MPT1327_FLEET_ITEM.
        ''' </summary>
        MPT_ANN___FLEET_AND_LEAD_ = 117
        DMR_FLEET_STRUCTURE = 157
        DMR_GROUP_MEMBERSHIP = 30010
    End Enum
    ''' <summary>
    ''' 125 equals SchemaItems.DSDBM_MPT_DATA_PARAMS_ITEM and 1107 equals the current network item;
    ''' 30028 is from the reserved range.
    ''' </summary>
    Public Const DSDBM_MPT_DATA_PARAMETERS As Integer = 125
    Public Const DSDBM_MPT_TRUNKED_PARAMETERS As Integer = 103
    Public Const DSDBM_NETWORK_KEYS As Integer = 1107
    Public Const DSDBM_VIRTUAL_WIFI As Integer = 30028
End Class

''' <summary>
''' Item numbers and field names that the modules name unqualified.
''' </summary>
Friend Module SchemaItems
    ' Items keyed by MPT network (clsMpt): the tables of the same names in the schema.
    Public Const DSDBM_DMR_NIC_ITEM As Integer = 163
    ''' <summary>
    ''' Each _ADDITIONAL_ITEM constant in this group holds the same number as its base item, e.g.
    ''' 163 here and 161, 162, 109, 110 below, so the two names select one item.
    ''' </summary>
    Public Const DSDBM_DMR_NIC_ADDITIONAL_ITEM As Integer = 163
    Public Const DSDBM_DMR_CHANNELS_ITEM As Integer = 165
    Public Const DSDBM_DMR_NETWORK_PARAMS_ITEM As Integer = 166
    Public Const DSDBM_DMR_DATA_PARAMS_ITEM As Integer = 167
    Public Const DSDBM_DMR_ACQ_AUTH_ITEM As Integer = 161
    Public Const DSDBM_DMR_ACQ_AUTH_ADDITIONAL_ITEM As Integer = 161
    Public Const DSDBM_DMR_SITE_PREFERENCE_ITEM As Integer = 162
    Public Const DSDBM_DMR_SITE_PREFERENCE_ADDITIONAL_ITEM As Integer = 162
    ''' <summary>
    ''' The MPT items in this group sit between 102 and 136; the other numbers (1144, 1212, 30011,
    ''' 30012) reuse values found in the enums above or come from the reserved range.
    ''' </summary>
    Public Const DSDBM_MPT_CHANNELS_ITEM As Integer = 102
    Public Const DSDBM_MPT_TRK_ITEM As Integer = 1144
    Public Const DSDBM_MPT_TRK_ADDITONAL_ITEM As Integer = 1144
    Public Const DSDBM_MPT_NETWORK_IDENTITY_ITEM As Integer = 103
    Public Const DSDBM_MPT_NETWORK_PARAMS_ITEM As Integer = 105
    Public Const DSDBM_MPT_HUNTING_PARAMETERS_ITEM As Integer = 108
    Public Const DSDBM_MPT_DTMF_DIALLING_ITEM As Integer = 111
    ''' <summary>
    ''' FLEET_ID and FLEET both hold 115, the same number as dbi.DSDBM_ITEMS_HEAD_MPT_FLEET.
    ''' </summary>
    Public Const DSDBM_MPT_FLEET_ID_ITEM As Integer = 115
    Public Const DSDBM_MPT_FLEET_ITEM As Integer = 115
    ''' <summary>
    ''' 30011 is reserved; the status message pair at 30012 below is also reserved, and its base and
    ''' ADDITIONAL constants share that number.
    ''' </summary>
    Public Const DSDBM_MPT_UNIT_ID_ITEM As Integer = 30011
    Public Const DSDBM_MPT_DATA_PARAMS_ITEM As Integer = 125
    Public Const DSDBM_MPT_EXTERNAL_CALLS_ITEM As Integer = 129
    Public Const DSDBM_MPT_CALL_OPTIONS_ITEM As Integer = 130
    Public Const DSDBM_MPT_NORMAL_HUNT_CHANNELS_ITEM As Integer = 109
    Public Const DSDBM_MPT_NORMAL_HUNT_CHANNELS_ADDITIONAL_ITEM As Integer = 109
    Public Const DSDBM_MPT_NON_APPLICABLE_CHANS_ITEM As Integer = 110
    Public Const DSDBM_MPT_NON_APPLICABLE_CHANS_ADDITIONAL_ITEM As Integer = 110
    Public Const DSDBM_MPT_NIC_ITEM As Integer = 104
    Public Const DSDBM_MPT_GROUPS_ITEM As Integer = 121
    Public Const DSDBM_MPT_GROUPS_ADDITIONAL_ITEM As Integer = 121
    ''' <summary>
    ''' Both constants hold 106, so network and tracker name one item.
    ''' </summary>
    Public Const DSDBM_MPT_NETWORKS_ITEM As Integer = 106
    Public Const DSDBM_MPT_NETWORK_IDTRACKER_ITEM As Integer = 106
    Public Const DSDBM_CURRENT_MPT_NETWORK_ITEM As Integer = 1107
    Public Const DSDBM_MPT1327_FLEET_ITEM As Integer = 157
    Public Const DSDBM_MPT1327_FLEET_ADDITIONAL_ITEM As Integer = 157
    Public Const DSDBM_MPT_GROUP_SCAN_LABELS_ITEM As Integer = 136
    Public Const DSDBM_MPT_GROUP_SCAN_LABELS_ADDITIONAL_ITEM As Integer = 136
    Public Const DSDBM_MPT_SDM_STRINGS_ITEM As Integer = 112
    ''' <summary>
    ''' 1212 equals DatabaseItem.DSDBM_MPT_PRESET_SDM_collection, whereas the SDM strings item above
    ''' is 112.
    ''' </summary>
    Public Const DSDBM_MPT_SDM_STRING_LOOK_UP_ITEM As Integer = 1212
    Public Const DSDBM_MPT_STATUS_MSGS_ITEM As Integer = 30012
    Public Const DSDBM_MPT_STATUS_MSGS_ADDITIONAL_ITEM As Integer = 30012
    Public Const DSDBM_MPT_PRESET_CALL_ITEM As Integer = 127
    Public Const DSDBM_MPT_PRESET_CALL_ADDITIONAL_ITEM As Integer = 127
    Public Const DSDBM_MPT_5_DIGIT_LOOKUP_ITEM As Integer = 128
    Public Const DSDBM_MPT_5_DIGIT_LOOKUP_ADDITIONAL_ITEM As Integer = 128
    Public Const DSDBM_MPT_ANN_FLEET_ITEM As Integer = 116
    Public Const DSDBM_MPT_ANN_FLEET_ADDITIONAL_ITEM As Integer = 116
    Public Const DSDBM_MPT_ANN_INTERFLEET_ITEM As Integer = 117
    Public Const DSDBM_MPT_ANN_INTERFLEET_ADDITIONAL_ITEM As Integer = 117
    Public Const DSDBM_MPT_ACQUISITION_AUTHORISATION_ITEM As Integer = 122
    Public Const DSDBM_MPT_ACQUISITION_AUTHORISATION_ADDITIONAL_ITEM As Integer = 122
    Public Const DSDBM_MPT_PREF_NDD_ITEM As Integer = 123
    Public Const DSDBM_MPT_PREF_NDD_ADDITIONAL_ITEM As Integer = 123
    Public Const DSDBM_MPT_CONV_CHANNELS_ITEM As Integer = 135
    Public Const DSDBM_MPT_CONV_CHANNELS_ADDITIONAL_ITEM As Integer = 135

    ' Items of the MPT network screens (clsMPTNetworks, clsANNInterfleet, clsMptPresetCalls).
    Public Const DSM__MPT_NETWORK As Integer = 106
    ''' <summary>
    ''' These repeat numbers from the group above under the screens' own names, e.g. 104 is
    ''' DSDBM_MPT_NIC_ITEM and 163 is DSDBM_DMR_NIC_ITEM.
    ''' </summary>
    Public Const DSM__MPT_NIC As Integer = 104
    Public Const DSM__DMR_NIC As Integer = 163
    Public Const DSM__ALPHA_LABEL As Integer = 73
    Public Const DSM__GLOBAL_LIST As Integer = 79
    Public Const DSM__CURRENT_MPT_NETWORK_ID As Integer = 1107
    ''' <summary>
    ''' 1145 is a number this file gives no other name, while the DMR counterpart below reuses 2001
    ''' from eDsdbmItem.
    ''' </summary>
    Public Const DSM__NETWORK_IDENTITY_UI As Integer = 1145
    Public Const DSM__DMR_NETWORK_IDENTITY_UI As Integer = 2001
    Public Const DSM__MPT_TX_RX_CONTROL_PARAMETERS_UI As Integer = 105
    Public Const DSM__COMMS_ACQUISITION_NETWORK As Integer = 122
    ''' <summary>
    ''' 1222 and 1223 below equal eDsdbmItem's two virtual items, pairing with 122 and 123.
    ''' </summary>
    Public Const DSM__COMMS_ACQUISITION_NETWORK_CODE As Integer = 1222
    Public Const DSM__COMMS_NETWORK_PREFERENCE_NDD As Integer = 123
    Public Const DSM__COMMS_NETWORK_PREFERENCE_CODE_NDD As Integer = 1223
    Public Const cITEM_NETWORK As Integer = 106
    ''' <summary>
    ''' Network fleet and numbering plan both hold 115; 1217 for the temporary ANN item appears
    ''' nowhere else in this file.
    ''' </summary>
    Public Const cITEM_NETWORK_FLEET As Integer = 115
    Public Const cITEM_ANN_NUMBERING_PLAN As Integer = 115
    Public Const cITEM_IF_ANN As Integer = 117
    Public Const cITEM_TEMP_ANN As Integer = 1217

    ' Items of the key settings (clsKeySettingsBase): head and torso partitions.
    Public Const HD_Fd_FUNCTION_KEY As Integer = 15
    ''' <summary>
    ''' Head items are 14, 15 and 24 and the torso proxy is 12; HD_SCAN_PROPERTIES at 16 equals
    ''' PCApps_Define.DSDBM_GROUP_MI.
    ''' </summary>
    Public Const HD_FN_PROXY As Integer = 14
    Public Const HD_UI_PROG_ACTION As Integer = 24
    Public Const TR_FN_PROXY As Integer = 12
    Public Const VIRTUAL_COMMON_FN_KEYS As Integer = 1099
    ''' <summary>
    ''' 220 equals PCApps_Define.DSDBM_PORTABLE_SELECTOR_CONFIG_MI.
    ''' </summary>
    Public Const HD_FD_16_WAY_SELECTOR_SELECTION_STATE As Integer = 220
    Public Const HD_CONVENTIONAL_SCREEN_MODE As Integer = 83
    Public Const HD_SCAN_PROPERTIES As Integer = 16
    ''' <summary>
    ''' Named as a row number rather than an item, unlike the other constants of this group.
    ''' </summary>
    Public Const ROW_NUM_PORT_USER_STARTUP As Integer = 145

    ' Audible indicator items (clsAudibleIndicators).
    Public Const pcapps_mpt_progdata_id As Integer = 4
    Public Const cadence_progdataid As Integer = 60
    ''' <summary>
    ''' Three names share 113, so progdata, audible indicators and alerts all select one item;
    ''' external alerts is 131.
    ''' </summary>
    Public Const uimch_mpt_progdata_id As Integer = 113
    Public Const mpt_audible_indicators As Integer = 113
    Public Const mpt_alerts As Integer = 113
    Public Const mpt_external_alerts As Integer = 131

    ' Items mapped to the control head (clsT8200ProvOwn), numbered as XpaCore's names give none.
    Public Const dsdbm_items_agc As Integer = 30013
    ''' <summary>
    ''' Eight consecutive reserved numbers, 30013 to 30020, one per constant.
    ''' </summary>
    Public Const dsdbm_items_alert_tones_on_off As Integer = 30014
    Public Const dsdbm_items_orga_misc As Integer = 30015
    Public Const dsdbm_items_head_orga_misc As Integer = 30016
    Public Const dsdbm_items_programmable_io As Integer = 30017
    Public Const dsdbm_items_head_programmable_io As Integer = 30018
    Public Const dsdbm_items_scan_params As Integer = 30019
    Public Const dsdbm_items_head_display_start_up As Integer = 30020

    ' Field names.
    Public Const FD_FN_PROXY_ID As String = "DSDBM_FN_PROXY_ID"
    ''' <summary>
    ''' Each value is DSDBM_ followed by the name without its FD_ or DBM_ prefix, e.g.
    ''' FD_TORSO_FN_PROXY_ID gives "DSDBM_TORSO_FN_PROXY_ID" and DBM_CALL_ID gives "DSDBM_CALL_ID".
    ''' </summary>
    Public Const FD_FN_PROXY_TYPE As String = "DSDBM_FN_PROXY_TYPE"
    Public Const FD_FN_PROXY_OP_MODE As String = "DSDBM_FN_PROXY_OP_MODE"
    Public Const FD_FN_PROXY_GROUP As String = "DSDBM_FN_PROXY_GROUP"
    Public Const FD_FN_PROXY_ACTION_TYPE As String = "DSDBM_FN_PROXY_ACTION_TYPE"
    Public Const FD_FN_PROXY_ACTION_P1 As String = "DSDBM_FN_PROXY_ACTION_P1"
    Public Const FD_FN_PROXY_ACTION_P2 As String = "DSDBM_FN_PROXY_ACTION_P2"
    Public Const FD_FN_KEY_OP_MODE As String = "DSDBM_FN_KEY_OP_MODE"
    Public Const FD_FN_KEY_DOWN_PROXY_REF As String = "DSDBM_FN_KEY_DOWN_PROXY_REF"
    Public Const FD_FN_KEY_UP_PROXY_REF As String = "DSDBM_FN_KEY_UP_PROXY_REF"
    Public Const FD_FN_KEY_SHORT_PRESS_PROXY_REF As String = "DSDBM_FN_KEY_SHORT_PRESS_PROXY_REF"
    Public Const FD_FN_KEY_LONG_PRESS_PROXY_REF As String = "DSDBM_FN_KEY_LONG_PRESS_PROXY_REF"
    Public Const FD_UI_PROG_ACTION_OP_MODE As String = "DSDBM_UI_PROG_ACTION_OP_MODE"
    Public Const FD_UI_PROG_ACTION_PROXY_ID As String = "DSDBM_UI_PROG_ACTION_PROXY_ID"
    Public Const FD_TORSO_FN_PROXY_OP_MODE As String = "DSDBM_TORSO_FN_PROXY_OP_MODE"
    Public Const FD_TORSO_FN_PROXY_ID As String = "DSDBM_TORSO_FN_PROXY_ID"
    Public Const FD_PROGRAMMABLE_ACTION_TYPE As String = "DSDBM_PROGRAMMABLE_ACTION_TYPE"
    Public Const FD_3WAY_SELECTOR_ASSIGNMENT As String = "DSDBM_3WAY_SELECTOR_ASSIGNMENT"
    Public Const FD_3WAY_SELECTOR_OPERATION As String = "DSDBM_3WAY_SELECTOR_OPERATION"
    Public Const FD_16WAY_SELECTOR_OPERATION As String = "DSDBM_16WAY_SELECTOR_OPERATION"
    Public Const FD_CONV_LSK_ACCESS_MENU As String = "DSDBM_CONV_LSK_ACCESS_MENU"
    Public Const FD_KEYPAD_LOCK_RSK As String = "DSDBM_KEYPAD_LOCK_RSK"
    Public Const FD_STARTUP_ON_CHANNEL_OR_GROUP As String = "DSDBM_STARTUP_ON_CHANNEL_OR_GROUP"
    Public Const FD_STARTUP_CHANNEL As String = "DSDBM_STARTUP_CHANNEL"
    Public Const FD_STARTUP_GROUP As String = "DSDBM_STARTUP_GROUP"
    Public Const DBM_CALLLIST_SET_ID As String = "DSDBM_CALLLIST_SET_ID"
    Public Const DBM_CALLLIST_SET_LABEL_POINTER As String = "DSDBM_CALLLIST_SET_LABEL_POINTER"
    Public Const DBM_CALL_LIST_VFIELD_LABEL As String = "DSDBM_CALL_LIST_VFIELD_LABEL"
    Public Const DBM_CURRENT_CALLLIST_SET_RECORD As String = "DSDBM_CURRENT_CALLLIST_SET_RECORD"
    Public Const DBM_CALLID_MEMBER_SET_ID As String = "DSDBM_CALLID_MEMBER_SET_ID"
    Public Const DBM_CALLID_LABEL_POINTER As String = "DSDBM_CALLID_LABEL_POINTER"
    Public Const DBM_CALLID_VFIELD_LABEL As String = "DSDBM_CALLID_VFIELD_LABEL"
    Public Const DBM_CALL_ID As String = "DSDBM_CALL_ID"
    Public Const DBM_VIRTUAL_CALL_ID As String = "DSDBM_VIRTUAL_CALL_ID"
    Public Const DBM_VIRTUAL_CALLID_LABEL As String = "DSDBM_VIRTUAL_CALLID_LABEL"
    Public Const DBM_NETWORK_CALLID_SET_ID As String = "DSDBM_NETWORK_CALLID_SET_ID"
    Public Const DBM_NETWORK_CALLID_SET_POINTER As String = "DSDBM_NETWORK_CALLID_SET_POINTER"
    Public Const DBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE As String = "DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE"
    Public Const DBM_ANTI_CLONING_ENABLED As String = "DSDBM_ANTI_CLONING_ENABLED"
    Public Const DBM_APCO_VIRTUAL_PROTECTED_CALL_LIST_ID As String = "DSDBM_APCO_VIRTUAL_PROTECTED_CALL_LIST_ID"
    Public Const DBM_APCO_VIRTUAL_PROTECTED_TRUNKED_PROFILE_ID As String = "DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKED_PROFILE_ID"
    Public Const DBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID As String = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID"
    Public Const DBM_ADDRESS_BOOK_P25_AND_CONV_UNIT_ID As String = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_UNIT_ID"
    ''' <summary>
    ''' A Short item number, unlike the String field names around it; 30030 fits under Short's upper
    ''' bound of 32767.
    ''' </summary>
    Public Const DSDBM_MODES_FMODE_SELECT_MODE_IDENT As Short = 30030

    ' Values.
    Public Const NULL_INDEX As Integer = -1
    ''' <summary>
    ''' NULL_INDEX and invalid_pointer are both -1, so either one compares equal to the other;
    ''' INIT_INDEX starts at 1.
    ''' </summary>
    Public Const INIT_INDEX As Integer = 1
    Public Const invalid_pointer As Integer = -1
    ''' <summary>
    ''' 0 and 1, the same numbers as eFlag and uimch_mpt_responses, though the types differ.
    ''' </summary>
    Public Const setting_off As Integer = 0
    Public Const setting_on As Integer = 1
    Public Const NO_FLEET_IDENT As Integer = 0
    Public Const HDR_FN_PROXY_TYPE_TORSO_PROG_ACT As Integer = 1
    ''' <summary>
    ''' dsdbm_fn_proxy_type_t.dsdbm_fn_proxy_type_programmable takes its value from this constant,
    ''' so changing 2 here changes that enum member too.
    ''' </summary>
    Public Const HDR_FN_PROXY_TYPE_HEAD_PROG_ACT As Integer = 2
    ''' <summary>
    ''' Const requires a constant expression, which an enum member is, so the label type's number is
    ''' fixed when the code is built.
    ''' </summary>
    Public Const ALT__NETWORK_LABEL As Integer = Garteno.DataSchema.dsdbm_alphaLabelType_t.DSDBM_ALT_MPT_NETWORK_LABEL
    Public Const GLP__NETWORK_LABEL As Integer = 30021
    ''' <summary>
    ''' Both values come from the 3-way assignment enum, plain keypad lock and the combined lock.
    ''' </summary>
    Public Const THREE_WAY_ASSIGNMENT_SETTING_KEYPAD_LOCK_UNLOCK As Integer = XpaCore.iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_KEYPAD_LOCK
    Public Const THREE_WAY_ASSIGNMENT_SETTING_KEYPAD_LOCK_UNLOCK_HOME As Integer = XpaCore.iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_RTA_AND_KEYPAD_LOCK
    ''' <summary>
    ''' Each value names a source and a target joined by "-&gt;".
    ''' </summary>
    Public Const FROM_TM9000_TO_TP9000 As String = "TM9000->TP9000"
    Public Const FROM_TM9000_TO_TP9400 As String = "TM9000->TP9400"
    Public Const FROM_TM9400_TO_TP9400 As String = "TM9400->TP9400"
    ''' <summary>
    ''' Two reserved numbers, 30022 and 30023, though the names follow the schema's naming.
    ''' </summary>
    Public Const pscmgp_globalPresetsChannelType_Single As Integer = 30022
    Public Const pscmgp_globalPresetsChannelType_Multi As Integer = 30023
End Module

''' <summary>
''' Field names of the MPT network and WiFi screens (clsTrunkedNetwork, clsAcquisition, clsWifi).
''' </summary>
Friend NotInheritable Class Fields
    ''' <summary>
    ''' Each value equals its constant's name, as in dbi; the mixed case of SynD is part of the
    ''' value as well.
    ''' </summary>
    Public Const DSDBM_CURRENT_MPT_NETWORK_ID As String = "DSDBM_CURRENT_MPT_NETWORK_ID"
    Public Const DSDBM_MPT_LA As String = "DSDBM_MPT_LA"
    Public Const DSDBM_MPT_LSIL As String = "DSDBM_MPT_LSIL"
    Public Const DSDBM_MPT_LZ As String = "DSDBM_MPT_LZ"
    Public Const DSDBM_MPT_NETWORK_IDENTITY_CODE As String = "DSDBM_MPT_NETWORK_IDENTITY_CODE"
    Public Const DSDBM_MPT_NETWORK_SYNC_SEQUENCE As String = "DSDBM_MPT_NETWORK_SYNC_SEQUENCE"
    Public Const DSDBM_MPT_NETWORK_SYNC_SEQUENCE_Hex As String = "DSDBM_MPT_NETWORK_SYNC_SEQUENCE_Hex"
    Public Const DSDBM_MPT_NETWORK_SynD_SEQUENCE_Hex As String = "DSDBM_MPT_NETWORK_SynD_SEQUENCE_Hex"
    Public Const DSDBM_MPT_NETWORK_TYPE As String = "DSDBM_MPT_NETWORK_TYPE"
    Public Const DSDBM_MPT_TL As String = "DSDBM_MPT_TL"
    Public Const DSDBM_MPT_TL_MINS As String = "DSDBM_MPT_TL_MINS"
    Public Const DSDBM_MPT_TL_SECS As String = "DSDBM_MPT_TL_SECS"
    Public Const DSDBM_WIFI_BROADCAST_SSID As String = "DSDBM_WIFI_BROADCAST_SSID"
    Public Const DSDBM_WIFI_CHANNEL As String = "DSDBM_WIFI_CHANNEL"
    Public Const DSDBM_WIFI_CHANNEL_MODE As String = "DSDBM_WIFI_CHANNEL_MODE"
    Public Const DSDBM_WIFI_CHANNEL_SCAN_METHOD As String = "DSDBM_WIFI_CHANNEL_SCAN_METHOD"
    Public Const DSDBM_WIFI_DHCP As String = "DSDBM_WIFI_DHCP"
    Public Const DSDBM_WIFI_DNS_IP_ADDRESS As String = "DSDBM_WIFI_DNS_IP_ADDRESS"
    Public Const DSDBM_WIFI_GATEWAY_IP_ADDRESS As String = "DSDBM_WIFI_GATEWAY_IP_ADDRESS"
    Public Const DSDBM_WIFI_IP_ADDRESS As String = "DSDBM_WIFI_IP_ADDRESS"
    Public Const DSDBM_WIFI_OPERATION_MODE As String = "DSDBM_WIFI_OPERATION_MODE"
    Public Const DSDBM_WIFI_PRE_SHARED_KEY As String = "DSDBM_WIFI_PRE_SHARED_KEY"
    Public Const DSDBM_WIFI_RADIUS_SERVER_IP_ADDRESS As String = "DSDBM_WIFI_RADIUS_SERVER_IP_ADDRESS"
    Public Const DSDBM_WIFI_RADIUS_SERVER_PORT As String = "DSDBM_WIFI_RADIUS_SERVER_PORT"
    Public Const DSDBM_WIFI_SECURITY_MODE As String = "DSDBM_WIFI_SECURITY_MODE"
    Public Const DSDBM_WIFI_SUBNET_MASK As String = "DSDBM_WIFI_SUBNET_MASK"
    ''' <summary>
    ''' For each address there is a _NUM field plus _NUM1 to _NUM4, and the value strings carry the
    ''' same suffixes.
    ''' </summary>
    Public Const DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM As String = "DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM"
    Public Const DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM1 As String = "DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM1"
    Public Const DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM2 As String = "DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM2"
    Public Const DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM3 As String = "DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM3"
    Public Const DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM4 As String = "DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM4"
    Public Const DSDBM_VIRUTAL_WIFI_DNS_IP_ADDRESS_NUM As String = "DSDBM_VIRUTAL_WIFI_DNS_IP_ADDRESS_NUM"
    Public Const DSDBM_VIRUTAL_WIFI_DNS_IP_ADDRESS_NUM1 As String = "DSDBM_VIRUTAL_WIFI_DNS_IP_ADDRESS_NUM1"
    Public Const DSDBM_VIRUTAL_WIFI_DNS_IP_ADDRESS_NUM2 As String = "DSDBM_VIRUTAL_WIFI_DNS_IP_ADDRESS_NUM2"
    Public Const DSDBM_VIRUTAL_WIFI_DNS_IP_ADDRESS_NUM3 As String = "DSDBM_VIRUTAL_WIFI_DNS_IP_ADDRESS_NUM3"
    Public Const DSDBM_VIRUTAL_WIFI_DNS_IP_ADDRESS_NUM4 As String = "DSDBM_VIRUTAL_WIFI_DNS_IP_ADDRESS_NUM4"
    Public Const DSDBM_VIRUTAL_WIFI_GATEWAY_IP_ADDRESS_NUM As String = "DSDBM_VIRUTAL_WIFI_GATEWAY_IP_ADDRESS_NUM"
    Public Const DSDBM_VIRUTAL_WIFI_GATEWAY_IP_ADDRESS_NUM1 As String = "DSDBM_VIRUTAL_WIFI_GATEWAY_IP_ADDRESS_NUM1"
    Public Const DSDBM_VIRUTAL_WIFI_GATEWAY_IP_ADDRESS_NUM2 As String = "DSDBM_VIRUTAL_WIFI_GATEWAY_IP_ADDRESS_NUM2"
    Public Const DSDBM_VIRUTAL_WIFI_GATEWAY_IP_ADDRESS_NUM3 As String = "DSDBM_VIRUTAL_WIFI_GATEWAY_IP_ADDRESS_NUM3"
    Public Const DSDBM_VIRUTAL_WIFI_GATEWAY_IP_ADDRESS_NUM4 As String = "DSDBM_VIRUTAL_WIFI_GATEWAY_IP_ADDRESS_NUM4"
    Public Const DSDBM_VIRUTAL_WIFI_IP_ADDRESS_NUM As String = "DSDBM_VIRUTAL_WIFI_IP_ADDRESS_NUM"
    Public Const DSDBM_VIRUTAL_WIFI_IP_ADDRESS_NUM1 As String = "DSDBM_VIRUTAL_WIFI_IP_ADDRESS_NUM1"
    Public Const DSDBM_VIRUTAL_WIFI_IP_ADDRESS_NUM2 As String = "DSDBM_VIRUTAL_WIFI_IP_ADDRESS_NUM2"
    Public Const DSDBM_VIRUTAL_WIFI_IP_ADDRESS_NUM3 As String = "DSDBM_VIRUTAL_WIFI_IP_ADDRESS_NUM3"
    Public Const DSDBM_VIRUTAL_WIFI_IP_ADDRESS_NUM4 As String = "DSDBM_VIRUTAL_WIFI_IP_ADDRESS_NUM4"
    Public Const DSDBM_VIRUTAL_WIFI_SUBNET_MASK_NUM As String = "DSDBM_VIRUTAL_WIFI_SUBNET_MASK_NUM"
    Public Const DSDBM_VIRUTAL_WIFI_SUBNET_MASK_NUM1 As String = "DSDBM_VIRUTAL_WIFI_SUBNET_MASK_NUM1"
    Public Const DSDBM_VIRUTAL_WIFI_SUBNET_MASK_NUM2 As String = "DSDBM_VIRUTAL_WIFI_SUBNET_MASK_NUM2"
    Public Const DSDBM_VIRUTAL_WIFI_SUBNET_MASK_NUM3 As String = "DSDBM_VIRUTAL_WIFI_SUBNET_MASK_NUM3"
    Public Const DSDBM_VIRUTAL_WIFI_SUBNET_MASK_NUM4 As String = "DSDBM_VIRUTAL_WIFI_SUBNET_MASK_NUM4"
End Class

#End Region

#Region "Field values"

''' <summary>
''' Values of the SignallingType field: the network types.
''' </summary>
Friend Enum dsdbm_sigType_t
    ''' <summary>
    ''' Every member takes its number from the network type, so a stored signalling type converts to
    ''' either enum by value.
    ''' </summary>
    SELCALL_ANI = cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK
    DTMF = cpcvnw_networkType_t.CPCVNW_DTMF_NETWORK
    MET = cpcvnw_networkType_t.CPCVNW_T99_NETWORK
    MDC = cpcvnw_networkType_t.CPCVNW_MDC1200_NETWORK
End Enum

Friend Enum tpSignallingType
    ''' <summary>
    ''' Equals dsdbm_sigType_t.MET by value, since both come from the same network type.
    ''' </summary>
    tpSignallingTypeTwoTone = cpcvnw_networkType_t.CPCVNW_T99_NETWORK
End Enum

''' <summary>
''' Function key actions (the FunctionKeyN fields).
''' </summary>
Friend Enum iohp_functionKey_t
    ''' <summary>
    ''' Values are taken from the function key enum, so a FunctionKeyN value converts to this enum
    ''' by number.
    ''' </summary>
    IOHP_FUNKEY_EMER_ALARM_TOG = XpaCore.pcapps_functionKey_t.PCAPPS_FK_EMERG_MODE
    IOHP_FUNKEY_ENCRYP_TOGGLE = XpaCore.pcapps_functionKey_t.PCAPPS_FK_ENCRYPTION
    IOHP_FUNKEY_SCAN_TOG = XpaCore.pcapps_functionKey_t.PCAPPS_FK_GRP_SCAN_ACTIVITY
    IOHP_FUNKEY_TALKAROUND_TOG = XpaCore.pcapps_functionKey_t.PCAPPS_FK_REPEATER_TALKAROUND
End Enum

Friend Enum dsdbm_functionList_t
    ''' <summary>
    ''' Both members come from the function key enum, as in iohp_functionKey_t.
    ''' </summary>
    etDsdbmActivateChannel = XpaCore.pcapps_functionKey_t.PCAPPS_FK_CHAN_PRESET_CALL
    etDsdbmPresetChannel = XpaCore.pcapps_functionKey_t.PCAPPS_FK_PRESET_CHAN
End Enum

Friend Enum uimch_mpt_responses
    uimch_UNCHECKED = 0
    uimch_CHECKED = 1
End Enum

Friend Enum eFlag
    eFlagFalse = 0
    eFlagTrue = 1
End Enum

Friend Enum uimch_mpt_indicator_tones
    ''' <summary>
    ''' With no explicit values, declaration order sets them: TONESET_3 is 0 and TONESET_2 is 1, so
    ''' reordering these lines swaps their numbers.
    ''' </summary>
    uimch_MPT_GTC_TONESET_3
    uimch_MPT_GTC_TONESET_2
End Enum

Friend Enum iohp_selector_key_t
    IOHP_SELECTOR_KEY_DIGITAL
End Enum

Friend Enum dsdbm_tdmaModulScheme_t
    ''' <summary>
    ''' Implicit values: CQPSK is 0 and QPSK_INVERTED_DATA is 1.
    ''' </summary>
    CQPSK
    QPSK_INVERTED_DATA
End Enum

Friend Enum dsdbm_rs232_map27_serial_port_source_t
    ''' <summary>
    ''' SER takes the MIC port's number, so a port id of DSDBM_PORT_MIC reads as the SER member.
    ''' </summary>
    DSDBM_MAP27_SERIAL_PORT_SOURCE_AUX = dsdbm_portId_t.DSDBM_PORT_AUX
    DSDBM_MAP27_SERIAL_PORT_SOURCE_SER = dsdbm_portId_t.DSDBM_PORT_MIC
End Enum

Friend Enum dsdbm_gps_serial_port_source_t
    ''' <summary>
    ''' Only the AUX port has a member here; other port ids convert but match none.
    ''' </summary>
    DSDBM_SERIAL_PORT_SOURCE_AUX = dsdbm_portId_t.DSDBM_PORT_AUX
End Enum

Friend Enum dsdbm_data_port_source_t
    ''' <summary>
    ''' The same two port values as the MAP27 enum, so their members are equal as numbers.
    ''' </summary>
    DSDBM_DATA_DATA_SOURCE_AUX = dsdbm_portId_t.DSDBM_PORT_AUX
    DSDBM_DATA_DATA_SOURCE_SER = dsdbm_portId_t.DSDBM_PORT_MIC
End Enum

Friend Enum dsd16WayScan_t
    ''' <summary>
    ''' Implicit values 0 and 1, in declaration order.
    ''' </summary>
    DUAL_PRIORITY_CONTROL_NORMAL
    DUAL_PRIORITY_CONTROL_SEL_RECEIVE
End Enum

Friend Enum conv_menuAccess_t
    cma_keypad_lock
End Enum

Friend Enum ControlType
    ''' <summary>
    ''' Both members come from the sub-audible type enum; SignallingType.CSS_CODE_TYPE_OFF below
    ''' uses its NONE value.
    ''' </summary>
    ciCTCSS_Code_Type = cpcmsa_subAudibleType_t.CPCMSA_CTCSS
    ciDCS_Code_Type = cpcmsa_subAudibleType_t.CPCMSA_DCS
End Enum

Friend Enum AlphaLabelTypes
    ''' <summary>
    ''' Its value is the programmable sub-audible label type.
    ''' </summary>
    PROG_SIGNALLING_ID = dsdbm_alphaLabelType_t.DSDBM_ALT_PROG_SUBAUD_LABEL
End Enum

Friend Enum SignallingType
    CSS_CODE_TYPE_OFF = cpcmsa_subAudibleType_t.CPCMSA_NONE
End Enum

Friend Enum Global_list_pointers
    ''' <summary>
    ''' Reserved number 30024.
    ''' </summary>
    GLP_ALPHA_PROG_LABEL = 30024
End Enum

Friend Enum uicm_groups_t
    ''' <summary>
    ''' Single-member enums like this one have the value 0 by default.
    ''' </summary>
    uicm_groups_alarmScanGroup
End Enum

Friend Enum uicm_groupDispInd_t
    uicm_groupDispInd_asPreset
End Enum

Friend Enum rdclcm_uiCibValueId
    RDCLCM_UI_USE_CONVENTIONAL_LIB
End Enum

Friend Enum dsdbm_iop_direction_t
    DSDBM_IOP_DIRECTION_RX
End Enum

Friend Enum dsdbm_fn_proxy_type_t
    ''' <summary>
    ''' Follows HDR_FN_PROXY_TYPE_HEAD_PROG_ACT, which is 2.
    ''' </summary>
    dsdbm_fn_proxy_type_programmable = HDR_FN_PROXY_TYPE_HEAD_PROG_ACT
End Enum

Friend Enum dsdbm_data_powerup_state_t
    DSDBM_READY_STATE
End Enum

Friend Enum cpcvnw_labelType_t
    ''' <summary>
    ''' The values come from the label type enum, the same source as AlphaLabelTypes.
    ''' </summary>
    tLTSEL_PRESET_CALL = dsdbm_alphaLabelType_t.DSDBM_ALT_SELCALL_NETWORK_PRESET
End Enum

Friend Enum cpcvnw_labelReferrerType_t
    cpcvnw_patchCallSequenceId = dsdbm_alphaLabelType_t.DSDBM_ALT_DTMF_PATCH_PRESET
End Enum

Friend Enum audTapOutType_t
    audTapOutType_radioTap
End Enum

Friend Enum MPT15011_DIALLING_SCHEME
    ''' <summary>
    ''' Starts with an underscore because a Visual Basic identifier cannot begin with a digit.
    ''' </summary>
    _1981_5_DIGIT_DIALLING = dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_MPT1343
End Enum

Friend Enum MPT_ANN_Numbering_Model_1981_5_DIGIT_DIALLING_CODEPLUG
    ''' <summary>
    ''' Implicit values 0 to 3 in declaration order; e.g. the last member, with prefix 00 for fleets
    ''' 19 to 99, is 3, so a new member must be added at the end to keep stored numbers.
    ''' </summary>
    without_a_digit_prefix_common_fleet_numbering
    with_a_digit_prefix_0_common_fleet_numbering
    with_a_digit_prefix_00_for_fleet_no_21_to_99_and_01_for_fleet_no_1_to_19_common_numbering
    with_a_digit_prefix_00_for_fleet_no_19_to_99_and_01_for_fleet_no_1_to_9_common_numbering
End Enum

Friend Enum dsdbm_uart_flow_control_t
    ''' <summary>
    ''' 2 is explicit; this enum has no other members.
    ''' </summary>
    DSDBM_UART_FLOW_CONTROL_HARDWARE = 2
End Enum

Friend Enum dsdbm_trunked_network_type_t
    ''' <summary>
    ''' Each member maps to a network type: DMR to DSDBM_DMR_TRUNKED, T99_1200_BAUD to DSDBM_MPT and
    ''' T99_1800_BAUD to DSDBM_DUAL_MODE.
    ''' </summary>
    DMR = dsdbm_dmrNetworkType_t.DSDBM_DMR_TRUNKED
    T99_1200_BAUD = dsdbm_dmrNetworkType_t.DSDBM_MPT
    T99_1800_BAUD = dsdbm_dmrNetworkType_t.DSDBM_DUAL_MODE
End Enum

Friend Enum pscvtbl_selcall_tables_t
    ''' <summary>
    ''' Reserved number 30025.
    ''' </summary>
    pscvdsd_TBL_SelcallFixedFormatBase = 30025
End Enum

Friend Enum dsProgrammableActions_t
    ''' <summary>
    ''' The members come from two different source enums, and Visual Basic lets two members of one
    ''' enum share a value, so nothing here keeps them distinct.
    ''' </summary>
    dsdbm_fn_key_proxy_gp = XpaCore.pcapps_functionKey_t.PCAPPS_FK_NT_PRESET_CALLS
    dsdbm_fn_key_choose_preset = uicmpa_radioProgrammableActionType_t.UICMPA_GLOBAL_PRESET_ACTIVATION
End Enum

Friend Enum UICHWM_MENU_ACTION_IDENT
    ''' <summary>
    ''' Implicit values 0, 1 and 2 in declaration order.
    ''' </summary>
    UICHWM_CHOOSE_ONE_OF_TWO
    UICHWM_SELECT_MODE
    UICHWM_MODE_CHANGE
End Enum

Friend Enum dsdbm_items
    ''' <summary>
    ''' 1119 equals PCApps_Define.DSDBM_ZONE_INFO_MI.
    ''' </summary>
    DSDBM_ZONE = 1119
End Enum

Friend NotInheritable Class Zone
    Friend Enum eZoneScanType
        ''' <summary>
        ''' Both values come from the scan type enum, standard scanning and in-zone scanning.
        ''' </summary>
        Active = pscvcs_scanType_t.PSCVCS_STANDARD_SCANNING
        InZone = pscvcs_scanType_t.PSCVCS_INZONE_SCANNING
    End Enum
End Class

Friend NotInheritable Class Zones
    ''' <summary>
    ''' A fixed count of 4.
    ''' </summary>
    Public Const Max As Integer = 4
End Class

Friend NotInheritable Class Channels
    Friend Enum enumSigSysType
        ''' <summary>
        ''' The same network types as dsdbm_sigType_t.SELCALL_ANI and DTMF, so these members equal
        ''' those by value.
        ''' </summary>
        elsstFFSK_Selcall = cpcvnw_networkType_t.CPCVNW_SELCALL_NETWORK
        elsstDTMF = cpcvnw_networkType_t.CPCVNW_DTMF_NETWORK
    End Enum
End Class

Friend NotInheritable Class clsLHTier
    ''' <summary>
    ''' A fixed separation of 3.
    ''' </summary>
    Public Const MPT_TL_L0_MINIMUM_SEPARATION As Integer = 3
End Class

#End Region

Friend Enum DSDBM_ENABLED
    ''' <summary>
    ''' The source is written qualified because Visual Basic names ignore case and this enum is
    ''' itself called DSDBM_ENABLED.
    ''' </summary>
    dsdbm_enabled_no = dsdbm_enable_t.DSDBM_DISABLED
    dsdbm_enabled_yes = dsdbm_enable_t.DSDBM_ENABLED
End Enum

Friend Enum DSDBM_CUSTOM_MENU_LABEL_DEFINED
    ''' <summary>
    ''' Same numbers as DSDBM_ENABLED's members: not defined is disabled and defined is enabled.
    ''' </summary>
    dsdbm_custom_menu_label_not_defined = dsdbm_enable_t.DSDBM_DISABLED
    dsdbm_custom_menu_label_is_defined = dsdbm_enable_t.DSDBM_ENABLED
End Enum

Friend Enum DSDBM_SPECS_STARTUP_MODE_T
    ''' <summary>
    ''' Mode select maps to trunked startup and last used to previous startup.
    ''' </summary>
    DSDBM_MODE_SELECT = dsdbm_startupMode_t.DSDBM_STARTUP_MODE_TRUNKED
    DSDBM_MODE_LAST_USED = dsdbm_startupMode_t.DSDBM_STARTUP_MODE_PREVIOUS
End Enum

''' <summary>
''' Brackets are needed because Enum is a keyword, so callers write [Enum].NodeDigits.
''' </summary>
Friend NotInheritable Class [Enum]
    Friend Enum NodeDigits
        TwoDigits = dsdbm_fleetNumberDigits_t.DSDBM_FLEET_NUMBER_DIGITS_TWO
        ThreeDigits = dsdbm_fleetNumberDigits_t.DSDBM_FLEET_NUMBER_DIGITS_THREE
    End Enum
End Class

Friend Enum dsdbm_modulationType_t
    MODULATION_TRUNKED = cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK
End Enum

''' <summary>
''' Values of the ScanDefaultTxChannel field; the preset channel of the group is the selected one.
''' </summary>
Friend Enum uicm_groupDefaultTxChannel_t
    ''' <summary>
    ''' 0 is the group's preset channel; 30029 is a reserved number, not a schema value.
    ''' </summary>
    uicm_groupDefaultTxChannel_GroupPresetTx = 0
    uicm_groupDefaultTxChannel_FirstChanInGroup = 30029
End Enum

Friend Enum pscvem_emergencyChannelType_t
    ''' <summary>
    ''' Explicit 0 for current and 1 for dedicated.
    ''' </summary>
    cpcvem_current = 0
    cpcvem_dedicated = 1
End Enum

Friend Enum pscvnw_autoAckType_t
    cpcvaa_none = 0
    ''' <summary>
    ''' None is 0; the sequence member takes its number from the auto-acknowledge type.
    ''' </summary>
    cpcvaa_ackBySequence = XpaCore.cpcvsl_autoAckType_t.CPCVSL_AUTO_ACK_SEQUENCE
End Enum

Friend Enum pscvnw_ptt1Option_t
    cpcvpt_sendCallout = 1
End Enum

''' <summary>
''' Values of the TxPower field; 0 is off, as 019's emergency validation reads it.
''' </summary>
Friend Enum pscmch_txPower_t
    cpcmch_offMode = 0
End Enum

''' <summary>
''' Members that the callers name and that their enums lack: constants of the enum's type, numbered
''' from 30101, apart from every schema value.
''' </summary>
Friend Module OtherGenerationMembers
    ''' <summary>
    ''' CType of a constant number is a constant expression, so an enum-typed Const may hold a
    ''' number that the enum does not declare; 30101 to 30117 here are UI action types.
    ''' </summary>
    Public Const uicmpa_uiAudioPause As Garteno.DataSchema.uicmpa_uiProgrammableActionType_t = CType(30101, Garteno.DataSchema.uicmpa_uiProgrammableActionType_t)
    Public Const uicmpa_uiAudioPlayback As Garteno.DataSchema.uicmpa_uiProgrammableActionType_t = CType(30102, Garteno.DataSchema.uicmpa_uiProgrammableActionType_t)
    Public Const uicmpa_uiCallDiversion As Garteno.DataSchema.uicmpa_uiProgrammableActionType_t = CType(30103, Garteno.DataSchema.uicmpa_uiProgrammableActionType_t)
    Public Const uicmpa_uiCallRouting As Garteno.DataSchema.uicmpa_uiProgrammableActionType_t = CType(30104, Garteno.DataSchema.uicmpa_uiProgrammableActionType_t)
    Public Const uicmpa_uiCallSetupMode As Garteno.DataSchema.uicmpa_uiProgrammableActionType_t = CType(30105, Garteno.DataSchema.uicmpa_uiProgrammableActionType_t)
    Public Const uicmpa_uiClockConfiguration As Garteno.DataSchema.uicmpa_uiProgrammableActionType_t = CType(30106, Garteno.DataSchema.uicmpa_uiProgrammableActionType_t)
    Public Const uicmpa_uiControlStationAudioMode As Garteno.DataSchema.uicmpa_uiProgrammableActionType_t = CType(30107, Garteno.DataSchema.uicmpa_uiProgrammableActionType_t)
    Public Const uicmpa_uiDTMFToneList As Garteno.DataSchema.uicmpa_uiProgrammableActionType_t = CType(30108, Garteno.DataSchema.uicmpa_uiProgrammableActionType_t)
    Public Const uicmpa_uiDigitalIOControl As Garteno.DataSchema.uicmpa_uiProgrammableActionType_t = CType(30109, Garteno.DataSchema.uicmpa_uiProgrammableActionType_t)
    Public Const uicmpa_uiGPSCall As Garteno.DataSchema.uicmpa_uiProgrammableActionType_t = CType(30110, Garteno.DataSchema.uicmpa_uiProgrammableActionType_t)
    Public Const uicmpa_uiGPSEcho As Garteno.DataSchema.uicmpa_uiProgrammableActionType_t = CType(30111, Garteno.DataSchema.uicmpa_uiProgrammableActionType_t)
    Public Const uicmpa_uiLeaveALM As Garteno.DataSchema.uicmpa_uiProgrammableActionType_t = CType(30112, Garteno.DataSchema.uicmpa_uiProgrammableActionType_t)
    Public Const uicmpa_uiMessagingLogs As Garteno.DataSchema.uicmpa_uiProgrammableActionType_t = CType(30113, Garteno.DataSchema.uicmpa_uiProgrammableActionType_t)
    Public Const uicmpa_uiRecordGreeting As Garteno.DataSchema.uicmpa_uiProgrammableActionType_t = CType(30114, Garteno.DataSchema.uicmpa_uiProgrammableActionType_t)
    Public Const uicmpa_uiRecorderMode As Garteno.DataSchema.uicmpa_uiProgrammableActionType_t = CType(30115, Garteno.DataSchema.uicmpa_uiProgrammableActionType_t)
    Public Const uicmpa_uiToggleConncode As Garteno.DataSchema.uicmpa_uiProgrammableActionType_t = CType(30116, Garteno.DataSchema.uicmpa_uiProgrammableActionType_t)
    Public Const uicmpa_uiVoicemailDeposit As Garteno.DataSchema.uicmpa_uiProgrammableActionType_t = CType(30117, Garteno.DataSchema.uicmpa_uiProgrammableActionType_t)
    ''' <summary>
    ''' 30118 to 30126 switch to the radio action type.
    ''' </summary>
    Public Const uicmpa_radioBackgroundRxToggle As Garteno.DataSchema.uicmpa_radioProgrammableActionType_t = CType(30118, Garteno.DataSchema.uicmpa_radioProgrammableActionType_t)
    Public Const uicmpa_radioLoneWorkerConfirm As Garteno.DataSchema.uicmpa_radioProgrammableActionType_t = CType(30119, Garteno.DataSchema.uicmpa_radioProgrammableActionType_t)
    Public Const uicmpa_radioMptNoResponseCall As Garteno.DataSchema.uicmpa_radioProgrammableActionType_t = CType(30120, Garteno.DataSchema.uicmpa_radioProgrammableActionType_t)
    Public Const uicmpa_radioReadyToRxAudio As Garteno.DataSchema.uicmpa_radioProgrammableActionType_t = CType(30121, Garteno.DataSchema.uicmpa_radioProgrammableActionType_t)
    Public Const uicmpa_radioSetIndependentTxRxFreqs As Garteno.DataSchema.uicmpa_radioProgrammableActionType_t = CType(30122, Garteno.DataSchema.uicmpa_radioProgrammableActionType_t)
    Public Const uicmpa_radioSetModeWithoutCall As Garteno.DataSchema.uicmpa_radioProgrammableActionType_t = CType(30123, Garteno.DataSchema.uicmpa_radioProgrammableActionType_t)
    Public Const uicmpa_radioSetTxRxScanFrequencies As Garteno.DataSchema.uicmpa_radioProgrammableActionType_t = CType(30124, Garteno.DataSchema.uicmpa_radioProgrammableActionType_t)
    Public Const uicmpa_radioSystemSiteSelect As Garteno.DataSchema.uicmpa_radioProgrammableActionType_t = CType(30125, Garteno.DataSchema.uicmpa_radioProgrammableActionType_t)
    Public Const uicmpa_radioTestAndSightHost As Garteno.DataSchema.uicmpa_radioProgrammableActionType_t = CType(30126, Garteno.DataSchema.uicmpa_radioProgrammableActionType_t)
    ''' <summary>
    ''' Three network-type constants, 30127 to 30129.
    ''' </summary>
    Public Const DSDBM_MPT_CONV_EPAGING As Garteno.DataSchema.dsdbm_dmrNetworkType_t = CType(30127, Garteno.DataSchema.dsdbm_dmrNetworkType_t)
    Public Const DSDBM_MPT_NW_TYPE_CUSTOM_MAP As Garteno.DataSchema.dsdbm_dmrNetworkType_t = CType(30128, Garteno.DataSchema.dsdbm_dmrNetworkType_t)
    Public Const DSDBM_MPT_PPCH As Garteno.DataSchema.dsdbm_dmrNetworkType_t = CType(30129, Garteno.DataSchema.dsdbm_dmrNetworkType_t)
    Public Const cpcvnw_network_conventionalPrivate As Garteno.DataSchema.cpcvnw_networkType_t = CType(30130, Garteno.DataSchema.cpcvnw_networkType_t)
    Public Const cpcvnw_type_line As Garteno.DataSchema.cpcvnw_networkType_t = CType(30131, Garteno.DataSchema.cpcvnw_networkType_t)
    Public Const iohp_portableSelectorOperation_frameMute As XpaCore.iohp_portableSelectorOperation_t = CType(30132, XpaCore.iohp_portableSelectorOperation_t)
    ''' <summary>
    ''' Radio bands, 30133 to 30138.
    ''' </summary>
    Public Const pscBand_vhf1A As XpaCore.pcapps_radiobands_t = CType(30133, XpaCore.pcapps_radiobands_t)
    Public Const pscBand_uhf1A As XpaCore.pcapps_radiobands_t = CType(30134, XpaCore.pcapps_radiobands_t)
    Public Const pscBand_uhf1B As XpaCore.pcapps_radiobands_t = CType(30135, XpaCore.pcapps_radiobands_t)
    Public Const rfbandVHFMarine_t As XpaCore.pcapps_radiobands_t = CType(30136, XpaCore.pcapps_radiobands_t)
    Public Const rfbandVHFMilitary_t As XpaCore.pcapps_radiobands_t = CType(30137, XpaCore.pcapps_radiobands_t)
    Public Const rfbandVHFMilitary30kHz_t As XpaCore.pcapps_radiobands_t = CType(30138, XpaCore.pcapps_radiobands_t)
    Public Const uicmau_AudibleIndicatorDemandAllCall As Garteno.DataSchema.uicmau_audibleIndicatorIdList_t = CType(30139, Garteno.DataSchema.uicmau_audibleIndicatorIdList_t)
    ''' <summary>
    ''' Function keys, 30140 to 30149.
    ''' </summary>
    Public Const pcapps_functionKey_served_ss As XpaCore.pcapps_functionKey_t = CType(30140, XpaCore.pcapps_functionKey_t)
    Public Const pcapps_functionKey_flashcodePlus5 As XpaCore.pcapps_functionKey_t = CType(30141, XpaCore.pcapps_functionKey_t)
    Public Const pcapps_functionKey_xf2_reset As XpaCore.pcapps_functionKey_t = CType(30142, XpaCore.pcapps_functionKey_t)
    Public Const pcapps_functionKey_listenProScreen As XpaCore.pcapps_functionKey_t = CType(30143, XpaCore.pcapps_functionKey_t)
    Public Const pcapps_functionKey_disableSoundAndLight As XpaCore.pcapps_functionKey_t = CType(30144, XpaCore.pcapps_functionKey_t)
    Public Const pcapps_functionKey_fullPowerTransmitted As XpaCore.pcapps_functionKey_t = CType(30145, XpaCore.pcapps_functionKey_t)
    Public Const pcapps_functionKey_homeChannelEnable As XpaCore.pcapps_functionKey_t = CType(30146, XpaCore.pcapps_functionKey_t)
    Public Const pcapps_functionKey_csqAllScanEnable As XpaCore.pcapps_functionKey_t = CType(30147, XpaCore.pcapps_functionKey_t)
    Public Const pcapps_functionKey_queryCurrentRadioID As XpaCore.pcapps_functionKey_t = CType(30148, XpaCore.pcapps_functionKey_t)
    Public Const pcapps_functionKey_toggle_GPS_NMEA_for_ASTRO_mobiles As XpaCore.pcapps_functionKey_t = CType(30149, XpaCore.pcapps_functionKey_t)
    Public Const IOHP_PORTABLE_3_WAY_ASSIGNMENT_VIRTUAL_ZONE_NAME As XpaCore.iohp_portable3WayAssignment_t = CType(30150, XpaCore.iohp_portable3WayAssignment_t)
    Public Const iohp_portable3Way_ManualTalkGroup As XpaCore.iohp_portable3WayAssignment_t = CType(30151, XpaCore.iohp_portable3WayAssignment_t)
    ''' <summary>
    ''' Dialling schemes, 30152 and 30153.
    ''' </summary>
    Public Const DSDBM_DIALLING_SCHEME_CHINA As Garteno.DataSchema.dsdbm_diallingScheme_t = CType(30152, Garteno.DataSchema.dsdbm_diallingScheme_t)
    Public Const DS_PHILLIPS_MODE As Garteno.DataSchema.dsdbm_diallingScheme_t = CType(30153, Garteno.DataSchema.dsdbm_diallingScheme_t)
    ''' <summary>
    ''' Uses the schema's DSDBM_UI member instead of a reserved number, so 30154 is not taken and
    ''' this constant equals that schema value.
    ''' </summary>
    Public Const DSDBM_GUI_PREFERENCES As Garteno.DataSchema.dsdbm_items_head = Garteno.DataSchema.dsdbm_items_head.DSDBM_UI
    ''' <summary>
    ''' Head items continue from 30155 to 30158.
    ''' </summary>
    Public Const DSDBM_IO_PC_SETTINGS As Garteno.DataSchema.dsdbm_items_head = CType(30155, Garteno.DataSchema.dsdbm_items_head)
    Public Const DSDBM_ITHD_ONSCRREQ_MI As Garteno.DataSchema.dsdbm_items_head = CType(30156, Garteno.DataSchema.dsdbm_items_head)
    Public Const dsdbm_items_custom_label_strings As Garteno.DataSchema.dsdbm_items_head = CType(30157, Garteno.DataSchema.dsdbm_items_head)
    Public Const dsdbm_items_switches_from_main As Garteno.DataSchema.dsdbm_items_head = CType(30158, Garteno.DataSchema.dsdbm_items_head)
End Module
