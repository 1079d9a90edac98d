using XpaCore;

namespace TxDmr
{
    // Names of the schema that this tier's modules use. Each field-name constant is the schema
    // field name it stands for; item numbers are those of the data schema items that hold the
    // fields the code reads from them; mapping IDs are those the transforms and combo lists
    // dispatch on. Enum members whose meaning gives their value take it (disabled 0, enabled 1);
    // names with no schema value are numbered from 30201, this tier's range, or, in enums of their
    // own, in order of first use.

    /// <summary>
    /// The UI ids (field names) of the main partition's fields.
    /// </summary>
    internal static class ui_dsdbm_main
    {
        public const string DSDBM_16WAY_SELECTOR_ASSIGNMENT = "DSDBM_16WAY_SELECTOR_ASSIGNMENT";
        public const string DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED = "DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED";
        public const string DSDBM_16WAY_SELECTOR_OPERATION_TRUNKED = "DSDBM_16WAY_SELECTOR_OPERATION_TRUNKED";
        public const string DSDBM_16_WAY_MY_WORKGROUPS_COMBO = "DSDBM_16_WAY_MY_WORKGROUPS_COMBO";
        public const string DSDBM_16_WAY_OPTION_FILTER_TRUNKED = "DSDBM_16_WAY_OPTION_FILTER_TRUNKED";
        public const string DSDBM_16_WAY_OPTION_TRUNKED = "DSDBM_16_WAY_OPTION_TRUNKED";
        public const string DSDBM_16_WAY_POINTER_1 = "DSDBM_16_WAY_POINTER_1";
        public const string DSDBM_16_WAY_POINTER_2 = "DSDBM_16_WAY_POINTER_2";
        public const string DSDBM_16_WAY_POSITION = "DSDBM_16_WAY_POSITION";
        public const string DSDBM_16_WAY_RECORD_TYPE = "DSDBM_16_WAY_RECORD_TYPE";
        public const string DSDBM_3WAY_KEYTYPE = "DSDBM_3WAY_KEYTYPE";
        public const string DSDBM_3WAY_SELECTOR_ASSIGNMENT = "DSDBM_3WAY_SELECTOR_ASSIGNMENT";
        public const string DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED = "DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED";
        public const string DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL = "DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL";
        public const string DSDBM_3WAY_SELECTOR_OPERATION_TRUNKED = "DSDBM_3WAY_SELECTOR_OPERATION_TRUNKED";
        public const string DSDBM_3WAY_SWITCH_VALUES = "DSDBM_3WAY_SWITCH_VALUES";
        public const string DSDBM_3WAY_TRUNKED_VALUE_A = "DSDBM_3WAY_TRUNKED_VALUE_A";
        public const string DSDBM_3WAY_TRUNKED_VALUE_B = "DSDBM_3WAY_TRUNKED_VALUE_B";
        public const string DSDBM_3WAY_TRUNKED_VALUE_C = "DSDBM_3WAY_TRUNKED_VALUE_C";
        public const string DSDBM_CURRENT_MPT_NETWORK_ID = "DSDBM_CURRENT_MPT_NETWORK_ID";
        public const string DSDBM_MATRIX_NETWORK_ID = "DSDBM_MATRIX_NETWORK_ID";
        public const string DSDBM_MPT_DMR_16_WAY_NETWORK_ID = "DSDBM_MPT_DMR_16_WAY_NETWORK_ID";
        public const string DSDBM_MPT_DMR_16_WAY_SELECTOR_TYPE_TRUNKED = "DSDBM_MPT_DMR_16_WAY_SELECTOR_TYPE_TRUNKED";
        public const string DSDBM_MPT_DMR_NETWORK_ID = "DSDBM_MPT_DMR_NETWORK_ID";
        public const string DSDBM_MPT_DMR_NETWORK_ID_TRUNKED = "DSDBM_MPT_DMR_NETWORK_ID_TRUNKED";
        public const string DSDBM_MPT_DMR_ZONES_NETWORK_ID = "DSDBM_MPT_DMR_ZONES_NETWORK_ID";
        public const string DSDBM_MPT_IDLE_DISPLAY = "DSDBM_MPT_IDLE_DISPLAY";
        public const string DSDBM_MPT_NETWORKS_ID = "DSDBM_MPT_NETWORKS_ID";
        public const string DSDBM_MPT_NETWORK_IDTRACKER = "DSDBM_MPT_NETWORK_IDTRACKER";
        public const string DSDBM_MPT_PRESET_CALL_LABEL = "DSDBM_MPT_PRESET_CALL_LABEL";
        public const string DSDBM_MPT_PRESET_CALL_NETWORK_ID = "DSDBM_MPT_PRESET_CALL_NETWORK_ID";
        public const string DSDBM_MPT_USE_ZONE_WORKGROUP_UI = "DSDBM_MPT_USE_ZONE_WORKGROUP_UI";
        public const string DSDBM_SELECTOR_SETTINGS_TYPE = "DSDBM_SELECTOR_SETTINGS_TYPE";
        public const string DSDBM_SELECTOR_SETTINGS_TYPE_TRUNKED = "DSDBM_SELECTOR_SETTINGS_TYPE_TRUNKED";
        public const string DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME = "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME";
        public const string DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME = "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME";
        public const string DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME = "DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME";
        public const string DSDBM_VIRTUAL_MATRIX_ZONE_NAME = "DSDBM_VIRTUAL_MATRIX_ZONE_NAME";
        public const string DSDBM_WORKGROUPS_NETWORK_ID = "DSDBM_WORKGROUPS_NETWORK_ID";
        public const string DSDBM_WORKGROUP_HIDDEN = "DSDBM_WORKGROUP_HIDDEN";
    }

    /// <summary>
    /// The field names of item DMR_GROUP_ASSIGNMENTS_VIRTUAL.
    /// </summary>
    internal static class dsdbm_items_dmr_group_assignments_virtual_fieldnames
    {
        public const string DSDBM_DMR_GROUP_SCAN_GROUP_NAME = "DSDBM_DMR_GROUP_SCAN_GROUP_NAME";
        public const string DSDBM_MPT_GROUP_IS_SUBSCRIBED = "DSDBM_MPT_GROUP_IS_SUBSCRIBED";
    }

    /// <summary>
    /// The field names of item DMR_TRUNKED_MATRIX_ASSIGNMENT.
    /// </summary>
    internal static class dsdbm_items_dmr_trunked_matrix_assignment_fieldnames
    {
        public const string DSDBM_MATRIX_WORKGROUP_REF = "DSDBM_MATRIX_WORKGROUP_REF";
    }

    /// <summary>
    /// The field names of item DMR_TRUNKED_MATRIX_ASSIGNMENT_VIRTUAL.
    /// </summary>
    internal static class dsdbm_items_dmr_trunked_matrix_assignment_virtual_fieldnames
    {
        public const string DSDBM_MATRIX_ELEMENT_TYPE = "DSDBM_MATRIX_ELEMENT_TYPE";
        public const string DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME = "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME";
        public const string DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME = "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME";
    }

    /// <summary>
    /// The field names of item GROUP_MEMBERSHIP_VIRTUAL.
    /// </summary>
    internal static class dsdbm_items_group_membership_virtual_fieldnames
    {
        public const string DSDBM_DMR_HOME_WORKGROUP_NAME = "DSDBM_DMR_HOME_WORKGROUP_NAME";
        public const string DSDBM_DMR_HOME_ZONE_NAME = "DSDBM_DMR_HOME_ZONE_NAME";
        public const string DSDBM_DMR_STARTUP_WORKGROUP_NAME = "DSDBM_DMR_STARTUP_WORKGROUP_NAME";
        public const string DSDBM_DMR_STARTUP_ZONE_NAME = "DSDBM_DMR_STARTUP_ZONE_NAME";
        public const string DSDBM_GROUP_MEMBERSHIP_GROUP_SCAN_GROUP = "DSDBM_GROUP_MEMBERSHIP_GROUP_SCAN_GROUP";
        public const string DSDBM_GROUP_MEMBERSHIP_GROUP_SELECT_ATTRIBUTES = "DSDBM_GROUP_MEMBERSHIP_GROUP_SELECT_ATTRIBUTES";
        public const string DSDBM_GROUP_MEMBERSHIP_NETWORK_ID = "DSDBM_GROUP_MEMBERSHIP_NETWORK_ID";
        public const string DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME = "DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME";
        public const string DSDBM_GROUP_MEMBERSHIP_ZONE_NAME = "DSDBM_GROUP_MEMBERSHIP_ZONE_NAME";
        public const string DSDBM_MPT_GROUP_IS_SUBSCRIBED = "DSDBM_MPT_GROUP_IS_SUBSCRIBED";
    }

    /// <summary>
    /// The field names of item MPT_DMR_ZONES.
    /// </summary>
    internal static class dsdbm_items_mpt_dmr_zones_fieldnames
    {
        public const string DSDBM_MPT_DMR_ZONES_NETWORK_ID = "DSDBM_MPT_DMR_ZONES_NETWORK_ID";
    }

    /// <summary>
    /// The field names of item MPT_GROUP_SCAN_LABELS.
    /// </summary>
    internal static class dsdbm_items_mpt_group_scan_labels_fieldnames
    {
        public const string DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID = "DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID";
    }

    /// <summary>
    /// The field names of item MPT_GROUPS.
    /// </summary>
    internal static class dsdbm_items_mpt_groups_fieldnames
    {
        public const string DSDBM_MPT_GROUPS_NETWORK_ID = "DSDBM_MPT_GROUPS_NETWORK_ID";
        public const string DSDBM_MPT_GROUP_IDENT = "DSDBM_MPT_GROUP_IDENT";
        public const string DSDBM_MPT_GROUP_IS_SUBSCRIBED = "DSDBM_MPT_GROUP_IS_SUBSCRIBED";
        public const string DSDBM_MPT_GROUP_PREFIX = "DSDBM_MPT_GROUP_PREFIX";
        public const string DSDBM_MPT_GROUP_SCAN_GROUP = "DSDBM_MPT_GROUP_SCAN_GROUP";
        public const string DSDBM_MPT_GROUP_SELECT = "DSDBM_MPT_GROUP_SELECT";
        public const string DSDBM_MPT_GROUP_WORKGROUP_REF = "DSDBM_MPT_GROUP_WORKGROUP_REF";
        public const string DSDBM_MPT_GROUP_ZONE_REF = "DSDBM_MPT_GROUP_ZONE_REF";
    }

    /// <summary>
    /// The field names of item MPT_NETWORKS.
    /// </summary>
    internal static class dsdbm_items_mpt_networks_fieldnames
    {
        public const string DSDBM_MPT_NETWORKS_ID = "DSDBM_MPT_NETWORKS_ID";
        public const string DSDBM_MPT_USE_ZONE_WORKGROUP_UI = "DSDBM_MPT_USE_ZONE_WORKGROUP_UI";
    }

    /// <summary>
    /// The field names of item MPT_UNIT_IDS.
    /// </summary>
    internal static class dsdbm_items_mpt_unit_ids_fieldnames
    {
        public const string DSDBM_DMR_HOME_GROUP_SUBSCRIBED = "DSDBM_DMR_HOME_GROUP_SUBSCRIBED";
        public const string DSDBM_DMR_HOME_WORKGROUP_NAME = "DSDBM_DMR_HOME_WORKGROUP_NAME";
        public const string DSDBM_DMR_HOME_ZONE_NAME = "DSDBM_DMR_HOME_ZONE_NAME";
        public const string DSDBM_DMR_STARTUP_GROUP_SUBSCRIBED = "DSDBM_DMR_STARTUP_GROUP_SUBSCRIBED";
        public const string DSDBM_DMR_STARTUP_WORKGROUP_NAME = "DSDBM_DMR_STARTUP_WORKGROUP_NAME";
        public const string DSDBM_DMR_STARTUP_ZONE_NAME = "DSDBM_DMR_STARTUP_ZONE_NAME";
        public const string DSDBM_MPT_UNIT_ID_NETWORK_ID = "DSDBM_MPT_UNIT_ID_NETWORK_ID";
        public const string DSDBM_MPT_USE_ZONE_SUBSCRIPTIONS = "DSDBM_MPT_USE_ZONE_SUBSCRIPTIONS";
    }

    /// <summary>
    /// The field names of item SCAN_GROUP.
    /// </summary>
    internal static class dsdbm_items_scan_group_fieldnames
    {
        public const string DSDBM_SCAN_GROUP_LABEL = "DSDBM_SCAN_GROUP_LABEL";
    }

    /// <summary>
    /// The field names of item TALKGROUP_INDIVIDUAL.
    /// </summary>
    internal static class dsdbm_items_talkgroup_individual_fieldnames
    {
        public const string DSDBM_TALKGROUP_INDIVIDUAL_IDENT = "DSDBM_TALKGROUP_INDIVIDUAL_IDENT";
        public const string DSDBM_TALKGROUP_INDIVIDUAL_PREFIX = "DSDBM_TALKGROUP_INDIVIDUAL_PREFIX";
    }

    /// <summary>
    /// The field names of item VIRTUAL_MATRIX_ASSIGNMENT.
    /// </summary>
    internal static class dsdbm_items_virtual_matrix_assignment_fieldnames
    {
        public const string DSDBM_MATRIX_ELEMENT_REF = "DSDBM_MATRIX_ELEMENT_REF";
        public const string DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME = "DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME";
        public const string DSDBM_MATRIX_ELEMENT_TYPE = "DSDBM_MATRIX_ELEMENT_TYPE";
        public const string DSDBM_MATRIX_NETWORK_ID = "DSDBM_MATRIX_NETWORK_ID";
        public const string DSDBM_MATRIX_ZONE_REF = "DSDBM_MATRIX_ZONE_REF";
        public const string DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME = "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME";
        public const string DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME = "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME";
    }

    /// <summary>
    /// The field names of item VIRTUAL_MATRIX_WORKGROUPS.
    /// </summary>
    internal static class dsdbm_items_virtual_matrix_workgroups_fieldnames
    {
        public const string DSDBM_MATRIX_ELEMENT_TYPE = "DSDBM_MATRIX_ELEMENT_TYPE";
        public const string DSDBM_MATRIX_WORKGROUP_REF = "DSDBM_MATRIX_WORKGROUP_REF";
        public const string DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME = "DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME";
    }

    /// <summary>
    /// The field names of item VIRTUAL_MATRIX_ZONES.
    /// </summary>
    internal static class dsdbm_items_virtual_matrix_zones_fieldnames
    {
        public const string DSDBM_MATRIX_WORKGROUP_REF = "DSDBM_MATRIX_WORKGROUP_REF";
        public const string DSDBM_MATRIX_ZONE_REF = "DSDBM_MATRIX_ZONE_REF";
        public const string DSDBM_VIRTUAL_MATRIX_ZONE_NAME = "DSDBM_VIRTUAL_MATRIX_ZONE_NAME";
    }

    /// <summary>
    /// The field names of item WORKGROUPS.
    /// </summary>
    internal static class dsdbm_items_workgroups_fieldnames
    {
        public const string DSDBM_WORKGROUPS_NETWORK_ID = "DSDBM_WORKGROUPS_NETWORK_ID";
    }

    /// <summary>
    /// Values that the callers name as members of schema enums which have no such member:
    /// numbered from 30201 (this tier's range), apart from every schema value, so that no stored
    /// value takes them.
    /// </summary>
    internal static class SchemaValues
    {
        // Start-up options (DSDBM_STARTUP_ON_CHANNEL_OR_GROUP) that start on a selector position.
        public const pcapps_chanListTypeSelect_t pcApps_specialSelector = (pcapps_chanListTypeSelect_t)30201;
        public const pcapps_chanListTypeSelect_t pcApps_basicSelector = (pcapps_chanListTypeSelect_t)30202;
        public const pcapps_chanListTypeSelect_t pcApps_typeNSelector = (pcapps_chanListTypeSelect_t)30203;

        // Function keys of the trunked key list.
        public const pcapps_mptFunctionKey_t PCAPPS_MPT_FUNCTION_KEY_ANALOG_PTT = (pcapps_mptFunctionKey_t)30204;
        public const pcapps_mptFunctionKey_t DisableScanning = (pcapps_mptFunctionKey_t)30205;
        public const pcapps_mptFunctionKey_t DiagnosticsTtoToggle = (pcapps_mptFunctionKey_t)30206;
        public const pcapps_mptFunctionKey_t InitiateConventionalTagEmergency = (pcapps_mptFunctionKey_t)30207;
        public const pcapps_mptFunctionKey_t SendConventionalTagSilent = (pcapps_mptFunctionKey_t)30208;
        public const pcapps_mptFunctionKey_t ImmediateStatusReportTrigger = (pcapps_mptFunctionKey_t)30209;

        // The MPT1343 dialling scheme with a four-byte fleet id (DSDBM_MPT_DIALLING_SCHEME).
        public const dsdbm_diallingScheme_t Mpt1343FourByteFleetId = (dsdbm_diallingScheme_t)30210;
    }

    /// <summary>
    /// The item numbers of the trunked DMR items: those of the data schema items that hold the
    /// fields read from them.
    /// </summary>
    internal static class Criteria
    {
        public const int DmrNetworksItemNumber = 115;
        public const int CurrentNetworkSelectorItemNumber = 1107;
        public const int DmrSubscriptionsItemNumber = 121;
        public const int DmrMptFleetMapItemNumber = 1157;
        public const int DmrZonesItemNumber = 1221;
        public const int DmrRestrictsItemNumber = 120;
        public const int RestrictsIemNumber = 148;
        public const int DmrZoneSubscriptionsItemNumber = 2010;
        public const int DmrWorkgroupsItemNumber = 170;
        public const int TrunkedNetworkMapItemNumber = 106;
        public const int DmrScanNumbersItemNumber = 136;
    }

    /// <summary>
    /// The item numbers of the selector and label items, by the data schema items that hold the
    /// fields read from them.
    /// </summary>
    internal enum dsdbi_items
    {
        DSDBI_ALPHA_LABEL_ITEM = 73,
        DSDBI_LOB_ENTRY_ITEM = 220,
        DSDBI_MPT3_ASSIGNMENT_ITEM = 171,
        DSDBI_MPT3_SETTINGS = 1107,
        DSDBI_SIXTEEN_WAY_ITEM = 218,
    }

    /// <summary>
    /// Item numbers of the workgroup matrix, by the data schema items that hold the fields read
    /// from them (DSDBM_MPT_GROUPS is the zone subscriptions item whose group membership fields
    /// DmrWorkgroups reads).
    /// </summary>
    internal enum DatabaseItem
    {
        DSDBM_MPT_GROUPS = 2010,
        DSDBM_WORKGROUPS = 170,
        DSDBM_DMR_MATRIX = 171,
        DSDBM_MPT_FLEET_IDS = 115,
    }

    /// <summary>
    /// The record of a single-record item.
    /// </summary>
    internal enum DatabaseRecordNumber
    {
        DSDBM_RECNUM_ONE = 1,
    }

    /// <summary>
    /// The field names of the selector items.
    /// </summary>
    internal static class ModConstants
    {
        public const string cDSDBM_16WAY_SELECTOR_ASSIGNMENT_FIELD = "DSDBM_16WAY_SELECTOR_ASSIGNMENT";
        public const string cDSDBM_16WAY_SELECTOR_ASSIGNMENT_UIID = "DSDBM_16WAY_SELECTOR_ASSIGNMENT";
        public const string cDSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL_FIELD = "DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL";
        public const string cDSDBM_3WAY_SELECTOR_ASSIGNMENT_FIELD = "DSDBM_3WAY_SELECTOR_ASSIGNMENT";
        public const string cDSDBM_3WAY_SELECTOR_ASSIGNMENT_UIID = "DSDBM_3WAY_SELECTOR_ASSIGNMENT";
        public const string cDSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL_FIELD = "DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL";
        public const string cDSDBM_SELECTOR_SETTINGS_TYPE_FIELD = "DSDBM_SELECTOR_SETTINGS_TYPE";
    }

    /// <summary>
    /// The field names that the pre-program check reads.
    /// </summary>
    internal static class DsdbmFields
    {
        public const string DsdbmMptUseZoneWorkgroup = "DSDBM_MPT_USE_ZONE_WORKGROUP_UI";
        public const string DsdbmGpsSerialPortEnabled = "DSDBM_GPS_SERIAL_PORT_ENABLED";
        public const string DsdbmMptReportTriggerProfileId = "DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID";
        public const string DsdbmMptAvlStatusPoll = "DSDBM_MPT_AVL_STATUS_POLL";
        public const string DsdbmMptAvlNpdPoll = "DSDBM_MPT_AVL_NPD_POLL";
        public const string DsdbmMptAvlSdmPoll = "DSDBM_MPT_AVL_SDM_POLL";
        public const string DsdbmUtmEnabled = "DSDBM_UTM_ENABLED";
    }

    /// <summary>
    /// The mapping IDs of this tier's derived fields (1000 to 1499), on which the combo lists and
    /// TransformToUI/TransformFromUI dispatch.
    /// </summary>
    internal enum tDmrTierId
    {
        Tier_TxDmr_DmrWorkgroupAssignment = 1000,
        Tier_TxDmr_DmrTalkgroupIndividualTalkgroupPrefix = 1001,
        Tier_TxDmr_DmrMatrix_Dmr_Tx_Dial_string = 1002,
        Tier_TxDmr_Dmr_Network_Scan_Member = 1003,
        Tier_TxDmr_DmrMatrix_CrossNetworkNetworkList = 1004,
        Tier_TxDmr_CrossNetworkWorkgroupsList = 1005,
        Tier_TxDmr_DmrMatrix_CrossNetworkZoneList = 1006,
        Tier_TxDmr_DmrTalkgroupManualDialled = 1007,
        Tier_TxDmr_3WaySelectors = 1009,
        Tier_TxDmr_16WaySelectors = 1010,
        Tier_TxDmr_16WayFilters = 1011,
        Tier_TxDmr_DmrWorkgroupMemebership_ScanGroupList = 1013,
        Tier_TxDmr_DmrWorkgroupMembership_ZoneNameList = 1014,
        Tier_TxDmr_DmrWorkgroupWorkgroup_ScanGroup = 1015,
        Tier_TxDmr_DmrScanMatrix_Zone_Scan_Member_Num = 1016,
        TierDmrLoneWorker = 1017,
        Tier_TxDmr_DmrConv_Revert_Channel = 1018,
        Tier_TxDmr_DmrWorkgroupMembership_WorkgroupList = 1019,
        Birdies = 1100,
        Tier_TxDmr_TrunkedChannelProfiles = 1200,
    }

    /// <summary>
    /// The network types the field rules test, as GetCurrentNetworkType gives them; the
    /// conventional ones are numbered in this tier's range.
    /// </summary>
    internal enum NetworkTypes
    {
        DMR = dsdbm_dmrNetworkType_t.DSDBM_DMR_TRUNKED,
        MptTrunked = dsdbm_dmrNetworkType_t.DSDBM_MPT,
        Conventional = 30211,
        P25Conventional = 30212,
    }

    /// <summary>
    /// Function keys that the GPS and Bluetooth licence checks look for, numbered in this tier's
    /// range.
    /// </summary>
    internal enum KeysEnumDef
    {
        keyTypeNext = 30213,
        keyTypeLastCall = 30214,
        keyTypeStatus = 30215,
        keyTypeButtonA = 30216,
    }

    /// <summary>
    /// Menu actions that the GPS and Bluetooth licence checks look for, numbered in this tier's
    /// range.
    /// </summary>
    internal enum MenuEnumDef
    {
        eActionGpsOptionProgramming = 30217,
        eActionBluetoothState = 30218,
    }

    internal enum pcapps_mptLskAccessMenu_t
    {
        PCAPPS_MPT_LSK_ACCESS_MENU_NONE,
        PCAPPS_MPT_LSK_ACCESS_MENU_CLEAR_WACS,
        PCAPPS_MPT_LSK_ACCESS_MENU_POSITION_RADIO,
    }

    internal enum dsdbm_pttLastDialledCall_t
    {
        dsdbm_pttLastDialledCall_disabled = 0,
        dsdbm_pttLastDialledCall_enabled = 1,
    }

    internal enum dsdbm_pttLastIncomingCall_t
    {
        dsdbm_pttLastIncomingCall_disabled = 0,
        dsdbm_pttLastIncomingCall_enabled = 1,
    }

    internal enum dsdbm_pttPressCallSetup_t
    {
        dsdbm_pttPressCallSetup_disabled = 0,
        dsdbm_pttPressCallSetup_enabled = 1,
    }

    internal enum dsdbm_dataCall_t
    {
        DEACTIVATED = 0,
    }

    /// <summary>
    /// DSDBM_SPECS_STARTUP_MODE: start in the state the radio was switched off in.
    /// </summary>
    internal enum pcStartingState_t
    {
        pcPreviousState,
    }

    internal enum sioSelectorOperation_t
    {
        sioSelectorNull,
    }

    internal enum sio3WaySelectorOperation_t
    {
        sio3WaySelNull,
    }

    internal enum io_portable3WayAssignment_t
    {
        io_portable3WayTrunked = 30219,
    }

    internal enum ioProgFuncValueType_t
    {
        nothing_t,
        selector_t,
    }

    internal enum uiprio_outputTriggeredActions_t
    {
        uiprio_outputTrigNoOutputAction,
        uiprio_outputTrigActTakeOutputSpace,
    }

    /// <summary>
    /// The field names of the scan groups in a conventional zone.
    /// </summary>
    internal static class dsdbm_dmr_scan_groups_in_zone_fields_t
    {
        public const string DSDBM_DMR_ZONE_SCAN_GROUP_ZONE = "DSDBM_DMR_ZONE_SCAN_GROUP_ZONE";
        public const string DSDBM_DMR_ZONE_SCAN_GROUP_ZONE_SCAN_GROUP_NUMBER = "DSDBM_DMR_ZONE_SCAN_GROUP_ZONE_SCAN_GROUP_NUMBER";
    }

    internal enum sixteenWayRecordType_t
    {
        DSDB_SIXTEEN_WAY_RECORD_TYPE_POINTERS,
    }

    internal enum dsdbm_16wayRecordType_t
    {
        RECORDTYPE_CONFIGURED,
    }

    internal enum iohp_nonTrunkedPortableAssignmentType_t
    {
        IOHP_USER_ASSIGNED,
    }

    internal enum iohp_matrixElement_t
    {
        IOHP_CURRENT_OPERATING_MODE,
    }
}
