''' <summary>
''' Values 0 to 2 are set explicitly, so reordering the members does not change what a number means.
''' </summary>
Public Enum psapcv_apcoEncryptMode_t
	''' <summary>
	''' Clear Mode
	''' Also known as clear, traffic is transmitted unencrypted.
	''' </summary>
	DSDBM_MODE_CLEAR = 0
	''' <summary>
	''' Select Mode
	''' Also known as secured, traffic can be transmitted clear or encrypted.
	''' </summary>
	DSDBM_MODE_SELECT = 1
	''' <summary>
	''' Secure Mode
	''' Traffic is always transmitted encrypted.
	''' </summary>
	DSDBM_MODE_SECURE = 2
End Enum
''' <summary>
''' three way toggle preference
''' </summary>
Public Enum iohp_portable3WayAssignment_t
	''' <summary>
	''' No assignment, cycling OFF
	''' </summary>
	DSDBM_3WAY_ASSIGN_DISABLED = 0
	''' <summary>
	''' Set/toggle the encryption for clear or secure messages
	''' </summary>
	DSDBM_3WAY_ASSIGN_ENCRYPTION = 1
	''' <summary>
	''' Activate/deactivate the keypad lock to avoid accidental changes of the settings
	''' </summary>
	DSDBM_3WAY_ASSIGN_KEYPAD_LOCK = 2
	''' <summary>
	''' Assign networks to the 3-way switch
	''' </summary>
	DSDBM_3WAY_ASSIGN_NETWORKS = 7
	''' <summary>
	''' Activates/deactivates the scanning function
	''' </summary>
	DSDBM_3WAY_ASSIGN_SCANNING = 5
	''' <summary>
	''' Members are listed out of numeric order, and each value from 0 to 8 is used once. A new
	''' member needs a value above 8, because VB lets two names share a number without warning.
	''' </summary>
	DSDBM_3WAY_ASSIGN_RTA_AND_KEYPAD_LOCK = 3
	''' <summary>
	''' Assign workgroups to the 3-way switch
	''' </summary>
	DSDBM_3WAY_ASSIGN_WORKGROUPS = 8
	''' <summary>
	''' Change zone when toggling the 3-way switch
	''' </summary>
	DSDBM_3WAY_ASSIGN_ZONES = 4
	''' <summary>
	''' Value 6 fills the gap between SCANNING (5) and NETWORKS (7).
	''' </summary>
	DSDBM_3WAY_ASSIGN_NETWORK_CROSSBAND_MODE_LOCK = 6
End Enum
''' <summary>
''' zone assignment for 3-way switch
''' </summary>
Public Enum iohp_portable3WayZoneAssignment_t
	''' <summary>
	''' One on one for 3 zones in sequence
	''' </summary>
	DSDBM_3WAY_ASSIGN_LINEAR = 0
	''' <summary>
	''' Assign first three zones in sequence
	''' </summary>
	DSDBM_3WAY_ASSIGN_FIRST_3_ZONES = 1
	''' <summary>
	''' Manually assign zone
	''' </summary>
	DSDBM_3WAY_ASSIGN_MANUAL_ASSIGNMENT = 2
End Enum
''' <summary>
''' 16 way selector operation
''' </summary>
Public Enum iohp_portable16WayAssignment_t
	''' <summary>
	''' No assignment, cycling OFF
	''' </summary>
	DSDBM_16WAY_ASSIGN_DISABLED = 0
	''' <summary>
	''' Assigns channels to the selector
	''' </summary>
	DSDBM_16WAY_ASSIGN_CHANNELS = 1
	''' <summary>
	''' Assigns presets to the selector
	''' </summary>
	DSDBM_16WAY_ASSIGN_PRESETS = 2
	''' <summary>
	''' Assigns talkgroups to the selector
	''' </summary>
	DSDBM_16WAY_ASSIGN_TALKGROUPS = 3
	''' <summary>
	''' Assigns zones to the selector
	''' </summary>
	DSDBM_16WAY_ASSIGN_ZONES = 5
	''' <summary>
	''' assign workgroups to the selector
	''' </summary>
	DSDBM_16WAY_ASSIGN_WORKGROUPS = 4
End Enum
''' <summary>
''' selector settings for different types of radio
''' </summary>
Public Enum iohp_portableSelectorSettings_t
	''' <summary>
	''' the content of the switch is channels or radio system
	''' </summary>
	DSDBM_SELECTOR_SETTINGS_APCO_OR_CONVENTIONAL = 0
	''' <summary>
	''' the content of the switch is preset calls or preset talk groups
	''' </summary>
	DSDBM_SELECTOR_SETTINGS_MPT_OR_DMR_TRUNKED = 1
End Enum
''' <summary>
''' rotary selector operation
''' </summary>
Public Enum iohp_portableSelectorOperation_t
	''' <summary>
	''' rotary operation unlimited (endless)
	''' </summary>
	DSDBM_SELECTOR_OPERATION_UNLIMITED = 0
	''' <summary>
	''' rotary operation limited
	''' </summary>
	DSDBM_SELECTOR_OPERATION_LIMITED = 1
	''' <summary>
	''' Dynamic rotary operation
	''' </summary>
	DSDBM_SELECTOR_OPERATION_DYNAMIC = 2
	''' <summary>
	''' selector disabled
	''' </summary>
	DSDBM_SELECTOR_OPERATION_DISABLED = 3
End Enum
''' <summary>
''' Two values: 0 accepts the message from any Radio Unit ID, and 1 accepts it from one ID only.
''' </summary>
Public Enum psapcv_apcoInhibitUninhibitSource_t
	''' <summary>
	''' Radio inhibits/uninhibits on message from any Radio Unit ID (portables and/or mobiles).
	''' </summary>
	PSAPCV_ANY_ID = 0
	''' <summary>
	''' Radio inhibits/uninhibits only on message from a specific Radio Unit ID.
	''' </summary>
	PSAPCV_SPECIFIC_ID = 1
End Enum
''' <summary>
''' Strapped individual is 1 and selectable individual is 2 here. This is not the same numbering as
''' psapcv_apcoStrappedSelectable_t.
''' </summary>
Public Enum psapcv_apcoStatusMsgUpdateDestination_t
	''' <summary>
	''' Current Talk Group
	''' </summary>
	PSAPCV_CURRENT_TALKGROUP = 0
	''' <summary>
	''' Currently Strapped Individual
	''' </summary>
	PSAPCV_STRAPPED_INDIVIDUAL = 1
	''' <summary>
	''' Selectable Individual
	''' </summary>
	PSAPCV_SELECTABLE_INDIVIDUAL = 2
	''' <summary>
	''' Test Mode
	''' </summary>
	PSAPCV_TEST_MODE = 3
End Enum
''' <summary>
''' Selectable is 0 and strapped is 1, the reverse of their order in
''' psapcv_apcoStatusMsgUpdateDestination_t, so the two enums cannot be converted by value.
''' </summary>
Public Enum psapcv_apcoStrappedSelectable_t
	''' <summary>
	''' Selectable
	''' </summary>
	PSAPCV_SELECTABLE = 0
	''' <summary>
	''' Strapped
	''' </summary>
	PSAPCV_STRAPPED = 1
End Enum
Public Enum pscmps_gpsChannelType_t
	''' <summary>
	''' Current Channel
	''' </summary>
	PSCMPS_CURRENT_CHANNEL = 0
	''' <summary>
	''' Dedicated Channel
	''' </summary>
	PSCMPS_DEDICATED_CHANNEL = 1
End Enum
''' <summary>
''' ALL_OUT is a value of its own (2), not SPEAKER Or AUXILIARY_OUT (0 Or 1 = 1), so these members
''' cannot be combined as flags.
''' </summary>
Public Enum pscmpa_audioSinkTypes_t
	''' <summary>
	''' speaker only
	''' </summary>
	PSCMPA_SPEAKER = 0
	''' <summary>
	''' auxiliary out only
	''' </summary>
	PSCMPA_AUXILIARY_OUT = 1
	''' <summary>
	''' Speaker and auxiliary out
	''' </summary>
	PSCMPA_ALL_OUT = 2
End Enum
''' <summary>
''' Values 0 and 1 match the current and dedicated channel values of the GPS and crossband
''' channel-type enums. Value 2 is added for a dedicated group.
''' </summary>
Public Enum pscmgp_globalPresetsChannelType_t
	''' <summary>
	''' Current Channel
	''' </summary>
	PSCPGP_CURRENT_CHANNEL = 0
	''' <summary>
	''' Dedicated Channel
	''' </summary>
	PSCPGP_DEDICATED_CHANNEL = 1
	''' <summary>
	''' Dedicated Group
	''' </summary>
	PSCPGP_DEDICATED_GROUP = 2
End Enum
''' <summary>
''' Crossband Channel Type
''' </summary>
Public Enum pscvcb_crossbandChannelType_t
	''' <summary>
	''' Current Channel
	''' </summary>
	PSCVCB_CURRENT_CHANNEL = 0
	''' <summary>
	''' Dedicated Channel
	''' </summary>
	PSCVCB_DEDICATED_CHANNEL = 1
End Enum
''' <summary>
''' Crossband Activation Type
''' </summary>
Public Enum pscvcb_crossbandActivationType_t
	''' <summary>
	''' Channel
	''' </summary>
	PSCVCB_CHANNEL = 0
	''' <summary>
	''' Group
	''' </summary>
	PSCVCB_GROUP = 1
End Enum
'Control Channel Type
Public Enum pscvcc_controlChannelType_t
	PSCVCC_CONTROL_CHANNEL_TYPE_STANDARD = 0
	PSCVCC_CONTROL_CHANNEL_TYPE_COMPOSITE = 1
	PSCVCC_CONTROL_CHANNEL_TYPE_CROSSBAND = 2
End Enum
''' <summary>
''' Each supported combination has its own value from 0 to 4, not a set of flags. Supporting another
''' combination means adding a member.
''' </summary>
Public Enum pscvcp_sdmCompatibilityType_t
	PSCVCP_CCDI2_TXT_SDM_ONLY = 0
	PSCVCP_CCDI2_GPS_SDM_ONLY = 1
	PSCVCP_TM8100_TXT_AND_AVL_ONLY_SDM = 2
	PSCVCP_TM8100_TXT_AND_AVL_CCDI2_TXT_SDM = 3
	PSCVCP_TM8100_TXT_AND_AVL_CCDI2_GPS_SDM = 4
End Enum
Public Enum pscvcr_diallingType_t
	PSCVCR_BUFFERED_DIALLING = 0
	PSCVCR_FREEFORM_DIALLING = 1
End Enum
Public Enum pscvcs_groupType_t
	PSCVCS_SCANNING_GROUP = 0
	PSCVCS_VOTING_GROUP = 1
End Enum
Public Enum pscvcs_scanType_t
	PSCVCS_STANDARD_SCANNING = 0
	PSCVCS_FLEXI_SCANNING = 1
	PSCVCS_INZONE_SCANNING = 2
	PSCVCS_TALKGROUP_SCANNING = 3
End Enum
''' <summary>
''' Radio Band
''' </summary>
Public Enum pcapps_radiobands_t
	''' <summary>
	''' Only the first member has an explicit value and the rest count up by one, so B1 is 1 and HB
	''' is 12. Inserting a member in the middle shifts every later value.
	''' </summary>
	PCAPPS_A4 = 0
	PCAPPS_B1
	PCAPPS_C0
	PCAPPS_D1
	PCAPPS_G2
	PCAPPS_H5
	PCAPPS_H6
	PCAPPS_H7
	PCAPPS_K5
	PCAPPS_H4
	PCAPPS_L3
	PCAPPS_C2
	PCAPPS_HB
End Enum

Public Enum pd_ipAddrAllocation_t
	PD_IP_STATIC_ALLOCATION = 0
	PD_IP_DYNAMIC_ALLOCATION = 1
End Enum

''' <summary>
''' Each value is the version number minus one, so PD_SNDCP_VERSION_2 is 1.
''' </summary>
Public Enum pd_sndcpVersion_t
	PD_SNDCP_VERSION_1 = 0
	PD_SNDCP_VERSION_2 = 1
End Enum
