Imports XpaCore

' Names of the schema that this tier's modules use. Item numbers and field names are those of the
' data schema's tables, of the items other code reads the same fields from, or the numbers the
' names carry; an enum known under another name takes its members' values. Names with no schema
' value are numbered from 30101, apart from every schema value.

#Region "Mapping IDs"

''' <summary>
''' The mapping IDs of this tier's derived fields (700 to 799), on which TransformToUI and
''' TransformFromUI dispatch.
''' </summary>
Friend Enum MapID
    ''' <summary>
    ''' Members are fixed numbers, not positions. The list skips values such as 704 to 720, 726,
    ''' 727, 730 and 731, so a new ID needs a free number in 700 to 799, not the previous member
    ''' plus one. It is the number, not the member's place or its name ending (_LM, _TF, _XFM), that
    ''' the dispatch compares.
    ''' </summary>
    TIER_TO_TIER = 701
    TIER_T8200_ID = 702
    TIER_FROM_OTHER_FIELD = 703
    ''' <summary>
    ''' SCAN_GROUP_FREQUENCY_USAGE_LM (721) and SYSTEM_LIST_FREQUENCY_USAGE_LM (722) are separate
    ''' IDs. Each needs its own case where the transforms dispatch on the ID.
    ''' </summary>
    SCAN_GROUP_FREQUENCY_USAGE_LM = 721
    SYSTEM_LIST_FREQUENCY_USAGE_LM = 722
    CHANNEL_PROFILE_TX_GROUP_CALL_MESSAGELIST = 723
    CHANNEL_PROFILE_LONE_WORKER_STATUS_MESSAGELIST = 724
    ''' <summary>
    ''' The network IDs run 725, 728, 729, 732 and 733, with gaps between them. Items such as
    ''' NETWORK_WCAI_NT_PROTOCOL_SET (774) and NETWORK_INHIBIT_ID_LIST (795) also start with
    ''' NETWORK_ but sit far from this group, so a name's prefix says nothing about its number.
    ''' </summary>
    NETWORK_RX_TX_NAC_LM = 725
    NETWORK_SET_SIGNALLING_POINTER = 728
    NETWORK_TRANSMISSION_SEQUENCES = 729
    NETWORK_CHANNEL_SPACING = 732
    NETWORK_WCAI_POOL = 733
    SCANGROUP_PRIORITY_CHANNEL_XFM = 734
    ZONE_INCLUDE_CHANNEL_XFM = 735
    RADIO_PARAMETERS_APCO_CAI_CCDI_SAP = 740
    CHANNEL_BIRDIE_CHANNEL_LM = 741
    TRUNKED_CHAN_ID_LIST_FREQUENCY_SET = 743
    DMO_MODE_FORCES_TX_ONLY_MODE = 744
    KMF_PROFILE_NO_MIGRATION = 746
    RF_TX_ONLY_INPUT = 747
    REPEATER_INPUT_FREQ = 748
    REPEATER_SET_NAC_REUSE = 749
    ''' <summary>
    ''' The programmable I/O IDs fill 750 to 759 except 754. PIO_DIGITAL_IO_AFFECTS_1 (753) and
    ''' PIO_ACTION_BUTTON_AFFECTS_1 (755) are IDs of their own, not aliases of
    ''' PIO_ACTION_BUTTON_AFFECTS (750), so each reaches a different case.
    ''' </summary>
    PIO_ACTION_BUTTON_AFFECTS = 750
    PIO_DIGITAL_IO_LM = 751
    PIO_DIGITAL_IO_PIN_NAME_TF = 752
    PIO_DIGITAL_IO_AFFECTS_1 = 753
    PIO_ACTION_BUTTON_AFFECTS_1 = 755
    PIO_BCD_EVENTS = 756
    ''' <summary>
    ''' The 12 and 24 hook switch IDs differ by one (757, 758), and their names differ only in that
    ''' number.
    ''' </summary>
    PIO_HOOK_SWITCH_12_LM = 757
    PIO_HOOK_SWITCH_24_LM = 758
    PIO_AUDIO_IO_AFFECTS = 759
    CHANNEL_PROFILE_PHONE_CALL_LIST_LM = 760
    SCANGROUP_WCAI_PRIORITY_CHANNEL_XFM = 770
    CONTROL_CHANNELS_LIST_LM_TF = 773
    NETWORK_WCAI_NT_PROTOCOL_SET = 774
    TRUNKED_NETWORK_VIRTUAL_LIST_FROM_COMPONENTS_LM = 775
    ''' <summary>
    ''' 776 to 778 carry no member. The next free numbers after 775 therefore start there.
    ''' </summary>
    TM9000_NETWORK_PROFILE_KEYS = 779
    CONVENTIONAL_NETWORK_KEY_LABELS = 780
    CONVENTIONAL_INDIVIDUAL_UNIT_ALIAS = 781
    CONVENTIONAL_INDIVIDUAL_UNIT_KEY_LABELS = 782
    NETWORK_INHIBIT_ID_DIV = 783
    KMF_PROFILE_SET = 784
    TRUNKED_VIRTUAL_TYPE_II_SITE_SET = 785
    CAI_DESTINATION_ADDRESS_ID = 786
    USER_DATA_ENCRYPT_KEY = 787
    NETWORK_WCAI_AVAILABLE = 788
    CHANNEL_ADD_DELETE_INHIBIT_ID = 789
    NETWORK_WCAI_PROTOCOL_BACKGROUND_SCAN = 790
    NETWORK_INHIBIT_ID_LIST = 795
    KMF_ADDRESS_TF = 796
    CAI_IP_ADDRESS = 797
    ''' <summary>
    ''' PPP_IP_ADDRESS_FROM_DB and PPP_IP_ADDRESS_TO_DB share 798, so they are one value. A Case for
    ''' either name matches both. A value of 798 cannot say which name was meant, and converting 798
    ''' to text may give either name. Any difference between the two directions has to come from
    ''' which transform is running, not from the ID.
    ''' </summary>
    PPP_IP_ADDRESS_FROM_DB = 798
    PPP_IP_ADDRESS_TO_DB = 798
    ''' <summary>
    ''' The MDT pair shares 799, the top of the 700 to 799 range, in the same way the PPP pair
    ''' shares 798. Any ID added after it would fall outside that range.
    ''' </summary>
    MDT_IP_ADDRESS_FROM_DB = 799
    MDT_IP_ADDRESS_TO_DB = 799
End Enum

#End Region

#Region "Item numbers"

''' <summary>
''' Item numbers that the modules name unqualified.
''' </summary>
Friend Module SchemaItems
    ''' <summary>
    ''' These are typed Integer, so they go straight into Integer item number parameters and compare
    ''' with plain numbers. DSDBM_NETWORK (21) has the same value as ItemNumbers.CHANNELPROFILES,
    ''' DatabaseItemNumber.System and OtherGenerationMembers.DB021_NETWORK. Whichever name the
    ''' caller picks, the same item is reached.
    ''' </summary>
    Public Const DSDBM_NETWORK As Integer = 21
    ''' <summary>
    ''' 200 is shared with ItemNumbers.DSDBM_NETWORKS_APCO, DatabaseItemNumber.Zone,
    ''' NoPartitionsource.ZoneBasics, TM9000Items.ItemNETWORK and
    ''' OtherGenerationMembers.DB200_CHANNEL_TRUNKING. The names differ but the number is one.
    ''' </summary>
    Public Const DSDBM_CHANNEL_PROFILES As Integer = 200
    Public Const DSDBM_APCO_PHASE2_TRUNKED As Integer = 229
    ''' <summary>
    ''' 230 recurs in ItemNumbers.DSDBM_NETWORKS_APCO_TRUNKED,
    ''' DatabaseItemNumber.DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE, TM9000Items.ItemNETWORKCHANNELMAP
    ''' and OtherGenerationMembers.DB230_CHANNEL_CONVENTIONAL and DSDBM_ITEM_PROGRAMMED_UIDS.
    ''' DSDBM_APCO_PHASE2_TRUNKED sits just below it at 229.
    ''' </summary>
    Public Const DSDBM_APCO_TRUNKED As Integer = 230
    Public Const DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST As Integer = 231
    ''' <summary>
    ''' 233 is also NoPartitionsource.KmfParticipantProfiles and
    ''' OtherGenerationMembers.DSDBM_ITEM_DTMF_SEQUENCES.
    ''' </summary>
    Public Const DSDBM_APCO_KMF As Integer = 233
    ''' <summary>
    ''' Unlike its neighbours, this one is typed as the library enum rather than Integer. It passes
    ''' without conversion where a dsdbm_items_main is expected, and its number is whatever
    ''' ditm_channels holds in that library.
    ''' </summary>
    Public Const DSDBM_ITEMS_MAIN_CHANNELS As XpaCore.dsdbm_items_main = XpaCore.dsdbm_items_main.ditm_channels
    ''' <summary>
    ''' 34 is also ItemNumbers.DSDBM_SITES and OtherGenerationMembers.DSDBM_ITEM_MODE. The field
    ''' names read from that item are in DSDBM_SITES_FieldNames.
    ''' </summary>
    Public Const DSDBM_ITEMS_RADIO As Integer = 34
    ''' <summary>
    ''' 1119 equals OtherGenerationMembers.DB1119_ZONE_TX_PROFILES. 1123 on the next line equals
    ''' ItemNumbers.DSDBM_SCAN_CHANNEL_LIST and DB1123_TRUNKED_CHANNEL_LIST.
    ''' </summary>
    Public Const DSDBM_ZONE As Integer = 1119
    Public Const DSDBM_ZONE_CHANNELS As Integer = 1123
    ''' <summary>
    ''' 1330 is also ItemNumbers.DSDBM_NETWORKS_APCO_TRUNKED_ACL_PROFILE_VIEW. Its field is named in
    ''' DSDBM_NETWORKS_APCO_TRUNKED_ACL_PROFILE_VIEW_FieldNames. 1331 follows it.
    ''' </summary>
    Public Const DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKED_PROFILES As Integer = 1330
    Public Const DSDBM_APCO_VIRTUAL_TRUNKED_CHANNEL_ID_LIST As Integer = 1331
    ''' <summary>
    ''' This Integer takes its number from a member of the library's dsdbm_items_head. It follows
    ''' that library's numbering rather than a number fixed here.
    ''' </summary>
    Public Const DSDBM_ITEMS_DC_MORE_MENU_MAIN As Integer = Garteno.DataSchema.dsdbm_items_head.DSDBM_IDLE_DISPLAY_BEHAVIOUR
    ''' <summary>
    ''' This is the same library member as OtherGenerationMembers.DSDBM_APCO_MENU, so the two
    ''' constants are always equal.
    ''' </summary>
    Public Const DSDBM_ITEMS_DCKEY As Garteno.DataSchema.dsdbm_items_head = Garteno.DataSchema.dsdbm_items_head.DSDBM_MENU_STRUCTURE_APCO
    ''' <summary>
    ''' CType on a literal builds a dsdbm_items_main value that the enum need not name. 16 is also
    ''' dsdbItems_t.dsdbItemProgGroup and OtherGenerationMembers.DSDBM_ITEM_REPEATER_ID. The 1016 of
    ''' Item_OneKeySystemScan equals DB1016_SCAN_LIST, which is typed dsdbm_items_head instead.
    ''' </summary>
    Public Const Item_Scan As XpaCore.dsdbm_items_main = CType(16, XpaCore.dsdbm_items_main)
    Public Const Item_OneKeySystemScan As XpaCore.dsdbm_items_main = CType(1016, XpaCore.dsdbm_items_main)

    ' Values.
    Public Const FIRST_RECORD As Integer = 1
    ''' <summary>Record numbers count from 1 where the stored references count from 0.</summary>
    Public Const GlobalIdRecordOffset As Integer = 1
    ''' <summary>
    ''' CPSSFalse/CPSSTrue, enumNO/enumYES, YesNo, Enum_Global and pcapps_apco_enablement_e all use
    ''' 0 for no and 1 for yes. A field written through one of these names compares equal when read
    ''' back through another.
    ''' </summary>
    Public Const CPSSFalse As Integer = 0
    Public Const CPSSTrue As Integer = 1
    Public Const enumNO As Integer = 0
    Public Const enumYES As Integer = 1
    ''' <summary>
    ''' These two follow the library's dsdbm_enable_t rather than a literal 0 and 1. They keep
    ''' matching what the library writes even where enumNO and enumYES would not.
    ''' </summary>
    Public Const DSDBM_ENABLE_NO As Integer = Garteno.DataSchema.dsdbm_enable_t.DSDBM_DISABLED
    Public Const DSDBM_ENABLE_YES As Integer = Garteno.DataSchema.dsdbm_enable_t.DSDBM_ENABLED
    ''' <summary>
    ''' The same library member backs ProfileType.Trunked,
    ''' dsdbm_modulationType_t.DSDBM_MODULATION_APCO and dsdbm_network_mod_t.DSDBM_NWMT__TRUNKING. A
    ''' modulation type field that equals one of them equals all four.
    ''' </summary>
    Public Const DSDBM_NETWORK_MODULATION_TYPE_APCO As Integer = XpaCore.cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK
    Public Const DSDBM_TRUNKING_KEY_VALUE_TEA_KEYING As Integer = XpaCore.dsdbm_trunkingKey_t.DSDBM_TRUNKING_KEY_VALUE_TEA_KEYING
    ''' <summary>
    ''' Converting the library's function key member to Integer lets a stored Integer field be
    ''' compared with it without a cast at the call site.
    ''' </summary>
    Public Const DSDBM_TRUNKED_PHONE_CALL_FUNCTION_VALUE As Integer = XpaCore.pcapps_functionKey_t.PCAPPS_FK_APCO_PHONE_CALL
    ''' <summary>The mode of the menu entry point (1, as the other menu checks use).</summary>
    Public Const APPLICATION_PACKAGE_2 As Short = 1
    ''' <summary>The annunciator of record 16, as the database upgrade sets it.</summary>
    Public Const Priority_Scan_Via_Top_Button As Integer = 7
    ''' <summary>
    ''' TRADITIONAL_SCAN_GROUP_NUMBER comes from the same 3-way assignment enum as
    ''' dscon_3WaySelectorValue_t.DSCON_3WAYSLCT_NETWORK_REPEATER_LOCK. Typed Integer, it compares
    ''' directly with a stored selector value.
    ''' </summary>
    Public Const TRADITIONAL_SCAN_GROUP_NUMBER As Integer = XpaCore.iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_SCANNING
End Module

''' <summary>
''' Item numbers of the channel profile screens.
''' </summary>
Friend Enum ItemNumbers
    ''' <summary>
    ''' The members are not in numeric order, and several repeat numbers named elsewhere under other
    ''' names. Go by the value when matching an item against SchemaItems or DatabaseItemNumber. The
    ''' fields of GroupMembers (1018) are in DSDBM_GROUP_MEMBERS_FieldNames.
    ''' </summary>
    GroupMembers = 1018
    ''' <summary>
    ''' Two numbers here are shared with SchemaItems. CHANNELPROFILES is 21, the same as
    ''' SchemaItems.DSDBM_NETWORK. DSDBM_NETWORKS_APCO is 200, the same as
    ''' SchemaItems.DSDBM_CHANNEL_PROFILES. eChannelProfilesFieldNames lists fields for both items.
    ''' </summary>
    CHANNELPROFILES = 21
    DSDBM_NETWORKS_APCO = 200
    ''' <summary>
    ''' The emergency settings item (53) has its fields in DSDBM_NETWORK_EMERG_FieldNames.
    ''' </summary>
    DSDBM_NETWORKS_APCO_EMERG = 53
    ''' <summary>
    ''' 209 has its fields in DSDBM_NETWORKS_APCO_INHIBITS_FieldNames. The same number is
    ''' OtherGenerationMembers.DSDBM_ITEM_HOME_NET.
    ''' </summary>
    DSDBM_NETWORKS_APCO_INHIBITS = 209
    DSDBM_NETWORKS_APCO_TRUNKED = 230
    DSDBM_NETWORKS_APCO_TRUNKED_ACL_PROFILE_VIEW = 1330
    ''' <summary>
    ''' Both DSDBM_NETWORKS_APCO_VIRTUAL_INHIBITS_FieldNames and
    ''' DSDBM_NETWORKS_APCO_VIRTUAL_INHIBIT_LIST_FieldNames name fields of this item (1204). The
    ''' source ID string is the same in both.
    ''' </summary>
    DSDBM_NETWORKS_APCO_VIRTUAL_INHIBITS = 1204
    ''' <summary>
    ''' 5 is also OtherGenerationMembers.DB005_CHANNEL and DSDBM_ITEM_CHANNEL. Its fields are in
    ''' DSDBM_NETWORKS_CHANNEL_FieldNames.
    ''' </summary>
    DSDBM_NETWORKS_CHANNEL = 5
    ''' <summary>
    ''' 237 has its fields in DSDBM_NETWORK_REPEAT_ON_FieldNames. The next number, 238, is
    ''' OtherGenerationMembers.DSDBM_ITEM_TERMINAL_REPEATER_CHANNELS.
    ''' </summary>
    DSDBM_NETWORK_REPEAT_ON_NAC = 237
    DSDBM_SCAN_CHANNEL_LIST = 1123
    DSDBM_SITES = 34
    TRUNKED_SITELIST = 213
End Enum

''' <summary>
''' Item numbers of the database log, the data settings and the trunked systems.
''' </summary>
Friend Enum DatabaseItemNumber
    ''' <summary>
    ''' 9 is also OtherGenerationMembers.DSDBM_ITEM_SERIAL.
    ''' </summary>
    DSDBM_DATA_APCO_CAI_CCDI = 9
    ''' <summary>
    ''' System (21) and Zone (200) carry the same numbers as ItemNumbers.CHANNELPROFILES and
    ''' ItemNumbers.DSDBM_NETWORKS_APCO. Only the value counts when they are compared.
    ''' </summary>
    System = 21
    Zone = 200
    ''' <summary>
    ''' This member carries a field's name, and the value is an item number: 230, the same as
    ''' SchemaItems.DSDBM_APCO_TRUNKED. The field of that name is
    ''' SchemaFields.DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE.
    ''' </summary>
    DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE = 230
    Network = 236
    DSDBM_TASK_PROGRAMMING = 224
    ''' <summary>
    ''' The log items are consecutive (149, 150, 151). The virtual task log is 1149, a number of its
    ''' own rather than an offset computed from 149.
    ''' </summary>
    DSDBM_CURRENT_LOG = 149
    DSDBM_TASK_AND_SKF_LOG = 150
    DSDBM_LOG_ENTITIES = 151
    DSDBM_TASK_AND_SKF_LOG_VIRTUAL = 1149
End Enum

''' <summary>
''' Items read from the provider itself rather than from a partition of the radio.
''' </summary>
Friend Enum NoPartitionsource
    ''' <summary>
    ''' These two numbers also name other items: 233 is SchemaItems.DSDBM_APCO_KMF and 200 is
    ''' SchemaItems.DSDBM_CHANNEL_PROFILES.
    ''' </summary>
    KmfParticipantProfiles = 233
    ZoneBasics = 200
End Enum

Friend Enum dsdbItems_t
    ''' <summary>
    ''' 16 is also SchemaItems.Item_Scan and OtherGenerationMembers.DSDBM_ITEM_REPEATER_ID.
    ''' </summary>
    dsdbItemProgGroup = 16
End Enum

Namespace Global.Types

    ''' <summary>
    ''' Item numbers of the encryption and network screens.
    ''' </summary>
    Friend Enum TM9000Items
        ''' <summary>
        ''' Declared in Global.Types, so outside that namespace callers reach it as
        ''' Types.TM9000Items unless Types is imported. 21 and 200 repeat SchemaItems.DSDBM_NETWORK
        ''' and DSDBM_CHANNEL_PROFILES.
        ''' </summary>
        ItemNETWORKS450 = 21
        ItemADVANCEDLABELS = 73
        ItemNETWORK = 200
        ItemTALKGROUPMEMBER = 202
        ItemENCRYPTIONKEYLABEL = 222
        ItemENCRYPTIONKEYLABELPOINTERS = 223
        ''' <summary>
        ''' ItemDemoKeyID and ItemENCRYPTIONKEYLABELPOINTERS share 223. In a Select Case only the
        ''' first Case listing 223 runs, and converting 223 to text may give either name.
        ''' </summary>
        ItemDemoKeyID = 223
        ItemNETWORKCHANNELMAP = 230
        ''' <summary>
        ''' 1200 appears only in this enum.
        ''' </summary>
        ItemTALKGROUPMEMBERPICORECNUM = 1200
    End Enum

    ''' <summary>
    ''' The alpha label types of the encryption key labels: the key list and a key.
    ''' </summary>
    Friend Enum AdvancedLabelType
        ''' <summary>
        ''' Both members follow the library's dsdbm_alphaLabelType_t, so they match the label type
        ''' stored in an alpha label record.
        ''' </summary>
        ALTTalkGroupVirtual = Garteno.DataSchema.dsdbm_alphaLabelType_t.DSDBM_ALT_APCO_KEY_LIST
        ALTMemberId = Garteno.DataSchema.dsdbm_alphaLabelType_t.DSDBM_ALT_APCO_KEYID
    End Enum

End Namespace

#End Region

#Region "Field values"

''' <summary>
''' The format of the Type 99 tone tables.
''' </summary>
Friend Enum pcapps_t99tableformat_t
    ''' <summary>
    ''' A variable of this type that is never set holds 0, which is PCAPPS_T99_MOTOROLA, not COMNET.
    ''' </summary>
    PCAPPS_T99_MOTOROLA = 0
    PCAPPS_T99_COMNET = 1
End Enum

''' <summary>
''' The kind of a scan group member (DSDBM_GROUP_MEMBER_TYPE), as the group types of
''' pscvcs_groupType_t: scanning 0, voting 1.
''' </summary>
Friend Enum dsdbm_scanGroupMember_t
    ''' <summary>
    ''' Both values are taken from the group type enum. A member record's kind compares equal to the
    ''' group type it was copied from.
    ''' </summary>
    dsdbm_sgmt_scan = T8200.pscvcs_groupType_t.PSCVCS_SCANNING_GROUP
    dsdbm_sgmt_vote = T8200.pscvcs_groupType_t.PSCVCS_VOTING_GROUP
End Enum

''' <summary>
''' The trunking key a trunked profile works with (DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE): a
''' general (clear) key or a profile (encrypted) key, as dsdbm_trunkingKey_t numbers them.
''' </summary>
Friend NotInheritable Class trunkingKeyType_t
    ''' <summary>
    ''' A class of constants rather than an enum: trunkingKeyType_t.generalKey reads like an enum
    ''' member but is already a dsdbm_trunkingKey_t. It goes straight into variables and parameters
    ''' of that type without conversion.
    ''' </summary>
    Public Const generalKey As dsdbm_trunkingKey_t = dsdbm_trunkingKey_t.KeyClear
    Public Const profileKey As dsdbm_trunkingKey_t = dsdbm_trunkingKey_t.KeyEncrypted
End Class

''' <summary>
''' The key types the messenger's trunking key checks take and answer; none is no key at all.
''' </summary>
Friend NotInheritable Class key_t
    ''' <summary>
    ''' -1 is cast into dsdbm_trunkingKey_t to mean "no key". The library enum need not name it, so
    ''' converting it to text gives the number rather than a member name.
    ''' </summary>
    Public Const ttk_key_type_none As dsdbm_trunkingKey_t = CType(-1, dsdbm_trunkingKey_t)
    ''' <summary>
    ''' This has the same value as trunkingKeyType_t.profileKey (KeyEncrypted). A key check's answer
    ''' can be compared with either constant.
    ''' </summary>
    Public Const ttk_key_type_is_profile As dsdbm_trunkingKey_t = dsdbm_trunkingKey_t.KeyEncrypted
End Class

''' <summary>
''' The modulation type of a channel profile, as cpapcv_networkModulationType_t numbers it.
''' </summary>
Friend Enum ProfileType
    ''' <summary>
    ''' Trunked follows the library member that SchemaItems.DSDBM_NETWORK_MODULATION_TYPE_APCO also
    ''' uses. LTR is a fixed number of its own, so a stored modulation type matches it only where
    ''' that number was stored.
    ''' </summary>
    Trunked = XpaCore.cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK
    LTR = 30101
End Enum

''' <summary>
''' The modulation types the site lists check, as 018's names give them.
''' </summary>
Friend Enum dsdbm_modulationType_t
    ''' <summary>
    ''' This holds the same value as ProfileType.Trunked and
    ''' dsdbm_network_mod_t.DSDBM_NWMT__TRUNKING.
    ''' </summary>
    DSDBM_MODULATION_APCO = cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK
End Enum

''' <summary>
''' YesNo and Enum_Global repeat 0 and 1. In each, a variable that is never set holds No or enumNO.
''' </summary>
Friend Enum YesNo
    No = 0
    Yes = 1
End Enum

Friend Enum Enum_Global
    enumNO = 0
    enumYES = 1
End Enum

''' <summary>
''' Disable_enable has no enabled member. Any value but 0 matches no name here, and a variable that
''' is never set is Disable.
''' </summary>
Friend Enum Disable_enable
    Disable = 0
End Enum

''' <summary>
''' EnableDisable_t names only the enabled state, taken from dsdbm_enable_t.
''' SchemaItems.DSDBM_ENABLE_YES comes from the same library member and equals it.
''' </summary>
Friend Enum EnableDisable_t
    DSDBM_ENABLE_STATE_ENABLED = Garteno.DataSchema.dsdbm_enable_t.DSDBM_ENABLED
End Enum

''' <summary>
''' These are the same 0 and 1 as enumNO and enumYES.
''' </summary>
Friend Enum pcapps_apco_enablement_e
    PCAPPS_APCO_DISABLED = 0
    PCAPPS_APCO_ENABLED = 1
End Enum

''' <summary>
''' A variable of pcos_dsdbm_boolean_t that is never set equals its only member,
''' pcos_dsdbm_boolean_false.
''' </summary>
Friend Enum pcos_dsdbm_boolean_t
    pcos_dsdbm_boolean_false = 0
End Enum

''' <summary>
''' false 0 and true 1 match CPSSFalse and CPSSTrue.
''' </summary>
Friend Enum enum_Common_Boolean_CntrlState_t
    enum_Common_Boolean_CntrlState_false = 0
    enum_Common_Boolean_CntrlState_true = 1
End Enum

''' <summary>
''' The tone enable values use the same 0 and 1.
''' </summary>
Friend Enum dsdtones_enable_t
    DSD_TONES_ENABLE_NO = 0
    DSD_TONES_ENABLE_YES = 1
End Enum

Friend Enum ddsadj_disable_t
    ''' <summary>
    ''' Despite the type's name, its only member is the enabled state, 1. A variable that is never
    ''' set holds 0, which this enum does not name.
    ''' </summary>
    DDSADJ_ENABLE = 1
End Enum

''' <summary>
''' 0 is the disabled value, and a variable that is never set holds it.
''' </summary>
Friend Enum dsdbm_proceedToTalkToneEnable_t
    dsdbm_proceedToTalkToneDisabled = 0
End Enum

''' <summary>
''' 0 names the disabled emergency type, so a record whose field was never set reads as disabled.
''' </summary>
Friend Enum afrmEmergency_List
    cpaEMTYPE_DISABLED = 0
End Enum

''' <summary>
''' Values of the signalling fields of a channel (the _t9k fields); 0 is off, as
''' pcapps_signalOnPttPress_t numbers it.
''' </summary>
Friend Enum Signallingonpttpress_t9k_values
    ''' <summary>
    ''' The press value follows the library's NONE member. The other off values of the _t9k fields
    ''' (include, release, TX cycling) are a literal 0.
    ''' </summary>
    cpapss_infDisable_c = XpaCore.pcapps_signalOnPttPress_t.PCAPPS_SIGNAL_ON_PTT_PRESS_NONE
End Enum

Friend Enum Includepttsignallingwithptt_t9k_values
    ''' <summary>
    ''' The off value here is 0.
    ''' </summary>
    cpapss_infDisable_c = 0
End Enum

Friend Enum Signallingonpttrelease_t9k_values
    ''' <summary>
    ''' 0 is off. cpapss_onPTTReleaseSilence_c is a fixed number of its own, so release values are
    ''' checked against these two names.
    ''' </summary>
    cpapss_onPTTReleaseDisable_c = 0
    cpapss_onPTTReleaseSilence_c = 30102
End Enum

Friend Enum SibtTxCyclingEnabled_t9k_values
    ''' <summary>
    ''' The TX cycling off value is 0, the same as the other _t9k off values.
    ''' </summary>
    cpapss_ttxcDisable_c = 0
End Enum

''' <summary>
''' The radio bands as their band limits name them (pcapps_radiobands_t).
''' </summary>
Friend Enum DSDBM_BAND_ENUM
    ''' <summary>
    ''' Both bands follow pcapps_radiobands_t. They compare equal to a band read through that
    ''' library enum.
    ''' </summary>
    DSDBM_BAND_K5 = XpaCore.pcapps_radiobands_t.PCAPPS_K5
    DSDBM_BAND_H4 = XpaCore.pcapps_radiobands_t.PCAPPS_H4
End Enum

''' <summary>
''' 0 names no quick access menu.
''' </summary>
Friend Enum DSDBM_CONV_QUICK_ACCESS
    DSDBM_CONV_QUICK_ACCESS_NONE = 0
End Enum

Friend Enum DSDBM_CONV_LSK_ACCESS
    ''' <summary>
    ''' This value is a fixed number of its own.
    ''' </summary>
    DSDBM_CONV_LSK_DIA_SQUELCH = 30103
End Enum

''' <summary>
''' The emergency channel types (pscvem_*): the current channel 0, a dedicated channel 1.
''' </summary>
Friend Enum pscvem_emergencyChannelType_t
    ''' <summary>
    ''' The same 0 and 1 split is used by enum_Neworking_channelType_t, with 0 as assignable and 1
    ''' as dedicated.
    ''' </summary>
    pscvem_emChannelTypeRetAssign = 0
    pscvem_emChannelTypeDedicated = 1
End Enum

Friend Enum pscvem_callInAddress_t
    ''' <summary>
    ''' These call-in address values are fixed numbers of their own.
    ''' </summary>
    pscvem_callInAddress_Telephone = 30104
    pscvem_callInAddress_Uni_PstnReroute = 30105
End Enum

''' <summary>
''' The default transmit channel of a scan group (Scandefaulttxchannel_t9k).
''' </summary>
Friend Enum pscvcs_scanDefaultTxChannel_t
    ''' <summary>
    ''' Priority 1 and priority 2 are adjacent numbers, but each is a fixed value, not an index into
    ''' a priority list.
    ''' </summary>
    pscvcs_scanDefaultTxChannel_priority1 = 30106
    pscvcs_scanDefaultTxChannel_priority2 = 30107
End Enum

''' <summary>
''' Scan types of a group (ScanType), as pscvcs_scanType_t numbers them.
''' </summary>
Friend Enum pcapps_groupFlexiScanType
    ''' <summary>
    ''' FLEXSCAN_TALKGROUP and scanType_t.UICHWM_SCAN_TYPE_TGNAME come from the same library member
    ''' (PSCVCS_TALKGROUP_SCANNING), so they are equal.
    ''' </summary>
    PCAPPS_GRP_SCAN_FLEXSCAN_GENERAL = Garteno.DataSchema.pscvcs_scanType_t.PSCVCS_STANDARD_SCANNING
    PCAPPS_GRP_SCAN_FLEXSCAN_TALKGROUP = Garteno.DataSchema.pscvcs_scanType_t.PSCVCS_TALKGROUP_SCANNING
End Enum

Friend Enum scanType_t
    ''' <summary>
    ''' In-zone and talkgroup scanning are both read from pscvcs_scanType_t, the same as the enum
    ''' above.
    ''' </summary>
    UICHWM_SCAN_TYPE_ZONE = Garteno.DataSchema.pscvcs_scanType_t.PSCVCS_INZONE_SCANNING
    UICHWM_SCAN_TYPE_TGNAME = Garteno.DataSchema.pscvcs_scanType_t.PSCVCS_TALKGROUP_SCANNING
End Enum

Friend Enum dsdbm_scanType_t9k_t
    ''' <summary>
    ''' The group scan of this tier follows the library's flexi scanning member.
    ''' </summary>
    dsdbm_scanType_t9kGroupScan = Garteno.DataSchema.pscvcs_scanType_t.PSCVCS_FLEXI_SCANNING
End Enum

Friend Enum cpscan_scanType_t
    ''' <summary>
    ''' The dynamic scan type is a fixed number of its own.
    ''' </summary>
    cpscan_SCANTYPE_DYNAMIC = 30108
End Enum

Friend Enum pcapps_lskSelections
    ''' <summary>
    ''' The four LSK selections are consecutive fixed numbers.
    ''' </summary>
    PCAPPS_LSK_TALKGROUP_SCROLL = 30109
    PCAPPS_LSK_IND_CALL = 30110
    PCAPPS_LSK_LONE_WORKER_ACTIVITY = 30111
    PCAPPS_LSK_MANNED_REPEATER = 30112
End Enum

Friend Enum pcapps_dcpcvd_dataMode_t
    ''' <summary>
    ''' The packet data mode is a fixed number.
    ''' </summary>
    pcapps_dcpcvd_dataMode_packet = 30113
End Enum

Friend Enum cpapcv_p25_network_signallingType_t
    ''' <summary>
    ''' The CAI signalling type is a fixed number.
    ''' </summary>
    cpapcv_p25_network_signallingType_CAI = 30114
End Enum

''' <summary>
''' The network types of the older schema, as cpcvnw_networkType_t and
''' cpapcv_networkModulationType_t number them.
''' </summary>
Friend Enum dsdbm_protocolType_t
    ''' <summary>
    ''' The two-tone member and dsdbm_signalingType_t.dsdbm_signalingTypeDualToneSingleFrequency
    ''' share the library's T99 network member, so the two compare equal.
    ''' </summary>
    dsdbm_protocolTypeTwoToneSignalling99_2_2Tone = XpaCore.cpcvnw_networkType_t.CPCVNW_T99_NETWORK
    dsdbm_protocolTypeMDC1200 = XpaCore.cpcvnw_networkType_t.CPCVNW_MDC1200_NETWORK
End Enum

Friend Enum dsdbm_signalingType_t
    ''' <summary>
    ''' This has the same value as
    ''' dsdbm_protocolType_t.dsdbm_protocolTypeTwoToneSignalling99_2_2Tone.
    ''' </summary>
    dsdbm_signalingTypeDualToneSingleFrequency = XpaCore.cpcvnw_networkType_t.CPCVNW_T99_NETWORK
End Enum

Friend Enum dsdbm_network_mod_t
    ''' <summary>
    ''' This is the P25 trunked member again, equal to ProfileType.Trunked.
    ''' </summary>
    DSDBM_NWMT__TRUNKING = XpaCore.cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK
End Enum

Friend Enum dsdbm_networkModulation_t
    ''' <summary>
    ''' The PSK modulation is a fixed number.
    ''' </summary>
    DSDBM_NETWORK_MODULATION_PSK = 30115
End Enum

''' <summary>
''' The 2-tone alpha label types of the older schema.
''' </summary>
Friend Enum dsdbm_alphaLabel_Type_t
    ''' <summary>
    ''' The two 2-tone detection label types are consecutive fixed numbers.
    ''' </summary>
    DSDBM_ALPHA_LABEL_TYPE_2_TONE_DETECTION = 30116
    DSDBM_ALPHA_LABEL_TYPE_2_TONE_DETECTION2 = 30117
End Enum

Friend Enum dcdio_inputState_t
    ''' <summary>
    ''' These two input states are consecutive fixed numbers. The output state below continues the
    ''' sequence.
    ''' </summary>
    DCDIO_CONFIG_I_REPEATER = 30118
    DCDIO_CONFIG_I_ACTIVATE_REPEATER = 30119
End Enum

Friend Enum dcdio_outputState_t
    DCDIO_CONFIG_O_RADIO_IS_LEADER_IND = 30120
End Enum

Friend Enum ddbds_sgDisplayIndicator_t
    ''' <summary>
    ''' This display indicator is a fixed number.
    ''' </summary>
    DDS_SG_DISPLAY_INDICATOR_ALWAYS_GROUP_INFO = 30121
End Enum

Friend Enum ddsg_CalloutType_t
    ''' <summary>
    ''' This callout type is a fixed number. It is the kind of value held in
    ''' DSDBM_NETWORK_EMERG_FieldNames.CalloutType.
    ''' </summary>
    DSG_CALLOUT_TYPE_TONE = 30122
End Enum

Friend Enum ddsg_changestate_t
    ''' <summary>
    ''' 0 means no change. The conventional channel variant is a separate fixed number.
    ''' </summary>
    DDSG_CHANGESTATE_NONE = 0
    DDSG_CHANGESTATE_NONE_CONV_CHANNEL = 30123
End Enum

Friend Enum dscon_3WaySelectorValue_t
    ''' <summary>
    ''' Only the repeater lock member comes from the 3-way assignment enum, the same enum as
    ''' TRADITIONAL_SCAN_GROUP_NUMBER. The P25 trunk member is a fixed number and does not follow
    ''' that enum.
    ''' </summary>
    DSCON_3WAYSLCT_NETWORK_REPEATER_LOCK = XpaCore.iohp_portable3WayAssignment_t.DSDBM_3WAY_ASSIGN_NETWORK_REPEATER_MODE_LOCK
    DSCON_3WAYSLCT_P25_TRUNK = 30124
End Enum

Friend Enum dscon_baudRate_t
    ''' <summary>
    ''' The stored code is 2, not the rate itself. Comparing a field with 2400 would not match this
    ''' member.
    ''' </summary>
    DSCON_BAUDRATE_2400 = 2
End Enum

Friend Enum dssc_standardsCompliance_t
    ''' <summary>
    ''' The compliance value is a fixed number.
    ''' </summary>
    SSC_STANDARDS_COMPLIANCE_APCO_TIA = 30126
End Enum

Friend Enum dstcs_infraFailsoft_t
    ''' <summary>
    ''' Failsoft on is 1.
    ''' </summary>
    DSTCS_INFRA_FAILSOFT_ON = 1
End Enum

''' <summary>
''' Emergency settings of the older schema; the first value of each is off.
''' </summary>
Friend Enum enum_Airtime_Tx_Time_t
    ''' <summary>
    ''' Each enum in this group starts at 0 for off, except enum_Callout_Number_t, whose lowest
    ''' member is 1. A field that was never set therefore reads as off.
    ''' </summary>
    enum_Airtime_Tx_Time_cyclingoff = 0
End Enum

Friend Enum enum_Callout_Number_t
    ''' <summary>
    ''' One callout is 1. Unlimited is a fixed number of its own, not a count.
    ''' </summary>
    enum_Callout_Number_1 = 1
    enum_Callout_Number_Unlimited = 30127
End Enum

Friend Enum enum_Common_Time_t
    ''' <summary>
    ''' The value equals the number in the member's name.
    ''' </summary>
    enum_Common_Time_10000 = 10000
End Enum

Friend Enum enum_Cycling_Type_t
    ''' <summary>
    ''' The three cycling types are consecutive fixed numbers.
    ''' </summary>
    enum_Cycling_Type_indefinite = 30128
    enum_Cycling_Type_after_emergency = 30129
    enum_Cycling_Type_stop_after_x_total_tx_time = 30130
End Enum

Friend Enum enum_Emergency_Cycling_Mode_t
    enum_emerg_cycling_None = 0
End Enum

Friend Enum enum_Emergency_Post_Emergency_Action_t
    enum_Emergency_Post_Emergency_no_action = 0
End Enum

Friend Enum enum_Misc_EmergencyCycling
    enum_Misc_EmergencyCycling_disable = 0
End Enum

Friend Enum enum_Neworking_channelType_t
    ''' <summary>
    ''' Assignable 0 and dedicated 1 follow the same split as pscvem_emergencyChannelType_t.
    ''' </summary>
    enum_networking_channelType_assignable = 0
    enum_networking_channelType_dedicated = 1
End Enum

Friend Enum enum_Stealth_false_power_down_t
    ''' <summary>
    ''' The disable value is 0.
    ''' </summary>
    enum_stealth_false_power_down_disable = 0
End Enum

Friend Enum enum_miscrfparams_stoptxtime_t
    ''' <summary>
    ''' The stop TX time unit is a fixed number.
    ''' </summary>
    miscrfparams_stoptxtime_mins = 30131
End Enum

#End Region

#Region "Programmable I/O"

Partial Public Class clsProgIO

    ''' <summary>
    ''' The audio tap points, numbered as cpcmac_audioTap_t numbers them: TP00 is no tap, TP01 to
    ''' TP13 the receive nodes and TP17 to TP29 the transmit nodes.
    ''' </summary>
    Public Enum enmTapPoints
        ''' <summary>
        ''' Receive taps keep their node number (TP05 is R5). Transmit taps are offset by 16: TP19
        ''' is T3 (19 - 16 = 3) and TP29 is T13. Only the listed tap points exist, so TP06 or TP18,
        ''' for example, has no member.
        ''' </summary>
        TP00 = cpcmac_audioTap_t.CPCMAC_AUDIO_TAP_NONE
        TP01 = cpcmac_audioTap_t.CPCMAC_AUDIO_TAP_R1
        TP02 = cpcmac_audioTap_t.CPCMAC_AUDIO_TAP_R2
        TP03 = cpcmac_audioTap_t.CPCMAC_AUDIO_TAP_R3
        TP04 = cpcmac_audioTap_t.CPCMAC_AUDIO_TAP_R4
        TP05 = cpcmac_audioTap_t.CPCMAC_AUDIO_TAP_R5
        TP07 = cpcmac_audioTap_t.CPCMAC_AUDIO_TAP_R7
        TP10 = cpcmac_audioTap_t.CPCMAC_AUDIO_TAP_R10
        TP19 = cpcmac_audioTap_t.CPCMAC_AUDIO_TAP_T3
        TP20 = cpcmac_audioTap_t.CPCMAC_AUDIO_TAP_T4
        TP21 = cpcmac_audioTap_t.CPCMAC_AUDIO_TAP_T5
        TP24 = cpcmac_audioTap_t.CPCMAC_AUDIO_TAP_T8
        TP28 = cpcmac_audioTap_t.CPCMAC_AUDIO_TAP_T12
        TP29 = cpcmac_audioTap_t.CPCMAC_AUDIO_TAP_T13
    End Enum

    ''' <summary>
    ''' The audio tap types, as cpcmac_audioTapType_t numbers them.
    ''' </summary>
    Public Enum enmAudioIOTapType
        ''' <summary>
        ''' The five tap types follow the library's A to E members one for one.
        ''' </summary>
        A = cpcmac_audioTapType_t.CPCMAC_AUDIO_TAP_TYPE_A
        B = cpcmac_audioTapType_t.CPCMAC_AUDIO_TAP_TYPE_B
        C = cpcmac_audioTapType_t.CPCMAC_AUDIO_TAP_TYPE_C
        D = cpcmac_audioTapType_t.CPCMAC_AUDIO_TAP_TYPE_D
        E = cpcmac_audioTapType_t.CPCMAC_AUDIO_TAP_TYPE_E
    End Enum

    ''' <summary>
    ''' The unmute conditions of an audio tap, as cpcmac_audioTapUnmuteCondition_t numbers them.
    ''' </summary>
    Public Enum enmUnmuteCondition
        ''' <summary>
        ''' Each condition follows one library member. A stored unmute condition matches exactly the
        ''' member named for it.
        ''' </summary>
        OnPtt = cpcmac_audioTapUnmuteCondition_t.CPCMAC_PTT_XMT_GRANTED
        BusyDetect = cpcmac_audioTapUnmuteCondition_t.CPCMAC_BUSY_DETECTED
        BusyDetectSubaud = cpcmac_audioTapUnmuteCondition_t.CPCMAC_BUSY_DETECTED_AND_SUBAUD_DECODED
        RxMuteOpen = cpcmac_audioTapUnmuteCondition_t.CPCMAC_RADIO_AUDIO_UNMUTED
        ExceptOnPtt = cpcmac_audioTapUnmuteCondition_t.CPCMAC_EXCEPT_ON_PTT
        SpeakerUnmuted = cpcmac_audioTapUnmuteCondition_t.CPCMAC_USE_SPKR_AUDIO_MUTE
    End Enum

    ''' <summary>
    ''' The tap out of an audio path; open circuit is no tap point.
    ''' </summary>
    Public Enum enmTapOut
        ''' <summary>
        ''' OpenCircuit has the same value as TP00, so a path with no tap equals TP00 when compared
        ''' through either enum.
        ''' </summary>
        OpenCircuit = cpcmac_audioTap_t.CPCMAC_AUDIO_TAP_NONE
    End Enum

    ''' <summary>
    ''' The active state of a digital line, as the TM8100 tier's IDs number it.
    ''' </summary>
    Public Enum enmDigitalIOActiveState
        ''' <summary>
        ''' Undefined (2) lies outside the two electrical states. A value that is never set holds
        ''' ActiveLow, which is 0.
        ''' </summary>
        ActiveLow = 0
        ActiveHigh = 1
        Undefined = 2
    End Enum

    ''' <summary>
    ''' The direction of a digital line, as iogpio_assignation_t numbers it (0 unassigned).
    ''' </summary>
    Public Enum enmDigitalIODirection
        ''' <summary>
        ''' The direction follows iogpio_assignation_t. An unassigned line (0 per the summary)
        ''' equals neither member.
        ''' </summary>
        Input = iogpio_assignation_t.IOGPIO_LINE_INPUT
        Output = iogpio_assignation_t.IOGPIO_LINE_OUTPUT
    End Enum

    ''' <summary>
    ''' The signal type of an output, as the TM8100 tier's IDs number it (1 latching).
    ''' </summary>
    Public Enum enmSignalType
        ''' <summary>
        ''' Momentary is 0, so a signal type that is never set reads as momentary, whatever order
        ''' the members appear in.
        ''' </summary>
        Latching = 1
        Momentary = 0
    End Enum

    ''' <summary>
    ''' A variable that is never set indexes by channel, which is 0.
    ''' </summary>
    Public Enum enmBcdIdxType
        BCDIDX_CHANNEL = 0
        BCDIDX_ZONE = 1
    End Enum

End Class

''' <summary>
''' The programmable I/O limits: the digital pins (15, AUX_GPI1 to CH_GPIO1) and the audio paths (4).
''' </summary>
Friend NotInheritable Class Enums
    ''' <summary>
    ''' These are record counts, not last indexes. Four audio records and fifteen digital pin
    ''' records cover every programmable path and pin.
    ''' </summary>
    Friend Enum enmProgIoLimit
        ProgAudioIONumRecords = 4
        ProgDigitalIOPinsNumRecords = 15
    End Enum
End Class

#End Region

#Region "Field names"

''' <summary>
''' Field names that the modules name unqualified; each is the name of the field in the schema.
''' </summary>
Friend Module SchemaFields
    ''' <summary>
    ''' The string of each constant repeats its name, except ZoneId. The string is what a field
    ''' lookup matches, so changing a name here does not change the field it names.
    ''' </summary>
    Public Const ChannelNetworkIdUI As String = "ChannelNetworkIdUI"
    Public Const DSDBM_ANTI_CLONING_ENABLED As String = "DSDBM_ANTI_CLONING_ENABLED"
    Public Const DSDBM_APCO_KMF_PROFILE_ID As String = "DSDBM_APCO_KMF_PROFILE_ID"
    Public Const DSDBM_APCO_TRUNKED_ANNOUNCEMENT_GROUP_ID As String = "DSDBM_APCO_TRUNKED_ANNOUNCEMENT_GROUP_ID"
    Public Const DSDBM_APCO_TRUNKED_ANNOUNCEMENT_GROUP_ID_HEX As String = "DSDBM_APCO_TRUNKED_ANNOUNCEMENT_GROUP_ID_HEX"
    Public Const DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQUENCY As String = "DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQUENCY"
    Public Const DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI As String = "DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI"
    Public Const DSDBM_APCO_TRUNKED_CHANNEL_IDENTIFIER As String = "DSDBM_APCO_TRUNKED_CHANNEL_IDENTIFIER"
    Public Const DSDBM_APCO_TRUNKED_CHANNEL_LABEL As String = "DSDBM_APCO_TRUNKED_CHANNEL_LABEL"
    Public Const DSDBM_APCO_TRUNKED_CHANNEL_SPACING As String = "DSDBM_APCO_TRUNKED_CHANNEL_SPACING"
    Public Const DSDBM_APCO_TRUNKED_CHANNEL_SPACING_UI As String = "DSDBM_APCO_TRUNKED_CHANNEL_SPACING_UI"
    Public Const DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET As String = "DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET"
    Public Const DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET_UI As String = "DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET_UI"
    Public Const DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID As String = "DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID"
    Public Const DSDBM_APCO_TRUNKED_DYNAMIC_REGROUPING_ENABLE As String = "DSDBM_APCO_TRUNKED_DYNAMIC_REGROUPING_ENABLE"
    Public Const DSDBM_APCO_TRUNKED_DYN_REGROUPING_CHANNEL As String = "DSDBM_APCO_TRUNKED_DYN_REGROUPING_CHANNEL"
    Public Const DSDBM_APCO_TRUNKED_HOME_SYS_ID As String = "DSDBM_APCO_TRUNKED_HOME_SYS_ID"
    Public Const DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX As String = "DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX"
    Public Const DSDBM_APCO_TRUNKED_HOME_WACN_ID As String = "DSDBM_APCO_TRUNKED_HOME_WACN_ID"
    Public Const DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX As String = "DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX"
    Public Const DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE As String = "DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE"
    Public Const DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODE As String = "DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODE"
    Public Const DSDBM_APCO_TRUNKED_PHASE2_PROFILE_ID As String = "DSDBM_APCO_TRUNKED_PHASE2_PROFILE_ID"
    Public Const DSDBM_APCO_TRUNKED_PROFILE_ID As String = "DSDBM_APCO_TRUNKED_PROFILE_ID"
    Public Const DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE As String = "DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE"
    Public Const DSDBM_APCO_TRUNKED_SITE_LIST_ID As String = "DSDBM_APCO_TRUNKED_SITE_LIST_ID"
    Public Const DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL As String = "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL"
    Public Const DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL As String = "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL"
    Public Const DSDBM_APCO_VIRTUAL_PROTECTED_CALL_LIST_ID As String = "DSDBM_APCO_VIRTUAL_PROTECTED_CALL_LIST_ID"
    Public Const DSDBM_APCO_VIRTUAL_PROTECTED_SITE_LIST_ID As String = "DSDBM_APCO_VIRTUAL_PROTECTED_SITE_LIST_ID"
    Public Const DSDBM_APCO_VIRTUAL_PROTECTED_TALKGROUP_LIST_ID As String = "DSDBM_APCO_VIRTUAL_PROTECTED_TALKGROUP_LIST_ID"
    Public Const DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKED_PROFILE_ID As String = "DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKED_PROFILE_ID"
    Public Const DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL As String = "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL"
    Public Const DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE As String = "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE"
    Public Const DSDBM_CHANNEL_CHANNEL_NUMBER As String = "DSDBM_CHANNEL_CHANNEL_NUMBER"
    Public Const DSDBM_CHANNEL_PROFILE_ID As String = "DSDBM_CHANNEL_PROFILE_ID"
    Public Const DSDBM_CONV_LSK_ACCESS_MENU As String = "DSDBM_CONV_LSK_ACCESS_MENU"
    Public Const DSDBM_CONV_QUICK_ACCESS_MENU As String = "DSDBM_CONV_QUICK_ACCESS_MENU"
    Public Const DSDBM_DATA_TAMPER_CHECK As String = "DSDBM_DATA_TAMPER_CHECK"
    Public Const DSDBM_NETWORK_APCO_KMF_PROFILE_ID As String = "DSDBM_NETWORK_APCO_KMF_PROFILE_ID"
    Public Const DSDBM_NETWORK_APCO_OTAR_ENABLE As String = "DSDBM_NETWORK_APCO_OTAR_ENABLE"
    Public Const DSDBM_NETWORK_APCO_PHONE_CALL As String = "DSDBM_NETWORK_APCO_PHONE_CALL"
    Public Const DSDBM_NETWORK_APCO_UNIT_ID As String = "DSDBM_NETWORK_APCO_UNIT_ID"
    Public Const DSDBM_NETWORK_CALLID_SET_ID As String = "DSDBM_NETWORK_CALLID_SET_ID"
    Public Const DSDBM_NETWORK_MODULATION_TYPE As String = "DSDBM_NETWORK_MODULATION_TYPE"
    Public Const DSDBM_NETWORK_TALKGROUP_SET_ID As String = "DSDBM_NETWORK_TALKGROUP_SET_ID"
    Public Const DSDBM_VIRTUAL_KMF_PROFILE_ID As String = "DSDBM_VIRTUAL_KMF_PROFILE_ID"
    Public Const DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM1 As String = "DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM1"
    Public Const DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM2 As String = "DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM2"
    Public Const DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM3 As String = "DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM3"
    Public Const DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM4 As String = "DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM4"
    Public Const NetworkIDTracker As String = "NetworkIDTracker"
    ''' <summary>
    ''' The string keeps the schema's spelling, ZoneID, which differs in case from the constant's
    ''' name ZoneId.
    ''' </summary>
    Public Const ZoneId As String = "ZoneID"
End Module

''' <summary>
''' Fields of the talk group scan members (item 1018) and the channel profile tracker.
''' </summary>
Friend NotInheritable Class DSDBM_GROUP_MEMBERS_FieldNames
    ''' <summary>
    ''' DSDBM_GROUP_MEMBER_CHANNELPROFILE_ID is a field of the group members item (1018).
    ''' NetworkIdTracker holds the same string as SchemaFields.NetworkIDTracker,
    ''' FieldIdentifier.NetworkId and dsdbm_fields.Network_NetworkIDTracker, so all four name one
    ''' field.
    ''' </summary>
    Public Const DSDBM_GROUP_MEMBER_CHANNELPROFILE_ID As String = "DSDBM_GROUP_MEMBER_CHANNELPROFILE_ID"
    Public Const NetworkIdTracker As String = "NetworkIDTracker"
End Class

''' <summary>
''' Fields of the channel profiles (items 21 and 200).
''' </summary>
Friend NotInheritable Class DSDBM_NETWORKS_APCO_FieldNames
    ''' <summary>
    ''' DSDBM_NETWORK_CALLID_SET_ID, DSDBM_NETWORK_MODULATION_TYPE and
    ''' DSDBM_NETWORK_TALKGROUP_SET_ID repeat strings in SchemaFields, so either constant reads the
    ''' same field.
    ''' </summary>
    Public Const DSDBM_APCO_DUAL_TX_MODE As String = "DSDBM_APCO_DUAL_TX_MODE"
    Public Const DSDBM_NETWORK_APCO_ENCRYPT_MODE As String = "DSDBM_NETWORK_APCO_ENCRYPT_MODE"
    Public Const DSDBM_NETWORK_CALLID_SET_ID As String = "DSDBM_NETWORK_CALLID_SET_ID"
    Public Const DSDBM_NETWORK_MODULATION_TYPE As String = "DSDBM_NETWORK_MODULATION_TYPE"
    Public Const DSDBM_NETWORK_SUSPEND_SCANNING As String = "DSDBM_NETWORK_SUSPEND_SCANNING"
    Public Const DSDBM_NETWORK_TALKGROUP_SET_ID As String = "DSDBM_NETWORK_TALKGROUP_SET_ID"
End Class

''' <summary>
''' Fields of the inhibit list (item 209).
''' </summary>
Friend NotInheritable Class DSDBM_NETWORKS_APCO_INHIBITS_FieldNames
    ''' <summary>
    ''' The profile ID and source ID name the two fields of an inhibit record in item 209.
    ''' </summary>
    Public Const DSDBM_APCO_INHIBIT_PROFILE_ID As String = "DSDBM_APCO_INHIBIT_PROFILE_ID"
    Public Const DSDBM_NETWORK_APCO_INHIBIT_SRC_ID As String = "DSDBM_NETWORK_APCO_INHIBIT_SRC_ID"
End Class

''' <summary>
''' Fields of the protected trunking profiles (item 1330).
''' </summary>
Friend NotInheritable Class DSDBM_NETWORKS_APCO_TRUNKED_ACL_PROFILE_VIEW_FieldNames
    Public Const DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKED_PROFILE_ID As String = "DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKED_PROFILE_ID"
End Class

''' <summary>
''' Fields of the trunked profiles (item 230).
''' </summary>
Friend NotInheritable Class DSDBM_NETWORKS_APCO_TRUNKED_FieldNames
    ''' <summary>
    ''' Every string here but DSDBM_APCO_TRUNKED_PROFILE_ID also appears in SchemaFields. Qualified
    ''' or unqualified, the same field is read.
    ''' </summary>
    Public Const DSDBM_ANTI_CLONING_ENABLED As String = "DSDBM_ANTI_CLONING_ENABLED"
    Public Const DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX As String = "DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX"
    Public Const DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX As String = "DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX"
    Public Const DSDBM_APCO_TRUNKED_PROFILE_ID As String = "DSDBM_APCO_TRUNKED_PROFILE_ID"
    Public Const DSDBM_APCO_TRUNKED_SITE_LIST_ID As String = "DSDBM_APCO_TRUNKED_SITE_LIST_ID"
    Public Const DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL As String = "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL"
    Public Const DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE As String = "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE"
End Class

''' <summary>
''' Fields of the inhibit list view (item 1204).
''' </summary>
Friend NotInheritable Class DSDBM_NETWORKS_APCO_VIRTUAL_INHIBITS_FieldNames
    ''' <summary>
    ''' DSDBM_APCO_VIRTUAL_INHIBIT_SRC_ID is the same string as
    ''' DSDBM_NETWORKS_APCO_VIRTUAL_INHIBIT_LIST_FieldNames.DSDBM_APCO_VIRTUAL_INHIBIT_SRC_ID.
    ''' </summary>
    Public Const DSDBM_APCO_VIRTUAL_INHIBIT_PROFILE_ID As String = "DSDBM_APCO_VIRTUAL_INHIBIT_PROFILE_ID"
    Public Const DSDBM_APCO_VIRTUAL_INHIBIT_SRC_ID As String = "DSDBM_APCO_VIRTUAL_INHIBIT_SRC_ID"
End Class

''' <summary>
''' Fields of the inhibit list view (item 1204).
''' </summary>
Friend NotInheritable Class DSDBM_NETWORKS_APCO_VIRTUAL_INHIBIT_LIST_FieldNames
    Public Const DSDBM_APCO_VIRTUAL_INHIBIT_SRC_ID As String = "DSDBM_APCO_VIRTUAL_INHIBIT_SRC_ID"
End Class

''' <summary>
''' Fields of the channels (items 5 and 1123).
''' </summary>
Friend NotInheritable Class DSDBM_NETWORKS_CHANNEL_FieldNames
    ''' <summary>
    ''' ChannelIDTracker is also named in DSDBM_NETWORK_EMERG_FieldNames. ChannelNetworkIdUI and
    ''' DSDBM_CHANNEL_CHANNEL_NUMBER repeat SchemaFields.
    ''' </summary>
    Public Const ChannelIDTracker As String = "ChannelIDTracker"
    Public Const ChannelNetworkIdUI As String = "ChannelNetworkIdUI"
    Public Const DSDBM_CHANNEL_APCO_TX_NAC_HEX As String = "DSDBM_CHANNEL_APCO_TX_NAC_HEX"
    Public Const DSDBM_CHANNEL_CHANNEL_NUMBER As String = "DSDBM_CHANNEL_CHANNEL_NUMBER"
    ''' <summary>
    ''' The same string is
    ''' DSDBM_NETWORK_SCAN_CHANNEL_LIST_FieldNames.DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER. That matches
    ''' the summary's statement that this class covers item 1123 too.
    ''' </summary>
    Public Const DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER As String = "DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER"
End Class

''' <summary>
''' Fields of the emergency settings (item 53).
''' </summary>
Friend NotInheritable Class DSDBM_NETWORK_EMERG_FieldNames
    ''' <summary>
    ''' CalloutType holds values such as ddsg_CalloutType_t.DSG_CALLOUT_TYPE_TONE.
    ''' </summary>
    Public Const CalloutType As String = "CalloutType"
    Public Const ChannelIDTracker As String = "ChannelIDTracker"
End Class

''' <summary>
''' Fields of the terminal repeater setup (item 237).
''' </summary>
Friend NotInheritable Class DSDBM_NETWORK_REPEAT_ON_FieldNames
    ''' <summary>
    ''' The _HEX field is a text form, and DSDBM_APCO_REPEATER_PROFILE_ID links the setup to a
    ''' profile.
    ''' </summary>
    Public Const DSDBM_APCO_REPEATER_PROFILE_ID As String = "DSDBM_APCO_REPEATER_PROFILE_ID"
    Public Const DSDBM_NETWORK_REPEAT_ON_NAC_HEX As String = "DSDBM_NETWORK_REPEAT_ON_NAC_HEX"
End Class

''' <summary>
''' Fields of the channels in zone (item 1123).
''' </summary>
Friend NotInheritable Class DSDBM_NETWORK_SCAN_CHANNEL_LIST_FieldNames
    Public Const DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER As String = "DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER"
End Class

''' <summary>
''' Fields of the radio specifications (item 34).
''' </summary>
Friend NotInheritable Class DSDBM_SITES_FieldNames
    ''' <summary>
    ''' This is the only field name given for item 34.
    ''' </summary>
    Public Const DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS As String = "DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS"
End Class

''' <summary>
''' Fields of the channel profiles (item 21).
''' </summary>
Friend NotInheritable Class eChannelProfileFieldNames
    ''' <summary>
    ''' EmergencyPointer is a field of item 21.
    ''' </summary>
    Public Const EmergencyPointer As String = "EmergencyPointer"
End Class

''' <summary>
''' Fields of the APCO channel profiles (item 200).
''' </summary>
Friend NotInheritable Class eChannelProfilesAPCOFieldNames
    ''' <summary>
    ''' The IP address allocation field sits beside the four
    ''' DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM fields in SchemaFields.
    ''' </summary>
    Public Const DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION As String = "DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION"
End Class

''' <summary>
''' Fields of the channel profiles (items 21 and 200).
''' </summary>
Friend NotInheritable Class eChannelProfilesFieldNames
    ''' <summary>
    ''' These seven fields appear only in this class, and the summary places them in items 21 and
    ''' 200.
    ''' </summary>
    Public Const DSDBM_NETWORK_APCO_ACK_GROUP_TSBKS As String = "DSDBM_NETWORK_APCO_ACK_GROUP_TSBKS"
    Public Const DSDBM_NETWORK_APCO_GPS_DATA_IDENTITY As String = "DSDBM_NETWORK_APCO_GPS_DATA_IDENTITY"
    Public Const DSDBM_NETWORK_APCO_STATUS_REQUEST_TX_ENABLE As String = "DSDBM_NETWORK_APCO_STATUS_REQUEST_TX_ENABLE"
    Public Const DSDBM_NETWORK_APCO_UNIT_ID_HEX As String = "DSDBM_NETWORK_APCO_UNIT_ID_HEX"
    Public Const DSDBM_NETWORK_INHIBIT_UNINHIBIT_TX_ENABLE As String = "DSDBM_NETWORK_INHIBIT_UNINHIBIT_TX_ENABLE"
    Public Const DSDBM_NETWORK_RADIO_CHECK_TX_ENABLE As String = "DSDBM_NETWORK_RADIO_CHECK_TX_ENABLE"
    Public Const DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_ENABLE As String = "DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_ENABLE"
End Class

''' <summary>
''' Fields named by their use: the current network record and the network ID.
''' </summary>
Friend NotInheritable Class FieldIdentifier
    ''' <summary>
    ''' CurrentNetworkNr appears only here. NetworkId is the shared NetworkIDTracker string under
    ''' another name.
    ''' </summary>
    Public Const CurrentNetworkNr As String = "CurrentNetworkNr"
    Public Const NetworkId As String = "NetworkIDTracker"
End Class

''' <summary>
''' Fields named by their item and use.
''' </summary>
Friend NotInheritable Class dsdbm_fields
    ''' <summary>
    ''' SELECTOR_ASSIGNMENT's string differs from its name, so code that builds a field name from a
    ''' constant's name would not find it.
    ''' </summary>
    Public Const Network_NetworkIDTracker As String = "NetworkIDTracker"
    Public Const SELECTOR_ASSIGNMENT As String = "DSDBM_3WAY_SELECTOR_ASSIGNMENT"
End Class

#End Region


Namespace Global.XpaCore

    ''' <summary>
    ''' The menu label IDs of the older (pre-blue) menu tables, as the translation table of
    ''' modBackwardsCompatibility gives them (the number that ends each node name).
    ''' </summary>
    Friend Module XpaSdsdbmConstants
        ''' <summary>
        ''' Declared in Global.XpaCore, so code that imports XpaCore, as this file does, names these
        ''' constants without qualification. 0 marks no menu label.
        ''' </summary>
        Public Const UICHWM_INVALID_MENULABEL_ID As Integer = 0
        ''' <summary>
        ''' The numbers are label IDs, not positions. The main menu is 107 while its channels, zones
        ''' and talkgroups entries are 12, 73 and 80, so a node's place in the tree comes from its
        ''' name, not its number.
        ''' </summary>
        Public Const UICHWM_MAIN_MENU_ENTRY_POINT As Integer = 107
        Public Const UICHWM_GROUP_SELECT_ENTRY_POINT As Integer = 33
        Public Const UICHWM_MAIN_MENU_CHANNELS_ENTRY_POINT As Integer = 12
        Public Const UICHWM_MAIN_MENU_ZONES_ENTRY_POINT As Integer = 73
        Public Const UICHWM_MAIN_MENU_TALKGROUPS_ENTRY_POINT As Integer = 80
        Public Const UICHWM_MAIN_MENU_SERVICES_ENTRY_POINT As Integer = 109
        ''' <summary>
        ''' The services entries run 81 to 88 in menu order under the services node (109). The
        ''' security entries 93 to 97 sit under 110 and 111 the same way.
        ''' </summary>
        Public Const UICHWM_MAIN_MENU_SERVICES_MESSAGES_ENTRY_POINT As Integer = 81
        Public Const UICHWM_MAIN_MENU_SERVICES_STATUS_UPDATE_ENTRY_POINT As Integer = 82
        Public Const UICHWM_MAIN_MENU_SERVICES_STATUS_REQUEST_ENTRY_POINT As Integer = 83
        Public Const UICHWM_MAIN_MENU_SERVICES_SEND_CALL_ALERT_ENTRY_POINT As Integer = 84
        Public Const UICHWM_MAIN_MENU_SERVICES_RADIO_CHECK_ENTRY_POINT As Integer = 85
        Public Const UICHWM_MAIN_MENU_SERVICES_RADIO_MONITOR_ENTRY_POINT As Integer = 86
        Public Const UICHWM_MAIN_MENU_SERVICES_RADIO_INHIBIT_ENTRY_POINT As Integer = 87
        Public Const UICHWM_MAIN_MENU_SERVICES_RADIO_UNINHIBIT_ENTRY_POINT As Integer = 88
        Public Const UICHWM_MAIN_MENU_INDIVIDUAL_CALL_ENTRY_POINT As Integer = 89
        Public Const UICHWM_MAIN_MENU_PRIORITY_CALL_ENTRY_POINT As Integer = 90
        Public Const UICHWM_MAIN_MENU_RECENT_CALLS_ENTRY_POINT As Integer = 91
        Public Const UICHWM_MAIN_MENU_SECURITY_ENTRY_POINT As Integer = 110
        Public Const UICHWM_MAIN_MENU_SECURITY_ENCRYPTION_ENTRY_POINT As Integer = 93
        Public Const UICHWM_MAIN_MENU_SECURITY_CHANGE_ALL_ENTRY_POINT As Integer = 94
        Public Const UICHWM_MAIN_MENU_SECURITY_PRESET_KEYS_ENTRY_POINT As Integer = 95
        Public Const UICHWM_MAIN_MENU_SECURITY_ADVANCED_ENTRY_POINT As Integer = 111
        Public Const UICHWM_MAIN_MENU_SECURITY_ADVANCED_ZEROIZE_KEY_ENTRY_POINT As Integer = 96
        Public Const UICHWM_MAIN_MENU_SECURITY_ADVANCED_ZEROIZE_ALL_ENTRY_POINT As Integer = 97
        Public Const UICHWM_MAIN_MENU_RADIO_SETTINGS_ENTRY_POINT As Integer = 112
        Public Const UICHWM_MAIN_MENU_RADIO_SETTINGS_FUNCTIONS_ENTRY_POINT As Integer = 113
        Public Const UICHWM_MAIN_MENU_RADIO_SETTINGS_FUNCTIONS_LOW_POWER_TX_ENTRY_POINT As Integer = 32
        Public Const UICHWM_MAIN_MENU_RADIO_SETTINGS_FUNCTIONS_MONITOR_ENTRY_POINT As Integer = 34
        Public Const UICHWM_MAIN_MENU_RADIO_SETTINGS_FUNCTIONS_LOCK_RADIO_ENTRY_POINT As Integer = 31
        Public Const UICHWM_MAIN_MENU_RADIO_SETTINGS_FUNCTIONS_SQUELCH_OVERRIDE_ENTRY_POINT As Integer = 66
        Public Const UICHWM_MAIN_MENU_RADIO_SETTINGS_EXTRA_FEATURES_ENTRY_POINT As Integer = 114
        Public Const UICHWM_MAIN_MENU_RADIO_SETTINGS_EXTRA_FEATURES_LONEWORKER_ENTRY_POINT As Integer = 98
        Public Const UICHWM_MAIN_MENU_RADIO_SETTINGS_ALERT_SETTINGS_ENTRY_POINT As Integer = 121
        Public Const UICHWM_MAIN_MENU_RADIO_SETTINGS_ALERT_SETTINGS_INDICATOR_LEVEL_ENTRY_POINT As Integer = 3
        Public Const UICHWM_MAIN_MENU_RADIO_SETTINGS_ALERT_SETTINGS_KEYPRESS_TONES_ENTRY_POINT As Integer = 29
        Public Const UICHWM_MAIN_MENU_RADIO_SETTINGS_ALERT_SETTINGS_QUIET_OPERATION_ENTRY_POINT As Integer = 61
        Public Const UICHWM_MAIN_MENU_RADIO_SETTINGS_ALERT_SETTINGS_SILENT_OPERATION_ENTRY_POINT As Integer = 65
        Public Const UICHWM_MAIN_MENU_RADIO_SETTINGS_DISPLAY_SETTINGS_ENTRY_POINT As Integer = 115
        Public Const UICHWM_MAIN_MENU_RADIO_SETTINGS_DISPLAY_SETTINGS_BACKLIGHTING_ENTRY_POINT As Integer = 5
        Public Const UICHWM_MAIN_MENU_RADIO_SETTINGS_DISPLAY_SETTINGS_BACKLIGHT_LEVEL_ENTRY_POINT As Integer = 4
        Public Const UICHWM_MAIN_MENU_RADIO_SETTINGS_DISPLAY_SETTINGS_CONTRAST_ADJUST_ENTRY_POINT As Integer = 13
        Public Const UICHWM_MAIN_MENU_RADIO_SETTINGS_DISPLAY_SETTINGS_TALK_PARTY_ID_ENTRY_POINT As Integer = 99
        Public Const UICHWM_MAIN_MENU_RADIO_SETTINGS_DISPLAY_SETTINGS_RSSI_ENTRY_POINT As Integer = 108
        Public Const UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_ENTRY_POINT As Integer = 116
        Public Const UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_KEY_SETTINGS_ENTRY_POINT As Integer = 117
        ''' <summary>
        ''' Function keys 1 to 4 are 18 to 21, but keys 5 and 6 are 100 and 101. An ID cannot be
        ''' computed from the key number.
        ''' </summary>
        Public Const UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_KEY_SETTINGS_FUNCTION_KEY_1_ENTRY_POINT As Integer = 18
        Public Const UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_KEY_SETTINGS_FUNCTION_KEY_2_ENTRY_POINT As Integer = 19
        Public Const UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_KEY_SETTINGS_FUNCTION_KEY_3_ENTRY_POINT As Integer = 20
        Public Const UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_KEY_SETTINGS_FUNCTION_KEY_4_ENTRY_POINT As Integer = 21
        Public Const UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_KEY_SETTINGS_FUNCTION_KEY_5_ENTRY_POINT As Integer = 100
        Public Const UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_KEY_SETTINGS_FUNCTION_KEY_6_ENTRY_POINT As Integer = 101
        Public Const UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_VERSION_INFO_ENTRY_POINT As Integer = 118
        Public Const UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_VERSION_INFO_RADIO_FW_ENTRY_POINT As Integer = 69
        Public Const UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_VERSION_INFO_RADIO_HW_ENTRY_POINT As Integer = 70
        Public Const UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_VERSION_INFO_HEAD_FW_ENTRY_POINT As Integer = 26
        Public Const UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_VERSION_INFO_HEAD_HW_ENTRY_POINT As Integer = 27
        Public Const UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_BATTERY_INFO_ENTRY_POINT As Integer = 78
        Public Const UICHWM_MAIN_MENU_RADIO_SETTINGS_RADIO_INFO_RADIO_ID_ENTRY_POINT As Integer = 79
        Public Const UICHWM_MAIN_MENU_RADIO_SETTINGS_FUNCTIONS_SET_SCAN_KEY_ENTRY_POINT As Integer = 62
        ''' <summary>
        ''' The diagnostics node is 120. Its TX 1011 entry is 122 while RX 1011 is 103, so the two
        ''' are not adjacent.
        ''' </summary>
        Public Const UICHWM_MAIN_MENU_DIAGNOSTICS_ENTRY_POINT As Integer = 120
        Public Const UICHWM_MAIN_MENU_DIAGNOSTICS_TX_1011_ENTRY_POINT As Integer = 122
        Public Const UICHWM_MAIN_MENU_DIAGNOSTICS_RX_1011_ENTRY_POINT As Integer = 103
        Public Const UICHWM_MAIN_MENU_DIAGNOSTICS_DISPLAY_FREQ_ENTRY_POINT As Integer = 104
        Public Const UICHWM_MAIN_MENU_DIAGNOSTICS_QOS_ENTRY_POINT As Integer = 105
        Public Const UICHWM_MAIN_MENU_DIAGNOSTICS_RSSI_ENTRY_POINT As Integer = 106
        ''' <summary>
        ''' The group select entries (63, 2, 15, 11, 8, 9) fall under
        ''' UICHWM_GROUP_SELECT_ENTRY_POINT (33) by name, not by number.
        ''' </summary>
        Public Const UICHWM_GROUP_SELECT_GROUP_MEMBERSHIP_ENTRY_POINT As Integer = 63
        Public Const UICHWM_GROUP_SELECT_ADD_CHANNEL_ENTRY_POINT As Integer = 2
        Public Const UICHWM_GROUP_SELECT_DELETE_CHANNEL_ENTRY_POINT As Integer = 15
        Public Const UICHWM_GROUP_SELECT_CHANGE_TRANSMIT_CHAN_ENTRY_POINT As Integer = 11
        Public Const UICHWM_GROUP_SELECT_CHANGE_PRIORITY_1_ENTRY_POINT As Integer = 8
        Public Const UICHWM_GROUP_SELECT_CHANGE_PRIORITY_2_ENTRY_POINT As Integer = 9
        Public Const UICHWM_MAIN_MENU_DIAGNOSTICS_TX_CAL_ENTRY_POINT As Integer = 102
        ''' <summary>
        ''' Change keyset, OTAR and OTAR rekey request take 125 to 127, after the rest of the table.
        ''' </summary>
        Public Const UICHWM_MAIN_MENU_SECURITY_CHANGE_KEYSET_ENTRY_POINT As Integer = 125
        Public Const UICHWM_MAIN_MENU_SECURITY_OTAR_ENTRY_POINT As Integer = 126
        Public Const UICHWM_MAIN_MENU_SECURITY_OTAR_REKEY_REQUEST_ENTRY_POINT As Integer = 127
    End Module

End Namespace

''' <summary>
''' Members that the callers name and that their enums lack: constants of the enum's type. Items
''' carry the number of the schema table their fields are in; the rest are numbered from 30201,
''' apart from every schema value.
''' </summary>
Friend Module OtherGenerationMembers
    ''' <summary>
    ''' The two alpha label option members are consecutive numbers cast into the library's label
    ''' type. Only a label stored with that exact number matches them.
    ''' </summary>
    Public Const dsdbm_alphaLabelOptionMode As dsdbm_alphaLabelType_t = CType(30101, dsdbm_alphaLabelType_t)
    Public Const dsdbm_alphaLabelOptionName As dsdbm_alphaLabelType_t = CType(30102, dsdbm_alphaLabelType_t)
    ''' <summary>
    ''' CType on a literal makes these constants of the library's modulation type even where that
    ''' enum names no such member.
    ''' </summary>
    Public Const DMR As cpapcv_networkModulationType_t = CType(30201, cpapcv_networkModulationType_t)
    Public Const MPT1327 As cpapcv_networkModulationType_t = CType(30202, cpapcv_networkModulationType_t)
    Public Const cpcvnw_phase2Conventional As cpapcv_networkModulationType_t = CType(30203, cpapcv_networkModulationType_t)
    ''' <summary>
    ''' The two priority channel options are consecutive cast values.
    ''' </summary>
    Public Const cpcvgr_pco_bothPriorityChannels As cpcvgr_priorityChannelOption_t = CType(30204, cpcvgr_priorityChannelOption_t)
    Public Const cpcvgr_pco_priorityChannel1 As cpcvgr_priorityChannelOption_t = CType(30205, cpcvgr_priorityChannelOption_t)
    ''' <summary>
    ''' The call sequences pair at a distance of five. Variable speed is 102 and 107, cycling is 103
    ''' and 108, constant speed is 104 and 109, each ID sequence with its emergency counterpart.
    ''' </summary>
    Public Const cpcvnw_callSequence_constantSpeedCyclingAniIdSequence As cpcvnw_callSequenceType_t = CType(104, cpcvnw_callSequenceType_t)
    Public Const cpcvnw_callSequence_constantSpeedEmergencySequence As cpcvnw_callSequenceType_t = CType(109, cpcvnw_callSequenceType_t)
    Public Const cpcvnw_callSequence_cyclingAniAndTxIdSequence As cpcvnw_callSequenceType_t = CType(103, cpcvnw_callSequenceType_t)
    Public Const cpcvnw_callSequence_cyclingEmergencyAndCallCancelSequence As cpcvnw_callSequenceType_t = CType(108, cpcvnw_callSequenceType_t)
    Public Const cpcvnw_callSequence_varSpeedCyclingAniIdSequence As cpcvnw_callSequenceType_t = CType(102, cpcvnw_callSequenceType_t)
    Public Const cpcvnw_callSequence_varSpeedEmergencySequence As cpcvnw_callSequenceType_t = CType(107, cpcvnw_callSequenceType_t)
    ''' <summary>
    ''' PSTN and phase 1 trunked are cast into cpcvnw_networkType_t, the enum that also backs
    ''' dsdbm_protocolType_t.
    ''' </summary>
    Public Const cpcvnw_networkType_pstn As cpcvnw_networkType_t = CType(30206, cpcvnw_networkType_t)
    Public Const cpcvnw_phase1Trunked As cpcvnw_networkType_t = CType(30207, cpcvnw_networkType_t)
    ''' <summary>
    ''' Talkback disable is a cast constant of dsdbm_apcoTalkback_t.
    ''' </summary>
    Public Const Talkback_Disable As dsdbm_apcoTalkback_t = CType(30208, dsdbm_apcoTalkback_t)
    ''' <summary>
    ''' Several of these item constants share a number: DB005_CHANNEL and DSDBM_ITEM_CHANNEL are
    ''' both 5, DB021_NETWORK and DSDBM_ITEM_DUPNET are both 21. In a Select Case over
    ''' dsdbm_items_head, only the first Case holding a shared number ever runs.
    ''' </summary>
    Public Const DB005_CHANNEL As Garteno.DataSchema.dsdbm_items_head = CType(5, Garteno.DataSchema.dsdbm_items_head)
    Public Const DB021_NETWORK As Garteno.DataSchema.dsdbm_items_head = CType(21, Garteno.DataSchema.dsdbm_items_head)
    Public Const DB1004_PA_PROGRAMMING As Garteno.DataSchema.dsdbm_items_head = CType(1004, Garteno.DataSchema.dsdbm_items_head)
    Public Const DB1016_SCAN_LIST As Garteno.DataSchema.dsdbm_items_head = CType(1016, Garteno.DataSchema.dsdbm_items_head)
    Public Const DB1119_ZONE_TX_PROFILES As Garteno.DataSchema.dsdbm_items_head = CType(1119, Garteno.DataSchema.dsdbm_items_head)
    Public Const DB1123_TRUNKED_CHANNEL_LIST As Garteno.DataSchema.dsdbm_items_head = CType(1123, Garteno.DataSchema.dsdbm_items_head)
    Public Const DB200_CHANNEL_TRUNKING As Garteno.DataSchema.dsdbm_items_head = CType(200, Garteno.DataSchema.dsdbm_items_head)
    ''' <summary>
    ''' DB220_3WAY_SCANNING, DSDBM_3WAY_SELECTOR and DSDBM_ITEM_3WAY_SELECTOR all hold 220, and its
    ''' selector field is dsdbm_fields.SELECTOR_ASSIGNMENT.
    ''' </summary>
    Public Const DB220_3WAY_SCANNING As Garteno.DataSchema.dsdbm_items_head = CType(220, Garteno.DataSchema.dsdbm_items_head)
    Public Const DB230_CHANNEL_CONVENTIONAL As Garteno.DataSchema.dsdbm_items_head = CType(230, Garteno.DataSchema.dsdbm_items_head)
    Public Const DSDBM_3WAY_SELECTOR As Garteno.DataSchema.dsdbm_items_head = CType(220, Garteno.DataSchema.dsdbm_items_head)
    ''' <summary>
    ''' This is the same library member as SchemaItems.DSDBM_ITEMS_DCKEY.
    ''' </summary>
    Public Const DSDBM_APCO_MENU As Garteno.DataSchema.dsdbm_items_head = Garteno.DataSchema.dsdbm_items_head.DSDBM_MENU_STRUCTURE_APCO
    ''' <summary>
    ''' From here the items with a fixed number of their own run upward from 30210. They are
    ''' interleaved with items cast from real table numbers, so the order of lines is not the order
    ''' of values.
    ''' </summary>
    Public Const DSDBM_ITEM_16WAY_SELECTOR_MODE As Garteno.DataSchema.dsdbm_items_head = CType(30210, Garteno.DataSchema.dsdbm_items_head)
    Public Const DSDBM_ITEM_16WAY_ZONES As Garteno.DataSchema.dsdbm_items_head = CType(30211, Garteno.DataSchema.dsdbm_items_head)
    Public Const DSDBM_ITEM_2_TONE As Garteno.DataSchema.dsdbm_items_head = CType(30212, Garteno.DataSchema.dsdbm_items_head)
    Public Const DSDBM_ITEM_3WAY_SELECTOR As Garteno.DataSchema.dsdbm_items_head = CType(220, Garteno.DataSchema.dsdbm_items_head)
    ''' <summary>
    ''' 73 is also TM9000Items.ItemADVANCEDLABELS.
    ''' </summary>
    Public Const DSDBM_ITEM_ALPHA_LABELS As Garteno.DataSchema.dsdbm_items_head = CType(73, Garteno.DataSchema.dsdbm_items_head)
    ''' <summary>
    ''' 210 appears only here. The global settings item sits next to 209 (DSDBM_ITEM_HOME_NET).
    ''' </summary>
    Public Const DSDBM_ITEM_APCO_GLOBAL_SETTINGS As Garteno.DataSchema.dsdbm_items_head = CType(210, Garteno.DataSchema.dsdbm_items_head)
    Public Const DSDBM_ITEM_APCO_SYSTEMS_NETWORK As Garteno.DataSchema.dsdbm_items_head = CType(30213, Garteno.DataSchema.dsdbm_items_head)
    Public Const DSDBM_ITEM_BOARD_CONFIG As Garteno.DataSchema.dsdbm_items_head = CType(30214, Garteno.DataSchema.dsdbm_items_head)
    Public Const DSDBM_ITEM_CALLOUT As Garteno.DataSchema.dsdbm_items_head = CType(30215, Garteno.DataSchema.dsdbm_items_head)
    Public Const DSDBM_ITEM_CHANNEL As Garteno.DataSchema.dsdbm_items_head = CType(5, Garteno.DataSchema.dsdbm_items_head)
    ''' <summary>
    ''' The input and output I/O items are adjacent, 55 and 56.
    ''' </summary>
    Public Const DSDBM_ITEM_CONFIG_IO As Garteno.DataSchema.dsdbm_items_head = CType(55, Garteno.DataSchema.dsdbm_items_head)
    Public Const DSDBM_ITEM_CONFIG_IO_OUTPUT As Garteno.DataSchema.dsdbm_items_head = CType(56, Garteno.DataSchema.dsdbm_items_head)
    Public Const DSDBM_ITEM_CONV_CHAN_INFO As Garteno.DataSchema.dsdbm_items_head = CType(30216, Garteno.DataSchema.dsdbm_items_head)
    Public Const DSDBM_ITEM_CUSTOM_LABELS As Garteno.DataSchema.dsdbm_items_head = CType(30217, Garteno.DataSchema.dsdbm_items_head)
    Public Const DSDBM_ITEM_CUSTOM_MENU_TITLES As Garteno.DataSchema.dsdbm_items_head = CType(30218, Garteno.DataSchema.dsdbm_items_head)
    ''' <summary>
    ''' 39 appears only here.
    ''' </summary>
    Public Const DSDBM_ITEM_DATABASEVERSION As Garteno.DataSchema.dsdbm_items_head = CType(39, Garteno.DataSchema.dsdbm_items_head)
    Public Const DSDBM_ITEM_DISPLAY_OPTIONS As Garteno.DataSchema.dsdbm_items_head = CType(30219, Garteno.DataSchema.dsdbm_items_head)
    ''' <summary>
    ''' 233 is also SchemaItems.DSDBM_APCO_KMF, so this item and the KMF item cannot be told apart
    ''' by number.
    ''' </summary>
    Public Const DSDBM_ITEM_DTMF_SEQUENCES As Garteno.DataSchema.dsdbm_items_head = CType(233, Garteno.DataSchema.dsdbm_items_head)
    Public Const DSDBM_ITEM_DUPNET As Garteno.DataSchema.dsdbm_items_head = CType(21, Garteno.DataSchema.dsdbm_items_head)
    Public Const DSDBM_ITEM_GPS_SETTINGS As Garteno.DataSchema.dsdbm_items_head = CType(30220, Garteno.DataSchema.dsdbm_items_head)
    ''' <summary>
    ''' 209 is also ItemNumbers.DSDBM_NETWORKS_APCO_INHIBITS.
    ''' </summary>
    Public Const DSDBM_ITEM_HOME_NET As Garteno.DataSchema.dsdbm_items_head = CType(209, Garteno.DataSchema.dsdbm_items_head)
    Public Const DSDBM_ITEM_INFO_MESSAGES As Garteno.DataSchema.dsdbm_items_head = CType(30221, Garteno.DataSchema.dsdbm_items_head)
    Public Const DSDBM_ITEM_LSK_MENU_LABELS As Garteno.DataSchema.dsdbm_items_head = CType(30222, Garteno.DataSchema.dsdbm_items_head)
    ''' <summary>
    ''' 146 sits next to the log items 149 to 151 of DatabaseItemNumber but is not one of them.
    ''' </summary>
    Public Const DSDBM_ITEM_MDC_LEGACY_TELEGRAMS As Garteno.DataSchema.dsdbm_items_head = CType(146, Garteno.DataSchema.dsdbm_items_head)
    ''' <summary>
    ''' 1001 appears only here.
    ''' </summary>
    Public Const DSDBM_ITEM_MENU As Garteno.DataSchema.dsdbm_items_head = CType(1001, Garteno.DataSchema.dsdbm_items_head)
    ''' <summary>
    ''' 34 is also SchemaItems.DSDBM_ITEMS_RADIO and ItemNumbers.DSDBM_SITES.
    ''' </summary>
    Public Const DSDBM_ITEM_MODE As Garteno.DataSchema.dsdbm_items_head = CType(34, Garteno.DataSchema.dsdbm_items_head)
    ''' <summary>
    ''' 200 repeats DB200_CHANNEL_TRUNKING above.
    ''' </summary>
    Public Const DSDBM_ITEM_OPTIONS As Garteno.DataSchema.dsdbm_items_head = CType(200, Garteno.DataSchema.dsdbm_items_head)
    Public Const DSDBM_ITEM_PRIORITY_RT_TIMERS As Garteno.DataSchema.dsdbm_items_head = CType(30223, Garteno.DataSchema.dsdbm_items_head)
    ''' <summary>
    ''' 230 repeats DB230_CHANNEL_CONVENTIONAL above.
    ''' </summary>
    Public Const DSDBM_ITEM_PROGRAMMED_UIDS As Garteno.DataSchema.dsdbm_items_head = CType(230, Garteno.DataSchema.dsdbm_items_head)
    Public Const DSDBM_ITEM_PROGRAMMING As Garteno.DataSchema.dsdbm_items_head = CType(30224, Garteno.DataSchema.dsdbm_items_head)
    ''' <summary>
    ''' 16 is also SchemaItems.Item_Scan and dsdbItems_t.dsdbItemProgGroup.
    ''' </summary>
    Public Const DSDBM_ITEM_REPEATER_ID As Garteno.DataSchema.dsdbm_items_head = CType(16, Garteno.DataSchema.dsdbm_items_head)
    Public Const DSDBM_ITEM_RPTR_MONITOR As Garteno.DataSchema.dsdbm_items_head = CType(30225, Garteno.DataSchema.dsdbm_items_head)
    ''' <summary>
    ''' 202 is also TM9000Items.ItemTALKGROUPMEMBER.
    ''' </summary>
    Public Const DSDBM_ITEM_SCAN_AUDIBLE_INDICATOR As Garteno.DataSchema.dsdbm_items_head = CType(202, Garteno.DataSchema.dsdbm_items_head)
    Public Const DSDBM_ITEM_SECURITY_SETTINGS As Garteno.DataSchema.dsdbm_items_head = CType(86, Garteno.DataSchema.dsdbm_items_head)
    ''' <summary>
    ''' 9 is also DatabaseItemNumber.DSDBM_DATA_APCO_CAI_CCDI.
    ''' </summary>
    Public Const DSDBM_ITEM_SERIAL As Garteno.DataSchema.dsdbm_items_head = CType(9, Garteno.DataSchema.dsdbm_items_head)
    Public Const DSDBM_ITEM_STARTUP As Garteno.DataSchema.dsdbm_items_head = CType(145, Garteno.DataSchema.dsdbm_items_head)
    Public Const DSDBM_ITEM_SWITCHES As Garteno.DataSchema.dsdbm_items_head = CType(83, Garteno.DataSchema.dsdbm_items_head)
    Public Const DSDBM_ITEM_TERMINAL_REPEATER As Garteno.DataSchema.dsdbm_items_head = CType(30226, Garteno.DataSchema.dsdbm_items_head)
    ''' <summary>
    ''' 238 follows ItemNumbers.DSDBM_NETWORK_REPEAT_ON_NAC (237).
    ''' </summary>
    Public Const DSDBM_ITEM_TERMINAL_REPEATER_CHANNELS As Garteno.DataSchema.dsdbm_items_head = CType(238, Garteno.DataSchema.dsdbm_items_head)
    Public Const DSDBM_ITEM_WELCOME_BANNER As Garteno.DataSchema.dsdbm_items_head = CType(30227, Garteno.DataSchema.dsdbm_items_head)
    Public Const DSDBM_OEM_INFO_RW As Garteno.DataSchema.dsdbm_items_head = CType(30228, Garteno.DataSchema.dsdbm_items_head)
    Public Const DSDBM_POPUP_MENU As Garteno.DataSchema.dsdbm_items_head = CType(30229, Garteno.DataSchema.dsdbm_items_head)
    Public Const GARTENO_NDF_RSSI_SCALE_COEFFICIENT As Garteno.DataSchema.dsdbm_items_head = CType(30230, Garteno.DataSchema.dsdbm_items_head)
    Public Const TX_OFF_TIMER As Garteno.DataSchema.dsdbm_items_head = CType(30231, Garteno.DataSchema.dsdbm_items_head)
    ''' <summary>
    ''' The three function keys are consecutive cast values of pcapps_functionKey_t. The library's
    ''' own phone call key is used through SchemaItems.DSDBM_TRUNKED_PHONE_CALL_FUNCTION_VALUE.
    ''' </summary>
    Public Const PCAPPS_FUNCTIONKEY_CHANNEL_SELECT_00 As pcapps_functionKey_t = CType(30232, pcapps_functionKey_t)
    Public Const PCAPPS_FUNCTION_KEY_TX_DYNAMIC As pcapps_functionKey_t = CType(30233, pcapps_functionKey_t)
    Public Const Speaker As pcapps_functionKey_t = CType(30234, pcapps_functionKey_t)
    ''' <summary>
    ''' This action type is cast into uicmpa_radioProgrammableActionType_t, not
    ''' pcapps_functionKey_t. It is therefore a different type from Speaker on the line above.
    ''' </summary>
    Public Const uicmpa_radioSpeaker As uicmpa_radioProgrammableActionType_t = CType(30250, uicmpa_radioProgrammableActionType_t)
    ''' <summary>
    ''' These two bands are cast into the same enum as DSDBM_BAND_ENUM's members, so a band field
    ''' compares with either kind.
    ''' </summary>
    Public Const pcapps_radiobands_EUROPEAN As pcapps_radiobands_t = CType(30235, pcapps_radiobands_t)
    Public Const pcapps_radiobands_UNDEFINED_BAND As pcapps_radiobands_t = CType(30236, pcapps_radiobands_t)
    ''' <summary>
    ''' The dynamic CC value is cast into pcapps_signalOnPttPress_t. That is the type whose NONE
    ''' member backs Signallingonpttpress_t9k_values.
    ''' </summary>
    Public Const pcapps_signalOnPttPress_pcapps_signalOnPttPress_dynamicCC As pcapps_signalOnPttPress_t = CType(30237, pcapps_signalOnPttPress_t)
End Module
