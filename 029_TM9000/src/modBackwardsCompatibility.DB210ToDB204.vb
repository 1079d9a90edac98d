Imports Types

Partial Module modBackwardsCompatibility

    ''' <summary>
    ''' Rewrites the limit metadata of the destination provider's torso and head partitions to suit
    ''' the older layout. Each field gets only the properties assigned below. Any Min, Max or
    ''' DefaultValue not assigned keeps whatever the destination layout already had. Wherever a
    ''' DefaultValue is set, it lies inside the Min to Max range set with it.
    ''' </summary>
    Private Sub MapDatabaseChangesDB210ToDB204(ByVal tier As Itier, ByVal objSrcProvider As Iprovider, ByVal objDestProvider As Iprovider)

        Dim objIDbHeadPartition As IdbPartition
        ' DirectCast throws InvalidCastException if the destination provider does not implement
        ' IProviderReader(Of IdbPartition). Both partitions come from objDestProvider, and every
        ' change below goes to them.
        Dim objIDbPartition As IdbPartition = DirectCast(objDestProvider, IProviderReader(Of IdbPartition)).TorsoPartition

        objIDbHeadPartition = DirectCast(objDestProvider, IProviderReader(Of IdbPartition)).HeadPartition

        ' Items are picked by fixed index, so these numbers tie this routine to the destination
        ' layout's item order.
        With DirectCast(objIDbPartition, IPartitionReader).Items(4)
            ' The full 0 to 255 span is allowed, with 0 as the default.
            .Fields("DSDBM_AUDIBLE_INDICATOR_PROG_INDEX").Min = 0
            .Fields("DSDBM_AUDIBLE_INDICATOR_PROG_INDEX").Max = 255
            .Fields("DSDBM_AUDIBLE_INDICATOR_PROG_INDEX").DefaultValue = 0
        End With

        'DSDB_CHANNEL 
        With DirectCast(objIDbPartition, IPartitionReader).Items(5)
            .Fields("DSDBM_CHANNEL_TX_SUBAUDIBLE_INDEX").Min = 0
            .Fields("DSDBM_CHANNEL_TX_SUBAUDIBLE_INDEX").Max = 106
            .Fields("DSDBM_CHANNEL_TX_SUBAUDIBLE_INDEX").DefaultValue = 0

            .Fields("DSDBM_CHANNEL_RX_SUBAUDIBLE_INDEX").Min = 0
            .Fields("DSDBM_CHANNEL_RX_SUBAUDIBLE_INDEX").Max = 106
            .Fields("DSDBM_CHANNEL_RX_SUBAUDIBLE_INDEX").DefaultValue = 0

            .Fields("DSDBM_CHANNEL_NETWORK_POINTER").Min = 0
            ' No DefaultValue is assigned, so the destination's default must already fall within 0
            ' to 25 to stay inside the new range.
            .Fields("DSDBM_CHANNEL_NETWORK_POINTER").Max = 25

            ' The range 0 to 1431 admits 1432 entries. The same cap applies to every selcall index
            ' pointer in item 76.
            .Fields("DSDBM_CHANNEL_SEL_RPT_ACC_TONE_INDEX_POINTER").Min = 0
            .Fields("DSDBM_CHANNEL_SEL_RPT_ACC_TONE_INDEX_POINTER").Max = 1431

            .Fields("DSDBM_CHANNEL_SEL_LEAD_IN_TONE_INDEX_POINTER").Min = 0
            .Fields("DSDBM_CHANNEL_SEL_LEAD_IN_TONE_INDEX_POINTER").Max = 1431

            ' Min is not assigned here, unlike the other call pointers in this item, so the
            ' destination's lower bound stays in place.
            .Fields("DSDBM_CHANNEL_PRESET_CALL_POINTER").Max = 2155
            .Fields("DSDBM_CHANNEL_PRESET_CALL_POINTER").DefaultValue = 0


            .Fields("DSDBM_CHANNEL_ANI_CALL_POINTER").Min = 0
            .Fields("DSDBM_CHANNEL_ANI_CALL_POINTER").Max = 2155
            .Fields("DSDBM_CHANNEL_ANI_CALL_POINTER").DefaultValue = 0

            .Fields("DSDBM_CHANNEL_AUTO_ACK_CALL_POINTER").Min = 0
            .Fields("DSDBM_CHANNEL_AUTO_ACK_CALL_POINTER").Max = 2155
            .Fields("DSDBM_CHANNEL_AUTO_ACK_CALL_POINTER").DefaultValue = 0

            .Fields("DSDBM_CHANNEL_EMERGENCY_CALL_POINTER").Min = 0
            .Fields("DSDBM_CHANNEL_EMERGENCY_CALL_POINTER").Max = 2155
            .Fields("DSDBM_CHANNEL_EMERGENCY_CALL_POINTER").DefaultValue = 0
        End With

        'DSDBM_CIB
        With DirectCast(objIDbPartition, IPartitionReader).Items(7)
            .Fields("DSDBM_CIB_ZONE_LABEL_REF").Min = 0
            .Fields("DSDBM_CIB_ZONE_LABEL_REF").Max = 2155
            .Fields("DSDBM_CIB_ZONE_LABEL_REF").DefaultValue = 0

            .Fields("DSDBM_CIB_CHANNEL_REC").Min = 0
            ' The range 0 to 1499 admits 1500 channel records. The same cap is used for
            ' DSDBM_EMERG_CHANNEL and DSDBM_GPS_POLL_RESPONSE_CHANNEL.
            .Fields("DSDBM_CIB_CHANNEL_REC").Max = 1499

            .Fields("DSDBM_CIB_LABEL_REF").Min = 0
            .Fields("DSDBM_CIB_LABEL_REF").Max = 2155
            .Fields("DSDBM_CIB_LABEL_REF").DefaultValue = 0

        End With


        'DSDBM_DATA_LEAD_IN_DELAY
        With DirectCast(objIDbPartition, IPartitionReader).Items(9)
            ' Only the lower bound is raised, to 100. Max and DefaultValue stay as in the
            ' destination layout, so a stored value below 100 no longer lies within the range.
            .Fields("DSDBM_DATA_LEAD_IN_DELAY").Min = 100
        End With


        'DSDBM_FN_KEY_DOWN_ACTION_ID
        With DirectCast(objIDbPartition, IPartitionReader).Items(15)
            .Fields("DSDBM_FN_KEY_DOWN_ACTION_ID").Min = 0
            .Fields("DSDBM_FN_KEY_DOWN_ACTION_ID").Max = 17
            .Fields("DSDBM_FN_KEY_DOWN_ACTION_ID").DefaultValue = 0

            .Fields("DSDBM_FN_KEY_UP_ACTION_ID").Min = 0
            .Fields("DSDBM_FN_KEY_UP_ACTION_ID").Max = 17
            .Fields("DSDBM_FN_KEY_UP_ACTION_ID").DefaultValue = 0

            .Fields("DSDBM_FN_KEY_SHORT_PRESS_ACTION_ID").Min = 0
            .Fields("DSDBM_FN_KEY_SHORT_PRESS_ACTION_ID").Max = 17
            .Fields("DSDBM_FN_KEY_SHORT_PRESS_ACTION_ID").DefaultValue = 0

            .Fields("DSDBM_FN_KEY_LONG_PRESS_ACTION_ID").Min = 0
            .Fields("DSDBM_FN_KEY_LONG_PRESS_ACTION_ID").Max = 17
            .Fields("DSDBM_FN_KEY_LONG_PRESS_ACTION_ID").DefaultValue = 0
        End With


        'DSDBM_GROUP
        With DirectCast(objIDbPartition, IPartitionReader).Items(16)
            .Fields("DSDBM_GROUP_PRIORITY_ONE_CHANNEL").Min = 0
            ' Channel references in this item and in item 80 go up to 1500, one more than the 1499
            ' used for channel records in items 7, 53 and 69.
            .Fields("DSDBM_GROUP_PRIORITY_ONE_CHANNEL").Max = 1500
            .Fields("DSDBM_GROUP_PRIORITY_ONE_CHANNEL").DefaultValue = 0

            .Fields("DSDBM_GROUP_PRIORITY_TWO_CHANNEL").Min = 0
            .Fields("DSDBM_GROUP_PRIORITY_TWO_CHANNEL").Max = 1500
            .Fields("DSDBM_GROUP_PRIORITY_TWO_CHANNEL").DefaultValue = 0

            .Fields("DSDBM_GROUP_SCAN_PRESET_TX_CHANNEL").Min = 0
            .Fields("DSDBM_GROUP_SCAN_PRESET_TX_CHANNEL").Max = 1500
            .Fields("DSDBM_GROUP_SCAN_PRESET_TX_CHANNEL").DefaultValue = 0

            ' Only Max and DefaultValue change. The range 0 to 3599 admits 3600 members, the same
            ' span as DSDBM_GROUP_NEXT_GROUP_MEMBER_REC in item 18.
            .Fields("DSDBM_GROUP_FIRST_GROUP_MEMBER").Max = 3599
            .Fields("DSDBM_GROUP_FIRST_GROUP_MEMBER").DefaultValue = 0

            .Fields("DSDBM_GROUP_LABEL_REF").Min = 0
            .Fields("DSDBM_GROUP_LABEL_REF").Max = 2155
            .Fields("DSDBM_GROUP_LABEL_REF").DefaultValue = 0

            .Fields("DSDBM_GROUP_ZONE_LABEL_REF").Min = 0
            .Fields("DSDBM_GROUP_ZONE_LABEL_REF").Max = 2155
            .Fields("DSDBM_GROUP_ZONE_LABEL_REF").DefaultValue = 0

            ' Unlike every other assignment here, this changes the field's ItemID rather than a
            ' limit, tying the field to item 39.
            .Fields("DSDBM_GROUP_EDITABLE_SCAN_GROUP").ItemID = 39
        End With


        'DSDBM_GROUP_MEMBER 
        With DirectCast(objIDbPartition, IPartitionReader).Items(18)
            ' Only upper bounds change in this item, and every Min stays as in the destination
            ' layout. The CIB record range, 0 to 1499, is the same as DSDBM_CIB_CHANNEL_REC in
            ' item 7.
            .Fields("DSDBM_GROUP_MEMBER_GROUP_REC").Max = 300

            .Fields("DSDBM_GROUP_MEMBER_CIB_REC").Max = 1499
            .Fields("DSDBM_GROUP_MEMBER_CIB_REC").DefaultValue = 0

            .Fields("DSDBM_GROUP_NEXT_GROUP_MEMBER_REC").Max = 3599
            .Fields("DSDBM_GROUP_NEXT_GROUP_MEMBER_REC").DefaultValue = 0
        End With


        'DSDBM_NETWORK
        With DirectCast(objIDbPartition, IPartitionReader).Items(21)
            .Fields("DSDBM_NETWORK_SIG_SYSTEM_POINTER").Min = 0
            .Fields("DSDBM_NETWORK_SIG_SYSTEM_POINTER").Max = 25
            .Fields("DSDBM_NETWORK_SIG_SYSTEM_POINTER").DefaultValue = 0
            .Fields("DSDBM_NETWORK_EMERGENCY_POINTER").Min = 0
            .Fields("DSDBM_NETWORK_EMERGENCY_POINTER").Max = 25
            .Fields("DSDBM_NETWORK_EMERGENCY_POINTER").DefaultValue = 0
            .Fields("DSDBM_NETWORK_INDV_ONE_CALL_ALERT_POINTER").Min = 0
            ' Call alert pointers take 0 to 155, while the signal system and emergency pointers
            ' beside them take 0 to 25.
            .Fields("DSDBM_NETWORK_INDV_ONE_CALL_ALERT_POINTER").Max = 155
            .Fields("DSDBM_NETWORK_INDV_ONE_CALL_ALERT_POINTER").DefaultValue = 0
            .Fields("DSDBM_NETWORK_INDV_TWO_CALL_ALERT_POINTER").Min = 0
            .Fields("DSDBM_NETWORK_INDV_TWO_CALL_ALERT_POINTER").Max = 155
            .Fields("DSDBM_NETWORK_INDV_TWO_CALL_ALERT_POINTER").DefaultValue = 0
            .Fields("DSDBM_NETWORK_GROUP_CALL_ALERT_POINTER").Min = 0
            .Fields("DSDBM_NETWORK_GROUP_CALL_ALERT_POINTER").Max = 155
            .Fields("DSDBM_NETWORK_GROUP_CALL_ALERT_POINTER").DefaultValue = 0
            .Fields("DSDBM_NETWORK_SUPER_GROUP_CALL_ALERT_POINTER").Min = 0
            .Fields("DSDBM_NETWORK_SUPER_GROUP_CALL_ALERT_POINTER").Max = 155
            .Fields("DSDBM_NETWORK_SUPER_GROUP_CALL_ALERT_POINTER").DefaultValue = 0
            .Fields("DSDBM_NETWORK_PRIORITY_CALL_ALERT_POINTER").Min = 0
            .Fields("DSDBM_NETWORK_PRIORITY_CALL_ALERT_POINTER").Max = 155
            .Fields("DSDBM_NETWORK_PRIORITY_CALL_ALERT_POINTER").DefaultValue = 0
            .Fields("DSDBM_NETWORK_EMERGENCY_CALL_ALERT_POINTER").Min = 0
            .Fields("DSDBM_NETWORK_EMERGENCY_CALL_ALERT_POINTER").Max = 155
            .Fields("DSDBM_NETWORK_EMERGENCY_CALL_ALERT_POINTER").DefaultValue = 0
            .Fields("DSDBM_NETWORK_SIBTPOINTER").Min = 0
            ' The range 0 to 3 allows four values, with 0 as the default.
            .Fields("DSDBM_NETWORK_SIBTPOINTER").Max = 3
            .Fields("DSDBM_NETWORK_SIBTPOINTER").DefaultValue = 0
            .Fields("DSDBM_NETWORK_PATCH_PRESET_POINTER").Min = 0
            .Fields("DSDBM_NETWORK_PATCH_PRESET_POINTER").Max = 2155
            .Fields("DSDBM_NETWORK_PATCH_PRESET_POINTER").DefaultValue = 0
        End With


        'DSDBM_SELCALL
        With DirectCast(objIDbPartition, IPartitionReader).Items(29)
            .Fields("DSDBM_SELCALL_PRESET_CALL_POINTER").Min = 0
            .Fields("DSDBM_SELCALL_PRESET_CALL_POINTER").Max = 2155
            .Fields("DSDBM_SELCALL_PRESET_CALL_POINTER").DefaultValue = 0
            ' Only Max changes here. Min and DefaultValue stay as in the destination layout.
            .Fields("DSDBM_SELCALL_DIAL_SEQUENCE_POINTER").Max = 226
        End With
        With DirectCast(objIDbPartition, IPartitionReader).Items(30)
            .Fields("DSDBM_SELCALL_FIXED_FORMAT_SIG_SYSTEM").Min = 0
            .Fields("DSDBM_SELCALL_FIXED_FORMAT_SIG_SYSTEM").Max = 26
            .Fields("DSDBM_SELCALL_FIXED_FORMAT_SIG_SYSTEM").DefaultValue = 0
        End With
        With DirectCast(objIDbPartition, IPartitionReader).Items(31)
            ' Signal system IDs here run from 1 to 26, which is 26 values, the same count as the 0
            ' to 25 range on DSDBM_NETWORK_SIG_SYSTEM_POINTER. DefaultValue is 1 so the default
            ' stays inside the range.
            .Fields("DSDBM_SELCALL_TONE_SIG_SYSTEM_ID").Min = 1
            .Fields("DSDBM_SELCALL_TONE_SIG_SYSTEM_ID").Max = 26
            .Fields("DSDBM_SELCALL_TONE_SIG_SYSTEM_ID").DefaultValue = 1
            ' Only Max changes for the tone set pointer. The signal system ID above it gets all
            ' three limits.
            .Fields("DSDBM_SELCALL_TONE_SET_POINTER").Max = 25
        End With
        With DirectCast(objIDbPartition, IPartitionReader).Items(32)
            .Fields("DSDBM_SELCALL_CTRL_STATUS_SIG_SYSTEM_ID").Min = 1
            .Fields("DSDBM_SELCALL_CTRL_STATUS_SIG_SYSTEM_ID").Max = 26
            .Fields("DSDBM_SELCALL_CTRL_STATUS_SIG_SYSTEM_ID").DefaultValue = 1
        End With
        With DirectCast(objIDbPartition, IPartitionReader).Items(49)
            .Fields("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID").Min = 1
            .Fields("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID").Max = 26
            .Fields("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID").DefaultValue = 1

            .Fields("DSDBM_FREE_FORM_LABEL_REF").Min = 0
            .Fields("DSDBM_FREE_FORM_LABEL_REF").Max = 2155
            .Fields("DSDBM_FREE_FORM_LABEL_REF").DefaultValue = 0

        End With

        'DSDBM_EMERG
        With DirectCast(objIDbPartition, IPartitionReader).Items(53)
            .Fields("DSDBM_EMERG_NETWORK_ID").Min = 1
            .Fields("DSDBM_EMERG_NETWORK_ID").Max = 26
            .Fields("DSDBM_EMERG_NETWORK_ID").DefaultValue = 1
            .Fields("DSDBM_EMERG_CHANNEL").Min = 0
            .Fields("DSDBM_EMERG_CHANNEL").Max = 1499
            .Fields("DSDBM_EMERG_CHANNEL").DefaultValue = 0
        End With


        'DSDBM_DTMF

        'DSDBM_DTMF_PRESET
        With DirectCast(objIDbPartition, IPartitionReader).Items(64)
            .Fields("DSDBM_DTMF_PRESET_CALL_POINTER").Min = 0
            .Fields("DSDBM_DTMF_PRESET_CALL_POINTER").Max = 2155
            .Fields("DSDBM_DTMF_PRESET_CALL_POINTER").DefaultValue = 0
        End With

        'NETWORK
        With DirectCast(objIDbPartition, IPartitionReader).Items(65)
            .Fields("DSDBM_DTMF_NETWORK_TX_CALL_SEQ_SIG_SYSTEM_ID").Min = 1
            .Fields("DSDBM_DTMF_NETWORK_TX_CALL_SEQ_SIG_SYSTEM_ID").Max = 26
            .Fields("DSDBM_DTMF_NETWORK_TX_CALL_SEQ_SIG_SYSTEM_ID").DefaultValue = 1

            .Fields("DSDBM_DTMF_CHANNEL_TX_CALL_LABEL_REF").Min = 0
            .Fields("DSDBM_DTMF_CHANNEL_TX_CALL_LABEL_REF").Max = 2155
            .Fields("DSDBM_DTMF_CHANNEL_TX_CALL_LABEL_REF").DefaultValue = 0

        End With
        With DirectCast(objIDbPartition, IPartitionReader).Items(66)
            ' Unlike the 1 to 26 signal system IDs in items 31, 32, 49 and 65, this one starts at
            ' 0, so 0 is both allowed and the default.
            .Fields("DSDBM_DTMF_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID").Min = 0
            .Fields("DSDBM_DTMF_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID").Max = 26
            .Fields("DSDBM_DTMF_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID").DefaultValue = 0

            .Fields("DSDBM_DTMF_NETWORK_TX_CALL_LABEL_REF").Min = 0
            .Fields("DSDBM_DTMF_NETWORK_TX_CALL_LABEL_REF").Max = 2155
            .Fields("DSDBM_DTMF_NETWORK_TX_CALL_LABEL_REF").DefaultValue = 0
        End With

        'DSDBM_DTMF_PATCH
        With DirectCast(objIDbPartition, IPartitionReader).Items(67)
            ' Like item 66, this network ID starts at 0 and takes 0 as its default, unlike
            ' DSDBM_EMERG_NETWORK_ID, which runs from 1 to 26.
            .Fields("DSDBM_DTMF_PATCH_NETWORK_ID").Min = 0
            .Fields("DSDBM_DTMF_PATCH_NETWORK_ID").Max = 26
            .Fields("DSDBM_DTMF_PATCH_NETWORK_ID").DefaultValue = 0
            ' Only Max changes for the tone setup pointer. Its Min and DefaultValue are left as
            ' they were.
            .Fields("DSDBM_DTMF_PATCH_TONE_SETUP_POINTER").Max = 25
        End With
        With DirectCast(objIDbPartition, IPartitionReader).Items(68)
            .Fields("DSDBM_DTMF_PATCH_SEQ_NETWORK_ID").Min = 0
            .Fields("DSDBM_DTMF_PATCH_SEQ_NETWORK_ID").Max = 26
            .Fields("DSDBM_DTMF_PATCH_SEQ_NETWORK_ID").DefaultValue = 0
            .Fields("DSDBM_DTMF_PATCH_SEQ_LABEL_REF").Min = 0
            .Fields("DSDBM_DTMF_PATCH_SEQ_LABEL_REF").Max = 2155
            .Fields("DSDBM_DTMF_PATCH_SEQ_LABEL_REF").DefaultValue = 0
        End With


        'DSDBM_GPS
        With DirectCast(objIDbPartition, IPartitionReader).Items(69)
            .Fields("DSDBM_GPS_POLL_RESPONSE_CHANNEL").Min = 0
            .Fields("DSDBM_GPS_POLL_RESPONSE_CHANNEL").Max = 1499
            .Fields("DSDBM_GPS_POLL_RESPONSE_CHANNEL").DefaultValue = 0
        End With

        'DSDBM_ALPHA_LABEL
        With DirectCast(objIDbPartition, IPartitionReader).Items(73)
            .Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").Min = 0
            ' The range 0 to 4095 allows 4096 positions for both the next and previous links, and
            ' 0 is the default for each.
            .Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").Max = 4095
            .Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").DefaultValue = 0

            .Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").Min = 0
            .Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").Max = 4095
            .Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").DefaultValue = 0

        End With


        'DSDBM_CHANNEL_SPECIAL_REC
        With DirectCast(objIDbPartition, IPartitionReader).Items(76)
            .Fields("DSDBM_CHANNEL_SEL_RPT_BURST_INDEX_POINTER").Min = 0
            .Fields("DSDBM_CHANNEL_SEL_RPT_BURST_INDEX_POINTER").Max = 1431

            .Fields("DSDBM_CHANNEL_SEL_TXCALL_INDEX_POINTER").Min = 0
            .Fields("DSDBM_CHANNEL_SEL_TXCALL_INDEX_POINTER").Max = 1431

            .Fields("DSDBM_CHANNEL_SEL_STATUS_INDEX_POINTER").Min = 0
            .Fields("DSDBM_CHANNEL_SEL_STATUS_INDEX_POINTER").Max = 1431

            .Fields("DSDBM_PRESET_CALL_LABEL_REF").Min = 0
            ' This label reference is capped at 1431, like the tone index pointers beside it, not
            ' at the 2155 used by the other label references. No DefaultValue is set anywhere in
            ' this item.
            .Fields("DSDBM_PRESET_CALL_LABEL_REF").Max = 1431
        End With

        'DSDBM_HOME_STATUS_LABELS -----
        With DirectCast(objIDbPartition, IPartitionReader).Items(77)
            .Fields("DSDBM_HOME_STATUS_LABELS_ALPHA_REF").Min = 0
            ' The range 0 to 17 gives 18 values, the same upper bound the torso partition's
            ' function key actions use.
            .Fields("DSDBM_HOME_STATUS_LABELS_ALPHA_REF").Max = 17
            .Fields("DSDBM_HOME_STATUS_LABELS_ALPHA_REF").DefaultValue = 0
        End With
        'DSDBM_STATUS_CONST_LABELS
        With DirectCast(objIDbPartition, IPartitionReader).Items(78)
            .Fields("DSDBM_STATUS_CONST_LABELS_ALPHA_REF").Min = 0
            .Fields("DSDBM_STATUS_CONST_LABELS_ALPHA_REF").Max = 17
            .Fields("DSDBM_STATUS_CONST_LABELS_ALPHA_REF").DefaultValue = 0
        End With
        'DSDBM_GLOBAL_LIST
        With DirectCast(objIDbPartition, IPartitionReader).Items(79)
            .Fields("DSDBM_GLOBAL_LIST_POINTER").Min = 0
            ' Max is 2156, one above the 2155 used by the call and label pointers.
            .Fields("DSDBM_GLOBAL_LIST_POINTER").Max = 2156
            .Fields("DSDBM_GLOBAL_LIST_POINTER").DefaultValue = 0
        End With
        'DSDBM_GLOBAL_PRESET
        With DirectCast(objIDbPartition, IPartitionReader).Items(80)
            .Fields("DSDBM_GLOBAL_PRESET_DEFAULT_CHANNEL").Min = 0
            .Fields("DSDBM_GLOBAL_PRESET_DEFAULT_CHANNEL").Max = 1500
            .Fields("DSDBM_GLOBAL_PRESET_DEFAULT_CHANNEL").DefaultValue = 0

            .Fields("DSDBM_GLOBAL_PRESET_REF_ITEM_ID").Min = 0
            ' The range 0 to 201 admits 202 item IDs, with 0 as the default.
            .Fields("DSDBM_GLOBAL_PRESET_REF_ITEM_ID").Max = 201
            .Fields("DSDBM_GLOBAL_PRESET_REF_ITEM_ID").DefaultValue = 0

        End With

        'DSDBM_VOX
        With DirectCast(objIDbPartition, IPartitionReader).Items(142)
            ' Only the lower bound is raised, to 15. Max and DefaultValue are left as they were.
            .Fields("DSDBM_VOX_HANGTIME").Min = 15
        End With


        'DSDBM_APCO_TALKGROUP
        With DirectCast(objIDbPartition, IPartitionReader).Items(202)
            ' The APCO label pointers in items 202 to 208, and DSDBM_16_WAY_ZONE_LABEL_REF, are
            ' capped at 2040, lower than the 2155 used by the other label references.
            .Fields("DSDBM_APCO_TALKGROUP_SET_LABEL_POINTER").Min = 0
            .Fields("DSDBM_APCO_TALKGROUP_SET_LABEL_POINTER").Max = 2040
            .Fields("DSDBM_APCO_TALKGROUP_SET_LABEL_POINTER").DefaultValue = 0
            .Fields("DSDBM_APCO_TALKGROUP_LABEL_POINTER").Min = 0
            .Fields("DSDBM_APCO_TALKGROUP_LABEL_POINTER").Max = 2040
            .Fields("DSDBM_APCO_TALKGROUP_LABEL_POINTER").DefaultValue = 0
        End With
        'DSDBM_APCO_CALL_LIST
        With DirectCast(objIDbPartition, IPartitionReader).Items(203)
            .Fields("DSDBM_APCO_CALLLIST_SET_LABEL_POINTER").Min = 0
            .Fields("DSDBM_APCO_CALLLIST_SET_LABEL_POINTER").Max = 2040
            .Fields("DSDBM_APCO_CALLLIST_SET_LABEL_POINTER").DefaultValue = 0
            .Fields("DSDBM_APCO_CALLID_LABEL_POINTER").Min = 0
            .Fields("DSDBM_APCO_CALLID_LABEL_POINTER").Max = 2040
            .Fields("DSDBM_APCO_CALLID_LABEL_POINTER").DefaultValue = 0
        End With

        'DSDBM_APCO_MESSAGELIST
        With DirectCast(objIDbPartition, IPartitionReader).Items(205)
            .Fields("DSDBM_APCO_MESSAGELIST_SET_LABEL_POINTER").Min = 0
            .Fields("DSDBM_APCO_MESSAGELIST_SET_LABEL_POINTER").Max = 2040
            .Fields("DSDBM_APCO_MESSAGELIST_SET_LABEL_POINTER").DefaultValue = 0
        End With
        'DSDBM_APCO_MESSAGEID
        With DirectCast(objIDbPartition, IPartitionReader).Items(206)
            .Fields("DSDBM_APCO_MESSAGEID_LABEL_POINTER").Min = 0
            .Fields("DSDBM_APCO_MESSAGEID_LABEL_POINTER").Max = 2040
            .Fields("DSDBM_APCO_MESSAGEID_LABEL_POINTER").DefaultValue = 0
        End With

        'DSDBM_APCO_STATUSLIST
        With DirectCast(objIDbPartition, IPartitionReader).Items(207)
            .Fields("DSDBM_APCO_STATUSLIST_SET_LABEL_POINTER").Min = 0
            .Fields("DSDBM_APCO_STATUSLIST_SET_LABEL_POINTER").Max = 2040
            .Fields("DSDBM_APCO_STATUSLIST_SET_LABEL_POINTER").DefaultValue = 0
        End With
        'DSDBM_APCO_STATUSID
        With DirectCast(objIDbPartition, IPartitionReader).Items(208)
            .Fields("DSDBM_APCO_STATUSID_LABEL_POINTER").Min = 0
            .Fields("DSDBM_APCO_STATUSID_LABEL_POINTER").Max = 2040
            .Fields("DSDBM_APCO_STATUSID_LABEL_POINTER").DefaultValue = 0
        End With

        'DSDBM_16_WAY_ZONE_LABEL_REF
        With DirectCast(objIDbPartition, IPartitionReader).Items(218)
            .Fields("DSDBM_16_WAY_ZONE_LABEL_REF").Min = 0
            .Fields("DSDBM_16_WAY_ZONE_LABEL_REF").Max = 2040
            .Fields("DSDBM_16_WAY_ZONE_LABEL_REF").DefaultValue = 0
        End With

        'DSDBM_APCO_16_WAY_SELECTOR_MODE_ZONE_LABEL_REF
        With DirectCast(objIDbPartition, IPartitionReader).Items(218)
            ' This block addresses Items(218) again, as the block above does. The two blocks touch
            ' different fields, so their order does not matter. The default here is 1, not 0, and
            ' Max is 2155, while the 16-way zone label above uses 2040.
            .Fields("DSDBM_APCO_16_WAY_SELECTOR_MODE_ZONE_LABEL_REF").Min = 0
            .Fields("DSDBM_APCO_16_WAY_SELECTOR_MODE_ZONE_LABEL_REF").Max = 2155
            .Fields("DSDBM_APCO_16_WAY_SELECTOR_MODE_ZONE_LABEL_REF").DefaultValue = 1
        End With


        'DSDBM_FN_KEY_DOWN_ACTION_ID
        With DirectCast(objIDbHeadPartition, IPartitionReader).Items(15)
            ' The same four function key fields were capped at 17 in the torso partition's item
            ' 15, but the head partition allows 0 to 25, which is 26 actions. The two partitions
            ' are set separately, so changing one limit leaves the other as it is.
            .Fields("DSDBM_FN_KEY_DOWN_ACTION_ID").Min = 0
            .Fields("DSDBM_FN_KEY_DOWN_ACTION_ID").Max = 25
            .Fields("DSDBM_FN_KEY_DOWN_ACTION_ID").DefaultValue = 0

            .Fields("DSDBM_FN_KEY_UP_ACTION_ID").Min = 0
            .Fields("DSDBM_FN_KEY_UP_ACTION_ID").Max = 25
            .Fields("DSDBM_FN_KEY_UP_ACTION_ID").DefaultValue = 0

            .Fields("DSDBM_FN_KEY_SHORT_PRESS_ACTION_ID").Min = 0
            .Fields("DSDBM_FN_KEY_SHORT_PRESS_ACTION_ID").Max = 25
            .Fields("DSDBM_FN_KEY_SHORT_PRESS_ACTION_ID").DefaultValue = 0

            .Fields("DSDBM_FN_KEY_LONG_PRESS_ACTION_ID").Min = 0
            .Fields("DSDBM_FN_KEY_LONG_PRESS_ACTION_ID").Max = 25
            .Fields("DSDBM_FN_KEY_LONG_PRESS_ACTION_ID").DefaultValue = 0
        End With


    End Sub

End Module
